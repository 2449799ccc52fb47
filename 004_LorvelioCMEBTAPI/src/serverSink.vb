''' <summary>
''' Channel sink that decrypts requests carrying an "e" transport header and encrypts their
''' responses, tagging them with the same header. ProcessRequest records in state that decryption
''' happened, and ProcessResponse encrypts only when that state is set, so plaintext requests get
''' plaintext replies. Errors in either step are swallowed, leaving the stream as it was.
''' </summary>
Friend Class serverSink
  Inherits BaseCustomSink
  Shared encryptionHelper As encryption
  Private m_serverSinkId As String = System.Guid.NewGuid.ToString
  Public Shared Sub Init(ByVal data As System.Runtime.Remoting.Channels.SinkProviderData, ByRef perProviderState As Object)

    Try

      encryptionHelper = New encryption(data.Properties("key").ToString)
    Catch ex As Exception
      ' A missing "key" property makes ToString throw, so the shared helper falls back to the
      ' parameterless constructor.
      encryptionHelper = New encryption
    End Try

  End Sub


  Protected Overrides Sub ProcessRequest(ByVal message As System.Runtime.Remoting.Messaging.IMessage, ByVal headers As System.Runtime.Remoting.Channels.ITransportHeaders, ByRef stream As System.IO.Stream, ByRef state As Object)
    Try
      If Not headers("e") Is Nothing Then
        stream = encryptionHelper.Decrypt(stream)
        state = True
      End If
    Catch ex As Exception

    End Try
  End Sub

  Protected Overrides Sub ProcessResponse(ByVal message As System.Runtime.Remoting.Messaging.IMessage, ByVal headers As System.Runtime.Remoting.Channels.ITransportHeaders, ByRef stream As System.IO.Stream, ByVal state As Object)
    Try
      If Not (state Is Nothing) Then
        stream = encryptionHelper.Encrypt(stream)
        headers("e") = "1"
      End If
    Catch ex As Exception

    End Try
  End Sub


End Class
