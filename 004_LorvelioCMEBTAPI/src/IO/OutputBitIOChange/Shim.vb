' Forwards IIO.OutputBitIOChanged as RemoteObjectEvent carrying an OnOffStateEnum. The constructor
' stores the interface and subscribes.
Imports Lorvelio.CMEBTAPI.Enumerations

Namespace IO.OutputBitIOChange
    ''' <summary>
    ''' RemotingObject の Event を公開します
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable()> _
Public Class Shim
        Inherits Base.ChangeEvent.Shim(Of IIO, Key, OnOffStateEnum)

        Public Sub New(ByRef Value As IIO, ByVal clientId As String)
            MyBase.New(clientId, Value)
            AddHandler Value.OutputBitIOChanged, AddressOf RemoteObjectHelper
        End Sub
        ''' <summary>
        ''' Adds a further subscription, so after the constructor's one, each change raises the
        ''' event one extra time per call.
        ''' </summary>
        Public Sub RegisterEvent()
            AddHandler m_InterfaceType.OutputBitIOChanged, AddressOf RemoteObjectHelper
        End Sub
    End Class
End Namespace
