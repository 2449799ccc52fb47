Namespace Spindle

    Namespace SpindleState
        'Event delegate  
        Public Delegate Sub ChangedDelegate(ByVal e As Key, ByVal currentValue As Double)
    End Namespace

End Namespace
