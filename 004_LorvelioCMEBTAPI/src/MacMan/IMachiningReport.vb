' Reads machining reports. Every member takes a ReportPeriodEnum, so counts, maximums and indexes
' apply per period, with single entries as CMachining and ranges as ArrayList.
Imports Lorvelio.CMEBTAPI.Enumerations

Namespace MacMan
  Public Interface IMachiningReport

    Function GetCount(ByVal enReportPeriod As ReportPeriodEnum) As Integer

    Function GetMachiningReport(ByVal intIndex As Integer, ByVal enReportPeriod As ReportPeriodEnum) As CMachining

    Function GetMachiningReports(ByVal intFromIndex As Integer, ByVal intToIndex As Integer, ByVal enReportPeriod As ReportPeriodEnum) As ArrayList

    Function GetMaxCount(ByVal enReportPeriod As ReportPeriodEnum) As Integer

  End Interface

End Namespace
