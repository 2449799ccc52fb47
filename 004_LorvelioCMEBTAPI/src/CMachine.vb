' Wraps the remote machine interface from a connected CMachineConnection. Reads and writes go
' straight through to it. It also adds change notifications for execution mode, panel mode,
' operation mode and current alarm. For each of those four kinds, a shim built in the constructor
' raises RemoteObjectEvent, and a private fire method looks up the delegate for the reported key
' and hands it to the connection engine. A public registration method fills that kind's dictionary
' under m_objDictLock and forwards the request to the server under this instance's client id, and
' Dispose sends removeAll for each kind and detaches the shim handlers.
Imports Lorvelio.CMEBTAPI.Machine

Public Class CMachine
    Inherits CBase
    Implements IDisposable
    ''' <summary>
    ''' The fire methods deliver callbacks through this engine's FireEventDelegate.
    ''' </summary>
    Private m_ConnectionEngine As CConnectionEngine
    ''' <summary>
    ''' Every call in this class goes through this one reference, including those made by the shims
    ''' and by registration.
    ''' </summary>
    Private m_IMachine As Machine.IMachine

    Private m_CurrentAlarmChangeShim As CurrentAlarm.Shim
    ''' <summary>
    ''' Holds at most one delegate per key. removeAll swaps in a new empty instance instead of
    ''' clearing this one.
    ''' </summary>
    Private m_dictCurrentAlarmChange As New Dictionary(Of CurrentAlarm.Key, CurrentAlarmChangeDelegate)
    Public Delegate Sub CurrentAlarmChangeDelegate(currentValue As CCurrentAlarm)

    Private m_ExecutionModeChangeShim As ExecutionMode.Shim
    Private m_dictExecutionModeChange As New Dictionary(Of ExecutionMode.Key, ExecutionModeChangeDelegate)
    Public Delegate Sub ExecutionModeChangeDelegate(currentValue As Enumerations.ExecutionModeEnum)

    Private m_PanelModeChangeShim As PanelMode.Shim
    Private m_dictPanelModeChange As New Dictionary(Of PanelMode.Key, PanelModeChangeDelegate)
    Public Delegate Sub PanelModeChangeDelegate(currentValue As Enumerations.PanelModeEnum)

    Private m_OperationModeChangeShim As OperationMode.Shim
    Private m_dictOperationModeChange As New Dictionary(Of OperationMode.Key, OperationModeChangeDelegate)
    Public Delegate Sub OperationModeChangeDelegate(currentValue As Enumerations.OperationModeEnum)
    ''' <summary>
    ''' A new GUID for each instance. It is set by a field initializer before the constructor body
    ''' runs, so the shims, every registration call and Dispose all name this instance to the server
    ''' with the same id.
    ''' </summary>
    Private m_strClientId As String = Guid.NewGuid.ToString
    ''' <summary>
    ''' Refuses a connection whose Connected flag is False, which stays so until Connect has passed
    ''' its API validation.
    ''' </summary>
    Public Sub New(machConn As CMachineConnection)

        If Not machConn.Connected Then
            Throw New ApplicationException("The connection object supplied has not been connected to a valid NC.")
        End If

        m_ConnectionEngine = machConn.validatedConnectionEngine
        m_IMachine = m_ConnectionEngine.iMachine

        ' Each shim gets the same machine and client id and is wired to its fire method here.
        ' RegisterEvent is called on it by each add registration, not here.
        m_ExecutionModeChangeShim = New ExecutionMode.Shim(m_IMachine, m_strClientId)
        AddHandler m_ExecutionModeChangeShim.RemoteObjectEvent, AddressOf Me.fireExecutionModeChange

        m_PanelModeChangeShim = New PanelMode.Shim(m_IMachine, m_strClientId)
        AddHandler m_PanelModeChangeShim.RemoteObjectEvent, AddressOf Me.firePanelModeChange

        m_OperationModeChangeShim = New OperationMode.Shim(m_IMachine, m_strClientId)
        AddHandler m_OperationModeChangeShim.RemoteObjectEvent, AddressOf Me.fireOperationModeChange

        m_CurrentAlarmChangeShim = New CurrentAlarm.Shim(m_IMachine, m_strClientId)
        AddHandler m_CurrentAlarmChangeShim.RemoteObjectEvent, AddressOf Me.fireCurrentAlarmChange

    End Sub

    ''' <summary>
    ''' Set at the end of Dispose(Boolean), so a second Dispose skips the cleanup block.
    ''' </summary>
    Private m_disposed As Boolean = False
    ''' <summary>Guards the m_dict dictionaries, which change notifications read on another thread.</summary>
    Private ReadOnly m_objDictLock As New Object

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)

        GC.SuppressFinalize(Me)
    End Sub

    ''' <summary>
    ''' The disposing flag is not consulted, so both paths run the same cleanup. The removeAll keys
    ''' are built with Unit_mm whatever DataUnit holds. One Try covers all eight steps, so an
    ''' exception skips the remaining ones and is discarded, and m_disposed is set either way.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not m_disposed Then
            Try


                'ExecutionModeChange
                m_IMachine.ExecutionModeChangeRegistration(New ExecutionMode.Key(Enumerations.DataUnitEnum.Unit_mm), m_strClientId, Enumerations.EventRegistrationEnum.removeAll)
                RemoveHandler m_ExecutionModeChangeShim.RemoteObjectEvent, AddressOf Me.fireExecutionModeChange

                'PanelModeChange
                m_IMachine.PanelModeChangeRegistration(New PanelMode.Key(Enumerations.DataUnitEnum.Unit_mm), m_strClientId, Enumerations.EventRegistrationEnum.removeAll)
                RemoveHandler m_PanelModeChangeShim.RemoteObjectEvent, AddressOf Me.firePanelModeChange

                'OperationModeChange
                m_IMachine.OperationModeChangeRegistration(New OperationMode.Key(Enumerations.DataUnitEnum.Unit_mm), m_strClientId, Enumerations.EventRegistrationEnum.removeAll)
                RemoveHandler m_OperationModeChangeShim.RemoteObjectEvent, AddressOf Me.fireOperationModeChange

                'CurrentAlarmChange
                m_IMachine.CurrentAlarmChangeRegistration(New CurrentAlarm.Key(Enumerations.DataUnitEnum.Unit_mm), m_strClientId, Enumerations.EventRegistrationEnum.removeAll)
                RemoveHandler m_CurrentAlarmChangeShim.RemoteObjectEvent, AddressOf Me.fireCurrentAlarmChange

            Catch ex As Exception
            End Try
        End If

        m_disposed = True
    End Sub


    Public Function GetOperationUnitSystemDisplay() As Integer
        Return m_IMachine.GetOperationUnitSystemDisplay
    End Function

    ''' <summary>
    ''' The mode getters take no unit, unlike the zero-offset methods below.
    ''' </summary>
    Public Function GetExecutionMode() As Enumerations.ExecutionModeEnum
        Return m_IMachine.GetExecutionMode
    End Function

    Public Function GetOperationMode() As Enumerations.OperationModeEnum
        Return m_IMachine.GetOperationMode
    End Function

    Public Function GetPanelMode() As Enumerations.PanelModeEnum
        Return m_IMachine.GetPanelMode
    End Function


    Private m_enDataUnit As Enumerations.DataUnitEnum = Enumerations.DataUnitEnum.Unit_mm
    ''' <summary>
    ''' Applies to every zero-offset call and to the key of each later registration. Changing it
    ''' leaves existing registrations alone, but a later remove builds its key with the new unit.
    ''' </summary>
    Public Property DataUnit() As Enumerations.DataUnitEnum
        Get
            Return m_enDataUnit
        End Get
        Set(ByVal newVal As Enumerations.DataUnitEnum)
            m_enDataUnit = newVal
        End Set
    End Property


    Public Function GetCurrentAlarm() As CCurrentAlarm
        Return m_IMachine.GetCurrentAlarm
    End Function

    Public Function GetPowerOnTime() As Integer
        Return m_IMachine.GetPowerOnTime
    End Function
    Public Sub SetPowerOnTime(ByVal intValue As Integer)
        m_IMachine.SetPowerOnTime(intValue)
    End Sub
    Public Sub AddPowerOnTime(ByVal intValue As Integer)
        m_IMachine.AddPowerOnTime(intValue)
    End Sub

    ''' <summary>
    ''' The offset is read and written in the unit DataUnit holds at the moment of the call. With
    ''' the default Unit_mm, values go and come back in that unit.
    ''' </summary>
    Public Function GetZeroOffset(ByVal enAxisIndex As Enumerations.AxisIndexEnum) As Double
        Return m_IMachine.GetZeroOffset(enAxisIndex, m_enDataUnit)
    End Function
    Public Sub SetZeroOffset(ByVal enAxisIndex As Enumerations.AxisIndexEnum, ByVal dblValue As Double)
        m_IMachine.SetZeroOffset(enAxisIndex, dblValue, m_enDataUnit)
    End Sub
    Public Sub AddZeroOffset(ByVal enAxisIndex As Enumerations.AxisIndexEnum, ByVal dblValue As Double)
        m_IMachine.AddZeroOffset(enAxisIndex, dblValue, m_enDataUnit)
    End Sub
    Public Sub CalZeroOffset(ByVal enAxisIndex As Enumerations.AxisIndexEnum, ByVal dblValue As Double)
        m_IMachine.CalZeroOffset(enAxisIndex, dblValue, m_enDataUnit)
    End Sub
    ''' <summary>
    ''' The command string is forwarded unchanged; nothing here checks it.
    ''' </summary>
    Public Sub InputMDI(ByVal strMDICommand As String)
        m_IMachine.InputMDI(strMDICommand)
    End Sub


    ''' <summary>
    ''' Runs on whatever thread the shim raises RemoteObjectEvent on. LockedDelegate gets the lock,
    ''' the dictionary and the reported key, and its result goes with the new value to
    ''' FireEventDelegate. Any exception is logged and swallowed so it never reaches the shim's
    ''' event raise.
    ''' </summary>
    Private Sub fireCurrentAlarmChange(ByVal e As Machine.CurrentAlarm.Key, currentValue As CCurrentAlarm)
        Try
            m_ConnectionEngine.FireEventDelegate(LockedDelegate(m_objDictLock, m_dictCurrentAlarmChange, e), currentValue)
        Catch ex As Exception
            logDebug.LogException(ex, Nothing, EventLogEntryType.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The key combines the current DataUnit and ScanningInterval, so a remove finds the earlier
    ''' entry only when both match and the keys compare equal. On add, the alarm read and
    ''' RegisterEvent come first; if either throws, nothing is stored. The dictionary then changes
    ''' under the lock, and RegisterRemotely receives the server call, the registration kind, the
    ''' lock, the dictionary and the key.
    ''' </summary>
    Public Sub CurrentAlarmChangeRegistration(delFunction As CurrentAlarmChangeDelegate, enEventRegistrationEnum As Enumerations.EventRegistrationEnum)
        Try
            Dim key As New CurrentAlarm.Key(m_enDataUnit)
            key.ScanningInterval = ScanningInterval
            If (enEventRegistrationEnum = Enumerations.EventRegistrationEnum.add) Then
                ' The result is discarded; a failure here stops the add before anything is
                ' registered.
                m_IMachine.GetCurrentAlarm()
                m_CurrentAlarmChangeShim.RegisterEvent()
            End If
            'We need to add a reference to the delegate
            SyncLock m_objDictLock
                Select Case enEventRegistrationEnum
                    Case Enumerations.EventRegistrationEnum.add
                        ' Adding the same key twice throws here, before the server call is made.
                        ' Like every failure in this method, it reaches the caller as
                        ' CRegistrationException.
                        m_dictCurrentAlarmChange.Add(key, delFunction)
                    Case Enumerations.EventRegistrationEnum.remove
                        ' Dictionary.Remove returns False for an absent key instead of throwing,
                        ' so removing an unregistered entry still reaches the server call. Only
                        ' the key is matched; delFunction is not compared.
                        m_dictCurrentAlarmChange.Remove(key)
                    Case Enumerations.EventRegistrationEnum.removeAll
                        ' RegisterRemotely receives this new empty instance, because the field is
                        ' read after the lock is released.
                        m_dictCurrentAlarmChange = New Dictionary(Of CurrentAlarm.Key, CurrentAlarmChangeDelegate)
                    Case Else
                        ' Reached before the server call, so the unsupported value is never sent.
                        Throw New NotSupportedException("Invalid registration event arguments")
                End Select
            End SyncLock
            ' The lambda captures key and the registration kind, so the deferred server call uses
            ' the same values the local dictionary was changed with.
            RegisterRemotely(Sub() m_IMachine.CurrentAlarmChangeRegistration(key, m_strClientId, enEventRegistrationEnum), enEventRegistrationEnum, m_objDictLock, m_dictCurrentAlarmChange, key)
        Catch ex As Exception
            logDebug.LogException(ex, Nothing, EventLogEntryType.Error)
            Throw New CRegistrationException(ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Same path as fireCurrentAlarmChange, using the execution-mode dictionary.
    ''' </summary>
    Private Sub fireExecutionModeChange(ByVal e As Machine.ExecutionMode.Key, currentValue As Enumerations.ExecutionModeEnum)
        Try
            m_ConnectionEngine.FireEventDelegate(LockedDelegate(m_objDictLock, m_dictExecutionModeChange, e), currentValue)
        Catch ex As Exception
            logDebug.LogException(ex, Nothing, EventLogEntryType.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same steps and failure handling as CurrentAlarmChangeRegistration. On add, the current
    ''' execution mode is read and the shim registered, then the dictionary changes under the lock
    ''' and the server call goes through RegisterRemotely.
    ''' </summary>
    Public Sub ExecutionModeChangeRegistration(delFunction As ExecutionModeChangeDelegate, enEventRegistrationEnum As Enumerations.EventRegistrationEnum)
        Try
            Dim key As New ExecutionMode.Key(m_enDataUnit)
            key.ScanningInterval = ScanningInterval
            If (enEventRegistrationEnum = Enumerations.EventRegistrationEnum.add) Then
                m_IMachine.GetExecutionMode()
                m_ExecutionModeChangeShim.RegisterEvent()
            End If
            'We need to add a reference to the delegate
            SyncLock m_objDictLock
                Select Case enEventRegistrationEnum
                    Case Enumerations.EventRegistrationEnum.add
                        m_dictExecutionModeChange.Add(key, delFunction)
                    Case Enumerations.EventRegistrationEnum.remove
                        m_dictExecutionModeChange.Remove(key)
                    Case Enumerations.EventRegistrationEnum.removeAll
                        m_dictExecutionModeChange = New Dictionary(Of ExecutionMode.Key, ExecutionModeChangeDelegate)
                    Case Else
                        Throw New NotSupportedException("Invalid registration event arguments")
                End Select
            End SyncLock
            RegisterRemotely(Sub() m_IMachine.ExecutionModeChangeRegistration(key, m_strClientId, enEventRegistrationEnum), enEventRegistrationEnum, m_objDictLock, m_dictExecutionModeChange, key)
        Catch ex As Exception
            logDebug.LogException(ex, Nothing, EventLogEntryType.Error)
            Throw New CRegistrationException(ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Same path as fireCurrentAlarmChange, using the panel-mode dictionary.
    ''' </summary>
    Private Sub firePanelModeChange(ByVal e As Machine.PanelMode.Key, currentValue As Enumerations.PanelModeEnum)
        Try
            m_ConnectionEngine.FireEventDelegate(LockedDelegate(m_objDictLock, m_dictPanelModeChange, e), currentValue)
        Catch ex As Exception
            logDebug.LogException(ex, Nothing, EventLogEntryType.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Follows the sequence of CurrentAlarmChangeRegistration, reading the panel mode on add.
    ''' </summary>
    Public Sub PanelModeChangeRegistration(delFunction As PanelModeChangeDelegate, enEventRegistrationEnum As Enumerations.EventRegistrationEnum)
        Try
            Dim key As New PanelMode.Key(m_enDataUnit)
            key.ScanningInterval = ScanningInterval
            If (enEventRegistrationEnum = Enumerations.EventRegistrationEnum.add) Then
                m_IMachine.GetPanelMode()
                m_PanelModeChangeShim.RegisterEvent()
            End If
            'We need to add a reference to the delegate
            SyncLock m_objDictLock
                Select Case enEventRegistrationEnum
                    Case Enumerations.EventRegistrationEnum.add
                        m_dictPanelModeChange.Add(key, delFunction)
                    Case Enumerations.EventRegistrationEnum.remove
                        m_dictPanelModeChange.Remove(key)
                    Case Enumerations.EventRegistrationEnum.removeAll
                        m_dictPanelModeChange = New Dictionary(Of PanelMode.Key, PanelModeChangeDelegate)
                    Case Else
                        Throw New NotSupportedException("Invalid registration event arguments")
                End Select
            End SyncLock
            RegisterRemotely(Sub() m_IMachine.PanelModeChangeRegistration(key, m_strClientId, enEventRegistrationEnum), enEventRegistrationEnum, m_objDictLock, m_dictPanelModeChange, key)
        Catch ex As Exception
            logDebug.LogException(ex, Nothing, EventLogEntryType.Error)
            Throw New CRegistrationException(ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Same path as fireCurrentAlarmChange, using the operation-mode dictionary.
    ''' </summary>
    Private Sub fireOperationModeChange(ByVal e As Machine.OperationMode.Key, currentValue As Enumerations.OperationModeEnum)
        Try
            m_ConnectionEngine.FireEventDelegate(LockedDelegate(m_objDictLock, m_dictOperationModeChange, e), currentValue)
        Catch ex As Exception
            logDebug.LogException(ex, Nothing, EventLogEntryType.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Follows the sequence of CurrentAlarmChangeRegistration, reading the operation mode on add.
    ''' </summary>
    Public Sub OperationModeChangeRegistration(delFunction As OperationModeChangeDelegate, enEventRegistrationEnum As Enumerations.EventRegistrationEnum)
        Try
            Dim key As New OperationMode.Key(m_enDataUnit)
            key.ScanningInterval = ScanningInterval
            If (enEventRegistrationEnum = Enumerations.EventRegistrationEnum.add) Then
                m_IMachine.GetOperationMode()
                m_OperationModeChangeShim.RegisterEvent()
            End If
            'We need to add a reference to the delegate
            SyncLock m_objDictLock
                Select Case enEventRegistrationEnum
                    Case Enumerations.EventRegistrationEnum.add
                        m_dictOperationModeChange.Add(key, delFunction)
                    Case Enumerations.EventRegistrationEnum.remove
                        m_dictOperationModeChange.Remove(key)
                    Case Enumerations.EventRegistrationEnum.removeAll
                        m_dictOperationModeChange = New Dictionary(Of OperationMode.Key, OperationModeChangeDelegate)
                    Case Else
                        Throw New NotSupportedException("Invalid registration event arguments")
                End Select
            End SyncLock
            RegisterRemotely(Sub() m_IMachine.OperationModeChangeRegistration(key, m_strClientId, enEventRegistrationEnum), enEventRegistrationEnum, m_objDictLock, m_dictOperationModeChange, key)
        Catch ex As Exception
            logDebug.LogException(ex, Nothing, EventLogEntryType.Error)
            Throw New CRegistrationException(ex.Message, ex)
        End Try
    End Sub
  
End Class
