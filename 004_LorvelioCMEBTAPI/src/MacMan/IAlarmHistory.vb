' Reads the alarm history: one CAlarm by index, an index range as ArrayList, and counts.
Namespace MacMan
  Public Interface IAlarmHistory

    Function GetAlarm(ByVal intAlarmIndex As Integer) As CAlarm

    Function GetAlarms(ByVal intFromIndex As Integer, ByVal intToIndex As Integer) As ArrayList

    Function GetCount() As Integer

    Function GetMaxCount() As Integer

  End Interface

End Namespace
