' Part of the trading-server stand-in: roles and actions for the admin's roles screen. The action
' catalogue is data/actions.txt (id|text); roles ("role"), their granted or refused actions
' ("roleaction"), the users' roles (the user row's "Roles", a comma list of role ids) and the actions
' granted or refused to a user itself ("useraction") are kept in the store. Replies are in the
' column-wise and row-wise layouts that screen and the roles' users screen read.
Imports System.IO
Imports System.Text

Namespace TradingServer

    Public Module Roles
        Private mobjActions As List(Of String())

        Private Function Actions() As List(Of String())
            If mobjActions Is Nothing Then
                mobjActions = New List(Of String())
                Dim lstrFile As String = Path.Combine(DataFolder, "actions.txt")
                If File.Exists(lstrFile) Then
                    For Each lstrLine As String In File.ReadAllLines(lstrFile)
                        If lstrLine.Trim.Length = 0 OrElse lstrLine.StartsWith("#") OrElse Not lstrLine.Contains("|") Then Continue For
                        mobjActions.Add(lstrLine.Split(New Char() {"|"c}, 2))
                    Next
                End If
            End If
            Return mobjActions
        End Function

        ''' <summary>GetActions: "0|msg|n", then the ids in one record and the texts in the next.</summary>
        Public Function GetActions() As String
            Return "0||" & Actions.Count & "~" & String.Join("|", Actions.ConvertAll(Function(a) a(0))) & "~" & String.Join("|", Actions.ConvertAll(Function(a) Reply.Clean(a(1))))
        End Function

        ''' <summary>ListRoles: the roles whose name starts with ROLENAME, ids in one record and names in the next.</summary>
        Public Function ListRoles(ByVal pobjParams As Params) As String
            SyncLock Store.Tables
                Dim lstrName As String = If(pobjParams.Find({"rolename"}), "").Trim
                Dim lobjRoles As List(Of Dictionary(Of String, String)) = Store.GetTable("role").Rows.FindAll(Function(r) r("RLName").StartsWith(lstrName, StringComparison.OrdinalIgnoreCase))
                Return "0||" & lobjRoles.Count & "~" & String.Join("|", lobjRoles.ConvertAll(Function(r) r("Id"))) & "~" & String.Join("|", lobjRoles.ConvertAll(Function(r) Reply.Clean(r("RLName"))))
            End SyncLock
        End Function

        Private Function RoleOf(ByVal pobjParams As Params) As Dictionary(Of String, String)
            Return Store.GetTable("role").FindById(If(pobjParams.Find({"rlid"}), "").Trim)
        End Function

        Private Function RoleActions(ByVal pstrRoleId As String) As List(Of Dictionary(Of String, String))
            Return Store.GetTable("roleaction").Rows.FindAll(Function(a) a("RoleId") = pstrRoleId)
        End Function

        ''' <summary>GetRoleDetails: one record per action of the role (id|action id|grant|row state), then the role's row state|created by|id.</summary>
        Public Function RoleDetails(ByVal pobjParams As Params) As String
            SyncLock Store.Tables
                Dim lobjRole As Dictionary(Of String, String) = RoleOf(pobjParams)
                If lobjRole Is Nothing Then Return Reply.Fail("Role not found")
                Dim lobjActions As List(Of Dictionary(Of String, String)) = RoleActions(lobjRole("Id"))
                Dim lobjText As New StringBuilder("0||" & lobjActions.Count)
                For Each a As Dictionary(Of String, String) In lobjActions
                    lobjText.Append("~").Append(a("Id")).Append("|").Append(a("RAAcId")).Append("|").Append(a("RAGrant")).Append("|").Append(a("RARowState"))
                Next
                Return lobjText.Append("~").Append(lobjRole("RLRowState")).Append("|").Append(lobjRole("RLCreatedBy")).Append("|").Append(lobjRole("Id")).ToString
            End SyncLock
        End Function

        ''' <summary>
        ''' AddRole / EditRole: the role's name and its ROWCOUNT actions (RAAcId0.., RAGrant0..); the actions
        ''' sent replace the role's. Reply: one record per action (id|action id|row state), then the role's
        ''' row state|created by|id.
        ''' </summary>
        Public Function SaveRole(ByVal pobjParams As Params, ByVal pobjSession As Session, ByVal pblnAdd As Boolean) As String
            SyncLock Store.Tables
                Dim lobjTable As Table = Store.GetTable("role")
                Dim lstrName As String = If(pobjParams.Find({"rlname"}), "").Trim
                If lstrName.Length = 0 Then Return Reply.Fail("Please enter the role name")
                Dim lobjRole As Dictionary(Of String, String) = If(pblnAdd, New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase), RoleOf(pobjParams))
                If lobjRole Is Nothing Then Return Reply.Fail("Role not found")
                If lobjTable.Rows.Exists(Function(r) r IsNot lobjRole AndAlso String.Equals(r("RLName"), lstrName, StringComparison.OrdinalIgnoreCase)) Then Return Reply.Fail("Role " & lstrName & " already exists")
                lobjRole("RLName") = lstrName
                If pblnAdd Then
                    lobjRole("RLRowState") = "1"
                    lobjRole("RLCreatedBy") = pobjSession.User("LoginId")
                    lobjTable.Insert(lobjRole)
                Else
                    lobjRole("RLRowState") = CStr(CInt(Val(lobjRole("RLRowState"))) + 1)
                End If
                Dim lobjActions As Table = Store.GetTable("roleaction")
                lobjActions.Rows.RemoveAll(Function(a) a("RoleId") = lobjRole("Id"))
                Dim lintCount As Integer = CInt(Val(pobjParams.Find({"rowcount"})))
                Dim lobjText As New StringBuilder
                For lintI As Integer = 0 To lintCount - 1
                    Dim lstrActionId As String = pobjParams.Find({"raacid" & lintI})
                    If lstrActionId Is Nothing Then Continue For
                    Dim a As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {{"RoleId", lobjRole("Id")}, {"RAAcId", lstrActionId}, {"RAGrant", If(pobjParams.Find({"ragrant" & lintI}), "0")}, {"RARowState", "1"}}
                    lobjActions.Insert(a)
                    lobjText.Append("~").Append(a("Id")).Append("|").Append(lstrActionId).Append("|").Append(a("RARowState"))
                Next
                Return "0|Role " & Reply.Clean(lstrName) & If(pblnAdd, " added", " modified") & "|" & RoleActions(lobjRole("Id")).Count & lobjText.ToString &
                    "~" & lobjRole("RLRowState") & "|" & lobjRole("RLCreatedBy") & "|" & lobjRole("Id")
            End SyncLock
        End Function

        Public Function DeleteRole(ByVal pobjParams As Params) As String
            SyncLock Store.Tables
                Dim lobjRole As Dictionary(Of String, String) = RoleOf(pobjParams)
                If lobjRole Is Nothing Then Return Reply.Fail("Role not found")
                Store.GetTable("role").Rows.Remove(lobjRole)
                Store.GetTable("roleaction").Rows.RemoveAll(Function(a) a("RoleId") = lobjRole("Id"))
                Return Reply.Ok("Role " & lobjRole("RLName") & " deleted")
            End SyncLock
        End Function

        ''' <summary>The user whose back office id or login id is the one given.</summary>
        Private Function UserOf(ByVal pobjParams As Params) As Dictionary(Of String, String)
            Dim lstrId As String = If(pobjParams.Find({"usbackofficeid", "usloginid"}), "").Trim
            Return Store.GetTable("user").Rows.Find(Function(u) String.Equals(Books.Field(u, "USBackOfficeId", "BackOfficeId"), lstrId, StringComparison.OrdinalIgnoreCase) OrElse
                                                         String.Equals(Books.Field(u, "USLoginId", "LoginId"), lstrId, StringComparison.OrdinalIgnoreCase))
        End Function

        ''' <summary>ListUserRoles: one record per role of the user (id|name); with ROID, one record per user of that role (association id|user id|login id|row state).</summary>
        Public Function UserRoles(ByVal pobjParams As Params) As String
            SyncLock Store.Tables
                If pobjParams.Find({"roid"}) IsNot Nothing Then Return RoleUsers(pobjParams)
                Dim u As Dictionary(Of String, String) = UserOf(pobjParams)
                If u Is Nothing Then Return Reply.Fail("User not found")
                Dim lobjRoles As New List(Of Dictionary(Of String, String))
                For Each lstrId As String In Books.Field(u, "Roles").Split(New Char() {","c}, StringSplitOptions.RemoveEmptyEntries)
                    Dim lobjRole As Dictionary(Of String, String) = Store.GetTable("role").FindById(lstrId.Trim)
                    If lobjRole IsNot Nothing Then lobjRoles.Add(lobjRole)
                Next
                Dim lobjText As New StringBuilder("0||" & lobjRoles.Count)
                For Each lobjRole As Dictionary(Of String, String) In lobjRoles
                    lobjText.Append("~").Append(lobjRole("Id")).Append("|").Append(Reply.Clean(lobjRole("RLName")))
                Next
                Return lobjText.ToString
            End SyncLock
        End Function

        ''' <summary>EditUserroles: the user's roles become those of USERADDROLES (the roles assigned now).</summary>
        Public Function SaveUserRoles(ByVal pobjParams As Params) As String
            SyncLock Store.Tables
                Dim u As Dictionary(Of String, String) = UserOf(pobjParams)
                If u Is Nothing Then Return Reply.Fail("User not found")
                u("Roles") = If(pobjParams.Find({"useraddroles"}), "")
                Return Reply.Ok("Roles of " & Books.Field(u, "USLoginId", "LoginId") & " saved")
            End SyncLock
        End Function
        ''' <summary>The users whose back office id, login id or first name (the pattern sent) starts with the value sent.</summary>
        Private Function UsersLike(ByVal pobjParams As Params, ByVal pobjFilter As Predicate(Of Dictionary(Of String, String))) As List(Of Dictionary(Of String, String))
            Dim lstrColumn As String = "USLoginId", lstrValue As String = ""
            For Each lobjPattern As String() In {New String() {"userbackofficeid", "USBackOfficeId"}, New String() {"userloginid", "USLoginId"}, New String() {"userfirstname", "USFirstName"}}
                If pobjParams.Pairs.Exists(Function(p) p.Key IsNot Nothing AndAlso Params.Normal(p.Key) = lobjPattern(0)) Then
                    lstrColumn = lobjPattern(1)
                    lstrValue = If(pobjParams.Find({lobjPattern(0)}), "").Trim
                End If
            Next
            Return Store.GetTable("user").Rows.FindAll(Function(u) pobjFilter(u) AndAlso UserMaster.UserValue(u, lstrColumn).StartsWith(lstrValue, StringComparison.OrdinalIgnoreCase))
        End Function

        ''' <summary>SearchUsers: the users of the pattern sent, ids in one record and login ids in the next.</summary>
        Public Function SearchUsers(ByVal pobjParams As Params) As String
            SyncLock Store.Tables
                Dim lobjUsers As List(Of Dictionary(Of String, String)) = UsersLike(pobjParams, Function(u) True)
                Return "0||" & lobjUsers.Count & "~" & String.Join("|", lobjUsers.ConvertAll(Function(u) u("Id"))) & "~" & String.Join("|", lobjUsers.ConvertAll(Function(u) Reply.Clean(UserMaster.UserValue(u, "USLoginId"))))
            End SyncLock
        End Function

        Private Function RoleUsers(ByVal pobjParams As Params) As String
            Dim lstrRoleId As String = pobjParams.Find({"roid"}).Trim
            Dim lobjUsers As List(Of Dictionary(Of String, String)) = UsersLike(pobjParams, Function(u) Books.Field(u, "Roles").Split(","c).Contains(lstrRoleId))
            Dim lobjText As New StringBuilder("0||" & lobjUsers.Count)
            For Each u As Dictionary(Of String, String) In lobjUsers
                lobjText.Append("~").Append(lstrRoleId & "-" & u("Id")).Append("|").Append(u("Id")).Append("|").Append(Reply.Clean(UserMaster.UserValue(u, "USLoginId"))).Append("|1")
            Next
            Return lobjText.ToString
        End Function

        ''' <summary>EditRoleUsers: the users of roleaddusers get the role ROID, those of roledeleteusers lose it.</summary>
        Public Function SaveRoleUsers(ByVal pobjParams As Params) As String
            SyncLock Store.Tables
                Dim lstrRoleId As String = If(pobjParams.Find({"roid"}), "").Trim
                If Store.GetTable("role").FindById(lstrRoleId) Is Nothing Then Return Reply.Fail("Role not found")
                Dim lobjAdd As String() = If(pobjParams.Find({"roleaddusers"}), "").Split(","c), lobjDelete As String() = If(pobjParams.Find({"roledeleteusers"}), "").Split(","c)
                For Each u As Dictionary(Of String, String) In Store.GetTable("user").Rows
                    Dim lobjRoles As New List(Of String)(Books.Field(u, "Roles").Split(New Char() {","c}, StringSplitOptions.RemoveEmptyEntries))
                    If lobjAdd.Contains(u("Id")) AndAlso Not lobjRoles.Contains(lstrRoleId) Then lobjRoles.Add(lstrRoleId)
                    If lobjDelete.Contains(u("Id")) Then lobjRoles.Remove(lstrRoleId)
                    u("Roles") = String.Join(",", lobjRoles)
                Next
                Return Reply.Ok("Users of the role saved")
            End SyncLock
        End Function
        ''' <summary>ListUserActions: one record per action granted (0) or refused (1) to the user itself (id|action id|grant|row state).</summary>
        Public Function UserActions(ByVal pobjParams As Params) As String
            SyncLock Store.Tables
                Dim u As Dictionary(Of String, String) = UserOf(pobjParams)
                If u Is Nothing Then Return Reply.Fail("User not found")
                Dim lobjActions As List(Of Dictionary(Of String, String)) = Store.GetTable("useraction").Rows.FindAll(Function(a) a("UserId") = u("Id"))
                Dim lobjText As New StringBuilder("0||" & lobjActions.Count)
                For Each a As Dictionary(Of String, String) In lobjActions
                    lobjText.Append("~").Append(a("Id")).Append("|").Append(a("UACCAcId")).Append("|").Append(a("UACCGrant")).Append("|").Append(a("UACRowState"))
                Next
                Return lobjText.ToString
            End SyncLock
        End Function

        ''' <summary>EditUseractions: the user's ROWCOUNT actions (UACCAcId0.., UACCGrant0..) replace its own; one record per action (id|action id|row state).</summary>
        Public Function SaveUserActions(ByVal pobjParams As Params) As String
            SyncLock Store.Tables
                Dim u As Dictionary(Of String, String) = UserOf(pobjParams)
                If u Is Nothing Then Return Reply.Fail("User not found")
                Dim lobjTable As Table = Store.GetTable("useraction")
                lobjTable.Rows.RemoveAll(Function(a) a("UserId") = u("Id"))
                Dim lintCount As Integer = CInt(Val(pobjParams.Find({"rowcount"})))
                Dim lobjText As New StringBuilder
                Dim lintSaved As Integer
                For lintI As Integer = 0 To lintCount - 1
                    Dim lstrActionId As String = pobjParams.Find({"uaccacid" & lintI})
                    If lstrActionId Is Nothing Then Continue For
                    Dim a As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {{"UserId", u("Id")}, {"UACCAcId", lstrActionId}, {"UACCGrant", If(pobjParams.Find({"uaccgrant" & lintI}), "0")}, {"UACRowState", "1"}}
                    lobjTable.Insert(a)
                    lintSaved += 1
                    lobjText.Append("~").Append(a("Id")).Append("|").Append(lstrActionId).Append("|").Append(a("UACRowState"))
                Next
                Return "0|Actions of " & Reply.Clean(Books.Field(u, "USLoginId", "LoginId")) & " saved|" & lintSaved & lobjText.ToString
            End SyncLock
        End Function
    End Module

End Namespace
