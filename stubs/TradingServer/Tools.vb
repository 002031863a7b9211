' Part of the trading-server stand-in: the login screen's Forgot Password (a known login id is told
' where its password went, an unknown one is refused) and the order and trade file downloads
' (DownloadOrderFile, DownloadTradeFileNew) of Tools > Download, Admin > Download Reports and
' VELROREN's SLB New Trade Download: one comma-separated file of the user's stored orders or trades
' of the exchange and market asked for, sent as "0|message|1~file name|file text"; and the messages sent
' to users (AddUserAlertMessage), stored for the message lists when they name users it holds, listed (ListUserAlertMessage)
' to the user they were sent to, and recalled (ListUserAlertMessage with RECALLIDS).
Imports System.Globalization

Namespace TradingServer

    Public Module Tools

        ''' <summary>ForgotPassword (USERLOGINID): the password goes to the user's registered e-mail id; an unknown id is refused.</summary>
        Public Function ForgotPassword(ByVal pobjParams As Params) As String
            Dim lstrLoginId As String = If(pobjParams.Find({"userloginid", "loginid"}), "").Trim
            SyncLock Store.Tables
                Dim lobjUser As Dictionary(Of String, String) = Store.GetTable("user").Rows.Find(Function(u) String.Equals(Books.Field(u, "LoginId", "USLoginId"), lstrLoginId, StringComparison.OrdinalIgnoreCase))
                If lobjUser Is Nothing Then Return Reply.Fail("Login id " & lstrLoginId & " does not exist")
                Dim lstrMail As String = Books.Field(lobjUser, "USEmail", "Email")
                Return Reply.Ok("The password of " & Books.Field(lobjUser, "LoginId", "USLoginId") & " has been sent to " & If(lstrMail = "", "the registered e-mail id", lstrMail))
            End SyncLock
        End Function

        ''' <summary>
        ''' The users whose rows the session may download: the one named (login or back office id), else
        ''' the session's own; an administrator or employee naming none gets every user's. Nothing when
        ''' the id is unknown or a client names another user.
        ''' </summary>
        Private Function UsersOf(ByVal pstrId As String, ByVal pobjSession As Session, ByRef pstrRefusal As String) As List(Of String)
            Dim lblnStaff As Boolean = pobjSession.User("UserType") <> "1"
            If pstrId = "" Then Return If(lblnStaff, Nothing, New List(Of String) From {pobjSession.UserId})
            Dim lobjUser As Dictionary(Of String, String) = Books.FindUser(pstrId)
            If lobjUser Is Nothing Then
                pstrRefusal = "No user with id " & pstrId
            ElseIf Not lblnStaff AndAlso lobjUser("Id") <> pobjSession.UserId Then
                pstrRefusal = "You may download only your own data"
            Else
                Return New List(Of String) From {lobjUser("Id")}
            End If
            Return Nothing
        End Function

        Private Function NoFilter(ByVal pstrValue As String) As Boolean
            Return pstrValue Is Nothing OrElse Array.IndexOf({"", "ALL", "-1", "0"}, pstrValue.Trim.ToUpper) >= 0
        End Function

        ''' <summary>The file of the rows of pstrTable (orders or trades) whose user, exchange and market the request names, in the columns given.</summary>
        Private Function DownloadFile(ByVal pstrTable As String, ByVal pstrKind As String, ByVal pstrUser As String, ByVal pstrExchange As String, ByVal pstrMarket As String,
                                      ByVal pstrColumns As String(), ByVal pobjSession As Session) As String
            Dim lstrRefusal As String = Nothing
            pstrUser = If(pstrUser, "").Trim
            SyncLock Store.Tables
                Dim lobjUsers As List(Of String) = UsersOf(pstrUser, pobjSession, lstrRefusal)
                If lstrRefusal IsNot Nothing Then Return Reply.Fail(lstrRefusal)
                Dim lobjRows As List(Of Dictionary(Of String, String)) = Store.GetTable(pstrTable).Rows.FindAll(Function(r) (lobjUsers Is Nothing OrElse lobjUsers.Contains(r("UserId"))) AndAlso
                    (NoFilter(pstrExchange) OrElse r("ExchangeId") = pstrExchange.Trim) AndAlso (NoFilter(pstrMarket) OrElse r("MarketId") = pstrMarket.Trim))
                Dim lstrWho As String = If(lobjUsers Is Nothing, "ALL", If(pstrUser = "", pobjSession.User("LoginId"), pstrUser))
                Dim lstrWhat As String = pstrKind & " of " & lstrWho &
                    If(NoFilter(pstrExchange), "", " on " & Market.IdName("EX_", pstrExchange.Trim)) & If(NoFilter(pstrMarket), "", " " & Market.IdName("SELRANEX_", pstrMarket.Trim))
                If lobjRows.Count = 0 Then Return Reply.Fail("No " & lstrWhat)
                Dim lobjLines As New List(Of String) From {String.Join(",", pstrColumns)}
                For Each lobjRow As Dictionary(Of String, String) In lobjRows
                    lobjLines.Add(String.Join(",", pstrColumns.Select(Function(c) Reply.Clean(If(c = "ExchangeId", Market.IdName("EX_", lobjRow(c)), If(c = "MarketId", Market.IdName("SELRANEX_", lobjRow(c)),
                        If(lobjRow.ContainsKey(c), lobjRow(c), "")))).Replace(",", " "))))
                Next
                Dim lstrName As String = pstrKind & "_" & lstrWho & "_" & DateTime.Now.ToString("yyyyMMdd", CultureInfo.InvariantCulture) & ".csv"
                Return "0|" & Reply.Clean(lobjRows.Count & " " & lstrWhat) & "|1~" & Reply.Clean(lstrName) & "|" & String.Join(vbCrLf, lobjLines).Replace("~", " ")
            End SyncLock
        End Function

        ''' <summary>DownloadOrderFile (UserId, ORDERSOURCE, ORDERMARKET).</summary>
        Public Function DownloadOrders(ByVal pobjParams As Params, ByVal pobjSession As Session) As String
            Return DownloadFile("order", "Orders", pobjParams.Find({"userid"}), pobjParams.Find({"ordersource"}), pobjParams.Find({"ordermarket"}),
                                Market.OrderColumns.Where(Function(c) c <> "Id" AndAlso c <> "UserId").ToArray, pobjSession)
        End Function

        ''' <summary>DownloadTradeFileNew (TradeUserId, TRADESOURCE, TRADEMARKET; DWDNEWTRADEFILEFORMAT 1 asks for the new format, every trade column, else the trade number, order, symbol, side, quantity, price, time and client).</summary>
        Public Function DownloadTrades(ByVal pobjParams As Params, ByVal pobjSession As Session) As String
            Dim lstrColumns As String() = {"TradeNo", "OrderNo", "Symbol", "Series", "BuySell", "Quantity", "Price", "TradeTime", "BackOfficeId"}
            If pobjParams.Find({"dwdnewtradefileformat"}) = "1" Then lstrColumns = Market.TradeColumns.Where(Function(c) c <> "Id" AndAlso c <> "UserId").ToArray
            Return DownloadFile("trade", "Trades", pobjParams.Find({"tradeuserid"}), pobjParams.Find({"tradesource"}), pobjParams.Find({"trademarket"}), lstrColumns, pobjSession)
        End Function

        ''' <summary>
        ''' AddUserAlertMessage (Send Messages, Chat): the message to the users BMUserName names (login or back office ids,
        ''' comma separated; -1 every user; group names with TOGROUP=Y), kept in the store the message lists read; refused
        ''' when it names no one or a user the server doesn't hold.
        ''' </summary>
        Public Function AddMessage(ByVal pobjParams As Params, ByVal pobjSession As Session) As String
            Dim lstrTo As String = If(pobjParams.Find({"bmusername"}), "").Trim
            If lstrTo = "" Then Return Reply.Fail("Please select the user to send the message to")
            If lstrTo <> "-1" AndAlso pobjParams.Find({"togroup"}) <> "Y" Then
                For Each lstrId As String In lstrTo.Split(","c)
                    If Books.FindUser(lstrId.Trim) Is Nothing Then Return Reply.Fail("No user with id " & lstrId.Trim)
                Next
            End If
            Return Store.Add("useralertmessage", pobjParams, pobjSession)
        End Function

        ''' <summary>Whether a stored message went to the user: BMUserName names the user (login or back office id), every user (-1), or, with TOGROUP=Y, a group of the user.</summary>
        Private Function SentTo(ByVal pobjMessage As Dictionary(Of String, String), ByVal pobjUser As Dictionary(Of String, String)) As Boolean
            Dim lstrTo As String() = Books.Field(pobjMessage, "BMUserName").Split(","c).Select(Function(s) s.Trim).ToArray
            If lstrTo.Contains("-1") Then Return True
            If Books.Field(pobjMessage, "TOGROUP") = "Y" Then Return Store.GetTable("group").Rows.Exists(Function(g) lstrTo.Contains(g("GRName"), StringComparer.OrdinalIgnoreCase) AndAlso g("Members").Split(","c).Contains(pobjUser("Id")))
            Return lstrTo.Contains(Books.Field(pobjUser, "LoginId", "USLoginId"), StringComparer.OrdinalIgnoreCase) OrElse lstrTo.Contains(Books.Field(pobjUser, "BackOfficeId", "USBackOfficeId"), StringComparer.OrdinalIgnoreCase)
        End Function

        ''' <summary>The message lists' columns: the message id ninth, where the lists' Re-Call reads it.</summary>
        Public ReadOnly MessageColumns As String() = {"BMMessageType", "BMBuySell", "BMExchangeId", "BMMarketId", "BMSegmentId", "BMUserName", "BMMessage", "CreatedBy", "Id", "TOGROUP"}

        ''' <summary>
        ''' ListUserAlertMessage (the message lists): the messages sent to the user USBackOfficeId names (a client: itself; blank or -1:
        ''' every user), of the BMMessageType asked for and, when BMCreatedBy names one, from that sender. With RECALLIDS (Re-Call: message
        ''' ids, comma separated) the messages of those ids leave the lists instead; an unknown id is refused and none recalled.
        ''' </summary>
        Public Function ListMessages(ByVal pobjParams As Params, ByVal pobjSession As Session) As String
            SyncLock Store.Tables
                Dim lobjTable As Table = Store.GetTable("useralertmessage")
                Dim lstrRecalled As String() = pobjParams.Value("recallids").Split({","c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(i) i.Trim).ToArray
                Dim lstrUnknown As String = lstrRecalled.FirstOrDefault(Function(i) lobjTable.FindById(i) Is Nothing)
                If lstrUnknown IsNot Nothing Then Return Reply.Fail("No message with id " & lstrUnknown)
                If lstrRecalled.Length > 0 Then Return Reply.Ok(lobjTable.Rows.RemoveAll(Function(m) lstrRecalled.Contains(m("Id"))) & " message(s) recalled")
                Dim lstrUser As String = pobjParams.Value("usbackofficeid"), lstrSender As String = pobjParams.Value("bmcreatedby"), lstrType As String = pobjParams.Value("bmmessagetype")
                Dim lobjUser As Dictionary(Of String, String) = If(pobjSession.User("UserType") = "1", pobjSession.User, If(lstrUser = "" OrElse lstrUser = "-1", Nothing, Books.FindUser(lstrUser)))
                If lobjUser Is Nothing AndAlso lstrUser <> "" AndAlso lstrUser <> "-1" Then Return Reply.Fail("No user with id " & lstrUser)
                Dim lobjSender As Dictionary(Of String, String) = If(lstrSender = "", Nothing, Books.FindUser(lstrSender))
                If lobjSender Is Nothing AndAlso lstrSender <> "" Then Return Reply.Fail("No user with id " & lstrSender)
                Return Reply.List("", MessageColumns, lobjTable.Rows.FindAll(Function(m) (lobjUser Is Nothing OrElse SentTo(m, lobjUser)) AndAlso (lstrType = "" OrElse Books.Field(m, "BMMessageType") = lstrType) AndAlso
                    (lobjSender Is Nothing OrElse String.Equals(Books.Field(m, "CreatedBy"), Books.Field(lobjSender, "LoginId", "USLoginId"), StringComparison.OrdinalIgnoreCase))))
            End SyncLock
        End Function

    End Module

End Namespace
