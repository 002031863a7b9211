' Handles the MTM admin part of the user form, plus the user search list, the tab switching and
' some checkbox rules. When a user search finishes, FillUsersListBox fills lstUsers and a separate
' lstUsersfrMTM list. When a tab is opened, its child control is loaded from mstrUSLOGINID and
' mstrUSBackofficeId, and the matching mbln flag is cleared so the load happens only once. The MTM
' admin flow goes btnSetMTMAdmin_Click, then SetMTMAdmin, then the server. In add mode it then
' calls findMTMAdminUser, which reads the admin back into txtMTMUser. UserItem is the list row
' type: its Text and six subitems fill the list columns.
Option Strict Off
Option Explicit On

Imports System.text
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports GUI
Imports VB = Microsoft.VisualBasic

Imports System.Windows.Forms
Imports UserConfiguration
Imports CommonDialog

Partial Public Class frmUser
    Inherits cmpForm

    ''' <summary>
    ''' Field positions for user name/value data. They run from 2 to 6, so positions 0 and 1 are not
    ''' named here.
    ''' </summary>
    Public Enum NameValueIndexes
        UserNameIndex = 2
        UserValueIndex = 3
        UserAddressNameIndex = 4
        UserAddressValueIndex = 5
        UserAddress1ValueIndex = 6
    End Enum

    ''' <summary>
    ''' Field positions of a user profile message, numbered from 0. TOTALFIELDCOUNT is 17 because
    ''' the named fields run from 0 (Id) to 16 (USBackOfficeId), which makes 17 fields.
    ''' </summary>
    Public Enum UserProfileMessage
        Id = 0
        UsId = 1
        ProfileTypeId = 2
        ProfileId = 3
        CreatedBy = 4
        CreatedAt = 5
        LastUpdatedBy = 6
        LastUpdatedAt = 7
        Field1 = 8
        Field2 = 9
        Field3 = 10
        Field4 = 11
        RowState = 12
        ProfileTypeDescription = 13
        ProfileName = 14
        USLoginId = 15
        USBackOfficeId = 16
        TOTALFIELDCOUNT = 17
    End Enum
    ''' <summary>
    ''' The span margin and span exposure boxes rule each other out. Checking one clears the other,
    ''' but clearing one never checks the other, so both may end up unchecked. Setting Checked in
    ''' code does not raise Click, so the two handlers do not call each other.
    ''' </summary>
    Private Sub chkUseSpanMargin_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUseSpanMargin.Click
        If chkUseSpanMargin.Checked Then
            chkUseSpanExposure.Checked = False
        End If
    End Sub 'chkUseSpanMargin_Click

    ''' <summary>
    ''' The mirror of chkUseSpanMargin_Click: checking exposure clears margin.
    ''' </summary>
    Private Sub chkUseSpanExposure_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUseSpanExposure.Click
        If chkUseSpanExposure.Checked Then
            chkUseSpanMargin.Checked = False
        End If
    End Sub 'chkUseSpanExposure_Click


    ''' <summary>
    ''' Returns True only when the whole string matches the pattern. For example, "ABCDE1234F" (five
    ''' letters, four digits, one letter) passes, and "ABCD1234F" fails.
    ''' </summary>
    Private Function ValidatePanCard(ByVal pstrpan As String) As Boolean
        ' The pattern is anchored with ^ and $, so IsMatch accepts only a string that is exactly
        ' such a run. Matching is case-sensitive, so "abcde1234f" fails.
        ' Regex.IsMatch throws ArgumentNullException on Nothing.
        Dim objvalid As New Regex("^[A-Z]{5}\d{4}[A-Z]{1}$")
        Dim bAadhar As Boolean


        bAadhar = objvalid.IsMatch(pstrpan)


        If bAadhar = False Then
            Return False
        End If

        Return True
    End Function
    ''' <summary>
    ''' The comparison with "Employee" ignores spaces at the ends but not letter case. Unchecking
    ''' the box inside this handler raises CheckedChanged again with Checked False, and the outer If
    ''' skips that call, so there is no loop.
    ''' </summary>
    Private Sub chkInstitutional_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInstitutional.CheckedChanged
        If chkInstitutional.Checked Then
            If Not cboUSType.Text.Trim = "Employee" Then
                chkInstitutional.Checked = False
                MyMessage.Show(" Users of Type Employee are only allowed to be set as Institutional Clients ", modMDI.gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Trading code and owner login are compared after Trim and ToUpper, so " abc" and "ABC" count
    ''' as equal. Two empty boxes also count as equal and let the box stay checked. Clearing Checked
    ''' here raises the event again, and that second call does nothing.
    ''' </summary>
    Private Sub chkInstitutionClient_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkInstitutionClient.CheckedChanged
        If chkInstitutionClient.Checked = True Then
            If Not txtTrdCode.Text.Trim.ToUpper = txtUSOWNERLOGINID.Text.Trim.ToUpper Then
                MyMessage.Show(" Only Users with Owner as Trading Member are allowed to select InstitutionClients.", modMDI.gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                chkInstitutionClient.Checked = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' While any search field has focus, pressing Enter runs the search.
    ''' </summary>
    Private Sub UserSearchControls_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtFirstName.GotFocus, txtLoginId.GotFocus, cboUserStatus.GotFocus, cboAccessMode.GotFocus, txtOwnerLoginId.GotFocus
        AcceptButton = btnFind
    End Sub

    ''' <summary>
    ''' Selecting or focusing the results list makes Enter load the selected user instead.
    ''' </summary>
    Private Sub lstUsers_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lstUsers.SelectedIndexChanged, lstUsers.GotFocus
        AcceptButton = btnGetSelectedUser
    End Sub

    ''' <summary>
    ''' Each flagged tab loads its child control on the first visit after its flag was set, then
    ''' clears the flag. Later visits only reset the AcceptButton. The Show* value on each child
    ''' depends on flgAdd: True in add mode, False otherwise.
    ''' </summary>
    Private Sub tabUserDetails_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles tabUserDetails.SelectedIndexChanged
        Me.Cursor = Cursors.WaitCursor
        If tabUserDetails.SelectedTab Is tapUser Then
            AcceptButton = btnSaveUser
        ElseIf tabUserDetails.SelectedTab Is tapContractMargin Then
            If mblnContractMargin Then
                If flgAdd Then
                    ctlListContractMargin.ShowContractMargin = True
                Else
                    ctlListContractMargin.ShowContractMargin = False
                End If
                ctlListContractMargin.LoginId = mstrUSLOGINID
                ctlListContractMargin.BackofficeId = mstrUSBackofficeId
                mblnContractMargin = False
            End If
            AcceptButton = ctlListContractMargin.GetAcceptButton
        ElseIf tabUserDetails.SelectedTab Is tapTradingRights Then
            If mblnTradingRights Then
                If flgAdd Then
                    ctlListTradingRights.ShowTradingRights = True
                Else
                    ctlListTradingRights.ShowTradingRights = False
                End If
                ctlListTradingRights.LoginId = mstrUSLOGINID
                ctlListTradingRights.BackOfficeId = mstrUSBackofficeId
                mblnTradingRights = False
            End If
            AcceptButton = ctlListTradingRights.GetAcceptButton
        ElseIf tabUserDetails.SelectedTab Is tapRightsLimits Then
            If mblnRightLimits Then
                If flgAdd Then
                    ctlListRightLimits.ShowRightsLimits = True
                Else
                    ctlListRightLimits.ShowRightsLimits = False
                End If
                ctlListRightLimits.LoginId = mstrUSLOGINID
                ctlListRightLimits.BackofficeId = mstrUSBackofficeId
                mblnRightLimits = False
            End If
            AcceptButton = ctlListRightLimits.GetAcceptButton
        ElseIf tabUserDetails.SelectedTab Is tapMarkToMarket Then
            If mblnMarkToMarket Then
                If flgAdd Then
                    ctlListMarkToMarket.ShowMarkToMarket = True
                Else
                    ctlListMarkToMarket.ShowMarkToMarket = False
                End If
                ctlListMarkToMarket.LoginId = mstrUSLOGINID
                ctlListMarkToMarket.BackofficeId = mstrUSBackofficeId
                ' As with the other tabs, the accept button is set on every visit.
            End If
            AcceptButton = ctlListMarkToMarket.GetAcceptButton
            ' Unlike the other tabs, this flag is cleared on every visit, even when it was already
            ' False.
            mblnMarkToMarket = False
        ElseIf tabUserDetails.SelectedTab Is tapUserProfiles Then
            ' And binds tighter than Or, so this reads as flgAdd Or (login Is Nothing And
            ' backoffice Is Nothing). For example, with flgAdd False, a login set and backoffice
            ' Nothing, the test is False, so the profiles load. Both operators evaluate every
            ' operand.
            If (flgAdd Or mstrUSLOGINID Is Nothing And mstrUSBackofficeId Is Nothing) Then
                btnSaveUserProfiles.Enabled = False
                btnEditUserProfiles.Enabled = False
                btnCancelUserProfiles.Enabled = False
            Else
                ' Profiles are reloaded on every visit, whatever mblnUserProfiles holds.
                LoadUserProfiles()
                DisplayUserProfiles()
                mblnUserProfiles = False
            End If
            AcceptButton = btnSaveUserProfiles
        ElseIf tabUserDetails.SelectedTab Is tapUserConfiguration Then
            If mblnUserConfiguration Then
                ' Id and ProfileId are cleared before SetUserConfigurationDetails runs, so the
                ' control loads by the user identifiers set next rather than by an earlier profile
                ' entry.
                ctlUserConfigurationDetails.Id = ""
                ctlUserConfigurationDetails.ProfileId = ""
                ctlUserConfigurationDetails.UserId = mstrUSID
                ctlUserConfigurationDetails.LoginId = mstrUSLOGINID
                ctlUserConfigurationDetails.BackofficeId = mstrUSBackofficeId
                ctlUserConfigurationDetails.SetUserConfigurationDetails()
                mblnUserConfiguration = False
            End If
            AcceptButton = ctlUserConfigurationDetails.GetAcceptButton
        ElseIf tabUserDetails.SelectedTab Is tapAddress Then
            AcceptButton = btnSaveAddress
        ElseIf tabUserDetails.SelectedTab Is tapAddress1 Then
            AcceptButton = btnSaveAddress1
        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Keys.Subtract and Keys.Add are the numeric keypad minus and plus keys, not the keys on the
    ''' main row.
    ''' </summary>
    Private Sub frmUser_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If (e.KeyCode = Keys.Subtract) OrElse (e.KeyCode = Keys.Add) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Rows are read from index ROW_DATA_START up to numberOfRecords - 1. If numberOfRecords is not
    ''' greater than ROW_DATA_START, only the cleared list and its header remain.
    ''' </summary>
    Private Sub FillUsersListBox(ByRef pobjRecordHelper As RecordSplitter.RecordHelper)
        Dim intRowCount As Integer
        Dim intRowMax As Integer
        Dim strClientId As String
        Dim strClientName As String
        Dim strLastName As String
        Dim strStatus As String
        Dim strLoginId As String
        Dim strBackofficeId As String
        Dim strMTMAdmin As String
        lstUsers.SuspendLayout()
        lstUsers.Items.Clear()
        FillUserHeader()

        If pobjRecordHelper.numberOfRecords > Constants.General.ROW_DATA_START Then
            intRowMax = pobjRecordHelper.numberOfRecords
            ' A fresh list is built on each fill, so lstUsersfrMTM holds only the current result
            ' rows.
            lstUsersfrMTM = New ListView 'to by pass sub object referencing 
            For intRowCount = Constants.General.ROW_DATA_START To intRowMax - 1
                strClientId = pobjRecordHelper.getFieldByName(intRowCount, Constants.UserBean.f_Id)
                strClientName = pobjRecordHelper.getFieldByName(intRowCount, Constants.UserBean.f_FirstName)
                strLastName = pobjRecordHelper.getFieldByName(intRowCount, Constants.UserBean.f_LastName)
                strStatus = pobjRecordHelper.getFieldByName(intRowCount, Constants.UserBean.f_Status)
                strLoginId = pobjRecordHelper.getFieldByName(intRowCount, Constants.UserBean.f_LoginId)
                strBackofficeId = pobjRecordHelper.getFieldByName(intRowCount, Constants.UserBean.f_BackOfficeId)
                strMTMAdmin = pobjRecordHelper.getFieldByName(intRowCount, Constants.MTMPercentage.f_MTMADMIN)
                ' This runs for every row, so after the loop the box holds the MTM admin value of
                ' the last row.
                txtMTMUser.Text = strMTMAdmin
                ' Two separate UserItem objects are built from the same values because a
                ' ListViewItem can belong to only one ListView at a time.
                lstUsersfrMTM.Items.Add(New UserItem(strClientId, strClientName, strLastName, strStatus, strLoginId, strBackofficeId, strMTMAdmin))
                lstUsers.Items.Add(New UserItem(strClientId, strClientName, strLastName, strStatus, strLoginId, strBackofficeId, strMTMAdmin))
            Next intRowCount
        End If
    End Sub

    ''' <summary>
    ''' Sends the logged-in user's id to the MTM admin query. A reply whose first character is "0"
    ''' is split on "|", and its second field goes into txtMTMUser; for example, "0|ABC" shows
    ''' "ABC". If the call throws, strDetails stays Nothing and the box is left as it was.
    ''' </summary>
    Private Sub findMTMAdminUser()
        Dim strMessage As String
        Dim astrKeys(4) As String
        Dim astrValues(4) As String
        Dim strDetails As String = Nothing
        Me.Cursor = Cursors.WaitCursor
        astrKeys(0) = Constants.UserConstants.PARAMUSLOGGEDINID
        astrValues(0) = gobjUtilityLoginDetails.UserLoginId

        Try
            strDetails = GetDataFromServer(Constants.UserConstants.SERVLET_GET_MTM_ADMIN, astrKeys, astrValues, False, Nothing, False, "")

        Catch ex As Exception
            MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, icon:=CustomDialogIcons.Error)
        End Try

        If (Not strDetails Is Nothing AndAlso strDetails.Substring(0, 1) = "0") Then
            txtMTMUser.Text = (strDetails).Split("|")(1)
        End If
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Sends MTMUSID as the new MTM admin. The reply is split on "|": field 0 is the status,
    ''' compared with SUCCESS_FLAG, and field 1 is the error text shown on failure. In ADD_MODE a
    ''' success also calls findMTMAdminUser to reload the box from the server.
    ''' </summary>
    Private Sub SetMTMAdmin()
        Dim strMessage As String
        Dim arrstrResponses() As String
        Dim astrKeys(2) As String
        Dim astrValues(2) As String
        Dim strDetails As String = Nothing
        Me.Cursor = Cursors.WaitCursor

        astrKeys(0) = Constants.UserConstants.PARAMMTMADMINUSERID
        astrValues(0) = MTMUSID
        Try

            strDetails = GetDataFromServer(Constants.UserConstants.SERVLET_SET_MTM_ADMIN, astrKeys, astrValues, False, Nothing, False, "")
            arrstrResponses = (strDetails).Split("|")
            If arrstrResponses(0) <> Constants.General.SUCCESS_FLAG Then
                MyMessage.Show(arrstrResponses(1).ToString, "", Me.Text, icon:=CustomDialogIcons.Error)

            Else ' message recevied from server

                If mlngId = Constants.General.ADD_MODE Then
                    MyMessage.Show("MTM Admin set Successfully", "", Me.Text, CustomDialogIcons.Information)
                    ' findMTMAdminUser sets and resets the cursor itself, and the Finally below
                    ' resets it again.
                    findMTMAdminUser()
                    ' Return inside Try still runs the Finally block, so the default cursor comes
                    ' back on every path.
                    Return
                Else
                    MyMessage.Show("MTM Admin set Successfully", "", Me.Text, CustomDialogIcons.Information)
                    Return
                End If

            End If

        Catch ex As Exception
            MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, icon:=CustomDialogIcons.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub
    ''' <summary>
    ''' The trimmed box text becomes MTMUSID, and SetMTMAdmin is called only when that text is not
    ''' empty.
    ''' </summary>
    Private Sub btnSetMTMAdmin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetMTMAdmin.Click

        Dim blnFirstTimeLogin As Boolean = False
        Dim lngResponseCode As Long
        ' String.Trim returns an empty string rather than Nothing, so a blank box is caught by the
        ' empty check and does not reach SetMTMAdmin.
        If Not String.IsNullOrEmpty(txtMTMUser.Text.Trim) Then
            MTMUSID = txtMTMUser.Text.Trim()
            If Not MTMUSID Is Nothing Then
                SetMTMAdmin()
            End If
        End If

    End Sub

End Class

''' <summary>
''' A list row that stores the user fields it shows. Text is USId, and the subitems follow in
''' constructor order: first name, last name, status, login, backoffice id, MTM admin. The property
''' setters change only the stored fields, not the displayed text or subitems.
''' </summary>
Friend Class UserItem
    Inherits System.Windows.Forms.ListViewItem

    Private mstrUSId As String
    Private mstrFname As String
    Private mstrLname As String
    Private mstrStatus As String
    Private mstrLoginId As String
    Private mstrBackOfficeId As String
    Private mstrMTMAdmin As String

    Public Property USId() As String
        Get
            Return mstrUSId
        End Get
        Set(ByVal Value As String)
            mstrUSId = Value
        End Set
    End Property

    Public Property FName() As String
        Get
            Return mstrFname
        End Get
        Set(ByVal Value As String)
            mstrFname = Value
        End Set
    End Property

    Public Property LName() As String
        Get
            Return mstrLname
        End Get
        Set(ByVal Value As String)
            mstrLname = Value
        End Set
    End Property

    Public Property Status() As String
        Get
            Return mstrStatus
        End Get
        Set(ByVal Value As String)
            mstrStatus = Value
        End Set
    End Property

    Public Property LoginId() As String
        Get
            Return mstrLoginId
        End Get
        Set(ByVal Value As String)
            mstrLoginId = Value
        End Set
    End Property

    Public Property BackOfficeId() As String
        Get
            Return mstrBackOfficeId
        End Get
        Set(ByVal Value As String)
            mstrBackOfficeId = Value
        End Set
    End Property

    Public Property MTMAdmin() As String
        Get
            Return mstrMTMAdmin
        End Get
        Set(ByVal Value As String)
            mstrMTMAdmin = Value
        End Set
    End Property

    ''' <summary>
    ''' Every argument is both stored and shown. The parameter order sets the column order, so
    ''' callers must pass values in the same order as the list's columns.
    ''' </summary>
    Public Sub New(ByVal pstrUSId As String, _
             ByVal pstrFname As String, _
             ByVal pstrLname As String, _
             ByVal pstrStatus As String, _
             ByVal pstrLoginId As String, _
             ByVal pstrBackOfficeId As String, _
             ByVal pstrMTMAdmin As String)

        mstrUSId = pstrUSId
        mstrFname = pstrFname
        mstrLname = pstrLname
        mstrStatus = pstrStatus
        mstrLoginId = pstrLoginId
        mstrBackOfficeId = pstrBackOfficeId
        mstrMTMAdmin = pstrMTMAdmin
        Me.Text = pstrUSId
        Me.SubItems.Add(pstrFname)
        Me.SubItems.Add(pstrLname)
        Me.SubItems.Add(pstrStatus)
        Me.SubItems.Add(pstrLoginId)
        Me.SubItems.Add(pstrBackOfficeId)
        Me.SubItems.Add(pstrMTMAdmin)
    End Sub

End Class 'UserItem
