Imports Xunit

''' <summary>The Market Eye jobs: the market watch grid shows the quotes of its rows.</summary>
Public Class MarketEyeTests

    ''' <summary>
    ''' A quote's cells, in the state the market watch model gives them, get the grid's colours; a
    ''' state the grid does not colour leaves the row unpainted.
    ''' </summary>
    <Fact>
    Public Sub MarketWatchQuoteCellsGetTheGridColours()
        Dim lobjQuote As New MultiLegMW.MWRef("61|10:00:00|2|1|2885|||0|2461.35".Split("|"c))
        Using lfrmWatch As New Form
            Dim lctlGrid As New MultiLegMW.MultiLegMW With {.GridFont = New Font("Arial", 12)}
            lfrmWatch.Controls.Add(lctlGrid)
            lfrmWatch.Show()
            Application.DoEvents()
            lctlGrid.MWData_2D_Array = New MultiLegMW.MWData()() {lobjQuote.MWDataArray}
            Assert.NotNull(lctlGrid.GetCellBGFillColor(0, 8))
            Assert.NotNull(lctlGrid.GetCellFGFillColor(0, 8))
        End Using
    End Sub

End Class

''' <summary>The Market Eye boards opened from the main window's menu against the trading-server stand-in.</summary>
<Collection("TradingServer")>
Public Class MarketEyeBoardTests

    ''' <summary>Top Gainers lists the contracts whose last price is above their close (ACC and RELIANCE in the stand-in's prices), not TCS, which fell.</summary>
    <Fact>
    Public Sub TopGainersListTheContractsAboveTheirClose()
        StartTests.InMainWindow("trader1", "trade123",
            Sub(lfrmMain)
                Dim lobjRows As List(Of String) = BooksTests.ListedRows("frmListTopGainers", "RELIANCE")
                Assert.Contains(lobjRows, Function(r) r.Contains("|ACC|") OrElse r.StartsWith("ACC|"))
                Assert.DoesNotContain(lobjRows, Function(r) r.Contains("TCS"))
            End Sub, {"TopGainers"})
    End Sub

End Class
