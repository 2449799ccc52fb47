' Identifies one bit at one IO table address, plus a scanning interval, as a value-equal key for
' the output-bit change event. The Shim in the same namespace passes it to remoting clients with
' each OnOffStateEnum value.
Imports Lorvelio.CMEBTAPI.Base.ChangeEvent
Imports Lorvelio.CMEBTAPI.Enumerations

Namespace IO.OutputBitIOChange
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
        ''' IOテーブル アドレスインデックス
        ''' </summary>
        Private ReadOnly m_enAddressIndex As Integer
        ''' <summary>
        ''' ビット
        ''' </summary>
        Private ReadOnly m_enBits As BitsEnum

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <param name="enAddressIndex">IOテーブル アドレスインデックス</param>
        ''' <param name="enBits">ビット</param>
        ''' <remarks></remarks>
        <CLSCompliant(False)> _
        Public Sub New(ByVal enAddressIndex As Integer, ByVal enBits As BitsEnum)
            m_enAddressIndex = enAddressIndex
            m_enBits = enBits
        End Sub

        ''' <summary>
        ''' IOテーブル アドレスインデックス
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property AddressIndex() As Integer
            Get
                Return m_enAddressIndex
            End Get
        End Property
        Public ReadOnly Property Bits() As BitsEnum
            Get
                Return m_enBits
            End Get
        End Property

        ''' <summary>
        ''' Three-way XOR of interval, address index and bit hash. Index 5 with interval 4 and index
        ''' 4 with interval 5 both give 1 before the bit term, so such keys collide and Equals tells
        ''' them apart. ScanningInterval must stay unchanged while the key sits in a hashed
        ''' collection.
        ''' </summary>
        Public Overrides Function GetHashCode() As Integer
            Return Me.ScanningInterval.GetHashCode() _
                        Xor m_enAddressIndex.GetHashCode() _
                        Xor m_enBits.GetHashCode()
        End Function
        ''' <summary>
        ''' Sealed against override. An input-bit key holding the same address and bit is another
        ''' type, so it fails the TryCast and returns False.
        ''' </summary>
        Public NotOverridable Overrides Overloads Function Equals(ByVal obj As Object) As Boolean
            Dim rp As Key = TryCast(obj, Key)
            If rp IsNot Nothing Then
                Return Equals(rp)
            End If
            Return False
        End Function
        ''' <summary>
        ''' Returns at the first differing field. The same reference returns True at once.
        ''' </summary>
        Public Overloads Function Equals(ByVal other As Key) As Boolean Implements IEquatable(Of Key).Equals

            If other Is Nothing Then Return False
            If other Is Me Then Return True

            If Me.ScanningInterval <> other.ScanningInterval Then Return False
            If Me.m_enAddressIndex <> other.AddressIndex Then Return False
            If Me.m_enBits <> other.Bits Then Return False

            Return True

        End Function
        ''' <summary>
        ''' Object.Equals treats two Nothing as equal and one Nothing as unequal, then defers to the
        ''' override.
        ''' </summary>
        Public Shared Overloads Operator =(ByVal rp1 As Key, ByVal rp2 As Key) As Boolean
            Return [Object].Equals(rp1, rp2)
        End Operator
        Public Shared Overloads Operator <>(ByVal rp1 As Key, ByVal rp2 As Key) As Boolean
            Return Not rp1 = rp2
        End Operator
    End Class
End Namespace
