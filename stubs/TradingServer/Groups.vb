' Part of the trading-server stand-in: user groups (the admin's group users screen) and the users an
' employee looks after (the employee users screen). Groups are the store's "group" table, a group's
' members its "Members" (comma list of user ids); an employee's users are the employee row's
' "EmployeeUsers". Users are listed as USId|USFirstName|USLastName|USLoginId|USBackOfficeId rows:
' with a blank record and the names in front of them for the group screen, rows only for the
' employee screen (it puts its own names in front).
Imports System.Text

Namespace TradingServer

    Public Module Groups
        Private ReadOnly mstrUserColumns As String() = {"USId", "USFirstName", "USLastName", "USLoginId", "USBackOfficeId"}

        Private Function Ids(ByVal pstrList As String) As List(Of String)
            Return New List(Of String)(Array.ConvertAll(If(pstrList, "").Split(New Char() {","c}, StringSplitOptions.RemoveEmptyEntries), Function(s) s.Trim))
        End Function

        ''' <summary>The list with the ids of pstrAdd added and those of pstrRemove removed.</summary>
        Private Function Change(ByVal pstrList As String, ByVal pstrAdd As String, ByVal pstrRemove As String) As String
            Dim lobjIds As List(Of String) = Ids(pstrList)
            For Each lstrId As String In Ids(pstrAdd)
                If Not lobjIds.Contains(lstrId) Then lobjIds.Add(lstrId)
            Next
            For Each lstrId As String In Ids(pstrRemove) : lobjIds.Remove(lstrId) : Next
            Return String.Join(",", lobjIds)
        End Function

        ''' <summary>The users that match the search field sent (a US... name with a value: the start of that value).</summary>
        Private Function Matching(ByVal pobjParams As Params, ByVal pobjFilter As Predicate(Of Dictionary(Of String, String))) As List(Of Dictionary(Of String, String))
            Return Store.GetTable("user").Rows.FindAll(Function(u)
                                                           If Not pobjFilter(u) Then Return False
                                                           For Each lobjPair As KeyValuePair(Of String, String) In pobjParams.Pairs
                                                               If lobjPair.Key Is Nothing OrElse Not lobjPair.Key.StartsWith("US", StringComparison.OrdinalIgnoreCase) OrElse String.Equals(lobjPair.Key, "USType", StringComparison.OrdinalIgnoreCase) Then Continue For
                                                               If String.IsNullOrEmpty(lobjPair.Value) Then Continue For
                                                               If Not UserMaster.UserValue(u, lobjPair.Key).StartsWith(lobjPair.Value.Trim, StringComparison.OrdinalIgnoreCase) Then Return False
                                                           Next
                                                           Return True
                                                       End Function)
        End Function

        Private Function UserRows(ByVal pstrHead As String, ByVal pobjUsers As List(Of Dictionary(Of String, String))) As String
            Dim lobjText As New StringBuilder("0||" & pobjUsers.Count & pstrHead)
            For Each u As Dictionary(Of String, String) In pobjUsers
                lobjText.Append("~").Append(String.Join("|", Array.ConvertAll(mstrUserColumns, Function(c) Reply.Clean(UserMaster.UserValue(u, c)))))
            Next
            Return lobjText.ToString
        End Function

        Private Function GroupOf(ByVal pobjParams As Params) As Dictionary(Of String, String)
            Return Store.GetTable("group").FindById(If(pobjParams.Find({"grid"}), "").Trim)
        End Function

        ''' <summary>ListGroups: the groups whose name starts with GRNAME (id|name from record 3).</summary>
        Public Function ListGroups(ByVal pobjParams As Params) As String
            SyncLock Store.Tables
                Dim lstrName As String = If(pobjParams.Find({"grname"}), "").Trim
                Dim lobjGroups As List(Of Dictionary(Of String, String)) = Store.GetTable("group").Rows.FindAll(Function(g) g("GRName").StartsWith(lstrName, StringComparison.OrdinalIgnoreCase))
                If lobjGroups.Count = 0 Then Return Reply.Fail("No groups found")
                Dim lobjText As New StringBuilder("0||" & lobjGroups.Count & "~~GRId|GRName")
                For Each g As Dictionary(Of String, String) In lobjGroups
                    lobjText.Append("~").Append(g("Id")).Append("|").Append(Reply.Clean(g("GRName")))
                Next
                Return lobjText.ToString
            End SyncLock
        End Function

        Public Function AddGroup(ByVal pobjParams As Params) As String
            SyncLock Store.Tables
                Dim lstrName As String = If(pobjParams.Find({"grname"}), "").Trim
                If lstrName.Length = 0 Then Return Reply.Fail("Please enter the group name")
                Dim lobjTable As Table = Store.GetTable("group")
                If lobjTable.Rows.Exists(Function(g) String.Equals(g("GRName"), lstrName, StringComparison.OrdinalIgnoreCase)) Then Return Reply.Fail("Group " & lstrName & " already exists")
                lobjTable.Insert(New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {{"GRName", lstrName}, {"Members", ""}})
                Return Reply.Ok("Group " & lstrName & " added")
            End SyncLock
        End Function

        ''' <summary>ListGroupUsers: the group's members, or (SearchUnassignedUsers Y) the users outside it.</summary>
        Public Function ListGroupUsers(ByVal pobjParams As Params) As String
            SyncLock Store.Tables
                Dim lobjGroup As Dictionary(Of String, String) = GroupOf(pobjParams)
                If lobjGroup Is Nothing Then Return Reply.Fail("Group not found")
                Dim lobjMembers As List(Of String) = Ids(lobjGroup("Members"))
                Dim lblnOutside As Boolean = String.Equals(pobjParams.Find({"searchunassignedusers"}), "Y", StringComparison.OrdinalIgnoreCase)
                Dim lobjUsers As List(Of Dictionary(Of String, String)) = Matching(pobjParams, Function(u) lobjMembers.Contains(u("Id")) <> lblnOutside)
                If lobjUsers.Count = 0 Then Return Reply.Fail("No users found")
                Return UserRows("~~" & String.Join("|", mstrUserColumns), lobjUsers)
            End SyncLock
        End Function

        ''' <summary>SaveGroupUsers: AddGroupUSIds join the group GRID, RemoveGroupUSIds leave it.</summary>
        Public Function SaveGroupUsers(ByVal pobjParams As Params) As String
            SyncLock Store.Tables
                Dim lobjGroup As Dictionary(Of String, String) = GroupOf(pobjParams)
                If lobjGroup Is Nothing Then Return Reply.Fail("Group not found")
                lobjGroup("Members") = Change(lobjGroup("Members"), pobjParams.Find({"addgroupusids"}), pobjParams.Find({"removegroupusids"}))
                Return Reply.Ok("Group " & lobjGroup("GRName") & " saved")
            End SyncLock
        End Function

        Private Function EmployeeOf(ByVal pobjParams As Params) As Dictionary(Of String, String)
            Return Store.GetTable("user").FindById(If(pobjParams.Find({"employeeuserid"}), "").Trim)
        End Function

        ''' <summary>ListEmployees: the users of the type sent (USType 2 the employees; 1 the users, without those the employee EMPLOYEEUSERID already has).</summary>
        Public Function ListEmployees(ByVal pobjParams As Params) As String
            SyncLock Store.Tables
                Dim lstrType As String = If(pobjParams.Find({"ustype"}), "").Trim
                Dim lobjEmployee As Dictionary(Of String, String) = EmployeeOf(pobjParams)
                Dim lobjHas As List(Of String) = Ids(If(lobjEmployee Is Nothing, "", Books.Field(lobjEmployee, "EmployeeUsers")))
                Return UserRows("", Matching(pobjParams, Function(u) UserMaster.UserValue(u, "USType") = lstrType AndAlso Not lobjHas.Contains(u("Id"))))
            End SyncLock
        End Function

        ''' <summary>ListEmployeeUser: the users the employee EMPLOYEEUSERID looks after.</summary>
        Public Function ListEmployeeUsers(ByVal pobjParams As Params) As String
            SyncLock Store.Tables
                Dim lobjEmployee As Dictionary(Of String, String) = EmployeeOf(pobjParams)
                If lobjEmployee Is Nothing Then Return Reply.Fail("Employee not found")
                Dim lobjHas As List(Of String) = Ids(Books.Field(lobjEmployee, "EmployeeUsers"))
                Return UserRows("", Matching(pobjParams, Function(u) lobjHas.Contains(u("Id"))))
            End SyncLock
        End Function

        ''' <summary>EditEmployeeUsers: EMPLOYEEADDUSERS given to, EMPLOYEEDELETEUSERS taken from the employee EMPLOYEEUSERID.</summary>
        Public Function SaveEmployeeUsers(ByVal pobjParams As Params) As String
            SyncLock Store.Tables
                Dim lobjEmployee As Dictionary(Of String, String) = EmployeeOf(pobjParams)
                If lobjEmployee Is Nothing Then Return Reply.Fail("Employee not found")
                lobjEmployee("EmployeeUsers") = Change(Books.Field(lobjEmployee, "EmployeeUsers"), pobjParams.Find({"employeeaddusers"}), pobjParams.Find({"employeedeleteusers"}))
                Return Reply.Ok("Users of " & Books.Field(lobjEmployee, "LoginId") & " saved")
            End SyncLock
        End Function
    End Module

End Namespace
