' Part of the trading-server stand-in: the Admin menu's lists and downloads, answered from what the
' stand-in holds. ListIPAddress/PreEditIPAddress and ListExchangeIdentifier/PreEditExchangeIdentifier
' read the allowed IP ranges and NNF location ids the screens store (AddIPAddress, AddExchangeIdentifier,
' kept by the generic store); ListStatus/EditStatus the trading status of each exchange and market of
' data/contracts.txt (OPEN until the admin changes it); GetDmatDetails a user's DMAT account numbers
' (RType 1 lists, 2 adds, 3 edits, 4 deletes); ListLimitsSummary a client's use of its limits from its
' trades, open orders, positions and margin (Margins.ListSummary); DownloadUserDepositTransactions the
' users' deposits (EditUserDeposit) and DownloadDpRelease the delivery sales of the users holding an
' account at a depository participant (EditDp), each as a file.
Imports System.Globalization
Imports System.Text

Namespace TradingServer

    Public Module AdminLists
        Private ReadOnly mstrIPColumns As String() = {"Id", "IPUsId", "USLoginId", "IPAddressFrom", "IPAddressTo", "IPAllow", "CreatedBy"}
        Private ReadOnly mstrNnfColumns As String() = {"UEId", "USLOGINID", "UEUserId", "UEExchange", "UEMarket", "UESegment", "UEBrokerId", "UETraderId", "UENnfExchangeId"}
        Private ReadOnly mobjStatuses As New Dictionary(Of String, String)
        ''' <summary>The generic store's table of AddIPAddress (the dispatcher drops the entity's closing "s").</summary>
        Private Const IP_TABLE As String = "ipaddres"

        Private Function LoginOf(ByVal pstrUserId As String) As String
            Dim lobjUser As Dictionary(Of String, String) = Store.GetTable("user").FindById(pstrUserId)
            Return If(lobjUser Is Nothing, "", Books.Field(lobjUser, "LoginId"))
        End Function

        ''' <summary>ListIPAddress: the IP ranges of the user USERLOGINID names (all when none), with the user's login id.</summary>
        Public Function ListIPAddresses(ByVal pobjParams As Params) As String
            SyncLock Store.Tables
                Dim lstrLoginId As String = pobjParams.Value("userloginid")
                Dim lobjUser As Dictionary(Of String, String) = Books.FindUser(lstrLoginId)
                Dim lobjRows As New List(Of Dictionary(Of String, String))
                For Each lobjRow As Dictionary(Of String, String) In Store.GetTable(IP_TABLE).Rows
                    If lstrLoginId <> "" AndAlso (lobjUser Is Nothing OrElse Books.Field(lobjRow, "IPUsId") <> lobjUser("Id")) Then Continue For
                    Dim r As New Dictionary(Of String, String)(lobjRow, StringComparer.OrdinalIgnoreCase)
                    r("USLoginId") = LoginOf(Books.Field(lobjRow, "IPUsId"))
                    lobjRows.Add(r)
                Next
                Return Reply.List("", mstrIPColumns, lobjRows)
            End SyncLock
        End Function

        ''' <summary>PreEditIPAddress: the range IPADDRESSID names in record 1, in the order the maintain screen sends it back (Id, BrId, UsId, from, to, allow, created and updated, four fields, row state), the user's login id in field 17.</summary>
        Public Function PreEditIPAddress(ByVal pobjParams As Params) As String
            SyncLock Store.Tables
                Dim r As Dictionary(Of String, String) = Store.GetTable(IP_TABLE).FindById(pobjParams.Value("ipaddressid"))
                If r Is Nothing Then Return Reply.Fail("IP address not found")
                Dim lstrFields As String() = {r("Id"), Books.Field(r, "IPBrId"), Books.Field(r, "IPUsId"), Books.Field(r, "IPAddressFrom"), Books.Field(r, "IPAddressTo"), Books.Field(r, "IPAllow"),
                    Books.Field(r, "IPCreatedBy", "CreatedBy"), Books.Field(r, "IPCreatedAt"), Books.Field(r, "IPLastUpdatedBy"), Books.Field(r, "IPLastUpdatedAt"), Books.Field(r, "IPField1"),
                    Books.Field(r, "IPField2"), Books.Field(r, "IPField3"), Books.Field(r, "IPField4"), Books.Field(r, "IPRowState"), "", "", LoginOf(Books.Field(r, "IPUsId"))}
                Return "0||1~" & String.Join("|", Array.ConvertAll(lstrFields, AddressOf Reply.Clean))
            End SyncLock
        End Function

        ''' <summary>A stored NNF location id under the names the screen reads (UEId its id, USLOGINID its user).</summary>
        Private Function NnfRow(ByVal r As Dictionary(Of String, String)) As Dictionary(Of String, String)
            Dim n As New Dictionary(Of String, String)(r, StringComparer.OrdinalIgnoreCase)
            n("UEId") = r("Id")
            n("USLOGINID") = Books.Field(r, "UEUserId")
            Return n
        End Function

        ''' <summary>ListExchangeIdentifier: the NNF location ids of the user, exchange, market, segment, broker and trader given (blank: any), exchange and market by name.</summary>
        Public Function ListExchangeIdentifiers(ByVal pobjParams As Params) As String
            SyncLock Store.Tables
                Dim lobjFilters As New Dictionary(Of String, String) From {{"UEUserId", pobjParams.Value("userloginid")}, {"UEExchange", pobjParams.Value("userexchange")},
                    {"UEMarket", pobjParams.Value("usermarket")}, {"UESegment", pobjParams.Value("usersegment")}, {"UEBrokerId", pobjParams.Value("userexchangebrid")}, {"UETraderId", pobjParams.Value("userexchangetraderid")}}
                Dim lobjRows As New List(Of Dictionary(Of String, String))
                For Each r As Dictionary(Of String, String) In Store.GetTable("exchangeidentifier").Rows
                    If lobjFilters.Any(Function(f) f.Value <> "" AndAlso Not String.Equals(Books.Field(r, f.Key), f.Value, StringComparison.OrdinalIgnoreCase)) Then Continue For
                    Dim n As Dictionary(Of String, String) = NnfRow(r)
                    n("UEExchange") = Market.IdName("EX_", Books.Field(r, "UEExchange"))
                    n("UEMarket") = Market.IdName("SELRANEX_", Books.Field(r, "UEMarket"))
                    lobjRows.Add(n)
                Next
                Return Reply.List("", mstrNnfColumns, lobjRows)
            End SyncLock
        End Function

        ''' <summary>PreEditExchangeIdentifier: the NNF location id UEId names, its names in record 2 and its values in record 3 (the screen sends both back to EditExchangeIdentifier).</summary>
        Public Function PreEditExchangeIdentifier(ByVal pobjParams As Params) As String
            SyncLock Store.Tables
                Dim r As Dictionary(Of String, String) = Store.GetTable("exchangeidentifier").FindById(pobjParams.Value("ueid"))
                If r Is Nothing Then Return Reply.Fail("NNF location id not found")
                Dim n As Dictionary(Of String, String) = NnfRow(r)
                Return "0||1~~" & String.Join("|", mstrNnfColumns) & "~" & String.Join("|", mstrNnfColumns.Select(Function(c) Reply.Clean(Books.Field(n, c))))
            End SyncLock
        End Function

        ''' <summary>The status names (Constants.General STATUS_x) by value (STATUS_x_VALUE).</summary>
        Private Function StatusName(ByVal pstrValue As String) As String
            Dim lobjName As String = Market.IdName("STATUS_", pstrValue)
            Return If(lobjName = pstrValue, Constants.General.STATUS_OPEN, lobjName)
        End Function

        ''' <summary>ListStatus: one row per exchange and market of the contracts, with its status (OPEN until EditStatus sets another).</summary>
        Public Function ListStatus() As String
            SyncLock Store.Tables
                Dim lobjRows As New List(Of Dictionary(Of String, String))
                For Each lstrKey As String In Market.Contracts.Select(Function(c) c.ExchangeId & "^" & c.MarketId).Distinct
                    Dim lstrIds() As String = lstrKey.Split("^"c)
                    Dim lstrStatus As String = Nothing
                    mobjStatuses.TryGetValue(lstrKey, lstrStatus)
                    lobjRows.Add(New Dictionary(Of String, String) From {{"Id", CStr(lobjRows.Count + 1)}, {"Exchange", Market.IdName("EX_", lstrIds(0))},
                        {"Market", Market.IdName("SELRANEX_", lstrIds(1))}, {"Status", StatusName(lstrStatus)}})
                Next
                Return Reply.List("", {"Id", "Exchange", "Market", "Status"}, lobjRows)
            End SyncLock
        End Function

        ''' <summary>EditStatus: the status (STStatus, a STATUS_x_VALUE) of the exchange (STExId) and market (STExSegmentId).</summary>
        Public Function EditStatus(ByVal pobjParams As Params) As String
            SyncLock Store.Tables
                Dim lstrKey As String = pobjParams.Value("stexid") & "^" & pobjParams.Value("stexsegmentid")
                If Not Market.Contracts.Exists(Function(c) c.ExchangeId & "^" & c.MarketId = lstrKey) Then Return Reply.Fail("No such exchange and market")
                Dim lstrStatus As String = pobjParams.Value("ststatus")
                If Market.IdName("STATUS_", lstrStatus) = lstrStatus Then Return Reply.Fail("Please select a status")
                mobjStatuses(lstrKey) = lstrStatus
                Return Reply.Ok("Status set to " & StatusName(lstrStatus))
            End SyncLock
        End Function

        ''' <summary>GetDmatDetails: RType 1 lists the DMAT account numbers of USBackOfficeId (all users when blank), 2 adds newDmatAccNo, 3 changes the one lIDs names, 4 deletes those lDelIDs names.</summary>
        Public Function DmatDetails(ByVal pobjParams As Params) As String
            SyncLock Store.Tables
                Dim lobjTable As Table = Store.GetTable("dmat")
                Dim lstrUser As String = pobjParams.Value("usbackofficeid"), lstrNumber As String = pobjParams.Value("newdmataccno")
                Select Case pobjParams.Value("rtype")
                    Case "2", "3"
                        If lstrNumber = "" Then Return Reply.Fail("Please enter the DMAT account number")
                        Dim r As Dictionary(Of String, String)
                        If pobjParams.Value("rtype") = "2" Then
                            If Books.FindUser(lstrUser) Is Nothing Then Return Reply.Fail("Please select a user")
                            r = lobjTable.Insert(New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {{"BackOffice Id", lstrUser}})
                        Else
                            r = lobjTable.FindById(pobjParams.Value("lids"))
                            If r Is Nothing Then Return Reply.Fail("Account not found")
                        End If
                        r("DMAT Account No") = lstrNumber
                        Return Reply.Ok("DMAT account number " & lstrNumber & " saved")
                    Case "4"
                        lobjTable.Rows.RemoveAll(Function(r) Array.IndexOf(pobjParams.Value("ldelids").Split(","c), r("Id")) >= 0)
                        Return Reply.Ok("Deleted")
                End Select
                Return Reply.List("", {"Id", "DMAT Account No", "BackOffice Id"}, lobjTable.Rows.FindAll(Function(r) lstrUser = "" OrElse String.Equals(r("BackOffice Id"), lstrUser, StringComparison.OrdinalIgnoreCase)))
            End SyncLock
        End Function

        ''' <summary>The users with a deposit, a trade or an order, else the one pstrBackOfficeId names.</summary>
        Private Function ClientsOf(ByVal pstrBackOfficeId As String) As List(Of Dictionary(Of String, String))
            If pstrBackOfficeId <> "" Then Return New List(Of Dictionary(Of String, String)) From {Books.FindUser(pstrBackOfficeId)}.FindAll(Function(u) u IsNot Nothing)
            Return Store.GetTable("user").Rows.FindAll(Function(u) Margins.DepositOf(u) IsNot Nothing OrElse
                Store.GetTable("trade").Rows.Exists(Function(t) t("UserId") = u("Id")) OrElse Store.GetTable("order").Rows.Exists(Function(o) o("UserId") = u("Id")))
        End Function

        Private ReadOnly mstrLimitColumns As String() = {"Client", "Exchange", "Market", "Segment", "Buy Intraday", "Buy Delivery", "Sell Intraday", "Sell Delivery", "Outstanding Buy", "Outstanding Sell",
            "Gross Exposure", "Turnover", "Margin Used", "Margin Available", "MTM Realized", "MTM Unrealized", "MTM"}

        ''' <summary>
        ''' A client's use of its limits on the contracts pContract passes: its trades by side and intraday or
        ''' delivery, its open orders, the exposure and turnover they make, its margin (Margins.ListSummary)
        ''' and its positions' realized and unrealized MTM. The names are those of mstrLimitColumns.
        ''' </summary>
        Private Function LimitUse(ByVal pobjUser As Dictionary(Of String, String), ByVal pContract As Func(Of Contract, Boolean), ByVal pobjSession As Session) As Dictionary(Of String, Decimal)
            Dim v As New Dictionary(Of String, Decimal)(StringComparer.OrdinalIgnoreCase)
            For Each lstrColumn As String In mstrLimitColumns.Skip(4) : v(lstrColumn) = 0D : Next
            For Each t As Dictionary(Of String, String) In Store.GetTable("trade").Rows.FindAll(Function(r) r("UserId") = pobjUser("Id") AndAlso pContract(Market.FindContract(r("ExchangeId"), r("Token"))))
                v(If(t("BuySell") = "BUY", "Buy ", "Sell ") & If(Books.Field(t, "TradeToDelivery") = "Y", "Delivery", "Intraday")) += Market.Dec(t("Value"))
            Next
            For Each o As Dictionary(Of String, String) In Store.GetTable("order").Rows.FindAll(Function(r) r("UserId") = pobjUser("Id") AndAlso r("Status") = "OPEN" AndAlso pContract(Market.FindContract(r("ExchangeId"), r("Token"))))
                v(If(o("BuySell") = "BUY", "Outstanding Buy", "Outstanding Sell")) += CLng(o("PendingQuantity")) * Market.Dec(o("Price"))
            Next
            v("Turnover") = v("Buy Intraday") + v("Buy Delivery") + v("Sell Intraday") + v("Sell Delivery")
            v("Gross Exposure") = v("Turnover") + v("Outstanding Buy") + v("Outstanding Sell")
            For Each p As Dictionary(Of String, String) In Books.NetPositionRows(pobjUser, pobjSession.UserId).FindAll(Function(r) pContract(Market.FindContract(r("Exch"), r("Select"))))
                Dim ldecRealized As Decimal = Math.Min(CLng(p("B. Qty")), CLng(p("S. Qty."))) * (Market.Dec(p("Av S. Pr")) - Market.Dec(p("Av B. Pr")))
                v("MTM") += Market.Dec(p("M2M")) : v("MTM Realized") += ldecRealized : v("MTM Unrealized") += Market.Dec(p("M2M")) - ldecRealized
            Next
            Dim lstrMargin() As String = Margins.ListSummary(New Params({New KeyValuePair(Of String, String)("USBackOfficeId", Books.Field(pobjUser, "BackOfficeId"))}), pobjSession).Split("~"c)
            If lstrMargin.Length > 5 Then
                Dim lstrNames() As String = lstrMargin(1).Split("|"c), lstrValues() As String = lstrMargin(5).Split("|"c)
                v("Margin Used") = Market.Dec(lstrValues(Array.IndexOf(lstrNames, "Margin Used")))
                v("Margin Available") = Market.Dec(lstrValues(Array.IndexOf(lstrNames, "Available Margin")))
            End If
            Return v
        End Function

        ''' <summary>
        ''' ListLimitsSummary: for one client (USBackOfficeId) and MPDETAILS N, one record of 26 fields (status,
        ''' message, client, then the values in the order the summary's labels read them); else a list, a row
        ''' per client (no client given) or, for the client, per exchange, market and segment as
        ''' MPSHOWEXCHANGE, MPSHOWMARKET and MPSHOWSEGMENT ask. MPExId, MPMarketId and MPCnId (blank or 0:
        ''' any) pick the contracts.
        ''' </summary>
        Public Function ListLimitsSummary(ByVal pobjParams As Params, ByVal pobjSession As Session) As String
            SyncLock Store.Tables
                Dim lstrClient As String = pobjParams.Value("usbackofficeid"), lstrExchange As String = pobjParams.Value("mpexid")
                Dim lstrMarket As String = pobjParams.Value("mpmarketid"), lstrSegment As String = pobjParams.Value("mpcnid")
                ' The segment by its name (Constants.General SGT_x), as the contracts give it.
                If lstrSegment = "0" Then lstrSegment = "" Else If lstrSegment <> "" Then lstrSegment = Market.IdName("SGT_", lstrSegment)
                Dim lobjClients As List(Of Dictionary(Of String, String)) = ClientsOf(lstrClient)
                If lstrClient <> "" AndAlso lobjClients.Count = 0 Then Return Reply.Fail("Client " & lstrClient & " not found")
                Dim lPicked As Func(Of Contract, String, String, String, Boolean) = Function(c, e, m, s) c IsNot Nothing AndAlso (e = "" OrElse e = "0" OrElse c.ExchangeId = e) AndAlso
                    (m = "" OrElse m = "0" OrElse c.MarketId = m) AndAlso (s = "" OrElse Market.SegmentName(c.Instrument) = s)
                Dim lFormat As Func(Of Decimal, String) = AddressOf Market.Txt
                If lstrClient <> "" AndAlso pobjParams.Value("mpdetails") <> "Y" Then
                    Dim v As Dictionary(Of String, Decimal) = LimitUse(lobjClients(0), Function(c) lPicked(c, lstrExchange, lstrMarket, lstrSegment), pobjSession)
                    Dim lobjFields As New List(Of String) From {"0", "", lstrClient}
                    For Each lstrColumn As String In {"Buy Intraday", "Buy Delivery", "Sell Intraday", "Sell Delivery", "Outstanding Buy", "Outstanding Delivery Buy", "Outstanding Sell", "Outstanding Delivery Sell",
                        "Margin Used", "Gross Exposure", "Gross Exposure Trades", "Outstanding", "Intraday Turnover", "Delivery Turnover", "Intraday Trades", "Delivery Trades", "Intraday Orders", "Delivery Orders",
                        "MTM Realized", "MTM Unrealized", "Margin Available", "Margin Unused", "MTM"}
                        Select Case lstrColumn
                            Case "Outstanding Delivery Buy", "Outstanding Delivery Sell", "Delivery Orders" : lobjFields.Add(lFormat(0D))
                            Case "Gross Exposure Trades" : lobjFields.Add(lFormat(v("Turnover")))
                            Case "Outstanding", "Intraday Orders" : lobjFields.Add(lFormat(v("Outstanding Buy") + v("Outstanding Sell")))
                            Case "Intraday Turnover" : lobjFields.Add(lFormat(v("Buy Intraday") + v("Sell Intraday") + v("Outstanding Buy") + v("Outstanding Sell")))
                            Case "Delivery Turnover", "Delivery Trades" : lobjFields.Add(lFormat(v("Buy Delivery") + v("Sell Delivery")))
                            Case "Intraday Trades" : lobjFields.Add(lFormat(v("Buy Intraday") + v("Sell Intraday")))
                            Case "Margin Unused" : lobjFields.Add(lFormat(v("Margin Available")))
                            Case Else : lobjFields.Add(lFormat(v(lstrColumn)))
                        End Select
                    Next
                    Return String.Join("|", lobjFields)
                End If
                Dim lobjRows As New List(Of Dictionary(Of String, String))
                For Each u As Dictionary(Of String, String) In lobjClients
                    Dim lobjGroups As IEnumerable(Of String()) = {New String() {lstrExchange, lstrMarket, lstrSegment}}
                    If lstrClient <> "" Then
                        ' The breakdown the show flags ask for: each exchange, market or segment of the contracts on its own row.
                        lobjGroups = Market.Contracts.Where(Function(c) lPicked(c, lstrExchange, lstrMarket, lstrSegment)).Select(Function(c) New String() {
                            If(pobjParams.Value("mpshowexchange") = "Y", c.ExchangeId, lstrExchange), If(pobjParams.Value("mpshowmarket") = "Y", c.MarketId, lstrMarket),
                            If(pobjParams.Value("mpshowsegment") = "Y", Market.SegmentName(c.Instrument), lstrSegment)}).GroupBy(Function(g) String.Join("^", g)).Select(Function(g) g.First)
                    End If
                    For Each g As String() In lobjGroups
                        Dim lstrGroup() As String = g
                        Dim v As Dictionary(Of String, Decimal) = LimitUse(u, Function(c) lPicked(c, lstrGroup(0), lstrGroup(1), lstrGroup(2)), pobjSession)
                        Dim r As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {{"Client", Books.Field(u, "BackOfficeId")},
                            {"Exchange", If(lstrGroup(0) = "" OrElse lstrGroup(0) = "0", "ALL", Market.IdName("EX_", lstrGroup(0)))},
                            {"Market", If(lstrGroup(1) = "" OrElse lstrGroup(1) = "0", "ALL", Market.IdName("SELRANEX_", lstrGroup(1)))},
                            {"Segment", If(lstrGroup(2) = "", "ALL", lstrGroup(2))}}
                        For Each lobjValue As KeyValuePair(Of String, Decimal) In v : r(lobjValue.Key) = lFormat(lobjValue.Value) : Next
                        lobjRows.Add(r)
                    Next
                Next
                Return Reply.List("", mstrLimitColumns, lobjRows)
            End SyncLock
        End Function

        ''' <summary>A download reply: a record per file, its name and its lines (the reply's separators left out of them).</summary>
        Private Function Files(ByVal pstrNone As String, ByVal pobjFiles As Dictionary(Of String, List(Of String))) As String
            Dim lobjText As New StringBuilder("0|" & If(pobjFiles.Count = 0, pstrNone, "") & "|" & pobjFiles.Count)
            For Each lobjFile As KeyValuePair(Of String, List(Of String)) In pobjFiles
                lobjText.Append("~").Append(lobjFile.Key).Append("|").Append(Reply.Clean(String.Join(vbCrLf, lobjFile.Value) & vbCrLf))
            Next
            Return lobjText.ToString
        End Function

        ''' <summary>DownloadUserDepositTransactions: one file of the users' deposits (login id, back office id, deposit, who changed it last), amounts as entered.</summary>
        Public Function DepositTransactions(ByVal pobjParams As Params) As String
            SyncLock Store.Tables
                Dim lobjLines As New List(Of String) From {"LoginId,BackOfficeId,Deposit,LastUpdatedBy"}
                For Each d As Dictionary(Of String, String) In Store.GetTable("userdeposit").Rows
                    lobjLines.Add(String.Join(",", Books.Field(d, "USLoginId"), Books.Field(d, "USBackOfficeId"),
                        Market.Txt(Margins.DepositAmount(d)), Books.Field(d, "UDLastUpdatedBy")))
                Next
                Dim lobjFiles As New Dictionary(Of String, List(Of String))
                If lobjLines.Count > 1 Then lobjFiles("DepositTransactions_" & DateTime.Now.ToString("ddMMyyyy", CultureInfo.InvariantCulture) & ".csv") = lobjLines
                Return Files("No deposits", lobjFiles)
            End SyncLock
        End Function

        ''' <summary>
        ''' DownloadDpRelease: the delivery sales (trades marked delivery) of the users with an account of the
        ''' DP system (DP) at the participant (DPId), on DATE (yyyyMMdd; blank: any day), one file a participant:
        ''' back office id, DP account, symbol, quantity, trade number.
        ''' </summary>
        Public Function DpRelease(ByVal pobjParams As Params) As String
            SyncLock Store.Tables
                Dim lstrDate As String = pobjParams.Value("date")
                Dim lobjLines As New List(Of String) From {"BackOfficeId,DPAccount,Symbol,Quantity,TradeNo"}
                For Each a As Dictionary(Of String, String) In Store.GetTable("userdp").Rows.FindAll(Function(r) r("UDPDpId") = pobjParams.Value("dpid") AndAlso Books.Field(r, "UDPDPSystem") = pobjParams.Value("dp"))
                    Dim u As Dictionary(Of String, String) = Books.FindUser(a("USBackOfficeId"))
                    If u Is Nothing Then Continue For
                    For Each t As Dictionary(Of String, String) In Store.GetTable("trade").Rows.FindAll(Function(r) r("UserId") = u("Id") AndAlso r("BuySell") = "SELL" AndAlso Books.Field(r, "TradeToDelivery") = "Y")
                        Dim ldteTrade As DateTime
                        If lstrDate <> "" AndAlso DateTime.TryParseExact(t("TradeTime"), "dd-MMM-yyyy HH:mm:ss", CultureInfo.InvariantCulture, DateTimeStyles.None, ldteTrade) AndAlso ldteTrade.ToString("yyyyMMdd") <> lstrDate Then Continue For
                        lobjLines.Add(String.Join(",", a("USBackOfficeId"), Books.Field(a, "UDPDPAccountNumber"), t("Symbol"), t("Quantity"), t("TradeNo")))
                    Next
                Next
                Dim lobjFiles As New Dictionary(Of String, List(Of String))
                If lobjLines.Count > 1 Then lobjFiles("DPRelease_" & pobjParams.Value("dpid") & "_" & If(lstrDate = "", DateTime.Now.ToString("yyyyMMdd", CultureInfo.InvariantCulture), lstrDate) & ".csv") = lobjLines
                Return Files("No delivery sales to release", lobjFiles)
            End SyncLock
        End Function
    End Module

End Namespace
