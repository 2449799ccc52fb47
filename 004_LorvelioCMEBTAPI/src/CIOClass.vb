' Wraps a connected machine connection's IO interface so callers can read bit, word and long-word
' values and subscribe to change notifications for individual inputs and outputs. The constructor
' takes the IO interface from the connection engine and creates six shims, one for each kind of
' change. It hooks each shim's RemoteObjectEvent to a private Fire method. A registration method
' stores the caller's delegate in a dictionary for that kind, keyed by address (and bit), then
' registers remotely under this instance's client id. The Fire method later looks the key up and
' hands the delegate to the engine to invoke. Dispose sends a remote removeAll for each kind and
' detaches the handlers.
Option Explicit On
Option Strict On

Imports Lorvelio.CMEBTAPI.Enumerations
Imports Lorvelio.CMEBTAPI.IO
Imports Lorvelio.CMEBTAPI.Util.Logging

Partial Public Class CIO
    Inherits CBase
    Implements IDisposable

#Region " Private Variables "
    ''' <summary>
    ''' Set by the constructor; every Fire method invokes caller delegates through its
    ''' FireEventDelegate.
    ''' </summary>
    Private s_connectionEngine As CConnectionEngine
    ''' <summary>
    ''' The IO interface taken from the engine. The getters, all six shims and every remote
    ''' registration and removal call go through it.
    ''' </summary>
    Private m_iIO As IIO
    ''' <summary>
    ''' A fresh GUID string for each instance. The same value goes to every shim and to every remote
    ''' registration, including the removeAll calls in Dispose.
    ''' </summary>
    Private m_strClientId As String = Guid.NewGuid().ToString()
    ''' <summary>
    ''' Set only by Dispose(True); while it is False, Dispose runs the release steps.
    ''' </summary>
    Private disposed As Boolean = False
    ''' <summary>Guards the m_dict dictionaries, which change notifications read on another thread.</summary>
    Private ReadOnly m_objDictLock As New Object
#Region "Shims"
    ''' <summary>
    ''' Its RemoteObjectEvent is handled by FireInputBitIOChange, and RegisterEvent is called on it
    ''' at every input-bit add.
    ''' </summary>
    Private m_shimInputBitIOChange As InputBitIOChange.Shim
    ''' <summary>
    ''' Maps an address-and-bit key to the caller's delegate. InputBitIOChangeRegistration writes it
    ''' under m_objDictLock, and FireInputBitIOChange reads it through LockedDelegate with the same
    ''' lock. It holds one delegate per key.
    ''' </summary>
    Private m_dictInputBitIOChange As New Dictionary(Of InputBitIOChange.Key, InputBitIOChangeDelegate)
    Private m_shimOutputBitIOChange As OutputBitIOChange.Shim
    ''' <summary>
    ''' Kept apart from the input-bit dictionary, so an input and an output subscription on the same
    ''' address and bit do not collide.
    ''' </summary>
    Private m_dictOutputBitIOChange As New Dictionary(Of OutputBitIOChange.Key, OutputBitIOChangeDelegate)
    Private m_shimInputWordIOChange As InputWordIOChange.Shim
    ''' <summary>
    ''' Word keys carry the address alone, so each input word address holds at most one delegate.
    ''' </summary>
    Private m_dictInputWordIOChange As New Dictionary(Of InputWordIOChange.Key, InputWordIOChangeDelegate)
    Private m_shimOutputWordIOChange As OutputWordIOChange.Shim
    Private m_dictOutputWordIOChange As New Dictionary(Of OutputWordIOChange.Key, OutputWordIOChangeDelegate)
    Private m_shimInputLongWordIOChange As InputLongWordIOChange.Shim
    ''' <summary>
    ''' Long-word keys also carry the address alone, so each input long-word address holds at most
    ''' one delegate.
    ''' </summary>
    Private m_dictInputLongWordIOChange As New Dictionary(Of InputLongWordIOChange.Key, InputLongWordIOChangeDelegate)
    Private m_shimOutputLongWordIOChange As OutputLongWordIOChange.Shim
    Private m_dictOutputLongWordIOChange As New Dictionary(Of OutputLongWordIOChange.Key, OutputLongWordIOChangeDelegate)
