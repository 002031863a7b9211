Imports Xunit

''' <summary>The auction, basket and exercise jobs of the File and View menus against the trading-server stand-in.</summary>
<Collection("TradingServer")>
Public Class OrderJobsTests

    ''' <summary>View > Auction Details > ZALVITRO Auctions: Sell on the checked auction opens its order screen, which sells into it.</summary>
    <Fact>
    Public Sub AuctionSellOpensTheAuctionOrderAndSellsIntoIt()
        Dim lfrmMain As frmMDI = ATSJobsTests.OpenMainWindow("trader2", "trade456")
        Try
            ATSJobsTests.ClickMenu(lfrmMain, "ZALVITROAuctions")
            Dim lfrmBook As frmListAuction = ATSJobsTests.OpenForm(Of frmListAuction)()
            BooksTests.ListedRows("frmListAuction", "8101")
            lfrmBook.ctlInheritedList.Items(0).Checked = True
            lfrmBook.btnModify.PerformClick()
            Dim lfrmOrder As frmModifyAuction = ATSJobsTests.OpenForm(Of frmModifyAuction)()
            Assert.Equal({"ZALVITRO", "RELIANCE", "8101"}, {lfrmOrder.lblExchvalue.Text, lfrmOrder.lblSymbolDisplay.Text, lfrmOrder.lblAuctionNoDisplay.Text})
            lfrmOrder.txtQtyDisplay.Text = "7"
            lfrmOrder.txtPriceDisplay.Text = "2470"
            lfrmOrder.btnSave.PerformClick()
            Assert.Contains("SELL|7|2470.00|ZALVITRO", ATSJobsTests.ListedOrders("RELIANCE"))
        Finally
            StartTests.CloseMainWindow(lfrmMain)
        End Try
    End Sub

End Class
