' Shows a modal prompt whose wording and Cancel button depend on TransactionPwdValidation. Load
' reads that property once, so it must be set before the form is shown. OK either accepts the
' entered text or compares it with gstrPassword. An accepted entry sets mblnUnlocked and
' DialogResult.OK before closing, and FormClosing uses that flag to refuse user closes while the
' terminal is locked.
Imports GUI
Imports Infrastructure
Imports CommonDialog

''' <summary>
''' Locks the terminal until the logged-in user's password is given again. With
''' TransactionPwdValidation set it asks instead for the transaction password, which is kept in
''' gstrTransactionPwd for the orders that need it.
''' </summary>
Public Class frmLockTerminal

    Private mblnTransactionPwdValidation As Boolean
    ''' <summary>
    ''' Set only by an accepted OK; once it is True, FormClosing lets a locked terminal close.
    ''' </summary>
    Private mblnUnlocked As Boolean

    Public Property TransactionPwdValidation() As Boolean
        Get
            Return mblnTransactionPwdValidation
        End Get
        Set(ByVal value As Boolean)
            mblnTransactionPwdValidation = value
        End Set
    End Property

    Private Sub frmLockTerminal_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If mblnTransactionPwdValidation Then
            Me.MyText = "Transaction Password"
            lblMessage.Text = "Enter the transaction password to send the order."
            lblPassword.Text = "Transaction Password"
            btnOk.Text = "&OK"
            btnCancel.Visible = True
        Else
            Me.MyText = "Terminal Locked"
            Dim lstrLoginId As String = ""
            ' Guards a missing session so the message still builds, with an empty login id in it.
            If gobjUtilityLoginDetails IsNot Nothing Then lstrLoginId = gobjUtilityLoginDetails.UserLoginId
            lblMessage.Text = "The terminal is locked. Enter the password of " & lstrLoginId & " to unlock it."
            lblPassword.Text = "Password"
            btnOk.Text = "&Unlock"
            btnCancel.Visible = False
        End If
        txtPassword.Focus()
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Try
            ' Empty text is rejected in both modes before any other check.
            If txtPassword.Text.Length = 0 Then
                MyMessage.Show("Please Enter Password", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
                txtPassword.Focus()
                Exit Sub
            End If
            If mblnTransactionPwdValidation Then
                ' In transaction mode any non-empty text is accepted and handed on through
                ' gstrTransactionPwd.
                gstrTransactionPwd = txtPassword.Text
                mblnUnlocked = True
                Me.DialogResult = DialogResult.OK
                Me.Close()
            ElseIf txtPassword.Text = gstrPassword Then
                ' Must be set before Close, because Close raises FormClosing with UserClosing and
                ' a locked form would otherwise cancel it.
                mblnUnlocked = True
                Me.DialogResult = DialogResult.OK
                Me.Close()
            Else
                MyMessage.Show("Invalid Password", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
                txtPassword.SelectAll()
                txtPassword.Focus()
            End If
        Catch ex As Exception
            ' On an exception the form stays open and nothing is shown to the user.
            Logger.WriteLog("frmLockTerminal.btnOk_Click : " & ex.Message)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' A locked terminal stays locked until the password is given; the transaction password
    ''' dialog may be cancelled.
    ''' </summary>
    Private Sub frmLockTerminal_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Only user closes are blocked; other close reasons, such as Windows shutting down, still
        ' close a locked terminal.
        If Not mblnTransactionPwdValidation AndAlso Not mblnUnlocked AndAlso e.CloseReason = CloseReason.UserClosing Then e.Cancel = True
    End Sub

End Class