#End Region

#End Region

#Region " Private Methods "
#Region "Event wrappers"

    ''' <summary>
    ''' Handles the input-bit shim's event. The key names the registration that changed, and its
    ''' delegate is passed to the engine with the key's address and bit and the new state. Example:
    ''' a report for address 1, BIT00 with Off invokes the delegate registered for (1, BIT00) with
    ''' the arguments 1, BIT00, Off.
    ''' </summary>
    Private Sub FireInputBitIOChange(ByVal e As InputBitIOChange.Key, ByVal enCurrentValue As OnOffStateEnum)
        Try
            s_connectionEngine.FireEventDelegate(
                LockedDelegate(m_objDictLock, m_dictInputBitIOChange, e), e.AddressIndex, e.Bits, enCurrentValue)
        Catch exKey As KeyNotFoundException
            'Keys can be removed before realizing the event, so we catch that here.
        Catch ex As Exception
            ' Any failure other than a missing key is logged first, then rethrown to whatever
            ' raised the event; the plain Throw keeps the original stack trace.
            logDebug.LogException(ex)
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same steps as the input-bit handler, but it reads the output-bit dictionary. Arguments go
    ''' out as address, bit, state, matching OutputBitIOChangeDelegate.
    ''' </summary>
    Private Sub FireOutputBitIOChange(ByVal e As OutputBitIOChange.Key, ByVal enCurrentValue As OnOffStateEnum)
        Try
            s_connectionEngine.FireEventDelegate(
                LockedDelegate(m_objDictLock, m_dictOutputBitIOChange, e), e.AddressIndex, e.Bits, enCurrentValue)
        Catch exKey As KeyNotFoundException
            'Keys can be removed before realizing the event, so we catch that here.
        Catch ex As Exception
            logDebug.LogException(ex)
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Word handlers pass only the address and the new Int32 value, matching the two-parameter word
    ''' delegates.
    ''' </summary>
    Private Sub FireInputWordIOChange(ByVal e As InputWordIOChange.Key, ByVal intCurrentValue As Int32)
        Try
            s_connectionEngine.FireEventDelegate(
                LockedDelegate(m_objDictLock, m_dictInputWordIOChange, e), e.AddressIndex, intCurrentValue)
        Catch exKey As KeyNotFoundException
            'Keys can be removed before realizing the event, so we catch that here.
        Catch ex As Exception
            logDebug.LogException(ex)
            Throw
        End Try
    End Sub

    Private Sub FireOutputWordIOChange(ByVal e As OutputWordIOChange.Key, ByVal intCurrentValue As Int32)
        Try
            s_connectionEngine.FireEventDelegate(
                LockedDelegate(m_objDictLock, m_dictOutputWordIOChange, e), e.AddressIndex, intCurrentValue)
        Catch exKey As KeyNotFoundException
            'Keys can be removed before realizing the event, so we catch that here.
        Catch ex As Exception
            logDebug.LogException(ex)
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Long-word values also arrive as Int32, the same type the word handlers use.
    ''' </summary>
    Private Sub FireInputLongWordIOChange(ByVal e As InputLongWordIOChange.Key, ByVal intCurrentValue As Int32)
        Try
            s_connectionEngine.FireEventDelegate(
                LockedDelegate(m_objDictLock, m_dictInputLongWordIOChange, e), e.AddressIndex, intCurrentValue)
        Catch exKey As KeyNotFoundException
            'Keys can be removed before realizing the event, so we catch that here.
        Catch ex As Exception
            logDebug.LogException(ex)
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors FireInputLongWordIOChange for the output long-word dictionary.
    ''' </summary>
    Private Sub FireOutputLongWordIOChange(ByVal e As OutputLongWordIOChange.Key, ByVal intCurrentValue As Int32)
        Try
            s_connectionEngine.FireEventDelegate(
                LockedDelegate(m_objDictLock, m_dictOutputLongWordIOChange, e), e.AddressIndex, intCurrentValue)
        Catch exKey As KeyNotFoundException
            'Keys can be removed before realizing the event, so we catch that here.
        Catch ex As Exception
            logDebug.LogException(ex)
            Throw
        End Try
    End Sub

