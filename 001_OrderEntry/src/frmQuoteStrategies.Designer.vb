Partial Class frmQuoteStrategies
    Inherits GUI.cmpForm

#Region "Windows Form Designer generated code "
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requ ired by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    Friend WithEvents cmdFind As GUI.cmpButton
    Friend WithEvents btnDelete As GUI.cmpButton
    Friend WithEvents pnlSearch As GUI.cmpPanel
    Friend WithEvents ctlInheritedList As InheritedList.InheritedList
    Friend WithEvents btnCancel As GUI.cmpButton
    Friend WithEvents ctlSearchControl As SearchControl.SearchControl
    Friend WithEvents plnSearchControlExtraControls As GUI.cmpPanel
    Friend WithEvents pnlSearchResult As GUI.cmpPanel
    Friend WithEvents lblfrmname As System.Windows.Forms.Label
    Private WithEvents sbpTradesTotal As System.Windows.Forms.StatusBarPanel
    Private WithEvents sbpQty As System.Windows.Forms.StatusBarPanel
    Private WithEvents sbpPendingQty As System.Windows.Forms.StatusBarPanel
    Private WithEvents sbpValue As System.Windows.Forms.StatusBarPanel
    Private WithEvents sbpTradedValue As System.Windows.Forms.StatusBarPanel
    Friend WithEvents btnModify As GUI.cmpButton
    Friend WithEvents btnNew As GUI.cmpButton
    Friend WithEvents lblStatus As GUI.cmpLabel
    Friend WithEvents cboStatus As GUI.cmpCombobox
    Friend WithEvents btnView As GUI.cmpButton
    Friend WithEvents pnlInheritedList As GUI.cmpPanel
    Friend WithEvents btnDaySummary As GUI.cmpButton
