' Part of the trading-server stand-in: DownloadTouchLine, the touchline scrips of one of the user's
' market watches kept on the server (File > Download TouchLine Scripts writes what follows the status).
Namespace TradingServer

    Partial Public Module MarketWatches

        ''' <summary>Status, then a line per contract of the watch's rows: exchange, market, token, symbol, series or instrument, expiry, strike and option type.</summary>
        Public Function TouchLine(ByVal pobjParams As Params, ByVal pobjSession As Session) As String
            Dim lintId As Integer = CInt(Market.Dec(pobjParams.Exact(Constants.MarketwatchConstants.PARAMMARKETWATCHID)))
            SyncLock Store.Tables
                If Not mobjTokens.ContainsKey(lintId) OrElse mobjWatches(lintId)("UserId") <> pobjSession.UserId Then Return Reply.Fail("Market watch not found")
                Dim lobjLines As New List(Of String)
                For Each t As String() In mobjTokens(lintId)
                    Dim c As Contract = ContractOf(t(1), t(2), t(3))
                    If c IsNot Nothing Then lobjLines.Add(String.Join(",", c.ExchangeId, c.MarketId, c.Token, c.Symbol, If(c.Series <> "", c.Series, c.Instrument), c.Expiry, c.Strike, c.OptionType))
                Next
                Return "0|" & String.Join(vbCrLf, lobjLines)
            End SyncLock
        End Function

    End Module

End Namespace
