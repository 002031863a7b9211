Imports Xunit

''' <summary>The NCDEX jobs against the trading-server stand-in.</summary>
<Collection("TradingServer")>
Public Class CommodityTests

    ''' <summary>Drops the watch selection the test made and the order window it opened, which later screens would take up.</summary>
    Friend Shared Sub ClearWatchSelection()
        modMDI.gintCurrentSegment = 0 : modMDI.glngFNOToken = 0 : modMDI.gstrFNOExchange = "" : modMDI.gstrFNOInstrumentName = ""
        If modMDI.gfrmFloatingOrder IsNot Nothing Then modMDI.gfrmFloatingOrder.Dispose()
    End Sub

    ''' <summary>
    ''' File > Order > Batch > Exercise Delivery NCDEX with nothing picked in a watch is refused; for the NCDEX future picked in a watch
    ''' the screen, still open, takes the delivery layout with the contract and its symbol's warehouses; Submit without a side is
    ''' refused, with one the delivery is sent and ListExercise lists it.
    ''' </summary>
    <Fact>
    Public Sub ExerciseDeliveryNCDEXSendsTheDeliveryOfTheWatchsFuture()
        Dim lfrmMain As frmMDI = StartTests.OpenMainWindow("trader2", "trade456")
        Try
            ClearWatchSelection()
            Assert.Contains("Please select a valid Options Contract to Exercise Option.", OrderEntryTests.ClickMenu(lfrmMain, "ExerciseDeliveryNCDEX"))
            ' The watch publishes the row's market, contract (its masters' id) and instrument.
            modMDI.gintCurrentSegment = CInt(Constants.General.SELRANEX_COMMODITIES_VALUE)
            modMDI.gstrFNOExchange = Constants.General.EX_NCDEX
            modMDI.glngFNOToken = 45001
            modMDI.gstrFNOInstrumentName = "FUTCOM"
            Dim lstrMessage As String = OrderEntryTests.ClickMenu(lfrmMain, "ExerciseDeliveryNCDEX")
            Dim lfrmDelivery As frmExerciseNCDEX = ATSJobsTests.OpenForm(Of frmExerciseNCDEX)()
            Assert.Equal("", lstrMessage)
            Assert.Equal("Delivery", lfrmDelivery.MyText)
            Assert.Equal("CHANA", lfrmDelivery.ctlContractSelector.Symbol)
            Assert.Equal({"BIKANER", "INDORE"}, lfrmDelivery.cboEXWarehouse.Items.Cast(Of String).ToArray)
            StartTests.RunAnsweringDialog(Function() ATSJobsTests.Click(lfrmDelivery.btnSubmit), lstrMessage)
            Assert.Contains("Please select Buy/Sell indicator", lstrMessage)
            lfrmDelivery.cboEXBuySellIndicator.Text = Constants.General.SELL
            lfrmDelivery.cboEXDematerialized.Text = Constants.General.YESNO_Y
            lfrmDelivery.cboEXWarehouse.Text = "INDORE"
            lfrmDelivery.txtEXQuantity.Text = "20"
            StartTests.RunAnsweringDialog(Function() ATSJobsTests.Click(lfrmDelivery.btnSubmit), lstrMessage)
            Assert.True(lfrmDelivery.IsDisposed, lstrMessage)
            Dim lobjList As New RecordSplitter.RecordHelper(modMDI.GetDataFromServer("ListExercise", New String(1) {}, New String(1) {}, False, Nothing, False, ""))
            Assert.Contains(Enumerable.Range(5, lobjList.numberOfRecords - 5), Function(r) String.Join("|", {Constants.ExerciseBean.f_Symbol, Constants.ExerciseBean.f_Source, Constants.ExerciseBean.f_Flag,
                Constants.ExerciseBean.f_Quantity, Constants.ExerciseBean.f_BuySell, Constants.ExerciseBean.f_WarehouseLocation}.Select(Function(n) lobjList.getFieldByName(r, n, 1))) = "CHANA|3|3|20|2|INDORE")
        Finally
            ClearWatchSelection()
            StartTests.CloseMainWindow(lfrmMain)
        End Try
    End Sub

End Class
