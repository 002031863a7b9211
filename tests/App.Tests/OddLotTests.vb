Imports Xunit

''' <summary>File > Order > Odd Lots (Grab Odd Lots): a ZALVITRO scrip picked by its symbol, the grab of a resting odd lot order, and the grab analysis.</summary>
<Collection("TradingServer")>
Public Class OddLotTests

    ''' <summary>
    ''' Opens Odd Lots from the main window's menu and picks the scrip by its symbol; returns the message boxes' texts. The
    ''' test disposes the window it opened (it outlives the main window's close).
    ''' </summary>
    Private Shared Function OpenOnSymbol(ByVal pfrmMain As frmMDI, ByVal pstrSymbol As String, ByRef pfrmOddLot As FrmOddLot) As String
        OrderEntryTests.ClickMenu(pfrmMain, "OddLots")
        pfrmOddLot = Application.OpenForms.OfType(Of FrmOddLot).Last(Function(f) f.Visible)
        Dim lfrmOddLot As FrmOddLot = pfrmOddLot
        Return OrderEntryTests.Answered(Sub() lfrmOddLot.txtSymbol.SelectedItem = pstrSymbol, 0)
    End Function

    ''' <summary>
    ''' Odd Lots offers both sides, and a ZALVITRO scrip picked by its symbol is found in the masters (its scrip code fills in,
    ''' no message). An odd lot offer placed on the screen rests in the odd lot book (below the bid, where a regular order
    ''' would trade), and a grab of it (Grab on the offers, then Buy Sell) takes it up: it leaves the offers, and both sides
    ''' trade its quantity at its rate.
    ''' </summary>
    <Fact>
    Public Sub AGrabTakesUpTheOddLotOfferItNames()
        Dim lfrmMain As frmMDI = StartTests.OpenMainWindow("trader1", "trade123")
        Dim lfrmOddLot As FrmOddLot = Nothing
        Try
            Assert.Equal("", OpenOnSymbol(lfrmMain, "RELIANCE", lfrmOddLot))
            Assert.Equal("500325", lfrmOddLot.cboScripCode.Text)
            Assert.Equal({Constants.General.BUY, Constants.General.SELL}, lfrmOddLot.cboBuySell.Items.Cast(Of String).ToArray)
            lfrmOddLot.cboBuySell.SelectedItem = Constants.General.SELL
            lfrmOddLot.txtoddLotQty.Text = "4"
            lfrmOddLot.txtOddlotPrice.Text = "2455"
            Dim lobjOffers As ListView = lfrmOddLot.ctlinheritedlistSellDepth
            Dim lfnOffer = Function() lobjOffers.Items.Cast(Of ListViewItem).FirstOrDefault(Function(r) r.SubItems(1).Text = "2455.00" AndAlso r.SubItems(2).Text = "4")
            OrderEntryTests.Answered(Sub() lfrmOddLot.btnPlaceOddLotOrder.PerformClick(), 10000, Function() lfnOffer() IsNot Nothing)
            lfnOffer().Checked = True
            lfrmOddLot.btnGrabAsk.PerformClick()
            Assert.Equal({"1", "4"}, {lfrmOddLot.txtNoOfSelectedorder.Text, lfrmOddLot.txtTotalQtyForGrab.Text})
            OrderEntryTests.Answered(Sub() lfrmOddLot.btnPlaceGrabOrder.PerformClick(), 10000, Function() lfnOffer() Is Nothing)
            Assert.Null(lfnOffer())
            OrderEntryTests.ClickMenu(lfrmMain, "MyTradeBook")
            Dim lobjTrades As List(Of String) = BooksTests.ListedRows("frmListTrades", "|SELL|4|2455")
            Assert.Contains(lobjTrades, Function(r) r.Contains("|RELIANCE|") AndAlso r.Contains("|BUY|4|2455"))
            Assert.Contains(lobjTrades, Function(r) r.Contains("|RELIANCE|") AndAlso r.Contains("|SELL|4|2455"))
        Finally
            If lfrmOddLot IsNot Nothing Then lfrmOddLot.Dispose()
            StartTests.CloseMainWindow(lfrmMain)
        End Try
    End Sub

    ''' <summary>
    ''' The odd lot screen's MBP opens the scrip's market depth and, beside it, the grab analysis, which the depth hands its
    ''' five levels: a quantity typed there one more than the best offer holds fills at the average of the best two offers,
    ''' the second one's price its limit.
    ''' </summary>
    <Fact>
    Public Sub MBPOpensTheGrabAnalysisOnTheScripsDepth()
        Dim lfrmMain As frmMDI = StartTests.OpenMainWindow("trader1", "trade123")
        Dim lfrmOddLot As FrmOddLot = Nothing
        Try
            OpenOnSymbol(lfrmMain, "RELIANCE", lfrmOddLot)
            lfrmOddLot.btnMBP.PerformClick()
            Dim lfrmGrab As frmGrabAnalysis = modMDI.gfrmGabAnalysis
            Assert.True(lfrmGrab IsNot Nothing AndAlso lfrmGrab.Visible)
            ' The depth keeps the focus, so its Escape closes it (the grab analysis shown after it took it).
            Assert.True(modMDI.gfrmMarketByPrice.ContainsFocus)
            Dim lobjDepth As ListView = modMDI.gfrmMarketByPrice.lvwDepth
            Assert.True(StartTests.WaitFor(Function() lobjDepth.Items(1).SubItems(4).Text <> "", 10000), "depth")
            Dim lfnAsk = Function(pintLevel As Integer, pintColumn As Integer) CDbl(Val(lobjDepth.Items(pintLevel).SubItems(pintColumn).Text))
            Dim lintQty As Integer = CInt(lfnAsk(0, 4)) + 1
            lfrmGrab.txtQty.Text = CStr(lintQty)
            Assert.True(StartTests.WaitFor(Function() lfrmGrab.txtBuyAvlQty.Text = CStr(lintQty), 10000), lfrmGrab.txtBuyAvlQty.Text)
            Assert.Equal(lfnAsk(1, 3).ToString("0.00"), lfrmGrab.txtBuyLimitPrc.Text)
            Assert.Equal(((lfnAsk(0, 3) * (lintQty - 1) + lfnAsk(1, 3)) / lintQty).ToString("0.00"), lfrmGrab.txtBuyAvgprc.Text)
        Finally
            ' Closed as the user closes them: the grab analysis stops its refresh and hides, the depth stops its feed.
            If modMDI.gfrmGabAnalysis IsNot Nothing Then modMDI.gfrmGabAnalysis.Close()
            If modMDI.gfrmMarketByPrice IsNot Nothing Then modMDI.gfrmMarketByPrice.Close()
            If lfrmOddLot IsNot Nothing Then lfrmOddLot.Dispose()
            StartTests.CloseMainWindow(lfrmMain)
        End Try
    End Sub

    ''' <summary>A word pasted into the grab analysis' quantity and Enter leave the window working.</summary>
    <Fact>
    Public Sub GrabAnalysisTakesEnterAfterAPastedWord()
        StartTests.InMainWindow("trader1", "trade123",
            Sub(lfrmMain)
                Using lfrmGrab As New frmGrabAnalysis
                    lfrmGrab.Show()
                    lfrmGrab.txtQty.Text = "ten"
                    GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(lfrmGrab.txtQty, {New KeyEventArgs(Keys.Enter)})
                    Assert.Equal("0", lfrmGrab.txtBuyAvlQty.Text)
                End Using
            End Sub)
    End Sub

End Class
