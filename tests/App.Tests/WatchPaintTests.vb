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

End Class
