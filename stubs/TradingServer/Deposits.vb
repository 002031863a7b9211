' Part of the trading-server stand-in: the user deposit list and a deposit read back for editing. A user's deposit is one
' record of the store's "userdeposit" table, kept as the deposit screens send it (UserMaster.SaveUserDeposit, for both
' EditUserDeposit and AddUserDeposit): each deposit row's fields with the row's number (UDDepositLevel0, UDDeposit0: the
' user level; UDCategory1, UDExchange1, UDDeposit1...: the level accounts), amounts times AMOUNT_FACTOR, with ROWCOUNT,
' USLoginId and USBackOfficeId.
Imports System.Text.RegularExpressions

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

    End Module

End Namespace
