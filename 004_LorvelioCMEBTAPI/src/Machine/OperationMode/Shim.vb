' Forwards IMachine.OperationModeChanged to remoting clients as RemoteObjectEvent with an
' OperationModeEnum. The constructor subscribes.
Imports Lorvelio.CMEBTAPI.Enumerations

Namespace Machine.OperationMode
    ''' <summary>
    ''' RemotingObject の Event を公開します
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable()> _
Public Class Shim
        Inherits Base.ChangeEvent.Shim(Of IMachine, Key, OperationModeEnum)

        Public Sub New(ByRef Value As IMachine, ByVal clientId As String)
            MyBase.New(clientId, Value)
            AddHandler Value.OperationModeChanged, AddressOf RemoteObjectHelper
        End Sub
        ''' <summary>
        ''' Adds a further handler to the stored interface, so after construction each change is
        ''' raised once more per call.
        ''' </summary>
        Public Sub RegisterEvent()
            AddHandler m_InterfaceType.OperationModeChanged, AddressOf RemoteObjectHelper
        End Sub
    End Class
End Namespace
