Imports System.Runtime.InteropServices
Imports Lorvelio.CMEBTAPI.Enumerations

Namespace MacMan
#Region "Class CAlarm"
''' -----------------------------------------------------------------------------
''' Class	 : CAlarm
''' 
''' -----------------------------------------------------------------------------
''' <summary>
'''     Represents a historical alarm of the NC
''' </summary>
''' -----------------------------------------------------------------------------
<Serializable()> _
Public Class CAlarm
    'Class variables
    Private m_strCode As String
    ''' <summary>
    ''' All fields are strings, so every property value serializes by value with the class.
    ''' </summary>
    Private m_strAlarmDate As String
    Private m_strMessage As String
    Private m_strNumber As String
    Private m_strAlarmObject As String
    Private m_strTime As String

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Gets alarm code
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Property Code() As String
        Get
            Return m_strCode
        End Get
        Set(ByVal value As String)
            m_strCode = value
        End Set
    End Property
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Gets alarm date
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Property [Date]() As String
        Get
            Return m_strAlarmDate
        End Get
        Set(ByVal value As String)
            m_strAlarmDate = value
        End Set
    End Property
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Gets alarm message
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Property Message() As String
        Get
            Return m_strMessage
        End Get
        Set(ByVal value As String)
            m_strMessage = value
        End Set
    End Property
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Gets alarm number
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Property Number() As String
        Get
            Return m_strNumber
        End Get
        Set(ByVal value As String)
            m_strNumber = value
        End Set
    End Property
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Gets alarm origin
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Property [Object]() As Integer
        Get
            ' Origin is stored as text. CInt turns an unset field (Nothing) into 0, and
            ' non-numeric text raises InvalidCastException on read.
            Return CInt(m_strAlarmObject)
        End Get
        Set(ByVal value As Integer)
            ' Stores the decimal text of the number, so setting 12 keeps "12" and the getter
            ' returns 12 again.
            m_strAlarmObject = CStr(value)
        End Set
    End Property
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Gets alarm time
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Property Time() As String
        Get
            Return m_strTime
        End Get
        Set(ByVal value As String)
            m_strTime = value
        End Set
    End Property
End Class
#End Region
#Region "Class CAlarmHistory"
''' -----------------------------------------------------------------------------
''' Class	 : CAlarmHistory
''' 
''' -----------------------------------------------------------------------------
''' <summary>
'''     Represents accessing historical OSP's alarm data
''' </summary>
''' -----------------------------------------------------------------------------
Public Class CAlarmHistory
    Implements IDisposable

    ''' <summary>
    ''' Taken from the connection at construction and kept for the object's lifetime. No member
    ''' replaces it afterwards.
    ''' </summary>
    Private m_ConnectionEngine As CConnectionEngine
    Private disposed As Boolean = False

    'Class variables
    Private m_IAlarmHistory As IAlarmHistory
    Private m_enDataUnit As DataUnitEnum
    Private m_strClientId As String = Guid.NewGuid.ToString

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Connects to the Alarm History
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Sub New(ByVal machConn As CMachineConnection)

        'check if connected to OSP
        If Not machConn.Connected Then
            ' This check runs before any engine or interface is fetched, so a failed construction
            ' leaves no partly wired object. A Nothing machConn fails on the test above with
            ' NullReferenceException.
            Throw New Exception("The connection object supplied has not been connected to a valid NC.")
        End If

        'Get connectionengine
        m_ConnectionEngine = machConn.validatedConnectionEngine()

        'Get alarm history object
        m_IAlarmHistory = m_ConnectionEngine.iAlarmHistory

        ' This unit is set here but is not passed to any call in this class. Alarm data is read
        ' without unit conversion.
        m_enDataUnit = Enumerations.DataUnitEnum.Unit_mm
    End Sub
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Handles object disposal
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        ' Dispose(True) runs first and then finalization is suppressed. Repeated calls do nothing
        ' further once the flag is set.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Disposes object
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        ' Only the flag changes. The engine and interface references stay set, and the methods
        ' below still reach m_IAlarmHistory after Dispose.
        If Not Me.disposed Then
            If disposing Then
                Me.disposed = True
            End If
        End If
    End Sub
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Gets details of a historical alarm (i.e. Code, AlarmData, AlarmMessage, AlarmNumber, 
    '''     AlarmData, AlarmMessage, and AlarmNumber.)
    ''' </summary>
    '''
    ''' <param name="intAlarmIndex">Input. Index of alarm in the ArrayList of historical alarms</param>
    '''
    ''' <returns>Alarm detail</returns>
    ''' -----------------------------------------------------------------------------
    Public Function GetAlarm(ByVal intAlarmIndex As Integer) As CAlarm
        'Get alarm info
        Return m_IAlarmHistory.GetAlarm(intAlarmIndex)
    End Function
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Gets alarm details for a range of historical alarms
    ''' </summary>
    '''
    ''' <param name="intFromIndex">Input. Index of alarm in the ArrayList of historical alarms marking start of the range</param>
    ''' <param name="intToIndex">Input. Index of alarm in the ArrayList of historical alarms marking end of the range</param>
    '''
    ''' <returns>Alarm detail</returns>
    ''' -----------------------------------------------------------------------------
    Public Function GetAlarms(ByVal intFromIndex As Integer, ByVal intToIndex As Integer) As ArrayList
        ' Both indices go to IAlarmHistory unchanged. There is no local check against GetCount, so
        ' out-of-range values surface as whatever the remote side raises.
        Return m_IAlarmHistory.GetAlarms(intFromIndex, intToIndex)
    End Function
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Gets number of records in the ArrayList of historical alarms
    ''' </summary>
    '''
    ''' <returns>Alarm history ArrayList count</returns>
    ''' -----------------------------------------------------------------------------
    Public Function GetCount() As Integer
        ' This is the number of records held now. GetMaxCount is the ceiling that this count can
        ' reach.
        Return m_IAlarmHistory.GetCount
    End Function
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Gets maximum value for the number of records in the ArrayList of historical alarms
    ''' </summary>
    '''
    ''' <returns>Maximum alarm history ArrayList count</returns>
    ''' -----------------------------------------------------------------------------
    Public Function GetMaxCount() As Integer
        Return m_IAlarmHistory.GetMaxCount
    End Function
End Class
#End Region
End Namespace
