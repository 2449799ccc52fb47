Imports System.IO
Imports System.Runtime.Remoting.Channels
Imports System.Runtime.Remoting.Messaging

''' <summary>
''' A channel sink that sees every request stream and every response stream on its way, client or
''' server side: a derived sink changes them in ProcessRequest and ProcessResponse, and the state
''' that ProcessRequest sets reaches ProcessResponse of the same call.
''' </summary>
Friend MustInherit Class BaseCustomSink
  Implements IServerChannelSink, IClientChannelSink

  ''' <summary>
  ''' SetNext fills these; which of the two is set depends on which interfaces the next sink
  ''' implements.
  ''' </summary>
  Private m_nextServerSink As IServerChannelSink
  Private m_nextClientSink As IClientChannelSink

  ''' <summary>
  ''' What the sink type's Shared Init left for the provider that made this sink.
  ''' </summary>
  Friend PerProviderState As Object

  ''' <summary>
  ''' May replace the stream, and the replacement is what goes on down the chain; the state it sets
  ''' is handed to ProcessResponse of the same call.
  ''' </summary>
  Protected MustOverride Sub ProcessRequest(ByVal message As IMessage, ByVal headers As ITransportHeaders, ByRef stream As Stream, ByRef state As Object)
  ''' <summary>
  ''' Receives the state from ProcessRequest; message is Nothing on the asynchronous client path.
  ''' </summary>
  Protected MustOverride Sub ProcessResponse(ByVal message As IMessage, ByVal headers As ITransportHeaders, ByRef stream As Stream, ByVal state As Object)

  Public ReadOnly Property Properties() As IDictionary Implements IChannelSinkBase.Properties
    Get
      ' Returns a new empty table on each call, so nothing written through it is kept.
      Return New Hashtable()
    End Get
  End Property

  ''' <summary>
  ''' Must run before the first message. The side whose interface the next sink lacks stays Nothing,
  ''' and a call on that side would then fail.
  ''' </summary>
  Friend Sub SetNext(ByVal nextSink As Object)
    m_nextServerSink = TryCast(nextSink, IServerChannelSink)
    m_nextClientSink = TryCast(nextSink, IClientChannelSink)
  End Sub

#Region "Server side"
  Public ReadOnly Property NextServerSink() As IServerChannelSink Implements IServerChannelSink.NextChannelSink
    Get
      Return m_nextServerSink
    End Get
  End Property

  ''' <summary>
  ''' The sink pushes itself and its state before passing on, so if the next sink answers Async, the
  ''' same state comes back through AsyncProcessResponse. Only a Complete answer is processed here;
  ''' OneWay gets no response processing.
  ''' </summary>
  Public Function ProcessMessage(ByVal sinkStack As IServerChannelSinkStack, ByVal requestMsg As IMessage, ByVal requestHeaders As ITransportHeaders, ByVal requestStream As Stream, ByRef responseMsg As IMessage, ByRef responseHeaders As ITransportHeaders, ByRef responseStream As Stream) As ServerProcessing Implements IServerChannelSink.ProcessMessage
    Dim state As Object = Nothing
    ProcessRequest(requestMsg, requestHeaders, requestStream, state)
    sinkStack.Push(Me, state)
    ' requestStream is the stream that ProcessRequest may have replaced.
    Dim processing As ServerProcessing = m_nextServerSink.ProcessMessage(sinkStack, requestMsg, requestHeaders, requestStream, responseMsg, responseHeaders, responseStream)
    If processing = ServerProcessing.Complete Then
      ProcessResponse(responseMsg, responseHeaders, responseStream, state)
    End If
    Return processing
  End Function

  Public Sub AsyncProcessResponse(ByVal sinkStack As IServerResponseChannelSinkStack, ByVal state As Object, ByVal msg As IMessage, ByVal headers As ITransportHeaders, ByVal stream As Stream) Implements IServerChannelSink.AsyncProcessResponse
    ProcessResponse(msg, headers, stream, state)
    ' Hands the processed response back down the stack to the sinks that came before this one.
    sinkStack.AsyncProcessResponse(msg, headers, stream)
  End Sub

  Public Function GetResponseStream(ByVal sinkStack As IServerResponseChannelSinkStack, ByVal state As Object, ByVal msg As IMessage, ByVal headers As ITransportHeaders) As Stream Implements IServerChannelSink.GetResponseStream
    ' Nothing means this sink supplies no response stream, so the channel makes its own.
    Return Nothing
  End Function
#End Region

#Region "Client side"
  Public ReadOnly Property NextClientSink() As IClientChannelSink Implements IClientChannelSink.NextChannelSink
    Get
      Return m_nextClientSink
    End Get
  End Property

  ''' <summary>
  ''' Runs the request, the next sink, then the response with the same state. The stream that
  ''' ProcessResponse substitutes is what the caller receives through the ByRef argument.
  ''' </summary>
  Public Sub ProcessMessage(ByVal msg As IMessage, ByVal requestHeaders As ITransportHeaders, ByVal requestStream As Stream, ByRef responseHeaders As ITransportHeaders, ByRef responseStream As Stream) Implements IClientChannelSink.ProcessMessage
    Dim state As Object = Nothing
    ProcessRequest(msg, requestHeaders, requestStream, state)
    m_nextClientSink.ProcessMessage(msg, requestHeaders, requestStream, responseHeaders, responseStream)
    ProcessResponse(msg, responseHeaders, responseStream, state)
  End Sub

  Public Sub AsyncProcessRequest(ByVal sinkStack As IClientChannelSinkStack, ByVal msg As IMessage, ByVal headers As ITransportHeaders, ByVal stream As Stream) Implements IClientChannelSink.AsyncProcessRequest
    Dim state As Object = Nothing
    ProcessRequest(msg, headers, stream, state)
    ' The pushed state comes back to AsyncProcessResponse when the reply arrives.
    sinkStack.Push(Me, state)
    m_nextClientSink.AsyncProcessRequest(sinkStack, msg, headers, stream)
  End Sub

  Public Sub AsyncProcessResponse(ByVal sinkStack As IClientResponseChannelSinkStack, ByVal state As Object, ByVal headers As ITransportHeaders, ByVal stream As Stream) Implements IClientChannelSink.AsyncProcessResponse
    ' No message is at hand on this path, so Nothing is passed.
    ProcessResponse(Nothing, headers, stream, state)
    sinkStack.AsyncProcessResponse(headers, stream)
  End Sub

  Public Function GetRequestStream(ByVal msg As IMessage, ByVal headers As ITransportHeaders) As Stream Implements IClientChannelSink.GetRequestStream
    ' Nothing means the caller creates the request stream.
    Return Nothing
  End Function
#End Region

End Class
