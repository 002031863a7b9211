' The layout of the user master screen: the user search (find fields, the found users and the
' MTM admin) docked at the left, the user's tabs filling the rest. The data of the User and
' Address tabs is read from and written to the direct children of each tab by their names.
Partial Public Class frmUser
    Inherits GUI.cmpForm

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.pnlAllControls = New GUI.cmpPanel(Me.components)
        Me.splUserSearch = New System.Windows.Forms.Splitter()
        Me.pnlUserSearch = New GUI.cmpPanel(Me.components)
        Me.lstUsers = New System.Windows.Forms.ListView()
        Me.CmpGroupBox1 = New GUI.cmpGroupBox(Me.components)
        Me.pnlFind = New GUI.cmpPanel(Me.components)
        Me.lblName = New GUI.cmpLabel(Me.components)
        Me.txtFirstName = New GUI.cmpTextbox(Me.components)
        Me.lblLoginId = New GUI.cmpLabel(Me.components)
        Me.txtLoginId = New GUI.cmpTextbox(Me.components)
        Me.lblStatus = New GUI.cmpLabel(Me.components)
        Me.cboUserStatus = New GUI.cmpCombobox(Me.components)
        Me.lblAccessControl = New GUI.cmpLabel(Me.components)
        Me.cboAccessMode = New GUI.cmpCombobox(Me.components)
        Me.lblownerId = New GUI.cmpLabel(Me.components)
        Me.txtOwnerLoginId = New GUI.cmpTextbox(Me.components)
        Me.btnFind = New GUI.cmpButton(Me.components)
        Me.btnGetSelectedUser = New GUI.cmpButton(Me.components)
        Me.CmpLabel1 = New GUI.cmpLabel(Me.components)
        Me.txtMTMUser = New GUI.cmpTextbox(Me.components)
        Me.btnSetMTMAdmin = New GUI.cmpButton(Me.components)
        Me.tabUserDetails = New GUI.cmpTabControl(Me.components)
        Me.tapUser = New GUI.cmpTabPage(Me.components)
        Me.tapAddress = New GUI.cmpTabPage(Me.components)
        Me.tapAddress1 = New GUI.cmpTabPage(Me.components)
        Me.tapUserProfiles = New GUI.cmpTabPage(Me.components)
        Me.tapContractMargin = New GUI.cmpTabPage(Me.components)
        Me.tapTradingRights = New GUI.cmpTabPage(Me.components)
        Me.tapRightsLimits = New GUI.cmpTabPage(Me.components)
        Me.tapMarkToMarket = New GUI.cmpTabPage(Me.components)
        Me.tapUserConfiguration = New GUI.cmpTabPage(Me.components)
        Me.lblUSID = New GUI.cmpLabel(Me.components)
        Me.txtUSID = New GUI.cmpTextbox(Me.components)
        Me.lblUSBrokerId = New GUI.cmpLabel(Me.components)
        Me.txtUSBrokerId = New GUI.cmpTextbox(Me.components)
        Me.lblUSStatus = New GUI.cmpLabel(Me.components)
        Me.cboUSStatus = New GUI.cmpCombobox(Me.components)
        Me.lblUSOWNERID = New GUI.cmpLabel(Me.components)
        Me.txtUSOWNERID = New GUI.cmpTextbox(Me.components)
        Me.lblOwnerLoginId = New GUI.cmpLabel(Me.components)
        Me.txtUSOWNERLOGINID = New GUI.cmpTextbox(Me.components)
        Me.lblUSType = New GUI.cmpLabel(Me.components)
        Me.cboUSType = New GUI.cmpCombobox(Me.components)
        Me.lblUSLOGINID = New GUI.cmpLabel(Me.components)
        Me.txtUSLOGINID = New GUI.cmpTextbox(Me.components)
        Me.lblUSPassword = New GUI.cmpLabel(Me.components)
        Me.txtUSPassword = New GUI.cmpTextbox(Me.components)
        Me.lblUSMobilePassword = New GUI.cmpLabel(Me.components)
        Me.txtUSMobilePassword = New GUI.cmpTextbox(Me.components)
        Me.lblUSTransactionPassword = New GUI.cmpLabel(Me.components)
        Me.txtUSTransactionPassword = New GUI.cmpTextbox(Me.components)
        Me.lblUSSalutation = New GUI.cmpLabel(Me.components)
        Me.txtUSSalutation = New GUI.cmpTextbox(Me.components)
        Me.lblLogin = New GUI.cmpLabel(Me.components)
        Me.txtUSFirstName = New GUI.cmpTextbox(Me.components)
        Me.lblUSMiddleName = New GUI.cmpLabel(Me.components)
        Me.txtUSMiddleName = New GUI.cmpTextbox(Me.components)
        Me.lblUSLastName = New GUI.cmpLabel(Me.components)
        Me.txtUSLastName = New GUI.cmpTextbox(Me.components)
        Me.lblUSMobileNumber = New GUI.cmpLabel(Me.components)
        Me.txtUSMobileNumber = New GUI.cmpTextbox(Me.components)
        Me.lblUSEmail = New GUI.cmpLabel(Me.components)
        Me.txtUSEmail = New GUI.cmpTextbox(Me.components)
        Me.lblUSBackOfficeId = New GUI.cmpLabel(Me.components)
        Me.txtUSBackOfficeId = New GUI.cmpTextbox(Me.components)
        Me.lblUSFIELD3 = New GUI.cmpLabel(Me.components)
        Me.txtUSFIELD3 = New GUI.cmpTextbox(Me.components)
        Me.lblUSFIELD1 = New GUI.cmpLabel(Me.components)
        Me.txtUSFIELD1 = New GUI.cmpTextbox(Me.components)
        Me.lblUSFIELD2 = New GUI.cmpLabel(Me.components)
        Me.dtpUSFIELD2 = New System.Windows.Forms.DateTimePicker()
        Me.lblUSFIELD4 = New GUI.cmpLabel(Me.components)
        Me.txtUSFIELD4 = New GUI.cmpTextbox(Me.components)
        Me.lblUSCreatedBy = New GUI.cmpLabel(Me.components)
        Me.txtUSCreatedBy = New GUI.cmpTextbox(Me.components)
        Me.lblUSCreatedAt = New GUI.cmpLabel(Me.components)
        Me.dtpUSCreatedAt = New System.Windows.Forms.DateTimePicker()
        Me.lblUSROWSTATE = New GUI.cmpLabel(Me.components)
        Me.txtUSROWSTATE = New GUI.cmpTextbox(Me.components)
        Me.lblUSLastUpdatedBy = New GUI.cmpLabel(Me.components)
        Me.txtUSLastUpdatedBy = New GUI.cmpTextbox(Me.components)
        Me.lblUSLastUpdatedAt = New GUI.cmpLabel(Me.components)
        Me.dtpUSLastUpdatedAt = New System.Windows.Forms.DateTimePicker()
        Me.btnSearchUser = New GUI.cmpButton(Me.components)
        Me.txtTrdCode = New GUI.cmpTextbox(Me.components)
        Me.lblMandatory1 = New GUI.cmpLabel(Me.components)
        Me.lblMandatory2 = New GUI.cmpLabel(Me.components)
        Me.lblMandatory3 = New GUI.cmpLabel(Me.components)
        Me.grpUSFlags = New GUI.cmpGroupBox(Me.components)
        Me.chkLoginWeb = New GUI.cmpCheckbox(Me.components)
        Me.chkLoginThickClient = New GUI.cmpCheckbox(Me.components)
        Me.chkLoginMobile = New GUI.cmpCheckbox(Me.components)
        Me.chkChangePassword = New GUI.cmpCheckbox(Me.components)
        Me.chkChangeTransactionalPassword = New GUI.cmpCheckbox(Me.components)
        Me.chkOrderApproval = New GUI.cmpCheckbox(Me.components)
        Me.chkExceedLimits = New GUI.cmpCheckbox(Me.components)
        Me.chkSpeculativeUser = New GUI.cmpCheckbox(Me.components)
        Me.chkAllowCredit = New GUI.cmpCheckbox(Me.components)
        Me.chkMobileCredit = New GUI.cmpCheckbox(Me.components)
        Me.chkSeperateDepost = New GUI.cmpCheckbox(Me.components)
        Me.chkExpirePassword = New GUI.cmpCheckbox(Me.components)
        Me.chkExpireTransactionPassword = New GUI.cmpCheckbox(Me.components)
        Me.chkExpireMobilePassword = New GUI.cmpCheckbox(Me.components)
        Me.chkAllowFetchFromServer = New GUI.cmpCheckbox(Me.components)
        Me.chkSendAllData = New GUI.cmpCheckbox(Me.components)
        Me.chkEnableLDB = New GUI.cmpCheckbox(Me.components)
        Me.chkCheckGroupMargin = New GUI.cmpCheckbox(Me.components)
        Me.chkInstitutional = New GUI.cmpCheckbox(Me.components)
        Me.chkProClient = New GUI.cmpCheckbox(Me.components)
        Me.chkEnforceTradingRights = New GUI.cmpCheckbox(Me.components)
        Me.chkAutoSquareOff = New GUI.cmpCheckbox(Me.components)
        Me.chkBlockTradingOnMTMCutOff = New GUI.cmpCheckbox(Me.components)
        Me.chkAllowTradeModify = New GUI.cmpCheckbox(Me.components)
        Me.chkDontCheckDepositForUser = New GUI.cmpCheckbox(Me.components)
        Me.chkInstitutionClient = New GUI.cmpCheckbox(Me.components)
        Me.chkAllowBTST = New GUI.cmpCheckbox(Me.components)
        Me.chkAllowOnlyCurrentMonthTrading = New GUI.cmpCheckbox(Me.components)
        Me.chkExcludeFromSquareOff = New GUI.cmpCheckbox(Me.components)
        Me.chkDontCheckDPForUser = New GUI.cmpCheckbox(Me.components)
        Me.chkAllowExchangeAlert = New GUI.cmpCheckbox(Me.components)
        Me.chkDisplayVELRORENPosotion = New GUI.cmpCheckbox(Me.components)
        Me.grpEquity = New GUI.cmpGroupBox(Me.components)
        Me.chkUseVarMargin = New GUI.cmpRadioButton(Me.components)
        Me.chkUseUserMargin = New GUI.cmpRadioButton(Me.components)
        Me.chkUseHighestMargin = New GUI.cmpRadioButton(Me.components)
        Me.grpder = New GUI.cmpGroupBox(Me.components)
        Me.chkUseSpanMargin = New GUI.cmpRadioButton(Me.components)
        Me.chkUseSpanExposure = New GUI.cmpRadioButton(Me.components)
        Me.rdoUserMarginDer = New GUI.cmpRadioButton(Me.components)
        Me.btnAddUser = New GUI.cmpButton(Me.components)
        Me.btnEditUser = New GUI.cmpButton(Me.components)
        Me.btnSaveUser = New GUI.cmpButton(Me.components)
        Me.btnCancel = New GUI.cmpButton(Me.components)
        Me.btnSetDefaultMW = New GUI.cmpButton(Me.components)
        Me.btnClose = New GUI.cmpButton(Me.components)
        Me.lblADType = New GUI.cmpLabel(Me.components)
        Me.cboADType = New GUI.cmpCombobox(Me.components)
        Me.lblADEntityType = New GUI.cmpLabel(Me.components)
        Me.cboADEntityType = New GUI.cmpCombobox(Me.components)
        Me.lblADEntityId = New GUI.cmpLabel(Me.components)
        Me.txtADEntityId = New GUI.cmpTextbox(Me.components)
        Me.lblADLine1 = New GUI.cmpLabel(Me.components)
        Me.txtADLine1 = New GUI.cmpTextbox(Me.components)
        Me.lblADLine2 = New GUI.cmpLabel(Me.components)
        Me.txtADLine2 = New GUI.cmpTextbox(Me.components)
        Me.lblADLine3 = New GUI.cmpLabel(Me.components)
        Me.txtADLine3 = New GUI.cmpTextbox(Me.components)
        Me.lblADCity = New GUI.cmpLabel(Me.components)
        Me.txtADCity = New GUI.cmpTextbox(Me.components)
        Me.lblADState = New GUI.cmpLabel(Me.components)
        Me.txtADState = New GUI.cmpTextbox(Me.components)
        Me.lblADCountry = New GUI.cmpLabel(Me.components)
        Me.txtADCountry = New GUI.cmpTextbox(Me.components)
        Me.lblADPinCode = New GUI.cmpLabel(Me.components)
        Me.txtADPinCode = New GUI.cmpTextbox(Me.components)
        Me.lblADPhoneNumber = New GUI.cmpLabel(Me.components)
        Me.txtADPhoneNumber = New GUI.cmpTextbox(Me.components)
        Me.lblADFaxNumber = New GUI.cmpLabel(Me.components)
        Me.txtADFaxNumber = New GUI.cmpTextbox(Me.components)
        Me.lblADEmail = New GUI.cmpLabel(Me.components)
        Me.txtADEmail = New GUI.cmpTextbox(Me.components)
        Me.txtADID = New GUI.cmpTextbox(Me.components)
        Me.txtADROWSTATE = New GUI.cmpTextbox(Me.components)
        Me.txtADCreatedBy = New GUI.cmpTextbox(Me.components)
        Me.txtADCreatedAt = New GUI.cmpTextbox(Me.components)
        Me.txtADLastUpdateBy = New GUI.cmpTextbox(Me.components)
        Me.txtADLastUpdatedAt = New GUI.cmpTextbox(Me.components)
        Me.txtADFIELD1 = New GUI.cmpTextbox(Me.components)
        Me.txtADFIELD2 = New GUI.cmpTextbox(Me.components)
        Me.txtADFIELD3 = New GUI.cmpTextbox(Me.components)
        Me.txtADFIELD4 = New GUI.cmpTextbox(Me.components)
        Me.btnAddAddress = New GUI.cmpButton(Me.components)
        Me.btnEditAddress = New GUI.cmpButton(Me.components)
        Me.btnSaveAddress = New GUI.cmpButton(Me.components)
        Me.btnCancelUserAddress = New GUI.cmpButton(Me.components)
        Me.btnCloseAddress = New GUI.cmpButton(Me.components)
        Me.Label1 = New GUI.cmpLabel(Me.components)
        Me.cboADType1 = New GUI.cmpCombobox(Me.components)
        Me.Label2 = New GUI.cmpLabel(Me.components)
        Me.cboADEntityType1 = New GUI.cmpCombobox(Me.components)
        Me.lblADEntityId1 = New GUI.cmpLabel(Me.components)
        Me.txtADEntityId1 = New GUI.cmpTextbox(Me.components)
        Me.Label3 = New GUI.cmpLabel(Me.components)
        Me.txtADLine11 = New GUI.cmpTextbox(Me.components)
        Me.Label4 = New GUI.cmpLabel(Me.components)
        Me.txtADLine21 = New GUI.cmpTextbox(Me.components)
        Me.Label5 = New GUI.cmpLabel(Me.components)
        Me.txtADLine31 = New GUI.cmpTextbox(Me.components)
        Me.Label6 = New GUI.cmpLabel(Me.components)
        Me.txtADCity1 = New GUI.cmpTextbox(Me.components)
        Me.Label7 = New GUI.cmpLabel(Me.components)
        Me.txtADState1 = New GUI.cmpTextbox(Me.components)
        Me.Label8 = New GUI.cmpLabel(Me.components)
        Me.txtADCountry1 = New GUI.cmpTextbox(Me.components)
        Me.Label9 = New GUI.cmpLabel(Me.components)
        Me.txtADPinCode1 = New GUI.cmpTextbox(Me.components)
        Me.Label10 = New GUI.cmpLabel(Me.components)
        Me.txtADPhoneNumber1 = New GUI.cmpTextbox(Me.components)
        Me.Label11 = New GUI.cmpLabel(Me.components)
        Me.txtADFaxNumber1 = New GUI.cmpTextbox(Me.components)
        Me.Label12 = New GUI.cmpLabel(Me.components)
        Me.txtADEmail1 = New GUI.cmpTextbox(Me.components)
        Me.txtADID1 = New GUI.cmpTextbox(Me.components)
        Me.txtADROWSTATE1 = New GUI.cmpTextbox(Me.components)
        Me.txtADCreatedBy1 = New GUI.cmpTextbox(Me.components)
        Me.txtADCreatedAt1 = New GUI.cmpTextbox(Me.components)
        Me.txtADLastUpdateBy1 = New GUI.cmpTextbox(Me.components)
        Me.txtADLastUpdatedAt1 = New GUI.cmpTextbox(Me.components)
        Me.txtADFIELD11 = New GUI.cmpTextbox(Me.components)
        Me.txtADFIELD21 = New GUI.cmpTextbox(Me.components)
        Me.txtADFIELD31 = New GUI.cmpTextbox(Me.components)
        Me.txtADFIELD41 = New GUI.cmpTextbox(Me.components)
        Me.btnAddUserAddress1 = New GUI.cmpButton(Me.components)
        Me.btnEditUserAddress1 = New GUI.cmpButton(Me.components)
        Me.btnSaveAddress1 = New GUI.cmpButton(Me.components)
        Me.btnCancelUserAddress1 = New GUI.cmpButton(Me.components)
        Me.btnCloseAddress1 = New GUI.cmpButton(Me.components)
        Me.btnEditUserProfiles = New GUI.cmpButton(Me.components)
        Me.btnSaveUserProfiles = New GUI.cmpButton(Me.components)
        Me.btnCancelUserProfiles = New GUI.cmpButton(Me.components)
        Me.ctlListContractMargin = New UserConfiguration.ListContractMargin()
        Me.ctlListTradingRights = New UserConfiguration.ListTradingRights()
        Me.ctlListRightLimits = New UserConfiguration.ListRightLimits()
        Me.ctlListMarkToMarket = New UserConfiguration.ListMarkToMarket()
        Me.ctlUserConfigurationDetails = New UserConfiguration.UserConfigurationDetails()
        Me.pnlUserSearch.SuspendLayout()
        Me.pnlFind.SuspendLayout()
        Me.CmpGroupBox1.SuspendLayout()
        Me.pnlAllControls.SuspendLayout()
        Me.tabUserDetails.SuspendLayout()
        Me.tapUser.SuspendLayout()
        Me.grpUSFlags.SuspendLayout()
        Me.grpEquity.SuspendLayout()
        Me.grpder.SuspendLayout()
        Me.tapAddress.SuspendLayout()
        Me.tapAddress1.SuspendLayout()
        Me.tapUserProfiles.SuspendLayout()
        Me.tapContractMargin.SuspendLayout()
        Me.tapTradingRights.SuspendLayout()
        Me.tapRightsLimits.SuspendLayout()
        Me.tapMarkToMarket.SuspendLayout()
        Me.tapUserConfiguration.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlAllControls
        '
        Me.pnlAllControls.Name = "pnlAllControls"
        Me.pnlAllControls.TabIndex = 1
        Me.pnlAllControls.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlAllControls.Location = New System.Drawing.Point(250, 0)
        Me.pnlAllControls.Size = New System.Drawing.Size(770, 660)
        Me.pnlAllControls.Controls.Add(Me.tabUserDetails)
        '
        'splUserSearch
        '
        Me.splUserSearch.Name = "splUserSearch"
        Me.splUserSearch.TabIndex = 2
        Me.splUserSearch.Dock = System.Windows.Forms.DockStyle.Left
        Me.splUserSearch.Location = New System.Drawing.Point(245, 0)
        Me.splUserSearch.Size = New System.Drawing.Size(5, 660)
        Me.splUserSearch.TabStop = False
        '
        'pnlUserSearch
        '
        Me.pnlUserSearch.Name = "pnlUserSearch"
        Me.pnlUserSearch.TabIndex = 3
        Me.pnlUserSearch.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlUserSearch.Location = New System.Drawing.Point(0, 0)
        Me.pnlUserSearch.Size = New System.Drawing.Size(245, 660)
        Me.pnlUserSearch.Controls.Add(Me.lstUsers)
        Me.pnlUserSearch.Controls.Add(Me.CmpGroupBox1)
        Me.pnlUserSearch.Controls.Add(Me.pnlFind)
        '
        'lstUsers
        '
        Me.lstUsers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstUsers.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lstUsers.FullRowSelect = True
        Me.lstUsers.HideSelection = False
        Me.lstUsers.Location = New System.Drawing.Point(0, 200)
        Me.lstUsers.MultiSelect = False
        Me.lstUsers.Name = "lstUsers"
        Me.lstUsers.Size = New System.Drawing.Size(245, 380)
        Me.lstUsers.TabIndex = 4
        Me.lstUsers.View = System.Windows.Forms.View.Details
        '
        'CmpGroupBox1
        '
        Me.CmpGroupBox1.Name = "CmpGroupBox1"
        Me.CmpGroupBox1.TabIndex = 5
        Me.CmpGroupBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.CmpGroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpGroupBox1.Location = New System.Drawing.Point(0, 580)
        Me.CmpGroupBox1.Size = New System.Drawing.Size(245, 80)
        Me.CmpGroupBox1.Text = "MTM Admin"
        Me.CmpGroupBox1.Controls.Add(Me.CmpLabel1)
        Me.CmpGroupBox1.Controls.Add(Me.txtMTMUser)
        Me.CmpGroupBox1.Controls.Add(Me.btnSetMTMAdmin)
        '
        'pnlFind
        '
        Me.pnlFind.Name = "pnlFind"
        Me.pnlFind.TabIndex = 6
        Me.pnlFind.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlFind.Location = New System.Drawing.Point(0, 0)
        Me.pnlFind.Size = New System.Drawing.Size(245, 200)
        Me.pnlFind.Controls.Add(Me.lblName)
        Me.pnlFind.Controls.Add(Me.txtFirstName)
        Me.pnlFind.Controls.Add(Me.lblLoginId)
        Me.pnlFind.Controls.Add(Me.txtLoginId)
        Me.pnlFind.Controls.Add(Me.lblStatus)
        Me.pnlFind.Controls.Add(Me.cboUserStatus)
        Me.pnlFind.Controls.Add(Me.lblAccessControl)
        Me.pnlFind.Controls.Add(Me.cboAccessMode)
        Me.pnlFind.Controls.Add(Me.lblownerId)
        Me.pnlFind.Controls.Add(Me.txtOwnerLoginId)
        Me.pnlFind.Controls.Add(Me.btnFind)
        Me.pnlFind.Controls.Add(Me.btnGetSelectedUser)
        '
        'lblName
        '
        Me.lblName.AutoSize = False
        Me.lblName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblName.Location = New System.Drawing.Point(6, 10)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(90, 16)
        Me.lblName.TabIndex = 7
        Me.lblName.Text = "First Name"
        '
        'txtFirstName
        '
        Me.txtFirstName.BackColor = System.Drawing.Color.White
        Me.txtFirstName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFirstName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtFirstName.Location = New System.Drawing.Point(98, 8)
        Me.txtFirstName.Name = "txtFirstName"
        Me.txtFirstName.Size = New System.Drawing.Size(140, 20)
        Me.txtFirstName.TabIndex = 8
        Me.txtFirstName.Text = ""
        '
        'lblLoginId
        '
        Me.lblLoginId.AutoSize = False
        Me.lblLoginId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblLoginId.Location = New System.Drawing.Point(6, 36)
        Me.lblLoginId.Name = "lblLoginId"
        Me.lblLoginId.Size = New System.Drawing.Size(90, 16)
        Me.lblLoginId.TabIndex = 9
        Me.lblLoginId.Text = "Login Id"
        '
        'txtLoginId
        '
        Me.txtLoginId.BackColor = System.Drawing.Color.White
        Me.txtLoginId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLoginId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtLoginId.Location = New System.Drawing.Point(98, 34)
        Me.txtLoginId.Name = "txtLoginId"
        Me.txtLoginId.Size = New System.Drawing.Size(140, 20)
        Me.txtLoginId.TabIndex = 10
        Me.txtLoginId.Text = ""
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = False
        Me.lblStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblStatus.Location = New System.Drawing.Point(6, 62)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(90, 16)
        Me.lblStatus.TabIndex = 11
        Me.lblStatus.Text = "Status"
        '
        'cboUserStatus
        '
        Me.cboUserStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboUserStatus.Location = New System.Drawing.Point(98, 60)
        Me.cboUserStatus.Name = "cboUserStatus"
        Me.cboUserStatus.Size = New System.Drawing.Size(140, 21)
        Me.cboUserStatus.TabIndex = 12
        Me.cboUserStatus.Items.AddRange(New Object() {"", "Active", "Inactive", "Suspended"})
        '
        'lblAccessControl
        '
        Me.lblAccessControl.AutoSize = False
        Me.lblAccessControl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblAccessControl.Location = New System.Drawing.Point(6, 88)
        Me.lblAccessControl.Name = "lblAccessControl"
        Me.lblAccessControl.Size = New System.Drawing.Size(90, 16)
        Me.lblAccessControl.TabIndex = 13
        Me.lblAccessControl.Text = "Access Mode"
        '
        'cboAccessMode
        '
        Me.cboAccessMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboAccessMode.Location = New System.Drawing.Point(98, 86)
        Me.cboAccessMode.Name = "cboAccessMode"
        Me.cboAccessMode.Size = New System.Drawing.Size(140, 21)
        Me.cboAccessMode.TabIndex = 14
        Me.cboAccessMode.Items.AddRange(New Object() {"ALL", "LDB", "NON LDB"})
        '
        'lblownerId
        '
        Me.lblownerId.AutoSize = False
        Me.lblownerId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblownerId.Location = New System.Drawing.Point(6, 114)
        Me.lblownerId.Name = "lblownerId"
        Me.lblownerId.Size = New System.Drawing.Size(90, 16)
        Me.lblownerId.TabIndex = 15
        Me.lblownerId.Text = "Owner Login Id"
        '
        'txtOwnerLoginId
        '
        Me.txtOwnerLoginId.BackColor = System.Drawing.Color.White
        Me.txtOwnerLoginId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOwnerLoginId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtOwnerLoginId.Location = New System.Drawing.Point(98, 112)
        Me.txtOwnerLoginId.Name = "txtOwnerLoginId"
        Me.txtOwnerLoginId.Size = New System.Drawing.Size(140, 20)
        Me.txtOwnerLoginId.TabIndex = 16
        Me.txtOwnerLoginId.Text = ""
        '
        'btnFind
        '
        Me.btnFind.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnFind.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnFind.Location = New System.Drawing.Point(6, 146)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.Size = New System.Drawing.Size(70, 22)
        Me.btnFind.TabIndex = 17
        Me.btnFind.Text = "&Find"
        '
        'btnGetSelectedUser
        '
        Me.btnGetSelectedUser.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnGetSelectedUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnGetSelectedUser.Location = New System.Drawing.Point(82, 146)
        Me.btnGetSelectedUser.Name = "btnGetSelectedUser"
        Me.btnGetSelectedUser.Size = New System.Drawing.Size(156, 22)
        Me.btnGetSelectedUser.TabIndex = 18
        Me.btnGetSelectedUser.Text = "&Get Selected User"
        '
        'CmpLabel1
        '
        Me.CmpLabel1.AutoSize = False
        Me.CmpLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel1.Location = New System.Drawing.Point(6, 22)
        Me.CmpLabel1.Name = "CmpLabel1"
        Me.CmpLabel1.Size = New System.Drawing.Size(85, 16)
        Me.CmpLabel1.TabIndex = 19
        Me.CmpLabel1.Text = "MTM Admin Id"
        '
        'txtMTMUser
        '
        Me.txtMTMUser.BackColor = System.Drawing.Color.White
        Me.txtMTMUser.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMTMUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMTMUser.Location = New System.Drawing.Point(94, 20)
        Me.txtMTMUser.Name = "txtMTMUser"
        Me.txtMTMUser.Size = New System.Drawing.Size(140, 20)
        Me.txtMTMUser.TabIndex = 20
        Me.txtMTMUser.Text = ""
        '
        'btnSetMTMAdmin
        '
        Me.btnSetMTMAdmin.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSetMTMAdmin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSetMTMAdmin.Location = New System.Drawing.Point(94, 46)
        Me.btnSetMTMAdmin.Name = "btnSetMTMAdmin"
        Me.btnSetMTMAdmin.Size = New System.Drawing.Size(140, 22)
        Me.btnSetMTMAdmin.TabIndex = 21
        Me.btnSetMTMAdmin.Text = "Set &MTM Admin"
        '
        'tabUserDetails
        '
        Me.tabUserDetails.Name = "tabUserDetails"
        Me.tabUserDetails.TabIndex = 22
        Me.tabUserDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabUserDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.tabUserDetails.Location = New System.Drawing.Point(0, 0)
        Me.tabUserDetails.Size = New System.Drawing.Size(770, 660)
        Me.tabUserDetails.Controls.Add(Me.tapUser)
        Me.tabUserDetails.Controls.Add(Me.tapAddress)
        Me.tabUserDetails.Controls.Add(Me.tapAddress1)
        Me.tabUserDetails.Controls.Add(Me.tapUserProfiles)
        Me.tabUserDetails.Controls.Add(Me.tapContractMargin)
        Me.tabUserDetails.Controls.Add(Me.tapTradingRights)
        Me.tabUserDetails.Controls.Add(Me.tapRightsLimits)
        Me.tabUserDetails.Controls.Add(Me.tapMarkToMarket)
        Me.tabUserDetails.Controls.Add(Me.tapUserConfiguration)
        '
        'tapUser
        '
        Me.tapUser.Name = "tapUser"
        Me.tapUser.TabIndex = 23
        Me.tapUser.AutoScroll = True
        Me.tapUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.tapUser.Location = New System.Drawing.Point(4, 22)
        Me.tapUser.MyText = "User"
        Me.tapUser.Size = New System.Drawing.Size(762, 634)
        Me.tapUser.Text = "User"
        Me.tapUser.Controls.Add(Me.lblUSID)
        Me.tapUser.Controls.Add(Me.txtUSID)
        Me.tapUser.Controls.Add(Me.lblUSBrokerId)
        Me.tapUser.Controls.Add(Me.txtUSBrokerId)
        Me.tapUser.Controls.Add(Me.lblUSStatus)
        Me.tapUser.Controls.Add(Me.cboUSStatus)
        Me.tapUser.Controls.Add(Me.lblUSOWNERID)
        Me.tapUser.Controls.Add(Me.txtUSOWNERID)
        Me.tapUser.Controls.Add(Me.lblOwnerLoginId)
        Me.tapUser.Controls.Add(Me.txtUSOWNERLOGINID)
        Me.tapUser.Controls.Add(Me.lblUSType)
        Me.tapUser.Controls.Add(Me.cboUSType)
        Me.tapUser.Controls.Add(Me.lblUSLOGINID)
        Me.tapUser.Controls.Add(Me.txtUSLOGINID)
        Me.tapUser.Controls.Add(Me.lblUSPassword)
        Me.tapUser.Controls.Add(Me.txtUSPassword)
        Me.tapUser.Controls.Add(Me.lblUSMobilePassword)
        Me.tapUser.Controls.Add(Me.txtUSMobilePassword)
        Me.tapUser.Controls.Add(Me.lblUSTransactionPassword)
        Me.tapUser.Controls.Add(Me.txtUSTransactionPassword)
        Me.tapUser.Controls.Add(Me.lblUSSalutation)
        Me.tapUser.Controls.Add(Me.txtUSSalutation)
        Me.tapUser.Controls.Add(Me.lblLogin)
        Me.tapUser.Controls.Add(Me.txtUSFirstName)
        Me.tapUser.Controls.Add(Me.lblUSMiddleName)
        Me.tapUser.Controls.Add(Me.txtUSMiddleName)
        Me.tapUser.Controls.Add(Me.lblUSLastName)
        Me.tapUser.Controls.Add(Me.txtUSLastName)
        Me.tapUser.Controls.Add(Me.lblUSMobileNumber)
        Me.tapUser.Controls.Add(Me.txtUSMobileNumber)
        Me.tapUser.Controls.Add(Me.lblUSEmail)
        Me.tapUser.Controls.Add(Me.txtUSEmail)
        Me.tapUser.Controls.Add(Me.lblUSBackOfficeId)
        Me.tapUser.Controls.Add(Me.txtUSBackOfficeId)
        Me.tapUser.Controls.Add(Me.lblUSFIELD3)
        Me.tapUser.Controls.Add(Me.txtUSFIELD3)
        Me.tapUser.Controls.Add(Me.lblUSFIELD1)
        Me.tapUser.Controls.Add(Me.txtUSFIELD1)
        Me.tapUser.Controls.Add(Me.lblUSFIELD2)
        Me.tapUser.Controls.Add(Me.dtpUSFIELD2)
        Me.tapUser.Controls.Add(Me.lblUSFIELD4)
        Me.tapUser.Controls.Add(Me.txtUSFIELD4)
        Me.tapUser.Controls.Add(Me.lblUSCreatedBy)
        Me.tapUser.Controls.Add(Me.txtUSCreatedBy)
        Me.tapUser.Controls.Add(Me.lblUSCreatedAt)
        Me.tapUser.Controls.Add(Me.dtpUSCreatedAt)
        Me.tapUser.Controls.Add(Me.lblUSROWSTATE)
        Me.tapUser.Controls.Add(Me.txtUSROWSTATE)
        Me.tapUser.Controls.Add(Me.lblUSLastUpdatedBy)
        Me.tapUser.Controls.Add(Me.txtUSLastUpdatedBy)
        Me.tapUser.Controls.Add(Me.lblUSLastUpdatedAt)
        Me.tapUser.Controls.Add(Me.dtpUSLastUpdatedAt)
        Me.tapUser.Controls.Add(Me.btnSearchUser)
        Me.tapUser.Controls.Add(Me.txtTrdCode)
        Me.tapUser.Controls.Add(Me.lblMandatory1)
        Me.tapUser.Controls.Add(Me.lblMandatory2)
        Me.tapUser.Controls.Add(Me.lblMandatory3)
        Me.tapUser.Controls.Add(Me.grpUSFlags)
        Me.tapUser.Controls.Add(Me.btnAddUser)
        Me.tapUser.Controls.Add(Me.btnEditUser)
        Me.tapUser.Controls.Add(Me.btnSaveUser)
        Me.tapUser.Controls.Add(Me.btnCancel)
        Me.tapUser.Controls.Add(Me.btnSetDefaultMW)
        Me.tapUser.Controls.Add(Me.btnClose)
        '
        'tapAddress
        '
        Me.tapAddress.Name = "tapAddress"
        Me.tapAddress.TabIndex = 24
        Me.tapAddress.AutoScroll = True
        Me.tapAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.tapAddress.Location = New System.Drawing.Point(4, 22)
        Me.tapAddress.MyText = "Address"
        Me.tapAddress.Size = New System.Drawing.Size(762, 634)
        Me.tapAddress.Text = "Address"
        Me.tapAddress.Controls.Add(Me.lblADType)
        Me.tapAddress.Controls.Add(Me.cboADType)
        Me.tapAddress.Controls.Add(Me.lblADEntityType)
        Me.tapAddress.Controls.Add(Me.cboADEntityType)
        Me.tapAddress.Controls.Add(Me.lblADEntityId)
        Me.tapAddress.Controls.Add(Me.txtADEntityId)
        Me.tapAddress.Controls.Add(Me.lblADLine1)
        Me.tapAddress.Controls.Add(Me.txtADLine1)
        Me.tapAddress.Controls.Add(Me.lblADLine2)
        Me.tapAddress.Controls.Add(Me.txtADLine2)
        Me.tapAddress.Controls.Add(Me.lblADLine3)
        Me.tapAddress.Controls.Add(Me.txtADLine3)
        Me.tapAddress.Controls.Add(Me.lblADCity)
        Me.tapAddress.Controls.Add(Me.txtADCity)
        Me.tapAddress.Controls.Add(Me.lblADState)
        Me.tapAddress.Controls.Add(Me.txtADState)
        Me.tapAddress.Controls.Add(Me.lblADCountry)
        Me.tapAddress.Controls.Add(Me.txtADCountry)
        Me.tapAddress.Controls.Add(Me.lblADPinCode)
        Me.tapAddress.Controls.Add(Me.txtADPinCode)
        Me.tapAddress.Controls.Add(Me.lblADPhoneNumber)
        Me.tapAddress.Controls.Add(Me.txtADPhoneNumber)
        Me.tapAddress.Controls.Add(Me.lblADFaxNumber)
        Me.tapAddress.Controls.Add(Me.txtADFaxNumber)
        Me.tapAddress.Controls.Add(Me.lblADEmail)
        Me.tapAddress.Controls.Add(Me.txtADEmail)
        Me.tapAddress.Controls.Add(Me.txtADID)
        Me.tapAddress.Controls.Add(Me.txtADROWSTATE)
        Me.tapAddress.Controls.Add(Me.txtADCreatedBy)
        Me.tapAddress.Controls.Add(Me.txtADCreatedAt)
        Me.tapAddress.Controls.Add(Me.txtADLastUpdateBy)
        Me.tapAddress.Controls.Add(Me.txtADLastUpdatedAt)
        Me.tapAddress.Controls.Add(Me.txtADFIELD1)
        Me.tapAddress.Controls.Add(Me.txtADFIELD2)
        Me.tapAddress.Controls.Add(Me.txtADFIELD3)
        Me.tapAddress.Controls.Add(Me.txtADFIELD4)
        Me.tapAddress.Controls.Add(Me.btnAddAddress)
        Me.tapAddress.Controls.Add(Me.btnEditAddress)
        Me.tapAddress.Controls.Add(Me.btnSaveAddress)
        Me.tapAddress.Controls.Add(Me.btnCancelUserAddress)
        Me.tapAddress.Controls.Add(Me.btnCloseAddress)
        '
        'tapAddress1
        '
        Me.tapAddress1.Name = "tapAddress1"
        Me.tapAddress1.TabIndex = 25
        Me.tapAddress1.AutoScroll = True
        Me.tapAddress1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.tapAddress1.Location = New System.Drawing.Point(4, 22)
        Me.tapAddress1.MyText = "Address 2"
        Me.tapAddress1.Size = New System.Drawing.Size(762, 634)
        Me.tapAddress1.Text = "Address 2"
        Me.tapAddress1.Controls.Add(Me.Label1)
        Me.tapAddress1.Controls.Add(Me.cboADType1)
        Me.tapAddress1.Controls.Add(Me.Label2)
        Me.tapAddress1.Controls.Add(Me.cboADEntityType1)
        Me.tapAddress1.Controls.Add(Me.lblADEntityId1)
        Me.tapAddress1.Controls.Add(Me.txtADEntityId1)
        Me.tapAddress1.Controls.Add(Me.Label3)
        Me.tapAddress1.Controls.Add(Me.txtADLine11)
        Me.tapAddress1.Controls.Add(Me.Label4)
        Me.tapAddress1.Controls.Add(Me.txtADLine21)
        Me.tapAddress1.Controls.Add(Me.Label5)
        Me.tapAddress1.Controls.Add(Me.txtADLine31)
        Me.tapAddress1.Controls.Add(Me.Label6)
        Me.tapAddress1.Controls.Add(Me.txtADCity1)
        Me.tapAddress1.Controls.Add(Me.Label7)
        Me.tapAddress1.Controls.Add(Me.txtADState1)
        Me.tapAddress1.Controls.Add(Me.Label8)
        Me.tapAddress1.Controls.Add(Me.txtADCountry1)
        Me.tapAddress1.Controls.Add(Me.Label9)
        Me.tapAddress1.Controls.Add(Me.txtADPinCode1)
        Me.tapAddress1.Controls.Add(Me.Label10)
        Me.tapAddress1.Controls.Add(Me.txtADPhoneNumber1)
        Me.tapAddress1.Controls.Add(Me.Label11)
        Me.tapAddress1.Controls.Add(Me.txtADFaxNumber1)
        Me.tapAddress1.Controls.Add(Me.Label12)
        Me.tapAddress1.Controls.Add(Me.txtADEmail1)
        Me.tapAddress1.Controls.Add(Me.txtADID1)
        Me.tapAddress1.Controls.Add(Me.txtADROWSTATE1)
        Me.tapAddress1.Controls.Add(Me.txtADCreatedBy1)
        Me.tapAddress1.Controls.Add(Me.txtADCreatedAt1)
        Me.tapAddress1.Controls.Add(Me.txtADLastUpdateBy1)
        Me.tapAddress1.Controls.Add(Me.txtADLastUpdatedAt1)
        Me.tapAddress1.Controls.Add(Me.txtADFIELD11)
        Me.tapAddress1.Controls.Add(Me.txtADFIELD21)
        Me.tapAddress1.Controls.Add(Me.txtADFIELD31)
        Me.tapAddress1.Controls.Add(Me.txtADFIELD41)
        Me.tapAddress1.Controls.Add(Me.btnAddUserAddress1)
        Me.tapAddress1.Controls.Add(Me.btnEditUserAddress1)
        Me.tapAddress1.Controls.Add(Me.btnSaveAddress1)
        Me.tapAddress1.Controls.Add(Me.btnCancelUserAddress1)
        Me.tapAddress1.Controls.Add(Me.btnCloseAddress1)
        '
        'tapUserProfiles
        '
        Me.tapUserProfiles.Name = "tapUserProfiles"
        Me.tapUserProfiles.TabIndex = 26
        Me.tapUserProfiles.AutoScroll = True
        Me.tapUserProfiles.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.tapUserProfiles.Location = New System.Drawing.Point(4, 22)
        Me.tapUserProfiles.MyText = "Profiles"
        Me.tapUserProfiles.Size = New System.Drawing.Size(762, 634)
        Me.tapUserProfiles.Text = "Profiles"
        Me.tapUserProfiles.Controls.Add(Me.btnEditUserProfiles)
        Me.tapUserProfiles.Controls.Add(Me.btnSaveUserProfiles)
        Me.tapUserProfiles.Controls.Add(Me.btnCancelUserProfiles)
        '
        'tapContractMargin
        '
        Me.tapContractMargin.Name = "tapContractMargin"
        Me.tapContractMargin.TabIndex = 27
        Me.tapContractMargin.AutoScroll = True
        Me.tapContractMargin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.tapContractMargin.Location = New System.Drawing.Point(4, 22)
        Me.tapContractMargin.MyText = "Contract Margin"
        Me.tapContractMargin.Size = New System.Drawing.Size(762, 634)
        Me.tapContractMargin.Text = "Contract Margin"
        Me.tapContractMargin.Controls.Add(Me.ctlListContractMargin)
        '
        'tapTradingRights
        '
        Me.tapTradingRights.Name = "tapTradingRights"
        Me.tapTradingRights.TabIndex = 28
        Me.tapTradingRights.AutoScroll = True
        Me.tapTradingRights.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.tapTradingRights.Location = New System.Drawing.Point(4, 22)
        Me.tapTradingRights.MyText = "Trading Rights"
        Me.tapTradingRights.Size = New System.Drawing.Size(762, 634)
        Me.tapTradingRights.Text = "Trading Rights"
        Me.tapTradingRights.Controls.Add(Me.ctlListTradingRights)
        '
        'tapRightsLimits
        '
        Me.tapRightsLimits.Name = "tapRightsLimits"
        Me.tapRightsLimits.TabIndex = 29
        Me.tapRightsLimits.AutoScroll = True
        Me.tapRightsLimits.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.tapRightsLimits.Location = New System.Drawing.Point(4, 22)
        Me.tapRightsLimits.MyText = "Rights & Limits"
        Me.tapRightsLimits.Size = New System.Drawing.Size(762, 634)
        Me.tapRightsLimits.Text = "Rights & Limits"
        Me.tapRightsLimits.Controls.Add(Me.ctlListRightLimits)
        '
        'tapMarkToMarket
        '
        Me.tapMarkToMarket.Name = "tapMarkToMarket"
        Me.tapMarkToMarket.TabIndex = 30
        Me.tapMarkToMarket.AutoScroll = True
        Me.tapMarkToMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.tapMarkToMarket.Location = New System.Drawing.Point(4, 22)
        Me.tapMarkToMarket.MyText = "Mark To Market"
        Me.tapMarkToMarket.Size = New System.Drawing.Size(762, 634)
        Me.tapMarkToMarket.Text = "Mark To Market"
        Me.tapMarkToMarket.Controls.Add(Me.ctlListMarkToMarket)
        '
        'tapUserConfiguration
        '
        Me.tapUserConfiguration.Name = "tapUserConfiguration"
        Me.tapUserConfiguration.TabIndex = 31
        Me.tapUserConfiguration.AutoScroll = True
        Me.tapUserConfiguration.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.tapUserConfiguration.Location = New System.Drawing.Point(4, 22)
        Me.tapUserConfiguration.MyText = "User Configuration"
        Me.tapUserConfiguration.Size = New System.Drawing.Size(762, 634)
        Me.tapUserConfiguration.Text = "User Configuration"
        Me.tapUserConfiguration.Controls.Add(Me.ctlUserConfigurationDetails)
        '
        'lblUSID
        '
        Me.lblUSID.AutoSize = False
        Me.lblUSID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUSID.Location = New System.Drawing.Point(8, 12)
        Me.lblUSID.Name = "lblUSID"
        Me.lblUSID.Size = New System.Drawing.Size(102, 16)
        Me.lblUSID.TabIndex = 32
        Me.lblUSID.Text = "User Id"
        '
        'txtUSID
        '
        Me.txtUSID.BackColor = System.Drawing.Color.White
        Me.txtUSID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUSID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUSID.Location = New System.Drawing.Point(112, 10)
        Me.txtUSID.Name = "txtUSID"
        Me.txtUSID.Size = New System.Drawing.Size(128, 20)
        Me.txtUSID.TabIndex = 33
        Me.txtUSID.Text = ""
        '
        'lblUSBrokerId
        '
        Me.lblUSBrokerId.AutoSize = False
        Me.lblUSBrokerId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUSBrokerId.Location = New System.Drawing.Point(262, 12)
        Me.lblUSBrokerId.Name = "lblUSBrokerId"
        Me.lblUSBrokerId.Size = New System.Drawing.Size(102, 16)
        Me.lblUSBrokerId.TabIndex = 34
        Me.lblUSBrokerId.Text = "Broker Id"
        '
        'txtUSBrokerId
        '
        Me.txtUSBrokerId.BackColor = System.Drawing.Color.White
        Me.txtUSBrokerId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUSBrokerId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUSBrokerId.Location = New System.Drawing.Point(366, 10)
        Me.txtUSBrokerId.Name = "txtUSBrokerId"
        Me.txtUSBrokerId.Size = New System.Drawing.Size(128, 20)
        Me.txtUSBrokerId.TabIndex = 35
        Me.txtUSBrokerId.Text = ""
        '
        'lblUSStatus
        '
        Me.lblUSStatus.AutoSize = False
        Me.lblUSStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUSStatus.Location = New System.Drawing.Point(516, 12)
        Me.lblUSStatus.Name = "lblUSStatus"
        Me.lblUSStatus.Size = New System.Drawing.Size(102, 16)
        Me.lblUSStatus.TabIndex = 36
        Me.lblUSStatus.Text = "Status"
        '
        'cboUSStatus
        '
        Me.cboUSStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboUSStatus.Location = New System.Drawing.Point(620, 10)
        Me.cboUSStatus.Name = "cboUSStatus"
        Me.cboUSStatus.Size = New System.Drawing.Size(128, 21)
        Me.cboUSStatus.TabIndex = 37
        '
        'lblUSOWNERID
        '
        Me.lblUSOWNERID.AutoSize = False
        Me.lblUSOWNERID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUSOWNERID.Location = New System.Drawing.Point(8, 38)
        Me.lblUSOWNERID.Name = "lblUSOWNERID"
        Me.lblUSOWNERID.Size = New System.Drawing.Size(102, 16)
        Me.lblUSOWNERID.TabIndex = 38
        Me.lblUSOWNERID.Text = "Owner Id"
        '
        'txtUSOWNERID
        '
        Me.txtUSOWNERID.BackColor = System.Drawing.Color.White
        Me.txtUSOWNERID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUSOWNERID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUSOWNERID.Location = New System.Drawing.Point(112, 36)
        Me.txtUSOWNERID.Name = "txtUSOWNERID"
        Me.txtUSOWNERID.Size = New System.Drawing.Size(102, 20)
        Me.txtUSOWNERID.TabIndex = 39
        Me.txtUSOWNERID.Text = ""
        '
        'lblOwnerLoginId
        '
        Me.lblOwnerLoginId.AutoSize = False
        Me.lblOwnerLoginId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblOwnerLoginId.Location = New System.Drawing.Point(262, 38)
        Me.lblOwnerLoginId.Name = "lblOwnerLoginId"
        Me.lblOwnerLoginId.Size = New System.Drawing.Size(102, 16)
        Me.lblOwnerLoginId.TabIndex = 40
        Me.lblOwnerLoginId.Text = "Owner Login Id"
        '
        'txtUSOWNERLOGINID
        '
        Me.txtUSOWNERLOGINID.BackColor = System.Drawing.Color.White
        Me.txtUSOWNERLOGINID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUSOWNERLOGINID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUSOWNERLOGINID.Location = New System.Drawing.Point(366, 36)
        Me.txtUSOWNERLOGINID.Name = "txtUSOWNERLOGINID"
        Me.txtUSOWNERLOGINID.Size = New System.Drawing.Size(128, 20)
        Me.txtUSOWNERLOGINID.TabIndex = 41
        Me.txtUSOWNERLOGINID.Text = ""
        '
        'lblUSType
        '
        Me.lblUSType.AutoSize = False
        Me.lblUSType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUSType.Location = New System.Drawing.Point(516, 38)
        Me.lblUSType.Name = "lblUSType"
        Me.lblUSType.Size = New System.Drawing.Size(102, 16)
        Me.lblUSType.TabIndex = 42
        Me.lblUSType.Text = "User Type"
        '
        'cboUSType
        '
        Me.cboUSType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboUSType.Location = New System.Drawing.Point(620, 36)
        Me.cboUSType.Name = "cboUSType"
        Me.cboUSType.Size = New System.Drawing.Size(128, 21)
        Me.cboUSType.TabIndex = 43
        '
        'lblUSLOGINID
        '
        Me.lblUSLOGINID.AutoSize = False
        Me.lblUSLOGINID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUSLOGINID.Location = New System.Drawing.Point(8, 64)
        Me.lblUSLOGINID.Name = "lblUSLOGINID"
        Me.lblUSLOGINID.Size = New System.Drawing.Size(102, 16)
        Me.lblUSLOGINID.TabIndex = 44
        Me.lblUSLOGINID.Text = "Login Id"
        '
        'txtUSLOGINID
        '
        Me.txtUSLOGINID.BackColor = System.Drawing.Color.White
        Me.txtUSLOGINID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUSLOGINID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUSLOGINID.Location = New System.Drawing.Point(112, 62)
        Me.txtUSLOGINID.Name = "txtUSLOGINID"
        Me.txtUSLOGINID.Size = New System.Drawing.Size(82, 20)
        Me.txtUSLOGINID.TabIndex = 45
        Me.txtUSLOGINID.Text = ""
        '
        'lblUSPassword
        '
        Me.lblUSPassword.AutoSize = False
        Me.lblUSPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUSPassword.Location = New System.Drawing.Point(262, 64)
        Me.lblUSPassword.Name = "lblUSPassword"
        Me.lblUSPassword.Size = New System.Drawing.Size(102, 16)
        Me.lblUSPassword.TabIndex = 46
        Me.lblUSPassword.Text = "Password"
        '
        'txtUSPassword
        '
        Me.txtUSPassword.BackColor = System.Drawing.Color.White
        Me.txtUSPassword.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUSPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUSPassword.Location = New System.Drawing.Point(366, 62)
        Me.txtUSPassword.Name = "txtUSPassword"
        Me.txtUSPassword.Size = New System.Drawing.Size(128, 20)
        Me.txtUSPassword.TabIndex = 47
        Me.txtUSPassword.Text = ""
        Me.txtUSPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        '
        'lblUSMobilePassword
        '
        Me.lblUSMobilePassword.AutoSize = False
        Me.lblUSMobilePassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUSMobilePassword.Location = New System.Drawing.Point(516, 64)
        Me.lblUSMobilePassword.Name = "lblUSMobilePassword"
        Me.lblUSMobilePassword.Size = New System.Drawing.Size(102, 16)
        Me.lblUSMobilePassword.TabIndex = 48
        Me.lblUSMobilePassword.Text = "Mobile Password"
        '
        'txtUSMobilePassword
        '
        Me.txtUSMobilePassword.BackColor = System.Drawing.Color.White
        Me.txtUSMobilePassword.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUSMobilePassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUSMobilePassword.Location = New System.Drawing.Point(620, 62)
        Me.txtUSMobilePassword.Name = "txtUSMobilePassword"
        Me.txtUSMobilePassword.Size = New System.Drawing.Size(128, 20)
        Me.txtUSMobilePassword.TabIndex = 49
        Me.txtUSMobilePassword.Text = ""
        Me.txtUSMobilePassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        '
        'lblUSTransactionPassword
        '
        Me.lblUSTransactionPassword.AutoSize = False
        Me.lblUSTransactionPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUSTransactionPassword.Location = New System.Drawing.Point(8, 90)
        Me.lblUSTransactionPassword.Name = "lblUSTransactionPassword"
        Me.lblUSTransactionPassword.Size = New System.Drawing.Size(102, 16)
        Me.lblUSTransactionPassword.TabIndex = 50
        Me.lblUSTransactionPassword.Text = "Trans. Password"
        '
        'txtUSTransactionPassword
        '
        Me.txtUSTransactionPassword.BackColor = System.Drawing.Color.White
        Me.txtUSTransactionPassword.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUSTransactionPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUSTransactionPassword.Location = New System.Drawing.Point(112, 88)
        Me.txtUSTransactionPassword.Name = "txtUSTransactionPassword"
        Me.txtUSTransactionPassword.Size = New System.Drawing.Size(128, 20)
        Me.txtUSTransactionPassword.TabIndex = 51
        Me.txtUSTransactionPassword.Text = ""
        Me.txtUSTransactionPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        '
        'lblUSSalutation
        '
        Me.lblUSSalutation.AutoSize = False
        Me.lblUSSalutation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUSSalutation.Location = New System.Drawing.Point(262, 90)
        Me.lblUSSalutation.Name = "lblUSSalutation"
        Me.lblUSSalutation.Size = New System.Drawing.Size(102, 16)
        Me.lblUSSalutation.TabIndex = 52
        Me.lblUSSalutation.Text = "Salutation"
        '
        'txtUSSalutation
        '
        Me.txtUSSalutation.BackColor = System.Drawing.Color.White
        Me.txtUSSalutation.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUSSalutation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUSSalutation.Location = New System.Drawing.Point(366, 88)
        Me.txtUSSalutation.Name = "txtUSSalutation"
        Me.txtUSSalutation.Size = New System.Drawing.Size(128, 20)
        Me.txtUSSalutation.TabIndex = 53
        Me.txtUSSalutation.Text = ""
        '
        'lblLogin
        '
        Me.lblLogin.AutoSize = False
        Me.lblLogin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblLogin.Location = New System.Drawing.Point(516, 90)
        Me.lblLogin.Name = "lblLogin"
        Me.lblLogin.Size = New System.Drawing.Size(102, 16)
        Me.lblLogin.TabIndex = 54
        Me.lblLogin.Text = "First Name"
        '
        'txtUSFirstName
        '
        Me.txtUSFirstName.BackColor = System.Drawing.Color.White
        Me.txtUSFirstName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUSFirstName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUSFirstName.Location = New System.Drawing.Point(620, 88)
        Me.txtUSFirstName.Name = "txtUSFirstName"
        Me.txtUSFirstName.Size = New System.Drawing.Size(128, 20)
        Me.txtUSFirstName.TabIndex = 55
        Me.txtUSFirstName.Text = ""
        '
        'lblUSMiddleName
        '
        Me.lblUSMiddleName.AutoSize = False
        Me.lblUSMiddleName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUSMiddleName.Location = New System.Drawing.Point(8, 116)
        Me.lblUSMiddleName.Name = "lblUSMiddleName"
        Me.lblUSMiddleName.Size = New System.Drawing.Size(102, 16)
        Me.lblUSMiddleName.TabIndex = 56
        Me.lblUSMiddleName.Text = "Middle Name"
        '
        'txtUSMiddleName
        '
        Me.txtUSMiddleName.BackColor = System.Drawing.Color.White
        Me.txtUSMiddleName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUSMiddleName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUSMiddleName.Location = New System.Drawing.Point(112, 114)
        Me.txtUSMiddleName.Name = "txtUSMiddleName"
        Me.txtUSMiddleName.Size = New System.Drawing.Size(128, 20)
        Me.txtUSMiddleName.TabIndex = 57
        Me.txtUSMiddleName.Text = ""
        '
        'lblUSLastName
        '
        Me.lblUSLastName.AutoSize = False
        Me.lblUSLastName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUSLastName.Location = New System.Drawing.Point(262, 116)
        Me.lblUSLastName.Name = "lblUSLastName"
        Me.lblUSLastName.Size = New System.Drawing.Size(102, 16)
        Me.lblUSLastName.TabIndex = 58
        Me.lblUSLastName.Text = "Last Name"
        '
        'txtUSLastName
        '
        Me.txtUSLastName.BackColor = System.Drawing.Color.White
        Me.txtUSLastName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUSLastName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUSLastName.Location = New System.Drawing.Point(366, 114)
        Me.txtUSLastName.Name = "txtUSLastName"
        Me.txtUSLastName.Size = New System.Drawing.Size(128, 20)
        Me.txtUSLastName.TabIndex = 59
        Me.txtUSLastName.Text = ""
        '
        'lblUSMobileNumber
        '
        Me.lblUSMobileNumber.AutoSize = False
        Me.lblUSMobileNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUSMobileNumber.Location = New System.Drawing.Point(516, 116)
        Me.lblUSMobileNumber.Name = "lblUSMobileNumber"
        Me.lblUSMobileNumber.Size = New System.Drawing.Size(102, 16)
        Me.lblUSMobileNumber.TabIndex = 60
        Me.lblUSMobileNumber.Text = "Mobile Number"
        '
        'txtUSMobileNumber
        '
        Me.txtUSMobileNumber.BackColor = System.Drawing.Color.White
        Me.txtUSMobileNumber.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUSMobileNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUSMobileNumber.Location = New System.Drawing.Point(620, 114)
        Me.txtUSMobileNumber.Name = "txtUSMobileNumber"
        Me.txtUSMobileNumber.Size = New System.Drawing.Size(128, 20)
        Me.txtUSMobileNumber.TabIndex = 61
        Me.txtUSMobileNumber.Text = ""
        '
        'lblUSEmail
        '
        Me.lblUSEmail.AutoSize = False
        Me.lblUSEmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUSEmail.Location = New System.Drawing.Point(8, 142)
        Me.lblUSEmail.Name = "lblUSEmail"
        Me.lblUSEmail.Size = New System.Drawing.Size(102, 16)
        Me.lblUSEmail.TabIndex = 62
        Me.lblUSEmail.Text = "Email"
        '
        'txtUSEmail
        '
        Me.txtUSEmail.BackColor = System.Drawing.Color.White
        Me.txtUSEmail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUSEmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUSEmail.Location = New System.Drawing.Point(112, 140)
        Me.txtUSEmail.Name = "txtUSEmail"
        Me.txtUSEmail.Size = New System.Drawing.Size(128, 20)
        Me.txtUSEmail.TabIndex = 63
        Me.txtUSEmail.Text = ""
        '
        'lblUSBackOfficeId
        '
        Me.lblUSBackOfficeId.AutoSize = False
        Me.lblUSBackOfficeId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUSBackOfficeId.Location = New System.Drawing.Point(262, 142)
        Me.lblUSBackOfficeId.Name = "lblUSBackOfficeId"
        Me.lblUSBackOfficeId.Size = New System.Drawing.Size(102, 16)
        Me.lblUSBackOfficeId.TabIndex = 64
        Me.lblUSBackOfficeId.Text = "BackOffice Id"
        '
        'txtUSBackOfficeId
        '
        Me.txtUSBackOfficeId.BackColor = System.Drawing.Color.White
        Me.txtUSBackOfficeId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUSBackOfficeId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUSBackOfficeId.Location = New System.Drawing.Point(366, 140)
        Me.txtUSBackOfficeId.Name = "txtUSBackOfficeId"
        Me.txtUSBackOfficeId.Size = New System.Drawing.Size(128, 20)
        Me.txtUSBackOfficeId.TabIndex = 65
        Me.txtUSBackOfficeId.Text = ""
        '
        'lblUSFIELD3
        '
        Me.lblUSFIELD3.AutoSize = False
        Me.lblUSFIELD3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUSFIELD3.Location = New System.Drawing.Point(516, 142)
        Me.lblUSFIELD3.Name = "lblUSFIELD3"
        Me.lblUSFIELD3.Size = New System.Drawing.Size(102, 16)
        Me.lblUSFIELD3.TabIndex = 66
        Me.lblUSFIELD3.Text = "Field 3"
        '
        'txtUSFIELD3
        '
        Me.txtUSFIELD3.BackColor = System.Drawing.Color.White
        Me.txtUSFIELD3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUSFIELD3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUSFIELD3.Location = New System.Drawing.Point(620, 140)
        Me.txtUSFIELD3.Name = "txtUSFIELD3"
        Me.txtUSFIELD3.Size = New System.Drawing.Size(128, 20)
        Me.txtUSFIELD3.TabIndex = 67
        Me.txtUSFIELD3.Text = ""
        '
        'lblUSFIELD1
        '
        Me.lblUSFIELD1.AutoSize = False
        Me.lblUSFIELD1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUSFIELD1.Location = New System.Drawing.Point(8, 168)
        Me.lblUSFIELD1.Name = "lblUSFIELD1"
        Me.lblUSFIELD1.Size = New System.Drawing.Size(102, 16)
        Me.lblUSFIELD1.TabIndex = 68
        Me.lblUSFIELD1.Text = "Field 1"
        '
        'txtUSFIELD1
        '
        Me.txtUSFIELD1.BackColor = System.Drawing.Color.White
        Me.txtUSFIELD1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUSFIELD1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUSFIELD1.Location = New System.Drawing.Point(112, 166)
        Me.txtUSFIELD1.Name = "txtUSFIELD1"
        Me.txtUSFIELD1.Size = New System.Drawing.Size(128, 20)
        Me.txtUSFIELD1.TabIndex = 69
        Me.txtUSFIELD1.Text = ""
        '
        'lblUSFIELD2
        '
        Me.lblUSFIELD2.AutoSize = False
        Me.lblUSFIELD2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUSFIELD2.Location = New System.Drawing.Point(262, 168)
        Me.lblUSFIELD2.Name = "lblUSFIELD2"
        Me.lblUSFIELD2.Size = New System.Drawing.Size(102, 16)
        Me.lblUSFIELD2.TabIndex = 70
        Me.lblUSFIELD2.Text = "Field 2"
        '
        'dtpUSFIELD2
        '
        Me.dtpUSFIELD2.CustomFormat = "dd/MM/yyyy HH:mm:ss"
        Me.dtpUSFIELD2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.dtpUSFIELD2.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpUSFIELD2.Location = New System.Drawing.Point(366, 166)
        Me.dtpUSFIELD2.Name = "dtpUSFIELD2"
        Me.dtpUSFIELD2.Size = New System.Drawing.Size(128, 20)
        Me.dtpUSFIELD2.TabIndex = 71
        '
        'lblUSFIELD4
        '
        Me.lblUSFIELD4.AutoSize = False
        Me.lblUSFIELD4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUSFIELD4.Location = New System.Drawing.Point(516, 168)
        Me.lblUSFIELD4.Name = "lblUSFIELD4"
        Me.lblUSFIELD4.Size = New System.Drawing.Size(102, 16)
        Me.lblUSFIELD4.TabIndex = 72
        Me.lblUSFIELD4.Text = "Field 4"
        '
        'txtUSFIELD4
        '
        Me.txtUSFIELD4.BackColor = System.Drawing.Color.White
        Me.txtUSFIELD4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUSFIELD4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUSFIELD4.Location = New System.Drawing.Point(620, 166)
        Me.txtUSFIELD4.Name = "txtUSFIELD4"
        Me.txtUSFIELD4.Size = New System.Drawing.Size(128, 20)
        Me.txtUSFIELD4.TabIndex = 73
        Me.txtUSFIELD4.Text = ""
        '
        'lblUSCreatedBy
        '
        Me.lblUSCreatedBy.AutoSize = False
        Me.lblUSCreatedBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUSCreatedBy.Location = New System.Drawing.Point(8, 194)
        Me.lblUSCreatedBy.Name = "lblUSCreatedBy"
        Me.lblUSCreatedBy.Size = New System.Drawing.Size(102, 16)
        Me.lblUSCreatedBy.TabIndex = 74
        Me.lblUSCreatedBy.Text = "Created By"
        '
        'txtUSCreatedBy
        '
        Me.txtUSCreatedBy.BackColor = System.Drawing.Color.White
        Me.txtUSCreatedBy.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUSCreatedBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUSCreatedBy.Location = New System.Drawing.Point(112, 192)
        Me.txtUSCreatedBy.Name = "txtUSCreatedBy"
        Me.txtUSCreatedBy.Size = New System.Drawing.Size(128, 20)
        Me.txtUSCreatedBy.TabIndex = 75
        Me.txtUSCreatedBy.Text = ""
        '
        'lblUSCreatedAt
        '
        Me.lblUSCreatedAt.AutoSize = False
        Me.lblUSCreatedAt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUSCreatedAt.Location = New System.Drawing.Point(262, 194)
        Me.lblUSCreatedAt.Name = "lblUSCreatedAt"
        Me.lblUSCreatedAt.Size = New System.Drawing.Size(102, 16)
        Me.lblUSCreatedAt.TabIndex = 76
        Me.lblUSCreatedAt.Text = "Created At"
        '
        'dtpUSCreatedAt
        '
        Me.dtpUSCreatedAt.CustomFormat = "dd/MM/yyyy HH:mm:ss"
        Me.dtpUSCreatedAt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.dtpUSCreatedAt.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpUSCreatedAt.Location = New System.Drawing.Point(366, 192)
        Me.dtpUSCreatedAt.Name = "dtpUSCreatedAt"
        Me.dtpUSCreatedAt.Size = New System.Drawing.Size(128, 20)
        Me.dtpUSCreatedAt.TabIndex = 77
        '
        'lblUSROWSTATE
        '
        Me.lblUSROWSTATE.AutoSize = False
        Me.lblUSROWSTATE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUSROWSTATE.Location = New System.Drawing.Point(516, 194)
        Me.lblUSROWSTATE.Name = "lblUSROWSTATE"
        Me.lblUSROWSTATE.Size = New System.Drawing.Size(102, 16)
        Me.lblUSROWSTATE.TabIndex = 78
        Me.lblUSROWSTATE.Text = "Row State"
        '
        'txtUSROWSTATE
        '
        Me.txtUSROWSTATE.BackColor = System.Drawing.Color.White
        Me.txtUSROWSTATE.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUSROWSTATE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUSROWSTATE.Location = New System.Drawing.Point(620, 192)
        Me.txtUSROWSTATE.Name = "txtUSROWSTATE"
        Me.txtUSROWSTATE.Size = New System.Drawing.Size(128, 20)
        Me.txtUSROWSTATE.TabIndex = 79
        Me.txtUSROWSTATE.Text = ""
        '
        'lblUSLastUpdatedBy
        '
        Me.lblUSLastUpdatedBy.AutoSize = False
        Me.lblUSLastUpdatedBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUSLastUpdatedBy.Location = New System.Drawing.Point(8, 220)
        Me.lblUSLastUpdatedBy.Name = "lblUSLastUpdatedBy"
        Me.lblUSLastUpdatedBy.Size = New System.Drawing.Size(102, 16)
        Me.lblUSLastUpdatedBy.TabIndex = 80
        Me.lblUSLastUpdatedBy.Text = "Last Updated By"
        '
        'txtUSLastUpdatedBy
        '
        Me.txtUSLastUpdatedBy.BackColor = System.Drawing.Color.White
        Me.txtUSLastUpdatedBy.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUSLastUpdatedBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUSLastUpdatedBy.Location = New System.Drawing.Point(112, 218)
        Me.txtUSLastUpdatedBy.Name = "txtUSLastUpdatedBy"
        Me.txtUSLastUpdatedBy.Size = New System.Drawing.Size(128, 20)
        Me.txtUSLastUpdatedBy.TabIndex = 81
        Me.txtUSLastUpdatedBy.Text = ""
        '
        'lblUSLastUpdatedAt
        '
        Me.lblUSLastUpdatedAt.AutoSize = False
        Me.lblUSLastUpdatedAt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUSLastUpdatedAt.Location = New System.Drawing.Point(262, 220)
        Me.lblUSLastUpdatedAt.Name = "lblUSLastUpdatedAt"
        Me.lblUSLastUpdatedAt.Size = New System.Drawing.Size(102, 16)
        Me.lblUSLastUpdatedAt.TabIndex = 82
        Me.lblUSLastUpdatedAt.Text = "Last Updated At"
        '
        'dtpUSLastUpdatedAt
        '
        Me.dtpUSLastUpdatedAt.CustomFormat = "dd/MM/yyyy HH:mm:ss"
        Me.dtpUSLastUpdatedAt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.dtpUSLastUpdatedAt.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpUSLastUpdatedAt.Location = New System.Drawing.Point(366, 218)
        Me.dtpUSLastUpdatedAt.Name = "dtpUSLastUpdatedAt"
        Me.dtpUSLastUpdatedAt.Size = New System.Drawing.Size(128, 20)
        Me.dtpUSLastUpdatedAt.TabIndex = 83
        '
        'btnSearchUser
        '
        Me.btnSearchUser.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSearchUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSearchUser.Location = New System.Drawing.Point(216, 36)
        Me.btnSearchUser.Name = "btnSearchUser"
        Me.btnSearchUser.Size = New System.Drawing.Size(24, 20)
        Me.btnSearchUser.TabIndex = 84
        Me.btnSearchUser.Text = "..."
        '
        'txtTrdCode
        '
        Me.txtTrdCode.BackColor = System.Drawing.Color.White
        Me.txtTrdCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTrdCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtTrdCode.Location = New System.Drawing.Point(196, 62)
        Me.txtTrdCode.Name = "txtTrdCode"
        Me.txtTrdCode.Size = New System.Drawing.Size(44, 20)
        Me.txtTrdCode.TabIndex = 85
        Me.txtTrdCode.Text = ""
        Me.txtTrdCode.Visible = False
        '
        'lblMandatory1
        '
        Me.lblMandatory1.AutoSize = False
        Me.lblMandatory1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMandatory1.Location = New System.Drawing.Point(241, 64)
        Me.lblMandatory1.Name = "lblMandatory1"
        Me.lblMandatory1.Size = New System.Drawing.Size(8, 16)
        Me.lblMandatory1.TabIndex = 86
        Me.lblMandatory1.Text = "*"
        Me.lblMandatory1.ForeColor = System.Drawing.Color.Red
        '
        'lblMandatory2
        '
        Me.lblMandatory2.AutoSize = False
        Me.lblMandatory2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMandatory2.Location = New System.Drawing.Point(495, 64)
        Me.lblMandatory2.Name = "lblMandatory2"
        Me.lblMandatory2.Size = New System.Drawing.Size(8, 16)
        Me.lblMandatory2.TabIndex = 87
        Me.lblMandatory2.Text = "*"
        Me.lblMandatory2.ForeColor = System.Drawing.Color.Red
        '
        'lblMandatory3
        '
        Me.lblMandatory3.AutoSize = False
        Me.lblMandatory3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMandatory3.Location = New System.Drawing.Point(749, 90)
        Me.lblMandatory3.Name = "lblMandatory3"
        Me.lblMandatory3.Size = New System.Drawing.Size(8, 16)
        Me.lblMandatory3.TabIndex = 88
        Me.lblMandatory3.Text = "*"
        Me.lblMandatory3.ForeColor = System.Drawing.Color.Red
        '
        'grpUSFlags
        '
        Me.grpUSFlags.Name = "grpUSFlags"
        Me.grpUSFlags.TabIndex = 89
        Me.grpUSFlags.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpUSFlags.Location = New System.Drawing.Point(8, 248)
        Me.grpUSFlags.Size = New System.Drawing.Size(744, 250)
        Me.grpUSFlags.Text = "Flags"
        Me.grpUSFlags.Controls.Add(Me.chkLoginWeb)
        Me.grpUSFlags.Controls.Add(Me.chkLoginThickClient)
        Me.grpUSFlags.Controls.Add(Me.chkLoginMobile)
        Me.grpUSFlags.Controls.Add(Me.chkChangePassword)
        Me.grpUSFlags.Controls.Add(Me.chkChangeTransactionalPassword)
        Me.grpUSFlags.Controls.Add(Me.chkOrderApproval)
        Me.grpUSFlags.Controls.Add(Me.chkExceedLimits)
        Me.grpUSFlags.Controls.Add(Me.chkSpeculativeUser)
        Me.grpUSFlags.Controls.Add(Me.chkAllowCredit)
        Me.grpUSFlags.Controls.Add(Me.chkMobileCredit)
        Me.grpUSFlags.Controls.Add(Me.chkSeperateDepost)
        Me.grpUSFlags.Controls.Add(Me.chkExpirePassword)
        Me.grpUSFlags.Controls.Add(Me.chkExpireTransactionPassword)
        Me.grpUSFlags.Controls.Add(Me.chkExpireMobilePassword)
        Me.grpUSFlags.Controls.Add(Me.chkAllowFetchFromServer)
        Me.grpUSFlags.Controls.Add(Me.chkSendAllData)
        Me.grpUSFlags.Controls.Add(Me.chkEnableLDB)
        Me.grpUSFlags.Controls.Add(Me.chkCheckGroupMargin)
        Me.grpUSFlags.Controls.Add(Me.chkInstitutional)
        Me.grpUSFlags.Controls.Add(Me.chkProClient)
        Me.grpUSFlags.Controls.Add(Me.chkEnforceTradingRights)
        Me.grpUSFlags.Controls.Add(Me.chkAutoSquareOff)
        Me.grpUSFlags.Controls.Add(Me.chkBlockTradingOnMTMCutOff)
        Me.grpUSFlags.Controls.Add(Me.chkAllowTradeModify)
        Me.grpUSFlags.Controls.Add(Me.chkDontCheckDepositForUser)
        Me.grpUSFlags.Controls.Add(Me.chkInstitutionClient)
        Me.grpUSFlags.Controls.Add(Me.chkAllowBTST)
        Me.grpUSFlags.Controls.Add(Me.chkAllowOnlyCurrentMonthTrading)
        Me.grpUSFlags.Controls.Add(Me.chkExcludeFromSquareOff)
        Me.grpUSFlags.Controls.Add(Me.chkDontCheckDPForUser)
        Me.grpUSFlags.Controls.Add(Me.chkAllowExchangeAlert)
        Me.grpUSFlags.Controls.Add(Me.chkDisplayVELRORENPosotion)
        Me.grpUSFlags.Controls.Add(Me.grpEquity)
        Me.grpUSFlags.Controls.Add(Me.grpder)
        '
        'chkLoginWeb
        '
        Me.chkLoginWeb.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkLoginWeb.Location = New System.Drawing.Point(8, 18)
        Me.chkLoginWeb.Name = "chkLoginWeb"
        Me.chkLoginWeb.Size = New System.Drawing.Size(180, 20)
        Me.chkLoginWeb.TabIndex = 90
        Me.chkLoginWeb.Text = "Login Web"
        '
        'chkLoginThickClient
        '
        Me.chkLoginThickClient.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkLoginThickClient.Location = New System.Drawing.Point(8, 38)
        Me.chkLoginThickClient.Name = "chkLoginThickClient"
        Me.chkLoginThickClient.Size = New System.Drawing.Size(180, 20)
        Me.chkLoginThickClient.TabIndex = 91
        Me.chkLoginThickClient.Text = "Login Thick Client"
        '
        'chkLoginMobile
        '
        Me.chkLoginMobile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkLoginMobile.Location = New System.Drawing.Point(8, 58)
        Me.chkLoginMobile.Name = "chkLoginMobile"
        Me.chkLoginMobile.Size = New System.Drawing.Size(180, 20)
        Me.chkLoginMobile.TabIndex = 92
        Me.chkLoginMobile.Text = "Login Mobile"
        '
        'chkChangePassword
        '
        Me.chkChangePassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkChangePassword.Location = New System.Drawing.Point(8, 78)
        Me.chkChangePassword.Name = "chkChangePassword"
        Me.chkChangePassword.Size = New System.Drawing.Size(180, 20)
        Me.chkChangePassword.TabIndex = 93
        Me.chkChangePassword.Text = "Change Password"
        '
        'chkChangeTransactionalPassword
        '
        Me.chkChangeTransactionalPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkChangeTransactionalPassword.Location = New System.Drawing.Point(8, 98)
        Me.chkChangeTransactionalPassword.Name = "chkChangeTransactionalPassword"
        Me.chkChangeTransactionalPassword.Size = New System.Drawing.Size(180, 20)
        Me.chkChangeTransactionalPassword.TabIndex = 94
        Me.chkChangeTransactionalPassword.Text = "Change Transaction Password"
        '
        'chkOrderApproval
        '
        Me.chkOrderApproval.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkOrderApproval.Location = New System.Drawing.Point(8, 118)
        Me.chkOrderApproval.Name = "chkOrderApproval"
        Me.chkOrderApproval.Size = New System.Drawing.Size(180, 20)
        Me.chkOrderApproval.TabIndex = 95
        Me.chkOrderApproval.Text = "Order Approval"
        '
        'chkExceedLimits
        '
        Me.chkExceedLimits.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkExceedLimits.Location = New System.Drawing.Point(8, 138)
        Me.chkExceedLimits.Name = "chkExceedLimits"
        Me.chkExceedLimits.Size = New System.Drawing.Size(180, 20)
        Me.chkExceedLimits.TabIndex = 96
        Me.chkExceedLimits.Text = "Exceed Limits"
        '
        'chkSpeculativeUser
        '
        Me.chkSpeculativeUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkSpeculativeUser.Location = New System.Drawing.Point(8, 158)
        Me.chkSpeculativeUser.Name = "chkSpeculativeUser"
        Me.chkSpeculativeUser.Size = New System.Drawing.Size(180, 20)
        Me.chkSpeculativeUser.TabIndex = 97
        Me.chkSpeculativeUser.Text = "Speculative User"
        '
        'chkAllowCredit
        '
        Me.chkAllowCredit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkAllowCredit.Location = New System.Drawing.Point(8, 178)
        Me.chkAllowCredit.Name = "chkAllowCredit"
        Me.chkAllowCredit.Size = New System.Drawing.Size(180, 20)
        Me.chkAllowCredit.TabIndex = 98
        Me.chkAllowCredit.Text = "Allow Credit"
        '
        'chkMobileCredit
        '
        Me.chkMobileCredit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkMobileCredit.Location = New System.Drawing.Point(8, 198)
        Me.chkMobileCredit.Name = "chkMobileCredit"
        Me.chkMobileCredit.Size = New System.Drawing.Size(180, 20)
        Me.chkMobileCredit.TabIndex = 99
        Me.chkMobileCredit.Text = "Mobile Credit"
        '
        'chkSeperateDepost
        '
        Me.chkSeperateDepost.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkSeperateDepost.Location = New System.Drawing.Point(8, 218)
        Me.chkSeperateDepost.Name = "chkSeperateDepost"
        Me.chkSeperateDepost.Size = New System.Drawing.Size(180, 20)
        Me.chkSeperateDepost.TabIndex = 100
        Me.chkSeperateDepost.Text = "Separate Deposit"
        '
        'chkExpirePassword
        '
        Me.chkExpirePassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkExpirePassword.Location = New System.Drawing.Point(190, 18)
        Me.chkExpirePassword.Name = "chkExpirePassword"
        Me.chkExpirePassword.Size = New System.Drawing.Size(180, 20)
        Me.chkExpirePassword.TabIndex = 101
        Me.chkExpirePassword.Text = "Expire Password"
        '
        'chkExpireTransactionPassword
        '
        Me.chkExpireTransactionPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkExpireTransactionPassword.Location = New System.Drawing.Point(190, 38)
        Me.chkExpireTransactionPassword.Name = "chkExpireTransactionPassword"
        Me.chkExpireTransactionPassword.Size = New System.Drawing.Size(180, 20)
        Me.chkExpireTransactionPassword.TabIndex = 102
        Me.chkExpireTransactionPassword.Text = "Expire Transaction Password"
        '
        'chkExpireMobilePassword
        '
        Me.chkExpireMobilePassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkExpireMobilePassword.Location = New System.Drawing.Point(190, 58)
        Me.chkExpireMobilePassword.Name = "chkExpireMobilePassword"
        Me.chkExpireMobilePassword.Size = New System.Drawing.Size(180, 20)
        Me.chkExpireMobilePassword.TabIndex = 103
        Me.chkExpireMobilePassword.Text = "Expire Mobile Password"
        '
        'chkAllowFetchFromServer
        '
        Me.chkAllowFetchFromServer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkAllowFetchFromServer.Location = New System.Drawing.Point(190, 78)
        Me.chkAllowFetchFromServer.Name = "chkAllowFetchFromServer"
        Me.chkAllowFetchFromServer.Size = New System.Drawing.Size(180, 20)
        Me.chkAllowFetchFromServer.TabIndex = 104
        Me.chkAllowFetchFromServer.Text = "Allow Fetch From Server"
        '
        'chkSendAllData
        '
        Me.chkSendAllData.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkSendAllData.Location = New System.Drawing.Point(190, 98)
        Me.chkSendAllData.Name = "chkSendAllData"
        Me.chkSendAllData.Size = New System.Drawing.Size(180, 20)
        Me.chkSendAllData.TabIndex = 105
        Me.chkSendAllData.Text = "Send All Data"
        '
        'chkEnableLDB
        '
        Me.chkEnableLDB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkEnableLDB.Location = New System.Drawing.Point(190, 118)
        Me.chkEnableLDB.Name = "chkEnableLDB"
        Me.chkEnableLDB.Size = New System.Drawing.Size(180, 20)
        Me.chkEnableLDB.TabIndex = 106
        Me.chkEnableLDB.Text = "Enable LDB"
        '
        'chkCheckGroupMargin
        '
        Me.chkCheckGroupMargin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkCheckGroupMargin.Location = New System.Drawing.Point(190, 138)
        Me.chkCheckGroupMargin.Name = "chkCheckGroupMargin"
        Me.chkCheckGroupMargin.Size = New System.Drawing.Size(180, 20)
        Me.chkCheckGroupMargin.TabIndex = 107
        Me.chkCheckGroupMargin.Text = "Check Group Margin"
        '
        'chkInstitutional
        '
        Me.chkInstitutional.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkInstitutional.Location = New System.Drawing.Point(190, 158)
        Me.chkInstitutional.Name = "chkInstitutional"
        Me.chkInstitutional.Size = New System.Drawing.Size(180, 20)
        Me.chkInstitutional.TabIndex = 108
        Me.chkInstitutional.Text = "Institutional"
        '
        'chkProClient
        '
        Me.chkProClient.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkProClient.Location = New System.Drawing.Point(190, 178)
        Me.chkProClient.Name = "chkProClient"
        Me.chkProClient.Size = New System.Drawing.Size(180, 20)
        Me.chkProClient.TabIndex = 109
        Me.chkProClient.Text = "Pro Client"
        '
        'chkEnforceTradingRights
        '
        Me.chkEnforceTradingRights.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkEnforceTradingRights.Location = New System.Drawing.Point(190, 198)
        Me.chkEnforceTradingRights.Name = "chkEnforceTradingRights"
        Me.chkEnforceTradingRights.Size = New System.Drawing.Size(180, 20)
        Me.chkEnforceTradingRights.TabIndex = 110
        Me.chkEnforceTradingRights.Text = "Enforce Trading Rights"
        '
        'chkAutoSquareOff
        '
        Me.chkAutoSquareOff.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkAutoSquareOff.Location = New System.Drawing.Point(190, 218)
        Me.chkAutoSquareOff.Name = "chkAutoSquareOff"
        Me.chkAutoSquareOff.Size = New System.Drawing.Size(180, 20)
        Me.chkAutoSquareOff.TabIndex = 111
        Me.chkAutoSquareOff.Text = "Auto Square Off"
        '
        'chkBlockTradingOnMTMCutOff
        '
        Me.chkBlockTradingOnMTMCutOff.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkBlockTradingOnMTMCutOff.Location = New System.Drawing.Point(372, 18)
        Me.chkBlockTradingOnMTMCutOff.Name = "chkBlockTradingOnMTMCutOff"
        Me.chkBlockTradingOnMTMCutOff.Size = New System.Drawing.Size(180, 20)
        Me.chkBlockTradingOnMTMCutOff.TabIndex = 112
        Me.chkBlockTradingOnMTMCutOff.Text = "Block Trading On MTM Cut Off"
        '
        'chkAllowTradeModify
        '
        Me.chkAllowTradeModify.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkAllowTradeModify.Location = New System.Drawing.Point(372, 38)
        Me.chkAllowTradeModify.Name = "chkAllowTradeModify"
        Me.chkAllowTradeModify.Size = New System.Drawing.Size(180, 20)
        Me.chkAllowTradeModify.TabIndex = 113
        Me.chkAllowTradeModify.Text = "Allow Trade Modify"
        '
        'chkDontCheckDepositForUser
        '
        Me.chkDontCheckDepositForUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkDontCheckDepositForUser.Location = New System.Drawing.Point(372, 58)
        Me.chkDontCheckDepositForUser.Name = "chkDontCheckDepositForUser"
        Me.chkDontCheckDepositForUser.Size = New System.Drawing.Size(180, 20)
        Me.chkDontCheckDepositForUser.TabIndex = 114
        Me.chkDontCheckDepositForUser.Text = "Don't Check Deposit"
        '
        'chkInstitutionClient
        '
        Me.chkInstitutionClient.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkInstitutionClient.Location = New System.Drawing.Point(372, 78)
        Me.chkInstitutionClient.Name = "chkInstitutionClient"
        Me.chkInstitutionClient.Size = New System.Drawing.Size(180, 20)
        Me.chkInstitutionClient.TabIndex = 115
        Me.chkInstitutionClient.Text = "Institution Client"
        Me.chkInstitutionClient.Visible = False
        '
        'chkAllowBTST
        '
        Me.chkAllowBTST.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkAllowBTST.Location = New System.Drawing.Point(372, 98)
        Me.chkAllowBTST.Name = "chkAllowBTST"
        Me.chkAllowBTST.Size = New System.Drawing.Size(180, 20)
        Me.chkAllowBTST.TabIndex = 116
        Me.chkAllowBTST.Text = "Allow BTST"
        '
        'chkAllowOnlyCurrentMonthTrading
        '
        Me.chkAllowOnlyCurrentMonthTrading.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkAllowOnlyCurrentMonthTrading.Location = New System.Drawing.Point(372, 118)
        Me.chkAllowOnlyCurrentMonthTrading.Name = "chkAllowOnlyCurrentMonthTrading"
        Me.chkAllowOnlyCurrentMonthTrading.Size = New System.Drawing.Size(180, 20)
        Me.chkAllowOnlyCurrentMonthTrading.TabIndex = 117
        Me.chkAllowOnlyCurrentMonthTrading.Text = "Only Current Month Trading"
        '
        'chkExcludeFromSquareOff
        '
        Me.chkExcludeFromSquareOff.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkExcludeFromSquareOff.Location = New System.Drawing.Point(372, 138)
        Me.chkExcludeFromSquareOff.Name = "chkExcludeFromSquareOff"
        Me.chkExcludeFromSquareOff.Size = New System.Drawing.Size(180, 20)
        Me.chkExcludeFromSquareOff.TabIndex = 118
        Me.chkExcludeFromSquareOff.Text = "Exclude From Square Off"
        '
        'chkDontCheckDPForUser
        '
        Me.chkDontCheckDPForUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkDontCheckDPForUser.Location = New System.Drawing.Point(372, 158)
        Me.chkDontCheckDPForUser.Name = "chkDontCheckDPForUser"
        Me.chkDontCheckDPForUser.Size = New System.Drawing.Size(180, 20)
        Me.chkDontCheckDPForUser.TabIndex = 119
        Me.chkDontCheckDPForUser.Text = "Don't Check DP"
        '
        'chkAllowExchangeAlert
        '
        Me.chkAllowExchangeAlert.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkAllowExchangeAlert.Location = New System.Drawing.Point(372, 178)
        Me.chkAllowExchangeAlert.Name = "chkAllowExchangeAlert"
        Me.chkAllowExchangeAlert.Size = New System.Drawing.Size(180, 20)
        Me.chkAllowExchangeAlert.TabIndex = 120
        Me.chkAllowExchangeAlert.Text = "Allow Exchange Alert"
        '
        'chkDisplayVELRORENPosotion
        '
        Me.chkDisplayVELRORENPosotion.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkDisplayVELRORENPosotion.Location = New System.Drawing.Point(372, 198)
        Me.chkDisplayVELRORENPosotion.Name = "chkDisplayVELRORENPosotion"
        Me.chkDisplayVELRORENPosotion.Size = New System.Drawing.Size(180, 20)
        Me.chkDisplayVELRORENPosotion.TabIndex = 121
        Me.chkDisplayVELRORENPosotion.Text = "Display VELROREN Position"
        '
        'grpEquity
        '
        Me.grpEquity.Name = "grpEquity"
        Me.grpEquity.TabIndex = 122
        Me.grpEquity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpEquity.Location = New System.Drawing.Point(556, 14)
        Me.grpEquity.Size = New System.Drawing.Size(180, 86)
        Me.grpEquity.Text = "Equity Margin"
        Me.grpEquity.Controls.Add(Me.chkUseVarMargin)
        Me.grpEquity.Controls.Add(Me.chkUseUserMargin)
        Me.grpEquity.Controls.Add(Me.chkUseHighestMargin)
        '
        'chkUseVarMargin
        '
        Me.chkUseVarMargin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkUseVarMargin.Location = New System.Drawing.Point(8, 16)
        Me.chkUseVarMargin.Name = "chkUseVarMargin"
        Me.chkUseVarMargin.Size = New System.Drawing.Size(165, 20)
        Me.chkUseVarMargin.TabIndex = 123
        Me.chkUseVarMargin.Text = "Use VaR Margin"
        '
        'chkUseUserMargin
        '
        Me.chkUseUserMargin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkUseUserMargin.Location = New System.Drawing.Point(8, 38)
        Me.chkUseUserMargin.Name = "chkUseUserMargin"
        Me.chkUseUserMargin.Size = New System.Drawing.Size(165, 20)
        Me.chkUseUserMargin.TabIndex = 124
        Me.chkUseUserMargin.Text = "Use User Margin"
        '
        'chkUseHighestMargin
        '
        Me.chkUseHighestMargin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkUseHighestMargin.Location = New System.Drawing.Point(8, 60)
        Me.chkUseHighestMargin.Name = "chkUseHighestMargin"
        Me.chkUseHighestMargin.Size = New System.Drawing.Size(165, 20)
        Me.chkUseHighestMargin.TabIndex = 125
        Me.chkUseHighestMargin.Text = "Use Highest Margin"
        '
        'grpder
        '
        Me.grpder.Name = "grpder"
        Me.grpder.TabIndex = 126
        Me.grpder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpder.Location = New System.Drawing.Point(556, 106)
        Me.grpder.Size = New System.Drawing.Size(180, 86)
        Me.grpder.Text = "Derivative Margin"
        Me.grpder.Controls.Add(Me.chkUseSpanMargin)
        Me.grpder.Controls.Add(Me.chkUseSpanExposure)
        Me.grpder.Controls.Add(Me.rdoUserMarginDer)
        '
        'chkUseSpanMargin
        '
        Me.chkUseSpanMargin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkUseSpanMargin.Location = New System.Drawing.Point(8, 16)
        Me.chkUseSpanMargin.Name = "chkUseSpanMargin"
        Me.chkUseSpanMargin.Size = New System.Drawing.Size(165, 20)
        Me.chkUseSpanMargin.TabIndex = 127
        Me.chkUseSpanMargin.Text = "Use Span Margin"
        '
        'chkUseSpanExposure
        '
        Me.chkUseSpanExposure.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkUseSpanExposure.Location = New System.Drawing.Point(8, 38)
        Me.chkUseSpanExposure.Name = "chkUseSpanExposure"
        Me.chkUseSpanExposure.Size = New System.Drawing.Size(165, 20)
        Me.chkUseSpanExposure.TabIndex = 128
        Me.chkUseSpanExposure.Text = "Use Span + Exposure"
        '
        'rdoUserMarginDer
        '
        Me.rdoUserMarginDer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.rdoUserMarginDer.Location = New System.Drawing.Point(8, 60)
        Me.rdoUserMarginDer.Name = "rdoUserMarginDer"
        Me.rdoUserMarginDer.Size = New System.Drawing.Size(165, 20)
        Me.rdoUserMarginDer.TabIndex = 129
        Me.rdoUserMarginDer.Text = "Use User Margin"
        '
        'btnAddUser
        '
        Me.btnAddUser.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAddUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnAddUser.Location = New System.Drawing.Point(8, 506)
        Me.btnAddUser.Name = "btnAddUser"
        Me.btnAddUser.Size = New System.Drawing.Size(70, 22)
        Me.btnAddUser.TabIndex = 130
        Me.btnAddUser.Text = "&Add"
        '
        'btnEditUser
        '
        Me.btnEditUser.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnEditUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnEditUser.Location = New System.Drawing.Point(84, 506)
        Me.btnEditUser.Name = "btnEditUser"
        Me.btnEditUser.Size = New System.Drawing.Size(70, 22)
        Me.btnEditUser.TabIndex = 131
        Me.btnEditUser.Text = "&Edit"
        '
        'btnSaveUser
        '
        Me.btnSaveUser.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSaveUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSaveUser.Location = New System.Drawing.Point(160, 506)
        Me.btnSaveUser.Name = "btnSaveUser"
        Me.btnSaveUser.Size = New System.Drawing.Size(70, 22)
        Me.btnSaveUser.TabIndex = 132
        Me.btnSaveUser.Text = "&Save"
        '
        'btnCancel
        '
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCancel.Location = New System.Drawing.Point(236, 506)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(70, 22)
        Me.btnCancel.TabIndex = 133
        Me.btnCancel.Text = "&Cancel"
        '
        'btnSetDefaultMW
        '
        Me.btnSetDefaultMW.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSetDefaultMW.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSetDefaultMW.Location = New System.Drawing.Point(312, 506)
        Me.btnSetDefaultMW.Name = "btnSetDefaultMW"
        Me.btnSetDefaultMW.Size = New System.Drawing.Size(120, 22)
        Me.btnSetDefaultMW.TabIndex = 134
        Me.btnSetDefaultMW.Text = "Set Default &MW"
        '
        'btnClose
        '
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnClose.Location = New System.Drawing.Point(438, 506)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(70, 22)
        Me.btnClose.TabIndex = 135
        Me.btnClose.Text = "Cl&ose"
        '
        'lblADType
        '
        Me.lblADType.AutoSize = False
        Me.lblADType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblADType.Location = New System.Drawing.Point(8, 12)
        Me.lblADType.Name = "lblADType"
        Me.lblADType.Size = New System.Drawing.Size(108, 16)
        Me.lblADType.TabIndex = 136
        Me.lblADType.Text = "Address Type"
        '
        'cboADType
        '
        Me.cboADType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboADType.Location = New System.Drawing.Point(120, 10)
        Me.cboADType.Name = "cboADType"
        Me.cboADType.Size = New System.Drawing.Size(200, 21)
        Me.cboADType.TabIndex = 137
        '
        'lblADEntityType
        '
        Me.lblADEntityType.AutoSize = False
        Me.lblADEntityType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblADEntityType.Location = New System.Drawing.Point(330, 12)
        Me.lblADEntityType.Name = "lblADEntityType"
        Me.lblADEntityType.Size = New System.Drawing.Size(108, 16)
        Me.lblADEntityType.TabIndex = 138
        Me.lblADEntityType.Text = "Entity Type"
        '
        'cboADEntityType
        '
        Me.cboADEntityType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboADEntityType.Location = New System.Drawing.Point(442, 10)
        Me.cboADEntityType.Name = "cboADEntityType"
        Me.cboADEntityType.Size = New System.Drawing.Size(200, 21)
        Me.cboADEntityType.TabIndex = 139
        '
        'lblADEntityId
        '
        Me.lblADEntityId.AutoSize = False
        Me.lblADEntityId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblADEntityId.Location = New System.Drawing.Point(8, 38)
        Me.lblADEntityId.Name = "lblADEntityId"
        Me.lblADEntityId.Size = New System.Drawing.Size(108, 16)
        Me.lblADEntityId.TabIndex = 140
        Me.lblADEntityId.Text = "Entity Id"
        '
        'txtADEntityId
        '
        Me.txtADEntityId.BackColor = System.Drawing.Color.White
        Me.txtADEntityId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADEntityId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADEntityId.Location = New System.Drawing.Point(120, 36)
        Me.txtADEntityId.Name = "txtADEntityId"
        Me.txtADEntityId.Size = New System.Drawing.Size(200, 20)
        Me.txtADEntityId.TabIndex = 141
        Me.txtADEntityId.Text = ""
        '
        'lblADLine1
        '
        Me.lblADLine1.AutoSize = False
        Me.lblADLine1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblADLine1.Location = New System.Drawing.Point(330, 38)
        Me.lblADLine1.Name = "lblADLine1"
        Me.lblADLine1.Size = New System.Drawing.Size(108, 16)
        Me.lblADLine1.TabIndex = 142
        Me.lblADLine1.Text = "Address Line 1"
        '
        'txtADLine1
        '
        Me.txtADLine1.BackColor = System.Drawing.Color.White
        Me.txtADLine1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADLine1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADLine1.Location = New System.Drawing.Point(442, 36)
        Me.txtADLine1.Name = "txtADLine1"
        Me.txtADLine1.Size = New System.Drawing.Size(200, 20)
        Me.txtADLine1.TabIndex = 143
        Me.txtADLine1.Text = ""
        '
        'lblADLine2
        '
        Me.lblADLine2.AutoSize = False
        Me.lblADLine2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblADLine2.Location = New System.Drawing.Point(8, 64)
        Me.lblADLine2.Name = "lblADLine2"
        Me.lblADLine2.Size = New System.Drawing.Size(108, 16)
        Me.lblADLine2.TabIndex = 144
        Me.lblADLine2.Text = "Address Line 2"
        '
        'txtADLine2
        '
        Me.txtADLine2.BackColor = System.Drawing.Color.White
        Me.txtADLine2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADLine2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADLine2.Location = New System.Drawing.Point(120, 62)
        Me.txtADLine2.Name = "txtADLine2"
        Me.txtADLine2.Size = New System.Drawing.Size(200, 20)
        Me.txtADLine2.TabIndex = 145
        Me.txtADLine2.Text = ""
        '
        'lblADLine3
        '
        Me.lblADLine3.AutoSize = False
        Me.lblADLine3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblADLine3.Location = New System.Drawing.Point(330, 64)
        Me.lblADLine3.Name = "lblADLine3"
        Me.lblADLine3.Size = New System.Drawing.Size(108, 16)
        Me.lblADLine3.TabIndex = 146
        Me.lblADLine3.Text = "Address Line 3"
        '
        'txtADLine3
        '
        Me.txtADLine3.BackColor = System.Drawing.Color.White
        Me.txtADLine3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADLine3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADLine3.Location = New System.Drawing.Point(442, 62)
        Me.txtADLine3.Name = "txtADLine3"
        Me.txtADLine3.Size = New System.Drawing.Size(200, 20)
        Me.txtADLine3.TabIndex = 147
        Me.txtADLine3.Text = ""
        '
        'lblADCity
        '
        Me.lblADCity.AutoSize = False
        Me.lblADCity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblADCity.Location = New System.Drawing.Point(8, 90)
        Me.lblADCity.Name = "lblADCity"
        Me.lblADCity.Size = New System.Drawing.Size(108, 16)
        Me.lblADCity.TabIndex = 148
        Me.lblADCity.Text = "City"
        '
        'txtADCity
        '
        Me.txtADCity.BackColor = System.Drawing.Color.White
        Me.txtADCity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADCity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADCity.Location = New System.Drawing.Point(120, 88)
        Me.txtADCity.Name = "txtADCity"
        Me.txtADCity.Size = New System.Drawing.Size(200, 20)
        Me.txtADCity.TabIndex = 149
        Me.txtADCity.Text = ""
        '
        'lblADState
        '
        Me.lblADState.AutoSize = False
        Me.lblADState.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblADState.Location = New System.Drawing.Point(330, 90)
        Me.lblADState.Name = "lblADState"
        Me.lblADState.Size = New System.Drawing.Size(108, 16)
        Me.lblADState.TabIndex = 150
        Me.lblADState.Text = "State"
        '
        'txtADState
        '
        Me.txtADState.BackColor = System.Drawing.Color.White
        Me.txtADState.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADState.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADState.Location = New System.Drawing.Point(442, 88)
        Me.txtADState.Name = "txtADState"
        Me.txtADState.Size = New System.Drawing.Size(200, 20)
        Me.txtADState.TabIndex = 151
        Me.txtADState.Text = ""
        '
        'lblADCountry
        '
        Me.lblADCountry.AutoSize = False
        Me.lblADCountry.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblADCountry.Location = New System.Drawing.Point(8, 116)
        Me.lblADCountry.Name = "lblADCountry"
        Me.lblADCountry.Size = New System.Drawing.Size(108, 16)
        Me.lblADCountry.TabIndex = 152
        Me.lblADCountry.Text = "Country"
        '
        'txtADCountry
        '
        Me.txtADCountry.BackColor = System.Drawing.Color.White
        Me.txtADCountry.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADCountry.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADCountry.Location = New System.Drawing.Point(120, 114)
        Me.txtADCountry.Name = "txtADCountry"
        Me.txtADCountry.Size = New System.Drawing.Size(200, 20)
        Me.txtADCountry.TabIndex = 153
        Me.txtADCountry.Text = ""
        '
        'lblADPinCode
        '
        Me.lblADPinCode.AutoSize = False
        Me.lblADPinCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblADPinCode.Location = New System.Drawing.Point(330, 116)
        Me.lblADPinCode.Name = "lblADPinCode"
        Me.lblADPinCode.Size = New System.Drawing.Size(108, 16)
        Me.lblADPinCode.TabIndex = 154
        Me.lblADPinCode.Text = "Pin Code"
        '
        'txtADPinCode
        '
        Me.txtADPinCode.BackColor = System.Drawing.Color.White
        Me.txtADPinCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADPinCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADPinCode.Location = New System.Drawing.Point(442, 114)
        Me.txtADPinCode.Name = "txtADPinCode"
        Me.txtADPinCode.Size = New System.Drawing.Size(200, 20)
        Me.txtADPinCode.TabIndex = 155
        Me.txtADPinCode.Text = ""
        '
        'lblADPhoneNumber
        '
        Me.lblADPhoneNumber.AutoSize = False
        Me.lblADPhoneNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblADPhoneNumber.Location = New System.Drawing.Point(8, 142)
        Me.lblADPhoneNumber.Name = "lblADPhoneNumber"
        Me.lblADPhoneNumber.Size = New System.Drawing.Size(108, 16)
        Me.lblADPhoneNumber.TabIndex = 156
        Me.lblADPhoneNumber.Text = "Phone Number"
        '
        'txtADPhoneNumber
        '
        Me.txtADPhoneNumber.BackColor = System.Drawing.Color.White
        Me.txtADPhoneNumber.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADPhoneNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADPhoneNumber.Location = New System.Drawing.Point(120, 140)
        Me.txtADPhoneNumber.Name = "txtADPhoneNumber"
        Me.txtADPhoneNumber.Size = New System.Drawing.Size(200, 20)
        Me.txtADPhoneNumber.TabIndex = 157
        Me.txtADPhoneNumber.Text = ""
        '
        'lblADFaxNumber
        '
        Me.lblADFaxNumber.AutoSize = False
        Me.lblADFaxNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblADFaxNumber.Location = New System.Drawing.Point(330, 142)
        Me.lblADFaxNumber.Name = "lblADFaxNumber"
        Me.lblADFaxNumber.Size = New System.Drawing.Size(108, 16)
        Me.lblADFaxNumber.TabIndex = 158
        Me.lblADFaxNumber.Text = "Fax Number"
        '
        'txtADFaxNumber
        '
        Me.txtADFaxNumber.BackColor = System.Drawing.Color.White
        Me.txtADFaxNumber.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADFaxNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADFaxNumber.Location = New System.Drawing.Point(442, 140)
        Me.txtADFaxNumber.Name = "txtADFaxNumber"
        Me.txtADFaxNumber.Size = New System.Drawing.Size(200, 20)
        Me.txtADFaxNumber.TabIndex = 159
        Me.txtADFaxNumber.Text = ""
        '
        'lblADEmail
        '
        Me.lblADEmail.AutoSize = False
        Me.lblADEmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblADEmail.Location = New System.Drawing.Point(8, 168)
        Me.lblADEmail.Name = "lblADEmail"
        Me.lblADEmail.Size = New System.Drawing.Size(108, 16)
        Me.lblADEmail.TabIndex = 160
        Me.lblADEmail.Text = "Email"
        '
        'txtADEmail
        '
        Me.txtADEmail.BackColor = System.Drawing.Color.White
        Me.txtADEmail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADEmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADEmail.Location = New System.Drawing.Point(120, 166)
        Me.txtADEmail.Name = "txtADEmail"
        Me.txtADEmail.Size = New System.Drawing.Size(200, 20)
        Me.txtADEmail.TabIndex = 161
        Me.txtADEmail.Text = ""
        '
        'txtADID
        '
        Me.txtADID.BackColor = System.Drawing.Color.White
        Me.txtADID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADID.Location = New System.Drawing.Point(8, 300)
        Me.txtADID.Name = "txtADID"
        Me.txtADID.Size = New System.Drawing.Size(16, 20)
        Me.txtADID.TabIndex = 162
        Me.txtADID.Text = ""
        Me.txtADID.Visible = False
        '
        'txtADROWSTATE
        '
        Me.txtADROWSTATE.BackColor = System.Drawing.Color.White
        Me.txtADROWSTATE.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADROWSTATE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADROWSTATE.Location = New System.Drawing.Point(28, 300)
        Me.txtADROWSTATE.Name = "txtADROWSTATE"
        Me.txtADROWSTATE.Size = New System.Drawing.Size(16, 20)
        Me.txtADROWSTATE.TabIndex = 163
        Me.txtADROWSTATE.Text = ""
        Me.txtADROWSTATE.Visible = False
        '
        'txtADCreatedBy
        '
        Me.txtADCreatedBy.BackColor = System.Drawing.Color.White
        Me.txtADCreatedBy.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADCreatedBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADCreatedBy.Location = New System.Drawing.Point(48, 300)
        Me.txtADCreatedBy.Name = "txtADCreatedBy"
        Me.txtADCreatedBy.Size = New System.Drawing.Size(16, 20)
        Me.txtADCreatedBy.TabIndex = 164
        Me.txtADCreatedBy.Text = ""
        Me.txtADCreatedBy.Visible = False
        '
        'txtADCreatedAt
        '
        Me.txtADCreatedAt.BackColor = System.Drawing.Color.White
        Me.txtADCreatedAt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADCreatedAt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADCreatedAt.Location = New System.Drawing.Point(68, 300)
        Me.txtADCreatedAt.Name = "txtADCreatedAt"
        Me.txtADCreatedAt.Size = New System.Drawing.Size(16, 20)
        Me.txtADCreatedAt.TabIndex = 165
        Me.txtADCreatedAt.Text = ""
        Me.txtADCreatedAt.Visible = False
        '
        'txtADLastUpdateBy
        '
        Me.txtADLastUpdateBy.BackColor = System.Drawing.Color.White
        Me.txtADLastUpdateBy.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADLastUpdateBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADLastUpdateBy.Location = New System.Drawing.Point(88, 300)
        Me.txtADLastUpdateBy.Name = "txtADLastUpdateBy"
        Me.txtADLastUpdateBy.Size = New System.Drawing.Size(16, 20)
        Me.txtADLastUpdateBy.TabIndex = 166
        Me.txtADLastUpdateBy.Text = ""
        Me.txtADLastUpdateBy.Visible = False
        '
        'txtADLastUpdatedAt
        '
        Me.txtADLastUpdatedAt.BackColor = System.Drawing.Color.White
        Me.txtADLastUpdatedAt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADLastUpdatedAt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADLastUpdatedAt.Location = New System.Drawing.Point(108, 300)
        Me.txtADLastUpdatedAt.Name = "txtADLastUpdatedAt"
        Me.txtADLastUpdatedAt.Size = New System.Drawing.Size(16, 20)
        Me.txtADLastUpdatedAt.TabIndex = 167
        Me.txtADLastUpdatedAt.Text = ""
        Me.txtADLastUpdatedAt.Visible = False
        '
        'txtADFIELD1
        '
        Me.txtADFIELD1.BackColor = System.Drawing.Color.White
        Me.txtADFIELD1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADFIELD1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADFIELD1.Location = New System.Drawing.Point(128, 300)
        Me.txtADFIELD1.Name = "txtADFIELD1"
        Me.txtADFIELD1.Size = New System.Drawing.Size(16, 20)
        Me.txtADFIELD1.TabIndex = 168
        Me.txtADFIELD1.Text = ""
        Me.txtADFIELD1.Visible = False
        '
        'txtADFIELD2
        '
        Me.txtADFIELD2.BackColor = System.Drawing.Color.White
        Me.txtADFIELD2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADFIELD2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADFIELD2.Location = New System.Drawing.Point(148, 300)
        Me.txtADFIELD2.Name = "txtADFIELD2"
        Me.txtADFIELD2.Size = New System.Drawing.Size(16, 20)
        Me.txtADFIELD2.TabIndex = 169
        Me.txtADFIELD2.Text = ""
        Me.txtADFIELD2.Visible = False
        '
        'txtADFIELD3
        '
        Me.txtADFIELD3.BackColor = System.Drawing.Color.White
        Me.txtADFIELD3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADFIELD3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADFIELD3.Location = New System.Drawing.Point(168, 300)
        Me.txtADFIELD3.Name = "txtADFIELD3"
        Me.txtADFIELD3.Size = New System.Drawing.Size(16, 20)
        Me.txtADFIELD3.TabIndex = 170
        Me.txtADFIELD3.Text = ""
        Me.txtADFIELD3.Visible = False
        '
        'txtADFIELD4
        '
        Me.txtADFIELD4.BackColor = System.Drawing.Color.White
        Me.txtADFIELD4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADFIELD4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADFIELD4.Location = New System.Drawing.Point(188, 300)
        Me.txtADFIELD4.Name = "txtADFIELD4"
        Me.txtADFIELD4.Size = New System.Drawing.Size(16, 20)
        Me.txtADFIELD4.TabIndex = 171
        Me.txtADFIELD4.Text = ""
        Me.txtADFIELD4.Visible = False
        '
        'btnAddAddress
        '
        Me.btnAddAddress.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAddAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnAddAddress.Location = New System.Drawing.Point(8, 200)
        Me.btnAddAddress.Name = "btnAddAddress"
        Me.btnAddAddress.Size = New System.Drawing.Size(80, 22)
        Me.btnAddAddress.TabIndex = 172
        Me.btnAddAddress.Text = "&Add"
        '
        'btnEditAddress
        '
        Me.btnEditAddress.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnEditAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnEditAddress.Location = New System.Drawing.Point(94, 200)
        Me.btnEditAddress.Name = "btnEditAddress"
        Me.btnEditAddress.Size = New System.Drawing.Size(80, 22)
        Me.btnEditAddress.TabIndex = 173
        Me.btnEditAddress.Text = "&Edit"
        '
        'btnSaveAddress
        '
        Me.btnSaveAddress.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSaveAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSaveAddress.Location = New System.Drawing.Point(180, 200)
        Me.btnSaveAddress.Name = "btnSaveAddress"
        Me.btnSaveAddress.Size = New System.Drawing.Size(80, 22)
        Me.btnSaveAddress.TabIndex = 174
        Me.btnSaveAddress.Text = "&Save"
        '
        'btnCancelUserAddress
        '
        Me.btnCancelUserAddress.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancelUserAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCancelUserAddress.Location = New System.Drawing.Point(266, 200)
        Me.btnCancelUserAddress.Name = "btnCancelUserAddress"
        Me.btnCancelUserAddress.Size = New System.Drawing.Size(80, 22)
        Me.btnCancelUserAddress.TabIndex = 175
        Me.btnCancelUserAddress.Text = "&Cancel"
        '
        'btnCloseAddress
        '
        Me.btnCloseAddress.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCloseAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCloseAddress.Location = New System.Drawing.Point(352, 200)
        Me.btnCloseAddress.Name = "btnCloseAddress"
        Me.btnCloseAddress.Size = New System.Drawing.Size(80, 22)
        Me.btnCloseAddress.TabIndex = 176
        Me.btnCloseAddress.Text = "Cl&ose"
        '
        'Label1
        '
        Me.Label1.AutoSize = False
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label1.Location = New System.Drawing.Point(8, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(108, 16)
        Me.Label1.TabIndex = 177
        Me.Label1.Text = "Address Type"
        '
        'cboADType1
        '
        Me.cboADType1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboADType1.Location = New System.Drawing.Point(120, 10)
        Me.cboADType1.Name = "cboADType1"
        Me.cboADType1.Size = New System.Drawing.Size(200, 21)
        Me.cboADType1.TabIndex = 178
        '
        'Label2
        '
        Me.Label2.AutoSize = False
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label2.Location = New System.Drawing.Point(330, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(108, 16)
        Me.Label2.TabIndex = 179
        Me.Label2.Text = "Entity Type"
        '
        'cboADEntityType1
        '
        Me.cboADEntityType1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboADEntityType1.Location = New System.Drawing.Point(442, 10)
        Me.cboADEntityType1.Name = "cboADEntityType1"
        Me.cboADEntityType1.Size = New System.Drawing.Size(200, 21)
        Me.cboADEntityType1.TabIndex = 180
        '
        'lblADEntityId1
        '
        Me.lblADEntityId1.AutoSize = False
        Me.lblADEntityId1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblADEntityId1.Location = New System.Drawing.Point(8, 38)
        Me.lblADEntityId1.Name = "lblADEntityId1"
        Me.lblADEntityId1.Size = New System.Drawing.Size(108, 16)
        Me.lblADEntityId1.TabIndex = 181
        Me.lblADEntityId1.Text = "Entity Id"
        '
        'txtADEntityId1
        '
        Me.txtADEntityId1.BackColor = System.Drawing.Color.White
        Me.txtADEntityId1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADEntityId1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADEntityId1.Location = New System.Drawing.Point(120, 36)
        Me.txtADEntityId1.Name = "txtADEntityId1"
        Me.txtADEntityId1.Size = New System.Drawing.Size(200, 20)
        Me.txtADEntityId1.TabIndex = 182
        Me.txtADEntityId1.Text = ""
        '
        'Label3
        '
        Me.Label3.AutoSize = False
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label3.Location = New System.Drawing.Point(330, 38)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(108, 16)
        Me.Label3.TabIndex = 183
        Me.Label3.Text = "Address Line 1"
        '
        'txtADLine11
        '
        Me.txtADLine11.BackColor = System.Drawing.Color.White
        Me.txtADLine11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADLine11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADLine11.Location = New System.Drawing.Point(442, 36)
        Me.txtADLine11.Name = "txtADLine11"
        Me.txtADLine11.Size = New System.Drawing.Size(200, 20)
        Me.txtADLine11.TabIndex = 184
        Me.txtADLine11.Text = ""
        '
        'Label4
        '
        Me.Label4.AutoSize = False
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label4.Location = New System.Drawing.Point(8, 64)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(108, 16)
        Me.Label4.TabIndex = 185
        Me.Label4.Text = "Address Line 2"
        '
        'txtADLine21
        '
        Me.txtADLine21.BackColor = System.Drawing.Color.White
        Me.txtADLine21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADLine21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADLine21.Location = New System.Drawing.Point(120, 62)
        Me.txtADLine21.Name = "txtADLine21"
        Me.txtADLine21.Size = New System.Drawing.Size(200, 20)
        Me.txtADLine21.TabIndex = 186
        Me.txtADLine21.Text = ""
        '
        'Label5
        '
        Me.Label5.AutoSize = False
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label5.Location = New System.Drawing.Point(330, 64)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(108, 16)
        Me.Label5.TabIndex = 187
        Me.Label5.Text = "Address Line 3"
        '
        'txtADLine31
        '
        Me.txtADLine31.BackColor = System.Drawing.Color.White
        Me.txtADLine31.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADLine31.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADLine31.Location = New System.Drawing.Point(442, 62)
        Me.txtADLine31.Name = "txtADLine31"
        Me.txtADLine31.Size = New System.Drawing.Size(200, 20)
        Me.txtADLine31.TabIndex = 188
        Me.txtADLine31.Text = ""
        '
        'Label6
        '
        Me.Label6.AutoSize = False
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label6.Location = New System.Drawing.Point(8, 90)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(108, 16)
        Me.Label6.TabIndex = 189
        Me.Label6.Text = "City"
        '
        'txtADCity1
        '
        Me.txtADCity1.BackColor = System.Drawing.Color.White
        Me.txtADCity1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADCity1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADCity1.Location = New System.Drawing.Point(120, 88)
        Me.txtADCity1.Name = "txtADCity1"
        Me.txtADCity1.Size = New System.Drawing.Size(200, 20)
        Me.txtADCity1.TabIndex = 190
        Me.txtADCity1.Text = ""
        '
        'Label7
        '
        Me.Label7.AutoSize = False
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label7.Location = New System.Drawing.Point(330, 90)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(108, 16)
        Me.Label7.TabIndex = 191
        Me.Label7.Text = "State"
        '
        'txtADState1
        '
        Me.txtADState1.BackColor = System.Drawing.Color.White
        Me.txtADState1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADState1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADState1.Location = New System.Drawing.Point(442, 88)
        Me.txtADState1.Name = "txtADState1"
        Me.txtADState1.Size = New System.Drawing.Size(200, 20)
        Me.txtADState1.TabIndex = 192
        Me.txtADState1.Text = ""
        '
        'Label8
        '
        Me.Label8.AutoSize = False
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label8.Location = New System.Drawing.Point(8, 116)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(108, 16)
        Me.Label8.TabIndex = 193
        Me.Label8.Text = "Country"
        '
        'txtADCountry1
        '
        Me.txtADCountry1.BackColor = System.Drawing.Color.White
        Me.txtADCountry1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADCountry1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADCountry1.Location = New System.Drawing.Point(120, 114)
        Me.txtADCountry1.Name = "txtADCountry1"
        Me.txtADCountry1.Size = New System.Drawing.Size(200, 20)
        Me.txtADCountry1.TabIndex = 194
        Me.txtADCountry1.Text = ""
        '
        'Label9
        '
        Me.Label9.AutoSize = False
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label9.Location = New System.Drawing.Point(330, 116)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(108, 16)
        Me.Label9.TabIndex = 195
        Me.Label9.Text = "Pin Code"
        '
        'txtADPinCode1
        '
        Me.txtADPinCode1.BackColor = System.Drawing.Color.White
        Me.txtADPinCode1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADPinCode1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADPinCode1.Location = New System.Drawing.Point(442, 114)
        Me.txtADPinCode1.Name = "txtADPinCode1"
        Me.txtADPinCode1.Size = New System.Drawing.Size(200, 20)
        Me.txtADPinCode1.TabIndex = 196
        Me.txtADPinCode1.Text = ""
        '
        'Label10
        '
        Me.Label10.AutoSize = False
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label10.Location = New System.Drawing.Point(8, 142)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(108, 16)
        Me.Label10.TabIndex = 197
        Me.Label10.Text = "Phone Number"
        '
        'txtADPhoneNumber1
        '
        Me.txtADPhoneNumber1.BackColor = System.Drawing.Color.White
        Me.txtADPhoneNumber1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADPhoneNumber1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADPhoneNumber1.Location = New System.Drawing.Point(120, 140)
        Me.txtADPhoneNumber1.Name = "txtADPhoneNumber1"
        Me.txtADPhoneNumber1.Size = New System.Drawing.Size(200, 20)
        Me.txtADPhoneNumber1.TabIndex = 198
        Me.txtADPhoneNumber1.Text = ""
        '
        'Label11
        '
        Me.Label11.AutoSize = False
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label11.Location = New System.Drawing.Point(330, 142)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(108, 16)
        Me.Label11.TabIndex = 199
        Me.Label11.Text = "Fax Number"
        '
        'txtADFaxNumber1
        '
        Me.txtADFaxNumber1.BackColor = System.Drawing.Color.White
        Me.txtADFaxNumber1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADFaxNumber1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADFaxNumber1.Location = New System.Drawing.Point(442, 140)
        Me.txtADFaxNumber1.Name = "txtADFaxNumber1"
        Me.txtADFaxNumber1.Size = New System.Drawing.Size(200, 20)
        Me.txtADFaxNumber1.TabIndex = 200
        Me.txtADFaxNumber1.Text = ""
        '
        'Label12
        '
        Me.Label12.AutoSize = False
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label12.Location = New System.Drawing.Point(8, 168)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(108, 16)
        Me.Label12.TabIndex = 201
        Me.Label12.Text = "Email"
        '
        'txtADEmail1
        '
        Me.txtADEmail1.BackColor = System.Drawing.Color.White
        Me.txtADEmail1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADEmail1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADEmail1.Location = New System.Drawing.Point(120, 166)
        Me.txtADEmail1.Name = "txtADEmail1"
        Me.txtADEmail1.Size = New System.Drawing.Size(200, 20)
        Me.txtADEmail1.TabIndex = 202
        Me.txtADEmail1.Text = ""
        '
        'txtADID1
        '
        Me.txtADID1.BackColor = System.Drawing.Color.White
        Me.txtADID1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADID1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADID1.Location = New System.Drawing.Point(8, 300)
        Me.txtADID1.Name = "txtADID1"
        Me.txtADID1.Size = New System.Drawing.Size(16, 20)
        Me.txtADID1.TabIndex = 203
        Me.txtADID1.Text = ""
        Me.txtADID1.Visible = False
        '
        'txtADROWSTATE1
        '
        Me.txtADROWSTATE1.BackColor = System.Drawing.Color.White
        Me.txtADROWSTATE1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADROWSTATE1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADROWSTATE1.Location = New System.Drawing.Point(28, 300)
        Me.txtADROWSTATE1.Name = "txtADROWSTATE1"
        Me.txtADROWSTATE1.Size = New System.Drawing.Size(16, 20)
        Me.txtADROWSTATE1.TabIndex = 204
        Me.txtADROWSTATE1.Text = ""
        Me.txtADROWSTATE1.Visible = False
        '
        'txtADCreatedBy1
        '
        Me.txtADCreatedBy1.BackColor = System.Drawing.Color.White
        Me.txtADCreatedBy1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADCreatedBy1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADCreatedBy1.Location = New System.Drawing.Point(48, 300)
        Me.txtADCreatedBy1.Name = "txtADCreatedBy1"
        Me.txtADCreatedBy1.Size = New System.Drawing.Size(16, 20)
        Me.txtADCreatedBy1.TabIndex = 205
        Me.txtADCreatedBy1.Text = ""
        Me.txtADCreatedBy1.Visible = False
        '
        'txtADCreatedAt1
        '
        Me.txtADCreatedAt1.BackColor = System.Drawing.Color.White
        Me.txtADCreatedAt1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADCreatedAt1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADCreatedAt1.Location = New System.Drawing.Point(68, 300)
        Me.txtADCreatedAt1.Name = "txtADCreatedAt1"
        Me.txtADCreatedAt1.Size = New System.Drawing.Size(16, 20)
        Me.txtADCreatedAt1.TabIndex = 206
        Me.txtADCreatedAt1.Text = ""
        Me.txtADCreatedAt1.Visible = False
        '
        'txtADLastUpdateBy1
        '
        Me.txtADLastUpdateBy1.BackColor = System.Drawing.Color.White
        Me.txtADLastUpdateBy1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADLastUpdateBy1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADLastUpdateBy1.Location = New System.Drawing.Point(88, 300)
        Me.txtADLastUpdateBy1.Name = "txtADLastUpdateBy1"
        Me.txtADLastUpdateBy1.Size = New System.Drawing.Size(16, 20)
        Me.txtADLastUpdateBy1.TabIndex = 207
        Me.txtADLastUpdateBy1.Text = ""
        Me.txtADLastUpdateBy1.Visible = False
        '
        'txtADLastUpdatedAt1
        '
        Me.txtADLastUpdatedAt1.BackColor = System.Drawing.Color.White
        Me.txtADLastUpdatedAt1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADLastUpdatedAt1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADLastUpdatedAt1.Location = New System.Drawing.Point(108, 300)
        Me.txtADLastUpdatedAt1.Name = "txtADLastUpdatedAt1"
        Me.txtADLastUpdatedAt1.Size = New System.Drawing.Size(16, 20)
        Me.txtADLastUpdatedAt1.TabIndex = 208
        Me.txtADLastUpdatedAt1.Text = ""
        Me.txtADLastUpdatedAt1.Visible = False
        '
        'txtADFIELD11
        '
        Me.txtADFIELD11.BackColor = System.Drawing.Color.White
        Me.txtADFIELD11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADFIELD11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADFIELD11.Location = New System.Drawing.Point(128, 300)
        Me.txtADFIELD11.Name = "txtADFIELD11"
        Me.txtADFIELD11.Size = New System.Drawing.Size(16, 20)
        Me.txtADFIELD11.TabIndex = 209
        Me.txtADFIELD11.Text = ""
        Me.txtADFIELD11.Visible = False
        '
        'txtADFIELD21
        '
        Me.txtADFIELD21.BackColor = System.Drawing.Color.White
        Me.txtADFIELD21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADFIELD21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADFIELD21.Location = New System.Drawing.Point(148, 300)
        Me.txtADFIELD21.Name = "txtADFIELD21"
        Me.txtADFIELD21.Size = New System.Drawing.Size(16, 20)
        Me.txtADFIELD21.TabIndex = 210
        Me.txtADFIELD21.Text = ""
        Me.txtADFIELD21.Visible = False
        '
        'txtADFIELD31
        '
        Me.txtADFIELD31.BackColor = System.Drawing.Color.White
        Me.txtADFIELD31.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADFIELD31.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADFIELD31.Location = New System.Drawing.Point(168, 300)
        Me.txtADFIELD31.Name = "txtADFIELD31"
        Me.txtADFIELD31.Size = New System.Drawing.Size(16, 20)
        Me.txtADFIELD31.TabIndex = 211
        Me.txtADFIELD31.Text = ""
        Me.txtADFIELD31.Visible = False
        '
        'txtADFIELD41
        '
        Me.txtADFIELD41.BackColor = System.Drawing.Color.White
        Me.txtADFIELD41.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADFIELD41.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADFIELD41.Location = New System.Drawing.Point(188, 300)
        Me.txtADFIELD41.Name = "txtADFIELD41"
        Me.txtADFIELD41.Size = New System.Drawing.Size(16, 20)
        Me.txtADFIELD41.TabIndex = 212
        Me.txtADFIELD41.Text = ""
        Me.txtADFIELD41.Visible = False
        '
        'btnAddUserAddress1
        '
        Me.btnAddUserAddress1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAddUserAddress1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnAddUserAddress1.Location = New System.Drawing.Point(8, 200)
        Me.btnAddUserAddress1.Name = "btnAddUserAddress1"
        Me.btnAddUserAddress1.Size = New System.Drawing.Size(80, 22)
        Me.btnAddUserAddress1.TabIndex = 213
        Me.btnAddUserAddress1.Text = "&Add"
        '
        'btnEditUserAddress1
        '
        Me.btnEditUserAddress1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnEditUserAddress1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnEditUserAddress1.Location = New System.Drawing.Point(94, 200)
        Me.btnEditUserAddress1.Name = "btnEditUserAddress1"
        Me.btnEditUserAddress1.Size = New System.Drawing.Size(80, 22)
        Me.btnEditUserAddress1.TabIndex = 214
        Me.btnEditUserAddress1.Text = "&Edit"
        '
        'btnSaveAddress1
        '
        Me.btnSaveAddress1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSaveAddress1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSaveAddress1.Location = New System.Drawing.Point(180, 200)
        Me.btnSaveAddress1.Name = "btnSaveAddress1"
        Me.btnSaveAddress1.Size = New System.Drawing.Size(80, 22)
        Me.btnSaveAddress1.TabIndex = 215
        Me.btnSaveAddress1.Text = "&Save"
        '
        'btnCancelUserAddress1
        '
        Me.btnCancelUserAddress1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancelUserAddress1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCancelUserAddress1.Location = New System.Drawing.Point(266, 200)
        Me.btnCancelUserAddress1.Name = "btnCancelUserAddress1"
        Me.btnCancelUserAddress1.Size = New System.Drawing.Size(80, 22)
        Me.btnCancelUserAddress1.TabIndex = 216
        Me.btnCancelUserAddress1.Text = "&Cancel"
        '
        'btnCloseAddress1
        '
        Me.btnCloseAddress1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCloseAddress1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCloseAddress1.Location = New System.Drawing.Point(352, 200)
        Me.btnCloseAddress1.Name = "btnCloseAddress1"
        Me.btnCloseAddress1.Size = New System.Drawing.Size(80, 22)
        Me.btnCloseAddress1.TabIndex = 217
        Me.btnCloseAddress1.Text = "Cl&ose"
        '
        'btnEditUserProfiles
        '
        Me.btnEditUserProfiles.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnEditUserProfiles.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnEditUserProfiles.Location = New System.Drawing.Point(200, 100)
        Me.btnEditUserProfiles.Name = "btnEditUserProfiles"
        Me.btnEditUserProfiles.Size = New System.Drawing.Size(80, 22)
        Me.btnEditUserProfiles.TabIndex = 218
        Me.btnEditUserProfiles.Text = "&Edit"
        '
        'btnSaveUserProfiles
        '
        Me.btnSaveUserProfiles.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSaveUserProfiles.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSaveUserProfiles.Location = New System.Drawing.Point(286, 100)
        Me.btnSaveUserProfiles.Name = "btnSaveUserProfiles"
        Me.btnSaveUserProfiles.Size = New System.Drawing.Size(80, 22)
        Me.btnSaveUserProfiles.TabIndex = 219
        Me.btnSaveUserProfiles.Text = "&Save"
        '
        'btnCancelUserProfiles
        '
        Me.btnCancelUserProfiles.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancelUserProfiles.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCancelUserProfiles.Location = New System.Drawing.Point(372, 100)
        Me.btnCancelUserProfiles.Name = "btnCancelUserProfiles"
        Me.btnCancelUserProfiles.Size = New System.Drawing.Size(80, 22)
        Me.btnCancelUserProfiles.TabIndex = 220
        Me.btnCancelUserProfiles.Text = "&Cancel"
        '
        'ctlListContractMargin
        '
        Me.ctlListContractMargin.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlListContractMargin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlListContractMargin.Location = New System.Drawing.Point(0, 0)
        Me.ctlListContractMargin.Name = "ctlListContractMargin"
        Me.ctlListContractMargin.Size = New System.Drawing.Size(762, 634)
        Me.ctlListContractMargin.TabIndex = 221
        '
        'ctlListTradingRights
        '
        Me.ctlListTradingRights.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlListTradingRights.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlListTradingRights.Location = New System.Drawing.Point(0, 0)
        Me.ctlListTradingRights.Name = "ctlListTradingRights"
        Me.ctlListTradingRights.Size = New System.Drawing.Size(762, 634)
        Me.ctlListTradingRights.TabIndex = 222
        '
        'ctlListRightLimits
        '
        Me.ctlListRightLimits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlListRightLimits.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlListRightLimits.Location = New System.Drawing.Point(0, 0)
        Me.ctlListRightLimits.Name = "ctlListRightLimits"
        Me.ctlListRightLimits.Size = New System.Drawing.Size(762, 634)
        Me.ctlListRightLimits.TabIndex = 223
        '
        'ctlListMarkToMarket
        '
        Me.ctlListMarkToMarket.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlListMarkToMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlListMarkToMarket.Location = New System.Drawing.Point(0, 0)
        Me.ctlListMarkToMarket.Name = "ctlListMarkToMarket"
        Me.ctlListMarkToMarket.Size = New System.Drawing.Size(762, 634)
        Me.ctlListMarkToMarket.TabIndex = 224
        '
        'ctlUserConfigurationDetails
        '
        Me.ctlUserConfigurationDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlUserConfigurationDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlUserConfigurationDetails.Location = New System.Drawing.Point(0, 0)
        Me.ctlUserConfigurationDetails.Name = "ctlUserConfigurationDetails"
        Me.ctlUserConfigurationDetails.Size = New System.Drawing.Size(762, 634)
        Me.ctlUserConfigurationDetails.TabIndex = 225
        '
        'frmUser
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1020, 660)
        Me.Controls.Add(Me.pnlAllControls)
        Me.Controls.Add(Me.splUserSearch)
        Me.Controls.Add(Me.pnlUserSearch)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.KeyPreview = True
        Me.Name = "frmUser"
        Me.Text = "User Details"
        Me.pnlUserSearch.ResumeLayout(False)
        Me.pnlFind.ResumeLayout(False)
        Me.CmpGroupBox1.ResumeLayout(False)
        Me.pnlAllControls.ResumeLayout(False)
        Me.tabUserDetails.ResumeLayout(False)
        Me.tapUser.ResumeLayout(False)
        Me.grpUSFlags.ResumeLayout(False)
        Me.grpEquity.ResumeLayout(False)
        Me.grpder.ResumeLayout(False)
        Me.tapAddress.ResumeLayout(False)
        Me.tapAddress1.ResumeLayout(False)
        Me.tapUserProfiles.ResumeLayout(False)
        Me.tapContractMargin.ResumeLayout(False)
        Me.tapTradingRights.ResumeLayout(False)
        Me.tapRightsLimits.ResumeLayout(False)
        Me.tapMarkToMarket.ResumeLayout(False)
        Me.tapUserConfiguration.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
