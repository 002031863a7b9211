#Region "Imports"
Imports Search.ClsDBUtilities
Imports Search.NSEFunctions

#End Region

Partial Public Class frmContract
    Inherits GUI.cmpForm

#Region "Variables"

#End Region

#Region "InitializeComponent"

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.tabContract = New GUI.cmpTabControl(Me.components)
        Me.tapNSEContract = New GUI.cmpTabPage(Me.components)
        Me.txtNCNExpiryDate = New GUI.cmpTextbox(Me.components)
        Me.txtNCNIssueStartDate = New GUI.cmpTextbox(Me.components)
        Me.txtNCNBookClosureStartDate = New GUI.cmpTextbox(Me.components)
        Me.txtNCNNoDeliveryEndDate = New GUI.cmpTextbox(Me.components)
        Me.txtNCNNoDeliveryStartDate = New GUI.cmpTextbox(Me.components)
        Me.txtNCNRecordDate = New GUI.cmpTextbox(Me.components)
        Me.txtNCNReAdmissionDate = New GUI.cmpTextbox(Me.components)
        Me.txtNCNExpulsionDate = New GUI.cmpTextbox(Me.components)
        Me.txtNCNListingDate = New GUI.cmpTextbox(Me.components)
        Me.lblMandatory = New GUI.cmpLabel(Me.components)
        Me.chkNCNAuctionEligibility = New GUI.cmpCheckbox(Me.components)
        Me.chkNCNSpotEligibility = New GUI.cmpCheckbox(Me.components)
        Me.chkNCNOddlotEligibility = New GUI.cmpCheckbox(Me.components)
        Me.chkNCNNormalEligibility = New GUI.cmpCheckbox(Me.components)
        Me.txtNCNID = New GUI.cmpTextbox(Me.components)
        Me.txtNCNTimestamp1 = New GUI.cmpTextbox(Me.components)
        Me.txtNCNLogTime = New GUI.cmpTextbox(Me.components)
        Me.txtNCNToken = New GUI.cmpTextbox(Me.components)
        Me.txtNCNInstrumentName = New GUI.cmpTextbox(Me.components)
        Me.txtNCNSymbol = New GUI.cmpTextbox(Me.components)
        Me.txtNCNSeries = New GUI.cmpTextbox(Me.components)
        Me.txtNCNStrikePrice = New GUI.cmpTextbox(Me.components)
        Me.txtNCNOptionType = New GUI.cmpTextbox(Me.components)
        Me.txtNCNCALevel = New GUI.cmpTextbox(Me.components)
        Me.txtNCNPermittedToTrade = New GUI.cmpTextbox(Me.components)
        Me.txtNCNIssuedCapital = New GUI.cmpTextbox(Me.components)
        Me.txtNCNWarningPercent = New GUI.cmpTextbox(Me.components)
        Me.txtNCNFreezePercent = New GUI.cmpTextbox(Me.components)
        Me.txtNCNCreditRating = New GUI.cmpTextbox(Me.components)
        Me.txtNCNNormalStatus = New GUI.cmpTextbox(Me.components)
        Me.txtNCNOddlotStatus = New GUI.cmpTextbox(Me.components)
        Me.txtNCNSpotStatus = New GUI.cmpTextbox(Me.components)
        Me.txtNCNAuctionStatus = New GUI.cmpTextbox(Me.components)
        Me.txtNCNIssueRate = New GUI.cmpTextbox(Me.components)
        Me.txtNSEInterestPayment = New GUI.cmpTextbox(Me.components)
        Me.txtNCNBoardLotQuantity = New GUI.cmpTextbox(Me.components)
        Me.txtNCNTickSize = New GUI.cmpTextbox(Me.components)
        Me.txtNCNName = New GUI.cmpTextbox(Me.components)
        Me.txtNCNLowPriceRange = New GUI.cmpTextbox(Me.components)
        Me.txtNCNHighPriceRange = New GUI.cmpTextbox(Me.components)
        Me.txtNCNEligibilityIndicator = New GUI.cmpTextbox(Me.components)
        Me.txtNCNOldToken = New GUI.cmpTextbox(Me.components)
        Me.txtNCNAssetInstrument = New GUI.cmpTextbox(Me.components)
        Me.txtNCNAssetName = New GUI.cmpTextbox(Me.components)
        Me.txtNCNAssetToken = New GUI.cmpTextbox(Me.components)
        Me.txtNCNIntrinsicValue = New GUI.cmpTextbox(Me.components)
        Me.txtNCNExtrinsicValue = New GUI.cmpTextbox(Me.components)
        Me.txtNCNPurpose = New GUI.cmpTextbox(Me.components)
        Me.txtNCNLocalUpdateTime = New GUI.cmpTextbox(Me.components)
        Me.txtNCNSCID = New GUI.cmpTextbox(Me.components)
        Me.txtNCNCreatedBy = New GUI.cmpTextbox(Me.components)
        Me.txtNCNCreatedAt = New GUI.cmpTextbox(Me.components)
        Me.txtNCNLastUpdatedBy = New GUI.cmpTextbox(Me.components)
        Me.txtNCNLastUpdatedAt = New GUI.cmpTextbox(Me.components)
        Me.txtNCNFIELD1 = New GUI.cmpTextbox(Me.components)
        Me.txtNCNFIELD2 = New GUI.cmpTextbox(Me.components)
        Me.txtNCNFIELD3 = New GUI.cmpTextbox(Me.components)
        Me.txtNCNFIELD4 = New GUI.cmpTextbox(Me.components)
        Me.txtNCNROWSTATE = New GUI.cmpTextbox(Me.components)
        Me.NCNToken = New GUI.cmpLabel(Me.components)
        Me.NCNInstrumentName = New GUI.cmpLabel(Me.components)
        Me.NCNSymbol = New GUI.cmpLabel(Me.components)
        Me.NCNSeries = New GUI.cmpLabel(Me.components)
        Me.NCNExpiryDate = New GUI.cmpLabel(Me.components)
        Me.NCNStrikePrice = New GUI.cmpLabel(Me.components)
        Me.NCNOptionType = New GUI.cmpLabel(Me.components)
        Me.NCNCALevel = New GUI.cmpLabel(Me.components)
        Me.NCNPermittedToTrade = New GUI.cmpLabel(Me.components)
        Me.NCNIssuedCapital = New GUI.cmpLabel(Me.components)
        Me.NCNWarningPercent = New GUI.cmpLabel(Me.components)
        Me.NCNFreezePercent = New GUI.cmpLabel(Me.components)
        Me.NCNCreditRating = New GUI.cmpLabel(Me.components)
        Me.NCNNormalStatus = New GUI.cmpLabel(Me.components)
        Me.NCNOddlotStatus = New GUI.cmpLabel(Me.components)
        Me.NCNSpotStatus = New GUI.cmpLabel(Me.components)
        Me.NCNAuctionStatus = New GUI.cmpLabel(Me.components)
        Me.NCNIssueRate = New GUI.cmpLabel(Me.components)
        Me.NCNIssueStartDate = New GUI.cmpLabel(Me.components)
        Me.NSEInterestPayment = New GUI.cmpLabel(Me.components)
        Me.NCNIssueMaturityDate = New GUI.cmpLabel(Me.components)
        Me.NCNBoardLotQuantity = New GUI.cmpLabel(Me.components)
        Me.NCNTickSize = New GUI.cmpLabel(Me.components)
        Me.NCNName = New GUI.cmpLabel(Me.components)
        Me.NCNListingDate = New GUI.cmpLabel(Me.components)
        Me.NCNExpulsionDate = New GUI.cmpLabel(Me.components)
        Me.NCNReAdmissionDate = New GUI.cmpLabel(Me.components)
        Me.NCNRecordDate = New GUI.cmpLabel(Me.components)
        Me.NCNLowPriceRange = New GUI.cmpLabel(Me.components)
        Me.NCNHighPriceRange = New GUI.cmpLabel(Me.components)
        Me.NCNNoDeliveryStartDate = New GUI.cmpLabel(Me.components)
        Me.NCNNoDeliveryEndDate = New GUI.cmpLabel(Me.components)
        Me.NCNEligibilityIndicator = New GUI.cmpLabel(Me.components)
        Me.NCNBookClosureStartDate = New GUI.cmpLabel(Me.components)
        Me.NCNBookClosureEndDate = New GUI.cmpLabel(Me.components)
        Me.NCNExerciseStartDate = New GUI.cmpLabel(Me.components)
        Me.NCNExerciseEndDate = New GUI.cmpLabel(Me.components)
        Me.NCNOldToken = New GUI.cmpLabel(Me.components)
        Me.NCNAssetInstrument = New GUI.cmpLabel(Me.components)
        Me.NCNAssetName = New GUI.cmpLabel(Me.components)
        Me.NCNAssetToken = New GUI.cmpLabel(Me.components)
        Me.NCNIntrinsicValue = New GUI.cmpLabel(Me.components)
        Me.NCNExtrinsicValue = New GUI.cmpLabel(Me.components)
        Me.NCNPurpose = New GUI.cmpLabel(Me.components)
        Me.txtNCNBookClosureEndDate = New GUI.cmpTextbox(Me.components)
        Me.txtNCNExerciseStartDate = New GUI.cmpTextbox(Me.components)
        Me.txtNCNExerciseEndDate = New GUI.cmpTextbox(Me.components)
        Me.txtNCNIssueMaturityDate = New GUI.cmpTextbox(Me.components)
        Me.TextBox2 = New GUI.cmpTextbox(Me.components)
        Me.TextBox3 = New GUI.cmpTextbox(Me.components)
        Me.TextBox4 = New GUI.cmpTextbox(Me.components)
        Me.TextBox5 = New GUI.cmpTextbox(Me.components)
        Me.TextBox6 = New GUI.cmpTextbox(Me.components)
        Me.TextBox7 = New GUI.cmpTextbox(Me.components)
        Me.TextBox8 = New GUI.cmpTextbox(Me.components)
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
        Me.tabContract.SuspendLayout()
        Me.tapNSEContract.SuspendLayout()
        Me.pnlFindContract.SuspendLayout()
        Me.pnlFind.SuspendLayout()
        Me.pnlAllControls.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabContract
        '
        Me.tabContract.Active = True
        Me.tabContract.Controls.Add(Me.tapNSEContract)
        Me.tabContract.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabContract.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
        Me.tabContract.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.tabContract.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tabContract.HotTrack = True
        Me.tabContract.ItemSize = New System.Drawing.Size(0, 26)
        Me.tabContract.Location = New System.Drawing.Point(0, 0)
        Me.tabContract.Name = "tabContract"
        Me.tabContract.SelectedIndex = 0
        Me.tabContract.Size = New System.Drawing.Size(579, 416)
        Me.tabContract.TabIndex = 6
        Me.tabContract.TabTextAlignment = System.Drawing.StringAlignment.Near
        '
        'tapNSEContract
        '
        Me.tapNSEContract.AutoScroll = True
        Me.tapNSEContract.BackColor = System.Drawing.SystemColors.Control
        Me.tapNSEContract.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tapNSEContract.Controls.Add(Me.txtNCNExpiryDate)
        Me.tapNSEContract.Controls.Add(Me.txtNCNIssueStartDate)
        Me.tapNSEContract.Controls.Add(Me.txtNCNBookClosureStartDate)
        Me.tapNSEContract.Controls.Add(Me.txtNCNNoDeliveryEndDate)
        Me.tapNSEContract.Controls.Add(Me.txtNCNNoDeliveryStartDate)
        Me.tapNSEContract.Controls.Add(Me.txtNCNRecordDate)
        Me.tapNSEContract.Controls.Add(Me.txtNCNReAdmissionDate)
        Me.tapNSEContract.Controls.Add(Me.txtNCNExpulsionDate)
        Me.tapNSEContract.Controls.Add(Me.txtNCNListingDate)
        Me.tapNSEContract.Controls.Add(Me.lblMandatory)
        Me.tapNSEContract.Controls.Add(Me.chkNCNAuctionEligibility)
        Me.tapNSEContract.Controls.Add(Me.chkNCNSpotEligibility)
        Me.tapNSEContract.Controls.Add(Me.chkNCNOddlotEligibility)
        Me.tapNSEContract.Controls.Add(Me.chkNCNNormalEligibility)
        Me.tapNSEContract.Controls.Add(Me.txtNCNID)
        Me.tapNSEContract.Controls.Add(Me.txtNCNTimestamp1)
        Me.tapNSEContract.Controls.Add(Me.txtNCNLogTime)
        Me.tapNSEContract.Controls.Add(Me.txtNCNToken)
        Me.tapNSEContract.Controls.Add(Me.txtNCNInstrumentName)
        Me.tapNSEContract.Controls.Add(Me.txtNCNSymbol)
        Me.tapNSEContract.Controls.Add(Me.txtNCNSeries)
        Me.tapNSEContract.Controls.Add(Me.txtNCNStrikePrice)
        Me.tapNSEContract.Controls.Add(Me.txtNCNOptionType)
        Me.tapNSEContract.Controls.Add(Me.txtNCNCALevel)
        Me.tapNSEContract.Controls.Add(Me.txtNCNPermittedToTrade)
        Me.tapNSEContract.Controls.Add(Me.txtNCNIssuedCapital)
        Me.tapNSEContract.Controls.Add(Me.txtNCNWarningPercent)
        Me.tapNSEContract.Controls.Add(Me.txtNCNFreezePercent)
        Me.tapNSEContract.Controls.Add(Me.txtNCNCreditRating)
        Me.tapNSEContract.Controls.Add(Me.txtNCNNormalStatus)
        Me.tapNSEContract.Controls.Add(Me.txtNCNOddlotStatus)
        Me.tapNSEContract.Controls.Add(Me.txtNCNSpotStatus)
        Me.tapNSEContract.Controls.Add(Me.txtNCNAuctionStatus)
        Me.tapNSEContract.Controls.Add(Me.txtNCNIssueRate)
        Me.tapNSEContract.Controls.Add(Me.txtNSEInterestPayment)
        Me.tapNSEContract.Controls.Add(Me.txtNCNBoardLotQuantity)
        Me.tapNSEContract.Controls.Add(Me.txtNCNTickSize)
        Me.tapNSEContract.Controls.Add(Me.txtNCNName)
        Me.tapNSEContract.Controls.Add(Me.txtNCNLowPriceRange)
        Me.tapNSEContract.Controls.Add(Me.txtNCNHighPriceRange)
        Me.tapNSEContract.Controls.Add(Me.txtNCNEligibilityIndicator)
        Me.tapNSEContract.Controls.Add(Me.txtNCNOldToken)
        Me.tapNSEContract.Controls.Add(Me.txtNCNAssetInstrument)
        Me.tapNSEContract.Controls.Add(Me.txtNCNAssetName)
        Me.tapNSEContract.Controls.Add(Me.txtNCNAssetToken)
        Me.tapNSEContract.Controls.Add(Me.txtNCNIntrinsicValue)
        Me.tapNSEContract.Controls.Add(Me.txtNCNExtrinsicValue)
        Me.tapNSEContract.Controls.Add(Me.txtNCNPurpose)
        Me.tapNSEContract.Controls.Add(Me.txtNCNLocalUpdateTime)
        Me.tapNSEContract.Controls.Add(Me.txtNCNSCID)
        Me.tapNSEContract.Controls.Add(Me.txtNCNCreatedBy)
        Me.tapNSEContract.Controls.Add(Me.txtNCNCreatedAt)
        Me.tapNSEContract.Controls.Add(Me.txtNCNLastUpdatedBy)
        Me.tapNSEContract.Controls.Add(Me.txtNCNLastUpdatedAt)
        Me.tapNSEContract.Controls.Add(Me.txtNCNFIELD1)
        Me.tapNSEContract.Controls.Add(Me.txtNCNFIELD2)
        Me.tapNSEContract.Controls.Add(Me.txtNCNFIELD3)
        Me.tapNSEContract.Controls.Add(Me.txtNCNFIELD4)
        Me.tapNSEContract.Controls.Add(Me.txtNCNROWSTATE)
        Me.tapNSEContract.Controls.Add(Me.NCNToken)
        Me.tapNSEContract.Controls.Add(Me.NCNInstrumentName)
        Me.tapNSEContract.Controls.Add(Me.NCNSymbol)
        Me.tapNSEContract.Controls.Add(Me.NCNSeries)
        Me.tapNSEContract.Controls.Add(Me.NCNExpiryDate)
        Me.tapNSEContract.Controls.Add(Me.NCNStrikePrice)
        Me.tapNSEContract.Controls.Add(Me.NCNOptionType)
        Me.tapNSEContract.Controls.Add(Me.NCNCALevel)
        Me.tapNSEContract.Controls.Add(Me.NCNPermittedToTrade)
        Me.tapNSEContract.Controls.Add(Me.NCNIssuedCapital)
        Me.tapNSEContract.Controls.Add(Me.NCNWarningPercent)
        Me.tapNSEContract.Controls.Add(Me.NCNFreezePercent)
        Me.tapNSEContract.Controls.Add(Me.NCNCreditRating)
        Me.tapNSEContract.Controls.Add(Me.NCNNormalStatus)
        Me.tapNSEContract.Controls.Add(Me.NCNOddlotStatus)
        Me.tapNSEContract.Controls.Add(Me.NCNSpotStatus)
        Me.tapNSEContract.Controls.Add(Me.NCNAuctionStatus)
        Me.tapNSEContract.Controls.Add(Me.NCNIssueRate)
        Me.tapNSEContract.Controls.Add(Me.NCNIssueStartDate)
        Me.tapNSEContract.Controls.Add(Me.NSEInterestPayment)
        Me.tapNSEContract.Controls.Add(Me.NCNIssueMaturityDate)
        Me.tapNSEContract.Controls.Add(Me.NCNBoardLotQuantity)
        Me.tapNSEContract.Controls.Add(Me.NCNTickSize)
        Me.tapNSEContract.Controls.Add(Me.NCNName)
        Me.tapNSEContract.Controls.Add(Me.NCNListingDate)
        Me.tapNSEContract.Controls.Add(Me.NCNExpulsionDate)
        Me.tapNSEContract.Controls.Add(Me.NCNReAdmissionDate)
        Me.tapNSEContract.Controls.Add(Me.NCNRecordDate)
        Me.tapNSEContract.Controls.Add(Me.NCNLowPriceRange)
        Me.tapNSEContract.Controls.Add(Me.NCNHighPriceRange)
        Me.tapNSEContract.Controls.Add(Me.NCNNoDeliveryStartDate)
        Me.tapNSEContract.Controls.Add(Me.NCNNoDeliveryEndDate)
        Me.tapNSEContract.Controls.Add(Me.NCNEligibilityIndicator)
        Me.tapNSEContract.Controls.Add(Me.NCNBookClosureStartDate)
        Me.tapNSEContract.Controls.Add(Me.NCNBookClosureEndDate)
        Me.tapNSEContract.Controls.Add(Me.NCNExerciseStartDate)
        Me.tapNSEContract.Controls.Add(Me.NCNExerciseEndDate)
        Me.tapNSEContract.Controls.Add(Me.NCNOldToken)
        Me.tapNSEContract.Controls.Add(Me.NCNAssetInstrument)
        Me.tapNSEContract.Controls.Add(Me.NCNAssetName)
        Me.tapNSEContract.Controls.Add(Me.NCNAssetToken)
        Me.tapNSEContract.Controls.Add(Me.NCNIntrinsicValue)
        Me.tapNSEContract.Controls.Add(Me.NCNExtrinsicValue)
        Me.tapNSEContract.Controls.Add(Me.NCNPurpose)
        Me.tapNSEContract.Controls.Add(Me.txtNCNBookClosureEndDate)
        Me.tapNSEContract.Controls.Add(Me.txtNCNExerciseStartDate)
        Me.tapNSEContract.Controls.Add(Me.txtNCNExerciseEndDate)
        Me.tapNSEContract.Controls.Add(Me.txtNCNIssueMaturityDate)
        Me.tapNSEContract.Controls.Add(Me.TextBox2)
        Me.tapNSEContract.Controls.Add(Me.TextBox3)
        Me.tapNSEContract.Controls.Add(Me.TextBox4)
        Me.tapNSEContract.Controls.Add(Me.TextBox5)
        Me.tapNSEContract.Controls.Add(Me.TextBox6)
        Me.tapNSEContract.Controls.Add(Me.TextBox7)
        Me.tapNSEContract.Controls.Add(Me.TextBox8)
        Me.tapNSEContract.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tapNSEContract.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tapNSEContract.Location = New System.Drawing.Point(4, 30)
        Me.tapNSEContract.MyText = "NSE Contract "
        Me.tapNSEContract.Name = "tapNSEContract"
        Me.tapNSEContract.ShowCloseButton = False
        Me.tapNSEContract.Size = New System.Drawing.Size(571, 382)
        Me.tapNSEContract.TabIndex = 0
        Me.tapNSEContract.Text = "NSE Contract   "
        '
        'txtNCNExpiryDate
        '
        Me.txtNCNExpiryDate.BackColor = System.Drawing.Color.White
        Me.txtNCNExpiryDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNExpiryDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCNExpiryDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCNExpiryDate.Location = New System.Drawing.Point(118, 97)
        Me.txtNCNExpiryDate.Name = "txtNCNExpiryDate"
        Me.txtNCNExpiryDate.Size = New System.Drawing.Size(125, 20)
        Me.txtNCNExpiryDate.TabIndex = 263
        '
        'txtNCNIssueStartDate
        '
        Me.txtNCNIssueStartDate.BackColor = System.Drawing.Color.White
        Me.txtNCNIssueStartDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNIssueStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCNIssueStartDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCNIssueStartDate.Location = New System.Drawing.Point(376, 141)
        Me.txtNCNIssueStartDate.Name = "txtNCNIssueStartDate"
        Me.txtNCNIssueStartDate.Size = New System.Drawing.Size(125, 20)
        Me.txtNCNIssueStartDate.TabIndex = 262
        '
        'txtNCNBookClosureStartDate
        '
        Me.txtNCNBookClosureStartDate.BackColor = System.Drawing.Color.White
        Me.txtNCNBookClosureStartDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNBookClosureStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCNBookClosureStartDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCNBookClosureStartDate.Location = New System.Drawing.Point(376, 186)
        Me.txtNCNBookClosureStartDate.Name = "txtNCNBookClosureStartDate"
        Me.txtNCNBookClosureStartDate.Size = New System.Drawing.Size(125, 20)
        Me.txtNCNBookClosureStartDate.TabIndex = 261
        '
        'txtNCNNoDeliveryEndDate
        '
        Me.txtNCNNoDeliveryEndDate.BackColor = System.Drawing.Color.White
        Me.txtNCNNoDeliveryEndDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNNoDeliveryEndDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCNNoDeliveryEndDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCNNoDeliveryEndDate.Location = New System.Drawing.Point(620, 30)
        Me.txtNCNNoDeliveryEndDate.Name = "txtNCNNoDeliveryEndDate"
        Me.txtNCNNoDeliveryEndDate.Size = New System.Drawing.Size(125, 20)
        Me.txtNCNNoDeliveryEndDate.TabIndex = 260
        '
        'txtNCNNoDeliveryStartDate
        '
        Me.txtNCNNoDeliveryStartDate.BackColor = System.Drawing.Color.White
        Me.txtNCNNoDeliveryStartDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNNoDeliveryStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCNNoDeliveryStartDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCNNoDeliveryStartDate.Location = New System.Drawing.Point(620, 7)
        Me.txtNCNNoDeliveryStartDate.Name = "txtNCNNoDeliveryStartDate"
        Me.txtNCNNoDeliveryStartDate.Size = New System.Drawing.Size(125, 20)
        Me.txtNCNNoDeliveryStartDate.TabIndex = 259
        '
        'txtNCNRecordDate
        '
        Me.txtNCNRecordDate.BackColor = System.Drawing.Color.White
        Me.txtNCNRecordDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNRecordDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCNRecordDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCNRecordDate.Location = New System.Drawing.Point(376, 230)
        Me.txtNCNRecordDate.Name = "txtNCNRecordDate"
        Me.txtNCNRecordDate.Size = New System.Drawing.Size(125, 20)
        Me.txtNCNRecordDate.TabIndex = 258
        '
        'txtNCNReAdmissionDate
        '
        Me.txtNCNReAdmissionDate.BackColor = System.Drawing.Color.White
        Me.txtNCNReAdmissionDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNReAdmissionDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCNReAdmissionDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCNReAdmissionDate.Location = New System.Drawing.Point(376, 253)
        Me.txtNCNReAdmissionDate.Name = "txtNCNReAdmissionDate"
        Me.txtNCNReAdmissionDate.Size = New System.Drawing.Size(125, 20)
        Me.txtNCNReAdmissionDate.TabIndex = 257
        '
        'txtNCNExpulsionDate
        '
        Me.txtNCNExpulsionDate.BackColor = System.Drawing.Color.White
        Me.txtNCNExpulsionDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNExpulsionDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCNExpulsionDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCNExpulsionDate.Location = New System.Drawing.Point(376, 275)
        Me.txtNCNExpulsionDate.Name = "txtNCNExpulsionDate"
        Me.txtNCNExpulsionDate.Size = New System.Drawing.Size(125, 20)
        Me.txtNCNExpulsionDate.TabIndex = 256
        '
        'txtNCNListingDate
        '
        Me.txtNCNListingDate.BackColor = System.Drawing.Color.White
        Me.txtNCNListingDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNListingDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCNListingDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCNListingDate.Location = New System.Drawing.Point(620, 97)
        Me.txtNCNListingDate.Name = "txtNCNListingDate"
        Me.txtNCNListingDate.Size = New System.Drawing.Size(125, 20)
        Me.txtNCNListingDate.TabIndex = 255
        '
        'lblMandatory
        '
        Me.lblMandatory.AutoSize = True
        Me.lblMandatory.BackColor = System.Drawing.SystemColors.Control
        Me.lblMandatory.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMandatory.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMandatory.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMandatory.Location = New System.Drawing.Point(16, 395)
        Me.lblMandatory.Name = "lblMandatory"
        Me.lblMandatory.Size = New System.Drawing.Size(151, 13)
        Me.lblMandatory.SkipBackColorOverride = False
        Me.lblMandatory.SkipFontOverride = False
        Me.lblMandatory.SkipForeColorOverride = False
        Me.lblMandatory.TabIndex = 254
        Me.lblMandatory.Text = "* Represents Mandatory Fields"
        '
        'chkNCNAuctionEligibility
        '
        Me.chkNCNAuctionEligibility.BackColor = System.Drawing.SystemColors.Control
        Me.chkNCNAuctionEligibility.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNCNAuctionEligibility.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkNCNAuctionEligibility.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkNCNAuctionEligibility.Location = New System.Drawing.Point(255, 7)
        Me.chkNCNAuctionEligibility.Name = "chkNCNAuctionEligibility"
        Me.chkNCNAuctionEligibility.Size = New System.Drawing.Size(133, 18)
        Me.chkNCNAuctionEligibility.SkipBackColorOverride = False
        Me.chkNCNAuctionEligibility.SkipFontOverride = False
        Me.chkNCNAuctionEligibility.SkipForeColorOverride = False
        Me.chkNCNAuctionEligibility.TabIndex = 252
        Me.chkNCNAuctionEligibility.Text = "* Auction Eligibility"
        Me.chkNCNAuctionEligibility.UseVisualStyleBackColor = False
        '
        'chkNCNSpotEligibility
        '
        Me.chkNCNSpotEligibility.BackColor = System.Drawing.SystemColors.Control
        Me.chkNCNSpotEligibility.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNCNSpotEligibility.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkNCNSpotEligibility.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkNCNSpotEligibility.Location = New System.Drawing.Point(16, 342)
        Me.chkNCNSpotEligibility.Name = "chkNCNSpotEligibility"
        Me.chkNCNSpotEligibility.Size = New System.Drawing.Size(116, 16)
        Me.chkNCNSpotEligibility.SkipBackColorOverride = False
        Me.chkNCNSpotEligibility.SkipFontOverride = False
        Me.chkNCNSpotEligibility.SkipForeColorOverride = False
        Me.chkNCNSpotEligibility.TabIndex = 251
        Me.chkNCNSpotEligibility.Text = "* Spot Eligibility"
        Me.chkNCNSpotEligibility.UseVisualStyleBackColor = False
        '
        'chkNCNOddlotEligibility
        '
        Me.chkNCNOddlotEligibility.BackColor = System.Drawing.SystemColors.Control
        Me.chkNCNOddlotEligibility.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNCNOddlotEligibility.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkNCNOddlotEligibility.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkNCNOddlotEligibility.Location = New System.Drawing.Point(16, 297)
        Me.chkNCNOddlotEligibility.Name = "chkNCNOddlotEligibility"
        Me.chkNCNOddlotEligibility.Size = New System.Drawing.Size(116, 16)
        Me.chkNCNOddlotEligibility.SkipBackColorOverride = False
        Me.chkNCNOddlotEligibility.SkipFontOverride = False
        Me.chkNCNOddlotEligibility.SkipForeColorOverride = False
        Me.chkNCNOddlotEligibility.TabIndex = 250
        Me.chkNCNOddlotEligibility.Text = "* Odd Lot Eligibility"
        Me.chkNCNOddlotEligibility.UseVisualStyleBackColor = False
        '
        'chkNCNNormalEligibility
        '
        Me.chkNCNNormalEligibility.BackColor = System.Drawing.SystemColors.Control
        Me.chkNCNNormalEligibility.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNCNNormalEligibility.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkNCNNormalEligibility.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkNCNNormalEligibility.Location = New System.Drawing.Point(16, 253)
        Me.chkNCNNormalEligibility.Name = "chkNCNNormalEligibility"
        Me.chkNCNNormalEligibility.Size = New System.Drawing.Size(116, 15)
        Me.chkNCNNormalEligibility.SkipBackColorOverride = False
        Me.chkNCNNormalEligibility.SkipFontOverride = False
        Me.chkNCNNormalEligibility.SkipForeColorOverride = False
        Me.chkNCNNormalEligibility.TabIndex = 249
        Me.chkNCNNormalEligibility.Text = "* Normal Eligibility"
        Me.chkNCNNormalEligibility.UseVisualStyleBackColor = False
        '
        'txtNCNID
        '
        Me.txtNCNID.BackColor = System.Drawing.Color.White
        Me.txtNCNID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCNID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCNID.Location = New System.Drawing.Point(304, 565)
        Me.txtNCNID.Name = "txtNCNID"
        Me.txtNCNID.Size = New System.Drawing.Size(56, 20)
        Me.txtNCNID.TabIndex = 190
        Me.txtNCNID.Visible = False
        '
        'txtNCNTimestamp1
        '
        Me.txtNCNTimestamp1.BackColor = System.Drawing.Color.White
        Me.txtNCNTimestamp1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNTimestamp1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCNTimestamp1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCNTimestamp1.Location = New System.Drawing.Point(304, 461)
        Me.txtNCNTimestamp1.Name = "txtNCNTimestamp1"
        Me.txtNCNTimestamp1.Size = New System.Drawing.Size(56, 20)
        Me.txtNCNTimestamp1.TabIndex = 191
        Me.txtNCNTimestamp1.Visible = False
        '
        'txtNCNLogTime
        '
        Me.txtNCNLogTime.BackColor = System.Drawing.Color.White
        Me.txtNCNLogTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNLogTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCNLogTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCNLogTime.Location = New System.Drawing.Point(304, 587)
        Me.txtNCNLogTime.Name = "txtNCNLogTime"
        Me.txtNCNLogTime.Size = New System.Drawing.Size(56, 20)
        Me.txtNCNLogTime.TabIndex = 192
        Me.txtNCNLogTime.Visible = False
        '
        'txtNCNToken
        '
        Me.txtNCNToken.BackColor = System.Drawing.Color.White
        Me.txtNCNToken.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNToken.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCNToken.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCNToken.Location = New System.Drawing.Point(118, 8)
        Me.txtNCNToken.Name = "txtNCNToken"
        Me.txtNCNToken.Size = New System.Drawing.Size(125, 20)
        Me.txtNCNToken.TabIndex = 193
        '
        'txtNCNInstrumentName
        '
        Me.txtNCNInstrumentName.BackColor = System.Drawing.Color.White
        Me.txtNCNInstrumentName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNInstrumentName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCNInstrumentName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCNInstrumentName.Location = New System.Drawing.Point(118, 30)
        Me.txtNCNInstrumentName.Name = "txtNCNInstrumentName"
        Me.txtNCNInstrumentName.Size = New System.Drawing.Size(125, 20)
        Me.txtNCNInstrumentName.TabIndex = 194
        '
        'txtNCNSymbol
        '
        Me.txtNCNSymbol.BackColor = System.Drawing.Color.White
        Me.txtNCNSymbol.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCNSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCNSymbol.Location = New System.Drawing.Point(118, 52)
        Me.txtNCNSymbol.Name = "txtNCNSymbol"
        Me.txtNCNSymbol.Size = New System.Drawing.Size(125, 20)
        Me.txtNCNSymbol.TabIndex = 195
        '
        'txtNCNSeries
        '
        Me.txtNCNSeries.BackColor = System.Drawing.Color.White
        Me.txtNCNSeries.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNSeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCNSeries.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCNSeries.Location = New System.Drawing.Point(118, 74)
        Me.txtNCNSeries.Name = "txtNCNSeries"
        Me.txtNCNSeries.Size = New System.Drawing.Size(125, 20)
        Me.txtNCNSeries.TabIndex = 196
        '
        'txtNCNStrikePrice
        '
        Me.txtNCNStrikePrice.BackColor = System.Drawing.Color.White
        Me.txtNCNStrikePrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNStrikePrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCNStrikePrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCNStrikePrice.Location = New System.Drawing.Point(118, 119)
        Me.txtNCNStrikePrice.Name = "txtNCNStrikePrice"
        Me.txtNCNStrikePrice.Size = New System.Drawing.Size(125, 20)
        Me.txtNCNStrikePrice.TabIndex = 197
        '
        'txtNCNOptionType
        '
        Me.txtNCNOptionType.BackColor = System.Drawing.Color.White
        Me.txtNCNOptionType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNOptionType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCNOptionType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCNOptionType.Location = New System.Drawing.Point(118, 141)
        Me.txtNCNOptionType.Name = "txtNCNOptionType"
        Me.txtNCNOptionType.Size = New System.Drawing.Size(125, 20)
        Me.txtNCNOptionType.TabIndex = 198
        '
        'txtNCNCALevel
        '
        Me.txtNCNCALevel.BackColor = System.Drawing.Color.White
        Me.txtNCNCALevel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNCALevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCNCALevel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCNCALevel.Location = New System.Drawing.Point(118, 163)
        Me.txtNCNCALevel.Name = "txtNCNCALevel"
        Me.txtNCNCALevel.Size = New System.Drawing.Size(125, 20)
        Me.txtNCNCALevel.TabIndex = 199
        '
        'txtNCNPermittedToTrade
        '
        Me.txtNCNPermittedToTrade.BackColor = System.Drawing.Color.White
        Me.txtNCNPermittedToTrade.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNPermittedToTrade.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCNPermittedToTrade.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCNPermittedToTrade.Location = New System.Drawing.Point(118, 186)
        Me.txtNCNPermittedToTrade.Name = "txtNCNPermittedToTrade"
        Me.txtNCNPermittedToTrade.Size = New System.Drawing.Size(125, 20)
        Me.txtNCNPermittedToTrade.TabIndex = 200
        '
        'txtNCNIssuedCapital
        '
        Me.txtNCNIssuedCapital.BackColor = System.Drawing.Color.White
        Me.txtNCNIssuedCapital.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNIssuedCapital.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCNIssuedCapital.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCNIssuedCapital.Location = New System.Drawing.Point(118, 208)
        Me.txtNCNIssuedCapital.Name = "txtNCNIssuedCapital"
        Me.txtNCNIssuedCapital.Size = New System.Drawing.Size(125, 20)
        Me.txtNCNIssuedCapital.TabIndex = 201
        '
        'txtNCNWarningPercent
        '
        Me.txtNCNWarningPercent.BackColor = System.Drawing.Color.White
        Me.txtNCNWarningPercent.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNWarningPercent.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCNWarningPercent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCNWarningPercent.Location = New System.Drawing.Point(376, 342)
        Me.txtNCNWarningPercent.Name = "txtNCNWarningPercent"
        Me.txtNCNWarningPercent.Size = New System.Drawing.Size(125, 20)
        Me.txtNCNWarningPercent.TabIndex = 202
        '
        'txtNCNFreezePercent
        '
        Me.txtNCNFreezePercent.BackColor = System.Drawing.Color.White
        Me.txtNCNFreezePercent.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNFreezePercent.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCNFreezePercent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCNFreezePercent.Location = New System.Drawing.Point(376, 364)
        Me.txtNCNFreezePercent.Name = "txtNCNFreezePercent"
        Me.txtNCNFreezePercent.Size = New System.Drawing.Size(125, 20)
        Me.txtNCNFreezePercent.TabIndex = 203
        '
        'txtNCNCreditRating
        '
        Me.txtNCNCreditRating.BackColor = System.Drawing.Color.White
        Me.txtNCNCreditRating.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNCreditRating.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCNCreditRating.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCNCreditRating.Location = New System.Drawing.Point(118, 230)
        Me.txtNCNCreditRating.Name = "txtNCNCreditRating"
        Me.txtNCNCreditRating.Size = New System.Drawing.Size(125, 20)
        Me.txtNCNCreditRating.TabIndex = 204
        '
        'txtNCNNormalStatus
        '
        Me.txtNCNNormalStatus.BackColor = System.Drawing.Color.White
        Me.txtNCNNormalStatus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNNormalStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCNNormalStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCNNormalStatus.Location = New System.Drawing.Point(118, 275)
        Me.txtNCNNormalStatus.Name = "txtNCNNormalStatus"
        Me.txtNCNNormalStatus.Size = New System.Drawing.Size(125, 20)
        Me.txtNCNNormalStatus.TabIndex = 205
        '
        'txtNCNOddlotStatus
        '
        Me.txtNCNOddlotStatus.BackColor = System.Drawing.Color.White
        Me.txtNCNOddlotStatus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNOddlotStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCNOddlotStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCNOddlotStatus.Location = New System.Drawing.Point(118, 319)
        Me.txtNCNOddlotStatus.Name = "txtNCNOddlotStatus"
        Me.txtNCNOddlotStatus.Size = New System.Drawing.Size(125, 20)
        Me.txtNCNOddlotStatus.TabIndex = 206
        '
        'txtNCNSpotStatus
        '
        Me.txtNCNSpotStatus.BackColor = System.Drawing.Color.White
        Me.txtNCNSpotStatus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNSpotStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCNSpotStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCNSpotStatus.Location = New System.Drawing.Point(118, 364)
        Me.txtNCNSpotStatus.Name = "txtNCNSpotStatus"
        Me.txtNCNSpotStatus.Size = New System.Drawing.Size(125, 20)
        Me.txtNCNSpotStatus.TabIndex = 207
        '
        'txtNCNAuctionStatus
        '
        Me.txtNCNAuctionStatus.BackColor = System.Drawing.Color.White
        Me.txtNCNAuctionStatus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNAuctionStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCNAuctionStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCNAuctionStatus.Location = New System.Drawing.Point(376, 30)
        Me.txtNCNAuctionStatus.Name = "txtNCNAuctionStatus"
        Me.txtNCNAuctionStatus.Size = New System.Drawing.Size(125, 20)
        Me.txtNCNAuctionStatus.TabIndex = 208
        '
        'txtNCNIssueRate
        '
        Me.txtNCNIssueRate.BackColor = System.Drawing.Color.White
        Me.txtNCNIssueRate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNIssueRate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCNIssueRate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCNIssueRate.Location = New System.Drawing.Point(376, 119)
        Me.txtNCNIssueRate.Name = "txtNCNIssueRate"
        Me.txtNCNIssueRate.Size = New System.Drawing.Size(125, 20)
        Me.txtNCNIssueRate.TabIndex = 209
        '
        'txtNSEInterestPayment
        '
        Me.txtNSEInterestPayment.BackColor = System.Drawing.Color.White
        Me.txtNSEInterestPayment.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSEInterestPayment.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNSEInterestPayment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNSEInterestPayment.Location = New System.Drawing.Point(620, 74)
        Me.txtNSEInterestPayment.Name = "txtNSEInterestPayment"
        Me.txtNSEInterestPayment.Size = New System.Drawing.Size(125, 20)
        Me.txtNSEInterestPayment.TabIndex = 210
        '
        'txtNCNBoardLotQuantity
        '
        Me.txtNCNBoardLotQuantity.BackColor = System.Drawing.Color.White
        Me.txtNCNBoardLotQuantity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNBoardLotQuantity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCNBoardLotQuantity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCNBoardLotQuantity.Location = New System.Drawing.Point(376, 52)
        Me.txtNCNBoardLotQuantity.Name = "txtNCNBoardLotQuantity"
        Me.txtNCNBoardLotQuantity.Size = New System.Drawing.Size(125, 20)
        Me.txtNCNBoardLotQuantity.TabIndex = 211
        '
        'txtNCNTickSize
        '
        Me.txtNCNTickSize.BackColor = System.Drawing.Color.White
        Me.txtNCNTickSize.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNTickSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCNTickSize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCNTickSize.Location = New System.Drawing.Point(376, 74)
        Me.txtNCNTickSize.Name = "txtNCNTickSize"
        Me.txtNCNTickSize.Size = New System.Drawing.Size(125, 20)
        Me.txtNCNTickSize.TabIndex = 212
        '
        'txtNCNName
        '
        Me.txtNCNName.BackColor = System.Drawing.Color.White
        Me.txtNCNName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCNName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCNName.Location = New System.Drawing.Point(376, 97)
        Me.txtNCNName.Name = "txtNCNName"
        Me.txtNCNName.Size = New System.Drawing.Size(125, 20)
        Me.txtNCNName.TabIndex = 213
        '
        'txtNCNLowPriceRange
        '
        Me.txtNCNLowPriceRange.BackColor = System.Drawing.Color.White
        Me.txtNCNLowPriceRange.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNLowPriceRange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCNLowPriceRange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCNLowPriceRange.Location = New System.Drawing.Point(376, 297)
        Me.txtNCNLowPriceRange.Name = "txtNCNLowPriceRange"
        Me.txtNCNLowPriceRange.Size = New System.Drawing.Size(125, 20)
        Me.txtNCNLowPriceRange.TabIndex = 214
        '
        'txtNCNHighPriceRange
        '
        Me.txtNCNHighPriceRange.BackColor = System.Drawing.Color.White
        Me.txtNCNHighPriceRange.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNHighPriceRange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCNHighPriceRange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCNHighPriceRange.Location = New System.Drawing.Point(376, 319)
        Me.txtNCNHighPriceRange.Name = "txtNCNHighPriceRange"
        Me.txtNCNHighPriceRange.Size = New System.Drawing.Size(125, 20)
        Me.txtNCNHighPriceRange.TabIndex = 215
        '
        'txtNCNEligibilityIndicator
        '
        Me.txtNCNEligibilityIndicator.BackColor = System.Drawing.Color.White
        Me.txtNCNEligibilityIndicator.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNEligibilityIndicator.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCNEligibilityIndicator.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCNEligibilityIndicator.Location = New System.Drawing.Point(620, 52)
        Me.txtNCNEligibilityIndicator.Name = "txtNCNEligibilityIndicator"
        Me.txtNCNEligibilityIndicator.Size = New System.Drawing.Size(125, 20)
        Me.txtNCNEligibilityIndicator.TabIndex = 216
        '
        'txtNCNOldToken
        '
        Me.txtNCNOldToken.BackColor = System.Drawing.Color.White
        Me.txtNCNOldToken.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNOldToken.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCNOldToken.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCNOldToken.Location = New System.Drawing.Point(620, 163)
        Me.txtNCNOldToken.Name = "txtNCNOldToken"
        Me.txtNCNOldToken.Size = New System.Drawing.Size(125, 20)
        Me.txtNCNOldToken.TabIndex = 217
        '
        'txtNCNAssetInstrument
        '
        Me.txtNCNAssetInstrument.BackColor = System.Drawing.Color.White
        Me.txtNCNAssetInstrument.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNAssetInstrument.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCNAssetInstrument.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCNAssetInstrument.Location = New System.Drawing.Point(620, 186)
        Me.txtNCNAssetInstrument.Name = "txtNCNAssetInstrument"
        Me.txtNCNAssetInstrument.Size = New System.Drawing.Size(125, 20)
        Me.txtNCNAssetInstrument.TabIndex = 218
        '
        'txtNCNAssetName
        '
        Me.txtNCNAssetName.BackColor = System.Drawing.Color.White
        Me.txtNCNAssetName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNAssetName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCNAssetName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCNAssetName.Location = New System.Drawing.Point(620, 208)
        Me.txtNCNAssetName.Name = "txtNCNAssetName"
        Me.txtNCNAssetName.Size = New System.Drawing.Size(125, 20)
        Me.txtNCNAssetName.TabIndex = 219
        '
        'txtNCNAssetToken
        '
        Me.txtNCNAssetToken.BackColor = System.Drawing.Color.White
        Me.txtNCNAssetToken.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNAssetToken.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCNAssetToken.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCNAssetToken.Location = New System.Drawing.Point(620, 230)
        Me.txtNCNAssetToken.Name = "txtNCNAssetToken"
        Me.txtNCNAssetToken.Size = New System.Drawing.Size(125, 20)
        Me.txtNCNAssetToken.TabIndex = 220
        '
        'txtNCNIntrinsicValue
        '
        Me.txtNCNIntrinsicValue.BackColor = System.Drawing.Color.White
        Me.txtNCNIntrinsicValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNIntrinsicValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCNIntrinsicValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCNIntrinsicValue.Location = New System.Drawing.Point(504, 468)
        Me.txtNCNIntrinsicValue.Name = "txtNCNIntrinsicValue"
        Me.txtNCNIntrinsicValue.Size = New System.Drawing.Size(125, 20)
        Me.txtNCNIntrinsicValue.TabIndex = 221
        Me.txtNCNIntrinsicValue.Visible = False
        '
        'txtNCNExtrinsicValue
        '
        Me.txtNCNExtrinsicValue.BackColor = System.Drawing.Color.White
        Me.txtNCNExtrinsicValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNExtrinsicValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCNExtrinsicValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCNExtrinsicValue.Location = New System.Drawing.Point(504, 498)
        Me.txtNCNExtrinsicValue.Name = "txtNCNExtrinsicValue"
        Me.txtNCNExtrinsicValue.Size = New System.Drawing.Size(125, 20)
        Me.txtNCNExtrinsicValue.TabIndex = 222
        Me.txtNCNExtrinsicValue.Visible = False
        '
        'txtNCNPurpose
        '
        Me.txtNCNPurpose.BackColor = System.Drawing.Color.White
        Me.txtNCNPurpose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNPurpose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCNPurpose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCNPurpose.Location = New System.Drawing.Point(504, 535)
        Me.txtNCNPurpose.Name = "txtNCNPurpose"
        Me.txtNCNPurpose.Size = New System.Drawing.Size(125, 20)
        Me.txtNCNPurpose.TabIndex = 223
        Me.txtNCNPurpose.Visible = False
        '
        'txtNCNLocalUpdateTime
        '
        Me.txtNCNLocalUpdateTime.BackColor = System.Drawing.Color.White
        Me.txtNCNLocalUpdateTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNLocalUpdateTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCNLocalUpdateTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCNLocalUpdateTime.Location = New System.Drawing.Point(304, 483)
        Me.txtNCNLocalUpdateTime.Name = "txtNCNLocalUpdateTime"
        Me.txtNCNLocalUpdateTime.Size = New System.Drawing.Size(56, 20)
        Me.txtNCNLocalUpdateTime.TabIndex = 224
        Me.txtNCNLocalUpdateTime.Visible = False
        '
        'txtNCNSCID
        '
        Me.txtNCNSCID.BackColor = System.Drawing.Color.White
        Me.txtNCNSCID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNSCID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCNSCID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCNSCID.Location = New System.Drawing.Point(232, 461)
        Me.txtNCNSCID.Name = "txtNCNSCID"
        Me.txtNCNSCID.Size = New System.Drawing.Size(64, 20)
        Me.txtNCNSCID.TabIndex = 225
        Me.txtNCNSCID.Visible = False
        '
        'txtNCNCreatedBy
        '
        Me.txtNCNCreatedBy.BackColor = System.Drawing.Color.White
        Me.txtNCNCreatedBy.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNCreatedBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCNCreatedBy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCNCreatedBy.Location = New System.Drawing.Point(232, 565)
        Me.txtNCNCreatedBy.Name = "txtNCNCreatedBy"
        Me.txtNCNCreatedBy.Size = New System.Drawing.Size(64, 20)
        Me.txtNCNCreatedBy.TabIndex = 226
        Me.txtNCNCreatedBy.Visible = False
        '
        'txtNCNCreatedAt
        '
        Me.txtNCNCreatedAt.BackColor = System.Drawing.Color.White
        Me.txtNCNCreatedAt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNCreatedAt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCNCreatedAt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCNCreatedAt.Location = New System.Drawing.Point(232, 587)
        Me.txtNCNCreatedAt.Name = "txtNCNCreatedAt"
        Me.txtNCNCreatedAt.Size = New System.Drawing.Size(64, 20)
        Me.txtNCNCreatedAt.TabIndex = 227
        Me.txtNCNCreatedAt.Visible = False
        '
        'txtNCNLastUpdatedBy
        '
        Me.txtNCNLastUpdatedBy.BackColor = System.Drawing.Color.White
        Me.txtNCNLastUpdatedBy.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNLastUpdatedBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCNLastUpdatedBy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCNLastUpdatedBy.Location = New System.Drawing.Point(232, 617)
        Me.txtNCNLastUpdatedBy.Name = "txtNCNLastUpdatedBy"
        Me.txtNCNLastUpdatedBy.Size = New System.Drawing.Size(64, 20)
        Me.txtNCNLastUpdatedBy.TabIndex = 228
        Me.txtNCNLastUpdatedBy.Visible = False
        '
        'txtNCNLastUpdatedAt
        '
        Me.txtNCNLastUpdatedAt.BackColor = System.Drawing.Color.White
        Me.txtNCNLastUpdatedAt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNLastUpdatedAt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCNLastUpdatedAt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCNLastUpdatedAt.Location = New System.Drawing.Point(304, 617)
        Me.txtNCNLastUpdatedAt.Name = "txtNCNLastUpdatedAt"
        Me.txtNCNLastUpdatedAt.Size = New System.Drawing.Size(56, 20)
        Me.txtNCNLastUpdatedAt.TabIndex = 229
        Me.txtNCNLastUpdatedAt.Visible = False
        '
        'txtNCNFIELD1
        '
        Me.txtNCNFIELD1.BackColor = System.Drawing.Color.White
        Me.txtNCNFIELD1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNFIELD1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCNFIELD1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCNFIELD1.Location = New System.Drawing.Point(672, 475)
        Me.txtNCNFIELD1.Name = "txtNCNFIELD1"
        Me.txtNCNFIELD1.Size = New System.Drawing.Size(48, 20)
        Me.txtNCNFIELD1.TabIndex = 230
        Me.txtNCNFIELD1.Visible = False
        '
        'txtNCNFIELD2
        '
        Me.txtNCNFIELD2.BackColor = System.Drawing.Color.White
        Me.txtNCNFIELD2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNFIELD2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCNFIELD2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCNFIELD2.Location = New System.Drawing.Point(672, 505)
        Me.txtNCNFIELD2.Name = "txtNCNFIELD2"
        Me.txtNCNFIELD2.Size = New System.Drawing.Size(48, 20)
        Me.txtNCNFIELD2.TabIndex = 231
        Me.txtNCNFIELD2.Visible = False
        '
        'txtNCNFIELD3
        '
        Me.txtNCNFIELD3.BackColor = System.Drawing.Color.White
        Me.txtNCNFIELD3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNFIELD3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCNFIELD3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCNFIELD3.Location = New System.Drawing.Point(672, 527)
        Me.txtNCNFIELD3.Name = "txtNCNFIELD3"
        Me.txtNCNFIELD3.Size = New System.Drawing.Size(48, 20)
        Me.txtNCNFIELD3.TabIndex = 232
        Me.txtNCNFIELD3.Visible = False
        '
        'txtNCNFIELD4
        '
        Me.txtNCNFIELD4.BackColor = System.Drawing.Color.White
        Me.txtNCNFIELD4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNFIELD4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCNFIELD4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCNFIELD4.Location = New System.Drawing.Point(672, 550)
        Me.txtNCNFIELD4.Name = "txtNCNFIELD4"
        Me.txtNCNFIELD4.Size = New System.Drawing.Size(48, 20)
        Me.txtNCNFIELD4.TabIndex = 233
        Me.txtNCNFIELD4.Visible = False
        '
        'txtNCNROWSTATE
        '
        Me.txtNCNROWSTATE.BackColor = System.Drawing.Color.White
        Me.txtNCNROWSTATE.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNROWSTATE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCNROWSTATE.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCNROWSTATE.Location = New System.Drawing.Point(232, 483)
        Me.txtNCNROWSTATE.Name = "txtNCNROWSTATE"
        Me.txtNCNROWSTATE.Size = New System.Drawing.Size(64, 20)
        Me.txtNCNROWSTATE.TabIndex = 234
        Me.txtNCNROWSTATE.Visible = False
        '
        'NCNToken
        '
        Me.NCNToken.AutoSize = True
        Me.NCNToken.BackColor = System.Drawing.SystemColors.Control
        Me.NCNToken.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCNToken.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCNToken.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCNToken.Location = New System.Drawing.Point(16, 8)
        Me.NCNToken.Name = "NCNToken"
        Me.NCNToken.Size = New System.Drawing.Size(45, 13)
        Me.NCNToken.SkipBackColorOverride = False
        Me.NCNToken.SkipFontOverride = False
        Me.NCNToken.SkipForeColorOverride = False
        Me.NCNToken.TabIndex = 145
        Me.NCNToken.Text = "* Token"
        '
        'NCNInstrumentName
        '
        Me.NCNInstrumentName.AutoSize = True
        Me.NCNInstrumentName.BackColor = System.Drawing.SystemColors.Control
        Me.NCNInstrumentName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCNInstrumentName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCNInstrumentName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCNInstrumentName.Location = New System.Drawing.Point(16, 30)
        Me.NCNInstrumentName.Name = "NCNInstrumentName"
        Me.NCNInstrumentName.Size = New System.Drawing.Size(90, 13)
        Me.NCNInstrumentName.SkipBackColorOverride = False
        Me.NCNInstrumentName.SkipFontOverride = False
        Me.NCNInstrumentName.SkipForeColorOverride = False
        Me.NCNInstrumentName.TabIndex = 146
        Me.NCNInstrumentName.Text = "  InstrumentName"
        '
        'NCNSymbol
        '
        Me.NCNSymbol.AutoSize = True
        Me.NCNSymbol.BackColor = System.Drawing.SystemColors.Control
        Me.NCNSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCNSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCNSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCNSymbol.Location = New System.Drawing.Point(16, 52)
        Me.NCNSymbol.Name = "NCNSymbol"
        Me.NCNSymbol.Size = New System.Drawing.Size(47, 13)
        Me.NCNSymbol.SkipBackColorOverride = False
        Me.NCNSymbol.SkipFontOverride = False
        Me.NCNSymbol.SkipForeColorOverride = False
        Me.NCNSymbol.TabIndex = 147
        Me.NCNSymbol.Text = "  Symbol"
        '
        'NCNSeries
        '
        Me.NCNSeries.AutoSize = True
        Me.NCNSeries.BackColor = System.Drawing.SystemColors.Control
        Me.NCNSeries.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCNSeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCNSeries.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCNSeries.Location = New System.Drawing.Point(16, 74)
        Me.NCNSeries.Name = "NCNSeries"
        Me.NCNSeries.Size = New System.Drawing.Size(42, 13)
        Me.NCNSeries.SkipBackColorOverride = False
        Me.NCNSeries.SkipFontOverride = False
        Me.NCNSeries.SkipForeColorOverride = False
        Me.NCNSeries.TabIndex = 148
        Me.NCNSeries.Text = "  Series"
        '
        'NCNExpiryDate
        '
        Me.NCNExpiryDate.AutoSize = True
        Me.NCNExpiryDate.BackColor = System.Drawing.SystemColors.Control
        Me.NCNExpiryDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCNExpiryDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCNExpiryDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCNExpiryDate.Location = New System.Drawing.Point(16, 97)
        Me.NCNExpiryDate.Name = "NCNExpiryDate"
        Me.NCNExpiryDate.Size = New System.Drawing.Size(65, 13)
        Me.NCNExpiryDate.SkipBackColorOverride = False
        Me.NCNExpiryDate.SkipFontOverride = False
        Me.NCNExpiryDate.SkipForeColorOverride = False
        Me.NCNExpiryDate.TabIndex = 149
        Me.NCNExpiryDate.Text = "* ExpiryDate"
        '
        'NCNStrikePrice
        '
        Me.NCNStrikePrice.AutoSize = True
        Me.NCNStrikePrice.BackColor = System.Drawing.SystemColors.Control
        Me.NCNStrikePrice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCNStrikePrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCNStrikePrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCNStrikePrice.Location = New System.Drawing.Point(16, 119)
        Me.NCNStrikePrice.Name = "NCNStrikePrice"
        Me.NCNStrikePrice.Size = New System.Drawing.Size(65, 13)
        Me.NCNStrikePrice.SkipBackColorOverride = False
        Me.NCNStrikePrice.SkipFontOverride = False
        Me.NCNStrikePrice.SkipForeColorOverride = False
        Me.NCNStrikePrice.TabIndex = 150
        Me.NCNStrikePrice.Text = "* StrikePrice"
        '
        'NCNOptionType
        '
        Me.NCNOptionType.AutoSize = True
        Me.NCNOptionType.BackColor = System.Drawing.SystemColors.Control
        Me.NCNOptionType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCNOptionType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCNOptionType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCNOptionType.Location = New System.Drawing.Point(16, 141)
        Me.NCNOptionType.Name = "NCNOptionType"
        Me.NCNOptionType.Size = New System.Drawing.Size(68, 13)
        Me.NCNOptionType.SkipBackColorOverride = False
        Me.NCNOptionType.SkipFontOverride = False
        Me.NCNOptionType.SkipForeColorOverride = False
        Me.NCNOptionType.TabIndex = 151
        Me.NCNOptionType.Text = "  OptionType"
        '
        'NCNCALevel
        '
        Me.NCNCALevel.AutoSize = True
        Me.NCNCALevel.BackColor = System.Drawing.SystemColors.Control
        Me.NCNCALevel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCNCALevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCNCALevel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCNCALevel.Location = New System.Drawing.Point(16, 163)
        Me.NCNCALevel.Name = "NCNCALevel"
        Me.NCNCALevel.Size = New System.Drawing.Size(57, 13)
        Me.NCNCALevel.SkipBackColorOverride = False
        Me.NCNCALevel.SkipFontOverride = False
        Me.NCNCALevel.SkipForeColorOverride = False
        Me.NCNCALevel.TabIndex = 152
        Me.NCNCALevel.Text = "* CA Level"
        '
        'NCNPermittedToTrade
        '
        Me.NCNPermittedToTrade.AutoSize = True
        Me.NCNPermittedToTrade.BackColor = System.Drawing.SystemColors.Control
        Me.NCNPermittedToTrade.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCNPermittedToTrade.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCNPermittedToTrade.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCNPermittedToTrade.Location = New System.Drawing.Point(16, 186)
        Me.NCNPermittedToTrade.Name = "NCNPermittedToTrade"
        Me.NCNPermittedToTrade.Size = New System.Drawing.Size(99, 13)
        Me.NCNPermittedToTrade.SkipBackColorOverride = False
        Me.NCNPermittedToTrade.SkipFontOverride = False
        Me.NCNPermittedToTrade.SkipForeColorOverride = False
        Me.NCNPermittedToTrade.TabIndex = 153
        Me.NCNPermittedToTrade.Text = "* PermittedToTrade"
        '
        'NCNIssuedCapital
        '
        Me.NCNIssuedCapital.AutoSize = True
        Me.NCNIssuedCapital.BackColor = System.Drawing.SystemColors.Control
        Me.NCNIssuedCapital.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCNIssuedCapital.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCNIssuedCapital.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCNIssuedCapital.Location = New System.Drawing.Point(16, 208)
        Me.NCNIssuedCapital.Name = "NCNIssuedCapital"
        Me.NCNIssuedCapital.Size = New System.Drawing.Size(80, 13)
        Me.NCNIssuedCapital.SkipBackColorOverride = False
        Me.NCNIssuedCapital.SkipFontOverride = False
        Me.NCNIssuedCapital.SkipForeColorOverride = False
        Me.NCNIssuedCapital.TabIndex = 154
        Me.NCNIssuedCapital.Text = "* Issued Capital"
        '
        'NCNWarningPercent
        '
        Me.NCNWarningPercent.AutoSize = True
        Me.NCNWarningPercent.BackColor = System.Drawing.SystemColors.Control
        Me.NCNWarningPercent.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCNWarningPercent.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCNWarningPercent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCNWarningPercent.Location = New System.Drawing.Point(255, 342)
        Me.NCNWarningPercent.Name = "NCNWarningPercent"
        Me.NCNWarningPercent.Size = New System.Drawing.Size(96, 13)
        Me.NCNWarningPercent.SkipBackColorOverride = False
        Me.NCNWarningPercent.SkipFontOverride = False
        Me.NCNWarningPercent.SkipForeColorOverride = False
        Me.NCNWarningPercent.TabIndex = 155
        Me.NCNWarningPercent.Text = "* Warning Quantity"
        '
        'NCNFreezePercent
        '
        Me.NCNFreezePercent.AutoSize = True
        Me.NCNFreezePercent.BackColor = System.Drawing.SystemColors.Control
        Me.NCNFreezePercent.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCNFreezePercent.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCNFreezePercent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCNFreezePercent.Location = New System.Drawing.Point(255, 364)
        Me.NCNFreezePercent.Name = "NCNFreezePercent"
        Me.NCNFreezePercent.Size = New System.Drawing.Size(88, 13)
        Me.NCNFreezePercent.SkipBackColorOverride = False
        Me.NCNFreezePercent.SkipFontOverride = False
        Me.NCNFreezePercent.SkipForeColorOverride = False
        Me.NCNFreezePercent.TabIndex = 156
        Me.NCNFreezePercent.Text = "* Freeze Quantity"
        '
        'NCNCreditRating
        '
        Me.NCNCreditRating.AutoSize = True
        Me.NCNCreditRating.BackColor = System.Drawing.SystemColors.Control
        Me.NCNCreditRating.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCNCreditRating.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCNCreditRating.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCNCreditRating.Location = New System.Drawing.Point(16, 230)
        Me.NCNCreditRating.Name = "NCNCreditRating"
        Me.NCNCreditRating.Size = New System.Drawing.Size(75, 13)
        Me.NCNCreditRating.SkipBackColorOverride = False
        Me.NCNCreditRating.SkipFontOverride = False
        Me.NCNCreditRating.SkipForeColorOverride = False
        Me.NCNCreditRating.TabIndex = 157
        Me.NCNCreditRating.Text = "* Credit Rating"
        '
        'NCNNormalStatus
        '
        Me.NCNNormalStatus.AutoSize = True
        Me.NCNNormalStatus.BackColor = System.Drawing.SystemColors.Control
        Me.NCNNormalStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCNNormalStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCNNormalStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCNNormalStatus.Location = New System.Drawing.Point(16, 275)
        Me.NCNNormalStatus.Name = "NCNNormalStatus"
        Me.NCNNormalStatus.Size = New System.Drawing.Size(80, 13)
        Me.NCNNormalStatus.SkipBackColorOverride = False
        Me.NCNNormalStatus.SkipFontOverride = False
        Me.NCNNormalStatus.SkipForeColorOverride = False
        Me.NCNNormalStatus.TabIndex = 158
        Me.NCNNormalStatus.Text = "* Normal Status"
        '
        'NCNOddlotStatus
        '
        Me.NCNOddlotStatus.AutoSize = True
        Me.NCNOddlotStatus.BackColor = System.Drawing.SystemColors.Control
        Me.NCNOddlotStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCNOddlotStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCNOddlotStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCNOddlotStatus.Location = New System.Drawing.Point(16, 319)
        Me.NCNOddlotStatus.Name = "NCNOddlotStatus"
        Me.NCNOddlotStatus.Size = New System.Drawing.Size(85, 13)
        Me.NCNOddlotStatus.SkipBackColorOverride = False
        Me.NCNOddlotStatus.SkipFontOverride = False
        Me.NCNOddlotStatus.SkipForeColorOverride = False
        Me.NCNOddlotStatus.TabIndex = 159
        Me.NCNOddlotStatus.Text = "* Odd Lot Status"
        '
        'NCNSpotStatus
        '
        Me.NCNSpotStatus.AutoSize = True
        Me.NCNSpotStatus.BackColor = System.Drawing.SystemColors.Control
        Me.NCNSpotStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCNSpotStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCNSpotStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCNSpotStatus.Location = New System.Drawing.Point(16, 364)
        Me.NCNSpotStatus.Name = "NCNSpotStatus"
        Me.NCNSpotStatus.Size = New System.Drawing.Size(69, 13)
        Me.NCNSpotStatus.SkipBackColorOverride = False
        Me.NCNSpotStatus.SkipFontOverride = False
        Me.NCNSpotStatus.SkipForeColorOverride = False
        Me.NCNSpotStatus.TabIndex = 160
        Me.NCNSpotStatus.Text = "* Spot Status"
        '
        'NCNAuctionStatus
        '
        Me.NCNAuctionStatus.AutoSize = True
        Me.NCNAuctionStatus.BackColor = System.Drawing.SystemColors.Control
        Me.NCNAuctionStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCNAuctionStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCNAuctionStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCNAuctionStatus.Location = New System.Drawing.Point(255, 30)
        Me.NCNAuctionStatus.Name = "NCNAuctionStatus"
        Me.NCNAuctionStatus.Size = New System.Drawing.Size(83, 13)
        Me.NCNAuctionStatus.SkipBackColorOverride = False
        Me.NCNAuctionStatus.SkipFontOverride = False
        Me.NCNAuctionStatus.SkipForeColorOverride = False
        Me.NCNAuctionStatus.TabIndex = 161
        Me.NCNAuctionStatus.Text = "* Auction Status"
        '
        'NCNIssueRate
        '
        Me.NCNIssueRate.AutoSize = True
        Me.NCNIssueRate.BackColor = System.Drawing.SystemColors.Control
        Me.NCNIssueRate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCNIssueRate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCNIssueRate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCNIssueRate.Location = New System.Drawing.Point(255, 119)
        Me.NCNIssueRate.Name = "NCNIssueRate"
        Me.NCNIssueRate.Size = New System.Drawing.Size(65, 13)
        Me.NCNIssueRate.SkipBackColorOverride = False
        Me.NCNIssueRate.SkipFontOverride = False
        Me.NCNIssueRate.SkipForeColorOverride = False
        Me.NCNIssueRate.TabIndex = 162
        Me.NCNIssueRate.Text = "* Issue Rate"
        '
        'NCNIssueStartDate
        '
        Me.NCNIssueStartDate.AutoSize = True
        Me.NCNIssueStartDate.BackColor = System.Drawing.SystemColors.Control
        Me.NCNIssueStartDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCNIssueStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCNIssueStartDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCNIssueStartDate.Location = New System.Drawing.Point(255, 141)
        Me.NCNIssueStartDate.Name = "NCNIssueStartDate"
        Me.NCNIssueStartDate.Size = New System.Drawing.Size(90, 13)
        Me.NCNIssueStartDate.SkipBackColorOverride = False
        Me.NCNIssueStartDate.SkipFontOverride = False
        Me.NCNIssueStartDate.SkipForeColorOverride = False
        Me.NCNIssueStartDate.TabIndex = 163
        Me.NCNIssueStartDate.Text = "* Issue Start Date"
        '
        'NSEInterestPayment
        '
        Me.NSEInterestPayment.AutoSize = True
        Me.NSEInterestPayment.BackColor = System.Drawing.SystemColors.Control
        Me.NSEInterestPayment.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NSEInterestPayment.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NSEInterestPayment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NSEInterestPayment.Location = New System.Drawing.Point(510, 74)
        Me.NSEInterestPayment.Name = "NSEInterestPayment"
        Me.NSEInterestPayment.Size = New System.Drawing.Size(93, 13)
        Me.NSEInterestPayment.SkipBackColorOverride = False
        Me.NSEInterestPayment.SkipFontOverride = False
        Me.NSEInterestPayment.SkipForeColorOverride = False
        Me.NSEInterestPayment.TabIndex = 164
        Me.NSEInterestPayment.Text = "* Interest Payment"
        '
        'NCNIssueMaturityDate
        '
        Me.NCNIssueMaturityDate.AutoSize = True
        Me.NCNIssueMaturityDate.BackColor = System.Drawing.SystemColors.Control
        Me.NCNIssueMaturityDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCNIssueMaturityDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCNIssueMaturityDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCNIssueMaturityDate.Location = New System.Drawing.Point(255, 163)
        Me.NCNIssueMaturityDate.Name = "NCNIssueMaturityDate"
        Me.NCNIssueMaturityDate.Size = New System.Drawing.Size(105, 13)
        Me.NCNIssueMaturityDate.SkipBackColorOverride = False
        Me.NCNIssueMaturityDate.SkipFontOverride = False
        Me.NCNIssueMaturityDate.SkipForeColorOverride = False
        Me.NCNIssueMaturityDate.TabIndex = 165
        Me.NCNIssueMaturityDate.Text = "* Issue Maturity Date"
        '
        'NCNBoardLotQuantity
        '
        Me.NCNBoardLotQuantity.AutoSize = True
        Me.NCNBoardLotQuantity.BackColor = System.Drawing.SystemColors.Control
        Me.NCNBoardLotQuantity.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCNBoardLotQuantity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCNBoardLotQuantity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCNBoardLotQuantity.Location = New System.Drawing.Point(255, 52)
        Me.NCNBoardLotQuantity.Name = "NCNBoardLotQuantity"
        Me.NCNBoardLotQuantity.Size = New System.Drawing.Size(102, 13)
        Me.NCNBoardLotQuantity.SkipBackColorOverride = False
        Me.NCNBoardLotQuantity.SkipFontOverride = False
        Me.NCNBoardLotQuantity.SkipForeColorOverride = False
        Me.NCNBoardLotQuantity.TabIndex = 166
        Me.NCNBoardLotQuantity.Text = "* Board Lot Quantity"
        '
        'NCNTickSize
        '
        Me.NCNTickSize.AutoSize = True
        Me.NCNTickSize.BackColor = System.Drawing.SystemColors.Control
        Me.NCNTickSize.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCNTickSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCNTickSize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCNTickSize.Location = New System.Drawing.Point(255, 74)
        Me.NCNTickSize.Name = "NCNTickSize"
        Me.NCNTickSize.Size = New System.Drawing.Size(58, 13)
        Me.NCNTickSize.SkipBackColorOverride = False
        Me.NCNTickSize.SkipFontOverride = False
        Me.NCNTickSize.SkipForeColorOverride = False
        Me.NCNTickSize.TabIndex = 167
        Me.NCNTickSize.Text = "* Tick Size"
        '
        'NCNName
        '
        Me.NCNName.AutoSize = True
        Me.NCNName.BackColor = System.Drawing.SystemColors.Control
        Me.NCNName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCNName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCNName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCNName.Location = New System.Drawing.Point(255, 97)
        Me.NCNName.Name = "NCNName"
        Me.NCNName.Size = New System.Drawing.Size(41, 13)
        Me.NCNName.SkipBackColorOverride = False
        Me.NCNName.SkipFontOverride = False
        Me.NCNName.SkipForeColorOverride = False
        Me.NCNName.TabIndex = 168
        Me.NCNName.Text = "  Name"
        '
        'NCNListingDate
        '
        Me.NCNListingDate.AutoSize = True
        Me.NCNListingDate.BackColor = System.Drawing.SystemColors.Control
        Me.NCNListingDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCNListingDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCNListingDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCNListingDate.Location = New System.Drawing.Point(510, 97)
        Me.NCNListingDate.Name = "NCNListingDate"
        Me.NCNListingDate.Size = New System.Drawing.Size(70, 13)
        Me.NCNListingDate.SkipBackColorOverride = False
        Me.NCNListingDate.SkipFontOverride = False
        Me.NCNListingDate.SkipForeColorOverride = False
        Me.NCNListingDate.TabIndex = 169
        Me.NCNListingDate.Text = "* Listing Date"
        '
        'NCNExpulsionDate
        '
        Me.NCNExpulsionDate.AutoSize = True
        Me.NCNExpulsionDate.BackColor = System.Drawing.SystemColors.Control
        Me.NCNExpulsionDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCNExpulsionDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCNExpulsionDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCNExpulsionDate.Location = New System.Drawing.Point(255, 275)
        Me.NCNExpulsionDate.Name = "NCNExpulsionDate"
        Me.NCNExpulsionDate.Size = New System.Drawing.Size(85, 13)
        Me.NCNExpulsionDate.SkipBackColorOverride = False
        Me.NCNExpulsionDate.SkipFontOverride = False
        Me.NCNExpulsionDate.SkipForeColorOverride = False
        Me.NCNExpulsionDate.TabIndex = 170
        Me.NCNExpulsionDate.Text = "* Expulsion Date"
        '
        'NCNReAdmissionDate
        '
        Me.NCNReAdmissionDate.AutoSize = True
        Me.NCNReAdmissionDate.BackColor = System.Drawing.SystemColors.Control
        Me.NCNReAdmissionDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCNReAdmissionDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCNReAdmissionDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCNReAdmissionDate.Location = New System.Drawing.Point(255, 253)
        Me.NCNReAdmissionDate.Name = "NCNReAdmissionDate"
        Me.NCNReAdmissionDate.Size = New System.Drawing.Size(101, 13)
        Me.NCNReAdmissionDate.SkipBackColorOverride = False
        Me.NCNReAdmissionDate.SkipFontOverride = False
        Me.NCNReAdmissionDate.SkipForeColorOverride = False
        Me.NCNReAdmissionDate.TabIndex = 171
        Me.NCNReAdmissionDate.Text = "* ReAdmission Date"
        '
        'NCNRecordDate
        '
        Me.NCNRecordDate.AutoSize = True
        Me.NCNRecordDate.BackColor = System.Drawing.SystemColors.Control
        Me.NCNRecordDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCNRecordDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCNRecordDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCNRecordDate.Location = New System.Drawing.Point(255, 230)
        Me.NCNRecordDate.Name = "NCNRecordDate"
        Me.NCNRecordDate.Size = New System.Drawing.Size(75, 13)
        Me.NCNRecordDate.SkipBackColorOverride = False
        Me.NCNRecordDate.SkipFontOverride = False
        Me.NCNRecordDate.SkipForeColorOverride = False
        Me.NCNRecordDate.TabIndex = 172
        Me.NCNRecordDate.Text = "* Record Date"
        '
        'NCNLowPriceRange
        '
        Me.NCNLowPriceRange.AutoSize = True
        Me.NCNLowPriceRange.BackColor = System.Drawing.SystemColors.Control
        Me.NCNLowPriceRange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCNLowPriceRange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCNLowPriceRange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCNLowPriceRange.Location = New System.Drawing.Point(255, 297)
        Me.NCNLowPriceRange.Name = "NCNLowPriceRange"
        Me.NCNLowPriceRange.Size = New System.Drawing.Size(96, 13)
        Me.NCNLowPriceRange.SkipBackColorOverride = False
        Me.NCNLowPriceRange.SkipFontOverride = False
        Me.NCNLowPriceRange.SkipForeColorOverride = False
        Me.NCNLowPriceRange.TabIndex = 173
        Me.NCNLowPriceRange.Text = "* Low Price Range"
        '
        'NCNHighPriceRange
        '
        Me.NCNHighPriceRange.AutoSize = True
        Me.NCNHighPriceRange.BackColor = System.Drawing.SystemColors.Control
        Me.NCNHighPriceRange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCNHighPriceRange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCNHighPriceRange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCNHighPriceRange.Location = New System.Drawing.Point(255, 319)
        Me.NCNHighPriceRange.Name = "NCNHighPriceRange"
        Me.NCNHighPriceRange.Size = New System.Drawing.Size(98, 13)
        Me.NCNHighPriceRange.SkipBackColorOverride = False
        Me.NCNHighPriceRange.SkipFontOverride = False
        Me.NCNHighPriceRange.SkipForeColorOverride = False
        Me.NCNHighPriceRange.TabIndex = 174
        Me.NCNHighPriceRange.Text = "* High Price Range"
        '
        'NCNNoDeliveryStartDate
        '
        Me.NCNNoDeliveryStartDate.AutoSize = True
        Me.NCNNoDeliveryStartDate.BackColor = System.Drawing.SystemColors.Control
        Me.NCNNoDeliveryStartDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCNNoDeliveryStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCNNoDeliveryStartDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCNNoDeliveryStartDate.Location = New System.Drawing.Point(510, 7)
        Me.NCNNoDeliveryStartDate.Name = "NCNNoDeliveryStartDate"
        Me.NCNNoDeliveryStartDate.Size = New System.Drawing.Size(111, 13)
        Me.NCNNoDeliveryStartDate.SkipBackColorOverride = False
        Me.NCNNoDeliveryStartDate.SkipFontOverride = False
        Me.NCNNoDeliveryStartDate.SkipForeColorOverride = False
        Me.NCNNoDeliveryStartDate.TabIndex = 176
        Me.NCNNoDeliveryStartDate.Text = "* NoDeliveryStartDate"
        '
        'NCNNoDeliveryEndDate
        '
        Me.NCNNoDeliveryEndDate.AutoSize = True
        Me.NCNNoDeliveryEndDate.BackColor = System.Drawing.SystemColors.Control
        Me.NCNNoDeliveryEndDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCNNoDeliveryEndDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCNNoDeliveryEndDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCNNoDeliveryEndDate.Location = New System.Drawing.Point(510, 30)
        Me.NCNNoDeliveryEndDate.Name = "NCNNoDeliveryEndDate"
        Me.NCNNoDeliveryEndDate.Size = New System.Drawing.Size(108, 13)
        Me.NCNNoDeliveryEndDate.SkipBackColorOverride = False
        Me.NCNNoDeliveryEndDate.SkipFontOverride = False
        Me.NCNNoDeliveryEndDate.SkipForeColorOverride = False
        Me.NCNNoDeliveryEndDate.TabIndex = 177
        Me.NCNNoDeliveryEndDate.Text = "* NoDeliveryEndDate"
        '
        'NCNEligibilityIndicator
        '
        Me.NCNEligibilityIndicator.AutoSize = True
        Me.NCNEligibilityIndicator.BackColor = System.Drawing.SystemColors.Control
        Me.NCNEligibilityIndicator.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCNEligibilityIndicator.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCNEligibilityIndicator.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCNEligibilityIndicator.Location = New System.Drawing.Point(510, 52)
        Me.NCNEligibilityIndicator.Name = "NCNEligibilityIndicator"
        Me.NCNEligibilityIndicator.Size = New System.Drawing.Size(97, 13)
        Me.NCNEligibilityIndicator.SkipBackColorOverride = False
        Me.NCNEligibilityIndicator.SkipFontOverride = False
        Me.NCNEligibilityIndicator.SkipForeColorOverride = False
        Me.NCNEligibilityIndicator.TabIndex = 178
        Me.NCNEligibilityIndicator.Text = "* Eligibility Indicator"
        '
        'NCNBookClosureStartDate
        '
        Me.NCNBookClosureStartDate.AutoSize = True
        Me.NCNBookClosureStartDate.BackColor = System.Drawing.SystemColors.Control
        Me.NCNBookClosureStartDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCNBookClosureStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCNBookClosureStartDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCNBookClosureStartDate.Location = New System.Drawing.Point(255, 186)
        Me.NCNBookClosureStartDate.Name = "NCNBookClosureStartDate"
        Me.NCNBookClosureStartDate.Size = New System.Drawing.Size(119, 13)
        Me.NCNBookClosureStartDate.SkipBackColorOverride = False
        Me.NCNBookClosureStartDate.SkipFontOverride = False
        Me.NCNBookClosureStartDate.SkipForeColorOverride = False
        Me.NCNBookClosureStartDate.TabIndex = 179
        Me.NCNBookClosureStartDate.Text = "* BookClosureStartDate"
        '
        'NCNBookClosureEndDate
        '
        Me.NCNBookClosureEndDate.AutoSize = True
        Me.NCNBookClosureEndDate.BackColor = System.Drawing.SystemColors.Control
        Me.NCNBookClosureEndDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCNBookClosureEndDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCNBookClosureEndDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCNBookClosureEndDate.Location = New System.Drawing.Point(255, 208)
        Me.NCNBookClosureEndDate.Name = "NCNBookClosureEndDate"
        Me.NCNBookClosureEndDate.Size = New System.Drawing.Size(116, 13)
        Me.NCNBookClosureEndDate.SkipBackColorOverride = False
        Me.NCNBookClosureEndDate.SkipFontOverride = False
        Me.NCNBookClosureEndDate.SkipForeColorOverride = False
        Me.NCNBookClosureEndDate.TabIndex = 180
        Me.NCNBookClosureEndDate.Text = "* BookClosureEndDate"
        '
        'NCNExerciseStartDate
        '
        Me.NCNExerciseStartDate.AutoSize = True
        Me.NCNExerciseStartDate.BackColor = System.Drawing.SystemColors.Control
        Me.NCNExerciseStartDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCNExerciseStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCNExerciseStartDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCNExerciseStartDate.Location = New System.Drawing.Point(510, 119)
        Me.NCNExerciseStartDate.Name = "NCNExerciseStartDate"
        Me.NCNExerciseStartDate.Size = New System.Drawing.Size(99, 13)
        Me.NCNExerciseStartDate.SkipBackColorOverride = False
        Me.NCNExerciseStartDate.SkipFontOverride = False
        Me.NCNExerciseStartDate.SkipForeColorOverride = False
        Me.NCNExerciseStartDate.TabIndex = 181
        Me.NCNExerciseStartDate.Text = "* ExerciseStartDate"
        '
        'NCNExerciseEndDate
        '
        Me.NCNExerciseEndDate.AutoSize = True
        Me.NCNExerciseEndDate.BackColor = System.Drawing.SystemColors.Control
        Me.NCNExerciseEndDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCNExerciseEndDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCNExerciseEndDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCNExerciseEndDate.Location = New System.Drawing.Point(510, 141)
        Me.NCNExerciseEndDate.Name = "NCNExerciseEndDate"
        Me.NCNExerciseEndDate.Size = New System.Drawing.Size(96, 13)
        Me.NCNExerciseEndDate.SkipBackColorOverride = False
        Me.NCNExerciseEndDate.SkipFontOverride = False
        Me.NCNExerciseEndDate.SkipForeColorOverride = False
        Me.NCNExerciseEndDate.TabIndex = 182
        Me.NCNExerciseEndDate.Text = "* ExerciseEndDate"
        '
        'NCNOldToken
        '
        Me.NCNOldToken.AutoSize = True
        Me.NCNOldToken.BackColor = System.Drawing.SystemColors.Control
        Me.NCNOldToken.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCNOldToken.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCNOldToken.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCNOldToken.Location = New System.Drawing.Point(510, 163)
        Me.NCNOldToken.Name = "NCNOldToken"
        Me.NCNOldToken.Size = New System.Drawing.Size(64, 13)
        Me.NCNOldToken.SkipBackColorOverride = False
        Me.NCNOldToken.SkipFontOverride = False
        Me.NCNOldToken.SkipForeColorOverride = False
        Me.NCNOldToken.TabIndex = 183
        Me.NCNOldToken.Text = "* Old Token"
        '
        'NCNAssetInstrument
        '
        Me.NCNAssetInstrument.AutoSize = True
        Me.NCNAssetInstrument.BackColor = System.Drawing.SystemColors.Control
        Me.NCNAssetInstrument.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCNAssetInstrument.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCNAssetInstrument.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCNAssetInstrument.Location = New System.Drawing.Point(510, 186)
        Me.NCNAssetInstrument.Name = "NCNAssetInstrument"
        Me.NCNAssetInstrument.Size = New System.Drawing.Size(88, 13)
        Me.NCNAssetInstrument.SkipBackColorOverride = False
        Me.NCNAssetInstrument.SkipFontOverride = False
        Me.NCNAssetInstrument.SkipForeColorOverride = False
        Me.NCNAssetInstrument.TabIndex = 184
        Me.NCNAssetInstrument.Text = "  AssetInstrument"
        '
        'NCNAssetName
        '
        Me.NCNAssetName.AutoSize = True
        Me.NCNAssetName.BackColor = System.Drawing.SystemColors.Control
        Me.NCNAssetName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCNAssetName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCNAssetName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCNAssetName.Location = New System.Drawing.Point(510, 208)
        Me.NCNAssetName.Name = "NCNAssetName"
        Me.NCNAssetName.Size = New System.Drawing.Size(67, 13)
        Me.NCNAssetName.SkipBackColorOverride = False
        Me.NCNAssetName.SkipFontOverride = False
        Me.NCNAssetName.SkipForeColorOverride = False
        Me.NCNAssetName.TabIndex = 185
        Me.NCNAssetName.Text = "  AssetName"
        '
        'NCNAssetToken
        '
        Me.NCNAssetToken.AutoSize = True
        Me.NCNAssetToken.BackColor = System.Drawing.SystemColors.Control
        Me.NCNAssetToken.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCNAssetToken.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCNAssetToken.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCNAssetToken.Location = New System.Drawing.Point(510, 230)
        Me.NCNAssetToken.Name = "NCNAssetToken"
        Me.NCNAssetToken.Size = New System.Drawing.Size(74, 13)
        Me.NCNAssetToken.SkipBackColorOverride = False
        Me.NCNAssetToken.SkipFontOverride = False
        Me.NCNAssetToken.SkipForeColorOverride = False
        Me.NCNAssetToken.TabIndex = 186
        Me.NCNAssetToken.Text = "* Asset Token"
        '
        'NCNIntrinsicValue
        '
        Me.NCNIntrinsicValue.AutoSize = True
        Me.NCNIntrinsicValue.BackColor = System.Drawing.SystemColors.Control
        Me.NCNIntrinsicValue.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCNIntrinsicValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCNIntrinsicValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCNIntrinsicValue.Location = New System.Drawing.Point(376, 468)
        Me.NCNIntrinsicValue.Name = "NCNIntrinsicValue"
        Me.NCNIntrinsicValue.Size = New System.Drawing.Size(80, 13)
        Me.NCNIntrinsicValue.SkipBackColorOverride = False
        Me.NCNIntrinsicValue.SkipFontOverride = False
        Me.NCNIntrinsicValue.SkipForeColorOverride = False
        Me.NCNIntrinsicValue.TabIndex = 187
        Me.NCNIntrinsicValue.Text = "* Intrinsic Value"
        Me.NCNIntrinsicValue.Visible = False
        '
        'NCNExtrinsicValue
        '
        Me.NCNExtrinsicValue.AutoSize = True
        Me.NCNExtrinsicValue.BackColor = System.Drawing.SystemColors.Control
        Me.NCNExtrinsicValue.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCNExtrinsicValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCNExtrinsicValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCNExtrinsicValue.Location = New System.Drawing.Point(376, 498)
        Me.NCNExtrinsicValue.Name = "NCNExtrinsicValue"
        Me.NCNExtrinsicValue.Size = New System.Drawing.Size(83, 13)
        Me.NCNExtrinsicValue.SkipBackColorOverride = False
        Me.NCNExtrinsicValue.SkipFontOverride = False
        Me.NCNExtrinsicValue.SkipForeColorOverride = False
        Me.NCNExtrinsicValue.TabIndex = 188
        Me.NCNExtrinsicValue.Text = "* Extrinsic Value"
        Me.NCNExtrinsicValue.Visible = False
        '
        'NCNPurpose
        '
        Me.NCNPurpose.AutoSize = True
        Me.NCNPurpose.BackColor = System.Drawing.SystemColors.Control
        Me.NCNPurpose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCNPurpose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCNPurpose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCNPurpose.Location = New System.Drawing.Point(376, 542)
        Me.NCNPurpose.Name = "NCNPurpose"
        Me.NCNPurpose.Size = New System.Drawing.Size(53, 13)
        Me.NCNPurpose.SkipBackColorOverride = False
        Me.NCNPurpose.SkipFontOverride = False
        Me.NCNPurpose.SkipForeColorOverride = False
        Me.NCNPurpose.TabIndex = 189
        Me.NCNPurpose.Text = "* Purpose"
        Me.NCNPurpose.Visible = False
        '
        'txtNCNBookClosureEndDate
        '
        Me.txtNCNBookClosureEndDate.BackColor = System.Drawing.Color.White
        Me.txtNCNBookClosureEndDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNBookClosureEndDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCNBookClosureEndDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCNBookClosureEndDate.Location = New System.Drawing.Point(376, 208)
        Me.txtNCNBookClosureEndDate.Name = "txtNCNBookClosureEndDate"
        Me.txtNCNBookClosureEndDate.Size = New System.Drawing.Size(125, 20)
        Me.txtNCNBookClosureEndDate.TabIndex = 261
        '
        'txtNCNExerciseStartDate
        '
        Me.txtNCNExerciseStartDate.BackColor = System.Drawing.Color.White
        Me.txtNCNExerciseStartDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNExerciseStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCNExerciseStartDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCNExerciseStartDate.Location = New System.Drawing.Point(620, 119)
        Me.txtNCNExerciseStartDate.Name = "txtNCNExerciseStartDate"
        Me.txtNCNExerciseStartDate.Size = New System.Drawing.Size(125, 20)
        Me.txtNCNExerciseStartDate.TabIndex = 261
        '
        'txtNCNExerciseEndDate
        '
        Me.txtNCNExerciseEndDate.BackColor = System.Drawing.Color.White
        Me.txtNCNExerciseEndDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNExerciseEndDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCNExerciseEndDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCNExerciseEndDate.Location = New System.Drawing.Point(620, 141)
        Me.txtNCNExerciseEndDate.Name = "txtNCNExerciseEndDate"
        Me.txtNCNExerciseEndDate.Size = New System.Drawing.Size(125, 20)
        Me.txtNCNExerciseEndDate.TabIndex = 261
        '
        'txtNCNIssueMaturityDate
        '
        Me.txtNCNIssueMaturityDate.BackColor = System.Drawing.Color.White
        Me.txtNCNIssueMaturityDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNIssueMaturityDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCNIssueMaturityDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCNIssueMaturityDate.Location = New System.Drawing.Point(376, 163)
        Me.txtNCNIssueMaturityDate.Name = "txtNCNIssueMaturityDate"
        Me.txtNCNIssueMaturityDate.Size = New System.Drawing.Size(125, 20)
        Me.txtNCNIssueMaturityDate.TabIndex = 262
        '
        'TextBox2
        '
        Me.TextBox2.BackColor = System.Drawing.Color.White
        Me.TextBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextBox2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TextBox2.Location = New System.Drawing.Point(376, 587)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(48, 20)
        Me.TextBox2.TabIndex = 226
        Me.TextBox2.Visible = False
        '
        'TextBox3
        '
        Me.TextBox3.BackColor = System.Drawing.Color.White
        Me.TextBox3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextBox3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TextBox3.Location = New System.Drawing.Point(432, 617)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(48, 20)
        Me.TextBox3.TabIndex = 190
        Me.TextBox3.Visible = False
        '
        'TextBox4
        '
        Me.TextBox4.BackColor = System.Drawing.Color.White
        Me.TextBox4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextBox4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TextBox4.Location = New System.Drawing.Point(376, 617)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(48, 20)
        Me.TextBox4.TabIndex = 227
        Me.TextBox4.Visible = False
        '
        'TextBox5
        '
        Me.TextBox5.BackColor = System.Drawing.Color.White
        Me.TextBox5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextBox5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TextBox5.Location = New System.Drawing.Point(376, 639)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(48, 20)
        Me.TextBox5.TabIndex = 228
        Me.TextBox5.Visible = False
        '
        'TextBox6
        '
        Me.TextBox6.BackColor = System.Drawing.Color.White
        Me.TextBox6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextBox6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TextBox6.Location = New System.Drawing.Point(432, 565)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(48, 20)
        Me.TextBox6.TabIndex = 191
        Me.TextBox6.Visible = False
        '
        'TextBox7
        '
        Me.TextBox7.BackColor = System.Drawing.Color.White
        Me.TextBox7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextBox7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TextBox7.Location = New System.Drawing.Point(432, 639)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(48, 20)
        Me.TextBox7.TabIndex = 192
        Me.TextBox7.Visible = False
        '
        'TextBox8
        '
        Me.TextBox8.BackColor = System.Drawing.Color.White
        Me.TextBox8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextBox8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TextBox8.Location = New System.Drawing.Point(376, 565)
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Size = New System.Drawing.Size(48, 20)
        Me.TextBox8.TabIndex = 234
        Me.TextBox8.Visible = False
        '
        'pnlFindContract
        '
        Me.pnlFindContract.AutoScroll = True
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
        Me.pnlFindContract.TabIndex = 1
        '
        'lstContract
        '
        Me.lstContract.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstContract.FullRowSelect = True
        Me.lstContract.HideSelection = False
        Me.lstContract.Location = New System.Drawing.Point(0, 0)
        Me.lstContract.MultiSelect = False
        Me.lstContract.Name = "lstContract"
        Me.lstContract.Size = New System.Drawing.Size(245, 216)
        Me.lstContract.TabIndex = 4
        Me.lstContract.UseCompatibleStateImageBehavior = False
        Me.lstContract.View = System.Windows.Forms.View.Details
        '
        'splContract2
        '
        Me.splContract2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.splContract2.Location = New System.Drawing.Point(0, 216)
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
        Me.pnlFind.Location = New System.Drawing.Point(0, 223)
        Me.pnlFind.Name = "pnlFind"
        Me.pnlFind.Size = New System.Drawing.Size(245, 193)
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
        Me.txtToken.Location = New System.Drawing.Point(65, 80)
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
        Me.txtOptionType.Location = New System.Drawing.Point(64, 80)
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
        Me.ctlExpiryDate.CurrentDate = New Date(CType(0, Long))
        Me.ctlExpiryDate.ExpiryDate = ""
        Me.ctlExpiryDate.ExpiryDates = Nothing
        Me.ctlExpiryDate.Format = Nothing
        Me.ctlExpiryDate.Location = New System.Drawing.Point(64, 56)
        Me.ctlExpiryDate.Name = "ctlExpiryDate"
        Me.ctlExpiryDate.SelectFirstExpiryDate = False
        Me.ctlExpiryDate.Size = New System.Drawing.Size(120, 24)
        Me.ctlExpiryDate.TabIndex = 8
        '
        'btnClearAll
        '
        Me.btnClearAll.ChangeBackGroundImageAtRunTime = False
        Me.btnClearAll.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClearAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnClearAll.ForeColor = System.Drawing.Color.White
        Me.btnClearAll.Location = New System.Drawing.Point(127, 112)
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
        Me.btnGetSelectedContract.ForeColor = System.Drawing.Color.White
        Me.btnGetSelectedContract.Location = New System.Drawing.Point(51, 135)
        Me.btnGetSelectedContract.Name = "btnGetSelectedContract"
        Me.btnGetSelectedContract.OverrideForeColor = False
        Me.btnGetSelectedContract.Size = New System.Drawing.Size(142, 18)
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
        Me.btnFind.ForeColor = System.Drawing.Color.White
        Me.btnFind.Location = New System.Drawing.Point(50, 112)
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
        Me.txtSymbol.Location = New System.Drawing.Point(64, 6)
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
        Me.txtInstrumentName.Location = New System.Drawing.Point(64, 32)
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
        Me.lblOptionType.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
        Me.pnlAllControls.Size = New System.Drawing.Size(579, 416)
        Me.pnlAllControls.SkipBackColorOverride = False
        Me.pnlAllControls.SkipForeColorOverride = False
        Me.pnlAllControls.TabIndex = 4
        '
        'frmContract
        '
        Me.AcceptButton = Me.btnFind
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(824, 438)
        Me.Controls.Add(Me.pnlAllControls)
        Me.Controls.Add(Me.pnlFindContract)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.IS_DockObjReq = True
        Me.KeyPreview = True
        Me.MyText = "Contract"
        Me.Name = "frmContract"
        Me.Text = "Contract"
        Me.Controls.SetChildIndex(Me.pnlFindContract, 0)
        Me.Controls.SetChildIndex(Me.pnlAllControls, 0)
        Me.tabContract.ResumeLayout(False)
        Me.tapNSEContract.ResumeLayout(False)
        Me.tapNSEContract.PerformLayout()
        Me.pnlFindContract.ResumeLayout(False)
        Me.pnlFind.ResumeLayout(False)
        Me.pnlFind.PerformLayout()
        Me.pnlAllControls.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

#Region "Methods"


#End Region

End Class
