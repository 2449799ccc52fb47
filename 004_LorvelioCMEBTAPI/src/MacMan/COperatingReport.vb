' Reads machine operating reports for three spans (today, previous and period), plus the current
' operating status, non-operating condition and a maximum count. Each report getter takes an
' OperatingReportDataEnum that chooses which figure to return as an integer. A matching date
' getter returns that span's date as a string, so a caller pairs, for example,
' GetTodayOperatingReport with GetTodayOperatingReportDate. All calls go to the operating-report
' interface that the constructor caches from a connected CMachineConnection.
Imports System

Namespace MacMan

#Region " COperatingReport Class "

Public Class COperatingReport
    Inherits CBase

    Implements IDisposable

    Private m_ConnectionEngine As CConnectionEngine
    Private disposed As Boolean = False
    Private m_IOperatingReport As IOperatingReport
    Private m_enDataUnit As Enumerations.DataUnitEnum
    Private m_strClientId As String

    ''' <summary>
    ''' Throws for an unconnected connection; otherwise caches the engine and its operating-report
    ''' interface for every later call.
    ''' </summary>
    Public Sub New(ByVal machConn As CMachineConnection)
        m_enDataUnit = Enumerations.DataUnitEnum.Unit_mm
        m_strClientId = System.Guid.NewGuid.ToString

        If machConn.Connected = False Then
            Throw New Exception("The connection object supplied has not been connected to a valid NC.")
        End If

        m_ConnectionEngine = machConn.validatedConnectionEngine()
        m_IOperatingReport = m_ConnectionEngine.iOperatingReport
    End Sub

#Region " IDisposable Support "

    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposed Then
            If disposing Then
                Me.disposed = True
            End If
        End If
    End Sub

#End Region

    Public Function GetMaxCount() As Integer
        Return m_IOperatingReport.GetMaxCount
    End Function

    Public Function GetNonOperatingCondition() As Enumerations.NonOperatingConditionEnum
        Return m_IOperatingReport.GetNonOperatingCondition
    End Function

    Public Function GetOperatingStatus() As Enumerations.OperatingStatusEnum
        Return m_IOperatingReport.GetOperatingStatus
    End Function

    ''' <summary>
    ''' One call yields one figure, so reading several figures for the same span takes one call per
    ''' OperatingReportDataEnum value, each a separate call into the interface.
    ''' </summary>
    Public Function GetPeriodOperatingReport(ByVal enReportData As Enumerations.OperatingReportDataEnum) As Integer
        Return m_IOperatingReport.GetPeriodOperatingReport( _
            enReportData)
    End Function

    ''' <summary>
    ''' The date comes back as a string, passed through without parsing.
    ''' </summary>
    Public Function GetPeriodOperatingReportDate() As String
        Return m_IOperatingReport.GetPeriodOperatingReportDate
    End Function

    Public Function GetPreviousOperatingReport(ByVal enReportData As Enumerations.OperatingReportDataEnum) As Integer
        Return m_IOperatingReport.GetPreviousOperatingReport( _
            enReportData)
    End Function

    Public Function GetPreviousOperatingReportDate() As String
        Return m_IOperatingReport.GetPreviousOperatingReportDate
    End Function

    Public Function GetTodayOperatingReport(ByVal enReportData As Enumerations.OperatingReportDataEnum) As Integer
        Return m_IOperatingReport.GetTodayOperatingReport( _
            enReportData)
    End Function

    Public Function GetTodayOperatingReportDate() As String
        Return m_IOperatingReport.GetTodayOperatingReportDate
    End Function

End Class

#End Region

End Namespace
