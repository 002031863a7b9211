Imports Xunit

''' <summary>The order screens' own events, each screen opened as the main window opens it.</summary>
<Collection("TradingServer")>
Public Class OrderScreenEventsTests

    ''' <summary>
    ''' The cash row of the scrip picked in the watch (ACC on NSE, security 1, set as the watch's
    ''' row selection sets it): changing its exchange to ZALVITRO shows the ZALVITRO symbol box and
    ''' offers the OCO book type, which only ZALVITRO has.
    ''' </summary>
    <Fact>
    Public Sub CashRowExchangeChangeSetsTheRowUpForTheExchange()
        StartTests.InMainWindow("trader1", "trade123", Sub(lfrmMain)
                                                           modMDI.gintCurrentSegment = CInt(Constants.General.SELRANEX_EQUITY_VALUE) : modMDI.glngCMToken = 1 : modMDI.gstrCMExchange = Constants.General.EX_NSE
                                                           lfrmMain.CMBuyOrder(Nothing)
                                                           Dim lctlRow As OrderEntry.BuySellCashControl = MonoCallsTests.Find(Of OrderEntry.BuySellCashControl)(modMDI.gfrmFloatingOrder)
                                                           Assert.DoesNotContain(Constants.General.ORDER_TYPE_OCO, lctlRow.cboBookType.Items.Cast(Of Object).Select(Function(o) CStr(o)))
                                                           lctlRow.cboExchange.Text = Constants.General.EX_ZALVITRO
                                                           Assert.Contains(Constants.General.ORDER_TYPE_OCO, lctlRow.cboBookType.Items.Cast(Of Object).Select(Function(o) CStr(o)))
                                                           Assert.True(lctlRow.txtSymbol.Visible)
                                                           Assert.False(lctlRow.txtSymbolNse.Visible)
                                                       End Sub)
    End Sub

    ''' <summary>
    ''' The derivatives row of the contract picked in the watch (NIFTY FUTIDX, contract 4): on an
    ''' exchange that offers Good Till Date, choosing it shows the date picker the save reads.
    ''' </summary>
    <Fact>
    Public Sub FuturesRowGoodTillDateShowsTheDate()
        StartTests.InMainWindow("trader1", "trade123", Sub(lfrmMain)
                                                           modMDI.gintCurrentSegment = CInt(Constants.General.SELRANEX_DERIVATIVE_VALUE) : modMDI.glngFNOToken = 4 : modMDI.gstrFNOExchange = Constants.General.EX_NSE
                                                           lfrmMain.FNOBuyOrder(Nothing)
                                                           Dim lctlRow As OrderEntry.BuySellFuturesControl = MonoCallsTests.Find(Of OrderEntry.BuySellFuturesControl)(modMDI.gfrmFloatingOrder)
                                                           lctlRow.cboExchange.Text = Constants.General.EX_MCX
                                                           lctlRow.cboGoodTillCancel.Text = Constants.General.GOOD_TILL_DATE
                                                           Assert.True(lctlRow.dtpGoodTillDate.Visible)
                                                           Assert.False(lctlRow.txtGTD.Visible)
                                                       End Sub)
    End Sub

    ''' <summary>
    ''' The trade book, opened from the menu on a session with a trade: coming back to it (its
    ''' Activated) makes it the active popup window and selects its first row.
    ''' </summary>
    <Fact>
    Public Sub TradeBookActivatedSelectsItsFirstRow()
        StartTests.InMainWindow("trader1", "trade123", Sub(lfrmMain)
                                                           Dim lstrNames() As String = {Constants.OrderBean.f_Exchange, Constants.OrderBean.f_Token, Constants.OrderBean.f_BuySellIndicator, Constants.OrderBean.f_Volume, Constants.OrderBean.f_Price, Nothing, Nothing}
                                                           modMDI.GetDataFromServer(Constants.OrderConstants.URL_ADD_ORDER, lstrNames, {"2", "11536", "2", "2", "3300", Nothing, Nothing}, False, Nothing, False, "")
                                                           lfrmMain.FindMenuItem(lfrmMain.Menu.MenuItems, "MyTradeBook").PerformClick()
                                                           BooksTests.ListedRows("frmListTrades")
                                                           Dim lfrmBook As frmListTrades = Application.OpenForms.OfType(Of frmListTrades)().First()
                                                           modMDI.gstrActivePopupWin = ""
                                                           ' Coming back to the book, as a window manager reports it (Xvfb has none to).
                                                           GetType(Form).GetMethod("OnActivated", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(lfrmBook, {EventArgs.Empty})
                                                           Assert.Equal("frmListTrades", modMDI.gstrActivePopupWin)
                                                           Assert.Equal(1, lfrmBook.ctlInheritedList.SelectedItems.Count)
                                                       End Sub)
    End Sub

    ''' <summary>
    ''' Order slicing from the ATS menu: limited time takes the end time instead of the number of
    ''' slices, and a stop-loss slice takes a trigger price.
    ''' </summary>
    <Fact>
    Public Sub OrderSlicingFieldsFollowSliceTypeAndOrderType()
        StartTests.InMainWindow("trader1", "trade123", Sub(lfrmMain)
                                                           lfrmMain.FindMenuItem(lfrmMain.Menu.MenuItems, "AutoOrderSlicing").PerformClick()
                                                           Dim lfrmSlicing As frmOrderSlicing = Application.OpenForms.OfType(Of frmOrderSlicing)().First()
                                                           Assert.True(lfrmSlicing.txtRounds.Enabled)
                                                           Assert.False(lfrmSlicing.dtpEndTime.Enabled)
                                                           lfrmSlicing.cboSliceType.Text = "Limited Time"
                                                           Assert.False(lfrmSlicing.txtRounds.Enabled)
                                                           Assert.True(lfrmSlicing.dtpEndTime.Enabled)
                                                           lfrmSlicing.cboOrderType.Text = "Stop Loss"
                                                           Assert.True(lfrmSlicing.txtTriggerPrice.Enabled)
                                                       End Sub)
    End Sub

    ''' <summary>
    ''' Order slicing from the ATS menu: changing the exchange on the equity market offers that
    ''' exchange's symbols (INFY is on ZALVITRO's list, not on NSE's).
    ''' </summary>
    <Fact>
    Public Sub OrderSlicingExchangeChangeOffersThatExchangesSymbols()
        StartTests.InMainWindow("trader1", "trade123", Sub(lfrmMain)
                                                           lfrmMain.FindMenuItem(lfrmMain.Menu.MenuItems, "AutoOrderSlicing").PerformClick()
                                                           Dim lfrmSlicing As frmOrderSlicing = Application.OpenForms.OfType(Of frmOrderSlicing)().First()
                                                           lfrmSlicing.cboExchange.Text = Constants.General.EX_NSE
                                                           Assert.DoesNotContain("INFY", lfrmSlicing.ctlSymbol.Choices)
                                                           lfrmSlicing.cboExchange.Text = Constants.General.EX_ZALVITRO
                                                           Assert.Contains("INFY", lfrmSlicing.ctlSymbol.Choices)
                                                       End Sub)
    End Sub

    ''' <summary>
    ''' Quote entry from the menu: the sell price follows the buy price plus the difference, and pro
    ''' client puts the broker's id in the locked account, unchecking it giving the account back.
    ''' </summary>
    <Fact>
    Public Sub QuoteEntrySellPriceFollowsBuyPriceAndProClientLocksTheAccount()
        StartTests.InMainWindow("trader1", "trade123", Sub(lfrmMain)
                                                           lfrmMain.FindMenuItem(lfrmMain.Menu.MenuItems, "ManualQuoteEntry").PerformClick()
                                                           Dim lfrmQuote As frmQuoteOrderEntry = Application.OpenForms.OfType(Of frmQuoteOrderEntry)().First()
                                                           lfrmQuote.txtBuyPrice.Text = "100.05"
                                                           lfrmQuote.txtSellPriceDiff.Text = "2.5"
                                                           Assert.Equal(102.55D, CDec(lfrmQuote.txtSellPrice.Text))
                                                           Dim lstrAccount As String = lfrmQuote.ctlUserControl.SubUserBackOfficeId
                                                           lfrmQuote.chkProClient.Checked = True
                                                           Assert.Equal(modMDI.BROKER_ID, lfrmQuote.ctlUserControl.SubUserBackOfficeId)
                                                           Assert.False(lfrmQuote.ctlUserControl.Enabled)
                                                           lfrmQuote.chkProClient.Checked = False
                                                           Assert.Equal(lstrAccount, lfrmQuote.ctlUserControl.SubUserBackOfficeId)
                                                       End Sub)
    End Sub

End Class
