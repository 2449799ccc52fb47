' Keys the long-word output change event by IO table address index and scanning interval. Equal
' values give equal keys and equal hashes, so one instance can look up another in a dictionary.
Imports Lorvelio.CMEBTAPI.Base.ChangeEvent
Imports Lorvelio.CMEBTAPI.Enumerations

Namespace IO.OutputLongWordIOChange
    ''' <summary>
    ''' キー
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable()> _
    Public Class Key
        Inherits Base.ChangeEvent.Key
        Implements IEquatable(Of Key)

        ''' <summary>
        ''' IOテーブル アドレスインデックス
        ''' </summary>
        ''' <remarks></remarks>
        Private ReadOnly m_intAddressIndex As Integer

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <param name="intAddressIndex">IOテーブル アドレスインデックス</param>
        ''' <remarks></remarks>
        <CLSCompliant(False)> _
        Public Sub New(ByVal intAddressIndex As Integer)
            m_intAddressIndex = intAddressIndex
        End Sub

        ''' <summary>
        ''' IOテーブル アドレスインデックス
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property AddressIndex() As Integer 
            Get
                Return m_intAddressIndex
            End Get
        End Property

        ''' <summary>
        ''' XOR of two self-hashing Integers: index 10 with interval 2 gives 8. Changing
        ''' ScanningInterval on a key already stored in a hashed collection moves its hash, so keep
        ''' it fixed there.
        ''' </summary>
        Public Overrides Function GetHashCode() As Integer
            Return Me.m_intAddressIndex.GetHashCode() Xor Me.ScanningInterval.GetHashCode()
        End Function
        ''' <summary>
        ''' An input long-word key or a word key with the same index fails this TryCast and compares
        ''' unequal.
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

            If Me.m_intAddressIndex <> other.m_intAddressIndex Then Return False
            If Me.ScanningInterval <> other.ScanningInterval Then Return False

            Return True

        End Function
        ''' <summary>
        ''' Handles Nothing on either side before it calls the Equals override, so a comparison with
        ''' Nothing returns a result instead of throwing.
        ''' </summary>
        Public Shared Overloads Operator =(ByVal rp1 As Key, ByVal rp2 As Key) As Boolean
            Return [Object].Equals(rp1, rp2)
        End Operator
        Public Shared Overloads Operator <>(ByVal rp1 As Key, ByVal rp2 As Key) As Boolean
            Return Not rp1 = rp2
        End Operator
    End Class
End Namespace
