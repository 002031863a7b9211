Imports CommonDialog
Imports GUI

Partial Class frmUserAlertMessages
    Inherits GUI.cmpForm

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents ctlInheritedList As InheritedList.InheritedVirtualListfast
    Friend WithEvents btnGetMessages As GUI.cmpButton
    Friend WithEvents cboMessageTypes As GUI.cmpCombobox
    Friend WithEvents lblMessageType As GUI.cmpLabel
    Friend WithEvents cboExchange As GUI.cmpCombobox
    Friend WithEvents lblExchange As GUI.cmpLabel
    Friend WithEvents lblMarket As GUI.cmpLabel
    Friend WithEvents cboMarket As GUI.cmpCombobox
    Friend WithEvents lblSegment As GUI.cmpLabel
    Friend WithEvents cboSegment As GUI.cmpCombobox
    Friend WithEvents cboBuySell As GUI.cmpCombobox
    Friend WithEvents lblBuySell As GUI.cmpLabel
    Friend WithEvents ctlBackOffice As LoginBackOfficeIdControl.BackOffice
    Friend WithEvents CmpTextbox1 As GUI.cmpTextbox
    Friend WithEvents CmpCombobox1 As GUI.cmpCombobox
    Friend WithEvents lblUser As GUI.cmpLabel
    Friend WithEvents pnlSearch As GUI.cmpPanel
    Friend WithEvents lblSendBy As GUI.cmpLabel
    Friend WithEvents ctlSendBy As LoginBackOfficeIdControl.BackOffice
    Friend WithEvents btnReCallMsg As GUI.cmpButton

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container
        Me.lblUser = New GUI.cmpLabel(components)
        Me.ctlBackOffice = New LoginBackOfficeIdControl.BackOffice
        Me.lblBuySell = New GUI.cmpLabel(components)
        Me.cboBuySell = New GUI.cmpCombobox(components)
        Me.cboSegment = New GUI.cmpCombobox(components)
        Me.lblSegment = New GUI.cmpLabel(components)
        Me.cboMarket = New GUI.cmpCombobox(components)
        Me.lblMarket = New GUI.cmpLabel(components)
        Me.lblExchange = New GUI.cmpLabel(components)
        Me.cboExchange = New GUI.cmpCombobox(components)
        Me.lblMessageType = New GUI.cmpLabel(components)
        Me.cboMessageTypes = New GUI.cmpCombobox(components)
        Me.btnGetMessages = New GUI.cmpButton(components)
        Me.CmpTextbox1 = New GUI.cmpTextbox(components)
        Me.CmpCombobox1 = New GUI.cmpCombobox(components)
        Me.ctlInheritedList = New InheritedList.InheritedVirtualListfast
        Me.pnlSearch = New GUI.cmpPanel(components)
        Me.btnReCallMsg = New GUI.cmpButton(components)
        Me.lblSendBy = New GUI.cmpLabel(components)
        Me.ctlSendBy = New LoginBackOfficeIdControl.BackOffice
        CType(Me.ctlInheritedList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSearch.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblUser
        '
        Me.lblUser.AutoSize = True
        Me.lblUser.BackColor = System.Drawing.SystemColors.Control
        Me.lblUser.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUser.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUser.Location = New System.Drawing.Point(4, 119)
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Size = New System.Drawing.Size(93, 13)
        Me.lblUser.SkipBackColorOverride = False
        Me.lblUser.SkipFontOverride = False
        Me.lblUser.SkipForeColorOverride = False
        Me.lblUser.TabIndex = 1
        Me.lblUser.Text = "Message For User"
        '
        'ctlBackOffice
        '
        Me.ctlBackOffice.BackColor = System.Drawing.SystemColors.Control
        Me.ctlBackOffice.CheckInstrumentFlag = False
        Me.ctlBackOffice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlBackOffice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlBackOffice.Location = New System.Drawing.Point(104, 119)
        Me.ctlBackOffice.LoginDetails = Nothing
        Me.ctlBackOffice.Name = "ctlBackOffice"
        Me.ctlBackOffice.SearchInstitutionalClientsOnly = False
        Me.ctlBackOffice.ShowAccountPrefix = False
        Me.ctlBackOffice.Size = New System.Drawing.Size(125, 19)
        Me.ctlBackOffice.SkipOverride = False
        Me.ctlBackOffice.TabIndex = 2
        Me.ctlBackOffice.UserId = CType(0, Long)
        '
        'lblBuySell
        '
        Me.lblBuySell.AutoSize = True
        Me.lblBuySell.BackColor = System.Drawing.SystemColors.Control
        Me.lblBuySell.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBuySell.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBuySell.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBuySell.Location = New System.Drawing.Point(55, 97)
        Me.lblBuySell.Name = "lblBuySell"
        Me.lblBuySell.Size = New System.Drawing.Size(47, 13)
        Me.lblBuySell.SkipBackColorOverride = False
        Me.lblBuySell.SkipFontOverride = False
        Me.lblBuySell.SkipForeColorOverride = False
        Me.lblBuySell.TabIndex = 8
        Me.lblBuySell.Text = "Buy/Sell"
        '
        'cboBuySell
        '
        Me.cboBuySell.BackColor = System.Drawing.Color.White
        Me.cboBuySell.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBuySell.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboBuySell.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboBuySell.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboBuySell.Location = New System.Drawing.Point(104, 97)
        Me.cboBuySell.Name = "cboBuySell"
        Me.cboBuySell.Size = New System.Drawing.Size(125, 21)
        Me.cboBuySell.TabIndex = 3
        '
        'cboSegment
        '
        Me.cboSegment.BackColor = System.Drawing.Color.White
        Me.cboSegment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSegment.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboSegment.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboSegment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboSegment.Location = New System.Drawing.Point(104, 74)
        Me.cboSegment.Name = "cboSegment"
        Me.cboSegment.Size = New System.Drawing.Size(125, 21)
        Me.cboSegment.TabIndex = 6
        '
        'lblSegment
        '
        Me.lblSegment.AutoSize = True
        Me.lblSegment.BackColor = System.Drawing.SystemColors.Control
        Me.lblSegment.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSegment.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSegment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSegment.Location = New System.Drawing.Point(51, 74)
        Me.lblSegment.Name = "lblSegment"
        Me.lblSegment.Size = New System.Drawing.Size(49, 13)
        Me.lblSegment.SkipBackColorOverride = False
        Me.lblSegment.SkipFontOverride = False
        Me.lblSegment.SkipForeColorOverride = False
        Me.lblSegment.TabIndex = 6
        Me.lblSegment.Text = "Segment"
        '
        'cboMarket
        '
        Me.cboMarket.BackColor = System.Drawing.Color.White
        Me.cboMarket.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMarket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboMarket.Location = New System.Drawing.Point(104, 52)
        Me.cboMarket.Name = "cboMarket"
        Me.cboMarket.Size = New System.Drawing.Size(125, 21)
        Me.cboMarket.TabIndex = 5
        '
        'lblMarket
        '
        Me.lblMarket.AutoSize = True
        Me.lblMarket.BackColor = System.Drawing.SystemColors.Control
        Me.lblMarket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMarket.Location = New System.Drawing.Point(62, 52)
        Me.lblMarket.Name = "lblMarket"
        Me.lblMarket.Size = New System.Drawing.Size(40, 13)
        Me.lblMarket.SkipBackColorOverride = False
        Me.lblMarket.SkipFontOverride = False
        Me.lblMarket.SkipForeColorOverride = False
        Me.lblMarket.TabIndex = 4
        Me.lblMarket.Text = "Market"
        '
        'lblExchange
        '
        Me.lblExchange.AutoSize = True
        Me.lblExchange.BackColor = System.Drawing.SystemColors.Control
        Me.lblExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExchange.Location = New System.Drawing.Point(46, 30)
        Me.lblExchange.Name = "lblExchange"
        Me.lblExchange.Size = New System.Drawing.Size(55, 13)
        Me.lblExchange.SkipBackColorOverride = False
        Me.lblExchange.SkipFontOverride = False
        Me.lblExchange.SkipForeColorOverride = False
        Me.lblExchange.TabIndex = 2
        Me.lblExchange.Text = "Exchange"
        '
        'cboExchange
        '
        Me.cboExchange.BackColor = System.Drawing.Color.White
        Me.cboExchange.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboExchange.Location = New System.Drawing.Point(104, 30)
        Me.cboExchange.Name = "cboExchange"
        Me.cboExchange.Size = New System.Drawing.Size(125, 21)
        Me.cboExchange.TabIndex = 4
        '
        'lblMessageType
        '
        Me.lblMessageType.AutoSize = True
        Me.lblMessageType.BackColor = System.Drawing.SystemColors.Control
        Me.lblMessageType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMessageType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMessageType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMessageType.Location = New System.Drawing.Point(23, 7)
        Me.lblMessageType.Name = "lblMessageType"
        Me.lblMessageType.Size = New System.Drawing.Size(77, 13)
        Me.lblMessageType.SkipBackColorOverride = False
        Me.lblMessageType.SkipFontOverride = False
        Me.lblMessageType.SkipForeColorOverride = False
        Me.lblMessageType.TabIndex = 0
        Me.lblMessageType.Text = "Message Type"
        '
        'cboMessageTypes
        '
        Me.cboMessageTypes.BackColor = System.Drawing.Color.White
        Me.cboMessageTypes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMessageTypes.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboMessageTypes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboMessageTypes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboMessageTypes.Items.AddRange(New Object() {"Interactive", "Broadcast", "Admin", "Alert"})
        Me.cboMessageTypes.Location = New System.Drawing.Point(104, 7)
        Me.cboMessageTypes.Name = "cboMessageTypes"
        Me.cboMessageTypes.Size = New System.Drawing.Size(125, 21)
        Me.cboMessageTypes.TabIndex = 1
        '
        'btnGetMessages
        '
        Me.btnGetMessages.ChangeBackGroundImageAtRunTime = False
        Me.btnGetMessages.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnGetMessages.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnGetMessages.Location = New System.Drawing.Point(134, 171)
        Me.btnGetMessages.Name = "btnGetMessages"
        Me.btnGetMessages.OverrideForeColor = False
        Me.btnGetMessages.Size = New System.Drawing.Size(96, 18)
        Me.btnGetMessages.TabIndex = 7
        Me.btnGetMessages.Text = "Get Messages"
        '
        'CmpTextbox1
        '
        Me.CmpTextbox1.BackColor = System.Drawing.Color.White
        Me.CmpTextbox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CmpTextbox1.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.CmpTextbox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpTextbox1.Location = New System.Drawing.Point(0, 0)
        Me.CmpTextbox1.MaxLength = 10
        Me.CmpTextbox1.Name = "CmpTextbox1"
        Me.CmpTextbox1.Size = New System.Drawing.Size(100, 20)
        Me.CmpTextbox1.TabIndex = 0
        '
        'CmpCombobox1
        '
        Me.CmpCombobox1.BackColor = System.Drawing.Color.White
        Me.CmpCombobox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmpCombobox1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpCombobox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.CmpCombobox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpCombobox1.Location = New System.Drawing.Point(0, 0)
        Me.CmpCombobox1.Name = "CmpCombobox1"
        Me.CmpCombobox1.Size = New System.Drawing.Size(100, 21)
        Me.CmpCombobox1.TabIndex = 1
        '
        'ctlInheritedList
        '
        Me.ctlInheritedList.AllowColumnReorder = True
        Me.ctlInheritedList.AllowTextFileSaveOption = False
        Me.ctlInheritedList.AutoAdjustSize = False
        Me.ctlInheritedList.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ctlInheritedList.CheckBoxes = False
        Me.ctlInheritedList.ColumnsChanged = True
        Me.ctlInheritedList.ControlIndex = CType(1, Short)
        Me.ctlInheritedList.DisableRightClick = False
        Me.ctlInheritedList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlInheritedList.FetchNSaveToLDB = False
        Me.ctlInheritedList.ForeColor = System.Drawing.Color.Black
        Me.ctlInheritedList.FullRowSelect = True
        Me.ctlInheritedList.GridLines = True
        Me.ctlInheritedList.HideSelection = False
        Me.ctlInheritedList.IsTotalIncluded = False
        Me.ctlInheritedList.Location = New System.Drawing.Point(0, 0)
        Me.ctlInheritedList.Name = "ctlInheritedList"
        Me.ctlInheritedList.OverlayText.TextColor = System.Drawing.Color.Red
        Me.ctlInheritedList.RowIndexOfTotals = -1
        Me.ctlInheritedList.SaveCheckBoxColumn = False
        Me.ctlInheritedList.ScreenId = "0"
        Me.ctlInheritedList.ShowGetColumnsWidth = False
        Me.ctlInheritedList.ShowGroups = False
        Me.ctlInheritedList.ShowSaveSettings = True
        Me.ctlInheritedList.ShowSaveToTextFile = True
        Me.ctlInheritedList.ShowSelectColumns = True
        Me.ctlInheritedList.Size = New System.Drawing.Size(872, 213)
        Me.ctlInheritedList.stopFlicker = False
        Me.ctlInheritedList.TabIndex = 8
        Me.ctlInheritedList.Title = ""
        Me.ctlInheritedList.TotalIncluded = False
        Me.ctlInheritedList.UseCompatibleStateImageBehavior = False
        Me.ctlInheritedList.UseHotItem = True
        Me.ctlInheritedList.UseTranslucentHotItem = True
        Me.ctlInheritedList.View = System.Windows.Forms.View.Details
        Me.ctlInheritedList.VirtualMode = True
        '
        'pnlSearch
        '
        Me.pnlSearch.Controls.Add(Me.ctlBackOffice)
        Me.pnlSearch.Controls.Add(Me.btnReCallMsg)
        Me.pnlSearch.Controls.Add(Me.lblSendBy)
        Me.pnlSearch.Controls.Add(Me.ctlSendBy)
        Me.pnlSearch.Controls.Add(Me.lblUser)
        Me.pnlSearch.Controls.Add(Me.cboBuySell)
        Me.pnlSearch.Controls.Add(Me.cboSegment)
        Me.pnlSearch.Controls.Add(Me.lblSegment)
        Me.pnlSearch.Controls.Add(Me.cboMarket)
        Me.pnlSearch.Controls.Add(Me.lblMarket)
        Me.pnlSearch.Controls.Add(Me.lblExchange)
        Me.pnlSearch.Controls.Add(Me.cboExchange)
        Me.pnlSearch.Controls.Add(Me.cboMessageTypes)
        Me.pnlSearch.Controls.Add(Me.btnGetMessages)
        Me.pnlSearch.Controls.Add(Me.lblMessageType)
        Me.pnlSearch.Controls.Add(Me.lblBuySell)
        Me.pnlSearch.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSearch.Location = New System.Drawing.Point(0, 0)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(245, 213)
        Me.pnlSearch.SkipBackColorOverride = True
        Me.pnlSearch.SkipForeColorOverride = False
        Me.pnlSearch.TabIndex = 9
        '
        'btnReCallMsg
        '
        Me.btnReCallMsg.ChangeBackGroundImageAtRunTime = False
        Me.btnReCallMsg.Enabled = False
        Me.btnReCallMsg.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnReCallMsg.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnReCallMsg.Location = New System.Drawing.Point(24, 171)
        Me.btnReCallMsg.Name = "btnReCallMsg"
        Me.btnReCallMsg.OverrideForeColor = False
        Me.btnReCallMsg.Size = New System.Drawing.Size(96, 18)
        Me.btnReCallMsg.TabIndex = 11
        Me.btnReCallMsg.Text = "ReCall "
        Me.btnReCallMsg.Visible = False
        '
        'lblSendBy
        '
        Me.lblSendBy.AutoSize = True
        Me.lblSendBy.BackColor = System.Drawing.SystemColors.Control
        Me.lblSendBy.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSendBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSendBy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSendBy.Location = New System.Drawing.Point(8, 141)
        Me.lblSendBy.Name = "lblSendBy"
        Me.lblSendBy.Size = New System.Drawing.Size(90, 13)
        Me.lblSendBy.SkipBackColorOverride = False
        Me.lblSendBy.SkipFontOverride = False
        Me.lblSendBy.SkipForeColorOverride = False
        Me.lblSendBy.TabIndex = 9
        Me.lblSendBy.Text = "Message Sent By"
        Me.lblSendBy.Visible = False
        '
        'ctlSendBy
        '
        Me.ctlSendBy.BackColor = System.Drawing.SystemColors.Control
        Me.ctlSendBy.CheckInstrumentFlag = False
        Me.ctlSendBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlSendBy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlSendBy.Location = New System.Drawing.Point(104, 141)
        Me.ctlSendBy.LoginDetails = Nothing
        Me.ctlSendBy.Name = "ctlSendBy"
        Me.ctlSendBy.SearchInstitutionalClientsOnly = False
        Me.ctlSendBy.ShowAccountPrefix = False
        Me.ctlSendBy.Size = New System.Drawing.Size(125, 20)
        Me.ctlSendBy.SkipOverride = False
        Me.ctlSendBy.TabIndex = 10
        Me.ctlSendBy.UserId = CType(0, Long)
        Me.ctlSendBy.Visible = False
        '
        'frmUserAlertMessages
        '
        Me.AcceptButton = Me.btnGetMessages
        Me.AllowWinStateSave = True
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(872, 235)
        Me.Controls.Add(Me.pnlSearch)
        Me.Controls.Add(Me.ctlInheritedList)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.IS_DockObjReq = True
        Me.IS_MWLinked = True
        Me.IS_OpenInTab = False
        Me.KeyPreview = True
        Me.MyText = "User Alert Messages"
        Me.Name = "frmUserAlertMessages"
        Me.Text = "User Alert Messages"
        Me.Controls.SetChildIndex(Me.ctlInheritedList, 0)
        Me.Controls.SetChildIndex(Me.pnlSearch, 0)
        CType(Me.ctlInheritedList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSearch.ResumeLayout(False)
        Me.pnlSearch.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
