Namespace ATC.ActualTool
''' <summary>
''' Actual Tool ChangeDelegate 
''' </summary>
    Public Delegate Sub ChangeDelegate(ByVal e As Key, ByVal currentValue As Double)
End Namespace