#End Region
    
#End Region

#Region " Constructors "
    ''' <summary>
    ''' A connection reporting itself not connected makes the constructor throw ApplicationException
    ''' before any field is set or any shim is created.
    ''' </summary>
    Public Sub New(ByVal machConn As CMachineConnection)
        If Not machConn.Connected Then
            Throw New ApplicationException("The connection object supplied has not been connected to a valid NC.")
        End If
        s_connectionEngine = machConn.validatedConnectionEngine

        ' Read once here. Every later getter, shim and registration in this instance uses this
        ' reference.
        m_iIO = s_connectionEngine.iIO

        ' Each shim receives the IO interface and this instance's client id. Its handler is
        ' attached straight after, so events the shim raises from then on reach the matching Fire
        ' method.
        m_shimInputBitIOChange = New InputBitIOChange.Shim(m_iIO, m_strClientId)
        AddHandler m_shimInputBitIOChange.RemoteObjectEvent, AddressOf FireInputBitIOChange

        m_shimOutputBitIOChange = New OutputBitIOChange.Shim(m_iIO, m_strClientId)
        AddHandler m_shimOutputBitIOChange.RemoteObjectEvent, AddressOf FireOutputBitIOChange

        m_shimInputWordIOChange = New InputWordIOChange.Shim(m_iIO, m_strClientId)
        AddHandler m_shimInputWordIOChange.RemoteObjectEvent, AddressOf FireInputWordIOChange

        m_shimOutputWordIOChange = New OutputWordIOChange.Shim(m_iIO, m_strClientId)
        AddHandler m_shimOutputWordIOChange.RemoteObjectEvent, AddressOf FireOutputWordIOChange

        m_shimInputLongWordIOChange = New InputLongWordIOChange.Shim(m_iIO, m_strClientId)
        AddHandler m_shimInputLongWordIOChange.RemoteObjectEvent, AddressOf FireInputLongWordIOChange

        m_shimOutputLongWordIOChange = New OutputLongWordIOChange.Shim(m_iIO, m_strClientId)
        ' The six handlers stay attached until Dispose removes them.
        AddHandler m_shimOutputLongWordIOChange.RemoteObjectEvent, AddressOf FireOutputLongWordIOChange

    End Sub
#End Region

