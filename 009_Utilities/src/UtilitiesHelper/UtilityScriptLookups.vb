' Answers the order, search and market-watch screens' masters lookups from the local SQLite
' masters database. Most methods fetch the field map of an exchange and market, build a SELECT
' over the map's table from its column names and named parameters, and pass it to ReadRows, which
' runs it under the shared lock and hands each row to a callback. The callbacks either collect one
' column's distinct values, build contract objects through ReadContract and ReadContractExtras, or
' append raw column text. The indices and the spread map are rebuilt in new tables and assigned to
' the public fields only once built. Filters arrive as column, value pairs: the list and search
' methods skip blank values, while GetRepoScript compares every mapped column, blanks included.
Imports System.Text
Imports Finisar.SQLite
Imports Constants
Imports Constants.General

Namespace UtilitiesHelper

    ''' <summary>
    ''' The masters lookups of the order, search and market-watch screens beyond the plain contract
    ''' and security reads: indices, option chains, debt bonds, repo and mutual-fund contracts.
    ''' Every contract table is reached through its MyContractFieldNameMap entry, so an exchange and
    ''' market without a map (or a map without the column asked for) gives empty results.
    ''' </summary>
    Partial Public Class UtilityScript

        ''' <summary>The masters map's market id of the T+0 debt contracts (WDMContractsT0).</summary>
        Private Const MARKET_DEBT_T0 As Integer = 9

        ''' <summary>Indices keyed by id, loaded from the masters Indices table.</summary>
        Public gobjIndicesById As New Hashtable
        ''' <summary>The same indices keyed by upper-cased name.</summary>
        Public gobjIndicesByName As New Hashtable
        ''' <summary>"exchange^market" to a map of spread scrip id to the token it trades under.</summary>
        Public gobjSpreadScripIDTokenMap As Hashtable

