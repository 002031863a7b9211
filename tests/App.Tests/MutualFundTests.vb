Imports Xunit

''' <summary>File > Mutual Fund's scheme jobs (ZALVITRO Star MF) against the trading-server stand-in's schemes.</summary>
<Collection("TradingServer")>
Public Class MutualFundTests

    ''' <summary>The scheme order window on show (the scheme search's, or the order book's modification).</summary>
    Private Shared Function SchemeOrderWindow() As frmStarMFBuySell
        Return ATSJobsTests.OpenForm(Of frmStarMFBuySell)()
    End Function

    ''' <summary>Places the scheme order of the window with the amount or units given, the message boxes it raises answered and returned.</summary>
    Private Shared Function Place(ByVal pfrmOrder As frmStarMFBuySell, ByVal pstrAmountOrUnits As String) As String
        Dim lstrMessage As String = Nothing
        pfrmOrder.txtAmountorQty.Text = pstrAmountOrUnits
        pfrmOrder.txtEUINs.Text = "E123456"
        StartTests.RunAnsweringDialog(Function() ATSJobsTests.Click(pfrmOrder.btnPlaceOrder), lstrMessage)
        Return lstrMessage
    End Function

    ''' <summary>
    ''' File > Mutual Fund > ZALVITRO Star MF: the search lists an AMC's schemes; Purchase of the first buys an amount (one below the
    ''' scheme's minimum refused first), Redeem sells units of it, and the purchase's Modify in the order book changes its amount.
    ''' The order book keeps amounts and units scaled by 10000, as the scheme order window sends them; the message bar shows
    ''' them as entered.
    ''' </summary>
    <Fact>
    Public Sub SchemeIsFoundPurchasedRedeemedAndThePurchaseModified()
        Dim lfrmMain As frmMDI = StartTests.OpenMainWindow("trader2", "trade456")
        Try
            OrderEntryTests.ClickMenu(lfrmMain, "ZALVITROStarMF")
            Dim lfrmSchemes As frmStarMF = ATSJobsTests.OpenForm(Of frmStarMF)()
            Assert.Equal({"ALPHAMF", "BETAMF"}, lfrmSchemes.cmbSerachAmcCode.Choices)
            lfrmSchemes.cmbSerachAmcCode.Text = "ALPHAMF"
            lfrmSchemes.btnSearch.PerformClick()
            Dim lobjRows As List(Of String) = BooksTests.ListedRows("frmStarMF", "ALPHALQD")
            Assert.Equal(2, lobjRows.Count)
            Assert.StartsWith("900001|ALPHABCG|", lobjRows(0))
            lfrmSchemes.InheritedVirtualList1.SelectedIndex = 0

            lfrmSchemes.btnBuy.PerformClick()
            Dim lfrmOrder As frmStarMFBuySell = SchemeOrderWindow()
            Assert.Contains("Min Amount : 5000", lfrmOrder.Text)
            Assert.Contains("Purchase Amount must be >= 5000", Place(lfrmOrder, "100"))
            Place(lfrmOrder, "6000")
            Assert.True(StartTests.WaitFor(Function() ATSJobsTests.ListedOrders("ALPHABCG").Contains("BUY|1|60000000.00|ZALVITRO"), 5000), String.Join(";", ATSJobsTests.ListedOrders("ALPHABCG")))
            Assert.True(StartTests.WaitFor(Function() lfrmMain.txtBroadcast.Text.EndsWith(" ALPHABCG 1 @ 6000.00"), 5000), lfrmMain.txtBroadcast.Text)
            lfrmSchemes.btnSell.PerformClick()
            lfrmOrder = SchemeOrderWindow()
            Assert.Contains("Min Redeem Qty : 1", lfrmOrder.Text)
            Place(lfrmOrder, "10")
            Assert.True(StartTests.WaitFor(Function() ATSJobsTests.ListedOrders("ALPHABCG").Contains("SELL|100000|0.00|ZALVITRO"), 5000), String.Join(";", ATSJobsTests.ListedOrders("ALPHABCG")))
            Assert.True(StartTests.WaitFor(Function() lfrmMain.txtBroadcast.Text.EndsWith(" ALPHABCG 10 @ 0.00"), 5000), lfrmMain.txtBroadcast.Text)

            OrderEntryTests.ClickMenu(lfrmMain, "MyOrderBook")
            BooksTests.ListedRows("frmListOrders", "ALPHABCG")
            Dim lfrmBook As frmListOrders = Application.OpenForms.OfType(Of frmListOrders)().First()
            Dim lctlBook As ListView = lfrmBook.ctlInheritedList
            Dim lobjPurchase As ListViewItem = lctlBook.Items(Enumerable.Range(0, lctlBook.Items.Count).First(Function(i) {"ALPHABCG", "BUY"}.All(Function(t) lctlBook.Items(i).SubItems.Cast(Of ListViewItem.ListViewSubItem).Any(Function(s) s.Text = t))))
            ' As a click on the row: it alone is chosen.
            lctlBook.SelectedIndices.Clear()
            If lctlBook.CheckBoxes Then lobjPurchase.Checked = True Else lobjPurchase.Selected = True
            Dim lstrMessage As String = Nothing
            StartTests.RunAnsweringDialog(Function()
                                              lfrmBook.EditOrder()
                                              Return True
                                          End Function, lstrMessage)
            lfrmOrder = Application.OpenForms.OfType(Of frmStarMFBuySell).LastOrDefault(Function(f) f.Visible)
            Assert.True(lfrmOrder IsNot Nothing AndAlso lfrmOrder.btnPlaceOrder.Text = "Modify", lstrMessage)
            Assert.Equal(6000D, CDec(lfrmOrder.txtAmountorQty.Text))
            Assert.False(lfrmOrder.cmbSchemeCode.Enabled)
            Place(lfrmOrder, "7000")
            Assert.True(StartTests.WaitFor(Function() ATSJobsTests.ListedOrders("ALPHABCG").Contains("BUY|1|70000000.00|ZALVITRO"), 5000), String.Join(";", ATSJobsTests.ListedOrders("ALPHABCG")))
        Finally
            StartTests.CloseMainWindow(lfrmMain)
        End Try
    End Sub

End Class
