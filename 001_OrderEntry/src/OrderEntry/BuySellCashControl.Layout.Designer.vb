Namespace OrderEntry
Partial Class BuySellCashControl
    Inherits OrderEntry.BuySellControlBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.pnlBottom = New GUI.cmpPanel(Me.components)
        Me.pnlDelivery = New GUI.cmpPanel(Me.components)
        Me.chkDelivery = New GUI.cmpCheckbox(Me.components)
        Me.pnlSegment = New System.Windows.Forms.Panel
        Me.lblSegment = New GUI.cmpLabel(Me.components)
        Me.CmbSegment = New GUI.cmpCombobox(Me.components)
        Me.pnlUserReason = New GUI.cmpPanel(Me.components)
        Me.txtUserReason = New GUI.cmpTextbox(Me.components)
        Me.lblUserReason = New GUI.cmpLabel(Me.components)
        Me.pnlParticipantCode = New GUI.cmpPanel(Me.components)
        Me.txtParticipantCode = New GUI.cmpTextbox(Me.components)
        Me.lblParticipantCode = New GUI.cmpLabel(Me.components)
        Me.pnlInstitutionalClient = New GUI.cmpPanel(Me.components)
        Me.cboInstitutionalClient = New GUI.cmpCombobox(Me.components)
        Me.pnlOrderRetentionStatus = New GUI.cmpPanel(Me.components)
        Me.cboOrderRetentionStatus = New GUI.cmpCombobox(Me.components)
        Me.pnlProClient = New GUI.cmpPanel(Me.components)
        Me.chkProClient = New GUI.cmpCheckbox(Me.components)
        Me.pnlTriggerPrice = New GUI.cmpPanel(Me.components)
        Me.txtTriggerPrice = New System.Windows.Forms.TextBox
        Me.lblTriggerPrice = New GUI.cmpLabel(Me.components)
        Me.pnlBookType = New GUI.cmpPanel(Me.components)
        Me.cboBookType = New GUI.cmpCombobox(Me.components)
        Me.pnlDisclosedQty = New GUI.cmpPanel(Me.components)
        Me.txtDisclosedVolume = New System.Windows.Forms.TextBox
        Me.lblDisclosedQty = New GUI.cmpLabel(Me.components)
        Me.btnSaveModifiedOrder = New System.Windows.Forms.Button
        Me.btnSaveOrder = New System.Windows.Forms.Button
        Me.pnlBackOfficeId = New GUI.cmpPanel(Me.components)
        Me.ctlBackOfficeId = New LoginBackOfficeIdControl.BackOffice
        Me.chkRetainClient = New GUI.cmpCheckbox(Me.components)
        Me.lblBackOfficeId = New GUI.cmpLabel(Me.components)
        Me.pnlTop = New GUI.cmpPanel(Me.components)
        Me.pnlBlockDeal = New GUI.cmpPanel(Me.components)
        Me.ChkBlockDeal = New GUI.cmpCheckbox(Me.components)
        Me.pnlISSOR = New GUI.cmpPanel(Me.components)
        Me.chkIsSOR = New GUI.cmpCheckbox(Me.components)
        Me.pnlImmediateOrCancel = New GUI.cmpPanel(Me.components)
        Me.chkImmediateOrCancel = New GUI.cmpCheckbox(Me.components)
        Me.pnlDMA_Brokers = New GUI.cmpPanel(Me.components)
        Me.cboDMABrokers = New GUI.cmpCombobox(Me.components)
        Me.lblDMABrokers = New GUI.cmpLabel(Me.components)
        Me.pnlPrice = New GUI.cmpPanel(Me.components)
        Me.txtPrice = New System.Windows.Forms.TextBox
        Me.lblPrice = New GUI.cmpLabel(Me.components)
        Me.pnlQuantity = New GUI.cmpPanel(Me.components)
        Me.txtVolume = New System.Windows.Forms.TextBox
        Me.lblQuantity = New GUI.cmpLabel(Me.components)
        Me.pnlSymbolSeries = New GUI.cmpPanel(Me.components)
        Me.txtSymbolNse = New GUI.AutoCompleteTextBox
        Me.txtSymbol = New GUI.AutoCompleteTextBox
        Me.lblSymbol = New GUI.cmpLabel(Me.components)
        Me.txtSeries = New GUI.cmpTextbox(Me.components)
        Me.lblSeries = New GUI.cmpLabel(Me.components)
        Me.pnlExchange = New GUI.cmpPanel(Me.components)
        Me.cboExchange = New GUI.cmpCombobox(Me.components)
        Me.lblExchange = New GUI.cmpLabel(Me.components)
        Me.lblConfirm = New System.Windows.Forms.Label
        Me.pnlBottom.SuspendLayout()
        Me.pnlDelivery.SuspendLayout()
        Me.pnlSegment.SuspendLayout()
        Me.pnlUserReason.SuspendLayout()
        Me.pnlParticipantCode.SuspendLayout()
        Me.pnlInstitutionalClient.SuspendLayout()
        Me.pnlOrderRetentionStatus.SuspendLayout()
        Me.pnlProClient.SuspendLayout()
        Me.pnlTriggerPrice.SuspendLayout()
        Me.pnlBookType.SuspendLayout()
        Me.pnlDisclosedQty.SuspendLayout()
        Me.pnlBackOfficeId.SuspendLayout()
        Me.pnlTop.SuspendLayout()
        Me.pnlBlockDeal.SuspendLayout()
        Me.pnlISSOR.SuspendLayout()
        Me.pnlImmediateOrCancel.SuspendLayout()
        Me.pnlDMA_Brokers.SuspendLayout()
        Me.pnlPrice.SuspendLayout()
        Me.pnlQuantity.SuspendLayout()
        Me.pnlSymbolSeries.SuspendLayout()
        Me.pnlExchange.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlBottom
        '
        Me.pnlBottom.BackColor = System.Drawing.SystemColors.Control
        Me.pnlBottom.Controls.Add(Me.pnlDelivery)
        Me.pnlBottom.Controls.Add(Me.pnlSegment)
        Me.pnlBottom.Controls.Add(Me.pnlUserReason)
        Me.pnlBottom.Controls.Add(Me.pnlParticipantCode)
        Me.pnlBottom.Controls.Add(Me.pnlInstitutionalClient)
        Me.pnlBottom.Controls.Add(Me.pnlOrderRetentionStatus)
        Me.pnlBottom.Controls.Add(Me.pnlProClient)
        Me.pnlBottom.Controls.Add(Me.pnlTriggerPrice)
        Me.pnlBottom.Controls.Add(Me.pnlBookType)
        Me.pnlBottom.Controls.Add(Me.pnlDisclosedQty)
        Me.pnlBottom.Controls.Add(Me.btnSaveModifiedOrder)
        Me.pnlBottom.Controls.Add(Me.btnSaveOrder)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlBottom.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pnlBottom.Location = New System.Drawing.Point(0, 40)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(1003, 40)
        Me.pnlBottom.SkipBackColorOverride = False
        Me.pnlBottom.SkipForeColorOverride = False
        Me.pnlBottom.TabIndex = 1
        '
        'pnlDelivery
        '
        Me.pnlDelivery.BackColor = System.Drawing.SystemColors.Control
        Me.pnlDelivery.CausesValidation = False
        Me.pnlDelivery.Controls.Add(Me.chkDelivery)
        Me.pnlDelivery.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlDelivery.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlDelivery.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pnlDelivery.Location = New System.Drawing.Point(849, 0)
        Me.pnlDelivery.Name = "pnlDelivery"
        Me.pnlDelivery.Size = New System.Drawing.Size(103, 40)
        Me.pnlDelivery.SkipBackColorOverride = False
        Me.pnlDelivery.SkipForeColorOverride = False
        Me.pnlDelivery.TabIndex = 8
        '
        'chkDelivery
        '
        Me.chkDelivery.BackColor = System.Drawing.SystemColors.Control
        Me.chkDelivery.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkDelivery.ForeColor = System.Drawing.Color.White
        Me.chkDelivery.Location = New System.Drawing.Point(8, 8)
        Me.chkDelivery.Name = "chkDelivery"
        Me.chkDelivery.Size = New System.Drawing.Size(88, 24)
        Me.chkDelivery.SkipBackColorOverride = False
        Me.chkDelivery.SkipFontOverride = False
        Me.chkDelivery.SkipForeColorOverride = True
        Me.chkDelivery.TabIndex = 15
        Me.chkDelivery.Text = "CNC"
        Me.chkDelivery.UseVisualStyleBackColor = False
        '
        'pnlSegment
        '
        Me.pnlSegment.CausesValidation = False
        Me.pnlSegment.Controls.Add(Me.lblSegment)
        Me.pnlSegment.Controls.Add(Me.CmbSegment)
        Me.pnlSegment.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlSegment.Location = New System.Drawing.Point(730, 0)
        Me.pnlSegment.Name = "pnlSegment"
        Me.pnlSegment.Size = New System.Drawing.Size(119, 40)
        Me.pnlSegment.TabIndex = 7
        '
        'lblSegment
        '
        Me.lblSegment.AutoSize = True
        Me.lblSegment.BackColor = System.Drawing.SystemColors.Control
        Me.lblSegment.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSegment.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSegment.ForeColor = System.Drawing.Color.White
        Me.lblSegment.Location = New System.Drawing.Point(-1, 8)
        Me.lblSegment.Name = "lblSegment"
        Me.lblSegment.Size = New System.Drawing.Size(49, 13)
        Me.lblSegment.SkipBackColorOverride = False
        Me.lblSegment.SkipFontOverride = False
        Me.lblSegment.SkipForeColorOverride = True
        Me.lblSegment.TabIndex = 9
        Me.lblSegment.Text = "Segment"
        Me.lblSegment.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CmbSegment
        '
        Me.CmbSegment.BackColor = System.Drawing.Color.White
        Me.CmbSegment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbSegment.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmbSegment.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmbSegment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmbSegment.IS_ReadOnly = False
        Me.CmbSegment.Location = New System.Drawing.Point(54, 8)
        Me.CmbSegment.Name = "CmbSegment"
        Me.CmbSegment.Size = New System.Drawing.Size(64, 21)
        Me.CmbSegment.TabIndex = 8
        '
        'pnlUserReason
        '
        Me.pnlUserReason.BackColor = System.Drawing.SystemColors.Control
        Me.pnlUserReason.CausesValidation = False
        Me.pnlUserReason.Controls.Add(Me.txtUserReason)
        Me.pnlUserReason.Controls.Add(Me.lblUserReason)
        Me.pnlUserReason.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlUserReason.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlUserReason.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pnlUserReason.Location = New System.Drawing.Point(625, 0)
        Me.pnlUserReason.Name = "pnlUserReason"
        Me.pnlUserReason.Size = New System.Drawing.Size(105, 40)
        Me.pnlUserReason.SkipBackColorOverride = False
        Me.pnlUserReason.SkipForeColorOverride = False
        Me.pnlUserReason.TabIndex = 6
        '
        'txtUserReason
        '
        Me.txtUserReason.BackColor = System.Drawing.Color.White
        Me.txtUserReason.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUserReason.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUserReason.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtUserReason.Location = New System.Drawing.Point(26, 8)
        Me.txtUserReason.MaxLength = 100
        Me.txtUserReason.Name = "txtUserReason"
        Me.txtUserReason.Size = New System.Drawing.Size(78, 20)
        Me.txtUserReason.TabIndex = 14
        '
        'lblUserReason
        '
        Me.lblUserReason.AutoSize = True
        Me.lblUserReason.BackColor = System.Drawing.SystemColors.Control
        Me.lblUserReason.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUserReason.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUserReason.ForeColor = System.Drawing.Color.White
        Me.lblUserReason.Location = New System.Drawing.Point(-1, 8)
        Me.lblUserReason.Name = "lblUserReason"
        Me.lblUserReason.Size = New System.Drawing.Size(29, 13)
        Me.lblUserReason.SkipBackColorOverride = False
        Me.lblUserReason.SkipFontOverride = False
        Me.lblUserReason.SkipForeColorOverride = True
        Me.lblUserReason.TabIndex = 0
        Me.lblUserReason.Text = "Rem"
        Me.lblUserReason.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlParticipantCode
        '
        Me.pnlParticipantCode.BackColor = System.Drawing.SystemColors.Control
        Me.pnlParticipantCode.CausesValidation = False
        Me.pnlParticipantCode.Controls.Add(Me.txtParticipantCode)
        Me.pnlParticipantCode.Controls.Add(Me.lblParticipantCode)
        Me.pnlParticipantCode.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlParticipantCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlParticipantCode.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pnlParticipantCode.Location = New System.Drawing.Point(520, 0)
        Me.pnlParticipantCode.Name = "pnlParticipantCode"
        Me.pnlParticipantCode.Size = New System.Drawing.Size(105, 40)
        Me.pnlParticipantCode.SkipBackColorOverride = False
        Me.pnlParticipantCode.SkipForeColorOverride = False
        Me.pnlParticipantCode.TabIndex = 6
        Me.pnlParticipantCode.Visible = False
        '
        'txtParticipantCode
        '
        Me.txtParticipantCode.BackColor = System.Drawing.Color.White
        Me.txtParticipantCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtParticipantCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtParticipantCode.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtParticipantCode.Location = New System.Drawing.Point(48, 8)
        Me.txtParticipantCode.Name = "txtParticipantCode"
        Me.txtParticipantCode.Size = New System.Drawing.Size(56, 20)
        Me.txtParticipantCode.TabIndex = 14
        '
        'lblParticipantCode
        '
        Me.lblParticipantCode.AutoSize = True
        Me.lblParticipantCode.BackColor = System.Drawing.SystemColors.Control
        Me.lblParticipantCode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblParticipantCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblParticipantCode.ForeColor = System.Drawing.Color.White
        Me.lblParticipantCode.Location = New System.Drawing.Point(-1, 8)
        Me.lblParticipantCode.Name = "lblParticipantCode"
        Me.lblParticipantCode.Size = New System.Drawing.Size(56, 13)
        Me.lblParticipantCode.SkipBackColorOverride = False
        Me.lblParticipantCode.SkipFontOverride = False
        Me.lblParticipantCode.SkipForeColorOverride = True
        Me.lblParticipantCode.TabIndex = 0
        Me.lblParticipantCode.Text = "Parti Code"
        Me.lblParticipantCode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlInstitutionalClient
        '
        Me.pnlInstitutionalClient.BackColor = System.Drawing.SystemColors.Control
        Me.pnlInstitutionalClient.CausesValidation = False
        Me.pnlInstitutionalClient.Controls.Add(Me.cboInstitutionalClient)
        Me.pnlInstitutionalClient.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlInstitutionalClient.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlInstitutionalClient.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pnlInstitutionalClient.Location = New System.Drawing.Point(440, 0)
        Me.pnlInstitutionalClient.Name = "pnlInstitutionalClient"
        Me.pnlInstitutionalClient.Size = New System.Drawing.Size(80, 40)
        Me.pnlInstitutionalClient.SkipBackColorOverride = False
        Me.pnlInstitutionalClient.SkipForeColorOverride = False
        Me.pnlInstitutionalClient.TabIndex = 5
        '
        'cboInstitutionalClient
        '
        Me.cboInstitutionalClient.BackColor = System.Drawing.Color.White
        Me.cboInstitutionalClient.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboInstitutionalClient.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboInstitutionalClient.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboInstitutionalClient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboInstitutionalClient.IS_ReadOnly = False
        Me.cboInstitutionalClient.Location = New System.Drawing.Point(8, 8)
        Me.cboInstitutionalClient.Name = "cboInstitutionalClient"
        Me.cboInstitutionalClient.Size = New System.Drawing.Size(64, 21)
        Me.cboInstitutionalClient.TabIndex = 7
        '
        'pnlOrderRetentionStatus
        '
        Me.pnlOrderRetentionStatus.BackColor = System.Drawing.SystemColors.Control
        Me.pnlOrderRetentionStatus.CausesValidation = False
        Me.pnlOrderRetentionStatus.Controls.Add(Me.cboOrderRetentionStatus)
        Me.pnlOrderRetentionStatus.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlOrderRetentionStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlOrderRetentionStatus.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pnlOrderRetentionStatus.Location = New System.Drawing.Point(348, 0)
        Me.pnlOrderRetentionStatus.Name = "pnlOrderRetentionStatus"
        Me.pnlOrderRetentionStatus.Size = New System.Drawing.Size(92, 40)
        Me.pnlOrderRetentionStatus.SkipBackColorOverride = False
        Me.pnlOrderRetentionStatus.SkipForeColorOverride = False
        Me.pnlOrderRetentionStatus.TabIndex = 4
        '
        'cboOrderRetentionStatus
        '
        Me.cboOrderRetentionStatus.BackColor = System.Drawing.Color.White
        Me.cboOrderRetentionStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOrderRetentionStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboOrderRetentionStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboOrderRetentionStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboOrderRetentionStatus.IS_ReadOnly = False
        Me.cboOrderRetentionStatus.Location = New System.Drawing.Point(8, 8)
        Me.cboOrderRetentionStatus.Name = "cboOrderRetentionStatus"
        Me.cboOrderRetentionStatus.Size = New System.Drawing.Size(80, 21)
        Me.cboOrderRetentionStatus.TabIndex = 6
        '
        'pnlProClient
        '
        Me.pnlProClient.BackColor = System.Drawing.SystemColors.Control
        Me.pnlProClient.CausesValidation = False
        Me.pnlProClient.Controls.Add(Me.chkProClient)
        Me.pnlProClient.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlProClient.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlProClient.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pnlProClient.Location = New System.Drawing.Point(260, 0)
        Me.pnlProClient.Name = "pnlProClient"
        Me.pnlProClient.Size = New System.Drawing.Size(88, 40)
        Me.pnlProClient.SkipBackColorOverride = False
        Me.pnlProClient.SkipForeColorOverride = False
        Me.pnlProClient.TabIndex = 3
        '
        'chkProClient
        '
        Me.chkProClient.BackColor = System.Drawing.SystemColors.Control
        Me.chkProClient.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkProClient.ForeColor = System.Drawing.Color.White
        Me.chkProClient.Location = New System.Drawing.Point(8, 8)
        Me.chkProClient.Name = "chkProClient"
        Me.chkProClient.Size = New System.Drawing.Size(80, 24)
        Me.chkProClient.SkipBackColorOverride = False
        Me.chkProClient.SkipFontOverride = False
        Me.chkProClient.SkipForeColorOverride = True
        Me.chkProClient.TabIndex = 5
        Me.chkProClient.Text = "Pro Client"
        Me.chkProClient.UseVisualStyleBackColor = False
        '
        'pnlTriggerPrice
        '
        Me.pnlTriggerPrice.BackColor = System.Drawing.SystemColors.Control
        Me.pnlTriggerPrice.CausesValidation = False
        Me.pnlTriggerPrice.Controls.Add(Me.txtTriggerPrice)
        Me.pnlTriggerPrice.Controls.Add(Me.lblTriggerPrice)
        Me.pnlTriggerPrice.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlTriggerPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlTriggerPrice.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pnlTriggerPrice.Location = New System.Drawing.Point(160, 0)
        Me.pnlTriggerPrice.Name = "pnlTriggerPrice"
        Me.pnlTriggerPrice.Size = New System.Drawing.Size(100, 40)
        Me.pnlTriggerPrice.SkipBackColorOverride = False
        Me.pnlTriggerPrice.SkipForeColorOverride = False
        Me.pnlTriggerPrice.TabIndex = 2
        '
        'txtTriggerPrice
        '
        Me.txtTriggerPrice.BackColor = System.Drawing.Color.White
        Me.txtTriggerPrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTriggerPrice.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTriggerPrice.ForeColor = System.Drawing.Color.Black
        Me.txtTriggerPrice.Location = New System.Drawing.Point(42, 8)
        Me.txtTriggerPrice.MaxLength = 10
        Me.txtTriggerPrice.Name = "txtTriggerPrice"
        Me.txtTriggerPrice.Size = New System.Drawing.Size(54, 21)
        Me.txtTriggerPrice.TabIndex = 11
        Me.txtTriggerPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTriggerPrice
        '
        Me.lblTriggerPrice.AutoSize = True
        Me.lblTriggerPrice.BackColor = System.Drawing.SystemColors.Control
        Me.lblTriggerPrice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTriggerPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblTriggerPrice.ForeColor = System.Drawing.Color.White
        Me.lblTriggerPrice.Location = New System.Drawing.Point(1, 8)
        Me.lblTriggerPrice.Name = "lblTriggerPrice"
        Me.lblTriggerPrice.Size = New System.Drawing.Size(42, 13)
        Me.lblTriggerPrice.SkipBackColorOverride = False
        Me.lblTriggerPrice.SkipFontOverride = False
        Me.lblTriggerPrice.SkipForeColorOverride = True
        Me.lblTriggerPrice.TabIndex = 0
        Me.lblTriggerPrice.Text = "Trg Prc"
        Me.lblTriggerPrice.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlBookType
        '
        Me.pnlBookType.BackColor = System.Drawing.SystemColors.Control
        Me.pnlBookType.CausesValidation = False
        Me.pnlBookType.Controls.Add(Me.cboBookType)
        Me.pnlBookType.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlBookType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlBookType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pnlBookType.Location = New System.Drawing.Point(80, 0)
        Me.pnlBookType.Name = "pnlBookType"
        Me.pnlBookType.Size = New System.Drawing.Size(80, 40)
        Me.pnlBookType.SkipBackColorOverride = False
        Me.pnlBookType.SkipForeColorOverride = False
        Me.pnlBookType.TabIndex = 1
        '
        'cboBookType
        '
        Me.cboBookType.BackColor = System.Drawing.Color.White
        Me.cboBookType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBookType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboBookType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboBookType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboBookType.IS_ReadOnly = False
        Me.cboBookType.Location = New System.Drawing.Point(8, 8)
        Me.cboBookType.Name = "cboBookType"
        Me.cboBookType.Size = New System.Drawing.Size(64, 21)
        Me.cboBookType.TabIndex = 10
        '
        'pnlDisclosedQty
        '
        Me.pnlDisclosedQty.BackColor = System.Drawing.SystemColors.Control
        Me.pnlDisclosedQty.CausesValidation = False
        Me.pnlDisclosedQty.Controls.Add(Me.txtDisclosedVolume)
        Me.pnlDisclosedQty.Controls.Add(Me.lblDisclosedQty)
        Me.pnlDisclosedQty.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlDisclosedQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlDisclosedQty.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pnlDisclosedQty.Location = New System.Drawing.Point(0, 0)
        Me.pnlDisclosedQty.Name = "pnlDisclosedQty"
        Me.pnlDisclosedQty.Size = New System.Drawing.Size(80, 40)
        Me.pnlDisclosedQty.SkipBackColorOverride = False
        Me.pnlDisclosedQty.SkipForeColorOverride = False
        Me.pnlDisclosedQty.TabIndex = 0
        '
        'txtDisclosedVolume
        '
        Me.txtDisclosedVolume.BackColor = System.Drawing.Color.White
        Me.txtDisclosedVolume.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDisclosedVolume.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDisclosedVolume.ForeColor = System.Drawing.Color.Black
        Me.txtDisclosedVolume.Location = New System.Drawing.Point(32, 8)
        Me.txtDisclosedVolume.MaxLength = 10
        Me.txtDisclosedVolume.Name = "txtDisclosedVolume"
        Me.txtDisclosedVolume.Size = New System.Drawing.Size(40, 21)
        Me.txtDisclosedVolume.TabIndex = 9
        Me.txtDisclosedVolume.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblDisclosedQty
        '
        Me.lblDisclosedQty.AutoSize = True
        Me.lblDisclosedQty.BackColor = System.Drawing.SystemColors.Control
        Me.lblDisclosedQty.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDisclosedQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblDisclosedQty.ForeColor = System.Drawing.Color.White
        Me.lblDisclosedQty.Location = New System.Drawing.Point(8, 8)
        Me.lblDisclosedQty.Name = "lblDisclosedQty"
        Me.lblDisclosedQty.Size = New System.Drawing.Size(23, 13)
        Me.lblDisclosedQty.SkipBackColorOverride = False
        Me.lblDisclosedQty.SkipFontOverride = False
        Me.lblDisclosedQty.SkipForeColorOverride = True
        Me.lblDisclosedQty.TabIndex = 0
        Me.lblDisclosedQty.Text = "DQ"
        Me.lblDisclosedQty.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnSaveModifiedOrder
        '
        Me.btnSaveModifiedOrder.BackColor = System.Drawing.SystemColors.Window
        Me.btnSaveModifiedOrder.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSaveModifiedOrder.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSaveModifiedOrder.ForeColor = System.Drawing.Color.Black
        Me.btnSaveModifiedOrder.Location = New System.Drawing.Point(800, 8)
        Me.btnSaveModifiedOrder.Name = "btnSaveModifiedOrder"
        Me.btnSaveModifiedOrder.Size = New System.Drawing.Size(56, 24)
        Me.btnSaveModifiedOrder.TabIndex = 9
        Me.btnSaveModifiedOrder.Text = "&Modify"
        Me.btnSaveModifiedOrder.UseVisualStyleBackColor = False
        Me.btnSaveModifiedOrder.Visible = False
        '
        'btnSaveOrder
        '
        Me.btnSaveOrder.BackColor = System.Drawing.SystemColors.Window
        Me.btnSaveOrder.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSaveOrder.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSaveOrder.ForeColor = System.Drawing.Color.Black
        Me.btnSaveOrder.Location = New System.Drawing.Point(800, 8)
        Me.btnSaveOrder.Name = "btnSaveOrder"
        Me.btnSaveOrder.Size = New System.Drawing.Size(56, 24)
        Me.btnSaveOrder.TabIndex = 17
        Me.btnSaveOrder.UseVisualStyleBackColor = False
        '
        'pnlBackOfficeId
        '
        Me.pnlBackOfficeId.BackColor = System.Drawing.SystemColors.Control
        Me.pnlBackOfficeId.CausesValidation = False
        Me.pnlBackOfficeId.Controls.Add(Me.ctlBackOfficeId)
        Me.pnlBackOfficeId.Controls.Add(Me.chkRetainClient)
        Me.pnlBackOfficeId.Controls.Add(Me.lblBackOfficeId)
        Me.pnlBackOfficeId.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlBackOfficeId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlBackOfficeId.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pnlBackOfficeId.Location = New System.Drawing.Point(591, 0)
        Me.pnlBackOfficeId.Name = "pnlBackOfficeId"
        Me.pnlBackOfficeId.Size = New System.Drawing.Size(243, 40)
        Me.pnlBackOfficeId.SkipBackColorOverride = False
        Me.pnlBackOfficeId.SkipForeColorOverride = False
        Me.pnlBackOfficeId.TabIndex = 5
        '
        'ctlBackOfficeId
        '
        Me.ctlBackOfficeId.BackColor = System.Drawing.SystemColors.Control
        Me.ctlBackOfficeId.CheckInstrumentFlag = False
        Me.ctlBackOfficeId.CurrentDMA_Broker = Nothing
        Me.ctlBackOfficeId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlBackOfficeId.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ctlBackOfficeId.Location = New System.Drawing.Point(47, 8)
        Me.ctlBackOfficeId.LoginDetails = Nothing
        Me.ctlBackOfficeId.Name = "ctlBackOfficeId"
        Me.ctlBackOfficeId.SearchInstitutionalClientsOnly = False
        Me.ctlBackOfficeId.ShowAccountPrefix = False
        Me.ctlBackOfficeId.Size = New System.Drawing.Size(191, 21)
        Me.ctlBackOfficeId.SkipOverride = False
        Me.ctlBackOfficeId.TabIndex = 0
        Me.ctlBackOfficeId.UserId = 0
        '
        'chkRetainClient
        '
        Me.chkRetainClient.BackColor = System.Drawing.SystemColors.Control
        Me.chkRetainClient.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkRetainClient.ForeColor = System.Drawing.Color.White
        Me.chkRetainClient.Location = New System.Drawing.Point(31, 8)
        Me.chkRetainClient.Name = "chkRetainClient"
        Me.chkRetainClient.Size = New System.Drawing.Size(104, 24)
        Me.chkRetainClient.SkipBackColorOverride = False
        Me.chkRetainClient.SkipFontOverride = False
        Me.chkRetainClient.SkipForeColorOverride = True
        Me.chkRetainClient.TabIndex = 12
        Me.chkRetainClient.UseVisualStyleBackColor = False
        '
        'lblBackOfficeId
        '
        Me.lblBackOfficeId.AutoSize = True
        Me.lblBackOfficeId.BackColor = System.Drawing.SystemColors.Control
        Me.lblBackOfficeId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBackOfficeId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBackOfficeId.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblBackOfficeId.Location = New System.Drawing.Point(5, 8)
        Me.lblBackOfficeId.Name = "lblBackOfficeId"
        Me.lblBackOfficeId.Size = New System.Drawing.Size(26, 13)
        Me.lblBackOfficeId.SkipBackColorOverride = False
        Me.lblBackOfficeId.SkipFontOverride = False
        Me.lblBackOfficeId.SkipForeColorOverride = False
        Me.lblBackOfficeId.TabIndex = 0
        Me.lblBackOfficeId.Text = "Acc"
        Me.lblBackOfficeId.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlTop
        '
        Me.pnlTop.BackColor = System.Drawing.SystemColors.Control
        Me.pnlTop.CausesValidation = False
        Me.pnlTop.Controls.Add(Me.pnlBlockDeal)
        Me.pnlTop.Controls.Add(Me.pnlISSOR)
        Me.pnlTop.Controls.Add(Me.pnlImmediateOrCancel)
        Me.pnlTop.Controls.Add(Me.pnlBackOfficeId)
        Me.pnlTop.Controls.Add(Me.pnlDMA_Brokers)
        Me.pnlTop.Controls.Add(Me.pnlPrice)
        Me.pnlTop.Controls.Add(Me.pnlQuantity)
        Me.pnlTop.Controls.Add(Me.pnlSymbolSeries)
        Me.pnlTop.Controls.Add(Me.pnlExchange)
        Me.pnlTop.Controls.Add(Me.lblConfirm)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlTop.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(1003, 40)
        Me.pnlTop.SkipBackColorOverride = False
        Me.pnlTop.SkipForeColorOverride = False
        Me.pnlTop.TabIndex = 0
        '
        'pnlBlockDeal
        '
        Me.pnlBlockDeal.BackColor = System.Drawing.SystemColors.Control
        Me.pnlBlockDeal.CausesValidation = False
        Me.pnlBlockDeal.Controls.Add(Me.ChkBlockDeal)
        Me.pnlBlockDeal.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlBlockDeal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlBlockDeal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pnlBlockDeal.Location = New System.Drawing.Point(932, 0)
        Me.pnlBlockDeal.Name = "pnlBlockDeal"
        Me.pnlBlockDeal.Size = New System.Drawing.Size(79, 40)
        Me.pnlBlockDeal.SkipBackColorOverride = False
        Me.pnlBlockDeal.SkipForeColorOverride = False
        Me.pnlBlockDeal.TabIndex = 10
        Me.pnlBlockDeal.Visible = False
        '
        'ChkBlockDeal
        '
        Me.ChkBlockDeal.BackColor = System.Drawing.SystemColors.Control
        Me.ChkBlockDeal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ChkBlockDeal.ForeColor = System.Drawing.Color.White
        Me.ChkBlockDeal.Location = New System.Drawing.Point(1, 8)
        Me.ChkBlockDeal.Name = "ChkBlockDeal"
        Me.ChkBlockDeal.Size = New System.Drawing.Size(75, 24)
        Me.ChkBlockDeal.SkipBackColorOverride = False
        Me.ChkBlockDeal.SkipFontOverride = False
        Me.ChkBlockDeal.SkipForeColorOverride = True
        Me.ChkBlockDeal.TabIndex = 8
        Me.ChkBlockDeal.Text = "Blk Deal"
        Me.ChkBlockDeal.UseVisualStyleBackColor = False
        '
        'pnlISSOR
        '
        Me.pnlISSOR.BackColor = System.Drawing.SystemColors.Control
        Me.pnlISSOR.CausesValidation = False
        Me.pnlISSOR.Controls.Add(Me.chkIsSOR)
        Me.pnlISSOR.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlISSOR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlISSOR.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pnlISSOR.Location = New System.Drawing.Point(883, 0)
        Me.pnlISSOR.Name = "pnlISSOR"
        Me.pnlISSOR.Size = New System.Drawing.Size(49, 40)
        Me.pnlISSOR.SkipBackColorOverride = False
        Me.pnlISSOR.SkipForeColorOverride = False
        Me.pnlISSOR.TabIndex = 7
        Me.pnlISSOR.Visible = False
        '
        'chkIsSOR
        '
        Me.chkIsSOR.BackColor = System.Drawing.SystemColors.Control
        Me.chkIsSOR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkIsSOR.ForeColor = System.Drawing.Color.White
        Me.chkIsSOR.Location = New System.Drawing.Point(1, 8)
        Me.chkIsSOR.Name = "chkIsSOR"
        Me.chkIsSOR.Size = New System.Drawing.Size(54, 24)
        Me.chkIsSOR.SkipBackColorOverride = False
        Me.chkIsSOR.SkipFontOverride = False
        Me.chkIsSOR.SkipForeColorOverride = True
        Me.chkIsSOR.TabIndex = 8
        Me.chkIsSOR.Text = "SOR"
        Me.chkIsSOR.UseVisualStyleBackColor = False
        '
        'pnlImmediateOrCancel
        '
        Me.pnlImmediateOrCancel.BackColor = System.Drawing.SystemColors.Control
        Me.pnlImmediateOrCancel.CausesValidation = False
        Me.pnlImmediateOrCancel.Controls.Add(Me.chkImmediateOrCancel)
        Me.pnlImmediateOrCancel.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlImmediateOrCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlImmediateOrCancel.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pnlImmediateOrCancel.Location = New System.Drawing.Point(834, 0)
        Me.pnlImmediateOrCancel.Name = "pnlImmediateOrCancel"
        Me.pnlImmediateOrCancel.Size = New System.Drawing.Size(49, 40)
        Me.pnlImmediateOrCancel.SkipBackColorOverride = False
        Me.pnlImmediateOrCancel.SkipForeColorOverride = False
        Me.pnlImmediateOrCancel.TabIndex = 6
        '
        'chkImmediateOrCancel
        '
        Me.chkImmediateOrCancel.BackColor = System.Drawing.SystemColors.Control
        Me.chkImmediateOrCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkImmediateOrCancel.ForeColor = System.Drawing.Color.White
        Me.chkImmediateOrCancel.Location = New System.Drawing.Point(1, 8)
        Me.chkImmediateOrCancel.Name = "chkImmediateOrCancel"
        Me.chkImmediateOrCancel.Size = New System.Drawing.Size(48, 24)
        Me.chkImmediateOrCancel.SkipBackColorOverride = False
        Me.chkImmediateOrCancel.SkipFontOverride = False
        Me.chkImmediateOrCancel.SkipForeColorOverride = True
        Me.chkImmediateOrCancel.TabIndex = 8
        Me.chkImmediateOrCancel.Text = "IOC"
        Me.chkImmediateOrCancel.UseVisualStyleBackColor = False
        '
        'pnlDMA_Brokers
        '
        Me.pnlDMA_Brokers.BackColor = System.Drawing.SystemColors.Control
        Me.pnlDMA_Brokers.Controls.Add(Me.cboDMABrokers)
        Me.pnlDMA_Brokers.Controls.Add(Me.lblDMABrokers)
        Me.pnlDMA_Brokers.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlDMA_Brokers.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlDMA_Brokers.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pnlDMA_Brokers.Location = New System.Drawing.Point(481, 0)
        Me.pnlDMA_Brokers.Name = "pnlDMA_Brokers"
        Me.pnlDMA_Brokers.Size = New System.Drawing.Size(110, 40)
        Me.pnlDMA_Brokers.SkipBackColorOverride = False
        Me.pnlDMA_Brokers.SkipForeColorOverride = False
        Me.pnlDMA_Brokers.TabIndex = 4
        Me.pnlDMA_Brokers.Visible = False
        '
        'cboDMABrokers
        '
        Me.cboDMABrokers.BackColor = System.Drawing.Color.White
        Me.cboDMABrokers.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDMABrokers.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboDMABrokers.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboDMABrokers.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboDMABrokers.IS_ReadOnly = False
        Me.cboDMABrokers.Location = New System.Drawing.Point(39, 8)
        Me.cboDMABrokers.Name = "cboDMABrokers"
        Me.cboDMABrokers.Size = New System.Drawing.Size(71, 21)
        Me.cboDMABrokers.TabIndex = 3
        '
        'lblDMABrokers
        '
        Me.lblDMABrokers.AutoSize = True
        Me.lblDMABrokers.BackColor = System.Drawing.SystemColors.Control
        Me.lblDMABrokers.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDMABrokers.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblDMABrokers.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblDMABrokers.Location = New System.Drawing.Point(-1, 11)
        Me.lblDMABrokers.Name = "lblDMABrokers"
        Me.lblDMABrokers.Size = New System.Drawing.Size(38, 13)
        Me.lblDMABrokers.SkipBackColorOverride = False
        Me.lblDMABrokers.SkipFontOverride = False
        Me.lblDMABrokers.SkipForeColorOverride = False
        Me.lblDMABrokers.TabIndex = 2
        Me.lblDMABrokers.Text = "Broker"
        Me.lblDMABrokers.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlPrice
        '
        Me.pnlPrice.BackColor = System.Drawing.SystemColors.Control
        Me.pnlPrice.CausesValidation = False
        Me.pnlPrice.Controls.Add(Me.txtPrice)
        Me.pnlPrice.Controls.Add(Me.lblPrice)
        Me.pnlPrice.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlPrice.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pnlPrice.Location = New System.Drawing.Point(401, 0)
        Me.pnlPrice.Name = "pnlPrice"
        Me.pnlPrice.Size = New System.Drawing.Size(80, 40)
        Me.pnlPrice.SkipBackColorOverride = False
        Me.pnlPrice.SkipForeColorOverride = False
        Me.pnlPrice.TabIndex = 3
        '
        'txtPrice
        '
        Me.txtPrice.BackColor = System.Drawing.Color.White
        Me.txtPrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPrice.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPrice.ForeColor = System.Drawing.Color.Black
        Me.txtPrice.Location = New System.Drawing.Point(24, 8)
        Me.txtPrice.MaxLength = 10
        Me.txtPrice.Name = "txtPrice"
        Me.txtPrice.Size = New System.Drawing.Size(54, 21)
        Me.txtPrice.TabIndex = 4
        Me.txtPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblPrice
        '
        Me.lblPrice.AutoSize = True
        Me.lblPrice.BackColor = System.Drawing.SystemColors.Control
        Me.lblPrice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblPrice.ForeColor = System.Drawing.Color.White
        Me.lblPrice.Location = New System.Drawing.Point(1, 11)
        Me.lblPrice.Name = "lblPrice"
        Me.lblPrice.Size = New System.Drawing.Size(23, 13)
        Me.lblPrice.SkipBackColorOverride = False
        Me.lblPrice.SkipFontOverride = False
        Me.lblPrice.SkipForeColorOverride = True
        Me.lblPrice.TabIndex = 0
        Me.lblPrice.Text = "Prc"
        Me.lblPrice.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlQuantity
        '
        Me.pnlQuantity.BackColor = System.Drawing.SystemColors.Control
        Me.pnlQuantity.CausesValidation = False
        Me.pnlQuantity.Controls.Add(Me.txtVolume)
        Me.pnlQuantity.Controls.Add(Me.lblQuantity)
        Me.pnlQuantity.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlQuantity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlQuantity.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pnlQuantity.Location = New System.Drawing.Point(317, 0)
        Me.pnlQuantity.Name = "pnlQuantity"
        Me.pnlQuantity.Size = New System.Drawing.Size(84, 40)
        Me.pnlQuantity.SkipBackColorOverride = False
        Me.pnlQuantity.SkipForeColorOverride = False
        Me.pnlQuantity.TabIndex = 2
        '
        'txtVolume
        '
        Me.txtVolume.BackColor = System.Drawing.Color.White
        Me.txtVolume.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtVolume.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVolume.ForeColor = System.Drawing.Color.Black
        Me.txtVolume.Location = New System.Drawing.Point(25, 8)
        Me.txtVolume.MaxLength = 10
        Me.txtVolume.Name = "txtVolume"
        Me.txtVolume.Size = New System.Drawing.Size(57, 21)
        Me.txtVolume.TabIndex = 3
        Me.txtVolume.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblQuantity
        '
        Me.lblQuantity.AutoSize = True
        Me.lblQuantity.BackColor = System.Drawing.SystemColors.Control
        Me.lblQuantity.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblQuantity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblQuantity.ForeColor = System.Drawing.Color.White
        Me.lblQuantity.Location = New System.Drawing.Point(1, 10)
        Me.lblQuantity.Name = "lblQuantity"
        Me.lblQuantity.Size = New System.Drawing.Size(23, 13)
        Me.lblQuantity.SkipBackColorOverride = False
        Me.lblQuantity.SkipFontOverride = False
        Me.lblQuantity.SkipForeColorOverride = True
        Me.lblQuantity.TabIndex = 0
        Me.lblQuantity.Text = "Qty"
        Me.lblQuantity.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlSymbolSeries
        '
        Me.pnlSymbolSeries.BackColor = System.Drawing.SystemColors.Control
        Me.pnlSymbolSeries.CausesValidation = False
        Me.pnlSymbolSeries.Controls.Add(Me.txtSymbolNse)
        Me.pnlSymbolSeries.Controls.Add(Me.txtSymbol)
        Me.pnlSymbolSeries.Controls.Add(Me.lblSymbol)
        Me.pnlSymbolSeries.Controls.Add(Me.txtSeries)
        Me.pnlSymbolSeries.Controls.Add(Me.lblSeries)
        Me.pnlSymbolSeries.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlSymbolSeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSymbolSeries.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pnlSymbolSeries.Location = New System.Drawing.Point(83, 0)
        Me.pnlSymbolSeries.Name = "pnlSymbolSeries"
        Me.pnlSymbolSeries.Size = New System.Drawing.Size(234, 40)
        Me.pnlSymbolSeries.SkipBackColorOverride = False
        Me.pnlSymbolSeries.SkipForeColorOverride = False
        Me.pnlSymbolSeries.TabIndex = 1
        '
        'txtSymbolNse
        '
        Me.txtSymbolNse.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append
        Me.txtSymbolNse.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.txtSymbolNse.BackColor = System.Drawing.Color.White
        Me.txtSymbolNse.Choices = New String(-1) {}
        Me.txtSymbolNse.ChoiceswithBlank = New String(-1) {}
        Me.txtSymbolNse.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtSymbolNse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSymbolNse.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSymbolNse.IS_ReadOnly = False
        Me.txtSymbolNse.Items.AddRange(New Object() {"", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", ""})
        Me.txtSymbolNse.Location = New System.Drawing.Point(42, 8)
        Me.txtSymbolNse.Name = "txtSymbolNse"
        Me.txtSymbolNse.Size = New System.Drawing.Size(114, 21)
        Me.txtSymbolNse.TabIndex = 1
        '
        'txtSymbol
        '
        Me.txtSymbol.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtSymbol.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.txtSymbol.BackColor = System.Drawing.Color.White
        Me.txtSymbol.Choices = New String(-1) {}
        Me.txtSymbol.ChoiceswithBlank = New String(-1) {}
        Me.txtSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSymbol.IS_ReadOnly = False
        Me.txtSymbol.Items.AddRange(New Object() {"", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", ""})
        Me.txtSymbol.Location = New System.Drawing.Point(45, 8)
        Me.txtSymbol.Name = "txtSymbol"
        Me.txtSymbol.Size = New System.Drawing.Size(93, 21)
        Me.txtSymbol.TabIndex = 1
        '
        'lblSymbol
        '
        Me.lblSymbol.AutoSize = True
        Me.lblSymbol.BackColor = System.Drawing.SystemColors.Control
        Me.lblSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSymbol.ForeColor = System.Drawing.Color.White
        Me.lblSymbol.Location = New System.Drawing.Point(1, 11)
        Me.lblSymbol.Name = "lblSymbol"
        Me.lblSymbol.Size = New System.Drawing.Size(41, 13)
        Me.lblSymbol.SkipBackColorOverride = False
        Me.lblSymbol.SkipFontOverride = False
        Me.lblSymbol.SkipForeColorOverride = True
        Me.lblSymbol.TabIndex = 0
        Me.lblSymbol.Text = "Symbol"
        Me.lblSymbol.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSeries
        '
        Me.txtSeries.BackColor = System.Drawing.Color.White
        Me.txtSeries.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSeries.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSeries.Location = New System.Drawing.Point(192, 8)
        Me.txtSeries.Name = "txtSeries"
        Me.txtSeries.Size = New System.Drawing.Size(40, 20)
        Me.txtSeries.TabIndex = 2
        '
        'lblSeries
        '
        Me.lblSeries.AutoSize = True
        Me.lblSeries.BackColor = System.Drawing.SystemColors.Control
        Me.lblSeries.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSeries.ForeColor = System.Drawing.Color.White
        Me.lblSeries.Location = New System.Drawing.Point(156, 12)
        Me.lblSeries.Name = "lblSeries"
        Me.lblSeries.Size = New System.Drawing.Size(36, 13)
        Me.lblSeries.SkipBackColorOverride = False
        Me.lblSeries.SkipFontOverride = False
        Me.lblSeries.SkipForeColorOverride = True
        Me.lblSeries.TabIndex = 0
        Me.lblSeries.Text = "Series"
        Me.lblSeries.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlExchange
        '
        Me.pnlExchange.BackColor = System.Drawing.SystemColors.Control
        Me.pnlExchange.CausesValidation = False
        Me.pnlExchange.Controls.Add(Me.cboExchange)
        Me.pnlExchange.Controls.Add(Me.lblExchange)
        Me.pnlExchange.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlExchange.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pnlExchange.Location = New System.Drawing.Point(0, 0)
        Me.pnlExchange.Name = "pnlExchange"
        Me.pnlExchange.Size = New System.Drawing.Size(83, 40)
        Me.pnlExchange.SkipBackColorOverride = False
        Me.pnlExchange.SkipForeColorOverride = False
        Me.pnlExchange.TabIndex = 0
        '
        'cboExchange
        '
        Me.cboExchange.BackColor = System.Drawing.Color.White
        Me.cboExchange.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboExchange.IS_ReadOnly = False
        Me.cboExchange.Location = New System.Drawing.Point(24, 8)
        Me.cboExchange.Name = "cboExchange"
        Me.cboExchange.Size = New System.Drawing.Size(57, 21)
        Me.cboExchange.TabIndex = 0
        '
        'lblExchange
        '
        Me.lblExchange.AutoSize = True
        Me.lblExchange.BackColor = System.Drawing.SystemColors.Control
        Me.lblExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblExchange.ForeColor = System.Drawing.Color.White
        Me.lblExchange.Location = New System.Drawing.Point(6, 12)
        Me.lblExchange.Name = "lblExchange"
        Me.lblExchange.Size = New System.Drawing.Size(19, 13)
        Me.lblExchange.SkipBackColorOverride = False
        Me.lblExchange.SkipFontOverride = False
        Me.lblExchange.SkipForeColorOverride = True
        Me.lblExchange.TabIndex = 0
        Me.lblExchange.Text = "Ex"
        Me.lblExchange.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblConfirm
        '
        Me.lblConfirm.BackColor = System.Drawing.Color.White
        Me.lblConfirm.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.lblConfirm.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblConfirm.Location = New System.Drawing.Point(833, 8)
        Me.lblConfirm.Name = "lblConfirm"
        Me.lblConfirm.Size = New System.Drawing.Size(1, 1)
        Me.lblConfirm.TabIndex = 3
        Me.lblConfirm.Text = "Press Ctrl To Confirm"
        Me.lblConfirm.Visible = False
        '
        'BuySellCashControl
        '
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.pnlBottom)
        Me.Controls.Add(Me.pnlTop)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Name = "BuySellCashControl"
        Me.Size = New System.Drawing.Size(1003, 80)
        Me.SkipOverride = True
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlDelivery.ResumeLayout(False)
        Me.pnlSegment.ResumeLayout(False)
        Me.pnlSegment.PerformLayout()
        Me.pnlUserReason.ResumeLayout(False)
        Me.pnlUserReason.PerformLayout()
        Me.pnlParticipantCode.ResumeLayout(False)
        Me.pnlParticipantCode.PerformLayout()
        Me.pnlInstitutionalClient.ResumeLayout(False)
        Me.pnlOrderRetentionStatus.ResumeLayout(False)
        Me.pnlProClient.ResumeLayout(False)
        Me.pnlTriggerPrice.ResumeLayout(False)
        Me.pnlTriggerPrice.PerformLayout()
        Me.pnlBookType.ResumeLayout(False)
        Me.pnlDisclosedQty.ResumeLayout(False)
        Me.pnlDisclosedQty.PerformLayout()
        Me.pnlBackOfficeId.ResumeLayout(False)
        Me.pnlBackOfficeId.PerformLayout()
        Me.pnlTop.ResumeLayout(False)
        Me.pnlBlockDeal.ResumeLayout(False)
        Me.pnlISSOR.ResumeLayout(False)
        Me.pnlImmediateOrCancel.ResumeLayout(False)
        Me.pnlDMA_Brokers.ResumeLayout(False)
        Me.pnlDMA_Brokers.PerformLayout()
        Me.pnlPrice.ResumeLayout(False)
        Me.pnlPrice.PerformLayout()
        Me.pnlQuantity.ResumeLayout(False)
        Me.pnlQuantity.PerformLayout()
        Me.pnlSymbolSeries.ResumeLayout(False)
        Me.pnlSymbolSeries.PerformLayout()
        Me.pnlExchange.ResumeLayout(False)
        Me.pnlExchange.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
