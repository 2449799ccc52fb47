' Covers NC program handling: reads of the active program, block and sequence numbers, current G
' and M codes and the executing block; G and M code macro program assignment; and control calls
' that select or cancel a main program, select a schedule program or run a return search.
Imports Lorvelio.CMEBTAPI.Enumerations
Namespace Program
  Public Interface IProgram

    Function GetActiveProgramName() As String

    Function GetActiveProgramFileName() As String

    Function GetCurrentBlockNumber() As Integer

    Function GetDefaultProgramPath() As String

    Function GetExecuteBlock(ByVal enValue As ExecuteBlockTypeEnum) As String

    Function GetExecutedSequenceNumber() As String

    Function GetGCodes() As String   'Returns current G code

    Function GetMCodes() As String   ' Returns current M code

    Function GetProgramGCodeMacro(ByVal intGCodeMacro As Integer) As String   ' Macro program name

    Function GetProgramMCodeMacro(ByVal intMCodeMacro As Integer) As String  'Specify macro programs

    Sub SetProgramGCodeMacro(ByVal intGCodeMacro As Integer, ByVal strProgramName As String)

    Sub SetProgramMCodeMacro(ByVal intMCodeMacro As Integer, ByVal strProgramName As String)   'Auxiliary MCode macro

    Sub CancelMainProgram()

    ''' <summary>
    ''' Only the sequence, axis movement order and mid-block restart must be given; the relative
    ''' block count defaults to 0 and the repeat number to 1.
    ''' </summary>
    Sub ReturnSearch(ByVal strSequence As String, ByVal enAxisMovementOrder As AxisMovementOrderEnum, ByVal enMidBlockRestart As MIDBlockRestartEnum, Optional ByVal intNumberRelativeBlock As Integer = 0, Optional ByVal intRepeatnumber As Integer = 1)  'Return search

    Sub SelectMainProgram(ByVal strMainProgram As String, Optional ByVal strSubProgram As String = "", Optional ByVal strProgramName As String = "", Optional ByVal enFileReadMode As FileReadModeEnum = FileReadModeEnum.A)  'Select main program

    Sub SelectScheduleProgram(ByVal strScheduleProgramFileName As String)  'Schedule program

    ''' <summary>
    ''' Besides the returned String array, the read point and execute point come back through the
    ''' two ByRef arguments.
    ''' </summary>
    Function GetRunningProgram(ByVal intRow As Integer, ByVal intColumn As Integer, ByRef pintReadPoint As Integer, ByRef pintExecutePoint As Integer) As String()   'Get running program
  End Interface
End Namespace
