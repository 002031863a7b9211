Imports Xunit

''' <summary>The trading jobs: the order rows and the books list the exchanges the session starts with.</summary>
Public Class TradingTests

    ''' <summary>
    ''' The session's exchange table (filled as the session starts) gives the exchange lists their
    ''' exchanges and names each exchange by its id, with the markets and segments each one trades.
    ''' </summary>
    <Fact>
    Public Sub SessionStartFillsTheExchangesTheOrderRowsAndBooksList()
        InitializeValidEMS()
        Dim lobjEMS As Utilities.UtilitiesHelper.UtilityEMS = gobjUtilityEMS
        Using lcboExchange As New ComboBox
            lobjEMS.FillExchangeCombo(lcboExchange, True)
            Assert.Contains(Constants.General.EX_NSE, lcboExchange.Items.Cast(Of String))
            Assert.Contains(Constants.General.EX_ZALVITRO, lcboExchange.Items.Cast(Of String))
        End Using
        Assert.Equal(Constants.General.EX_NSE_VALUE, lobjEMS.GetExchangeId(Constants.General.EX_NSE))
        Dim lintNse As Integer = CInt(Constants.General.EX_NSE_VALUE), lintDerivative As Integer = CInt(Constants.General.SELRANEX_DERIVATIVE_VALUE)
        Assert.NotEqual(0, lobjEMS.ValidMarketIDs(lintNse, lintDerivative))
        Assert.NotEqual(0, lobjEMS.ValidSegmentIDs(lintNse, lintDerivative, CInt(Constants.General.SGT_OPTIONS_VALUE)))
        Assert.Equal(0, lobjEMS.ValidSegmentIDs(lintNse, lintDerivative, CInt(Constants.General.SGT_EQUITY_VALUE)))
    End Sub

    ''' <summary>An order row from Excel that fails its checks tells the caller why.</summary>
    <Fact>
    Public Sub ExcelOrderOnAnUnknownExchangeTellsTheCallerWhy()
        InitializeValidEMS()
        Dim lstrMessage As String = Nothing
        Dim lobjOrder As New OrderEntry.ExcelOrderEntry("ADDORDER|BUY|XXX|Equity|ACC|EQ||||1|1795|ADM001|FALSE", Sub(pstrMessage As String) lstrMessage = pstrMessage)
        Assert.Equal("Invalid Exchange", lstrMessage)
    End Sub

End Class
