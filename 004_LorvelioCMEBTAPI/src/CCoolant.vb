Option Explicit On
Option Strict On
Imports System.Runtime.InteropServices
Imports Lorvelio.CMEBTAPI.Enumerations
Imports Lorvelio.CMEBTAPI.Coolant

#Region "Class CCoolant"
''' -----------------------------------------------------------------------------
''' Class	 : CCoolant
''' 
''' -----------------------------------------------------------------------------
''' <summary>
'''     Represents coolant settings
''' </summary>
''' -----------------------------------------------------------------------------
Public Class CCoolant
    Inherits CBase
    Implements IDisposable

    Private m_ConnectionEngine As CConnectionEngine
    Private disposed As Boolean = False

    'Variable
    Private m_ICoolant As Coolant.ICoolant
    Private m_strClientId As String = Guid.NewGuid.ToString
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Connects to the Coolant
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Sub New(ByVal machConn As CMachineConnection)
        'check if connected to OSP
        If Not machConn.Connected Then
            ' Thrown before the engine is fetched, so no coolant interface is taken from an
            ' unconnected NC.
            Throw New Exception("The connection object supplied has not been connected to a valid NC.")
        End If

        'Get connectionengine
        m_ConnectionEngine = machConn.validatedConnectionEngine()

        'Get m_ICoolant object
        m_ICoolant = m_ConnectionEngine.iCoolant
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
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Disposes object
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposed Then
            If disposing Then
                ' Only the flag changes. Later reads still go through the coolant interface.
                Me.disposed = True
            End If
        End If
    End Sub
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Gets information on if an amount of coolant is issued corresponding to the 
    '''     m-code specified for chip flush or not.
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Function GetChipFlushCondition() As Boolean
        ' The raw result is tested through Integer, so any nonzero value counts as true: 1 or -1
        ' give True, and only 0 gives False.
        Return CInt(m_ICoolant.GetChipFlushCondition) <> 0
    End Function
End Class
#End Region
