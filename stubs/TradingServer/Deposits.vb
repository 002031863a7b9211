' Part of the trading-server stand-in: the user deposit list and a deposit read back for editing. A user's deposit is one
' record of the store's "userdeposit" table, kept as the deposit screens send it (UserMaster.SaveUserDeposit, for both
' EditUserDeposit and AddUserDeposit): each deposit row's fields with the row's number (UDDepositLevel0, UDDeposit0: the
' user level; UDCategory1, UDExchange1, UDDeposit1...: the level accounts), amounts times AMOUNT_FACTOR, with ROWCOUNT,
' USLoginId and USBackOfficeId.
' The payments: each change of a deposit's user-level amount (a deposit), each transfer to a level account and each payout
' (TransferUserDeposit) is kept as the store's "payment" rows; ListPayments lists them in the payment book, DownloadNetPayFile
' writes the bank transactions among them (deposits and payouts) with the client's bank account.

Namespace TradingServer

    Public Module Deposits

        Public ReadOnly ListColumns As String() = {"Id", "Login Id", "Back Office Id", "Deposit Level", "Deposit", "Accounts", "Last Updated By"}

        ''' <summary>The row numbers a deposit holds (those of its UDDepositLevel fields).</summary>
        Private Function RowNumbers(ByVal pobjDeposit As Dictionary(Of String, String)) As List(Of Integer)
            Return pobjDeposit.Keys.Select(Function(k) Regex.Match(k, "^UDDepositLevel(\d+)$", RegexOptions.IgnoreCase)).Where(Function(m) m.Success).Select(Function(m) CInt(m.Groups(1).Value)).OrderBy(Function(n) n).ToList
        End Function

        ''' <summary>ListUserDeposit: a row per user deposit (of the back office or login id USBackOfficeId gives; blank: all), its user-level amount and number of accounts.</summary>
        Public Function List(ByVal pobjParams As Params) As String
            SyncLock Store.Tables
                Dim lstrUser As String = If(pobjParams.Find({"usbackofficeid"}), "").Trim
                Dim lobjRows As New List(Of Dictionary(Of String, String))
                For Each d As Dictionary(Of String, String) In Store.GetTable("userdeposit").Rows
                    If lstrUser <> "" AndAlso Not {Books.Field(d, "USBackOfficeId"), Books.Field(d, "USLoginId")}.Contains(lstrUser, StringComparer.OrdinalIgnoreCase) Then Continue For
                    lobjRows.Add(New Dictionary(Of String, String) From {{"Id", d("Id")}, {"Login Id", Books.Field(d, "USLoginId")}, {"Back Office Id", Books.Field(d, "USBackOfficeId")},
                        {"Deposit Level", Books.Field(d, "UDDepositLevel0")}, {"Deposit", Market.Txt(Margins.DepositAmount(d))},
                        {"Accounts", CStr(RowNumbers(d).Count)}, {"Last Updated By", Books.Field(d, "UDLastUpdatedBy")}})
                Next
                Return Reply.List("", ListColumns, lobjRows)
            End SyncLock
        End Function

        ''' <summary>
        ''' PreEditUserDeposit: the deposit whose Id UDID gives, as the deposit screens read it back: the back office id in the
        ''' status record, the field names (without the row number) in record 2, then a row each, whose UDId is the deposit's.
        ''' </summary>
        Public Function PreEdit(ByVal pobjParams As Params) As String
            SyncLock Store.Tables
                Dim d As Dictionary(Of String, String) = Store.GetTable("userdeposit").FindById(If(pobjParams.Find({"udid"}), "").Trim)
                If d Is Nothing Then Return Reply.Fail("Deposit not found")
                Dim lobjNumbers As List(Of Integer) = RowNumbers(d)
                ' UserDepositBean's field names (f_*) that a row of the deposit holds, the Id first.
                Dim lobjNames As List(Of String) = GetType(Constants.UserDepositBean).GetFields().Where(Function(f) f.Name.StartsWith("f_")).Select(Function(f) CStr(f.GetValue(Nothing))).
                    Where(Function(c) c = Constants.UserDepositBean.f_Id OrElse lobjNumbers.Exists(Function(n) d.ContainsKey(c & n))).OrderBy(Function(c) c <> Constants.UserDepositBean.f_Id).ToList
                Dim lobjText As New Text.StringBuilder("0||" & lobjNumbers.Count & "|" & Reply.Clean(Books.Field(d, "USBackOfficeId")) & "~1|~" & String.Join("|", lobjNames))
                For Each n As Integer In lobjNumbers
                    lobjText.Append("~").Append(String.Join("|", lobjNames.Select(Function(c) Reply.Clean(If(String.Equals(c, Constants.UserDepositBean.f_Id, StringComparison.OrdinalIgnoreCase), d("Id"), Books.Field(d, c & n))))))
                Next
                Return lobjText.ToString
            End SyncLock
        End Function

        Public ReadOnly PaymentColumns As String() = {"OEID", "Type", "ClientId", "Login Id", "Account", "Value", "Time", "User/Admin"}

        ''' <summary>Keeps a payment of the user: its type (Deposit, Transfer, Payout), amount and the level account it went to, done by the session's user.</summary>
        Friend Sub RecordPayment(ByVal pstrType As String, ByVal pobjUser As Dictionary(Of String, String), ByVal pdecAmount As Decimal, ByVal pstrAccount As String, ByVal pobjSession As Session)
            Store.GetTable("payment").Insert(New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {
                {"Type", pstrType}, {"UserId", pobjUser("Id")}, {"ClientId", Books.Field(pobjUser, "BackOfficeId", "USBackOfficeId")}, {"Login Id", Books.Field(pobjUser, "LoginId", "USLoginId")},
                {"Account", pstrAccount}, {"Value", Market.Txt(pdecAmount)}, {"Time", DateTime.Now.ToString("dd-MMM-yyyy HH:mm:ss", CultureInfo.InvariantCulture)}, {"User/Admin", pobjSession.User("LoginId")}})
        End Sub

        ''' <summary>ListPayments (the payment book): the payments of the users the Account names (a client: its own; none named: all), newest first, their total value last.</summary>
        Public Function ListPayments(ByVal pobjParams As Params, ByVal pobjSession As Session) As String
            SyncLock Store.Tables
                Dim lobjRows As List(Of Dictionary(Of String, String)) = Reports.OfAccount(Store.GetTable("payment").Rows, pobjParams.Value("account"), pobjSession).ConvertAll(Function(r) New Dictionary(Of String, String)(r, StringComparer.OrdinalIgnoreCase) From {{"OEID", r("Id")}})
                lobjRows.Reverse()
                Return Market.WithTotals(Reply.List("", PaymentColumns, lobjRows, True), PaymentColumns, lobjRows)
            End SyncLock
        End Function

        ''' <summary>
        ''' DownloadNetPayFile (TradeUserId: a back office id, or ALL; STARTTIME and ENDTIME, yyyy-MM-dd HH:mm, blank: open): the
        ''' bank transactions (deposits in, payouts out) of the period, a line each with the client's first bank account.
        ''' </summary>
        Public Function NetPayFile(ByVal pobjParams As Params, ByVal pobjSession As Session) As String
            SyncLock Store.Tables
                Dim lstrUser As String = pobjParams.Value("tradeuserid")
                Dim ldtmFrom As DateTime = DateTime.MinValue, ldtmTo As DateTime = DateTime.MaxValue
                DateTime.TryParseExact(pobjParams.Value("starttime"), "yyyy-MM-dd HH:mm", CultureInfo.InvariantCulture, DateTimeStyles.None, ldtmFrom)
                If Not DateTime.TryParseExact(pobjParams.Value("endtime"), "yyyy-MM-dd HH:mm", CultureInfo.InvariantCulture, DateTimeStyles.None, ldtmTo) Then ldtmTo = DateTime.MaxValue
                Dim lobjBanks As Dictionary(Of String, String) = UserMaster.ListBanks().Split("~"c).Skip(1).Select(Function(b) b.Split("|"c)).ToDictionary(Function(b) b(0), Function(b) b(1))
                Dim lobjLines As New List(Of String) From {"ClientId,LoginId,Type,Amount,Bank,BankAccountNumber,Time"}
                For Each p As Dictionary(Of String, String) In Reports.OfAccount(Store.GetTable("payment").Rows, If(lstrUser.ToUpper = "ALL", "", lstrUser), pobjSession)
                    Dim ldtmTime As DateTime = DateTime.ParseExact(p("Time"), "dd-MMM-yyyy HH:mm:ss", CultureInfo.InvariantCulture)
                    If p("Type") = "Transfer" OrElse ldtmTime < ldtmFrom OrElse ldtmTime > ldtmTo Then Continue For
                    Dim lobjAccount As Dictionary(Of String, String) = Store.GetTable("userbank").Rows.Find(Function(b) String.Equals(b("USBackOfficeId"), p("ClientId"), StringComparison.OrdinalIgnoreCase))
                    Dim lstrBank As String = If(lobjAccount Is Nothing, "", If(lobjBanks.ContainsKey(lobjAccount("UBBnkId")), lobjBanks(lobjAccount("UBBnkId")), ""))
                    lobjLines.Add(String.Join(",", p("ClientId"), p("Login Id"), p("Type"), p("Value"), lstrBank, If(lobjAccount Is Nothing, "", Books.Field(lobjAccount, "UBBankAccountNumber")), p("Time")))
                Next
                If lobjLines.Count = 1 Then Return Reply.Fail("No bank transactions of " & If(lstrUser = "", "ALL", lstrUser) & " in the period")
                Return "0|" & (lobjLines.Count - 1) & " bank transaction(s)|" & lobjLines.Count & "~" & String.Join("~", lobjLines.ConvertAll(AddressOf Reply.Clean))
            End SyncLock
        End Function

    End Module

End Namespace
