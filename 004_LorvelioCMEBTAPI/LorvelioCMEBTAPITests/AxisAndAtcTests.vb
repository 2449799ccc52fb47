Imports Lorvelio.CMEBTAPI.Enumerations
Imports Xunit

''' <summary>
''' Every class with this collection name shares the one StandIn fixture that StandInCollection
''' defines. xUnit therefore runs them one after another against the same service process, so values
''' written by one test can still be there in the next.
''' </summary>
<Collection("stand-in")>
Public Class AxisTests
  Private ReadOnly m_standIn As StandIn

  Public Sub New(ByVal standIn As StandIn)
    m_standIn = standIn
  End Sub

  <Fact>
  Public Sub PositionsFeedratesLoadsNamesAndLimitsComeFromTheMachine()
    ' Each CAxis gets its own connection from StandIn.Connection, which is already connected over
    ' IPC when it returns.
    Dim axis As New CAxis(StandIn.Connection())
    m_standIn.Input("IAxis.ActualPositionMachineCoord 2 = 254", "IAxis.ActualFeedrate 0 = 1270", "IAxis.AxisLoad 1 = 35",
                    "IAxis.AxisName 3 = A", "IAxis.AxisType 3 = 1", "IAxis.FeedHold = True", "IAxis.FeedrateOverride = 80",
                    "IAxis.CommandFeedrate 2 = 50.8", "IAxis.FeedrateType = 1")
    Assert.Equal(254.0, axis.GetActualPositionMachineCoord(AxisIndexEnum.Z_Axis))
    Assert.Equal(AxisTypeEnum.Rotation, axis.GetAxisType(AxisIndexEnum.Fourth_Axis))
    Assert.Equal("A", axis.GetAxisName(AxisIndexEnum.Fourth_Axis))
    Assert.Equal(35, axis.GetAxisLoad(AxisIndexEnum.Y_Axis))
    Assert.True(axis.GetFeedHold())
    Assert.Equal(80, axis.GetFeedrateOverride())
    Assert.Equal(FeedrateTypeEnum.PerRevolution, axis.GetFeedrateType())
    ' Switching DataUnit to inch changes what the getters return: 254 / 25.4 = 10, 1270 / 25.4 =
    ' 50 and 50.8 / 25.4 = 2, each checked to 9 decimal places.
    axis.DataUnit = DataUnitEnum.Unit_Inch
    Assert.Equal(10.0, axis.GetActualPositionMachineCoord(AxisIndexEnum.Z_Axis), 9)
    Assert.Equal(50.0, axis.GetActualFeedrate(FeedrateTypeEnum.PerMinute), 9)
    Assert.Equal(2.0, axis.GetCommandFeedrate(CommandFeedrateOrderEnum.SecondCommand), 9)

    Dim limit As UserParameterVariableLimitEnum = UserParameterVariableLimitEnum.PlusVariableLimitInMachineCoordinate
    ' Set and Add run in inch here, since DataUnit is still Unit_Inch, so 2 + 1 gives 3 inch.
    axis.SetUserParameterVariableLimit(limit, AxisIndexEnum.X_Axis, 2)
    axis.AddUserParameterVariableLimit(limit, AxisIndexEnum.X_Axis, 1)
    Assert.Equal(3.0, axis.GetUserParameterVariableLimit(limit, AxisIndexEnum.X_Axis), 9)
    ' Back in mm the same limit reads 3 × 25.4 = 76.2, so a value written in inch reads back
    ' converted.
    axis.DataUnit = DataUnitEnum.Unit_mm
    Assert.Equal(76.2, axis.GetUserParameterVariableLimit(limit, AxisIndexEnum.X_Axis), 9)
    ' After this call the limit reads 5, not 76.2 + 5, so the call replaces the value rather than
    ' adding to it.
    axis.CalUserParameterVariableLimit(limit, AxisIndexEnum.X_Axis, 5)
    Assert.Equal(5.0, axis.GetUserParameterVariableLimit(limit, AxisIndexEnum.X_Axis))
  End Sub
End Class

<Collection("stand-in")>
Public Class AtcTests
  Private ReadOnly m_standIn As StandIn

  Public Sub New(ByVal standIn As StandIn)
    m_standIn = standIn
  End Sub

  <Fact>
  Public Sub PotsAndActualNextAndReturnToolsFollowTheCalls()
    ' No console input is used in this test: every value read back was written through the API in
    ' this same test, so it checks that the service keeps what the calls store.
    Dim atc As New CATC(StandIn.Connection())
    atc.RegisterToolPot(5, 12)
    ' Pot 5 was registered without an attribute and reads back kind "None". Pot 6 takes HeavyTool,
    ' and its kind comes back as the enum's name.
    atc.RegisterToolPot(6, 13, ToolAttributeEnum.HeavyTool)
    Assert.Equal(12, atc.GetPotTool(5).intToolNo)
    Assert.Equal("None", atc.GetPotTool(5).strToolKind)
    Assert.Equal("HeavyTool", atc.GetPotTool(6).strToolKind)
    ' A separate CTools on a fresh connection finds pot 5 from tool 12, so the registration is
    ' held by the service, not by the CATC instance.
    Assert.Equal(5, New CTools(StandIn.Connection()).GetPotNo(12))
    ' After unregistering, pot 5 reads tool number 0 rather than failing.
    atc.UnRegisterToolPot(5)
    Assert.Equal(0, atc.GetPotTool(5).intToolNo)

    atc.SetActualTool(12)
    atc.SetNextTool(13)
    ' The actual and next tools come back as strings, "12" and "13", though they were set as
    ' integers.
    Assert.Equal("12", atc.GetActualTool())
    Assert.Equal("13", atc.GetNextTool())
    ' After CancelTool the next tool reads as null or empty.
    atc.CancelTool()
    Assert.True(String.IsNullOrEmpty(atc.GetNextTool()))
    atc.SetReturnPot(6)
    Assert.Equal(6, atc.GetReturnPotNo())
    atc.SetHeavyToolMemo("H12")
    atc.SetLargeToolMemo("L13")
    Assert.Equal("H12", atc.GetHeavyToolMemo())
    Assert.Equal("L13", atc.GetLargeToolMemo())
  End Sub

  <Fact>
  Public Sub MagazinesComeFromTheMachine()
    Dim atc As New CATC(StandIn.Connection())
    ' The magazine property arrives as one value of name=value pairs separated by ';', which ends
    ' up in the three fields of the structure. ATCType 1 pairs with RandomAddress and MagazineType
    ' 2 with MatrixMagazine.
    m_standIn.Input("IATC.ATCType = 1", "IATC.MagazineType = 2", "IATC.MaxMagazines = 2", "IATC.MaxPots = 60",
                    "IATC.MagazinePosition 1 = 17", "IATC.MagazineProperty 2 = PotPerMagazine=30;StartingPotNumber=31;EndingPotNumber=60",
                    "IATC.ReturnTool = 8")
    Assert.Equal(ATCTypeEnum.RandomAddress, atc.GetATCType())
    Assert.Equal(MagazineTypeEnum.MatrixMagazine, atc.GetMagazineType())
    Assert.Equal(2, atc.GetMaxMagazines())
    Assert.Equal(60, atc.GetMaxPots())
    Assert.Equal(17, atc.GetMagazinePosition(1))
    Dim magazine As Structures.MagazineProperty = atc.GetMagazineProperty(2)
    Assert.Equal({30, 31, 60}, {magazine.PotPerMagazine, magazine.StartingPotNumber, magazine.EndingPotNumber})
    ' ReturnTool 8 comes back as the string "8".
    Assert.Equal("8", atc.GetReturnTool())
  End Sub

  <Fact>
  Public Sub Atc2RegistersToolsThatTools2Reads()
    Dim atc2 As New CATC2(StandIn.Connection())
    Dim tools2 As New CTools2(StandIn.Connection())
    ' These arguments read back as tool 21 in pot 7, with group 3, serial 9 and name "DRILL".
    ' CTools2 on another connection sees them, so CATC2 and CTools2 share the service's pot data.
    atc2.RegisterToolPot(21, 7, 3, 9, False, "DRILL")
    atc2.RegisterToolPot(8, 4, 2)
    Assert.Equal("21", tools2.GetToolNo(7))
    Assert.Equal("7", tools2.GetPotNo(21))
    Assert.Equal("3", tools2.GetGroupNo(7))
    Assert.Equal(9, tools2.GetSerialNo(7))
    Assert.Equal("DRILL", tools2.GetToolName(7))
    Assert.Equal("4", tools2.GetGroupNo(8))
    ' ToolLifeStatus2Enum.NG, written through CATC2, reads back through CTools2 as
    ' ToolLifeStatusEnum.NG1_LIFE. ToolKind2Enum.Heavy reads back as the string "Heavy".
    atc2.SetToolCarrierStatus(7, CarrierStatusEnum.COMP_Write)
    atc2.SetToolKind(7, ToolKind2Enum.Heavy)
    atc2.SetToolLifeStatus(7, ToolLifeStatus2Enum.NG)
    Assert.Equal(CarrierStatusEnum.COMP_Write, tools2.GetCarrierStatus(7))
    Assert.Equal("Heavy", tools2.GetToolKind(7))
    Assert.Equal(ToolLifeStatusEnum.NG1_LIFE, tools2.GetStatus(7))
    ' After UnRegisterToolPot, pot 7's tool number reads "0" and its name reads empty.
    atc2.UnRegisterToolPot(7, 21)
    Assert.Equal("0", tools2.GetToolNo(7))
    Assert.True(String.IsNullOrEmpty(tools2.GetToolName(7)))
  End Sub
End Class

<Collection("stand-in")>
Public Class BallScrewAndCoolantTests
  Private ReadOnly m_standIn As StandIn

  Public Sub New(ByVal standIn As StandIn)
    m_standIn = standIn
  End Sub

  <Fact>
  Public Sub PitchErrorDataRoundTrips()
    Dim ballScrew As New CBallScrew(StandIn.Connection())
    ' Add works from the stored value: -3 + 5 = 2. Add with a negative amount subtracts, as in 100
    ' - 28 = 72 for the maximum pitch points below.
    ballScrew.SetDataPoint(4, AxisIndexEnum.Y_Axis, -3)
    ballScrew.AddDataPoint(4, AxisIndexEnum.Y_Axis, 5)
    Assert.Equal(2, ballScrew.GetDataPoint(4, AxisIndexEnum.Y_Axis))
    ' The start position is written in inch, 1 + 1 = 2, and read in mm as 2 × 25.4 = 50.8.
    ballScrew.DataUnit = DataUnitEnum.Unit_Inch
    ballScrew.SetStartPositionInNDirection(AxisIndexEnum.Y_Axis, 1)
    ballScrew.AddStartPositionInNDirection(AxisIndexEnum.Y_Axis, 1)
    ballScrew.DataUnit = DataUnitEnum.Unit_mm
    Assert.Equal(50.8, ballScrew.GetStartPositionInNDirection(AxisIndexEnum.Y_Axis), 9)
    ' Interval: 20 + 5 = 25.
    ballScrew.SetInterval(AxisIndexEnum.Y_Axis, 20)
    ballScrew.AddInterval(AxisIndexEnum.Y_Axis, 5)
    ballScrew.SetMaxPitchPoints(AxisIndexEnum.Y_Axis, 100)
    ballScrew.AddMaxPitchPoints(AxisIndexEnum.Y_Axis, -28)
    Assert.Equal(25, ballScrew.GetInterval(AxisIndexEnum.Y_Axis))
    Assert.Equal(72, ballScrew.GetMaxPitchPoints(AxisIndexEnum.Y_Axis))
  End Sub

  <Fact>
  Public Sub ChipFlushConditionIsTrueWhenOn()
    Dim coolant As New CCoolant(StandIn.Connection())
    ' 1 reads as True and 0 as False. The second Input is needed because the first value stays on
    ' the service until it is changed.
    m_standIn.Input("ICoolant.ChipFlushCondition = 1")
    Assert.True(coolant.GetChipFlushCondition())
    m_standIn.Input("ICoolant.ChipFlushCondition = 0")
    Assert.False(coolant.GetChipFlushCondition())
  End Sub
End Class
