Imports Xunit

''' <summary>The quote entry and order slicing jobs of the File and ATS menus against the trading-server stand-in.</summary>
<Collection("TradingServer")>
Public Class ATSJobsTests

    ''' <summary>Logs pstrLoginId in and starts the main window's session; the caller closes the window.</summary>
    Friend Shared Function OpenMainWindow(ByVal pstrLoginId As String, ByVal pstrPassword As String) As frmMDI
        Dim lstrMessage As String = Nothing
        Assert.True(StartTests.LoginAs(pstrLoginId, pstrPassword, lstrMessage), lstrMessage)
        modMDI.gfrmMDIMain = New frmMDI
        Dim lfrmMain As frmMDI = modMDI.gfrmMDIMain
        StartTests.RunAnsweringDialog(Function()
                                          lfrmMain.StartSession()
                                          lfrmMain.Show()
                                          Return True
                                      End Function, lstrMessage)
        Return lfrmMain
    End Function

    ''' <summary>Clicks the menu item; the message boxes it raises are answered and their texts returned.</summary>
    Friend Shared Function ClickMenu(ByVal pfrmMain As frmMDI, ByVal pstrItem As String) As String
        Dim lstrMessage As String = Nothing
        StartTests.RunAnsweringDialog(Function()
                                          pfrmMain.FindMenuItem(pfrmMain.Menu.MenuItems, pstrItem).PerformClick()
                                          Return StartTests.WaitFor(Function() False, 300)
                                      End Function, lstrMessage)
        Return lstrMessage
    End Function

    ''' <summary>The open window of type T.</summary>
    Friend Shared Function OpenForm(Of T As Form)() As T
        Dim lfrmFound As T = Nothing
        StartTests.WaitFor(Function()
                               lfrmFound = Application.OpenForms.OfType(Of T).FirstOrDefault(Function(f) f.Visible)
                               Return lfrmFound IsNot Nothing
                           End Function, 5000)
        Assert.NotNull(lfrmFound)
        Return lfrmFound
    End Function

    ''' <summary>The session user's orders of the symbol in the stand-in's order book, as "side|quantity|price|exchange".</summary>
    Friend Shared Function ListedOrders(ByVal pstrSymbol As String) As List(Of String)
        Dim lobjReply As New RecordSplitter.RecordHelper(modMDI.GetDataFromServer(Constants.OrderConstants.URL_LIST_ORDER, New String(6) {}, New String(6) {}, False, Nothing, False, ""))
        Return Enumerable.Range(5, Math.Max(0, lobjReply.records.Length - 6)).Where(Function(r) lobjReply.getFieldByName(r, "Symbol", 1) = pstrSymbol).
            Select(Function(r) String.Join("|", {"Buy/Sell", "Qty", "Price", "Exch"}.Select(Function(c) lobjReply.getFieldByName(r, c, 1)))).ToList
    End Function

    ''' <summary>Manual Quote Entry from the File menu opens the quote entry in its manual layout: no strategy name to type, no scheme, summary or Save.</summary>
    <Fact>
    Public Sub ManualQuoteEntryOpensInTheManualLayout()
        Dim lfrmMain As frmMDI = OpenMainWindow("trader1", "trade123")
        Try
            ClickMenu(lfrmMain, "ManualQuoteEntry")
            Dim lfrmEntry As frmQuoteOrderEntry = OpenForm(Of frmQuoteOrderEntry)()
            Assert.Equal("Manual Entry", lfrmEntry.txtStrategyName.Text)
            Assert.False(lfrmEntry.pnlScheme.Visible)
            Assert.False(lfrmEntry.btnSave.Visible)
        Finally
            StartTests.CloseMainWindow(lfrmMain)
        End Try
    End Sub

    ''' <summary>Order slicing stopped while it waits between slices sends no further slice.</summary>
    <Fact>
    Public Sub OrderSlicingSendsNoSliceAfterStop()
        Dim lfrmMain As frmMDI = OpenMainWindow("trader2", "trade456")
        Try
            modMDI.gstrTransactionPwd = "trade456"
            Dim lobjInfo As New OrderEntry.CashOrderInfo
            lobjInfo.SecurityInfo = New Utilities.SecurityBase With {.Id = 2, .Token = 2885, .Symbol = "RELIANCE", .BoardLotQuantity = 1, .TickSize = 5}
            lobjInfo.Symbol = "RELIANCE" : lobjInfo.Series = "EQ" : lobjInfo.Exchange = "NSE" : lobjInfo.Market = "Equity"
            lobjInfo.BuySellIndicator = Constants.General.BUY : lobjInfo.Price = "100" : lobjInfo.Volume = "30"
            Dim lobjEntry As New OrderEntry.CashOrderEntry(lobjInfo) With {.Mode = OrderEntry.CashOrderEntry.MODES.Add, .BusinessLogic = modMDI.gobjBusinessLogic,
                .BuySellIndicator = Constants.General.BUY, .OrderType = Constants.General.ORDER_TYPE_RL, .BookType = Constants.General.ORDER_TYPE_RL}
            Dim lobjStrategy As New OrderSlicingStrategy(New ArrayList From {lobjEntry}, "Slice", 0, 0, 100, "2^1^2885", 0)
            lobjStrategy.StrategyDetails = New LDB.OrderSlicingDetails With {.PriceType = "MANUAL"}
            lobjStrategy.PoolFrequency = 3000
            Dim lobjThread As New Threading.Thread(AddressOf lobjStrategy.Run)
            lobjStrategy.StrategyThread = lobjThread
            Dim lstrMessage As String = ""
            lobjStrategy.StartThread(lstrMessage)
            Dim lintSent As Func(Of Integer) = Function() ListedOrders("RELIANCE").Count
            Assert.True(StartTests.WaitFor(Function() lintSent() = 1, 2500), "the first slice was not sent")
            lobjStrategy.StopThread()
            Assert.True(lobjThread.Join(6000))
            Assert.Equal(1, lintSent())
        Finally
            StartTests.CloseMainWindow(lfrmMain)
        End Try
    End Sub

End Class
