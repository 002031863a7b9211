' Drives a profile maintenance screen: it searches profiles by name on the server, lists them,
' loads one into the details panel, and adds, edits or deletes it through
' modMDI.GetDataFromServer. Each reply is parsed by RecordHelper into rows and fields, and its
' first character or first field decides success or failure. The shared flags flgAdd and flgEdit,
' with mstrProfileId and mstrProfileName, record which profile is active and in which mode. The
' tab handlers read them to tell the child list controls which profile to show. Buttons are
' enabled and disabled at each step, so the user moves from find to load or add, then to save,
' delete or cancel.
Imports CommonDialog
Imports Constants.AccesscontrolConstants
Imports Constants.General
Imports Constants.ProfileBean
Imports RecordSplitter

Partial Public Class frmProfile
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Initialises the Required Components for the Program
    ''' </summary>
    Private Sub InitializeComponent_Custom()

        Me.ctlListTradingRights.GetParentForm = Me
        Me.ctlListTradingRights.IsMdiChild = True
        Me.ctlListTradingRights.ProfileVisible = modMDI.gblnProfiles

        Me.ctlListContractMargin.GetParentForm = Me
        Me.ctlListContractMargin.IsMdiChild = True
        Me.ctlListContractMargin.ProfileVisible = modMDI.gblnProfiles

        Me.ctlListRightLimits.GetParentForm = Me
        Me.ctlListRightLimits.IsMdiChild = True
        Me.ctlListRightLimits.ProfileVisible = modMDI.gblnProfiles

        Me.ctlListMarkToMarket.GetParentForm = Me
        Me.ctlListMarkToMarket.IsMdiChild = True
        Me.ctlListMarkToMarket.ProfileVisible = modMDI.gblnProfiles

        Me.ctlUserConfigurationDetails.GetParentForm = Me
        Me.ctlUserConfigurationDetails.GetDataFromServer = modMDI.gobjGetDataForStocks
        Me.ctlUserConfigurationDetails.BusinessLayer = modMDI.gobjBusinessLogic
        Me.ctlUserConfigurationDetails.IsMdiChild = True
        Me.ctlUserConfigurationDetails.ProfileVisible = modMDI.gblnProfiles

    End Sub

    ''' <summary>
    ''' Loads the frmProfile form
    ''' </summary>
    ''' <param name="sender"> Contains a reference to the control/object that raised the event. </param>
    ''' <param name="e"> Contains the event data. </param>
    Private Sub frmProfile_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Starts with neither add nor edit mode and no active profile, so Save and the
        ' mode-dependent tab code do nothing until a profile is loaded or Add is pressed.
        flgEdit = False
        flgAdd = False
        mstrProfileId = ""
        mstrProfileName = ""
        txtProfileName.Text = ""
        txtProfileName.Focus()

        ' Get Details stays disabled until a search fills the list, and the tabs stay disabled
        ' until a profile is loaded or saved.
        btnGetProfileDetails.Enabled = False
        EnableDisableTab(False)

        btnAddProfile.Enabled = True

        ' Save, Delete and Cancel need an active profile or an add in progress, so they start
        ' disabled.
        btnSaveProfile.Enabled = False
        btnDeleteProfile.Enabled = False

        btnCancelProfile.Enabled = False

        ' Name and description become editable only after Add or after a profile's details are
        ' loaded.
        txtPFName.Enabled = False
        txtPFDescription.Enabled = False

    End Sub

    ''' <summary>
    ''' Enables or disables the tabs
    ''' </summary>
    Private Sub EnableDisableTab(ByVal pblnVisible As Boolean)

        ' The Profile Details tab is not in this set, so it stays usable while the five dependent
        ' tabs are locked.
        TabPageUserConfig.Enabled = pblnVisible
        TabPageTradingRights.Enabled = pblnVisible
        TabPageContractMargin.Enabled = pblnVisible
        TabPageMarkToMarket.Enabled = pblnVisible
        TabPageRightsLimits.Enabled = pblnVisible

    End Sub

    ''' <summary>
    ''' Resets the Controls in the tabs
    ''' </summary>
    Private Shared Sub ResetControls(ByRef pobjControls As Control.ControlCollection)

        ' Only direct children of the collection are visited, so text boxes inside nested
        ' containers are not cleared. A control counts as a text box when its runtime type name,
        ' trimmed and upper-cased, equals TYPE_TEXT_BOX, so subclasses of TextBox are not matched.
        For Each Control As System.Windows.Forms.Control In pobjControls

            If Control.GetType().ToString().Trim().ToUpper() = Constants.General.TYPE_TEXT_BOX.Trim().ToUpper() Then

                Control.Text = ""

            End If

        Next

    End Sub

    ''' <summary>
    ''' Locks or unlocks only the text boxes directly inside the collection, using the same
    ''' type-name match as ResetControls; a successful add uses it to freeze the new profile's
    ''' fields.
    ''' </summary>
    Private Shared Sub EnableDisableControls(ByRef pobjControls As Control.ControlCollection, ByVal pEnabled As Boolean)

        For Each Control As System.Windows.Forms.Control In pobjControls

            If Control.GetType().ToString().Trim().ToUpper() = Constants.General.TYPE_TEXT_BOX.Trim().ToUpper() Then

                Control.Enabled = pEnabled

            End If

        Next

    End Sub

    ''' <summary>
    ''' Fills each text box from the current mobjRecordHelper, which must be set before the call. It
    ''' reads row ROW_DATA_START and the field named by the control name minus its first three
    ''' characters. For example, txtPFName reads field PFName and txtPFROWSTATE reads PFROWSTATE; a
    ''' name shorter than three characters makes Substring throw.
    ''' </summary>
    Private Sub FillControlsWithValues(ByVal pobjPanel As Panel)

        For Each Control As System.Windows.Forms.Control In pobjPanel.Controls

            If Control.GetType().ToString().Trim().ToUpper() = Constants.General.TYPE_TEXT_BOX.Trim().ToUpper() Then

                Control.Text = mobjRecordHelper.getFieldByName(ROW_DATA_START, Control.Name.ToString().Substring(3))

            End If

        Next

    End Sub

    ''' <summary>
    ''' Both name and description must hold non-blank text; Or evaluates both sides, and an entry of
    ''' only spaces counts as empty.
    ''' </summary>
    Private Function ValidateProfileDetails() As Boolean

        If (txtPFName.Text.Trim() = "" Or txtPFDescription.Text.Trim() = "") Then

            Return False

        Else

            Return True

        End If

    End Function

    ''' <summary>
    ''' Creates Header of Profile
    ''' </summary>
    Private Sub FillProfileHeader()

        ' Clearing the columns first keeps repeated searches from stacking duplicate headers.
        lstProfiles.Columns.Clear()

        ' The id and description columns have zero width, so only the profile name is visible,
        ' while each ProfileItem still carries all three values; the name column is the list width
        ' minus 4.
        lstProfiles.Columns.Add("PFID", 0, HorizontalAlignment.Left)
        lstProfiles.Columns.Add("PROFILES", lstProfiles.Width - 4, HorizontalAlignment.Left)
        lstProfiles.Columns.Add("PFDescription", 0, HorizontalAlignment.Left)

    End Sub

    ''' <summary>
    ''' Creates Listview of Profile list
    ''' </summary>
    Private Sub FillProfileListView(ByRef pobjRecordHelper As RecordHelper)

        Dim rowCount As Integer
        Dim maxRowCount As Integer
        Dim objProfileItem As frmProfile.ProfileItem

        ' Layout is suspended while the rows are rebuilt and resumed at the end.
        lstProfiles.SuspendLayout()
        lstProfiles.Items.Clear()

        FillProfileHeader()

        ' The row count sits in field 2 of row 0, and profile rows follow from row 1; a
        ' non-numeric value makes CInt throw. For example, a count of 3 reads rows 1, 2 and 3,
        ' each as id, name and description.
        maxRowCount = CInt(pobjRecordHelper.getField(0, 2))

        ' A count of zero leaves the list with headers only.
        If (maxRowCount > 0) Then

            Dim pid, pname, pdesc As String

            For rowCount = 1 To maxRowCount

                pid = pobjRecordHelper.getField(rowCount, 0)
                pname = pobjRecordHelper.getField(rowCount, 1)
                pdesc = pobjRecordHelper.getField(rowCount, 2)

                objProfileItem = New frmProfile.ProfileItem(pid, pname, pdesc)
                lstProfiles.Items.Add(objProfileItem)

            Next

        End If

        lstProfiles.ResumeLayout()

    End Sub

    ''' <summary>
    ''' Searches the Profiles for the entered Profile name
    ''' </summary>
    ''' <param name="sender"> Contains a reference to the control/object that raised the event. </param>
    ''' <param name="e"> Contains the event data. </param>
    Private Sub btnFindProfiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindProfiles.Click

        ' Only index 0 is filled; the other slots of these four-element arrays stay Nothing.
        Dim astrTransactionIds(3) As String
        Dim astrTransactionValues(3) As String
        Dim strReply As String = Nothing
        Dim objRecordHelper As RecordHelper

        Cursor = Cursors.WaitCursor

        astrTransactionIds(0) = PARAMPROFILENAME
        astrTransactionValues(0) = txtProfileName.Text.Trim()

        Try

            ' If the call throws, the message is shown as a warning and the search ends, leaving
            ' the list unchanged.
            strReply = modMDI.GetDataFromServer(SERVLET_SEARCH_PROFILE, astrTransactionIds, astrTransactionValues, False, Nothing, False, "")

        Catch ex As Exception

            Call MyMessage.Show(ex.Message, modMDI.gstrMyTitle, Me.Text, CustomDialogIcons.csdiWarning)
            Cursor = Cursors.Default
            Return

        End Try

        ' A reply that starts with 1 only clears the list, with no message. Otherwise a fourth
        ' character of 0 means no match, and any other value is parsed into rows. The reply must
        ' be at least four characters long for Substring(3, 1) to succeed.
        If (strReply.Substring(0, 1) <> "1") Then

            If (strReply.Substring(3, 1) = "0") Then

                Call MyMessage.Show("No Such Profile Present", modMDI.gstrMyTitle, Me.Text, CustomDialogIcons.csdiInformation)
                lstProfiles.Items.Clear()
                btnGetProfileDetails.Enabled = False

            Else

                objRecordHelper = New RecordHelper(strReply)
                FillProfileListView(objRecordHelper)

                ' Get Details is enabled only when at least one row arrived, and focus moves to
                ' the list so that Enter or a double-click can load a profile.
                If (lstProfiles.Items.Count > 0) Then

                    btnGetProfileDetails.Enabled = True
                    lstProfiles.Focus()

                End If

            End If

        Else

            lstProfiles.Items.Clear()

        End If

        ' The search box is cleared after every reply that reaches here, whether or not anything
        ' matched.
        txtProfileName.Text = ""
        Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Gets the Profile Details
    ''' </summary>
    ''' <param name="sender"> Contains a reference to the control/object that raised the event. </param>
    ''' <param name="e"> Contains the event data. </param>
    Private Sub btnGetProfileDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetProfileDetails.Click

        Dim strReply As String = Nothing
        Dim objProfileItem As frmProfile.ProfileItem

        ' Both arrays have three slots; only index 0, the profile id, is sent.
        Dim lstrBWValues(2), lstrBWIds(2) As String

        ' An empty list makes the click a silent no-op; rows with no selection prompt the user to
        ' pick one.
        If (lstProfiles.Items.Count <= 0) Then

            Return

        End If

        If (lstProfiles.SelectedItems.Count <= 0) Then

            Call MyMessage.Show("Please select a Profile", modMDI.gstrMyTitle, Me.Text, CustomDialogIcons.csdiInformation)
            Return

        End If

        Cursor = Cursors.WaitCursor

        ' Only the first selected item is used, and the cast assumes every list item is a
        ' ProfileItem, as FillProfileListView and the add path of Save create them.
        objProfileItem = CType(lstProfiles.SelectedItems(0), frmProfile.ProfileItem)

        lstrBWIds(0) = Constants.ProfileBean.f_Id
        lstrBWValues(0) = objProfileItem.PFID

        Try

            strReply = modMDI.GetDataFromServer(SERVLET_GET_PROFILEDETAILS, lstrBWIds, lstrBWValues, False, Nothing, False, "")

        Catch ex As Exception

            ' On a failed call the mode flags and active id are cleared, but the details panel and
            ' tabs keep their current state.
            MyMessage.Show(ex.Message, modMDI.gstrMyTitle, Me.Text, CustomDialogIcons.csdiWarning)
            flgAdd = False
            flgEdit = False
            mstrProfileId = ""
            Cursor = Cursors.Default
            Return

        End Try

        ' A reply starting with 1 is an error whose message is the rest of the reply; the panel's
        ' text boxes are cleared and no mode stays active.
        If (strReply.Substring(0, 1) = "1") Then

            Cursor = Cursors.Default
            MyMessage.Show(strReply.Substring(1), modMDI.gstrMyTitle, Me.Text, CustomDialogIcons.csdiWarning)
            mstrProfileId = ""
            mstrProfileName = ""
            flgAdd = False
            flgEdit = False

            ResetControls(pnlProfileDetails.Controls)

        Else

            ' mobjRecordHelper must be set before FillControlsWithValues, which reads from it, and
            ' it is released right after.
            mobjRecordHelper = New RecordHelper(strReply)

            EnableDisableTab(True)
            FillControlsWithValues(pnlProfileDetails)

            ' The id and name come from the list item, not from the reply; mstrProfileName becomes
            ' the baseline that the tab handlers compare the name box against.
            mstrProfileId = objProfileItem.PFID
            mstrProfileName = objProfileItem.PFName
            flgAdd = False
            flgEdit = True
            mobjRecordHelper = Nothing

            ' The loaded profile is edited in place: its name and description take changes.
            txtPFName.Enabled = True
            txtPFDescription.Enabled = True
            btnSaveProfile.Enabled = True
            btnDeleteProfile.Enabled = True
            btnCancelProfile.Enabled = True

        End If

        Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Enable to add Profile
    ''' </summary>
    ''' <param name="sender"> Contains a reference to the control/object that raised the event. </param>
    ''' <param name="e"> Contains the event data. </param>
    Private Sub btnAddProfile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddProfile.Click

        ' The selection is cleared so no existing profile appears active while a new one is typed.
        lstProfiles.SelectedItems.Clear()

        ' Add mode: Save will call SERVLET_ADD_PROFILE, and the tab handlers pass True to their
        ' controls' Show properties.
        flgAdd = True
        flgEdit = False

        txtPFDescription.Enabled = True
        txtPFName.Enabled = True

        txtPFName.Focus()
        ' Clearing the panel removes any loaded profile's values before the new one is entered.
        ResetControls(pnlProfileDetails.Controls)
        mstrProfileId = ""
        mstrProfileName = ""

        btnSaveProfile.Enabled = True
        btnDeleteProfile.Enabled = False
        btnAddProfile.Enabled = False

        ' Find and Get Details stay locked until Save, so a load cannot replace the profile being
        ' added.
        btnFindProfiles.Enabled = False
        btnGetProfileDetails.Enabled = False

    End Sub

    ''' <summary>
    ''' Saves the added or edited Profile
    ''' </summary>
    ''' <param name="sender"> Contains a reference to the control/object that raised the event. </param>
    ''' <param name="e"> Contains the event data. </param>
    Private Sub btnSaveProfile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveProfile.Click
        Dim i As Integer

        Dim lstrTransactionsIds(), lstrTransactionsValue() As String

        Dim strReply As String = Nothing
        Dim objProfileItem As frmProfile.ProfileItem

        ' Validation runs before the mode check, so an incomplete form warns even when no add or
        ' edit is active.
        If (Not ValidateProfileDetails()) Then

            MyMessage.Show("Please fill all the Requirements", modMDI.gstrMyTitle, Me.Text, CustomDialogIcons.csdiWarning)
            Return

        End If

        ' With neither mode active there is nothing to send.
        If (Not flgAdd And Not flgEdit) Then Return

        Cursor = Cursors.WaitCursor

        ' Add sends name and description in slots 0 and 1 of a four-slot array. Edit uses six
        ' slots and also sends the id and row state from txtPFID and txtPFROWSTATE in slots 2 and
        ' 3. Unused slots stay Nothing.
        If (flgAdd) Then

            ReDim lstrTransactionsIds(3)
            ReDim lstrTransactionsValue(3)

        Else

            ReDim lstrTransactionsIds(5)
            ReDim lstrTransactionsValue(5)

            lstrTransactionsIds(2) = Constants.ProfileBean.f_Id
            lstrTransactionsValue(2) = txtPFID.Text.Trim

            lstrTransactionsIds(3) = Constants.ProfileBean.f_RowState
            lstrTransactionsValue(3) = txtPFROWSTATE.Text.Trim

        End If

        lstrTransactionsIds(0) = Constants.ProfileBean.f_Name
        lstrTransactionsValue(0) = txtPFName.Text.Trim

        lstrTransactionsIds(1) = Constants.ProfileBean.f_Description
        lstrTransactionsValue(1) = txtPFDescription.Text.Trim

        Try

            If (flgAdd) Then

                strReply = modMDI.GetDataFromServer(SERVLET_ADD_PROFILE, lstrTransactionsIds, lstrTransactionsValue, False, Nothing, False, "")

            ElseIf (flgEdit) Then

                strReply = modMDI.GetDataFromServer(SERVLET_EDIT_PROFILE, lstrTransactionsIds, lstrTransactionsValue, False, Nothing, False, "")

            End If

        Catch ex As Exception

            MyMessage.Show(ex.Message, modMDI.gstrMyTitle, Me.Text, CustomDialogIcons.csdiWarning)
            Cursor = Cursors.Default
            Return

        End Try

        ' The reply is parsed before the success test because both outcomes show field 1 of row 0
        ' as their message.
        mobjRecordHelper = New RecordHelper(strReply)

        ' Success is decided by the first non-blank character of the reply matching SUCCESS_FLAG.
        If (strReply.Trim.Substring(0, 1) = General.SUCCESS_FLAG) Then

            MyMessage.Show(mobjRecordHelper.getField(0, 1), modMDI.gstrMyTitle, Me.Text, CustomDialogIcons.csdiInformation)

            If (flgAdd) Then

                flgEdit = False

                ' After an add, the new id is field 0 of row 2 and its row state is field 1 of row
                ' 2. The text boxes are then locked and Save is disabled, so the same add cannot
                ' be sent twice; flgAdd stays True, so the tab handlers still treat the profile as
                ' new.
                mstrProfileId = mobjRecordHelper.getField(2, 0)
                txtPFROWSTATE.Text = mobjRecordHelper.getField(2, 1)

                EnableDisableControls(pnlProfileDetails.Controls, False)

                btnSaveProfile.Enabled = False

                mstrProfileName = txtPFName.Text.Trim()

                ' The new profile is appended to the list directly, without another search.
                objProfileItem = New frmProfile.ProfileItem(mstrProfileId, txtPFName.Text.Trim(), txtPFDescription.Text.Trim())
                lstProfiles.Items.Add(objProfileItem)

            Else

                ' An edit reply with more than two fields in row 0 counts as applied, and its new
                ' row state, field 0 of row 2, replaces the old one so the next edit sends the
                ' current value. Otherwise the name box is put back to the last saved name.
                If (mobjRecordHelper.numberOfFields(0) > 2) Then

                    txtPFROWSTATE.Text = mobjRecordHelper.getField(2, 0)
                    ' Find the Item in List Box and update the value

                    For i = 0 To lstProfiles.Items.Count - 1

                        ' Every item whose id matches txtPFID is updated.
                        objProfileItem = CType(lstProfiles.Items(i), frmProfile.ProfileItem)
                        If (objProfileItem.PFID = txtPFID.Text.Trim()) Then

                            ' Setting these properties changes only ProfileItem's fields, so the
                            ' visible sub-items 1 and 2 are written as well.
                            objProfileItem.PFName = txtPFName.Text.Trim()
                            objProfileItem.PFDescription = txtPFDescription.Text.Trim()

                            lstProfiles.Items(i).SubItems(1).Text = objProfileItem.PFName
                            lstProfiles.Items(i).SubItems(2).Text = objProfileItem.PFDescription

                        End If

                    Next

                    ' The saved name becomes the new baseline, so the tab handlers stop asking
                    ' about a name change.
                    mstrProfileName = txtPFName.Text.Trim

                Else

                    txtPFName.Text = mstrProfileName

                End If

                flgEdit = True

            End If

            ' Tabs open after any successful save, in either mode.
            EnableDisableTab(True)

            mobjRecordHelper = Nothing
            btnAddProfile.Enabled = True
            btnDeleteProfile.Enabled = True

        Else

            ' On failure Add and Delete are disabled, while Save stays enabled so the user can
            ' correct the entry and retry.
            MyMessage.Show(mobjRecordHelper.getField(0, 1), modMDI.gstrMyTitle, Me.Text, CustomDialogIcons.csdiInformation)
            btnAddProfile.Enabled = False
            btnDeleteProfile.Enabled = False

        End If

        ' Search and load are re-enabled whatever the outcome, undoing the locks set by Add.
        btnGetProfileDetails.Enabled = True
        btnFindProfiles.Enabled = True
        txtProfileName.Enabled = True
        Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Deletes the Selected Profile
    ''' </summary>
    ''' <param name="sender"> Contains a reference to the control/object that raised the event. </param>
    ''' <param name="e"> Contains the event data. </param>
    Private Sub btnDeleteProfile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteProfile.Click
        Dim strReply As String = Nothing
        Dim objProfileItem As frmProfile.ProfileItem
        Dim result As CustomDialogResults
        ' Three slots; only index 0, the profile id, is sent.
        Dim lstrTransactionsIds(2), lstrTransactionsValues(2) As String
        ' Flags are cleared before the selection check, so even a refused or cancelled delete
        ' leaves no add or edit mode active.
        flgAdd = False
        flgEdit = False
        If (lstProfiles.SelectedItems.Count <= 0) Then

            MyMessage.Show("Please select a Profile", modMDI.gstrMyTitle, Me.Text, CustomDialogIcons.csdiInformation)
            Return

        End If
        objProfileItem = CType(lstProfiles.SelectedItems(0), frmProfile.ProfileItem)
        ' Nothing is sent unless the user answers Yes.
        result = MyMessage.Show("Delete Profile:" & objProfileItem.PFName, modMDI.gstrMyTitle, Me.Text, CustomDialogButtons.csdbYesNo, CustomDialogIcons.csdiQuestion)

        If (result <> CustomDialogResults.csdrYes) Then Return

        Cursor = Cursors.WaitCursor
        lstrTransactionsIds(0) = Constants.ProfileBean.f_Id
        lstrTransactionsValues(0) = objProfileItem.PFID
        Try

            strReply = modMDI.GetDataFromServer(SERVLET_DELETE_PROFILE, lstrTransactionsIds, lstrTransactionsValues, False, Nothing, False, "")

        Catch ex As Exception

            MyMessage.Show(ex.Message, modMDI.gstrMyTitle, Me.Text, CustomDialogIcons.csdiWarning)
            Cursor = Cursors.Default
            Return

        End Try

        ' Field 0 of row 0 is a numeric status, with zero meaning success, and CDbl throws on a
        ' non-numeric value. The item is removed from the list only on success.
        mobjRecordHelper = New RecordHelper(strReply)

        If (CDbl(mobjRecordHelper.getField(0, 0)) <> 0) Then

            MyMessage.Show(mobjRecordHelper.getField(0, 1), modMDI.gstrMyTitle, Me.Text, CustomDialogIcons.csdiWarning)

        Else

            MyMessage.Show(mobjRecordHelper.getField(0, 1), modMDI.gstrMyTitle, Me.Text, CustomDialogIcons.csdiInformation)
            lstProfiles.Items.Remove(objProfileItem)

        End If

        ' Delete stays enabled while rows remain; nothing here disables it when the list becomes
        ' empty.
        If (lstProfiles.Items.Count > 0) Then
            btnDeleteProfile.Enabled = True
        End If

        ' Whatever the outcome, the panel is cleared and the tabs are locked, so the user must
        ' load a profile again.
        ResetControls(pnlProfileDetails.Controls)
        EnableDisableTab(False)
        btnSaveProfile.Enabled = False
        btnFindProfiles.Enabled = True
        btnGetProfileDetails.Enabled = True
        Cursor = Cursors.Default


    End Sub

    ''' <summary>
    ''' Cancels the Operation
    ''' </summary>
    ''' <param name="sender"> Contains a reference to the control/object that raised the event. </param>
    ''' <param name="e"> Contains the event data. </param>
    Private Sub btnCancelProfile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelProfile.Click

        ' Returns to the idle state set on load, except that Find, Get Details and Delete are
        ' enabled; Delete still checks the selection itself.
        flgAdd = False
        flgEdit = False
        mstrProfileId = ""
        mstrProfileName = ""

        btnSaveProfile.Enabled = False
        ResetControls(pnlProfileDetails.Controls)

        txtPFName.Enabled = False
        txtPFDescription.Enabled = False

        btnAddProfile.Enabled = True
        btnGetProfileDetails.Enabled = True
        btnDeleteProfile.Enabled = True
        btnFindProfiles.Enabled = True

        EnableDisableTab(False)

    End Sub

    ''' <summary>
    ''' Displays the selected Profile
    ''' </summary>
    ''' <param name="sender"> Contains a reference to the control/object that raised the event. </param>
    ''' <param name="e"> Contains the event data. </param>
    Private Sub lstProfiles_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstProfiles.DoubleClick

        ' PerformClick raises Click only when the button is enabled and visible, so a double-click
        ' does nothing while Get Details is disabled, for example during an add.
        If lstProfiles.SelectedItems.Count = 0 Then Exit Sub

        btnGetProfileDetails.PerformClick()

    End Sub

    ''' <summary>
    ''' Handles the selection of the Profile Details Tab
    ''' </summary>
    Private Sub ProfileDetails()

        ' After this, the other tab handlers update their controls only when flgEdit is True;
        ' after a successful add flgEdit is False, so visiting this tab stops them from passing
        ' the new profile on.
        flgAdd = False

    End Sub

    ''' <summary>
    ''' Shows the Contract Margin Tab
    ''' </summary>
    Private Sub ContractMargin()

        ' If the name box differs from the last saved name, only a No answer restores that name
        ' and continues; any other answer keeps the typed name and leaves without updating the
        ' tab's control. For example, with Alpha saved and Beta typed, No sets the box back to
        ' Alpha before the control receives it.
        If (txtPFName.Text.Trim() <> mstrProfileName) Then

            Dim result As CustomDialogResults = MyMessage.Show("Do you really want to change Profile name", modMDI.gstrMyTitle, Me.Text, CustomDialogButtons.csdbYesNo, CustomDialogIcons.csdiQuestion)

            If (result <> CustomDialogResults.csdrNo) Then

                Exit Sub

            Else

                txtPFName.Text = mstrProfileName

            End If

        End If

        Cursor = Cursors.WaitCursor

        ' Add mode passes True to ShowContractMargin and edit mode passes False; with neither flag
        ' set, the control keeps the profile it had before.
        If (flgAdd) Then

            ctlListContractMargin.ShowContractMargin = True
            ctlListContractMargin.ProfileName = txtPFName.Text.Trim
            ctlListContractMargin.ProfileId = mstrProfileId

        ElseIf (flgEdit) Then

            ctlListContractMargin.ShowContractMargin = False
            ctlListContractMargin.ProfileName = txtPFName.Text.Trim
            ctlListContractMargin.ProfileId = mstrProfileId

        End If
        Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Shows the Rights Limits Tab
    ''' </summary>
    Private Sub RightsLimits()
        ' Same name-change check as ContractMargin: only a No answer lets the tab be updated.
        If (txtPFName.Text.Trim() <> mstrProfileName) Then

            Dim result As CustomDialogResults = MyMessage.Show("Do you really want to change Profile name", modMDI.gstrMyTitle, Me.Text, CustomDialogButtons.csdbYesNo, CustomDialogIcons.csdiQuestion)

            If (result <> CustomDialogResults.csdrNo) Then

                Exit Sub

            Else

                txtPFName.Text = mstrProfileName

            End If

        End If

        Cursor = Cursors.WaitCursor

        ' ShowRightsLimits is True for a profile still in add mode and False for a loaded one.
        If (flgAdd) Then

            ctlListRightLimits.ShowRightsLimits = True
            ctlListRightLimits.ProfileName = txtPFName.Text.Trim
            ctlListRightLimits.ProfileId = mstrProfileId

        ElseIf (flgEdit) Then

            ctlListRightLimits.ShowRightsLimits = False
            ctlListRightLimits.ProfileName = txtPFName.Text.Trim
            ctlListRightLimits.ProfileId = mstrProfileId

        End If
        Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Shows the Trading Rights Tab
    ''' </summary>
    Private Sub TradingRights()
        ' Same name-change check as ContractMargin: only a No answer lets the tab be updated.
        If (txtPFName.Text.Trim() <> mstrProfileName) Then

            Dim result As CustomDialogResults = MyMessage.Show("Do you really want to change Profile name", modMDI.gstrMyTitle, Me.Text, CustomDialogButtons.csdbYesNo, CustomDialogIcons.csdiQuestion)

            If (result <> CustomDialogResults.csdrNo) Then

                Exit Sub

            Else

                txtPFName.Text = mstrProfileName

            End If

        End If

        Cursor = Cursors.WaitCursor

        ' ShowTradingRights is True for a profile still in add mode and False for a loaded one.
        If (flgAdd) Then

            ctlListTradingRights.ShowTradingRights = True
            ctlListTradingRights.ProfileName = txtPFName.Text.Trim
            ctlListTradingRights.ProfileId = mstrProfileId

        ElseIf (flgEdit) Then

            ctlListTradingRights.ShowTradingRights = False
            ctlListTradingRights.ProfileName = txtPFName.Text.Trim
            ctlListTradingRights.ProfileId = mstrProfileId

        End If

        Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Shows the Mark To Market Tab
    ''' </summary>
    Private Sub MarkToMarket()
        ' Same name-change check as ContractMargin: only a No answer lets the tab be updated.
        If (txtPFName.Text.Trim() <> mstrProfileName) Then

            Dim result As CustomDialogResults = MyMessage.Show("Do you really want to change Profile name", modMDI.gstrMyTitle, Me.Text, CustomDialogButtons.csdbYesNo, CustomDialogIcons.csdiQuestion)

            If (result <> CustomDialogResults.csdrNo) Then

                Exit Sub

            Else

                txtPFName.Text = mstrProfileName

            End If

        End If

        Cursor = Cursors.WaitCursor

        ' ShowMarkToMarket is True for a profile still in add mode and False for a loaded one.
        If (flgAdd) Then

            ctlListMarkToMarket.ShowMarkToMarket = True
            ctlListMarkToMarket.ProfileName = txtPFName.Text.Trim
            ctlListMarkToMarket.ProfileId = mstrProfileId
        ElseIf (flgEdit) Then

            ctlListMarkToMarket.ShowMarkToMarket = False
            ctlListMarkToMarket.ProfileName = txtPFName.Text.Trim
            ctlListMarkToMarket.ProfileId = mstrProfileId

        End If

        Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Shows the User Configuration Tab
    ''' </summary>
    Private Sub UserConfiguration()
        ' Same name-change check as the other tabs.
        If (txtPFName.Text.Trim() <> mstrProfileName) Then

            Dim result As CustomDialogResults = MyMessage.Show("Do you really want to change Profile name", modMDI.gstrMyTitle, Me.Text, CustomDialogButtons.csdbYesNo, CustomDialogIcons.csdiQuestion)

            If (result <> CustomDialogResults.csdrNo) Then

                Exit Sub

            Else

                txtPFName.Text = mstrProfileName

            End If

        End If

        ' Unlike the other tabs, this one runs regardless of the mode flags and takes the name
        ' from mstrProfileName, not the text box; Id and UserId are blanked before
        ' SetUserConfigurationDetails is called.
        ctlUserConfigurationDetails.Id = ""
        ctlUserConfigurationDetails.UserId = ""
        ctlUserConfigurationDetails.ProfileId = mstrProfileId
        ctlUserConfigurationDetails.ProfileName = mstrProfileName
        ctlUserConfigurationDetails.SetUserConfigurationDetails()

    End Sub

    ''' <summary>
    ''' Displays the selected Profile on a key press
    ''' </summary>
    ''' <param name="sender"> Contains a reference to the control/object that raised the event. </param>
    ''' <param name="e"> Contains the event data. </param>
    Private Sub lstProfiles_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstProfiles.KeyDown

        ' Only the Enter key loads the details of the selected profile from the server.
        If e.KeyCode <> Keys.Enter Then Exit Sub
        ' This takes the same path as a double-click, so nothing happens while Get Details is
        ' disabled.
        If lstProfiles.SelectedItems.Count = 0 Then Exit Sub

        btnGetProfileDetails.PerformClick()

    End Sub

    ''' <summary>
    ''' Shows the selected Tab
    ''' </summary>
    ''' <param name="sender"> Contains a reference to the control/object that raised the event. </param>
    ''' <param name="e"> Contains the event data. </param>
    Private Sub TabProfile_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabProfile.SelectedIndexChanged

        ' Any tab other than the five named ones, which includes the user configuration tab, falls
        ' through to UserConfiguration.
        If (TabProfile.SelectedTab Is TabPageProfileDetails) Then

            ProfileDetails()

        ElseIf (TabProfile.SelectedTab Is TabPageContractMargin) Then

            ContractMargin()

        ElseIf (TabProfile.SelectedTab Is TabPageRightsLimits) Then

            RightsLimits()

        ElseIf (TabProfile.SelectedTab Is TabPageTradingRights) Then

            TradingRights()

        ElseIf (TabProfile.SelectedTab Is TabPageMarkToMarket) Then

            MarkToMarket()

        Else

            UserConfiguration()

        End If

    End Sub

    ''' <summary>
    ''' Handles the Closing Event
    ''' </summary>
    ''' <param name="sender"> Contains a reference to the control/object that raised the event. </param>
    ''' <param name="e"> Contains the event data. </param>
    Private Sub frmProfile_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' The form is hidden first, and the tab handler is detached so that tab changes while
        ' closing do not show dialogs or push data to the child controls.
        Me.Visible = False

        RemoveHandler TabProfile.SelectedIndexChanged, AddressOf TabProfile_SelectedIndexChanged
    End Sub

    '''<summary>
    '''Handles the Focus of the txtProfileName
    '''</summary>
    Private Sub txtProfileName_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProfileName.GotFocus

        ' While the search box has focus, Enter clicks Find.
        Me.AcceptButton = Me.btnFindProfiles

    End Sub

    '''<summary>
    '''Handles the Lost Focus of txtProfileName
    '''</summary>
    Private Sub txtProfileName_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProfileName.LostFocus

        ' Cleared on leaving, so Enter elsewhere on the form no longer starts a search.
        Me.AcceptButton = Nothing

    End Sub

#Region "class ProfileItem"

    '''<summary>
    '''List view item that holds the Id, Name and Description of a Profile
    '''</summary>
    Public Class ProfileItem
        Inherits ListViewItem

        ''' <summary>
        ''' Copies of the id, name and description; the setters below change only these fields, not
        ''' the displayed sub-items.
        ''' </summary>
        Private mstrPFId, mstrPFName, mstrPFDesc As String

        Public Sub New(ByVal pstrPFId As String, ByVal pstrPFName As String, pstrPFDesc As String)

            mstrPFId = pstrPFId
            mstrPFName = pstrPFName
            mstrPFDesc = pstrPFDesc
            ' The id is the item text, so it sits in the zero-width first column; name and
            ' description become sub-items 1 and 2.
            Me.Text = pstrPFId
            Me.SubItems.Add(pstrPFName)
            Me.SubItems.Add(pstrPFDesc)

        End Sub

        Public Property PFID() As String
            Get
                Return mstrPFId

            End Get
            Set(ByVal Value As String)
                mstrPFId = Value
            End Set
        End Property

        ''' <summary>
        ''' The edit path of Save sets this and then writes sub-item 1 itself, because this setter
        ''' does not.
        ''' </summary>
        Public Property PFName() As String
            Get
                Return mstrPFName

            End Get
            Set(ByVal Value As String)
                mstrPFName = Value
            End Set
        End Property

        Public Property PFDescription() As String
            Get
                Return mstrPFDesc

            End Get
            Set(ByVal Value As String)
                mstrPFDesc = Value
            End Set
        End Property

    End Class

#End Region

End Class
