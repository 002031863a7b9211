Imports System.IO
Imports Xunit

''' <summary>The session's log out and the key map reached from the main window's screens.</summary>
<Collection("TradingServer")>
Public Class SessionKeysTests

    ''' <summary>Log Out ends the session: the user's order and trade messages leave the broadcast line, message panel and trade ticker.</summary>
    <Fact>
    Public Sub LogOutClearsTheUsersMessagesAndTicker()
        Dim lfrmMain As frmMDI = StartTests.OpenMainWindow("trader1", "trade123")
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

    ''' <summary>Log Out takes the session's windows away: the exchange clock and the message screen (which only hides on closing), and its tab.</summary>
    <Fact>
    Public Sub LogOutClosesTheClockAndTheMessageScreensTabs()
        Dim lfrmMain As frmMDI = StartTests.OpenMainWindow("trader1", "trade123", {"ExchangeTime", "AllOrdersandTradeMessages"})
        Try
            Assert.True(modMDI.gfrmExchangeTime.Visible)
            Assert.Contains(lfrmMain.TabMenu.TabPages.Cast(Of TabPage), Function(p) p.Text.Contains("Messages"))
            lfrmMain.EndSession()
            Assert.False(modMDI.gfrmExchangeTime.Visible)
            Assert.Equal(0, lfrmMain.TabMenu.TabCount)
        Finally
            StartTests.CloseMainWindow(lfrmMain)
        End Try
    End Sub

    ''' <summary>File > Exit ends the program also once Broadcast Messages (which hides on closing) was opened: the main window closes.</summary>
    <Fact>
    Public Sub ExitEndsTheProgramAfterBroadcastMessages()
        Dim lfrmMain As frmMDI = StartTests.OpenMainWindow("trader1", "trade123", {"BroadcastMessages"})
        Try
            OrderEntryTests.ClickMenu(lfrmMain, "Exit")
            Assert.True(lfrmMain.IsDisposed)
        Finally
            If Not lfrmMain.IsDisposed Then StartTests.CloseMainWindow(lfrmMain)
        End Try
    End Sub

    ''' <summary>
    ''' Log Out and the next login bring back no screen of the old session: neither the Auction MBP (which queues its hide)
    ''' nor the tab of Exchange Messages closed with its X (which only hides).
    ''' </summary>
    <Fact>
    Public Sub LogOutLeavesNoScreenOfTheOldSessionInTheNext()
        Dim lfrmMain As frmMDI = StartTests.OpenMainWindow("trader1", "trade123", {"AuctionMbp", "BroadcastMessages"})
        Try
            modMDI.gfrmBroadCastMessages.Close()
            ' Log Out's steps: the session ends, the main window hides for the login and shows with the new session.
            lfrmMain.EndSession()
            lfrmMain.Hide()
            Dim lstrMessage As String = Nothing
            StartTests.StartMainWindow(lfrmMain, lstrMessage, "ActivityLog")
            Assert.False(modMDI.gfrmAuctionMBP.Visible)
            Assert.Equal({"Activity Log"}, lfrmMain.TabMenu.TabPages.Cast(Of TabPage).Select(Function(p) p.Text))
        Finally
            StartTests.CloseMainWindow(lfrmMain)
        End Try
    End Sub

    ''' <summary>A screen's tab follows the screen: the Trade Book closed with its X (it only hides) loses its tab, and gets it back when opened again.</summary>
    <Fact>
    Public Sub TabGoesWithAScreenThatHidesAndComesBackWithIt()
        Dim lfrmMain As frmMDI = StartTests.OpenMainWindow("trader1", "trade123", {"MyTradeBook"})
        Dim lfnTabs As Func(Of String()) = Function() lfrmMain.TabMenu.TabPages.Cast(Of TabPage).Select(Function(p) p.Text).ToArray
        Try
            Dim lfrmBook As frmListTrades = Application.OpenForms.OfType(Of frmListTrades)().Single
            Assert.Contains(lfrmBook.Text, lfnTabs())
            lfrmBook.Close()
            Assert.True(StartTests.WaitFor(Function() Not lfrmBook.Visible, 3000))
            Assert.DoesNotContain(lfrmBook.Text, lfnTabs())
            OrderEntryTests.ClickMenu(lfrmMain, "MyTradeBook")
            Assert.True(lfrmBook.Visible)
            Assert.Contains(lfrmBook.Text, lfnTabs())
        Finally
            StartTests.CloseMainWindow(lfrmMain)
        End Try
    End Sub

    ''' <summary>A key of the main window's key map pressed in the market depth window (an owned window) runs its command: F3, the order book.</summary>
    <Fact>
    Public Sub MappedKeyInTheMarketDepthRunsTheMainWindowsCommand()
        ' trader1 (user 2) starts from the Standard keys beside the program (the runner's folder here).
        Directory.CreateDirectory(Path.Combine(Application.StartupPath, "2"))
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "KeyMap2.db"), Path.Combine(Application.StartupPath, "2", "KeyMap.db"), True)
        Dim lfrmMain As frmMDI = StartTests.OpenMainWindow("trader1", "trade123")
        Try
            lfrmMain.ShowMarketByPrice(Nothing)
            GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(modMDI.gfrmMarketByPrice, {New KeyEventArgs(Keys.F3)})
            Assert.True(StartTests.WaitFor(Function() Application.OpenForms.OfType(Of frmListOrders)().Any(Function(f) f.Visible), 3000))
        Finally
            StartTests.CloseMainWindow(lfrmMain)
        End Try
    End Sub

End Class
