
Namespace Machine

    Namespace ExecutionMode
        'Event delegate  
        Public Delegate Sub ChangedDelegate(ByVal e As Key, ByVal currentValue As Enumerations.ExecutionModeEnum)

    End Namespace

End Namespace
