' Reads operating history: a maximum count, plus today's or previous values of one
' OperatingReportDataEnum item over an index range, as Integer arrays.
Imports Lorvelio.CMEBTAPI.Enumerations

Namespace MacMan
  Public Interface IOperatingHistory


    Function GetMaxCount() As Integer

    Function GetTodayOperatingHistory(ByVal intFromIndex As Integer, ByVal intToIndex As Integer, ByVal enReportData As OperatingReportDataEnum) As Integer()

    Function GetPreviousOperatingHistory(ByVal intFromIndex As Integer, ByVal intToIndex As Integer, ByVal enReportData As OperatingReportDataEnum) As Integer()

  End Interface

End Namespace
