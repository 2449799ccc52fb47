Imports Lorvelio.CMEBTAPI.Enumerations

Namespace Workpiece.ZeroOffset

	'''<summary>Workpiece Zero Offset Change Key</summary>
	<Serializable()> _
	<CLSCompliant(False)> _
	Public Class Key
		Inherits Base.ChangeEvent.Key
		Implements IEquatable(Of Key)

		''' <summary>
		''' Offset index, axis, data unit and the inherited ScanningInterval all take part in
		''' equality and in the hash.
		''' </summary>
		Private ReadOnly m_enAxisIndex As AxisIndexEnum
		Private ReadOnly m_intWorkpieceOffsetIndex As Integer
		Private ReadOnly m_enDataUnit As DataUnitEnum

		''' <summary>
		''' Arguments come as offset index, axis, data unit, which differs from the order the fields
		''' are declared in.
		''' </summary>
		<CLSCompliant(False)> _
		Public Sub New(ByVal intWorkpieceOffsetIndex As Integer, ByVal enAxisIndex As AxisIndexEnum, ByVal enDataUnit As DataUnitEnum)
			m_intWorkpieceOffsetIndex = intWorkpieceOffsetIndex
			m_enAxisIndex = enAxisIndex
			m_enDataUnit = enDataUnit
		End Sub

		'''<summary>Workpiece offset index</summary>
		Public ReadOnly Property WorkpieceOffsetIndex() As Integer
			Get
				Return m_intWorkpieceOffsetIndex
			End Get
		End Property

		'''<summary>Axis index</summary>
		Public ReadOnly Property AxisIndex() As AxisIndexEnum
			Get
				Return m_enAxisIndex
			End Get
		End Property

		'''<summary>Data unit</summary>
		Public ReadOnly Property DataUnit() As Enumerations.DataUnitEnum
			Get
				' Unlike the tool keys, DataUnit here returns the enum itself rather than an
				' Integer.
				Return m_enDataUnit
			End Get
		End Property

		''' <summary>Returns a hash code for the current object.</summary>
		''' <returns>A hash code for the current object.</returns>
		Public Overrides Function GetHashCode() As Integer
			' Four-way XOR of exactly the fields Equals compares: index 1 with an axis hashing to
			' 1 cancels to 0, so collisions happen and Equals settles them.
			Return m_intWorkpieceOffsetIndex.GetHashCode Xor m_enAxisIndex.GetHashCode Xor m_enDataUnit.GetHashCode Xor ScanningInterval.GetHashCode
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
			' Compares through the properties, each of which returns its field unchanged.
			If Not Me.WorkpieceOffsetIndex = other.WorkpieceOffsetIndex OrElse _
			   Not Me.AxisIndex = other.AxisIndex OrElse _
			   Not Me.DataUnit = other.DataUnit OrElse _
			   Not Me.ScanningInterval = other.ScanningInterval Then Return False
			Return True
		End Function

		Public Overloads Shared Operator =(ByVal rp1 As Key, ByVal rp2 As Key) As Boolean
			' Object.Equals handles Nothing on either side and does not call back into this
			' operator.
			Return Object.Equals(rp1, rp2)
		End Operator


		Public Overloads Shared Operator <>(ByVal rp1 As Key, ByVal rp2 As Key) As Boolean
			Return Not rp1 = rp2
		End Operator

	End Class

	' _shim
	''' <summary>Shim class for Workpiece Zero Offset Change Shim</summary>
	<System.Serializable()> _
	Public Class Shim
		Inherits MarshalByRefObject

		''' <summary>
		''' Only the client ID is stored; the IWorkpiece argument is neither kept nor subscribed to
		''' here.
		''' </summary>
		Dim m_strClientID As String

		'''<summary>Initialize Lifetime Service</summary>
		''' <returns>Null Reference</returns>
		Public Overrides Function InitializeLifetimeService() As Object
			' Returning Nothing gives an unlimited lease, so an idle proxy is not disconnected.
			Return Nothing
		End Function

		'''<summary>New</summary>
		Public Sub New(ByRef Value As IWorkpiece, ByVal strClientID As String)
			m_strClientID = strClientID
		End Sub

		'''<summary>Remote object helper because event can not be raised on receiving end</summary>
		Public Sub RemoteObjectHelper(ByVal e As Key, ByVal currentValue As Double)
			' Forwards e and currentValue unchanged, with no filtering by key, to handlers
			' attached on this shim.
			RaiseEvent RemoteObjectEvent(e, currentValue)
		End Sub

		'''<summary>Event reflects Workpiece Zero Offset Change on remote object</summary>
		Public Event RemoteObjectEvent(ByVal e As Key, ByVal currentValue As Double)

		'''<summary>Client ID</summary>
		Public ReadOnly Property clientID() As String
			Get
				Return m_strClientID
			End Get
		End Property

	End Class

End Namespace
