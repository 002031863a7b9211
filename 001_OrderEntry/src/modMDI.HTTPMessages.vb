' Builds and sends the client's HTTP requests to the server: file uploads with form fields, single
' broadcast messages, and one batched CONNECT request that re-sends every subscription held by
' open windows. Each sender sets up an HTTPHelper the same way. The protocol comes from
' IsServletInSecureList or the global secure flag, and server, servlet, compression and proxy come
' from gobjUtilityConnParameters. Parameters travel as parallel name and value arrays, with the
' login key and thick-client pair near the end, and numbered messages are followed by a count
' entry. GetMBPMessageString builds OPENMBP/CLOSEMBP messages and blanks any scrip key that
' another open window still uses. Failures come back as "1|text|..." strings or are logged, not
' rethrown.
Imports System.Threading
Imports System.Text
Imports Utilities
Imports System.Web
Imports System.Windows.Forms
Imports GUI
Imports System.Collections.Specialized


Imports CommonFunctions
Imports Constants
Imports Downloads

Imports UserConfiguration
Imports HTTPRequestHelper
Imports InheritedList
Imports SocketConnection
Imports Infrastructure

Partial Module modMDI


    ''' <summary>
    ''' Uploads pstrFile to pstrServlet and returns the server's reply or an error string
    ''' "1|message|0". The caller must reserve the last two slots of both arrays, because they are
    ''' overwritten in place with the login key (second last) and the thick-client pair (last). For
    ''' example, with arrays of length 4, slots 0 and 1 belong to the caller, slot 2 gets the login
    ''' key and slot 3 gets the thick-client pair. Both arrays therefore need at least two entries.
    ''' </summary>
    Public Function PostImageToServer(ByVal pstrServlet As String, ByVal pstrParameters() As String, ByVal pstrValues() As String, ByVal pstrFile As String, Optional ByVal pblnSecure As Boolean = False) As String
        ' A length mismatch returns the error string before any helper is built or any request is
        ' made.
        If pstrParameters.Length <> pstrValues.Length Then
            Return "1|Parameter size mismatch|0"
        Else
            Dim lobjHTTPHelper As New HTTPHelper
            lobjHTTPHelper.Method = "Post"

            lobjHTTPHelper.TimeOut = gintHTTPTimeOut

            lobjHTTPHelper.IsExpect100Continue = gbln100Continues

            Dim lstrResult As String

            ' The proxy is configured only when a proxy server is set, and proxy credentials are
            ' applied only inside that branch.
            If gobjUtilityConnParameters.PROXYSERVER Is Nothing = False Then
                lobjHTTPHelper.ProxyServer = gobjUtilityConnParameters.PROXYSERVER
                lobjHTTPHelper.ProxyPort = gobjUtilityConnParameters.PROXYPORT
                If gobjUtilityConnParameters.PROXYUSER Is Nothing = False Then
                    lobjHTTPHelper.ProxyUserId = gobjUtilityConnParameters.PROXYUSER
                    lobjHTTPHelper.ProxyUserPassword = gobjUtilityConnParameters.PROXYPASSWORD
                End If
            End If

            ' The pblnSecure argument is replaced here, so the value the caller passes has no
            ' effect; only the secure-servlet list or gblnSecureConnection selects https.
            pblnSecure = IsServletInSecureList(pstrServlet)

            If pblnSecure = True OrElse gblnSecureConnection Then
                lobjHTTPHelper.Protocol = "https://"
            Else
                lobjHTTPHelper.Protocol = "http://"
            End If

            lobjHTTPHelper.Server = gobjUtilityConnParameters.SERVER

            lobjHTTPHelper.Servlet = pstrServlet

            lobjHTTPHelper.CompressData = gblnHTTPCompressed

            pstrParameters(pstrParameters.Length - 1) = gobjUtilityConnParameters.ThickClientParameter
            pstrValues(pstrValues.Length - 1) = gobjUtilityConnParameters.ThickClientValue
            pstrParameters(pstrParameters.Length - 2) = gobjUtilityConnParameters.LoginKeyName
            ' A missing login key is sent as an empty value rather than Nothing.
            If gobjUtilityConnParameters.LoginKeyValue Is Nothing Then
                pstrValues(pstrValues.Length - 2) = ""
            Else
                pstrValues(pstrValues.Length - 2) = gobjUtilityConnParameters.LoginKeyValue
            End If
            lobjHTTPHelper.setValues(pstrParameters, pstrValues)

            Try

                ' The same pairs are also handed to UploadFile as a NameValueCollection. Add
                ' appends values under one key, so a repeated parameter name ends up with
                ' comma-joined values.
                Dim namedQueryString As New NameValueCollection
                For intLoopCnt As Integer = 0 To pstrParameters.Length - 1
                    namedQueryString.Add(pstrParameters(intLoopCnt), pstrValues(intLoopCnt))
                Next
                lstrResult = lobjHTTPHelper.UploadFile(pstrFile, pstrServlet, namedQueryString)

            Catch ex As Exception
                ' A closed-connection error (matched case-insensitively by upper-casing the
                ' message) gets a fixed text, and Exit Try skips the generic error assignment
                ' below.
                If UCase(ex.Message).IndexOf("CONNECTION WAS CLOSED") > -1 Then
                    lstrResult = "1|Connection with Server broken|0"
                    Exit Try
                End If

                lstrResult = "1|" & ex.Message & "|0"
            End Try

            Return lstrResult
        End If

    End Function

    ''' <summary>
    ''' Sends one message to the broadcast servlet through a DataForStocks object. A message that is
    ''' empty or only whitespace sends nothing.
    ''' </summary>
    Public Sub SendMSGOverHTTP(ByVal pstrMessage As String)
        Dim lobjDataForStocks As DataForStocks.GetDataForStocks

        Dim lstrParameters As New ArrayList
        Dim lstrValues As New ArrayList

        If pstrMessage.Trim.Length > 0 Then
            lobjDataForStocks = GetNewDataForStocksObject()

            ' Order of fields: mode, count fixed at 1, the single message under "MESSAGE0", then
            ' the login key and the thick-client pair.
            lstrParameters.Add(MODE_STRING)
            lstrValues.Add(PROXY_STRING)

            lstrParameters.Add(MESSAGECOUNT_STRING)
            lstrValues.Add("1")
            lstrParameters.Add("MESSAGE0")
            lstrValues.Add(pstrMessage)

            lstrParameters.Add(gobjUtilityConnParameters.LoginKeyName)
            lstrValues.Add(gobjUtilityConnParameters.LoginKeyValue)

            lstrParameters.Add(gobjUtilityConnParameters.ThickClientParameter)
            lstrValues.Add(gobjUtilityConnParameters.ThickClientValue)
            lobjDataForStocks.GetDataFromServer(Constants.BroadcastMessageBean.URL_BROADCAST_SERVLET, lstrParameters.ToArray(GetType(String)), lstrValues.ToArray(GetType(String)), False, Nothing)
        End If

    End Sub

    ''' <summary>
    ''' Sends one message to the broadcast servlet. When a delegate is given, it is attached as the
    ''' OnHTTPResponseCompleted handler and the request goes out on sendThread; otherwise send is
    ''' called directly. Errors are only logged, so the caller gets no failure signal.
    ''' </summary>
    Public Sub SendCallBackMessageOverHTTP(ByVal lobjHTTPResponseDelegate As [Delegate], ByVal pstrMessages As String, Optional ByVal pblnSecure As Boolean = False)

        Dim lstrPolling As String = "Y"
        Dim lstrParameters As New ArrayList
        Dim lstrValues As New ArrayList
        Dim lintMessageCount As Integer = 0
        Dim lobjDataForStocksHTTPHelper As New HTTPHelper
        Dim lstrPassword As String
        pblnSecure = IsServletInSecureList(Constants.BroadcastMessageBean.URL_BROADCAST_SERVLET)
        If pblnSecure = True OrElse gblnSecureConnection Then
            lobjDataForStocksHTTPHelper.Protocol = "https://"
        Else
            lobjDataForStocksHTTPHelper.Protocol = "http://"
        End If
        lobjDataForStocksHTTPHelper.Method = "Post"
        lobjDataForStocksHTTPHelper.Server = gobjUtilityConnParameters.SERVER
        lobjDataForStocksHTTPHelper.Servlet = Constants.BroadcastMessageBean.URL_BROADCAST_SERVLET
        lobjDataForStocksHTTPHelper.CompressData = gblnHTTPCompressed

        If gobjUtilityConnParameters.PROXYSERVER Is Nothing = False Then
            lobjDataForStocksHTTPHelper.ProxyServer = gobjUtilityConnParameters.PROXYSERVER
            lobjDataForStocksHTTPHelper.ProxyPort = gobjUtilityConnParameters.PROXYPORT
        End If
        ' Unlike PostImageToServer, proxy credentials are applied whenever a non-empty proxy user
        ' exists, even if no proxy server is set.
        If gobjUtilityConnParameters.PROXYUSER Is Nothing = False Then
            If gobjUtilityConnParameters.PROXYUSER <> "" Then
                lobjDataForStocksHTTPHelper.ProxyUserId = gobjUtilityConnParameters.PROXYUSER
                lobjDataForStocksHTTPHelper.ProxyUserPassword = gobjUtilityConnParameters.PROXYPASSWORD
            End If
        End If

        lstrPolling = gobjUtilityConnParameters.ThickClientValue
        If gobjUtilityConnParameters.LoginKeyValue Is Nothing Then
            lstrPassword = ""
        Else
            lstrPassword = gobjUtilityConnParameters.LoginKeyValue
        End If
        ' Order of fields: user id, mode, MESSAGE_STRING & "0", a count of 1 (incremented after
        ' the message is added), the login key (empty when Nothing), then the thick-client pair.
        lstrParameters.Add(Constants.UserBean.f_Id)
        lstrValues.Add(CStr(gobjUtilityConnParameters.UserId))
        lstrParameters.Add(MODE_STRING)
        lstrValues.Add(PROXY_STRING)

        lstrParameters.Add(MESSAGE_STRING & lintMessageCount)
        lstrValues.Add(pstrMessages)
        lintMessageCount = lintMessageCount + 1
        lstrParameters.Add(MESSAGECOUNT_STRING)
        lstrValues.Add(lintMessageCount.ToString)
        lstrParameters.Add(gobjUtilityConnParameters.LoginKeyName)
        lstrValues.Add(lstrPassword)
        lstrParameters.Add(gobjUtilityConnParameters.ThickClientParameter)
        lstrValues.Add(gobjUtilityConnParameters.ThickClientValue)
        lobjDataForStocksHTTPHelper.setValues(lstrParameters.ToArray(GetType(String)), lstrValues.ToArray(GetType(String)))

        Try

            If Not lobjHTTPResponseDelegate Is Nothing Then
                ' CType needs the delegate to be an HTTPHelper.ResponseReturned; any other
                ' delegate type throws here, and the Catch below logs it.
                AddHandler lobjDataForStocksHTTPHelper.OnHTTPResponseCompleted, CType(lobjHTTPResponseDelegate, HTTPHelper.ResponseReturned)
                lobjDataForStocksHTTPHelper.sendThread()
            Else
                lobjDataForStocksHTTPHelper.send()
            End If
        Catch ex As Exception
            Logger.WriteLog("Error while sending Message Over Http." & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Configures the caller's HTTPHelper and fills it with one CONNECT request that re-sends every
    ''' subscription held by open windows, then starts it with sendThread. It returns Nothing on
    ''' success or "1|message|" if sendThread throws. The helper is configured the same way as in
    ''' SendCallBackMessageOverHTTP.
    ''' </summary>
    Public Function SendAllMessagesOverHTTP(ByRef pobjHTTPHelper As HTTPHelper, Optional ByVal pblnSecure As Boolean = False) As String
        Dim lstrPolling As String = "Y"
        Dim lstrMSG, lstrPassword As String
        Dim lstrParameters, lstrValues As New ArrayList
        Dim lintMessageCount As Integer = 0
        Dim lstrErr As String = Nothing

        pblnSecure = IsServletInSecureList(Constants.BroadcastMessageBean.URL_BROADCAST_SERVLET)
        If pblnSecure = True OrElse gblnSecureConnection Then
            pobjHTTPHelper.Protocol = "https://"
        Else
            pobjHTTPHelper.Protocol = "http://"
        End If
        pobjHTTPHelper.Method = "Post"

        pobjHTTPHelper.Server = gobjUtilityConnParameters.SERVER

        pobjHTTPHelper.Servlet = Constants.BroadcastMessageBean.URL_BROADCAST_SERVLET

        pobjHTTPHelper.CompressData = gblnHTTPCompressed

        If gobjUtilityConnParameters.PROXYSERVER Is Nothing = False Then
            pobjHTTPHelper.ProxyServer = gobjUtilityConnParameters.PROXYSERVER
            pobjHTTPHelper.ProxyPort = gobjUtilityConnParameters.PROXYPORT
        End If
        If gobjUtilityConnParameters.PROXYUSER Is Nothing = False Then
            If gobjUtilityConnParameters.PROXYUSER <> "" Then
                pobjHTTPHelper.ProxyUserId = gobjUtilityConnParameters.PROXYUSER
                pobjHTTPHelper.ProxyUserPassword = gobjUtilityConnParameters.PROXYPASSWORD
            End If
        End If

        lstrPolling = gobjUtilityConnParameters.ThickClientValue
        If gobjUtilityConnParameters.LoginKeyValue Is Nothing Then
            lstrPassword = ""
        Else
            lstrPassword = gobjUtilityConnParameters.LoginKeyValue
        End If
        lstrParameters.Add(Constants.UserBean.f_Id)
        lstrValues.Add(CStr(gobjUtilityConnParameters.UserId))
        lstrParameters.Add(MODE_STRING)
        ' The mode here is "CONNECT", not PROXY_STRING as in the single-message senders.
        lstrValues.Add("CONNECT")


        ' Message 0 is always the connect message. Later ones are numbered from 1 in this order:
        ' market watch, MBP, concise index, index form, auction, net-position MBP when
        ' gblnRefreshMTM is set, user alerts, and MTM last.
        lstrParameters.Add(MESSAGE_STRING & "0")
        lstrValues.Add(GetConnectMessage())
        lintMessageCount = 1


        ' Each loop adds one parameter per returned string and advances the counter, which keeps
        ' the message numbers contiguous.
        For Each lstrMSG In GetOpenMWMessage()
            lstrParameters.Add(MESSAGE_STRING & lintMessageCount)
            lstrValues.Add(lstrMSG)
            lintMessageCount = lintMessageCount + 1
        Next
        For Each lstrMSG In GetOpenMBPMessage()
            lstrParameters.Add(MESSAGE_STRING & lintMessageCount)
            lstrValues.Add(lstrMSG)
            lintMessageCount = lintMessageCount + 1
        Next

        For Each lstrMSG In gfrmMDIMain.GetConcizeIndexMessageString(True)
            lstrParameters.Add(MESSAGE_STRING & lintMessageCount)
            lstrValues.Add(lstrMSG)
            lintMessageCount = lintMessageCount + 1
        Next
        For Each lstrMSG In GetOpenIndexFormMessage()
            lstrParameters.Add(MESSAGE_STRING & lintMessageCount)
            lstrValues.Add(lstrMSG)
            lintMessageCount = lintMessageCount + 1
        Next

        For Each lstrMSG In GetOpenAuctionMessage()
            lstrParameters.Add(MESSAGE_STRING & lintMessageCount)
            lstrValues.Add(lstrMSG)
            lintMessageCount = lintMessageCount + 1
        Next

        If gblnRefreshMTM Then
            For Each lstrMSG In GetOpenMBPMsgFromNetposition()
                lstrParameters.Add(MESSAGE_STRING & lintMessageCount)
                lstrValues.Add(lstrMSG)
                lintMessageCount = lintMessageCount + 1
            Next
        End If

        If gobjUserAlertController IsNot Nothing Then
            ' The alert controller adds its own entries to both lists. Numbering stays contiguous
            ' only if this call advances lintMessageCount for each entry it adds, because the MTM
            ' message below uses the count as its index.
            gobjUserAlertController.GetAllMessageString(lstrParameters, lstrValues, lintMessageCount)
        End If
        lstrParameters.Add(MESSAGE_STRING & lintMessageCount)
        lstrValues.Add(GetOpenMTMMsg())
        lintMessageCount = lintMessageCount + 1

        ' The count covers every numbered message, including connect and MTM. For example, two
        ' market watches and one MBP with no other sources and no alert entries gives connect 0,
        ' MW 1 and 2, MBP 3, MTM 4, so the count is "5".
        lstrParameters.Add(MESSAGECOUNT_STRING)
        lstrValues.Add(lintMessageCount.ToString)

        lstrParameters.Add(gobjUtilityConnParameters.LoginKeyName)
        lstrValues.Add(lstrPassword)

        lstrParameters.Add(gobjUtilityConnParameters.ThickClientParameter)
        lstrValues.Add(gobjUtilityConnParameters.ThickClientValue)

        pobjHTTPHelper.setValues(lstrParameters.ToArray(GetType(String)), lstrValues.ToArray(GetType(String)))


        Try
            ' Only an exception thrown by sendThread itself becomes the returned error string.
            pobjHTTPHelper.sendThread()

        Catch ex As Exception
            lstrErr = "1|" & ex.Message & "|"
        End Try
        Return lstrErr
    End Function
    ''' <summary>
    ''' Takes the user id from gobjUtilityLoginDetails rather than gobjUtilityConnParameters. For
    ''' user "U1" and login key "K" it yields "CONNECT|U1|K|TCP|N|||Y|".
    ''' </summary>
    Public Function GetConnectMessage() As String
        Dim lstrConnectMessage As New StringBuilder
        lstrConnectMessage.Append("CONNECT|" & gobjUtilityLoginDetails.UserId & "|" & gobjUtilityConnParameters.LoginKeyValue & "|TCP|N|||Y|")
        Return lstrConnectMessage.ToString
    End Function
    ''' <summary>
    ''' Returns one OPEN message per visible MDI child whose exact type is frmMultiLegMW, so
    ''' subclasses are not matched. The loop variable is typed cmpForm, so a child of another type
    ''' makes the implicit cast throw, and the function then returns Nothing instead of an array.
    ''' </summary>
    Public Function GetOpenMWMessage() As String()
        Try
            Dim lstrMessages As New ArrayList
            Dim lstrMWMessage As StringBuilder
            Dim lobjMDIChildForm As cmpForm
            For Each lobjMDIChildForm In gfrmMDIMain.MdiChildren
                If lobjMDIChildForm.GetType() Is GetType(frmMultiLegMW) AndAlso lobjMDIChildForm.Visible = True Then
                    Dim lobjfrmMW As frmMultiLegMW = lobjMDIChildForm
                    lstrMWMessage = New StringBuilder
                    ' Layout: OPEN, user id, login key, market watch id and the form's securities,
                    ' joined by StockConstants.COLUMNSEPARATOR.
                    lstrMWMessage.Append("OPEN").Append(StockConstants.COLUMNSEPARATOR).Append(gobjUtilityConnParameters.UserId).Append(StockConstants.COLUMNSEPARATOR).Append(gobjUtilityConnParameters.LoginKeyValue).Append(StockConstants.COLUMNSEPARATOR).Append(lobjfrmMW.MarketWatchId).Append(StockConstants.COLUMNSEPARATOR).Append(lobjfrmMW.GetAllSecurities)
                    lstrMessages.Add(lstrMWMessage.ToString)
                End If
            Next
            Return lstrMessages.ToArray(GetType(String))
        Catch ex As Exception
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns True when the index id is already subscribed by another consumer, so a duplicate
    ''' request can be avoided. The caller's own source is skipped: panel index controls are not
    ''' checked when called from IndexControl, and alert indices are not checked when called from
    ''' UserAlert.
    ''' </summary>
    Public Function CheckifIndexMessageAlreadySent(ByVal pobjCalledFrom As MBPMessageCalledFrom, ByVal pintIndexID As Integer) As Boolean
        If pobjCalledFrom <> MBPMessageCalledFrom.IndexControl Then
            Dim lobjIndexInfoControl As IndexInfoControl
            Dim lobjIndex As UtilitiesHelper.Indices
            Dim lintIndex As Integer
            For lintIndex = 0 To gfrmMDIMain.pnlIndicesContainer.Controls.Count - 1
                ' Every control in pnlIndicesContainer is treated as an IndexInfoControl.
                lobjIndexInfoControl = gfrmMDIMain.pnlIndicesContainer.Controls(lintIndex)
                If Not lobjIndexInfoControl.IndiceNameTag Is Nothing AndAlso lobjIndexInfoControl.IndiceNameTag.Trim.Length > 0 Then
                    ' The name tag is trimmed and upper-cased before the lookup in
                    ' gobjIndicesByName, and the resolved index's Id is compared with the
                    ' requested id.
                    lobjIndex = gobjUtilityScript.gobjIndicesByName(lobjIndexInfoControl.IndiceNameTag.Trim.ToUpper)
                    If Not lobjIndex Is Nothing AndAlso lobjIndex.Id = pintIndexID Then
                        Return True
                    End If
                End If
            Next
        End If
        If pobjCalledFrom <> MBPMessageCalledFrom.UserAlert Then
            Dim lobjArrayList As ArrayList = gobjUserAlertController.IndicesColl
            If Not lobjArrayList Is Nothing AndAlso lobjArrayList.Count > 0 Then
                Dim lintIndex As Integer
                For lintIndex = 0 To lobjArrayList.Count - 1
                    If pintIndexID = lobjArrayList(lintIndex) Then
                        Return True
                    End If
                Next

            End If
        End If

        Return False
    End Function
    ''' <summary>
    ''' AndAlso short-circuits, so Is_ScripPresent runs only on an MBP form that exists and is
    ''' visible.
    ''' </summary>
    Public Function CheckIfScripPresentInMBP(ByVal pintExchangeID As Integer, ByVal pintMarketID As Integer, ByVal pintToken As Integer) As Boolean
        Return gfrmMarketByPrice IsNot Nothing AndAlso gfrmMarketByPrice.Visible AndAlso gfrmMarketByPrice.Is_ScripPresent(pintExchangeID, pintMarketID, pintToken)
    End Function


    ''' <summary>
    ''' pstrTokenString holds up to two "~"-separated entries. Each entry is "|"-separated with
    ''' field 0 the token, field 2 the data type and field 4 passed to GetExchangeId, and each
    ''' becomes the key "datatype^exchangeid^token". Any key still held by another consumer is then
    ''' blanked, except the caller's own source. The result is "OPENMBP|" or "CLOSEMBP|" followed by
    ''' the user id, the login key and the keys, or "" when nothing remains or an error occurs.
    ''' </summary>
    Public Function GetMBPMessageString(ByVal pobjCalledFrom As MBPMessageCalledFrom, Optional ByVal pblnOpen As Boolean = True, Optional ByVal pstrTokenString As String = "") As String
        Dim lstrTokens(), lstrQtyTimeTokens(), lstrSecondDataTypeTokens As String
        Dim lstrExchangeID, lstrToken, lstrDataType As String
        Dim lstrScips() As String
        Dim lstrClosingMessageString As String
        Dim lstrMessageString As String
        Dim lstrMBPMessage As String
        Try
            lstrClosingMessageString = ""
            lstrSecondDataTypeTokens = ""
            lstrMessageString = ""
            lstrMBPMessage = ""
            ' An empty token string leaves all keys blank, so the method ends with the
            ' blank-message branch unless a later rebuild adds "~".
            If pstrTokenString.Trim.Length > 0 Then
                lstrTokens = pstrTokenString.Split("~")
                lstrQtyTimeTokens = lstrTokens(0).Split("|")
                lstrToken = lstrQtyTimeTokens(0)
                lstrDataType = lstrQtyTimeTokens(2)
                lstrExchangeID = gobjUtilityEMS.GetExchangeId(lstrQtyTimeTokens(4))
                lstrClosingMessageString = lstrDataType & "^" & lstrExchangeID & "^" & lstrToken
                lstrMessageString = lstrClosingMessageString
                ' Only a first and second entry are read; entries after the second are ignored.
                If lstrTokens.Length = 2 Then
                    lstrQtyTimeTokens = lstrTokens(1).Split("|")
                    lstrToken = lstrQtyTimeTokens(0)
                    lstrDataType = lstrQtyTimeTokens(2)
                    lstrExchangeID = gobjUtilityEMS.GetExchangeId(lstrQtyTimeTokens(4))
                    lstrSecondDataTypeTokens = lstrDataType & "^" & lstrExchangeID & "^" & lstrToken
                    lstrMessageString = lstrMessageString & "~" & lstrSecondDataTypeTokens
                End If
            End If

            ' A match of the first key against either of the MBP form's two keys (converted by
            ' GetTEMKeyFormatKeyFrom_MBP_Key) clears the whole message, including the second key.
            If pobjCalledFrom <> MBPMessageCalledFrom.MBP AndAlso Not gfrmMarketByPrice Is Nothing AndAlso gfrmMarketByPrice.Visible = True Then
                lstrScips = gfrmMarketByPrice.TokenString.Split("~")
                If lstrClosingMessageString = GetTEMKeyFormatKeyFrom_MBP_Key(lstrScips(0)) Then
                    lstrClosingMessageString = ""
                    lstrSecondDataTypeTokens = ""
                    lstrMessageString = ""
                End If
                If lstrScips.Length > 1 AndAlso lstrClosingMessageString = GetTEMKeyFormatKeyFrom_MBP_Key(lstrScips(1)) Then
                    lstrClosingMessageString = ""
                    lstrSecondDataTypeTokens = ""
                    lstrMessageString = ""
                End If
            End If
            ' When the net-position window is open and visible, each key it holds is blanked and
            ' the message is rebuilt as "first~second" from the current values. The rebuild
            ' happens even when TokenColl is Nothing. Exceptions in this block are swallowed, and
            ' the later checks still run.
            If pobjCalledFrom <> MBPMessageCalledFrom.NetPosition AndAlso gblnRefreshMTM Then
                Try
                    Dim lobjScrips As frmListNetPosition
                    If gfrmPopupWinColl IsNot Nothing AndAlso gfrmPopupWinColl.ContainsKey("frmListNetPosition") Then
                        lobjScrips = gfrmPopupWinColl("frmListNetPosition")
                        If lobjScrips IsNot Nothing AndAlso lobjScrips.Visible = True Then
                            If lobjScrips.TokenColl IsNot Nothing Then
                                If lobjScrips.TokenColl.Contains(lstrClosingMessageString) Then
                                    lstrClosingMessageString = ""
                                End If
                                If lobjScrips.TokenColl.Contains(lstrSecondDataTypeTokens) Then
                                    lstrSecondDataTypeTokens = ""
                                End If
                            End If
                            ' If both keys have been blanked, the rebuilt string is "~", which
                            ' still passes the IsNullOrWhiteSpace test at the end.
                            lstrMessageString = lstrClosingMessageString & "~" & lstrSecondDataTypeTokens
                        End If
                    End If
                Catch ex As Exception

                End Try
            End If
            ' Same check for the trade-wise net-position window, applied to whatever keys earlier
            ' steps left.
            If pobjCalledFrom <> MBPMessageCalledFrom.NetPosition_TradeWise AndAlso gblnRefreshMTM Then
                Try
                    Dim lobjScrips As frmListNetPosition_TradeWise
                    If gfrmPopupWinColl IsNot Nothing AndAlso gfrmPopupWinColl.ContainsKey("frmListNetPosition_TradeWise") Then
                        lobjScrips = gfrmPopupWinColl("frmListNetPosition_TradeWise")
                        If lobjScrips IsNot Nothing AndAlso lobjScrips.Visible = True Then
                            If lobjScrips.TokenColl IsNot Nothing Then
                                If lobjScrips.TokenColl.Contains(lstrClosingMessageString) Then
                                    lstrClosingMessageString = ""
                                End If
                                If lobjScrips.TokenColl.Contains(lstrSecondDataTypeTokens) Then
                                    lstrSecondDataTypeTokens = ""
                                End If
                            End If
                            lstrMessageString = lstrClosingMessageString & "~" & lstrSecondDataTypeTokens
                        End If
                    End If
                Catch ex As Exception

                End Try
            End If
            'if OnlineMTMPL
            If pobjCalledFrom <> MBPMessageCalledFrom.OnlineMTMPL AndAlso gblnOnlineMTMPL Then
                ' The online MTM window is checked only for existence, not visibility, and only
                ' when gblnOnlineMTMPL is set.
                Try
                    If gfrmOnlineMTMPL IsNot Nothing Then
                        If gfrmOnlineMTMPL.TokenColl IsNot Nothing Then
                            If gfrmOnlineMTMPL.TokenColl.Contains(lstrClosingMessageString) Then
                                lstrClosingMessageString = ""
                            End If
                            If gfrmOnlineMTMPL.TokenColl.Contains(lstrSecondDataTypeTokens) Then
                                lstrSecondDataTypeTokens = ""
                            End If
                            lstrMessageString = lstrClosingMessageString & "~" & lstrSecondDataTypeTokens
                        End If
                    End If
                Catch ex As Exception

                End Try
            End If
            ' Existence is tested on gobjfrmQuoteStrategies, but the keys are read from
            ' frmQuoteStrategies.TokenColl.
            If pobjCalledFrom <> MBPMessageCalledFrom.QuoteEntry AndAlso gblnAutoQuoteEntry Then
                Try
                    If Not gobjfrmQuoteStrategies Is Nothing Then
                        If Not frmQuoteStrategies.TokenColl Is Nothing Then
                            If frmQuoteStrategies.TokenColl.Contains(lstrClosingMessageString) Then
                                lstrClosingMessageString = ""
                            End If
                            If frmQuoteStrategies.TokenColl.Contains(lstrSecondDataTypeTokens) Then
                                lstrSecondDataTypeTokens = ""
                            End If
                            lstrMessageString = lstrClosingMessageString & "~" & lstrSecondDataTypeTokens
                        End If
                    End If
                Catch ex As Exception

                End Try
            End If
            ' If the user alert control's scrip is present then close it, avoiding duplicate scrip request at backend

            If pobjCalledFrom <> MBPMessageCalledFrom.UserAlert AndAlso gobjUserAlertController IsNot Nothing AndAlso gobjUserAlertController.TokenColl.Count > 0 Then
                ' This check and the two after it have no Try of their own, so an exception here
                ' skips every later step and the outer Catch returns "".
                If gobjUserAlertController.TokenColl.Contains(lstrClosingMessageString) Then
                    lstrClosingMessageString = ""
                End If
                If gobjUserAlertController.TokenColl.Contains(lstrSecondDataTypeTokens) Then
                    lstrSecondDataTypeTokens = ""
                End If
                lstrMessageString = lstrClosingMessageString & "~" & lstrSecondDataTypeTokens
            End If
            ' Resolve feed issue conflict (MBP should not unsubscribe in case of OrderSlicing)
            If pobjCalledFrom <> MBPMessageCalledFrom.OrderSlicing AndAlso Not frmOrderSlicing.TokenColl Is Nothing AndAlso frmOrderSlicing.TokenColl.Count > 0 Then
                ' Order-slicing keys are read from frmOrderSlicing.TokenColl, and the check runs
                ' only when that collection is non-empty.
                If frmOrderSlicing.TokenColl.Contains(lstrClosingMessageString) Then
                    lstrClosingMessageString = ""
                End If
                If frmOrderSlicing.TokenColl.Contains(lstrSecondDataTypeTokens) Then
                    lstrSecondDataTypeTokens = ""
                End If
                lstrMessageString = lstrClosingMessageString & "~" & lstrSecondDataTypeTokens
            End If

            If pobjCalledFrom <> MBPMessageCalledFrom.MultiLegOrderEntry AndAlso Not gobjfrmmultilegorderEntry Is Nothing AndAlso Not gobjfrmmultilegorderEntry.mobjTokenList Is Nothing AndAlso gobjfrmmultilegorderEntry.mobjTokenList.Count > 0 Then
                ' Multi-leg order entry keys are checked through mobjTokenList only when the form
                ' and its list exist and the list is non-empty.
                If gobjfrmmultilegorderEntry.mobjTokenList.Contains(lstrClosingMessageString) Then
                    lstrClosingMessageString = ""
                End If
                If gobjfrmmultilegorderEntry.mobjTokenList.Contains(lstrSecondDataTypeTokens) Then
                    lstrSecondDataTypeTokens = ""
                End If
                lstrMessageString = lstrClosingMessageString & "~" & lstrSecondDataTypeTokens
            End If

            ' Scrips whose keys are in the ZALVITRO or NSE index dictionaries are kept subscribed
            ' unless the caller is SensexFileLog.
            If pobjCalledFrom <> MBPMessageCalledFrom.SensexFileLog Then
                ' Both index dictionaries are checked by key with ContainsKey.
                If gdctcollZALVITROIndices IsNot Nothing Then
                    If gdctcollZALVITROIndices.ContainsKey(lstrClosingMessageString) Then
                        lstrClosingMessageString = ""
                    End If
                    If gdctcollZALVITROIndices.ContainsKey(lstrSecondDataTypeTokens) Then
                        lstrSecondDataTypeTokens = ""
                    End If
                End If

                If gdctcollNSEIndices IsNot Nothing Then
                    If gdctcollNSEIndices.ContainsKey(lstrClosingMessageString) Then
                        lstrClosingMessageString = ""
                    End If
                    If gdctcollNSEIndices.ContainsKey(lstrSecondDataTypeTokens) Then
                        lstrSecondDataTypeTokens = ""
                    End If
                End If
                ' This rebuild runs for every caller except SensexFileLog, even when nothing was
                ' blanked. A single-entry input such as "5^E1^123" therefore becomes "5^E1^123~".
                lstrMessageString = lstrClosingMessageString & "~" & lstrSecondDataTypeTokens

            End If

            ' Only a string that is null, empty or whitespace leads to the log entry and an empty
            ' return; a string of just "~" does not.
            If Not String.IsNullOrWhiteSpace(lstrMessageString) Then
                If pblnOpen Then
                    lstrMBPMessage = "OPENMBP|"
                Else
                    lstrMBPMessage = "CLOSEMBP|"
                End If
                ' Format: the OPENMBP| or CLOSEMBP| prefix, then user id, login key and key string
                ' joined by "|".
                Return lstrMBPMessage & gobjUtilityLoginDetails.UserId & "|" & gobjUtilityConnParameters.LoginKeyValue & "|" & lstrMessageString
            Else
                Logger.WriteLog("Some how MBPTokenString  is blank in GetMessageString Function")
                Return ""
            End If
        Catch ex As Exception
            ' Errors are logged and then fall through to the final empty-string return, so callers
            ' must treat "" as "send nothing".
            Logger.WriteLog("Error While creating Message string in MBP " & ex.Message.ToString())
        End Try
        Return ""
    End Function
End Module