#Region " Public Methods "
#Region "Getter Functions"
    ''' <summary>
    ''' <example>Usage: <code>iIO.GetBitIO(Lorvelio.CMEBTAPI.Enumerations.IOTypeEnum.Input, 1, Lorvelio.CMEBTAPI.Enumerations.BitsEnum.BIT00)</code></example>
    ''' </summary>
    ''' <param name="enIO">Input or Output</param>
    ''' <param name="intAddressIndex">Specific to each CNC</param>
    ''' <param name="enBits">A specific bit in the specified Word or LongWord</param>
    ''' <returns>On or Off</returns>
    Public Function GetBitIO(ByVal enIO As IOTypeEnum, ByVal intAddressIndex As Integer, ByVal enBits As BitsEnum) As OnOffStateEnum
        ' Passes the arguments straight through, with no caching or checks. The registration
        ' methods read through m_iIO in the same way before adding a subscription.
        Return m_iIO.GetBitIO(enIO, intAddressIndex, enBits)
    End Function
    ''' <summary>
    ''' <example>Usage: <code>iIO.GetWordIO(Lorvelio.CMEBTAPI.Enumerations.IOTypeEnum.Output, 65000)</code></example>
    ''' </summary>
    ''' <param name="enIO">Input or Output</param>
    ''' <param name="intAddressIndex">Specific to each CNC</param>
    Public Function GetWordIO(ByVal enIO As IOTypeEnum, ByVal intAddressIndex As Int32) As Int32
        ' Word and long-word reads both return Int32, and each takes an IOTypeEnum that chooses
        ' input or output.
        Return m_iIO.GetWordIO(enIO, intAddressIndex)
    End Function
    ''' <summary>
    ''' <example>Usage: <code>iIO.GetLongWordIO(Lorvelio.CMEBTAPI.Enumerations.IOTypeEnum.Input, 1)</code></example>
    ''' </summary>
    ''' <param name="enIO">Input or Output</param>
    ''' <param name="intAddressIndex">Specific to each CNC</param>
    Public Function GetLongWordIO(ByVal enIO As IOTypeEnum, ByVal intAddressIndex As Int32) As Int32
        Return m_iIO.GetLongWordIO(enIO, intAddressIndex)
    End Function
#End Region
#Region " Event Wrappers "
#Region "InputBitIOChange"

    ''' <summary>
    ''' Shape of a caller's input-bit callback. FireInputBitIOChange passes the key's address and
    ''' bit, then the new state, in this order.
    ''' </summary>
    Public Delegate Sub InputBitIOChangeDelegate(ByVal intAddressIndex As Integer,
                                          ByVal enBits As BitsEnum,
                                          ByVal enCurrentValue As OnOffStateEnum)

    ''' <summary>
    ''' One key, built from the address and bit, serves add, remove and removeAll. Only add reads
    ''' the value, calls the shim's RegisterEvent and stores delSub; remove and removeAll only
    ''' change the dictionary and notify the remote side. Any failure reaches the caller as
    ''' CRegistrationException, which keeps the original message and wraps the original exception.
    ''' This covers the read, the duplicate key and the remote call.
    ''' </summary>
    Public Sub InputBitIOChangeRegistration(ByVal delSub As InputBitIOChangeDelegate,
                                            ByVal intAddressIndex As Int32,
                                            ByVal enBits As BitsEnum,
                                            ByVal enEventRegistrationEnum As EventRegistrationEnum)
        Try
            ' The key is built for every mode, removeAll included, so RegisterRemotely always
            ' receives one.
            Dim objEventRegister As New InputBitIOChange.Key(intAddressIndex, enBits)
            ' The key carries the ScanningInterval in effect at this call.
            objEventRegister.ScanningInterval = ScanningInterval
            ' If the read throws, the shim, the dictionary and the remote side are left untouched.
            If enEventRegistrationEnum = EventRegistrationEnum.add Then
                'Make sure value exists.
                m_iIO.GetBitIO(IOTypeEnum.Input, intAddressIndex, enBits)
                ' Called on every add, including an add that then fails at the dictionary.
                m_shimInputBitIOChange.RegisterEvent()
            End If
            ' The local dictionary changes before the remote call, so a change reported at once
            ' finds its key. An add that the remote call refuses is taken back.
            SyncLock m_objDictLock
                Select Case enEventRegistrationEnum
                    Case EventRegistrationEnum.add
                        ' A key equal to one already present makes Dictionary.Add throw. That
                        ' reaches the caller as CRegistrationException, before the remote
                        ' registration is made.
                        m_dictInputBitIOChange.Add(objEventRegister, delSub)
                    ' Removing a key that was never added makes Dictionary.Remove return False
                    ' without throwing; the remote remove call below still runs.
                    Case EventRegistrationEnum.remove
                        m_dictInputBitIOChange.Remove(objEventRegister)
                    ' Clears every input-bit subscription of this instance, whatever address and
                    ' bit this call named.
                    Case EventRegistrationEnum.removeAll
                        m_dictInputBitIOChange.Clear()
                End Select
            End SyncLock
            ' The lambda captures the key and the mode. It sends the same client id the shim was
            ' built with, tying the remote registration to this instance.
            RegisterRemotely(Sub() m_iIO.InputBitIOChangeEventRegistration(objEventRegister, m_strClientId, enEventRegistrationEnum), enEventRegistrationEnum, m_objDictLock, m_dictInputBitIOChange, objEventRegister)
        Catch ex As Exception
            ' Logged before wrapping, so the log shows the original exception while callers
            ' receive CRegistrationException.
            logDebug.LogException(ex)
            Throw New CRegistrationException(ex.Message, ex)
        End Try
    End Sub

