Imports Lorvelio.CMEBTAPI.Enumerations
Imports Xunit

<Collection("stand-in")>
Public Class IOTests
  Private ReadOnly m_standIn As StandIn
  ''' <summary>
  ''' Collects every delegate call as text in the order it arrives, so one assert checks both which
  ''' registrations fired and in what order.
  ''' </summary>
  Private ReadOnly m_received As New List(Of String)

  Public Sub New(ByVal standIn As StandIn)
    m_standIn = standIn
  End Sub

  ''' <summary>
  ''' Has the shape of the bit-change delegate. Enum values print by name, giving lines such as "bit
  ''' 1 Bit_2 ON".
  ''' </summary>
  Private Sub Bit(ByVal address As Integer, ByVal bits As BitsEnum, ByVal value As OnOffStateEnum)
    m_received.Add(String.Format("bit {0} {1} {2}", address, bits, value))
  End Sub

  ''' <summary>
  ''' Serves both the word and the long-word registrations, so both kinds add "word address value"
  ''' lines.
  ''' </summary>
  Private Sub Word(ByVal address As Integer, ByVal value As Integer)
    m_received.Add(String.Format("word {0} {1}", address, value))
  End Sub

  <Fact>
  Public Sub IOReadsComeFromTheMachine()
    Dim io As New CIO(StandIn.Connection())
    ' The first number after IIO.BitIO, WordIO or LongWordIO picks the I/O type, and the asserts
    ' pair 0 with Input and 1 with Output. BitIO then takes an address and a bit; the other two
    ' take only an address.
    m_standIn.Input("IIO.BitIO 0 3 5 = 1", "IIO.BitIO 1 3 5 = 0", "IIO.WordIO 1 12 = 4660", "IIO.LongWordIO 0 2 = 305419896")
    Assert.Equal(OnOffStateEnum.ON, io.GetBitIO(IOTypeEnum.Input, 3, BitsEnum.Bit_5))
    Assert.Equal(OnOffStateEnum.OFF, io.GetBitIO(IOTypeEnum.Output, 3, BitsEnum.Bit_5))
    Assert.Equal(4660, io.GetWordIO(IOTypeEnum.Output, 12))
    Assert.Equal(305419896, io.GetLongWordIO(IOTypeEnum.Input, 2))
  End Sub

  <Fact>
  Public Sub EachOfTheSixIOChangeRegistrationsReachesItsDelegate()
    Dim io As New CIO(StandIn.Connection())
    ' Six registrations, one for each I/O kind and direction: bit 2 of address 1, word 5 and long
    ' word 6.
    io.InputBitIOChangeRegistration(AddressOf Bit, 1, BitsEnum.Bit_2, EventRegistrationEnum.add)
    io.OutputBitIOChangeRegistration(AddressOf Bit, 1, BitsEnum.Bit_2, EventRegistrationEnum.add)
    io.InputWordIOChangeRegistration(AddressOf Word, 5, EventRegistrationEnum.add)
    io.OutputWordIOChangeRegistration(AddressOf Word, 5, EventRegistrationEnum.add)
    io.InputLongWordIOChangeRegistration(AddressOf Word, 6, EventRegistrationEnum.add)
    io.OutputLongWordIOChangeRegistration(AddressOf Word, 6, EventRegistrationEnum.add)
    ' Of the eight lines, bit 3 at address 1 and long word 7 match no registration, so six calls
    ' arrive.
    m_standIn.Input("IIO.BitIO 0 1 2 = 1", "IIO.BitIO 1 1 2 = 1", "IIO.BitIO 0 1 3 = 1", "IIO.WordIO 0 5 = 10", "IIO.WordIO 1 5 = 11",
                    "IIO.LongWordIO 0 6 = 12", "IIO.LongWordIO 1 6 = 13", "IIO.LongWordIO 1 7 = 14")
    Assert.Equal({"bit 1 Bit_2 ON", "bit 1 Bit_2 ON", "word 5 10", "word 5 11", "word 6 12", "word 6 13"}, m_received)

    ' remove drops the input-word registration. removeAll on output bits also drops the Bit_2
    ' registration at address 1, even though it is called with address 0 and Bit_0.
    io.InputWordIOChangeRegistration(AddressOf Word, 5, EventRegistrationEnum.remove)
    io.OutputBitIOChangeRegistration(AddressOf Bit, 0, BitsEnum.Bit_0, EventRegistrationEnum.removeAll)
    ' Of these three changes, only output word 5 still has a delegate, which brings the count to
    ' 7.
    m_standIn.Input("IIO.WordIO 0 5 = 20", "IIO.BitIO 1 1 2 = 0", "IIO.WordIO 1 5 = 21")
    Assert.Equal("word 5 21", m_received.Last())
    Assert.Equal(7, m_received.Count)
    ' After Dispose no change reaches the delegates: the output-word registration still in place
    ' gets nothing for the value 22.
    io.Dispose()
    m_standIn.Input("IIO.WordIO 1 5 = 22")
    Assert.Equal(7, m_received.Count)
  End Sub
