Imports System.Resources
Imports PermissionHandling
Imports CommonDialog
Imports GUI
Imports Constants.UserConstants
Imports Constants.General
Imports CommonFunctions
Imports CommonFunctions.CachedData
Imports GUIHandleRights
Imports BusinessLogicLayer
Imports Utilities.UtilityKeyEvents
Imports Constants.UserBean
Imports ContractSelector
Imports Search
Imports bridaDor.Utility.Http
Imports RecordSplitter
Imports Constants

Partial Public Class frmUser
    Inherits cmpForm

#Region " Windows Form Designer generated code "

    'This procedure is private custom method.
    Private Sub InitializeComponentCustom()

        'Set Max Length of Controls.

        'Tab 1 Controls.
        Me.txtUSOWNERLOGINID.MaxLength = 12
        Me.txtUSLOGINID.MaxLength = 11
        Me.txtUSPassword.MaxLength = 62
        Me.txtUSMobilePassword.MaxLength = 62
        Me.txtUSTransactionPassword.MaxLength = 62
        Me.txtUSSalutation.MaxLength = 14
        Me.txtUSFirstName.MaxLength = 62
        Me.txtUSMiddleName.MaxLength = 62
        Me.txtUSLastName.MaxLength = 62
        Me.txtUSMobileNumber.MaxLength = 14
        Me.txtUSEmail.MaxLength = 126
        Me.txtUSBackOfficeId.MaxLength = 30
        Me.txtUSFIELD3.MaxLength = 30

        'Tab 2 Controls.
        Me.txtADLine1.MaxLength = 126
        Me.txtADLine2.MaxLength = 126
        Me.txtADLine3.MaxLength = 126
        Me.txtADCity.MaxLength = 62
        Me.txtADState.MaxLength = 62
        Me.txtADCountry.MaxLength = 62
        Me.txtADPinCode.MaxLength = 14
        Me.txtADFaxNumber.MaxLength = 14
        Me.txtADEmail.MaxLength = 126
        Me.txtADFIELD3.MaxLength = 30

        'Tab 3 Controls.
        Me.txtADLine11.MaxLength = 126
        Me.txtADLine21.MaxLength = 126
        Me.txtADLine31.MaxLength = 126
        Me.txtADCity1.MaxLength = 62
        Me.txtADState1.MaxLength = 62
        Me.txtADCountry1.MaxLength = 62
        Me.txtADPinCode1.MaxLength = 14
        Me.txtADFaxNumber1.MaxLength = 14
        Me.txtADEmail1.MaxLength = 126
        Me.txtADFIELD31.MaxLength = 30

        'Setting FirstName MaxLength property.
        Me.txtFirstName.MaxLength = 62

        'Settig LoginId MaxLength property.
        Me.txtLoginId.MaxLength = 30

        'DataBind Status and UserType Combobox to their data source.
        FillStatus(cboUSStatus)
        FillEntityType(cboUSType)
        FillEntityType(cboADEntityType)
        FillAddressType(cboADType)
        FillEntityType(cboADEntityType1)
        FillAddressType(cboADType1)

        'Disabling all TextBoxes.
        EnableDisableControls(tapUser.Controls, False)
        EnableDisableControls(tapAddress.Controls, False)
        EnableDisableControls(tapAddress1.Controls, False)
        btnSearchUser.Enabled = False

        'Enable or disable corresponding Tabs.
        EnableDisableTabs(False)

        'Initializing flag values.
        flgAdd = False
        flgEdit = False
        flgAddUserAddress = False
        flgEditUserAddress = False
        flgAddUserAddress1 = False
        flgEditUserAddress1 = False

        'Setting Default Text to UserStatus.
        cboUserStatus.Text = "Active"

        'Initializing the Contract and Margin Sub Form
        InitializeContractMargin()
        'Initializing the Trading Rights Sub Form
        InitializeTradingRights()
        'Initializing the Rights & Limits form controls
        InitializeRightsLimits()
        'Initializing the Mark 2 Market form controls
        InitializeMarkToMarket()
        'Initializing the User Configuration
        InitializeUserConfiguration()

        AddHandler mobjFrmUserSearch.SelectionFinished, AddressOf ReceiveSelectedUser

        'Mapping Special Key Press Events to corresponding functions of Utility file.
        MapSpecialKeyPressEvent(Me.Controls)

        'Mapping numeric keypress event
        AddHandler txtUSOWNERID.KeyPress, AddressOf TextBox_Numeric_KeyPress
        AddHandler txtADEntityId.KeyPress, AddressOf TextBox_Numeric_KeyPress
    End Sub

    ''' <summary>
    ''' Sets the parent form to the contract and margin form and as Mdi child form
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitializeContractMargin()
        Me.ctlListContractMargin.GetParentForm = Me
        Me.ctlListContractMargin.IsMdiChild = True
    End Sub

    ''' <summary>
    ''' Sets the parent form to the Trading Rights form and as Mdi child form
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitializeTradingRights()
        Me.ctlListTradingRights.GetParentForm = Me
        Me.ctlListTradingRights.IsMdiChild = True
    End Sub

    ''' <summary>
    ''' Sets the parent form to the Rights & Limits form and as Mdi child form
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitializeRightsLimits()
        Me.ctlListRightLimits.GetParentForm = Me
        Me.ctlListRightLimits.IsMdiChild = True
    End Sub

    ''' <summary>
    ''' Sets the parent form to the Mark To Market form and as Mdi child form
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitializeMarkToMarket()
        Me.ctlListMarkToMarket.GetParentForm = Me
        Me.ctlListMarkToMarket.IsMdiChild = True
    End Sub

    ''' <summary>
    ''' Sets the parent form to the User Configuration form and as Mdi child form
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitializeUserConfiguration()
        Me.ctlUserConfigurationDetails.GetParentForm = Me
        Me.ctlUserConfigurationDetails.GetDataFromServer = gobjGetDataForStocks
        Me.ctlUserConfigurationDetails.BusinessLayer = gobjBusinessLogic
        Me.ctlUserConfigurationDetails.IsMdiChild = True
    End Sub

    ''' <summary>
    ''' Sets the access rights for the user form
    ''' </summary>
    ''' <param name="pblnAccessed"></param>
    ''' <remarks></remarks>
    Private Sub AccessRights(ByVal pblnAccessed As Boolean)
        ' One flag grants or withholds all six sub-areas together.
        mblnContractMargin = pblnAccessed
        mblnTradingRights = pblnAccessed
        mblnRightLimits = pblnAccessed
        mblnMarkToMarket = pblnAccessed
        mblnUserProfiles = pblnAccessed
        mblnUserConfiguration = pblnAccessed
    End Sub

    ''' <summary>
    ''' This function makes a string of Control Names & sends that for adding to RecordHelper.
    ''' It also makes a string of Control Values & returns that to the caller.
    ''' </summary>
    ''' <param name="pobjControls"></param>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Private Shared Function MakeDataString(ByRef pobjControls As Control.ControlCollection) As String
        Dim lstrControlNames As String
        Dim lobjControl As Control
        Dim lstrData As String
        Dim lstrControlValues As String
        Dim lstrInput As String

        lstrControlNames = Nothing
        lstrData = Nothing

        For Each lobjControl In pobjControls
            ' The full type name is compared, so a subclass of TextBox or ComboBox does not match
            ' and is skipped.
            If (lobjControl.GetType.ToString() = TYPE_TEXT_BOX) Or (lobjControl.GetType.ToString() = TYPE_DATE_TIME_PICKER) Or (lobjControl.GetType.ToString() = TYPE_GROUP_BOX) Or (lobjControl.GetType.ToString() = TYPE_COMBO_BOX) Then
                ' Only direct children are listed. A group box contributes its own name, not those
                ' of the controls inside it. Each listed control adds its name and an empty value,
                ' so both rows keep the same number of fields. For example, txtCity and txtState
                ' give "City|State|" and "||".
                lstrControlNames = lstrControlNames & lobjControl.Name.ToString().Substring(3) & "|"
                lstrData = lstrData & "|"
            End If
        Next
        ' The three builders share this prefix and differ only in how many "~" separators surround
        ' the names and the empty values. For example, txtCity and txtState here give
        ' "0||~1|~City|State|~||".
        lstrControlValues = "0||~"
        lstrInput = "1|~" & lstrControlNames & "~" & lstrData

        Return lstrControlValues & lstrInput
    End Function

    ''' <summary>
    ''' This function makes a string of Control Names & sends that for adding to RecordHelper.
    ''' It also makes a string of Control Values & returns that to the caller.
    ''' </summary>
    ''' <param name="pobjControls"></param>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Private Shared Function MakeAddressDataString(ByRef pobjControls As Control.ControlCollection) As String
        Dim lstrControlNames As String
        Dim lobjControl As Control
        Dim lstrData As String
        Dim lstrControlValues As String
        Dim lstrInput As String

        lstrControlNames = Nothing
        lstrData = Nothing

        For Each lobjControl In pobjControls
            If (lobjControl.GetType.ToString() = TYPE_TEXT_BOX) Or (lobjControl.GetType.ToString() = TYPE_DATE_TIME_PICKER) Or (lobjControl.GetType.ToString() = TYPE_GROUP_BOX) Or (lobjControl.GetType.ToString() = TYPE_COMBO_BOX) Then
                lstrControlNames = lstrControlNames & lobjControl.Name.ToString().Substring(3) & "|"
                lstrData = lstrData & "|"
            End If
        Next
        lstrControlValues = "0||~"
        lstrInput = "1|~~~" & lstrControlNames & "~" & lstrData

        Return lstrControlValues & lstrInput
    End Function

    ''' <summary>
    ''' This function makes a string of Control Names & sends that for adding to RecordHelper.
    ''' It also makes a string of Control Values & returns that to the caller.
    ''' </summary>
    ''' <param name="pobjControls"></param>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Private Shared Function MakeAddress1DataString(ByRef pobjControls As Control.ControlCollection) As String
        Dim lstrControlNames As String
        Dim lobjControl As Control
        Dim lstrData As String
        Dim lstrControlValues As String
        Dim lstrInput As String

        lstrControlNames = Nothing
        lstrData = Nothing

        For Each lobjControl In pobjControls
            If (lobjControl.GetType.ToString() = TYPE_TEXT_BOX) Or (lobjControl.GetType.ToString() = TYPE_DATE_TIME_PICKER) Or (lobjControl.GetType.ToString() = TYPE_GROUP_BOX) Or (lobjControl.GetType.ToString() = TYPE_COMBO_BOX) Then
                lstrControlNames = lstrControlNames & lobjControl.Name.ToString().Substring(3) & "|"
                lstrData = lstrData & "|"
            End If
        Next
        lstrControlValues = "0||~"
        lstrInput = "1|~~~" & lstrControlNames & "~~" & lstrData

        Return lstrControlValues & lstrInput
    End Function

    ''' <summary>
    ''' This function accepts record no and row no. of RecordHelper and fills up the Controls on the Mask corresponding to the record.
    ''' </summary>
    ''' <param name="pobjControls"></param>
    ''' <param name="pintRecordNumber"></param>
    ''' <param name="pintNameRow"></param>
    ''' <remarks></remarks>
    Private Sub FillConrolsWithValues(ByRef pobjControls As Control.ControlCollection, ByVal pintRecordNumber As Integer, ByVal pintNameRow As Integer)
        Dim lobjControl As Control

        For Each lobjControl In pobjControls
            If (lobjControl.GetType.ToString() = TYPE_TEXT_BOX) Then
                ' A login id or back office id may arrive as "code-suffix". For example, "AB12-X9"
                ' shows "AB12" in the box, and for the login id "X9" goes to txtTrdCode. Only the
                ' part after the first dash is kept, so any further dashes are lost.
                If lobjControl.Name = "txtUSLOGINID" OrElse lobjControl.Name = "txtUSBackOfficeId" Then
                    lobjControl.Text = mobjRecordHelper.getFieldByName(pintRecordNumber, lobjControl.Name.Substring(3), pintNameRow)
                    If (lobjControl.Text.IndexOf("-") > -1) Then
                        If lobjControl.Name = "txtUSLOGINID" Then
                            txtTrdCode.Text = lobjControl.Text.Split("-")(1)
                            lobjControl.Text = lobjControl.Text.Split("-")(0)
                            ' txtTrdCode is shown but read-only. Its visibility is what tells
                            ' FillValuesFromControl to rejoin the two parts when saving.
                            Me.txtTrdCode.Visible = True
                            'changing the visibility of txtTrdCode
                            Me.txtTrdCode.Enabled = False
                        Else
                            lobjControl.Text = lobjControl.Text.Split("-")(0)
                        End If
                    Else
                        ' With no dash in the loaded login id the trade code box is hidden, so
                        ' nothing is appended on save.
                        If lobjControl.Name = "txtUSLOGINID" Then Me.txtTrdCode.Visible = False
                    End If
                Else
                    lobjControl.Text = mobjRecordHelper.getFieldByName(pintRecordNumber, lobjControl.Name.Substring(3), pintNameRow)
                End If
            End If
            If (lobjControl.GetType.ToString() = TYPE_DATE_TIME_PICKER) Then
                SetDateControlValue(lobjControl, mobjRecordHelper.getFieldByName(pintRecordNumber, lobjControl.Name.Substring(3), pintNameRow))
            End If

            If (lobjControl.GetType.ToString() = TYPE_CHECK_BOX) Then
                SetCheckControlValue(lobjControl, mobjRecordHelper.getFieldByName(pintRecordNumber, lobjControl.Name.Substring(3), pintNameRow))
            End If
        Next
    End Sub

    ''' <summary>
    ''' This function is used for resetting all the values to default.
    ''' </summary>
    ''' <param name="pobjControls"></param>
    ''' <remarks></remarks>
    Private Sub ResetControls(ByRef pobjControls As Control.ControlCollection)
        Dim lobjControl As Control

        For Each lobjControl In pobjControls
            If (lobjControl.GetType.ToString() = TYPE_TEXT_BOX) Then
                lobjControl.Text = ""
            End If

            If (lobjControl.GetType.ToString() = TYPE_DATE_TIME_PICKER) Then
                ' A picker with a checkbox is reset to unchecked and keeps its value. Other
                ' pickers are reset to the current time.
                If CType(lobjControl, DateTimePicker).ShowCheckBox = True Then
                    CType(lobjControl, DateTimePicker).Checked = False
                Else
                    CType(lobjControl, DateTimePicker).Value = Now
                End If
            End If

            If (lobjControl.GetType.ToString() = TYPE_CHECK_BOX) Then
                CType(lobjControl, CheckBox).Checked = False
            End If

            If (lobjControl.GetType.ToString() = TYPE_GROUP_BOX) Then
                ' Only group boxes are descended into. Controls inside panels are not reset.
                ResetControls(lobjControl.Controls)
            End If
        Next
    End Sub

    ''' <summary>
    ''' This function resets all data in all the Tabs of User.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ResetAllControls()
        ' All three tabs are cleared together, so a reset never leaves one address from the
        ' previous user.
        ResetControls(tapUser.Controls)
        ResetControls(tapAddress.Controls)
        ResetControls(tapAddress1.Controls)
    End Sub

    ''' <summary>
    ''' If Id for the user is greater than Zero then this function gets data for the corresponding User Id from server.
    ''' It also splits the response and fills the global object mobjRecordHelper accordingly.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function FetchAllData() As Boolean
        Dim strParamNames(3) As String
        Dim strParamValues(3) As String
        Dim strResult As String

        ' Ids of zero or below mean nothing is stored yet, so no request is sent.
        If mlngUserId <= 0 Then Return False
        Me.Cursor = Cursors.WaitCursor
        ' Only the first of the four parameter slots is filled.
        strParamNames(0) = f_Id
        strParamValues(0) = mlngUserId

        Try
            strResult = GetDataFromServer(SERVLET_GET_USER_DETAILS, strParamNames, strParamValues, False, Nothing, False, "")
        Catch ex As Exception
            ' The wait cursor is restored on every exit path before a message box is shown.
            Me.Cursor = Cursors.Default
            MyMessage.Show(ex.Message, gstrMyTitle, Text, CustomDialogIcons.MYCRITICAL)
            Return False
        End Try

        ' A reply starting with "1" is an error, and the rest of it is the message. An empty reply
        ' would make Substring throw here.
        If strResult.Substring(0, 1) = "1" Then
            Me.Cursor = Cursors.Default
            MyMessage.Show(strResult.Substring(1), gstrMyTitle, Me.Text, CustomDialogIcons.MYCRITICAL)
            Return False
        End If
        ' The record helper is replaced only after a successful reply, and FillIdArray reads the
        ' new one.
        mobjRecordHelper = New RecordHelper(strResult)
        FillIdArray()
        Me.Cursor = Cursors.Default
        Return True
    End Function

    ''' <summary>
    ''' This function Enables or Disables all the input Controls on the form.
    ''' </summary>
    ''' <param name="pobjControls"></param>
    ''' <param name="pblnEnable"></param>
    ''' <remarks></remarks>
    Private Shared Sub EnableDisableControls(ByRef pobjControls As Control.ControlCollection, ByVal pblnEnable As Boolean)
        Dim lobjControl As Control

        For Each lobjControl In pobjControls
            If (lobjControl.GetType.ToString() = TYPE_TEXT_BOX) Or (lobjControl.GetType.ToString() = TYPE_DATE_TIME_PICKER) Or (lobjControl.GetType.ToString() = TYPE_COMBO_BOX) Or (lobjControl.GetType.ToString() = TYPE_GROUP_BOX) Or (lobjControl.GetType.ToString() = TYPE_PANEL) Or (lobjControl.GetType.ToString() = TYPE_CHECK_BOX) Then
                ' Disabling a panel or group box also disables every control inside it. Buttons
                ' and labels at this level are left as they are.
                lobjControl.Enabled = pblnEnable
            End If
        Next
    End Sub

    ''' <summary>
    ''' This function accepts particular column name to be searched for, the name row and value row entries in mobjRecordHelper and 
    ''' returns the value present in that cell as a Integer value.
    ''' </summary>
    ''' <param name="pstrIdName"></param>
    ''' <param name="pintNameRow"></param>
    ''' <param name="pintValueRow"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetId(ByVal pstrIdName As String, ByVal pintNameRow As Integer, ByVal pintValueRow As Integer) As Integer
        Try
            Dim lstrFoundIdInArray As String

            lstrFoundIdInArray = mobjRecordHelper.getFieldByName(pintValueRow, pstrIdName, pintNameRow)
            ' An empty field counts as id 0. Text that is not a number or overflows Integer also
            ' returns 0 through the Catch, so 0 stands for "no id".
            If lstrFoundIdInArray = "" Then
                lstrFoundIdInArray = "0"
            End If
            Return CInt(lstrFoundIdInArray)
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' This funtion accepts that no data can be represented in the form and checks if Data is present in the form or not.
    ''' </summary>
    ''' <param name="pobjControls"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function IsDataPresentInControls(ByRef pobjControls As Control.ControlCollection) As Boolean
        Dim lobjControl As Control

        For Each lobjControl In pobjControls
            If (lobjControl.GetType.ToString() = TYPE_TEXT_BOX) Then
                ' Only text boxes are checked, and whitespace-only text counts as empty.
                ' Checkboxes, combos and pickers never make the form count as filled.
                If CType(lobjControl, TextBox).Text.Trim() <> "" Then
                    Return True
                End If
            End If
        Next

        Return False
    End Function

    ''' <summary>
    ''' This Function sets the permission values to the Tags of the Controls.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetPermissionsTagValues()
        ' Each tag is the checkbox's position number. Position 14 is not assigned here, and
        ' chkEnableLDB takes ROW_COUNT instead of a literal, so changing that constant moves its
        ' slot.
        chkLoginWeb.Tag = 0
        chkLoginThickClient.Tag = 1
        chkLoginMobile.Tag = 2
        chkChangePassword.Tag = 3
        chkChangeTransactionalPassword.Tag = 4
        chkOrderApproval.Tag = 5
        chkExceedLimits.Tag = 6
        chkSpeculativeUser.Tag = 7
        chkAllowCredit.Tag = 8
        chkMobileCredit.Tag = 9
        chkSeperateDepost.Tag = 10
        chkExpirePassword.Tag = 11
        chkExpireTransactionPassword.Tag = 12
        chkExpireMobilePassword.Tag = 13
        chkAllowFetchFromServer.Tag = 15
        chkSendAllData.Tag = 16
        chkEnableLDB.Tag = ROW_COUNT
        chkCheckGroupMargin.Tag = 18
        chkUseUserMargin.Tag = 19
        chkUseVarMargin.Tag = 20
        chkUseHighestMargin.Tag = 21
        chkInstitutional.Tag = 22
        chkProClient.Tag = 23
        chkEnforceTradingRights.Tag = 24
        chkAutoSquareOff.Tag = 25
        chkBlockTradingOnMTMCutOff.Tag = 26
        chkUseSpanMargin.Tag = 27
        chkUseSpanExposure.Tag = 28
        chkAllowTradeModify.Tag = 29
        chkDontCheckDepositForUser.Tag = 30
        chkInstitutionClient.Tag = 31
        chkAllowBTST.Tag = 32
        chkAllowOnlyCurrentMonthTrading.Tag = 33
        chkExcludeFromSquareOff.Tag = 34
        chkDontCheckDPForUser.Tag = 35

        ' Assigning a temp tag value for allow exchange alert
        chkAllowExchangeAlert.Tag = 36
        chkDisplayVELRORENPosotion.Tag = 37
    End Sub

