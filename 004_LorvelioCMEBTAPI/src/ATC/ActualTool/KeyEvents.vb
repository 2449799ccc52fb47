' Defines the change-event key and the remoting shim for ActualTool notifications under ATC. Key
' identifies a subscription by pot number together with the ScanningInterval it inherits, and both
' Equals and GetHashCode use exactly those two values, so equal keys hash alike and work as
' dictionary keys. Shim is a MarshalByRefObject. A remote caller invokes RemoteObjectHelper on it,
' and that call is re-raised as RemoteObjectEvent to local handlers, with the key and current
' value passed on unchanged.
Imports Lorvelio.CMEBTAPI.Base

Namespace ATC.ActualTool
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

    ''' <summary>
    ''' Int32.GetHashCode returns the number itself. For example, PotNo 5 with an interval hash of 3
    ''' gives 5 Xor 3 = 6.
    ''' </summary>
    Public Overrides Function GetHashCode() As Integer
        Return m_intPotNo.GetHashCode Xor Me.ScanningInterval.GetHashCode()
    End Function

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

        If other Is Me Then
            Return True
        End If
        If Me.PotNo <> other.PotNo OrElse Me.ScanningInterval <> other.ScanningInterval Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Object.Equals returns True when both sides are Nothing and False when only one is; otherwise
    ''' it calls Equals(Key). Neither operand needs a null check here.
    ''' </summary>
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

    ''' <summary>
    ''' Returning Nothing gives the remoting lease no expiry, so the shim's lifetime is not ended by
    ''' a lease timeout while handlers still expect events.
    ''' </summary>
    Public Overrides Function InitializeLifetimeService() As Object
        Return Nothing
    End Function

#Region "Constructor"

    Public Sub New(ByRef Value As IATC, ByVal strClientID As String)
        m_strClientID = strClientID
    End Sub

#End Region

#Region "Events"

    Public Event RemoteObjectEvent As RemoteObjectEventEventHandler

#End Region

#Region "Methods"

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
