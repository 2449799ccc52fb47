Imports Lorvelio.CMEBTAPI.Enumerations

Namespace Workpiece.WorkCounter

	'''<summary>Workpiece Counter Change Key</summary>
	<Serializable()> _
	<CLSCompliant(False)> _
	Public Class Key
		Inherits Base.ChangeEvent.Key
		Implements IEquatable(Of Key)

		''' <summary>
		''' Counter kind and the inherited ScanningInterval identify the subscription; both must
		''' match for two keys to be equal.
		''' </summary>
		Private ReadOnly m_enWorkpieceCounter As WorkpieceCounterEnum

		<CLSCompliant(False)> _
		Public Sub New(ByVal enWorkpieceCounter As Integer)
			' CType to an enum does not check that the integer names a defined member; any value,
			' such as -1, is stored and compared as is.
			m_enWorkpieceCounter = CType(enWorkpieceCounter, WorkpieceCounterEnum)
		End Sub

		'''<summary>Workpiece Counter</summary>
		Public ReadOnly Property WorkpieceCounter() As WorkpieceCounterEnum
			Get
				Return m_enWorkpieceCounter
			End Get
		End Property

		''' <summary>Returns a hash code for the current object.</summary>
		''' <returns>A hash code for the current object.</returns>
		Public Overrides Function GetHashCode() As Integer
			' Hashes the same two fields Equals compares, so equal keys always share a hash.
			Return m_enWorkpieceCounter.GetHashCode Xor ScanningInterval.GetHashCode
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
			If Not Me.WorkpieceCounter = other.WorkpieceCounter OrElse _
			   Not Me.ScanningInterval = other.ScanningInterval Then Return False
			Return True
		End Function

		Public Overloads Shared Operator =(ByVal rp1 As Key, ByVal rp2 As Key) As Boolean
			' Two Nothing compare True, one Nothing compares False, and there is no recursion into
			' this operator.
			Return Object.Equals(rp1, rp2)
		End Operator


		Public Overloads Shared Operator <>(ByVal rp1 As Key, ByVal rp2 As Key) As Boolean
			Return Not rp1 = rp2
		End Operator

	End Class

	' _shim
	''' <summary>Shim class for Workpiece Counter Change</summary>
	<System.Serializable()> _
	Public Class Shim
		Inherits MarshalByRefObject

		''' <summary>
		''' Only the client ID is kept; the IWorkpiece argument is not stored or subscribed to in
		''' this class.
		''' </summary>
		Dim m_strClientID As String

		'''<summary>Initialize Lifetime Service</summary>
		''' <returns>Null Reference</returns>
		Public Overrides Function InitializeLifetimeService() As Object
			' An unlimited lease keeps this shim reachable however long no counter change arrives.
			Return Nothing
		End Function

		'''<summary>New</summary>
		Public Sub New(ByRef Value As IWorkpiece, ByVal strClientID As String)
			m_strClientID = strClientID
		End Sub

		'''<summary>Remote object helper because event can not be raised on receiving end</summary>
		Public Sub RemoteObjectHelper(ByVal e As Key, ByVal currentValue As Double)
			' Events reach handlers only through calls to this method; values pass through
			' unfiltered.
			RaiseEvent RemoteObjectEvent(e, currentValue)
		End Sub

		'''<summary>Event reflects Workpiece Counter Change on remote object</summary>
		Public Event RemoteObjectEvent(ByVal e As Key, ByVal currentValue As Double)

		'''<summary>Client ID</summary>
		Public ReadOnly Property clientID() As String
			Get
				Return m_strClientID
			End Get
		End Property

	End Class

End Namespace
