Imports Lorvelio.CMEBTAPI.Enumerations
Namespace MOPTool
  ''' <summary>
  ''' Tool and class number pick an entry for Delete, Edit and GetToolDataNumber; most other members
  ''' take the tool data number that call returns.
  ''' </summary>
  Public Interface IMOPTool

    Sub Delete(ByVal intToolNo As Integer, ByVal intClassNo As Integer)   'Delete MOP tool

    Sub Edit(ByVal intToolNo As Integer, ByVal intClassNo As Integer)  'Edit MOP tool

    Function GetMaxMOPToolData() As Integer   'Returns maximum number of data entries

    Function GetToolDataInputMode() As MOPToolInputModeEnum  'Returns data input mode

    Sub SetToolDataInputMode(ByVal enValue As MOPToolInputModeEnum)  'Sets data input mode

    Function GetToolDataNumber(ByVal intToolNo As Integer, ByVal intClassNo As Integer) As Integer   'Returns tool data number

    ''' <summary>
    ''' Keyed by load data number, not by tool data number like its neighbours.
    ''' </summary>
    Function GetAmountUnsualSignalChange(ByVal intLoadDataNo As Integer) As Double  'Load variation at option signal abnormality

    Sub SetAmountUnsualSignalChange(ByVal intLoadDataNo As Integer, ByVal dblValue As Double)   'Execute load variation at option signal abnormality

    ''' <summary>
    ''' Override and time values are Integer, while load and limit values are Double.
    ''' </summary>
    Function GetAirCutOverride(ByVal intToolDataNo As Integer) As Integer  'Air cutting override

    Sub SetAirCutOverride(ByVal intToolDataNo As Integer, ByVal intValue As Integer)   'Execute for air cutting override

    Function GetCuttingTime(ByVal intToolDataNo As Integer) As Integer   'Air cutting time

    Sub SetCuttingTime(ByVal intToolDataNo As Integer, ByVal intValue As Integer)  'Execute for air cutting time

    Function GetMaxOverride(ByVal intToolDataNo As Integer) As Integer   'Max. override value

    Sub SetMaxOverride(ByVal intToolDataNo As Integer, ByVal intValue As Integer)   'Execute for max. override value

    Function GetMinOverride(ByVal intToolDataNo As Integer) As Integer  'Min. override value

    Sub SetMinOverride(ByVal intToolDataNo As Integer, ByVal intValue As Integer)   'Execute for min. override value

    ''' <summary>
    ''' Per-axis settings take a MOPToolAxisEnum plus tool data number; on/off flags use OnOffEnum,
    ''' not OnOffStateEnum.
    ''' </summary>
    Function GetAdaptiveControl(ByVal enAxisIndex As MOPToolAxisEnum, ByVal intToolDataNo As Integer) As OnOffEnum   'Adaptive control

    Sub SetAdaptiveControl(ByVal enAxisIndex As MOPToolAxisEnum, ByVal intToolDataNo As Integer, ByVal enValue As OnOffEnum)   'Execute for adaptive control

    Function GetAirCutReduction(ByVal enAxisIndex As MOPToolAxisEnum, ByVal intToolDataNo As Integer) As OnOffEnum   'Air cutting deceleration

    Sub SetAirCutReduction(ByVal enAxisIndex As MOPToolAxisEnum, ByVal intToolDataNo As Integer, ByVal enValue As OnOffEnum)   'Execute for air cutting deceleration

    ''' <summary>
    ''' Alarm type, load at alarm and signal difference have getters only.
    ''' </summary>
    Function GetAlarm(ByVal enAxisIndex As MOPToolAxisEnum, ByVal intToolDataNo As Integer) As MOPToolDataAlarm  'Returns alarm type

    ''' <summary>
    ''' The ALV, limit, lower and upper limit values take an input mode on each call, apart from the
    ''' mode stored by SetToolDataInputMode.
    ''' </summary>
    Function GetALVValue(ByVal enAxisIndex As MOPToolAxisEnum, ByVal intToolDataNo As Integer, ByVal enValue As MOPToolInputModeEnum) As Double   'Reference value

    Sub SetALVValue(ByVal enAxisIndex As MOPToolAxisEnum, ByVal intToolDataNo As Integer, ByVal dblValue As Double, ByVal enValue As MOPToolInputModeEnum)  'Executes reference value

    Function GetAutoChange(ByVal enAxisIndex As MOPToolAxisEnum, ByVal intToolDataNo As Integer) As OnOffEnum  'Auto change when cutting is normal

    Sub SetAutoChange(ByVal enAxisIndex As MOPToolAxisEnum, ByVal intToolDataNo As Integer, ByVal enValue As OnOffEnum)   'Execute auto change

    Function GetCuttingLoadAtAlarm(ByVal enAxisIndex As MOPToolAxisEnum, ByVal intToolDataNo As Integer) As Double  'Cutting load change

    Function GetLimitValue(ByVal enAxisIndex As MOPToolAxisEnum, ByVal intToolDataNo As Integer, ByVal enValue As MOPToolInputModeEnum) As Double  'Limit value

    Sub SetLimitValue(ByVal enAxisIndex As MOPToolAxisEnum, ByVal intToolDataNo As Integer, ByVal dblValue As Double, ByVal enValue As MOPToolInputModeEnum)  'Execute limit value

    Function GetLLValue(ByVal enAxisIndex As MOPToolAxisEnum, ByVal intToolDataNo As Integer, ByVal enValue As MOPToolInputModeEnum) As Double   'Lower limit value

    Sub SetLLValue(ByVal enAxisIndex As MOPToolAxisEnum, ByVal intToolDataNo As Integer, ByVal dblValue As Double, ByVal enValue As MOPToolInputModeEnum)   'Execute lower limit value

    Function GetOverloadMonitor(ByVal enAxisIndex As MOPToolAxisEnum, ByVal intToolDataNo As Integer) As OnOffEnum  'Overload monitor

    Sub SetOverloadMonitor(ByVal enAxisIndex As MOPToolAxisEnum, ByVal intToolDataNo As Integer, ByVal enValue As OnOffEnum)   'Execute overload monitor

    ''' <summary>
    ''' The reference value takes no input mode, unlike the limit values.
    ''' </summary>
    Function GetReferenceValue(ByVal enAxisIndex As MOPToolAxisEnum, ByVal intToolDataNo As Integer) As Double   'Load variation direction

    Sub SetReferenceValue(ByVal enAxisIndex As MOPToolAxisEnum, ByVal intToolDataNo As Integer, ByVal dblValue As Double)   'Execute load variation direction

    Function GetULValue(ByVal enAxisIndex As MOPToolAxisEnum, ByVal intToolDataNo As Integer, ByVal enValue As MOPToolInputModeEnum) As Double   'Upper limit value

    Sub SetULValue(ByVal enAxisIndex As MOPToolAxisEnum, ByVal intToolDataNo As Integer, ByVal dblValue As Double, ByVal enValue As MOPToolInputModeEnum)   'Execute upper limit value

    Function GetSignalDifferentAtAlarm(ByVal enAxisIndex As MOPToolAxisEnum, ByVal intToolDataNo As Integer) As Double    'Signal difference

  End Interface
End Namespace
