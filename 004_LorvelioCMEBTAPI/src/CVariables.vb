''' <summary>
''' Gives access to NC common variables and lets callers subscribe to changes in individual
''' variables. Reads and writes forward to the IVariables interface. Change notifications arrive
''' from a shim wired up in the constructor and pass through fireCommonVariableChange. It looks up
''' the registered delegate for the key under m_objDictLock and dispatches through the connection
''' engine. CommonVariableChangeRegistration updates the local dictionary and then the remote
''' registration. Dispose asks the remote side to drop every registration for this instance's client
''' id.
''' </summary>
Public Class CVariables
    Inherits CBase
    Implements IDisposable

    Private m_ConnectionEngine As CConnectionEngine
    Private disposed As Boolean = False
    Private m_IVariables As Variables.IVariables
    Private m_strClientId As String = Guid.NewGuid.ToString()
    Private m_CommonVariableChangeShim As Variables.CommonVariable.Shim
    ''' <summary>
    ''' Maps each subscription key to the caller's delegate. removeAll replaces it with a fresh
    ''' dictionary, so code must read the field each time rather than keep an earlier reference.
    ''' </summary>
    Private m_dictCommonVariableChange As New Dictionary(Of Variables.CommonVariable.Key, CommonVariableChangeDelegate)
    ''' <summary>Guards m_dictCommonVariableChange, which change notifications read on another thread.</summary>
    Private ReadOnly m_objDictLock As New Object
    Public Delegate Sub CommonVariableChangeDelegate(ByVal intVariableNumber As Integer, ByVal dblCurrentValue As Double)

    Public Sub New(ByVal machConn As CMachineConnection)
        If (Not machConn.Connected) Then Throw New Exception("The connection object supplied has not been connected to a valid NC.")
        ' If this is called more than once, the last call will determine which connection is being used.
        m_ConnectionEngine = machConn.validatedConnectionEngine
        m_IVariables = m_ConnectionEngine.iVariables
        ' The shim receives this instance's client id. The handler is attached here, before
        ' CommonVariableChangeRegistration can run.
        m_CommonVariableChangeShim = New Variables.CommonVariable.Shim(m_IVariables, m_strClientId)
        AddHandler m_CommonVariableChangeShim.RemoteObjectEvent, AddressOf fireCommonVariableChange
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        System.GC.SuppressFinalize(Me)
    End Sub

    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not disposed Then
            Try
                ' Key(0) with removeAll and this client id drops the remote registrations. The
                ' remote call and the handler removal share one Try, and disposed is set after it
                ' in every case, so a second Dispose skips both.
                m_IVariables.CommonVariableEventRegistration(New Variables.CommonVariable.Key(0), m_strClientId, Enumerations.EventRegistrationEnum.removeAll)
                RemoveHandler m_CommonVariableChangeShim.RemoteObjectEvent, AddressOf fireCommonVariableChange
            Catch ex As Exception

            End Try
        End If
        disposed = True
    End Sub

    Public Sub AddCommonVariableValue(ByVal intIndex As Integer, ByVal dblValue As Double)
        m_IVariables.AddCommonVariableValue(intIndex, dblValue)
    End Sub

    Public Function GetCommonVariableCount() As Integer
        GetCommonVariableCount = m_IVariables.GetCommonVariableCount
    End Function

    Public Function GetCommonVariableValue(ByVal intIndex As Integer) As Double
        GetCommonVariableValue = m_IVariables.GetCommonVariableValue(intIndex)
    End Function

    Public Function GetCommonVariableValues(ByVal intFromIndex As Integer, ByVal intToIndex As Integer) As Double()
        Return m_IVariables.GetCommonVariableValues(intFromIndex, intToIndex)
    End Function

    Public Sub SetCommonVariableValue(ByVal intIndex As Integer, ByVal dblValue As Double)
        m_IVariables.SetCommonVariableValue(intIndex, dblValue)
    End Sub

    Private Sub fireCommonVariableChange(ByVal e As Variables.CommonVariable.Key, ByVal currentValue As Double)
        Try
            ' Exceptions from the lookup or the dispatch are logged and not rethrown, so a failing
            ' subscriber does not propagate back into the shim's event.
            m_ConnectionEngine.FireEventDelegate(LockedDelegate(m_objDictLock, m_dictCommonVariableChange, e), e.variableNumber, currentValue)
        Catch ex As Exception
            logDebug.LogException(ex, Nothing, EventLogEntryType.Error)
        End Try
    End Sub

    Public Sub CommonVariableChangeRegistration(ByVal delFunction As CommonVariableChangeDelegate, ByVal intVariableNumber As Integer, ByVal enEventRegistrationEnum As Enumerations.EventRegistrationEnum)
        Try
            ' The key records the ScanningInterval in effect at the moment of this call.
            Dim key As Variables.CommonVariable.Key = New Variables.CommonVariable.Key(intVariableNumber)
            key.ScanningInterval = ScanningInterval
            If (enEventRegistrationEnum = Enumerations.EventRegistrationEnum.add) Then
                ' For add only, the variable is read once (the result is discarded) and the shim's
                ' RegisterEvent is called. A failure at either step aborts the registration before
                ' the dictionary changes.
                m_IVariables.GetCommonVariableValue(intVariableNumber)
                m_CommonVariableChangeShim.RegisterEvent()
            End If
            ' The dictionary (m_dictCommonVariableChange) is changed before the call to CommonVariableEventRegistration, so a change
            ' notification sent right after the remote registration finds its key in fireCommonVariableChange.
            SyncLock m_objDictLock
                Select Case enEventRegistrationEnum
                    Case Enumerations.EventRegistrationEnum.add
                        ' Dictionary.Add throws ArgumentException for a key already present,
                        ' Remove of a missing key simply returns False, and an unknown enum value
                        ' throws NotSupportedException. Each thrown exception is logged and
                        ' rethrown as CRegistrationException.
                        m_dictCommonVariableChange.Add(key, delFunction)
                    Case Enumerations.EventRegistrationEnum.remove
                        m_dictCommonVariableChange.Remove(key)
                    Case Enumerations.EventRegistrationEnum.removeAll
                        m_dictCommonVariableChange = New Dictionary(Of Variables.CommonVariable.Key, CommonVariableChangeDelegate)
                    Case Else
                        Throw New NotSupportedException("Invalid registration event arguments")
                End Select
            End SyncLock
            ' RegisterRemotely gets the remote call as a lambda, together with the lock, the
            ' dictionary and the key, after the local change has been made.
            RegisterRemotely(Sub() m_IVariables.CommonVariableEventRegistration(key, m_strClientId, enEventRegistrationEnum), enEventRegistrationEnum, m_objDictLock, m_dictCommonVariableChange, key)
        Catch ex As Exception
            logDebug.LogException(ex, Nothing, EventLogEntryType.Error)
            Throw New CRegistrationException(ex.Message, ex)
        End Try
    End Sub

End Class
