' Reads operating reports: current operating status and non-operating condition, and one Integer
' per OperatingReportDataEnum item for the period, previous and today reports, with each report's
' date returned separately as a String.
Imports Lorvelio.CMEBTAPI.Enumerations

Namespace MacMan
  Public Interface IOperatingReport

    Function GetMaxCount() As Integer

    Function GetNonOperatingCondition() As NonOperatingConditionEnum

    Function GetOperatingStatus() As OperatingStatusEnum

    Function GetPeriodOperatingReport(ByVal enReportData As OperatingReportDataEnum) As Integer

    Function GetPeriodOperatingReportDate() As String

    Function GetPreviousOperatingReport(ByVal enReportData As OperatingReportDataEnum) As Integer

    Function GetPreviousOperatingReportDate() As String

    Function GetTodayOperatingReport(ByVal enReportData As OperatingReportDataEnum) As Integer

    Function GetTodayOperatingReportDate() As String

  End Interface

End Namespace
