' Shows auction market depth for one security: five cut-off rate and offer quantity levels plus
' totals, lowest rate, last traded price, floor and ceiling. btnFind_Click turns the chosen
' symbol, series or scrip code into a "market||id||exchange" token string, and
' UpdateMBPUsingTokenString stores it in mstrTokenString and grpZALVITRO.Tag, sends close and open
' subscription messages and requests a snapshot. Snapshot replies (RefreshForm) and broadcasts
' (UpdateMBP) are wrapped in a RecordHelper and passed through UpdateData on the UI thread, which
' applies a record only when its key matches grpZALVITRO.Tag. Closing unsubscribes, clears state
' and hides the form instead of disposing it.
Imports Infrastructure
Imports System.Text
Imports CommonDialog
Imports GUI
Imports RecordSplitter
Imports System.Threading
Imports Utilities
Imports Constants

Public Class frmAuctionMBP
    Inherits cmpForm

#Region "Declarations"

#Region "Constants & Enum"

    ''' <summary>
    ''' Column positions inside a record row, used as the field index in every RecordHelper.getField
    ''' call of UpdateData and UpdateZALVITROData. The numbering has to follow the field order of
    ''' the snapshot and broadcast records, so changing a value moves every read that uses it.
    ''' </summary>
    Enum AuctionSelranexByPrice1
        MESSAGETYPE = 0
        SOURCE = 1
        MARKET = 2
        TOKEN = 3
        NSETOKEN = 4
        BSETOKEN = 5
        AUCTIONNUMBER = 6
        SEQNCNUMBER = 7
        TRADINGSESSION = 8
        NOTICENUMBER = 9
        INSTRUMRNTCODE1 = 10
        QUANTITY1 = 11
        CEILPRICE1 = 12
        FLOOREPRICE1 = 13
        LOWESTOFFERRATE1 = 14
        CUMULATIVEQTY1 = 15
        LASTTRADEPRICE1 = 16
        CUTOFFRATE1 = 17
        OFFERQTY1 = 18
        CUTOFFRATE2 = 19
        OFFERQTY2 = 20
        CUTOFFRATE3 = 21
        OFFERQTY3 = 22
        CUTOFFRATE4 = 23
        OFFERQTY4 = 24
        CUTOFFRATE5 = 25
        OFFERQTY5 = 26
        MESSAGELENGTH = 27
    End Enum

    ''' <summary>
    ''' Signature used with BeginInvoke to run UpdateData on the UI thread. The list always carries
    ''' the RecordHelper at index 0 and a Boolean at index 1 (True for a server snapshot, False for
    ''' a broadcast).
    ''' </summary>
    Private Delegate Sub DataUpdate(ByVal pobjArraylist As ArrayList)
#End Region

#Region "Variables"

    ''' <summary>
    ''' Current subscription in "part" or "part~part" form. While it is empty, RefreshForm and
    ''' UpdateMBP drop every incoming record; UpdateMBPUsingTokenString sets it and the Closing
    ''' handler empties it.
    ''' </summary>
    Private mstrTokenString As String = ""
    ''' <summary>
    ''' Numeric copies of the five cut-off rates last written to the price labels;
    ''' UpdateZALVITROData sets each to 0 when its rate arrives as zero, and
    ''' UpdateZALVITRODataWithZeros resets all five.
    ''' </summary>
    Private mdblZALVITROPrice6 As Double
    Private mdblZALVITROPrice7 As Double
    Private mdblZALVITROPrice8 As Double
    Private mdblZALVITROPrice9 As Double
    Private mdblZALVITROPrice10 As Double
    ''' <summary>
    ''' Numeric copy of the lowest offer rate last written by UpdateZALVITROData, or 0 when that
    ''' rate arrived as zero.
    ''' </summary>
    Private mdblLowestRateDisp As Double
    ''' <summary>
    ''' Numeric copy of the last traded price last written by UpdateZALVITROData, or 0 when it
    ''' arrived as zero.
    ''' </summary>
    Private mdblBSELTP As Double
    ''' <summary>
    ''' Security last resolved for this window, set by the scrip-code fallback in btnFind_Click
    ''' (possibly to Nothing) and by SetValuesToControl.
    ''' </summary>
    Private mobjZALVITROScripDtls As Utilities.IScript

    Private Const DEFAULT_EXCHANGE As String = "2"

    ''' <summary>
    ''' Set back to False whenever a new first token part is applied and when the window closes.
    ''' </summary>
    Private mblnIsZalvitroUpdated As Boolean = False

    ''' <summary>
    ''' Per-form cache from ZALVITRO scrip code to security, filled by GetSecurityFromZalvitroScripCode.
    ''' </summary>
    Private mobjZalvitroScripts As System.Collections.Hashtable
    ' To Toggle Gridlines

    Public Shared HideGridLines As Boolean
    ''' <summary>
    ''' Becomes True at the end of the Load handler; RefreshForm and UpdateMBP ignore all data
    ''' before that, so no label is written before the combos and label sizes are set up.
    ''' </summary>
    Private mblnLoadCompleted As Boolean
    ''' <summary>
    ''' Pairs a Find with the next Enter key. btnFind_Click sets it, and ProcessCmdKey, on Enter,
    ''' runs a find only while it is False and otherwise just clears it. Trace: first Enter finds
    ''' and sets it True; a second Enter only resets it to False; a third Enter finds again.
    ''' </summary>
    Private mblnIsBtnClicked As Boolean = False
    ''' <summary>
    ''' Holds the RecordHelper most recently built by RefreshForm; UpdateData declares its own local
    ''' of the same name and reads the one passed in the list.
    ''' </summary>
    Private lobjRH As RecordHelper
    ''' <summary>
    ''' False until the first full UpdateZALVITROData pass; read by CalculatePreffixSuffix.
    ''' </summary>
    Private mblnAddedPreffixWidth As Boolean = False

    ' If HideGridLines true, this variable used to toggle lines  when clicking on MBP window so that clicking of MBP window not having effect on settings in Other MBP
    Private mblnShowHeaderStat As Boolean = False

    ' Not Accessed outside this form. But can be enhanced in future
    Private mblnGridHide As Boolean = False


#End Region

#End Region

#Region "Constructor"

    ''' <summary>
    ''' Only builds the designer controls; the combos, symbol lists and label heights are set in the
    ''' Load handler.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

#End Region

#Region "Properties"

    ''' <summary>
    ''' Get Set Token String
    ''' </summary>
    ''' <remarks></remarks>
    Public Property TokenString() As String
        Get
            Return mstrTokenString
        End Get
        Set(ByVal value As String)
            ' Assigning here only replaces the stored string; unlike UpdateMBPUsingTokenString, it
            ' sends no open or close message and requests no snapshot.
            mstrTokenString = value
        End Set
    End Property

#End Region

#Region "Events"

#Region "Form Events"
    ''' <summary>
    ''' Load Event of the form. 
    ''' </summary>
    ''' <param name="sender">System.Object</param>
    ''' <param name="e">System.EventArgs</param>
    ''' <remarks></remarks>
    Private Sub frmAuctionMBP_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The exchange combo is filled and given the default text before the validity check below,
        ' which reads the exchange id back from this combo.
        gobjUtilityEMS.FillExchangeCombo(cboExchange, False)
        cboExchange.Text = gstrDefaultExchange

        ' Upper-casing the series matches the ToUpper applied to the symbol and series when
        ' btnFind_Click looks up the security.
        txtSeries.CharacterCasing = CharacterCasing.Upper
        gobjUtilityEMS.FillMarketCombo(cboMarket, False)
        ' Scrip codes are offered only when the shared list exists; otherwise the combo keeps its
        ' designer choices.
        If Not gobjUtilityScript.ZalvitroScriptCodes Is Nothing Then
            cboScripCode.Choices = gobjUtilityScript.ZalvitroScriptCodes
        End If
        ' With no exchange text the search panel keeps its designer visibility.
        If (cboExchange.Text.Trim.ToUpper <> "") Then
            If gobjUtilityEMS.IsValidExchange(gobjUtilityEMS.GetExchangeId(cboExchange)) Then
                ' And binds tighter than OrElse. The search panel therefore shows for ZALVITRO only in
                ' the equity market, but for NSE in any market.
                If cboMarket.Text.Trim.ToUpper = Constants.General.SELRANEX_EQUITY.ToUpper AndAlso gobjUtilityEMS.GetExchangeId(cboExchange.Text) = Constants.General.EX_ZALVITRO_VALUE _
                OrElse gobjUtilityEMS.GetExchangeId(cboExchange.Text) = Constants.General.EX_NSE_VALUE Then
                    pnlSecuritySearch.Visible = True
                    ' The symbol suggestions follow the exchange: the ZALVITRO equity list for
                    ' ZALVITRO, the NSE equity list otherwise.
                    If (gobjUtilityEMS.GetExchangeId(cboExchange.Text) = Constants.General.EX_ZALVITRO_VALUE) Then
                        txtSymbol.Choices = gobjZALVITRO_EQ_Symbols
                    Else
                        txtSymbol.Choices = gobjNSE_EQ_Symbols
                    End If
                End If
            End If
        End If
        ' Mono paints no line of a label's text that the label's height can't hold whole, so each depth
        ' and caption label is made as tall as its font's text.
        For Each ctlGroup As Control In New Control() {CmpGroupBox1, grpZALVITRO}
            For Each lbl As Label In ctlGroup.Controls.OfType(Of Label)()
                ' Height minus ClientSize.Height is the border allowance. Example: a label 15 high
                ' with a client area of 13 and a font whose "0" measures 14 becomes Math.Max(15,
                ' 14 + 2) = 16; a label already tall enough is left as it is.
                lbl.Height = Math.Max(lbl.Height, TextRenderer.MeasureText("0", lbl.Font).Height + lbl.Height - lbl.ClientSize.Height)
            Next
        Next
        ' Repaints the form after the label sizes change.
        Me.Invalidate()
        ' From here on, snapshot and broadcast callbacks are allowed to update the labels.
        mblnLoadCompleted = True

    End Sub

    ''' <summary>
    ''' Form key down event
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmAuctionMBP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Escape also reaches ProcessCmdKey, which closes the form and switches popups.
        If e.KeyCode = Keys.Escape Then
            ' Clears the global reference to this window before closing; the Closing handler then
            ' cancels the close and hides the form.
            gfrmAuctionMBP = Nothing
            Me.Close()

        End If
    End Sub

    ''' <summary>
    ''' OverRidden base function
    ''' This function is used to close the form if the esc key is being pressed
    ''' </summary>
    ''' <param name="msg"></param>
    ''' <param name="keyData"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' Close raises the Closing handler, which cancels it, unsubscribes and hides the form;
        ' returning False afterwards leaves the key unhandled.
        If keyData = Keys.Escape Then
            Me.Close()
            ' When the popup collection exists and key books are not frozen, this window is
            ' removed from the collection before focus moves on; otherwise focus moves without
            ' removing it.
            If gfrmSwitchPopupWinColl IsNot Nothing AndAlso gblnFeezeKeyBooks = False Then
                gfrmSwitchPopupWinColl.Remove(Me)
                ShiftBetweenPopupWindowsOnEscape(True)
            Else
                ShiftBetweenPopupWindows(True)
            End If
            Return False
        ElseIf keyData = Keys.Enter Then
            ' Whether or not gblnCombinedMBP is set, Enter runs btnFind_Click with no sender and
            ' selects the symbol text so the next symbol can be typed over it.
            If mblnIsBtnClicked = False Then
                If gblnCombinedMBP = False Then
                    btnFind_Click(Nothing, Nothing)
                    txtSymbol.SelectAll()
                Else
                    btnFind_Click(Nothing, Nothing)
                    txtSymbol.SelectAll()
                End If
            Else
                mblnIsBtnClicked = False
            End If
        End If
        ' Every key, Enter included, still goes to the base handling.
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    ''' <summary>
    ''' Called when the window is closed. 
    ''' </summary>
    ''' <param name="sender">System.Object</param>
    ''' <param name="e">System.ComponentModel.CancelEventArgs</param>
    ''' <remarks></remarks>
    Private Sub frmAuctionMBP_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        ' The window leaves the popup collection so popup switching no longer lands on it.
        If gfrmSwitchPopupWinColl IsNot Nothing Then
            gfrmSwitchPopupWinColl.Remove(Me)
        End If

        ' if there is any token present then we remove this token and close our ZALVITRO aution message by sending the token string into this function

        CloseZALVITROAuctionMessage(mstrTokenString)

        ' Cleared only after the close message is sent; emptied first, the close would go out with
        ' no token entries.
        mstrTokenString = String.Empty
        ' With an empty tag UpdateData matches no record, so late callbacks cannot refill the
        ' hidden window.
        grpZALVITRO.Tag = ""
        ' Blanks the five depth levels and the form text.
        UpdateZALVITRODataWithZeros()
        ' Clears the title built by GetTitle.
        Me.MyText = ""
        mblnIsZalvitroUpdated = False
        ' Cancelling keeps the instance alive; it is hidden through LetFormClose once this handler
        ' has returned, and can be shown again with a new token string.
        e.Cancel = True

        ' Hide Form. This is being done because clicking Red Button disposes form resulting to improper functioning and Popup form set as nothing
        ' So instead of closing form directly, I uses Hide, and on second click at red put form to invisible by beginInvoke with delegate

        Me.BeginInvoke(New MethodInvoker(AddressOf LetFormClose))
        ' Moves to another popup window, as the Escape key path in ProcessCmdKey does.
        ShiftBetweenPopupWindowsOnEscape(True)

    End Sub

    ''' <summary>
    ''' Form activated
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmAuctionMBP_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

    End Sub

#End Region

#Region "Other Events"

    ''' <summary>
    ''' GO button click event
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFind.Click

        ' Read by ProcessCmdKey so the next Enter does not start a second find.
        mblnIsBtnClicked = True

        'Creating script object to store script selected in the combo

        Dim iScriptBase As Utilities.SecurityBase
        Dim intExchangeId As Integer
        Dim strValidationMsg As String
        Dim strExchange, strMarket, strInstrument As String
        Dim strTokenString As String

        ' The EMS combination check always uses the instrument "ALL".
        strInstrument = "ALL"
        strValidationMsg = ""

        intExchangeId = gobjUtilityEMS.GetExchangeId(cboExchange)
        strExchange = cboExchange.Text.Trim.ToUpper
        strMarket = cboMarket.Text.Trim.ToUpper
        ' An empty market is checked as "Equity"; the Equity test further down still reads the
        ' combo text.
        If strMarket = "" Then
            strMarket = "Equity"
        End If
        'changes for ems combination
        strValidationMsg = gobjUtilityEMS.ValidEMSCombination(strExchange, strInstrument, strMarket)

        'If the validation message is not an empty string then show the error message to user.
        If strValidationMsg <> "" Then
            ' An invalid exchange, instrument and market combination stops the find here with an
            ' information dialog.
            CommonDialog.MyMessage.Show(strValidationMsg, gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Exit Sub
        End If

        ' Only the Equity market with ZALVITRO or NSE proceeds; any other combination returns
        ' without a message.
        If (cboMarket.Text.Trim.ToUpper = Constants.General.SELRANEX_EQUITY.Trim.ToUpper) Then
            If (gobjUtilityEMS.GetExchangeId(cboExchange.Text) = Constants.General.EX_ZALVITRO_VALUE) OrElse (gobjUtilityEMS.GetExchangeId(cboExchange.Text) = Constants.General.EX_NSE_VALUE) Then
                'Create Script object using code,market,instrument and leg ids
                iScriptBase = gobjUtilityScript.GetScript(intExchangeId, gobjUtilityEMS.GetMarketId(strMarket), txtSymbol.Text.Trim.ToUpper, txtSeries.Text.ToUpper)
                ' Symbol and series are tried first. The ZALVITRO scrip code is used only when that
                ' fails, the exchange is ZALVITRO and a code has been entered. mobjZALVITROScripDtls is set
                ' only on this fallback path, and may be set to Nothing.
                If (iScriptBase Is Nothing) Then
                    If (gobjUtilityEMS.GetExchangeId(cboExchange.Text) = Constants.General.EX_ZALVITRO_VALUE AndAlso cboScripCode.Text.Trim.Length > 0) Then
                        iScriptBase = gobjUtilityScript.GetSecurityWithZalvitroScripCode(cboScripCode.Text)
                    End If
                    mobjZALVITROScripDtls = iScriptBase
                End If
                ' A security with token 0 counts as not found, just like Nothing.
                If iScriptBase Is Nothing OrElse iScriptBase.Token = 0 Then
                    CommonDialog.MyMessage.Show("Not a valid Security.", gstrMyTitle, Me.Text, CustomDialogIcons.Warning)
                    Exit Sub
                End If
                ' The doubled separators put market, id and exchange at positions 0, 2 and 4 after
                ' a split on "|". Example: market 1, id 7, exchange NSE gives "1||7||NSE", which
                ' splits into {"1", "", "7", "", "NSE"}.
                strTokenString = iScriptBase.MarketId & "||" & iScriptBase.Id & "||" & strExchange
                ' Passing True makes UpdateMBPUsingTokenString take the previous subscription from
                ' grpZALVITRO.Tag, so finding the security already shown sends neither close nor
                ' open.
                UpdateMBPUsingTokenString(strTokenString, True)

            End If
        End If
    End Sub

#End Region

#End Region

#Region "Methods"

#Region "Get Data"


    ''' <summary>
    ''' Get latest data when button is clicked to open form or when coming from Switch PopWins
    ''' </summary>
    ''' <param name="pstrSegment"></param>
    ''' <param name="pstrExchange"></param>
    ''' <param name="pstrToken"></param>
    ''' <param name="pstrOldMBPToken"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetDataByCallingServlet(ByVal pstrSegment As String, ByVal pstrExchange As String, ByVal pstrToken As String, ByVal pstrOldMBPToken As String) As Boolean
        ' Both arrays have seven slots (0 to 6). Slots 0 to 3 are always filled, slot 4 only in
        ' HTTP mode, and slots 5 and 6 stay Nothing.
        Dim strParameterNames(6), strParameterValues(6) As String
        Dim dlgRespone As HTTPRequestHelper.HTTPHelper.ResponseReturned

        strParameterNames(0) = "marketbypricesegment"
        strParameterValues(0) = pstrSegment

        strParameterNames(1) = "marketbypricesource"
        strParameterValues(1) = pstrExchange

        strParameterNames(2) = "marketbypricetoken"
        strParameterValues(2) = pstrToken

        ' The previous subscription string goes with the snapshot request, as it was before this
        ' window switched.
        strParameterNames(3) = "CloseMBP"
        strParameterValues(3) = pstrOldMBPToken

        ' The MODE=PROXY pair is added only when the client connects over HTTP.
        If gblnConnectOnHTTP = True Then
            strParameterNames(4) = "MODE"
            strParameterValues(4) = "PROXY"

        End If

        Try
            ' Replies come back through RefreshForm, which rejects them until loading has finished
            ' and while no token string is stored.
            dlgRespone = AddressOf RefreshForm
            GetDataFromServer("GetZALVITROAuction", strParameterNames, strParameterValues, False, dlgRespone, False, "")
            ' True means the request was issued without an exception, not that data has arrived;
            ' an exception gives False and nothing is logged.
            Return True

        Catch ex As Exception

            Return False
        End Try

    End Function

    ''' <summary>
    ''' Callback Function to get result from server.
    ''' </summary>
    ''' <param name="pstrResults"></param>
    ''' <remarks></remarks>
    Private Sub RefreshForm(ByVal pstrResults As String)
        ' Replies arriving before the load has finished, or after the window was closed and its
        ' token string cleared, are dropped.
        If mblnLoadCompleted = True Then
            If (mstrTokenString = "") Then Exit Sub

            Dim dlgDataUpdate As DataUpdate
            Dim lobjArraylist As ArrayList
            Dim strScripDtlsArr() As String


            ' Only a reply whose first character is the success flag reaches the labels.
            If (pstrResults.Substring(0, 1) = Constants.General.SUCCESS_FLAG) Then
                lobjArraylist = New ArrayList
                SyncLock lobjArraylist
                    Dim lResult As Boolean
                    lResult = True
                    lobjArraylist = New ArrayList
                    Dim lastHandle As IAsyncResult

                    ' The whole reply becomes one RecordHelper, and UpdateData reads row 1 of it.
                    lobjRH = New RecordSplitter.RecordHelper(pstrResults)
                    lobjArraylist.Add(lobjRH)
                    ' True marks the record as a server snapshot for UpdateData.
                    lobjArraylist.Add(lResult)
                    dlgDataUpdate = AddressOf UpdateData
                    ' Labels must change on the UI thread, so UpdateData is queued with
                    ' BeginInvoke and this thread polls every 5 ms until it has run; the list is
                    ' cleared only after UpdateData has finished reading it.
                    lastHandle = Me.BeginInvoke(dlgDataUpdate, New Object() {lobjArraylist})
                    Do While lastHandle.IsCompleted = False
                        Thread.Sleep(5)
                    Loop
                    Me.EndInvoke(lastHandle)
                    lobjArraylist.Clear()
                End SyncLock

            Else

                ' Any other reply is logged and leaves the labels as they are.
                strScripDtlsArr = pstrResults.Split("|"c)

                If ((strScripDtlsArr IsNot Nothing) AndAlso (strScripDtlsArr.Length >= 1)) Then
                    Logger.WriteLog("frmAuctionMBP.RefreshForm : Error while Loading MBP : Message Received :  " & pstrResults)
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Open Message for ZALVITRO Authoriced Trades
    ''' </summary>
    ''' <param name="pstrTokenString">Token</param>
    ''' <param name="pblnForceFullSendAll">ByVal Force mean true</param>
    ''' <remarks></remarks>
    Public Sub OpenZALVITROAuctionMessage(Optional ByVal pstrTokenString As String = "", Optional ByVal pblnForceFullSendAll As Boolean = False)
        ' Sends the subscription message for a token string, falling back to mstrTokenString when
        ' none is passed. The message has the form "OPENBSEAUCTION|user id|login key|entries",
        ' where the entries come from the parsing below; every exception, parsing included, is
        ' logged and nothing is sent.
        Dim strTokens() As String
        Dim strExchange, strTokenNumber, strNSETokenID, strZALVITROTokenID, strTokenValue, strToken As String
        Dim strSendAllTokens() As String

        Try
            strTokenNumber = ""
            strNSETokenID = ""
            strZALVITROTokenID = ""
            strTokenValue = ""

            ' A blank argument means the window's current subscription.
            If pstrTokenString.Trim.Length > 0 Then
                strToken = pstrTokenString
            Else
                strToken = mstrTokenString
            End If

            If Not strToken.Trim.Length = 0 Then
                ' Builds one "field2^exchange id^field0" entry per "~" part, at most two, joined
                ' by "~". For example, "1||500325||ZALVITRO" gives "500325^", then the exchange id,
                ' then "^1". Each part needs at least five "|" fields; a shorter one throws, the
                ' error is logged, and nothing is sent.
                strTokens = strToken.Split("~"c)
                strSendAllTokens = strTokens(0).Split("|"c)
                strTokenNumber = strSendAllTokens(0)
                strZALVITROTokenID = strSendAllTokens(2)
                strExchange = gobjUtilityEMS.GetExchangeId(strSendAllTokens(4))
                strNSETokenID = (strZALVITROTokenID & "^" & strExchange & "^" & strTokenNumber)
                strTokenValue = strNSETokenID

                'Added for ZALVITRO MBP
                If strTokens.Length = 2 Then
                    strSendAllTokens = strTokens(1).Split("|"c)
                    strTokenNumber = strSendAllTokens(0)
                    strZALVITROTokenID = strSendAllTokens(2)
                    strExchange = gobjUtilityEMS.GetExchangeId(strSendAllTokens(4))
                    strNSETokenID = (strZALVITROTokenID & "^" & strExchange & "^" & strTokenNumber)
                    strTokenValue = strTokenValue & "~" & strNSETokenID
                End If
            End If

            Dim strMsg As New System.Text.StringBuilder
            ' With an empty token string the message still goes out, ending in "|" with no
            ' entries.
            strMsg.Append("OPENBSEAUCTION|")
            strMsg.Append(gobjUtilityLoginDetails.UserId)
            strMsg.Append("|")
            strMsg.Append(gobjUtilityConnParameters.LoginKeyValue)
            strMsg.Append("|")
            strMsg.Append(strTokenValue)

            If strMsg.ToString.Trim <> "" Then
                ' In UDP or MULTICAST broadcast mode the message goes through the heartbeat
                ' socket, otherwise through the receive socket; a socket that is Nothing is
                ' skipped without a log.
                If gstrBroadcastMode = "UDP" Or gstrBroadcastMode = "MULTICAST" Then
                    If Not gobjHBSocket Is Nothing Then
                        gobjHBSocket.send(strMsg.ToString, False)
                    End If
                Else
                    If Not gobjReceiveSocket Is Nothing Then
                        gobjReceiveSocket.send(strMsg.ToString, False)
                    End If
                End If
                ' In HTTP mode the message is also sent over HTTP, in addition to any socket send
                ' above.
                If gblnConnectOnHTTP = True Then
                    SendMSGOverHTTP(strMsg.ToString)
                End If
            Else
                Logger.WriteLog("Open ZALVITROAuction Message was Blank ")
            End If
        Catch ex As Exception
            ' Failures are logged and not rethrown, so callers such as UpdateMBPUsingTokenString
            ' carry on to the snapshot request.
            Logger.WriteLog("Error In Open ZALVITROAuction Message" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Close Message for ZALVITRO Authoriced Trades
    ''' </summary>
    ''' <param name="pstrTokenString">Token</param>
    ''' <param name="pblnForceFullSendAll">ByVal Force mean true</param>
    ''' <remarks></remarks>
    Public Sub CloseZALVITROAuctionMessage(ByVal pstrTokenString As String, Optional ByVal pblnForceFullSendAll As Boolean = False)
        ' Sends the unsubscribe message for a token string, falling back to mstrTokenString when
        ' the argument is blank, in the form "CLOSEBSEAUCTION|user id|login key|entries".
        ' Exceptions are logged and nothing is sent.
        Dim strTokens() As String
        Dim strExchange, strTokenNumber, strNSETokenID, strZALVITROTokenID, strTokenValue, strToken As String
        Dim strSendAllTokens() As String

        Try
            strTokenNumber = ""
            strNSETokenID = ""
            strZALVITROTokenID = ""
            strTokenValue = ""

            If pstrTokenString.Trim.Length > 0 Then
                strToken = pstrTokenString
            Else
                strToken = mstrTokenString
            End If

            If Not strToken.Trim.Length = 0 Then
                ' Uses the same parsing as OpenZALVITROAuctionMessage, so the close names exactly the
                ' entries the open sent for this token string.
                strTokens = strToken.Split("~"c)
                strSendAllTokens = strTokens(0).Split("|"c)
                strTokenNumber = strSendAllTokens(0)
                strZALVITROTokenID = strSendAllTokens(2)
                strExchange = gobjUtilityEMS.GetExchangeId(strSendAllTokens(4))
                strNSETokenID = (strZALVITROTokenID & "^" & strExchange & "^" & strTokenNumber)
                strTokenValue = strNSETokenID

                'Added for ZALVITRO MBP
                If strTokens.Length = 2 Then
                    strSendAllTokens = strTokens(1).Split("|"c)
                    strTokenNumber = strSendAllTokens(0)
                    strZALVITROTokenID = strSendAllTokens(2)
                    strExchange = gobjUtilityEMS.GetExchangeId(strSendAllTokens(4))
                    strNSETokenID = (strZALVITROTokenID & "^" & strExchange & "^" & strTokenNumber)
                    strTokenValue = strTokenValue & "~" & strNSETokenID
                End If

            End If

            Dim strMsg As New System.Text.StringBuilder
            ' Same layout as the open message, so the server sees the same user, login key and
            ' entries.
            strMsg.Append("CLOSEBSEAUCTION|")
            strMsg.Append(gobjUtilityLoginDetails.UserId)
            strMsg.Append("|")
            strMsg.Append(gobjUtilityConnParameters.LoginKeyValue)
            strMsg.Append("|")
            strMsg.Append(strTokenValue)

            If strMsg.ToString.Trim <> "" Then
                ' Routed the same way as the open message: heartbeat socket for UDP or MULTICAST,
                ' receive socket otherwise, plus HTTP when connected that way.
                If gstrBroadcastMode = "UDP" Or gstrBroadcastMode = "MULTICAST" Then
                    If Not gobjHBSocket Is Nothing Then
                        gobjHBSocket.send(strMsg.ToString, False)
                    End If
                Else
                    If Not gobjReceiveSocket Is Nothing Then
                        gobjReceiveSocket.send(strMsg.ToString, False)
                    End If
                End If
                If gblnConnectOnHTTP = True Then
                    SendMSGOverHTTP(strMsg.ToString)
                End If
            Else
                Logger.WriteLog("Close ZALVITROAuction Message was Blank ")
            End If
        Catch ex As Exception
            ' Logged and swallowed, so the Closing handler always goes on to clear its state.
            Logger.WriteLog("Error In Close ZALVITROAuction Message" & ex.Message)
        End Try
    End Sub

#End Region

#Region "Set Control & Data Methods"

    ''' <summary>
    ''' UpdateMBP Function will update MBP window and its data which will call by UDP Data and its msgcode 41
    ''' </summary>
    ''' <param name="pstrMBPmsg">UDPDataString</param>
    ''' <remarks></remarks>
    Public Sub UpdateMBP(ByVal pstrMBPmsg As String)
        ' Entry point for broadcast text. Nothing is done before the load finishes or while no
        ' subscription is stored.
        If Not mblnLoadCompleted Then
            Exit Sub
        End If
        If (String.IsNullOrEmpty(mstrTokenString)) Then Exit Sub

        If Not String.IsNullOrEmpty(pstrMBPmsg) Then
            ' Only text starting with "4141" is handled; anything else is ignored.
            If pstrMBPmsg.Substring(0, 4) = "4141" Then
                Dim dlgDataUpdate As DataUpdate
                Dim lobjArraylist As New ArrayList
                Dim objRH As RecordHelper
                ' Prefixing this record puts the broadcast fields in row 1. UpdateData and
                ' UpdateZALVITROData read that row for both broadcasts and server snapshots.
                pstrMBPmsg = "0|1|54~" & pstrMBPmsg
                objRH = New RecordHelper(pstrMBPmsg)
                lobjArraylist.Add(objRH)
                ' False marks the record as a broadcast for UpdateData.
                lobjArraylist.Add(False)
                dlgDataUpdate = AddressOf UpdateData
                ' Same hand-off as RefreshForm: queue UpdateData on the UI thread and poll every 5
                ' ms so the list and record are released only after it has run.
                Dim lastHandle As IAsyncResult = Me.BeginInvoke(dlgDataUpdate, New Object() {lobjArraylist})

                Do While lastHandle.IsCompleted = False
                    System.Threading.Thread.Sleep(5)
                Loop

                EndInvoke(lastHandle)

                lobjArraylist.Clear()
                lobjArraylist = Nothing
                objRH = Nothing
            End If
        End If
    End Sub

    ''' <summary>
    ''' Update Data for MBP window (from udp, getdata of servlet)
    ''' </summary>
    ''' <param name="pobjArraylist">Details of symbol (as array list) to be updated</param>
    ''' <remarks></remarks>
    Private Sub UpdateData(ByVal pobjArraylist As ArrayList)
        Try
            Dim intCount, intRow As Integer
            Dim strExchangeId, strChangeValue As String

            Dim strScripDtlsArr() As String
            Dim blnIsServletCall As Boolean
            Dim lobjRH As RecordHelper

            ' Index 0 holds the record and index 1 the servlet-or-broadcast flag, as packed by
            ' RefreshForm and UpdateMBP.
            lobjRH = CType(pobjArraylist.Item(0), RecordHelper)
            blnIsServletCall = CType(pobjArraylist.Item(1), Boolean)

            ' Row 1 is the data row in both snapshots and prefixed broadcasts.
            intRow = 1
            intCount = 0

            strScripDtlsArr = mstrTokenString.Split("~"c)

            ' The raw exchange id from the record, compared below with the ZALVITRO id.
            strExchangeId = lobjRH.getField(intRow, AuctionSelranexByPrice1.SOURCE)

            ' Rebuilds the "market||token||exchange" key in the same shape btnFind and
            ' UpdateMBPUsingTokenString store, e.g. "1||500325||ZALVITRO". Case and surrounding spaces
            ' are ignored in the comparison.
            strChangeValue = lobjRH.getField(intRow, AuctionSelranexByPrice1.MARKET) & "||" & lobjRH.getField(intRow, AuctionSelranexByPrice1.TOKEN) & "||" & gobjUtilityEMS.GetExchangeString(lobjRH.getField(intRow, AuctionSelranexByPrice1.SOURCE))
            ' Token OR ScripDtlsArr are coming Same then only update the MBP

            If CStr(grpZALVITRO.Tag).Trim.ToUpper = strChangeValue.Trim.ToUpper Then
                ' A matching record from another exchange changes nothing.
                If strExchangeId = Constants.General.EX_ZALVITRO_VALUE Then
                    UpdateZALVITROData(lobjRH, blnIsServletCall)
                Else
                    Exit Sub
                End If
            End If


        Catch ex As Exception
            ' Any error while reading the record is logged with its stack trace; the labels keep
            ' what they had.
            Logger.WriteLog("Error in UpdateData in AuctionMBP" & ex.StackTrace)
        End Try
    End Sub



    ''' <summary>
    ''' UpdateZALVITROData will update ZALVITRO values into the ZALVITRO group box
    ''' </summary>
    ''' <param name="pobjRH">Record helper to get data</param>
    ''' <param name="pblnIsServletCall">if this call for ZALVITRO group box </param>
    ''' <remarks></remarks>
    Private Sub UpdateZALVITROData(ByVal pobjRH As RecordHelper, ByVal pblnIsServletCall As Boolean, _
    Optional ByVal pblnMCXSelect As Boolean = False, Optional ByVal pblnAllowZero As Boolean = False)
        ' Every field below follows one rule: an empty field leaves its label unchanged, so
        ' partial records keep earlier values; a numeric zero blanks the label unless
        ' pblnAllowZero is True; anything else is shown. Example: offer quantity "0" blanks the
        ' label, "150" shows 150, "" keeps the old text.
        If pobjRH Is Nothing Then Exit Sub
        Dim intCount As Integer
        Dim strValue As String
        Dim strLowestRate As String

        ' Row 1 is the data row of the record.
        intCount = 1
        Try
            strValue = pobjRH.getField(intCount, AuctionSelranexByPrice1.OFFERQTY1).Trim

            If (strValue <> String.Empty) Then
                If (IsNumeric(strValue) AndAlso CDbl(strValue) = 0 AndAlso pblnAllowZero = False) Then
                    lblZALVITROQuantity6.Text = ""
                Else
                    lblZALVITROQuantity6.Text = strValue
                End If
            End If

            ' A non-zero rate is written through CalculatePreffixSuffix and kept as a Double; a
            ' rate that is not numeric makes CDbl throw, and the catch ends the update, leaving
            ' the later fields untouched.
            strValue = pobjRH.getField(intCount, AuctionSelranexByPrice1.CUTOFFRATE1).Trim

            If (strValue <> String.Empty) Then
                If (IsNumeric(strValue) AndAlso CDbl(strValue) = 0 AndAlso pblnAllowZero = False) Then
                    lblZALVITROPrice6.Text = ""
                    lblZALVITROPrice66.Text = ""
                    mdblZALVITROPrice6 = 0
                Else
                    CalculatePreffixSuffix(lblZALVITROPrice6, lblZALVITROPrice66, strValue)
                    mdblZALVITROPrice6 = CDbl(strValue)
                End If
            End If

            strValue = pobjRH.getField(intCount, AuctionSelranexByPrice1.OFFERQTY2).Trim
            If (strValue <> String.Empty) Then
                If (IsNumeric(strValue) AndAlso CDbl(strValue) = 0 AndAlso pblnAllowZero = False) Then
                    lblZALVITROQuantity7.Text = ""
                Else
                    lblZALVITROQuantity7.Text = strValue
                End If
            End If

            strValue = pobjRH.getField(intCount, AuctionSelranexByPrice1.CUTOFFRATE2).Trim
            If (strValue <> String.Empty) Then
                If (IsNumeric(strValue) AndAlso CDbl(strValue) = 0 AndAlso pblnAllowZero = False) Then
                    lblZALVITROPrice7.Text = ""
                    lblZALVITROPrice77.Text = ""
                    mdblZALVITROPrice7 = 0
                Else
                    CalculatePreffixSuffix(lblZALVITROPrice7, lblZALVITROPrice77, strValue)
                    mdblZALVITROPrice7 = CDbl(strValue)
                End If
            End If


            strValue = pobjRH.getField(intCount, AuctionSelranexByPrice1.CUTOFFRATE3).Trim
            If (strValue <> String.Empty) Then
                If (IsNumeric(strValue) AndAlso CDbl(strValue) = 0 AndAlso pblnAllowZero = False) Then
                    lblZALVITROPrice8.Text = ""
                    lblZALVITROPrice88.Text = ""
                    mdblZALVITROPrice8 = 0
                Else
                    CalculatePreffixSuffix(lblZALVITROPrice8, lblZALVITROPrice88, strValue)
                    mdblZALVITROPrice8 = CDbl(strValue)
                End If
            End If

            strValue = pobjRH.getField(intCount, AuctionSelranexByPrice1.OFFERQTY3).Trim
            If (strValue <> String.Empty) Then
                If (IsNumeric(strValue) AndAlso CDbl(strValue) = 0 AndAlso pblnAllowZero = False) Then
                    lblZALVITROQuantity8.Text = ""
                Else
                    lblZALVITROQuantity8.Text = strValue
                End If
            End If

            strValue = pobjRH.getField(intCount, AuctionSelranexByPrice1.CUTOFFRATE4).Trim
            If (strValue <> String.Empty) Then
                If (IsNumeric(strValue) AndAlso CDbl(strValue) = 0 AndAlso pblnAllowZero = False) Then
                    lblZALVITROPrice9.Text = ""
                    lblZALVITROPrice99.Text = ""
                    mdblZALVITROPrice9 = 0
                Else
                    CalculatePreffixSuffix(lblZALVITROPrice9, lblZALVITROPrice99, strValue)
                    mdblZALVITROPrice9 = CDbl(strValue)
                End If
            End If


            strValue = pobjRH.getField(intCount, AuctionSelranexByPrice1.OFFERQTY4).Trim
            If (strValue <> String.Empty) Then
                If (IsNumeric(strValue) AndAlso CDbl(strValue) = 0 AndAlso pblnAllowZero = False) Then
                    lblZALVITROQuantity9.Text = ""
                Else
                    lblZALVITROQuantity9.Text = strValue
                End If
            End If

            strValue = pobjRH.getField(intCount, AuctionSelranexByPrice1.CUTOFFRATE5).Trim
            If (strValue <> String.Empty) Then
                If (IsNumeric(strValue) AndAlso CDbl(strValue) = 0 AndAlso pblnAllowZero = False) Then
                    lblZALVITROPrice10.Text = ""
                    lblZALVITROPrice1010.Text = ""
                    mdblZALVITROPrice10 = 0
                Else
                    CalculatePreffixSuffix(lblZALVITROPrice10, lblZALVITROPrice1010, strValue)
                    mdblZALVITROPrice10 = CDbl(strValue)
                End If
            End If


            strValue = pobjRH.getField(intCount, AuctionSelranexByPrice1.OFFERQTY5).Trim
            If (strValue <> String.Empty) Then
                If (IsNumeric(strValue) AndAlso CDbl(strValue) = 0 AndAlso pblnAllowZero = False) Then
                    lblZALVITROQuantity10.Text = ""
                Else
                    lblZALVITROQuantity10.Text = strValue
                End If
            End If

            ' The QUANTITY1 field feeds the total offered quantity label.
            strValue = pobjRH.getField(intCount, AuctionSelranexByPrice1.QUANTITY1).Trim
            If (strValue <> String.Empty) Then
                If (IsNumeric(strValue) AndAlso CDbl(strValue) = 0 AndAlso pblnAllowZero = False) Then
                    lblTotalOffQtyDisp.Text = ""
                Else
                    lblTotalOffQtyDisp.Text = strValue
                End If
            End If

            ' The lowest offer rate is also needed below to derive the premium or discount.
            strValue = pobjRH.getField(intCount, AuctionSelranexByPrice1.LOWESTOFFERRATE1).Trim
            If (strValue <> String.Empty) Then
                If (IsNumeric(strValue) AndAlso CDbl(strValue) = 0 AndAlso pblnAllowZero = False) Then
                    lblLowestRateDisp.Text = ""
                    lblLowestRateDisp1.Text = ""

                    mdblLowestRateDisp = 0
                Else
                    CalculatePreffixSuffix(lblLowestRateDisp, lblLowestRateDisp1, strValue)
                    mdblLowestRateDisp = CDbl(strValue)
                End If
            End If


            strValue = pobjRH.getField(intCount, AuctionSelranexByPrice1.LASTTRADEPRICE1).Trim 'for LTP
            strLowestRate = pobjRH.getField(intCount, AuctionSelranexByPrice1.LOWESTOFFERRATE1).Trim 'for Lowest Rate
            ' Premium or discount is last traded price minus lowest offer rate, worked in Decimal.
            ' Example: "101.50" and "100.25" give "1.25", whose two decimals keep it in one label.
            ' If either field is empty or not a number the conversion throws, and the catch ends
            ' the update before the LTP, floor, ceiling and auction quantity fields.
            strValue = Convert.ToString(Convert.ToDecimal(strValue) - Convert.ToDecimal(strLowestRate))
            If (strValue <> String.Empty) Then
                If (IsNumeric(strValue) AndAlso CDbl(strValue) = 0 AndAlso pblnAllowZero = False) Then
                    lblPremDiscDisp.Text = ""
                    lblPremDiscDisp1.Text = ""
                Else
                    CalculatePreffixSuffix(lblPremDiscDisp, lblPremDiscDisp1, strValue)
                End If
            End If

            ' The last traded price is read again for its own label and kept in mdblBSELTP.
            strValue = pobjRH.getField(intCount, AuctionSelranexByPrice1.LASTTRADEPRICE1).Trim
            If (strValue <> String.Empty) Then
                If (IsNumeric(strValue) AndAlso CDbl(strValue) = 0 AndAlso pblnAllowZero = False) Then
                    lblLtpDisp.Text = ""
                    lblLtpDisp1.Text = ""
                    mdblBSELTP = 0
                Else
                    CalculatePreffixSuffix(lblLtpDisp, lblLtpDisp1, strValue)
                    mdblBSELTP = CDbl(strValue)
                End If
            End If

            strValue = pobjRH.getField(intCount, AuctionSelranexByPrice1.FLOOREPRICE1).Trim
            If (strValue <> String.Empty) Then
                If (IsNumeric(strValue) AndAlso CDbl(strValue) = 0 AndAlso pblnAllowZero = False) Then
                    lblFloorRateDisp.Text = ""
                    lblFloorRateDisp1.Text = ""
                Else
                    CalculatePreffixSuffix(lblFloorRateDisp, lblFloorRateDisp1, strValue)
                End If
            End If

            strValue = pobjRH.getField(intCount, AuctionSelranexByPrice1.CEILPRICE1).Trim
            If (strValue <> String.Empty) Then
                If (IsNumeric(strValue) AndAlso CDbl(strValue) = 0 AndAlso pblnAllowZero = False) Then
                    lblCeilingRateDisp.Text = ""
                    lblCeilingRateDisp1.Text = ""
                Else
                    CalculatePreffixSuffix(lblCeilingRateDisp, lblCeilingRateDisp1, strValue)
                End If
            End If
            ' Set once floor and ceiling have been written; from now on CalculatePreffixSuffix
            ' stops widening a prefix label whose suffix label is already hidden.
            mblnAddedPreffixWidth = True
            ' Cumulative quantity fills the auction quantity label, blanked when zero under the
            ' same rule.
            strValue = pobjRH.getField(intCount, AuctionSelranexByPrice1.CUMULATIVEQTY1).Trim
            If (strValue <> String.Empty) Then
                If (IsNumeric(strValue) AndAlso CDbl(strValue) = 0 AndAlso pblnAllowZero = False) Then
                    lblAuctionQtyDisp.Text = ""

                Else
                    lblAuctionQtyDisp.Text = strValue

                End If
            End If

        Catch ex As Exception
            Logger.WriteLog("Error In UpdateZALVITROData : " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Function would calulate the preff-suff value for values to be shown.
    ''' </summary>
    ''' <param name="pobjPreffixlbl">Control1 to be changed</param>
    ''' <param name="pobjSuffixlbl">Control2 to be changed</param>
    ''' <param name="pstrValue"> value to show</param>
    ''' <remarks></remarks>
    Private Sub CalculatePreffixSuffix(ByRef pobjPreffixlbl As Label, ByRef pobjSuffixlbl As Label, ByVal pstrValue As String)
        ' Shows a value across two labels when it has four or more characters after its first ".":
        ' the last gintHighlightedDecInMBPMW characters go to the suffix label and the rest to the
        ' prefix label. Example with gintHighlightedDecInMBPMW = 2: "1234.5678" shows "1234.56"
        ' and "78". Shorter values go whole into the prefix label. Any exception is swallowed,
        ' leaving whatever had already been set.
        Try
            Dim strDecimal As String = pstrValue.Substring(pstrValue.IndexOf(".") + 1, pstrValue.Length - pstrValue.IndexOf(".") - 1)

            If strDecimal.Trim.Length >= 4 Then
                Dim strPreffixValue As String = pstrValue.Substring(0, pstrValue.Length - gintHighlightedDecInMBPMW).Trim
                Dim strSuffixValue As String = pstrValue.Substring(pstrValue.Length - gintHighlightedDecInMBPMW, gintHighlightedDecInMBPMW).Trim

                ' The split layout uses fixed widths of 44 and 45 for the prefix and suffix
                ' labels.
                pobjPreffixlbl.Width = 44
                pobjSuffixlbl.Visible = True
                pobjSuffixlbl.Width = 45
                pobjPreffixlbl.Text = strPreffixValue
                pobjSuffixlbl.Text = strSuffixValue
            Else
                ' Before the first full update, or while the suffix label is still visible, the
                ' prefix label takes over the suffix width (44 + 45 = 89 after a split) and the
                ' suffix is hidden.
                If mblnAddedPreffixWidth = False OrElse pobjSuffixlbl.Visible = True Then
                    pobjPreffixlbl.Width += pobjSuffixlbl.Width
                    pobjSuffixlbl.Visible = False
                End If
                pobjPreffixlbl.Text = pstrValue
            End If
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Sub used to update the MBP using getData. This sub calls the subroutine UpdateMBPUsingTokenString.
    ''' </summary>
    ''' <param name="pstrTokenString">TokenString in format index1 || index2^exchange~index1 || index2^exchange e.g. 1||1||1</param>
    ''' <param name="pblnByPassToggle">Bypass the toggle buttons clicks (combined button and exchnage buttons)</param>
    ''' <param name="pblnRightSideServletCall">If this call is for right side MBP (combined MBP)</param>
    Public Sub UpdateMBPUsingTokenString(ByVal pstrTokenString As String, Optional ByVal pblnByPassToggle As Boolean = False, Optional ByVal pblnRightSideServletCall As Boolean = False, Optional ByVal pblnCalledByF6 As Boolean = False)
        ' Subscribes the window to a token string of one or two "~" parts, each
        ' "market||token||exchange". For each part with a valid exchange it fills the search
        ' controls, stores the string, sends the needed close and open messages and requests a
        ' snapshot; the title and grid lines are refreshed afterwards.
        Dim strPrevTokenString As String = ""
        Dim strSymbolArr(), strTokens() As String
        Dim strNewPrevTokenString As String = ""
        Dim strPrevSendTokenString As String = ""
        Dim strExchange, strMarket As String
        Dim strToken As String
        Dim intCount As Integer

        ' An empty token string changes nothing.
        If pstrTokenString <> "" Then

            ' The string as given is kept for comparison with the previous subscription and for
            ' the open message.
            strPrevTokenString = pstrTokenString
            strTokens = pstrTokenString.Split("~"c)

            ' With pblnByPassToggle the previous subscription is taken from grpZALVITRO.Tag, or left
            ' empty for a right-side call. Otherwise it comes from mstrTokenString.
            If pblnByPassToggle = True Then
                If pblnRightSideServletCall = False Then strNewPrevTokenString = CStr(grpZALVITRO.Tag)
                If grpZALVITRO.Visible = True Then
                End If
            Else
                strNewPrevTokenString = mstrTokenString
            End If

            ' Cleared first so that, if the first part's exchange is invalid, UpdateData matches
            ' no record.
            grpZALVITRO.Tag = ""


            For intCount = 0 To strTokens.Length - 1

                ' Split on "|", the doubled separators leave market at index 0, token at index 2
                ' and exchange text at index 4.
                strSymbolArr = strTokens(intCount).Split("|"c)
                strMarket = strSymbolArr(0)

                strToken = strSymbolArr(2)
                strExchange = gobjUtilityEMS.GetExchangeId(strSymbolArr(4))

                If gobjUtilityEMS.IsValidExchange(strExchange) = True Then
                    ' The first part becomes the key that UpdateData compares records against.
                    If intCount = 0 Then grpZALVITRO.Tag = strTokens(0)

                    ' The first part fills the exchange, market, symbol and series controls; the
                    ' second part, or any part of a right-side call, goes through with False,
                    ' which returns at once.
                    If intCount = 0 AndAlso pblnRightSideServletCall = False Then
                        SetValuesToControl(True, CInt(strExchange), strMarket, strToken)
                    ElseIf intCount = 1 OrElse pblnRightSideServletCall Then
                        SetValuesToControl(False, CInt(strExchange), strMarket, strToken)
                    End If

                    ' An empty exchange field is replaced with "2" in the part, in the local id
                    ' and at the end of pstrTokenString, which then feeds the title.
                    If strSymbolArr(4) = "" Then
                        pstrTokenString &= "2"
                        strSymbolArr(4) = "2"
                        strExchange = "2"
                    End If

                    ' A part missing market, token or exchange leaves the stored subscription and
                    ' sends nothing for that part.
                    If strMarket.Trim.Length = 0 OrElse strToken.Trim.Length = 0 OrElse strExchange.Trim.Length = 0 Then

                        If mstrTokenString Is Nothing Or mstrTokenString.Trim.Length = 0 Then
                            mstrTokenString = ""
                        End If
                    Else
                        ' The stored subscription is rebuilt from at most the first two parts.
                        If strTokens.Length = 1 Then
                            mstrTokenString = strTokens(0)
                        ElseIf strTokens.Length = 2 Then
                            mstrTokenString = strTokens(0) & "~" & strTokens(1)
                        End If

                        ' Only on the last part is the previous subscription closed, and only when
                        ' it differs from the new stored string.
                        If Not intCount = strTokens.Length - 1 Then
                        Else
                            If (strNewPrevTokenString <> String.Empty) AndAlso (strNewPrevTokenString <> mstrTokenString) Then 'only if it is not the same token string as previous one
                                CloseZALVITROAuctionMessage(strNewPrevTokenString)
                            End If
                        End If

                        ' The first part of a left-side call blanks the five depth levels before
                        ' the snapshot arrives; the MCX or DGCX branch passes True for
                        ' pblnMCxSelect.
                        If intCount = 0 AndAlso pblnRightSideServletCall = False Then
                            mblnIsZalvitroUpdated = False
                            ' To clear all value in MBP window
                            If (strExchange = Constants.General.EX_MCX_VALUE OrElse strExchange = Constants.General.EX_DGCX_VALUE) Then
                                UpdateZALVITRODataWithZeros(True)
                            Else
                                UpdateZALVITRODataWithZeros()
                            End If
                        End If

                        If Not intCount = strTokens.Length - 1 Then
                        Else
                            ' The open goes out only on the last part and only when the new string
                            ' differs from the previous one. Example: finding the security already
                            ' shown makes both equal, so neither close nor open is sent, but a
                            ' fresh snapshot is still requested.
                            If (strPrevTokenString <> strNewPrevTokenString) Then
                                OpenZALVITROAuctionMessage(strPrevTokenString)
                            End If
                        End If
                        ' Calling Servlet Method to pull initial snapshot
                        GetDataByCallingServlet(strMarket, strExchange, strToken, strNewPrevTokenString)
                    End If
                End If
            Next
            ' The title is built from pstrTokenString, including any "2" appended above.
            Me.MyText = "Market Depth as per ECAST" & " - " & GetTitle(pstrTokenString)
            ' Reapplies depth colours and updates grid lines if the shared setting changed.
            DetermingGridLines()
        End If
    End Sub

    ''' <summary>
    ''' Function used to create title
    ''' </summary>
    ''' <param name="pstrTokenString">Token string to fetch name or symbol</param>
    ''' <returns>title string</returns>
    ''' <remarks></remarks>
    Private Function GetTitle(ByVal pstrTokenString As String) As String
        ' Builds the window title from each "~" part of a token string, ending each entry with "
        ' -  ". ZALVITRO or NSE equity gives exchange, symbol and series, with the token in
        ' brackets for ZALVITRO; anything else gives exchange, instrument, symbol, expiry, strike
        ' and option type. Any exception yields an empty title.
        Dim objCBase As Utilities.ContractBase
        Dim strTitle As New System.Text.StringBuilder
        Dim objScripBase As Utilities.SecurityBase
        Dim strTokenNo As String
        Dim strExchangeId, strMarketId As String


        Dim strMainToken() As String
        Dim intCount As Integer
        Dim strTokenArry() As String

        Try

            strMainToken = pstrTokenString.Split("~"c)

            For intCount = 0 To strMainToken.Length - 1
                strTokenArry = strMainToken(intCount).Split("|"c)

                strMarketId = strTokenArry(0)
                strTokenNo = strTokenArry(2)
                strExchangeId = gobjUtilityEMS.GetExchangeId(strTokenArry(4))
                ' An empty exchange field falls back to "2", as in UpdateMBPUsingTokenString.
                If strTokenArry(4) = "" Then
                    strTokenArry(4) = "2"
                    strExchangeId = "2"
                End If


                ' Parts with an invalid exchange add nothing to the title, not even the separator.
                If (gobjUtilityEMS.IsValidExchange(strExchangeId) = True) Then

                    If strMarketId = Constants.General.SELRANEX_EQUITY_VALUE AndAlso _
                    (strExchangeId = Constants.General.EX_ZALVITRO_VALUE OrElse strExchangeId = Constants.General.EX_NSE_VALUE) Then
                        strTitle.Append(" ")
                        strTitle.Append(gobjUtilityEMS.GetExchangeString(strExchangeId))
                        strTitle.Append(" ")
                        ' Looked up by exchange, token and market; an unknown security still
                        ' leaves the exchange name in the title.
                        objScripBase = gobjUtilityScript.GetScript(Integer.Parse(strExchangeId), CLng(strTokenNo), Integer.Parse(strMarketId))
                        If Not objScripBase Is Nothing Then
                            strTitle.Append(objScripBase.Symbol & " " & objScripBase.Series)
                            If (strExchangeId = Constants.General.EX_ZALVITRO_VALUE) Then
                                strTitle.Append(" ( " & objScripBase.Token & " ) ")
                            End If
                        End If
                    Else
                        ' Otherwise gets the instruments object of the selected Script 
                        objCBase = gobjUtilityScript.GetScript(Integer.Parse(strExchangeId), CLng(strTokenNo), Integer.Parse(strMarketId))

                        If (Not (objCBase Is Nothing)) Then
                            strTitle.Append(" ")
                            strTitle.Append(gobjUtilityEMS.GetExchangeString(strExchangeId))
                            strTitle.Append(" ")
                            strTitle.Append(objCBase.InstrumentName & " ")
                            strTitle.Append(objCBase.Symbol & " ")
                            strTitle.Append(objCBase.DisplayExpiryDate & " ")
                            If objCBase.StrikePrice.ToString.Trim.Length > 0 Then
                                If CDbl(objCBase.StrikePrice.ToString.Trim) > 0 Then
                                    If strExchangeId = Constants.General.EX_NSE_VALUE Then
                                        ' A positive NSE strike is divided by 100 before display,
                                        ' e.g. 250000 shows as 2500; other exchanges show it as
                                        ' stored, and a strike of 0 is left out.
                                        strTitle.Append(objCBase.StrikePrice / 100 & " ")
                                    Else
                                        strTitle.Append(objCBase.StrikePrice & " ")
                                    End If
                                End If
                            End If
                            strTitle.Append(objCBase.OptionType)
                        End If
                    End If
                    strTitle.Append("  -  ")
                End If
            Next
            ' Each "&" is doubled so it shows literally instead of being taken as an access-key
            ' marker.
            Return (strTitle.ToString.Replace("&", "&&"))
        Catch ex As Exception
            Return ("")
        End Try
    End Function


#Region "Color & Gridline Setting for ZALVITRO MBP-WINDOW"

    ''' <summary>
    ''' Colours are stored as ARGB integers. Every depth label, the five quantities and the ten rate
    ''' halves, gets the sell back and fore colours.
    ''' </summary>
    Private Sub ApplyColorToBuySell()
        Dim clrTempBuyBackColor As Color = Color.FromArgb(CInt(gobjMBPBuyBackColor))
        Dim clrTempSellBackColor As Color = Color.FromArgb(CInt(gobjMBPSellBackColor))
        Dim clrTempBuyForeColor As Color = Color.FromArgb(CInt(gobjMBPBuyForeColor))
        Dim clrTempSellForeColor As Color = Color.FromArgb(CInt(gobjMBPSellForeColor))

        lblZALVITROQuantity6.BackColor = clrTempSellBackColor
        lblZALVITROQuantity7.BackColor = clrTempSellBackColor
        lblZALVITROQuantity8.BackColor = clrTempSellBackColor
        lblZALVITROQuantity9.BackColor = clrTempSellBackColor
        lblZALVITROQuantity10.BackColor = clrTempSellBackColor

        lblZALVITROPrice6.BackColor = clrTempSellBackColor
        lblZALVITROPrice66.BackColor = clrTempSellBackColor
        lblZALVITROPrice7.BackColor = clrTempSellBackColor
        lblZALVITROPrice77.BackColor = clrTempSellBackColor
        lblZALVITROPrice8.BackColor = clrTempSellBackColor
        lblZALVITROPrice88.BackColor = clrTempSellBackColor
        lblZALVITROPrice9.BackColor = clrTempSellBackColor
        lblZALVITROPrice99.BackColor = clrTempSellBackColor
        lblZALVITROPrice10.BackColor = clrTempSellBackColor
        lblZALVITROPrice1010.BackColor = clrTempSellBackColor

        lblZALVITROQuantity6.ForeColor = clrTempSellForeColor
        lblZALVITROQuantity7.ForeColor = clrTempSellForeColor
        lblZALVITROQuantity8.ForeColor = clrTempSellForeColor
        lblZALVITROQuantity9.ForeColor = clrTempSellForeColor
        lblZALVITROQuantity10.ForeColor = clrTempSellForeColor

        lblZALVITROPrice6.ForeColor = clrTempSellForeColor
        lblZALVITROPrice66.ForeColor = clrTempSellForeColor
        lblZALVITROPrice7.ForeColor = clrTempSellForeColor
        lblZALVITROPrice77.ForeColor = clrTempSellForeColor
        lblZALVITROPrice8.ForeColor = clrTempSellForeColor
        lblZALVITROPrice88.ForeColor = clrTempSellForeColor
        lblZALVITROPrice9.ForeColor = clrTempSellForeColor
        lblZALVITROPrice99.ForeColor = clrTempSellForeColor
        lblZALVITROPrice10.ForeColor = clrTempSellForeColor
        lblZALVITROPrice1010.ForeColor = clrTempSellForeColor
    End Sub

    ''' <summary>
    ''' This would determine whether the grid lines are to be shown or not
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DetermingGridLines()

        ' Colours are reapplied on every call, before the grid-line check.
        ApplyColorToBuySell()

        ' mblnShowHeaderStat remembers the setting last applied, so lines change only when
        ' HideGridLines differs from it. This matters because setHideGridLines appends ":" to
        ' header labels on each run; without the guard repeated calls would stack colons. Example:
        ' HideGridLines True with the state False hides once, then later calls do nothing.
        If HideGridLines = True AndAlso mblnShowHeaderStat = False Then
            mblnShowHeaderStat = HideGridLines
            HideShowHeaders(False)
            setHideGridLines()
            mblnGridHide = True

        ElseIf HideGridLines = False AndAlso mblnShowHeaderStat = True Then
            mblnShowHeaderStat = HideGridLines
            HideShowHeaders(True)
            setShowGridLines()
            mblnGridHide = False
        End If
    End Sub

    ''' <summary>
    ''' command to show the headers
    ''' </summary>
    ''' <param name="pblnvalue">Boolean for showing header</param>
    ''' <remarks></remarks>
    Private Sub HideShowHeaders(ByVal pblnvalue As Boolean)
        'Management of headers
        lblZALVITROSellPrice.Visible = pblnvalue
        ' Shows or hides both column headers together.
        lblZALVITROSellQty.Visible = pblnvalue
    End Sub

    ''' <summary>
    ''' Turnes on the grid lines for each Label to be shown in the control
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub setShowGridLines()
        'settign up the border style

        lblZALVITROSellPrice.BorderStyle = BorderStyle.FixedSingle
        lblZALVITROSellQty.BorderStyle = BorderStyle.FixedSingle

        Dim ctlControl As Control
        ' Only labels in pnlSearch with a non-empty Tag are styled: Tag "2" is a bold silver
        ' header with every ":" removed, Tag "1" gets white and Tag "11" WhiteSmoke.
        For Each ctlControl In pnlSearch.Controls


            'showing the grid lines
            If (ctlControl.GetType Is GetType(Label)) AndAlso (ctlControl.Tag <> "") Then
                If (ctlControl.Tag = "2") Then
                    CType(ctlControl, Label).Font = New Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
                    CType(ctlControl, Label).BackColor = System.Drawing.Color.Silver
                    CType(ctlControl, Label).Text = CType(ctlControl, Label).Text.Replace(":", "")
                End If
                If (ctlControl.Tag = "1") Then CType(ctlControl, Label).BackColor = System.Drawing.Color.White
                If (ctlControl.Tag = "11") Then CType(ctlControl, Label).BackColor = System.Drawing.Color.WhiteSmoke
            End If
        Next
    End Sub

    ''' <summary>
    ''' Turnes off the grid lines for each Label to be shown in the control
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub setHideGridLines()
        ''Setting up the border style

        lblZALVITROSellPrice.BorderStyle = BorderStyle.None
        lblZALVITROSellQty.BorderStyle = BorderStyle.None
        Dim ctlControl As Control
        ' Styles the same tagged labels back: no border, the panel's back colour, and for Tag "2"
        ' a regular font with one ":" appended, which setShowGridLines strips again.
        For Each ctlControl In pnlSearch.Controls

            ''Shaving off the additional grid lines by setting the border style to none 
            If (ctlControl.GetType Is GetType(Label)) AndAlso (ctlControl.Tag <> "") Then
                CType(ctlControl, Label).BorderStyle = BorderStyle.None
                CType(ctlControl, Label).BackColor = Me.pnlSearch.BackColor
                If ctlControl.Tag = "2" Then
                    CType(ctlControl, Label).Font = New Font("Verdana", 8.25!, FontStyle.Regular)
                    CType(ctlControl, Label).Text = CType(ctlControl, Label).Text & ":"
                End If
            End If
        Next
    End Sub

#End Region

    ''' <summary>
    ''' For Setting Value from getData
    ''' </summary>
    ''' <param name="pblnZalvitroOrNse">Is it zalvitro call or nse call</param>
    ''' <param name="pintExchangeId">Exchange Id of symbol</param>
    ''' <param name="pstrMarketId">Market Id of symbol</param>
    ''' <param name="pstrToken">Token number of token</param>
    ''' <remarks></remarks>
    Private Sub SetValuesToControl(ByVal pblnZalvitroOrNse As Boolean, ByVal pintExchangeId As Integer, ByVal pstrMarketId As String, ByVal pstrToken As String)
        ' Only a call with True updates anything; False returns at once.
        If pblnZalvitroOrNse Then
            ' The combos get the names for the given exchange and market ids.
            cboExchange.Text = gobjUtilityEMS.GetExchangeString(pintExchangeId.ToString)
            cboMarket.Text = gobjUtilityEMS.GetMarketString(pstrMarketId.ToString)
            If pstrMarketId = Constants.General.SELRANEX_EQUITY_VALUE Then
                ' Exchange id 0 is accepted alongside ZALVITRO and NSE. Only a call with pblnZalvitroOrNse
                ' True changes the controls.
                If pintExchangeId = Constants.General.EX_ZALVITRO_VALUE _
                OrElse pintExchangeId = Constants.General.EX_NSE_VALUE _
                OrElse pintExchangeId = 0 Then
                    pnlSecuritySearch.Visible = True
                    ' The security is found by token, and symbol, series and the stored security
                    ' are updated only when it exists.
                    Dim objScriptBase As Utilities.SecurityBase = gobjUtilityScript.GetScript(Integer.Parse(CStr(pintExchangeId)), CLng(pstrToken), Integer.Parse(pstrMarketId))
                    If Not objScriptBase Is Nothing Then
                        If pintExchangeId = Constants.General.EX_ZALVITRO_VALUE Then
                            txtSymbol.Choices = gobjZALVITRO_EQ_Symbols
                            ' For ZALVITRO the scrip code combo shows the security's token.
                            cboScripCode.Text = objScriptBase.Token
                        Else
                            txtSymbol.Choices = gobjNSE_EQ_Symbols
                        End If
                        mobjZALVITROScripDtls = objScriptBase
                        txtSymbol.Text = objScriptBase.Symbol
                        txtSeries.Text = objScriptBase.Series
                    End If
                Else
                    Exit Sub
                End If
            End If
        Else
            Exit Sub

        End If
    End Sub

    ''' <summary>
    ''' To Setting Zeros into the ZALVITRO MBP Windows
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub UpdateZALVITRODataWithZeros(Optional ByVal pblnMCxSelect As Boolean = False, Optional ByVal pblnInitializeWithZeros As Boolean = False)

        ' Clears the form text and the five numeric rates, then the five depth levels; totals,
        ' lowest rate, LTP, floor, ceiling and auction quantity keep their text.
        Me.Text = ""
        mdblZALVITROPrice6 = 0
        mdblZALVITROPrice7 = 0
        mdblZALVITROPrice8 = 0
        mdblZALVITROPrice9 = 0
        mdblZALVITROPrice10 = 0

        ' By default the labels are blanked; with pblnInitializeWithZeros True the rates show
        ' "0.00" and the quantities 0.
        If pblnInitializeWithZeros = False Then

            lblZALVITROPrice6.Text = ""
            lblZALVITROPrice66.Text = ""
            lblZALVITROQuantity6.Text = ""
            lblZALVITROPrice7.Text = ""
            lblZALVITROPrice77.Text = ""
            lblZALVITROQuantity7.Text = ""
            lblZALVITROPrice8.Text = ""
            lblZALVITROPrice88.Text = ""
            lblZALVITROQuantity8.Text = ""
            lblZALVITROPrice9.Text = ""
            lblZALVITROPrice99.Text = ""
            lblZALVITROQuantity9.Text = ""
            lblZALVITROPrice10.Text = ""
            lblZALVITROPrice1010.Text = ""
            lblZALVITROQuantity10.Text = ""

        Else
            lblZALVITROPrice6.Text = "0.00"
            lblZALVITROPrice66.Text = "0.00"
            lblZALVITROQuantity6.Text = 0
            lblZALVITROPrice7.Text = "0.00"
            lblZALVITROPrice77.Text = "0.00"
            lblZALVITROQuantity7.Text = 0
            lblZALVITROPrice8.Text = "0.00"
            lblZALVITROPrice88.Text = "0.00"
            lblZALVITROQuantity8.Text = 0
            lblZALVITROPrice9.Text = "0.00"
            lblZALVITROPrice99.Text = "0.00"
            lblZALVITROQuantity9.Text = 0
            lblZALVITROPrice10.Text = "0.00"
            lblZALVITROPrice1010.Text = "0.00"
            lblZALVITROQuantity10.Text = 0


        End If
    End Sub

    ''' <summary>
    ''' Script Code selection changed of Scripcode combo.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cboScripCode_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboScripCode.SelectedIndexChanged
        Dim objScriptBase As Utilities.SecurityBase
        ' Runs only when an item is selected; typed text with no selection leaves symbol and
        ' series alone.
        If cboScripCode.SelectedIndex > -1 Then
            txtSymbol.Text = ""
            txtSeries.Text = ""
            ' Goes through the per-form cache, so a repeated code is looked up once.
            objScriptBase = GetSecurityFromZalvitroScripCode(cboScripCode.Text)
            If Not objScriptBase Is Nothing Then
                txtSymbol.Text = objScriptBase.Symbol
                txtSeries.Text = objScriptBase.Series
            Else
                txtSymbol.Text = ""
                txtSeries.Text = ""
            End If
        End If

    End Sub

    ''' <summary>
    ''' Get the scripdetails from scripcode
    ''' </summary>
    ''' <param name="pstrZalvitroScripCode">ZALVITRO ScripCode</param>
    ''' <returns>Script Base Object</returns>
    ''' <remarks></remarks>
    Private Function GetSecurityFromZalvitroScripCode(ByVal pstrZalvitroScripCode As String) As Utilities.SecurityBase
        Try
            Dim iScriptBase As Utilities.SecurityBase
            ' A code that is not an integer throws here; the catch logs it and the function
            ' returns Nothing.
            Dim iCode As Integer = Integer.Parse(pstrZalvitroScripCode)

            ' The cache is created on first use.
            If mobjZalvitroScripts Is Nothing Then
                mobjZalvitroScripts = New System.Collections.Hashtable
            End If

            ' Keyed by the parsed integer, so "0500" and "500" share one entry.
            If mobjZalvitroScripts.Contains(iCode) Then
                iScriptBase = CType(mobjZalvitroScripts.Item(iCode), Utilities.SecurityBase)
                Return iScriptBase
            Else
                ' Only found securities are cached; a code that resolves to Nothing is looked up
                ' again on the next call.
                iScriptBase = gobjUtilityScript.GetSecurityWithZalvitroScripCode(pstrZalvitroScripCode)
                If Not iScriptBase Is Nothing Then
                    mobjZalvitroScripts.Add(iCode, iScriptBase)
                    Return iScriptBase
                End If
            End If

        Catch ex As Exception
            Logger.WriteLog("Error in GetSecurityFromZalvitroScripCode : " & ex.Message)
        End Try

        Return Nothing
    End Function

    ''' <summary>
    ''' Symbol selection changed in Symbol combo.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub txtSymbol_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSymbol.SelectedIndexChanged
        ' Exchange and market ids are read from the combo texts each time the symbol changes.
        Dim strExchId As String = gobjUtilityEMS.GetExchangeId(cboExchange.Text)
        Dim strMarketId As String = gobjUtilityEMS.GetMarketId(cboMarket.Text)
        ' Only a ZALVITRO equity symbol fills the scrip code; for other combinations the code box keeps
        ' its text.
        If (strExchId = Constants.General.EX_ZALVITRO_VALUE AndAlso strMarketId = Constants.General.SELRANEX_EQUITY_VALUE) Then
            ' Looked up by symbol together with whatever series is currently in the series box.
            Dim objScript As Utilities.IScript = gobjUtilityScript.GetScript(CInt(strExchId), CInt(strMarketId), txtSymbol.Text, txtSeries.Text)
            If Not objScript Is Nothing Then
                cboScripCode.Text = objScript.Token
            End If
        End If
    End Sub

    ''' <summary>
    ''' Set Close the current form / window
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LetFormClose()
        ' Hides instead of closing; queued with BeginInvoke from the Closing handler, it runs
        ' after that handler has cancelled the close.
        Me.Hide()

    End Sub
#End Region

#End Region

End Class
