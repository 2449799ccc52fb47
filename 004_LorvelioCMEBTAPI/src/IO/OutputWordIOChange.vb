Namespace IO
    Namespace OutputWordIOChange
        'Event delegate
        Public Delegate Sub ChangeDelegate(ByVal e As Key, ByVal currentValue As Integer)
    End Namespace
End Namespace
