' Part of the trading-server stand-in: the user master the admin's user screen works on. GetUserDetails
' answers in the positional layout that screen reads (record 2 the user's column names, 3 its values,
' 4 the address column names, 5 and 6 its two addresses); AddUser/EditUser and AddAddress/EditAddress
' store the record the screen sends (names and values) and answer with the new id and row state in
' records 1 and 2; EditUserDeposit keeps a user's deposits, EditBank/PreEditBank a user's account at a
' bank of data/banks.txt (ListBank; AddUserBankDetail adds one by the bank's name), EditDp/PreEditDp one at a
' participant of data/dps.txt (ListDp). A change of a deposit's user-level amount is kept as a payment (Deposits.vb).
' Users are the rows of the store's "user" table (users.txt and those added here).
Imports System.Text

Namespace TradingServer

    Public Module UserMaster
        Private ReadOnly mstrUserColumns As String() = {"USID", "USOWNERID", "USOWNERLOGINID", "USBrokerId", "USLOGINID", "USPassword", "USMobilePassword",
            "USTransactionPassword", "USSalutation", "USFirstName", "USMiddleName", "USLastName", "USMobileNumber", "USEmail", "USBackOfficeId", "USFIELD1",
            "USFIELD2", "USFIELD3", "USFIELD4", "USCreatedBy", "USCreatedAt", "USLastUpdatedBy", "USLastUpdatedAt", "USROWSTATE", "USStatus", "USType", "USFlags"}
        Private ReadOnly mstrAddressColumns As String() = {"ADID", "ADEntityId", "ADEntityType", "ADType", "ADLine1", "ADLine2", "ADLine3", "ADCity", "ADState",
            "ADCountry", "ADPinCode", "ADPhoneNumber", "ADFaxNumber", "ADEmail", "ADFIELD1", "ADFIELD2", "ADFIELD3", "ADFIELD4", "ADCreatedBy", "ADCreatedAt",
            "ADLastUpdateBy", "ADLastUpdatedAt", "ADROWSTATE"}

        ''' <summary>The user's value of a column: what the screen saved, else the users.txt field it stands for.</summary>
        Public Function UserValue(ByVal u As Dictionary(Of String, String), ByVal pstrColumn As String) As String
            Dim lstrName() As String = Books.Field(u, "Name").Split(New Char() {" "c}, 2)
            Select Case pstrColumn.ToUpper
                Case "USID" : Return u("Id")
                Case "USLOGINID" : Return Books.Field(u, pstrColumn, "LoginId")
                Case "USPASSWORD" : Return Books.Field(u, pstrColumn, "Password")
                Case "USFIRSTNAME" : Return Books.Field(u, pstrColumn, "FirstName") & If(Books.Field(u, pstrColumn, "FirstName") = "", lstrName(0), "")
                Case "USLASTNAME" : Return Books.Field(u, pstrColumn, "LastName") & If(Books.Field(u, pstrColumn, "LastName") = "" AndAlso lstrName.Length > 1, lstrName(lstrName.Length - 1), "")
                Case "USBACKOFFICEID" : Return Books.Field(u, pstrColumn, "BackOfficeId")
                Case "USTYPE" : Return Books.Field(u, pstrColumn, "UserType")
                Case "USSTATUS", "USROWSTATE", "USBROKERID" : Return If(Books.Field(u, pstrColumn) = "", "1", Books.Field(u, pstrColumn))
                Case "USFLAGS" : Return If(Books.Field(u, pstrColumn) = "", "0", Books.Field(u, pstrColumn))
            End Select
            Return Books.Field(u, pstrColumn)
        End Function

        Private Function Row(ByVal pstrColumns As String(), ByVal pobjValues As Func(Of String, String)) As String
            Return String.Join("|", Array.ConvertAll(pstrColumns, Function(c) Reply.Clean(pobjValues(c))))
        End Function

        Private Function FindUser(ByVal pstrId As String) As Dictionary(Of String, String)
            Return Store.GetTable("user").FindById(If(pstrId, "").Trim)
        End Function

        ''' <summary>GetUserDetails: the user of the id given (USId) and its first two addresses.</summary>
        Public Function UserDetails(ByVal pobjParams As Params) As String
            SyncLock Store.Tables
                Dim u As Dictionary(Of String, String) = FindUser(pobjParams.Find({"usid", "id"}))
                If u Is Nothing Then Return Reply.Fail("User not found")
                Dim lobjAddresses As List(Of Dictionary(Of String, String)) = Store.GetTable("address").Rows.FindAll(Function(a) Books.Field(a, "ADEntityId") = u("Id"))
                Dim lobjText As New StringBuilder("0|User details|1~1|")
                lobjText.Append("~").Append(String.Join("|", mstrUserColumns)).Append("~").Append(Row(mstrUserColumns, Function(c) UserValue(u, c)))
                lobjText.Append("~").Append(String.Join("|", mstrAddressColumns))
                For lintI As Integer = 0 To 1
                    Dim a As Dictionary(Of String, String) = If(lintI < lobjAddresses.Count, lobjAddresses(lintI), Nothing)
                    lobjText.Append("~").Append(Row(mstrAddressColumns, Function(c) If(a Is Nothing, "", If(c = "ADID", a("Id"), Books.Field(a, c)))))
                Next
                Return lobjText.ToString
            End SyncLock
        End Function

        ''' <summary>The names and values the screen sent, in one row (names without a value are kept empty).</summary>
        Private Sub Fill(ByVal pobjRow As Dictionary(Of String, String), ByVal pobjParams As Params)
            For Each lobjPair As KeyValuePair(Of String, String) In pobjParams.Pairs
                If String.Equals(lobjPair.Key, "USID", StringComparison.OrdinalIgnoreCase) OrElse String.Equals(lobjPair.Key, "ADID", StringComparison.OrdinalIgnoreCase) Then Continue For
                pobjRow(lobjPair.Key) = If(lobjPair.Value, "")
            Next
        End Sub

        ''' <summary>AddUser / EditUser: the user record; the login id, password, name, type and back office id also under the names login and the searches read.</summary>
        Public Function SaveUser(ByVal pobjParams As Params, ByVal pobjSession As Session, ByVal pblnAdd As Boolean) As String
            SyncLock Store.Tables
                Dim lobjTable As Table = Store.GetTable("user")
                Dim lstrLoginId As String = If(pobjParams.Find({"usloginid"}), "").Trim
                Dim u As Dictionary(Of String, String) = If(pblnAdd, New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase), FindUser(pobjParams.Find({"usid"})))
                If u Is Nothing Then Return Reply.Fail("User not found")
                If lstrLoginId.Length = 0 Then lstrLoginId = Books.Field(u, "LoginId")
                If lobjTable.Rows.Exists(Function(r) r IsNot u AndAlso String.Equals(Books.Field(r, "USLoginId", "LoginId"), lstrLoginId, StringComparison.OrdinalIgnoreCase)) Then Return Reply.Fail("Login id " & lstrLoginId & " already exists")
                Dim lstrPassword As String = If(pobjParams.Find({"uspassword"}), "")
                Fill(u, pobjParams)
                u("LoginId") = lstrLoginId
                u("USLOGINID") = lstrLoginId
                If lstrPassword.Length > 0 Then u("Password") = lstrPassword Else u("USPassword") = Books.Field(u, "Password")
                u("Name") = (Books.Field(u, "USFirstName") & " " & Books.Field(u, "USLastName")).Trim
                If Books.Field(u, "USType") <> "" Then u("UserType") = Books.Field(u, "USType")
                u("BackOfficeId") = Books.Field(u, "USBackOfficeId", "BackOfficeId")
                u("USLastUpdatedBy") = pobjSession.User("LoginId")
                u("USROWSTATE") = CStr(CInt(Val(UserValue(u, "USROWSTATE"))) + If(pblnAdd, 0, 1))
                If pblnAdd Then
                    u("USCreatedBy") = pobjSession.User("LoginId")
                    lobjTable.Insert(u)
                End If
                Return "0|" & If(pblnAdd, "Record Added Fine!", "Record Edited Fine!") & "|1~" & u("Id") & "~" & u("USROWSTATE")
            End SyncLock
        End Function

        ''' <summary>AddAddress / EditAddress: one of a user's addresses (ADEntityId the user's id).</summary>
        Public Function SaveAddress(ByVal pobjParams As Params, ByVal pblnAdd As Boolean) As String
            SyncLock Store.Tables
                Dim lobjTable As Table = Store.GetTable("address")
                Dim a As Dictionary(Of String, String) = If(pblnAdd, New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase), lobjTable.FindById(If(pobjParams.Find({"adid"}), "").Trim))
                If a Is Nothing Then Return Reply.Fail("Address not found")
                Fill(a, pobjParams)
                a("ADROWSTATE") = CStr(CInt(Val(Books.Field(a, "ADROWSTATE"))) + 1)
                If pblnAdd Then lobjTable.Insert(a)
                Return "0|" & If(pblnAdd, "Record Added Fine!", "Record Edited Fine!") & "|1~" & a("Id") & "~" & a("ADROWSTATE")
            End SyncLock
        End Function

        ''' <summary>EditUserDeposit and AddUserDeposit (the deposit screens): the user's deposit rows, stored under the user's login and back office ids (the screens may send the back office id for both), replacing what was there.</summary>
        Public Function SaveUserDeposit(ByVal pobjParams As Params, ByVal pobjSession As Session) As String
            SyncLock Store.Tables
                Dim lobjUser As Dictionary(Of String, String) = If(Books.FindUser(pobjParams.Find({"usloginid"})), Books.FindUser(pobjParams.Find({"usbackofficeid"})))
                If lobjUser Is Nothing Then Return Reply.Fail("Please select a user")
                Dim lstrLoginId As String = lobjUser("LoginId")
                Dim lobjTable As Table = Store.GetTable("userdeposit")
                Dim lobjDeposit As Dictionary(Of String, String) = lobjTable.Rows.Find(Function(d) String.Equals(Books.Field(d, "USLoginId"), lstrLoginId, StringComparison.OrdinalIgnoreCase))
                Dim lblnAdd As Boolean = lobjDeposit Is Nothing
                Dim ldecBefore As Decimal = Margins.DepositAmount(lobjDeposit)
                If lblnAdd Then lobjDeposit = New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
                For Each lstrKey As String In lobjDeposit.Keys.Where(Function(k) k <> "Id").ToList : lobjDeposit.Remove(lstrKey) : Next
                For Each lobjPair As KeyValuePair(Of String, String) In pobjParams.Pairs
                    If Not String.Equals(lobjPair.Key, "Id", StringComparison.OrdinalIgnoreCase) Then lobjDeposit(lobjPair.Key) = If(lobjPair.Value, "")
                Next
                lobjDeposit("USLoginId") = lstrLoginId
                lobjDeposit("USBackOfficeId") = Books.Field(lobjUser, "BackOfficeId", "USBackOfficeId")
                lobjDeposit("UDLastUpdatedBy") = pobjSession.User("LoginId")
                If lblnAdd Then lobjTable.Insert(lobjDeposit)
                If Margins.DepositAmount(lobjDeposit) <> ldecBefore Then Deposits.RecordPayment("Deposit", lobjUser, Margins.DepositAmount(lobjDeposit) - ldecBefore, "", pobjSession)
                Return Reply.Ok("Deposit of " & lstrLoginId & If(lblnAdd, " added", " modified"))
            End SyncLock
        End Function
        ''' <summary>ListBank: the banks of data/banks.txt (id|name), one record each.</summary>
        Public Function ListBanks() As String
            Dim lobjBanks As New List(Of String)
            Dim lstrFile As String = IO.Path.Combine(DataFolder, "banks.txt")
            If IO.File.Exists(lstrFile) Then lobjBanks.AddRange(Array.FindAll(IO.File.ReadAllLines(lstrFile), Function(l) l.Contains("|") AndAlso Not l.StartsWith("#")))
            Return "0||" & lobjBanks.Count & String.Concat(lobjBanks.ConvertAll(Function(b) "~" & b.Trim))
        End Function

        Private Function BankAccountOf(ByVal pobjParams As Params) As Dictionary(Of String, String)
            Dim lstrBank As String = If(pobjParams.Find({"ubbnkid"}), "").Trim, lstrUser As String = If(pobjParams.Find({"usbackofficeid"}), "").Trim
            Return Store.GetTable("userbank").Rows.Find(Function(b) b("UBBnkId") = lstrBank AndAlso String.Equals(b("USBackOfficeId"), lstrUser, StringComparison.OrdinalIgnoreCase))
        End Function

        ''' <summary>PreEditBank: the user's account number at the bank, in the status record's third field.</summary>
        Public Function BankAccount(ByVal pobjParams As Params) As String
            SyncLock Store.Tables
                Dim lobjAccount As Dictionary(Of String, String) = BankAccountOf(pobjParams)
                If lobjAccount Is Nothing Then Return Reply.Fail("No account of this user at this bank")
                Return "0||" & Reply.Clean(lobjAccount("UBBankAccountNumber"))
            End SyncLock
        End Function

        ''' <summary>EditBank: the user's account number at the bank, added or changed.</summary>
        Public Function SaveBankAccount(ByVal pobjParams As Params) As String
            SyncLock Store.Tables
                Dim lobjAccount As Dictionary(Of String, String) = BankAccountOf(pobjParams)
                Dim lblnAdd As Boolean = lobjAccount Is Nothing
                If lblnAdd Then
                    If If(pobjParams.Find({"usbackofficeid"}), "").Trim.Length = 0 Then Return Reply.Fail("Please select a user")
                    lobjAccount = New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {{"UBBnkId", If(pobjParams.Find({"ubbnkid"}), "").Trim}, {"USBackOfficeId", pobjParams.Find({"usbackofficeid"}).Trim}}
                    Store.GetTable("userbank").Insert(lobjAccount)
                End If
                lobjAccount("UBBankAccountNumber") = If(pobjParams.Find({"ubbankaccountnumber"}), "").Trim
                Return Reply.Ok("Bank account " & If(lblnAdd, "added", "modified"))
            End SyncLock
        End Function
        ''' <summary>
        ''' AddUserBankDetail: the account number (UBField1) of the user (USERBACKOFFICEID) at the bank named UBBankName,
        ''' kept as EditBank keeps an account (PreEditBank shows it back). The add screen takes a status above zero, the
        ''' number of accounts stored, for success.
        ''' </summary>
        Public Function AddUserBankDetail(ByVal pobjParams As Params) As String
            SyncLock Store.Tables
                Dim lstrUser As String = If(pobjParams.Find({"userbackofficeid", "ubfield2"}), "").Trim
                Dim lstrBankName As String = If(pobjParams.Find({"ubbankname"}), "").Trim
                Dim lstrBank As String = Nothing
                Dim lstrFile As String = IO.Path.Combine(DataFolder, "banks.txt")
                If IO.File.Exists(lstrFile) Then
                    For Each lstrLine As String In IO.File.ReadAllLines(lstrFile)
                        Dim lstrFields() As String = lstrLine.Split("|"c)
                        If lstrFields.Length > 1 AndAlso Not lstrLine.StartsWith("#") AndAlso String.Equals(lstrFields(1).Trim, lstrBankName, StringComparison.OrdinalIgnoreCase) Then lstrBank = lstrFields(0).Trim
                    Next
                End If
                If lstrBank Is Nothing Then Return "0|No bank named " & Reply.Clean(lstrBankName) & "|0"
                If lstrUser.Length = 0 Then Return "0|Please enter the user's back office id|0"
                Dim lobjAccount As Dictionary(Of String, String) = Store.GetTable("userbank").Rows.Find(Function(b) b("UBBnkId") = lstrBank AndAlso String.Equals(b("USBackOfficeId"), lstrUser, StringComparison.OrdinalIgnoreCase))
                If lobjAccount Is Nothing Then
                    lobjAccount = New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {{"UBBnkId", lstrBank}, {"USBackOfficeId", lstrUser}}
                    Store.GetTable("userbank").Insert(lobjAccount)
                End If
                lobjAccount("UBBankAccountNumber") = If(pobjParams.Find({"ubfield1"}), "").Trim
                Return "1|Bank details of " & Reply.Clean(lstrUser) & " at " & Reply.Clean(lstrBankName) & " saved|0"
            End SyncLock
        End Function

        ''' <summary>ListDp: the depository participants of data/dps.txt (id|name), one record each.</summary>
        Public Function ListDps() As String
            Dim lobjDps As New List(Of String)
            Dim lstrFile As String = IO.Path.Combine(DataFolder, "dps.txt")
            If IO.File.Exists(lstrFile) Then lobjDps.AddRange(Array.FindAll(IO.File.ReadAllLines(lstrFile), Function(l) l.Contains("|") AndAlso Not l.StartsWith("#")))
            Return "0||" & lobjDps.Count & String.Concat(lobjDps.ConvertAll(Function(d) "~" & d.Trim))
        End Function

        Private Function DpAccountOf(ByVal pobjParams As Params) As Dictionary(Of String, String)
            Dim lstrDp As String = If(pobjParams.Find({"udpdpid"}), "").Trim, lstrUser As String = If(pobjParams.Find({"usbackofficeid"}), "").Trim
            Return Store.GetTable("userdp").Rows.Find(Function(d) d("UDPDpId") = lstrDp AndAlso String.Equals(d("USBackOfficeId"), lstrUser, StringComparison.OrdinalIgnoreCase))
        End Function

        ''' <summary>PreEditDp: the user's account number at the participant and its DP system, in the status record's third and fourth fields.</summary>
        Public Function DpAccount(ByVal pobjParams As Params) As String
            SyncLock Store.Tables
                Dim lobjAccount As Dictionary(Of String, String) = DpAccountOf(pobjParams)
                If lobjAccount Is Nothing Then Return Reply.Fail("No account of this user at this DP")
                Return "0||" & Reply.Clean(lobjAccount("UDPDPAccountNumber")) & "|" & Reply.Clean(lobjAccount("UDPDPSystem"))
            End SyncLock
        End Function

        ''' <summary>EditDp: the user's account number and DP system at the participant, added or changed.</summary>
        Public Function SaveDpAccount(ByVal pobjParams As Params) As String
            SyncLock Store.Tables
                Dim lobjAccount As Dictionary(Of String, String) = DpAccountOf(pobjParams)
                Dim lblnAdd As Boolean = lobjAccount Is Nothing
                If lblnAdd Then
                    If If(pobjParams.Find({"usbackofficeid"}), "").Trim.Length = 0 Then Return Reply.Fail("Please select a user")
                    lobjAccount = New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {{"UDPDpId", If(pobjParams.Find({"udpdpid"}), "").Trim}, {"USBackOfficeId", pobjParams.Find({"usbackofficeid"}).Trim}}
                    Store.GetTable("userdp").Insert(lobjAccount)
                End If
                lobjAccount("UDPDPAccountNumber") = If(pobjParams.Find({"udpdpaccountnumber"}), "").Trim
                lobjAccount("UDPDPSystem") = If(pobjParams.Find({"udpdpsystem"}), "").Trim
                Return Reply.Ok("DP account " & If(lblnAdd, "added", "modified"))
            End SyncLock
        End Function
    End Module

End Namespace
