' Base for every change-event key in these files; it holds the scanning interval, which each
' derived key here includes in both Equals and GetHashCode.
Namespace Base.ChangeEvent
    ''' <summary>
    ''' キーの基本クラス
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable()> _
    Public MustInherit Class Key
        ''' <summary>
        ''' Starts at 1. The setter stores any Integer, zero and negatives included, without a
        ''' check.
        ''' </summary>
        Private m_intScanningInterval As Integer = 1
        ''' <summary>
        ''' スキャン回数(*1実行回数)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ScanningInterval() As Integer
            Get
                Return m_intScanningInterval
            End Get
            Set(ByVal Value As Integer)
                m_intScanningInterval = Value
            End Set
        End Property
    End Class
End Namespace
