' Lists auctions for one exchange by sending exchange, symbol and series filters to a server and
' filling the inherited list control with the reply. FindAuctions leads to
' GetDataByCallingServlet, which builds parallel name and value arrays, disables Find and hands
' RefreshForm to GetDataFromServer as the reply callback. RefreshForm moves to the UI thread,
' parses the reply, then either shows the server's error or fills the list, and finally re-enables
' Find. The request, the list's screen id, the title and ToString all read the shared
' mstrExchangeId. Picking a row publishes its symbol, series and token into global variables, and
' Modify opens frmModifyAuction for the single checked row.
Imports System.ComponentModel
Imports GUI.cmpFunctions
Imports RecordSplitter
Imports Constants
Imports Constants.General
Imports Infrastructure
Imports CommonDialog

Public Class frmListAuction
    ''' <summary>
    ''' The enum values index the two parallel arrays below, so Exchange is 0, Symbol is 1 and
    ''' Series is 2.
    ''' </summary>
    Public Enum Auctions_Fetch_List
        Exchange
        Symbol
        Series
    End Enum
    ''' <summary>
    ''' Names and values are paired by index. Each array has six slots, 0 to 5, but only slots 0 to
    ''' 2 are ever written.
    ''' </summary>
    Private mstrListAuctionParameters(5) As String
    Private mstrListAuctionValues(5) As String
    ''' <summary>
    ''' Starts as ZALVITRO, so the first screen id and search use it unless ExchangeId is set before
    ''' Load runs.
    ''' </summary>
    Private mstrExchangeId As String = EX_ZALVITRO_VALUE

    ''' <summary>
    ''' Only issues the request. The list is filled later, when RefreshForm receives the reply.
    ''' </summary>
    Public Sub FindAuctions()
        GetDataByCallingServlet()
    End Sub

    ''' <summary>
    ''' The setter also switches the list's screen id, so the column layout follows the exchange.
    ''' </summary>
    Public Property ExchangeId() As String
        Get
            Return mstrExchangeId
        End Get

        Set(ByVal Value As String)
            mstrExchangeId = Value
            SetListViewScreenId()
        End Set
    End Property

    Public Sub SetListViewScreenId()
        ' Exchanges other than ZALVITRO and NSE leave the current ScreenId unchanged.
        If mstrExchangeId = EX_ZALVITRO_VALUE Then
            ctlInheritedList.ScreenId = ScreenConstants.SCREEN_LIST_AUCTIONS_ZALVITRO
        ElseIf mstrExchangeId = EX_NSE_VALUE Then
            ctlInheritedList.ScreenId = ScreenConstants.SCREEN_LIST_AUCTIONS_NSE
        End If
    End Sub

    ''' <summary>
    ''' Returns True as soon as the request has been handed off, not when data arrives. It returns
    ''' False only if issuing the request throws.
    ''' </summary>
    Private Function GetDataByCallingServlet() As Boolean
        mstrListAuctionParameters(Auctions_Fetch_List.Exchange) = SearchConstants.PARAMEXCHANGE
        mstrListAuctionValues(Auctions_Fetch_List.Exchange) = mstrExchangeId
        mstrListAuctionParameters(Auctions_Fetch_List.Symbol) = SearchConstants.PARAMSYMBOL
        mstrListAuctionValues(Auctions_Fetch_List.Symbol) = txtSymbol.Text
        mstrListAuctionParameters(Auctions_Fetch_List.Series) = SearchConstants.PARAMSERIES
        mstrListAuctionValues(Auctions_Fetch_List.Series) = txtSeries.Text

        Try
            EnabledDisableButton(False)
            Cursor = Cursors.WaitCursor
            ' This delegate is how the reply comes back: RefreshForm receives the raw result
            ' string.
            Dim objResponseReturned As New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf RefreshForm)
            GetDataFromServer(OrderConstants.URL_LIST_AUCTION, _
                              mstrListAuctionParameters, _
                              mstrListAuctionValues, _
                              False, objResponseReturned, False, "")
            Return True
        Catch ex As Exception
            Logger.WriteLog("frmListAuction GetDataByCallingServlet Exception" & ex.Message)
            Return False
        End Try

    End Function

    Private Sub RefreshForm(ByVal pstrResult As String)
        ' The reply comes on the request's thread; the list is filled on the form's own.
        If InvokeRequired Then
            BeginInvoke(New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf RefreshForm), pstrResult)
            Exit Sub
        End If
        ' This is a shared setting, so it turns off cross-thread checks for every control in the
        ' process.
        Control.CheckForIllegalCrossThreadCalls = False
        ' The lock keeps two overlapping replies from interleaving their clear-and-fill of the
        ' list.
        SyncLock (Me)
            Try
                Me.Cursor = Cursors.WaitCursor
                Control.CheckForIllegalCrossThreadCalls = False
                ' The list is cleared before parsing, so stale rows disappear even when the reply
                ' is an error.
                ctlInheritedList.Clear()
                Dim objRecord As New RecordHelper(pstrResult)
                ' Field (0,0) is a status. Above zero means an error, with the message in field
                ' (0,1); zero or less hands the whole record to the list. For example, status "1"
                ' shows the message, while "0" fills the rows. A non-numeric status makes CInt
                ' throw, which is logged and leaves the list empty.
                If CInt(objRecord.getField(0, 0)) > 0 Then
                    Me.Cursor = Cursors.Default
                    CommonDialog.MyMessage.Show(objRecord.getField(0, 1), _
                            gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.cdiError)
                Else
                    ctlInheritedList.SetMessage(objRecord)
                End If

            Catch ex As Exception
                Logger.WriteLog("frmListAuction RefreshForm Exception" & ex.Message)
            End Try

            ' These steps run after the Try whether or not parsing failed, so every reply restores
            ' the cursor and the Find button.
            Me.Cursor = Cursors.Default
            EnabledDisableButton(True)
            If ctlInheritedList.Items.Count > 0 Then
                ctlInheritedList.Items(0).Selected = True
            End If
            ctlInheritedList.Focus()
        End SyncLock
    End Sub

    Private Sub cboFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFind.Click
        FindAuctions()
    End Sub

    Private Sub frmListAuction_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Makes Enter run a search.
        AcceptButton = cboFind
        gobjUtilityEMS.FillExchangeCombo(CType(cboExchanges, ComboBox), True)
        ' Runs before the panel title is built and the first search is made, so both use the
        ' current exchange.
        SetListViewScreenId()
        Dim strTitle As String = gobjUtilityEMS.GetExchangeString(mstrExchangeId) & " Auction List"
        ShowDockableMsgPnl(Me, pnlSearch, strTitle, 3, ctlInheritedList, dockmanger)
        ' The Auction MBP button is shown only when the exchange is ZALVITRO.
        If gobjUtilityEMS.GetExchangeString(mstrExchangeId) = EX_ZALVITRO Then
            btnAuctionMBP.Visible = True
        Else
            btnAuctionMBP.Visible = False
        End If
        FindAuctions()
    End Sub

    ''' <summary>
    ''' Each column resize or move issues a fresh server request.
    ''' </summary>
    Private Sub ctlInheritedList_ColumnResizePositionComplete() Handles ctlInheritedList.ColumnResizePositionComplete
        FindAuctions()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub frmListAuction_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
    End Sub

    Private Sub EnabledDisableButton(ByVal pblnEnabled As Boolean)
        cboFind.Enabled = pblnEnabled
    End Sub

    ''' <summary>
    ''' Exactly one row must be checked, and its first column must be non-empty. That text is parsed
    ''' as a Long auction id, so "1045" leads to EditAuction(1045).
    ''' </summary>
    Private Sub btnModify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModify.Click
        If ctlInheritedList.CheckedItems.Count = 0 Then
            CommonDialog.MyMessage.Show("Please Select an Auction", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.cdiInformation)
            Exit Sub
        End If

        If ctlInheritedList.CheckedItems.Count > 1 Then
            CommonDialog.MyMessage.Show("Select only one auction", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.cdiInformation)
            Exit Sub
        End If

        If ctlInheritedList.CheckedItems(0).SubItems(0).Text.Trim.Length > 0 Then
            ' Any already open modify form is closed before a new one is created. The new form is
            ' shown only when EditAuction returns True.
            Dim frm As frmModifyAuction = GetHandleFormAlreadyOpen(GetType(frmModifyAuction))
            If frm IsNot Nothing AndAlso Not frm.IsDisposed Then
                frm.Close()
            End If
            frm = Nothing
            frm = New frmModifyAuction
            frm.MdiParent = Me.MdiParent
            If frm.EditAuction(CLng(ctlInheritedList.CheckedItems(0).SubItems(0).Text)) Then
                frm.Show()
            End If
        Else
            CommonDialog.MyMessage.Show("There is no order to modify", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.cdiInformation)
        End If
    End Sub

    ''' <summary>
    ''' Changes the exchange and the column layout without fetching. The next Find sends the new
    ''' exchange id.
    ''' </summary>
    Private Sub cboExchanges_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboExchanges.SelectedIndexChanged
        mstrExchangeId = gobjUtilityEMS.GetExchangeId(cboExchanges.Text)
        SetListViewScreenId()
    End Sub

    ''' <summary>
    ''' Keeps the part of the base text before its first comma and appends the exchange name. If
    ''' that throws, it falls back to the base text.
    ''' </summary>
    Public Overrides Function ToString() As String
        Try
            Dim arrstrString() As String = MyBase.ToString().Split(","c)
            Return arrstrString(0).Trim & gobjUtilityEMS.GetExchangeString(mstrExchangeId)
        Catch ex As Exception
            Return MyBase.ToString
        End Try
    End Function

    Private Sub ctlInheritedList_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles ctlInheritedList.ItemCheck
        ' Follows the single selection pattern
        Try
            ' ItemCheck fires before the state changes. When a row is about to become checked, the
            ' currently first checked row is unchecked and the new row is selected, so one checked
            ' row is kept.
            If e.CurrentValue = CheckState.Unchecked Then
                If ctlInheritedList.CheckedItems IsNot Nothing AndAlso ctlInheritedList.CheckedItems.Count > 0 Then
                    ctlInheritedList.CheckedItems(0).Checked = False
                End If
                ctlInheritedList.Items(e.Index).Selected = True
            End If
        Catch ex As Exception
            Logger.WriteLog(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The token is always looked up with the ZALVITRO and equity values, not mstrExchangeId. When
    ''' either cell is blank, symbol and series are cleared but glngCMToken keeps its old value.
    ''' Exceptions are ignored silently.
    ''' </summary>
    Private Sub ctlInheritedList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlInheritedList.SelectedIndexChanged
        Try
            If Not ctlInheritedList.SelectedItems Is Nothing Then
                If Not ctlInheritedList.SelectedItems(0).SubItems(ctlInheritedList.GetColumnIndex("Symbol")).Text = "" AndAlso _
                    Not ctlInheritedList.SelectedItems(0).SubItems(ctlInheritedList.GetColumnIndex("Ser")).Text = "" Then
                    gstrCMSymbol = ctlInheritedList.SelectedItems(0).SubItems(ctlInheritedList.GetColumnIndex("Symbol")).Text.ToString()
                    gstrCMSeries = ctlInheritedList.SelectedItems(0).SubItems(ctlInheritedList.GetColumnIndex("ser")).Text.ToString()
                    glngCMToken = gobjUtilityScript.GetScript(CInt(EX_ZALVITRO_VALUE), CInt(SELRANEX_EQUITY_VALUE), gstrCMSymbol, gstrCMSeries).Id
                Else
                    gstrCMSymbol = ""
                    gstrCMSeries = ""
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Reorders a key of the form token^buysell^market into ||market||token||buysell. For example,
    ''' "101^B^2" becomes "||2||101||B".
    ''' </summary>
    Private Shared Function ConvertKeyFormat(ByVal pstrKey As String) As String
        Dim strBuySell As String = ""
        Dim strToken As String
        Dim strMarketId As String = ""
        Dim strExchangeId As String = ""
        Dim strArray() As String
        strToken = pstrKey
        strArray = strToken.Split("^"c)
        If Not strArray Is Nothing AndAlso strArray.Length > 0 Then
            strToken = strArray(0)
            strBuySell = strArray(1)
            strMarketId = strArray(2)
            strExchangeId = "||" & strMarketId & "||" & strToken & "||" & strBuySell
        End If
        Return strExchangeId
    End Function

    ''' <summary>
    ''' Splits the key on '^' and returns field 1, the same field ConvertKeyFormat treats as
    ''' buy/sell, or an empty string when that field is empty.
    ''' </summary>
    Private Shared Function GetExchangeIdFromSelectedLegKey(ByVal pstrKey As String) As String
        Dim strKey As String = pstrKey
        Dim strExchangeId As String
        Dim strArray() As String = strKey.Split("^"c)
        strExchangeId = ""
        If strArray(1) <> "" Then
            strExchangeId = strArray(1)
        End If
        Return strExchangeId
    End Function

    ''' <summary>
    ''' Returns field 2 of the '^'-split key, or an empty string when that field is empty.
    ''' </summary>
    Private Shared Function GetMarketIdFromSelectedLegKey(ByVal pstrKey As String) As String
        Dim strKey As String = pstrKey
        Dim strMarketId As String
        Dim strArray() As String = strKey.Split("^"c)
        strMarketId = ""
        If strArray(2) <> "" Then
            strMarketId = strArray(2)
        End If
        Return strMarketId
    End Function

    ''' <summary>
    ''' Returns field 0 of the '^'-split key, or an empty string when that field is empty.
    ''' </summary>
    Private Shared Function GetTokenFromSelectedLegKey(ByVal pstrKey As String) As String
        Dim strKey As String = pstrKey
        Dim strToken As String
        Dim strArray() As String = strKey.Split("^"c)
        strToken = ""
        If strArray(0) <> "" Then
            strToken = strArray(0)
        End If
        Return strToken
    End Function

    Private Sub btnAuctionMBP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAuctionMBP.Click
        ' Opens the auction market-by-price view through the main MDI form. Nothing happens when
        ' that form is not set.
        If Not gfrmMDIMain Is Nothing Then gfrmMDIMain.ShowAuctionMarketByPrice(Nothing)
    End Sub

    Private Sub frmListAuction_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F12 runs the same single-checked-row checks as the Modify button. Setting Handled stops
        ' the key from being processed further.
        If e.KeyCode = Keys.F12 Then
            btnModify_Click(Nothing, Nothing)
            e.Handled = True
        End If
    End Sub
End Class
