Namespace ATC2.ActualTool
''' <summary>
''' Actual Tool Changed Delegate
''' </summary>
Public Delegate Sub ChangedDelegate(ByVal e As Key, ByVal currentValue As Double)
End Namespace
