Namespace Axis.FeedHold
''' <summary>
''' Fed Hold Changed Delegate
''' </summary>
Public Delegate Sub ChangedDelegate(ByVal e As Key, ByVal currentValue As Double)
End Namespace
