' Part of the trading-server stand-in: the profiles of the admin's profile screen, kept in the store
' ("profile": PFName, PFDescription, PFRowState) and answered in the layouts that screen reads.
Imports System.Text

Namespace TradingServer

    Public Module Profiles
        Private Function ProfileOf(ByVal pobjParams As Params) As Dictionary(Of String, String)
            Return Store.GetTable("profile").FindById(If(pobjParams.Find({"pfid"}), "").Trim)
        End Function

        ''' <summary>SearchProfile: "0||n" and one record per profile whose name starts with PROFILENAME (id|name|description).</summary>
        Public Function Search(ByVal pobjParams As Params) As String
            SyncLock Store.Tables
                Dim lstrName As String = If(pobjParams.Find({"profilename"}), "").Trim
                Dim lobjProfiles As List(Of Dictionary(Of String, String)) = Store.GetTable("profile").Rows.FindAll(Function(p) p("PFName").StartsWith(lstrName, StringComparison.OrdinalIgnoreCase))
                Dim lobjText As New StringBuilder("0||" & lobjProfiles.Count)
                For Each p As Dictionary(Of String, String) In lobjProfiles
                    lobjText.Append("~").Append(p("Id")).Append("|").Append(Reply.Clean(p("PFName"))).Append("|").Append(Reply.Clean(p("PFDescription")))
                Next
                Return lobjText.ToString
            End SyncLock
        End Function

        ''' <summary>GetProfiledetails: the names in record 2 and the profile in record 3.</summary>
        Public Function Details(ByVal pobjParams As Params) As String
            SyncLock Store.Tables
                Dim p As Dictionary(Of String, String) = ProfileOf(pobjParams)
                If p Is Nothing Then Return Reply.Fail("Profile not found")
                Return "0||1~~PFID|PFName|PFDescription|PFROWSTATE~" & p("Id") & "|" & Reply.Clean(p("PFName")) & "|" & Reply.Clean(p("PFDescription")) & "|" & p("PFRowState")
            End SyncLock
        End Function

        ''' <summary>AddProfile / EditProfile: name and description; the reply carries the id and row state (add: record 2 id|row state; edit: record 2 the row state).</summary>
        Public Function Save(ByVal pobjParams As Params, ByVal pblnAdd As Boolean) As String
            SyncLock Store.Tables
                Dim lobjTable As Table = Store.GetTable("profile")
                Dim lstrName As String = If(pobjParams.Find({"pfname"}), "").Trim
                If lstrName.Length = 0 Then Return Reply.Fail("Please enter the profile name")
                Dim p As Dictionary(Of String, String) = If(pblnAdd, New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase), ProfileOf(pobjParams))
                If p Is Nothing Then Return Reply.Fail("Profile not found")
                If lobjTable.Rows.Exists(Function(r) r IsNot p AndAlso String.Equals(r("PFName"), lstrName, StringComparison.OrdinalIgnoreCase)) Then Return Reply.Fail("Profile " & lstrName & " already exists")
                p("PFName") = lstrName
                p("PFDescription") = If(pobjParams.Find({"pfdescription"}), "")
                If pblnAdd Then
                    p("PFRowState") = "1"
                    lobjTable.Insert(p)
                    Return "0|Profile " & Reply.Clean(lstrName) & " added|1~~" & p("Id") & "|" & p("PFRowState")
                End If
                p("PFRowState") = CStr(CInt(Val(p("PFRowState"))) + 1)
                Return "0|Profile " & Reply.Clean(lstrName) & " modified|1~~" & p("PFRowState")
            End SyncLock
        End Function

        Public Function Delete(ByVal pobjParams As Params) As String
            SyncLock Store.Tables
                Dim p As Dictionary(Of String, String) = ProfileOf(pobjParams)
                If p Is Nothing Then Return Reply.Fail("Profile not found")
                Store.GetTable("profile").Rows.Remove(p)
                Return Reply.Ok("Profile " & p("PFName") & " deleted")
            End SyncLock
        End Function
    End Module

End Namespace
