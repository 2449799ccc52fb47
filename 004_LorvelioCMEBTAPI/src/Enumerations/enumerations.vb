Namespace Enumerations
' Enumeration types used by the API

Public Enum EventRegistrationEnum
  remove = 0
  add = 1
  removeAll = 2
End Enum

''' <summary>
''' Enumeration of available ATC types: Fixed Address, Random Address
''' </summary>
Public Enum ATCTypeEnum
  FixedAddress = 0
  RandomAddress = 1
End Enum

Public Enum ApiStateEnum
  NotReady = 0
  Ready = 1
End Enum

''' <summary>
''' Enumeration of available Axis: X(0), Y(1), Z(2), Fourth(3), Fifth(4), Sixth(5)
''' </summary>
Public Enum AxisIndexEnum
  ''' <summary>
  ''' The values 0 to 5 are the axis indexes quoted throughout IAxis, so renumbering breaks every
  ''' caller passing raw integers.
  ''' </summary>
  X_Axis = 0
  Y_Axis = 1
  Z_Axis = 2
  Fourth_Axis = 3
  Fifth_Axis = 4
  Sixth_Axis = 5
End Enum

''' <summary>
''' Enumeration of available axis movement orders
''' </summary>
Public Enum AxisMovementOrderEnum
  None = 0
  X_Firt_Move = 1
  Y_Firt_Move = 2
  Z_Firt_Move = 3
  X_Last_Move = 4
  Y_Last_Move = 5
  Z_Last_Move = 6
End Enum

''' <summary>
''' Enumeration of available axis types
''' </summary>
Public Enum AxisTypeEnum
  Linear = 0
  Rotation = 1
End Enum

''' <summary>
''' Enumeration of available Bits. Ranges from 0 to 15.
''' </summary>
Public Enum BitsEnum
  ''' <summary>
  ''' Each value equals its bit number, 0 through 15, so 1 &lt;&lt; Bit_3 gives the mask 8.
  ''' </summary>
  Bit_0 = 0
  Bit_1 = 1
  Bit_2 = 2
  Bit_3 = 3
  Bit_4 = 4
  Bit_5 = 5
  Bit_6 = 6
  Bit_7 = 7
  Bit_8 = 8
  Bit_9 = 9
  Bit_10 = 10
  Bit_11 = 11
  Bit_12 = 12
  Bit_13 = 13
  Bit_14 = 14
  Bit_15 = 15
End Enum

''' <summary>
''' Enumeration of available Carrier Statuses
''' </summary>
Public Enum CarrierStatusEnum
  No = 0
  Yes = 1
  COMP_Write = 2
End Enum

''' <summary>
''' Enumeration of order of command feedrates
''' </summary>
Public Enum CommandFeedrateOrderEnum
  ''' <summary>
  ''' The values step by two (0, 2, 4, 6). Odd values are not members, and GetCommandFeedrate
  ''' rejects anything else.
  ''' </summary>
  CurrentCommand = 0
  SecondCommand = 2
  ThirdCommand = 4
  FourthCommand = 6
End Enum

''' <summary>
''' Enumeration of units of data. Only Metric and Inches as of now
''' </summary>
Public Enum DataUnitEnum
  ''' <summary>
  ''' Only these two units exist. Other values, or a unit that disagrees with the machine setting,
  ''' are documented to raise EBTAPIException.
  ''' </summary>
  Unit_mm = 0
  Unit_Inch = 1
End Enum

''' <summary>
''' Enumeration of the type of Execute block: Current Execute Block or Next Execute Block
''' </summary>
Public Enum ExecuteBlockTypeEnum
  CurrentExecuteBlock = 0
  NextExecuteBlock = 1
End Enum

''' <summary>
''' Enumeration of the type of execution mode : Running or Not running
''' </summary>
Public Enum ExecutionModeEnum
  NotRun = 0
  Running = 1
End Enum

''' <summary>
''' Enumeration of type of feedrates: per minute or per revolution
''' </summary>
Public Enum FeedrateTypeEnum
  PerMinute = 0
  PerRevolution = 1
End Enum

