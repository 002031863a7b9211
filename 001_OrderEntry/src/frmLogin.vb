' Validates the login id and password, posts them with the login servlet's parameter names, and
' parses the reply with RecordSplitter, whose record 0 carries the success flag and message. On
' success it copies the user's fields into the UtilityLoginDetails singleton and the session key
' into UtilityConnParameters. It then stores the password for the lock screen and saves the
' last-login choice. The form closes with DialogResult.OK only when Login returns True, and Load
' refills the login id and 2FA file from the last saved login.
Imports CommonDialog
Imports Constants
Imports Utilities.UtilitiesHelper

''' <summary>
''' The login: login id and password sent to the login servlet through the program's server path;
''' a good reply fills the session (UtilityLoginDetails) and the pairs every later request carries
''' (UtilityConnParameters). The last logged user and the 2FA file are kept in LastLoggedUser.txt.
''' </summary>
Public Class frmLogin
    Inherits GUI.cmpForm

    ''' <summary>The names under which every request after login carries the session key and the thick-client mark.</summary>
    Public Const LOGIN_KEY_NAME As String = "LoginKey"
    ''' <summary>
    ''' Sent as the thick-client pair once GetDataFromServer adds it to the request.
    ''' </summary>
    Public Const THICK_CLIENT_PARAMETER As String = "ThickClient"
    Public Const THICK_CLIENT_VALUE As String = "Y"
    Private Const PARAM_PASSWORD As String = "USPassword"

    ''' <summary>Login id and password, then the two slots GetDataFromServer fills with the login-key and thick-client pairs.</summary>
    Private mstrNameParameters(3) As String
    Private mstrValueParameters(3) As String

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub frmLogin_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = gstrMyTitle & " - Login"
        txtLoginId.Text = getLastLoggedConfiguration(LastLoggedInConfig.LoginId)
        ' Retaining is ticked whenever a login id was saved, and gblnRetainLastLoginInfo follows
        ' it before any login.
        chkRetainLastLogin.Checked = txtLoginId.Text.Length > 0
        gblnRetainLastLoginInfo = chkRetainLastLogin.Checked
        If gblnRetainLastLoginInfo Then
            Dim lstr2FAFile As String = getLastLoggedConfiguration(LastLoggedInConfig.FilePath)
            ' A stored path equal to the program's own folder is treated as no file and leaves the
            ' box empty.
            If lstr2FAFile <> Application.StartupPath Then txt2FAFile.Text = lstr2FAFile
        End If
        ' With a remembered id, the caret starts in the password box.
        If txtLoginId.Text.Length > 0 Then Me.ActiveControl = txtPassword
    End Sub

    Private Sub btnLogin_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLogin.Click
        If Login() Then
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub lnkForgotPassword_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lnkForgotPassword.LinkClicked
        Using lfrmRecover As New frmRecoverpwd
            lfrmRecover.txtLoginId.Text = txtLoginId.Text.Trim
            lfrmRecover.ShowDialog(Me)
        End Using
    End Sub

    Private Sub btnSettings_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSettings.Click
        gfrmMDIMain.ShowConnectionSettings(Me)
    End Sub

    Private Sub btnBrowse2FA_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBrowse2FA.Click
        Using lobjDialog As New OpenFileDialog
            If txt2FAFile.Text.Trim.Length > 0 Then lobjDialog.FileName = txt2FAFile.Text.Trim
            If lobjDialog.ShowDialog(Me) = DialogResult.OK Then txt2FAFile.Text = lobjDialog.FileName
        End Using
    End Sub

    ''' <summary>
    ''' Sends the login and, when the server accepts it, fills the session. A refusal shows the
    ''' server's message and returns False.
    ''' </summary>
    Public Function Login() As Boolean
        If txtLoginId.Text.Trim.Length = 0 Then
            MyMessage.Show("Please Enter Login Id", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
            txtLoginId.Focus()
            Return False
        End If
        If txtPassword.Text.Length = 0 Then
            MyMessage.Show("Please Enter Password", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
            txtPassword.Focus()
            Return False
        End If

        gobjUtilityConnParameters = UtilityConnParameters.GetInstance()
        gobjUtilityConnParameters.LoginKeyName = LOGIN_KEY_NAME
        ' Cleared so the login request carries an empty session key, not one left from an earlier
        ' session.
        gobjUtilityConnParameters.LoginKeyValue = ""
        gobjUtilityConnParameters.ThickClientParameter = THICK_CLIENT_PARAMETER
        gobjUtilityConnParameters.ThickClientValue = THICK_CLIENT_VALUE

        mstrNameParameters(0) = UserBean.f_LoginId
        mstrValueParameters(0) = txtLoginId.Text.Trim
        mstrNameParameters(1) = PARAM_PASSWORD
        ' The password is sent untrimmed, while the login id is trimmed.
        mstrValueParameters(1) = txtPassword.Text

        Me.Cursor = Cursors.WaitCursor
        Dim lstrReply As String = GetDataFromServer(URL_LOGIN, mstrNameParameters, mstrValueParameters)
        Me.Cursor = Cursors.Default

        ' A Nothing reply is parsed as an empty string, which gives zero records and takes the
        ' failure branch.
        Dim lobjReply As New RecordSplitter.RecordHelper(If(lstrReply, ""))
        ' Refused when there is no record, when the first field of record 0 is not SUCCESS_FLAG,
        ' or when fewer than six records came back. For example, a success flag with only four
        ' records is still refused.
        If lobjReply.numberOfRecords = 0 OrElse lobjReply.getField(0, 0) <> General.SUCCESS_FLAG OrElse lobjReply.numberOfRecords < 6 Then
            ' The server's message is the second field of record 0 when that field exists;
            ' otherwise the fallback text on the next line is shown.
            Dim lstrMessage As String = If(lobjReply.numberOfRecords > 0 AndAlso lobjReply.numberOfFields(0) > 1, lobjReply.getField(0, 1), "")
            If lstrMessage.Trim.Length = 0 Then lstrMessage = "Login failed. Please check the connection settings."
            MyMessage.Show(lstrMessage, gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
            txtPassword.SelectAll()
            txtPassword.Focus()
            Return False
        End If

        ' Record 1 names the columns; the user's row is the last record.
        Dim lintRow As Integer = lobjReply.numberOfRecords - 1
        gobjUtilityLoginDetails = UtilityLoginDetails.GETInstance
        ' Each field is looked up by column name in the user's row, using the names held in record
        ' 1.
        gobjUtilityLoginDetails.UserId = CLng(lobjReply.getFieldByName(lintRow, "Id", 1))
        gobjUtilityLoginDetails.UserLoginId = lobjReply.getFieldByName(lintRow, "LoginId", 1)
        gobjUtilityLoginDetails.UserType = lobjReply.getFieldByName(lintRow, "UserType", 1)
        gobjUtilityLoginDetails.UserBackOfficeId = lobjReply.getFieldByName(lintRow, "BackOfficeId", 1)
        gobjUtilityLoginDetails.LoginKey = lobjReply.getFieldByName(lintRow, LOGIN_KEY_NAME, 1)
        ' Both properties hold the same session key taken from the reply.
        gobjUtilityLoginDetails.LoginKeyValue = gobjUtilityLoginDetails.LoginKey

        gobjUtilityConnParameters.UserId = gobjUtilityLoginDetails.UserId
        ' From here on, every request built from gobjUtilityConnParameters carries this user id
        ' and key.
        gobjUtilityConnParameters.LoginKeyValue = gobjUtilityLoginDetails.LoginKeyValue

        ' frmLockTerminal compares the entered text with this value to unlock the terminal.
        gstrPassword = txtPassword.Text
        gstr2FAFileName = txt2FAFile.Text.Trim
        ' Read again at login, so the checkbox state at the moment of login is the one in force
        ' when saveLastLoggedUser runs.
        gblnRetainLastLoginInfo = chkRetainLastLogin.Checked
        saveLastLoggedUser()
        Return True
    End Function

End Class
