' Reads operation history: counts, one COperation by index, or an index range as ArrayList.
Namespace MacMan
  Public Interface IOperationHistory

    Function GetCount() As Integer

    Function GetMaxCount() As Integer

    Function GetOperationHistory(ByVal intIndex As Integer) As COperation

    Function GetOperationHistory(ByVal intFromIndex As Integer, ByVal intToIndex As Integer) As ArrayList

  End Interface

End Namespace
