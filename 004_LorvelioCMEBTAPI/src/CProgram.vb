' Gives callers control of NC part programs. It reads the active program, block, sequence number
' and G and M codes, binds G-code and M-code macros to program names, and selects, cancels or
' restarts main programs. Each method forwards its arguments to the program interface that the
' constructor caches from a connected CMachineConnection, so construction must succeed before any
' call. Return values and exceptions come straight from that interface, and the wrapper adds no
' checks, conversion or state of its own beyond the optional-argument defaults it supplies.
Imports System

#Region " CProgram Class "

Public Class CProgram
    Inherits CBase

    Implements IDisposable

    Private m_ConnectionEngine As CConnectionEngine
    Private disposed As Boolean = False
    Private m_IProgram As Lorvelio.CMEBTAPI.Program.IProgram
    Private m_enDataUnit As Enumerations.DataUnitEnum
    Private m_strClientId As String

    ''' <summary>
    ''' Throws if the connection is not connected; otherwise stores the validated engine and its
    ''' program interface, which all methods share. Each instance also gets a fresh GUID string as
    ''' its client id.
    ''' </summary>
    Public Sub New(ByVal machConn As CMachineConnection)
        m_enDataUnit = Enumerations.DataUnitEnum.Unit_mm
        m_strClientId = System.Guid.NewGuid.ToString

        If machConn.Connected = False Then
            Throw New Exception("The connection object supplied has not been connected to a valid NC.")
        End If

        m_ConnectionEngine = machConn.validatedConnectionEngine()
        m_IProgram = m_ConnectionEngine.iProgram
    End Sub

#Region " IDisposable Support "

    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    ''' <summary>
    ''' Marks the instance disposed when called with True and releases nothing else.
    ''' </summary>
    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposed Then
            If disposing Then
                Me.disposed = True
            End If
        End If
    End Sub

#End Region

    Public Function GetActiveProgramFileName() As String
        Return m_IProgram.GetActiveProgramFileName
    End Function

    Public Function GetActiveProgramName() As String
        Return m_IProgram.GetActiveProgramName
    End Function

    Public Function GetCurrentBlockNumber() As Integer
        Return m_IProgram.GetCurrentBlockNumber
    End Function

    Public Function GetDefaultProgramPath() As String
        Return m_IProgram.GetDefaultProgramPath
    End Function

    Public Function GetExecuteBlock(ByVal enValue As Enumerations.ExecuteBlockTypeEnum) As String
        Return m_IProgram.GetExecuteBlock(enValue)
    End Function

    Public Function GetExecutedSequenceNumber() As String
        Return m_IProgram.GetExecutedSequenceNumber
    End Function

    Public Function GetGCodes() As String
        Return m_IProgram.GetGCodes
    End Function

    Public Function GetMCodes() As String
        Return m_IProgram.GetMCodes
    End Function

    Public Function GetProgramGCodeMacro(ByVal intGCodeMacro As Integer) As String
        Return m_IProgram.GetProgramGCodeMacro(intGCodeMacro)
    End Function

    Public Function GetProgramMCodeMacro(ByVal intMCodeMacro As Integer) As String
        Return m_IProgram.GetProgramMCodeMacro(intMCodeMacro)
    End Function

    ''' <summary>
    ''' Returns program lines as a string array for the given row and column; pintReadPoint and
    ''' pintExecutePoint are handed to the interface by reference, so whatever it writes into them
    ''' reaches the caller's variables.
    ''' </summary>
    Public Function GetRunningProgram( _
            ByVal intRow As Integer, _
            ByVal intColumn As Integer, _
        ByRef pintReadPoint As Integer, _
        ByRef pintExecutePoint As Integer) As String()
        Return m_IProgram.GetRunningProgram( _
                intRow, _
                intColumn, _
            pintReadPoint, _
            pintExecutePoint)
    End Function

    ''' <summary>
    ''' Associates a G-code macro number with a program name; the pair is passed on without checking
    ''' that the number or the program exists.
    ''' </summary>
    Public Sub SetProgramGCodeMacro(ByVal intGCodeMacro As Integer, _
        ByVal strProgramName As String)
        m_IProgram.SetProgramGCodeMacro( _
            intGCodeMacro, _
            strProgramName)
    End Sub

    Public Sub SetProgramMCodeMacro(ByVal intMCodeMacro As Integer, _
        ByVal strProgramName As String)
        m_IProgram.SetProgramMCodeMacro( _
            intMCodeMacro, _
            strProgramName)
    End Sub

    Public Sub CancelMainProgram()
        m_IProgram.CancelMainProgram()
    End Sub

    ''' <summary>
    ''' When omitted, intNumberRelativeBlock is 0 and intRepeatnumber is 1; as with any Visual Basic
    ''' optional parameter these defaults are compiled into each calling site, so changing them only
    ''' affects callers once they are rebuilt.
    ''' </summary>
    Public Sub ReturnSearch(ByVal strSequence As String, ByVal enAxisMovementOrder As Enumerations.AxisMovementOrderEnum, ByVal enMidBlockRestart As Enumerations.MIDBlockRestartEnum, Optional ByVal intNumberRelativeBlock As Integer = 0, Optional ByVal intRepeatnumber As Integer = 1)
        m_IProgram.ReturnSearch(strSequence, enAxisMovementOrder, enMidBlockRestart, intNumberRelativeBlock, intRepeatnumber)
    End Sub

    ''' <summary>
    ''' Omitted sub-program and program names reach the interface as empty strings and the read mode
    ''' as FileReadModeEnum.A, with the same call-site compilation of defaults as ReturnSearch.
    ''' </summary>
    Public Sub SelectMainProgram(ByVal strMainProgram As String, Optional ByVal strSubProgram As String = "", Optional ByVal strProgramName As String = "", Optional ByVal enFileReadMode As Enumerations.FileReadModeEnum = Enumerations.FileReadModeEnum.A)
        m_IProgram.SelectMainProgram(strMainProgram, strSubProgram, strProgramName, enFileReadMode)
    End Sub

    Public Sub SelectScheduleProgram(ByVal strScheduleProgramFileName As String)
        m_IProgram.SelectScheduleProgram(strScheduleProgramFileName)
    End Sub
End Class

#End Region
