Partial Class frmContractZALVITROComm
    Inherits GUI.cmpForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.tabContract = New GUI.cmpTabControl(Me.components)
        Me.tapBSECOMMContract = New GUI.cmpTabPage(Me.components)
        Me.lblMCContractSize = New GUI.cmpLabel(Me.components)
        Me.txtBCCContractSize = New GUI.cmpTextbox(Me.components)
        Me.txtBCCLotDenominator = New GUI.cmpTextbox(Me.components)
        Me.lblMCLotDenominator = New GUI.cmpLabel(Me.components)
        Me.txtBCCTickSize = New GUI.cmpTextbox(Me.components)
        Me.lblMCTickSize = New GUI.cmpLabel(Me.components)
        Me.txtBCCLotNumerator = New GUI.cmpTextbox(Me.components)
        Me.lblMCLotNumerator = New GUI.cmpLabel(Me.components)
        Me.txtBCCRowState = New GUI.cmpTextbox(Me.components)
        Me.txtBCCDailyPriceRange = New GUI.cmpTextbox(Me.components)
        Me.txtBCCField3 = New GUI.cmpTextbox(Me.components)
        Me.txtBCCField2 = New GUI.cmpTextbox(Me.components)
        Me.txtBCCField1 = New GUI.cmpTextbox(Me.components)
        Me.txtBCCID = New GUI.cmpTextbox(Me.components)
        Me.txtBCCSequenceId = New GUI.cmpTextbox(Me.components)
        Me.txtBCCCreatedBy = New GUI.cmpTextbox(Me.components)
        Me.txtBCCCreatedAt = New GUI.cmpTextbox(Me.components)
        Me.txtBCCLastUpdatedBy = New GUI.cmpTextbox(Me.components)
        Me.txtBCCLastUpdatedAt = New GUI.cmpTextbox(Me.components)
        Me.lblMandatory = New GUI.cmpLabel(Me.components)
        Me.txtBCCRemarks = New GUI.cmpTextbox(Me.components)
        Me.lblMCRemarks = New GUI.cmpLabel(Me.components)
        Me.chkBCCDeleted = New GUI.cmpCheckbox(Me.components)
        Me.lblBCCDecimalLocator = New GUI.cmpLabel(Me.components)
        Me.lblMCMaxOrderSize = New GUI.cmpLabel(Me.components)
        Me.lblMCDeliveryEndDate = New GUI.cmpLabel(Me.components)
        Me.lblMCDeliveryStartDate = New GUI.cmpLabel(Me.components)
        Me.lblMCTenderEndDate = New GUI.cmpLabel(Me.components)
        Me.lblMCTenderStartDate = New GUI.cmpLabel(Me.components)
        Me.lblMCEndDate = New GUI.cmpLabel(Me.components)
        Me.LBLMCStartDate = New GUI.cmpLabel(Me.components)
        Me.txtBCCDecimalLocator = New GUI.cmpTextbox(Me.components)
        Me.txtBCCMaxOrderQuantity = New GUI.cmpTextbox(Me.components)
        Me.txtBCCStartDate = New GUI.cmpTextbox(Me.components)
        Me.txtBCCEndDate = New GUI.cmpTextbox(Me.components)
        Me.txtBCCTenderStartDate = New GUI.cmpTextbox(Me.components)
        Me.txtBCCTenderEndDate = New GUI.cmpTextbox(Me.components)
        Me.txtBCCDeliveryStartDate = New GUI.cmpTextbox(Me.components)
        Me.txtBCCDeliveryEndDate = New GUI.cmpTextbox(Me.components)
        Me.lblMCFarMonthContract = New GUI.cmpLabel(Me.components)
        Me.txtBCCFarMonthContract = New GUI.cmpTextbox(Me.components)
        Me.txtBCCNearMonthContract = New GUI.cmpTextbox(Me.components)
        Me.lblMCNearMonthContract = New GUI.cmpLabel(Me.components)
        Me.txtBCCPriceTick = New GUI.cmpTextbox(Me.components)
        Me.txtBCCBoardLot = New GUI.cmpTextbox(Me.components)
        Me.txtBCCQuotationMetric = New GUI.cmpTextbox(Me.components)
        Me.txtBCCQuotationUnit = New GUI.cmpTextbox(Me.components)
        Me.lblMCPriceTick = New GUI.cmpLabel(Me.components)
        Me.lblMCBoardLot = New GUI.cmpLabel(Me.components)
        Me.lblMCQuotationMetric = New GUI.cmpLabel(Me.components)
        Me.lblMCQuotationUnit = New GUI.cmpLabel(Me.components)
        Me.txtBCCBasePrice = New GUI.cmpTextbox(Me.components)
        Me.txtBCCCommodityGroup = New GUI.cmpTextbox(Me.components)
        Me.lblMCBasePrice = New GUI.cmpLabel(Me.components)
        Me.lblMCCommodityGroup = New GUI.cmpLabel(Me.components)
        Me.txtBCCUnderlyingAsset = New GUI.cmpTextbox(Me.components)
        Me.lblMCCommodityAsset = New GUI.cmpLabel(Me.components)
        Me.txtBCCCommodityAsset = New GUI.cmpTextbox(Me.components)
        Me.lblUnderlyingAsset = New GUI.cmpLabel(Me.components)
        Me.txtBCCToken = New GUI.cmpTextbox(Me.components)
        Me.txtBCCInstrumentName = New GUI.cmpTextbox(Me.components)
        Me.txtBCCContractCode = New GUI.cmpTextbox(Me.components)
        Me.txtBCCExpiryDate = New GUI.cmpTextbox(Me.components)
        Me.txtBCCStrikePrice = New GUI.cmpTextbox(Me.components)
        Me.txtBCCOptionType = New GUI.cmpTextbox(Me.components)
        Me.lnlMCToken = New GUI.cmpLabel(Me.components)
        Me.lblMCInstrumentName = New GUI.cmpLabel(Me.components)
        Me.lblMCContractCode = New GUI.cmpLabel(Me.components)
        Me.lblMCExpiryDate = New GUI.cmpLabel(Me.components)
        Me.lblMCStrikePrice = New GUI.cmpLabel(Me.components)
        Me.lblMCOptionType = New GUI.cmpLabel(Me.components)
        Me.lblDPR = New GUI.cmpLabel(Me.components)
        Me.txtBCCContractDescription = New GUI.cmpTextbox(Me.components)
        Me.txtBCCField4 = New GUI.cmpTextbox(Me.components)
        Me.lblSpecification = New GUI.cmpLabel(Me.components)
        Me.txtBCCGeneralNumerator = New GUI.cmpTextbox(Me.components)
        Me.lblGeneralNumerator = New GUI.cmpLabel(Me.components)
        Me.lblGeneralDenominator = New GUI.cmpLabel(Me.components)
        Me.txtBCCGeneralDenominator = New GUI.cmpTextbox(Me.components)
        Me.txtBCCPriceDenominator = New GUI.cmpTextbox(Me.components)
        Me.txtBCCPriceNumerator = New GUI.cmpTextbox(Me.components)
        Me.lblPriceNumerator = New GUI.cmpLabel(Me.components)
        Me.lblPriceDenominator = New GUI.cmpLabel(Me.components)
        Me.txtMCInstrumentId = New GUI.cmpTextbox(Me.components)
        Me.lblInstrumentId = New GUI.cmpLabel(Me.components)
        Me.pnlFindContract = New GUI.cmpPanel(Me.components)
        Me.lstContract = New System.Windows.Forms.ListView
        Me.splContract2 = New System.Windows.Forms.Splitter
        Me.pnlFind = New GUI.cmpPanel(Me.components)
        Me.txtToken = New GUI.cmpTextbox(Me.components)
        Me.txtOptionType = New GUI.cmpTextbox(Me.components)
        Me.lblInstrument = New GUI.cmpLabel(Me.components)
        Me.lblSymbol = New GUI.cmpLabel(Me.components)
        Me.ctlExpiryDate = New ExpiryDateControl.ExpiryDateControl
        Me.btnClearAll = New GUI.cmpButton(Me.components)
        Me.btnGetSelectedContract = New GUI.cmpButton(Me.components)
        Me.lblExpiryDate = New GUI.cmpLabel(Me.components)
        Me.btnFind = New GUI.cmpButton(Me.components)
        Me.txtSymbol = New GUI.AutoCompleteTextBox
        Me.txtInstrumentName = New GUI.cmpTextbox(Me.components)
        Me.lblOptionType = New GUI.cmpLabel(Me.components)
        Me.pnlAllControls = New GUI.cmpPanel(Me.components)
        Me.tabContract.SuspendLayout()
        Me.tapBSECOMMContract.SuspendLayout()
        Me.pnlFindContract.SuspendLayout()
        Me.pnlFind.SuspendLayout()
        Me.pnlAllControls.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabContract
        '
        Me.tabContract.Active = True
        Me.tabContract.BackColor = System.Drawing.SystemColors.Control
        Me.tabContract.Controls.Add(Me.tapBSECOMMContract)
        Me.tabContract.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabContract.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
        Me.tabContract.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.tabContract.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tabContract.HotTrack = True
        Me.tabContract.ItemSize = New System.Drawing.Size(0, 26)
        Me.tabContract.Location = New System.Drawing.Point(0, 0)
        Me.tabContract.Name = "tabContract"
        Me.tabContract.SelectedIndex = 0
        Me.tabContract.Size = New System.Drawing.Size(635, 553)
        Me.tabContract.TabIndex = 6
        Me.tabContract.TabTextAlignment = System.Drawing.StringAlignment.Near
        '
        'tapBSECOMMContract
        '
        Me.tapBSECOMMContract.AutoScroll = True
        Me.tapBSECOMMContract.BackColor = System.Drawing.SystemColors.Control
        Me.tapBSECOMMContract.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tapBSECOMMContract.Controls.Add(Me.lblMCContractSize)
        Me.tapBSECOMMContract.Controls.Add(Me.txtBCCContractSize)
        Me.tapBSECOMMContract.Controls.Add(Me.txtBCCLotDenominator)
        Me.tapBSECOMMContract.Controls.Add(Me.lblMCLotDenominator)
        Me.tapBSECOMMContract.Controls.Add(Me.txtBCCTickSize)
        Me.tapBSECOMMContract.Controls.Add(Me.lblMCTickSize)
        Me.tapBSECOMMContract.Controls.Add(Me.txtBCCLotNumerator)
        Me.tapBSECOMMContract.Controls.Add(Me.lblMCLotNumerator)
        Me.tapBSECOMMContract.Controls.Add(Me.txtBCCRowState)
        Me.tapBSECOMMContract.Controls.Add(Me.txtBCCDailyPriceRange)
        Me.tapBSECOMMContract.Controls.Add(Me.txtBCCField3)
        Me.tapBSECOMMContract.Controls.Add(Me.txtBCCField2)
        Me.tapBSECOMMContract.Controls.Add(Me.txtBCCField1)
        Me.tapBSECOMMContract.Controls.Add(Me.txtBCCID)
        Me.tapBSECOMMContract.Controls.Add(Me.txtBCCSequenceId)
        Me.tapBSECOMMContract.Controls.Add(Me.txtBCCCreatedBy)
        Me.tapBSECOMMContract.Controls.Add(Me.txtBCCCreatedAt)
        Me.tapBSECOMMContract.Controls.Add(Me.txtBCCLastUpdatedBy)
        Me.tapBSECOMMContract.Controls.Add(Me.txtBCCLastUpdatedAt)
        Me.tapBSECOMMContract.Controls.Add(Me.lblMandatory)
        Me.tapBSECOMMContract.Controls.Add(Me.txtBCCRemarks)
        Me.tapBSECOMMContract.Controls.Add(Me.lblMCRemarks)
        Me.tapBSECOMMContract.Controls.Add(Me.chkBCCDeleted)
        Me.tapBSECOMMContract.Controls.Add(Me.lblBCCDecimalLocator)
        Me.tapBSECOMMContract.Controls.Add(Me.lblMCMaxOrderSize)
        Me.tapBSECOMMContract.Controls.Add(Me.lblMCDeliveryEndDate)
        Me.tapBSECOMMContract.Controls.Add(Me.lblMCDeliveryStartDate)
        Me.tapBSECOMMContract.Controls.Add(Me.lblMCTenderEndDate)
        Me.tapBSECOMMContract.Controls.Add(Me.lblMCTenderStartDate)
        Me.tapBSECOMMContract.Controls.Add(Me.lblMCEndDate)
        Me.tapBSECOMMContract.Controls.Add(Me.LBLMCStartDate)
        Me.tapBSECOMMContract.Controls.Add(Me.txtBCCDecimalLocator)
        Me.tapBSECOMMContract.Controls.Add(Me.txtBCCMaxOrderQuantity)
        Me.tapBSECOMMContract.Controls.Add(Me.txtBCCStartDate)
        Me.tapBSECOMMContract.Controls.Add(Me.txtBCCEndDate)
        Me.tapBSECOMMContract.Controls.Add(Me.txtBCCTenderStartDate)
        Me.tapBSECOMMContract.Controls.Add(Me.txtBCCTenderEndDate)
        Me.tapBSECOMMContract.Controls.Add(Me.txtBCCDeliveryStartDate)
        Me.tapBSECOMMContract.Controls.Add(Me.txtBCCDeliveryEndDate)
        Me.tapBSECOMMContract.Controls.Add(Me.lblMCFarMonthContract)
        Me.tapBSECOMMContract.Controls.Add(Me.txtBCCFarMonthContract)
        Me.tapBSECOMMContract.Controls.Add(Me.txtBCCNearMonthContract)
        Me.tapBSECOMMContract.Controls.Add(Me.lblMCNearMonthContract)
        Me.tapBSECOMMContract.Controls.Add(Me.txtBCCPriceTick)
        Me.tapBSECOMMContract.Controls.Add(Me.txtBCCBoardLot)
        Me.tapBSECOMMContract.Controls.Add(Me.txtBCCQuotationMetric)
        Me.tapBSECOMMContract.Controls.Add(Me.txtBCCQuotationUnit)
        Me.tapBSECOMMContract.Controls.Add(Me.lblMCPriceTick)
        Me.tapBSECOMMContract.Controls.Add(Me.lblMCBoardLot)
        Me.tapBSECOMMContract.Controls.Add(Me.lblMCQuotationMetric)
        Me.tapBSECOMMContract.Controls.Add(Me.lblMCQuotationUnit)
        Me.tapBSECOMMContract.Controls.Add(Me.txtBCCBasePrice)
        Me.tapBSECOMMContract.Controls.Add(Me.txtBCCCommodityGroup)
        Me.tapBSECOMMContract.Controls.Add(Me.lblMCBasePrice)
        Me.tapBSECOMMContract.Controls.Add(Me.lblMCCommodityGroup)
        Me.tapBSECOMMContract.Controls.Add(Me.txtBCCUnderlyingAsset)
        Me.tapBSECOMMContract.Controls.Add(Me.lblMCCommodityAsset)
        Me.tapBSECOMMContract.Controls.Add(Me.txtBCCCommodityAsset)
        Me.tapBSECOMMContract.Controls.Add(Me.lblUnderlyingAsset)
        Me.tapBSECOMMContract.Controls.Add(Me.txtBCCToken)
        Me.tapBSECOMMContract.Controls.Add(Me.txtBCCInstrumentName)
        Me.tapBSECOMMContract.Controls.Add(Me.txtBCCContractCode)
        Me.tapBSECOMMContract.Controls.Add(Me.txtBCCExpiryDate)
        Me.tapBSECOMMContract.Controls.Add(Me.txtBCCStrikePrice)
        Me.tapBSECOMMContract.Controls.Add(Me.txtBCCOptionType)
        Me.tapBSECOMMContract.Controls.Add(Me.lnlMCToken)
        Me.tapBSECOMMContract.Controls.Add(Me.lblMCInstrumentName)
        Me.tapBSECOMMContract.Controls.Add(Me.lblMCContractCode)
        Me.tapBSECOMMContract.Controls.Add(Me.lblMCExpiryDate)
        Me.tapBSECOMMContract.Controls.Add(Me.lblMCStrikePrice)
        Me.tapBSECOMMContract.Controls.Add(Me.lblMCOptionType)
        Me.tapBSECOMMContract.Controls.Add(Me.lblDPR)
        Me.tapBSECOMMContract.Controls.Add(Me.txtBCCContractDescription)
        Me.tapBSECOMMContract.Controls.Add(Me.txtBCCField4)
        Me.tapBSECOMMContract.Controls.Add(Me.lblSpecification)
        Me.tapBSECOMMContract.Controls.Add(Me.txtBCCGeneralNumerator)
        Me.tapBSECOMMContract.Controls.Add(Me.lblGeneralNumerator)
        Me.tapBSECOMMContract.Controls.Add(Me.lblGeneralDenominator)
        Me.tapBSECOMMContract.Controls.Add(Me.txtBCCGeneralDenominator)
        Me.tapBSECOMMContract.Controls.Add(Me.txtBCCPriceDenominator)
        Me.tapBSECOMMContract.Controls.Add(Me.txtBCCPriceNumerator)
        Me.tapBSECOMMContract.Controls.Add(Me.lblPriceNumerator)
        Me.tapBSECOMMContract.Controls.Add(Me.lblPriceDenominator)
        Me.tapBSECOMMContract.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tapBSECOMMContract.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tapBSECOMMContract.Location = New System.Drawing.Point(4, 30)
        Me.tapBSECOMMContract.MyText = "ZALVITRO Commodity Contract   "
        Me.tapBSECOMMContract.Name = "tapBSECOMMContract"
        Me.tapBSECOMMContract.ShowCloseButton = False
        Me.tapBSECOMMContract.Size = New System.Drawing.Size(627, 519)
        Me.tapBSECOMMContract.TabIndex = 0
        Me.tapBSECOMMContract.Text = "ZALVITRO Commodity Contract   "
        '
        'lblMCContractSize
        '
        Me.lblMCContractSize.AutoSize = True
        Me.lblMCContractSize.BackColor = System.Drawing.SystemColors.Control
        Me.lblMCContractSize.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMCContractSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMCContractSize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMCContractSize.Location = New System.Drawing.Point(339, 316)
        Me.lblMCContractSize.Name = "lblMCContractSize"
        Me.lblMCContractSize.Size = New System.Drawing.Size(117, 13)
        Me.lblMCContractSize.SkipBackColorOverride = False
        Me.lblMCContractSize.SkipFontOverride = False
        Me.lblMCContractSize.SkipForeColorOverride = False
        Me.lblMCContractSize.TabIndex = 285
        Me.lblMCContractSize.Text = "Contract Size(Multiplier)"
        '
        'txtBCCContractSize
        '
        Me.txtBCCContractSize.BackColor = System.Drawing.Color.White
        Me.txtBCCContractSize.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCContractSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCContractSize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCContractSize.Location = New System.Drawing.Point(456, 316)
        Me.txtBCCContractSize.Name = "txtBCCContractSize"
        Me.txtBCCContractSize.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCContractSize.TabIndex = 284
        '
        'txtBCCLotDenominator
        '
        Me.txtBCCLotDenominator.BackColor = System.Drawing.Color.White
        Me.txtBCCLotDenominator.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCLotDenominator.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCLotDenominator.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCLotDenominator.Location = New System.Drawing.Point(456, 206)
        Me.txtBCCLotDenominator.Name = "txtBCCLotDenominator"
        Me.txtBCCLotDenominator.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCLotDenominator.TabIndex = 283
        '
        'lblMCLotDenominator
        '
        Me.lblMCLotDenominator.AutoSize = True
        Me.lblMCLotDenominator.BackColor = System.Drawing.SystemColors.Control
        Me.lblMCLotDenominator.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMCLotDenominator.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMCLotDenominator.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMCLotDenominator.Location = New System.Drawing.Point(339, 206)
        Me.lblMCLotDenominator.Name = "lblMCLotDenominator"
        Me.lblMCLotDenominator.Size = New System.Drawing.Size(85, 13)
        Me.lblMCLotDenominator.SkipBackColorOverride = False
        Me.lblMCLotDenominator.SkipFontOverride = False
        Me.lblMCLotDenominator.SkipForeColorOverride = False
        Me.lblMCLotDenominator.TabIndex = 282
        Me.lblMCLotDenominator.Text = "Lot Denominator"
        '
        'txtBCCTickSize
        '
        Me.txtBCCTickSize.BackColor = System.Drawing.Color.White
        Me.txtBCCTickSize.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCTickSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCTickSize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCTickSize.Location = New System.Drawing.Point(456, 272)
        Me.txtBCCTickSize.Name = "txtBCCTickSize"
        Me.txtBCCTickSize.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCTickSize.TabIndex = 281
        '
        'lblMCTickSize
        '
        Me.lblMCTickSize.AutoSize = True
        Me.lblMCTickSize.BackColor = System.Drawing.SystemColors.Control
        Me.lblMCTickSize.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMCTickSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMCTickSize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMCTickSize.Location = New System.Drawing.Point(339, 272)
        Me.lblMCTickSize.Name = "lblMCTickSize"
        Me.lblMCTickSize.Size = New System.Drawing.Size(51, 13)
        Me.lblMCTickSize.SkipBackColorOverride = False
        Me.lblMCTickSize.SkipFontOverride = False
        Me.lblMCTickSize.SkipForeColorOverride = False
        Me.lblMCTickSize.TabIndex = 280
        Me.lblMCTickSize.Text = "Tick Size"
        Me.lblMCTickSize.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtBCCLotNumerator
        '
        Me.txtBCCLotNumerator.BackColor = System.Drawing.Color.White
        Me.txtBCCLotNumerator.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCLotNumerator.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCLotNumerator.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCLotNumerator.Location = New System.Drawing.Point(456, 184)
        Me.txtBCCLotNumerator.Name = "txtBCCLotNumerator"
        Me.txtBCCLotNumerator.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCLotNumerator.TabIndex = 279
        '
        'lblMCLotNumerator
        '
        Me.lblMCLotNumerator.AutoSize = True
        Me.lblMCLotNumerator.BackColor = System.Drawing.SystemColors.Control
        Me.lblMCLotNumerator.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMCLotNumerator.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMCLotNumerator.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMCLotNumerator.Location = New System.Drawing.Point(339, 184)
        Me.lblMCLotNumerator.Name = "lblMCLotNumerator"
        Me.lblMCLotNumerator.Size = New System.Drawing.Size(74, 13)
        Me.lblMCLotNumerator.SkipBackColorOverride = False
        Me.lblMCLotNumerator.SkipFontOverride = False
        Me.lblMCLotNumerator.SkipForeColorOverride = False
        Me.lblMCLotNumerator.TabIndex = 278
        Me.lblMCLotNumerator.Text = "Lot Numerator"
        Me.lblMCLotNumerator.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtBCCRowState
        '
        Me.txtBCCRowState.BackColor = System.Drawing.Color.White
        Me.txtBCCRowState.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCRowState.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCRowState.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCRowState.Location = New System.Drawing.Point(315, 512)
        Me.txtBCCRowState.Name = "txtBCCRowState"
        Me.txtBCCRowState.Size = New System.Drawing.Size(104, 20)
        Me.txtBCCRowState.TabIndex = 277
        Me.txtBCCRowState.Visible = False
        '
        'txtBCCDailyPriceRange
        '
        Me.txtBCCDailyPriceRange.BackColor = System.Drawing.Color.White
        Me.txtBCCDailyPriceRange.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCDailyPriceRange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCDailyPriceRange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCDailyPriceRange.Location = New System.Drawing.Point(451, 496)
        Me.txtBCCDailyPriceRange.Name = "txtBCCDailyPriceRange"
        Me.txtBCCDailyPriceRange.Size = New System.Drawing.Size(104, 20)
        Me.txtBCCDailyPriceRange.TabIndex = 276
        Me.txtBCCDailyPriceRange.Visible = False
        '
        'txtBCCField3
        '
        Me.txtBCCField3.BackColor = System.Drawing.Color.White
        Me.txtBCCField3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCField3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCField3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCField3.Location = New System.Drawing.Point(195, 512)
        Me.txtBCCField3.Name = "txtBCCField3"
        Me.txtBCCField3.Size = New System.Drawing.Size(104, 20)
        Me.txtBCCField3.TabIndex = 275
        Me.txtBCCField3.Visible = False
        '
        'txtBCCField2
        '
        Me.txtBCCField2.BackColor = System.Drawing.Color.White
        Me.txtBCCField2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCField2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCField2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCField2.Location = New System.Drawing.Point(195, 488)
        Me.txtBCCField2.Name = "txtBCCField2"
        Me.txtBCCField2.Size = New System.Drawing.Size(104, 20)
        Me.txtBCCField2.TabIndex = 274
        Me.txtBCCField2.Visible = False
        '
        'txtBCCField1
        '
        Me.txtBCCField1.BackColor = System.Drawing.Color.White
        Me.txtBCCField1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCField1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCField1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCField1.Location = New System.Drawing.Point(195, 464)
        Me.txtBCCField1.Name = "txtBCCField1"
        Me.txtBCCField1.Size = New System.Drawing.Size(104, 20)
        Me.txtBCCField1.TabIndex = 273
        Me.txtBCCField1.Visible = False
        '
        'txtBCCID
        '
        Me.txtBCCID.BackColor = System.Drawing.Color.White
        Me.txtBCCID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCID.Location = New System.Drawing.Point(75, 464)
        Me.txtBCCID.Name = "txtBCCID"
        Me.txtBCCID.Size = New System.Drawing.Size(104, 20)
        Me.txtBCCID.TabIndex = 267
        Me.txtBCCID.Visible = False
        '
        'txtBCCSequenceId
        '
        Me.txtBCCSequenceId.BackColor = System.Drawing.Color.White
        Me.txtBCCSequenceId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCSequenceId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCSequenceId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCSequenceId.Location = New System.Drawing.Point(75, 488)
        Me.txtBCCSequenceId.Name = "txtBCCSequenceId"
        Me.txtBCCSequenceId.Size = New System.Drawing.Size(104, 20)
        Me.txtBCCSequenceId.TabIndex = 268
        Me.txtBCCSequenceId.Visible = False
        '
        'txtBCCCreatedBy
        '
        Me.txtBCCCreatedBy.BackColor = System.Drawing.Color.White
        Me.txtBCCCreatedBy.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCCreatedBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCCreatedBy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCCreatedBy.Location = New System.Drawing.Point(75, 512)
        Me.txtBCCCreatedBy.Name = "txtBCCCreatedBy"
        Me.txtBCCCreatedBy.Size = New System.Drawing.Size(104, 20)
        Me.txtBCCCreatedBy.TabIndex = 269
        Me.txtBCCCreatedBy.Visible = False
        '
        'txtBCCCreatedAt
        '
        Me.txtBCCCreatedAt.BackColor = System.Drawing.Color.White
        Me.txtBCCCreatedAt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCCreatedAt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCCreatedAt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCCreatedAt.Location = New System.Drawing.Point(451, 464)
        Me.txtBCCCreatedAt.Name = "txtBCCCreatedAt"
        Me.txtBCCCreatedAt.Size = New System.Drawing.Size(104, 20)
        Me.txtBCCCreatedAt.TabIndex = 270
        Me.txtBCCCreatedAt.Visible = False
        '
        'txtBCCLastUpdatedBy
        '
        Me.txtBCCLastUpdatedBy.BackColor = System.Drawing.Color.White
        Me.txtBCCLastUpdatedBy.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCLastUpdatedBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCLastUpdatedBy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCLastUpdatedBy.Location = New System.Drawing.Point(315, 488)
        Me.txtBCCLastUpdatedBy.Name = "txtBCCLastUpdatedBy"
        Me.txtBCCLastUpdatedBy.Size = New System.Drawing.Size(104, 20)
        Me.txtBCCLastUpdatedBy.TabIndex = 271
        Me.txtBCCLastUpdatedBy.Visible = False
        '
        'txtBCCLastUpdatedAt
        '
        Me.txtBCCLastUpdatedAt.BackColor = System.Drawing.Color.White
        Me.txtBCCLastUpdatedAt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCLastUpdatedAt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCLastUpdatedAt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCLastUpdatedAt.Location = New System.Drawing.Point(315, 464)
        Me.txtBCCLastUpdatedAt.Name = "txtBCCLastUpdatedAt"
        Me.txtBCCLastUpdatedAt.Size = New System.Drawing.Size(104, 20)
        Me.txtBCCLastUpdatedAt.TabIndex = 272
        Me.txtBCCLastUpdatedAt.Visible = False
        '
        'lblMandatory
        '
        Me.lblMandatory.AutoSize = True
        Me.lblMandatory.BackColor = System.Drawing.SystemColors.Control
        Me.lblMandatory.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMandatory.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMandatory.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMandatory.Location = New System.Drawing.Point(14, 440)
        Me.lblMandatory.Name = "lblMandatory"
        Me.lblMandatory.Size = New System.Drawing.Size(151, 13)
        Me.lblMandatory.SkipBackColorOverride = False
        Me.lblMandatory.SkipFontOverride = False
        Me.lblMandatory.SkipForeColorOverride = False
        Me.lblMandatory.TabIndex = 266
        Me.lblMandatory.Text = "* Represents Mandatory Fields"
        '
        'txtBCCRemarks
        '
        Me.txtBCCRemarks.BackColor = System.Drawing.Color.White
        Me.txtBCCRemarks.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCRemarks.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCRemarks.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCRemarks.Location = New System.Drawing.Point(136, 316)
        Me.txtBCCRemarks.Name = "txtBCCRemarks"
        Me.txtBCCRemarks.Size = New System.Drawing.Size(180, 20)
        Me.txtBCCRemarks.TabIndex = 265
        '
        'lblMCRemarks
        '
        Me.lblMCRemarks.AutoSize = True
        Me.lblMCRemarks.BackColor = System.Drawing.SystemColors.Control
        Me.lblMCRemarks.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMCRemarks.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMCRemarks.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMCRemarks.Location = New System.Drawing.Point(16, 318)
        Me.lblMCRemarks.Name = "lblMCRemarks"
        Me.lblMCRemarks.Size = New System.Drawing.Size(51, 13)
        Me.lblMCRemarks.SkipBackColorOverride = False
        Me.lblMCRemarks.SkipFontOverride = False
        Me.lblMCRemarks.SkipForeColorOverride = False
        Me.lblMCRemarks.TabIndex = 264
        Me.lblMCRemarks.Text = "* Remark"
        '
        'chkBCCDeleted
        '
        Me.chkBCCDeleted.BackColor = System.Drawing.SystemColors.Control
        Me.chkBCCDeleted.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkBCCDeleted.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkBCCDeleted.Location = New System.Drawing.Point(459, 440)
        Me.chkBCCDeleted.Name = "chkBCCDeleted"
        Me.chkBCCDeleted.Size = New System.Drawing.Size(136, 16)
        Me.chkBCCDeleted.SkipBackColorOverride = False
        Me.chkBCCDeleted.SkipFontOverride = False
        Me.chkBCCDeleted.SkipForeColorOverride = False
        Me.chkBCCDeleted.TabIndex = 263
        Me.chkBCCDeleted.Text = "Deleted"
        Me.chkBCCDeleted.UseVisualStyleBackColor = False
        Me.chkBCCDeleted.Visible = False
        '
        'lblBCCDecimalLocator
        '
        Me.lblBCCDecimalLocator.AutoSize = True
        Me.lblBCCDecimalLocator.BackColor = System.Drawing.SystemColors.Control
        Me.lblBCCDecimalLocator.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBCCDecimalLocator.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBCCDecimalLocator.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBCCDecimalLocator.Location = New System.Drawing.Point(332, 360)
        Me.lblBCCDecimalLocator.Name = "lblBCCDecimalLocator"
        Me.lblBCCDecimalLocator.Size = New System.Drawing.Size(57, 13)
        Me.lblBCCDecimalLocator.SkipBackColorOverride = False
        Me.lblBCCDecimalLocator.SkipFontOverride = False
        Me.lblBCCDecimalLocator.SkipForeColorOverride = False
        Me.lblBCCDecimalLocator.TabIndex = 248
        Me.lblBCCDecimalLocator.Text = "* Precision"
        '
        'lblMCMaxOrderSize
        '
        Me.lblMCMaxOrderSize.AutoSize = True
        Me.lblMCMaxOrderSize.BackColor = System.Drawing.SystemColors.Control
        Me.lblMCMaxOrderSize.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMCMaxOrderSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMCMaxOrderSize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMCMaxOrderSize.Location = New System.Drawing.Point(332, 338)
        Me.lblMCMaxOrderSize.Name = "lblMCMaxOrderSize"
        Me.lblMCMaxOrderSize.Size = New System.Drawing.Size(118, 13)
        Me.lblMCMaxOrderSize.SkipBackColorOverride = False
        Me.lblMCMaxOrderSize.SkipFontOverride = False
        Me.lblMCMaxOrderSize.SkipForeColorOverride = False
        Me.lblMCMaxOrderSize.TabIndex = 247
        Me.lblMCMaxOrderSize.Text = "* Max Single Order Size"
        '
        'lblMCDeliveryEndDate
        '
        Me.lblMCDeliveryEndDate.AutoSize = True
        Me.lblMCDeliveryEndDate.BackColor = System.Drawing.SystemColors.Control
        Me.lblMCDeliveryEndDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMCDeliveryEndDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMCDeliveryEndDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMCDeliveryEndDate.Location = New System.Drawing.Point(332, 121)
        Me.lblMCDeliveryEndDate.Name = "lblMCDeliveryEndDate"
        Me.lblMCDeliveryEndDate.Size = New System.Drawing.Size(100, 13)
        Me.lblMCDeliveryEndDate.SkipBackColorOverride = False
        Me.lblMCDeliveryEndDate.SkipFontOverride = False
        Me.lblMCDeliveryEndDate.SkipForeColorOverride = False
        Me.lblMCDeliveryEndDate.TabIndex = 246
        Me.lblMCDeliveryEndDate.Text = "* Delivery End Date"
        '
        'lblMCDeliveryStartDate
        '
        Me.lblMCDeliveryStartDate.AutoSize = True
        Me.lblMCDeliveryStartDate.BackColor = System.Drawing.SystemColors.Control
        Me.lblMCDeliveryStartDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMCDeliveryStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMCDeliveryStartDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMCDeliveryStartDate.Location = New System.Drawing.Point(333, 98)
        Me.lblMCDeliveryStartDate.Name = "lblMCDeliveryStartDate"
        Me.lblMCDeliveryStartDate.Size = New System.Drawing.Size(103, 13)
        Me.lblMCDeliveryStartDate.SkipBackColorOverride = False
        Me.lblMCDeliveryStartDate.SkipFontOverride = False
        Me.lblMCDeliveryStartDate.SkipForeColorOverride = False
        Me.lblMCDeliveryStartDate.TabIndex = 245
        Me.lblMCDeliveryStartDate.Text = "* Delivery Start Date"
        '
        'lblMCTenderEndDate
        '
        Me.lblMCTenderEndDate.AutoSize = True
        Me.lblMCTenderEndDate.BackColor = System.Drawing.SystemColors.Control
        Me.lblMCTenderEndDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMCTenderEndDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMCTenderEndDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMCTenderEndDate.Location = New System.Drawing.Point(333, 77)
        Me.lblMCTenderEndDate.Name = "lblMCTenderEndDate"
        Me.lblMCTenderEndDate.Size = New System.Drawing.Size(96, 13)
        Me.lblMCTenderEndDate.SkipBackColorOverride = False
        Me.lblMCTenderEndDate.SkipFontOverride = False
        Me.lblMCTenderEndDate.SkipForeColorOverride = False
        Me.lblMCTenderEndDate.TabIndex = 244
        Me.lblMCTenderEndDate.Text = "* Tender End Date"
        '
        'lblMCTenderStartDate
        '
        Me.lblMCTenderStartDate.AutoSize = True
        Me.lblMCTenderStartDate.BackColor = System.Drawing.SystemColors.Control
        Me.lblMCTenderStartDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMCTenderStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMCTenderStartDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMCTenderStartDate.Location = New System.Drawing.Point(333, 55)
        Me.lblMCTenderStartDate.Name = "lblMCTenderStartDate"
        Me.lblMCTenderStartDate.Size = New System.Drawing.Size(99, 13)
        Me.lblMCTenderStartDate.SkipBackColorOverride = False
        Me.lblMCTenderStartDate.SkipFontOverride = False
        Me.lblMCTenderStartDate.SkipForeColorOverride = False
        Me.lblMCTenderStartDate.TabIndex = 243
        Me.lblMCTenderStartDate.Text = "* Tender Start Date"
        '
        'lblMCEndDate
        '
        Me.lblMCEndDate.AutoSize = True
        Me.lblMCEndDate.BackColor = System.Drawing.SystemColors.Control
        Me.lblMCEndDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMCEndDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMCEndDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMCEndDate.Location = New System.Drawing.Point(334, 34)
        Me.lblMCEndDate.Name = "lblMCEndDate"
        Me.lblMCEndDate.Size = New System.Drawing.Size(59, 13)
        Me.lblMCEndDate.SkipBackColorOverride = False
        Me.lblMCEndDate.SkipFontOverride = False
        Me.lblMCEndDate.SkipForeColorOverride = False
        Me.lblMCEndDate.TabIndex = 242
        Me.lblMCEndDate.Text = "* End Date"
        '
        'LBLMCStartDate
        '
        Me.LBLMCStartDate.AutoSize = True
        Me.LBLMCStartDate.BackColor = System.Drawing.SystemColors.Control
        Me.LBLMCStartDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LBLMCStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LBLMCStartDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBLMCStartDate.Location = New System.Drawing.Point(335, 11)
        Me.LBLMCStartDate.Name = "LBLMCStartDate"
        Me.LBLMCStartDate.Size = New System.Drawing.Size(62, 13)
        Me.LBLMCStartDate.SkipBackColorOverride = False
        Me.LBLMCStartDate.SkipFontOverride = False
        Me.LBLMCStartDate.SkipForeColorOverride = False
        Me.LBLMCStartDate.TabIndex = 241
        Me.LBLMCStartDate.Text = "* Start Date"
        '
        'txtBCCDecimalLocator
        '
        Me.txtBCCDecimalLocator.BackColor = System.Drawing.Color.White
        Me.txtBCCDecimalLocator.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCDecimalLocator.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCDecimalLocator.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCDecimalLocator.Location = New System.Drawing.Point(456, 360)
        Me.txtBCCDecimalLocator.Name = "txtBCCDecimalLocator"
        Me.txtBCCDecimalLocator.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCDecimalLocator.TabIndex = 230
        '
        'txtBCCMaxOrderQuantity
        '
        Me.txtBCCMaxOrderQuantity.BackColor = System.Drawing.Color.White
        Me.txtBCCMaxOrderQuantity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCMaxOrderQuantity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCMaxOrderQuantity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCMaxOrderQuantity.Location = New System.Drawing.Point(456, 338)
        Me.txtBCCMaxOrderQuantity.Name = "txtBCCMaxOrderQuantity"
        Me.txtBCCMaxOrderQuantity.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCMaxOrderQuantity.TabIndex = 229
        '
        'txtBCCStartDate
        '
        Me.txtBCCStartDate.BackColor = System.Drawing.Color.White
        Me.txtBCCStartDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCStartDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCStartDate.Location = New System.Drawing.Point(456, 8)
        Me.txtBCCStartDate.Name = "txtBCCStartDate"
        Me.txtBCCStartDate.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCStartDate.TabIndex = 223
        '
        'txtBCCEndDate
        '
        Me.txtBCCEndDate.BackColor = System.Drawing.Color.White
        Me.txtBCCEndDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCEndDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCEndDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCEndDate.Location = New System.Drawing.Point(456, 30)
        Me.txtBCCEndDate.Name = "txtBCCEndDate"
        Me.txtBCCEndDate.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCEndDate.TabIndex = 224
        '
        'txtBCCTenderStartDate
        '
        Me.txtBCCTenderStartDate.BackColor = System.Drawing.Color.White
        Me.txtBCCTenderStartDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCTenderStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCTenderStartDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCTenderStartDate.Location = New System.Drawing.Point(456, 52)
        Me.txtBCCTenderStartDate.Name = "txtBCCTenderStartDate"
        Me.txtBCCTenderStartDate.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCTenderStartDate.TabIndex = 225
        '
        'txtBCCTenderEndDate
        '
        Me.txtBCCTenderEndDate.BackColor = System.Drawing.Color.White
        Me.txtBCCTenderEndDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCTenderEndDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCTenderEndDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCTenderEndDate.Location = New System.Drawing.Point(456, 74)
        Me.txtBCCTenderEndDate.Name = "txtBCCTenderEndDate"
        Me.txtBCCTenderEndDate.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCTenderEndDate.TabIndex = 226
        '
        'txtBCCDeliveryStartDate
        '
        Me.txtBCCDeliveryStartDate.BackColor = System.Drawing.Color.White
        Me.txtBCCDeliveryStartDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCDeliveryStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCDeliveryStartDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCDeliveryStartDate.Location = New System.Drawing.Point(456, 96)
        Me.txtBCCDeliveryStartDate.Name = "txtBCCDeliveryStartDate"
        Me.txtBCCDeliveryStartDate.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCDeliveryStartDate.TabIndex = 227
        '
        'txtBCCDeliveryEndDate
        '
        Me.txtBCCDeliveryEndDate.BackColor = System.Drawing.Color.White
        Me.txtBCCDeliveryEndDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCDeliveryEndDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCDeliveryEndDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCDeliveryEndDate.Location = New System.Drawing.Point(456, 118)
        Me.txtBCCDeliveryEndDate.Name = "txtBCCDeliveryEndDate"
        Me.txtBCCDeliveryEndDate.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCDeliveryEndDate.TabIndex = 228
        '
        'lblMCFarMonthContract
        '
        Me.lblMCFarMonthContract.AutoSize = True
        Me.lblMCFarMonthContract.BackColor = System.Drawing.SystemColors.Control
        Me.lblMCFarMonthContract.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMCFarMonthContract.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMCFarMonthContract.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMCFarMonthContract.Location = New System.Drawing.Point(23, 296)
        Me.lblMCFarMonthContract.Name = "lblMCFarMonthContract"
        Me.lblMCFarMonthContract.Size = New System.Drawing.Size(98, 13)
        Me.lblMCFarMonthContract.SkipBackColorOverride = False
        Me.lblMCFarMonthContract.SkipFontOverride = False
        Me.lblMCFarMonthContract.SkipForeColorOverride = False
        Me.lblMCFarMonthContract.TabIndex = 222
        Me.lblMCFarMonthContract.Text = "Far Month Contract"
        '
        'txtBCCFarMonthContract
        '
        Me.txtBCCFarMonthContract.BackColor = System.Drawing.Color.White
        Me.txtBCCFarMonthContract.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCFarMonthContract.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCFarMonthContract.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCFarMonthContract.Location = New System.Drawing.Point(136, 294)
        Me.txtBCCFarMonthContract.Name = "txtBCCFarMonthContract"
        Me.txtBCCFarMonthContract.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCFarMonthContract.TabIndex = 221
        '
        'txtBCCNearMonthContract
        '
        Me.txtBCCNearMonthContract.BackColor = System.Drawing.Color.White
        Me.txtBCCNearMonthContract.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCNearMonthContract.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCNearMonthContract.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCNearMonthContract.Location = New System.Drawing.Point(136, 272)
        Me.txtBCCNearMonthContract.Name = "txtBCCNearMonthContract"
        Me.txtBCCNearMonthContract.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCNearMonthContract.TabIndex = 220
        '
        'lblMCNearMonthContract
        '
        Me.lblMCNearMonthContract.AutoSize = True
        Me.lblMCNearMonthContract.BackColor = System.Drawing.SystemColors.Control
        Me.lblMCNearMonthContract.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMCNearMonthContract.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMCNearMonthContract.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMCNearMonthContract.Location = New System.Drawing.Point(23, 274)
        Me.lblMCNearMonthContract.Name = "lblMCNearMonthContract"
        Me.lblMCNearMonthContract.Size = New System.Drawing.Size(106, 13)
        Me.lblMCNearMonthContract.SkipBackColorOverride = False
        Me.lblMCNearMonthContract.SkipFontOverride = False
        Me.lblMCNearMonthContract.SkipForeColorOverride = False
        Me.lblMCNearMonthContract.TabIndex = 219
        Me.lblMCNearMonthContract.Text = "Near Month Contract"
        '
        'txtBCCPriceTick
        '
        Me.txtBCCPriceTick.BackColor = System.Drawing.Color.White
        Me.txtBCCPriceTick.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCPriceTick.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCPriceTick.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCPriceTick.Location = New System.Drawing.Point(456, 294)
        Me.txtBCCPriceTick.Name = "txtBCCPriceTick"
        Me.txtBCCPriceTick.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCPriceTick.TabIndex = 218
        '
        'txtBCCBoardLot
        '
        Me.txtBCCBoardLot.BackColor = System.Drawing.Color.White
        Me.txtBCCBoardLot.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCBoardLot.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCBoardLot.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCBoardLot.Location = New System.Drawing.Point(136, 250)
        Me.txtBCCBoardLot.Name = "txtBCCBoardLot"
        Me.txtBCCBoardLot.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCBoardLot.TabIndex = 217
        '
        'txtBCCQuotationMetric
        '
        Me.txtBCCQuotationMetric.BackColor = System.Drawing.Color.White
        Me.txtBCCQuotationMetric.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCQuotationMetric.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCQuotationMetric.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCQuotationMetric.Location = New System.Drawing.Point(136, 228)
        Me.txtBCCQuotationMetric.Name = "txtBCCQuotationMetric"
        Me.txtBCCQuotationMetric.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCQuotationMetric.TabIndex = 216
        '
        'txtBCCQuotationUnit
        '
        Me.txtBCCQuotationUnit.BackColor = System.Drawing.Color.White
        Me.txtBCCQuotationUnit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCQuotationUnit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCQuotationUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCQuotationUnit.Location = New System.Drawing.Point(136, 206)
        Me.txtBCCQuotationUnit.Name = "txtBCCQuotationUnit"
        Me.txtBCCQuotationUnit.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCQuotationUnit.TabIndex = 215
        '
        'lblMCPriceTick
        '
        Me.lblMCPriceTick.AutoSize = True
        Me.lblMCPriceTick.BackColor = System.Drawing.SystemColors.Control
        Me.lblMCPriceTick.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMCPriceTick.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMCPriceTick.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMCPriceTick.Location = New System.Drawing.Point(339, 294)
        Me.lblMCPriceTick.Name = "lblMCPriceTick"
        Me.lblMCPriceTick.Size = New System.Drawing.Size(58, 13)
        Me.lblMCPriceTick.SkipBackColorOverride = False
        Me.lblMCPriceTick.SkipFontOverride = False
        Me.lblMCPriceTick.SkipForeColorOverride = False
        Me.lblMCPriceTick.TabIndex = 214
        Me.lblMCPriceTick.Text = "Tick Value"
        '
        'lblMCBoardLot
        '
        Me.lblMCBoardLot.AutoSize = True
        Me.lblMCBoardLot.BackColor = System.Drawing.SystemColors.Control
        Me.lblMCBoardLot.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMCBoardLot.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMCBoardLot.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMCBoardLot.Location = New System.Drawing.Point(16, 253)
        Me.lblMCBoardLot.Name = "lblMCBoardLot"
        Me.lblMCBoardLot.Size = New System.Drawing.Size(65, 13)
        Me.lblMCBoardLot.SkipBackColorOverride = False
        Me.lblMCBoardLot.SkipFontOverride = False
        Me.lblMCBoardLot.SkipForeColorOverride = False
        Me.lblMCBoardLot.TabIndex = 213
        Me.lblMCBoardLot.Text = "* Market Lot"
        '
        'lblMCQuotationMetric
        '
        Me.lblMCQuotationMetric.AutoSize = True
        Me.lblMCQuotationMetric.BackColor = System.Drawing.SystemColors.Control
        Me.lblMCQuotationMetric.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMCQuotationMetric.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMCQuotationMetric.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMCQuotationMetric.Location = New System.Drawing.Point(16, 230)
        Me.lblMCQuotationMetric.Name = "lblMCQuotationMetric"
        Me.lblMCQuotationMetric.Size = New System.Drawing.Size(92, 13)
        Me.lblMCQuotationMetric.SkipBackColorOverride = False
        Me.lblMCQuotationMetric.SkipFontOverride = False
        Me.lblMCQuotationMetric.SkipForeColorOverride = False
        Me.lblMCQuotationMetric.TabIndex = 212
        Me.lblMCQuotationMetric.Text = "* Quotation Metric"
        '
        'lblMCQuotationUnit
        '
        Me.lblMCQuotationUnit.AutoSize = True
        Me.lblMCQuotationUnit.BackColor = System.Drawing.SystemColors.Control
        Me.lblMCQuotationUnit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMCQuotationUnit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMCQuotationUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMCQuotationUnit.Location = New System.Drawing.Point(16, 208)
        Me.lblMCQuotationUnit.Name = "lblMCQuotationUnit"
        Me.lblMCQuotationUnit.Size = New System.Drawing.Size(82, 13)
        Me.lblMCQuotationUnit.SkipBackColorOverride = False
        Me.lblMCQuotationUnit.SkipFontOverride = False
        Me.lblMCQuotationUnit.SkipForeColorOverride = False
        Me.lblMCQuotationUnit.TabIndex = 211
        Me.lblMCQuotationUnit.Text = "* Quotation Unit"
        '
        'txtBCCBasePrice
        '
        Me.txtBCCBasePrice.BackColor = System.Drawing.Color.White
        Me.txtBCCBasePrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCBasePrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCBasePrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCBasePrice.Location = New System.Drawing.Point(136, 184)
        Me.txtBCCBasePrice.Name = "txtBCCBasePrice"
        Me.txtBCCBasePrice.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCBasePrice.TabIndex = 209
        '
        'txtBCCCommodityGroup
        '
        Me.txtBCCCommodityGroup.BackColor = System.Drawing.Color.White
        Me.txtBCCCommodityGroup.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCCommodityGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCCommodityGroup.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCCommodityGroup.Location = New System.Drawing.Point(136, 360)
        Me.txtBCCCommodityGroup.Name = "txtBCCCommodityGroup"
        Me.txtBCCCommodityGroup.Size = New System.Drawing.Size(180, 20)
        Me.txtBCCCommodityGroup.TabIndex = 208
        '
        'lblMCBasePrice
        '
        Me.lblMCBasePrice.AutoSize = True
        Me.lblMCBasePrice.BackColor = System.Drawing.SystemColors.Control
        Me.lblMCBasePrice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMCBasePrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMCBasePrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMCBasePrice.Location = New System.Drawing.Point(16, 186)
        Me.lblMCBasePrice.Name = "lblMCBasePrice"
        Me.lblMCBasePrice.Size = New System.Drawing.Size(65, 13)
        Me.lblMCBasePrice.SkipBackColorOverride = False
        Me.lblMCBasePrice.SkipFontOverride = False
        Me.lblMCBasePrice.SkipForeColorOverride = False
        Me.lblMCBasePrice.TabIndex = 206
        Me.lblMCBasePrice.Text = "* Base Price"
        '
        'lblMCCommodityGroup
        '
        Me.lblMCCommodityGroup.AutoSize = True
        Me.lblMCCommodityGroup.BackColor = System.Drawing.SystemColors.Control
        Me.lblMCCommodityGroup.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMCCommodityGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMCCommodityGroup.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMCCommodityGroup.Location = New System.Drawing.Point(16, 362)
        Me.lblMCCommodityGroup.Name = "lblMCCommodityGroup"
        Me.lblMCCommodityGroup.Size = New System.Drawing.Size(97, 13)
        Me.lblMCCommodityGroup.SkipBackColorOverride = False
        Me.lblMCCommodityGroup.SkipFontOverride = False
        Me.lblMCCommodityGroup.SkipForeColorOverride = False
        Me.lblMCCommodityGroup.TabIndex = 205
        Me.lblMCCommodityGroup.Text = "* Commodity Group"
        '
        'txtBCCUnderlyingAsset
        '
        Me.txtBCCUnderlyingAsset.BackColor = System.Drawing.Color.White
        Me.txtBCCUnderlyingAsset.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCUnderlyingAsset.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCUnderlyingAsset.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCUnderlyingAsset.Location = New System.Drawing.Point(136, 162)
        Me.txtBCCUnderlyingAsset.Name = "txtBCCUnderlyingAsset"
        Me.txtBCCUnderlyingAsset.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCUnderlyingAsset.TabIndex = 204
        '
        'lblMCCommodityAsset
        '
        Me.lblMCCommodityAsset.AutoSize = True
        Me.lblMCCommodityAsset.BackColor = System.Drawing.SystemColors.Control
        Me.lblMCCommodityAsset.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMCCommodityAsset.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMCCommodityAsset.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMCCommodityAsset.Location = New System.Drawing.Point(16, 163)
        Me.lblMCCommodityAsset.Name = "lblMCCommodityAsset"
        Me.lblMCCommodityAsset.Size = New System.Drawing.Size(68, 13)
        Me.lblMCCommodityAsset.SkipBackColorOverride = False
        Me.lblMCCommodityAsset.SkipFontOverride = False
        Me.lblMCCommodityAsset.SkipForeColorOverride = False
        Me.lblMCCommodityAsset.TabIndex = 203
        Me.lblMCCommodityAsset.Text = "* Asset Code"
        '
        'txtBCCCommodityAsset
        '
        Me.txtBCCCommodityAsset.BackColor = System.Drawing.Color.White
        Me.txtBCCCommodityAsset.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCCommodityAsset.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCCommodityAsset.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCCommodityAsset.Location = New System.Drawing.Point(136, 140)
        Me.txtBCCCommodityAsset.Name = "txtBCCCommodityAsset"
        Me.txtBCCCommodityAsset.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCCommodityAsset.TabIndex = 202
        '
        'lblUnderlyingAsset
        '
        Me.lblUnderlyingAsset.AutoSize = True
        Me.lblUnderlyingAsset.BackColor = System.Drawing.SystemColors.Control
        Me.lblUnderlyingAsset.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUnderlyingAsset.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUnderlyingAsset.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUnderlyingAsset.Location = New System.Drawing.Point(16, 140)
        Me.lblUnderlyingAsset.Name = "lblUnderlyingAsset"
        Me.lblUnderlyingAsset.Size = New System.Drawing.Size(93, 13)
        Me.lblUnderlyingAsset.SkipBackColorOverride = False
        Me.lblUnderlyingAsset.SkipFontOverride = False
        Me.lblUnderlyingAsset.SkipForeColorOverride = False
        Me.lblUnderlyingAsset.TabIndex = 201
        Me.lblUnderlyingAsset.Text = "* Underlying Asset"
        '
        'txtBCCToken
        '
        Me.txtBCCToken.BackColor = System.Drawing.Color.White
        Me.txtBCCToken.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCToken.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCToken.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCToken.Location = New System.Drawing.Point(136, 8)
        Me.txtBCCToken.Name = "txtBCCToken"
        Me.txtBCCToken.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCToken.TabIndex = 193
        '
        'txtBCCInstrumentName
        '
        Me.txtBCCInstrumentName.BackColor = System.Drawing.Color.White
        Me.txtBCCInstrumentName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCInstrumentName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCInstrumentName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCInstrumentName.Location = New System.Drawing.Point(136, 30)
        Me.txtBCCInstrumentName.Name = "txtBCCInstrumentName"
        Me.txtBCCInstrumentName.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCInstrumentName.TabIndex = 194
        '
        'txtBCCContractCode
        '
        Me.txtBCCContractCode.BackColor = System.Drawing.Color.White
        Me.txtBCCContractCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCContractCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCContractCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCContractCode.Location = New System.Drawing.Point(136, 52)
        Me.txtBCCContractCode.Name = "txtBCCContractCode"
        Me.txtBCCContractCode.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCContractCode.TabIndex = 195
        '
        'txtBCCExpiryDate
        '
        Me.txtBCCExpiryDate.BackColor = System.Drawing.Color.White
        Me.txtBCCExpiryDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCExpiryDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCExpiryDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCExpiryDate.Location = New System.Drawing.Point(136, 74)
        Me.txtBCCExpiryDate.Name = "txtBCCExpiryDate"
        Me.txtBCCExpiryDate.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCExpiryDate.TabIndex = 196
        '
        'txtBCCStrikePrice
        '
        Me.txtBCCStrikePrice.BackColor = System.Drawing.Color.White
        Me.txtBCCStrikePrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCStrikePrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCStrikePrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCStrikePrice.Location = New System.Drawing.Point(136, 96)
        Me.txtBCCStrikePrice.Name = "txtBCCStrikePrice"
        Me.txtBCCStrikePrice.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCStrikePrice.TabIndex = 197
        '
        'txtBCCOptionType
        '
        Me.txtBCCOptionType.BackColor = System.Drawing.Color.White
        Me.txtBCCOptionType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCOptionType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCOptionType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCOptionType.Location = New System.Drawing.Point(136, 118)
        Me.txtBCCOptionType.Name = "txtBCCOptionType"
        Me.txtBCCOptionType.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCOptionType.TabIndex = 198
        '
        'lnlMCToken
        '
        Me.lnlMCToken.AutoSize = True
        Me.lnlMCToken.BackColor = System.Drawing.SystemColors.Control
        Me.lnlMCToken.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lnlMCToken.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lnlMCToken.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lnlMCToken.Location = New System.Drawing.Point(16, 9)
        Me.lnlMCToken.Name = "lnlMCToken"
        Me.lnlMCToken.Size = New System.Drawing.Size(45, 13)
        Me.lnlMCToken.SkipBackColorOverride = False
        Me.lnlMCToken.SkipFontOverride = False
        Me.lnlMCToken.SkipForeColorOverride = False
        Me.lnlMCToken.TabIndex = 145
        Me.lnlMCToken.Text = "* Token"
        '
        'lblMCInstrumentName
        '
        Me.lblMCInstrumentName.AutoSize = True
        Me.lblMCInstrumentName.BackColor = System.Drawing.SystemColors.Control
        Me.lblMCInstrumentName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMCInstrumentName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMCInstrumentName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMCInstrumentName.Location = New System.Drawing.Point(16, 30)
        Me.lblMCInstrumentName.Name = "lblMCInstrumentName"
        Me.lblMCInstrumentName.Size = New System.Drawing.Size(91, 13)
        Me.lblMCInstrumentName.SkipBackColorOverride = False
        Me.lblMCInstrumentName.SkipFontOverride = False
        Me.lblMCInstrumentName.SkipForeColorOverride = False
        Me.lblMCInstrumentName.TabIndex = 146
        Me.lblMCInstrumentName.Text = "* InstrumentName"
        '
        'lblMCContractCode
        '
        Me.lblMCContractCode.AutoSize = True
        Me.lblMCContractCode.BackColor = System.Drawing.SystemColors.Control
        Me.lblMCContractCode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMCContractCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMCContractCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMCContractCode.Location = New System.Drawing.Point(16, 52)
        Me.lblMCContractCode.Name = "lblMCContractCode"
        Me.lblMCContractCode.Size = New System.Drawing.Size(48, 13)
        Me.lblMCContractCode.SkipBackColorOverride = False
        Me.lblMCContractCode.SkipFontOverride = False
        Me.lblMCContractCode.SkipForeColorOverride = False
        Me.lblMCContractCode.TabIndex = 147
        Me.lblMCContractCode.Text = "* Symbol"
        '
        'lblMCExpiryDate
        '
        Me.lblMCExpiryDate.AutoSize = True
        Me.lblMCExpiryDate.BackColor = System.Drawing.SystemColors.Control
        Me.lblMCExpiryDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMCExpiryDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMCExpiryDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMCExpiryDate.Location = New System.Drawing.Point(16, 74)
        Me.lblMCExpiryDate.Name = "lblMCExpiryDate"
        Me.lblMCExpiryDate.Size = New System.Drawing.Size(65, 13)
        Me.lblMCExpiryDate.SkipBackColorOverride = False
        Me.lblMCExpiryDate.SkipFontOverride = False
        Me.lblMCExpiryDate.SkipForeColorOverride = False
        Me.lblMCExpiryDate.TabIndex = 149
        Me.lblMCExpiryDate.Text = "* ExpiryDate"
        '
        'lblMCStrikePrice
        '
        Me.lblMCStrikePrice.AutoSize = True
        Me.lblMCStrikePrice.BackColor = System.Drawing.SystemColors.Control
        Me.lblMCStrikePrice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMCStrikePrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMCStrikePrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMCStrikePrice.Location = New System.Drawing.Point(16, 97)
        Me.lblMCStrikePrice.Name = "lblMCStrikePrice"
        Me.lblMCStrikePrice.Size = New System.Drawing.Size(65, 13)
        Me.lblMCStrikePrice.SkipBackColorOverride = False
        Me.lblMCStrikePrice.SkipFontOverride = False
        Me.lblMCStrikePrice.SkipForeColorOverride = False
        Me.lblMCStrikePrice.TabIndex = 150
        Me.lblMCStrikePrice.Text = "* StrikePrice"
        '
        'lblMCOptionType
        '
        Me.lblMCOptionType.AutoSize = True
        Me.lblMCOptionType.BackColor = System.Drawing.SystemColors.Control
        Me.lblMCOptionType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMCOptionType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMCOptionType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMCOptionType.Location = New System.Drawing.Point(16, 118)
        Me.lblMCOptionType.Name = "lblMCOptionType"
        Me.lblMCOptionType.Size = New System.Drawing.Size(68, 13)
        Me.lblMCOptionType.SkipBackColorOverride = False
        Me.lblMCOptionType.SkipFontOverride = False
        Me.lblMCOptionType.SkipForeColorOverride = False
        Me.lblMCOptionType.TabIndex = 151
        Me.lblMCOptionType.Text = "  OptionType"
        '
        'lblDPR
        '
        Me.lblDPR.AutoSize = True
        Me.lblDPR.BackColor = System.Drawing.SystemColors.Control
        Me.lblDPR.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDPR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblDPR.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDPR.Location = New System.Drawing.Point(24, 385)
        Me.lblDPR.Name = "lblDPR"
        Me.lblDPR.Size = New System.Drawing.Size(58, 13)
        Me.lblDPR.SkipBackColorOverride = False
        Me.lblDPR.SkipFontOverride = False
        Me.lblDPR.SkipForeColorOverride = False
        Me.lblDPR.TabIndex = 222
        Me.lblDPR.Text = "DPR (INR)"
        '
        'txtBCCContractDescription
        '
        Me.txtBCCContractDescription.BackColor = System.Drawing.Color.White
        Me.txtBCCContractDescription.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCContractDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCContractDescription.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCContractDescription.Location = New System.Drawing.Point(136, 338)
        Me.txtBCCContractDescription.Name = "txtBCCContractDescription"
        Me.txtBCCContractDescription.Size = New System.Drawing.Size(180, 20)
        Me.txtBCCContractDescription.TabIndex = 265
        '
        'txtBCCField4
        '
        Me.txtBCCField4.BackColor = System.Drawing.Color.White
        Me.txtBCCField4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCField4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCField4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCField4.Location = New System.Drawing.Point(136, 382)
        Me.txtBCCField4.Name = "txtBCCField4"
        Me.txtBCCField4.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCField4.TabIndex = 221
        '
        'lblSpecification
        '
        Me.lblSpecification.AutoSize = True
        Me.lblSpecification.BackColor = System.Drawing.SystemColors.Control
        Me.lblSpecification.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSpecification.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSpecification.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSpecification.Location = New System.Drawing.Point(23, 339)
        Me.lblSpecification.Name = "lblSpecification"
        Me.lblSpecification.Size = New System.Drawing.Size(68, 13)
        Me.lblSpecification.SkipBackColorOverride = False
        Me.lblSpecification.SkipFontOverride = False
        Me.lblSpecification.SkipForeColorOverride = False
        Me.lblSpecification.TabIndex = 264
        Me.lblSpecification.Text = "Specification"
        '
        'txtBCCGeneralNumerator
        '
        Me.txtBCCGeneralNumerator.BackColor = System.Drawing.Color.White
        Me.txtBCCGeneralNumerator.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCGeneralNumerator.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCGeneralNumerator.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCGeneralNumerator.Location = New System.Drawing.Point(456, 228)
        Me.txtBCCGeneralNumerator.Name = "txtBCCGeneralNumerator"
        Me.txtBCCGeneralNumerator.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCGeneralNumerator.TabIndex = 261
        '
        'lblGeneralNumerator
        '
        Me.lblGeneralNumerator.AutoSize = True
        Me.lblGeneralNumerator.BackColor = System.Drawing.SystemColors.Control
        Me.lblGeneralNumerator.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblGeneralNumerator.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblGeneralNumerator.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGeneralNumerator.Location = New System.Drawing.Point(339, 228)
        Me.lblGeneralNumerator.Name = "lblGeneralNumerator"
        Me.lblGeneralNumerator.Size = New System.Drawing.Size(96, 13)
        Me.lblGeneralNumerator.SkipBackColorOverride = False
        Me.lblGeneralNumerator.SkipFontOverride = False
        Me.lblGeneralNumerator.SkipForeColorOverride = False
        Me.lblGeneralNumerator.TabIndex = 259
        Me.lblGeneralNumerator.Text = "General Numerator"
        Me.lblGeneralNumerator.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblGeneralDenominator
        '
        Me.lblGeneralDenominator.AutoSize = True
        Me.lblGeneralDenominator.BackColor = System.Drawing.SystemColors.Control
        Me.lblGeneralDenominator.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblGeneralDenominator.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblGeneralDenominator.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGeneralDenominator.Location = New System.Drawing.Point(339, 250)
        Me.lblGeneralDenominator.Name = "lblGeneralDenominator"
        Me.lblGeneralDenominator.Size = New System.Drawing.Size(107, 13)
        Me.lblGeneralDenominator.SkipBackColorOverride = False
        Me.lblGeneralDenominator.SkipFontOverride = False
        Me.lblGeneralDenominator.SkipForeColorOverride = False
        Me.lblGeneralDenominator.TabIndex = 260
        Me.lblGeneralDenominator.Text = "General Denominator"
        Me.lblGeneralDenominator.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtBCCGeneralDenominator
        '
        Me.txtBCCGeneralDenominator.BackColor = System.Drawing.Color.White
        Me.txtBCCGeneralDenominator.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCGeneralDenominator.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCGeneralDenominator.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCGeneralDenominator.Location = New System.Drawing.Point(456, 250)
        Me.txtBCCGeneralDenominator.Name = "txtBCCGeneralDenominator"
        Me.txtBCCGeneralDenominator.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCGeneralDenominator.TabIndex = 262
        '
        'txtBCCPriceDenominator
        '
        Me.txtBCCPriceDenominator.BackColor = System.Drawing.Color.White
        Me.txtBCCPriceDenominator.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCPriceDenominator.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCPriceDenominator.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCPriceDenominator.Location = New System.Drawing.Point(456, 163)
        Me.txtBCCPriceDenominator.Name = "txtBCCPriceDenominator"
        Me.txtBCCPriceDenominator.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCPriceDenominator.TabIndex = 262
        '
        'txtBCCPriceNumerator
        '
        Me.txtBCCPriceNumerator.BackColor = System.Drawing.Color.White
        Me.txtBCCPriceNumerator.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCPriceNumerator.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCPriceNumerator.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCPriceNumerator.Location = New System.Drawing.Point(456, 140)
        Me.txtBCCPriceNumerator.Name = "txtBCCPriceNumerator"
        Me.txtBCCPriceNumerator.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCPriceNumerator.TabIndex = 261
        '
        'lblPriceNumerator
        '
        Me.lblPriceNumerator.AutoSize = True
        Me.lblPriceNumerator.BackColor = System.Drawing.SystemColors.Control
        Me.lblPriceNumerator.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblPriceNumerator.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblPriceNumerator.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPriceNumerator.Location = New System.Drawing.Point(339, 140)
        Me.lblPriceNumerator.Name = "lblPriceNumerator"
        Me.lblPriceNumerator.Size = New System.Drawing.Size(83, 13)
        Me.lblPriceNumerator.SkipBackColorOverride = False
        Me.lblPriceNumerator.SkipFontOverride = False
        Me.lblPriceNumerator.SkipForeColorOverride = False
        Me.lblPriceNumerator.TabIndex = 259
        Me.lblPriceNumerator.Text = "Price Numerator"
        Me.lblPriceNumerator.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPriceDenominator
        '
        Me.lblPriceDenominator.AutoSize = True
        Me.lblPriceDenominator.BackColor = System.Drawing.SystemColors.Control
        Me.lblPriceDenominator.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblPriceDenominator.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblPriceDenominator.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPriceDenominator.Location = New System.Drawing.Point(339, 163)
        Me.lblPriceDenominator.Name = "lblPriceDenominator"
        Me.lblPriceDenominator.Size = New System.Drawing.Size(94, 13)
        Me.lblPriceDenominator.SkipBackColorOverride = False
        Me.lblPriceDenominator.SkipFontOverride = False
        Me.lblPriceDenominator.SkipForeColorOverride = False
        Me.lblPriceDenominator.TabIndex = 260
        Me.lblPriceDenominator.Text = "Price Denominator"
        Me.lblPriceDenominator.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtMCInstrumentId
        '
        Me.txtMCInstrumentId.BackColor = System.Drawing.Color.White
        Me.txtMCInstrumentId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMCInstrumentId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMCInstrumentId.Location = New System.Drawing.Point(136, 140)
        Me.txtMCInstrumentId.Name = "txtMCInstrumentId"
        Me.txtMCInstrumentId.Size = New System.Drawing.Size(125, 20)
        Me.txtMCInstrumentId.TabIndex = 200
        '
        'lblInstrumentId
        '
        Me.lblInstrumentId.AutoSize = True
        Me.lblInstrumentId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblInstrumentId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInstrumentId.Location = New System.Drawing.Point(16, 140)
        Me.lblInstrumentId.Name = "lblInstrumentId"
        Me.lblInstrumentId.Size = New System.Drawing.Size(75, 13)
        Me.lblInstrumentId.SkipBackColorOverride = False
        Me.lblInstrumentId.SkipFontOverride = False
        Me.lblInstrumentId.SkipForeColorOverride = False
        Me.lblInstrumentId.TabIndex = 199
        Me.lblInstrumentId.Text = "* Instrument Id"
        '
        'pnlFindContract
        '
        Me.pnlFindContract.Controls.Add(Me.lstContract)
        Me.pnlFindContract.Controls.Add(Me.splContract2)
        Me.pnlFindContract.Controls.Add(Me.pnlFind)
        Me.pnlFindContract.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlFindContract.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlFindContract.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlFindContract.Location = New System.Drawing.Point(0, 0)
        Me.pnlFindContract.Name = "pnlFindContract"
        Me.pnlFindContract.Size = New System.Drawing.Size(245, 553)
        Me.pnlFindContract.SkipBackColorOverride = True
        Me.pnlFindContract.SkipForeColorOverride = False
        Me.pnlFindContract.TabIndex = 7
        '
        'lstContract
        '
        Me.lstContract.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstContract.FullRowSelect = True
        Me.lstContract.HideSelection = False
        Me.lstContract.Location = New System.Drawing.Point(0, 0)
        Me.lstContract.MultiSelect = False
        Me.lstContract.Name = "lstContract"
        Me.lstContract.Size = New System.Drawing.Size(245, 354)
        Me.lstContract.TabIndex = 4
        Me.lstContract.UseCompatibleStateImageBehavior = False
        Me.lstContract.View = System.Windows.Forms.View.Details
        '
        'splContract2
        '
        Me.splContract2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.splContract2.Location = New System.Drawing.Point(0, 354)
        Me.splContract2.Name = "splContract2"
        Me.splContract2.Size = New System.Drawing.Size(245, 7)
        Me.splContract2.TabIndex = 2
        Me.splContract2.TabStop = False
        '
        'pnlFind
        '
        Me.pnlFind.AutoScroll = True
        Me.pnlFind.BackColor = System.Drawing.SystemColors.Control
        Me.pnlFind.Controls.Add(Me.txtToken)
        Me.pnlFind.Controls.Add(Me.txtOptionType)
        Me.pnlFind.Controls.Add(Me.lblInstrument)
        Me.pnlFind.Controls.Add(Me.lblSymbol)
        Me.pnlFind.Controls.Add(Me.ctlExpiryDate)
        Me.pnlFind.Controls.Add(Me.btnClearAll)
        Me.pnlFind.Controls.Add(Me.btnGetSelectedContract)
        Me.pnlFind.Controls.Add(Me.lblExpiryDate)
        Me.pnlFind.Controls.Add(Me.btnFind)
        Me.pnlFind.Controls.Add(Me.txtSymbol)
        Me.pnlFind.Controls.Add(Me.txtInstrumentName)
        Me.pnlFind.Controls.Add(Me.lblOptionType)
        Me.pnlFind.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFind.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlFind.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlFind.Location = New System.Drawing.Point(0, 361)
        Me.pnlFind.Name = "pnlFind"
        Me.pnlFind.Size = New System.Drawing.Size(245, 192)
        Me.pnlFind.SkipBackColorOverride = False
        Me.pnlFind.SkipForeColorOverride = False
        Me.pnlFind.TabIndex = 1
        '
        'txtToken
        '
        Me.txtToken.BackColor = System.Drawing.Color.White
        Me.txtToken.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtToken.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtToken.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtToken.Location = New System.Drawing.Point(72, 151)
        Me.txtToken.Name = "txtToken"
        Me.txtToken.Size = New System.Drawing.Size(64, 20)
        Me.txtToken.TabIndex = 15
        Me.txtToken.Visible = False
        '
        'txtOptionType
        '
        Me.txtOptionType.BackColor = System.Drawing.Color.White
        Me.txtOptionType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOptionType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtOptionType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtOptionType.Location = New System.Drawing.Point(88, 80)
        Me.txtOptionType.Name = "txtOptionType"
        Me.txtOptionType.Size = New System.Drawing.Size(125, 20)
        Me.txtOptionType.TabIndex = 13
        '
        'lblInstrument
        '
        Me.lblInstrument.AutoSize = True
        Me.lblInstrument.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblInstrument.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblInstrument.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInstrument.Location = New System.Drawing.Point(8, 32)
        Me.lblInstrument.Name = "lblInstrument"
        Me.lblInstrument.Size = New System.Drawing.Size(55, 13)
        Me.lblInstrument.SkipBackColorOverride = False
        Me.lblInstrument.SkipFontOverride = False
        Me.lblInstrument.SkipForeColorOverride = False
        Me.lblInstrument.TabIndex = 12
        Me.lblInstrument.Text = "Inst Name"
        Me.lblInstrument.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSymbol
        '
        Me.lblSymbol.AutoSize = True
        Me.lblSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSymbol.Location = New System.Drawing.Point(8, 8)
        Me.lblSymbol.Name = "lblSymbol"
        Me.lblSymbol.Size = New System.Drawing.Size(75, 13)
        Me.lblSymbol.SkipBackColorOverride = False
        Me.lblSymbol.SkipFontOverride = False
        Me.lblSymbol.SkipForeColorOverride = False
        Me.lblSymbol.TabIndex = 11
        Me.lblSymbol.Text = "Contract Code"
        Me.lblSymbol.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ctlExpiryDate
        '
        Me.ctlExpiryDate.CurrentDate = New Date(0)
        Me.ctlExpiryDate.ExpiryDate = ""
        Me.ctlExpiryDate.ExpiryDates = Nothing
        Me.ctlExpiryDate.Format = Nothing
        Me.ctlExpiryDate.IsBlankExpiryAllow = False
        Me.ctlExpiryDate.Location = New System.Drawing.Point(88, 56)
        Me.ctlExpiryDate.Name = "ctlExpiryDate"
        Me.ctlExpiryDate.SelectFirstExpiryDate = False
        Me.ctlExpiryDate.Size = New System.Drawing.Size(125, 24)
        Me.ctlExpiryDate.TabIndex = 8
        '
        'btnClearAll
        '
        Me.btnClearAll.ChangeBackGroundImageAtRunTime = False
        Me.btnClearAll.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClearAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnClearAll.Location = New System.Drawing.Point(124, 112)
        Me.btnClearAll.Name = "btnClearAll"
        Me.btnClearAll.OverrideForeColor = False
        Me.btnClearAll.Size = New System.Drawing.Size(68, 19)
        Me.btnClearAll.TabIndex = 7
        Me.btnClearAll.Text = "&Clear All"
        '
        'btnGetSelectedContract
        '
        Me.btnGetSelectedContract.ChangeBackGroundImageAtRunTime = False
        Me.btnGetSelectedContract.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnGetSelectedContract.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnGetSelectedContract.Location = New System.Drawing.Point(52, 135)
        Me.btnGetSelectedContract.Name = "btnGetSelectedContract"
        Me.btnGetSelectedContract.OverrideForeColor = False
        Me.btnGetSelectedContract.Size = New System.Drawing.Size(141, 18)
        Me.btnGetSelectedContract.TabIndex = 6
        Me.btnGetSelectedContract.Text = "&Get Selected Contract"
        '
        'lblExpiryDate
        '
        Me.lblExpiryDate.AutoSize = True
        Me.lblExpiryDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExpiryDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblExpiryDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExpiryDate.Location = New System.Drawing.Point(8, 57)
        Me.lblExpiryDate.Name = "lblExpiryDate"
        Me.lblExpiryDate.Size = New System.Drawing.Size(51, 13)
        Me.lblExpiryDate.SkipBackColorOverride = False
        Me.lblExpiryDate.SkipFontOverride = False
        Me.lblExpiryDate.SkipForeColorOverride = False
        Me.lblExpiryDate.TabIndex = 5
        Me.lblExpiryDate.Text = "Exp Date"
        Me.lblExpiryDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnFind
        '
        Me.btnFind.ChangeBackGroundImageAtRunTime = False
        Me.btnFind.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnFind.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnFind.Location = New System.Drawing.Point(52, 112)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.OverrideForeColor = False
        Me.btnFind.Size = New System.Drawing.Size(68, 19)
        Me.btnFind.TabIndex = 2
        Me.btnFind.Text = "&Find"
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
        Me.txtSymbol.Items.AddRange(New Object() {"", "", "", "", "", "", "", "", "", "", "", "", "", "", ""})
        Me.txtSymbol.Location = New System.Drawing.Point(88, 6)
        Me.txtSymbol.Name = "txtSymbol"
        Me.txtSymbol.Size = New System.Drawing.Size(125, 21)
        Me.txtSymbol.TabIndex = 0
        '
        'txtInstrumentName
        '
        Me.txtInstrumentName.BackColor = System.Drawing.Color.White
        Me.txtInstrumentName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtInstrumentName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtInstrumentName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtInstrumentName.Location = New System.Drawing.Point(88, 32)
        Me.txtInstrumentName.Name = "txtInstrumentName"
        Me.txtInstrumentName.Size = New System.Drawing.Size(125, 20)
        Me.txtInstrumentName.TabIndex = 1
        '
        'lblOptionType
        '
        Me.lblOptionType.AutoSize = True
        Me.lblOptionType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOptionType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblOptionType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOptionType.Location = New System.Drawing.Point(8, 80)
        Me.lblOptionType.Name = "lblOptionType"
        Me.lblOptionType.Size = New System.Drawing.Size(51, 13)
        Me.lblOptionType.SkipBackColorOverride = False
        Me.lblOptionType.SkipFontOverride = False
        Me.lblOptionType.SkipForeColorOverride = False
        Me.lblOptionType.TabIndex = 14
        Me.lblOptionType.Text = "Opt Type"
        Me.lblOptionType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlAllControls
        '
        Me.pnlAllControls.BackColor = System.Drawing.SystemColors.Control
        Me.pnlAllControls.Controls.Add(Me.tabContract)
        Me.pnlAllControls.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlAllControls.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlAllControls.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlAllControls.Location = New System.Drawing.Point(245, 0)
        Me.pnlAllControls.Name = "pnlAllControls"
        Me.pnlAllControls.Size = New System.Drawing.Size(635, 553)
        Me.pnlAllControls.SkipBackColorOverride = False
        Me.pnlAllControls.SkipForeColorOverride = False
        Me.pnlAllControls.TabIndex = 264
        '
        'frmContractZALVITROComm
        '
        Me.AcceptButton = Me.btnFind
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(880, 575)
        Me.Controls.Add(Me.pnlAllControls)
        Me.Controls.Add(Me.pnlFindContract)
        Me.IS_DockObjReq = True
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(888, 584)
        Me.MyText = "ZALVITRO Commodity Contract"
        Me.Name = "frmContractZALVITROComm"
        Me.Text = "ZALVITRO Commodity Contract"
        Me.Controls.SetChildIndex(Me.pnlFindContract, 0)
        Me.Controls.SetChildIndex(Me.pnlAllControls, 0)
        Me.tabContract.ResumeLayout(False)
        Me.tapBSECOMMContract.ResumeLayout(False)
        Me.tapBSECOMMContract.PerformLayout()
        Me.pnlFindContract.ResumeLayout(False)
        Me.pnlFind.ResumeLayout(False)
        Me.pnlFind.PerformLayout()
        Me.pnlAllControls.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
