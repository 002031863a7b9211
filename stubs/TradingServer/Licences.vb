' Part of the trading-server stand-in: two Admin screens over the users it holds (the store's "user" table,
' users.txt and those the user screen adds, with their addresses). ListUserLicences lists each user's
' licence and the logins (sessions) now using it; UserPinDetails answers the pin mailer with the login id,
' password, mail id and postal address of the users its filters pick, in the positional layout it reads.
Imports System.Globalization
Imports System.Text

Namespace TradingServer

    Public Module Licences

        ''' <summary>ListUserLicences: the users (of the LoginId or BackofficeId given, else all) with their type, status and logins in use.</summary>
        Public Function ListUserLicences(ByVal pobjParams As Params) As String
            SyncLock Store.Tables
                Dim lstrLoginId As String = pobjParams.Value("loginid"), lstrBackOfficeId As String = pobjParams.Value("backofficeid")
                Dim lobjRows As New List(Of Dictionary(Of String, String))
                For Each u As Dictionary(Of String, String) In Store.GetTable("user").Rows
                    If lstrLoginId <> "" AndAlso Not String.Equals(u("LoginId"), lstrLoginId, StringComparison.OrdinalIgnoreCase) Then Continue For
                    If lstrBackOfficeId <> "" AndAlso Not String.Equals(Books.Field(u, "BackOfficeId"), lstrBackOfficeId, StringComparison.OrdinalIgnoreCase) Then Continue For
                    lobjRows.Add(New Dictionary(Of String, String) From {{"Id", u("Id")}, {"LoginId", u("LoginId")}, {"BackofficeId", Books.Field(u, "BackOfficeId")},
                        {"Name", Books.Field(u, "Name")}, {"UserType", UserMaster.UserValue(u, "USTYPE")}, {"Status", UserMaster.UserValue(u, "USSTATUS")},
                        {"LoginsInUse", CStr(Users.Sessions.Values.Where(Function(s) s.User Is u).Count())}})
                Next
                Return Reply.List("", {"Id", "LoginId", "BackofficeId", "Name", "UserType", "Status", "LoginsInUse"}, lobjRows)
            End SyncLock
        End Function

        ''' <summary>A date the pin mailer sends (MMM dd yyyy) or the user screen stores; Nothing when there is none.</summary>
        Private Function ToDate(ByVal pstrValue As String) As Date?
            Dim ldteValue As Date
            If Date.TryParseExact(pstrValue, "MMM dd yyyy", CultureInfo.InvariantCulture, DateTimeStyles.AllowWhiteSpaces, ldteValue) OrElse
               Date.TryParse(pstrValue, CultureInfo.InvariantCulture, DateTimeStyles.AllowWhiteSpaces, ldteValue) Then Return ldteValue.Date
            Return Nothing
        End Function

        ''' <summary>
        ''' UserPinDetails: the users whose login id starts with USERLOGINID, of the UserStatus and owner (USEROWNERID, a login id)
        ''' given, created from FROMCREATEDAT to TOCREATEDAT (a user with no creation date is not left out by the dates), one record
        ''' each: name, login id, password, last name, mail id, address lines 1 to 3, city, state, country, pin code (the first address).
        ''' </summary>
        Public Function UserPinDetails(ByVal pobjParams As Params) As String
            SyncLock Store.Tables
                Dim lstrLoginId As String = pobjParams.Value("userloginid"), lstrStatus As String = pobjParams.Value("userstatus"), lstrOwner As String = pobjParams.Value("userownerid")
                Dim ldteFrom As Date? = ToDate(pobjParams.Value("fromcreatedat")), ldteTo As Date? = ToDate(pobjParams.Value("tocreatedat"))
                Dim lobjText As New StringBuilder
                Dim lintCount As Integer
                For Each u As Dictionary(Of String, String) In Store.GetTable("user").Rows
                    If Not u("LoginId").StartsWith(lstrLoginId, StringComparison.OrdinalIgnoreCase) Then Continue For
                    If lstrStatus <> "" AndAlso UserMaster.UserValue(u, "USSTATUS") <> lstrStatus Then Continue For
                    If lstrOwner <> "" AndAlso Not String.Equals(UserMaster.UserValue(u, "USOWNERLOGINID"), lstrOwner, StringComparison.OrdinalIgnoreCase) Then Continue For
                    Dim ldteCreated As Date? = ToDate(UserMaster.UserValue(u, "USCreatedAt"))
                    If ldteCreated.HasValue AndAlso ((ldteFrom.HasValue AndAlso ldteCreated < ldteFrom) OrElse (ldteTo.HasValue AndAlso ldteCreated > ldteTo)) Then Continue For
                    Dim a As Dictionary(Of String, String) = Store.GetTable("address").Rows.Find(Function(r) Books.Field(r, "ADEntityId") = u("Id"))
                    If a Is Nothing Then a = New Dictionary(Of String, String)
                    Dim lstrFields As String() = {Books.Field(u, "Name"), u("LoginId"), Books.Field(u, "Password"), UserMaster.UserValue(u, "USLASTNAME"), If(Books.Field(u, "USEmail") <> "", Books.Field(u, "USEmail"), Books.Field(a, "ADEmail")),
                        Books.Field(a, "ADLine1"), Books.Field(a, "ADLine2"), Books.Field(a, "ADLine3"), Books.Field(a, "ADCity"), Books.Field(a, "ADState"), Books.Field(a, "ADCountry"), Books.Field(a, "ADPinCode")}
                    lobjText.Append("~").Append(String.Join("|", Array.ConvertAll(lstrFields, AddressOf Reply.Clean)))
                    lintCount += 1
                Next
                If lintCount = 0 Then Return Reply.Fail("No users found")
                Return "0|" & lintCount & " users|" & lintCount & lobjText.ToString
            End SyncLock
        End Function
    End Module

End Namespace
