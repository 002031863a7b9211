Partial Class frmListBankTransactions
    Inherits GUI.cmpForm

    Private components As System.ComponentModel.IContainer
    Friend WithEvents plnSearchControlExtraControls As GUI.cmpPanel
    Friend WithEvents lblNote As System.Windows.Forms.Label
    Friend WithEvents lblfrmname As System.Windows.Forms.Label
    Friend WithEvents btnCancel As GUI.cmpButton
    Friend WithEvents pnlSearchResult As GUI.cmpPanel
    Friend WithEvents lblTrades As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblStatus As GUI.cmpLabel
    Friend WithEvents pnlSearch As GUI.cmpPanel
    Friend WithEvents pnlSeach As GUI.cmpPanel
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.cmdFind = New GUI.cmpButton(components)
        Me.plnSearchControlExtraControls = New GUI.cmpPanel(components)
        Me.lblNote = New System.Windows.Forms.Label
        Me.lblfrmname = New System.Windows.Forms.Label
        Me.btnCancel = New GUI.cmpButton(components)
        Me.btnResend = New GUI.cmpButton(components)
        Me.ctlInheritedList = New InheritedList.InheritedVirtualListfast
        Me.pnlSearchResult = New GUI.cmpPanel(components)
        Me.pnlTrade = New GUI.cmpPanel(components)
        Me.ctlTradeInheritedListview = New InheritedList.InheritedVirtualListfast
        Me.pnlSeperator = New GUI.cmpPanel(components)
        Me.lblTrades = New System.Windows.Forms.Label
        Me.SplitterDtls = New System.Windows.Forms.Splitter
        Me.pnlOrder = New GUI.cmpPanel(components)
        Me.sbpTradesTotal = New System.Windows.Forms.ToolStripStatusLabel
        Me.sbpQty = New System.Windows.Forms.ToolStripStatusLabel
        Me.sbpPendingQty = New System.Windows.Forms.ToolStripStatusLabel
        Me.sbpValue = New System.Windows.Forms.ToolStripStatusLabel
        Me.sbpTradedValue = New System.Windows.Forms.ToolStripStatusLabel
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.lblStatus = New GUI.cmpLabel(components)
        Me.cboStatus = New GUI.cmpCombobox(components)
        Me.pnlSearch = New GUI.cmpPanel(components)
        Me.ctlSearchControl = New SearchControl.SearchControl
        Me.pnlSeach = New GUI.cmpPanel(components)
        Me.plnSearchControlExtraControls.SuspendLayout()
        CType(Me.ctlInheritedList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSearchResult.SuspendLayout()
        Me.pnlTrade.SuspendLayout()
        CType(Me.ctlTradeInheritedListview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSeperator.SuspendLayout()
        Me.pnlOrder.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.pnlSearch.SuspendLayout()
        Me.ctlSearchControl.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdFind
        '
        Me.cmdFind.ChangeBackGroundImageAtRunTime = False
        Me.cmdFind.Dock = System.Windows.Forms.DockStyle.Left
        Me.cmdFind.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdFind.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmdFind.Location = New System.Drawing.Point(0, 0)
        Me.cmdFind.Name = "cmdFind"
        Me.cmdFind.OverrideForeColor = False
        Me.cmdFind.Size = New System.Drawing.Size(65, 18)
        Me.cmdFind.TabIndex = 0
        Me.cmdFind.Text = "Refresh"
        '
        'plnSearchControlExtraControls
        '
        Me.plnSearchControlExtraControls.BackColor = System.Drawing.SystemColors.Control
        Me.plnSearchControlExtraControls.Controls.Add(Me.lblNote)
        Me.plnSearchControlExtraControls.Controls.Add(Me.lblfrmname)
        Me.plnSearchControlExtraControls.Controls.Add(Me.btnCancel)
        Me.plnSearchControlExtraControls.Controls.Add(Me.btnResend)
        Me.plnSearchControlExtraControls.Controls.Add(Me.cmdFind)
        Me.plnSearchControlExtraControls.Dock = System.Windows.Forms.DockStyle.Top
        Me.plnSearchControlExtraControls.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.plnSearchControlExtraControls.ForeColor = System.Drawing.SystemColors.ControlText
        Me.plnSearchControlExtraControls.Location = New System.Drawing.Point(0, 0)
        Me.plnSearchControlExtraControls.Name = "plnSearchControlExtraControls"
        Me.plnSearchControlExtraControls.Size = New System.Drawing.Size(987, 18)
        Me.plnSearchControlExtraControls.SkipBackColorOverride = False
        Me.plnSearchControlExtraControls.SkipForeColorOverride = False
        Me.plnSearchControlExtraControls.TabIndex = 0
        '
        'lblNote
        '
        Me.lblNote.AutoSize = True
        Me.lblNote.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblNote.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNote.ForeColor = System.Drawing.Color.Maroon
        Me.lblNote.Location = New System.Drawing.Point(275, 0)
        Me.lblNote.Name = "lblNote"
        Me.lblNote.Size = New System.Drawing.Size(331, 13)
        Me.lblNote.TabIndex = 17
        Me.lblNote.Text = "COLUMN REPOSITIONING will only take place after ""Save Setting"""
        Me.lblNote.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblfrmname
        '
        Me.lblfrmname.AutoSize = True
        Me.lblfrmname.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblfrmname.Location = New System.Drawing.Point(899, 0)
        Me.lblfrmname.Name = "lblfrmname"
        Me.lblfrmname.Size = New System.Drawing.Size(88, 13)
        Me.lblfrmname.TabIndex = 15
        Me.lblfrmname.Text = "Payment Book"
        Me.lblfrmname.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnCancel
        '
        Me.btnCancel.ChangeBackGroundImageAtRunTime = False
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCancel.Location = New System.Drawing.Point(210, 0)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.OverrideForeColor = False
        Me.btnCancel.Size = New System.Drawing.Size(65, 18)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Close"
        '
        'btnResend
        '
        Me.btnResend.ChangeBackGroundImageAtRunTime = False
        Me.btnResend.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnResend.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnResend.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnResend.Location = New System.Drawing.Point(65, 0)
        Me.btnResend.Name = "btnResend"
        Me.btnResend.OverrideForeColor = False
        Me.btnResend.Size = New System.Drawing.Size(85, 18)
        Me.btnResend.TabIndex = 1
        Me.btnResend.Text = "Query Status"
        '
        'ctlInheritedList
        '
        Me.ctlInheritedList.AllowColumnReorder = True
        Me.ctlInheritedList.AllowTextFileSaveOption = False
        Me.ctlInheritedList.AutoAdjustSize = False
        Me.ctlInheritedList.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.ctlInheritedList.CheckBoxes = False
        Me.ctlInheritedList.ColumnsChanged = True
        Me.ctlInheritedList.ControlIndex = CType(1, Short)
        Me.ctlInheritedList.DisableRightClick = False
        Me.ctlInheritedList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlInheritedList.FetchNSaveToLDB = False
        Me.ctlInheritedList.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.ctlInheritedList.ForeColor = System.Drawing.Color.Black
        Me.ctlInheritedList.FullRowSelect = True
        Me.ctlInheritedList.HideSelection = False
        Me.ctlInheritedList.IsCollapsed = False
        Me.ctlInheritedList.IsSkipOverrideBackColor = False
        Me.ctlInheritedList.IsSkipOverrideFont = False
        Me.ctlInheritedList.IsSkipOverrideForeColor = False
        Me.ctlInheritedList.IsTotalIncluded = False
        Me.ctlInheritedList.LabelEdit = True
        Me.ctlInheritedList.Location = New System.Drawing.Point(0, 0)
        Me.ctlInheritedList.MaxID = CType(0, Long)
        Me.ctlInheritedList.MaxIdColumnIndex = 0
        Me.ctlInheritedList.MaxIdColumnName = Nothing
        Me.ctlInheritedList.Name = "ctlInheritedList"
        Me.ctlInheritedList.OverlayText.TextColor = System.Drawing.Color.Red
        Me.ctlInheritedList.OverriddeFont = Nothing
        Me.ctlInheritedList.RetainListViewEvenAfterClosingForm = False
        Me.ctlInheritedList.RowIndexOfTotals = -1
        Me.ctlInheritedList.SaveCheckBoxColumn = False
        Me.ctlInheritedList.ScreenId = "4"
        Me.ctlInheritedList.ShowCommandMenuOnRightClick = True
        Me.ctlInheritedList.ShowContextMenu = True
        Me.ctlInheritedList.ShowGetColumnsWidth = False
        Me.ctlInheritedList.ShowGroups = False
        Me.ctlInheritedList.ShowListviewColorSetting = True
        Me.ctlInheritedList.ShowSaveSettings = True
        Me.ctlInheritedList.ShowSaveToTextFile = True
        Me.ctlInheritedList.ShowSelectColumns = True
        Me.ctlInheritedList.Size = New System.Drawing.Size(987, 101)
        Me.ctlInheritedList.stopFlicker = False
        Me.ctlInheritedList.TabIndex = 2
        Me.ctlInheritedList.Title = ""
        Me.ctlInheritedList.TotalIncluded = False
        Me.ctlInheritedList.UseCompatibleStateImageBehavior = False
        Me.ctlInheritedList.View = System.Windows.Forms.View.Details
        Me.ctlInheritedList.VirtualMode = True
        '
        'pnlSearchResult
        '
        Me.pnlSearchResult.BackColor = System.Drawing.SystemColors.Control
        Me.pnlSearchResult.Controls.Add(Me.pnlTrade)
        Me.pnlSearchResult.Controls.Add(Me.SplitterDtls)
        Me.pnlSearchResult.Controls.Add(Me.pnlOrder)
        Me.pnlSearchResult.Controls.Add(Me.plnSearchControlExtraControls)
        Me.pnlSearchResult.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlSearchResult.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSearchResult.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSearchResult.Location = New System.Drawing.Point(0, 0)
        Me.pnlSearchResult.Name = "pnlSearchResult"
        Me.pnlSearchResult.Size = New System.Drawing.Size(987, 483)
        Me.pnlSearchResult.SkipBackColorOverride = False
        Me.pnlSearchResult.SkipForeColorOverride = False
        Me.pnlSearchResult.TabIndex = 1
        '
        'pnlTrade
        '
        Me.pnlTrade.BackColor = System.Drawing.SystemColors.Control
        Me.pnlTrade.Controls.Add(Me.ctlTradeInheritedListview)
        Me.pnlTrade.Controls.Add(Me.pnlSeperator)
        Me.pnlTrade.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlTrade.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlTrade.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlTrade.Location = New System.Drawing.Point(0, 124)
        Me.pnlTrade.Name = "pnlTrade"
        Me.pnlTrade.Size = New System.Drawing.Size(987, 359)
        Me.pnlTrade.SkipBackColorOverride = False
        Me.pnlTrade.SkipForeColorOverride = False
        Me.pnlTrade.TabIndex = 3
        Me.pnlTrade.Visible = False
        '
        'ctlTradeInheritedListview
        '
        Me.ctlTradeInheritedListview.AllowColumnReorder = True
        Me.ctlTradeInheritedListview.AllowTextFileSaveOption = False
        Me.ctlTradeInheritedListview.AutoAdjustSize = False
        Me.ctlTradeInheritedListview.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.ctlTradeInheritedListview.CheckBoxes = False
        Me.ctlTradeInheritedListview.ColumnsChanged = True
        Me.ctlTradeInheritedListview.ControlIndex = CType(1, Short)
        Me.ctlTradeInheritedListview.DisableRightClick = False
        Me.ctlTradeInheritedListview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlTradeInheritedListview.FetchNSaveToLDB = False
        Me.ctlTradeInheritedListview.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.ctlTradeInheritedListview.ForeColor = System.Drawing.Color.Black
        Me.ctlTradeInheritedListview.FullRowSelect = True
        Me.ctlTradeInheritedListview.HideSelection = False
        Me.ctlTradeInheritedListview.IsCollapsed = False
        Me.ctlTradeInheritedListview.IsSkipOverrideBackColor = False
        Me.ctlTradeInheritedListview.IsSkipOverrideFont = False
        Me.ctlTradeInheritedListview.IsSkipOverrideForeColor = False
        Me.ctlTradeInheritedListview.IsTotalIncluded = False
        Me.ctlTradeInheritedListview.LabelEdit = True
        Me.ctlTradeInheritedListview.Location = New System.Drawing.Point(0, 15)
        Me.ctlTradeInheritedListview.MaxID = CType(0, Long)
        Me.ctlTradeInheritedListview.MaxIdColumnIndex = 0
        Me.ctlTradeInheritedListview.MaxIdColumnName = Nothing
        Me.ctlTradeInheritedListview.Name = "ctlTradeInheritedListview"
        Me.ctlTradeInheritedListview.OverlayText.TextColor = System.Drawing.Color.Red
        Me.ctlTradeInheritedListview.OverriddeFont = Nothing
        Me.ctlTradeInheritedListview.RetainListViewEvenAfterClosingForm = False
        Me.ctlTradeInheritedListview.RowIndexOfTotals = -1
        Me.ctlTradeInheritedListview.SaveCheckBoxColumn = False
        Me.ctlTradeInheritedListview.ScreenId = "5"
        Me.ctlTradeInheritedListview.ShowCommandMenuOnRightClick = True
        Me.ctlTradeInheritedListview.ShowContextMenu = True
        Me.ctlTradeInheritedListview.ShowGetColumnsWidth = False
        Me.ctlTradeInheritedListview.ShowGroups = False
        Me.ctlTradeInheritedListview.ShowListviewColorSetting = False
        Me.ctlTradeInheritedListview.ShowSaveSettings = True
        Me.ctlTradeInheritedListview.ShowSaveToTextFile = True
        Me.ctlTradeInheritedListview.ShowSelectColumns = True
        Me.ctlTradeInheritedListview.Size = New System.Drawing.Size(987, 344)
        Me.ctlTradeInheritedListview.stopFlicker = False
        Me.ctlTradeInheritedListview.TabIndex = 3
        Me.ctlTradeInheritedListview.Title = ""
        Me.ctlTradeInheritedListview.TotalIncluded = False
        Me.ctlTradeInheritedListview.UseCompatibleStateImageBehavior = False
        Me.ctlTradeInheritedListview.View = System.Windows.Forms.View.Details
        Me.ctlTradeInheritedListview.VirtualMode = True
        '
        'pnlSeperator
        '
        Me.pnlSeperator.BackColor = System.Drawing.SystemColors.Control
        Me.pnlSeperator.Controls.Add(Me.lblTrades)
        Me.pnlSeperator.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSeperator.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSeperator.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSeperator.Location = New System.Drawing.Point(0, 0)
        Me.pnlSeperator.Name = "pnlSeperator"
        Me.pnlSeperator.Size = New System.Drawing.Size(987, 15)
        Me.pnlSeperator.SkipBackColorOverride = False
        Me.pnlSeperator.SkipForeColorOverride = False
        Me.pnlSeperator.TabIndex = 14
        Me.pnlSeperator.Visible = False
        '
        'lblTrades
        '
        Me.lblTrades.AutoSize = True
        Me.lblTrades.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblTrades.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTrades.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTrades.Location = New System.Drawing.Point(987, 0)
        Me.lblTrades.Name = "lblTrades"
        Me.lblTrades.Size = New System.Drawing.Size(0, 13)
        Me.lblTrades.TabIndex = 0
        '
        'SplitterDtls
        '
        Me.SplitterDtls.BackColor = System.Drawing.SystemColors.GrayText
        Me.SplitterDtls.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitterDtls.Dock = System.Windows.Forms.DockStyle.Top
        Me.SplitterDtls.Location = New System.Drawing.Point(0, 119)
        Me.SplitterDtls.Name = "SplitterDtls"
        Me.SplitterDtls.Size = New System.Drawing.Size(987, 5)
        Me.SplitterDtls.TabIndex = 13
        Me.SplitterDtls.TabStop = False
        '
        'pnlOrder
        '
        Me.pnlOrder.BackColor = System.Drawing.SystemColors.Control
        Me.pnlOrder.Controls.Add(Me.ctlInheritedList)
        Me.pnlOrder.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlOrder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlOrder.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlOrder.Location = New System.Drawing.Point(0, 18)
        Me.pnlOrder.Name = "pnlOrder"
        Me.pnlOrder.Size = New System.Drawing.Size(987, 101)
        Me.pnlOrder.SkipBackColorOverride = False
        Me.pnlOrder.SkipForeColorOverride = False
        Me.pnlOrder.TabIndex = 1
        '
        'sbpTradesTotal
        '
        Me.sbpTradesTotal.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.sbpTradesTotal.Name = "sbpTradesTotal"
        Me.sbpTradesTotal.Size = New System.Drawing.Size(4, 17)
        '
        'sbpQty
        '
        Me.sbpQty.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.sbpQty.Name = "sbpQty"
        Me.sbpQty.Size = New System.Drawing.Size(4, 17)
        '
        'sbpPendingQty
        '
        Me.sbpPendingQty.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.sbpPendingQty.Name = "sbpPendingQty"
        Me.sbpPendingQty.Size = New System.Drawing.Size(4, 17)
        '
        'sbpValue
        '
        Me.sbpValue.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.sbpValue.Name = "sbpValue"
        Me.sbpValue.Size = New System.Drawing.Size(4, 17)
        '
        'sbpTradedValue
        '
        Me.sbpTradedValue.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.sbpTradedValue.Name = "sbpTradedValue"
        Me.sbpTradedValue.Size = New System.Drawing.Size(4, 17)
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lblStatus, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.cboStatus, 1, 1)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 9)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 35.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(223, 22)
        Me.TableLayoutPanel1.TabIndex = 19
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.BackColor = System.Drawing.SystemColors.Control
        Me.lblStatus.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatus.Location = New System.Drawing.Point(3, 0)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(60, 22)
        Me.lblStatus.SkipBackColorOverride = False
        Me.lblStatus.SkipFontOverride = False
        Me.lblStatus.SkipForeColorOverride = False
        Me.lblStatus.TabIndex = 14
        Me.lblStatus.Text = "Status"
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboStatus
        '
        Me.cboStatus.BackColor = System.Drawing.Color.White
        Me.cboStatus.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStatus.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cboStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboStatus.IS_ReadOnly = False
        Me.cboStatus.Location = New System.Drawing.Point(69, 3)
        Me.cboStatus.Name = "cboStatus"
        Me.cboStatus.Size = New System.Drawing.Size(151, 21)
        Me.cboStatus.TabIndex = 15
        '
        'pnlSearch
        '
        Me.pnlSearch.AutoScroll = True
        Me.pnlSearch.Controls.Add(Me.TableLayoutPanel1)
        Me.pnlSearch.Controls.Add(Me.ctlSearchControl)
        Me.pnlSearch.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSearch.Location = New System.Drawing.Point(0, 0)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(245, 483)
        Me.pnlSearch.SkipBackColorOverride = True
        Me.pnlSearch.SkipForeColorOverride = False
        Me.pnlSearch.TabIndex = 2
        '
        'ctlSearchControl
        '
        Me.ctlSearchControl.Account = ""
        Me.ctlSearchControl.Aggregate = False
        Me.ctlSearchControl.AutoSize = True
        Me.ctlSearchControl.BackColor = System.Drawing.SystemColors.Control
        Me.ctlSearchControl.Controls.Add(Me.pnlSeach)
        Me.ctlSearchControl.DisableBuyIntra = True
        Me.ctlSearchControl.DisableFields = True
        Me.ctlSearchControl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlSearchControl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlSearchControl.Group = True
        Me.ctlSearchControl.Individual = False
        Me.ctlSearchControl.Location = New System.Drawing.Point(-9, 31)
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
        Me.ctlSearchControl.ShowAggregate_PaymentForm = False
        Me.ctlSearchControl.ShowBackOfficeNProfile = True
        Me.ctlSearchControl.ShowBuySell = False
        Me.ctlSearchControl.ShowDeliverySegments = False
        Me.ctlSearchControl.ShowExchange = False
        Me.ctlSearchControl.ShowExpiryDate = False
        Me.ctlSearchControl.ShowExpiryDate_PaymentForm = False
        Me.ctlSearchControl.ShowId = False
        Me.ctlSearchControl.ShowInstrumentType = False
        Me.ctlSearchControl.ShowIntraDay = False
        Me.ctlSearchControl.ShowIntraDayBuySell = False
        Me.ctlSearchControl.ShowIntraDayBuySell_PaymentForm = False
        Me.ctlSearchControl.ShowMarket = False
        Me.ctlSearchControl.ShowOptionType = False
        Me.ctlSearchControl.ShowOptionType_PaymentForm = False
        Me.ctlSearchControl.ShowProfile = False
        Me.ctlSearchControl.ShowSegment = False
        Me.ctlSearchControl.ShowSeries = False
        Me.ctlSearchControl.ShowStrikePrice = False
        Me.ctlSearchControl.ShowStrikePrice_PaymentForm = False
        Me.ctlSearchControl.ShowSymbol = False
        Me.ctlSearchControl.ShowUserTypeSelection = False
        Me.ctlSearchControl.Size = New System.Drawing.Size(248, 474)
        Me.ctlSearchControl.SkipOverride = False
        Me.ctlSearchControl.TabIndex = 0
        '
        'pnlSeach
        '
        Me.pnlSeach.AutoSize = True
        Me.pnlSeach.BackColor = System.Drawing.SystemColors.Control
        Me.pnlSeach.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSeach.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSeach.Location = New System.Drawing.Point(5, 15)
        Me.pnlSeach.Name = "pnlSeach"
        Me.pnlSeach.Size = New System.Drawing.Size(240, 456)
        Me.pnlSeach.SkipBackColorOverride = False
        Me.pnlSeach.SkipForeColorOverride = False
        Me.pnlSeach.TabIndex = 0
        '
        'frmListBankTransactions
        '
        Me.AllowWinStateSave = True
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(987, 505)
        Me.Controls.Add(Me.pnlSearch)
        Me.Controls.Add(Me.pnlSearchResult)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.IS_DockObjReq = True
        Me.IS_MWLinked = True
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MyText = "Payment Book"
        Me.Name = "frmListBankTransactions"
        Me.ShowInTaskbar = False
        Me.Text = "Payment Book"
        Me.Controls.SetChildIndex(Me.pnlSearchResult, 0)
        Me.Controls.SetChildIndex(Me.pnlSearch, 0)
        Me.plnSearchControlExtraControls.ResumeLayout(False)
        Me.plnSearchControlExtraControls.PerformLayout()
        CType(Me.ctlInheritedList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSearchResult.ResumeLayout(False)
        Me.pnlTrade.ResumeLayout(False)
        CType(Me.ctlTradeInheritedListview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSeperator.ResumeLayout(False)
        Me.pnlSeperator.PerformLayout()
        Me.pnlOrder.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.pnlSearch.ResumeLayout(False)
        Me.pnlSearch.PerformLayout()
        Me.ctlSearchControl.ResumeLayout(False)
        Me.ctlSearchControl.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
