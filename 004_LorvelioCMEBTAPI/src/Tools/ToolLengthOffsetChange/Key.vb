Imports Lorvelio.CMEBTAPI.Enumerations

Namespace Tools.ToolLengthOffsetChange

	'''<summary>ToolLengthOffset Change Key</summary>
	<Serializable()> _
	Public Class Key
		Inherits Base.ChangeEvent.Key
		Implements IEquatable(Of Key)

		''' <summary>
		''' Offset number, data unit and the inherited ScanningInterval together identify one
		''' subscription; all three must match.
		''' </summary>
		Private ReadOnly m_intToolOffsetNo As Integer
		Private ReadOnly m_enDataUnit As DataUnitEnum

		<CLSCompliant(False)> _
		Public Sub New(ByVal intToolOffsetNo As Integer, ByVal enDataUnit As DataUnitEnum)
			m_intToolOffsetNo = intToolOffsetNo
			m_enDataUnit = enDataUnit
		End Sub

		'''<summary>Tool offset number</summary>
		Public ReadOnly Property ToolOffsetNo() As Integer
			Get
				Return m_intToolOffsetNo
			End Get
		End Property

		'''<summary>Data unit</summary>
		Public ReadOnly Property DataUnit() As Integer
			Get
				Return CInt(m_enDataUnit)
			End Get
		End Property

		''' <summary>Returns a hash code for the current object.</summary>
		''' <returns>A hash code for the current object.</returns>
		Public Overrides Function GetHashCode() As Integer
			' Three-way XOR: offset 2 combined with a unit hashing to 2 cancels to 0, so different
			' keys can collide; Equals still tells them apart.
			Return m_intToolOffsetNo.GetHashCode Xor m_enDataUnit.GetHashCode Xor ScanningInterval.GetHashCode
		End Function

		''' <summary>Determines whether the specified object is equal to the current object.</summary>
		''' <param name="obj">The object to compare with the current object.</param>
		''' <returns>true if the specified object is equal to the current object; otherwise, false.</returns>
		Public NotOverridable Overrides Function Equals(ByVal obj As Object) As Boolean
			Dim other As Key = TryCast(obj, Key)
			If other Is Nothing Then Return False
			Return Me.Equals(other)
		End Function

		Public Overloads Function Equals(ByVal other As Key) As Boolean Implements IEquatable(Of Key).Equals
			If other Is Nothing Then Return False
			If other Is Me Then Return True
			If Not m_intToolOffsetNo = other.m_intToolOffsetNo OrElse _
			   Not m_enDataUnit = other.m_enDataUnit OrElse _
			   Not Me.ScanningInterval = other.ScanningInterval Then Return False
			Return True
		End Function

		Public Overloads Shared Operator =(ByVal rp1 As Key, ByVal rp2 As Key) As Boolean
			' Object.Equals handles Nothing on either side without recursing into this operator.
			Return Object.Equals(rp1, rp2)
		End Operator


		Public Overloads Shared Operator <>(ByVal rp1 As Key, ByVal rp2 As Key) As Boolean
			Return Not rp1 = rp2
		End Operator

	End Class

	' _shim
	''' <summary>Shim class for ToolLengthOffset Change</summary>
	<System.Serializable()> _
	Public Class Shim
		Inherits Base.ChangeEvent.Shim(Of ITools, Key, Double)

		'''<summary>New</summary>
		Public Sub New(ByRef Value As ITools, ByVal clientId As String)
			MyBase.New(clientId, Value)
			' Subscribed on the object passed in; ByRef is never used to replace the caller's
			' reference.
			AddHandler Value.ToolLengthOffsetChanged, AddressOf RemoteObjectHelper
		End Sub

		''' <summary>
		''' Needed to re-register the event handler after server side object has been disconnected (problem when using Python)
		''' </summary>
		Public Sub RegisterEvent()
			' Each call adds another subscription; if the earlier one is still live on the same
			' object, every offset change arrives twice.
			AddHandler m_InterfaceType.ToolLengthOffsetChanged, AddressOf RemoteObjectHelper
		End Sub

	End Class

End Namespace
