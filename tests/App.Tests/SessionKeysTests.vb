Imports Xunit

''' <summary>The session's log out and the key map reached from the main window's screens.</summary>
<Collection("TradingServer")>
Public Class SessionKeysTests

    ''' <summary>Log Out ends the session: the user's order and trade messages leave the broadcast line, message panel and trade ticker.</summary>
    <Fact>
    Public Sub LogOutClearsTheUsersMessagesAndTicker()
        Dim lfrmMain As frmMDI = ATSJobsTests.OpenMainWindow("trader1", "trade123")
        Try
            lfrmMain.OrderSentShowBroadCastMsg("Trade 5000001 ACC 1 @ 1795.20", Constants.General.BUY_VALUE)
            lfrmMain.sbarTradeTicker.Items.Add("ACC EQ 1 @ 1795.20")
            Assert.True(StartTests.WaitFor(Function() lfrmMain.lstMessageBoard.Items.Count = 1, 2000))
            lfrmMain.EndSession()
            Assert.Equal("", lfrmMain.txtBroadcast.Text)
            Assert.Empty(lfrmMain.lstMessageBoard.Items)
            Assert.Empty(lfrmMain.sbarTradeTicker.Items)
        Finally
            StartTests.CloseMainWindow(lfrmMain)
        End Try
    End Sub

End Class
