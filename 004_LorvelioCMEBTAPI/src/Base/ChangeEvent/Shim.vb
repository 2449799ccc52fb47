' Generic event relay for remoting. A derived class uses the two-argument constructor to store the
' watched interface in m_InterfaceType, then attaches that interface's change event to
' RemoteObjectHelper, which re-raises it as RemoteObjectEvent for clients holding a proxy. Because
' InitializeLifetimeService returns Nothing, the relay gets no lease and does not expire by lease
' while the app domain lives.
Imports Lorvelio.CMEBTAPI.Enumerations

Namespace Base.ChangeEvent
    ''' <summary>
    ''' RemotingObject の Event を公開します
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable()> _
Public MustInherit Class Shim(Of InterfaceType, KeyType, ReturnType)
        Inherits MarshalByRefObject

        Private m_strId As String
        ''' <summary>
        ''' Derived RegisterEvent methods add handlers on this field, so it must hold an instance.
        ''' It stays Nothing when the one-argument constructor is used.
        ''' </summary>
        Protected m_InterfaceType As InterfaceType

        Public Event RemoteObjectEvent(ByVal e As KeyType, ByVal currentValue As ReturnType)
        Public Event Disconnected(ByVal e As KeyType)

        Public Overrides Function InitializeLifetimeService() As System.Object
            Return Nothing
        End Function

        Public Sub New(ByVal clientId As String)
            Me.m_strId = clientId
        End Sub

        Public Sub New(ByVal clientId As String, ByRef Value As InterfaceType)
            Me.m_strId = clientId
            Me.m_InterfaceType = Value
        End Sub

        Public Sub RemoteObjectHelper(ByVal e As KeyType, ByVal currentValue As ReturnType)

            RaiseEvent RemoteObjectEvent(e, currentValue)
        End Sub

        Public ReadOnly Property clientID() As String
            Get
                Return Me.m_strId
            End Get
        End Property
    End Class
End Namespace
