' Part of the trading-server stand-in: Admin > Exchange Limit, answered from the limits the screen sets and
' from what the stand-in holds. AddExchangeLimits stores a limit (LIMITVALUE): with MEMBER_TYPE C the limit of
' the trading member TMGRPCODE names (the upload's release, the member's modify window); else the limit of
' group TMGRPCODE for the member TMCODEFORAUTOGROUPLIMIT names, or for the one who sets it (the group tab's Set
' Limit). RptColateralFetch lists the trading members (membertype C: every client and every member given a
' limit; TM: the codes tmcode lists) with the margin their positions use (Margins) and their limit, and in the
' header the collateral (the users' deposits) and the margin all use; RptColateral the group limits;
' RptColateralDetails each deposit's collateral; RptUseMTMDetails each client's MTM from its positions.
' GetCollaterals and GetUSEMTM (Query To Exchange) are taken: there is no exchange behind the stand-in, and the
' lists above are always current. VALUES_IN_LAKHS Y gives amounts in lakhs.
Imports System.Globalization

Namespace TradingServer

    Public Module ExchangeLimits
        Private Const LAKH As Decimal = 100000D
        Private ReadOnly mstrMemberColumns As String() = {"Sr No", "TM Code", "TM Name", "Used Limit", "Total Limit", "Remaining Limit"}
        Private ReadOnly mstrGroupColumns As String() = {"Sr No", "Group Code", "Member Code", "Limit", "Clearing Limit", "ELM Margin", "Used Limit", "Remaining Limit", "Set By"}
        Private ReadOnly mstrCollateralColumns As String() = {"Sr No", "Client Code", "Client Name", "Collateral", "Margin Used", "Free Collateral"}
        Private ReadOnly mstrMTMColumns As String() = {"Sr No", "Client Code", "Client Name", "Buy Value", "Sell Value", "MTM"}
        Private ReadOnly mstrQueryTypes As String() = {"CM_LIMITS", "GRP_LIMITS", "CM_DTLS"}
        ''' <summary>The trading members' limits, by code (upper case).</summary>
        Private ReadOnly mobjMemberLimits As New Dictionary(Of String, Decimal)
        ''' <summary>The group limits, by group code and member code, as the screen set them.</summary>
        Private ReadOnly mobjGroupLimits As New Dictionary(Of String, Dictionary(Of String, String))

        ''' <summary>An amount as the list shows it: in lakhs when VALUES_IN_LAKHS is Y.</summary>
        Private Function Amount(ByVal pobjParams As Params, ByVal pdecValue As Decimal) As String
            Return Market.Txt(If(pobjParams.Value("valuesinlakhs").ToUpper = "Y", Math.Round(pdecValue / LAKH, 4), pdecValue))
        End Function

        ''' <summary>The margin the user's open positions use (Nothing: no such user, none).</summary>
        Private Function MarginUsed(ByVal pobjUser As Dictionary(Of String, String), ByVal pobjSession As Session) As Decimal
            If pobjUser Is Nothing Then Return 0D
            Return Books.NetPositionRows(pobjUser, pobjSession.UserId).Sum(Function(p) Market.Dec(Margins.MarginRow(p)("Margin")))
        End Function

        ''' <summary>The margin all users' open positions use.</summary>
        Private Function MarginUsedByAll(ByVal pobjSession As Session) As Decimal
            Return Store.GetTable("user").Rows.Sum(Function(u) MarginUsed(u, pobjSession))
        End Function

        Private Function Clients() As List(Of Dictionary(Of String, String))
            Return Store.GetTable("user").Rows.FindAll(Function(u) Books.Field(u, "UserType", "USUserType") = "1")
        End Function

        ''' <summary>AddExchangeLimits: stores the limit (see the top of this file).</summary>
        Public Function Add(ByVal pobjParams As Params, ByVal pobjSession As Session) As String
            Dim ldecLimit As Decimal
            If Not Decimal.TryParse(pobjParams.Value("limitvalue"), NumberStyles.Number, CultureInfo.InvariantCulture, ldecLimit) OrElse ldecLimit < 0 Then Return Reply.Fail("Enter a valid limit value")
            Dim lstrCode As String = pobjParams.Value("tmgrpcode").ToUpper
            If lstrCode = "" Then Return Reply.Fail("Select Trading Member")
            SyncLock Store.Tables
                If pobjParams.Value("membertype").ToUpper = "C" Then
                    mobjMemberLimits(lstrCode) = ldecLimit
                    Return Reply.Ok("Limit of " & lstrCode & " set to " & Market.Txt(ldecLimit))
                End If
                Dim lstrMember As String = pobjParams.Value("tmcodeforautogrouplimit").ToUpper
                If lstrMember = "" Then lstrMember = pobjSession.User("LoginId").ToUpper
                mobjGroupLimits(lstrCode & "^" & lstrMember) = New Dictionary(Of String, String) From {{"Group Code", lstrCode}, {"Member Code", lstrMember},
                    {"Limit", Market.Txt(ldecLimit)}, {"Clearing Limit", pobjParams.Value("clearinglimitvalue")}, {"ELM Margin", pobjParams.Value("cmelmmarginflag")}, {"Set By", pobjSession.User("LoginId")}}
                Return Reply.Ok("Limit of group " & lstrCode & " of " & lstrMember & " set to " & Market.Txt(ldecLimit))
            End SyncLock
        End Function

        ''' <summary>RptColateralFetch: a row per trading member, the collateral and the margin used in header fields 5 and 6.</summary>
        Public Function ListMembers(ByVal pobjParams As Params, ByVal pobjSession As Session) As String
            SyncLock Store.Tables
                Dim lobjCodes As New List(Of String)
                If pobjParams.Value("membertype").ToUpper = "C" Then
                    lobjCodes.AddRange(Clients().Select(Function(u) Books.Field(u, "BackOfficeId", "USBackOfficeId").ToUpper))
                    lobjCodes.AddRange(mobjMemberLimits.Keys)
                Else
                    lobjCodes.AddRange(pobjParams.Value("tmcode").Split(","c).Select(Function(c) c.Trim.ToUpper).Where(Function(c) c <> ""))
                End If
                Dim lobjRows As New List(Of Dictionary(Of String, String))
                For Each lstrCode As String In lobjCodes.Distinct
                    Dim lobjUser As Dictionary(Of String, String) = Books.FindUser(lstrCode)
                    Dim ldecUsed As Decimal = MarginUsed(lobjUser, pobjSession)
                    Dim ldecLimit As Decimal = 0D
                    mobjMemberLimits.TryGetValue(lstrCode, ldecLimit)
                    lobjRows.Add(New Dictionary(Of String, String) From {{"Sr No", CStr(lobjRows.Count + 1)}, {"TM Code", lstrCode}, {"TM Name", If(lobjUser Is Nothing, "", Books.Field(lobjUser, "Name", "USName"))},
                        {"Used Limit", Amount(pobjParams, ldecUsed)}, {"Total Limit", Amount(pobjParams, ldecLimit)}, {"Remaining Limit", Amount(pobjParams, ldecLimit - ldecUsed)}})
                Next
                Dim ldecCollateral As Decimal = Store.GetTable("userdeposit").Rows.Sum(Function(d) Margins.DepositAmount(d))
                Dim ldecUsedAll As Decimal = MarginUsedByAll(pobjSession)
                Dim lstrReply As String = Reply.List("", mstrMemberColumns, lobjRows)
                ' The header (status, message, rows, columns) gets the totals row index (none), the collateral and the margin used.
                Dim lintHeaderEnd As Integer = lstrReply.IndexOf("~"c)
                Return lstrReply.Substring(0, lintHeaderEnd) & "||" & Amount(pobjParams, ldecCollateral) & "|" & Amount(pobjParams, ldecUsedAll) & lstrReply.Substring(lintHeaderEnd)
            End SyncLock
        End Function

        ''' <summary>RptColateral: the group limits set, with the margin used by the member's positions (the member who set its own group: all users').</summary>
        Public Function ListGroups(ByVal pobjParams As Params, ByVal pobjSession As Session) As String
            SyncLock Store.Tables
                Dim lstrGroup As String = pobjParams.Value("groupcode").ToUpper
                Dim lobjRows As New List(Of Dictionary(Of String, String))
                For Each g As Dictionary(Of String, String) In mobjGroupLimits.Values
                    If lstrGroup <> "" AndAlso g("Group Code") <> lstrGroup Then Continue For
                    Dim lobjUser As Dictionary(Of String, String) = Books.FindUser(g("Member Code"))
                    Dim ldecUsed As Decimal = If(lobjUser IsNot Nothing AndAlso Books.Field(lobjUser, "UserType", "USUserType") = "1", MarginUsed(lobjUser, pobjSession),
                        MarginUsedByAll(pobjSession))
                    Dim ldecLimit As Decimal = Market.Dec(g("Limit"))
                    Dim r As New Dictionary(Of String, String)(g)
                    r("Sr No") = CStr(lobjRows.Count + 1) : r("Limit") = Amount(pobjParams, ldecLimit)
                    If g("Clearing Limit") <> "" Then r("Clearing Limit") = Amount(pobjParams, Market.Dec(g("Clearing Limit")))
                    r("Used Limit") = Amount(pobjParams, ldecUsed) : r("Remaining Limit") = Amount(pobjParams, ldecLimit - ldecUsed)
                    lobjRows.Add(r)
                Next
                Return Reply.List("", mstrGroupColumns, lobjRows)
            End SyncLock
        End Function

        ''' <summary>RptColateralDetails: each user deposit as collateral, the margin its user's positions use and what is free.</summary>
        Public Function ListCollaterals(ByVal pobjParams As Params, ByVal pobjSession As Session) As String
            SyncLock Store.Tables
                Dim lobjRows As New List(Of Dictionary(Of String, String))
                For Each d As Dictionary(Of String, String) In Store.GetTable("userdeposit").Rows
                    Dim lobjUser As Dictionary(Of String, String) = Books.FindUser(Books.Field(d, "USLoginId"))
                    Dim ldecDeposit As Decimal = Margins.DepositAmount(d), ldecUsed As Decimal = MarginUsed(lobjUser, pobjSession)
                    lobjRows.Add(New Dictionary(Of String, String) From {{"Sr No", CStr(lobjRows.Count + 1)}, {"Client Code", Books.Field(d, "USBackOfficeId")},
                        {"Client Name", If(lobjUser Is Nothing, "", Books.Field(lobjUser, "Name", "USName"))}, {"Collateral", Amount(pobjParams, ldecDeposit)},
                        {"Margin Used", Amount(pobjParams, ldecUsed)}, {"Free Collateral", Amount(pobjParams, ldecDeposit - ldecUsed)}})
                Next
                Return Reply.List("", mstrCollateralColumns, lobjRows)
            End SyncLock
        End Function

        ''' <summary>RptUseMTMDetails: each client with positions, its buy and sell values and MTM.</summary>
        Public Function ListMTM(ByVal pobjParams As Params, ByVal pobjSession As Session) As String
            SyncLock Store.Tables
                Dim lobjRows As New List(Of Dictionary(Of String, String))
                For Each u As Dictionary(Of String, String) In Store.GetTable("user").Rows
                    Dim lobjPositions As List(Of Dictionary(Of String, String)) = Books.NetPositionRows(u, pobjSession.UserId)
                    If lobjPositions.Count = 0 Then Continue For
                    lobjRows.Add(New Dictionary(Of String, String) From {{"Sr No", CStr(lobjRows.Count + 1)}, {"Client Code", Books.Field(u, "BackOfficeId", "USBackOfficeId")},
                        {"Client Name", Books.Field(u, "Name", "USName")}, {"Buy Value", Amount(pobjParams, lobjPositions.Sum(Function(p) Market.Dec(p("B. Val"))))},
                        {"Sell Value", Amount(pobjParams, lobjPositions.Sum(Function(p) Market.Dec(p("S. Val"))))}, {"MTM", Amount(pobjParams, lobjPositions.Sum(Function(p) Market.Dec(p("M2M"))))}})
                Next
                Return Reply.List("", mstrMTMColumns, lobjRows)
            End SyncLock
        End Function

        ''' <summary>GetCollaterals and GetUSEMTM: a query of a known type is taken (the lists are answered from the stand-in's own figures).</summary>
        Public Function Query(ByVal pobjParams As Params) As String
            If Not mstrQueryTypes.Contains(pobjParams.Value("collateralquerytype").ToUpper) Then Return Reply.Fail("Unknown query type")
            Return Reply.Ok("Query taken")
        End Function
    End Module
End Namespace
