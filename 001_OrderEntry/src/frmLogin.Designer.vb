<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLogin
    Inherits GUI.cmpForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents pnlMain As GUI.cmpPanel
    Friend WithEvents lblLoginId As GUI.cmpLabel
    Friend WithEvents txtLoginId As GUI.cmpTextbox
    Friend WithEvents lblPassword As GUI.cmpLabel
    Friend WithEvents txtPassword As GUI.cmpTextbox
    Friend WithEvents lbl2FAFile As GUI.cmpLabel
    Friend WithEvents txt2FAFile As GUI.cmpTextbox
    Friend WithEvents btnBrowse2FA As GUI.cmpButton
    Friend WithEvents chkRetainLastLogin As System.Windows.Forms.CheckBox
    Friend WithEvents lnkForgotPassword As System.Windows.Forms.LinkLabel
    Friend WithEvents btnSettings As GUI.cmpButton
    Friend WithEvents btnLogin As GUI.cmpButton
    Friend WithEvents btnCancel As GUI.cmpButton

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.pnlMain = New GUI.cmpPanel(Me.components)
        Me.lblLoginId = New GUI.cmpLabel(Me.components)
        Me.txtLoginId = New GUI.cmpTextbox(Me.components)
        Me.lblPassword = New GUI.cmpLabel(Me.components)
        Me.txtPassword = New GUI.cmpTextbox(Me.components)
        Me.lbl2FAFile = New GUI.cmpLabel(Me.components)
        Me.txt2FAFile = New GUI.cmpTextbox(Me.components)
        Me.btnBrowse2FA = New GUI.cmpButton(Me.components)
        Me.chkRetainLastLogin = New System.Windows.Forms.CheckBox()
        Me.lnkForgotPassword = New System.Windows.Forms.LinkLabel()
        Me.btnSettings = New GUI.cmpButton(Me.components)
        Me.btnLogin = New GUI.cmpButton(Me.components)
        Me.btnCancel = New GUI.cmpButton(Me.components)
        Me.pnlMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlMain
        '
        Me.pnlMain.Controls.Add(Me.lblLoginId)
        Me.pnlMain.Controls.Add(Me.txtLoginId)
        Me.pnlMain.Controls.Add(Me.lblPassword)
        Me.pnlMain.Controls.Add(Me.txtPassword)
        Me.pnlMain.Controls.Add(Me.lbl2FAFile)
        Me.pnlMain.Controls.Add(Me.txt2FAFile)
        Me.pnlMain.Controls.Add(Me.btnBrowse2FA)
        Me.pnlMain.Controls.Add(Me.chkRetainLastLogin)
        Me.pnlMain.Controls.Add(Me.lnkForgotPassword)
        Me.pnlMain.Controls.Add(Me.btnSettings)
        Me.pnlMain.Controls.Add(Me.btnLogin)
        Me.pnlMain.Controls.Add(Me.btnCancel)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.TabIndex = 0
        '
        'lblLoginId
        '
        Me.lblLoginId.AutoSize = True
        Me.lblLoginId.Location = New System.Drawing.Point(12, 16)
        Me.lblLoginId.Name = "lblLoginId"
        Me.lblLoginId.Text = "Login Id"
        '
        'txtLoginId
        '
        Me.txtLoginId.Location = New System.Drawing.Point(110, 13)
        Me.txtLoginId.MaxLength = 62
        Me.txtLoginId.Name = "txtLoginId"
        Me.txtLoginId.Size = New System.Drawing.Size(180, 20)
        Me.txtLoginId.TabIndex = 1
        '
        'lblPassword
        '
        Me.lblPassword.AutoSize = True
        Me.lblPassword.Location = New System.Drawing.Point(12, 44)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Text = "Password"
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(110, 41)
        Me.txtPassword.MaxLength = 62
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Size = New System.Drawing.Size(180, 20)
        Me.txtPassword.TabIndex = 2
        Me.txtPassword.UseSystemPasswordChar = True
        '
        'lbl2FAFile
        '
        Me.lbl2FAFile.AutoSize = True
        Me.lbl2FAFile.Location = New System.Drawing.Point(12, 72)
        Me.lbl2FAFile.Name = "lbl2FAFile"
        Me.lbl2FAFile.Text = "Authentication File"
        '
        'txt2FAFile
        '
        Me.txt2FAFile.Location = New System.Drawing.Point(110, 69)
        Me.txt2FAFile.Name = "txt2FAFile"
        Me.txt2FAFile.Size = New System.Drawing.Size(150, 20)
        Me.txt2FAFile.TabIndex = 3
        '
        'btnBrowse2FA
        '
        Me.btnBrowse2FA.Location = New System.Drawing.Point(264, 68)
        Me.btnBrowse2FA.Name = "btnBrowse2FA"
        Me.btnBrowse2FA.Size = New System.Drawing.Size(26, 22)
        Me.btnBrowse2FA.TabIndex = 4
        Me.btnBrowse2FA.Text = "..."
        '
        'chkRetainLastLogin
        '
        Me.chkRetainLastLogin.AutoSize = True
        Me.chkRetainLastLogin.Location = New System.Drawing.Point(110, 96)
        Me.chkRetainLastLogin.Name = "chkRetainLastLogin"
        Me.chkRetainLastLogin.TabIndex = 5
        Me.chkRetainLastLogin.Text = "Remember Login Id"
        '
        'lnkForgotPassword
        '
        Me.lnkForgotPassword.AutoSize = True
        Me.lnkForgotPassword.Location = New System.Drawing.Point(110, 120)
        Me.lnkForgotPassword.Name = "lnkForgotPassword"
        Me.lnkForgotPassword.TabIndex = 6
        Me.lnkForgotPassword.TabStop = True
        Me.lnkForgotPassword.Text = "Forgot Password?"
        '
        'btnSettings
        '
        Me.btnSettings.Location = New System.Drawing.Point(12, 148)
        Me.btnSettings.Name = "btnSettings"
        Me.btnSettings.Size = New System.Drawing.Size(90, 24)
        Me.btnSettings.TabIndex = 9
        Me.btnSettings.Text = "Connection"
        '
        'btnLogin
        '
        Me.btnLogin.Location = New System.Drawing.Point(130, 148)
        Me.btnLogin.Name = "btnLogin"
        Me.btnLogin.Size = New System.Drawing.Size(75, 24)
        Me.btnLogin.TabIndex = 7
        Me.btnLogin.Text = "Login"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(215, 148)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 24)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "Cancel"
        '
        'frmLogin
        '
        Me.AcceptButton = Me.btnLogin
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(304, 208)
        Me.Controls.Add(Me.pnlMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLogin"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Login"
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
