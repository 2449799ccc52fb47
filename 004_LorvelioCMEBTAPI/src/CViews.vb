Public Class CViews
    Inherits CBase
    Implements IDisposable

    Private m_ConnectionEngine As CConnectionEngine
    Private disposed As Boolean = False
    Private m_IViews As Views.IViews
    Private m_strClientId As String = Guid.NewGuid.ToString()

    Public Sub New(ByVal machConn As CMachineConnection)
        If (Not machConn.Connected) Then Throw New Exception("The connection object supplied has not been connected to a valid NC.")
        m_ConnectionEngine = machConn.validatedConnectionEngine
        m_IViews = m_ConnectionEngine.iViews
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        System.GC.SuppressFinalize(Me)
    End Sub

    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not disposed Then
            If disposing Then
                disposed = True
            End If
        End If
    End Sub

    ' The following method allows the user to interact with the screen change captured. Let's say, the front end application needs to perform a screen change based upon a push button action. In this case, user will use this method to notify the driver to make a screen change to the requested screen.
    Public Sub ChangeScreen(ByVal enPanelGroup As Enumerations.PanelGroupEnum, ByVal strScreenName As String)
        ' strScreenName is passed through unchecked, so an unknown name is left for the controller
        ' to reject.
        m_IViews.ChangeScreen(enPanelGroup, strScreenName)
    End Sub

End Class
