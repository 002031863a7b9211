Partial Class frmNewUserDeposit
    Inherits GUI.cmpForm

    ' Windows Form Designer support.
    'Custom Code Start----------------------------------------------------------------------------------------------------------------------------------------
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnCancel As GUI.cmpButton
    Friend WithEvents btnSave As GUI.cmpButton
    Friend WithEvents txtUDUSID As GUI.cmpTextbox
    Friend WithEvents lblUDUSID As GUI.cmpLabel
    Friend WithEvents optUserLevelDeposits As GUI.cmpRadioButton
    Friend WithEvents optOtherLevelDeposits As GUI.cmpRadioButton
    Friend WithEvents cboCommodityDepositLevel As GUI.cmpCombobox
    Friend WithEvents lblDepositLevelCommodities As GUI.cmpLabel
    Friend WithEvents lbxOrderType As System.Windows.Forms.ListBox
    Friend WithEvents lblDepositLevelSecurities As GUI.cmpLabel
    Friend WithEvents cboDepositLevel As GUI.cmpCombobox
    Friend WithEvents lblDepType As GUI.cmpLabel
    Friend WithEvents lblActAmount As GUI.cmpLabel
    Friend WithEvents lblMultFactor As GUI.cmpLabel
    Friend WithEvents lblEffAmt As GUI.cmpLabel
    Friend WithEvents ctlUSBackOfficeId As LoginBackOfficeIdControl.BackOffice
    Friend WithEvents CmpLabel1 As GUI.cmpLabel
    Friend WithEvents CmpLabel2 As GUI.cmpLabel
    Friend WithEvents CmpLabel3 As GUI.cmpLabel
    Friend WithEvents CmpLabel4 As GUI.cmpLabel
    Friend WithEvents lblAdhocAmount As GUI.cmpLabel
    'Custom Code End----------------------------------------------------------------------------------------------------------------------------------------

    'Overrides dispose so that custom dispose of the base form
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        ' NOTE: The following procedure is required by the Windows Form Designer
        ' It can be modified using the Windows Form Designer.  
        ' Do not modify it using the code editor.
        Me.components = New System.ComponentModel.Container
        Me.btnCancel = New GUI.cmpButton(components)
        Me.btnSave = New GUI.cmpButton(components)
        Me.txtUDUSID = New GUI.cmpTextbox(components)
        Me.lblUDUSID = New GUI.cmpLabel(components)
        Me.ctlUSBackOfficeId = New LoginBackOfficeIdControl.BackOffice
        Me.optUserLevelDeposits = New GUI.cmpRadioButton(components)
        Me.optOtherLevelDeposits = New GUI.cmpRadioButton(components)
        Me.cboCommodityDepositLevel = New GUI.cmpCombobox(components)
        Me.lblDepositLevelCommodities = New GUI.cmpLabel(components)
        Me.lbxOrderType = New System.Windows.Forms.ListBox
        Me.lblDepositLevelSecurities = New GUI.cmpLabel(components)
        Me.cboDepositLevel = New GUI.cmpCombobox(components)
        Me.lblDepType = New GUI.cmpLabel(components)
        Me.lblActAmount = New GUI.cmpLabel(components)
        Me.lblMultFactor = New GUI.cmpLabel(components)
        Me.lblEffAmt = New GUI.cmpLabel(components)
        Me.lblAdhocAmount = New GUI.cmpLabel(components)
        Me.CmpLabel1 = New GUI.cmpLabel(components)
        Me.CmpLabel2 = New GUI.cmpLabel(components)
        Me.CmpLabel3 = New GUI.cmpLabel(components)
        Me.CmpLabel4 = New GUI.cmpLabel(components)
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.ChangeBackGroundImageAtRunTime = False
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCancel.Location = New System.Drawing.Point(232, 227)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.OverrideForeColor = False
        Me.btnCancel.Size = New System.Drawing.Size(72, 19)
        Me.btnCancel.TabIndex = 53
        Me.btnCancel.Text = "&Cancel"
        '
        'btnSave
        '
        Me.btnSave.ChangeBackGroundImageAtRunTime = False
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSave.Location = New System.Drawing.Point(152, 227)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.OverrideForeColor = False
        Me.btnSave.Size = New System.Drawing.Size(72, 19)
        Me.btnSave.TabIndex = 52
        Me.btnSave.Text = "&Save"
        '
        'txtUDUSID
        '
        Me.txtUDUSID.BackColor = System.Drawing.Color.White
        Me.txtUDUSID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUDUSID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUDUSID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUDUSID.Location = New System.Drawing.Point(16, 423)
        Me.txtUDUSID.Name = "txtUDUSID"
        Me.txtUDUSID.Size = New System.Drawing.Size(40, 20)
        Me.txtUDUSID.TabIndex = 62
        Me.txtUDUSID.Visible = False
        '
        'lblUDUSID
        '
        Me.lblUDUSID.AutoSize = True
        Me.lblUDUSID.BackColor = System.Drawing.SystemColors.Control
        Me.lblUDUSID.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUDUSID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUDUSID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUDUSID.Location = New System.Drawing.Point(8, 28)
        Me.lblUDUSID.Name = "lblUDUSID"
        Me.lblUDUSID.Size = New System.Drawing.Size(52, 13)
        Me.lblUDUSID.SkipBackColorOverride = False
        Me.lblUDUSID.SkipFontOverride = False
        Me.lblUDUSID.SkipForeColorOverride = False
        Me.lblUDUSID.TabIndex = 17
        Me.lblUDUSID.Text = "Login/ ID"
        Me.lblUDUSID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ctlUSBackOfficeId
        '
        Me.ctlUSBackOfficeId.BackColor = System.Drawing.SystemColors.Control
        Me.ctlUSBackOfficeId.CheckInstrumentFlag = False
        Me.ctlUSBackOfficeId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlUSBackOfficeId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlUSBackOfficeId.Location = New System.Drawing.Point(80, 28)
        Me.ctlUSBackOfficeId.LoginDetails = Nothing
        Me.ctlUSBackOfficeId.Name = "ctlUSBackOfficeId"
        Me.ctlUSBackOfficeId.SearchInstitutionalClientsOnly = False
        Me.ctlUSBackOfficeId.ShowAccountPrefix = False
        Me.ctlUSBackOfficeId.Size = New System.Drawing.Size(156, 19)
        Me.ctlUSBackOfficeId.SkipOverride = False
        Me.ctlUSBackOfficeId.TabIndex = 68
        Me.ctlUSBackOfficeId.UserId = CType(0, Long)
        '
        'optUserLevelDeposits
        '
        Me.optUserLevelDeposits.BackColor = System.Drawing.SystemColors.Control
        Me.optUserLevelDeposits.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.optUserLevelDeposits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optUserLevelDeposits.Location = New System.Drawing.Point(8, 59)
        Me.optUserLevelDeposits.Name = "optUserLevelDeposits"
        Me.optUserLevelDeposits.Size = New System.Drawing.Size(148, 15)
        Me.optUserLevelDeposits.SkipBackColorOverride = False
        Me.optUserLevelDeposits.SkipFontOverride = False
        Me.optUserLevelDeposits.SkipForeColorOverride = False
        Me.optUserLevelDeposits.TabIndex = 3
        Me.optUserLevelDeposits.Text = "User Level Deposits"
        Me.optUserLevelDeposits.UseVisualStyleBackColor = False
        '
        'optOtherLevelDeposits
        '
        Me.optOtherLevelDeposits.BackColor = System.Drawing.SystemColors.Control
        Me.optOtherLevelDeposits.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.optOtherLevelDeposits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optOtherLevelDeposits.Location = New System.Drawing.Point(184, 59)
        Me.optOtherLevelDeposits.Name = "optOtherLevelDeposits"
        Me.optOtherLevelDeposits.Size = New System.Drawing.Size(148, 15)
        Me.optOtherLevelDeposits.SkipBackColorOverride = False
        Me.optOtherLevelDeposits.SkipFontOverride = False
        Me.optOtherLevelDeposits.SkipForeColorOverride = False
        Me.optOtherLevelDeposits.TabIndex = 3
        Me.optOtherLevelDeposits.Text = "Other Level Deposits"
        Me.optOtherLevelDeposits.UseVisualStyleBackColor = False
        '
        'cboCommodityDepositLevel
        '
        Me.cboCommodityDepositLevel.BackColor = System.Drawing.Color.White
        Me.cboCommodityDepositLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCommodityDepositLevel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboCommodityDepositLevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboCommodityDepositLevel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboCommodityDepositLevel.IS_ReadOnly = False
        Me.cboCommodityDepositLevel.Location = New System.Drawing.Point(200, 104)
        Me.cboCommodityDepositLevel.Name = "cboCommodityDepositLevel"
        Me.cboCommodityDepositLevel.Size = New System.Drawing.Size(136, 21)
        Me.cboCommodityDepositLevel.TabIndex = 6
        '
        'lblDepositLevelCommodities
        '
        Me.lblDepositLevelCommodities.AutoSize = True
        Me.lblDepositLevelCommodities.BackColor = System.Drawing.SystemColors.Control
        Me.lblDepositLevelCommodities.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDepositLevelCommodities.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblDepositLevelCommodities.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDepositLevelCommodities.Location = New System.Drawing.Point(8, 104)
        Me.lblDepositLevelCommodities.Name = "lblDepositLevelCommodities"
        Me.lblDepositLevelCommodities.Size = New System.Drawing.Size(98, 13)
        Me.lblDepositLevelCommodities.SkipBackColorOverride = False
        Me.lblDepositLevelCommodities.SkipFontOverride = False
        Me.lblDepositLevelCommodities.SkipForeColorOverride = False
        Me.lblDepositLevelCommodities.TabIndex = 11
        Me.lblDepositLevelCommodities.Text = "Commodities  Level"
        '
        'lbxOrderType
        '
        Me.lbxOrderType.Location = New System.Drawing.Point(32, 431)
        Me.lbxOrderType.Name = "lbxOrderType"
        Me.lbxOrderType.Size = New System.Drawing.Size(32, 4)
        Me.lbxOrderType.TabIndex = 63
        Me.lbxOrderType.Visible = False
        '
        'lblDepositLevelSecurities
        '
        Me.lblDepositLevelSecurities.AutoSize = True
        Me.lblDepositLevelSecurities.BackColor = System.Drawing.SystemColors.Control
        Me.lblDepositLevelSecurities.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDepositLevelSecurities.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblDepositLevelSecurities.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDepositLevelSecurities.Location = New System.Drawing.Point(8, 82)
        Me.lblDepositLevelSecurities.Name = "lblDepositLevelSecurities"
        Me.lblDepositLevelSecurities.Size = New System.Drawing.Size(125, 13)
        Me.lblDepositLevelSecurities.SkipBackColorOverride = False
        Me.lblDepositLevelSecurities.SkipFontOverride = False
        Me.lblDepositLevelSecurities.SkipForeColorOverride = False
        Me.lblDepositLevelSecurities.TabIndex = 11
        Me.lblDepositLevelSecurities.Text = "Cash && Derivatives Level"
        '
        'cboDepositLevel
        '
        Me.cboDepositLevel.BackColor = System.Drawing.Color.White
        Me.cboDepositLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDepositLevel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboDepositLevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboDepositLevel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboDepositLevel.IS_ReadOnly = False
        Me.cboDepositLevel.ItemHeight = 13
        Me.cboDepositLevel.Location = New System.Drawing.Point(200, 82)
        Me.cboDepositLevel.Name = "cboDepositLevel"
        Me.cboDepositLevel.Size = New System.Drawing.Size(136, 21)
        Me.cboDepositLevel.TabIndex = 5
        '
        'lblDepType
        '
        Me.lblDepType.AutoSize = True
        Me.lblDepType.BackColor = System.Drawing.SystemColors.Control
        Me.lblDepType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDepType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblDepType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDepType.Location = New System.Drawing.Point(10, 134)
        Me.lblDepType.Name = "lblDepType"
        Me.lblDepType.Size = New System.Drawing.Size(61, 13)
        Me.lblDepType.SkipBackColorOverride = False
        Me.lblDepType.SkipFontOverride = False
        Me.lblDepType.SkipForeColorOverride = False
        Me.lblDepType.TabIndex = 64
        Me.lblDepType.Text = "Deposit For"
        '
        'lblActAmount
        '
        Me.lblActAmount.AutoSize = True
        Me.lblActAmount.BackColor = System.Drawing.SystemColors.Control
        Me.lblActAmount.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblActAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblActAmount.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblActAmount.Location = New System.Drawing.Point(200, 134)
        Me.lblActAmount.Name = "lblActAmount"
        Me.lblActAmount.Size = New System.Drawing.Size(58, 13)
        Me.lblActAmount.SkipBackColorOverride = False
        Me.lblActAmount.SkipFontOverride = False
        Me.lblActAmount.SkipForeColorOverride = False
        Me.lblActAmount.TabIndex = 65
        Me.lblActAmount.Text = "Actual Amt"
        '
        'lblMultFactor
        '
        Me.lblMultFactor.AutoSize = True
        Me.lblMultFactor.BackColor = System.Drawing.SystemColors.Control
        Me.lblMultFactor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMultFactor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMultFactor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMultFactor.Location = New System.Drawing.Point(300, 134)
        Me.lblMultFactor.Name = "lblMultFactor"
        Me.lblMultFactor.Size = New System.Drawing.Size(37, 13)
        Me.lblMultFactor.SkipBackColorOverride = False
        Me.lblMultFactor.SkipFontOverride = False
        Me.lblMultFactor.SkipForeColorOverride = False
        Me.lblMultFactor.TabIndex = 66
        Me.lblMultFactor.Text = "Factor"
        '
        'lblEffAmt
        '
        Me.lblEffAmt.AutoSize = True
        Me.lblEffAmt.BackColor = System.Drawing.SystemColors.Control
        Me.lblEffAmt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblEffAmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblEffAmt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEffAmt.Location = New System.Drawing.Point(360, 134)
        Me.lblEffAmt.Name = "lblEffAmt"
        Me.lblEffAmt.Size = New System.Drawing.Size(70, 13)
        Me.lblEffAmt.SkipBackColorOverride = False
        Me.lblEffAmt.SkipFontOverride = False
        Me.lblEffAmt.SkipForeColorOverride = False
        Me.lblEffAmt.TabIndex = 67
        Me.lblEffAmt.Text = "Effective Amt"
        '
        'lblAdhocAmount
        '
        Me.lblAdhocAmount.AutoSize = True
        Me.lblAdhocAmount.BackColor = System.Drawing.SystemColors.Control
        Me.lblAdhocAmount.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblAdhocAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblAdhocAmount.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAdhocAmount.Location = New System.Drawing.Point(480, 134)
        Me.lblAdhocAmount.Name = "lblAdhocAmount"
        Me.lblAdhocAmount.Size = New System.Drawing.Size(59, 13)
        Me.lblAdhocAmount.SkipBackColorOverride = False
        Me.lblAdhocAmount.SkipFontOverride = False
        Me.lblAdhocAmount.SkipForeColorOverride = False
        Me.lblAdhocAmount.TabIndex = 69
        Me.lblAdhocAmount.Text = "Adhoc Amt"
        '
        'CmpLabel1
        '
        Me.CmpLabel1.AutoSize = True
        Me.CmpLabel1.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel1.Location = New System.Drawing.Point(569, 134)
        Me.CmpLabel1.Name = "CmpLabel1"
        Me.CmpLabel1.Size = New System.Drawing.Size(52, 13)
        Me.CmpLabel1.SkipBackColorOverride = False
        Me.CmpLabel1.SkipFontOverride = False
        Me.CmpLabel1.SkipForeColorOverride = False
        Me.CmpLabel1.TabIndex = 70
        Me.CmpLabel1.Text = "Cash Amt"
        '
        'CmpLabel2
        '
        Me.CmpLabel2.AutoSize = True
        Me.CmpLabel2.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel2.Location = New System.Drawing.Point(641, 134)
        Me.CmpLabel2.Name = "CmpLabel2"
        Me.CmpLabel2.Size = New System.Drawing.Size(48, 13)
        Me.CmpLabel2.SkipBackColorOverride = False
        Me.CmpLabel2.SkipFontOverride = False
        Me.CmpLabel2.SkipForeColorOverride = False
        Me.CmpLabel2.TabIndex = 71
        Me.CmpLabel2.Text = "Der. Amt"
        '
        'CmpLabel3
        '
        Me.CmpLabel3.AutoSize = True
        Me.CmpLabel3.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel3.Location = New System.Drawing.Point(713, 134)
        Me.CmpLabel3.Name = "CmpLabel3"
        Me.CmpLabel3.Size = New System.Drawing.Size(60, 13)
        Me.CmpLabel3.SkipBackColorOverride = False
        Me.CmpLabel3.SkipFontOverride = False
        Me.CmpLabel3.SkipForeColorOverride = False
        Me.CmpLabel3.TabIndex = 72
        Me.CmpLabel3.Text = "Comm. Amt"
        '
        'CmpLabel4
        '
        Me.CmpLabel4.AutoSize = True
        Me.CmpLabel4.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel4.Location = New System.Drawing.Point(789, 134)
        Me.CmpLabel4.Name = "CmpLabel4"
        Me.CmpLabel4.Size = New System.Drawing.Size(50, 13)
        Me.CmpLabel4.SkipBackColorOverride = False
        Me.CmpLabel4.SkipFontOverride = False
        Me.CmpLabel4.SkipForeColorOverride = False
        Me.CmpLabel4.TabIndex = 73
        Me.CmpLabel4.Text = "Curr. Amt"
        '
        'frmNewUserDeposit
        '
        Me.AcceptButton = Me.btnSave
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(909, 467)
        Me.Controls.Add(Me.CmpLabel4)
        Me.Controls.Add(Me.CmpLabel3)
        Me.Controls.Add(Me.CmpLabel2)
        Me.Controls.Add(Me.CmpLabel1)
        Me.Controls.Add(Me.lblAdhocAmount)
        Me.Controls.Add(Me.lblEffAmt)
        Me.Controls.Add(Me.lblMultFactor)
        Me.Controls.Add(Me.lblActAmount)
        Me.Controls.Add(Me.lblDepType)
        Me.Controls.Add(Me.lbxOrderType)
        Me.Controls.Add(Me.optUserLevelDeposits)
        Me.Controls.Add(Me.ctlUSBackOfficeId)
        Me.Controls.Add(Me.txtUDUSID)
        Me.Controls.Add(Me.lblUDUSID)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.optOtherLevelDeposits)
        Me.Controls.Add(Me.cboDepositLevel)
        Me.Controls.Add(Me.cboCommodityDepositLevel)
        Me.Controls.Add(Me.lblDepositLevelSecurities)
        Me.Controls.Add(Me.lblDepositLevelCommodities)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.IS_OpenInTab = False
        Me.MaximizeBox = False
        Me.MyText = "User Deposit"
        Me.Name = "frmNewUserDeposit"
        Me.Text = "User Deposit"
        Me.Controls.SetChildIndex(Me.lblDepositLevelCommodities, 0)
        Me.Controls.SetChildIndex(Me.lblDepositLevelSecurities, 0)
        Me.Controls.SetChildIndex(Me.cboCommodityDepositLevel, 0)
        Me.Controls.SetChildIndex(Me.cboDepositLevel, 0)
        Me.Controls.SetChildIndex(Me.optOtherLevelDeposits, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.lblUDUSID, 0)
        Me.Controls.SetChildIndex(Me.txtUDUSID, 0)
        Me.Controls.SetChildIndex(Me.ctlUSBackOfficeId, 0)
        Me.Controls.SetChildIndex(Me.optUserLevelDeposits, 0)
        Me.Controls.SetChildIndex(Me.lbxOrderType, 0)
        Me.Controls.SetChildIndex(Me.lblDepType, 0)
        Me.Controls.SetChildIndex(Me.lblActAmount, 0)
        Me.Controls.SetChildIndex(Me.lblMultFactor, 0)
        Me.Controls.SetChildIndex(Me.lblEffAmt, 0)
        Me.Controls.SetChildIndex(Me.lblAdhocAmount, 0)
        Me.Controls.SetChildIndex(Me.CmpLabel1, 0)
        Me.Controls.SetChildIndex(Me.CmpLabel2, 0)
        Me.Controls.SetChildIndex(Me.CmpLabel3, 0)
        Me.Controls.SetChildIndex(Me.CmpLabel4, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
