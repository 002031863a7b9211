Partial Class frmUserDeposit
    Inherits GUI.cmpForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.btnCancel = New GUI.cmpButton(Me.components)
        Me.btnSave = New GUI.cmpButton(Me.components)
        Me.txtUDUSID = New GUI.cmpTextbox(Me.components)
        Me.lblUDUSID = New GUI.cmpLabel(Me.components)
        Me.ctlUSBackOfficeId = New LoginBackOfficeIdControl.BackOffice
        Me.lblUserLevelDeposits = New GUI.cmpLabel(Me.components)
        Me.lblOtherLevelDeposits = New GUI.cmpLabel(Me.components)
        Me.cboCommodityDepositLevel = New GUI.cmpCombobox(Me.components)
        Me.lblDepositLevelCommodities = New GUI.cmpLabel(Me.components)
        Me.lbxOrderType = New System.Windows.Forms.ListBox
        Me.lblDepositLevelSecurities = New GUI.cmpLabel(Me.components)
        Me.cboDepositLevel = New GUI.cmpCombobox(Me.components)
        Me.lblDepType = New GUI.cmpLabel(Me.components)
        Me.lblActAmount = New GUI.cmpLabel(Me.components)
        Me.lblMultFactor = New GUI.cmpLabel(Me.components)
        Me.lblEffAmt = New GUI.cmpLabel(Me.components)
        Me.lblAdhocAmount = New GUI.cmpLabel(Me.components)
        Me.CmpLabel1 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel2 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel3 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel4 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel5 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel7 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel8 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel9 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel6 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel10 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel11 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel12 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel13 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel15 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel16 = New GUI.cmpLabel(Me.components)
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.ChangeBackGroundImageAtRunTime = False
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCancel.Location = New System.Drawing.Point(373, 28)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.OverrideForeColor = False
        Me.btnCancel.Size = New System.Drawing.Size(72, 19)
        Me.btnCancel.TabIndex = 53
        Me.btnCancel.Text = "&Cancel"
        '
        'btnSave
        '
        Me.btnSave.ChangeBackGroundImageAtRunTime = False
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSave.Location = New System.Drawing.Point(295, 28)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.OverrideForeColor = False
        Me.btnSave.Size = New System.Drawing.Size(72, 19)
        Me.btnSave.TabIndex = 52
        Me.btnSave.Text = "&Save"
        '
        'txtUDUSID
        '
        Me.txtUDUSID.BackColor = System.Drawing.Color.White
        Me.txtUDUSID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUDUSID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUDUSID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUDUSID.Location = New System.Drawing.Point(16, 423)
        Me.txtUDUSID.Name = "txtUDUSID"
        Me.txtUDUSID.Size = New System.Drawing.Size(40, 20)
        Me.txtUDUSID.TabIndex = 62
        Me.txtUDUSID.Visible = False
        '
        'lblUDUSID
        '
        Me.lblUDUSID.AutoSize = True
        Me.lblUDUSID.BackColor = System.Drawing.SystemColors.Control
        Me.lblUDUSID.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUDUSID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUDUSID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUDUSID.Location = New System.Drawing.Point(8, 28)
        Me.lblUDUSID.Name = "lblUDUSID"
        Me.lblUDUSID.Size = New System.Drawing.Size(52, 13)
        Me.lblUDUSID.SkipBackColorOverride = False
        Me.lblUDUSID.SkipFontOverride = False
        Me.lblUDUSID.SkipForeColorOverride = False
        Me.lblUDUSID.TabIndex = 17
        Me.lblUDUSID.Text = "Login/ ID"
        Me.lblUDUSID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ctlUSBackOfficeId
        '
        Me.ctlUSBackOfficeId.BackColor = System.Drawing.SystemColors.Control
        Me.ctlUSBackOfficeId.CheckInstrumentFlag = False
        Me.ctlUSBackOfficeId.CurrentDMA_Broker = Nothing
        Me.ctlUSBackOfficeId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlUSBackOfficeId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlUSBackOfficeId.Location = New System.Drawing.Point(80, 28)
        Me.ctlUSBackOfficeId.LoginDetails = Nothing
        Me.ctlUSBackOfficeId.Name = "ctlUSBackOfficeId"
        Me.ctlUSBackOfficeId.SearchInstitutionalClientsOnly = False
        Me.ctlUSBackOfficeId.ShowAccountPrefix = False
        Me.ctlUSBackOfficeId.Size = New System.Drawing.Size(156, 19)
        Me.ctlUSBackOfficeId.SkipOverride = False
        Me.ctlUSBackOfficeId.TabIndex = 68
        Me.ctlUSBackOfficeId.UserId = 0
        '
        'lblUserLevelDeposits
        '
        Me.lblUserLevelDeposits.AutoSize = True
        Me.lblUserLevelDeposits.BackColor = System.Drawing.SystemColors.Control
        Me.lblUserLevelDeposits.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUserLevelDeposits.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUserLevelDeposits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUserLevelDeposits.Location = New System.Drawing.Point(8, 58)
        Me.lblUserLevelDeposits.Name = "lblUserLevelDeposits"
        Me.lblUserLevelDeposits.Size = New System.Drawing.Size(102, 13)
        Me.lblUserLevelDeposits.SkipBackColorOverride = False
        Me.lblUserLevelDeposits.SkipFontOverride = False
        Me.lblUserLevelDeposits.SkipForeColorOverride = False
        Me.lblUserLevelDeposits.TabIndex = 3
        Me.lblUserLevelDeposits.Text = "User Level Deposits"
        '
        'lblOtherLevelDeposits
        '
        Me.lblOtherLevelDeposits.AutoSize = True
        Me.lblOtherLevelDeposits.BackColor = System.Drawing.SystemColors.Control
        Me.lblOtherLevelDeposits.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOtherLevelDeposits.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblOtherLevelDeposits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOtherLevelDeposits.Location = New System.Drawing.Point(8, 130)
        Me.lblOtherLevelDeposits.Name = "lblOtherLevelDeposits"
        Me.lblOtherLevelDeposits.Size = New System.Drawing.Size(106, 13)
        Me.lblOtherLevelDeposits.SkipBackColorOverride = False
        Me.lblOtherLevelDeposits.SkipFontOverride = False
        Me.lblOtherLevelDeposits.SkipForeColorOverride = False
        Me.lblOtherLevelDeposits.TabIndex = 3
        Me.lblOtherLevelDeposits.Text = "Other Level Deposits"
        '
        'cboCommodityDepositLevel
        '
        Me.cboCommodityDepositLevel.BackColor = System.Drawing.Color.White
        Me.cboCommodityDepositLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCommodityDepositLevel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboCommodityDepositLevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboCommodityDepositLevel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboCommodityDepositLevel.IS_ReadOnly = False
        Me.cboCommodityDepositLevel.Location = New System.Drawing.Point(200, 181)
        Me.cboCommodityDepositLevel.Name = "cboCommodityDepositLevel"
        Me.cboCommodityDepositLevel.Size = New System.Drawing.Size(136, 21)
        Me.cboCommodityDepositLevel.TabIndex = 6
        '
        'lblDepositLevelCommodities
        '
        Me.lblDepositLevelCommodities.AutoSize = True
        Me.lblDepositLevelCommodities.BackColor = System.Drawing.SystemColors.Control
        Me.lblDepositLevelCommodities.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDepositLevelCommodities.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblDepositLevelCommodities.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDepositLevelCommodities.Location = New System.Drawing.Point(8, 184)
        Me.lblDepositLevelCommodities.Name = "lblDepositLevelCommodities"
        Me.lblDepositLevelCommodities.Size = New System.Drawing.Size(98, 13)
        Me.lblDepositLevelCommodities.SkipBackColorOverride = False
        Me.lblDepositLevelCommodities.SkipFontOverride = False
        Me.lblDepositLevelCommodities.SkipForeColorOverride = False
        Me.lblDepositLevelCommodities.TabIndex = 11
        Me.lblDepositLevelCommodities.Text = "Commodities  Level"
        '
        'lbxOrderType
        '
        Me.lbxOrderType.Location = New System.Drawing.Point(32, 431)
        Me.lbxOrderType.Name = "lbxOrderType"
        Me.lbxOrderType.Size = New System.Drawing.Size(32, 4)
        Me.lbxOrderType.TabIndex = 63
        Me.lbxOrderType.Visible = False
        '
        'lblDepositLevelSecurities
        '
        Me.lblDepositLevelSecurities.AutoSize = True
        Me.lblDepositLevelSecurities.BackColor = System.Drawing.SystemColors.Control
        Me.lblDepositLevelSecurities.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDepositLevelSecurities.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblDepositLevelSecurities.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDepositLevelSecurities.Location = New System.Drawing.Point(8, 157)
        Me.lblDepositLevelSecurities.Name = "lblDepositLevelSecurities"
        Me.lblDepositLevelSecurities.Size = New System.Drawing.Size(125, 13)
        Me.lblDepositLevelSecurities.SkipBackColorOverride = False
        Me.lblDepositLevelSecurities.SkipFontOverride = False
        Me.lblDepositLevelSecurities.SkipForeColorOverride = False
        Me.lblDepositLevelSecurities.TabIndex = 11
        Me.lblDepositLevelSecurities.Text = "Cash && Derivatives Level"
        '
        'cboDepositLevel
        '
        Me.cboDepositLevel.BackColor = System.Drawing.Color.White
        Me.cboDepositLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDepositLevel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboDepositLevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboDepositLevel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboDepositLevel.IS_ReadOnly = False
        Me.cboDepositLevel.ItemHeight = 13
        Me.cboDepositLevel.Location = New System.Drawing.Point(200, 149)
        Me.cboDepositLevel.Name = "cboDepositLevel"
        Me.cboDepositLevel.Size = New System.Drawing.Size(136, 21)
        Me.cboDepositLevel.TabIndex = 5
        '
        'lblDepType
        '
        Me.lblDepType.AutoSize = True
        Me.lblDepType.BackColor = System.Drawing.SystemColors.Control
        Me.lblDepType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDepType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblDepType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDepType.Location = New System.Drawing.Point(8, 210)
        Me.lblDepType.Name = "lblDepType"
        Me.lblDepType.Size = New System.Drawing.Size(61, 13)
        Me.lblDepType.SkipBackColorOverride = False
        Me.lblDepType.SkipFontOverride = False
        Me.lblDepType.SkipForeColorOverride = False
        Me.lblDepType.TabIndex = 64
        Me.lblDepType.Text = "Deposit For"
        '
        'lblActAmount
        '
        Me.lblActAmount.AutoSize = True
        Me.lblActAmount.BackColor = System.Drawing.SystemColors.Control
        Me.lblActAmount.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblActAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblActAmount.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblActAmount.Location = New System.Drawing.Point(197, 210)
        Me.lblActAmount.Name = "lblActAmount"
        Me.lblActAmount.Size = New System.Drawing.Size(58, 13)
        Me.lblActAmount.SkipBackColorOverride = False
        Me.lblActAmount.SkipFontOverride = False
        Me.lblActAmount.SkipForeColorOverride = False
        Me.lblActAmount.TabIndex = 65
        Me.lblActAmount.Text = "Cash Deposit"
        '
        'lblMultFactor
        '
        Me.lblMultFactor.AutoSize = True
        Me.lblMultFactor.BackColor = System.Drawing.SystemColors.Control
        Me.lblMultFactor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMultFactor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMultFactor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMultFactor.Location = New System.Drawing.Point(446, 210)
        Me.lblMultFactor.Name = "lblMultFactor"
        Me.lblMultFactor.Size = New System.Drawing.Size(48, 13)
        Me.lblMultFactor.SkipBackColorOverride = False
        Me.lblMultFactor.SkipFontOverride = False
        Me.lblMultFactor.SkipForeColorOverride = False
        Me.lblMultFactor.TabIndex = 66
        Me.lblMultFactor.Text = "Multiplier"
        '
        'lblEffAmt
        '
        Me.lblEffAmt.AutoSize = True
        Me.lblEffAmt.BackColor = System.Drawing.SystemColors.Control
        Me.lblEffAmt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblEffAmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblEffAmt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEffAmt.Location = New System.Drawing.Point(508, 210)
        Me.lblEffAmt.Name = "lblEffAmt"
        Me.lblEffAmt.Size = New System.Drawing.Size(70, 13)
        Me.lblEffAmt.SkipBackColorOverride = False
        Me.lblEffAmt.SkipFontOverride = False
        Me.lblEffAmt.SkipForeColorOverride = False
        Me.lblEffAmt.TabIndex = 67
        Me.lblEffAmt.Text = "Effective Deposit"
        '
        'lblAdhocAmount
        '
        Me.lblAdhocAmount.AutoSize = True
        Me.lblAdhocAmount.BackColor = System.Drawing.SystemColors.Control
        Me.lblAdhocAmount.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblAdhocAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblAdhocAmount.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAdhocAmount.Location = New System.Drawing.Point(357, 210)
        Me.lblAdhocAmount.Name = "lblAdhocAmount"
        Me.lblAdhocAmount.Size = New System.Drawing.Size(59, 13)
        Me.lblAdhocAmount.SkipBackColorOverride = False
        Me.lblAdhocAmount.SkipFontOverride = False
        Me.lblAdhocAmount.SkipForeColorOverride = False
        Me.lblAdhocAmount.TabIndex = 69
        Me.lblAdhocAmount.Text = "Adhoc Amt"
        '
        'CmpLabel1
        '
        Me.CmpLabel1.AutoSize = True
        Me.CmpLabel1.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel1.Location = New System.Drawing.Point(8, 79)
        Me.CmpLabel1.Name = "CmpLabel1"
        Me.CmpLabel1.Size = New System.Drawing.Size(61, 13)
        Me.CmpLabel1.SkipBackColorOverride = False
        Me.CmpLabel1.SkipFontOverride = False
        Me.CmpLabel1.SkipForeColorOverride = False
        Me.CmpLabel1.TabIndex = 70
        Me.CmpLabel1.Text = "Deposit For"
        '
        'CmpLabel2
        '
        Me.CmpLabel2.AutoSize = True
        Me.CmpLabel2.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel2.Location = New System.Drawing.Point(197, 79)
        Me.CmpLabel2.Name = "CmpLabel2"
        Me.CmpLabel2.Size = New System.Drawing.Size(58, 13)
        Me.CmpLabel2.SkipBackColorOverride = False
        Me.CmpLabel2.SkipFontOverride = False
        Me.CmpLabel2.SkipForeColorOverride = False
        Me.CmpLabel2.TabIndex = 71
        Me.CmpLabel2.Text = "Cash Deposit"
        '
        'CmpLabel3
        '
        Me.CmpLabel3.AutoSize = True
        Me.CmpLabel3.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel3.Location = New System.Drawing.Point(448, 79)
        Me.CmpLabel3.Name = "CmpLabel3"
        Me.CmpLabel3.Size = New System.Drawing.Size(48, 13)
        Me.CmpLabel3.SkipBackColorOverride = False
        Me.CmpLabel3.SkipFontOverride = False
        Me.CmpLabel3.SkipForeColorOverride = False
        Me.CmpLabel3.TabIndex = 72
        Me.CmpLabel3.Text = "Multiplier"
        '
        'CmpLabel4
        '
        Me.CmpLabel4.AutoSize = True
        Me.CmpLabel4.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel4.Location = New System.Drawing.Point(508, 79)
        Me.CmpLabel4.Name = "CmpLabel4"
        Me.CmpLabel4.Size = New System.Drawing.Size(70, 13)
        Me.CmpLabel4.SkipBackColorOverride = False
        Me.CmpLabel4.SkipFontOverride = False
        Me.CmpLabel4.SkipForeColorOverride = False
        Me.CmpLabel4.TabIndex = 73
        Me.CmpLabel4.Text = "Effective Deposit"
        '
        'CmpLabel5
        '
        Me.CmpLabel5.AutoSize = True
        Me.CmpLabel5.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel5.Location = New System.Drawing.Point(357, 79)
        Me.CmpLabel5.Name = "CmpLabel5"
        Me.CmpLabel5.Size = New System.Drawing.Size(59, 13)
        Me.CmpLabel5.SkipBackColorOverride = False
        Me.CmpLabel5.SkipFontOverride = False
        Me.CmpLabel5.SkipForeColorOverride = False
        Me.CmpLabel5.TabIndex = 74
        Me.CmpLabel5.Text = "Adhoc Amt"
        '
        'CmpLabel7
        '
        Me.CmpLabel7.AutoSize = True
        Me.CmpLabel7.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel7.Location = New System.Drawing.Point(894, 79)
        Me.CmpLabel7.Name = "CmpLabel7"
        Me.CmpLabel7.Size = New System.Drawing.Size(53, 13)
        Me.CmpLabel7.SkipBackColorOverride = False
        Me.CmpLabel7.SkipFontOverride = False
        Me.CmpLabel7.SkipForeColorOverride = False
        Me.CmpLabel7.TabIndex = 69
        Me.CmpLabel7.Text = "Add Entry"
        '
        'CmpLabel8
        '
        Me.CmpLabel8.AutoSize = True
        Me.CmpLabel8.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel8.Location = New System.Drawing.Point(276, 79)
        Me.CmpLabel8.Name = "CmpLabel8"
        Me.CmpLabel8.Size = New System.Drawing.Size(60, 13)
        Me.CmpLabel8.SkipBackColorOverride = False
        Me.CmpLabel8.SkipFontOverride = False
        Me.CmpLabel8.SkipForeColorOverride = False
        Me.CmpLabel8.TabIndex = 70
        Me.CmpLabel8.Text = "Add Adhoc"
        '
        'CmpLabel9
        '
        Me.CmpLabel9.AutoSize = True
        Me.CmpLabel9.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel9.Location = New System.Drawing.Point(276, 210)
        Me.CmpLabel9.Name = "CmpLabel9"
        Me.CmpLabel9.Size = New System.Drawing.Size(60, 13)
        Me.CmpLabel9.SkipBackColorOverride = False
        Me.CmpLabel9.SkipFontOverride = False
        Me.CmpLabel9.SkipForeColorOverride = False
        Me.CmpLabel9.TabIndex = 69
        Me.CmpLabel9.Text = "Add Adhoc"
        '
        'CmpLabel6
        '
        Me.CmpLabel6.AutoSize = True
        Me.CmpLabel6.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel6.Location = New System.Drawing.Point(893, 210)
        Me.CmpLabel6.Name = "CmpLabel6"
        Me.CmpLabel6.Size = New System.Drawing.Size(53, 13)
        Me.CmpLabel6.SkipBackColorOverride = False
        Me.CmpLabel6.SkipFontOverride = False
        Me.CmpLabel6.SkipForeColorOverride = False
        Me.CmpLabel6.TabIndex = 69
        Me.CmpLabel6.Text = "Add Entry"
        '
        'CmpLabel10
        '
        Me.CmpLabel10.AutoSize = True
        Me.CmpLabel10.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel10.Location = New System.Drawing.Point(709, 79)
        Me.CmpLabel10.Name = "CmpLabel10"
        Me.CmpLabel10.Size = New System.Drawing.Size(76, 13)
        Me.CmpLabel10.SkipBackColorOverride = False
        Me.CmpLabel10.SkipFontOverride = False
        Me.CmpLabel10.SkipForeColorOverride = False
        Me.CmpLabel10.TabIndex = 75
        Me.CmpLabel10.Text = "MTM Multiplier"
        '
        'CmpLabel11
        '
        Me.CmpLabel11.AutoSize = True
        Me.CmpLabel11.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel11.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel11.Location = New System.Drawing.Point(796, 79)
        Me.CmpLabel11.Name = "CmpLabel11"
        Me.CmpLabel11.Size = New System.Drawing.Size(98, 13)
        Me.CmpLabel11.SkipBackColorOverride = False
        Me.CmpLabel11.SkipFontOverride = False
        Me.CmpLabel11.SkipForeColorOverride = False
        Me.CmpLabel11.TabIndex = 76
        Me.CmpLabel11.Text = "MTM Limit"
        '
        'CmpLabel12
        '
        Me.CmpLabel12.AutoSize = True
        Me.CmpLabel12.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel12.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel12.Location = New System.Drawing.Point(705, 210)
        Me.CmpLabel12.Name = "CmpLabel12"
        Me.CmpLabel12.Size = New System.Drawing.Size(76, 13)
        Me.CmpLabel12.SkipBackColorOverride = False
        Me.CmpLabel12.SkipFontOverride = False
        Me.CmpLabel12.SkipForeColorOverride = False
        Me.CmpLabel12.TabIndex = 77
        Me.CmpLabel12.Text = "MTM Multiplier"
        '
        'CmpLabel13
        '
        Me.CmpLabel13.AutoSize = True
        Me.CmpLabel13.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel13.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel13.Location = New System.Drawing.Point(792, 210)
        Me.CmpLabel13.Name = "CmpLabel13"
        Me.CmpLabel13.Size = New System.Drawing.Size(98, 13)
        Me.CmpLabel13.SkipBackColorOverride = False
        Me.CmpLabel13.SkipFontOverride = False
        Me.CmpLabel13.SkipForeColorOverride = False
        Me.CmpLabel13.TabIndex = 78
        Me.CmpLabel13.Text = "MTM Limit"
        '
        'CmpLabel15
        '
        Me.CmpLabel15.AutoSize = True
        Me.CmpLabel15.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel15.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel15.Location = New System.Drawing.Point(594, 79)
        Me.CmpLabel15.Name = "CmpLabel15"
        Me.CmpLabel15.Size = New System.Drawing.Size(104, 13)
        Me.CmpLabel15.SkipBackColorOverride = False
        Me.CmpLabel15.SkipFontOverride = False
        Me.CmpLabel15.SkipForeColorOverride = False
        Me.CmpLabel15.TabIndex = 70
        Me.CmpLabel15.Text = "Add Adhoc To MTM"
        '
        'CmpLabel16
        '
        Me.CmpLabel16.AutoSize = True
        Me.CmpLabel16.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel16.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel16.Location = New System.Drawing.Point(594, 210)
        Me.CmpLabel16.Name = "CmpLabel16"
        Me.CmpLabel16.Size = New System.Drawing.Size(104, 13)
        Me.CmpLabel16.SkipBackColorOverride = False
        Me.CmpLabel16.SkipFontOverride = False
        Me.CmpLabel16.SkipForeColorOverride = False
        Me.CmpLabel16.TabIndex = 70
        Me.CmpLabel16.Text = "Add Adhoc To MTM"
        '
        'frmUserDeposit
        '
        Me.AcceptButton = Me.btnSave
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.AutoScroll = True
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(980, 467)
        Me.Controls.Add(Me.CmpLabel16)
        Me.Controls.Add(Me.CmpLabel15)
        Me.Controls.Add(Me.CmpLabel13)
        Me.Controls.Add(Me.CmpLabel12)
        Me.Controls.Add(Me.CmpLabel11)
        Me.Controls.Add(Me.CmpLabel10)
        Me.Controls.Add(Me.CmpLabel9)
        Me.Controls.Add(Me.CmpLabel8)
        Me.Controls.Add(Me.CmpLabel7)
        Me.Controls.Add(Me.CmpLabel6)
        Me.Controls.Add(Me.CmpLabel5)
        Me.Controls.Add(Me.CmpLabel4)
        Me.Controls.Add(Me.CmpLabel3)
        Me.Controls.Add(Me.CmpLabel2)
        Me.Controls.Add(Me.CmpLabel1)
        Me.Controls.Add(Me.lblAdhocAmount)
        Me.Controls.Add(Me.lblEffAmt)
        Me.Controls.Add(Me.lblMultFactor)
        Me.Controls.Add(Me.lblActAmount)
        Me.Controls.Add(Me.lblDepType)
        Me.Controls.Add(Me.lbxOrderType)
        Me.Controls.Add(Me.lblUserLevelDeposits)
        Me.Controls.Add(Me.ctlUSBackOfficeId)
        Me.Controls.Add(Me.txtUDUSID)
        Me.Controls.Add(Me.lblUDUSID)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.lblOtherLevelDeposits)
        Me.Controls.Add(Me.cboDepositLevel)
        Me.Controls.Add(Me.cboCommodityDepositLevel)
        Me.Controls.Add(Me.lblDepositLevelSecurities)
        Me.Controls.Add(Me.lblDepositLevelCommodities)
        Me.IS_OpenInTab = False
        Me.MaximizeBox = False
        Me.MyText = "User Deposit"
        Me.Name = "frmUserDeposit"
        Me.Text = "User Deposit"
        Me.Controls.SetChildIndex(Me.lblDepositLevelCommodities, 0)
        Me.Controls.SetChildIndex(Me.lblDepositLevelSecurities, 0)
        Me.Controls.SetChildIndex(Me.cboCommodityDepositLevel, 0)
        Me.Controls.SetChildIndex(Me.cboDepositLevel, 0)
        Me.Controls.SetChildIndex(Me.lblOtherLevelDeposits, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.lblUDUSID, 0)
        Me.Controls.SetChildIndex(Me.txtUDUSID, 0)
        Me.Controls.SetChildIndex(Me.ctlUSBackOfficeId, 0)
        Me.Controls.SetChildIndex(Me.lblUserLevelDeposits, 0)
        Me.Controls.SetChildIndex(Me.lbxOrderType, 0)
        Me.Controls.SetChildIndex(Me.lblDepType, 0)
        Me.Controls.SetChildIndex(Me.lblActAmount, 0)
        Me.Controls.SetChildIndex(Me.lblMultFactor, 0)
        Me.Controls.SetChildIndex(Me.lblEffAmt, 0)
        Me.Controls.SetChildIndex(Me.lblAdhocAmount, 0)
        Me.Controls.SetChildIndex(Me.CmpLabel1, 0)
        Me.Controls.SetChildIndex(Me.CmpLabel2, 0)
        Me.Controls.SetChildIndex(Me.CmpLabel3, 0)
        Me.Controls.SetChildIndex(Me.CmpLabel4, 0)
        Me.Controls.SetChildIndex(Me.CmpLabel5, 0)
        Me.Controls.SetChildIndex(Me.CmpLabel6, 0)
        Me.Controls.SetChildIndex(Me.CmpLabel7, 0)
        Me.Controls.SetChildIndex(Me.CmpLabel8, 0)
        Me.Controls.SetChildIndex(Me.CmpLabel9, 0)
        Me.Controls.SetChildIndex(Me.CmpLabel10, 0)
        Me.Controls.SetChildIndex(Me.CmpLabel11, 0)
        Me.Controls.SetChildIndex(Me.CmpLabel12, 0)
        Me.Controls.SetChildIndex(Me.CmpLabel13, 0)
        Me.Controls.SetChildIndex(Me.CmpLabel15, 0)
        Me.Controls.SetChildIndex(Me.CmpLabel16, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
