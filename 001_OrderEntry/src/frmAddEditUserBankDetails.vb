' Provides a dialog for adding or editing a user's bank account record. On load it fills the
' status list and fetches the bank list from the server, keeping a map from uppercased bank name
' to bank id. An editing caller sets Mode and calls PopulateControls to preload the fields, the
' row state and the record id. Save checks the inputs, turns them into parallel parameter name and
' value arrays, and sends them in one EditUserBank call.
Imports Utilities.UtilitiesHelper
Imports CommonDialog
Imports Infrastructure

Public Class frmAddEditUserBankDetails
    Inherits GUI.cmpForm

#Region " Declarations "
    Private mobjRecordHelper As RecordSplitter.RecordHelper
    ''' <summary>
    ''' Maps each trimmed, uppercased bank name to the bank id from the server, so Save can turn the
    ''' selected combo text back into an id.
    ''' </summary>
    Private mobjBanks As Hashtable = New Hashtable

    ''' <summary>
    ''' Row state and record id are set only through PopulateControls and are sent back unchanged on
    ''' save.
    ''' </summary>
    Private mstrRowState As String
    Private mstrId As String = ""
    Private mstrMode As UserBankStatus

    Enum UserBankStatus
        ADD = 1
        EDIT = 2
    End Enum

    ''' <summary>
    ''' The positions double as array indexes in btnSave_Click, from Id at 0 through ROWSTATE at 6,
    ''' and Size is 7.
    ''' </summary>
    Enum UserBankDetails
        Id
        BackOfficeId
        Status
        Account
        BankId
        BranchName

        ROWSTATE
        Size
    End Enum

#End Region

