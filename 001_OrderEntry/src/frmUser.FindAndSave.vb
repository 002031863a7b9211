' Drives the user-administration form's search, load, add, edit, save and cancel workflow. A
' search posts filter values to the server, splices a column-name record into the reply and lists
' the rows in lstUsers; choosing a row stores the user ids, calls FetchAllData and copies the
' shared mobjRecordHelper into the user tab and the two address tabs. Add and Edit set flgAdd or
' flgEdit, and btnSaveUser_Click acts only while one of them is set: it validates, writes control
' values back into mobjRecordHelper and posts the record to the add or edit URL. Cancel checks the
' same flags to decide whether to clear the form or restore the fetched record.
Imports CommonDialog
Imports CommonDialog.clsCommonDialog
Imports CommonDialog.MyMessage
Imports GUI

Imports System.IO
Imports System.Configuration
Imports Utilities.StringUtility
Imports Utilities.FTP

Imports RecordSplitter
Imports Constants.UserConstants
Imports Constants.MarketwatchConstants
Imports Constants.General
Imports InheritedList.InheritedList
Imports Constants
Imports Infrastructure

Imports Utilities.Network
Imports System.Security.Cryptography


Partial Public Class frmUser
    Inherits cmpForm


    'Filling control with the displayed values for Edit controls and For others Set the value according to the value of the <Control>Id
    '---------------------------------------------------------------------------
    Private Sub FillConrolsWithValues(ByRef pobjControls As System.Windows.Forms.Control.ControlCollection, ByVal pintRecordNumber As Integer, ByVal pintNameRow As Integer, Optional ByVal pintLengthToRemove As Integer = 0)
        Dim objControl As Control
        Dim objDate As DateTimePicker
        Dim objCheck As CheckBox
        Dim objComboBox As ComboBox
        Dim strFieldName As String
        ' The field name is the control's Name minus its first three characters and minus
        ' pintLengthToRemove characters from the end. For example, txtUSFIRSTNAME reads
        ' USFIRSTNAME, and with pintLengthToRemove = 1 a name ending in 1 drops that suffix so the
        ' second address tab reads the same names as the first. Each control's name must be at
        ' least 3 + pintLengthToRemove characters long, or Substring throws.
        For Each objControl In pobjControls
            ' Matching is on the exact runtime type name, so a derived control class only matches
            ' if its full name equals the constant.
            If objControl.GetType().ToString() = TYPE_TEXT_BOX Then
                strFieldName = mobjRecordHelper.getFieldByName(pintRecordNumber, objControl.Name.Substring(3, objControl.Name.Substring(3).Length - pintLengthToRemove), pintNameRow)

                ' Amount and percentage fields are divided by their factors for display. Empty and
                ' "0" values skip the division and show as stored, and any other value must be
                ' numeric for CDbl.
                If objControl.Tag = AMOUNT_TAG And (strFieldName <> "" And strFieldName <> "0") Then
                    objControl.Text = CDbl(strFieldName) / AMOUNT_FACTOR
                ElseIf objControl.Tag = PERCENTAGE_TAG And (strFieldName <> "" And strFieldName <> "0") Then
                    objControl.Text = CDbl(strFieldName) / PERCENTAGE_FACTOR
                Else
                    objControl.Text = strFieldName
                End If
            End If
            If objControl.GetType().ToString() = TYPE_DATE_TIME_PICKER Then
                objDate = objControl
                SetDateControlValue(objDate, mobjRecordHelper.getFieldByName(pintRecordNumber, objControl.Name.Substring(3, objControl.Name.Substring(3).Length - pintLengthToRemove), pintNameRow))
                objControl = objDate
            End If
            If objControl.GetType().ToString() = TYPE_CHECK_BOX Then
                objCheck = objControl
                SetCheckControlValue(objCheck, mobjRecordHelper.getFieldByName(pintRecordNumber, objControl.Name.Substring(3, objControl.Name.Substring(3).Length - pintLengthToRemove), pintNameRow))
                objControl = objCheck
            End If
            ' Every combo box in the collection goes through SetMarginTypeId, so callers set
            ' status and type combos afterwards with their own setters.
            If objControl.GetType().ToString() = TYPE_COMBO_BOX Then
                strFieldName = mobjRecordHelper.getFieldByName(pintRecordNumber, objControl.Name.Substring(3, objControl.Name.Substring(3).Length - pintLengthToRemove), pintNameRow)
                objComboBox = objControl
                SetMarginTypeId(objComboBox, strFieldName)
            End If
        Next
    End Sub
    'End : FillConrolsWithValues

    'Function to fill list box    
    '---------------------------------------------------------------------------
    'FillSecurityListBox
    Private Sub FillSecurityListBox(ByRef pobjRecordHelper As RecordHelper)
        Dim intLoop As Integer
        Dim intNumberOfRecords As Integer
        Dim strFirstName As String
        Dim strLastName As String
        Dim strStatus As String
        Dim strLoginId As String
        Dim strBackOfficeId As String
        Dim strUsid As String
        Dim strUserType As String

        ' Layout is suspended while the list is rebuilt and resumed at the end, even when no rows
        ' are added.
        lstUsers.SuspendLayout()
        lstUsers.Items.Clear()

        ' The columns are rebuilt on every fill, because FillUserHeader clears them first.
        FillUserHeader()
        ' Rows below ROW_DATA_START hold header data, so user rows exist only when the count
        ' exceeds ROW_DATA_START. Otherwise the list keeps only its columns and focus does not
        ' move.
        If pobjRecordHelper.numberOfRecords() > ROW_DATA_START Then
            intNumberOfRecords = pobjRecordHelper.numberOfRecords()
            For intLoop = ROW_DATA_START To intNumberOfRecords - 1
                strUsid = pobjRecordHelper.getFieldByName(intLoop, UserBean.f_Id)
                strFirstName = pobjRecordHelper.getFieldByName(intLoop, UserBean.f_FirstName)
                strLastName = pobjRecordHelper.getFieldByName(intLoop, UserBean.f_LastName)
                strStatus = pobjRecordHelper.getFieldByName(intLoop, UserBean.f_Status)
                strLoginId = pobjRecordHelper.getFieldByName(intLoop, UserBean.f_LoginId)
                strBackOfficeId = pobjRecordHelper.getFieldByName(intLoop, UserBean.f_BackOfficeId)
                strUserType = pobjRecordHelper.getFieldByName(intLoop, MTMPercentage.f_MTMADMIN)
                ' The seven values are passed in the same order as the seven columns
                ' FillUserHeader creates.
                lstUsers.Items.Add(New UserItem(strUsid, strFirstName, strLastName, strStatus, strLoginId, strBackOfficeId, strUserType))

            Next intLoop
            lstUsers.Focus()
        End If

        lstUsers.ResumeLayout()
    End Sub
    'End: FillSecurityListBox


    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click

        Dim strMessage As String
        Dim strParam(7) As String
        Dim strValue(7) As String
        Dim strData As String
        Dim objRecordHelper As RecordHelper
        Dim intLoop As Integer

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        ' Slots 0 to 4 carry the filters; the remaining slots of the eight-element arrays stay
        ' Nothing.
        strParam(0) = PARAMUSERFIRSTNAME
        strValue(0) = txtFirstName.Text

        strParam(1) = PARAMUSERLOGINID
        strValue(1) = txtLoginId.Text

        strParam(2) = PARAMUSERSTATUS
        strValue(2) = GetStatusId(cboUserStatus)

        strParam(3) = PARAMUSERACCESSMODES
        ' Access mode text maps blank or ALL to A, LDB to L and NON LDB to N, ignoring case and
        ' surrounding spaces. Any other text leaves strValue(3) as Nothing.
        If cboAccessMode.Text.Trim.Length = 0 OrElse cboAccessMode.Text.Trim.ToUpper() = "ALL" Then
            strValue(3) = "A"
        ElseIf cboAccessMode.Text.Trim.ToUpper() = "LDB" Then
            strValue(3) = "L"
        ElseIf cboAccessMode.Text.Trim.ToUpper() = "NON LDB" Then
            strValue(3) = "N"
        End If

        strParam(4) = PARAMUSEROWNERID
        strValue(4) = txtOwnerLoginId.Text

        'Server communication
        Try
            strMessage = GetDataFromServer(SERVLET_USER_SEARCH, strParam, strValue, False, Nothing, False, "")
        Catch exp As Exception
            MyMessage.Show(exp.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Error)
            Me.Cursor = System.Windows.Forms.Cursors.Default
            Exit Sub
        End Try

        ' A leading "1", or NULL in characters 3 to 6, counts as failure. The list is cleared and
        ' the reply is shown from its third character with the last two characters removed. The
        ' reply must be at least six characters long for these Substring calls.
        If (strMessage.Substring(0, 1) = "1") Or (strMessage.Substring(2, 4).ToUpper() = "NULL") Then
            lstUsers.Items.Clear()
            MyMessage.Show(strMessage.Substring(2, strMessage.Substring(2).Length - 2), gstrMyTitle, Me.Text, CustomDialogIcons.Error)
        ElseIf strMessage.Contains("~") = True Then
            ' The status segment is kept, and a fixed record naming USID, USFirstName, USLastName,
            ' USLOGINID, USBackOfficeId and USMTMAdmin is inserted before the first "~". This lets
            ' RecordHelper resolve the getFieldByName lookups in FillSecurityListBox for the rows
            ' that follow.
            strData = strMessage.Substring(0, strMessage.IndexOf("~")) & "~5|~USID|USFirstName|USLastName|USLOGINID|USBackOfficeId||||||USMTMAdmin" & strMessage.Substring(strMessage.IndexOf("~"))
            objRecordHelper = New RecordHelper(strData)
            FillSecurityListBox(objRecordHelper)
            ' Detail tabs stay disabled after a search until a user is loaded.
            EnableDisableTabs(False)
        End If

        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub btnGetSelectedUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetSelectedUser.Click

        Dim objUser As UserItem
        Dim objCombo As cmpCombobox
        Dim strFieldName As String

        'If selections is not blank
        If lstUsers.SelectedItems.Count > 0 Then
            ' Only the first selected item is used.
            objUser = lstUsers.SelectedItems(0)
            ' The ids are stored before FetchAllData runs. Everything after it reads
            ' mobjRecordHelper, which must hold the user and address records whenever FetchAllData
            ' returns True.
            mlngUserId = objUser.USId
            mstrUSBackofficeId = objUser.BackOfficeId
            mstrUSLOGINID = objUser.LoginId
            mstrUSID = objUser.USId

            If FetchAllData() Then

                FillConrolsWithValues(tapUser.Controls, NameValueIndexes.UserValueIndex, NameValueIndexes.UserNameIndex)

                ' Status and type are set after the generic fill, which would otherwise have
                ' treated these combos as margin-type selectors.
                strFieldName = mobjRecordHelper.getFieldByName(NameValueIndexes.UserValueIndex, UserBean.f_Status)
                SetStatusId(cboUSStatus, strFieldName)

                strFieldName = mobjRecordHelper.getFieldByName(NameValueIndexes.UserValueIndex, UserBean.f_Type)
                SetTypeId(cboUSType, strFieldName)

                'Set Permission Values in Check Boxes
                SetPermissionsControls(grpUSFlags.Controls, mobjRecordHelper.getFieldByName(NameValueIndexes.UserValueIndex, UserBean.f_Flags))

                'Detail 1 address
                FillConrolsWithValues(tapAddress.Controls, NameValueIndexes.UserAddressValueIndex, NameValueIndexes.UserAddressNameIndex)
                ' Address type and entity type combos are set by their text rather than by an id
                ' lookup.
                cboADType.Text = mobjRecordHelper.getFieldByName(NameValueIndexes.UserAddressValueIndex, AddressBean.f_Type, NameValueIndexes.UserAddressNameIndex)
                cboADEntityType.Text = mobjRecordHelper.getFieldByName(NameValueIndexes.UserAddressValueIndex, AddressBean.f_EntityType, NameValueIndexes.UserAddressNameIndex)

                'Detail 2 address
                FillConrolsWithValues(tapAddress1.Controls, NameValueIndexes.UserAddress1ValueIndex, NameValueIndexes.UserAddressNameIndex, 1)
                ' Both address tabs resolve names through UserAddressNameIndex; only the value row
                ' differs.
                cboADType1.Text = mobjRecordHelper.getFieldByName(NameValueIndexes.UserAddress1ValueIndex, AddressBean.f_Type, NameValueIndexes.UserAddressNameIndex)
                cboADEntityType1.Text = mobjRecordHelper.getFieldByName(NameValueIndexes.UserAddress1ValueIndex, AddressBean.f_EntityType, NameValueIndexes.UserAddressNameIndex)

                EnableDisableTabs(True)
                'Got the values
                btnSetDefaultMW.Enabled = True

                AccessRights(True)

                ' The tab-change handler is called directly, as if the selected tab had just
                ' changed, so its logic runs for the newly loaded user.
                tabUserDetails_SelectedIndexChanged(Me, New System.EventArgs)

            End If

        End If

        'Make the contol uneditable now
        EnableDisableControls(tapUser.Controls, False)
        ' These lock-downs run even when nothing was selected or FetchAllData failed.
        EnableDisableControls(tapAddress.Controls, False)
        EnableDisableControls(tapAddress1.Controls, False)
        ' Edit is enabled either way; btnEditUser_Click does nothing while txtUSID is blank.
        btnEditUser.Enabled = True

        Me.txtUSOWNERID.Enabled = False

    End Sub

    Private Sub EnableDisableTabs(ByVal pblnEnabled As Boolean)
        ' Every detail tab except tapUser is toggled. tapUser stays enabled, and its controls are
        ' locked one by one through EnableDisableControls.
        tapAddress.Enabled = pblnEnabled
        tapAddress1.Enabled = pblnEnabled
        tapContractMargin.Enabled = pblnEnabled

        tapTradingRights.Enabled = pblnEnabled
        tapRightsLimits.Enabled = pblnEnabled
        tapMarkToMarket.Enabled = pblnEnabled
        tapUserConfiguration.Enabled = pblnEnabled

        tapUserProfiles.Enabled = pblnEnabled
    End Sub

    'Add Columns in List
    'This function is used to fill the listview with columns 
    Private Sub FillUserHeader()

        lstUsers.Columns.Clear()

        ' Id and Status have width 0, so they are hidden but still hold their sub-item positions
        ' for sorting and lookup.
        lstUsers.Columns.Add("Id", 0, HorizontalAlignment.Left)
        lstUsers.Columns.Add("First Name", 100, HorizontalAlignment.Left)
        lstUsers.Columns.Add("Last Name", 120, HorizontalAlignment.Left)
        lstUsers.Columns.Add("Status", 0, HorizontalAlignment.Center)
        lstUsers.Columns.Add("Login Id", 50, HorizontalAlignment.Left)
        lstUsers.Columns.Add("BackOffice Id", 50, HorizontalAlignment.Left)
        lstUsers.Columns.Add("MTM Admin", 50, HorizontalAlignment.Left)
    End Sub
    'End: FillUserHeader

    Private Sub lstUsers_ColumnClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstUsers.ColumnClick
        ' A second click on the same column sets AltSort and resets mintselectedcol to -1, so a
        ' third click sorts like a first click again. Assigning ListViewItemSorter makes the
        ' ListView re-sort immediately.
        Dim oCompare As New SortClass
        oCompare.column = e.Column
        If mintselectedcol = e.Column Then
            oCompare.AltSort = True
            mintselectedcol = -1
        Else
            mintselectedcol = e.Column
        End If
        lstUsers.ListViewItemSorter = oCompare
    End Sub

    'Get user information for double clicked user
    Private Sub lstUsers_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstUsers.DoubleClick
        ' Loading is skipped when several rows are selected.
        If lstUsers.SelectedItems.Count = 1 Then
            btnGetSelectedUser_Click(Me, New System.EventArgs)
        End If
    End Sub

    'frmUser_Load : First Load of Form (private Sub)
    '---------------------------------------------------------------------------
    Private Sub frmUser_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim blnShowAutoSquareOff As Boolean
        Try
            ' Only non-administrators run findMTMAdminUser. If it or the config lookup throws, the
            ' error is logged and loading continues, and chkAutoSquareOff keeps its designer
            ' visibility.
            If gobjUtilityLoginDetails.UserType <> UserBean.USER_TYPE_ADMINISTRATOR Then
                findMTMAdminUser()
            End If
            Dim reader As AppSettingsReader = New AppSettingsReader()
            ' AppSettingsReader.GetValue throws if the key is missing or cannot be converted to
            ' Boolean, which lands in the Catch.
            blnShowAutoSquareOff = CBool(reader.GetValue("ShowAutoSquareOffInUserDetails", GetType(Boolean)))
            If blnShowAutoSquareOff Then
                chkAutoSquareOff.Visible = True
            Else
                chkAutoSquareOff.Visible = False
            End If
        Catch ex As Exception
            Logger.WriteLog("Error while fetching value of  from the config file." + ex.Message)
        End Try

        ' Trade code and institution-client controls are shown for administrators, or when an
        ' exchange trade code is set and gblnIsNowModel is True.
        If gobjUtilityLoginDetails.UserType = UserBean.USER_TYPE_ADMINISTRATOR OrElse (gstrExchLimitTrdCd.Length > 0 AndAlso gblnIsNowModel = True) Then
            txtTrdCode.Visible = True
            chkInstitutionClient.Visible = True
        End If

        btnSetDefaultMW.Enabled = False
        ' Access rights stay off and default MarketWatch stays disabled until a user is loaded.
        AccessRights(False)
        SetPermissionsTagValues()

        ShowDockableMsgPnl(Me, pnlUserSearch, "UserSearch", 3, pnlAllControls, dockmanger)

        txtFirstName.Focus()

    End Sub

    '--------------------------------------------------------------------------
    'Make add as default marketWatch
    Private Sub btnSetDefaultMW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetDefaultMW.Click

        Dim objRecordHelper As RecordHelper
        Dim strParam(3) As String
        Dim strValue(3) As String
        Dim strMessage As String

        ' A user id must already be loaded or saved into txtUSID.
        If txtUSID.Text.Trim = "" Then
            MyMessage.Show("No user for setting Default MarketWatch", gstrMyTitle, Me.Text, CustomDialogIcons.Caution)
            Exit Sub
        End If

        strParam(0) = UserBean.f_Id
        strValue(0) = txtUSID.Text.Trim

        'Server communication
        Try
            strMessage = GetDataFromServer(URL_ADD_DEFAULT_MARKET_WATCH, strParam, strValue, False, Nothing, False, "")
        Catch exp As Exception
            MyMessage.Show(exp.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Error)
            Exit Sub
        End Try

        objRecordHelper = New RecordHelper(strMessage)
        ' Field 0 of record 0 is a numeric status. 0 shows field 2 as the message, and any other
        ' number shows field 1. CDbl requires the status text to be numeric.
        If CDbl(objRecordHelper.getField(0, 0)) = 0 Then
            'Failure
            MyMessage.Show(objRecordHelper.getField(0, 2), gstrMyTitle, Me.Text, CustomDialogIcons.Caution)
        Else
            'Success
            MyMessage.Show(objRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Caution)
        End If

    End Sub

    '--------------------------------------------------------------------------
    'btnAdd_click Clear Data Fill Values 0 , Get data String 0
    '---------------------------------------------------------------------------
    Private Sub btnAddUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddUser.Click
        Dim strData As String
        ResetAllControls()
        'Default type should be 1
        cboUSType.SelectedIndex = 0
        ' Detail tabs stay disabled for a new user until it is saved.
        EnableDisableTabs(False)

        ' default should be selected
        chkChangePassword.Checked = True

        'Set Flag For Add
        flgAdd = True

        'Change Button Status
        btnAddUser.Enabled = False
        btnEditUser.Enabled = False
        btnGetSelectedUser.Enabled = False

        'Enable Changes in Control
        EnableDisableControls(tapUser.Controls, True)

        txtUSLOGINID.Enabled = True


        ' Under gblnIsNowModel with an exchange trade code, the trade code is prefilled as member
        ' type followed by trade code and locked. Otherwise it is hidden, which later stops Save
        ' from suffixing the ids.
        If gblnIsNowModel AndAlso (gstrExchLimitTrdCd.Length > 0) Then
            txtTrdCode.Visible = True
            txtTrdCode.Text = gstrExchLimitMemType & gstrExchLimitTrdCd
            txtTrdCode.Enabled = False
        Else
            txtTrdCode.Visible = False
        End If
        btnSearchUser.Enabled = True

        ' These defaults are captured by MakeDataString into a fresh record that replaces
        ' mobjRecordHelper, so Save later writes into a record built from the blank form rather
        ' than a fetched one.
        txtUSBrokerId.Text = 1

        'Getting Record 0
        strData = MakeDataString(tapUser.Controls)

        'Disable default marketwatch 
        btnSetDefaultMW.Enabled = False

        'Fill with Value ie. 0
        mobjRecordHelper = New RecordHelper(strData)

        'Need to disable supervisor control as default will be considered
        Me.txtUSOWNERID.Enabled = False
        ' Owner fields stay locked; Save fills USOWNERID with "1" when both are blank on add.
        Me.txtUSOWNERLOGINID.Enabled = False

        btnSearchUser.Focus()
    End Sub
    'End : btnAddUser

    'strParam =    Ganerate a queryString and call the Server

    'Put the records(0 ) in the Array for Saving them
    'DATA FIELD_NAME, FIELD_VALUE
    'DATA = FIELD_NAME + "|" + FIELD_VALIE + "~" + FIELD_NAME + "|" + FIELD_VALUE

    'RESULT FROM SERVER
    'status~message~record1~record2~
    'status~message~OrginalRow~record1~record2~
    'record : field1|field2|field3~field1|field2|field3~field1|field2|field3

    '1 ~Record Updated Fine !~ USID|USOWNERID|USBROKERID|USLOGINID|USFIRSTNAME|USMIDDLENAME|USLASTNAME|USPASSWORD|USCURRENCY|USTYPE|USFLAGS|USSTATUS|USROWSTATE|USLASTMODIFIED~101|0||PUSLgn1|First||Last||ABC|1|1|-525055|A|1|5631757331890176
    '0~Failure Percentage, add failed.~-1 
    '0 ~Error Interfacing with Db !~5
    '---------------------------------------------------------------------------
    'btnSave Clcik, GetDataString(0), Add Record Server Communication
    Private Sub btnSaveUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveUser.Click

        Dim strUserId As String
        Dim objStringReader As String
        Dim strParamNames() As String
        Dim strParamValues() As String
        Dim strMessage As String


        ' A non-Admin type may not combine thick-client login, LDB and send-all-data; all three
        ' checked is rejected before any other check.
        If (chkLoginThickClient.Checked And chkEnableLDB.Checked And chkSendAllData.Checked = True) And cboUSType.SelectedItem <> "Admin" Then
            MyMessage.Show("Invalid Combination Of Usertype and  Permissions ", gstrMyTitle, Me.Text, CustomDialogIcons.Error)
            Exit Sub
        End If


        ' A click while neither flag is set does nothing.
        If flgAdd Or flgEdit Then

            ' E-mail is optional, but a non-blank value must pass ValidateEmail.
            If (Not txtUSEmail.Text.Trim() = "") And Not ValidateEmail(txtUSEmail.Text) Then
                MyMessage.Show("Invalid E-mail id", gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                Exit Sub
            End If

            ' txtUSFIELD4 must be exactly 10 characters after trimming before ValidatePanCard
            ' runs.
            If String.IsNullOrEmpty(txtUSFIELD4.Text.Trim()) OrElse txtUSFIELD4.Text.Trim.Length <> 10 Then
                MyMessage.Show("Enter valid Pancard Number!", gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                txtUSFIELD4.Focus()
                Exit Sub
            End If

            If Not ValidatePanCard(txtUSFIELD4.Text.Trim) Then
                MyMessage.Show("Enter valid Pancard Number!", gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                txtUSFIELD4.Focus()
                Exit Sub
            End If

            If Not ValidateUserDetail() Then
                MyMessage.Show("Please fill all requirements", gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                Exit Sub
            End If

            ' Whether to add or edit is chosen from this id, not from flgAdd: a blank id posts to
            ' URL_ADD_USER.
            strUserId = txtUSID.Text.Trim

            'User Id is Selected Populate the Values in server Recorder obeject(0)
            If flgAdd AndAlso (txtUSOWNERID.Text.Trim = "" And txtUSOWNERLOGINID.Text.Trim = "") Then
                ' A new user with no owner id or owner login gets owner id "1".
                txtUSOWNERID.Text = "1"
            End If

            ' Control values are copied into the shared record first; status, type and flags are
            ' then overwritten with their id forms.
            FillValuesFromControl(tapUser.Controls, mobjRecordHelper, NameValueIndexes.UserValueIndex, NameValueIndexes.UserNameIndex, 0)

            'Set Combo box values
            mobjRecordHelper.setFieldByName(NameValueIndexes.UserValueIndex, UserBean.f_Status, GetStatusId(cboUSStatus))
            mobjRecordHelper.setFieldByName(NameValueIndexes.UserValueIndex, UserBean.f_Type, GetTypeId(cboUSType))

            ' mstrLoginId is captured by Edit; a login that differs in anything besides case and
            ' surrounding spaces forces Change Password on. This runs before
            ' GetPermissionFromControls reads the flag controls.
            If mstrLoginId IsNot Nothing Then

                If (mstrLoginId.Trim.ToUpper() <> txtUSLOGINID.Text.Trim().ToUpper()) Then
                    chkChangePassword.Checked = True
                End If
            End If

            mobjRecordHelper.setFieldByName(NameValueIndexes.UserValueIndex, UserBean.f_Flags, GetPermissionFromControls(grpUSFlags.Controls))

            ' The column-name row becomes the parameter names and the first data row the values,
            ' in matching positions.
            strParamNames = mobjRecordHelper.getRecord(ROW_COLUMN_NAME)
            strParamValues = mobjRecordHelper.getRecord(ROW_DATA_START)

            Try
                ' Each array grows by three elements, with the new slots left as Nothing; 14 names
                ' give upper bound 16 and 17 elements.
                ReDim Preserve strParamNames(strParamNames.Length + 2)
                ReDim Preserve strParamValues(strParamValues.Length + 2)

                If strUserId.Trim <> "" Then
                    objStringReader = GetDataFromServer(URL_EDIT_USER, strParamNames, strParamValues, False, Nothing, False, "")
                Else
                    objStringReader = GetDataFromServer(URL_ADD_USER, strParamNames, strParamValues, False, Nothing, False, "")
                End If
            Catch exp As Exception
                MyMessage.Show(exp.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                Exit Sub
            End Try

            ' The first reply character must be a digit. Anything other than 1 takes the success
            ' path, which reads field 0 of record 1 as the new USID and field 0 of record 2 as the
            ' row state.
            If CDbl(objStringReader.Substring(0, 1)) <> 1 Then
                mobjRecordHelper1 = New RecordHelper(objStringReader)

                If flgAdd Then
                    mstrUSID = mobjRecordHelper1.getField(1, 0)
                    txtUSID.Text = mobjRecordHelper1.getField(1, 0)
                    txtUSROWSTATE.Text = mobjRecordHelper1.getField(2, 0)
                    ' The message shown is a fixed 18 characters after the status prefix on add
                    ' and 19 on edit, so the reply must be at least that long.
                    MyMessage.Show(objStringReader.Substring(2, 18), gstrMyTitle, Me.Text, CustomDialogIcons.Caution)
                    btnSetDefaultMW.Enabled = True
                Else
                    MyMessage.Show(objStringReader.Substring(2, 19), gstrMyTitle, Me.Text, CustomDialogIcons.Caution)
                    txtUSROWSTATE.Text = mobjRecordHelper1.getField(2, 0)
                End If


                If txtTrdCode.Visible = True Then
                    ' With the trade code shown, the stored ids get "-" and the code appended;
                    ' login abc with code X1 becomes abc-X1.
                    mstrUSLOGINID = txtUSLOGINID.Text.Trim & "-" & txtTrdCode.Text
                    mstrUSBackofficeId = txtUSBackOfficeId.Text.Trim & "-" & txtTrdCode.Text

                End If
                'Disable all the edit controls and make tab enabled
                EnableDisableControls(tapUser.Controls, False)

                'Made Changes for Making Current User Editable

                AccessRights(True)
                ' Tabs open only after a successful save, when the user has an id.
                EnableDisableTabs(True)
                btnSearchUser.Enabled = False
                btnAddUser.Enabled = True
                btnEditUser.Enabled = True
                btnGetSelectedUser.Enabled = True
                ' Clearing both flags makes further Save clicks do nothing until Add or Edit is
                ' pressed again.
                flgAdd = False
                flgEdit = False
            Else
                ' On failure the flags stay set so the user can correct the form and save again.
                MyMessage.Show(objStringReader.Substring(2), gstrMyTitle, Me.Text, CustomDialogIcons.Error)
            End If


        End If
    End Sub
    'End: btnSave_Click

    '---------------------------------------------------------------------------
    'btnEdit , set Values in Form.
    '
    '---------------------------------------------------------------------------
    Private Sub btnEditUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditUser.Click
        ' Editing needs a loaded or saved user id.
        If txtUSID.Text.Trim() <> "" Then

            ' The login as fetched is kept so Save can force a password change if it is edited.
            mstrLoginId = mobjRecordHelper.getFieldByName(NameValueIndexes.UserValueIndex, UserBean.f_LoginId, NameValueIndexes.UserNameIndex)

            'LoginId should not be editable
            EnableDisableControls(tapUser.Controls, True)

            'These are Logically Disabled

            Me.txtUSOWNERID.Enabled = False
            ' Login and owner id stay locked even though the rest of the tab opens.
            Me.txtUSLOGINID.Enabled = False
            btnSearchUser.Enabled = True
            flgEdit = True

            'Change Button Status
            btnEditUser.Enabled = False
            btnAddUser.Enabled = False
            btnGetSelectedUser.Enabled = False

            tabUserDetails.Focus()
            txtUSPassword.Focus()
        End If
    End Sub
    'End: btnEdit_Click


    'Under cancel click first check for whether the user was doing add or edit
    'Reset all the control  and filed the array with 0,  get the string and records should
    'be displayed to the user
    '---------------------------------------------------------------------------
    'btnCancel_Click, ResetAllControls, Fill values with 0, getDateString(0), Fill controls(0)
    Private Sub btnCancelUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        If flgAdd Then
            ' Cancelling an add clears the form and record ids, and leaves detail tabs disabled
            ' because no user is loaded.
            ResetAllControls()
            btnAddUser.Enabled = True
            btnEditUser.Enabled = True
            flgAdd = False
            btnGetSelectedUser.Enabled = True
            EnableDisableControls(Me.tapUser.Controls, False)
            btnSearchUser.Enabled = False

            ' The tapUser controls are reset again after the full reset.
            ResetControls(tapUser.Controls)
            btnSetDefaultMW.Enabled = False
            mstrUSLOGINID = Nothing
            mstrUSBackofficeId = Nothing

            AccessRights(True)
            EnableDisableTabs(False)
        ElseIf flgEdit Then

            ' Cancelling an edit restores values from mobjRecordHelper without a server call. This
            ' happens only while a list row is still selected; otherwise flgEdit stays set and the
            ' controls stay editable.
            If lstUsers.SelectedItems.Count > 0 AndAlso Not lstUsers.SelectedItems(0) Is Nothing Then
                FillConrolsWithValues(tapUser.Controls, NameValueIndexes.UserValueIndex, NameValueIndexes.UserNameIndex)
                SetStatusId(cboUSStatus, mobjRecordHelper.getFieldByName(NameValueIndexes.UserValueIndex, UserBean.f_Status))
                SetTypeId(cboUSType, mobjRecordHelper.getFieldByName(NameValueIndexes.UserValueIndex, UserBean.f_Type))
                SetPermissionsControls(grpUSFlags.Controls, mobjRecordHelper.getFieldByName(NameValueIndexes.UserValueIndex, UserBean.f_Flags))

                btnAddUser.Enabled = True
                btnEditUser.Enabled = True
                flgEdit = False
                btnGetSelectedUser.Enabled = True
                EnableDisableControls(tapUser.Controls, False)
                btnSearchUser.Enabled = False

            End If
            ' Access rights are turned off on every edit cancel, whether or not values were
            ' restored.
            AccessRights(False)
        End If
    End Sub
    'End: btnCancel_Click 

    '---------------------------------------------------------------------------
    'BtnClose,Fom
    Private Sub BtnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Closing runs the form's normal close sequence; nothing unsaved is checked first.
        Me.Close()
    End Sub
    'End: btnClose,Fom

End Class
