' Part of the trading-server stand-in: the searches whose replies carry rows only (the client puts
' its own column names in front of them: users, securities, contracts) and the security groups,
' kept in the store (table "securitygroup") and answered in the positional layouts that the security
' group screen reads.
Imports System.Text

Namespace TradingServer

    Public Module Admin
        Private ReadOnly mstrNoFilter As String() = {"", "ALL", "-1", "0"}

        Private Function Filter(ByVal pobjParams As Params, ByVal pstrName As String) As String
            Dim lstrValue As String = pobjParams.Value(pstrName)
            Return If(Array.IndexOf(mstrNoFilter, lstrValue.ToUpper) >= 0, Nothing, lstrValue)
        End Function

        Private Function StartsWith(ByVal pstrValue As String, ByVal pstrFilter As String) As Boolean
            Return pstrFilter Is Nothing OrElse If(pstrValue, "").StartsWith(pstrFilter, StringComparison.OrdinalIgnoreCase)
        End Function

        ''' <summary>"0|0|count" and one record per row, no header records; no rows is "1|message", the search screens showing what follows its first two characters.</summary>
        Private Function Rows(ByVal pobjRows As List(Of String()), ByVal pstrNone As String) As String
            If pobjRows.Count = 0 Then Return "1|" & Reply.Clean(pstrNone)
            Dim lobjText As New StringBuilder("0|0|" & pobjRows.Count)
            For Each lstrRow As String() In pobjRows
                lobjText.Append("~").Append(String.Join("|", Array.ConvertAll(lstrRow, AddressOf Reply.Clean)))
            Next
            Return lobjText.ToString
        End Function

        ''' <summary>
        ''' SearchUser: the users whose first name and login id start with the ones given (and, when
        ''' given, of that status and with an id above MAXUSID), in the thirteen columns the client
        ''' master download names (UsId, first and last name, login id, back office id, status, type,
        ''' created at, institution client, participant code, OFS category, CP code, custodian code).
        ''' </summary>
        Public Function SearchUsers(ByVal pobjParams As Params) As String
            SyncLock Store.Tables
                Dim lobjRows As New List(Of String())
                Dim lstrFirstName As String = Filter(pobjParams, "userfirstname"), lstrLoginId As String = Filter(pobjParams, "userloginid")
                Dim lstrStatus As String = Filter(pobjParams, "userstatus"), lstrMaxId As String = Filter(pobjParams, "maxusid")
                For Each u As Dictionary(Of String, String) In Store.GetTable("user").Rows
                    Dim lstrName() As String = Books.Field(u, "Name").Split(New Char() {" "c}, 2)
                    Dim lstrRow() As String = {u("Id"), Books.Field(u, "USFirstName", "FirstName"), Books.Field(u, "USLastName", "LastName"), Books.Field(u, "LoginId", "USLoginId"),
                        Books.Field(u, "BackOfficeId", "USBackOfficeId"), Books.Field(u, "USStatus", "Status"), Books.Field(u, "USType", "UserType"), Books.Field(u, "USCreatedAt", "CreatedAt"),
                        Books.Field(u, "IS_InstitutionClient"), Books.Field(u, "ParticipantCode"), Books.Field(u, "OFSCategory"), Books.Field(u, "OFSCPCode"), Books.Field(u, "OFSCustodianCode")}
                    If lstrRow(1) = "" Then lstrRow(1) = lstrName(0)
                    If lstrRow(2) = "" AndAlso lstrName.Length > 1 Then lstrRow(2) = lstrName(1)
                    If lstrRow(5) = "" Then lstrRow(5) = "1"
                    If lstrRow(8) = "" Then lstrRow(8) = "N"
                    If Not StartsWith(lstrRow(1), lstrFirstName) OrElse Not StartsWith(lstrRow(3), lstrLoginId) Then Continue For
                    If lstrStatus IsNot Nothing AndAlso lstrRow(5) <> lstrStatus Then Continue For
                    If lstrMaxId IsNot Nothing AndAlso Val(lstrRow(0)) <= Val(lstrMaxId) Then Continue For
                    lobjRows.Add(lstrRow)
                Next
                Return Rows(lobjRows, "No users found")
            End SyncLock
        End Function

        ''' <summary>The equity contracts by masters id (one symbol), the NSE one first.</summary>
        Private Function Equities() As SortedDictionary(Of Integer, List(Of Contract))
            Dim lobjById As New SortedDictionary(Of Integer, List(Of Contract))
            For Each lobjPair As KeyValuePair(Of Contract, Integer) In Masters.MasterIds()
                If lobjPair.Key.MarketId <> Constants.General.SELRANEX_EQUITY_VALUE Then Continue For
                If Not lobjById.ContainsKey(lobjPair.Value) Then lobjById(lobjPair.Value) = New List(Of Contract)
                If lobjPair.Key.ExchangeId = Constants.General.EX_NSE_VALUE Then lobjById(lobjPair.Value).Insert(0, lobjPair.Key) Else lobjById(lobjPair.Value).Add(lobjPair.Key)
            Next
            Return lobjById
        End Function

        Private Function EquityRow(ByVal pintId As Integer, ByVal pobjContracts As List(Of Contract)) As String()
            Dim lobjNse As Contract = pobjContracts.Find(Function(c) c.ExchangeId = Constants.General.EX_NSE_VALUE)
            Dim lobjOther As Contract = pobjContracts.Find(Function(c) c.ExchangeId <> Constants.General.EX_NSE_VALUE)
            Return {CStr(pintId), pobjContracts(0).Symbol, pobjContracts(0).Symbol, If(lobjNse IsNot Nothing, lobjNse.Series, "EQ"), If(lobjNse IsNot Nothing, lobjNse.Token, ""), If(lobjOther IsNot Nothing, lobjOther.Token, "")}
        End Function

        Private Function ContractRow(ByVal pintId As Integer, ByVal c As Contract) As String()
            Return {CStr(pintId), c.Token, c.Instrument, c.Symbol, c.Expiry, c.Strike, If(c.OptionType = "", "XX", c.OptionType)}
        End Function

        ''' <summary>SearchSecurity: the equities (SCID|SCSymbol|SCCompanyName|SCSeries|NSCID|BSCID) whose symbol starts with the one given.</summary>
        Public Function SearchSecurities(ByVal pobjParams As Params) As String
            Dim lstrSymbol As String = Filter(pobjParams, "symbol"), lstrSeries As String = Filter(pobjParams, "series")
            Dim lobjRows As New List(Of String())
            For Each lobjPair As KeyValuePair(Of Integer, List(Of Contract)) In Equities()
                Dim lstrRow() As String = EquityRow(lobjPair.Key, lobjPair.Value)
                If StartsWith(lstrRow(1), lstrSymbol) AndAlso (lstrSeries Is Nothing OrElse String.Equals(lstrRow(3), lstrSeries, StringComparison.OrdinalIgnoreCase)) Then lobjRows.Add(lstrRow)
            Next
            Return Rows(lobjRows, "No securities found")
        End Function

        ''' <summary>SearchContracts: the derivatives (NCNID|NCNToken|NCNInstrumentName|NCNSymbol|NCNExpiryDate|NCNStrikePrice|NCNOptionType) of the symbol, instrument, expiry, option type and token given.</summary>
        Public Function SearchContracts(ByVal pobjParams As Params) As String
            Dim lstrFilters() As String = {Filter(pobjParams, "contractid"), Filter(pobjParams, "instrumentname"), Filter(pobjParams, "expirydate"), Nothing, Filter(pobjParams, "optiontype")}
            Dim lstrSymbol As String = Filter(pobjParams, "symbol")
            Dim lobjRows As New List(Of String())
            For Each lobjPair As KeyValuePair(Of Contract, Integer) In Masters.MasterIds()
                If lobjPair.Key.MarketId <> Constants.General.SELRANEX_DERIVATIVE_VALUE Then Continue For
                Dim lstrRow() As String = ContractRow(lobjPair.Value, lobjPair.Key)
                Dim lblnMatch As Boolean = StartsWith(lstrRow(3), lstrSymbol)
                For lintI As Integer = 0 To lstrFilters.Length - 1
                    If lstrFilters(lintI) IsNot Nothing AndAlso Not String.Equals(lstrRow(If(lintI = 4, 6, lintI + 1)), lstrFilters(lintI), StringComparison.OrdinalIgnoreCase) Then lblnMatch = False
                Next
                If lblnMatch Then lobjRows.Add(lstrRow)
            Next
            Return Rows(lobjRows, "No contracts found")
        End Function

        Private Function GroupOf(ByVal pobjParams As Params) As Dictionary(Of String, String)
            Dim lstrId As String = pobjParams.Find({"sgid"})
            Return If(lstrId Is Nothing, Nothing, Store.GetTable("securitygroup").FindById(lstrId.Trim))
        End Function

        ''' <summary>The comma list with the ids of pstrAdd added and those of pstrDelete removed.</summary>
        Private Function Members(ByVal pstrList As String, ByVal pstrAdd As String, ByVal pstrDelete As String) As String
            Dim lobjIds As New List(Of String)
            For Each lstrId As String In (If(pstrList, "") & "," & If(pstrAdd, "")).Split(","c)
                If lstrId.Trim.Length > 0 AndAlso Not lobjIds.Contains(lstrId.Trim) Then lobjIds.Add(lstrId.Trim)
            Next
            For Each lstrId As String In If(pstrDelete, "").Split(","c) : lobjIds.Remove(lstrId.Trim) : Next
            Return String.Join(",", lobjIds)
        End Function

        ''' <summary>ListSecuritygroup: the groups whose name starts with the one given, one record per attribute (ids, names, purposes, row states).</summary>
        Public Function ListSecurityGroups(ByVal pobjParams As Params) As String
            SyncLock Store.Tables
                Dim lstrName As String = Filter(pobjParams, "securitygroupname")
                Dim lobjGroups As List(Of Dictionary(Of String, String)) = Store.GetTable("securitygroup").Rows.FindAll(Function(g) StartsWith(g("SGName"), lstrName))
                Dim lobjText As New StringBuilder("0||" & lobjGroups.Count)
                For Each lstrColumn As String In {"Id", "SGName", "SGPurpose", "SGRowState"}
                    lobjText.Append("~").Append(String.Join("|", lobjGroups.ConvertAll(Function(g) Reply.Clean(g(lstrColumn)))))
                Next
                Return lobjText.ToString
            End SyncLock
        End Function

        ''' <summary>AddSecuritygroupdetails / EditSecuritygroupdetails: name, purpose and limits flag, and the members added and deleted.</summary>
        Public Function SaveSecurityGroup(ByVal pobjParams As Params, ByVal pblnAdd As Boolean) As String
            SyncLock Store.Tables
                Dim lobjTable As Table = Store.GetTable("securitygroup")
                Dim lstrName As String = If(pobjParams.Find({"sgname"}), "").Trim
                If lstrName.Length = 0 Then Return Reply.Fail("Please enter the security group name")
                Dim lobjGroup As Dictionary(Of String, String) = If(pblnAdd, New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase), GroupOf(pobjParams))
                If lobjGroup Is Nothing Then Return Reply.Fail("Security group not found")
                If lobjTable.Rows.Exists(Function(g) g IsNot lobjGroup AndAlso String.Equals(g("SGName"), lstrName, StringComparison.OrdinalIgnoreCase)) Then Return Reply.Fail("Security group " & lstrName & " already exists")
                lobjGroup("SGName") = lstrName
                lobjGroup("SGPurpose") = If(pobjParams.Find({"sgpurpose"}), "")
                lobjGroup("SGForLimits") = If(pobjParams.Find({"sgforlimits"}), "")
                For Each lstrKind As String In {"SECURITIES", "CONTRACTS", "NCDEXCONTRACTS"}
                    Dim lstrList As String = Nothing
                    lobjGroup.TryGetValue(lstrKind, lstrList)
                    lobjGroup(lstrKind) = Members(lstrList, pobjParams.Find({"add" & lstrKind.ToLower}), pobjParams.Find({"delete" & lstrKind.ToLower}))
                Next
                If pblnAdd Then
                    lobjGroup("SGRowState") = "1"
                    lobjTable.Insert(lobjGroup)
                    Return "0|Security group added|1~" & lobjGroup("Id") & "|" & Reply.Clean(lobjGroup("SGPurpose")) & "|" & lobjGroup("SGRowState")
                End If
                lobjGroup("SGRowState") = CStr(CInt(Val(lobjGroup("SGRowState"))) + 1)
                Return "0|Security group modified|1~" & lobjGroup("SGRowState")
            End SyncLock
        End Function

        Public Function DeleteSecurityGroup(ByVal pobjParams As Params) As String
            SyncLock Store.Tables
                Dim lobjGroup As Dictionary(Of String, String) = GroupOf(pobjParams)
                If lobjGroup Is Nothing Then Return Reply.Fail("Security group not found")
                Store.GetTable("securitygroup").Rows.Remove(lobjGroup)
                Return Reply.Ok("Security group " & lobjGroup("SGName") & " deleted")
            End SyncLock
        End Function

        ''' <summary>
        ''' GetSecuritygroupdetails: record 1 the group; then for equities, derivatives and commodities
        ''' each a names record, a count record and one record per member (of the symbol, when given):
        ''' equities id|symbol|series, contracts id|instrument|symbol|expiry|strike|option type.
        ''' </summary>
        Public Function SecurityGroupDetails(ByVal pobjParams As Params) As String
            SyncLock Store.Tables
                Dim lobjGroup As Dictionary(Of String, String) = GroupOf(pobjParams)
                If lobjGroup Is Nothing Then Return Reply.Fail("Security group not found")
                Dim lstrSymbol As String = Filter(pobjParams, "symbol")
                Dim lobjEquities As SortedDictionary(Of Integer, List(Of Contract)) = Equities()
                Dim lobjIds As Dictionary(Of Contract, Integer) = Masters.MasterIds()
                Dim lobjText As New StringBuilder("0||1~")
                lobjText.Append(String.Join("|", Array.ConvertAll({"Id", "SGName", "SGPurpose", "SGForLimits", "SGRowState"}, Function(c) Reply.Clean(lobjGroup(c)))))
                For Each lstrKind As String In {"SECURITIES", "CONTRACTS", "NCDEXCONTRACTS"}
                    Dim lobjRows As New List(Of String)
                    For Each lstrId As String In lobjGroup(lstrKind).Split(New Char() {","c}, StringSplitOptions.RemoveEmptyEntries)
                        Dim lstrRow() As String = {lstrId, "", "", "", "", ""}
                        Dim lintId As Integer = CInt(Val(lstrId))
                        If lstrKind = "SECURITIES" AndAlso lobjEquities.ContainsKey(lintId) Then
                            Dim lstrEquity() As String = EquityRow(lintId, lobjEquities(lintId))
                            lstrRow = {lstrId, lstrEquity(1), lstrEquity(3)}
                        ElseIf lstrKind = "CONTRACTS" Then
                            For Each lobjPair As KeyValuePair(Of Contract, Integer) In lobjIds
                                If lobjPair.Value = lintId AndAlso lobjPair.Key.MarketId = Constants.General.SELRANEX_DERIVATIVE_VALUE Then
                                    Dim lstrContract() As String = ContractRow(lintId, lobjPair.Key)
                                    lstrRow = {lstrId, lstrContract(2), lstrContract(3), lstrContract(4), lstrContract(5), lstrContract(6)}
                                End If
                            Next
                        End If
                        If lstrSymbol Is Nothing OrElse StartsWith(lstrRow(If(lstrKind = "SECURITIES", 1, 2)), lstrSymbol) Then lobjRows.Add(String.Join("|", lstrRow))
                    Next
                    lobjText.Append("~").Append(If(lstrKind = "SECURITIES", "SCID|SCSymbol|SCSeries", "ID|InstrumentName|Symbol|ExpiryDate|StrikePrice|OptionType"))
                    lobjText.Append("~").Append(lobjRows.Count)
                    For Each lstrRow As String In lobjRows : lobjText.Append("~").Append(lstrRow) : Next
                Next
                Return lobjText.ToString
            End SyncLock
        End Function
    End Module

End Namespace
