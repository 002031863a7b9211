' Part of the trading-server stand-in: the market watches kept on the server. PreAddArbitrageMarketWatch
' offers the columns of data/mwfields.txt; AddArbitrageMarketWatch stores a watch with its chosen columns;
' ListArbitrageMarketWatch sends the watch, its columns, a quote (61) per contract and its rows (without a watch id, the user's watches);
' AddArbitrageMarketWatchTokens adds a row (one contract per leg) and DeleteArbitrageMarketWatchTokens
' removes one (the rows left numbered 0..n-1 again), in the record layout the client's MarketWatchHelper reads. The mover
' lists (top gainers, losers, most active) are answered for the day and, as MarketAtGlancePeriodical, for a period, from
' the contracts and trades held.
Imports System.Globalization
Imports System.IO

Namespace TradingServer

    Public Module MarketWatches
        ''' <summary>FieldId, Name, PositionInMessage, DataType, Width, Alignment, Default.</summary>
        Private mobjFields As List(Of String())
        Private ReadOnly mobjWatches As New Dictionary(Of Integer, Dictionary(Of String, String))
        ''' <summary>Each watch's columns: {FieldId, LegId, Position}.</summary>
        Private ReadOnly mobjColumns As New Dictionary(Of Integer, List(Of String()))
        ''' <summary>Each watch's tokens: {Id, ExchangeId, MarketId, Token, RowNo, LegId}.</summary>
        Private ReadOnly mobjTokens As New Dictionary(Of Integer, List(Of String()))
        Private mintWatchId As Integer = 100
        Private mintTokenId As Integer = 1000

        Public Sub Load(ByVal pstrFolder As String)
            mobjFields = New List(Of String())
            Dim lstrFile As String = Path.Combine(pstrFolder, "mwfields.txt")
            If Not File.Exists(lstrFile) Then Return
            For Each lstrLine As String In File.ReadAllLines(lstrFile)
                If lstrLine.Trim.Length > 0 AndAlso Not lstrLine.StartsWith("#") Then mobjFields.Add(lstrLine.Split("|"c))
            Next
        End Sub

        Private Function FieldOf(ByVal pstrFieldId As String) As String()
            Return mobjFields.Find(Function(f) f(0) = pstrFieldId)
        End Function

        ''' <summary>The offered columns ("id||name|name|default" rows after a count), then an empty formula section.</summary>
        Public Function PreAdd() As String
            Dim lobjRecords As New List(Of String) From {"0|Market watch fields|" & mobjFields.Count}
            For Each f As String() In mobjFields
                lobjRecords.Add(String.Join("|", f(0), "", f(1), f(1), f(6)))
            Next
            lobjRecords.Add("0|Formulas|0")
            Return String.Join("~", lobjRecords)
        End Function

        Public Function Add(ByVal pobjParams As Params, ByVal pobjSession As Session) As String
            Dim lobjWatch As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            For Each lstrName As String In {"MWName", "MWNoOfLegs", "MWField4", "MWType", "MWSegmentId", "MWFormat"}
                lobjWatch(lstrName) = pobjParams.Exact(lstrName)
            Next
            If lobjWatch("MWName").Trim.Length = 0 Then Return Reply.Fail("Market watch name is missing")
            Dim lobjColumns As New List(Of String())
            Dim lintCount As Integer = CInt(Market.Dec(pobjParams.Exact("NUMBEROFMARKETWATCHFIELDS")))
            For lintI As Integer = 0 To lintCount - 1
                Dim lstrFieldId As String = pobjParams.Exact("MWFFieldId" & lintI)
                If FieldOf(lstrFieldId) Is Nothing Then Continue For
                lobjColumns.Add({lstrFieldId, pobjParams.Exact("MWFLegId" & lintI), pobjParams.Exact("MWFPosition" & lintI)})
            Next
            SyncLock Store.Tables
                For Each lobjOther As KeyValuePair(Of Integer, Dictionary(Of String, String)) In mobjWatches
                    If lobjOther.Value("UserId") = pobjSession.UserId AndAlso String.Equals(lobjOther.Value("MWName"), lobjWatch("MWName"), StringComparison.OrdinalIgnoreCase) Then Return Reply.Fail("Market watch " & lobjWatch("MWName") & " already exists")
                Next
                mintWatchId += 1
                lobjWatch("UserId") = pobjSession.UserId
                mobjWatches(mintWatchId) = lobjWatch
                mobjColumns(mintWatchId) = lobjColumns
                mobjTokens(mintWatchId) = New List(Of String())
                Return "0|Market watch saved|1~" & mintWatchId & "|" & pobjSession.UserId & "|" & Reply.Clean(lobjWatch("MWName"))
            End SyncLock
        End Function

        ''' <summary>The contract by the exchange's token or, as the scrip-add screen names it, by the masters' id of the security or contract.</summary>
        Private Function ContractOf(ByVal pstrExchange As String, ByVal pstrMarket As String, ByVal pstrToken As String) As Contract
            Dim lobjContract As Contract = Market.Contracts.Find(Function(c) c.ExchangeId = pstrExchange AndAlso c.MarketId = pstrMarket AndAlso c.Token = pstrToken)
            If lobjContract Is Nothing Then
                For Each lobjPair As KeyValuePair(Of Contract, Integer) In Masters.MasterIds()
                    If lobjPair.Key.ExchangeId = pstrExchange AndAlso lobjPair.Key.MarketId = pstrMarket AndAlso CStr(lobjPair.Value) = pstrToken Then Return lobjPair.Key
                Next
            End If
            Return lobjContract
        End Function

        ''' <summary>A row of the watch: id, exchange, market, token and row state for each leg.</summary>
        Private Function RowRecord(ByVal pobjLegs As IEnumerable(Of String())) As String
            Dim lobjFields As New List(Of String)
            For Each t As String() In pobjLegs
                lobjFields.AddRange({t(0), t(1), t(2), t(3), "0"})
            Next
            Return String.Join("|", lobjFields)
        End Function

        ''' <summary>
        ''' A quote per contract of the rows, its token field (4) the one the row names, as the watch keys its rows by it, and
        ''' the contract's symbol as field 37 (the CONTRACT column), as the program fills it for the rows of its own watches.
        ''' </summary>
        Private Function Quotes(ByVal pobjTokens As IEnumerable(Of String())) As List(Of String)
            Dim lobjQuotes As New List(Of String), lobjSeen As New HashSet(Of String)
            For Each t As String() In pobjTokens
                Dim lobjContract As Contract = ContractOf(t(1), t(2), t(3))
                If lobjContract Is Nothing OrElse Not lobjSeen.Add(t(3) & "^" & t(1) & "^" & t(2)) Then Continue For
                Dim lstrFields() As String = Market.QuoteMessage(lobjContract).Split("|"c)
                ReDim Preserve lstrFields(37)
                lstrFields(37) = lobjContract.Symbol
                lstrFields(4) = t(3)
                lobjQuotes.Add(String.Join("|", lstrFields))
            Next
            Return lobjQuotes
        End Function

        ''' <summary>
        ''' Status, the watch, its columns, the quotes of its contracts and its rows (legs grouped by row number).
        ''' The watch is sent with sort type 2 (SortAll: no column sorted on each quote) and no sort timer.
        ''' </summary>
        Public Function List(ByVal pobjParams As Params, ByVal pobjSession As Session) As String
            Dim lintId As Integer = CInt(Market.Dec(pobjParams.Exact("MWID")))
            SyncLock Store.Tables
                If lintId <= 0 Then Return Watches(pobjSession)
                Dim lobjWatch As Dictionary(Of String, String) = Nothing
                If Not mobjWatches.TryGetValue(lintId, lobjWatch) OrElse lobjWatch("UserId") <> pobjSession.UserId Then Return Reply.Fail("Market watch not found")
                Dim lobjRecords As New List(Of String) From {"0|Market watch|1"}
                lobjRecords.Add(WatchRecord(lintId, lobjWatch))
                Dim lobjColumns As List(Of String()) = mobjColumns(lintId)
                lobjRecords.Add("0|Columns|" & lobjColumns.Count)
                For lintI As Integer = 0 To lobjColumns.Count - 1
                    Dim f() As String = FieldOf(lobjColumns(lintI)(0))
                    lobjRecords.Add(String.Join("|", lintI + 1, f(0), lobjColumns(lintI)(1), lintI, f(1), "", f(4), f(5), "40", f(3), f(2), "0", "0", "0"))
                Next
                Dim lobjTokens As List(Of String()) = mobjTokens(lintId)
                Dim lobjQuotes As List(Of String) = Quotes(lobjTokens)
                lobjRecords.Add("0|Quotes|" & lobjQuotes.Count)
                lobjRecords.AddRange(lobjQuotes)
                Dim lobjRows As New SortedDictionary(Of Integer, List(Of String()))
                For Each t As String() In lobjTokens
                    Dim lintRow As Integer = CInt(Market.Dec(t(4)))
                    If Not lobjRows.ContainsKey(lintRow) Then lobjRows(lintRow) = New List(Of String())
                    lobjRows(lintRow).Add(t)
                Next
                lobjRecords.Add("0|Rows|" & lobjRows.Count)
                For Each lobjRow As List(Of String()) In lobjRows.Values
                    lobjRow.Sort(Function(a, b) CInt(Market.Dec(a(5))).CompareTo(CInt(Market.Dec(b(5)))))
                    lobjRecords.Add(RowRecord(lobjRow))
                Next
                Return String.Join("~", lobjRecords)
            End SyncLock
        End Function

        ''' <summary>The watch's own record: id, user, name, segment, format, ..., field 4 (12), type (14), legs (16), sort type and timer.</summary>
        Private Function WatchRecord(ByVal pintId As Integer, ByVal pobjWatch As Dictionary(Of String, String)) As String
            Return String.Join("|", pintId, pobjWatch("UserId"), Reply.Clean(pobjWatch("MWName")), pobjWatch("MWSegmentId"), pobjWatch("MWFormat"), "", "", "", "", "", "", "",
                               Reply.Clean(pobjWatch("MWField4")), "0", If(pobjWatch("MWType") = "", "1", pobjWatch("MWType")), "0", If(pobjWatch("MWNoOfLegs") = "", "1", pobjWatch("MWNoOfLegs")), "2", "-1")
        End Function

        ''' <summary>ListArbitrageMarketWatch without a watch id: the user's watches, a watch's own record each, as the program lists them at login.</summary>
        Private Function Watches(ByVal pobjSession As Session) As String
            Dim lobjRecords As New List(Of String)
            For Each lobjWatch As KeyValuePair(Of Integer, Dictionary(Of String, String)) In mobjWatches
                If lobjWatch.Value("UserId") = pobjSession.UserId Then lobjRecords.Add(WatchRecord(lobjWatch.Key, lobjWatch.Value))
            Next
            lobjRecords.Insert(0, "0|Market watches|" & lobjRecords.Count)
            Return String.Join("~", lobjRecords)
        End Function

        ''' <summary>Adds a row: one contract per leg (rowcount legs). The reply holds the legs' quotes, then the row.</summary>
        Public Function AddTokens(ByVal pobjParams As Params, ByVal pobjSession As Session) As String
            Dim lintLegs As Integer = CInt(Market.Dec(pobjParams.Exact("rowcount")))
            Dim lobjLegs As New List(Of String())
            SyncLock Store.Tables
                For lintI As Integer = 0 To lintLegs - 1
                    Dim lintWatch As Integer = CInt(Market.Dec(pobjParams.Exact("MWTMWID" & lintI)))
                    If Not mobjTokens.ContainsKey(lintWatch) OrElse mobjWatches(lintWatch)("UserId") <> pobjSession.UserId Then Return Reply.Fail("Market watch not found")
                    Dim lstrExchange As String = pobjParams.Exact("MWTEXID" & lintI), lstrMarket As String = pobjParams.Exact("MWTSegmentId" & lintI), lstrToken As String = pobjParams.Exact("MWTToken" & lintI)
                    If ContractOf(lstrExchange, lstrMarket, lstrToken) Is Nothing Then Return Reply.Fail("Scrip " & pobjParams.Exact("SCSymbol" & lintI) & " (exchange " & lstrExchange & ", market " & lstrMarket & ", token " & lstrToken & ") is not traded")
                    mintTokenId += 1
                    Dim t() As String = {CStr(mintTokenId), lstrExchange, lstrMarket, lstrToken, pobjParams.Exact("MWTRowNo" & lintI), CStr(lintI)}
                    lobjLegs.Add(t)
                Next
                For Each t As String() In lobjLegs
                    mobjTokens(CInt(Market.Dec(pobjParams.Exact("MWTMWID0")))).Add(t)
                Next
                Dim lobjQuotes As List(Of String) = Quotes(lobjLegs)
                Dim lobjRecords As New List(Of String) From {"0|Scrip added|" & lobjQuotes.Count}
                lobjRecords.AddRange(lobjQuotes)
                lobjRecords.Add("0|Rows|1")
                lobjRecords.Add(RowRecord(lobjLegs))
                Return String.Join("~", lobjRecords)
            End SyncLock
        End Function

        ''' <summary>
        ''' ListIndices: the indices of an exchange (INDEXSOURCE, as the masters' Indices table gives it) in the
        ''' layout the indices board reads: status with the last row's index, then the names, types and widths
        ''' of the columns (the 72 message's fields from 4 on, IndexFields), then a row per index.
        ''' </summary>
        Public Function ListIndices(ByVal pobjParams As Params) As String
            Dim lstrSource As String = If(pobjParams.Find({"indexsource"}), "")
            Dim lobjRows As New List(Of String)
            For Each lstrIndex As String() In Market.Indices
                Dim lstrExchange As String = If(lstrIndex(0).ToUpper.Contains("SENSEX"), Constants.General.EX_ZALVITRO_VALUE, Constants.General.EX_NSE_VALUE)
                If lstrSource.Trim.Length > 0 AndAlso lstrSource.Trim <> lstrExchange Then Continue For
                lobjRows.Add(IndexFields(lstrIndex))
            Next
            Dim lobjRecords As New List(Of String) From {"0|" & (lobjRows.Count - 1) & "|" & lobjRows.Count,
                "Name|Value|High|Low|Open|Close|Change|% Change|52 Week High|52 Week Low", "8|3|3|3|3|3|3|3|3|3", "120|80|80|80|80|80|80|70|90|90"}
            lobjRecords.AddRange(lobjRows)
            Return String.Join("~", lobjRecords)
        End Function

        ''' <summary>
        ''' ListTopGainers / ListTopLosers / ListMostactiveByVolume / ListMostactiveByValue: the contracts of the
        ''' exchange and market asked for (none or 0 or less: all), ordered by percent change (up or down), traded volume or traded value,
        ''' the first "Top" of them, the last price within the price band given. From pdteSince on (a period's movers) the volume and
        ''' value are those of the trades made since.
        ''' </summary>
        Public Function Movers(ByVal pobjParams As Params, ByVal pstrOrder As String, Optional ByVal pdteSince As Date = Nothing) As String
            Dim lstrExchange As String = pobjParams.Find({"exid", "exchangeid", "exchange"}), lstrMarket As String = pobjParams.Find({"market", "marketid"})
            Dim lintTop As Integer = CInt(Market.Dec(pobjParams.Find({"top"})))
            If lintTop <= 0 Then lintTop = 20
            Dim lobjContracts As List(Of Contract) = Market.Contracts.FindAll(Function(c) (Market.Dec(lstrExchange) <= 0 OrElse c.ExchangeId = lstrExchange.Trim) AndAlso (Market.Dec(lstrMarket) <= 0 OrElse c.MarketId = lstrMarket.Trim))
            Dim lobjPercent As Func(Of Contract, Decimal) = Function(c) If(c.Close = 0, 0D, (c.LTP - c.Close) * 100 / c.Close)
            Dim lobjVolume As Func(Of Contract, Long) = Function(c) c.Volume
            Dim lobjValue As Func(Of Contract, Decimal) = Function(c) c.Volume * c.LTP
            If pdteSince <> Nothing Then
                Dim lobjTrades As List(Of Dictionary(Of String, String))
                SyncLock Store.Tables
                    lobjTrades = Store.GetTable("trade").Rows.FindAll(Function(t)
                                                                          Dim ldteTime As DateTime
                                                                          Return DateTime.TryParseExact(t("TradeTime"), "dd-MMM-yyyy HH:mm:ss", CultureInfo.InvariantCulture, DateTimeStyles.None, ldteTime) AndAlso ldteTime >= pdteSince
                                                                      End Function)
                End SyncLock
                Dim lobjOf As Func(Of Contract, IEnumerable(Of Dictionary(Of String, String))) = Function(c) lobjTrades.Where(Function(t) t("ExchangeId") = c.ExchangeId AndAlso t("Token") = c.Token)
                lobjVolume = Function(c) lobjOf(c).Sum(Function(t) CLng(Market.Dec(t("Quantity"))))
                lobjValue = Function(c) lobjOf(c).Sum(Function(t) Market.Dec(t("Value")))
            End If
            ' The price band: the day's lists send it as Low and High, a period's as LowerPriceBand and UpperPriceBand.
            Dim ldecLow As Decimal = Market.Dec(pobjParams.Find({"lowerpriceband", "low"})), ldecHigh As Decimal = Market.Dec(pobjParams.Find({"upperpriceband", "high"}))
            lobjContracts = lobjContracts.FindAll(Function(c) (ldecLow <= 0 OrElse c.LTP >= ldecLow) AndAlso (ldecHigh <= 0 OrElse c.LTP <= ldecHigh))
            Select Case pstrOrder
                Case "gainers" : lobjContracts = lobjContracts.Where(Function(c) lobjPercent(c) > 0).OrderByDescending(lobjPercent).ToList
                Case "losers" : lobjContracts = lobjContracts.Where(Function(c) lobjPercent(c) < 0).OrderBy(lobjPercent).ToList
                Case "volume" : lobjContracts = lobjContracts.OrderByDescending(lobjVolume).ToList
                Case Else : lobjContracts = lobjContracts.OrderByDescending(lobjValue).ToList
            End Select
            Dim lobjRows As New List(Of Dictionary(Of String, String))
            ' The create-watch code reads the exchange, market and segment names (turned back into ids) and the token as the masters' id.
            Dim lobjMasterIds As Dictionary(Of Contract, Integer) = Masters.MasterIds()
            For Each c As Contract In lobjContracts.Take(lintTop)
                lobjRows.Add(New Dictionary(Of String, String) From {{"Symbol", c.Symbol}, {"Series", c.Series}, {"InstrumentName", c.Instrument}, {"LTP", Market.Txt(c.LTP)},
                    {"PrevClose", Market.Txt(c.Close)}, {"Change", Market.Txt(c.LTP - c.Close)}, {"ChangePercent", lobjPercent(c).ToString("0.00", CultureInfo.InvariantCulture)},
                    {"Volume", CStr(lobjVolume(c))}, {"Value", Market.Txt(lobjValue(c))}, {"Token", If(lobjMasterIds.ContainsKey(c), CStr(lobjMasterIds(c)), c.Token)},
                    {"Exch", Market.IdName("EX_", c.ExchangeId)}, {"Market", Market.IdName("SELRANEX_", c.MarketId)}, {"Segment", Market.SegmentName(c.Instrument)}})
            Next
            Return Reply.List("", {"Symbol", "Series", "InstrumentName", "LTP", "PrevClose", "Change", "ChangePercent", "Volume", "Value", "Token", "Exch", "Market", "Segment"}, lobjRows)
        End Function

        ''' <summary>
        ''' MarketAtGlancePeriodical, the mover lists with History ticked: the movers (Movers) of the period PeriodName names, back
        ''' from now (WEEKLY, MONTHLY, QUARTERLY, YEARLY), as Action asks for them (TOPLOSERS, MOST_ACTIVE_BY_VOLUME,
        ''' MOST_ACTIVE_BY_VALUE; else the gainers). The change is from the last close held.
        ''' </summary>
        Public Function Periodical(ByVal pobjParams As Params) As String
            Dim ldteSince As Date
            Select Case pobjParams.Value("periodname").ToUpper
                Case "MONTHLY" : ldteSince = Date.Now.AddMonths(-1)
                Case "QUARTERLY" : ldteSince = Date.Now.AddMonths(-3)
                Case "YEARLY" : ldteSince = Date.Now.AddYears(-1)
                Case Else : ldteSince = Date.Now.AddDays(-7)
            End Select
            Select Case pobjParams.Value("action").ToUpper
                Case "TOPLOSERS" : Return Movers(pobjParams, "losers", ldteSince)
                Case "MOST_ACTIVE_BY_VOLUME" : Return Movers(pobjParams, "volume", ldteSince)
                Case "MOST_ACTIVE_BY_VALUE" : Return Movers(pobjParams, "value", ldteSince)
                Case Else : Return Movers(pobjParams, "gainers", ldteSince)
            End Select
        End Function

        ''' <summary>
        ''' ListActionWatchDetails: for each "token^exchange^market" key of Keys ("~"-separated, as the market watch gives them)
        ''' the key, the LTP, the day's high and low and the previous close of its contract, in ten-thousandths as the action watch reads them.
        ''' </summary>
        Public Function ActionWatchDetails(ByVal pobjParams As Params) As String
            Dim lobjRows As New List(Of String)
            Dim lobjScaled As Func(Of Decimal, String) = Function(d) CStr(Decimal.Round(d * 10000D))
            SyncLock Store.Tables
                For Each lstrKey As String In If(pobjParams.Find({"keys"}), "").Split("~"c)
                    Dim lstrParts() As String = lstrKey.Split("^"c)
                    If lstrParts.Length <> 3 Then Continue For
                    Dim c As Contract = ContractOf(lstrParts(1), lstrParts(2), lstrParts(0))
                    If c IsNot Nothing Then lobjRows.Add(String.Join("|", {lstrKey, lobjScaled(c.LTP), lobjScaled(c.High), lobjScaled(c.Low), lobjScaled(c.Close)}))
                Next
            End SyncLock
            lobjRows.Insert(0, "0||" & lobjRows.Count)
            Return String.Join("~", lobjRows)
        End Function

        ''' <summary>An index's fields as the index message (72) carries them from field 4 on: name, value, high, low, open, close, change, percent change, yearly high and low (the day's here).</summary>
        Public Function IndexFields(ByVal pstrIndex As String()) As String
            Dim ldecValue As Decimal = Market.Dec(pstrIndex(1)), ldecClose As Decimal = Market.Dec(pstrIndex(5))
            Return String.Join("|", pstrIndex) & "|" & Market.Txt(ldecValue - ldecClose) & "|" & If(ldecClose = 0, "0.00", ((ldecValue - ldecClose) * 100 / ldecClose).ToString("0.00", CultureInfo.InvariantCulture)) & "|" & pstrIndex(2) & "|" & pstrIndex(3)
        End Function

        Public Function DeleteTokens(ByVal pobjParams As Params) As String
            Dim lintCount As Integer = CInt(Market.Dec(pobjParams.Exact("rowcount")))
            SyncLock Store.Tables
                For lintI As Integer = 0 To lintCount - 1
                    Dim lstrId As String = pobjParams.Exact("MWTID" & lintI)
                    For Each lobjTokens As List(Of String()) In mobjTokens.Values
                        lobjTokens.RemoveAll(Function(t) t(0) = lstrId)
                    Next
                Next
                ' The rows left are numbered 0..n-1 in their order, as the watch counts its rows when it numbers the next one.
                For Each lobjTokens As List(Of String()) In mobjTokens.Values
                    Dim lobjRows As List(Of Decimal) = lobjTokens.Select(Function(t) Market.Dec(t(4))).Distinct.OrderBy(Function(r) r).ToList
                    For Each t As String() In lobjTokens
                        t(4) = CStr(lobjRows.IndexOf(Market.Dec(t(4))))
                    Next
                Next
            End SyncLock
            Return Reply.Ok("Scrip removed")
        End Function
    End Module

End Namespace
