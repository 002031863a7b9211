Partial Class frmListNetPosition_TradeWise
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.pnlSearchResult = New GUI.cmpPanel(Me.components)
        Me.ctlInheritedList = New InheritedList.InheritedVirtualListfast()
        Me.pnlButtons = New GUI.cmpPanel(Me.components)
        Me.lblNote = New System.Windows.Forms.Label()
        Me.lblfrmname = New System.Windows.Forms.Label()
        Me.btnCancel = New GUI.cmpButton(Me.components)
        Me.btnFind = New GUI.cmpButton(Me.components)
        Me.pnlHeader = New GUI.cmpPanel(Me.components)
        Me.chkdayposition = New GUI.cmpCheckbox(Me.components)
        Me.pnlSearch = New GUI.cmpPanel(Me.components)
        Me.pnlReportType = New System.Windows.Forms.TableLayoutPanel()
        Me.cboReportType = New GUI.cmpCombobox(Me.components)
        Me.lblReportType = New GUI.cmpLabel(Me.components)
        Me.scNetPosition = New SearchControl.SearchControl()
        Me.sbpNetMTM = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sbpNetProfit = New System.Windows.Forms.ToolStripStatusLabel()
        Me.pnlSearchResult.SuspendLayout()
        CType(Me.ctlInheritedList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlButtons.SuspendLayout()
        Me.pnlHeader.SuspendLayout()
        Me.pnlSearch.SuspendLayout()
        Me.pnlReportType.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlSearchResult
        '
        Me.pnlSearchResult.BackColor = System.Drawing.SystemColors.Control
        Me.pnlSearchResult.Controls.Add(Me.ctlInheritedList)
        Me.pnlSearchResult.Controls.Add(Me.pnlButtons)
        Me.pnlSearchResult.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlSearchResult.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSearchResult.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSearchResult.Location = New System.Drawing.Point(228, 0)
        Me.pnlSearchResult.Name = "pnlSearchResult"
        Me.pnlSearchResult.Size = New System.Drawing.Size(644, 491)
        Me.pnlSearchResult.SkipBackColorOverride = False
        Me.pnlSearchResult.SkipForeColorOverride = False
        Me.pnlSearchResult.TabIndex = 8
        '
        'ctlInheritedList
        '
        Me.ctlInheritedList.AllowColumnReorder = True
        Me.ctlInheritedList.AllowTextFileSaveOption = True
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
        Me.ctlInheritedList.Location = New System.Drawing.Point(0, 17)
        Me.ctlInheritedList.MaxID = CType(0, Long)
        Me.ctlInheritedList.MaxIdColumnIndex = 0
        Me.ctlInheritedList.MaxIdColumnName = Nothing
        Me.ctlInheritedList.Name = "ctlInheritedList"
        Me.ctlInheritedList.OverriddeFont = Nothing
        Me.ctlInheritedList.RetainListViewEvenAfterClosingForm = False
        Me.ctlInheritedList.RowIndexOfTotals = -1
        Me.ctlInheritedList.SaveCheckBoxColumn = False
        Me.ctlInheritedList.ScreenId = "0"
        Me.ctlInheritedList.ShowCommandMenuOnRightClick = True
        Me.ctlInheritedList.ShowContextMenu = True
        Me.ctlInheritedList.ShowGetColumnsWidth = False
        Me.ctlInheritedList.ShowGroups = False
        Me.ctlInheritedList.ShowListviewColorSetting = True
        Me.ctlInheritedList.ShowSaveSettings = True
        Me.ctlInheritedList.ShowSaveToTextFile = True
        Me.ctlInheritedList.ShowSelectColumns = True
        Me.ctlInheritedList.Size = New System.Drawing.Size(644, 474)
        Me.ctlInheritedList.stopFlicker = False
        Me.ctlInheritedList.TabIndex = 5
        Me.ctlInheritedList.Title = ""
        Me.ctlInheritedList.TotalIncluded = False
        Me.ctlInheritedList.UseCompatibleStateImageBehavior = False
        Me.ctlInheritedList.View = System.Windows.Forms.View.Details
        Me.ctlInheritedList.VirtualMode = True
        '
        'pnlButtons
        '
        Me.pnlButtons.BackColor = System.Drawing.SystemColors.Control
        Me.pnlButtons.Controls.Add(Me.lblNote)
        Me.pnlButtons.Controls.Add(Me.lblfrmname)
        Me.pnlButtons.Controls.Add(Me.btnCancel)
        Me.pnlButtons.Controls.Add(Me.btnFind)
        Me.pnlButtons.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlButtons.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlButtons.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlButtons.Location = New System.Drawing.Point(0, 0)
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.Size = New System.Drawing.Size(644, 17)
        Me.pnlButtons.SkipBackColorOverride = False
        Me.pnlButtons.SkipForeColorOverride = False
        Me.pnlButtons.TabIndex = 3
        '
        'lblNote
        '
        Me.lblNote.BackColor = System.Drawing.Color.Transparent
        Me.lblNote.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblNote.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNote.ForeColor = System.Drawing.Color.Maroon
        Me.lblNote.Location = New System.Drawing.Point(199, 0)
        Me.lblNote.Name = "lblNote"
        Me.lblNote.Size = New System.Drawing.Size(371, 17)
        Me.lblNote.TabIndex = 16
        Me.lblNote.Text = "COLUMN REPOSITIONING will only take place after ""Save Setting"""
        Me.lblNote.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblfrmname
        '
        Me.lblfrmname.BackColor = System.Drawing.Color.Transparent
        Me.lblfrmname.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblfrmname.Location = New System.Drawing.Point(130, 0)
        Me.lblfrmname.Name = "lblfrmname"
        Me.lblfrmname.Size = New System.Drawing.Size(69, 17)
        Me.lblfrmname.TabIndex = 15
        Me.lblfrmname.Text = "Net Position(Trade Wise)"
        Me.lblfrmname.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnCancel
        '
        Me.btnCancel.ChangeBackGroundImageAtRunTime = False
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCancel.Location = New System.Drawing.Point(65, 0)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.OverrideForeColor = False
        Me.btnCancel.Size = New System.Drawing.Size(65, 17)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Close"
        '
        'btnFind
        '
        Me.btnFind.ChangeBackGroundImageAtRunTime = False
        Me.btnFind.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnFind.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFind.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnFind.Location = New System.Drawing.Point(0, 0)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.OverrideForeColor = False
        Me.btnFind.Size = New System.Drawing.Size(65, 17)
        Me.btnFind.TabIndex = 2
        Me.btnFind.Text = "Refresh"
        '
        'pnlHeader
        '
        Me.pnlHeader.Controls.Add(Me.chkdayposition)
        Me.pnlHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlHeader.Location = New System.Drawing.Point(3, 397)
        Me.pnlHeader.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(225, 75)
        Me.pnlHeader.SkipBackColorOverride = True
        Me.pnlHeader.SkipForeColorOverride = False
        Me.pnlHeader.TabIndex = 2
        '
        'chkdayposition
        '
        Me.chkdayposition.AutoSize = True
        Me.chkdayposition.BackColor = System.Drawing.SystemColors.Control
        Me.chkdayposition.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkdayposition.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkdayposition.Location = New System.Drawing.Point(10, 15)
        Me.chkdayposition.Name = "chkdayposition"
        Me.chkdayposition.Size = New System.Drawing.Size(139, 17)
        Me.chkdayposition.SkipBackColorOverride = False
        Me.chkdayposition.SkipFontOverride = False
        Me.chkdayposition.SkipForeColorOverride = False
        Me.chkdayposition.TabIndex = 0
        Me.chkdayposition.Text = "Show Day Position Only"
        Me.chkdayposition.UseVisualStyleBackColor = False
        '
        'pnlSearch
        '
        Me.pnlSearch.AutoScroll = True
        Me.pnlSearch.Controls.Add(Me.pnlHeader)
        Me.pnlSearch.Controls.Add(Me.pnlReportType)
        Me.pnlSearch.Controls.Add(Me.scNetPosition)
        Me.pnlSearch.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSearch.Location = New System.Drawing.Point(0, 0)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(228, 491)
        Me.pnlSearch.SkipBackColorOverride = True
        Me.pnlSearch.SkipForeColorOverride = False
        Me.pnlSearch.TabIndex = 5
        '
        'pnlReportType
        '
        Me.pnlReportType.ColumnCount = 2
        Me.pnlReportType.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.pnlReportType.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.pnlReportType.Controls.Add(Me.cboReportType, 1, 0)
        Me.pnlReportType.Controls.Add(Me.lblReportType, 0, 0)
        Me.pnlReportType.Location = New System.Drawing.Point(3, 369)
        Me.pnlReportType.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlReportType.Name = "pnlReportType"
        Me.pnlReportType.RowCount = 1
        Me.pnlReportType.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.pnlReportType.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.pnlReportType.Size = New System.Drawing.Size(225, 27)
        Me.pnlReportType.TabIndex = 3
        Me.pnlReportType.Visible = False
        '
        'cboReportType
        '
        Me.cboReportType.BackColor = System.Drawing.Color.White
        Me.cboReportType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboReportType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboReportType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboReportType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboReportType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboReportType.IS_ReadOnly = False
        Me.cboReportType.Location = New System.Drawing.Point(70, 3)
        Me.cboReportType.Name = "cboReportType"
        Me.cboReportType.Size = New System.Drawing.Size(152, 21)
        Me.cboReportType.TabIndex = 1
        '
        'lblReportType
        '
        Me.lblReportType.AutoSize = True
        Me.lblReportType.BackColor = System.Drawing.SystemColors.Control
        Me.lblReportType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblReportType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblReportType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblReportType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblReportType.Location = New System.Drawing.Point(3, 0)
        Me.lblReportType.Name = "lblReportType"
        Me.lblReportType.Size = New System.Drawing.Size(61, 27)
        Me.lblReportType.SkipBackColorOverride = False
        Me.lblReportType.SkipFontOverride = False
        Me.lblReportType.SkipForeColorOverride = False
        Me.lblReportType.TabIndex = 1
        Me.lblReportType.Text = "Rpt Type"
        Me.lblReportType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'scNetPosition
        '
        Me.scNetPosition.Account = ""
        Me.scNetPosition.Aggregate = False
        Me.scNetPosition.AutoSize = True
        Me.scNetPosition.BackColor = System.Drawing.SystemColors.Control
        Me.scNetPosition.DisableBuyIntra = True
        Me.scNetPosition.DisableFields = True
        Me.scNetPosition.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.scNetPosition.ForeColor = System.Drawing.SystemColors.ControlText
        Me.scNetPosition.Group = True
        Me.scNetPosition.Individual = False
        Me.scNetPosition.Location = New System.Drawing.Point(0, -3)
        Me.scNetPosition.LoginDetails = Nothing
        Me.scNetPosition.Name = "scNetPosition"
        Me.scNetPosition.SelectedAccount = ""
        Me.scNetPosition.SelectedBuySell = "0"
        Me.scNetPosition.SelectedDisplayExpiryDate = ""
        Me.scNetPosition.SelectedDisplayStrikePrice = ""
        Me.scNetPosition.selectedExchange = ""
        Me.scNetPosition.SelectedExchangeId = "0"
        Me.scNetPosition.SelectedId = ""
        Me.scNetPosition.SelectedInstrumentName = ""
        Me.scNetPosition.selectedMarket = ""
        Me.scNetPosition.SelectedMarketId = "0"
        Me.scNetPosition.SelectedOptionType = ""
        Me.scNetPosition.selectedSegment = ""
        Me.scNetPosition.SelectedSegmentId = ""
        Me.scNetPosition.SelectedSeries = ""
        Me.scNetPosition.SelectedSymbol = ""
        Me.scNetPosition.ShowAccount = True
        Me.scNetPosition.ShowAggregate = False
        Me.scNetPosition.ShowBackOfficeNProfile = True
        Me.scNetPosition.ShowBuySell = False
        Me.scNetPosition.ShowDeliverySegments = False
        Me.scNetPosition.ShowExchange = True
        Me.scNetPosition.ShowExpiryDate = True
        Me.scNetPosition.ShowId = False
        Me.scNetPosition.ShowInstrumentType = True
        Me.scNetPosition.ShowIntraDay = True
        Me.scNetPosition.ShowIntraDayBuySell = True
        Me.scNetPosition.ShowMarket = True
        Me.scNetPosition.ShowOptionType = True
        Me.scNetPosition.ShowProfile = False
        Me.scNetPosition.ShowSegment = True
        Me.scNetPosition.ShowSeries = False
        Me.scNetPosition.ShowStrikePrice = True
        Me.scNetPosition.ShowSymbol = True
        Me.scNetPosition.ShowUserTypeSelection = True
        Me.scNetPosition.Size = New System.Drawing.Size(292, 474)
        Me.scNetPosition.SkipOverride = False
        Me.scNetPosition.TabIndex = 0
        '
        'sbpNetMTM
        '
        Me.sbpNetMTM.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.sbpNetMTM.Name = "sbpNetMTM"
        Me.sbpNetMTM.Size = New System.Drawing.Size(4, 17)
        '
        'sbpNetProfit
        '
        Me.sbpNetProfit.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.sbpNetProfit.Name = "sbpNetProfit"
        Me.sbpNetProfit.Size = New System.Drawing.Size(0, 17)
        '
        'frmListNetPosition_TradeWise
        '
        Me.AcceptButton = Me.btnFind
        Me.AllowWinStateSave = True
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(872, 513)
        Me.Controls.Add(Me.pnlSearchResult)
        Me.Controls.Add(Me.pnlSearch)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.IS_DockObjReq = True
        Me.IS_MWLinked = True
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MyText = "Net Position (Trade Wise)"
        Me.Name = "frmListNetPosition_TradeWise"
        Me.ShowInTaskbar = False
        Me.Tag = ""
        Me.Text = "Net Position (Trade Wise)"
        Me.Controls.SetChildIndex(Me.pnlSearch, 0)
        Me.Controls.SetChildIndex(Me.pnlSearchResult, 0)
        Me.pnlSearchResult.ResumeLayout(False)
        CType(Me.ctlInheritedList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlButtons.ResumeLayout(False)
        Me.pnlHeader.ResumeLayout(False)
        Me.pnlHeader.PerformLayout()
        Me.pnlSearch.ResumeLayout(False)
        Me.pnlSearch.PerformLayout()
        Me.pnlReportType.ResumeLayout(False)
        Me.pnlReportType.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlSearchResult As GUI.cmpPanel
    Friend WithEvents pnlButtons As GUI.cmpPanel
    Friend WithEvents pnlSearch As GUI.cmpPanel
    Friend WithEvents btnFind As GUI.cmpButton
    Friend WithEvents btnCancel As GUI.cmpButton
    Friend WithEvents pnlHeader As GUI.cmpPanel
    Friend WithEvents cboReportType As GUI.cmpCombobox
    Friend WithEvents lblReportType As GUI.cmpLabel
    Friend WithEvents lblfrmname As System.Windows.Forms.Label
    Private WithEvents sbpNetMTM As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents sbpNetProfit As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents scNetPosition As SearchControl.SearchControl
    Friend WithEvents pnlReportType As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ctlInheritedList As InheritedList.InheritedVirtualListfast
    Friend WithEvents chkdayposition As GUI.cmpCheckbox
    Friend WithEvents lblNote As System.Windows.Forms.Label

End Class
