''' <summary>
''' serverSink's client-side counterpart: with a key, it encrypts each request and marks it with
''' the "e" header; it decrypts each reply that the server marked "e".
''' </summary>
Friend Class clientSink
  Inherits BaseCustomSink

  ''' <summary>
  ''' Leaves the key's encryption as the provider's state, so each connection keeps its own key.
  ''' </summary>
  Public Shared Sub Init(ByVal data As System.Runtime.Remoting.Channels.SinkProviderData, ByRef perProviderState As Object)
    If data.Properties("key") IsNot Nothing Then
      perProviderState = New encryption(data.Properties("key").ToString)
    End If
  End Sub

  Protected Overrides Sub ProcessRequest(ByVal message As System.Runtime.Remoting.Messaging.IMessage, ByVal headers As System.Runtime.Remoting.Channels.ITransportHeaders, ByRef stream As System.IO.Stream, ByRef state As Object)
    Dim encryptionHelper As encryption = TryCast(PerProviderState, encryption)
    If encryptionHelper IsNot Nothing Then
      stream = encryptionHelper.Encrypt(stream)
      headers("e") = "1"
    End If
  End Sub

  Protected Overrides Sub ProcessResponse(ByVal message As System.Runtime.Remoting.Messaging.IMessage, ByVal headers As System.Runtime.Remoting.Channels.ITransportHeaders, ByRef stream As System.IO.Stream, ByVal state As Object)
    If headers("e") IsNot Nothing Then
      stream = CType(PerProviderState, encryption).Decrypt(stream)
    End If
  End Sub

End Class
