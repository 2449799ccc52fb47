' Provides the same pair of types for the ATC2 ActualTool events. Key names a pot and a scanning
' interval. Shim's RemoteObjectHelper turns an incoming remote call into a RemoteObjectEvent. Key
' equality rests on PotNo and the inherited ScanningInterval, and GetHashCode uses the same two
' values, which keeps hashed lookups consistent. The Shim keeps only the client id it was built
' with.
Imports Lorvelio.CMEBTAPI.Base

Namespace ATC2.ActualTool
<Serializable(), System.CLSCompliant(False)> _
Public Class Key
    Inherits Lorvelio.CMEBTAPI.Base.ChangeEvent.Key
    Implements IEquatable(Of Key)

#Region "Variables"

    Private ReadOnly m_intPotNo As Integer

#End Region

#Region "Constructor"

    <CLSCompliant(False)> _
    Public Sub New(ByVal intPotNo As Integer)
        MyBase.New()
        m_intPotNo = intPotNo
    End Sub

#End Region

#Region "Properties"

    Public ReadOnly Property PotNo() As Integer
        Get
            Return m_intPotNo
        End Get
    End Property

#End Region

    Public Overrides Function GetHashCode() As Integer
        Return m_intPotNo.GetHashCode Xor Me.ScanningInterval.GetHashCode()
    End Function

    ''' <summary>
    ''' TryCast yields Nothing for a null argument or for any object that is not a Key, so both
    ''' cases return False instead of throwing.
    ''' </summary>
    Public NotOverridable Overrides Function Equals(ByVal obj As Object) As Boolean
        Dim sp As Key = TryCast(obj, Key)
        If Not sp Is Nothing Then
            Return Equals(sp)
        End If
        Return False
    End Function

    Public Overloads Function Equals(ByVal other As Key) As Boolean Implements System.IEquatable(Of [Key]).Equals
        If other Is Nothing Then
            Return False
        End If

        ' Reference identity short-circuits the field comparison. For distinct instances, Key(7)
        ' equals another Key(7) only when their ScanningInterval values also match.
        If other Is Me Then
            Return True
        End If
        If Me.PotNo <> other.PotNo OrElse Me.ScanningInterval <> other.ScanningInterval Then
            Return False
        End If
        Return True
    End Function

    Public Shared Operator =(ByVal rp1 As Key, ByVal rp2 As Key) As Boolean
        Return Object.Equals(rp1, rp2)
    End Operator


    Public Shared Operator <>(ByVal rp1 As Key, ByVal rp2 As Key) As Boolean
        Return Not rp1 = rp2
    End Operator

End Class

<Serializable()> _
Public Class Shim
    Inherits MarshalByRefObject

#Region "Variables"

    Private m_strClientID As String

#End Region

    Public Overrides Function InitializeLifetimeService() As Object
        Return Nothing
    End Function

#Region "Constructor"

    Public Sub New(ByRef Value As IATC2, ByVal strClientID As String)
        m_strClientID = strClientID
    End Sub

#End Region

#Region "Events"

    Public Event RemoteObjectEvent As RemoteObjectEventEventHandler

#End Region

#Region "Methods"

    ''' <summary>
    ''' RaiseEvent invokes each handler synchronously on the thread that called this method, so the
    ''' remote caller waits until local handlers finish.
    ''' </summary>
    Public Sub RemoteObjectHelper(ByVal e As Key, ByVal currentValue As Double)
        RaiseEvent RemoteObjectEvent(e, currentValue)
    End Sub

#End Region

#Region "Properties"

    Public ReadOnly Property clientID As String
        Get
            Return m_strClientID
        End Get
    End Property


#End Region

    Public Delegate Sub RemoteObjectEventEventHandler(ByVal e As Key, ByVal currentValue As Double)

End Class
End Namespace
