' The layout of the frmContractNCDEX screen: its declared controls, the search fields on the left
' and the contract's fields on its tab page.
Partial Class frmContractNCDEX

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.pnlFind = New GUI.cmpPanel()
        Me.btnClearAll = New GUI.cmpButton()
        Me.btnFind = New GUI.cmpButton()
        Me.txtSymbol = New GUI.AutoCompleteTextBox()
        Me.splContract2 = New System.Windows.Forms.Splitter()
        Me.btnGetSelectedContract = New GUI.cmpButton()
        Me.lblExpiryDate = New GUI.cmpLabel()
        Me.txtInstrumentName = New GUI.cmpTextbox()
        Me.ctlExpiryDate = New ExpiryDateControl.ExpiryDateControl()
        Me.tabContract = New GUI.cmpTabControl()
        Me.pnlFindContract = New GUI.cmpPanel()
        Me.chkNCDAuctionEligibility = New GUI.cmpCheckbox()
        Me.chkNCDSpotEligibility = New GUI.cmpCheckbox()
        Me.chkNCDOddlotEligibility = New GUI.cmpCheckbox()
        Me.chkNCDNormalEligibility = New GUI.cmpCheckbox()
        Me.txtNCDID = New GUI.cmpTextbox()
        Me.txtNCDTimestamp1 = New GUI.cmpTextbox()
        Me.txtNCDLogTime = New GUI.cmpTextbox()
        Me.txtNCDToken = New GUI.cmpTextbox()
        Me.txtNCDInstrumentName = New GUI.cmpTextbox()
        Me.txtNCDSymbol = New GUI.cmpTextbox()
        Me.txtNCDSeries = New GUI.cmpTextbox()
        Me.txtNCDStrikePrice = New GUI.cmpTextbox()
        Me.txtNCDOptionType = New GUI.cmpTextbox()
        Me.txtNCDCALevel = New GUI.cmpTextbox()
        Me.txtNCDPermittedToTrade = New GUI.cmpTextbox()
        Me.txtNCDIssuedCapital = New GUI.cmpTextbox()
        Me.txtNCDWarningPercent = New GUI.cmpTextbox()
        Me.txtNCDFreezePercent = New GUI.cmpTextbox()
        Me.txtNCDCreditRating = New GUI.cmpTextbox()
        Me.txtNCDNormalStatus = New GUI.cmpTextbox()
        Me.txtNCDOddlotStatus = New GUI.cmpTextbox()
        Me.txtNCDSpotStatus = New GUI.cmpTextbox()
        Me.txtNCDAuctionStatus = New GUI.cmpTextbox()
        Me.txtNCDIssueRate = New GUI.cmpTextbox()
        Me.txtNCDBoardLotQuantity = New GUI.cmpTextbox()
        Me.txtNCDTickSize = New GUI.cmpTextbox()
        Me.txtNCDName = New GUI.cmpTextbox()
        Me.txtNCDLowPriceRange = New GUI.cmpTextbox()
        Me.txtNCDHighPriceRange = New GUI.cmpTextbox()
        Me.txtNCDEligibilityIndicator = New GUI.cmpTextbox()
        Me.txtNCDOldToken = New GUI.cmpTextbox()
        Me.txtNCDAssetInstrument = New GUI.cmpTextbox()
        Me.txtNCDAssetName = New GUI.cmpTextbox()
        Me.txtNCDAssetToken = New GUI.cmpTextbox()
        Me.txtNCDIntrinsicValue = New GUI.cmpTextbox()
        Me.txtNCDExtrinsicValue = New GUI.cmpTextbox()
        Me.txtNCDPurpose = New GUI.cmpTextbox()
        Me.txtNCDLocalUpdateTime = New GUI.cmpTextbox()
        Me.txtNCDSCID = New GUI.cmpTextbox()
        Me.txtNCDCreatedBy = New GUI.cmpTextbox()
        Me.txtNCDCreatedAt = New GUI.cmpTextbox()
        Me.txtNCDLastUpdatedBy = New GUI.cmpTextbox()
        Me.txtNCDLastUpdatedAt = New GUI.cmpTextbox()
        Me.txtNCDFIELD1 = New GUI.cmpTextbox()
        Me.txtNCDFIELD2 = New GUI.cmpTextbox()
        Me.txtNCDFIELD3 = New GUI.cmpTextbox()
        Me.txtNCDFIELD4 = New GUI.cmpTextbox()
        Me.txtNCDROWSTATE = New GUI.cmpTextbox()
        Me.NCDToken = New GUI.cmpLabel()
        Me.NCDInstrumentName = New GUI.cmpLabel()
        Me.NCDSymbol = New GUI.cmpLabel()
        Me.NCDSeries = New GUI.cmpLabel()
        Me.NCDExpiryDate = New GUI.cmpLabel()
        Me.NCDStrikePrice = New GUI.cmpLabel()
        Me.NCDOptionType = New GUI.cmpLabel()
        Me.NCDCALevel = New GUI.cmpLabel()
        Me.NCDPermittedToTrade = New GUI.cmpLabel()
        Me.NCDIssuedCapital = New GUI.cmpLabel()
        Me.NCDWarningPercent = New GUI.cmpLabel()
        Me.NCDFreezePercent = New GUI.cmpLabel()
        Me.NCDCreditRating = New GUI.cmpLabel()
        Me.NCDNormalStatus = New GUI.cmpLabel()
        Me.NCDOddlotStatus = New GUI.cmpLabel()
        Me.NCDSpotStatus = New GUI.cmpLabel()
        Me.NCDAuctionStatus = New GUI.cmpLabel()
        Me.NCDIssueRate = New GUI.cmpLabel()
        Me.NCDIssueStartDate = New GUI.cmpLabel()
        Me.NCDInterestPayment = New GUI.cmpLabel()
        Me.NCDIssueMaturityDate = New GUI.cmpLabel()
        Me.NCDBoardLotQuantity = New GUI.cmpLabel()
        Me.NCDTickSize = New GUI.cmpLabel()
        Me.NCDName = New GUI.cmpLabel()
        Me.NCDListingDate = New GUI.cmpLabel()
        Me.NCDExpulsionDate = New GUI.cmpLabel()
        Me.NCDReAdmissionDate = New GUI.cmpLabel()
        Me.NCDRecordDate = New GUI.cmpLabel()
        Me.NCDLowPriceRange = New GUI.cmpLabel()
        Me.NCDHighPriceRange = New GUI.cmpLabel()
        Me.NCDNoDeliveryStartDate = New GUI.cmpLabel()
        Me.NCDNoDeliveryEndDate = New GUI.cmpLabel()
        Me.NCDEligibilityIndicator = New GUI.cmpLabel()
        Me.NCDBookClosureStartDate = New GUI.cmpLabel()
        Me.NCDBookClosureEndDate = New GUI.cmpLabel()
        Me.NCDExerciseStartDate = New GUI.cmpLabel()
        Me.NCDExerciseEndDate = New GUI.cmpLabel()
        Me.NCDOldToken = New GUI.cmpLabel()
        Me.NCDAssetInstrument = New GUI.cmpLabel()
        Me.NCDAssetName = New GUI.cmpLabel()
        Me.NCDAssetToken = New GUI.cmpLabel()
        Me.NCDIntrinsicValue = New GUI.cmpLabel()
        Me.NCDExtrinsicValue = New GUI.cmpLabel()
        Me.NCDPurpose = New GUI.cmpLabel()
        Me.lstContract = New System.Windows.Forms.ListView()
        Me.lblSymbol = New GUI.cmpLabel()
        Me.lblInstrument = New GUI.cmpLabel()
        Me.lblMandatory = New GUI.cmpLabel()
        Me.txtOptionType = New GUI.cmpTextbox()
        Me.lblOptionType = New GUI.cmpLabel()
        Me.txtToken = New GUI.cmpTextbox()
        Me.txtNCDListingDate = New GUI.cmpTextbox()
        Me.txtNCDExpulsionDate = New GUI.cmpTextbox()
        Me.txtNCDReAdmissionDate = New GUI.cmpTextbox()
        Me.txtNCDRecordDate = New GUI.cmpTextbox()
        Me.txtNCDNoDeliveryStartDate = New GUI.cmpTextbox()
        Me.txtNCDNoDeliveryEndDate = New GUI.cmpTextbox()
        Me.txtNCDBookClosureStartDate = New GUI.cmpTextbox()
        Me.txtNCDBookClosureEndDate = New GUI.cmpTextbox()
        Me.txtNCDExerciseStartDate = New GUI.cmpTextbox()
        Me.txtNCDExerciseEndDate = New GUI.cmpTextbox()
        Me.txtNCDIssueStartDate = New GUI.cmpTextbox()
        Me.txtNCDIssueMaturityDate = New GUI.cmpTextbox()
        Me.txtNCDExpiryDate = New GUI.cmpTextbox()
        Me.TextBox2 = New GUI.cmpTextbox()
        Me.TextBox3 = New GUI.cmpTextbox()
        Me.TextBox4 = New GUI.cmpTextbox()
        Me.TextBox5 = New GUI.cmpTextbox()
        Me.TextBox6 = New GUI.cmpTextbox()
        Me.TextBox7 = New GUI.cmpTextbox()
        Me.TextBox8 = New GUI.cmpTextbox()
        Me.pnlAllControls = New GUI.cmpPanel()
        Me.tapNCDEXContract = New GUI.cmpTabPage()
        Me.txtNCDMarginPercentage = New GUI.cmpTextbox()
        Me.NCDMarginPercentage = New GUI.cmpLabel()
        Me.NCDMinimumLotQty = New GUI.cmpLabel()
        Me.NCDTickerSelection = New GUI.cmpLabel()
        Me.NCDEGMAGM = New GUI.cmpLabel()
        Me.NCDInterestDivident = New GUI.cmpLabel()
        Me.NCDRightBonus = New GUI.cmpLabel()
        Me.NCDMFAON = New GUI.cmpLabel()
        Me.NCDBestPrice = New GUI.cmpLabel()
        Me.NCDEXStyle = New GUI.cmpLabel()
        Me.NCDCheckSum = New GUI.cmpLabel()
        Me.chkExAllowed = New GUI.cmpCheckbox()
        Me.chkExRejectionAllowed = New GUI.cmpCheckbox()
        Me.chkIsCorporateAdjusted = New GUI.cmpCheckbox()
        Me.CmpCheckbox1 = New GUI.cmpCheckbox()
        Me.chkP1Allowed = New GUI.cmpCheckbox()
        Me.txtNCDMinimumLotQty = New GUI.cmpTextbox()
        Me.txtNCDBasePrice = New GUI.cmpTextbox()
        Me.txtNCDCheckSum = New GUI.cmpTextbox()
        Me.txtNCDEXstyle = New GUI.cmpTextbox()
        Me.txtNCDMFAON = New GUI.cmpTextbox()
        Me.txtNCDRightBonus = New GUI.cmpTextbox()
        Me.txtNCDInterestDivident = New GUI.cmpTextbox()
        Me.txtNCDEGMAGM = New GUI.cmpTextbox()
        Me.txtNCDTickerSelection = New GUI.cmpTextbox()
        Me.txtNCDInterestPayment = New GUI.cmpTextbox()
        Me.txtNCDPriceUnit = New GUI.cmpTextbox()
        Me.NCDPriceUnit = New GUI.cmpLabel()
        Me.NCDQuantityUnit = New GUI.cmpLabel()
        Me.txtNCDQuantityUnit = New GUI.cmpTextbox()
        Me.txtNCDDeliveryUnit = New GUI.cmpTextbox()
        Me.NCDDeliveryUnit = New GUI.cmpLabel()
        Me.txtNCDMarketName1 = New GUI.cmpTextbox()
        Me.NCDMarketName1 = New GUI.cmpLabel()
        Me.txtNCDDeliveryType = New GUI.cmpTextbox()
        Me.NCDDeliveryType = New GUI.cmpLabel()
        Me.txtNCDDeliveryStartDate = New GUI.cmpTextbox()
        Me.NCDDeliveryStartDate = New GUI.cmpLabel()
        Me.txtNCDDeliveryEndDate = New GUI.cmpTextbox()
        Me.NCDDeliveryEndDate = New GUI.cmpLabel()
        Me.txtNCDAssetGradeSpec = New GUI.cmpTextbox()
        Me.NCDAssetGradeSpec = New GUI.cmpLabel()
        Me.NCDAssetLocation = New GUI.cmpLabel()
        Me.NCDSalesTaxIncluded = New GUI.cmpLabel()
        Me.txtNCDAssetLocation = New GUI.cmpTextbox()
        Me.txtNCDSalesTaxIncluded = New GUI.cmpTextbox()
        Me.pnlAllControls.SuspendLayout()
        Me.tabContract.SuspendLayout()
        Me.tapNCDEXContract.SuspendLayout()
        Me.pnlFindContract.SuspendLayout()
        Me.pnlFind.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlFind: the search fields
        '
        Me.lblSymbol.Location = New System.Drawing.Point(8, 8)
        Me.lblSymbol.AutoSize = True
        Me.lblSymbol.Text = "Symbol"
        Me.lblSymbol.Name = "lblSymbol"
        Me.pnlFind.Controls.Add(Me.lblSymbol)
        Me.txtSymbol.Location = New System.Drawing.Point(100, 8)
        Me.txtSymbol.Size = New System.Drawing.Size(135, 20)
        Me.txtSymbol.Name = "txtSymbol"
        Me.pnlFind.Controls.Add(Me.txtSymbol)
        Me.lblInstrument.Location = New System.Drawing.Point(8, 34)
        Me.lblInstrument.AutoSize = True
        Me.lblInstrument.Text = "Instrument"
        Me.lblInstrument.Name = "lblInstrument"
        Me.pnlFind.Controls.Add(Me.lblInstrument)
        Me.txtInstrumentName.Location = New System.Drawing.Point(100, 34)
        Me.txtInstrumentName.Size = New System.Drawing.Size(135, 20)
        Me.txtInstrumentName.Name = "txtInstrumentName"
        Me.pnlFind.Controls.Add(Me.txtInstrumentName)
        Me.lblExpiryDate.Location = New System.Drawing.Point(8, 60)
        Me.lblExpiryDate.AutoSize = True
        Me.lblExpiryDate.Text = "Expiry Date"
        Me.lblExpiryDate.Name = "lblExpiryDate"
        Me.pnlFind.Controls.Add(Me.lblExpiryDate)
        Me.ctlExpiryDate.Location = New System.Drawing.Point(100, 60)
        Me.ctlExpiryDate.Size = New System.Drawing.Size(135, 20)
        Me.ctlExpiryDate.Name = "ctlExpiryDate"
        Me.pnlFind.Controls.Add(Me.ctlExpiryDate)
        Me.lblOptionType.Location = New System.Drawing.Point(8, 86)
        Me.lblOptionType.AutoSize = True
        Me.lblOptionType.Text = "Option Type"
        Me.lblOptionType.Name = "lblOptionType"
        Me.pnlFind.Controls.Add(Me.lblOptionType)
        Me.txtOptionType.Location = New System.Drawing.Point(100, 86)
        Me.txtOptionType.Size = New System.Drawing.Size(135, 20)
        Me.txtOptionType.Name = "txtOptionType"
        Me.pnlFind.Controls.Add(Me.txtOptionType)
        Me.txtToken.Location = New System.Drawing.Point(100, 112)
        Me.txtToken.Size = New System.Drawing.Size(135, 20)
        Me.txtToken.Name = "txtToken"
        Me.pnlFind.Controls.Add(Me.txtToken)
        Me.lblMandatory.Location = New System.Drawing.Point(8, 138)
        Me.lblMandatory.AutoSize = True
        Me.lblMandatory.Text = "Mandatory"
        Me.lblMandatory.Name = "lblMandatory"
        Me.pnlFind.Controls.Add(Me.lblMandatory)
        Me.btnFind.Location = New System.Drawing.Point(8, 142)
        Me.btnFind.Size = New System.Drawing.Size(72, 24)
        Me.btnFind.Text = "&Find"
        Me.btnFind.Name = "btnFind"
        Me.pnlFind.Controls.Add(Me.btnFind)
        Me.btnClearAll.Location = New System.Drawing.Point(86, 142)
        Me.btnClearAll.Size = New System.Drawing.Size(72, 24)
        Me.btnClearAll.Text = "&Clear"
        Me.btnClearAll.Name = "btnClearAll"
        Me.pnlFind.Controls.Add(Me.btnClearAll)
        Me.btnGetSelectedContract.Location = New System.Drawing.Point(164, 142)
        Me.btnGetSelectedContract.Size = New System.Drawing.Size(72, 24)
        Me.btnGetSelectedContract.Text = "&Details"
        Me.btnGetSelectedContract.Name = "btnGetSelectedContract"
        Me.pnlFind.Controls.Add(Me.btnGetSelectedContract)
        Me.pnlFind.AutoScroll = True
        Me.pnlFind.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFind.Size = New System.Drawing.Size(245, 178)
        Me.pnlFind.Name = "pnlFind"
        Me.lstContract.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstContract.FullRowSelect = True
        Me.lstContract.HideSelection = False
        Me.lstContract.MultiSelect = False
        Me.lstContract.View = System.Windows.Forms.View.Details
        Me.lstContract.Name = "lstContract"
        Me.splContract2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.splContract2.Name = "splContract2"
        Me.pnlFindContract.Controls.Add(Me.lstContract)
        Me.pnlFindContract.Controls.Add(Me.splContract2)
        Me.pnlFindContract.Controls.Add(Me.pnlFind)
        Me.pnlFindContract.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlFindContract.Size = New System.Drawing.Size(245, 523)
        Me.pnlFindContract.Name = "pnlFindContract"
        '
        'the contract details, a caption beside each field
        '
        Me.chkNCDAuctionEligibility.Location = New System.Drawing.Point(138, 8)
        Me.chkNCDAuctionEligibility.Text = "Auction Eligibility"
        Me.chkNCDAuctionEligibility.AutoSize = True
        Me.chkNCDAuctionEligibility.Name = "chkNCDAuctionEligibility"
        Me.tapNCDEXContract.Controls.Add(Me.chkNCDAuctionEligibility)
        Me.chkNCDSpotEligibility.Location = New System.Drawing.Point(138, 32)
        Me.chkNCDSpotEligibility.Text = "Spot Eligibility"
        Me.chkNCDSpotEligibility.AutoSize = True
        Me.chkNCDSpotEligibility.Name = "chkNCDSpotEligibility"
        Me.tapNCDEXContract.Controls.Add(Me.chkNCDSpotEligibility)
        Me.chkNCDOddlotEligibility.Location = New System.Drawing.Point(138, 56)
        Me.chkNCDOddlotEligibility.Text = "Oddlot Eligibility"
        Me.chkNCDOddlotEligibility.AutoSize = True
        Me.chkNCDOddlotEligibility.Name = "chkNCDOddlotEligibility"
        Me.tapNCDEXContract.Controls.Add(Me.chkNCDOddlotEligibility)
        Me.chkNCDNormalEligibility.Location = New System.Drawing.Point(138, 80)
        Me.chkNCDNormalEligibility.Text = "Normal Eligibility"
        Me.chkNCDNormalEligibility.AutoSize = True
        Me.chkNCDNormalEligibility.Name = "chkNCDNormalEligibility"
        Me.tapNCDEXContract.Controls.Add(Me.chkNCDNormalEligibility)
        Me.txtNCDID.Location = New System.Drawing.Point(138, 104)
        Me.txtNCDID.Size = New System.Drawing.Size(150, 20)
        Me.txtNCDID.Name = "txtNCDID"
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDID)
        Me.txtNCDTimestamp1.Location = New System.Drawing.Point(138, 128)
        Me.txtNCDTimestamp1.Size = New System.Drawing.Size(150, 20)
        Me.txtNCDTimestamp1.Name = "txtNCDTimestamp1"
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDTimestamp1)
        Me.txtNCDLogTime.Location = New System.Drawing.Point(138, 152)
        Me.txtNCDLogTime.Size = New System.Drawing.Size(150, 20)
        Me.txtNCDLogTime.Name = "txtNCDLogTime"
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDLogTime)
        Me.NCDToken.Location = New System.Drawing.Point(8, 179)
        Me.NCDToken.AutoSize = True
        Me.NCDToken.Text = "Token"
        Me.NCDToken.Name = "NCDToken"
        Me.tapNCDEXContract.Controls.Add(Me.NCDToken)
        Me.txtNCDToken.Location = New System.Drawing.Point(138, 176)
        Me.txtNCDToken.Size = New System.Drawing.Size(150, 20)
        Me.txtNCDToken.Name = "txtNCDToken"
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDToken)
        Me.NCDInstrumentName.Location = New System.Drawing.Point(8, 203)
        Me.NCDInstrumentName.AutoSize = True
        Me.NCDInstrumentName.Text = "Instrument Name"
        Me.NCDInstrumentName.Name = "NCDInstrumentName"
        Me.tapNCDEXContract.Controls.Add(Me.NCDInstrumentName)
        Me.txtNCDInstrumentName.Location = New System.Drawing.Point(138, 200)
        Me.txtNCDInstrumentName.Size = New System.Drawing.Size(150, 20)
        Me.txtNCDInstrumentName.Name = "txtNCDInstrumentName"
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDInstrumentName)
        Me.NCDSymbol.Location = New System.Drawing.Point(8, 227)
        Me.NCDSymbol.AutoSize = True
        Me.NCDSymbol.Text = "Symbol"
        Me.NCDSymbol.Name = "NCDSymbol"
        Me.tapNCDEXContract.Controls.Add(Me.NCDSymbol)
        Me.txtNCDSymbol.Location = New System.Drawing.Point(138, 224)
        Me.txtNCDSymbol.Size = New System.Drawing.Size(150, 20)
        Me.txtNCDSymbol.Name = "txtNCDSymbol"
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDSymbol)
        Me.NCDSeries.Location = New System.Drawing.Point(8, 251)
        Me.NCDSeries.AutoSize = True
        Me.NCDSeries.Text = "Series"
        Me.NCDSeries.Name = "NCDSeries"
        Me.tapNCDEXContract.Controls.Add(Me.NCDSeries)
        Me.txtNCDSeries.Location = New System.Drawing.Point(138, 248)
        Me.txtNCDSeries.Size = New System.Drawing.Size(150, 20)
        Me.txtNCDSeries.Name = "txtNCDSeries"
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDSeries)
        Me.NCDStrikePrice.Location = New System.Drawing.Point(8, 275)
        Me.NCDStrikePrice.AutoSize = True
        Me.NCDStrikePrice.Text = "Strike Price"
        Me.NCDStrikePrice.Name = "NCDStrikePrice"
        Me.tapNCDEXContract.Controls.Add(Me.NCDStrikePrice)
        Me.txtNCDStrikePrice.Location = New System.Drawing.Point(138, 272)
        Me.txtNCDStrikePrice.Size = New System.Drawing.Size(150, 20)
        Me.txtNCDStrikePrice.Name = "txtNCDStrikePrice"
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDStrikePrice)
        Me.NCDOptionType.Location = New System.Drawing.Point(8, 299)
        Me.NCDOptionType.AutoSize = True
        Me.NCDOptionType.Text = "Option Type"
        Me.NCDOptionType.Name = "NCDOptionType"
        Me.tapNCDEXContract.Controls.Add(Me.NCDOptionType)
        Me.txtNCDOptionType.Location = New System.Drawing.Point(138, 296)
        Me.txtNCDOptionType.Size = New System.Drawing.Size(150, 20)
        Me.txtNCDOptionType.Name = "txtNCDOptionType"
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDOptionType)
        Me.NCDCALevel.Location = New System.Drawing.Point(8, 323)
        Me.NCDCALevel.AutoSize = True
        Me.NCDCALevel.Text = "NCDCA Level"
        Me.NCDCALevel.Name = "NCDCALevel"
        Me.tapNCDEXContract.Controls.Add(Me.NCDCALevel)
        Me.txtNCDCALevel.Location = New System.Drawing.Point(138, 320)
        Me.txtNCDCALevel.Size = New System.Drawing.Size(150, 20)
        Me.txtNCDCALevel.Name = "txtNCDCALevel"
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDCALevel)
        Me.NCDPermittedToTrade.Location = New System.Drawing.Point(8, 347)
        Me.NCDPermittedToTrade.AutoSize = True
        Me.NCDPermittedToTrade.Text = "Permitted To Trade"
        Me.NCDPermittedToTrade.Name = "NCDPermittedToTrade"
        Me.tapNCDEXContract.Controls.Add(Me.NCDPermittedToTrade)
        Me.txtNCDPermittedToTrade.Location = New System.Drawing.Point(138, 344)
        Me.txtNCDPermittedToTrade.Size = New System.Drawing.Size(150, 20)
        Me.txtNCDPermittedToTrade.Name = "txtNCDPermittedToTrade"
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDPermittedToTrade)
        Me.NCDIssuedCapital.Location = New System.Drawing.Point(8, 371)
        Me.NCDIssuedCapital.AutoSize = True
        Me.NCDIssuedCapital.Text = "Issued Capital"
        Me.NCDIssuedCapital.Name = "NCDIssuedCapital"
        Me.tapNCDEXContract.Controls.Add(Me.NCDIssuedCapital)
        Me.txtNCDIssuedCapital.Location = New System.Drawing.Point(138, 368)
        Me.txtNCDIssuedCapital.Size = New System.Drawing.Size(150, 20)
        Me.txtNCDIssuedCapital.Name = "txtNCDIssuedCapital"
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDIssuedCapital)
        Me.NCDWarningPercent.Location = New System.Drawing.Point(8, 395)
        Me.NCDWarningPercent.AutoSize = True
        Me.NCDWarningPercent.Text = "Warning Percent"
        Me.NCDWarningPercent.Name = "NCDWarningPercent"
        Me.tapNCDEXContract.Controls.Add(Me.NCDWarningPercent)
        Me.txtNCDWarningPercent.Location = New System.Drawing.Point(138, 392)
        Me.txtNCDWarningPercent.Size = New System.Drawing.Size(150, 20)
        Me.txtNCDWarningPercent.Name = "txtNCDWarningPercent"
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDWarningPercent)
        Me.NCDFreezePercent.Location = New System.Drawing.Point(8, 419)
        Me.NCDFreezePercent.AutoSize = True
        Me.NCDFreezePercent.Text = "Freeze Percent"
        Me.NCDFreezePercent.Name = "NCDFreezePercent"
        Me.tapNCDEXContract.Controls.Add(Me.NCDFreezePercent)
        Me.txtNCDFreezePercent.Location = New System.Drawing.Point(138, 416)
        Me.txtNCDFreezePercent.Size = New System.Drawing.Size(150, 20)
        Me.txtNCDFreezePercent.Name = "txtNCDFreezePercent"
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDFreezePercent)
        Me.NCDCreditRating.Location = New System.Drawing.Point(8, 443)
        Me.NCDCreditRating.AutoSize = True
        Me.NCDCreditRating.Text = "Credit Rating"
        Me.NCDCreditRating.Name = "NCDCreditRating"
        Me.tapNCDEXContract.Controls.Add(Me.NCDCreditRating)
        Me.txtNCDCreditRating.Location = New System.Drawing.Point(138, 440)
        Me.txtNCDCreditRating.Size = New System.Drawing.Size(150, 20)
        Me.txtNCDCreditRating.Name = "txtNCDCreditRating"
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDCreditRating)
        Me.NCDNormalStatus.Location = New System.Drawing.Point(8, 467)
        Me.NCDNormalStatus.AutoSize = True
        Me.NCDNormalStatus.Text = "Normal Status"
        Me.NCDNormalStatus.Name = "NCDNormalStatus"
        Me.tapNCDEXContract.Controls.Add(Me.NCDNormalStatus)
        Me.txtNCDNormalStatus.Location = New System.Drawing.Point(138, 464)
        Me.txtNCDNormalStatus.Size = New System.Drawing.Size(150, 20)
        Me.txtNCDNormalStatus.Name = "txtNCDNormalStatus"
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDNormalStatus)
        Me.NCDOddlotStatus.Location = New System.Drawing.Point(8, 491)
        Me.NCDOddlotStatus.AutoSize = True
        Me.NCDOddlotStatus.Text = "Oddlot Status"
        Me.NCDOddlotStatus.Name = "NCDOddlotStatus"
        Me.tapNCDEXContract.Controls.Add(Me.NCDOddlotStatus)
        Me.txtNCDOddlotStatus.Location = New System.Drawing.Point(138, 488)
        Me.txtNCDOddlotStatus.Size = New System.Drawing.Size(150, 20)
        Me.txtNCDOddlotStatus.Name = "txtNCDOddlotStatus"
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDOddlotStatus)
        Me.NCDSpotStatus.Location = New System.Drawing.Point(8, 515)
        Me.NCDSpotStatus.AutoSize = True
        Me.NCDSpotStatus.Text = "Spot Status"
        Me.NCDSpotStatus.Name = "NCDSpotStatus"
        Me.tapNCDEXContract.Controls.Add(Me.NCDSpotStatus)
        Me.txtNCDSpotStatus.Location = New System.Drawing.Point(138, 512)
        Me.txtNCDSpotStatus.Size = New System.Drawing.Size(150, 20)
        Me.txtNCDSpotStatus.Name = "txtNCDSpotStatus"
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDSpotStatus)
        Me.NCDAuctionStatus.Location = New System.Drawing.Point(308, 11)
        Me.NCDAuctionStatus.AutoSize = True
        Me.NCDAuctionStatus.Text = "Auction Status"
        Me.NCDAuctionStatus.Name = "NCDAuctionStatus"
        Me.tapNCDEXContract.Controls.Add(Me.NCDAuctionStatus)
        Me.txtNCDAuctionStatus.Location = New System.Drawing.Point(438, 8)
        Me.txtNCDAuctionStatus.Size = New System.Drawing.Size(150, 20)
        Me.txtNCDAuctionStatus.Name = "txtNCDAuctionStatus"
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDAuctionStatus)
        Me.NCDIssueRate.Location = New System.Drawing.Point(308, 35)
        Me.NCDIssueRate.AutoSize = True
        Me.NCDIssueRate.Text = "Issue Rate"
        Me.NCDIssueRate.Name = "NCDIssueRate"
        Me.tapNCDEXContract.Controls.Add(Me.NCDIssueRate)
        Me.txtNCDIssueRate.Location = New System.Drawing.Point(438, 32)
        Me.txtNCDIssueRate.Size = New System.Drawing.Size(150, 20)
        Me.txtNCDIssueRate.Name = "txtNCDIssueRate"
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDIssueRate)
        Me.NCDBoardLotQuantity.Location = New System.Drawing.Point(308, 59)
        Me.NCDBoardLotQuantity.AutoSize = True
        Me.NCDBoardLotQuantity.Text = "Board Lot Quantity"
        Me.NCDBoardLotQuantity.Name = "NCDBoardLotQuantity"
        Me.tapNCDEXContract.Controls.Add(Me.NCDBoardLotQuantity)
        Me.txtNCDBoardLotQuantity.Location = New System.Drawing.Point(438, 56)
        Me.txtNCDBoardLotQuantity.Size = New System.Drawing.Size(150, 20)
        Me.txtNCDBoardLotQuantity.Name = "txtNCDBoardLotQuantity"
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDBoardLotQuantity)
        Me.NCDTickSize.Location = New System.Drawing.Point(308, 83)
        Me.NCDTickSize.AutoSize = True
        Me.NCDTickSize.Text = "Tick Size"
        Me.NCDTickSize.Name = "NCDTickSize"
        Me.tapNCDEXContract.Controls.Add(Me.NCDTickSize)
        Me.txtNCDTickSize.Location = New System.Drawing.Point(438, 80)
        Me.txtNCDTickSize.Size = New System.Drawing.Size(150, 20)
        Me.txtNCDTickSize.Name = "txtNCDTickSize"
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDTickSize)
        Me.NCDName.Location = New System.Drawing.Point(308, 107)
        Me.NCDName.AutoSize = True
        Me.NCDName.Text = "Name"
        Me.NCDName.Name = "NCDName"
        Me.tapNCDEXContract.Controls.Add(Me.NCDName)
        Me.txtNCDName.Location = New System.Drawing.Point(438, 104)
        Me.txtNCDName.Size = New System.Drawing.Size(150, 20)
        Me.txtNCDName.Name = "txtNCDName"
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDName)
        Me.NCDLowPriceRange.Location = New System.Drawing.Point(308, 131)
        Me.NCDLowPriceRange.AutoSize = True
        Me.NCDLowPriceRange.Text = "Low Price Range"
        Me.NCDLowPriceRange.Name = "NCDLowPriceRange"
        Me.tapNCDEXContract.Controls.Add(Me.NCDLowPriceRange)
        Me.txtNCDLowPriceRange.Location = New System.Drawing.Point(438, 128)
        Me.txtNCDLowPriceRange.Size = New System.Drawing.Size(150, 20)
        Me.txtNCDLowPriceRange.Name = "txtNCDLowPriceRange"
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDLowPriceRange)
        Me.NCDHighPriceRange.Location = New System.Drawing.Point(308, 155)
        Me.NCDHighPriceRange.AutoSize = True
        Me.NCDHighPriceRange.Text = "High Price Range"
        Me.NCDHighPriceRange.Name = "NCDHighPriceRange"
        Me.tapNCDEXContract.Controls.Add(Me.NCDHighPriceRange)
        Me.txtNCDHighPriceRange.Location = New System.Drawing.Point(438, 152)
        Me.txtNCDHighPriceRange.Size = New System.Drawing.Size(150, 20)
        Me.txtNCDHighPriceRange.Name = "txtNCDHighPriceRange"
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDHighPriceRange)
        Me.NCDEligibilityIndicator.Location = New System.Drawing.Point(308, 179)
        Me.NCDEligibilityIndicator.AutoSize = True
        Me.NCDEligibilityIndicator.Text = "Eligibility Indicator"
        Me.NCDEligibilityIndicator.Name = "NCDEligibilityIndicator"
        Me.tapNCDEXContract.Controls.Add(Me.NCDEligibilityIndicator)
        Me.txtNCDEligibilityIndicator.Location = New System.Drawing.Point(438, 176)
        Me.txtNCDEligibilityIndicator.Size = New System.Drawing.Size(150, 20)
        Me.txtNCDEligibilityIndicator.Name = "txtNCDEligibilityIndicator"
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDEligibilityIndicator)
        Me.NCDOldToken.Location = New System.Drawing.Point(308, 203)
        Me.NCDOldToken.AutoSize = True
        Me.NCDOldToken.Text = "Old Token"
        Me.NCDOldToken.Name = "NCDOldToken"
        Me.tapNCDEXContract.Controls.Add(Me.NCDOldToken)
        Me.txtNCDOldToken.Location = New System.Drawing.Point(438, 200)
        Me.txtNCDOldToken.Size = New System.Drawing.Size(150, 20)
        Me.txtNCDOldToken.Name = "txtNCDOldToken"
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDOldToken)
        Me.NCDAssetInstrument.Location = New System.Drawing.Point(308, 227)
        Me.NCDAssetInstrument.AutoSize = True
        Me.NCDAssetInstrument.Text = "Asset Instrument"
        Me.NCDAssetInstrument.Name = "NCDAssetInstrument"
        Me.tapNCDEXContract.Controls.Add(Me.NCDAssetInstrument)
        Me.txtNCDAssetInstrument.Location = New System.Drawing.Point(438, 224)
        Me.txtNCDAssetInstrument.Size = New System.Drawing.Size(150, 20)
        Me.txtNCDAssetInstrument.Name = "txtNCDAssetInstrument"
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDAssetInstrument)
        Me.NCDAssetName.Location = New System.Drawing.Point(308, 251)
        Me.NCDAssetName.AutoSize = True
        Me.NCDAssetName.Text = "Asset Name"
        Me.NCDAssetName.Name = "NCDAssetName"
        Me.tapNCDEXContract.Controls.Add(Me.NCDAssetName)
        Me.txtNCDAssetName.Location = New System.Drawing.Point(438, 248)
        Me.txtNCDAssetName.Size = New System.Drawing.Size(150, 20)
        Me.txtNCDAssetName.Name = "txtNCDAssetName"
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDAssetName)
        Me.NCDAssetToken.Location = New System.Drawing.Point(308, 275)
        Me.NCDAssetToken.AutoSize = True
        Me.NCDAssetToken.Text = "Asset Token"
        Me.NCDAssetToken.Name = "NCDAssetToken"
        Me.tapNCDEXContract.Controls.Add(Me.NCDAssetToken)
        Me.txtNCDAssetToken.Location = New System.Drawing.Point(438, 272)
        Me.txtNCDAssetToken.Size = New System.Drawing.Size(150, 20)
        Me.txtNCDAssetToken.Name = "txtNCDAssetToken"
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDAssetToken)
        Me.NCDIntrinsicValue.Location = New System.Drawing.Point(308, 299)
        Me.NCDIntrinsicValue.AutoSize = True
        Me.NCDIntrinsicValue.Text = "Intrinsic Value"
        Me.NCDIntrinsicValue.Name = "NCDIntrinsicValue"
        Me.tapNCDEXContract.Controls.Add(Me.NCDIntrinsicValue)
        Me.txtNCDIntrinsicValue.Location = New System.Drawing.Point(438, 296)
        Me.txtNCDIntrinsicValue.Size = New System.Drawing.Size(150, 20)
        Me.txtNCDIntrinsicValue.Name = "txtNCDIntrinsicValue"
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDIntrinsicValue)
        Me.NCDExtrinsicValue.Location = New System.Drawing.Point(308, 323)
        Me.NCDExtrinsicValue.AutoSize = True
        Me.NCDExtrinsicValue.Text = "Extrinsic Value"
        Me.NCDExtrinsicValue.Name = "NCDExtrinsicValue"
        Me.tapNCDEXContract.Controls.Add(Me.NCDExtrinsicValue)
        Me.txtNCDExtrinsicValue.Location = New System.Drawing.Point(438, 320)
        Me.txtNCDExtrinsicValue.Size = New System.Drawing.Size(150, 20)
        Me.txtNCDExtrinsicValue.Name = "txtNCDExtrinsicValue"
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDExtrinsicValue)
        Me.NCDPurpose.Location = New System.Drawing.Point(308, 347)
        Me.NCDPurpose.AutoSize = True
        Me.NCDPurpose.Text = "Purpose"
        Me.NCDPurpose.Name = "NCDPurpose"
        Me.tapNCDEXContract.Controls.Add(Me.NCDPurpose)
        Me.txtNCDPurpose.Location = New System.Drawing.Point(438, 344)
        Me.txtNCDPurpose.Size = New System.Drawing.Size(150, 20)
        Me.txtNCDPurpose.Name = "txtNCDPurpose"
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDPurpose)
        Me.txtNCDLocalUpdateTime.Location = New System.Drawing.Point(438, 368)
        Me.txtNCDLocalUpdateTime.Size = New System.Drawing.Size(150, 20)
        Me.txtNCDLocalUpdateTime.Name = "txtNCDLocalUpdateTime"
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDLocalUpdateTime)
        Me.txtNCDSCID.Location = New System.Drawing.Point(438, 392)
        Me.txtNCDSCID.Size = New System.Drawing.Size(150, 20)
        Me.txtNCDSCID.Name = "txtNCDSCID"
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDSCID)
        Me.txtNCDCreatedBy.Location = New System.Drawing.Point(438, 416)
        Me.txtNCDCreatedBy.Size = New System.Drawing.Size(150, 20)
        Me.txtNCDCreatedBy.Name = "txtNCDCreatedBy"
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDCreatedBy)
        Me.txtNCDCreatedAt.Location = New System.Drawing.Point(438, 440)
        Me.txtNCDCreatedAt.Size = New System.Drawing.Size(150, 20)
        Me.txtNCDCreatedAt.Name = "txtNCDCreatedAt"
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDCreatedAt)
        Me.txtNCDLastUpdatedBy.Location = New System.Drawing.Point(438, 464)
        Me.txtNCDLastUpdatedBy.Size = New System.Drawing.Size(150, 20)
        Me.txtNCDLastUpdatedBy.Name = "txtNCDLastUpdatedBy"
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDLastUpdatedBy)
        Me.txtNCDLastUpdatedAt.Location = New System.Drawing.Point(438, 488)
        Me.txtNCDLastUpdatedAt.Size = New System.Drawing.Size(150, 20)
        Me.txtNCDLastUpdatedAt.Name = "txtNCDLastUpdatedAt"
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDLastUpdatedAt)
        Me.txtNCDFIELD1.Location = New System.Drawing.Point(438, 512)
        Me.txtNCDFIELD1.Size = New System.Drawing.Size(150, 20)
        Me.txtNCDFIELD1.Name = "txtNCDFIELD1"
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDFIELD1)
        Me.txtNCDFIELD2.Location = New System.Drawing.Point(738, 8)
        Me.txtNCDFIELD2.Size = New System.Drawing.Size(150, 20)
        Me.txtNCDFIELD2.Name = "txtNCDFIELD2"
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDFIELD2)
        Me.txtNCDFIELD3.Location = New System.Drawing.Point(738, 32)
        Me.txtNCDFIELD3.Size = New System.Drawing.Size(150, 20)
        Me.txtNCDFIELD3.Name = "txtNCDFIELD3"
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDFIELD3)
        Me.txtNCDFIELD4.Location = New System.Drawing.Point(738, 56)
        Me.txtNCDFIELD4.Size = New System.Drawing.Size(150, 20)
        Me.txtNCDFIELD4.Name = "txtNCDFIELD4"
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDFIELD4)
        Me.txtNCDROWSTATE.Location = New System.Drawing.Point(738, 80)
        Me.txtNCDROWSTATE.Size = New System.Drawing.Size(150, 20)
        Me.txtNCDROWSTATE.Name = "txtNCDROWSTATE"
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDROWSTATE)
        Me.NCDListingDate.Location = New System.Drawing.Point(608, 107)
        Me.NCDListingDate.AutoSize = True
        Me.NCDListingDate.Text = "Listing Date"
        Me.NCDListingDate.Name = "NCDListingDate"
        Me.tapNCDEXContract.Controls.Add(Me.NCDListingDate)
        Me.txtNCDListingDate.Location = New System.Drawing.Point(738, 104)
        Me.txtNCDListingDate.Size = New System.Drawing.Size(150, 20)
        Me.txtNCDListingDate.Name = "txtNCDListingDate"
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDListingDate)
        Me.NCDExpulsionDate.Location = New System.Drawing.Point(608, 131)
        Me.NCDExpulsionDate.AutoSize = True
        Me.NCDExpulsionDate.Text = "Expulsion Date"
        Me.NCDExpulsionDate.Name = "NCDExpulsionDate"
        Me.tapNCDEXContract.Controls.Add(Me.NCDExpulsionDate)
        Me.txtNCDExpulsionDate.Location = New System.Drawing.Point(738, 128)
        Me.txtNCDExpulsionDate.Size = New System.Drawing.Size(150, 20)
        Me.txtNCDExpulsionDate.Name = "txtNCDExpulsionDate"
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDExpulsionDate)
        Me.NCDReAdmissionDate.Location = New System.Drawing.Point(608, 155)
        Me.NCDReAdmissionDate.AutoSize = True
        Me.NCDReAdmissionDate.Text = "Re Admission Date"
        Me.NCDReAdmissionDate.Name = "NCDReAdmissionDate"
        Me.tapNCDEXContract.Controls.Add(Me.NCDReAdmissionDate)
        Me.txtNCDReAdmissionDate.Location = New System.Drawing.Point(738, 152)
        Me.txtNCDReAdmissionDate.Size = New System.Drawing.Size(150, 20)
        Me.txtNCDReAdmissionDate.Name = "txtNCDReAdmissionDate"
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDReAdmissionDate)
        Me.NCDRecordDate.Location = New System.Drawing.Point(608, 179)
        Me.NCDRecordDate.AutoSize = True
        Me.NCDRecordDate.Text = "Record Date"
        Me.NCDRecordDate.Name = "NCDRecordDate"
        Me.tapNCDEXContract.Controls.Add(Me.NCDRecordDate)
        Me.txtNCDRecordDate.Location = New System.Drawing.Point(738, 176)
        Me.txtNCDRecordDate.Size = New System.Drawing.Size(150, 20)
        Me.txtNCDRecordDate.Name = "txtNCDRecordDate"
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDRecordDate)
        Me.NCDNoDeliveryStartDate.Location = New System.Drawing.Point(608, 203)
        Me.NCDNoDeliveryStartDate.AutoSize = True
        Me.NCDNoDeliveryStartDate.Text = "No Delivery Start Date"
        Me.NCDNoDeliveryStartDate.Name = "NCDNoDeliveryStartDate"
        Me.tapNCDEXContract.Controls.Add(Me.NCDNoDeliveryStartDate)
        Me.txtNCDNoDeliveryStartDate.Location = New System.Drawing.Point(738, 200)
        Me.txtNCDNoDeliveryStartDate.Size = New System.Drawing.Size(150, 20)
        Me.txtNCDNoDeliveryStartDate.Name = "txtNCDNoDeliveryStartDate"
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDNoDeliveryStartDate)
        Me.NCDNoDeliveryEndDate.Location = New System.Drawing.Point(608, 227)
        Me.NCDNoDeliveryEndDate.AutoSize = True
        Me.NCDNoDeliveryEndDate.Text = "No Delivery End Date"
        Me.NCDNoDeliveryEndDate.Name = "NCDNoDeliveryEndDate"
        Me.tapNCDEXContract.Controls.Add(Me.NCDNoDeliveryEndDate)
        Me.txtNCDNoDeliveryEndDate.Location = New System.Drawing.Point(738, 224)
        Me.txtNCDNoDeliveryEndDate.Size = New System.Drawing.Size(150, 20)
        Me.txtNCDNoDeliveryEndDate.Name = "txtNCDNoDeliveryEndDate"
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDNoDeliveryEndDate)
        Me.NCDBookClosureStartDate.Location = New System.Drawing.Point(608, 251)
        Me.NCDBookClosureStartDate.AutoSize = True
        Me.NCDBookClosureStartDate.Text = "Book Closure Start Date"
        Me.NCDBookClosureStartDate.Name = "NCDBookClosureStartDate"
        Me.tapNCDEXContract.Controls.Add(Me.NCDBookClosureStartDate)
        Me.txtNCDBookClosureStartDate.Location = New System.Drawing.Point(738, 248)
        Me.txtNCDBookClosureStartDate.Size = New System.Drawing.Size(150, 20)
        Me.txtNCDBookClosureStartDate.Name = "txtNCDBookClosureStartDate"
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDBookClosureStartDate)
        Me.NCDBookClosureEndDate.Location = New System.Drawing.Point(608, 275)
        Me.NCDBookClosureEndDate.AutoSize = True
        Me.NCDBookClosureEndDate.Text = "Book Closure End Date"
        Me.NCDBookClosureEndDate.Name = "NCDBookClosureEndDate"
        Me.tapNCDEXContract.Controls.Add(Me.NCDBookClosureEndDate)
        Me.txtNCDBookClosureEndDate.Location = New System.Drawing.Point(738, 272)
        Me.txtNCDBookClosureEndDate.Size = New System.Drawing.Size(150, 20)
        Me.txtNCDBookClosureEndDate.Name = "txtNCDBookClosureEndDate"
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDBookClosureEndDate)
        Me.NCDExerciseStartDate.Location = New System.Drawing.Point(608, 299)
        Me.NCDExerciseStartDate.AutoSize = True
        Me.NCDExerciseStartDate.Text = "Exercise Start Date"
        Me.NCDExerciseStartDate.Name = "NCDExerciseStartDate"
        Me.tapNCDEXContract.Controls.Add(Me.NCDExerciseStartDate)
        Me.txtNCDExerciseStartDate.Location = New System.Drawing.Point(738, 296)
        Me.txtNCDExerciseStartDate.Size = New System.Drawing.Size(150, 20)
        Me.txtNCDExerciseStartDate.Name = "txtNCDExerciseStartDate"
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDExerciseStartDate)
        Me.NCDExerciseEndDate.Location = New System.Drawing.Point(608, 323)
        Me.NCDExerciseEndDate.AutoSize = True
        Me.NCDExerciseEndDate.Text = "Exercise End Date"
        Me.NCDExerciseEndDate.Name = "NCDExerciseEndDate"
        Me.tapNCDEXContract.Controls.Add(Me.NCDExerciseEndDate)
        Me.txtNCDExerciseEndDate.Location = New System.Drawing.Point(738, 320)
        Me.txtNCDExerciseEndDate.Size = New System.Drawing.Size(150, 20)
        Me.txtNCDExerciseEndDate.Name = "txtNCDExerciseEndDate"
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDExerciseEndDate)
        Me.NCDIssueStartDate.Location = New System.Drawing.Point(608, 347)
        Me.NCDIssueStartDate.AutoSize = True
        Me.NCDIssueStartDate.Text = "Issue Start Date"
        Me.NCDIssueStartDate.Name = "NCDIssueStartDate"
        Me.tapNCDEXContract.Controls.Add(Me.NCDIssueStartDate)
        Me.txtNCDIssueStartDate.Location = New System.Drawing.Point(738, 344)
        Me.txtNCDIssueStartDate.Size = New System.Drawing.Size(150, 20)
        Me.txtNCDIssueStartDate.Name = "txtNCDIssueStartDate"
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDIssueStartDate)
        Me.NCDIssueMaturityDate.Location = New System.Drawing.Point(608, 371)
        Me.NCDIssueMaturityDate.AutoSize = True
        Me.NCDIssueMaturityDate.Text = "Issue Maturity Date"
        Me.NCDIssueMaturityDate.Name = "NCDIssueMaturityDate"
        Me.tapNCDEXContract.Controls.Add(Me.NCDIssueMaturityDate)
        Me.txtNCDIssueMaturityDate.Location = New System.Drawing.Point(738, 368)
        Me.txtNCDIssueMaturityDate.Size = New System.Drawing.Size(150, 20)
        Me.txtNCDIssueMaturityDate.Name = "txtNCDIssueMaturityDate"
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDIssueMaturityDate)
        Me.NCDExpiryDate.Location = New System.Drawing.Point(608, 395)
        Me.NCDExpiryDate.AutoSize = True
        Me.NCDExpiryDate.Text = "Expiry Date"
        Me.NCDExpiryDate.Name = "NCDExpiryDate"
        Me.tapNCDEXContract.Controls.Add(Me.NCDExpiryDate)
        Me.txtNCDExpiryDate.Location = New System.Drawing.Point(738, 392)
        Me.txtNCDExpiryDate.Size = New System.Drawing.Size(150, 20)
        Me.txtNCDExpiryDate.Name = "txtNCDExpiryDate"
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDExpiryDate)
        Me.TextBox2.Location = New System.Drawing.Point(738, 416)
        Me.TextBox2.Size = New System.Drawing.Size(150, 20)
        Me.TextBox2.Name = "TextBox2"
        Me.tapNCDEXContract.Controls.Add(Me.TextBox2)
        Me.TextBox3.Location = New System.Drawing.Point(738, 440)
        Me.TextBox3.Size = New System.Drawing.Size(150, 20)
        Me.TextBox3.Name = "TextBox3"
        Me.tapNCDEXContract.Controls.Add(Me.TextBox3)
        Me.TextBox4.Location = New System.Drawing.Point(738, 464)
        Me.TextBox4.Size = New System.Drawing.Size(150, 20)
        Me.TextBox4.Name = "TextBox4"
        Me.tapNCDEXContract.Controls.Add(Me.TextBox4)
        Me.TextBox5.Location = New System.Drawing.Point(738, 488)
        Me.TextBox5.Size = New System.Drawing.Size(150, 20)
        Me.TextBox5.Name = "TextBox5"
        Me.tapNCDEXContract.Controls.Add(Me.TextBox5)
        Me.TextBox6.Location = New System.Drawing.Point(738, 512)
        Me.TextBox6.Size = New System.Drawing.Size(150, 20)
        Me.TextBox6.Name = "TextBox6"
        Me.tapNCDEXContract.Controls.Add(Me.TextBox6)
        Me.TextBox7.Location = New System.Drawing.Point(1038, 8)
        Me.TextBox7.Size = New System.Drawing.Size(150, 20)
        Me.TextBox7.Name = "TextBox7"
        Me.tapNCDEXContract.Controls.Add(Me.TextBox7)
        Me.TextBox8.Location = New System.Drawing.Point(1038, 32)
        Me.TextBox8.Size = New System.Drawing.Size(150, 20)
        Me.TextBox8.Name = "TextBox8"
        Me.tapNCDEXContract.Controls.Add(Me.TextBox8)
        Me.NCDMarginPercentage.Location = New System.Drawing.Point(908, 59)
        Me.NCDMarginPercentage.AutoSize = True
        Me.NCDMarginPercentage.Text = "Margin Percentage"
        Me.NCDMarginPercentage.Name = "NCDMarginPercentage"
        Me.tapNCDEXContract.Controls.Add(Me.NCDMarginPercentage)
        Me.txtNCDMarginPercentage.Location = New System.Drawing.Point(1038, 56)
        Me.txtNCDMarginPercentage.Size = New System.Drawing.Size(150, 20)
        Me.txtNCDMarginPercentage.Name = "txtNCDMarginPercentage"
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDMarginPercentage)
        Me.chkExAllowed.Location = New System.Drawing.Point(1038, 80)
        Me.chkExAllowed.Text = "Ex Allowed"
        Me.chkExAllowed.AutoSize = True
        Me.chkExAllowed.Name = "chkExAllowed"
        Me.tapNCDEXContract.Controls.Add(Me.chkExAllowed)
        Me.chkExRejectionAllowed.Location = New System.Drawing.Point(1038, 104)
        Me.chkExRejectionAllowed.Text = "Ex Rejection Allowed"
        Me.chkExRejectionAllowed.AutoSize = True
        Me.chkExRejectionAllowed.Name = "chkExRejectionAllowed"
        Me.tapNCDEXContract.Controls.Add(Me.chkExRejectionAllowed)
        Me.chkIsCorporateAdjusted.Location = New System.Drawing.Point(1038, 128)
        Me.chkIsCorporateAdjusted.Text = "Is Corporate Adjusted"
        Me.chkIsCorporateAdjusted.AutoSize = True
        Me.chkIsCorporateAdjusted.Name = "chkIsCorporateAdjusted"
        Me.tapNCDEXContract.Controls.Add(Me.chkIsCorporateAdjusted)
        Me.CmpCheckbox1.Location = New System.Drawing.Point(1038, 152)
        Me.CmpCheckbox1.Text = "Cmp Checkbox1"
        Me.CmpCheckbox1.AutoSize = True
        Me.CmpCheckbox1.Name = "CmpCheckbox1"
        Me.tapNCDEXContract.Controls.Add(Me.CmpCheckbox1)
        Me.chkP1Allowed.Location = New System.Drawing.Point(1038, 176)
        Me.chkP1Allowed.Text = "P1 Allowed"
        Me.chkP1Allowed.AutoSize = True
        Me.chkP1Allowed.Name = "chkP1Allowed"
        Me.tapNCDEXContract.Controls.Add(Me.chkP1Allowed)
        Me.NCDMinimumLotQty.Location = New System.Drawing.Point(908, 203)
        Me.NCDMinimumLotQty.AutoSize = True
        Me.NCDMinimumLotQty.Text = "Minimum Lot Qty"
        Me.NCDMinimumLotQty.Name = "NCDMinimumLotQty"
        Me.tapNCDEXContract.Controls.Add(Me.NCDMinimumLotQty)
        Me.txtNCDMinimumLotQty.Location = New System.Drawing.Point(1038, 200)
        Me.txtNCDMinimumLotQty.Size = New System.Drawing.Size(150, 20)
        Me.txtNCDMinimumLotQty.Name = "txtNCDMinimumLotQty"
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDMinimumLotQty)
        Me.txtNCDBasePrice.Location = New System.Drawing.Point(1038, 224)
        Me.txtNCDBasePrice.Size = New System.Drawing.Size(150, 20)
        Me.txtNCDBasePrice.Name = "txtNCDBasePrice"
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDBasePrice)
        Me.NCDCheckSum.Location = New System.Drawing.Point(908, 251)
        Me.NCDCheckSum.AutoSize = True
        Me.NCDCheckSum.Text = "Check Sum"
        Me.NCDCheckSum.Name = "NCDCheckSum"
        Me.tapNCDEXContract.Controls.Add(Me.NCDCheckSum)
        Me.txtNCDCheckSum.Location = New System.Drawing.Point(1038, 248)
        Me.txtNCDCheckSum.Size = New System.Drawing.Size(150, 20)
        Me.txtNCDCheckSum.Name = "txtNCDCheckSum"
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDCheckSum)
        Me.txtNCDEXstyle.Location = New System.Drawing.Point(1038, 272)
        Me.txtNCDEXstyle.Size = New System.Drawing.Size(150, 20)
        Me.txtNCDEXstyle.Name = "txtNCDEXstyle"
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDEXstyle)
        Me.NCDMFAON.Location = New System.Drawing.Point(908, 299)
        Me.NCDMFAON.AutoSize = True
        Me.NCDMFAON.Text = "NCDMFAON"
        Me.NCDMFAON.Name = "NCDMFAON"
        Me.tapNCDEXContract.Controls.Add(Me.NCDMFAON)
        Me.txtNCDMFAON.Location = New System.Drawing.Point(1038, 296)
        Me.txtNCDMFAON.Size = New System.Drawing.Size(150, 20)
        Me.txtNCDMFAON.Name = "txtNCDMFAON"
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDMFAON)
        Me.NCDRightBonus.Location = New System.Drawing.Point(908, 323)
        Me.NCDRightBonus.AutoSize = True
        Me.NCDRightBonus.Text = "Right Bonus"
        Me.NCDRightBonus.Name = "NCDRightBonus"
        Me.tapNCDEXContract.Controls.Add(Me.NCDRightBonus)
        Me.txtNCDRightBonus.Location = New System.Drawing.Point(1038, 320)
        Me.txtNCDRightBonus.Size = New System.Drawing.Size(150, 20)
        Me.txtNCDRightBonus.Name = "txtNCDRightBonus"
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDRightBonus)
        Me.NCDInterestDivident.Location = New System.Drawing.Point(908, 347)
        Me.NCDInterestDivident.AutoSize = True
        Me.NCDInterestDivident.Text = "Interest Divident"
        Me.NCDInterestDivident.Name = "NCDInterestDivident"
        Me.tapNCDEXContract.Controls.Add(Me.NCDInterestDivident)
        Me.txtNCDInterestDivident.Location = New System.Drawing.Point(1038, 344)
        Me.txtNCDInterestDivident.Size = New System.Drawing.Size(150, 20)
        Me.txtNCDInterestDivident.Name = "txtNCDInterestDivident"
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDInterestDivident)
        Me.NCDEGMAGM.Location = New System.Drawing.Point(908, 371)
        Me.NCDEGMAGM.AutoSize = True
        Me.NCDEGMAGM.Text = "NCDEGMAGM"
        Me.NCDEGMAGM.Name = "NCDEGMAGM"
        Me.tapNCDEXContract.Controls.Add(Me.NCDEGMAGM)
        Me.txtNCDEGMAGM.Location = New System.Drawing.Point(1038, 368)
        Me.txtNCDEGMAGM.Size = New System.Drawing.Size(150, 20)
        Me.txtNCDEGMAGM.Name = "txtNCDEGMAGM"
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDEGMAGM)
        Me.NCDTickerSelection.Location = New System.Drawing.Point(908, 395)
        Me.NCDTickerSelection.AutoSize = True
        Me.NCDTickerSelection.Text = "Ticker Selection"
        Me.NCDTickerSelection.Name = "NCDTickerSelection"
        Me.tapNCDEXContract.Controls.Add(Me.NCDTickerSelection)
        Me.txtNCDTickerSelection.Location = New System.Drawing.Point(1038, 392)
        Me.txtNCDTickerSelection.Size = New System.Drawing.Size(150, 20)
        Me.txtNCDTickerSelection.Name = "txtNCDTickerSelection"
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDTickerSelection)
        Me.NCDInterestPayment.Location = New System.Drawing.Point(908, 419)
        Me.NCDInterestPayment.AutoSize = True
        Me.NCDInterestPayment.Text = "Interest Payment"
        Me.NCDInterestPayment.Name = "NCDInterestPayment"
        Me.tapNCDEXContract.Controls.Add(Me.NCDInterestPayment)
        Me.txtNCDInterestPayment.Location = New System.Drawing.Point(1038, 416)
        Me.txtNCDInterestPayment.Size = New System.Drawing.Size(150, 20)
        Me.txtNCDInterestPayment.Name = "txtNCDInterestPayment"
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDInterestPayment)
        Me.NCDPriceUnit.Location = New System.Drawing.Point(908, 443)
        Me.NCDPriceUnit.AutoSize = True
        Me.NCDPriceUnit.Text = "Price Unit"
        Me.NCDPriceUnit.Name = "NCDPriceUnit"
        Me.tapNCDEXContract.Controls.Add(Me.NCDPriceUnit)
        Me.txtNCDPriceUnit.Location = New System.Drawing.Point(1038, 440)
        Me.txtNCDPriceUnit.Size = New System.Drawing.Size(150, 20)
        Me.txtNCDPriceUnit.Name = "txtNCDPriceUnit"
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDPriceUnit)
        Me.NCDQuantityUnit.Location = New System.Drawing.Point(908, 467)
        Me.NCDQuantityUnit.AutoSize = True
        Me.NCDQuantityUnit.Text = "Quantity Unit"
        Me.NCDQuantityUnit.Name = "NCDQuantityUnit"
        Me.tapNCDEXContract.Controls.Add(Me.NCDQuantityUnit)
        Me.txtNCDQuantityUnit.Location = New System.Drawing.Point(1038, 464)
        Me.txtNCDQuantityUnit.Size = New System.Drawing.Size(150, 20)
        Me.txtNCDQuantityUnit.Name = "txtNCDQuantityUnit"
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDQuantityUnit)
        Me.NCDDeliveryUnit.Location = New System.Drawing.Point(908, 491)
        Me.NCDDeliveryUnit.AutoSize = True
        Me.NCDDeliveryUnit.Text = "Delivery Unit"
        Me.NCDDeliveryUnit.Name = "NCDDeliveryUnit"
        Me.tapNCDEXContract.Controls.Add(Me.NCDDeliveryUnit)
        Me.txtNCDDeliveryUnit.Location = New System.Drawing.Point(1038, 488)
        Me.txtNCDDeliveryUnit.Size = New System.Drawing.Size(150, 20)
        Me.txtNCDDeliveryUnit.Name = "txtNCDDeliveryUnit"
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDDeliveryUnit)
        Me.NCDMarketName1.Location = New System.Drawing.Point(908, 515)
        Me.NCDMarketName1.AutoSize = True
        Me.NCDMarketName1.Text = "Market Name1"
        Me.NCDMarketName1.Name = "NCDMarketName1"
        Me.tapNCDEXContract.Controls.Add(Me.NCDMarketName1)
        Me.txtNCDMarketName1.Location = New System.Drawing.Point(1038, 512)
        Me.txtNCDMarketName1.Size = New System.Drawing.Size(150, 20)
        Me.txtNCDMarketName1.Name = "txtNCDMarketName1"
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDMarketName1)
        Me.NCDDeliveryType.Location = New System.Drawing.Point(1208, 11)
        Me.NCDDeliveryType.AutoSize = True
        Me.NCDDeliveryType.Text = "Delivery Type"
        Me.NCDDeliveryType.Name = "NCDDeliveryType"
        Me.tapNCDEXContract.Controls.Add(Me.NCDDeliveryType)
        Me.txtNCDDeliveryType.Location = New System.Drawing.Point(1338, 8)
        Me.txtNCDDeliveryType.Size = New System.Drawing.Size(150, 20)
        Me.txtNCDDeliveryType.Name = "txtNCDDeliveryType"
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDDeliveryType)
        Me.NCDDeliveryStartDate.Location = New System.Drawing.Point(1208, 35)
        Me.NCDDeliveryStartDate.AutoSize = True
        Me.NCDDeliveryStartDate.Text = "Delivery Start Date"
        Me.NCDDeliveryStartDate.Name = "NCDDeliveryStartDate"
        Me.tapNCDEXContract.Controls.Add(Me.NCDDeliveryStartDate)
        Me.txtNCDDeliveryStartDate.Location = New System.Drawing.Point(1338, 32)
        Me.txtNCDDeliveryStartDate.Size = New System.Drawing.Size(150, 20)
        Me.txtNCDDeliveryStartDate.Name = "txtNCDDeliveryStartDate"
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDDeliveryStartDate)
        Me.NCDDeliveryEndDate.Location = New System.Drawing.Point(1208, 59)
        Me.NCDDeliveryEndDate.AutoSize = True
        Me.NCDDeliveryEndDate.Text = "Delivery End Date"
        Me.NCDDeliveryEndDate.Name = "NCDDeliveryEndDate"
        Me.tapNCDEXContract.Controls.Add(Me.NCDDeliveryEndDate)
        Me.txtNCDDeliveryEndDate.Location = New System.Drawing.Point(1338, 56)
        Me.txtNCDDeliveryEndDate.Size = New System.Drawing.Size(150, 20)
        Me.txtNCDDeliveryEndDate.Name = "txtNCDDeliveryEndDate"
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDDeliveryEndDate)
        Me.NCDAssetGradeSpec.Location = New System.Drawing.Point(1208, 83)
        Me.NCDAssetGradeSpec.AutoSize = True
        Me.NCDAssetGradeSpec.Text = "Asset Grade Spec"
        Me.NCDAssetGradeSpec.Name = "NCDAssetGradeSpec"
        Me.tapNCDEXContract.Controls.Add(Me.NCDAssetGradeSpec)
        Me.txtNCDAssetGradeSpec.Location = New System.Drawing.Point(1338, 80)
        Me.txtNCDAssetGradeSpec.Size = New System.Drawing.Size(150, 20)
        Me.txtNCDAssetGradeSpec.Name = "txtNCDAssetGradeSpec"
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDAssetGradeSpec)
        Me.NCDAssetLocation.Location = New System.Drawing.Point(1208, 107)
        Me.NCDAssetLocation.AutoSize = True
        Me.NCDAssetLocation.Text = "Asset Location"
        Me.NCDAssetLocation.Name = "NCDAssetLocation"
        Me.tapNCDEXContract.Controls.Add(Me.NCDAssetLocation)
        Me.txtNCDAssetLocation.Location = New System.Drawing.Point(1338, 104)
        Me.txtNCDAssetLocation.Size = New System.Drawing.Size(150, 20)
        Me.txtNCDAssetLocation.Name = "txtNCDAssetLocation"
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDAssetLocation)
        Me.NCDSalesTaxIncluded.Location = New System.Drawing.Point(1208, 131)
        Me.NCDSalesTaxIncluded.AutoSize = True
        Me.NCDSalesTaxIncluded.Text = "Sales Tax Included"
        Me.NCDSalesTaxIncluded.Name = "NCDSalesTaxIncluded"
        Me.tapNCDEXContract.Controls.Add(Me.NCDSalesTaxIncluded)
        Me.txtNCDSalesTaxIncluded.Location = New System.Drawing.Point(1338, 128)
        Me.txtNCDSalesTaxIncluded.Size = New System.Drawing.Size(150, 20)
        Me.txtNCDSalesTaxIncluded.Name = "txtNCDSalesTaxIncluded"
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDSalesTaxIncluded)
        Me.NCDBestPrice.Location = New System.Drawing.Point(1208, 155)
        Me.NCDBestPrice.AutoSize = True
        Me.NCDBestPrice.Text = "Best Price"
        Me.NCDBestPrice.Name = "NCDBestPrice"
        Me.tapNCDEXContract.Controls.Add(Me.NCDBestPrice)
        Me.NCDEXStyle.Location = New System.Drawing.Point(1208, 179)
        Me.NCDEXStyle.AutoSize = True
        Me.NCDEXStyle.Text = "NCDEX Style"
        Me.NCDEXStyle.Name = "NCDEXStyle"
        Me.tapNCDEXContract.Controls.Add(Me.NCDEXStyle)
        Me.tapNCDEXContract.AutoScroll = True
        Me.tapNCDEXContract.Name = "tapNCDEXContract"
        Me.tapNCDEXContract.Text = "NCDEX Contract"
        Me.tapNCDEXContract.MyText = "NCDEX Contract"
        Me.tabContract.Controls.Add(Me.tapNCDEXContract)
        Me.tabContract.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabContract.Name = "tabContract"
        Me.pnlAllControls.Controls.Add(Me.tabContract)
        Me.pnlAllControls.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlAllControls.Name = "pnlAllControls"
        Me.ClientSize = New System.Drawing.Size(880, 545)
        Me.Controls.Add(Me.pnlAllControls)
        Me.Controls.Add(Me.pnlFindContract)
        Me.Name = "frmContractNCDEX"
        Me.Text = "NCDEX Contract"
        Me.MyText = "NCDEX Contract"
        Me.pnlFind.ResumeLayout(False)
        Me.pnlFindContract.ResumeLayout(False)
        Me.tapNCDEXContract.ResumeLayout(False)
        Me.tabContract.ResumeLayout(False)
        Me.pnlAllControls.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

End Class
