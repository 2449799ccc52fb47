' Reads spindle status from the NC: actual and commanded spindle rate, the spindle-rate override
' and its maximum, load, oil-mist condition and run state. Every getter forwards to the spindle
' interface that the constructor caches from a connected CMachineConnection, and returns its
' result unchanged.
Imports System

#Region "CSpindle Class"

Public Class CSpindle
    Inherits CBase

    Implements IDisposable

    Private m_ConnectionEngine As CConnectionEngine
    Private disposed As Boolean = False
    Private m_ISpindle As Lorvelio.CMEBTAPI.Spindle.ISpindle
    Private m_enDataUnit As Enumerations.DataUnitEnum
    Private m_strClientId As String

    ''' <summary>
    ''' Rejects an unconnected connection with an exception before touching the engine; on success
    ''' the spindle interface is fixed for the life of the instance.
    ''' </summary>
    Public Sub New(ByVal machConn As CMachineConnection)
        m_enDataUnit = Enumerations.DataUnitEnum.Unit_mm
        m_strClientId = System.Guid.NewGuid.ToString

        If machConn.Connected = False Then
            Throw New Exception("The connection object supplied has not been connected to a valid NC.")
        End If

        m_ConnectionEngine = machConn.validatedConnectionEngine()
        m_ISpindle = m_ConnectionEngine.iSpindle
    End Sub

#Region " IDisposable Support "

    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(Boolean) method.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    ''' <summary>
    ''' Marks the instance disposed when called with True and releases nothing.
    ''' </summary>
    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposed Then
            If disposing Then
                Me.disposed = True
            End If
        End If
    End Sub

#End Region

    Public Function GetActualSpindlerate() As Integer
        Return m_ISpindle.GetActualSpindlerate
    End Function

    Public Function GetCommandSpindlerate() As Integer
        Return m_ISpindle.GetCommandSpindlerate
    End Function

    Public Function GetMaxSpindlerateOverride() As Integer
        Return m_ISpindle.GetMaxSpindlerateOverride
    End Function

    ''' <summary>
    ''' State-type results come back as enumerations (OnOffEnum here, SpindleStateEnum below), while
    ''' rates, overrides and load are plain integers.
    ''' </summary>
    Public Function GetOilMistCondition() As Enumerations.OnOffEnum
        Return m_ISpindle.GetOilMistCondition
    End Function

    Public Function GetSpindleLoad() As Integer
        Return m_ISpindle.GetSpindleLoad
    End Function

    Public Function GetSpindlerateOverride() As Integer
        Return m_ISpindle.GetSpindlerateOverride
    End Function

    Public Function GetSpindleState() As Enumerations.SpindleStateEnum
        Return m_ISpindle.GetSpindleState
    End Function

End Class

#End Region
