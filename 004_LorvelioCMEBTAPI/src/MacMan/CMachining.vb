' Serializable record of one machining report entry, returned by
' CMachiningReport.GetMachiningReport. Each property stores and returns its backing field with no
' checks.
Imports System

Namespace MacMan

''' <summary>
''' Serializable lets the runtime formatters serialize an instance by copying its private fields,
''' which are all Integer or String.
''' </summary>
<Serializable()> _
Public Class CMachining
    ''' <summary>
    ''' The empty constructor leaves the integers at 0 and the strings at Nothing until properties
    ''' are set.
    ''' </summary>
    Public Sub New()

    End Sub
    Private m_intCuttingTime As Integer

    Public Property CuttingTime() As Integer
        Get
            Return m_intCuttingTime
        End Get
        Set(value As Integer)
            m_intCuttingTime = value
        End Set
    End Property

    Private m_strMainProgramFileName As String


    Public Property MainProgramFileName() As String
        Get
            Return m_strMainProgramFileName
        End Get
        Set(value As String)
            m_strMainProgramFileName = value
        End Set
    End Property

    Private m_strMainProgramName As String


    Public Property MainProgramName() As String
        Get
            Return m_strMainProgramName
        End Get
        Set(value As String)
            m_strMainProgramName = value
        End Set
    End Property

    Private m_intNumberOfWork As Integer

    Public Property NumberOfWork() As Integer
        Get
            Return m_intNumberOfWork
        End Get
        Set(value As Integer)
            m_intNumberOfWork = value
        End Set
    End Property

    Private m_intOperatingTime As Integer


    Public Property OperatingTime() As Integer
        Get
            Return m_intOperatingTime
        End Get
        Set(value As Integer)
            m_intOperatingTime = value
        End Set
    End Property

    Private m_intRunningTime As Integer


    Public Property RunningTime() As Integer
        Get
            Return m_intRunningTime
        End Get
        Set(value As Integer)
            m_intRunningTime = value
        End Set
    End Property

    ''' <summary>
    ''' Date and time are kept as separate strings exactly as given; nothing here parses or
    ''' validates them.
    ''' </summary>
    Private m_strStartDate As String

    Public Property StartDate() As String
        Get
            Return m_strStartDate
        End Get
        Set(value As String)
            m_strStartDate = value
        End Set
    End Property

    Private m_strStartTime As String


    Public Property StartTime() As String
        Get
            Return m_strStartTime
        End Get
        Set(value As String)
            m_strStartTime = value
        End Set
    End Property

End Class

End Namespace
