' Reads instrument master data from a SQL Server masters database through one shared SqlConnection
' and hands it to screens as Security and Contract objects, symbol and company lists, expiry
' dates, strike prices and option types. Most lookups first call ConnectToSQLLiteMasters, which
' opens or reopens the shared connection and builds the contract field controller that maps an
' exchange and market to a contracts table and its column names. Equity on the ZALVITRO or NSE
' exchange, or on exchange 0, is read from the Securities table; other exchange and market pairs
' go through that mapping. Symbols, expiry dates, instrument names and contracts are kept in
' Shared caches until InitializeCollections replaces them. Queries run under the mobjSharedObj
' lock. Most catch blocks log or ignore the error and return Nothing or an empty result, while
' getDisplayName, getColumnName and the two detail methods rethrow a wrapped exception.
Imports System.Text
Imports System.Data.SqlClient
Imports Constants
Imports Constants.General


Namespace UtilitiesHelper
    ''' <summary>
    ''' Singleton that reads the masters database. The connection and the lookup caches are Shared,
    ''' so every caller works on the same connection and the same cached lists. Most lookups take
    ''' the mobjSharedObj lock so that queries on that one connection run one at a time.
    ''' GetDistinctSeries, GetDistinctGroup and GetNextMonthScript take it as well.
    ''' </summary>
    <Serializable()> _
    Public Class UtilityScritSql
        ''' <summary>
        ''' The single connection used by every caller. ConnectToSQLLiteMasters creates, reopens or
        ''' replaces it, DisConnectSQLLiteMasters closes and clears it, and the MastersConnection
        ''' property lets outside code swap it. Because it is Shared, it is not part of an
        ''' instance's serialized state.
        ''' </summary>
        Private Shared mobjSQLMastersCon As SqlConnection
        ''' <summary>
        ''' Maps an exchange and market to the table name and column names of that pair's contracts.
        ''' ConnectToSQLLiteMasters or InitializeUtilityScrip builds it on the shared connection,
        ''' and it stays Nothing until one of them succeeds. Until then, queries against mapped
        ''' tables throw inside their Try blocks and return their empty value.
        ''' </summary>
        Private mobjMyContractFieldController As MyContractFieldControllerSQL
        ''' <summary>
        ''' Servlet names read from the SecureServlets table, with each name stored as both key and
        ''' value. It stays Nothing until a connection is made or IsServletInSecureList loads it,
        ''' and it remains Nothing when the table is absent or the read fails.
        ''' </summary>
        Private mobjSecureServletList As Hashtable
        ''' <summary>
        ''' Filled lazily by ZalvitroScriptCodes; Nothing means the codes have not been loaded yet.
        ''' </summary>
        Private mobjZalvitroScripCodes() As String
        ''' <summary>
        ''' The single instance handed out by GetInstance; it is created on first use while
        ''' mobjSharedObj is held.
        ''' </summary>
        Private Shared mobjInstance As UtilityScritSql
        ''' <summary>
        ''' Lock object used for instance creation and for nearly every database read. VB SyncLock
        ''' uses Monitor, which is reentrant, so a method holding the lock can call another locked
        ''' method on the same thread without blocking; for example, GetSecuritiesDetail calls
        ''' getColumnName this way.
        ''' </summary>
        Private Shared mobjSharedObj As New Object
        ''' <summary>
        ''' Expiry dates are cached per exchange and market. GetExpiryDates fills this cache only
        ''' when neither a symbol nor an instrument type filter was given.
        ''' </summary>
        Private Shared mobjMyExpiryDatesSQL As New MyExpiryDatesSQLHash()
        ''' <summary>
        ''' Symbol lists cached per exchange and market by GetSymbolsForScript. They are read back
        ''' only for non-equity calls that have no instrument name filter.
        ''' </summary>
        Private Shared mobjMySymbolsSQL As New MySymbolsSQL()
        ''' <summary>
        ''' Instrument names per exchange and market, keyed "exchange|market" with a String() value;
        ''' exchange 1 and market 2 give the key "1|2". GetInstrumentNames fills it and
        ''' FetchInstrumentNames reads it.
        ''' </summary>
        Private Shared mobjInstrumentTypes As New Hashtable
        ''' <summary>
        ''' Contracts loaded by the id overload of GetScript, keyed "id^exchange^market"; id 1001 on
        ''' exchange 1, market 2 gives "1001^1^2". Entries are never removed one by one;
        ''' InitializeCollections swaps in an empty table instead.
        ''' </summary>
        Private Shared mobjContractsColl As New Hashtable
        ''' <summary>
        ''' Private, so instances come only from GetInstance.
        ''' </summary>
        Private Sub New()

        End Sub
        ''' <summary>
        ''' The lock makes the Nothing test and the creation a single step, so two threads calling
        ''' at the same moment still get one instance. The shared connection is not opened here;
        ''' InitializeUtilityScrip or the first lookup opens it.
        ''' </summary>
        Public Shared ReadOnly Property GetInstance() As UtilityScritSql
            Get
                SyncLock mobjSharedObj
                    If (mobjInstance Is Nothing) Then
                        mobjInstance = New UtilityScritSql()
                    End If
                End SyncLock
                Return mobjInstance
            End Get
        End Property

        ''' <summary>
        ''' While True, ConnectToSQLLiteMasters returns False, so every lookup that checks that
        ''' result skips its query and returns its empty value.
        ''' </summary>
        Private _MastersDownloadInprocess As Boolean

        ''' <summary>
        ''' Opens the shared connection and then builds a new contract field controller on it,
        ''' replacing any controller ConnectToSQLLiteMasters created just before. Failures are only
        ''' written to Trace, so the caller gets no signal, and the controller keeps whatever value
        ''' it had before.
        ''' </summary>
        Public Sub InitializeUtilityScrip()
            Try

                If ConnectToSQLLiteMasters() Then
                    mobjMyContractFieldController = New MyContractFieldControllerSQL(mobjSQLMastersCon)
                End If

            Catch ex As Exception
                Trace.WriteLine("Error in InitializeUtilityScrip" & ex.Message)
                Trace.WriteLine("Error in InitializeUtilityScrip" & ex.StackTrace)
            End Try
        End Sub
        ''' <summary>
        ''' Replaces the four Shared caches with empty ones, so symbols, expiry dates, instrument
        ''' names and contracts are read from the database again on next use. It runs without taking
        ''' mobjSharedObj, and it affects every caller because the caches are Shared.
        ''' </summary>
        Public Sub InitializeCollections()
            mobjMyExpiryDatesSQL = New MyExpiryDatesSQLHash()
            mobjMySymbolsSQL = New MySymbolsSQL()
            mobjContractsColl = New Hashtable
            mobjInstrumentTypes = New Hashtable

        End Sub

        ''' <summary>
        ''' Exposes the shared connection and lets outside code replace it. Setting it does not
        ''' rebuild the contract field controller or the servlet list. ConnectToSQLLiteMasters only
        ''' checks the state of whatever connection is stored here.
        ''' </summary>
        Public Shared Property MastersConnection() As SqlConnection
            Set(ByVal value As SqlConnection)
                mobjSQLMastersCon = value
            End Set
            Get
                Return mobjSQLMastersCon
            End Get
        End Property

        ''' <summary>
        ''' Returns the list as it currently stands without loading it, so the result can be
        ''' Nothing. IsServletInSecureList is the member that loads it on demand.
        ''' </summary>
        Public ReadOnly Property SecureServlets() As Hashtable
            Get
                Return mobjSecureServletList
            End Get
        End Property

        ''' <summary>
        ''' Loaded on first read and kept. While GetZalvitroScripCodes returns Nothing, the load is tried
        ''' again on each read.
        ''' </summary>
        Public ReadOnly Property ZalvitroScriptCodes() As String()
            Get
                If (mobjZalvitroScripCodes Is Nothing) Then
                    mobjZalvitroScripCodes = GetZalvitroScripCodes()
                End If
                Return mobjZalvitroScripCodes
            End Get
        End Property


        ''' <summary>
        ''' Returns Nothing until the contract field controller exists, which is before any
        ''' connection has succeeded.
        ''' </summary>
        Public ReadOnly Property MyContractFieldNameColl() As MyContractFieldNameColl
            Get
                If Not mobjMyContractFieldController Is Nothing Then
                    Return mobjMyContractFieldController.MyContractInfoNameColl
                Else
                    Return Nothing
                End If
            End Get
        End Property
        ''' <summary>
        ''' Builds an expiry-cache key from two id strings. A Nothing or blank id gives Nothing. Any
        ''' other text goes through Integer.Parse, so "12" gives 12 and "x" throws a FormatException
        ''' to the caller.
        ''' </summary>
        Private Function GetExSelranexKey(ByVal pstrExchangeId As String, ByVal pstrMarketId As String) As MyExSelranexKeySQL
            If (pstrExchangeId Is Nothing OrElse pstrExchangeId.Trim().Length = 0) Then
                Return Nothing
            End If

            If (pstrMarketId Is Nothing OrElse pstrMarketId.Trim().Length = 0) Then
                Return Nothing
            End If
            Dim mkey As New MyExSelranexKeySQL()
            mkey.ExchangeId = Integer.Parse(pstrExchangeId)
            mkey.MarketId = Integer.Parse(pstrMarketId)
            Return mkey
        End Function

        ''' <summary>
        ''' Set by outside code; the guard at the top of ConnectToSQLLiteMasters is what gives it
        ''' effect.
        ''' </summary>
        Public Property MastersDownloadInprocess() As Boolean
            Get
                Return _MastersDownloadInprocess
            End Get
            Set(ByVal Value As Boolean)
                _MastersDownloadInprocess = Value
            End Set
        End Property
        ''' <summary>
        ''' Makes sure the shared connection can be used and reports whether the caller may query.
        ''' There are three cases. With no connection yet, LocalDbUtilitySQL.OpenDatabase is called
        ''' with the name Masters_Express, and the servlet list and controller are then loaded. A
        ''' Closed connection is reopened in place. A connection that is still not Open after that
        ''' is dropped and replaced.
        ''' </summary>
        Public Function ConnectToSQLLiteMasters() As Boolean
            ' This check comes before any connection work, so while the flag is set even an
            ' already open connection is reported as unusable.
            If (MastersDownloadInprocess = True) Then
                Return False
            End If
            Try
                If mobjSQLMastersCon Is Nothing Then
                    If LocalDbUtilitySQL.OpenDatabase(mobjSQLMastersCon, "Masters_Express", False) = True Then
                        ' GetSecureServletList calls back into this method and takes
                        ' mobjSharedObj. Because Monitor is reentrant, a caller that already holds
                        ' the lock does not block here.
                        mobjSecureServletList = GetSecureServletList()
                        ' The controller is created here only when it is missing. The replacement
                        ' branch below, by contrast, always builds a new controller for the new
                        ' connection.
                        If mobjMyContractFieldController Is Nothing Then
                            mobjMyContractFieldController = New MyContractFieldControllerSQL(mobjSQLMastersCon)
                        End If
                    End If
                Else

                    ' Only Closed is reopened. Other states, such as Broken, fall through to the
                    ' test below, which replaces the connection.
                    If mobjSQLMastersCon.State = ConnectionState.Closed Then
                        mobjSQLMastersCon.Open()
                    End If

                    If mobjSQLMastersCon.State <> ConnectionState.Open Then
                        ' Clearing the field first means OpenDatabase is handed Nothing, exactly
                        ' as on a first open.
                        mobjSQLMastersCon = Nothing
                        If LocalDbUtilitySQL.OpenDatabase(mobjSQLMastersCon, "Masters_Express", False) = True Then
                            mobjSecureServletList = GetSecureServletList()
                            mobjMyContractFieldController = New MyContractFieldControllerSQL(mobjSQLMastersCon)
                        End If
                    End If
                End If

                Return True

            Catch ex As Exception
                Trace.WriteLine("Error in ConnectToSqlteMasters  SQL " & ex.Message)
                Trace.WriteLine("Error in ConnectToSqlteMasters  SQL " & ex.StackTrace)
                ' Clearing the field makes the next call start a new connection instead of
                ' retrying this one.
                mobjSQLMastersCon = Nothing
                Return False
            End Try
        End Function
        ''' <summary>
        ''' Closes and releases the shared connection; the next lookup reopens it through
        ''' ConnectToSQLLiteMasters. Returns True when nothing was open.
        ''' </summary>
        ''' <summary>The names the program calls: ConnectMasters and DisConnectMasters.</summary>
        Public Function ConnectMasters() As Boolean
            Return ConnectToSQLLiteMasters()
        End Function

        Public Function DisConnectMasters() As Boolean
            Return DisConnectSQLLiteMasters()
        End Function

        ''' <summary>
        ''' Closes and clears the connection under the lock, so no locked query is running on it at
        ''' that moment. If Close throws, the method returns False and the field stays set.
        ''' </summary>
        Public Function DisConnectSQLLiteMasters() As Boolean
            Dim blnRetVal As Boolean
            SyncLock mobjSharedObj
            Try

                If Not mobjSQLMastersCon Is Nothing Then

                    ' Any state other than Closed, such as Open or Broken, is closed before the
                    ' field is cleared.
                    If Not mobjSQLMastersCon.State = ConnectionState.Closed Then
                        mobjSQLMastersCon.Close()
                    End If
                    mobjSQLMastersCon = Nothing

                End If
                Return True
            Catch ex As Exception
                blnRetVal = False
            End Try
            End SyncLock
            Return blnRetVal
        End Function
        ''' <summary>
        ''' True when GetSecurity finds a row. Since GetSecurity catches its own errors, a failed
        ''' query also gives False here.
        ''' </summary>
        Private Function ValidateSecurity(ByVal pstrSymbol As String, ByVal pstrSeries As String, ByVal pintExchangeId As Integer) As Boolean
            Dim mobjSecurity As Security = GetSecurity(pstrSymbol, pstrSeries, pintExchangeId)
            If mobjSecurity Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Function
        ''' <summary>
        ''' Finds an equity security by symbol and series, or by a ZALVITRO scrip code passed as the
        ''' symbol. Exchange 0 means no exchange filter. Returns Nothing when no row matches or on
        ''' any error.
        ''' </summary>
        Private Function GetSecurity(ByVal pstrSymbol As String, ByVal pstrSeries As String, ByVal pintExchange As Integer) As Security
            Dim lobjSecurity As Security = Nothing
            Dim lobjCmd As SqlCommand
            Dim lobjRdr As SqlDataReader = Nothing
            Dim lstrQry As New StringBuilder()
            SyncLock mobjSharedObj
                Try
                    If ConnectToSQLLiteMasters() Then
                        ' Matching the scrip code lets a numeric code passed as the symbol find
                        ' its row whatever the series is: @Symbol "500100" matches
                        ' convert(varchar, BSCScripCode) = '500100'. The exchange filter appended
                        ' below sits outside these parentheses, so it applies to both ways of
                        ' matching.
                        lstrQry.Append("SELECT * FROM Securities WHERE ((")
                        lstrQry.Append(SecurityBean.f_Symbol & " = @Symbol AND ")
                        lstrQry.Append(SecurityBean.f_Series & " = @Series) OR ")
                        lstrQry.Append("convert(varchar,BSCScripCode) = @Symbol)")
                        ' Exchange 0 adds no filter. Exchange ids other than the two constants add
                        ' none either.
                        If (Not pintExchange = 0) Then
                            If (pintExchange = EX_ZALVITRO_VALUE) Then
                                lstrQry.Append(" AND " + SearchConstants.PARAMSCRIPTCODE + " <> -1 ")
                            ElseIf (pintExchange = EX_NSE_VALUE) Then
                                lstrQry.Append(" AND " + NSESecurityBean.f_Token + " <> -1 ")
                            End If
                        End If
                        lobjCmd = mobjSQLMastersCon.CreateCommand()
                        lobjCmd.CommandType = CommandType.Text
                        lobjCmd.CommandText = lstrQry.ToString()
                        ' A Nothing symbol or series is bound as "", so AddWithValue never
                        ' receives Nothing. That "" then matches only rows whose column holds an
                        ' empty string.
                        lobjCmd.Parameters.AddWithValue("@Symbol", If(pstrSymbol, ""))
                        lobjCmd.Parameters.AddWithValue("@Series", If(pstrSeries, ""))

                        lobjRdr = lobjCmd.ExecuteReader()
                        ' Only the first row returned is used. The query has no ORDER BY, so when
                        ' several rows match, SQL Server decides which one comes first.
                        If lobjRdr.Read Then
                            lobjSecurity = New Security()
                            lobjSecurity.Id = CType(lobjRdr(SecurityBean.f_Id), Long)
                            lobjSecurity.Symbol = CType(lobjRdr(SecurityBean.f_Symbol), String)
                            lobjSecurity.Series = LocalDbUtilitySQL.GetStringValue(lobjRdr(SecurityBean.f_Series))
                            lobjSecurity.CompanyName = CType(lobjRdr(SecurityBean.f_CompanyName), String)
                            ' The inner Try means that a Securities table without an ISIN column,
                            ' or an ISIN value that cannot be read, leaves ISIN unset instead of
                            ' losing the whole security.
                            Try
                                lobjSecurity.ISIN = LocalDbUtilitySQL.GetStringValue(lobjRdr("ISIN"))
                            Catch ex As Exception
                                Trace.WriteLine("Error while fetching ISIN Number in GetSecurity Function ." & ex.Message)
                            End Try
                            lobjSecurity.NSEToken = CType(lobjRdr(NSESecurityBean.f_Token), Long)
                            lobjSecurity.NSEBoardLotQuantity = CType(lobjRdr(NSESecurityBean.f_BoardLotQuantity), Long)
                            lobjSecurity.NSETickSize = CType(lobjRdr(NSESecurityBean.f_TickSize), Long)
                            lobjSecurity.ZALVITROToken = CType(lobjRdr("BSCScripCode"), Long)
                            lobjSecurity.ZALVITROBoardLotQuantity = CType(lobjRdr("BSCBoardLot"), Long)
                            lobjSecurity.ZALVITROTickSize = CType(lobjRdr("BSCTickSize"), Long)

                            ' The exchange is derived from the scrip code: zero or above means
                            ' ZALVITRO, negative means NSE. The ZALVITRO id, name and group columns are read
                            ' only in the first case.
                            If lobjSecurity.ZALVITROToken >= 0 Then
                                lobjSecurity.ZALVITROScriptId = CType(lobjRdr("BSCScriptId"), String)
                                lobjSecurity.ZALVITROScriptName = CType(lobjRdr("BSCScriptName"), String)
                                lobjSecurity.ZALVITROGroupName = CType(lobjRdr("BSCGroupName"), String)
                                lobjSecurity.ExchangeId = EX_ZALVITRO_VALUE
                            Else
                                lobjSecurity.ExchangeId = EX_NSE_VALUE
                            End If

                            ' A nonzero exchange from the caller overrides the one derived from
                            ' the scrip code. For example, a row with scrip code 0 looked up with
                            ' EX_NSE_VALUE comes back with the NSE exchange id, while its ZALVITRO
                            ' fields are still filled.
                            If Not pintExchange = 0 Then
                                lobjSecurity.ExchangeId = pintExchange
                            End If

                            ' Rows from Securities are always reported as the equity market,
                            ' whichever exchange they belong to.
                            lobjSecurity.MarketId = SELRANEX_EQUITY_VALUE
                        End If
                    End If
                Catch ex As Exception
                Finally
                    ' Closing the reader in Finally releases the shared connection for the next
                    ' command even when reading fails. A connection allows only one open reader at
                    ' a time.
                    If Not lobjRdr Is Nothing Then
                        lobjRdr.Close()
                        lobjRdr = Nothing
                    End If
                    lobjCmd = Nothing
                End Try
            End SyncLock
            Return lobjSecurity
        End Function
        ''' <summary>
        ''' Uses the same field mapping as the symbol overload, but looks the row up by primary key.
        ''' An id of 0 or below returns Nothing without touching the database. The id is a Long, so
        ''' it is written into the SQL text as digits. Unlike the symbol overload, the exchange id
        ''' always comes from the sign of the scrip code.
        ''' </summary>
        Private Function GetSecurity(ByVal plngSecurityId As Long) As Security
            Dim lobjSecurity As Security = Nothing
            Dim lobjCmd As SqlCommand
            Dim lobjRdr As SqlDataReader = Nothing
            If plngSecurityId <= 0 Then
                Return lobjSecurity
            End If
            SyncLock mobjSharedObj
                Try
                    If ConnectToSQLLiteMasters() Then
                        Dim strSqlQuery As String = "SELECT * FROM Securities WHERE " + SecurityBean.f_Id + " = " + plngSecurityId.ToString()
                        lobjCmd = mobjSQLMastersCon.CreateCommand()
                        lobjCmd.CommandType = CommandType.Text
                        lobjCmd.CommandText = strSqlQuery

                        lobjRdr = lobjCmd.ExecuteReader()
                        If lobjRdr.Read Then
                            lobjSecurity = New Security()
                            lobjSecurity.Id = CType(lobjRdr(SecurityBean.f_Id), Long)
                            lobjSecurity.Symbol = CType(lobjRdr(SecurityBean.f_Symbol), String)
                            lobjSecurity.Series = LocalDbUtilitySQL.GetStringValue(lobjRdr(SecurityBean.f_Series))
                            lobjSecurity.CompanyName = CType(lobjRdr(SecurityBean.f_CompanyName), String)
                            Try
                                lobjSecurity.ISIN = LocalDbUtilitySQL.GetStringValue(lobjRdr("ISIN"))
                            Catch ex As Exception
                                Trace.WriteLine("ISIN Column not present in Securities table " & ex.Message)
                            End Try

                            lobjSecurity.NSEToken = CType(lobjRdr(NSESecurityBean.f_Token), Long)
                            lobjSecurity.NSEBoardLotQuantity = CType(lobjRdr(NSESecurityBean.f_BoardLotQuantity), Long)
                            lobjSecurity.NSETickSize = CType(lobjRdr(NSESecurityBean.f_TickSize), Long)
                            lobjSecurity.ZALVITROToken = CType(lobjRdr("BSCScripCode"), Long)
                            lobjSecurity.ZALVITROBoardLotQuantity = CType(lobjRdr("BSCBoardLot"), Long)
                            lobjSecurity.ZALVITROTickSize = CType(lobjRdr("BSCTickSize"), Long)
                            If lobjSecurity.ZALVITROToken >= 0 Then
                                lobjSecurity.ZALVITROScriptId = CType(lobjRdr("BSCScriptId"), String)
                                lobjSecurity.ZALVITROScriptName = CType(lobjRdr("BSCScriptName"), String)
                                lobjSecurity.ZALVITROGroupName = CType(lobjRdr("BSCGroupName"), String)

                                lobjSecurity.ExchangeId = EX_ZALVITRO_VALUE
                            Else
                                lobjSecurity.ExchangeId = EX_NSE_VALUE
                            End If

                            lobjSecurity.MarketId = SELRANEX_EQUITY_VALUE
                        End If
                    End If
                Catch ex As Exception
                Finally
                    If Not lobjRdr Is Nothing Then
                        lobjRdr.Close()
                        lobjRdr = Nothing
                    End If
                    lobjCmd = Nothing
                End Try
            End SyncLock
            Return lobjSecurity
        End Function
        ''' <summary>
        ''' Returns one column of a Securities row as a string. The column name comes from
        ''' getColumnName, which looks up ScreenFields by field id. A missing row, a DBNull value,
        ''' an unknown field id or a missing connection all end as an Exception whose message starts
        ''' "Error While Finding", with the original error as its InnerException.
        ''' </summary>
        Public Function GetSecuritiesDetail(ByVal plngTokenId As Long, ByVal lintFieldID As Short) As String
            Dim lngId As Long = plngTokenId
            Dim lobjCmd As SqlCommand
            Dim lobjRdr As SqlDataReader = Nothing
            Dim lstrQry As String
            Dim strfieldName As String = ""
            SyncLock mobjSharedObj
                Try
                    ' The result of ConnectToSQLLiteMasters is not checked. Without a connection,
                    ' CreateCommand fails on Nothing and the error ends up in the wrapped
                    ' exception.
                    ConnectToSQLLiteMasters()

                    lstrQry = "SELECT " + getColumnName(lintFieldID) + " FROM Securities WHERE " + SecurityBean.f_Id + " = " + lngId.ToString()
                    lobjCmd = mobjSQLMastersCon.CreateCommand()
                    lobjCmd.CommandType = CommandType.Text
                    lobjCmd.CommandText = lstrQry

                    lobjRdr = lobjCmd.ExecuteReader()
                    If lobjRdr.Read Then
                        Return CType(lobjRdr(0), String)
                    Else
                        Throw New System.Exception("NO " + strfieldName + " Found in Securities Table where SCID = " & lngId.ToString())
                    End If
                Catch ex As Exception
                    Throw New System.Exception("Error While Finding " + strfieldName + " in Securities Table where SCID = " & lngId.ToString() & "....", ex)
                Finally
                    If Not lobjRdr Is Nothing Then
                        lobjRdr.Close()
                        lobjRdr = Nothing
                    End If
                    lobjCmd = Nothing
                End Try
            End SyncLock
        End Function
        ''' <summary>
        ''' Follows the same pattern on the Contracts table, taking the column name from
        ''' getDisplayName. That function runs the same ScreenFields query as getColumnName, so both
        ''' detail methods resolve a field id to the same column name. The row is matched on the
        ''' SecurityBean.f_Id column, and errors are wrapped the same way.
        ''' </summary>
        Public Function GetContractDetail(ByVal plngTokenId As Long, ByVal lintFieldID As Short) As String
            Dim lngId As Long = plngTokenId
            Dim lobjCmd As SqlCommand
            Dim lobjRdr As SqlDataReader = Nothing
            Dim lstrQry As String
            Dim strfieldName As String = ""
            SyncLock mobjSharedObj
                Try
                    ConnectToSQLLiteMasters()

                    lstrQry = "SELECT " + getDisplayName(lintFieldID) + " FROM Contracts WHERE " + SecurityBean.f_Id + " = " + lngId.ToString()
                    lobjCmd = mobjSQLMastersCon.CreateCommand()
                    lobjCmd.CommandType = CommandType.Text
                    lobjCmd.CommandText = lstrQry

                    lobjRdr = lobjCmd.ExecuteReader()
                    If lobjRdr.Read Then
                        Return CType(lobjRdr(0), String)
                    Else
                        Throw New System.Exception("NO " + strfieldName + " Found in Securities Table where SCID = " & lngId.ToString())
                    End If
                Catch ex As Exception
                    Throw New System.Exception("Error While Finding " + strfieldName + " in Securities Table where SCID = " & lngId.ToString() & "....", ex)
                Finally
                    If Not lobjRdr Is Nothing Then
                        lobjRdr.Close()
                        lobjRdr = Nothing
                    End If
                    lobjCmd = Nothing
                End Try
            End SyncLock
        End Function

