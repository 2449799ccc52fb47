''' <summary>
''' Serializable exception usable only inside this assembly; its constructors forward message and
''' inner exception to Exception, and Message returns the base text unchanged.
''' </summary>
<Serializable()> _
Friend Class EBTAPIException
  Inherits Exception
  'classes used for errors encountered while executing methods
  Public Sub New()
    MyBase.New
  End Sub

  Public Overrides ReadOnly Property Message() As String
    Get
      Return MyBase.Message
    End Get
  End Property

  Public Sub New(ByVal message As String, ByVal inner As Exception)
    MyBase.New(message, inner)
  End Sub

  Public Sub New(ByVal message As String)
    MyBase.New(message)
  End Sub
End Class
