Namespace Variables.CommonVariable

	'''<summary>Common Variable Change Key</summary>
	<Serializable()> _
	<CLSCompliant(False)> _
	Public Class Key
		Inherits Base.ChangeEvent.Key
		Implements IEquatable(Of Key)

		''' <summary>
		''' Variable number and the inherited ScanningInterval identify the subscription; both must
		''' match for equality.
		''' </summary>
		Private ReadOnly m_intNum As Integer

		<CLSCompliant(False)> _
		Public Sub New(ByVal intVarNum As Integer)
			m_intNum = intVarNum
		End Sub

		'''<summary>Variable number</summary>
		Public ReadOnly Property variableNumber() As Integer
			Get
				Return m_intNum
			End Get
		End Property

		''' <summary>Returns a hash code for the current object.</summary>
		''' <returns>A hash code for the current object.</returns>
		Public Overrides Function GetHashCode() As Integer
			' Same fields as Equals, so equal keys share a hash; variable 100 contributes 100 to
			' the XOR.
			Return m_intNum.GetHashCode Xor ScanningInterval.GetHashCode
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
			If Not m_intNum = other.m_intNum OrElse _
			   Not Me.ScanningInterval = other.ScanningInterval Then Return False
			Return True
		End Function

		Public Overloads Shared Operator =(ByVal rp1 As Key, ByVal rp2 As Key) As Boolean
			' Object.Equals gives True for two Nothing and False for one, and avoids recursing
			' into this operator.
			Return Object.Equals(rp1, rp2)
		End Operator


		Public Overloads Shared Operator <>(ByVal rp1 As Key, ByVal rp2 As Key) As Boolean
			Return Not rp1 = rp2
		End Operator

	End Class

	' _shim
	''' <summary>Shim class for Common Variable Change</summary>
	<System.Serializable()> _
	Public Class Shim
		Inherits Base.ChangeEvent.Shim(Of IVariables, Key, Double)

		'''<summary>New</summary>
		Public Sub New(ByRef Value As IVariables, ByVal clientId As String)
			MyBase.New(clientId, Value)
			' The handler is attached to the object passed in, after the base constructor has run.
			AddHandler Value.CommonVariableChanged, AddressOf RemoteObjectHelper
		End Sub

		'''<summary>Re-register event after disconnect / reconnect</summary>
		Public Sub RegisterEvent()
			' Each call adds another subscription; calling it while the first is still live on the
			' same object doubles every event.
			AddHandler m_InterfaceType.CommonVariableChanged, AddressOf RemoteObjectHelper
		End Sub

	End Class

End Namespace
