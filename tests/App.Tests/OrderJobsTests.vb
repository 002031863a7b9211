Imports Xunit

''' <summary>The auction, basket and exercise jobs of the File and View menus against the trading-server stand-in.</summary>
<Collection("TradingServer")>
Public Class OrderJobsTests

    ''' <summary>View > Auction Details > ZALVITRO Auctions: Sell on the checked auction opens its order screen, which sells into it; Find lists the auctions of the exchange picked.</summary>
    <Fact>
    Public Sub AuctionSellOpensTheAuctionOrderAndSellsIntoIt()
        Dim lfrmMain As frmMDI = StartTests.OpenMainWindow("trader2", "trade456")
        Try
            OrderEntryTests.ClickMenu(lfrmMain, "ZALVITROAuctions")
            Dim lfrmBook As frmListAuction = ATSJobsTests.OpenForm(Of frmListAuction)()
            BooksTests.ListedRows("frmListAuction", "8101")
            lfrmBook.ctlInheritedList.Items(0).Checked = True
            lfrmBook.btnModify.PerformClick()
            Dim lfrmOrder As frmModifyAuction = ATSJobsTests.OpenForm(Of frmModifyAuction)()
            Assert.Equal({"ZALVITRO", "RELIANCE", "8101"}, {lfrmOrder.lblExchvalue.Text, lfrmOrder.lblSymbolDisplay.Text, lfrmOrder.lblAuctionNoDisplay.Text})
            lfrmOrder.txtQtyDisplay.Text = "7"
            lfrmOrder.txtPriceDisplay.Text = "2470"
            Assert.Contains("Order placed successfully", OrderEntryTests.Answered(Sub() lfrmOrder.btnSave.PerformClick()))
            Assert.Contains("SELL|7|2470.00|ZALVITRO", ATSJobsTests.ListedOrders("RELIANCE"))
            ' The exchange picked in the book's combo is the one Find lists the auctions of.
            lfrmBook.cboExchanges.SelectedIndex = lfrmBook.cboExchanges.FindStringExact(Constants.General.EX_NSE)
            lfrmBook.cboFind.PerformClick()
            Assert.Contains(BooksTests.ListedRows("frmListAuction", "7001"), Function(r) r.Contains("7001"))
        Finally
            StartTests.CloseMainWindow(lfrmMain)
        End Try
    End Sub

    ''' <summary>File > Order > Basket Order > Create Basket: a new basket of two ZALVITRO equities whose weightages make 100% is saved and offered among the user's baskets.</summary>
    <Fact>
    Public Sub CreateBasketSavesABasketThatUserBasketsOffer()
        Dim lfrmMain As frmMDI = StartTests.OpenMainWindow("trader2", "trade456")
        Try
            OrderEntryTests.ClickMenu(lfrmMain, "Createbasket")
            Dim lfrmBaskets As frmListBasket = ATSJobsTests.OpenForm(Of frmListBasket)()
            Dim lstrMessage As String = Nothing
            StartTests.RunAnsweringDialog(Function() ATSJobsTests.Click(lfrmBaskets.btnNew), lstrMessage)
            lfrmBaskets.txtNewBasket.Text = "PAIR"
            lfrmBaskets.cboExchange.SelectedIndex = 0
            For Each lobjScrip As KeyValuePair(Of String, Decimal) In {New KeyValuePair(Of String, Decimal)("RELIANCE", 60), New KeyValuePair(Of String, Decimal)("INFY", 40)}
                lfrmBaskets.txtSymbol.Text = lobjScrip.Key
                lfrmBaskets.nudAddScriptWeightage.Value = lobjScrip.Value
                StartTests.RunAnsweringDialog(Function() ATSJobsTests.Click(lfrmBaskets.btnAdd), lstrMessage)
            Next
            StartTests.RunAnsweringDialog(Function() ATSJobsTests.Click(lfrmBaskets.btnSave), lstrMessage)
            Assert.True(StartTests.WaitFor(Function() lfrmBaskets.cboUserBaskets.Items.Cast(Of DataRowView).Any(Function(r) r.Item(1).ToString = "PAIR"), 5000), lstrMessage)
        Finally
            StartTests.CloseMainWindow(lfrmMain)
        End Try
    End Sub

    ''' <summary>The rows of a list of the basket screens, as "col0|col1|...".</summary>
    Private Shared Function Rows(ByVal plstList As InheritedList.InheritedVirtualListfast) As List(Of String)
        Return Enumerable.Range(0, plstList.GetItemCount).Select(Function(i) String.Join("|", Enumerable.Range(0, plstList.Columns.Count).Select(Function(c) plstList.GetItemAt(i, c)))).ToList
    End Function

    ''' <summary>
    ''' File > Order > Basket Order > Place Basket Order: Go works out what the amount buys of each scrip of a saved basket, Place Order buys them,
    ''' Get Summary lists the basket order, and its square off (the basket trade detail) lists the scrips bought and sells them.
    ''' </summary>
    <Fact>
    Public Sub PlaceBasketOrderBuysTheBasketAndSquaresItOff()
        Dim lfrmMain As frmMDI = StartTests.OpenMainWindow("trader2", "trade456")
        Try
            Dim lstrNames() As String = {"BasketId", "BasketName", "USID", "ExchangeId", "MarketId", "rowcount", "ScriptCode0", "ScriptName0", "Weightage0", "ScriptCode1", "ScriptName1", "Weightage1", Nothing, Nothing}
            Assert.StartsWith("0|", modMDI.GetDataFromServer("AddEditBasketDetails", lstrNames, {"", "DUO", "3", "1", "1", "2", "500325", "RELIANCE", "50", "500209", "INFY", "50", Nothing, Nothing}, False, Nothing, False, ""))
            OrderEntryTests.ClickMenu(lfrmMain, "PlaceBasketOrder")
            Dim lfrmOrder As frmAddBasketOrders = ATSJobsTests.OpenForm(Of frmAddBasketOrders)()
            Assert.True(StartTests.WaitFor(Function() lfrmOrder.cboBaskets.Items.Count > 0, 5000))
            lfrmOrder.cboBaskets.SelectedIndex = lfrmOrder.cboBaskets.FindStringExact("DUO")
            lfrmOrder.nudAmount.Value = 100000
            lfrmOrder.btnGO.PerformClick()
            Assert.True(StartTests.WaitFor(Function() lfrmOrder.lsvDefault.GetItemCount = 2, 5000))
            Assert.Contains(Rows(lfrmOrder.lsvDefault), Function(r) r.StartsWith("500209|INFY|50|"))
            ' Actual Amount: what the rows' quantities cost at their prices.
            Assert.Equal(Rows(lfrmOrder.lsvDefault).Sum(Function(r) CDec(r.Split("|"c)(3)) * CInt(r.Split("|"c)(4))).ToString("0.00"), lfrmOrder.lblActualAmountValue.Text)
            lfrmOrder.cboBuySell.Text = Constants.General.BUY
            Dim lstrMessage As String = Nothing
            StartTests.RunAnsweringDialog(Function()
                                              lfrmOrder.btnPlaceOrder.PerformClick()
                                              ' The reply's "Order Sent" comes on the form's thread after the orders.
                                              Return StartTests.WaitFor(Function() ATSJobsTests.ListedOrders("INFY").Count > 0, 5000) AndAlso Not StartTests.WaitFor(Function() False, 1500)
                                          End Function, lstrMessage)
            Assert.Contains(ATSJobsTests.ListedOrders("INFY"), Function(o) o.StartsWith("BUY|33|"))

            lfrmOrder.btnGetSummary.PerformClick()
            Assert.True(StartTests.WaitFor(Function() lfrmOrder.lsvTrades.GetItemCount = 1, 5000))
            lfrmOrder.lsvTrades.Items(0).Checked = True
            Dim lobjDetail As New List(Of String)
            Dim lobjTimer As New Timer With {.Interval = 200}
            AddHandler lobjTimer.Tick, Sub()
                                           Dim lfrmDetail As frmBasketTradeDetail = Application.OpenForms.OfType(Of frmBasketTradeDetail).FirstOrDefault
                                           If lfrmDetail Is Nothing OrElse lfrmDetail.lsvTradeDetails.GetItemCount = 0 OrElse lobjDetail.Count > 0 Then Return
                                           lobjDetail.AddRange(Rows(lfrmDetail.lsvTradeDetails))
                                           lfrmDetail.btnSquareOff.PerformClick()
                                       End Sub
            lobjTimer.Start()
            StartTests.RunAnsweringDialog(Function() ATSJobsTests.Click(lfrmOrder.btnSquareOff), lstrMessage)
            lobjTimer.Dispose()
            Assert.Contains(lobjDetail, Function(r) r.StartsWith("500209|INFY|BUY|33|"))
            Assert.True(StartTests.WaitFor(Function() ATSJobsTests.ListedOrders("INFY").Exists(Function(o) o.StartsWith("SELL|33|")), 5000), lstrMessage)
        Finally
            StartTests.CloseMainWindow(lfrmMain)
        End Try
    End Sub

    ''' <summary>
    ''' File > Order > Batch > Exercise with no option selected in the market watch refuses it (Submit disabled); with the watch's
    ''' NIFTY option the screen, still open, takes that contract, and Submit sends its exercise, which the server then lists.
    ''' </summary>
    <Fact>
    Public Sub ExerciseSendsTheWatchsOptionAndRefusesWithoutOne()
        Dim lfrmMain As frmMDI = StartTests.OpenMainWindow("trader2", "trade456")
        Try
            CommodityTests.ClearWatchSelection()
            Dim lstrMessage As String = OrderEntryTests.ClickMenu(lfrmMain, "Exercise")
            Dim lfrmExercise As frmExercise = ATSJobsTests.OpenForm(Of frmExercise)()
            Assert.Contains("Please select a valid Options Contract to Exercise Option.", lstrMessage)
            Assert.False(lfrmExercise.btnSubmit.Enabled)
            ' The watch publishes the row's market, contract (its masters' id), exchange and instrument.
            modMDI.gintCurrentSegment = CInt(Constants.General.SELRANEX_DERIVATIVE_VALUE)
            modMDI.gstrFNOExchange = Constants.General.EX_NSE
            modMDI.glngFNOToken = OrderEntryTests.MastersId(2, 2, Function(c) CType(c, Utilities.ContractBase).InstrumentName = "OPTIDX")
            modMDI.gstrFNOInstrumentName = "OPTIDX"
            lstrMessage = OrderEntryTests.ClickMenu(lfrmMain, "Exercise")
            lfrmExercise = ATSJobsTests.OpenForm(Of frmExercise)()
            Assert.Equal("", lstrMessage)
            Assert.Equal({"NIFTY", "CE"}, {lfrmExercise.ctlContractSelector.Symbol, lfrmExercise.ctlContractSelector.OptionType})
            lfrmExercise.txtEXQuantity.Text = "100"
            StartTests.RunAnsweringDialog(Function() ATSJobsTests.Click(lfrmExercise.btnSubmit), lstrMessage)
            Assert.True(lfrmExercise.IsDisposed, lstrMessage)
            Dim lobjList As New RecordSplitter.RecordHelper(modMDI.GetDataFromServer("ListExercise", New String(1) {}, New String(1) {}, False, Nothing, False, ""))
            Assert.Contains(Enumerable.Range(5, lobjList.numberOfRecords - 5), Function(r) lobjList.getFieldByName(r, Constants.ExerciseBean.f_Symbol, 1) = "NIFTY" AndAlso lobjList.getFieldByName(r, Constants.ExerciseBean.f_Quantity, 1) = "100")
        Finally
            CommodityTests.ClearWatchSelection()
            StartTests.CloseMainWindow(lfrmMain)
        End Try
    End Sub

End Class
