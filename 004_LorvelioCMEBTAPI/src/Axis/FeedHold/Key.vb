' Defines the change-event key for feed-hold axis notifications, identified by a data-unit value
' plus the ScanningInterval inherited from the base key. Equals and GetHashCode both use these two
' values, so equal keys hash alike and can be used in hashed collections.
Imports Lorvelio.CMEBTAPI.Base

Namespace Axis.FeedHold
<Serializable(), System.CLSCompliant(False)> _
Public Class Key
    Inherits Lorvelio.CMEBTAPI.Base.ChangeEvent.Key
    Implements IEquatable(Of Key)

#Region "Variables"

    Private ReadOnly m_enDataUnit As Integer

#End Region

#Region "Constructor"

    <CLSCompliant(False)> _
    Public Sub New(ByVal enDataUnit As Integer)
        MyBase.New()
        m_enDataUnit = enDataUnit
    End Sub

#End Region

#Region "Properties"

    Public ReadOnly Property DataUnit() As Integer
        Get
            Return m_enDataUnit
        End Get
    End Property

#End Region

    Public Overrides Function GetHashCode() As Integer
        Return m_enDataUnit.GetHashCode Xor Me.ScanningInterval.GetHashCode()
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
        ' Reading the private field of other is allowed because it is the same class. Key(1) and
        ' Key(2) differ even at the same ScanningInterval.
        If Me.m_enDataUnit <> other.m_enDataUnit OrElse Me.ScanningInterval <> other.ScanningInterval Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Delegating to Object.Equals makes Nothing = Nothing True and Nothing = key False without a
    ''' null check here.
    ''' </summary>
    Public Shared Operator =(ByVal rp1 As Key, ByVal rp2 As Key) As Boolean
        Return Object.Equals(rp1, rp2)
    End Operator


    Public Shared Operator <>(ByVal rp1 As Key, ByVal rp2 As Key) As Boolean
        Return Not rp1 = rp2
    End Operator

End Class
End Namespace
