Imports Lorvelio.CMEBTAPI.Enumerations
Imports Xunit

<Collection("stand-in")>
Public Class ProgramTests
  Private ReadOnly m_standIn As StandIn

  Public Sub New(ByVal standIn As StandIn)
    m_standIn = standIn
  End Sub

  <Fact>
  Public Sub MainProgramMacrosAndRunningProgramFollowTheCalls()
    Dim program As New CProgram(StandIn.Connection())
    ' The second argument is an empty string. The file name and the program name read back as
    ' given.
    program.SelectMainProgram("O1000.MIN", "", "O1000")
    Assert.Equal("O1000.MIN", program.GetActiveProgramFileName())
    Assert.Equal("O1000", program.GetActiveProgramName())
    ' After CancelMainProgram the active program name reads as null or empty.
    program.CancelMainProgram()
    Assert.True(String.IsNullOrEmpty(program.GetActiveProgramName()))
    program.SetProgramGCodeMacro(3, "OG3")
    program.SetProgramMCodeMacro(4, "OM4")
    Assert.Equal("OG3", program.GetProgramGCodeMacro(3))
    Assert.Equal("OM4", program.GetProgramMCodeMacro(4))
    program.SelectScheduleProgram("DAY.SDF")
    ' The printed ReturnSearch line ends in 0 and 1, two values this call does not pass, so they
    ' are added before the request reaches the service.
    program.ReturnSearch("N100", AxisMovementOrderEnum.Z_Last_Move, MIDBlockRestartEnum.None)
    m_standIn.Printed("IProgram.SelectScheduleProgram DAY.SDF")
    m_standIn.Printed("IProgram.ReturnSearch N100 Z_Last_Move None 0 1")

    ' RunningProgram holds the blocks separated by ';', and GetRunningProgram returns them as an
    ' array. ExecuteBlock 1 pairs with NextExecuteBlock.
    m_standIn.Input("IProgram.RunningProgram = N1 G00 X0;N2 G01 X5", "IProgram.ReadPoint = 2", "IProgram.ExecutePoint = 1",
                    "IProgram.GCodes = G00 G17 G40", "IProgram.MCodes = M03", "IProgram.CurrentBlockNumber = 12",
                    "IProgram.ExecuteBlock 1 = N2 G01 X5", "IProgram.ExecutedSequenceNumber = N1", "IProgram.DefaultProgramPath = MD1:")
    Dim readPoint, executePoint As Integer
    ' readPoint and executePoint are passed by reference and come back filled from ReadPoint and
    ' ExecutePoint, 2 and 1.
    Assert.Equal({"N1 G00 X0", "N2 G01 X5"}, program.GetRunningProgram(2, 80, readPoint, executePoint))
    Assert.Equal({2, 1}, {readPoint, executePoint})
    Assert.Equal("G00 G17 G40", program.GetGCodes())
    Assert.Equal("M03", program.GetMCodes())
    Assert.Equal(12, program.GetCurrentBlockNumber())
    Assert.Equal("N2 G01 X5", program.GetExecuteBlock(ExecuteBlockTypeEnum.NextExecuteBlock))
    Assert.Equal("N1", program.GetExecutedSequenceNumber())
    Assert.Equal("MD1:", program.GetDefaultProgramPath())
  End Sub
End Class

<Collection("stand-in")>
Public Class SpecSpindleAndViewsTests
  Private ReadOnly m_standIn As StandIn

  Public Sub New(ByVal standIn As StandIn)
    m_standIn = standIn
  End Sub

  <Fact>
  Public Sub SpecCodesAndMachineNameComeFromTheMachine()
    Dim spec As New CSpec(StandIn.Connection())
    ' SpecCode and BSpecCode take two indexes and OptionSpecCode takes one. OptionSpecCode 1 pairs
    ' with ToolWearOffset.
    m_standIn.Input("ISpec.MachineName = MB-46VAE", "ISpec.MachineSerialNumber = 123456", "ISpec.SpecCode 3 4 = True",
                    "ISpec.BSpecCode 2 1 = True", "ISpec.OptionSpecCode 1 = True")
    Assert.Equal("MB-46VAE", spec.GetMachineName())
    Assert.Equal("123456", spec.GetMachineSerialNumber())
    Assert.True(spec.GetSpecCode(3, 4))
    ' SpecCode 3 5 was never set, so it reads False.
    Assert.False(spec.GetSpecCode(3, 5))
    Assert.True(spec.GetBSpecCode(2, 1))
    Assert.True(spec.GetOptionSpecCode(OptionSpecEnum.ToolWearOffset))
    Assert.Equal(GetType(CSpec).Assembly.GetName().Version.ToString(), spec.GetInterfaceVersion())
  End Sub

  <Fact>
  Public Sub SpindleStateComesFromTheMachine()
    Dim spindle As New CSpindle(StandIn.Connection())
    ' SpindleState 1 reads as CW and OilMistCondition 1 as ON.
    m_standIn.Input("ISpindle.SpindleState = 1", "ISpindle.CommandSpindlerate = 3000", "ISpindle.ActualSpindlerate = 2990",
                    "ISpindle.SpindlerateOverride = 90", "ISpindle.MaxSpindlerateOverride = 120", "ISpindle.OilMistCondition = 1",
                    "ISpindle.SpindleLoad = 42")
    Assert.Equal(SpindleStateEnum.CW, spindle.GetSpindleState())
    Assert.Equal({3000, 2990, 90, 120, 42}, {spindle.GetCommandSpindlerate(), spindle.GetActualSpindlerate(),
                 spindle.GetSpindlerateOverride(), spindle.GetMaxSpindlerateOverride(), spindle.GetSpindleLoad()})
    Assert.Equal(OnOffEnum.ON, spindle.GetOilMistCondition())
  End Sub

  <Fact>
  Public Sub ChangeScreenReachesTheMachine()
    Dim views As New CViews(StandIn.Connection())
    views.ChangeScreen(PanelGroupEnum.ZeroSetMode, "ZeroOffset")
    m_standIn.Printed("IViews.ChangeScreen ZeroSetMode ZeroOffset")
  End Sub

  <Fact>
  Public Sub ApiClassesRefuseAConnectionThatIsNotConnected()
    ' This connection is never connected.
    Dim connection As New CMachineConnection(Nothing)
    Assert.Throws(Of ApplicationException)(Function() New CMachine(connection))
    ' xUnit's Assert.Throws matches the exact type, so CSpindle throws a plain Exception where
    ' CMachine throws ApplicationException.
    Assert.Throws(Of Exception)(Function() New CSpindle(connection))
    ' Setting IPAddress to text that is not an address throws ApplicationException.
    Assert.Throws(Of ApplicationException)(Sub() connection.IPAddress = "not an address")
  End Sub
End Class
