Option Explicit On
Option Strict On
Imports Lorvelio.CMEBTAPI.Enumerations
Imports System.Runtime.InteropServices

#Region "Class CCurrentAlarm"
''' -----------------------------------------------------------------------------
''' Class	 : CCurrentAlarm
''' 
''' -----------------------------------------------------------------------------
''' <summary>
'''     Represents CurrentAlarm class
''' </summary>
''' -----------------------------------------------------------------------------
<Serializable()> Public Class CCurrentAlarm
    Inherits CBase
    Implements IDisposable
    '_____ MEMBER ATTRIBUTES FOR ALL INSTANCES _____'
#Region "Member Attributes for all instances"

    ' Alarm Number
    Private m_intAlarmNumber As Integer
    ' Alarm Character String
    Private m_strAlarmCharacterString As String
    ' Alarm Code
    Private m_strAlarmCode As String
    ' Alarm Level
    Private m_enAlarmLevel As OSPAlarmLevelEnum
    ' Alarm Message 
    Private m_strAlarmMessage As String
    ' Object message of the object that detected the error
    Private m_strObjectMessage As String
    ' Number of the object that detected the error
    Private m_intObjectNumber As Integer

#End Region ' Member Attributes

    '_____ MEMBER METHODS FOR ALL INSTANCES _____'
#Region "Member Methods for all instances"

    ''' <summary>
    '''     Returns the alarm number associated with this alarm
    ''' </summary>
    Public ReadOnly Property AlarmNumber() As Integer
        Get
            Return Me.m_intAlarmNumber
        End Get
    End Property


    ''' <summary>
    '''     Returns the alarm character string associated with this alarm
    ''' </summary>
    Public ReadOnly Property AlarmCharacterString() As String
        Get
            Return Me.m_strAlarmCharacterString
        End Get
    End Property


    ''' <summary>
    '''     Returns the alarm code associated with this alarm
    ''' </summary>
    Public ReadOnly Property AlarmCode() As String
        Get
            Return Me.m_strAlarmCode
        End Get
    End Property


    ''' <summary>
    '''     Returns the alarm level associated with this alarm
    ''' </summary>
    Public ReadOnly Property AlarmLevel() As OSPAlarmLevelEnum
        Get
            Return Me.m_enAlarmLevel
        End Get
    End Property


    ''' <summary>
    '''     Returns the alarm message associated with this alarm
    ''' </summary>
    Public ReadOnly Property AlarmMessage() As String
        Get
            Return Me.m_strAlarmMessage
        End Get
    End Property


    ''' <summary>
    '''     Returns the object message detected the error
    ''' </summary>
    Public ReadOnly Property ObjectMessage() As String
        Get
            Return Me.m_strObjectMessage
        End Get
    End Property


    ''' <summary>
    '''     Returns number of the object that detected the error
    ''' </summary>
    Public ReadOnly Property ObjectNumber() As Integer
        Get
            Return Me.m_intObjectNumber
        End Get
    End Property

#End Region ' Member Methods

    ''' <summary>
    '''     Constructor
    ''' </summary>
    Public Sub New(ByVal intAlarmNumber As Integer, _
                    ByVal enAlarmLevel As OSPAlarmLevelEnum, _
                    ByVal intObjectNumber As Integer, _
                    ByVal strAlarmCode As String, _
                    ByVal strAlarmMessage As String, _
                    ByVal strObjectMessage As String, _
                    ByVal strAlarmCharacterString As String)

        ' Fields are assigned only here, and every property is ReadOnly, so an alarm's values
        ' never change after construction.
        Me.m_intAlarmNumber = intAlarmNumber
        Me.m_enAlarmLevel = enAlarmLevel
        Me.m_intObjectNumber = intObjectNumber
        Me.m_strAlarmCode = strAlarmCode
        Me.m_strAlarmMessage = strAlarmMessage
        Me.m_strObjectMessage = strObjectMessage
        Me.m_strAlarmCharacterString = strAlarmCharacterString

    End Sub
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Handles object disposal
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    Private disposed As Boolean = False
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Disposes object
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposed Then
            If disposing Then
                Me.disposed = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Six fields are compared. AlarmLevel is not among them, so two alarms differing only in level
    ''' compare equal.
    ''' </summary>
    Public Overrides Function Equals(ByVal objAlarm As Object) As Boolean
        If objAlarm Is Nothing Then
            Return False
        End If

        ' An exact type match is required, so an instance of a derived class never equals a plain
        ' CCurrentAlarm.
        If Not (Me.GetType().Equals(objAlarm.GetType())) Then
            Return False
        End If

        Dim objExistingAlarm As CCurrentAlarm
        objExistingAlarm = CType(objAlarm, CCurrentAlarm)

        ' VB string comparison treats Nothing and an empty string as equal. This applies to each
        ' string field compared below.
        If Me.AlarmCharacterString <> objExistingAlarm.AlarmCharacterString Then
            Return False
        End If

        If Me.AlarmCode <> objExistingAlarm.AlarmCode Then
            Return False
        End If

        If Me.AlarmMessage <> objExistingAlarm.AlarmMessage Then
            Return False
        End If

        If Me.AlarmNumber <> objExistingAlarm.AlarmNumber Then
            Return False
        End If

        If Me.ObjectMessage <> objExistingAlarm.ObjectMessage Then
            Return False
        End If

        If Me.ObjectNumber <> objExistingAlarm.ObjectNumber Then
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Combines the six fields Equals compares, with Nothing taken as an empty string as there, so
    ''' equal alarms hash alike.
    ''' </summary>
    Public Overrides Function GetHashCode() As Integer
        Return Me.AlarmNumber Xor Me.ObjectNumber Xor If(Me.AlarmCharacterString, "").GetHashCode() _
            Xor If(Me.AlarmCode, "").GetHashCode() Xor If(Me.AlarmMessage, "").GetHashCode() Xor If(Me.ObjectMessage, "").GetHashCode()
    End Function

End Class
#End Region
