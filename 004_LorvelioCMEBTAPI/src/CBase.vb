''' -----------------------------------------------------------------------------
''' Class	 : CBase
''' 
''' -----------------------------------------------------------------------------
''' <summary>
'''     Base class of the data access component classses.
''' </summary>
''' -----------------------------------------------------------------------------
<Serializable()> _
 <CLSCompliant(False)> Public MustInherit Class CBase
    ''' <summary>
    ''' The default of 1 already meets the lower bound checked by the setter.
    ''' </summary>
    Private m_intScanningInterval As Integer = 1

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Maximum number of values is between 1 to 864000
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Friend Property ScanningInterval() As Integer
        Get
            Return m_intScanningInterval
        End Get
        Set(ByVal Value As Integer)
            ' Zero and negative values throw, and the stored interval then keeps its previous
            ' value.
            If Value < 1 Then
                Throw New NotSupportedException("Invalid scanning interval.  Scanning interval must be between 1 to 864000")
            End If
            m_intScanningInterval = Value
        End Set
    End Property

End Class
