' Reads machining report entries from the service. The constructor takes the report interface from
' a connected CMachineConnection's engine, and each public method forwards its arguments unchanged
' to that interface. Counts and entries are requested per report period.
Namespace MacMan

Public Class CMachiningReport
    Inherits CBase
    Implements IDisposable

    Private m_ConnectionEngine As CConnectionEngine
    Private disposed As Boolean = False
    Private m_IMachiningReport As IMachiningReport
    Private m_enDataUnit As Enumerations.DataUnitEnum = Enumerations.DataUnitEnum.Unit_mm
    Private m_strClientId As String = Guid.NewGuid.ToString

    ''' <summary>
    ''' Rejects an unconnected connection with a plain Exception, where CMachine throws
    ''' ApplicationException.
    ''' </summary>
    Public Sub New(ByVal machConn As CMachineConnection)
        If Not machConn.Connected Then
            Throw New Exception("The connection object supplied has not been connected to a valid NC.")
        End If
        m_ConnectionEngine = machConn.validatedConnectionEngine
        m_IMachiningReport = m_ConnectionEngine.iMachiningReport

    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        ' Suppress finalization.
        GC.SuppressFinalize(Me)
    End Sub

    ''' <summary>
    ''' Only marks the instance disposed, and only when called with True. Nothing is unregistered or
    ''' released on the server.
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)

        If Not Me.disposed Then
            If (disposing) Then
                disposed = True
            End If

        End If
    End Sub


    Public Function GetCount(ByVal enReportPeriod As Enumerations.ReportPeriodEnum) As Integer
        Return m_IMachiningReport.GetCount(enReportPeriod)
    End Function
    Public Function GetMachiningReport(ByVal intIndex As Integer, ByVal enReportPeriod As Enumerations.ReportPeriodEnum) As CMachining
        Return m_IMachiningReport.GetMachiningReport(intIndex, enReportPeriod)
    End Function
    ''' <summary>
    ''' The ArrayList is returned untyped, exactly as the interface hands it back.
    ''' </summary>
    Public Function GetMachiningReports(ByVal intFromIndex As Integer, ByVal intToIndex As Integer, ByVal enReportPeriod As Enumerations.ReportPeriodEnum) As System.Collections.ArrayList
        Return m_IMachiningReport.GetMachiningReports(intFromIndex, intToIndex, enReportPeriod)
    End Function
    Public Function GetMaxCount(ByVal enReportPeriod As Enumerations.ReportPeriodEnum) As Integer
        Return m_IMachiningReport.GetMaxCount(enReportPeriod)
    End Function

End Class
End Namespace
