' Relays IIO.OutputLongWordIOChanged to remoting clients as RemoteObjectEvent with an Integer
' value. It subscribes in the constructor.
Imports Lorvelio.CMEBTAPI.Enumerations

Namespace IO.OutputLongWordIOChange
    ''' <summary>
    ''' RemotingObject の Event を公開します
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable()> _
Public Class Shim
        Inherits Base.ChangeEvent.Shim(Of IIO, Key, Integer)

        Public Sub New(ByRef Value As IIO, ByVal clientId As String)
            MyBase.New(clientId, Value)
            AddHandler Value.OutputLongWordIOChanged, AddressOf RemoteObjectHelper
        End Sub
        ''' <summary>
        ''' Attaches one more handler to the stored interface. One call after construction makes
        ''' each change raise the event twice.
        ''' </summary>
        Public Sub RegisterEvent()
            AddHandler m_InterfaceType.OutputLongWordIOChanged, AddressOf RemoteObjectHelper
        End Sub
    End Class
End Namespace
