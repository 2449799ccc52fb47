Namespace Tools

    Namespace CutterRadiusCompensationOffsetChange
        'Event delegate  
        Public Delegate Sub ChangedDelegate(ByVal e As Key, ByVal currentValue As Double)
    End Namespace

End Namespace
