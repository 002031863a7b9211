' Runs the order-slicing strategy from start to finish against the trading server: a trader logs
' in through the login form, a cash buy order entry is built, the strategy runs on its own thread,
' and the server's order list is then polled until the slices appear. The steps must run in this
' order. Login comes first, then the module-level setup, then the order entry, which takes the
' shared business logic object from modMDI. The test checks both what reached the server and the
' strategy's own pending count.
Imports Xunit

''' <summary>The ATS menu's jobs against the trading-server stand-in.</summary>
<Collection("TradingServer")>
Public Class ATSTests

    ''' <summary>
    ''' Auto order slicing: a cash buy of 100 in slices of 30 reaches the server as orders of 30, 30,
    ''' 30 and 10, after which the strategy stops by itself.
    ''' </summary>
    <Fact>
    Public Sub OrderSlicingSendsTheQuantityInSlicesAndStops()
        Using lfrmLogin As New frmLogin
            lfrmLogin.Show()
            lfrmLogin.txtLoginId.Text = "trader1"
            lfrmLogin.txtPassword.Text = "trade123"
            lfrmLogin.chkRetainLastLogin.Checked = False
            ' A False from Login fails the test here, before any order state is built on a session
            ' that does not exist.
            Assert.True(lfrmLogin.Login())
        End Using
        modMDI.InitializeValidEMS()
        modMDI.gstrTransactionPwd = "trade123"
        Dim lobjInfo As New OrderEntry.CashOrderInfo
        lobjInfo.SecurityInfo = New Utilities.SecurityBase With {.Id = 1, .Token = 22, .Symbol = "ACC", .BoardLotQuantity = 1, .TickSize = 5}
        lobjInfo.Symbol = "ACC" : lobjInfo.Series = "EQ" : lobjInfo.Exchange = "NSE" : lobjInfo.Market = "Equity"
        lobjInfo.BuySellIndicator = Constants.General.BUY : lobjInfo.Price = "100" : lobjInfo.Volume = "30"
        Dim lobjEntry As New OrderEntry.CashOrderEntry(lobjInfo)
        lobjEntry.Mode = OrderEntry.CashOrderEntry.MODES.Add
        lobjEntry.BusinessLogic = modMDI.gobjBusinessLogic
        lobjEntry.BuySellIndicator = Constants.General.BUY
        lobjEntry.OrderType = Constants.General.ORDER_TYPE_RL
        lobjEntry.BookType = Constants.General.ORDER_TYPE_RL

        ' The one order entry is the template each slice is sent from. The assertions below expect
        ' the total of 100 to arrive as 30, 30, 30 and 10, which add back to 100.
        Dim lobjStrategy As New OrderSlicingStrategy(New ArrayList From {lobjEntry}, "Slice", 0, 0, 100, "2^1^1", 0)
        lobjStrategy.StrategyDetails = New LDB.OrderSlicingDetails With {.PriceType = "MANUAL"}
        lobjStrategy.PoolFrequency = 10
        ' The strategy holds a reference to its own thread, so the thread is assigned before
        ' StartThread is called.
        Dim lobjThread As New Threading.Thread(AddressOf lobjStrategy.Run)
        lobjStrategy.StrategyThread = lobjThread
        Dim lstrMessage As String = ""
        lobjStrategy.StartThread(lstrMessage)
        ' Join waits at most 20 seconds. A strategy that keeps running after the full quantity is
        ' sent fails here instead of hanging the run.
        Assert.True(lobjThread.Join(20000), "the strategy did not stop once the quantity was sent")

        ' The slices go out on the order entry's own request threads, so the last may reach the server after the strategy ends.
        Dim lobjQuantities As New List(Of String)
        StartTests.WaitFor(Function()
                               Dim lobjReply As New RecordSplitter.RecordHelper(modMDI.GetDataFromServer(Constants.OrderConstants.URL_LIST_ORDER, New String(6) {}, New String(6) {}, False, Nothing, False, ""))
                               ' Each poll rebuilds the list from scratch, so rows seen in an
                               ' earlier, partial poll are not counted twice.
                               lobjQuantities.Clear()
                               For lintRecord As Integer = 5 To lobjReply.records.Length - 1
                                   If lobjReply.getFieldByName(lintRecord, "Symbol", 1) = "ACC" Then lobjQuantities.Add(lobjReply.getFieldByName(lintRecord, "Qty", 1))
                               Next
                               Return lobjQuantities.Count >= 4
                           End Function, 5000)
        ' Sorting removes any dependence on which request thread finished first. As strings, "10"
        ' sorts before "30".
        lobjQuantities.Sort()
        Assert.Equal({"10", "30", "30", "30"}, lobjQuantities.ToArray())
        ' A PendingQty of 0 shows that the strategy itself counted all 100 as sent, beyond what
        ' the server lists.
        Assert.Equal(0L, lobjStrategy.PendingQty)
    End Sub

End Class
