' Part of the trading-server stand-in: the report lists of the books, positions and funds screens, each
' answered from what the stand-in holds (orders, trades, deposits) under the column names its screen reads.
' ListOrderTradeSummary: the orders (a client's own; an administrator's or employee's all, or the Account's)
' with their executed and pending quantities and average trade price, a totals row last.
' ListActivitylog: the order and trade messages streamed to the users (Users.Notify records them), newest first, each with
' its activity and the fields the activity log reads from a streamed message.
' ListMtmBlockUsers: the users blocked for their mark-to-market loss: a user whose positions' M2M loss has reached the limit of
' a Mark To Market record of the user (AddMarkToMarket/EditMarkToMarket, kept by the store) is blocked when the list is asked
' for; DeleteMtmTradingRight (TRRId, comma separated) unblocks, and the block is not made again for that record.
' ListInstitutionalTrade: the institutional trades (those TransferInstitutionalPosition made and those of data/institutionaltrades.txt
' that Books.vb stores at start, with their Permission: P pending
' approval, A approved, R rejected) under the trade book's columns, a totals row last; InstTrades_AppRej approves (ActionType A)
' or rejects (R, with its RejectionId) the pending ones TRId names (comma separated).
' ListUserStocks: a user's holdings, the delivery (CNC) quantities of the equities bought less those sold, a security a row
' (its masters' id as Token), valued at the last price, a totals row, then the date they are as on ("0|": no such client).
' ListContractMargin: the contract margins of the user or profile named (those AddContractMargin stored); with none named, those
' stored for no one and the margin the stand-in charges on each contract (MARGIN_PERCENT of a lot at the last price).
' ListTradeNetPosition: the positions (Books.NetPositionRows) under the trade-wise net position's names and keys, a totals row last.
Imports System.Globalization

