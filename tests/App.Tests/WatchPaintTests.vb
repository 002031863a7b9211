Imports Xunit

''' <summary>A market watch that another screen has made inactive still paints its rows.</summary>
<Collection("TradingServer")>
Public Class WatchPaintTests

    ''' <summary>
    ''' The watch with RELIANCE opened, then View > Activity Log opened over it: the inactive watch's cells are drawn when
    ''' asked (its grid drew nothing while inactive, so under Mono, which repaints the inactive window, its rows went black).
    ''' </summary>
    <Fact>
    Public Sub AnInactiveWatchDrawsItsRows()
        MonoCallsTests.InMainWindow(True, Sub(lfrmMain)
                                              Dim lstrMessage As String = Nothing
                                              MonoCallsTests.AddReliance()
                                              Dim lfrmWatch As frmMultiLegMW = MonoCallsTests.OpenWatch(lfrmMain, lstrMessage)
                                              OrderEntryTests.ClickMenu(lfrmMain, "ActivityLog")
                                              Application.DoEvents()
                                              Dim lctlGrid As MultiLegMW.MultiLegMW = lfrmWatch.ctlMarketWatchControl
                                              Assert.False(lctlGrid.IsActive)
                                              Assert.Contains(Enumerable.Range(0, lctlGrid.MaxCol), Function(c) lctlGrid.RePaintCell(0, c))
                                          End Sub)
    End Sub

    ''' <summary>
    ''' File > Market Watch, PreDefined, Top Gainers opened twice: the second watch, the active one, keeps taking RELIANCE's
    ''' quotes (a buy of RELIANCE reaches its VOLUME) once the first, now inactive, takes back its contracts (its REMOVE
    ''' cancelled the active watch's opens, and no quote came).
    ''' </summary>
    <Fact>
    Public Sub TheActiveWatchKeepsItsQuotesOnceAnotherWatchOpens()
        Dim lstrMessage As String = Nothing
        Dim lfrmMain As frmMDI = MarketDataTests.OpenFromMenu(lstrMessage)
        Try
            For lintWatch As Integer = 1 To 2
                OrderEntryTests.ClickMenu(lfrmMain, "MyMarketWatch")
                Dim lfrmList As frmListMarketWatch = Application.OpenForms.OfType(Of frmListMarketWatch).First
                lfrmList.tbMarketwatch.SelectedIndex = 1
                Assert.True(StartTests.WaitFor(Function() lfrmList.btnTopGainers.CanSelect, 5000))
                lstrMessage &= OrderEntryTests.Answered(Sub() lfrmList.btnTopGainers.PerformClick(), 0)
            Next
            Assert.Equal(2, modMDI.gfrmMarketWatch.Count)
            Dim lctlGrid As MultiLegMW.MultiLegMW = modMDI.gfrmMarketWatch.Last.ctlMarketWatchControl
            Dim lstrKey As String = OrderEntryTests.MastersId(2, 1, Function(s) CType(s, Utilities.SecurityBase).Symbol = "RELIANCE") & "^2^1"
            Dim lintRow As Integer = Array.FindIndex(lctlGrid.MW_Rows_Array, Function(r) r IsNot Nothing AndAlso r.KeysTEM(0) = lstrKey)
            Dim lintVolume As Integer = lctlGrid.MW_Columns_Array.First(Function(c) c.Name = "VOLUME").Position
            Dim lfnVolume As Func(Of Decimal) = Function() CDec(Val(lctlGrid.MWData_2D_Array(lintRow)(lintVolume).Value))
            StartTests.WaitFor(Function() False, 1500)
            Dim ldecBefore As Decimal = lfnVolume()
            ReportsTests.PlaceOrder("2", "2885", "1", "3", "2470")
            Assert.True(StartTests.WaitFor(Function() lfnVolume() >= ldecBefore + 3, 5000), lstrMessage & ldecBefore & " " & lfnVolume())
        Finally
            MarketDataTests.CloseMain(lfrmMain)
        End Try
    End Sub

End Class
