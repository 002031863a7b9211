Partial Module modMDI

    ''' <summary>
    ''' Fills the table of valid exchange, market and segment ids (UtilityEMS) that the exchange lists,
    ''' the books and the order screens read, from the combinations UtilityEMS.ValidEMSCombination
    ''' allows. Ids are positions in EXCHANGES, MARKETS and SEGMENTS, as the Constants' *_VALUE ids are.
    ''' Called at the start of the session, before the masters are read for each exchange and market.
    ''' </summary>
    Public Sub InitializeValidEMS()
        Dim lobjEMS As Utilities.UtilitiesHelper.UtilityEMS = gobjBusinessLogic.EMS
        Dim lintMaxExchange As Integer = lobjEMS.EXCHANGES.Length - 1
        Dim lintMaxMarket As Integer = lobjEMS.MARKETS.Length - 1
        Dim lintMaxSegment As Integer = lobjEMS.SEGMENTS.Length - 1
        Dim lintExchanges(lintMaxExchange) As Integer
        Dim lintMarkets(lintMaxExchange, lintMaxMarket) As Integer
        Dim lintSegments(lintMaxExchange, lintMaxMarket, lintMaxSegment) As Integer

        For lintExchange As Integer = 1 To lintMaxExchange
            lintExchanges(lintExchange) = lintExchange
        Next
        ' The combination check turns the names into ids through the exchange ids set here.
        lobjEMS.ValidExhangeIDs = lintExchanges
        For lintExchange As Integer = 1 To lintMaxExchange
            For lintMarket As Integer = 1 To lintMaxMarket
                If lobjEMS.ValidEMSCombination(lobjEMS.EXCHANGES(lintExchange), "", lobjEMS.MARKETS(lintMarket)) = "" Then
                    lintMarkets(lintExchange, lintMarket) = lintMarket
                End If
                For lintSegment As Integer = 1 To lintMaxSegment
                    If lobjEMS.ValidEMSCombination(lobjEMS.EXCHANGES(lintExchange), lobjEMS.SEGMENTS(lintSegment), lobjEMS.MARKETS(lintMarket)) = "" Then
                        lintSegments(lintExchange, lintMarket, lintSegment) = lintSegment
                    End If
                Next
            Next
        Next
        lobjEMS.InitializeEMS(lintExchanges, lintMarkets, lintSegments, lintMaxMarket, lintMaxSegment)
        gobjUtilityEMS = lobjEMS
    End Sub

End Module
