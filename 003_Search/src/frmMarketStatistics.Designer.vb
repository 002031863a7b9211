<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMarketStatistics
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

    Friend WithEvents btnRefresh As GUI.cmpButton
    Friend WithEvents btnClose As GUI.cmpButton
    Friend WithEvents btnAdd As GUI.cmpButton
    Friend WithEvents btnClear As GUI.cmpButton
    Friend WithEvents pnlSearchContracts As GUI.cmpPanel
    Friend WithEvents lvwMarketStatistics As InheritedList.InheritedVirtualListfast
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.pnlSearchContracts = New GUI.cmpPanel(Me.components)
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.btnRefresh = New GUI.cmpButton(Me.components)
        Me.ctlExpiryDate = New ExpiryDateControl.ExpiryDateControl
        Me.cmbExpiryDate = New GUI.cmpCombobox(Me.components)
        Me.lblExchange = New GUI.cmpLabel(Me.components)
        Me.btnAdd = New GUI.cmpButton(Me.components)
        Me.lblExpiryDate = New GUI.cmpLabel(Me.components)
        Me.txtSymbol = New GUI.AutoCompleteTextBox
        Me.cboExchange = New GUI.cmpCombobox(Me.components)
        Me.lblMarket = New GUI.cmpLabel(Me.components)
        Me.cboMarket = New GUI.cmpCombobox(Me.components)
        Me.lblInstType = New GUI.cmpLabel(Me.components)
        Me.lblSymbol = New GUI.cmpLabel(Me.components)
        Me.cboInstType = New GUI.cmpCombobox(Me.components)
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel
        Me.txtTradedVolume = New GUI.cmpTextbox(Me.components)
        Me.btnClear = New GUI.cmpButton(Me.components)
        Me.lblTradedVolume = New GUI.cmpLabel(Me.components)
        Me.btnClose = New GUI.cmpButton(Me.components)
        Me.txtOpenIntrest = New GUI.cmpTextbox(Me.components)
        Me.txtPerChange = New GUI.cmpTextbox(Me.components)
        Me.lblOpenIntrest = New GUI.cmpLabel(Me.components)
        Me.lblPerChange = New GUI.cmpLabel(Me.components)
        Me.lvwMarketStatistics = New InheritedList.InheritedVirtualListfast
        Me.pnlSearchContracts.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.ctlExpiryDate.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        CType(Me.lvwMarketStatistics, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlSearchContracts
        '
        Me.pnlSearchContracts.BackColor = System.Drawing.SystemColors.Control
        Me.pnlSearchContracts.Controls.Add(Me.TableLayoutPanel1)
        Me.pnlSearchContracts.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSearchContracts.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSearchContracts.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSearchContracts.Location = New System.Drawing.Point(0, 0)
        Me.pnlSearchContracts.Name = "pnlSearchContracts"
        Me.pnlSearchContracts.Size = New System.Drawing.Size(954, 70)
        Me.pnlSearchContracts.SkipBackColorOverride = False
        Me.pnlSearchContracts.SkipForeColorOverride = False
        Me.pnlSearchContracts.TabIndex = 0
        Me.pnlSearchContracts.Tag = ""
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel3, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(954, 70)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 12
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 65.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 69.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 52.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 64.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 83.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 164.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 67.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 92.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 76.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 39.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.btnRefresh, 10, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.ctlExpiryDate, 9, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblExchange, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btnAdd, 11, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblExpiryDate, 8, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.txtSymbol, 7, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cboExchange, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblMarket, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cboMarket, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblInstType, 4, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblSymbol, 6, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cboInstType, 5, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(948, 29)
        Me.TableLayoutPanel2.TabIndex = 3
        '
        'btnRefresh
        '
        Me.btnRefresh.ChangeBackGroundImageAtRunTime = False
        Me.btnRefresh.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnRefresh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnRefresh.Location = New System.Drawing.Point(796, 3)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.OverrideForeColor = False
        Me.btnRefresh.Size = New System.Drawing.Size(70, 23)
        Me.btnRefresh.TabIndex = 1
        Me.btnRefresh.Text = "Refresh"
        '
        'ctlExpiryDate
        '
        Me.ctlExpiryDate.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ctlExpiryDate.Controls.Add(Me.cmbExpiryDate)
        Me.ctlExpiryDate.CurrentDate = New Date(CType(0, Long))
        Me.ctlExpiryDate.ExpiryDate = ""
        Me.ctlExpiryDate.ExpiryDates = New String() {""}
        Me.ctlExpiryDate.Format = Nothing
        Me.ctlExpiryDate.IsBlankExpiryAllow = False
        Me.ctlExpiryDate.Location = New System.Drawing.Point(704, 4)
        Me.ctlExpiryDate.Name = "ctlExpiryDate"
        Me.ctlExpiryDate.SelectFirstExpiryDate = False
        Me.ctlExpiryDate.Size = New System.Drawing.Size(86, 21)
        Me.ctlExpiryDate.TabIndex = 9
        '
        'cmbExpiryDate
        '
        Me.cmbExpiryDate.BackColor = System.Drawing.Color.White
        Me.cmbExpiryDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbExpiryDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmbExpiryDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbExpiryDate.IS_ReadOnly = False
        Me.cmbExpiryDate.Items.AddRange(New Object() {""})
        Me.cmbExpiryDate.Location = New System.Drawing.Point(0, 0)
        Me.cmbExpiryDate.Name = "cmbExpiryDate"
        Me.cmbExpiryDate.Size = New System.Drawing.Size(100, 21)
        Me.cmbExpiryDate.TabIndex = 0
        '
        'lblExchange
        '
        Me.lblExchange.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblExchange.AutoSize = True
        Me.lblExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExchange.Location = New System.Drawing.Point(7, 8)
        Me.lblExchange.Name = "lblExchange"
        Me.lblExchange.Size = New System.Drawing.Size(55, 13)
        Me.lblExchange.SkipBackColorOverride = False
        Me.lblExchange.SkipFontOverride = False
        Me.lblExchange.SkipForeColorOverride = False
        Me.lblExchange.TabIndex = 0
        Me.lblExchange.Tag = ""
        Me.lblExchange.Text = "Exchange"
        Me.lblExchange.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnAdd
        '
        Me.btnAdd.ChangeBackGroundImageAtRunTime = False
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnAdd.Location = New System.Drawing.Point(872, 3)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.OverrideForeColor = False
        Me.btnAdd.Size = New System.Drawing.Size(72, 23)
        Me.btnAdd.TabIndex = 2
        Me.btnAdd.Text = "&Add"
        Me.btnAdd.Visible = False
        '
        'lblExpiryDate
        '
        Me.lblExpiryDate.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblExpiryDate.AutoSize = True
        Me.lblExpiryDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExpiryDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblExpiryDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExpiryDate.Location = New System.Drawing.Point(637, 8)
        Me.lblExpiryDate.Name = "lblExpiryDate"
        Me.lblExpiryDate.Size = New System.Drawing.Size(61, 13)
        Me.lblExpiryDate.SkipBackColorOverride = False
        Me.lblExpiryDate.SkipFontOverride = False
        Me.lblExpiryDate.SkipForeColorOverride = False
        Me.lblExpiryDate.TabIndex = 8
        Me.lblExpiryDate.Tag = ""
        Me.lblExpiryDate.Text = "Expiry Date"
        Me.lblExpiryDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSymbol
        '
        Me.txtSymbol.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtSymbol.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtSymbol.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.txtSymbol.BackColor = System.Drawing.Color.White
        Me.txtSymbol.Choices = New String(-1) {}
        Me.txtSymbol.ChoiceswithBlank = New String(-1) {}
        Me.txtSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSymbol.IS_ReadOnly = False
        Me.txtSymbol.Items.AddRange(New Object() {"", "", "", "", "", "", "", "", "", "", "", ""})
        Me.txtSymbol.Location = New System.Drawing.Point(473, 4)
        Me.txtSymbol.Name = "txtSymbol"
        Me.txtSymbol.Size = New System.Drawing.Size(158, 21)
        Me.txtSymbol.TabIndex = 7
        '
        'cboExchange
        '
        Me.cboExchange.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cboExchange.BackColor = System.Drawing.Color.White
        Me.cboExchange.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboExchange.IS_ReadOnly = False
        Me.cboExchange.Location = New System.Drawing.Point(68, 4)
        Me.cboExchange.Name = "cboExchange"
        Me.cboExchange.Size = New System.Drawing.Size(63, 21)
        Me.cboExchange.TabIndex = 1
        '
        'lblMarket
        '
        Me.lblMarket.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblMarket.AutoSize = True
        Me.lblMarket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMarket.Location = New System.Drawing.Point(143, 8)
        Me.lblMarket.Name = "lblMarket"
        Me.lblMarket.Size = New System.Drawing.Size(40, 13)
        Me.lblMarket.SkipBackColorOverride = False
        Me.lblMarket.SkipFontOverride = False
        Me.lblMarket.SkipForeColorOverride = False
        Me.lblMarket.TabIndex = 2
        Me.lblMarket.Tag = ""
        Me.lblMarket.Text = "Market"
        Me.lblMarket.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboMarket
        '
        Me.cboMarket.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cboMarket.BackColor = System.Drawing.Color.White
        Me.cboMarket.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMarket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboMarket.IS_ReadOnly = False
        Me.cboMarket.Location = New System.Drawing.Point(189, 4)
        Me.cboMarket.Name = "cboMarket"
        Me.cboMarket.Size = New System.Drawing.Size(74, 21)
        Me.cboMarket.TabIndex = 3
        '
        'lblInstType
        '
        Me.lblInstType.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblInstType.AutoSize = True
        Me.lblInstType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblInstType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblInstType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInstType.Location = New System.Drawing.Point(276, 8)
        Me.lblInstType.Name = "lblInstType"
        Me.lblInstType.Size = New System.Drawing.Size(51, 13)
        Me.lblInstType.SkipBackColorOverride = False
        Me.lblInstType.SkipFontOverride = False
        Me.lblInstType.SkipForeColorOverride = False
        Me.lblInstType.TabIndex = 4
        Me.lblInstType.Tag = ""
        Me.lblInstType.Text = "Inst.Type"
        Me.lblInstType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSymbol
        '
        Me.lblSymbol.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblSymbol.AutoSize = True
        Me.lblSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSymbol.Location = New System.Drawing.Point(426, 8)
        Me.lblSymbol.Name = "lblSymbol"
        Me.lblSymbol.Size = New System.Drawing.Size(41, 13)
        Me.lblSymbol.SkipBackColorOverride = False
        Me.lblSymbol.SkipFontOverride = False
        Me.lblSymbol.SkipForeColorOverride = False
        Me.lblSymbol.TabIndex = 6
        Me.lblSymbol.Tag = ""
        Me.lblSymbol.Text = "Symbol"
        Me.lblSymbol.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboInstType
        '
        Me.cboInstType.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cboInstType.BackColor = System.Drawing.Color.White
        Me.cboInstType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboInstType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboInstType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboInstType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboInstType.IS_ReadOnly = False
        Me.cboInstType.Location = New System.Drawing.Point(333, 4)
        Me.cboInstType.Name = "cboInstType"
        Me.cboInstType.Size = New System.Drawing.Size(77, 21)
        Me.cboInstType.TabIndex = 5
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 10
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 66.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 69.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 86.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 108.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 76.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 247.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 71.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 29.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 78.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 78.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.txtTradedVolume, 3, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.btnClear, 8, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.lblTradedVolume, 2, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.btnClose, 9, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.txtOpenIntrest, 5, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.txtPerChange, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.lblOpenIntrest, 4, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.lblPerChange, 0, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 38)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(948, 29)
        Me.TableLayoutPanel3.TabIndex = 4
        '
        'txtTradedVolume
        '
        Me.txtTradedVolume.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtTradedVolume.BackColor = System.Drawing.Color.White
        Me.txtTradedVolume.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTradedVolume.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtTradedVolume.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTradedVolume.Location = New System.Drawing.Point(224, 4)
        Me.txtTradedVolume.MaxLength = 20
        Me.txtTradedVolume.Name = "txtTradedVolume"
        Me.txtTradedVolume.Size = New System.Drawing.Size(87, 20)
        Me.txtTradedVolume.TabIndex = 219
        '
        'btnClear
        '
        Me.btnClear.ChangeBackGroundImageAtRunTime = False
        Me.btnClear.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClear.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnClear.Location = New System.Drawing.Point(755, 3)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.OverrideForeColor = False
        Me.btnClear.Size = New System.Drawing.Size(72, 23)
        Me.btnClear.TabIndex = 3
        Me.btnClear.Text = "Clear"
        '
        'lblTradedVolume
        '
        Me.lblTradedVolume.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblTradedVolume.AutoSize = True
        Me.lblTradedVolume.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTradedVolume.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblTradedVolume.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTradedVolume.Location = New System.Drawing.Point(139, 8)
        Me.lblTradedVolume.Name = "lblTradedVolume"
        Me.lblTradedVolume.Size = New System.Drawing.Size(79, 13)
        Me.lblTradedVolume.SkipBackColorOverride = False
        Me.lblTradedVolume.SkipFontOverride = False
        Me.lblTradedVolume.SkipForeColorOverride = False
        Me.lblTradedVolume.TabIndex = 217
        Me.lblTradedVolume.Tag = ""
        Me.lblTradedVolume.Text = "Traded Volume "
        Me.lblTradedVolume.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnClose
        '
        Me.btnClose.ChangeBackGroundImageAtRunTime = False
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnClose.Location = New System.Drawing.Point(833, 3)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.OverrideForeColor = False
        Me.btnClose.Size = New System.Drawing.Size(69, 23)
        Me.btnClose.TabIndex = 4
        Me.btnClose.Text = "Close"
        '
        'txtOpenIntrest
        '
        Me.txtOpenIntrest.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtOpenIntrest.BackColor = System.Drawing.Color.White
        Me.txtOpenIntrest.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOpenIntrest.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtOpenIntrest.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtOpenIntrest.Location = New System.Drawing.Point(408, 4)
        Me.txtOpenIntrest.MaxLength = 20
        Me.txtOpenIntrest.Name = "txtOpenIntrest"
        Me.txtOpenIntrest.Size = New System.Drawing.Size(69, 20)
        Me.txtOpenIntrest.TabIndex = 220
        '
        'txtPerChange
        '
        Me.txtPerChange.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtPerChange.BackColor = System.Drawing.Color.White
        Me.txtPerChange.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPerChange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtPerChange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtPerChange.Location = New System.Drawing.Point(69, 4)
        Me.txtPerChange.MaxLength = 7
        Me.txtPerChange.Name = "txtPerChange"
        Me.txtPerChange.Size = New System.Drawing.Size(63, 20)
        Me.txtPerChange.TabIndex = 5
        '
        'lblOpenIntrest
        '
        Me.lblOpenIntrest.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblOpenIntrest.AutoSize = True
        Me.lblOpenIntrest.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOpenIntrest.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblOpenIntrest.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOpenIntrest.Location = New System.Drawing.Point(334, 8)
        Me.lblOpenIntrest.Name = "lblOpenIntrest"
        Me.lblOpenIntrest.Size = New System.Drawing.Size(68, 13)
        Me.lblOpenIntrest.SkipBackColorOverride = False
        Me.lblOpenIntrest.SkipFontOverride = False
        Me.lblOpenIntrest.SkipForeColorOverride = False
        Me.lblOpenIntrest.TabIndex = 218
        Me.lblOpenIntrest.Tag = ""
        Me.lblOpenIntrest.Text = "Open Intrest "
        Me.lblOpenIntrest.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPerChange
        '
        Me.lblPerChange.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblPerChange.AutoSize = True
        Me.lblPerChange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblPerChange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblPerChange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPerChange.Location = New System.Drawing.Point(8, 8)
        Me.lblPerChange.Name = "lblPerChange"
        Me.lblPerChange.Size = New System.Drawing.Size(55, 13)
        Me.lblPerChange.SkipBackColorOverride = False
        Me.lblPerChange.SkipFontOverride = False
        Me.lblPerChange.SkipForeColorOverride = False
        Me.lblPerChange.TabIndex = 216
        Me.lblPerChange.Tag = ""
        Me.lblPerChange.Text = "%Change "
        Me.lblPerChange.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lvwMarketStatistics
        '
        Me.lvwMarketStatistics.AllowColumnReorder = True
        Me.lvwMarketStatistics.AllowTextFileSaveOption = False
        Me.lvwMarketStatistics.AutoAdjustSize = False
        Me.lvwMarketStatistics.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lvwMarketStatistics.CheckBoxes = False
        Me.lvwMarketStatistics.ColumnsChanged = True
        Me.lvwMarketStatistics.ControlIndex = CType(1, Short)
        Me.lvwMarketStatistics.DisableRightClick = False
        Me.lvwMarketStatistics.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwMarketStatistics.FetchNSaveToLDB = False
        Me.lvwMarketStatistics.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.lvwMarketStatistics.ForeColor = System.Drawing.Color.Black
        Me.lvwMarketStatistics.FullRowSelect = True
        Me.lvwMarketStatistics.GridLines = True
        Me.lvwMarketStatistics.HideSelection = False
        Me.lvwMarketStatistics.IsCollapsed = False
        Me.lvwMarketStatistics.IsSkipOverrideBackColor = False
        Me.lvwMarketStatistics.IsSkipOverrideFont = False
        Me.lvwMarketStatistics.IsSkipOverrideForeColor = False
        Me.lvwMarketStatistics.IsTotalIncluded = False
        Me.lvwMarketStatistics.Location = New System.Drawing.Point(0, 70)
        Me.lvwMarketStatistics.MaxID = CType(0, Long)
        Me.lvwMarketStatistics.MaxIdColumnIndex = 0
        Me.lvwMarketStatistics.MaxIdColumnName = Nothing
        Me.lvwMarketStatistics.Name = "lvwMarketStatistics"
        Me.lvwMarketStatistics.OverlayText.TextColor = System.Drawing.Color.Red
        Me.lvwMarketStatistics.OverriddeFont = Nothing
        Me.lvwMarketStatistics.RetainListViewEvenAfterClosingForm = False
        Me.lvwMarketStatistics.RowIndexOfTotals = -1
        Me.lvwMarketStatistics.SaveCheckBoxColumn = False
        Me.lvwMarketStatistics.ScreenId = Nothing
        Me.lvwMarketStatistics.ShowCommandMenuOnRightClick = True
        Me.lvwMarketStatistics.ShowContextMenu = True
        Me.lvwMarketStatistics.ShowGetColumnsWidth = False
        Me.lvwMarketStatistics.ShowGroups = False
        Me.lvwMarketStatistics.ShowListviewColorSetting = False
        Me.lvwMarketStatistics.ShowSaveSettings = False
        Me.lvwMarketStatistics.ShowSaveToTextFile = True
        Me.lvwMarketStatistics.ShowSelectColumns = False
        Me.lvwMarketStatistics.Size = New System.Drawing.Size(954, 308)
        Me.lvwMarketStatistics.stopFlicker = False
        Me.lvwMarketStatistics.TabIndex = 2
        Me.lvwMarketStatistics.Title = ""
        Me.lvwMarketStatistics.TotalIncluded = False
        Me.lvwMarketStatistics.UseCompatibleStateImageBehavior = False
        Me.lvwMarketStatistics.View = System.Windows.Forms.View.Details
        Me.lvwMarketStatistics.VirtualMode = True
        '
        'frmMarketStatistics
        '
        Me.AcceptButton = Me.btnRefresh
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(954, 400)
        Me.Controls.Add(Me.lvwMarketStatistics)
        Me.Controls.Add(Me.pnlSearchContracts)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.IS_DockObjReq = True
        Me.IS_OpenInTab = False
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MyText = "Market Statistics"
        Me.Name = "frmMarketStatistics"
        Me.Text = "Market Statistics"
        Me.Controls.SetChildIndex(Me.pnlSearchContracts, 0)
        Me.Controls.SetChildIndex(Me.lvwMarketStatistics, 0)
        Me.pnlSearchContracts.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ctlExpiryDate.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        CType(Me.lvwMarketStatistics, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtSymbol As GUI.AutoCompleteTextBox
    Friend WithEvents lblSymbol As GUI.cmpLabel
    Friend WithEvents cboInstType As GUI.cmpCombobox
    Friend WithEvents lblInstType As GUI.cmpLabel
    Friend WithEvents cboMarket As GUI.cmpCombobox
    Friend WithEvents lblMarket As GUI.cmpLabel
    Friend WithEvents cboExchange As GUI.cmpCombobox
    Friend WithEvents lblExchange As GUI.cmpLabel
    Friend WithEvents txtPerChange As GUI.cmpTextbox
    Friend WithEvents lblPerChange As GUI.cmpLabel
    Friend WithEvents ctlExpiryDate As ExpiryDateControl.ExpiryDateControl
    Friend WithEvents cmbExpiryDate As GUI.cmpCombobox
    Friend WithEvents lblExpiryDate As GUI.cmpLabel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtOpenIntrest As GUI.cmpTextbox
    Friend WithEvents txtTradedVolume As GUI.cmpTextbox
    Friend WithEvents lblTradedVolume As GUI.cmpLabel
    Friend WithEvents lblOpenIntrest As GUI.cmpLabel
End Class
