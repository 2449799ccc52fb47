
Namespace Machine

    Namespace CurrentAlarm
        'Event delegate  
        Public Delegate Sub ChangedDelegate(ByVal e As Key, ByVal objCurrentAlarm As CCurrentAlarm)

    End Namespace

End Namespace