#End Region

    ''' <summary>
    ''' Set data into various controls on Search control.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ReceiveSelectedUser(ByVal sender As Object, ByVal e As Search.UserSearchEventArgs)
        Dim lobjUser As SearchedUser

        If e IsNot Nothing AndAlso e.Users IsNot Nothing Then
            With e.Users
                If .Count > 0 Then
                    ' Only one user is taken. btnSearchUser_Click turns MultiSelect off, so a
                    ' single selection is expected.
                    lobjUser = e.Users(1)

                    ' mstrButtonName records which button opened the search, and only
                    ' btnSearchUser fills the owner fields.
                    Select Case mstrButtonName
                        Case "btnSearchUser"
                            Me.txtUSOWNERID.Text = lobjUser.Id
                            Me.txtUSOWNERLOGINID.Text = lobjUser.LoginId
                    End Select
                End If
            End With
        End If

        If sender IsNot Nothing Then
            ' The search window is hidden, not closed, so the same instance can be shown again.
            sender.Hide()
        End If
        Visible = True
    End Sub

    Private Sub btnSearchUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchUser.Click
        mstrButtonName = CType(sender, Button).Name
        ' A closed search window is disposed and cannot be shown again. A new one is created and
        ' the handler is attached again, because the old subscription went with the old instance.
        If mobjFrmUserSearch.IsDisposed Then
            mobjFrmUserSearch = New frmUserSearch
            AddHandler mobjFrmUserSearch.SelectionFinished, AddressOf ReceiveSelectedUser
        End If
        mobjFrmUserSearch.MultiSelect = False
        ' Earlier results are cleared so a previous selection is not offered again.
        mobjFrmUserSearch.Clear()
        If gblnMDIChild Then
            ' The search window joins the same MDI parent only when the application runs as MDI
            ' children.
            mobjFrmUserSearch.MdiParent = Me.MdiParent
        End If
        mobjFrmUserSearch.Show()
    End Sub

    Private Sub chkChangePassword_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkChangePassword.CheckedChanged
        If flgAdd = True Then
            ' While adding a user, the password-change flag cannot be cleared. Unchecking it
            ' immediately checks it again.
            Me.chkChangePassword.Checked = True
        End If
    End Sub


    ''This function is used for extracting out the data from the Controls and filling the record in the mobjRecordHelper object.
    ''It accepts 4 parameters, the Controls Collection, RecordHelper Object, Record which is to be filled and the nameRowNo of control names in the
    ''RecordHelper.
    Private Sub FillValuesFromControl(ByRef pobjControls As Control.ControlCollection, ByRef pobjRecordHelper As RecordHelper, ByVal pintRecordNumber As Integer, ByVal pintNameRow As Integer, ByVal pintLengthToRemove As Integer)
        Dim lobjControl As Control
        Dim lstrFieldData As String

        For Each lobjControl In pobjControls
            'Filling data for individual TextBoxes.
            If (lobjControl.GetType.ToString() = TYPE_TEXT_BOX) Then
                If CType(lobjControl, TextBox).Tag = AMOUNT_TAG Then
                    If lobjControl.Text.Trim.Length > 0 Then
                        lstrFieldData = CDbl(lobjControl.Text.Trim()) * AMOUNT_FACTOR
                    Else
                        lstrFieldData = ""
                    End If
                ElseIf CType(lobjControl, TextBox).Tag = PERCENTAGE_TAG Then
                    If lobjControl.Text.Trim.Length > 0 Then
                        lstrFieldData = CDbl(lobjControl.Text.Trim()) * PERCENTAGE_FACTOR
                    Else
                        lstrFieldData = ""
                    End If
                ElseIf CType(lobjControl, TextBox).Tag = "" Then
                    ' Only untagged text boxes are written to the record on this path.
                    If lobjControl.Name <> "txtTrdCode" Then
                        lstrFieldData = lobjControl.Text.Trim()
                        If lobjControl.Name = "txtUSLOGINID" OrElse lobjControl.Name = "txtUSBackOfficeId" Then    'changing the textbox by checking which textbox it si from
                            ' txtTrdCode is never saved as a field of its own. Its text is glued
                            ' back onto both the login id and the back office id with "-" while it
                            ' is visible.
                            If Me.txtTrdCode.Visible = True Then
                                lstrFieldData = lobjControl.Text.Trim() & "-" & Me.txtTrdCode.Text
                            End If
                        End If
                        ' The record field name is the control name minus its three-letter prefix
                        ' and minus pintLengthToRemove trailing characters. For example,
                        ' "txtADCity1" with 1 gives "ADCity", so the second address tab writes to
                        ' the same field names as the first. A value larger than the remaining
                        ' length makes Substring throw.
                        pobjRecordHelper.setFieldByName(pintRecordNumber, lobjControl.Name.Substring(3, lobjControl.Name.Substring(3).Length - pintLengthToRemove), lstrFieldData, pintNameRow)
                    End If
                End If
            End If

            'Filling data for individual DateTimePickers.
            If (lobjControl.GetType.ToString() = TYPE_DATE_TIME_PICKER) Then
                ' The picker's value is formatted even when its checkbox is unchecked, so an unset
                ' date still produces a date string.
                pobjRecordHelper.setFieldByName(pintRecordNumber, lobjControl.Name.Substring(3, lobjControl.Name.Substring(3).Length - pintLengthToRemove), Format(CType(lobjControl, DateTimePicker).Value, CUSTOM_DATE_FORMAT), pintNameRow)
            End If

            'Filling data for individual CheckBoxes.
            If (lobjControl.GetType.ToString() = TYPE_CHECK_BOX) Then
                If CType(lobjControl, CheckBox).Checked = True Then
                    ' Checkboxes are stored as "Y" or "N", never as empty.
                    pobjRecordHelper.setFieldByName(pintRecordNumber, lobjControl.Name.Substring(3, lobjControl.Name.Substring(3).Length - pintLengthToRemove), "Y", pintNameRow)
                Else
                    pobjRecordHelper.setFieldByName(pintRecordNumber, lobjControl.Name.Substring(3, lobjControl.Name.Substring(3).Length - pintLengthToRemove), "N", pintNameRow)
                End If
            End If

            'Filling data for individual ComboBoxes.
            If (lobjControl.GetType.ToString() = TYPE_COMBO_BOX) Then
                ' Contains also matches the "1" variants of the second address tab. These combos
                ' store their displayed text, while every other combo stores the id from
                ' GetMarginTypeId.
                If lobjControl.Name.Contains("cboADEntityType") Then
                    lstrFieldData = lobjControl.Text
                ElseIf lobjControl.Name.Contains("cboADType") Then
                    lstrFieldData = lobjControl.Text
                Else
                    lstrFieldData = GetMarginTypeId(CType(lobjControl, ComboBox))
                End If
                pobjRecordHelper.setFieldByName(pintRecordNumber, lobjControl.Name.Substring(3, lobjControl.Name.Substring(3).Length - pintLengthToRemove), lstrFieldData, pintNameRow)
            End If
        Next
    End Sub


End Class
