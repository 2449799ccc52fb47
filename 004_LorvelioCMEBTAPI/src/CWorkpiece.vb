''' <summary>
''' Wraps the workpiece part of the NC interface, covering workpiece counters and zero offsets. Each
''' call is forwarded to the IWorkpiece taken from the connection engine in the constructor.
''' Zero-offset values travel with the unit in DataUnit. Counters and offset numbers are plain
''' integers with no unit.
''' </summary>
Public Class CWorkpiece
    Inherits CBase
    Implements IDisposable

    Private m_ConnectionEngine As CConnectionEngine
    Private disposed As Boolean = False
    Private m_IWorkpiece As Workpiece.IWorkpiece
    ''' <summary>
    ''' Defaults to Unit_mm and is read at each zero-offset call, so a DataUnit change affects only
    ''' later calls.
    ''' </summary>
    Private m_enDataUnit As Enumerations.DataUnitEnum = Enumerations.DataUnitEnum.Unit_mm
    Private m_strClientId As String = Guid.NewGuid.ToString()

    Public Sub New(ByVal machConn As CMachineConnection)
        ' An unconnected machine connection is refused with an exception before the interface
        ' reference is taken.
        If (Not machConn.Connected) Then
            Throw New Exception("The connection object supplied has not been connected to a valid NC.")
        End If
        ' If this is called more than once, the last call will determine which connection is being used.
        m_ConnectionEngine = machConn.validatedConnectionEngine
        m_IWorkpiece = m_ConnectionEngine.iWorkpiece
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        System.GC.SuppressFinalize(Me)
    End Sub

    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not disposed Then

        End If
        ' The flag is the only state Dispose touches. It is set whether or not disposing is True,
        ' and nothing remote is released.
        disposed = True
    End Sub

    Public Sub AddWorkpieceCounter(ByVal enValue As Enumerations.WorkpieceCounterEnum, ByVal intValue As Integer)
        m_IWorkpiece.AddWorkpieceCounter(enValue, intValue)
    End Sub

    ''' <summary>
    ''' Zero offsets are addressed by offset index and axis. AddZeroOffset(1, axis, 0.1) targets one
    ''' axis of offset 1 and sends 0.1 with DataUnit.
    ''' </summary>
    Public Sub AddZeroOffset(ByVal intWorkpieceOffsetIndex As Integer, ByVal enAxisIndex As Enumerations.AxisIndexEnum, ByVal dblValue As Double)
        m_IWorkpiece.AddZeroOffset(intWorkpieceOffsetIndex, enAxisIndex, dblValue, m_enDataUnit)
    End Sub

    Public Sub CalZeroOffset(ByVal intWorkpieceOffsetIndex As Integer, ByVal enAxisIndex As Enumerations.AxisIndexEnum, ByVal dblValue As Double)
        m_IWorkpiece.CalZeroOffset(intWorkpieceOffsetIndex, enAxisIndex, dblValue, m_enDataUnit)
    End Sub

    ''' <summary>
    ''' Offset numbers are plain counts and carry no unit.
    ''' </summary>
    Public Function GetCurrentZeroOffsetNumber() As Integer
        Return m_IWorkpiece.GetCurrentZeroOffsetNumber
    End Function

    Public Function GetMaxZeroOffset() As Integer
        Return m_IWorkpiece.GetMaxZeroOffset
    End Function

    Public Function GetWorkpieceCounter(ByVal enValue As Enumerations.WorkpieceCounterEnum) As Integer
        Return m_IWorkpiece.GetWorkpieceCounter(enValue)
    End Function

    Public Function GetZeroOffset(ByVal intWorkpieceOffsetIndex As Integer, ByVal enAxisIndex As Enumerations.AxisIndexEnum) As Double
        Return m_IWorkpiece.GetZeroOffset(intWorkpieceOffsetIndex, enAxisIndex, m_enDataUnit)
    End Function

    ''' <summary>
    ''' Reads one axis across a range of offset indexes and returns the Double array built by
    ''' IWorkpiece, with DataUnit passed along.
    ''' </summary>
    Public Function GetZeroOffsets(ByVal intFromIndex As Integer, ByVal intToIndex As Integer, ByVal enAxisIndex As Enumerations.AxisIndexEnum) As Double()
        Return m_IWorkpiece.GetZeroOffsets(intFromIndex, intToIndex, enAxisIndex, m_enDataUnit)
    End Function

    Public Property DataUnit() As Enumerations.DataUnitEnum
        Get
            Return m_enDataUnit
        End Get
        Set(ByVal Value As Enumerations.DataUnitEnum)
            m_enDataUnit = Value
        End Set
    End Property

    ''' <summary>
    ''' A WorkpieceCounterEnum selects which counter is set. The Integer value is sent with no unit,
    ''' matching GetWorkpieceCounter.
    ''' </summary>
    Public Sub SetWorkpieceCounter(ByVal enValue As Enumerations.WorkpieceCounterEnum, ByVal intValue As Integer)
        m_IWorkpiece.SetWorkpieceCounter(enValue, intValue)
    End Sub

    Public Sub SetZeroOffset(ByVal intWorkpieceOffsetIndex As Integer, ByVal enAxisIndex As Enumerations.AxisIndexEnum, ByVal dblValue As Double)
        m_IWorkpiece.SetZeroOffset(intWorkpieceOffsetIndex, enAxisIndex, dblValue, m_enDataUnit)
    End Sub

End Class
