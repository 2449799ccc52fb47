Namespace Tools

    Namespace CurrentToolNumberChange
        'Event delegate  
        Public Delegate Sub ChangedDelegate(ByVal e As Key, ByVal currentValue As Integer)

    End Namespace

End Namespace
