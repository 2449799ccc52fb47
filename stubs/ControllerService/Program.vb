' Stand-in for the machine-tool controller's API service, which commands a machine and can't be
' had here. It publishes one object, built on MachineState, as MCEngineURI on the IPC channel
' MCEngineIPCChannel and on TCP (port 8007, or --port N), where the client library's own sinks
' decrypt and encrypt for the key given by --key K. Each line typed on its console is operator
' input to the machine (see MachineState.Input).
Imports System.Collections
Imports System.Runtime.Remoting
Imports System.Runtime.Remoting.Channels
Imports System.Runtime.Remoting.Channels.Ipc
Imports System.Runtime.Remoting.Channels.Tcp
Imports System.Runtime.Serialization.Formatters
Imports Lorvelio.CMEBTAPI

Module Program
  Sub Main(ByVal args() As String)
    Dim port As Integer = 8007
    Dim key As String = Nothing
    For i As Integer = 0 To args.Length - 2
      If args(i) = "--port" Then port = CInt(args(i + 1))
      If args(i) = "--key" Then key = args(i + 1)
    Next

    ' TCP first: a callback to a client that has both channels goes over TCP.
    Dim keyData As New List(Of SinkProviderData)
    If key IsNot Nothing AndAlso key.Length > 2 Then
      keyData.Add(New SinkProviderData("customData"))
      keyData(0).Properties("key") = key
    End If
    Dim tcpServer As New CustomServerSinkProvider(New Hashtable From {{"customSinkType", "Lorvelio.CMEBTAPI.serverSink, Lorvelio.CMEBTAPI"}}, keyData)
    tcpServer.Next = New BinaryServerFormatterSinkProvider() With {.TypeFilterLevel = TypeFilterLevel.Full}
    Dim tcpClient As New BinaryClientFormatterSinkProvider()
    tcpClient.Next = New CustomClientSinkProvider(New Hashtable From {{"customSinkType", "Lorvelio.CMEBTAPI.clientSink, Lorvelio.CMEBTAPI"}}, keyData)
    ChannelServices.RegisterChannel(New TcpChannel(New Hashtable From {{"port", port}, {"name", "tcp"}, {"priority", 2}}, tcpClient, tcpServer), False)
    Dim ipcServer As New BinaryServerFormatterSinkProvider() With {.TypeFilterLevel = TypeFilterLevel.Full}
    ChannelServices.RegisterChannel(New IpcChannel(New Hashtable From {{"portName", "MCEngineIPCChannel"}, {"name", "ipc"}, {"priority", 1}, {"authorizedGroup", "Everyone"}}, New BinaryClientFormatterSinkProvider(), ipcServer), False)

    Dim interfaces As IEnumerable(Of Type) = GetType(Base.IConnect).Assembly.GetExportedTypes().Where(Function(t) t.IsInterface)
    Dim service As MarshalByRefObject = CType(Activator.CreateInstance(ServiceTypeBuilder.Build(interfaces)), MarshalByRefObject)
    RemotingServices.Marshal(service, "MCEngineURI")
    Console.WriteLine("Controller service stand-in on ipc://MCEngineIPCChannel and tcp port {0}{1}", port, If(keyData.Count > 0, ", with a key", ""))

    Dim line As String = Console.ReadLine()
    While line IsNot Nothing
      Try
        If line.Trim().Length > 0 Then ServiceObject.State.Input(line)
        Console.WriteLine("Taken: {0}", line)
      Catch ex As Exception
        Console.WriteLine("Not taken: {0}", ex.Message)
      End Try
      line = Console.ReadLine()
    End While
    System.Threading.Thread.Sleep(System.Threading.Timeout.Infinite)
  End Sub
End Module