''' <summary>
''' Enumeration of file read mode. As of now, there are A,B and S
''' </summary>
Public Enum FileReadModeEnum
  A = 0
  B = 1
  S = 2
End Enum

''' <summary>
''' Enumeration of type of GCodeMacro. Modin or Call
''' </summary>
Public Enum GCodeMacroTypeEnum
  MODIN = 0
  [CALL] = 1
End Enum

''' <summary>
''' Enumeration of type of IO: Input or Output
''' </summary>
Public Enum IOTypeEnum
  Input = 0
  Output = 1
End Enum

''' <summary>
'''  Enumerates possible types of mid-block restart.
''' </summary>
Public Enum MIDBlockRestartEnum
  None = 0
  MC_POSIT_X = 1
  MC_POSIT_Y = 2
  MC_POSIT_Z = 3
  SlideHold = 4
End Enum

''' <summary>
''' Enumeration of MOP tool spindle axis: Spindle, X,Y,Z
''' </summary>
Public Enum MOPToolAxisEnum
  ''' <summary>
  ''' X_Axis is 1 here but 0 in AxisIndexEnum, so casting between the two shifts every axis by one.
  ''' </summary>
  Spindle_Axis = 0
  X_Axis = 1
  Y_Axis = 2
  Z_Axis = 3
End Enum

''' <summary>
''' Enumeration of MOP tool data alarms : Alarms related to too wear, electrical overload, signal, override
''' </summary>
Public Enum MOPToolDataAlarm
  NoAlarm = 0
  ToolWearAlarm = 1
  ElectricalOverloadAlarm = 2
  UnsualSignalAlarm = 3
  OverrideMinimumAlarm = 4
End Enum

''' <summary>
''' Enumeration of MOP tool input mode - Relative or Absolute
''' </summary>
Public Enum MOPToolInputModeEnum
  Relative = 0
  Absolute = 1
End Enum

''' <summary>
''' Enumeration of MOP Tool setting - ALV,LIMIT, UPPER, LOWER LIMIT
''' </summary>
Public Enum MOPToolSettingEnum
  ''' <summary>
  ''' Starts at 1, so the default value 0 is not a defined member.
  ''' </summary>
  ALV = 1
  Limit = 2
  LL = 3
  UL = 4
End Enum

''' <summary>
''' Enumeration of Mac Man Subsystems. Current, 1,2
''' </summary>
Public Enum MacManSubSystemEnum
  CurrentSubSystem = 0
  SubSystem_1 = 1
  SubSystem_2 = 2
End Enum

''' <summary>
''' Enumeration of Magazine types. There are Stand, Multi, Matrix
''' </summary>
Public Enum MagazineTypeEnum
  StandardMagazine = 0
  MultiMagazine = 1
  MatrixMagazine = 2
End Enum

''' <summary>
''' Enumeration od Non Operating conditions - There are In Process Setup, No Operator, Stand By, Maintenance, Others
''' </summary>
Public Enum NonOperatingConditionEnum
  InProcessSetup = 0
  NoOperator = 1
  Standby = 2
  Maintenance = 3
  Other = 4
End Enum

''' <summary>
''' Enumeration of OSP Alarm levels - There are A,B,C,D, P
''' </summary>
Public Enum OSPAlarmLevelEnum
  ''' <summary>
  ''' The numeric order rises from ALARM_D (1) to ALARM_A (4), with ALARM_P after at 5, so comparing
  ''' values does not follow the letters.
  ''' </summary>
  None = 0
  ALARM_D = 1
  ALARM_C = 2
  ALARM_B = 3
  ALARM_A = 4
  ALARM_P = 5
End Enum

''' <summary>
''' Enumeration of ON OFF state of component - ON, OFF
''' </summary>
Public Enum OnOffEnum
  ''' <summary>
  ''' Same names and values as OnOffStateEnum, but a distinct type, so moving between them needs a
  ''' cast.
  ''' </summary>
  OFF = 0
  [ON] = 1
End Enum

''' <summary>
''' Enumeration of ON OFF State of component - ON, OFF
''' </summary>
Public Enum OnOffStateEnum
  OFF = 0
  [ON] = 1
End Enum

