<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInstitutionalClients
    Inherits GUI.cmpForm

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.pnlSearch = New GUI.cmpPanel(Me.components)
        Me.lblTo = New GUI.cmpLabel(Me.components)
        Me.dtpToTradeTime = New System.Windows.Forms.DateTimePicker()
        Me.lblTrdTime = New GUI.cmpLabel(Me.components)
        Me.txtOrderNumber = New GUI.cmpTextbox(Me.components)
        Me.lblOrderNumber = New GUI.cmpLabel(Me.components)
        Me.pnlBookType = New GUI.cmpPanel(Me.components)
        Me.lblBookType = New GUI.cmpLabel(Me.components)
        Me.cboBookType = New GUI.cmpCombobox(Me.components)
        Me.pnlAllowTrades = New GUI.cmpPanel(Me.components)
        Me.CmpLabel1 = New GUI.cmpLabel(Me.components)
        Me.cboPermission = New GUI.cmpCombobox(Me.components)
        Me.ctlSearchControl = New SearchControl.SearchControl()
        Me.dtpTradeTime = New System.Windows.Forms.DateTimePicker()
        Me.pnlSearchResult = New GUI.cmpPanel(Me.components)
        Me.ctlInheritedList = New InheritedList.InheritedList()
        Me.pnlButtons = New GUI.cmpPanel(Me.components)
        Me.lblfrmname = New System.Windows.Forms.Label()
        Me.btnCancel = New GUI.cmpButton(Me.components)
        Me.btnSave = New GUI.cmpButton(Me.components)
        Me.btnDownloadTrades = New GUI.cmpButton(Me.components)
        Me.btnTransferSellPosition = New GUI.cmpButton(Me.components)
        Me.btnTransferBuyPosition = New GUI.cmpButton(Me.components)
        Me.btnDisAllowTrade = New GUI.cmpButton(Me.components)
        Me.btnAllowTrade = New GUI.cmpButton(Me.components)
        Me.cmdFind = New GUI.cmpButton(Me.components)
        Me.sbpValue = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sbpVWAP = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sbarTotalBuy = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sbarTotalBuyValue = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sbpBuyAvgPrc = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sbarTotalSell = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sbarTotalSellValue = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sbpSellAvgPrc = New System.Windows.Forms.ToolStripStatusLabel()
        Me.CmpLabel2 = New GUI.cmpLabel(Me.components)
        Me.cboApprove = New GUI.cmpCombobox(Me.components)
        Me.SaveDownLoadTrade = New System.Windows.Forms.SaveFileDialog()
        Me.pnlSearch.SuspendLayout()
        Me.pnlBookType.SuspendLayout()
        Me.pnlAllowTrades.SuspendLayout()
        Me.pnlSearchResult.SuspendLayout()
        Me.pnlButtons.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlSearch
        '
        Me.pnlSearch.AutoScroll = True
        Me.pnlSearch.Controls.Add(Me.lblTo)
        Me.pnlSearch.Controls.Add(Me.dtpToTradeTime)
        Me.pnlSearch.Controls.Add(Me.lblTrdTime)
        Me.pnlSearch.Controls.Add(Me.txtOrderNumber)
        Me.pnlSearch.Controls.Add(Me.lblOrderNumber)
        Me.pnlSearch.Controls.Add(Me.pnlBookType)
        Me.pnlSearch.Controls.Add(Me.pnlAllowTrades)
        Me.pnlSearch.Controls.Add(Me.ctlSearchControl)
        Me.pnlSearch.Controls.Add(Me.dtpTradeTime)
        Me.pnlSearch.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSearch.Location = New System.Drawing.Point(0, 0)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(245, 432)
        Me.pnlSearch.SkipBackColorOverride = True
        Me.pnlSearch.SkipForeColorOverride = False
        Me.pnlSearch.TabIndex = 0
        '
        'lblTo
        '
        Me.lblTo.AutoSize = True
        Me.lblTo.BackColor = System.Drawing.SystemColors.Control
        Me.lblTo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblTo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTo.Location = New System.Drawing.Point(7, 377)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.Size = New System.Drawing.Size(20, 13)
        Me.lblTo.SkipBackColorOverride = False
        Me.lblTo.SkipFontOverride = False
        Me.lblTo.SkipForeColorOverride = False
        Me.lblTo.TabIndex = 67
        Me.lblTo.Text = "To"
        '
        'dtpToTradeTime
        '
        Me.dtpToTradeTime.Checked = False
        Me.dtpToTradeTime.CustomFormat = "HH24:MM:SS"
        Me.dtpToTradeTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.dtpToTradeTime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtpToTradeTime.Location = New System.Drawing.Point(79, 377)
        Me.dtpToTradeTime.Name = "dtpToTradeTime"
        Me.dtpToTradeTime.ShowCheckBox = True
        Me.dtpToTradeTime.ShowUpDown = True
        Me.dtpToTradeTime.Size = New System.Drawing.Size(162, 20)
        Me.dtpToTradeTime.TabIndex = 66
        '
        'lblTrdTime
        '
        Me.lblTrdTime.AutoSize = True
        Me.lblTrdTime.BackColor = System.Drawing.SystemColors.Control
        Me.lblTrdTime.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTrdTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblTrdTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTrdTime.Location = New System.Drawing.Point(7, 353)
        Me.lblTrdTime.Name = "lblTrdTime"
        Me.lblTrdTime.Size = New System.Drawing.Size(30, 13)
        Me.lblTrdTime.SkipBackColorOverride = False
        Me.lblTrdTime.SkipFontOverride = False
        Me.lblTrdTime.SkipForeColorOverride = False
        Me.lblTrdTime.TabIndex = 65
        Me.lblTrdTime.Text = "From"
        '
        'txtOrderNumber
        '
        Me.txtOrderNumber.BackColor = System.Drawing.Color.White
        Me.txtOrderNumber.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOrderNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtOrderNumber.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtOrderNumber.Location = New System.Drawing.Point(79, 329)
        Me.txtOrderNumber.Name = "txtOrderNumber"
        Me.txtOrderNumber.Size = New System.Drawing.Size(161, 20)
        Me.txtOrderNumber.TabIndex = 63
        '
        'lblOrderNumber
        '
        Me.lblOrderNumber.AutoSize = True
        Me.lblOrderNumber.BackColor = System.Drawing.SystemColors.Control
        Me.lblOrderNumber.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOrderNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblOrderNumber.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOrderNumber.Location = New System.Drawing.Point(7, 329)
        Me.lblOrderNumber.Name = "lblOrderNumber"
        Me.lblOrderNumber.Size = New System.Drawing.Size(47, 13)
        Me.lblOrderNumber.SkipBackColorOverride = False
        Me.lblOrderNumber.SkipFontOverride = False
        Me.lblOrderNumber.SkipForeColorOverride = False
        Me.lblOrderNumber.TabIndex = 62
        Me.lblOrderNumber.Text = "Ord. No."
        '
        'pnlBookType
        '
        Me.pnlBookType.BackColor = System.Drawing.SystemColors.Control
        Me.pnlBookType.Controls.Add(Me.lblBookType)
        Me.pnlBookType.Controls.Add(Me.cboBookType)
        Me.pnlBookType.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlBookType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlBookType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlBookType.Location = New System.Drawing.Point(0, 301)
        Me.pnlBookType.Name = "pnlBookType"
        Me.pnlBookType.Size = New System.Drawing.Size(245, 26)
        Me.pnlBookType.SkipBackColorOverride = False
        Me.pnlBookType.SkipForeColorOverride = False
        Me.pnlBookType.TabIndex = 1
        '
        'lblBookType
        '
        Me.lblBookType.AutoSize = True
        Me.lblBookType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBookType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBookType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBookType.Location = New System.Drawing.Point(5, 3)
        Me.lblBookType.Name = "lblBookType"
        Me.lblBookType.Size = New System.Drawing.Size(56, 13)
        Me.lblBookType.SkipBackColorOverride = False
        Me.lblBookType.SkipFontOverride = False
        Me.lblBookType.SkipForeColorOverride = False
        Me.lblBookType.TabIndex = 61
        Me.lblBookType.Text = "BookType"
        '
        'cboBookType
        '
        Me.cboBookType.BackColor = System.Drawing.Color.White
        Me.cboBookType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBookType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboBookType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboBookType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboBookType.IS_ReadOnly = False
        Me.cboBookType.Location = New System.Drawing.Point(80, 1)
        Me.cboBookType.Name = "cboBookType"
        Me.cboBookType.Size = New System.Drawing.Size(161, 21)
        Me.cboBookType.TabIndex = 60
        '
        'pnlAllowTrades
        '
        Me.pnlAllowTrades.BackColor = System.Drawing.SystemColors.Control
        Me.pnlAllowTrades.Controls.Add(Me.CmpLabel1)
        Me.pnlAllowTrades.Controls.Add(Me.cboPermission)
        Me.pnlAllowTrades.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlAllowTrades.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlAllowTrades.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlAllowTrades.Location = New System.Drawing.Point(0, 275)
        Me.pnlAllowTrades.Name = "pnlAllowTrades"
        Me.pnlAllowTrades.Size = New System.Drawing.Size(245, 26)
        Me.pnlAllowTrades.SkipBackColorOverride = False
        Me.pnlAllowTrades.SkipForeColorOverride = False
        Me.pnlAllowTrades.TabIndex = 68
        '
        'CmpLabel1
        '
        Me.CmpLabel1.AutoSize = True
        Me.CmpLabel1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel1.Location = New System.Drawing.Point(7, 7)
        Me.CmpLabel1.Name = "CmpLabel1"
        Me.CmpLabel1.Size = New System.Drawing.Size(37, 13)
        Me.CmpLabel1.SkipBackColorOverride = False
        Me.CmpLabel1.SkipFontOverride = False
        Me.CmpLabel1.SkipForeColorOverride = False
        Me.CmpLabel1.TabIndex = 62
        Me.CmpLabel1.Text = "Status"
        '
        'cboPermission
        '
        Me.cboPermission.BackColor = System.Drawing.Color.White
        Me.cboPermission.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPermission.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboPermission.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboPermission.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboPermission.IS_ReadOnly = False
        Me.cboPermission.Items.AddRange(New Object() {"Pending Approval", "Approved", "Rejected"})
        Me.cboPermission.Location = New System.Drawing.Point(80, 2)
        Me.cboPermission.Name = "cboPermission"
        Me.cboPermission.Size = New System.Drawing.Size(161, 21)
        Me.cboPermission.TabIndex = 0
        '
        'ctlSearchControl
        '
        Me.ctlSearchControl.Account = ""
        Me.ctlSearchControl.Aggregate = False
        Me.ctlSearchControl.BackColor = System.Drawing.SystemColors.Control
        Me.ctlSearchControl.DisableBuyIntra = True
        Me.ctlSearchControl.DisableFields = True
        Me.ctlSearchControl.Dock = System.Windows.Forms.DockStyle.Top
        Me.ctlSearchControl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlSearchControl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlSearchControl.Group = True
        Me.ctlSearchControl.Individual = False
        Me.ctlSearchControl.Location = New System.Drawing.Point(0, 0)
        Me.ctlSearchControl.LoginDetails = Nothing
        Me.ctlSearchControl.Name = "ctlSearchControl"
        Me.ctlSearchControl.SelectedAccount = ""
        Me.ctlSearchControl.SelectedBuySell = "0"
        Me.ctlSearchControl.SelectedDisplayExpiryDate = ""
        Me.ctlSearchControl.SelectedDisplayStrikePrice = ""
        Me.ctlSearchControl.selectedExchange = ""
        Me.ctlSearchControl.SelectedExchangeId = "0"
        Me.ctlSearchControl.SelectedId = ""
        Me.ctlSearchControl.SelectedInstrumentName = ""
        Me.ctlSearchControl.selectedMarket = ""
        Me.ctlSearchControl.SelectedMarketId = "0"
        Me.ctlSearchControl.SelectedOptionType = ""
        Me.ctlSearchControl.selectedSegment = ""
        Me.ctlSearchControl.SelectedSegmentId = ""
        Me.ctlSearchControl.SelectedSeries = ""
        Me.ctlSearchControl.SelectedSymbol = ""
        Me.ctlSearchControl.ShowAccount = True
        Me.ctlSearchControl.ShowAggregate = False
        Me.ctlSearchControl.ShowBackOfficeNProfile = True
        Me.ctlSearchControl.ShowBuySell = True
        Me.ctlSearchControl.ShowExchange = True
        Me.ctlSearchControl.ShowExpiryDate = True
        Me.ctlSearchControl.ShowId = False
        Me.ctlSearchControl.ShowInstrumentType = True
        Me.ctlSearchControl.ShowIntraDay = True
        Me.ctlSearchControl.ShowIntraDayBuySell = False
        Me.ctlSearchControl.ShowOptionType = False
        Me.ctlSearchControl.ShowProfile = False
        Me.ctlSearchControl.ShowSegment = True
        Me.ctlSearchControl.ShowSeries = True
        Me.ctlSearchControl.ShowStrikePrice = True
        Me.ctlSearchControl.ShowSymbol = True
        Me.ctlSearchControl.ShowUserTypeSelection = False
        Me.ctlSearchControl.Size = New System.Drawing.Size(245, 275)
        Me.ctlSearchControl.SkipOverride = False
        Me.ctlSearchControl.TabIndex = 0
        '
        'dtpTradeTime
        '
        Me.dtpTradeTime.Checked = False
        Me.dtpTradeTime.CustomFormat = "HH24:MM:SS"
        Me.dtpTradeTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.dtpTradeTime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtpTradeTime.Location = New System.Drawing.Point(79, 353)
        Me.dtpTradeTime.Name = "dtpTradeTime"
        Me.dtpTradeTime.ShowCheckBox = True
        Me.dtpTradeTime.ShowUpDown = True
        Me.dtpTradeTime.Size = New System.Drawing.Size(162, 20)
        Me.dtpTradeTime.TabIndex = 64
        '
        'pnlSearchResult
        '
        Me.pnlSearchResult.Controls.Add(Me.ctlInheritedList)
        Me.pnlSearchResult.Controls.Add(Me.pnlButtons)
        Me.pnlSearchResult.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlSearchResult.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSearchResult.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSearchResult.Location = New System.Drawing.Point(245, 0)
        Me.pnlSearchResult.Name = "pnlSearchResult"
        Me.pnlSearchResult.Size = New System.Drawing.Size(783, 432)
        Me.pnlSearchResult.SkipBackColorOverride = True
        Me.pnlSearchResult.SkipForeColorOverride = False
        Me.pnlSearchResult.TabIndex = 10
        '
        'ctlInheritedList
        '
        Me.ctlInheritedList.AllowColumnReorder = True
        Me.ctlInheritedList.AllowTextFileSaveOption = False
        Me.ctlInheritedList.AutoAdjustSize = False
        Me.ctlInheritedList.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.ctlInheritedList.CheckBoxes = True
        Me.ctlInheritedList.ControlIndex = CType(1, Short)
        Me.ctlInheritedList.DisableRightClick = False
        Me.ctlInheritedList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlInheritedList.FetchNSaveToLDB = False
        Me.ctlInheritedList.ForeColor = System.Drawing.Color.Black
        Me.ctlInheritedList.FullRowSelect = True
        Me.ctlInheritedList.HideSelection = False
        Me.ctlInheritedList.Location = New System.Drawing.Point(0, 18)
        Me.ctlInheritedList.Name = "ctlInheritedList"
        Me.ctlInheritedList.RowIndexOfTotals = -1
        Me.ctlInheritedList.SaveCheckBoxColumn = False
        Me.ctlInheritedList.ScreenId = "0"
        Me.ctlInheritedList.ShowGetColumnsWidth = False
        Me.ctlInheritedList.ShowSaveSettings = True
        Me.ctlInheritedList.ShowSaveToTextFile = True
        Me.ctlInheritedList.ShowSelectColumns = True
        Me.ctlInheritedList.Size = New System.Drawing.Size(783, 414)
        Me.ctlInheritedList.stopFlicker = False
        Me.ctlInheritedList.TabIndex = 10
        Me.ctlInheritedList.Title = ""
        Me.ctlInheritedList.TotalIncluded = False
        Me.ctlInheritedList.UseCompatibleStateImageBehavior = False
        Me.ctlInheritedList.View = System.Windows.Forms.View.Details
        '
        'pnlButtons
        '
        Me.pnlButtons.BackColor = System.Drawing.SystemColors.Control
        Me.pnlButtons.Controls.Add(Me.lblfrmname)
        Me.pnlButtons.Controls.Add(Me.btnCancel)
        Me.pnlButtons.Controls.Add(Me.btnSave)
        Me.pnlButtons.Controls.Add(Me.btnDownloadTrades)
        Me.pnlButtons.Controls.Add(Me.btnTransferSellPosition)
        Me.pnlButtons.Controls.Add(Me.btnTransferBuyPosition)
        Me.pnlButtons.Controls.Add(Me.btnDisAllowTrade)
        Me.pnlButtons.Controls.Add(Me.btnAllowTrade)
        Me.pnlButtons.Controls.Add(Me.cmdFind)
        Me.pnlButtons.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlButtons.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlButtons.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlButtons.Location = New System.Drawing.Point(0, 0)
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.Size = New System.Drawing.Size(783, 18)
        Me.pnlButtons.SkipBackColorOverride = False
        Me.pnlButtons.SkipForeColorOverride = False
        Me.pnlButtons.TabIndex = 3
        '
        'lblfrmname
        '
        Me.lblfrmname.BackColor = System.Drawing.Color.Transparent
        Me.lblfrmname.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblfrmname.Location = New System.Drawing.Point(623, 0)
        Me.lblfrmname.Name = "lblfrmname"
        Me.lblfrmname.Size = New System.Drawing.Size(160, 18)
        Me.lblfrmname.TabIndex = 15
        Me.lblfrmname.Text = "Institutional Trade Book"
        Me.lblfrmname.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnCancel
        '
        Me.btnCancel.ChangeBackGroundImageAtRunTime = False
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCancel.Location = New System.Drawing.Point(706, 0)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.OverrideForeColor = False
        Me.btnCancel.Size = New System.Drawing.Size(65, 18)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "Close"
        '
        'btnSave
        '
        Me.btnSave.ChangeBackGroundImageAtRunTime = False
        Me.btnSave.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSave.Location = New System.Drawing.Point(641, 0)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.OverrideForeColor = False
        Me.btnSave.Size = New System.Drawing.Size(65, 18)
        Me.btnSave.TabIndex = 6
        Me.btnSave.Text = "Save"
        '
        'btnDownloadTrades
        '
        Me.btnDownloadTrades.ChangeBackGroundImageAtRunTime = False
        Me.btnDownloadTrades.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnDownloadTrades.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDownloadTrades.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnDownloadTrades.Location = New System.Drawing.Point(510, 0)
        Me.btnDownloadTrades.Name = "btnDownloadTrades"
        Me.btnDownloadTrades.OverrideForeColor = False
        Me.btnDownloadTrades.Size = New System.Drawing.Size(131, 18)
        Me.btnDownloadTrades.TabIndex = 20
        Me.btnDownloadTrades.Text = "DownloadTrades"
        '
        'btnTransferSellPosition
        '
        Me.btnTransferSellPosition.ChangeBackGroundImageAtRunTime = False
        Me.btnTransferSellPosition.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnTransferSellPosition.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnTransferSellPosition.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnTransferSellPosition.Location = New System.Drawing.Point(379, 0)
        Me.btnTransferSellPosition.Name = "btnTransferSellPosition"
        Me.btnTransferSellPosition.OverrideForeColor = False
        Me.btnTransferSellPosition.Size = New System.Drawing.Size(131, 18)
        Me.btnTransferSellPosition.TabIndex = 19
        Me.btnTransferSellPosition.Text = "Transfer &Sell Positions"
        Me.btnTransferSellPosition.Visible = False
        '
        'btnTransferBuyPosition
        '
        Me.btnTransferBuyPosition.ChangeBackGroundImageAtRunTime = False
        Me.btnTransferBuyPosition.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnTransferBuyPosition.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnTransferBuyPosition.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnTransferBuyPosition.Location = New System.Drawing.Point(248, 0)
        Me.btnTransferBuyPosition.Name = "btnTransferBuyPosition"
        Me.btnTransferBuyPosition.OverrideForeColor = False
        Me.btnTransferBuyPosition.Size = New System.Drawing.Size(131, 18)
        Me.btnTransferBuyPosition.TabIndex = 18
        Me.btnTransferBuyPosition.Text = "Transfer &Buy Positions"
        Me.btnTransferBuyPosition.Visible = False
        '
        'btnDisAllowTrade
        '
        Me.btnDisAllowTrade.ChangeBackGroundImageAtRunTime = False
        Me.btnDisAllowTrade.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnDisAllowTrade.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDisAllowTrade.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnDisAllowTrade.Location = New System.Drawing.Point(160, 0)
        Me.btnDisAllowTrade.Name = "btnDisAllowTrade"
        Me.btnDisAllowTrade.OverrideForeColor = False
        Me.btnDisAllowTrade.Size = New System.Drawing.Size(88, 18)
        Me.btnDisAllowTrade.TabIndex = 16
        Me.btnDisAllowTrade.Text = "Reject Trade"
        '
        'btnAllowTrade
        '
        Me.btnAllowTrade.ChangeBackGroundImageAtRunTime = False
        Me.btnAllowTrade.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnAllowTrade.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAllowTrade.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnAllowTrade.Location = New System.Drawing.Point(65, 0)
        Me.btnAllowTrade.Name = "btnAllowTrade"
        Me.btnAllowTrade.OverrideForeColor = False
        Me.btnAllowTrade.Size = New System.Drawing.Size(95, 18)
        Me.btnAllowTrade.TabIndex = 5
        Me.btnAllowTrade.Text = "Approve Trade"
        '
        'cmdFind
        '
        Me.cmdFind.ChangeBackGroundImageAtRunTime = False
        Me.cmdFind.Dock = System.Windows.Forms.DockStyle.Left
        Me.cmdFind.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdFind.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmdFind.Location = New System.Drawing.Point(0, 0)
        Me.cmdFind.Name = "cmdFind"
        Me.cmdFind.OverrideForeColor = False
        Me.cmdFind.Size = New System.Drawing.Size(65, 18)
        Me.cmdFind.TabIndex = 3
        Me.cmdFind.Text = "Refresh"
        '
        'sbpValue
        '
        Me.sbpValue.Name = "sbpValue"
        Me.sbpValue.Size = New System.Drawing.Size(90, 23)
        '
        'sbpVWAP
        '
        Me.sbpVWAP.Name = "sbpVWAP"
        Me.sbpVWAP.Size = New System.Drawing.Size(90, 23)
        '
        'sbarTotalBuy
        '
        Me.sbarTotalBuy.Name = "sbarTotalBuy"
        Me.sbarTotalBuy.Size = New System.Drawing.Size(90, 23)
        '
        'sbarTotalBuyValue
        '
        Me.sbarTotalBuyValue.Name = "sbarTotalBuyValue"
        Me.sbarTotalBuyValue.Size = New System.Drawing.Size(0, 23)
        '
        'sbpBuyAvgPrc
        '
        Me.sbpBuyAvgPrc.Name = "sbpBuyAvgPrc"
        Me.sbpBuyAvgPrc.Size = New System.Drawing.Size(90, 23)
        '
        'sbarTotalSell
        '
        Me.sbarTotalSell.Name = "sbarTotalSell"
        Me.sbarTotalSell.Size = New System.Drawing.Size(90, 23)
        '
        'sbarTotalSellValue
        '
        Me.sbarTotalSellValue.Name = "sbarTotalSellValue"
        Me.sbarTotalSellValue.Size = New System.Drawing.Size(0, 23)
        '
        'sbpSellAvgPrc
        '
        Me.sbpSellAvgPrc.Name = "sbpSellAvgPrc"
        Me.sbpSellAvgPrc.Size = New System.Drawing.Size(90, 23)
        '
        'CmpLabel2
        '
        Me.CmpLabel2.AutoSize = True
        Me.CmpLabel2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel2.Location = New System.Drawing.Point(5, 3)
        Me.CmpLabel2.Name = "CmpLabel2"
        Me.CmpLabel2.Size = New System.Drawing.Size(55, 16)
        Me.CmpLabel2.SkipBackColorOverride = False
        Me.CmpLabel2.SkipFontOverride = False
        Me.CmpLabel2.SkipForeColorOverride = False
        Me.CmpLabel2.TabIndex = 61
        Me.CmpLabel2.Text = "BookType"
        '
        'cboApprove
        '
        Me.cboApprove.BackColor = System.Drawing.Color.White
        Me.cboApprove.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboApprove.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboApprove.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.cboApprove.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboApprove.IS_ReadOnly = False
        Me.cboApprove.Location = New System.Drawing.Point(60, 0)
        Me.cboApprove.Name = "cboApprove"
        Me.cboApprove.Size = New System.Drawing.Size(129, 21)
        Me.cboApprove.TabIndex = 60
        '
        'frmInstitutionalClients
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1028, 454)
        Me.Controls.Add(Me.pnlSearchResult)
        Me.Controls.Add(Me.pnlSearch)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.IS_DockObjReq = True
        Me.IS_MWLinked = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MyText = "Institutional Trade Book"
        Me.Name = "frmInstitutionalClients"
        Me.ShowInTaskbar = False
        Me.Text = "Institutional Trade Book"
        Me.Controls.SetChildIndex(Me.pnlSearch, 0)
        Me.Controls.SetChildIndex(Me.pnlSearchResult, 0)
        Me.pnlSearch.ResumeLayout(False)
        Me.pnlSearch.PerformLayout()
        Me.pnlBookType.ResumeLayout(False)
        Me.pnlBookType.PerformLayout()
        Me.pnlAllowTrades.ResumeLayout(False)
        Me.pnlAllowTrades.PerformLayout()
        Me.pnlSearchResult.ResumeLayout(False)
        Me.pnlButtons.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents pnlSearch As GUI.cmpPanel
    Friend WithEvents ctlSearchControl As SearchControl.SearchControl
    Friend WithEvents pnlAllowTrades As GUI.cmpPanel
    Friend WithEvents cboBookType As GUI.cmpCombobox
    Friend WithEvents lblBookType As GUI.cmpLabel
    Friend WithEvents pnlBookType As GUI.cmpPanel
    Friend WithEvents pnlSearchResult As GUI.cmpPanel
    Friend WithEvents pnlButtons As GUI.cmpPanel
    Friend WithEvents btnCancel As GUI.cmpButton
    Friend WithEvents btnSave As GUI.cmpButton
    Friend WithEvents cmdFind As GUI.cmpButton
    Friend WithEvents ctlInheritedList As InheritedList.InheritedList
    Friend WithEvents lblfrmname As System.Windows.Forms.Label
    Friend WithEvents lblOrderNumber As GUI.cmpLabel
    Friend WithEvents txtOrderNumber As GUI.cmpTextbox
    Private WithEvents sbpValue As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents sbpVWAP As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents sbarTotalBuy As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents sbarTotalBuyValue As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents sbpBuyAvgPrc As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents sbarTotalSell As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents sbarTotalSellValue As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents sbpSellAvgPrc As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents dtpTradeTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblTrdTime As GUI.cmpLabel
    Friend WithEvents dtpToTradeTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnDisAllowTrade As GUI.cmpButton
    Friend WithEvents btnAllowTrade As GUI.cmpButton
    Friend WithEvents CmpLabel2 As GUI.cmpLabel
    Friend WithEvents lblTo As GUI.cmpLabel
    Friend WithEvents cboApprove As GUI.cmpCombobox
    Friend WithEvents CmpLabel1 As GUI.cmpLabel
    Friend WithEvents cboPermission As GUI.cmpCombobox
    Friend WithEvents btnTransferSellPosition As GUI.cmpButton
    Friend WithEvents btnTransferBuyPosition As GUI.cmpButton
    Friend WithEvents btnDownloadTrades As GUI.cmpButton
    Friend WithEvents SaveDownLoadTrade As System.Windows.Forms.SaveFileDialog
End Class