End Class

<Collection("stand-in")>
Public Class ParameterTests
  Private ReadOnly m_standIn As StandIn

  Public Sub New(ByVal standIn As StandIn)
    m_standIn = standIn
  End Sub

  <Fact>
  Public Sub MopToolDataIsSetReadAndDeleted()
    Dim mop As New CMOPTool(StandIn.Connection())
    ' Every value in this block is written through the API and read back. Absolute and relative
    ' ALV values for the same axis and tool are kept apart, so both 7.5 and 2.5 read back.
    mop.SetAirCutOverride(3, 120)
    mop.SetMaxOverride(3, 150)
    mop.SetMinOverride(3, 50)
    mop.SetCuttingTime(3, 44)
    mop.SetAmountUnsualSignalChange(2, 1.5)
    mop.SetAdaptiveControl(MOPToolAxisEnum.Spindle_Axis, 3, OnOffEnum.ON)
    mop.SetALVValue(MOPToolAxisEnum.Spindle_Axis, 3, 7.5, MOPToolInputModeEnum.Absolute)
    mop.SetALVValue(MOPToolAxisEnum.Spindle_Axis, 3, 2.5, MOPToolInputModeEnum.Relative)
    mop.SetULValue(MOPToolAxisEnum.Spindle_Axis, 3, 9, MOPToolInputModeEnum.Absolute)
    mop.SetToolDataInputMode(MOPToolInputModeEnum.Absolute)
    Assert.Equal({120, 150, 50, 44}, {mop.GetAirCutOverride(3), mop.GetMaxOverride(3), mop.GetMinOverride(3), mop.GetCuttingTime(3)})
    Assert.Equal(1.5, mop.GetAmountUnsualSignalChange(2))
    Assert.Equal(OnOffEnum.ON, mop.GetAdaptiveControl(MOPToolAxisEnum.Spindle_Axis, 3))
    Assert.Equal(7.5, mop.GetALVValue(MOPToolAxisEnum.Spindle_Axis, 3, MOPToolInputModeEnum.Absolute))
    Assert.Equal(2.5, mop.GetALVValue(MOPToolAxisEnum.Spindle_Axis, 3, MOPToolInputModeEnum.Relative))
    Assert.Equal(9.0, mop.GetULValue(MOPToolAxisEnum.Spindle_Axis, 3, MOPToolInputModeEnum.Absolute))
    Assert.Equal(MOPToolInputModeEnum.Absolute, mop.GetToolDataInputMode())

    ' In Alarm, the first index 0 pairs with Spindle_Axis and the value 1 with ToolWearAlarm.
    m_standIn.Input("IMOPTool.ToolDataNumber 40 1 = 3", "IMOPTool.Alarm 0 3 = 1", "IMOPTool.MaxMOPToolData = 200")
    Assert.Equal(3, mop.GetToolDataNumber(40, 1))
    Assert.Equal(MOPToolDataAlarm.ToolWearAlarm, mop.GetAlarm(MOPToolAxisEnum.Spindle_Axis, 3))
    Assert.Equal(200, mop.GetMaxMOPToolData())
    mop.Edit(40, 1)
    mop.Delete(40, 1)
    Assert.Equal(0, mop.GetToolDataNumber(40, 1))
    m_standIn.Printed("IMOPTool.Edit 40 1")
  End Sub

  <Fact>
  Public Sub OptionalParameterBitsWordsAndLongWordsRoundTrip()
    Dim parameters As New COptionalParameter(StandIn.Connection())
    ' Word: 100 - 1 = 99. Long word: 70000 + 5 = 70005.
    parameters.SetNCOptionalParameterWord(8, 100)
    parameters.AddNCOptionalParameterWord(8, -1)
    parameters.SetNCOptionalParameterLongWord(8, 70000)
    parameters.AddNCOptionalParameterLongWord(8, 5)
    parameters.SetNCOptionalParameterBit(8, 3, OnOffStateEnum.ON)
    Assert.Equal(99, parameters.GetNCOptionalParameterWord(8))
    Assert.Equal(70005, parameters.GetNCOptionalParameterLongWord(8))
    Assert.Equal(OnOffStateEnum.ON, parameters.GetNCOptionalParameterBit(8, 3))
    ' Bit 4 under index 8 was never set and reads OFF, so setting bit 3 left its neighbour alone.
    Assert.Equal(OnOffStateEnum.OFF, parameters.GetNCOptionalParameterBit(8, 4))
    ' Bit 3 under index 8 and bit 3 under index 9 are two bits, so their keys differ.
    Assert.NotEqual(New OptionalParameter.OptionalParameterBit.Key(8, 3), New OptionalParameter.OptionalParameterBit.Key(9, 3))
  End Sub
End Class
