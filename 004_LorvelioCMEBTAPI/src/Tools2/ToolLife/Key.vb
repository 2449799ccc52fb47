Namespace Tools2.ToolLife

	'''<summary>ToolLife Change Key</summary>
	<Serializable()> _
	<CLSCompliant(False)> _
	Public Class Key
		Inherits Base.ChangeEvent.Key
		Implements IEquatable(Of Key)

		''' <summary>
		''' Keyed by pot number and the inherited ScanningInterval, so the same pot at two intervals
		''' gives two distinct keys.
		''' </summary>
		Private ReadOnly m_intPotNo As Integer

		<CLSCompliant(False)> _
		Public Sub New(ByVal intPotNo As Integer)
			m_intPotNo = intPotNo
		End Sub

		'''<summary>Pot Number</summary>
		Public ReadOnly Property PotNo() As Integer
			Get
				Return m_intPotNo
			End Get
		End Property

		''' <summary>Returns a hash code for the current object.</summary>
		''' <returns>A hash code for the current object.</returns>
		Public Overrides Function GetHashCode() As Integer
			' Int32.GetHashCode is the number itself, so pot 8 contributes 8 before the XOR; equal
			' keys always hash equally.
			Return m_intPotNo.GetHashCode Xor ScanningInterval.GetHashCode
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
			If Not Me.PotNo = other.PotNo OrElse _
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
	''' <summary>Shim class for Pot Life Change</summary>
	<System.Serializable()> _
	Public Class Shim
		Inherits MarshalByRefObject

		''' <summary>
		''' Only the client ID is stored; the ITools2 argument is neither kept nor subscribed to in
		''' this class.
		''' </summary>
		Dim m_strClientID As String

		'''<summary>Initialize Lifetime Service</summary>
		''' <returns>Null Reference</returns>
		Public Overrides Function InitializeLifetimeService() As Object
			' An unlimited lease keeps the proxy connected however long no event arrives.
			Return Nothing
		End Function

		'''<summary>New</summary>
		Public Sub New(ByRef Value As ITools2, ByVal strClientID As String)
			m_strClientID = strClientID
		End Sub

		'''<summary>Remote object helper because event can not be raised on receiving end</summary>
		Public Sub RemoteObjectHelper(ByVal e As Key, ByVal currentValue As Double)
			' Handlers on this shim receive events only when something calls this method; it
			' passes e and currentValue on without filtering.
			RaiseEvent RemoteObjectEvent(e, currentValue)
		End Sub

		'''<summary>Event reflects Pot Life Change on remote object</summary>
		Public Event RemoteObjectEvent(ByVal e As Key, ByVal currentValue As Double)

		'''<summary>Client ID</summary>
		Public ReadOnly Property clientID() As String
			Get
				Return m_strClientID
			End Get
		End Property


	End Class

End Namespace
