' Declares a contract for objects reporting whether they currently hold a connection.
Imports Lorvelio.CMEBTAPI.Base
#Region " IConnect Interface "
Namespace Base
''' <summary>
''' Connection interface
''' </summary>
Public Interface IConnect
  ReadOnly Property Connected() As Boolean
End Interface
End Namespace
#End Region
