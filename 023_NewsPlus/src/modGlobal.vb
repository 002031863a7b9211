''' <summary>
''' Values NewsPlus shares between its window and its classes.
''' </summary>
Public Module modGlobal

    ''' <summary>
    ''' Caption of every message box of NewsPlus.
    ''' </summary>
    Public Const AppTitle As String = "NewsPlus"

    ''' <summary>
    ''' Milliseconds between two refreshes of all feeds (5 minutes). It must be above 0, because
    ''' MainWindow builds its System.Timers.Timer with it.
    ''' </summary>
    Public gintRssRefreshInterval As Integer = 300000

    ''' <summary>
    ''' The disclaimer that scrolls along the bottom of the window and that CustomPopupWPF shows in
    ''' full.
    ''' </summary>
    Public Function GetDisclimarInOnline() As String
        Return "News items are shown as published by the feeds listed in NewsPlus. They are for information only and are not advice to buy or sell any security. The sources alone are responsible for their content."
    End Function

End Module
