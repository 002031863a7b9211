Partial Class frmUserSettings
    Inherits GUI.cmpForm

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.btnSave = New GUI.cmpButton(Me.components)
        Me.chkMBPConsise = New GUI.cmpCheckbox(Me.components)
        Me.btnCancel = New GUI.cmpButton(Me.components)
        Me.lblBuyTradeMsgColor = New System.Windows.Forms.Label
        Me.lblSELLTradeMsgColorLabel = New GUI.cmpLabel(Me.components)
        Me.lblSellConfirmMsgColor = New System.Windows.Forms.Label
        Me.lblSellConfirmMsgColorLabel = New GUI.cmpLabel(Me.components)
        Me.lblBuyConfirmMsgColor = New System.Windows.Forms.Label
        Me.lblSETInteractiveFont = New System.Windows.Forms.Label
        Me.lblBuyConfirmMsgColorLabel = New GUI.cmpLabel(Me.components)
        Me.lblInteractiveFont = New GUI.cmpLabel(Me.components)
        Me.lblArbitrageOrderFixedOrder = New System.Windows.Forms.Label
        Me.cboArbitrageOrderPrice = New GUI.cmpCombobox(Me.components)
        Me.cboArbitrageOrderVolume = New GUI.cmpCombobox(Me.components)
        Me.lblArbitrageOrderPrice = New GUI.cmpLabel(Me.components)
        Me.lblArbitrageOrderValue = New System.Windows.Forms.Label
        Me.txtArbitrageOrderFixedVolumeValue = New GUI.cmpTextbox(Me.components)
        Me.cboDefaultExchnage = New GUI.cmpCombobox(Me.components)
        Me.chkShowAdminPopUp = New GUI.cmpCheckbox(Me.components)
        Me.txtMaxOrderValue = New GUI.cmpTextbox(Me.components)
        Me.lblDefaultExchange = New System.Windows.Forms.Label
        Me.lblMaxOrderQty = New GUI.cmpLabel(Me.components)
        Me.lblMaxOrderValue = New GUI.cmpLabel(Me.components)
        Me.chkDoNotCloseMWonLock = New GUI.cmpCheckbox(Me.components)
        Me.chkSaveWindowsLocationAndState = New GUI.cmpCheckbox(Me.components)
        Me.txtMaxOrderQuantity = New GUI.cmpTextbox(Me.components)
        Me.chkShowDownloadScriptsWarningOnLogin = New GUI.cmpCheckbox(Me.components)
        Me.lblBUYTradeMsgColorLabel = New GUI.cmpLabel(Me.components)
        Me.lblSellTradeMsgColor = New System.Windows.Forms.Label
        Me.tabUserSettings = New GUI.cmpTabControl(Me.components)
        Me.tapOrderSettings = New GUI.cmpTabPage(Me.components)
        Me.chkRowSelectionChangeOnAR = New GUI.cmpCheckbox(Me.components)
        Me.chkDownloadAllTradesOnQuery = New GUI.cmpCheckbox(Me.components)
        Me.chkFasmineLixtry = New GUI.cmpCheckbox(Me.components)
        Me.chkBeepOnTrigger = New GUI.cmpCheckbox(Me.components)
        Me.chkBbeepOnOrder = New GUI.cmpCheckbox(Me.components)
        Me.btnScripWise = New GUI.cmpButton(Me.components)
        Me.txtOrdAccPrefix = New GUI.cmpTextbox(Me.components)
        Me.chkOrdAccPrefix = New GUI.cmpCheckbox(Me.components)
        Me.grpOrderConfirmation = New GUI.cmpGroupBox(Me.components)
        Me.chkPromptUserForTGroup = New GUI.cmpCheckbox(Me.components)
        Me.chkCustomOrdKeys = New GUI.cmpCheckbox(Me.components)
        Me.chkShowOrderDetails = New GUI.cmpCheckbox(Me.components)
        Me.chkControlOnOrderEntry = New GUI.cmpCheckbox(Me.components)
        Me.lblOrdKey2 = New GUI.cmpLabel(Me.components)
        Me.txtOrdKey2 = New GUI.cmpTextbox(Me.components)
        Me.lblOrdKey1 = New GUI.cmpLabel(Me.components)
        Me.txtOrdKey1 = New GUI.cmpTextbox(Me.components)
        Me.grpOrderBounds = New GUI.cmpGroupBox(Me.components)
        Me.lblMinOrderQuantity = New GUI.cmpLabel(Me.components)
        Me.txtMinOrderQuantity = New GUI.cmpTextbox(Me.components)
        Me.grpDefaultValues = New GUI.cmpGroupBox(Me.components)
        Me.chkDefaultSelectDelivery = New GUI.cmpCheckbox(Me.components)
        Me.txtDQPercentage = New GUI.cmpTextbox(Me.components)
        Me.chkDQInpercentage = New GUI.cmpCheckbox(Me.components)
        Me.chkUserDefaultProtectionPercentage = New GUI.cmpCheckbox(Me.components)
        Me.txtDefaultProtectionPrice = New GUI.cmpTextbox(Me.components)
        Me.chkUseOrderDefaultPrice = New GUI.cmpCheckbox(Me.components)
        Me.chkUseOrderDefaultQuantity = New GUI.cmpCheckbox(Me.components)
        Me.chkDefaultSelectProClient = New GUI.cmpCheckbox(Me.components)
        Me.txtDefaultPrice = New GUI.cmpTextbox(Me.components)
        Me.chkAlwaysUseDefaultEx = New GUI.cmpCheckbox(Me.components)
        Me.txtDefaultQty = New GUI.cmpTextbox(Me.components)
        Me.txtDefaultDQ = New GUI.cmpTextbox(Me.components)
        Me.chkUseOrderDefaultDQ = New GUI.cmpCheckbox(Me.components)
        Me.lblFocusSetOnControl = New GUI.cmpLabel(Me.components)
        Me.cboOrderEntryControls = New GUI.cmpCombobox(Me.components)
        Me.txtTickerNoOfPanels = New GUI.cmpTextbox(Me.components)
        Me.lblTickerNoofPanelsLab = New GUI.cmpLabel(Me.components)
        Me.chkShowTradeTicker = New GUI.cmpCheckbox(Me.components)
        Me.chkBeepOnTrade = New GUI.cmpCheckbox(Me.components)
        Me.chkRetainClient = New GUI.cmpCheckbox(Me.components)
        Me.lblOrdRetentionStatus = New GUI.cmpLabel(Me.components)
        Me.cboOrdRetentionStatus = New GUI.cmpCombobox(Me.components)
        Me.chkShowSymbolColor = New GUI.cmpCheckbox(Me.components)
        Me.tapConnectionSettings = New GUI.cmpTabPage(Me.components)
        Me.ctlConnectionSettings = New ConnectionSettings
        Me.tapGeneral = New GUI.cmpTabPage(Me.components)
        Me.lblCommDecimal = New GUI.cmpLabel(Me.components)
        Me.txtBSECOMMDecimal = New GUI.cmpTextbox(Me.components)
        Me.chkDefaultOpenSearchpanelInBook = New GUI.cmpCheckbox(Me.components)
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.lblchangekey = New System.Windows.Forms.LinkLabel
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
        Me.Label12 = New System.Windows.Forms.Label
        Me.btnSaveDefaultKeyMapping = New GUI.cmpButton(Me.components)
        Me.cbokeymapping = New GUI.cmpCombobox(Me.components)
        Me.chkSetfontcolouronly = New GUI.cmpCheckbox(Me.components)
        Me.lblListViewFontSelector = New System.Windows.Forms.Label
        Me.chkImprovePerformace = New GUI.cmpCheckbox(Me.components)
        Me.lblListViewFont = New GUI.cmpLabel(Me.components)
        Me.chkBlankBackOfficeId = New GUI.cmpCheckbox(Me.components)
        Me.txtDividentRate = New GUI.cmpTextbox(Me.components)
        Me.txtIntrestRate = New GUI.cmpTextbox(Me.components)
        Me.lblIntrestRate = New GUI.cmpLabel(Me.components)
        Me.lblDividentRate = New GUI.cmpLabel(Me.components)
        Me.lblUserCacheSize = New System.Windows.Forms.Label
        Me.txtUserCacheSize = New GUI.cmpTextbox(Me.components)
        Me.lblUsersCache = New GUI.cmpLabel(Me.components)
        Me.ChkExchangeMessages = New GUI.cmpCheckbox(Me.components)
        Me.lblIndicesFont = New GUI.cmpLabel(Me.components)
        Me.lblIndicesFontSelector = New System.Windows.Forms.Label
        Me.chkExchangeTime = New GUI.cmpCheckbox(Me.components)
        Me.grpUserSearchSpeed = New System.Windows.Forms.GroupBox
        Me.chkSearchOnLastName = New GUI.cmpCheckbox(Me.components)
        Me.chkSearchOnFirstName = New GUI.cmpCheckbox(Me.components)
        Me.chkSearchOnLoginId = New GUI.cmpCheckbox(Me.components)
        Me.lblSlowUser = New GUI.cmpLabel(Me.components)
        Me.lblFastUser = New GUI.cmpLabel(Me.components)
        Me.tbUserSearchSpeed = New System.Windows.Forms.TrackBar
        Me.chkShowCancelAllBottonInOrderBook = New GUI.cmpCheckbox(Me.components)
        Me.chkResizeMainwindow = New GUI.cmpCheckbox(Me.components)
        Me.chkShowSquareOffButtons = New GUI.cmpCheckbox(Me.components)
        Me.chkLockBooks = New GUI.cmpCheckbox(Me.components)
        Me.lblCurrDecimal = New GUI.cmpLabel(Me.components)
        Me.txtHighlightedDecimal = New GUI.cmpTextbox(Me.components)
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lblTimeForeColorLabel = New GUI.cmpLabel(Me.components)
        Me.lblTimeBackColorLabel = New GUI.cmpLabel(Me.components)
        Me.lblTimeBackColor = New System.Windows.Forms.Label
        Me.lblTimeForeColor = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblSlow = New GUI.cmpLabel(Me.components)
        Me.lblFast = New GUI.cmpLabel(Me.components)
        Me.trkScripSearchSpeed = New System.Windows.Forms.TrackBar
        Me.chkSinglelinebroadcast = New GUI.cmpCheckbox(Me.components)
        Me.chkFloatingIndices = New GUI.cmpCheckbox(Me.components)
        Me.chkConfirmationPopups = New GUI.cmpCheckbox(Me.components)
        Me.chkShowFormBackColor = New GUI.cmpCheckbox(Me.components)
        Me.chkShowTabBackColor = New GUI.cmpCheckbox(Me.components)
        Me.chkShowButtonBackColor = New GUI.cmpCheckbox(Me.components)
        Me.chkShowMWHeader = New GUI.cmpCheckbox(Me.components)
        Me.txtAccountPrefix = New GUI.cmpTextbox(Me.components)
        Me.chkAccountPrefix = New GUI.cmpCheckbox(Me.components)
        Me.chkDownloadClientMaster = New GUI.cmpCheckbox(Me.components)
        Me.chkRefreshBooksOnBroadcast = New GUI.cmpCheckbox(Me.components)
        Me.chkDisplaySelectedContractInAdd = New GUI.cmpCheckbox(Me.components)
        Me.chkDefaultColorForTime = New GUI.cmpCheckbox(Me.components)
        Me.chkShowMWTitleBar = New GUI.cmpCheckbox(Me.components)
        Me.chkRefreshMTM = New GUI.cmpCheckbox(Me.components)
        Me.chkOnlineMTM = New GUI.cmpCheckbox(Me.components)
        Me.tapMBPColor = New GUI.cmpTabPage(Me.components)
        Me.chkHideGridLines = New GUI.cmpCheckbox(Me.components)
        Me.grpMBPForeColor = New GUI.cmpGroupBox(Me.components)
        Me.lblMBPBuy = New System.Windows.Forms.Label
        Me.lblBuyForeColor = New GUI.cmpLabel(Me.components)
        Me.lblSellForeColor = New GUI.cmpLabel(Me.components)
        Me.lblMBPSell = New System.Windows.Forms.Label
        Me.grpMBPBakColor = New GUI.cmpGroupBox(Me.components)
        Me.lblMBPSellBack = New System.Windows.Forms.Label
        Me.lblBuyBackColor = New GUI.cmpLabel(Me.components)
        Me.lblMBPBuyBack = New System.Windows.Forms.Label
        Me.lblSellColor = New GUI.cmpLabel(Me.components)
        Me.tapMWColorSettings = New GUI.cmpTabPage(Me.components)
        Me.btnApplyDefaults = New GUI.cmpButton(Me.components)
        Me.grpMarketWatchTicks = New GUI.cmpGroupBox(Me.components)
        Me.radMWFontColorOnly = New GUI.cmpRadioButton(Me.components)
        Me.radMWBackGroundColor = New GUI.cmpRadioButton(Me.components)
        Me.grpDownColor = New GUI.cmpGroupBox(Me.components)
        Me.lblDownFill = New System.Windows.Forms.Label
        Me.lblDown_Font_FontColor = New System.Windows.Forms.Label
        Me.lblTitleDownOnlyFont = New GUI.cmpLabel(Me.components)
        Me.lblTitleDownFill = New GUI.cmpLabel(Me.components)
        Me.lblDown_Fill_ForeColor = New System.Windows.Forms.Label
        Me.lblDown_Fill_BackColor = New System.Windows.Forms.Label
        Me.Label5 = New GUI.cmpLabel(Me.components)
        Me.Label6 = New GUI.cmpLabel(Me.components)
        Me.lblDownOnlyFont = New System.Windows.Forms.Label
        Me.grpNoChange = New GUI.cmpGroupBox(Me.components)
        Me.lblNoChangeFill = New System.Windows.Forms.Label
        Me.lblNoChange_Font_FontColor = New System.Windows.Forms.Label
        Me.lblTitleNoChangeOnlyFont = New GUI.cmpLabel(Me.components)
        Me.lblTitleNoChangeFill = New GUI.cmpLabel(Me.components)
        Me.lblNoChange_Fill_ForeColor = New System.Windows.Forms.Label
        Me.lblNoChange_Fill_BackColor = New System.Windows.Forms.Label
        Me.Label7 = New GUI.cmpLabel(Me.components)
        Me.Label8 = New GUI.cmpLabel(Me.components)
        Me.lblNoChangeOnlyFont = New System.Windows.Forms.Label
        Me.grpUpColors = New GUI.cmpGroupBox(Me.components)
        Me.lblUpOnlyFont = New System.Windows.Forms.Label
        Me.lblUpFill = New System.Windows.Forms.Label
        Me.lblUp_Font_FontColor = New System.Windows.Forms.Label
        Me.lblTitleUpOnlyFont = New GUI.cmpLabel(Me.components)
        Me.lblTitleUpFill = New GUI.cmpLabel(Me.components)
        Me.lblUp_Fill_ForeColor = New System.Windows.Forms.Label
        Me.lblUp_Fill_BackColor = New System.Windows.Forms.Label
        Me.Label3 = New GUI.cmpLabel(Me.components)
        Me.Label4 = New GUI.cmpLabel(Me.components)
        Me.grpGridBackground = New GUI.cmpGroupBox(Me.components)
        Me.lblAlertColor = New System.Windows.Forms.Label
        Me.lblAlert = New GUI.cmpLabel(Me.components)
        Me.lblCellSelect = New System.Windows.Forms.Label
        Me.lblRowSelect = New System.Windows.Forms.Label
        Me.lblGridLines = New System.Windows.Forms.Label
        Me.Label11 = New GUI.cmpLabel(Me.components)
        Me.lblFont = New System.Windows.Forms.Label
        Me.Label10 = New GUI.cmpLabel(Me.components)
        Me.Label9 = New GUI.cmpLabel(Me.components)
        Me.Label2 = New GUI.cmpLabel(Me.components)
        Me.Label1 = New GUI.cmpLabel(Me.components)
        Me.lblGridBG_Fill_ForeColor = New System.Windows.Forms.Label
        Me.lblGridBG_Fill_BackColor = New System.Windows.Forms.Label
        Me.CmpLabel1 = New GUI.cmpLabel(Me.components)
        Me.tapListColourSettings = New GUI.cmpTabPage(Me.components)
        Me.ctlSplitter = New System.Windows.Forms.Splitter
        Me.tabColorCustomization = New GUI.cmpTabControl(Me.components)
        Me.lstFormName = New System.Windows.Forms.ListBox
        Me.tapMessageColor = New GUI.cmpTabPage(Me.components)
        Me.chkShowAdminOrderTradeMessages = New GUI.cmpCheckbox(Me.components)
        Me.grpConfirmationMessage = New GUI.cmpGroupBox(Me.components)
        Me.grpTradeMessage = New GUI.cmpGroupBox(Me.components)
        Me.grpTradeTicker = New GUI.cmpGroupBox(Me.components)
        Me.lblTickerBuyColor = New System.Windows.Forms.Label
        Me.lblTickerSellColorLab = New GUI.cmpLabel(Me.components)
        Me.lblTickerSellColor = New System.Windows.Forms.Label
        Me.lblTickerBuyColorLab = New GUI.cmpLabel(Me.components)
        Me.tapArbitrage = New GUI.cmpTabPage(Me.components)
        Me.lblGridFill = New System.Windows.Forms.Label
        Me.cdlgColorDialog = New System.Windows.Forms.ColorDialog
        Me.fdlgFontDialog = New System.Windows.Forms.FontDialog
        Me.ttpPromptTGrp = New System.Windows.Forms.ToolTip(Me.components)
        Me.tabUserSettings.SuspendLayout()
        Me.tapOrderSettings.SuspendLayout()
        Me.grpOrderConfirmation.SuspendLayout()
        Me.grpOrderBounds.SuspendLayout()
        Me.grpDefaultValues.SuspendLayout()
        Me.tapConnectionSettings.SuspendLayout()
        Me.tapGeneral.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.grpUserSearchSpeed.SuspendLayout()
        CType(Me.tbUserSearchSpeed, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.trkScripSearchSpeed, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tapMBPColor.SuspendLayout()
        Me.grpMBPForeColor.SuspendLayout()
        Me.grpMBPBakColor.SuspendLayout()
        Me.tapMWColorSettings.SuspendLayout()
        Me.grpMarketWatchTicks.SuspendLayout()
        Me.grpDownColor.SuspendLayout()
        Me.grpNoChange.SuspendLayout()
        Me.grpUpColors.SuspendLayout()
        Me.grpGridBackground.SuspendLayout()
        Me.tapListColourSettings.SuspendLayout()
        Me.tapMessageColor.SuspendLayout()
        Me.grpConfirmationMessage.SuspendLayout()
        Me.grpTradeMessage.SuspendLayout()
        Me.grpTradeTicker.SuspendLayout()
        Me.tapArbitrage.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.ChangeBackGroundImageAtRunTime = False
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSave.Location = New System.Drawing.Point(477, 453)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.OverrideForeColor = False
        Me.btnSave.Size = New System.Drawing.Size(67, 24)
        Me.btnSave.TabIndex = 3
        Me.btnSave.Text = "Save"
        '
        'chkMBPConsise
        '
        Me.chkMBPConsise.BackColor = System.Drawing.SystemColors.Control
        Me.chkMBPConsise.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkMBPConsise.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkMBPConsise.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMBPConsise.Location = New System.Drawing.Point(80, 160)
        Me.chkMBPConsise.Name = "chkMBPConsise"
        Me.chkMBPConsise.Size = New System.Drawing.Size(216, 16)
        Me.chkMBPConsise.SkipBackColorOverride = False
        Me.chkMBPConsise.SkipFontOverride = False
        Me.chkMBPConsise.SkipForeColorOverride = False
        Me.chkMBPConsise.TabIndex = 32
        Me.chkMBPConsise.Text = "Show Concise MBP"
        Me.chkMBPConsise.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.ChangeBackGroundImageAtRunTime = False
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCancel.Location = New System.Drawing.Point(552, 453)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.OverrideForeColor = False
        Me.btnCancel.Size = New System.Drawing.Size(64, 24)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        '
        'lblBuyTradeMsgColor
        '
        Me.lblBuyTradeMsgColor.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.lblBuyTradeMsgColor.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.lblBuyTradeMsgColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBuyTradeMsgColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBuyTradeMsgColor.Location = New System.Drawing.Point(344, 16)
        Me.lblBuyTradeMsgColor.Name = "lblBuyTradeMsgColor"
        Me.lblBuyTradeMsgColor.Size = New System.Drawing.Size(40, 24)
        Me.lblBuyTradeMsgColor.TabIndex = 23
        Me.lblBuyTradeMsgColor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSELLTradeMsgColorLabel
        '
        Me.lblSELLTradeMsgColorLabel.AutoSize = True
        Me.lblSELLTradeMsgColorLabel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSELLTradeMsgColorLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSELLTradeMsgColorLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSELLTradeMsgColorLabel.Location = New System.Drawing.Point(40, 48)
        Me.lblSELLTradeMsgColorLabel.Name = "lblSELLTradeMsgColorLabel"
        Me.lblSELLTradeMsgColorLabel.Size = New System.Drawing.Size(134, 13)
        Me.lblSELLTradeMsgColorLabel.SkipBackColorOverride = False
        Me.lblSELLTradeMsgColorLabel.SkipFontOverride = False
        Me.lblSELLTradeMsgColorLabel.SkipForeColorOverride = False
        Me.lblSELLTradeMsgColorLabel.TabIndex = 22
        Me.lblSELLTradeMsgColorLabel.Text = "Sell Trade Message Colour"
        Me.lblSELLTradeMsgColorLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSellConfirmMsgColor
        '
        Me.lblSellConfirmMsgColor.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.lblSellConfirmMsgColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSellConfirmMsgColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSellConfirmMsgColor.Location = New System.Drawing.Point(344, 48)
        Me.lblSellConfirmMsgColor.Name = "lblSellConfirmMsgColor"
        Me.lblSellConfirmMsgColor.Size = New System.Drawing.Size(40, 24)
        Me.lblSellConfirmMsgColor.TabIndex = 21
        Me.lblSellConfirmMsgColor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSellConfirmMsgColorLabel
        '
        Me.lblSellConfirmMsgColorLabel.AutoSize = True
        Me.lblSellConfirmMsgColorLabel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSellConfirmMsgColorLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSellConfirmMsgColorLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSellConfirmMsgColorLabel.Location = New System.Drawing.Point(40, 48)
        Me.lblSellConfirmMsgColorLabel.Name = "lblSellConfirmMsgColorLabel"
        Me.lblSellConfirmMsgColorLabel.Size = New System.Drawing.Size(164, 13)
        Me.lblSellConfirmMsgColorLabel.SkipBackColorOverride = False
        Me.lblSellConfirmMsgColorLabel.SkipFontOverride = False
        Me.lblSellConfirmMsgColorLabel.SkipForeColorOverride = False
        Me.lblSellConfirmMsgColorLabel.TabIndex = 20
        Me.lblSellConfirmMsgColorLabel.Text = "Sell Confirmation Message Colour"
        Me.lblSellConfirmMsgColorLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBuyConfirmMsgColor
        '
        Me.lblBuyConfirmMsgColor.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.lblBuyConfirmMsgColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBuyConfirmMsgColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBuyConfirmMsgColor.Location = New System.Drawing.Point(344, 16)
        Me.lblBuyConfirmMsgColor.Name = "lblBuyConfirmMsgColor"
        Me.lblBuyConfirmMsgColor.Size = New System.Drawing.Size(40, 24)
        Me.lblBuyConfirmMsgColor.TabIndex = 19
        Me.lblBuyConfirmMsgColor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSETInteractiveFont
        '
        Me.lblSETInteractiveFont.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.lblSETInteractiveFont.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSETInteractiveFont.Location = New System.Drawing.Point(351, 288)
        Me.lblSETInteractiveFont.Name = "lblSETInteractiveFont"
        Me.lblSETInteractiveFont.Size = New System.Drawing.Size(104, 24)
        Me.lblSETInteractiveFont.TabIndex = 18
        Me.lblSETInteractiveFont.Text = "Display Test"
        Me.lblSETInteractiveFont.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblBuyConfirmMsgColorLabel
        '
        Me.lblBuyConfirmMsgColorLabel.AutoSize = True
        Me.lblBuyConfirmMsgColorLabel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBuyConfirmMsgColorLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBuyConfirmMsgColorLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBuyConfirmMsgColorLabel.Location = New System.Drawing.Point(40, 16)
        Me.lblBuyConfirmMsgColorLabel.Name = "lblBuyConfirmMsgColorLabel"
        Me.lblBuyConfirmMsgColorLabel.Size = New System.Drawing.Size(168, 13)
        Me.lblBuyConfirmMsgColorLabel.SkipBackColorOverride = False
        Me.lblBuyConfirmMsgColorLabel.SkipFontOverride = False
        Me.lblBuyConfirmMsgColorLabel.SkipForeColorOverride = False
        Me.lblBuyConfirmMsgColorLabel.TabIndex = 17
        Me.lblBuyConfirmMsgColorLabel.Text = "Buy Confirmation  Message Colour"
        Me.lblBuyConfirmMsgColorLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblInteractiveFont
        '
        Me.lblInteractiveFont.AutoSize = True
        Me.lblInteractiveFont.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblInteractiveFont.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblInteractiveFont.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInteractiveFont.Location = New System.Drawing.Point(49, 288)
        Me.lblInteractiveFont.Name = "lblInteractiveFont"
        Me.lblInteractiveFont.Size = New System.Drawing.Size(127, 13)
        Me.lblInteractiveFont.SkipBackColorOverride = False
        Me.lblInteractiveFont.SkipFontOverride = False
        Me.lblInteractiveFont.SkipForeColorOverride = False
        Me.lblInteractiveFont.TabIndex = 16
        Me.lblInteractiveFont.Text = "Interactive Message Font"
        Me.lblInteractiveFont.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblArbitrageOrderFixedOrder
        '
        Me.lblArbitrageOrderFixedOrder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblArbitrageOrderFixedOrder.Location = New System.Drawing.Point(24, 72)
        Me.lblArbitrageOrderFixedOrder.Name = "lblArbitrageOrderFixedOrder"
        Me.lblArbitrageOrderFixedOrder.Size = New System.Drawing.Size(129, 16)
        Me.lblArbitrageOrderFixedOrder.TabIndex = 14
        Me.lblArbitrageOrderFixedOrder.Text = "OrderFixedVolumeValue"
        '
        'cboArbitrageOrderPrice
        '
        Me.cboArbitrageOrderPrice.BackColor = System.Drawing.Color.White
        Me.cboArbitrageOrderPrice.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboArbitrageOrderPrice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboArbitrageOrderPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboArbitrageOrderPrice.ForeColor = System.Drawing.Color.Black
        Me.cboArbitrageOrderPrice.IS_ReadOnly = False
        Me.cboArbitrageOrderPrice.Location = New System.Drawing.Point(160, 10)
        Me.cboArbitrageOrderPrice.Name = "cboArbitrageOrderPrice"
        Me.cboArbitrageOrderPrice.Size = New System.Drawing.Size(100, 21)
        Me.cboArbitrageOrderPrice.TabIndex = 12
        '
        'cboArbitrageOrderVolume
        '
        Me.cboArbitrageOrderVolume.BackColor = System.Drawing.Color.White
        Me.cboArbitrageOrderVolume.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboArbitrageOrderVolume.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboArbitrageOrderVolume.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboArbitrageOrderVolume.ForeColor = System.Drawing.Color.Black
        Me.cboArbitrageOrderVolume.IS_ReadOnly = False
        Me.cboArbitrageOrderVolume.Location = New System.Drawing.Point(160, 40)
        Me.cboArbitrageOrderVolume.Name = "cboArbitrageOrderVolume"
        Me.cboArbitrageOrderVolume.Size = New System.Drawing.Size(100, 21)
        Me.cboArbitrageOrderVolume.TabIndex = 12
        '
        'lblArbitrageOrderPrice
        '
        Me.lblArbitrageOrderPrice.AutoSize = True
        Me.lblArbitrageOrderPrice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblArbitrageOrderPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblArbitrageOrderPrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblArbitrageOrderPrice.Location = New System.Drawing.Point(24, 14)
        Me.lblArbitrageOrderPrice.Name = "lblArbitrageOrderPrice"
        Me.lblArbitrageOrderPrice.Size = New System.Drawing.Size(60, 13)
        Me.lblArbitrageOrderPrice.SkipBackColorOverride = False
        Me.lblArbitrageOrderPrice.SkipFontOverride = False
        Me.lblArbitrageOrderPrice.SkipForeColorOverride = False
        Me.lblArbitrageOrderPrice.TabIndex = 13
        Me.lblArbitrageOrderPrice.Text = "Order Price"
        '
        'lblArbitrageOrderValue
        '
        Me.lblArbitrageOrderValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblArbitrageOrderValue.Location = New System.Drawing.Point(24, 40)
        Me.lblArbitrageOrderValue.Name = "lblArbitrageOrderValue"
        Me.lblArbitrageOrderValue.Size = New System.Drawing.Size(104, 16)
        Me.lblArbitrageOrderValue.TabIndex = 13
        Me.lblArbitrageOrderValue.Text = "Order Volume"
        '
        'txtArbitrageOrderFixedVolumeValue
        '
        Me.txtArbitrageOrderFixedVolumeValue.BackColor = System.Drawing.Color.White
        Me.txtArbitrageOrderFixedVolumeValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtArbitrageOrderFixedVolumeValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtArbitrageOrderFixedVolumeValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtArbitrageOrderFixedVolumeValue.Location = New System.Drawing.Point(160, 72)
        Me.txtArbitrageOrderFixedVolumeValue.MaxLength = 8
        Me.txtArbitrageOrderFixedVolumeValue.Name = "txtArbitrageOrderFixedVolumeValue"
        Me.txtArbitrageOrderFixedVolumeValue.Size = New System.Drawing.Size(100, 20)
        Me.txtArbitrageOrderFixedVolumeValue.TabIndex = 6
        '
        'cboDefaultExchnage
        '
        Me.cboDefaultExchnage.BackColor = System.Drawing.Color.White
        Me.cboDefaultExchnage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDefaultExchnage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboDefaultExchnage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboDefaultExchnage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboDefaultExchnage.IS_ReadOnly = False
        Me.cboDefaultExchnage.Location = New System.Drawing.Point(168, 32)
        Me.cboDefaultExchnage.Name = "cboDefaultExchnage"
        Me.cboDefaultExchnage.Size = New System.Drawing.Size(100, 21)
        Me.cboDefaultExchnage.TabIndex = 1
        '
        'chkShowAdminPopUp
        '
        Me.chkShowAdminPopUp.BackColor = System.Drawing.SystemColors.Control
        Me.chkShowAdminPopUp.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkShowAdminPopUp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkShowAdminPopUp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkShowAdminPopUp.Location = New System.Drawing.Point(10, 209)
        Me.chkShowAdminPopUp.Name = "chkShowAdminPopUp"
        Me.chkShowAdminPopUp.Size = New System.Drawing.Size(264, 20)
        Me.chkShowAdminPopUp.SkipBackColorOverride = False
        Me.chkShowAdminPopUp.SkipFontOverride = False
        Me.chkShowAdminPopUp.SkipForeColorOverride = False
        Me.chkShowAdminPopUp.TabIndex = 14
        Me.chkShowAdminPopUp.Text = "Show Admin PopUps"
        Me.chkShowAdminPopUp.UseVisualStyleBackColor = False
        '
        'txtMaxOrderValue
        '
        Me.txtMaxOrderValue.BackColor = System.Drawing.Color.White
        Me.txtMaxOrderValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMaxOrderValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMaxOrderValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMaxOrderValue.Location = New System.Drawing.Point(144, 33)
        Me.txtMaxOrderValue.MaxLength = 12
        Me.txtMaxOrderValue.Name = "txtMaxOrderValue"
        Me.txtMaxOrderValue.Size = New System.Drawing.Size(100, 20)
        Me.txtMaxOrderValue.TabIndex = 1
        '
        'lblDefaultExchange
        '
        Me.lblDefaultExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDefaultExchange.Location = New System.Drawing.Point(8, 32)
        Me.lblDefaultExchange.Name = "lblDefaultExchange"
        Me.lblDefaultExchange.Size = New System.Drawing.Size(104, 14)
        Me.lblDefaultExchange.TabIndex = 13
        Me.lblDefaultExchange.Text = "Default Exchange"
        '
        'lblMaxOrderQty
        '
        Me.lblMaxOrderQty.AutoSize = True
        Me.lblMaxOrderQty.BackColor = System.Drawing.SystemColors.Control
        Me.lblMaxOrderQty.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMaxOrderQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMaxOrderQty.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMaxOrderQty.Location = New System.Drawing.Point(8, 11)
        Me.lblMaxOrderQty.Name = "lblMaxOrderQty"
        Me.lblMaxOrderQty.Size = New System.Drawing.Size(122, 13)
        Me.lblMaxOrderQty.SkipBackColorOverride = False
        Me.lblMaxOrderQty.SkipFontOverride = False
        Me.lblMaxOrderQty.SkipForeColorOverride = False
        Me.lblMaxOrderQty.TabIndex = 5
        Me.lblMaxOrderQty.Text = "Maximum Order Quantity"
        '
        'lblMaxOrderValue
        '
        Me.lblMaxOrderValue.AutoSize = True
        Me.lblMaxOrderValue.BackColor = System.Drawing.SystemColors.Control
        Me.lblMaxOrderValue.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMaxOrderValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMaxOrderValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMaxOrderValue.Location = New System.Drawing.Point(8, 33)
        Me.lblMaxOrderValue.Name = "lblMaxOrderValue"
        Me.lblMaxOrderValue.Size = New System.Drawing.Size(110, 13)
        Me.lblMaxOrderValue.SkipBackColorOverride = False
        Me.lblMaxOrderValue.SkipFontOverride = False
        Me.lblMaxOrderValue.SkipForeColorOverride = False
        Me.lblMaxOrderValue.TabIndex = 7
        Me.lblMaxOrderValue.Text = "Maximum Order Value"
        '
        'chkDoNotCloseMWonLock
        '
        Me.chkDoNotCloseMWonLock.BackColor = System.Drawing.SystemColors.Control
        Me.chkDoNotCloseMWonLock.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkDoNotCloseMWonLock.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkDoNotCloseMWonLock.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDoNotCloseMWonLock.Location = New System.Drawing.Point(10, 129)
        Me.chkDoNotCloseMWonLock.Name = "chkDoNotCloseMWonLock"
        Me.chkDoNotCloseMWonLock.Size = New System.Drawing.Size(264, 17)
        Me.chkDoNotCloseMWonLock.SkipBackColorOverride = False
        Me.chkDoNotCloseMWonLock.SkipFontOverride = False
        Me.chkDoNotCloseMWonLock.SkipForeColorOverride = False
        Me.chkDoNotCloseMWonLock.TabIndex = 6
        Me.chkDoNotCloseMWonLock.Text = "Do Not Close MW on Terminal Lock"
        Me.chkDoNotCloseMWonLock.UseVisualStyleBackColor = False
        '
        'chkSaveWindowsLocationAndState
        '
        Me.chkSaveWindowsLocationAndState.BackColor = System.Drawing.SystemColors.Control
        Me.chkSaveWindowsLocationAndState.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkSaveWindowsLocationAndState.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkSaveWindowsLocationAndState.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSaveWindowsLocationAndState.Location = New System.Drawing.Point(10, 252)
        Me.chkSaveWindowsLocationAndState.Name = "chkSaveWindowsLocationAndState"
        Me.chkSaveWindowsLocationAndState.Size = New System.Drawing.Size(264, 20)
        Me.chkSaveWindowsLocationAndState.SkipBackColorOverride = False
        Me.chkSaveWindowsLocationAndState.SkipFontOverride = False
        Me.chkSaveWindowsLocationAndState.SkipForeColorOverride = False
        Me.chkSaveWindowsLocationAndState.TabIndex = 8
        Me.chkSaveWindowsLocationAndState.Text = "Save Windows Location and State"
        Me.chkSaveWindowsLocationAndState.UseVisualStyleBackColor = False
        '
        'txtMaxOrderQuantity
        '
        Me.txtMaxOrderQuantity.BackColor = System.Drawing.Color.White
        Me.txtMaxOrderQuantity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMaxOrderQuantity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMaxOrderQuantity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMaxOrderQuantity.Location = New System.Drawing.Point(144, 11)
        Me.txtMaxOrderQuantity.MaxLength = 8
        Me.txtMaxOrderQuantity.Name = "txtMaxOrderQuantity"
        Me.txtMaxOrderQuantity.Size = New System.Drawing.Size(100, 20)
        Me.txtMaxOrderQuantity.TabIndex = 0
        '
        'chkShowDownloadScriptsWarningOnLogin
        '
        Me.chkShowDownloadScriptsWarningOnLogin.BackColor = System.Drawing.SystemColors.Control
        Me.chkShowDownloadScriptsWarningOnLogin.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkShowDownloadScriptsWarningOnLogin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkShowDownloadScriptsWarningOnLogin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkShowDownloadScriptsWarningOnLogin.Location = New System.Drawing.Point(589, 50)
        Me.chkShowDownloadScriptsWarningOnLogin.Name = "chkShowDownloadScriptsWarningOnLogin"
        Me.chkShowDownloadScriptsWarningOnLogin.Size = New System.Drawing.Size(264, 22)
        Me.chkShowDownloadScriptsWarningOnLogin.SkipBackColorOverride = False
        Me.chkShowDownloadScriptsWarningOnLogin.SkipFontOverride = False
        Me.chkShowDownloadScriptsWarningOnLogin.SkipForeColorOverride = False
        Me.chkShowDownloadScriptsWarningOnLogin.TabIndex = 0
        Me.chkShowDownloadScriptsWarningOnLogin.Text = "Auto Download Script Master On StartUP"
        Me.chkShowDownloadScriptsWarningOnLogin.UseVisualStyleBackColor = False
        Me.chkShowDownloadScriptsWarningOnLogin.Visible = False
        '
        'lblBUYTradeMsgColorLabel
        '
        Me.lblBUYTradeMsgColorLabel.AutoSize = True
        Me.lblBUYTradeMsgColorLabel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBUYTradeMsgColorLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBUYTradeMsgColorLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBUYTradeMsgColorLabel.Location = New System.Drawing.Point(40, 17)
        Me.lblBUYTradeMsgColorLabel.Name = "lblBUYTradeMsgColorLabel"
        Me.lblBUYTradeMsgColorLabel.Size = New System.Drawing.Size(135, 13)
        Me.lblBUYTradeMsgColorLabel.SkipBackColorOverride = False
        Me.lblBUYTradeMsgColorLabel.SkipFontOverride = False
        Me.lblBUYTradeMsgColorLabel.SkipForeColorOverride = False
        Me.lblBUYTradeMsgColorLabel.TabIndex = 18
        Me.lblBUYTradeMsgColorLabel.Text = "Buy Trade Message Colour"
        Me.lblBUYTradeMsgColorLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSellTradeMsgColor
        '
        Me.lblSellTradeMsgColor.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.lblSellTradeMsgColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSellTradeMsgColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSellTradeMsgColor.Location = New System.Drawing.Point(344, 48)
        Me.lblSellTradeMsgColor.Name = "lblSellTradeMsgColor"
        Me.lblSellTradeMsgColor.Size = New System.Drawing.Size(40, 24)
        Me.lblSellTradeMsgColor.TabIndex = 22
        Me.lblSellTradeMsgColor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tabUserSettings
        '
        Me.tabUserSettings.Active = True
        Me.tabUserSettings.BackColor = System.Drawing.SystemColors.Control
        Me.tabUserSettings.Controls.Add(Me.tapOrderSettings)
        Me.tabUserSettings.Controls.Add(Me.tapConnectionSettings)
        Me.tabUserSettings.Controls.Add(Me.tapGeneral)
        Me.tabUserSettings.Controls.Add(Me.tapMBPColor)
        Me.tabUserSettings.Controls.Add(Me.tapMWColorSettings)
        Me.tabUserSettings.Controls.Add(Me.tapListColourSettings)
        Me.tabUserSettings.Controls.Add(Me.tapMessageColor)
        Me.tabUserSettings.Controls.Add(Me.tapArbitrage)
        Me.tabUserSettings.Dock = System.Windows.Forms.DockStyle.Top
        Me.tabUserSettings.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
        Me.tabUserSettings.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.tabUserSettings.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tabUserSettings.HotTrack = True
        Me.tabUserSettings.ItemSize = New System.Drawing.Size(0, 26)
        Me.tabUserSettings.Location = New System.Drawing.Point(0, 0)
        Me.tabUserSettings.Multiline = True
        Me.tabUserSettings.Name = "tabUserSettings"
        Me.tabUserSettings.SelectedIndex = 0
        Me.tabUserSettings.Size = New System.Drawing.Size(634, 453)
        Me.tabUserSettings.TabIndex = 17
        Me.tabUserSettings.TabTextAlignment = System.Drawing.StringAlignment.Near
        '
        'tapOrderSettings
        '
        Me.tapOrderSettings.BackColor = System.Drawing.SystemColors.Control
        Me.tapOrderSettings.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tapOrderSettings.Controls.Add(Me.chkRowSelectionChangeOnAR)
        Me.tapOrderSettings.Controls.Add(Me.chkDownloadAllTradesOnQuery)
        Me.tapOrderSettings.Controls.Add(Me.chkFasmineLixtry)
        Me.tapOrderSettings.Controls.Add(Me.chkBeepOnTrigger)
        Me.tapOrderSettings.Controls.Add(Me.chkBbeepOnOrder)
        Me.tapOrderSettings.Controls.Add(Me.btnScripWise)
        Me.tapOrderSettings.Controls.Add(Me.txtOrdAccPrefix)
        Me.tapOrderSettings.Controls.Add(Me.chkOrdAccPrefix)
        Me.tapOrderSettings.Controls.Add(Me.grpOrderConfirmation)
        Me.tapOrderSettings.Controls.Add(Me.grpOrderBounds)
        Me.tapOrderSettings.Controls.Add(Me.grpDefaultValues)
        Me.tapOrderSettings.Controls.Add(Me.lblFocusSetOnControl)
        Me.tapOrderSettings.Controls.Add(Me.cboOrderEntryControls)
        Me.tapOrderSettings.Controls.Add(Me.txtTickerNoOfPanels)
        Me.tapOrderSettings.Controls.Add(Me.lblTickerNoofPanelsLab)
        Me.tapOrderSettings.Controls.Add(Me.chkShowTradeTicker)
        Me.tapOrderSettings.Controls.Add(Me.chkBeepOnTrade)
        Me.tapOrderSettings.Controls.Add(Me.chkRetainClient)
        Me.tapOrderSettings.Controls.Add(Me.lblOrdRetentionStatus)
        Me.tapOrderSettings.Controls.Add(Me.cboOrdRetentionStatus)
        Me.tapOrderSettings.Controls.Add(Me.chkShowSymbolColor)
        Me.tapOrderSettings.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tapOrderSettings.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tapOrderSettings.Location = New System.Drawing.Point(4, 56)
        Me.tapOrderSettings.MyText = "Order Settings   "
        Me.tapOrderSettings.Name = "tapOrderSettings"
        Me.tapOrderSettings.ShowCloseButton = False
        Me.tapOrderSettings.Size = New System.Drawing.Size(626, 393)
        Me.tapOrderSettings.TabIndex = 0
        Me.tapOrderSettings.Text = "Order Settings   "
        '
        'chkRowSelectionChangeOnAR
        '
        Me.chkRowSelectionChangeOnAR.BackColor = System.Drawing.SystemColors.Control
        Me.chkRowSelectionChangeOnAR.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkRowSelectionChangeOnAR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkRowSelectionChangeOnAR.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkRowSelectionChangeOnAR.Location = New System.Drawing.Point(15, 352)
        Me.chkRowSelectionChangeOnAR.Name = "chkRowSelectionChangeOnAR"
        Me.chkRowSelectionChangeOnAR.Size = New System.Drawing.Size(233, 19)
        Me.chkRowSelectionChangeOnAR.SkipBackColorOverride = False
        Me.chkRowSelectionChangeOnAR.SkipFontOverride = False
        Me.chkRowSelectionChangeOnAR.SkipForeColorOverride = False
        Me.chkRowSelectionChangeOnAR.TabIndex = 49
        Me.chkRowSelectionChangeOnAR.Text = "RowSelectionChangeOnAutoRefresh"
        Me.chkRowSelectionChangeOnAR.UseVisualStyleBackColor = False
        '
        'chkDownloadAllTradesOnQuery
        '
        Me.chkDownloadAllTradesOnQuery.BackColor = System.Drawing.SystemColors.Control
        Me.chkDownloadAllTradesOnQuery.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkDownloadAllTradesOnQuery.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkDownloadAllTradesOnQuery.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDownloadAllTradesOnQuery.Location = New System.Drawing.Point(369, 327)
        Me.chkDownloadAllTradesOnQuery.Name = "chkDownloadAllTradesOnQuery"
        Me.chkDownloadAllTradesOnQuery.Size = New System.Drawing.Size(179, 16)
        Me.chkDownloadAllTradesOnQuery.SkipBackColorOverride = False
        Me.chkDownloadAllTradesOnQuery.SkipFontOverride = False
        Me.chkDownloadAllTradesOnQuery.SkipForeColorOverride = False
        Me.chkDownloadAllTradesOnQuery.TabIndex = 48
        Me.chkDownloadAllTradesOnQuery.Text = "Download Full Trades On Query "
        Me.chkDownloadAllTradesOnQuery.UseVisualStyleBackColor = False
        '
        'chkFasmineLixtry
        '
        Me.chkFasmineLixtry.BackColor = System.Drawing.SystemColors.Control
        Me.chkFasmineLixtry.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkFasmineLixtry.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkFasmineLixtry.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFasmineLixtry.Location = New System.Drawing.Point(280, 282)
        Me.chkFasmineLixtry.Name = "chkFasmineLixtry"
        Me.chkFasmineLixtry.Size = New System.Drawing.Size(137, 17)
        Me.chkFasmineLixtry.SkipBackColorOverride = False
        Me.chkFasmineLixtry.SkipFontOverride = False
        Me.chkFasmineLixtry.SkipForeColorOverride = False
        Me.chkFasmineLixtry.TabIndex = 46
        Me.chkFasmineLixtry.Text = "Show Fast Order Entry"
        Me.chkFasmineLixtry.UseVisualStyleBackColor = False
        '
        'chkBeepOnTrigger
        '
        Me.chkBeepOnTrigger.BackColor = System.Drawing.SystemColors.Control
        Me.chkBeepOnTrigger.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkBeepOnTrigger.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkBeepOnTrigger.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkBeepOnTrigger.Location = New System.Drawing.Point(425, 304)
        Me.chkBeepOnTrigger.Name = "chkBeepOnTrigger"
        Me.chkBeepOnTrigger.Size = New System.Drawing.Size(123, 17)
        Me.chkBeepOnTrigger.SkipBackColorOverride = False
        Me.chkBeepOnTrigger.SkipFontOverride = False
        Me.chkBeepOnTrigger.SkipForeColorOverride = False
        Me.chkBeepOnTrigger.TabIndex = 10
        Me.chkBeepOnTrigger.Text = "Beep On Trigger"
        Me.chkBeepOnTrigger.UseVisualStyleBackColor = False
        '
        'chkBbeepOnOrder
        '
        Me.chkBbeepOnOrder.BackColor = System.Drawing.SystemColors.Control
        Me.chkBbeepOnOrder.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkBbeepOnOrder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkBbeepOnOrder.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkBbeepOnOrder.Location = New System.Drawing.Point(280, 305)
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
    End Sub

End Class
