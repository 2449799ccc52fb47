Imports Lorvelio.CMEBTAPI.Enumerations
Imports Xunit

<Collection("stand-in")>
Public Class MachineTests
  Private ReadOnly m_standIn As StandIn
  ''' <summary>
  ''' Each test gets a new CMachine because xUnit constructs the class afresh for each test. The
  ''' tests that add registrations dispose it at their end.
  ''' </summary>
  Private ReadOnly m_machine As CMachine
  Private ReadOnly m_received As New List(Of String)

  Public Sub New(ByVal standIn As StandIn)
    m_standIn = standIn
    m_machine = New CMachine(StandIn.Connection())
  End Sub

  Private Sub Received(ByVal what As Object)
    m_received.Add(what.ToString())
  End Sub

  <Fact>
  Public Sub MachineCallsReachTheServiceAndComeBack()
    ' Power-on time: 100 + 20 = 120.
    m_machine.SetPowerOnTime(100)
    m_machine.AddPowerOnTime(20)
    Assert.Equal(120, m_machine.GetPowerOnTime())

    m_machine.SetZeroOffset(AxisIndexEnum.X_Axis, 10)
    ' Zero offset: 10 + 2.5 = 12.5. CalZeroOffset with 4 then leaves 4, so it replaces the value.
    m_machine.AddZeroOffset(AxisIndexEnum.X_Axis, 2.5)
    Assert.Equal(12.5, m_machine.GetZeroOffset(AxisIndexEnum.X_Axis))
    m_machine.CalZeroOffset(AxisIndexEnum.X_Axis, 4)
    Assert.Equal(4.0, m_machine.GetZeroOffset(AxisIndexEnum.X_Axis))
    ' A value of 2 set in inch reads 2 in inch and 2 × 25.4 = 50.8 in mm.
    m_machine.DataUnit = DataUnitEnum.Unit_Inch
    m_machine.SetZeroOffset(AxisIndexEnum.Y_Axis, 2)
    Assert.Equal(2.0, m_machine.GetZeroOffset(AxisIndexEnum.Y_Axis), 9)
    m_machine.DataUnit = DataUnitEnum.Unit_mm
    Assert.Equal(50.8, m_machine.GetZeroOffset(AxisIndexEnum.Y_Axis), 9)

    m_machine.InputMDI("G00 X0 Y0")
    m_standIn.Printed("IMachine.InputMDI G00 X0 Y0")

    ' CurrentAlarm carries seven ';'-separated fields in the order of CCurrentAlarm's constructor
    ' arguments. OperationMode 1 reads as MDI, PanelMode 4 as ParameterSetup and ExecutionMode 1
    ' as Running.
    m_standIn.Input("IMachine.OperationMode = 1", "IMachine.PanelMode = 4", "IMachine.ExecutionMode = 1",
                    "IMachine.CurrentAlarm = 2001;1;3;A;Door open;Door 1;D", "IMachine.OperationUnitSystemDisplay = 1")
    Assert.Equal(ExecutionModeEnum.Running, m_machine.GetExecutionMode())
    Assert.Equal(OperationModeEnum.MDI, m_machine.GetOperationMode())
    Assert.Equal(PanelModeEnum.ParameterSetup, m_machine.GetPanelMode())
    Assert.Equal(1, m_machine.GetOperationUnitSystemDisplay())
    ' The alarm equals one built from the same fields, so alarms compare by value.
    Assert.Equal(New CCurrentAlarm(2001, CType(1, OSPAlarmLevelEnum), 3, "A", "Door open", "Door 1", "D"), m_machine.GetCurrentAlarm())
    ' Equal alarms hash alike, so a set keeps one of them.
    Assert.Single(New HashSet(Of CCurrentAlarm)({m_machine.GetCurrentAlarm(), m_machine.GetCurrentAlarm()}))
    ' An empty alarm value reads back as Nothing.
    m_standIn.Input("IMachine.CurrentAlarm =")
    Assert.Null(m_machine.GetCurrentAlarm())
  End Sub

  <Fact>
  Public Sub EachChangeRegistrationReachesItsDelegate()
    m_machine.ExecutionModeChangeRegistration(AddressOf Received, EventRegistrationEnum.add)
    m_machine.OperationModeChangeRegistration(AddressOf Received, EventRegistrationEnum.add)
    m_machine.PanelModeChangeRegistration(AddressOf Received, EventRegistrationEnum.add)
    ' This delegate passes on only AlarmMessage, so the list receives "Low oil".
    m_machine.CurrentAlarmChangeRegistration(Sub(alarm) Received(alarm.AlarmMessage), EventRegistrationEnum.add)
    m_standIn.Input("IMachine.ExecutionMode = 1", "IMachine.OperationMode = 2", "IMachine.PanelMode = 7", "IMachine.CurrentAlarm = 2002;1;0;B;Low oil;;")
    ' Enum values arrive as names: OperationMode 2 is Manual and PanelMode 7 is MacMan.
    Assert.Equal({"Running", "Manual", "MacMan", "Low oil"}, m_received)
    m_machine.Dispose()
  End Sub

  <Fact>
  Public Sub RegistrationsAreKeyedAndRemovedOneByOneOrAll()
    m_machine.PanelModeChangeRegistration(AddressOf Received, EventRegistrationEnum.add)
    ' The same key again is refused; another scanning interval is another key.
    Assert.Throws(Of CRegistrationException)(Sub() m_machine.PanelModeChangeRegistration(AddressOf Received, EventRegistrationEnum.add))
    ' The interval applies to registrations made after it is set, so the next one gets a new key.
    m_machine.ScanningInterval = 5
    m_machine.PanelModeChangeRegistration(Sub(mode) Received("every 5: " & mode.ToString()), EventRegistrationEnum.add)
    m_standIn.Input("IMachine.PanelMode = 1")
    ' One panel-mode change reaches both registrations, the first registration's delegate ahead of
    ' the interval-5 one.
    Assert.Equal({"MDI", "every 5: MDI"}, m_received)

    ' Removing the interval-5 key leaves the first one.
    m_machine.PanelModeChangeRegistration(Nothing, EventRegistrationEnum.remove)
    ' This execution-mode registration is made while ScanningInterval is still 5.
    m_machine.ExecutionModeChangeRegistration(AddressOf Received, EventRegistrationEnum.add)
    m_standIn.Input("IMachine.PanelMode = 2", "IMachine.ExecutionMode = 1", "IMachine.ExecutionMode = 0")
    ' Only one panel-mode delegate is left, so PanelMode 2 adds "Manual" once. ExecutionMode 1 and
    ' 0 add "Running" and "NotRun".
    Assert.Equal({"MDI", "every 5: MDI", "Manual", "Running", "NotRun"}, m_received)

    ' removeAll drops every key of the kind, whatever its interval.
    m_machine.PanelModeChangeRegistration(Nothing, EventRegistrationEnum.removeAll)
    m_machine.ExecutionModeChangeRegistration(Nothing, EventRegistrationEnum.removeAll)
    m_machine.OperationModeChangeRegistration(AddressOf Received, EventRegistrationEnum.add)
    m_standIn.Input("IMachine.PanelMode = 0", "IMachine.ExecutionMode = 1", "IMachine.OperationMode = 0")
    ' Panel and execution changes no longer reach a delegate, so only the operation-mode change
    ' adds an entry: 5 + 1 = 6, with OperationMode 0 read as "Auto".
    Assert.Equal(6, m_received.Count)
    Assert.Equal("Auto", m_received.Last())
    ' A scanning interval of 0 is refused with NotSupportedException.
    Assert.Throws(Of NotSupportedException)(Sub() m_machine.ScanningInterval = 0)
    m_machine.Dispose()
  End Sub
End Class
