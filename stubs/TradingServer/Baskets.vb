' Part of the trading-server stand-in: the user's baskets of ZALVITRO equities with their weightages
' (File > Order > Basket Order > Create Basket), the quantities an amount buys of each, the basket
' orders (one order a scrip, placed through the order book, under a basket reference number) and
' their summary, trades and residual quantities (Place Basket Order and the basket trade detail).
Imports System.Globalization

Namespace TradingServer

    Public Module Baskets
        Private ReadOnly mstrScripColumns As String() = {"ScripCode", "Symbol", "Weightage"}
        Private ReadOnly mstrOrderDetailColumns As String() = {"ScripCode", "Symbol", "Weightage", "LTP", "Qty", "Value"}
        Private ReadOnly mstrSummaryColumns As String() = {"ActBasketReferenceNo", "BasketName", "Orders", "Qty", "TradedQty", "TradedValue", "Time", "UserId", "AdminUsId"}
        Private ReadOnly mstrTradeColumns As String() = {"ScripCode", "Symbol", "BuySell", "Qty", "Price", "Value", "Userid", "LoginId", "ProClient", "DispClientType"}
        ''' <summary>The reference numbers' prefix: the residual basket takes the number after the "=".</summary>
        Private Const REFERENCE_PREFIX As String = "BSK="
        Private mintReference As Integer

        Private Function UsersBasket(ByVal pobjParams As Params, ByVal pobjSession As Session) As Dictionary(Of String, String)
            Return Store.GetTable("basket").Rows.Find(Function(b) b("Id") = If(pobjParams.Find({"basketid"}), "") AndAlso b("UserId") = pobjSession.UserId)
        End Function

        ''' <summary>The ZALVITRO equity of the exchange's scrip code.</summary>
        Private Function ScripOf(ByVal pstrCode As String) As Contract
            Return Market.Contracts.Find(Function(c) c.ExchangeId = Constants.General.EX_ZALVITRO_VALUE AndAlso c.MarketId = Constants.General.SELRANEX_EQUITY_VALUE AndAlso c.Token = If(pstrCode, "").Trim)
        End Function

        ''' <summary>ListBasket: the user's baskets (IsDefault 1), as BskID|BskName|IsDefault, after header rows whose first field is blank.</summary>
        Public Function ListBaskets(ByVal pobjSession As Session) As String
            SyncLock Store.Tables
                Dim lobjRows As List(Of Dictionary(Of String, String)) = Store.GetTable("basket").Rows.FindAll(Function(b) b("UserId") = pobjSession.UserId).ConvertAll(Function(b) New Dictionary(Of String, String) From {
                    {"BskID", b("Id")}, {"BskName", b("BasketName")}, {"IsDefault", "1"}})
                ' The screens take each record after the status whose first field is set for a basket, so the header rows leave the id's blank.
                Dim lstrRecords() As String = Reply.List("", {"BskID", "BskName", "IsDefault"}, lobjRows).Split("~"c)
                For lintRecord As Integer = 1 To 4
                    lstrRecords(lintRecord) = lstrRecords(lintRecord).Substring(lstrRecords(lintRecord).IndexOf("|"c))
                Next
                Return String.Join("~", lstrRecords)
            End SyncLock
        End Function

        ''' <summary>The scrips of a basket: ScripCode (the ZALVITRO code), Symbol and Weightage.</summary>
        Private Function ScripsOf(ByVal b As Dictionary(Of String, String)) As List(Of Dictionary(Of String, String))
            Dim lobjScrips As New List(Of Dictionary(Of String, String))
            For lintI As Integer = 0 To CInt(Val(b("rowcount"))) - 1
                lobjScrips.Add(New Dictionary(Of String, String) From {{"ScripCode", b("ScriptCode" & lintI)}, {"Symbol", b("ScriptName" & lintI)}, {"Weightage", b("Weightage" & lintI)}})
            Next
            Return lobjScrips
        End Function

        ''' <summary>ListBasketDetails: the scrips of the user's basket (BasketId).</summary>
        Public Function ListBasketScrips(ByVal pobjParams As Params, ByVal pobjSession As Session) As String
            SyncLock Store.Tables
                Dim b As Dictionary(Of String, String) = UsersBasket(pobjParams, pobjSession)
                If b Is Nothing Then Return Reply.Fail("Basket not found")
                Return Reply.List("", mstrScripColumns, ScripsOf(b))
            End SyncLock
        End Function

        ''' <summary>AddEditBasketDetails: a new basket (no BasketId) or the user's basket replaced: its name and rowcount scrips (ScriptCode, ScriptName, Weightage and the row's index), each a ZALVITRO equity.</summary>
        Public Function SaveBasket(ByVal pobjParams As Params, ByVal pobjSession As Session) As String
            SyncLock Store.Tables
                Dim lstrName As String = If(pobjParams.Find({"basketname"}), "").Trim
                If lstrName.Length = 0 Then Return Reply.Fail("Please Create new basket name")
                Dim b As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {{"UserId", pobjSession.UserId}, {"BasketName", lstrName}}
                For Each lobjPair As KeyValuePair(Of String, String) In pobjParams.Pairs
                    If Params.Normal(lobjPair.Key) = "rowcount" OrElse {"scriptcode", "scriptname", "weightage"}.Any(Function(n) Params.Normal(lobjPair.Key).StartsWith(n)) Then b(lobjPair.Key) = lobjPair.Value
                Next
                If ScripsOf(b).Exists(Function(s) ScripOf(s("ScripCode")) Is Nothing) Then Return Reply.Fail("Basket has a scrip that ZALVITRO does not list")
                Dim lobjOld As Dictionary(Of String, String) = UsersBasket(pobjParams, pobjSession)
                If lobjOld IsNot Nothing Then
                    b("Id") = lobjOld("Id")
                    Store.GetTable("basket").Rows.Remove(lobjOld)
                End If
                Store.GetTable("basket").Insert(b)
                Return Reply.Ok("Basket " & lstrName & " saved")
            End SyncLock
        End Function

        Public Function DeleteBasket(ByVal pobjParams As Params, ByVal pobjSession As Session) As String
            SyncLock Store.Tables
                Dim b As Dictionary(Of String, String) = UsersBasket(pobjParams, pobjSession)
                If b Is Nothing Then Return Reply.Fail("Basket not found")
                Store.GetTable("basket").Rows.Remove(b)
                Return Reply.Ok("Basket deleted")
            End SyncLock
        End Function

        ''' <summary>ListBasketOrderDetail: what BasketAmount buys of each scrip of the basket: its weightage's share of the amount at the last price, in whole shares.</summary>
        Public Function ListOrderDetail(ByVal pobjParams As Params, ByVal pobjSession As Session) As String
            SyncLock Store.Tables
                Dim b As Dictionary(Of String, String) = UsersBasket(pobjParams, pobjSession)
                If b Is Nothing Then Return Reply.Fail("Basket not found")
                Dim ldecAmount As Decimal = Market.Dec(pobjParams.Find({"basketamount"}))
                Dim lobjRows As New List(Of Dictionary(Of String, String))
                For Each s As Dictionary(Of String, String) In ScripsOf(b)
                    Dim c As Contract = ScripOf(s("ScripCode"))
                    Dim llngQty As Long = If(c Is Nothing OrElse c.LTP <= 0, 0L, CLng(Math.Floor(ldecAmount * Market.Dec(s("Weightage")) / 100D / c.LTP)))
                    s("LTP") = Market.Txt(If(c Is Nothing, 0D, c.LTP)) : s("Qty") = CStr(llngQty) : s("Value") = Market.Txt(llngQty * Market.Dec(s("LTP")))
                    lobjRows.Add(s)
                Next
                Return Reply.List("", mstrOrderDetailColumns, lobjRows)
            End SyncLock
        End Function

        ''' <summary>
        ''' AddBasketOrder: an order (at the market) for each scrip, on the side of BuySellIndicator: the first from its ZALVITRO token (OEBSEToken) and OEVolume,
        ''' each further one from ScriptInfoN (symbol|series|quantity|...), all under a new basket reference number or the residual basket's (BasketRefNo).
        ''' </summary>
        Public Function AddOrder(ByVal pobjParams As Params, ByVal pobjSession As Session) As String
            Dim lobjOrders As New List(Of KeyValuePair(Of Contract, String))
            lobjOrders.Add(New KeyValuePair(Of Contract, String)(ScripOf(pobjParams.Find({"oebsetoken"})), pobjParams.Find({"oevolume"})))
            For Each lobjPair As KeyValuePair(Of String, String) In pobjParams.Pairs.Where(Function(p) p.Key.StartsWith("ScriptInfo", StringComparison.OrdinalIgnoreCase))
                Dim f() As String = lobjPair.Value.Split("|"c)
                lobjOrders.Add(New KeyValuePair(Of Contract, String)(Market.Contracts.Find(Function(c) c.ExchangeId = Constants.General.EX_ZALVITRO_VALUE AndAlso c.MarketId = Constants.General.SELRANEX_EQUITY_VALUE AndAlso c.Symbol = f(0).Trim), If(f.Length > 2, f(2), "")))
            Next
            If lobjOrders.Exists(Function(o) o.Key Is Nothing) Then Return Reply.Fail("Place order fail due to Sctipt not found")
            SyncLock Store.Tables
                Dim lstrReference As String = If(pobjParams.Find({"basketrefno"}), "")
                If lstrReference = "" Then
                    mintReference += 1
                    lstrReference = CStr(mintReference)
                End If
                For Each lobjOrder As KeyValuePair(Of Contract, String) In lobjOrders
                    Dim lstrReply As String = Market.AddOrder(OrderEntries.OrderRequest(lobjOrder.Key, pobjParams.Find({"oebuysellindicator"}), lobjOrder.Value, "0"), pobjSession)
                    If lstrReply.StartsWith("1|") Then Return lstrReply
                    Store.GetTable("basketorder").Insert(New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {
                        {"Reference", lstrReference}, {"BasketName", If(pobjParams.Find({"basketname"}), "")}, {"UserId", pobjSession.UserId}, {"OrderNo", Store.GetTable("order").Rows.Last()("OrderNo")},
                        {"ProClient", If(pobjParams.Find({"oeproclientindicator"}), "1")}, {"ClientType", If(pobjParams.Find({"oeintuitionalclient"}), "")}})
                Next
                Return Reply.Ok("Basket order " & REFERENCE_PREFIX & lstrReference & " sent")
            End SyncLock
        End Function

        ''' <summary>The user's basket orders with their orders from the order book.</summary>
        Private Function BasketOrders(ByVal pobjSession As Session) As List(Of KeyValuePair(Of Dictionary(Of String, String), Dictionary(Of String, String)))
            Dim lobjOrders As Table = Store.GetTable("order")
            Return Store.GetTable("basketorder").Rows.FindAll(Function(b) b("UserId") = pobjSession.UserId).
                ConvertAll(Function(b) New KeyValuePair(Of Dictionary(Of String, String), Dictionary(Of String, String))(b, lobjOrders.Rows.Find(Function(o) o("OrderNo") = b("OrderNo"))))
        End Function

        ''' <summary>
        ''' ListBasketTrades: flag 1, the summary, one row a basket order (its reference, name, orders, quantities and traded value); flag 2, the scrips
        ''' traded in the basket BasketRefNo (with their trade side and quantity, to square off); flag 3, what its orders left untraded (the residual basket).
        ''' </summary>
        Public Function ListTrades(ByVal pobjParams As Params, ByVal pobjSession As Session) As String
            SyncLock Store.Tables
                Dim lobjOrders = BasketOrders(pobjSession)
                Dim lobjRows As New List(Of Dictionary(Of String, String))
                If If(pobjParams.Find({"flag"}), "1") = "1" Then
                    For Each lobjBasket In lobjOrders.GroupBy(Function(o) o.Key("Reference"))
                        Dim lobjFirst As Dictionary(Of String, String) = lobjBasket.First.Key
                        lobjRows.Add(New Dictionary(Of String, String) From {
                            {"ActBasketReferenceNo", REFERENCE_PREFIX & lobjBasket.Key}, {"BasketName", lobjFirst("BasketName")}, {"Orders", CStr(lobjBasket.Count)},
                            {"Qty", CStr(lobjBasket.Sum(Function(o) CLng(o.Value("Quantity"))))}, {"TradedQty", CStr(lobjBasket.Sum(Function(o) CLng(o.Value("FilledQuantity"))))},
                            {"TradedValue", Market.Txt(lobjBasket.Sum(Function(o) Store.GetTable("trade").Rows.Where(Function(t) t("OrderNo") = o.Value("OrderNo")).Sum(Function(t) Market.Dec(t("Value")))))},
                            {"Time", lobjBasket.First.Value("OrderTime")}, {"UserId", pobjSession.UserId}, {"AdminUsId", ""}})
                    Next
                    Return Reply.List("", mstrSummaryColumns, lobjRows)
                End If
                Dim lstrReference As String = If(pobjParams.Find({"basketrefno"}), "").Replace(REFERENCE_PREFIX, "")
                Dim lblnResidual As Boolean = pobjParams.Find({"flag"}) = "3"
                For Each lobjOrder In lobjOrders.Where(Function(o) o.Key("Reference") = lstrReference)
                    Dim o As Dictionary(Of String, String) = lobjOrder.Value
                    Dim llngQty As Long = If(lblnResidual, CLng(o("Quantity")) - CLng(o("FilledQuantity")), CLng(o("FilledQuantity")))
                    If llngQty <= 0 Then Continue For
                    Dim lobjTrades As List(Of Dictionary(Of String, String)) = Store.GetTable("trade").Rows.FindAll(Function(t) t("OrderNo") = o("OrderNo"))
                    Dim ldecPrice As Decimal = If(lblnResidual OrElse lobjTrades.Count = 0, Market.Dec(o("Price")), lobjTrades.Sum(Function(t) Market.Dec(t("Value"))) / lobjTrades.Sum(Function(t) CLng(t("Quantity"))))
                    lobjRows.Add(New Dictionary(Of String, String) From {
                        {"ScripCode", o("Token")}, {"Symbol", o("Symbol")}, {"BuySell", o("BuySell")}, {"Qty", CStr(llngQty)}, {"Price", Market.Txt(ldecPrice)}, {"Value", Market.Txt(ldecPrice * llngQty)},
                        {"Userid", o("UserId")}, {"LoginId", o("BackOfficeId")}, {"ProClient", lobjOrder.Key("ProClient")}, {"DispClientType", lobjOrder.Key("ClientType")}})
                Next
                Return Reply.List("", mstrTradeColumns, lobjRows)
            End SyncLock
        End Function
    End Module

End Namespace
