' Part of the trading-server stand-in: contracts and prices from data/contracts.txt, the order
' book (an order that crosses its contract's bid/ask becomes a trade and a position), and the
' broadcast servlet's polling replies.
Imports System.Globalization
Imports System.IO

Namespace TradingServer

    Public Class Contract
        Public ExchangeId, MarketId, Token, Symbol, Series, Instrument, Expiry, Strike, OptionType As String
        Public LotSize As Integer
        Public Close, LTP, Bid, Ask, Open, High, Low As Decimal
        Public Volume, LastQty, Trades As Long
        Public LastTime As String = ""
    End Class

    Public Module Market
        Public ReadOnly Contracts As New List(Of Contract)
        Public ReadOnly Indices As New List(Of String())
        Public ReadOnly OrderColumns As String() = {"Id", "OrderNo", "ExchangeId", "MarketId", "Token", "Symbol", "Series", "InstrumentName", "ExpiryDate", "StrikePrice", "OptionType", "BuySell", "Quantity", "Price", "TriggerPrice", "DisclosedQuantity", "FilledQuantity", "PendingQuantity", "Status", "UserId", "LoginId", "BackOfficeId", "OrderTime"}
        Public ReadOnly TradeColumns As String() = {"Id", "TradeNo", "OrderNo", "ExchangeId", "MarketId", "Token", "Symbol", "Series", "InstrumentName", "ExpiryDate", "StrikePrice", "OptionType", "BuySell", "Quantity", "Price", "Value", "UserId", "LoginId", "BackOfficeId", "TradeTime", "TradeToDelivery"}
        ''' <summary>The order and trade books' columns, named as the client's books look them up (frmListOrders, frmListTrades and their name-to-place maps).</summary>
        Public ReadOnly OrderBookColumns As String() = {"OEID", "Ex. Order No", "Exch", "Market", "Segment", "Token", "Inst Type", "Symbol", "Series", "Expiry Dt", "Strike Price", "Option Type", "Buy/Sell", "Qty", "Pending Qty", "Disc Qty", "Price", "Trigger Price", "Value", "Status", "ClientId", "User/Admin", "Time"}
        Public ReadOnly TradeBookColumns As String() = {"TRID", "Trd No.", "Ord. No", "Exch", "Market", "Segment", "Token", "Inst Type", "Symbol", "Series", "Expiry Dt", "Strike Price", "Option Type", "Buy/Sell", "Qty", "Price", "Value", "MarketLot", "ClientId", "User/Admin", "Time", "Intra/CNC", "Unique Identifier"}
        Private mlngOrderNo As Long = 1000000
        Private mlngTradeNo As Long = 5000000

        Friend Function Dec(ByVal pstrValue As String) As Decimal
            Dim ldecValue As Decimal
            Decimal.TryParse(If(pstrValue, "").Trim, NumberStyles.Any, CultureInfo.InvariantCulture, ldecValue)
            Return ldecValue
        End Function

        Friend Function Txt(ByVal pdecValue As Decimal) As String
            Return pdecValue.ToString("0.00##", CultureInfo.InvariantCulture)
        End Function

        ''' <summary>The name Constants.General gives an id: EX_x for EX_x_VALUE (exchanges), SELRANEX_x for SELRANEX_x_VALUE (markets).</summary>
        Public Function IdName(ByVal pstrPrefix As String, ByVal pstrId As String) As String
            Dim lobjType As Type = GetType(Constants.General)
            For Each lobjField As Reflection.FieldInfo In lobjType.GetFields()
                If lobjField.Name.StartsWith(pstrPrefix) AndAlso lobjField.Name.EndsWith("_VALUE") AndAlso CStr(lobjField.GetValue(Nothing)) = pstrId Then
                    Dim lobjName As Reflection.FieldInfo = lobjType.GetField(lobjField.Name.Substring(0, lobjField.Name.Length - 6))
                    If lobjName IsNot Nothing Then Return CStr(lobjName.GetValue(Nothing))
                End If
            Next
            Return pstrId
        End Function

        Public Sub Load(ByVal pstrFolder As String)
            For Each lstrLine As String In File.ReadAllLines(Path.Combine(pstrFolder, "contracts.txt"))
                If lstrLine.Trim.Length = 0 OrElse lstrLine.StartsWith("#") Then Continue For
                Dim f() As String = lstrLine.Split("|"c)
                Dim lobjContract As New Contract With {.ExchangeId = f(0), .MarketId = f(1), .Token = f(2), .Symbol = f(3), .Series = f(4), .Instrument = f(5),
                    .Expiry = f(6), .Strike = f(7), .OptionType = f(8), .LotSize = CInt(f(9)), .Close = Dec(f(10)), .LTP = Dec(f(11)), .Bid = Dec(f(12)), .Ask = Dec(f(13))}
                lobjContract.Open = lobjContract.LTP : lobjContract.High = lobjContract.LTP : lobjContract.Low = lobjContract.LTP
                Contracts.Add(lobjContract)
            Next
            Dim lstrIndices As String = Path.Combine(pstrFolder, "indices.txt")
            If File.Exists(lstrIndices) Then
                For Each lstrLine As String In File.ReadAllLines(lstrIndices)
                    If lstrLine.Trim.Length > 0 AndAlso Not lstrLine.StartsWith("#") Then Indices.Add(lstrLine.Split("|"c))
                Next
            End If
        End Sub

        ''' <summary>The contract with the exchange id and token; when the exchange isn't given as an id, the only contract with the token.</summary>
        Public Function FindContract(ByVal pstrExchange As String, ByVal pstrToken As String) As Contract
            Dim lobjContract As Contract = Contracts.Find(Function(c) c.Token = If(pstrToken, "").Trim AndAlso (pstrExchange Is Nothing OrElse c.ExchangeId = pstrExchange.Trim))
            If lobjContract Is Nothing AndAlso Not IsNumeric(pstrExchange) Then
                Dim lobjSame As List(Of Contract) = Contracts.FindAll(Function(c) c.Token = If(pstrToken, "").Trim)
                If lobjSame.Count = 1 Then lobjContract = lobjSame(0)
            End If
            Return lobjContract
        End Function

        ''' <summary>The contracts named by "DataType^ExchangeId^Token" (or "ExchangeId^Token") keys anywhere in the fields.</summary>
        Public Function ContractsIn(ByVal pstrFields As IEnumerable(Of String)) As List(Of Contract)
            Dim lobjFound As New List(Of Contract)
            For Each lstrField As String In pstrFields
                For Each lstrKey As String In lstrField.Split("~"c, ","c)
                    Dim p() As String = lstrKey.Split("^"c)
                    Dim lobjContract As Contract = Nothing
                    If p.Length >= 3 Then
                        ' "market^exchange^token" (market watch) or "token^exchange^market" (market depth)
                        lobjContract = FindContract(p(1), p(2))
                        If lobjContract Is Nothing OrElse lobjContract.MarketId <> p(0).Trim Then lobjContract = If(FindContract(p(1), p(0)), lobjContract)
                        ' "id^exchange^market" with the masters' id of the security or contract as the token (market watch rows)
                        If lobjContract Is Nothing Then lobjContract = Masters.ContractOf(p(1).Trim, p(2).Trim, p(0).Trim)
                    ElseIf p.Length = 2 Then
                        lobjContract = If(FindContract(p(0), p(1)), FindContract(p(1), p(0)))
                    End If
                    If lobjContract IsNot Nothing AndAlso Not lobjFound.Contains(lobjContract) Then lobjFound.Add(lobjContract)
                Next
            Next
            Return lobjFound
        End Function

        Friend Function Side(ByVal pstrValue As String) As String
            Select Case If(pstrValue, "").Trim.ToUpper
                Case "1", "B", "BUY" : Return "BUY"
                Case "2", "S", "SELL" : Return "SELL"
            End Select
            Return Nothing
        End Function

        Friend Sub FillContractFields(ByVal pobjRow As Dictionary(Of String, String), ByVal pobjContract As Contract)
            pobjRow("ExchangeId") = pobjContract.ExchangeId : pobjRow("MarketId") = pobjContract.MarketId : pobjRow("Token") = pobjContract.Token
            pobjRow("Symbol") = pobjContract.Symbol : pobjRow("Series") = pobjContract.Series : pobjRow("InstrumentName") = pobjContract.Instrument
            pobjRow("ExpiryDate") = pobjContract.Expiry : pobjRow("StrikePrice") = pobjContract.Strike : pobjRow("OptionType") = pobjContract.OptionType
        End Sub

        Public Function AddOrder(ByVal pobjParams As Params, ByVal pobjSession As Session) As String
            If pobjParams.Find({"oemarket"}) = Constants.General.SELRANEX_MF_VALUE Then Return MutualFunds.AddOrder(pobjParams, pobjSession)
            Dim lobjContract As Contract = FindContract(pobjParams.Find({"exchangeid", "exchange", "exch"}), pobjParams.Find({"token", "scripcode", "securityid", "contractid"}, {"nse", "bse", "zalvitro"}))
            ' A cash order names the security's own id as its token and the exchange's token beside it.
            If lobjContract Is Nothing Then lobjContract = FindContract(pobjParams.Find({"destination"}), pobjParams.Find({If(pobjParams.Find({"destination"}) = "1", "bsetoken", "nsetoken")}))
            ' An order into an auction (AUId, the auction number) sells on the auction's contract.
            Dim lobjAuction() As String = Auctions.Find(pobjParams.Find({"auid"}))
            If lobjContract Is Nothing AndAlso lobjAuction IsNot Nothing Then lobjContract = FindContract(lobjAuction(0).Trim, lobjAuction(2).Trim)
            If lobjContract Is Nothing Then Return Reply.Fail("Contract not found")
            ' A bid in another market of the security (OEMarket 7: its offer for sale) goes to that market's contract of the symbol.
            Dim lstrMarket As String = pobjParams.Find({"oemarket"})
            If lstrMarket IsNot Nothing AndAlso lstrMarket <> lobjContract.MarketId Then lobjContract = If(Contracts.Find(Function(c) c.ExchangeId = lobjContract.ExchangeId AndAlso c.Symbol = lobjContract.Symbol AndAlso c.MarketId = lstrMarket), lobjContract)
            Dim lstrSide As String = If(lobjAuction IsNot Nothing, "SELL", Side(pobjParams.Find({"buysell", "buyorsell", "side", "bs"})))
            If lstrSide Is Nothing Then Return Reply.Fail("Buy/Sell is missing")
            Dim llngQty As Long = CLng(Dec(pobjParams.Find({"quantity", "qty", "volume", "totalquantity"}, {"disclosed", "min", "filled", "pending", "remaining"})))
            If llngQty <= 0 Then Return Reply.Fail("Quantity must be greater than zero")
            SyncLock Store.Tables
                ' An odd lot grab (OEBookType 12) takes up the resting odd lot order it names, or is refused.
                Dim lstrBookType As String = If(pobjParams.Find({"oebooktype"}), "")
                Dim lobjGrabbed As Dictionary(Of String, String) = Nothing
                If lstrBookType = Constants.General.ORDER_TYPE_ODDLOTGrab_VALUE Then
                    Dim lstrRefusal As String = OrderEntries.GrabRefusal(pobjParams.Find({"oeordernumber"}), lobjContract, lstrSide, llngQty, lobjGrabbed)
                    If lstrRefusal IsNot Nothing Then Return Reply.Fail(lstrRefusal)
                End If
                Dim lobjRow As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
                lobjRow("OrderNo") = NextOrderNo()
                FillContractFields(lobjRow, lobjContract)
                lobjRow("BuySell") = lstrSide
                lobjRow("Quantity") = CStr(llngQty)
                lobjRow("Price") = Txt(Dec(pobjParams.Find({"price", "limitprice", "orderprice", "rate"}, {"trigger", "strike", "market", "ltp"})))
                lobjRow("TriggerPrice") = Txt(Dec(pobjParams.Find({"triggerprice", "trigger"})))
                lobjRow("DisclosedQuantity") = CStr(CLng(Dec(pobjParams.Find({"disclosedquantity", "disclosedqty", "disclosed"}))))
                lobjRow("FilledQuantity") = "0"
                lobjRow("PendingQuantity") = CStr(llngQty)
                lobjRow("Status") = "OPEN"
                lobjRow("UserId") = pobjSession.UserId
                lobjRow("LoginId") = pobjSession.User("LoginId")
                lobjRow("BackOfficeId") = pobjSession.User("BackOfficeId")
                lobjRow("OrderTime") = DateTime.Now.ToString("dd-MMM-yyyy HH:mm:ss", CultureInfo.InvariantCulture)
                lobjRow("BookType") = lstrBookType
                ' The order entry's delivery (CNC) flag, OEField3 Y or N, passes to the order's trades.
                lobjRow("TradeToDelivery") = If(pobjParams.Find({"oefield3"}) = "Y", "Y", "N")
                Store.GetTable("order").Insert(lobjRow)
                Users.Notify(pobjSession.UserId, OrderMessage(lobjRow, Setting("ACT_ENTRY_CONFIRM", Constants.StockConstants.ORDER_ENTRY_CONFIRMATION)))
                If lobjGrabbed IsNot Nothing Then
                    Fill(lobjGrabbed, lobjContract, Dec(lobjGrabbed("Price")), llngQty)
                    Fill(lobjRow, lobjContract, Dec(lobjGrabbed("Price")), llngQty)
                    Traded(lobjContract, Dec(lobjGrabbed("Price")), llngQty)
                Else
                    Match(lobjRow, lobjContract)
                End If
                Return Reply.List("Order placed successfully. Order No " & lobjRow("OrderNo"), OrderColumns, {lobjRow})
            End SyncLock
        End Function

        Private Function TargetOrder(ByVal pobjParams As Params, ByVal pobjSession As Session) As Dictionary(Of String, String)
            Dim lobjTable As Table = Store.GetTable("order")
            For Each lobjPair As KeyValuePair(Of String, String) In pobjParams.Pairs
                Dim lstrName As String = Params.Normal(lobjPair.Key)
                If lstrName.Contains("order") OrElse lstrName = "id" OrElse lstrName = "oeid" Then
                    Dim lobjRow As Dictionary(Of String, String) = lobjTable.Rows.Find(Function(r) r("OrderNo") = lobjPair.Value OrElse ((lstrName = "id" OrElse lstrName = "oeid") AndAlso r("Id") = lobjPair.Value))
                    If lobjRow IsNot Nothing AndAlso lobjRow("UserId") = pobjSession.UserId Then Return lobjRow
                End If
            Next
            Return Nothing
        End Function

        Public Function ModifyOrder(ByVal pobjParams As Params, ByVal pobjSession As Session) As String
            SyncLock Store.Tables
                Dim lobjRow As Dictionary(Of String, String) = TargetOrder(pobjParams, pobjSession)
                If lobjRow Is Nothing Then Return Reply.Fail("Order not found")
                If lobjRow("Status") <> "OPEN" Then Return Reply.Fail("Order " & lobjRow("OrderNo") & " is " & lobjRow("Status") & " and can't be modified")
                Dim lstrQty As String = pobjParams.Find({"quantity", "qty", "volume", "totalquantity"}, {"disclosed", "min", "filled", "pending", "remaining"})
                If lstrQty IsNot Nothing Then
                    Dim llngQty As Long = CLng(Dec(lstrQty))
                    If llngQty <= CLng(lobjRow("FilledQuantity")) Then Return Reply.Fail("Quantity must exceed the filled quantity")
                    lobjRow("Quantity") = CStr(llngQty)
                    lobjRow("PendingQuantity") = CStr(llngQty - CLng(lobjRow("FilledQuantity")))
                End If
                Dim lstrPrice As String = pobjParams.Find({"price", "limitprice", "orderprice", "rate"}, {"trigger", "strike", "market", "ltp"})
                If lstrPrice IsNot Nothing Then lobjRow("Price") = Txt(Dec(lstrPrice))
                Dim lstrTrigger As String = pobjParams.Find({"triggerprice", "trigger"})
                If lstrTrigger IsNot Nothing Then lobjRow("TriggerPrice") = Txt(Dec(lstrTrigger))
                If lobjRow("MarketId") = Constants.General.SELRANEX_MF_VALUE Then MutualFunds.KeepFields(lobjRow, pobjParams)
                Users.Notify(pobjSession.UserId, OrderMessage(lobjRow, Setting("ACT_MODIFY_CONFIRM", Constants.StockConstants.ORDER_MODIFICATION_CONFIRMATION)))
                Match(lobjRow, FindContract(lobjRow("ExchangeId"), lobjRow("Token")))
                Return Reply.List("Order " & lobjRow("OrderNo") & " modified", OrderColumns, {lobjRow})
            End SyncLock
        End Function

        Public Function CancelOrder(ByVal pobjParams As Params, ByVal pobjSession As Session) As String
            ' The books cancel several orders at once as "OEID=3,4" (Cancel All's list ends with a comma): each in turn, the reply the last one's (or the first refusal).
            Dim lstrIds As String = pobjParams.Find({"oeid"})
            If lstrIds IsNot Nothing AndAlso lstrIds.Contains(",") Then
                Dim lstrReply As String = Nothing
                For Each lstrId As String In lstrIds.Split({","c}, StringSplitOptions.RemoveEmptyEntries)
                    lstrReply = CancelOrder(New Params({New KeyValuePair(Of String, String)("OEID", lstrId.Trim)}), pobjSession)
                    If lstrReply.StartsWith("1|") Then Return lstrReply
                Next
                Return lstrReply
            End If
            SyncLock Store.Tables
                Dim lobjRow As Dictionary(Of String, String) = TargetOrder(pobjParams, pobjSession)
                If lobjRow Is Nothing Then Return Reply.Fail("Order not found")
                If lobjRow("Status") <> "OPEN" Then Return Reply.Fail("Order " & lobjRow("OrderNo") & " is " & lobjRow("Status") & " and can't be cancelled")
                lobjRow("Status") = "CANCELLED"
                Users.Notify(pobjSession.UserId, OrderMessage(lobjRow, Setting("ACT_CANCEL_CONFIRM", Constants.StockConstants.ORDER_CANCELLATION_CONFIRMATION)))
                Return Reply.List("Order " & lobjRow("OrderNo") & " cancelled", OrderColumns, {lobjRow})
            End SyncLock
        End Function

        ''' <summary>PreEditOrder: the user's order (OEId) as the order entry edits it: OrderBean's OE* names in record 2, the values in 3
        ''' (the exchange id as OESource; the token is the masters' id of the security or contract, as the order entry looks it up; a scheme
        ''' order's own fields as it was placed).</summary>
        Public Function PreEditOrder(ByVal pobjParams As Params, ByVal pobjSession As Session) As String
            SyncLock Store.Tables
                Dim o As Dictionary(Of String, String) = Store.GetTable("order").Rows.Find(Function(r) r("Id") = pobjParams.Find({"oeid"}) AndAlso r("UserId") = pobjSession.UserId)
                If o Is Nothing Then Return Reply.Fail("Order not found")
                Dim lobjContract As Contract = FindContract(o("ExchangeId"), o("Token"))
                Dim lstrToken As String = o("Token")
                If lobjContract IsNot Nothing AndAlso Masters.MasterIds().ContainsKey(lobjContract) Then lstrToken = CStr(Masters.MasterIds()(lobjContract))
                Dim lobjRow As New Dictionary(Of String, String) From {
                    {"OEId", o("Id")}, {"OESource", o("ExchangeId")}, {"OEMarket", o("MarketId")}, {"OEToken", lstrToken}, {"OESymbol", o("Symbol")}, {"OESeries", o("Series")},
                    {"OEInstrumentType", o("InstrumentName")}, {"OEExpiryDate", o("ExpiryDate")}, {"OEStrikePrice", o("StrikePrice")}, {"OEOptionType", o("OptionType")},
                    {"OEBuySellIndicator", If(o("BuySell") = "BUY", "1", "2")}, {"OEVolume", o("Quantity")}, {"OEPrice", o("Price")}, {"OETriggerPrice", o("TriggerPrice")},
                    {"OEDisclosedVolume", o("DisclosedQuantity")}, {"OEUSBackOfficeId", o("BackOfficeId")}, {"OEOrderNumber", o("OrderNo")}, {"OERowState", "1"}, {"OEUsId", o("UserId")}}
                For Each lstrField As String In MutualFunds.OrderFields.Where(AddressOf o.ContainsKey)
                    lobjRow(lstrField) = o(lstrField)
                Next
                Return "0||1~1|~" & String.Join("|", lobjRow.Keys) & "~" & String.Join("|", lobjRow.Values.Select(AddressOf Reply.Clean))
            End SyncLock
        End Function

        ''' <summary>EditBulkOFSOrders: each order of BULKOLDIDS (comma separated OEIDs) takes the price sent (OEPrice).</summary>
        Public Function EditBulkOrders(ByVal pobjParams As Params, ByVal pobjSession As Session) As String
            Dim lstrReply As String = Reply.Fail("No orders to modify")
            For Each lstrId As String In If(pobjParams.Find({"bulkoldids"}), "").Split({","c}, StringSplitOptions.RemoveEmptyEntries)
                lstrReply = ModifyOrder(New Params({New KeyValuePair(Of String, String)("OEID", lstrId.Trim), New KeyValuePair(Of String, String)("OEPrice", pobjParams.Find({"oeprice"}))}), pobjSession)
                If lstrReply.StartsWith("1|") Then Return lstrReply
            Next
            Return lstrReply
        End Function

        ''' <summary>
        ''' A buy at or above the ask (or at price 0, a market order) fills at the ask; a sell at or below the bid fills at the bid.
        ''' An odd lot order rests in the odd lot book until it is grabbed.
        ''' </summary>
        Private Sub Match(ByVal pobjOrder As Dictionary(Of String, String), ByVal pobjContract As Contract)
            If pobjContract Is Nothing OrElse pobjOrder("Status") <> "OPEN" OrElse OrderEntries.IsOddLot(pobjOrder) Then Return
            Dim ldecPrice As Decimal = Dec(pobjOrder("Price"))
            Dim ldecFill As Decimal
            If pobjOrder("BuySell") = "BUY" Then
                If ldecPrice <> 0 AndAlso ldecPrice < pobjContract.Ask Then Return
                ldecFill = pobjContract.Ask
            Else
                If ldecPrice <> 0 AndAlso ldecPrice > pobjContract.Bid Then Return
                ldecFill = pobjContract.Bid
            End If
            Dim llngQty As Long = CLng(pobjOrder("PendingQuantity"))
            Fill(pobjOrder, pobjContract, ldecFill, llngQty)
            Traded(pobjContract, ldecFill, llngQty)
        End Sub

        ''' <summary>The contract's last trade: plngQty at pdecFill.</summary>
        Private Sub Traded(ByVal pobjContract As Contract, ByVal pdecFill As Decimal, ByVal plngQty As Long)
            pobjContract.LTP = pdecFill
            pobjContract.Volume += plngQty
            pobjContract.LastQty = plngQty
            pobjContract.Trades += 1
            pobjContract.High = Math.Max(pobjContract.High, pdecFill)
            pobjContract.Low = Math.Min(pobjContract.Low, pdecFill)
            pobjContract.LastTime = DateTime.Now.ToString("HH:mm:ss", CultureInfo.InvariantCulture)
        End Sub

        ''' <summary>Fills plngQty of the order at pdecFill (TRADED once nothing is pending), as a trade of the order's user.</summary>
        Private Sub Fill(ByVal pobjOrder As Dictionary(Of String, String), ByVal pobjContract As Contract, ByVal pdecFill As Decimal, ByVal plngQty As Long)
            pobjOrder("FilledQuantity") = CStr(CLng(pobjOrder("FilledQuantity")) + plngQty)
            pobjOrder("PendingQuantity") = CStr(CLng(pobjOrder("PendingQuantity")) - plngQty)
            If pobjOrder("PendingQuantity") = "0" Then pobjOrder("Status") = "TRADED"
            Dim lobjTrade As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            mlngTradeNo += 1
            lobjTrade("TradeNo") = CStr(mlngTradeNo)
            lobjTrade("OrderNo") = pobjOrder("OrderNo")
            FillContractFields(lobjTrade, pobjContract)
            lobjTrade("BuySell") = pobjOrder("BuySell")
            lobjTrade("Quantity") = CStr(plngQty)
            lobjTrade("Price") = Txt(pdecFill)
            lobjTrade("Value") = Txt(pdecFill * plngQty)
            lobjTrade("UserId") = pobjOrder("UserId")
            lobjTrade("LoginId") = pobjOrder("LoginId")
            lobjTrade("BackOfficeId") = pobjOrder("BackOfficeId")
            lobjTrade("TradeTime") = DateTime.Now.ToString("dd-MMM-yyyy HH:mm:ss", CultureInfo.InvariantCulture)
            lobjTrade("TradeToDelivery") = If(Books.Field(pobjOrder, "TradeToDelivery") = "Y", "Y", "N")
            Store.GetTable("trade").Insert(lobjTrade)
            Users.Notify(pobjOrder("UserId"), TradeMessage(lobjTrade))
        End Sub

        ''' <summary>Whether a stored order or trade is one the book's search asks for: exchange and market ids, token, symbol (its start), side
        ''' (1 buy, 2 sell), order number and, for orders, status 5 (pending: still open); a blank, "0" or "-1" asks for all.</summary>
        Friend Function InSearch(ByVal pobjRow As Dictionary(Of String, String), ByVal pobjParams As Params) As Boolean
            Dim a As Func(Of String, String) = Function(n) If(pobjParams.Pairs.Find(Function(p) Params.Normal(p.Key) = n).Value, "").Trim
            Dim all As Func(Of String, Boolean) = Function(n) a(n) = "" OrElse a(n) = "0" OrElse a(n) = "-1"
            If Not all("exchange") AndAlso pobjRow("ExchangeId") <> a("exchange") Then Return False
            If Not all("market") AndAlso pobjRow("MarketId") <> a("market") Then Return False
            If Not all("token") AndAlso pobjRow("Token") <> a("token") Then Return False
            If Not pobjRow("Symbol").StartsWith(a("symbol"), StringComparison.OrdinalIgnoreCase) Then Return False
            If Not all("buysellindicator") AndAlso pobjRow("BuySell") <> Side(a("buysellindicator")) Then Return False
            If a("ordernumber") <> "" AndAlso pobjRow("OrderNo") <> a("ordernumber") Then Return False
            Return a("oestatus") <> "5" OrElse pobjRow("Status") = "OPEN"
        End Function

        Public Function ListOrders(ByVal pobjSession As Session, ByVal pobjParams As Params) As String
            SyncLock Store.Tables
                Dim lobjRows As List(Of Dictionary(Of String, String)) = Reports.OfAccount(Store.GetTable("order").Rows.FindAll(Function(r) InSearch(r, pobjParams)), pobjParams.Find({"account"}), pobjSession).ConvertAll(AddressOf BookRow)
                Return WithTotals(Reply.List("", OrderBookColumns, lobjRows, True, Screens.HiddenColumns(Constants.ScreenConstants.SCREEN_LIST_ORDER, pobjSession.UserId)), OrderBookColumns, lobjRows)
            End SyncLock
        End Function

        ''' <summary>A book reply whose totals record (the last) holds the sums of the quantity and value columns, its place (after the
        ''' rows) in the header's totals field: the VELROREN book keeps and counts it; the order book reads its totals from it.</summary>
        Friend Function WithTotals(ByVal pstrReply As String, ByVal pobjColumns As String(), ByVal pobjRows As List(Of Dictionary(Of String, String))) As String
            Dim lobjSums As List(Of String) = pobjColumns.Select(Function(c) If(c = "Qty" OrElse c = "Pending Qty", CStr(pobjRows.Sum(Function(r) CLng(Dec(r(c))))),
                If(c = "Value", Txt(pobjRows.Sum(Function(r) Dec(r(c)))), ""))).ToList
            pstrReply = pstrReply.Substring(0, pstrReply.LastIndexOf("~"c) + 1) & String.Join("|", lobjSums)
            Return pstrReply.Insert(pstrReply.IndexOf("~"c), CStr(pobjRows.Count))
        End Function

        ''' <summary>The segment name (Constants.General SGT_*) of a contract by its instrument: futures, options, else equity.</summary>
        Friend Function SegmentName(ByVal pstrInstrument As String) As String
            If pstrInstrument.StartsWith("FUT") Then Return Constants.General.SGT_FUTURES
            If pstrInstrument.StartsWith("OPT") Then Return Constants.General.SGT_OPTIONS
            Return Constants.General.SGT_EQUITY
        End Function

        ''' <summary>A stored order or trade under the books' column names (ids shown as the exchange, market and segment names the books turn back into ids).</summary>
        Friend Function BookRow(ByVal pobjRow As Dictionary(Of String, String)) As Dictionary(Of String, String)
            Dim v As Func(Of String, String) = Function(k) If(pobjRow.ContainsKey(k), pobjRow(k), "")
            Dim b As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            b("OEID") = v("Id") : b("TRID") = v("Id") : b("Ex. Order No") = v("OrderNo") : b("Ord. No") = v("OrderNo") : b("Trd No.") = v("TradeNo")
            b("Exch") = IdName("EX_", v("ExchangeId")) : b("Market") = IdName("SELRANEX_", v("MarketId")) : b("Segment") = SegmentName(v("InstrumentName"))
            b("Token") = v("Token") : b("Inst Type") = v("InstrumentName") : b("Symbol") = v("Symbol") : b("Series") = v("Series") : b("Expiry Dt") = v("ExpiryDate")
            b("Strike Price") = v("StrikePrice") : b("Option Type") = v("OptionType") : b("Buy/Sell") = v("BuySell") : b("Qty") = v("Quantity")
            b("Pending Qty") = v("PendingQuantity") : b("Disc Qty") = v("DisclosedQuantity") : b("Price") = v("Price") : b("Trigger Price") = v("TriggerPrice")
            b("Value") = If(pobjRow.ContainsKey("Value"), v("Value"), Txt(Dec(v("Price")) * Dec(v("Quantity")))) : b("Status") = v("Status")
            b("ClientId") = v("BackOfficeId") : b("User/Admin") = v("LoginId") : b("Time") = If(pobjRow.ContainsKey("TradeTime"), v("TradeTime"), v("OrderTime"))
            Dim lobjContract As Contract = FindContract(v("ExchangeId"), v("Token"))
            b("MarketLot") = If(lobjContract Is Nothing, "", CStr(lobjContract.LotSize))
            b("Intra/CNC") = If(v("TradeToDelivery") = "Y", "Deli", "Intra")
            ' As the trade book makes it from a streamed trade: trade no, token, exchange id, segment, side.
            b("Unique Identifier") = v("TradeNo") & "^" & v("Token") & "^" & v("ExchangeId") & "^" & b("Segment") & "^" & v("BuySell")
            Return b
        End Function

        ''' <summary>The user's trade (tradeid) as the trade modification screen reads it: TradeBean's TR* names in record 2, the values in 3.</summary>
        Public Function PreEditTrade(ByVal pobjParams As Params, ByVal pobjSession As Session) As String
            SyncLock Store.Tables
                Dim lobjTrade As Dictionary(Of String, String) = Store.GetTable("trade").Rows.Find(Function(r) r("Id") = pobjParams.Find({"tradeid"}) AndAlso r("UserId") = pobjSession.UserId)
                If lobjTrade Is Nothing Then Return Reply.Fail("Trade not found")
                Dim lobjRow As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {
                    {"TRId", lobjTrade("Id")}, {"TRSource", IdName("EX_", lobjTrade("ExchangeId"))}, {"TRSymbol", lobjTrade("Symbol")}, {"TRInstrumentType", lobjTrade("InstrumentName")},
                    {"TRExpiryDate", lobjTrade("ExpiryDate")}, {"TRStrikePrice", lobjTrade("StrikePrice")}, {"TROptionType", lobjTrade("OptionType")}, {"TRTradeTime", lobjTrade("TradeTime")},
                    {"TRPrice", lobjTrade("Price")}, {"TRVolume", lobjTrade("Quantity")}, {"TRNumber", lobjTrade("TradeNo")}, {"TRUSBackOfficeId", lobjTrade("BackOfficeId")},
                    {"TRParticipantCode", Books.Field(lobjTrade, "ParticipantCode")}}
                Return "0||1~1|~" & String.Join("|", lobjRow.Keys) & "~" & String.Join("|", lobjRow.Values.Select(AddressOf Reply.Clean))
            End SyncLock
        End Function

        ''' <summary>Gives the user's trades (tradeid, comma separated) the client (back office id) and participant code sent, and streams each as modified.</summary>
        Public Function EditTrade(ByVal pobjParams As Params, ByVal pobjSession As Session) As String
            SyncLock Store.Tables
                Dim lstrIds() As String = If(pobjParams.Find({"tradeid"}), "").Split(","c)
                Dim lobjTrades As List(Of Dictionary(Of String, String)) = Store.GetTable("trade").Rows.FindAll(Function(r) lstrIds.Contains(r("Id")) AndAlso r("UserId") = pobjSession.UserId)
                If lobjTrades.Count = 0 Then Return Reply.Fail("Trade not found")
                For Each lobjTrade As Dictionary(Of String, String) In lobjTrades
                    lobjTrade("BackOfficeId") = pobjParams.Find({"trusbackofficeid"})
                    lobjTrade("ParticipantCode") = If(pobjParams.Find({"trparticipantcode"}), "")
                    Users.Notify(pobjSession.UserId, TradeMessage(lobjTrade, Setting("ACT_TRADE_MODIFY", Constants.StockConstants.TRADE_MODIFICATION_CONFIRMATION)))
                Next
                Return Reply.Ok(lobjTrades.Count & " trade(s) modified")
            End SyncLock
        End Function

        Friend Function NextOrderNo() As String
            mlngOrderNo += 1
            Return CStr(mlngOrderNo)
        End Function

        Friend Function NextTradeNo() As String
            mlngTradeNo += 1
            Return CStr(mlngTradeNo)
        End Function

        Public Function ListTrades(ByVal pobjSession As Session, ByVal pobjParams As Params) As String
            SyncLock Store.Tables
                Dim lobjTrades As List(Of Dictionary(Of String, String)) = Reports.OfAccount(Store.GetTable("trade").Rows.FindAll(Function(r) InSearch(r, pobjParams)), pobjParams.Find({"account"}), pobjSession)
                ' Newest first, as the trade book lists them (a streamed trade goes in at the top).
                lobjTrades.Reverse()
                Dim lobjRows As List(Of Dictionary(Of String, String)) = lobjTrades.ConvertAll(AddressOf BookRow)
                Return WithTotals(Reply.List("", TradeBookColumns, lobjRows, True, Screens.HiddenColumns(Constants.ScreenConstants.SCREEN_LIST_TRADES, pobjSession.UserId)), TradeBookColumns, lobjRows)
            End SyncLock
        End Function

        ''' <summary>
        ''' The order-stream message: 72 '|' fields at the positions the client reads (its
        ''' GetDataForStocks.ORDERS enum and the order books' name-to-position maps).
        ''' </summary>
        Public Function OrderMessage(ByVal pobjOrder As Dictionary(Of String, String), ByVal pstrActivity As String) As String
            Dim f(71) As String
            For lintI As Integer = 0 To f.Length - 1 : f(lintI) = "" : Next
            f(0) = Setting("ORDER_STREAM_CODE", Constants.MessageIdentifiers.MESSAGE_ORDER_STREAM) : f(1) = pstrActivity : f(2) = pobjOrder("Id")
            f(3) = IdName("EX_", pobjOrder("ExchangeId"))
            f(4) = IdName("SELRANEX_", pobjOrder("MarketId"))
            f(5) = pobjOrder("Token") : f(6) = pobjOrder("MarketId") : f(7) = If(pobjOrder("BuySell") = "BUY", "1", "2")
            f(8) = pobjOrder("OrderNo") : f(9) = pobjOrder("Id") : f(10) = pobjOrder("Quantity") : f(11) = pobjOrder("PendingQuantity")
            f(12) = pobjOrder("DisclosedQuantity") : f(13) = pobjOrder("DisclosedQuantity") : f(14) = pobjOrder("FilledQuantity")
            f(15) = pobjOrder("Price") : f(16) = pobjOrder("TriggerPrice") : f(27) = "0"
            f(30) = pobjOrder("LoginId") : f(31) = "" : f(32) = pobjOrder("UserId") : f(33) = pobjOrder("LoginId") : f(34) = pobjOrder("OrderTime")
            f(35) = pobjOrder("UserId") : f(36) = pobjOrder("LoginId") : f(37) = DateTime.Now.ToString("dd-MMM-yyyy HH:mm:ss", CultureInfo.InvariantCulture)
            f(42) = pobjOrder("Status") : f(43) = pobjOrder("ExchangeId") : f(44) = pobjOrder("MarketId") : f(45) = pobjOrder("MarketId")
            f(52) = pobjOrder("UserId") : f(53) = pobjOrder("BackOfficeId") : f(54) = pobjOrder("InstrumentName") : f(55) = pobjOrder("Symbol")
            f(56) = pobjOrder("Series") : f(57) = pobjOrder("ExpiryDate") : f(58) = pobjOrder("StrikePrice") : f(59) = pobjOrder("OptionType")
            f(60) = pobjOrder("BuySell") : f(67) = pobjOrder("OrderTime") : f(69) = f(37) : f(70) = ""
            For lintI As Integer = 0 To f.Length - 1 : f(lintI) = Reply.Clean(f(lintI)) : Next
            Return String.Join("|", f)
        End Function

        ''' <summary>The trade-stream message: 47 '|' fields at the positions the trade books read.</summary>
        Public Function TradeMessage(ByVal pobjTrade As Dictionary(Of String, String), Optional ByVal pstrActivity As String = Nothing) As String
            Dim f(46) As String
            For lintI As Integer = 0 To f.Length - 1 : f(lintI) = "" : Next
            f(0) = Setting("TRADE_STREAM_CODE", Constants.MessageIdentifiers.MESSAGE_TRADE_STREAM) : f(1) = If(pstrActivity, Setting("ACT_TRADE_CONFIRM", Constants.StockConstants.TRADE_CONFIRMATION)) : f(2) = pobjTrade("Id")
            f(3) = IdName("EX_", pobjTrade("ExchangeId"))
            ' The segment's name, as the books read it (their market follows from it and the instrument).
            f(4) = SegmentName(pobjTrade("InstrumentName"))
            f(5) = pobjTrade("Token") : f(6) = pobjTrade("MarketId") : f(7) = If(pobjTrade("BuySell") = "BUY", "1", "2")
            f(8) = pobjTrade("TradeNo") : f(9) = pobjTrade("Quantity") : f(10) = pobjTrade("Price") : f(11) = pobjTrade("OrderNo")
            f(17) = pobjTrade("LoginId") : f(23) = pobjTrade("TradeTime") : f(27) = "0" & pobjTrade("OrderNo") : f(31) = pobjTrade("UserId") : f(32) = pobjTrade("BackOfficeId")
            f(35) = pobjTrade("InstrumentName") : f(36) = pobjTrade("Symbol") : f(37) = pobjTrade("Series") : f(38) = pobjTrade("ExpiryDate")
            f(39) = pobjTrade("StrikePrice") : f(40) = pobjTrade("OptionType") : f(41) = pobjTrade("BuySell") : f(42) = If(pobjTrade("TradeToDelivery") = "Y", "Deli", "Intra") : f(43) = pobjTrade("Value")
            f(44) = CStr(FindContract(pobjTrade("ExchangeId"), pobjTrade("Token")).LotSize) : f(45) = pobjTrade("TradeTime") : f(46) = pobjTrade("TradeTime")
            For lintI As Integer = 0 To f.Length - 1 : f(lintI) = Reply.Clean(f(lintI)) : Next
            Return String.Join("|", f)
        End Function

        ''' <summary>The market-watch message (61) in the field order of the direct-broadcast part (fields 0 to 36: the contract's own fields from 37 on don't change and aren't broadcast).</summary>
        Public Function QuoteMessage(ByVal c As Contract) As String
            Dim ldecChange As Decimal = If(c.Volume > 0 OrElse c.LTP <> c.Close, c.LTP - c.Close, 0D)
            Dim lstrPercent As String = If(c.Close = 0, "0", (ldecChange * 100 / c.Close).ToString("0.00", CultureInfo.InvariantCulture))
            Dim f() As String = {Setting("MARKET_WATCH_CODE", "61"), DateTime.Now.ToString("HH:mm:ss", CultureInfo.InvariantCulture), c.ExchangeId, c.MarketId, c.Token, "", "",
                CStr(c.Volume), Txt(c.LTP), If(ldecChange >= 0, "+", "-"), Txt(ldecChange), lstrPercent, CStr(c.LastQty), c.LastTime, Txt(c.LTP),
                CStr(c.LotSize), Txt(c.Bid), CStr(c.LotSize * 10), CStr(c.LotSize), Txt(c.Ask), CStr(c.LotSize * 10), Txt(c.Close), Txt(c.Open), Txt(c.High), Txt(c.Low),
                Txt(c.Low), Txt(c.High), (c.Volume * c.LTP / 10000000D).ToString("0.00", CultureInfo.InvariantCulture), CStr(c.Trades),
                Txt(c.Close * 1.2D), Txt(c.Close * 0.8D), c.ExchangeId, c.ExchangeId, Txt(Math.Abs(ldecChange)), "0", "0", ""}
            Return String.Join("|", f)
        End Function

        ''' <summary>
        ''' One poll of the broadcast servlet: MODE=CONNECT starts over, then each MESSAGEn is applied.
        ''' The reply is "0|time|n" followed by one record per message (see Collect).
        ''' </summary>
        Public Function Poll(ByVal pobjParams As Params, ByVal pobjSession As Session) As String
            Dim lobjMessages As List(Of String)
            SyncLock Store.Tables
                If String.Equals(pobjParams.Find({"mode"}), "CONNECT", StringComparison.OrdinalIgnoreCase) Then pobjSession.Subscriptions.Clear()
                For Each lobjPair As KeyValuePair(Of String, String) In pobjParams.Pairs
                    If lobjPair.Key.ToUpper.StartsWith("MESSAGE") AndAlso lobjPair.Key.ToUpper <> "MESSAGECOUNT" Then Apply(lobjPair.Value, pobjSession)
                Next
                lobjMessages = Collect(pobjSession)
            End SyncLock
            Return "0|" & DateTime.Now.ToString("HH:mm:ss", CultureInfo.InvariantCulture) & "|" & lobjMessages.Count & "~" & String.Join("~", lobjMessages)
        End Function

        ''' <summary>
        ''' A message that starts with OPEN subscribes the contracts its keys name; one with CLOSE or REMOVE takes back one open
        ''' of each, a contract's quotes stopping once none stands (the market watches open twice, so that another watch's REMOVE
        ''' leaves the active one its quotes) (OPENMBP/CLOSEMBP: market depth; OPENBSEAUCTION/CLOSEBSEAUCTION: auction depth).
        ''' </summary>
        Public Sub Apply(ByVal pstrMessage As String, ByVal pobjSession As Session)
            If pstrMessage Is Nothing Then Return
            Dim lobjKeys As New List(Of String)(pstrMessage.Split("|"c))
            Dim lstrVerb As String = lobjKeys(0).Trim.ToUpper
            lobjKeys.RemoveAt(0)
            If lstrVerb = "OPENBSEAUCTION" OrElse lstrVerb = "CLOSEBSEAUCTION" Then
                Auctions.Subscribe(lobjKeys, lstrVerb = "OPENBSEAUCTION", pobjSession)
            ElseIf lstrVerb = "OPENMBP" Then
                For Each lobjContract As Contract In ContractsIn(lobjKeys) : pobjSession.DepthSubscriptions.Add(lobjContract) : Next
            ElseIf lstrVerb = "CLOSEMBP" Then
                For Each lobjContract As Contract In ContractsIn(lobjKeys) : pobjSession.DepthSubscriptions.Remove(lobjContract) : Next
            ElseIf lstrVerb.StartsWith("OPEN") Then
                For Each lobjContract As Contract In ContractsIn(lobjKeys)
                    pobjSession.Subscriptions(lobjContract) = If(pobjSession.Subscriptions.ContainsKey(lobjContract), pobjSession.Subscriptions(lobjContract), 0) + 1
                Next
            ElseIf lstrVerb.StartsWith("CLOSE") OrElse lstrVerb.StartsWith("REMOVE") Then
                For Each lobjContract As Contract In ContractsIn(lobjKeys)
                    If Not pobjSession.Subscriptions.ContainsKey(lobjContract) Then Continue For
                    pobjSession.Subscriptions(lobjContract) -= 1
                    If pobjSession.Subscriptions(lobjContract) <= 0 Then pobjSession.Subscriptions.Remove(lobjContract)
                Next
            End If
        End Sub

        ''' <summary>The time (74), the indices (72), a quote (61) per subscribed contract, the depth (60) per contract opened with OPENMBP, the auction picture (4141) per contract opened with OPENBSEAUCTION, then the user's queued order and trade messages.</summary>
        Public Function Collect(ByVal pobjSession As Session) As List(Of String)
            Dim lobjMessages As New List(Of String)
            lobjMessages.Add(Setting("TIME_CODE", "74") & "|" & DateTime.Now.ToString("HH:mm:ss.fff", CultureInfo.InvariantCulture) & "|99|1|")
            For Each lstrIndex As String() In Indices
                lobjMessages.Add(Setting("INDEX_CODE", "72") & "||||" & MarketWatches.IndexFields(lstrIndex))
            Next
            Dim lobjMasterIds As Dictionary(Of Contract, Integer) = Masters.MasterIds()
            For Each lobjContract As Contract In pobjSession.Subscriptions.Keys
                lobjMessages.Add(QuoteMessage(lobjContract))
                ' The same quote under the masters' id, as the market watch keys its rows by it.
                If lobjMasterIds.ContainsKey(lobjContract) Then
                    Dim lstrFields() As String = QuoteMessage(lobjContract).Split("|"c)
                    lstrFields(4) = CStr(lobjMasterIds(lobjContract))
                    lobjMessages.Add(String.Join("|", lstrFields))
                End If
            Next
            For Each lobjContract As Contract In pobjSession.DepthSubscriptions
                Dim lstrDepth() As String = Depth.DepthFields(lobjContract)
                lobjMessages.Add(String.Join("|", lstrDepth))
                If lobjMasterIds.ContainsKey(lobjContract) Then
                    lstrDepth(4) = CStr(lobjMasterIds(lobjContract))
                    lobjMessages.Add(String.Join("|", lstrDepth))
                End If
            Next
            For Each lobjAuction As KeyValuePair(Of String, Contract) In pobjSession.AuctionSubscriptions
                lobjMessages.Add(Auctions.Picture(lobjAuction.Value, lobjAuction.Key))
            Next
            While pobjSession.Pending.Count > 0
                lobjMessages.Add(pobjSession.Pending.Dequeue())
            End While
            Return lobjMessages
        End Function
    End Module

    ''' <summary>Routes a servlet: login, the session check, the broadcast servlet, orders/trades/positions, then the generic store by verb and entity.</summary>
    Public Module Dispatcher
        Private ReadOnly mstrAdd As String() = {"add", "insert", "create", "save", "place", "new"}
        Private ReadOnly mstrList As String() = {"list", "get", "fetch", "search", "show", "view", "deltadownload", "download", "preedit", "preadd"}
        Private ReadOnly mstrModify As String() = {"edit", "modify", "update", "change"}
        Private ReadOnly mstrDelete As String() = {"delete", "remove", "cancel"}

        Private Function InList(ByVal pstrName As String, ByVal pstrSetting As String) As Boolean
            Return Array.Exists(Setting(pstrSetting).Split(","c), Function(s) String.Equals(s.Trim.TrimStart("/"c), pstrName, StringComparison.OrdinalIgnoreCase))
        End Function

        Public Function Handle(ByVal pstrServlet As String, ByVal pobjPairs As List(Of KeyValuePair(Of String, String))) As String
            Dim lobjParams As New Params(pobjPairs)
            If InList(pstrServlet, "LOGIN_SERVLETS") Then Return Users.Login(lobjParams)
            Dim lobjSession As Session = Users.SessionOf(pobjPairs)
            If lobjSession Is Nothing AndAlso Not InList(pstrServlet, "OPEN_SERVLETS") Then Return Reply.Fail("Invalid login key. Please login again")
            If String.Equals(pstrServlet, Setting("BROADCAST_SERVLET", Constants.BroadcastMessageBean.URL_BROADCAST_SERVLET), StringComparison.OrdinalIgnoreCase) Then Return Market.Poll(lobjParams, lobjSession)
            If InList(pstrServlet, "LOGOUT_SERVLETS") Then
                SyncLock Store.Tables
                    Users.Sessions.Remove(lobjSession.Key)
                End SyncLock
                Return Reply.Ok("Logged out")
            End If

            Dim lstrName As String = Params.Normal(pstrServlet)
            Dim lstrVerb As String = ""
            For Each lstrVerbs As String() In {mstrAdd, mstrList, mstrModify, mstrDelete}
                For Each lstrEach As String In lstrVerbs
                    If lstrName.StartsWith(lstrEach) AndAlso lstrEach.Length > lstrVerb.Length Then lstrVerb = lstrEach
                Next
            Next
            Dim lstrEntity As String = lstrName.Substring(lstrVerb.Length)
            If lstrVerb.Length = 0 Then
                For Each lstrVerbs As String() In {mstrAdd, mstrList, mstrModify, mstrDelete}
                    For Each lstrEach As String In lstrVerbs
                        If lstrName.EndsWith(lstrEach) AndAlso lstrEach.Length > lstrVerb.Length Then lstrVerb = lstrEach
                    Next
                Next
                lstrEntity = lstrName.Substring(0, lstrName.Length - lstrVerb.Length)
            End If
            For Each lstrSuffix As String In {"details", "detail"}
                If lstrEntity.EndsWith(lstrSuffix) AndAlso lstrEntity.Length > lstrSuffix.Length Then lstrEntity = lstrEntity.Substring(0, lstrEntity.Length - lstrSuffix.Length)
            Next
            If lstrEntity.EndsWith("s") AndAlso lstrEntity.Length > 1 Then lstrEntity = lstrEntity.Substring(0, lstrEntity.Length - 1)
            If lstrEntity.Length = 0 Then lstrEntity = lstrName

            Select Case lstrName
                Case "searchuser" : Return Admin.SearchUsers(lobjParams)
                Case "searchsecurity" : Return Admin.SearchSecurities(lobjParams)
                Case "searchcontracts" : Return Admin.SearchContracts(lobjParams)
                Case "transferinstitutionalposition" : Return Books.TransferPosition(lobjParams)
                Case "positionconversion" : Return Books.ConvertPosition(lobjParams, lobjSession)
                Case "squareoff", "partialsquareoff" : Return Books.SquareOff(lobjParams, lobjSession)
                Case "listmarginsummary" : Return Margins.ListSummary(lobjParams, lobjSession)
                Case "listmargindetails" : Return Margins.ListDetails(lobjParams, lobjSession)
                Case "listmarginpositionnew" : Return Margins.ListPositions(lobjParams, lobjSession)
                Case "adminsquareofforder" : Return Margins.SquareOffUsers(lobjParams, lobjSession)
                Case "admindeleteorder" : Return Margins.CancelUsersOrders(lobjParams)
                Case "pretransferuserdeposit" : Return Margins.PreTransfer(lobjParams, lobjSession)
                Case "transferuserdeposit" : Return Margins.Transfer(lobjParams, lobjSession)
                Case "uploadbulkorders" : Return Books.UploadBulkOrders(lobjParams, lobjSession)
                Case "getuserdetails" : Return UserMaster.UserDetails(lobjParams)
                Case "adduser", "edituser" : Return UserMaster.SaveUser(lobjParams, lobjSession, lstrName = "adduser")
                Case "addaddress", "editaddress" : Return UserMaster.SaveAddress(lobjParams, lstrName = "addaddress")
                Case "edituserdeposit" : Return UserMaster.SaveUserDeposit(lobjParams, lobjSession)
                Case "listbank" : Return UserMaster.ListBanks()
                Case "preeditbank" : Return UserMaster.BankAccount(lobjParams)
                Case "editbank" : Return UserMaster.SaveBankAccount(lobjParams)
                Case "adduserbankdetail" : Return UserMaster.AddUserBankDetail(lobjParams)
                Case "getzalvitroauction" : Return Auctions.Snapshot(lobjParams)
                Case "listdp" : Return UserMaster.ListDps()
                Case "preeditdp" : Return UserMaster.DpAccount(lobjParams)
                Case "editdp" : Return UserMaster.SaveDpAccount(lobjParams)
                Case "listgroups" : Return Groups.ListGroups(lobjParams)
                Case "addgroup" : Return Groups.AddGroup(lobjParams)
                Case "listgroupusers" : Return Groups.ListGroupUsers(lobjParams)
                Case "savegroupusers" : Return Groups.SaveGroupUsers(lobjParams)
                Case "listemployees" : Return Groups.ListEmployees(lobjParams)
                Case "listemployeeuser" : Return Groups.ListEmployeeUsers(lobjParams)
                Case "editemployeeusers" : Return Groups.SaveEmployeeUsers(lobjParams)
                Case "searchprofile" : Return Profiles.Search(lobjParams)
                Case "getprofiledetails" : Return Profiles.Details(lobjParams)
                Case "addprofile", "editprofile" : Return Profiles.Save(lobjParams, lstrName = "addprofile")
                Case "deleteprofile" : Return Profiles.Delete(lobjParams)
                Case "getactions" : Return Roles.GetActions()
                Case "listroles" : Return Roles.ListRoles(lobjParams)
                Case "getroledetails" : Return Roles.RoleDetails(lobjParams)
                Case "addrole", "editrole" : Return Roles.SaveRole(lobjParams, lobjSession, lstrName = "addrole")
                Case "deleterole" : Return Roles.DeleteRole(lobjParams)
                Case "listuserroles" : Return Roles.UserRoles(lobjParams)
                Case "edituserroles" : Return Roles.SaveUserRoles(lobjParams)
                Case "searchroles" : Return Roles.ListRoles(lobjParams)
                Case "searchusers" : Return Roles.SearchUsers(lobjParams)
                Case "editroleusers" : Return Roles.SaveRoleUsers(lobjParams)
                Case "preedittrade" : Return Market.PreEditTrade(lobjParams, lobjSession)
                Case "editbulkofsorders" : Return Market.EditBulkOrders(lobjParams, lobjSession)
                Case "preeditorder" : Return Market.PreEditOrder(lobjParams, lobjSession)
                Case "edittrade" : Return Market.EditTrade(lobjParams, lobjSession)
                Case "listuseractions" : Return Roles.UserActions(lobjParams)
                Case "edituseractions" : Return Roles.SaveUserActions(lobjParams)
                Case "listindices" : Return MarketWatches.ListIndices(lobjParams)
                Case "listactionwatchdetails" : Return MarketWatches.ActionWatchDetails(lobjParams)
                Case "listmarketmovement" : Return Depth.Movement(lobjParams)
                Case "listnewmarketstatistics" : Return Depth.Statistics(lobjParams)
                Case "listcorporateinfoanalysis" : Return Depth.CorporateActions(lobjParams)
                Case "listtopgainers" : Return MarketWatches.Movers(lobjParams, "gainers")
                Case "listtoplosers" : Return MarketWatches.Movers(lobjParams, "losers")
                Case "listmostactivebyvolume" : Return MarketWatches.Movers(lobjParams, "volume")
                Case "listmostactivebyvalue" : Return MarketWatches.Movers(lobjParams, "value")
                Case "preaddarbitragemarketwatch" : Return MarketWatches.PreAdd()
                Case "addarbitragemarketwatch" : Return MarketWatches.Add(lobjParams, lobjSession)
                Case "listarbitragemarketwatch" : Return MarketWatches.List(lobjParams, lobjSession)
                Case "addarbitragemarketwatchtokens" : Return MarketWatches.AddTokens(lobjParams, lobjSession)
                Case "deletearbitragemarketwatchtokens" : Return MarketWatches.DeleteTokens(lobjParams)
                Case "preedituserscreenfield" : Return Screens.PreEdit(lobjParams, lobjSession)
                Case "edituserscreenfields" : Return Screens.Edit(lobjParams, lobjSession)
                Case "preaddauctionorder" : Return Auctions.PreAddOrder(lobjParams)
                Case "addmultilegorder" : Return OrderEntries.AddMultiLegOrder(lobjParams, lobjSession)
                Case "addarbitrageportfolio" : Return Portfolios.AddPortfolio(lobjParams, lobjSession)
                Case "listarbitrageportfolio" : Return Portfolios.ListPortfolios(lobjParams, lobjSession)
                Case "deletearbitrageportfolio" : Return Portfolios.DeletePortfolio(lobjParams, lobjSession)
                Case "addarbitrageportfoliodetail", "editarbitrageportfoliodetail" : Return Portfolios.SaveDetail(lobjParams, lobjSession, lstrName = "addarbitrageportfoliodetail")
                Case "listarbitrageportfoliodetail" : Return Portfolios.ListDetails(lobjParams, lobjSession)
                Case "preeditarbitrageportfoliodetail" : Return Portfolios.PreEditDetail(lobjParams)
                Case "deletearbitrageportfoliodetail" : Return Portfolios.DeleteDetail(lobjParams)
                Case "listarbitragetransaction" : Return Portfolios.ListTransaction(lobjParams)
                Case "listcashandfutureprice" : Return Portfolios.CashAndFuturePrices(lobjParams)
                Case "addportfolioscript" : Return Portfolios.AddHolding(lobjParams, lobjSession)
                Case "listportfolio" : Return Portfolios.ListHoldings(lobjParams, lobjSession)
                Case "forgotpassword" : Return Tools.ForgotPassword(lobjParams)
                Case "downloadorderfile" : Return Tools.DownloadOrders(lobjParams, lobjSession)
                Case "downloadtradefilenew" : Return Tools.DownloadTrades(lobjParams, lobjSession)
                Case "listipaddress" : Return AdminLists.ListIPAddresses(lobjParams)
                Case "preeditipaddress" : Return AdminLists.PreEditIPAddress(lobjParams)
                Case "listexchangeidentifier" : Return AdminLists.ListExchangeIdentifiers(lobjParams)
                Case "preeditexchangeidentifier" : Return AdminLists.PreEditExchangeIdentifier(lobjParams)
                Case "liststatus" : Return AdminLists.ListStatus()
                Case "editstatus" : Return AdminLists.EditStatus(lobjParams)
                Case "getdmatdetails" : Return AdminLists.DmatDetails(lobjParams)
                Case "listlimitssummary" : Return AdminLists.ListLimitsSummary(lobjParams, lobjSession)
                Case "downloaduserdeposittransactions" : Return AdminLists.DepositTransactions(lobjParams)
                Case "downloaddprelease" : Return AdminLists.DpRelease(lobjParams)
                Case "listordertradesummary" : Return Reports.OrderTradeSummary(lobjParams, lobjSession)
                Case "listtradenetposition" : Return Reports.TradeNetPosition(lobjParams, lobjSession)
                Case "downloadtouchline" : Return MarketWatches.TouchLine(lobjParams, lobjSession)
                Case "getoddlotquery" : Return OrderEntries.OddLotQuery(lobjParams)
                Case "viewoddlotquery" : Return OrderEntries.ViewOddLot(lobjParams)
                Case "listactivitylog" : Return Reports.ActivityLog(lobjParams, lobjSession)
                Case "listmtmblockusers" : Return Reports.MtmBlockedUsers(lobjParams, lobjSession)
                Case "deletemtmtradingright" : Return Reports.Unblock(lobjParams)
                Case "listinstitutionaltrade" : Return Reports.InstitutionalTrades(lobjParams, lobjSession)
                Case "insttradesapprej" : Return Reports.ApproveInstitutionalTrades(lobjParams)
                Case "addformula" : Return Formulas.Add(lobjParams)
                Case "listformula" : Return Formulas.List(lobjParams)
                Case "deleteformula" : Return Formulas.Delete(lobjParams)
                Case "list6a7aorder" : Return OrderEntries.List6A7A(lobjSession)
                Case "listbasket" : Return Baskets.ListBaskets(lobjSession)
                Case "listbasketdetails" : Return Baskets.ListBasketScrips(lobjParams, lobjSession)
                Case "addeditbasketdetails" : Return Baskets.SaveBasket(lobjParams, lobjSession)
                Case "deletebasket" : Return Baskets.DeleteBasket(lobjParams, lobjSession)
                Case "listbasketorderdetail" : Return Baskets.ListOrderDetail(lobjParams, lobjSession)
                Case "addbasketorder" : Return Baskets.AddOrder(lobjParams, lobjSession)
                Case "listbaskettrades" : Return Baskets.ListTrades(lobjParams, lobjSession)
                Case "listuserdeposit" : Return Deposits.List(lobjParams)
                Case "preedituserdeposit" : Return Deposits.PreEdit(lobjParams)
                Case "adduserdeposit" : Return UserMaster.SaveUserDeposit(lobjParams, lobjSession)
                Case "adduseralertmessage" : Return Tools.AddMessage(lobjParams, lobjSession)
                Case "listunsentorders" : Return OrderEntries.ListUnsentOrders(lobjParams, lobjSession)
                Case "deleteunsentorder" : Return Market.CancelOrder(lobjParams, lobjSession)
                Case "listuserstocks" : Return Reports.UserStocks(lobjParams, lobjSession)
                Case "getsecuritydetail" : Return Details.SecurityDetail(lobjParams)
                Case "listnsecontract" : Return Details.NseContract(lobjParams)
                Case "adderrorrectification" : Return OrderEntries.AddErrorRectification(lobjParams, lobjSession)
                Case "listcontractmargin" : Return Reports.ContractMargins(lobjParams)
                Case "listportfolioscript" : Return Portfolios.ListScripts(lobjParams, lobjSession)
                Case "editportfolioscript" : Return Portfolios.EditHolding(lobjParams, lobjSession)
                Case "listwarehousedetails" : Return Commodities.ListWarehouses(lobjParams)
                Case "listvelrorenopenint" : Return Lending.ListOpenInterest()
                Case "addexchangelimits" : Return ExchangeLimits.Add(lobjParams, lobjSession)
                Case "rptcolateralfetch" : Return ExchangeLimits.ListMembers(lobjParams, lobjSession)
                Case "rptcolateral" : Return ExchangeLimits.ListGroups(lobjParams, lobjSession)
                Case "rptcolateraldetails" : Return ExchangeLimits.ListCollaterals(lobjParams, lobjSession)
                Case "rptusemtmdetails" : Return ExchangeLimits.ListMTM(lobjParams, lobjSession)
                Case "getcollaterals", "getusemtm" : Return ExchangeLimits.Query(lobjParams)
                Case "listuserlicences" : Return Licences.ListUserLicences(lobjParams)
                Case "userpindetails" : Return Licences.UserPinDetails(lobjParams)
                Case "marketatglanceperiodical" : Return MarketWatches.Periodical(lobjParams)
                Case "listuseralertmessage" : Return Tools.ListMessages(lobjParams, lobjSession)
                Case "listpayments" : Return Deposits.ListPayments(lobjParams, lobjSession)
                Case "downloadnetpayfile" : Return Deposits.NetPayFile(lobjParams, lobjSession)
                Case "dpsquareoff" : Return Books.DpSquareOff(lobjParams, lobjSession)
            End Select
            Select Case lstrEntity
                Case "order", "neworder"
                    If Array.IndexOf(mstrAdd, lstrVerb) >= 0 Then Return Market.AddOrder(lobjParams, lobjSession)
                    If Array.IndexOf(mstrModify, lstrVerb) >= 0 Then Return Market.ModifyOrder(lobjParams, lobjSession)
                    If Array.IndexOf(mstrDelete, lstrVerb) >= 0 Then Return Market.CancelOrder(lobjParams, lobjSession)
                    Return Market.ListOrders(lobjSession, lobjParams)
                Case "trade", "tradebook"
                    If Array.IndexOf(mstrList, lstrVerb) >= 0 Then Return Market.ListTrades(lobjSession, lobjParams)
                Case "netposition", "position"
                    If Array.IndexOf(mstrList, lstrVerb) >= 0 Then Return Books.ListNetPosition(lobjParams, lobjSession)
                Case "marketbyprice"
                    If Array.IndexOf(mstrList, lstrVerb) >= 0 Then Return Depth.Snapshot(lobjParams)
                Case "auction"
                    If Array.IndexOf(mstrList, lstrVerb) >= 0 Then Return Depth.ListAuctions(lobjParams)
                Case "securitygroup"
                    If Array.IndexOf(mstrAdd, lstrVerb) >= 0 Then Return Admin.SaveSecurityGroup(lobjParams, True)
                    If Array.IndexOf(mstrModify, lstrVerb) >= 0 Then Return Admin.SaveSecurityGroup(lobjParams, False)
                    If Array.IndexOf(mstrDelete, lstrVerb) >= 0 Then Return Admin.DeleteSecurityGroup(lobjParams)
                    If lstrVerb = "get" Then Return Admin.SecurityGroupDetails(lobjParams)
                    Return Admin.ListSecurityGroups(lobjParams)
            End Select
            If Array.IndexOf(mstrAdd, lstrVerb) >= 0 Then Return Store.Add(lstrEntity, lobjParams, lobjSession)
            If Array.IndexOf(mstrModify, lstrVerb) >= 0 Then Return Store.Modify(lstrEntity, lobjParams)
            If Array.IndexOf(mstrDelete, lstrVerb) >= 0 Then Return Store.Delete(lstrEntity, lobjParams)
            Return Store.List(lstrEntity, lobjParams)
        End Function
    End Module

End Namespace
