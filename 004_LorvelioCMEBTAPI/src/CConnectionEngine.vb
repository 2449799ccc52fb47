Imports System.Runtime.Remoting
Imports System.Runtime.Remoting.Channels
Imports System.Runtime.Remoting.Channels.Ipc
Imports System.Runtime.Remoting.Channels.Tcp
Imports System.Runtime.Serialization.Formatters
Imports Microsoft.Win32
Imports System.ComponentModel
Imports System.Runtime.Remoting.Activation
Imports Lorvelio.CMEBTAPI.Variables
Imports Lorvelio.CMEBTAPI.Machine
Imports Lorvelio.CMEBTAPI.IO
Imports Lorvelio.CMEBTAPI.Views
Imports Lorvelio.CMEBTAPI.MOPTool
Imports Lorvelio.CMEBTAPI.Workpiece
Imports Lorvelio.CMEBTAPI.Tools2
Imports Lorvelio.CMEBTAPI.Tools
Imports Lorvelio.CMEBTAPI.Spindle
Imports Lorvelio.CMEBTAPI.Spec
Imports Lorvelio.CMEBTAPI.Program
Imports Lorvelio.CMEBTAPI.OptionalParameter
Imports Lorvelio.CMEBTAPI.MacMan
Imports Lorvelio.CMEBTAPI.Coolant
Imports Lorvelio.CMEBTAPI.BallScrew
Imports Lorvelio.CMEBTAPI.Axis
Imports Lorvelio.CMEBTAPI.ATC
Imports Lorvelio.CMEBTAPI.ATC2
Imports Lorvelio.CMEBTAPI.Base

