' Forwards IMachine.ExecutionModeChanged to remoting clients as RemoteObjectEvent with an
' ExecutionModeEnum. The constructor subscribes.
Imports Lorvelio.CMEBTAPI.Enumerations

Namespace Machine.ExecutionMode
    ''' <summary>
    ''' RemotingObject の Event を公開します
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable()> _
Public Class Shim
        Inherits Base.ChangeEvent.Shim(Of IMachine, Key, ExecutionModeEnum)

        Public Sub New(ByRef Value As IMachine, ByVal clientId As String)
            MyBase.New(clientId, Value)
            AddHandler Value.ExecutionModeChanged, AddressOf RemoteObjectHelper
        End Sub
        ''' <summary>
        ''' Each call adds another handler, so after construction one call makes each mode change
        ''' raise the event twice.
        ''' </summary>
        Public Sub RegisterEvent()
            AddHandler m_InterfaceType.ExecutionModeChanged, AddressOf RemoteObjectHelper
        End Sub
    End Class
End Namespace
