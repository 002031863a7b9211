' Part of the trading-server stand-in: the margin screens. A user's margin is derived from the user's
' deposit (EditUserDeposit, UDDeposit) and the open positions (Books.NetPositionRows): each open
' position blocks MARGIN_PERCENT (server.txt, default 100) of its value at the LTP, and the available
' margin is the deposit less the margin used plus the M2M. ListMarginSummary gives one row per user (the
' admin's margin summary), ListMarginDetails the positions of one summary row (its Key), and
' ListMarginPositionNew a user's deposit rows followed by the margin rows they cover (My Margins).
' AdminSquareOffOrder and AdminDeleteOrder square off the positions and cancel the open orders of the
' users named (UserId: ids, login ids or back office ids, comma separated).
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
        Private Function DepositOf(ByVal pobjUser As Dictionary(Of String, String)) As Dictionary(Of String, String)
            Return Store.GetTable("userdeposit").Rows.Find(Function(d) String.Equals(Books.Field(d, "USLoginId"), pobjUser("LoginId"), StringComparison.OrdinalIgnoreCase))
        End Function

        ''' <summary>A position as a margin row: its open quantity valued at the LTP, the margin it blocks and its M2M; the key is the back office id, exchange, market and segment.</summary>
        Private Function MarginRow(ByVal pobjPosition As Dictionary(Of String, String)) As Dictionary(Of String, String)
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
                    Dim ldecDeposit As Decimal = If(lobjDeposit Is Nothing, 0D, Market.Dec(Books.Field(lobjDeposit, "UDDeposit")))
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
                Dim ldecDeposit As Decimal = If(lobjDeposit Is Nothing, 0D, Market.Dec(Books.Field(lobjDeposit, "UDDeposit")))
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