''' <summary>
''' Enumeration of types of operating report data - Run Time, Cutting Time, Non-op Time, In process setup Time, Spindle run time, Inputs and Alarm time
''' </summary>
Public Enum OperatingReportDataEnum
  OperatingTime = 0
  RunningTime = 1
  CuttingTime = 2
  NonOperatingTime = 3
  InProcessSetupTime = 4
  NoOperatorTime = 5
  PartWaitingTime = 6
  MaintenanceTime = 7
  OtherTime = 8
  SpindleRunTime = 9
  ExternalInputTime = 10
  AlarmOnTime = 11
End Enum

''' <summary>
''' Enumeration of operatin status -  Operating, or NON Operating
''' </summary>
Public Enum OperatingStatusEnum
  NonOperating = 0
  MachineOperating = 1
End Enum

''' <summary>
''' Modes in which  operation happens: AutoMode, MDI Mode, Manual Mode
''' </summary>
Public Enum OperationModeEnum
  Auto = 0
  MDI = 1
  Manual = 2
End Enum

''' <summary>
''' Enumeration of Options available in the NC machine: Tool Wear, Tool ID in 8 digits, One Tenth Micron, MOP Tool
''' </summary>
Public Enum OptionSpecEnum
  ''' <summary>
  ''' Starts at 1, so the default value 0 is not a defined member.
  ''' </summary>
  ToolWearOffset = 1
  MOPTool = 2
  OneTenthMicron = 3
  ToolID8Digits = 4
End Enum

''' <summary>
''' Enumeration of Peripheral group of the panel - Operation Mode, Program MOode, Parameter Mode, Zero Set Mode, Tool Data Setting Mode, Mac Man Mode
''' </summary>
Public Enum PanelGroupEnum
	OperationMode = 0
	ProgramMode = 1
	ParameterMode = 2
	ZeroSetMode = 3
	ToolDataSettingMode = 4
	MacManMode = 5
End Enum

''' <summary>
''' Enumeration of how they may specify mode for the panel - Auto, MDI, Manual, Program Operation, parameter Set up, Zero Setup, Tool Data Setup, Mac Man
''' </summary>
Public Enum PanelModeEnum
	''' <summary>
	''' Auto, MDI and Manual keep the same values 0 to 2 as OperationModeEnum.
	''' </summary>
	Auto = 0
	MDI = 1
	Manual = 2
	ProgramOperation = 3
	ParameterSetup = 4
	ZeroSetup = 5
	ToolDataSetup = 6
	MacMan = 7
End Enum

''' <summary>
''' Enumeration of report periods - There are Today's Report, Previous Days Report, Period report
''' </summary>
Public Enum ReportPeriodEnum
	TodayReport = 0
	PreviousDayReport = 1
	PeriodReport = 2
End Enum

''' <summary>
''' Eumeration of Spindle state
''' </summary>
Public Enum SpindleStateEnum
  ''' <summary>
  ''' Written in hex but sequential, not flags, so combining states with Or yields another state.
  ''' </summary>
  [Stop] = &H0
  CW = &H1
	CCW = &H2
	ORIENTATION = &H3
	ORIENTATION_CW = &H4
	ORIENTATION_CW_CCW = &H5
End Enum

''' <summary>
''' Same names and values 0 to 20 as ToolKindEnum, so a cast between them keeps its meaning only
''' while both stay identical.
''' </summary>
Public Enum ToolAttributeEnum
  None = 0
  HeavyTool = 1
  PlanarTool = 2
  PlanarHeavyTool = 3
  AttachmentTool = 4
  AttachmentHeavyTool = 5
  UAxisTool = 6
  UAxisHeavyTool = 7
  ManualAttachTool = 8
  ToolWithLid = 9
  LargeDiameterTool = 10
  LargeDiameterHeavyTool = 11
  LargeDiameterPlanarTool = 12
  LargeDiameterPlanarHeavyTool = 13
  LargeDiameterAttachTool = 14
  LargeDiameterAttachHeavyTool = 15
  LargeDiameterUAxisTool = 16
  LargeDiameterUAxisHeavyTool = 17
  LargeDiameterManualAttachTool = 18
  LargeDiameterToolWithLid = 19
  DummyTool = 20
End Enum

''' <summary>
''' Enumeration of the Tool groups  
''' </summary>
Public Enum ToolGroupOrderEnum
  None = 0
  ORG = 1
  SPR = 2
End Enum