#Region " Property "

    ''' <summary>
    ''' Setting EDIT before the form loads makes Load disable the back office id control.
    ''' </summary>
    Public Property Mode() As UserBankDetails
        Get
            Return mstrMode
        End Get
        Set(ByVal Value As UserBankDetails)
            mstrMode = Value
        End Set
    End Property

#End Region

#Region " Methods, Functions "

    Private Sub frmAddEditUserBankDetails_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strBank As String = Nothing
        Dim strParameterNames(1) As String
        Dim strParameterValues(1) As String
        Me.AcceptButton = btnSave

        ctlBackOfficeId.LoginDetails = gobjUtilityLoginDetails
        cboAccountStatus.Items.Add(Constants.General.USER_BANKDETAILS_STATUS_Active)
        cboAccountStatus.Items.Add(Constants.General.USER_BANKDETAILS_STATUS_InActive)
        cboAccountStatus.Items.Add(Constants.General.USER_BANKDETAILS_STATUS_Suspended)

        ' The back office id control is disabled only in EDIT mode, so the user of an existing
        ' record cannot be changed.
        If mstrMode = UserBankStatus.EDIT Then
            ctlBackOfficeId.Enabled = False
        Else
            ctlBackOfficeId.Enabled = True
        End If
        Try
            ' A failed call is reported, but the code still goes on to parse whatever strBank
            ' holds.
            strBank = GetDataFromServer("ListBanks", strParameterNames, strParameterValues, False, Nothing, False, "")
        Catch ex As Exception
            CommonDialog.MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.X)
        End Try
        mobjRecordHelper = New RecordSplitter.RecordHelper(strBank)
        ' Row 0 is the header: field 0 is the success flag and field 2 is the number of bank rows
        ' that follow. In each bank row, field 0 is the id and field 1 is the name.
        If mobjRecordHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
            ' The blank first entry leaves no bank chosen by default, which Save rejects.
            cboBankName.Items.Add("") 'default
            For intLoop As Integer = 1 To CInt(mobjRecordHelper.getField(0, 2))
                ' Names are compared after trimming and uppercasing, so for " abc " and "ABC" only
                ' the first row's id and text are kept.
                If Not mobjBanks.Contains(mobjRecordHelper.getField(intLoop, 1).Trim.ToUpper) Then
                    mobjBanks.Add(mobjRecordHelper.getField(intLoop, 1).Trim.ToUpper, mobjRecordHelper.getField(intLoop, 0))
                    cboBankName.Items.Add(mobjRecordHelper.getField(intLoop, 1))
                End If
            Next
        Else
            Logger.WriteLog("Error while fetching BankValues from ListBank Servlet . ")
        End If

    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim strParameterNames(UserBankDetails.Size + 2) As String
        Dim strParameterValues(UserBankDetails.Size + 2) As String 'ROWSTATE, and BACKOFFICEID,Status

        If ctlBackOfficeId.SubUserBackOfficeId.Trim.Length = 0 Then
            CommonDialog.MyMessage.Show("Please enter a User", gstrMyTitle, Me.Text, CustomDialogIcons.X)
            Return
        End If
        If txtAccountName.Text.Trim.Length = 0 Then
            CommonDialog.MyMessage.Show("Please enter an AccountNo for the user. ", gstrMyTitle, Me.Text, CustomDialogIcons.X)
            Return
        End If
        ' The blank default entry counts as no bank selected.
        If cboBankName.SelectedItem Is Nothing OrElse CStr(cboBankName.SelectedItem).Trim.Length = 0 Then
            CommonDialog.MyMessage.Show("Please select a Bank ", gstrMyTitle, Me.Text, CustomDialogIcons.X)
            Return
        End If

        If Me.txtBranchName.Text.Trim.Length = 0 Then
            CommonDialog.MyMessage.Show("Please enter a Branch Name for the Bank Specified.", gstrMyTitle, Me.Text, CustomDialogIcons.X)
            Return
        End If
        ' By this point the account field is known to be non-empty, so only the numeric test
        ' decides here.
        If Not IsNumeric(txtAccountName.Text.Trim) AndAlso txtAccountName.Text.Trim.Length > 0 Then
            CommonDialog.MyMessage.Show("Please enter a numeric AccountNo for the user.", gstrMyTitle, Me.Text, CustomDialogIcons.X)
            Return
        End If
        If cboAccountStatus.SelectedItem Is Nothing Then
            CommonDialog.MyMessage.Show("Please select an Account Status ", gstrMyTitle, Me.Text, CustomDialogIcons.X)
            Return
        End If
        ' Each name and value shares the slot given by its enum position, so the two arrays line
        ' up by index.
        strParameterNames(UserBankDetails.Id) = "UBId"
        strParameterNames(UserBankDetails.BackOfficeId) = "USBackOfficeId"
        strParameterNames(UserBankDetails.Status) = "UBStatus"
        strParameterNames(UserBankDetails.Account) = "UBFIELD4"
        strParameterNames(UserBankDetails.BankId) = "UBBnkId"
        strParameterNames(UserBankDetails.BranchName) = "UBFIELD3"
        strParameterNames(UserBankDetails.ROWSTATE) = "UBROWSTATE"
        strParameterValues(UserBankDetails.Id) = mstrId
        strParameterValues(UserBankDetails.BackOfficeId) = ctlBackOfficeId.SubUserBackOfficeId
        ' Active is sent as 1 and InActive as 2. Any other status, which from this list is
        ' Suspended, is sent as 3.
        If cboAccountStatus.SelectedItem.Trim.ToUpper = Constants.General.USER_BANKDETAILS_STATUS_Active Then
            strParameterValues(UserBankDetails.Status) = CStr(1)
        ElseIf cboAccountStatus.SelectedItem.Trim.ToUpper = Constants.General.USER_BANKDETAILS_STATUS_InActive Then
            strParameterValues(UserBankDetails.Status) = CStr(2)
        Else
            strParameterValues(UserBankDetails.Status) = CStr(3)
        End If
        strParameterValues(UserBankDetails.Account) = txtAccountName.Text.Trim.ToUpper
        ' The bank id comes from the map filled in Load, looked up by the trimmed, uppercased
        ' selected name.
        strParameterValues(UserBankDetails.BankId) = CStr(mobjBanks.Item(cboBankName.SelectedItem.Trim.ToUpper()))
        strParameterValues(UserBankDetails.BranchName) = txtBranchName.Text.Trim.ToUpper
        strParameterValues(UserBankDetails.ROWSTATE) = mstrRowState
        Try
            Dim strResult As String = GetDataFromServer("EditUserBank", strParameterNames, strParameterValues, False, Nothing, False, "")
            mobjRecordHelper = New RecordSplitter.RecordHelper(strResult)
            ' On failure the server message in field 1 is shown and the form stays open. On
            ' success the same field is shown as information and the form closes.
            If mobjRecordHelper.getField(0, 0) <> Constants.General.SUCCESS_FLAG Then
                CommonDialog.MyMessage.Show(mobjRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.X)
                Return
            Else
                CommonDialog.MyMessage.Show(mobjRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.I)
            End If

        Catch ex As Exception
            ' An exception is logged and shown, and the form stays open so the user can retry.
            Logger.WriteLog(" Error while saving UserBankDetails ")
            CommonDialog.MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.X)
            Return
        End Try
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.txtAccountName.Text = ""
        Me.txtBranchName.Text = ""
        Me.ctlBackOfficeId.SetTxtBackOfficeId = ""
        ' Index 0 is the first status entry, and for the bank list it is the blank default.
        Me.cboAccountStatus.SelectedIndex = 0
        Me.cboBankName.SelectedIndex = 0
        Me.Close()
    End Sub


    Public Sub PopulateControls(ByVal pstrAccountName As String, ByVal pstrBranchName As String, ByVal pstrBackOfficeId As String, ByVal pstrAccountStatus As String, ByVal pstrBankName As String, ByVal pstrRowState As String, ByVal pstrId As String)
        Me.txtAccountName.Text = pstrAccountName
        Me.txtBranchName.Text = pstrBranchName
        Me.ctlBackOfficeId.SetTxtBackOfficeId = pstrBackOfficeId
        Me.mstrRowState = pstrRowState
        Me.mstrId = pstrId

        ' SelectedItem changes only when the list already holds an equal item, so this is expected
        ' after Load has filled the lists. The status is uppercased to match the list entries.
        Me.cboAccountStatus.SelectedItem = pstrAccountStatus.Trim.ToUpper
        Me.cboBankName.SelectedItem = pstrBankName
    End Sub

    Private Sub txtAccountName_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAccountName.KeyPress
        ' Only Enter, Backspace and digit keys are let through, and every other key is swallowed.
        If Asc(e.KeyChar) = Keys.Enter OrElse Asc(e.KeyChar) = Keys.Back OrElse IsNumeric(e.KeyChar) Then Exit Sub
        e.Handled = True
    End Sub

#End Region

End Class