''' <summary>
''' Connects a client to a machine-control remoting service, using IPC for the local machine and TCP
''' for a remote address, and exposes one remote proxy per machine interface. Callers go through
''' getConnectionEngine, which keeps one engine per normalized address. Each constructor first
''' registers a client channel, then probes the server through IConnect, then builds every proxy
''' against the same URL. The shared constructor reads the base TCP port from the registry, and
''' SetupTCPChannel tries that port and up to 255 above it until a channel registers. Delegates
''' passed to FireEventDelegate run on the ISynchronizeInvoke target when one is set.
''' </summary>
Friend Class CConnectionEngine

    ''' <summary>
    ''' Assembly-qualified type names stored under "customSinkType" in the hashtables given to the
    ''' custom sink providers in SetupTCPChannel.
    ''' </summary>
    Private Const ServerCustomSinkType As String = "Lorvelio.CMEBTAPI.serverSink, Lorvelio.CMEBTAPI"
    Private Const ClientCustomSinkType As String = "Lorvelio.CMEBTAPI.clientSink, Lorvelio.CMEBTAPI"

#Region "Constructors"
    ''' <summary>
    ''' Runs once, before any engine is built, so the port range is settled before the first TCP
    ''' channel tries to bind.
    ''' </summary>
    Shared Sub New()

        Try
            ' With custom errors off, remoting passes full exception details instead of a generic
            ' message; if the setting cannot be applied, the failure is ignored.
            RemotingConfiguration.CustomErrorsMode = CustomErrorsModes.Off
        Catch scEx As Exception
        End Try

        'Attempt to search for the port number in the registry
        Try
            ' The key is opened read-only. If the key or value is missing, the exception is
            ' swallowed and the defaults of 8007 to 8262 stay in effect.
            Dim rk As RegistryKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\VELNENEX\Thinc-API", False)
            ' The value must be 1 to 5 characters and numeric. For example, "9000" gives the range
            ' 9000 to 9255, while "123456" is rejected and the default is kept.
            If rk.GetValue("port").ToString.Length > 0 And rk.GetValue("port").ToString.Length < 6 Then
                Dim strPort As String = rk.GetValue("port").ToString
                If IsNumeric(strPort) Then
                    s_intPortNumber = CInt(strPort)
                    s_intPortMax = s_intPortNumber + 255
                End If
            End If
        Catch ex As Exception
        Finally
            ' Logs the port in effect whether or not the registry read succeeded.
            logDebug.LogMessage("Client is configured to connect with sever running on port " & s_intPortNumber.ToString, EventLogEntryType.Information, logDebug.LoggingTypeEnum.Info)
        End Try

    End Sub

    ''' <summary>
    ''' Decides whether an address refers to this machine, so getConnectionEngine can use IPC
    ''' instead of TCP.
    ''' </summary>
    Private Shared Function IsIPAddressLocal(ByVal ipAddress As String) As Boolean
        IsIPAddressLocal = False

        ' A Nothing or empty address counts as local, so calling getConnectionEngine with no
        ' arguments gives the IPC engine.
        If ipAddress Is Nothing OrElse ipAddress.Length = 0 Then
            IsIPAddressLocal = True
        Else
            ' The value is trimmed and lowercased, so " LocalHost " matches the literal below.
            ipAddress = ipAddress.Trim.ToLower

            If ipAddress = "localhost" Then
                IsIPAddressLocal = True
            ElseIf ipAddress = "127.0.0.1" Then
                IsIPAddressLocal = True
            ElseIf ipAddress = "::1" OrElse ipAddress = "0:0:0:0:0:0:0:1" Then
                IsIPAddressLocal = True
            End If

            ' Compares the address with every address this host resolves to, so passing the
            ' machine's own LAN address also selects IPC. The lookup runs even when a literal
            ' already matched. It is outside any Try in the caller, so a DNS failure propagates to
            ' the caller directly.
            For Each ipCheck As System.Net.IPAddress In System.Net.Dns.GetHostAddresses(System.Net.Dns.GetHostName)
                If ipCheck.ToString = ipAddress Then
                    IsIPAddressLocal = True
                    Exit For
                End If
            Next
        End If
    End Function

    Public Shared Function getConnectionEngine(Optional ByVal ipAddress As String = Nothing, Optional ByVal strKey As String = Nothing, Optional ByVal synchObj As ISynchronizeInvoke = Nothing) As CConnectionEngine
        Dim retVal As CConnectionEngine = Nothing
        If IsIPAddressLocal(ipAddress) Then ipAddress = "localhost"

        ' Check, create and add all happen under one lock. Two threads asking for the same address
        ' therefore get the same engine, and channel registration never runs concurrently.
        SyncLock CType(s_dictInstances, System.Collections.ICollection).SyncRoot
            Try
                If s_dictInstances.ContainsKey(ipAddress) Then
                    ' On a cache hit the strKey and synchObj of this call are ignored; the engine
                    ' keeps whatever it was created with.
                    Return s_dictInstances.Item(ipAddress)
                End If

                If ipAddress = "localhost" Then
                    retVal = New CConnectionEngine
                    retVal.SyncInvokeObject = synchObj
                Else
                    retVal = New CConnectionEngine(ipAddress, strKey)
                    retVal.SyncInvokeObject = synchObj
                End If
                ' An engine is added only after its constructor succeeds. A failed attempt leaves
                ' no entry, so the next call tries again.
                s_dictInstances.Add(ipAddress, retVal)
            Catch ex As Exception
                logDebug.LogExceptionMessage(ex, "Could not create connection engine to IP: " & ipAddress & ".")
                Throw
            End Try
        End SyncLock

        Return retVal

    End Function

    'This constructor is called if the client is trying to connect to the server via TCP
    Private Sub New(ByVal strIPAddress As String, Optional ByVal strKey As String = Nothing)
        ' The TCP path: register the client channel, prove the server answers, then create the
        ' proxies.
        Try
            m_queueEvents = New Queue(Of InvokeVector)

            Dim strServerUrl As String = "tcp://" & strIPAddress & ":" & CStr(s_intPortNumber) & "/MCEngineURI"
            ' This must be assigned before setupRemotingChannels, because SetupTCPChannel reads it
            ' to build the custom sink data.
            m_strEncryptionKey = strKey
            setupRemotingChannels(ChannelTypeEnum.TCP)
            Try
                CheckConnection(strServerUrl)
                ActivateRemoteObjects(strServerUrl)
                m_strIPAddress = strIPAddress
            Catch excpt As Exception
                ' Unregistering the channel after a failed probe or activation frees the channel
                ' registration, so a later attempt can register a new one.
                ChannelServices.UnregisterChannel(m_tcpChannel)
                Throw
            End Try
        Catch ex As Exception
            ' The key appears in the message only when it is Nothing or empty; any other key is
            ' shown as "****".
            Dim errMsg As String = String.Format("Unable to connect to Thinc API Service with IP Address = {0}, Key = {1} - {2}", strIPAddress, If(String.IsNullOrEmpty(strKey), strKey, "****"), ex.Message)
            Throw New System.ApplicationException(errMsg)
        End Try
    End Sub

    'This constructor is called if the client is trying to connect to the server via IPC
    Public Sub New()
        ' The IPC path follows the same order as the TCP constructor but needs no key or port.
        Try
            m_queueEvents = New Queue(Of InvokeVector)

            ' A fixed IPC port name and object URI on the local server.
            Dim strServerUrl As String = "ipc://MCEngineIPCChannel/MCEngineURI"
            setupRemotingChannels(ChannelTypeEnum.IPC)
            Try
                CheckConnection(strServerUrl)
                ActivateRemoteObjects(strServerUrl)
                ' The address is recorded only after the probe and proxy creation both succeed.
                m_strIPAddress = "localhost"
            Catch excpt As Exception
                ' This releases the IPC channel registration after a failed connection, as the TCP
                ' path does.
                ChannelServices.UnregisterChannel(m_ipcChannel)
                Throw
            End Try
        Catch ex As Exception
            Throw New ApplicationException(String.Format("Unable to connect to Thinc API Service - {0}" & vbNewLine, ex.Message))
        End Try
    End Sub
#End Region

#Region "Public Interface Members None Event Related"
    ''' <summary>
    ''' Holds "localhost" for IPC engines or the given address for TCP engines. On any engine
    ''' returned by getConnectionEngine it is set, because construction throws otherwise.
    ''' </summary>
    Public ReadOnly Property IPAddress() As String
        Get
            Return m_strIPAddress
        End Get
    End Property

    ''' <summary>
    ''' This and the following properties return proxies built once in ActivateRemoteObjects. Each
    ''' member call on them crosses the channel to the server.
    ''' </summary>
    Public ReadOnly Property iVariables() As IVariables
        Get
            Return m_IVariables
        End Get
    End Property

    Public ReadOnly Property iMachine() As IMachine
        Get
            Return m_IMachine
        End Get
    End Property

    Public ReadOnly Property iIO() As IIO
        Get
            Return m_IIO
        End Get
    End Property

    Public ReadOnly Property iViews() As IViews
        Get
            Return m_IViews
        End Get
    End Property

    Public ReadOnly Property iWorkpiece() As IWorkpiece
        Get
            Return m_IWorkpiece
        End Get
    End Property

    Public ReadOnly Property iTools2() As ITools2
        Get
            Return m_ITools2
        End Get
    End Property

    Public ReadOnly Property iTools() As ITools
        Get
            Return m_ITools
        End Get
    End Property

    Public ReadOnly Property iSpindle() As ISpindle
        Get
            Return m_ISpindle
        End Get
    End Property

    Public ReadOnly Property iSpec() As ISpec
        Get
            Return m_ISpec
        End Get
    End Property

    Public ReadOnly Property iProgram() As IProgram
        Get
            Return m_IProgram
        End Get
    End Property

    Public ReadOnly Property iOptionalParameter() As IOptionalParameter
        Get
            Return m_IOptionalParameter
        End Get
    End Property

    Public ReadOnly Property iOperationHistory() As IOperationHistory
        Get
            Return m_IOperationHistory
        End Get
    End Property

    Public ReadOnly Property iOperatingReport() As IOperatingReport
        Get
            Return m_IOperatingReport
        End Get
    End Property

    Public ReadOnly Property iMachiningReport() As IMachiningReport
        Get
            Return m_IMachiningReport
        End Get
    End Property

    Public ReadOnly Property iOperatingHistory() As IOperatingHistory
        Get
            Return m_IOperatingHistory
        End Get
    End Property

    Public ReadOnly Property iAlarmHistory() As IAlarmHistory
        Get
            Return m_IAlarmHistory
        End Get
    End Property

    Public ReadOnly Property iCoolant() As ICoolant
        Get
            Return m_ICoolant
        End Get
    End Property

    Public ReadOnly Property iBallScrew() As IBallScrew
        Get
            Return m_IBallScrew
        End Get
    End Property

    Public ReadOnly Property iAxis() As IAxis
        Get
            Return m_IAxis
        End Get
    End Property

    Public ReadOnly Property iATC() As IATC
        Get
            Return m_IATC
        End Get
    End Property

    Public ReadOnly Property iATC2() As IATC2
        Get
            Return m_IATC2
        End Get
    End Property

    Public ReadOnly Property iMOPTool() As IMOPTool
        Get
            Return m_IMOPTool
        End Get
    End Property
#End Region

#Region "Public Event Firing Methods"
    ''' <summary>
    ''' Pairs a delegate with its argument array so an invocation can be stored in m_queueEvents and
    ''' run later.
    ''' </summary>
    Protected Structure InvokeVector
        Private m_delToInvoke As [Delegate]
        Private m_params() As Object

        Public Sub New(ByVal del As [Delegate], ByVal params() As Object)
            m_delToInvoke = del
            m_params = params
        End Sub

        Public ReadOnly Property delToInvoke() As [Delegate]
            Get
                Return m_delToInvoke
            End Get
        End Property

        Public ReadOnly Property Params() As Object()
            Get
                Return m_params
            End Get
        End Property

    End Structure

    ''' <summary>
    ''' Assigned by getConnectionEngine only when an engine is first created.
    ''' </summary>
    Friend Property SyncInvokeObject() As System.ComponentModel.ISynchronizeInvoke
        Get
            Return m_syncInvokeObject
        End Get
        Set(ByVal value As System.ComponentModel.ISynchronizeInvoke)
            m_syncInvokeObject = value
        End Set
    End Property

    ''' <summary>
    ''' Runs a delegate either on the ISynchronizeInvoke target or directly on the calling thread.
    ''' </summary>
    Public Sub FireEventDelegate(ByVal del As [Delegate], ByVal ParamArray params() As Object)
        Try
            If (SyncInvokeObject IsNot Nothing) Then
                ' ISynchronizeInvoke.Invoke blocks until the delegate has run on the target's
                ' thread.
                SyncInvokeObject.Invoke(del, params)
            Else
                ' Calls the delegate's method by reflection on the current thread. An exception
                ' from the handler arrives wrapped in a TargetInvocationException.
                del.Method.Invoke(del.Target, params)
            End If
        Catch ex As Exception
            ' Exceptions are logged and not rethrown, so a failing handler never reaches the code
            ' that fired the event.
            logDebug.LogException(ex, "An exception occurred when trying to invoke an event delegate.", EventLogEntryType.Error)
        End Try
    End Sub
#End Region

#Region "Private Methods"
    ''' <summary>
    ''' Activator.GetObject only builds a proxy without contacting the server. Reading Connected
    ''' forces a round trip, so an unreachable server throws here, before any other proxy is
    ''' created.
    ''' </summary>
    Private Sub CheckConnection(ByVal url As String)
        Dim connectChk As IConnect
        Dim blnConnected As Boolean

        Try
            connectChk = CType(Activator.GetObject(GetType(IConnect), url), IConnect)
            blnConnected = connectChk.Connected
        Catch excpt As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Every interface proxy points at the same server URL. Creating them sends no traffic; errors
    ''' surface on the first member call.
    ''' </summary>
    Private Sub ActivateRemoteObjects(ByVal strURL As String)
        m_IATC = CType(Activator.GetObject(GetType(IATC), strURL), IATC)
        m_IATC2 = CType(Activator.GetObject(GetType(IATC2), strURL), IATC2)
        m_IAxis = CType(Activator.GetObject(GetType(IAxis), strURL), IAxis)
        m_IBallScrew = CType(Activator.GetObject(GetType(IBallScrew), strURL), IBallScrew)
        m_ICoolant = CType(Activator.GetObject(GetType(ICoolant), strURL), ICoolant)
        m_IIO = CType(Activator.GetObject(GetType(IIO), strURL), IIO)
        m_IMachine = CType(Activator.GetObject(GetType(IMachine), strURL), IMachine)
        m_IMOPTool = CType(Activator.GetObject(GetType(IMOPTool), strURL), IMOPTool)
        m_IOptionalParameter = CType(Activator.GetObject(GetType(IOptionalParameter), strURL), IOptionalParameter)
        m_IProgram = CType(Activator.GetObject(GetType(IProgram), strURL), IProgram)
        m_ISpec = CType(Activator.GetObject(GetType(ISpec), strURL), ISpec)
        m_ISpindle = CType(Activator.GetObject(GetType(ISpindle), strURL), ISpindle)
        m_ITools = CType(Activator.GetObject(GetType(ITools), strURL), ITools)
        m_ITools2 = CType(Activator.GetObject(GetType(ITools2), strURL), ITools2)
        m_IVariables = CType(Activator.GetObject(GetType(IVariables), strURL), IVariables)
        m_IViews = CType(Activator.GetObject(GetType(IViews), strURL), IViews)
        m_IWorkpiece = CType(Activator.GetObject(GetType(IWorkpiece), strURL), IWorkpiece)
        m_IOperationHistory = CType(Activator.GetObject(GetType(IOperationHistory), strURL), IOperationHistory)
        m_IOperatingReport = CType(Activator.GetObject(GetType(IOperatingReport), strURL), IOperatingReport)
        m_IMachiningReport = CType(Activator.GetObject(GetType(IMachiningReport), strURL), IMachiningReport)
        m_IOperatingHistory = CType(Activator.GetObject(GetType(IOperatingHistory), strURL), IOperatingHistory)
        m_IAlarmHistory = CType(Activator.GetObject(GetType(IAlarmHistory), strURL), IAlarmHistory)
    End Sub

    ''' <summary>
    ''' Builds one property set shared by the client and server sides of the channel, then hands it
    ''' to the IPC or TCP setup.
    ''' </summary>
    Private Sub setupRemotingChannels(ByVal ct As ChannelTypeEnum)
        Try
            'Set up client channel
            Dim Properties As New Dictionary(Of String, String)

            Properties.Add("authorizedGroup", "Everyone")
            ' Each engine has its own GUID in m_strId, so every instance gets a distinct client
            ' port name.
            Properties.Add("portName", "ClientPort" & m_strId)
            Properties.Add("port", CStr(s_intPortNumber))
            Properties.Add("exclusiveAddressUse", "false")
            ' The client side is given the same low filter level as the server provider below.
            Properties.Add("typeFilterLevel", TypeFilterLevel.Low.ToString)
            Properties.Add("name", "ebtapiClientChan")

            Dim clientProvider As New BinaryClientFormatterSinkProvider()


            'Set up server channel
            ' The service calls back with keys, numbers, enums and alarms only, which the low filter
            ' level takes; it refuses the object references and delegates that a peer could send.
            Dim serverProvider As New BinaryServerFormatterSinkProvider()
            serverProvider.TypeFilterLevel = TypeFilterLevel.Low

            ' For any other channel type neither branch runs, and no channel is registered.
            If (ct = ChannelTypeEnum.IPC) Then
                SetupIPCChannel(Properties, clientProvider, serverProvider)
            ElseIf (ct = ChannelTypeEnum.TCP) Then
                ' TCP adds a channel priority; SetupTCPChannel overwrites "port" and "name" on
                ' each attempt.
                Properties.Add("priority", "21")
                SetupTCPChannel(Properties, clientProvider, serverProvider)
            End If

            'Now register the well known service types
            RegisterWellKnownServiceTypes()
        Catch ncEx As NotSupportedException
            ' Each handler logs the channel type by name, for example "Failed to set up remoting
            ' channel for TCP - ...", then rethrows the original exception.
            logDebug.LogExceptionMessage(ncEx, String.Format("Failed to set up remoting channel for {0} - {1}", [Enum].GetName(GetType(ChannelTypeEnum), ct), ncEx.Message))
            Throw
        Catch aEx As ApplicationException
            logDebug.LogExceptionMessage(aEx, String.Format("Failed to set up remoting channel for {0} - {1}", [Enum].GetName(GetType(ChannelTypeEnum), ct), aEx.Message))
            Throw
        Catch ex As Exception
            logDebug.LogExceptionMessage(ex, String.Format("Failed to set up remoting channel for {0} - {1}", [Enum].GetName(GetType(ChannelTypeEnum), ct), ex.Message))
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Registers each interface type as a singleton service under a fixed URI. IMachine is
    ''' registered under "ICMachine", not "IMachine".
    ''' </summary>
    Private Sub RegisterWellKnownServiceTypes()
        RemotingConfiguration.RegisterWellKnownServiceType(GetType(IATC), "IATC", WellKnownObjectMode.Singleton)
        RemotingConfiguration.RegisterWellKnownServiceType(GetType(IATC2), "IATC2", WellKnownObjectMode.Singleton)
        RemotingConfiguration.RegisterWellKnownServiceType(GetType(IAxis), "IAxis", WellKnownObjectMode.Singleton)
        RemotingConfiguration.RegisterWellKnownServiceType(GetType(IBallScrew), "IBallScrew", WellKnownObjectMode.Singleton)
        RemotingConfiguration.RegisterWellKnownServiceType(GetType(ICoolant), "ICoolant", WellKnownObjectMode.Singleton)
        RemotingConfiguration.RegisterWellKnownServiceType(GetType(IIO), "IIO", WellKnownObjectMode.Singleton)
        RemotingConfiguration.RegisterWellKnownServiceType(GetType(IMachine), "ICMachine", WellKnownObjectMode.Singleton)
        RemotingConfiguration.RegisterWellKnownServiceType(GetType(IMOPTool), "IMOPTool", WellKnownObjectMode.Singleton)
        RemotingConfiguration.RegisterWellKnownServiceType(GetType(IOptionalParameter), "IOptionalParameter", WellKnownObjectMode.Singleton)
        RemotingConfiguration.RegisterWellKnownServiceType(GetType(IProgram), "IProgram", WellKnownObjectMode.Singleton)
        RemotingConfiguration.RegisterWellKnownServiceType(GetType(ISpec), "ISpec", WellKnownObjectMode.Singleton)
        RemotingConfiguration.RegisterWellKnownServiceType(GetType(ISpindle), "ISpindle", WellKnownObjectMode.Singleton)
        RemotingConfiguration.RegisterWellKnownServiceType(GetType(ITools), "ITools", WellKnownObjectMode.Singleton)
        RemotingConfiguration.RegisterWellKnownServiceType(GetType(ITools2), "ITools2", WellKnownObjectMode.Singleton)
        RemotingConfiguration.RegisterWellKnownServiceType(GetType(IVariables), "IVariables", WellKnownObjectMode.Singleton)
        RemotingConfiguration.RegisterWellKnownServiceType(GetType(IWorkpiece), "IWorkpiece", WellKnownObjectMode.Singleton)

        RemotingConfiguration.RegisterWellKnownServiceType(GetType(IAlarmHistory), "IAlarmHistory", WellKnownObjectMode.Singleton)
        RemotingConfiguration.RegisterWellKnownServiceType(GetType(IMachiningReport), "IMachiningReport", WellKnownObjectMode.Singleton)
        RemotingConfiguration.RegisterWellKnownServiceType(GetType(IOperatingHistory), "IOperatingHistory", WellKnownObjectMode.Singleton)
        RemotingConfiguration.RegisterWellKnownServiceType(GetType(IOperatingReport), "IOperatingReport", WellKnownObjectMode.Singleton)
        RemotingConfiguration.RegisterWellKnownServiceType(GetType(IOperationHistory), "IOperationHistory", WellKnownObjectMode.Singleton)

        RemotingConfiguration.RegisterWellKnownServiceType(GetType(IViews), "IViews", WellKnownObjectMode.Singleton)
    End Sub

    Private Sub SetupIPCChannel(ByVal properties As Dictionary(Of String, String), ByVal clientProvider As BinaryClientFormatterSinkProvider, ByVal serverProvider As BinaryServerFormatterSinkProvider)

        ' The same properties and providers serve both directions of the IPC channel; registering
        ' without security matches the TCP path.
        m_ipcChannel = New IpcChannel(properties, clientProvider, serverProvider)
        ChannelServices.RegisterChannel(m_ipcChannel, False)

    End Sub

    ''' <summary>
    ''' Builds the custom sink chain around the binary formatters, then tries ports from the base
    ''' port upward until a TcpChannel registers.
    ''' </summary>
    Private Sub SetupTCPChannel(ByVal properties As Dictionary(Of String, String), ByVal clientProvider As BinaryClientFormatterSinkProvider, ByVal serverProvider As BinaryServerFormatterSinkProvider)
        Dim intPort As Integer = s_intPortNumber
        Dim blnConnected As Boolean = False
        Dim exLast As Exception = Nothing

        Dim lstProviders As New List(Of SinkProviderData)

        Try
            ' Only a key longer than two characters is passed on. It goes in as the "key" property
            ' of a "customData" entry given to both custom sink providers; otherwise the list
            ' stays empty.
            If m_strEncryptionKey IsNot Nothing AndAlso m_strEncryptionKey.Length > 2 Then
                Dim provData As New SinkProviderData("customData")
                provData.Properties.Item("key") = m_strEncryptionKey
                lstProviders.Add(provData)
            End If
        Catch ex As Exception
            logDebug.LogExceptionMessage(ex, Nothing)
        End Try

        ' The loop has at most 256 attempts, for example 8007 through 8262 with the defaults.
        While intPort <= s_intPortMax
            Try
                properties("port") = intPort.ToString
                ' The channel name carries the port, so each attempt registers under a different
                ' name.
                properties("name") = "ebtapiClientChan" & intPort.ToString

                Dim custClientProvider As CustomClientSinkProvider
                Dim custServerProvider As CustomServerSinkProvider

                Dim hTab As New Hashtable
                hTab.Item("customSinkType") = ClientCustomSinkType
                Dim serverTab As New Hashtable
                serverTab.Item("customSinkType") = ServerCustomSinkType

                ' New custom providers are built on every attempt, each with its own type name and
                ' the same key data.
                custServerProvider = New CustomServerSinkProvider(serverTab, lstProviders)
                custClientProvider = New CustomClientSinkProvider(hTab, lstProviders)

                ' On the client side, messages are formatted first and then pass through the
                ' custom sink.
                clientProvider.Next = custClientProvider
                ' On the server side, the custom sink sees incoming data before the binary
                ' formatter deserializes it.
                custServerProvider.Next = serverProvider

                m_tcpChannel = New TcpChannel(properties, clientProvider, custServerProvider)
                ChannelServices.RegisterChannel(m_tcpChannel, False)
                ' The first successful registration ends the loop. If 8007 is taken and 8008 is
                ' free, the channel binds 8008 and the log says so.
                blnConnected = True
                logDebug.LogMessage("Connected via TCP on port " & intPort.ToString, EventLogEntryType.Information, logDebug.LoggingTypeEnum.Info)
                Exit While
            Catch ex As Exception
                exLast = ex
                ' The failure is kept as the inner exception in case every port fails, and the
                ' next port is tried.
                intPort += 1
            End Try
        End While

        If Not blnConnected Then
            ' Raised only when every port in the range failed, carrying the last error.
            Throw New ApplicationException(String.Format("Unable to setup TCP connection - No port is available from {0} to {1})", s_intPortNumber.ToString, s_intPortMax.ToString), exLast)
        End If
    End Sub
