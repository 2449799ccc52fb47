Imports Lorvelio.CMEBTAPI.Enumerations

Namespace Tools

    Namespace ToolLifeStatusChange
        'Event delegate  
        Public Delegate Sub ChangedDelegate(ByVal e As Key, ByVal currentValue As ToolLifeStatusEnum)
    End Namespace

End Namespace
