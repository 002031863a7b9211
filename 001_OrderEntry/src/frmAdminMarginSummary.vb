Imports Utilities.UtilitiesHelper
Imports GUI
Imports KeyMaps.KeyMapConstants
Imports KeyMaps
Imports Infrastructure
Imports CommonDialog
Imports Constants
Imports System.ComponentModel
Imports System.Threading
Imports System.Web

''' <summary>
''' Implements IBaseForm so callers holding the interface can read a column of the selected summary
''' row through GetValue by its mapped key name.
''' </summary>
Public Class frmAdminMarginSummary
    Implements IBaseForm

    ''' <summary>
    ''' Values match the ids given to the cboCategory items in the Load handler; ALL and User
    ''' disable the exchange, market and segment combos, and SIZE is not offered as an item.
    ''' </summary>
    Enum CATEGORY
        ALL = -1
        User = 0
        Securities = 1
        Commodotity = 2
        SIZE = 4
    End Enum

    Enum DEPOSIT_LEVEL
        User = 0
        Category = 1
        Exchange = 2
        Exchange_Market = 3
        Exchange_Market_Segment = 4
        Market = 5
        Market_Segment = 6
        Size = 7
    End Enum

    ''' <summary>
    ''' Indexes into mstrDepositLevelParameterNames and mstrDepositLevelParameterValues, which have
    ''' five slots each; BackOfficeIdChanged fills the LoginId and BackOfficeId values.
    ''' </summary>
    Enum DepositLevelParameters
        Id = 0
        LoginId
        BackOfficeId
        SIZE
    End Enum

    ''' <summary>
    ''' Gives each summary request parameter its fixed slot; the Load handler fills the name for
    ''' every slot, FetchDataFromServer fills the values, and both arrays are handed to
    ''' GetDataFromServer as parallel name and value lists.
    ''' </summary>
    Enum SummaryParameters
        Id = 0
        LoginId
        BackOfficeId
        Exchange
        Market
        DepositLevel
        Intraday
        Category
        Segment
        MTMPFilterType
        MTMPFilterValue
        MTMMinRange
        MTMMaxRange
        ExcludeBuyOption
        SIZE
    End Enum

    ''' <summary>
    ''' Same signature as FetchDataFromServer, so a call made off the UI thread can be queued back
    ''' onto it with BeginInvoke.
    ''' </summary>
    Private Delegate Sub RefreshDelegate(ByVal pstrLoginId As String, ByVal pblnCalled_Synchronously As Boolean)

    Public UserDepFlag As Boolean = False

    ''' <summary>
    ''' Names and values at the same index form one request parameter, so both arrays of a pair must
    ''' keep the same size and order.
    ''' </summary>
    Private mstrSummaryParameterNames() As String
    Private mstrSummaryParameterValues() As String
    ''' <summary>
    ''' Detail request parameters; only slot 0, the turnover summary key, is filled, and
    ''' DisplaySummary sets its value from the first column of the selected row.
    ''' </summary>
    Private mstrDetailParameterNames() As String
    Private mstrDetailParameterValues() As String
    Private mstrDepositLevelParameterNames(4) As String
    Private mstrDepositLevelParameterValues(4) As String
    Private mblnIsLoaded As Boolean
    ''' <summary>
    ''' Callback for the deposit pre-edit request sent by OpenUserDetail; it routes the reply to
    ''' RefreshUserDeposit.
    ''' </summary>
    Private mobjUserDepositDelegate As HTTPRequestHelper.HTTPHelper.ResponseReturned = New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf RefreshUserDeposit)

    Private mobjParameters(1) As Object
    ''' <summary>
    ''' Created on the first background fetch and reused afterwards; it routes replies to
    ''' HandleAsynchronousResponse instead of RefreshBook.
    ''' </summary>
    Private mobjAutoRefreshDelegate As HTTPRequestHelper.HTTPHelper.ResponseReturned
    Private mobjRefreshDelegate As RefreshDelegate
    ''' <summary>
    ''' Copy of chkAutoRefresh.Checked that AutoRefresh reads, so trades are queued only while the
    ''' box is ticked.
    ''' </summary>
    Private mblnAutoRefresh As Boolean
    ''' <summary>
    ''' One-shot timer that ends a two-second collection window; while it is not Nothing a batch is
    ''' pending and new trades only add to mobjCachedTradeClients.
    ''' </summary>
    Private mobjLoadOptimizer As System.Threading.Timer
    ''' <summary>
    ''' Distinct client IDs seen during the current window; MarginSummaryLoadOptimizer sets it back
    ''' to Nothing after it sends the requests.
    ''' </summary>
    Private mobjCachedTradeClients As List(Of String)
    ''' <summary>
    ''' Taken by AutoRefresh and MarginSummaryLoadOptimizer so that starting a window, adding a
    ''' client and flushing the batch do not interleave across threads.
    ''' </summary>
    Private ReadOnly mobjTradeClientsLock As New Object
    ''' <summary>
    ''' Callback for synchronous fetches; it routes the reply to RefreshBook, which rebuilds the
    ''' whole list.
    ''' </summary>
    Private mobjDelegate As HTTPRequestHelper.HTTPHelper.ResponseReturned = New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf RefreshBook)
    ''' <summary>
    ''' Filter snapshot written by SetFilters and read by checkForFilter: 0 exchange text, 1 back
    ''' office id, 2 category text, 3 intraday flag as "True" or "False", 5 segment text and 6
    ''' market text; slots 4, 7 and 8 are never written here.
    ''' </summary>
    Private mstrFilterParam(8) As String

    ''' <summary>
    ''' Clears both cancel-mode tags; SelectedNodes treats an empty tag as no pending cancel
    ''' request.
    ''' </summary>
    Private Sub IntializeComponent_Custom()
        btnCancel.Tag = ""
        btnCancelAll.Tag = ""
    End Sub

    ''' <summary>
    ''' Setup order matters: parameter names and combo contents must exist before the first fetch at
    ''' the end, and mblnIsLoaded is set last so AutoRefresh ignores trades until the form is ready.
    ''' </summary>
    Private Sub frmAdminMarginSummary_Load(ByVal sender As Object, _
                                    ByVal e As System.EventArgs) _
                                    Handles MyBase.Load

        ' Used below only to read the IS_USE setting.
        Dim objConfiguration As System.Configuration.AppSettingsReader = _
             New System.Configuration.AppSettingsReader

        ' Check boxes provide the CheckedObjects and CheckedIndices that the cancel and square-off
        ' handlers read.
        ctlInheritedList.CheckBoxes = True
        ctlDetailInheritedList.CheckBoxes = True

        ' ReDim with 16 gives 17 slots, indices 0 to 16, which covers every SummaryParameters
        ' index from Id (0) to ExcludeBuyOption (12).
        ReDim mstrSummaryParameterNames(16)
        ReDim mstrSummaryParameterValues(16)
        ' Three slots each; DisplaySummary fills only slot 0.
        ReDim mstrDetailParameterNames(2)
        ReDim mstrDetailParameterValues(2)
        ' Selecting an item up front keeps SelectedItem from being Nothing when btnFind_Click and
        ' FetchDataFromServer call Trim on it.
        cboMTMPFilterType.SelectedIndex = 0
        mstrDepositLevelParameterNames(DepositLevelParameters.Id) = UserBean.f_Id
        mstrDepositLevelParameterNames(DepositLevelParameters.LoginId) = UserBean.f_LoginId
        mstrDepositLevelParameterNames(DepositLevelParameters.BackOfficeId) = UserBean.f_BackOfficeId
        mstrSummaryParameterNames(SummaryParameters.Id) = UserBean.f_Id
        mstrSummaryParameterNames(SummaryParameters.LoginId) = UserBean.f_LoginId
        mstrSummaryParameterNames(SummaryParameters.BackOfficeId) = UserBean.f_BackOfficeId
        mstrSummaryParameterNames(SummaryParameters.Exchange) = SearchConstants.PARAMEXCHANGE
        mstrSummaryParameterNames(SummaryParameters.Market) = SearchConstants.PARAMMARKET
        mstrSummaryParameterNames(SummaryParameters.Segment) = UserDepositBean.f_Segment
        mstrSummaryParameterNames(SummaryParameters.DepositLevel) = UserDepositBean.f_DepositLevel
        mstrSummaryParameterNames(SummaryParameters.Category) = UserDepositBean.f_Category
        mstrSummaryParameterNames(SummaryParameters.Intraday) = SearchConstants.PARAMINTRADAY
        mstrSummaryParameterNames(SummaryParameters.MTMPFilterType) = "MTMPFILTERTYPE"
        mstrSummaryParameterNames(SummaryParameters.MTMPFilterValue) = "MTMPFILTERVALUE"
        mstrSummaryParameterNames(SummaryParameters.MTMMinRange) = "MTMMinRange"
        mstrSummaryParameterNames(SummaryParameters.MTMMaxRange) = "MTMMaxRange"
        mstrSummaryParameterNames(SummaryParameters.ExcludeBuyOption) = "ExcludeBuyOption"

        ' The detail request is keyed by the turnover summary key taken from the selected summary
        ' row.
        mstrDetailParameterNames(0) = RmsConstants.PARAMTURNOVERSUMMARYKEY
        ctlUSBackOfficeId.LoginDetails = gobjUtilityLoginDetails
        ' The handler keeps the login and back office id in mstrDepositLevelParameterValues
        ' matched to the sub-user picked in the control.
        AddHandler ctlUSBackOfficeId.cboBackofficeSelectedIndexChanged, AddressOf BackOfficeIdChanged

        ' Restricts the MTM filter value box to numeric input, allowing a minus or plus sign, so
        ' negative thresholds can be typed.
        AddHandler txtMTMPFilterTypeValue.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress_withMinusPlusSign

        ' The ids must stay equal to the CATEGORY values, since FetchDataFromServer sends the id,
        ' and the texts must stay "All", "User", "Securities" and "Commodity", since
        ' checkForFilter compares the display text.
        cboCategory.Items.Add(New ComboBoxValues("All", -1))
        cboCategory.Items.Add(New ComboBoxValues("User", 0))
        cboCategory.Items.Add(New ComboBoxValues("Securities", 1))
        cboCategory.Items.Add(New ComboBoxValues("Commodity", 2))
        ' Selecting "All" raises SelectedValueChanged, which leaves exchange, market and segment
        ' disabled.
        cboCategory.SelectedIndex = 0
        cboCategory.Visible = True
        cboDepositLevel.Visible = False


        ctlInheritedList.ScreenId = ScreenConstants.SCREEN_MARGIN_SUMMARY
        ctlDetailInheritedList.ScreenId = ScreenConstants.SCREEN_MARGIN_DETAILS

        txtUSID.Enabled = False
        txtUSID.Visible = False

        ' When IS_USE reads as true the square-off buttons are hidden; if the key is missing or
        ' not a Boolean, the error is logged and the buttons stay visible.
        Try
            If CBool(objConfiguration.GetValue("IS_USE", GetType(System.Boolean))) Then
                btnSquareOff.Visible = False
                btnSquareOffAll.Visible = False
            End If
        Catch ex As Exception
            Logger.WriteLog("Error while reading IS_USE from MarginSummary " + ex.Message)
        End Try

        ' Disabled combos make FetchDataFromServer send empty exchange, market and segment values,
        ' which matches the initial "All" category.
        cboExchange.Enabled = False
        cboMarket.Enabled = False
        cboSegment.Enabled = False
        gobjUtilityEMS.FillExchangeCombo(CType(cboExchange, ComboBox), True)
        gobjUtilityEMS.FillExchangeCombo(CType(cboExchange, ComboBox), True)
        gobjUtilityEMS.FillMarketCombo(CType(cboMarket, ComboBox), True)
        gobjUtilityEMS.FillSegmentCombo(CType(cboSegment, ComboBox), True, False)

        ShowDockableMsgPnl(Me, pnlSearch, "Margin Summary", 3, SplitContainer1, dockmanger)
        ctlInheritedList.Height = Me.Height

        ' Called with Nothing arguments to apply the enable state for the unchecked range box and
        ' clear the three filter text boxes before the first search.
        chkrange_CheckedChanged(Nothing, Nothing)
        ' Runs the same validation as a Find click, then the first synchronous load for the
        ' current back office id.
        btnFind_Click(Nothing, Nothing)

        ' Every 60000 ms (one minute) RefreshMargineSummary runs a full synchronous reload,
        ' whether or not auto refresh is ticked.
        AddHandler tmrRefresh.Tick, AddressOf RefreshMargineSummary
        tmrRefresh.Interval = 60000
        tmrRefresh.Enabled = True
        mblnIsLoaded = True

    End Sub
    ''' <summary>
    ''' Entry point for other screens: it puts the back office id into the selector and loads its
    ''' summary directly, without the validation in btnFind_Click.
    ''' </summary>
    Public Sub OpenMarginSummary(ByVal pstrBackOfficeID As String)

        ctlUSBackOfficeId.SetTxtBackOfficeId = pstrBackOfficeID
        FetchDataFromServer(ctlUSBackOfficeId.SubUserBackOfficeId, True)

    End Sub


    ''' <summary>
    ''' Removes the form from the popup collection by its Name and stops the refresh timer so no
    ''' reload fires after closing.
    ''' </summary>
    Private Sub frmAdminMarginSummary_Closing(ByVal sender As Object, _
                                       ByVal e As System.ComponentModel.CancelEventArgs) _
                                       Handles MyBase.Closing
        gfrmPopupWinColl.Remove(Me.Name)
        tmrRefresh.Enabled = False
        mblnDockpnlstate = False

    End Sub
    ''' <summary>
    ''' Raised by the back office selector when its combo changes; it copies the chosen sub-user's
    ''' login and back office id into the deposit-level values.
    ''' </summary>
    Private Sub BackOfficeIdChanged()

        mstrDepositLevelParameterValues(DepositLevelParameters.LoginId) = ctlUSBackOfficeId.SubUserLoginId
        mstrDepositLevelParameterValues(DepositLevelParameters.BackOfficeId) = ctlUSBackOfficeId.SubUserBackOfficeId

    End Sub


    ''' <summary>
    ''' Exchange, market and segment apply only to the Securities and Commodity categories; for All
    ''' and User they are disabled, so the request sends them empty. SelectedItem.id is late-bound
    ''' on the ComboBoxValues item.
    ''' </summary>
    Private Sub cboCategory_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCategory.SelectedValueChanged

        If cboCategory.SelectedItem.id = CATEGORY.User OrElse cboCategory.SelectedItem.id = CATEGORY.ALL Then
            cboExchange.Enabled = False
            cboMarket.Enabled = False
            cboSegment.Enabled = False
        Else
            cboExchange.Enabled = True
            cboMarket.Enabled = True
            cboSegment.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Repopulates the market and segment combos for the chosen exchange so the three selections
    ''' stay consistent.
    ''' </summary>
    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As Object, _
                                                 ByVal e As System.EventArgs) _
                                                   Handles cboExchange.SelectedIndexChanged
        gobjUtilityEMS.OnExchangesChanged(CType(cboExchange, ComboBox), CType(cboMarket, ComboBox), CType(cboSegment, ComboBox), True, Nothing, False)

    End Sub

    ''' <summary>
    ''' Repopulates the dependent segment choices for the chosen market.
    ''' </summary>
    Private Sub cboMarket_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMarket.SelectedIndexChanged
        gobjUtilityEMS.OnMarketChanged(CType(cboExchange, ComboBox), CType(cboMarket, ComboBox), CType(cboSegment, ComboBox), True, Nothing, False)
    End Sub

    ''' <summary>
    ''' Validates the MTM filter before a full reload. In range mode both bounds must be numeric and
    ''' the first must be strictly below the second. Otherwise a filter type other than ALL needs a
    ''' numeric value.
    ''' </summary>
    Private Sub btnFind_Click(ByVal sender As Object, _
                              ByVal e As System.EventArgs) _
                              Handles btnFind.Click
        If chkrange.Checked Then

            If IsNumeric(txtMinRange.Text) = False Then
                MessageBox_Show(Me, "Please enter numeric value", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                txtMinRange.Focus()
                Exit Sub
            ElseIf IsNumeric(txtMaxRange.Text) = False Then
                MessageBox_Show(Me, "Please enter numeric value", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                txtMaxRange.Focus()
                Exit Sub
            End If

            ' Equal bounds are rejected as well: min 5 and max 5 stop here, and min 10 with max 5
            ' does too. IsNumeric has already passed, so Parse is expected to succeed.
            If (Decimal.Parse(txtMinRange.Text) >= Decimal.Parse(txtMaxRange.Text)) Then
                MessageBox_Show(Me, "From value must be greater than To Value.", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                txtMaxRange.Focus()
                Exit Sub
            End If

        Else
            ' SelectedItem of the filter type combo is compared as a string, so its items are
            ' expected to be plain text.
            If Not cboMTMPFilterType.SelectedItem.Trim.ToUpper = "ALL" Then
                If Not IsNumeric(txtMTMPFilterTypeValue.Text) Then
                    MessageBox_Show(Me, "Please enter numeric value", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                    txtMTMPFilterTypeValue.Focus()
                    Exit Sub
                End If
            End If
        End If

        ' Uses the sub-user's back office id as the login filter, so the reply is limited to that
        ' user when one is chosen.
        FetchDataFromServer(ctlUSBackOfficeId.SubUserBackOfficeId, True)

    End Sub

    ''' <summary>
    ''' Cancels orders for the user IDs of the checked rows. The "CANCEL" tag tells SelectedNodes to
    ''' read checked rows, and SelectedNodes clears the tag again. The server reply is split on '|',
    ''' and a first field other than the success flag shows the second field as the error.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Dim strMessage As String
        Dim strTemp() As String
        Dim strParams(5) As String
        Dim strReplace(5) As String

        Cursor = Cursors.WaitCursor
        ' Nothing checked means nothing to cancel; the wait cursor set above is reset on this
        ' early exit.
        If ctlInheritedList.CheckedObjects.Count = 0 Then
            MyMessage.Show("Select Order to Cancel", gstrMyTitle, MyText, CustomDialogIcons.CDIC_Exclamation)
            Cursor = Cursors.Default
            Exit Sub
        End If
        ' Only the first checked row is tested; an empty first column there is taken as the list
        ' holding no real order.
        If ctlInheritedList.GetItemAt(ctlInheritedList.CheckedIndices(0), 0) = "" Then
            MyMessage.Show("There is no Order to Cancel", gstrMyTitle, MyText, CustomDialogIcons.CDIC_Exclamation)
            Cursor = Cursors.Default
            Exit Sub
        End If
        If MyMessage.Show("Are you Sure you want to Cancel selected Order?", gstrMyTitle, MyText, CustomDialogButtons.CDIB_YesNo, CustomDialogIcons.CDIC_Exclamation) = CustomDialogResults.CDIR_Yes Then
            ' Must be set before SelectedNodes runs; without it SelectedNodes returns an empty ID
            ' list.
            btnCancel.Tag = ("CANCEL").ToUpper
            strParams(0) = SearchConstants.PARAMUSERID
            strReplace(0) = SelectedNodes()
            Try
                ' Action buttons stay disabled for the duration of the server call so a second
                ' cancel or square-off cannot start meanwhile.
                EnabledDisable(False)
                ' Called with no callback, and the reply string is used directly, so this call
                ' returns the server's answer here.
                strMessage = GetDataFromServer(Orders.SERVLET_NAME_ADMINDELETE_ORDER, strParams, strReplace, False, Nothing, False, "")
                strTemp = strMessage.Split("|"c)
                If strTemp(0) <> General.SUCCESS_FLAG Then
                    MyMessage.Show(strTemp(1).ToString, gstrMyTitle, MyText, CustomDialogIcons.CDIC_Error)
                End If
            Catch ex As Exception
                Logger.WriteLog("frmAdminMarginSummary btnCancel_Click Exception" + ex.Message)
            End Try
            EnabledDisable(True)
            Cursor = Cursors.Default
        End If
        Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Cancels orders for every listed row, taking each row's first-column text through
    ''' SelectedNodes in its CANCELALL mode.
    ''' </summary>
    Private Sub btnCancelAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelAll.Click


        Dim strMessage As String
        Dim strTemp() As String
        Dim strParams(5) As String
        Dim strReplace(5) As String

        ' An empty first cell in row 0 is taken as an empty list, and no request is sent.
        If ctlInheritedList.GetItemAt(0, 0) = "" Then
            MyMessage.Show("There is no Order to Cancel", gstrMyTitle, MyText, CustomDialogIcons.CDIC_Exclamation)
            Exit Sub
        End If
        If MyMessage.Show("Are you Sure you want to Cancel All Orders?", gstrMyTitle, MyText, CustomDialogButtons.CDIB_YesNo, CustomDialogIcons.CDIC_Exclamation) = CustomDialogResults.CDIR_Yes Then
            ' Selects the all-rows branch in SelectedNodes, which clears both tags after building
            ' the list.
            btnCancelAll.Tag = ("CANCELALL").ToUpper
            strParams(0) = SearchConstants.PARAMUSERID
            strReplace(0) = SelectedNodes()
            Try
                Cursor = Cursors.Default
                EnabledDisable(False)
                strMessage = GetDataFromServer(Orders.SERVLET_NAME_ADMINDELETE_ORDER, strParams, strReplace, False, Nothing, False, "")
                strTemp = strMessage.Split("|"c)
                If strTemp(0) <> General.SUCCESS_FLAG Then
                    MyMessage.Show(strTemp(1).ToString, gstrMyTitle, MyText, CustomDialogIcons.CDIC_Error)
                End If
            Catch ex As Exception
                Logger.WriteLog("frmAdminMarginSummary btnCancelAll_Click Exception " + ex.Message)
            End Try
            EnabledDisable(True)
            Cursor = Cursors.Default
        End If

    End Sub
    ''' <summary>
    ''' Squares off at market price for the "User Id" values of the checked rows. It joins them with
    ''' commas into parameter slot 0 and sends them in one request. A reply whose first
    ''' '|'-separated field is "1" shows the second field.
    ''' </summary>
    Private Sub btnSquareOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSquareOff.Click
        Dim strPlaceSquareOffOrderResp As String
        Dim strResp() As String
        Dim i As Integer
        Dim j As Byte
        Dim lstrParameterNames(), lstrParameterValues(), strID() As String
        Dim lstrFinalID As String = ""
        Dim groupid As Integer
        ' New String(n) {} in Visual Basic creates n + 1 slots, so one slot more than the checked
        ' count; the join below stops before that extra slot.
        strID = New String(ctlInheritedList.CheckedObjects.Count) {}
        groupid = 0
        If ctlInheritedList.GetItemAt(0, 0) = "" Then
            MyMessage.Show("There is no order to Squareoff", gstrMyTitle, MyText, CustomDialogIcons.CDIC_Exclamation)
            Exit Sub
        ElseIf ctlInheritedList.CheckedObjects.Count = 0 Then
            MyMessage.Show("Please select orders to Squareoff", gstrMyTitle, MyText, CustomDialogIcons.CDIC_Exclamation)
            Exit Sub
        End If

        Try
            EnabledDisable(False)
            Cursor = Cursors.WaitCursor
            ' Sized to checked count * 6 + 3 as the upper bound; only slot 0 of the names and
            ' values is filled before the request.
            ReDim lstrParameterNames(ctlInheritedList.CheckedObjects.Count * 6 + 3)
            ReDim lstrParameterValues(ctlInheritedList.CheckedObjects.Count * 6 + 3)
            groupid = 0
            lstrParameterNames(0) = SearchConstants.PARAMUSERID
            lstrParameterValues(0) = ""
            Dim lintCount As Integer
            If MyMessage.Show("Are you sure you want to SquareOff at Market Price ", gstrMyTitle, MyText, CustomDialogButtons.CDIB_YesNo, CustomDialogIcons.CDIC_Information) = CustomDialogResults.CDIR_Yes Then
                For i = 0 To ctlInheritedList.CheckedObjects.Count - 1
                    With ctlInheritedList
                        ' j is a Byte, so this column loop handles at most 256 columns (indices 0
                        ' to 255).
                        For j = 0 To .Columns.Count - 1
                            ' The header text must be exactly "User Id"; each matching column adds
                            ' one ID per checked row.
                            If .Columns(j).Text = "User Id" Then
                                strID(groupid) = ctlInheritedList.GetItemAt(ctlInheritedList.CheckedIndices(i), j)
                                groupid = groupid + 1
                            End If
                        Next
                    End With
                Next
                ' Example: three checked rows give strID slots 0 to 3, the loop runs 1 to 2, and
                ' the value becomes "A,B,C" with the empty fourth slot left out.
                lstrFinalID = strID(0)
                For lintCount = 1 To strID.GetLength(0) - 2
                    lstrFinalID = lstrFinalID + "," + strID(lintCount)
                Next
                lstrParameterValues(0) = lstrFinalID
                strPlaceSquareOffOrderResp = GetDataFromServer(Orders.SERVLET_NAME_ADMINSQUAREOFF_ORDER, lstrParameterNames, lstrParameterValues, False, Nothing, False, "")
                strResp = strPlaceSquareOffOrderResp.Split("|"c)
                If strResp(0) = "1" Then
                    MyMessage.Show(strResp(1).ToString, gstrMyTitle, MyText, CustomDialogIcons.CDIC_Exclamation)
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog("frmAdminMarginSummary btnCancelAll_Click Exception " + ex.Message)
        End Try
        EnabledDisable(True)
        Cursor = Cursors.Default
    End Sub


    ''' <summary>
    ''' Squares off at market price for every listed row, taking each row's first-column text as the
    ''' user ID and sending them as one comma-separated value.
    ''' </summary>
    Private Sub btnSquareOffAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSquareOffAll.Click
        Dim lngcount As Integer
        Dim strPlaceSquareOffOrderResp As String
        Dim strResp() As String
        Dim i As Integer
        Dim lstrParameterNames(), lstrParameterValues(), strID() As String
        Dim lstrFinalID As String = ""
        Dim groupid As Integer
        ' Items.Count + 1 slots; the join below uses the first Items.Count of them.
        strID = New String(ctlInheritedList.Items.Count) {}
        If ctlInheritedList.GetItemAt(0, 0) = "" Then
            MyMessage.Show("There is no order to SquareoffAll", gstrMyTitle, MyText, CustomDialogIcons.CDIC_Exclamation)
            Exit Sub
        End If

        Try
            EnabledDisable(False)
            Cursor = Cursors.WaitCursor
            ReDim lstrParameterNames(ctlInheritedList.Items.Count * 6 + 3)
            ReDim lstrParameterValues(ctlInheritedList.Items.Count * 6 + 3)
            lstrParameterNames(0) = SearchConstants.PARAMUSERID
            groupid = 0
            If MyMessage.Show("Are you sure you want to SquareOffAll at Market Price ", gstrMyTitle, MyText, CustomDialogButtons.CDIB_YesNo, CustomDialogIcons.CDIC_Information) = CustomDialogResults.CDIR_Yes Then
                For i = 0 To ctlInheritedList.Items.Count - 1
                    ' Items(i).Text is the row's first column, so this assumes the first column
                    ' holds the user ID.
                    strID(groupid) = ctlInheritedList.Items.Item(i).Text
                    groupid = groupid + 1
                Next
                ' Example: rows X and Y give slots 0 to 2, the loop runs from 1 to 1, and the
                ' value is "X,Y".
                lstrFinalID = strID(0)
                For lngcount = 1 To strID.GetLength(0) - 2
                    lstrFinalID = lstrFinalID + "," + strID(lngcount)
                Next
                lstrParameterValues(0) = lstrFinalID
                strPlaceSquareOffOrderResp = GetDataFromServer(Orders.SERVLET_NAME_ADMINSQUAREOFF_ORDER, lstrParameterNames, lstrParameterValues, False, Nothing, False, "")
                strResp = strPlaceSquareOffOrderResp.Split("|"c)
                If strResp(0) = "1" Then
                    MyMessage.Show(strResp(1).ToString, gstrMyTitle, MyText, CustomDialogIcons.CDIC_Error)
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog("frmAdminMarginSummary btnSquareOffAll_Click Exception " + ex.Message)
        End Try
        EnabledDisable(True)
        Cursor = Cursors.Default
    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' Toggles only the five action buttons; close, filters and the list stay usable.
    ''' </summary>
    Private Sub EnabledDisable(ByVal pblnEnabled As Boolean)

        btnCancel.Enabled = pblnEnabled
        btnCancelAll.Enabled = pblnEnabled
        btnFind.Enabled = pblnEnabled
        btnSquareOff.Enabled = pblnEnabled
        btnSquareOffAll.Enabled = pblnEnabled

    End Sub
    ''' <summary>
    ''' Builds the comma-separated user ID list for a cancel request, choosing the rows by the
    ''' button tags. "CANCEL" uses the "User Id" column of checked rows, "CANCELALL" uses the first
    ''' column of all rows, and anything else returns "". Both tags are cleared on the two list
    ''' paths, so each list is built once per click.
    ''' </summary>
    Private Function SelectedNodes() As String

        Dim intcount As Integer
        Dim lngcount, lngcount1 As Integer
        Dim i As Integer
        Dim j As Byte
        Dim lstrRowData(), lstrID() As String
        Dim lstrFinalID As String = ""
        Dim groupid As Integer
        ' Both arrays get one slot more than needed, because of the n + 1 array sizing, and the
        ' joins below stop one short of the end.
        lstrRowData = New String(ctlInheritedList.CheckedObjects.Count) {}
        lstrID = New String(ctlInheritedList.Items.Count) {}
        intcount = 0
        ' The cancel-checked mode is tested first, so it wins if both tags were somehow set.
        If Not btnCancel.Tag Is Nothing AndAlso btnCancel.Tag.ToUpper = ("CANCEL").ToUpper Then
            If ctlInheritedList.CheckedObjects.Count = 0 Then
                Return ""
            Else
                i = 0
                For lngcount = 0 To ctlInheritedList.CheckedObjects.Count - 1
                    With ctlInheritedList
                        For j = 0 To .Columns.Count - 1
                            If .Columns(j).Text = "User Id" Then
                                lstrRowData(i) = ctlInheritedList.GetItemAt(ctlInheritedList.CheckedIndices(lngcount), j)
                                i = i + 1
                            End If
                        Next
                    End With
                Next

                lstrFinalID = lstrRowData(0)
                ' Example: two checked rows make a three-slot array, the loop runs 1 to 1, and the
                ' result is "U1,U2".
                For intcount = 1 To lstrRowData.GetLength(0) - 2
                    lstrFinalID = lstrFinalID + "," + lstrRowData(intcount)
                Next
                btnCancel.Tag = ""
                btnCancelAll.Tag = ""
                Return lstrFinalID
            End If
        ElseIf btnCancelAll.Tag.ToUpper = ("CANCELALL").ToUpper Then
            For groupid = 0 To ctlInheritedList.Items.Count - 1
                lstrID(intcount) = ctlInheritedList.Items.Item(groupid).Text
                intcount = intcount + 1
            Next
            lngcount1 = 0
            lstrFinalID = lstrID(0)
            ' Same n + 1 sizing: with four rows the loop runs 1 to 3 and joins all four IDs.
            For intcount = 1 To lstrID.GetLength(0) - 2
                lstrFinalID = lstrFinalID + "," + lstrID(intcount)
            Next
            btnCancel.Tag = ""
            btnCancelAll.Tag = ""
            Return lstrFinalID
        Else
            Return ""
        End If
    End Function
    ''' <summary>
    ''' Maps the requested name to a list column through the key map and returns that column's value
    ''' from the selected summary row. A blank name, no key-map controller or an unmapped name
    ''' returns Nothing, and errors are logged and also return Nothing.
    ''' </summary>
    Public Function GetValue(ByVal pstrName As String) As Object _
   Implements IBaseForm.GetValue
        Dim lobjResult As Object = Nothing
        Dim lstrValue As String = ""
        Dim lblnResult As Boolean = False
        Try
            If Not pstrName Is Nothing AndAlso _
               pstrName.Trim.Length > 0 Then
                If Not gobjKeyMapController Is Nothing Then
                    Dim lobjMap As KeyMaps.FormColumnMap
                    lobjMap = MyBase.GetValue(pstrName, "")
                    If Not lobjMap Is Nothing Then
                        lstrValue = lobjMap.ActualColumnName
                        lblnResult = True
                    End If
                End If

                If lblnResult Then
                    ' The KEY name yields Nothing even when it is mapped.
                    Select Case pstrName.Trim.ToUpper
                        Case KEY
                            Return lobjResult
                        Case Else
                            lobjResult = ctlInheritedList.GetSelectedValue(lstrValue)
                    End Select
                End If
            End If

        Catch ex As Exception
            Logger.WriteLog("Error in frmAdminMarginSummary.GetValue : " & ex.Message)
        End Try
        Return lobjResult
    End Function


    ''' <summary>
    ''' UserDepFlag is true only during OpenUserDetail and is reset whatever the answer; answered No,
    ''' the row's details are listed (DisplaySummary).
    ''' </summary>
    Private Sub ctlInheritedList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlInheritedList.DoubleClick

        If MessageBox.Show("Do you want to Change Deposit for the User?", Me.Text, MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            UserDepFlag = True
            OpenUserDetail()
        Else
            DisplaySummary()
        End If
        UserDepFlag = False
    End Sub
    ''' <summary>
    ''' Loads margin details for the first selected summary row. It uses the row's first column as
    ''' the key and shows the result below in the detail list. A nonzero status in field (0,0) shows
    ''' field (0,1) as a message and leaves the detail list as it was.
    ''' </summary>
    Private Sub DisplaySummary()

        Cursor = Cursors.WaitCursor

        Dim lstrResponse As String
        Dim lobjRecordHelper As RecordSplitter.RecordHelper

        If ctlInheritedList.SelectedIndices.Count <> 0 Then
            mstrDetailParameterValues(0) = ctlInheritedList.GetItemAt(ctlInheritedList.SelectedIndices(0), 0)

            Try
                lstrResponse = GetDataFromServer(RmsConstants.URL_MARGIN_DETAILS, mstrDetailParameterNames, mstrDetailParameterValues, False, Nothing, False, "")
                lobjRecordHelper = New RecordSplitter.RecordHelper(lstrResponse)

                ' A non-numeric status makes Convert.ToInt16 throw, and the catch below shows that
                ' exception text instead.
                If Convert.ToInt16(lobjRecordHelper.getField(0, 0)) <> 0 Then
                    Cursor = Cursors.Default
                    MyMessage.Show(lobjRecordHelper.getField(0, 1), gstrMyTitle, MyText, CustomDialogIcons.CDIC_Exclamation)
                    ' Exit Try skips shrinking the summary list and showing the detail list.
                    Exit Try
                End If
                ' The summary list is cut to 200 pixels so the detail list has room beneath it.
                ctlInheritedList.Height = 200
                ctlDetailInheritedList.SetMessage(lobjRecordHelper)
                ctlDetailInheritedList.Visible = True
            Catch ex As Exception
                Cursor = Cursors.Default
                MyMessage.Show(ex.Message, gstrMyTitle, MyText, CustomDialogIcons.CDIC_Error)
            End Try
        Else
            Cursor = Cursors.Default
            MyMessage.Show("Please select the summary row for which details is required.", gstrMyTitle, MyText, CustomDialogIcons.CDIC_Error)
        End If

        Cursor = Cursors.Default

    End Sub
    ''' <summary>
    ''' Requests deposit pre-edit data for the selected row's "ID". The reply goes to
    ''' RefreshUserDeposit, which opens the deposit editor. Administrators and the login equal to
    ''' gstrExchLimitMemType followed by gstrExchLimitTrdCd always pass. Any other user must be a
    ''' normal user with sub-users, or the method returns without a request.
    ''' </summary>
    Private Sub OpenUserDetail()

        Try
            If gobjUtilityLoginDetails.UserType <> Constants.UserBean.USER_TYPE_ADMINISTRATOR AndAlso _
               gobjUtilityLoginDetails.UserLoginId <> (gstrExchLimitMemType & gstrExchLimitTrdCd) Then
                If gobjUtilityLoginDetails.UserType <> Constants.UserBean.USER_TYPE_NORMAL OrElse gobjUtilityLoginDetails.HasSubUsers = False Then
                    Exit Try
                End If
            End If
            Dim lstrParameterNames(2) As String
            Dim lstrParameterValues(2) As String
            ' Only the double-click path sets the flag, so calls from anywhere else send nothing.
            If UserDepFlag = True Then
                lstrParameterNames(0) = Constants.UserDepositBean.f_Id
                lstrParameterValues(0) = ctlInheritedList.GetSelectedValue("ID")
                GetDataFromServer(Constants.UserDepositBean.SERVLET_NAME_USERDEPOSIT_PREEDIT, lstrParameterNames, lstrParameterValues, False, mobjUserDepositDelegate, False, "")
            End If

        Catch ex As Exception
            Logger.WriteLog("Error while opening userdetail : " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Pre-edit reply handler. When called off the UI thread it queues itself with BeginInvoke,
    ''' polls every 5 ms until done and then calls EndInvoke. The calling thread therefore waits
    ''' until the UI thread has finished, including the modal editor.
    ''' </summary>
    Private Sub RefreshUserDeposit(ByVal pstrResult As String)

        If InvokeRequired Then
            Dim lsyncResult As IAsyncResult = BeginInvoke(mobjUserDepositDelegate, pstrResult)
            While Not lsyncResult.IsCompleted
                System.Threading.Thread.Sleep(5)
            End While
            EndInvoke(lsyncResult)
        Else
            SyncLock Me
                Try
                    Dim lobjRecordHelper As New RecordSplitter.RecordHelper(pstrResult)
                    If lobjRecordHelper.getField(0, 0) = General.SUCCESS_FLAG Then
                        Dim lstrId As String
                        lstrId = ctlInheritedList.GetSelectedValue("ID")
                        ' A blank ID opens the editor in add mode, not edit mode.
                        If lstrId.Trim.Length = 0 Then
                            lstrId = General.ADD_MODE
                        End If
                        Dim lobjAddEditUseDeposit As New frmUserDeposit
                        lobjAddEditUseDeposit.BackOfficeId = UserDepositBean.f_Id
                        lobjAddEditUseDeposit.Id = lstrId
                        ' ShowDialog is modal, so the UI thread stays here, holding the form lock,
                        ' until the editor closes.
                        lobjAddEditUseDeposit.ShowDialog()
                    End If
                Catch ex As Exception
                    Logger.WriteLog("frmAdminMarginSummary RefreshBook Exception" + ex.Message)
                End Try
            End SyncLock
        End If

    End Sub
    ''' <summary>
    ''' Kept in a field so AutoRefresh, which may run on another thread, reads a plain Boolean
    ''' instead of the control.
    ''' </summary>
    Private Sub chkAutoRefresh_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAutoRefresh.CheckedChanged
        mblnAutoRefresh = chkAutoRefresh.Checked
    End Sub

    ''' <summary>
    ''' Queues a summary refresh for the client of an incoming trade. For OWN, BROKER and PRO the ID
    ''' comes from field 17, otherwise field 32 is itself the client ID; field 32 "OWN" takes field
    ''' 17. Trades are used only after Load has finished, with auto refresh ticked and
    ''' checkForFilter passing.
    ''' </summary>
    Public Sub AutoRefresh(ByVal pobjTradeRecordHelper As RecordSplitter.RecordHelper)

        If mblnIsLoaded Then
            Dim lstrTradeClientID As String
            Try
                If pobjTradeRecordHelper.getField(0, 32).Trim.ToUpper = "OWN" OrElse _
                   pobjTradeRecordHelper.getField(0, 32).Trim.ToUpper = "BROKER" OrElse _
                   pobjTradeRecordHelper.getField(0, 32).Trim.ToUpper = "PRO" Then
                    lstrTradeClientID = pobjTradeRecordHelper.getField(0, 17).Trim.ToUpper
                Else
                    lstrTradeClientID = pobjTradeRecordHelper.getField(0, 32).Trim.ToUpper
                End If
                If mblnAutoRefresh AndAlso checkForFilter(pobjTradeRecordHelper, lstrTradeClientID) Then
                    SyncLock mobjTradeClientsLock
                    ' The first qualifying trade starts a window: a new cache and a timer that
                    ' fires once after 2000 ms, since a period of 0 means no repeat. Later trades
                    ' only add to it.
                    If mobjLoadOptimizer Is Nothing Then
                        mobjCachedTradeClients = New List(Of String)
                        mobjLoadOptimizer = New System.Threading.Timer(New System.Threading.TimerCallback(AddressOf MarginSummaryLoadOptimizer), Nothing, 2000, 0)
                    End If
                    Try
                        ' Duplicates are skipped, so the cache size counts distinct clients for
                        ' the optimizer's two-or-fewer rule.
                        If Not mobjCachedTradeClients.Contains(lstrTradeClientID) Then
                            mobjCachedTradeClients.Add(lstrTradeClientID)
                        End If
                    Catch ex As NullReferenceException
                        AutoRefresh(pobjTradeRecordHelper)
                    End Try
                    End SyncLock

                End If
            Catch ex As Exception
                Logger.WriteLog("Error in frmAdminMarginSummary AutoRefresh . " + ex.Message)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Timer callback on a pool thread that ends a collection window. Two or fewer distinct clients
    ''' get one background fetch each. Three or more get a single fetch with an empty login id, for
    ''' all users: A, B, A fetches A and B, while A, B, C fetches once. Clearing both fields lets
    ''' the next trade open a new window.
    ''' </summary>
    Private Sub MarginSummaryLoadOptimizer()
        Try
            SyncLock mobjTradeClientsLock
            If Not mobjCachedTradeClients Is Nothing Then
                If mobjCachedTradeClients.Count <= 2 Then
                    For lintCount As Integer = 0 To mobjCachedTradeClients.Count - 1
                        ' FetchDataFromServer queues the work onto the UI thread with BeginInvoke
                        ' and returns, so the lock is not held while the request runs.
                        FetchDataFromServer(mobjCachedTradeClients.Item(lintCount), False)
                    Next
                Else
                    FetchDataFromServer("", False)
                End If
                mobjCachedTradeClients = Nothing
            End If
            mobjLoadOptimizer = Nothing
            End SyncLock
        Catch ex As Exception
            Logger.WriteLog("Error in MarginSummaryLoadOptimizer . " + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Runs on the UI thread because it reads the filter controls. Calls from the timer thread are
    ''' reposted through BeginInvoke, each with its own argument array. Synchronous calls send
    ''' the reply to RefreshBook, which replaces the whole list. Other calls send it to
    ''' HandleAsynchronousResponse, which updates matching rows.
    ''' </summary>
    Private Sub FetchDataFromServer(ByVal pstrLoginId As String, ByVal pblnCalled_Synchronously As Boolean)
        If InvokeRequired Then
            If mobjRefreshDelegate Is Nothing Then
                mobjRefreshDelegate = New RefreshDelegate(AddressOf FetchDataFromServer)
            End If
            ' A fresh argument array per call, so queued calls never share parameter values.
            Dim lobjParameters() As Object = {pstrLoginId, pblnCalled_Synchronously}
            Me.BeginInvoke(mobjRefreshDelegate, lobjParameters)
        Else
            Try
                ' The same id fills both the login and the back office parameter; an empty id
                ' leaves the request unrestricted by user.
                mstrSummaryParameterValues(SummaryParameters.LoginId) = pstrLoginId
                mstrSummaryParameterValues(SummaryParameters.BackOfficeId) = pstrLoginId
                ' A disabled combo, as for the All and User categories, sends an empty value, so
                ' that dimension is not filtered.
                If cboExchange.Enabled Then
                    mstrSummaryParameterValues(SummaryParameters.Exchange) = gobjUtilityEMS.GetExchangeId(CType(cboExchange, ComboBox))
                Else
                    mstrSummaryParameterValues(SummaryParameters.Exchange) = ""
                End If

                If cboMarket.Enabled Then
                    mstrSummaryParameterValues(SummaryParameters.Market) = gobjUtilityEMS.GetMarketId(CType(cboMarket, ComboBox))
                Else
                    mstrSummaryParameterValues(SummaryParameters.Market) = ""
                End If

                If cboSegment.Enabled Then
                    mstrSummaryParameterValues(SummaryParameters.Segment) = gobjUtilityEMS.GetSegmentId(CType(cboSegment, ComboBox))
                Else
                    mstrSummaryParameterValues(SummaryParameters.Segment) = ""
                End If

                ' The item id is sent, for example 1 for "Securities" or -1 for "All".
                mstrSummaryParameterValues(SummaryParameters.Category) = Convert.ToInt16(cboCategory.SelectedItem.id)

                If chkIntraday.Checked Then
                    mstrSummaryParameterValues(SummaryParameters.Intraday) = "YES"
                Else
                    mstrSummaryParameterValues(SummaryParameters.Intraday) = "NO"
                End If

                If chkbuyoption.Checked Then
                    mstrSummaryParameterValues(SummaryParameters.ExcludeBuyOption) = "Y"
                Else
                    mstrSummaryParameterValues(SummaryParameters.ExcludeBuyOption) = "N"
                End If
                ' Range mode sends filter type 0 and value "0" with the text box bounds. Otherwise
                ' the bounds are blank, and the type code is 0 for blank or ALL, 1 for "<=" and 2
                ' for ">=". An empty value box sends 0, so ">=" with "-500" gives type 2 and value
                ' "-500". An item text other than these leaves the type and value slots as the
                ' previous call set them.
                If chkrange.Checked Then
                    mstrSummaryParameterValues(SummaryParameters.MTMPFilterType) = 0
                    mstrSummaryParameterValues(SummaryParameters.MTMPFilterValue) = "0"
                    mstrSummaryParameterValues(SummaryParameters.MTMMinRange) = txtMinRange.Text
                    mstrSummaryParameterValues(SummaryParameters.MTMMaxRange) = txtMaxRange.Text
                Else
                    mstrSummaryParameterValues(SummaryParameters.MTMMinRange) = ""
                    mstrSummaryParameterValues(SummaryParameters.MTMMaxRange) = ""
                    If cboMTMPFilterType.SelectedItem.Trim.Length = 0 OrElse cboMTMPFilterType.SelectedItem.Trim.ToUpper = "ALL" Then
                        mstrSummaryParameterValues(SummaryParameters.MTMPFilterType) = 0
                        mstrSummaryParameterValues(SummaryParameters.MTMPFilterValue) = "0"
                    ElseIf cboMTMPFilterType.SelectedItem.ToUpper = "<=".ToUpper Then
                        mstrSummaryParameterValues(SummaryParameters.MTMPFilterType) = 1
                        If txtMTMPFilterTypeValue.Text.Trim.Length = 0 Then
                            mstrSummaryParameterValues(SummaryParameters.MTMPFilterValue) = 0
                        Else
                            mstrSummaryParameterValues(SummaryParameters.MTMPFilterValue) = txtMTMPFilterTypeValue.Text
                        End If
                    ElseIf cboMTMPFilterType.SelectedItem.ToUpper = ">=".ToUpper Then
                        mstrSummaryParameterValues(SummaryParameters.MTMPFilterType) = 2
                        If txtMTMPFilterTypeValue.Text.Trim.Length = 0 Then
                            mstrSummaryParameterValues(SummaryParameters.MTMPFilterValue) = 0
                        Else
                            mstrSummaryParameterValues(SummaryParameters.MTMPFilterValue) = txtMTMPFilterTypeValue.Text
                        End If
                    End If
                End If
                ' Only synchronous fetches snapshot the filters, so trade screening in
                ' checkForFilter follows the last user- or timer-triggered load, not background
                ' ones.
                If pblnCalled_Synchronously Then
                    Try
                        Cursor = Cursors.WaitCursor
                        SetFilters()
                        btnFind.Focus()
                        EnabledDisable(False)
                        ' The reply goes to RefreshBook through mobjDelegate, which rebuilds the
                        ' list.
                        GetDataFromServer(RmsConstants.URL_MARGIN_SUMMARY, mstrSummaryParameterNames, mstrSummaryParameterValues, False, mobjDelegate, False, "")

                    Catch ex As Exception
                        Logger.WriteLog("Error while Synchronouslly fetching data in AdminMarginSummary." + ex.Message)
                    End Try
                    EnabledDisable(True)
                    Cursor = Cursors.Default
                Else

                    ' Background fetches do not touch the cursor, buttons or filter snapshot, and
                    ' the reply is merged into the existing rows.
                    If mobjAutoRefreshDelegate Is Nothing Then
                        mobjAutoRefreshDelegate = New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf HandleAsynchronousResponse)
                    End If
                    GetDataFromServer(RmsConstants.URL_MARGIN_SUMMARY, mstrSummaryParameterNames, mstrSummaryParameterValues, False, mobjAutoRefreshDelegate, False, "")

                End If

            Catch ex As Exception
                Logger.WriteLog("Error in FetchDataFromServer in AdminMarginSummary. " + ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Replaces the whole summary list with a reply. Off the UI thread it reposts itself with
    ''' BeginInvoke and polls every 5 ms until the UI thread is done. On the UI thread it holds the
    ''' form lock, which HandleAsynchronousResponse takes too, so a full rebuild and a merge never
    ''' overlap.
    ''' </summary>
    Private Sub RefreshBook(ByVal pstrResult As String)

        If InvokeRequired Then
            Dim lsyncResult As IAsyncResult = BeginInvoke(mobjDelegate, pstrResult)
            While Not lsyncResult.IsCompleted
                System.Threading.Thread.Sleep(5)
            End While
            EndInvoke(lsyncResult)
        Else
            SyncLock Me
                Try
                    ' Every "?" character in the reply becomes "0" before parsing, wherever it
                    ' appears.
                    pstrResult = pstrResult.Replace("?", "0")
                    Dim lobjRecordHelper As New RecordSplitter.RecordHelper(pstrResult)
                    ' An error message is shown only when the status is nonzero and there are
                    ' fewer than 5 records. Status 1 with 3 records shows the message and keeps
                    ' the old rows, while status 1 with 6 records still loads the list. Exit Sub
                    ' releases the lock.
                    If Convert.ToInt16(lobjRecordHelper.getField(0, 0)) <> 0 And lobjRecordHelper.records.Length < 5 Then
                        CommonDialog.MyMessage.Show(lobjRecordHelper.getField(0, 1), gstrMyTitle, MyText, CustomDialogIcons.CDIC_Exclamation)
                        Exit Sub
                    End If
                    ctlInheritedList.SetMessage(lobjRecordHelper)
                    ' The first row is selected and focused after each reload, so selection does
                    ' not survive a refresh.
                    If ctlInheritedList.Items.Count > 0 Then
                        ctlInheritedList.Items(0).Selected = True
                        ctlInheritedList.Items(0).Focused = True
                    End If

                Catch ex As Exception
                    Logger.WriteLog("frmAdminMarginSummary RefreshBook Exception" + ex.Message)

                End Try
            End SyncLock
        End If

    End Sub

    ''' <summary>
    ''' Applies a background refresh in place instead of reloading the list. For each data record,
    ''' only list rows whose Key equals that record's Key are searched. A row is updated only when exchange,
    ''' market and segment also match, compared trimmed and case-insensitively.
    ''' </summary>
    Public Sub HandleAsynchronousResponse(ByVal pstrResult As String)
        SyncLock Me
            Dim lintBackOfficeIdIndex As Integer
            Dim lintItemsFound() As Integer
            Dim lintExchangeIndex As Integer
            Dim lintMarketIndex As Integer
            Dim lintSegmentIndex As Integer

            lintBackOfficeIdIndex = -1
            lintExchangeIndex = -1
            lintMarketIndex = -1
            lintSegmentIndex = -1

            ' An empty or whitespace reply is ignored, and the list is left untouched.
            If String.IsNullOrWhiteSpace(pstrResult) Then
                Return
            End If

            Dim lobjRecordHelper As New RecordSplitter.RecordHelper(pstrResult)
            If lobjRecordHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
                ' More than four records means at least one data record after the header records.
                ' Field (0,2) gives the count, and record i sits at index 5 + i, so a count of 3
                ' covers records 5, 6 and 7.
                If lobjRecordHelper.getRecords().Length > 4 Then
                    ' Redraw and layout are suspended for the batch and resumed after the Try, so
                    ' they are resumed even when a row update throws.
                    ctlInheritedList.BeginUpdate()
                    ctlInheritedList.SuspendLayout()
                    Try
                        ' Columns are found by header text, so the list must have "Key",
                        ' "Exchange", "Market" and "Segment" columns.
                        lintBackOfficeIdIndex = ctlInheritedList.GetColumnIndex("Key")
                        lintExchangeIndex = ctlInheritedList.GetColumnIndex("Exchange")
                        lintMarketIndex = ctlInheritedList.GetColumnIndex("Market")
                        lintSegmentIndex = ctlInheritedList.GetColumnIndex("Segment")

                        For lintRecordCount As Integer = 0 To lobjRecordHelper.getField(0, 2) - 1
                            ' Returns the indexes of list rows whose Key column holds this
                            ' record's Key value; none found means the record is skipped.
                            lintItemsFound = ctlInheritedList.FindTextMatchsInRange(lobjRecordHelper.getFieldByName(5 + lintRecordCount, "Key", 1), _
                                                                               0, _
                                                                               lintBackOfficeIdIndex)
                            For lintIndex As Integer = 0 To lintItemsFound.Length - 1
                                If (lobjRecordHelper.getFieldByName(5 + lintRecordCount, "Exchange", 1).Trim.ToUpper = ctlInheritedList.GetItemAt(lintItemsFound(lintIndex), lintExchangeIndex).Trim.ToUpper) AndAlso _
                                    (lobjRecordHelper.getFieldByName(5 + lintRecordCount, "Market", 1).Trim.ToUpper = ctlInheritedList.GetItemAt(lintItemsFound(lintIndex), lintMarketIndex).Trim.ToUpper) AndAlso _
                                   (lobjRecordHelper.getFieldByName(5 + lintRecordCount, "Segment", 1).Trim.ToUpper = ctlInheritedList.GetItemAt(lintItemsFound(lintIndex), lintSegmentIndex).Trim.ToUpper) Then
                                    ' SetModifiedValueToRecord reads record 5, so this record is put there first.
                                    lobjRecordHelper.records(5) = lobjRecordHelper.records(5 + lintRecordCount)
                                    ctlInheritedList.SetModifiedValueToRecord(lobjRecordHelper, lintItemsFound(lintIndex))
                                    ctlInheritedList.RefreshRow(lintItemsFound(lintIndex))
                                    ' Each updated row is focused and selected in turn, so the
                                    ' last updated row ends up selected.
                                    ctlInheritedList.SetFocusNSelection(lintItemsFound(lintIndex), True)
                                End If
                            Next
                        Next
                    Catch ex As Exception
                        Logger.WriteLog("Error HandleAsynchronousResponse  :" & ex.Message)
                    End Try
                    ctlInheritedList.ResumeLayout()
                    ctlInheritedList.EndUpdate()
                End If
            Else
                ' A reply without the success flag is only logged with its message field, and the
                ' list is not changed.
                Logger.WriteLog("Error in Asynchronously Refreshing" + lobjRecordHelper.getField(0, 1))
            End If
        End SyncLock
    End Sub
    ''' <summary>
    ''' Copies the filter controls into mstrFilterParam for checkForFilter. chkIntraday.Checked is
    ''' stored as the text "True" or "False".
    ''' </summary>
    Private Sub SetFilters()
        mstrFilterParam(0) = cboExchange.Text
        mstrFilterParam(1) = ctlUSBackOfficeId.SubUserBackOfficeId
        mstrFilterParam(2) = cboCategory.Text
        mstrFilterParam(3) = chkIntraday.Checked
        mstrFilterParam(5) = cboSegment.Text
        mstrFilterParam(6) = cboMarket.Text
    End Sub

    ''' <summary>
    ''' Decides whether a trade record matches the last snapshot. Field 3 must match the exchange
    ''' and the client ID must match the back office id. Field 4 must match the segment, and the
    ''' market derived from field 35 must match the market. Each check is skipped when its filter is
    ''' empty, and exchange, segment and market checks also when it is "ALL". Every check runs and
    ''' any failure makes the result False.
    ''' </summary>
    Private Function checkForFilter(ByVal pobjRecordHelper As RecordSplitter.RecordHelper, ByVal pstrLoginId As String) As Boolean
        Dim lblnRet As Boolean = True
        Dim lstrMarketStr As String
        Try
            If Not mstrFilterParam(0) Is Nothing AndAlso mstrFilterParam(0).Length > 0 Then
                If Not UCase(mstrFilterParam(0)) = "ALL" Then
                    If pobjRecordHelper.getField(0, 3).Trim.ToUpper <> mstrFilterParam(0).Trim.ToUpper Then
                        lblnRet = False
                    End If
                End If
            End If
            If Not mstrFilterParam(1) Is Nothing AndAlso mstrFilterParam(1).Trim.Length > 0 Then
                If pstrLoginId.Trim.ToUpper <> mstrFilterParam(1).Trim.ToUpper Then
                    lblnRet = False
                End If
            End If
            ' The market id comes from the trade's segment and instrument name. It feeds both the
            ' market text check and the commodity category check below.
            Dim lstrSegmentId As String = gobjUtilityEMS.GetSegmentId(pobjRecordHelper.getField(0, 4).Trim)
            lstrMarketStr = gobjUtilityEMS.GetMarketIDBasedOnSegmentNInstrumentName(lstrSegmentId, pobjRecordHelper.getField(0, 35).Trim)
            If Not mstrFilterParam(5) Is Nothing AndAlso mstrFilterParam(5).Trim.Length > 0 Then
                If Not UCase(mstrFilterParam(5)) = "ALL" Then
                    If pobjRecordHelper.getField(0, 4).Trim.ToUpper <> mstrFilterParam(5).Trim.ToUpper Then
                        lblnRet = False
                    End If
                End If
            End If

            If Not mstrFilterParam(6) Is Nothing AndAlso mstrFilterParam(6).Trim.Length > 0 Then
                If Not UCase(mstrFilterParam(6)) = "ALL" Then
                    If gobjUtilityEMS.GetMarketString(lstrMarketStr).Trim.ToUpper <> mstrFilterParam(6).Trim.ToUpper Then
                        lblnRet = False
                    End If
                End If
            End If

            ' Commodity-market trades pass only for the All, User or Commodity categories. All
            ' other trades pass only for All, User or Securities. The category is compared as combo
            ' display text, with case and spelling significant.
            If Not mstrFilterParam(2) Is Nothing AndAlso mstrFilterParam(2).Trim.Length > 0 Then
                If lstrMarketStr = General.SELRANEX_COMMODITIES_VALUE Then
                    If mstrFilterParam(2).Trim <> "All" AndAlso _
                        mstrFilterParam(2).Trim <> "User" AndAlso _
                       mstrFilterParam(2).Trim <> "Commodity" Then
                        lblnRet = False
                    End If
                End If
            End If

            ' The mirror of the check above, for trades whose market is not the commodities
            ' market.
            If Not mstrFilterParam(2) Is Nothing AndAlso mstrFilterParam(2).Trim.Length > 0 Then
                If lstrMarketStr <> General.SELRANEX_COMMODITIES_VALUE Then
                    If mstrFilterParam(2).Trim <> "All" AndAlso _
                        mstrFilterParam(2).Trim <> "User" AndAlso _
                       mstrFilterParam(2).Trim <> "Securities" Then
                        lblnRet = False
                    End If
                End If
            End If
            ' Slot 3 is "True" or "False" once set, so this depends on the live checkbox, not the
            ' snapshot. Checked rejects "Deli" trades and unchecked rejects "Intra" trades, while
            ' any other field 42 value passes both.
            If Not mstrFilterParam(3) Is Nothing AndAlso _
            mstrFilterParam(3).Trim.Length > 0 AndAlso _
            chkIntraday.Checked Then
                If pobjRecordHelper.getField(0, 42).Trim = "Deli" Then
                    lblnRet = False
                End If
            End If

            If Not mstrFilterParam(3) Is Nothing AndAlso _
        mstrFilterParam(3).Trim.Length > 0 AndAlso _
        Not chkIntraday.Checked Then
                If pobjRecordHelper.getField(0, 42).Trim = "Intra" Then
                    lblnRet = False
                End If
            End If

            Return lblnRet

        Catch ex As Exception

        End Try
        ' Reached only when a check throws; the trade then counts as not matching, and no refresh
        ' is queued for it.
        Return False

    End Function
    ''' <summary>
    ''' Switches between range mode, with both bounds enabled, and filter type mode, with the combo
    ''' and value enabled. All three text boxes are cleared on every toggle, so values typed for the
    ''' other mode are never sent.
    ''' </summary>
    Private Sub chkrange_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkrange.CheckedChanged
        If chkrange.Checked Then
            txtMinRange.Enabled = True
            txtMaxRange.Enabled = True
            cboMTMPFilterType.Enabled = False
            txtMTMPFilterTypeValue.Enabled = False
        Else
            txtMinRange.Enabled = False
            txtMaxRange.Enabled = False
            cboMTMPFilterType.Enabled = True
            txtMTMPFilterTypeValue.Enabled = True
        End If
        txtMaxRange.Text = ""
        txtMinRange.Text = ""
        txtMTMPFilterTypeValue.Text = ""
    End Sub
    ''' <summary>
    ''' Tick handler for the one-minute timer; it reloads the full list for the current back office
    ''' id and ignores any exception so later ticks still run.
    ''' </summary>
    Private Sub RefreshMargineSummary(ByVal sender As Object, ByVal e As EventArgs)

        Try
            FetchDataFromServer(ctlUSBackOfficeId.SubUserBackOfficeId, True)
        Catch ex As Exception

        End Try
    End Sub

End Class