#End Region

#Region "Private Component Declarations" 'Note: All declarations shold be private if they are not being shared across all different clients
    'NOTE: If this object will hold ANY shared information then there should be a corresponding shared method to access it
    Private Enum ChannelTypeEnum
        TCP = 1
        IPC = 2
        HTTP = 3
    End Enum

    ''' <summary>
    ''' The base port shared by all engines; the shared constructor may replace it from the
    ''' registry.
    ''' </summary>
    Private Shared s_intPortNumber As Integer = 8007
    ''' <summary>
    ''' Upper bound of the port search, always 255 above the base. The shared constructor recomputes
    ''' it when it changes the base.
    ''' </summary>
    Private Shared s_intPortMax As Integer = s_intPortNumber + 255
    Private s_intMaxQueueItems As Integer = 5000

    Private Shared s_blnIPCConnection As Boolean = False
    Private Shared s_blnTCPConnection As Boolean = False
    ''' <summary>
    ''' One engine per normalized address; getConnectionEngine locks on its SyncRoot before reading
    ''' or adding entries.
    ''' </summary>
    Private Shared s_dictInstances As New Dictionary(Of String, CConnectionEngine)

    Private m_IVariables As IVariables
    Private m_IMachine As IMachine
    Private m_IIO As IIO
    Private m_IViews As IViews
    Private m_IMOPTool As IMOPTool
    Private m_IWorkpiece As IWorkpiece
    Private m_ITools2 As ITools2
    Private m_ITools As ITools
    Private m_ISpindle As ISpindle
    Private m_ISpec As ISpec
    Private m_IProgram As IProgram
    Private m_IOptionalParameter As IOptionalParameter
    Private m_IOperationHistory As IOperationHistory
    Private m_IOperatingReport As IOperatingReport
    Private m_IMachiningReport As IMachiningReport
    Private m_IOperatingHistory As IOperatingHistory
    Private m_IAlarmHistory As IAlarmHistory
    Private m_ICoolant As ICoolant
    Private m_IBallScrew As IBallScrew
    Private m_IAxis As IAxis
    Private m_IATC As IATC
    Private m_IATC2 As IATC2
    Private m_ipcChannel As IpcChannel
    Private m_tcpChannel As TcpChannel
#End Region

#Region "Private Variable Declarations"
    ''' <summary>
    ''' A new GUID per instance, used only to make the client port name unique.
    ''' </summary>
    Private m_strId As String = Guid.NewGuid.ToString
    ''' <summary>
    ''' Stays Nothing until a constructor has connected successfully.
    ''' </summary>
    Private m_strIPAddress As String = Nothing
    Private m_strEncryptionKey As String = Nothing
    Private m_isConnectionValid As Boolean = False

    Private m_syncInvokeObject As ISynchronizeInvoke
    ''' <summary>
    ''' Created empty by both constructors to hold InvokeVector entries.
    ''' </summary>
    Private m_queueEvents As Queue(Of InvokeVector)
    Private m_queueEventsLock As New Object
#End Region

End Class 'CConnectionEngine
