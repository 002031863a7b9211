' Part of the trading-server stand-in: the market watch formulas (File > Market Watch Formula and the watch's formula
' columns). AddFormula stores a formula (FMId -1) or changes the one its FMId names, DeleteFormula removes it, and
' ListFormula lists them under the columns the formula screens read (ID, Name, Formula, Display Formula, No of Legs, User),
' filtered by FMId, FMName and the back-office id (FMUsBackOfficeid or USERBACKOFFICEID, which the screens fill with a
' user's back-office id or login id).
Namespace TradingServer

    Public Module Formulas
        Private ReadOnly mstrColumns As String() = {"ID", "Name", "Formula", "Display Formula", "No of Legs", "User"}

        ''' <summary>The back-office id a value names: a user's back-office id, or the back-office id of the user of that login id.</summary>
        Private Function BackOfficeOf(ByVal pstrValue As String) As String
            Dim lobjUser As Dictionary(Of String, String) = Store.GetTable("user").Rows.Find(Function(u) String.Equals(u("LoginId"), pstrValue, StringComparison.OrdinalIgnoreCase))
            Return If(lobjUser IsNot Nothing, lobjUser("BackOfficeId"), pstrValue)
        End Function

        Public Function Add(ByVal pobjParams As Params) As String
            Dim lstrBackOffice As String = pobjParams.Value("fmusbackofficeid")
            If lstrBackOffice = "" Then lstrBackOffice = pobjParams.Value("userbackofficeid")
            Dim lstrFormula As String = pobjParams.Value("fmformula")
            SyncLock Store.Tables
                Dim lobjTable As Table = Store.GetTable("formula")
                Dim lobjRow As Dictionary(Of String, String) = lobjTable.FindById(pobjParams.Value("fmid"))
                If lobjRow Is Nothing Then
                    If lobjTable.Rows.Exists(Function(r) String.Equals(r("Name"), pobjParams.Value("fmname"), StringComparison.OrdinalIgnoreCase) AndAlso r("User") = BackOfficeOf(lstrBackOffice)) Then Return Reply.Fail("A formula with this name already exists")
                    lobjRow = lobjTable.Insert(New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase))
                End If
                lobjRow("Name") = pobjParams.Value("fmname")
                lobjRow("Formula") = lstrFormula
                lobjRow("Display Formula") = lstrFormula
                lobjRow("No of Legs") = pobjParams.Value("fmnooflegs")
                lobjRow("User") = BackOfficeOf(lstrBackOffice)
                Return Reply.List("Formula saved", mstrColumns, {lobjRow})
            End SyncLock
        End Function

        Public Function Delete(ByVal pobjParams As Params) As String
            SyncLock Store.Tables
                Dim lobjTable As Table = Store.GetTable("formula")
                Dim lobjRow As Dictionary(Of String, String) = lobjTable.FindById(pobjParams.Value("fmid"))
                If lobjRow Is Nothing Then Return Reply.Fail("Formula not found")
                lobjTable.Rows.Remove(lobjRow)
                Return Reply.Ok("Formula deleted")
            End SyncLock
        End Function

        Public Function List(ByVal pobjParams As Params) As String
            Dim lstrId As String = pobjParams.Value("fmid"), lstrName As String = pobjParams.Value("fmname")
            Dim lstrBackOffice As String = pobjParams.Value("fmusbackofficeid")
            If lstrBackOffice = "" Then lstrBackOffice = pobjParams.Value("userbackofficeid")
            SyncLock Store.Tables
                Dim lobjRows As List(Of Dictionary(Of String, String)) = Store.GetTable("formula").Rows.FindAll(Function(r) (lstrId = "" OrElse r("Id") = lstrId) AndAlso
                    (lstrName = "" OrElse String.Equals(r("Name"), lstrName, StringComparison.OrdinalIgnoreCase)) AndAlso
                    (lstrBackOffice = "" OrElse String.Equals(r("User"), BackOfficeOf(lstrBackOffice), StringComparison.OrdinalIgnoreCase)))
                Return Reply.List("", mstrColumns, lobjRows)
            End SyncLock
        End Function
    End Module

End Namespace
