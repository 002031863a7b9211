Imports System.Threading
Imports System.Security.Cryptography
Imports System.Text
Imports System.IO
Imports System.Configuration
Imports System.Web.HttpUtility
Imports System.Collections.Generic
Imports Microsoft.VisualBasic.FileIO
Imports SocketConnection
Imports RecordSplitter
Imports WPFMyMenuUserControl
Imports DataForStocks.GetDataForStocks
Imports Utilities
Imports Utilities.UtilitiesHelper
Imports Infrastructure
Imports CommonDialog

Partial Module modMDI

#Region " EMSUtility "
#End Region

    ''' <summary>
    ''' Reads the license file if not present downloads it if download config exe is present
    ''' No band-aid.Very important to create eventhandler for getdatafor stocks class as it helps us in 
    ''' pumping data to the form as soon as the event in this class is fired.Otherwise the UI is choked
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub setLicense()
        Try
            ' The gif's presence marks a configured installation. When it is missing and the
            ' downloader exists, the downloader runs and is waited on. The application then ends
            ' either way, since a new configuration needs a restart. Without the downloader,
            ' startup continues.
            If Not File.Exists(Application.StartupPath + "\logo_1024.gif") Then
                If File.Exists("DownloadFasTradeConfig.exe") Then
                    Shell("DownloadFasTradeConfig.exe", AppWinStyle.NormalFocus, True)
                    If Not File.Exists(Application.StartupPath + "\logo_1024.gif") Then
                        MyMessage.Show("Exiting Application - Please select Application.license file from setup instllation folder.", gstrMyTitle, _
                                    "Missing Application License", CustomDialogIcons.Information)
                        End
                    Else
                        MyMessage.Show("Application has been configured properly.Please restart the apllication for further usage.", gstrMyTitle, _
                                    "Restart Application", CustomDialogIcons.Information)
                        End
                    End If
                End If
            End If
            AddHandler DataForStocks.GetDataForStocks.ForceDoEvent, AddressOf ForceDoEvent
            Process.GetCurrentProcess.PriorityClass = ProcessPriorityClass.High
        Catch ex As Exception
            Logger.WriteLog("ModMdi SetLicense " + ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Sends the socket message to the respective socket thru which the message has been received.
    ''' </summary>
    ''' <param name="pstrMessage">Message</param>
    ''' <remarks></remarks>
    Public Sub SendMessagesOverSocket(ByRef pstrMessage As String)
        ' pstrMessage is ByRef and is rewritten in place, so callers see the reduced form
        ' afterwards.
        Try
            If Not String.IsNullOrWhiteSpace(pstrMessage) Then
                Dim blnIsOpenMessage As Boolean
                Dim blnIsOpenPrefix As Boolean
                Dim blnHandledByBoltPlus As Boolean
                Dim pstrDirectBroadcastMessage As String = ""
                If pstrMessage.StartsWith("OPEN|") Then
                    blnIsOpenPrefix = True
                End If
                If gblnDirectBroadcastConfigured Then
                    AppendActualTokenToMessage(pstrMessage, pstrDirectBroadcastMessage, blnHandledByBoltPlus, blnIsOpenMessage)
                Else

                    Dim lstrMsgTokens() As String = pstrMessage.Split(New Char() {"|"c})
                    Dim mobjStringBuilder As New StringBuilder
                    ' Concise-index messages keep the list name and update flag and reduce each
                    ' key to its first "^" part, each followed by "~". For example,
                    ' "OPENCONCISEINDEX|L|1|500^1^2~600^1^2" becomes
                    ' "OPENCONCISEINDEX|L|1|500~600~".
                    If lstrMsgTokens(0).Trim.ToUpper = "OPENCONCISEINDEX" OrElse lstrMsgTokens(0).Trim.ToUpper = "CLOSECONCISEINDEX" Then
                        mobjStringBuilder.Append(lstrMsgTokens(0))
                        mobjStringBuilder.Append("|")
                        mobjStringBuilder.Append(lstrMsgTokens(1)) 'Script list Name
                        mobjStringBuilder.Append("|")
                        mobjStringBuilder.Append(lstrMsgTokens(2)) 'Update Stock Flag
                        mobjStringBuilder.Append("|")
                        Dim mstrMBPKeys() As String
                        ' In this branch blnIsOpenMessage is still False here, so the keys are
                        ' always read from field 3.
                        If blnIsOpenMessage Then
                            mstrMBPKeys = lstrMsgTokens(4).Split(New Char() {"~"c})
                        Else
                            mstrMBPKeys = lstrMsgTokens(3).Split(New Char() {"~"c})
                        End If
                        For i As Integer = 0 To mstrMBPKeys.Length - 1
                            If Not String.IsNullOrWhiteSpace(mstrMBPKeys(i)) Then
                                Dim lstrActualTokens() As String = mstrMBPKeys(i).Split(New Char() {"^"c})
                                mobjStringBuilder.Append(lstrActualTokens(0)) 'Only Key is sent no other params are needed.
                                mobjStringBuilder.Append("~")
                            End If
                        Next
                        pstrMessage = mobjStringBuilder.ToString()
                    ElseIf lstrMsgTokens(0).Trim.ToUpper = "OPENINDEX" OrElse lstrMsgTokens(0).Trim.ToUpper = "CLOSEINDEX" Then
                        ' Index messages are cut at the first "~", so "OPENINDEX|a|b~c" becomes
                        ' "OPENINDEX|a|b". A message with no "~" makes Substring throw, and the
                        ' catch below logs it.
                        pstrMessage = pstrMessage.Substring(0, pstrMessage.IndexOf("~"))
                    End If
                    ' The open flag is taken from the "OPEN|" prefix only after the rewrite above.
                    blnIsOpenMessage = blnIsOpenPrefix
                End If
                ' The standard feed is skipped only when the direct-feed split handled the message
                ' and left nothing for it. Outside direct-broadcast mode the handled flag stays
                ' False, so the standard send always happens.
                If (Not blnHandledByBoltPlus) OrElse (Not String.IsNullOrWhiteSpace(pstrMessage)) Then
                    If Not gblnConnectOnHTTP Then
                        ' In UDP or MULTICAST mode only the heartbeat socket is used. Other modes
                        ' fall back to the receive socket when the heartbeat socket is absent.
                        If gstrBroadcastMode = "UDP" Or gstrBroadcastMode = "MULTICAST" Then
                            If gobjHBSocket IsNot Nothing Then
                                gobjHBSocket.send(pstrMessage, False)
                                If blnIsOpenMessage Then
                                    gobjHBSocket.MarketWatchSent = True
                                End If
                            End If
                        Else
                            If gobjHBSocket IsNot Nothing Then
                                gobjHBSocket.send(pstrMessage, False)
                                If blnIsOpenMessage Then
                                    gobjHBSocket.MarketWatchSent = True
                                End If
                            ElseIf gobjReceiveSocket IsNot Nothing Then
                                gobjReceiveSocket.send(pstrMessage, False)
                                If blnIsOpenMessage Then
                                    gobjReceiveSocket.MarketWatchSent = True
                                End If
                            End If
                        End If
                    Else
                        SendMSGOverHTTP(pstrMessage)
                    End If
                End If
                ' The direct feed is used only while connected. MarketWatchSent is set for an OPEN
                ' even when no key was routed to the direct feed.
                If gobjReceiveDirectBroadcastSocket IsNot Nothing AndAlso gobjReceiveDirectBroadcastSocket.ConnectedToServer Then
                    If Not String.IsNullOrWhiteSpace(pstrDirectBroadcastMessage) Then
                        gobjReceiveDirectBroadcastSocket.send(pstrDirectBroadcastMessage, False)
                    End If
                    If blnIsOpenMessage Then
                        gobjReceiveDirectBroadcastSocket.MarketWatchSent = True
                    End If
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in SendMessagesOverSocket" + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' AppendActualTokenToMessage
    ''' </summary>
    ''' <param name="pstrFasTradeMessage"></param>
    ''' <param name="pstrDirectBroadcastMessage"></param>
    ''' <param name="pblnIstobeHandledByBoltPlusWay"></param>
    ''' <remarks></remarks>
    Public Sub AppendActualTokenToMessage(ByRef pstrFasTradeMessage As String, ByRef pstrDirectBroadcastMessage As String, ByRef pblnIstobeHandledByBoltPlusWay As Boolean, ByRef pblnIsOpenMessage As Boolean)
        Dim lblnIsRemoveMessage As Boolean
        Dim mobjStringBuilder As New StringBuilder
        Dim lstrDirectBroadcastMessageOfToken As New StringBuilder
        Dim mshortHeaderLength As Short
        If Not String.IsNullOrWhiteSpace(pstrFasTradeMessage) Then
            Dim lstrMsgTokens() As String = pstrFasTradeMessage.Split(New Char() {"|"c})  'appending exchange token id

            Select Case lstrMsgTokens(0).Trim.ToUpper
                Case "OPEN"
                Case "CLOSE"
                Case "OPENMBP"
                Case "CLOSEMBP"
                Case "REMOVE"
                Case "OPENCONCISEINDEX", "CLOSECONCISEINDEX"
                Case "OPENINDEX", "CLOSEINDEX"
                Case Else
                    ' Unrecognised message types return empty strings for both feeds.
                    pstrFasTradeMessage = mobjStringBuilder.ToString()
                    pstrDirectBroadcastMessage = lstrDirectBroadcastMessageOfToken.ToString()
                    Return
            End Select

            If lstrMsgTokens(0).Trim.ToUpper = "OPEN" Then
                pblnIsOpenMessage = True
            ElseIf lstrMsgTokens(0).Trim.ToUpper = "REMOVE" Then
                lblnIsRemoveMessage = True
            End If

            ' With more than three fields the message counts as handled here even when nothing is
            ' left for the standard feed, and the caller then skips the standard send on an empty
            ' result. A CLOSE message with more than three fields always ends that way. Messages
            ' with three or fewer fields come back empty for both feeds.
            If lstrMsgTokens.Length > 3 Then
                pblnIstobeHandledByBoltPlusWay = True
                If lstrMsgTokens(0).Trim.ToUpper <> "CLOSE" Then
                    Dim mstrMBPKeys() As String
                    ' OPEN and REMOVE carry an extra header field, so their keys sit in field 4
                    ' and field 3 is copied into the header. Other types keep their keys in field
                    ' 3.
                    If pblnIsOpenMessage OrElse lblnIsRemoveMessage Then
                        mstrMBPKeys = lstrMsgTokens(4).Split(New Char() {"~"c})
                    Else
                        mstrMBPKeys = lstrMsgTokens(3).Split(New Char() {"~"c})
                    End If
                    mobjStringBuilder.Append(lstrMsgTokens(0)) 'Msg Type
                    mobjStringBuilder.Append("|")
                    mobjStringBuilder.Append(lstrMsgTokens(1)) 'rowvol id
                    mobjStringBuilder.Append("|")
                    mobjStringBuilder.Append(lstrMsgTokens(2)) 'colid
                    mobjStringBuilder.Append("|")
                    If pblnIsOpenMessage OrElse lblnIsRemoveMessage Then
                        mobjStringBuilder.Append(lstrMsgTokens(3))
                        mobjStringBuilder.Append("|")
                    End If
                    ' Both feeds start with the same header. Its length is kept so an output with
                    ' no keys after the header can be recognised and cleared.
                    lstrDirectBroadcastMessageOfToken.Insert(0, mobjStringBuilder.ToString())
                    mshortHeaderLength = CShort(mobjStringBuilder.Length())
                    For i As Integer = 0 To mstrMBPKeys.Length - 1
                        If Not String.IsNullOrWhiteSpace(mstrMBPKeys(i)) Then
                            CreateRequestMessageAsPerSpecificRestrictions(lstrMsgTokens(0).Trim.ToUpper(), mstrMBPKeys(i), mobjStringBuilder, lstrDirectBroadcastMessageOfToken)
                        End If
                    Next
                    ' The direct builder always holds the header at this point. When no key was
                    ' routed direct it holds only the header, and it is cleared.
                    If lstrDirectBroadcastMessageOfToken.Length > mshortHeaderLength Then
                        lstrDirectBroadcastMessageOfToken.Remove(lstrDirectBroadcastMessageOfToken.Length - 1, 1) 'to delete last ~
                    Else
                        lstrDirectBroadcastMessageOfToken.Clear()
                    End If
                    ' For a header of "OPEN|r|c|x|" the length is 11. If every key went to the
                    ' direct feed, the standard builder is still 11 long, it is cleared, and
                    ' nothing goes out on the standard feed.
                    If mobjStringBuilder.Length > mshortHeaderLength Then
                        mobjStringBuilder.Remove(mobjStringBuilder.Length - 1, 1) 'to delete last ~
                    Else
                        mobjStringBuilder.Clear()
                    End If
                End If
            End If
        End If
        pstrFasTradeMessage = mobjStringBuilder.ToString()
        pstrDirectBroadcastMessage = lstrDirectBroadcastMessageOfToken.ToString()
    End Sub


    ''' <summary>
    ''' Takes the TEM key and appends the actual tokens based on certain restrictions because all tokens cannot be broad cast e.g for currency options
    ''' </summary>
    ''' <param name="pstrMessageType">Message Type</param>
    ''' <param name="pstrKey">TEM key</param>
    ''' <param name="pobjFasTradeMessage"></param>
    ''' <param name="pobjDirectBroadcastMessage"></param>
    ''' <remarks></remarks>
    Public Sub CreateRequestMessageAsPerSpecificRestrictions(ByRef pstrMessageType As String, ByRef pstrKey As String, ByRef pobjFasTradeMessage As StringBuilder, ByRef pobjDirectBroadcastMessage As StringBuilder)
        ' Keys are token^exchange^market, matching the GetScript arguments below. For non-index
        ' types, ZALVITRO keys in the four listed markets go to the direct feed as key^token~, with
        ' ^DecimalLocator added for ZALVITRO commodities. All other keys go to the standard feed as
        ' key~. For example, "500^1^2" with token 900 gives "500^1^2^900~" on the direct feed.
        If pstrMessageType <> "OPENCONCISEINDEX" AndAlso pstrMessageType <> "CLOSECONCISEINDEX" AndAlso pstrMessageType <> "OPENINDEX" AndAlso pstrMessageType <> "CLOSEINDEX" Then
            Dim lstrSingleScriptKey() As String = pstrKey.Split(New Char() {"^"c})
            If lstrSingleScriptKey(1) = Constants.General.EX_ZALVITRO_VALUE AndAlso (lstrSingleScriptKey(2) = Constants.General.SELRANEX_EQUITY_VALUE OrElse lstrSingleScriptKey(2) = Constants.General.SELRANEX_DERIVATIVE_VALUE OrElse lstrSingleScriptKey(2) = Constants.General.SELRANEX_CURRENCY_VALUE OrElse lstrSingleScriptKey(2) = Constants.General.SELRANEX_COMMODITIES_VALUE) Then
                Dim mobjIScript As IScript = gobjUtilityScript.GetScript(CInt(lstrSingleScriptKey(1)), CLng(lstrSingleScriptKey(0)), CInt(lstrSingleScriptKey(2)))
                If mobjIScript IsNot Nothing Then
                    If mobjIScript.MarketId = Constants.General.SELRANEX_EQUITY_VALUE Then
                        pobjDirectBroadcastMessage.Append(pstrKey)
                        pobjDirectBroadcastMessage.Append("^")
                        pobjDirectBroadcastMessage.Append(mobjIScript.Token)
                    Else
                        ' An exception here, such as a script that is not a ContractBase, is
                        ' ignored. Whatever was already appended stays and still receives the
                        ' closing "~".
                        Try
                            If CType(mobjIScript, Utilities.ContractBase).IsSpreadContract Then
                                Dim lintActualToken As Long
                                ' Spread contracts take their exchange token from a map keyed
                                ' "exchange^market". When no map exists for that pair, the key
                                ' goes to the standard feed instead. Exit Sub then skips the "~"
                                ' added below, because the standard entry already ends with one.
                                If gobjUtilityScript.gobjSpreadScripIDTokenMap IsNot Nothing AndAlso gobjUtilityScript.gobjSpreadScripIDTokenMap(mobjIScript.ExchangeId & "^" & mobjIScript.MarketId) IsNot Nothing Then
                                    ' A spread token missing from the map leaves the actual token
                                    ' as 0.
                                    If gobjUtilityScript.gobjSpreadScripIDTokenMap(mobjIScript.ExchangeId & "^" & mobjIScript.MarketId).ContainsKey(mobjIScript.Token) Then
                                        lintActualToken = gobjUtilityScript.gobjSpreadScripIDTokenMap(mobjIScript.ExchangeId & "^" & mobjIScript.MarketId)(mobjIScript.Token)
                                    End If
                                    pobjDirectBroadcastMessage.Append(pstrKey)
                                    pobjDirectBroadcastMessage.Append("^")
                                    pobjDirectBroadcastMessage.Append(lintActualToken)

                                    If mobjIScript.ExchangeId = Constants.General.EX_ZALVITRO_VALUE AndAlso mobjIScript.MarketId = Constants.General.SELRANEX_COMMODITIES_VALUE Then
                                        pobjDirectBroadcastMessage.Append("^")
                                        pobjDirectBroadcastMessage.Append(mobjIScript.DecimalLocator) 'Respective bit diff required for decimal of Zalvitro Commodity
                                    End If
                                Else
                                    pobjFasTradeMessage.Append(pstrKey)
                                    pobjFasTradeMessage.Append("~")
                                    Exit Sub
                                End If
                            Else
                                pobjDirectBroadcastMessage.Append(pstrKey)
                                pobjDirectBroadcastMessage.Append("^")
                                pobjDirectBroadcastMessage.Append(mobjIScript.Token)

                                If mobjIScript.ExchangeId = Constants.General.EX_ZALVITRO_VALUE AndAlso mobjIScript.MarketId = Constants.General.SELRANEX_COMMODITIES_VALUE Then
                                    pobjDirectBroadcastMessage.Append("^")
                                    pobjDirectBroadcastMessage.Append(mobjIScript.DecimalLocator) 'Respective bit diff required for decimal of Zalvitro Commodity
                                End If
                            End If
                        Catch ex As Exception

                        End Try
                    End If
                Else 'Script is not available at client's side
                    ' An unknown script still takes a slot on the direct feed as "0~".
                    pobjDirectBroadcastMessage.Append(0)
                End If
                pobjDirectBroadcastMessage.Append("~")
            Else
                pobjFasTradeMessage.Append(pstrKey) 'appending actual keys which are fasTradeMessages only as they are handled in a slightly different way.
                pobjFasTradeMessage.Append("~")
            End If
        ElseIf pstrMessageType = "OPENINDEX" OrElse pstrMessageType = "CLOSEINDEX" Then
            pobjDirectBroadcastMessage.Append(pstrKey)
            pobjDirectBroadcastMessage.Append("~")
        Else
            ' For concise index types, ZALVITRO currency keys and all NSE keys go to the standard feed
            ' as the token alone. The rest go direct as the full key.
            Dim mstrSplitKey() As String = pstrKey.Split(New Char() {"^"c})
            If (mstrSplitKey(1) = Constants.General.EX_ZALVITRO_VALUE AndAlso mstrSplitKey(2) = Constants.General.SELRANEX_CURRENCY_VALUE) OrElse mstrSplitKey(1) = Constants.General.EX_NSE_VALUE Then
                pobjFasTradeMessage.Append(mstrSplitKey(0))
                pobjFasTradeMessage.Append("~")
            Else
                pobjDirectBroadcastMessage.Append(pstrKey)
                pobjDirectBroadcastMessage.Append("~")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns the Mbpformat key as per our ems requirements from a given key.
    ''' </summary>
    ''' <param name="pstrKey">Alpha formatted key</param>
    ''' <returns>Mbp formatted key</returns>
    ''' <remarks></remarks>
    Public Function GetMBPFormatKeyFrom_TEM_Key(ByVal pstrKey As String) As String
        ' Reorders token^exchange^market into market||token||exchange string||, so "500^1^2" gives
        ' "2||500||X||", where X is GetExchangeString("1"). A key with fewer than three parts
        ' throws.
        Dim mobjStringBuilder As New StringBuilder
        Dim lstrInstrumentTokens() As String = pstrKey.Split(New Char() {"^"c})
        mobjStringBuilder.Append(lstrInstrumentTokens(2))
        mobjStringBuilder.Append("||")
        mobjStringBuilder.Append(lstrInstrumentTokens(0))
        mobjStringBuilder.Append("||")
        mobjStringBuilder.Append(gobjUtilityEMS.GetExchangeString(lstrInstrumentTokens(1)))
        mobjStringBuilder.Append("||")
        Return mobjStringBuilder.ToString()
    End Function

    ''' <summary>
    ''' returns the Mbp Key format from exch,market and token information
    ''' </summary>
    ''' <param name="pstrExchangeId">Exchange Id</param>
    ''' <param name="pstrMarketId">Market id</param>
    ''' <param name="pstrToken">Token</param>
    ''' <returns>Mbp formatted string</returns>
    ''' <remarks></remarks>
    Public Function GetMBPFormatKey(ByVal pstrExchangeId As String, ByVal pstrMarketId As String, ByVal pstrToken As String)
        ' Same layout as GetMBPFormatKeyFrom_TEM_Key, with the exchange converted to its string
        ' form.
        Dim mobjStringBuilder As New StringBuilder
        mobjStringBuilder.Append(pstrMarketId)
        mobjStringBuilder.Append("||")
        mobjStringBuilder.Append(pstrToken)
        mobjStringBuilder.Append("||")
        mobjStringBuilder.Append(gobjUtilityEMS.GetExchangeString(pstrExchangeId))
        mobjStringBuilder.Append("||")
        Return mobjStringBuilder.ToString()
    End Function

    ''' <summary>
    ''' Returns the TEM key format from a given Mbp formatted key
    ''' </summary>
    ''' <param name="pstrMBPKey">Mbp formatted string</param>
    ''' <returns>TEM key</returns>
    ''' <remarks></remarks>
    Public Function GetTEMKeyFormatKeyFrom_MBP_Key(ByVal pstrMBPKey As String) As String
        Dim mobjStringBuilder As New StringBuilder

        ' Splitting on a single "|" turns each "||" into an empty field, so market, token and
        ' exchange string land at indexes 0, 2 and 4. "2||500||X||" gives back "500^" plus
        ' GetExchangeId(X) plus "^2".
        Dim lstrInstrumentTokens() As String = pstrMBPKey.Split(New Char() {"|"c})
        mobjStringBuilder.Append(lstrInstrumentTokens(2))
        mobjStringBuilder.Append("^")
        mobjStringBuilder.Append(gobjUtilityEMS.GetExchangeId(lstrInstrumentTokens(4)))
        mobjStringBuilder.Append("^")
        mobjStringBuilder.Append(lstrInstrumentTokens(0))
        Return mobjStringBuilder.ToString()
    End Function

    ''' <summary>
    ''' Handles the Open message that needs to be handled for a charts application.
    ''' </summary>
    ''' <param name="pstrKey">Open received for</param>
    ''' <remarks></remarks>
    Private Sub HandleChartsOPENMessage(ByVal pstrKey As String)
        Dim mstrOpenMBPMessage As String = ""
        ' Keys whose last two characters are "^0" are not sent for charts. A key shorter than two
        ' characters throws here.
        If pstrKey.Substring(pstrKey.Length - 2, 2) = "^0" Then
            Exit Sub
        Else
            pstrKey = GetMBPFormatKeyFrom_TEM_Key(pstrKey)
            mstrOpenMBPMessage = GetMBPMessageString(MBPMessageCalledFrom.Chart, True, pstrKey)
        End If
        SendMessagesOverSocket(mstrOpenMBPMessage)
    End Sub

    ''' <summary>
    ''' Builds the respective Close Socket message for Charts
    ''' </summary>
    ''' <param name="pstrKey">Close key</param>
    ''' <remarks></remarks>
    Private Sub HandleChartsCloseMessage(ByVal pstrKey As String)
        Dim lstrCloseMessage As String = ""
        ' Same skip rule as HandleChartsOPENMessage.
        If pstrKey.Substring(pstrKey.Length - 2, 2) = "^0" Then
            Exit Sub
        Else
            pstrKey = GetMBPFormatKeyFrom_TEM_Key(pstrKey)
            lstrCloseMessage = GetMBPMessageString(MBPMessageCalledFrom.Chart, False, pstrKey)
        End If
        SendMessagesOverSocket(lstrCloseMessage)
    End Sub

    ''' <summary>
    ''' Writes the actual server socket.
    ''' </summary>
    ''' <param name="pstrData"></param>
    ''' <remarks></remarks>
    Public Sub PumpDataToChart(ByVal pstrData As String)
        Dim mobjStateCollection As clsgList
        Dim mobjState As clsgState
        If Not String.IsNullOrEmpty(pstrData) Then
            If gobjServerSocket IsNot Nothing Then
                mobjStateCollection = gobjServerSocket.gobjList
                For intCounter As Integer = 0 To mobjStateCollection.Count - 1
                    mobjState = mobjStateCollection.Item(intCounter)
                    ' The tag match here ignores case and surrounding spaces, unlike Is_ChartsOpen
                    ' and SendAsynchDataToChart, which compare to "CHART" exactly.
                    If Not String.IsNullOrEmpty(mobjState.sTag) AndAlso mobjState.sTag.Trim.ToUpper = "CHART" Then
                        gobjServerSocket.Send(pstrData, mobjState.intIndex)
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Creates the Server Socket which would be used to communicate with Excel and Charts based on the fasTradeConfig file settigns
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub InitializeServerSocket()
        ' Read first so the socket uses the config values. If reading fails, the earlier values of
        ' the globals stay and the socket is created with them.
        ReadExcelListeningConfigration()
        Try
            ' Only one listener exists at a time. After the last client disconnects it is set to
            ' Nothing, so the next call builds a fresh one.
            If gobjServerSocket Is Nothing Then
                gobjServerSocket = New ServerSocket(gstrServerSocketIP, gintServerSocketPort)
                AddHandler gobjServerSocket.SocketListen, AddressOf ClientRequestReceive
                AddHandler gobjServerSocket.SocketMessageDataReceive, AddressOf ServerSocketMessageReceived
                AddHandler gobjServerSocket.SocketDisconnect, AddressOf ServerSocketDisconnect
                AddHandler gobjServerSocket.SocketError, AddressOf ServerSocketError
                gobjServerSocket.Listen(gstrServerSocketIP, gintServerSocketPort)
                ' The pump thread must already be assigned. The queue and its synchronized wrapper
                ' are created before Start so they exist when the thread runs. A Thread can be
                ' started only once, so this runs only while the thread is still unstarted.
                If (gobjExcelAndChartMsgMessagePumpThread.ThreadState And System.Threading.ThreadState.Unstarted) <> 0 Then
                    mobjSocketExcelAndChartMsgQueue = New System.Collections.Queue
                    gobjSync_ExcelAndChartMsgQueue = System.Collections.Queue.Synchronized(mobjSocketExcelAndChartMsgQueue)
                    gobjExcelAndChartMsgMessagePumpThread.Start()
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog("Error while creating the Socket for the Excel Market Watch" + ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Reads the Excel Credentials on which the Server Socket would be created.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ReadExcelListeningConfigration()
        Dim mobjAppSettingsReader As AppSettingsReader
        Try
            mobjAppSettingsReader = New AppSettingsReader
            ' AppSettingsReader.GetValue throws when a key is missing, leaving the globals
            ' unchanged.
            gstrServerSocketIP = CStr(mobjAppSettingsReader.GetValue("ExcelListenIP", GetType(String)))
            gintServerSocketPort = CInt(mobjAppSettingsReader.GetValue("ExcelListenPort", GetType(Integer)))

        Catch ex As Exception
            Logger.WriteLog("Error while ReadingExcelListeningConfigration" + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' ServerSocket Error raises
    ''' </summary>
    ''' <param name="error"></param>
    ''' <remarks></remarks>
    Private Sub ServerSocketError(ByVal [error] As String)
    End Sub

    ''' <summary>
    ''' ServerSocket Disconnect event raises
    ''' </summary>
    ''' <param name="state"></param>
    ''' <remarks></remarks>
    Private Sub ServerSocketDisconnect(ByVal state As SocketConnection.clsgState)
        ' This client is closed first. When no connection index remains, the listener is shut down
        ' and cleared.
        gobjServerSocket.DisconnectSocket(state.intIndex)
        'if not more connections left then stop listening
        If gobjServerSocket.ConnectedIndex < 0 Then
            gobjServerSocket.DisconnectSocket()
            gobjServerSocket = Nothing
        End If
    End Sub

    Private Sub ClientRequestReceive(ByVal state As clsgState)
        ' Holds only the latest connection's index; earlier ones are overwritten.
        gintCurrentConnectionIndex = state.intIndex
        Logger.WriteLog("Connection Req receive from : " + CStr(state.intIndex))
    End Sub

    ''' <summary>
    ''' Checks if charts is open or not.
    ''' </summary>
    ''' <returns>True if charts is open</returns>
    ''' <remarks></remarks>
    Public Function Is_ChartsOpen() As Boolean
        If gobjServerSocket IsNot Nothing Then
            For counter As Integer = 0 To gobjServerSocket.gobjList.Count - 1
                ' Counts only connected clients tagged exactly "CHART".
                If gobjServerSocket.gobjList.Item(counter) IsNot Nothing AndAlso gobjServerSocket.gobjList.Item(counter).sTag IsNot Nothing AndAlso gobjServerSocket.gobjList.Item(counter).objSocket.Connected AndAlso gobjServerSocket.gobjList.Item(counter).sTag = "CHART" Then
                    Return True
                End If
            Next
        End If
        Return False
    End Function

    ''' <summary>
    ''' Checks if excel is open or not
    ''' </summary>
    ''' <returns>True if excel is open</returns>
    ''' <remarks></remarks>
    Public Function Is_ExcelOpen() As Boolean
        If gobjServerSocket IsNot Nothing Then
            For counter As Integer = 0 To gobjServerSocket.gobjList.Count - 1
                ' Counts only connected clients tagged exactly "ExcelId".
                If gobjServerSocket.gobjList.Item(counter) IsNot Nothing AndAlso gobjServerSocket.gobjList.Item(counter).sTag IsNot Nothing AndAlso gobjServerSocket.gobjList.Item(counter).objSocket.Connected AndAlso gobjServerSocket.gobjList.Item(counter).sTag = "ExcelId" Then
                    Return True
                End If
            Next
        End If
        Return False
    End Function

    Public Event ForceFullExcelOrderSent As ForceFullExcelOrderSentEventHandler
    Private Sub ForceFullExcelOrderSentHandler(ByVal pstrMessage As String)
        RaiseEvent ForceFullExcelOrderSent(pstrMessage)
    End Sub

    ''' <summary>
    ''' Sends the data to server socket to be received by chart application
    ''' </summary>
    ''' <param name="pstrData">Data as a string to be pumped thru the socket.</param>
    ''' <remarks></remarks>
    Public Sub SendDataToChart(ByVal pstrData As String)
        ' Every chart message is terminated with "/z".
        SendAsynchDataToChart(pstrData + "/z")
    End Sub

    ''' <summary>
    ''' Sends the data to server socket to be received by chart application
    ''' </summary>
    ''' <param name="pstrData">Data as a string to be pumped thru the socket.</param>
    ''' <remarks></remarks>
    Private Sub SendAsynchDataToChart(ByVal pstrData As String)
        Try
            If gobjServerSocket IsNot Nothing Then
                For counter As Integer = 0 To gobjServerSocket.gobjList.Count - 1
                    ' Sends to every client tagged "CHART" without checking that its socket is
                    ' still connected. Errors are logged.
                    If gobjServerSocket.gobjList.Item(counter) IsNot Nothing AndAlso gobjServerSocket.gobjList.Item(counter).sTag IsNot Nothing AndAlso gobjServerSocket.gobjList.Item(counter).sTag = "CHART" Then
                        gobjServerSocket.Send(pstrData, gobjServerSocket.gobjList.Item(counter).intIndex)
                    End If
                Next
            End If
        Catch ex As Exception
            Logger.WriteLog("Error In SendAsynchDataToChart : " + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Sends the Data to excel.
    ''' In case of TEM Key,converts message to MBPFormat and appends client side token to it
    ''' </summary>
    ''' <param name="pobjMessageString">Message String</param>
    ''' <remarks></remarks>
    Public Sub SendDataToExcel(ByVal pobjMessageString As MessageArrivedEventArgs)
        ' Only code 60 messages are rebuilt with script details; all others go to Excel unchanged.
        If pobjMessageString.MessageCode = "60" Then
            Dim lobjRecordHelper As New RecordSplitter.RecordHelper(pobjMessageString.MessageString)
            SendAsynchDataToExcel(AddScripDataToMBPMessage(lobjRecordHelper))
        Else
            SendAsynchDataToExcel(pobjMessageString.MessageString)
        End If
    End Sub

    ''' <summary>
    ''' Appends the Script Data To MBPMessage 
    ''' </summary>
    ''' <param name="pobjRecordHelper">Object for this class</param>
    ''' <returns>String Representing the entire message with Script Data </returns>
    ''' <remarks></remarks>
    Private Function AddScripDataToMBPMessage(ByVal pobjRecordHelper As RecordSplitter.RecordHelper) As String
        Dim lobjIScript As IScript
        Dim lstrMessage As New Text.StringBuilder
        ' Field 2 is the exchange, 4 the token and 3 the market. The lookup sits outside the Try,
        ' so a non-numeric field raises to the caller.
        lobjIScript = gobjUtilityScript.GetScript(CInt(pobjRecordHelper.getField(0, 2)), CLng(pobjRecordHelper.getField(0, 4)), CInt(pobjRecordHelper.getField(0, 3)))
        Try
            ' The output keeps the input's field count. Fields 0–6 are copied, 7–12 are replaced
            ' by instrument name, symbol, series, expiry, strike and option type, and each later
            ' position i takes source field i-6. With 20 input fields, output positions 13–19 come
            ' from source fields 7–13. Every field, the last included, is followed by "|".
            For intCtr As Integer = 0 To pobjRecordHelper.numberOfFields(0) - 1
                If intCtr < 7 Then
                    lstrMessage.Append(pobjRecordHelper.getField(0, intCtr))
                    lstrMessage.Append("|")
                ElseIf intCtr > 12 Then
                    lstrMessage.Append(pobjRecordHelper.getField(0, intCtr - 6))
                    lstrMessage.Append("|")
                ElseIf intCtr = 7 Then
                    ' Markets above equity are treated as contracts, and equity gets only the
                    ' series. An unknown script gives empty fields except for the separators.
                    If lobjIScript IsNot Nothing AndAlso lobjIScript.MarketId > Constants.General.SELRANEX_EQUITY_VALUE Then
                        lstrMessage.Append(CType(lobjIScript, Utilities.ContractBase).InstrumentName)
                        lstrMessage.Append("|")
                    Else
                        lstrMessage.Append("")
                        lstrMessage.Append("|")
                    End If
                ElseIf intCtr = 8 Then
                    If lobjIScript IsNot Nothing Then
                        lstrMessage.Append(lobjIScript.Symbol)
                    End If
                    lstrMessage.Append("|")
                ElseIf intCtr = 9 Then
                    If lobjIScript IsNot Nothing AndAlso lobjIScript.MarketId = Constants.General.SELRANEX_EQUITY_VALUE Then
                        lstrMessage.Append(CType(lobjIScript, Utilities.SecurityBase).Series)
                        lstrMessage.Append("|")
                    Else
                        lstrMessage.Append("")
                        lstrMessage.Append("|")
                    End If
                ElseIf intCtr = 10 Then
                    If lobjIScript IsNot Nothing AndAlso lobjIScript.MarketId > Constants.General.SELRANEX_EQUITY_VALUE Then
                        lstrMessage.Append(CType(lobjIScript, Utilities.ContractBase).ExpiryDate)
                        lstrMessage.Append("|")
                    Else
                        lstrMessage.Append("")
                        lstrMessage.Append("|")
                    End If
                ElseIf intCtr = 11 Then
                    If lobjIScript IsNot Nothing AndAlso lobjIScript.MarketId > Constants.General.SELRANEX_EQUITY_VALUE Then
                        lstrMessage.Append(CType(lobjIScript, Utilities.ContractBase).StrikePrice)
                        lstrMessage.Append("|")
                    Else
                        lstrMessage.Append("")
                        lstrMessage.Append("|")
                    End If
                ElseIf intCtr = 12 Then
                    If lobjIScript IsNot Nothing AndAlso lobjIScript.MarketId > Constants.General.SELRANEX_EQUITY_VALUE Then
                        lstrMessage.Append(CType(lobjIScript, Utilities.ContractBase).OptionType)
                        lstrMessage.Append("|")
                    Else
                        lstrMessage.Append("")
                        lstrMessage.Append("|")
                    End If
                End If
            Next
        Catch ex As Exception
            Logger.WriteLog("Error In Add scriptDataToMBPMessage : " + ex.Message)
        End Try
        Return lstrMessage.ToString()
    End Function


End Module
