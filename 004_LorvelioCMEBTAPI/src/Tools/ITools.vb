Imports Lorvelio.CMEBTAPI.Enumerations

Namespace Tools
   ''' <summary>
   ''' Life, mode, status, group, pot and referenced offsets are keyed by tool number; length and
   ''' radius offsets are keyed by tool offset number, a separate index.
   ''' </summary>
   Public Interface ITools
    Function GetToolKind(ByVal intToolNo As Integer) As String   'Retrieves the string containing the tool's type
    Function GetMode(ByVal intToolNo As Integer) As ToolLifeModeEnum   'Retrieve the specified tool change mode
    Sub SetMode(ByVal intToolNo As Integer, ByVal enValue As ToolLifeModeEnum) 'Change the tool change mode to the one specified
    Function GetStatus(ByVal intToolNo As Integer) As ToolLifeStatusEnum  'Retrieves the life status of the specified tool
    ''' <summary>
    ''' Takes a Boolean, not a ToolLifeStatusEnum, so it cannot set an arbitrary status that
    ''' GetStatus might return.
    ''' </summary>
    Sub SetStatus(ByVal intToolNo As Integer, ByVal blnOK As Boolean)    'Restores the tool to its initial life status
    Function GetGroupNo(ByVal intToolNo As Integer) As Integer   'Retrieves the specified tool's group number
    Sub SetGroupNo(ByVal intToolNo As Integer, ByVal intToolGroupNo As Integer)  'Group designation for tools in a magazine
    Function GetPotNo(ByVal intToolNo As Integer) As Integer  'Retrieves the pot number (tool number) corresponding to the tool's number
    Function GetToolLife(ByVal intToolNo As Integer) As Integer  'Retrieves the specified tool's total life or service count
    Sub SetToolLife(ByVal intToolNo As Integer, ByVal intValue As Integer) 'Set the specified tool's total life or service count
    Function GetToolLifeRemaining(ByVal intToolNo As Integer) As Integer 'Retrieves the specified tool's remaining life or service count
    ''' <summary>
    ''' Remaining life in seconds has no setter of its own.
    ''' </summary>
    Function GetToolLifeRemainingTimeSecond(ByVal intToolNo As Integer) As Integer 'Retrieve the specified tool's remaining life in seconds
    Sub SetToolLifeRemaining(ByVal intToolNo As Integer, ByVal intValue As Integer)  'Set the specified tool's remaining life or service count
    Function GetToolGroupOrder(ByVal intToolNo As Integer) As ToolGroupOrderEnum 'Retrieves a tool's order in the same group
    Sub SetToolGroupOrder(ByVal intToolNo As Integer, ByVal enValue As ToolGroupOrderEnum)  'Sets a tool's order in the same group
    ''' <summary>
    ''' Every offset value travels with a DataUnitEnum; the Double is only meaningful in the unit
    ''' passed with it.
    ''' </summary>
    Sub SetCutterRCompOffset(ByVal intToolOffsetNo As Integer, ByVal dblValue As Double, ByVal enDataUnit As DataUnitEnum)  'Setup the tool radius offset
    Sub SetCutterRCompWearOffset(ByVal intToolOffsetNo As Integer, ByVal dblValue As Double, ByVal enDataUnit As DataUnitEnum)  'Setup the tool radius offset wear
    Sub SetToolLengthOffset(ByVal intToolOffsetNo As Integer, ByVal dblValue As Double, ByVal enDataUnit As DataUnitEnum)  'Setup the tool length offset
    Sub SetToolLengthWearOffset(ByVal intToolOffsetNo As Integer, ByVal dblValue As Double, ByVal enDataUnit As DataUnitEnum)  'Setup the tool length offset wear
    Sub AddCutterRCompOffset(ByVal intToolOffsetNo As Integer, ByVal dblValue As Double, ByVal enDataUnit As DataUnitEnum)  'Add to the tool radius offset
    Sub AddCutterRCompWearOffset(ByVal intToolOffsetNo As Integer, ByVal dblValue As Double, ByVal enDataUnit As DataUnitEnum)  'Add to the tool radius offset wear
    Sub AddToolLengthOffset(ByVal intToolOffsetNo As Integer, ByVal dblValue As Double, ByVal enDataUnit As DataUnitEnum)  'Add to the tool length offset
    Sub AddToolLengthWearOffset(ByVal intToolOffsetNo As Integer, ByVal dblValue As Double, ByVal enDataUnit As DataUnitEnum)  'Add to the tool length offset wear
    ''' <summary>
    ''' Cal shares the Set and Add signature, so swapping the three still compiles.
    ''' </summary>
    Sub CalToolLengthOffset(ByVal intToolOffsetNo As Integer, ByVal dblValue As Double, ByVal enDataUnit As DataUnitEnum)
    Sub CalToolLengthWearOffset(ByVal intToolOffsetNo As Integer, ByVal dblValue As Double, ByVal enDataUnit As DataUnitEnum)
    Function GetToolLengthOffset(ByVal intToolOffsetNo As Integer, ByVal enDataUnit As DataUnitEnum) As Double      'Getup the tool length offset
    ''' <summary>
    ''' The overload is chosen by argument count: a from/to pair returns Double(), a single offset
    ''' number returns one Double.
    ''' </summary>
    Function GetToolLengthOffset(ByVal intFromOffsetIndex As Integer, ByVal intToOffsetIndex As Integer, ByVal enDataUnit As DataUnitEnum) As Double()     'Getup the tool length offsets ranges
    Function GetToolLengthWearOffset(ByVal intToolOffsetNo As Integer, ByVal enDataUnit As DataUnitEnum) As Double     'Getup the tool length offset wear
    Function GetToolLengthWearOffset(ByVal intFromOffsetIndex As Integer, ByVal intToOffsetIndex As Integer, ByVal enDataUnit As DataUnitEnum) As Double()     'Getup the tool length offset wear ranges
    Function GetCutterRCompOffset(ByVal intToolOffsetNo As Integer, ByVal enDataUnit As DataUnitEnum) As Double     'Getup the tool radius offset
    Function GetCutterRCompOffset(ByVal intFromOffsetIndex As Integer, ByVal intToOffsetIndex As Integer, ByVal enDataUnit As DataUnitEnum) As Double()     'Getup the tool radius offsets ranges
    Function GetCutterRCompWearOffset(ByVal intToolOffsetNo As Integer, ByVal enDataUnit As DataUnitEnum) As Double     'Getup the tool radius offset wear
    Function GetCutterRCompWearOffset(ByVal intFromOffsetIndex As Integer, ByVal intToOffsetIndex As Integer, ByVal enDataUnit As DataUnitEnum) As Double()     'Getup the tool radius offset wear ranges
    Function GetCurrentToolNumber() As Integer    'Get the current executing Tool Number
    Function GetCurrentToolLengthOffsetNumber() As Integer  'Get the current executing Tool Length Offset Number (G43)
    Function GetCurrentCutterRCompOffsetNumber() As Integer   'Get the current executing Tool Radius Offset Number (G41/G42)
    Function GetMaxTools() As Integer   'Get the maximum tool numbers can be handled by this controller
    ''' <summary>
    ''' Referenced offsets 2 and 3 are keyed by tool number and hold an Integer, not a Double.
    ''' </summary>
    Function GetReferenceToolOffset2(ByVal intToolNo As Integer) As Integer    'referenced tool offset 2
    Sub SetReferenceToolOffset2(ByVal intToolNo As Integer, ByVal intValue As Integer)    'referenced tool offset 2
    Function GetReferenceToolOffset3(ByVal intToolNo As Integer) As Integer    'referenced tool offset 3
    Sub SetReferenceToolOffset3(ByVal intToolNo As Integer, ByVal intValue As Integer)    'referenced tool offset 3

    ''' <summary>
    ''' Tool life here is delivered as Integer; Program.ToolLife.ChangedDelegate carries a Double
    ''' instead.
    ''' </summary>
    Event ToolLifeChanged As ToolLifeChange.ChangedDelegate
    ''' <summary>
    ''' Each registration sub pairs with the event above it and takes that change namespace's Key
    ''' plus a client id.
    ''' </summary>
    Sub ToolLifeChangeEventRegistration(ByVal rp As ToolLifeChange.Key, ByVal strClientId As String, ByVal ar As EventRegistrationEnum)
    Event ToolLifeRemainingChanged As ToolLifeRemainingChange.ChangedDelegate
    Sub ToolLifeRemainingChangeEventRegistration(ByVal rp As ToolLifeRemainingChange.Key, ByVal strClientId As String, ByVal ar As EventRegistrationEnum)
    Event ToolLifeStatusChanged As ToolLifeStatusChange.ChangedDelegate
    Sub ToolLifeStatusChangeEventRegistration(ByVal rp As ToolLifeStatusChange.Key, ByVal strClientId As String, ByVal ar As EventRegistrationEnum)
    ''' <summary>
    ''' Current tool and offset number events deliver Integer numbers, not offset values.
    ''' </summary>
    Event CurrentToolNumberChanged As CurrentToolNumberChange.ChangedDelegate
    Sub CurrentToolNumberChangeEventRegistration(ByVal rp As CurrentToolNumberChange.Key, ByVal strClientId As String, ByVal ar As EventRegistrationEnum)
    Event CurrentToolLengthOffsetNumberChanged As CurrentToolLengthOffsetNumberChange.ChangedDelegate
    Sub CurrentToolLengthOffsetNumberChangeEventRegistration(ByVal rp As CurrentToolLengthOffsetNumberChange.Key, ByVal strClientId As String, ByVal ar As EventRegistrationEnum)
    Event CurrentCutterRadiusCompensationOffsetNumberChanged As CurrentCutterRadiusCompensationOffsetNumberChange.ChangedDelegate
    Sub CurrentCutterRadiusCompensationOffsetNumberChangeEventRegistration(ByVal rp As CurrentCutterRadiusCompensationOffsetNumberChange.Key, ByVal strClientId As String, ByVal ar As EventRegistrationEnum)
    ''' <summary>
    ''' Offset change events deliver a Double with no DataUnitEnum, so the unit is not part of the
    ''' event.
    ''' </summary>
    Event ToolLengthOffsetChanged As ToolLengthOffsetChange.ChangedDelegate
    Sub ToolLengthOffsetChangeEventRegistration(ByVal rp As ToolLengthOffsetChange.Key, ByVal strClientId As String, ByVal ar As EventRegistrationEnum)
    Event CutterRadiusCompensationOffsetChanged As CutterRadiusCompensationOffsetChange.ChangedDelegate
    Sub CutterRadiusCompensationOffsetChangeEventRegistration(ByVal rp As CutterRadiusCompensationOffsetChange.Key, ByVal strClientId As String, ByVal ar As EventRegistrationEnum)
  End Interface
End Namespace
