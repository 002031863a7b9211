Imports Xunit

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

    ''' <summary>Market Statistics opened with no calling screen shows its picker and returns without an error, and the same request again reuses it.</summary>
    <Fact>
    Public Sub MarketStatisticsOpensWithNoCallingScreen()
        StartTests.InMainWindow("trader1", "trade123",
            Sub(lfrmMain)
                Dim lobjPicker As Object = Nothing
                modMDI.ShowMarketStatistics(CInt(Constants.General.EX_NSE_VALUE), CInt(Constants.General.SELRANEX_EQUITY_VALUE), lobjPicker, Nothing, lfrmMain, "")
                Assert.True(CType(lobjPicker, Form).Visible)

                ' Asked again for the same exchange, market and caller, the open picker is reused.
                Dim lobjFirst As Object = lobjPicker
                modMDI.ShowMarketStatistics(CInt(Constants.General.EX_NSE_VALUE), CInt(Constants.General.SELRANEX_EQUITY_VALUE), lobjPicker, Nothing, lfrmMain, "")
                Assert.Same(lobjFirst, lobjPicker)
            End Sub)
    End Sub

End Class
