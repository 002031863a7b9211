' Part of the trading-server stand-in: the auction depth the auction market-by-price screen shows.
' GetZALVITROAuction answers with the auction picture of a contract, made from the auctions of
' data/auctions.txt on that contract; OPENBSEAUCTION/CLOSEBSEAUCTION (the screen's subscription,
' "token^exchange^market" keys) add or drop a contract whose picture then goes out as the auction
' broadcast (4141) on each poll. PreAddAuctionOrder gives the auction an order sells into.
Imports System.Globalization
Imports System.IO

Namespace TradingServer

    Public Module Auctions
        Public Const AUCTION_CODE As String = "4141"
        Private mintSequence As Integer

        ''' <summary>The lines of data/auctions.txt (ExchangeId|AuctionNo|Token|Symbol|Series|BuySell|Quantity|Price|...) that pMatch takes.</summary>
        Private Function AuctionLines(ByVal pMatch As Func(Of String(), Boolean)) As List(Of String())
            Dim lobjAuctions As New List(Of String())
            Dim lstrFile As String = Path.Combine(DataFolder, "auctions.txt")
            If Not File.Exists(lstrFile) Then Return lobjAuctions
            For Each lstrLine As String In File.ReadAllLines(lstrFile)
                If lstrLine.Trim.Length = 0 OrElse lstrLine.StartsWith("#") Then Continue For
                Dim f() As String = lstrLine.Split("|"c)
                If f.Length >= 8 AndAlso pMatch(f) Then lobjAuctions.Add(f)
            Next
            Return lobjAuctions
        End Function

        Private Function AuctionsOf(ByVal c As Contract) As List(Of String())
            Return AuctionLines(Function(f) f(0).Trim = c.ExchangeId AndAlso f(2).Trim = c.Token)
        End Function

        ''' <summary>The auction of the number (the AUId the auction book and its order screen send), or Nothing.</summary>
        Public Function Find(ByVal pstrAuctionNo As String) As String()
            If String.IsNullOrEmpty(pstrAuctionNo) Then Return Nothing
            Return AuctionLines(Function(f) f(1).Trim = pstrAuctionNo.Trim).FirstOrDefault
        End Function

        ''' <summary>PreAddAuctionOrder: the auction (AUId) as the auction order screen reads it: its id, exchange id, symbol, series and number.</summary>
        Public Function PreAddOrder(ByVal pobjParams As Params) As String
            Dim f() As String = Find(pobjParams.Find({"auid"}))
            If f Is Nothing Then Return Reply.Fail("Auction not found")
            Return "0||1~" & String.Join("|", {f(1), f(0), f(3), f(4), f(1)}.Select(Function(v) Reply.Clean(v.Trim)))
        End Function

        ''' <summary>
        ''' The auction picture in the screen's field order: type, exchange, market, the token as the screen
        ''' keys it, the exchange's token, auction and sequence numbers, session, notice, symbol, offered
        ''' quantity, ceiling and floor (the day's limits), lowest offer, total quantity, last price, then
        ''' up to five offer levels (rate and quantity) from the lowest rate.
        ''' </summary>
        Public Function Picture(ByVal c As Contract, ByVal pstrToken As String) As String
            Dim lobjAuctions As List(Of String()) = AuctionsOf(c)
            Dim lobjOffers As List(Of String()) = lobjAuctions.FindAll(Function(a) Market.Side(a(5)) = "SELL")
            lobjOffers.Sort(Function(a, b) Market.Dec(a(7)).CompareTo(Market.Dec(b(7))))
            Dim f(27) As String
            For lintI As Integer = 0 To f.Length - 1 : f(lintI) = "" : Next
            mintSequence += 1
            f(0) = AUCTION_CODE : f(1) = c.ExchangeId : f(2) = c.MarketId : f(3) = pstrToken : f(5) = c.Token
            f(6) = If(lobjAuctions.Count > 0, lobjAuctions(0)(1).Trim, "0") : f(7) = CStr(mintSequence) : f(8) = "1" : f(9) = f(6) : f(10) = c.Symbol
            f(11) = CStr(lobjOffers.Sum(Function(a) CLng(Market.Dec(a(6)))))
            f(12) = Market.Txt(c.Close * 1.2D) : f(13) = Market.Txt(c.Close * 0.8D)
            f(14) = If(lobjOffers.Count > 0, Market.Txt(Market.Dec(lobjOffers(0)(7))), "0")
            f(15) = CStr(lobjAuctions.Sum(Function(a) CLng(Market.Dec(a(6)))))
            f(16) = Market.Txt(c.LTP)
            For lintLevel As Integer = 0 To Math.Min(lobjOffers.Count, 5) - 1
                f(17 + lintLevel * 2) = Market.Txt(Market.Dec(lobjOffers(lintLevel)(7)))
                f(18 + lintLevel * 2) = CStr(CLng(Market.Dec(lobjOffers(lintLevel)(6))))
            Next
            f(27) = "28"
            For lintI As Integer = 0 To f.Length - 1 : f(lintI) = Reply.Clean(f(lintI)) : Next
            Return String.Join("|", f)
        End Function

        ''' <summary>GetZALVITROAuction: the auction picture of the contract (marketbypricesource, marketbypricetoken: the exchange's token or the masters' id, marketbypricesegment).</summary>
        Public Function Snapshot(ByVal pobjParams As Params) As String
            Dim lstrExchange As String = If(pobjParams.Find({"marketbypricesource"}), "").Trim
            Dim lstrToken As String = If(pobjParams.Find({"marketbypricetoken"}), "").Trim
            Dim lstrMarket As String = If(pobjParams.Find({"marketbypricesegment"}), "").Trim
            Dim lobjFound As List(Of Contract) = Market.ContractsIn({lstrToken & "^" & lstrExchange & "^" & lstrMarket})
            If lobjFound.Count = 0 Then Return Reply.Fail("Contract not found")
            Return "0||1~" & Picture(lobjFound(0), lstrToken)
        End Function

        ''' <summary>OPENBSEAUCTION/CLOSEBSEAUCTION: the contracts of the "token^exchange^market" keys, kept under the token the screen gave.</summary>
        Public Sub Subscribe(ByVal pobjKeys As IEnumerable(Of String), ByVal pblnOpen As Boolean, ByVal pobjSession As Session)
            For Each lstrField As String In pobjKeys
                For Each lstrKey As String In lstrField.Split("~"c)
                    Dim lobjFound As List(Of Contract) = Market.ContractsIn({lstrKey})
                    If lobjFound.Count = 0 Then Continue For
                    If pblnOpen Then
                        pobjSession.AuctionSubscriptions(lstrKey.Split("^"c)(0).Trim) = lobjFound(0)
                    Else
                        pobjSession.AuctionSubscriptions.Remove(lstrKey.Split("^"c)(0).Trim)
                    End If
                Next
            Next
        End Sub
    End Module

End Namespace
