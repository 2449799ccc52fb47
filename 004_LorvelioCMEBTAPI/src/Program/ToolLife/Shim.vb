' Relays tool-life changes to remoting clients. The constructor stores only the client id, and
' each RemoteObjectHelper call raises RemoteObjectEvent with a pot key and a Double value.
Imports Lorvelio.CMEBTAPI.OptionalParameter
Imports Lorvelio.CMEBTAPI.Enumerations

Namespace Program.ToolLife
    ''' <summary>
    ''' RemotingObject の Event を公開します
    ''' 他のクラスから呼ぶことは出来ません.
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable()> _
    Public Class Shim
        Inherits MarshalByRefObject

        Private m_strClientID As String

        Public Event RemoteObjectEvent(ByVal e As Key, ByVal currentValue As Double)

        ''' <summary>
        ''' Nothing means no lease, so the remoted instance does not expire while its app domain
        ''' lives.
        ''' </summary>
        Public Overrides Function InitializeLifetimeService() As System.Object
            Return Nothing
        End Function

        Public Sub New(ByRef Value As IProgram, ByVal strClientID As String)
            m_strClientID = strClientID
        End Sub

        ''' <summary>
        ''' This is the only place RemoteObjectEvent is raised, so whatever owns this instance must
        ''' call it for clients to be notified.
        ''' </summary>
        Public Sub RemoteObjectHelper(ByVal e As Key, ByVal currentValue As Double)
            RaiseEvent RemoteObjectEvent(e, currentValue)
        End Sub

        Public ReadOnly Property clientID() As String
            Get
                Return Me.m_strClientID
            End Get
        End Property
    End Class
End Namespace
