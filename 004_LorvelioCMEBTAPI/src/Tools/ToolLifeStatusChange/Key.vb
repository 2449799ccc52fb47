Imports Lorvelio.CMEBTAPI.Enumerations

Namespace Tools.ToolLifeStatusChange

	'''<summary>ToolLifeStatus Change Key</summary>
	<Serializable()> _
	Public Class Key
		Inherits Base.ChangeEvent.Key
		Implements IEquatable(Of Key)

		''' <summary>
		''' Tool number and inherited ScanningInterval identify the subscription, so tool 4 at two
		''' intervals is two separate keys.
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
			' Same fields as Equals, so equal keys hash equally; tool 12 contributes 12 to the
			' XOR.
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
			' Delegates to Object.Equals so Nothing on either side is handled without recursing
			' into this operator.
			Return Object.Equals(rp1, rp2)
		End Operator


		Public Overloads Shared Operator <>(ByVal rp1 As Key, ByVal rp2 As Key) As Boolean
			Return Not rp1 = rp2
		End Operator

	End Class

	' _shim
	''' <summary>Shim class for ToolLifeStatus Change</summary>
	<System.Serializable()> _
	Public Class Shim
		Inherits Base.ChangeEvent.Shim(Of ITools, Key, ToolLifeStatusEnum)

		'''<summary>New</summary>
		Public Sub New(ByRef Value As ITools, ByVal clientId As String)
			MyBase.New(clientId, Value)
			' The handler is attached after the base constructor has run, on the object passed in.
			AddHandler Value.ToolLifeStatusChanged, AddressOf RemoteObjectHelper
		End Sub

		''' <summary>
		''' Needed to re-register the event handler after server side object has been disconnected (problem when using Python)
		''' </summary>
		Public Sub RegisterEvent()
			' Each call adds one more subscription; with the original still attached to the same
			' object, each status change is raised twice.
			AddHandler m_InterfaceType.ToolLifeStatusChanged, AddressOf RemoteObjectHelper
		End Sub

	End Class

End Namespace
