Partial Class frmExchangeAdminReportUSE
#Region "Windows Form Designer generated code"

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents pnlSearch As GUI.cmpPanel
    Friend WithEvents btnClose As GUI.cmpButton
    Friend WithEvents btnFind As GUI.cmpButton
    Friend WithEvents tabcontol As GUI.cmpTabControl
    Friend WithEvents tapOrders As GUI.cmpTabPage
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ctlInheritedListOrder As InheritedList.InheritedVirtualListfast
    Friend WithEvents btnCancelAll As GUI.cmpButton
    Friend WithEvents btnCancel As GUI.cmpButton
    Friend WithEvents taptrades As GUI.cmpTabPage
    Friend WithEvents ctlInheritedListTrade As InheritedList.InheritedVirtualListfast
    Friend WithEvents tapNetposition As GUI.cmpTabPage
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnSquareoff As GUI.cmpButton
    Friend WithEvents ctlInheritedListNetPosition As InheritedList.InheritedVirtualListfast
    Friend WithEvents tapM2M As GUI.cmpTabPage
    Friend WithEvents ctlInheritedListM2M As InheritedList.InheritedVirtualListfast
    Friend WithEvents lblLogin As GUI.cmpLabel
    Friend WithEvents lblName As GUI.cmpLabel
    Friend WithEvents txttraderID As GUI.cmpTextbox
    Friend WithEvents txtmemberID As GUI.cmpTextbox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.pnlSearch = New GUI.cmpPanel(Me.components)
        Me.lblLogin = New GUI.cmpLabel(Me.components)
        Me.lblName = New GUI.cmpLabel(Me.components)
        Me.txttraderID = New GUI.cmpTextbox(Me.components)
        Me.txtmemberID = New GUI.cmpTextbox(Me.components)
        Me.btnClose = New GUI.cmpButton(Me.components)
        Me.btnFind = New GUI.cmpButton(Me.components)
        Me.tabcontol = New GUI.cmpTabControl(Me.components)
        Me.tapOrders = New GUI.cmpTabPage(Me.components)
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.btnCancelAll = New GUI.cmpButton(Me.components)
        Me.btnCancel = New GUI.cmpButton(Me.components)
        Me.ctlInheritedListOrder = New InheritedList.InheritedVirtualListfast
        Me.taptrades = New GUI.cmpTabPage(Me.components)
        Me.ctlInheritedListTrade = New InheritedList.InheritedVirtualListfast
        Me.tapNetposition = New GUI.cmpTabPage(Me.components)
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.btnSquareoff = New GUI.cmpButton(Me.components)
        Me.ctlInheritedListNetPosition = New InheritedList.InheritedVirtualListfast
        Me.tapM2M = New GUI.cmpTabPage(Me.components)
        Me.ctlInheritedListM2M = New InheritedList.InheritedVirtualListfast
        Me.pnlSearch.SuspendLayout()
        Me.tabcontol.SuspendLayout()
        Me.tapOrders.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.ctlInheritedListOrder, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.taptrades.SuspendLayout()
        CType(Me.ctlInheritedListTrade, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tapNetposition.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.ctlInheritedListNetPosition, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tapM2M.SuspendLayout()
        CType(Me.ctlInheritedListM2M, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlSearch
        '
        Me.pnlSearch.Controls.Add(Me.lblLogin)
        Me.pnlSearch.Controls.Add(Me.lblName)
        Me.pnlSearch.Controls.Add(Me.txttraderID)
        Me.pnlSearch.Controls.Add(Me.txtmemberID)
        Me.pnlSearch.Controls.Add(Me.btnClose)
        Me.pnlSearch.Controls.Add(Me.btnFind)
        Me.pnlSearch.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSearch.Location = New System.Drawing.Point(0, 0)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(245, 318)
        Me.pnlSearch.SkipBackColorOverride = True
        Me.pnlSearch.SkipForeColorOverride = False
        Me.pnlSearch.TabIndex = 7
        '
        'lblLogin
        '
        Me.lblLogin.AutoSize = True
        Me.lblLogin.BackColor = System.Drawing.SystemColors.Control
        Me.lblLogin.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblLogin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblLogin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLogin.Location = New System.Drawing.Point(11, 70)
        Me.lblLogin.Name = "lblLogin"
        Me.lblLogin.Size = New System.Drawing.Size(52, 13)
        Me.lblLogin.SkipBackColorOverride = False
        Me.lblLogin.SkipFontOverride = False
        Me.lblLogin.SkipForeColorOverride = False
        Me.lblLogin.TabIndex = 32
        Me.lblLogin.Text = "Trader ID"
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.BackColor = System.Drawing.SystemColors.Control
        Me.lblName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblName.Location = New System.Drawing.Point(11, 41)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(59, 13)
        Me.lblName.SkipBackColorOverride = False
        Me.lblName.SkipFontOverride = False
        Me.lblName.SkipForeColorOverride = False
        Me.lblName.TabIndex = 31
        Me.lblName.Text = "Member ID"
        Me.lblName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txttraderID
        '
        Me.txttraderID.BackColor = System.Drawing.Color.White
        Me.txttraderID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txttraderID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txttraderID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txttraderID.Location = New System.Drawing.Point(79, 68)
        Me.txttraderID.Name = "txttraderID"
        Me.txttraderID.Size = New System.Drawing.Size(109, 20)
        Me.txttraderID.TabIndex = 30
        '
        'txtmemberID
        '
        Me.txtmemberID.BackColor = System.Drawing.Color.White
        Me.txtmemberID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtmemberID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtmemberID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtmemberID.Location = New System.Drawing.Point(80, 41)
        Me.txtmemberID.Name = "txtmemberID"
        Me.txtmemberID.Size = New System.Drawing.Size(109, 20)
        Me.txtmemberID.TabIndex = 29
        '
        'btnClose
        '
        Me.btnClose.ChangeBackGroundImageAtRunTime = False
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnClose.Location = New System.Drawing.Point(152, 141)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.OverrideForeColor = False
        Me.btnClose.Size = New System.Drawing.Size(64, 20)
        Me.btnClose.TabIndex = 8
        Me.btnClose.Text = "&Close"
        '
        'btnFind
        '
        Me.btnFind.ChangeBackGroundImageAtRunTime = False
        Me.btnFind.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFind.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnFind.Location = New System.Drawing.Point(81, 141)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.OverrideForeColor = False
        Me.btnFind.Size = New System.Drawing.Size(64, 20)
        Me.btnFind.TabIndex = 7
        Me.btnFind.Text = "&Refresh"
        '
        'tabcontol
        '
        Me.tabcontol.Active = True
        Me.tabcontol.BackColor = System.Drawing.SystemColors.Control
        Me.tabcontol.Controls.Add(Me.tapOrders)
        Me.tabcontol.Controls.Add(Me.taptrades)
        Me.tabcontol.Controls.Add(Me.tapNetposition)
        Me.tabcontol.Controls.Add(Me.tapM2M)
        Me.tabcontol.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabcontol.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
        Me.tabcontol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.tabcontol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tabcontol.HotTrack = True
        Me.tabcontol.ItemSize = New System.Drawing.Size(0, 26)
        Me.tabcontol.Location = New System.Drawing.Point(245, 0)
        Me.tabcontol.Name = "tabcontol"
        Me.tabcontol.SelectedIndex = 0
        Me.tabcontol.Size = New System.Drawing.Size(507, 318)
        Me.tabcontol.TabIndex = 8
        Me.tabcontol.TabTextAlignment = System.Drawing.StringAlignment.Near
        '
        'tapOrders
        '
        Me.tapOrders.BackColor = System.Drawing.SystemColors.Control
        Me.tapOrders.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tapOrders.Controls.Add(Me.TableLayoutPanel1)
        Me.tapOrders.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tapOrders.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tapOrders.Location = New System.Drawing.Point(4, 30)
        Me.tapOrders.MyText = "Orders   "
        Me.tapOrders.Name = "tapOrders"
        Me.tapOrders.ShowCloseButton = False
        Me.tapOrders.Size = New System.Drawing.Size(499, 284)
        Me.tapOrders.TabIndex = 3
        Me.tapOrders.Text = "Orders   "
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 102.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnCancelAll, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCancel, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ctlInheritedListOrder, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(497, 282)
        Me.TableLayoutPanel1.TabIndex = 4
        '
        'btnCancelAll
        '
        Me.btnCancelAll.ChangeBackGroundImageAtRunTime = False
        Me.btnCancelAll.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancelAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCancelAll.Location = New System.Drawing.Point(398, 3)
        Me.btnCancelAll.Name = "btnCancelAll"
        Me.btnCancelAll.OverrideForeColor = False
        Me.btnCancelAll.Size = New System.Drawing.Size(92, 19)
        Me.btnCancelAll.TabIndex = 4
        Me.btnCancelAll.Text = "Cancel All"
        Me.btnCancelAll.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.ChangeBackGroundImageAtRunTime = False
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCancel.Location = New System.Drawing.Point(315, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.OverrideForeColor = False
        Me.btnCancel.Size = New System.Drawing.Size(77, 19)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'ctlInheritedListOrder
        '
        Me.ctlInheritedListOrder.AllowColumnReorder = True
        Me.ctlInheritedListOrder.AllowTextFileSaveOption = False
        Me.ctlInheritedListOrder.AutoAdjustSize = False
        Me.ctlInheritedListOrder.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.ctlInheritedListOrder.CheckBoxes = False
        Me.ctlInheritedListOrder.ColumnsChanged = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.ctlInheritedListOrder, 2)
        Me.ctlInheritedListOrder.ControlIndex = CType(1, Short)
        Me.ctlInheritedListOrder.DisableRightClick = False
        Me.ctlInheritedListOrder.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlInheritedListOrder.FetchNSaveToLDB = False
        Me.ctlInheritedListOrder.ForeColor = System.Drawing.Color.Black
        Me.ctlInheritedListOrder.FullRowSelect = True
        Me.ctlInheritedListOrder.HideSelection = False
        Me.ctlInheritedListOrder.IsCollapsed = False
        Me.ctlInheritedListOrder.IsSkipOverrideBackColor = False
        Me.ctlInheritedListOrder.IsSkipOverrideFont = False
        Me.ctlInheritedListOrder.IsSkipOverrideForeColor = False
        Me.ctlInheritedListOrder.IsTotalIncluded = False
        Me.ctlInheritedListOrder.LabelEdit = True
        Me.ctlInheritedListOrder.Location = New System.Drawing.Point(3, 28)
        Me.ctlInheritedListOrder.Name = "ctlInheritedListOrder"
        Me.ctlInheritedListOrder.OverlayText.TextColor = System.Drawing.Color.Red
        Me.ctlInheritedListOrder.OverriddeFont = Nothing
        Me.ctlInheritedListOrder.RowIndexOfTotals = -1
        Me.ctlInheritedListOrder.SaveCheckBoxColumn = False
        Me.ctlInheritedListOrder.ScreenId = "4"
        Me.ctlInheritedListOrder.ShowCommandMenuOnRightClick = True
        Me.ctlInheritedListOrder.ShowContextMenu = True
        Me.ctlInheritedListOrder.ShowGetColumnsWidth = False
        Me.ctlInheritedListOrder.ShowGroups = False
        Me.ctlInheritedListOrder.ShowListviewColorSetting = True
        Me.ctlInheritedListOrder.ShowSaveSettings = True
        Me.ctlInheritedListOrder.ShowSaveToTextFile = True
        Me.ctlInheritedListOrder.ShowSelectColumns = True
        Me.ctlInheritedListOrder.Size = New System.Drawing.Size(491, 251)
        Me.ctlInheritedListOrder.stopFlicker = False
        Me.ctlInheritedListOrder.TabIndex = 3
        Me.ctlInheritedListOrder.Title = ""
        Me.ctlInheritedListOrder.TotalIncluded = False
        Me.ctlInheritedListOrder.UseCompatibleStateImageBehavior = False
        Me.ctlInheritedListOrder.View = System.Windows.Forms.View.Details
        Me.ctlInheritedListOrder.VirtualMode = True
        '
        'taptrades
        '
        Me.taptrades.BackColor = System.Drawing.SystemColors.Control
        Me.taptrades.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.taptrades.Controls.Add(Me.ctlInheritedListTrade)
        Me.taptrades.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.taptrades.ForeColor = System.Drawing.SystemColors.ControlText
        Me.taptrades.Location = New System.Drawing.Point(4, 30)
        Me.taptrades.MyText = "Trades   "
        Me.taptrades.Name = "taptrades"
        Me.taptrades.ShowCloseButton = False
        Me.taptrades.Size = New System.Drawing.Size(192, 66)
        Me.taptrades.TabIndex = 4
        Me.taptrades.Text = "Trades   "
        '
        'ctlInheritedListTrade
        '
        Me.ctlInheritedListTrade.AllowColumnReorder = True
        Me.ctlInheritedListTrade.AllowTextFileSaveOption = False
        Me.ctlInheritedListTrade.AutoAdjustSize = False
        Me.ctlInheritedListTrade.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.ctlInheritedListTrade.CheckBoxes = False
        Me.ctlInheritedListTrade.ColumnsChanged = True
        Me.ctlInheritedListTrade.ControlIndex = CType(1, Short)
        Me.ctlInheritedListTrade.DisableRightClick = False
        Me.ctlInheritedListTrade.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlInheritedListTrade.FetchNSaveToLDB = False
        Me.ctlInheritedListTrade.ForeColor = System.Drawing.Color.Black
        Me.ctlInheritedListTrade.FullRowSelect = True
        Me.ctlInheritedListTrade.HideSelection = False
        Me.ctlInheritedListTrade.IsCollapsed = False
        Me.ctlInheritedListTrade.IsSkipOverrideBackColor = False
        Me.ctlInheritedListTrade.IsSkipOverrideFont = False
        Me.ctlInheritedListTrade.IsSkipOverrideForeColor = False
        Me.ctlInheritedListTrade.IsTotalIncluded = False
        Me.ctlInheritedListTrade.LabelEdit = True
        Me.ctlInheritedListTrade.Location = New System.Drawing.Point(0, 0)
        Me.ctlInheritedListTrade.Name = "ctlInheritedListTrade"
        Me.ctlInheritedListTrade.OverlayText.TextColor = System.Drawing.Color.Red
        Me.ctlInheritedListTrade.OverriddeFont = Nothing
        Me.ctlInheritedListTrade.RowIndexOfTotals = -1
        Me.ctlInheritedListTrade.SaveCheckBoxColumn = False
        Me.ctlInheritedListTrade.ScreenId = "4"
        Me.ctlInheritedListTrade.ShowCommandMenuOnRightClick = True
        Me.ctlInheritedListTrade.ShowContextMenu = True
        Me.ctlInheritedListTrade.ShowGetColumnsWidth = False
        Me.ctlInheritedListTrade.ShowGroups = False
        Me.ctlInheritedListTrade.ShowListviewColorSetting = True
        Me.ctlInheritedListTrade.ShowSaveSettings = True
        Me.ctlInheritedListTrade.ShowSaveToTextFile = True
        Me.ctlInheritedListTrade.ShowSelectColumns = True
        Me.ctlInheritedListTrade.Size = New System.Drawing.Size(190, 64)
        Me.ctlInheritedListTrade.stopFlicker = False
        Me.ctlInheritedListTrade.TabIndex = 3
        Me.ctlInheritedListTrade.Title = ""
        Me.ctlInheritedListTrade.TotalIncluded = False
        Me.ctlInheritedListTrade.UseCompatibleStateImageBehavior = False
        Me.ctlInheritedListTrade.View = System.Windows.Forms.View.Details
        Me.ctlInheritedListTrade.VirtualMode = True
        '
        'tapNetposition
        '
        Me.tapNetposition.BackColor = System.Drawing.SystemColors.Control
        Me.tapNetposition.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tapNetposition.Controls.Add(Me.TableLayoutPanel2)
        Me.tapNetposition.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tapNetposition.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tapNetposition.Location = New System.Drawing.Point(4, 30)
        Me.tapNetposition.MyText = "Net Position   "
        Me.tapNetposition.Name = "tapNetposition"
        Me.tapNetposition.ShowCloseButton = False
        Me.tapNetposition.Size = New System.Drawing.Size(192, 66)
        Me.tapNetposition.TabIndex = 5
        Me.tapNetposition.Text = "Net Position   "
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.btnSquareoff, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.ctlInheritedListNetPosition, 0, 1)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(190, 64)
        Me.TableLayoutPanel2.TabIndex = 4
        '
        'btnSquareoff
        '
        Me.btnSquareoff.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSquareoff.ChangeBackGroundImageAtRunTime = False
        Me.btnSquareoff.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSquareoff.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSquareoff.Location = New System.Drawing.Point(110, 3)
        Me.btnSquareoff.Name = "btnSquareoff"
        Me.btnSquareoff.OverrideForeColor = False
        Me.btnSquareoff.Size = New System.Drawing.Size(77, 19)
        Me.btnSquareoff.TabIndex = 6
        Me.btnSquareoff.Text = "Square Off"
        Me.btnSquareoff.UseVisualStyleBackColor = True
        '
        'ctlInheritedListNetPosition
        '
        Me.ctlInheritedListNetPosition.AllowColumnReorder = True
        Me.ctlInheritedListNetPosition.AllowTextFileSaveOption = False
        Me.ctlInheritedListNetPosition.AutoAdjustSize = False
        Me.ctlInheritedListNetPosition.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.ctlInheritedListNetPosition.CheckBoxes = False
        Me.ctlInheritedListNetPosition.ColumnsChanged = True
        Me.ctlInheritedListNetPosition.ControlIndex = CType(1, Short)
        Me.ctlInheritedListNetPosition.DisableRightClick = False
        Me.ctlInheritedListNetPosition.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlInheritedListNetPosition.FetchNSaveToLDB = False
        Me.ctlInheritedListNetPosition.ForeColor = System.Drawing.Color.Black
        Me.ctlInheritedListNetPosition.FullRowSelect = True
        Me.ctlInheritedListNetPosition.HideSelection = False
        Me.ctlInheritedListNetPosition.IsCollapsed = False
        Me.ctlInheritedListNetPosition.IsSkipOverrideBackColor = False
        Me.ctlInheritedListNetPosition.IsSkipOverrideFont = False
        Me.ctlInheritedListNetPosition.IsSkipOverrideForeColor = False
        Me.ctlInheritedListNetPosition.IsTotalIncluded = False
        Me.ctlInheritedListNetPosition.LabelEdit = True
        Me.ctlInheritedListNetPosition.Location = New System.Drawing.Point(3, 28)
        Me.ctlInheritedListNetPosition.Name = "ctlInheritedListNetPosition"
        Me.ctlInheritedListNetPosition.OverlayText.TextColor = System.Drawing.Color.Red
        Me.ctlInheritedListNetPosition.OverriddeFont = Nothing
        Me.ctlInheritedListNetPosition.RowIndexOfTotals = -1
        Me.ctlInheritedListNetPosition.SaveCheckBoxColumn = False
        Me.ctlInheritedListNetPosition.ScreenId = "4"
        Me.ctlInheritedListNetPosition.ShowCommandMenuOnRightClick = True
        Me.ctlInheritedListNetPosition.ShowContextMenu = True
        Me.ctlInheritedListNetPosition.ShowGetColumnsWidth = False
        Me.ctlInheritedListNetPosition.ShowGroups = False
        Me.ctlInheritedListNetPosition.ShowListviewColorSetting = True
        Me.ctlInheritedListNetPosition.ShowSaveSettings = True
        Me.ctlInheritedListNetPosition.ShowSaveToTextFile = True
        Me.ctlInheritedListNetPosition.ShowSelectColumns = True
        Me.ctlInheritedListNetPosition.Size = New System.Drawing.Size(184, 251)
        Me.ctlInheritedListNetPosition.stopFlicker = False
        Me.ctlInheritedListNetPosition.TabIndex = 3
        Me.ctlInheritedListNetPosition.Title = ""
        Me.ctlInheritedListNetPosition.TotalIncluded = False
        Me.ctlInheritedListNetPosition.UseCompatibleStateImageBehavior = False
        Me.ctlInheritedListNetPosition.View = System.Windows.Forms.View.Details
        Me.ctlInheritedListNetPosition.VirtualMode = True
        '
        'tapM2M
        '
        Me.tapM2M.BackColor = System.Drawing.SystemColors.Control
        Me.tapM2M.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tapM2M.Controls.Add(Me.ctlInheritedListM2M)
        Me.tapM2M.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tapM2M.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tapM2M.Location = New System.Drawing.Point(4, 30)
        Me.tapM2M.MyText = "M2M   "
        Me.tapM2M.Name = "tapM2M"
        Me.tapM2M.ShowCloseButton = False
        Me.tapM2M.Size = New System.Drawing.Size(192, 66)
        Me.tapM2M.TabIndex = 4
        Me.tapM2M.Text = "M2M   "
        '
        'ctlInheritedListM2M
        '
        Me.ctlInheritedListM2M.AllowColumnReorder = True
        Me.ctlInheritedListM2M.AllowTextFileSaveOption = False
        Me.ctlInheritedListM2M.AutoAdjustSize = False
        Me.ctlInheritedListM2M.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.ctlInheritedListM2M.CheckBoxes = False
        Me.ctlInheritedListM2M.ColumnsChanged = True
        Me.ctlInheritedListM2M.ControlIndex = CType(1, Short)
        Me.ctlInheritedListM2M.DisableRightClick = False
        Me.ctlInheritedListM2M.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlInheritedListM2M.FetchNSaveToLDB = False
        Me.ctlInheritedListM2M.ForeColor = System.Drawing.Color.Black
        Me.ctlInheritedListM2M.FullRowSelect = True
        Me.ctlInheritedListM2M.HideSelection = False
        Me.ctlInheritedListM2M.IsCollapsed = False
        Me.ctlInheritedListM2M.IsSkipOverrideBackColor = False
        Me.ctlInheritedListM2M.IsSkipOverrideFont = False
        Me.ctlInheritedListM2M.IsSkipOverrideForeColor = False
        Me.ctlInheritedListM2M.IsTotalIncluded = False
        Me.ctlInheritedListM2M.LabelEdit = True
        Me.ctlInheritedListM2M.Location = New System.Drawing.Point(0, 0)
        Me.ctlInheritedListM2M.Name = "ctlInheritedListM2M"
        Me.ctlInheritedListM2M.OverlayText.TextColor = System.Drawing.Color.Red
        Me.ctlInheritedListM2M.OverriddeFont = Nothing
        Me.ctlInheritedListM2M.RowIndexOfTotals = -1
        Me.ctlInheritedListM2M.SaveCheckBoxColumn = False
        Me.ctlInheritedListM2M.ScreenId = "4"
        Me.ctlInheritedListM2M.ShowCommandMenuOnRightClick = True
        Me.ctlInheritedListM2M.ShowContextMenu = True
        Me.ctlInheritedListM2M.ShowGetColumnsWidth = False
        Me.ctlInheritedListM2M.ShowGroups = False
        Me.ctlInheritedListM2M.ShowListviewColorSetting = True
        Me.ctlInheritedListM2M.ShowSaveSettings = True
        Me.ctlInheritedListM2M.ShowSaveToTextFile = True
        Me.ctlInheritedListM2M.ShowSelectColumns = True
        Me.ctlInheritedListM2M.Size = New System.Drawing.Size(190, 64)
        Me.ctlInheritedListM2M.stopFlicker = False
        Me.ctlInheritedListM2M.TabIndex = 4
        Me.ctlInheritedListM2M.Title = ""
        Me.ctlInheritedListM2M.TotalIncluded = False
        Me.ctlInheritedListM2M.UseCompatibleStateImageBehavior = False
        Me.ctlInheritedListM2M.View = System.Windows.Forms.View.Details
        Me.ctlInheritedListM2M.VirtualMode = True
        '
        'frmExchangeAdminReportUSE
        '
        Me.AcceptButton = Me.btnFind
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(752, 340)
        Me.Controls.Add(Me.tabcontol)
        Me.Controls.Add(Me.pnlSearch)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.IS_DockObjReq = True
        Me.MinimumSize = New System.Drawing.Size(600, 349)
        Me.MyText = "Client Report"
        Me.Name = "frmExchangeAdminReportUSE"
        Me.Text = "Client Report"
        Me.Controls.SetChildIndex(Me.pnlSearch, 0)
        Me.Controls.SetChildIndex(Me.tabcontol, 0)
        Me.pnlSearch.ResumeLayout(False)
        Me.pnlSearch.PerformLayout()
        Me.tabcontol.ResumeLayout(False)
        Me.tapOrders.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.ctlInheritedListOrder, System.ComponentModel.ISupportInitialize).EndInit()
        Me.taptrades.ResumeLayout(False)
        CType(Me.ctlInheritedListTrade, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tapNetposition.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        CType(Me.ctlInheritedListNetPosition, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tapM2M.ResumeLayout(False)
        CType(Me.ctlInheritedListM2M, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub


#End Region


End Class
