' Identifies one optional-parameter bit by BitIndex, BitNo and scanning interval. Two keys match
' only when all three match, so equal keys can stand for one another in dictionaries.
Imports Lorvelio.CMEBTAPI.Base.ChangeEvent

Namespace OptionalParameter.OptionalParameterBit
    ''' <summary>
    ''' キー
    ''' </summary>
    ''' <remarks></remarks>
    <CLSCompliant(False)> _
    <Serializable()> _
    Public Class Key
        Inherits Base.ChangeEvent.Key
        Implements IEquatable(Of Key)

        Private ReadOnly m_intBitNo As Integer
        Private ReadOnly m_intBitIndex As Integer

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <param name="intBitIndex">BitIndex</param>
        ''' <param name="intBitNo">BitNo</param>
        ''' <remarks></remarks>
        <CLSCompliant(False)> _
        Public Sub New(ByVal intBitIndex As Integer, ByVal intBitNo As Integer)
            ' The argument order is index first, then number. Swapping them builds a different
            ' key, though the hash stays the same.
            m_intBitIndex = intBitIndex
            m_intBitNo = intBitNo
        End Sub

        Public ReadOnly Property BitIndex() As Integer
            Get
                Return m_intBitIndex
            End Get
        End Property
        Public ReadOnly Property BitNo() As Integer
            Get
                Return m_intBitNo
            End Get
        End Property

        ''' <summary>
        ''' Three-way XOR, which ignores order: BitNo 3, BitIndex 1, interval 1 gives 3, and BitNo
        ''' 1, BitIndex 3 also gives 3. Equals separates the two. ScanningInterval must stay fixed
        ''' while the key is in a hashed collection.
        ''' </summary>
        Public Overrides Function GetHashCode() As Integer
            Return m_intBitNo.GetHashCode() Xor _
                   m_intBitIndex.GetHashCode() Xor _
                   Me.ScanningInterval.GetHashCode()
        End Function
        ''' <summary>
        ''' Sealed against override. Anything that is not this Key type, Nothing included, returns
        ''' False.
        ''' </summary>
        Public NotOverridable Overrides Overloads Function Equals(ByVal obj As Object) As Boolean
            Dim rp As Key = TryCast(obj, Key)
            If rp IsNot Nothing Then
                Return Equals(rp)
            End If
            Return False
        End Function
        ''' <summary>
        ''' Returns at the first field that differs. The same reference returns True without
        ''' comparing.
        ''' </summary>
        Public Overloads Function Equals(ByVal other As Key) As Boolean Implements IEquatable(Of Key).Equals

            If other Is Nothing Then Return False
            If other Is Me Then Return True

            If Me.BitNo <> other.BitNo Then Return False
            If Me.BitIndex() <> other.BitIndex() Then Return False
            If Me.ScanningInterval <> other.ScanningInterval Then Return False

            Return True

        End Function
        ''' <summary>
        ''' Object.Equals treats two Nothing as equal and one Nothing as unequal, then calls the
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