#Region " Helpers "

        ''' <summary>False for a map entry that names no column ("", "0" or "-999").</summary>
        Private Shared Function IsMappedColumn(ByVal pstrColumn As String) As Boolean
            ' A Nothing map entry counts as unmapped, so callers can pass map properties in
            ' without checking them first.
            If pstrColumn Is Nothing Then Return False
            ' The entry is trimmed before the checks, so a padded " -999" also gives False, while
            ' "Symbol " gives True.
            Dim lstrColumn As String = pstrColumn.Trim
            Return lstrColumn.Length > 0 AndAlso lstrColumn <> "0" AndAlso lstrColumn <> "-999"
        End Function

        ''' <summary>The contract class the screens expect for the exchange and market.</summary>
        Private Shared Function NewContract(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer) As ContractBase
            ' Market checks come before exchange checks, so a debt, repo or VELROREN market gets
            ' its own class on any exchange. Only the remaining markets fall through to the
            ' exchange classes, and anything else gets the plain Contract.
            If pintMarketId = SELRANEX_DEBT_VALUE OrElse pintMarketId = MARKET_DEBT_T0 Then Return New BOND()
            If pintMarketId = SELRANEX_REPO_VALUE Then Return New BSEREPOContract()
            If pintMarketId = SELRANEX_VELROREN_VALUE Then Return New VELRORENContract()
            If pintExchangeId = EX_NSE_VALUE Then Return New NSEContract()
            If pintExchangeId = EX_ZALVITRO_VALUE Then Return New ZALVITROContract()
            Return New Contract()
        End Function

        ''' <summary>
        ''' Reads one mapped column of the current row as text. An unmapped entry gives "" without
        ''' touching the reader, which lets a map leave optional columns out. The column name is
        ''' trimmed before the lookup, so padded map entries still resolve.
        ''' </summary>
        Private Shared Function ColumnText(ByVal pobjRdr As SQLiteDataReader, ByVal pstrColumn As String) As String
            If Not IsMappedColumn(pstrColumn) Then Return ""
            Return LocalDbUtility.GetStringValue(pobjRdr(pstrColumn.Trim))
        End Function

        ''' <summary>
        ''' Fills what the map's further columns give: fractions, the price decimals of the market,
        ''' the bond and repo fields.
        ''' </summary>
        Private Shared Sub ReadContractExtras(ByVal pobjContract As ContractBase, ByVal pobjRdr As SQLiteDataReader, ByVal pobjMap As MyContractFieldName)
            ' Numerator and denominator are only written when mapped, so an unmapped pair keeps
            ' the new object's starting values. Val reads the leading number and gives 0 for blank
            ' text; for example, "25abc" becomes 25.
            If IsMappedColumn(pobjMap.Numerator) Then pobjContract.Numerator = CLng(Val(ColumnText(pobjRdr, pobjMap.Numerator)))
            If IsMappedColumn(pobjMap.Denominator) Then pobjContract.Denominator = CLng(Val(ColumnText(pobjRdr, pobjMap.Denominator)))
            ' Currency contracts always get 4 price decimals, whatever the map says. This reads
            ' MarketId, which ReadContract sets before calling here.
            If pobjContract.MarketId = SELRANEX_CURRENCY_VALUE Then pobjContract.DecimalLocator = 4
            ' Bonds reuse general map entries: Series is read as the segment, TradingUnit as the
            ' face value and PQFactor as the accrued interest.
            If TypeOf pobjContract Is BOND Then
                Dim lobjBond As BOND = CType(pobjContract, BOND)
                lobjBond.ISIN = ColumnText(pobjRdr, pobjMap.ISIN)
                lobjBond.Segment = ColumnText(pobjRdr, pobjMap.Series)
                lobjBond.FaceValue = Val(ColumnText(pobjRdr, pobjMap.TradingUnit))
                lobjBond.Accrued_Interest = Val(ColumnText(pobjRdr, pobjMap.PQFactor))
                ' These two lines copy values that ReadContract has already set, so they depend on
                ' ExpiryDate and TickSize being read first. A tick size of 5 gives an
                ' ActualTickSize of 0.05.
                lobjBond.LongExpiryDate = pobjContract.ExpiryDate
                lobjBond.ActualTickSize = pobjContract.TickSize / 100
                lobjBond.SettlementType = ColumnText(pobjRdr, pobjMap.SettlementType)
            ElseIf TypeOf pobjContract Is BSEREPOContract Then
                Dim lobjRepo As BSEREPOContract = CType(pobjContract, BSEREPOContract)
                lobjRepo.SecurityType = ColumnText(pobjRdr, pobjMap.SecurityType)
                lobjRepo.SettlementType = ColumnText(pobjRdr, pobjMap.SettlementType)
                lobjRepo.Transferable = ColumnText(pobjRdr, pobjMap.Transferable)
                lobjRepo.RepoTenure = ColumnText(pobjRdr, pobjMap.RepoTenure)
                lobjRepo.DisplayMaturityDate = ColumnText(pobjRdr, pobjMap.DisplayMaturityDate)
            End If
        End Sub

        ''' <summary>The field map of the exchange and market, or Nothing.</summary>
        Private Function FieldMap(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer) As MyContractFieldName
            ' Connecting first means that any lookup made while the masters database cannot be
            ' opened gets Nothing. Each caller here then returns an empty list or Nothing.
            If Not ConnectMasters() OrElse mobjMyContractFieldController Is Nothing Then Return Nothing
            Return mobjMyContractFieldController.GetMyContractFieldNames(pintExchangeId, pintMarketId)
        End Function

        ''' <summary>The first field map of a market on any exchange (the mutual-fund market has one).</summary>
        Private Function FieldMapOfMarket(ByVal pintMarketId As Integer) As MyContractFieldName
            ' Exchange ids 1 to 10 are tried in order, and the lowest id whose map covers the
            ' market wins. Each try goes through FieldMap, so the connection is checked again on
            ' every pass.
            For lintExchange As Integer = 1 To 10
                Dim lobjMap As MyContractFieldName = FieldMap(lintExchange, pintMarketId)
                If lobjMap IsNot Nothing Then Return lobjMap
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' Runs one SELECT on the masters with named parameters (name, value pairs) and hands each
        ''' row to pobjRow. Errors are traced and end the read.
        ''' </summary>
        Private Sub ReadRows(ByVal pstrQuery As String, ByVal pobjParameters As Dictionary(Of String, Object), ByVal pobjRow As Action(Of SQLiteDataReader))
            ' The reader is declared outside the Try so that Finally can close it whichever step
            ' fails.
            Dim lobjRdr As SQLiteDataReader = Nothing
            ' The row callback runs while the lock is held. Slow work inside a callback therefore
            ' holds up every other read that locks mobjSharedObj.
            SyncLock mobjSharedObj
                Try
                    ' A Return inside the Try still runs Finally and leaves the SyncLock. Without
                    ' a connection the callback is never called, so callers get back their empty
                    ' starting collections.
                    If Not ConnectMasters() Then Return
                    Dim lobjCmd As SQLiteCommand = mobjSQLLiteMastersCon.CreateCommand()
                    lobjCmd.CommandText = pstrQuery
                    If pobjParameters IsNot Nothing Then
                        ' Each pair goes to AddParameter under the name the query text uses, for
                        ' example "@Token", so keys and placeholders must match.
                        For Each lobjPair As KeyValuePair(Of String, Object) In pobjParameters
                            AddParameter(lobjCmd, lobjPair.Key, lobjPair.Value)
                        Next
                    End If
                    lobjRdr = lobjCmd.ExecuteReader()
                    ' Rows reach the callback one at a time in the query's order. An exception in
                    ' a callback ends the loop, and the rows already handled keep their effect.
                    Do While lobjRdr.Read()
                        pobjRow(lobjRdr)
                    Loop
                Catch ex As Exception
                    ' Errors are only traced, never rethrown, so a failed query looks like an
                    ' empty or partial result to the caller.
                    Trace.WriteLine("Error in UtilityScript.ReadRows : " & ex.Message & " Query : " & pstrQuery)
                Finally
                    If lobjRdr IsNot Nothing Then lobjRdr.Close()
                End Try
            End SyncLock
        End Sub

        ''' <summary>
        ''' The distinct non-blank values of one mapped column, in order, where every mapped column
        ''' of pobjFilters equals its value (blank values don't filter).
        ''' </summary>
        Private Function DistinctValues(ByVal pobjMap As MyContractFieldName, ByVal pstrColumn As String, ByVal ParamArray pobjFilters() As String) As String()
            Dim lobjValues As New List(Of String)
            ' An unmapped target column gives an empty array without running any query. For
            ' example, asking for SecurityType on a map that holds "-999" there returns no values.
            If pobjMap Is Nothing OrElse Not IsMappedColumn(pstrColumn) Then Return lobjValues.ToArray()
            Dim lobjParameters As New Dictionary(Of String, Object)
            ' Column and table names come from the map and are joined into the SQL text, because
            ' parameters carry only values. "WHERE 1 = 1" lets every filter start with AND.
            Dim lstrQuery As New StringBuilder("SELECT DISTINCT " & pstrColumn & " FROM " & pobjMap.TableName & " WHERE 1 = 1 ")
            ' Filters are read in pairs: elements 0 and 1, then 2 and 3, and so on. Because the
            ' loop stops at Length - 2, a trailing odd element is ignored. Parameter names use the
            ' pair's index (@P0, @P2), so no two filters share a name.
            For lintIndex As Integer = 0 To pobjFilters.Length - 2 Step 2
                ' A pair is skipped when its column is unmapped or its value is Nothing or blank.
                ' This is why GetDeptSymbols with an empty instrument name lists every symbol.
                If IsMappedColumn(pobjFilters(lintIndex)) AndAlso If(pobjFilters(lintIndex + 1), "").Trim.Length > 0 Then
                    lstrQuery.Append(" AND " & pobjFilters(lintIndex) & " = @P" & lintIndex)
                    lobjParameters.Add("@P" & lintIndex, pobjFilters(lintIndex + 1).Trim)
                End If
            Next
            ' The database sorts on the stored values, before the values are trimmed and blanks
            ' are dropped below.
            lstrQuery.Append(" ORDER BY " & pstrColumn)
            ReadRows(lstrQuery.ToString(), lobjParameters, Sub(r)
                                                              ' Each value is trimmed, and blank results are left
                                                              ' out of the list.
                                                              Dim lstrValue As String = LocalDbUtility.GetStringValue(r(0)).Trim
                                                              If lstrValue.Length > 0 Then lobjValues.Add(lstrValue)
                                                          End Sub)
            Return lobjValues.ToArray()
        End Function

        ''' <summary>
        ''' The contracts of a map whose mapped columns start with the given values (blank values
        ''' don't filter), ordered by instrument and expiry.
        ''' </summary>
        Private Function FindContracts(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrExtraWhere As String, ByVal pobjExtraParameters As Dictionary(Of String, Object), ByVal ParamArray pobjFilters() As String) As ScriptCollection
            Dim lobjScripts As New ScriptCollection()
            Dim lobjMap As MyContractFieldName = FieldMap(pintExchangeId, pintMarketId)
            ' With no map the result is an empty collection, never Nothing, so callers can loop
            ' over it directly.
            If lobjMap Is Nothing Then Return lobjScripts
            Dim lobjParameters As New Dictionary(Of String, Object)
            ' The extra parameters are copied, so the filter parameters added below never change
            ' the caller's dictionary.
            If pobjExtraParameters IsNot Nothing Then
                For Each lobjPair As KeyValuePair(Of String, Object) In pobjExtraParameters
                    lobjParameters.Add(lobjPair.Key, lobjPair.Value)
                Next
            End If
            ' pstrExtraWhere is appended as it stands right after "WHERE 1 = 1", so it must begin
            ' with AND and use only the names in pobjExtraParameters. The filters below are named
            ' @F0, @F2 and so on, so extra names must avoid those.
            Dim lstrQuery As New StringBuilder("SELECT * FROM " & lobjMap.TableName & " WHERE 1 = 1 " & pstrExtraWhere)
            For lintIndex As Integer = 0 To pobjFilters.Length - 2 Step 2
                If IsMappedColumn(pobjFilters(lintIndex)) AndAlso If(pobjFilters(lintIndex + 1), "").Trim.Length > 0 Then
                    ' Unlike DistinctValues, these filters are prefix matches. A value "NIF"
                    ' becomes the parameter "NIF%" and matches any column value that starts with
                    ' it.
                    lstrQuery.Append(" AND " & pobjFilters(lintIndex) & " LIKE @F" & lintIndex)
                    lobjParameters.Add("@F" & lintIndex, pobjFilters(lintIndex + 1).Trim & "%")
                End If
            Next
            ' Rows come back grouped by the map's instrument column, then by stored expiry.
            lstrQuery.Append(" ORDER BY " & lobjMap.InstrumentName & ", " & lobjMap.ExpiryDate)
            ' Each row becomes a new contract through ReadContract. The exchange and market come
            ' from the arguments, not from the row.
            ReadRows(lstrQuery.ToString(), lobjParameters, Sub(r) lobjScripts.Add(ReadContract(r, lobjMap, pintExchangeId, pintMarketId)))
            Return lobjScripts
        End Function

        ''' <summary>Builds the contract of the current row through the map, as GetScript does.</summary>
        Private Shared Function ReadContract(ByVal pobjRdr As SQLiteDataReader, ByVal pobjMap As MyContractFieldName, ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer) As ContractBase
            ' The class is chosen from the exchange and market before any field is read. That is
            ' why ReadContractExtras later sees a BOND or a BSEREPOContract for the debt and repo
            ' markets.
            Dim lobjScript As ContractBase = NewContract(pintExchangeId, pintMarketId)
            ' Numeric fields go through Val and then CLng, so unmapped or blank columns give 0,
            ' and text such as "12.7" becomes 13 because CLng rounds.
            lobjScript.Id = CLng(Val(ColumnText(pobjRdr, pobjMap.Id)))
            lobjScript.Token = CLng(Val(ColumnText(pobjRdr, pobjMap.Token)))
            lobjScript.InstrumentName = ColumnText(pobjRdr, pobjMap.InstrumentName)
            lobjScript.Symbol = ColumnText(pobjRdr, pobjMap.Symbol)
            lobjScript.ExpiryDate = CLng(Val(ColumnText(pobjRdr, pobjMap.ExpiryDate)))
            ' When StrikePrice is unmapped, the field keeps the object's starting value instead of
            ' being set to 0.
            If IsMappedColumn(pobjMap.StrikePrice) Then lobjScript.StrikePrice = Val(ColumnText(pobjRdr, pobjMap.StrikePrice))
            lobjScript.OptionType = ColumnText(pobjRdr, pobjMap.OptionType)
            ' The shown expiry is rebuilt by GetFormatedExpiryDate from the column's text.
            ' GetScrips later matches the user's expiry against this shown form.
            lobjScript.DisplayExpiryDate = GetFormatedExpiryDate(ColumnText(pobjRdr, pobjMap.DisplayExpiryDate))
            lobjScript.BoardLotQuantity = CLng(Val(ColumnText(pobjRdr, pobjMap.BoardLotQuantity)))
            lobjScript.TickSize = CLng(Val(ColumnText(pobjRdr, pobjMap.TickSize)))
            ' A map without a Name entry falls back to the symbol. A Name entry that is mapped but
            ' blank stays blank.
            lobjScript.Name = If(IsMappedColumn(pobjMap.Name), ColumnText(pobjRdr, pobjMap.Name), lobjScript.Symbol)
            lobjScript.PQFactor = ColumnText(pobjRdr, pobjMap.PQFactor)
            ' An unmapped TradingUnit gives the text "0" rather than "".
            lobjScript.TradingUnit = If(IsMappedColumn(pobjMap.TradingUnit), ColumnText(pobjRdr, pobjMap.TradingUnit), "0")
            lobjScript.ExchangeId = pintExchangeId
            ' MarketId must be set before ReadContractExtras runs, because its currency check
            ' reads it.
            lobjScript.MarketId = pintMarketId
            ReadContractExtras(lobjScript, pobjRdr, pobjMap)
            Return lobjScript
        End Function

#End Region

#Region " Indices and spreads "

        ''' <summary>
        ''' Loads the masters Indices table into gobjIndicesById and gobjIndicesByName. Each column
        ''' fills the Indices property of the same name (Id, Name, Label, Key, Source, Segment).
        ''' </summary>
        Private Sub LoadIndices()
            ' Both tables are built as new Hashtables and assigned only at the end. Until then,
            ' readers of the public fields keep seeing the previous set.
            Dim lobjById As New Hashtable
            Dim lobjByName As New Hashtable
            ' If the masters cannot be opened or have no Indices table, both fields are still
            ' replaced, by empty tables.
            If ConnectMasters() AndAlso LocalDbUtility.DoesTableExist("Indices", mobjSQLLiteMastersCon) Then
                ReadRows("SELECT * FROM Indices", Nothing, Sub(r)
                                                              Dim lobjIndex As New Indices()
                                                              For lintColumn As Integer = 0 To r.FieldCount - 1
                                                                  ' Columns are matched to Indices properties by name,
                                                                  ' ignoring case, so a column "NAME" fills Name.
                                                                  ' Columns with no writable property of that name are
                                                                  ' skipped.
                                                                  Dim lobjProperty As Reflection.PropertyInfo = GetType(Indices).GetProperty(r.GetName(lintColumn), Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                                                                  ' NULL values are skipped, which leaves the property
                                                                  ' at its starting value. Convert.ChangeType turns
                                                                  ' the stored value into the property's type. A value
                                                                  ' that cannot be converted throws, which ends the
                                                                  ' read through ReadRows, and the tables then hold
                                                                  ' only the rows read before it.
                                                                  If lobjProperty IsNot Nothing AndAlso lobjProperty.CanWrite AndAlso Not IsDBNull(r(lintColumn)) Then
                                                                      lobjProperty.SetValue(lobjIndex, Convert.ChangeType(r(lintColumn), lobjProperty.PropertyType), Nothing)
                                                                  End If
                                                              Next
                                                              ' A later row with the same Id, or the same trimmed,
                                                              ' upper-cased name, replaces the earlier entry in
                                                              ' that table.
                                                              lobjById(lobjIndex.Id) = lobjIndex
                                                              lobjByName(lobjIndex.Name.Trim.ToUpper) = lobjIndex
                                                          End Sub)
            End If
            gobjIndicesById = lobjById
            gobjIndicesByName = lobjByName
        End Sub

        ''' <summary>
        ''' Starts the spread map afresh: one (empty) map per exchange and market that has contracts.
        ''' The masters carry no spread contracts, so no scrip id is mapped to another token.
        ''' </summary>
        Public Sub InitializeSpreadTokenCollection()
            Dim lobjMap As New Hashtable
            ' Without the controller the field becomes an empty table. This method calls the
            ' controller directly instead of going through FieldMap, so it never tries to connect
            ' to the masters.
            If mobjMyContractFieldController IsNot Nothing Then
                ' Each pair of exchange 1 to 10 and market 1 to 11 that has a field map gets its
                ' own empty Dictionary. The key joins the ids with "^", so exchange 1, market 2 is
                ' stored as "1^2".
                For lintExchange As Integer = 1 To 10
                    For lintMarket As Integer = 1 To 11
                        If mobjMyContractFieldController.GetMyContractFieldNames(lintExchange, lintMarket) IsNot Nothing Then
                            lobjMap(lintExchange & "^" & lintMarket) = New Dictionary(Of Long, Long)
                        End If
                    Next
                Next
            End If
            ' The whole table is replaced, so any scrip-to-token entries added to the earlier
            ' dictionaries are dropped.
            gobjSpreadScripIDTokenMap = lobjMap
        End Sub

#End Region

#Region " Contracts and securities "

        ''' <summary>Groups exist only for ZALVITRO equity; other pairs give the same list.</summary>
        Public Function GetDistinctGroup(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, Optional ByVal pblnAllowBlank As Boolean = False) As System.Array
            ' The exchange and market are ignored; only pblnAllowBlank is passed on to the other
            ' overload.
            Return GetDistinctGroup(pblnAllowBlank)
        End Function

        ''' <summary>The distinct series (MCF/MNF) of a market's contracts.</summary>
        Public Function GetDistinctVELROREN_MCF_MNF(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, Optional ByVal pblnAllowBlank As Boolean = False) As String()
            Dim lobjMap As MyContractFieldName = FieldMap(pintExchangeId, pintMarketId)
            Dim lobjValues As New List(Of String)
            ' The blank goes ahead of the values only on request, so a list can offer "no choice".
            ' Without a map, the result is just that blank, or an empty array.
            If pblnAllowBlank Then lobjValues.Add("")
            If lobjMap IsNot Nothing Then lobjValues.AddRange(DistinctValues(lobjMap, lobjMap.Series))
            Return lobjValues.ToArray()
        End Function

        ''' <summary>
        ''' Adds to pobjScripts the symbol's contracts; with pblnByInstrument only those whose
        ''' instrument starts with pstrInstrumentPrefix (FUT, OPT). Returns the same collection.
        ''' </summary>
        Public Function GetScrips(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrSymbol As String, ByRef pobjScripts As ScriptCollection, ByVal pstrInstrumentPrefix As String, ByVal pblnByInstrument As Boolean) As ScriptCollection
            ' A Nothing collection is replaced by a new one. Through ByRef, the caller's variable
            ' then refers to it as well.
            If pobjScripts Is Nothing Then pobjScripts = New ScriptCollection()
            ' The contracts come from the three-argument GetScrips overload for the symbol and are
            ' then filtered in memory.
            For Each lobjScript As ContractBase In GetScrips(pintExchangeId, pintMarketId, pstrSymbol)
                ' With pblnByInstrument the prefix is matched ignoring case, so "opt" keeps an
                ' instrument "OPTX". A Nothing prefix becomes "" and keeps every contract.
                If Not pblnByInstrument OrElse lobjScript.InstrumentName.StartsWith(If(pstrInstrumentPrefix, ""), StringComparison.OrdinalIgnoreCase) Then
                    pobjScripts.Add(lobjScript)
                End If
            Next
            Return pobjScripts
        End Function

        ''' <summary>
        ''' The search screen's contract search: every given value must start the mapped column
        ''' (symbol, name, instrument or company, expiry, option type, group or series, and for repo
        ''' the security type, settlement, repo type and tenure). pstrRollOver is taken and not used.
        ''' </summary>
        Public Function GetScrips(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrSymbol As String, ByVal pstrName As String, _
                                  ByVal pstrInstrumentName As String, ByVal pstrDisplayExpiryDate As String, ByVal pstrOptionType As String, ByVal pstrGroup As String, _
                                  ByVal pstrSecurityType As String, ByVal pstrSettlementType As String, ByVal pstrRepoType As String, ByVal pstrRepoTenure As String, _
                                  ByVal pstrMCFMNF As String, ByVal pstrRollOver As String) As ScriptCollection
            Dim lobjMap As MyContractFieldName = FieldMap(pintExchangeId, pintMarketId)
            If lobjMap Is Nothing Then Return New ScriptCollection()
            ' For repo, the instrument filter applies to the map's Name column instead of
            ' InstrumentName. Series is filtered twice, by pstrGroup and by pstrMCFMNF, so when
            ' both are given a contract must start with both.
            Dim lstrInstrumentColumn As String = If(pintMarketId = SELRANEX_REPO_VALUE, lobjMap.Name, lobjMap.InstrumentName)
            ' The expiry is given as the expiry lists show it, which need not be the column's own
            ' text, so it is matched on the shown form of each contract found.
            Dim lobjFound As ScriptCollection = FindContracts(pintExchangeId, pintMarketId, "", Nothing, _
                                 lobjMap.Symbol, pstrSymbol, lobjMap.Name, pstrName, lstrInstrumentColumn, pstrInstrumentName, _
                                 lobjMap.OptionType, pstrOptionType, lobjMap.Series, pstrGroup, _
                                 lobjMap.SecurityType, pstrSecurityType, lobjMap.SettlementType, pstrSettlementType, lobjMap.Transferable, pstrRepoType, _
                                 lobjMap.RepoTenure, pstrRepoTenure, lobjMap.Series, pstrMCFMNF)
            ' Without an expiry, the database result is returned as it is. Otherwise the expiry is
            ' normalised once through GetFormatedExpiryDate and compared with each contract's
            ' DisplayExpiryDate.
            If If(pstrDisplayExpiryDate, "").Trim.Length = 0 Then Return lobjFound
            Dim lstrShownExpiry As String = GetFormatedExpiryDate(pstrDisplayExpiryDate.Trim)
            Dim lobjScripts As New ScriptCollection()
            For Each lobjContract As ContractBase In lobjFound
                ' The comparison is a prefix match that ignores case, so a shortened shown expiry
                ' keeps every contract whose shown date begins with it.
                If lobjContract.DisplayExpiryDate.StartsWith(lstrShownExpiry, StringComparison.OrdinalIgnoreCase) Then lobjScripts.Add(lobjContract)
            Next
            Return lobjScripts
        End Function

        ''' <summary>
        ''' The search screen's equity search: the exchange's securities whose symbol, name, company,
        ''' group and series start with the given values.
        ''' </summary>
        Public Function GetSecurities(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrSymbol As String, ByVal pstrName As String, _
                                      ByVal pstrCompanyName As String, ByVal pstrGroup As String, ByVal pstrSeries As String) As ScriptCollection
            Dim lobjScripts As New ScriptCollection()
            Dim lobjParameters As New Dictionary(Of String, Object)
            Dim lstrQuery As New StringBuilder("SELECT * FROM " & TABLE_SECURITIES & " WHERE 1 = 1 ")
            ' Only rows with a positive code for the exchange are searched: BSCScripCode for
            ' ZALVITRO and the NSE token column for NSE. Other exchanges get no such condition.
            If pintExchangeId = EX_ZALVITRO_VALUE Then lstrQuery.Append(" AND BSCScripCode > 0 ")
            If pintExchangeId = EX_NSE_VALUE Then lstrQuery.Append(" AND " & NSESecurityBean.f_Token & " > 0 ")
            ' These are column, value pairs as in FindContracts. The columns are fixed names in
            ' the securities table, so no map is needed, and every non-blank value filters.
            Dim lstrFilters() As String = {SecurityBean.f_Symbol, pstrSymbol, "BSCScriptName", pstrName, SecurityBean.f_CompanyName, pstrCompanyName, "BSCGroupName", pstrGroup, SecurityBean.f_Series, pstrSeries}
            For lintIndex As Integer = 0 To lstrFilters.Length - 2 Step 2
                If If(lstrFilters(lintIndex + 1), "").Trim.Length > 0 Then
                    ' Each non-blank value becomes a prefix LIKE parameter named by its pair
                    ' index. For example, the group "A" becomes @F6 with the value "A%".
                    lstrQuery.Append(" AND " & lstrFilters(lintIndex) & " LIKE @F" & lintIndex)
                    lobjParameters.Add("@F" & lintIndex, lstrFilters(lintIndex + 1).Trim & "%")
                End If
            Next
            lstrQuery.Append(" ORDER BY " & SecurityBean.f_Symbol)
            ' Rows become securities through ReadSecurity, with the exchange taken from the
            ' argument. pintMarketId plays no part in the search.
            ReadRows(lstrQuery.ToString(), lobjParameters, Sub(r) lobjScripts.Add(ReadSecurity(r, pintExchangeId)))
            Return lobjScripts
        End Function

        ''' <summary>
        ''' A script by its exchange token: a security (by the exchange's code) on the equity market
        ''' or when pblnSecurity is set, else a contract of the mapped table.
        ''' </summary>
        Public Function GetScriptByToken(ByVal pintExchangeId As Integer, ByVal plngToken As Long, ByVal pintMarketId As Integer, Optional ByVal pblnSecurity As Boolean = False) As IScript
            Dim lobjScript As IScript = Nothing
            ' Both branches pass the token as a parameter under the same name, @Token.
            Dim lobjParameters As New Dictionary(Of String, Object) From {{"@Token", plngToken}}
            ' pblnSecurity forces the securities table even when a derivative market id is given.
            If pintMarketId = SELRANEX_EQUITY_VALUE OrElse pblnSecurity Then
                ' NSE is searched on its token column; every other exchange is searched on
                ' BSCScripCode.
                Dim lstrTokenColumn As String = If(pintExchangeId = EX_NSE_VALUE, NSESecurityBean.f_Token, "BSCScripCode")
                ' If several rows share the token, only the first one read is kept. The remaining
                ' rows are still read, then ignored.
                ReadRows("SELECT * FROM " & TABLE_SECURITIES & " WHERE " & lstrTokenColumn & " = @Token", lobjParameters, _
                         Sub(r) If lobjScript Is Nothing Then lobjScript = ReadSecurity(r, pintExchangeId))
            Else
                Dim lobjMap As MyContractFieldName = FieldMap(pintExchangeId, pintMarketId)
                ' An exchange and market without a map give Nothing, exactly as a token that is
                ' not found does.
                If lobjMap Is Nothing Then Return Nothing
                ReadRows("SELECT * FROM " & lobjMap.TableName & " WHERE " & lobjMap.Token & " = @Token", lobjParameters, _
                         Sub(r) If lobjScript Is Nothing Then lobjScript = ReadContract(r, lobjMap, pintExchangeId, pintMarketId))
            End If
            Return lobjScript
        End Function

        ''' <summary>
        ''' The option chain: the symbol's option contracts of one expiry (as displayed), or of one
        ''' strike price (as stored) across the expiries, by expiry and strike price.
        ''' </summary>
        Public Function GetOptionContracts(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrSymbol As String, Optional ByVal pstrDisplayExpiryDate As String = "", Optional ByVal plngStrikePrice As Long = 0) As ScriptCollection
            Dim lobjMap As MyContractFieldName = FieldMap(pintExchangeId, pintMarketId)
            Dim lobjScripts As New ScriptCollection()
            If lobjMap Is Nothing Then Return lobjScripts
            Dim lobjParameters As New Dictionary(Of String, Object) From {{"@Symbol", If(pstrSymbol, "").Trim}}
            ' Only instruments starting with OPT are taken. The symbol must match exactly after
            ' trimming, unlike the prefix searches.
            Dim lstrQuery As String = "SELECT * FROM " & lobjMap.TableName & " WHERE " & lobjMap.InstrumentName & " LIKE 'OPT%' AND " & lobjMap.Symbol & " = @Symbol"
            If Not String.IsNullOrWhiteSpace(pstrDisplayExpiryDate) Then
                ' The displayed expiry is turned into the stored number by
                ' GetLongExpiryDateForScript, with the market id passed as text. Val and CLng turn
                ' an unreadable result into 0, which then matches only contracts stored with
                ' expiry 0.
                lobjParameters.Add("@Expiry", CLng(Val(GetLongExpiryDateForScript(pintExchangeId, pstrDisplayExpiryDate, CStr(pintMarketId)))))
                lstrQuery &= " AND " & lobjMap.ExpiryDate & " = @Expiry"
            End If
            ' A strike of 0 means no strike filter. Any other strike is compared with the stored
            ' column exactly as given, with no scaling.
            If plngStrikePrice <> 0 Then
                lobjParameters.Add("@Strike", plngStrikePrice)
                lstrQuery &= " AND " & lobjMap.StrikePrice & " = @Strike"
            End If
            ' The sort is by expiry, then strike, then option type, so both option types of a
            ' strike sit next to each other.
            lstrQuery &= " ORDER BY " & lobjMap.ExpiryDate & ", " & lobjMap.StrikePrice & ", " & lobjMap.OptionType
            ReadRows(lstrQuery, lobjParameters, Sub(r) lobjScripts.Add(ReadContract(r, lobjMap, pintExchangeId, pintMarketId)))
            Return lobjScripts
        End Function

#End Region

#Region " Debt "

        Private Function GetBond(ByVal pintMarketId As Integer, ByVal pblnByISIN As Boolean, ByVal pstrValue As String) As BOND
            ' Bonds are always looked up under the ZALVITRO exchange; the market decides which
            ' field map and table are used.
            Dim lobjMap As MyContractFieldName = FieldMap(EX_ZALVITRO_VALUE, pintMarketId)
            If lobjMap Is Nothing Then Return Nothing
            Dim lstrColumn As String = If(pblnByISIN, lobjMap.ISIN, lobjMap.Symbol)
            ' An unmapped search column gives Nothing instead of a query on a column that is not
            ' mapped.
            If Not IsMappedColumn(lstrColumn) Then Return Nothing
            Dim lobjBond As BOND = Nothing
            ' This is an exact match on the trimmed value, and only the first matching row is
            ' kept. The cast to BOND holds because NewContract makes a BOND for both debt markets.
            ReadRows("SELECT * FROM " & lobjMap.TableName & " WHERE " & lstrColumn & " = @Value", New Dictionary(Of String, Object) From {{"@Value", If(pstrValue, "").Trim}}, _
                     Sub(r) If lobjBond Is Nothing Then lobjBond = CType(ReadContract(r, lobjMap, EX_ZALVITRO_VALUE, pintMarketId), BOND))
            Return lobjBond
        End Function

        Public Function GetDeptBond(ByVal pstrSymbol As String) As BOND
            ' Looks up by symbol on the plain debt market; GetDeptBondT0 does the same on the T+0
            ' market.
            Return GetBond(SELRANEX_DEBT_VALUE, False, pstrSymbol)
        End Function

        Public Function GetDeptBondT0(ByVal pstrSymbol As String) As BOND
            Return GetBond(MARKET_DEBT_T0, False, pstrSymbol)
        End Function

        Public Function GetDeptBondOnISIN(ByVal pstrISIN As String) As BOND
            ' The ISIN variants differ only in the column searched, and all four go through
            ' GetBond.
            Return GetBond(SELRANEX_DEBT_VALUE, True, pstrISIN)
        End Function

        Public Function GetDeptBondT0OnISIN(ByVal pstrISIN As String) As BOND
            Return GetBond(MARKET_DEBT_T0, True, pstrISIN)
        End Function

        ''' <summary>The debt symbols, those of one instrument when one is given.</summary>
        Public Function GetDeptSymbols(ByVal pstrInstrumentName As String) As String()
            ' The debt lists read only the plain debt market's map, never the T+0 one.
            Dim lobjMap As MyContractFieldName = FieldMap(EX_ZALVITRO_VALUE, SELRANEX_DEBT_VALUE)
            If lobjMap Is Nothing Then Return New String() {}
            Return DistinctValues(lobjMap, lobjMap.Symbol, lobjMap.InstrumentName, pstrInstrumentName)
        End Function

        Public Function GetDeptISINs(ByVal pstrInstrumentName As String) As String()
            Dim lobjMap As MyContractFieldName = FieldMap(EX_ZALVITRO_VALUE, SELRANEX_DEBT_VALUE)
            If lobjMap Is Nothing Then Return New String() {}
            ' Works the same way as GetDeptSymbols but returns the distinct ISINs; a blank
            ' instrument name lists the ISINs of every instrument.
            Return DistinctValues(lobjMap, lobjMap.ISIN, lobjMap.InstrumentName, pstrInstrumentName)
        End Function

#End Region

#Region " Repo "

        Public Function GetDistinctRepoSecurityType(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer) As String()
            ' Security types begin the repo selection chain. Each list method after this one
            ' filters on every choice made before it, and skips any that are blank.
            Dim lobjMap As MyContractFieldName = FieldMap(pintExchangeId, pintMarketId)
            If lobjMap Is Nothing Then Return New String() {}
            Return DistinctValues(lobjMap, lobjMap.SecurityType)
        End Function

        Public ReadOnly Property GetScriptRepoSymbols(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, Optional ByVal pstrSecurityType As String = "") As String()
            Get
                Dim lobjMap As MyContractFieldName = FieldMap(pintExchangeId, pintMarketId)
                If lobjMap Is Nothing Then Return New String() {}
                ' A blank security type lists the symbols of every type.
                Return DistinctValues(lobjMap, lobjMap.Symbol, lobjMap.SecurityType, pstrSecurityType)
            End Get
        End Property

        Public Function GetRepoSettlementType(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrSecurityType As String, ByVal pstrSymbol As String) As String()
            Dim lobjMap As MyContractFieldName = FieldMap(pintExchangeId, pintMarketId)
            If lobjMap Is Nothing Then Return New String() {}
            ' Blank choices are skipped, so a blank symbol lists the settlement types of every
            ' symbol of the given security type.
            Return DistinctValues(lobjMap, lobjMap.SettlementType, lobjMap.SecurityType, pstrSecurityType, lobjMap.Symbol, pstrSymbol)
        End Function

        Public Function GetRepoTransferable(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrSecurityType As String, ByVal pstrSymbol As String, ByVal pstrSettlementType As String) As String()
            Dim lobjMap As MyContractFieldName = FieldMap(pintExchangeId, pintMarketId)
            If lobjMap Is Nothing Then Return New String() {}
            ' The repo type choice is matched against the Transferable column, the same column
            ' GetRepoScript uses for pstrRepoType.
            Return DistinctValues(lobjMap, lobjMap.Transferable, lobjMap.SecurityType, pstrSecurityType, lobjMap.Symbol, pstrSymbol, lobjMap.SettlementType, pstrSettlementType)
        End Function

        Public Function GetRepoTenure(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrSecurityType As String, ByVal pstrSymbol As String, ByVal pstrSettlementType As String, ByVal pstrRepoType As String) As String()
            Dim lobjMap As MyContractFieldName = FieldMap(pintExchangeId, pintMarketId)
            If lobjMap Is Nothing Then Return New String() {}
            ' Tenures are narrowed by all four earlier choices.
            Return DistinctValues(lobjMap, lobjMap.RepoTenure, lobjMap.SecurityType, pstrSecurityType, lobjMap.Symbol, pstrSymbol, lobjMap.SettlementType, pstrSettlementType, lobjMap.Transferable, pstrRepoType)
        End Function

        ''' <summary>The maturity dates (as displayed) of the repo contracts that fit.</summary>
        Public Function GetRepoExpiryDates(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrSecurityType As String, ByVal pstrSymbol As String, ByVal pstrSettlementType As String, ByVal pstrRepoType As String, ByVal pstrRepoTenure As String) As String()
            Dim lobjMap As MyContractFieldName = FieldMap(pintExchangeId, pintMarketId)
            If lobjMap Is Nothing Then Return New String() {}
            ' Returns the DisplayMaturityDate text as stored, without passing it through
            ' GetFormatedExpiryDate.
            Return DistinctValues(lobjMap, lobjMap.DisplayMaturityDate, lobjMap.SecurityType, pstrSecurityType, lobjMap.Symbol, pstrSymbol, lobjMap.SettlementType, pstrSettlementType, lobjMap.Transferable, pstrRepoType, lobjMap.RepoTenure, pstrRepoTenure)
        End Function

        Public Function GetScriptRepoExpiryDates(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer) As String()
            ' The GetScriptRepo lists take no filters; each gives every distinct non-blank value
            ' of one column for the exchange and market.
            Dim lobjMap As MyContractFieldName = FieldMap(pintExchangeId, pintMarketId)
            If lobjMap Is Nothing Then Return New String() {}
            Return DistinctValues(lobjMap, lobjMap.DisplayMaturityDate)
        End Function

        Public Function GetScriptRepoSettlementTypes(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer) As String()
            Dim lobjMap As MyContractFieldName = FieldMap(pintExchangeId, pintMarketId)
            If lobjMap Is Nothing Then Return New String() {}
            Return DistinctValues(lobjMap, lobjMap.SettlementType)
        End Function

        Public Function GetScriptRepoTypes(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer) As String()
            Dim lobjMap As MyContractFieldName = FieldMap(pintExchangeId, pintMarketId)
            If lobjMap Is Nothing Then Return New String() {}
            Return DistinctValues(lobjMap, lobjMap.Transferable)
        End Function

        Public Function GetScriptRepoTenures(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer) As String()
            Dim lobjMap As MyContractFieldName = FieldMap(pintExchangeId, pintMarketId)
            If lobjMap Is Nothing Then Return New String() {}
            Return DistinctValues(lobjMap, lobjMap.RepoTenure)
        End Function

        ''' <summary>The repo contract that fits every field (the maturity as the masters store it).</summary>
        Public Function GetRepoScript(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrSecurityType As String, ByVal pstrSymbol As String, ByVal pstrSettlementType As String, _
                                      ByVal pstrRepoType As String, ByVal pstrRepoTenure As String, ByVal pstrMaturityDate As String) As BSEREPOContract
            Dim lobjMap As MyContractFieldName = FieldMap(pintExchangeId, pintMarketId)
            If lobjMap Is Nothing Then Return Nothing
            Dim lobjParameters As New Dictionary(Of String, Object)
            Dim lstrQuery As New StringBuilder("SELECT * FROM " & lobjMap.TableName & " WHERE 1 = 1 ")
            ' The maturity is matched on MaturityDate when that column is mapped, and on
            ' ExpiryDate otherwise.
            Dim lstrFilters() As String = {lobjMap.SecurityType, pstrSecurityType, lobjMap.Symbol, pstrSymbol, lobjMap.SettlementType, pstrSettlementType, _
                                           lobjMap.Transferable, pstrRepoType, lobjMap.RepoTenure, pstrRepoTenure, If(IsMappedColumn(lobjMap.MaturityDate), lobjMap.MaturityDate, lobjMap.ExpiryDate), pstrMaturityDate}
            For lintIndex As Integer = 0 To lstrFilters.Length - 2 Step 2
                ' Unlike the list methods, every mapped column filters even when its value is
                ' blank. A Nothing or blank value is compared as "", so a blank choice matches
                ' only contracts whose column holds empty text.
                If IsMappedColumn(lstrFilters(lintIndex)) Then
                    ' Matches here are exact (=), not prefix matches.
                    lstrQuery.Append(" AND " & lstrFilters(lintIndex) & " = @F" & lintIndex)
                    lobjParameters.Add("@F" & lintIndex, If(lstrFilters(lintIndex + 1), "").Trim)
                End If
            Next
            Dim lobjContract As BSEREPOContract = Nothing
            ' Only the first matching row is kept. For a market id other than the repo market,
            ' NewContract gives another class, the cast throws, ReadRows traces it, and Nothing is
            ' returned.
            ReadRows(lstrQuery.ToString(), lobjParameters, Sub(r) If lobjContract Is Nothing Then lobjContract = CType(ReadContract(r, lobjMap, pintExchangeId, pintMarketId), BSEREPOContract))
            Return lobjContract
        End Function

        Public Function ValidateRepoScript(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrSecurityType As String, ByVal pstrSymbol As String, ByVal pstrSettlementType As String, _
                                           ByVal pstrRepoType As String, ByVal pstrRepoTenure As String, ByVal pstrMaturityDate As String) As Boolean
            ' Returns True exactly when GetRepoScript finds a row, so it runs the same full query.
            Return GetRepoScript(pintExchangeId, pintMarketId, pstrSecurityType, pstrSymbol, pstrSettlementType, pstrRepoType, pstrRepoTenure, pstrMaturityDate) IsNot Nothing
        End Function

#End Region

#Region " Mutual funds "

        Public Function GetDistinctStarMFAMCCode() As String()
            ' The mutual-fund lookups take no exchange. FieldMapOfMarket uses the first exchange
            ' whose map covers the mutual-fund market.
            Dim lobjMap As MyContractFieldName = FieldMapOfMarket(SELRANEX_MF_VALUE)
            If lobjMap Is Nothing Then Return New String() {}
            Return DistinctValues(lobjMap, lobjMap.AMCCode)
        End Function

        Public Function GetDistinctStarMFSchemeType() As String()
            Dim lobjMap As MyContractFieldName = FieldMapOfMarket(SELRANEX_MF_VALUE)
            If lobjMap Is Nothing Then Return New String() {}
            Return DistinctValues(lobjMap, lobjMap.SchemeType)
        End Function

        Public Function GetStarMFSchemeCode() As String()
            Dim lobjMap As MyContractFieldName = FieldMapOfMarket(SELRANEX_MF_VALUE)
            If lobjMap Is Nothing Then Return New String() {}
            ' Scheme codes are listed without any filter, in database order of the code column.
            Return DistinctValues(lobjMap, lobjMap.SchemeCode)
        End Function

        ''' <summary>The scheme names, those of one AMC when one is given, with a blank first on request.</summary>
        Public Function GetStarMFSchemeName(ByVal pstrAMCCode As String, Optional ByVal pblnAllowBlank As Boolean = False) As String()
            Dim lobjMap As MyContractFieldName = FieldMapOfMarket(SELRANEX_MF_VALUE)
            Dim lobjNames As New List(Of String)
            If pblnAllowBlank Then lobjNames.Add("")
            ' A blank AMC code lists the scheme names of every AMC.
            If lobjMap IsNot Nothing Then lobjNames.AddRange(DistinctValues(lobjMap, lobjMap.SchemeName, lobjMap.AMCCode, pstrAMCCode))
            Return lobjNames.ToArray()
        End Function

        ''' <summary>
        ''' Appends the mutual-fund contracts that fit to pobjRecords, one record per contract: the
        ''' table's columns joined by "|", each record ended by "~". Blank values don't filter.
        ''' </summary>
        Public Function GetStraMFContracts(ByVal pobjRecords As StringBuilder, ByVal pstrSchemeCode As String, ByVal pstrAMCCode As String, ByVal pstrSchemeName As String, ByVal pstrSchemeType As String) As StringBuilder
            ' A Nothing builder is replaced by a new one, and that new builder is returned. With
            ' the caller's builder, records are appended after its existing text.
            If pobjRecords Is Nothing Then pobjRecords = New StringBuilder()
            Dim lobjMap As MyContractFieldName = FieldMapOfMarket(SELRANEX_MF_VALUE)
            If lobjMap Is Nothing Then Return pobjRecords
            Dim lobjParameters As New Dictionary(Of String, Object)
            Dim lstrQuery As New StringBuilder("SELECT * FROM " & lobjMap.TableName & " WHERE 1 = 1 ")
            Dim lstrFilters() As String = {lobjMap.SchemeCode, pstrSchemeCode, lobjMap.AMCCode, pstrAMCCode, lobjMap.SchemeName, pstrSchemeName, lobjMap.SchemeType, pstrSchemeType}
            For lintIndex As Integer = 0 To lstrFilters.Length - 2 Step 2
                ' All four filters are exact matches and are skipped when unmapped or blank, so
                ' four blank values list every contract.
                If IsMappedColumn(lstrFilters(lintIndex)) AndAlso If(lstrFilters(lintIndex + 1), "").Trim.Length > 0 Then
                    lstrQuery.Append(" AND " & lstrFilters(lintIndex) & " = @F" & lintIndex)
                    lobjParameters.Add("@F" & lintIndex, lstrFilters(lintIndex + 1).Trim)
                End If
            Next
            ReadRows(lstrQuery.ToString(), lobjParameters, Sub(r)
                                                              ' Every column of SELECT * is written in table
                                                              ' order. For example, a row with the columns 101,
                                                              ' ABC and 5 gives "101|ABC|5~".
                                                              For lintColumn As Integer = 0 To r.FieldCount - 1
                                                                  If lintColumn > 0 Then pobjRecords.Append("|")
                                                                  pobjRecords.Append(LocalDbUtility.GetStringValue(r(lintColumn)))
                                                              Next
                                                              pobjRecords.Append("~")
                                                          End Sub)
            Return pobjRecords
        End Function

        ''' <summary>The scheme's record ("|"-joined columns), or "" when the scheme code is unknown.</summary>
        Public Function GetSchemeDetails(ByVal pstrSchemeCode As String) As String
            ' A blank code returns "" at once, because passing it on would drop the scheme filter
            ' and list every contract.
            If If(pstrSchemeCode, "").Trim.Length = 0 Then Return ""
            ' Only the scheme code filters. TrimEnd strips the closing "~", so one matching row
            ' gives "101|ABC|5", and an unknown code gives "".
            Return GetStraMFContracts(New StringBuilder(), pstrSchemeCode, "", "", "").ToString().TrimEnd("~"c)
        End Function

#End Region

    End Class

End Namespace
