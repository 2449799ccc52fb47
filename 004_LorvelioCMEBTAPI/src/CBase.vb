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

    ''' <summary>
    '''     Reads the delegate registered for a key under the lock that guards its dictionary, as
    '''     change notifications arrive on another thread than the registrations.
    ''' </summary>
    Friend Shared Function LockedDelegate(Of TKey, TDelegate)(ByVal dictLock As Object, ByVal dict As Dictionary(Of TKey, TDelegate), ByVal key As TKey) As TDelegate
        SyncLock dictLock
            Return dict(key)
        End SyncLock
    End Function

    ''' <summary>
    '''     Makes the remote registration once the dictionary holds the change. An add the controller
    '''     refuses leaves no entry, so it can be made again.
    ''' </summary>
    Friend Shared Sub RegisterRemotely(Of TKey, TDelegate)(ByVal remoteRegistration As Action, ByVal enEventRegistrationEnum As Enumerations.EventRegistrationEnum, ByVal dictLock As Object, ByVal dict As Dictionary(Of TKey, TDelegate), ByVal key As TKey)
        Try
            remoteRegistration()
        Catch When enEventRegistrationEnum = Enumerations.EventRegistrationEnum.add
            SyncLock dictLock
                dict.Remove(key)
            End SyncLock
            Throw
        End Try
    End Sub

End Class
