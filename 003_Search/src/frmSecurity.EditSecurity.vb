' Drives the security maintenance screen. A security's details are requested from the server by
' id, ISIN and exchange, and the reply is parsed into a RecordHelper whose named fields are
' matched to controls by their names minus a three-character prefix. FetchAllData starts the
' request with a callback, RefreshFormWithDetails moves the reply onto the UI thread, and
' UpdateControlsWithDetailValues fills the three tabs and the permission check boxes from it. Add
' and Edit make the main tab editable and set flgAdd or flgEdit, Save reads the controls back into
' mobjRecordHelper and posts it to the add or edit servlet, and Cancel restores the earlier state.
' Add must run before Save in add mode, because it creates the empty record template that Save
' writes into; a symbol search form feeds the chosen symbol and series back through
' ReceiveSelectedSecurity.
Imports GUI
Imports RecordSplitter
Imports DataForStocks
Imports CommonDialog
Imports Constants
Imports Constants.General
Imports Constants.SecurityConstants
Imports Infrastructure.Logger
Imports Utilities
Imports Utilities.UtilitiesHelper
Imports HTTPRequestHelper


Partial Public Class frmSecurity

    Inherits cmpForm

    ''' <summary>
    ''' Backs mlngSecurityId, which FetchAllData sends as the first request parameter alongside ISIN
    ''' and exchange.
    ''' </summary>
    Public Property Id() As Long

        Get
            Return mlngSecurityId
        End Get

        Set(ByVal pValue As Long)
            mlngSecurityId = pValue
        End Set
    End Property

    Public Property CallingForm() As Object
        Get
            Return mobjCallingForm
        End Get
        Set(ByVal pValue As Object)
            mobjCallingForm = pValue
        End Set
    End Property