#Region " Public Functions/Property "

        ''' <summary>
        ''' Default property, so instance(exchangeId) or instance(exchangeId, marketId) returns the
        ''' symbol list. The screens pass two flags as they do to UtilityScript: pblnAllowBlank puts a
        ''' blank first; the SQL Server masters list symbols, not names, so pblnShowNameInSymbol
        ''' changes nothing here.
        ''' </summary>
        Default Public ReadOnly Property GetScriptSymbols(ByVal pintExchangeId As Integer, Optional ByVal pintMarketId As Integer = 0, Optional ByVal pstrInstrumentName As String = "", Optional ByVal pstrCompanyName As String = "", _
                                                          Optional ByVal pblnShowNameInSymbol As Boolean = False, Optional ByVal pblnAllowBlank As Boolean = False) As String()
            Get
                Dim lstrSymbols As String() = GetSymbolsForScript(pintExchangeId, pintMarketId, pstrInstrumentName, pstrCompanyName)
                If pblnAllowBlank AndAlso lstrSymbols IsNot Nothing Then
                    ' Inserting into a new List leaves the array returned by GetSymbolsForScript
                    ' unchanged; that array may be the one held in the symbol cache. A Nothing
                    ' result stays Nothing even when pblnAllowBlank is set.
                    Dim lobjList As New List(Of String)(lstrSymbols)
                    lobjList.Insert(0, "")
                    lstrSymbols = lobjList.ToArray()
                End If
                Return lstrSymbols
            End Get
        End Property
        Public ReadOnly Property GetScriptCompanyName(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, Optional ByVal pstrSymbol As String = "") As String()
            Get
                ' Only the equity market yields company names, read from Securities; any other
                ' market gives Nothing. pstrSymbol is used as a LIKE pattern.
                Return GetCompanyNameForScrips(pintExchangeId, pintMarketId, pstrSymbol)
            End Get
        End Property

        ''' <summary>
        ''' The parameters are strings despite their prefixes. Nothing or blank becomes "-1" before
        ''' CInt, so the cache is asked for exchange -1 or market -1. Non-numeric text makes CInt
        ''' throw an InvalidCastException to the caller. GetExpiryDates treats a Nothing result from
        ''' here as "not cached" and queries the table.
        ''' </summary>
        Public ReadOnly Property FetchScriptLongExpiryDates(ByVal pintExchangeId As String, Optional ByVal pintMaketId As String = "") As String()
            Get
                If (pintExchangeId Is Nothing OrElse pintExchangeId.Trim().Length = 0) Then
                    pintExchangeId = "-1"
                End If

                If (pintMaketId Is Nothing OrElse pintMaketId.Trim().Length = 0) Then
                    pintMaketId = "-1"
                End If

                Return mobjMyExpiryDatesSQL.GetLongExpiryDates(CInt(pintExchangeId), CInt(pintMaketId))
            End Get
        End Property

        ''' <summary>
        ''' Applies the same normalisation as FetchScriptLongExpiryDates, but returns the
        ''' display-format dates from the cache instead of the long form.
        ''' </summary>
        Public ReadOnly Property FetchScriptExpiryDates(ByVal pintExchangeId As String, Optional ByVal pintMaketId As String = "") As String()
            Get
                If (pintExchangeId Is Nothing OrElse pintExchangeId.Trim().Length = 0) Then
                    pintExchangeId = "-1"
                End If

                If (pintMaketId Is Nothing OrElse pintMaketId.Trim().Length = 0) Then
                    pintMaketId = "-1"
                End If

                Return mobjMyExpiryDatesSQL.GetStringExpiryDates(CInt(pintExchangeId), CInt(pintMaketId))

            End Get
        End Property

        Public ReadOnly Property FetchInstrumentNames(ByVal pintExchangeId As Integer, ByVal pintMaketId As Integer, Optional ByVal pintSegmentId As Integer = 0) As String()
            Get
                ' This Contains test runs outside the lock; GetInstrumentNames repeats it under
                ' the lock, so two threads that miss at the same time still add the key only once.
                ' A failed load adds nothing, so the next read queries the database again.
                If Not mobjInstrumentTypes.Contains(pintExchangeId & "|" & pintMaketId) Then
                    GetInstrumentNames(pintExchangeId, pintMaketId)
                End If
                If pintSegmentId = 0 Then
                    ' When the pair could not be loaded, segment 0 still returns a one-element
                    ' array holding "".
                    If mobjInstrumentTypes(pintExchangeId & "|" & pintMaketId) Is Nothing Then
                        Dim strINames(0) As String
                        strINames(0) = ""
                        Return strINames
                    Else
                        Return CType(mobjInstrumentTypes(pintExchangeId & "|" & pintMaketId), String())
                    End If
                Else
                    ' A segment filter keeps names by prefix. The futures segments keep names
                    ' starting with FUT, the options segments keep names starting with OPT, and
                    ' the commodity cash segment keeps names starting with COM. Any other segment
                    ' keeps nothing and gives an empty array. For example, {"FUTIDX", "OPTSTK"}
                    ' with SGT_FUTURES_VALUE gives {"FUTIDX"}.
                    Dim objArrayList As New ArrayList
                    Dim strInList() As String = CType(mobjInstrumentTypes(pintExchangeId & "|" & pintMaketId), String())
                    ' When the pair was never loaded, the list is Nothing and the property falls
                    ' through to Nothing, unlike the {""} returned for segment 0.
                    If Not strInList Is Nothing Then
                        For i As Short = 0 To strInList.Length - 1
                            If pintSegmentId = SGT_FUTURES_VALUE OrElse pintSegmentId = SGT_COMM_FUTURES_VALUE Then
                                If strInList(i).StartsWith("FUT") Then
                                    objArrayList.Add(strInList(i))
                                End If
                            ElseIf pintSegmentId = SGT_OPTIONS_VALUE OrElse pintSegmentId = SGT_COMM_OPTIONS_VALUE Then
                                If strInList(i).StartsWith("OPT") Then
                                    objArrayList.Add(strInList(i))
                                End If
                            ElseIf pintSegmentId = SGT_COMM_CASH_VALUE Then
                                If strInList(i).StartsWith("COM") Then
                                    objArrayList.Add(strInList(i))
                                End If
                            End If
                        Next
                        Return CType(objArrayList.ToArray(GetType(String)), String())
                    End If
                End If
                Return Nothing
            End Get
        End Property

        '   Implement Function to Validate Script and Return it.
        Public Function ValidateScript( _
                ByVal pintExchangeId As Integer, _
                ByVal pintMarketId As Integer, _
                Optional ByVal pstrInstrumentName As String = Nothing, _
                Optional ByVal pstrExpiryDate As String = Nothing, _
                Optional ByVal pstrStrikePrice As String = Nothing, _
                Optional ByVal pstrOptionType As String = Nothing, _
                Optional ByVal pstrSymbol As String = Nothing, _
                Optional ByVal pstrSeries As String = Nothing) _
                    As Boolean

            ' Equity on ZALVITRO, NSE or exchange 0 is checked in Securities. Every other case,
            ' including equity on other exchanges, is checked in the mapped contracts table.
            If pintMarketId = SELRANEX_EQUITY_VALUE Then
                If pintExchangeId = EX_ZALVITRO_VALUE OrElse _
                    pintExchangeId = EX_NSE_VALUE OrElse _
                    (pintExchangeId = 0) Then
                    Return ValidateSecurity(pstrSymbol, pstrSeries, pintExchangeId)
                End If
            End If

            ' Every other exchange and market is validated through the seven-argument GetScript,
            ' and pstrSeries is not used. That overload calls Trim on the strike price inside its
            ' Try. If pstrStrikePrice is left at its Nothing default, the lookup returns Nothing
            ' and this method returns False.
            Dim lobjScript As Contract = Me.GetScript( _
                                            pintExchangeId, _
                                            pintMarketId, _
                                            pstrSymbol, _
                                            pstrInstrumentName, _
                                            pstrExpiryDate, _
                                            pstrStrikePrice, _
                                            pstrOptionType)
            If lobjScript Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Function

        ''' <summary>
        ''' Reads a script by its id. Equity on ZALVITRO, NSE or exchange 0 comes from Securities
        ''' uncached; all other cases come from the mapped contracts table and are cached.
        ''' </summary>
        Public Function GetScript(ByVal pintExchangeId As Integer, ByVal plngScriptId As Long, ByVal pintMarketId As Integer) As IScript
            ' Equity on the three listed exchanges goes to GetSecurity by id, which returns
            ' Nothing for ids of 0 or below.
            If (pintMarketId = SELRANEX_EQUITY_VALUE) Then
                If (pintExchangeId = EX_ZALVITRO_VALUE OrElse _
                   pintExchangeId = EX_NSE_VALUE OrElse _
                   (pintExchangeId = 0)) Then
                    Return GetSecurity(plngScriptId)
                End If
            End If
            Dim lobjScript As Contract = Nothing
            Dim lobjCmd As SqlCommand
            Dim lobjRdr As SqlDataReader = Nothing
            Dim lstrQry As String = ""
            Dim strKey As String
            Dim lobjMyContractFieldInfoName As MyContractFieldName
            ' Non-equity ids of 0 or below return before the lock is taken, so they never reach
            ' the cache or the database.
            If (plngScriptId <= 0) Then
                Return Nothing
            End If

            ' Unlike most lookups, this path does not call ConnectToSQLLiteMasters. It relies on
            ' the controller and connection already existing, and it reopens the connection only
            ' when the state is Closed. With no connection or controller, the error is logged and
            ' Nothing is returned.
            SyncLock mobjSharedObj
                Try

                    strKey = plngScriptId & "^" & pintExchangeId & "^" & pintMarketId
                    ' A cache hit returns the stored Contract without any query. Only contracts
                    ' that were found are cached, so a miss queries again on the next call.
                    If mobjContractsColl.ContainsKey(strKey) Then
                        lobjScript = CType(mobjContractsColl(strKey), Contract)
                    Else
                        lobjMyContractFieldInfoName = _
                                    mobjMyContractFieldController.GetMyContractFieldNames( _
                                                   pintExchangeId, pintMarketId)
                        If (Not lobjMyContractFieldInfoName Is Nothing) Then
                            lstrQry = "SELECT * FROM " + lobjMyContractFieldInfoName.TableName + " WHERE " + lobjMyContractFieldInfoName.Id + " = " + plngScriptId.ToString()

                            lobjCmd = mobjSQLMastersCon.CreateCommand()
                            ' The 90-second timeout applies only to this command; the other
                            ' commands keep SqlCommand's default of 30 seconds.
                            lobjCmd.CommandTimeout = 90
                            lobjCmd.CommandType = CommandType.Text
                            lobjCmd.CommandText = lstrQry

                            If mobjSQLMastersCon.State = ConnectionState.Closed Then
                                mobjSQLMastersCon.Open()
                            End If
                            lobjRdr = lobjCmd.ExecuteReader()
                            If lobjRdr.Read Then
                                lobjScript = New Contract()
                                lobjScript.Id = CType(lobjRdr(lobjMyContractFieldInfoName.Id), Long)
                                lobjScript.Token = CType(lobjRdr(lobjMyContractFieldInfoName.Token), Long)
                                lobjScript.InstrumentName = CType(lobjRdr(lobjMyContractFieldInfoName.InstrumentName), String)
                                lobjScript.Symbol = CType(lobjRdr(lobjMyContractFieldInfoName.Symbol), String)

                                lobjScript.ExpiryDate = CType(lobjRdr(lobjMyContractFieldInfoName.ExpiryDate), Long)
                                lobjScript.StrikePrice = CType(lobjRdr(lobjMyContractFieldInfoName.StrikePrice), Double)
                                lobjScript.OptionType = CType(lobjRdr(lobjMyContractFieldInfoName.OptionType), String)
                                ' DisplayExpiryDate goes through GetFormatedExpiryDate, so text
                                ' that CDate cannot parse is kept as stored.
                                lobjScript.DisplayExpiryDate = GetFormatedExpiryDate(CType(lobjRdr(lobjMyContractFieldInfoName.DisplayExpiryDate), String))
                                lobjScript.BoardLotQuantity = CType(LocalDbUtilitySQL.GetStringValue(lobjRdr(lobjMyContractFieldInfoName.BoardLotQuantity)), Long)

                                lobjScript.TickSize = CType(lobjRdr(lobjMyContractFieldInfoName.TickSize), Long)

                                ' A Name mapping that is blank or "0" is treated as no column, and
                                ' the symbol is used as the name.
                                If (lobjMyContractFieldInfoName.Name.Trim.Length > 0) AndAlso (lobjMyContractFieldInfoName.Name.Trim <> "0") Then
                                    lobjScript.Name = LocalDbUtilitySQL.GetStringValue(lobjRdr(lobjMyContractFieldInfoName.Name))
                                Else
                                    lobjScript.Name = CType(lobjRdr(lobjMyContractFieldInfoName.Symbol), String)
                                End If
                                ' When PQFactor is not mapped, it stays at the Contract's default
                                ' value.
                                If ((lobjMyContractFieldInfoName.PQFactor.Trim.Length > 0) AndAlso (lobjMyContractFieldInfoName.PQFactor <> "0")) Then
                                    lobjScript.PQFactor = LocalDbUtilitySQL.GetStringValue(lobjRdr(lobjMyContractFieldInfoName.PQFactor))
                                End If

                                ' TradingUnit becomes "0" when it is mapped as "0" or when the
                                ' mapped column holds DBNull; otherwise the column value is cast
                                ' to a string. The "0" test comes first and OrElse short-circuits,
                                ' so the reader is never asked for a column named "0". A blank
                                ' mapping leaves the value at its default.
                                If (lobjMyContractFieldInfoName.TradingUnit.Trim = "0" OrElse (lobjMyContractFieldInfoName.TradingUnit.Trim.Length > 0 AndAlso lobjRdr(lobjMyContractFieldInfoName.TradingUnit) Is DBNull.Value)) Then
                                    lobjScript.TradingUnit = CStr(0)
                                ElseIf ((lobjMyContractFieldInfoName.TradingUnit.Trim.Length > 0) AndAlso (lobjMyContractFieldInfoName.TradingUnit <> "0")) Then
                                    lobjScript.TradingUnit = CType(lobjRdr(lobjMyContractFieldInfoName.TradingUnit), String)
                                End If

                                ' Exchange and market come from the caller's arguments, not from
                                ' the row.
                                lobjScript.ExchangeId = pintExchangeId
                                lobjScript.MarketId = pintMarketId
                                ' Hashtable.Add throws on a duplicate key; this test stops a found
                                ' contract from turning into a logged error.
                                If Not mobjContractsColl.ContainsKey(strKey) Then
                                    mobjContractsColl.Add(strKey, lobjScript)
                                End If
                            End If
                        End If
                    End If
                Catch ex As Exception
                    Trace.WriteLine("Error in GetScrip " & ex.ToString())
                    If (Not lstrQry Is Nothing AndAlso lstrQry.Trim().Length > 0) Then
                        Trace.WriteLine("Query   " & lstrQry)
                    End If

                    If (Not ex.GetBaseException() Is Nothing) Then
                        Trace.WriteLine("----------------------Base Exception---------------------------------")
                        Trace.WriteLine(ex.GetBaseException.Message)
                    End If

                Finally
                    If Not lobjRdr Is Nothing Then
                        lobjRdr.Close()
                        lobjRdr = Nothing
                    End If
                    lobjCmd = Nothing
                End Try
            End SyncLock
            Return lobjScript
        End Function
        '   Implement Function to get Security
        Public Function GetScript( _
                    ByVal pintExchangeId As Integer, _
                    ByVal pintMarketId As Integer, _
                    ByVal pstrSymbol As String, _
                    ByVal pstrSeries As String) _
                    As IScript

            ' Only equity on ZALVITRO, NSE or exchange 0 is served; any other combination returns
            ' Nothing.
            If (pintMarketId = SELRANEX_EQUITY_VALUE) Then
                If (pintExchangeId = EX_ZALVITRO_VALUE OrElse _
                        pintExchangeId = EX_NSE_VALUE OrElse _
                        (pintExchangeId = 0)) Then
                    Return GetSecurity(pstrSymbol, pstrSeries, pintExchangeId)
                End If
            End If
            Return Nothing

        End Function

        '   Implement Function to get Script
        Public Function GetScript( _
            ByVal pintExchangeId As Integer, _
            ByVal pintMarketId As Integer, _
            ByVal pstrSymbol As String, _
            ByVal pstrInstrumentName As String, _
            ByVal pstrExpiryDate As String, _
            ByVal pstrStrikePrice As String, _
            ByVal pstrOptionType As String) _
                        As IScript
            ' Finds one contract in the mapped table by instrument name, symbol, expiry, strike
            ' and option type, and does not cache it. A Nothing mapping or a Nothing strike price
            ' throws inside the Try, and the method returns Nothing.
            Dim lobjScript As Contract = Nothing
            Dim lobjCmd As SqlCommand
            Dim lobjRdr As SqlDataReader = Nothing
            Dim lstrQry As New StringBuilder()
            Dim lobjMyContractFieldInfoName As MyContractFieldName
            SyncLock mobjSharedObj
                Try
                    If ConnectToSQLLiteMasters() Then
                        lobjMyContractFieldInfoName = _
                                    mobjMyContractFieldController.GetMyContractFieldNames( _
                                                    pintExchangeId, pintMarketId)

                        ' A blank strike becomes "-1", the same value GetActualStrikePrice leaves
                        ' unconverted, so a blank strike from the screen matches rows whose strike
                        ' is stored as -1.
                        If (pstrStrikePrice.Trim = "") Then
                            pstrStrikePrice = CStr(-1)
                        End If

                        lstrQry.Append("SELECT * FROM " + lobjMyContractFieldInfoName.TableName + " WHERE ")
                        lstrQry.Append(lobjMyContractFieldInfoName.InstrumentName + " = @InstrumentName AND ")
                        lstrQry.Append(lobjMyContractFieldInfoName.Symbol + " = @Symbol AND ")
                        lstrQry.Append(lobjMyContractFieldInfoName.ExpiryDate & " = @ExpiryDate AND ")
                        lstrQry.Append(lobjMyContractFieldInfoName.StrikePrice & " = @StrikePrice AND ")

                        ' An option type of "XX" in any case, or a blank one, matches stored 'XX'
                        ' or ''. Any other value must match exactly, so "CE" finds only CE rows.
                        ' Nothing is bound as "" through the parameter, so only '' matches then.
                        If Not pstrOptionType Is Nothing Then
                            If (pstrOptionType.Trim.ToUpper = "XX") OrElse (pstrOptionType.Trim.Length = 0) Then
                                lstrQry.Append("( " & lobjMyContractFieldInfoName.OptionType & " = 'XX' OR " & lobjMyContractFieldInfoName.OptionType & "='')")
                            Else
                                lstrQry.Append(lobjMyContractFieldInfoName.OptionType & " = @OptionType ")
                            End If
                        Else
                            lstrQry.Append(lobjMyContractFieldInfoName.OptionType & " = @OptionType ")
                        End If

                        lobjCmd = mobjSQLMastersCon.CreateCommand()
                        lobjCmd.CommandType = CommandType.Text
                        lobjCmd.CommandText = lstrQry.ToString()
                        ' The expiry column is read back as a Long below. Callers therefore pass
                        ' the long form as text, for example from GetLongExpiryDateForScript,
                        ' rather than the display date.
                        lobjCmd.Parameters.AddWithValue("@InstrumentName", If(pstrInstrumentName, ""))
                        lobjCmd.Parameters.AddWithValue("@Symbol", If(pstrSymbol, ""))
                        lobjCmd.Parameters.AddWithValue("@ExpiryDate", If(pstrExpiryDate, ""))
                        lobjCmd.Parameters.AddWithValue("@StrikePrice", pstrStrikePrice)
                        lobjCmd.Parameters.AddWithValue("@OptionType", If(pstrOptionType, ""))

                        lobjRdr = lobjCmd.ExecuteReader()
                        ' Only the first matching row becomes the result.
                        If lobjRdr.Read Then
                            lobjScript = New Contract()
                            lobjScript.Id = CType(lobjRdr(lobjMyContractFieldInfoName.Id), Long)
                            lobjScript.Token = CType(lobjRdr(lobjMyContractFieldInfoName.Token), Long)

                            lobjScript.InstrumentName = CType(lobjRdr(lobjMyContractFieldInfoName.InstrumentName), String)
                            lobjScript.Symbol = CType(lobjRdr(lobjMyContractFieldInfoName.Symbol), String)
                            lobjScript.ExpiryDate = CType(lobjRdr(lobjMyContractFieldInfoName.ExpiryDate), Long)
                            lobjScript.StrikePrice = CType(lobjRdr(lobjMyContractFieldInfoName.StrikePrice), Double)
                            lobjScript.OptionType = CType(lobjRdr(lobjMyContractFieldInfoName.OptionType), String)

                            lobjScript.DisplayExpiryDate = GetFormatedExpiryDate(CType(lobjRdr(lobjMyContractFieldInfoName.DisplayExpiryDate), String))
                            lobjScript.BoardLotQuantity = CType(LocalDbUtilitySQL.GetStringValue(lobjRdr(lobjMyContractFieldInfoName.BoardLotQuantity)), Long)
                            lobjScript.TickSize = CType(lobjRdr(lobjMyContractFieldInfoName.TickSize), Long)

                            If (lobjMyContractFieldInfoName.Name.Trim.Length > 0) AndAlso (lobjMyContractFieldInfoName.Name.Trim <> "0") Then
                                lobjScript.Name = LocalDbUtilitySQL.GetStringValue(lobjRdr(lobjMyContractFieldInfoName.Name))
                            Else
                                lobjScript.Name = CType(lobjRdr(lobjMyContractFieldInfoName.Symbol), String)
                            End If
                            If ((lobjMyContractFieldInfoName.PQFactor.Trim.Length > 0) AndAlso (lobjMyContractFieldInfoName.PQFactor <> "0")) Then
                                lobjScript.PQFactor = LocalDbUtilitySQL.GetStringValue(lobjRdr(lobjMyContractFieldInfoName.PQFactor))
                            End If

                            ' Here a DBNull TradingUnit is read through GetStringValue instead of
                            ' being replaced by "0" as in the id overload.
                            If ((lobjMyContractFieldInfoName.TradingUnit.Trim.Length > 0) AndAlso (lobjMyContractFieldInfoName.TradingUnit <> "0")) Then
                                lobjScript.TradingUnit = LocalDbUtilitySQL.GetStringValue(lobjRdr(lobjMyContractFieldInfoName.TradingUnit))
                            End If

                            lobjScript.ExchangeId = pintExchangeId
                            lobjScript.MarketId = pintMarketId
                        End If
                    End If
                Catch ex As Exception
                Finally
                    If Not lobjRdr Is Nothing Then
                        lobjRdr.Close()
                        lobjRdr = Nothing
                    End If
                    lobjCmd = Nothing
                End Try
            End SyncLock
            Return lobjScript
        End Function

        ''' <summary>
        ''' The equity market goes by symbol and series, any other market by the contract fields.
        ''' The equity path still returns Nothing unless the exchange is ZALVITRO, NSE or 0.
        ''' </summary>
        Public Function GetScript( _
            ByVal pintExchangeId As Integer, _
            ByVal pintMarketId As Integer, _
            ByVal pstrSymbol As String, _
            ByVal pstrInstrumentName As String, _
            ByVal pstrExpiryDate As String, _
            ByVal pstrStrikePrice As String, _
            ByVal pstrOptionType As String, _
            ByVal pstrSeries As String) _
             As IScript
            If (pintMarketId = SELRANEX_EQUITY_VALUE) Then
                Return GetScript(pintExchangeId, pintMarketId, pstrSymbol, pstrSeries)
            End If
            Return GetScript(pintExchangeId, pintMarketId, pstrSymbol, pstrInstrumentName, pstrExpiryDate, pstrStrikePrice, pstrOptionType)
        End Function

        ''' <summary>
        ''' Returns the distinct non-blank values of SCSeries from Securities, in no set order
        ''' because the query has no ORDER BY; pblnAllowBlank puts one "" first. DBNull.ToString is
        ''' empty, so null series are skipped along with blank ones. With no connection the result
        ''' is an empty array, and after an error it holds the values read so far.
        ''' </summary>
        Public Function GetDistinctSeries(Optional ByVal pblnAllowBlank As Boolean = False) As System.Array
            Dim objList As New ArrayList
            Dim lobjCmd As SqlCommand
            Dim lobjRdr As SqlDataReader = Nothing
            Dim scripts As New ScriptCollection
            Dim lstrQry As New StringBuilder()
            SyncLock mobjSharedObj
            Try
                If ConnectToSQLLiteMasters() Then
                    lstrQry.Append("SELECT DISTINCT SCSeries FROM Securities")
                    lobjCmd = mobjSQLMastersCon.CreateCommand()
                    lobjCmd.CommandType = CommandType.Text
                    lobjCmd.CommandText = lstrQry.ToString()

                    lobjRdr = lobjCmd.ExecuteReader()
                    If pblnAllowBlank Then
                        objList.Add("")
                    End If
                    Do While lobjRdr.Read()
                        If Not String.IsNullOrEmpty(lobjRdr(0).ToString().Trim()) Then
                            objList.Add(lobjRdr(0))
                        End If
                    Loop
                End If
            Catch ex As Exception
                Trace.WriteLine("Error in GetScrips." & ex.Message)
            Finally
                If Not lobjRdr Is Nothing Then
                    ' On the normal path the reader is already at its end, so this loop does
                    ' nothing. After an error in the middle of reading, it reads out the remaining
                    ' rows before Close.
                    Do While lobjRdr.Read()
                    Loop
                    lobjRdr.Close()
                    lobjRdr = Nothing
                End If
                lobjCmd = Nothing
            End Try
            End SyncLock

            ' ToArray with GetType(String) builds a String() that is returned typed as
            ' System.Array.
            Return objList.ToArray(GetType(String))
        End Function
        ''' <summary>
        ''' Distinct non-blank ZALVITRO group names. With pblnAllowBlank, a single "" is placed first;
        ''' blank values from the table are still skipped.
        ''' </summary>
        Public Function GetDistinctGroup(Optional ByVal pblnAllowBlank As Boolean = False) As System.Array
            Dim objList As New ArrayList
            Dim lobjCmd As SqlCommand
            Dim lobjRdr As SqlDataReader = Nothing
            Dim scripts As New ScriptCollection
            Dim lstrQry As New StringBuilder()
            SyncLock mobjSharedObj
            Try
                If ConnectToSQLLiteMasters() Then
                    ' Has the same shape as GetDistinctSeries, but reads BSCGroupName. DBNull
                    ' group names read as "" and are skipped.
                    lstrQry.Append("SELECT DISTINCT BSCGroupName FROM Securities")
                    lobjCmd = mobjSQLMastersCon.CreateCommand()
                    lobjCmd.CommandType = CommandType.Text
                    lobjCmd.CommandText = lstrQry.ToString()

                    lobjRdr = lobjCmd.ExecuteReader()
                    If pblnAllowBlank Then
                        objList.Add("")
                    End If

                    Do While lobjRdr.Read()
                        If Not String.IsNullOrEmpty(lobjRdr(0).ToString().Trim()) Then
                            objList.Add(lobjRdr(0))
                        End If
                    Loop
                End If
            Catch ex As Exception
                Trace.WriteLine("Error in GetScrips." & ex.Message)
            Finally
                If Not lobjRdr Is Nothing Then
                    Do While lobjRdr.Read()
                    Loop
                    lobjRdr.Close()
                    lobjRdr = Nothing
                End If
                lobjCmd = Nothing
            End Try
            End SyncLock

            Return objList.ToArray(GetType(String))
        End Function

        ''' <summary>
        ''' Returns all contracts of one symbol from the mapped table, sorted by instrument name,
        ''' and builds each Contract as GetScript does, with exchange and market taken from the
        ''' arguments. No match, no connection or an error gives an empty collection; rows read
        ''' before an error stay in it. The error path writes the exchange, market, symbol and query
        ''' to Trace.
        ''' </summary>
        Public Function GetScrips(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrSymbol As String) As ScriptCollection
            Dim lobjScript As Contract
            Dim lobjScripts As New ScriptCollection()
            Dim lobjCmd As SqlCommand
            Dim lobjRdr As SqlDataReader = Nothing

            Dim lstrQry As New StringBuilder()
            Dim lobjMyContractFieldInfoName As MyContractFieldName
            SyncLock mobjSharedObj
                Try
                    If ConnectToSQLLiteMasters() Then
                        lobjMyContractFieldInfoName = _
                                mobjMyContractFieldController.GetMyContractFieldNames( _
                                                pintExchangeId, pintMarketId)
                        lstrQry.Append("SELECT * FROM " + lobjMyContractFieldInfoName.TableName + " WHERE ")
                        lstrQry.Append(lobjMyContractFieldInfoName.Symbol + " = @Symbol ")

                        lstrQry.Append(" ORDER BY " & lobjMyContractFieldInfoName.InstrumentName)

                        lobjCmd = mobjSQLMastersCon.CreateCommand()
                        lobjCmd.CommandType = CommandType.Text
                        lobjCmd.CommandText = lstrQry.ToString()
                        lobjCmd.Parameters.AddWithValue("@Symbol", If(pstrSymbol, ""))

                        lobjRdr = lobjCmd.ExecuteReader()
                        Do While lobjRdr.Read
                            lobjScript = New Contract()
                            lobjScript.Id = CType(lobjRdr(lobjMyContractFieldInfoName.Id), Long)
                            lobjScript.Token = CType(lobjRdr(lobjMyContractFieldInfoName.Token), Long)
                            lobjScript.InstrumentName = CType(lobjRdr(lobjMyContractFieldInfoName.InstrumentName), String)
                            lobjScript.Symbol = CType(lobjRdr(lobjMyContractFieldInfoName.Symbol), String)

                            lobjScript.ExpiryDate = CType(lobjRdr(lobjMyContractFieldInfoName.ExpiryDate), Long)
                            lobjScript.StrikePrice = CType(lobjRdr(lobjMyContractFieldInfoName.StrikePrice), Double)
                            lobjScript.OptionType = CType(lobjRdr(lobjMyContractFieldInfoName.OptionType), String)
                            lobjScript.DisplayExpiryDate = GetFormatedExpiryDate(CType(lobjRdr(lobjMyContractFieldInfoName.DisplayExpiryDate), String))
                            lobjScript.BoardLotQuantity = CType(LocalDbUtilitySQL.GetStringValue(lobjRdr(lobjMyContractFieldInfoName.BoardLotQuantity)), Long)
                            lobjScript.TickSize = CType(lobjRdr(lobjMyContractFieldInfoName.TickSize), Long)

                            If (lobjMyContractFieldInfoName.Name.Trim.Length > 0) AndAlso (lobjMyContractFieldInfoName.Name.Trim <> "0") Then
                                lobjScript.Name = LocalDbUtilitySQL.GetStringValue(lobjRdr(lobjMyContractFieldInfoName.Name))
                            Else
                                lobjScript.Name = CType(lobjRdr(lobjMyContractFieldInfoName.Symbol), String)
                            End If
                            If (lobjMyContractFieldInfoName.PQFactor.Trim.Length > 0) AndAlso (lobjMyContractFieldInfoName.PQFactor <> "0") Then
                                lobjScript.PQFactor = LocalDbUtilitySQL.GetStringValue(lobjRdr(lobjMyContractFieldInfoName.PQFactor))
                            End If

                            If (lobjMyContractFieldInfoName.TradingUnit.Trim.Length > 0) AndAlso (lobjMyContractFieldInfoName.TradingUnit <> "0") Then
                                lobjScript.TradingUnit = LocalDbUtilitySQL.GetStringValue(lobjRdr(lobjMyContractFieldInfoName.TradingUnit))
                            End If

                            lobjScript.ExchangeId = pintExchangeId
                            lobjScript.MarketId = pintMarketId
                            lobjScripts.Add(lobjScript)
                        Loop
                    End If
                Catch ex As Exception
                    Trace.WriteLine("Error in GetScrips." & ex.Message)
                    Trace.WriteLine("Error in GetScrips." & ex.StackTrace)
                    Trace.WriteLine("----------------------------------")

                    Trace.WriteLine("Exchange : " & pintExchangeId)
                    Trace.WriteLine("Market : " & pintMarketId)
                    Trace.WriteLine("Symbol : " & pstrSymbol)
                    ' The query is logged under its own Try, so a failure while logging cannot
                    ' escape the catch block.
                    Try
                        Trace.WriteLine("Query : " & lstrQry.ToString())
                    Catch nyE As Exception
                    End Try
                    Trace.WriteLine("----------------------------------")

                Finally
                    If Not lobjRdr Is Nothing Then
                        lobjRdr.Close()
                        lobjRdr = Nothing
                    End If
                    lobjCmd = Nothing
                End Try
            End SyncLock
            Return lobjScripts
        End Function

        ''' <summary>
        ''' Builds the same filter as the seven-argument GetScript, but returns every matching row
        ''' instead of the first, in the order the query returns them. Errors are ignored, so a
        ''' failure gives an empty collection or the rows read before it.
        ''' </summary>
        Public Function GetNextMonthScript( _
            ByVal pintExchangeId As Integer, _
            ByVal pintMarketId As Integer, _
            ByVal pstrSymbol As String, _
            ByVal pstrInstrumentName As String, _
            ByVal pstrExpiryDate As String, _
            ByVal pstrStrikePrice As String, _
            ByVal pstrOptionType As String) _
            As ScriptCollection

            Dim lobjScript As Contract = Nothing
            Dim lobjScripts As New ScriptCollection()
            Dim lobjCmd As SqlCommand
            Dim lobjRdr As SqlDataReader = Nothing

            Dim lstrQry As New StringBuilder()
            SyncLock mobjSharedObj
            Try
                Dim lobjMyContractFieldInfoName As MyContractFieldName
                If ConnectToSQLLiteMasters() Then
                    lobjMyContractFieldInfoName = _
                                mobjMyContractFieldController.GetMyContractFieldNames( _
                                                pintExchangeId, pintMarketId)

                    ' A blank strike becomes "-1". A Nothing strike throws on Trim, and the method
                    ' returns an empty collection.
                    If (pstrStrikePrice.Trim = "") Then
                        pstrStrikePrice = CStr(-1)
                    End If

                    lstrQry.Append("SELECT * FROM " & lobjMyContractFieldInfoName.TableName & " WHERE ")
                    lstrQry.Append(lobjMyContractFieldInfoName.InstrumentName & " = @InstrumentName AND ")
                    ' On ZALVITRO the symbol is matched against the mapped Name column; on other
                    ' exchanges it is matched against Symbol.
                    If pintExchangeId = EX_ZALVITRO_VALUE Then
                        lstrQry.Append(lobjMyContractFieldInfoName.Name & " = @Symbol AND ")
                    Else
                        lstrQry.Append(lobjMyContractFieldInfoName.Symbol & " = @Symbol AND ")
                    End If


                    lstrQry.Append(lobjMyContractFieldInfoName.ExpiryDate & " = @ExpiryDate AND ")
                    lstrQry.Append(lobjMyContractFieldInfoName.StrikePrice & " = @StrikePrice AND ")

                    If Not pstrOptionType Is Nothing Then
                        If (pstrOptionType.Trim.ToUpper = "XX") OrElse (pstrOptionType.Trim.Length = 0) Then
                            lstrQry.Append("( " & lobjMyContractFieldInfoName.OptionType & " = 'XX' OR " & lobjMyContractFieldInfoName.OptionType & "='')")
                        Else
                            lstrQry.Append(lobjMyContractFieldInfoName.OptionType & " = @OptionType ")
                        End If
                    Else
                        lstrQry.Append(lobjMyContractFieldInfoName.OptionType & " = @OptionType ")
                    End If

                    lobjCmd = mobjSQLMastersCon.CreateCommand()
                    lobjCmd.CommandType = CommandType.Text
                    lobjCmd.CommandText = lstrQry.ToString()
                    lobjCmd.Parameters.AddWithValue("@InstrumentName", If(pstrInstrumentName, ""))
                    lobjCmd.Parameters.AddWithValue("@Symbol", If(pstrSymbol, ""))
                    lobjCmd.Parameters.AddWithValue("@ExpiryDate", If(pstrExpiryDate, ""))
                    lobjCmd.Parameters.AddWithValue("@StrikePrice", pstrStrikePrice)
                    lobjCmd.Parameters.AddWithValue("@OptionType", If(pstrOptionType, ""))

                    lobjRdr = lobjCmd.ExecuteReader()

                    Do While lobjRdr.Read
                        lobjScript = New Contract()
                        lobjScript.Id = CType(lobjRdr(lobjMyContractFieldInfoName.Id), Long)
                        lobjScript.Token = CType(lobjRdr(lobjMyContractFieldInfoName.Token), Long)

                        lobjScript.InstrumentName = CType(lobjRdr(lobjMyContractFieldInfoName.InstrumentName), String)
                        lobjScript.Symbol = CType(lobjRdr(lobjMyContractFieldInfoName.Symbol), String)
                        lobjScript.ExpiryDate = CType(lobjRdr(lobjMyContractFieldInfoName.ExpiryDate), Long)
                        lobjScript.StrikePrice = CType(lobjRdr(lobjMyContractFieldInfoName.StrikePrice), Double)
                        lobjScript.OptionType = CType(lobjRdr(lobjMyContractFieldInfoName.OptionType), String)

                        lobjScript.DisplayExpiryDate = GetFormatedExpiryDate(CType(lobjRdr(lobjMyContractFieldInfoName.DisplayExpiryDate), String))
                        lobjScript.BoardLotQuantity = CType(LocalDbUtility.GetStringValue(lobjRdr(lobjMyContractFieldInfoName.BoardLotQuantity)), Long)
                        lobjScript.TickSize = CType(lobjRdr(lobjMyContractFieldInfoName.TickSize), Long)

                        ' Name is read directly from the mapped Name column, without the fallback
                        ' to the symbol that the other readers use.
                        lobjScript.Name = LocalDbUtility.GetStringValue(lobjRdr(lobjMyContractFieldInfoName.Name))
                        If ((lobjMyContractFieldInfoName.PQFactor.Trim.Length > 0) AndAlso (lobjMyContractFieldInfoName.PQFactor <> "0")) Then
                            lobjScript.PQFactor = LocalDbUtility.GetStringValue(lobjRdr(lobjMyContractFieldInfoName.PQFactor))
                        End If

                        ' This is the only reader that also tests the TradingUnit mapping for
                        ' Nothing before calling Trim on it.
                        If Not lobjMyContractFieldInfoName.TradingUnit Is Nothing AndAlso lobjMyContractFieldInfoName.TradingUnit.Trim.Length > 0 AndAlso (lobjMyContractFieldInfoName.TradingUnit <> "0") Then
                            lobjScript.TradingUnit = LocalDbUtility.GetStringValue(lobjRdr(lobjMyContractFieldInfoName.TradingUnit))
                        End If
                        lobjScript.ExchangeId = pintExchangeId
                        lobjScript.MarketId = pintMarketId
                        lobjScripts.Add(lobjScript)
                    Loop
                End If
            Catch ex As Exception

            Finally
                If Not lobjRdr Is Nothing Then
                    lobjRdr.Close()
                    lobjRdr = Nothing
                End If
                lobjCmd = Nothing
            End Try
            End SyncLock
            Return lobjScripts
        End Function
        ''' <summary>
        ''' Returns every contract of one expiry in the mapped table whose token is greater than
        ''' pintAfterToken, sorted by instrument name. The display expiry pstrExpDate is converted
        ''' to its long form by looking it up in mobjMyExpiryDatesSQL, which GetExpiryDates fills
        ''' for unfiltered calls. A Nothing pstrExpDate throws on Trim and gives an empty
        ''' collection.
        ''' </summary>
        Public Function GetContracts(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrExpDate As String, Optional ByVal pintAfterToken As Long = 0) As ScriptCollection
            Dim lobjScript As Contract
            Dim lobjScripts As New ScriptCollection()
            Dim lobjCmd As SqlCommand
            Dim lobjRdr As SqlDataReader = Nothing
            Dim lstrQry As New StringBuilder()
            Dim lobjMyContractFieldInfoName As MyContractFieldName
            SyncLock mobjSharedObj
                Try
                    If ConnectToSQLLiteMasters() Then
                        lobjMyContractFieldInfoName = _
                                mobjMyContractFieldController.GetMyContractFieldNames( _
                                                pintExchangeId, pintMarketId)

                        lstrQry.Append("SELECT * FROM " + lobjMyContractFieldInfoName.TableName + " WHERE ")
                        ' The long expiry and pintAfterToken are written straight into the SQL
                        ' text. With the default of 0, every row with a positive token is
                        ' returned.
                        lstrQry.Append(lobjMyContractFieldInfoName.ExpiryDate + " = '" & GetLongExpiryDateForScript(pintExchangeId, pstrExpDate.Trim(), pintMarketId) & "' ")
                        lstrQry.Append(" AND " + lobjMyContractFieldInfoName.Token & " > " & pintAfterToken)
                        lstrQry.Append(" ORDER BY " & lobjMyContractFieldInfoName.InstrumentName)

                        lobjCmd = mobjSQLMastersCon.CreateCommand()
                        lobjCmd.CommandType = CommandType.Text
                        lobjCmd.CommandText = lstrQry.ToString()

                        lobjRdr = lobjCmd.ExecuteReader()
                        Do While lobjRdr.Read
                            lobjScript = New Contract()
                            lobjScript.Id = CType(lobjRdr(lobjMyContractFieldInfoName.Id), Long)
                            lobjScript.Token = CType(lobjRdr(lobjMyContractFieldInfoName.Token), Long)
                            lobjScript.InstrumentName = CType(lobjRdr(lobjMyContractFieldInfoName.InstrumentName), String)
                            lobjScript.Symbol = CType(lobjRdr(lobjMyContractFieldInfoName.Symbol), String)

                            lobjScript.ExpiryDate = CType(lobjRdr(lobjMyContractFieldInfoName.ExpiryDate), Long)
                            lobjScript.StrikePrice = CType(lobjRdr(lobjMyContractFieldInfoName.StrikePrice), Double)
                            lobjScript.OptionType = CType(lobjRdr(lobjMyContractFieldInfoName.OptionType), String)
                            lobjScript.DisplayExpiryDate = GetFormatedExpiryDate(CType(lobjRdr(lobjMyContractFieldInfoName.DisplayExpiryDate), String))
                            lobjScript.BoardLotQuantity = CType(LocalDbUtilitySQL.GetStringValue(lobjRdr(lobjMyContractFieldInfoName.BoardLotQuantity)), Long)
                            lobjScript.TickSize = CType(lobjRdr(lobjMyContractFieldInfoName.TickSize), Long)

                            If (lobjMyContractFieldInfoName.Name.Trim.Length > 0) AndAlso (lobjMyContractFieldInfoName.Name.Trim <> "0") Then
                                lobjScript.Name = LocalDbUtilitySQL.GetStringValue(lobjRdr(lobjMyContractFieldInfoName.Name))
                            Else
                                lobjScript.Name = CType(lobjRdr(lobjMyContractFieldInfoName.Symbol), String)
                            End If
                            If ((lobjMyContractFieldInfoName.PQFactor.Trim.Length > 0) AndAlso (lobjMyContractFieldInfoName.PQFactor <> "0")) Then
                                lobjScript.PQFactor = LocalDbUtilitySQL.GetStringValue(lobjRdr(lobjMyContractFieldInfoName.PQFactor))
                            End If

                            If ((lobjMyContractFieldInfoName.TradingUnit.Trim.Length > 0) AndAlso (lobjMyContractFieldInfoName.TradingUnit <> "0")) Then
                                lobjScript.TradingUnit = LocalDbUtilitySQL.GetStringValue(lobjRdr(lobjMyContractFieldInfoName.TradingUnit))
                            End If

                            lobjScript.ExchangeId = pintExchangeId
                            lobjScript.MarketId = pintMarketId
                            lobjScripts.Add(lobjScript)
                        Loop
                    End If
                Catch ex As Exception
                    Trace.WriteLine("Error in GetScrips." & ex.Message)
                Finally
                    If Not lobjRdr Is Nothing Then
                        lobjRdr.Close()
                        lobjRdr = Nothing
                    End If
                    lobjCmd = Nothing
                End Try
            End SyncLock
            Return lobjScripts
        End Function
        ''' <summary>
        ''' Warms the caches for one exchange and market. The symbol list is always loaded; expiry
        ''' dates are loaded only for markets above SELRANEX_EQUITY_VALUE. A blank market becomes
        ''' "-1". Expiry dates reach the cache only when pstrSymbol is blank, because GetExpiryDates
        ''' caches only lists with no filter.
        ''' </summary>
        Public Sub Initialize(ByVal pintExchangeId As Integer, ByVal pstrMarketId As String, Optional ByVal pstrSymbol As String = "")
            If (pstrMarketId Is Nothing OrElse pstrMarketId.Trim().Length = 0) Then
                pstrMarketId = "-1"
            End If
            InitializeSymbolsForScript(pintExchangeId, CInt(pstrMarketId))

            ' pstrMarketId is a String compared with an Integer constant, so VB converts it to a
            ' number for the comparison. Non-numeric text has already thrown at CInt on the line
            ' above.
            If Not (pstrMarketId Is Nothing OrElse pstrMarketId <= SELRANEX_EQUITY_VALUE) Then
                GetExpiryDates(pintExchangeId, CInt(pstrMarketId), pstrSymbol, "", False)
            End If
        End Sub

        ''' <summary>
        ''' Reads the distinct instrument names of the mapped table in ascending order and caches
        ''' them under "exchange|market". It does not call ConnectToSQLLiteMasters, so it uses the
        ''' connection as it is. An error or a missing mapping caches nothing.
        ''' </summary>
        Private Sub GetInstrumentNames(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer)
            SyncLock mobjSharedObj
                Dim lobjCmd As SqlCommand
                Dim lobjRdr As SqlDataReader = Nothing
                Dim objInstList As New ArrayList
                Dim lobjMyContractFieldInfoName As MyContractFieldName

                Dim lstrQry As String
                Try
                    lobjMyContractFieldInfoName = _
                                mobjMyContractFieldController.GetMyContractFieldNames( _
                                                pintExchangeId, pintMarketId)

                    ' The Contains test is repeated under the lock because FetchInstrumentNames
                    ' makes its own test without holding the lock.
                    If Not lobjMyContractFieldInfoName Is Nothing AndAlso _
                        Not mobjInstrumentTypes.Contains(pintExchangeId & "|" & pintMarketId) Then
                        lstrQry = " SELECT DISTINCT " + lobjMyContractFieldInfoName.InstrumentName + " FROM " + lobjMyContractFieldInfoName.TableName + "  Order By " + lobjMyContractFieldInfoName.InstrumentName
                        lobjCmd = mobjSQLMastersCon.CreateCommand()
                        lobjCmd.CommandText = lstrQry
                        lobjRdr = lobjCmd.ExecuteReader()
                        Do While lobjRdr.Read()
                            objInstList.Add(lobjRdr.GetValue(0))
                        Loop
                        mobjInstrumentTypes.Add(pintExchangeId & "|" & pintMarketId, objInstList.ToArray(GetType(String)))
                    End If
                Catch ex As Exception
                Finally
                    If Not lobjRdr Is Nothing Then
                        lobjRdr.Close()
                        lobjRdr = Nothing
                    End If
                    lobjCmd = Nothing
                End Try
            End SyncLock
        End Sub
        ''' <summary>
        ''' Returns the expiry dates of a mapped table, either in long form or in display form.
        ''' Calls without a filter try the expiry cache first, and after a query they store both
        ''' forms in the cache. Calls filtered by symbol or instrument type always query the
        ''' database. Returns Nothing on error, without a connection, or without a mapping.
        ''' </summary>
        Public Function GetExpiryDates(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrSymbol As String, _
                                       ByVal pstrInstType As String, Optional ByVal pblnGetLongExpiryDates As Boolean = False, Optional ByVal pblnSearchByName As Boolean = False) As String()
            Dim lobjCmd As SqlCommand
            Dim lobjRdr As SqlDataReader = Nothing
            Dim lblnIsSymbolAdded As Boolean
            Dim lstrStringExpiryList As StringBuilder = Nothing
            Dim lintStringValueList As String()
            Dim lstrLongExpiryList As StringBuilder = Nothing
            Dim lintLongValueList As String()
            Dim lstrQry As New StringBuilder()
            Dim strLongExp() As String = Nothing
            Dim strStringExp() As String = Nothing
            Dim objMyContractFieldInfoName As MyContractFieldName
            SyncLock mobjSharedObj
                Try
                    ' Only the symbol is normalised. pstrInstType gets no such step, so a Nothing
                    ' value throws on Trim and the method returns Nothing.
                    If pstrSymbol Is Nothing Then pstrSymbol = ""
                    If ConnectToSQLLiteMasters() Then
                        ' The Fetch properties take string ids, so the integers are converted for
                        ' them. A cache miss returns Nothing and falls through to the query.
                        If pstrSymbol.Trim.Length = 0 AndAlso pstrInstType.Trim.Length = 0 Then
                            If pblnGetLongExpiryDates Then
                                strLongExp = FetchScriptLongExpiryDates(pintExchangeId, pintMarketId)
                                If strLongExp Is Nothing = False Then
                                    Return strLongExp
                                End If
                            Else
                                strStringExp = FetchScriptExpiryDates(pintExchangeId, pintMarketId)
                                If strStringExp Is Nothing = False Then
                                    Return strStringExp
                                End If
                            End If
                        End If
                        objMyContractFieldInfoName = mobjMyContractFieldController.GetMyContractFieldNames(pintExchangeId, pintMarketId)
                        If Not objMyContractFieldInfoName Is Nothing Then
                            lobjCmd = mobjSQLMastersCon.CreateCommand()
                            ' DISTINCT applies to the pair of long and display columns, so one
                            ' long date stored with two display spellings gives two entries.
                            lstrQry.Append(" SELECT DISTINCT " + objMyContractFieldInfoName.ExpiryDate + " , " + objMyContractFieldInfoName.DisplayExpiryDate + " FROM " + objMyContractFieldInfoName.TableName + "  ")

                            If pstrSymbol.Trim.Length > 0 Then
                                lstrQry.Append(" WHERE ")
                                ' pblnSearchByName makes the symbol match the mapped Name column
                                ' instead of the Symbol column.
                                If Not pblnSearchByName Then
                                    lstrQry.Append(objMyContractFieldInfoName.Symbol)
                                Else
                                    lstrQry.Append(objMyContractFieldInfoName.Name)
                                End If
                                lstrQry.Append(" = @Symbol ")
                                lblnIsSymbolAdded = True
                            End If
                            If pstrInstType.Trim.Length > 0 Then
                                If lblnIsSymbolAdded = False Then
                                    lstrQry.Append(" WHERE ")
                                Else
                                    lstrQry.Append(" AND ")
                                End If
                                lstrQry.Append(objMyContractFieldInfoName.InstrumentName)
                                lstrQry.Append(" = @InstType ")
                            End If
                            lstrQry.Append(" ORDER BY ")
                            lstrQry.Append(objMyContractFieldInfoName.ExpiryDate)
                            lstrQry.Append(" ; ")
                            lobjCmd.CommandText = lstrQry.ToString()
                            ' Both parameters are added even when the query text does not use
                            ' them; SqlCommand accepts unused parameters.
                            lobjCmd.Parameters.AddWithValue("@Symbol", pstrSymbol)
                            lobjCmd.Parameters.AddWithValue("@InstType", pstrInstType)

                            lobjRdr = lobjCmd.ExecuteReader()

                            ' Each row appends to two pipe-joined strings, which are split
                            ' afterwards. Two rows (100, "x") and (200, "y") give "100|200" and
                            ' "x|y", so both arrays follow the ORDER BY on expiry and index i of
                            ' one matches index i of the other.
                            While lobjRdr.Read()
                                If lstrStringExpiryList Is Nothing Then
                                    lstrStringExpiryList = New StringBuilder()
                                    lstrStringExpiryList.Append(GetFormatedExpiryDate(CType(lobjRdr(objMyContractFieldInfoName.DisplayExpiryDate), String)))
                                Else
                                    lstrStringExpiryList.Append("|").Append(GetFormatedExpiryDate(CType(lobjRdr(objMyContractFieldInfoName.DisplayExpiryDate), String)))
                                End If

                                If lstrLongExpiryList Is Nothing Then
                                    lstrLongExpiryList = New StringBuilder()
                                    lstrLongExpiryList.Append(lobjRdr(objMyContractFieldInfoName.ExpiryDate))
                                Else
                                    lstrLongExpiryList.Append("|").Append(lobjRdr(objMyContractFieldInfoName.ExpiryDate))
                                End If
                            End While

                            If (Not lstrLongExpiryList Is Nothing) Then
                                lintLongValueList = lstrLongExpiryList.ToString().Split("|"c)
                                ' Only lists not narrowed by symbol or instrument type go into the
                                ' cache, because the cache is keyed by exchange and market alone.
                                If pstrSymbol.Trim().Length = 0 AndAlso pstrInstType.Trim().Length = 0 Then
                                    mobjMyExpiryDatesSQL.AddLongExpiryList(lintLongValueList, pintExchangeId, pintMarketId)
                                End If
                            End If

                            If (Not lstrStringExpiryList Is Nothing) Then
                                lintStringValueList = lstrStringExpiryList.ToString().Split("|"c)
                                If pstrSymbol.Trim().Length = 0 AndAlso pstrInstType.Trim().Length = 0 Then
                                    mobjMyExpiryDatesSQL.AddStringExpiryList(lintStringValueList, pintExchangeId, pintMarketId)
                                End If
                            End If

                            ' With no rows, both arrays stay Nothing. An unfiltered call still
                            ' passes them to AddExpiryList, and the method then returns Nothing.
                            If pstrSymbol.Trim().Length = 0 AndAlso pstrInstType.Trim().Length = 0 Then
                                mobjMyExpiryDatesSQL.AddExpiryList(lintLongValueList, lintStringValueList, pintExchangeId, pintMarketId)
                            End If
                            If pblnGetLongExpiryDates Then
                                Return lintLongValueList
                            Else
                                Return lintStringValueList
                            End If
                        End If
                    End If
                Catch ex As Exception
                Finally
                    If Not lobjRdr Is Nothing Then
                        lobjRdr.Close()
                        lobjRdr = Nothing
                    End If
                    lobjCmd = Nothing
                End Try
                ' Reached after an error, without a connection, or without a mapping.
                Return Nothing
            End SyncLock
        End Function

        ''' <summary>
        ''' Converts a display expiry to its long form through the expiry cache. A blank market
        ''' becomes "-1", the same key the Fetch properties use for a blank market.
        ''' </summary>
        Public Function GetLongExpiryDateForScript(ByVal pintExchangeId As Integer, ByVal pstrStringExpiryDate As String, ByVal pstrMarketId As String) As String
            If (pstrMarketId Is Nothing OrElse pstrMarketId.Trim().Length = 0) Then
                pstrMarketId = "-1"
            End If
            Return mobjMyExpiryDatesSQL.GetLongExpiryDate(pstrStringExpiryDate, pintExchangeId, pstrMarketId)
        End Function
        ''' <summary>
        ''' Does the reverse lookup, from a long expiry to its display form, with the same handling
        ''' of a blank market.
        ''' </summary>
        Public Function GetStringExpiryDate(ByVal pintExchangeId As Integer, ByVal plngLongExpiryDate As Long, ByVal pstrMarketId As String) As String
            If (pstrMarketId Is Nothing OrElse pstrMarketId.Trim().Length = 0) Then
                pstrMarketId = "-1"
            End If
            Return mobjMyExpiryDatesSQL.GetStringExpiryDate(plngLongExpiryDate, pintExchangeId, pstrMarketId)
        End Function
        ''' <summary>
        ''' Highest sequence id for the exchange and market: from Securities for equity on ZALVITRO or
        ''' NSE, otherwise from the mapped contracts table. Returns 0 when no table or mapping
        ''' exists or the query fails.
        ''' </summary>
        Public Function GetMaxSeqIdForScript(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer) As Integer
            Dim lintSeqId As Integer = 0
            Dim lobjCmd As SqlCommand
            Dim lstrQry As String = ""
            Dim lblnSecuritiesTable As Boolean = False
            SyncLock mobjSharedObj
                Try
                    ' This method does not call ConnectToSQLLiteMasters; DoesTableExist and the
                    ' query use the connection as it is. Exchange 0 is not treated as a Securities
                    ' case here, unlike in GetScript.
                    If pintMarketId = SELRANEX_EQUITY_VALUE Then
                        If pintExchangeId = EX_ZALVITRO_VALUE OrElse pintExchangeId = EX_NSE_VALUE Then
                            If LocalDbUtilitySQL.DoesTableExist("Securities", mobjSQLMastersCon) = True Then
                                lstrQry = "SELECT MAX(scsequenceid) FROM Securities"
                                lblnSecuritiesTable = True
                            End If
                        End If
                    End If

                    ' lblnSecuritiesTable ends up meaning "a query is ready" for either table, and
                    ' it controls whether the command runs.
                    If lblnSecuritiesTable = False Then
                        Dim objMyContractFieldInfo As MyContractFieldName = mobjMyContractFieldController.GetMyContractFieldNames(pintExchangeId, pintMarketId)
                        If Not objMyContractFieldInfo Is Nothing Then
                            ' The first check only constructs a ContractSearchController and drops
                            ' it at once. The second DoesTableExist call decides whether the query
                            ' is built.
                            If LocalDbUtilitySQL.DoesTableExist(objMyContractFieldInfo.TableName, mobjSQLMastersCon) = False Then
                                Dim lobjScriptSearchController As New ContractSearchController
                                lobjScriptSearchController = Nothing
                            End If
                            If LocalDbUtilitySQL.DoesTableExist(objMyContractFieldInfo.TableName, mobjSQLMastersCon) = True Then
                                lstrQry = "SELECT MAX(" + objMyContractFieldInfo.SequenceId + " ) FROM " + objMyContractFieldInfo.TableName
                                lblnSecuritiesTable = True
                            End If
                        End If
                    End If

                    If lblnSecuritiesTable = True Then
                        lobjCmd = mobjSQLMastersCon.CreateCommand()
                        lobjCmd.CommandType = CommandType.Text
                        lobjCmd.CommandText = lstrQry.ToString()
                        ' The scalar goes through GetFormattedValue as an integer with a default
                        ' of 0, and then through CInt.
                        lintSeqId = CInt(LocalDbUtilitySQL.GetFormattedValue(lobjCmd.ExecuteScalar(), ScreensConstants.DataType.DATA_TYPE_INTEGER, 0, ""))
                    End If
                Catch ex As Exception
                    Trace.WriteLine("Error in GetMaxSeqIdForScript: " & ex.Message)
                Finally
                    lobjCmd = Nothing
                End Try
            End SyncLock
            Return lintSeqId
        End Function
        ''' <summary>
        ''' Returns a sorted list of distinct symbols for an exchange and market. Equity reads
        ''' Securities when that table exists; every other case, and equity without a Securities
        ''' table, reads the mapped contracts table. Returns Nothing without a connection, without a
        ''' mapping, or on error.
        ''' </summary>
        Private Function GetSymbolsForScript(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, Optional ByVal pstrInstrumentName As String = "", Optional ByVal pstrCompanyName As String = "") As String()
            Dim lobjCmd As SqlCommand
            Dim lobjRdr As SqlDataReader = Nothing
            Dim lstrQry As String = ""
            Dim lstrResult As String() = Nothing
            Dim lblnQuerySet As Boolean = False
            Dim lstrColumnName As String = ""
            Dim objArray As ArrayList
            Dim objMyContractFieldInfoName As MyContractFieldName
            SyncLock mobjSharedObj
                Try
                    If (ConnectToSQLLiteMasters()) Then
                        ' The cache is consulted only for non-equity calls without an instrument
                        ' filter; the company name is not part of the cache key and is not used
                        ' for non-equity markets. pstrInstrumentName must not be Nothing, because
                        ' Trim would throw and the method would return Nothing.
                        If pintMarketId <> SELRANEX_EQUITY_VALUE AndAlso pstrInstrumentName.Trim.Length = 0 Then
                            lstrResult = mobjMySymbolsSQL.GetSymbols(pintExchangeId, pintMarketId)
                            If Not lstrResult Is Nothing Then
                                Return lstrResult
                            End If
                        End If
                        If pintMarketId = SELRANEX_EQUITY_VALUE Then
                            If (LocalDbUtilitySQL.DoesTableExist(TABLE_SECURITIES, mobjSQLMastersCon) = True) Then
                                lstrQry = "SELECT DISTINCT " + SecurityBean.f_Symbol + " FROM Securities "

                                ' ZALVITRO keeps rows with a positive scrip code and NSE rows with a
                                ' positive token; other exchange ids add no WHERE clause.
                                If pintExchangeId = EX_ZALVITRO_VALUE Then
                                    lstrQry = lstrQry + " WHERE BscScripCode > 0 "
                                ElseIf pintExchangeId = EX_NSE_VALUE Then
                                    lstrQry = lstrQry + " WHERE NscToken > 0 "
                                ElseIf pintExchangeId <= 0 Then
                                End If
                                ' The company filter is a prefix match: the name is trimmed and
                                ' has "%" appended, so "ABC" becomes "ABC%".
                                If pstrCompanyName <> "" Then
                                    lstrQry = lstrQry + If(lstrQry.Contains(" WHERE "), " AND ", " WHERE ") + "sccompanyname like @CompanyName"
                                End If
                                lstrQry = lstrQry + " ORDER BY " + SecurityBean.f_Symbol + " asc"
                                lblnQuerySet = True
                                lstrColumnName = SecurityBean.f_Symbol
                            End If
                        End If
                        objMyContractFieldInfoName = mobjMyContractFieldController.GetMyContractFieldNames(pintExchangeId, pintMarketId)

                        ' Reached for non-equity markets, and for equity when the Securities table
                        ' does not exist.
                        If lblnQuerySet = False AndAlso Not objMyContractFieldInfoName Is Nothing Then
                            lstrQry = "SELECT DISTINCT " + objMyContractFieldInfoName.Symbol + " FROM " + objMyContractFieldInfoName.TableName

                            If pstrInstrumentName.Trim.Length > 0 Then
                                lstrQry = lstrQry & " WHERE " & objMyContractFieldInfoName.InstrumentName & " = @InstrumentName "
                            End If


                            lstrQry = lstrQry + " ORDER BY " & objMyContractFieldInfoName.Symbol + " ASC "
                            lblnQuerySet = True
                            lstrColumnName = objMyContractFieldInfoName.Symbol
                        End If

                        If (lblnQuerySet = True) Then
                            lobjCmd = mobjSQLMastersCon.CreateCommand()
                            lobjCmd.CommandType = System.Data.CommandType.Text
                            lobjCmd.CommandText = lstrQry
                            ' Both parameters are always added; a query that does not use
                            ' @CompanyName or @InstrumentName simply ignores it.
                            lobjCmd.Parameters.AddWithValue("@CompanyName", If(pstrCompanyName, "").Trim & "%")
                            lobjCmd.Parameters.AddWithValue("@InstrumentName", If(pstrInstrumentName, ""))

                            lobjRdr = lobjCmd.ExecuteReader()
                            objArray = New ArrayList()
                            Do While (lobjRdr.Read())
                                ' A DBNull symbol makes the cast throw, and the method then
                                ' returns Nothing.
                                objArray.Add(CType(lobjRdr(lstrColumnName), String))
                            Loop
                            lstrResult = CType(objArray.ToArray(GetType(String)), String())
                        End If
                        ' Results without an instrument filter are cached under the exchange and
                        ' market, empty arrays included.
                        If Not lstrResult Is Nothing AndAlso If(pstrInstrumentName, "").Trim.Length = 0 Then
                            mobjMySymbolsSQL.Add(lstrResult, pintExchangeId, pintMarketId)
                        End If
                    End If
                    Return lstrResult
                Catch ex As Exception
                Finally
                    If Not lobjRdr Is Nothing Then
                        lobjRdr.Close()
                        lobjRdr = Nothing
                    End If
                    lobjCmd = Nothing
                End Try
                Return Nothing
            End SyncLock
        End Function
        ''' <summary>
        ''' Returns the distinct company names of Securities in ascending order, filtered by
        ''' exchange in the same way as GetSymbolsForScript. Only the equity market runs a query.
        ''' Other markets get Nothing, and results are not cached.
        ''' </summary>
        Private Function GetCompanyNameForScrips(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, Optional ByVal pstrSymbol As String = "") As String()
            Dim lobjCmd As SqlCommand
            Dim lobjRdr As SqlDataReader = Nothing
            Dim lstrQry As String = ""
            Dim lstrResult As String() = Nothing
            Dim lblnQuerySet As Boolean = False
            Dim lstrColumnName As String = ""
            Dim objArray As ArrayList
            SyncLock mobjSharedObj
                Try
                    If (ConnectToSQLLiteMasters()) Then
                        If pintMarketId = SELRANEX_EQUITY_VALUE Then
                            lstrQry = "SELECT DISTINCT " + SecurityBean.f_CompanyName + " FROM Securities "

                            If pintExchangeId = EX_ZALVITRO_VALUE Then
                                lstrQry = lstrQry + " WHERE BscScripCode > 0 "
                            ElseIf pintExchangeId = EX_NSE_VALUE Then
                                lstrQry = lstrQry + " WHERE NscToken > 0 "
                            ElseIf pintExchangeId <= 0 Then
                            End If

                            ' pstrSymbol must not be Nothing, because Trim would throw and Nothing
                            ' would be returned.
                            If pstrSymbol.Trim.Length > 0 Then
                                lstrQry = lstrQry & If(lstrQry.Contains(" WHERE "), " AND ", " WHERE ") & SecurityBean.f_Symbol & " Like @Symbol"
                            End If


                            lstrQry = lstrQry + " ORDER BY " + SecurityBean.f_CompanyName + " asc"
                            lblnQuerySet = True
                            lstrColumnName = SecurityBean.f_CompanyName
                        End If

                        If (lblnQuerySet = True) Then
                            lobjCmd = mobjSQLMastersCon.CreateCommand()
                            lobjCmd.CommandType = System.Data.CommandType.Text
                            lobjCmd.CommandText = lstrQry
                            ' The symbol is bound without wildcards, so LIKE with "AB" matches
                            ' only "AB". A caller that wants a prefix match passes "AB%".
                            lobjCmd.Parameters.AddWithValue("@Symbol", pstrSymbol)

                            lobjRdr = lobjCmd.ExecuteReader()
                            objArray = New ArrayList()
                            Do While (lobjRdr.Read())
                                objArray.Add(CType(lobjRdr(lstrColumnName), String))
                            Loop
                            lstrResult = CType(objArray.ToArray(GetType(String)), String())
                        End If
                    End If
                    Return lstrResult
                Catch ex As Exception
                Finally
                    If Not lobjRdr Is Nothing Then
                        lobjRdr.Close()
                        lobjRdr = Nothing
                    End If
                    lobjCmd = Nothing
                End Try
                Return Nothing
            End SyncLock
        End Function

        Private Sub InitializeSymbolsForScript(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer)
            ' The result is discarded; the call is made only for the caching that
            ' GetSymbolsForScript does.
            GetSymbolsForScript(pintExchangeId, pintMarketId)
        End Sub
        ''' <summary>
        ''' Equity security for a ZALVITRO scrip code. The result always carries the ZALVITRO exchange id.
        ''' </summary>
        Public Function GetSecurityWithZalvitroScripCode(ByVal pstrZalvitroScripCode As String) As Security
            Dim lobjSecurity As Security = Nothing
            Dim lobjCmd As SqlCommand
            Dim lobjRdr As SqlDataReader = Nothing
            ' A Nothing argument throws a NullReferenceException here, before the lock and outside
            ' any Try.
            If pstrZalvitroScripCode.Trim.Length <= 0 Then
                Return lobjSecurity
            End If
            ' The IsNumeric check comes before the text is written straight into the SQL below.
            If Not IsNumeric(pstrZalvitroScripCode) Then
                Return lobjSecurity
            End If
            SyncLock mobjSharedObj
                Try
                    If ConnectToSQLLiteMasters() Then
                        ' Only the first matching row is used, and any error in reading ISIN is
                        ' ignored.
                        Dim strSqlQuery As String = "SELECT * FROM Securities WHERE " + SearchConstants.PARAMSCRIPTCODE + " = " + pstrZalvitroScripCode
                        lobjCmd = mobjSQLMastersCon.CreateCommand()
                        lobjCmd.CommandType = CommandType.Text
                        lobjCmd.CommandText = strSqlQuery

                        lobjRdr = lobjCmd.ExecuteReader()
                        If lobjRdr.Read Then
                            lobjSecurity = New Security()
                            lobjSecurity.Id = CType(lobjRdr(SecurityBean.f_Id), Long)
                            lobjSecurity.Symbol = CType(lobjRdr(SecurityBean.f_Symbol), String)
                            lobjSecurity.Series = LocalDbUtilitySQL.GetStringValue(lobjRdr(SecurityBean.f_Series))
                            lobjSecurity.CompanyName = CType(lobjRdr(SecurityBean.f_CompanyName), String)
                            Try
                                lobjSecurity.ISIN = LocalDbUtilitySQL.GetStringValue(lobjRdr("ISIN"))
                            Catch ex As Exception
                            End Try

                            lobjSecurity.NSEToken = CType(lobjRdr(NSESecurityBean.f_Token), Long)
                            lobjSecurity.NSEBoardLotQuantity = CType(lobjRdr(NSESecurityBean.f_BoardLotQuantity), Long)
                            lobjSecurity.NSETickSize = CType(lobjRdr(NSESecurityBean.f_TickSize), Long)
                            lobjSecurity.ZALVITROToken = CType(lobjRdr("BSCScripCode"), Long)
                            lobjSecurity.ZALVITROBoardLotQuantity = CType(lobjRdr("BSCBoardLot"), Long)
                            lobjSecurity.ZALVITROTickSize = CType(lobjRdr("BSCTickSize"), Long)
                            If lobjSecurity.ZALVITROToken >= 0 Then
                                lobjSecurity.ZALVITROScriptId = CType(lobjRdr("BSCScriptId"), String)
                                lobjSecurity.ZALVITROScriptName = CType(lobjRdr("BSCScriptName"), String)
                                lobjSecurity.ZALVITROGroupName = CType(lobjRdr("BSCGroupName"), String)
                            End If

                            lobjSecurity.ExchangeId = EX_ZALVITRO_VALUE
                            lobjSecurity.MarketId = SELRANEX_EQUITY_VALUE
                        End If
                    End If
                Catch ex As Exception
                Finally
                    If Not lobjRdr Is Nothing Then
                        lobjRdr.Close()
                        lobjRdr = Nothing
                    End If
                    lobjCmd = Nothing
                End Try
            End SyncLock
            Return lobjSecurity
        End Function

        ''' <summary>
        ''' Equity security with a ZALVITRO scrip code for a symbol. Returns the first row whose scrip
        ''' code is not -1, or Nothing when there is none.
        ''' </summary>
        Public Function GetZalvitroScripCodeForSymbol(ByVal pstrSymbol As String) As Security
            Dim lobjSecurity As Security = Nothing
            Dim lobjCmd As SqlCommand
            Dim lobjRdr As SqlDataReader = Nothing
            If pstrSymbol Is Nothing OrElse pstrSymbol.Trim.Length <= 0 Then
                Return lobjSecurity
            End If

            SyncLock mobjSharedObj
                Try
                    If ConnectToSQLLiteMasters() Then
                        ' A scrip code of 0 passes the "<> -1" test and, being zero or above,
                        ' still fills the ZALVITRO fields.
                        Dim strSqlQuery As String = "SELECT * FROM Securities WHERE BSCScripCode <>-1 and  SCSymbol   = @Symbol"
                        lobjCmd = mobjSQLMastersCon.CreateCommand()
                        lobjCmd.CommandType = CommandType.Text
                        lobjCmd.CommandText = strSqlQuery
                        lobjCmd.Parameters.AddWithValue("@Symbol", pstrSymbol)

                        lobjRdr = lobjCmd.ExecuteReader()
                        If lobjRdr.Read Then
                            lobjSecurity = New Security()
                            lobjSecurity.Id = CType(lobjRdr(SecurityBean.f_Id), Long)
                            lobjSecurity.Symbol = CType(lobjRdr(SecurityBean.f_Symbol), String)
                            lobjSecurity.Series = LocalDbUtilitySQL.GetStringValue(lobjRdr(SecurityBean.f_Series))
                            lobjSecurity.CompanyName = CType(lobjRdr(SecurityBean.f_CompanyName), String)
                            Try
                                lobjSecurity.ISIN = LocalDbUtilitySQL.GetStringValue(lobjRdr("ISIN"))
                            Catch ex As Exception
                            End Try

                            lobjSecurity.NSEToken = CType(lobjRdr(NSESecurityBean.f_Token), Long)
                            lobjSecurity.NSEBoardLotQuantity = CType(lobjRdr(NSESecurityBean.f_BoardLotQuantity), Long)
                            lobjSecurity.NSETickSize = CType(lobjRdr(NSESecurityBean.f_TickSize), Long)
                            lobjSecurity.ZALVITROToken = CType(lobjRdr("BSCScripCode"), Long)
                            lobjSecurity.ZALVITROBoardLotQuantity = CType(lobjRdr("BSCBoardLot"), Long)
                            lobjSecurity.ZALVITROTickSize = CType(lobjRdr("BSCTickSize"), Long)
                            If lobjSecurity.ZALVITROToken >= 0 Then
                                lobjSecurity.ZALVITROScriptId = CType(lobjRdr("BSCScriptId"), String)
                                lobjSecurity.ZALVITROScriptName = CType(lobjRdr("BSCScriptName"), String)
                                lobjSecurity.ZALVITROGroupName = CType(lobjRdr("BSCGroupName"), String)
                            End If

                            lobjSecurity.ExchangeId = EX_ZALVITRO_VALUE
                            lobjSecurity.MarketId = SELRANEX_EQUITY_VALUE
                        End If
                    End If
                Catch ex As Exception
                Finally
                    If Not lobjRdr Is Nothing Then
                        lobjRdr.Close()
                        lobjRdr = Nothing
                    End If
                    lobjCmd = Nothing
                End Try
            End SyncLock
            Return lobjSecurity
        End Function
        ''' <summary>
        ''' All positive ZALVITRO scrip codes in ascending numeric order, converted to strings. Returns
        ''' an empty array when there are none, and Nothing without a connection or on failure.
        ''' </summary>
        Public Function GetZalvitroScripCodes() As String()
            Dim lobjCmd As SqlCommand
            Dim lobjRdr As SqlDataReader = Nothing
            Dim lstrQry As String
            Dim lstrResult As String() = Nothing
            SyncLock mobjSharedObj
                Try
                    If (ConnectToSQLLiteMasters()) Then
                        lstrQry = "SELECT DISTINCT BSCScripCode FROM Securities WHERE BSCScripCode > 0 ORDER BY BSCScripCode asc"
                        lobjCmd = mobjSQLMastersCon.CreateCommand()
                        lobjCmd.CommandType = System.Data.CommandType.Text
                        lobjCmd.CommandText = lstrQry

                        lobjRdr = lobjCmd.ExecuteReader()
                        Dim objArray As New ArrayList()

                        Do While (lobjRdr.Read())
                            ' The numeric column is converted to text by CType. ORDER BY runs on
                            ' the number before conversion, so the order stays numeric: 9 comes
                            ' before 10 even though "10" sorts before "9" as text.
                            objArray.Add(CType(lobjRdr("BSCScripCode"), String))
                        Loop
                        lstrResult = CType(objArray.ToArray(GetType(String)), String())
                    End If
                    Return lstrResult
                Catch ex As Exception

                Finally
                    If Not lobjRdr Is Nothing Then
                        lobjRdr.Close()
                        lobjRdr = Nothing
                    End If
                    lobjCmd = Nothing
                End Try
                Return Nothing
            End SyncLock
        End Function

        ''' <summary>
        ''' Equity security for an ISIN on ZALVITRO or NSE; blank inputs return Nothing. The exchange id
        ''' string is compared with the numeric constants.
        ''' </summary>
        Public Function GetSecurityWithISIN_No(ByVal pstrExchangeId As String, ByVal pstrISIN_No As String) As Security
            Dim lobjSecurity As Security = Nothing
            Dim lobjCmd As SqlCommand
            Dim lobjRdr As SqlDataReader = Nothing
            Dim lstrQry As String
            Dim strSegCriteria As String = ""
            Dim objSecurityCol As New ScriptCollection()

            If (pstrExchangeId Is Nothing OrElse pstrExchangeId.Trim().Length = 0) Then
                Return lobjSecurity
            End If
            If (pstrISIN_No Is Nothing OrElse pstrISIN_No.Trim().Length = 0) Then
                Return lobjSecurity
            End If
            SyncLock mobjSharedObj
                Try
                    If ConnectToSQLLiteMasters() Then
                        lstrQry = "Select * from Securities Where ISIN  like  @ISIN and "
                        ' VB converts the exchange id string to a number for these comparisons.
                        ' Non-numeric text throws an InvalidCastException inside the Try, and the
                        ' method returns Nothing.
                        If pstrExchangeId = EX_ZALVITRO_VALUE Then
                            strSegCriteria = " BSCSCRIPCODE <> -1"
                        ElseIf pstrExchangeId = EX_NSE_VALUE Then
                            strSegCriteria = " NSCTOKEN <> -1 "
                        End If
                        lstrQry = lstrQry + strSegCriteria
                        lobjCmd = mobjSQLMastersCon.CreateCommand()
                        lobjCmd.CommandType = CommandType.Text
                        lobjCmd.CommandText = lstrQry
                        ' The ISIN is bound as given. LIKE adds no wildcards, so it is an exact
                        ' match unless the caller includes %.
                        lobjCmd.Parameters.AddWithValue("@ISIN", pstrISIN_No)
                        lobjRdr = lobjCmd.ExecuteReader()
                        ' Every matching row is collected, and lobjSecurity ends as the last row
                        ' read, which is the result unless the rule below picks another row.
                        Do While lobjRdr.Read
                            lobjSecurity = New Security()
                            lobjSecurity.Id = CType(lobjRdr(SecurityBean.f_Id), Long)
                            lobjSecurity.Symbol = CType(lobjRdr(SecurityBean.f_Symbol), String)
                            lobjSecurity.Series = LocalDbUtilitySQL.GetStringValue(lobjRdr(SecurityBean.f_Series))
                            lobjSecurity.CompanyName = CType(lobjRdr(SecurityBean.f_CompanyName), String)
                            lobjSecurity.ISIN = LocalDbUtilitySQL.GetStringValue(lobjRdr("ISIN"))

                            lobjSecurity.NSEToken = CType(lobjRdr(NSESecurityBean.f_Token), Long)
                            lobjSecurity.NSEBoardLotQuantity = CType(lobjRdr(NSESecurityBean.f_BoardLotQuantity), Long)
                            lobjSecurity.NSETickSize = CType(lobjRdr(NSESecurityBean.f_TickSize), Long)
                            lobjSecurity.ZALVITROToken = CType(lobjRdr("BSCScripCode"), Long)
                            lobjSecurity.ZALVITROBoardLotQuantity = CType(lobjRdr("BSCBoardLot"), Long)
                            lobjSecurity.ZALVITROTickSize = CType(lobjRdr("BSCTickSize"), Long)
                            If lobjSecurity.ZALVITROToken >= 0 Then
                                lobjSecurity.ZALVITROScriptId = CType(lobjRdr("BSCScriptId"), String)
                                lobjSecurity.ZALVITROScriptName = CType(lobjRdr("BSCScriptName"), String)
                                lobjSecurity.ZALVITROGroupName = CType(lobjRdr("BSCGroupName"), String)
                                ' ZALVITROScripCode is filled only for rows with a scrip code of zero
                                ' or above, and the choice below depends on it.
                                lobjSecurity.ZALVITROScripCode = CType(lobjRdr("BSCSCRIPCODE"), String)
                            End If
                            ' The exchange id is ZALVITRO even when the search was on NSE.
                            lobjSecurity.ExchangeId = EX_ZALVITRO_VALUE
                            lobjSecurity.MarketId = SELRANEX_EQUITY_VALUE
                            objSecurityCol.Add(lobjSecurity)
                        Loop
                    End If
                    ' With several rows, the last row whose scrip code starts with "5" is chosen
                    ' only when both a code starting with "5" and a code starting with "6" exist.
                    ' For example, codes 512345 and 612345 give the 512345 row. In every other
                    ' case the last row read is kept.
                    If objSecurityCol.Count > 1 Then
                        Dim objSecurity As Security
                        Dim blnIsZALVITRO5000 As Boolean
                        Dim blnIsZALVITRO6000 As Boolean
                        For Each objIScript As IScript In objSecurityCol
                            objSecurity = CType(objIScript, Security)
                            If objSecurity.ZALVITROScripCode.Trim.Length > 0 Then
                                If objSecurity.ZALVITROScripCode.Trim.StartsWith("6") = True Then
                                    blnIsZALVITRO6000 = True
                                ElseIf objSecurity.ZALVITROScripCode.Trim.StartsWith("5") = True Then
                                    blnIsZALVITRO5000 = True
                                End If
                            End If
                        Next
                        If blnIsZALVITRO5000 = True Then
                            If blnIsZALVITRO6000 = True Then
                                For Each objIScript1 As IScript In objSecurityCol
                                    objSecurity = CType(objIScript1, Security)
                                    If objSecurity.ZALVITROScripCode.Trim.StartsWith("5") Then
                                        lobjSecurity = objSecurity
                                    End If
                                Next
                            End If
                        End If
                    End If

                Catch ex As Exception
                Finally
                    If Not lobjRdr Is Nothing Then
                        lobjRdr.Close()
                        lobjRdr = Nothing
                    End If
                    lobjCmd = Nothing
                End Try
            End SyncLock
            Return lobjSecurity
        End Function


#End Region

#Region " Common Functions for Script Buisness Object "
        ''' <summary>
        ''' Parses with CDate under the current culture and reformats with
        ''' StockConstants.EXPIRY_DATE_FORMAT. Text that CDate cannot parse is returned exactly as
        ''' given, so callers always get a string back.
        ''' </summary>
        Public Shared Function GetFormatedExpiryDate(ByVal pstrExpiryDate As String) As String
            Dim lobjExpDate As Date
            Try
                lobjExpDate = CDate(pstrExpiryDate)
                Return Format(lobjExpDate, StockConstants.EXPIRY_DATE_FORMAT)
            Catch ex As Exception
                Return pstrExpiryDate
            End Try

        End Function
        ''' <summary>
        ''' Turns a displayed strike into the stored form. "" and "-1" pass through unchanged,
        ''' because their Case arms are empty. Any other value is multiplied by Currency_Divisor on
        ''' the currency market and by 100 elsewhere, so "12.5" off the currency market gives
        ''' "1250". Non-numeric text makes CDbl throw to the caller.
        ''' </summary>
        Public Shared Function GetActualStrikePrice(ByVal pstrDisplayStrikePrice As String, ByVal pintMarket As Integer) As String
            Dim lstrStrikePrice As String = pstrDisplayStrikePrice
            Select Case lstrStrikePrice
                Case Is = ""
                Case Is = "-1"
                Case Else
                    If ((pintMarket = SELRANEX_CURRENCY_VALUE)) Then
                        lstrStrikePrice = CStr(CDbl(pstrDisplayStrikePrice) * Currency_Divisor)
                    Else
                        lstrStrikePrice = CStr(CDbl(pstrDisplayStrikePrice) * 100)
                    End If
            End Select
            Return lstrStrikePrice
        End Function