#End Region
#Region "OutputBitIOChange"

    ''' <summary>
    ''' Same parameter shape as the input-bit delegate.
    ''' </summary>
    Public Delegate Sub OutputBitIOChangeDelegate(ByVal intAddressIndex As Integer,
                                           ByVal enBits As BitsEnum,
                                           ByVal enCurrentValue As OnOffStateEnum)

    ''' <summary>
    ''' Same order as InputBitIOChangeRegistration: read check, shim, local dictionary, then
    ''' the remote call.
    ''' </summary>
    Public Sub OutputBitIOChangeRegistration(ByVal delSub As OutputBitIOChangeDelegate,
                                             ByVal intAddressIndex As Int32,
                                             ByVal enBits As BitsEnum,
                                             ByVal enEventRegistrationEnum As EventRegistrationEnum)
        Try
            Dim objEventRegister As New OutputBitIOChange.Key(intAddressIndex, enBits)
            objEventRegister.ScanningInterval = ScanningInterval
            If enEventRegistrationEnum = EventRegistrationEnum.add Then
                'Make sure value exists.
                m_iIO.GetBitIO(IOTypeEnum.Output, intAddressIndex, enBits)
                ' Output registrations use the output-bit shim, which is separate from the input
                ' one.
                m_shimOutputBitIOChange.RegisterEvent()
            End If
            SyncLock m_objDictLock
                Select Case enEventRegistrationEnum
                    Case EventRegistrationEnum.add
                        ' An equal key already present makes this Add throw, and the remote call
                        ' is skipped.
                        m_dictOutputBitIOChange.Add(objEventRegister, delSub)
                    Case EventRegistrationEnum.remove
                        m_dictOutputBitIOChange.Remove(objEventRegister)
                    Case EventRegistrationEnum.removeAll
                        m_dictOutputBitIOChange.Clear()
                End Select
            End SyncLock
            RegisterRemotely(Sub() m_iIO.OutputBitIOChangeEventRegistration(objEventRegister, m_strClientId, enEventRegistrationEnum), enEventRegistrationEnum, m_objDictLock, m_dictOutputBitIOChange, objEventRegister)
        Catch ex As Exception
            ' Wrapped exactly as in the input-bit registration.
            logDebug.LogException(ex)
            Throw New CRegistrationException(ex.Message, ex)
        End Try
    End Sub

#End Region
#Region "InputWordIOChange"

    ''' <summary>
    ''' Word callbacks receive the address and the new value, with no bit.
    ''' </summary>
    Public Delegate Sub InputWordIOChangeDelegate(ByVal intAddressIndex As Integer,
                                           ByVal intCurrentValue As Integer)

    ''' <summary>
    ''' Follows the same steps as the bit registrations, but the key has no bit and the check reads
    ''' through GetWordIO. A second add for the same address throws unless that address was removed
    ''' first.
    ''' </summary>
    Public Sub InputWordIOChangeRegistration(ByVal delSub As InputWordIOChangeDelegate,
                                             ByVal intAddressIndex As Int32,
                                             ByVal enEventRegistrationEnum As EventRegistrationEnum)
        Try
            ' With no bit in the key, a remove names a whole word address.
            Dim objEventRegister As New InputWordIOChange.Key(intAddressIndex)
            objEventRegister.ScanningInterval = ScanningInterval
            If enEventRegistrationEnum = EventRegistrationEnum.add Then
                'Make sure value exists.
                m_iIO.GetWordIO(IOTypeEnum.Input, intAddressIndex)
                m_shimInputWordIOChange.RegisterEvent()
            End If
            SyncLock m_objDictLock
                Select Case enEventRegistrationEnum
                    Case EventRegistrationEnum.add
                        m_dictInputWordIOChange.Add(objEventRegister, delSub)
                    Case EventRegistrationEnum.remove
                        m_dictInputWordIOChange.Remove(objEventRegister)
                    Case EventRegistrationEnum.removeAll
                        m_dictInputWordIOChange.Clear()
                End Select
            End SyncLock
            RegisterRemotely(Sub() m_iIO.InputWordIOChangeEventRegistration(objEventRegister, m_strClientId, enEventRegistrationEnum), enEventRegistrationEnum, m_objDictLock, m_dictInputWordIOChange, objEventRegister)
        Catch ex As Exception
            logDebug.LogException(ex)
            Throw New CRegistrationException(ex.Message, ex)
        End Try
    End Sub

#End Region
#Region "OutputWordIOChange"

    Public Delegate Sub OutputWordIOChangeDelegate(ByVal intAddressIndex As Integer,
                                            ByVal intCurrentValue As Integer)

    ''' <summary>
    ''' The output-word version of InputWordIOChangeRegistration, using the output-word shim and
    ''' dictionary.
    ''' </summary>
    Public Sub OutputWordIOChangeRegistration(ByVal delSub As OutputWordIOChangeDelegate,
                                              ByVal intAddressIndex As Int32,
                                              ByVal enEventRegistrationEnum As EventRegistrationEnum)
        Try
            Dim objEventRegister As New OutputWordIOChange.Key(intAddressIndex)
            objEventRegister.ScanningInterval = ScanningInterval
            If enEventRegistrationEnum = EventRegistrationEnum.add Then
                'Make sure value exists.
                m_iIO.GetWordIO(IOTypeEnum.Output, intAddressIndex)
                m_shimOutputWordIOChange.RegisterEvent()
            End If
            SyncLock m_objDictLock
                Select Case enEventRegistrationEnum
                    Case EventRegistrationEnum.add
                        m_dictOutputWordIOChange.Add(objEventRegister, delSub)
                    Case EventRegistrationEnum.remove
                        m_dictOutputWordIOChange.Remove(objEventRegister)
                    Case EventRegistrationEnum.removeAll
                        m_dictOutputWordIOChange.Clear()
                End Select
            End SyncLock
            RegisterRemotely(Sub() m_iIO.OutputWordIOChangeEventRegistration(objEventRegister, m_strClientId, enEventRegistrationEnum), enEventRegistrationEnum, m_objDictLock, m_dictOutputWordIOChange, objEventRegister)
        Catch ex As Exception
            logDebug.LogException(ex)
            Throw New CRegistrationException(ex.Message, ex)
        End Try
    End Sub

#End Region
#Region "InputLongWordIOChange"

    Public Delegate Sub InputLongWordIOChangeDelegate(ByVal intAddressIndex As Integer,
                                               ByVal intCurrentValue As Integer)

    ''' <summary>
    ''' Same as the word registrations, but the value check goes through GetLongWordIO.
    ''' </summary>
    Public Sub InputLongWordIOChangeRegistration(ByVal delSub As InputLongWordIOChangeDelegate,
                                                 ByVal intAddressIndex As Int32,
                                                 ByVal enEventRegistrationEnum As EventRegistrationEnum)
        Try
            Dim objEventRegister As New InputLongWordIOChange.Key(intAddressIndex)
            objEventRegister.ScanningInterval = ScanningInterval
            If enEventRegistrationEnum = EventRegistrationEnum.add Then
                'Make sure value exists.
                m_iIO.GetLongWordIO(IOTypeEnum.Input, intAddressIndex)
                m_shimInputLongWordIOChange.RegisterEvent()
            End If
            SyncLock m_objDictLock
                Select Case enEventRegistrationEnum
                    Case EventRegistrationEnum.add
                        m_dictInputLongWordIOChange.Add(objEventRegister, delSub)
                    Case EventRegistrationEnum.remove
                        m_dictInputLongWordIOChange.Remove(objEventRegister)
                    Case EventRegistrationEnum.removeAll
                        m_dictInputLongWordIOChange.Clear()
                End Select
            End SyncLock
            RegisterRemotely(Sub() m_iIO.InputLongWordIOChangeEventRegistration(objEventRegister, m_strClientId, enEventRegistrationEnum), enEventRegistrationEnum, m_objDictLock, m_dictInputLongWordIOChange, objEventRegister)
        Catch ex As Exception
            logDebug.LogException(ex)
            Throw New CRegistrationException(ex.Message, ex)
        End Try
    End Sub

