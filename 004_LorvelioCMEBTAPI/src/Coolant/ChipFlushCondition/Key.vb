' Identifies one variable number together with a scanning interval, so that equal pairs act as the
' same dictionary or lookup key. Two keys match only when both values match.
Imports Lorvelio.CMEBTAPI.Base.ChangeEvent

Namespace Coolant.ChipFlushCondition
    ''' <summary>
    ''' キー
    ''' </summary>
    ''' <remarks></remarks>
    <CLSCompliant(False)> _
    <Serializable()> _
    Public Class Key
        Inherits Base.ChangeEvent.Key
        Implements IEquatable(Of Key)

        Private ReadOnly m_intNum As Integer

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <param name="intVarNum">変数番号</param>
        ''' <remarks></remarks>
        <CLSCompliant(False)> _
        Public Sub New(ByVal intVarNum As Integer)
            m_intNum = intVarNum
        End Sub

        Public ReadOnly Property variableNumber() As Integer
            Get
                Return m_intNum
            End Get
        End Property

        ''' <summary>
        ''' XOR of two Integers, each of which hashes to itself: number 5 with interval 1 gives 4.
        ''' ScanningInterval is settable, so it must not change while the key sits in a hashed
        ''' collection, or the key is lost under its old hash.
        ''' </summary>
        Public Overrides Function GetHashCode() As Integer
            Return m_intNum.GetHashCode() Xor Me.ScanningInterval.GetHashCode()
        End Function

        ''' <summary>
        ''' NotOverridable, so no subclass can change how keys compare. TryCast gives Nothing for
        ''' any other type, including keys from other namespaces that hold the same numbers, and
        ''' those compare unequal.
        ''' </summary>
        Public NotOverridable Overrides Overloads Function Equals(ByVal obj As Object) As Boolean
            Dim rp As Key = TryCast(obj, Key)
            If rp IsNot Nothing Then
                Return Equals(rp)
            End If
            Return False
        End Function
        Public Overloads Function Equals(ByVal other As Key) As Boolean Implements IEquatable(Of Key).Equals

            If other Is Nothing Then Return False
            If other Is Me Then Return True

            If Me.m_intNum <> other.m_intNum Then Return False
            If Me.ScanningInterval <> other.ScanningInterval Then Return False

            Return True

        End Function
        Public Shared Overloads Operator =(ByVal rp1 As Key, ByVal rp2 As Key) As Boolean
            ' Shared Object.Equals returns True for two Nothing and False for one Nothing.
            ' Otherwise it calls the Equals override above.
            Return [Object].Equals(rp1, rp2)
        End Operator

        Public Shared Overloads Operator <>(ByVal rp1 As Key, ByVal rp2 As Key) As Boolean
            Return Not rp1 = rp2
        End Operator
    End Class
End Namespace
