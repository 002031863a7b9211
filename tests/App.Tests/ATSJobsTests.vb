' Drives the File and ATS menus of a logged-in main window and checks what the opened forms show
' and what the server's replies hold. Every test opens the main window with a user's credentials,
' works inside Try, and closes the window in Finally, so a failed assertion does not leave the
' window open for the next test. OpenForm picks up the form a menu click opened, and ListedOrders
' reads the order book back as short strings. Click wraps PerformClick as a Boolean function for
' RunAnsweringDialog. The Collection attribute places the class in xUnit's "TradingServer"
' collection, whose tests xUnit runs one at a time rather than in parallel.
Imports Xunit

''' <summary>The quote entry and order slicing jobs of the File and ATS menus against the trading-server stand-in.</summary>
<Collection("TradingServer")>
Public Class ATSJobsTests

    ''' <summary>The open window of type T.</summary>
    Friend Shared Function OpenForm(Of T As Form)() As T
        ' The lambda handed to StartTests.WaitFor sets this variable on each call, so once the
        ' wait ends it holds whatever the last check found, which is Nothing if no visible form of
        ' type T turned up.
        Dim lfrmFound As T = Nothing
        StartTests.WaitFor(Function()
                               lfrmFound = Application.OpenForms.OfType(Of T).FirstOrDefault(Function(f) f.Visible)
                               Return lfrmFound IsNot Nothing
                           End Function, 5000)
        ' If no visible form of type T was found, the test fails here instead of failing later on
        ' a null reference.
        Assert.NotNull(lfrmFound)
        Return lfrmFound
    End Function

    ''' <summary>The session user's orders of the symbol in the stand-in's order book, as "side|quantity|price|exchange".</summary>
    Friend Shared Function ListedOrders(ByVal pstrSymbol As String) As List(Of String)
        ' New String(6) {} makes two arrays of seven elements, each Nothing, so the request goes
        ' out with every field name and value unset.
        Dim lobjReply As New RecordSplitter.RecordHelper(modMDI.GetDataFromServer(Constants.OrderConstants.URL_LIST_ORDER, New String(6) {}, New String(6) {}, False, Nothing, False, ""))
        ' Only records 5 up to Length - 2 are read, so the first five and the last are skipped:
        ' with 10 records, Range(5, 4) yields rows 5 to 8. With fewer than 6 records, Max gives a
        ' count of 0 and the list is empty. Each kept row joins its Buy/Sell, Qty, Price and Exch
        ' fields with "|", in that order.
        Return Enumerable.Range(5, Math.Max(0, lobjReply.records.Length - 6)).Where(Function(r) lobjReply.getFieldByName(r, "Symbol", 1) = pstrSymbol).
            Select(Function(r) String.Join("|", {"Buy/Sell", "Qty", "Price", "Exch"}.Select(Function(c) lobjReply.getFieldByName(r, c, 1)))).ToList
    End Function

    ''' <summary>Manual Quote Entry from the File menu opens the quote entry in its manual layout: no strategy name to type, no scheme, summary or Save.</summary>
    <Fact>
    Public Sub ManualQuoteEntryOpensInTheManualLayout()
        Dim lfrmMain As frmMDI = StartTests.OpenMainWindow("trader1", "trade123")
        Try
            OrderEntryTests.ClickMenu(lfrmMain, "ManualQuoteEntry")
            Dim lfrmEntry As frmQuoteOrderEntry = OpenForm(Of frmQuoteOrderEntry)()
            ' The manual layout shows the fixed text "Manual Entry" in the strategy name box.
            Assert.Equal("Manual Entry", lfrmEntry.txtStrategyName.Text)
            Assert.False(lfrmEntry.pnlScheme.Visible)
            Assert.False(lfrmEntry.btnSave.Visible)
        Finally
            StartTests.CloseMainWindow(lfrmMain)
        End Try
    End Sub

    ''' <summary>
    ''' ATS > Arbitrage Portfolio lists a portfolio it added (not the reply's widths) and its detail; ATS > Portfolio Mapping then opens
    ''' on no error and offers the portfolio, whose weightages make 100%, to map.
    ''' </summary>
    <Fact>
    Public Sub ArbitragePortfolioListsWhatItAddsAndTheMappingOffersIt()
        Dim lfrmMain As frmMDI = StartTests.OpenMainWindow("trader1", "trade123")
        Try
            OrderEntryTests.ClickMenu(lfrmMain, "ArbitragePortfolio")
            Dim lfrmPortfolio As Form = OpenForm(Of Portfolio.frmPortfolio)()
            OrderEntryTests.Named(Of Button)(lfrmPortfolio, "btnAddPortfolio").PerformClick()
            OrderEntryTests.Named(Of TextBox)(lfrmPortfolio, "txtName").Text = "ARBTEST"
            Dim lstrMessage As String = Nothing
            ' Saving goes through RunAnsweringDialog so that any message box the save raises is
            ' answered and does not block the test.
            StartTests.RunAnsweringDialog(Function() Click(OrderEntryTests.Named(Of Button)(lfrmPortfolio, "btnSavePortfolio")), lstrMessage)
            Dim lcboPortfolios As ComboBox = OrderEntryTests.Named(Of ComboBox)(lfrmPortfolio, "cboPortfolios")
            ' Cast throws if the combo holds any item that is not an ArbitragePortfolio, which
            ' also fails the test.
            Assert.Contains("ARBTEST", lcboPortfolios.Items.Cast(Of Portfolio.ArbitragePortfolio).Select(Function(p) p.Name))
            lcboPortfolios.SelectedItem = lcboPortfolios.Items.Cast(Of Portfolio.ArbitragePortfolio).First(Function(p) p.Name = "ARBTEST")
            OrderEntryTests.Named(Of RadioButton)(lfrmPortfolio, "optSymbol").Checked = True
            OrderEntryTests.Named(Of TextBox)(lfrmPortfolio, "txtSymbolIndex").Text = "ACC"
            OrderEntryTests.Named(Of TextBox)(lfrmPortfolio, "txtWeightage").Text = "100"
            StartTests.RunAnsweringDialog(Function() Click(OrderEntryTests.Named(Of Button)(lfrmPortfolio, "btnAddRecord")), lstrMessage)
            ' The row passes if any of its cells, not only the first, reads "ACC".
            Assert.Contains(OrderEntryTests.Named(Of ListView)(lfrmPortfolio, "lstPortfolioDetails").Items.Cast(Of ListViewItem), Function(i) i.SubItems.Cast(Of ListViewItem.ListViewSubItem).Any(Function(c) c.Text = "ACC"))

            ' This overwrites the text left by the earlier dialogs; only the string ClickMenu
            ' gives back for the mapping menu is checked.
            lstrMessage = OrderEntryTests.ClickMenu(lfrmMain, "PortfolioMapping")
            Dim lfrmMapping As Form = OpenForm(Of Portfolio.frmPortfolioMapping)()
            Assert.Equal("", lstrMessage)
            Assert.Contains("ARBTEST", OrderEntryTests.Named(Of ComboBox)(lfrmMapping, "cboPortfolios1").Items.Cast(Of Portfolio.ArbitragePortfolio).Select(Function(p) p.Name))
        Finally
            StartTests.CloseMainWindow(lfrmMain)
        End Try
    End Sub

    ''' <summary>ATS > Portfolio Mapping: NIFTY mapped to a portfolio of stocks and recalculated for a quantity; each stock's current-month future prices its leg.</summary>
    <Fact>
    Public Sub PortfolioMappingRecalculatesAPortfolioOfStocks()
        Dim lfrmMain As frmMDI = StartTests.OpenMainWindow("trader1", "trade123")
        Try
            ' Each portfolio: its name, then symbol, index (2) or stock (1) flag and weightage in hundredths, in turn.
            For Each lstrPortfolio As String() In {New String() {"MAPIDX", "NIFTY", "2", "10000"}, New String() {"MAPSTK", "ACC", "1", "4000", "RELIANCE", "1", "3000", "TCS", "1", "3000"}}
                ' The new portfolio's id is read from field 0 of record 3 of the reply and becomes
                ' APDAPID for each detail row. The field names and values are parallel arrays,
                ' with both trailing entries left as Nothing.
                Dim lstrId As String = New RecordSplitter.RecordHelper(modMDI.GetDataFromServer("AddArbitragePortfolio", {"APNAME", "APFUTURELEG", Nothing, Nothing}, {lstrPortfolio(0), "1", Nothing, Nothing}, False, Nothing, False, "")).getField(3, 0)
                ' The loop steps by 3 from index 1, so MAPSTK's ten entries give lintI = 1, 4 and
                ' 7: ACC 4000, RELIANCE 3000 and TCS 3000. These sum to 10000 hundredths, or 100%.
                ' MAPIDX gives only lintI = 1.
                For lintI As Integer = 1 To lstrPortfolio.Length - 1 Step 3
                    ' Stocks (flag "1") are added in series "EQ", and the index gets an empty
                    ' series. The server must answer each detail with a reply starting "0|".
                    Assert.StartsWith("0|", modMDI.GetDataFromServer("AddArbitragePortfolioDetail", {"APDAPID", "APDINDEXSTOCKFLAG", "APDSYSMBOLINDEX", "APDSERIES", "APDFILED1", "APDWEIGHTAGE", Nothing, Nothing},
                                                                     {lstrId, lstrPortfolio(lintI + 1), lstrPortfolio(lintI), If(lstrPortfolio(lintI + 1) = "1", "EQ", ""), "1", lstrPortfolio(lintI + 2), Nothing, Nothing}, False, Nothing, False, ""))
                Next
            Next
            OrderEntryTests.ClickMenu(lfrmMain, "PortfolioMapping")
            Dim lfrmMapping As Form = OpenForm(Of Portfolio.frmPortfolioMapping)()
            ' The index portfolio goes in the first combo and the stock portfolio in the second.
            For Each lstrPick As String() In {New String() {"cboPortfolios1", "MAPIDX"}, New String() {"cboPortfolios2", "MAPSTK"}}
                Dim lcboPortfolios As ComboBox = OrderEntryTests.Named(Of ComboBox)(lfrmMapping, lstrPick(0))
                lcboPortfolios.SelectedItem = lcboPortfolios.Items.Cast(Of Portfolio.ArbitragePortfolio).First(Function(p) p.Name = lstrPick(1))
            Next
            ' All four steps run inside Answered, so a message raised by any of them is captured
            ' rather than left open. Quantity 2 is typed before Calculate is clicked.
            Dim lstrMessage As String = OrderEntryTests.Answered(Sub()
                                                                     OrderEntryTests.Named(Of Button)(lfrmMapping, "btnFetchPortfolioDetails").PerformClick()
                                                                     OrderEntryTests.Named(Of Button)(lfrmMapping, "btnFatchPrices").PerformClick()
                                                                     OrderEntryTests.Named(Of TextBox)(lfrmMapping, "txtQuantity").Text = "2"
                                                                     OrderEntryTests.Named(Of Button)(lfrmMapping, "btnCalculate").PerformClick()
                                                                 End Sub)
            ' The captured message is passed as the assertion text, so a failure shows what the
            ' form reported.
            Assert.True(String.IsNullOrEmpty(lstrMessage), lstrMessage)
            ' CDbl throws on an empty or non-numeric total, which fails the test as well.
            Assert.True(CDbl(OrderEntryTests.Named(Of TextBox)(lfrmMapping, "txtTotal2").Text) > 0)
        Finally
            StartTests.CloseMainWindow(lfrmMain)
        End Try
    End Sub

    ''' <summary>Clicks the button, for a RunAnsweringDialog.</summary>
    Friend Shared Function Click(ByVal pbtnButton As Button) As Boolean
        ' Always returns True. It is a Function only so that it fits inside the lambda
        ' RunAnsweringDialog takes.
        pbtnButton.PerformClick()
        Return True
    End Function

    ''' <summary>ATS > Portfolio: a bought lot added for the client is listed among the current holdings of its sauda date, with the total.</summary>
    <Fact>
    Public Sub PortfolioListsTheLotItAdds()
        Dim lfrmMain As frmMDI = StartTests.OpenMainWindow("trader1", "trade123")
        Try
            OrderEntryTests.ClickMenu(lfrmMain, "Portfolio")
            Dim lfrmHoldings As frmMypf = OpenForm(Of frmMypf)()
            ' Index 1 selects the second exchange in the list, not the first.
            lfrmHoldings.cmbExchange.SelectedIndex = 1
            lfrmHoldings.btnAdd.PerformClick()
            lfrmHoldings.txtSymbol.Text = "ACC"
            lfrmHoldings.txtQty.Text = "12"
            lfrmHoldings.txtPrice.Text = "1700"
            ' A day above 12, which no picker's short date can take for a month.
            Dim ldteSauda As New Date(Date.Today.Year - 1, 3, 20)
            ' The sauda date and both frmdate and todate get the same day, so the lot's date and
            ' the dates the listing is read with agree.
            lfrmHoldings.txtSaudaDate.Value = ldteSauda
            lfrmHoldings.frmdate.Value = ldteSauda
            lfrmHoldings.todate.Value = ldteSauda
            Dim lstrMessage As String = Nothing
            StartTests.RunAnsweringDialog(Function() Click(lfrmHoldings.btnScriptadd), lstrMessage)
            Assert.Contains("Record added successfully", lstrMessage)
            Dim lobjRows As List(Of String) = BooksTests.ListedRows("frmMypf", "ACC")
            ' The price typed as "1700" is expected back with two decimals, as 1700.00. Substring
            ' matching leaves the fields around it free.
            Assert.Contains(lobjRows, Function(r) r.Contains("|ACC|12|BUY|1700.00|"))
            ' Since only one lot of 12 was added, the total row must also show 12.
            Assert.Contains(lobjRows, Function(r) r.Contains("|Total|12|"))
        Finally
            StartTests.CloseMainWindow(lfrmMain)
        End Try
    End Sub

    ''' <summary>ATS > Portfolio: Add with a price typed with two decimal points asks for a number instead of sending it.</summary>
    <Fact>
    Public Sub PortfolioAddRefusesAPriceWithTwoDecimalPoints()
        Dim lfrmMain As frmMDI = StartTests.OpenMainWindow("trader1", "trade123")
        Try
            OrderEntryTests.ClickMenu(lfrmMain, "Portfolio")
            Dim lfrmHoldings As frmMypf = OpenForm(Of frmMypf)()
            lfrmHoldings.cmbExchange.SelectedIndex = 1
            lfrmHoldings.btnAdd.PerformClick()
            lfrmHoldings.txtSymbol.Text = "ACC"
            lfrmHoldings.txtQty.Text = "12"
            ' "1700..50" holds two decimal points, so it cannot parse as a number.
            lfrmHoldings.txtPrice.Text = "1700..50"
            Dim lstrMessage As String = Nothing
            StartTests.RunAnsweringDialog(Function() Click(lfrmHoldings.btnScriptadd), lstrMessage)
            Assert.Contains("Please Enter Numbers OR Decimal Numbers!!", lstrMessage)
        Finally
            StartTests.CloseMainWindow(lfrmMain)
        End Try
    End Sub

    ''' <summary>Order slicing stopped while it waits between slices sends no further slice.</summary>
    <Fact>
    Public Sub OrderSlicingSendsNoSliceAfterStop()
        Dim lfrmMain As frmMDI = StartTests.OpenMainWindow("trader2", "trade456")
        Try
            ' The transaction password is set to the login password before the strategy sends any
            ' order.
            modMDI.gstrTransactionPwd = "trade456"
            Dim lobjInfo As New OrderEntry.CashOrderInfo
            lobjInfo.SecurityInfo = New Utilities.SecurityBase With {.Id = 2, .Token = 2885, .Symbol = "RELIANCE", .BoardLotQuantity = 1, .TickSize = 5}
            lobjInfo.Symbol = "RELIANCE" : lobjInfo.Series = "EQ" : lobjInfo.Exchange = "NSE" : lobjInfo.Market = "Equity"
            lobjInfo.BuySellIndicator = Constants.General.BUY : lobjInfo.Price = "100" : lobjInfo.Volume = "30"
            Dim lobjEntry As New OrderEntry.CashOrderEntry(lobjInfo) With {.Mode = OrderEntry.CashOrderEntry.MODES.Add, .BusinessLogic = modMDI.gobjBusinessLogic,
                .BuySellIndicator = Constants.General.BUY, .OrderType = Constants.General.ORDER_TYPE_RL, .BookType = Constants.General.ORDER_TYPE_RL}
            Dim lobjStrategy As New OrderSlicingStrategy(New ArrayList From {lobjEntry}, "Slice", 0, 0, 100, "2^1^2885", 0)
            lobjStrategy.StrategyDetails = New LDB.OrderSlicingDetails With {.PriceType = "MANUAL"}
            ' 3000 is longer than the 2500 the test allows for the first slice to appear, so
            ' StopThread comes while the strategy is still waiting before a second slice.
            lobjStrategy.PoolFrequency = 3000
            Dim lobjThread As New Threading.Thread(AddressOf lobjStrategy.Run)
            ' The thread is also kept in a local variable, so the test can Join it after
            ' StopThread.
            lobjStrategy.StrategyThread = lobjThread
            Dim lstrMessage As String = ""
            lobjStrategy.StartThread(lstrMessage)
            Dim lintSent As Func(Of Integer) = Function() ListedOrders("RELIANCE").Count
            ' The count must be exactly 1, which assumes no RELIANCE order was listed before this
            ' test began.
            Assert.True(StartTests.WaitFor(Function() lintSent() = 1, 2500), "the first slice was not sent")
            lobjStrategy.StopThread()
            ' Thread.Join(6000) returns False if Run has not ended within 6000 ms, so a strategy
            ' that ignores the stop fails here.
            Assert.True(lobjThread.Join(6000))
            ' After the thread has ended, the list still holding one order shows that no further
            ' slice was sent.
            Assert.Equal(1, lintSent())
        Finally
            StartTests.CloseMainWindow(lfrmMain)
        End Try
    End Sub

End Class