#End Region

        ''' <summary>
        ''' Reports whether a servlet name is listed in SecureServlets. Nothing compares equal to ""
        ''' in VB, so Nothing and "" both return False. Slashes are removed before the lookup, so
        ''' "/Login/" is looked up as "Login". A Nothing list is reloaded on each call until a load
        ''' succeeds.
        ''' </summary>
        Public Function IsServletInSecureList(ByVal pstrServlet As String) As Boolean
            Try
                If pstrServlet <> "" Then
                    pstrServlet = pstrServlet.Trim.Replace("/", "")
                    If mobjSecureServletList Is Nothing Then
                        mobjSecureServletList = GetSecureServletList()
                    End If
                    If (mobjSecureServletList Is Nothing = False) AndAlso mobjSecureServletList.Count > 0 Then
                        ' Hashtable uses its default comparer, so string names match
                        ' case-sensitively.
                        Return mobjSecureServletList.ContainsKey(pstrServlet)
                    Else
                        Return False
                    End If
                Else
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Reads every ServletNames value into a new Hashtable. The result is Nothing when there is
        ''' no connection, when the table is absent, or when the read fails. A duplicate name makes
        ''' Hashtable.Add throw, and the inner catch then returns Nothing for the whole list.
        ''' </summary>
        Private Function GetSecureServletList() As Hashtable
            Dim lobjCmd As SqlCommand
            Dim lobjRdr As SqlDataReader
            Dim lstrQry As String
            Dim lobjSecureServletList As Hashtable
            SyncLock mobjSharedObj
                Try
                    If ConnectToSQLLiteMasters() Then
                        lobjRdr = Nothing
                        If LocalDbUtilitySQL.DoesTableExist("SecureServlets", mobjSQLMastersCon) Then
                            lstrQry = " SELECT ServletNames FROM SecureServlets"
                            Try
                                lobjCmd = mobjSQLMastersCon.CreateCommand()
                                lobjCmd.CommandType = System.Data.CommandType.Text
                                lobjCmd.CommandText = lstrQry.ToString()

                                lobjRdr = lobjCmd.ExecuteReader()
                                lobjSecureServletList = New Hashtable

                                Do While lobjRdr.Read

                                    lobjSecureServletList.Add(lobjRdr("ServletNames"), lobjRdr("ServletNames"))
                                Loop
                                Return lobjSecureServletList
                            Catch ex As Exception
                                Trace.WriteLine("Error in GetSecureServletList : " & ex.Message)
                                Return Nothing
                            Finally
                                If Not lobjRdr Is Nothing Then
                                    lobjRdr.Close()
                                    lobjRdr = Nothing
                                End If
                                lobjCmd = Nothing
                            End Try
                        End If
                    End If
                    Return Nothing
                Catch ex As Exception
                    Return Nothing
                End Try
            End SyncLock
        End Function
#Region " Get Values in Hashtable "

        '*** Get Display Name of the given field .
        Public Function getDisplayName(ByVal pintSFSCRID As Short) As String
            ' Returns the name column of the ScreenFields row with this id; the id is a Short, so
            ' it is written into the SQL text as digits. A missing row or any failure is rethrown
            ' as an Exception with the message "Error While Finding sfname in ScreenFields Table".
            SyncLock mobjSharedObj
                Dim lobjCmd As SqlCommand
                Dim lobjRdr As SqlDataReader = Nothing
                Dim lstrQry As String

                Try
                    ConnectToSQLLiteMasters()
                    lstrQry = "SELECT " + ScreenFieldBean.f_Name + " FROM ScreenFields WHERE " + ScreenFieldBean.f_Id + " = " + pintSFSCRID.ToString

                    lobjCmd = mobjSQLMastersCon.CreateCommand()
                    lobjCmd.CommandType = CommandType.Text
                    lobjCmd.CommandText = lstrQry
                    lobjRdr = lobjCmd.ExecuteReader()
                    If lobjRdr.Read Then
                        Return lobjRdr(0).ToString
                    Else
                        Throw New System.Exception("NO " + ScreenFieldBean.f_Name + " Found in Securities Table where " + ScreenFieldBean.f_Id + " = " & pintSFSCRID.ToString())
                    End If
                Catch ex As Exception
                    Throw New System.Exception("Error While Finding sfname in ScreenFields Table ", ex)
                Finally
                    If Not lobjRdr Is Nothing Then
                        lobjRdr.Close()
                        lobjRdr = Nothing
                    End If
                    lobjCmd = Nothing
                End Try
            End SyncLock
        End Function

        ''' <summary>
        ''' Runs the same ScreenFields query as getDisplayName and rethrows errors the same way.
        ''' GetSecuritiesDetail uses the result as a Securities column name.
        ''' </summary>
        Public Function getColumnName(ByVal pintSFSCRID As Short) As String
            SyncLock mobjSharedObj
                Dim lobjCmd As SqlCommand
                Dim lobjRdr As SqlDataReader = Nothing
                Dim lstrQry As String
                Try
                    ConnectToSQLLiteMasters()
                    lstrQry = "SELECT " + ScreenFieldBean.f_Name + " FROM ScreenFields WHERE " + ScreenFieldBean.f_Id + " = " + pintSFSCRID.ToString
                    lobjCmd = mobjSQLMastersCon.CreateCommand()
                    lobjCmd.CommandType = CommandType.Text
                    lobjCmd.CommandText = lstrQry
                    lobjRdr = lobjCmd.ExecuteReader()
                    If lobjRdr.Read Then
                        Return lobjRdr(0).ToString
                    Else
                        Throw New System.Exception("NO " + ScreenFieldBean.f_Name + " Found in Securities Table where " + ScreenFieldBean.f_Id + " = " & pintSFSCRID.ToString())
                    End If
                Catch ex As Exception
                    Throw New System.Exception("Error While Finding sfname in ScreenFields Table ", ex)
                Finally
                    If Not lobjRdr Is Nothing Then
                        lobjRdr.Close()
                        lobjRdr = Nothing
                    End If
                    lobjCmd = Nothing
                End Try

            End SyncLock
        End Function
#End Region

        ''' <summary>
        ''' Distinct strike prices for a symbol and instrument, divided by 100 for display (by
        ''' 10000 on the currency market), in stored strike order. The expiry filter applies only
        ''' when plngExpiryDate is above 0. Returns an empty array when nothing matches and Nothing
        ''' on error.
        ''' </summary>
        Public Function GetStrikePrices(ByVal pintExchangeId As String, ByVal pstrSymbol As String, ByVal pstrInstrumentName As String, ByVal plngExpiryDate As Long, ByVal pstrMarketId As String) As String()
            Dim lobjCmd As SqlCommand
            Dim lobjRdr As SqlDataReader = Nothing
            Dim lstrQry As String
            Dim lstrResult As String() = Nothing
            Dim objArray As ArrayList
            Dim objMyContractFieldInfoName As MyContractFieldName
            SyncLock mobjSharedObj
                Try
                    ' A blank market becomes "-1". The exchange string then goes through CInt, so
                    ' non-numeric text throws inside the Try and the method returns Nothing.
                    If (pstrMarketId Is Nothing OrElse pstrMarketId.Trim().Length = 0) Then
                        pstrMarketId = "-1"
                    End If
                    If ConnectToSQLLiteMasters() Then

                        objMyContractFieldInfoName = _
                                    mobjMyContractFieldController.GetMyContractFieldNames(CInt(pintExchangeId), CInt(pstrMarketId))

                        ' This division reverses GetActualStrikePrice: 10000 on currency, else 100. A
                        ' stored 1250 shows as 12.5 when the column is not an integer type. On an
                        ' integer column SQL Server's integer division drops the remainder, so
                        ' 1250 gives 12.
                        lstrQry = "SELECT DISTINCT ( " + objMyContractFieldInfoName.StrikePrice + If(CInt(pstrMarketId) = SELRANEX_CURRENCY_VALUE, " / 10000 ) FROM ", " / 100 ) FROM ") + objMyContractFieldInfoName.TableName
                        lstrQry = lstrQry & " WHERE " & objMyContractFieldInfoName.InstrumentName & " = @InstrumentName "
                        lstrQry = lstrQry & " AND " & objMyContractFieldInfoName.Symbol & " = @Symbol "

                        ' The expiry filter is added only for a positive value, and the Long is
                        ' written into the SQL text as digits.
                        If plngExpiryDate > 0 Then
                            lstrQry = lstrQry & " AND " & objMyContractFieldInfoName.ExpiryDate & " = " & plngExpiryDate
                        End If

                        lstrQry = lstrQry & " ORDER BY " & objMyContractFieldInfoName.StrikePrice & " ASC "


                        If lstrQry.Trim.Length > 0 Then
                            lobjCmd = mobjSQLMastersCon.CreateCommand()
                            lobjCmd.CommandType = System.Data.CommandType.Text
                            lobjCmd.CommandText = lstrQry
                            lobjCmd.Parameters.AddWithValue("@InstrumentName", If(pstrInstrumentName, ""))
                            lobjCmd.Parameters.AddWithValue("@Symbol", If(pstrSymbol, ""))

                            lobjRdr = lobjCmd.ExecuteReader()
                            objArray = New ArrayList
                            Do While (lobjRdr.Read)
                                ' Each value is converted to text by CType.
                                objArray.Add(CType(lobjRdr(0), String))
                            Loop
                            lstrResult = CType(objArray.ToArray(GetType(String)), String())
                        End If
                    End If
                    Return lstrResult
                Catch ex As Exception
                Finally
                    If Not lobjRdr Is Nothing Then
                        lobjRdr.Close()
                        lobjRdr = Nothing
                    End If
                    lobjCmd = Nothing
                End Try
                Return Nothing
            End SyncLock
        End Function
        ''' <summary>
        ''' Returns the distinct option types of a mapped table for one instrument name and symbol,
        ''' in ascending order. The expiry filter applies only when plngExpiryDate is above 0. The
        ''' result is an empty array when nothing matches, and Nothing without a connection, with a
        ''' non-numeric id, with a missing mapping, or on error.
        ''' </summary>
        Public Function GetOptionTypes(ByVal pintExchangeId As String, ByVal pstrSymbol As String, ByVal pstrInstrumentName As String, ByVal plngExpiryDate As Long, ByVal pstrMarketId As String) As String()
            Dim lobjCmd As SqlCommand
            Dim lobjRdr As SqlDataReader = Nothing
            Dim lstrResult As String() = Nothing
            Dim lstrQry As String
            Dim objArray As ArrayList
            Dim objMyContractFieldInfoName As MyContractFieldName
            SyncLock mobjSharedObj
                Try
                    If (pstrMarketId Is Nothing OrElse pstrMarketId.Trim().Length = 0) Then
                        pstrMarketId = "-1"
                    End If

                    If ConnectToSQLLiteMasters() Then
                        objMyContractFieldInfoName = _
                                    mobjMyContractFieldController.GetMyContractFieldNames(CInt(pintExchangeId), CInt(pstrMarketId))

                        lstrQry = "SELECT DISTINCT ( " + objMyContractFieldInfoName.OptionType + " ) FROM " + objMyContractFieldInfoName.TableName
                        lstrQry = lstrQry & " WHERE " & objMyContractFieldInfoName.InstrumentName & " = @InstrumentName "
                        lstrQry = lstrQry & " AND " & objMyContractFieldInfoName.Symbol & " = @Symbol "

                        If plngExpiryDate > 0 Then
                            lstrQry = lstrQry & " AND " & objMyContractFieldInfoName.ExpiryDate & " = " & plngExpiryDate
                        End If

                        lstrQry = lstrQry & " ORDER BY " & objMyContractFieldInfoName.OptionType & " ASC "
                        If lstrQry.Trim.Length > 0 Then
                            lobjCmd = mobjSQLMastersCon.CreateCommand()
                            lobjCmd.CommandType = System.Data.CommandType.Text
                            lobjCmd.CommandText = lstrQry
                            lobjCmd.Parameters.AddWithValue("@InstrumentName", If(pstrInstrumentName, ""))
                            lobjCmd.Parameters.AddWithValue("@Symbol", If(pstrSymbol, ""))

                            lobjRdr = lobjCmd.ExecuteReader()
                            objArray = New ArrayList
                            Do While (lobjRdr.Read)
                                ' A DBNull option type makes the cast throw, and the method
                                ' returns Nothing.
                                objArray.Add(CType(lobjRdr(0), String))
                            Loop
                            lstrResult = CType(objArray.ToArray(GetType(String)), String())
                        End If
                    End If
                    Return lstrResult
                Catch ex As Exception
                Finally
                    If Not lobjRdr Is Nothing Then
                        lobjRdr.Close()
                        lobjRdr = Nothing
                    End If
                    lobjCmd = Nothing
                End Try
                Return Nothing
            End SyncLock
        End Function
    End Class


End Namespace
