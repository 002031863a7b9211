Imports Xunit

''' <summary>The Indices By Quarter chart opened from the main window's menu against the trading-server stand-in.</summary>
<Collection("TradingServer")>
Public Class IndicesChartTests

    ''' <summary>Indices By Quarter from the menu charts an index (the first of the masters' when no indices board is open).</summary>
    <Fact>
    Public Sub IndicesByQuarterChartsAnIndex()
        Dim lstrMessage As String = Nothing
        Assert.True(StartTests.LoginAs("trader1", "trade123", lstrMessage), lstrMessage)
        modMDI.gfrmMDIMain = New frmMDI
        Dim lfrmMain As frmMDI = modMDI.gfrmMDIMain
        Try
            StartTests.RunAnsweringDialog(Function()
                                              lfrmMain.StartSession()
                                              lfrmMain.Show()
                                              lfrmMain.FindMenuItem(lfrmMain.Menu.MenuItems, "IndicesByQuarter").PerformClick()
                                              Return True
                                          End Function, lstrMessage)
            Assert.NotNull(modMDI.gobjfrmIndicesChart)
            Assert.NotNull(modMDI.gobjfrmIndicesChart.Indice)
            Assert.Equal(modMDI.gobjfrmIndicesChart.Indice.Name, modMDI.gobjfrmIndicesChart.Text)
        Finally
            StartTests.CloseMainWindow(lfrmMain)
        End Try
    End Sub

End Class
