' Builds the subscribe and unsubscribe messages for market-by-price data, gathers the open
' messages of visible child windows, resolves and validates contracts against the master scrip
' data, and opens the local masters and screens databases in their SQLite and SQL Express forms.
' Tokens come from the market-by-price window, the two net position windows, the online MTM
' window, quote strategies and user alerts. They are merged into one deduplicated "~"-separated
' list, which becomes an OPENMBP or CLOSEMBP message for the socket. Contract lookups use the
' SQL-backed script utility when gblnLDBAll or gblnLDBSelf is set, and the default utility
' otherwise. Both masters connect functions refuse to run while gblnMastersDownloadInprocess is
' set. On a first connect they create the shared script utility, then fill the per-exchange
' collections and the symbol and company caches that the order entry and search forms read.
Imports System.Data.SqlClient
Imports System.Text
Imports Utilities
Imports Utilities.UtilitiesHelper
Imports Finisar.SQLite
Imports GUI
Imports LocalDB

Imports System
Imports Infrastructure

Partial Module modMDI

    ''' <summary>
    ''' Each distinct token is added once and followed by a "~" entry, so the result has the form
    ''' "OPENMBP|&lt;UserId&gt;|&lt;LoginKeyValue&gt;|T1~T2~" with a trailing "~". For example, two
    ''' MBP keys mapped to NSEFO74283 and NSEFO74284 give "OPENMBP|u|k|NSEFO74283~NSEFO74284~". Any
    ''' exception outside the inner Try blocks is logged and turns the whole result into "".
    ''' </summary>
    Private Function GetAllMBP_MessageString(ByVal pblnOpen As Boolean) As String
        Try
            Dim lstrAction As String = ""
            Dim lstrToken As String = ""
            Dim lstrTokenKey As String = ""
            Dim lstrKey As String = ""
            Dim larrTokens() As String
            Dim latTokens As New ArrayList
            Dim objListNetPosition As frmListNetPosition
            Dim objFrmListNetPosition_TradeWise As frmListNetPosition_TradeWise
            If Not gfrmMarketByPrice Is Nothing Then
                ' MBP keys are converted by GetTEMKeyFormatKeyFrom_MBP_Key, while most other
                ' sources are only trimmed and upper-cased. ArrayList.Contains compares strings
                ' exactly, so tokens from different sources merge only when they end up in
                ' identical form.
                If Not gfrmMarketByPrice Is Nothing AndAlso gfrmMarketByPrice.Visible AndAlso Not gfrmMarketByPrice.TokenString() Is Nothing Then
                    larrTokens = gfrmMarketByPrice.TokenString().Split("~"c)
                    For lintCnt As Integer = 0 To larrTokens.Length - 1

                        lstrTokenKey = GetTEMKeyFormatKeyFrom_MBP_Key(larrTokens(lintCnt))
                        If Not latTokens.Contains(lstrTokenKey) Then
                            ' List containe ExSegToken.Eg:NSEFO74283~NSEFO74284 like wise.
                            latTokens.Add(lstrTokenKey)
                            latTokens.Add("~")
                        End If
                    Next
                End If

            End If

            ' Net position tokens count only while gblnRefreshMTM is set and the window is
            ' visible. Errors in this block are swallowed, so the later sources are still
            ' collected.
            If gblnRefreshMTM Then
                Try
                    If Not gfrmPopupWinColl Is Nothing AndAlso gfrmPopupWinColl.ContainsKey("frmListNetPosition") Then
                        objListNetPosition = CType(gfrmPopupWinColl("frmListNetPosition"), frmListNetPosition)
                        If Not objListNetPosition Is Nothing Then
                            If objListNetPosition.Visible AndAlso Not objListNetPosition.TokenColl Is Nothing Then
                                For lintCount As Integer = 0 To objListNetPosition.TokenColl.Count - 1
                                    If Not latTokens.Contains(CType(objListNetPosition.TokenColl(lintCount), String).Trim.ToUpper) Then
                                        latTokens.Add(CType(objListNetPosition.TokenColl(lintCount), String).Trim.ToUpper)
                                        latTokens.Add("~")
                                    End If
                                Next
                            End If

                        End If

                    End If
                    If Not gfrmPopupWinColl Is Nothing AndAlso gfrmPopupWinColl.ContainsKey("frmListNetPosition_TradeWise") Then
                        objFrmListNetPosition_TradeWise = CType(gfrmPopupWinColl("frmListNetPosition_TradeWise"), frmListNetPosition_TradeWise)
                        If Not objFrmListNetPosition_TradeWise Is Nothing Then
                            If objFrmListNetPosition_TradeWise.Visible AndAlso Not objFrmListNetPosition_TradeWise.TokenColl Is Nothing Then
                                For lintCount As Integer = 0 To objFrmListNetPosition_TradeWise.TokenColl.Count - 1
                                    If Not latTokens.Contains(CType(objFrmListNetPosition_TradeWise.TokenColl(lintCount), String).Trim.ToUpper) Then
                                        latTokens.Add(CType(objFrmListNetPosition_TradeWise.TokenColl(lintCount), String).Trim.ToUpper)
                                        latTokens.Add("~")
                                    End If
                                Next
                            End If

                        End If

                    End If
                Catch ex As Exception

                End Try
            End If

            ' Unlike the net position windows, the online MTM window contributes its tokens
            ' without a Visible check; only the flag and a non-null TokenColl are required.
            If gblnOnlineMTMPL Then
                Try
                    If Not gfrmOnlineMTMPL Is Nothing AndAlso Not gfrmOnlineMTMPL.TokenColl Is Nothing Then

                        For lintCount As Integer = 0 To gfrmOnlineMTMPL.TokenColl.Count - 1
                            If Not latTokens.Contains(CType(gfrmOnlineMTMPL.TokenColl(lintCount), String).Trim.ToUpper) Then
                                latTokens.Add(CType(gfrmOnlineMTMPL.TokenColl(lintCount), String).Trim.ToUpper)
                                latTokens.Add("~")
                            End If
                        Next
                    End If
                Catch ex As Exception

                End Try

            End If

            'Auto quote entry
            If gblnAutoQuoteEntry Then
                Try
                    ' The null check is on gobjfrmQuoteStrategies, but the tokens are read through
                    ' frmQuoteStrategies.TokenColl. They are added without trimming or
                    ' upper-casing.
                    If Not gobjfrmQuoteStrategies Is Nothing AndAlso Not frmQuoteStrategies.TokenColl Is Nothing Then
                        For lintCount As Integer = 0 To frmQuoteStrategies.TokenColl.Count - 1
                            If Not latTokens.Contains(frmQuoteStrategies.TokenColl(lintCount)) Then
                                latTokens.Add(frmQuoteStrategies.TokenColl(lintCount))
                                latTokens.Add("~")
                            End If
                        Next
                    End If
                Catch ex As Exception

                End Try

            End If

            'User Alerts
            If Not gobjUserAlertController Is Nothing AndAlso Not gobjUserAlertController.TokenColl() Is Nothing Then
                ' User alert tokens are collected whatever the flags are. This loop has no Try of
                ' its own, so a failure here reaches the outer Catch and the function returns "".
                For lintCount As Integer = 0 To gobjUserAlertController.TokenColl().Count - 1
                    If Not latTokens.Contains(CType(gobjUserAlertController.TokenColl()(lintCount), String).Trim.ToUpper) Then
                        latTokens.Add(CType(gobjUserAlertController.TokenColl()(lintCount), String).Trim.ToUpper)
                        latTokens.Add("~")
                    End If
                Next
            End If

            ' Tokens and "~" entries are always added in pairs, so a count above zero means at
            ' least one token was collected.
            If latTokens.Count > 0 Then
                If pblnOpen Then
                    lstrAction = "OPENMBP|"
                Else
                    lstrAction = "CLOSEMBP|"
                End If

                Dim lobjBuilder As New StringBuilder
                lobjBuilder.Append(lstrAction)
                lobjBuilder.Append(gobjUtilityLoginDetails.UserId)
                lobjBuilder.Append("|")
                lobjBuilder.Append(gobjUtilityConnParameters.LoginKeyValue)
                lobjBuilder.Append("|")
                For lintCount As Integer = 0 To latTokens.Count - 1
                    lobjBuilder.Append(latTokens(lintCount))
                Next
                GetAllMBP_MessageString = lobjBuilder.ToString


            Else
                GetAllMBP_MessageString = ""
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in AutoRefreshAfterDisconnect " + ex.Message.ToString)
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' The token set is computed from the windows' state at the moment of the call. pblnOpen True
    ''' sends OPENMBP and False sends CLOSEMBP.
    ''' </summary>
    Public Sub SendMBPMessageForALL(ByVal pblnOpen As Boolean)
        SendMessagesOverSocket(GetAllMBP_MessageString(pblnOpen))
    End Sub


    ''' <summary>
    ''' Only windows whose runtime type is exactly frmMarketByPrice match, because GetType() Is
    ''' compares types exactly and excludes subclasses. Each popup value is cast to cmpForm, so a
    ''' value of another type throws. The result is an empty array when the collection is missing or
    ''' empty.
    ''' </summary>
    Public Function GetOpenMBPMessage() As String()
        Dim larlResult As New ArrayList
        If Not gfrmPopupWinColl Is Nothing AndAlso gfrmPopupWinColl.Count > 0 Then
            Dim lobjEnum As IEnumerator = gfrmPopupWinColl.Values.GetEnumerator
            Dim objfrmPopupWin As cmpForm
            While lobjEnum.MoveNext
                objfrmPopupWin = CType(lobjEnum.Current, cmpForm)
                If objfrmPopupWin.GetType() Is GetType(frmMarketByPrice) AndAlso objfrmPopupWin.Visible Then
                    Dim objfrmOptionChain As frmMarketByPrice = CType(objfrmPopupWin, frmMarketByPrice)
                    larlResult.Add(objfrmOptionChain.GetMessageString(True, ""))
                End If
            End While
        End If
        Return CType(larlResult.ToArray(GetType(System.String)), String())
    End Function

    ''' <summary>
    ''' Collects one GetMessageString result from each visible window whose exact type is
    ''' frmListNetPosition. It returns an empty array when there are no popups.
    ''' </summary>
    Public Function GetOpenMBPMsgFromNetposition() As String()
        Dim larlResult As New ArrayList
        If Not gfrmPopupWinColl Is Nothing AndAlso gfrmPopupWinColl.Count > 0 Then
            Dim lobjEnum As IEnumerator = gfrmPopupWinColl.Values.GetEnumerator
            Dim objfrmPopupWin As cmpForm
            While lobjEnum.MoveNext
                objfrmPopupWin = CType(lobjEnum.Current, cmpForm)
                If objfrmPopupWin.GetType() Is GetType(frmListNetPosition) AndAlso objfrmPopupWin.Visible Then
                    Dim objfrmNetPosition As frmListNetPosition = CType(objfrmPopupWin, frmListNetPosition)
                    larlResult.Add(objfrmNetPosition.GetMessageString())
                End If
            End While
        End If
        Return CType(larlResult.ToArray(GetType(System.String)), String())
    End Function

    ''' <summary>
    ''' Returns the online MTM window's open message only while that window exists and is visible;
    ''' otherwise it returns "".
    ''' </summary>
    Public Function GetOpenMTMMsg() As String
        If (Not gfrmOnlineMTMPL Is Nothing) AndAlso gfrmOnlineMTMPL.Visible Then
            Return gfrmOnlineMTMPL.GetOpenMessage
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Scans the MDI children rather than gfrmPopupWinColl. The For Each variable is typed cmpForm,
    ''' so every MDI child is cast to cmpForm as the loop walks.
    ''' </summary>
    Public Function GetOpenIndicesMessage() As String()
        Dim larlResult As New ArrayList
        Dim objfrmPopupWin As cmpForm
        For Each objfrmPopupWin In gfrmMDIMain.MdiChildren
            If objfrmPopupWin.GetType() Is GetType(frmIndices) AndAlso objfrmPopupWin.Visible Then
                Dim objIndices As frmIndices = CType(objfrmPopupWin, frmIndices)
                larlResult.Add(objIndices.GetMessageString(True))
            End If
        Next
        Return CType(larlResult.ToArray(GetType(System.String)), String())
    End Function

    ''' <summary>
    ''' Yields exactly the same array as GetOpenIndicesMessage: visible frmIndices children, each
    ''' asked for GetMessageString(True).
    ''' </summary>
    Public Function GetOpenIndexFormMessage() As String()
        Dim larlResult As New ArrayList
        Dim objfrmPopupWin As cmpForm
        For Each objfrmPopupWin In gfrmMDIMain.MdiChildren
            If objfrmPopupWin.GetType() Is GetType(frmIndices) AndAlso objfrmPopupWin.Visible Then
                Dim objIndices As frmIndices = CType(objfrmPopupWin, frmIndices)
                larlResult.Add(objIndices.GetMessageString(True))
            End If
        Next
        Return CType(larlResult.ToArray(GetType(System.String)), String())
    End Function

    ''' <summary>
    ''' Collects the open message of each visible NSE auction market watch child. The result is
    ''' empty when no such child is shown.
    ''' </summary>
    Public Function GetOpenAuctionMessage() As String()
        Dim larlResult As New ArrayList
        Dim objfrmPopupWin As cmpForm
        For Each objfrmPopupWin In gfrmMDIMain.MdiChildren
            If objfrmPopupWin.GetType() Is GetType(frmNSEAuctionMarketWatch) AndAlso objfrmPopupWin.Visible Then
                Dim objIndices As frmNSEAuctionMarketWatch = CType(objfrmPopupWin, frmNSEAuctionMarketWatch)
                larlResult.Add(objIndices.GetMessageString(True))
            End If
        Next
        Return CType(larlResult.ToArray(GetType(System.String)), String())
    End Function


    ''' <summary>
    ''' The object comes from GetInstance and is initialized with the connection parameters and the
    ''' secure servlet list. Nothing is passed for the list when the script utility or its list is
    ''' missing. Any exception returns Nothing, so callers must check the result.
    ''' </summary>
    Public Function GetNewDataForStocksObject() As DataForStocks.GetDataForStocks
        Try
            Dim lobjGetDataForStock As DataForStocks.GetDataForStocks = DataForStocks.GetDataForStocks.GetInstance()
            'Initialize the servlet from constant file 
            If gobjUtilityScript Is Nothing OrElse gobjUtilityScript.SecureServlets Is Nothing Then
                lobjGetDataForStock.InitializeGetDataForStock(gobjUtilityConnParameters, Nothing)
            Else
                lobjGetDataForStock.InitializeGetDataForStock(gobjUtilityConnParameters, gobjUtilityScript.SecureServlets)
            End If
            Return lobjGetDataForStock
        Catch ex As Exception
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns False for any servlet name.
    ''' </summary>
    Private Function IsServletInSecureList(ByVal pstrServlet As String) As Boolean
        Try
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function


    ''' <summary>
    ''' The default exchange name is resolved to an id twice, once for the validity check and once
    ''' for the fetch. The expiry dates are assigned only when that id is valid; otherwise the
    ''' control keeps its current list. Errors are logged, not raised.
    ''' </summary>
    Public Sub FillSearchControlDefaults(ByVal pobjSearchControl As SearchControl.SearchControl)
        'We dont store default ExchangeId like we used to

        Try
            If gobjUtilityEMS.IsValidExchange(gobjUtilityEMS.GetExchangeId(gstrDefaultExchange)) Then
                pobjSearchControl.ExpiryDates = gobjUtilityScript.FetchScriptExpiryDates(gobjUtilityEMS.GetExchangeId(gstrDefaultExchange), "")
            End If

        Catch ex As Exception
            Logger.WriteLog("Error in FillSearchControlDefaults : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Asks SQL Server for the current date in style 109. The varchar(11) cut keeps only the "mon
    ''' dd yyyy" part and drops the time. SyncLock serializes this with other code that locks the
    ''' shared transaction connection. Failures leave "".
    ''' </summary>
    Public Function getformattedDate() As String
        getformattedDate = ""
        SyncLock gobjTransactionConn
            Try
                Dim lcmdComand As SqlCommand = gobjTransactionConn.CreateCommand
                lcmdComand.CommandText = "select convert(varchar(11),getdate(),109)"
                getformattedDate = CStr(lcmdComand.ExecuteScalar)
                lcmdComand.Dispose()
            Catch ex As Exception
            End Try
        End SyncLock
    End Function

    ''' <summary>
    ''' The selector's display strike is converted to the actual strike for its market, and its
    ''' expiry to the long form. ValidateScript then checks the contract using the selector's own
    ''' exchange and market ids.
    ''' </summary>
    Public Function ValidateContractBasedOnExchangeNMarket(ByVal pobjContractSelector As ContractSelector.ContractSelector, _
                                                            ByVal pintExchangeId As Integer, _
                                                            ByVal pintMarketId As Integer) As Boolean

        Dim lstrSmallExpiry As String = Utilities.UtilitiesHelper.UtilityScript.GetActualStrikePrice(pobjContractSelector.DisplayStrikePrice, pobjContractSelector.MarketId)
        ValidateContractBasedOnExchangeNMarket = gobjUtilityScript.ValidateScript(pobjContractSelector.ExchangeId, pobjContractSelector.MarketId, pobjContractSelector.InstrumentName, gobjUtilityScript.GetLongExpiryDateForScript(pobjContractSelector.ExchangeId, pobjContractSelector.ExpiryDate, pobjContractSelector.MarketId), lstrSmallExpiry, pobjContractSelector.OptionType, pobjContractSelector.Symbol, Nothing)

    End Function
    ''' <summary>
    ''' The repo fields are passed straight from the selector, with the maturity date in its integer
    ''' form from GetIntMaturityDate.
    ''' </summary>
    Public Function ValidateRepoContractBasedOnExchangeNMarket(ByVal pobjContractSelector As ContractSelector.REPOContractSelector, _
                                                            ByVal pintExchangeId As Integer, _
                                                            ByVal pintMarketId As Integer) As Boolean


        Return gobjUtilityScript.ValidateRepoScript(pobjContractSelector.ExchangeId, pobjContractSelector.MarketId, _
                                              pobjContractSelector.SecurityType, pobjContractSelector.Symbol, pobjContractSelector.SettlementType, _
                                              pobjContractSelector.RepoType, pobjContractSelector.RepoTenure, pobjContractSelector.GetIntMaturityDate)

    End Function
    ''' <summary>
    ''' The long-expiry conversion here uses the pintExchangeId argument, while GetScript uses the
    ''' selector's ExchangeId. The two agree only when the caller passes the selector's exchange.
    ''' </summary>
    Public Function GetContractBasedOnExchange(ByVal pobjContractSelector As ContractSelector.ContractSelector, _
                                                      ByVal pintExchangeId As Integer) As Utilities.ContractBase

        Dim lstrSmallExpiry As String = Utilities.UtilitiesHelper.UtilityScript.GetActualStrikePrice(pobjContractSelector.DisplayStrikePrice, pobjContractSelector.MarketId)
        GetContractBasedOnExchange = gobjUtilityScript.GetScript(pobjContractSelector.ExchangeId, pobjContractSelector.MarketId, pobjContractSelector.Symbol, pobjContractSelector.InstrumentName, gobjUtilityScript.GetLongExpiryDateForScript(pintExchangeId, pobjContractSelector.ExpiryDate, pobjContractSelector.MarketId), lstrSmallExpiry, pobjContractSelector.OptionType)

    End Function

    ''' <summary>
    ''' Repo lookup that takes every key from the selector, matching the fields used by
    ''' ValidateRepoContractBasedOnExchangeNMarket.
    ''' </summary>
    Public Function GetRepoContractBasedOnExchange(ByVal pobjContractSelector As ContractSelector.REPOContractSelector, _
                                                     ByVal pintExchangeId As Integer) As Utilities.ContractBase


        Return gobjUtilityScript.GetRepoScript(pobjContractSelector.ExchangeId, pobjContractSelector.MarketId, pobjContractSelector.SecurityType, pobjContractSelector.Symbol, pobjContractSelector.SettlementType, pobjContractSelector.RepoType, pobjContractSelector.RepoTenure, pobjContractSelector.GetIntMaturityDate)

    End Function
    ''' <summary>
    ''' Equity contracts are keyed by symbol and series alone, and pstrSeries is ignored for other
    ''' markets. For example, an equity request with either LDB flag set goes to
    ''' gobjUtilitySQLScript.GetScript(exchange, market, symbol, series).
    ''' </summary>
    Public Function GetScripBasedOnExchange(ByVal pintExchangeId As Integer, _
                                                    ByVal pintMarketId As Integer, _
                                                    ByVal pstrSymbol As String, _
                                                    ByVal pstrSeries As String, ByVal pstrInstrumentName As String, ByVal pstrExpiryDate As String, ByVal pstrStrikePrice As String, ByVal pstrOptionType As String) As Utilities.IScript

        'EQ market we will send only symbol and series
        'F&O will send all the parameter
        If pintMarketId = Constants.General.SELRANEX_EQUITY_VALUE Then
            If gblnLDBAll OrElse gblnLDBSelf Then
                GetScripBasedOnExchange = gobjUtilitySQLScript.GetScript(pintExchangeId, pintMarketId, pstrSymbol, pstrSeries)
            Else
                GetScripBasedOnExchange = gobjUtilityScript.GetScript(pintExchangeId, pintMarketId, pstrSymbol, pstrSeries)
            End If
        Else
            If gblnLDBAll OrElse gblnLDBSelf Then
                GetScripBasedOnExchange = gobjUtilitySQLScript.GetScript(pintExchangeId, pintMarketId, pstrSymbol, pstrInstrumentName, pstrExpiryDate, pstrStrikePrice, pstrOptionType)
            Else
                GetScripBasedOnExchange = gobjUtilityScript.GetScript(pintExchangeId, pintMarketId, pstrSymbol, pstrInstrumentName, pstrExpiryDate, pstrStrikePrice, pstrOptionType)
            End If
        End If

    End Function

    'getString
    'Purpose    :   To get a string given a long array
    'Input      :   plngArray
    'OutPut     :   A string. 
    Public Function GetString(ByVal plngArray() As Long) As String
        ' Works with GetString(String()) to build comma lists; this overload keeps only values
        ' greater than zero.
        Dim lintCount As Integer
        Dim lstrBuilder As New StringBuilder
        lstrBuilder.Append("")
        If plngArray Is Nothing OrElse plngArray.Length = 0 Then
            Return ""
        End If
        For lintCount = 0 To plngArray.Length - 1
            If plngArray(lintCount) > 0 Then
                lstrBuilder.Append(plngArray(lintCount))
                lstrBuilder.Append(",")
            End If
        Next

        ' Append("") adds nothing, so the length is above zero only if a value was written, and
        ' Remove then drops the trailing comma. For example, {5, 0, -2, 7} gives "5,7", and {0,
        ' -1} gives "".
        If lstrBuilder.Length > 0 Then
            lstrBuilder.Remove(lstrBuilder.Length - 1, 1)
            Return lstrBuilder.ToString
        Else
            Return lstrBuilder.ToString
        End If
    End Function
    'getString
    'Purpose    :   To get a string given a string array
    'Input      :   pstrArray
    'OutPut     :   A string. 
    Public Function GetString(ByVal pstrArray() As String) As String
        Dim lintCount As Integer
        Dim lstrBuilder As New StringBuilder
        lstrBuilder.Append("")
        If pstrArray Is Nothing OrElse pstrArray.Length = 0 Then
            Return ""
        End If
        For lintCount = 0 To pstrArray.Length - 1
            ' Null and whitespace-only items are skipped, but kept items are appended untrimmed.
            ' For example, {"A", " ", "B "} gives "A,B ".
            If pstrArray(lintCount) IsNot Nothing AndAlso pstrArray(lintCount).Trim.Length > 0 Then
                lstrBuilder.Append(pstrArray(lintCount))
                lstrBuilder.Append(",")
            End If
        Next

        If lstrBuilder.Length > 0 Then
            lstrBuilder.Remove(lstrBuilder.Length - 1, 1)
            Return lstrBuilder.ToString
        Else
            Return ""
        End If
    End Function
    ''' <summary>
    ''' Checks that the SQLite database files and screen tables are available
    ''' </summary>
    ''' <param name="pstrMessage"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsSQLiteWorking(ByRef pstrMessage As String) As Boolean
        pstrMessage = ""
        ' Both missing-file messages accumulate, the second one on a new line, and the function
        ' returns False before any connection is attempted.
        If IO.File.Exists(Application.StartupPath & "\" & Constants.General.DATABASE_MASTERS & ".db") = False Then
            pstrMessage = pstrMessage & " File Not Found : " & Constants.General.DATABASE_MASTERS & ".db"
        End If

        If IO.File.Exists(Application.StartupPath & "\" & Constants.General.DATABASE_SCREENS & ".db") = False Then
            pstrMessage = pstrMessage & vbCrLf & " File Not Found : " & Constants.General.DATABASE_SCREENS & ".db"
        End If
        If pstrMessage.Trim.Length > 0 Then
            Return False
        End If
        Try

            'Check if SQLite files are present or not.
            If pstrMessage.Trim.Length > 0 Then
                Return False
            End If
            ' The table checks run only when the screens connection opened and is non-null.
            ' Missing table names are appended to pstrMessage.
            If ConnectToSQLLiteScreens() Then
                If Not gobjSQLLiteScreensCon Is Nothing Then
                    If Not Utilities.LocalDbUtility.DoesTableExist(Constants.General.TABLE_SCREENS, gobjSQLLiteScreensCon) Then
                        pstrMessage = pstrMessage & " Table Not Found : " & Constants.General.TABLE_SCREENS
                    End If
                    If Not Utilities.LocalDbUtility.DoesTableExist(Constants.General.TABLE_SCREEN_FIELDS, gobjSQLLiteScreensCon) Then
                        pstrMessage = pstrMessage & vbCrLf & " Table Not Found : " & Constants.General.TABLE_SCREEN_FIELDS
                    End If
                End If

            End If
        Catch ex As Exception
            Logger.WriteLog("Error in ISSQLiteWorking. " & ex.Message.ToString)
            Logger.WriteLog("Error in ISSQLiteWorking. " & ex.StackTrace.ToString)
        End Try

        ' The result depends only on whether any message text was gathered; a logged exception
        ' alone does not set it. On success pstrMessage is reset to "".
        If pstrMessage.Trim.Length > 0 Then
            Return False
        End If
        pstrMessage = ""
        Return True
    End Function
    ''' <summary>
    ''' Check SQLiteConnection is open or not
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ConnectToSQLLiteMasters() As Boolean
        'Dont allow to connect if download is in process
        If gblnMastersDownloadInprocess Then
            Return False
        End If
        Try
            ' On the first call the utility is created, its secure servlet list is handed to
            ' gobjGetDataForStocks, and the collections are built; ConnectMasters is not called,
            ' and the call returns True. Later calls reconnect, reopen the shared
            ' MastersConnection if it is not open, rebuild the collections, and return the
            ' ConnectMasters result. Exceptions return False.
            If gobjUtilityScript Is Nothing Then
                gobjUtilityScript = UtilityScript.GetInstance
                If gobjGetDataForStocks IsNot Nothing Then
                    gobjGetDataForStocks.SecureServletList = gobjUtilityScript.SecureServlets
                End If
                InitializeUtilityScrip()
            Else
                Dim lblnSuccess As Boolean = gobjUtilityScript.ConnectMasters
                If UtilityScript.MastersConnection IsNot Nothing AndAlso UtilityScript.MastersConnection.State <> ConnectionState.Open Then
                    UtilityScript.MastersConnection.Open()
                End If
                InitializeUtilityScrip()
                Return lblnSuccess
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Collections are initialized first, then each exchange and market pair.
    ''' gobjUtilityEMS.ValidMarketIDs is indexed by exchange index and market index, and zero marks
    ''' an absent market. If gobjUtilityEMS is Nothing, only the collections are initialized.
    ''' </summary>
    Public Sub InitializeUtilityScrip()
        Try
            gobjUtilityScript.InitializeCollections()
            If gblnLDBAll OrElse gblnLDBSelf Then
                gobjUtilitySQLScript.InitializeCollections()
            End If

            If Not gobjUtilityEMS Is Nothing Then
                For lintExchangeCounter As Integer = 0 To gobjUtilityEMS.ValidExhangeIDs.Length - 1
                    For lintMarketCounter As Integer = 0 To gobjUtilityEMS.MARKETS.Length - 1
                        If gobjUtilityEMS.ValidMarketIDs(lintExchangeCounter, lintMarketCounter) <> 0 Then
                            ' A failure on one exchange and market pair is swallowed, so the
                            ' remaining pairs still initialize. For each pair the SQL utility goes
                            ' before the default one.
                            Try
                                If gblnLDBAll OrElse gblnLDBSelf Then
                                    gobjUtilitySQLScript.Initialize(gobjUtilityEMS.ValidExhangeIDs(lintExchangeCounter), gobjUtilityEMS.ValidMarketIDs(lintExchangeCounter, lintMarketCounter))
                                End If
                                gobjUtilityScript.Initialize(gobjUtilityEMS.ValidExhangeIDs(lintExchangeCounter), gobjUtilityEMS.ValidMarketIDs(lintExchangeCounter, lintMarketCounter))
                            Catch ex As Exception

                            End Try
                        End If
                    Next
                Next
                ' The spread tokens and the symbol caches are built only after every pair is
                ' initialized. An undisposed gfrmScripAdd reference is then cleared.
                gobjUtilityScript.InitializeSpreadTokenCollection()
                PopulateSymbolNCompanyCache()
                If Not gfrmScripAdd Is Nothing AndAlso gfrmScripAdd.IsDisposed = False Then
                    gfrmScripAdd = Nothing
                End If

            End If

        Catch ex As Exception
            Logger.WriteLog("Error In InitializeUtilityScrip : " & ex.Message())

        End Try

    End Sub

    ''' <summary>
    ''' Loads equity symbols and company names for two exchanges from the default script utility.
    ''' The same objects are published to BuySellCashControl and frmSearchContracts. An exception
    ''' stops at that point, so the assignments after it keep their earlier values.
    ''' </summary>
    Private Sub PopulateSymbolNCompanyCache()

        Try
            gobjZALVITRO_EQ_Symbols = gobjUtilityScript.GetScriptSymbols(Constants.General.EX_ZALVITRO_VALUE, Constants.General.SELRANEX_EQUITY_VALUE, "", "", False, False, "", "")
            gobjZALVITRO_EQ_CompanyNames = gobjUtilityScript.GetScriptCompanyName(Constants.General.EX_ZALVITRO_VALUE, Constants.General.SELRANEX_EQUITY_VALUE, "")

            gobjNSE_EQ_Symbols = gobjUtilityScript.GetScriptSymbols(Constants.General.EX_NSE_VALUE, Constants.General.SELRANEX_EQUITY_VALUE, "", "", False, False, "", "")
            gobjNSE_EQ_CompanyNames = gobjUtilityScript.GetScriptCompanyName(Constants.General.EX_NSE_VALUE, Constants.General.SELRANEX_EQUITY_VALUE, "")
            OrderEntry.BuySellCashControl.SymbolEquityZalvitro = gobjZALVITRO_EQ_Symbols
            OrderEntry.BuySellCashControl.SymbolEquityNse = gobjNSE_EQ_Symbols

            ' The contract search (Add Leg, Detail Search) reads the exchanges, markets and scrips through the shared business logic.
            Search.frmSearchContracts.BusinessLogic = gobjBusinessLogic
            Search.frmSearchContracts.ZALVITRO_EQ_Symbols = gobjZALVITRO_EQ_Symbols
            Search.frmSearchContracts.NSE_EQ_Symbols = gobjNSE_EQ_Symbols
            Search.frmSearchContracts.ZALVITRO_EQ_CompanyNames = gobjZALVITRO_EQ_CompanyNames
            Search.frmSearchContracts.NSE_EQ_CompanyNames = gobjNSE_EQ_CompanyNames
        Catch ex As Exception
            Logger.WriteLog("Error In PopulateSymbolNCompanyCache :" & ex.Message)
        End Try

    End Sub
    Public Function ConnectToSQLExpressMasters() As Boolean
        'Don;t allow to connect if download is in process
        If gblnMastersDownloadInprocess Then
            Return False
        End If
        Try

            ' On the first call the SQL utility is created and the equity symbols for both
            ' exchanges are loaded into BuySellCashControl; it returns True without calling
            ' ConnectMasters. Later calls return only the ConnectMasters result. Exceptions return
            ' False.
            If gobjUtilitySQLScript Is Nothing Then
                gobjUtilitySQLScript = Utilities.UtilitiesHelper.UtilityScritSql.GetInstance()
                OrderEntry.BuySellCashControl.SymbolEquityZalvitro = gobjUtilitySQLScript.GetScriptSymbols(Constants.General.EX_ZALVITRO_VALUE, Constants.General.SELRANEX_EQUITY_VALUE, "", "", False, False)
                OrderEntry.BuySellCashControl.SymbolEquityNse = gobjUtilitySQLScript.GetScriptSymbols(Constants.General.EX_NSE_VALUE, Constants.General.SELRANEX_EQUITY_VALUE, "", "", False, False)
                If gobjGetDataForStocks IsNot Nothing Then
                    gobjGetDataForStocks.SecureServletList = gobjUtilitySQLScript.SecureServlets
                End If
            Else
                Return gobjUtilitySQLScript.ConnectMasters
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    Public Function ConnectToSQLExpressScreens() As Boolean


        Try
            ' A missing connection is opened through OpenDatabase. An existing closed one is
            ' reopened.
            If gobjSQLScreensConn Is Nothing Then
                Utilities.LocalDbUtilitySQL.OpenDatabase(gobjSQLScreensConn, Constants.General.DATABASE_SCREENS, False)
            Else
                If gobjSQLScreensConn.State = ConnectionState.Closed Then
                    gobjSQLScreensConn.Open()
                End If
                ' A state other than Open after the reopen, for example Broken, discards the
                ' connection and recurses. With the reference now Nothing, the recursive call
                ' takes the OpenDatabase branch, so it recurses at most once.
                If gobjSQLScreensConn.State <> ConnectionState.Open Then
                    gobjSQLScreensConn = Nothing
                    Return ConnectToSQLExpressScreens()
                End If
            End If
            Return True
        Catch ex As Exception
            ' Clearing the reference on failure makes the next call start from OpenDatabase
            ' instead of reusing a half-opened connection.
            gobjSQLScreensConn = Nothing
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Follows the same steps as ConnectToSQLExpressScreens for the SQLite screens connection,
    ''' which IsSQLiteWorking uses to check the screen tables.
    ''' </summary>
    Public Function ConnectToSQLLiteScreens() As Boolean
        Try
            If gobjSQLLiteScreensCon Is Nothing Then
                LocalDbUtility.OpenDatabase(gobjSQLLiteScreensCon, Constants.General.DATABASE_SCREENS, False)
            Else
                If gobjSQLLiteScreensCon.State = ConnectionState.Closed Then
                    gobjSQLLiteScreensCon.Open()
                End If
                ' A connection still not Open after Open() is dropped. The single recursive call
                ' then rebuilds it through LocalDbUtility.OpenDatabase.
                If gobjSQLLiteScreensCon.State <> ConnectionState.Open Then
                    gobjSQLLiteScreensCon = Nothing
                    Return ConnectToSQLLiteScreens()
                End If
            End If
            Return True
        Catch ex As Exception
            gobjSQLLiteScreensCon = Nothing
            Return False
        End Try
    End Function


End Module
