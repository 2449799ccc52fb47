''' <summary>
''' Serializable exception whose constructors pass the message and inner exception straight to
''' Exception; the Message override returns the base message unchanged.
''' </summary>
<Serializable()> _
Public Class CRegistrationException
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
