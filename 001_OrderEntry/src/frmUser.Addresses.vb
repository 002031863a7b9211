' Drives two address tabs on the user form: a residence address on tapAddress and an office
' address on tapAddress1. Each tab runs the same add, edit, save and cancel cycle, and the file
' also holds the combo fillers, id mappers and required-field checks the form uses. Add or Edit
' enables the tab's controls, locks the entity and type fields and raises a per-tab mode flag;
' Save and Cancel act only while one of those flags is set, and success or Cancel clears it. Both
' tabs share one mobjRecordHelper, which Add rebuilds and Save fills from the controls before
' posting old and new record arrays through GetDataFromServer. The reply is parsed into
' mobjRecordHelper1 to refresh the address id and row state.
Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms
Imports CommonDialog
Imports GUI
Imports UserConfiguration
Imports LoginBackOffice
Imports ContractSelector
Imports LoginBackOfficeIdControl
Imports Constants
Imports Infrastructure
Imports RecordSplitter


Partial Public Class frmUser
    Inherits cmpForm

#Region " VARIABLE DEFINITION AND INITIALIZATION "

#Region " Record Helpers "
#End Region

#End Region

#Region " Controls "
#End Region

    'start of address.............
#Region " ADDRESS DETAIL "

#Region " VARIABLE DEFINITION AND INITIALIZATION "

#End Region

#Region " DESIGNER CODE FOR ADDRESS "

#End Region

#Region " FUNCTION AND SUBROUTINE "

    ''' <summary>
    ''' Enters add mode for the residence tab. It sets the flag that Save and Cancel check, blocks a
    ''' second Add or Edit and user reselection until the cycle ends, and enables btnSearchUser. It
    ''' replaces the form-wide mobjRecordHelper, so any record the office tab held in it is
    ''' discarded.
    ''' </summary>
    Private Sub OperationAtAddAddress()
        flgAddUserAddress = True
        btnAddAddress.Enabled = False
        btnEditAddress.Enabled = False
        btnGetSelectedUser.Enabled = False
        btnSearchUser.Enabled = True

        ' Built after the caller has filled the entity id and entity type, so those values are
        ' already in the controls handed to MakeAddressDataString. The address type is set only
        ' afterwards, which is why Save writes the type by field name.
        mobjRecordHelper = New RecordSplitter.RecordHelper(MakeAddressDataString(tapAddress.Controls))
    End Sub
#End Region


