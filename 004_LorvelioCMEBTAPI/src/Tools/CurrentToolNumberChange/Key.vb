Imports Lorvelio.CMEBTAPI.Enumerations

Namespace Tools.CurrentToolNumberChange

	'''<summary>CurrentToolNumber Change Key</summary>
	<Serializable()> _
	Public Class Key
		Inherits Base.ChangeEvent.Key
		Implements IEquatable(Of Key)

		''' <summary>
		''' Only the data unit and the inherited ScanningInterval identify this subscription; the
		''' key holds no tool number.
		''' </summary>
		Private ReadOnly m_enDataUnit As DataUnitEnum

		<CLSCompliant(False)> _
		Public Sub New(ByVal enDataUnit As DataUnitEnum)
			m_enDataUnit = enDataUnit
		End Sub

		'''<summary>Data unit</summary>
		Public ReadOnly Property DataUnit() As Integer
			Get
				' Returned as Integer, while Equals compares the enum field directly; both give
				' the same answer.
				Return CInt(m_enDataUnit)
			End Get
		End Property

		''' <summary>Returns a hash code for the current object.</summary>
		''' <returns>A hash code for the current object.</returns>
		Public Overrides Function GetHashCode() As Integer
			' Same fields as Equals, so equal keys always share a hash; collisions only cost a
			' call to Equals.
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
			' Object.Equals gives True for two Nothing and False for one, so no dereference of a
			' Nothing key happens here.
			Return Object.Equals(rp1, rp2)
		End Operator


		Public Overloads Shared Operator <>(ByVal rp1 As Key, ByVal rp2 As Key) As Boolean
			Return Not rp1 = rp2
		End Operator

	End Class

	' _shim
	''' <summary>Shim class for CurrentToolNumber Change</summary>
	<System.Serializable()> _
	Public Class Shim
		Inherits Base.ChangeEvent.Shim(Of ITools, Key, Integer)

		'''<summary>New</summary>
		Public Sub New(ByRef Value As ITools, ByVal clientId As String)
			MyBase.New(clientId, Value)
			' Subscription is made on the object passed in, after the base constructor has run.
			AddHandler Value.CurrentToolNumberChanged, AddressOf RemoteObjectHelper
		End Sub


		''' <summary>
		''' Needed to re-register the event handler after server side object has been disconnected (problem when using Python)
		''' </summary>
		Public Sub RegisterEvent()
			' Another AddHandler on each call; if the first subscription is still live on the same
			' object, each change is delivered twice.
			AddHandler m_InterfaceType.CurrentToolNumberChanged, AddressOf RemoteObjectHelper
		End Sub

	End Class

End Namespace