Namespace TradingServer

    Public Module Reports

        Public ReadOnly SummaryColumns As String() = {"OEID", "Ord. No", "Exch", "Market", "Segment", "Inst Type", "Symbol", "Series", "Expiry Dt", "Strike Price", "Option Type",
            "Buy/Sell", "Qty", "Price", "Executed Qty", "Pending Qty", "Avg. Trade Price", "Status", "ClientId", "User/Admin", "Time"}

        ''' <summary>A list reply whose last row holds the sums of the columns named (whole where the rows' values are), its index in the header's totals field.</summary>
        Friend Function WithTotalsRow(ByVal pobjColumns As String(), ByVal pobjRows As List(Of Dictionary(Of String, String)), ParamArray pstrSummed() As String) As String
            Dim lobjTotals As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            For Each lstrColumn As String In pstrSummed
                Dim ldecSum As Decimal = pobjRows.Sum(Function(r) Market.Dec(Books.Field(r, lstrColumn)))
                lobjTotals(lstrColumn) = If(pobjRows.Exists(Function(r) Books.Field(r, lstrColumn).Contains(".")), Market.Txt(ldecSum), CStr(CLng(ldecSum)))
            Next
            Dim lintTotals As Integer = pobjRows.Count
            Dim lstrReply As String = Reply.List("", pobjColumns, pobjRows.Concat({lobjTotals}))
            Return lstrReply.Insert(lstrReply.IndexOf("~"c), "|" & lintTotals)
        End Function

        ''' <summary>The users a report lists for the session: a client's own self; else the one the account names (none for an unknown one), or all.</summary>
        Private Function UsersFor(ByVal pstrAccount As String, ByVal pobjSession As Session) As List(Of Dictionary(Of String, String))
            If Books.Field(pobjSession.User, "UserType", "USType") = "1" Then Return New List(Of Dictionary(Of String, String)) From {pobjSession.User}
            If String.IsNullOrWhiteSpace(pstrAccount) Then Return Store.GetTable("user").Rows
            Dim lobjUser As Dictionary(Of String, String) = Books.FindUser(pstrAccount)
            Return If(lobjUser Is Nothing, New List(Of Dictionary(Of String, String)), New List(Of Dictionary(Of String, String)) From {lobjUser})
        End Function

        ''' <summary>The rows (orders, trades) of the users a report or book lists.</summary>
        Friend Function OfAccount(ByVal pobjRows As List(Of Dictionary(Of String, String)), ByVal pstrAccount As String, ByVal pobjSession As Session) As List(Of Dictionary(Of String, String))
            Dim lobjIds As List(Of String) = UsersFor(pstrAccount, pobjSession).ConvertAll(Function(u) u("Id"))
            Return pobjRows.FindAll(Function(r) lobjIds.Contains(r("UserId")))
        End Function

        ''' <summary>ListOrderTradeSummary: the orders the search asks for, each with the quantity its trades executed and their average price.</summary>
        Public Function OrderTradeSummary(ByVal pobjParams As Params, ByVal pobjSession As Session) As String
            SyncLock Store.Tables
                Dim lobjRows As New List(Of Dictionary(Of String, String))
                For Each o As Dictionary(Of String, String) In OfAccount(Store.GetTable("order").Rows.FindAll(Function(r) Market.InSearch(r, pobjParams)), pobjParams.Find({"account"}), pobjSession)
                    Dim lobjTrades As List(Of Dictionary(Of String, String)) = Store.GetTable("trade").Rows.FindAll(Function(t) t("OrderNo") = o("OrderNo"))
                    Dim llngTraded As Long = lobjTrades.Sum(Function(t) CLng(t("Quantity")))
                    Dim r As Dictionary(Of String, String) = Market.BookRow(o)
                    r("Executed Qty") = o("FilledQuantity")
                    r("Avg. Trade Price") = Market.Txt(If(llngTraded = 0, 0D, lobjTrades.Sum(Function(t) Market.Dec(t("Value"))) / llngTraded))
                    lobjRows.Add(r)
                Next
                Return WithTotalsRow(SummaryColumns, lobjRows, "Qty", "Executed Qty", "Pending Qty")
            End SyncLock
        End Function

        Public ReadOnly TradeNetPositionColumns As String() = {"UserId", "Client", "Exchange", "Segment", "Symbol", "Token", "Selranex", "Intra/CNC", "B/F Qty", "B/F Av Pr", "B/F Val",
            "B. Qty", "Av B. Pr", "Buy Value", "S. Qty.", "Av S. Pr", "Sell Value", "Day Net Qty", "Day Net Av Pr", "Day Net Value", "C/F Qty", "C/F Av Pr", "C/F Val",
            "CMP", "Day M2M", "M2M", "Dealer Id", "CMP Identifier", "Unique Identifier"}

        ''' <summary>
        ''' ListTradeNetPosition: the positions of the users the request names (BackOfficeId), filtered by exchange, market,
        ''' token and symbol; as nothing is brought forward the day's net is the carried-forward position. Segment shows the
        ''' market and the identifiers are keyed as the screen keys a streamed trade (token^exchange^market, then segment,
        ''' user, delivery flag and dealer).
        ''' </summary>
        Public Function TradeNetPosition(ByVal pobjParams As Params, ByVal pobjSession As Session) As String
            SyncLock Store.Tables
                Dim a As Func(Of String, String) = Function(n) If(pobjParams.Pairs.Find(Function(p) Params.Normal(p.Key) = n).Value, "").Trim
                Dim all As Func(Of String, Boolean) = Function(n) a(n) = "" OrElse a(n) = "0" OrElse a(n) = "-1"
                Dim lobjRows As New List(Of Dictionary(Of String, String))
                For Each lobjUser As Dictionary(Of String, String) In UsersFor(pobjParams.Find({"usbackofficeid"}), pobjSession)
                    For Each p As Dictionary(Of String, String) In Books.NetPositionRows(lobjUser, lobjUser("Id"))
                        If (Not all("exchange") AndAlso p("Exch") <> a("exchange")) OrElse (Not all("market") AndAlso p("Selranex") <> a("market")) OrElse
                            (Not all("token") AndAlso p("Select") <> a("token")) OrElse Not p("Symbol").StartsWith(a("symbol"), StringComparison.OrdinalIgnoreCase) Then Continue For
                        Dim r As New Dictionary(Of String, String)(p, StringComparer.OrdinalIgnoreCase)
                        r("Segment") = Market.IdName("SELRANEX_", p("Selranex")) : r("Token") = p("Select")
                        r("Intra/CNC") = If(p("Intra/CNC Flag") = "Y", "CNC", "Intra")
                        r("Buy Value") = p("B. Val") : r("Sell Value") = p("S. Val") : r("Day Net Qty") = p("C/F Qty") : r("Day Net Av Pr") = Market.Txt(Math.Abs(Market.Dec(p("C/F Av Pr"))))
                        r("Day Net Value") = p("C/F Val") : r("Day M2M") = p("M2M")
                        r("CMP Identifier") = p("Select") & "^" & p("Exch") & "^" & p("Selranex")
                        r("Unique Identifier") = r("CMP Identifier") & "^" & p("Seg") & "^" & p("UserId") & "^" & p("Intra/CNC Flag") & "^" & p("Dealer Id")
                        lobjRows.Add(r)
                    Next
                Next
                Return WithTotalsRow(TradeNetPositionColumns, lobjRows, "B. Qty", "Buy Value", "S. Qty.", "Sell Value", "Day Net Qty", "Day Net Value", "C/F Qty", "C/F Val", "Day M2M", "M2M")
            End SyncLock
        End Function

        ''' <summary>The order and trade messages streamed, each with its user's id (the activity log).</summary>
        Private ReadOnly mobjActivity As New List(Of KeyValuePair(Of String, String()))

        ''' <summary>Keeps a message queued for a user when it is an order or trade message.</summary>
        Public Sub Record(ByVal pstrUserId As String, ByVal pstrMessage As String)
            Dim f() As String = pstrMessage.Split("|"c)
            If f(0) = Setting("ORDER_STREAM_CODE", Constants.MessageIdentifiers.MESSAGE_ORDER_STREAM) OrElse f(0) = Setting("TRADE_STREAM_CODE", Constants.MessageIdentifiers.MESSAGE_TRADE_STREAM) Then
                mobjActivity.Add(New KeyValuePair(Of String, String())(pstrUserId, f))
            End If
        End Sub

        ''' <summary>The activity log's columns, with the place each has in an order message and in a trade message (as the log maps a streamed one).</summary>
        Private ReadOnly mobjActivityColumns As New List(Of Tuple(Of String, Integer, Integer)) From {
            Tuple.Create("Exchange", 3, 3), Tuple.Create("Segment", 4, 4), Tuple.Create("Token", 5, 5), Tuple.Create("Instrument Name", 54, 35),
            Tuple.Create("Symbol", 55, 36), Tuple.Create("Series", 56, 37), Tuple.Create("Expiry Date", 57, 38), Tuple.Create("Strike Price", 58, 39),
            Tuple.Create("Option Type", 59, 40), Tuple.Create("Order No", 8, 11), Tuple.Create("B/S", 60, 41), Tuple.Create("Volume", 10, 9),
            Tuple.Create("Price", 15, 10), Tuple.Create("Trig Price", 16, -1), Tuple.Create("Remaining Volume", 11, -1), Tuple.Create("Volume Filled Today", 14, -1),
            Tuple.Create("Intra/CNC", 70, 42), Tuple.Create("User", 53, 32), Tuple.Create("Account", 53, 32), Tuple.Create("Admin", 30, 17),
            Tuple.Create("Error", 31, 29), Tuple.Create("Time", 67, 45), Tuple.Create("Last Update Time", 69, 23)}

        ''' <summary>The activity log's name of a message's activity code.</summary>
        Private Function ActivityName(ByVal pstrCode As String) As String
            Select Case pstrCode
                Case Constants.StockConstants.ORDER_ENTRY_CONFIRMATION : Return "Ord.Conf."
                Case Constants.StockConstants.ORDER_MODIFICATION_CONFIRMATION : Return "Ord.Mod. Conf."
                Case Constants.StockConstants.ORDER_CANCELLATION_CONFIRMATION : Return "Ord.Canc. Conf."
                Case Constants.StockConstants.TRADE_CONFIRMATION : Return "Trd.Conf."
                Case Constants.StockConstants.TRADE_MODIFICATION_CONFIRMATION : Return "Trd.Mod.Conf."
            End Select
            Return pstrCode
        End Function

        ''' <summary>ListActivitylog: the recorded messages of the users the request names (Account), filtered by exchange, symbol and side, newest first.</summary>
        Public Function ActivityLog(ByVal pobjParams As Params, ByVal pobjSession As Session) As String
            SyncLock Store.Tables
                Dim a As Func(Of String, String) = Function(n) If(pobjParams.Pairs.Find(Function(p) Params.Normal(p.Key) = n).Value, "").Trim
                Dim lobjIds As List(Of String) = UsersFor(a("account"), pobjSession).ConvertAll(Function(u) u("Id"))
                Dim lobjRows As New List(Of Dictionary(Of String, String))
                For lintI As Integer = mobjActivity.Count - 1 To 0 Step -1
                    If Not lobjIds.Contains(mobjActivity(lintI).Key) Then Continue For
                    Dim f() As String = mobjActivity(lintI).Value
                    Dim lblnOrder As Boolean = f(0) = Setting("ORDER_STREAM_CODE", Constants.MessageIdentifiers.MESSAGE_ORDER_STREAM)
                    Dim r As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {{"Activity", ActivityName(f(1))}}
                    For Each c As Tuple(Of String, Integer, Integer) In mobjActivityColumns
                        Dim lintField As Integer = If(lblnOrder, c.Item2, c.Item3)
                        r(c.Item1) = If(lintField >= 0 AndAlso lintField < f.Length, f(lintField), "")
                    Next
                    If a("exchange") <> "" AndAlso a("exchange") <> "0" AndAlso r("Exchange") <> Market.IdName("EX_", a("exchange")) Then Continue For
                    If Not r("Symbol").StartsWith(a("symbol"), StringComparison.OrdinalIgnoreCase) Then Continue For
                    If Market.Side(a("buysellindicator")) IsNot Nothing AndAlso r("B/S") <> Market.Side(a("buysellindicator")) Then Continue For
                    lobjRows.Add(r)
                Next
                Return Reply.List("", {"Activity"}.Concat(mobjActivityColumns.Select(Function(c) c.Item1)).ToList, lobjRows)
            End SyncLock
        End Function

        Public ReadOnly MtmBlockColumns As String() = {"Client", "Id", "Login Id", "Name", "MTM Limit", "Segment", "Exchange", "Market", "User Id", "M2M", "Blocked At"}

        ''' <summary>ListMtmBlockUsers: blocks the users whose M2M loss reached their MTM limit (once a record), then lists the blocks not lifted.</summary>
        Public Function MtmBlockedUsers(ByVal pobjParams As Params, ByVal pobjSession As Session) As String
            SyncLock Store.Tables
                Dim lobjBlocks As Table = Store.GetTable("mtmblock")
                For Each m As Dictionary(Of String, String) In Store.GetTable("marktomarket").Rows
                    Dim lobjUser As Dictionary(Of String, String) = If(Books.FindUser(Books.Field(m, "BackofficeId")), Books.FindUser(Books.Field(m, "LoginId")))
                    Dim ldecLimit As Decimal = Market.Dec(Books.Field(m, "MTMLimit"))
                    If lobjUser Is Nothing OrElse ldecLimit <= 0 OrElse lobjBlocks.Rows.Exists(Function(b) b("MTMId") = m("Id")) Then Continue For
                    Dim ldecM2M As Decimal = Books.NetPositionRows(lobjUser, lobjUser("Id")).Sum(Function(p) Market.Dec(p("M2M")))
                    If -ldecM2M < ldecLimit Then Continue For
                    lobjBlocks.Insert(New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {
                        {"MTMId", m("Id")}, {"Client", Books.Field(lobjUser, "BackOfficeId", "USBackOfficeId")}, {"Login Id", lobjUser("LoginId")}, {"Name", Books.Field(lobjUser, "Name")},
                        {"MTM Limit", Market.Txt(ldecLimit)}, {"Exchange", Books.Field(m, "MTMExchange")}, {"Market", Books.Field(m, "MTMMarket")}, {"User Id", lobjUser("Id")},
                        {"M2M", Market.Txt(ldecM2M)}, {"Blocked At", DateTime.Now.ToString("dd-MMM-yyyy HH:mm:ss", CultureInfo.InvariantCulture)}, {"Unblocked", "N"}})
                Next
                Return Reply.List("", MtmBlockColumns, lobjBlocks.Rows.FindAll(Function(b) b("Unblocked") = "N"))
            End SyncLock
        End Function

        ''' <summary>DeleteMtmTradingRight: lifts the blocks whose ids TRRId gives (comma separated).</summary>
        Public Function Unblock(ByVal pobjParams As Params) As String
            SyncLock Store.Tables
                Dim lobjIds() As String = If(pobjParams.Find({"trrid"}), "").Split(","c).Select(Function(i) i.Trim).ToArray
                Dim lobjBlocks As List(Of Dictionary(Of String, String)) = Store.GetTable("mtmblock").Rows.FindAll(Function(b) lobjIds.Contains(b("Id")) AndAlso b("Unblocked") = "N")
                If lobjBlocks.Count = 0 Then Return Reply.Fail("No blocked user selected")
                lobjBlocks.ForEach(Sub(b) b("Unblocked") = "Y")
                Return Reply.Ok(lobjBlocks.Count & " user(s) unblocked")
            End SyncLock
        End Function

        ''' <summary>ListInstitutionalTrade: the institutional trades of the users the request names (Account), with the PERMISSION asked for (blank: all), newest first.</summary>
        Public Function InstitutionalTrades(ByVal pobjParams As Params, ByVal pobjSession As Session) As String
            SyncLock Store.Tables
                Dim lstrPermission As String = If(pobjParams.Find({"permission"}), "").Trim
                Dim lobjTrades As List(Of Dictionary(Of String, String)) = OfAccount(Store.GetTable("trade").Rows.FindAll(Function(t) t.ContainsKey("Permission") AndAlso
                    (lstrPermission = "" OrElse t("Permission") = lstrPermission) AndAlso Market.InSearch(t, pobjParams)), pobjParams.Find({"account"}), pobjSession)
                lobjTrades.Reverse()
                Return WithTotalsRow(Market.TradeBookColumns, lobjTrades.ConvertAll(AddressOf Market.BookRow), "Qty", "Value")
            End SyncLock
        End Function

        ''' <summary>InstTrades_AppRej: the pending institutional trades TRId names take the ActionType's permission (A approved, R rejected with the reason's RejectionId).</summary>
        Public Function ApproveInstitutionalTrades(ByVal pobjParams As Params) As String
            SyncLock Store.Tables
                Dim lstrAction As String = If(pobjParams.Find({"actiontype"}), "").Trim.ToUpper
                If lstrAction <> "A" AndAlso lstrAction <> "R" Then Return Reply.Fail("Unknown action " & lstrAction)
                Dim lobjIds() As String = If(pobjParams.Find({"trid"}), "").Split(","c).Select(Function(i) i.Trim).ToArray
                Dim lobjTrades As List(Of Dictionary(Of String, String)) = Store.GetTable("trade").Rows.FindAll(Function(t) lobjIds.Contains(t("Id")) AndAlso Books.Field(t, "Permission") = "P")
                If lobjTrades.Count = 0 Then Return Reply.Fail("No pending institutional trade selected")
                For Each t As Dictionary(Of String, String) In lobjTrades
                    t("Permission") = lstrAction
                    If lstrAction = "R" Then t("RejectionId") = If(pobjParams.Find({"rejectionid"}), "")
                Next
                Return Reply.Ok(lobjTrades.Count & " trade(s) " & If(lstrAction = "A", "approved", "rejected"))
            End SyncLock
        End Function

        Public ReadOnly UserStockColumns As String() = {"Token", "Stock Name", "Qty", "Net Available", "CMP", "CURR. VALUE", "User", "UserId", "Delv/Intra Day"}

        ''' <summary>The trades of the user's holdings: its delivery (CNC) trades of equities, on any exchange.</summary>
        Friend Function HoldingTrades(ByVal pobjUser As Dictionary(Of String, String)) As List(Of Dictionary(Of String, String))
            Return Store.GetTable("trade").Rows.FindAll(Function(t) t("UserId") = pobjUser("Id") AndAlso t("TradeToDelivery") = "Y" AndAlso t("MarketId") = Constants.General.SELRANEX_EQUITY_VALUE)
        End Function

        ''' <summary>ListUserStocks: the holdings of the user USBackOfficeId or USLoginId names (blank: the session user's, an administrator's: all users').</summary>
        Public Function UserStocks(ByVal pobjParams As Params, ByVal pobjSession As Session) As String
            SyncLock Store.Tables
                Dim lstrUser As String = If(pobjParams.Find({"usbackofficeid"}), If(pobjParams.Find({"usloginid"}), "")).Trim
                If lstrUser <> "" AndAlso Books.FindUser(lstrUser) Is Nothing Then Return Reply.List("", UserStockColumns, {}) & "~0|"
                Dim lobjIds As Dictionary(Of Contract, Integer) = Masters.MasterIds()
                Dim lobjRows As New List(Of Dictionary(Of String, String))
                For Each lobjUser As Dictionary(Of String, String) In UsersFor(lstrUser, pobjSession)
                    Dim lobjTrades = HoldingTrades(lobjUser)
                    For Each lobjHolding In lobjTrades.GroupBy(Function(t) t("Symbol"))
                        Dim lobjContract As Contract = Market.FindContract(lobjHolding.First()("ExchangeId"), lobjHolding.First()("Token"))
                        Dim llngBought As Long = lobjHolding.Where(Function(t) t("BuySell") = "BUY").Sum(Function(t) CLng(t("Quantity")))
                        Dim llngNet As Long = llngBought - lobjHolding.Where(Function(t) t("BuySell") = "SELL").Sum(Function(t) CLng(t("Quantity")))
                        If llngNet <= 0 Then Continue For
                        lobjRows.Add(New Dictionary(Of String, String) From {{"Token", CStr(lobjIds(lobjContract))}, {"Stock Name", lobjContract.Symbol}, {"Qty", CStr(llngBought)},
                            {"Net Available", CStr(llngNet)}, {"CMP", Market.Txt(lobjContract.LTP)}, {"CURR. VALUE", Market.Txt(llngNet * lobjContract.LTP)},
                            {"User", Books.Field(lobjUser, "BackOfficeId", "USBackOfficeId")}, {"UserId", lobjUser("Id")}, {"Delv/Intra Day", "Y"}})
                    Next
                Next
                Return WithTotalsRow(UserStockColumns, lobjRows, "Qty", "Net Available", "CURR. VALUE") & "~" & DateTime.Now.ToString("dd-MMM-yyyy", CultureInfo.InvariantCulture)
            End SyncLock
        End Function

        Public ReadOnly ContractMarginColumns As String() = {"Id", "CMExchange", "CMMarket", "CMInstrumentType", "CMSymbol", "CMExpiryDate", "CMMarginType", "CMMarginPercent", "CMMarginAmount", "LoginId", "BackofficeId", "ProfileId"}

        ''' <summary>ListContractMargin: the stored margins of the owner (LoginId, BackofficeId or ProfileId); with none, the unowned ones and each contract's.</summary>
        Public Function ContractMargins(ByVal pobjParams As Params) As String
            SyncLock Store.Tables
                Dim lobjOwner() As String = Array.ConvertAll({"LoginId", "BackofficeId", "ProfileId"}, Function(n) If(pobjParams.Find({n.ToLower}), "").Trim)
                Dim lobjRows As List(Of Dictionary(Of String, String)) = Store.GetTable("contractmargin").Rows.FindAll(Function(m) {"LoginId", "BackofficeId", "ProfileId"}.Select(Function(n) Books.Field(m, n)).SequenceEqual(lobjOwner, StringComparer.OrdinalIgnoreCase))
                If lobjOwner.All(Function(o) o = "") Then
                    Dim ldecPercent As Decimal = Market.Dec(Setting("MARGIN_PERCENT", "100"))
                    For Each c As Contract In Market.Contracts
                        lobjRows.Add(New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {{"CMExchange", Market.IdName("EX_", c.ExchangeId)}, {"CMMarket", Market.IdName("SELRANEX_", c.MarketId)},
                            {"CMInstrumentType", c.Instrument}, {"CMSymbol", c.Symbol}, {"CMExpiryDate", If(c.Expiry = "", "", Masters.DisplayExpiry(CLng(c.Expiry)))},
                            {"CMMarginType", "%"}, {"CMMarginPercent", Market.Txt(ldecPercent)}, {"CMMarginAmount", Market.Txt(c.LotSize * c.LTP * ldecPercent / 100D)}})
                    Next
                End If
                Return Reply.List("", ContractMarginColumns, lobjRows)
            End SyncLock
        End Function

    End Module

End Namespace
