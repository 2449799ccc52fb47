Imports Lorvelio.CMEBTAPI.Base.ChangeEvent
Imports Lorvelio.CMEBTAPI.Enumerations

Namespace Spindle.SpindleState


	'''<summary>SpindleState Change Key</summary>
	<Serializable()>
	<CLSCompliant(False)>
	Public Class Key
		Inherits Base.ChangeEvent.Key
		Implements IEquatable(Of Key)

		''' <summary>
		''' One key per spindle state and scanning interval: the state here and the inherited
		''' ScanningInterval together decide equality and the hash.
		''' </summary>
		Private ReadOnly m_enSpindleState As SpindleStateEnum

		<CLSCompliant(False)> _
		Public Sub New(ByVal enSpindleState As SpindleStateEnum)
			m_enSpindleState = enSpindleState
		End Sub

		'''<summary>SpindleState</summary>
		Public ReadOnly Property SpindleState() As SpindleStateEnum
			Get
				Return m_enSpindleState
			End Get
		End Property

		''' <summary>Returns a hash code for the current object.</summary>
		''' <returns>A hash code for the current object.</returns>
		Public Overrides Function GetHashCode() As Integer
			' Hashes only the fields Equals compares, so equal keys always share a hash; XOR
			' collisions are harmless because Equals makes the final call.
			Return m_enSpindleState.GetHashCode Xor ScanningInterval.GetHashCode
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
			If Not Me.SpindleState = other.SpindleState OrElse _
			   Not Me.ScanningInterval = other.ScanningInterval Then Return False
			Return True
		End Function

		Public Overloads Shared Operator =(ByVal rp1 As Key, ByVal rp2 As Key) As Boolean
			' Object.Equals returns True for two Nothing, False for one Nothing, and otherwise
			' calls Equals, so this operator never recurses into itself.
			Return Object.Equals(rp1, rp2)
		End Operator


		Public Overloads Shared Operator <>(ByVal rp1 As Key, ByVal rp2 As Key) As Boolean
			Return Not rp1 = rp2
		End Operator

	End Class

	' _shim
	''' <summary>Shim class for SpindleState Change</summary>
	<System.Serializable()> _
	Public Class Shim
		Inherits MarshalByRefObject

		''' <summary>
		''' Only the client ID is kept; the interface argument is not stored or subscribed to in
		''' this class.
		''' </summary>
		Dim m_strClientID As String

		'''<summary>Initialize Lifetime Service</summary>
		''' <returns>Null Reference</returns>
		Public Overrides Function InitializeLifetimeService() As Object
			' Returning Nothing gives an unlimited lease, so the remoting proxy stays connected
			' however long no event arrives.
			Return Nothing
		End Function

		'''<summary>New</summary>
		Public Sub New(ByRef Value As ISpindle, ByVal strClientID As String)
			m_strClientID = strClientID
		End Sub

		'''<summary>Remote object helper because event can not be raised on receiving end</summary>
		Public Sub RemoteObjectHelper(ByVal e As Key, ByVal currentValue As Double)
			' Re-raises whatever the caller passes, with no filtering by key, to handlers attached
			' on this shim.
			RaiseEvent RemoteObjectEvent(e, currentValue)
		End Sub

		'''<summary>Event reflects SpindleState Change on remote object</summary>
		Public Event RemoteObjectEvent(ByVal e As Key, ByVal currentValue As Double)

		'''<summary>Client ID</summary>
		Public ReadOnly Property clientID() As String
			Get
				Return m_strClientID
			End Get
		End Property


	End Class

End Namespace
