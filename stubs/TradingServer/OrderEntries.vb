' Part of the trading-server stand-in: the order-entry servlets beside the single order. A multi-leg order
' (AddMultiLegOrder) names its legs' fields with the leg number after the second leg (OEToken, OEToken2...)
' and places each leg as AddOrder places an order, all or none. The odd lot window (GetOddLotQuery,
' ViewOddLotQuery) asks for a ZALVITRO security's odd lot book: its resting odd lot orders (OEBookType 11,
' which AddOrder leaves out of the regular matching), bids and offers. A grab order (OEBookType 12) names the
' odd lot order it takes up (OEOrderNumber): both trade its quantity at the odd lot order's rate.
' The 6A/7A deals (Add6A7AOrder) are kept by the generic store; List6A7AOrder lists the user's own.
' An error rectification (AddErrorRectification) moves a quantity of a contract at a price from the sell
' client to the buy client; the stand-in keeps it once the contract, quantity, price and both clients are given.
' Unsent orders (ListUnsentOrders) are those whose last confirmation is an entry or a modification with
' volume still to go, as the Cancel Unsent Orders screen reads its local orders: the user's open orders.

Namespace TradingServer

    Public Module OrderEntries

        ''' <summary>The request Market.AddOrder places: an order of the contract on the side, of the quantity, at the price (0: at the market).</summary>
        Friend Function OrderRequest(ByVal pobjContract As Contract, ByVal pstrSide As String, ByVal pstrQty As String, ByVal pstrPrice As String) As Params
            Return New Params({New KeyValuePair(Of String, String)("ExchangeId", pobjContract.ExchangeId), New KeyValuePair(Of String, String)("Token", pobjContract.Token),
                               New KeyValuePair(Of String, String)("BuySell", pstrSide), New KeyValuePair(Of String, String)("Quantity", pstrQty), New KeyValuePair(Of String, String)("Price", pstrPrice)})
        End Function

        ''' <summary>
        ''' AddMultiLegOrder: TotalMultiLegOrders legs on the exchange OEDestination; a leg's contract is its
        ''' exchange token (OENSEToken), else the masters' id (OEToken). Every leg is checked before any is placed.
        ''' </summary>
        Public Function AddMultiLegOrder(ByVal pobjParams As Params, ByVal pobjSession As Session) As String
            Dim lstrExchange As String = pobjParams.Find({"oedestination"})
            Dim lintLegs As Integer = CInt(Val(pobjParams.Find({"totalmultilegorders"})))
            If lintLegs < 2 Then Return Reply.Fail("A multi leg order needs two legs")
            Dim lobjLegs As New List(Of Params)
            For lintLeg As Integer = 1 To lintLegs
                Dim lstrSuffix As String = If(lintLeg = 1, "", CStr(lintLeg))
                Dim lstrLegValue = Function(pstrName As String) pobjParams.Find({pstrName & lstrSuffix})
                Dim lobjContract As Contract = Market.FindContract(lstrExchange, lstrLegValue("oensetoken"))
                If lobjContract Is Nothing Then lobjContract = Masters.ContractOf(lstrExchange, lstrLegValue("oemarket"), lstrLegValue("oetoken"))
                If lobjContract Is Nothing Then Return Reply.Fail("Contract not found in leg " & lintLeg)
                lobjLegs.Add(OrderRequest(lobjContract, lstrLegValue("oebuysellindicator"), lstrLegValue("oevolume"), lstrLegValue("oeprice")))
                If Market.Side(lobjLegs.Last.Find({"buysell"})) Is Nothing OrElse Val(lobjLegs.Last.Find({"quantity"})) <= 0 Then Return Reply.Fail("Buy/Sell and a quantity are needed in leg " & lintLeg)
            Next
            Dim lobjOrderNos As New List(Of String)
            For Each lobjLeg As Params In lobjLegs
                lobjOrderNos.Add(Market.AddOrder(lobjLeg, pobjSession).Split("|"c)(1))
            Next
            Return Reply.Ok("Multi leg order placed: " & String.Join(", ", lobjOrderNos))
        End Function

        ''' <summary>The security an odd lot request names: its exchange token (OEBSEToken) on OEDestination.</summary>
        Private Function OddLotContract(ByVal pobjParams As Params) As Contract
            Return Market.FindContract(pobjParams.Find({"oedestination"}), pobjParams.Find({"oebsetoken"}))
        End Function

        ''' <summary>Whether a stored order is an odd lot order (OEBookType 11).</summary>
        Friend Function IsOddLot(ByVal pobjOrder As Dictionary(Of String, String)) As Boolean
            Return pobjOrder.ContainsKey("BookType") AndAlso pobjOrder("BookType") = Constants.General.ORDER_TYPE_ODDLOT_VALUE
        End Function

        ''' <summary>
        ''' Why a grab of plngQty on the side pstrSide can't take up the odd lot order pstrOrderNo of the contract, or Nothing
        ''' with that order in pobjGrabbed: it must still be open on the other side with that quantity pending.
        ''' </summary>
        Friend Function GrabRefusal(ByVal pstrOrderNo As String, ByVal pobjContract As Contract, ByVal pstrSide As String, ByVal plngQty As Long, ByRef pobjGrabbed As Dictionary(Of String, String)) As String
            pobjGrabbed = Store.GetTable("order").Rows.Find(Function(r) r("OrderNo") = pstrOrderNo AndAlso IsOddLot(r) AndAlso r("ExchangeId") = pobjContract.ExchangeId AndAlso r("Token") = pobjContract.Token)
            If pobjGrabbed Is Nothing Then Return "Odd lot order " & pstrOrderNo & " not found"
            If pobjGrabbed("Status") <> "OPEN" OrElse pobjGrabbed("BuySell") = pstrSide Then Return "Odd lot order " & pstrOrderNo & " can't be grabbed: it is " & pobjGrabbed("Status") & " " & pobjGrabbed("BuySell")
            If CLng(pobjGrabbed("PendingQuantity")) < plngQty Then Return "Odd lot order " & pstrOrderNo & " has only " & pobjGrabbed("PendingQuantity") & " pending"
            Return Nothing
        End Function

        ''' <summary>The security's resting odd lot orders as the odd lot lists read them: order number, rate, quantity, side (1 buy, 2 sell).</summary>
        Private Function OddLotBook(ByVal pobjContract As Contract) As List(Of Dictionary(Of String, String))
            SyncLock Store.Tables
                Return Store.GetTable("order").Rows.FindAll(Function(r) r("ExchangeId") = pobjContract.ExchangeId AndAlso r("Token") = pobjContract.Token AndAlso r("Status") = "OPEN" AndAlso IsOddLot(r)).ConvertAll(
                    Function(r) New Dictionary(Of String, String) From {{"Order No", r("OrderNo")}, {"Rate", r("Price")}, {"Qty", r("PendingQuantity")}, {"Buy/Sell", If(r("BuySell") = "BUY", "1", "2")}})
            End SyncLock
        End Function

        ''' <summary>GetOddLotQuery: how many orders the security's odd lot book holds.</summary>
        Public Function OddLotQuery(ByVal pobjParams As Params) As String
            Dim lobjContract As Contract = OddLotContract(pobjParams)
            If lobjContract Is Nothing Then Return Reply.Fail("Scrip not found")
            Return Reply.Ok("Odd lot book of " & lobjContract.Symbol & ": " & OddLotBook(lobjContract).Count & " orders")
        End Function

        ''' <summary>
        ''' ViewOddLotQuery: the security's odd lot book. The lists take their columns from the header alone (its count of
        ''' rows 0) and add each row after it themselves.
        ''' </summary>
        Public Function ViewOddLot(ByVal pobjParams As Params) As String
            Dim lobjContract As Contract = OddLotContract(pobjParams)
            If lobjContract Is Nothing Then Return Reply.Fail("Scrip not found")
            Dim lstrColumns As String() = {"Order No", "Rate", "Qty", "Buy/Sell"}
            Return Reply.List("", lstrColumns, {}) & String.Concat(OddLotBook(lobjContract).Select(Function(r) "~" & String.Join("|", lstrColumns.Select(Function(c) r(c)))))
        End Function

        ''' <summary>List6A7AOrder: the 6A/7A deals the user added, under the names the deal screen sent.</summary>
        Public Function List6A7A(ByVal pobjSession As Session) As String
            SyncLock Store.Tables
                Dim lobjTable As Table = Store.GetTable("6a7aorder")
                Return Reply.List("", lobjTable.Columns, lobjTable.Rows.FindAll(Function(r) r("CreatedBy") = pobjSession.User("LoginId")))
            End SyncLock
        End Function

        ''' <summary>
        ''' ListUnsentOrders: the user's open orders under the order book's columns, filtered as the book filters, without the
        ''' book's totals record (the screen's list would count it among the rows and drop the first order).
        ''' </summary>
        Public Function ListUnsentOrders(ByVal pobjParams As Params, ByVal pobjSession As Session) As String
            Dim lobjRecords As List(Of String) = Market.ListOrders(pobjSession, New Params(pobjParams.Pairs.Concat({New KeyValuePair(Of String, String)("OEStatus", "5")}))).Split("~"c).ToList
            lobjRecords.RemoveAt(lobjRecords.Count - 1)
            Dim lstrHeader() As String = lobjRecords(0).Split("|"c)
            lstrHeader(4) = ""
            lobjRecords(0) = String.Join("|", lstrHeader)
            Return String.Join("~", lobjRecords)
        End Function

        ''' <summary>
        ''' AddErrorRectification: the contract by its exchange and token (OEDestination, OENSEToken), else the first by its symbol
        ''' (OESymbol); the quantity, price and both clients (USBackOfficeId, USBackOfficeId2) must be given.
        ''' </summary>
        Public Function AddErrorRectification(ByVal pobjParams As Params, ByVal pobjSession As Session) As String
            Dim lstrSymbol As String = If(pobjParams.Find({"oesymbol"}), "")
            Dim lobjContract As Contract = Market.FindContract(pobjParams.Find({"oedestination"}), pobjParams.Find({"oensetoken"}))
            If lobjContract Is Nothing Then lobjContract = Market.Contracts.Find(Function(c) String.Equals(c.Symbol, lstrSymbol, StringComparison.OrdinalIgnoreCase))
            If lobjContract Is Nothing Then Return Reply.Fail("Contract " & lstrSymbol & " not found")
            Dim lstrQty As String = pobjParams.Find({"oevolume"}), lstrPrice As String = pobjParams.Find({"oeprice"})
            If Val(lstrQty) <= 0 OrElse Val(lstrPrice) <= 0 Then Return Reply.Fail("Quantity and price must be greater than zero")
            Dim lstrBuyer As String = pobjParams.Find({"usbackofficeid"}), lstrSeller As String = pobjParams.Find({"usbackofficeid2"})
            If String.IsNullOrEmpty(lstrBuyer) OrElse String.IsNullOrEmpty(lstrSeller) Then Return Reply.Fail("Buy and sell client ids are needed")
            SyncLock Store.Tables
                Store.GetTable("errorrectification").Insert(New Dictionary(Of String, String) From {{"ExchangeId", lobjContract.ExchangeId}, {"Token", lobjContract.Token}, {"Symbol", lobjContract.Symbol},
                    {"Quantity", lstrQty}, {"Price", lstrPrice}, {"BuyClient", lstrBuyer}, {"SellClient", lstrSeller}, {"CreatedBy", pobjSession.User("LoginId")}})
            End SyncLock
            Return Reply.Ok("Error rectification of " & lstrQty & " " & lobjContract.Symbol & " @ " & lstrPrice & " from " & lstrSeller & " to " & lstrBuyer & " recorded")
        End Function

    End Module

End Namespace
