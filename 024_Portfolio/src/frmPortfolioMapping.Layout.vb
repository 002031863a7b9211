Imports System.Threading
Imports CommonDialog
Imports InheritedList
Imports GUI

Partial Public Class frmPortfolioMapping
    Inherits cmpForm

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.pnlPortfolio1 = New System.Windows.Forms.Panel
        Me.txtClientCode = New GUI.cmpTextbox(Me.components)
        Me.lblClientCode = New GUI.cmpLabel(Me.components)
        Me.cboChoice = New GUI.cmpCombobox(Me.components)
        Me.btnSell = New GUI.cmpButton(Me.components)
        Me.btnBuy = New GUI.cmpButton(Me.components)
        Me.txtTotal1 = New GUI.cmpTextbox(Me.components)
        Me.lblTotal1 = New GUI.cmpLabel(Me.components)
        Me.btnChangActualLot1 = New GUI.cmpButton(Me.components)
        Me.TxtActulLot1 = New GUI.cmpTextbox(Me.components)
        Me.ChangWeightAge1 = New GUI.cmpButton(Me.components)
        Me.txtWeightage1 = New GUI.cmpTextbox(Me.components)
        Me.lstPortfolio1 = New InheritedList.InheritedList
        Me.pnlPortfolio2 = New System.Windows.Forms.Panel
        Me.txtTotal2 = New GUI.cmpTextbox(Me.components)
        Me.lblTotal2 = New GUI.cmpLabel(Me.components)
        Me.btnChangActualLot2 = New GUI.cmpButton(Me.components)
        Me.TxtActulLot2 = New GUI.cmpTextbox(Me.components)
        Me.ChangWeightAge2 = New GUI.cmpButton(Me.components)
        Me.txtWeightage2 = New GUI.cmpTextbox(Me.components)
        Me.lstPortfolio2 = New InheritedList.InheritedList
        Me.tmrFatchPrice = New System.Windows.Forms.Timer(Me.components)
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.chkFatch = New System.Windows.Forms.CheckBox
        Me.txtShort = New GUI.cmpTextbox(Me.components)
        Me.lblIndex = New GUI.cmpLabel(Me.components)
        Me.lblQtyMsg = New GUI.cmpLabel(Me.components)
        Me.lblStocks = New GUI.cmpLabel(Me.components)
        Me.lblDiff = New GUI.cmpLabel(Me.components)
        Me.lblAmtDiff = New GUI.cmpLabel(Me.components)
        Me.txtDiff = New GUI.cmpTextbox(Me.components)
        Me.btnFetchPortfolioDetails = New GUI.cmpButton(Me.components)
        Me.cboPortfolios1 = New GUI.cmpCombobox(Me.components)
        Me.cboPortfolios2 = New GUI.cmpCombobox(Me.components)
        Me.btnCalculate = New GUI.cmpButton(Me.components)
        Me.lblPrice = New GUI.cmpLabel(Me.components)
        Me.lblQuantity = New GUI.cmpLabel(Me.components)
        Me.txtQuantity = New GUI.cmpTextbox(Me.components)
        Me.txtAmount = New GUI.cmpTextbox(Me.components)
        Me.btnFatchPrices = New GUI.cmpButton(Me.components)
        Me.txtTotalAmtDiff = New GUI.cmpTextbox(Me.components)
        Me.lblCalQtyVal = New GUI.cmpLabel(Me.components)
        Me.lblFutPriceVal = New GUI.cmpLabel(Me.components)
        Me.lblCashPriceVal = New GUI.cmpLabel(Me.components)
        Me.lblCalQty = New GUI.cmpLabel(Me.components)
        Me.lblFutPrice = New GUI.cmpLabel(Me.components)
        Me.lblCashPrice = New GUI.cmpLabel(Me.components)
        Me.grpLTP = New GUI.cmpGroupBox(Me.components)
        Me.grpBestBuy = New GUI.cmpGroupBox(Me.components)
        Me.lblBestBuyCashPrice = New GUI.cmpLabel(Me.components)
        Me.lblBestBuyPriceVal = New GUI.cmpLabel(Me.components)
        Me.lblBestBuyPrice = New GUI.cmpLabel(Me.components)
        Me.lblBestBuyCashPriceVal = New GUI.cmpLabel(Me.components)
        Me.lblBestBuyCalQty = New GUI.cmpLabel(Me.components)
        Me.grpBestSell = New GUI.cmpGroupBox(Me.components)
        Me.lblBestSellCashPrice = New GUI.cmpLabel(Me.components)
        Me.lblBestSellPriceVal = New GUI.cmpLabel(Me.components)
        Me.lblBestSellPrice = New GUI.cmpLabel(Me.components)
        Me.lblBestSellCashPriceVal = New GUI.cmpLabel(Me.components)
        Me.lblBestSellCalQty = New GUI.cmpLabel(Me.components)
        Me.pnlCalculatedPrice = New GUI.cmpPanel(Me.components)
        Me.lblBestSellCalQtyVal = New GUI.cmpLabel(Me.components)
        Me.lblBestBuyCalQtyVal = New GUI.cmpLabel(Me.components)
        Me.pnlPortfolio1.SuspendLayout()
        Me.pnlPortfolio2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.grpLTP.SuspendLayout()
        Me.grpBestBuy.SuspendLayout()
        Me.grpBestSell.SuspendLayout()
        Me.pnlCalculatedPrice.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlPortfolio1
        '
        Me.pnlPortfolio1.Anchor = ((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right)
        Me.pnlPortfolio1.Controls.Add(Me.txtClientCode)
        Me.pnlPortfolio1.Controls.Add(Me.lblClientCode)
        Me.pnlPortfolio1.Controls.Add(Me.cboChoice)
        Me.pnlPortfolio1.Controls.Add(Me.btnSell)
        Me.pnlPortfolio1.Controls.Add(Me.btnBuy)
        Me.pnlPortfolio1.Controls.Add(Me.txtTotal1)
        Me.pnlPortfolio1.Controls.Add(Me.lblTotal1)
        Me.pnlPortfolio1.Controls.Add(Me.btnChangActualLot1)
        Me.pnlPortfolio1.Controls.Add(Me.TxtActulLot1)
        Me.pnlPortfolio1.Controls.Add(Me.ChangWeightAge1)
        Me.pnlPortfolio1.Controls.Add(Me.txtWeightage1)
        Me.pnlPortfolio1.Controls.Add(Me.lstPortfolio1)
        Me.pnlPortfolio1.Location = New System.Drawing.Point(0, 160)
        Me.pnlPortfolio1.Name = "pnlPortfolio1"
        Me.pnlPortfolio1.Size = New System.Drawing.Size(704, 152)
        Me.pnlPortfolio1.TabIndex = 16
        '
        'txtClientCode
        '
        Me.txtClientCode.BackColor = System.Drawing.Color.White
        Me.txtClientCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtClientCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtClientCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtClientCode.Location = New System.Drawing.Point(537, 125)
        Me.txtClientCode.Name = "txtClientCode"
        Me.txtClientCode.Size = New System.Drawing.Size(56, 20)
        Me.txtClientCode.TabIndex = 10
        Me.txtClientCode.Text = ""
        '
        'lblClientCode
        '
        Me.lblClientCode.AutoSize = True
        Me.lblClientCode.BackColor = System.Drawing.SystemColors.Control
        Me.lblClientCode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblClientCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblClientCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblClientCode.Location = New System.Drawing.Point(479, 127)
        Me.lblClientCode.Name = "lblClientCode"
        Me.lblClientCode.Size = New System.Drawing.Size(60, 16)
        Me.lblClientCode.SkipBackColorOverride = False
        Me.lblClientCode.SkipFontOverride = False
        Me.lblClientCode.SkipForeColorOverride = False
        Me.lblClientCode.TabIndex = 12
        Me.lblClientCode.Text = "ClientCode"
        '
        'cboChoice
        '
        Me.cboChoice.BackColor = System.Drawing.Color.White
        Me.cboChoice.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboChoice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboChoice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboChoice.Items.AddRange(New Object() {"MBP", "SELRANEX", "LTP"})
        Me.cboChoice.Location = New System.Drawing.Point(424, 125)
        Me.cboChoice.Name = "cboChoice"
        Me.cboChoice.Size = New System.Drawing.Size(56, 21)
        Me.cboChoice.TabIndex = 7
        '
        'btnSell
        '
        Me.btnSell.ChangeBackGroundImageAtRunTime = False
        Me.btnSell.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSell.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSell.Location = New System.Drawing.Point(648, 125)
        Me.btnSell.Name = "btnSell"
        Me.btnSell.OverrideForeColor = False
        Me.btnSell.Size = New System.Drawing.Size(40, 20)
        Me.btnSell.TabIndex = 9
        Me.btnSell.Text = "&Sell"
        '
        'btnBuy
        '
        Me.btnBuy.ChangeBackGroundImageAtRunTime = False
        Me.btnBuy.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnBuy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnBuy.Location = New System.Drawing.Point(600, 125)
        Me.btnBuy.Name = "btnBuy"
        Me.btnBuy.OverrideForeColor = False
        Me.btnBuy.Size = New System.Drawing.Size(40, 20)
        Me.btnBuy.TabIndex = 8
        Me.btnBuy.Text = "&Buy"
        '
        'txtTotal1
        '
        Me.txtTotal1.BackColor = System.Drawing.Color.White
        Me.txtTotal1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTotal1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtTotal1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTotal1.Location = New System.Drawing.Point(328, 125)
        Me.txtTotal1.Name = "txtTotal1"
        Me.txtTotal1.Size = New System.Drawing.Size(89, 20)
        Me.txtTotal1.TabIndex = 6
        Me.txtTotal1.Text = ""
        '
        'lblTotal1
        '
        Me.lblTotal1.AutoSize = True
        Me.lblTotal1.BackColor = System.Drawing.SystemColors.Control
        Me.lblTotal1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTotal1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblTotal1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTotal1.Location = New System.Drawing.Point(296, 127)
        Me.lblTotal1.Name = "lblTotal1"
        Me.lblTotal1.Size = New System.Drawing.Size(29, 16)
        Me.lblTotal1.SkipBackColorOverride = False
        Me.lblTotal1.SkipFontOverride = False
        Me.lblTotal1.SkipForeColorOverride = False
        Me.lblTotal1.TabIndex = 5
        Me.lblTotal1.Text = "Total"
        '
        'btnChangActualLot1
        '
        Me.btnChangActualLot1.ChangeBackGroundImageAtRunTime = False
        Me.btnChangActualLot1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnChangActualLot1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnChangActualLot1.Location = New System.Drawing.Point(144, 125)
        Me.btnChangActualLot1.Name = "btnChangActualLot1"
        Me.btnChangActualLot1.OverrideForeColor = False
        Me.btnChangActualLot1.Size = New System.Drawing.Size(104, 20)
        Me.btnChangActualLot1.TabIndex = 3
        Me.btnChangActualLot1.Text = "Change &Act Lot"
        '
        'TxtActulLot1
        '
        Me.TxtActulLot1.BackColor = System.Drawing.Color.White
        Me.TxtActulLot1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtActulLot1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TxtActulLot1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TxtActulLot1.Location = New System.Drawing.Point(256, 125)
        Me.TxtActulLot1.Name = "TxtActulLot1"
        Me.TxtActulLot1.Size = New System.Drawing.Size(32, 20)
        Me.TxtActulLot1.TabIndex = 4
        Me.TxtActulLot1.Text = ""
        '
        'ChangWeightAge1
        '
        Me.ChangWeightAge1.ChangeBackGroundImageAtRunTime = False
        Me.ChangWeightAge1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ChangWeightAge1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.ChangWeightAge1.Location = New System.Drawing.Point(8, 125)
        Me.ChangWeightAge1.Name = "ChangWeightAge1"
        Me.ChangWeightAge1.OverrideForeColor = False
        Me.ChangWeightAge1.Size = New System.Drawing.Size(88, 20)
        Me.ChangWeightAge1.TabIndex = 1
        Me.ChangWeightAge1.Text = "Change &Wght"
        '
        'txtWeightage1
        '
        Me.txtWeightage1.BackColor = System.Drawing.Color.White
        Me.txtWeightage1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtWeightage1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtWeightage1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtWeightage1.Location = New System.Drawing.Point(104, 125)
        Me.txtWeightage1.Name = "txtWeightage1"
        Me.txtWeightage1.Size = New System.Drawing.Size(32, 20)
        Me.txtWeightage1.TabIndex = 2
        Me.txtWeightage1.Text = ""
        '
        'lstPortfolio1
        '
        Me.lstPortfolio1.AllowColumnReorder = True
        Me.lstPortfolio1.AllowTextFileSaveOption = False
        Me.lstPortfolio1.Anchor = ((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right)
        Me.lstPortfolio1.AutoAdjustSize = False
        Me.lstPortfolio1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lstPortfolio1.ControlIndex = CType(1, Short)
        Me.lstPortfolio1.DisableRightClick = False
        Me.lstPortfolio1.FetchNSaveToLDB = False
        Me.lstPortfolio1.ForeColor = System.Drawing.Color.Black
        Me.lstPortfolio1.FullRowSelect = True
        Me.lstPortfolio1.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lstPortfolio1.HideSelection = False
        Me.lstPortfolio1.Location = New System.Drawing.Point(8, 0)
        Me.lstPortfolio1.MultiSelect = False
        Me.lstPortfolio1.Name = "lstPortfolio1"
        Me.lstPortfolio1.SaveCheckBoxColumn = False
        Me.lstPortfolio1.ScreenId = Nothing
        Me.lstPortfolio1.ShowGetColumnsWidth = False
        Me.lstPortfolio1.ShowSaveSettings = True
        Me.lstPortfolio1.ShowSaveToTextFile = True
        Me.lstPortfolio1.ShowSelectColumns = True
        Me.lstPortfolio1.Size = New System.Drawing.Size(688, 120)
        Me.lstPortfolio1.TabIndex = 0
        Me.lstPortfolio1.Title = ""
        Me.lstPortfolio1.TotalIncluded = False
        Me.lstPortfolio1.View = System.Windows.Forms.View.Details
        '
        'pnlPortfolio2
        '
        Me.pnlPortfolio2.Anchor = ((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right
        Me.pnlPortfolio2.Controls.Add(Me.txtTotal2)
        Me.pnlPortfolio2.Controls.Add(Me.lblTotal2)
        Me.pnlPortfolio2.Controls.Add(Me.btnChangActualLot2)
        Me.pnlPortfolio2.Controls.Add(Me.TxtActulLot2)
        Me.pnlPortfolio2.Controls.Add(Me.ChangWeightAge2)
        Me.pnlPortfolio2.Controls.Add(Me.txtWeightage2)
        Me.pnlPortfolio2.Controls.Add(Me.lstPortfolio2)
        Me.pnlPortfolio2.Location = New System.Drawing.Point(0, 315)
        Me.pnlPortfolio2.Name = "pnlPortfolio2"
        Me.pnlPortfolio2.Size = New System.Drawing.Size(704, 151)
        Me.pnlPortfolio2.TabIndex = 0
        '
        'txtTotal2
        '
        Me.txtTotal2.BackColor = System.Drawing.Color.White
        Me.txtTotal2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTotal2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtTotal2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTotal2.Location = New System.Drawing.Point(384, 110)
        Me.txtTotal2.Name = "txtTotal2"
        Me.txtTotal2.Size = New System.Drawing.Size(89, 20)
        Me.txtTotal2.TabIndex = 6
        Me.txtTotal2.Text = ""
        '
        'lblTotal2
        '
        Me.lblTotal2.AutoSize = True
        Me.lblTotal2.BackColor = System.Drawing.SystemColors.Control
        Me.lblTotal2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTotal2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblTotal2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTotal2.Location = New System.Drawing.Point(352, 112)
        Me.lblTotal2.Name = "lblTotal2"
        Me.lblTotal2.Size = New System.Drawing.Size(29, 16)
        Me.lblTotal2.SkipBackColorOverride = False
        Me.lblTotal2.SkipFontOverride = False
        Me.lblTotal2.SkipForeColorOverride = False
        Me.lblTotal2.TabIndex = 5
        Me.lblTotal2.Text = "Total"
        '
        'btnChangActualLot2
        '
        Me.btnChangActualLot2.ChangeBackGroundImageAtRunTime = False
        Me.btnChangActualLot2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnChangActualLot2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnChangActualLot2.Location = New System.Drawing.Point(176, 109)
        Me.btnChangActualLot2.Name = "btnChangActualLot2"
        Me.btnChangActualLot2.OverrideForeColor = False
        Me.btnChangActualLot2.Size = New System.Drawing.Size(120, 20)
        Me.btnChangActualLot2.TabIndex = 3
        Me.btnChangActualLot2.Text = "Change Act &Lot"
        '
        'TxtActulLot2
        '
        Me.TxtActulLot2.BackColor = System.Drawing.Color.White
        Me.TxtActulLot2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtActulLot2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TxtActulLot2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TxtActulLot2.Location = New System.Drawing.Point(304, 109)
        Me.TxtActulLot2.Name = "TxtActulLot2"
        Me.TxtActulLot2.Size = New System.Drawing.Size(40, 20)
        Me.TxtActulLot2.TabIndex = 4
        Me.TxtActulLot2.Text = ""
        '
        'ChangWeightAge2
        '
        Me.ChangWeightAge2.ChangeBackGroundImageAtRunTime = False
        Me.ChangWeightAge2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ChangWeightAge2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.ChangWeightAge2.Location = New System.Drawing.Point(8, 109)
        Me.ChangWeightAge2.Name = "ChangWeightAge2"
        Me.ChangWeightAge2.OverrideForeColor = False
        Me.ChangWeightAge2.Size = New System.Drawing.Size(120, 20)
        Me.ChangWeightAge2.TabIndex = 1
        Me.ChangWeightAge2.Text = "&Change Wght"
        '
        'txtWeightage2
        '
        Me.txtWeightage2.BackColor = System.Drawing.Color.White
        Me.txtWeightage2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtWeightage2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtWeightage2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtWeightage2.Location = New System.Drawing.Point(136, 111)
        Me.txtWeightage2.Name = "txtWeightage2"
        Me.txtWeightage2.Size = New System.Drawing.Size(32, 20)
        Me.txtWeightage2.TabIndex = 2
        Me.txtWeightage2.Text = ""
        '
        'lstPortfolio2
        '
        Me.lstPortfolio2.AllowColumnReorder = True
        Me.lstPortfolio2.AllowTextFileSaveOption = False
        Me.lstPortfolio2.Anchor = ((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right)
        Me.lstPortfolio2.AutoAdjustSize = False
        Me.lstPortfolio2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lstPortfolio2.ControlIndex = CType(1, Short)
        Me.lstPortfolio2.DisableRightClick = False
        Me.lstPortfolio2.FetchNSaveToLDB = False
        Me.lstPortfolio2.ForeColor = System.Drawing.Color.Black
        Me.lstPortfolio2.FullRowSelect = True
        Me.lstPortfolio2.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lstPortfolio2.HideSelection = False
        Me.lstPortfolio2.Location = New System.Drawing.Point(0, 0)
        Me.lstPortfolio2.MultiSelect = False
        Me.lstPortfolio2.Name = "lstPortfolio2"
        Me.lstPortfolio2.SaveCheckBoxColumn = False
        Me.lstPortfolio2.ScreenId = Nothing
        Me.lstPortfolio2.ShowGetColumnsWidth = False
        Me.lstPortfolio2.ShowSaveSettings = True
        Me.lstPortfolio2.ShowSaveToTextFile = True
        Me.lstPortfolio2.ShowSelectColumns = True
        Me.lstPortfolio2.Size = New System.Drawing.Size(696, 104)
        Me.lstPortfolio2.TabIndex = 0
        Me.lstPortfolio2.Title = ""
        Me.lstPortfolio2.TotalIncluded = False
        Me.lstPortfolio2.View = System.Windows.Forms.View.Details
        '
        'tmrFatchPrice
        '
        Me.tmrFatchPrice.Interval = 5
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.chkFatch)
        Me.Panel3.Controls.Add(Me.txtShort)
        Me.Panel3.Controls.Add(Me.lblIndex)
        Me.Panel3.Controls.Add(Me.lblQtyMsg)
        Me.Panel3.Controls.Add(Me.lblStocks)
        Me.Panel3.Controls.Add(Me.lblDiff)
        Me.Panel3.Controls.Add(Me.lblAmtDiff)
        Me.Panel3.Controls.Add(Me.txtDiff)
        Me.Panel3.Controls.Add(Me.btnFetchPortfolioDetails)
        Me.Panel3.Controls.Add(Me.cboPortfolios1)
        Me.Panel3.Controls.Add(Me.cboPortfolios2)
        Me.Panel3.Controls.Add(Me.btnCalculate)
        Me.Panel3.Controls.Add(Me.lblPrice)
        Me.Panel3.Controls.Add(Me.lblQuantity)
        Me.Panel3.Controls.Add(Me.txtQuantity)
        Me.Panel3.Controls.Add(Me.txtAmount)
        Me.Panel3.Controls.Add(Me.btnFatchPrices)
        Me.Panel3.Controls.Add(Me.txtTotalAmtDiff)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(704, 82)
        Me.Panel3.TabIndex = 34
        '
        'chkFatch
        '
        Me.chkFatch.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkFatch.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkFatch.Location = New System.Drawing.Point(120, 58)
        Me.chkFatch.Name = "chkFatch"
        Me.chkFatch.Size = New System.Drawing.Size(40, 20)
        Me.chkFatch.TabIndex = 7
        Me.chkFatch.Text = "&Start"
        '
        'txtShort
        '
        Me.txtShort.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtShort.BackColor = System.Drawing.Color.White
        Me.txtShort.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtShort.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtShort.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtShort.Location = New System.Drawing.Point(168, 58)
        Me.txtShort.Name = "txtShort"
        Me.txtShort.Size = New System.Drawing.Size(24, 20)
        Me.txtShort.TabIndex = 8
        Me.txtShort.Text = "5"
        '
        'lblIndex
        '
        Me.lblIndex.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblIndex.AutoSize = True
        Me.lblIndex.BackColor = System.Drawing.SystemColors.Control
        Me.lblIndex.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblIndex.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblIndex.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblIndex.Location = New System.Drawing.Point(16, 5)
        Me.lblIndex.Name = "lblIndex"
        Me.lblIndex.Size = New System.Drawing.Size(32, 16)
        Me.lblIndex.SkipBackColorOverride = False
        Me.lblIndex.SkipFontOverride = False
        Me.lblIndex.SkipForeColorOverride = False
        Me.lblIndex.TabIndex = 44
        Me.lblIndex.Text = "Index"
        '
        'lblQtyMsg
        '
        Me.lblQtyMsg.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblQtyMsg.AutoSize = True
        Me.lblQtyMsg.BackColor = System.Drawing.SystemColors.Control
        Me.lblQtyMsg.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblQtyMsg.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblQtyMsg.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblQtyMsg.Location = New System.Drawing.Point(8, 60)
        Me.lblQtyMsg.Name = "lblQtyMsg"
        Me.lblQtyMsg.Size = New System.Drawing.Size(110, 16)
        Me.lblQtyMsg.SkipBackColorOverride = False
        Me.lblQtyMsg.SkipFontOverride = False
        Me.lblQtyMsg.SkipForeColorOverride = False
        Me.lblQtyMsg.TabIndex = 43
        Me.lblQtyMsg.Text = "(1 Qty = Selranex Lot 100)"
        '
        'lblStocks
        '
        Me.lblStocks.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblStocks.AutoSize = True
        Me.lblStocks.BackColor = System.Drawing.SystemColors.Control
        Me.lblStocks.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblStocks.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblStocks.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStocks.Location = New System.Drawing.Point(209, 5)
        Me.lblStocks.Name = "lblStocks"
        Me.lblStocks.Size = New System.Drawing.Size(38, 16)
        Me.lblStocks.SkipBackColorOverride = False
        Me.lblStocks.SkipFontOverride = False
        Me.lblStocks.SkipForeColorOverride = False
        Me.lblStocks.TabIndex = 42
        Me.lblStocks.Text = "Stocks"
        '
        'lblDiff
        '
        Me.lblDiff.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblDiff.AutoSize = True
        Me.lblDiff.BackColor = System.Drawing.SystemColors.Control
        Me.lblDiff.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDiff.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblDiff.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDiff.Location = New System.Drawing.Point(352, 61)
        Me.lblDiff.Name = "lblDiff"
        Me.lblDiff.Size = New System.Drawing.Size(33, 16)
        Me.lblDiff.SkipBackColorOverride = False
        Me.lblDiff.SkipFontOverride = False
        Me.lblDiff.SkipForeColorOverride = False
        Me.lblDiff.TabIndex = 41
        Me.lblDiff.Text = "HV %"
        '
        'lblAmtDiff
        '
        Me.lblAmtDiff.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblAmtDiff.AutoSize = True
        Me.lblAmtDiff.BackColor = System.Drawing.SystemColors.Control
        Me.lblAmtDiff.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblAmtDiff.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblAmtDiff.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAmtDiff.Location = New System.Drawing.Point(200, 61)
        Me.lblAmtDiff.Name = "lblAmtDiff"
        Me.lblAmtDiff.Size = New System.Drawing.Size(43, 16)
        Me.lblAmtDiff.SkipBackColorOverride = False
        Me.lblAmtDiff.SkipFontOverride = False
        Me.lblAmtDiff.SkipForeColorOverride = False
        Me.lblAmtDiff.TabIndex = 40
        Me.lblAmtDiff.Text = "HV Amt"
        '
        'txtDiff
        '
        Me.txtDiff.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtDiff.BackColor = System.Drawing.Color.White
        Me.txtDiff.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDiff.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtDiff.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtDiff.Location = New System.Drawing.Point(392, 58)
        Me.txtDiff.Name = "txtDiff"
        Me.txtDiff.ReadOnly = True
        Me.txtDiff.Size = New System.Drawing.Size(89, 20)
        Me.txtDiff.TabIndex = 10
        Me.txtDiff.Text = ""
        '
        'btnFetchPortfolioDetails
        '
        Me.btnFetchPortfolioDetails.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnFetchPortfolioDetails.ChangeBackGroundImageAtRunTime = False
        Me.btnFetchPortfolioDetails.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnFetchPortfolioDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnFetchPortfolioDetails.Location = New System.Drawing.Point(440, 5)
        Me.btnFetchPortfolioDetails.Name = "btnFetchPortfolioDetails"
        Me.btnFetchPortfolioDetails.OverrideForeColor = False
        Me.btnFetchPortfolioDetails.Size = New System.Drawing.Size(80, 20)
        Me.btnFetchPortfolioDetails.TabIndex = 2
        Me.btnFetchPortfolioDetails.Text = "&Get Details"
        '
        'cboPortfolios1
        '
        Me.cboPortfolios1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cboPortfolios1.BackColor = System.Drawing.Color.White
        Me.cboPortfolios1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPortfolios1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboPortfolios1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboPortfolios1.Location = New System.Drawing.Point(64, 3)
        Me.cboPortfolios1.Name = "cboPortfolios1"
        Me.cboPortfolios1.Size = New System.Drawing.Size(136, 21)
        Me.cboPortfolios1.TabIndex = 0
        '
        'cboPortfolios2
        '
        Me.cboPortfolios2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cboPortfolios2.BackColor = System.Drawing.Color.White
        Me.cboPortfolios2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPortfolios2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboPortfolios2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboPortfolios2.Location = New System.Drawing.Point(248, 5)
        Me.cboPortfolios2.Name = "cboPortfolios2"
        Me.cboPortfolios2.Size = New System.Drawing.Size(136, 21)
        Me.cboPortfolios2.TabIndex = 1
        '
        'btnCalculate
        '
        Me.btnCalculate.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnCalculate.ChangeBackGroundImageAtRunTime = False
        Me.btnCalculate.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCalculate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCalculate.Location = New System.Drawing.Point(355, 31)
        Me.btnCalculate.Name = "btnCalculate"
        Me.btnCalculate.OverrideForeColor = False
        Me.btnCalculate.Size = New System.Drawing.Size(77, 20)
        Me.btnCalculate.TabIndex = 5
        Me.btnCalculate.Text = "&Recalculate"
        '
        'lblPrice
        '
        Me.lblPrice.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblPrice.AutoSize = True
        Me.lblPrice.BackColor = System.Drawing.SystemColors.Control
        Me.lblPrice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblPrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPrice.Location = New System.Drawing.Point(200, 31)
        Me.lblPrice.Name = "lblPrice"
        Me.lblPrice.Size = New System.Drawing.Size(43, 16)
        Me.lblPrice.SkipBackColorOverride = False
        Me.lblPrice.SkipFontOverride = False
        Me.lblPrice.SkipForeColorOverride = False
        Me.lblPrice.TabIndex = 37
        Me.lblPrice.Text = "Amount"
        '
        'lblQuantity
        '
        Me.lblQuantity.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblQuantity.AutoSize = True
        Me.lblQuantity.BackColor = System.Drawing.SystemColors.Control
        Me.lblQuantity.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblQuantity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblQuantity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblQuantity.Location = New System.Drawing.Point(16, 35)
        Me.lblQuantity.Name = "lblQuantity"
        Me.lblQuantity.Size = New System.Drawing.Size(46, 16)
        Me.lblQuantity.SkipBackColorOverride = False
        Me.lblQuantity.SkipFontOverride = False
        Me.lblQuantity.SkipForeColorOverride = False
        Me.lblQuantity.TabIndex = 36
        Me.lblQuantity.Text = "Quantity"
        '
        'txtQuantity
        '
        Me.txtQuantity.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtQuantity.BackColor = System.Drawing.Color.White
        Me.txtQuantity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtQuantity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtQuantity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtQuantity.Location = New System.Drawing.Point(64, 31)
        Me.txtQuantity.Name = "txtQuantity"
        Me.txtQuantity.ReadOnly = True
        Me.txtQuantity.Size = New System.Drawing.Size(88, 20)
        Me.txtQuantity.TabIndex = 3
        Me.txtQuantity.Text = ""
        '
        'txtAmount
        '
        Me.txtAmount.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtAmount.BackColor = System.Drawing.Color.White
        Me.txtAmount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtAmount.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtAmount.Location = New System.Drawing.Point(248, 31)
        Me.txtAmount.Name = "txtAmount"
        Me.txtAmount.Size = New System.Drawing.Size(89, 20)
        Me.txtAmount.TabIndex = 4
        Me.txtAmount.Text = ""
        '
        'btnFatchPrices
        '
        Me.btnFatchPrices.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnFatchPrices.ChangeBackGroundImageAtRunTime = False
        Me.btnFatchPrices.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnFatchPrices.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnFatchPrices.Location = New System.Drawing.Point(440, 31)
        Me.btnFatchPrices.Name = "btnFatchPrices"
        Me.btnFatchPrices.OverrideForeColor = False
        Me.btnFatchPrices.Size = New System.Drawing.Size(80, 20)
        Me.btnFatchPrices.TabIndex = 6
        Me.btnFatchPrices.Text = "Get &LTP"
        '
        'txtTotalAmtDiff
        '
        Me.txtTotalAmtDiff.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtTotalAmtDiff.BackColor = System.Drawing.Color.White
        Me.txtTotalAmtDiff.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTotalAmtDiff.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtTotalAmtDiff.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTotalAmtDiff.Location = New System.Drawing.Point(248, 58)
        Me.txtTotalAmtDiff.Name = "txtTotalAmtDiff"
        Me.txtTotalAmtDiff.ReadOnly = True
        Me.txtTotalAmtDiff.Size = New System.Drawing.Size(89, 20)
        Me.txtTotalAmtDiff.TabIndex = 9
        Me.txtTotalAmtDiff.Text = ""
        '
        'lblCalQtyVal
        '
        Me.lblCalQtyVal.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblCalQtyVal.AutoSize = True
        Me.lblCalQtyVal.BackColor = System.Drawing.SystemColors.Control
        Me.lblCalQtyVal.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCalQtyVal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblCalQtyVal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCalQtyVal.Location = New System.Drawing.Point(120, 42)
        Me.lblCalQtyVal.Name = "lblCalQtyVal"
        Me.lblCalQtyVal.Size = New System.Drawing.Size(10, 16)
        Me.lblCalQtyVal.SkipBackColorOverride = False
        Me.lblCalQtyVal.SkipFontOverride = False
        Me.lblCalQtyVal.SkipForeColorOverride = False
        Me.lblCalQtyVal.TabIndex = 50
        Me.lblCalQtyVal.Text = "0"
        '
        'lblFutPriceVal
        '
        Me.lblFutPriceVal.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblFutPriceVal.AutoSize = True
        Me.lblFutPriceVal.BackColor = System.Drawing.SystemColors.Control
        Me.lblFutPriceVal.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblFutPriceVal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblFutPriceVal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFutPriceVal.Location = New System.Drawing.Point(120, 24)
        Me.lblFutPriceVal.Name = "lblFutPriceVal"
        Me.lblFutPriceVal.Size = New System.Drawing.Size(10, 16)
        Me.lblFutPriceVal.SkipBackColorOverride = False
        Me.lblFutPriceVal.SkipFontOverride = False
        Me.lblFutPriceVal.SkipForeColorOverride = False
        Me.lblFutPriceVal.TabIndex = 49
        Me.lblFutPriceVal.Text = "0"
        '
        'lblCashPriceVal
        '
        Me.lblCashPriceVal.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblCashPriceVal.AutoSize = True
        Me.lblCashPriceVal.BackColor = System.Drawing.SystemColors.Control
        Me.lblCashPriceVal.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCashPriceVal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblCashPriceVal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCashPriceVal.Location = New System.Drawing.Point(120, 8)
        Me.lblCashPriceVal.Name = "lblCashPriceVal"
        Me.lblCashPriceVal.Size = New System.Drawing.Size(10, 16)
        Me.lblCashPriceVal.SkipBackColorOverride = False
        Me.lblCashPriceVal.SkipFontOverride = False
        Me.lblCashPriceVal.SkipForeColorOverride = False
        Me.lblCashPriceVal.TabIndex = 48
        Me.lblCashPriceVal.Text = "0"
        '
        'lblCalQty
        '
        Me.lblCalQty.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblCalQty.AutoSize = True
        Me.lblCalQty.BackColor = System.Drawing.SystemColors.Control
        Me.lblCalQty.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCalQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblCalQty.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCalQty.Location = New System.Drawing.Point(40, 42)
        Me.lblCalQty.Name = "lblCalQty"
        Me.lblCalQty.Size = New System.Drawing.Size(50, 16)
        Me.lblCalQty.SkipBackColorOverride = False
        Me.lblCalQty.SkipFontOverride = False
        Me.lblCalQty.SkipForeColorOverride = False
        Me.lblCalQty.TabIndex = 47
        Me.lblCalQty.Text = "Prtfl. Val."
        '
        'lblFutPrice
        '
        Me.lblFutPrice.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblFutPrice.AutoSize = True
        Me.lblFutPrice.BackColor = System.Drawing.SystemColors.Control
        Me.lblFutPrice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblFutPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblFutPrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFutPrice.Location = New System.Drawing.Point(40, 26)
        Me.lblFutPrice.Name = "lblFutPrice"
        Me.lblFutPrice.Size = New System.Drawing.Size(50, 16)
        Me.lblFutPrice.SkipBackColorOverride = False
        Me.lblFutPrice.SkipFontOverride = False
        Me.lblFutPrice.SkipForeColorOverride = False
        Me.lblFutPrice.TabIndex = 46
        Me.lblFutPrice.Text = "Fut.Price"
        '
        'lblCashPrice
        '
        Me.lblCashPrice.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblCashPrice.AutoSize = True
        Me.lblCashPrice.BackColor = System.Drawing.SystemColors.Control
        Me.lblCashPrice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCashPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblCashPrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCashPrice.Location = New System.Drawing.Point(40, 10)
        Me.lblCashPrice.Name = "lblCashPrice"
        Me.lblCashPrice.Size = New System.Drawing.Size(63, 16)
        Me.lblCashPrice.SkipBackColorOverride = False
        Me.lblCashPrice.SkipFontOverride = False
        Me.lblCashPrice.SkipForeColorOverride = False
        Me.lblCashPrice.TabIndex = 45
        Me.lblCashPrice.Text = "Cash Price:"
        '
        'grpLTP
        '
        Me.grpLTP.BackColor = System.Drawing.SystemColors.Control
        Me.grpLTP.Controls.Add(Me.lblCashPrice)
        Me.grpLTP.Controls.Add(Me.lblCashPriceVal)
        Me.grpLTP.Controls.Add(Me.lblFutPrice)
        Me.grpLTP.Controls.Add(Me.lblFutPriceVal)
        Me.grpLTP.Controls.Add(Me.lblCalQty)
        Me.grpLTP.Controls.Add(Me.lblCalQtyVal)
        Me.grpLTP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpLTP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpLTP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpLTP.Location = New System.Drawing.Point(0, 0)
        Me.grpLTP.Name = "grpLTP"
        Me.grpLTP.Size = New System.Drawing.Size(232, 60)
        Me.grpLTP.SkipBackColorOverride = False
        Me.grpLTP.SkipFontOverride = False
        Me.grpLTP.SkipForeColorOverride = False
        Me.grpLTP.TabIndex = 35
        Me.grpLTP.TabStop = False
        Me.grpLTP.Text = "LTP"
        '
        'grpBestBuy
        '
        Me.grpBestBuy.BackColor = System.Drawing.SystemColors.Control
        Me.grpBestBuy.Controls.Add(Me.lblBestSellCalQtyVal)
        Me.grpBestBuy.Controls.Add(Me.lblBestBuyCashPrice)
        Me.grpBestBuy.Controls.Add(Me.lblBestBuyPriceVal)
        Me.grpBestBuy.Controls.Add(Me.lblBestBuyPrice)
        Me.grpBestBuy.Controls.Add(Me.lblBestBuyCashPriceVal)
        Me.grpBestBuy.Controls.Add(Me.lblBestBuyCalQty)
        Me.grpBestBuy.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpBestBuy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpBestBuy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpBestBuy.Location = New System.Drawing.Point(232, 0)
        Me.grpBestBuy.Name = "grpBestBuy"
        Me.grpBestBuy.Size = New System.Drawing.Size(232, 60)
        Me.grpBestBuy.SkipBackColorOverride = False
        Me.grpBestBuy.SkipFontOverride = False
        Me.grpBestBuy.SkipForeColorOverride = False
        Me.grpBestBuy.TabIndex = 36
        Me.grpBestBuy.TabStop = False
        Me.grpBestBuy.Text = "At MBP"
        '
        'lblBestBuyCashPrice
        '
        Me.lblBestBuyCashPrice.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblBestBuyCashPrice.AutoSize = True
        Me.lblBestBuyCashPrice.BackColor = System.Drawing.SystemColors.Control
        Me.lblBestBuyCashPrice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBestBuyCashPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBestBuyCashPrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBestBuyCashPrice.Location = New System.Drawing.Point(64, 10)
        Me.lblBestBuyCashPrice.Name = "lblBestBuyCashPrice"
        Me.lblBestBuyCashPrice.Size = New System.Drawing.Size(63, 16)
        Me.lblBestBuyCashPrice.SkipBackColorOverride = False
        Me.lblBestBuyCashPrice.SkipFontOverride = False
        Me.lblBestBuyCashPrice.SkipForeColorOverride = False
        Me.lblBestBuyCashPrice.TabIndex = 51
        Me.lblBestBuyCashPrice.Text = "Cash Price:"
        '
        'lblBestBuyPriceVal
        '
        Me.lblBestBuyPriceVal.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblBestBuyPriceVal.AutoSize = True
        Me.lblBestBuyPriceVal.BackColor = System.Drawing.SystemColors.Control
        Me.lblBestBuyPriceVal.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBestBuyPriceVal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBestBuyPriceVal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBestBuyPriceVal.Location = New System.Drawing.Point(128, 26)
        Me.lblBestBuyPriceVal.Name = "lblBestBuyPriceVal"
        Me.lblBestBuyPriceVal.Size = New System.Drawing.Size(10, 16)
        Me.lblBestBuyPriceVal.SkipBackColorOverride = False
        Me.lblBestBuyPriceVal.SkipFontOverride = False
        Me.lblBestBuyPriceVal.SkipForeColorOverride = False
        Me.lblBestBuyPriceVal.TabIndex = 54
        Me.lblBestBuyPriceVal.Text = "0"
        '
        'lblBestBuyPrice
        '
        Me.lblBestBuyPrice.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblBestBuyPrice.AutoSize = True
        Me.lblBestBuyPrice.BackColor = System.Drawing.SystemColors.Control
        Me.lblBestBuyPrice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBestBuyPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBestBuyPrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBestBuyPrice.Location = New System.Drawing.Point(64, 26)
        Me.lblBestBuyPrice.Name = "lblBestBuyPrice"
        Me.lblBestBuyPrice.Size = New System.Drawing.Size(59, 16)
        Me.lblBestBuyPrice.SkipBackColorOverride = False
        Me.lblBestBuyPrice.SkipFontOverride = False
        Me.lblBestBuyPrice.SkipForeColorOverride = False
        Me.lblBestBuyPrice.TabIndex = 52
        Me.lblBestBuyPrice.Text = "Buy Future"
        '
        'lblBestBuyCashPriceVal
        '
        Me.lblBestBuyCashPriceVal.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblBestBuyCashPriceVal.AutoSize = True
        Me.lblBestBuyCashPriceVal.BackColor = System.Drawing.SystemColors.Control
        Me.lblBestBuyCashPriceVal.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBestBuyCashPriceVal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBestBuyCashPriceVal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBestBuyCashPriceVal.Location = New System.Drawing.Point(128, 10)
        Me.lblBestBuyCashPriceVal.Name = "lblBestBuyCashPriceVal"
        Me.lblBestBuyCashPriceVal.Size = New System.Drawing.Size(10, 16)
        Me.lblBestBuyCashPriceVal.SkipBackColorOverride = False
        Me.lblBestBuyCashPriceVal.SkipFontOverride = False
        Me.lblBestBuyCashPriceVal.SkipForeColorOverride = False
        Me.lblBestBuyCashPriceVal.TabIndex = 55
        Me.lblBestBuyCashPriceVal.Text = "0"
        '
        'lblBestBuyCalQty
        '
        Me.lblBestBuyCalQty.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblBestBuyCalQty.AutoSize = True
        Me.lblBestBuyCalQty.BackColor = System.Drawing.SystemColors.Control
        Me.lblBestBuyCalQty.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBestBuyCalQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBestBuyCalQty.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBestBuyCalQty.Location = New System.Drawing.Point(64, 42)
        Me.lblBestBuyCalQty.Name = "lblBestBuyCalQty"
        Me.lblBestBuyCalQty.Size = New System.Drawing.Size(50, 16)
        Me.lblBestBuyCalQty.SkipBackColorOverride = False
        Me.lblBestBuyCalQty.SkipFontOverride = False
        Me.lblBestBuyCalQty.SkipForeColorOverride = False
        Me.lblBestBuyCalQty.TabIndex = 53
        Me.lblBestBuyCalQty.Text = "Sell Prtfl."
        '
        'grpBestSell
        '
        Me.grpBestSell.BackColor = System.Drawing.SystemColors.Control
        Me.grpBestSell.Controls.Add(Me.lblBestBuyCalQtyVal)
        Me.grpBestSell.Controls.Add(Me.lblBestSellCashPrice)
        Me.grpBestSell.Controls.Add(Me.lblBestSellPriceVal)
        Me.grpBestSell.Controls.Add(Me.lblBestSellPrice)
        Me.grpBestSell.Controls.Add(Me.lblBestSellCashPriceVal)
        Me.grpBestSell.Controls.Add(Me.lblBestSellCalQty)
        Me.grpBestSell.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpBestSell.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpBestSell.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpBestSell.Location = New System.Drawing.Point(464, 0)
        Me.grpBestSell.Name = "grpBestSell"
        Me.grpBestSell.Size = New System.Drawing.Size(232, 60)
        Me.grpBestSell.SkipBackColorOverride = False
        Me.grpBestSell.SkipFontOverride = False
        Me.grpBestSell.SkipForeColorOverride = False
        Me.grpBestSell.TabIndex = 37
        Me.grpBestSell.TabStop = False
        Me.grpBestSell.Text = "At MBP"
        '
        'lblBestSellCashPrice
        '
        Me.lblBestSellCashPrice.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblBestSellCashPrice.AutoSize = True
        Me.lblBestSellCashPrice.BackColor = System.Drawing.SystemColors.Control
        Me.lblBestSellCashPrice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBestSellCashPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBestSellCashPrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBestSellCashPrice.Location = New System.Drawing.Point(64, 10)
        Me.lblBestSellCashPrice.Name = "lblBestSellCashPrice"
        Me.lblBestSellCashPrice.Size = New System.Drawing.Size(63, 16)
        Me.lblBestSellCashPrice.SkipBackColorOverride = False
        Me.lblBestSellCashPrice.SkipFontOverride = False
        Me.lblBestSellCashPrice.SkipForeColorOverride = False
        Me.lblBestSellCashPrice.TabIndex = 59
        Me.lblBestSellCashPrice.Text = "Cash Price:"
        '
        'lblBestSellPriceVal
        '
        Me.lblBestSellPriceVal.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblBestSellPriceVal.AutoSize = True
        Me.lblBestSellPriceVal.BackColor = System.Drawing.SystemColors.Control
        Me.lblBestSellPriceVal.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBestSellPriceVal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBestSellPriceVal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBestSellPriceVal.Location = New System.Drawing.Point(128, 24)
        Me.lblBestSellPriceVal.Name = "lblBestSellPriceVal"
        Me.lblBestSellPriceVal.Size = New System.Drawing.Size(10, 16)
        Me.lblBestSellPriceVal.SkipBackColorOverride = False
        Me.lblBestSellPriceVal.SkipFontOverride = False
        Me.lblBestSellPriceVal.SkipForeColorOverride = False
        Me.lblBestSellPriceVal.TabIndex = 62
        Me.lblBestSellPriceVal.Text = "0"
        '
        'lblBestSellPrice
        '
        Me.lblBestSellPrice.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblBestSellPrice.AutoSize = True
        Me.lblBestSellPrice.BackColor = System.Drawing.SystemColors.Control
        Me.lblBestSellPrice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBestSellPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBestSellPrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBestSellPrice.Location = New System.Drawing.Point(64, 24)
        Me.lblBestSellPrice.Name = "lblBestSellPrice"
        Me.lblBestSellPrice.Size = New System.Drawing.Size(59, 16)
        Me.lblBestSellPrice.SkipBackColorOverride = False
        Me.lblBestSellPrice.SkipFontOverride = False
        Me.lblBestSellPrice.SkipForeColorOverride = False
        Me.lblBestSellPrice.TabIndex = 60
        Me.lblBestSellPrice.Text = "Sell Future"
        '
        'lblBestSellCashPriceVal
        '
        Me.lblBestSellCashPriceVal.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblBestSellCashPriceVal.AutoSize = True
        Me.lblBestSellCashPriceVal.BackColor = System.Drawing.SystemColors.Control
        Me.lblBestSellCashPriceVal.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBestSellCashPriceVal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBestSellCashPriceVal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBestSellCashPriceVal.Location = New System.Drawing.Point(128, 8)
        Me.lblBestSellCashPriceVal.Name = "lblBestSellCashPriceVal"
        Me.lblBestSellCashPriceVal.Size = New System.Drawing.Size(10, 16)
        Me.lblBestSellCashPriceVal.SkipBackColorOverride = False
        Me.lblBestSellCashPriceVal.SkipFontOverride = False
        Me.lblBestSellCashPriceVal.SkipForeColorOverride = False
        Me.lblBestSellCashPriceVal.TabIndex = 63
        Me.lblBestSellCashPriceVal.Text = "0"
        '
        'lblBestSellCalQty
        '
        Me.lblBestSellCalQty.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblBestSellCalQty.AutoSize = True
        Me.lblBestSellCalQty.BackColor = System.Drawing.SystemColors.Control
        Me.lblBestSellCalQty.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBestSellCalQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBestSellCalQty.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBestSellCalQty.Location = New System.Drawing.Point(64, 40)
        Me.lblBestSellCalQty.Name = "lblBestSellCalQty"
        Me.lblBestSellCalQty.Size = New System.Drawing.Size(50, 16)
        Me.lblBestSellCalQty.SkipBackColorOverride = False
        Me.lblBestSellCalQty.SkipFontOverride = False
        Me.lblBestSellCalQty.SkipForeColorOverride = False
        Me.lblBestSellCalQty.TabIndex = 61
        Me.lblBestSellCalQty.Text = "Buy Prtfl."
        '
        'pnlCalculatedPrice
        '
        Me.pnlCalculatedPrice.BackColor = System.Drawing.SystemColors.Control
        Me.pnlCalculatedPrice.Controls.Add(Me.grpLTP)
        Me.pnlCalculatedPrice.Controls.Add(Me.grpBestSell)
        Me.pnlCalculatedPrice.Controls.Add(Me.grpBestBuy)
        Me.pnlCalculatedPrice.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlCalculatedPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlCalculatedPrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlCalculatedPrice.Location = New System.Drawing.Point(0, 82)
        Me.pnlCalculatedPrice.Name = "pnlCalculatedPrice"
        Me.pnlCalculatedPrice.Size = New System.Drawing.Size(704, 60)
        Me.pnlCalculatedPrice.SkipBackColorOverride = False
        Me.pnlCalculatedPrice.TabIndex = 36
        '
        'lblBestSellCalQtyVal
        '
        Me.lblBestSellCalQtyVal.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblBestSellCalQtyVal.AutoSize = True
        Me.lblBestSellCalQtyVal.BackColor = System.Drawing.SystemColors.Control
        Me.lblBestSellCalQtyVal.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBestSellCalQtyVal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBestSellCalQtyVal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBestSellCalQtyVal.Location = New System.Drawing.Point(128, 41)
        Me.lblBestSellCalQtyVal.Name = "lblBestSellCalQtyVal"
        Me.lblBestSellCalQtyVal.Size = New System.Drawing.Size(10, 16)
        Me.lblBestSellCalQtyVal.SkipBackColorOverride = False
        Me.lblBestSellCalQtyVal.SkipFontOverride = False
        Me.lblBestSellCalQtyVal.SkipForeColorOverride = False
        Me.lblBestSellCalQtyVal.TabIndex = 65
        Me.lblBestSellCalQtyVal.Text = "0"
        '
        'lblBestBuyCalQtyVal
        '
        Me.lblBestBuyCalQtyVal.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblBestBuyCalQtyVal.AutoSize = True
        Me.lblBestBuyCalQtyVal.BackColor = System.Drawing.SystemColors.Control
        Me.lblBestBuyCalQtyVal.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBestBuyCalQtyVal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBestBuyCalQtyVal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBestBuyCalQtyVal.Location = New System.Drawing.Point(128, 41)
        Me.lblBestBuyCalQtyVal.Name = "lblBestBuyCalQtyVal"
        Me.lblBestBuyCalQtyVal.Size = New System.Drawing.Size(10, 16)
        Me.lblBestBuyCalQtyVal.SkipBackColorOverride = False
        Me.lblBestBuyCalQtyVal.SkipFontOverride = False
        Me.lblBestBuyCalQtyVal.SkipForeColorOverride = False
        Me.lblBestBuyCalQtyVal.TabIndex = 64
        Me.lblBestBuyCalQtyVal.Text = "0"
        '
        'frmPortfolioMapping
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(704, 464)
        Me.Controls.Add(Me.pnlCalculatedPrice)
        Me.Controls.Add(Me.pnlPortfolio2)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.pnlPortfolio1)
        Me.MinimumSize = New System.Drawing.Size(712, 456)
        Me.MyText = "PortfolioMapping"
        Me.Name = "frmPortfolioMapping"
        Me.Text = "PortfolioMapping"
        Me.Controls.SetChildIndex(Me.pnlPortfolio1, 0)
        Me.Controls.SetChildIndex(Me.Panel3, 0)
        Me.Controls.SetChildIndex(Me.pnlPortfolio2, 0)
        Me.Controls.SetChildIndex(Me.pnlCalculatedPrice, 0)
        Me.pnlPortfolio1.ResumeLayout(False)
        Me.pnlPortfolio2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.grpLTP.ResumeLayout(False)
        Me.grpBestBuy.ResumeLayout(False)
        Me.grpBestSell.ResumeLayout(False)
        Me.pnlCalculatedPrice.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
