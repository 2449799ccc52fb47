' Wraps the tool interface of a connected NC controller. Each public read or write goes straight
' to m_ITools, and length and radius offset calls also pass the unit held in DataUnit. The rest of
' the class handles change notifications for eight quantities. For each one, a shim built in the
' constructor raises RemoteObjectEvent. A private fire method then looks up the caller's delegate
' in a per-event dictionary under m_objDictLock and hands it on for invocation. A public
' Registration method fills that dictionary and forwards the request to the controller with this
' instance's client id. On its first call, Dispose sends removeAll for each event and detaches the
' shim handlers.
Imports System.EventArgs
Imports System.GC
Imports System.Runtime.Remoting
Imports System.String
Imports System.Threading
Imports System.Threading.Thread

Imports Lorvelio.CMEBTAPI.Base
Imports Lorvelio.CMEBTAPI.Enumerations
Imports Lorvelio.CMEBTAPI.Tools

Public Class CTools
   Inherits CBase
   Implements IDisposable

   ''' <summary>
   ''' Engine taken from the machine connection in the constructor. The fire methods use it to
   ''' invoke delegates, and one of them reads its SyncInvokeObject.
   ''' </summary>
   Private m_ConnectionEngine As CConnectionEngine
   ''' <summary>
   ''' Set at the end of Dispose(Boolean), so a second Dispose skips the removal calls.
   ''' </summary>
   Private disposed As Boolean = False
   ''' <summary>Guards the m_dict dictionaries, which change notifications read on another thread.</summary>
   Private ReadOnly m_objDictLock As New Object


   ''' <summary>
   ''' Remote tool interface taken from the connection engine. Every getter, setter and registration
   ''' in the class goes through it, and each shim is built over it.
   ''' </summary>
   Private m_ITools As ITools
   ''' <summary>
   ''' Unit passed with every offset read, write and offset-event key. It defaults to millimetres
   ''' and can be changed at any time through DataUnit.
   ''' </summary>
   Private m_enDataUnit As DataUnitEnum = DataUnitEnum.Unit_mm


   ''' <summary>
   ''' A fresh GUID per instance. Two CTools objects on the same connection therefore register under
   ''' different client ids, and Dispose's removeAll calls name only this instance's id.
   ''' </summary>
   Private m_strClientId As String = Guid.NewGuid().ToString()

   ''' <summary>
   ''' Needs a connected CMachineConnection. The check reads machConn.Connected directly, so a
   ''' Nothing argument fails with NullReferenceException rather than the message below.
   ''' </summary>
   Public Sub New(ByVal machConn As CMachineConnection)
     If Not machConn.Connected Then
       Throw New Exception("The connection object supplied has not been connected to a valid NC.")
     End If
     ' The engine is fetched once here, and m_ITools and every shim below are bound to it for the
     ' lifetime of this object.
     m_ConnectionEngine = machConn.validatedConnectionEngine()

     ' Each shim that follows is given the same interface and client id. Its RemoteObjectEvent is
     ' wired to the matching private fire method, which is the only path by which notifications
     ' reach user delegates.
     m_ITools = m_ConnectionEngine.iTools

     'Set up shims only for realvalue events or events that don't use the standard callbacks
     m_ToolLifeChangeShim = New ToolLifeChange.Shim(m_ITools, m_strClientId)
     AddHandler m_ToolLifeChangeShim.RemoteObjectEvent, AddressOf fireToolLifeChange
     m_ToolLifeRemainingChangeShim = New ToolLifeRemainingChange.Shim(m_ITools, m_strClientId)
     AddHandler m_ToolLifeRemainingChangeShim.RemoteObjectEvent, AddressOf fireToolLifeRemainingChange
     m_ToolLifeStatusChangeShim = New ToolLifeStatusChange.Shim(m_ITools, m_strClientId)
     AddHandler m_ToolLifeStatusChangeShim.RemoteObjectEvent, AddressOf fireToolLifeStatusChange

     m_ToolLengthOffsetChangeShim = New ToolLengthOffsetChange.Shim(m_ITools, m_strClientId)
     AddHandler m_ToolLengthOffsetChangeShim.RemoteObjectEvent, AddressOf fireToolLengthOffsetChange
     m_CutterRadiusCompensationOffsetChangeShim = New CutterRadiusCompensationOffsetChange.Shim(m_ITools, m_strClientId)
     AddHandler m_CutterRadiusCompensationOffsetChangeShim.RemoteObjectEvent, AddressOf fireCutterRadiusCompensationOffsetChange
     m_CurrentCutterRadiusCompensationOffsetNumberChangeShim = New CurrentCutterRadiusCompensationOffsetNumberChange.Shim(m_ITools, m_strClientId)
     AddHandler m_CurrentCutterRadiusCompensationOffsetNumberChangeShim.RemoteObjectEvent, AddressOf fireCurrentCutterRadiusCompensationOffsetNumberChange
     m_CurrentToolLengthOffsetNumberChangeShim = New CurrentToolLengthOffsetNumberChange.Shim(m_ITools, m_strClientId)
     AddHandler m_CurrentToolLengthOffsetNumberChangeShim.RemoteObjectEvent, AddressOf fireCurrentToolLengthOffsetNumberChange
     m_CurrentToolNumberChangeShim = New CurrentToolNumberChange.Shim(m_ITools, m_strClientId)
     AddHandler m_CurrentToolNumberChangeShim.RemoteObjectEvent, AddressOf fireCurrentToolNumberChange
   End Sub


   ''' <summary>
   ''' Standard dispose entry point. It runs the removal logic and then tells the runtime not to
   ''' call a finalizer for this object.
   ''' </summary>
   Public Overloads Sub Dispose() Implements IDisposable.Dispose
     Dispose(True)
     SuppressFinalize(Me)
   End Sub

   ''' <summary>
   ''' The removal calls run in reverse order of shim creation. Each one sends removeAll to the
   ''' controller for this client, then detaches the local handler. If any remote call throws, the
   ''' remaining calls and detachments in the Try are skipped and the exception is swallowed, but
   ''' the object is still marked disposed.
   ''' </summary>
   Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
     If Not (disposed) Then
       Try
         ' Remove all registrations for this client
         ' Dispose of Shims
         m_ITools.CurrentToolNumberChangeEventRegistration(New CurrentToolNumberChange.Key(DataUnitEnum.Unit_mm), m_strClientId, EventRegistrationEnum.removeAll)
         RemoveHandler m_CurrentToolNumberChangeShim.RemoteObjectEvent, AddressOf fireCurrentToolNumberChange
         m_ITools.CurrentToolLengthOffsetNumberChangeEventRegistration(New CurrentToolLengthOffsetNumberChange.Key(DataUnitEnum.Unit_mm), m_strClientId, EventRegistrationEnum.removeAll)
         RemoveHandler m_CurrentToolLengthOffsetNumberChangeShim.RemoteObjectEvent, AddressOf fireCurrentToolLengthOffsetNumberChange
         m_ITools.CurrentCutterRadiusCompensationOffsetNumberChangeEventRegistration(New CurrentCutterRadiusCompensationOffsetNumberChange.Key(DataUnitEnum.Unit_mm), m_strClientId, EventRegistrationEnum.removeAll)
         RemoveHandler m_CurrentCutterRadiusCompensationOffsetNumberChangeShim.RemoteObjectEvent, AddressOf fireCurrentCutterRadiusCompensationOffsetNumberChange

         m_ITools.CutterRadiusCompensationOffsetChangeEventRegistration(New CutterRadiusCompensationOffsetChange.Key(0, DataUnitEnum.Unit_mm), m_strClientId, EventRegistrationEnum.removeAll)
         RemoveHandler m_CutterRadiusCompensationOffsetChangeShim.RemoteObjectEvent, AddressOf fireCutterRadiusCompensationOffsetChange
         m_ITools.ToolLengthOffsetChangeEventRegistration(New ToolLengthOffsetChange.Key(0, DataUnitEnum.Unit_mm), m_strClientId, EventRegistrationEnum.removeAll)
         RemoveHandler m_ToolLengthOffsetChangeShim.RemoteObjectEvent, AddressOf fireToolLengthOffsetChange

         m_ITools.ToolLifeStatusChangeEventRegistration(New ToolLifeStatusChange.Key(0), m_strClientId, EventRegistrationEnum.removeAll)
         RemoveHandler m_ToolLifeStatusChangeShim.RemoteObjectEvent, AddressOf fireToolLifeStatusChange
         m_ITools.ToolLifeRemainingChangeEventRegistration(New ToolLifeRemainingChange.Key(0), m_strClientId, EventRegistrationEnum.removeAll)
         RemoveHandler m_ToolLifeRemainingChangeShim.RemoteObjectEvent, AddressOf fireToolLifeRemainingChange
         m_ITools.ToolLifeChangeEventRegistration(New ToolLifeChange.Key(0), m_strClientId, EventRegistrationEnum.removeAll)
         RemoveHandler m_ToolLifeChangeShim.RemoteObjectEvent, AddressOf fireToolLifeChange
       Catch ex As Exception
         ' Unable to unregister, NC probably lost connection
       End Try
     End If
     ' Set outside the If and outside the Try, so the object counts as disposed even when the
     ' controller could not be reached.
     disposed = True
   End Sub


   ''' <summary>
   ''' The value is interpreted in the current DataUnit. For example, with DataUnit set to a unit
   ''' other than mm, the same dblValue goes through tagged with that unit.
   ''' </summary>
   Public Sub AddCutterRCompOffset(ByVal intToolOffsetNo As Integer, ByVal dblValue As Double)
     m_ITools.AddCutterRCompOffset(intToolOffsetNo, dblValue, m_enDataUnit)
   End Sub

   Public Sub AddCutterRCompWearOffset(ByVal intToolOffsetNo As Integer, ByVal dblValue As Double)
     m_ITools.AddCutterRCompWearOffset(intToolOffsetNo, dblValue, m_enDataUnit)
   End Sub

   Public Sub AddToolLengthOffset(ByVal intToolOffsetNo As Integer, ByVal dblValue As Double)
     m_ITools.AddToolLengthOffset(intToolOffsetNo, dblValue, m_enDataUnit)
   End Sub

   Public Sub AddToolLengthWearOffset(ByVal intToolOffsetNo As Integer, ByVal dblValue As Double)
     m_ITools.AddToolLengthWearOffset(intToolOffsetNo, dblValue, m_enDataUnit)
   End Sub

   ''' <summary>
   ''' As with the Add and Set variants, the offset number and value go through unchanged, with only
   ''' m_enDataUnit added.
   ''' </summary>
   Public Sub CalToolLengthOffset(ByVal intToolOffsetNo As Integer, ByVal dblValue As Double)
     m_ITools.CalToolLengthOffset(intToolOffsetNo, dblValue, m_enDataUnit)
   End Sub

   Public Sub CalToolLengthWearOffset(ByVal intToolOffsetNo As Integer, ByVal dblValue As Double)
     m_ITools.CalToolLengthWearOffset(intToolOffsetNo, dblValue, m_enDataUnit)
   End Sub

   ''' <summary>
   ''' These number getters take no unit, so changing DataUnit has no effect on them.
   ''' </summary>
   Public Function GetCurrentCutterRCompOffsetNumber() As Integer
     Return (m_ITools.GetCurrentCutterRCompOffsetNumber)
   End Function

   Public Function GetCurrentToolLengthOffsetNumber() As Integer
     Return (m_ITools.GetCurrentToolLengthOffsetNumber)
   End Function

   Public Function GetCurrentToolNumber() As Integer
     Return (m_ITools.GetCurrentToolNumber)
   End Function

   ''' <summary>
   ''' Single-offset read, returned in the current DataUnit.
   ''' </summary>
   Public Function GetCutterRCompOffset(ByVal intToolOffsetNo As Integer) As Double
     Return (m_ITools.GetCutterRCompOffset(intToolOffsetNo, m_enDataUnit))
   End Function

   ''' <summary>
   ''' Range overload: the controller returns one value per offset between the two indices, in the
   ''' current DataUnit. Any index validation or ordering rule is left to the remote side.
   ''' </summary>
   Public Function GetCutterRCompOffset(ByVal intFromOffsetIndex As Integer, ByVal intToOffsetIndex As Integer) As Double()
     Return (m_ITools.GetCutterRCompOffset(intFromOffsetIndex, intToOffsetIndex, m_enDataUnit))
   End Function

   Public Function GetCutterRCompWearOffset(ByVal intToolOffsetNo As Integer) As Double
     Return (m_ITools.GetCutterRCompWearOffset(intToolOffsetNo, m_enDataUnit))
   End Function

   Public Function GetCutterRCompWearOffset(ByVal intFromOffsetIndex As Integer, ByVal intToOffsetIndex As Integer) As Double()
     Return (m_ITools.GetCutterRCompWearOffset(intFromOffsetIndex, intToOffsetIndex, m_enDataUnit))
   End Function

   ''' <summary>
   ''' Tool-life and tool-management calls from here on pass only the tool number, never
   ''' m_enDataUnit.
   ''' </summary>
   Public Function GetGroupNo(ByVal intToolNo As Integer) As Integer
     Return (m_ITools.GetGroupNo(intToolNo))
   End Function

   Public Function GetMaxTools() As Integer
     Return (m_ITools.GetMaxTools)
   End Function

   ''' <summary>
   ''' Returns the tool-life mode enum straight from the controller. The matching setter is SetMode.
   ''' </summary>
   Public Function GetMode(ByVal intToolNo As Integer) As ToolLifeModeEnum
     Return (m_ITools.GetMode(intToolNo))
   End Function

   Public Function GetPotNo(ByVal intToolNo As Integer) As Integer
     Return (m_ITools.GetPotNo(intToolNo))
   End Function

   Public Function GetReferenceToolOffset2(ByVal intToolNo As Integer) As Integer
     Return (m_ITools.GetReferenceToolOffset2(intToolNo))
   End Function

   Public Function GetReferenceToolOffset3(ByVal intToolNo As Integer) As Integer
     Return (m_ITools.GetReferenceToolOffset3(intToolNo))
   End Function

   ''' <summary>
   ''' Returns a ToolLifeStatusEnum, whereas SetStatus takes a Boolean OK flag.
   ''' </summary>
   Public Function GetStatus(ByVal intToolNo As Integer) As ToolLifeStatusEnum
     Return (m_ITools.GetStatus(intToolNo))
   End Function

   Public Function GetToolGroupOrder(ByVal intToolNo As Integer) As ToolGroupOrderEnum
     Return (m_ITools.GetToolGroupOrder(intToolNo))
   End Function

   ''' <summary>
   ''' Tool kind comes back as a string from the controller, with no unit involved.
   ''' </summary>
   Public Function GetToolKind(ByVal intToolNo As Integer) As String
     Return (m_ITools.GetToolKind(intToolNo))
   End Function

   Public Function GetToolLengthOffset(ByVal intToolOffsetNo As Integer) As Double
     Return (m_ITools.GetToolLengthOffset(intToolOffsetNo, m_enDataUnit))
   End Function

   Public Function GetToolLengthOffset(ByVal intFromOffsetIndex As Integer, ByVal intToOffsetIndex As Integer) As Double()
     Return (m_ITools.GetToolLengthOffset(intFromOffsetIndex, intToOffsetIndex, m_enDataUnit))
   End Function

   Public Function GetToolLengthWearOffset(ByVal intToolOffsetNo As Integer) As Double
     Return (m_ITools.GetToolLengthWearOffset(intToolOffsetNo, m_enDataUnit))
   End Function

   Public Function GetToolLengthWearOffset(ByVal intFromOffsetIndex As Integer, ByVal intToOffsetIndex As Integer) As Double()
     Return (m_ITools.GetToolLengthWearOffset(intFromOffsetIndex, intToOffsetIndex, m_enDataUnit))
   End Function

   ''' <summary>
   ''' Tool life and remaining life are integers with no unit argument. Their notification events
   ''' below are keyed by tool number only.
   ''' </summary>
   Public Function GetToolLife(ByVal intToolNo As Integer) As Integer
     Return (m_ITools.GetToolLife(intToolNo))
   End Function

   Public Function GetToolLifeRemaining(ByVal intToolNo As Integer) As Integer
     Return (m_ITools.GetToolLifeRemaining(intToolNo))
   End Function

   ''' <summary>
   ''' The only getter here whose name states a time unit of seconds. The value is returned
   ''' unchanged.
   ''' </summary>
   Public Function GetToolLifeRemainingTimeSecond(ByVal intToolNo As Integer) As Integer
     Return m_ITools.GetToolLifeRemainingTimeSecond(intToolNo)
   End Function

   ''' <summary>
   ''' Writes replace the stored offset, unlike the Add variants above. The value is in the current
   ''' DataUnit.
   ''' </summary>
   Public Sub SetCutterRCompOffset(ByVal intToolOffsetNo As Integer, ByVal dblValue As Double)
     m_ITools.SetCutterRCompOffset(intToolOffsetNo, dblValue, m_enDataUnit)
   End Sub

   Public Sub SetCutterRCompWearOffset(ByVal intToolOffsetNo As Integer, ByVal dblValue As Double)
     m_ITools.SetCutterRCompWearOffset(intToolOffsetNo, dblValue, m_enDataUnit)
   End Sub

   ''' <summary>
   ''' Changing the unit affects later calls only. Offset-event keys already built keep the unit
   ''' they were created with, so a remove issued after the unit changes is built with the new unit.
   ''' </summary>
   Public Property DataUnit() As DataUnitEnum
     Get
       Return m_enDataUnit
     End Get
     Set(value As DataUnitEnum)
       m_enDataUnit = value
     End Set
   End Property

   ''' <summary>
   ''' Setters from here pass tool numbers and plain values to the controller with no local checks.
   ''' </summary>
   Public Sub SetGroupNo(ByVal intToolNo As Integer, ByVal intToolGroupNo As Integer)
     m_ITools.SetGroupNo(intToolNo, intToolGroupNo)
   End Sub

   Public Sub SetMode(ByVal intToolNo As Integer, ByVal enValue As ToolLifeModeEnum)
     m_ITools.SetMode(intToolNo, enValue)
   End Sub

   Public Sub SetReferenceToolOffset2(ByVal intToolNo As Integer, ByVal intValue As Integer)
     m_ITools.SetReferenceToolOffset2(intToolNo, intValue)
   End Sub

   Public Sub SetReferenceToolOffset3(ByVal intToolNo As Integer, ByVal intValue As Integer)
     m_ITools.SetReferenceToolOffset3(intToolNo, intValue)
   End Sub

   ''' <summary>
   ''' Takes a Boolean rather than the ToolLifeStatusEnum that GetStatus returns.
   ''' </summary>
   Public Sub SetStatus(ByVal intToolNo As Integer, ByVal blnOK As Boolean)
     m_ITools.SetStatus(intToolNo, blnOK)
   End Sub

   Public Sub SetToolGroupOrder(ByVal intToolNo As Integer, ByVal enValue As ToolGroupOrderEnum)
     m_ITools.SetToolGroupOrder(intToolNo, enValue)
   End Sub

   Public Sub SetToolLengthOffset(ByVal intToolOffsetNo As Integer, ByVal dblValue As Double)
     m_ITools.SetToolLengthOffset(intToolOffsetNo, dblValue, m_enDataUnit)
   End Sub

   Public Sub SetToolLengthWearOffset(ByVal intToolOffsetNo As Integer, ByVal dblValue As Double)
     m_ITools.SetToolLengthWearOffset(intToolOffsetNo, dblValue, m_enDataUnit)
   End Sub

   ''' <summary>
   ''' Sets the tool-life value and the remaining life separately, with no unit. Each write may
   ''' trigger the matching life notification if it is registered.
   ''' </summary>
   Public Sub SetToolLife(ByVal intToolNo As Integer, ByVal intValue As Integer)
     m_ITools.SetToolLife(intToolNo, intValue)
   End Sub

   Public Sub SetToolLifeRemaining(ByVal intToolNo As Integer, ByVal intValue As Integer)
     m_ITools.SetToolLifeRemaining(intToolNo, intValue)
   End Sub


   ''--------------------------------------------------------------
   '' ToolLifeChange Event
   ''--------------------------------------------------------------
   ''That may be captured by delegates below

   ''Internal use only, — So we can use real value events
   Private m_ToolLifeChangeShim As ToolLifeChange.Shim
   ''' <summary>
   ''' Handler for the shim's RemoteObjectEvent. It fetches the delegate for this key from
   ''' m_dictToolLifeChange under m_objDictLock, then passes it, the key's tool number and the new
   ''' value to the connection engine. Exceptions are logged and not rethrown, so a failing user
   ''' handler never reaches the shim.
   ''' </summary>
   Private Sub fireToolLifeChange(e As ToolLifeChange.Key, currentValue As Integer)
     Try
       m_ConnectionEngine.FireEventDelegate(LockedDelegate(m_objDictLock, m_dictToolLifeChange, e), e.ToolNo, currentValue)
     Catch ex As Exception
       logDebug.LogException(ex, Nothing, EventLogEntryType.Error)
     End Try
   End Sub

   'delegate
   Public Delegate Sub ToolLifeChangeDelegate(intToolNo As Integer, intCurrentValue As Integer)

   ''' <summary>
   ''' One delegate per key, and therefore per tool number. Reads happen on the notification thread
   ''' and writes in ToolLifeChangeRegistration, both under m_objDictLock.
   ''' </summary>
   Private m_dictToolLifeChange As Dictionary(Of ToolLifeChange.Key, ToolLifeChangeDelegate) = New Dictionary(Of ToolLifeChange.Key, ToolLifeChangeDelegate)

   ''' <summary>
   ''' Adds, removes or clears the delegate for one tool number. There is one delegate per key, so
   ''' a second add for the same tool throws from Dictionary.Add. That happens before the remote
   ''' registration call is made, and the caller receives CRegistrationException. Every
   ''' failure, including an unknown registration value, is logged and rethrown as
   ''' CRegistrationException with the original exception as inner exception.
   ''' </summary>
   Public Sub ToolLifeChangeRegistration(ByVal delFunction As ToolLifeChangeDelegate, ByVal intToolNo As Integer, enEventRegistrationEnum As EventRegistrationEnum)
     Try
       ' The key also carries the inherited ScanningInterval at the moment of registration.
       Dim objKey As ToolLifeChange.Key = New ToolLifeChange.Key(intToolNo)
       objKey.ScanningInterval = ScanningInterval

       ' On add, the initial read and the shim registration happen before the dictionary entry is
       ' made. If GetToolLife throws, nothing is stored locally and the caller gets
       ' CRegistrationException.
       If enEventRegistrationEnum = EventRegistrationEnum.add Then
         ' Prime with initial value - so we always have initial values
         m_ITools.GetToolLife(intToolNo)
         m_ToolLifeChangeShim.RegisterEvent()
       End If

       ' The lock makes changes here exclusive with the lookups in the fire method. A
       ' NotSupportedException thrown inside still releases the lock before the Catch below wraps
       ' it.
       SyncLock m_objDictLock
         Select Case enEventRegistrationEnum
           Case EventRegistrationEnum.add
             m_dictToolLifeChange.Add(objKey, delFunction)
           Case EventRegistrationEnum.remove
             ' Removing a key that is not present is a no-op, because Dictionary.Remove just
             ' returns False.
             m_dictToolLifeChange.Remove(objKey)
           Case EventRegistrationEnum.removeAll
             ' removeAll swaps in a new empty dictionary rather than clearing the old one. The
             ' RegisterRemotely call after the block is handed the new instance.
             m_dictToolLifeChange = New Dictionary(Of ToolLifeChange.Key, ToolLifeChangeDelegate)

           Case Else
             'throw exception
             Throw New NotSupportedException("Invalid registration event arguments")
         End Select
       End SyncLock
       'RealValue event registration is done in the connection engine shim, only do dictionary reg here
       RegisterRemotely(Sub() m_ITools.ToolLifeChangeEventRegistration(objKey, m_strClientId, enEventRegistrationEnum), enEventRegistrationEnum, m_objDictLock, m_dictToolLifeChange, objKey)

     Catch ex As Exception
       ' Every failure, whether from the read, the shim, the dictionary or the remote
       ' registration, arrives here. It is logged and then rethrown as CRegistrationException with
       ' the original as inner exception.
       logDebug.LogException(ex, Nothing, EventLogEntryType.Error)
       Throw New CRegistrationException(ex.Message, ex)
     End Try
   End Sub

   ''--------------------------------------------------------------
   '' ToolLifeRemainingChange Event
   ''--------------------------------------------------------------
   ''This event may be captured by delegates below

   ''Internal use only, — allows us to use realvalue events
   Private m_ToolLifeRemainingChangeShim As ToolLifeRemainingChange.Shim
   ''' <summary>
   ''' Same flow as fireToolLifeChange, but the lookup is in m_dictToolLifeRemainingChange, and the
   ''' delegate receives the key's tool number and the remaining value.
   ''' </summary>
   Private Sub fireToolLifeRemainingChange(e As ToolLifeRemainingChange.Key, currentValue As Integer)
     Try
       m_ConnectionEngine.FireEventDelegate(LockedDelegate(m_objDictLock, m_dictToolLifeRemainingChange, e), e.ToolNo, currentValue)
     Catch ex As Exception
       logDebug.LogException(ex, Nothing, EventLogEntryType.Error)
     End Try
   End Sub

   'delegate
   Public Delegate Sub ToolLifeRemainingChangeDelegate(intToolNo As Integer, intCurrentValue As Integer)

   Private m_dictToolLifeRemainingChange As Dictionary(Of ToolLifeRemainingChange.Key, ToolLifeRemainingChangeDelegate) = New Dictionary(Of ToolLifeRemainingChange.Key, ToolLifeRemainingChangeDelegate)

   ''' <summary>
   ''' Works the same way as ToolLifeChangeRegistration. It primes with GetToolLifeRemaining,
   ''' registers the shim, updates the dictionary under the lock, and then calls the remote
   ''' registration with this client's id. A duplicate add for one tool number fails in
   ''' Dictionary.Add and surfaces as CRegistrationException.
   ''' </summary>
   Public Sub ToolLifeRemainingChangeRegistration(ByVal delFunction As ToolLifeRemainingChangeDelegate, ByVal intToolNo As Integer, enEventRegistrationEnum As EventRegistrationEnum)
     Try
       Dim objKey As ToolLifeRemainingChange.Key = New ToolLifeRemainingChange.Key(intToolNo)
       objKey.ScanningInterval = ScanningInterval

       If enEventRegistrationEnum = EventRegistrationEnum.add Then
         ' Prime with initial value - so we always have initial values
         m_ITools.GetToolLifeRemaining(intToolNo)
         m_ToolLifeRemainingChangeShim.RegisterEvent()
       End If

       SyncLock m_objDictLock
         Select Case enEventRegistrationEnum
           Case EventRegistrationEnum.add
             ' Keyed by tool number, so a second delegate for the same tool is rejected rather
             ' than chained.
             m_dictToolLifeRemainingChange.Add(objKey, delFunction)
           Case EventRegistrationEnum.remove
             m_dictToolLifeRemainingChange.Remove(objKey)
           Case EventRegistrationEnum.removeAll
             m_dictToolLifeRemainingChange = New Dictionary(Of ToolLifeRemainingChange.Key, ToolLifeRemainingChangeDelegate)

           Case Else
             'throw exception
             Throw New NotSupportedException("Invalid registration event arguments")
         End Select
       End SyncLock
       'RealValue event registration is done in the connection engine shim, only do dictionary reg here
       RegisterRemotely(Sub() m_ITools.ToolLifeRemainingChangeEventRegistration(objKey, m_strClientId, enEventRegistrationEnum), enEventRegistrationEnum, m_objDictLock, m_dictToolLifeRemainingChange, objKey)

     Catch ex As Exception
       logDebug.LogException(ex, Nothing, EventLogEntryType.Error)
       Throw New CRegistrationException(ex.Message, ex)
     End Try
   End Sub

   ''--------------------------------------------------------------
   '' ToolLifeStatusChange Event
   ''--------------------------------------------------------------
   ''This event may be captured by delegates below

   ''Internal use only, — allows us to use realvalue events
   Private m_ToolLifeStatusChangeShim As ToolLifeStatusChange.Shim
   ''' <summary>
   ''' The status value comes through as ToolLifeStatusEnum, and the delegate receives it with the
   ''' key's tool number.
   ''' </summary>
   Private Sub fireToolLifeStatusChange(e As ToolLifeStatusChange.Key, currentValue As ToolLifeStatusEnum)
     Try
       m_ConnectionEngine.FireEventDelegate(LockedDelegate(m_objDictLock, m_dictToolLifeStatusChange, e), e.ToolNo, currentValue)
     Catch ex As Exception
       logDebug.LogException(ex, Nothing, EventLogEntryType.Error)
     End Try
   End Sub

   'delegate
   Public Delegate Sub ToolLifeStatusChangeDelegate(intToolNo As Integer, CurrentValue As ToolLifeStatusEnum)

   Private m_dictToolLifeStatusChange As Dictionary(Of ToolLifeStatusChange.Key, ToolLifeStatusChangeDelegate) = New Dictionary(Of ToolLifeStatusChange.Key, ToolLifeStatusChangeDelegate)

   ''' <summary>
   ''' Same sequence as the other tool-number events, primed with GetStatus. The key holds only the
   ''' tool number and ScanningInterval, with no unit.
   ''' </summary>
   Public Sub ToolLifeStatusChangeRegistration(ByVal delFunction As ToolLifeStatusChangeDelegate, ByVal intToolNo As Integer, enEventRegistrationEnum As EventRegistrationEnum)
     Try
       Dim objKey As ToolLifeStatusChange.Key = New ToolLifeStatusChange.Key(intToolNo)
       objKey.ScanningInterval = ScanningInterval

       If enEventRegistrationEnum = EventRegistrationEnum.add Then
         ' Prime with initial value - so we always have initial values
         m_ITools.GetStatus(intToolNo)
         m_ToolLifeStatusChangeShim.RegisterEvent()
       End If

       SyncLock m_objDictLock
         Select Case enEventRegistrationEnum
           Case EventRegistrationEnum.add
             m_dictToolLifeStatusChange.Add(objKey, delFunction)
           Case EventRegistrationEnum.remove
             m_dictToolLifeStatusChange.Remove(objKey)
           Case EventRegistrationEnum.removeAll
             m_dictToolLifeStatusChange = New Dictionary(Of ToolLifeStatusChange.Key, ToolLifeStatusChangeDelegate)

           Case Else
             'throw exception
             Throw New NotSupportedException("Invalid registration event arguments")
         End Select
       End SyncLock
       'RealValue event registration is done in the connection engine shim, only do dictionary reg here
       RegisterRemotely(Sub() m_ITools.ToolLifeStatusChangeEventRegistration(objKey, m_strClientId, enEventRegistrationEnum), enEventRegistrationEnum, m_objDictLock, m_dictToolLifeStatusChange, objKey)

     Catch ex As Exception
       logDebug.LogException(ex, Nothing, EventLogEntryType.Error)
       Throw New CRegistrationException(ex.Message, ex)
     End Try
   End Sub

   ''--------------------------------------------------------------
   '' ToolLengthOffsetChange Event
   ''--------------------------------------------------------------
   ''This event may be captured by delegates below

   ''Internal use only, — allows us to use realvalue events
   Private m_ToolLengthOffsetChangeShim As ToolLengthOffsetChange.Shim
   ''' <summary>
   ''' Passes e.ToolOffsetNo, not a tool number, to the delegate. The value is a Double in the unit
   ''' stored in the key when the event was registered.
   ''' </summary>
   Private Sub fireToolLengthOffsetChange(e As ToolLengthOffsetChange.Key, currentValue As Double)
     Try
       m_ConnectionEngine.FireEventDelegate(LockedDelegate(m_objDictLock, m_dictToolLengthOffsetChange, e), e.ToolOffsetNo, currentValue)
     Catch ex As Exception
       logDebug.LogException(ex, Nothing, EventLogEntryType.Error)
     End Try
   End Sub

   'delegate
   Public Delegate Sub ToolLengthOffsetChangeDelegate(intOffsetNo As Integer, dblCurrentValue As Double)

   Private m_dictToolLengthOffsetChange As Dictionary(Of ToolLengthOffsetChange.Key, ToolLengthOffsetChangeDelegate) = New Dictionary(Of ToolLengthOffsetChange.Key, ToolLengthOffsetChangeDelegate)

   ''' <summary>
   ''' The parameter is an offset number, not a tool number. The registration is keyed by both the
   ''' offset number and the current DataUnit.
   ''' </summary>
   Public Sub ToolLengthOffsetChangeRegistration(ByVal delFunction As ToolLengthOffsetChangeDelegate, ByVal intOffsetNo As Integer, enEventRegistrationEnum As EventRegistrationEnum)
     Try
       ' Because m_enDataUnit is part of the key, a remove must be made while DataUnit still holds
       ' the value used for the add. Otherwise the key built here carries a different unit.
       Dim objKey As ToolLengthOffsetChange.Key = New ToolLengthOffsetChange.Key(intOffsetNo, m_enDataUnit)
       objKey.ScanningInterval = ScanningInterval

       If enEventRegistrationEnum = EventRegistrationEnum.add Then
         ' Prime with initial value - so we always have initial values
         m_ITools.GetToolLengthOffset(intOffsetNo, m_enDataUnit)
         m_ToolLengthOffsetChangeShim.RegisterEvent()
       End If

       SyncLock m_objDictLock
         Select Case enEventRegistrationEnum
           Case EventRegistrationEnum.add
             m_dictToolLengthOffsetChange.Add(objKey, delFunction)
           Case EventRegistrationEnum.remove
             m_dictToolLengthOffsetChange.Remove(objKey)
           Case EventRegistrationEnum.removeAll
             m_dictToolLengthOffsetChange = New Dictionary(Of ToolLengthOffsetChange.Key, ToolLengthOffsetChangeDelegate)

           Case Else
             'throw exception
             Throw New NotSupportedException("Invalid registration event arguments")
         End Select
       End SyncLock
       'RealValue event registration is done in the connection engine shim, only do dictionary reg here
       RegisterRemotely(Sub() m_ITools.ToolLengthOffsetChangeEventRegistration(objKey, m_strClientId, enEventRegistrationEnum), enEventRegistrationEnum, m_objDictLock, m_dictToolLengthOffsetChange, objKey)

     Catch ex As Exception
       logDebug.LogException(ex, Nothing, EventLogEntryType.Error)
       Throw New CRegistrationException(ex.Message, ex)
     End Try
   End Sub

   ''--------------------------------------------------------------
   '' CutterRadiusCompensationOffsetChange Event
   ''--------------------------------------------------------------
   ''This event may be captured by delegates below

   ''Internal use only, — allows us to use realvalue events
   Private m_CutterRadiusCompensationOffsetChangeShim As CutterRadiusCompensationOffsetChange.Shim
   ''' <summary>
   ''' Same as fireToolLengthOffsetChange but for radius compensation offsets. The delegate gets the
   ''' offset number and the Double value.
   ''' </summary>
   Private Sub fireCutterRadiusCompensationOffsetChange(e As CutterRadiusCompensationOffsetChange.Key, currentValue As Double)
     Try
       m_ConnectionEngine.FireEventDelegate(LockedDelegate(m_objDictLock, m_dictCutterRadiusCompensationOffsetChange, e), e.ToolOffsetNo, currentValue)
     Catch ex As Exception
       logDebug.LogException(ex, Nothing, EventLogEntryType.Error)
     End Try
   End Sub

   'delegate
   Public Delegate Sub CutterRadiusCompensationOffsetChangeDelegate(intOffsetNo As Integer, dblCurrentValue As Double)

   Private m_dictCutterRadiusCompensationOffsetChange As Dictionary(Of CutterRadiusCompensationOffsetChange.Key, CutterRadiusCompensationOffsetChangeDelegate) = New Dictionary(Of CutterRadiusCompensationOffsetChange.Key, CutterRadiusCompensationOffsetChangeDelegate)

   ''' <summary>
   ''' Mirrors ToolLengthOffsetChangeRegistration. The prime read is GetCutterRCompOffset in the
   ''' current unit, and the key combines the offset number with m_enDataUnit.
   ''' </summary>
   Public Sub CutterRadiusCompensationOffsetChangeRegistration(ByVal delFunction As CutterRadiusCompensationOffsetChangeDelegate, ByVal intOffsetNo As Integer, enEventRegistrationEnum As EventRegistrationEnum)
     Try
       ' As with length offsets, the unit captured here must match on remove for the same key to
       ' be built.
       Dim objKey As CutterRadiusCompensationOffsetChange.Key = New CutterRadiusCompensationOffsetChange.Key(intOffsetNo, m_enDataUnit)
       objKey.ScanningInterval = ScanningInterval

       If enEventRegistrationEnum = EventRegistrationEnum.add Then
         ' Prime with initial value - so we always have initial values
         m_ITools.GetCutterRCompOffset(intOffsetNo, m_enDataUnit)
         m_CutterRadiusCompensationOffsetChangeShim.RegisterEvent()
       End If

       SyncLock m_objDictLock
         Select Case enEventRegistrationEnum
           Case EventRegistrationEnum.add
             m_dictCutterRadiusCompensationOffsetChange.Add(objKey, delFunction)
           Case EventRegistrationEnum.remove
             m_dictCutterRadiusCompensationOffsetChange.Remove(objKey)
           Case EventRegistrationEnum.removeAll
             m_dictCutterRadiusCompensationOffsetChange = New Dictionary(Of CutterRadiusCompensationOffsetChange.Key, CutterRadiusCompensationOffsetChangeDelegate)

           Case Else
             'throw exception
             Throw New NotSupportedException("Invalid registration event arguments")
         End Select
       End SyncLock
       'RealValue event registration is done in the connection engine shim, only do dictionary reg here
       RegisterRemotely(Sub() m_ITools.CutterRadiusCompensationOffsetChangeEventRegistration(objKey, m_strClientId, enEventRegistrationEnum), enEventRegistrationEnum, m_objDictLock, m_dictCutterRadiusCompensationOffsetChange, objKey)

     Catch ex As Exception
       logDebug.LogException(ex, Nothing, EventLogEntryType.Error)
       Throw New CRegistrationException(ex.Message, ex)
     End Try
   End Sub


   ''--------------------------------------------------------------
   '' CurrentCutterRadiusCompensationOffsetNumberChange Event
   ''--------------------------------------------------------------
   ''This event may be captured by delegates below

   ''Internal use only, — allows us to use realvalue events
   Private m_CurrentCutterRadiusCompensationOffsetNumberChangeShim As CurrentCutterRadiusCompensationOffsetNumberChange.Shim
   ''' <summary>
   ''' The delegate takes a single argument, the new active offset number. No key field is passed,
   ''' because this event has no per-offset key.
   ''' </summary>
   Private Sub fireCurrentCutterRadiusCompensationOffsetNumberChange(e As CurrentCutterRadiusCompensationOffsetNumberChange.Key, intCurrentValue As Integer)
     Try
       m_ConnectionEngine.FireEventDelegate(LockedDelegate(m_objDictLock, m_dictCurrentCutterRadiusCompensationOffsetNumberChange, e), intCurrentValue)
     Catch ex As Exception
       logDebug.LogException(ex, Nothing, EventLogEntryType.Error)
     End Try
   End Sub

   'delegate
   Public Delegate Sub CurrentCutterRadiusCompensationOffsetNumberChangeDelegate(intCurrentValue As Integer)

   Private m_dictCurrentCutterRadiusCompensationOffsetNumberChange As Dictionary(Of CurrentCutterRadiusCompensationOffsetNumberChange.Key, CurrentCutterRadiusCompensationOffsetNumberChangeDelegate) = New Dictionary(Of CurrentCutterRadiusCompensationOffsetNumberChange.Key, CurrentCutterRadiusCompensationOffsetNumberChangeDelegate)

   ''' <summary>
   ''' Takes no offset or tool number, since the key is always built with Unit_mm whatever DataUnit
   ''' holds. A second add from the same instance therefore produces the same key and fails in
   ''' Dictionary.Add.
   ''' </summary>
   Public Sub CurrentCutterRadiusCompensationOffsetNumberChangeRegistration(ByVal delFunction As CurrentCutterRadiusCompensationOffsetNumberChangeDelegate, enEventRegistrationEnum As EventRegistrationEnum)
     Try
       ' Fixed to Unit_mm, which matches the key Dispose sends with removeAll for this event.
       Dim objKey As CurrentCutterRadiusCompensationOffsetNumberChange.Key = New CurrentCutterRadiusCompensationOffsetNumberChange.Key(DataUnitEnum.Unit_mm)
       objKey.ScanningInterval = ScanningInterval

       If enEventRegistrationEnum = EventRegistrationEnum.add Then
         ' Prime with initial value - so we always have initial values
         m_ITools.GetCurrentCutterRCompOffsetNumber()
         m_CurrentCutterRadiusCompensationOffsetNumberChangeShim.RegisterEvent()
       End If

       SyncLock m_objDictLock
         Select Case enEventRegistrationEnum
           Case EventRegistrationEnum.add
             m_dictCurrentCutterRadiusCompensationOffsetNumberChange.Add(objKey, delFunction)
           Case EventRegistrationEnum.remove
             m_dictCurrentCutterRadiusCompensationOffsetNumberChange.Remove(objKey)
           Case EventRegistrationEnum.removeAll
             m_dictCurrentCutterRadiusCompensationOffsetNumberChange = New Dictionary(Of CurrentCutterRadiusCompensationOffsetNumberChange.Key, CurrentCutterRadiusCompensationOffsetNumberChangeDelegate)

           Case Else
             'throw exception
             Throw New NotSupportedException("Invalid registration event arguments")
         End Select
       End SyncLock
       'RealValue event registration is done in the connection engine shim, only do dictionary reg here
       RegisterRemotely(Sub() m_ITools.CurrentCutterRadiusCompensationOffsetNumberChangeEventRegistration(objKey, m_strClientId, enEventRegistrationEnum), enEventRegistrationEnum, m_objDictLock, m_dictCurrentCutterRadiusCompensationOffsetNumberChange, objKey)

     Catch ex As Exception
       logDebug.LogException(ex, Nothing, EventLogEntryType.Error)
       Throw New CRegistrationException(ex.Message, ex)
     End Try
   End Sub


   ''--------------------------------------------------------------
   '' CurrentToolNumberChange Event
   ''--------------------------------------------------------------
   ''This event may be captured by delegates below

   ''Internal use only, — allows us to use realvalue events
   Private m_CurrentToolNumberChangeShim As CurrentToolNumberChange.Shim
   ''' <summary>
   ''' Unlike the other fire methods, this one does not call FireEventDelegate. It picks the thread
   ''' itself, using SyncInvokeObject when the engine has one and otherwise the thread that raised
   ''' the shim event.
   ''' </summary>
   Private Sub fireCurrentToolNumberChange(e As CurrentToolNumberChange.Key, currentValue As Integer)
     Try
       ' UI thread invoke (Invoke, BeginInvoke force a UI thread invoke)
       Dim delFunction As CurrentToolNumberChangeDelegate = LockedDelegate(m_objDictLock, m_dictCurrentToolNumberChange, e)
       ' When a synchronizing object is set, Invoke marshals the call to its thread and passes
       ' currentValue in a one-element argument array.
       If m_ConnectionEngine.SyncInvokeObject IsNot Nothing Then
          m_ConnectionEngine.SyncInvokeObject.Invoke(delFunction, New Object() {currentValue})
       Else
         ' With no synchronizing object, the delegate runs on the notification thread. Any
         ' exception it throws, including one from a missing delegate, is logged below.
         delFunction.Invoke(currentValue)
       End If
     Catch ex As Exception
       logDebug.LogException(ex, Nothing, EventLogEntryType.Error)
     End Try
   End Sub

   'delegate
   Public Delegate Sub CurrentToolNumberChangeDelegate(intCurrentValue As Integer)

   Private m_dictCurrentToolNumberChange As Dictionary(Of CurrentToolNumberChange.Key, CurrentToolNumberChangeDelegate) = New Dictionary(Of CurrentToolNumberChange.Key, CurrentToolNumberChangeDelegate)

   ''' <summary>
   ''' Single-delegate event with a fixed Unit_mm key. The prime read is GetCurrentToolNumber, and
   ''' only one add per instance can succeed until a remove or removeAll.
   ''' </summary>
   Public Sub CurrentToolNumberChangeRegistration(ByVal delFunction As CurrentToolNumberChangeDelegate, enEventRegistrationEnum As EventRegistrationEnum)
     Try
       Dim objKey As CurrentToolNumberChange.Key = New CurrentToolNumberChange.Key(DataUnitEnum.Unit_mm)
       objKey.ScanningInterval = ScanningInterval

       If enEventRegistrationEnum = EventRegistrationEnum.add Then
         ' Prime with initial value - so we always have initial values
         m_ITools.GetCurrentToolNumber()
         m_CurrentToolNumberChangeShim.RegisterEvent()
       End If

       SyncLock m_objDictLock
         Select Case enEventRegistrationEnum
           Case EventRegistrationEnum.add
             m_dictCurrentToolNumberChange.Add(objKey, delFunction)
           Case EventRegistrationEnum.remove
             m_dictCurrentToolNumberChange.Remove(objKey)
           Case EventRegistrationEnum.removeAll
             m_dictCurrentToolNumberChange = New Dictionary(Of CurrentToolNumberChange.Key, CurrentToolNumberChangeDelegate)

           Case Else
             'throw exception
             Throw New NotSupportedException("Invalid registration event arguments")
         End Select
       End SyncLock
       'RealValue event registration is done in the connection engine shim, only do dictionary reg here
       RegisterRemotely(Sub() m_ITools.CurrentToolNumberChangeEventRegistration(objKey, m_strClientId, enEventRegistrationEnum), enEventRegistrationEnum, m_objDictLock, m_dictCurrentToolNumberChange, objKey)

     Catch ex As Exception
       logDebug.LogException(ex, Nothing, EventLogEntryType.Error)
       Throw New CRegistrationException(ex.Message, ex)
     End Try
   End Sub


   ''--------------------------------------------------------------
   '' CurrentToolLengthOffsetNumberChange Event
   ''--------------------------------------------------------------
   ''This event may be captured by delegates below

   ''Internal use only, — allows us to use realvalue events
   Private m_CurrentToolLengthOffsetNumberChangeShim As CurrentToolLengthOffsetNumberChange.Shim
   ''' <summary>
   ''' Goes through FireEventDelegate with only the new active length-offset number as its argument.
   ''' </summary>
   Private Sub fireCurrentToolLengthOffsetNumberChange(e As CurrentToolLengthOffsetNumberChange.Key, currentValue As Integer)
     Try
       m_ConnectionEngine.FireEventDelegate(LockedDelegate(m_objDictLock, m_dictCurrentToolLengthOffsetNumberChange, e), currentValue)
     Catch ex As Exception
       logDebug.LogException(ex, Nothing, EventLogEntryType.Error)
     End Try
   End Sub

   'delegate
   Public Delegate Sub CurrentToolLengthOffsetNumberChangeDelegate(intCurrentValue As Integer)

   Private m_dictCurrentToolLengthOffsetNumberChange As Dictionary(Of CurrentToolLengthOffsetNumberChange.Key, CurrentToolLengthOffsetNumberChangeDelegate) = New Dictionary(Of CurrentToolLengthOffsetNumberChange.Key, CurrentToolLengthOffsetNumberChangeDelegate)

   ''' <summary>
   ''' Same pattern as CurrentToolNumberChangeRegistration. It primes with
   ''' GetCurrentToolLengthOffsetNumber and uses a single fixed key, so one delegate per CTools
   ''' instance.
   ''' </summary>
   Public Sub CurrentToolLengthOffsetNumberChangeRegistration(ByVal delFunction As CurrentToolLengthOffsetNumberChangeDelegate, enEventRegistrationEnum As EventRegistrationEnum)
     Try
       ' Always Unit_mm regardless of DataUnit. This keeps the key the same across add, remove and
       ' the removeAll sent from Dispose.
       Dim objKey As CurrentToolLengthOffsetNumberChange.Key = New CurrentToolLengthOffsetNumberChange.Key(DataUnitEnum.Unit_mm)
       objKey.ScanningInterval = ScanningInterval

       If enEventRegistrationEnum = EventRegistrationEnum.add Then
         ' Prime with initial value - so we always have initial values
         m_ITools.GetCurrentToolLengthOffsetNumber()
         m_CurrentToolLengthOffsetNumberChangeShim.RegisterEvent()
       End If

       SyncLock m_objDictLock
         Select Case enEventRegistrationEnum
           Case EventRegistrationEnum.add
             m_dictCurrentToolLengthOffsetNumberChange.Add(objKey, delFunction)
           Case EventRegistrationEnum.remove
             m_dictCurrentToolLengthOffsetNumberChange.Remove(objKey)
           Case EventRegistrationEnum.removeAll
             m_dictCurrentToolLengthOffsetNumberChange = New Dictionary(Of CurrentToolLengthOffsetNumberChange.Key, CurrentToolLengthOffsetNumberChangeDelegate)

           Case Else
             'throw exception
             Throw New NotSupportedException("Invalid registration event arguments")
         End Select
       End SyncLock
       'RealValue event registration is done in the connection engine shim, only do dictionary reg here
       RegisterRemotely(Sub() m_ITools.CurrentToolLengthOffsetNumberChangeEventRegistration(objKey, m_strClientId, enEventRegistrationEnum), enEventRegistrationEnum, m_objDictLock, m_dictCurrentToolLengthOffsetNumberChange, objKey)

     Catch ex As Exception
       logDebug.LogException(ex, Nothing, EventLogEntryType.Error)
       Throw New CRegistrationException(ex.Message, ex)
     End Try
   End Sub

 End Class
