' Gives machine-level access to the current alarm, power-on time, per-axis zero offsets,
' execution, operation and panel modes, unit-system display and MDI command input. Mode and
' current-alarm changes are published as four events, each paired with a registration method that
' takes that event's Key, a client id and an EventRegistrationEnum. Handlers receive the Key and
' the new mode value or CCurrentAlarm.
Imports Lorvelio.CMEBTAPI.Enumerations
Imports Lorvelio.CMEBTAPI.Machine

Namespace Machine
  Public Interface IMachine

    Function GetCurrentAlarm() As CCurrentAlarm

    Function GetPowerOnTime() As Integer
    Sub SetPowerOnTime(ByVal intValue As Integer)
    Sub AddPowerOnTime(ByVal intValue As Integer)

    ''' <summary>
    ''' Each zero-offset member takes an AxisIndexEnum and a DataUnitEnum, so values read or written
    ''' are in the unit the caller names; Set, Add and Cal are separate write operations.
    ''' </summary>
    Function GetZeroOffset(ByVal enAxisIndex As AxisIndexEnum, ByVal enDataUnit As DataUnitEnum) As Double
    Sub AddZeroOffset(ByVal enAxisIndex As AxisIndexEnum, ByVal dblValue As Double, ByVal enDataUnit As DataUnitEnum)
    Sub SetZeroOffset(ByVal enAxisIndex As AxisIndexEnum, ByVal dblValue As Double, ByVal enDataUnit As DataUnitEnum)
    Sub CalZeroOffset(ByVal enAxisIndex As AxisIndexEnum, ByVal dblValue As Double, ByVal enDataUnit As DataUnitEnum)

    Function GetExecutionMode() As ExecutionModeEnum

    Function GetOperationMode() As OperationModeEnum

    Function GetOperationUnitSystemDisplay() As Integer   'Returns the operation unit

    Function GetPanelMode() As PanelModeEnum

    Sub InputMDI(ByVal strMDICommand As String)

    Event ExecutionModeChanged As ExecutionMode.ChangedDelegate
    Sub ExecutionModeChangeRegistration(ByVal rp As ExecutionMode.Key, ByVal strClientId As String, ByVal ar As EventRegistrationEnum)
    Event PanelModeChanged As PanelMode.ChangedDelegate
    Sub PanelModeChangeRegistration(ByVal rp As PanelMode.Key, ByVal strClientId As String, ByVal ar As EventRegistrationEnum)
    Event OperationModeChanged As OperationMode.ChangedDelegate
    Sub OperationModeChangeRegistration(ByVal rp As OperationMode.Key, ByVal strClientId As String, ByVal ar As EventRegistrationEnum)
    Event CurrentAlarmChanged As CurrentAlarm.ChangedDelegate
    Sub CurrentAlarmChangeRegistration(ByVal rp As CurrentAlarm.Key, ByVal strClientId As String, ByVal ar As EventRegistrationEnum)

    Sub ValidateAPI()

  End Interface
End Namespace
