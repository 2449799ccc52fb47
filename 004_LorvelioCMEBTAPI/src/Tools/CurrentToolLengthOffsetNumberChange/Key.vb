Imports Lorvelio.CMEBTAPI.Enumerations

Namespace Tools.CurrentToolLengthOffsetNumberChange

	'''<summary>CurrentToolLengthOffsetNumber Change Key</summary>
	<Serializable()> _
	Public Class Key
		Inherits Base.ChangeEvent.Key
		Implements IEquatable(Of Key)

		''' <summary>
		''' Data unit and the inherited ScanningInterval are the whole identity; two keys with the
		''' same unit and interval are equal.
		''' </summary>
		Private ReadOnly m_enDataUnit As DataUnitEnum

		<CLSCompliant(False)> _
		Public Sub New(ByVal enDataUnit As DataUnitEnum)
			m_enDataUnit = enDataUnit
		End Sub

		'''<summary>Data unit</summary>
		Public ReadOnly Property DataUnit() As Integer
			Get
				' Exposed as Integer through CInt, while equality compares the enum field itself;
				' the results agree.
				Return CInt(m_enDataUnit)
			End Get
		End Property

		''' <summary>Returns a hash code for the current object.</summary>
		''' <returns>A hash code for the current object.</returns>
		Public Overrides Function GetHashCode() As Integer
			' Hashes exactly the fields Equals compares, so equal keys never land in different
			' hash buckets.
			Return m_enDataUnit.GetHashCode Xor ScanningInterval.GetHashCode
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
			If Not m_enDataUnit = other.m_enDataUnit OrElse _
			   Not Me.ScanningInterval = other.ScanningInterval Then Return False
			Return True
		End Function

		Public Overloads Shared Operator =(ByVal rp1 As Key, ByVal rp2 As Key) As Boolean
			' Object.Equals covers Nothing on either side and does not call back into this
			' operator.
			Return Object.Equals(rp1, rp2)
		End Operator


		Public Overloads Shared Operator <>(ByVal rp1 As Key, ByVal rp2 As Key) As Boolean
			Return Not rp1 = rp2
		End Operator

	End Class

	' _shim
	''' <summary>Shim class for CurrentToolLengthOffsetNumber Change</summary>
	<System.Serializable()> _
	Public Class Shim
		Inherits Base.ChangeEvent.Shim(Of ITools, Key, Integer)

		'''<summary>New</summary>
		Public Sub New(ByRef Value As ITools, ByVal clientId As String)
			MyBase.New(clientId, Value)
			' The handler is bound to the object passed in, after the base constructor has run.
			AddHandler Value.CurrentToolLengthOffsetNumberChanged, AddressOf RemoteObjectHelper
		End Sub


		''' <summary>
		''' Needed to re-register the event handler after server side object has been disconnected (problem when using Python)
		''' </summary>
		Public Sub RegisterEvent()
			' Adds a fresh subscription each call; calling it while the constructor's handler is
			' still attached to the same object makes every change arrive twice.
			AddHandler m_InterfaceType.CurrentToolLengthOffsetNumberChanged, AddressOf RemoteObjectHelper
		End Sub

	End Class

End Namespace
