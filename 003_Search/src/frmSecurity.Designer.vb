' The layout of the security master screen: its declared controls, the search on the left and one
' tab page each for the security, its NSE details and its ZALVITRO details.
Partial Class frmSecurity

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.pnlFindSecurity = New GUI.cmpPanel()
        Me.tabSecurity = New GUI.cmpTabControl()
        Me.pnlFind = New GUI.cmpPanel()
        Me.txtCompanyName = New GUI.cmpTextbox()
        Me.txtSymbol = New GUI.AutoCompleteTextBox()
        Me.btnFind = New GUI.cmpButton()
        Me.tapSecurity = New GUI.cmpTabPage()
        Me.tapNSESecurity = New GUI.cmpTabPage()
        Me.tapZALVITROSecurity = New GUI.cmpTabPage()
        Me.btnFindSymbol = New GUI.cmpButton()
        Me.dtpSCField2 = New System.Windows.Forms.DateTimePicker()
        Me.txtSCField1 = New GUI.cmpTextbox()
        Me.txtSCField4 = New GUI.cmpTextbox()
        Me.txtSCField3 = New GUI.cmpTextbox()
        Me.txtSCSeries = New GUI.cmpTextbox()
        Me.txtSCBuyBack = New GUI.cmpTextbox()
        Me.txtSCCompanyName = New GUI.cmpTextbox()
        Me.txtSCCorporateAction = New GUI.cmpTextbox()
        Me.txtSCSymbol = New GUI.cmpTextbox()
        Me.lblSCField4 = New GUI.cmpLabel()
        Me.lblSCField3 = New GUI.cmpLabel()
        Me.lblSCField2 = New GUI.cmpLabel()
        Me.lblSCField1 = New GUI.cmpLabel()
        Me.lblEndDate = New GUI.cmpLabel()
        Me.lblStartDate = New GUI.cmpLabel()
        Me.grpSCPermissions = New GUI.cmpGroupBox()
        Me.chkModificationAllowed = New GUI.cmpCheckbox()
        Me.chkSquareOffAllowed = New GUI.cmpCheckbox()
        Me.chkSellAllowed = New GUI.cmpCheckbox()
        Me.chkBuyAllowed = New GUI.cmpCheckbox()
        Me.chkCancellationAllowed = New GUI.cmpCheckbox()
        Me.lblBuyBack = New GUI.cmpLabel()
        Me.lblCorporateAction = New GUI.cmpLabel()
        Me.lblSCSeries = New GUI.cmpLabel()
        Me.lblSCSymbol = New GUI.cmpLabel()
        Me.dtpSCCAEndDate = New System.Windows.Forms.DateTimePicker()
        Me.dtpSCCAStartDate = New System.Windows.Forms.DateTimePicker()
        Me.lblSecCompanyName = New GUI.cmpLabel()
        Me.btnEditSecurity = New GUI.cmpButton()
        Me.btnAddSecurity = New GUI.cmpButton()
        Me.txtSeries = New GUI.cmpTextbox()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.btnGetSelectedSecurity = New GUI.cmpButton()
        Me.btnClearAll = New GUI.cmpButton()
        Me.btnSaveSecurity = New GUI.cmpButton()
        Me.btnCancelSecurity = New GUI.cmpButton()
        Me.txtNSCFIELD2 = New GUI.cmpTextbox()
        Me.chkNSCFaceValue = New GUI.cmpCheckbox()
        Me.chkNSCEGM = New GUI.cmpCheckbox()
        Me.chkNSCAGM = New GUI.cmpCheckbox()
        Me.chkNSCInterest = New GUI.cmpCheckbox()
        Me.chkNSCBonus = New GUI.cmpCheckbox()
        Me.chkNSCRights = New GUI.cmpCheckbox()
        Me.chkNSCDividend = New GUI.cmpCheckbox()
        Me.chkNSCParticipateInIndex = New GUI.cmpCheckbox()
        Me.chkNSCAuctionEligibility = New GUI.cmpCheckbox()
        Me.chkNSCSpotEligibility = New GUI.cmpCheckbox()
        Me.chkNSCOddlotEligibility = New GUI.cmpCheckbox()
        Me.chkNSCNormalEligibility = New GUI.cmpCheckbox()
        Me.chkNSCDeleteFlag = New GUI.cmpCheckbox()
        Me.txtNSCFIELD1 = New GUI.cmpTextbox()
        Me.txtNSCFIELD3 = New GUI.cmpTextbox()
        Me.txtNSCSCID = New GUI.cmpTextbox()
        Me.txtNSCFIELD4 = New GUI.cmpTextbox()
        Me.txtNSCRemarks = New GUI.cmpTextbox()
        Me.txtNSCEligibilityIndicators = New GUI.cmpTextbox()
        Me.txtNSCIssueRate = New GUI.cmpTextbox()
        Me.txtNSCInterestPayment = New GUI.cmpTextbox()
        Me.txtNSCBoardLotQuantity = New GUI.cmpTextbox()
        Me.txtNSCName = New GUI.cmpTextbox()
        Me.txtNSCIssuedCapital = New GUI.cmpTextbox()
        Me.txtNSCFreezePercent = New GUI.cmpTextbox()
        Me.txtNSCAuctionStatus = New GUI.cmpTextbox()
        Me.txtNSCTickSize = New GUI.cmpTextbox()
        Me.txtNSCCreditRating = New GUI.cmpTextbox()
        Me.txtNSCNormalStatus = New GUI.cmpTextbox()
        Me.txtNSCSymbol = New GUI.cmpTextbox()
        Me.txtNSCOddlotStatus = New GUI.cmpTextbox()
        Me.txtNSCSpotStatus = New GUI.cmpTextbox()
        Me.txtNSCPurpose = New GUI.cmpTextbox()
        Me.txtNSCWarningPercent = New GUI.cmpTextbox()
        Me.txtNSCToken = New GUI.cmpTextbox()
        Me.chkNSCMinimumFill = New GUI.cmpCheckbox()
        Me.chkNSCAON = New GUI.cmpCheckbox()
        Me.cboNSCInstrumentType = New GUI.cmpButton()
        Me.lblNSCPurpose = New GUI.cmpLabel()
        Me.lblNSCToken = New GUI.cmpLabel()
        Me.lblNSCSymbol = New GUI.cmpLabel()
        Me.lblNSCSeries = New GUI.cmpLabel()
        Me.lblNSCInstrumentType = New GUI.cmpLabel()
        Me.lblNSCPermittedToTrade = New GUI.cmpLabel()
        Me.lblNSCIssuedCapital = New GUI.cmpLabel()
        Me.lblNSCWarningPercent = New GUI.cmpLabel()
        Me.lblNSCFreezePercent = New GUI.cmpLabel()
        Me.lblNSCCreditRating = New GUI.cmpLabel()
        Me.lblNSCNormalStatus = New GUI.cmpLabel()
        Me.lblNSCOddlotStatus = New GUI.cmpLabel()
        Me.lblNSCSpotStatus = New GUI.cmpLabel()
        Me.lblNSCAuctionStatus = New GUI.cmpLabel()
        Me.lblNSCIssueRate = New GUI.cmpLabel()
        Me.lblNSCIssueStartDate = New GUI.cmpLabel()
        Me.lblNSCInterestPayment = New GUI.cmpLabel()
        Me.lblNSCIssueMaturityDate = New GUI.cmpLabel()
        Me.lblNSCBoardLotQuantity = New GUI.cmpLabel()
        Me.lblNSCTickSize = New GUI.cmpLabel()
        Me.lblNSCName = New GUI.cmpLabel()
        Me.lblNSCListingDate = New GUI.cmpLabel()
        Me.lblNSCExpulsionDate = New GUI.cmpLabel()
        Me.lblNSCReAdmissionDate = New GUI.cmpLabel()
        Me.lblNSCRecordDate = New GUI.cmpLabel()
        Me.lblNSCExpiryDate = New GUI.cmpLabel()
        Me.lblNSCNoDeliveryStartDate = New GUI.cmpLabel()
        Me.lblNSCNoDeliveryEndDate = New GUI.cmpLabel()
        Me.lblNSCEligibilityIndicators = New GUI.cmpLabel()
        Me.lblNSCBookClosureStartDate = New GUI.cmpLabel()
        Me.lblNSCBookClosureEndDate = New GUI.cmpLabel()
        Me.lblNSCRemarks = New GUI.cmpLabel()
        Me.lblNSCSCID = New GUI.cmpLabel()
        Me.lblNSCFIELD1 = New GUI.cmpLabel()
        Me.lblNSCFIELD2 = New GUI.cmpLabel()
        Me.lblNSCFIELD3 = New GUI.cmpLabel()
        Me.lblNSCFIELD4 = New GUI.cmpLabel()
        Me.lblBSCSpotEndDate = New GUI.cmpLabel()
        Me.lblBSCSpotStartDate = New GUI.cmpLabel()
        Me.lblBSCNonDisclosureEndDate = New GUI.cmpLabel()
        Me.lblBSCNonDisclosureStartDate = New GUI.cmpLabel()
        Me.txtBSCFIELD4 = New GUI.cmpTextbox()
        Me.txtBSCFIELD3 = New GUI.cmpTextbox()
        Me.txtBSCFIELD2 = New GUI.cmpTextbox()
        Me.lblBSCFIELD4 = New GUI.cmpLabel()
        Me.lblBSCFIELD3 = New GUI.cmpLabel()
        Me.lblBSCFIELD2 = New GUI.cmpLabel()
        Me.lblBSCFaceValue = New GUI.cmpLabel()
        Me.lblBSCRating = New GUI.cmpLabel()
        Me.lblBSCRecordDate = New GUI.cmpLabel()
        Me.lblBSCBookClosureEndDate = New GUI.cmpLabel()
        Me.lblBSCBookClosureStartDate = New GUI.cmpLabel()
        Me.lblBSCDividendFinancialYear = New GUI.cmpLabel()
        Me.lblBSCISIN = New GUI.cmpLabel()
        Me.lblBSCExDateD = New GUI.cmpLabel()
        Me.lblBSCExDateB = New GUI.cmpLabel()
        Me.lblBSCExDateR = New GUI.cmpLabel()
        Me.lblBSCBitWiseInfo = New GUI.cmpLabel()
        Me.lblBSCSellSpecificationMargin = New GUI.cmpLabel()
        Me.lblBSCBuySpecificationMargin = New GUI.cmpLabel()
        Me.lblBSCGroupName = New GUI.cmpLabel()
        Me.lblBSCScriptName = New GUI.cmpLabel()
        Me.lblBSCSciptId = New GUI.cmpLabel()
        Me.lblBSCAdditionalVolatilitySellMargin = New GUI.cmpLabel()
        Me.lblBSCAdditionalVolatilityBuyMargin = New GUI.cmpLabel()
        Me.lblBSCBoardLot = New GUI.cmpLabel()
        Me.lblBSCScripCode = New GUI.cmpLabel()
        Me.lblBSCFIELD1 = New GUI.cmpLabel()
        Me.txtBSCFaceValue = New GUI.cmpTextbox()
        Me.txtBSCRating = New GUI.cmpTextbox()
        Me.txtBSCDividendFinancialYear = New GUI.cmpTextbox()
        Me.txtBSCISIN = New GUI.cmpTextbox()
        Me.txtBSCExDateD = New GUI.cmpTextbox()
        Me.txtBSCExDateB = New GUI.cmpTextbox()
        Me.txtBSCExDateR = New GUI.cmpTextbox()
        Me.txtBSCBitWiseInfo = New GUI.cmpTextbox()
        Me.txtBSCDividend = New GUI.cmpTextbox()
        Me.txtBSCSellSpecificationMargin = New GUI.cmpTextbox()
        Me.txtBSCBuySpecificationMargin = New GUI.cmpTextbox()
        Me.txtBSCGroupName = New GUI.cmpTextbox()
        Me.txtBSCScriptName = New GUI.cmpTextbox()
        Me.txtBSCAdditionalVolatilitySellMargin = New GUI.cmpTextbox()
        Me.txtBSCAdditionalVolatilityBuyMargin = New GUI.cmpTextbox()
        Me.txtBSCBoardLot = New GUI.cmpTextbox()
        Me.txtBSCScripCode = New GUI.cmpTextbox()
        Me.txtBSCFIELD1 = New GUI.cmpTextbox()
        Me.chkBSCSuspendedStatus = New GUI.cmpCheckbox()
        Me.chkBSCNonDisclosureFlag = New GUI.cmpCheckbox()
        Me.chkBSCAdditionalVolatilityFlag = New GUI.cmpCheckbox()
        Me.chkBSCBroadCast = New GUI.cmpCheckbox()
        Me.chkBSCBuyMarginFlag = New GUI.cmpCheckbox()
        Me.chkBSCSellMarginFlag = New GUI.cmpCheckbox()
        Me.btnZALVITROMapping = New GUI.cmpLabel()
        Me.lblSeries = New GUI.cmpLabel()
        Me.lvwSecurity = New System.Windows.Forms.ListView()
        Me.lblSymbol = New GUI.cmpLabel()
        Me.lblCompanyName = New GUI.cmpLabel()
        Me.btnClose = New GUI.cmpButton()
        Me.txtSCID = New GUI.cmpTextbox()
        Me.txtSCROWSTATE = New GUI.cmpTextbox()
        Me.lblMandatory = New GUI.cmpLabel()
        Me.txtNSCSeries = New GUI.cmpTextbox()
        Me.txtNSCPermittedToTrade = New GUI.cmpTextbox()
        Me.txtNSCIssueStartDate = New GUI.cmpTextbox()
        Me.txtNSCIssueMaturityDate = New GUI.cmpTextbox()
        Me.txtNSCListingDate = New GUI.cmpTextbox()
        Me.txtNSCReAdmissionDate = New GUI.cmpTextbox()
        Me.txtNSCExpiryDate = New GUI.cmpTextbox()
        Me.txtNSCNoDeliveryEndDate = New GUI.cmpTextbox()
        Me.txtNSCBookClosureStartDate = New GUI.cmpTextbox()
        Me.txtNSCBookClosureEndDate = New GUI.cmpTextbox()
        Me.txtNSCNoDeliveryStartDate = New GUI.cmpTextbox()
        Me.txtNSCRecordDate = New GUI.cmpTextbox()
        Me.txtNSCExpulsionDate = New GUI.cmpTextbox()
        Me.txtBSCNonDisclosureStartDate = New GUI.cmpTextbox()
        Me.txtBSCSpotEndDate = New GUI.cmpTextbox()
        Me.txtBSCBookClosureStartDate = New GUI.cmpTextbox()
        Me.txtBSCRecordDate = New GUI.cmpTextbox()
        Me.txtBSCBookClosureEndDate = New GUI.cmpTextbox()
        Me.txtBSCSpotStartDate = New GUI.cmpTextbox()
        Me.txtBSCNonDisclosureEndDate = New GUI.cmpTextbox()
        Me.txtBSCScriptId = New GUI.cmpTextbox()
        Me.lblNSCFaceValue = New GUI.cmpLabel()
        Me.txtNSCFaceValue = New GUI.cmpTextbox()
        Me.txtNSCInstrumentType = New GUI.cmpTextbox()
        Me.pnlAllControls = New GUI.cmpPanel()
        Me.pnlAllControls.SuspendLayout()
        Me.tabSecurity.SuspendLayout()
        Me.tapSecurity.SuspendLayout()
        Me.tapNSESecurity.SuspendLayout()
        Me.tapZALVITROSecurity.SuspendLayout()
        Me.pnlFindSecurity.SuspendLayout()
        Me.pnlFind.SuspendLayout()
        Me.grpSCPermissions.SuspendLayout()
        Me.SuspendLayout()
        Me.lblSymbol.Name = "lblSymbol"
        Me.lblSymbol.Location = New System.Drawing.Point(8, 11)
        Me.lblSymbol.AutoSize = True
        Me.lblSymbol.Text = "Symbol"
        Me.pnlFind.Controls.Add(Me.lblSymbol)
        Me.txtSymbol.Name = "txtSymbol"
        Me.txtSymbol.Location = New System.Drawing.Point(100, 8)
        Me.txtSymbol.Size = New System.Drawing.Size(135, 20)
        Me.pnlFind.Controls.Add(Me.txtSymbol)
        Me.lblSeries.Name = "lblSeries"
        Me.lblSeries.Location = New System.Drawing.Point(8, 37)
        Me.lblSeries.AutoSize = True
        Me.lblSeries.Text = "Series"
        Me.pnlFind.Controls.Add(Me.lblSeries)
        Me.txtSeries.Name = "txtSeries"
        Me.txtSeries.Location = New System.Drawing.Point(100, 34)
        Me.txtSeries.Size = New System.Drawing.Size(135, 20)
        Me.pnlFind.Controls.Add(Me.txtSeries)
        Me.lblCompanyName.Name = "lblCompanyName"
        Me.lblCompanyName.Location = New System.Drawing.Point(8, 63)
        Me.lblCompanyName.AutoSize = True
        Me.lblCompanyName.Text = "Company Name"
        Me.pnlFind.Controls.Add(Me.lblCompanyName)
        Me.txtCompanyName.Name = "txtCompanyName"
        Me.txtCompanyName.Location = New System.Drawing.Point(100, 60)
        Me.txtCompanyName.Size = New System.Drawing.Size(135, 20)
        Me.pnlFind.Controls.Add(Me.txtCompanyName)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.Location = New System.Drawing.Point(8, 86)
        Me.btnFind.Size = New System.Drawing.Size(72, 24)
        Me.btnFind.Text = "&Find"
        Me.pnlFind.Controls.Add(Me.btnFind)
        Me.btnFindSymbol.Name = "btnFindSymbol"
        Me.btnFindSymbol.Location = New System.Drawing.Point(86, 86)
        Me.btnFindSymbol.Size = New System.Drawing.Size(72, 24)
        Me.btnFindSymbol.Text = "&Symbols"
        Me.pnlFind.Controls.Add(Me.btnFindSymbol)
        Me.btnClearAll.Name = "btnClearAll"
        Me.btnClearAll.Location = New System.Drawing.Point(164, 86)
        Me.btnClearAll.Size = New System.Drawing.Size(72, 24)
        Me.btnClearAll.Text = "&Clear"
        Me.pnlFind.Controls.Add(Me.btnClearAll)
        Me.btnGetSelectedSecurity.Name = "btnGetSelectedSecurity"
        Me.btnGetSelectedSecurity.Location = New System.Drawing.Point(8, 116)
        Me.btnGetSelectedSecurity.Size = New System.Drawing.Size(150, 24)
        Me.btnGetSelectedSecurity.Text = "&Get Details"
        Me.pnlFind.Controls.Add(Me.btnGetSelectedSecurity)
        Me.pnlFind.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFind.Size = New System.Drawing.Size(245, 150)
        Me.pnlFind.Name = "pnlFind"
        Me.lvwSecurity.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwSecurity.FullRowSelect = True
        Me.lvwSecurity.HideSelection = False
        Me.lvwSecurity.MultiSelect = False
        Me.lvwSecurity.View = System.Windows.Forms.View.Details
        Me.lvwSecurity.Name = "lvwSecurity"
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Splitter1.Name = "Splitter1"
        Me.pnlFindSecurity.Controls.Add(Me.lvwSecurity)
        Me.pnlFindSecurity.Controls.Add(Me.Splitter1)
        Me.pnlFindSecurity.Controls.Add(Me.pnlFind)
        Me.pnlFindSecurity.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlFindSecurity.Size = New System.Drawing.Size(245, 560)
        Me.pnlFindSecurity.Name = "pnlFindSecurity"
        Me.chkBuyAllowed.Name = "chkBuyAllowed"
        Me.chkBuyAllowed.Location = New System.Drawing.Point(10, 18)
        Me.chkBuyAllowed.AutoSize = True
        Me.chkBuyAllowed.Text = "Buy Allowed"
        Me.grpSCPermissions.Controls.Add(Me.chkBuyAllowed)
        Me.chkSellAllowed.Name = "chkSellAllowed"
        Me.chkSellAllowed.Location = New System.Drawing.Point(10, 40)
        Me.chkSellAllowed.AutoSize = True
        Me.chkSellAllowed.Text = "Sell Allowed"
        Me.grpSCPermissions.Controls.Add(Me.chkSellAllowed)
        Me.chkSquareOffAllowed.Name = "chkSquareOffAllowed"
        Me.chkSquareOffAllowed.Location = New System.Drawing.Point(10, 62)
        Me.chkSquareOffAllowed.AutoSize = True
        Me.chkSquareOffAllowed.Text = "Square Off Allowed"
        Me.grpSCPermissions.Controls.Add(Me.chkSquareOffAllowed)
        Me.chkModificationAllowed.Name = "chkModificationAllowed"
        Me.chkModificationAllowed.Location = New System.Drawing.Point(10, 84)
        Me.chkModificationAllowed.AutoSize = True
        Me.chkModificationAllowed.Text = "Modification Allowed"
        Me.grpSCPermissions.Controls.Add(Me.chkModificationAllowed)
        Me.chkCancellationAllowed.Name = "chkCancellationAllowed"
        Me.chkCancellationAllowed.Location = New System.Drawing.Point(10, 106)
        Me.chkCancellationAllowed.AutoSize = True
        Me.chkCancellationAllowed.Text = "Cancellation Allowed"
        Me.grpSCPermissions.Controls.Add(Me.chkCancellationAllowed)
        Me.grpSCPermissions.Location = New System.Drawing.Point(330, 8)
        Me.grpSCPermissions.Size = New System.Drawing.Size(200, 134)
        Me.grpSCPermissions.Text = "Permissions"
        Me.grpSCPermissions.Name = "grpSCPermissions"
        Me.tapSecurity.Controls.Add(Me.grpSCPermissions)
        Me.btnAddSecurity.Name = "btnAddSecurity"
        Me.btnAddSecurity.Location = New System.Drawing.Point(8, 528)
        Me.btnAddSecurity.Size = New System.Drawing.Size(72, 24)
        Me.btnAddSecurity.Text = "&Add"
        Me.pnlAllControls.Controls.Add(Me.btnAddSecurity)
        Me.btnEditSecurity.Name = "btnEditSecurity"
        Me.btnEditSecurity.Location = New System.Drawing.Point(86, 528)
        Me.btnEditSecurity.Size = New System.Drawing.Size(72, 24)
        Me.btnEditSecurity.Text = "&Edit"
        Me.pnlAllControls.Controls.Add(Me.btnEditSecurity)
        Me.btnSaveSecurity.Name = "btnSaveSecurity"
        Me.btnSaveSecurity.Location = New System.Drawing.Point(164, 528)
        Me.btnSaveSecurity.Size = New System.Drawing.Size(72, 24)
        Me.btnSaveSecurity.Text = "&Save"
        Me.pnlAllControls.Controls.Add(Me.btnSaveSecurity)
        Me.btnCancelSecurity.Name = "btnCancelSecurity"
        Me.btnCancelSecurity.Location = New System.Drawing.Point(242, 528)
        Me.btnCancelSecurity.Size = New System.Drawing.Size(72, 24)
        Me.btnCancelSecurity.Text = "C&ancel"
        Me.pnlAllControls.Controls.Add(Me.btnCancelSecurity)
        Me.btnZALVITROMapping.Name = "btnZALVITROMapping"
        Me.btnZALVITROMapping.Location = New System.Drawing.Point(320, 528)
        Me.btnZALVITROMapping.Size = New System.Drawing.Size(72, 24)
        Me.btnZALVITROMapping.Text = "&Mapping"
        Me.pnlAllControls.Controls.Add(Me.btnZALVITROMapping)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Location = New System.Drawing.Point(398, 528)
        Me.btnClose.Size = New System.Drawing.Size(72, 24)
        Me.btnClose.Text = "Cl&ose"
        Me.pnlAllControls.Controls.Add(Me.btnClose)
        Me.lblNSCFIELD2.Name = "lblNSCFIELD2"
        Me.lblNSCFIELD2.Location = New System.Drawing.Point(8, 11)
        Me.lblNSCFIELD2.AutoSize = True
        Me.lblNSCFIELD2.Text = "FIELD2"
        Me.tapNSESecurity.Controls.Add(Me.lblNSCFIELD2)
        Me.txtNSCFIELD2.Name = "txtNSCFIELD2"
        Me.txtNSCFIELD2.Location = New System.Drawing.Point(158, 8)
        Me.txtNSCFIELD2.Size = New System.Drawing.Size(130, 20)
        Me.tapNSESecurity.Controls.Add(Me.txtNSCFIELD2)
        Me.lblNSCFaceValue.Name = "lblNSCFaceValue"
        Me.lblNSCFaceValue.Location = New System.Drawing.Point(8, 35)
        Me.lblNSCFaceValue.AutoSize = True
        Me.lblNSCFaceValue.Text = "Face Value"
        Me.tapNSESecurity.Controls.Add(Me.lblNSCFaceValue)
        Me.chkNSCFaceValue.Name = "chkNSCFaceValue"
        Me.chkNSCFaceValue.Location = New System.Drawing.Point(158, 32)
        Me.chkNSCFaceValue.AutoSize = True
        Me.chkNSCFaceValue.Text = "Face Value"
        Me.tapNSESecurity.Controls.Add(Me.chkNSCFaceValue)
        Me.chkNSCEGM.Name = "chkNSCEGM"
        Me.chkNSCEGM.Location = New System.Drawing.Point(158, 56)
        Me.chkNSCEGM.AutoSize = True
        Me.chkNSCEGM.Text = "EGM"
        Me.tapNSESecurity.Controls.Add(Me.chkNSCEGM)
        Me.chkNSCAGM.Name = "chkNSCAGM"
        Me.chkNSCAGM.Location = New System.Drawing.Point(158, 80)
        Me.chkNSCAGM.AutoSize = True
        Me.chkNSCAGM.Text = "AGM"
        Me.tapNSESecurity.Controls.Add(Me.chkNSCAGM)
        Me.chkNSCInterest.Name = "chkNSCInterest"
        Me.chkNSCInterest.Location = New System.Drawing.Point(158, 104)
        Me.chkNSCInterest.AutoSize = True
        Me.chkNSCInterest.Text = "Interest"
        Me.tapNSESecurity.Controls.Add(Me.chkNSCInterest)
        Me.chkNSCBonus.Name = "chkNSCBonus"
        Me.chkNSCBonus.Location = New System.Drawing.Point(158, 128)
        Me.chkNSCBonus.AutoSize = True
        Me.chkNSCBonus.Text = "Bonus"
        Me.tapNSESecurity.Controls.Add(Me.chkNSCBonus)
        Me.chkNSCRights.Name = "chkNSCRights"
        Me.chkNSCRights.Location = New System.Drawing.Point(158, 152)
        Me.chkNSCRights.AutoSize = True
        Me.chkNSCRights.Text = "Rights"
        Me.tapNSESecurity.Controls.Add(Me.chkNSCRights)
        Me.chkNSCDividend.Name = "chkNSCDividend"
        Me.chkNSCDividend.Location = New System.Drawing.Point(158, 176)
        Me.chkNSCDividend.AutoSize = True
        Me.chkNSCDividend.Text = "Dividend"
        Me.tapNSESecurity.Controls.Add(Me.chkNSCDividend)
        Me.chkNSCParticipateInIndex.Name = "chkNSCParticipateInIndex"
        Me.chkNSCParticipateInIndex.Location = New System.Drawing.Point(158, 200)
        Me.chkNSCParticipateInIndex.AutoSize = True
        Me.chkNSCParticipateInIndex.Text = "Participate In Index"
        Me.tapNSESecurity.Controls.Add(Me.chkNSCParticipateInIndex)
        Me.chkNSCAuctionEligibility.Name = "chkNSCAuctionEligibility"
        Me.chkNSCAuctionEligibility.Location = New System.Drawing.Point(158, 224)
        Me.chkNSCAuctionEligibility.AutoSize = True
        Me.chkNSCAuctionEligibility.Text = "Auction Eligibility"
        Me.tapNSESecurity.Controls.Add(Me.chkNSCAuctionEligibility)
        Me.chkNSCSpotEligibility.Name = "chkNSCSpotEligibility"
        Me.chkNSCSpotEligibility.Location = New System.Drawing.Point(158, 248)
        Me.chkNSCSpotEligibility.AutoSize = True
        Me.chkNSCSpotEligibility.Text = "Spot Eligibility"
        Me.tapNSESecurity.Controls.Add(Me.chkNSCSpotEligibility)
        Me.chkNSCOddlotEligibility.Name = "chkNSCOddlotEligibility"
        Me.chkNSCOddlotEligibility.Location = New System.Drawing.Point(158, 272)
        Me.chkNSCOddlotEligibility.AutoSize = True
        Me.chkNSCOddlotEligibility.Text = "Oddlot Eligibility"
        Me.tapNSESecurity.Controls.Add(Me.chkNSCOddlotEligibility)
        Me.chkNSCNormalEligibility.Name = "chkNSCNormalEligibility"
        Me.chkNSCNormalEligibility.Location = New System.Drawing.Point(158, 296)
        Me.chkNSCNormalEligibility.AutoSize = True
        Me.chkNSCNormalEligibility.Text = "Normal Eligibility"
        Me.tapNSESecurity.Controls.Add(Me.chkNSCNormalEligibility)
        Me.chkNSCDeleteFlag.Name = "chkNSCDeleteFlag"
        Me.chkNSCDeleteFlag.Location = New System.Drawing.Point(158, 320)
        Me.chkNSCDeleteFlag.AutoSize = True
        Me.chkNSCDeleteFlag.Text = "Delete Flag"
        Me.tapNSESecurity.Controls.Add(Me.chkNSCDeleteFlag)
        Me.lblNSCFIELD1.Name = "lblNSCFIELD1"
        Me.lblNSCFIELD1.Location = New System.Drawing.Point(8, 347)
        Me.lblNSCFIELD1.AutoSize = True
        Me.lblNSCFIELD1.Text = "FIELD1"
        Me.tapNSESecurity.Controls.Add(Me.lblNSCFIELD1)
        Me.txtNSCFIELD1.Name = "txtNSCFIELD1"
        Me.txtNSCFIELD1.Location = New System.Drawing.Point(158, 344)
        Me.txtNSCFIELD1.Size = New System.Drawing.Size(130, 20)
        Me.tapNSESecurity.Controls.Add(Me.txtNSCFIELD1)
        Me.lblNSCFIELD3.Name = "lblNSCFIELD3"
        Me.lblNSCFIELD3.Location = New System.Drawing.Point(8, 371)
        Me.lblNSCFIELD3.AutoSize = True
        Me.lblNSCFIELD3.Text = "FIELD3"
        Me.tapNSESecurity.Controls.Add(Me.lblNSCFIELD3)
        Me.txtNSCFIELD3.Name = "txtNSCFIELD3"
        Me.txtNSCFIELD3.Location = New System.Drawing.Point(158, 368)
        Me.txtNSCFIELD3.Size = New System.Drawing.Size(130, 20)
        Me.tapNSESecurity.Controls.Add(Me.txtNSCFIELD3)
        Me.lblNSCSCID.Name = "lblNSCSCID"
        Me.lblNSCSCID.Location = New System.Drawing.Point(8, 395)
        Me.lblNSCSCID.AutoSize = True
        Me.lblNSCSCID.Text = "SCID"
        Me.tapNSESecurity.Controls.Add(Me.lblNSCSCID)
        Me.txtNSCSCID.Name = "txtNSCSCID"
        Me.txtNSCSCID.Location = New System.Drawing.Point(158, 392)
        Me.txtNSCSCID.Size = New System.Drawing.Size(130, 20)
        Me.tapNSESecurity.Controls.Add(Me.txtNSCSCID)
        Me.lblNSCFIELD4.Name = "lblNSCFIELD4"
        Me.lblNSCFIELD4.Location = New System.Drawing.Point(8, 419)
        Me.lblNSCFIELD4.AutoSize = True
        Me.lblNSCFIELD4.Text = "FIELD4"
        Me.tapNSESecurity.Controls.Add(Me.lblNSCFIELD4)
        Me.txtNSCFIELD4.Name = "txtNSCFIELD4"
        Me.txtNSCFIELD4.Location = New System.Drawing.Point(158, 416)
        Me.txtNSCFIELD4.Size = New System.Drawing.Size(130, 20)
        Me.tapNSESecurity.Controls.Add(Me.txtNSCFIELD4)
        Me.lblNSCRemarks.Name = "lblNSCRemarks"
        Me.lblNSCRemarks.Location = New System.Drawing.Point(8, 443)
        Me.lblNSCRemarks.AutoSize = True
        Me.lblNSCRemarks.Text = "Remarks"
        Me.tapNSESecurity.Controls.Add(Me.lblNSCRemarks)
        Me.txtNSCRemarks.Name = "txtNSCRemarks"
        Me.txtNSCRemarks.Location = New System.Drawing.Point(158, 440)
        Me.txtNSCRemarks.Size = New System.Drawing.Size(130, 20)
        Me.tapNSESecurity.Controls.Add(Me.txtNSCRemarks)
        Me.lblNSCEligibilityIndicators.Name = "lblNSCEligibilityIndicators"
        Me.lblNSCEligibilityIndicators.Location = New System.Drawing.Point(8, 467)
        Me.lblNSCEligibilityIndicators.AutoSize = True
        Me.lblNSCEligibilityIndicators.Text = "Eligibility Indicators"
        Me.tapNSESecurity.Controls.Add(Me.lblNSCEligibilityIndicators)
        Me.txtNSCEligibilityIndicators.Name = "txtNSCEligibilityIndicators"
        Me.txtNSCEligibilityIndicators.Location = New System.Drawing.Point(158, 464)
        Me.txtNSCEligibilityIndicators.Size = New System.Drawing.Size(130, 20)
        Me.tapNSESecurity.Controls.Add(Me.txtNSCEligibilityIndicators)
        Me.lblNSCIssueRate.Name = "lblNSCIssueRate"
        Me.lblNSCIssueRate.Location = New System.Drawing.Point(308, 11)
        Me.lblNSCIssueRate.AutoSize = True
        Me.lblNSCIssueRate.Text = "Issue Rate"
        Me.tapNSESecurity.Controls.Add(Me.lblNSCIssueRate)
        Me.txtNSCIssueRate.Name = "txtNSCIssueRate"
        Me.txtNSCIssueRate.Location = New System.Drawing.Point(458, 8)
        Me.txtNSCIssueRate.Size = New System.Drawing.Size(130, 20)
        Me.tapNSESecurity.Controls.Add(Me.txtNSCIssueRate)
        Me.lblNSCInterestPayment.Name = "lblNSCInterestPayment"
        Me.lblNSCInterestPayment.Location = New System.Drawing.Point(308, 35)
        Me.lblNSCInterestPayment.AutoSize = True
        Me.lblNSCInterestPayment.Text = "Interest Payment"
        Me.tapNSESecurity.Controls.Add(Me.lblNSCInterestPayment)
        Me.txtNSCInterestPayment.Name = "txtNSCInterestPayment"
        Me.txtNSCInterestPayment.Location = New System.Drawing.Point(458, 32)
        Me.txtNSCInterestPayment.Size = New System.Drawing.Size(130, 20)
        Me.tapNSESecurity.Controls.Add(Me.txtNSCInterestPayment)
        Me.lblNSCBoardLotQuantity.Name = "lblNSCBoardLotQuantity"
        Me.lblNSCBoardLotQuantity.Location = New System.Drawing.Point(308, 59)
        Me.lblNSCBoardLotQuantity.AutoSize = True
        Me.lblNSCBoardLotQuantity.Text = "Board Lot Quantity"
        Me.tapNSESecurity.Controls.Add(Me.lblNSCBoardLotQuantity)
        Me.txtNSCBoardLotQuantity.Name = "txtNSCBoardLotQuantity"
        Me.txtNSCBoardLotQuantity.Location = New System.Drawing.Point(458, 56)
        Me.txtNSCBoardLotQuantity.Size = New System.Drawing.Size(130, 20)
        Me.tapNSESecurity.Controls.Add(Me.txtNSCBoardLotQuantity)
        Me.lblNSCName.Name = "lblNSCName"
        Me.lblNSCName.Location = New System.Drawing.Point(308, 83)
        Me.lblNSCName.AutoSize = True
        Me.lblNSCName.Text = "Name"
        Me.tapNSESecurity.Controls.Add(Me.lblNSCName)
        Me.txtNSCName.Name = "txtNSCName"
        Me.txtNSCName.Location = New System.Drawing.Point(458, 80)
        Me.txtNSCName.Size = New System.Drawing.Size(130, 20)
        Me.tapNSESecurity.Controls.Add(Me.txtNSCName)
        Me.lblNSCIssuedCapital.Name = "lblNSCIssuedCapital"
        Me.lblNSCIssuedCapital.Location = New System.Drawing.Point(308, 107)
        Me.lblNSCIssuedCapital.AutoSize = True
        Me.lblNSCIssuedCapital.Text = "Issued Capital"
        Me.tapNSESecurity.Controls.Add(Me.lblNSCIssuedCapital)
        Me.txtNSCIssuedCapital.Name = "txtNSCIssuedCapital"
        Me.txtNSCIssuedCapital.Location = New System.Drawing.Point(458, 104)
        Me.txtNSCIssuedCapital.Size = New System.Drawing.Size(130, 20)
        Me.tapNSESecurity.Controls.Add(Me.txtNSCIssuedCapital)
        Me.lblNSCFreezePercent.Name = "lblNSCFreezePercent"
        Me.lblNSCFreezePercent.Location = New System.Drawing.Point(308, 131)
        Me.lblNSCFreezePercent.AutoSize = True
        Me.lblNSCFreezePercent.Text = "Freeze Percent"
        Me.tapNSESecurity.Controls.Add(Me.lblNSCFreezePercent)
        Me.txtNSCFreezePercent.Name = "txtNSCFreezePercent"
        Me.txtNSCFreezePercent.Location = New System.Drawing.Point(458, 128)
        Me.txtNSCFreezePercent.Size = New System.Drawing.Size(130, 20)
        Me.tapNSESecurity.Controls.Add(Me.txtNSCFreezePercent)
        Me.lblNSCAuctionStatus.Name = "lblNSCAuctionStatus"
        Me.lblNSCAuctionStatus.Location = New System.Drawing.Point(308, 155)
        Me.lblNSCAuctionStatus.AutoSize = True
        Me.lblNSCAuctionStatus.Text = "Auction Status"
        Me.tapNSESecurity.Controls.Add(Me.lblNSCAuctionStatus)
        Me.txtNSCAuctionStatus.Name = "txtNSCAuctionStatus"
        Me.txtNSCAuctionStatus.Location = New System.Drawing.Point(458, 152)
        Me.txtNSCAuctionStatus.Size = New System.Drawing.Size(130, 20)
        Me.tapNSESecurity.Controls.Add(Me.txtNSCAuctionStatus)
        Me.lblNSCTickSize.Name = "lblNSCTickSize"
        Me.lblNSCTickSize.Location = New System.Drawing.Point(308, 179)
        Me.lblNSCTickSize.AutoSize = True
        Me.lblNSCTickSize.Text = "Tick Size"
        Me.tapNSESecurity.Controls.Add(Me.lblNSCTickSize)
        Me.txtNSCTickSize.Name = "txtNSCTickSize"
        Me.txtNSCTickSize.Location = New System.Drawing.Point(458, 176)
        Me.txtNSCTickSize.Size = New System.Drawing.Size(130, 20)
        Me.tapNSESecurity.Controls.Add(Me.txtNSCTickSize)
        Me.lblNSCCreditRating.Name = "lblNSCCreditRating"
        Me.lblNSCCreditRating.Location = New System.Drawing.Point(308, 203)
        Me.lblNSCCreditRating.AutoSize = True
        Me.lblNSCCreditRating.Text = "Credit Rating"
        Me.tapNSESecurity.Controls.Add(Me.lblNSCCreditRating)
        Me.txtNSCCreditRating.Name = "txtNSCCreditRating"
        Me.txtNSCCreditRating.Location = New System.Drawing.Point(458, 200)
        Me.txtNSCCreditRating.Size = New System.Drawing.Size(130, 20)
        Me.tapNSESecurity.Controls.Add(Me.txtNSCCreditRating)
        Me.lblNSCNormalStatus.Name = "lblNSCNormalStatus"
        Me.lblNSCNormalStatus.Location = New System.Drawing.Point(308, 227)
        Me.lblNSCNormalStatus.AutoSize = True
        Me.lblNSCNormalStatus.Text = "Normal Status"
        Me.tapNSESecurity.Controls.Add(Me.lblNSCNormalStatus)
        Me.txtNSCNormalStatus.Name = "txtNSCNormalStatus"
        Me.txtNSCNormalStatus.Location = New System.Drawing.Point(458, 224)
        Me.txtNSCNormalStatus.Size = New System.Drawing.Size(130, 20)
        Me.tapNSESecurity.Controls.Add(Me.txtNSCNormalStatus)
        Me.lblNSCSymbol.Name = "lblNSCSymbol"
        Me.lblNSCSymbol.Location = New System.Drawing.Point(308, 251)
        Me.lblNSCSymbol.AutoSize = True
        Me.lblNSCSymbol.Text = "Symbol"
        Me.tapNSESecurity.Controls.Add(Me.lblNSCSymbol)
        Me.txtNSCSymbol.Name = "txtNSCSymbol"
        Me.txtNSCSymbol.Location = New System.Drawing.Point(458, 248)
        Me.txtNSCSymbol.Size = New System.Drawing.Size(130, 20)
        Me.tapNSESecurity.Controls.Add(Me.txtNSCSymbol)
        Me.lblNSCOddlotStatus.Name = "lblNSCOddlotStatus"
        Me.lblNSCOddlotStatus.Location = New System.Drawing.Point(308, 275)
        Me.lblNSCOddlotStatus.AutoSize = True
        Me.lblNSCOddlotStatus.Text = "Oddlot Status"
        Me.tapNSESecurity.Controls.Add(Me.lblNSCOddlotStatus)
        Me.txtNSCOddlotStatus.Name = "txtNSCOddlotStatus"
        Me.txtNSCOddlotStatus.Location = New System.Drawing.Point(458, 272)
        Me.txtNSCOddlotStatus.Size = New System.Drawing.Size(130, 20)
        Me.tapNSESecurity.Controls.Add(Me.txtNSCOddlotStatus)
        Me.lblNSCSpotStatus.Name = "lblNSCSpotStatus"
        Me.lblNSCSpotStatus.Location = New System.Drawing.Point(308, 299)
        Me.lblNSCSpotStatus.AutoSize = True
        Me.lblNSCSpotStatus.Text = "Spot Status"
        Me.tapNSESecurity.Controls.Add(Me.lblNSCSpotStatus)
        Me.txtNSCSpotStatus.Name = "txtNSCSpotStatus"
        Me.txtNSCSpotStatus.Location = New System.Drawing.Point(458, 296)
        Me.txtNSCSpotStatus.Size = New System.Drawing.Size(130, 20)
        Me.tapNSESecurity.Controls.Add(Me.txtNSCSpotStatus)
        Me.lblNSCPurpose.Name = "lblNSCPurpose"
        Me.lblNSCPurpose.Location = New System.Drawing.Point(308, 323)
        Me.lblNSCPurpose.AutoSize = True
        Me.lblNSCPurpose.Text = "Purpose"
        Me.tapNSESecurity.Controls.Add(Me.lblNSCPurpose)
        Me.txtNSCPurpose.Name = "txtNSCPurpose"
        Me.txtNSCPurpose.Location = New System.Drawing.Point(458, 320)
        Me.txtNSCPurpose.Size = New System.Drawing.Size(130, 20)
        Me.tapNSESecurity.Controls.Add(Me.txtNSCPurpose)
        Me.lblNSCWarningPercent.Name = "lblNSCWarningPercent"
        Me.lblNSCWarningPercent.Location = New System.Drawing.Point(308, 347)
        Me.lblNSCWarningPercent.AutoSize = True
        Me.lblNSCWarningPercent.Text = "Warning Percent"
        Me.tapNSESecurity.Controls.Add(Me.lblNSCWarningPercent)
        Me.txtNSCWarningPercent.Name = "txtNSCWarningPercent"
        Me.txtNSCWarningPercent.Location = New System.Drawing.Point(458, 344)
        Me.txtNSCWarningPercent.Size = New System.Drawing.Size(130, 20)
        Me.tapNSESecurity.Controls.Add(Me.txtNSCWarningPercent)
        Me.lblNSCToken.Name = "lblNSCToken"
        Me.lblNSCToken.Location = New System.Drawing.Point(308, 371)
        Me.lblNSCToken.AutoSize = True
        Me.lblNSCToken.Text = "Token"
        Me.tapNSESecurity.Controls.Add(Me.lblNSCToken)
        Me.txtNSCToken.Name = "txtNSCToken"
        Me.txtNSCToken.Location = New System.Drawing.Point(458, 368)
        Me.txtNSCToken.Size = New System.Drawing.Size(130, 20)
        Me.tapNSESecurity.Controls.Add(Me.txtNSCToken)
        Me.chkNSCMinimumFill.Name = "chkNSCMinimumFill"
        Me.chkNSCMinimumFill.Location = New System.Drawing.Point(458, 392)
        Me.chkNSCMinimumFill.AutoSize = True
        Me.chkNSCMinimumFill.Text = "Minimum Fill"
        Me.tapNSESecurity.Controls.Add(Me.chkNSCMinimumFill)
        Me.chkNSCAON.Name = "chkNSCAON"
        Me.chkNSCAON.Location = New System.Drawing.Point(458, 416)
        Me.chkNSCAON.AutoSize = True
        Me.chkNSCAON.Text = "AON"
        Me.tapNSESecurity.Controls.Add(Me.chkNSCAON)
        Me.lblNSCInstrumentType.Name = "lblNSCInstrumentType"
        Me.lblNSCInstrumentType.Location = New System.Drawing.Point(308, 443)
        Me.lblNSCInstrumentType.AutoSize = True
        Me.lblNSCInstrumentType.Text = "Instrument Type"
        Me.tapNSESecurity.Controls.Add(Me.lblNSCInstrumentType)
        Me.cboNSCInstrumentType.Name = "cboNSCInstrumentType"
        Me.cboNSCInstrumentType.Location = New System.Drawing.Point(458, 440)
        Me.cboNSCInstrumentType.Size = New System.Drawing.Size(130, 20)
        Me.tapNSESecurity.Controls.Add(Me.cboNSCInstrumentType)
        Me.lblNSCSeries.Name = "lblNSCSeries"
        Me.lblNSCSeries.Location = New System.Drawing.Point(308, 467)
        Me.lblNSCSeries.AutoSize = True
        Me.lblNSCSeries.Text = "Series"
        Me.tapNSESecurity.Controls.Add(Me.lblNSCSeries)
        Me.txtNSCSeries.Name = "txtNSCSeries"
        Me.txtNSCSeries.Location = New System.Drawing.Point(458, 464)
        Me.txtNSCSeries.Size = New System.Drawing.Size(130, 20)
        Me.tapNSESecurity.Controls.Add(Me.txtNSCSeries)
        Me.lblNSCPermittedToTrade.Name = "lblNSCPermittedToTrade"
        Me.lblNSCPermittedToTrade.Location = New System.Drawing.Point(608, 11)
        Me.lblNSCPermittedToTrade.AutoSize = True
        Me.lblNSCPermittedToTrade.Text = "Permitted To Trade"
        Me.tapNSESecurity.Controls.Add(Me.lblNSCPermittedToTrade)
        Me.txtNSCPermittedToTrade.Name = "txtNSCPermittedToTrade"
        Me.txtNSCPermittedToTrade.Location = New System.Drawing.Point(758, 8)
        Me.txtNSCPermittedToTrade.Size = New System.Drawing.Size(130, 20)
        Me.tapNSESecurity.Controls.Add(Me.txtNSCPermittedToTrade)
        Me.lblNSCIssueStartDate.Name = "lblNSCIssueStartDate"
        Me.lblNSCIssueStartDate.Location = New System.Drawing.Point(608, 35)
        Me.lblNSCIssueStartDate.AutoSize = True
        Me.lblNSCIssueStartDate.Text = "Issue Start Date"
        Me.tapNSESecurity.Controls.Add(Me.lblNSCIssueStartDate)
        Me.txtNSCIssueStartDate.Name = "txtNSCIssueStartDate"
        Me.txtNSCIssueStartDate.Location = New System.Drawing.Point(758, 32)
        Me.txtNSCIssueStartDate.Size = New System.Drawing.Size(130, 20)
        Me.tapNSESecurity.Controls.Add(Me.txtNSCIssueStartDate)
        Me.lblNSCIssueMaturityDate.Name = "lblNSCIssueMaturityDate"
        Me.lblNSCIssueMaturityDate.Location = New System.Drawing.Point(608, 59)
        Me.lblNSCIssueMaturityDate.AutoSize = True
        Me.lblNSCIssueMaturityDate.Text = "Issue Maturity Date"
        Me.tapNSESecurity.Controls.Add(Me.lblNSCIssueMaturityDate)
        Me.txtNSCIssueMaturityDate.Name = "txtNSCIssueMaturityDate"
        Me.txtNSCIssueMaturityDate.Location = New System.Drawing.Point(758, 56)
        Me.txtNSCIssueMaturityDate.Size = New System.Drawing.Size(130, 20)
        Me.tapNSESecurity.Controls.Add(Me.txtNSCIssueMaturityDate)
        Me.lblNSCListingDate.Name = "lblNSCListingDate"
        Me.lblNSCListingDate.Location = New System.Drawing.Point(608, 83)
        Me.lblNSCListingDate.AutoSize = True
        Me.lblNSCListingDate.Text = "Listing Date"
        Me.tapNSESecurity.Controls.Add(Me.lblNSCListingDate)
        Me.txtNSCListingDate.Name = "txtNSCListingDate"
        Me.txtNSCListingDate.Location = New System.Drawing.Point(758, 80)
        Me.txtNSCListingDate.Size = New System.Drawing.Size(130, 20)
        Me.tapNSESecurity.Controls.Add(Me.txtNSCListingDate)
        Me.lblNSCReAdmissionDate.Name = "lblNSCReAdmissionDate"
        Me.lblNSCReAdmissionDate.Location = New System.Drawing.Point(608, 107)
        Me.lblNSCReAdmissionDate.AutoSize = True
        Me.lblNSCReAdmissionDate.Text = "Re Admission Date"
        Me.tapNSESecurity.Controls.Add(Me.lblNSCReAdmissionDate)
        Me.txtNSCReAdmissionDate.Name = "txtNSCReAdmissionDate"
        Me.txtNSCReAdmissionDate.Location = New System.Drawing.Point(758, 104)
        Me.txtNSCReAdmissionDate.Size = New System.Drawing.Size(130, 20)
        Me.tapNSESecurity.Controls.Add(Me.txtNSCReAdmissionDate)
        Me.lblNSCExpiryDate.Name = "lblNSCExpiryDate"
        Me.lblNSCExpiryDate.Location = New System.Drawing.Point(608, 131)
        Me.lblNSCExpiryDate.AutoSize = True
        Me.lblNSCExpiryDate.Text = "Expiry Date"
        Me.tapNSESecurity.Controls.Add(Me.lblNSCExpiryDate)
        Me.txtNSCExpiryDate.Name = "txtNSCExpiryDate"
        Me.txtNSCExpiryDate.Location = New System.Drawing.Point(758, 128)
        Me.txtNSCExpiryDate.Size = New System.Drawing.Size(130, 20)
        Me.tapNSESecurity.Controls.Add(Me.txtNSCExpiryDate)
        Me.lblNSCNoDeliveryEndDate.Name = "lblNSCNoDeliveryEndDate"
        Me.lblNSCNoDeliveryEndDate.Location = New System.Drawing.Point(608, 155)
        Me.lblNSCNoDeliveryEndDate.AutoSize = True
        Me.lblNSCNoDeliveryEndDate.Text = "No Delivery End Date"
        Me.tapNSESecurity.Controls.Add(Me.lblNSCNoDeliveryEndDate)
        Me.txtNSCNoDeliveryEndDate.Name = "txtNSCNoDeliveryEndDate"
        Me.txtNSCNoDeliveryEndDate.Location = New System.Drawing.Point(758, 152)
        Me.txtNSCNoDeliveryEndDate.Size = New System.Drawing.Size(130, 20)
        Me.tapNSESecurity.Controls.Add(Me.txtNSCNoDeliveryEndDate)
        Me.lblNSCBookClosureStartDate.Name = "lblNSCBookClosureStartDate"
        Me.lblNSCBookClosureStartDate.Location = New System.Drawing.Point(608, 179)
        Me.lblNSCBookClosureStartDate.AutoSize = True
        Me.lblNSCBookClosureStartDate.Text = "Book Closure Start Date"
        Me.tapNSESecurity.Controls.Add(Me.lblNSCBookClosureStartDate)
        Me.txtNSCBookClosureStartDate.Name = "txtNSCBookClosureStartDate"
        Me.txtNSCBookClosureStartDate.Location = New System.Drawing.Point(758, 176)
        Me.txtNSCBookClosureStartDate.Size = New System.Drawing.Size(130, 20)
        Me.tapNSESecurity.Controls.Add(Me.txtNSCBookClosureStartDate)
        Me.lblNSCBookClosureEndDate.Name = "lblNSCBookClosureEndDate"
        Me.lblNSCBookClosureEndDate.Location = New System.Drawing.Point(608, 203)
        Me.lblNSCBookClosureEndDate.AutoSize = True
        Me.lblNSCBookClosureEndDate.Text = "Book Closure End Date"
        Me.tapNSESecurity.Controls.Add(Me.lblNSCBookClosureEndDate)
        Me.txtNSCBookClosureEndDate.Name = "txtNSCBookClosureEndDate"
        Me.txtNSCBookClosureEndDate.Location = New System.Drawing.Point(758, 200)
        Me.txtNSCBookClosureEndDate.Size = New System.Drawing.Size(130, 20)
        Me.tapNSESecurity.Controls.Add(Me.txtNSCBookClosureEndDate)
        Me.lblNSCNoDeliveryStartDate.Name = "lblNSCNoDeliveryStartDate"
        Me.lblNSCNoDeliveryStartDate.Location = New System.Drawing.Point(608, 227)
        Me.lblNSCNoDeliveryStartDate.AutoSize = True
        Me.lblNSCNoDeliveryStartDate.Text = "No Delivery Start Date"
        Me.tapNSESecurity.Controls.Add(Me.lblNSCNoDeliveryStartDate)
        Me.txtNSCNoDeliveryStartDate.Name = "txtNSCNoDeliveryStartDate"
        Me.txtNSCNoDeliveryStartDate.Location = New System.Drawing.Point(758, 224)
        Me.txtNSCNoDeliveryStartDate.Size = New System.Drawing.Size(130, 20)
        Me.tapNSESecurity.Controls.Add(Me.txtNSCNoDeliveryStartDate)
        Me.lblNSCRecordDate.Name = "lblNSCRecordDate"
        Me.lblNSCRecordDate.Location = New System.Drawing.Point(608, 251)
        Me.lblNSCRecordDate.AutoSize = True
        Me.lblNSCRecordDate.Text = "Record Date"
        Me.tapNSESecurity.Controls.Add(Me.lblNSCRecordDate)
        Me.txtNSCRecordDate.Name = "txtNSCRecordDate"
        Me.txtNSCRecordDate.Location = New System.Drawing.Point(758, 248)
        Me.txtNSCRecordDate.Size = New System.Drawing.Size(130, 20)
        Me.tapNSESecurity.Controls.Add(Me.txtNSCRecordDate)
        Me.lblNSCExpulsionDate.Name = "lblNSCExpulsionDate"
        Me.lblNSCExpulsionDate.Location = New System.Drawing.Point(608, 275)
        Me.lblNSCExpulsionDate.AutoSize = True
        Me.lblNSCExpulsionDate.Text = "Expulsion Date"
        Me.tapNSESecurity.Controls.Add(Me.lblNSCExpulsionDate)
        Me.txtNSCExpulsionDate.Name = "txtNSCExpulsionDate"
        Me.txtNSCExpulsionDate.Location = New System.Drawing.Point(758, 272)
        Me.txtNSCExpulsionDate.Size = New System.Drawing.Size(130, 20)
        Me.tapNSESecurity.Controls.Add(Me.txtNSCExpulsionDate)
        Me.lblNSCFaceValue.Name = "lblNSCFaceValue"
        Me.lblNSCFaceValue.Location = New System.Drawing.Point(608, 299)
        Me.lblNSCFaceValue.AutoSize = True
        Me.lblNSCFaceValue.Text = "Face Value"
        Me.tapNSESecurity.Controls.Add(Me.lblNSCFaceValue)
        Me.txtNSCFaceValue.Name = "txtNSCFaceValue"
        Me.txtNSCFaceValue.Location = New System.Drawing.Point(758, 296)
        Me.txtNSCFaceValue.Size = New System.Drawing.Size(130, 20)
        Me.tapNSESecurity.Controls.Add(Me.txtNSCFaceValue)
        Me.lblNSCInstrumentType.Name = "lblNSCInstrumentType"
        Me.lblNSCInstrumentType.Location = New System.Drawing.Point(608, 323)
        Me.lblNSCInstrumentType.AutoSize = True
        Me.lblNSCInstrumentType.Text = "Instrument Type"
        Me.tapNSESecurity.Controls.Add(Me.lblNSCInstrumentType)
        Me.txtNSCInstrumentType.Name = "txtNSCInstrumentType"
        Me.txtNSCInstrumentType.Location = New System.Drawing.Point(758, 320)
        Me.txtNSCInstrumentType.Size = New System.Drawing.Size(130, 20)
        Me.tapNSESecurity.Controls.Add(Me.txtNSCInstrumentType)
        Me.lblBSCFIELD4.Name = "lblBSCFIELD4"
        Me.lblBSCFIELD4.Location = New System.Drawing.Point(8, 11)
        Me.lblBSCFIELD4.AutoSize = True
        Me.lblBSCFIELD4.Text = "FIELD4"
        Me.tapZALVITROSecurity.Controls.Add(Me.lblBSCFIELD4)
        Me.txtBSCFIELD4.Name = "txtBSCFIELD4"
        Me.txtBSCFIELD4.Location = New System.Drawing.Point(158, 8)
        Me.txtBSCFIELD4.Size = New System.Drawing.Size(130, 20)
        Me.tapZALVITROSecurity.Controls.Add(Me.txtBSCFIELD4)
        Me.lblBSCFIELD3.Name = "lblBSCFIELD3"
        Me.lblBSCFIELD3.Location = New System.Drawing.Point(8, 35)
        Me.lblBSCFIELD3.AutoSize = True
        Me.lblBSCFIELD3.Text = "FIELD3"
        Me.tapZALVITROSecurity.Controls.Add(Me.lblBSCFIELD3)
        Me.txtBSCFIELD3.Name = "txtBSCFIELD3"
        Me.txtBSCFIELD3.Location = New System.Drawing.Point(158, 32)
        Me.txtBSCFIELD3.Size = New System.Drawing.Size(130, 20)
        Me.tapZALVITROSecurity.Controls.Add(Me.txtBSCFIELD3)
        Me.lblBSCFIELD2.Name = "lblBSCFIELD2"
        Me.lblBSCFIELD2.Location = New System.Drawing.Point(8, 59)
        Me.lblBSCFIELD2.AutoSize = True
        Me.lblBSCFIELD2.Text = "FIELD2"
        Me.tapZALVITROSecurity.Controls.Add(Me.lblBSCFIELD2)
        Me.txtBSCFIELD2.Name = "txtBSCFIELD2"
        Me.txtBSCFIELD2.Location = New System.Drawing.Point(158, 56)
        Me.txtBSCFIELD2.Size = New System.Drawing.Size(130, 20)
        Me.tapZALVITROSecurity.Controls.Add(Me.txtBSCFIELD2)
        Me.lblBSCFaceValue.Name = "lblBSCFaceValue"
        Me.lblBSCFaceValue.Location = New System.Drawing.Point(8, 83)
        Me.lblBSCFaceValue.AutoSize = True
        Me.lblBSCFaceValue.Text = "Face Value"
        Me.tapZALVITROSecurity.Controls.Add(Me.lblBSCFaceValue)
        Me.txtBSCFaceValue.Name = "txtBSCFaceValue"
        Me.txtBSCFaceValue.Location = New System.Drawing.Point(158, 80)
        Me.txtBSCFaceValue.Size = New System.Drawing.Size(130, 20)
        Me.tapZALVITROSecurity.Controls.Add(Me.txtBSCFaceValue)
        Me.lblBSCRating.Name = "lblBSCRating"
        Me.lblBSCRating.Location = New System.Drawing.Point(8, 107)
        Me.lblBSCRating.AutoSize = True
        Me.lblBSCRating.Text = "Rating"
        Me.tapZALVITROSecurity.Controls.Add(Me.lblBSCRating)
        Me.txtBSCRating.Name = "txtBSCRating"
        Me.txtBSCRating.Location = New System.Drawing.Point(158, 104)
        Me.txtBSCRating.Size = New System.Drawing.Size(130, 20)
        Me.tapZALVITROSecurity.Controls.Add(Me.txtBSCRating)
        Me.lblBSCDividendFinancialYear.Name = "lblBSCDividendFinancialYear"
        Me.lblBSCDividendFinancialYear.Location = New System.Drawing.Point(8, 131)
        Me.lblBSCDividendFinancialYear.AutoSize = True
        Me.lblBSCDividendFinancialYear.Text = "Dividend Financial Year"
        Me.tapZALVITROSecurity.Controls.Add(Me.lblBSCDividendFinancialYear)
        Me.txtBSCDividendFinancialYear.Name = "txtBSCDividendFinancialYear"
        Me.txtBSCDividendFinancialYear.Location = New System.Drawing.Point(158, 128)
        Me.txtBSCDividendFinancialYear.Size = New System.Drawing.Size(130, 20)
        Me.tapZALVITROSecurity.Controls.Add(Me.txtBSCDividendFinancialYear)
        Me.lblBSCISIN.Name = "lblBSCISIN"
        Me.lblBSCISIN.Location = New System.Drawing.Point(8, 155)
        Me.lblBSCISIN.AutoSize = True
        Me.lblBSCISIN.Text = "ISIN"
        Me.tapZALVITROSecurity.Controls.Add(Me.lblBSCISIN)
        Me.txtBSCISIN.Name = "txtBSCISIN"
        Me.txtBSCISIN.Location = New System.Drawing.Point(158, 152)
        Me.txtBSCISIN.Size = New System.Drawing.Size(130, 20)
        Me.tapZALVITROSecurity.Controls.Add(Me.txtBSCISIN)
        Me.lblBSCExDateD.Name = "lblBSCExDateD"
        Me.lblBSCExDateD.Location = New System.Drawing.Point(8, 179)
        Me.lblBSCExDateD.AutoSize = True
        Me.lblBSCExDateD.Text = "Ex DateD"
        Me.tapZALVITROSecurity.Controls.Add(Me.lblBSCExDateD)
        Me.txtBSCExDateD.Name = "txtBSCExDateD"
        Me.txtBSCExDateD.Location = New System.Drawing.Point(158, 176)
        Me.txtBSCExDateD.Size = New System.Drawing.Size(130, 20)
        Me.tapZALVITROSecurity.Controls.Add(Me.txtBSCExDateD)
        Me.lblBSCExDateB.Name = "lblBSCExDateB"
        Me.lblBSCExDateB.Location = New System.Drawing.Point(8, 203)
        Me.lblBSCExDateB.AutoSize = True
        Me.lblBSCExDateB.Text = "Ex DateB"
        Me.tapZALVITROSecurity.Controls.Add(Me.lblBSCExDateB)
        Me.txtBSCExDateB.Name = "txtBSCExDateB"
        Me.txtBSCExDateB.Location = New System.Drawing.Point(158, 200)
        Me.txtBSCExDateB.Size = New System.Drawing.Size(130, 20)
        Me.tapZALVITROSecurity.Controls.Add(Me.txtBSCExDateB)
        Me.lblBSCExDateR.Name = "lblBSCExDateR"
        Me.lblBSCExDateR.Location = New System.Drawing.Point(8, 227)
        Me.lblBSCExDateR.AutoSize = True
        Me.lblBSCExDateR.Text = "Ex DateR"
        Me.tapZALVITROSecurity.Controls.Add(Me.lblBSCExDateR)
        Me.txtBSCExDateR.Name = "txtBSCExDateR"
        Me.txtBSCExDateR.Location = New System.Drawing.Point(158, 224)
        Me.txtBSCExDateR.Size = New System.Drawing.Size(130, 20)
        Me.tapZALVITROSecurity.Controls.Add(Me.txtBSCExDateR)
        Me.lblBSCBitWiseInfo.Name = "lblBSCBitWiseInfo"
        Me.lblBSCBitWiseInfo.Location = New System.Drawing.Point(8, 251)
        Me.lblBSCBitWiseInfo.AutoSize = True
        Me.lblBSCBitWiseInfo.Text = "Bit Wise Info"
        Me.tapZALVITROSecurity.Controls.Add(Me.lblBSCBitWiseInfo)
        Me.txtBSCBitWiseInfo.Name = "txtBSCBitWiseInfo"
        Me.txtBSCBitWiseInfo.Location = New System.Drawing.Point(158, 248)
        Me.txtBSCBitWiseInfo.Size = New System.Drawing.Size(130, 20)
        Me.tapZALVITROSecurity.Controls.Add(Me.txtBSCBitWiseInfo)
        Me.txtBSCDividend.Name = "txtBSCDividend"
        Me.txtBSCDividend.Location = New System.Drawing.Point(158, 272)
        Me.txtBSCDividend.Size = New System.Drawing.Size(130, 20)
        Me.tapZALVITROSecurity.Controls.Add(Me.txtBSCDividend)
        Me.lblBSCSellSpecificationMargin.Name = "lblBSCSellSpecificationMargin"
        Me.lblBSCSellSpecificationMargin.Location = New System.Drawing.Point(8, 299)
        Me.lblBSCSellSpecificationMargin.AutoSize = True
        Me.lblBSCSellSpecificationMargin.Text = "Sell Specification Margin"
        Me.tapZALVITROSecurity.Controls.Add(Me.lblBSCSellSpecificationMargin)
        Me.txtBSCSellSpecificationMargin.Name = "txtBSCSellSpecificationMargin"
        Me.txtBSCSellSpecificationMargin.Location = New System.Drawing.Point(158, 296)
        Me.txtBSCSellSpecificationMargin.Size = New System.Drawing.Size(130, 20)
        Me.tapZALVITROSecurity.Controls.Add(Me.txtBSCSellSpecificationMargin)
        Me.lblBSCBuySpecificationMargin.Name = "lblBSCBuySpecificationMargin"
        Me.lblBSCBuySpecificationMargin.Location = New System.Drawing.Point(8, 323)
        Me.lblBSCBuySpecificationMargin.AutoSize = True
        Me.lblBSCBuySpecificationMargin.Text = "Buy Specification Margin"
        Me.tapZALVITROSecurity.Controls.Add(Me.lblBSCBuySpecificationMargin)
        Me.txtBSCBuySpecificationMargin.Name = "txtBSCBuySpecificationMargin"
        Me.txtBSCBuySpecificationMargin.Location = New System.Drawing.Point(158, 320)
        Me.txtBSCBuySpecificationMargin.Size = New System.Drawing.Size(130, 20)
        Me.tapZALVITROSecurity.Controls.Add(Me.txtBSCBuySpecificationMargin)
        Me.lblBSCGroupName.Name = "lblBSCGroupName"
        Me.lblBSCGroupName.Location = New System.Drawing.Point(8, 347)
        Me.lblBSCGroupName.AutoSize = True
        Me.lblBSCGroupName.Text = "Group Name"
        Me.tapZALVITROSecurity.Controls.Add(Me.lblBSCGroupName)
        Me.txtBSCGroupName.Name = "txtBSCGroupName"
        Me.txtBSCGroupName.Location = New System.Drawing.Point(158, 344)
        Me.txtBSCGroupName.Size = New System.Drawing.Size(130, 20)
        Me.tapZALVITROSecurity.Controls.Add(Me.txtBSCGroupName)
        Me.lblBSCScriptName.Name = "lblBSCScriptName"
        Me.lblBSCScriptName.Location = New System.Drawing.Point(8, 371)
        Me.lblBSCScriptName.AutoSize = True
        Me.lblBSCScriptName.Text = "Script Name"
        Me.tapZALVITROSecurity.Controls.Add(Me.lblBSCScriptName)
        Me.txtBSCScriptName.Name = "txtBSCScriptName"
        Me.txtBSCScriptName.Location = New System.Drawing.Point(158, 368)
        Me.txtBSCScriptName.Size = New System.Drawing.Size(130, 20)
        Me.tapZALVITROSecurity.Controls.Add(Me.txtBSCScriptName)
        Me.lblBSCAdditionalVolatilitySellMargin.Name = "lblBSCAdditionalVolatilitySellMargin"
        Me.lblBSCAdditionalVolatilitySellMargin.Location = New System.Drawing.Point(8, 395)
        Me.lblBSCAdditionalVolatilitySellMargin.AutoSize = True
        Me.lblBSCAdditionalVolatilitySellMargin.Text = "Additional Volatility Sell Margin"
        Me.tapZALVITROSecurity.Controls.Add(Me.lblBSCAdditionalVolatilitySellMargin)
        Me.txtBSCAdditionalVolatilitySellMargin.Name = "txtBSCAdditionalVolatilitySellMargin"
        Me.txtBSCAdditionalVolatilitySellMargin.Location = New System.Drawing.Point(158, 392)
        Me.txtBSCAdditionalVolatilitySellMargin.Size = New System.Drawing.Size(130, 20)
        Me.tapZALVITROSecurity.Controls.Add(Me.txtBSCAdditionalVolatilitySellMargin)
        Me.lblBSCAdditionalVolatilityBuyMargin.Name = "lblBSCAdditionalVolatilityBuyMargin"
        Me.lblBSCAdditionalVolatilityBuyMargin.Location = New System.Drawing.Point(8, 419)
        Me.lblBSCAdditionalVolatilityBuyMargin.AutoSize = True
        Me.lblBSCAdditionalVolatilityBuyMargin.Text = "Additional Volatility Buy Margin"
        Me.tapZALVITROSecurity.Controls.Add(Me.lblBSCAdditionalVolatilityBuyMargin)
        Me.txtBSCAdditionalVolatilityBuyMargin.Name = "txtBSCAdditionalVolatilityBuyMargin"
        Me.txtBSCAdditionalVolatilityBuyMargin.Location = New System.Drawing.Point(158, 416)
        Me.txtBSCAdditionalVolatilityBuyMargin.Size = New System.Drawing.Size(130, 20)
        Me.tapZALVITROSecurity.Controls.Add(Me.txtBSCAdditionalVolatilityBuyMargin)
        Me.lblBSCBoardLot.Name = "lblBSCBoardLot"
        Me.lblBSCBoardLot.Location = New System.Drawing.Point(8, 443)
        Me.lblBSCBoardLot.AutoSize = True
        Me.lblBSCBoardLot.Text = "Board Lot"
        Me.tapZALVITROSecurity.Controls.Add(Me.lblBSCBoardLot)
        Me.txtBSCBoardLot.Name = "txtBSCBoardLot"
        Me.txtBSCBoardLot.Location = New System.Drawing.Point(158, 440)
        Me.txtBSCBoardLot.Size = New System.Drawing.Size(130, 20)
        Me.tapZALVITROSecurity.Controls.Add(Me.txtBSCBoardLot)
        Me.lblBSCScripCode.Name = "lblBSCScripCode"
        Me.lblBSCScripCode.Location = New System.Drawing.Point(8, 467)
        Me.lblBSCScripCode.AutoSize = True
        Me.lblBSCScripCode.Text = "Scrip Code"
        Me.tapZALVITROSecurity.Controls.Add(Me.lblBSCScripCode)
        Me.txtBSCScripCode.Name = "txtBSCScripCode"
        Me.txtBSCScripCode.Location = New System.Drawing.Point(158, 464)
        Me.txtBSCScripCode.Size = New System.Drawing.Size(130, 20)
        Me.tapZALVITROSecurity.Controls.Add(Me.txtBSCScripCode)
        Me.lblBSCFIELD1.Name = "lblBSCFIELD1"
        Me.lblBSCFIELD1.Location = New System.Drawing.Point(308, 11)
        Me.lblBSCFIELD1.AutoSize = True
        Me.lblBSCFIELD1.Text = "FIELD1"
        Me.tapZALVITROSecurity.Controls.Add(Me.lblBSCFIELD1)
        Me.txtBSCFIELD1.Name = "txtBSCFIELD1"
        Me.txtBSCFIELD1.Location = New System.Drawing.Point(458, 8)
        Me.txtBSCFIELD1.Size = New System.Drawing.Size(130, 20)
        Me.tapZALVITROSecurity.Controls.Add(Me.txtBSCFIELD1)
        Me.chkBSCSuspendedStatus.Name = "chkBSCSuspendedStatus"
        Me.chkBSCSuspendedStatus.Location = New System.Drawing.Point(458, 32)
        Me.chkBSCSuspendedStatus.AutoSize = True
        Me.chkBSCSuspendedStatus.Text = "Suspended Status"
        Me.tapZALVITROSecurity.Controls.Add(Me.chkBSCSuspendedStatus)
        Me.chkBSCNonDisclosureFlag.Name = "chkBSCNonDisclosureFlag"
        Me.chkBSCNonDisclosureFlag.Location = New System.Drawing.Point(458, 56)
        Me.chkBSCNonDisclosureFlag.AutoSize = True
        Me.chkBSCNonDisclosureFlag.Text = "Non Disclosure Flag"
        Me.tapZALVITROSecurity.Controls.Add(Me.chkBSCNonDisclosureFlag)
        Me.chkBSCAdditionalVolatilityFlag.Name = "chkBSCAdditionalVolatilityFlag"
        Me.chkBSCAdditionalVolatilityFlag.Location = New System.Drawing.Point(458, 80)
        Me.chkBSCAdditionalVolatilityFlag.AutoSize = True
        Me.chkBSCAdditionalVolatilityFlag.Text = "Additional Volatility Flag"
        Me.tapZALVITROSecurity.Controls.Add(Me.chkBSCAdditionalVolatilityFlag)
        Me.chkBSCBroadCast.Name = "chkBSCBroadCast"
        Me.chkBSCBroadCast.Location = New System.Drawing.Point(458, 104)
        Me.chkBSCBroadCast.AutoSize = True
        Me.chkBSCBroadCast.Text = "Broad Cast"
        Me.tapZALVITROSecurity.Controls.Add(Me.chkBSCBroadCast)
        Me.chkBSCBuyMarginFlag.Name = "chkBSCBuyMarginFlag"
        Me.chkBSCBuyMarginFlag.Location = New System.Drawing.Point(458, 128)
        Me.chkBSCBuyMarginFlag.AutoSize = True
        Me.chkBSCBuyMarginFlag.Text = "Buy Margin Flag"
        Me.tapZALVITROSecurity.Controls.Add(Me.chkBSCBuyMarginFlag)
        Me.chkBSCSellMarginFlag.Name = "chkBSCSellMarginFlag"
        Me.chkBSCSellMarginFlag.Location = New System.Drawing.Point(458, 152)
        Me.chkBSCSellMarginFlag.AutoSize = True
        Me.chkBSCSellMarginFlag.Text = "Sell Margin Flag"
        Me.tapZALVITROSecurity.Controls.Add(Me.chkBSCSellMarginFlag)
        Me.lblBSCNonDisclosureStartDate.Name = "lblBSCNonDisclosureStartDate"
        Me.lblBSCNonDisclosureStartDate.Location = New System.Drawing.Point(308, 179)
        Me.lblBSCNonDisclosureStartDate.AutoSize = True
        Me.lblBSCNonDisclosureStartDate.Text = "Non Disclosure Start Date"
        Me.tapZALVITROSecurity.Controls.Add(Me.lblBSCNonDisclosureStartDate)
        Me.txtBSCNonDisclosureStartDate.Name = "txtBSCNonDisclosureStartDate"
        Me.txtBSCNonDisclosureStartDate.Location = New System.Drawing.Point(458, 176)
        Me.txtBSCNonDisclosureStartDate.Size = New System.Drawing.Size(130, 20)
        Me.tapZALVITROSecurity.Controls.Add(Me.txtBSCNonDisclosureStartDate)
        Me.lblBSCSpotEndDate.Name = "lblBSCSpotEndDate"
        Me.lblBSCSpotEndDate.Location = New System.Drawing.Point(308, 203)
        Me.lblBSCSpotEndDate.AutoSize = True
        Me.lblBSCSpotEndDate.Text = "Spot End Date"
        Me.tapZALVITROSecurity.Controls.Add(Me.lblBSCSpotEndDate)
        Me.txtBSCSpotEndDate.Name = "txtBSCSpotEndDate"
        Me.txtBSCSpotEndDate.Location = New System.Drawing.Point(458, 200)
        Me.txtBSCSpotEndDate.Size = New System.Drawing.Size(130, 20)
        Me.tapZALVITROSecurity.Controls.Add(Me.txtBSCSpotEndDate)
        Me.lblBSCBookClosureStartDate.Name = "lblBSCBookClosureStartDate"
        Me.lblBSCBookClosureStartDate.Location = New System.Drawing.Point(308, 227)
        Me.lblBSCBookClosureStartDate.AutoSize = True
        Me.lblBSCBookClosureStartDate.Text = "Book Closure Start Date"
        Me.tapZALVITROSecurity.Controls.Add(Me.lblBSCBookClosureStartDate)
        Me.txtBSCBookClosureStartDate.Name = "txtBSCBookClosureStartDate"
        Me.txtBSCBookClosureStartDate.Location = New System.Drawing.Point(458, 224)
        Me.txtBSCBookClosureStartDate.Size = New System.Drawing.Size(130, 20)
        Me.tapZALVITROSecurity.Controls.Add(Me.txtBSCBookClosureStartDate)
        Me.lblBSCRecordDate.Name = "lblBSCRecordDate"
        Me.lblBSCRecordDate.Location = New System.Drawing.Point(308, 251)
        Me.lblBSCRecordDate.AutoSize = True
        Me.lblBSCRecordDate.Text = "Record Date"
        Me.tapZALVITROSecurity.Controls.Add(Me.lblBSCRecordDate)
        Me.txtBSCRecordDate.Name = "txtBSCRecordDate"
        Me.txtBSCRecordDate.Location = New System.Drawing.Point(458, 248)
        Me.txtBSCRecordDate.Size = New System.Drawing.Size(130, 20)
        Me.tapZALVITROSecurity.Controls.Add(Me.txtBSCRecordDate)
        Me.lblBSCBookClosureEndDate.Name = "lblBSCBookClosureEndDate"
        Me.lblBSCBookClosureEndDate.Location = New System.Drawing.Point(308, 275)
        Me.lblBSCBookClosureEndDate.AutoSize = True
        Me.lblBSCBookClosureEndDate.Text = "Book Closure End Date"
        Me.tapZALVITROSecurity.Controls.Add(Me.lblBSCBookClosureEndDate)
        Me.txtBSCBookClosureEndDate.Name = "txtBSCBookClosureEndDate"
        Me.txtBSCBookClosureEndDate.Location = New System.Drawing.Point(458, 272)
        Me.txtBSCBookClosureEndDate.Size = New System.Drawing.Size(130, 20)
        Me.tapZALVITROSecurity.Controls.Add(Me.txtBSCBookClosureEndDate)
        Me.lblBSCSpotStartDate.Name = "lblBSCSpotStartDate"
        Me.lblBSCSpotStartDate.Location = New System.Drawing.Point(308, 299)
        Me.lblBSCSpotStartDate.AutoSize = True
        Me.lblBSCSpotStartDate.Text = "Spot Start Date"
        Me.tapZALVITROSecurity.Controls.Add(Me.lblBSCSpotStartDate)
        Me.txtBSCSpotStartDate.Name = "txtBSCSpotStartDate"
        Me.txtBSCSpotStartDate.Location = New System.Drawing.Point(458, 296)
        Me.txtBSCSpotStartDate.Size = New System.Drawing.Size(130, 20)
        Me.tapZALVITROSecurity.Controls.Add(Me.txtBSCSpotStartDate)
        Me.lblBSCNonDisclosureEndDate.Name = "lblBSCNonDisclosureEndDate"
        Me.lblBSCNonDisclosureEndDate.Location = New System.Drawing.Point(308, 323)
        Me.lblBSCNonDisclosureEndDate.AutoSize = True
        Me.lblBSCNonDisclosureEndDate.Text = "Non Disclosure End Date"
        Me.tapZALVITROSecurity.Controls.Add(Me.lblBSCNonDisclosureEndDate)
        Me.txtBSCNonDisclosureEndDate.Name = "txtBSCNonDisclosureEndDate"
        Me.txtBSCNonDisclosureEndDate.Location = New System.Drawing.Point(458, 320)
        Me.txtBSCNonDisclosureEndDate.Size = New System.Drawing.Size(130, 20)
        Me.tapZALVITROSecurity.Controls.Add(Me.txtBSCNonDisclosureEndDate)
        Me.txtBSCScriptId.Name = "txtBSCScriptId"
        Me.txtBSCScriptId.Location = New System.Drawing.Point(458, 344)
        Me.txtBSCScriptId.Size = New System.Drawing.Size(130, 20)
        Me.tapZALVITROSecurity.Controls.Add(Me.txtBSCScriptId)
        Me.lblBSCSciptId.Name = "lblBSCSciptId"
        Me.lblBSCSciptId.Location = New System.Drawing.Point(308, 371)
        Me.lblBSCSciptId.AutoSize = True
        Me.lblBSCSciptId.Text = "Scipt Id"
        Me.tapZALVITROSecurity.Controls.Add(Me.lblBSCSciptId)
        Me.lblSCField2.Name = "lblSCField2"
        Me.lblSCField2.Location = New System.Drawing.Point(8, 11)
        Me.lblSCField2.AutoSize = True
        Me.lblSCField2.Text = "Field2"
        Me.tapSecurity.Controls.Add(Me.lblSCField2)
        Me.dtpSCField2.Name = "dtpSCField2"
        Me.dtpSCField2.Location = New System.Drawing.Point(150, 8)
        Me.dtpSCField2.Size = New System.Drawing.Size(160, 20)
        Me.tapSecurity.Controls.Add(Me.dtpSCField2)
        Me.lblSCField1.Name = "lblSCField1"
        Me.lblSCField1.Location = New System.Drawing.Point(8, 35)
        Me.lblSCField1.AutoSize = True
        Me.lblSCField1.Text = "Field1"
        Me.tapSecurity.Controls.Add(Me.lblSCField1)
        Me.txtSCField1.Name = "txtSCField1"
        Me.txtSCField1.Location = New System.Drawing.Point(150, 32)
        Me.txtSCField1.Size = New System.Drawing.Size(160, 20)
        Me.tapSecurity.Controls.Add(Me.txtSCField1)
        Me.lblSCField4.Name = "lblSCField4"
        Me.lblSCField4.Location = New System.Drawing.Point(8, 59)
        Me.lblSCField4.AutoSize = True
        Me.lblSCField4.Text = "Field4"
        Me.tapSecurity.Controls.Add(Me.lblSCField4)
        Me.txtSCField4.Name = "txtSCField4"
        Me.txtSCField4.Location = New System.Drawing.Point(150, 56)
        Me.txtSCField4.Size = New System.Drawing.Size(160, 20)
        Me.tapSecurity.Controls.Add(Me.txtSCField4)
        Me.lblSCField3.Name = "lblSCField3"
        Me.lblSCField3.Location = New System.Drawing.Point(8, 83)
        Me.lblSCField3.AutoSize = True
        Me.lblSCField3.Text = "Field3"
        Me.tapSecurity.Controls.Add(Me.lblSCField3)
        Me.txtSCField3.Name = "txtSCField3"
        Me.txtSCField3.Location = New System.Drawing.Point(150, 80)
        Me.txtSCField3.Size = New System.Drawing.Size(160, 20)
        Me.tapSecurity.Controls.Add(Me.txtSCField3)
        Me.lblSCSeries.Name = "lblSCSeries"
        Me.lblSCSeries.Location = New System.Drawing.Point(8, 107)
        Me.lblSCSeries.AutoSize = True
        Me.lblSCSeries.Text = "Series"
        Me.tapSecurity.Controls.Add(Me.lblSCSeries)
        Me.txtSCSeries.Name = "txtSCSeries"
        Me.txtSCSeries.Location = New System.Drawing.Point(150, 104)
        Me.txtSCSeries.Size = New System.Drawing.Size(160, 20)
        Me.tapSecurity.Controls.Add(Me.txtSCSeries)
        Me.lblBuyBack.Name = "lblBuyBack"
        Me.lblBuyBack.Location = New System.Drawing.Point(8, 131)
        Me.lblBuyBack.AutoSize = True
        Me.lblBuyBack.Text = "Buy Back"
        Me.tapSecurity.Controls.Add(Me.lblBuyBack)
        Me.txtSCBuyBack.Name = "txtSCBuyBack"
        Me.txtSCBuyBack.Location = New System.Drawing.Point(150, 128)
        Me.txtSCBuyBack.Size = New System.Drawing.Size(160, 20)
        Me.tapSecurity.Controls.Add(Me.txtSCBuyBack)
        Me.lblSecCompanyName.Name = "lblSecCompanyName"
        Me.lblSecCompanyName.Location = New System.Drawing.Point(8, 155)
        Me.lblSecCompanyName.AutoSize = True
        Me.lblSecCompanyName.Text = "Sec Company Name"
        Me.tapSecurity.Controls.Add(Me.lblSecCompanyName)
        Me.txtSCCompanyName.Name = "txtSCCompanyName"
        Me.txtSCCompanyName.Location = New System.Drawing.Point(150, 152)
        Me.txtSCCompanyName.Size = New System.Drawing.Size(160, 20)
        Me.tapSecurity.Controls.Add(Me.txtSCCompanyName)
        Me.lblCorporateAction.Name = "lblCorporateAction"
        Me.lblCorporateAction.Location = New System.Drawing.Point(8, 179)
        Me.lblCorporateAction.AutoSize = True
        Me.lblCorporateAction.Text = "Corporate Action"
        Me.tapSecurity.Controls.Add(Me.lblCorporateAction)
        Me.txtSCCorporateAction.Name = "txtSCCorporateAction"
        Me.txtSCCorporateAction.Location = New System.Drawing.Point(150, 176)
        Me.txtSCCorporateAction.Size = New System.Drawing.Size(160, 20)
        Me.tapSecurity.Controls.Add(Me.txtSCCorporateAction)
        Me.lblSCSymbol.Name = "lblSCSymbol"
        Me.lblSCSymbol.Location = New System.Drawing.Point(8, 203)
        Me.lblSCSymbol.AutoSize = True
        Me.lblSCSymbol.Text = "Symbol"
        Me.tapSecurity.Controls.Add(Me.lblSCSymbol)
        Me.txtSCSymbol.Name = "txtSCSymbol"
        Me.txtSCSymbol.Location = New System.Drawing.Point(150, 200)
        Me.txtSCSymbol.Size = New System.Drawing.Size(160, 20)
        Me.tapSecurity.Controls.Add(Me.txtSCSymbol)
        Me.lblEndDate.Name = "lblEndDate"
        Me.lblEndDate.Location = New System.Drawing.Point(8, 227)
        Me.lblEndDate.AutoSize = True
        Me.lblEndDate.Text = "End Date"
        Me.tapSecurity.Controls.Add(Me.lblEndDate)
        Me.dtpSCCAEndDate.Name = "dtpSCCAEndDate"
        Me.dtpSCCAEndDate.Location = New System.Drawing.Point(150, 224)
        Me.dtpSCCAEndDate.Size = New System.Drawing.Size(160, 20)
        Me.tapSecurity.Controls.Add(Me.dtpSCCAEndDate)
        Me.lblStartDate.Name = "lblStartDate"
        Me.lblStartDate.Location = New System.Drawing.Point(8, 251)
        Me.lblStartDate.AutoSize = True
        Me.lblStartDate.Text = "Start Date"
        Me.tapSecurity.Controls.Add(Me.lblStartDate)
        Me.dtpSCCAStartDate.Name = "dtpSCCAStartDate"
        Me.dtpSCCAStartDate.Location = New System.Drawing.Point(150, 248)
        Me.dtpSCCAStartDate.Size = New System.Drawing.Size(160, 20)
        Me.tapSecurity.Controls.Add(Me.dtpSCCAStartDate)
        Me.txtSCID.Name = "txtSCID"
        Me.txtSCID.Location = New System.Drawing.Point(150, 272)
        Me.txtSCID.Size = New System.Drawing.Size(160, 20)
        Me.tapSecurity.Controls.Add(Me.txtSCID)
        Me.txtSCROWSTATE.Name = "txtSCROWSTATE"
        Me.txtSCROWSTATE.Location = New System.Drawing.Point(150, 296)
        Me.txtSCROWSTATE.Size = New System.Drawing.Size(160, 20)
        Me.tapSecurity.Controls.Add(Me.txtSCROWSTATE)
        Me.lblMandatory.Name = "lblMandatory"
        Me.lblMandatory.Location = New System.Drawing.Point(8, 323)
        Me.lblMandatory.AutoSize = True
        Me.lblMandatory.Text = "Mandatory"
        Me.tapSecurity.Controls.Add(Me.lblMandatory)
        Me.tapSecurity.AutoScroll = True
        Me.tapSecurity.Name = "tapSecurity"
        Me.tapSecurity.Text = "Security"
        Me.tapSecurity.MyText = "Security"
        Me.tabSecurity.Controls.Add(Me.tapSecurity)
        Me.tapNSESecurity.AutoScroll = True
        Me.tapNSESecurity.Name = "tapNSESecurity"
        Me.tapNSESecurity.Text = "NSE"
        Me.tapNSESecurity.MyText = "NSE"
        Me.tabSecurity.Controls.Add(Me.tapNSESecurity)
        Me.tapZALVITROSecurity.AutoScroll = True
        Me.tapZALVITROSecurity.Name = "tapZALVITROSecurity"
        Me.tapZALVITROSecurity.Text = "ZALVITRO"
        Me.tapZALVITROSecurity.MyText = "ZALVITRO"
        Me.tabSecurity.Controls.Add(Me.tapZALVITROSecurity)
        Me.tabSecurity.Location = New System.Drawing.Point(0, 0)
        Me.tabSecurity.Size = New System.Drawing.Size(640, 520)
        Me.tabSecurity.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.tabSecurity.Name = "tabSecurity"
        Me.pnlAllControls.Controls.Add(Me.tabSecurity)
        Me.pnlAllControls.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlAllControls.Name = "pnlAllControls"
        Me.ClientSize = New System.Drawing.Size(890, 560)
        Me.Controls.Add(Me.pnlAllControls)
        Me.Controls.Add(Me.pnlFindSecurity)
        Me.Name = "frmSecurity"
        Me.Text = "Security"
        Me.MyText = "Security"
        Me.grpSCPermissions.ResumeLayout(False)
        Me.pnlFind.ResumeLayout(False)
        Me.pnlFindSecurity.ResumeLayout(False)
        Me.tapSecurity.ResumeLayout(False)
        Me.tapNSESecurity.ResumeLayout(False)
        Me.tapZALVITROSecurity.ResumeLayout(False)
        Me.tabSecurity.ResumeLayout(False)
        Me.pnlAllControls.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

End Class
