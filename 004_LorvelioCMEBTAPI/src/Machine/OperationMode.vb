
Namespace Machine

    Namespace OperationMode
        'Event delegate  
        Public Delegate Sub ChangedDelegate(ByVal e As Key, ByVal currentValue As Enumerations.OperationModeEnum)

    End Namespace

End Namespace
