' Part of the trading-server stand-in: the generic store behind Add/List/Edit/Delete servlets,
' the users and sessions, and the reply format the client's RecordHelper splits.
Imports System.IO
Imports System.Text

Namespace TradingServer

    ''' <summary>Builds replies: status record "code|message|count", then for lists four header rows (names, types, widths, positions) and the rows.</summary>
    Public Module Reply
        Public Function Clean(ByVal pstrValue As String) As String
            Return If(pstrValue, "").Replace("|", " ").Replace("~", " ")
        End Function

        Public Function Fail(ByVal pstrMessage As String) As String
            Return "1|" & Clean(pstrMessage) & "|0"
        End Function

        Public Function Ok(ByVal pstrMessage As String) As String
            Return "0|" & Clean(pstrMessage) & "|0"
        End Function

        ''' <summary>A list reply; with pblnTotalsRow the header carries a fifth field, the index of the totals row (blank: none), as the books read it,
        ''' and the reply ends with the totals record the books cut off before listing (blank: the stand-in keeps no totals).
        ''' Columns named in pobjHidden (the user's column choice, Screens.HiddenColumns) go as hidden ("H") at width 0.</summary>
        Public Function List(ByVal pstrMessage As String, ByVal pobjColumns As IList(Of String), ByVal pobjRows As IEnumerable(Of Dictionary(Of String, String)), Optional ByVal pblnTotalsRow As Boolean = False, Optional ByVal pobjHidden As ICollection(Of String) = Nothing) As String
            Dim lobjRows As New List(Of String)
            For Each lobjRow As Dictionary(Of String, String) In pobjRows
                Dim lobjFields As New List(Of String)
                For Each lstrColumn As String In pobjColumns
                    Dim lstrValue As String = Nothing
                    lobjRow.TryGetValue(lstrColumn, lstrValue)
                    lobjFields.Add(Clean(lstrValue))
                Next
                lobjRows.Add(String.Join("|", lobjFields))
            Next
            Dim lobjText As New StringBuilder
            lobjText.Append("0|").Append(Clean(pstrMessage)).Append("|").Append(lobjRows.Count).Append("|").Append(pobjColumns.Count)
            If pblnTotalsRow Then lobjText.Append("|")
            Dim lobjNames As New List(Of String), lobjTypes As New List(Of String), lobjWidths As New List(Of String), lobjPositions As New List(Of String)
            For lintI As Integer = 0 To pobjColumns.Count - 1
                lobjNames.Add(Clean(pobjColumns(lintI)))
                Dim lblnHidden As Boolean = pobjHidden IsNot Nothing AndAlso pobjHidden.Contains(pobjColumns(lintI))
                lobjTypes.Add(If(lblnHidden, "HLAO", "SLAO"))
                lobjWidths.Add(If(lblnHidden, "0", "80"))
                lobjPositions.Add(CStr(lintI + 1))
            Next
            lobjText.Append("~").Append(String.Join("|", lobjNames)).Append("~").Append(String.Join("|", lobjTypes))
            lobjText.Append("~").Append(String.Join("|", lobjWidths)).Append("~").Append(String.Join("|", lobjPositions))
            For Each lstrRow As String In lobjRows
                lobjText.Append("~").Append(lstrRow)
            Next
            If pblnTotalsRow Then lobjText.Append("~").Append(New String("|"c, Math.Max(0, pobjColumns.Count - 1)))
            Return lobjText.ToString
        End Function
    End Module

    ''' <summary>The request's pairs, looked up by a name with case, "f_" and punctuation ignored.</summary>
    Public Class Params
        Public ReadOnly Pairs As New List(Of KeyValuePair(Of String, String))

        Public Sub New(ByVal pobjPairs As IEnumerable(Of KeyValuePair(Of String, String)))
            For Each lobjPair As KeyValuePair(Of String, String) In pobjPairs
                If String.IsNullOrEmpty(lobjPair.Key) Then Continue For
                If String.Equals(lobjPair.Key, Setting("LOGINKEYNAME"), StringComparison.OrdinalIgnoreCase) Then Continue For
                If String.Equals(lobjPair.Key, Setting("THICKCLIENTPARAMETER"), StringComparison.OrdinalIgnoreCase) Then Continue For
                Pairs.Add(lobjPair)
            Next
        End Sub

        Public Shared Function Normal(ByVal pstrName As String) As String
            Dim lobjText As New StringBuilder
            For Each lchrChar As Char In pstrName.ToLower
                If Char.IsLetterOrDigit(lchrChar) Then lobjText.Append(lchrChar)
            Next
            Dim lstrName As String = lobjText.ToString
            If pstrName.ToLower.StartsWith("f_") Then lstrName = lstrName.Substring(1)
            Return lstrName
        End Function

        ''' <summary>The first value whose name is one of the names; then one whose name contains one of them (and none of pstrExclude).</summary>
        Public Function Find(ByVal pstrNames() As String, Optional ByVal pstrExclude() As String = Nothing) As String
            For Each lstrName As String In pstrNames
                For Each lobjPair As KeyValuePair(Of String, String) In Pairs
                    If Normal(lobjPair.Key) = lstrName AndAlso Not String.IsNullOrEmpty(lobjPair.Value) Then Return lobjPair.Value
                Next
            Next
            For Each lstrName As String In pstrNames
                For Each lobjPair As KeyValuePair(Of String, String) In Pairs
                    Dim lstrKey As String = Normal(lobjPair.Key)
                    If lstrKey.Contains(lstrName) AndAlso Not String.IsNullOrEmpty(lobjPair.Value) Then
                        If pstrExclude Is Nothing OrElse Not Array.Exists(pstrExclude, Function(x) lstrKey.Contains(x)) Then Return lobjPair.Value
                    End If
                Next
            Next
            Return Nothing
        End Function

        ''' <summary>The value Find gives for the name, trimmed; "" when there is none.</summary>
        Public Function Value(ByVal pstrName As String) As String
            Return If(Find({pstrName}), "").Trim
        End Function

        ''' <summary>The value of the parameter of this very name (case aside), trimmed; "" when there is none. For the names of numbered rows, where Value would give an empty row 1 the value of row 10.</summary>
        Public Function Exact(ByVal pstrName As String) As String
            Return If(Pairs.Find(Function(p) String.Equals(p.Key, pstrName, StringComparison.OrdinalIgnoreCase)).Value, "").Trim
        End Function
    End Class

    Public Class Session
        Public Key As String
        Public User As Dictionary(Of String, String)
        ''' <summary>The contracts opened (OPEN) and not yet closed as often (CLOSE or REMOVE), with the count of opens still standing: a quote (61) each poll.</summary>
        Public ReadOnly Subscriptions As New Dictionary(Of Contract, Integer)
        ''' <summary>The contracts opened with OPENMBP: a market-by-price message (60) each poll.</summary>
        Public ReadOnly DepthSubscriptions As New HashSet(Of Contract)
        ''' <summary>The contracts opened with OPENBSEAUCTION, by the token the auction screen keys them with: an auction picture (4141) each poll.</summary>
        Public ReadOnly AuctionSubscriptions As New Dictionary(Of String, Contract)
        Public ReadOnly Pending As New Queue(Of String)
        Public ReadOnly Property UserId As String
            Get
                Return User("Id")
            End Get
        End Property
    End Class

    ''' <summary>Users from users.txt (and those the client adds), and the logged-in sessions by login key.</summary>
    Public Module Users
        Public ReadOnly Columns As String() = {"Id", "LoginId", "Password", "Name", "UserType", "BackOfficeId"}
        Public ReadOnly Sessions As New Dictionary(Of String, Session)
        Private ReadOnly mobjRandom As New Random

        Public Sub Load(ByVal pstrFile As String)
            Dim lobjTable As Table = Store.GetTable("user")
            For Each lstrLine As String In File.ReadAllLines(pstrFile)
                If lstrLine.Trim.Length = 0 OrElse lstrLine.StartsWith("#") Then Continue For
                Dim lstrFields() As String = lstrLine.Split("|"c)
                Dim lobjRow As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
                For lintI As Integer = 0 To Math.Min(Columns.Length, lstrFields.Length) - 1
                    lobjRow(Columns(lintI)) = lstrFields(lintI).Trim
                Next
                lobjTable.Insert(lobjRow)
            Next
        End Sub

        Public Function Login(ByVal pobjParams As Params) As String
            Dim lstrLoginId As String = pobjParams.Find({"loginid", "userloginid", "username", "userid", "login", "user"}, {"password", "key"})
            Dim lstrPassword As String = pobjParams.Find({"password", "pwd", "userpassword"})
            If lstrLoginId Is Nothing Then Return Reply.Fail("Login id is missing")
            SyncLock Store.Tables
                For Each lobjUser As Dictionary(Of String, String) In Store.GetTable("user").Rows
                    If String.Equals(Books.Field(lobjUser, "LoginId"), lstrLoginId, StringComparison.OrdinalIgnoreCase) Then
                        If Books.Field(lobjUser, "Password") <> lstrPassword Then Exit For
                        Dim lobjSession As New Session With {.User = lobjUser}
                        lobjSession.Key = mobjRandom.Next().ToString("x8") & mobjRandom.Next().ToString("x8")
                        Sessions(lobjSession.Key) = lobjSession
                        Dim lobjRow As New Dictionary(Of String, String)(lobjUser, StringComparer.OrdinalIgnoreCase)
                        lobjRow.Remove("Password")
                        lobjRow("LoginKey") = lobjSession.Key
                        Return Reply.List("Login successful", {"Id", "LoginId", "Name", "UserType", "BackOfficeId", "LoginKey"}, {lobjRow})
                    End If
                Next
            End SyncLock
            Return Reply.Fail("Invalid login id or password")
        End Function

        Public Function SessionOf(ByVal pobjPairs As IEnumerable(Of KeyValuePair(Of String, String))) As Session
            For Each lobjPair As KeyValuePair(Of String, String) In pobjPairs
                If String.Equals(lobjPair.Key, Setting("LOGINKEYNAME"), StringComparison.OrdinalIgnoreCase) Then
                    SyncLock Store.Tables
                        Dim lobjSession As Session = Nothing
                        If lobjPair.Value IsNot Nothing AndAlso Sessions.TryGetValue(lobjPair.Value, lobjSession) Then Return lobjSession
                    End SyncLock
                End If
            Next
            Return Nothing
        End Function

        ''' <summary>Queues a broadcast message for every session of the user.</summary>
        Public Sub Notify(ByVal pstrUserId As String, ByVal pstrMessage As String)
            SyncLock Store.Tables
                Reports.Record(pstrUserId, pstrMessage)
                For Each lobjSession As Session In Sessions.Values
                    If lobjSession.UserId = pstrUserId Then lobjSession.Pending.Enqueue(pstrMessage)
                Next
            End SyncLock
        End Sub
    End Module

    ''' <summary>A list of rows with the union of their columns and an "Id" column numbered from 1.</summary>
    Public Class Table
        Public ReadOnly Columns As New List(Of String)
        Public ReadOnly Rows As New List(Of Dictionary(Of String, String))
        Private mintLastId As Integer

        Public Function Insert(ByVal pobjRow As Dictionary(Of String, String)) As Dictionary(Of String, String)
            Dim lintId As Integer
            If pobjRow.ContainsKey("Id") AndAlso Integer.TryParse(pobjRow("Id"), lintId) AndAlso lintId > 0 Then
                mintLastId = Math.Max(mintLastId, lintId)
            Else
                mintLastId += 1
                pobjRow("Id") = CStr(mintLastId)
            End If
            If Not Columns.Contains("Id") Then Columns.Insert(0, "Id")
            For Each lstrColumn As String In pobjRow.Keys
                If Not Columns.Exists(Function(c) String.Equals(c, lstrColumn, StringComparison.OrdinalIgnoreCase)) Then Columns.Add(lstrColumn)
            Next
            Rows.Add(pobjRow)
            Return pobjRow
        End Function

        Public Function FindById(ByVal pstrId As String) As Dictionary(Of String, String)
            Return Rows.Find(Function(r) r("Id") = pstrId)
        End Function
    End Class

    ''' <summary>Everything the client adds, by entity (the servlet name without its verb, singular, lower case).</summary>
    Public Module Store
        Public ReadOnly Tables As New Dictionary(Of String, Table)

        Public Function GetTable(ByVal pstrEntity As String) As Table
            SyncLock Tables
                Dim lobjTable As Table = Nothing
                If Not Tables.TryGetValue(pstrEntity, lobjTable) Then
                    lobjTable = New Table
                    Tables(pstrEntity) = lobjTable
                End If
                Return lobjTable
            End SyncLock
        End Function

        Private Function RowOf(ByVal pobjParams As Params) As Dictionary(Of String, String)
            Dim lobjRow As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            For Each lobjPair As KeyValuePair(Of String, String) In pobjParams.Pairs
                lobjRow(lobjPair.Key) = lobjPair.Value
            Next
            Return lobjRow
        End Function

        ''' <summary>The row the request names: by a value of its Id (any "...id" parameter whose value is a stored Id).</summary>
        Private Function Target(ByVal pobjTable As Table, ByVal pobjParams As Params) As Dictionary(Of String, String)
            Dim lstrId As String = pobjParams.Find({"id"})
            If lstrId IsNot Nothing AndAlso pobjTable.FindById(lstrId) IsNot Nothing Then Return pobjTable.FindById(lstrId)
            For Each lobjPair As KeyValuePair(Of String, String) In pobjParams.Pairs
                If Params.Normal(lobjPair.Key).EndsWith("id") AndAlso pobjTable.FindById(lobjPair.Value) IsNot Nothing Then Return pobjTable.FindById(lobjPair.Value)
            Next
            Return Nothing
        End Function

        Public Function Add(ByVal pstrEntity As String, ByVal pobjParams As Params, ByVal pobjSession As Session) As String
            SyncLock Tables
                Dim lobjTable As Table = GetTable(pstrEntity)
                Dim lobjRow As Dictionary(Of String, String) = RowOf(pobjParams)
                lobjRow.Remove("Id")
                lobjRow("CreatedBy") = pobjSession.User("LoginId")
                lobjTable.Insert(lobjRow)
                Return Reply.List("Record added successfully", lobjTable.Columns, {lobjRow})
            End SyncLock
        End Function

        Public Function Modify(ByVal pstrEntity As String, ByVal pobjParams As Params) As String
            SyncLock Tables
                Dim lobjTable As Table = GetTable(pstrEntity)
                Dim lobjRow As Dictionary(Of String, String) = Target(lobjTable, pobjParams)
                If lobjRow Is Nothing Then Return Reply.Fail("Record not found")
                For Each lobjPair As KeyValuePair(Of String, String) In pobjParams.Pairs
                    If Not String.Equals(lobjPair.Key, "Id", StringComparison.OrdinalIgnoreCase) Then
                        lobjRow(lobjPair.Key) = lobjPair.Value
                        If Not lobjTable.Columns.Exists(Function(c) String.Equals(c, lobjPair.Key, StringComparison.OrdinalIgnoreCase)) Then lobjTable.Columns.Add(lobjPair.Key)
                    End If
                Next
                Return Reply.List("Record modified successfully", lobjTable.Columns, {lobjRow})
            End SyncLock
        End Function

        Public Function Delete(ByVal pstrEntity As String, ByVal pobjParams As Params) As String
            SyncLock Tables
                Dim lobjTable As Table = GetTable(pstrEntity)
                Dim lobjRow As Dictionary(Of String, String) = Target(lobjTable, pobjParams)
                If lobjRow Is Nothing Then Return Reply.Fail("Record not found")
                lobjTable.Rows.Remove(lobjRow)
                Return Reply.List("Record deleted successfully", lobjTable.Columns, {lobjRow})
            End SyncLock
        End Function

        ''' <summary>The rows whose columns equal every non-empty parameter named like a column (values "ALL", "-1" and "0" don't filter).
        ''' The store keeps no totals: its header names no totals row and the list ends with its last row (or its header), as the list controls read
        ''' a list without totals (the last N records, every record after the header, or the first N).</summary>
        Public Function List(ByVal pstrEntity As String, ByVal pobjParams As Params) As String
            SyncLock Tables
                Dim lobjTable As Table = GetTable(pstrEntity)
                Dim lobjRows As New List(Of Dictionary(Of String, String))
                For Each lobjRow As Dictionary(Of String, String) In lobjTable.Rows
                    Dim lblnMatch As Boolean = True
                    For Each lobjPair As KeyValuePair(Of String, String) In pobjParams.Pairs
                        Dim lstrValue As String = If(lobjPair.Value, "").Trim
                        If lstrValue = "" OrElse lstrValue.ToUpper = "ALL" OrElse lstrValue = "-1" OrElse lstrValue = "0" Then Continue For
                        If lobjRow.ContainsKey(lobjPair.Key) AndAlso Not String.Equals(lobjRow(lobjPair.Key), lstrValue, StringComparison.OrdinalIgnoreCase) Then lblnMatch = False
                    Next
                    If lblnMatch Then lobjRows.Add(lobjRow)
                Next
                Dim lobjColumns As New List(Of String)(lobjTable.Columns)
                If pstrEntity = "user" Then lobjColumns.Remove("Password")
                Return Reply.List("", lobjColumns, lobjRows)
            End SyncLock
        End Function
    End Module

End Namespace
