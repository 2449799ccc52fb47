' Identifies one pot number together with a scanning interval. Equal pairs compare equal and hash
' equal, so a key built later finds the same dictionary entry.
Imports Lorvelio.CMEBTAPI.Base.ChangeEvent

Namespace Program.ToolLife
    ''' <summary>
    ''' キー
    ''' </summary>
    ''' <remarks></remarks>
    <CLSCompliant(False)> _
    <Serializable()> _
    Public Class Key
        Inherits Base.ChangeEvent.Key
        Implements IEquatable(Of Key)

        ''' <summary>
        ''' ポット番号
        ''' </summary>
        Private ReadOnly m_intPotNo As Integer

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <param name="intPotNo">ポット番号</param>
        ''' <remarks></remarks>
        <CLSCompliant(False)> _
        Public Sub New(ByVal intPotNo As Integer)
            m_intPotNo = intPotNo
        End Sub

        ''' <summary>
        ''' ポット番号
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property PotNo() As Integer
            Get
                Return m_intPotNo
            End Get
        End Property

        ''' <summary>
        ''' XOR of two Integers that hash to themselves: pot 12 with interval 1 gives 13. Keep
        ''' ScanningInterval fixed while the key sits in a hashed collection, or lookups miss it.
        ''' </summary>
        Public Overrides Function GetHashCode() As Integer
            Return m_intPotNo.GetHashCode() Xor Me.ScanningInterval.GetHashCode()
        End Function
        ''' <summary>
        ''' Sealed against override. A ChipFlushCondition key holding the same number is another
        ''' type, so it fails the TryCast and compares unequal.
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

            If Me.PotNo <> other.PotNo Then Return False
            If Me.ScanningInterval <> other.ScanningInterval Then Return False

            Return True

        End Function
        ''' <summary>
        ''' Nothing on either side is handled before the Equals override, so comparing with Nothing
        ''' does not throw.
        ''' </summary>
        Public Shared Overloads Operator =(ByVal rp1 As Key, ByVal rp2 As Key) As Boolean
            Return [Object].Equals(rp1, rp2)
        End Operator
        Public Shared Overloads Operator <>(ByVal rp1 As Key, ByVal rp2 As Key) As Boolean
            Return Not rp1 = rp2
        End Operator
    End Class

End Namespace
