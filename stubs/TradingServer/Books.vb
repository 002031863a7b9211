' Part of the trading-server stand-in: the position servlets and the bulk order upload. A position is
' the sum of a user's trades (ListNetPosition), so a transfer moves trade quantity from one client
' to the other (an institutional trade; those of data/institutionaltrades.txt are stored at start), and a
' conversion re-marks trade quantity as delivery (TradeToDelivery Y) or intraday (N).
' An uploaded order file is a header line naming the order fields (the names AddOrder takes, e.g.
' OEExchange,OEToken,OEBuySellIndicator,OEVolume,OEPrice) and one order a line, fields separated by
' commas, "|" or tabs; each order is placed as AddOrder places it.
' The net position book (ListNetPosition) lists each position under the column names the client's net
' position screen reads, with a totals row last; square-off places a market order against a position, and
' User Stock's square-off (DpSquareOff) a market sell of a delivery holding.
Imports System.Globalization

Namespace TradingServer

    Public Module Books

        ''' <summary>The first of the columns that the row has (the stand-in's own names and the client's).</summary>
        Public Function Field(ByVal pobjRow As Dictionary(Of String, String), ParamArray pstrNames() As String) As String
            For Each lstrName As String In pstrNames
                Dim lstrValue As String = Nothing
                For Each lobjPair As KeyValuePair(Of String, String) In pobjRow
                    If String.Equals(lobjPair.Key, lstrName, StringComparison.OrdinalIgnoreCase) Then lstrValue = lobjPair.Value
                Next
                If Not String.IsNullOrEmpty(lstrValue) Then Return lstrValue
            Next
            Return ""
        End Function

        ''' <summary>The stored user whose id, login id or back office id is the value.</summary>
        Friend Function FindUser(ByVal pstrValue As String) As Dictionary(Of String, String)
            If String.IsNullOrEmpty(pstrValue) Then Return Nothing
            For Each lstrColumn As String() In {New String() {"Id", "USId"}, New String() {"BackOfficeId", "USBackOfficeId"}, New String() {"LoginId", "USLoginId"}}
                Dim lobjUser As Dictionary(Of String, String) = Store.GetTable("user").Rows.Find(Function(u) String.Equals(Field(u, lstrColumn), pstrValue.Trim, StringComparison.OrdinalIgnoreCase))
                If lobjUser IsNot Nothing Then Return lobjUser
            Next
            Return Nothing
        End Function

        ''' <summary>Takes the quantity off the trades (last first): whole trades are removed, or, where pstrFlag is given, re-marked with it; a trade taken in part is split.</summary>
        Private Sub TakeQuantity(ByVal pobjTrades As List(Of Dictionary(Of String, String)), ByVal plngQty As Long, ByVal pstrFlag As String)
            Dim lobjTable As Table = Store.GetTable("trade")
            For lintI As Integer = pobjTrades.Count - 1 To 0 Step -1
                If plngQty <= 0 Then Exit For
                Dim lobjTrade As Dictionary(Of String, String) = pobjTrades(lintI)
                Dim llngQty As Long = CLng(lobjTrade("Quantity"))
                Dim llngTaken As Long = Math.Min(llngQty, plngQty)
                plngQty -= llngTaken
                If llngTaken = llngQty Then
                    If pstrFlag Is Nothing Then lobjTable.Rows.Remove(lobjTrade) Else lobjTrade("TradeToDelivery") = pstrFlag
                    Continue For
                End If
                lobjTrade("Quantity") = CStr(llngQty - llngTaken)
                lobjTrade("Value") = Market.Txt(Market.Dec(lobjTrade("Price")) * (llngQty - llngTaken))
                If pstrFlag IsNot Nothing Then
                    Dim lobjPart As New Dictionary(Of String, String)(lobjTrade, StringComparer.OrdinalIgnoreCase)
                    lobjPart.Remove("Id")
                    lobjPart("Quantity") = CStr(llngTaken)
                    lobjPart("Value") = Market.Txt(Market.Dec(lobjTrade("Price")) * llngTaken)
                    lobjPart("TradeToDelivery") = pstrFlag
                    lobjTable.Insert(lobjPart)
                End If
            Next
        End Sub

        ''' <summary>
        ''' TransferInstitutionalPosition: the quantity of the client's (old back office id) bought or sold
        ''' position in the contract (exchange, market, symbol, series) leaves that client's trades and
        ''' becomes a trade of the institutional client (back office id) at the price given, an institutional trade pending approval (Permission P).
        ''' </summary>
        Public Function TransferPosition(ByVal pobjParams As Params) As String
            SyncLock Store.Tables
                Dim lobjFrom As Dictionary(Of String, String) = FindUser(pobjParams.Find({"troldusbackofficeid"}))
                Dim lobjTo As Dictionary(Of String, String) = FindUser(pobjParams.Find({"trusbackofficeid"}))
                If lobjFrom Is Nothing OrElse lobjTo Is Nothing Then Return Reply.Fail("Client not found")
                Dim lstrSide As String = Market.Side(pobjParams.Find({"trbuysellindicator"}))
                Dim lstrExchange As String = pobjParams.Find({"trexchange"}), lstrMarket As String = pobjParams.Find({"trmarket"})
                Dim lstrSymbol As String = If(pobjParams.Find({"trsymbol"}), ""), lstrSeries As String = If(pobjParams.Find({"trseries"}), "")
                Dim c As Contract = Market.Contracts.Find(Function(x) x.ExchangeId = lstrExchange AndAlso x.MarketId = lstrMarket AndAlso
                    String.Equals(x.Symbol, lstrSymbol.Trim, StringComparison.OrdinalIgnoreCase) AndAlso (lstrSeries.Trim = "" OrElse String.Equals(x.Series, lstrSeries.Trim, StringComparison.OrdinalIgnoreCase)))
                If c Is Nothing OrElse lstrSide Is Nothing Then Return Reply.Fail("Contract not found")
                Dim llngQty As Long = CLng(Market.Dec(pobjParams.Find({"trvolume"})))
                Dim ldecPrice As Decimal = Market.Dec(pobjParams.Find({"trprice"}))
                Dim lobjTrades As List(Of Dictionary(Of String, String)) = Store.GetTable("trade").Rows.FindAll(Function(t) t("UserId") = lobjFrom("Id") AndAlso t("ExchangeId") = c.ExchangeId AndAlso t("Token") = c.Token AndAlso t("BuySell") = lstrSide)
                Dim llngHeld As Long = 0
                For Each lobjTrade As Dictionary(Of String, String) In lobjTrades : llngHeld += CLng(lobjTrade("Quantity")) : Next
                If llngQty <= 0 OrElse llngQty > llngHeld Then Return Reply.Fail("The client's " & lstrSide.ToLower & " position in " & c.Symbol & " is " & llngHeld)
                TakeQuantity(lobjTrades, llngQty, Nothing)
                Dim lobjTrade2 As Dictionary(Of String, String) = AddInstitutionalTrade(c, lstrSide, llngQty, ldecPrice, lobjTo)
                Users.Notify(lobjTo("Id"), Market.TradeMessage(lobjTrade2))
                Return Reply.List("Position transferred", Market.TradeColumns, {lobjTrade2})
            End SyncLock
        End Function

        ''' <summary>Stores a trade of the contract that came to the institutional client, pending approval (Permission P).</summary>
        Private Function AddInstitutionalTrade(ByVal c As Contract, ByVal pstrSide As String, ByVal plngQty As Long, ByVal pdecPrice As Decimal, ByVal pobjTo As Dictionary(Of String, String)) As Dictionary(Of String, String)
            Dim lobjTrade As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            lobjTrade("TradeNo") = Market.NextTradeNo()
            lobjTrade("OrderNo") = ""
            Market.FillContractFields(lobjTrade, c)
            lobjTrade("BuySell") = pstrSide
            lobjTrade("Quantity") = CStr(plngQty)
            lobjTrade("Price") = Market.Txt(pdecPrice)
            lobjTrade("Value") = Market.Txt(pdecPrice * plngQty)
            lobjTrade("UserId") = pobjTo("Id")
            lobjTrade("LoginId") = Field(pobjTo, "LoginId", "USLoginId")
            lobjTrade("BackOfficeId") = Field(pobjTo, "BackOfficeId", "USBackOfficeId")
            lobjTrade("TradeTime") = DateTime.Now.ToString("dd-MMM-yyyy HH:mm:ss", CultureInfo.InvariantCulture)
            lobjTrade("TradeToDelivery") = "N"
            lobjTrade("Permission") = "P"
            Store.GetTable("trade").Insert(lobjTrade)
            Return lobjTrade
        End Function

        ''' <summary>The institutional trades of data/institutionaltrades.txt (BackOfficeId|ExchangeId|Token|BuySell|Quantity|Price), stored at start pending approval.</summary>
        Public Sub LoadInstitutionalTrades(ByVal pstrFolder As String)
            Dim lstrFile As String = IO.Path.Combine(pstrFolder, "institutionaltrades.txt")
            If Not IO.File.Exists(lstrFile) Then Return
            For Each lstrLine As String In IO.File.ReadAllLines(lstrFile)
                If lstrLine.Trim.Length = 0 OrElse lstrLine.StartsWith("#") Then Continue For
                Dim f() As String = lstrLine.Split("|"c).Select(Function(v) v.Trim).ToArray
                AddInstitutionalTrade(Market.FindContract(f(1), f(2)), f(3), CLng(f(4)), Market.Dec(f(5)), FindUser(f(0)))
            Next
        End Sub

        ''' <summary>
        ''' PositionConversion: the quantity of the user's net position in the contract (token, exchange id
        ''' or name) that is not yet of the kind asked for (TRTradeToDelivery Y delivery, N intraday) is
        ''' re-marked as that kind.
        ''' </summary>
        Public Function ConvertPosition(ByVal pobjParams As Params, ByVal pobjSession As Session) As String
            SyncLock Store.Tables
                Dim c As Contract = Market.FindContract(pobjParams.Find({"trexchange"}), pobjParams.Find({"trtoken"}))
                If c Is Nothing AndAlso pobjParams.Find({"trexchange"}) IsNot Nothing Then c = Market.FindContract(Nothing, pobjParams.Find({"trtoken"}))
                If c Is Nothing Then Return Reply.Fail("Contract not found")
                Dim lobjUser As Dictionary(Of String, String) = If(FindUser(pobjParams.Find({"trusid"})), pobjSession.User)
                Dim lstrFlag As String = If(String.Equals(pobjParams.Find({"trtradetodelivery"}), "Y", StringComparison.OrdinalIgnoreCase), "Y", "N")
                Dim llngQty As Long = CLng(Market.Dec(pobjParams.Find({"trvolume"})))
                Dim lobjTrades As List(Of Dictionary(Of String, String)) = Store.GetTable("trade").Rows.FindAll(Function(t) t("UserId") = lobjUser("Id") AndAlso t("ExchangeId") = c.ExchangeId AndAlso t("Token") = c.Token AndAlso t("TradeToDelivery") <> lstrFlag)
                Dim llngNet As Long = 0
                For Each lobjTrade As Dictionary(Of String, String) In lobjTrades
                    llngNet += If(lobjTrade("BuySell") = "BUY", 1, -1) * CLng(lobjTrade("Quantity"))
                Next
                If llngQty <= 0 OrElse llngQty > Math.Abs(llngNet) Then Return Reply.Fail("The open position to convert is " & Math.Abs(llngNet))
                Dim lstrSide As String = If(llngNet > 0, "BUY", "SELL")
                TakeQuantity(lobjTrades.FindAll(Function(t) t("BuySell") = lstrSide), llngQty, lstrFlag)
                Return Reply.Ok(llngQty & " of " & c.Symbol & " converted to " & If(lstrFlag = "Y", "delivery", "intraday"))
            End SyncLock
        End Function

        ''' <summary>The net position book's columns, named as the client's net position screen reads them (frmListNetPosition: its column map, square-off, conversion and MTM code); the first is the user id, which square-off wants above 0.</summary>
        Public ReadOnly NetPositionColumns As String() = {"UserId", "Client", "Exchange", "Segment", "Inst Name", "Symbol", "Ser", "Expiry Date", "Strike Price", "Opt.Type",
            "B/F Qty", "B/F Av Pr", "B/F Val", "B. Qty", "Av B. Pr", "B. Val", "S. Qty.", "Av S. Pr", "S. Val", "C/F Qty", "C/F Av Pr", "C/F Val",
            "CMP", "M2M", "P/L", "M2M+PL", "Intra/CNC", "MarketLot", "Exch", "Seg", "Selranex", "Select", "Intra/CNC Flag", "Dealer Id", "CMP Identifier", "Unique Identifier"}
        Private ReadOnly mstrNetPositionTotals As String() = {"B. Qty", "B. Val", "S. Qty.", "S. Val", "C/F Qty", "C/F Val", "M2M", "P/L", "M2M+PL"}

        ''' <summary>The segment id (Constants.General SGT_*_VALUE) of an instrument: futures, options, else equity.</summary>
        Private Function SegmentId(ByVal pstrInstrument As String) As String
            If If(pstrInstrument, "").StartsWith("FUT") Then Return Constants.General.SGT_FUTURES_VALUE
            If If(pstrInstrument, "").StartsWith("OPT") Then Return Constants.General.SGT_OPTIONS_VALUE
            Return Constants.General.SGT_EQUITY_VALUE
        End Function

        ''' <summary>
        ''' ListNetPosition: the positions of the user the request names (USBackOfficeId or UserId), else of
        ''' the session's user, one row per contract and delivery flag, summed from the trades. Nothing is
        ''' brought forward, so the carried-forward quantity is the day's net, its average price the net
        ''' value over it, M2M the day's marked-to-market result at the LTP and P/L (earlier profit) 0.
        ''' The last row holds the totals (blank user id), its index in the header's totals field; the row count includes it.
        ''' </summary>
        Public Function ListNetPosition(ByVal pobjParams As Params, ByVal pobjSession As Session) As String
            SyncLock Store.Tables
                Dim lobjUser As Dictionary(Of String, String) = If(FindUser(pobjParams.Find({"usbackofficeid"})), If(FindUser(pobjParams.Find({"userid"})), pobjSession.User))
                Return Reports.WithTotalsRow(NetPositionColumns, NetPositionRows(lobjUser, pobjSession.UserId), mstrNetPositionTotals)
            End SyncLock
        End Function

        ''' <summary>The user's positions as ListNetPosition lists them (without the totals row); pstrDealerId is the user who asks.</summary>
        Friend Function NetPositionRows(ByVal pobjUser As Dictionary(Of String, String), ByVal pstrDealerId As String) As List(Of Dictionary(Of String, String))
            SyncLock Store.Tables
                Dim lobjRows As New List(Of Dictionary(Of String, String))
                For Each lobjGroup In Store.GetTable("trade").Rows.FindAll(Function(t) t("UserId") = pobjUser("Id")).GroupBy(Function(t) t("ExchangeId") & "^" & t("Token") & "^" & t("TradeToDelivery"))
                    Dim lobjTrade As Dictionary(Of String, String) = lobjGroup.First
                    Dim c As Contract = Market.FindContract(lobjTrade("ExchangeId"), lobjTrade("Token"))
                    Dim llngBuy As Long = 0, llngSell As Long = 0, ldecBuy As Decimal = 0, ldecSell As Decimal = 0
                    For Each t As Dictionary(Of String, String) In lobjGroup
                        If t("BuySell") = "BUY" Then
                            llngBuy += CLng(t("Quantity")) : ldecBuy += Market.Dec(t("Value"))
                        Else
                            llngSell += CLng(t("Quantity")) : ldecSell += Market.Dec(t("Value"))
                        End If
                    Next
                    Dim llngNet As Long = llngBuy - llngSell
                    Dim ldecMTM As Decimal = ldecSell - ldecBuy + llngNet * c.LTP
                    Dim r As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
                    r("UserId") = pobjUser("Id") : r("Client") = Field(pobjUser, "BackOfficeId", "USBackOfficeId") : r("Dealer Id") = pstrDealerId
                    r("Exchange") = Market.IdName("EX_", c.ExchangeId) : r("Segment") = Market.IdName("SGT_", SegmentId(c.Instrument)) : r("Inst Name") = c.Instrument
                    r("Symbol") = c.Symbol : r("Ser") = c.Series : r("Expiry Date") = c.Expiry : r("Strike Price") = c.Strike : r("Opt.Type") = c.OptionType
                    r("B/F Qty") = "0" : r("B/F Av Pr") = Market.Txt(0) : r("B/F Val") = Market.Txt(0)
                    r("B. Qty") = CStr(llngBuy) : r("Av B. Pr") = Market.Txt(If(llngBuy = 0, 0D, ldecBuy / llngBuy)) : r("B. Val") = Market.Txt(ldecBuy)
                    r("S. Qty.") = CStr(llngSell) : r("Av S. Pr") = Market.Txt(If(llngSell = 0, 0D, ldecSell / llngSell)) : r("S. Val") = Market.Txt(ldecSell)
                    r("C/F Qty") = CStr(llngNet) : r("C/F Av Pr") = Market.Txt(If(llngNet = 0, 0D, Math.Round((ldecBuy - ldecSell) / llngNet, 4))) : r("C/F Val") = Market.Txt(ldecBuy - ldecSell)
                    r("CMP") = Market.Txt(c.LTP) : r("M2M") = Market.Txt(ldecMTM) : r("P/L") = Market.Txt(0) : r("M2M+PL") = Market.Txt(ldecMTM)
                    r("Intra/CNC Flag") = lobjTrade("TradeToDelivery") : r("Intra/CNC") = If(lobjTrade("TradeToDelivery") = "Y", "CNC", "Intra")
                    r("MarketLot") = CStr(c.LotSize) : r("Exch") = c.ExchangeId : r("Seg") = SegmentId(c.Instrument) : r("Selranex") = c.MarketId : r("Select") = c.Token
                    ' As the broadcast keys a quote: token, exchange id, market id.
                    r("CMP Identifier") = c.Token & "^" & c.ExchangeId & "^" & c.MarketId
                    r("Unique Identifier") = pobjUser("Id") & "^" & c.ExchangeId & "^" & c.Token & "^" & lobjTrade("TradeToDelivery")
                    lobjRows.Add(r)
                Next
                Return lobjRows
            End SyncLock
        End Function

        ''' <summary>
        ''' SquareOff and PartialSquareOff: for each position named by OEToken(n) (with OEDestination(n) its
        ''' exchange, OEUSID(n) its user and INTRADELV(n) its delivery flag), a market order against the
        ''' position for its whole quantity, or for OEQTY(n) (signed as the position) when given; the
        ''' trade keeps the position's delivery flag.
        ''' </summary>
        Public Function SquareOff(ByVal pobjParams As Params, ByVal pobjSession As Session) As String
            Dim lobjDone As New List(Of String), lobjFailed As New List(Of String)
            For Each lobjPair As KeyValuePair(Of String, String) In pobjParams.Pairs.ToArray
                If Not lobjPair.Key.StartsWith("OEToken", StringComparison.OrdinalIgnoreCase) Then Continue For
                Dim n As String = lobjPair.Key.Substring(7)
                SyncLock Store.Tables
                    Dim c As Contract = Market.FindContract(pobjParams.Find({"oedestination" & n}), lobjPair.Value)
                    Dim lobjUser As Dictionary(Of String, String) = If(FindUser(pobjParams.Find({"oeusid" & n})), pobjSession.User)
                    Dim lstrFlag As String = If(String.Equals(pobjParams.Find({"intradelv" & n}), "Y", StringComparison.OrdinalIgnoreCase), "Y", "N")
                    If c Is Nothing Then
                        lobjFailed.Add("token " & lobjPair.Value & ": contract not found")
                        Continue For
                    End If
                    Dim llngNet As Long = 0
                    For Each t As Dictionary(Of String, String) In Store.GetTable("trade").Rows.FindAll(Function(x) x("UserId") = lobjUser("Id") AndAlso x("ExchangeId") = c.ExchangeId AndAlso x("Token") = c.Token AndAlso x("TradeToDelivery") = lstrFlag)
                        llngNet += If(t("BuySell") = "BUY", 1, -1) * CLng(t("Quantity"))
                    Next
                    Dim llngQty As Long = Math.Abs(llngNet)
                    If pobjParams.Find({"oeqty" & n}) IsNot Nothing Then llngQty = Math.Min(llngQty, Math.Abs(CLng(Market.Dec(pobjParams.Find({"oeqty" & n})))))
                    If llngQty = 0 Then
                        lobjFailed.Add(c.Symbol & ": no open position")
                        Continue For
                    End If
                    Dim lstrReply As String = Market.AddOrder(OrderEntries.OrderRequest(c, If(llngNet > 0, "SELL", "BUY"), CStr(llngQty), "0"), New Session With {.User = lobjUser})
                    If Not lstrReply.StartsWith("0|") Then
                        lobjFailed.Add(c.Symbol & ": " & lstrReply.Split("|"c)(1))
                        Continue For
                    End If
                    Dim lobjPlaced As Dictionary(Of String, String) = Store.GetTable("order").Rows.Last(Function(o) o("UserId") = lobjUser("Id"))
                    For Each t As Dictionary(Of String, String) In Store.GetTable("trade").Rows.FindAll(Function(x) x("OrderNo") = lobjPlaced("OrderNo"))
                        t("TradeToDelivery") = lstrFlag
                    Next
                    lobjDone.Add(c.Symbol & " " & llngQty)
                End SyncLock
            Next
            If lobjDone.Count = 0 Then Return Reply.Fail(If(lobjFailed.Count > 0, String.Join("; ", lobjFailed), "No position to square off"))
            Return Reply.Ok("Squared off " & String.Join(", ", lobjDone) & If(lobjFailed.Count > 0, " (" & String.Join("; ", lobjFailed) & ")", ""))
        End Function

        ''' <summary>
        ''' DpSquareOff (User Stock's Square Off All): each of the NUMBEROFRECORDS holdings (OEToken i the security's masters' id,
        ''' OEDestination i and OEMarket i its exchange and market, OEUSID i its user, Qty i the quantity) a market sell of that
        ''' user's delivery holding (OEField3 Y) on that exchange, of no more than the user holds of the security (Reports.HoldingTrades, as User Stock counts it).
        ''' </summary>
        Public Function DpSquareOff(ByVal pobjParams As Params, ByVal pobjSession As Session) As String
            Dim lobjDone As New List(Of String), lobjFailed As New List(Of String)
            For i As Integer = 0 To CInt(Val(pobjParams.Find({"numberofrecords"}))) - 1
                SyncLock Store.Tables
                    Dim c As Contract = Masters.ContractOf(pobjParams.Value("oedestination" & i), pobjParams.Value("oemarket" & i), pobjParams.Value("oetoken" & i))
                    Dim lobjUser As Dictionary(Of String, String) = If(FindUser(pobjParams.Find({"oeusid" & i})), pobjSession.User)
                    If c Is Nothing Then
                        lobjFailed.Add("security " & pobjParams.Value("oetoken" & i) & " not found")
                        Continue For
                    End If
                    Dim llngHeld As Long = Reports.HoldingTrades(lobjUser).Where(Function(t) t("Symbol") = c.Symbol).Sum(Function(t) If(t("BuySell") = "BUY", 1, -1) * CLng(t("Quantity")))
                    Dim llngQty As Long = CLng(Market.Dec(pobjParams.Find({"qty" & i})))
                    If llngQty <= 0 OrElse llngQty > llngHeld Then
                        lobjFailed.Add(c.Symbol & ": the holding is " & llngHeld)
                        Continue For
                    End If
                    Dim lobjOrder As Params = OrderEntries.OrderRequest(c, "SELL", CStr(llngQty), "0")
                    lobjOrder.Pairs.Add(New KeyValuePair(Of String, String)("OEField3", "Y"))
                    Dim lstrReply As String = Market.AddOrder(lobjOrder, New Session With {.User = lobjUser})
                    If lstrReply.StartsWith("0|") Then lobjDone.Add(c.Symbol & " " & llngQty) Else lobjFailed.Add(c.Symbol & ": " & lstrReply.Split("|"c)(1))
                End SyncLock
            Next
            If lobjDone.Count = 0 AndAlso lobjFailed.Count > 0 Then Return Reply.Fail(String.Join("; ", lobjFailed))
            Return Reply.Ok("Sold " & String.Join(", ", lobjDone) & If(lobjFailed.Count > 0, " (" & String.Join("; ", lobjFailed) & ")", ""))
        End Function

        ''' <summary>UploadBulkOrders with BULKORDERMODE UPLOAD: each order of the posted file placed as AddOrder places it.</summary>
        Public Function UploadBulkOrders(ByVal pobjParams As Params, ByVal pobjSession As Session) As String
            If Not String.Equals(pobjParams.Find({"bulkordermode"}), "UPLOAD", StringComparison.OrdinalIgnoreCase) Then Return Reply.Fail("No uploaded orders are held for release")
            Dim lstrFile As String = pobjParams.Find({"file"})
            If String.IsNullOrEmpty(lstrFile) Then Return Reply.Fail("The order file is missing")
            Dim lstrLines As New List(Of String)(lstrFile.Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries))
            lstrLines.RemoveAll(Function(l) l.Trim.Length = 0)
            If lstrLines.Count < 2 Then Return Reply.Fail("The order file holds no orders")
            Dim lchrSeparator As Char = If(lstrLines(0).Contains(vbTab), CChar(vbTab), If(lstrLines(0).Contains("|"), "|"c, ","c))
            Dim lstrNames() As String = lstrLines(0).Split(lchrSeparator)
            Dim lintPlaced As Integer = 0
            Dim lobjFailed As New List(Of String)
            For lintLine As Integer = 1 To lstrLines.Count - 1
                Dim lstrValues() As String = lstrLines(lintLine).Split(lchrSeparator)
                Dim lobjPairs As New List(Of KeyValuePair(Of String, String))
                For lintI As Integer = 0 To Math.Min(lstrNames.Length, lstrValues.Length) - 1
                    lobjPairs.Add(New KeyValuePair(Of String, String)(lstrNames(lintI).Trim, lstrValues(lintI).Trim))
                Next
                Dim lstrReply As String = Market.AddOrder(New Params(lobjPairs), pobjSession)
                If lstrReply.StartsWith("0|") Then
                    lintPlaced += 1
                Else
                    lobjFailed.Add("line " & (lintLine + 1) & ": " & lstrReply.Split("|"c)(1))
                End If
            Next
            Dim lstrMessage As String = lintPlaced & " of " & (lstrLines.Count - 1) & " orders placed" & If(lobjFailed.Count > 0, " (" & String.Join("; ", lobjFailed) & ")", "")
            Return If(lintPlaced > 0, Reply.Ok(lstrMessage), Reply.Fail(lstrMessage))
        End Function
    End Module

End Namespace
