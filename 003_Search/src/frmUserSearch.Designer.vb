<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUserSearch
    Inherits GUI.cmpForm

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer
    Friend WithEvents pnlUserActions As GUI.cmpPanel
    Friend WithEvents lblFirstName As GUI.cmpLabel
    Friend WithEvents txtFirstName As GUI.cmpTextbox
    Friend WithEvents lblLoginId As GUI.cmpLabel
    Friend WithEvents txtLoginId As GUI.cmpTextbox
    Friend WithEvents cmdFind As GUI.cmpButton
    Friend WithEvents cmdDone As GUI.cmpButton
    Friend WithEvents cmdCancel As GUI.cmpButton
    Friend WithEvents lvwFoundUsers As System.Windows.Forms.ListView

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.pnlUserActions = New GUI.cmpPanel(Me.components)
        Me.lblFirstName = New GUI.cmpLabel(Me.components)
        Me.txtFirstName = New GUI.cmpTextbox(Me.components)
        Me.lblLoginId = New GUI.cmpLabel(Me.components)
        Me.txtLoginId = New GUI.cmpTextbox(Me.components)
        Me.cmdFind = New GUI.cmpButton(Me.components)
        Me.cmdDone = New GUI.cmpButton(Me.components)
        Me.cmdCancel = New GUI.cmpButton(Me.components)
        Me.lvwFoundUsers = New System.Windows.Forms.ListView
        Me.pnlUserActions.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlUserActions
        '
        Me.pnlUserActions.Controls.Add(Me.lblFirstName)
        Me.pnlUserActions.Controls.Add(Me.txtFirstName)
        Me.pnlUserActions.Controls.Add(Me.lblLoginId)
        Me.pnlUserActions.Controls.Add(Me.txtLoginId)
        Me.pnlUserActions.Controls.Add(Me.cmdFind)
        Me.pnlUserActions.Controls.Add(Me.cmdDone)
        Me.pnlUserActions.Controls.Add(Me.cmdCancel)
        Me.pnlUserActions.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlUserActions.Name = "pnlUserActions"
        Me.pnlUserActions.Size = New System.Drawing.Size(520, 64)
        Me.lblFirstName.AutoSize = True
        Me.lblFirstName.Location = New System.Drawing.Point(8, 11)
        Me.lblFirstName.Name = "lblFirstName"
        Me.lblFirstName.Text = "First Name"
        Me.txtFirstName.Location = New System.Drawing.Point(80, 8)
        Me.txtFirstName.Name = "txtFirstName"
        Me.txtFirstName.Size = New System.Drawing.Size(140, 20)
        Me.txtFirstName.TabIndex = 0
        Me.lblLoginId.AutoSize = True
        Me.lblLoginId.Location = New System.Drawing.Point(232, 11)
        Me.lblLoginId.Name = "lblLoginId"
        Me.lblLoginId.Text = "Login Id"
        Me.txtLoginId.Location = New System.Drawing.Point(290, 8)
        Me.txtLoginId.Name = "txtLoginId"
        Me.txtLoginId.Size = New System.Drawing.Size(120, 20)
        Me.txtLoginId.TabIndex = 1
        Me.cmdFind.Location = New System.Drawing.Point(420, 6)
        Me.cmdFind.Name = "cmdFind"
        Me.cmdFind.Size = New System.Drawing.Size(90, 24)
        Me.cmdFind.TabIndex = 2
        Me.cmdFind.Text = "&Find"
        Me.cmdDone.Location = New System.Drawing.Point(324, 36)
        Me.cmdDone.Name = "cmdDone"
        Me.cmdDone.Size = New System.Drawing.Size(90, 24)
        Me.cmdDone.TabIndex = 3
        Me.cmdDone.Text = "&Done"
        Me.cmdCancel.Location = New System.Drawing.Point(420, 36)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(90, 24)
        Me.cmdCancel.TabIndex = 4
        Me.cmdCancel.Text = "&Cancel"
        '
        'lvwFoundUsers
        '
        Me.lvwFoundUsers.Columns.Add("Id", 60, HorizontalAlignment.Left)
        Me.lvwFoundUsers.Columns.Add("First Name", 110, HorizontalAlignment.Left)
        Me.lvwFoundUsers.Columns.Add("Last Name", 110, HorizontalAlignment.Left)
        Me.lvwFoundUsers.Columns.Add("Login Id", 110, HorizontalAlignment.Left)
        Me.lvwFoundUsers.Columns.Add("BackOffice Id", 110, HorizontalAlignment.Left)
        Me.lvwFoundUsers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwFoundUsers.FullRowSelect = True
        Me.lvwFoundUsers.HideSelection = False
        Me.lvwFoundUsers.MultiSelect = False
        Me.lvwFoundUsers.Name = "lvwFoundUsers"
        Me.lvwFoundUsers.TabIndex = 5
        Me.lvwFoundUsers.View = System.Windows.Forms.View.Details
        '
        'frmUserSearch
        '
        Me.ClientSize = New System.Drawing.Size(520, 360)
        Me.Controls.Add(Me.lvwFoundUsers)
        Me.Controls.Add(Me.pnlUserActions)
        Me.MyText = "User Search"
        Me.Name = "frmUserSearch"
        Me.Text = "User Search"
        Me.pnlUserActions.ResumeLayout(False)
        Me.pnlUserActions.PerformLayout()
        Me.ResumeLayout(False)
    End Sub

End Class
