' Part of the trading-server stand-in: market depth and auctions. The depth of a contract is five
' bid and five offer levels: its own bid and ask from data/contracts.txt stepped away by the tick
' size (ten lots more at each step) merged with the open priced orders in the store, summed by
' price. It goes out as the market-by-price broadcast (60, the field order of the direct-broadcast
' part's market-picture message) and as the GetMarketByPrice snapshot (six contract fields, then
' the same fields). Auctions are listed from data/auctions.txt. ListMarketMovement gives a contract's
' movement in time slots of the interval asked for, from the trades in the store; ListNEW_MarketStatistics
' lists the contracts of a market whose change and traded volume reach the limits asked for;
' ListCorporateInfoAnalysis lists the corporate actions of data/corporateactions.txt.
Imports System.Globalization
Imports System.IO

Namespace TradingServer

    Public Module Depth
        Private Const DEPTH_LEVELS As Integer = 5
        ''' <summary>The snapshot row's first six columns; the broadcast's fields follow them.</summary>
        Private ReadOnly mstrSnapshotColumns As String() = {"ExchangeId", "MarketId", "Token", "Symbol", "Series", "InstrumentName"}
        Public ReadOnly AuctionColumns As String() = {"Exch", "AuctionNo", "Token", "Symbol", "Ser", "BuySell", "Qty", "Price", "Status", "StartTime", "EndTime"}
        Private mobjAuctions As List(Of String())

        ''' <summary>The levels of one side, best first: {price, quantity, orders}.</summary>
        Private Function Levels(ByVal c As Contract, ByVal pblnBuy As Boolean, ByRef plngTotal As Long) As List(Of Decimal())
            Dim ldecTick As Decimal = Market.Dec(Setting("TICK_SIZE", "0.05"))
            Dim lobjByPrice As New SortedDictionary(Of Decimal, Decimal())
            Dim ldecBest As Decimal = If(pblnBuy, c.Bid, c.Ask)
            For lintI As Integer = 0 To DEPTH_LEVELS - 1
                Dim ldecPrice As Decimal = If(pblnBuy, ldecBest - lintI * ldecTick, ldecBest + lintI * ldecTick)
                If ldecPrice > 0 Then lobjByPrice(ldecPrice) = New Decimal() {ldecPrice, c.LotSize * 10 * (lintI + 1), lintI + 1}
            Next
            For Each lobjOrder As Dictionary(Of String, String) In Store.GetTable("order").Rows
                If lobjOrder("ExchangeId") <> c.ExchangeId OrElse lobjOrder("Token") <> c.Token OrElse lobjOrder("Status") <> "OPEN" Then Continue For
                If (lobjOrder("BuySell") = "BUY") <> pblnBuy Then Continue For
                Dim ldecPrice As Decimal = Market.Dec(lobjOrder("Price"))
                If ldecPrice <= 0 Then Continue For
                Dim ldecLevel() As Decimal = Nothing
                If Not lobjByPrice.TryGetValue(ldecPrice, ldecLevel) Then
                    ldecLevel = New Decimal() {ldecPrice, 0, 0}
                    lobjByPrice(ldecPrice) = ldecLevel
                End If
                ldecLevel(1) += Market.Dec(lobjOrder("PendingQuantity"))
                ldecLevel(2) += 1
            Next
            Dim lobjLevels As New List(Of Decimal())(lobjByPrice.Values)
            If pblnBuy Then lobjLevels.Reverse()
            plngTotal = 0
            For Each ldecLevel As Decimal() In lobjLevels : plngTotal += CLng(ldecLevel(1)) : Next
            If lobjLevels.Count > DEPTH_LEVELS Then lobjLevels.RemoveRange(DEPTH_LEVELS, lobjLevels.Count - DEPTH_LEVELS)
            Return lobjLevels
        End Function

        ''' <summary>The quantity-weighted average price of the levels, or 0.</summary>
        Private Function Average(ByVal pobjLevels As List(Of Decimal())) As Decimal
            Dim ldecQty As Decimal = 0, ldecValue As Decimal = 0
            For Each ldecLevel As Decimal() In pobjLevels
                ldecQty += ldecLevel(1) : ldecValue += ldecLevel(0) * ldecLevel(1)
            Next
            Return If(ldecQty = 0, 0D, ldecValue / ldecQty)
        End Function

        ''' <summary>The market-by-price message (60) of the contract, field by field.</summary>
        Public Function DepthFields(ByVal c As Contract) As String()
            Dim llngBuyTotal, llngSellTotal As Long
            Dim lobjBids As List(Of Decimal()) = Levels(c, True, llngBuyTotal)
            Dim lobjAsks As List(Of Decimal()) = Levels(c, False, llngSellTotal)
            Dim ldecChange As Decimal = If(c.Volume > 0, c.LTP - c.Close, 0D)
            Dim ldecValue As Decimal = 0, llngQty As Long = 0
            For Each lobjTrade As Dictionary(Of String, String) In Store.GetTable("trade").Rows
                If lobjTrade("ExchangeId") = c.ExchangeId AndAlso lobjTrade("Token") = c.Token Then
                    ldecValue += Market.Dec(lobjTrade("Value")) : llngQty += CLng(lobjTrade("Quantity"))
                End If
            Next
            Dim lstrTime As String = DateTime.Now.ToString("HH:mm:ss", CultureInfo.InvariantCulture)
            Dim lobjFields As New List(Of String) From {
                Setting("MARKET_BY_PRICE_CODE", Constants.MessageIdentifiers.MESSAGE_MARKET_BY_PRICE_TEXT), lstrTime, c.ExchangeId, c.MarketId, c.Token, "", "",
                CStr(c.Volume), Market.Txt(c.LTP), If(ldecChange >= 0, "+", "-"), Market.Txt(Math.Abs(ldecChange)),
                If(c.Close = 0, "0.00", (ldecChange * 100 / c.Close).ToString("0.00", CultureInfo.InvariantCulture)),
                CStr(c.LastQty), c.LastTime, Market.Txt(If(llngQty = 0, c.LTP, ldecValue / llngQty))}
            For Each lobjSide As List(Of Decimal()) In {lobjBids, lobjAsks}
                For lintI As Integer = 0 To DEPTH_LEVELS - 1
                    If lintI < lobjSide.Count Then
                        lobjFields.AddRange({CStr(CLng(lobjSide(lintI)(1))), Market.Txt(lobjSide(lintI)(0)), CStr(CLng(lobjSide(lintI)(2)))})
                    Else
                        lobjFields.AddRange({"0", "0.00", "0"})
                    End If
                Next
            Next
            Dim lstrValue As String = (ldecValue / 10000000D).ToString("0.00", CultureInfo.InvariantCulture)
            lobjFields.AddRange({CStr(llngBuyTotal), CStr(llngSellTotal), Market.Txt(c.Close), Market.Txt(c.Open), Market.Txt(c.High), Market.Txt(c.Low),
                Market.Txt(c.Low), Market.Txt(c.High), lstrValue, CStr(c.Trades), Market.Txt(c.Close * 1.2D), Market.Txt(c.Close * 0.8D),
                Market.Txt(Average(lobjBids)), Market.Txt(Average(lobjAsks)), lstrTime, lstrValue,
                Market.Txt(c.Close * 0.8D) & "-" & Market.Txt(c.Close * 1.2D), "0", "0"})
            Return lobjFields.ToArray
        End Function

        ''' <summary>GetMarketByPrice: the depth of the contract named by segment, source (exchange id) and token, one row after the headers.</summary>
        Public Function Snapshot(ByVal pobjParams As Params) As String
            SyncLock Store.Tables
                Dim c As Contract = Market.FindContract(pobjParams.Find({"marketbypricesource"}), pobjParams.Find({"marketbypricetoken"}))
                Dim lstrMarket As String = pobjParams.Find({"marketbypricesegment"})
                Dim lstrToken As String = If(c IsNot Nothing, c.Token, pobjParams.Find({"marketbypricetoken"}))
                ' A market watch row names the masters' id of the security or contract as its token.
                If c Is Nothing Then c = Masters.MasterIds().Keys.FirstOrDefault(Function(x) x.ExchangeId = If(pobjParams.Find({"marketbypricesource"}), "").Trim AndAlso (lstrMarket Is Nothing OrElse x.MarketId = lstrMarket.Trim) AndAlso CStr(Masters.MasterIds()(x)) = If(lstrToken, "").Trim)
                If c Is Nothing OrElse (lstrMarket IsNot Nothing AndAlso lstrMarket.Trim <> c.MarketId) Then Return Reply.Fail("Contract not found")
                Dim lstrFields() As String = DepthFields(c)
                lstrFields(4) = lstrToken
                Dim lobjColumns As New List(Of String)(mstrSnapshotColumns)
                Dim lobjRow As New Dictionary(Of String, String)
                For Each lstrValue As String In {c.ExchangeId, c.MarketId, lstrToken, c.Symbol, c.Series, c.Instrument}
                    lobjRow(lobjColumns(lobjRow.Count)) = lstrValue
                Next
                For lintI As Integer = 0 To lstrFields.Length - 1
                    lobjColumns.Add("F" & lintI)
                    lobjRow("F" & lintI) = lstrFields(lintI)
                Next
                Return Reply.List("", lobjColumns, {lobjRow})
            End SyncLock
        End Function

        Public ReadOnly MovementColumns As String() = {"Time Slot", "Open Price", "High Price", "Low Price", "Close Price", "Traded Volume", "Open Interest"}

        ''' <summary>
        ''' ListMarketMovement: the contract named by exchange (SQExId), market (SQMarket) and token (SQToken, the exchange's
        ''' token or the masters' id) in slots of RoundInterval minutes, newest first: each slot's first, highest, lowest and
        ''' last trade price and its traded quantity. A contract not yet traded has one slot, the current one, with its day's prices.
        ''' </summary>
        Public Function Movement(ByVal pobjParams As Params) As String
            SyncLock Store.Tables
                Dim lstrExchange As String = If(pobjParams.Find({"sqexid"}), "").Trim, lstrMarket As String = If(pobjParams.Find({"sqmarket"}), "").Trim, lstrToken As String = If(pobjParams.Find({"sqtoken"}), "").Trim
                Dim c As Contract = Market.FindContract(lstrExchange, lstrToken)
                If c Is Nothing Then c = Masters.ContractOf(lstrExchange, lstrMarket, lstrToken)
                If c Is Nothing Then Return Reply.Fail("Contract not found")
                Dim lintInterval As Integer = Math.Max(1, CInt(Market.Dec(pobjParams.Find({"roundinterval"}))))
                Dim lobjSlots As New SortedDictionary(Of TimeSpan, Dictionary(Of String, String))
                For Each lobjTrade As Dictionary(Of String, String) In Store.GetTable("trade").Rows
                    If lobjTrade("ExchangeId") <> c.ExchangeId OrElse lobjTrade("Token") <> c.Token Then Continue For
                    Dim ldteTime As DateTime
                    If Not DateTime.TryParseExact(lobjTrade("TradeTime"), "dd-MMM-yyyy HH:mm:ss", CultureInfo.InvariantCulture, DateTimeStyles.None, ldteTime) Then Continue For
                    AddToSlot(lobjSlots, ldteTime.TimeOfDay, lintInterval, Market.Dec(lobjTrade("Price")), Market.Dec(lobjTrade("Price")), Market.Dec(lobjTrade("Price")), Market.Dec(lobjTrade("Price")), CLng(Market.Dec(lobjTrade("Quantity"))))
                Next
                If lobjSlots.Count = 0 Then AddToSlot(lobjSlots, DateTime.Now.TimeOfDay, lintInterval, c.Open, c.High, c.Low, c.LTP, c.Volume)
                Return Reply.List("", MovementColumns, lobjSlots.Values.Reverse())
            End SyncLock
        End Function

        ''' <summary>Adds a price move and its quantity to the slot of pintInterval minutes that holds the time.</summary>
        Private Sub AddToSlot(ByVal pobjSlots As SortedDictionary(Of TimeSpan, Dictionary(Of String, String)), ByVal ptsTime As TimeSpan, ByVal pintInterval As Integer,
                              ByVal pdecOpen As Decimal, ByVal pdecHigh As Decimal, ByVal pdecLow As Decimal, ByVal pdecClose As Decimal, ByVal plngVolume As Long)
            Dim ltsSlot As TimeSpan = TimeSpan.FromMinutes(Math.Floor(ptsTime.TotalMinutes / pintInterval) * pintInterval)
            Dim lobjSlot As Dictionary(Of String, String) = Nothing
            If Not pobjSlots.TryGetValue(ltsSlot, lobjSlot) Then
                lobjSlot = New Dictionary(Of String, String) From {{"Time Slot", ltsSlot.ToString("hh\:mm\:ss")}, {"Open Price", Market.Txt(pdecOpen)}, {"High Price", Market.Txt(pdecHigh)},
                    {"Low Price", Market.Txt(pdecLow)}, {"Traded Volume", "0"}, {"Open Interest", "0"}}
                pobjSlots(ltsSlot) = lobjSlot
            End If
            lobjSlot("High Price") = Market.Txt(Math.Max(Market.Dec(lobjSlot("High Price")), pdecHigh))
            lobjSlot("Low Price") = Market.Txt(Math.Min(Market.Dec(lobjSlot("Low Price")), pdecLow))
            lobjSlot("Close Price") = Market.Txt(pdecClose)
            lobjSlot("Traded Volume") = CStr(CLng(lobjSlot("Traded Volume")) + plngVolume)
        End Sub

        Public ReadOnly StatisticsColumns As String() = {"Token", "Symbol", "Series", "InstrumentName", "ExpiryDate", "StrikePrice", "OptionType", "LTP", "PrevClose", "Change", "ChangePercent", "Volume", "Value", "OpenInterest"}

        ''' <summary>
        ''' ListNEW_MarketStatistics: the contracts of the exchange and market asked for (Symbol, InstrumentName and ExpiryDate
        ''' narrow them when given) whose percent change reaches PerChange either way, whose traded volume reaches TradedVolume
        ''' and whose open interest (none kept here) reaches OpenIntrest; the masters' id first, as the screen takes a row's
        ''' first column for the scrip's id.
        ''' </summary>
        Public Function Statistics(ByVal pobjParams As Params) As String
            Dim lstrExchange As String = If(pobjParams.Find({"exchange"}), "").Trim, lstrMarket As String = If(pobjParams.Find({"market"}), "").Trim
            Dim lstrSymbol As String = If(pobjParams.Find({"symbol"}), "").Trim, lstrInstrument As String = If(pobjParams.Find({"instrumentname"}), "").Trim
            Dim lstrExpiry As String = If(pobjParams.Find({"expirydate"}), "").Trim
            Dim ldecChange As Decimal = Market.Dec(pobjParams.Find({"perchange"})), ldecVolume As Decimal = Market.Dec(pobjParams.Find({"tradedvolume"})), ldecInterest As Decimal = Market.Dec(pobjParams.Find({"openintrest"}))
            Dim lobjRows As New List(Of Dictionary(Of String, String))
            SyncLock Store.Tables
                Dim lobjMasterIds As Dictionary(Of Contract, Integer) = Masters.MasterIds()
                For Each c As Contract In Market.Contracts
                    If c.ExchangeId <> lstrExchange OrElse c.MarketId <> lstrMarket Then Continue For
                    If lstrSymbol.Length > 0 AndAlso Not String.Equals(c.Symbol, lstrSymbol, StringComparison.OrdinalIgnoreCase) Then Continue For
                    If lstrInstrument.Length > 0 AndAlso Not String.Equals(c.Instrument, lstrInstrument, StringComparison.OrdinalIgnoreCase) Then Continue For
                    If lstrExpiry.Length > 0 AndAlso lstrExpiry <> "0" AndAlso c.Expiry <> lstrExpiry Then Continue For
                    Dim ldecPercent As Decimal = If(c.Close = 0, 0D, (c.LTP - c.Close) * 100 / c.Close)
                    If Math.Abs(ldecPercent) < ldecChange OrElse c.Volume < ldecVolume OrElse 0D < ldecInterest Then Continue For
                    lobjRows.Add(New Dictionary(Of String, String) From {{"Token", If(lobjMasterIds.ContainsKey(c), CStr(lobjMasterIds(c)), c.Token)}, {"Symbol", c.Symbol}, {"Series", c.Series},
                        {"InstrumentName", c.Instrument}, {"ExpiryDate", c.Expiry}, {"StrikePrice", c.Strike}, {"OptionType", c.OptionType}, {"LTP", Market.Txt(c.LTP)}, {"PrevClose", Market.Txt(c.Close)},
                        {"Change", Market.Txt(c.LTP - c.Close)}, {"ChangePercent", ldecPercent.ToString("0.00", CultureInfo.InvariantCulture)}, {"Volume", CStr(c.Volume)},
                        {"Value", Market.Txt(c.Volume * c.LTP)}, {"OpenInterest", "0"}})
                Next
            End SyncLock
            Return Reply.List("", StatisticsColumns, lobjRows)
        End Function

        Public ReadOnly CorporateActionColumns As String() = {"Symbol", "Series", "Action", "Purpose", "Ex Date", "Record Date", "Book Closure Start", "Book Closure End"}

        ''' <summary>ListCorporateInfoAnalysis: the corporate actions of data/corporateactions.txt of the action and symbol asked for (empty ones don't filter); with UnExpiredOnly Y, those whose ex date is today or later.</summary>
        Public Function CorporateActions(ByVal pobjParams As Params) As String
            Dim lstrAction As String = If(pobjParams.Find({"action"}), "").Trim, lstrSymbol As String = If(pobjParams.Find({"symbol"}), "").Trim
            Dim lblnUnexpired As Boolean = String.Equals(If(pobjParams.Find({"unexpiredonly"}), "").Trim, "Y", StringComparison.OrdinalIgnoreCase)
            Dim lobjRows As New List(Of Dictionary(Of String, String))
            Dim lstrFile As String = Path.Combine(DataFolder, "corporateactions.txt")
            If File.Exists(lstrFile) Then
                For Each lstrLine As String In File.ReadAllLines(lstrFile)
                    If lstrLine.Trim.Length = 0 OrElse lstrLine.StartsWith("#") Then Continue For
                    Dim f() As String = Array.ConvertAll(lstrLine.Split("|"c), Function(x) x.Trim)
                    If lstrSymbol.Length > 0 AndAlso Not String.Equals(f(0), lstrSymbol, StringComparison.OrdinalIgnoreCase) Then Continue For
                    If lstrAction.Length > 0 AndAlso Not String.Equals(f(2), lstrAction, StringComparison.OrdinalIgnoreCase) Then Continue For
                    Dim ldteExDate As DateTime
                    If lblnUnexpired AndAlso DateTime.TryParseExact(f(4), "dd-MMM-yyyy", CultureInfo.InvariantCulture, DateTimeStyles.None, ldteExDate) AndAlso ldteExDate < DateTime.Today Then Continue For
                    Dim lobjRow As New Dictionary(Of String, String)
                    For lintI As Integer = 0 To Math.Min(CorporateActionColumns.Length, f.Length) - 1
                        lobjRow(CorporateActionColumns(lintI)) = f(lintI)
                    Next
                    lobjRows.Add(lobjRow)
                Next
            End If
            Return Reply.List("", CorporateActionColumns, lobjRows)
        End Function

        ''' <summary>ListAuction: the auctions of data/auctions.txt of the exchange, symbol and series asked for (empty ones don't filter).</summary>
        Public Function ListAuctions(ByVal pobjParams As Params) As String
            SyncLock Store.Tables
                If mobjAuctions Is Nothing Then
                    mobjAuctions = New List(Of String())
                    Dim lstrFile As String = Path.Combine(DataFolder, "auctions.txt")
                    If File.Exists(lstrFile) Then
                        For Each lstrLine As String In File.ReadAllLines(lstrFile)
                            If lstrLine.Trim.Length > 0 AndAlso Not lstrLine.StartsWith("#") Then mobjAuctions.Add(lstrLine.Split("|"c))
                        Next
                    End If
                End If
            End SyncLock
            Dim lstrFilters() As String = {pobjParams.Find({"exchange"}), Nothing, Nothing, pobjParams.Find({"symbol"}), pobjParams.Find({"series"})}
            Dim lobjRows As New List(Of Dictionary(Of String, String))
            For Each lstrAuction As String() In mobjAuctions
                Dim lblnMatch As Boolean = True
                For lintI As Integer = 0 To lstrFilters.Length - 1
                    If Not String.IsNullOrEmpty(lstrFilters(lintI)) AndAlso Not String.Equals(lstrAuction(lintI).Trim, lstrFilters(lintI).Trim, StringComparison.OrdinalIgnoreCase) Then lblnMatch = False
                Next
                If Not lblnMatch Then Continue For
                Dim lobjRow As New Dictionary(Of String, String)
                For lintI As Integer = 0 To Math.Min(AuctionColumns.Length, lstrAuction.Length) - 1
                    lobjRow(AuctionColumns(lintI)) = lstrAuction(lintI).Trim
                Next
                lobjRow("Exch") = IdName("EX_", lobjRow("Exch"))
                lobjRows.Add(lobjRow)
            Next
            ' The auction number first: the auction book takes the auction to sell into from its first column.
            Return Reply.List("", {"AuctionNo"}.Concat(AuctionColumns.Where(Function(c) c <> "AuctionNo")).ToList, lobjRows)
        End Function
    End Module

End Namespace