#End Region

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.cmdFind = New GUI.cmpButton(components)
        Me.btnDelete = New GUI.cmpButton(components)
        Me.btnModify = New GUI.cmpButton(components)
        Me.pnlSearch = New GUI.cmpPanel(components)
        Me.cboStatus = New GUI.cmpCombobox(components)
        Me.lblStatus = New GUI.cmpLabel(components)
        Me.ctlSearchControl = New SearchControl.SearchControl
        Me.plnSearchControlExtraControls = New GUI.cmpPanel(components)
        Me.btnDaySummary = New GUI.cmpButton(components)
        Me.lblfrmname = New System.Windows.Forms.Label
        Me.btnCancel = New GUI.cmpButton(components)
        Me.btnNew = New GUI.cmpButton(components)
        Me.btnView = New GUI.cmpButton(components)
        Me.ctlInheritedList = New InheritedList.InheritedList
        Me.pnlSearchResult = New GUI.cmpPanel(components)
        Me.pnlInheritedList = New GUI.cmpPanel(components)
        Me.sbpTradesTotal = New System.Windows.Forms.StatusBarPanel
        Me.sbpQty = New System.Windows.Forms.StatusBarPanel
        Me.sbpPendingQty = New System.Windows.Forms.StatusBarPanel
        Me.sbpValue = New System.Windows.Forms.StatusBarPanel
        Me.sbpTradedValue = New System.Windows.Forms.StatusBarPanel
        Me.pnlSearch.SuspendLayout()
        Me.plnSearchControlExtraControls.SuspendLayout()
        Me.pnlSearchResult.SuspendLayout()
        Me.pnlInheritedList.SuspendLayout()
        CType(Me.sbpTradesTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpQty, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpPendingQty, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpTradedValue, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.cmdFind.Text = "&Refresh"
        '
        'btnDelete
        '
        Me.btnDelete.ChangeBackGroundImageAtRunTime = False
        Me.btnDelete.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnDelete.Location = New System.Drawing.Point(260, 0)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.OverrideForeColor = False
        Me.btnDelete.Size = New System.Drawing.Size(65, 18)
        Me.btnDelete.TabIndex = 5
        Me.btnDelete.Text = "&Delete"
        '
        'btnModify
        '
        Me.btnModify.ChangeBackGroundImageAtRunTime = False
        Me.btnModify.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnModify.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnModify.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnModify.Location = New System.Drawing.Point(195, 0)
        Me.btnModify.Name = "btnModify"
        Me.btnModify.OverrideForeColor = False
        Me.btnModify.Size = New System.Drawing.Size(65, 18)
        Me.btnModify.TabIndex = 4
        Me.btnModify.Text = "&Modify"
        '
        'pnlSearch
        '
        Me.pnlSearch.AutoScroll = True
        Me.pnlSearch.Controls.Add(Me.cboStatus)
        Me.pnlSearch.Controls.Add(Me.lblStatus)
        Me.pnlSearch.Controls.Add(Me.ctlSearchControl)
        Me.pnlSearch.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSearch.Location = New System.Drawing.Point(0, 0)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(245, 391)
        Me.pnlSearch.SkipBackColorOverride = True
        Me.pnlSearch.SkipForeColorOverride = False
        Me.pnlSearch.TabIndex = 0
        '
        'cboStatus
        '
        Me.cboStatus.BackColor = System.Drawing.Color.White
        Me.cboStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboStatus.IS_ReadOnly = False
        Me.cboStatus.Items.AddRange(New Object() {"Running", "InActive"})
        Me.cboStatus.Location = New System.Drawing.Point(80, 284)
        Me.cboStatus.Name = "cboStatus"
        Me.cboStatus.Size = New System.Drawing.Size(162, 21)
        Me.cboStatus.TabIndex = 2
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.BackColor = System.Drawing.SystemColors.Control
        Me.lblStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatus.Location = New System.Drawing.Point(11, 286)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(37, 13)
        Me.lblStatus.SkipBackColorOverride = False
        Me.lblStatus.SkipFontOverride = False
        Me.lblStatus.SkipForeColorOverride = False
        Me.lblStatus.TabIndex = 1
        Me.lblStatus.Text = "Status"
        '
        'ctlSearchControl
        '
        Me.ctlSearchControl.Account = ""
        Me.ctlSearchControl.Aggregate = False
        Me.ctlSearchControl.BackColor = System.Drawing.SystemColors.Control
        Me.ctlSearchControl.DisableBuyIntra = True
        Me.ctlSearchControl.DisableFields = True
        Me.ctlSearchControl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlSearchControl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlSearchControl.Group = True
        Me.ctlSearchControl.Individual = False
        Me.ctlSearchControl.Location = New System.Drawing.Point(0, 5)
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
        Me.ctlSearchControl.ShowIntraDay = False
        Me.ctlSearchControl.ShowIntraDayBuySell = False
        Me.ctlSearchControl.ShowOptionType = True
        Me.ctlSearchControl.ShowProfile = False
        Me.ctlSearchControl.ShowSegment = True
        Me.ctlSearchControl.ShowSeries = True
        Me.ctlSearchControl.ShowStrikePrice = True
        Me.ctlSearchControl.ShowSymbol = True
        Me.ctlSearchControl.ShowUserTypeSelection = False
        Me.ctlSearchControl.Size = New System.Drawing.Size(245, 277)
        Me.ctlSearchControl.SkipOverride = False
        Me.ctlSearchControl.TabIndex = 0
        '
        'plnSearchControlExtraControls
        '
        Me.plnSearchControlExtraControls.BackColor = System.Drawing.SystemColors.Control
        Me.plnSearchControlExtraControls.Controls.Add(Me.btnDaySummary)
        Me.plnSearchControlExtraControls.Controls.Add(Me.lblfrmname)
        Me.plnSearchControlExtraControls.Controls.Add(Me.btnCancel)
        Me.plnSearchControlExtraControls.Controls.Add(Me.btnDelete)
        Me.plnSearchControlExtraControls.Controls.Add(Me.btnModify)
        Me.plnSearchControlExtraControls.Controls.Add(Me.btnNew)
        Me.plnSearchControlExtraControls.Controls.Add(Me.btnView)
        Me.plnSearchControlExtraControls.Controls.Add(Me.cmdFind)
        Me.plnSearchControlExtraControls.Dock = System.Windows.Forms.DockStyle.Top
        Me.plnSearchControlExtraControls.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.plnSearchControlExtraControls.ForeColor = System.Drawing.SystemColors.ControlText
        Me.plnSearchControlExtraControls.Location = New System.Drawing.Point(0, 0)
        Me.plnSearchControlExtraControls.Name = "plnSearchControlExtraControls"
        Me.plnSearchControlExtraControls.Size = New System.Drawing.Size(715, 18)
        Me.plnSearchControlExtraControls.SkipBackColorOverride = False
        Me.plnSearchControlExtraControls.SkipForeColorOverride = False
        Me.plnSearchControlExtraControls.TabIndex = 0
        '
        'btnDaySummary
        '
        Me.btnDaySummary.ChangeBackGroundImageAtRunTime = False
        Me.btnDaySummary.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnDaySummary.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDaySummary.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnDaySummary.Location = New System.Drawing.Point(459, 0)
        Me.btnDaySummary.Name = "btnDaySummary"
        Me.btnDaySummary.OverrideForeColor = False
        Me.btnDaySummary.Size = New System.Drawing.Size(98, 18)
        Me.btnDaySummary.TabIndex = 19
        Me.btnDaySummary.Text = "Day Summary"
        '
        'lblfrmname
        '
        Me.lblfrmname.AutoSize = True
        Me.lblfrmname.BackColor = System.Drawing.Color.Transparent
        Me.lblfrmname.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblfrmname.Location = New System.Drawing.Point(557, 0)
        Me.lblfrmname.Name = "lblfrmname"
        Me.lblfrmname.Size = New System.Drawing.Size(158, 13)
        Me.lblfrmname.TabIndex = 15
        Me.lblfrmname.Text = "Quote Strategies              "
        Me.lblfrmname.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnCancel
        '
        Me.btnCancel.ChangeBackGroundImageAtRunTime = False
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCancel.Location = New System.Drawing.Point(325, 0)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.OverrideForeColor = False
        Me.btnCancel.Size = New System.Drawing.Size(65, 18)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "&Close"
        '
        'btnNew
        '
        Me.btnNew.ChangeBackGroundImageAtRunTime = False
        Me.btnNew.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnNew.Location = New System.Drawing.Point(130, 0)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.OverrideForeColor = False
        Me.btnNew.Size = New System.Drawing.Size(65, 18)
        Me.btnNew.TabIndex = 3
        Me.btnNew.Text = "&Add "
        '
        'btnView
        '
        Me.btnView.ChangeBackGroundImageAtRunTime = False
        Me.btnView.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnView.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnView.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnView.Location = New System.Drawing.Point(65, 0)
        Me.btnView.Name = "btnView"
        Me.btnView.OverrideForeColor = False
        Me.btnView.Size = New System.Drawing.Size(65, 18)
        Me.btnView.TabIndex = 18
        Me.btnView.Text = "&View"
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
        Me.ctlInheritedList.Location = New System.Drawing.Point(0, 0)
        Me.ctlInheritedList.MultiSelect = False
        Me.ctlInheritedList.Name = "ctlInheritedList"
        Me.ctlInheritedList.RowIndexOfTotals = -1
        Me.ctlInheritedList.SaveCheckBoxColumn = False
        Me.ctlInheritedList.ScreenId = "4"
        Me.ctlInheritedList.ShowGetColumnsWidth = False
        Me.ctlInheritedList.ShowSaveSettings = False
        Me.ctlInheritedList.ShowSaveToTextFile = True
        Me.ctlInheritedList.ShowSelectColumns = False
        Me.ctlInheritedList.Size = New System.Drawing.Size(715, 373)
        Me.ctlInheritedList.stopFlicker = False
        Me.ctlInheritedList.TabIndex = 2
        Me.ctlInheritedList.Title = ""
        Me.ctlInheritedList.TotalIncluded = False
        Me.ctlInheritedList.UseCompatibleStateImageBehavior = False
        Me.ctlInheritedList.View = System.Windows.Forms.View.Details
        '
        'pnlSearchResult
        '
        Me.pnlSearchResult.BackColor = System.Drawing.SystemColors.Control
        Me.pnlSearchResult.Controls.Add(Me.pnlInheritedList)
        Me.pnlSearchResult.Controls.Add(Me.plnSearchControlExtraControls)
        Me.pnlSearchResult.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlSearchResult.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSearchResult.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSearchResult.Location = New System.Drawing.Point(245, 0)
        Me.pnlSearchResult.Name = "pnlSearchResult"
        Me.pnlSearchResult.Size = New System.Drawing.Size(715, 391)
        Me.pnlSearchResult.SkipBackColorOverride = False
        Me.pnlSearchResult.SkipForeColorOverride = False
        Me.pnlSearchResult.TabIndex = 1
        '
        'pnlInheritedList
        '
        Me.pnlInheritedList.BackColor = System.Drawing.SystemColors.Control
        Me.pnlInheritedList.Controls.Add(Me.ctlInheritedList)
        Me.pnlInheritedList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlInheritedList.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlInheritedList.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlInheritedList.Location = New System.Drawing.Point(0, 18)
        Me.pnlInheritedList.Name = "pnlInheritedList"
        Me.pnlInheritedList.Size = New System.Drawing.Size(715, 373)
        Me.pnlInheritedList.SkipBackColorOverride = False
        Me.pnlInheritedList.SkipForeColorOverride = False
        Me.pnlInheritedList.TabIndex = 3
        '
        'sbpTradesTotal
        '
        Me.sbpTradesTotal.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.sbpTradesTotal.MinWidth = 100
        Me.sbpTradesTotal.Name = "sbpTradesTotal"
        '
        'sbpQty
        '
        Me.sbpQty.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.sbpQty.MinWidth = 100
        Me.sbpQty.Name = "sbpQty"
        '
        'sbpPendingQty
        '
        Me.sbpPendingQty.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.sbpPendingQty.MinWidth = 120
        Me.sbpPendingQty.Name = "sbpPendingQty"
        Me.sbpPendingQty.Width = 120
        '
        'sbpValue
        '
        Me.sbpValue.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.sbpValue.MinWidth = 100
        Me.sbpValue.Name = "sbpValue"
        '
        'sbpTradedValue
        '
        Me.sbpTradedValue.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.sbpTradedValue.MinWidth = 120
        Me.sbpTradedValue.Name = "sbpTradedValue"
        Me.sbpTradedValue.Width = 120
        '
        'frmQuoteStrategies
        '
        Me.AllowWinStateSave = True
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(960, 413)
        Me.Controls.Add(Me.pnlSearchResult)
        Me.Controls.Add(Me.pnlSearch)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.IS_DockObjReq = True
        Me.IS_MWLinked = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MyText = "Auto Quote Strategies"
        Me.Name = "frmQuoteStrategies"
        Me.ShowInTaskbar = False
        Me.Text = "Auto Quote Strategies"
        Me.Controls.SetChildIndex(Me.pnlSearch, 0)
        Me.Controls.SetChildIndex(Me.pnlSearchResult, 0)
        Me.pnlSearch.ResumeLayout(False)
        Me.pnlSearch.PerformLayout()
        Me.plnSearchControlExtraControls.ResumeLayout(False)
        Me.plnSearchControlExtraControls.PerformLayout()
        Me.pnlSearchResult.ResumeLayout(False)
        Me.pnlInheritedList.ResumeLayout(False)
        CType(Me.sbpTradesTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpQty, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpPendingQty, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpTradedValue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
