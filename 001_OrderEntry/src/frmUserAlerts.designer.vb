Partial Class frmUserAlerts
    Inherits GUI.cmpForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblUAExchange = New GUI.cmpLabel(Me.components)
        Me.cboUAEXID = New GUI.cmpCombobox(Me.components)
        Me.cboUASegmentId = New GUI.cmpCombobox(Me.components)
        Me.lblUAMarket = New GUI.cmpLabel(Me.components)
        Me.rbnUASecurity = New GUI.cmpRadioButton(Me.components)
        Me.rbnUAIndex = New GUI.cmpRadioButton(Me.components)
        Me.pnlSymbolSeries = New GUI.cmpPanel(Me.components)
        Me.txtUASymbol = New GUI.AutoCompleteTextBox()
        Me.txtUASeries = New GUI.cmpTextbox(Me.components)
        Me.lblUASeries = New GUI.cmpLabel(Me.components)
        Me.lblUASymbol = New GUI.cmpLabel(Me.components)
        Me.pnlSecurityAlert = New GUI.cmpPanel(Me.components)
        Me.chkTradeValue = New GUI.cmpCheckbox(Me.components)
        Me.txtTradeValue = New GUI.cmpTextbox(Me.components)
        Me.cboTradeValue = New GUI.cmpCombobox(Me.components)
        Me.CmpLabel4 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel3 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel2 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel1 = New GUI.cmpLabel(Me.components)
        Me.chkUpperCircuit = New GUI.cmpCheckbox(Me.components)
        Me.chkLowerCircuit = New GUI.cmpCheckbox(Me.components)
        Me.chkTradeVolume = New GUI.cmpCheckbox(Me.components)
        Me.chkArbitrage = New GUI.cmpCheckbox(Me.components)
        Me.chkMBPSell = New GUI.cmpCheckbox(Me.components)
        Me.chkMBPBuy = New GUI.cmpCheckbox(Me.components)
        Me.chkUALTPChange = New GUI.cmpCheckbox(Me.components)
        Me.chkLTP = New GUI.cmpCheckbox(Me.components)
        Me.pnlArbitrage = New GUI.cmpPanel(Me.components)
        Me.rbnArbitragePercent = New GUI.cmpRadioButton(Me.components)
        Me.rbnArbitrageAmount = New GUI.cmpRadioButton(Me.components)
        Me.pnlUALTPChange = New GUI.cmpPanel(Me.components)
        Me.rbnUALTPChangePercent = New GUI.cmpRadioButton(Me.components)
        Me.rbnUALTPChangeAmount = New GUI.cmpRadioButton(Me.components)
        Me.txtUpperCircuit = New GUI.cmpTextbox(Me.components)
        Me.txtLowerCircuit = New GUI.cmpTextbox(Me.components)
        Me.txtTradeVolume = New GUI.cmpTextbox(Me.components)
        Me.txtArbitrage = New GUI.cmpTextbox(Me.components)
        Me.txtMBPSell = New GUI.cmpTextbox(Me.components)
        Me.txtMBPBuy = New GUI.cmpTextbox(Me.components)
        Me.txtUALTPChange = New GUI.cmpTextbox(Me.components)
        Me.txtLTP = New GUI.cmpTextbox(Me.components)
        Me.cboLTP = New GUI.cmpCombobox(Me.components)
        Me.cboTradeVolume = New GUI.cmpCombobox(Me.components)
        Me.cboArbitrage = New GUI.cmpCombobox(Me.components)
        Me.cboMBPSell = New GUI.cmpCombobox(Me.components)
        Me.cboMBPBuy = New GUI.cmpCombobox(Me.components)
        Me.cboUALTPChange = New GUI.cmpCombobox(Me.components)
        Me.pnlIndexAlert = New GUI.cmpPanel(Me.components)
        Me.CmpLabel5 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel6 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel7 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel8 = New GUI.cmpLabel(Me.components)
        Me.chkUAIndexChange = New GUI.cmpCheckbox(Me.components)
        Me.chkIndex = New GUI.cmpCheckbox(Me.components)
        Me.txtUAIndexChange = New GUI.cmpTextbox(Me.components)
        Me.cboUAIndexChange = New GUI.cmpCombobox(Me.components)
        Me.pnlUAIndexChange = New GUI.cmpPanel(Me.components)
        Me.rbnUAIndexChangePercent = New GUI.cmpRadioButton(Me.components)
        Me.rbnUAIndexChangeAmount = New GUI.cmpRadioButton(Me.components)
        Me.txtIndex = New GUI.cmpTextbox(Me.components)
        Me.cboIndex = New GUI.cmpCombobox(Me.components)
        Me.lblValidUpTo = New GUI.cmpLabel(Me.components)
        Me.dtpUAValidUpto = New System.Windows.Forms.DateTimePicker()
        Me.cboUAInterval = New GUI.cmpCombobox(Me.components)
        Me.txtUACount = New GUI.cmpTextbox(Me.components)
        Me.lblCount = New GUI.cmpLabel(Me.components)
        Me.lblInterval = New GUI.cmpLabel(Me.components)
        Me.btnSave = New GUI.cmpButton(Me.components)
        Me.btnCancel = New GUI.cmpButton(Me.components)
        Me.lblIndices = New GUI.cmpLabel(Me.components)
        Me.cboUAIndexName = New GUI.cmpCombobox(Me.components)
        Me.gbxLevels = New System.Windows.Forms.GroupBox()
        Me.ctlContractSelector = New ContractSelector.ContractSelector()
        Me.txtUABSEToken = New GUI.cmpTextbox(Me.components)
        Me.txtUALastUpdatedAt = New GUI.cmpTextbox(Me.components)
        Me.txtUAFIELD4 = New GUI.cmpTextbox(Me.components)
        Me.lblUABSEToken = New GUI.cmpLabel(Me.components)
        Me.lblUAFIELD4 = New GUI.cmpLabel(Me.components)
        Me.lblUALastUpdatedAt = New GUI.cmpLabel(Me.components)
        Me.lblIndexId = New GUI.cmpLabel(Me.components)
        Me.txtIndexId = New GUI.cmpTextbox(Me.components)
        Me.txtUAREMARKS = New System.Windows.Forms.RichTextBox()
        Me.lblRemarks = New GUI.cmpLabel(Me.components)
        Me.pnlIndices = New GUI.cmpPanel(Me.components)
        Me.txtUAToken = New System.Windows.Forms.TextBox()
        Me.txtUANSEToken = New System.Windows.Forms.TextBox()
        Me.pnlSymbolSeries.SuspendLayout()
        Me.pnlSecurityAlert.SuspendLayout()
        Me.pnlArbitrage.SuspendLayout()
        Me.pnlUALTPChange.SuspendLayout()
        Me.pnlIndexAlert.SuspendLayout()
        Me.pnlUAIndexChange.SuspendLayout()
        Me.gbxLevels.SuspendLayout()
        Me.pnlIndices.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblUAExchange
        '
        Me.lblUAExchange.AutoSize = True
        Me.lblUAExchange.BackColor = System.Drawing.SystemColors.Control
        Me.lblUAExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUAExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUAExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUAExchange.Location = New System.Drawing.Point(19, 54)
        Me.lblUAExchange.Name = "lblUAExchange"
        Me.lblUAExchange.Size = New System.Drawing.Size(55, 13)
        Me.lblUAExchange.SkipBackColorOverride = False
        Me.lblUAExchange.SkipFontOverride = False
        Me.lblUAExchange.SkipForeColorOverride = False
        Me.lblUAExchange.TabIndex = 3
        Me.lblUAExchange.Text = "Exchange"
        '
        'cboUAEXID
        '
        Me.cboUAEXID.BackColor = System.Drawing.Color.White
        Me.cboUAEXID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboUAEXID.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboUAEXID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboUAEXID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboUAEXID.IS_ReadOnly = False
        Me.cboUAEXID.Location = New System.Drawing.Point(81, 53)
        Me.cboUAEXID.Name = "cboUAEXID"
        Me.cboUAEXID.Size = New System.Drawing.Size(67, 21)
        Me.cboUAEXID.TabIndex = 4
        '
        'cboUASegmentId
        '
        Me.cboUASegmentId.BackColor = System.Drawing.Color.White
        Me.cboUASegmentId.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboUASegmentId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboUASegmentId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboUASegmentId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboUASegmentId.IS_ReadOnly = False
        Me.cboUASegmentId.Location = New System.Drawing.Point(199, 53)
        Me.cboUASegmentId.Name = "cboUASegmentId"
        Me.cboUASegmentId.Size = New System.Drawing.Size(88, 21)
        Me.cboUASegmentId.TabIndex = 5
        '
        'lblUAMarket
        '
        Me.lblUAMarket.AutoSize = True
        Me.lblUAMarket.BackColor = System.Drawing.SystemColors.Control
        Me.lblUAMarket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUAMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUAMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUAMarket.Location = New System.Drawing.Point(153, 54)
        Me.lblUAMarket.Name = "lblUAMarket"
        Me.lblUAMarket.Size = New System.Drawing.Size(40, 13)
        Me.lblUAMarket.SkipBackColorOverride = False
        Me.lblUAMarket.SkipFontOverride = False
        Me.lblUAMarket.SkipForeColorOverride = False
        Me.lblUAMarket.TabIndex = 6
        Me.lblUAMarket.Text = "Market"
        '
        'rbnUASecurity
        '
        Me.rbnUASecurity.BackColor = System.Drawing.SystemColors.Control
        Me.rbnUASecurity.Checked = True
        Me.rbnUASecurity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.rbnUASecurity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbnUASecurity.Location = New System.Drawing.Point(5, 13)
        Me.rbnUASecurity.Name = "rbnUASecurity"
        Me.rbnUASecurity.Size = New System.Drawing.Size(80, 16)
        Me.rbnUASecurity.SkipBackColorOverride = False
        Me.rbnUASecurity.SkipFontOverride = False
        Me.rbnUASecurity.SkipForeColorOverride = False
        Me.rbnUASecurity.TabIndex = 7
        Me.rbnUASecurity.TabStop = True
        Me.rbnUASecurity.Text = "Securities"
        Me.rbnUASecurity.UseVisualStyleBackColor = False
        '
        'rbnUAIndex
        '
        Me.rbnUAIndex.BackColor = System.Drawing.SystemColors.Control
        Me.rbnUAIndex.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.rbnUAIndex.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbnUAIndex.Location = New System.Drawing.Point(92, 13)
        Me.rbnUAIndex.Name = "rbnUAIndex"
        Me.rbnUAIndex.Size = New System.Drawing.Size(64, 16)
        Me.rbnUAIndex.SkipBackColorOverride = False
        Me.rbnUAIndex.SkipFontOverride = False
        Me.rbnUAIndex.SkipForeColorOverride = False
        Me.rbnUAIndex.TabIndex = 8
        Me.rbnUAIndex.Text = "Indices"
        Me.rbnUAIndex.UseVisualStyleBackColor = False
        '
        'pnlSymbolSeries
        '
        Me.pnlSymbolSeries.BackColor = System.Drawing.SystemColors.Control
        Me.pnlSymbolSeries.Controls.Add(Me.txtUASymbol)
        Me.pnlSymbolSeries.Controls.Add(Me.txtUASeries)
        Me.pnlSymbolSeries.Controls.Add(Me.lblUASeries)
        Me.pnlSymbolSeries.Controls.Add(Me.lblUASymbol)
        Me.pnlSymbolSeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSymbolSeries.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSymbolSeries.Location = New System.Drawing.Point(17, 106)
        Me.pnlSymbolSeries.Name = "pnlSymbolSeries"
        Me.pnlSymbolSeries.Size = New System.Drawing.Size(295, 34)
        Me.pnlSymbolSeries.SkipBackColorOverride = False
        Me.pnlSymbolSeries.SkipForeColorOverride = False
        Me.pnlSymbolSeries.TabIndex = 67
        '
        'txtUASymbol
        '
        Me.txtUASymbol.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtUASymbol.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.txtUASymbol.BackColor = System.Drawing.Color.White
        Me.txtUASymbol.Choices = New String() {}
        Me.txtUASymbol.ChoiceswithBlank = New String() {}
        Me.txtUASymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtUASymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUASymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUASymbol.IS_ReadOnly = False
        Me.txtUASymbol.Items.AddRange(New Object() {"", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", ""})
        Me.txtUASymbol.Location = New System.Drawing.Point(51, 5)
        Me.txtUASymbol.Name = "txtUASymbol"
        Me.txtUASymbol.Size = New System.Drawing.Size(135, 21)
        Me.txtUASymbol.TabIndex = 0
        '
        'txtUASeries
        '
        Me.txtUASeries.BackColor = System.Drawing.Color.White
        Me.txtUASeries.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUASeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUASeries.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUASeries.Location = New System.Drawing.Point(234, 5)
        Me.txtUASeries.Name = "txtUASeries"
        Me.txtUASeries.Size = New System.Drawing.Size(42, 20)
        Me.txtUASeries.TabIndex = 1
        '
        'lblUASeries
        '
        Me.lblUASeries.AutoSize = True
        Me.lblUASeries.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUASeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUASeries.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUASeries.Location = New System.Drawing.Point(192, 7)
        Me.lblUASeries.Name = "lblUASeries"
        Me.lblUASeries.Size = New System.Drawing.Size(36, 13)
        Me.lblUASeries.SkipBackColorOverride = False
        Me.lblUASeries.SkipFontOverride = False
        Me.lblUASeries.SkipForeColorOverride = False
        Me.lblUASeries.TabIndex = 57
        Me.lblUASeries.Text = "Series"
        '
        'lblUASymbol
        '
        Me.lblUASymbol.AutoSize = True
        Me.lblUASymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUASymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUASymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUASymbol.Location = New System.Drawing.Point(6, 7)
        Me.lblUASymbol.Name = "lblUASymbol"
        Me.lblUASymbol.Size = New System.Drawing.Size(41, 13)
        Me.lblUASymbol.SkipBackColorOverride = False
        Me.lblUASymbol.SkipFontOverride = False
        Me.lblUASymbol.SkipForeColorOverride = False
        Me.lblUASymbol.TabIndex = 60
        Me.lblUASymbol.Text = "Symbol"
        '
        'pnlSecurityAlert
        '
        Me.pnlSecurityAlert.BackColor = System.Drawing.SystemColors.Control
        Me.pnlSecurityAlert.Controls.Add(Me.chkTradeValue)
        Me.pnlSecurityAlert.Controls.Add(Me.txtTradeValue)
        Me.pnlSecurityAlert.Controls.Add(Me.cboTradeValue)
        Me.pnlSecurityAlert.Controls.Add(Me.CmpLabel4)
        Me.pnlSecurityAlert.Controls.Add(Me.CmpLabel3)
        Me.pnlSecurityAlert.Controls.Add(Me.CmpLabel2)
        Me.pnlSecurityAlert.Controls.Add(Me.CmpLabel1)
        Me.pnlSecurityAlert.Controls.Add(Me.chkUpperCircuit)
        Me.pnlSecurityAlert.Controls.Add(Me.chkLowerCircuit)
        Me.pnlSecurityAlert.Controls.Add(Me.chkTradeVolume)
        Me.pnlSecurityAlert.Controls.Add(Me.chkArbitrage)
        Me.pnlSecurityAlert.Controls.Add(Me.chkMBPSell)
        Me.pnlSecurityAlert.Controls.Add(Me.chkMBPBuy)
        Me.pnlSecurityAlert.Controls.Add(Me.chkUALTPChange)
        Me.pnlSecurityAlert.Controls.Add(Me.chkLTP)
        Me.pnlSecurityAlert.Controls.Add(Me.pnlArbitrage)
        Me.pnlSecurityAlert.Controls.Add(Me.pnlUALTPChange)
        Me.pnlSecurityAlert.Controls.Add(Me.txtUpperCircuit)
        Me.pnlSecurityAlert.Controls.Add(Me.txtLowerCircuit)
        Me.pnlSecurityAlert.Controls.Add(Me.txtTradeVolume)
        Me.pnlSecurityAlert.Controls.Add(Me.txtArbitrage)
        Me.pnlSecurityAlert.Controls.Add(Me.txtMBPSell)
        Me.pnlSecurityAlert.Controls.Add(Me.txtMBPBuy)
        Me.pnlSecurityAlert.Controls.Add(Me.txtUALTPChange)
        Me.pnlSecurityAlert.Controls.Add(Me.txtLTP)
        Me.pnlSecurityAlert.Controls.Add(Me.cboLTP)
        Me.pnlSecurityAlert.Controls.Add(Me.cboTradeVolume)
        Me.pnlSecurityAlert.Controls.Add(Me.cboArbitrage)
        Me.pnlSecurityAlert.Controls.Add(Me.cboMBPSell)
        Me.pnlSecurityAlert.Controls.Add(Me.cboMBPBuy)
        Me.pnlSecurityAlert.Controls.Add(Me.cboUALTPChange)
        Me.pnlSecurityAlert.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSecurityAlert.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSecurityAlert.Location = New System.Drawing.Point(15, 144)
        Me.pnlSecurityAlert.Name = "pnlSecurityAlert"
        Me.pnlSecurityAlert.Size = New System.Drawing.Size(640, 259)
        Me.pnlSecurityAlert.SkipBackColorOverride = False
        Me.pnlSecurityAlert.SkipForeColorOverride = False
        Me.pnlSecurityAlert.TabIndex = 70
        '
        'chkTradeValue
        '
        Me.chkTradeValue.BackColor = System.Drawing.SystemColors.Control
        Me.chkTradeValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkTradeValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTradeValue.Location = New System.Drawing.Point(15, 147)
        Me.chkTradeValue.Name = "chkTradeValue"
        Me.chkTradeValue.Size = New System.Drawing.Size(96, 16)
        Me.chkTradeValue.SkipBackColorOverride = False
        Me.chkTradeValue.SkipFontOverride = False
        Me.chkTradeValue.SkipForeColorOverride = False
        Me.chkTradeValue.TabIndex = 108
        Me.chkTradeValue.Text = "Trade Value"
        Me.chkTradeValue.UseVisualStyleBackColor = False
        '
        'txtTradeValue
        '
        Me.txtTradeValue.BackColor = System.Drawing.Color.White
        Me.txtTradeValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTradeValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtTradeValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTradeValue.Location = New System.Drawing.Point(295, 147)
        Me.txtTradeValue.Name = "txtTradeValue"
        Me.txtTradeValue.Size = New System.Drawing.Size(112, 20)
        Me.txtTradeValue.TabIndex = 107
        '
        'cboTradeValue
        '
        Me.cboTradeValue.BackColor = System.Drawing.Color.White
        Me.cboTradeValue.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTradeValue.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboTradeValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboTradeValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboTradeValue.IS_ReadOnly = False
        Me.cboTradeValue.Location = New System.Drawing.Point(127, 147)
        Me.cboTradeValue.Name = "cboTradeValue"
        Me.cboTradeValue.Size = New System.Drawing.Size(104, 21)
        Me.cboTradeValue.TabIndex = 106
        '
        'CmpLabel4
        '
        Me.CmpLabel4.AutoSize = True
        Me.CmpLabel4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel4.Location = New System.Drawing.Point(328, 5)
        Me.CmpLabel4.Name = "CmpLabel4"
        Me.CmpLabel4.Size = New System.Drawing.Size(37, 13)
        Me.CmpLabel4.SkipBackColorOverride = False
        Me.CmpLabel4.SkipFontOverride = False
        Me.CmpLabel4.SkipForeColorOverride = False
        Me.CmpLabel4.TabIndex = 105
        Me.CmpLabel4.Text = "Value "
        Me.CmpLabel4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'CmpLabel3
        '
        Me.CmpLabel3.AutoSize = True
        Me.CmpLabel3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel3.Location = New System.Drawing.Point(471, 5)
        Me.CmpLabel3.Name = "CmpLabel3"
        Me.CmpLabel3.Size = New System.Drawing.Size(61, 13)
        Me.CmpLabel3.SkipBackColorOverride = False
        Me.CmpLabel3.SkipFontOverride = False
        Me.CmpLabel3.SkipForeColorOverride = False
        Me.CmpLabel3.TabIndex = 104
        Me.CmpLabel3.Text = "Value Type"
        '
        'CmpLabel2
        '
        Me.CmpLabel2.AutoSize = True
        Me.CmpLabel2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel2.Location = New System.Drawing.Point(153, 5)
        Me.CmpLabel2.Name = "CmpLabel2"
        Me.CmpLabel2.Size = New System.Drawing.Size(34, 13)
        Me.CmpLabel2.SkipBackColorOverride = False
        Me.CmpLabel2.SkipFontOverride = False
        Me.CmpLabel2.SkipForeColorOverride = False
        Me.CmpLabel2.TabIndex = 103
        Me.CmpLabel2.Text = " Type"
        Me.CmpLabel2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'CmpLabel1
        '
        Me.CmpLabel1.AutoSize = True
        Me.CmpLabel1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel1.Location = New System.Drawing.Point(6, 5)
        Me.CmpLabel1.Name = "CmpLabel1"
        Me.CmpLabel1.Size = New System.Drawing.Size(58, 13)
        Me.CmpLabel1.SkipBackColorOverride = False
        Me.CmpLabel1.SkipFontOverride = False
        Me.CmpLabel1.SkipForeColorOverride = False
        Me.CmpLabel1.TabIndex = 102
        Me.CmpLabel1.Text = "Price Type"
        '
        'chkUpperCircuit
        '
        Me.chkUpperCircuit.BackColor = System.Drawing.SystemColors.Control
        Me.chkUpperCircuit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkUpperCircuit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkUpperCircuit.Location = New System.Drawing.Point(15, 194)
        Me.chkUpperCircuit.Name = "chkUpperCircuit"
        Me.chkUpperCircuit.Size = New System.Drawing.Size(96, 16)
        Me.chkUpperCircuit.SkipBackColorOverride = False
        Me.chkUpperCircuit.SkipFontOverride = False
        Me.chkUpperCircuit.SkipForeColorOverride = False
        Me.chkUpperCircuit.TabIndex = 101
        Me.chkUpperCircuit.Text = "Upper Circuit"
        Me.chkUpperCircuit.UseVisualStyleBackColor = False
        '
        'chkLowerCircuit
        '
        Me.chkLowerCircuit.BackColor = System.Drawing.SystemColors.Control
        Me.chkLowerCircuit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkLowerCircuit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkLowerCircuit.Location = New System.Drawing.Point(15, 170)
        Me.chkLowerCircuit.Name = "chkLowerCircuit"
        Me.chkLowerCircuit.Size = New System.Drawing.Size(96, 16)
        Me.chkLowerCircuit.SkipBackColorOverride = False
        Me.chkLowerCircuit.SkipFontOverride = False
        Me.chkLowerCircuit.SkipForeColorOverride = False
        Me.chkLowerCircuit.TabIndex = 100
        Me.chkLowerCircuit.Text = "Lower Circuit"
        Me.chkLowerCircuit.UseVisualStyleBackColor = False
        '
        'chkTradeVolume
        '
        Me.chkTradeVolume.BackColor = System.Drawing.SystemColors.Control
        Me.chkTradeVolume.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkTradeVolume.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTradeVolume.Location = New System.Drawing.Point(15, 123)
        Me.chkTradeVolume.Name = "chkTradeVolume"
        Me.chkTradeVolume.Size = New System.Drawing.Size(96, 16)
        Me.chkTradeVolume.SkipBackColorOverride = False
        Me.chkTradeVolume.SkipFontOverride = False
        Me.chkTradeVolume.SkipForeColorOverride = False
        Me.chkTradeVolume.TabIndex = 99
        Me.chkTradeVolume.Text = "Trade Volume"
        Me.chkTradeVolume.UseVisualStyleBackColor = False
        '
        'chkArbitrage
        '
        Me.chkArbitrage.BackColor = System.Drawing.SystemColors.Control
        Me.chkArbitrage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkArbitrage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkArbitrage.Location = New System.Drawing.Point(15, 218)
        Me.chkArbitrage.Name = "chkArbitrage"
        Me.chkArbitrage.Size = New System.Drawing.Size(72, 21)
        Me.chkArbitrage.SkipBackColorOverride = False
        Me.chkArbitrage.SkipFontOverride = False
        Me.chkArbitrage.SkipForeColorOverride = False
        Me.chkArbitrage.TabIndex = 98
        Me.chkArbitrage.Text = "Arbitrage"
        Me.chkArbitrage.UseVisualStyleBackColor = False
        '
        'chkMBPSell
        '
        Me.chkMBPSell.BackColor = System.Drawing.SystemColors.Control
        Me.chkMBPSell.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkMBPSell.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMBPSell.Location = New System.Drawing.Point(15, 99)
        Me.chkMBPSell.Name = "chkMBPSell"
        Me.chkMBPSell.Size = New System.Drawing.Size(88, 16)
        Me.chkMBPSell.SkipBackColorOverride = False
        Me.chkMBPSell.SkipFontOverride = False
        Me.chkMBPSell.SkipForeColorOverride = False
        Me.chkMBPSell.TabIndex = 97
        Me.chkMBPSell.Text = "MBP Sell"
        Me.chkMBPSell.UseVisualStyleBackColor = False
        '
        'chkMBPBuy
        '
        Me.chkMBPBuy.BackColor = System.Drawing.SystemColors.Control
        Me.chkMBPBuy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkMBPBuy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMBPBuy.Location = New System.Drawing.Point(15, 74)
        Me.chkMBPBuy.Name = "chkMBPBuy"
        Me.chkMBPBuy.Size = New System.Drawing.Size(88, 16)
        Me.chkMBPBuy.SkipBackColorOverride = False
        Me.chkMBPBuy.SkipFontOverride = False
        Me.chkMBPBuy.SkipForeColorOverride = False
        Me.chkMBPBuy.TabIndex = 96
        Me.chkMBPBuy.Text = "MBP Buy"
        Me.chkMBPBuy.UseVisualStyleBackColor = False
        '
        'chkUALTPChange
        '
        Me.chkUALTPChange.BackColor = System.Drawing.SystemColors.Control
        Me.chkUALTPChange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkUALTPChange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkUALTPChange.Location = New System.Drawing.Point(15, 50)
        Me.chkUALTPChange.Name = "chkUALTPChange"
        Me.chkUALTPChange.Size = New System.Drawing.Size(96, 16)
        Me.chkUALTPChange.SkipBackColorOverride = False
        Me.chkUALTPChange.SkipFontOverride = False
        Me.chkUALTPChange.SkipForeColorOverride = False
        Me.chkUALTPChange.TabIndex = 95
        Me.chkUALTPChange.Text = "LTP Change"
        Me.chkUALTPChange.UseVisualStyleBackColor = False
        '
        'chkLTP
        '
        Me.chkLTP.BackColor = System.Drawing.SystemColors.Control
        Me.chkLTP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkLTP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkLTP.Location = New System.Drawing.Point(15, 25)
        Me.chkLTP.Name = "chkLTP"
        Me.chkLTP.Size = New System.Drawing.Size(64, 16)
        Me.chkLTP.SkipBackColorOverride = False
        Me.chkLTP.SkipFontOverride = False
        Me.chkLTP.SkipForeColorOverride = False
        Me.chkLTP.TabIndex = 94
        Me.chkLTP.Text = "LTP"
        Me.chkLTP.UseVisualStyleBackColor = False
        '
        'pnlArbitrage
        '
        Me.pnlArbitrage.BackColor = System.Drawing.SystemColors.Control
        Me.pnlArbitrage.Controls.Add(Me.rbnArbitragePercent)
        Me.pnlArbitrage.Controls.Add(Me.rbnArbitrageAmount)
        Me.pnlArbitrage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlArbitrage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlArbitrage.Location = New System.Drawing.Point(439, 215)
        Me.pnlArbitrage.Name = "pnlArbitrage"
        Me.pnlArbitrage.Size = New System.Drawing.Size(168, 24)
        Me.pnlArbitrage.SkipBackColorOverride = False
        Me.pnlArbitrage.SkipForeColorOverride = False
        Me.pnlArbitrage.TabIndex = 87
        '
        'rbnArbitragePercent
        '
        Me.rbnArbitragePercent.BackColor = System.Drawing.SystemColors.Control
        Me.rbnArbitragePercent.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.rbnArbitragePercent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbnArbitragePercent.Location = New System.Drawing.Point(84, 2)
        Me.rbnArbitragePercent.Name = "rbnArbitragePercent"
        Me.rbnArbitragePercent.Size = New System.Drawing.Size(80, 19)
        Me.rbnArbitragePercent.SkipBackColorOverride = False
        Me.rbnArbitragePercent.SkipFontOverride = False
        Me.rbnArbitragePercent.SkipForeColorOverride = False
        Me.rbnArbitragePercent.TabIndex = 83
        Me.rbnArbitragePercent.Text = "Percentage"
        Me.rbnArbitragePercent.UseVisualStyleBackColor = False
        '
        'rbnArbitrageAmount
        '
        Me.rbnArbitrageAmount.BackColor = System.Drawing.SystemColors.Control
        Me.rbnArbitrageAmount.Checked = True
        Me.rbnArbitrageAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.rbnArbitrageAmount.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbnArbitrageAmount.Location = New System.Drawing.Point(12, 1)
        Me.rbnArbitrageAmount.Name = "rbnArbitrageAmount"
        Me.rbnArbitrageAmount.Size = New System.Drawing.Size(64, 21)
        Me.rbnArbitrageAmount.SkipBackColorOverride = False
        Me.rbnArbitrageAmount.SkipFontOverride = False
        Me.rbnArbitrageAmount.SkipForeColorOverride = False
        Me.rbnArbitrageAmount.TabIndex = 82
        Me.rbnArbitrageAmount.TabStop = True
        Me.rbnArbitrageAmount.Text = "Amount"
        Me.rbnArbitrageAmount.UseVisualStyleBackColor = False
        '
        'pnlUALTPChange
        '
        Me.pnlUALTPChange.BackColor = System.Drawing.SystemColors.Control
        Me.pnlUALTPChange.Controls.Add(Me.rbnUALTPChangePercent)
        Me.pnlUALTPChange.Controls.Add(Me.rbnUALTPChangeAmount)
        Me.pnlUALTPChange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlUALTPChange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlUALTPChange.Location = New System.Drawing.Point(439, 45)
        Me.pnlUALTPChange.Name = "pnlUALTPChange"
        Me.pnlUALTPChange.Size = New System.Drawing.Size(168, 26)
        Me.pnlUALTPChange.SkipBackColorOverride = False
        Me.pnlUALTPChange.SkipForeColorOverride = False
        Me.pnlUALTPChange.TabIndex = 86
        '
        'rbnUALTPChangePercent
        '
        Me.rbnUALTPChangePercent.BackColor = System.Drawing.SystemColors.Control
        Me.rbnUALTPChangePercent.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.rbnUALTPChangePercent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbnUALTPChangePercent.Location = New System.Drawing.Point(80, 1)
        Me.rbnUALTPChangePercent.Name = "rbnUALTPChangePercent"
        Me.rbnUALTPChangePercent.Size = New System.Drawing.Size(80, 22)
        Me.rbnUALTPChangePercent.SkipBackColorOverride = False
        Me.rbnUALTPChangePercent.SkipFontOverride = False
        Me.rbnUALTPChangePercent.SkipForeColorOverride = False
        Me.rbnUALTPChangePercent.TabIndex = 83
        Me.rbnUALTPChangePercent.Text = "Percentage"
        Me.rbnUALTPChangePercent.UseVisualStyleBackColor = False
        '
        'rbnUALTPChangeAmount
        '
        Me.rbnUALTPChangeAmount.BackColor = System.Drawing.SystemColors.Control
        Me.rbnUALTPChangeAmount.Checked = True
        Me.rbnUALTPChangeAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.rbnUALTPChangeAmount.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbnUALTPChangeAmount.Location = New System.Drawing.Point(9, 1)
        Me.rbnUALTPChangeAmount.Name = "rbnUALTPChangeAmount"
        Me.rbnUALTPChangeAmount.Size = New System.Drawing.Size(64, 22)
        Me.rbnUALTPChangeAmount.SkipBackColorOverride = False
        Me.rbnUALTPChangeAmount.SkipFontOverride = False
        Me.rbnUALTPChangeAmount.SkipForeColorOverride = False
        Me.rbnUALTPChangeAmount.TabIndex = 82
        Me.rbnUALTPChangeAmount.TabStop = True
        Me.rbnUALTPChangeAmount.Text = "Amount"
        Me.rbnUALTPChangeAmount.UseVisualStyleBackColor = False
        '
        'txtUpperCircuit
        '
        Me.txtUpperCircuit.BackColor = System.Drawing.Color.White
        Me.txtUpperCircuit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUpperCircuit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUpperCircuit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUpperCircuit.Location = New System.Drawing.Point(295, 194)
        Me.txtUpperCircuit.Name = "txtUpperCircuit"
        Me.txtUpperCircuit.Size = New System.Drawing.Size(112, 20)
        Me.txtUpperCircuit.TabIndex = 81
        Me.txtUpperCircuit.Visible = False
        Me.txtUpperCircuit.WordWrap = False
        '
        'txtLowerCircuit
        '
        Me.txtLowerCircuit.BackColor = System.Drawing.Color.White
        Me.txtLowerCircuit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLowerCircuit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtLowerCircuit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtLowerCircuit.Location = New System.Drawing.Point(295, 170)
        Me.txtLowerCircuit.Name = "txtLowerCircuit"
        Me.txtLowerCircuit.Size = New System.Drawing.Size(112, 20)
        Me.txtLowerCircuit.TabIndex = 80
        Me.txtLowerCircuit.Visible = False
        Me.txtLowerCircuit.WordWrap = False
        '
        'txtTradeVolume
        '
        Me.txtTradeVolume.BackColor = System.Drawing.Color.White
        Me.txtTradeVolume.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTradeVolume.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtTradeVolume.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTradeVolume.Location = New System.Drawing.Point(295, 123)
        Me.txtTradeVolume.Name = "txtTradeVolume"
        Me.txtTradeVolume.Size = New System.Drawing.Size(112, 20)
        Me.txtTradeVolume.TabIndex = 79
        '
        'txtArbitrage
        '
        Me.txtArbitrage.BackColor = System.Drawing.Color.White
        Me.txtArbitrage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtArbitrage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtArbitrage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtArbitrage.Location = New System.Drawing.Point(295, 218)
        Me.txtArbitrage.Name = "txtArbitrage"
        Me.txtArbitrage.Size = New System.Drawing.Size(112, 20)
        Me.txtArbitrage.TabIndex = 78
        '
        'txtMBPSell
        '
        Me.txtMBPSell.BackColor = System.Drawing.Color.White
        Me.txtMBPSell.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMBPSell.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMBPSell.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMBPSell.Location = New System.Drawing.Point(295, 99)
        Me.txtMBPSell.Name = "txtMBPSell"
        Me.txtMBPSell.Size = New System.Drawing.Size(112, 20)
        Me.txtMBPSell.TabIndex = 77
        '
        'txtMBPBuy
        '
        Me.txtMBPBuy.BackColor = System.Drawing.Color.White
        Me.txtMBPBuy.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMBPBuy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMBPBuy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMBPBuy.Location = New System.Drawing.Point(295, 74)
        Me.txtMBPBuy.Name = "txtMBPBuy"
        Me.txtMBPBuy.Size = New System.Drawing.Size(112, 20)
        Me.txtMBPBuy.TabIndex = 76
        '
        'txtUALTPChange
        '
        Me.txtUALTPChange.BackColor = System.Drawing.Color.White
        Me.txtUALTPChange.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUALTPChange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUALTPChange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUALTPChange.Location = New System.Drawing.Point(295, 50)
        Me.txtUALTPChange.Name = "txtUALTPChange"
        Me.txtUALTPChange.Size = New System.Drawing.Size(111, 20)
        Me.txtUALTPChange.TabIndex = 75
        '
        'txtLTP
        '
        Me.txtLTP.BackColor = System.Drawing.Color.White
        Me.txtLTP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLTP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtLTP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtLTP.Location = New System.Drawing.Point(295, 25)
        Me.txtLTP.Name = "txtLTP"
        Me.txtLTP.Size = New System.Drawing.Size(112, 20)
        Me.txtLTP.TabIndex = 74
        '
        'cboLTP
        '
        Me.cboLTP.BackColor = System.Drawing.Color.White
        Me.cboLTP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLTP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboLTP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboLTP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboLTP.IS_ReadOnly = False
        Me.cboLTP.Location = New System.Drawing.Point(127, 25)
        Me.cboLTP.Name = "cboLTP"
        Me.cboLTP.Size = New System.Drawing.Size(104, 21)
        Me.cboLTP.TabIndex = 73
        '
        'cboTradeVolume
        '
        Me.cboTradeVolume.BackColor = System.Drawing.Color.White
        Me.cboTradeVolume.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTradeVolume.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboTradeVolume.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboTradeVolume.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboTradeVolume.IS_ReadOnly = False
        Me.cboTradeVolume.Location = New System.Drawing.Point(127, 123)
        Me.cboTradeVolume.Name = "cboTradeVolume"
        Me.cboTradeVolume.Size = New System.Drawing.Size(104, 21)
        Me.cboTradeVolume.TabIndex = 70
        '
        'cboArbitrage
        '
        Me.cboArbitrage.BackColor = System.Drawing.Color.White
        Me.cboArbitrage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboArbitrage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboArbitrage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboArbitrage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboArbitrage.IS_ReadOnly = False
        Me.cboArbitrage.Location = New System.Drawing.Point(127, 218)
        Me.cboArbitrage.Name = "cboArbitrage"
        Me.cboArbitrage.Size = New System.Drawing.Size(104, 21)
        Me.cboArbitrage.TabIndex = 69
        '
        'cboMBPSell
        '
        Me.cboMBPSell.BackColor = System.Drawing.Color.White
        Me.cboMBPSell.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMBPSell.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboMBPSell.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboMBPSell.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboMBPSell.IS_ReadOnly = False
        Me.cboMBPSell.Location = New System.Drawing.Point(127, 99)
        Me.cboMBPSell.Name = "cboMBPSell"
        Me.cboMBPSell.Size = New System.Drawing.Size(104, 21)
        Me.cboMBPSell.TabIndex = 68
        '
        'cboMBPBuy
        '
        Me.cboMBPBuy.BackColor = System.Drawing.Color.White
        Me.cboMBPBuy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMBPBuy.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboMBPBuy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboMBPBuy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboMBPBuy.IS_ReadOnly = False
        Me.cboMBPBuy.Location = New System.Drawing.Point(127, 74)
        Me.cboMBPBuy.Name = "cboMBPBuy"
        Me.cboMBPBuy.Size = New System.Drawing.Size(104, 21)
        Me.cboMBPBuy.TabIndex = 67
        '
        'cboUALTPChange
        '
        Me.cboUALTPChange.BackColor = System.Drawing.Color.White
        Me.cboUALTPChange.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboUALTPChange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboUALTPChange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboUALTPChange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboUALTPChange.IS_ReadOnly = False
        Me.cboUALTPChange.Location = New System.Drawing.Point(127, 50)
        Me.cboUALTPChange.Name = "cboUALTPChange"
        Me.cboUALTPChange.Size = New System.Drawing.Size(104, 21)
        Me.cboUALTPChange.TabIndex = 66
        '
        'pnlIndexAlert
        '
        Me.pnlIndexAlert.BackColor = System.Drawing.SystemColors.Control
        Me.pnlIndexAlert.Controls.Add(Me.CmpLabel5)
        Me.pnlIndexAlert.Controls.Add(Me.CmpLabel6)
        Me.pnlIndexAlert.Controls.Add(Me.CmpLabel7)
        Me.pnlIndexAlert.Controls.Add(Me.CmpLabel8)
        Me.pnlIndexAlert.Controls.Add(Me.chkUAIndexChange)
        Me.pnlIndexAlert.Controls.Add(Me.chkIndex)
        Me.pnlIndexAlert.Controls.Add(Me.txtUAIndexChange)
        Me.pnlIndexAlert.Controls.Add(Me.cboUAIndexChange)
        Me.pnlIndexAlert.Controls.Add(Me.pnlUAIndexChange)
        Me.pnlIndexAlert.Controls.Add(Me.txtIndex)
        Me.pnlIndexAlert.Controls.Add(Me.cboIndex)
        Me.pnlIndexAlert.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlIndexAlert.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlIndexAlert.Location = New System.Drawing.Point(16, 194)
        Me.pnlIndexAlert.Name = "pnlIndexAlert"
        Me.pnlIndexAlert.Size = New System.Drawing.Size(640, 128)
        Me.pnlIndexAlert.SkipBackColorOverride = False
        Me.pnlIndexAlert.SkipForeColorOverride = False
        Me.pnlIndexAlert.TabIndex = 72
        '
        'CmpLabel5
        '
        Me.CmpLabel5.AutoSize = True
        Me.CmpLabel5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel5.Location = New System.Drawing.Point(287, 5)
        Me.CmpLabel5.Name = "CmpLabel5"
        Me.CmpLabel5.Size = New System.Drawing.Size(37, 13)
        Me.CmpLabel5.SkipBackColorOverride = False
        Me.CmpLabel5.SkipFontOverride = False
        Me.CmpLabel5.SkipForeColorOverride = False
        Me.CmpLabel5.TabIndex = 109
        Me.CmpLabel5.Text = "Value "
        Me.CmpLabel5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'CmpLabel6
        '
        Me.CmpLabel6.AutoSize = True
        Me.CmpLabel6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel6.Location = New System.Drawing.Point(463, 5)
        Me.CmpLabel6.Name = "CmpLabel6"
        Me.CmpLabel6.Size = New System.Drawing.Size(61, 13)
        Me.CmpLabel6.SkipBackColorOverride = False
        Me.CmpLabel6.SkipFontOverride = False
        Me.CmpLabel6.SkipForeColorOverride = False
        Me.CmpLabel6.TabIndex = 108
        Me.CmpLabel6.Text = "Value Type"
        '
        'CmpLabel7
        '
        Me.CmpLabel7.AutoSize = True
        Me.CmpLabel7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel7.Location = New System.Drawing.Point(127, 5)
        Me.CmpLabel7.Name = "CmpLabel7"
        Me.CmpLabel7.Size = New System.Drawing.Size(34, 13)
        Me.CmpLabel7.SkipBackColorOverride = False
        Me.CmpLabel7.SkipFontOverride = False
        Me.CmpLabel7.SkipForeColorOverride = False
        Me.CmpLabel7.TabIndex = 107
        Me.CmpLabel7.Text = " Type"
        Me.CmpLabel7.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'CmpLabel8
        '
        Me.CmpLabel8.AutoSize = True
        Me.CmpLabel8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel8.Location = New System.Drawing.Point(15, 5)
        Me.CmpLabel8.Name = "CmpLabel8"
        Me.CmpLabel8.Size = New System.Drawing.Size(58, 13)
        Me.CmpLabel8.SkipBackColorOverride = False
        Me.CmpLabel8.SkipFontOverride = False
        Me.CmpLabel8.SkipForeColorOverride = False
        Me.CmpLabel8.TabIndex = 106
        Me.CmpLabel8.Text = "Price Type"
        '
        'chkUAIndexChange
        '
        Me.chkUAIndexChange.BackColor = System.Drawing.SystemColors.Control
        Me.chkUAIndexChange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkUAIndexChange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkUAIndexChange.Location = New System.Drawing.Point(15, 77)
        Me.chkUAIndexChange.Name = "chkUAIndexChange"
        Me.chkUAIndexChange.Size = New System.Drawing.Size(104, 16)
        Me.chkUAIndexChange.SkipBackColorOverride = False
        Me.chkUAIndexChange.SkipFontOverride = False
        Me.chkUAIndexChange.SkipForeColorOverride = False
        Me.chkUAIndexChange.TabIndex = 95
        Me.chkUAIndexChange.Text = "Index Change"
        Me.chkUAIndexChange.UseVisualStyleBackColor = False
        '
        'chkIndex
        '
        Me.chkIndex.BackColor = System.Drawing.SystemColors.Control
        Me.chkIndex.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkIndex.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkIndex.Location = New System.Drawing.Point(15, 37)
        Me.chkIndex.Name = "chkIndex"
        Me.chkIndex.Size = New System.Drawing.Size(96, 16)
        Me.chkIndex.SkipBackColorOverride = False
        Me.chkIndex.SkipFontOverride = False
        Me.chkIndex.SkipForeColorOverride = False
        Me.chkIndex.TabIndex = 94
        Me.chkIndex.Text = "Index"
        Me.chkIndex.UseVisualStyleBackColor = False
        '
        'txtUAIndexChange
        '
        Me.txtUAIndexChange.BackColor = System.Drawing.Color.White
        Me.txtUAIndexChange.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUAIndexChange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUAIndexChange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUAIndexChange.Location = New System.Drawing.Point(295, 77)
        Me.txtUAIndexChange.Name = "txtUAIndexChange"
        Me.txtUAIndexChange.Size = New System.Drawing.Size(111, 20)
        Me.txtUAIndexChange.TabIndex = 93
        '
        'cboUAIndexChange
        '
        Me.cboUAIndexChange.BackColor = System.Drawing.Color.White
        Me.cboUAIndexChange.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboUAIndexChange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboUAIndexChange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboUAIndexChange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboUAIndexChange.IS_ReadOnly = False
        Me.cboUAIndexChange.Location = New System.Drawing.Point(127, 77)
        Me.cboUAIndexChange.Name = "cboUAIndexChange"
        Me.cboUAIndexChange.Size = New System.Drawing.Size(104, 21)
        Me.cboUAIndexChange.TabIndex = 92
        '
        'pnlUAIndexChange
        '
        Me.pnlUAIndexChange.BackColor = System.Drawing.SystemColors.Control
        Me.pnlUAIndexChange.Controls.Add(Me.rbnUAIndexChangePercent)
        Me.pnlUAIndexChange.Controls.Add(Me.rbnUAIndexChangeAmount)
        Me.pnlUAIndexChange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlUAIndexChange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlUAIndexChange.Location = New System.Drawing.Point(439, 69)
        Me.pnlUAIndexChange.Name = "pnlUAIndexChange"
        Me.pnlUAIndexChange.Size = New System.Drawing.Size(168, 27)
        Me.pnlUAIndexChange.SkipBackColorOverride = False
        Me.pnlUAIndexChange.SkipForeColorOverride = False
        Me.pnlUAIndexChange.TabIndex = 90
        '
        'rbnUAIndexChangePercent
        '
        Me.rbnUAIndexChangePercent.BackColor = System.Drawing.SystemColors.Control
        Me.rbnUAIndexChangePercent.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.rbnUAIndexChangePercent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbnUAIndexChangePercent.Location = New System.Drawing.Point(76, 3)
        Me.rbnUAIndexChangePercent.Name = "rbnUAIndexChangePercent"
        Me.rbnUAIndexChangePercent.Size = New System.Drawing.Size(80, 16)
        Me.rbnUAIndexChangePercent.SkipBackColorOverride = False
        Me.rbnUAIndexChangePercent.SkipFontOverride = False
        Me.rbnUAIndexChangePercent.SkipForeColorOverride = False
        Me.rbnUAIndexChangePercent.TabIndex = 83
        Me.rbnUAIndexChangePercent.Text = "Percentage"
        Me.rbnUAIndexChangePercent.UseVisualStyleBackColor = False
        '
        'rbnUAIndexChangeAmount
        '
        Me.rbnUAIndexChangeAmount.BackColor = System.Drawing.SystemColors.Control
        Me.rbnUAIndexChangeAmount.Checked = True
        Me.rbnUAIndexChangeAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.rbnUAIndexChangeAmount.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbnUAIndexChangeAmount.Location = New System.Drawing.Point(12, 3)
        Me.rbnUAIndexChangeAmount.Name = "rbnUAIndexChangeAmount"
        Me.rbnUAIndexChangeAmount.Size = New System.Drawing.Size(64, 16)
        Me.rbnUAIndexChangeAmount.SkipBackColorOverride = False
        Me.rbnUAIndexChangeAmount.SkipFontOverride = False
        Me.rbnUAIndexChangeAmount.SkipForeColorOverride = False
        Me.rbnUAIndexChangeAmount.TabIndex = 82
        Me.rbnUAIndexChangeAmount.TabStop = True
        Me.rbnUAIndexChangeAmount.Text = "Amount"
        Me.rbnUAIndexChangeAmount.UseVisualStyleBackColor = False
        '
        'txtIndex
        '
        Me.txtIndex.BackColor = System.Drawing.Color.White
        Me.txtIndex.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtIndex.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtIndex.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtIndex.Location = New System.Drawing.Point(295, 37)
        Me.txtIndex.Name = "txtIndex"
        Me.txtIndex.Size = New System.Drawing.Size(111, 20)
        Me.txtIndex.TabIndex = 89
        '
        'cboIndex
        '
        Me.cboIndex.BackColor = System.Drawing.Color.White
        Me.cboIndex.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboIndex.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboIndex.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboIndex.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboIndex.IS_ReadOnly = False
        Me.cboIndex.Location = New System.Drawing.Point(127, 37)
        Me.cboIndex.Name = "cboIndex"
        Me.cboIndex.Size = New System.Drawing.Size(104, 21)
        Me.cboIndex.TabIndex = 88
        '
        'lblValidUpTo
        '
        Me.lblValidUpTo.AutoSize = True
        Me.lblValidUpTo.BackColor = System.Drawing.SystemColors.Control
        Me.lblValidUpTo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblValidUpTo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblValidUpTo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblValidUpTo.Location = New System.Drawing.Point(477, 54)
        Me.lblValidUpTo.Name = "lblValidUpTo"
        Me.lblValidUpTo.Size = New System.Drawing.Size(63, 13)
        Me.lblValidUpTo.SkipBackColorOverride = False
        Me.lblValidUpTo.SkipFontOverride = False
        Me.lblValidUpTo.SkipForeColorOverride = False
        Me.lblValidUpTo.TabIndex = 75
        Me.lblValidUpTo.Text = "Valid Up To"
        '
        'dtpUAValidUpto
        '
        Me.dtpUAValidUpto.CustomFormat = "MMMM dd, yyyy"
        Me.dtpUAValidUpto.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpUAValidUpto.Location = New System.Drawing.Point(541, 52)
        Me.dtpUAValidUpto.MinDate = New Date(2012, 4, 23, 0, 0, 0, 0)
        Me.dtpUAValidUpto.Name = "dtpUAValidUpto"
        Me.dtpUAValidUpto.Size = New System.Drawing.Size(114, 20)
        Me.dtpUAValidUpto.TabIndex = 76
        Me.dtpUAValidUpto.Value = New Date(2012, 4, 23, 0, 0, 0, 0)
        '
        'cboUAInterval
        '
        Me.cboUAInterval.BackColor = System.Drawing.Color.White
        Me.cboUAInterval.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboUAInterval.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboUAInterval.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboUAInterval.IS_ReadOnly = False
        Me.cboUAInterval.Location = New System.Drawing.Point(346, 52)
        Me.cboUAInterval.Name = "cboUAInterval"
        Me.cboUAInterval.Size = New System.Drawing.Size(54, 21)
        Me.cboUAInterval.TabIndex = 77
        '
        'txtUACount
        '
        Me.txtUACount.BackColor = System.Drawing.Color.White
        Me.txtUACount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUACount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUACount.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUACount.Location = New System.Drawing.Point(443, 52)
        Me.txtUACount.Name = "txtUACount"
        Me.txtUACount.Size = New System.Drawing.Size(32, 20)
        Me.txtUACount.TabIndex = 78
        '
        'lblCount
        '
        Me.lblCount.AutoSize = True
        Me.lblCount.BackColor = System.Drawing.SystemColors.Control
        Me.lblCount.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblCount.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCount.Location = New System.Drawing.Point(406, 55)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.Size = New System.Drawing.Size(35, 13)
        Me.lblCount.SkipBackColorOverride = False
        Me.lblCount.SkipFontOverride = False
        Me.lblCount.SkipForeColorOverride = False
        Me.lblCount.TabIndex = 79
        Me.lblCount.Text = "Count"
        '
        'lblInterval
        '
        Me.lblInterval.AutoSize = True
        Me.lblInterval.BackColor = System.Drawing.SystemColors.Control
        Me.lblInterval.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblInterval.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblInterval.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInterval.Location = New System.Drawing.Point(296, 54)
        Me.lblInterval.Name = "lblInterval"
        Me.lblInterval.Size = New System.Drawing.Size(42, 13)
        Me.lblInterval.SkipBackColorOverride = False
        Me.lblInterval.SkipFontOverride = False
        Me.lblInterval.SkipForeColorOverride = False
        Me.lblInterval.TabIndex = 80
        Me.lblInterval.Text = "Interval"
        '
        'btnSave
        '
        Me.btnSave.ChangeBackGroundImageAtRunTime = False
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSave.Location = New System.Drawing.Point(463, 439)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.OverrideForeColor = False
        Me.btnSave.Size = New System.Drawing.Size(80, 24)
        Me.btnSave.TabIndex = 81
        Me.btnSave.Text = "&Save"
        '
        'btnCancel
        '
        Me.btnCancel.ChangeBackGroundImageAtRunTime = False
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCancel.Location = New System.Drawing.Point(551, 439)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.OverrideForeColor = False
        Me.btnCancel.Size = New System.Drawing.Size(88, 24)
        Me.btnCancel.TabIndex = 82
        Me.btnCancel.Text = "&Cancel"
        '
        'lblIndices
        '
        Me.lblIndices.AutoSize = True
        Me.lblIndices.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblIndices.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblIndices.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblIndices.Location = New System.Drawing.Point(2, 6)
        Me.lblIndices.Name = "lblIndices"
        Me.lblIndices.Size = New System.Drawing.Size(41, 13)
        Me.lblIndices.SkipBackColorOverride = False
        Me.lblIndices.SkipFontOverride = False
        Me.lblIndices.SkipForeColorOverride = False
        Me.lblIndices.TabIndex = 83
        Me.lblIndices.Text = "Indices"
        Me.lblIndices.Visible = False
        '
        'cboUAIndexName
        '
        Me.cboUAIndexName.BackColor = System.Drawing.Color.White
        Me.cboUAIndexName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboUAIndexName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboUAIndexName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboUAIndexName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboUAIndexName.IS_ReadOnly = False
        Me.cboUAIndexName.Location = New System.Drawing.Point(50, 6)
        Me.cboUAIndexName.Name = "cboUAIndexName"
        Me.cboUAIndexName.Size = New System.Drawing.Size(120, 21)
        Me.cboUAIndexName.TabIndex = 84
        Me.cboUAIndexName.Visible = False
        '
        'gbxLevels
        '
        Me.gbxLevels.Controls.Add(Me.rbnUASecurity)
        Me.gbxLevels.Controls.Add(Me.rbnUAIndex)
        Me.gbxLevels.Location = New System.Drawing.Point(15, 7)
        Me.gbxLevels.Name = "gbxLevels"
        Me.gbxLevels.Size = New System.Drawing.Size(160, 40)
        Me.gbxLevels.TabIndex = 85
        Me.gbxLevels.TabStop = False
        Me.gbxLevels.Text = "Levels"
        '
        'ctlContractSelector
        '
        Me.ctlContractSelector.BackColor = System.Drawing.SystemColors.Control
        Me.ctlContractSelector.ChangeStrikeNOptionOnExpiryDate = "True"
        Me.ctlContractSelector.ContractSelectorResize = False
        Me.ctlContractSelector.CurrentToken = 0
        Me.ctlContractSelector.DisplayStrikePrice = "-1"
        Me.ctlContractSelector.ExpiryDate = ""
        Me.ctlContractSelector.ExpiryDates = Nothing
        Me.ctlContractSelector.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlContractSelector.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlContractSelector.InstrumentName = ""
        Me.ctlContractSelector.InstrumentNames = Nothing
        Me.ctlContractSelector.IsBlankExpiryAllow = False
        Me.ctlContractSelector.Location = New System.Drawing.Point(15, 72)
        Me.ctlContractSelector.MakeLablesBold = False
        Me.ctlContractSelector.Name = "ctlContractSelector"
        Me.ctlContractSelector.OptionType = ""
        Me.ctlContractSelector.SelectFirstExpiryDate = False
        Me.ctlContractSelector.ShowExpiryDate = True
        Me.ctlContractSelector.ShowInstrumentName = True
        Me.ctlContractSelector.ShowMultipleStrikePrice = False
        Me.ctlContractSelector.ShowNameInSymbol = False
        Me.ctlContractSelector.ShowOptionType = True
        Me.ctlContractSelector.ShowStrikePrice = True
        Me.ctlContractSelector.ShowSymbol = True
        Me.ctlContractSelector.Size = New System.Drawing.Size(650, 40)
        Me.ctlContractSelector.SkipOverride = False
        Me.ctlContractSelector.StrikePrices = Nothing
        Me.ctlContractSelector.Symbol = ""
        Me.ctlContractSelector.TabIndex = 86
        '
        'txtUABSEToken
        '
        Me.txtUABSEToken.BackColor = System.Drawing.Color.White
        Me.txtUABSEToken.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUABSEToken.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUABSEToken.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUABSEToken.Location = New System.Drawing.Point(79, 781)
        Me.txtUABSEToken.Name = "txtUABSEToken"
        Me.txtUABSEToken.Size = New System.Drawing.Size(104, 20)
        Me.txtUABSEToken.TabIndex = 93
        Me.txtUABSEToken.Visible = False
        '
        'txtUALastUpdatedAt
        '
        Me.txtUALastUpdatedAt.BackColor = System.Drawing.Color.White
        Me.txtUALastUpdatedAt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUALastUpdatedAt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUALastUpdatedAt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUALastUpdatedAt.Location = New System.Drawing.Point(527, 781)
        Me.txtUALastUpdatedAt.Name = "txtUALastUpdatedAt"
        Me.txtUALastUpdatedAt.Size = New System.Drawing.Size(104, 20)
        Me.txtUALastUpdatedAt.TabIndex = 98
        Me.txtUALastUpdatedAt.Visible = False
        '
        'txtUAFIELD4
        '
        Me.txtUAFIELD4.BackColor = System.Drawing.Color.White
        Me.txtUAFIELD4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUAFIELD4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUAFIELD4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUAFIELD4.Location = New System.Drawing.Point(287, 781)
        Me.txtUAFIELD4.Name = "txtUAFIELD4"
        Me.txtUAFIELD4.Size = New System.Drawing.Size(104, 20)
        Me.txtUAFIELD4.TabIndex = 97
        Me.txtUAFIELD4.Visible = False
        '
        'lblUABSEToken
        '
        Me.lblUABSEToken.AutoSize = True
        Me.lblUABSEToken.BackColor = System.Drawing.SystemColors.Control
        Me.lblUABSEToken.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUABSEToken.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUABSEToken.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUABSEToken.Location = New System.Drawing.Point(15, 781)
        Me.lblUABSEToken.Name = "lblUABSEToken"
        Me.lblUABSEToken.Size = New System.Drawing.Size(62, 13)
        Me.lblUABSEToken.SkipBackColorOverride = False
        Me.lblUABSEToken.SkipFontOverride = False
        Me.lblUABSEToken.SkipForeColorOverride = False
        Me.lblUABSEToken.TabIndex = 101
        Me.lblUABSEToken.Text = "ZALVITRO Token"
        Me.lblUABSEToken.Visible = False
        '
        'lblUAFIELD4
        '
        Me.lblUAFIELD4.AutoSize = True
        Me.lblUAFIELD4.BackColor = System.Drawing.SystemColors.Control
        Me.lblUAFIELD4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUAFIELD4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUAFIELD4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUAFIELD4.Location = New System.Drawing.Point(223, 781)
        Me.lblUAFIELD4.Name = "lblUAFIELD4"
        Me.lblUAFIELD4.Size = New System.Drawing.Size(43, 13)
        Me.lblUAFIELD4.SkipBackColorOverride = False
        Me.lblUAFIELD4.SkipFontOverride = False
        Me.lblUAFIELD4.SkipForeColorOverride = False
        Me.lblUAFIELD4.TabIndex = 106
        Me.lblUAFIELD4.Text = "FIELD4"
        Me.lblUAFIELD4.Visible = False
        '
        'lblUALastUpdatedAt
        '
        Me.lblUALastUpdatedAt.AutoSize = True
        Me.lblUALastUpdatedAt.BackColor = System.Drawing.SystemColors.Control
        Me.lblUALastUpdatedAt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUALastUpdatedAt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUALastUpdatedAt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUALastUpdatedAt.Location = New System.Drawing.Point(415, 781)
        Me.lblUALastUpdatedAt.Name = "lblUALastUpdatedAt"
        Me.lblUALastUpdatedAt.Size = New System.Drawing.Size(96, 13)
        Me.lblUALastUpdatedAt.SkipBackColorOverride = False
        Me.lblUALastUpdatedAt.SkipFontOverride = False
        Me.lblUALastUpdatedAt.SkipForeColorOverride = False
        Me.lblUALastUpdatedAt.TabIndex = 110
        Me.lblUALastUpdatedAt.Text = "UALast UpdatedAt"
        Me.lblUALastUpdatedAt.Visible = False
        '
        'lblIndexId
        '
        Me.lblIndexId.AutoSize = True
        Me.lblIndexId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblIndexId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblIndexId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblIndexId.Location = New System.Drawing.Point(174, 10)
        Me.lblIndexId.Name = "lblIndexId"
        Me.lblIndexId.Size = New System.Drawing.Size(45, 13)
        Me.lblIndexId.SkipBackColorOverride = False
        Me.lblIndexId.SkipFontOverride = False
        Me.lblIndexId.SkipForeColorOverride = False
        Me.lblIndexId.TabIndex = 118
        Me.lblIndexId.Text = "Index Id"
        Me.lblIndexId.Visible = False
        '
        'txtIndexId
        '
        Me.txtIndexId.BackColor = System.Drawing.Color.White
        Me.txtIndexId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtIndexId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtIndexId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtIndexId.Location = New System.Drawing.Point(219, 7)
        Me.txtIndexId.Name = "txtIndexId"
        Me.txtIndexId.Size = New System.Drawing.Size(56, 20)
        Me.txtIndexId.TabIndex = 117
        Me.txtIndexId.Visible = False
        '
        'txtUAREMARKS
        '
        Me.txtUAREMARKS.Location = New System.Drawing.Point(143, 407)
        Me.txtUAREMARKS.MaxLength = 254
        Me.txtUAREMARKS.Name = "txtUAREMARKS"
        Me.txtUAREMARKS.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.ForcedBoth
        Me.txtUAREMARKS.Size = New System.Drawing.Size(281, 68)
        Me.txtUAREMARKS.TabIndex = 119
        Me.txtUAREMARKS.Text = ""
        '
        'lblRemarks
        '
        Me.lblRemarks.AutoSize = True
        Me.lblRemarks.BackColor = System.Drawing.SystemColors.Control
        Me.lblRemarks.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblRemarks.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblRemarks.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRemarks.Location = New System.Drawing.Point(42, 424)
        Me.lblRemarks.Name = "lblRemarks"
        Me.lblRemarks.Size = New System.Drawing.Size(49, 13)
        Me.lblRemarks.SkipBackColorOverride = False
        Me.lblRemarks.SkipFontOverride = False
        Me.lblRemarks.SkipForeColorOverride = False
        Me.lblRemarks.TabIndex = 120
        Me.lblRemarks.Text = "Remarks"
        '
        'pnlIndices
        '
        Me.pnlIndices.BackColor = System.Drawing.SystemColors.Control
        Me.pnlIndices.Controls.Add(Me.txtIndexId)
        Me.pnlIndices.Controls.Add(Me.lblIndices)
        Me.pnlIndices.Controls.Add(Me.cboUAIndexName)
        Me.pnlIndices.Controls.Add(Me.lblIndexId)
        Me.pnlIndices.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlIndices.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlIndices.Location = New System.Drawing.Point(16, 107)
        Me.pnlIndices.Name = "pnlIndices"
        Me.pnlIndices.Size = New System.Drawing.Size(294, 34)
        Me.pnlIndices.SkipBackColorOverride = False
        Me.pnlIndices.SkipForeColorOverride = False
        Me.pnlIndices.TabIndex = 124
        '
        'txtUAToken
        '
        Me.txtUAToken.Location = New System.Drawing.Point(849, 55)
        Me.txtUAToken.Name = "txtUAToken"
        Me.txtUAToken.Size = New System.Drawing.Size(39, 20)
        Me.txtUAToken.TabIndex = 125
        Me.txtUAToken.Visible = False
        '
        'txtUANSEToken
        '
        Me.txtUANSEToken.Location = New System.Drawing.Point(849, 118)
        Me.txtUANSEToken.Name = "txtUANSEToken"
        Me.txtUANSEToken.Size = New System.Drawing.Size(39, 20)
        Me.txtUANSEToken.TabIndex = 126
        Me.txtUANSEToken.Visible = False
        '
        'frmUserAlerts
        '
        Me.AcceptButton = Me.btnSave
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(671, 487)
        Me.Controls.Add(Me.txtUACount)
        Me.Controls.Add(Me.gbxLevels)
        Me.Controls.Add(Me.txtUANSEToken)
        Me.Controls.Add(Me.txtUAToken)
        Me.Controls.Add(Me.lblRemarks)
        Me.Controls.Add(Me.txtUAREMARKS)
        Me.Controls.Add(Me.lblUALastUpdatedAt)
        Me.Controls.Add(Me.lblUAFIELD4)
        Me.Controls.Add(Me.lblUABSEToken)
        Me.Controls.Add(Me.txtUALastUpdatedAt)
        Me.Controls.Add(Me.txtUAFIELD4)
        Me.Controls.Add(Me.txtUABSEToken)
        Me.Controls.Add(Me.lblValidUpTo)
        Me.Controls.Add(Me.dtpUAValidUpto)
        Me.Controls.Add(Me.lblInterval)
        Me.Controls.Add(Me.lblCount)
        Me.Controls.Add(Me.cboUAInterval)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.lblUAMarket)
        Me.Controls.Add(Me.cboUASegmentId)
        Me.Controls.Add(Me.cboUAEXID)
        Me.Controls.Add(Me.lblUAExchange)
        Me.Controls.Add(Me.pnlSymbolSeries)
        Me.Controls.Add(Me.pnlIndices)
        Me.Controls.Add(Me.ctlContractSelector)
        Me.Controls.Add(Me.pnlSecurityAlert)
        Me.Controls.Add(Me.pnlIndexAlert)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MyText = "User Alerts"
        Me.Name = "frmUserAlerts"
        Me.Text = "User Alerts"
        Me.Controls.SetChildIndex(Me.pnlIndexAlert, 0)
        Me.Controls.SetChildIndex(Me.pnlSecurityAlert, 0)
        Me.Controls.SetChildIndex(Me.ctlContractSelector, 0)
        Me.Controls.SetChildIndex(Me.pnlIndices, 0)
        Me.Controls.SetChildIndex(Me.pnlSymbolSeries, 0)
        Me.Controls.SetChildIndex(Me.lblUAExchange, 0)
        Me.Controls.SetChildIndex(Me.cboUAEXID, 0)
        Me.Controls.SetChildIndex(Me.cboUASegmentId, 0)
        Me.Controls.SetChildIndex(Me.lblUAMarket, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.cboUAInterval, 0)
        Me.Controls.SetChildIndex(Me.lblCount, 0)
        Me.Controls.SetChildIndex(Me.lblInterval, 0)
        Me.Controls.SetChildIndex(Me.dtpUAValidUpto, 0)
        Me.Controls.SetChildIndex(Me.lblValidUpTo, 0)
        Me.Controls.SetChildIndex(Me.txtUABSEToken, 0)
        Me.Controls.SetChildIndex(Me.txtUAFIELD4, 0)
        Me.Controls.SetChildIndex(Me.txtUALastUpdatedAt, 0)
        Me.Controls.SetChildIndex(Me.lblUABSEToken, 0)
        Me.Controls.SetChildIndex(Me.lblUAFIELD4, 0)
        Me.Controls.SetChildIndex(Me.lblUALastUpdatedAt, 0)
        Me.Controls.SetChildIndex(Me.txtUAREMARKS, 0)
        Me.Controls.SetChildIndex(Me.lblRemarks, 0)
        Me.Controls.SetChildIndex(Me.txtUAToken, 0)
        Me.Controls.SetChildIndex(Me.txtUANSEToken, 0)
        Me.Controls.SetChildIndex(Me.gbxLevels, 0)
        Me.Controls.SetChildIndex(Me.txtUACount, 0)
        Me.pnlSymbolSeries.ResumeLayout(False)
        Me.pnlSymbolSeries.PerformLayout()
        Me.pnlSecurityAlert.ResumeLayout(False)
        Me.pnlSecurityAlert.PerformLayout()
        Me.pnlArbitrage.ResumeLayout(False)
        Me.pnlUALTPChange.ResumeLayout(False)
        Me.pnlIndexAlert.ResumeLayout(False)
        Me.pnlIndexAlert.PerformLayout()
        Me.pnlUAIndexChange.ResumeLayout(False)
        Me.gbxLevels.ResumeLayout(False)
        Me.pnlIndices.ResumeLayout(False)
        Me.pnlIndices.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
