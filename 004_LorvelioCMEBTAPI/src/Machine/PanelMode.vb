
Namespace Machine

    Namespace PanelMode
        'Event delegate  
        Public Delegate Sub ChangedDelegate(ByVal e As Key, ByVal currentValue As Enumerations.PanelModeEnum)

    End Namespace

End Namespace