#Region "add entity address button click"
    ''' <summary>
    ''' Starts a new residence address. With a user id in txtUSID, an empty tab is cleared, enabled
    ''' and bound to that id and type, while a tab that already holds data is refused with a
    ''' message. Without txtUSID the entity id comes from mstrUSID, and a tab that already holds
    ''' data is left alone without a message.
    ''' </summary>
    Private Sub btnAddAddress_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddAddress.Click

        If txtUSID.Text.Trim <> "" Then
            If Not IsDataPresentInControls(tapAddress.Controls) Then
                ' Cleared before the entity fields are filled, so the reset cannot wipe the id and
                ' type set just below.
                ResetControls(tapAddress.Controls)
                EnableDisableControls(tapAddress.Controls, True)
                txtADEntityId.Text = txtUSID.Text
                txtADEntityId.Enabled = False
                cboADEntityType.Text = cboUSType.Text
                cboADEntityType.Enabled = False
                OperationAtAddAddress()
            Else
                MyMessage.Show("Can't Add,Only Edit User Address", gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                Exit Sub
            End If
        Else
            If Not IsDataPresentInControls(tapAddress.Controls) Then
                EnableDisableControls(tapAddress.Controls, True)
                txtADEntityId.Text = mstrUSID.ToString
                txtADEntityId.Enabled = False
                cboADEntityType.Text = cboUSType.Text
                cboADEntityType.Enabled = False
                OperationAtAddAddress()
            End If

        End If
        ' Reached on every path except the refusal above, including the no-user-id case where the
        ' tab already had data, so the type combo is forced to Residence and locked even then.
        cboADType.Text = "Residence"
        cboADType.Enabled = False
    End Sub
#End Region

#Region "edit entity address button click"

    ''' <summary>
    ''' Enters edit mode only for a stored address (txtADID set) whose controls hold data; otherwise
    ''' the click does nothing. Unlike Add it does not rebuild mobjRecordHelper, so Save and Cancel
    ''' work against whatever record the helper already holds.
    ''' </summary>
    Private Sub btnEditAddress_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditAddress.Click
        If txtADID.Text.Trim <> "" Then
            If IsDataPresentInControls(tapAddress.Controls) Then
                EnableDisableControls(tapAddress.Controls, True)
                txtADEntityId.Enabled = False
                cboADEntityType.Enabled = False
                cboADType.Enabled = False
                btnSearchUser.Enabled = True
                flgEditUserAddress = True
                btnEditAddress.Enabled = False
                btnAddAddress.Enabled = False
                btnGetSelectedUser.Enabled = False
            End If
        End If
    End Sub
#End Region

#Region "save entity address button click"

    ''' <summary>
    ''' Posts the residence address only while add or edit mode is active; in any other state the
    ''' click is ignored. The e-mail is checked first, then the required type, entity type and
    ''' entity id.
    ''' </summary>
    Private Sub btnSaveAddress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveAddress.Click
        Dim mstrResponse As String = Nothing
        If flgAddUserAddress = True Or flgEditUserAddress = True Then
            If ValidateEmail(txtADEmail.Text) = False Then
                MyMessage.Show("Invalid E-Mail id", gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                Exit Sub
            End If
            If Not ValidateUserAddressDetail() Then
                MyMessage.Show("Please fill all requirement", gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                Exit Sub
            End If
            Dim pstrOldRecord As String()
            Dim pstrNewRecord As String()
            ' Both branches build the records the same way; whether this is an edit or an add
            ' matters only for the URL chosen further down.
            If txtADID.Text.Trim <> "" Then
                ' Copies control values into the helper's value row (UserAddressValueIndex),
                ' matched against the name row UserAddressNameIndex. The trailing 0 is the
                ' argument the office tab passes as 1.
                FillValuesFromControl(tapAddress.Controls, mobjRecordHelper, NameValueIndexes.UserAddressValueIndex, NameValueIndexes.UserAddressNameIndex, 0)
                ' Type and entity type are then written by field name from the combos, so the
                ' record carries their current text whatever FillValuesFromControl took from them.
                mobjRecordHelper.setFieldByName(NameValueIndexes.UserAddressValueIndex, AddressBean.f_Type, cboADType.Text, NameValueIndexes.UserAddressNameIndex)
                mobjRecordHelper.setFieldByName(NameValueIndexes.UserAddressValueIndex, AddressBean.f_EntityType, cboADEntityType.Text, NameValueIndexes.UserAddressNameIndex)
                ' The old record is read from the name row and the new one from the value row, and
                ' both arrays go to the server together.
                pstrOldRecord = mobjRecordHelper.getRecord(NameValueIndexes.UserAddressNameIndex)
                pstrNewRecord = mobjRecordHelper.getRecord(NameValueIndexes.UserAddressValueIndex)
            Else
                FillValuesFromControl(tapAddress.Controls, mobjRecordHelper, NameValueIndexes.UserAddressValueIndex, NameValueIndexes.UserAddressNameIndex, 0)
                mobjRecordHelper.setFieldByName(NameValueIndexes.UserAddressValueIndex, AddressBean.f_Type, cboADType.Text, NameValueIndexes.UserAddressNameIndex)
                mobjRecordHelper.setFieldByName(NameValueIndexes.UserAddressValueIndex, AddressBean.f_EntityType, cboADEntityType.Text, NameValueIndexes.UserAddressNameIndex)
                pstrOldRecord = mobjRecordHelper.getRecord(NameValueIndexes.UserAddressNameIndex)
                pstrNewRecord = mobjRecordHelper.getRecord(NameValueIndexes.UserAddressValueIndex)
            End If

            Try
                ' ReDim takes an upper index, not a length, so each array grows by three Nothing
                ' slots. For example, ten elements become thirteen (indexes 0 to 12), and the
                ' existing values are kept.
                ReDim Preserve pstrOldRecord(pstrOldRecord.Length + 2)
                ReDim Preserve pstrNewRecord(pstrNewRecord.Length + 2)

                ' A filled txtADID marks a stored address and selects the edit URL; an empty one
                ' selects the add URL.
                If txtADID.Text.Trim <> "" Then
                    mstrResponse = GetDataFromServer(UserConstants.URL_EDIT_ADDRESS, pstrOldRecord, pstrNewRecord, False, Nothing, False, "")
                Else
                    mstrResponse = GetDataFromServer(UserConstants.URL_ADD_ADDRESS, pstrOldRecord, pstrNewRecord, False, Nothing, False, "")
                End If
            Catch ex As Exception
                ' Any failure in padding or in GetDataFromServer is shown here and leaves
                ' mstrResponse as Nothing. The check below then ends the handler with the form
                ' still in add or edit mode.
                MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Error)
            End Try
            If mstrResponse Is Nothing Then
                Exit Sub
            End If
            ' Parsed before the success test because the add branch reads the new id and row state
            ' from it.
            mobjRecordHelper1 = New RecordSplitter.RecordHelper(mstrResponse)

            ' A reply whose first character is "1" is treated as failure, and its text from the
            ' third character onward is shown as an error. Any other first character counts as
            ' success.
            If Not mstrResponse.Substring(0, 1) = "1" Then
                If flgAddUserAddress = True Then
                    ' On add, the returned id fills txtADID, so the next Save of this address
                    ' takes the edit URL instead of adding it again.
                    txtADID.Text = mobjRecordHelper1.getField(1, 0)
                    txtADROWSTATE.Text = mobjRecordHelper1.getField(2, 0)
                    ' The message is a fixed window of the reply: 18 characters starting at index
                    ' 2 after an add, and 19 after an edit.
                    MyMessage.Show(mstrResponse.Substring(2, 18), gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                Else
                    MyMessage.Show(mstrResponse.Substring(2, 19), gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                    txtADROWSTATE.Text = mobjRecordHelper1.getField(2, 0)
                End If

                ' Success ends the cycle: controls are locked, Add, Edit and user selection come
                ' back, and both mode flags are cleared. On failure none of this runs, so the user
                ' can correct the fields and save again.
                EnableDisableControls(tapAddress.Controls, False)
                btnSearchUser.Enabled = False
                btnSearchUser.Enabled = False
                btnAddAddress.Enabled = True
                btnEditAddress.Enabled = True
                btnGetSelectedUser.Enabled = True
                flgAddUserAddress = False
                flgEditUserAddress = False
            Else
                MyMessage.Show(mstrResponse.Substring(2), gstrMyTitle, Me.Text, CustomDialogIcons.Error)
            End If
        End If
    End Sub
#End Region

#Region " cancel button for entity address click "

    ''' <summary>
    ''' In add mode, discards the new address by clearing and locking the tab. In edit mode it
    ''' reloads the tab from mobjRecordHelper's value row, but only while a user is selected in
    ''' lstUsers; with no selection nothing changes and edit mode stays on.
    ''' </summary>
    Private Sub btnCancelUserAddress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelUserAddress.Click
        If flgAddUserAddress = True Then
            ResetControls(tapAddress.Controls)
            btnAddAddress.Enabled = True
            btnEditAddress.Enabled = True
            flgAddUserAddress = False
            btnGetSelectedUser.Enabled = True
            EnableDisableControls(tapAddress.Controls, False)
            btnSearchUser.Enabled = False
            ResetControls(tapAddress.Controls)
        ElseIf flgEditUserAddress = True Then
            If lstUsers.SelectedItems.Count > 0 AndAlso Not lstUsers.SelectedItems(0) Is Nothing Then
                FillConrolsWithValues(tapAddress.Controls, NameValueIndexes.UserAddressValueIndex, NameValueIndexes.UserAddressNameIndex)
                ' Type and entity type are restored separately by field name, mirroring how Save
                ' writes them.
                cboADType.Text = mobjRecordHelper.getFieldByName(NameValueIndexes.UserAddressValueIndex, AddressBean.f_Type, NameValueIndexes.UserAddressNameIndex)
                cboADEntityType.Text = mobjRecordHelper.getFieldByName(NameValueIndexes.UserAddressValueIndex, AddressBean.f_EntityType, NameValueIndexes.UserAddressNameIndex)
                btnAddAddress.Enabled = True
                btnEditAddress.Enabled = True
                flgEditUserAddress = False
                btnGetSelectedUser.Enabled = True
                EnableDisableControls(tapAddress.Controls, False)
                btnSearchUser.Enabled = False
            End If
        End If
    End Sub
#End Region

#Region " address user close button for entity address click "

    ''' <summary>
    ''' Closes the whole form, not just this tab; anything pending in add or edit mode is not saved.
    ''' </summary>
    Private Sub btnAddressClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCloseAddress.Click

        Me.Close()

    End Sub
#End Region

#End Region

    'end of address.............



    'start of address1................


#Region " ADDRESS1 DETAIL "

#Region " FUNCTION AND SUBROUTINE "

    ''' <summary>
    ''' Office-tab counterpart of OperationAtAddAddress, driving flgAddUserAddress1 and this tab's
    ''' buttons. It also replaces the shared mobjRecordHelper.
    ''' </summary>
    Private Sub OperationAtAddAddress1()
        flgAddUserAddress1 = True
        btnAddUserAddress1.Enabled = False
        btnEditUserAddress1.Enabled = False
        btnGetSelectedUser.Enabled = False
        btnSearchUser.Enabled = True

        mobjRecordHelper = New RecordSplitter.RecordHelper(MakeAddress1DataString(tapAddress.Controls))
    End Sub
#End Region

#Region "add entity address button click"
    ''' <summary>
    ''' Same flow as the residence Add, applied to the tapAddress1 controls, with the address type
    ''' forced to Office at the end.
    ''' </summary>
    Private Sub btnAddUserAddress1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddUserAddress1.Click
        If txtUSID.Text.Trim <> "" Then
            If Not IsDataPresentInControls(tapAddress1.Controls) Then
                ResetControls(tapAddress1.Controls)
                EnableDisableControls(tapAddress1.Controls, True)
                txtADEntityId1.Text = txtUSID.Text
                txtADEntityId1.Enabled = False
                cboADType.Enabled = False
                cboADEntityType1.Text = cboUSType.Text
                cboADEntityType1.Enabled = False
                OperationAtAddAddress1()
            Else
                MyMessage.Show("Can't Add,Only Edit User Address", gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                Exit Sub
            End If
        Else
            If Not IsDataPresentInControls(tapAddress1.Controls) Then
                EnableDisableControls(tapAddress1.Controls, True)
                txtADEntityId1.Text = mstrUSID.ToString
                txtADEntityId1.Enabled = False
                cboADEntityType1.Text = cboUSType.Text
                cboADEntityType1.Enabled = False
                cboADType.Enabled = False
                OperationAtAddAddress1()
            End If
        End If
        ' As on the residence tab, this runs on every path except the refusal, so Office is set
        ' and locked even when the no-user-id branch did nothing.
        cboADType1.Text = "Office"
        cboADType1.Enabled = False
    End Sub
#End Region

#Region "edit entity address button click"

    ''' <summary>
    ''' Same gate as the residence Edit: it needs a stored id in txtADID1 and data in the tab, and
    ''' it leaves mobjRecordHelper as it is.
    ''' </summary>
    Private Sub btnEditUserAddress1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditUserAddress1.Click
        If txtADID1.Text.Trim <> "" Then
            If IsDataPresentInControls(tapAddress1.Controls) Then
                EnableDisableControls(tapAddress1.Controls, True)
                txtADEntityId1.Enabled = False
                cboADEntityType1.Enabled = False
                cboADType1.Enabled = False
                btnSearchUser.Enabled = True
                flgEditUserAddress1 = True
                btnEditUserAddress1.Enabled = False
                btnAddUserAddress1.Enabled = False
                btnGetSelectedUser.Enabled = False

            End If
        End If
    End Sub
#End Region

#Region "save entity address1 button click"

    ''' <summary>
    ''' Office-tab save. Its checks run in the opposite order to the residence tab: required fields
    ''' first, then the e-mail.
    ''' </summary>
    Private Sub btnSaveAddress1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveAddress1.Click

        Dim mstrResponse As String = Nothing
        If flgAddUserAddress1 = True Or flgEditUserAddress1 = True Then
            If Not ValidateUserAddress1Detail() Then
                MyMessage.Show("Please fill all requirement", gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                Exit Sub
            End If
            If ValidateEmail(txtADEmail1.Text) = False Then
                MyMessage.Show("Invalid E-mail id", gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                Exit Sub
            End If


            Dim pstrOldRecord As String()
            Dim pstrNewRecord As String()
            If txtADID1.Text.Trim <> "" Then
                ' Uses the office value row UserAddress1ValueIndex with the shared name row, and
                ' passes 1 where the residence tab passes 0. The two tabs' values therefore sit in
                ' separate rows of the one helper.
                FillValuesFromControl(tapAddress1.Controls, mobjRecordHelper, NameValueIndexes.UserAddress1ValueIndex, NameValueIndexes.UserAddressNameIndex, 1)
                mobjRecordHelper.setFieldByName(NameValueIndexes.UserAddress1ValueIndex, AddressBean.f_Type, cboADType1.Text, NameValueIndexes.UserAddressNameIndex)
                mobjRecordHelper.setFieldByName(NameValueIndexes.UserAddress1ValueIndex, AddressBean.f_EntityType, cboADEntityType1.Text, NameValueIndexes.UserAddressNameIndex)
                pstrOldRecord = mobjRecordHelper.getRecord(NameValueIndexes.UserAddressNameIndex)
                pstrNewRecord = mobjRecordHelper.getRecord(NameValueIndexes.UserAddress1ValueIndex)
            Else
                FillValuesFromControl(tapAddress1.Controls, mobjRecordHelper, NameValueIndexes.UserAddress1ValueIndex, NameValueIndexes.UserAddressNameIndex, 1)
                mobjRecordHelper.setFieldByName(NameValueIndexes.UserAddress1ValueIndex, AddressBean.f_Type, cboADType1.Text, NameValueIndexes.UserAddressNameIndex)
                mobjRecordHelper.setFieldByName(NameValueIndexes.UserAddress1ValueIndex, AddressBean.f_EntityType, cboADEntityType1.Text, NameValueIndexes.UserAddressNameIndex)
                pstrOldRecord = mobjRecordHelper.getRecord(NameValueIndexes.UserAddressNameIndex)
                pstrNewRecord = mobjRecordHelper.getRecord(NameValueIndexes.UserAddress1ValueIndex)
            End If

            Try
                ' Same padding as the residence save: each array gains three empty trailing
                ' elements.
                ReDim Preserve pstrOldRecord(pstrOldRecord.Length + 2)
                ReDim Preserve pstrNewRecord(pstrNewRecord.Length + 2)


                If txtADID1.Text.Trim <> "" Then
                    mstrResponse = GetDataFromServer(UserConstants.URL_EDIT_ADDRESS, pstrOldRecord, pstrNewRecord, False, Nothing, False, "")
                Else
                    mstrResponse = GetDataFromServer(UserConstants.URL_ADD_ADDRESS, pstrOldRecord, pstrNewRecord, False, Nothing, False, "")
                End If
            Catch ex As Exception
                MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Error)
            End Try

            If mstrResponse Is Nothing Then
                Exit Sub
            End If
            mobjRecordHelper1 = New RecordSplitter.RecordHelper(mstrResponse)

            ' Same reply handling as the residence tab: a leading "1" is failure. Otherwise the id
            ' (on add) and the row state are copied into txtADID1 and txtADROWSTATE1.
            If Not mstrResponse.Substring(0, 1) = "1" Then
                If flgAddUserAddress1 = True Then
                    txtADID1.Text = mobjRecordHelper1.getField(1, 0)
                    txtADROWSTATE1.Text = mobjRecordHelper1.getField(2, 0)
                    MyMessage.Show(mstrResponse.Substring(2, 18), gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                Else
                    MyMessage.Show(mstrResponse.Substring(2, 19), gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                    txtADROWSTATE1.Text = mobjRecordHelper1.getField(2, 0)
                End If

                ' Only this tab's buttons and flags are reset, and the residence tab's mode is
                ' left as it was. btnGetSelectedUser and btnSearchUser are shared by both tabs, so
                ' they change for both.
                EnableDisableControls(tapAddress1.Controls, False)
                btnSearchUser.Enabled = False
                btnAddUserAddress1.Enabled = True
                btnEditUserAddress1.Enabled = True
                btnGetSelectedUser.Enabled = True
                flgAddUserAddress1 = False
                flgEditUserAddress1 = False
            Else
                MyMessage.Show(mstrResponse.Substring(2), gstrMyTitle, Me.Text, CustomDialogIcons.Error)
            End If
        End If

    End Sub
#End Region

#Region " cancel button for user address click "

    ''' <summary>
    ''' Mirrors the residence Cancel for tapAddress1. In edit mode the reload also needs a selected
    ''' user, and it passes the same extra 1 to FillConrolsWithValues that Save passed to
    ''' FillValuesFromControl.
    ''' </summary>
    Private Sub btnCancelUserAddress1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelUserAddress1.Click
        If flgAddUserAddress1 = True Then
            ResetControls(tapAddress1.Controls)
            btnAddUserAddress1.Enabled = True
            btnEditUserAddress1.Enabled = True
            flgAddUserAddress1 = False
            btnGetSelectedUser.Enabled = True
            EnableDisableControls(tapAddress1.Controls, False)
            btnSearchUser.Enabled = False
            ResetControls(tapAddress1.Controls)
        ElseIf flgEditUserAddress1 = True Then
            If lstUsers.SelectedItems.Count > 0 AndAlso Not lstUsers.SelectedItems(0) Is Nothing Then
                FillConrolsWithValues(tapAddress1.Controls, NameValueIndexes.UserAddress1ValueIndex, NameValueIndexes.UserAddressNameIndex, 1)
                cboADType1.Text = mobjRecordHelper.getFieldByName(NameValueIndexes.UserAddress1ValueIndex, AddressBean.f_Type, NameValueIndexes.UserAddressNameIndex)
                cboADEntityType1.Text = mobjRecordHelper.getFieldByName(NameValueIndexes.UserAddress1ValueIndex, AddressBean.f_EntityType, NameValueIndexes.UserAddressNameIndex)
                btnAddUserAddress1.Enabled = True
                btnEditUserAddress1.Enabled = True
                flgEditUserAddress1 = False
                btnGetSelectedUser.Enabled = True
                EnableDisableControls(tapAddress1.Controls, False)
                btnSearchUser.Enabled = False
            End If
        End If
    End Sub
#End Region

#Region " address user close button for entity address click "

    ''' <summary>
    ''' Closes the whole form, like the residence tab's close button.
    ''' </summary>
    Private Sub btnAddress1Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCloseAddress1.Click

        Me.Close()

    End Sub
#End Region

#End Region

    'end of address1

    Private Sub txtUSLOGINID_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUSLOGINID.LostFocus
        ' Overwrites the back office id with the login id each time the login box loses focus,
        ' replacing any value typed there first. Once a login is entered, this also gives
        ' ValidateUserDetail a non-empty back office id.
        txtUSBackOfficeId.Text = txtUSLOGINID.Text
    End Sub

#Region " Set Combo Boxes "

    ''' <summary>
    ''' Starts with a blank entry so no type is preselected, and a blank type fails the address
    ''' validators.
    ''' </summary>
    Private Shared Sub FillAddressType(ByRef pobjType As cmpCombobox)
        pobjType.Items.Clear()
        pobjType.Items.Add("")
        pobjType.Items.Add("Residence")
        pobjType.Items.Add("Office")
        pobjType.Items.Add("Permanent")
        pobjType.Items.Add("Communication")
    End Sub

    ''' <summary>
    ''' Has no blank entry, unlike the other fillers. Admin is offered only when the logged-in
    ''' UserType is 3, the same id GetTypeId returns for Admin.
    ''' </summary>
    Private Shared Sub FillEntityType(ByRef pobjtype As cmpCombobox)
        pobjtype.Items.Clear()
        pobjtype.Items.Add("User")
        pobjtype.Items.Add("Employee")
        If gobjUtilityLoginDetails.UserType = 3 Then
            pobjtype.Items.Add("Admin")
        End If
        pobjtype.Items.Add("NRI")
        pobjtype.Items.Add("Profile")
    End Sub

    Private Shared Sub FillStatus(ByRef pobjtype As cmpCombobox)
        pobjtype.Items.Clear()
        pobjtype.Items.Add("")
        pobjtype.Items.Add("Active")
        pobjtype.Items.Add("Inactive")
        pobjtype.Items.Add("Suspended")
    End Sub

    ''' <summary>
    ''' Compares upper-cased text on both sides, so "active", "ACTIVE" and "Active" all give "1";
    ''' blank or unknown text gives "".
    ''' </summary>
    Private Shared Function GetStatusId(ByRef pobjtype As cmpCombobox) As String
        Select Case pobjtype.Text.ToUpper
            Case "Active".ToUpper
                Return "1"
            Case "Inactive".ToUpper
                Return "2"
            Case "Suspended".ToUpper
                Return "3"
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Inverse of GetStatusId, matching the exact id string "1", "2" or "3". Anything else,
    ''' including " 1", blanks the combo.
    ''' </summary>
    Private Shared Sub SetStatusId(ByRef pobjType As cmpCombobox, ByVal pstrValue As String)
        Select Case pstrValue
            Case "1"
                pobjType.Text = "Active"
            Case "2"
                pobjType.Text = "InActive"
            Case "3"
                pobjType.Text = "Suspended"
            Case Else
                pobjType.Text = ""
        End Select
    End Sub

    ''' <summary>
    ''' Case-insensitive like GetStatusId. The ids are not contiguous: Profile maps to "11", not
    ''' "5".
    ''' </summary>
    Private Shared Function GetTypeId(ByRef pobjtype As cmpCombobox) As String
        Select Case pobjtype.Text.ToUpper
            Case "User".ToUpper
                Return "1"
            Case "Employee".ToUpper
                Return "2"
            Case "Admin".ToUpper
                Return "3"
            Case "NRI".ToUpper
                Return "4"
            Case "Profile".ToUpper
                Return "11"
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Exact-string inverse of GetTypeId: "11" gives Profile, and an unlisted id such as "5" blanks
    ''' the combo.
    ''' </summary>
    Private Shared Sub SetTypeId(ByRef pobjType As cmpCombobox, ByVal pstrValue As String)
        Select Case pstrValue
            Case "1"
                pobjType.Text = "User"
            Case "2"
                pobjType.Text = "Employee"
            Case "3"
                pobjType.Text = "Admin"
            Case "4"
                pobjType.Text = "NRI"
            Case "11"
                pobjType.Text = "Profile"
            Case Else
                pobjType.Text = ""
        End Select
    End Sub

#End Region


    ''' <summary>
    ''' Requires eight user fields, and Trim makes whitespace-only entries count as empty. Or does
    ''' not short-circuit, so every field is read before the result is returned.
    ''' </summary>
    Private Function ValidateUserDetail() As Boolean
        If txtUSLOGINID.Text.Trim = "" Or cboUSStatus.Text.Trim = "" Or cboUSType.Text.Trim = "" Or txtUSPassword.Text.Trim = "" Or txtUSTransactionPassword.Text.Trim = "" Or txtUSFirstName.Text.Trim = "" Or txtUSBackOfficeId.Text.Trim = "" Or txtUSMobilePassword.Text.Trim = "" Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Only type, entity type and entity id are required; the e-mail format is checked separately
    ''' in Save.
    ''' </summary>
    Private Function ValidateUserAddressDetail() As Boolean

        If cboADType.Text.Trim = "" Or cboADEntityType.Text.Trim = "" Or txtADEntityId.Text.Trim = "" Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Same three checks on the office tab's controls.
    ''' </summary>
    Private Function ValidateUserAddress1Detail() As Boolean
        If cboADType1.Text.Trim = "" Or cboADEntityType1.Text.Trim = "" Or txtADEntityId1.Text.Trim = "" Then
            Return False
        End If
        Return True
    End Function


End Class
