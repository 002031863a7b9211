Partial Class frmUserSettings
    Inherits GUI.cmpForm

    Private Sub InitializeComponentPart4()
        '
        'chkShowTabBackColor
        '
        Me.chkShowTabBackColor.Location = New System.Drawing.Point(595, 126)
        Me.chkShowTabBackColor.Name = "chkShowTabBackColor"
        Me.chkShowTabBackColor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkShowTabBackColor.Size = New System.Drawing.Size(208, 26)
        Me.chkShowTabBackColor.SkipBackColorOverride = False
        Me.chkShowTabBackColor.SkipFontOverride = False
        Me.chkShowTabBackColor.SkipForeColorOverride = False
        Me.chkShowTabBackColor.TabIndex = 20
        Me.chkShowTabBackColor.Text = "Show Tab Back Color"
        Me.chkShowTabBackColor.UseVisualStyleBackColor = False
        Me.chkShowTabBackColor.Visible = False
        '
        'chkShowButtonBackColor
        '
        Me.chkShowButtonBackColor.BackColor = System.Drawing.SystemColors.Control
        Me.chkShowButtonBackColor.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkShowButtonBackColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkShowButtonBackColor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkShowButtonBackColor.Location = New System.Drawing.Point(595, 111)
        Me.chkShowButtonBackColor.Name = "chkShowButtonBackColor"
        Me.chkShowButtonBackColor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkShowButtonBackColor.Size = New System.Drawing.Size(208, 20)
        Me.chkShowButtonBackColor.SkipBackColorOverride = False
        Me.chkShowButtonBackColor.SkipFontOverride = False
        Me.chkShowButtonBackColor.SkipForeColorOverride = False
        Me.chkShowButtonBackColor.TabIndex = 19
        Me.chkShowButtonBackColor.Text = "Show Button Back Color"
        Me.chkShowButtonBackColor.UseVisualStyleBackColor = False
        Me.chkShowButtonBackColor.Visible = False
        '
        'chkShowMWHeader
        '
        Me.chkShowMWHeader.BackColor = System.Drawing.SystemColors.Control
        Me.chkShowMWHeader.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkShowMWHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkShowMWHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkShowMWHeader.Location = New System.Drawing.Point(591, 322)
        Me.chkShowMWHeader.Name = "chkShowMWHeader"
        Me.chkShowMWHeader.Size = New System.Drawing.Size(264, 25)
        Me.chkShowMWHeader.SkipBackColorOverride = False
        Me.chkShowMWHeader.SkipFontOverride = False
        Me.chkShowMWHeader.SkipForeColorOverride = False
        Me.chkShowMWHeader.TabIndex = 6
        Me.chkShowMWHeader.Text = "Show MarketWatch Header"
        Me.chkShowMWHeader.UseVisualStyleBackColor = False
        Me.chkShowMWHeader.Visible = False
        '
        'txtAccountPrefix
        '
        Me.txtAccountPrefix.BackColor = System.Drawing.Color.White
        Me.txtAccountPrefix.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAccountPrefix.Enabled = False
        Me.txtAccountPrefix.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtAccountPrefix.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtAccountPrefix.Location = New System.Drawing.Point(288, 62)
        Me.txtAccountPrefix.Name = "txtAccountPrefix"
        Me.txtAccountPrefix.Size = New System.Drawing.Size(39, 20)
        Me.txtAccountPrefix.TabIndex = 3
        Me.txtAccountPrefix.Visible = False
        '
        'chkAccountPrefix
        '
        Me.chkAccountPrefix.BackColor = System.Drawing.SystemColors.Control
        Me.chkAccountPrefix.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkAccountPrefix.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkAccountPrefix.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAccountPrefix.Location = New System.Drawing.Point(10, 62)
        Me.chkAccountPrefix.Name = "chkAccountPrefix"
        Me.chkAccountPrefix.Size = New System.Drawing.Size(264, 21)
        Me.chkAccountPrefix.SkipBackColorOverride = False
        Me.chkAccountPrefix.SkipFontOverride = False
        Me.chkAccountPrefix.SkipForeColorOverride = False
        Me.chkAccountPrefix.TabIndex = 2
        Me.chkAccountPrefix.Text = "Use Account Prefix"
        Me.chkAccountPrefix.UseVisualStyleBackColor = False
        '
        'chkDownloadClientMaster
        '
        Me.chkDownloadClientMaster.BackColor = System.Drawing.SystemColors.Control
        Me.chkDownloadClientMaster.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkDownloadClientMaster.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkDownloadClientMaster.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDownloadClientMaster.Location = New System.Drawing.Point(589, 66)
        Me.chkDownloadClientMaster.Name = "chkDownloadClientMaster"
        Me.chkDownloadClientMaster.Size = New System.Drawing.Size(264, 26)
        Me.chkDownloadClientMaster.SkipBackColorOverride = False
        Me.chkDownloadClientMaster.SkipFontOverride = False
        Me.chkDownloadClientMaster.SkipForeColorOverride = False
        Me.chkDownloadClientMaster.TabIndex = 1
        Me.chkDownloadClientMaster.Text = "Auto Download Client Master on Login"
        Me.chkDownloadClientMaster.UseVisualStyleBackColor = False
        Me.chkDownloadClientMaster.Visible = False
        '
        'chkRefreshBooksOnBroadcast
        '
        Me.chkRefreshBooksOnBroadcast.BackColor = System.Drawing.SystemColors.Control
        Me.chkRefreshBooksOnBroadcast.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkRefreshBooksOnBroadcast.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkRefreshBooksOnBroadcast.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkRefreshBooksOnBroadcast.Location = New System.Drawing.Point(10, -1)
        Me.chkRefreshBooksOnBroadcast.Name = "chkRefreshBooksOnBroadcast"
        Me.chkRefreshBooksOnBroadcast.Size = New System.Drawing.Size(264, 27)
        Me.chkRefreshBooksOnBroadcast.SkipBackColorOverride = False
        Me.chkRefreshBooksOnBroadcast.SkipFontOverride = False
        Me.chkRefreshBooksOnBroadcast.SkipForeColorOverride = False
        Me.chkRefreshBooksOnBroadcast.TabIndex = 10
        Me.chkRefreshBooksOnBroadcast.Text = "Auto Refresh Order/Trade/Net Books"
        Me.chkRefreshBooksOnBroadcast.UseVisualStyleBackColor = False
        '
        'chkDisplaySelectedContractInAdd
        '
        Me.chkDisplaySelectedContractInAdd.BackColor = System.Drawing.SystemColors.Control
        Me.chkDisplaySelectedContractInAdd.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkDisplaySelectedContractInAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkDisplaySelectedContractInAdd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDisplaySelectedContractInAdd.Location = New System.Drawing.Point(10, 272)
        Me.chkDisplaySelectedContractInAdd.Name = "chkDisplaySelectedContractInAdd"
        Me.chkDisplaySelectedContractInAdd.Size = New System.Drawing.Size(264, 26)
        Me.chkDisplaySelectedContractInAdd.SkipBackColorOverride = False
        Me.chkDisplaySelectedContractInAdd.SkipFontOverride = False
        Me.chkDisplaySelectedContractInAdd.SkipForeColorOverride = False
        Me.chkDisplaySelectedContractInAdd.TabIndex = 9
        Me.chkDisplaySelectedContractInAdd.Text = "Display Selected Contract while Adding"
        Me.chkDisplaySelectedContractInAdd.UseVisualStyleBackColor = False
        '
        'chkDefaultColorForTime
        '
        Me.chkDefaultColorForTime.BackColor = System.Drawing.SystemColors.Control
        Me.chkDefaultColorForTime.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkDefaultColorForTime.Checked = True
        Me.chkDefaultColorForTime.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDefaultColorForTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkDefaultColorForTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDefaultColorForTime.Location = New System.Drawing.Point(595, 161)
        Me.chkDefaultColorForTime.Name = "chkDefaultColorForTime"
        Me.chkDefaultColorForTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDefaultColorForTime.Size = New System.Drawing.Size(208, 26)
        Me.chkDefaultColorForTime.SkipBackColorOverride = False
        Me.chkDefaultColorForTime.SkipFontOverride = False
        Me.chkDefaultColorForTime.SkipForeColorOverride = False
        Me.chkDefaultColorForTime.TabIndex = 22
        Me.chkDefaultColorForTime.Text = "Default Color for Time in Status Bar"
        Me.chkDefaultColorForTime.UseVisualStyleBackColor = False
        Me.chkDefaultColorForTime.Visible = False
        '
        'chkShowMWTitleBar
        '
        Me.chkShowMWTitleBar.BackColor = System.Drawing.SystemColors.Control
        Me.chkShowMWTitleBar.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkShowMWTitleBar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkShowMWTitleBar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkShowMWTitleBar.Location = New System.Drawing.Point(591, 306)
        Me.chkShowMWTitleBar.Name = "chkShowMWTitleBar"
        Me.chkShowMWTitleBar.Size = New System.Drawing.Size(264, 23)
        Me.chkShowMWTitleBar.SkipBackColorOverride = False
        Me.chkShowMWTitleBar.SkipFontOverride = False
        Me.chkShowMWTitleBar.SkipForeColorOverride = False
        Me.chkShowMWTitleBar.TabIndex = 7
        Me.chkShowMWTitleBar.Text = "Show MarketWatch TitleBar"
        Me.chkShowMWTitleBar.UseVisualStyleBackColor = False
        Me.chkShowMWTitleBar.Visible = False
        '
        'chkRefreshMTM
        '
        Me.chkRefreshMTM.BackColor = System.Drawing.SystemColors.Control
        Me.chkRefreshMTM.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkRefreshMTM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkRefreshMTM.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkRefreshMTM.Location = New System.Drawing.Point(10, 165)
        Me.chkRefreshMTM.Name = "chkRefreshMTM"
        Me.chkRefreshMTM.Size = New System.Drawing.Size(264, 18)
        Me.chkRefreshMTM.SkipBackColorOverride = False
        Me.chkRefreshMTM.SkipFontOverride = False
        Me.chkRefreshMTM.SkipForeColorOverride = False
        Me.chkRefreshMTM.TabIndex = 11
        Me.chkRefreshMTM.Text = "Auto Refresh MTM in NetPosition"
        Me.chkRefreshMTM.UseVisualStyleBackColor = False
        '
        'chkOnlineMTM
        '
        Me.chkOnlineMTM.BackColor = System.Drawing.SystemColors.Control
        Me.chkOnlineMTM.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkOnlineMTM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkOnlineMTM.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkOnlineMTM.Location = New System.Drawing.Point(10, 146)
        Me.chkOnlineMTM.Name = "chkOnlineMTM"
        Me.chkOnlineMTM.Size = New System.Drawing.Size(264, 18)
        Me.chkOnlineMTM.SkipBackColorOverride = False
        Me.chkOnlineMTM.SkipFontOverride = False
        Me.chkOnlineMTM.SkipForeColorOverride = False
        Me.chkOnlineMTM.TabIndex = 12
        Me.chkOnlineMTM.Text = "Show Online MTM  in ToolBar"
        Me.chkOnlineMTM.UseVisualStyleBackColor = False
        Me.chkOnlineMTM.Visible = False
        '
        'tapMBPColor
        '
        Me.tapMBPColor.BackColor = System.Drawing.SystemColors.Control
        Me.tapMBPColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tapMBPColor.Controls.Add(Me.chkHideGridLines)
        Me.tapMBPColor.Controls.Add(Me.grpMBPForeColor)
        Me.tapMBPColor.Controls.Add(Me.chkMBPConsise)
        Me.tapMBPColor.Controls.Add(Me.grpMBPBakColor)
        Me.tapMBPColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tapMBPColor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tapMBPColor.Location = New System.Drawing.Point(4, 82)
        Me.tapMBPColor.MyText = "MBP Colour Settings.   "
        Me.tapMBPColor.Name = "tapMBPColor"
        Me.tapMBPColor.ShowCloseButton = False
        Me.tapMBPColor.Size = New System.Drawing.Size(192, 14)
        Me.tapMBPColor.TabIndex = 4
        Me.tapMBPColor.Text = "MBP Colour Settings.   "
        '
        'chkHideGridLines
        '
        Me.chkHideGridLines.BackColor = System.Drawing.SystemColors.Control
        Me.chkHideGridLines.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkHideGridLines.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkHideGridLines.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkHideGridLines.Location = New System.Drawing.Point(80, 184)
        Me.chkHideGridLines.Name = "chkHideGridLines"
        Me.chkHideGridLines.Size = New System.Drawing.Size(216, 16)
        Me.chkHideGridLines.SkipBackColorOverride = False
        Me.chkHideGridLines.SkipFontOverride = False
        Me.chkHideGridLines.SkipForeColorOverride = False
        Me.chkHideGridLines.TabIndex = 35
        Me.chkHideGridLines.Text = "Hide Headers"
        Me.chkHideGridLines.UseVisualStyleBackColor = False
        '
        'grpMBPForeColor
        '
        Me.grpMBPForeColor.BackColor = System.Drawing.SystemColors.Control
        Me.grpMBPForeColor.Controls.Add(Me.lblMBPBuy)
        Me.grpMBPForeColor.Controls.Add(Me.lblBuyForeColor)
        Me.grpMBPForeColor.Controls.Add(Me.lblSellForeColor)
        Me.grpMBPForeColor.Controls.Add(Me.lblMBPSell)
        Me.grpMBPForeColor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpMBPForeColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpMBPForeColor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpMBPForeColor.Location = New System.Drawing.Point(8, 20)
        Me.grpMBPForeColor.Name = "grpMBPForeColor"
        Me.grpMBPForeColor.Size = New System.Drawing.Size(568, 68)
        Me.grpMBPForeColor.SkipBackColorOverride = False
        Me.grpMBPForeColor.SkipFontOverride = False
        Me.grpMBPForeColor.SkipForeColorOverride = False
        Me.grpMBPForeColor.TabIndex = 33
        Me.grpMBPForeColor.TabStop = False
        Me.grpMBPForeColor.Text = "Fore Colour"
        '
        'lblMBPBuy
        '
        Me.lblMBPBuy.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.lblMBPBuy.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMBPBuy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMBPBuy.Location = New System.Drawing.Point(272, 10)
        Me.lblMBPBuy.Name = "lblMBPBuy"
        Me.lblMBPBuy.Size = New System.Drawing.Size(40, 20)
        Me.lblMBPBuy.TabIndex = 26
        Me.lblMBPBuy.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblBuyForeColor
        '
        Me.lblBuyForeColor.AutoSize = True
        Me.lblBuyForeColor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBuyForeColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBuyForeColor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBuyForeColor.Location = New System.Drawing.Point(72, 16)
        Me.lblBuyForeColor.Name = "lblBuyForeColor"
        Me.lblBuyForeColor.Size = New System.Drawing.Size(85, 13)
        Me.lblBuyForeColor.SkipBackColorOverride = False
        Me.lblBuyForeColor.SkipFontOverride = False
        Me.lblBuyForeColor.SkipForeColorOverride = False
        Me.lblBuyForeColor.TabIndex = 24
        Me.lblBuyForeColor.Text = "Buy Fore  Colour"
        Me.lblBuyForeColor.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSellForeColor
        '
        Me.lblSellForeColor.AutoSize = True
        Me.lblSellForeColor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSellForeColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSellForeColor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSellForeColor.Location = New System.Drawing.Point(72, 40)
        Me.lblSellForeColor.Name = "lblSellForeColor"
        Me.lblSellForeColor.Size = New System.Drawing.Size(81, 13)
        Me.lblSellForeColor.SkipBackColorOverride = False
        Me.lblSellForeColor.SkipFontOverride = False
        Me.lblSellForeColor.SkipForeColorOverride = False
        Me.lblSellForeColor.TabIndex = 27
        Me.lblSellForeColor.Text = "Sell Fore Colour"
        Me.lblSellForeColor.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMBPSell
        '
        Me.lblMBPSell.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.lblMBPSell.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMBPSell.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMBPSell.Location = New System.Drawing.Point(272, 36)
        Me.lblMBPSell.Name = "lblMBPSell"
        Me.lblMBPSell.Size = New System.Drawing.Size(40, 20)
        Me.lblMBPSell.TabIndex = 28
        Me.lblMBPSell.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grpMBPBakColor
        '
        Me.grpMBPBakColor.BackColor = System.Drawing.SystemColors.Control
        Me.grpMBPBakColor.Controls.Add(Me.lblMBPSellBack)
        Me.grpMBPBakColor.Controls.Add(Me.lblBuyBackColor)
        Me.grpMBPBakColor.Controls.Add(Me.lblMBPBuyBack)
        Me.grpMBPBakColor.Controls.Add(Me.lblSellColor)
        Me.grpMBPBakColor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpMBPBakColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpMBPBakColor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpMBPBakColor.Location = New System.Drawing.Point(8, 87)
        Me.grpMBPBakColor.Name = "grpMBPBakColor"
        Me.grpMBPBakColor.Size = New System.Drawing.Size(568, 65)
        Me.grpMBPBakColor.SkipBackColorOverride = False
        Me.grpMBPBakColor.SkipFontOverride = False
        Me.grpMBPBakColor.SkipForeColorOverride = False
        Me.grpMBPBakColor.TabIndex = 34
        Me.grpMBPBakColor.TabStop = False
        Me.grpMBPBakColor.Text = "Back Colour"
        '
        'lblMBPSellBack
        '
        Me.lblMBPSellBack.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.lblMBPSellBack.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMBPSellBack.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMBPSellBack.Location = New System.Drawing.Point(272, 34)
        Me.lblMBPSellBack.Name = "lblMBPSellBack"
        Me.lblMBPSellBack.Size = New System.Drawing.Size(40, 20)
        Me.lblMBPSellBack.TabIndex = 29
        Me.lblMBPSellBack.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblBuyBackColor
        '
        Me.lblBuyBackColor.AutoSize = True
        Me.lblBuyBackColor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBuyBackColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBuyBackColor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBuyBackColor.Location = New System.Drawing.Point(72, 10)
        Me.lblBuyBackColor.Name = "lblBuyBackColor"
        Me.lblBuyBackColor.Size = New System.Drawing.Size(121, 13)
        Me.lblBuyBackColor.SkipBackColorOverride = False
        Me.lblBuyBackColor.SkipFontOverride = False
        Me.lblBuyBackColor.SkipForeColorOverride = False
        Me.lblBuyBackColor.TabIndex = 25
        Me.lblBuyBackColor.Text = "Buy BackGround Colour"
        Me.lblBuyBackColor.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMBPBuyBack
        '
        Me.lblMBPBuyBack.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.lblMBPBuyBack.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMBPBuyBack.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMBPBuyBack.Location = New System.Drawing.Point(272, 10)
        Me.lblMBPBuyBack.Name = "lblMBPBuyBack"
        Me.lblMBPBuyBack.Size = New System.Drawing.Size(40, 20)
        Me.lblMBPBuyBack.TabIndex = 31
        Me.lblMBPBuyBack.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSellColor
        '
        Me.lblSellColor.AutoSize = True
        Me.lblSellColor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSellColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSellColor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSellColor.Location = New System.Drawing.Point(72, 36)
        Me.lblSellColor.Name = "lblSellColor"
        Me.lblSellColor.Size = New System.Drawing.Size(120, 13)
        Me.lblSellColor.SkipBackColorOverride = False
        Me.lblSellColor.SkipFontOverride = False
        Me.lblSellColor.SkipForeColorOverride = False
        Me.lblSellColor.TabIndex = 30
        Me.lblSellColor.Text = "Sell BackGround Colour"
        Me.lblSellColor.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tapMWColorSettings
        '
        Me.tapMWColorSettings.BackColor = System.Drawing.SystemColors.Control
        Me.tapMWColorSettings.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tapMWColorSettings.Controls.Add(Me.btnApplyDefaults)
        Me.tapMWColorSettings.Controls.Add(Me.grpMarketWatchTicks)
        Me.tapMWColorSettings.Controls.Add(Me.grpDownColor)
        Me.tapMWColorSettings.Controls.Add(Me.grpNoChange)
        Me.tapMWColorSettings.Controls.Add(Me.grpUpColors)
        Me.tapMWColorSettings.Controls.Add(Me.grpGridBackground)
        Me.tapMWColorSettings.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tapMWColorSettings.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tapMWColorSettings.Location = New System.Drawing.Point(4, 108)
        Me.tapMWColorSettings.MyText = "M. W. Colour Settings   "
        Me.tapMWColorSettings.Name = "tapMWColorSettings"
        Me.tapMWColorSettings.ShowCloseButton = False
        Me.tapMWColorSettings.Size = New System.Drawing.Size(192, 0)
        Me.tapMWColorSettings.TabIndex = 6
        Me.tapMWColorSettings.Text = "M. W. Colour Settings   "
        '
        'btnApplyDefaults
        '
        Me.btnApplyDefaults.ChangeBackGroundImageAtRunTime = False
        Me.btnApplyDefaults.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnApplyDefaults.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnApplyDefaults.Location = New System.Drawing.Point(432, 328)
        Me.btnApplyDefaults.Name = "btnApplyDefaults"
        Me.btnApplyDefaults.OverrideForeColor = False
        Me.btnApplyDefaults.Size = New System.Drawing.Size(68, 24)
        Me.btnApplyDefaults.TabIndex = 9
        Me.btnApplyDefaults.Text = "&Defaults"
        '
        'grpMarketWatchTicks
        '
        Me.grpMarketWatchTicks.BackColor = System.Drawing.SystemColors.Control
        Me.grpMarketWatchTicks.Controls.Add(Me.radMWFontColorOnly)
        Me.grpMarketWatchTicks.Controls.Add(Me.radMWBackGroundColor)
        Me.grpMarketWatchTicks.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpMarketWatchTicks.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpMarketWatchTicks.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpMarketWatchTicks.Location = New System.Drawing.Point(1, 320)
        Me.grpMarketWatchTicks.Name = "grpMarketWatchTicks"
        Me.grpMarketWatchTicks.Size = New System.Drawing.Size(422, 40)
        Me.grpMarketWatchTicks.SkipBackColorOverride = False
        Me.grpMarketWatchTicks.SkipFontOverride = False
        Me.grpMarketWatchTicks.SkipForeColorOverride = False
        Me.grpMarketWatchTicks.TabIndex = 8
        Me.grpMarketWatchTicks.TabStop = False
        Me.grpMarketWatchTicks.Text = "MarketWatchTicks"
        '
        'radMWFontColorOnly
        '
        Me.radMWFontColorOnly.BackColor = System.Drawing.SystemColors.Control
        Me.radMWFontColorOnly.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.radMWFontColorOnly.ForeColor = System.Drawing.SystemColors.ControlText
        Me.radMWFontColorOnly.Location = New System.Drawing.Point(216, 16)
        Me.radMWFontColorOnly.Name = "radMWFontColorOnly"
        Me.radMWFontColorOnly.Size = New System.Drawing.Size(112, 16)
        Me.radMWFontColorOnly.SkipBackColorOverride = False
        Me.radMWFontColorOnly.SkipFontOverride = False
        Me.radMWFontColorOnly.SkipForeColorOverride = False
        Me.radMWFontColorOnly.TabIndex = 1
        Me.radMWFontColorOnly.Text = "Font Colour Only"
        Me.radMWFontColorOnly.UseVisualStyleBackColor = False
        '
        'radMWBackGroundColor
        '
        Me.radMWBackGroundColor.BackColor = System.Drawing.SystemColors.Control
        Me.radMWBackGroundColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.radMWBackGroundColor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.radMWBackGroundColor.Location = New System.Drawing.Point(4, 16)
        Me.radMWBackGroundColor.Name = "radMWBackGroundColor"
        Me.radMWBackGroundColor.Size = New System.Drawing.Size(112, 16)
        Me.radMWBackGroundColor.SkipBackColorOverride = False
        Me.radMWBackGroundColor.SkipFontOverride = False
        Me.radMWBackGroundColor.SkipForeColorOverride = False
        Me.radMWBackGroundColor.TabIndex = 0
        Me.radMWBackGroundColor.Text = "Fill Back Colour"
        Me.radMWBackGroundColor.UseVisualStyleBackColor = False
        '
        'grpDownColor
        '
        Me.grpDownColor.BackColor = System.Drawing.SystemColors.Control
        Me.grpDownColor.Controls.Add(Me.lblDownFill)
        Me.grpDownColor.Controls.Add(Me.lblDown_Font_FontColor)
        Me.grpDownColor.Controls.Add(Me.lblTitleDownOnlyFont)
        Me.grpDownColor.Controls.Add(Me.lblTitleDownFill)
        Me.grpDownColor.Controls.Add(Me.lblDown_Fill_ForeColor)
        Me.grpDownColor.Controls.Add(Me.lblDown_Fill_BackColor)
        Me.grpDownColor.Controls.Add(Me.Label5)
        Me.grpDownColor.Controls.Add(Me.Label6)
        Me.grpDownColor.Controls.Add(Me.lblDownOnlyFont)
        Me.grpDownColor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpDownColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpDownColor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpDownColor.Location = New System.Drawing.Point(1, 240)
        Me.grpDownColor.Name = "grpDownColor"
        Me.grpDownColor.Size = New System.Drawing.Size(422, 80)
        Me.grpDownColor.SkipBackColorOverride = False
        Me.grpDownColor.SkipFontOverride = False
        Me.grpDownColor.SkipForeColorOverride = False
        Me.grpDownColor.TabIndex = 4
        Me.grpDownColor.TabStop = False
        Me.grpDownColor.Text = "Down Colours"
        '
        'lblDownFill
        '
        Me.lblDownFill.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.lblDownFill.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDownFill.Location = New System.Drawing.Point(120, 32)
        Me.lblDownFill.Name = "lblDownFill"
        Me.lblDownFill.Size = New System.Drawing.Size(96, 20)
        Me.lblDownFill.TabIndex = 7
        Me.lblDownFill.Text = "Preview"
        Me.lblDownFill.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDown_Font_FontColor
        '
        Me.lblDown_Font_FontColor.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.lblDown_Font_FontColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDown_Font_FontColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDown_Font_FontColor.Location = New System.Drawing.Point(272, 32)
        Me.lblDown_Font_FontColor.Name = "lblDown_Font_FontColor"
        Me.lblDown_Font_FontColor.Size = New System.Drawing.Size(40, 20)
        Me.lblDown_Font_FontColor.TabIndex = 5
        Me.lblDown_Font_FontColor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitleDownOnlyFont
        '
        Me.lblTitleDownOnlyFont.AutoSize = True
        Me.lblTitleDownOnlyFont.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTitleDownOnlyFont.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTitleDownOnlyFont.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblTitleDownOnlyFont.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTitleDownOnlyFont.Location = New System.Drawing.Point(216, 11)
        Me.lblTitleDownOnlyFont.Name = "lblTitleDownOnlyFont"
        Me.lblTitleDownOnlyFont.Size = New System.Drawing.Size(54, 15)
        Me.lblTitleDownOnlyFont.SkipBackColorOverride = False
        Me.lblTitleDownOnlyFont.SkipFontOverride = False
        Me.lblTitleDownOnlyFont.SkipForeColorOverride = False
        Me.lblTitleDownOnlyFont.TabIndex = 6
        Me.lblTitleDownOnlyFont.Text = "Only Font"
        Me.lblTitleDownOnlyFont.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitleDownFill
        '
        Me.lblTitleDownFill.AutoSize = True
        Me.lblTitleDownFill.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTitleDownFill.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTitleDownFill.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblTitleDownFill.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTitleDownFill.Location = New System.Drawing.Point(64, 12)
        Me.lblTitleDownFill.Name = "lblTitleDownFill"
        Me.lblTitleDownFill.Size = New System.Drawing.Size(47, 15)
        Me.lblTitleDownFill.SkipBackColorOverride = False
        Me.lblTitleDownFill.SkipFontOverride = False
        Me.lblTitleDownFill.SkipForeColorOverride = False
        Me.lblTitleDownFill.TabIndex = 4
        Me.lblTitleDownFill.Text = "Fill Style"
        Me.lblTitleDownFill.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDown_Fill_ForeColor
        '
        Me.lblDown_Fill_ForeColor.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.lblDown_Fill_ForeColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDown_Fill_ForeColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDown_Fill_ForeColor.Location = New System.Drawing.Point(64, 56)
        Me.lblDown_Fill_ForeColor.Name = "lblDown_Fill_ForeColor"
        Me.lblDown_Fill_ForeColor.Size = New System.Drawing.Size(40, 20)
        Me.lblDown_Fill_ForeColor.TabIndex = 1
        Me.lblDown_Fill_ForeColor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDown_Fill_BackColor
        '
        Me.lblDown_Fill_BackColor.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.lblDown_Fill_BackColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDown_Fill_BackColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDown_Fill_BackColor.Location = New System.Drawing.Point(64, 32)
        Me.lblDown_Fill_BackColor.Name = "lblDown_Fill_BackColor"
        Me.lblDown_Fill_BackColor.Size = New System.Drawing.Size(40, 20)
        Me.lblDown_Fill_BackColor.TabIndex = 0
        Me.lblDown_Fill_BackColor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(2, 32)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(62, 13)
        Me.Label5.SkipBackColorOverride = False
        Me.Label5.SkipFontOverride = False
        Me.Label5.SkipForeColorOverride = False
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "BackColour"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(2, 56)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(58, 13)
        Me.Label6.SkipBackColorOverride = False
        Me.Label6.SkipFontOverride = False
        Me.Label6.SkipForeColorOverride = False
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "ForeColour"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDownOnlyFont
        '
        Me.lblDownOnlyFont.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.lblDownOnlyFont.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDownOnlyFont.Location = New System.Drawing.Point(320, 32)
        Me.lblDownOnlyFont.Name = "lblDownOnlyFont"
        Me.lblDownOnlyFont.Size = New System.Drawing.Size(95, 20)
        Me.lblDownOnlyFont.TabIndex = 9
        Me.lblDownOnlyFont.Text = "Preview"
        Me.lblDownOnlyFont.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grpNoChange
        '
        Me.grpNoChange.BackColor = System.Drawing.SystemColors.Control
        Me.grpNoChange.Controls.Add(Me.lblNoChangeFill)
        Me.grpNoChange.Controls.Add(Me.lblNoChange_Font_FontColor)
        Me.grpNoChange.Controls.Add(Me.lblTitleNoChangeOnlyFont)
        Me.grpNoChange.Controls.Add(Me.lblTitleNoChangeFill)
        Me.grpNoChange.Controls.Add(Me.lblNoChange_Fill_ForeColor)
        Me.grpNoChange.Controls.Add(Me.lblNoChange_Fill_BackColor)
        Me.grpNoChange.Controls.Add(Me.Label7)
        Me.grpNoChange.Controls.Add(Me.Label8)
        Me.grpNoChange.Controls.Add(Me.lblNoChangeOnlyFont)
        Me.grpNoChange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpNoChange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpNoChange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpNoChange.Location = New System.Drawing.Point(1, 160)
        Me.grpNoChange.Name = "grpNoChange"
        Me.grpNoChange.Size = New System.Drawing.Size(422, 80)
        Me.grpNoChange.SkipBackColorOverride = False
        Me.grpNoChange.SkipFontOverride = False
        Me.grpNoChange.SkipForeColorOverride = False
        Me.grpNoChange.TabIndex = 3
        Me.grpNoChange.TabStop = False
        Me.grpNoChange.Text = "No Change"
        '
        'lblNoChangeFill
        '
        Me.lblNoChangeFill.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.lblNoChangeFill.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNoChangeFill.Location = New System.Drawing.Point(112, 32)
        Me.lblNoChangeFill.Name = "lblNoChangeFill"
        Me.lblNoChangeFill.Size = New System.Drawing.Size(96, 20)
        Me.lblNoChangeFill.TabIndex = 7
        Me.lblNoChangeFill.Text = "Preview"
        Me.lblNoChangeFill.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblNoChange_Font_FontColor
        '
        Me.lblNoChange_Font_FontColor.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.lblNoChange_Font_FontColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNoChange_Font_FontColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNoChange_Font_FontColor.Location = New System.Drawing.Point(272, 32)
        Me.lblNoChange_Font_FontColor.Name = "lblNoChange_Font_FontColor"
        Me.lblNoChange_Font_FontColor.Size = New System.Drawing.Size(40, 20)
        Me.lblNoChange_Font_FontColor.TabIndex = 5
        Me.lblNoChange_Font_FontColor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitleNoChangeOnlyFont
        '
        Me.lblTitleNoChangeOnlyFont.AutoSize = True
        Me.lblTitleNoChangeOnlyFont.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTitleNoChangeOnlyFont.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTitleNoChangeOnlyFont.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblTitleNoChangeOnlyFont.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTitleNoChangeOnlyFont.Location = New System.Drawing.Point(216, 9)
        Me.lblTitleNoChangeOnlyFont.Name = "lblTitleNoChangeOnlyFont"
        Me.lblTitleNoChangeOnlyFont.Size = New System.Drawing.Size(54, 15)
        Me.lblTitleNoChangeOnlyFont.SkipBackColorOverride = False
        Me.lblTitleNoChangeOnlyFont.SkipFontOverride = False
        Me.lblTitleNoChangeOnlyFont.SkipForeColorOverride = False
        Me.lblTitleNoChangeOnlyFont.TabIndex = 6
        Me.lblTitleNoChangeOnlyFont.Text = "Only Font"
        Me.lblTitleNoChangeOnlyFont.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitleNoChangeFill
        '
        Me.lblTitleNoChangeFill.AutoSize = True
        Me.lblTitleNoChangeFill.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTitleNoChangeFill.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTitleNoChangeFill.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblTitleNoChangeFill.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTitleNoChangeFill.Location = New System.Drawing.Point(64, 9)
        Me.lblTitleNoChangeFill.Name = "lblTitleNoChangeFill"
        Me.lblTitleNoChangeFill.Size = New System.Drawing.Size(47, 15)
        Me.lblTitleNoChangeFill.SkipBackColorOverride = False
        Me.lblTitleNoChangeFill.SkipFontOverride = False
        Me.lblTitleNoChangeFill.SkipForeColorOverride = False
        Me.lblTitleNoChangeFill.TabIndex = 4
        Me.lblTitleNoChangeFill.Text = "Fill Style"
        Me.lblTitleNoChangeFill.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblNoChange_Fill_ForeColor
        '
        Me.lblNoChange_Fill_ForeColor.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.lblNoChange_Fill_ForeColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNoChange_Fill_ForeColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNoChange_Fill_ForeColor.Location = New System.Drawing.Point(64, 56)
        Me.lblNoChange_Fill_ForeColor.Name = "lblNoChange_Fill_ForeColor"
        Me.lblNoChange_Fill_ForeColor.Size = New System.Drawing.Size(40, 20)
        Me.lblNoChange_Fill_ForeColor.TabIndex = 1
        Me.lblNoChange_Fill_ForeColor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblNoChange_Fill_BackColor
        '
        Me.lblNoChange_Fill_BackColor.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.lblNoChange_Fill_BackColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNoChange_Fill_BackColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNoChange_Fill_BackColor.Location = New System.Drawing.Point(64, 32)
        Me.lblNoChange_Fill_BackColor.Name = "lblNoChange_Fill_BackColor"
        Me.lblNoChange_Fill_BackColor.Size = New System.Drawing.Size(40, 20)
        Me.lblNoChange_Fill_BackColor.TabIndex = 0
        Me.lblNoChange_Fill_BackColor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(4, 56)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(58, 13)
        Me.Label7.SkipBackColorOverride = False
        Me.Label7.SkipFontOverride = False
        Me.Label7.SkipForeColorOverride = False
        Me.Label7.TabIndex = 7
        Me.Label7.Text = "ForeColour"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(4, 32)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(62, 13)
        Me.Label8.SkipBackColorOverride = False
        Me.Label8.SkipFontOverride = False
        Me.Label8.SkipForeColorOverride = False
        Me.Label8.TabIndex = 6
        Me.Label8.Text = "BackColour"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblNoChangeOnlyFont
        '
        Me.lblNoChangeOnlyFont.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.lblNoChangeOnlyFont.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNoChangeOnlyFont.Location = New System.Drawing.Point(320, 32)
        Me.lblNoChangeOnlyFont.Name = "lblNoChangeOnlyFont"
        Me.lblNoChangeOnlyFont.Size = New System.Drawing.Size(96, 20)
        Me.lblNoChangeOnlyFont.TabIndex = 9
        Me.lblNoChangeOnlyFont.Text = "Preview"
        Me.lblNoChangeOnlyFont.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grpUpColors
        '
        Me.grpUpColors.BackColor = System.Drawing.SystemColors.Control
        Me.grpUpColors.Controls.Add(Me.lblUpOnlyFont)
        Me.grpUpColors.Controls.Add(Me.lblUpFill)
        Me.grpUpColors.Controls.Add(Me.lblUp_Font_FontColor)
        Me.grpUpColors.Controls.Add(Me.lblTitleUpOnlyFont)
        Me.grpUpColors.Controls.Add(Me.lblTitleUpFill)
        Me.grpUpColors.Controls.Add(Me.lblUp_Fill_ForeColor)
        Me.grpUpColors.Controls.Add(Me.lblUp_Fill_BackColor)
        Me.grpUpColors.Controls.Add(Me.Label3)
        Me.grpUpColors.Controls.Add(Me.Label4)
        Me.grpUpColors.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    End Sub

End Class
