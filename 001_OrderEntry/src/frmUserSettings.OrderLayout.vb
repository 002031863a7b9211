Partial Public Class frmUserSettings
    Inherits GUI.cmpForm

#Region "Private Routines"

    Private Sub InitializeComponentPart2()
        '
        'chkBbeepOnOrder
        '
        Me.chkBbeepOnOrder.Name = "chkBbeepOnOrder"
        Me.chkBbeepOnOrder.Size = New System.Drawing.Size(137, 16)
        Me.chkBbeepOnOrder.SkipBackColorOverride = False
        Me.chkBbeepOnOrder.SkipFontOverride = False
        Me.chkBbeepOnOrder.SkipForeColorOverride = False
        Me.chkBbeepOnOrder.TabIndex = 9
        Me.chkBbeepOnOrder.Text = "Beep On Order"
        Me.chkBbeepOnOrder.UseVisualStyleBackColor = False
        '
        'btnScripWise
        '
        Me.btnScripWise.CausesValidation = False
        Me.btnScripWise.ChangeBackGroundImageAtRunTime = False
        Me.btnScripWise.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnScripWise.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnScripWise.Location = New System.Drawing.Point(280, 245)
        Me.btnScripWise.Name = "btnScripWise"
        Me.btnScripWise.OverrideForeColor = False
        Me.btnScripWise.Size = New System.Drawing.Size(272, 24)
        Me.btnScripWise.TabIndex = 14
        Me.btnScripWise.Text = "Set ScripWise Default Order Values"
        '
        'txtOrdAccPrefix
        '
        Me.txtOrdAccPrefix.BackColor = System.Drawing.Color.White
        Me.txtOrdAccPrefix.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOrdAccPrefix.Enabled = False
        Me.txtOrdAccPrefix.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtOrdAccPrefix.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtOrdAccPrefix.Location = New System.Drawing.Point(168, 266)
        Me.txtOrdAccPrefix.Name = "txtOrdAccPrefix"
        Me.txtOrdAccPrefix.Size = New System.Drawing.Size(78, 20)
        Me.txtOrdAccPrefix.TabIndex = 5
        Me.txtOrdAccPrefix.Visible = False
        '
        'chkOrdAccPrefix
        '
        Me.chkOrdAccPrefix.BackColor = System.Drawing.SystemColors.Control
        Me.chkOrdAccPrefix.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkOrdAccPrefix.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkOrdAccPrefix.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkOrdAccPrefix.Location = New System.Drawing.Point(16, 266)
        Me.chkOrdAccPrefix.Name = "chkOrdAccPrefix"
        Me.chkOrdAccPrefix.Size = New System.Drawing.Size(144, 16)
        Me.chkOrdAccPrefix.SkipBackColorOverride = False
        Me.chkOrdAccPrefix.SkipFontOverride = False
        Me.chkOrdAccPrefix.SkipForeColorOverride = False
        Me.chkOrdAccPrefix.TabIndex = 4
        Me.chkOrdAccPrefix.Text = "Use Account Prefix"
        Me.chkOrdAccPrefix.UseVisualStyleBackColor = False
        '
        'grpOrderConfirmation
        '
        Me.grpOrderConfirmation.BackColor = System.Drawing.SystemColors.Control
        Me.grpOrderConfirmation.Controls.Add(Me.chkPromptUserForTGroup)
        Me.grpOrderConfirmation.Controls.Add(Me.chkCustomOrdKeys)
        Me.grpOrderConfirmation.Controls.Add(Me.chkShowOrderDetails)
        Me.grpOrderConfirmation.Controls.Add(Me.chkControlOnOrderEntry)
        Me.grpOrderConfirmation.Controls.Add(Me.lblOrdKey2)
        Me.grpOrderConfirmation.Controls.Add(Me.txtOrdKey2)
        Me.grpOrderConfirmation.Controls.Add(Me.lblOrdKey1)
        Me.grpOrderConfirmation.Controls.Add(Me.txtOrdKey1)
        Me.grpOrderConfirmation.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpOrderConfirmation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpOrderConfirmation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpOrderConfirmation.Location = New System.Drawing.Point(8, 96)
        Me.grpOrderConfirmation.Name = "grpOrderConfirmation"
        Me.grpOrderConfirmation.Size = New System.Drawing.Size(256, 119)
        Me.grpOrderConfirmation.SkipBackColorOverride = False
        Me.grpOrderConfirmation.SkipFontOverride = False
        Me.grpOrderConfirmation.SkipForeColorOverride = False
        Me.grpOrderConfirmation.TabIndex = 1
        Me.grpOrderConfirmation.TabStop = False
        Me.grpOrderConfirmation.Text = "Order Confirmation"
        '
        'chkPromptUserForTGroup
        '
        Me.chkPromptUserForTGroup.BackColor = System.Drawing.SystemColors.Control
        Me.chkPromptUserForTGroup.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkPromptUserForTGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkPromptUserForTGroup.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPromptUserForTGroup.Location = New System.Drawing.Point(7, 66)
        Me.chkPromptUserForTGroup.Name = "chkPromptUserForTGroup"
        Me.chkPromptUserForTGroup.Size = New System.Drawing.Size(232, 24)
        Me.chkPromptUserForTGroup.SkipBackColorOverride = False
        Me.chkPromptUserForTGroup.SkipFontOverride = False
        Me.chkPromptUserForTGroup.SkipForeColorOverride = False
        Me.chkPromptUserForTGroup.TabIndex = 52
        Me.chkPromptUserForTGroup.Text = "Prompt on Trade To Trade Group"
        Me.chkPromptUserForTGroup.UseVisualStyleBackColor = False
        '
        'chkCustomOrdKeys
        '
        Me.chkCustomOrdKeys.BackColor = System.Drawing.SystemColors.Control
        Me.chkCustomOrdKeys.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkCustomOrdKeys.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkCustomOrdKeys.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCustomOrdKeys.Location = New System.Drawing.Point(8, 48)
        Me.chkCustomOrdKeys.Name = "chkCustomOrdKeys"
        Me.chkCustomOrdKeys.Size = New System.Drawing.Size(232, 24)
        Me.chkCustomOrdKeys.SkipBackColorOverride = False
        Me.chkCustomOrdKeys.SkipFontOverride = False
        Me.chkCustomOrdKeys.SkipForeColorOverride = False
        Me.chkCustomOrdKeys.TabIndex = 4
        Me.chkCustomOrdKeys.Text = "Customized Order Entry Keys"
        Me.chkCustomOrdKeys.UseVisualStyleBackColor = False
        '
        'chkShowOrderDetails
        '
        Me.chkShowOrderDetails.BackColor = System.Drawing.SystemColors.Control
        Me.chkShowOrderDetails.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkShowOrderDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkShowOrderDetails.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkShowOrderDetails.Location = New System.Drawing.Point(8, 11)
        Me.chkShowOrderDetails.Name = "chkShowOrderDetails"
        Me.chkShowOrderDetails.Size = New System.Drawing.Size(232, 21)
        Me.chkShowOrderDetails.SkipBackColorOverride = False
        Me.chkShowOrderDetails.SkipFontOverride = False
        Me.chkShowOrderDetails.SkipForeColorOverride = False
        Me.chkShowOrderDetails.TabIndex = 3
        Me.chkShowOrderDetails.Text = "Show Order Details"
        Me.chkShowOrderDetails.UseVisualStyleBackColor = False
        Me.chkShowOrderDetails.Visible = False
        '
        'chkControlOnOrderEntry
        '
        Me.chkControlOnOrderEntry.BackColor = System.Drawing.SystemColors.Control
        Me.chkControlOnOrderEntry.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkControlOnOrderEntry.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkControlOnOrderEntry.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkControlOnOrderEntry.Location = New System.Drawing.Point(8, 27)
        Me.chkControlOnOrderEntry.Name = "chkControlOnOrderEntry"
        Me.chkControlOnOrderEntry.Size = New System.Drawing.Size(232, 24)
        Me.chkControlOnOrderEntry.SkipBackColorOverride = False
        Me.chkControlOnOrderEntry.SkipFontOverride = False
        Me.chkControlOnOrderEntry.SkipForeColorOverride = False
        Me.chkControlOnOrderEntry.TabIndex = 5
        Me.chkControlOnOrderEntry.Text = "Control On Order Entry"
        Me.chkControlOnOrderEntry.UseVisualStyleBackColor = False
        '
        'lblOrdKey2
        '
        Me.lblOrdKey2.AutoSize = True
        Me.lblOrdKey2.BackColor = System.Drawing.SystemColors.Control
        Me.lblOrdKey2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOrdKey2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblOrdKey2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOrdKey2.Location = New System.Drawing.Point(120, 90)
        Me.lblOrdKey2.Name = "lblOrdKey2"
        Me.lblOrdKey2.Size = New System.Drawing.Size(65, 13)
        Me.lblOrdKey2.SkipBackColorOverride = False
        Me.lblOrdKey2.SkipFontOverride = False
        Me.lblOrdKey2.SkipForeColorOverride = False
        Me.lblOrdKey2.TabIndex = 51
        Me.lblOrdKey2.Text = "Second Key"
        Me.lblOrdKey2.Visible = False
        '
        'txtOrdKey2
        '
        Me.txtOrdKey2.BackColor = System.Drawing.Color.White
        Me.txtOrdKey2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOrdKey2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtOrdKey2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtOrdKey2.Location = New System.Drawing.Point(192, 90)
        Me.txtOrdKey2.MaxLength = 8
        Me.txtOrdKey2.Name = "txtOrdKey2"
        Me.txtOrdKey2.ReadOnly = True
        Me.txtOrdKey2.Size = New System.Drawing.Size(48, 20)
        Me.txtOrdKey2.TabIndex = 50
        Me.txtOrdKey2.Visible = False
        '
        'lblOrdKey1
        '
        Me.lblOrdKey1.AutoSize = True
        Me.lblOrdKey1.BackColor = System.Drawing.SystemColors.Control
        Me.lblOrdKey1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOrdKey1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblOrdKey1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOrdKey1.Location = New System.Drawing.Point(8, 90)
        Me.lblOrdKey1.Name = "lblOrdKey1"
        Me.lblOrdKey1.Size = New System.Drawing.Size(47, 13)
        Me.lblOrdKey1.SkipBackColorOverride = False
        Me.lblOrdKey1.SkipFontOverride = False
        Me.lblOrdKey1.SkipForeColorOverride = False
        Me.lblOrdKey1.TabIndex = 49
        Me.lblOrdKey1.Text = "First Key"
        Me.lblOrdKey1.Visible = False
        '
        'txtOrdKey1
        '
        Me.txtOrdKey1.BackColor = System.Drawing.Color.White
        Me.txtOrdKey1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOrdKey1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtOrdKey1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtOrdKey1.Location = New System.Drawing.Point(64, 90)
        Me.txtOrdKey1.MaxLength = 8
        Me.txtOrdKey1.Name = "txtOrdKey1"
        Me.txtOrdKey1.ReadOnly = True
        Me.txtOrdKey1.Size = New System.Drawing.Size(48, 20)
        Me.txtOrdKey1.TabIndex = 48
        Me.txtOrdKey1.Visible = False
        '
        'grpOrderBounds
        '
        Me.grpOrderBounds.BackColor = System.Drawing.SystemColors.Control
        Me.grpOrderBounds.Controls.Add(Me.txtMaxOrderValue)
        Me.grpOrderBounds.Controls.Add(Me.lblMaxOrderQty)
        Me.grpOrderBounds.Controls.Add(Me.lblMaxOrderValue)
        Me.grpOrderBounds.Controls.Add(Me.txtMaxOrderQuantity)
        Me.grpOrderBounds.Controls.Add(Me.lblMinOrderQuantity)
        Me.grpOrderBounds.Controls.Add(Me.txtMinOrderQuantity)
        Me.grpOrderBounds.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpOrderBounds.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpOrderBounds.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpOrderBounds.Location = New System.Drawing.Point(8, 6)
        Me.grpOrderBounds.Name = "grpOrderBounds"
        Me.grpOrderBounds.Size = New System.Drawing.Size(256, 90)
        Me.grpOrderBounds.SkipBackColorOverride = False
        Me.grpOrderBounds.SkipFontOverride = False
        Me.grpOrderBounds.SkipForeColorOverride = False
        Me.grpOrderBounds.TabIndex = 0
        Me.grpOrderBounds.TabStop = False
        Me.grpOrderBounds.Text = "Order Bounds"
        '
        'lblMinOrderQuantity
        '
        Me.lblMinOrderQuantity.AutoSize = True
        Me.lblMinOrderQuantity.BackColor = System.Drawing.SystemColors.Control
        Me.lblMinOrderQuantity.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMinOrderQuantity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMinOrderQuantity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMinOrderQuantity.Location = New System.Drawing.Point(8, 57)
        Me.lblMinOrderQuantity.Name = "lblMinOrderQuantity"
        Me.lblMinOrderQuantity.Size = New System.Drawing.Size(119, 13)
        Me.lblMinOrderQuantity.SkipBackColorOverride = False
        Me.lblMinOrderQuantity.SkipFontOverride = False
        Me.lblMinOrderQuantity.SkipForeColorOverride = False
        Me.lblMinOrderQuantity.TabIndex = 46
        Me.lblMinOrderQuantity.Text = "Minimum Order Quantity"
        '
        'txtMinOrderQuantity
        '
        Me.txtMinOrderQuantity.BackColor = System.Drawing.Color.White
        Me.txtMinOrderQuantity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMinOrderQuantity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMinOrderQuantity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMinOrderQuantity.Location = New System.Drawing.Point(144, 57)
        Me.txtMinOrderQuantity.MaxLength = 8
        Me.txtMinOrderQuantity.Name = "txtMinOrderQuantity"
        Me.txtMinOrderQuantity.Size = New System.Drawing.Size(100, 20)
        Me.txtMinOrderQuantity.TabIndex = 2
        '
        'grpDefaultValues
        '
        Me.grpDefaultValues.BackColor = System.Drawing.SystemColors.Control
        Me.grpDefaultValues.Controls.Add(Me.chkDefaultSelectDelivery)
        Me.grpDefaultValues.Controls.Add(Me.txtDQPercentage)
        Me.grpDefaultValues.Controls.Add(Me.chkDQInpercentage)
        Me.grpDefaultValues.Controls.Add(Me.chkUserDefaultProtectionPercentage)
        Me.grpDefaultValues.Controls.Add(Me.txtDefaultProtectionPrice)
        Me.grpDefaultValues.Controls.Add(Me.chkUseOrderDefaultPrice)
        Me.grpDefaultValues.Controls.Add(Me.chkUseOrderDefaultQuantity)
        Me.grpDefaultValues.Controls.Add(Me.chkDefaultSelectProClient)
        Me.grpDefaultValues.Controls.Add(Me.txtDefaultPrice)
        Me.grpDefaultValues.Controls.Add(Me.chkAlwaysUseDefaultEx)
        Me.grpDefaultValues.Controls.Add(Me.cboDefaultExchnage)
        Me.grpDefaultValues.Controls.Add(Me.lblDefaultExchange)
        Me.grpDefaultValues.Controls.Add(Me.txtDefaultQty)
        Me.grpDefaultValues.Controls.Add(Me.txtDefaultDQ)
        Me.grpDefaultValues.Controls.Add(Me.chkUseOrderDefaultDQ)
        Me.grpDefaultValues.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpDefaultValues.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpDefaultValues.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpDefaultValues.Location = New System.Drawing.Point(280, 6)
        Me.grpDefaultValues.Name = "grpDefaultValues"
        Me.grpDefaultValues.Size = New System.Drawing.Size(272, 225)
        Me.grpDefaultValues.SkipBackColorOverride = False
        Me.grpDefaultValues.SkipFontOverride = False
        Me.grpDefaultValues.SkipForeColorOverride = False
        Me.grpDefaultValues.TabIndex = 13
        Me.grpDefaultValues.TabStop = False
        Me.grpDefaultValues.Text = "Default Values"
        '
        'chkDefaultSelectDelivery
        '
        Me.chkDefaultSelectDelivery.BackColor = System.Drawing.SystemColors.Control
        Me.chkDefaultSelectDelivery.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkDefaultSelectDelivery.Checked = True
        Me.chkDefaultSelectDelivery.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDefaultSelectDelivery.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkDefaultSelectDelivery.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDefaultSelectDelivery.Location = New System.Drawing.Point(8, 204)
        Me.chkDefaultSelectDelivery.Name = "chkDefaultSelectDelivery"
        Me.chkDefaultSelectDelivery.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkDefaultSelectDelivery.Size = New System.Drawing.Size(256, 18)
        Me.chkDefaultSelectDelivery.SkipBackColorOverride = False
        Me.chkDefaultSelectDelivery.SkipFontOverride = False
        Me.chkDefaultSelectDelivery.SkipForeColorOverride = False
        Me.chkDefaultSelectDelivery.TabIndex = 16
        Me.chkDefaultSelectDelivery.Text = "                     Default Select Delivery"
        Me.chkDefaultSelectDelivery.UseVisualStyleBackColor = False
        '
        'txtDQPercentage
        '
        Me.txtDQPercentage.BackColor = System.Drawing.Color.White
        Me.txtDQPercentage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDQPercentage.Enabled = False
        Me.txtDQPercentage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtDQPercentage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtDQPercentage.Location = New System.Drawing.Point(213, 79)
        Me.txtDQPercentage.MaxLength = 8
        Me.txtDQPercentage.Name = "txtDQPercentage"
        Me.txtDQPercentage.Size = New System.Drawing.Size(55, 20)
        Me.txtDQPercentage.TabIndex = 15
        '
        'chkDQInpercentage
        '
        Me.chkDQInpercentage.BackColor = System.Drawing.SystemColors.Control
        Me.chkDQInpercentage.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkDQInpercentage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkDQInpercentage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDQInpercentage.Location = New System.Drawing.Point(8, 80)
        Me.chkDQInpercentage.Name = "chkDQInpercentage"
        Me.chkDQInpercentage.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkDQInpercentage.Size = New System.Drawing.Size(192, 16)
        Me.chkDQInpercentage.SkipBackColorOverride = False
        Me.chkDQInpercentage.SkipFontOverride = False
        Me.chkDQInpercentage.SkipForeColorOverride = False
        Me.chkDQInpercentage.TabIndex = 14
        Me.chkDQInpercentage.Text = "Use Order Default DQ in % age"
        Me.chkDQInpercentage.UseVisualStyleBackColor = False
        '
        'chkUserDefaultProtectionPercentage
        '
        Me.chkUserDefaultProtectionPercentage.BackColor = System.Drawing.SystemColors.Control
        Me.chkUserDefaultProtectionPercentage.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkUserDefaultProtectionPercentage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkUserDefaultProtectionPercentage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkUserDefaultProtectionPercentage.Location = New System.Drawing.Point(8, 152)
        Me.chkUserDefaultProtectionPercentage.Name = "chkUserDefaultProtectionPercentage"
        Me.chkUserDefaultProtectionPercentage.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkUserDefaultProtectionPercentage.Size = New System.Drawing.Size(152, 17)
        Me.chkUserDefaultProtectionPercentage.SkipBackColorOverride = False
        Me.chkUserDefaultProtectionPercentage.SkipFontOverride = False
        Me.chkUserDefaultProtectionPercentage.SkipForeColorOverride = False
        Me.chkUserDefaultProtectionPercentage.TabIndex = 8
        Me.chkUserDefaultProtectionPercentage.Text = "Use Default Prot. % age"
        Me.chkUserDefaultProtectionPercentage.UseVisualStyleBackColor = False
        '
        'txtDefaultProtectionPrice
        '
        Me.txtDefaultProtectionPrice.BackColor = System.Drawing.Color.White
        Me.txtDefaultProtectionPrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDefaultProtectionPrice.Enabled = False
        Me.txtDefaultProtectionPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtDefaultProtectionPrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtDefaultProtectionPrice.Location = New System.Drawing.Point(168, 152)
        Me.txtDefaultProtectionPrice.MaxLength = 8
        Me.txtDefaultProtectionPrice.Name = "txtDefaultProtectionPrice"
        Me.txtDefaultProtectionPrice.Size = New System.Drawing.Size(100, 20)
        Me.txtDefaultProtectionPrice.TabIndex = 9
        '
        'chkUseOrderDefaultPrice
        '
        Me.chkUseOrderDefaultPrice.BackColor = System.Drawing.SystemColors.Control
        Me.chkUseOrderDefaultPrice.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkUseOrderDefaultPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkUseOrderDefaultPrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkUseOrderDefaultPrice.Location = New System.Drawing.Point(8, 127)
        Me.chkUseOrderDefaultPrice.Name = "chkUseOrderDefaultPrice"
        Me.chkUseOrderDefaultPrice.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkUseOrderDefaultPrice.Size = New System.Drawing.Size(152, 16)
        Me.chkUseOrderDefaultPrice.SkipBackColorOverride = False
        Me.chkUseOrderDefaultPrice.SkipFontOverride = False
        Me.chkUseOrderDefaultPrice.SkipForeColorOverride = False
        Me.chkUseOrderDefaultPrice.TabIndex = 6
        Me.chkUseOrderDefaultPrice.Text = "Use Order Default Price"
        Me.chkUseOrderDefaultPrice.UseVisualStyleBackColor = False
        '
        'chkUseOrderDefaultQuantity
        '
        Me.chkUseOrderDefaultQuantity.BackColor = System.Drawing.SystemColors.Control
        Me.chkUseOrderDefaultQuantity.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkUseOrderDefaultQuantity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkUseOrderDefaultQuantity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkUseOrderDefaultQuantity.Location = New System.Drawing.Point(8, 103)
        Me.chkUseOrderDefaultQuantity.Name = "chkUseOrderDefaultQuantity"
        Me.chkUseOrderDefaultQuantity.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkUseOrderDefaultQuantity.Size = New System.Drawing.Size(152, 20)
        Me.chkUseOrderDefaultQuantity.SkipBackColorOverride = False
        Me.chkUseOrderDefaultQuantity.SkipFontOverride = False
        Me.chkUseOrderDefaultQuantity.SkipForeColorOverride = False
        Me.chkUseOrderDefaultQuantity.TabIndex = 4
        Me.chkUseOrderDefaultQuantity.Text = "Use Order Default Qty"
        Me.chkUseOrderDefaultQuantity.UseVisualStyleBackColor = False
        '
        'chkDefaultSelectProClient
        '
        Me.chkDefaultSelectProClient.BackColor = System.Drawing.SystemColors.Control
        Me.chkDefaultSelectProClient.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkDefaultSelectProClient.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkDefaultSelectProClient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDefaultSelectProClient.Location = New System.Drawing.Point(8, 184)
        Me.chkDefaultSelectProClient.Name = "chkDefaultSelectProClient"
        Me.chkDefaultSelectProClient.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkDefaultSelectProClient.Size = New System.Drawing.Size(256, 18)
        Me.chkDefaultSelectProClient.SkipBackColorOverride = False
        Me.chkDefaultSelectProClient.SkipFontOverride = False
        Me.chkDefaultSelectProClient.SkipForeColorOverride = False
        Me.chkDefaultSelectProClient.TabIndex = 10
        Me.chkDefaultSelectProClient.Text = "Default Select ProClient If Applicable"
        Me.chkDefaultSelectProClient.UseVisualStyleBackColor = False
        '
        'txtDefaultPrice
        '
        Me.txtDefaultPrice.BackColor = System.Drawing.Color.White
        Me.txtDefaultPrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDefaultPrice.Enabled = False
        Me.txtDefaultPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtDefaultPrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtDefaultPrice.Location = New System.Drawing.Point(168, 127)
        Me.txtDefaultPrice.MaxLength = 8
        Me.txtDefaultPrice.Name = "txtDefaultPrice"
        Me.txtDefaultPrice.Size = New System.Drawing.Size(100, 20)
        Me.txtDefaultPrice.TabIndex = 7
        '
        'chkAlwaysUseDefaultEx
        '
        Me.chkAlwaysUseDefaultEx.BackColor = System.Drawing.SystemColors.Control
        Me.chkAlwaysUseDefaultEx.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkAlwaysUseDefaultEx.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkAlwaysUseDefaultEx.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAlwaysUseDefaultEx.Location = New System.Drawing.Point(8, 16)
        Me.chkAlwaysUseDefaultEx.Name = "chkAlwaysUseDefaultEx"
        Me.chkAlwaysUseDefaultEx.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkAlwaysUseDefaultEx.Size = New System.Drawing.Size(248, 16)
        Me.chkAlwaysUseDefaultEx.SkipBackColorOverride = False
        Me.chkAlwaysUseDefaultEx.SkipFontOverride = False
        Me.chkAlwaysUseDefaultEx.SkipForeColorOverride = False
        Me.chkAlwaysUseDefaultEx.TabIndex = 0
        Me.chkAlwaysUseDefaultEx.Text = "Always Use Default Exchange"
        Me.chkAlwaysUseDefaultEx.UseVisualStyleBackColor = False
        '
        'txtDefaultQty
        '
        Me.txtDefaultQty.BackColor = System.Drawing.Color.White
        Me.txtDefaultQty.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDefaultQty.Enabled = False
        Me.txtDefaultQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtDefaultQty.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtDefaultQty.Location = New System.Drawing.Point(168, 103)
        Me.txtDefaultQty.MaxLength = 8
        Me.txtDefaultQty.Name = "txtDefaultQty"
        Me.txtDefaultQty.Size = New System.Drawing.Size(100, 20)
        Me.txtDefaultQty.TabIndex = 5
        '
        'txtDefaultDQ
        '
        Me.txtDefaultDQ.BackColor = System.Drawing.Color.White
        Me.txtDefaultDQ.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDefaultDQ.Enabled = False
        Me.txtDefaultDQ.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtDefaultDQ.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtDefaultDQ.Location = New System.Drawing.Point(168, 56)
        Me.txtDefaultDQ.MaxLength = 8
        Me.txtDefaultDQ.Name = "txtDefaultDQ"
        Me.txtDefaultDQ.Size = New System.Drawing.Size(100, 20)
        Me.txtDefaultDQ.TabIndex = 3
        '
        'chkUseOrderDefaultDQ
        '
        Me.chkUseOrderDefaultDQ.BackColor = System.Drawing.SystemColors.Control
        Me.chkUseOrderDefaultDQ.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkUseOrderDefaultDQ.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkUseOrderDefaultDQ.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkUseOrderDefaultDQ.Location = New System.Drawing.Point(8, 55)
        Me.chkUseOrderDefaultDQ.Name = "chkUseOrderDefaultDQ"
        Me.chkUseOrderDefaultDQ.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkUseOrderDefaultDQ.Size = New System.Drawing.Size(152, 22)
        Me.chkUseOrderDefaultDQ.SkipBackColorOverride = False
        Me.chkUseOrderDefaultDQ.SkipFontOverride = False
        Me.chkUseOrderDefaultDQ.SkipForeColorOverride = False
        Me.chkUseOrderDefaultDQ.TabIndex = 2
        Me.chkUseOrderDefaultDQ.Text = "Use Order Default DQ"
        Me.chkUseOrderDefaultDQ.UseVisualStyleBackColor = False
        '
        'lblFocusSetOnControl
        '
        Me.lblFocusSetOnControl.AutoSize = True
        Me.lblFocusSetOnControl.BackColor = System.Drawing.SystemColors.Control
        Me.lblFocusSetOnControl.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblFocusSetOnControl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblFocusSetOnControl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFocusSetOnControl.Location = New System.Drawing.Point(16, 218)
        Me.lblFocusSetOnControl.Name = "lblFocusSetOnControl"
        Me.lblFocusSetOnControl.Size = New System.Drawing.Size(106, 13)
        Me.lblFocusSetOnControl.SkipBackColorOverride = False
        Me.lblFocusSetOnControl.SkipFontOverride = False
        Me.lblFocusSetOnControl.SkipForeColorOverride = False
        Me.lblFocusSetOnControl.TabIndex = 45
        Me.lblFocusSetOnControl.Text = "Focus Set on Control"
        '
        'cboOrderEntryControls
        '
        Me.cboOrderEntryControls.BackColor = System.Drawing.Color.White
        Me.cboOrderEntryControls.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOrderEntryControls.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboOrderEntryControls.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboOrderEntryControls.ForeColor = System.Drawing.Color.Black
        Me.cboOrderEntryControls.IS_ReadOnly = False
        Me.cboOrderEntryControls.Location = New System.Drawing.Point(144, 218)
        Me.cboOrderEntryControls.Name = "cboOrderEntryControls"
        Me.cboOrderEntryControls.Size = New System.Drawing.Size(104, 21)
        Me.cboOrderEntryControls.TabIndex = 2
        '
        'txtTickerNoOfPanels
        '
        Me.txtTickerNoOfPanels.BackColor = System.Drawing.Color.White
        Me.txtTickerNoOfPanels.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTickerNoOfPanels.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtTickerNoOfPanels.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTickerNoOfPanels.Location = New System.Drawing.Point(192, 352)
        Me.txtTickerNoOfPanels.Name = "txtTickerNoOfPanels"
        Me.txtTickerNoOfPanels.Size = New System.Drawing.Size(56, 20)
        Me.txtTickerNoOfPanels.TabIndex = 12
        Me.txtTickerNoOfPanels.Visible = False
        '
        'lblTickerNoofPanelsLab
        '
        Me.lblTickerNoofPanelsLab.AutoSize = True
        Me.lblTickerNoofPanelsLab.BackColor = System.Drawing.SystemColors.Control
        Me.lblTickerNoofPanelsLab.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTickerNoofPanelsLab.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblTickerNoofPanelsLab.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTickerNoofPanelsLab.Location = New System.Drawing.Point(16, 352)
        Me.lblTickerNoofPanelsLab.Name = "lblTickerNoofPanelsLab"
        Me.lblTickerNoofPanelsLab.Size = New System.Drawing.Size(135, 13)
        Me.lblTickerNoofPanelsLab.SkipBackColorOverride = False
        Me.lblTickerNoofPanelsLab.SkipFontOverride = False
        Me.lblTickerNoofPanelsLab.SkipForeColorOverride = False
        Me.lblTickerNoofPanelsLab.TabIndex = 41
        Me.lblTickerNoofPanelsLab.Text = "No. of Trade Ticker Panels"
        Me.lblTickerNoofPanelsLab.Visible = False
        '
        'chkShowTradeTicker
        '
        Me.chkShowTradeTicker.BackColor = System.Drawing.SystemColors.Control
        Me.chkShowTradeTicker.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkShowTradeTicker.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkShowTradeTicker.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkShowTradeTicker.Location = New System.Drawing.Point(16, 336)
        Me.chkShowTradeTicker.Name = "chkShowTradeTicker"
        Me.chkShowTradeTicker.Size = New System.Drawing.Size(232, 16)
        Me.chkShowTradeTicker.SkipBackColorOverride = False
        Me.chkShowTradeTicker.SkipFontOverride = False
        Me.chkShowTradeTicker.SkipForeColorOverride = False
        Me.chkShowTradeTicker.TabIndex = 11
        Me.chkShowTradeTicker.Text = "Show Trade Ticker"
        Me.chkShowTradeTicker.UseVisualStyleBackColor = False
        Me.chkShowTradeTicker.Visible = False
        '
        'chkBeepOnTrade
        '
        Me.chkBeepOnTrade.BackColor = System.Drawing.SystemColors.Control
        Me.chkBeepOnTrade.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkBeepOnTrade.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkBeepOnTrade.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkBeepOnTrade.Location = New System.Drawing.Point(16, 304)
        Me.chkBeepOnTrade.Name = "chkBeepOnTrade"
        Me.chkBeepOnTrade.Size = New System.Drawing.Size(232, 16)
        Me.chkBeepOnTrade.SkipBackColorOverride = False
        Me.chkBeepOnTrade.SkipFontOverride = False
        Me.chkBeepOnTrade.SkipForeColorOverride = False
        Me.chkBeepOnTrade.TabIndex = 8
        Me.chkBeepOnTrade.Text = "Beep On Trade"
        Me.chkBeepOnTrade.UseVisualStyleBackColor = False
        '
        'chkRetainClient
        '
        Me.chkRetainClient.BackColor = System.Drawing.SystemColors.Control
        Me.chkRetainClient.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkRetainClient.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkRetainClient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkRetainClient.Location = New System.Drawing.Point(16, 289)
        Me.chkRetainClient.Name = "chkRetainClient"
        Me.chkRetainClient.Size = New System.Drawing.Size(232, 16)
        Me.chkRetainClient.SkipBackColorOverride = False
        Me.chkRetainClient.SkipFontOverride = False
        Me.chkRetainClient.SkipForeColorOverride = False
        Me.chkRetainClient.TabIndex = 6
        Me.chkRetainClient.Text = "Enable Retain Client"
        Me.chkRetainClient.UseVisualStyleBackColor = False
        '
        'lblOrdRetentionStatus
        '
        Me.lblOrdRetentionStatus.AutoSize = True
        Me.lblOrdRetentionStatus.BackColor = System.Drawing.SystemColors.Control
        Me.lblOrdRetentionStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOrdRetentionStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblOrdRetentionStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOrdRetentionStatus.Location = New System.Drawing.Point(16, 240)
        Me.lblOrdRetentionStatus.Name = "lblOrdRetentionStatus"
        Me.lblOrdRetentionStatus.Size = New System.Drawing.Size(106, 13)
        Me.lblOrdRetentionStatus.SkipBackColorOverride = False
        Me.lblOrdRetentionStatus.SkipFontOverride = False
        Me.lblOrdRetentionStatus.SkipForeColorOverride = False
        Me.lblOrdRetentionStatus.TabIndex = 18
        Me.lblOrdRetentionStatus.Text = "Ord Retention Status"
        '
        'cboOrdRetentionStatus
        '
        Me.cboOrdRetentionStatus.BackColor = System.Drawing.Color.White
        Me.cboOrdRetentionStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOrdRetentionStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboOrdRetentionStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboOrdRetentionStatus.ForeColor = System.Drawing.Color.Black
        Me.cboOrdRetentionStatus.IS_ReadOnly = False
        Me.cboOrdRetentionStatus.Location = New System.Drawing.Point(144, 240)
        Me.cboOrdRetentionStatus.Name = "cboOrdRetentionStatus"
        Me.cboOrdRetentionStatus.Size = New System.Drawing.Size(104, 21)
        Me.cboOrdRetentionStatus.TabIndex = 3
        '
        'chkShowSymbolColor
        '
        Me.chkShowSymbolColor.BackColor = System.Drawing.SystemColors.Control
        Me.chkShowSymbolColor.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkShowSymbolColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkShowSymbolColor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkShowSymbolColor.Location = New System.Drawing.Point(16, 320)
        Me.chkShowSymbolColor.Name = "chkShowSymbolColor"
        Me.chkShowSymbolColor.Size = New System.Drawing.Size(232, 16)
        Me.chkShowSymbolColor.SkipBackColorOverride = False
        Me.chkShowSymbolColor.SkipFontOverride = False
        Me.chkShowSymbolColor.SkipForeColorOverride = False
        Me.chkShowSymbolColor.TabIndex = 10
        Me.chkShowSymbolColor.Text = "Show Symbol Colored in MW if Net Change"
        Me.chkShowSymbolColor.UseVisualStyleBackColor = False
        '
        'tapConnectionSettings
        '
        Me.tapConnectionSettings.BackColor = System.Drawing.SystemColors.Control
        Me.tapConnectionSettings.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tapConnectionSettings.Controls.Add(Me.ctlConnectionSettings)
        Me.tapConnectionSettings.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tapConnectionSettings.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tapConnectionSettings.Location = New System.Drawing.Point(4, 56)
        Me.tapConnectionSettings.MyText = "Connection Settings   "
        Me.tapConnectionSettings.Name = "tapConnectionSettings"
        Me.tapConnectionSettings.ShowCloseButton = False
        Me.tapConnectionSettings.Size = New System.Drawing.Size(192, 40)
        Me.tapConnectionSettings.TabIndex = 5
        Me.tapConnectionSettings.Text = "Connection Settings   "
        '
        'ctlConnectionSettings
        '
        Me.ctlConnectionSettings.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.ctlConnectionSettings.Location = New System.Drawing.Point(72, 0)
        Me.ctlConnectionSettings.Name = "ctlConnectionSettings"
        Me.ctlConnectionSettings.Size = New System.Drawing.Size(456, 376)
        Me.ctlConnectionSettings.TabIndex = 0
        '
        'tapGeneral
        '
        Me.tapGeneral.BackColor = System.Drawing.SystemColors.Control
        Me.tapGeneral.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tapGeneral.Controls.Add(Me.lblCommDecimal)
        Me.tapGeneral.Controls.Add(Me.txtBSECOMMDecimal)
        Me.tapGeneral.Controls.Add(Me.chkDefaultOpenSearchpanelInBook)
        Me.tapGeneral.Controls.Add(Me.GroupBox3)
        Me.tapGeneral.Controls.Add(Me.chkSetfontcolouronly)
        Me.tapGeneral.Controls.Add(Me.lblListViewFontSelector)
        Me.tapGeneral.Controls.Add(Me.chkImprovePerformace)
        Me.tapGeneral.Controls.Add(Me.lblListViewFont)
        Me.tapGeneral.Controls.Add(Me.chkBlankBackOfficeId)
        Me.tapGeneral.Controls.Add(Me.txtDividentRate)
        Me.tapGeneral.Controls.Add(Me.txtIntrestRate)
        Me.tapGeneral.Controls.Add(Me.lblIntrestRate)
        Me.tapGeneral.Controls.Add(Me.lblDividentRate)
        Me.tapGeneral.Controls.Add(Me.lblUserCacheSize)
        Me.tapGeneral.Controls.Add(Me.txtUserCacheSize)
        Me.tapGeneral.Controls.Add(Me.lblUsersCache)
        Me.tapGeneral.Controls.Add(Me.ChkExchangeMessages)
        Me.tapGeneral.Controls.Add(Me.lblIndicesFont)
        Me.tapGeneral.Controls.Add(Me.lblIndicesFontSelector)
        Me.tapGeneral.Controls.Add(Me.chkExchangeTime)
        Me.tapGeneral.Controls.Add(Me.grpUserSearchSpeed)
        Me.tapGeneral.Controls.Add(Me.chkShowCancelAllBottonInOrderBook)
        Me.tapGeneral.Controls.Add(Me.chkResizeMainwindow)
        Me.tapGeneral.Controls.Add(Me.chkShowSquareOffButtons)
        Me.tapGeneral.Controls.Add(Me.chkLockBooks)
        Me.tapGeneral.Controls.Add(Me.lblCurrDecimal)
        Me.tapGeneral.Controls.Add(Me.txtHighlightedDecimal)
        Me.tapGeneral.Controls.Add(Me.GroupBox2)
        Me.tapGeneral.Controls.Add(Me.GroupBox1)
        Me.tapGeneral.Controls.Add(Me.chkSinglelinebroadcast)
        Me.tapGeneral.Controls.Add(Me.chkFloatingIndices)
        Me.tapGeneral.Controls.Add(Me.chkConfirmationPopups)
        Me.tapGeneral.Controls.Add(Me.chkShowFormBackColor)
        Me.tapGeneral.Controls.Add(Me.chkShowTabBackColor)
        Me.tapGeneral.Controls.Add(Me.chkShowButtonBackColor)
        Me.tapGeneral.Controls.Add(Me.chkShowMWHeader)
        Me.tapGeneral.Controls.Add(Me.txtAccountPrefix)
        Me.tapGeneral.Controls.Add(Me.chkAccountPrefix)
        Me.tapGeneral.Controls.Add(Me.chkDownloadClientMaster)
        Me.tapGeneral.Controls.Add(Me.chkShowDownloadScriptsWarningOnLogin)
        Me.tapGeneral.Controls.Add(Me.chkSaveWindowsLocationAndState)
        Me.tapGeneral.Controls.Add(Me.chkShowAdminPopUp)
        Me.tapGeneral.Controls.Add(Me.chkDoNotCloseMWonLock)
        Me.tapGeneral.Controls.Add(Me.chkRefreshBooksOnBroadcast)
        Me.tapGeneral.Controls.Add(Me.chkDisplaySelectedContractInAdd)
        Me.tapGeneral.Controls.Add(Me.chkDefaultColorForTime)
    End Sub

#End Region

End Class