''' <summary>
''' Has no Flags attribute, so Large Or Heavy (3) is not a defined member.
''' </summary>
Public Enum ToolKind2Enum
  None = &H0
  Large = &H1
	Heavy = &H2
End Enum

Public Enum ToolKindEnum
  None = 0
  HeavyTool = 1
  PlanarTool = 2
  PlanarHeavyTool = 3
  AttachmentTool = 4
  AttachmentHeavyTool = 5
  UAxisTool = 6
  UAxisHeavyTool = 7
  ManualAttachTool = 8
  ToolWithLid = 9
  LargeDiameterTool = 10
  LargeDiameterHeavyTool = 11
  LargeDiameterPlanarTool = 12
  LargeDiameterPlanarHeavyTool = 13
  LargeDiameterAttachTool = 14
  LargeDiameterAttachHeavyTool = 15
  LargeDiameterUAxisTool = 16
  LargeDiameterUAxisHeavyTool = 17
  LargeDiameterManualAttachTool = 18
  LargeDiameterToolWithLid = 19
  DummyTool = 20
End Enum

Public Enum ToolLifeModeEnum
  NoMode = 0
  TimeSpareMode = 1
  TimeMode = 2
  CountSpareMode = 3
  CountMode = 4
End Enum

''' <summary>
''' A two-state form of ToolLifeStatusEnum that only distinguishes OK from NG.
''' </summary>
Public Enum ToolLifeStatus2Enum
	OK = &H0
	NG = &H1
End Enum

''' <summary>
''' Each NG level spans a block of eight, e.g. NG2_WEAR = NG1_WEAR + 8 = 10. Values 5, 7, 13, 15, 21
''' and 23 are unused, and NG is 25.
''' </summary>
Public Enum ToolLifeStatusEnum
  '''  OK
  OK = &H0
  '''  NG1_LIFE
  NG1_LIFE = &H1
  '''  NG1_WEAR
  NG1_WEAR = &H2
  '''  NG1_ELECTRICAL_OVERLOAD
  NG1_ELECTRICAL_OVERLOAD = &H3
  '''  NG1_TORQUE
  NG1_TORQUE = &H4
  ''' NG1_BREAKAGE
  NG1_BREAKAGE = &H6
  ''' NG1_USER
  NG1_USER = &H8
  ''' NG2_LIFE
  NG2_LIFE = &H9
  ''' NG2_WEAR
  NG2_WEAR = &HA
  ''' NG2_ELECTRICAL_OVERLOAD
  NG2_ELECTRICAL_OVERLOAD = &HB
  ''' NG2_TORQUE
  NG2_TORQUE = &HC
  ''' NG2_BREAKAGE
  NG2_BREAKAGE = &HE
  ''' NG2_USER
  NG2_USER = &H10
  ''' NG3_LIFE
  NG3_LIFE = &H11
  ''' NG3_WEAR
  NG3_WEAR = &H12
  ''' NG3_ELECTRICAL_OVERLOAD
  NG3_ELECTRICAL_OVERLOAD = &H13
  ''' NG3_TORQUE
  NG3_TORQUE = &H14
  ''' NG3_BREAKAGE
  NG3_BREAKAGE = &H16
  ''' NG3_USER
  NG3_USER = &H18
  '''  NG
  NG = &H19
End Enum

Public Enum ToolTypeEnum
  None = 0
  CenterDrill = 1
  DrillTool = 2
  Tap = 3
  Reamer = 4
  BoringBar = 5
  EndMill = 6
  FaceMill = 7
  ChamferingCutter = 8
  BallEnd = 9
  HelicalTap = 10
End Enum

Public Enum UserParameterVariableLimitEnum
  ''' <summary>
  ''' The values 0 to 3 are the variable-limit types named in the IAxis docs, where other values are
  ''' documented to raise EBTAPIException.
  ''' </summary>
  PlusVariableLimitInProgramCoordinate = 0
  MinusVariableLimitInProgramCoordinate = 1
  PlusVariableLimitInMachineCoordinate = 2
  MinusVariableLimitInMachineCoordinate = 3

End Enum

''' <summary>
''' Enumeration of available Workpiece counters - A,B,C,D
''' </summary>
Public Enum WorkpieceCounterEnum
  CounterA = 0
  CounterB = 1
  CounterC = 2
  CounterD = 3
End Enum
End Namespace
