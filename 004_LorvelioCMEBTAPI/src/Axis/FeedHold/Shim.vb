' Gives remoting clients one event to subscribe to. The instance is built with a client id, and
' each call to RemoteObjectHelper raises RemoteObjectEvent with a key and a Double; the
' constructor keeps only the client id.
Imports Lorvelio.CMEBTAPI.Axis.Enumerations

Namespace Axis.FeedHold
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
        ''' Returning Nothing gives the instance no lease, so remoting does not expire it while its
        ''' app domain runs.
        ''' </summary>
        Public Overrides Function InitializeLifetimeService() As System.Object
            Return Nothing
        End Function

        Public Sub New(ByRef Value As IAxis, ByVal strClientID As String)
            m_strClientID = strClientID
        End Sub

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
