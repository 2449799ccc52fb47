Imports Lorvelio.CMEBTAPI.Enumerations
Imports Xunit

<Collection("stand-in")>
Public Class ToolsTests
  Private ReadOnly m_standIn As StandIn
  ''' <summary>
  ''' Collects delegate calls as text, so one assert checks both which registrations fired and in
  ''' what order.
  ''' </summary>
  Private ReadOnly m_received As New List(Of String)

  Public Sub New(ByVal standIn As StandIn)
    m_standIn = standIn
  End Sub

  ''' <summary>
  ''' Has the shape of the per-tool change delegates: a tool number, then a value, formatted like
  ''' "9=100".
  ''' </summary>
  Private Sub Received(ByVal number As Integer, ByVal value As Object)
    m_received.Add(String.Format("{0}={1}", number, value))
  End Sub

  ''' <summary>
  ''' Has the shape of the current-number delegates, which carry only the new number.
  ''' </summary>
  Private Sub Current(ByVal value As Integer)
    m_received.Add("current " & value)
  End Sub

  <Fact>
  Public Sub OffsetsAndWearRoundTripInTheDataUnitAndByRange()
    Dim tools As New CTools(StandIn.Connection())
    ' Tool 1: 100 + 0.5 = 100.5. Tool 3 is written with Cal, and all three read back as a range
    ' below.
    tools.SetToolLengthOffset(1, 100)
    tools.AddToolLengthOffset(1, 0.5)
    tools.SetToolLengthOffset(2, 200)
    tools.CalToolLengthOffset(3, 300)
    tools.SetToolLengthWearOffset(1, 0.1)
    ' Wear on tool 1 is 0.1 + 0.1, which in floating point is not exactly 0.2, hence the rounding
    ' to 9 places below.
    tools.AddToolLengthWearOffset(1, 0.1)
    tools.CalToolLengthWearOffset(2, 0.3)
    tools.SetCutterRCompOffset(1, 5)
    ' Cutter radius on tool 1 is 5 + 1 = 6, and its wear is 0.05 + 0.05 = 0.1.
    tools.AddCutterRCompOffset(1, 1)
    tools.SetCutterRCompWearOffset(1, 0.05)
    tools.AddCutterRCompWearOffset(1, 0.05)
    Assert.Equal(100.5, tools.GetToolLengthOffset(1))
    ' The range overload returns one value for each number from the first to the last, both
    ' included, so 1 to 3 gives three values.
    Assert.Equal({100.5, 200.0, 300.0}, tools.GetToolLengthOffset(1, 3))
    Assert.Equal({0.2, 0.3}, tools.GetToolLengthWearOffset(1, 2).Select(Function(v) Math.Round(v, 9)))
    Assert.Equal(6.0, tools.GetCutterRCompOffset(1))
    ' Offset 2 is not set in this test and reads 0.
    Assert.Equal({6.0, 0.0}, tools.GetCutterRCompOffset(1, 2))
    Assert.Equal(0.1, tools.GetCutterRCompWearOffset(1), 9)
    ' A range from 1 to 1 gives a one-element array.
    Assert.Equal(0.1, tools.GetCutterRCompWearOffset(1, 1)(0), 9)
    ' In inch, 200 reads as 200 / 25.4 ≈ 7.874. A value of 1 written in inch for tool 4 reads back
    ' as 25.4 in mm.
    tools.DataUnit = DataUnitEnum.Unit_Inch
    Assert.Equal(200 / 25.4, tools.GetToolLengthOffset(2), 9)
    tools.SetToolLengthOffset(4, 1)
    tools.DataUnit = DataUnitEnum.Unit_mm
    Assert.Equal(25.4, tools.GetToolLengthOffset(4), 9)
  End Sub

  <Fact>
  Public Sub ToolLifeDataFollowsTheCalls()
    Dim tools As New CTools(StandIn.Connection())
    tools.SetToolLife(7, 600)
    tools.SetToolLifeRemaining(7, 450)
    tools.SetGroupNo(7, 2)
    tools.SetMode(7, ToolLifeModeEnum.TimeMode)
    ' The group order is given as a raw 1 cast to the enum, and the same value reads back.
    tools.SetToolGroupOrder(7, CType(1, ToolGroupOrderEnum))
    tools.SetReferenceToolOffset2(7, 21)
    tools.SetReferenceToolOffset3(7, 31)
    Assert.Equal({600, 450, 2, 21, 31}, {tools.GetToolLife(7), tools.GetToolLifeRemaining(7), tools.GetGroupNo(7), tools.GetReferenceToolOffset2(7), tools.GetReferenceToolOffset3(7)})
    Assert.Equal(ToolLifeModeEnum.TimeMode, tools.GetMode(7))
    Assert.Equal(CType(1, ToolGroupOrderEnum), tools.GetToolGroupOrder(7))
    ' Status, tool kind, remaining seconds and the maximum come from the console here. Status 2
    ' pairs with NG1_WEAR.
    m_standIn.Input("ITools.Status 7 = 2", "ITools.ToolKind 7 = Endmill", "ITools.ToolLifeRemainingTimeSecond 7 = 27000", "ITools.MaxTools = 300")
    Assert.Equal(ToolLifeStatusEnum.NG1_WEAR, tools.GetStatus(7))
    Assert.Equal("Endmill", tools.GetToolKind(7))
    Assert.Equal(27000, tools.GetToolLifeRemainingTimeSecond(7))
    Assert.Equal(300, tools.GetMaxTools())
    ' SetStatus with False leaves NG1_WEAR unchanged; with True the status becomes OK.
    tools.SetStatus(7, False)
    Assert.Equal(ToolLifeStatusEnum.NG1_WEAR, tools.GetStatus(7))
    tools.SetStatus(7, True)
    Assert.Equal(ToolLifeStatusEnum.OK, tools.GetStatus(7))
  End Sub

  <Fact>
  Public Sub EachOfTheEightToolRegistrationsReachesItsDelegate()
    Dim tools As New CTools(StandIn.Connection())
    ' Five per-tool registrations for tool 9 go to Received, and three current-number
    ' registrations go to Current.
    tools.ToolLifeChangeRegistration(AddressOf Received, 9, EventRegistrationEnum.add)
    tools.ToolLifeRemainingChangeRegistration(AddressOf Received, 9, EventRegistrationEnum.add)
    tools.ToolLifeStatusChangeRegistration(AddressOf Received, 9, EventRegistrationEnum.add)
    tools.ToolLengthOffsetChangeRegistration(AddressOf Received, 9, EventRegistrationEnum.add)
    tools.CutterRadiusCompensationOffsetChangeRegistration(AddressOf Received, 9, EventRegistrationEnum.add)
    tools.CurrentToolNumberChangeRegistration(AddressOf Current, EventRegistrationEnum.add)
    tools.CurrentToolLengthOffsetNumberChangeRegistration(AddressOf Current, EventRegistrationEnum.add)
    tools.CurrentCutterRadiusCompensationOffsetNumberChangeRegistration(AddressOf Current, EventRegistrationEnum.add)
    tools.SetToolLife(9, 100)
    ' Tool 8 has no registration, so this change adds nothing to the list.
    tools.SetToolLife(8, 100)
    tools.SetToolLifeRemaining(9, 60)
    ' Status 1 reaches the status delegate as NG1_LIFE.
    m_standIn.Input("ITools.Status 9 = 1")
    tools.SetToolLengthOffset(9, 50.8)
    tools.SetCutterRCompOffset(9, 4)
    m_standIn.Input("ITools.CurrentToolNumber = 9", "ITools.CurrentToolLengthOffsetNumber = 19", "ITools.CurrentCutterRCompOffsetNumber = 29")
    ' The eight entries follow call order. 50.8 and 4 arrive in mm, the unit in force when the
    ' registrations were made.
    Assert.Equal({"9=100", "9=60", "9=NG1_LIFE", "9=50.8", "9=4", "current 9", "current 19", "current 29"}, m_received)

    ' A registration made in inch reports the offset in inch.
    tools.ToolLengthOffsetChangeRegistration(AddressOf Received, 9, EventRegistrationEnum.removeAll)
    tools.DataUnit = DataUnitEnum.Unit_Inch
    tools.ToolLengthOffsetChangeRegistration(AddressOf Received, 9, EventRegistrationEnum.add)
    ' The offset is written as 3 in inch and reported as 3, not 76.2.
    tools.SetToolLengthOffset(9, 3)
    Assert.Equal("9=3", m_received.Last())
    ' After Dispose, the tool-life registration still in place gets nothing for this change, so
    ' the count stays at 9.
    tools.Dispose()
    tools.SetToolLife(9, 1)
    Assert.Equal(9, m_received.Count)
  End Sub
End Class

<Collection("stand-in")>
Public Class Tools2Tests
  <Fact>
  Public Sub PotDataOffsetsLifeAndFlagsRoundTrip()
    Dim tools2 As New CTools2(StandIn.Connection())
    ' Each of the three length offsets keeps its own value per number. For number 2, offset 1 is
    ' 100 + 1 = 101, offset 2 is 50 + 1 = 51 and offset 3 is 30. Number 3 gets 33 and 10 through
    ' Cal.
    tools2.SetToolLengthOffset1(2, 100)
    tools2.AddToolLengthOffset1(2, 1)
    tools2.CalToolLengthOffset2(2, 50)
    tools2.SetToolLengthOffset3(2, 30)
    tools2.AddToolLengthOffset2(2, 1)
    tools2.CalToolLengthOffset3(3, 33)
    tools2.CalToolLengthOffset1(3, 10)
    tools2.SetCutterRCompOffset1(2, 4)
    tools2.AddCutterRCompOffset2(2, 5)
    tools2.SetCutterRCompOffset3(2, 6)
    tools2.SetToolLengthWearOffset(2, 0.5)
    tools2.SetCutterRCompWearOffset(2, 0.25)
    tools2.SetToolDiameter(2, 12.7)
    tools2.AddToolNoseDiameter(2, 0.8)
    ' Angle: 90 + 28 = 118.
    tools2.SetToolAngle(2, 90)
    tools2.AddToolAngle(2, 28)
    Assert.Equal(101.0, tools2.GetToolLengthOffset1(2))
    Assert.Equal(51.0, tools2.GetToolLengthOffset2(2))
    ' The range overloads return elements typed as Object, hence Cast(Of Double) before comparing.
    Assert.Equal({30.0, 33.0}, tools2.GetToolLengthOffset3(2, 3).Cast(Of Double)())
    Assert.Equal({101.0, 10.0}, tools2.GetToolLengthOffset1(2, 3).Cast(Of Double)())
    Assert.Equal({4.0, 5.0, 6.0}, {tools2.GetCutterRCompOffset1(2), tools2.GetCutterRCompOffset2(2), tools2.GetCutterRCompOffset3(2)})
    Assert.Equal({0.5, 0.25, 12.7, 0.8, 118}, {tools2.GetToolLengthWearOffset(2), tools2.GetCutterRCompWearOffset(2), tools2.GetToolDiameter(2), tools2.GetToolNoseDiameter(2), tools2.GetToolAngle(2)})
    tools2.DataUnit = DataUnitEnum.Unit_Inch
    ' 12.7 in mm reads as 12.7 / 25.4 = 0.5 in inch. DataUnit then goes back to mm, so the calls
    ' after it work in mm.
    Assert.Equal(0.5, CDbl(tools2.GetToolDiameter(2, 2)(0)), 9)
    tools2.DataUnit = DataUnitEnum.Unit_mm

    tools2.SetToolLife(2, 900)
    tools2.SetToolLifeRemaining(2, 300)
    tools2.SetMode(2, ToolLifeModeEnum.CountSpareMode)
    tools2.SetToolType(2, ToolTypeEnum.Tap)
    tools2.SetToolType(3, ToolTypeEnum.DrillTool)
    tools2.SetStandardTool(2, True)
    tools2.SetAdjustmentTool(2, True)
    tools2.SetToolInUse(2, True)
    Assert.Equal({900, 300}, {tools2.GetToolLife(2), tools2.GetToolLifeRemaining(2)})
    Assert.Equal(ToolLifeModeEnum.CountSpareMode, tools2.GetMode(2))
    ' GetToolType(2, 3) yields the types as Object, so the expected array is an Object array too.
    Assert.Equal(New Object() {ToolTypeEnum.Tap, ToolTypeEnum.DrillTool}, tools2.GetToolType(2, 3).ToArray())
    Assert.True(tools2.IsStandardTool(2) AndAlso tools2.IsAdjustmentTool(2) AndAlso tools2.IsToolInUse(2))
    ' Number 3 was never marked standard, so it reads False.
    Assert.False(tools2.IsStandardTool(3))
  End Sub
End Class
