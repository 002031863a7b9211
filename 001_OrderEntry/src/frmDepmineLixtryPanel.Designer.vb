' The layout of the debt-market order panel: its fields in two strips, each field a small panel
' holding its caption and its box, placed left to right.
Partial Public Class frmDepmineLixtryPanel

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlTop = New GUI.cmpPanel
        Me.pnlBottom = New GUI.cmpPanel
        Me.ctlBackOfficeId = New LoginBackOfficeIdControl.BackOffice
        Me.pnlMarket = New GUI.cmpPanel
        Me.cboMarket = New GUI.cmpCombobox
        Me.lblMarket = New GUI.cmpLabel
        Me.pnlSegment = New GUI.cmpPanel
        Me.txtSegment = New System.Windows.Forms.TextBox
        Me.lblSegment = New GUI.cmpLabel
        Me.pnlSymbol = New GUI.cmpPanel
        Me.txtSymbol = New GUI.AutoCompleteTextBox
        Me.lblSymbol = New GUI.cmpLabel
        Me.pnlISIN = New GUI.cmpPanel
        Me.txtISIN = New GUI.AutoCompleteTextBox
        Me.lblISIN = New GUI.cmpLabel
        Me.pnlFaceValue = New GUI.cmpPanel
        Me.txtFaceValue = New System.Windows.Forms.TextBox
        Me.lblFaceValue = New GUI.cmpLabel
        Me.pnlQuantity = New GUI.cmpPanel
        Me.txtVolume = New GUI.cmpTextbox
        Me.lblQuantity = New GUI.cmpLabel
        Me.pnlValue = New GUI.cmpPanel
        Me.txtValue = New GUI.cmpTextbox
        Me.lblValue = New GUI.cmpLabel
        Me.pnlPrice = New GUI.cmpPanel
        Me.txtPrice = New System.Windows.Forms.TextBox
        Me.lblPrice = New GUI.cmpLabel
        Me.pnlYield = New GUI.cmpPanel
        Me.txtYield = New System.Windows.Forms.TextBox
        Me.lblYield = New GUI.cmpLabel
        Me.pnlEstAccuredInterest = New GUI.cmpPanel
        Me.txtAccruedInterest = New System.Windows.Forms.TextBox
        Me.lblAccruedInterest = New GUI.cmpLabel
        Me.pnlConsideration = New GUI.cmpPanel
        Me.txtConsideration = New System.Windows.Forms.TextBox
        Me.lblConsideration = New GUI.cmpLabel
        Me.pnlClientType = New GUI.cmpPanel
        Me.cboClientType = New GUI.cmpCombobox
        Me.lblClientType = New GUI.cmpLabel
        Me.pnlBackOfficeId = New GUI.cmpPanel
        Me.pnlTextBox = New GUI.cmpPanel
        Me.lblBackOfficeId = New GUI.cmpLabel
        Me.pnlDisclosedQty = New GUI.cmpPanel
        Me.txtDisclosedVolume = New System.Windows.Forms.TextBox
        Me.lblDisclosedQty = New GUI.cmpLabel
        Me.pnlDisclosedValue = New GUI.cmpPanel
        Me.txtDisclosedValue = New System.Windows.Forms.TextBox
        Me.lblDisclosedValue = New GUI.cmpLabel
        Me.pnlOrderRetention = New GUI.cmpPanel
        Me.cboGoodTillCancel = New GUI.cmpCombobox
        Me.lblOrderRetention = New GUI.cmpLabel
        Me.pnlGoogTill = New GUI.cmpPanel
        Me.dtpGoodTillDate = New System.Windows.Forms.DateTimePicker
        Me.txtGTD = New System.Windows.Forms.TextBox
        Me.pnlSettlementType = New GUI.cmpPanel
        Me.cboSettlementType = New GUI.cmpCombobox
        Me.lblSettlementType = New GUI.cmpLabel
        Me.pnlAON = New GUI.cmpPanel
        Me.chkAON = New GUI.cmpCheckbox
        Me.pnlNegotiate = New GUI.cmpPanel
        Me.chkNegotiate = New GUI.cmpCheckbox
        Me.pnlNegotiatingClients = New GUI.cmpPanel
        Me.txtNegotiateClients = New System.Windows.Forms.TextBox
        Me.pnlBuySellButton = New GUI.cmpPanel
        Me.btnBuySell = New System.Windows.Forms.Button
        Me.pnlTop.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlTop
        '
        Me.pnlTop.Controls.Add(Me.pnlMarket)
        Me.pnlTop.Controls.Add(Me.pnlSegment)
        Me.pnlTop.Controls.Add(Me.pnlSymbol)
        Me.pnlTop.Controls.Add(Me.pnlISIN)
        Me.pnlTop.Controls.Add(Me.pnlFaceValue)
        Me.pnlTop.Controls.Add(Me.pnlQuantity)
        Me.pnlTop.Controls.Add(Me.pnlValue)
        Me.pnlTop.Controls.Add(Me.pnlPrice)
        Me.pnlTop.Controls.Add(Me.pnlYield)
        Me.pnlTop.Controls.Add(Me.pnlEstAccuredInterest)
        Me.pnlTop.Controls.Add(Me.pnlConsideration)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(780, 66)
        Me.pnlTop.TabIndex = 0
        '
        'pnlMarket
        '
        Me.pnlMarket.Controls.Add(Me.cboMarket)
        Me.pnlMarket.Controls.Add(Me.lblMarket)
        Me.pnlMarket.Location = New System.Drawing.Point(0, 0)
        Me.pnlMarket.Name = "pnlMarket"
        Me.pnlMarket.Size = New System.Drawing.Size(132, 33)
        '
        'lblMarket
        '
        Me.lblMarket.AutoSize = True
        Me.lblMarket.Location = New System.Drawing.Point(1, 11)
        Me.lblMarket.Name = "lblMarket"
        Me.lblMarket.Text = "Market"
        '
        'cboMarket
        '
        Me.cboMarket.Location = New System.Drawing.Point(44, 8)
        Me.cboMarket.Name = "cboMarket"
        Me.cboMarket.Size = New System.Drawing.Size(80, 21)
        Me.cboMarket.TabIndex = 0
        Me.cboMarket.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'pnlSegment
        '
        Me.pnlSegment.Controls.Add(Me.txtSegment)
        Me.pnlSegment.Controls.Add(Me.lblSegment)
        Me.pnlSegment.Location = New System.Drawing.Point(132, 0)
        Me.pnlSegment.Name = "pnlSegment"
        Me.pnlSegment.Size = New System.Drawing.Size(138, 33)
        '
        'lblSegment
        '
        Me.lblSegment.AutoSize = True
        Me.lblSegment.Location = New System.Drawing.Point(1, 11)
        Me.lblSegment.Name = "lblSegment"
        Me.lblSegment.Text = "Segment"
        '
        'txtSegment
        '
        Me.txtSegment.Location = New System.Drawing.Point(50, 8)
        Me.txtSegment.Name = "txtSegment"
        Me.txtSegment.Size = New System.Drawing.Size(80, 21)
        Me.txtSegment.TabIndex = 0
        '
        'pnlSymbol
        '
        Me.pnlSymbol.Controls.Add(Me.txtSymbol)
        Me.pnlSymbol.Controls.Add(Me.lblSymbol)
        Me.pnlSymbol.Location = New System.Drawing.Point(270, 0)
        Me.pnlSymbol.Name = "pnlSymbol"
        Me.pnlSymbol.Size = New System.Drawing.Size(142, 33)
        '
        'lblSymbol
        '
        Me.lblSymbol.AutoSize = True
        Me.lblSymbol.Location = New System.Drawing.Point(1, 11)
        Me.lblSymbol.Name = "lblSymbol"
        Me.lblSymbol.Text = "Symbol"
        '
        'txtSymbol
        '
        Me.txtSymbol.Location = New System.Drawing.Point(44, 8)
        Me.txtSymbol.Name = "txtSymbol"
        Me.txtSymbol.Size = New System.Drawing.Size(90, 21)
        Me.txtSymbol.TabIndex = 0
        '
        'pnlISIN
        '
        Me.pnlISIN.Controls.Add(Me.txtISIN)
        Me.pnlISIN.Controls.Add(Me.lblISIN)
        Me.pnlISIN.Location = New System.Drawing.Point(412, 0)
        Me.pnlISIN.Name = "pnlISIN"
        Me.pnlISIN.Size = New System.Drawing.Size(140, 33)
        '
        'lblISIN
        '
        Me.lblISIN.AutoSize = True
        Me.lblISIN.Location = New System.Drawing.Point(1, 11)
        Me.lblISIN.Name = "lblISIN"
        Me.lblISIN.Text = "ISIN"
        '
        'txtISIN
        '
        Me.txtISIN.Location = New System.Drawing.Point(32, 8)
        Me.txtISIN.Name = "txtISIN"
        Me.txtISIN.Size = New System.Drawing.Size(100, 21)
        Me.txtISIN.TabIndex = 0
        '
        'pnlFaceValue
        '
        Me.pnlFaceValue.Controls.Add(Me.txtFaceValue)
        Me.pnlFaceValue.Controls.Add(Me.lblFaceValue)
        Me.pnlFaceValue.Location = New System.Drawing.Point(552, 0)
        Me.pnlFaceValue.Name = "pnlFaceValue"
        Me.pnlFaceValue.Size = New System.Drawing.Size(130, 33)
        '
        'lblFaceValue
        '
        Me.lblFaceValue.AutoSize = True
        Me.lblFaceValue.Location = New System.Drawing.Point(1, 11)
        Me.lblFaceValue.Name = "lblFaceValue"
        Me.lblFaceValue.Text = "Face Val."
        '
        'txtFaceValue
        '
        Me.txtFaceValue.Location = New System.Drawing.Point(62, 8)
        Me.txtFaceValue.Name = "txtFaceValue"
        Me.txtFaceValue.Size = New System.Drawing.Size(60, 21)
        Me.txtFaceValue.TabIndex = 0
        '
        'pnlQuantity
        '
        Me.pnlQuantity.Controls.Add(Me.txtVolume)
        Me.pnlQuantity.Controls.Add(Me.lblQuantity)
        Me.pnlQuantity.Location = New System.Drawing.Point(682, 0)
        Me.pnlQuantity.Name = "pnlQuantity"
        Me.pnlQuantity.Size = New System.Drawing.Size(94, 33)
        '
        'lblQuantity
        '
        Me.lblQuantity.AutoSize = True
        Me.lblQuantity.Location = New System.Drawing.Point(1, 11)
        Me.lblQuantity.Name = "lblQuantity"
        Me.lblQuantity.Text = "Qty"
        '
        'txtVolume
        '
        Me.txtVolume.Location = New System.Drawing.Point(26, 8)
        Me.txtVolume.Name = "txtVolume"
        Me.txtVolume.Size = New System.Drawing.Size(60, 21)
        Me.txtVolume.TabIndex = 0
        '
        'pnlValue
        '
        Me.pnlValue.Controls.Add(Me.txtValue)
        Me.pnlValue.Controls.Add(Me.lblValue)
        Me.pnlValue.Location = New System.Drawing.Point(0, 33)
        Me.pnlValue.Name = "pnlValue"
        Me.pnlValue.Size = New System.Drawing.Size(116, 33)
        '
        'lblValue
        '
        Me.lblValue.AutoSize = True
        Me.lblValue.Location = New System.Drawing.Point(1, 11)
        Me.lblValue.Name = "lblValue"
        Me.lblValue.Text = "Value"
        '
        'txtValue
        '
        Me.txtValue.Location = New System.Drawing.Point(38, 8)
        Me.txtValue.Name = "txtValue"
        Me.txtValue.Size = New System.Drawing.Size(70, 21)
        Me.txtValue.TabIndex = 0
        '
        'pnlPrice
        '
        Me.pnlPrice.Controls.Add(Me.txtPrice)
        Me.pnlPrice.Controls.Add(Me.lblPrice)
        Me.pnlPrice.Location = New System.Drawing.Point(116, 33)
        Me.pnlPrice.Name = "pnlPrice"
        Me.pnlPrice.Size = New System.Drawing.Size(140, 33)
        '
        'lblPrice
        '
        Me.lblPrice.AutoSize = True
        Me.lblPrice.Location = New System.Drawing.Point(1, 11)
        Me.lblPrice.Name = "lblPrice"
        Me.lblPrice.Text = "Clean Prc."
        '
        'txtPrice
        '
        Me.txtPrice.Location = New System.Drawing.Point(68, 8)
        Me.txtPrice.Name = "txtPrice"
        Me.txtPrice.Size = New System.Drawing.Size(64, 21)
        Me.txtPrice.TabIndex = 0
        '
        'pnlYield
        '
        Me.pnlYield.Controls.Add(Me.txtYield)
        Me.pnlYield.Controls.Add(Me.lblYield)
        Me.pnlYield.Location = New System.Drawing.Point(256, 33)
        Me.pnlYield.Name = "pnlYield"
        Me.pnlYield.Size = New System.Drawing.Size(102, 33)
        '
        'lblYield
        '
        Me.lblYield.AutoSize = True
        Me.lblYield.Location = New System.Drawing.Point(1, 11)
        Me.lblYield.Name = "lblYield"
        Me.lblYield.Text = "Yield"
        '
        'txtYield
        '
        Me.txtYield.Location = New System.Drawing.Point(38, 8)
        Me.txtYield.Name = "txtYield"
        Me.txtYield.Size = New System.Drawing.Size(56, 21)
        Me.txtYield.TabIndex = 0
        '
        'pnlEstAccuredInterest
        '
        Me.pnlEstAccuredInterest.Controls.Add(Me.txtAccruedInterest)
        Me.pnlEstAccuredInterest.Controls.Add(Me.lblAccruedInterest)
        Me.pnlEstAccuredInterest.Location = New System.Drawing.Point(358, 33)
        Me.pnlEstAccuredInterest.Name = "pnlEstAccuredInterest"
        Me.pnlEstAccuredInterest.Size = New System.Drawing.Size(140, 33)
        '
        'lblAccruedInterest
        '
        Me.lblAccruedInterest.AutoSize = True
        Me.lblAccruedInterest.Location = New System.Drawing.Point(1, 11)
        Me.lblAccruedInterest.Name = "lblAccruedInterest"
        Me.lblAccruedInterest.Text = "Accr. Int."
        '
        'txtAccruedInterest
        '
        Me.txtAccruedInterest.Location = New System.Drawing.Point(68, 8)
        Me.txtAccruedInterest.Name = "txtAccruedInterest"
        Me.txtAccruedInterest.Size = New System.Drawing.Size(64, 21)
        Me.txtAccruedInterest.TabIndex = 0
        '
        'pnlConsideration
        '
        Me.pnlConsideration.Controls.Add(Me.txtConsideration)
        Me.pnlConsideration.Controls.Add(Me.lblConsideration)
        Me.pnlConsideration.Location = New System.Drawing.Point(498, 33)
        Me.pnlConsideration.Name = "pnlConsideration"
        Me.pnlConsideration.Size = New System.Drawing.Size(174, 33)
        '
        'lblConsideration
        '
        Me.lblConsideration.AutoSize = True
        Me.lblConsideration.Location = New System.Drawing.Point(1, 11)
        Me.lblConsideration.Name = "lblConsideration"
        Me.lblConsideration.Text = "Consideration"
        '
        'txtConsideration
        '
        Me.txtConsideration.Location = New System.Drawing.Point(86, 8)
        Me.txtConsideration.Name = "txtConsideration"
        Me.txtConsideration.Size = New System.Drawing.Size(80, 21)
        Me.txtConsideration.TabIndex = 0
        '
        'pnlBottom
        '
        Me.pnlBottom.Controls.Add(Me.pnlClientType)
        Me.pnlBottom.Controls.Add(Me.pnlBackOfficeId)
        Me.pnlBottom.Controls.Add(Me.pnlDisclosedQty)
        Me.pnlBottom.Controls.Add(Me.pnlDisclosedValue)
        Me.pnlBottom.Controls.Add(Me.pnlOrderRetention)
        Me.pnlBottom.Controls.Add(Me.pnlGoogTill)
        Me.pnlBottom.Controls.Add(Me.pnlSettlementType)
        Me.pnlBottom.Controls.Add(Me.pnlAON)
        Me.pnlBottom.Controls.Add(Me.pnlNegotiate)
        Me.pnlBottom.Controls.Add(Me.pnlNegotiatingClients)
        Me.pnlBottom.Controls.Add(Me.pnlBuySellButton)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Location = New System.Drawing.Point(0, 66)
        Me.pnlBottom.Size = New System.Drawing.Size(780, 66)
        Me.pnlBottom.TabIndex = 1
        '
        'pnlClientType
        '
        Me.pnlClientType.Controls.Add(Me.cboClientType)
        Me.pnlClientType.Controls.Add(Me.lblClientType)
        Me.pnlClientType.Location = New System.Drawing.Point(0, 0)
        Me.pnlClientType.Name = "pnlClientType"
        Me.pnlClientType.Size = New System.Drawing.Size(172, 33)
        '
        'lblClientType
        '
        Me.lblClientType.AutoSize = True
        Me.lblClientType.Location = New System.Drawing.Point(1, 11)
        Me.lblClientType.Name = "lblClientType"
        Me.lblClientType.Text = "Client Type"
        '
        'cboClientType
        '
        Me.cboClientType.Location = New System.Drawing.Point(74, 8)
        Me.cboClientType.Name = "cboClientType"
        Me.cboClientType.Size = New System.Drawing.Size(90, 21)
        Me.cboClientType.TabIndex = 0
        Me.cboClientType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'pnlBackOfficeId
        '
        Me.pnlBackOfficeId.Controls.Add(Me.pnlTextBox)
        Me.pnlBackOfficeId.Controls.Add(Me.lblBackOfficeId)
        Me.pnlBackOfficeId.Location = New System.Drawing.Point(172, 0)
        Me.pnlBackOfficeId.Name = "pnlBackOfficeId"
        Me.pnlBackOfficeId.Size = New System.Drawing.Size(202, 33)
        '
        'lblBackOfficeId
        '
        Me.lblBackOfficeId.AutoSize = True
        Me.lblBackOfficeId.Location = New System.Drawing.Point(1, 11)
        Me.lblBackOfficeId.Name = "lblBackOfficeId"
        Me.lblBackOfficeId.Text = "Client"
        '
        'pnlTextBox
        '
        Me.pnlTextBox.Controls.Add(Me.ctlBackOfficeId)
        Me.pnlTextBox.Location = New System.Drawing.Point(44, 4)
        Me.pnlTextBox.Name = "pnlTextBox"
        Me.pnlTextBox.Size = New System.Drawing.Size(150, 26)
        '
        'ctlBackOfficeId
        '
        Me.ctlBackOfficeId.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlBackOfficeId.Name = "ctlBackOfficeId"
        Me.ctlBackOfficeId.TabIndex = 0
        '
        'pnlDisclosedQty
        '
        Me.pnlDisclosedQty.Controls.Add(Me.txtDisclosedVolume)
        Me.pnlDisclosedQty.Controls.Add(Me.lblDisclosedQty)
        Me.pnlDisclosedQty.Location = New System.Drawing.Point(374, 0)
        Me.pnlDisclosedQty.Name = "pnlDisclosedQty"
        Me.pnlDisclosedQty.Size = New System.Drawing.Size(84, 33)
        '
        'lblDisclosedQty
        '
        Me.lblDisclosedQty.AutoSize = True
        Me.lblDisclosedQty.Location = New System.Drawing.Point(1, 11)
        Me.lblDisclosedQty.Name = "lblDisclosedQty"
        Me.lblDisclosedQty.Text = "DQ"
        '
        'txtDisclosedVolume
        '
        Me.txtDisclosedVolume.Location = New System.Drawing.Point(20, 8)
        Me.txtDisclosedVolume.Name = "txtDisclosedVolume"
        Me.txtDisclosedVolume.Size = New System.Drawing.Size(56, 21)
        Me.txtDisclosedVolume.TabIndex = 0
        '
        'pnlDisclosedValue
        '
        Me.pnlDisclosedValue.Controls.Add(Me.txtDisclosedValue)
        Me.pnlDisclosedValue.Controls.Add(Me.lblDisclosedValue)
        Me.pnlDisclosedValue.Location = New System.Drawing.Point(458, 0)
        Me.pnlDisclosedValue.Name = "pnlDisclosedValue"
        Me.pnlDisclosedValue.Size = New System.Drawing.Size(146, 33)
        '
        'lblDisclosedValue
        '
        Me.lblDisclosedValue.AutoSize = True
        Me.lblDisclosedValue.Location = New System.Drawing.Point(1, 11)
        Me.lblDisclosedValue.Name = "lblDisclosedValue"
        Me.lblDisclosedValue.Text = "Disc. Value"
        '
        'txtDisclosedValue
        '
        Me.txtDisclosedValue.Location = New System.Drawing.Point(74, 8)
        Me.txtDisclosedValue.Name = "txtDisclosedValue"
        Me.txtDisclosedValue.Size = New System.Drawing.Size(64, 21)
        Me.txtDisclosedValue.TabIndex = 0
        '
        'pnlOrderRetention
        '
        Me.pnlOrderRetention.Controls.Add(Me.cboGoodTillCancel)
        Me.pnlOrderRetention.Controls.Add(Me.lblOrderRetention)
        Me.pnlOrderRetention.Location = New System.Drawing.Point(604, 0)
        Me.pnlOrderRetention.Name = "pnlOrderRetention"
        Me.pnlOrderRetention.Size = New System.Drawing.Size(140, 33)
        '
        'lblOrderRetention
        '
        Me.lblOrderRetention.AutoSize = True
        Me.lblOrderRetention.Location = New System.Drawing.Point(1, 11)
        Me.lblOrderRetention.Name = "lblOrderRetention"
        Me.lblOrderRetention.Text = "Retention"
        '
        'cboGoodTillCancel
        '
        Me.cboGoodTillCancel.Location = New System.Drawing.Point(62, 8)
        Me.cboGoodTillCancel.Name = "cboGoodTillCancel"
        Me.cboGoodTillCancel.Size = New System.Drawing.Size(70, 21)
        Me.cboGoodTillCancel.TabIndex = 0
        Me.cboGoodTillCancel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'pnlGoogTill
        '
        Me.pnlGoogTill.Controls.Add(Me.dtpGoodTillDate)
        Me.pnlGoogTill.Controls.Add(Me.txtGTD)
        Me.pnlGoogTill.Location = New System.Drawing.Point(0, 33)
        Me.pnlGoogTill.Name = "pnlGoogTill"
        Me.pnlGoogTill.Size = New System.Drawing.Size(150, 33)
        '
        'dtpGoodTillDate
        '
        Me.dtpGoodTillDate.Location = New System.Drawing.Point(2, 8)
        Me.dtpGoodTillDate.Name = "dtpGoodTillDate"
        Me.dtpGoodTillDate.Size = New System.Drawing.Size(96, 21)
        Me.dtpGoodTillDate.TabIndex = 0
        Me.dtpGoodTillDate.Format = System.Windows.Forms.DateTimePickerFormat.Short
        '
        'txtGTD
        '
        Me.txtGTD.Location = New System.Drawing.Point(102, 8)
        Me.txtGTD.Name = "txtGTD"
        Me.txtGTD.Size = New System.Drawing.Size(40, 21)
        Me.txtGTD.TabIndex = 1
        '
        'pnlSettlementType
        '
        Me.pnlSettlementType.Controls.Add(Me.cboSettlementType)
        Me.pnlSettlementType.Controls.Add(Me.lblSettlementType)
        Me.pnlSettlementType.Location = New System.Drawing.Point(150, 33)
        Me.pnlSettlementType.Name = "pnlSettlementType"
        Me.pnlSettlementType.Size = New System.Drawing.Size(132, 33)
        '
        'lblSettlementType
        '
        Me.lblSettlementType.AutoSize = True
        Me.lblSettlementType.Location = New System.Drawing.Point(1, 11)
        Me.lblSettlementType.Name = "lblSettlementType"
        Me.lblSettlementType.Text = "Settlement"
        '
        'cboSettlementType
        '
        Me.cboSettlementType.Location = New System.Drawing.Point(68, 8)
        Me.cboSettlementType.Name = "cboSettlementType"
        Me.cboSettlementType.Size = New System.Drawing.Size(56, 21)
        Me.cboSettlementType.TabIndex = 0
        Me.cboSettlementType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'pnlAON
        '
        Me.pnlAON.Controls.Add(Me.chkAON)
        Me.pnlAON.Location = New System.Drawing.Point(282, 33)
        Me.pnlAON.Name = "pnlAON"
        Me.pnlAON.Size = New System.Drawing.Size(60, 33)
        '
        'chkAON
        '
        Me.chkAON.Location = New System.Drawing.Point(2, 8)
        Me.chkAON.Name = "chkAON"
        Me.chkAON.Size = New System.Drawing.Size(50, 21)
        Me.chkAON.TabIndex = 0
        Me.chkAON.Text = "AON"
        '
        'pnlNegotiate
        '
        Me.pnlNegotiate.Controls.Add(Me.chkNegotiate)
        Me.pnlNegotiate.Location = New System.Drawing.Point(342, 33)
        Me.pnlNegotiate.Name = "pnlNegotiate"
        Me.pnlNegotiate.Size = New System.Drawing.Size(90, 33)
        '
        'chkNegotiate
        '
        Me.chkNegotiate.Location = New System.Drawing.Point(2, 8)
        Me.chkNegotiate.Name = "chkNegotiate"
        Me.chkNegotiate.Size = New System.Drawing.Size(80, 21)
        Me.chkNegotiate.TabIndex = 0
        Me.chkNegotiate.Text = "Negotiate"
        '
        'pnlNegotiatingClients
        '
        Me.pnlNegotiatingClients.Controls.Add(Me.txtNegotiateClients)
        Me.pnlNegotiatingClients.Location = New System.Drawing.Point(432, 33)
        Me.pnlNegotiatingClients.Name = "pnlNegotiatingClients"
        Me.pnlNegotiatingClients.Size = New System.Drawing.Size(110, 33)
        '
        'txtNegotiateClients
        '
        Me.txtNegotiateClients.Location = New System.Drawing.Point(2, 8)
        Me.txtNegotiateClients.Name = "txtNegotiateClients"
        Me.txtNegotiateClients.Size = New System.Drawing.Size(100, 21)
        Me.txtNegotiateClients.TabIndex = 0
        '
        'pnlBuySellButton
        '
        Me.pnlBuySellButton.Controls.Add(Me.btnBuySell)
        Me.pnlBuySellButton.Location = New System.Drawing.Point(542, 33)
        Me.pnlBuySellButton.Name = "pnlBuySellButton"
        Me.pnlBuySellButton.Size = New System.Drawing.Size(70, 33)
        '
        'btnBuySell
        '
        Me.btnBuySell.Location = New System.Drawing.Point(2, 8)
        Me.btnBuySell.Name = "btnBuySell"
        Me.btnBuySell.Size = New System.Drawing.Size(60, 21)
        Me.btnBuySell.TabIndex = 0
        Me.btnBuySell.Text = "Send"
        '
        'frmDepmineLixtryPanel
        '
        Me.AcceptButton = Me.btnBuySell
        Me.ClientSize = New System.Drawing.Size(780, 132)
        Me.Controls.Add(Me.pnlBottom)
        Me.Controls.Add(Me.pnlTop)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.Name = "frmDepmineLixtryPanel"
        Me.ShowInTaskbar = False
        Me.Text = "Debt Order Entry"
        Me.pnlTop.ResumeLayout(False)
        Me.pnlBottom.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
