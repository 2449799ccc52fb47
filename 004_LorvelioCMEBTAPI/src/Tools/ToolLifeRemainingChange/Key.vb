Namespace Tools.ToolLifeRemainingChange

	'''<summary>ToolLifeRemaining Change Key</summary>
	<Serializable()> _
	Public Class Key
		Inherits Base.ChangeEvent.Key
		Implements IEquatable(Of Key)

		''' <summary>
		''' Keyed by tool number and the inherited ScanningInterval; both must match for two keys to
		''' be equal.
		''' </summary>
		Private ReadOnly m_intToolNo As Integer

		<CLSCompliant(False)> _
		Public Sub New(ByVal intToolNo As Integer)
			m_intToolNo = intToolNo
		End Sub

		'''<summary>Tool Number</summary>
		Public ReadOnly Property ToolNo() As Integer
			Get
				Return m_intToolNo
			End Get
		End Property

		''' <summary>Returns a hash code for the current object.</summary>
		''' <returns>A hash code for the current object.</returns>
		Public Overrides Function GetHashCode() As Integer
			' Uses only fields Equals also compares, keeping equal keys on equal hashes; tool 7
			' contributes 7 to the XOR.
			Return m_intToolNo.GetHashCode Xor ScanningInterval.GetHashCode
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
			If Not Me.ToolNo = other.ToolNo OrElse _
			   Not Me.ScanningInterval = other.ScanningInterval Then Return False
			Return True
		End Function

		Public Overloads Shared Operator =(ByVal rp1 As Key, ByVal rp2 As Key) As Boolean
			' Two Nothing compare True and one Nothing compares False, so callers need no null
			' check first.
			Return Object.Equals(rp1, rp2)
		End Operator


		Public Overloads Shared Operator <>(ByVal rp1 As Key, ByVal rp2 As Key) As Boolean
			Return Not rp1 = rp2
		End Operator

	End Class

	' _shim
	''' <summary>Shim class for ToolLifeRemaining Change</summary>
	<System.Serializable()> _
	Public Class Shim
		Inherits Base.ChangeEvent.Shim(Of ITools, Key, Integer)

		'''<summary>New</summary>
		Public Sub New(ByRef Value As ITools, ByVal clientId As String)
			MyBase.New(clientId, Value)
			' The handler goes on the object passed in; ByRef is never used to replace the
			' caller's reference.
			AddHandler Value.ToolLifeRemainingChanged, AddressOf RemoteObjectHelper
		End Sub

		''' <summary>
		''' Needed to re-register the event handler after server side object has been disconnected (problem when using Python)
		''' </summary>
		Public Sub RegisterEvent()
			' Adds another subscription on each call; if the earlier one is still live on the same
			' object, every change arrives twice.
			AddHandler m_InterfaceType.ToolLifeRemainingChanged, AddressOf RemoteObjectHelper
		End Sub

	End Class

End Namespace
