Imports Xunit

''' <summary>The report screens of the books, positions and funds, opened from the main window's menu against the stand-in.</summary>
<Collection("TradingServer")>
Public Class ReportsTests

    ''' <summary>Clicks the menu item (answering the message boxes it raises) and returns the open form of the type.</summary>
    Friend Shared Function OpenFromMenu(Of T As Form)(ByVal pfrmMain As frmMDI, ByVal pstrItem As String) As T
        Dim lstrMessage As String = Nothing
        Dim lfrmOpened As T = StartTests.RunAnsweringDialog(Function()
                                                                pfrmMain.FindMenuItem(pfrmMain.Menu.MenuItems, pstrItem).PerformClick()
                                                                Return Application.OpenForms.OfType(Of T).FirstOrDefault()
                                                            End Function, lstrMessage)
        Assert.True(lfrmOpened IsNot Nothing, pstrItem & " opened no " & GetType(T).Name & ": " & lstrMessage)
        Return lfrmOpened
    End Function

    ''' <summary>Places an order through the order servlet as the order entry sends it (exchange id, token, 1 buy / 2 sell); its order number.</summary>
    Friend Shared Function PlaceOrder(ByVal pstrExchange As String, ByVal pstrToken As String, ByVal pstrSide As String, ByVal pstrQty As String, ByVal pstrPrice As String) As String
        Dim lstrNames() As String = {Constants.OrderBean.f_Exchange, Constants.OrderBean.f_Token, Constants.OrderBean.f_BuySellIndicator, Constants.OrderBean.f_Volume, Constants.OrderBean.f_Price, Nothing, Nothing}
        Dim lobjPlaced As New RecordSplitter.RecordHelper(modMDI.GetDataFromServer(Constants.OrderConstants.URL_ADD_ORDER, lstrNames, {pstrExchange, pstrToken, pstrSide, pstrQty, pstrPrice, Nothing, Nothing}, False, Nothing, False, ""))
        Assert.True(lobjPlaced.getField(0, 0) = "0", lobjPlaced.getField(0, 1))
        Return lobjPlaced.getFieldByName(5, "OrderNo", 1)
    End Function

    ''' <summary>
    ''' Runs pBody on a thread of its own; when it hasn't ended within the seconds given, the thread is aborted (its Finally
    ''' closes the main window) and the test fails by timing out.
    ''' </summary>
    Private Shared Sub WithinSeconds(ByVal pintSeconds As Integer, ByVal pBody As System.Action)
        Dim lobjError As Exception = Nothing
        Dim lobjThread As New Threading.Thread(Sub()
                                                   Try
                                                       pBody()
                                                   Catch ex As Exception
                                                       lobjError = ex
                                                   End Try
                                               End Sub) With {.IsBackground = True}
        lobjThread.Start()
        ' This thread keeps handling its windows' messages meanwhile (windows an earlier test made here may be called on).
        Dim ldtmEnd As Date = Now.AddSeconds(pintSeconds)
        While Not lobjThread.Join(50) AndAlso Now < ldtmEnd
            Application.DoEvents()
        End While
        If lobjThread.IsAlive Then
            lobjThread.Abort()
            lobjThread.Join(30000)
            Throw New TimeoutException("Timed out after " & pintSeconds & " s")
        End If
        If lobjError IsNot Nothing Then Throw New Exception(lobjError.Message, lobjError)
    End Sub

    ''' <summary>
    ''' Order Trade Summary: Refresh lists the user's orders, a traded one with its quantity executed and a resting one
    ''' pending. The screen once waited on its own thread for the list to fill, and hung the program.
    ''' </summary>
    <Fact>
    Public Sub OrderTradeSummaryListsExecutedAndPendingQuantities()
        WithinSeconds(60, Sub()
                              StartTests.InMainWindow("trader1", "trade123",
                                  Sub(lfrmMain)
                                      PlaceOrder("2", "11536", "2", "4", "3300")
                                      PlaceOrder("2", "11536", "1", "6", "3000")
                                      Dim lfrmSummary As frmOrdTrdSummary = OpenFromMenu(Of frmOrdTrdSummary)(lfrmMain, "OrderTradeSummary")
                                      lfrmSummary.cmdFind.PerformClick()
                                      Dim lobjRows As List(Of String) = BooksTests.ListedRows("frmOrdTrdSummary", "|SELL|4|")
                                      ' Qty, Price, Executed Qty, Pending Qty
                                      Assert.Contains(lobjRows, Function(r) r.Contains("|TCS|") AndAlso r.Contains("|SELL|4|3300.00|4|0|"))
                                      Assert.Contains(lobjRows, Function(r) r.Contains("|TCS|") AndAlso r.Contains("|BUY|6|3000.00|0|6|"))
                                  End Sub)
                          End Sub)
    End Sub

    ''' <summary>
    ''' Trade Net Position: Find lists the user's position in a traded contract under the screen's columns, keyed
    ''' token^exchange^market; a buy of 7 at the ask adds 7 to its bought quantity and 7 x 2461.50 to its bought value.
    ''' </summary>
    <Fact>
    Public Sub TradeNetPositionListsTheTradedPosition()
        StartTests.InMainWindow("trader2", "trade456",
            Sub(lfrmMain)
                Dim lfrmPosition As frmListNetPosition_TradeWise = OpenFromMenu(Of frmListNetPosition_TradeWise)(lfrmMain, "MyTradeNetPosition")
                ' The row's fields: exchange (2), market (3), symbol (4), token (5), ..., bought quantity (11), average (12), value (13).
                Dim lfnRow As Func(Of String()) = Function() BooksTests.ListedRows("frmListNetPosition_TradeWise", "|RELIANCE|2885|").Where(Function(r) r.Contains("|RELIANCE|2885|")).Select(Function(r) r.Split("|"c)).FirstOrDefault
                lfrmPosition.btnFind.PerformClick()
                Dim lstrBefore() As String = lfnRow()
                Dim lintQty As Integer = If(lstrBefore Is Nothing, 0, CInt(lstrBefore(11)))
                Dim ldecValue As Decimal = If(lstrBefore Is Nothing, 0D, CDec(lstrBefore(13)))
                PlaceOrder("2", "2885", "1", "7", "2470")
                lfrmPosition.btnFind.PerformClick()
                Dim lstrRow() As String = Nothing
                StartTests.WaitFor(Function()
                                       lstrRow = lfnRow()
                                       Return lstrRow IsNot Nothing AndAlso CInt(lstrRow(11)) <> lintQty
                                   End Function, 15000)
                Assert.NotNull(lstrRow)
                Assert.Equal({"NSE", "Equity", CStr(lintQty + 7), (ldecValue + 17230.5D).ToString("0.00")}, {lstrRow(2), lstrRow(3), lstrRow(11), lstrRow(13)})
                Assert.Contains("2885^2^1", lstrRow)
            End Sub)
    End Sub

    ''' <summary>A short equity position of 10 bought back at 100 loses 50 when the price is 105: its M2M is negative.</summary>
    <Fact>
    Public Sub TradeNetPositionM2MOfAShortIsALossWhenThePriceRises()
        Dim lfrmPosition As Object = Runtime.Serialization.FormatterServices.GetUninitializedObject(GetType(frmListNetPosition_TradeWise))
        GC.SuppressFinalize(lfrmPosition)
        Dim lobjM2M As Object = GetType(frmListNetPosition_TradeWise).GetMethod("GetM2M", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(lfrmPosition, {1, "1", 105.0R, -10, 100.0R, 1L})
        Assert.Equal(-50.0R, CDbl(lobjM2M))
    End Sub

    ''' <summary>Activity Log, opened from the menu, lists the user's order events: the entry and the trade of a crossing order.</summary>
    <Fact>
    Public Sub ActivityLogListsTheOrderEvents()
        StartTests.InMainWindow("trader2", "trade456",
            Sub(lfrmMain)
                Dim lstrOrderNo As String = PlaceOrder("2", "22", "2", "9", "1790")
                OpenFromMenu(Of frmListActivityLog)(lfrmMain, "ActivityLog")
                Dim lobjRows As List(Of String) = BooksTests.ListedRows("frmListActivityLog", "|" & lstrOrderNo & "|")
                Assert.Contains(lobjRows, Function(r) r.StartsWith("Trd.Conf.|NSE|") AndAlso r.Contains("|ACC|EQ|") AndAlso r.Contains("|" & lstrOrderNo & "|SELL|9|1794.80|"))
                Assert.Contains(lobjRows, Function(r) r.StartsWith("Ord.Conf.|NSE|") AndAlso r.Contains("|" & lstrOrderNo & "|SELL|9|1790.00|"))
            End Sub)
    End Sub

    ''' <summary>MTM User: a user whose M2M loss has reached the limit of the Mark To Market record the admin gave is listed as blocked.</summary>
    <Fact>
    Public Sub MtmUserListsTheUserBlockedForTheLoss()
        StartTests.InMainWindow("trader2", "trade456",
            Sub(lfrmMain)
                ' As the Mark To Market editor sends a record of trader2; a buy at the ask and a sell at the bid lose the spread.
                Assert.StartsWith("0|", modMDI.GetDataFromServer("AddMarkToMarket", {"LoginId", "BackofficeId", "ProfileId", "MTMLimit", Nothing, Nothing}, {"trader2", "CL0002", "", "25", Nothing, Nothing}, False, Nothing, False, ""))
                PlaceOrder("2", "2885", "1", "100", "2470")
                PlaceOrder("2", "2885", "2", "1", "2400")
                OpenFromMenu(Of FrmMTMBlockedUser)(lfrmMain, "MTMUser")
                ' Client, Id, Login Id, Name, MTM Limit, and a blank segment, exchange and market shown as ALL
                Assert.Contains(BooksTests.ListedRows("FrmMTMBlockedUser", "trader2"), Function(r) r.StartsWith("CL0002|") AndAlso r.Contains("|trader2|Second Trader|25.00|ALL|ALL|ALL|3|-"))
            End Sub)
    End Sub

    ''' <summary>Whether the screen's reply handler has let it go (it holds the screen, SyncLock, until its last step has run on this thread).</summary>
    Private Shared Function ReplyHandled(ByVal pfrmScreen As Form) As Boolean
        If Not Threading.Monitor.TryEnter(pfrmScreen) Then Return False
        Threading.Monitor.Exit(pfrmScreen)
        Return True
    End Function

    ''' <summary>
    ''' The institutional trades the stand-in holds of client CL0002 (its data): View > Institutional Trades lists them to the
    ''' client, pending approval; Admin > Institutional Trade Approval lists them, and one approved is listed as approved.
    ''' </summary>
    <Fact>
    Public Sub InstitutionalTradesAreListedAndApproved()
        StartTests.InMainWindow("trader2", "trade456",
            Sub(lfrmMain)
                Dim lfrmMine As frmInstitutionalClients = OpenFromMenu(Of frmInstitutionalClients)(lfrmMain, "MyInstitutionalTrades")
                lfrmMine.cmdFind.PerformClick()
                Assert.Contains(BooksTests.ListedRows("frmInstitutionalClients", "|TCS|"), Function(r) r.Contains("|TCS|EQ|") AndAlso r.Contains("|BUY|5|3389.90|16949.50|") AndAlso r.Contains("|CL0002|trader2|"))
                Assert.True(StartTests.WaitFor(Function() ReplyHandled(lfrmMine), 5000))
                lfrmMine.Close()
            End Sub)
        StartTests.InMainWindow("admin", "admin123",
            Sub(lfrmMain)
                Dim lfrmTrades As frmInstitutionalClients = OpenFromMenu(Of frmInstitutionalClients)(lfrmMain, "CheckedforClicked")
                lfrmTrades.cmdFind.PerformClick()
                Assert.Contains(BooksTests.ListedRows("frmInstitutionalClients", "|TCS|"), Function(r) r.Contains("|SELL|5|3389.90|16949.50|") AndAlso r.Contains("|CL0002|trader2|"))
                ' The newest (the sell), approved, leaves the pending list for the approved one.
                Assert.True(StartTests.WaitFor(Function() ReplyHandled(lfrmTrades), 5000))
                lfrmTrades.ctlInheritedList.Items(0).Checked = True
                lfrmTrades.btnAllowTrade.PerformClick()
                lfrmTrades.cboPermission.SelectedItem = "Approved"
                lfrmTrades.ctlInheritedList.Items.Clear()
                lfrmTrades.cmdFind.PerformClick()
                Assert.Contains(BooksTests.ListedRows("frmInstitutionalClients", "|TCS|"), Function(r) r.Contains("|SELL|5|3389.90|16949.50|"))
                Assert.True(StartTests.WaitFor(Function() ReplyHandled(lfrmTrades), 5000))
                lfrmTrades.Close()
            End Sub)
    End Sub

    ''' <summary>
    ''' View > Payment Book lists the client's payments, newest first: its deposit, a transfer to a level account and a payout.
    ''' </summary>
    <Fact>
    Public Sub PaymentBookListsTheDepositTransferAndPayout()
        Dim lstrMessage As String = Nothing
        Assert.True(StartTests.LoginAs("trader2", "trade456", lstrMessage), lstrMessage)
        ' The deposit as the deposit screen sends it (a commodities level account), then a transfer to that account and a payout as Transfer Funds sends them.
        Assert.StartsWith("0|", modMDI.GetDataFromServer(Constants.UserDepositBean.SERVLET_NAME_USERDEPOSIT_EDIT, {"UDDepositLevel0", "UDDeposit0", "UDDepositLevel1", "UDCategory1", "UDDeposit1", "USLoginId", "USBackOfficeId", Nothing, Nothing},
                                                         {"0", CStr(1000000 * Constants.General.AMOUNT_FACTOR), "2", Constants.General.CTGRY_COMMODITIES_VALUE, "0", "trader2", "CL0002", Nothing, Nothing}, False, Nothing, False, ""))
        For Each lobjPayment As String() In {New String() {Constants.UserConstants.TRANSACTION_TYPE_TRANSFER, "300", Constants.General.CTGRY_COMMODITIES_VALUE}, New String() {"PAYOUT", "200", Nothing}}
            Assert.StartsWith("0|", modMDI.GetDataFromServer(Constants.UserConstants.URL_TRANSFER_USER_DEPOSIT, {Constants.UserConstants.PARAMTRANSACTIONTYPE, Constants.UserConstants.PARAMUSERDEPOSITTRANSFERAMOUNT, Constants.UserConstants.PARAMUSERDEPOSITTOCATEGORY, Nothing, Nothing},
                                                             {lobjPayment(0), lobjPayment(1), lobjPayment(2), Nothing, Nothing}, False, Nothing, False, ""))
        Next
        StartTests.InMainWindow("trader2", "trade456",
            Sub(lfrmMain)
                Dim lfrmBook As frmListBankTransactions = OpenFromMenu(Of frmListBankTransactions)(lfrmMain, "MyPaymentsBook")
                lfrmBook.cmdFind.PerformClick()
                ' Id, type, client, login id, account, value
                Dim lobjRows As List(Of String) = BooksTests.ListedRows("frmListBankTransactions", "|Payout|")
                Assert.Contains(lobjRows, Function(r) r.Contains("|Payout|CL0002|trader2||200|"))
                Assert.Contains(lobjRows, Function(r) r.Contains("|Transfer|CL0002|trader2|" & Constants.General.CTGRY_COMMODITIES & "|300|"))
                Assert.Contains(lobjRows, Function(r) r.Contains("|Deposit|CL0002|trader2||"))
            End Sub)
    End Sub

    ''' <summary>
    ''' New User Deposit: a deposit added as the new deposit screen adds it (AddUserDeposit, level accounts after the first row)
    ''' to a user's deposit is listed under the user, and the user's Transfer Funds offers its level accounts.
    ''' </summary>
    <Fact>
    Public Sub NewUserDepositIsListedAndItsAccountsOfferedForTransfer()
        StartTests.InMainWindow("admin", "admin123",
            Sub(lfrmMain)
                ' The user's deposit as the deposit screen saves it, then the new screen's: two exchange accounts (NSE, ZALVITRO).
                Assert.StartsWith("0|", modMDI.GetDataFromServer(Constants.UserDepositBean.SERVLET_NAME_USERDEPOSIT_EDIT, {"UDDepositLevel0", "UDDeposit0", "ROWCOUNT", "USLoginId", "USBackOfficeId", Nothing, Nothing},
                                                                 {"0", "30000000", "1", "emp1", "EMP001", Nothing, Nothing}, False, Nothing, False, ""))
                Assert.StartsWith("0|", modMDI.GetDataFromServer(Constants.UserDepositBean.SERVLET_NAME_USERDEPOSIT_ADD, {"UDDepositLevel0", "UDCategory0", "UDExchange0", "UDDeposit0", "UDDepositLevel1", "UDCategory1", "UDExchange1", "UDDeposit1", "ROWCOUNT", "USLoginId", "USBackOfficeId", Nothing, Nothing},
                                                                 {"21", "1", "2", "40000000", "21", "1", "1", "0", "2", "EMP001", "EMP001", Nothing, Nothing}, False, Nothing, False, ""))
                Dim lfrmList As frmNewListUserDeposit = OpenFromMenu(Of frmNewListUserDeposit)(lfrmMain, "NewUserDeposit")
                lfrmList.ctlBackOfficeId.SetTxtBackOfficeId = "EMP001"
                lfrmList.btnRefresh.PerformClick()
                ' Login id, back office id, level, the first row's amount, two accounts
                Assert.Contains(BooksTests.ListedRows("frmNewListUserDeposit", "EMP001"), Function(r) r.Contains("|emp1|EMP001|21|400000.00|2|admin"))
            End Sub)
        StartTests.InMainWindow("emp1", "emp123",
            Sub(lfrmMain)
                Dim lfrmTransfer As frmTransferDeposit = OpenFromMenu(Of frmTransferDeposit)(lfrmMain, "TransferFunds")
                Assert.Equal(1, lfrmTransfer.cboTransferTo.Items.Count)
            End Sub)
    End Sub

    ''' <summary>
    ''' User Stock lists the delivery quantity bought (an intraday buy converted to delivery) at the last price; its Sell of
    ''' the checked stock opens the floating order entry on the exchange whose symbols the screen lists (NSE unless
    ''' ZALVITRO Symbol is ticked). Its Square Off All, answered Yes, sells each listed holding at market on that exchange: the
    ''' RELIANCE holding leaves the list.
    ''' </summary>
    <Fact>
    Public Sub UserStockListsTheDeliveryHoldingAndSquaresItOffInTheFloatingOrder()
        StartTests.InMainWindow("trader1", "trade123",
            Sub(lfrmMain)
                ' The RELIANCE delivery quantity that trader1's earlier orders left (Net Available, the fourth column).
                Dim lintBefore As Integer = modMDI.GetDataFromServer(Constants.UserConstants.URL_LIST_USER_STOCKS, {Nothing, Nothing}, {Nothing, Nothing}, False, Nothing, False, "").Split("~"c).
                    Select(Function(r) r.Split("|"c)).Where(Function(f) f.Length > 3 AndAlso f(1) = "RELIANCE").Select(Function(f) CInt(f(3))).DefaultIfEmpty(0).First
                PlaceOrder("2", "2885", "1", "5", "2470")
                ' As the net position's conversion sends it.
                Assert.StartsWith("0|", modMDI.GetDataFromServer("PositionConversion", {"TRExchange", "TRToken", "TRTradeToDelivery", "TRVolume", Nothing, Nothing}, {"2", "2885", "Y", "5", Nothing, Nothing}, False, Nothing, False, ""))
                Dim lfrmStocks As frmUserStocks = OpenFromMenu(Of frmUserStocks)(lfrmMain, "MyDP")
                lfrmStocks.btnFind.PerformClick()
                ' Stock Name, Qty, Net Available, CMP, then the client
                Assert.Contains(BooksTests.ListedRows("frmUserStocks", "RELIANCE"), Function(r) r.Split("|"c)(1) = "RELIANCE" AndAlso r.Split("|"c)(3) = CStr(lintBefore + 5) AndAlso r.Contains("|CL0001|2|Y|"))
                lfrmStocks.ctlInheritedList.CheckBoxes = True
                lfrmStocks.ctlInheritedList.CheckObject(lfrmStocks.ctlInheritedList.GetModelObject(0))
                lfrmStocks.btnSquareOff.PerformClick()
                Assert.True(modMDI.gfrmFloatingOrder IsNot Nothing AndAlso modMDI.gfrmFloatingOrder.Visible)
                Dim lctlRow As OrderEntry.BuySellCashControl = MonoCallsTests.Find(Of OrderEntry.BuySellCashControl)(modMDI.gfrmFloatingOrder)
                Assert.Equal({Constants.General.EX_NSE, "RELIANCE"}, {lctlRow.cboExchange.Text, lctlRow.txtSymbolNse.Text})
                StartTests.RunAnsweringDialog(Function() ATSJobsTests.Click(lfrmStocks.btnSquareOffAll), Nothing, "Yes")
                Assert.DoesNotContain(lfrmStocks.ctlInheritedList.Items.Cast(Of ListViewItem), Function(i) i.SubItems(1).Text = "RELIANCE")
            End Sub)
    End Sub

    ''' <summary>A buy placed in the cash order row with its CNC box ticked (sent as delivery, OEField3 Y) is a holding User Stock lists without a conversion; while it waits for confirmation the window title says to press Ctrl.</summary>
    <Fact>
    Public Sub UserStockListsTheDeliveryBuyOfTheOrderEntry()
        StartTests.InMainWindow("trader2", "trade456",
            Sub(lfrmMain)
                Try
                    ' The globals a market watch row's selection sets: ZALVITRO TCS.
                    modMDI.gintCurrentSegment = CInt(Constants.General.SELRANEX_EQUITY_VALUE)
                    modMDI.glngCMToken = OrderEntryTests.MastersId(1, 1, Function(c) CType(c, Utilities.SecurityBase).Symbol = "TCS")
                    modMDI.gstrCMExchange = Constants.General.EX_ZALVITRO
                    modMDI.gstrTransactionPwd = "trade456"
                    OrderEntryTests.ClickMenu(lfrmMain, "BuyOrderCM")
                    Dim lctlRow As OrderEntry.BuySellCashControl = MonoCallsTests.Find(Of OrderEntry.BuySellCashControl)(modMDI.gfrmFloatingOrder)
                    lctlRow.chkDelivery.Checked = True
                    lctlRow.txtVolume.Text = "3"
                    lctlRow.txtPrice.Text = "3400"
                    Dim lstrCaption As String = ""
                    OrderEntryTests.Answered(Sub()
                                                 lctlRow.btnSaveOrder.PerformClick()
                                                 lstrCaption = modMDI.gfrmFloatingOrder.Text
                                                 If lctlRow.lblConfirm.Visible Then OrderEntryTests.Confirm(lctlRow)
                                             End Sub, 500)
                    ' The order waiting for its confirm key says so in the window's title (lblConfirm is a 1x1 focus holder).
                    Assert.EndsWith("Press Ctrl To Confirm", lstrCaption)
                    Dim lfrmStocks As frmUserStocks = OpenFromMenu(Of frmUserStocks)(lfrmMain, "MyDP")
                    lfrmStocks.btnFind.PerformClick()
                    Assert.Contains(BooksTests.ListedRows("frmUserStocks", "TCS"), Function(r) r.Contains("|TCS|3|3|"))
                Finally
                    CommodityTests.ClearWatchSelection()
                End Try
            End Sub)
    End Sub

    ''' <summary>User Stock of an account with no holdings: Sell and Square Off All say there is no stock.</summary>
    <Fact>
    Public Sub UserStockWithNoHoldingsSaysThereIsNoStock()
        StartTests.InMainWindow("admin", "admin123",
            Sub(lfrmMain)
                Dim lfrmStocks As frmUserStocks = OpenFromMenu(Of frmUserStocks)(lfrmMain, "MyDP")
                lfrmStocks.ctlBackOffice.SetTxtBackOfficeId = "ADM001"
                lfrmStocks.btnFind.PerformClick()
                Assert.Equal(0, lfrmStocks.ctlInheritedList.Items.Count)
                Dim lstrMessage As String = Nothing
                StartTests.RunAnsweringDialog(Function() ATSJobsTests.Click(lfrmStocks.btnSquareOff), lstrMessage)
                Assert.Contains("There is no Stock to Sell", lstrMessage)
                StartTests.RunAnsweringDialog(Function() ATSJobsTests.Click(lfrmStocks.btnSquareOffAll), lstrMessage)
                Assert.Contains("There is no Stock to SquareoffAll", lstrMessage)
            End Sub)
    End Sub

    ''' <summary>User Stock's Refresh when the server's reply is empty: the list stays empty and the refresh ends without an error.
    ''' With two holdings listed and no totals row, Show Profit Loss Chart's quantity chart totals both.</summary>
    <Fact>
    Public Sub UserStockRefreshWithAnEmptyReplyListsNothing()
        StartTests.InMainWindow("trader1", "trade123",
            Sub(lfrmMain)
                Dim lfrmStocks As frmUserStocks = OpenFromMenu(Of frmUserStocks)(lfrmMain, "MyDP")
                Dim lintPort As Integer = TradingServerFixture.FreePort()
                Dim lstrServer As String = modMDI.gobjUtilityConnParameters.SERVER
                Dim lobjListener As New Net.HttpListener
                lobjListener.Prefixes.Add("http://127.0.0.1:" & lintPort & "/stocks/")
                lobjListener.Start()
                ' Answers the refresh with an empty body.
                lobjListener.BeginGetContext(Sub(r) lobjListener.EndGetContext(r).Response.Close(), Nothing)
                modMDI.gobjUtilityConnParameters.SERVER = "127.0.0.1:" & lintPort & "/stocks"
                Try
                    StartTests.RunAnsweringDialog(Function() ATSJobsTests.Click(lfrmStocks.btnFind), Nothing)
                Finally
                    modMDI.gobjUtilityConnParameters.SERVER = lstrServer
                    lobjListener.Close()
                End Try
                Assert.Equal(0, lfrmStocks.ctlInheritedList.Items.Count)
                lfrmStocks.ctlInheritedList.SetMessage("0||2|11|-1~Token|Stock Name|Qty|Net Available|CMP|CURR. VALUE|User|UserId|Delv/Intra Day|Bought Price|P/L" &
                    "~SLAO|SLAO|SLAO|SLAO|SLAO|SLAO|SLAO|SLAO|SLAO|SRNO|SRNO~80|80|80|80|80|80|80|80|80|100|100~1|2|3|4|5|6|7|8|9|9|10" &
                    "~2885|RELIANCE|5|5|2470|12350|CL0001|2|Y|0|0~11536|TCS|3|3|3400|10200|CL0001|2|Y|0|0")
                lfrmStocks.chkshowProfitLoss.Checked = True
                Assert.Equal("Net Available (8 )", lfrmStocks.Chart1.Annotations(0).Text)
            End Sub)
    End Sub

    ''' <summary>User Stock's sell order, built as its square off builds it: an NSE order sends retention 0, and a ZALVITRO one its security's group.</summary>
    <Fact>
    Public Sub UserStockSellOrderCarriesItsExchangesRetentionAndGroup()
        StartTests.InMainWindow("trader1", "trade123",
            Sub(lfrmMain)
                Dim lfrmStocks As frmUserStocks = OpenFromMenu(Of frmUserStocks)(lfrmMain, "MyDP")
                Dim SellOrder = Function(pstrExchange As String, pobjSecurity As Utilities.SecurityBase)
                                    Dim lobjOrder As New OrderEntry.CashOrderInfo With {.BackOfficeId = "CL0001", .BookType = Constants.General.ORDER_TYPE_RL_VALUE, .OrderType = Constants.General.ORDER_TYPE_RL_VALUE, .OrderRetentionStatus = Constants.General.EOTODY_VALUE, .Exchange = pstrExchange, .Market = Constants.General.SELRANEX_EQUITY_VALUE, .Price = "2460", .Volume = "5", .SecurityInfo = pobjSecurity}
                                    Return lfrmStocks.GetValuesCash(lobjOrder)
                                End Function
                Dim Reliance = Function(pintExchange As Integer) CType(modMDI.gobjBusinessLogic.ScriptDetails.GetScript(pintExchange, OrderEntryTests.MastersId(pintExchange, 1, Function(s) CType(s, Utilities.SecurityBase).Symbol = "RELIANCE"), 1), Utilities.SecurityBase)
                Assert.Equal("0", SellOrder(Constants.General.EX_NSE_VALUE, Reliance(2))(25))
                Dim lobjSecurity As Utilities.ZALVITROSecurity = CType(Reliance(1), Utilities.ZALVITROSecurity)
                Assert.Equal(lobjSecurity.Group, SellOrder(Constants.General.EX_ZALVITRO_VALUE, lobjSecurity)(34))
                Assert.NotEqual("", lobjSecurity.Group)
            End Sub)
    End Sub

    ''' <summary>The text the screen's browser control shows (under Mono, the address it was sent to).</summary>
    Private Shared Function BrowserText(ByVal pobjParent As Control) As String
        For Each lobjControl As Control In pobjParent.Controls
            If TypeOf lobjControl Is AxSHDocVw.AxWebBrowser Then Return lobjControl.Controls(0).Text
            Dim lstrText As String = BrowserText(lobjControl)
            If lstrText IsNot Nothing Then Return lstrText
        Next
        Return Nothing
    End Function

    ''' <summary>Each web report screen opened from the menu shows the address it builds from the user's login.</summary>
    <Fact>
    Public Sub WebReportScreensShowTheAddressTheyBuild()
        StartTests.InMainWindow("trader1", "trade123",
            Sub(lfrmMain)
                Dim lstrKey As String = modMDI.gobjUtilityLoginDetails.LoginKeyValue
                For Each lobjItem As KeyValuePair(Of String, String) In {
                        New KeyValuePair(Of String, String)("ClientReport", "/ClientReport?LoginKey=" & lstrKey & "&UserId=2"),
                        New KeyValuePair(Of String, String)("LatestReports", "/ClientReport?LoginKey=" & lstrKey & "&UserId=2"),
                        New KeyValuePair(Of String, String)("DPTransfer", "/DPTransfer?BackOfficeId=CL0001&LoginKey=" & lstrKey & "&UserType=1"),
                        New KeyValuePair(Of String, String)("MyHistory", "/BankTransactionReport?BackOfficeId=CL0001&LoginKey=" & lstrKey & "&UserType=1"),
                        New KeyValuePair(Of String, String)("MyPortFolio", "/PortfolioReport?Report=Portfolio&LoginKey=" & lstrKey & "&UserId=2&BackOfficeId=CL0001"),
                        New KeyValuePair(Of String, String)("MyPayOut", "/PayOutReport?LoginKey=" & lstrKey & "&UserId=2&BackOfficeId=CL0001"),
                        New KeyValuePair(Of String, String)("ELRANIXFunds", "Funds?LoginKey=" & lstrKey),
                        New KeyValuePair(Of String, String)("ELRANIXStocks", "Stocks?LoginKey=" & lstrKey)}
                    Dim lstrMessage As String = Nothing
                    Dim lfrmReport As Form = StartTests.RunAnsweringDialog(Function()
                                                                               lfrmMain.FindMenuItem(lfrmMain.Menu.MenuItems, lobjItem.Key).PerformClick()
                                                                               Return lfrmMain.ActiveMdiChild
                                                                           End Function, lstrMessage)
                    Assert.EndsWith(lobjItem.Value, BrowserText(lfrmReport))
                    lfrmReport.Close()
                Next
            End Sub)
    End Sub

    Private Shared Function ButtonOf(ByVal pobjParent As Control, ByVal pstrText As String) As Button
        For Each lobjControl As Control In pobjParent.Controls
            If TypeOf lobjControl Is Button AndAlso lobjControl.Text = pstrText Then Return CType(lobjControl, Button)
            Dim lbtnFound As Button = ButtonOf(lobjControl, pstrText)
            If lbtnFound IsNot Nothing Then Return lbtnFound
        Next
        Return Nothing
    End Function

    ''' <summary>Span Margin, opened from the menu, lists on Find the margin the stand-in charges on each contract (MARGIN_PERCENT of a lot).</summary>
    <Fact>
    Public Sub SpanMarginListsTheContractMargins()
        StartTests.InMainWindow("trader1", "trade123",
            Sub(lfrmMain)
                Dim lfrmMargins As frmListContractMargin = OpenFromMenu(Of frmListContractMargin)(lfrmMain, "SpanMargin")
                ButtonOf(lfrmMargins, "&Find").PerformClick()
                Assert.Contains(lfrmMargins.ctlListContractMargin.Records, Function(r) r("CMSymbol") = "NIFTY" AndAlso r("CMInstrumentType") = "FUTIDX" AndAlso r("CMMarginPercent") = "100.00")
            End Sub)
    End Sub

    ''' <summary>
    ''' The trade book's row for a streamed trade (the stand-in's trade message of a NIFTY future) shows its market and
    ''' segment as the listed trades do, and the unique identifier they carry.
    ''' </summary>
    <Fact>
    Public Sub TradeBookStreamedTradeShowsItsMarketAndSegment()
        If TradingServer.Market.Contracts.Count = 0 Then TradingServer.Market.Load(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data"))
        Dim lstrMessage As String = TradingServer.Market.TradeMessage(New Dictionary(Of String, String) From {
            {"Id", "9"}, {"TradeNo", "5000099"}, {"OrderNo", "1000099"}, {"ExchangeId", "2"}, {"MarketId", "2"}, {"Token", "35001"}, {"Symbol", "NIFTY"}, {"Series", ""},
            {"InstrumentName", "FUTIDX"}, {"ExpiryDate", "1356912000"}, {"StrikePrice", "0"}, {"OptionType", ""}, {"BuySell", "BUY"}, {"Quantity", "1"}, {"Price", "19873.00"},
            {"Value", "19873.00"}, {"UserId", "3"}, {"LoginId", "trader2"}, {"BackOfficeId", "CL0002"}, {"TradeTime", "14-Dec-2026 10:00:00"}, {"TradeToDelivery", "N"}})
        StartTests.InMainWindow("trader2", "trade456",
            Sub(lfrmMain)
                PlaceOrder("2", "35002", "1", "1", "120")
                Dim lfrmBook As frmListTrades = OpenFromMenu(Of frmListTrades)(lfrmMain, "MyTradeBook")
                Assert.True(StartTests.WaitFor(Function() lfrmBook.ctlInheritedList.Columns.Count > 0, 15000))
                ' The row the book makes of the streamed trade (its name-to-place map is built when it takes a stream).
                Const NON_PUBLIC As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Static
                GetType(frmListTrades).GetMethod("PopulateTradeNameLocationMapColl", NON_PUBLIC).Invoke(Nothing, Nothing)
                Dim lobjRow As New RecordSplitter.RecordHelper(CStr(GetType(frmListTrades).GetMethod("GetListViewRecordFromBroadcastMessage", NON_PUBLIC).Invoke(lfrmBook, {New RecordSplitter.RecordHelper(lstrMessage)})))
                Assert.Equal({"NSE", "Derivative", "Futures", "35001", "5000099^35001^2^Futures^BUY"}, {"Exch", "Market", "Segment", "Token", "Unique Identifier"}.Select(Function(c) lobjRow.getFieldByName(5, c, 1)).ToArray)
            End Sub)
    End Sub

End Class
