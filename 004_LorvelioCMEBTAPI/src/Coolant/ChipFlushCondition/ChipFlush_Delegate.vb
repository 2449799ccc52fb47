Namespace Coolant.ChipFlushCondition
''' <summary>
''' Chip Flush Condition Changed Delegate
''' </summary>
Public Delegate Sub ChangedDelegate(ByVal e As Key, ByVal currentValue As Double)
End Namespace
