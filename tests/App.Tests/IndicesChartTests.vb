Imports Xunit

''' <summary>The Indices By Quarter chart opened from the main window's menu against the trading-server stand-in.</summary>
<Collection("TradingServer")>
Public Class IndicesChartTests

    ''' <summary>Indices By Quarter from the menu charts an index (the first of the masters' when no indices board is open).</summary>
    <Fact>
    Public Sub IndicesByQuarterChartsAnIndex()
        StartTests.InMainWindow("trader1", "trade123",
            Sub(lfrmMain)
                Assert.NotNull(modMDI.gobjfrmIndicesChart)
                Assert.NotNull(modMDI.gobjfrmIndicesChart.Indice)
                Assert.Equal(modMDI.gobjfrmIndicesChart.Indice.Name, modMDI.gobjfrmIndicesChart.Text)
            End Sub, {"IndicesByQuarter"})
    End Sub

End Class
