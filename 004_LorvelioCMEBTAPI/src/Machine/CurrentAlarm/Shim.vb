' Forwards IMachine.CurrentAlarmChanged to remoting clients as RemoteObjectEvent carrying a
' CCurrentAlarm. The constructor subscribes.
Imports Lorvelio.CMEBTAPI.Enumerations

Namespace Machine.CurrentAlarm
    ''' <summary>
    ''' RemotingObject の Event を公開します
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable()> _
Public Class Shim
        Inherits Base.ChangeEvent.Shim(Of IMachine, Key, CCurrentAlarm)

        Public Sub New(ByRef Value As IMachine, ByVal clientId As String)
            MyBase.New(clientId, Value)
            AddHandler Value.CurrentAlarmChanged, AddressOf RemoteObjectHelper
        End Sub

        ''' <summary>
        ''' Adds another handler on top of the constructor's, so each change then raises the event
        ''' one more time.
        ''' </summary>
        Public Sub RegisterEvent()
            AddHandler m_InterfaceType.CurrentAlarmChanged, AddressOf RemoteObjectHelper
        End Sub
    End Class
End Namespace
