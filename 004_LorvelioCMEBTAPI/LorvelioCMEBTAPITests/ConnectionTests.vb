Imports Xunit

<Collection("stand-in")>
Public Class ConnectionTests
  Private ReadOnly m_standIn As StandIn

  Public Sub New(ByVal standIn As StandIn)
    m_standIn = standIn
  End Sub

  ''' <summary>Connects to address (with the key after a '|'), then writes and reads a value.</summary>
  Private Shared Function ConnectAndRoundTrip(ByVal addressAndKey As String) As Object
    Dim parts() As String = addressAndKey.Split("|"c)
    Dim connection As New CMachineConnection(parts(0), key:=If(parts.Length > 1, parts(1), Nothing))
    connection.Connect()
    Dim machine As New CMachine(connection)
    machine.SetPowerOnTime(500)
    machine.AddPowerOnTime(7)
    Return String.Format("{0} {1}", connection.Connected, machine.GetPowerOnTime())
  End Function

  <Fact>
  Public Sub ConnectsLocallyOverIpc()
    Dim connection As New CMachineConnection(Nothing)
    Assert.False(connection.Connected)
    connection.Connect()
    Assert.True(connection.Connected)
    Dim machine As New CMachine(connection)
    machine.SetPowerOnTime(42)
    Assert.Equal(42, machine.GetPowerOnTime())
  End Sub

  <Fact>
  Public Sub ConnectsToANonLocalAddressOverTcpWithAndWithoutKey()
    Assert.Equal("True 507", StandIn.InOwnDomain(AddressOf ConnectAndRoundTrip, "127.0.0.2"))
    Assert.Equal("True 507", StandIn.InOwnDomain(AddressOf ConnectAndRoundTrip, "127.0.0.3|" & StandIn.Key))
  End Sub

  <Fact>
  Public Sub AKeyOfMoreThanTwoCharactersEncryptsTheRequests()
    ' Two characters are no key: the request goes plain, and the service answers it.
    Assert.Equal("True 507", StandIn.InOwnDomain(AddressOf ConnectAndRoundTrip, "127.0.0.4|ab"))
    ' Three are: the service can't read a request encrypted under another key.
    Dim refused = Assert.Throws(Of ApplicationException)(Sub() StandIn.InOwnDomain(AddressOf ConnectAndRoundTrip, "127.0.0.5|abc"))
    Assert.StartsWith("Unable to connect to", refused.Message)
  End Sub

  Private Shared Function ConnectWhereNothingListens(ByVal address As String) As Object
    ' The port setting, in a registry of this test's own, names a port above the default range
    ' that no service listens on.
    Dim registry As String = System.IO.Path.Combine(System.IO.Path.GetTempPath(), Guid.NewGuid().ToString())
    Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", registry)
    Try
      Microsoft.Win32.Registry.LocalMachine.CreateSubKey("SOFTWARE\VELNENEX\Thinc-API").SetValue("port", "9007")
      Dim connection As New CMachineConnection(address)
      connection.Connect()
      Return connection.Connected
    Finally
      Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", Nothing)
      System.IO.Directory.Delete(registry, True)
    End Try
  End Function

  <Fact>
  Public Sub NoServiceAnsweringGivesAClearApplicationException()
    Dim refused = Assert.Throws(Of ApplicationException)(Sub() StandIn.InOwnDomain(AddressOf ConnectWhereNothingListens, "127.0.0.6"))
    Assert.StartsWith("Unable to connect to", refused.Message)
    Assert.Contains("IP Address = 127.0.0.6", refused.Message)
    ' The client's own channel opens on a port of the setting's range, so the refusal is the service's.
    Assert.DoesNotContain("No port is available", refused.Message)
  End Sub
End Class
