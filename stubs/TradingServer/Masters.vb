' Part of the trading-server stand-in: the masters download. At start it writes files/<MASTERS_FILE>
' (default Masters.zip), a zip holding Masters.db (the name the client opens), a SQLite database of the contracts in
' data/contracts.txt: equities in Securities (one row per symbol, with its NSE token and its other
' exchange's scrip code), derivatives in Contracts, the indices of data/indices.txt in Indices, an empty SecureServlets table, the
' client's contract field-name map with the mutual-fund schemes' (data/mfschemes.txt), and the tables the map names for the schemes and
' the contracts of the other markets (NCDEX commodities, ZALVITRO lending).
Imports System.Globalization
Imports System.IO
Imports System.IO.Compression
Imports Finisar.SQLite

Namespace TradingServer

    Public Module Masters

        Private Sub Execute(ByVal pobjConnection As SQLiteConnection, ByVal pstrSql As String, ParamArray pobjValues() As Object)
            Dim lobjCommand As SQLiteCommand = pobjConnection.CreateCommand()
            lobjCommand.CommandText = pstrSql
            For lintI As Integer = 0 To pobjValues.Length - 1
                Dim lobjParameter As Data.Common.DbParameter = lobjCommand.CreateParameter()
                lobjParameter.ParameterName = "@p" & lintI
                lobjParameter.Value = pobjValues(lintI)
                lobjCommand.Parameters.Add(lobjParameter)
            Next
            lobjCommand.ExecuteNonQuery()
        End Sub

        ''' <summary>The masters' id of each contract, numbered in file order as Build numbers them: one per equity symbol (SCId), one per derivative (NCNID).</summary>
        Public Function MasterIds() As Dictionary(Of Contract, Integer)
            Dim lobjIds As New Dictionary(Of Contract, Integer)
            Dim lobjSymbols As New Dictionary(Of String, Integer)
            Dim lintId As Integer = 0
            For Each lobjContract As Contract In Market.Contracts
                If lobjContract.MarketId = Constants.General.SELRANEX_EQUITY_VALUE Then
                    If Not lobjSymbols.ContainsKey(lobjContract.Symbol) Then
                        lintId += 1
                        lobjSymbols(lobjContract.Symbol) = lintId
                    End If
                    lobjIds(lobjContract) = lobjSymbols(lobjContract.Symbol)
                ElseIf lobjContract.MarketId = Constants.General.SELRANEX_DERIVATIVE_VALUE Then
                    lintId += 1
                    lobjIds(lobjContract) = lintId
                End If
            Next
            Return lobjIds
        End Function

        ''' <summary>The first contract of the exchange and market whose masters' id is pstrId (as a market watch row or a request names it), or Nothing.</summary>
        Public Function ContractOf(ByVal pstrExchange As String, ByVal pstrMarket As String, ByVal pstrId As String) As Contract
            Return MasterIds().FirstOrDefault(Function(p) p.Key.ExchangeId = pstrExchange AndAlso p.Key.MarketId = pstrMarket AndAlso CStr(p.Value) = pstrId).Key
        End Function

        ''' <summary>An expiry (seconds since 1 Jan 1980) as the masters' DisplayExpiryDate shows it: dd MMM yyyy.</summary>
        Friend Function DisplayExpiry(ByVal pdblSeconds As Double) As String
            Return New DateTime(1980, 1, 1).AddSeconds(pdblSeconds).ToString("dd MMM yyyy", CultureInfo.InvariantCulture)
        End Function

        Public Sub Build(ByVal pstrFilesFolder As String)
            Dim lstrZip As String = Path.Combine(pstrFilesFolder, Setting("MASTERS_FILE", "Masters.zip"))
            If File.Exists(lstrZip) Then Return
            Directory.CreateDirectory(pstrFilesFolder)
            Dim lstrDb As String = Path.Combine(Path.GetTempPath(), "masters" & Guid.NewGuid().ToString("N") & ".db")
            Dim lobjConnection As New SQLiteConnection("Data Source=" & lstrDb & ";New=True;Compress=True;Synchronous=False")
            lobjConnection.Open()
            Execute(lobjConnection, "CREATE TABLE Securities (SCId INTEGER, SCSymbol VARCHAR(20), SCSeries VARCHAR(4), SCCompanyName VARCHAR(60), BSCScripCode INTEGER, NSCToken INTEGER, BSCBoardLot INTEGER, NSCBoardLotQuantity INTEGER, BSCTickSize INTEGER, NSCTickSize INTEGER, BSCScriptId VARCHAR(20), BSCScriptName VARCHAR(60), BSCGroupName VARCHAR(4), SCSequenceId INTEGER)")
            Execute(lobjConnection, "CREATE TABLE Contracts (NCNID INTEGER, NCNToken INTEGER, NCNInstrumentName VARCHAR(10), NCNSymbol VARCHAR(20), NCNExpiryDate INTEGER, DisplayExpiryDate VARCHAR(20), NCNStrikePrice INTEGER, NCNOptionType VARCHAR(2), NCNBoardLotQuantity INTEGER, NCNTickSize INTEGER, NCNName VARCHAR(40), NCNSequenceId INTEGER)")
            Execute(lobjConnection, "CREATE TABLE SecureServlets (ServletNames VARCHAR(100))")
            Dim lintId As Integer = 0
            Dim lobjSymbols As New List(Of String)
            For Each lobjContract As Contract In Market.Contracts
                If lobjContract.MarketId = Constants.General.SELRANEX_EQUITY_VALUE AndAlso Not lobjSymbols.Contains(lobjContract.Symbol) Then
                    lobjSymbols.Add(lobjContract.Symbol)
                    Dim lobjNse As Contract = Market.Contracts.Find(Function(c) c.Symbol = lobjContract.Symbol AndAlso c.MarketId = lobjContract.MarketId AndAlso c.ExchangeId = Constants.General.EX_NSE_VALUE)
                    Dim lobjOther As Contract = Market.Contracts.Find(Function(c) c.Symbol = lobjContract.Symbol AndAlso c.MarketId = lobjContract.MarketId AndAlso c.ExchangeId <> Constants.General.EX_NSE_VALUE)
                    lintId += 1
                    Execute(lobjConnection, "INSERT INTO Securities VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, 5, 5, @p8, @p9, @p10, @p11)",
                            lintId, lobjContract.Symbol, If(lobjNse IsNot Nothing, lobjNse.Series, "EQ"), lobjContract.Symbol,
                            If(lobjOther IsNot Nothing, CLng(lobjOther.Token), -1L), If(lobjNse IsNot Nothing, CLng(lobjNse.Token), -1L),
                            If(lobjOther IsNot Nothing, lobjOther.LotSize, 1), If(lobjNse IsNot Nothing, lobjNse.LotSize, 1),
                            lobjContract.Symbol, lobjContract.Symbol.ToUpper, If(lobjOther IsNot Nothing, lobjOther.Series, ""), lintId)
                ElseIf lobjContract.MarketId = Constants.General.SELRANEX_DERIVATIVE_VALUE Then
                    lintId += 1
                    Dim llngExpiry As Long = CLng(lobjContract.Expiry)
                    Dim lstrDisplay As String = DisplayExpiry(llngExpiry)
                    Execute(lobjConnection, "INSERT INTO Contracts VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, 5, @p9, @p10)",
                            lintId, CLng(lobjContract.Token), lobjContract.Instrument, lobjContract.Symbol, llngExpiry, lstrDisplay,
                            If(lobjContract.OptionType = "", -1L, CLng(CDec(lobjContract.Strike) * 100)), If(lobjContract.OptionType = "", "XX", lobjContract.OptionType),
                            lobjContract.LotSize, lobjContract.Symbol, lintId)
                End If
            Next
            ' The indices of data/indices.txt, for the indices strip, board and chart (the 72 message names them).
            Execute(lobjConnection, "CREATE TABLE Indices (Id INTEGER, Name VARCHAR(40), Label VARCHAR(40), Key VARCHAR(40), Source INTEGER, Segment INTEGER)")
            Dim lintIndexId As Integer = 0
            For Each lstrIndex As String() In Market.Indices
                lintIndexId += 1
                Execute(lobjConnection, "INSERT INTO Indices VALUES (@p0, @p1, @p2, @p3, @p4, @p5)", lintIndexId, lstrIndex(0), lstrIndex(0), lstrIndex(0),
                        If(lstrIndex(0).ToUpper.Contains("SENSEX"), CInt(Constants.General.EX_ZALVITRO_VALUE), CInt(Constants.General.EX_NSE_VALUE)), CInt(Constants.General.SELRANEX_EQUITY_VALUE))
            Next
            BuildMappedTables(lobjConnection)
            lobjConnection.Close()
            Using lobjZip As ZipArchive = ZipFile.Open(lstrZip, ZipArchiveMode.Create)
                lobjZip.CreateEntryFromFile(lstrDb, Constants.General.DATABASE_MASTERS & ".db")
            End Using
            File.Delete(lstrDb)
        End Sub

        ''' <summary>
        ''' The field-name map the client reaches its contract tables through (MyContractFieldNameMap): the client's own defaults, as its
        ''' MyContractFieldController makes them on a database without one, and the map of the mutual-fund schemes (ZALVITRO, market MF),
        ''' which the defaults lack; then the schemes of data/mfschemes.txt, and the contracts of the other markets that have a map (NCDEX
        ''' commodities, ZALVITRO lending), their token as their id, in the tables and columns the map names.
        ''' </summary>
        Private Sub BuildMappedTables(ByVal pobjConnection As SQLiteConnection)
            Dim lobjMaps As New Utilities.MyContractFieldController(pobjConnection)
            For Each lobjPair As KeyValuePair(Of String, String) In New Dictionary(Of String, String) From {{"TableName", MutualFunds.TABLE_NAME}, {"ID", "UniqueNo"}, {"Token", "UniqueNo"},
                    {"Symbol", "SchemeCode"}, {"Name", "SchemeName"}, {"SchemeCode", "SchemeCode"}, {"SchemeName", "SchemeName"}, {"AMCCode", "AMCCode"}, {"SchemeType", "SchemeType"}}
                Execute(pobjConnection, "INSERT INTO MyContractFieldNameMap (ExchangeId, MarketId, CommonName, ActualName) VALUES (@p0, @p1, @p2, @p3)",
                        CInt(Constants.General.EX_ZALVITRO_VALUE), CInt(Constants.General.SELRANEX_MF_VALUE), lobjPair.Key, lobjPair.Value)
            Next
            Dim lobjSchemes As List(Of String()) = MutualFunds.Schemes()
            Execute(pobjConnection, "CREATE TABLE " & MutualFunds.TABLE_NAME & " (" & String.Join(", ", lobjSchemes(0).Select(Function(c) c & " VARCHAR(60)")) & ")")
            For Each lstrScheme As String() In lobjSchemes.Skip(1)
                Execute(pobjConnection, "INSERT INTO " & MutualFunds.TABLE_NAME & " VALUES (" & String.Join(", ", lstrScheme.Select(Function(v, i) "@p" & i)) & ")", lstrScheme)
            Next
            For Each c As Contract In Market.Contracts
                If c.MarketId = Constants.General.SELRANEX_EQUITY_VALUE OrElse c.MarketId = Constants.General.SELRANEX_DERIVATIVE_VALUE Then Continue For
                Dim lobjMap As Utilities.MyContractFieldName = lobjMaps.GetMyContractFieldNames(CInt(c.ExchangeId), CInt(c.MarketId))
                If lobjMap Is Nothing Then Continue For
                Dim llngExpiry As Long = CLng(Market.Dec(c.Expiry))
                Dim lobjValues As New Dictionary(Of String, Object) From {
                    {"Id", CLng(c.Token)}, {"Token", CLng(c.Token)}, {"InstrumentName", c.Instrument}, {"Symbol", c.Symbol}, {"ExpiryDate", llngExpiry},
                    {"StrikePrice", If(c.OptionType = "", -1L, CLng(Market.Dec(c.Strike) * 100))}, {"OptionType", If(c.OptionType = "", "XX", c.OptionType)}, {"Series", c.Series},
                    {"DisplayExpiryDate", DisplayExpiry(llngExpiry)}, {"BoardLotQuantity", c.LotSize},
                    {"TickSize", 5}, {"Name", c.Symbol}, {"SequenceId", CLng(c.Token)}, {"Numerator", 1}, {"Denominator", 1}, {"PQFactor", 1}, {"TradingUnit", 1}}
                ' The map's columns, typed as the values (the lookups compare them with text parameters): a column mapped twice is one; "", "0" and "-999" name none.
                Dim lobjColumns As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
                For Each lobjValue As KeyValuePair(Of String, Object) In lobjValues
                    Dim lstrColumn As String = If(CStr(GetType(Utilities.MyContractFieldName).GetProperty(lobjValue.Key).GetValue(lobjMap, Nothing)), "").Trim
                    If lstrColumn <> "" AndAlso lstrColumn <> "0" AndAlso lstrColumn <> "-999" AndAlso Not lobjColumns.ContainsKey(lstrColumn) Then lobjColumns(lstrColumn) = lobjValue.Value
                Next
                Execute(pobjConnection, "CREATE TABLE IF NOT EXISTS " & lobjMap.TableName & " (" & String.Join(", ", lobjColumns.Select(Function(k) k.Key & If(TypeOf k.Value Is String, " VARCHAR(40)", " INTEGER"))) & ")")
                Execute(pobjConnection, "INSERT INTO " & lobjMap.TableName & " (" & String.Join(", ", lobjColumns.Keys) & ") VALUES (" &
                        String.Join(", ", lobjColumns.Keys.Select(Function(k, i) "@p" & i)) & ")", lobjColumns.Values.ToArray)
            Next
        End Sub
    End Module

End Namespace