#Region "Send data functions for every touch "

    'This function is used to make the string
    'for tagging the controls name to the corresponding values 
    Private Shared Function MakeDataString(ByRef pobjControls As Control.ControlCollection) As String

        Dim lstrFieldName As String = ""
        Dim lobjControl As Control
        Dim lstrTypeSeparated As String = ""

        For Each lobjControl In pobjControls

            ' Only text boxes, date pickers, group boxes and combo boxes become fields; check
            ' boxes are not among these types, and controls nested inside a group box are not
            ' visited because there is no recursion.
            If lobjControl.GetType().ToString = Constants.General.TYPE_TEXT_BOX Or lobjControl.GetType().ToString = Constants.General.TYPE_DATE_TIME_PICKER Or _
                    lobjControl.GetType().ToString = Constants.General.TYPE_GROUP_BOX Or lobjControl.GetType().ToString = Constants.General.TYPE_COMBO_BOX Then

                ' Substring(3) drops the three-character type prefix, so a control named
                ' txtSCSymbol yields the field name SCSymbol; a name shorter than three characters
                ' would throw.
                lstrFieldName &= lobjControl.Name.ToString.Substring(3) & "|"
                lstrTypeSeparated &= "|"

            End If

        Next lobjControl

        ' For two text boxes txtSCSymbol and txtSCSeries this returns
        ' "0||~1|~SCSymbol|SCSeries|~||": the names fill the third '~' segment and the fourth
        ' holds one '|' per name, matching the names and values rows read back in
        ' UpdateControlsWithDetailValues.
        Return ("0||~1|~" & lstrFieldName & "~" & lstrTypeSeparated)

    End Function

    'This function is used to assign values
    'to the corresponding controls nafter fetching records
    Private Shared Sub FillValuesFromControl(ByRef pobjControls As Control.ControlCollection, ByRef pobjRecordHelper As RecordSplitter.RecordHelper, ByVal pintRecordNumber As Integer, ByVal pintNameRow As Integer)


        Dim lobjValuesControl As Control
        ' Copies each text box, date picker and check box on this container into the given record
        ' row by field name; combo boxes and group boxes are skipped, so their fields keep
        ' whatever value the record already had.
        For Each lobjValuesControl In pobjControls

            If lobjValuesControl.GetType().ToString = Constants.General.TYPE_TEXT_BOX Then

                pobjRecordHelper.setFieldByName(pintRecordNumber, lobjValuesControl.Name.ToString.Substring(3), lobjValuesControl.Text.Trim(), pintNameRow)

            ElseIf lobjValuesControl.GetType().ToString = Constants.General.TYPE_DATE_TIME_PICKER Then

                ' Dates are written in CUSTOM_DATE_FORMAT, the same format InitializeSecurity
                ' applies to the date pickers' display.
                pobjRecordHelper.setFieldByName(pintRecordNumber, lobjValuesControl.Name.ToString.Substring(3), Format(DirectCast(lobjValuesControl, DateTimePicker).Value, Constants.General.CUSTOM_DATE_FORMAT), pintNameRow)

            ElseIf lobjValuesControl.GetType().ToString = Constants.General.TYPE_CHECK_BOX Then

                ' Check boxes are stored as the single characters Y or N.
                If DirectCast(lobjValuesControl, CheckBox).Checked Then
                    pobjRecordHelper.setFieldByName(pintRecordNumber, lobjValuesControl.Name.ToString.Substring(3), "Y", pintNameRow)
                Else
                    pobjRecordHelper.setFieldByName(pintRecordNumber, lobjValuesControl.Name.ToString.Substring(3), "N", pintNameRow)
                End If

            End If

        Next lobjValuesControl

    End Sub
    'This function is used to assign values
    'to the corresponding controls nafter fetching records
    Private Sub FillConrolsWithValues(ByRef pobjControls As Control.ControlCollection, ByVal pintRecordNumber As Integer, ByVal pintNameRow As Integer)

        Dim lobjDisplayControl As Control

        ' Reads from the form's current mobjRecordHelper, so a detail reply or Add must have set
        ' it first; only direct children of the container are filled.
        For Each lobjDisplayControl In pobjControls

            If lobjDisplayControl.GetType().ToString = Constants.General.TYPE_TEXT_BOX Then

                lobjDisplayControl.Text = mobjRecordHelper.getFieldByName(pintRecordNumber, lobjDisplayControl.Name.Substring(3), pintNameRow)


            ElseIf lobjDisplayControl.GetType().ToString = Constants.General.TYPE_DATE_TIME_PICKER Then

                ' Turning the stored text into a date or a checked state is left to
                ' SetDateControlValue and SetCheckControlValue.
                SetDateControlValue(DirectCast(lobjDisplayControl, DateTimePicker), mobjRecordHelper.getFieldByName(pintRecordNumber, lobjDisplayControl.Name.Substring(3), pintNameRow))

            ElseIf lobjDisplayControl.GetType().ToString = Constants.General.TYPE_CHECK_BOX Then

                SetCheckControlValue(DirectCast(lobjDisplayControl, CheckBox), mobjRecordHelper.getFieldByName(pintRecordNumber, lobjDisplayControl.Name.Substring(3), pintNameRow))

            End If

        Next lobjDisplayControl

    End Sub
    'This function is used to reset the values in the controls 
    Private Sub ResetControls(ByRef pobjControls As Control.ControlCollection)
        Dim lobjResetControl As Control

        ' Unlike the fill methods, this recurses into group boxes so nested controls are cleared
        ' too.
        For Each lobjResetControl In pobjControls

            If lobjResetControl.GetType().ToString = Constants.General.TYPE_TEXT_BOX Then

                lobjResetControl.Text = ""


            ElseIf lobjResetControl.GetType().ToString = Constants.General.TYPE_DATE_TIME_PICKER Then
                ' A picker with a check box is cleared by unchecking it; one without cannot be
                ' empty, so it is set to the current time instead.
                If DirectCast(lobjResetControl, DateTimePicker).ShowCheckBox Then

                    DirectCast(lobjResetControl, DateTimePicker).Checked = False

                Else

                    DirectCast(lobjResetControl, DateTimePicker).Value = Now

                End If


            ElseIf lobjResetControl.GetType().ToString = Constants.General.TYPE_CHECK_BOX Then
                DirectCast(lobjResetControl, CheckBox).Checked = False
            ElseIf lobjResetControl.GetType().ToString = Constants.General.TYPE_GROUP_BOX Then
                ResetControls(lobjResetControl.Controls)
            End If

        Next lobjResetControl

    End Sub
    'This function is used to reset the values in the controls 
    Private Sub ResetAllControls()

        ' All three tabs are cleared, even though the NSE and ZALVITRO tabs are only filled when
        ' their exchange is valid.
        ResetControls(tapSecurity.Controls)
        ResetControls(tapNSESecurity.Controls)
        ResetControls(tapZALVITROSecurity.Controls)

    End Sub
    Public Sub ResetSearchPanel()
        ResetAllControls()
        txtSymbol.Text = ""
        ' Reloads the symbol auto-complete choices for the equity market before the list view is
        ' emptied.
        txtSymbol.Choices = mobjUtilityScrip.GetScriptSymbols(0, CInt(SELRANEX_EQUITY_VALUE), "", "", False, False, "", "")

        lvwSecurity.Columns.Clear()

        lvwSecurity.Items.Clear()
        txtCompanyName.Text = ""
        txtSeries.Text = ""
        ' Shows every docked panel and docks the first one back.
        dockmanger.ShowAllContents()
        dockmanger.Contents(0).Docked = True
    End Sub
    Private Sub FetchAllData(ByVal pstrISIN As String, ByVal pstrExchangeId As String)

        ' Five slots are declared; indices 0 to 2 are filled below with the security id, ISIN and
        ' exchange pairs.
        Dim pstrName(4) As String
        Dim pstrValue(4) As String

        Me.Cursor = Cursors.WaitCursor

        pstrName(0) = SecurityBean.f_Id
        ' The Long id is implicitly converted to its string form here.
        pstrValue(0) = mlngSecurityId

        pstrName(1) = "ISIN"
        pstrValue(1) = pstrISIN

        pstrName(2) = "EXCHANGE"
        pstrValue(2) = pstrExchangeId

        Try
            Dim objCallBack As HTTPHelper.ResponseReturned
            objCallBack = New HTTPHelper.ResponseReturned(AddressOf RefreshFormWithDetails)
            ' The call passes a callback; the reply is handled in RefreshFormWithDetails. The
            ' cursor returns to default there once the reply has been handled.
            mobjGetDataForStock.GetDataFromServer(SERVLET_NAME_GET_SECURITY_DETAIL, pstrName, pstrValue, False, objCallBack)
        Catch ex As Exception

            ' Only a failure while sending the request lands here; errors in handling the reply
            ' are caught in UpdateControlsWithDetailValues.
            Me.Cursor = Cursors.Default
            MyMessage.Show(ex.Message, "", Me.Text, CustomDialogIcons.sdiError) 'CommonDialog

        End Try


    End Sub

    Private Sub RefreshFormWithDetails(ByVal pstrResult As String)
        Windows.Forms.Control.CheckForIllegalCrossThreadCalls = False
        ' The callback may arrive on a worker thread; BeginInvoke queues the update on the UI
        ' thread and returns without waiting, so the controls are only updated from the UI thread.
        If Me.InvokeRequired Then
            Me.BeginInvoke(New Action(Of String)(AddressOf UpdateControlsWithDetailValues), pstrResult)
            Return
        End If
        UpdateControlsWithDetailValues(pstrResult)
    End Sub
    Private Sub UpdateControlsWithDetailValues(ByVal pstrResult As String)

        Try
            mobjRecordHelper = New RecordHelper(pstrResult)

            ' Response layout as read here: row 0 holds the status (field 0) and the message
            ' (field 1). Rows 2/3 are the security's field names and values, 4/5 are NSE and 6/7
            ' are ZALVITRO. Any exception in this block, such as Integer.Parse on an empty permission
            ' field, is logged, the controls are cleared and the user is told.
            If (mobjRecordHelper.getField(0, 0) = SUCCESS_FLAG) Then

                FillConrolsWithValues(tapSecurity.Controls, ROW_DATA_START, ROW_COLUMN_NAME)

                ' The permission field is a bitmask decoded by SetPermissionsControls;
                ' Integer.Parse throws on non-numeric text, which sends control to the Catch.
                SetPermissionsControls(Integer.Parse(mobjRecordHelper.getFieldByName(ROW_DATA_START, SecurityBean.f_Permissions, ROW_COLUMN_NAME)))

                ' An exchange tab is filled only when IsValidExchange accepts that exchange;
                ' otherwise it keeps its previous contents.
                If mobjUitlityEMS.IsValidExchange(EX_NSE_VALUE) Then

                    FillConrolsWithValues(tapNSESecurity.Controls, 5, 4)

                End If

                If mobjUitlityEMS.IsValidExchange(EX_ZALVITRO_VALUE) Then

                    FillConrolsWithValues(tapZALVITROSecurity.Controls, 7, 6)

                End If


                ' After a load the exchange tabs and the edit, save and cancel buttons are
                ' enabled, yet every field is made read-only and the four action buttons are
                ' hidden, so the loaded record is shown for viewing.
                tapNSESecurity.Enabled = True
                tapZALVITROSecurity.Enabled = True
                EnableDisableButttons(True)

                EnableDisableControls(tapSecurity.Controls, False)
                EnableDisableControls(tapNSESecurity.Controls, False)
                EnableDisableControls(tapZALVITROSecurity.Controls, False)
                btnAddSecurity.Visible = False
                btnEditSecurity.Visible = False
                btnSaveSecurity.Visible = False
                btnCancelSecurity.Visible = False
                Me.Cursor = Cursors.Default


            Else

                Me.Cursor = Cursors.Default
                ' Field 1 of row 0 carries the server's message when the status is not
                ' SUCCESS_FLAG.
                MyMessage.Show(mobjRecordHelper.getField(0, 1).ToString, "", Me.Text, CustomDialogButtons.OK, CustomDialogIcons.sdiInfomation)

            End If


        Catch ex As Exception

            WriteLog("Error : " & ex.Message)
            Me.Cursor = Cursors.Default
            ' Clearing after an error keeps a reply that failed midway from leaving a partly
            ' filled form.
            ResetAllControls()
            MyMessage.Show(ex.Message, "", Me.Text, CustomDialogIcons.sdiError)

        End Try

    End Sub

    Private Sub EnableDisableButttons(ByVal pblnEnableDisable As Boolean)
        ' The Add button is not touched here; callers set its state themselves.
        btnEditSecurity.Enabled = pblnEnableDisable
        btnSaveSecurity.Enabled = pblnEnableDisable
        btnCancelSecurity.Enabled = pblnEnableDisable
    End Sub
    Private Shared Sub EnableDisableControls(ByRef pobjControls As Control.ControlCollection, ByVal pblnEnable As Boolean)

        Dim lobjControl As Control

        ' Enabled is set on direct children only; disabling a group box also disables everything
        ' inside it, which is how nested fields follow.
        For Each lobjControl In pobjControls


            If lobjControl.GetType().ToString = Constants.General.TYPE_TEXT_BOX Or lobjControl.GetType().ToString = Constants.General.TYPE_DATE_TIME_PICKER Or _
                    lobjControl.GetType().ToString = Constants.General.TYPE_COMBO_BOX Or _
                    lobjControl.GetType().ToString = Constants.General.TYPE_GROUP_BOX Or _
                    lobjControl.GetType().ToString = Constants.General.TYPE_CHECK_BOX Then

                lobjControl.Enabled = pblnEnable

            End If

        Next lobjControl


    End Sub
    Private Function validatesecurity() As Boolean
        Dim blnStatus As Boolean
        ' Symbol, series, company name and buy-back are required; text made only of spaces counts
        ' as empty.
        If txtSCSymbol.Text.Trim = "" Or txtSCSeries.Text.Trim = "" Or _
        txtSCCompanyName.Text.Trim = "" Or _
            txtSCBuyBack.Text.Trim = "" Then

            blnStatus = False

        Else

            blnStatus = True

        End If

        Return blnStatus

    End Function

    Private Sub SetPermissionsControls(ByVal pintPermission As Integer)
        ' All five boxes are cleared first so bits absent from this value do not leave earlier
        ' checks on.
        chkBuyAllowed.Checked = False
        chkSellAllowed.Checked = False
        chkSquareOffAllowed.Checked = False
        chkModificationAllowed.Checked = False
        chkCancellationAllowed.Checked = False

        ' Bit 1 is buy, 2 sell, 4 square-off, 8 modification and 16 cancellation; for example 13 =
        ' 1 + 4 + 8 checks buy, square-off and modification. Bits above 16 have no box and are not
        ' shown.
        If (pintPermission And 1) <> 0 Then

            chkBuyAllowed.Checked = True

        End If
        If (pintPermission And 2) <> 0 Then

            chkSellAllowed.Checked = True

        End If
        If (pintPermission And 4) <> 0 Then

            chkSquareOffAllowed.Checked = True

        End If

        If (pintPermission And 8) <> 0 Then

            chkModificationAllowed.Checked = True

        End If
        If (pintPermission And 16) <> 0 Then

            chkCancellationAllowed.Checked = True

        End If

    End Sub

    Private Function GetPermissionFromControls() As Integer

        Dim lintPermission As Integer = 0

        ' Rebuilds the same mask: buy and cancellation checked gives 1 + 16 = 17. A bit above 16
        ' in the loaded value is not carried back, since only these five boxes are summed.
        If chkBuyAllowed.Checked Then lintPermission += 1

        If chkSellAllowed.Checked Then lintPermission += 2

        If chkSquareOffAllowed.Checked Then lintPermission += 4

        If chkModificationAllowed.Checked Then lintPermission += 8

        If chkCancellationAllowed.Checked Then lintPermission += 16

        GetPermissionFromControls = lintPermission

    End Function

    Private Sub InitializeSecurity()

        ' These caps limit what the user can type; values loaded by FillConrolsWithValues set Text
        ' in code, and MaxLength does not apply to text set that way.
        txtSCSymbol.MaxLength = 10
        txtSCCorporateAction.MaxLength = 62
        dtpSCCAStartDate.Format = DateTimePickerFormat.Custom
        dtpSCCAStartDate.CustomFormat = Constants.General.CUSTOM_DATE_FORMAT
        dtpSCCAEndDate.Format = DateTimePickerFormat.Custom
        dtpSCCAEndDate.CustomFormat = Constants.General.CUSTOM_DATE_FORMAT
        txtSCCompanyName.MaxLength = 126
        txtSCBuyBack.MaxLength = 1
        txtSCSeries.MaxLength = 2
        lvwSecurity.View = View.Details
        lvwSecurity.HideSelection = False
        lvwSecurity.FullRowSelect = True
        lvwSecurity.AllowColumnReorder = True

        ' Start state: main tab read-only, action buttons off and exchange tabs disabled until a
        ' security is loaded or saved.
        EnableDisableControls(tapSecurity.Controls, False)
        EnableDisableButttons(False)
        tapNSESecurity.Enabled = False
        tapZALVITROSecurity.Enabled = False
        btnFindSymbol.Enabled = False 'Initially disabled the button to search scrip
        btnGetSelectedSecurity.Enabled = False
        flgAdd = False
        flgEdit = False

        ' Selections made on the shared search form also go to ReceiveSelectedSecurity;
        ' btnFindSymbol_Click wires each new search form it creates in the same way.
        AddHandler mobjFrmSecuritySearch.SelectionFinished, New frmSearchContracts.SelectionDone(AddressOf ReceiveSelectedSecurity)

    End Sub

    Private Sub btnSaveSecurity_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveSecurity.Click

        ' Save does nothing unless Add or Edit has set a mode flag.
        If flgAdd Or flgEdit Then

            If validatesecurity() = False Then

                MyMessage.Show("Please fill requirements properly", "", Me.Text, CustomDialogIcons.sdiError)
                Exit Sub 'cannot prceed with invalid
            End If

            Dim lstrArray() As String
            Dim lstrResult As String
            Dim lstrNames() As String
            Dim lstrValues() As String
            ' Both branches fill the record the same way; the empty-ID test matters later, when it
            ' picks the add or edit servlet and decides how the reply is read.
            If txtSCID.Text.Trim = "" Then

                FillValuesFromControl(tapSecurity.Controls, mobjRecordHelper, ROW_DATA_START, ROW_COLUMN_NAME)
                ' Permissions are not among the copied control fields, so the mask is written
                ' separately as a decimal string.
                mobjRecordHelper.setFieldByName(ROW_DATA_START, SecurityBean.f_Permissions, CStr(GetPermissionFromControls()), ROW_COLUMN_NAME)
                lstrNames = mobjRecordHelper.getRecord(ROW_COLUMN_NAME)
                lstrValues = mobjRecordHelper.getRecord(ROW_DATA_START)

            Else

                FillValuesFromControl(tapSecurity.Controls, mobjRecordHelper, ROW_DATA_START, ROW_COLUMN_NAME)
                mobjRecordHelper.setFieldByName(ROW_DATA_START, SecurityBean.f_Permissions, CStr(GetPermissionFromControls()), ROW_COLUMN_NAME)
                lstrNames = mobjRecordHelper.getRecord(ROW_COLUMN_NAME)
                lstrValues = mobjRecordHelper.getRecord(ROW_DATA_START)

            End If
            ' ReDim Preserve with an upper bound of Length + 2 adds three trailing elements that
            ' stay Nothing; 10 names grow to 13 elements.
            ReDim Preserve lstrNames(lstrNames.Length + 2)
            ReDim Preserve lstrValues(lstrValues.Length + 2)


            Try
                If txtSCID.Text.Trim = "" Then
                    ' No callback is passed here, and the reply is taken from the return value
                    ' instead of going through RefreshFormWithDetails.
                    lstrResult = mobjGetDataForStock.GetDataFromServer(SERVLET_NAME_ADD_SECURITY, lstrNames, lstrValues, False, Nothing)
                Else
                    lstrResult = mobjGetDataForStock.GetDataFromServer(SERVLET_NAME_EDIT_SECURITY, lstrNames, lstrValues, False, Nothing)
                End If


            Catch ex As Exception

                ' After a send error the mode flags stay set and the fields stay editable, so the
                ' user can press Save again.
                MyMessage.Show(ex.Message.ToString, "", Me.Text, CustomDialogIcons.sdiError)
                btnAddSecurity.Enabled = True
                btnEditSecurity.Enabled = True
                Exit Sub

            End Try

            mobjRecordHelper1 = New RecordHelper(lstrResult)

            ' Splitting on '|' gives the status as element 0 and, on failure, the message as
            ' element 1.
            lstrArray = lstrResult.Split("|"c)

            If lstrArray(0) <> SUCCESS_FLAG Then

                MyMessage.Show(lstrArray(1).ToString, "", Me.Text, CustomDialogIcons.sdiError)
                ' Leaving here skips the reset below, so the form stays in its add or edit mode.
                Exit Sub

            Else

                If txtSCID.Text.Trim = "" Then

                    MyMessage.Show("Sucessfully Added Security", "", Me.Text, CustomDialogIcons.sdiInfomation)
                    ' On add, row 1 field 0 of the reply carries the new ID and row 2 field 0 the
                    ' row state; once txtSCID holds the ID, later saves go to the edit servlet.
                    txtSCID.Text = mobjRecordHelper1.getField(1, 0)
                    txtSCROWSTATE.Text = mobjRecordHelper1.getField(2, 0)

                Else

                    MyMessage.Show("Sucessfully Updated Securiy", "", Me.Text, CustomDialogIcons.sdiInfomation)
                    txtSCROWSTATE.Text = mobjRecordHelper1.getField(2, 0)

                End If

            End If

            ' Success returns the form to view mode: flags cleared, fields read-only, exchange
            ' tabs and selection enabled.
            btnAddSecurity.Enabled = True
            btnEditSecurity.Enabled = True
            tapNSESecurity.Enabled = True
            tapZALVITROSecurity.Enabled = True
            btnGetSelectedSecurity.Enabled = True
            btnFindSymbol.Enabled = False 'Disabled the button
            flgAdd = False
            flgEdit = False

            EnableDisableControls(tapSecurity.Controls, False)
        End If

    End Sub

    Private Sub btnAddSecurity_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddSecurity.Click

        Dim lstrNames As String

        Try

            ' Add starts from blank controls and keeps the exchange tabs disabled until the new
            ' security is saved.
            ResetAllControls()
            tapNSESecurity.Enabled = False
            tapZALVITROSecurity.Enabled = False
            EnableDisableControls(tapSecurity.Controls, True)
            btnAddSecurity.Enabled = False
            btnEditSecurity.Enabled = False
            btnFindSymbol.Enabled = True
            btnGetSelectedSecurity.Enabled = False
            flgAdd = True
            ' The template from MakeDataString gives mobjRecordHelper the named fields that Save
            ' later writes into.
            lstrNames = MakeDataString(tapSecurity.Controls)
            mobjRecordHelper = New RecordHelper(lstrNames)
            ' Exit Sub inside Try still runs Finally, so the cursor is reset on both paths.
            Exit Sub

        Catch ex As Exception

            Me.Cursor = Cursors.Default
            MyMessage.Show(ex.Message, "", Me.Text, CustomDialogIcons.sdiError) 'CommonDialog
            Exit Sub

        Finally

            Me.Cursor = Cursors.Default

        End Try

    End Sub

    Private Sub btnEditSecurity_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditSecurity.Click

        ' Edit needs a loaded or saved security; with no ID it does nothing and shows no message.
        If txtSCID.Text.Trim = "" Then

            Exit Sub

        Else

            EnableDisableControls(tapSecurity.Controls, True)
            btnFindSymbol.Enabled = True
            flgEdit = True
            btnAddSecurity.Enabled = True
            btnEditSecurity.Enabled = True
            btnFindSymbol.Enabled = True
            btnGetSelectedSecurity.Enabled = False

        End If

    End Sub

    Private Sub btnCancelSecurity_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelSecurity.Click

        ' Cancel in add mode discards the new record by clearing the controls and restoring the
        ' view-mode buttons.
        If flgAdd Then
            ResetAllControls()
            btnAddSecurity.Enabled = True
            btnEditSecurity.Enabled = True
            flgAdd = False
            btnGetSelectedSecurity.Enabled = True
            EnableDisableControls(tapSecurity.Controls, False)
            btnFindSymbol.Enabled = False
            ResetControls(tapSecurity.Controls)

        ElseIf (flgEdit) Then

            ' In edit mode the restore runs only while a list row is selected; otherwise the form
            ' stays in edit mode and only the find button is disabled below.
            If lvwSecurity.SelectedItems.Count = 0 OrElse lvwSecurity.SelectedItems(0) Is Nothing Then


            Else

                ' Values come back from mobjRecordHelper, which holds the loaded record unless an
                ' earlier Save attempt already wrote the edited control values into it.
                FillConrolsWithValues(tapSecurity.Controls, ROW_DATA_START, ROW_COLUMN_NAME)
                btnAddSecurity.Enabled = True
                btnEditSecurity.Enabled = True
                flgEdit = False
                btnGetSelectedSecurity.Enabled = True
                EnableDisableControls(tapSecurity.Controls, False)
                btnFindSymbol.Enabled = False
                Exit Sub

            End If
        End If

        btnFindSymbol.Enabled = False
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnFindSymbol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindSymbol.Click
        Try
            'Search works for both NSE and ZALVITRO, no market selection should be present

            Dim lobjFrmSecuritySearch As frmSearchContracts = New frmSearchContracts
            lobjFrmSecuritySearch.ExchangeId = EX_ZALVITRO_VALUE
            'The security search form is always invoked with the ZALVITRO exchange id,
            'otherwise no exchange would be associated and it would default to NSE.
            lobjFrmSecuritySearch.MarketId = SELRANEX_EQUITY_VALUE
            lobjFrmSecuritySearch.FindScrip("", "", "", "", "", True)
            ' Each click creates a new search form and attaches ReceiveSelectedSecurity to it; the
            ' form is shown modeless, so the choice comes back through the event.
            AddHandler lobjFrmSecuritySearch.SelectionFinished, AddressOf ReceiveSelectedSecurity
            lobjFrmSecuritySearch.Show()

        Catch ex As Exception

        ' Failures are only logged; the user sees no message.
        WriteLog(" Error while searching scrip .")
        End Try


    End Sub

    Private Sub ReceiveSelectedSecurity(ByVal sender As Object, ByVal e As ISearchEventArgs)

        ' Nothing or an empty collection leaves the symbol fields untouched, but the search form
        ' is still hidden and this form made visible.
        If (Not e Is Nothing) AndAlso (Not e.Script Is Nothing) Then
            Dim lobjScrip As IScript

            Dim lobjScriptCollection As ScriptCollection = e.Script


            If lobjScriptCollection.Count > 0 Then
                ' Only the first selected script is used; Series comes from a cast to
                ' SecurityBase, which throws if the script is another IScript type.
                lobjScrip = lobjScriptCollection.Item(0)

                txtSCSymbol.Text = lobjScrip.Symbol
                txtSCSeries.Text = CType(lobjScrip, SecurityBase).Series
            End If
        End If

        If sender IsNot Nothing Then
            ' sender is typed Object, so Hide is resolved by late binding at run time.
            sender.Hide()
        End If

        Me.Visible = True

    End Sub


#End Region


End Class
