Imports System.Reflection
Imports Xunit

''' <summary>The order entry window opened from the main window's menu and keys, for the contract picked in the market watch or for none.</summary>
<Collection("TradingServer")>
Public Class OrderEntryTests

    ''' <summary>Runs pAction answering the message boxes it raises until pDone holds (at most pintWait ms), and returns their texts.</summary>
    Friend Shared Function Answered(ByVal pAction As System.Action, Optional ByVal pintWait As Integer = 300, Optional ByVal pDone As Func(Of Boolean) = Nothing) As String
        Dim lstrMessage As String = Nothing
        StartTests.RunAnsweringDialog(Function()
                                          pAction()
                                          Return StartTests.WaitFor(If(pDone, Function() False), pintWait)
                                      End Function, lstrMessage)
        Return lstrMessage
    End Function

    ''' <summary>Clicks the main window's menu item and returns the texts of the message boxes it raised.</summary>
    Friend Shared Function ClickMenu(ByVal pfrmMain As frmMDI, ByVal pstrItem As String, Optional ByVal pstrParent As String = Nothing) As String
        Dim lobjItems As Menu.MenuItemCollection = If(pstrParent Is Nothing, pfrmMain.Menu.MenuItems, pfrmMain.FindMenuItem(pfrmMain.Menu.MenuItems, pstrParent).MenuItems)
        Return Answered(Sub() pfrmMain.FindMenuItem(lobjItems, pstrItem).PerformClick())
    End Function

    ''' <summary>The masters' id of the first contract of the exchange and market that pCondition picks (the market watch's token).</summary>
    Friend Shared Function MastersId(ByVal pintExchange As Integer, ByVal pintMarket As Integer, ByVal pCondition As Func(Of Object, Boolean)) As Long
        Return Enumerable.Range(1, 50).First(Function(i)
                                                 Dim lobjScript As Object = modMDI.gobjBusinessLogic.ScriptDetails.GetScript(pintExchange, CLng(i), pintMarket)
                                                 Return lobjScript IsNot Nothing AndAlso pCondition(lobjScript)
                                             End Function)
    End Function

    ''' <summary>The floating order window's single row of type T.</summary>
    Private Shared Function OrderRow(Of T As Control)() As T
        Return modMDI.gfrmFloatingOrder.ctlBuySellControl.Controls.OfType(Of T).Single
    End Function

    ''' <summary>Whether the control lies whole inside the order window's client area.</summary>
    Private Shared Function ShownWhole(ByVal pobjControl As Control) As Boolean
        Dim lobjBounds As Rectangle = modMDI.gfrmFloatingOrder.RectangleToClient(pobjControl.RectangleToScreen(pobjControl.ClientRectangle))
        Return modMDI.gfrmFloatingOrder.ClientRectangle.Contains(lobjBounds)
    End Function

    ''' <summary>Presses the row's confirm key (Ctrl) on an order waiting for confirmation.</summary>
    Friend Shared Sub Confirm(ByVal pobjRow As OrderEntry.BuySellControlBase)
        StartTests.WaitFor(Function() False, 400)
        GetType(OrderEntry.BuySellControlBase).GetMethod("ControlKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(pobjRow, {pobjRow, New KeyEventArgs(Keys.ControlKey)})
    End Sub

    ''' <summary>
    ''' File > Order > Buy with no contract picked: an empty row of the segment on the default exchange chosen under
    ''' Tools > Default Exchange; a derivatives contract picked in it (instrument, symbol, expiry) is placed and
    ''' reaches the order book.
    ''' </summary>
    <Fact>
    Public Sub MenuOrderWithNoContractOpensAnEmptyRowOnTheDefaultExchangeAndPlacesIt()
        Dim lfrmMain As frmMDI = StartTests.OpenMainWindow("trader1", "trade123")
        Try
            modMDI.gintCurrentSegment = 0 : modMDI.glngCMToken = 0 : modMDI.glngFNOToken = 0
            ClickMenu(lfrmMain, "ZALVITRO", "DefaultExchange")
            ClickMenu(lfrmMain, "BuyOrderCM")
            Dim lobjCash As OrderEntry.BuySellCashControl = OrderRow(Of OrderEntry.BuySellCashControl)()
            Assert.Equal({"ZALVITRO", "", "&Buy"}, {lobjCash.cboExchange.Text, lobjCash.txtSymbol.Text, lobjCash.btnSaveOrder.Text})

            ClickMenu(lfrmMain, "NSE", "DefaultExchange")
            ClickMenu(lfrmMain, "BuyOrderFNO")
            Dim lobjRow As OrderEntry.BuySellFuturesControl = OrderRow(Of OrderEntry.BuySellFuturesControl)()
            Assert.Equal("NSE", lobjRow.cboExchange.Text)
            Assert.True(lobjRow.ctlContractSelector.Enabled)
            lobjRow.ctlContractSelector.InstrumentName = "FUTIDX"
            lobjRow.ctlContractSelector.Symbol = "NIFTY"
            lobjRow.ctlContractSelector.ExpiryDate = lobjRow.ctlContractSelector.ExpiryDates(0)
            lobjRow.txtVolume.Text = "50"
            lobjRow.txtPrice.Text = "19860"
            modMDI.gstrTransactionPwd = "tpw"
            Answered(Sub()
                         lobjRow.btnSaveOrder.PerformClick()
                         If lobjRow.lblConfirm.Visible Then Confirm(lobjRow)
                     End Sub, 500)
            ClickMenu(lfrmMain, "MyOrderBook")
            Assert.Contains(BooksTests.ListedRows("frmListOrders", "NIFTY"), Function(r) r.Contains("NIFTY") AndAlso r.Contains("|50|"))
        Finally
            If modMDI.gfrmFloatingOrder IsNot Nothing Then modMDI.gfrmFloatingOrder.Dispose()
            StartTests.CloseMainWindow(lfrmMain)
        End Try
    End Sub

    ''' <summary>
    ''' F1 / the watch's Buy (Buy Order CM) on a market watch row opens the row's order in its segment: the cash row
    ''' shows the symbol, the derivatives row its instrument, symbol and expiry; the window shows the row's Buy button whole.
    ''' </summary>
    <Fact>
    Public Sub WatchRowOrderShowsItsContractAndItsBuyButton()
        Dim lfrmMain As frmMDI = StartTests.OpenMainWindow("trader1", "trade123")
        Try
            ' The globals a market watch row's selection sets (frmMultiLegMW).
            modMDI.gintCurrentSegment = CInt(Constants.General.SELRANEX_EQUITY_VALUE)
            modMDI.glngCMToken = MastersId(2, 1, Function(s) CType(s, Utilities.SecurityBase).Symbol = "ACC")
            modMDI.gstrCMExchange = "NSE"
            ClickMenu(lfrmMain, "BuyOrderCM")
            Dim lobjCash As OrderEntry.BuySellCashControl = OrderRow(Of OrderEntry.BuySellCashControl)()
            Assert.Equal({"NSE", "ACC", "EQ"}, {lobjCash.cboExchange.Text, lobjCash.txtSymbolNse.Text, lobjCash.txtSeries.Text})
            Assert.True(ShownWhole(lobjCash.btnSaveOrder))

            modMDI.gintCurrentSegment = CInt(Constants.General.SELRANEX_DERIVATIVE_VALUE)
            modMDI.glngFNOToken = MastersId(2, 2, Function(c) CType(c, Utilities.ContractBase).InstrumentName = "FUTIDX")
            modMDI.gstrFNOExchange = "NSE"
            ClickMenu(lfrmMain, "BuyOrderCM")
            Dim lobjRow As OrderEntry.BuySellFuturesControl = OrderRow(Of OrderEntry.BuySellFuturesControl)()
            Assert.Equal({"FUTIDX", "NIFTY", CType(modMDI.gobjBusinessLogic.ScriptDetails.GetScript(2, modMDI.glngFNOToken, 2), Utilities.ContractBase).DisplayExpiryDate},
                         {lobjRow.ctlContractSelector.InstrumentName, lobjRow.ctlContractSelector.Symbol, lobjRow.ctlContractSelector.ExpiryDate})
            Assert.True(ShownWhole(lobjRow.btnSaveOrder))
        Finally
            If modMDI.gfrmFloatingOrder IsNot Nothing Then modMDI.gfrmFloatingOrder.Dispose()
            StartTests.CloseMainWindow(lfrmMain)
        End Try
    End Sub

    ''' <summary>
    ''' File > Order > Buy Order MCX (MCX the default exchange) after a futures row was shown: the commodity row's price,
    ''' disclosed quantity and pro/client boxes stand beside its weight box, each in its own place (they piled up under it).
    ''' </summary>
    <Fact>
    Public Sub CommodityRowAfterAFuturesRowShowsItsBoxesSideBySide()
        Dim lfrmMain As frmMDI = StartTests.OpenMainWindow("trader1", "trade123")
        Dim lstrDefault As String = modMDI.gstrDefaultExchange
        Try
            modMDI.gintCurrentSegment = 0 : modMDI.glngCMToken = 0 : modMDI.glngFNOToken = 0
            ClickMenu(lfrmMain, "NSE", "DefaultExchange")
            ClickMenu(lfrmMain, "BuyOrderFNO")
            ClickMenu(lfrmMain, "MCX", "DefaultExchange")
            ClickMenu(lfrmMain, "BuyOrderMCX")
            Dim lobjRow As OrderEntry.BuySellFuturesControl = OrderRow(Of OrderEntry.BuySellFuturesControl)()
            Assert.Equal("Lot", lobjRow.lblQuantity.Text)
            Dim lobjBoxes As Control() = {lobjRow.pnlQtyMCX, lobjRow.pnlPrice, lobjRow.pnlDisclosedVolume, lobjRow.pnlProClient}
            Dim lstrBounds As String = String.Join(" ", lobjBoxes.Select(Function(b) b.Name & b.Bounds.ToString))
            Assert.True(lobjRow.pnlPrice.Left >= lobjRow.pnlQtyMCX.Right, lstrBounds)
            Assert.True(Enumerable.Range(1, lobjBoxes.Length - 1).All(Function(i) lobjBoxes(i).Left > lobjBoxes(i - 1).Left), lstrBounds)
        Finally
            modMDI.gstrDefaultExchange = lstrDefault
            If modMDI.gfrmFloatingOrder IsNot Nothing Then modMDI.gfrmFloatingOrder.Dispose()
            StartTests.CloseMainWindow(lfrmMain)
        End Try
    End Sub

    ''' <summary>Places a buy order on the NSE contract of the token, as the order rows send it.</summary>
    Private Shared Sub PlaceNseOrder(ByVal pstrToken As String, ByVal pstrQty As String, ByVal pstrPrice As String)
        Dim lstrNames() As String = {Constants.OrderBean.f_Exchange, Constants.OrderBean.f_Token, Constants.OrderBean.f_BuySellIndicator, Constants.OrderBean.f_Volume, Constants.OrderBean.f_Price, Nothing, Nothing}
        Assert.StartsWith("0|", modMDI.GetDataFromServer(Constants.OrderConstants.URL_ADD_ORDER, lstrNames, {"2", pstrToken, "1", pstrQty, pstrPrice, Nothing, Nothing}, False, Nothing, False, ""))
    End Sub

    ''' <summary>The first control named pstrName on the form.</summary>
    Friend Shared Function Named(Of T As Control)(ByVal pobjParent As Control, ByVal pstrName As String) As T
        For Each lobjControl As Control In pobjParent.Controls
            If lobjControl.Name = pstrName AndAlso TypeOf lobjControl Is T Then Return CType(lobjControl, T)
            Dim lobjFound As T = Named(Of T)(lobjControl, pstrName)
            If lobjFound IsNot Nothing Then Return lobjFound
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' File > Order > Spread Order: Add Leg opens the contract search on the order's exchange with its lists filled;
    ''' two scrips picked there become two legs, and Submit places the multi-leg order, each leg reaching the trade book.
    ''' </summary>
    <Fact>
    Public Sub SpreadOrderPlacesTheTwoLegsPickedInTheContractSearch()
        Dim lfrmMain As frmMDI = StartTests.OpenMainWindow("trader1", "trade123")
        Try
            ClickMenu(lfrmMain, "SpreadOrder")
            Dim lfrmOrder As frmMultilegOrderEntryPanel = modMDI.gobjfrmmultilegorderEntry
            lfrmOrder.btnAddLeg.PerformClick()
            Dim lfrmSearch As Search.frmSearchContracts = Application.OpenForms.OfType(Of Search.frmSearchContracts).Single
            Assert.True(Named(Of ComboBox)(lfrmSearch, "cboExchange").Items.Count > 0, "exchanges")
            lfrmSearch.MarketId = CInt(Constants.General.SELRANEX_EQUITY_VALUE)
            Named(Of ComboBox)(lfrmSearch, "txtSymbol").Text = ""
            Named(Of ComboBox)(lfrmSearch, "txtCompany").Text = ""
            Named(Of Button)(lfrmSearch, "btnRefresh").PerformClick()
            Dim lobjList As ListView = Named(Of ListView)(lfrmSearch, "lvwSearchedContracts")
            Assert.True(StartTests.WaitFor(Function() lobjList.Items.Count >= 2, 5000), "listed " & lobjList.Items.Count)
            For lintRow As Integer = 0 To lobjList.Items.Count - 1
                Dim lobjItem As ListViewItem = lobjList.Items(lintRow)
                lobjItem.Selected = Array.Exists({"RELIANCE", "TCS"}, Function(s) lobjItem.SubItems.Cast(Of ListViewItem.ListViewSubItem).Any(Function(c) c.Text = s))
            Next
            Named(Of Button)(lfrmSearch, "btnAdd").PerformClick()
            Assert.Equal(3, lfrmOrder.pnlBase.Controls.Count)

            Answered(Sub() lfrmOrder.btnSubmit.PerformClick(), 1000)
            ClickMenu(lfrmMain, "MyTradeBook")
            Dim lobjTrades As List(Of String) = BooksTests.ListedRows("frmListTrades", "TCS")
            Assert.Contains(lobjTrades, Function(r) r.Contains("|ZALVITRO|") AndAlso r.Contains("|RELIANCE|") AndAlso r.Contains("|BUY|"))
            Assert.Contains(lobjTrades, Function(r) r.Contains("|ZALVITRO|") AndAlso r.Contains("|TCS|") AndAlso r.Contains("|SELL|"))
        Finally
            StartTests.CloseMainWindow(lfrmMain)
        End Try
    End Sub

    ''' <summary>
    ''' File > Order > 6A/7A: ADD reports the server's message, not its whole reply, and Refresh lists the deal added,
    ''' readable on the list's background.
    ''' </summary>
    <Fact>
    Public Sub SixASevenAAddsADealThatRefreshLists()
        StartTests.InMainWindow("trader1", "trade123",
            Sub(lfrmMain)
                ClickMenu(lfrmMain, "Add6A7A")
                Dim lfrmDeal As frm6A_7A = Application.OpenForms.OfType(Of frm6A_7A).Single
                lfrmDeal.ctlSymbols.Text = "RELIANCE"
                lfrmDeal.txtCustodian.Text = "CUST01"
                lfrmDeal.txtVolume.Text = "10"
                lfrmDeal.txtContractNumber.Text = "C101"
                lfrmDeal.txtContractValue.Text = "24500"
                Dim lstrMessage As String = Answered(Sub() lfrmDeal.btnADD.PerformClick(), 0)
                Assert.Contains("Record added successfully", lstrMessage)
                Assert.DoesNotContain("~", lstrMessage)

                lfrmDeal.btnRefresh.PerformClick()
                Dim lobjList As ListView = lfrmDeal.ctlInheritedList
                Assert.True(StartTests.WaitFor(Function() lobjList.Items.Count > 0, 5000))
                Dim lobjDeal As ListViewItem = lobjList.Items(lobjList.Items.Count - 1)
                Dim lstrFields As String = String.Join("|", lobjDeal.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(f) f.Text))
                Assert.Contains("|C101|CUST01|10|24500|", lstrFields)
                Assert.True(Math.Abs(lobjDeal.ForeColor.GetBrightness - lobjList.BackColor.GetBrightness) >= 0.1, lobjDeal.ForeColor.ToString)
            End Sub)
    End Sub

    ''' <summary>
    ''' Trade Book > Modify on a trade: Modify Trade shows the trade's exchange, symbol, price, volume and number, each value
    ''' label holding its text whole (Mono draws no line a label can't hold).
    ''' </summary>
    <Fact>
    Public Sub TradeBookModifyShowsTheTradesValuesReadably()
        StartTests.InMainWindow("trader1", "trade123",
            Sub(lfrmMain)
                PlaceNseOrder("2885", "7", "2470")
                ClickMenu(lfrmMain, "MyTradeBook")
                BooksTests.ListedRows("frmListTrades", "|BUY|7|")
                Dim lfrmTrades As frmListTrades = Application.OpenForms.OfType(Of frmListTrades).Last(Function(f) f.Visible)
                Dim lobjTrades As ListView = Named(Of ListView)(lfrmTrades, "ctlInheritedList")
                Dim lstrRow = Function(i As Integer) String.Join("|", lobjTrades.Items(i).SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(f) f.Text))
                lobjTrades.Items(Enumerable.Range(0, lobjTrades.Items.Count).First(Function(i) lstrRow(i).Contains("|RELIANCE|") AndAlso lstrRow(i).Contains("|BUY|7|"))).Selected = True
                Answered(Sub() Named(Of Button)(lfrmTrades, "btnModify").PerformClick(), 500)
                Dim lfrmModify As frmModifyTrade = Application.OpenForms.OfType(Of frmModifyTrade).Single
                Dim lobjValues As Label() = {lfrmModify.lblExchvalue, lfrmModify.lblSymbolDisplay, lfrmModify.lblPriceDisplay, lfrmModify.lblQtyDisplay}
                Assert.Equal({"NSE", "RELIANCE", "2461.50", "7"}, lobjValues.Select(Function(l) l.Text).ToArray)
                Assert.NotEqual("", lfrmModify.lblTradeNoDisplay.Text)
                Assert.All(lobjValues, Sub(l) Assert.True(l.ClientSize.Height >= TextRenderer.MeasureText(l.Text, l.Font).Height, l.Name))
            End Sub)
    End Sub

    ''' <summary>
    ''' Admin > Error Rectification opens on the derivative selected in the market watch (on its own exchange, not only NMCE),
    ''' both sides' OWN account filled, and Submit sends the correction under the order requests' names, the stand-in's answer shown.
    ''' </summary>
    <Fact>
    Public Sub ErrorRectificationSubmitsTheCorrectionOfTheSelectedContract()
        StartTests.InMainWindow("trader1", "trade123",
            Sub(lfrmMain)
                modMDI.gintCurrentSegment = CInt(Constants.General.SELRANEX_DERIVATIVE_VALUE)
                modMDI.glngFNOToken = MastersId(2, 2, Function(c) CType(c, Utilities.ContractBase).InstrumentName = "FUTIDX")
                modMDI.gstrFNOExchange = "NSE"
                modMDI.gstrFNOSymbol = "NIFTY"
                Assert.DoesNotContain("Contract not Found", ClickMenu(lfrmMain, "ErrorRectification"))
                Dim lfrmRectify As frmErrorRectification = Application.OpenForms.OfType(Of frmErrorRectification).Single
                Assert.Equal("NIFTY", lfrmRectify.txtSeriesCode.Text)
                Assert.Equal(lfrmRectify.ctlBuyClientBackOffice.SubUserBackOfficeId, lfrmRectify.ctlSellClientBackOffice.SubUserBackOfficeId)
                lfrmRectify.txtQuantity.Text = "50"
                lfrmRectify.txtPrice.Text = "19870"
                Assert.Contains("Error rectification of 50 NIFTY @ 19870", Answered(Sub() lfrmRectify.btnSubmit.PerformClick(), 0))
            End Sub)
    End Sub

    ''' <summary>
    ''' Admin > Cancel Unsent Orders lists the user's orders still to go (entered, not traded or cancelled); Cancel cancels
    ''' the checked one and Cancel All the rest, the list reloaded after each (Cancel All left it listed until Refresh).
    ''' </summary>
    <Fact>
    Public Sub CancelUnsentOrdersListsTheOpenOrdersAndCancelsThem()
        StartTests.InMainWindow("trader1", "trade123",
            Sub(lfrmMain)
                PlaceNseOrder("11536", "2", "3300")
                PlaceNseOrder("11536", "2", "3310")
                ClickMenu(lfrmMain, "CancelUnsentOrders")
                Dim lfrmUnsent As frmCancelUnsentOrders = Application.OpenForms.OfType(Of frmCancelUnsentOrders).Single
                Dim lobjList As ListView = lfrmUnsent.ctlInheritedList
                Dim lintListed As Integer = 0
                lfrmUnsent.cmdFind.PerformClick()
                Assert.True(StartTests.WaitFor(Function() lobjList.Items.Count >= 2, 5000))
                lintListed = lobjList.Items.Count
                Assert.True(lobjList.Items.Cast(Of ListViewItem).All(Function(i) i.SubItems(0).Text <> ""))
                lobjList.Items(0).Checked = True
                StartTests.RunAnsweringDialog(Function() ATSJobsTests.Click(lfrmUnsent.btnDelete), Nothing, "Yes")
                Assert.True(StartTests.WaitFor(Function() lobjList.Items.Count = lintListed - 1, 5000))

                StartTests.RunAnsweringDialog(Function() ATSJobsTests.Click(lfrmUnsent.btnDeleteAll), Nothing, "Yes")
                Assert.True(StartTests.WaitFor(Function() lobjList.Items.Count = 0, 5000))
            End Sub)
    End Sub

    ''' <summary>A buy on a contract with no last traded price yet passes the protection check.</summary>
    <Fact>
    Public Sub ProtectionCheckWithoutALastTradedPriceLetsABuyThrough()
        StartTests.InMainWindow("trader1", "trade123",
            Sub(lfrmMain)
                Dim lobjOrder As New OrderEntry.DerivativesOrderEntry(New OrderEntry.DerivativesOrderInfo With {.BuySellIndicator = Constants.General.BUY, .Price = "100"})
                Dim lstrError As String = ""
                Assert.True(lobjOrder.validateForProtPercentage(5, lstrError), lstrError)
            End Sub)
    End Sub

    ''' <summary>A default quantity of 100 at a default disclosed 7% shows a disclosed quantity of 7.</summary>
    <Fact>
    Public Sub DefaultDisclosedPercentOfTheDefaultQuantityIsExact()
        StartTests.InMainWindow("trader1", "trade123",
            Sub(lfrmMain)
                Try
                    modMDI.gblnUseDefaultQuantity = True : modMDI.glngDefaultQuantity = 100
                    modMDI.gblnUseDefaultDQPercent = True : modMDI.glngDQPercentage = 7
                    modMDI.gintCurrentSegment = 0 : modMDI.glngCMToken = 0 : modMDI.glngFNOToken = 0
                    ClickMenu(lfrmMain, "BuyOrderCM")
                    Assert.Equal("7", OrderRow(Of OrderEntry.BuySellCashControl)().txtDisclosedVolume.Text)
                Finally
                    modMDI.gblnUseDefaultQuantity = False : modMDI.glngDefaultQuantity = 0
                    modMDI.gblnUseDefaultDQPercent = False : modMDI.glngDQPercentage = 0
                    If modMDI.gfrmFloatingOrder IsNot Nothing Then modMDI.gfrmFloatingOrder.Dispose()
                End Try
            End Sub)
    End Sub

    ''' <summary>
    ''' A ZALVITRO cash order's edit with orders over TCP on, from an entry that holds no security, so the socket message
    ''' can't be built: the edit goes over HTTP instead and the order's quantity changes.
    ''' </summary>
    <Fact>
    Public Sub CashEditTheSocketFailsToSendGoesOverHttp()
        StartTests.InMainWindow("trader2", "trade456",
            Sub(lfrmMain)
                Dim lobjListener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
                lobjListener.Start()
                Try
                    modMDI.gstrTransactionPwd = "trade456"
                    Dim lstrNames() As String = {Constants.OrderBean.f_Exchange, Constants.OrderBean.f_Token, Constants.OrderBean.f_BuySellIndicator, Constants.OrderBean.f_Volume, Constants.OrderBean.f_Price, Nothing, Nothing}
                    Assert.StartsWith("0|", modMDI.GetDataFromServer(Constants.OrderConstants.URL_ADD_ORDER, lstrNames, {"1", "500209", "1", "7", "1500", Nothing, Nothing}, False, Nothing, False, ""))
                    Dim lobjOrders As New RecordSplitter.RecordHelper(modMDI.GetDataFromServer(Constants.OrderConstants.URL_LIST_ORDER, New String(6) {}, New String(6) {}, False, Nothing, False, ""))
                    Dim lintRow As Integer = Enumerable.Range(5, lobjOrders.records.Length - 6).Last(Function(r) lobjOrders.getFieldByName(r, "Symbol", 1) = "INFY")
                    modMDI.gobjInteractiveSocket = New SocketConnection.SocketHelper("127.0.0.1", CType(lobjListener.LocalEndpoint, Net.IPEndPoint).Port)
                    Assert.True(modMDI.gobjInteractiveSocket.Connect())
                    modMDI.gblnOrdOverTCP = True
                    Dim lobjEdit As New OrderEntry.CashOrderEntry(New OrderEntry.CashOrderInfo With {.Symbol = "INFY", .Exchange = Constants.General.EX_ZALVITRO, .Market = Constants.General.SELRANEX_EQUITY,
                        .OrderId = lobjOrders.getFieldByName(lintRow, "OEID", 1), .BackOfficeId = "CL0002", .Price = "1500", .Volume = "9"}) With {.Mode = OrderEntry.CashOrderEntry.MODES.Edit,
                        .BusinessLogic = modMDI.gobjBusinessLogic, .BuySellIndicator = Constants.General.BUY, .OrderType = Constants.General.ORDER_TYPE_RL, .BookType = Constants.General.ORDER_TYPE_RL}
                    If lobjEdit.SaveOrder() AndAlso lobjEdit.OrderEntryState = OrderEntry.CashOrderEntry.ORDER_ENTRY_STATE.SendForConfirmation Then lobjEdit.SaveOrder()
                    Assert.True(StartTests.WaitFor(Function() ATSJobsTests.ListedOrders("INFY").Contains("BUY|9|1500.00|ZALVITRO"), 3000), String.Join(";", ATSJobsTests.ListedOrders("INFY")))
                Finally
                    modMDI.gblnOrdOverTCP = False
                    If modMDI.gobjInteractiveSocket IsNot Nothing Then modMDI.gobjInteractiveSocket.Disconnect()
                    modMDI.gobjInteractiveSocket = Nothing
                    lobjListener.Stop()
                End Try
            End Sub)
    End Sub

End Class
