' Keys the execution-mode change event by data unit and scanning interval. Equal pairs compare
' equal and hash equal, so they can look each other up in dictionaries.
Imports Lorvelio.CMEBTAPI.Base.ChangeEvent
Imports Lorvelio.CMEBTAPI.Enumerations

Namespace Machine.ExecutionMode
    ''' <summary>
    ''' キー
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable()> _
    Public Class Key
        Inherits Base.ChangeEvent.Key
        Implements IEquatable(Of Key)

        ''' <summary>
        ''' 軸データ単位
        ''' </summary>
        ''' <remarks></remarks>
        Private ReadOnly m_enDataUnit As DataUnitEnum

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <param name="enDataUnit">軸データ単位</param>
        ''' <remarks></remarks>
        <CLSCompliant(False)> _
        Public Sub New(ByVal enDataUnit As DataUnitEnum)
            m_enDataUnit = enDataUnit
        End Sub

        ''' <summary>
        ''' 軸データ単位
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <CLSCompliant(False)> _
        Public ReadOnly Property DataUnit() As DataUnitEnum
            Get
                Return Me.m_enDataUnit
            End Get
        End Property

        ''' <summary>
        ''' XOR of the enum's hash and the interval's hash. Keys with the same unit but intervals 1
        ''' and 3 are separate entries. ScanningInterval must not change while the key is stored in
        ''' a hashed collection.
        ''' </summary>
        Public Overrides Function GetHashCode() As Integer
            Return Me.m_enDataUnit.GetHashCode() Xor Me.ScanningInterval.GetHashCode()
        End Function
        ''' <summary>
        ''' Sealed against override. Keys from CurrentAlarm, OperationMode or PanelMode with the
        ''' same unit are other types, so they fail the TryCast and compare unequal.
        ''' </summary>
        Public NotOverridable Overrides Overloads Function Equals(ByVal obj As Object) As Boolean
            Dim rp As Key = TryCast(obj, Key)
            If rp IsNot Nothing Then
                Return Equals(rp)
            End If
            Return False
        End Function
        Public Overloads Function Equals(ByVal other As Key) As Boolean Implements IEquatable(Of Key).Equals

            If other Is Nothing Then Return False
            If other Is Me Then Return True

            If Me.m_enDataUnit <> other.m_enDataUnit Then Return False
            If Me.ScanningInterval <> other.ScanningInterval Then Return False

            Return True

        End Function
        ''' <summary>
        ''' Nothing on either side is handled before the Equals override is called, so a comparison
        ''' never throws on Nothing.
        ''' </summary>
        Public Shared Overloads Operator =(ByVal rp1 As Key, ByVal rp2 As Key) As Boolean
            Return [Object].Equals(rp1, rp2)
        End Operator
        Public Shared Overloads Operator <>(ByVal rp1 As Key, ByVal rp2 As Key) As Boolean
            Return Not rp1 = rp2
        End Operator
    End Class
End Namespace
