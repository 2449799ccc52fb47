Imports System.Reflection
Imports System.Runtime.Remoting.Channels

''' <summary>
''' Makes the sink named by the "customSinkType" property for each channel, after calling that
''' type's Shared Init once with each provider data (the key, when one is set).
''' </summary>
Friend Class CustomSinkFactory
  Private ReadOnly m_sinkType As Type
  Private m_state As Object

  Public Sub New(ByVal properties As IDictionary, ByVal providerData As ICollection)
    m_sinkType = Type.GetType(CStr(properties("customSinkType")), True)
    Dim init As MethodInfo = m_sinkType.GetMethod("Init", BindingFlags.Public Or BindingFlags.Static)
    If init IsNot Nothing AndAlso providerData IsNot Nothing Then
      For Each data As SinkProviderData In providerData
        Dim args() As Object = {data, m_state}
        init.Invoke(Nothing, args)
        m_state = args(1)
      Next
    End If
  End Sub

  Public Function CreateSink(ByVal nextSink As Object) As BaseCustomSink
    Dim sink As BaseCustomSink = CType(Activator.CreateInstance(m_sinkType, True), BaseCustomSink)
    sink.PerProviderState = m_state
    sink.SetNext(nextSink)
    Return sink
  End Function
End Class

Friend Class CustomClientSinkProvider
  Implements IClientChannelSinkProvider

  Private ReadOnly m_factory As CustomSinkFactory
  Private m_next As IClientChannelSinkProvider

  Public Sub New(ByVal properties As IDictionary, ByVal providerData As ICollection)
    m_factory = New CustomSinkFactory(properties, providerData)
  End Sub

  Public Property [Next]() As IClientChannelSinkProvider Implements IClientChannelSinkProvider.Next
    Get
      Return m_next
    End Get
    Set(ByVal value As IClientChannelSinkProvider)
      m_next = value
    End Set
  End Property

  Public Function CreateSink(ByVal channel As IChannelSender, ByVal url As String, ByVal remoteChannelData As Object) As IClientChannelSink Implements IClientChannelSinkProvider.CreateSink
    Return m_factory.CreateSink(m_next.CreateSink(channel, url, remoteChannelData))
  End Function
End Class

Friend Class CustomServerSinkProvider
  Implements IServerChannelSinkProvider

  Private ReadOnly m_factory As CustomSinkFactory
  Private m_next As IServerChannelSinkProvider

  Public Sub New(ByVal properties As IDictionary, ByVal providerData As ICollection)
    m_factory = New CustomSinkFactory(properties, providerData)
  End Sub

  Public Property [Next]() As IServerChannelSinkProvider Implements IServerChannelSinkProvider.Next
    Get
      Return m_next
    End Get
    Set(ByVal value As IServerChannelSinkProvider)
      ' Mono ends the chain with its dispatch provider when a channel is made and keeps it there
      ' when the channel then can't listen, so the next port's try can't chain past it: drop it.
      Dim provider As IServerChannelSinkProvider = value
      While provider IsNot Nothing AndAlso provider.Next IsNot Nothing
        If provider.Next.GetType().Name = "ServerDispatchSinkProvider" Then provider.Next = Nothing
        provider = provider.Next
      End While
      m_next = value
    End Set
  End Property

  Public Function CreateSink(ByVal channel As IChannelReceiver) As IServerChannelSink Implements IServerChannelSinkProvider.CreateSink
    Return m_factory.CreateSink(m_next.CreateSink(channel))
  End Function

  Public Sub GetChannelData(ByVal channelData As IChannelDataStore) Implements IServerChannelSinkProvider.GetChannelData
    m_next.GetChannelData(channelData)
  End Sub
End Class
