' Part of the trading-server stand-in: the margin screens. A user's margin is derived from the user's
' deposit (EditUserDeposit: its user level, UDDeposit0, over AMOUNT_FACTOR) and the open positions (Books.NetPositionRows): each open
' position blocks MARGIN_PERCENT (server.txt, default 100) of its value at the LTP, and the available
' margin is the deposit less the margin used plus the M2M. ListMarginSummary gives one row per user (the
' admin's margin summary), ListMarginDetails the positions of one summary row (its Key), and
' ListMarginPositionNew a user's deposit rows followed by the margin rows they cover (My Margins).
' AdminSquareOffOrder and AdminDeleteOrder square off the positions and cancel the open orders of the
' users named (UserId: ids, login ids or back office ids, comma separated).
' PreTransferUserDeposit gives a deposit's free balance (its available margin) and the level accounts
' the deposit screen stored with it; TransferUserDeposit moves an amount of the free balance to one of
' them (TRANSFER) or pays it out (PAYOUT), in the deposit's stored amounts, and keeps it as a payment (Deposits.vb).
Imports System.Globalization

Namespace TradingServer

    Public Module Margins

        Public ReadOnly SummaryColumns As String() = {"Key", "User Id", "Name", "ID", "Exchange", "Market", "Segment", "Deposit", "Buy Value", "Sell Value", "Turnover", "Margin Used", "Available Margin", "M2M", "M2M %"}
        Public ReadOnly DetailColumns As String() = {"Key", "Exchange", "Market", "Segment", "Symbol", "Series", "Intra/CNC", "Net Qty", "Avg Price", "LTP", "Value", "Margin %", "Margin", "M2M"}
        Public ReadOnly DepositColumns As String() = {"Level", "Key Identifier", "Key", "ID", "Deposit", "Margin Used", "Available Margin", "M2M"}

        Private Function MarginPercent() As Decimal
            Return Market.Dec(Setting("MARGIN_PERCENT", "100"))
        End Function

        ''' <summary>The user's deposit row (EditUserDeposit), or Nothing.</summary>
        Friend Function DepositOf(ByVal pobjUser As Dictionary(Of String, String)) As Dictionary(Of String, String)
            Return Store.GetTable("userdeposit").Rows.Find(Function(d) String.Equals(Books.Field(d, "USLoginId"), pobjUser("LoginId"), StringComparison.OrdinalIgnoreCase))
        End Function

        ''' <summary>The amount of a deposit's account (0: the user level; 1 on: the levels), as the deposit screen sends it (UDDeposit and the account's number, times AMOUNT_FACTOR).</summary>
        Friend Function DepositAmount(ByVal pobjDeposit As Dictionary(Of String, String), Optional ByVal pintAccount As Integer = 0) As Decimal
            If pobjDeposit Is Nothing Then Return 0D
            Return Market.Dec(Books.Field(pobjDeposit, "UDDeposit" & pintAccount)) / Constants.General.AMOUNT_FACTOR
        End Function

        ''' <summary>A position as a margin row: its open quantity valued at the LTP, the margin it blocks and its M2M; the key is the back office id, exchange, market and segment.</summary>
        Friend Function MarginRow(ByVal pobjPosition As Dictionary(Of String, String)) As Dictionary(Of String, String)
            Dim c As Contract = Market.FindContract(pobjPosition("Exch"), pobjPosition("Select"))
            Dim llngNet As Long = CLng(pobjPosition("C/F Qty"))
            Dim ldecValue As Decimal = Math.Abs(llngNet) * c.LTP
            Dim r As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            r("Key") = pobjPosition("Client") & "^" & pobjPosition("Exchange") & "^" & Market.IdName("SELRANEX_", c.MarketId) & "^" & pobjPosition("Segment")
            r("Exchange") = pobjPosition("Exchange") : r("Market") = Market.IdName("SELRANEX_", c.MarketId) : r("Segment") = pobjPosition("Segment")
            r("Symbol") = pobjPosition("Symbol") : r("Series") = pobjPosition("Ser") : r("Intra/CNC") = pobjPosition("Intra/CNC")
            r("Net Qty") = CStr(llngNet) : r("Avg Price") = pobjPosition("C/F Av Pr") : r("LTP") = Market.Txt(c.LTP) : r("Value") = Market.Txt(ldecValue)
            r("Margin %") = Market.Txt(MarginPercent()) : r("Margin") = Market.Txt(ldecValue * MarginPercent() / 100D) : r("M2M") = pobjPosition("M2M")
            Return r
        End Function

        ''' <summary>The users a request names (UserId, login id or back office id, comma separated), else every user with a deposit or a trade.</summary>
        Private Function UsersOf(ByVal pstrIds As String) As List(Of Dictionary(Of String, String))
            Dim lobjUsers As New List(Of Dictionary(Of String, String))
            If Not String.IsNullOrWhiteSpace(pstrIds) Then
                For Each lstrId As String In pstrIds.Split(","c)
                    Dim lobjUser As Dictionary(Of String, String) = Books.FindUser(lstrId)
                    If lobjUser IsNot Nothing AndAlso Not lobjUsers.Contains(lobjUser) Then lobjUsers.Add(lobjUser)
                Next
                Return lobjUsers
            End If
            For Each lobjUser As Dictionary(Of String, String) In Store.GetTable("user").Rows
                If DepositOf(lobjUser) IsNot Nothing OrElse Store.GetTable("trade").Rows.Exists(Function(t) t("UserId") = lobjUser("Id")) Then lobjUsers.Add(lobjUser)
            Next
            Return lobjUsers
        End Function

        ''' <summary>ListMarginSummary: one row per user (the one USLoginId / USBackOfficeId names, else all with a deposit or a trade).</summary>
        Public Function ListSummary(ByVal pobjParams As Params, ByVal pobjSession As Session) As String
            SyncLock Store.Tables
                Dim lobjRows As New List(Of Dictionary(Of String, String))
                For Each lobjUser As Dictionary(Of String, String) In UsersOf(If(pobjParams.Find({"usbackofficeid"}), pobjParams.Find({"usloginid"})))
                    Dim lobjDeposit As Dictionary(Of String, String) = DepositOf(lobjUser)
                    Dim ldecDeposit As Decimal = DepositAmount(lobjDeposit)
                    Dim ldecBuy As Decimal = 0, ldecSell As Decimal = 0, ldecMargin As Decimal = 0, ldecMTM As Decimal = 0
                    For Each lobjPosition As Dictionary(Of String, String) In Books.NetPositionRows(lobjUser, pobjSession.UserId)
                        ldecBuy += Market.Dec(lobjPosition("B. Val")) : ldecSell += Market.Dec(lobjPosition("S. Val"))
                        ldecMargin += Market.Dec(MarginRow(lobjPosition)("Margin")) : ldecMTM += Market.Dec(lobjPosition("M2M"))
                    Next
                    Dim r As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
                    r("Key") = Books.Field(lobjUser, "BackOfficeId", "USBackOfficeId") : r("User Id") = lobjUser("Id") : r("Name") = Books.Field(lobjUser, "Name", "USName")
                    r("ID") = If(lobjDeposit Is Nothing, "", lobjDeposit("Id")) : r("Exchange") = "ALL" : r("Market") = "ALL" : r("Segment") = "ALL"
                    r("Deposit") = Market.Txt(ldecDeposit) : r("Buy Value") = Market.Txt(ldecBuy) : r("Sell Value") = Market.Txt(ldecSell) : r("Turnover") = Market.Txt(ldecBuy + ldecSell)
                    r("Margin Used") = Market.Txt(ldecMargin) : r("Available Margin") = Market.Txt(ldecDeposit - ldecMargin + ldecMTM) : r("M2M") = Market.Txt(ldecMTM)
                    r("M2M %") = If(ldecDeposit = 0, "0.00", (ldecMTM * 100D / ldecDeposit).ToString("0.00", CultureInfo.InvariantCulture))
                    lobjRows.Add(r)
                Next
                Return Reply.List("", SummaryColumns, lobjRows)
            End SyncLock
        End Function

        ''' <summary>ListMarginDetails: the open positions of the summary row whose Key (back office id) TURNOVERSUMMARYKEY gives.</summary>
        Public Function ListDetails(ByVal pobjParams As Params, ByVal pobjSession As Session) As String
            SyncLock Store.Tables
                Dim lobjUser As Dictionary(Of String, String) = Books.FindUser(pobjParams.Find({"turnoversummarykey"}))
                If lobjUser Is Nothing Then Return Reply.Fail("Client not found")
                Dim lobjRows As List(Of Dictionary(Of String, String)) = Books.NetPositionRows(lobjUser, pobjSession.UserId).ConvertAll(AddressOf MarginRow)
                Return Reply.List("", DetailColumns, lobjRows)
            End SyncLock
        End Function

        ''' <summary>
        ''' ListMarginPositionNew: the deposit list (the user's deposit, one row whose Key Identifier
        ''' "YNNN" matches margin rows on the back office id alone) followed by the margin list, each a
        ''' list reply of its own; a margin row's first field is its key and a closing "^".
        ''' </summary>
        Public Function ListPositions(ByVal pobjParams As Params, ByVal pobjSession As Session) As String
            SyncLock Store.Tables
                Dim lobjUser As Dictionary(Of String, String) = If(Books.FindUser(pobjParams.Find({"usbackofficeid"})), If(Books.FindUser(pobjParams.Find({"usloginid"})), pobjSession.User))
                Dim lobjMargins As List(Of Dictionary(Of String, String)) = Books.NetPositionRows(lobjUser, pobjSession.UserId).ConvertAll(AddressOf MarginRow)
                Dim lobjDeposit As Dictionary(Of String, String) = DepositOf(lobjUser)
                Dim ldecDeposit As Decimal = DepositAmount(lobjDeposit)
                Dim ldecMargin As Decimal = 0, ldecMTM As Decimal = 0
                For Each m As Dictionary(Of String, String) In lobjMargins
                    ldecMargin += Market.Dec(m("Margin")) : ldecMTM += Market.Dec(m("M2M"))
                    m("Key") &= "^"
                Next
                Dim r As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
                r("Level") = "User" : r("Key Identifier") = "YNNN" : r("Key") = Books.Field(lobjUser, "BackOfficeId", "USBackOfficeId") & "^ALL^ALL^ALL"
                r("ID") = If(lobjDeposit Is Nothing, "", lobjDeposit("Id")) : r("Deposit") = Market.Txt(ldecDeposit) : r("Margin Used") = Market.Txt(ldecMargin)
                r("Available Margin") = Market.Txt(ldecDeposit - ldecMargin + ldecMTM) : r("M2M") = Market.Txt(ldecMTM)
                Return Reply.List("", DepositColumns, {r}) & "~" & Reply.List("", DetailColumns, lobjMargins)
            End SyncLock
        End Function

        ''' <summary>The deposit a transfer names (UDId, its stored id), else the session user's.</summary>
        Private Function TransferSource(ByVal pobjParams As Params, ByVal pobjSession As Session) As Dictionary(Of String, String)
            Dim lstrId As String = pobjParams.Find({"udid"})
            If lstrId IsNot Nothing Then Return Store.GetTable("userdeposit").FindById(lstrId.Trim)
            Return DepositOf(pobjSession.User)
        End Function

        ''' <summary>The free balance of a deposit: its user-level amount less the margin its user's open positions block plus their M2M (the summary's available margin).</summary>
        Private Function FreeBalance(ByVal pobjDeposit As Dictionary(Of String, String), ByVal pobjSession As Session) As Decimal
            Dim ldecFree As Decimal = DepositAmount(pobjDeposit)
            Dim lobjUser As Dictionary(Of String, String) = Books.FindUser(Books.Field(pobjDeposit, "USLoginId"))
            If lobjUser Is Nothing Then Return ldecFree
            For Each lobjPosition As Dictionary(Of String, String) In Books.NetPositionRows(lobjUser, pobjSession.UserId)
                ldecFree += Market.Dec(lobjPosition("M2M")) - Market.Dec(MarginRow(lobjPosition)("Margin"))
            Next
            Return ldecFree
        End Function

        ''' <summary>A level account's category, exchange, market and segment, as the deposit screen stored them.</summary>
        Private Function AccountKey(ByVal pobjDeposit As Dictionary(Of String, String), ByVal pintAccount As Integer) As String()
            Return Array.ConvertAll({"UDCategory", "UDExchange", "UDMarket", "UDSegment"}, Function(c) Books.Field(pobjDeposit, c & pintAccount).Trim)
        End Function

        ''' <summary>A level account's name: its category, exchange, market and segment names.</summary>
        Private Function AccountName(ByVal pstrKey() As String) As String
            Return String.Join(" ", {Market.IdName("CTGRY_", pstrKey(0)), Market.IdName("EX_", pstrKey(1)), Market.IdName("SELRANEX_", pstrKey(2)), pstrKey(3)}).Trim
        End Function

        ''' <summary>PreTransferUserDeposit: the status, the free balance, then one record per level account (category|exchange|market|segment|name).</summary>
        Public Function PreTransfer(ByVal pobjParams As Params, ByVal pobjSession As Session) As String
            SyncLock Store.Tables
                Dim lobjDeposit As Dictionary(Of String, String) = TransferSource(pobjParams, pobjSession)
                If lobjDeposit Is Nothing Then Return Reply.Fail("No deposit to transfer from")
                Dim lobjRecords As New List(Of String) From {Market.Txt(FreeBalance(lobjDeposit, pobjSession))}
                Dim lintAccount As Integer = 1
                While lobjDeposit.ContainsKey("UDDepositLevel" & lintAccount)
                    Dim lstrKey() As String = AccountKey(lobjDeposit, lintAccount)
                    lobjRecords.Add(String.Join("|", Array.ConvertAll(lstrKey, AddressOf Reply.Clean)) & "|" & Reply.Clean(AccountName(lstrKey)))
                    lintAccount += 1
                End While
                Return "0||" & (lobjRecords.Count - 1) & "~" & String.Join("~", lobjRecords)
            End SyncLock
        End Function

        ''' <summary>
        ''' TransferUserDeposit: USERDEPOSITTRANSFERAMOUNT (at most the free balance) leaves the deposit's user
        ''' level; with TRANSACTIONTYPE TRANSFER it goes to the level account the USERDEPOSITTO* fields name.
        ''' </summary>
        Public Function Transfer(ByVal pobjParams As Params, ByVal pobjSession As Session) As String
            SyncLock Store.Tables
                Dim lobjDeposit As Dictionary(Of String, String) = TransferSource(pobjParams, pobjSession)
                If lobjDeposit Is Nothing Then Return Reply.Fail("No deposit to transfer from")
                Dim ldecAmount As Decimal = Market.Dec(pobjParams.Find({"userdeposittransferamount"}))
                If ldecAmount <= 0 Then Return Reply.Fail("Amount missing")
                If ldecAmount > FreeBalance(lobjDeposit, pobjSession) Then Return Reply.Fail("Amount cannot be greater than the free balance")
                Dim lblnTransfer As Boolean = String.Equals(pobjParams.Find({"transactiontype"}), Constants.UserConstants.TRANSACTION_TYPE_TRANSFER, StringComparison.OrdinalIgnoreCase)
                Dim lintTarget As Integer = 0
                If lblnTransfer Then
                    Dim lstrTo() As String = Array.ConvertAll({"userdeposittocategory", "userdeposittoexchange", "userdeposittomarket", "userdeposittosegment"}, Function(n) If(pobjParams.Find({n}), "").Trim)
                    lintTarget = 1
                    While lobjDeposit.ContainsKey("UDDepositLevel" & lintTarget) AndAlso Not AccountKey(lobjDeposit, lintTarget).SequenceEqual(lstrTo, StringComparer.OrdinalIgnoreCase)
                        lintTarget += 1
                    End While
                    If Not lobjDeposit.ContainsKey("UDDepositLevel" & lintTarget) Then Return Reply.Fail("Transfer to missing")
                End If
                Dim ldecFactor As Decimal = Constants.General.AMOUNT_FACTOR
                lobjDeposit("UDDeposit0") = CStr((DepositAmount(lobjDeposit) - ldecAmount) * ldecFactor)
                If lblnTransfer Then lobjDeposit("UDDeposit" & lintTarget) = CStr((DepositAmount(lobjDeposit, lintTarget) + ldecAmount) * ldecFactor)
                lobjDeposit("UDLastUpdatedBy") = pobjSession.User("LoginId")
                Dim lobjUser As Dictionary(Of String, String) = Books.FindUser(Books.Field(lobjDeposit, "USLoginId"))
                If lobjUser IsNot Nothing Then Deposits.RecordPayment(If(lblnTransfer, "Transfer", "Payout"), lobjUser, ldecAmount, If(lblnTransfer, AccountName(AccountKey(lobjDeposit, lintTarget)), ""), pobjSession)
                Return Reply.Ok(Market.Txt(ldecAmount) & If(lblnTransfer, " transferred", " paid out"))
            End SyncLock
        End Function

        ''' <summary>AdminSquareOffOrder: every open position of the users named is squared off (as SquareOff does).</summary>
        Public Function SquareOffUsers(ByVal pobjParams As Params, ByVal pobjSession As Session) As String
            Dim lobjPairs As New List(Of KeyValuePair(Of String, String))
            SyncLock Store.Tables
                For Each lobjUser As Dictionary(Of String, String) In UsersOf(If(pobjParams.Find({"userid"}), "-"))
                    For Each p As Dictionary(Of String, String) In Books.NetPositionRows(lobjUser, pobjSession.UserId)
                        If CLng(p("C/F Qty")) = 0 Then Continue For
                        Dim n As String = CStr(lobjPairs.Count \ 4)
                        lobjPairs.Add(New KeyValuePair(Of String, String)("OEToken" & n, p("Select")))
                        lobjPairs.Add(New KeyValuePair(Of String, String)("OEDestination" & n, p("Exch")))
                        lobjPairs.Add(New KeyValuePair(Of String, String)("OEUSID" & n, p("UserId")))
                        lobjPairs.Add(New KeyValuePair(Of String, String)("INTRADELV" & n, p("Intra/CNC Flag")))
                    Next
                Next
            End SyncLock
            If lobjPairs.Count = 0 Then Return Reply.Fail("No open position to square off")
            Return Books.SquareOff(New Params(lobjPairs), pobjSession)
        End Function

        ''' <summary>AdminDeleteOrder: every open order of the users named is cancelled.</summary>
        Public Function CancelUsersOrders(ByVal pobjParams As Params) As String
            SyncLock Store.Tables
                Dim lintCancelled As Integer = 0
                For Each lobjUser As Dictionary(Of String, String) In UsersOf(If(pobjParams.Find({"userid"}), "-"))
                    For Each o As Dictionary(Of String, String) In Store.GetTable("order").Rows.FindAll(Function(x) x("UserId") = lobjUser("Id") AndAlso x("Status") = "OPEN")
                        o("Status") = "CANCELLED"
                        Users.Notify(lobjUser("Id"), Market.OrderMessage(o, Setting("ACT_CANCEL_CONFIRM", Constants.StockConstants.ORDER_CANCELLATION_CONFIRMATION)))
                        lintCancelled += 1
                    Next
                Next
                If lintCancelled = 0 Then Return Reply.Fail("No open order to cancel")
                Return Reply.Ok(lintCancelled & " order(s) cancelled")
            End SyncLock
        End Function

    End Module

End Namespace
