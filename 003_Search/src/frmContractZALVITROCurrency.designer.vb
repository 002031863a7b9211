<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmContractZALVITROCurrency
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

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.tabZALVITROCurrency = New GUI.cmpTabControl(Me.components)
        Me.tabZALVITROCurrencyContract = New GUI.cmpTabPage(Me.components)
        Me.txtBCCSequenceId = New GUI.cmpTextbox(Me.components)
        Me.lblTradingUnit = New GUI.cmpLabel(Me.components)
        Me.txtBCCTradingUnit = New GUI.cmpTextbox(Me.components)
        Me.lblPriceQuotationFactor = New GUI.cmpLabel(Me.components)
        Me.lblSettlementType = New GUI.cmpLabel(Me.components)
        Me.lblDecimalLocator = New GUI.cmpLabel(Me.components)
        Me.lblContractMonth = New GUI.cmpLabel(Me.components)
        Me.lblFarMonthSeriesId = New GUI.cmpLabel(Me.components)
        Me.lblNearMonthSeriesId = New GUI.cmpLabel(Me.components)
        Me.lblCallPut = New GUI.cmpLabel(Me.components)
        Me.lblCeilingDepth = New GUI.cmpLabel(Me.components)
        Me.lblMultiplier = New GUI.cmpLabel(Me.components)
        Me.lblSeriesName = New GUI.cmpLabel(Me.components)
        Me.lblSeriesType = New GUI.cmpLabel(Me.components)
        Me.lblScriptId = New GUI.cmpLabel(Me.components)
        Me.lblAssetType = New GUI.cmpLabel(Me.components)
        Me.lblAssetId = New GUI.cmpLabel(Me.components)
        Me.lblProductCode = New GUI.cmpLabel(Me.components)
        Me.lblProductType = New GUI.cmpLabel(Me.components)
        Me.txtBCCPQFactor = New GUI.cmpTextbox(Me.components)
        Me.txtBCCSettlementType = New GUI.cmpTextbox(Me.components)
        Me.txtBCCDecimalLocator = New GUI.cmpTextbox(Me.components)
        Me.txtBCCContractMonth = New GUI.cmpTextbox(Me.components)
        Me.txtBCCFarMonthSeriesId = New GUI.cmpTextbox(Me.components)
        Me.txtBCCNearMonthSeriesId = New GUI.cmpTextbox(Me.components)
        Me.txtBCCCallPut = New GUI.cmpTextbox(Me.components)
        Me.txtBSEilingDepth = New GUI.cmpTextbox(Me.components)
        Me.txtBCBCCultiplier = New GUI.cmpTextbox(Me.components)
        Me.txtBCCSeriesName = New GUI.cmpTextbox(Me.components)
        Me.txtBCCSeriesType = New GUI.cmpTextbox(Me.components)
        Me.txtBCCScriptId = New GUI.cmpTextbox(Me.components)
        Me.txtBCCAssetType = New GUI.cmpTextbox(Me.components)
        Me.txtBCCAssetId = New GUI.cmpTextbox(Me.components)
        Me.txtBCCProductCode = New GUI.cmpTextbox(Me.components)
        Me.txtBCCProductType = New GUI.cmpTextbox(Me.components)
        Me.txtBCCProductId = New GUI.cmpTextbox(Me.components)
        Me.lblProductId = New GUI.cmpLabel(Me.components)
        Me.txtBCCExpiryDate = New GUI.cmpTextbox(Me.components)
        Me.lblMandatory = New GUI.cmpLabel(Me.components)
        Me.txtBCCID = New GUI.cmpTextbox(Me.components)
        Me.txtBCCLogTime = New GUI.cmpTextbox(Me.components)
        Me.txtBCCToken = New GUI.cmpTextbox(Me.components)
        Me.txtBCCInstrumentType = New GUI.cmpTextbox(Me.components)
        Me.txtBCCSeriesCode = New GUI.cmpTextbox(Me.components)
        Me.txtBCCStrikePrice = New GUI.cmpTextbox(Me.components)
        Me.txtBCCOptionStyle = New GUI.cmpTextbox(Me.components)
        Me.txtBCCMarketLot = New GUI.cmpTextbox(Me.components)
        Me.txtBCCTickSize = New GUI.cmpTextbox(Me.components)
        Me.txtBCCAssetCode = New GUI.cmpTextbox(Me.components)
        Me.txtBCCCreatedBy = New GUI.cmpTextbox(Me.components)
        Me.txtBCCCreatedAt = New GUI.cmpTextbox(Me.components)
        Me.txtBCCLastUpdatedBy = New GUI.cmpTextbox(Me.components)
        Me.txtBCCLastUpdatedAt = New GUI.cmpTextbox(Me.components)
        Me.txtBCCField1 = New GUI.cmpTextbox(Me.components)
        Me.txtBCCField2 = New GUI.cmpTextbox(Me.components)
        Me.txtBCCField3 = New GUI.cmpTextbox(Me.components)
        Me.txtBCCField4 = New GUI.cmpTextbox(Me.components)
        Me.txtBCCRowState = New GUI.cmpTextbox(Me.components)
        Me.BCCToken = New GUI.cmpLabel(Me.components)
        Me.BCCInstrumentName = New GUI.cmpLabel(Me.components)
        Me.BCCSeries = New GUI.cmpLabel(Me.components)
        Me.lblBCCExpiryDate = New GUI.cmpLabel(Me.components)
        Me.lblBCCStrikePrice = New GUI.cmpLabel(Me.components)
        Me.lblBCCOptionType = New GUI.cmpLabel(Me.components)
        Me.lblBCBCCarketLot = New GUI.cmpLabel(Me.components)
        Me.lblBCCTickSize = New GUI.cmpLabel(Me.components)
        Me.lblBCCExerciseStartDate = New GUI.cmpLabel(Me.components)
        Me.lblBCCAssetCode = New GUI.cmpLabel(Me.components)
        Me.txtBCCStartDate = New GUI.cmpTextbox(Me.components)
        Me.pnlFindContract = New GUI.cmpPanel(Me.components)
        Me.lstContract = New System.Windows.Forms.ListView()
        Me.splContract2 = New System.Windows.Forms.Splitter()
        Me.pnlFind = New GUI.cmpPanel(Me.components)
        Me.txtToken = New GUI.cmpTextbox(Me.components)
        Me.txtOptionType = New GUI.cmpTextbox(Me.components)
        Me.lblInstrument = New GUI.cmpLabel(Me.components)
        Me.lblSymbol = New GUI.cmpLabel(Me.components)
        Me.ctlExpiryDate = New ExpiryDateControl.ExpiryDateControl()
        Me.btnClearAll = New GUI.cmpButton(Me.components)
        Me.btnGetSelectedContract = New GUI.cmpButton(Me.components)
        Me.lblExpiryDate = New GUI.cmpLabel(Me.components)
        Me.btnFind = New GUI.cmpButton(Me.components)
        Me.txtSymbol = New GUI.AutoCompleteTextBox()
        Me.txtInstrumentName = New GUI.cmpTextbox(Me.components)
        Me.lblOptionType = New GUI.cmpLabel(Me.components)
        Me.pnlAllControls = New GUI.cmpPanel(Me.components)
        Me.tabZALVITROCurrency.SuspendLayout()
        Me.tabZALVITROCurrencyContract.SuspendLayout()
        Me.pnlFindContract.SuspendLayout()
        Me.pnlFind.SuspendLayout()
        Me.pnlAllControls.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabZALVITROCurrency
        '
        Me.tabZALVITROCurrency.Active = True
        Me.tabZALVITROCurrency.Controls.Add(Me.tabZALVITROCurrencyContract)
        Me.tabZALVITROCurrency.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabZALVITROCurrency.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
        Me.tabZALVITROCurrency.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.tabZALVITROCurrency.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tabZALVITROCurrency.HotTrack = True
        Me.tabZALVITROCurrency.ItemSize = New System.Drawing.Size(0, 26)
        Me.tabZALVITROCurrency.Location = New System.Drawing.Point(0, 0)
        Me.tabZALVITROCurrency.Name = "tabZALVITROCurrency"
        Me.tabZALVITROCurrency.SelectedIndex = 0
        Me.tabZALVITROCurrency.Size = New System.Drawing.Size(587, 416)
        Me.tabZALVITROCurrency.TabIndex = 6
        Me.tabZALVITROCurrency.TabTextAlignment = System.Drawing.StringAlignment.Near
        '
        'tabZALVITROCurrencyContract
        '
        Me.tabZALVITROCurrencyContract.AutoScroll = True
        Me.tabZALVITROCurrencyContract.BackColor = System.Drawing.SystemColors.Control
        Me.tabZALVITROCurrencyContract.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tabZALVITROCurrencyContract.Controls.Add(Me.txtBCCSequenceId)
        Me.tabZALVITROCurrencyContract.Controls.Add(Me.lblTradingUnit)
        Me.tabZALVITROCurrencyContract.Controls.Add(Me.txtBCCTradingUnit)
        Me.tabZALVITROCurrencyContract.Controls.Add(Me.lblPriceQuotationFactor)
        Me.tabZALVITROCurrencyContract.Controls.Add(Me.lblSettlementType)
        Me.tabZALVITROCurrencyContract.Controls.Add(Me.lblDecimalLocator)
        Me.tabZALVITROCurrencyContract.Controls.Add(Me.lblContractMonth)
        Me.tabZALVITROCurrencyContract.Controls.Add(Me.lblFarMonthSeriesId)
        Me.tabZALVITROCurrencyContract.Controls.Add(Me.lblNearMonthSeriesId)
        Me.tabZALVITROCurrencyContract.Controls.Add(Me.lblCallPut)
        Me.tabZALVITROCurrencyContract.Controls.Add(Me.lblCeilingDepth)
        Me.tabZALVITROCurrencyContract.Controls.Add(Me.lblMultiplier)
        Me.tabZALVITROCurrencyContract.Controls.Add(Me.lblSeriesName)
        Me.tabZALVITROCurrencyContract.Controls.Add(Me.lblSeriesType)
        Me.tabZALVITROCurrencyContract.Controls.Add(Me.lblScriptId)
        Me.tabZALVITROCurrencyContract.Controls.Add(Me.lblAssetType)
        Me.tabZALVITROCurrencyContract.Controls.Add(Me.lblAssetId)
        Me.tabZALVITROCurrencyContract.Controls.Add(Me.lblProductCode)
        Me.tabZALVITROCurrencyContract.Controls.Add(Me.lblProductType)
        Me.tabZALVITROCurrencyContract.Controls.Add(Me.txtBCCPQFactor)
        Me.tabZALVITROCurrencyContract.Controls.Add(Me.txtBCCSettlementType)
        Me.tabZALVITROCurrencyContract.Controls.Add(Me.txtBCCDecimalLocator)
        Me.tabZALVITROCurrencyContract.Controls.Add(Me.txtBCCContractMonth)
        Me.tabZALVITROCurrencyContract.Controls.Add(Me.txtBCCFarMonthSeriesId)
        Me.tabZALVITROCurrencyContract.Controls.Add(Me.txtBCCNearMonthSeriesId)
        Me.tabZALVITROCurrencyContract.Controls.Add(Me.txtBCCCallPut)
        Me.tabZALVITROCurrencyContract.Controls.Add(Me.txtBSEilingDepth)
        Me.tabZALVITROCurrencyContract.Controls.Add(Me.txtBCBCCultiplier)
        Me.tabZALVITROCurrencyContract.Controls.Add(Me.txtBCCSeriesName)
        Me.tabZALVITROCurrencyContract.Controls.Add(Me.txtBCCSeriesType)
        Me.tabZALVITROCurrencyContract.Controls.Add(Me.txtBCCScriptId)
        Me.tabZALVITROCurrencyContract.Controls.Add(Me.txtBCCAssetType)
        Me.tabZALVITROCurrencyContract.Controls.Add(Me.txtBCCAssetId)
        Me.tabZALVITROCurrencyContract.Controls.Add(Me.txtBCCProductCode)
        Me.tabZALVITROCurrencyContract.Controls.Add(Me.txtBCCProductType)
        Me.tabZALVITROCurrencyContract.Controls.Add(Me.txtBCCProductId)
        Me.tabZALVITROCurrencyContract.Controls.Add(Me.lblProductId)
        Me.tabZALVITROCurrencyContract.Controls.Add(Me.txtBCCExpiryDate)
        Me.tabZALVITROCurrencyContract.Controls.Add(Me.lblMandatory)
        Me.tabZALVITROCurrencyContract.Controls.Add(Me.txtBCCID)
        Me.tabZALVITROCurrencyContract.Controls.Add(Me.txtBCCLogTime)
        Me.tabZALVITROCurrencyContract.Controls.Add(Me.txtBCCToken)
        Me.tabZALVITROCurrencyContract.Controls.Add(Me.txtBCCInstrumentType)
        Me.tabZALVITROCurrencyContract.Controls.Add(Me.txtBCCSeriesCode)
        Me.tabZALVITROCurrencyContract.Controls.Add(Me.txtBCCStrikePrice)
        Me.tabZALVITROCurrencyContract.Controls.Add(Me.txtBCCOptionStyle)
        Me.tabZALVITROCurrencyContract.Controls.Add(Me.txtBCCMarketLot)
        Me.tabZALVITROCurrencyContract.Controls.Add(Me.txtBCCTickSize)
        Me.tabZALVITROCurrencyContract.Controls.Add(Me.txtBCCAssetCode)
        Me.tabZALVITROCurrencyContract.Controls.Add(Me.txtBCCCreatedBy)
        Me.tabZALVITROCurrencyContract.Controls.Add(Me.txtBCCCreatedAt)
        Me.tabZALVITROCurrencyContract.Controls.Add(Me.txtBCCLastUpdatedBy)
        Me.tabZALVITROCurrencyContract.Controls.Add(Me.txtBCCLastUpdatedAt)
        Me.tabZALVITROCurrencyContract.Controls.Add(Me.txtBCCField1)
        Me.tabZALVITROCurrencyContract.Controls.Add(Me.txtBCCField2)
        Me.tabZALVITROCurrencyContract.Controls.Add(Me.txtBCCField3)
        Me.tabZALVITROCurrencyContract.Controls.Add(Me.txtBCCField4)
        Me.tabZALVITROCurrencyContract.Controls.Add(Me.txtBCCRowState)
        Me.tabZALVITROCurrencyContract.Controls.Add(Me.BCCToken)
        Me.tabZALVITROCurrencyContract.Controls.Add(Me.BCCInstrumentName)
        Me.tabZALVITROCurrencyContract.Controls.Add(Me.BCCSeries)
        Me.tabZALVITROCurrencyContract.Controls.Add(Me.lblBCCExpiryDate)
        Me.tabZALVITROCurrencyContract.Controls.Add(Me.lblBCCStrikePrice)
        Me.tabZALVITROCurrencyContract.Controls.Add(Me.lblBCCOptionType)
        Me.tabZALVITROCurrencyContract.Controls.Add(Me.lblBCBCCarketLot)
        Me.tabZALVITROCurrencyContract.Controls.Add(Me.lblBCCTickSize)
        Me.tabZALVITROCurrencyContract.Controls.Add(Me.lblBCCExerciseStartDate)
        Me.tabZALVITROCurrencyContract.Controls.Add(Me.lblBCCAssetCode)
        Me.tabZALVITROCurrencyContract.Controls.Add(Me.txtBCCStartDate)
        Me.tabZALVITROCurrencyContract.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tabZALVITROCurrencyContract.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tabZALVITROCurrencyContract.Location = New System.Drawing.Point(4, 30)
        Me.tabZALVITROCurrencyContract.MyText = "ZALVITRO Currency Contract "
        Me.tabZALVITROCurrencyContract.Name = "tabZALVITROCurrencyContract"
        Me.tabZALVITROCurrencyContract.ShowCloseButton = False
        Me.tabZALVITROCurrencyContract.Size = New System.Drawing.Size(579, 382)
        Me.tabZALVITROCurrencyContract.TabIndex = 0
        Me.tabZALVITROCurrencyContract.Text = "ZALVITRO Currency Contract   "
        '
        'txtBCCSequenceId
        '
        Me.txtBCCSequenceId.BackColor = System.Drawing.Color.White
        Me.txtBCCSequenceId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCSequenceId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCSequenceId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCSequenceId.Location = New System.Drawing.Point(96, 552)
        Me.txtBCCSequenceId.Name = "txtBCCSequenceId"
        Me.txtBCCSequenceId.Size = New System.Drawing.Size(56, 20)
        Me.txtBCCSequenceId.TabIndex = 300
        Me.txtBCCSequenceId.Visible = False
        '
        'lblTradingUnit
        '
        Me.lblTradingUnit.AutoSize = True
        Me.lblTradingUnit.BackColor = System.Drawing.SystemColors.Control
        Me.lblTradingUnit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTradingUnit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblTradingUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTradingUnit.Location = New System.Drawing.Point(300, 320)
        Me.lblTradingUnit.Name = "lblTradingUnit"
        Me.lblTradingUnit.Size = New System.Drawing.Size(65, 13)
        Me.lblTradingUnit.SkipBackColorOverride = False
        Me.lblTradingUnit.SkipFontOverride = False
        Me.lblTradingUnit.SkipForeColorOverride = False
        Me.lblTradingUnit.TabIndex = 299
        Me.lblTradingUnit.Text = "Trading Unit"
        '
        'txtBCCTradingUnit
        '
        Me.txtBCCTradingUnit.BackColor = System.Drawing.Color.White
        Me.txtBCCTradingUnit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCTradingUnit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCTradingUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCTradingUnit.Location = New System.Drawing.Point(432, 320)
        Me.txtBCCTradingUnit.Name = "txtBCCTradingUnit"
        Me.txtBCCTradingUnit.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCTradingUnit.TabIndex = 298
        '
        'lblPriceQuotationFactor
        '
        Me.lblPriceQuotationFactor.AutoSize = True
        Me.lblPriceQuotationFactor.BackColor = System.Drawing.SystemColors.Control
        Me.lblPriceQuotationFactor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblPriceQuotationFactor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblPriceQuotationFactor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPriceQuotationFactor.Location = New System.Drawing.Point(300, 296)
        Me.lblPriceQuotationFactor.Name = "lblPriceQuotationFactor"
        Me.lblPriceQuotationFactor.Size = New System.Drawing.Size(116, 13)
        Me.lblPriceQuotationFactor.SkipBackColorOverride = False
        Me.lblPriceQuotationFactor.SkipFontOverride = False
        Me.lblPriceQuotationFactor.SkipForeColorOverride = False
        Me.lblPriceQuotationFactor.TabIndex = 297
        Me.lblPriceQuotationFactor.Text = " Price Quotation Factor"
        '
        'lblSettlementType
        '
        Me.lblSettlementType.AutoSize = True
        Me.lblSettlementType.BackColor = System.Drawing.SystemColors.Control
        Me.lblSettlementType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSettlementType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSettlementType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSettlementType.Location = New System.Drawing.Point(300, 272)
        Me.lblSettlementType.Name = "lblSettlementType"
        Me.lblSettlementType.Size = New System.Drawing.Size(84, 13)
        Me.lblSettlementType.SkipBackColorOverride = False
        Me.lblSettlementType.SkipFontOverride = False
        Me.lblSettlementType.SkipForeColorOverride = False
        Me.lblSettlementType.TabIndex = 296
        Me.lblSettlementType.Text = " SettlementType"
        '
        'lblDecimalLocator
        '
        Me.lblDecimalLocator.AutoSize = True
        Me.lblDecimalLocator.BackColor = System.Drawing.SystemColors.Control
        Me.lblDecimalLocator.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDecimalLocator.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblDecimalLocator.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDecimalLocator.Location = New System.Drawing.Point(300, 248)
        Me.lblDecimalLocator.Name = "lblDecimalLocator"
        Me.lblDecimalLocator.Size = New System.Drawing.Size(87, 13)
        Me.lblDecimalLocator.SkipBackColorOverride = False
        Me.lblDecimalLocator.SkipFontOverride = False
        Me.lblDecimalLocator.SkipForeColorOverride = False
        Me.lblDecimalLocator.TabIndex = 295
        Me.lblDecimalLocator.Text = " Decimal Locator"
        '
        'lblContractMonth
        '
        Me.lblContractMonth.AutoSize = True
        Me.lblContractMonth.BackColor = System.Drawing.SystemColors.Control
        Me.lblContractMonth.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblContractMonth.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblContractMonth.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblContractMonth.Location = New System.Drawing.Point(16, 200)
        Me.lblContractMonth.Name = "lblContractMonth"
        Me.lblContractMonth.Size = New System.Drawing.Size(83, 13)
        Me.lblContractMonth.SkipBackColorOverride = False
        Me.lblContractMonth.SkipFontOverride = False
        Me.lblContractMonth.SkipForeColorOverride = False
        Me.lblContractMonth.TabIndex = 294
        Me.lblContractMonth.Text = " Contract Month"
        '
        'lblFarMonthSeriesId
        '
        Me.lblFarMonthSeriesId.AutoSize = True
        Me.lblFarMonthSeriesId.BackColor = System.Drawing.SystemColors.Control
        Me.lblFarMonthSeriesId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblFarMonthSeriesId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblFarMonthSeriesId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFarMonthSeriesId.Location = New System.Drawing.Point(300, 224)
        Me.lblFarMonthSeriesId.Name = "lblFarMonthSeriesId"
        Me.lblFarMonthSeriesId.Size = New System.Drawing.Size(99, 13)
        Me.lblFarMonthSeriesId.SkipBackColorOverride = False
        Me.lblFarMonthSeriesId.SkipFontOverride = False
        Me.lblFarMonthSeriesId.SkipForeColorOverride = False
        Me.lblFarMonthSeriesId.TabIndex = 293
        Me.lblFarMonthSeriesId.Text = " Far Month SeriesId"
        '
        'lblNearMonthSeriesId
        '
        Me.lblNearMonthSeriesId.AutoSize = True
        Me.lblNearMonthSeriesId.BackColor = System.Drawing.SystemColors.Control
        Me.lblNearMonthSeriesId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNearMonthSeriesId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblNearMonthSeriesId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNearMonthSeriesId.Location = New System.Drawing.Point(300, 200)
        Me.lblNearMonthSeriesId.Name = "lblNearMonthSeriesId"
        Me.lblNearMonthSeriesId.Size = New System.Drawing.Size(107, 13)
        Me.lblNearMonthSeriesId.SkipBackColorOverride = False
        Me.lblNearMonthSeriesId.SkipFontOverride = False
        Me.lblNearMonthSeriesId.SkipForeColorOverride = False
        Me.lblNearMonthSeriesId.TabIndex = 292
        Me.lblNearMonthSeriesId.Text = " Near Month SeriesId"
        '
        'lblCallPut
        '
        Me.lblCallPut.AutoSize = True
        Me.lblCallPut.BackColor = System.Drawing.SystemColors.Control
        Me.lblCallPut.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCallPut.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblCallPut.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCallPut.Location = New System.Drawing.Point(300, 176)
        Me.lblCallPut.Name = "lblCallPut"
        Me.lblCallPut.Size = New System.Drawing.Size(43, 13)
        Me.lblCallPut.SkipBackColorOverride = False
        Me.lblCallPut.SkipFontOverride = False
        Me.lblCallPut.SkipForeColorOverride = False
        Me.lblCallPut.TabIndex = 291
        Me.lblCallPut.Text = "Call Put"
        '
        'lblCeilingDepth
        '
        Me.lblCeilingDepth.AutoSize = True
        Me.lblCeilingDepth.BackColor = System.Drawing.SystemColors.Control
        Me.lblCeilingDepth.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCeilingDepth.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblCeilingDepth.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCeilingDepth.Location = New System.Drawing.Point(300, 152)
        Me.lblCeilingDepth.Name = "lblCeilingDepth"
        Me.lblCeilingDepth.Size = New System.Drawing.Size(73, 13)
        Me.lblCeilingDepth.SkipBackColorOverride = False
        Me.lblCeilingDepth.SkipFontOverride = False
        Me.lblCeilingDepth.SkipForeColorOverride = False
        Me.lblCeilingDepth.TabIndex = 290
        Me.lblCeilingDepth.Text = " Ceiling Depth"
        '
        'lblMultiplier
        '
        Me.lblMultiplier.AutoSize = True
        Me.lblMultiplier.BackColor = System.Drawing.SystemColors.Control
        Me.lblMultiplier.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMultiplier.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMultiplier.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMultiplier.Location = New System.Drawing.Point(300, 80)
        Me.lblMultiplier.Name = "lblMultiplier"
        Me.lblMultiplier.Size = New System.Drawing.Size(51, 13)
        Me.lblMultiplier.SkipBackColorOverride = False
        Me.lblMultiplier.SkipFontOverride = False
        Me.lblMultiplier.SkipForeColorOverride = False
        Me.lblMultiplier.TabIndex = 289
        Me.lblMultiplier.Text = " Multiplier"
        '
        'lblSeriesName
        '
        Me.lblSeriesName.AutoSize = True
        Me.lblSeriesName.BackColor = System.Drawing.SystemColors.Control
        Me.lblSeriesName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSeriesName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSeriesName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSeriesName.Location = New System.Drawing.Point(300, 56)
        Me.lblSeriesName.Name = "lblSeriesName"
        Me.lblSeriesName.Size = New System.Drawing.Size(70, 13)
        Me.lblSeriesName.SkipBackColorOverride = False
        Me.lblSeriesName.SkipFontOverride = False
        Me.lblSeriesName.SkipForeColorOverride = False
        Me.lblSeriesName.TabIndex = 288
        Me.lblSeriesName.Text = " Series Name"
        '
        'lblSeriesType
        '
        Me.lblSeriesType.AutoSize = True
        Me.lblSeriesType.BackColor = System.Drawing.SystemColors.Control
        Me.lblSeriesType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSeriesType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSeriesType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSeriesType.Location = New System.Drawing.Point(300, 32)
        Me.lblSeriesType.Name = "lblSeriesType"
        Me.lblSeriesType.Size = New System.Drawing.Size(63, 13)
        Me.lblSeriesType.SkipBackColorOverride = False
        Me.lblSeriesType.SkipFontOverride = False
        Me.lblSeriesType.SkipForeColorOverride = False
        Me.lblSeriesType.TabIndex = 287
        Me.lblSeriesType.Text = "Series Type"
        '
        'lblScriptId
        '
        Me.lblScriptId.AutoSize = True
        Me.lblScriptId.BackColor = System.Drawing.SystemColors.Control
        Me.lblScriptId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblScriptId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblScriptId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblScriptId.Location = New System.Drawing.Point(300, 8)
        Me.lblScriptId.Name = "lblScriptId"
        Me.lblScriptId.Size = New System.Drawing.Size(49, 13)
        Me.lblScriptId.SkipBackColorOverride = False
        Me.lblScriptId.SkipFontOverride = False
        Me.lblScriptId.SkipForeColorOverride = False
        Me.lblScriptId.TabIndex = 286
        Me.lblScriptId.Text = " Script Id"
        '
        'lblAssetType
        '
        Me.lblAssetType.AutoSize = True
        Me.lblAssetType.BackColor = System.Drawing.SystemColors.Control
        Me.lblAssetType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblAssetType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblAssetType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAssetType.Location = New System.Drawing.Point(16, 320)
        Me.lblAssetType.Name = "lblAssetType"
        Me.lblAssetType.Size = New System.Drawing.Size(60, 13)
        Me.lblAssetType.SkipBackColorOverride = False
        Me.lblAssetType.SkipFontOverride = False
        Me.lblAssetType.SkipForeColorOverride = False
        Me.lblAssetType.TabIndex = 285
        Me.lblAssetType.Text = " AssetType"
        '
        'lblAssetId
        '
        Me.lblAssetId.AutoSize = True
        Me.lblAssetId.BackColor = System.Drawing.SystemColors.Control
        Me.lblAssetId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblAssetId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblAssetId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAssetId.Location = New System.Drawing.Point(24, 296)
        Me.lblAssetId.Name = "lblAssetId"
        Me.lblAssetId.Size = New System.Drawing.Size(45, 13)
        Me.lblAssetId.SkipBackColorOverride = False
        Me.lblAssetId.SkipFontOverride = False
        Me.lblAssetId.SkipForeColorOverride = False
        Me.lblAssetId.TabIndex = 284
        Me.lblAssetId.Text = "Asset Id"
        '
        'lblProductCode
        '
        Me.lblProductCode.AutoSize = True
        Me.lblProductCode.BackColor = System.Drawing.SystemColors.Control
        Me.lblProductCode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblProductCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblProductCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblProductCode.Location = New System.Drawing.Point(16, 272)
        Me.lblProductCode.Name = "lblProductCode"
        Me.lblProductCode.Size = New System.Drawing.Size(75, 13)
        Me.lblProductCode.SkipBackColorOverride = False
        Me.lblProductCode.SkipFontOverride = False
        Me.lblProductCode.SkipForeColorOverride = False
        Me.lblProductCode.TabIndex = 283
        Me.lblProductCode.Text = " Product Code"
        '
        'lblProductType
        '
        Me.lblProductType.AutoSize = True
        Me.lblProductType.BackColor = System.Drawing.SystemColors.Control
        Me.lblProductType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblProductType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblProductType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblProductType.Location = New System.Drawing.Point(16, 248)
        Me.lblProductType.Name = "lblProductType"
        Me.lblProductType.Size = New System.Drawing.Size(74, 13)
        Me.lblProductType.SkipBackColorOverride = False
        Me.lblProductType.SkipFontOverride = False
        Me.lblProductType.SkipForeColorOverride = False
        Me.lblProductType.TabIndex = 282
        Me.lblProductType.Text = " Product Type"
        '
        'txtBCCPQFactor
        '
        Me.txtBCCPQFactor.BackColor = System.Drawing.Color.White
        Me.txtBCCPQFactor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCPQFactor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCPQFactor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCPQFactor.Location = New System.Drawing.Point(432, 296)
        Me.txtBCCPQFactor.Name = "txtBCCPQFactor"
        Me.txtBCCPQFactor.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCPQFactor.TabIndex = 281
        '
        'txtBCCSettlementType
        '
        Me.txtBCCSettlementType.BackColor = System.Drawing.Color.White
        Me.txtBCCSettlementType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCSettlementType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCSettlementType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCSettlementType.Location = New System.Drawing.Point(432, 272)
        Me.txtBCCSettlementType.Name = "txtBCCSettlementType"
        Me.txtBCCSettlementType.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCSettlementType.TabIndex = 280
        '
        'txtBCCDecimalLocator
        '
        Me.txtBCCDecimalLocator.BackColor = System.Drawing.Color.White
        Me.txtBCCDecimalLocator.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCDecimalLocator.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCDecimalLocator.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCDecimalLocator.Location = New System.Drawing.Point(432, 248)
        Me.txtBCCDecimalLocator.Name = "txtBCCDecimalLocator"
        Me.txtBCCDecimalLocator.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCDecimalLocator.TabIndex = 279
        '
        'txtBCCContractMonth
        '
        Me.txtBCCContractMonth.BackColor = System.Drawing.Color.White
        Me.txtBCCContractMonth.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCContractMonth.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCContractMonth.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCContractMonth.Location = New System.Drawing.Point(128, 200)
        Me.txtBCCContractMonth.Name = "txtBCCContractMonth"
        Me.txtBCCContractMonth.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCContractMonth.TabIndex = 278
        '
        'txtBCCFarMonthSeriesId
        '
        Me.txtBCCFarMonthSeriesId.BackColor = System.Drawing.Color.White
        Me.txtBCCFarMonthSeriesId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCFarMonthSeriesId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCFarMonthSeriesId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCFarMonthSeriesId.Location = New System.Drawing.Point(432, 224)
        Me.txtBCCFarMonthSeriesId.Name = "txtBCCFarMonthSeriesId"
        Me.txtBCCFarMonthSeriesId.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCFarMonthSeriesId.TabIndex = 277
        '
        'txtBCCNearMonthSeriesId
        '
        Me.txtBCCNearMonthSeriesId.BackColor = System.Drawing.Color.White
        Me.txtBCCNearMonthSeriesId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCNearMonthSeriesId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCNearMonthSeriesId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCNearMonthSeriesId.Location = New System.Drawing.Point(432, 200)
        Me.txtBCCNearMonthSeriesId.Name = "txtBCCNearMonthSeriesId"
        Me.txtBCCNearMonthSeriesId.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCNearMonthSeriesId.TabIndex = 276
        '
        'txtBCCCallPut
        '
        Me.txtBCCCallPut.BackColor = System.Drawing.Color.White
        Me.txtBCCCallPut.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCCallPut.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCCallPut.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCCallPut.Location = New System.Drawing.Point(432, 176)
        Me.txtBCCCallPut.Name = "txtBCCCallPut"
        Me.txtBCCCallPut.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCCallPut.TabIndex = 275
        '
        'txtBSEilingDepth
        '
        Me.txtBSEilingDepth.BackColor = System.Drawing.Color.White
        Me.txtBSEilingDepth.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBSEilingDepth.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBSEilingDepth.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBSEilingDepth.Location = New System.Drawing.Point(432, 152)
        Me.txtBSEilingDepth.Name = "txtBSEilingDepth"
        Me.txtBSEilingDepth.Size = New System.Drawing.Size(125, 20)
        Me.txtBSEilingDepth.TabIndex = 274
        '
        'txtBCBCCultiplier
        '
        Me.txtBCBCCultiplier.BackColor = System.Drawing.Color.White
        Me.txtBCBCCultiplier.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCBCCultiplier.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCBCCultiplier.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCBCCultiplier.Location = New System.Drawing.Point(432, 80)
        Me.txtBCBCCultiplier.Name = "txtBCBCCultiplier"
        Me.txtBCBCCultiplier.Size = New System.Drawing.Size(125, 20)
        Me.txtBCBCCultiplier.TabIndex = 273
        '
        'txtBCCSeriesName
        '
        Me.txtBCCSeriesName.BackColor = System.Drawing.Color.White
        Me.txtBCCSeriesName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCSeriesName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCSeriesName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCSeriesName.Location = New System.Drawing.Point(432, 56)
        Me.txtBCCSeriesName.Name = "txtBCCSeriesName"
        Me.txtBCCSeriesName.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCSeriesName.TabIndex = 272
        '
        'txtBCCSeriesType
        '
        Me.txtBCCSeriesType.BackColor = System.Drawing.Color.White
        Me.txtBCCSeriesType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCSeriesType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCSeriesType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCSeriesType.Location = New System.Drawing.Point(432, 32)
        Me.txtBCCSeriesType.Name = "txtBCCSeriesType"
        Me.txtBCCSeriesType.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCSeriesType.TabIndex = 271
        '
        'txtBCCScriptId
        '
        Me.txtBCCScriptId.BackColor = System.Drawing.Color.White
        Me.txtBCCScriptId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCScriptId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCScriptId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCScriptId.Location = New System.Drawing.Point(432, 8)
        Me.txtBCCScriptId.Name = "txtBCCScriptId"
        Me.txtBCCScriptId.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCScriptId.TabIndex = 270
        '
        'txtBCCAssetType
        '
        Me.txtBCCAssetType.BackColor = System.Drawing.Color.White
        Me.txtBCCAssetType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCAssetType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCAssetType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCAssetType.Location = New System.Drawing.Point(128, 320)
        Me.txtBCCAssetType.Name = "txtBCCAssetType"
        Me.txtBCCAssetType.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCAssetType.TabIndex = 269
        '
        'txtBCCAssetId
        '
        Me.txtBCCAssetId.BackColor = System.Drawing.Color.White
        Me.txtBCCAssetId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCAssetId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCAssetId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCAssetId.Location = New System.Drawing.Point(128, 296)
        Me.txtBCCAssetId.Name = "txtBCCAssetId"
        Me.txtBCCAssetId.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCAssetId.TabIndex = 268
        '
        'txtBCCProductCode
        '
        Me.txtBCCProductCode.BackColor = System.Drawing.Color.White
        Me.txtBCCProductCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCProductCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCProductCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCProductCode.Location = New System.Drawing.Point(128, 272)
        Me.txtBCCProductCode.Name = "txtBCCProductCode"
        Me.txtBCCProductCode.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCProductCode.TabIndex = 267
        '
        'txtBCCProductType
        '
        Me.txtBCCProductType.BackColor = System.Drawing.Color.White
        Me.txtBCCProductType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCProductType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCProductType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCProductType.Location = New System.Drawing.Point(128, 248)
        Me.txtBCCProductType.Name = "txtBCCProductType"
        Me.txtBCCProductType.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCProductType.TabIndex = 266
        '
        'txtBCCProductId
        '
        Me.txtBCCProductId.BackColor = System.Drawing.Color.White
        Me.txtBCCProductId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCProductId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCProductId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCProductId.Location = New System.Drawing.Point(128, 224)
        Me.txtBCCProductId.Name = "txtBCCProductId"
        Me.txtBCCProductId.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCProductId.TabIndex = 265
        '
        'lblProductId
        '
        Me.lblProductId.AutoSize = True
        Me.lblProductId.BackColor = System.Drawing.SystemColors.Control
        Me.lblProductId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblProductId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblProductId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblProductId.Location = New System.Drawing.Point(16, 224)
        Me.lblProductId.Name = "lblProductId"
        Me.lblProductId.Size = New System.Drawing.Size(59, 13)
        Me.lblProductId.SkipBackColorOverride = False
        Me.lblProductId.SkipFontOverride = False
        Me.lblProductId.SkipForeColorOverride = False
        Me.lblProductId.TabIndex = 264
        Me.lblProductId.Text = " Product Id"
        '
        'txtBCCExpiryDate
        '
        Me.txtBCCExpiryDate.BackColor = System.Drawing.Color.White
        Me.txtBCCExpiryDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCExpiryDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCExpiryDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCExpiryDate.Location = New System.Drawing.Point(128, 104)
        Me.txtBCCExpiryDate.Name = "txtBCCExpiryDate"
        Me.txtBCCExpiryDate.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCExpiryDate.TabIndex = 263
        '
        'lblMandatory
        '
        Me.lblMandatory.AutoSize = True
        Me.lblMandatory.BackColor = System.Drawing.SystemColors.Control
        Me.lblMandatory.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMandatory.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMandatory.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMandatory.Location = New System.Drawing.Point(16, 360)
        Me.lblMandatory.Name = "lblMandatory"
        Me.lblMandatory.Size = New System.Drawing.Size(147, 13)
        Me.lblMandatory.SkipBackColorOverride = False
        Me.lblMandatory.SkipFontOverride = False
        Me.lblMandatory.SkipForeColorOverride = False
        Me.lblMandatory.TabIndex = 254
        Me.lblMandatory.Text = " Represents Mandatory Fields"
        '
        'txtBCCID
        '
        Me.txtBCCID.BackColor = System.Drawing.Color.White
        Me.txtBCCID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCID.Location = New System.Drawing.Point(96, 576)
        Me.txtBCCID.Name = "txtBCCID"
        Me.txtBCCID.Size = New System.Drawing.Size(56, 20)
        Me.txtBCCID.TabIndex = 190
        Me.txtBCCID.Visible = False
        '
        'txtBCCLogTime
        '
        Me.txtBCCLogTime.BackColor = System.Drawing.Color.White
        Me.txtBCCLogTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCLogTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCLogTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCLogTime.Location = New System.Drawing.Point(96, 600)
        Me.txtBCCLogTime.Name = "txtBCCLogTime"
        Me.txtBCCLogTime.Size = New System.Drawing.Size(56, 20)
        Me.txtBCCLogTime.TabIndex = 192
        Me.txtBCCLogTime.Visible = False
        '
        'txtBCCToken
        '
        Me.txtBCCToken.BackColor = System.Drawing.Color.White
        Me.txtBCCToken.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCToken.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCToken.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCToken.Location = New System.Drawing.Point(128, 8)
        Me.txtBCCToken.Name = "txtBCCToken"
        Me.txtBCCToken.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCToken.TabIndex = 193
        '
        'txtBCCInstrumentType
        '
        Me.txtBCCInstrumentType.BackColor = System.Drawing.Color.White
        Me.txtBCCInstrumentType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCInstrumentType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCInstrumentType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCInstrumentType.Location = New System.Drawing.Point(128, 32)
        Me.txtBCCInstrumentType.Name = "txtBCCInstrumentType"
        Me.txtBCCInstrumentType.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCInstrumentType.TabIndex = 194
        '
        'txtBCCSeriesCode
        '
        Me.txtBCCSeriesCode.BackColor = System.Drawing.Color.White
        Me.txtBCCSeriesCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCSeriesCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCSeriesCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCSeriesCode.Location = New System.Drawing.Point(128, 80)
        Me.txtBCCSeriesCode.Name = "txtBCCSeriesCode"
        Me.txtBCCSeriesCode.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCSeriesCode.TabIndex = 196
        '
        'txtBCCStrikePrice
        '
        Me.txtBCCStrikePrice.BackColor = System.Drawing.Color.White
        Me.txtBCCStrikePrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCStrikePrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCStrikePrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCStrikePrice.Location = New System.Drawing.Point(128, 128)
        Me.txtBCCStrikePrice.Name = "txtBCCStrikePrice"
        Me.txtBCCStrikePrice.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCStrikePrice.TabIndex = 197
        '
        'txtBCCOptionStyle
        '
        Me.txtBCCOptionStyle.BackColor = System.Drawing.Color.White
        Me.txtBCCOptionStyle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCOptionStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCOptionStyle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCOptionStyle.Location = New System.Drawing.Point(128, 152)
        Me.txtBCCOptionStyle.Name = "txtBCCOptionStyle"
        Me.txtBCCOptionStyle.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCOptionStyle.TabIndex = 198
        '
        'txtBCCMarketLot
        '
        Me.txtBCCMarketLot.BackColor = System.Drawing.Color.White
        Me.txtBCCMarketLot.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCMarketLot.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCMarketLot.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCMarketLot.Location = New System.Drawing.Point(432, 104)
        Me.txtBCCMarketLot.Name = "txtBCCMarketLot"
        Me.txtBCCMarketLot.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCMarketLot.TabIndex = 211
        '
        'txtBCCTickSize
        '
        Me.txtBCCTickSize.BackColor = System.Drawing.Color.White
        Me.txtBCCTickSize.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCTickSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCTickSize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCTickSize.Location = New System.Drawing.Point(432, 128)
        Me.txtBCCTickSize.Name = "txtBCCTickSize"
        Me.txtBCCTickSize.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCTickSize.TabIndex = 212
        '
        'txtBCCAssetCode
        '
        Me.txtBCCAssetCode.BackColor = System.Drawing.Color.White
        Me.txtBCCAssetCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCAssetCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCAssetCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCAssetCode.Location = New System.Drawing.Point(128, 56)
        Me.txtBCCAssetCode.Name = "txtBCCAssetCode"
        Me.txtBCCAssetCode.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCAssetCode.TabIndex = 219
        '
        'txtBCCCreatedBy
        '
        Me.txtBCCCreatedBy.BackColor = System.Drawing.Color.White
        Me.txtBCCCreatedBy.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCCreatedBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCCreatedBy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCCreatedBy.Location = New System.Drawing.Point(24, 576)
        Me.txtBCCCreatedBy.Name = "txtBCCCreatedBy"
        Me.txtBCCCreatedBy.Size = New System.Drawing.Size(64, 20)
        Me.txtBCCCreatedBy.TabIndex = 226
        Me.txtBCCCreatedBy.Visible = False
        '
        'txtBCCCreatedAt
        '
        Me.txtBCCCreatedAt.BackColor = System.Drawing.Color.White
        Me.txtBCCCreatedAt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCCreatedAt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCCreatedAt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCCreatedAt.Location = New System.Drawing.Point(24, 600)
        Me.txtBCCCreatedAt.Name = "txtBCCCreatedAt"
        Me.txtBCCCreatedAt.Size = New System.Drawing.Size(64, 20)
        Me.txtBCCCreatedAt.TabIndex = 227
        Me.txtBCCCreatedAt.Visible = False
        '
        'txtBCCLastUpdatedBy
        '
        Me.txtBCCLastUpdatedBy.BackColor = System.Drawing.Color.White
        Me.txtBCCLastUpdatedBy.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCLastUpdatedBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCLastUpdatedBy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCLastUpdatedBy.Location = New System.Drawing.Point(24, 624)
        Me.txtBCCLastUpdatedBy.Name = "txtBCCLastUpdatedBy"
        Me.txtBCCLastUpdatedBy.Size = New System.Drawing.Size(64, 20)
        Me.txtBCCLastUpdatedBy.TabIndex = 228
        Me.txtBCCLastUpdatedBy.Visible = False
        '
        'txtBCCLastUpdatedAt
        '
        Me.txtBCCLastUpdatedAt.BackColor = System.Drawing.Color.White
        Me.txtBCCLastUpdatedAt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCLastUpdatedAt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCLastUpdatedAt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCLastUpdatedAt.Location = New System.Drawing.Point(96, 624)
        Me.txtBCCLastUpdatedAt.Name = "txtBCCLastUpdatedAt"
        Me.txtBCCLastUpdatedAt.Size = New System.Drawing.Size(56, 20)
        Me.txtBCCLastUpdatedAt.TabIndex = 229
        Me.txtBCCLastUpdatedAt.Visible = False
        '
        'txtBCCField1
        '
        Me.txtBCCField1.BackColor = System.Drawing.Color.White
        Me.txtBCCField1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCField1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCField1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCField1.Location = New System.Drawing.Point(160, 552)
        Me.txtBCCField1.Name = "txtBCCField1"
        Me.txtBCCField1.Size = New System.Drawing.Size(56, 20)
        Me.txtBCCField1.TabIndex = 230
        Me.txtBCCField1.Visible = False
        '
        'txtBCCField2
        '
        Me.txtBCCField2.BackColor = System.Drawing.Color.White
        Me.txtBCCField2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCField2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCField2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCField2.Location = New System.Drawing.Point(160, 576)
        Me.txtBCCField2.Name = "txtBCCField2"
        Me.txtBCCField2.Size = New System.Drawing.Size(56, 20)
        Me.txtBCCField2.TabIndex = 231
        Me.txtBCCField2.Visible = False
        '
        'txtBCCField3
        '
        Me.txtBCCField3.BackColor = System.Drawing.Color.White
        Me.txtBCCField3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCField3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCField3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCField3.Location = New System.Drawing.Point(160, 600)
        Me.txtBCCField3.Name = "txtBCCField3"
        Me.txtBCCField3.Size = New System.Drawing.Size(56, 20)
        Me.txtBCCField3.TabIndex = 232
        Me.txtBCCField3.Visible = False
        '
        'txtBCCField4
        '
        Me.txtBCCField4.BackColor = System.Drawing.Color.White
        Me.txtBCCField4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCField4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCField4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCField4.Location = New System.Drawing.Point(160, 624)
        Me.txtBCCField4.Name = "txtBCCField4"
        Me.txtBCCField4.Size = New System.Drawing.Size(56, 20)
        Me.txtBCCField4.TabIndex = 233
        Me.txtBCCField4.Visible = False
        '
        'txtBCCRowState
        '
        Me.txtBCCRowState.BackColor = System.Drawing.Color.White
        Me.txtBCCRowState.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCRowState.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCRowState.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCRowState.Location = New System.Drawing.Point(24, 552)
        Me.txtBCCRowState.Name = "txtBCCRowState"
        Me.txtBCCRowState.Size = New System.Drawing.Size(64, 20)
        Me.txtBCCRowState.TabIndex = 234
        Me.txtBCCRowState.Visible = False
        '
        'BCCToken
        '
        Me.BCCToken.AutoSize = True
        Me.BCCToken.BackColor = System.Drawing.SystemColors.Control
        Me.BCCToken.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BCCToken.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.BCCToken.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BCCToken.Location = New System.Drawing.Point(16, 8)
        Me.BCCToken.Name = "BCCToken"
        Me.BCCToken.Size = New System.Drawing.Size(41, 13)
        Me.BCCToken.SkipBackColorOverride = False
        Me.BCCToken.SkipFontOverride = False
        Me.BCCToken.SkipForeColorOverride = False
        Me.BCCToken.TabIndex = 145
        Me.BCCToken.Text = " Token"
        '
        'BCCInstrumentName
        '
        Me.BCCInstrumentName.AutoSize = True
        Me.BCCInstrumentName.BackColor = System.Drawing.SystemColors.Control
        Me.BCCInstrumentName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BCCInstrumentName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.BCCInstrumentName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BCCInstrumentName.Location = New System.Drawing.Point(16, 32)
        Me.BCCInstrumentName.Name = "BCCInstrumentName"
        Me.BCCInstrumentName.Size = New System.Drawing.Size(90, 13)
        Me.BCCInstrumentName.SkipBackColorOverride = False
        Me.BCCInstrumentName.SkipFontOverride = False
        Me.BCCInstrumentName.SkipForeColorOverride = False
        Me.BCCInstrumentName.TabIndex = 146
        Me.BCCInstrumentName.Text = " Instrument Name"
        '
        'BCCSeries
        '
        Me.BCCSeries.AutoSize = True
        Me.BCCSeries.BackColor = System.Drawing.SystemColors.Control
        Me.BCCSeries.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BCCSeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.BCCSeries.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BCCSeries.Location = New System.Drawing.Point(16, 80)
        Me.BCCSeries.Name = "BCCSeries"
        Me.BCCSeries.Size = New System.Drawing.Size(67, 13)
        Me.BCCSeries.SkipBackColorOverride = False
        Me.BCCSeries.SkipFontOverride = False
        Me.BCCSeries.SkipForeColorOverride = False
        Me.BCCSeries.TabIndex = 148
        Me.BCCSeries.Text = " Series Code"
        '
        'lblBCCExpiryDate
        '
        Me.lblBCCExpiryDate.AutoSize = True
        Me.lblBCCExpiryDate.BackColor = System.Drawing.SystemColors.Control
        Me.lblBCCExpiryDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBCCExpiryDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBCCExpiryDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBCCExpiryDate.Location = New System.Drawing.Point(16, 104)
        Me.lblBCCExpiryDate.Name = "lblBCCExpiryDate"
        Me.lblBCCExpiryDate.Size = New System.Drawing.Size(64, 13)
        Me.lblBCCExpiryDate.SkipBackColorOverride = False
        Me.lblBCCExpiryDate.SkipFontOverride = False
        Me.lblBCCExpiryDate.SkipForeColorOverride = False
        Me.lblBCCExpiryDate.TabIndex = 149
        Me.lblBCCExpiryDate.Text = " Expiry Date"
        '
        'lblBCCStrikePrice
        '
        Me.lblBCCStrikePrice.AutoSize = True
        Me.lblBCCStrikePrice.BackColor = System.Drawing.SystemColors.Control
        Me.lblBCCStrikePrice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBCCStrikePrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBCCStrikePrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBCCStrikePrice.Location = New System.Drawing.Point(16, 128)
        Me.lblBCCStrikePrice.Name = "lblBCCStrikePrice"
        Me.lblBCCStrikePrice.Size = New System.Drawing.Size(64, 13)
        Me.lblBCCStrikePrice.SkipBackColorOverride = False
        Me.lblBCCStrikePrice.SkipFontOverride = False
        Me.lblBCCStrikePrice.SkipForeColorOverride = False
        Me.lblBCCStrikePrice.TabIndex = 150
        Me.lblBCCStrikePrice.Text = " Strike Price"
        '
        'lblBCCOptionType
        '
        Me.lblBCCOptionType.AutoSize = True
        Me.lblBCCOptionType.BackColor = System.Drawing.SystemColors.Control
        Me.lblBCCOptionType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBCCOptionType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBCCOptionType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBCCOptionType.Location = New System.Drawing.Point(16, 152)
        Me.lblBCCOptionType.Name = "lblBCCOptionType"
        Me.lblBCCOptionType.Size = New System.Drawing.Size(71, 13)
        Me.lblBCCOptionType.SkipBackColorOverride = False
        Me.lblBCCOptionType.SkipFontOverride = False
        Me.lblBCCOptionType.SkipForeColorOverride = False
        Me.lblBCCOptionType.TabIndex = 151
        Me.lblBCCOptionType.Text = "  Option Type"
        '
        'lblBCBCCarketLot
        '
        Me.lblBCBCCarketLot.AutoSize = True
        Me.lblBCBCCarketLot.BackColor = System.Drawing.SystemColors.Control
        Me.lblBCBCCarketLot.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBCBCCarketLot.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBCBCCarketLot.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBCBCCarketLot.Location = New System.Drawing.Point(300, 104)
        Me.lblBCBCCarketLot.Name = "lblBCBCCarketLot"
        Me.lblBCBCCarketLot.Size = New System.Drawing.Size(103, 13)
        Me.lblBCBCCarketLot.SkipBackColorOverride = False
        Me.lblBCBCCarketLot.SkipFontOverride = False
        Me.lblBCBCCarketLot.SkipForeColorOverride = False
        Me.lblBCBCCarketLot.TabIndex = 166
        Me.lblBCBCCarketLot.Text = " Market Lot Quantity"
        '
        'lblBCCTickSize
        '
        Me.lblBCCTickSize.AutoSize = True
        Me.lblBCCTickSize.BackColor = System.Drawing.SystemColors.Control
        Me.lblBCCTickSize.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBCCTickSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBCCTickSize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBCCTickSize.Location = New System.Drawing.Point(300, 128)
        Me.lblBCCTickSize.Name = "lblBCCTickSize"
        Me.lblBCCTickSize.Size = New System.Drawing.Size(54, 13)
        Me.lblBCCTickSize.SkipBackColorOverride = False
        Me.lblBCCTickSize.SkipFontOverride = False
        Me.lblBCCTickSize.SkipForeColorOverride = False
        Me.lblBCCTickSize.TabIndex = 167
        Me.lblBCCTickSize.Text = " Tick Size"
        '
        'lblBCCExerciseStartDate
        '
        Me.lblBCCExerciseStartDate.AutoSize = True
        Me.lblBCCExerciseStartDate.BackColor = System.Drawing.SystemColors.Control
        Me.lblBCCExerciseStartDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBCCExerciseStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBCCExerciseStartDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBCCExerciseStartDate.Location = New System.Drawing.Point(16, 176)
        Me.lblBCCExerciseStartDate.Name = "lblBCCExerciseStartDate"
        Me.lblBCCExerciseStartDate.Size = New System.Drawing.Size(98, 13)
        Me.lblBCCExerciseStartDate.SkipBackColorOverride = False
        Me.lblBCCExerciseStartDate.SkipFontOverride = False
        Me.lblBCCExerciseStartDate.SkipForeColorOverride = False
        Me.lblBCCExerciseStartDate.TabIndex = 181
        Me.lblBCCExerciseStartDate.Text = " Exercise StartDate"
        '
        'lblBCCAssetCode
        '
        Me.lblBCCAssetCode.AutoSize = True
        Me.lblBCCAssetCode.BackColor = System.Drawing.SystemColors.Control
        Me.lblBCCAssetCode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBCCAssetCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBCCAssetCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBCCAssetCode.Location = New System.Drawing.Point(16, 56)
        Me.lblBCCAssetCode.Name = "lblBCCAssetCode"
        Me.lblBCCAssetCode.Size = New System.Drawing.Size(67, 13)
        Me.lblBCCAssetCode.SkipBackColorOverride = False
        Me.lblBCCAssetCode.SkipFontOverride = False
        Me.lblBCCAssetCode.SkipForeColorOverride = False
        Me.lblBCCAssetCode.TabIndex = 185
        Me.lblBCCAssetCode.Text = "  Asset Code"
        '
        'txtBCCStartDate
        '
        Me.txtBCCStartDate.BackColor = System.Drawing.Color.White
        Me.txtBCCStartDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCStartDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCStartDate.Location = New System.Drawing.Point(128, 176)
        Me.txtBCCStartDate.Name = "txtBCCStartDate"
        Me.txtBCCStartDate.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCStartDate.TabIndex = 261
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
        Me.pnlFindContract.Size = New System.Drawing.Size(245, 416)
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
        Me.lstContract.Size = New System.Drawing.Size(245, 215)
        Me.lstContract.TabIndex = 4
        Me.lstContract.UseCompatibleStateImageBehavior = False
        Me.lstContract.View = System.Windows.Forms.View.Details
        '
        'splContract2
        '
        Me.splContract2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.splContract2.Location = New System.Drawing.Point(0, 215)
        Me.splContract2.Name = "splContract2"
        Me.splContract2.Size = New System.Drawing.Size(245, 10)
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
        Me.pnlFind.Location = New System.Drawing.Point(0, 225)
        Me.pnlFind.Name = "pnlFind"
        Me.pnlFind.Size = New System.Drawing.Size(245, 191)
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
        Me.txtToken.Location = New System.Drawing.Point(71, 88)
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
        Me.txtOptionType.Location = New System.Drawing.Point(72, 80)
        Me.txtOptionType.Name = "txtOptionType"
        Me.txtOptionType.Size = New System.Drawing.Size(95, 20)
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
        Me.lblSymbol.Size = New System.Drawing.Size(41, 13)
        Me.lblSymbol.SkipBackColorOverride = False
        Me.lblSymbol.SkipFontOverride = False
        Me.lblSymbol.SkipForeColorOverride = False
        Me.lblSymbol.TabIndex = 11
        Me.lblSymbol.Text = "Symbol"
        Me.lblSymbol.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ctlExpiryDate
        '
        Me.ctlExpiryDate.CurrentDate = New Date(0L)
        Me.ctlExpiryDate.ExpiryDate = ""
        Me.ctlExpiryDate.ExpiryDates = Nothing
        Me.ctlExpiryDate.Format = Nothing
        Me.ctlExpiryDate.Location = New System.Drawing.Point(72, 56)
        Me.ctlExpiryDate.Name = "ctlExpiryDate"
        Me.ctlExpiryDate.SelectFirstExpiryDate = False
        Me.ctlExpiryDate.Size = New System.Drawing.Size(96, 24)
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
        Me.lblExpiryDate.Location = New System.Drawing.Point(8, 60)
        Me.lblExpiryDate.Name = "lblExpiryDate"
        Me.lblExpiryDate.Size = New System.Drawing.Size(51, 13)
        Me.lblExpiryDate.SkipBackColorOverride = False
        Me.lblExpiryDate.SkipFontOverride = False
        Me.lblExpiryDate.SkipForeColorOverride = False
        Me.lblExpiryDate.TabIndex = 5
        Me.lblExpiryDate.Text = "Exp Date"
        Me.lblExpiryDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
        Me.txtSymbol.BackColor = System.Drawing.Color.White
        Me.txtSymbol.Choices = New String(-1) {}
        Me.txtSymbol.ChoiceswithBlank = New String(-1) {}
        Me.txtSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSymbol.IS_ReadOnly = False
        Me.txtSymbol.Location = New System.Drawing.Point(72, 6)
        Me.txtSymbol.Name = "txtSymbol"
        Me.txtSymbol.Size = New System.Drawing.Size(97, 21)
        Me.txtSymbol.TabIndex = 0
        '
        'txtInstrumentName
        '
        Me.txtInstrumentName.BackColor = System.Drawing.Color.White
        Me.txtInstrumentName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtInstrumentName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtInstrumentName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtInstrumentName.Location = New System.Drawing.Point(72, 32)
        Me.txtInstrumentName.Name = "txtInstrumentName"
        Me.txtInstrumentName.Size = New System.Drawing.Size(96, 20)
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
        Me.lblOptionType.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlAllControls
        '
        Me.pnlAllControls.BackColor = System.Drawing.SystemColors.Control
        Me.pnlAllControls.Controls.Add(Me.tabZALVITROCurrency)
        Me.pnlAllControls.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlAllControls.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlAllControls.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlAllControls.Location = New System.Drawing.Point(245, 0)
        Me.pnlAllControls.Name = "pnlAllControls"
        Me.pnlAllControls.Size = New System.Drawing.Size(587, 416)
        Me.pnlAllControls.SkipBackColorOverride = False
        Me.pnlAllControls.SkipForeColorOverride = False
        Me.pnlAllControls.TabIndex = 264
        '
        'frmContractZALVITROCurrency
        '
        Me.AcceptButton = Me.btnFind
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(832, 438)
        Me.Controls.Add(Me.pnlAllControls)
        Me.Controls.Add(Me.pnlFindContract)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.IS_DockObjReq = True
        Me.is_SearchForm = True
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MyText = "ZALVITRO Currency Contract"
        Me.Name = "frmContractZALVITROCurrency"
        Me.ShowInTaskbar = False
        Me.Text = "ZALVITRO Currency Contract"
        Me.Controls.SetChildIndex(Me.pnlFindContract, 0)
        Me.Controls.SetChildIndex(Me.pnlAllControls, 0)
        Me.tabZALVITROCurrency.ResumeLayout(False)
        Me.tabZALVITROCurrencyContract.ResumeLayout(False)
        Me.tabZALVITROCurrencyContract.PerformLayout()
        Me.pnlFindContract.ResumeLayout(False)
        Me.pnlFind.ResumeLayout(False)
        Me.pnlFind.PerformLayout()
        Me.pnlAllControls.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents pnlFind As GUI.cmpPanel
    Friend WithEvents btnClearAll As GUI.cmpButton
    Friend WithEvents btnFind As GUI.cmpButton
    Friend WithEvents txtSymbol As GUI.AutoCompleteTextBox
    Friend WithEvents splContract2 As System.Windows.Forms.Splitter
    Friend WithEvents btnGetSelectedContract As GUI.cmpButton
    Friend WithEvents lblExpiryDate As GUI.cmpLabel
    Friend WithEvents txtInstrumentName As GUI.cmpTextbox
    Friend WithEvents ctlExpiryDate As ExpiryDateControl.ExpiryDateControl
    Friend WithEvents tabZALVITROCurrency As GUI.cmpTabControl
    Friend WithEvents pnlFindContract As GUI.cmpPanel
    Friend WithEvents txtBCCID As GUI.cmpTextbox
    Friend WithEvents txtBCCLogTime As GUI.cmpTextbox
    Friend WithEvents txtBCCToken As GUI.cmpTextbox
    Friend WithEvents txtBCCStrikePrice As GUI.cmpTextbox
    Friend WithEvents txtBCCTickSize As GUI.cmpTextbox
    Friend WithEvents txtBCCCreatedBy As GUI.cmpTextbox
    Friend WithEvents txtBCCCreatedAt As GUI.cmpTextbox
    Friend WithEvents txtBCCLastUpdatedBy As GUI.cmpTextbox
    Friend WithEvents txtBCCLastUpdatedAt As GUI.cmpTextbox
    Friend WithEvents BCCToken As GUI.cmpLabel
    Friend WithEvents BCCInstrumentName As GUI.cmpLabel
    Friend WithEvents BCCSeries As GUI.cmpLabel
    Friend WithEvents lstContract As System.Windows.Forms.ListView
    Friend WithEvents lblSymbol As GUI.cmpLabel
    Friend WithEvents lblInstrument As GUI.cmpLabel
    Friend WithEvents lblMandatory As GUI.cmpLabel
    Friend WithEvents txtOptionType As GUI.cmpTextbox
    Friend WithEvents lblOptionType As GUI.cmpLabel
    Friend WithEvents txtToken As GUI.cmpTextbox
    Friend WithEvents txtBCCExpiryDate As GUI.cmpTextbox
    Friend WithEvents pnlAllControls As GUI.cmpPanel
    Friend WithEvents tabZALVITROCurrencyContract As GUI.cmpTabPage
    Friend WithEvents txtBCCSeriesCode As GUI.cmpTextbox
    Friend WithEvents txtBCCAssetCode As GUI.cmpTextbox
    Friend WithEvents lblProductId As GUI.cmpLabel
    Friend WithEvents txtBCCProductId As GUI.cmpTextbox
    Friend WithEvents txtBCCProductType As GUI.cmpTextbox
    Friend WithEvents txtBCCProductCode As GUI.cmpTextbox
    Friend WithEvents txtBCCAssetId As GUI.cmpTextbox
    Friend WithEvents txtBCCAssetType As GUI.cmpTextbox
    Friend WithEvents txtBCCScriptId As GUI.cmpTextbox
    Friend WithEvents lblProductType As GUI.cmpLabel
    Friend WithEvents lblProductCode As GUI.cmpLabel
    Friend WithEvents lblAssetType As GUI.cmpLabel
    Friend WithEvents lblScriptId As GUI.cmpLabel
    Friend WithEvents txtBCCSeriesType As GUI.cmpTextbox
    Friend WithEvents txtBCCSeriesName As GUI.cmpTextbox
    Friend WithEvents txtBCBCCultiplier As GUI.cmpTextbox
    Friend WithEvents lblSeriesType As GUI.cmpLabel
    Friend WithEvents txtBCCInstrumentType As GUI.cmpTextbox
    Friend WithEvents txtBSEilingDepth As GUI.cmpTextbox
    Friend WithEvents txtBCCCallPut As GUI.cmpTextbox
    Friend WithEvents txtBCCNearMonthSeriesId As GUI.cmpTextbox
    Friend WithEvents txtBCCFarMonthSeriesId As GUI.cmpTextbox
    Friend WithEvents txtBCCContractMonth As GUI.cmpTextbox
    Friend WithEvents txtBCCDecimalLocator As GUI.cmpTextbox
    Friend WithEvents txtBCCSettlementType As GUI.cmpTextbox
    Friend WithEvents txtBCCPQFactor As GUI.cmpTextbox
    Friend WithEvents txtBCCTradingUnit As GUI.cmpTextbox
    Friend WithEvents lblTradingUnit As GUI.cmpLabel
    Friend WithEvents lblBCCExpiryDate As GUI.cmpLabel
    Friend WithEvents lblBCCStrikePrice As GUI.cmpLabel
    Friend WithEvents lblBCCAssetCode As GUI.cmpLabel
    Friend WithEvents txtBCCOptionStyle As GUI.cmpTextbox
    Friend WithEvents txtBCCField1 As GUI.cmpTextbox
    Friend WithEvents txtBCCField2 As GUI.cmpTextbox
    Friend WithEvents txtBCCField3 As GUI.cmpTextbox
    Friend WithEvents txtBCCField4 As GUI.cmpTextbox
    Friend WithEvents txtBCCRowState As GUI.cmpTextbox
    Friend WithEvents lblBCCOptionType As GUI.cmpLabel
    Friend WithEvents txtBCCStartDate As GUI.cmpTextbox
    Friend WithEvents txtBCCSequenceId As GUI.cmpTextbox
    Friend WithEvents lblCeilingDepth As GUI.cmpLabel
    Friend WithEvents lblPriceQuotationFactor As GUI.cmpLabel
    Friend WithEvents lblSettlementType As GUI.cmpLabel
    Friend WithEvents lblDecimalLocator As GUI.cmpLabel
    Friend WithEvents lblFarMonthSeriesId As GUI.cmpLabel
    Friend WithEvents lblNearMonthSeriesId As GUI.cmpLabel
    Friend WithEvents lblCallPut As GUI.cmpLabel
    Friend WithEvents lblBCCTickSize As GUI.cmpLabel
    Friend WithEvents lblContractMonth As GUI.cmpLabel
    Friend WithEvents lblMultiplier As GUI.cmpLabel
    Friend WithEvents lblSeriesName As GUI.cmpLabel
    Friend WithEvents lblAssetId As GUI.cmpLabel
    Friend WithEvents lblBCCExerciseStartDate As GUI.cmpLabel
    Friend WithEvents txtBCCMarketLot As GUI.cmpTextbox
    Friend WithEvents lblBCBCCarketLot As GUI.cmpLabel
End Class
