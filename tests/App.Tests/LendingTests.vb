Imports Xunit

''' <summary>The VELROREN (lending and borrowing) jobs against the trading-server stand-in: a lending trade from the order screen, its book, early recall, open interest and trade file.</summary>
<Collection("TradingServer")>
Public Class LendingTests

    ''' <summary>The session user's trades of the symbol in the stand-in's trade book, as "exchange|market|side|quantity|price".</summary>
    Private Shared Function ListedTrades(ByVal pstrSymbol As String) As List(Of String)
        Dim lobjReply As New RecordSplitter.RecordHelper(modMDI.GetDataFromServer(Constants.OrderConstants.URL_LIST_TRADE, New String(6) {}, New String(6) {}, False, Nothing, False, ""))
        Return Enumerable.Range(5, Math.Max(0, lobjReply.records.Length - 6)).Where(Function(r) lobjReply.getFieldByName(r, "Symbol", 1) = pstrSymbol).
            Select(Function(r) String.Join("|", {"Exch", "Market", "Buy/Sell", "Qty", "Price"}.Select(Function(c) lobjReply.getFieldByName(r, c, 1)))).ToList
    End Function

    ''' <summary>The open interest SLB OI's request (ListVELRORENOpenInt) gives the ZALVITRO lending contract, 0 when it lists none.</summary>
    Private Shared Function OpenInterest() As Long
        Dim lobjReply As New RecordSplitter.RecordHelper(modMDI.GetDataFromServer("ListVELRORENOpenInt", New String(1) {}, New String(1) {}, False, Nothing, False, ""))
        Dim lintRow As Integer = Enumerable.Range(5, Math.Max(0, lobjReply.records.Length - 5)).FirstOrDefault(Function(r) lobjReply.getFieldByName(r, "Exch", 1) = Constants.General.EX_ZALVITRO AndAlso lobjReply.getFieldByName(r, "Series", 1) = "MCF")
        Return If(lintRow = 0, 0, CLng(lobjReply.getFieldByName(lintRow, "Open Interest", 1)))
    End Function

    ''' <summary>
    ''' The ZALVITRO lending contract picked in a watch, Sell (the watch's F2) lends 5 from the order screen (Enter, then Ctrl to
    ''' confirm); VELROREN > VELROREN Trades lists the trade, and its Early Recall/Return recalls 2 of it (a quantity above the
    ''' trade's is refused first); SLB OI shows the contract's open interest grown by the 3 still lent.
    ''' </summary>
    <Fact>
    Public Sub LendingTradeIsListedRecalledAndCountedInTheOpenInterest()
        Dim lfrmMain As frmMDI = StartTests.OpenMainWindow("trader2", "trade456")
        Try
            Dim lstrMessage As String = Nothing
            Dim llngOpenBefore As Long = OpenInterest()
            modMDI.gstrTransactionPwd = "trade456"
            ' The watch publishes the row's market and the masters' id of its contract.
            modMDI.gintCurrentSegment = CInt(Constants.General.SELRANEX_VELROREN_VALUE)
            modMDI.gstrFNOExchange = Constants.General.EX_ZALVITRO
            modMDI.glngFNOToken = 70101
            lstrMessage = OrderEntryTests.ClickMenu(lfrmMain, "SellOrderCM")
            Dim lctlRow As OrderEntry.BuySellFuturesControl = MonoCallsTests.Find(Of OrderEntry.BuySellFuturesControl)(modMDI.gfrmFloatingOrder)
            StartTests.WaitFor(Function() False, 500)
            lctlRow.txtVolume.Text = "5"
            lctlRow.txtPrice.Text = "12.30"
            MonoCallsTests.PressKey(lctlRow.txtPrice, Keys.Return, lstrMessage)
            Assert.True(lctlRow.lblConfirm.Visible, lstrMessage)
            Threading.Thread.Sleep(400)
            MonoCallsTests.PressKey(lctlRow.lblConfirm, Keys.ControlKey, lstrMessage)
            Assert.True(StartTests.WaitFor(Function() ListedTrades("ACC").Contains("ZALVITRO|VELROREN|SELL|5|12.30"), 5000), lstrMessage & String.Join(";", ListedTrades("ACC")))

            OrderEntryTests.ClickMenu(lfrmMain, "MyVELRORENTrades")
            Dim lfrmBook As frmListVELRORENTrades = ATSJobsTests.OpenForm(Of frmListVELRORENTrades)()
            lfrmBook.cmdFind.PerformClick()
            Assert.Contains(BooksTests.ListedRows("frmListVELRORENTrades", "70101"), Function(r) r.Contains("|70101|"))
            Dim lintRow As Integer = Enumerable.Range(0, lfrmBook.ctlInheritedList.Items.Count).First(Function(i) lfrmBook.ctlInheritedList.Items(i).SubItems.Cast(Of ListViewItem.ListViewSubItem).Any(Function(s) s.Text = "70101"))
            lfrmBook.ctlInheritedList.Items(lintRow).Selected = True
            lfrmBook.btnEarlyRecall.PerformClick()
            Dim lfrmRecall As frmEarlyRecallReturn = ATSJobsTests.OpenForm(Of frmEarlyRecallReturn)()
            Assert.Equal("Early Recall", lfrmRecall.Text)
            Assert.Equal("5", lfrmRecall.txtQuantity.Text)
            lfrmRecall.txtQuantity.Text = "9"
            lfrmRecall.txtAmount.Text = "12.60"
            StartTests.RunAnsweringDialog(Function() ATSJobsTests.Click(lfrmRecall.btnPlaceOrder), lstrMessage)
            Assert.Contains("more then 5", lstrMessage)
            lfrmRecall.txtQuantity.Text = "2"
            StartTests.RunAnsweringDialog(Function() ATSJobsTests.Click(lfrmRecall.btnPlaceOrder), lstrMessage)
            Assert.True(StartTests.WaitFor(Function() ListedTrades("ACC").Contains("ZALVITRO|VELROREN|BUY|2|12.60"), 5000), lstrMessage & String.Join(";", ListedTrades("ACC")))

            OrderEntryTests.ClickMenu(lfrmMain, "MySLBOI")
            Assert.Contains(BooksTests.ListedRows("frmListSLBOI", "MCF"), Function(r) r.StartsWith("ZALVITRO|ACC|MCF|") AndAlso r.EndsWith("|" & (llngOpenBefore + 3)))
        Finally
            CommodityTests.ClearWatchSelection()
            StartTests.CloseMainWindow(lfrmMain)
        End Try
    End Sub

    ''' <summary>
    ''' VELROREN > SLB New Trade Download opens locked to ZALVITRO lending trades of the user in the new format and writes the user's
    ''' lending trade, every trade column, into the Downloads folder the save dialog opens on.
    ''' </summary>
    <Fact>
    Public Sub SLBNewTradeDownloadWritesTheUsersLendingTrades()
        Dim lfrmMain As frmMDI = StartTests.OpenMainWindow("trader1", "trade123")
        Try
            Dim lstrNames() As String = {Constants.OrderBean.f_Exchange, Constants.OrderBean.f_Token, Constants.OrderBean.f_BuySellIndicator, Constants.OrderBean.f_Volume, Constants.OrderBean.f_Price, Nothing, Nothing}
            Dim lobjPlaced As New RecordSplitter.RecordHelper(modMDI.GetDataFromServer(Constants.OrderConstants.URL_ADD_ORDER, lstrNames, {"1", "70101", "2", "4", "12.30", Nothing, Nothing}, False, Nothing, False, ""))
            Assert.True(lobjPlaced.getField(0, 0) = "0", lobjPlaced.getField(0, 1))
            OrderEntryTests.ClickMenu(lfrmMain, "MySLBNEWTRADEDWD")
            Dim lfrmDownload As frmDownloadTrades = ATSJobsTests.OpenForm(Of frmDownloadTrades)()
            Assert.Equal(Constants.General.EX_ZALVITRO & "|" & Constants.General.SELRANEX_VELROREN, lfrmDownload.cboExchange.Text & "|" & lfrmDownload.cboMarket.Text)
            Assert.False(lfrmDownload.cboMarket.Enabled)
            Dim lstrMessage As String = ToolsTests.RunSavingFiles(Sub() lfrmDownload.btnDownload.PerformClick())
            Dim lstrFile As String = IO.Path.Combine(Application.StartupPath, "Downloads", "Trades_trader1_" & Date.Now.ToString("yyyyMMdd") & ".csv")
            Assert.True(IO.File.Exists(lstrFile), lstrMessage)
            Dim lstrLines() As String = IO.File.ReadAllLines(lstrFile)
            IO.File.Delete(lstrFile)
            Assert.Contains("InstrumentName", lstrLines(0))
            Assert.Contains(lstrLines, Function(l) l.Contains(",ZALVITRO,VELROREN,70101,ACC,") AndAlso l.Contains(",SELL,4,"))
            Assert.DoesNotContain(lstrLines, Function(l) l.Contains(",NSE,"))
        Finally
            StartTests.CloseMainWindow(lfrmMain)
        End Try
    End Sub

End Class
