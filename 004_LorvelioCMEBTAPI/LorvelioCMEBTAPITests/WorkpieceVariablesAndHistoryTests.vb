Imports Lorvelio.CMEBTAPI.Enumerations
Imports Lorvelio.CMEBTAPI.MacMan
Imports Xunit

<Collection("stand-in")>
Public Class VariablesTests
  Private ReadOnly m_standIn As StandIn
  ''' <summary>
  ''' Holds callback texts such as "#101=7" in the order they arrive; xUnit makes a new instance for
  ''' each test, so the list starts empty.
  ''' </summary>
  Private ReadOnly m_received As New List(Of String)

  Public Sub New(ByVal standIn As StandIn)
    m_standIn = standIn
  End Sub

  ''' <summary>
  ''' Has the (Integer, Double) shape that the change registration takes through AddressOf; it
  ''' formats with the current culture, so 7 gives "#101=7".
  ''' </summary>
  Private Sub Received(ByVal number As Integer, ByVal value As Double)
    m_received.Add(String.Format("#{0}={1}", number, value))
  End Sub

  <Fact>
  Public Sub CommonVariablesRoundTripAndReportTheirChanges()
    Dim variables As New CVariables(StandIn.Connection())
    variables.SetCommonVariableValue(100, 1.5)
    variables.AddCommonVariableValue(100, 1)
    variables.SetCommonVariableValue(102, -4)
    ' Add adds to the stored value rather than replacing it: 1.5 + 1 gives 2.5.
    Assert.Equal(2.5, variables.GetCommonVariableValue(100))
    ' The range 100 to 102 is inclusive, and 101 has not been written yet at this point, so it
    ' reads 0.
    Assert.Equal({2.5, 0, -4}, variables.GetCommonVariableValues(100, 102))
    m_standIn.Input("IVariables.CommonVariableCount = 999")
    Assert.Equal(999, variables.GetCommonVariableCount())

    variables.CommonVariableChangeRegistration(AddressOf Received, 101, EventRegistrationEnum.add)
    ' Adding the same handler for the same number a second time must throw CRegistrationException.
    Assert.Throws(Of CRegistrationException)(Sub() variables.CommonVariableChangeRegistration(AddressOf Received, 101, EventRegistrationEnum.add))
    variables.SetCommonVariableValue(101, 7)
    ' Variable 103 has no registration, so this write produces no callback.
    variables.SetCommonVariableValue(103, 8)
    ' A change made through input rather than through the API must still reach the handler.
    m_standIn.Input("IVariables.CommonVariableValue 101 = 9")
    variables.CommonVariableChangeRegistration(AddressOf Received, 101, EventRegistrationEnum.remove)
    ' After the remove, this write must produce no callback, which leaves exactly the two entries
    ' checked below.
    variables.AddCommonVariableValue(101, 1)
    Assert.Equal({"#101=7", "#101=9"}, m_received)
    ' A registration kind of 5 must also throw CRegistrationException.
    Assert.Throws(Of CRegistrationException)(Sub() variables.CommonVariableChangeRegistration(AddressOf Received, 101, CType(5, EventRegistrationEnum)))
  End Sub
End Class

<Collection("stand-in")>
Public Class WorkpieceTests
  Private ReadOnly m_standIn As StandIn

  Public Sub New(ByVal standIn As StandIn)
    m_standIn = standIn
  End Sub

  <Fact>
  Public Sub ZeroOffsetsAndCountersRoundTrip()
    Dim workpiece As New CWorkpiece(StandIn.Connection())
    workpiece.SetZeroOffset(1, AxisIndexEnum.X_Axis, 100)
    workpiece.AddZeroOffset(1, AxisIndexEnum.X_Axis, 27)
    ' Cal writes offset 2, which reads back as 254 below.
    workpiece.CalZeroOffset(2, AxisIndexEnum.X_Axis, 254)
    workpiece.SetZeroOffset(1, AxisIndexEnum.Y_Axis, 5)
    Assert.Equal(127.0, workpiece.GetZeroOffset(1, AxisIndexEnum.X_Axis))
    ' Offset 3 was never written and reads 0; the Y write leaves the X values alone.
    Assert.Equal({127.0, 254.0, 0.0}, workpiece.GetZeroOffsets(1, 3, AxisIndexEnum.X_Axis))
    workpiece.DataUnit = DataUnitEnum.Unit_Inch
    ' In inches the same offsets read 127 / 25.4 = 5 and 254 / 25.4 = 10; rounding to 9 places
    ' absorbs the floating-point error of the division.
    Assert.Equal({5.0, 10.0}, workpiece.GetZeroOffsets(1, 2, AxisIndexEnum.X_Axis).Select(Function(v) Math.Round(v, 9)))

    workpiece.SetWorkpieceCounter(WorkpieceCounterEnum.CounterB, 10)
    workpiece.AddWorkpieceCounter(WorkpieceCounterEnum.CounterB, 3)
    ' 10 + 3 = 13; counter A is never written and reads 0.
    Assert.Equal(13, workpiece.GetWorkpieceCounter(WorkpieceCounterEnum.CounterB))
    Assert.Equal(0, workpiece.GetWorkpieceCounter(WorkpieceCounterEnum.CounterA))
    ' Input takes several lines in one call.
    m_standIn.Input("IWorkpiece.CurrentZeroOffsetNumber = 2", "IWorkpiece.MaxZeroOffset = 50")
    Assert.Equal(2, workpiece.GetCurrentZeroOffsetNumber())
    Assert.Equal(50, workpiece.GetMaxZeroOffset())
  End Sub
