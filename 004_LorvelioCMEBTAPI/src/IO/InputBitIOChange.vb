Namespace IO
    Namespace InputBitIOChange
        'Event delegate
        Public Delegate Sub ChangeDelegate(ByVal e As Key, ByVal currentValue As Enumerations.OnOffStateEnum)
    End Namespace
End Namespace