#End Region
#Region "OutputLongWordIOChange"

    Public Delegate Sub OutputLongWordIOChangeDelegate(ByVal intAddressIndex As Integer,
                                                ByVal intCurrentValue As Integer)

    ''' <summary>
    ''' The output long-word version, using its own shim and dictionary.
    ''' </summary>
    Public Sub OutputLongWordIOChangeRegistration(ByVal delSub As OutputLongWordIOChangeDelegate,
                                                  ByVal intAddressIndex As Int32,
                                                  ByVal enEventRegistrationEnum As EventRegistrationEnum)
        Try
            Dim objEventRegister As New OutputLongWordIOChange.Key(intAddressIndex)
            objEventRegister.ScanningInterval = ScanningInterval
            If enEventRegistrationEnum = EventRegistrationEnum.add Then
                'Make sure value exists.
                m_iIO.GetLongWordIO(IOTypeEnum.Output, intAddressIndex)
                m_shimOutputLongWordIOChange.RegisterEvent()
            End If
            SyncLock m_objDictLock
                Select Case enEventRegistrationEnum
                    Case EventRegistrationEnum.add
                        m_dictOutputLongWordIOChange.Add(objEventRegister, delSub)
                    Case EventRegistrationEnum.remove
                        m_dictOutputLongWordIOChange.Remove(objEventRegister)
                    Case EventRegistrationEnum.removeAll
                        m_dictOutputLongWordIOChange.Clear()
                End Select
            End SyncLock
            ' The remote call runs only after the lock has been released.
            RegisterRemotely(Sub() m_iIO.OutputLongWordIOChangeEventRegistration(objEventRegister, m_strClientId, enEventRegistrationEnum), enEventRegistrationEnum, m_objDictLock, m_dictOutputLongWordIOChange, objEventRegister)
        Catch ex As Exception
            logDebug.LogException(ex)
            Throw New CRegistrationException(ex.Message, ex)
        End Try
    End Sub

#End Region
#End Region

#End Region

#Region " IDisposable Support "

    ''' <summary>
    ''' Runs the release steps, then tells the garbage collector not to run a finalizer for this
    ''' object.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' A call with disposing False runs the release steps but leaves the flag clear, so a later
        ' call runs them again.
        If Not Me.disposed Then
            If disposing Then
                ' The flag is set only when called with disposing True. The release steps
                ' below run only while it is not yet set, so a second Dispose repeats none.
                disposed = True
            End If

            ' For each kind, a remote removeAll goes out with no key and this instance's client
            ' id, and then that kind's handler is detached. A throw at any step ends the sequence.
            ' Example: if the input-word removal throws, the word and long-word registrations and
            ' handlers stay in place.
            Try
                m_iIO.InputBitIOChangeEventRegistration(Nothing, m_strClientId, EventRegistrationEnum.removeAll)
                RemoveHandler m_shimInputBitIOChange.RemoteObjectEvent, AddressOf FireInputBitIOChange
                m_iIO.OutputBitIOChangeEventRegistration(Nothing, m_strClientId, EventRegistrationEnum.removeAll)
                RemoveHandler m_shimOutputBitIOChange.RemoteObjectEvent, AddressOf FireOutputBitIOChange
                m_iIO.InputWordIOChangeEventRegistration(Nothing, m_strClientId, EventRegistrationEnum.removeAll)
                RemoveHandler m_shimInputWordIOChange.RemoteObjectEvent, AddressOf FireInputWordIOChange
                m_iIO.OutputWordIOChangeEventRegistration(Nothing, m_strClientId, EventRegistrationEnum.removeAll)
                RemoveHandler m_shimOutputWordIOChange.RemoteObjectEvent, AddressOf FireOutputWordIOChange
                m_iIO.InputLongWordIOChangeEventRegistration(Nothing, m_strClientId, EventRegistrationEnum.removeAll)
                RemoveHandler m_shimInputLongWordIOChange.RemoteObjectEvent, AddressOf FireInputLongWordIOChange
                m_iIO.OutputLongWordIOChangeEventRegistration(Nothing, m_strClientId, EventRegistrationEnum.removeAll)
                RemoveHandler m_shimOutputLongWordIOChange.RemoteObjectEvent, AddressOf FireOutputLongWordIOChange

            Catch ex As Exception
                ' Logged at Error level and not rethrown, so Dispose returns normally even when a
                ' remote call fails.
                logDebug.LogException(ex, "An exception occurred while disposing a CIO instance.", EventLogEntryType.Error)
            End Try
        End If

    End Sub

#End Region

End Class