End Class

<Collection("stand-in")>
Public Class MacManTests
  Private ReadOnly m_standIn As StandIn

  Public Sub New(ByVal standIn As StandIn)
    m_standIn = standIn
  End Sub

  <Fact>
  Public Sub AlarmAndOperationHistoriesKeepWhatHappened()
    ' One connection serves every object below, so the histories see what CViews and CMachine do.
    Dim connection As CMachineConnection = StandIn.Connection()
    Dim alarms As New CAlarmHistory(connection)
    Dim operations As New COperationHistory(connection)
    ' Record indexes start at 0, so the new alarm sits at the old count.
    Dim alarmCount As Integer = alarms.GetCount()
    ' The first line raises alarm 3100 from ';'-separated fields and the second clears it; exactly
    ' one record must be added, so clearing adds none.
    m_standIn.Input("IMachine.CurrentAlarm = 3100;2;4;C;Spindle overload;Spindle;S", "IMachine.CurrentAlarm =", "IAlarmHistory.MaxCount = 100")
    Assert.Equal(alarmCount + 1, alarms.GetCount())
    Dim alarm As CAlarm = alarms.GetAlarm(alarmCount)
    Assert.Equal({"3100", "C", "Spindle overload"}, {alarm.Number, alarm.Code, alarm.Message})
    ' Object comes from the third field, 4; Number is compared as the text "3100".
    Assert.Equal(4, alarm.Object)
    ' Equal bounds give one item; the items come back untyped and need the cast.
    Assert.Equal("Spindle overload", CType(alarms.GetAlarms(alarmCount, alarmCount)(0), CAlarm).Message)
    Assert.Equal(100, alarms.GetMaxCount())

    Dim operationCount As Integer = operations.GetCount()
    Dim views As New CViews(connection)
    views.ChangeScreen(PanelGroupEnum.ProgramMode, "Edit")
    Call New CMachine(connection).InputMDI("M30")
    ' Each of the two calls adds one operation record.
    Assert.Equal(operationCount + 2, operations.GetCount())
    ' A record's Data is the interface and method, then the arguments joined by spaces, with the
    ' enum given by name.
    Assert.Equal("IViews.ChangeScreen ProgramMode Edit", operations.GetOperationHistory(operationCount).Data)
    Assert.Equal({"IViews.ChangeScreen ProgramMode Edit", "IMachine.InputMDI M30"},
                 operations.GetOperationHistory(operationCount, operationCount + 1).Cast(Of COperation)().Select(Function(o) o.Data))
  End Sub

  <Fact>
  Public Sub OperatingAndMachiningReportsComeFromTheMachine()
    Dim connection As CMachineConnection = StandIn.Connection()
    ' Each line gives its indexes before '='. The reads below take the trailing 2 as CuttingTime,
    ' 0 as OperatingTime and 1 as RunningTime. Status 1 reads back as MachineOperating and
    ' condition 3 as Maintenance.
    m_standIn.Input("IOperatingHistory.TodayOperatingHistory 0 2 = 30", "IOperatingHistory.TodayOperatingHistory 1 2 = 45",
                    "IOperatingHistory.PreviousOperatingHistory 0 0 = 480", "IOperatingHistory.MaxCount = 24",
                    "IOperatingReport.TodayOperatingReport 1 = 300", "IOperatingReport.TodayOperatingReportDate = 2026/12/14",
                    "IOperatingReport.OperatingStatus = 1", "IOperatingReport.NonOperatingCondition = 3",
                    "IMachiningReport.MachiningReport 0 0 = MainProgramName=O1000;NumberOfWork=3;CuttingTime=40;StartDate=2026/12/14",
                    "IMachiningReport.MachiningReport 1 0 = MainProgramName=O2000;NumberOfWork=1")
    Dim history As New COperatingHistory(connection)
    Assert.Equal({30, 45}, history.GetTodayOperatingHistory(0, 1, OperatingReportDataEnum.CuttingTime))
    Assert.Equal({480}, history.GetPreviousOperatingHistory(0, 0, OperatingReportDataEnum.OperatingTime))
    Assert.Equal(24, history.GetMaxCount())
    Dim report As New COperatingReport(connection)
    Assert.Equal(300, report.GetTodayOperatingReport(OperatingReportDataEnum.RunningTime))
    Assert.Equal("2026/12/14", report.GetTodayOperatingReportDate())
    Assert.Equal(OperatingStatusEnum.MachineOperating, report.GetOperatingStatus())
    Assert.Equal(NonOperatingConditionEnum.Maintenance, report.GetNonOperatingCondition())

    Dim machining As New CMachiningReport(connection)
    ' Both machining lines end in index 0, which the TodayReport count picks up; the period report
    ' has no records.
    Assert.Equal(2, machining.GetCount(ReportPeriodEnum.TodayReport))
    Assert.Equal(0, machining.GetCount(ReportPeriodEnum.PeriodReport))
    Dim run As CMachining = machining.GetMachiningReport(0, ReportPeriodEnum.TodayReport)
    ' These fields come from the "Name=value" pairs of the first machining input line.
    Assert.Equal({"O1000", "2026/12/14"}, {run.MainProgramName, run.StartDate})
    Assert.Equal({3, 40}, {run.NumberOfWork, run.CuttingTime})
    Assert.Equal({"O1000", "O2000"}, machining.GetMachiningReports(0, 1, ReportPeriodEnum.TodayReport).Cast(Of CMachining)().Select(Function(m) m.MainProgramName))
  End Sub
End Class
