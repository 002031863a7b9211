' Checks that a screen which closes itself during its Load event, opened from the ActivityLog menu
' item, leaves the main window open. A timer dismisses message boxes while the test logs in,
' starts the session and clicks the item.
Imports Xunit

''' <summary>A screen opened from the main window's menu that closes itself while loading.</summary>
<Collection("TradingServer")>
Public Class ScreenCloseTests

    <Fact>
    Public Sub ScreenClosingInItsLoadLeavesTheMainWindowOpen()
        ' Every 100 ms the timer closes the first visible modal message box it finds, so a dialog
        ' raised during login or session start cannot block the test.
        Dim lobjTimer As New Timer() With {.Interval = 100}
        AddHandler lobjTimer.Tick, Sub()
                                       For Each lfrmOpen As Form In Application.OpenForms
                                           If lfrmOpen.Visible AndAlso lfrmOpen.Modal AndAlso (lfrmOpen.GetType.Name = "frmMyMessage" OrElse lfrmOpen.GetType.Name = "MessageBoxForm") Then lfrmOpen.Close() : Return
                                       Next
                                   End Sub
        lobjTimer.Start()
        Using lfrmLogin As New frmLogin
            lfrmLogin.Show()
            lfrmLogin.txtLoginId.Text = "admin"
            lfrmLogin.txtPassword.Text = "admin123"
            lfrmLogin.chkRetainLastLogin.Checked = False
            Assert.True(lfrmLogin.Login())
        End Using
        modMDI.gfrmMDIMain = New frmMDI
        Dim lfrmMain As frmMDI = modMDI.gfrmMDIMain
        Try
            lfrmMain.StartSession()
            lfrmMain.Show()
            Dim lobjClient As MdiClient = lfrmMain.Controls.OfType(Of MdiClient)().First()
            ' Each form added to the MDI client gets a Load handler that closes it, so the screen
            ' opened from the menu closes itself while loading.
            AddHandler lobjClient.ControlAdded, Sub(s, e)
                                                    AddHandler CType(e.Control, Form).Load, Sub(f, ev)
                                                                                                CType(f, Form).Close()
                                                                                            End Sub
                                                End Sub
            lfrmMain.FindMenuItem(lfrmMain.Menu.MenuItems, "ActivityLog").PerformClick()
            ' Pumps messages for about 200 ms (10 × 20 ms) so the queued Load and close run before
            ' the asserts.
            For i As Integer = 1 To 10 : Application.DoEvents() : Threading.Thread.Sleep(20) : Next
            Assert.False(lfrmMain.IsDisposed)
            Assert.True(lfrmMain.Visible)
        Finally
            lobjTimer.Dispose()
            ' Runs even when an assertion fails, so the timer stops and the main window closes for
            ' the next test.
            StartTests.CloseMainWindow(lfrmMain)
        End Try
    End Sub

End Class
