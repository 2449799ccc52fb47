' Switches the displayed screen, chosen by panel group and screen name.
Namespace Views
    Public Interface IViews

        'スクリーンを切替する
        Sub ChangeScreen(ByVal enPanelGroup As Lorvelio.CMEBTAPI.Enumerations.PanelGroupEnum, ByVal strScreenName As String)

    End Interface
End Namespace
