<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUserExchangeIdentifier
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.lblLoginId = New GUI.cmpLabel(Me.components)
        Me.txtUserId = New GUI.cmpTextbox(Me.components)
        Me.btnSearchUser = New GUI.cmpButton(Me.components)
        Me.lblExchange = New GUI.cmpLabel(Me.components)
        Me.lblSegment = New GUI.cmpLabel(Me.components)
        Me.lblExchangeIdentifier = New System.Windows.Forms.Label
        Me.txtPincode = New GUI.cmpTextbox(Me.components)
        Me.cmbExchange = New GUI.cmpCombobox(Me.components)
        Me.cmbSegment = New GUI.cmpCombobox(Me.components)
        Me.btnSave = New GUI.cmpButton(Me.components)
        Me.btnFind = New GUI.cmpButton(Me.components)
        Me.btnClose = New GUI.cmpButton(Me.components)
        Me.ctlExchangeIdentifier = New InheritedList.InheritedList
        Me.txtBrokerId = New GUI.cmpTextbox(Me.components)
        Me.lblBrokerId = New GUI.cmpLabel(Me.components)
        Me.txtTraderID = New GUI.cmpTextbox(Me.components)
        Me.lblTraderid = New GUI.cmpLabel(Me.components)
        Me.btnCancel = New GUI.cmpButton(Me.components)
        Me.btnAdd = New GUI.cmpButton(Me.components)
        Me.btnEdit = New GUI.cmpButton(Me.components)
        Me.pnlSearch = New GUI.cmpPanel(Me.components)
        Me.lblVenderCode = New GUI.cmpLabel(Me.components)
        Me.txtPrgCode = New GUI.cmpTextbox(Me.components)
        Me.lblPrgCode = New GUI.cmpLabel(Me.components)
        Me.lblTerminalid = New GUI.cmpLabel(Me.components)
        Me.lblBrCode = New GUI.cmpLabel(Me.components)
        Me.lblPin = New GUI.cmpLabel(Me.components)
        Me.txtVenderCode = New GUI.cmpTextbox(Me.components)
        Me.txtTerminalID = New GUI.cmpTextbox(Me.components)
        Me.txtBrCode = New GUI.cmpTextbox(Me.components)
        Me.btnDelete = New GUI.cmpButton(Me.components)
        Me.lblMarket = New GUI.cmpLabel(Me.components)
        Me.cmbMarket = New GUI.cmpCombobox(Me.components)
        Me.pnlSearch.SuspendLayout()
        Me.SuspendLayout()
        '
        'sbarStatusStrip
        '
        Me.sbarStatusStrip.Location = New System.Drawing.Point(0, 321)
        Me.sbarStatusStrip.Size = New System.Drawing.Size(928, 22)
        '
        'lblLoginId
        '
        Me.lblLoginId.AutoSize = True
        Me.lblLoginId.BackColor = System.Drawing.SystemColors.Control
        Me.lblLoginId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblLoginId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblLoginId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLoginId.Location = New System.Drawing.Point(4, 9)
        Me.lblLoginId.Name = "lblLoginId"
        Me.lblLoginId.Size = New System.Drawing.Size(44, 16)
        Me.lblLoginId.SkipBackColorOverride = False
        Me.lblLoginId.SkipFontOverride = False
        Me.lblLoginId.SkipForeColorOverride = False
        Me.lblLoginId.TabIndex = 3
        Me.lblLoginId.Text = "Login Id"
        Me.lblLoginId.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtUserId
        '
        Me.txtUserId.BackColor = System.Drawing.Color.White
        Me.txtUserId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUserId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUserId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUserId.Location = New System.Drawing.Point(56, 7)
        Me.txtUserId.MaxLength = 10
        Me.txtUserId.Name = "txtUserId"
        Me.txtUserId.Size = New System.Drawing.Size(125, 20)
        Me.txtUserId.TabIndex = 0
        Me.txtUserId.Text = ""
        '
        'btnSearchUser
        '
        Me.btnSearchUser.ChangeBackGroundImageAtRunTime = False
        Me.btnSearchUser.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSearchUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSearchUser.Location = New System.Drawing.Point(184, 7)
        Me.btnSearchUser.Name = "btnSearchUser"
        Me.btnSearchUser.OverrideForeColor = False
        Me.btnSearchUser.Size = New System.Drawing.Size(16, 20)
        Me.btnSearchUser.TabIndex = 1
        Me.btnSearchUser.Text = "+"
        '
        'lblExchange
        '
        Me.lblExchange.AutoSize = True
        Me.lblExchange.BackColor = System.Drawing.SystemColors.Control
        Me.lblExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExchange.Location = New System.Drawing.Point(2, 32)
        Me.lblExchange.Name = "lblExchange"
        Me.lblExchange.Size = New System.Drawing.Size(55, 16)
        Me.lblExchange.SkipBackColorOverride = False
        Me.lblExchange.SkipFontOverride = False
        Me.lblExchange.SkipForeColorOverride = False
        Me.lblExchange.TabIndex = 116
        Me.lblExchange.Text = "Exchange"
        Me.lblExchange.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSegment
        '
        Me.lblSegment.AutoSize = True
        Me.lblSegment.BackColor = System.Drawing.SystemColors.Control
        Me.lblSegment.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSegment.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSegment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSegment.Location = New System.Drawing.Point(384, 32)
        Me.lblSegment.Name = "lblSegment"
        Me.lblSegment.Size = New System.Drawing.Size(50, 16)
        Me.lblSegment.SkipBackColorOverride = False
        Me.lblSegment.SkipFontOverride = False
        Me.lblSegment.SkipForeColorOverride = False
        Me.lblSegment.TabIndex = 117
        Me.lblSegment.Text = "Segment"
        Me.lblSegment.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblExchangeIdentifier
        '
        Me.lblExchangeIdentifier.AutoSize = True
        Me.lblExchangeIdentifier.BackColor = System.Drawing.SystemColors.Control
        Me.lblExchangeIdentifier.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExchangeIdentifier.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExchangeIdentifier.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExchangeIdentifier.Location = New System.Drawing.Point(6, 64)
        Me.lblExchangeIdentifier.Name = "lblExchangeIdentifier"
        Me.lblExchangeIdentifier.Size = New System.Drawing.Size(132, 17)
        Me.lblExchangeIdentifier.TabIndex = 118
        Me.lblExchangeIdentifier.Text = "Exchange Identifier  :-"
        Me.lblExchangeIdentifier.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPincode
        '
        Me.txtPincode.BackColor = System.Drawing.Color.White
        Me.txtPincode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPincode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtPincode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtPincode.Location = New System.Drawing.Point(192, 64)
        Me.txtPincode.MaxLength = 6
        Me.txtPincode.Name = "txtPincode"
        Me.txtPincode.Size = New System.Drawing.Size(45, 20)
        Me.txtPincode.TabIndex = 7
        Me.txtPincode.Text = ""
        '
        'cmbExchange
        '
        Me.cmbExchange.BackColor = System.Drawing.Color.White
        Me.cmbExchange.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmbExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbExchange.Location = New System.Drawing.Point(58, 32)
        Me.cmbExchange.Name = "cmbExchange"
        Me.cmbExchange.Size = New System.Drawing.Size(125, 21)
        Me.cmbExchange.TabIndex = 4
        '
        'cmbSegment
        '
        Me.cmbSegment.BackColor = System.Drawing.Color.White
        Me.cmbSegment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSegment.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmbSegment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbSegment.Location = New System.Drawing.Point(440, 32)
        Me.cmbSegment.Name = "cmbSegment"
        Me.cmbSegment.Size = New System.Drawing.Size(125, 21)
        Me.cmbSegment.TabIndex = 6
        '
        'btnSave
        '
        Me.btnSave.ChangeBackGroundImageAtRunTime = False
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSave.Location = New System.Drawing.Point(144, 96)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.OverrideForeColor = False
        Me.btnSave.Size = New System.Drawing.Size(64, 20)
        Me.btnSave.TabIndex = 14
        Me.btnSave.Text = "&Save"
        '
        'btnFind
        '
        Me.btnFind.ChangeBackGroundImageAtRunTime = False
        Me.btnFind.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnFind.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnFind.Location = New System.Drawing.Point(8, 96)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.OverrideForeColor = False
        Me.btnFind.Size = New System.Drawing.Size(65, 20)
        Me.btnFind.TabIndex = 12
        Me.btnFind.Text = "&Find"
        '
        'btnClose
        '
        Me.btnClose.ChangeBackGroundImageAtRunTime = False
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnClose.Location = New System.Drawing.Point(280, 96)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.OverrideForeColor = False
        Me.btnClose.Size = New System.Drawing.Size(65, 20)
        Me.btnClose.TabIndex = 16
        Me.btnClose.Text = "&Close"
        '
        'ctlExchangeIdentifier
        '
        Me.ctlExchangeIdentifier.AllowColumnReorder = True
        Me.ctlExchangeIdentifier.AllowTextFileSaveOption = False
        Me.ctlExchangeIdentifier.AutoAdjustSize = False
        Me.ctlExchangeIdentifier.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ctlExchangeIdentifier.ControlIndex = CType(1, Short)
        Me.ctlExchangeIdentifier.DisableRightClick = False
        Me.ctlExchangeIdentifier.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlExchangeIdentifier.FetchNSaveToLDB = False
        Me.ctlExchangeIdentifier.ForeColor = System.Drawing.Color.Black
        Me.ctlExchangeIdentifier.FullRowSelect = True
        Me.ctlExchangeIdentifier.GridLines = True
        Me.ctlExchangeIdentifier.HideSelection = False
        Me.ctlExchangeIdentifier.Location = New System.Drawing.Point(0, 123)
        Me.ctlExchangeIdentifier.Name = "ctlExchangeIdentifier"
        Me.ctlExchangeIdentifier.SaveCheckBoxColumn = False
        Me.ctlExchangeIdentifier.ScreenId = Nothing
        Me.ctlExchangeIdentifier.ShowGetColumnsWidth = False
        Me.ctlExchangeIdentifier.ShowSaveSettings = True
        Me.ctlExchangeIdentifier.ShowSaveToTextFile = True
        Me.ctlExchangeIdentifier.ShowSelectColumns = True
        Me.ctlExchangeIdentifier.Size = New System.Drawing.Size(928, 198)
        Me.ctlExchangeIdentifier.stopFlicker = False
        Me.ctlExchangeIdentifier.TabIndex = 126
        Me.ctlExchangeIdentifier.Title = ""
        Me.ctlExchangeIdentifier.TotalIncluded = False
        Me.ctlExchangeIdentifier.View = System.Windows.Forms.View.Details
        '
        'txtBrokerId
        '
        Me.txtBrokerId.BackColor = System.Drawing.Color.White
        Me.txtBrokerId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBrokerId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBrokerId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBrokerId.Location = New System.Drawing.Point(256, 7)
        Me.txtBrokerId.MaxLength = 10
        Me.txtBrokerId.Name = "txtBrokerId"
        Me.txtBrokerId.Size = New System.Drawing.Size(125, 20)
        Me.txtBrokerId.TabIndex = 2
        Me.txtBrokerId.Text = ""
        '
        'lblBrokerId
        '
        Me.lblBrokerId.AutoSize = True
        Me.lblBrokerId.BackColor = System.Drawing.SystemColors.Control
        Me.lblBrokerId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBrokerId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBrokerId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBrokerId.Location = New System.Drawing.Point(208, 10)
        Me.lblBrokerId.Name = "lblBrokerId"
        Me.lblBrokerId.Size = New System.Drawing.Size(49, 16)
        Me.lblBrokerId.SkipBackColorOverride = False
        Me.lblBrokerId.SkipFontOverride = False
        Me.lblBrokerId.SkipForeColorOverride = False
        Me.lblBrokerId.TabIndex = 127
        Me.lblBrokerId.Text = "BrokerID"
        Me.lblBrokerId.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTraderID
        '
        Me.txtTraderID.BackColor = System.Drawing.Color.White
        Me.txtTraderID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTraderID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtTraderID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTraderID.Location = New System.Drawing.Point(441, 8)
        Me.txtTraderID.MaxLength = 10
        Me.txtTraderID.Name = "txtTraderID"
        Me.txtTraderID.Size = New System.Drawing.Size(125, 20)
        Me.txtTraderID.TabIndex = 3
        Me.txtTraderID.Text = ""
        '
        'lblTraderid
        '
        Me.lblTraderid.AutoSize = True
        Me.lblTraderid.BackColor = System.Drawing.SystemColors.Control
        Me.lblTraderid.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTraderid.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblTraderid.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTraderid.Location = New System.Drawing.Point(385, 8)
        Me.lblTraderid.Name = "lblTraderid"
        Me.lblTraderid.Size = New System.Drawing.Size(49, 16)
        Me.lblTraderid.SkipBackColorOverride = False
        Me.lblTraderid.SkipFontOverride = False
        Me.lblTraderid.SkipForeColorOverride = False
        Me.lblTraderid.TabIndex = 129
        Me.lblTraderid.Text = "TraderID"
        Me.lblTraderid.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnCancel
        '
        Me.btnCancel.ChangeBackGroundImageAtRunTime = False
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCancel.Location = New System.Drawing.Point(211, 96)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.OverrideForeColor = False
        Me.btnCancel.Size = New System.Drawing.Size(65, 20)
        Me.btnCancel.TabIndex = 130
        Me.btnCancel.Text = "Cancel"
        '
        'btnAdd
        '
        Me.btnAdd.ChangeBackGroundImageAtRunTime = False
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnAdd.Location = New System.Drawing.Point(144, 96)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.OverrideForeColor = False
        Me.btnAdd.Size = New System.Drawing.Size(65, 20)
        Me.btnAdd.TabIndex = 131
        Me.btnAdd.Text = "&Add"
        '
        'btnEdit
        '
        Me.btnEdit.ChangeBackGroundImageAtRunTime = False
        Me.btnEdit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnEdit.Location = New System.Drawing.Point(210, 96)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.OverrideForeColor = False
        Me.btnEdit.Size = New System.Drawing.Size(65, 20)
        Me.btnEdit.TabIndex = 15
        Me.btnEdit.Text = "&Edit"
        '
        'pnlSearch
        '
        Me.pnlSearch.BackColor = System.Drawing.SystemColors.Control
        Me.pnlSearch.Controls.Add(Me.lblVenderCode)
        Me.pnlSearch.Controls.Add(Me.txtPrgCode)
        Me.pnlSearch.Controls.Add(Me.lblPrgCode)
        Me.pnlSearch.Controls.Add(Me.lblTerminalid)
        Me.pnlSearch.Controls.Add(Me.lblBrCode)
        Me.pnlSearch.Controls.Add(Me.lblPin)
        Me.pnlSearch.Controls.Add(Me.txtVenderCode)
        Me.pnlSearch.Controls.Add(Me.txtTerminalID)
        Me.pnlSearch.Controls.Add(Me.txtBrCode)
        Me.pnlSearch.Controls.Add(Me.btnDelete)
        Me.pnlSearch.Controls.Add(Me.lblMarket)
        Me.pnlSearch.Controls.Add(Me.cmbMarket)
        Me.pnlSearch.Controls.Add(Me.lblSegment)
        Me.pnlSearch.Controls.Add(Me.btnEdit)
        Me.pnlSearch.Controls.Add(Me.btnSave)
        Me.pnlSearch.Controls.Add(Me.btnFind)
        Me.pnlSearch.Controls.Add(Me.btnClose)
        Me.pnlSearch.Controls.Add(Me.cmbSegment)
        Me.pnlSearch.Controls.Add(Me.lblExchangeIdentifier)
        Me.pnlSearch.Controls.Add(Me.txtBrokerId)
        Me.pnlSearch.Controls.Add(Me.txtPincode)
        Me.pnlSearch.Controls.Add(Me.lblBrokerId)
        Me.pnlSearch.Controls.Add(Me.txtTraderID)
        Me.pnlSearch.Controls.Add(Me.txtUserId)
        Me.pnlSearch.Controls.Add(Me.lblTraderid)
        Me.pnlSearch.Controls.Add(Me.lblLoginId)
        Me.pnlSearch.Controls.Add(Me.btnCancel)
        Me.pnlSearch.Controls.Add(Me.btnSearchUser)
        Me.pnlSearch.Controls.Add(Me.btnAdd)
        Me.pnlSearch.Controls.Add(Me.lblExchange)
        Me.pnlSearch.Controls.Add(Me.cmbExchange)
        Me.pnlSearch.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSearch.Location = New System.Drawing.Point(0, 0)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(928, 123)
        Me.pnlSearch.SkipBackColorOverride = False
        Me.pnlSearch.TabIndex = 133
        '
        'lblVenderCode
        '
        Me.lblVenderCode.AutoSize = True
        Me.lblVenderCode.BackColor = System.Drawing.SystemColors.Control
        Me.lblVenderCode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblVenderCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblVenderCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblVenderCode.Location = New System.Drawing.Point(536, 64)
        Me.lblVenderCode.Name = "lblVenderCode"
        Me.lblVenderCode.Size = New System.Drawing.Size(71, 16)
        Me.lblVenderCode.SkipBackColorOverride = False
        Me.lblVenderCode.SkipFontOverride = False
        Me.lblVenderCode.SkipForeColorOverride = False
        Me.lblVenderCode.TabIndex = 144
        Me.lblVenderCode.Text = "Vender Code"
        Me.lblVenderCode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPrgCode
        '
        Me.txtPrgCode.BackColor = System.Drawing.Color.White
        Me.txtPrgCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPrgCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtPrgCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtPrgCode.Location = New System.Drawing.Point(504, 64)
        Me.txtPrgCode.MaxLength = 1
        Me.txtPrgCode.Name = "txtPrgCode"
        Me.txtPrgCode.Size = New System.Drawing.Size(27, 20)
        Me.txtPrgCode.TabIndex = 10
        Me.txtPrgCode.Enabled = False
        Me.txtPrgCode.Text = ""
        '
        'lblPrgCode
        '
        Me.lblPrgCode.AutoSize = True
        Me.lblPrgCode.BackColor = System.Drawing.SystemColors.Control
        Me.lblPrgCode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblPrgCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblPrgCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPrgCode.Location = New System.Drawing.Point(448, 65)
        Me.lblPrgCode.Name = "lblPrgCode"
        Me.lblPrgCode.Size = New System.Drawing.Size(55, 16)
        Me.lblPrgCode.SkipBackColorOverride = False
        Me.lblPrgCode.SkipFontOverride = False
        Me.lblPrgCode.SkipForeColorOverride = False
        Me.lblPrgCode.TabIndex = 142
        Me.lblPrgCode.Text = "Prg. Code"
        Me.lblPrgCode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTerminalid
        '
        Me.lblTerminalid.AutoSize = True
        Me.lblTerminalid.BackColor = System.Drawing.SystemColors.Control
        Me.lblTerminalid.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTerminalid.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblTerminalid.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTerminalid.Location = New System.Drawing.Point(336, 66)
        Me.lblTerminalid.Name = "lblTerminalid"
        Me.lblTerminalid.Size = New System.Drawing.Size(63, 16)
        Me.lblTerminalid.SkipBackColorOverride = False
        Me.lblTerminalid.SkipFontOverride = False
        Me.lblTerminalid.SkipForeColorOverride = False
        Me.lblTerminalid.TabIndex = 141
        Me.lblTerminalid.Text = "Terminal ID"
        Me.lblTerminalid.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBrCode
        '
        Me.lblBrCode.AutoSize = True
        Me.lblBrCode.BackColor = System.Drawing.SystemColors.Control
        Me.lblBrCode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBrCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBrCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBrCode.Location = New System.Drawing.Point(240, 64)
        Me.lblBrCode.Name = "lblBrCode"
        Me.lblBrCode.Size = New System.Drawing.Size(46, 16)
        Me.lblBrCode.SkipBackColorOverride = False
        Me.lblBrCode.SkipFontOverride = False
        Me.lblBrCode.SkipForeColorOverride = False
        Me.lblBrCode.TabIndex = 140
        Me.lblBrCode.Text = "Br Code"
        Me.lblBrCode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPin
        '
        Me.lblPin.AutoSize = True
        Me.lblPin.BackColor = System.Drawing.SystemColors.Control
        Me.lblPin.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblPin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblPin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPin.Location = New System.Drawing.Point(139, 64)
        Me.lblPin.Name = "lblPin"
        Me.lblPin.Size = New System.Drawing.Size(51, 16)
        Me.lblPin.SkipBackColorOverride = False
        Me.lblPin.SkipFontOverride = False
        Me.lblPin.SkipForeColorOverride = False
        Me.lblPin.TabIndex = 139
        Me.lblPin.Text = "Pin Code"
        Me.lblPin.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtVenderCode
        '
        Me.txtVenderCode.BackColor = System.Drawing.Color.White
        Me.txtVenderCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtVenderCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtVenderCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtVenderCode.Location = New System.Drawing.Point(608, 64)
        Me.txtVenderCode.MaxLength = 3
        Me.txtVenderCode.Name = "txtVenderCode"
        Me.txtVenderCode.ReadOnly = True
        Me.txtVenderCode.Size = New System.Drawing.Size(36, 20)
        Me.txtVenderCode.TabIndex = 11
        Me.txtVenderCode.Text = ""
        '
        'txtTerminalID
        '
        Me.txtTerminalID.BackColor = System.Drawing.Color.White
        Me.txtTerminalID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTerminalID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtTerminalID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTerminalID.Location = New System.Drawing.Point(400, 64)
        Me.txtTerminalID.MaxLength = 3
        Me.txtTerminalID.Name = "txtTerminalID"
        Me.txtTerminalID.Size = New System.Drawing.Size(45, 20)
        Me.txtTerminalID.TabIndex = 9
        Me.txtTerminalID.Text = ""
        '
        'txtBrCode
        '
        Me.txtBrCode.BackColor = System.Drawing.Color.White
        Me.txtBrCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBrCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBrCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBrCode.Location = New System.Drawing.Point(288, 64)
        Me.txtBrCode.MaxLength = 4
        Me.txtBrCode.Name = "txtBrCode"
        Me.txtBrCode.Size = New System.Drawing.Size(45, 20)
        Me.txtBrCode.TabIndex = 8
        Me.txtBrCode.Text = ""
        '
        'btnDelete
        '
        Me.btnDelete.ChangeBackGroundImageAtRunTime = False
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnDelete.Location = New System.Drawing.Point(75, 96)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.OverrideForeColor = False
        Me.btnDelete.Size = New System.Drawing.Size(65, 20)
        Me.btnDelete.TabIndex = 13
        Me.btnDelete.Text = "&Delete"
        '
        'lblMarket
        '
        Me.lblMarket.AutoSize = True
        Me.lblMarket.BackColor = System.Drawing.SystemColors.Control
        Me.lblMarket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMarket.Location = New System.Drawing.Point(214, 32)
        Me.lblMarket.Name = "lblMarket"
        Me.lblMarket.Size = New System.Drawing.Size(39, 16)
        Me.lblMarket.SkipBackColorOverride = False
        Me.lblMarket.SkipFontOverride = False
        Me.lblMarket.SkipForeColorOverride = False
        Me.lblMarket.TabIndex = 134
        Me.lblMarket.Text = "Market"
        Me.lblMarket.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbMarket
        '
        Me.cmbMarket.BackColor = System.Drawing.Color.White
        Me.cmbMarket.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmbMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbMarket.Location = New System.Drawing.Point(256, 32)
        Me.cmbMarket.Name = "cmbMarket"
        Me.cmbMarket.Size = New System.Drawing.Size(125, 21)
        Me.cmbMarket.TabIndex = 5
        '
        'frmUserExchangeIdentifier
        '
        Me.AcceptButton = Me.btnFind
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(928, 343)
        Me.Controls.Add(Me.ctlExchangeIdentifier)
        Me.Controls.Add(Me.pnlSearch)
        Me.MinimumSize = New System.Drawing.Size(792, 352)
        Me.MyText = "NNF/Location ID"
        Me.Name = "frmUserExchangeIdentifier"
        Me.Text = "NNF/Location ID"
        Me.Controls.SetChildIndex(Me.pnlSearch, 0)
        Me.Controls.SetChildIndex(Me.ctlExchangeIdentifier, 0)
        Me.pnlSearch.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents btnSearchUser As GUI.cmpButton
    Friend WithEvents txtUserId As GUI.cmpTextbox
    Friend WithEvents lblExchange As GUI.cmpLabel
    Friend WithEvents lblSegment As GUI.cmpLabel
    Friend WithEvents lblExchangeIdentifier As System.Windows.Forms.Label
    Friend WithEvents cmbExchange As GUI.cmpCombobox
    Friend WithEvents cmbSegment As GUI.cmpCombobox
    Friend WithEvents btnSave As GUI.cmpButton
    Friend WithEvents btnFind As GUI.cmpButton
    Friend WithEvents btnClose As GUI.cmpButton
    Friend WithEvents ctlExchangeIdentifier As InheritedList.InheritedList
    Friend WithEvents txtBrokerId As GUI.cmpTextbox
    Friend WithEvents lblBrokerId As GUI.cmpLabel
    Friend WithEvents txtTraderID As GUI.cmpTextbox
    Friend WithEvents lblTraderid As GUI.cmpLabel
    Friend WithEvents lblLoginId As GUI.cmpLabel
    Friend WithEvents btnCancel As GUI.cmpButton
    Friend WithEvents btnAdd As GUI.cmpButton
    Friend WithEvents btnEdit As GUI.cmpButton
    Friend WithEvents pnlSearch As GUI.cmpPanel
    Friend WithEvents cmbMarket As GUI.cmpCombobox
    Friend WithEvents lblMarket As GUI.cmpLabel
    Friend WithEvents btnDelete As GUI.cmpButton
    Friend WithEvents txtPincode As GUI.cmpTextbox
    Friend WithEvents lblPin As GUI.cmpLabel
    Friend WithEvents lblBrCode As GUI.cmpLabel
    Friend WithEvents txtVenderCode As GUI.cmpTextbox
    Friend WithEvents txtBrCode As GUI.cmpTextbox
    Friend WithEvents lblTerminalid As GUI.cmpLabel
    Friend WithEvents lblPrgCode As GUI.cmpLabel
    Friend WithEvents txtPrgCode As GUI.cmpTextbox
    Friend WithEvents lblVenderCode As GUI.cmpLabel
    Friend WithEvents txtTerminalID As GUI.cmpTextbox
End Class
