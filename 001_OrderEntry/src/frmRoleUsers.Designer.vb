<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRoleUsers
    Inherits GUI.cmpForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents tabRoleUsers As GUI.cmpTabControl
    Friend WithEvents tabpageRoleUsers As GUI.cmpTabPage
    Friend WithEvents grpRoleUsers As GUI.cmpGroupBox
    Friend WithEvents grpAddRemove As GUI.cmpGroupBox
    Friend WithEvents grpSelectrole As GUI.cmpGroupBox
   
    Friend WithEvents lblRoleName As GUI.cmpLabel
    Friend WithEvents grpSelectUser As GUI.cmpGroupBox
    Friend WithEvents grpUpdate As GUI.cmpGroupBox
    Friend WithEvents btnCancel As GUI.cmpButton
    Friend WithEvents btnSave As GUI.cmpButton
    Friend WithEvents btnExit As GUI.cmpButton
    Friend WithEvents grpSearchMultipleUsers As GUI.cmpGroupBox
    Friend WithEvents btnFindUserForRole As GUI.cmpButton
    Friend WithEvents btnAddAll As GUI.cmpButton
    Friend WithEvents btnAdd As GUI.cmpButton
    Friend WithEvents btnRemove As GUI.cmpButton
    Friend WithEvents btnRemoveAll As GUI.cmpButton
    Friend WithEvents btnFindRoles As GUI.cmpButton
    Friend WithEvents txtFindRoles As GUI.cmpTextbox
    Friend WithEvents txtSearchUsersForEdit As GUI.cmpTextbox
    Friend WithEvents btnSearchUsersForEdit As GUI.cmpButton
    Friend WithEvents txtSearchUserForSelectedRole As GUI.cmpTextbox
    Friend WithEvents btnAddAUser As GUI.cmpButton
    Friend WithEvents lvwSelectedUsers As System.Windows.Forms.ListView
    Friend WithEvents lvwAssociatedUsers As System.Windows.Forms.ListView
    Friend WithEvents lvwSelectedRoles As System.Windows.Forms.ListView
    Friend WithEvents lblSearchMultipleUsers As GUI.cmpLabel
    Friend WithEvents radBackOfficeID As GUI.cmpRadioButton
    Friend WithEvents radLoginID As GUI.cmpRadioButton
    Friend WithEvents radFirstName As GUI.cmpRadioButton

    Friend WithEvents radUserLoginID As GUI.cmpRadioButton
    Friend WithEvents radUserFirstName As GUI.cmpRadioButton
    Friend WithEvents radUserBackOfficeId As GUI.cmpRadioButton
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.tabRoleUsers = New GUI.cmpTabControl(Me.components)
        Me.tabpageRoleUsers = New GUI.cmpTabPage(Me.components)
        Me.grpSearchMultipleUsers = New GUI.cmpGroupBox(Me.components)
        Me.radUserFirstName = New GUI.cmpRadioButton(Me.components)
        Me.radUserLoginID = New GUI.cmpRadioButton(Me.components)
        Me.radUserBackOfficeId = New GUI.cmpRadioButton(Me.components)
        Me.lvwSelectedUsers = New System.Windows.Forms.ListView
        Me.btnAddAUser = New GUI.cmpButton(Me.components)
        Me.txtSearchUsersForEdit = New GUI.cmpTextbox(Me.components)
        Me.btnSearchUsersForEdit = New GUI.cmpButton(Me.components)
        Me.btnExit = New GUI.cmpButton(Me.components)
        Me.grpRoleUsers = New GUI.cmpGroupBox(Me.components)
        Me.grpUpdate = New GUI.cmpGroupBox(Me.components)
        Me.btnCancel = New GUI.cmpButton(Me.components)
        Me.btnSave = New GUI.cmpButton(Me.components)
        Me.grpSelectUser = New GUI.cmpGroupBox(Me.components)
        Me.radFirstName = New GUI.cmpRadioButton(Me.components)
        Me.radLoginID = New GUI.cmpRadioButton(Me.components)
        Me.radBackOfficeID = New GUI.cmpRadioButton(Me.components)
        Me.txtSearchUserForSelectedRole = New GUI.cmpTextbox(Me.components)
        Me.btnFindUserForRole = New GUI.cmpButton(Me.components)
        Me.grpSelectrole = New GUI.cmpGroupBox(Me.components)
        Me.btnFindRoles = New GUI.cmpButton(Me.components)
        Me.lblRoleName = New GUI.cmpLabel(Me.components)
        Me.txtFindRoles = New GUI.cmpTextbox(Me.components)
        Me.grpAddRemove = New GUI.cmpGroupBox(Me.components)
        Me.btnAddAll = New GUI.cmpButton(Me.components)
        Me.btnAdd = New GUI.cmpButton(Me.components)
        Me.btnRemove = New GUI.cmpButton(Me.components)
        Me.btnRemoveAll = New GUI.cmpButton(Me.components)
        Me.lvwAssociatedUsers = New System.Windows.Forms.ListView
        Me.lvwSelectedRoles = New System.Windows.Forms.ListView
        Me.lblSearchMultipleUsers = New GUI.cmpLabel(Me.components)
        Me.tabRoleUsers.SuspendLayout()
        Me.tabpageRoleUsers.SuspendLayout()
        Me.grpSearchMultipleUsers.SuspendLayout()
        Me.grpRoleUsers.SuspendLayout()
        Me.grpUpdate.SuspendLayout()
        Me.grpSelectUser.SuspendLayout()
        Me.grpSelectrole.SuspendLayout()
        Me.grpAddRemove.SuspendLayout()
        Me.SuspendLayout()
        '
        'sbarStatusStrip
        '
        Me.sbarStatusStrip.Location = New System.Drawing.Point(0, 562)
        Me.sbarStatusStrip.Size = New System.Drawing.Size(840, 22)
        '
        'tabRoleUsers
        '
        Me.tabRoleUsers.Controls.Add(Me.tabpageRoleUsers)
        Me.tabRoleUsers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabRoleUsers.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.tabRoleUsers.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tabRoleUsers.Location = New System.Drawing.Point(0, 19)
        Me.tabRoleUsers.Name = "tabRoleUsers"
        Me.tabRoleUsers.SelectedIndex = 0
        Me.tabRoleUsers.Size = New System.Drawing.Size(840, 543)
        Me.tabRoleUsers.TabIndex = 0
        '
        'tabpageRoleUsers
        '
        Me.tabpageRoleUsers.BackColor = System.Drawing.SystemColors.Control
        Me.tabpageRoleUsers.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tabpageRoleUsers.Controls.Add(Me.grpSearchMultipleUsers)
        Me.tabpageRoleUsers.Controls.Add(Me.btnExit)
        Me.tabpageRoleUsers.Controls.Add(Me.grpRoleUsers)
        Me.tabpageRoleUsers.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tabpageRoleUsers.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tabpageRoleUsers.Location = New System.Drawing.Point(4, 25)
        Me.tabpageRoleUsers.MyText = "Role Users"
        Me.tabpageRoleUsers.Name = "tabpageRoleUsers"
        Me.tabpageRoleUsers.ShowCloseButton = False
        Me.tabpageRoleUsers.Size = New System.Drawing.Size(832, 514)
        Me.tabpageRoleUsers.TabIndex = 0
        Me.tabpageRoleUsers.Text = "Role Users"
        '
        'grpSearchMultipleUsers
        '
        Me.grpSearchMultipleUsers.BackColor = System.Drawing.SystemColors.Control
        Me.grpSearchMultipleUsers.Controls.Add(Me.radUserFirstName)
        Me.grpSearchMultipleUsers.Controls.Add(Me.radUserLoginID)
        Me.grpSearchMultipleUsers.Controls.Add(Me.radUserBackOfficeId)
        Me.grpSearchMultipleUsers.Controls.Add(Me.lvwSelectedUsers)
        Me.grpSearchMultipleUsers.Controls.Add(Me.btnAddAUser)
        Me.grpSearchMultipleUsers.Controls.Add(Me.txtSearchUsersForEdit)
        Me.grpSearchMultipleUsers.Controls.Add(Me.btnSearchUsersForEdit)
        Me.grpSearchMultipleUsers.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpSearchMultipleUsers.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpSearchMultipleUsers.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpSearchMultipleUsers.Location = New System.Drawing.Point(560, 24)
        Me.grpSearchMultipleUsers.Name = "grpSearchMultipleUsers"
        Me.grpSearchMultipleUsers.Size = New System.Drawing.Size(232, 472)
        Me.grpSearchMultipleUsers.SkipBackColorOverride = False
        Me.grpSearchMultipleUsers.SkipFontOverride = False
        Me.grpSearchMultipleUsers.SkipForeColorOverride = False
        Me.grpSearchMultipleUsers.TabIndex = 8
        Me.grpSearchMultipleUsers.TabStop = False
        Me.grpSearchMultipleUsers.Text = "Select Users"
        '
        'radUserFirstName
        '
        Me.radUserFirstName.BackColor = System.Drawing.SystemColors.Control
        Me.radUserFirstName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.radUserFirstName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.radUserFirstName.Location = New System.Drawing.Point(8, 88)
        Me.radUserFirstName.Name = "radUserFirstName"
        Me.radUserFirstName.Size = New System.Drawing.Size(88, 24)
        Me.radUserFirstName.SkipBackColorOverride = False
        Me.radUserFirstName.SkipFontOverride = False
        Me.radUserFirstName.SkipForeColorOverride = False
        Me.radUserFirstName.TabIndex = 10
        Me.radUserFirstName.Text = "FIRSTNAME"
        '
        'radUserLoginID
        '
        Me.radUserLoginID.BackColor = System.Drawing.SystemColors.Control
        Me.radUserLoginID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.radUserLoginID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.radUserLoginID.Location = New System.Drawing.Point(8, 56)
        Me.radUserLoginID.Name = "radUserLoginID"
        Me.radUserLoginID.Size = New System.Drawing.Size(72, 24)
        Me.radUserLoginID.SkipBackColorOverride = False
        Me.radUserLoginID.SkipFontOverride = False
        Me.radUserLoginID.SkipForeColorOverride = False
        Me.radUserLoginID.TabIndex = 9
        Me.radUserLoginID.Text = "LOGINID"
        '
        'radUserBackOfficeId
        '
        Me.radUserBackOfficeId.BackColor = System.Drawing.SystemColors.Control
        Me.radUserBackOfficeId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.radUserBackOfficeId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.radUserBackOfficeId.Location = New System.Drawing.Point(8, 32)
        Me.radUserBackOfficeId.Name = "radUserBackOfficeId"
        Me.radUserBackOfficeId.Size = New System.Drawing.Size(96, 16)
        Me.radUserBackOfficeId.SkipBackColorOverride = False
        Me.radUserBackOfficeId.SkipFontOverride = False
        Me.radUserBackOfficeId.SkipForeColorOverride = False
        Me.radUserBackOfficeId.TabIndex = 8
        Me.radUserBackOfficeId.Text = "BACKOFFICEID"
        '
        'lvwSelectedUsers
        '
        Me.lvwSelectedUsers.Location = New System.Drawing.Point(24, 128)
        Me.lvwSelectedUsers.Name = "lvwSelectedUsers"
        Me.lvwSelectedUsers.Size = New System.Drawing.Size(176, 272)
        Me.lvwSelectedUsers.TabIndex = 7
        '
        'btnAddAUser
        '
        Me.btnAddAUser.ChangeBackGroundImageAtRunTime = False
        Me.btnAddAUser.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAddAUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnAddAUser.Location = New System.Drawing.Point(192, 72)
        Me.btnAddAUser.Name = "btnAddAUser"
        Me.btnAddAUser.OverrideForeColor = False
        Me.btnAddAUser.Size = New System.Drawing.Size(24, 24)
        Me.btnAddAUser.TabIndex = 5
        Me.btnAddAUser.Text = "+"
        '
        'txtSearchUsersForEdit
        '
        Me.txtSearchUsersForEdit.BackColor = System.Drawing.Color.White
        Me.txtSearchUsersForEdit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSearchUsersForEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSearchUsersForEdit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSearchUsersForEdit.Location = New System.Drawing.Point(112, 40)
        Me.txtSearchUsersForEdit.Name = "txtSearchUsersForEdit"
        Me.txtSearchUsersForEdit.Size = New System.Drawing.Size(104, 20)
        Me.txtSearchUsersForEdit.TabIndex = 4
        Me.txtSearchUsersForEdit.Text = ""
        '
        'btnSearchUsersForEdit
        '
        Me.btnSearchUsersForEdit.ChangeBackGroundImageAtRunTime = False
        Me.btnSearchUsersForEdit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSearchUsersForEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSearchUsersForEdit.Location = New System.Drawing.Point(104, 72)
        Me.btnSearchUsersForEdit.Name = "btnSearchUsersForEdit"
        Me.btnSearchUsersForEdit.OverrideForeColor = False
        Me.btnSearchUsersForEdit.Size = New System.Drawing.Size(88, 24)
        Me.btnSearchUsersForEdit.TabIndex = 3
        Me.btnSearchUsersForEdit.Text = "Find Users"
        '
        'btnExit
        '
        Me.btnExit.ChangeBackGroundImageAtRunTime = False
        Me.btnExit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnExit.Location = New System.Drawing.Point(144, 504)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.OverrideForeColor = False
        Me.btnExit.Size = New System.Drawing.Size(112, 24)
        Me.btnExit.TabIndex = 7
        Me.btnExit.Text = "Exit"
        '
        'grpRoleUsers
        '
        Me.grpRoleUsers.BackColor = System.Drawing.SystemColors.Control
        Me.grpRoleUsers.Controls.Add(Me.grpUpdate)
        Me.grpRoleUsers.Controls.Add(Me.grpSelectUser)
        Me.grpRoleUsers.Controls.Add(Me.grpSelectrole)
        Me.grpRoleUsers.Controls.Add(Me.grpAddRemove)
        Me.grpRoleUsers.Controls.Add(Me.lvwAssociatedUsers)
        Me.grpRoleUsers.Controls.Add(Me.lvwSelectedRoles)
        Me.grpRoleUsers.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpRoleUsers.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpRoleUsers.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpRoleUsers.Location = New System.Drawing.Point(8, 24)
        Me.grpRoleUsers.Name = "grpRoleUsers"
        Me.grpRoleUsers.Size = New System.Drawing.Size(536, 472)
        Me.grpRoleUsers.SkipBackColorOverride = False
        Me.grpRoleUsers.SkipFontOverride = False
        Me.grpRoleUsers.SkipForeColorOverride = False
        Me.grpRoleUsers.TabIndex = 2
        Me.grpRoleUsers.TabStop = False
        '
        'grpUpdate
        '
        Me.grpUpdate.BackColor = System.Drawing.SystemColors.Control
        Me.grpUpdate.Controls.Add(Me.btnCancel)
        Me.grpUpdate.Controls.Add(Me.btnSave)
        Me.grpUpdate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpUpdate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpUpdate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpUpdate.Location = New System.Drawing.Point(16, 408)
        Me.grpUpdate.Name = "grpUpdate"
        Me.grpUpdate.Size = New System.Drawing.Size(376, 56)
        Me.grpUpdate.SkipBackColorOverride = False
        Me.grpUpdate.SkipFontOverride = False
        Me.grpUpdate.SkipForeColorOverride = False
        Me.grpUpdate.TabIndex = 7
        Me.grpUpdate.TabStop = False
        '
        'btnCancel
        '
        Me.btnCancel.ChangeBackGroundImageAtRunTime = False
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCancel.Location = New System.Drawing.Point(200, 24)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.OverrideForeColor = False
        Me.btnCancel.Size = New System.Drawing.Size(112, 24)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        '
        'btnSave
        '
        Me.btnSave.ChangeBackGroundImageAtRunTime = False
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSave.Location = New System.Drawing.Point(48, 24)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.OverrideForeColor = False
        Me.btnSave.Size = New System.Drawing.Size(112, 24)
        Me.btnSave.TabIndex = 0
        Me.btnSave.Text = "Save"
        '
        'grpSelectUser
        '
        Me.grpSelectUser.BackColor = System.Drawing.SystemColors.Control
        Me.grpSelectUser.Controls.Add(Me.txtSearchUserForSelectedRole)
        Me.grpSelectUser.Controls.Add(Me.radFirstName)
        Me.grpSelectUser.Controls.Add(Me.radLoginID)
        Me.grpSelectUser.Controls.Add(Me.radBackOfficeID)
        Me.grpSelectUser.Controls.Add(Me.btnFindUserForRole)
        Me.grpSelectUser.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpSelectUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpSelectUser.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpSelectUser.Location = New System.Drawing.Point(216, 16)
        Me.grpSelectUser.Name = "grpSelectUser"
        Me.grpSelectUser.Size = New System.Drawing.Size(264, 96)
        Me.grpSelectUser.SkipBackColorOverride = False
        Me.grpSelectUser.SkipFontOverride = False
        Me.grpSelectUser.SkipForeColorOverride = False
        Me.grpSelectUser.TabIndex = 5
        Me.grpSelectUser.TabStop = False
        Me.grpSelectUser.Text = "Select User For Roles"
        '
        'radFirstName
        '
        Me.radFirstName.BackColor = System.Drawing.SystemColors.Control
        Me.radFirstName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.radFirstName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.radFirstName.Location = New System.Drawing.Point(16, 72)
        Me.radFirstName.Name = "radFirstName"
        Me.radFirstName.Size = New System.Drawing.Size(96, 16)
        Me.radFirstName.SkipBackColorOverride = False
        Me.radFirstName.SkipFontOverride = False
        Me.radFirstName.SkipForeColorOverride = False
        Me.radFirstName.TabIndex = 7
        Me.radFirstName.Text = "FIRSTNAME"
        '
        'radLoginID
        '
        Me.radLoginID.BackColor = System.Drawing.SystemColors.Control
        Me.radLoginID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.radLoginID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.radLoginID.Location = New System.Drawing.Point(16, 48)
        Me.radLoginID.Name = "radLoginID"
        Me.radLoginID.Size = New System.Drawing.Size(72, 16)
        Me.radLoginID.SkipBackColorOverride = False
        Me.radLoginID.SkipFontOverride = False
        Me.radLoginID.SkipForeColorOverride = False
        Me.radLoginID.TabIndex = 6
        Me.radLoginID.Text = "LOGINID"
        '
        'radBackOfficeID
        '
        Me.radBackOfficeID.BackColor = System.Drawing.SystemColors.Control
        Me.radBackOfficeID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.radBackOfficeID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.radBackOfficeID.Location = New System.Drawing.Point(16, 16)
        Me.radBackOfficeID.Name = "radBackOfficeID"
        Me.radBackOfficeID.Size = New System.Drawing.Size(112, 24)
        Me.radBackOfficeID.SkipBackColorOverride = False
        Me.radBackOfficeID.SkipFontOverride = False
        Me.radBackOfficeID.SkipForeColorOverride = False
        Me.radBackOfficeID.TabIndex = 5
        Me.radBackOfficeID.Text = "BACKOFFICEID"
        '
        'txtSearchUserForSelectedRole
        '
        Me.txtSearchUserForSelectedRole.BackColor = System.Drawing.Color.White
        Me.txtSearchUserForSelectedRole.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSearchUserForSelectedRole.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSearchUserForSelectedRole.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSearchUserForSelectedRole.Location = New System.Drawing.Point(128, 24)
        Me.txtSearchUserForSelectedRole.Name = "txtSearchUserForSelectedRole"
        Me.txtSearchUserForSelectedRole.Size = New System.Drawing.Size(112, 20)
        Me.txtSearchUserForSelectedRole.TabIndex = 4
        Me.txtSearchUserForSelectedRole.Text = ""
        '
        'btnFindUserForRole
        '
        Me.btnFindUserForRole.ChangeBackGroundImageAtRunTime = False
        Me.btnFindUserForRole.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnFindUserForRole.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnFindUserForRole.Location = New System.Drawing.Point(128, 56)
        Me.btnFindUserForRole.Name = "btnFindUserForRole"
        Me.btnFindUserForRole.OverrideForeColor = False
        Me.btnFindUserForRole.Size = New System.Drawing.Size(112, 24)
        Me.btnFindUserForRole.TabIndex = 3
        Me.btnFindUserForRole.Text = "Get Users For Role"
        '
        'grpSelectrole
        '
        Me.grpSelectrole.BackColor = System.Drawing.SystemColors.Control
        Me.grpSelectrole.Controls.Add(Me.btnFindRoles)
        Me.grpSelectrole.Controls.Add(Me.lblRoleName)
        Me.grpSelectrole.Controls.Add(Me.txtFindRoles)
        Me.grpSelectrole.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpSelectrole.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpSelectrole.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpSelectrole.Location = New System.Drawing.Point(8, 16)
        Me.grpSelectrole.Name = "grpSelectrole"
        Me.grpSelectrole.Size = New System.Drawing.Size(184, 96)
        Me.grpSelectrole.SkipBackColorOverride = False
        Me.grpSelectrole.SkipFontOverride = False
        Me.grpSelectrole.SkipForeColorOverride = False
        Me.grpSelectrole.TabIndex = 4
        Me.grpSelectrole.TabStop = False
        Me.grpSelectrole.Text = "Search Roles"
        '
        'btnFindRoles
        '
        Me.btnFindRoles.ChangeBackGroundImageAtRunTime = False
        Me.btnFindRoles.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnFindRoles.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnFindRoles.Location = New System.Drawing.Point(32, 56)
        Me.btnFindRoles.Name = "btnFindRoles"
        Me.btnFindRoles.OverrideForeColor = False
        Me.btnFindRoles.Size = New System.Drawing.Size(72, 24)
        Me.btnFindRoles.TabIndex = 2
        Me.btnFindRoles.Text = "Get Roles"
        '
        'lblRoleName
        '
        Me.lblRoleName.AutoSize = True
        Me.lblRoleName.BackColor = System.Drawing.SystemColors.Control
        Me.lblRoleName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblRoleName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblRoleName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRoleName.Location = New System.Drawing.Point(8, 32)
        Me.lblRoleName.Name = "lblRoleName"
        Me.lblRoleName.Size = New System.Drawing.Size(68, 16)
        Me.lblRoleName.SkipBackColorOverride = False
        Me.lblRoleName.SkipFontOverride = False
        Me.lblRoleName.SkipForeColorOverride = False
        Me.lblRoleName.TabIndex = 0
        Me.lblRoleName.Text = "ROLENAME"
        '
        'txtFindRoles
        '
        Me.txtFindRoles.BackColor = System.Drawing.Color.White
        Me.txtFindRoles.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFindRoles.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtFindRoles.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtFindRoles.Location = New System.Drawing.Point(80, 32)
        Me.txtFindRoles.Name = "txtFindRoles"
        Me.txtFindRoles.Size = New System.Drawing.Size(96, 20)
        Me.txtFindRoles.TabIndex = 1
        Me.txtFindRoles.Text = ""
        '
        'grpAddRemove
        '
        Me.grpAddRemove.BackColor = System.Drawing.SystemColors.Control
        Me.grpAddRemove.Controls.Add(Me.btnAddAll)
        Me.grpAddRemove.Controls.Add(Me.btnAdd)
        Me.grpAddRemove.Controls.Add(Me.btnRemove)
        Me.grpAddRemove.Controls.Add(Me.btnRemoveAll)
        Me.grpAddRemove.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpAddRemove.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpAddRemove.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpAddRemove.Location = New System.Drawing.Point(416, 168)
        Me.grpAddRemove.Name = "grpAddRemove"
        Me.grpAddRemove.Size = New System.Drawing.Size(96, 184)
        Me.grpAddRemove.SkipBackColorOverride = False
        Me.grpAddRemove.SkipFontOverride = False
        Me.grpAddRemove.SkipForeColorOverride = False
        Me.grpAddRemove.TabIndex = 2
        Me.grpAddRemove.TabStop = False
        '
        'btnAddAll
        '
        Me.btnAddAll.ChangeBackGroundImageAtRunTime = False
        Me.btnAddAll.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAddAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnAddAll.Location = New System.Drawing.Point(16, 120)
        Me.btnAddAll.Name = "btnAddAll"
        Me.btnAddAll.OverrideForeColor = False
        Me.btnAddAll.Size = New System.Drawing.Size(64, 24)
        Me.btnAddAll.TabIndex = 3
        Me.btnAddAll.Text = "<<"
        '
        'btnAdd
        '
        Me.btnAdd.ChangeBackGroundImageAtRunTime = False
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnAdd.Location = New System.Drawing.Point(16, 96)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.OverrideForeColor = False
        Me.btnAdd.Size = New System.Drawing.Size(64, 24)
        Me.btnAdd.TabIndex = 2
        Me.btnAdd.Text = "<"
        '
        'btnRemove
        '
        Me.btnRemove.ChangeBackGroundImageAtRunTime = False
        Me.btnRemove.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnRemove.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnRemove.Location = New System.Drawing.Point(16, 72)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.OverrideForeColor = False
        Me.btnRemove.Size = New System.Drawing.Size(64, 24)
        Me.btnRemove.TabIndex = 1
        Me.btnRemove.Text = ">"
        '
        'btnRemoveAll
        '
        Me.btnRemoveAll.ChangeBackGroundImageAtRunTime = False
        Me.btnRemoveAll.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnRemoveAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnRemoveAll.Location = New System.Drawing.Point(16, 48)
        Me.btnRemoveAll.Name = "btnRemoveAll"
        Me.btnRemoveAll.OverrideForeColor = False
        Me.btnRemoveAll.Size = New System.Drawing.Size(64, 24)
        Me.btnRemoveAll.TabIndex = 0
        Me.btnRemoveAll.Text = ">>"
        '
        'lvwAssociatedUsers
        '
        Me.lvwAssociatedUsers.Location = New System.Drawing.Point(216, 128)
        Me.lvwAssociatedUsers.Name = "lvwAssociatedUsers"
        Me.lvwAssociatedUsers.Size = New System.Drawing.Size(176, 272)
        Me.lvwAssociatedUsers.TabIndex = 1
        '
        'lvwSelectedRoles
        '
        Me.lvwSelectedRoles.HideSelection = False
        Me.lvwSelectedRoles.Location = New System.Drawing.Point(16, 128)
        Me.lvwSelectedRoles.Name = "lvwSelectedRoles"
        Me.lvwSelectedRoles.Size = New System.Drawing.Size(176, 272)
        Me.lvwSelectedRoles.TabIndex = 0
        '
        'lblSearchMultipleUsers
        '
        Me.lblSearchMultipleUsers.AutoSize = True
        Me.lblSearchMultipleUsers.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSearchMultipleUsers.ForeColor = System.Drawing.Color.Black
        Me.lblSearchMultipleUsers.Location = New System.Drawing.Point(16, 16)
        Me.lblSearchMultipleUsers.Name = "lblSearchMultipleUsers"
        Me.lblSearchMultipleUsers.Size = New System.Drawing.Size(79, 16)
        Me.lblSearchMultipleUsers.SkipBackColorOverride = False
        Me.lblSearchMultipleUsers.SkipFontOverride = False
        Me.lblSearchMultipleUsers.SkipForeColorOverride = False
        Me.lblSearchMultipleUsers.TabIndex = 0
        Me.lblSearchMultipleUsers.Text = "Search  Users "
        '
        'frmRoleUsers
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(840, 584)
        Me.Controls.Add(Me.tabRoleUsers)
        Me.MyText = "Role Users"
        Me.Name = "frmRoleUsers"
        Me.Text = "Role Users"
        Me.Controls.SetChildIndex(Me.tabRoleUsers, 0)
        Me.tabRoleUsers.ResumeLayout(False)
        Me.tabpageRoleUsers.ResumeLayout(False)
        Me.grpSearchMultipleUsers.ResumeLayout(False)
        Me.grpRoleUsers.ResumeLayout(False)
        Me.grpUpdate.ResumeLayout(False)
        Me.grpSelectUser.ResumeLayout(False)
        Me.grpSelectrole.ResumeLayout(False)
        Me.grpAddRemove.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
