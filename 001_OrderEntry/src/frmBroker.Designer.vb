Partial Class frmBroker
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblBrokerName As GUI.cmpLabel
    Friend WithEvents lblBrokerId As GUI.cmpLabel
    Friend WithEvents lblTraderId As GUI.cmpLabel
    Friend WithEvents lblBranchId As GUI.cmpLabel
    Friend WithEvents lblSegment As GUI.cmpLabel
    Friend WithEvents lblExchange As GUI.cmpLabel
    Friend WithEvents btnSave As GUI.cmpButton
    Friend WithEvents lblBRAllow As GUI.cmpLabel
    Friend WithEvents lblBRFIELD1 As GUI.cmpLabel
    Friend WithEvents lblBRFIELD2 As GUI.cmpLabel
    Friend WithEvents lblBRFIELD3 As GUI.cmpLabel
    Friend WithEvents lblBRFIELD4 As GUI.cmpLabel
    Friend WithEvents txtBRFIELD1 As GUI.cmpTextbox
    Friend WithEvents txtBRFIELD4 As GUI.cmpTextbox
    Friend WithEvents txtBRFIELD2 As GUI.cmpTextbox
    Friend WithEvents txtBRFIELD3 As GUI.cmpTextbox
    Friend WithEvents txtBRAllow As GUI.cmpTextbox
    Friend WithEvents txtBRNAME As GUI.cmpTextbox
    Friend WithEvents txtBRBrokerId As GUI.cmpTextbox
    Friend WithEvents txtBRTraderId As GUI.cmpTextbox
    Friend WithEvents txtBRBranchId As GUI.cmpTextbox
    Friend WithEvents cmbBRMarket As GUI.cmpCombobox
    Friend WithEvents cmbBREXID As GUI.cmpCombobox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.lblBrokerName = New GUI.cmpLabel(Me.components)
        Me.lblBrokerId = New GUI.cmpLabel(Me.components)
        Me.lblTraderId = New GUI.cmpLabel(Me.components)
        Me.lblBranchId = New GUI.cmpLabel(Me.components)
        Me.txtBRNAME = New GUI.cmpTextbox(Me.components)
        Me.txtBRBrokerId = New GUI.cmpTextbox(Me.components)
        Me.txtBRTraderId = New GUI.cmpTextbox(Me.components)
        Me.txtBRBranchId = New GUI.cmpTextbox(Me.components)
        Me.cmbBRMarket = New GUI.cmpCombobox(Me.components)
        Me.cmbBREXID = New GUI.cmpCombobox(Me.components)
        Me.lblSegment = New GUI.cmpLabel(Me.components)
        Me.lblExchange = New GUI.cmpLabel(Me.components)
        Me.btnSave = New GUI.cmpButton(Me.components)
        Me.txtBRFIELD1 = New GUI.cmpTextbox(Me.components)
        Me.txtBRFIELD4 = New GUI.cmpTextbox(Me.components)
        Me.txtBRFIELD2 = New GUI.cmpTextbox(Me.components)
        Me.txtBRFIELD3 = New GUI.cmpTextbox(Me.components)
        Me.txtBRAllow = New GUI.cmpTextbox(Me.components)
        Me.lblBRAllow = New GUI.cmpLabel(Me.components)
        Me.lblBRFIELD1 = New GUI.cmpLabel(Me.components)
        Me.lblBRFIELD2 = New GUI.cmpLabel(Me.components)
        Me.lblBRFIELD3 = New GUI.cmpLabel(Me.components)
        Me.lblBRFIELD4 = New GUI.cmpLabel(Me.components)
        Me.SuspendLayout()
        '
        'lblBrokerName
        '
        Me.lblBrokerName.AutoSize = True
        Me.lblBrokerName.BackColor = System.Drawing.SystemColors.Control
        Me.lblBrokerName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBrokerName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBrokerName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBrokerName.Location = New System.Drawing.Point(8, 13)
        Me.lblBrokerName.Name = "lblBrokerName"
        Me.lblBrokerName.Size = New System.Drawing.Size(34, 16)
        Me.lblBrokerName.SkipBackColorOverride = False
        Me.lblBrokerName.SkipFontOverride = False
        Me.lblBrokerName.SkipForeColorOverride = False
        Me.lblBrokerName.TabIndex = 3
        Me.lblBrokerName.Text = "Name"
        '
        'lblBrokerId
        '
        Me.lblBrokerId.AutoSize = True
        Me.lblBrokerId.BackColor = System.Drawing.SystemColors.Control
        Me.lblBrokerId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBrokerId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBrokerId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBrokerId.Location = New System.Drawing.Point(8, 45)
        Me.lblBrokerId.Name = "lblBrokerId"
        Me.lblBrokerId.Size = New System.Drawing.Size(50, 16)
        Me.lblBrokerId.SkipBackColorOverride = False
        Me.lblBrokerId.SkipFontOverride = False
        Me.lblBrokerId.SkipForeColorOverride = False
        Me.lblBrokerId.TabIndex = 4
        Me.lblBrokerId.Text = "Broker Id"
        '
        'lblTraderId
        '
        Me.lblTraderId.AutoSize = True
        Me.lblTraderId.BackColor = System.Drawing.SystemColors.Control
        Me.lblTraderId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTraderId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblTraderId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTraderId.Location = New System.Drawing.Point(8, 77)
        Me.lblTraderId.Name = "lblTraderId"
        Me.lblTraderId.Size = New System.Drawing.Size(50, 16)
        Me.lblTraderId.SkipBackColorOverride = False
        Me.lblTraderId.SkipFontOverride = False
        Me.lblTraderId.SkipForeColorOverride = False
        Me.lblTraderId.TabIndex = 5
        Me.lblTraderId.Text = "Trader Id"
        '
        'lblBranchId
        '
        Me.lblBranchId.AutoSize = True
        Me.lblBranchId.BackColor = System.Drawing.SystemColors.Control
        Me.lblBranchId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBranchId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBranchId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBranchId.Location = New System.Drawing.Point(8, 109)
        Me.lblBranchId.Name = "lblBranchId"
        Me.lblBranchId.Size = New System.Drawing.Size(53, 16)
        Me.lblBranchId.SkipBackColorOverride = False
        Me.lblBranchId.SkipFontOverride = False
        Me.lblBranchId.SkipForeColorOverride = False
        Me.lblBranchId.TabIndex = 6
        Me.lblBranchId.Text = "Branch Id"
        '
        'txtBRNAME
        '
        Me.txtBRNAME.BackColor = System.Drawing.Color.White
        Me.txtBRNAME.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBRNAME.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBRNAME.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBRNAME.Location = New System.Drawing.Point(120, 13)
        Me.txtBRNAME.Name = "txtBRNAME"
        Me.txtBRNAME.Size = New System.Drawing.Size(184, 20)
        Me.txtBRNAME.TabIndex = 7
        Me.txtBRNAME.Text = ""
        '
        'txtBRBrokerId
        '
        Me.txtBRBrokerId.BackColor = System.Drawing.Color.White
        Me.txtBRBrokerId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBRBrokerId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBRBrokerId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBRBrokerId.Location = New System.Drawing.Point(120, 45)
        Me.txtBRBrokerId.Name = "txtBRBrokerId"
        Me.txtBRBrokerId.Size = New System.Drawing.Size(184, 20)
        Me.txtBRBrokerId.TabIndex = 8
        Me.txtBRBrokerId.Text = ""
        '
        'txtBRTraderId
        '
        Me.txtBRTraderId.BackColor = System.Drawing.Color.White
        Me.txtBRTraderId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBRTraderId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBRTraderId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBRTraderId.Location = New System.Drawing.Point(120, 77)
        Me.txtBRTraderId.Name = "txtBRTraderId"
        Me.txtBRTraderId.Size = New System.Drawing.Size(184, 20)
        Me.txtBRTraderId.TabIndex = 9
        Me.txtBRTraderId.Text = ""
        '
        'txtBRBranchId
        '
        Me.txtBRBranchId.BackColor = System.Drawing.Color.White
        Me.txtBRBranchId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBRBranchId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBRBranchId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBRBranchId.Location = New System.Drawing.Point(120, 109)
        Me.txtBRBranchId.Name = "txtBRBranchId"
        Me.txtBRBranchId.Size = New System.Drawing.Size(184, 20)
        Me.txtBRBranchId.TabIndex = 10
        Me.txtBRBranchId.Text = ""
        '
        'cmbBRMarket
        '
        Me.cmbBRMarket.BackColor = System.Drawing.Color.White
        Me.cmbBRMarket.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBRMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmbBRMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbBRMarket.Location = New System.Drawing.Point(120, 173)
        Me.cmbBRMarket.Name = "cmbBRMarket"
        Me.cmbBRMarket.Size = New System.Drawing.Size(112, 21)
        Me.cmbBRMarket.TabIndex = 11
        '
        'cmbBREXID
        '
        Me.cmbBREXID.BackColor = System.Drawing.Color.White
        Me.cmbBREXID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBREXID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmbBREXID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbBREXID.Location = New System.Drawing.Point(120, 141)
        Me.cmbBREXID.Name = "cmbBREXID"
        Me.cmbBREXID.Size = New System.Drawing.Size(112, 21)
        Me.cmbBREXID.TabIndex = 12
        '
        'lblSegment
        '
        Me.lblSegment.AutoSize = True
        Me.lblSegment.BackColor = System.Drawing.SystemColors.Control
        Me.lblSegment.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSegment.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSegment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSegment.Location = New System.Drawing.Point(8, 173)
        Me.lblSegment.Name = "lblSegment"
        Me.lblSegment.Size = New System.Drawing.Size(50, 16)
        Me.lblSegment.SkipBackColorOverride = False
        Me.lblSegment.SkipFontOverride = False
        Me.lblSegment.SkipForeColorOverride = False
        Me.lblSegment.TabIndex = 13
        Me.lblSegment.Text = "Segment"
        '
        'lblExchange
        '
        Me.lblExchange.AutoSize = True
        Me.lblExchange.BackColor = System.Drawing.SystemColors.Control
        Me.lblExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExchange.Location = New System.Drawing.Point(8, 141)
        Me.lblExchange.Name = "lblExchange"
        Me.lblExchange.Size = New System.Drawing.Size(55, 16)
        Me.lblExchange.SkipBackColorOverride = False
        Me.lblExchange.SkipFontOverride = False
        Me.lblExchange.SkipForeColorOverride = False
        Me.lblExchange.TabIndex = 14
        Me.lblExchange.Text = "Exchange"
        '
        'btnSave
        '
        Me.btnSave.ChangeBackGroundImageAtRunTime = False
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSave.Location = New System.Drawing.Point(224, 205)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.OverrideForeColor = False
        Me.btnSave.Size = New System.Drawing.Size(80, 19)
        Me.btnSave.TabIndex = 15
        Me.btnSave.Text = "&Save"
        '
        'txtBRFIELD1
        '
        Me.txtBRFIELD1.BackColor = System.Drawing.Color.White
        Me.txtBRFIELD1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBRFIELD1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBRFIELD1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBRFIELD1.Location = New System.Drawing.Point(120, 253)
        Me.txtBRFIELD1.Name = "txtBRFIELD1"
        Me.txtBRFIELD1.TabIndex = 16
        Me.txtBRFIELD1.Text = ""
        Me.txtBRFIELD1.Visible = False
        '
        'txtBRFIELD4
        '
        Me.txtBRFIELD4.BackColor = System.Drawing.Color.White
        Me.txtBRFIELD4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBRFIELD4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBRFIELD4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBRFIELD4.Location = New System.Drawing.Point(120, 325)
        Me.txtBRFIELD4.Name = "txtBRFIELD4"
        Me.txtBRFIELD4.TabIndex = 17
        Me.txtBRFIELD4.Text = ""
        Me.txtBRFIELD4.Visible = False
        '
        'txtBRFIELD2
        '
        Me.txtBRFIELD2.BackColor = System.Drawing.Color.White
        Me.txtBRFIELD2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBRFIELD2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBRFIELD2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBRFIELD2.Location = New System.Drawing.Point(120, 277)
        Me.txtBRFIELD2.Name = "txtBRFIELD2"
        Me.txtBRFIELD2.TabIndex = 18
        Me.txtBRFIELD2.Text = ""
        Me.txtBRFIELD2.Visible = False
        '
        'txtBRFIELD3
        '
        Me.txtBRFIELD3.BackColor = System.Drawing.Color.White
        Me.txtBRFIELD3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBRFIELD3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBRFIELD3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBRFIELD3.Location = New System.Drawing.Point(120, 301)
        Me.txtBRFIELD3.Name = "txtBRFIELD3"
        Me.txtBRFIELD3.TabIndex = 19
        Me.txtBRFIELD3.Text = ""
        Me.txtBRFIELD3.Visible = False
        '
        'txtBRAllow
        '
        Me.txtBRAllow.BackColor = System.Drawing.Color.White
        Me.txtBRAllow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBRAllow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBRAllow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBRAllow.Location = New System.Drawing.Point(120, 229)
        Me.txtBRAllow.Name = "txtBRAllow"
        Me.txtBRAllow.TabIndex = 20
        Me.txtBRAllow.Text = ""
        Me.txtBRAllow.Visible = False
        '
        'lblBRAllow
        '
        Me.lblBRAllow.AutoSize = True
        Me.lblBRAllow.BackColor = System.Drawing.SystemColors.Control
        Me.lblBRAllow.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBRAllow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBRAllow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBRAllow.Location = New System.Drawing.Point(8, 237)
        Me.lblBRAllow.Name = "lblBRAllow"
        Me.lblBRAllow.Size = New System.Drawing.Size(47, 16)
        Me.lblBRAllow.SkipBackColorOverride = False
        Me.lblBRAllow.SkipFontOverride = False
        Me.lblBRAllow.SkipForeColorOverride = False
        Me.lblBRAllow.TabIndex = 21
        Me.lblBRAllow.Text = "BRAllow"
        Me.lblBRAllow.Visible = False
        '
        'lblBRFIELD1
        '
        Me.lblBRFIELD1.AutoSize = True
        Me.lblBRFIELD1.BackColor = System.Drawing.SystemColors.Control
        Me.lblBRFIELD1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBRFIELD1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBRFIELD1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBRFIELD1.Location = New System.Drawing.Point(8, 261)
        Me.lblBRFIELD1.Name = "lblBRFIELD1"
        Me.lblBRFIELD1.Size = New System.Drawing.Size(58, 16)
        Me.lblBRFIELD1.SkipBackColorOverride = False
        Me.lblBRFIELD1.SkipFontOverride = False
        Me.lblBRFIELD1.SkipForeColorOverride = False
        Me.lblBRFIELD1.TabIndex = 22
        Me.lblBRFIELD1.Text = "BRFIELD1"
        Me.lblBRFIELD1.Visible = False
        '
        'lblBRFIELD2
        '
        Me.lblBRFIELD2.AutoSize = True
        Me.lblBRFIELD2.BackColor = System.Drawing.SystemColors.Control
        Me.lblBRFIELD2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBRFIELD2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBRFIELD2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBRFIELD2.Location = New System.Drawing.Point(8, 285)
        Me.lblBRFIELD2.Name = "lblBRFIELD2"
        Me.lblBRFIELD2.Size = New System.Drawing.Size(58, 16)
        Me.lblBRFIELD2.SkipBackColorOverride = False
        Me.lblBRFIELD2.SkipFontOverride = False
        Me.lblBRFIELD2.SkipForeColorOverride = False
        Me.lblBRFIELD2.TabIndex = 23
        Me.lblBRFIELD2.Text = "BRFIELD2"
        Me.lblBRFIELD2.Visible = False
        '
        'lblBRFIELD3
        '
        Me.lblBRFIELD3.AutoSize = True
        Me.lblBRFIELD3.BackColor = System.Drawing.SystemColors.Control
        Me.lblBRFIELD3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBRFIELD3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBRFIELD3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBRFIELD3.Location = New System.Drawing.Point(8, 309)
        Me.lblBRFIELD3.Name = "lblBRFIELD3"
        Me.lblBRFIELD3.Size = New System.Drawing.Size(58, 16)
        Me.lblBRFIELD3.SkipBackColorOverride = False
        Me.lblBRFIELD3.SkipFontOverride = False
        Me.lblBRFIELD3.SkipForeColorOverride = False
        Me.lblBRFIELD3.TabIndex = 24
        Me.lblBRFIELD3.Text = "BRFIELD3"
        Me.lblBRFIELD3.Visible = False
        '
        'lblBRFIELD4
        '
        Me.lblBRFIELD4.AutoSize = True
        Me.lblBRFIELD4.BackColor = System.Drawing.SystemColors.Control
        Me.lblBRFIELD4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBRFIELD4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBRFIELD4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBRFIELD4.Location = New System.Drawing.Point(8, 325)
        Me.lblBRFIELD4.Name = "lblBRFIELD4"
        Me.lblBRFIELD4.Size = New System.Drawing.Size(58, 16)
        Me.lblBRFIELD4.SkipBackColorOverride = False
        Me.lblBRFIELD4.SkipFontOverride = False
        Me.lblBRFIELD4.SkipForeColorOverride = False
        Me.lblBRFIELD4.TabIndex = 25
        Me.lblBRFIELD4.Text = "BRFIELD4"
        Me.lblBRFIELD4.Visible = False
        '
        'frmBroker
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(311, 228)
        Me.Controls.Add(Me.lblBRFIELD4)
        Me.Controls.Add(Me.lblBRFIELD3)
        Me.Controls.Add(Me.lblBRFIELD2)
        Me.Controls.Add(Me.lblBRFIELD1)
        Me.Controls.Add(Me.lblBRAllow)
        Me.Controls.Add(Me.txtBRAllow)
        Me.Controls.Add(Me.txtBRFIELD3)
        Me.Controls.Add(Me.txtBRFIELD2)
        Me.Controls.Add(Me.txtBRFIELD4)
        Me.Controls.Add(Me.txtBRFIELD1)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.lblExchange)
        Me.Controls.Add(Me.lblSegment)
        Me.Controls.Add(Me.cmbBREXID)
        Me.Controls.Add(Me.cmbBRMarket)
        Me.Controls.Add(Me.txtBRBranchId)
        Me.Controls.Add(Me.txtBRTraderId)
        Me.Controls.Add(Me.txtBRBrokerId)
        Me.Controls.Add(Me.txtBRNAME)
        Me.Controls.Add(Me.lblBranchId)
        Me.Controls.Add(Me.lblTraderId)
        Me.Controls.Add(Me.lblBrokerId)
        Me.Controls.Add(Me.lblBrokerName)
        Me.Name = "frmBroker"
        Me.Controls.SetChildIndex(Me.lblBrokerName, 0)
        Me.Controls.SetChildIndex(Me.lblBrokerId, 0)
        Me.Controls.SetChildIndex(Me.lblTraderId, 0)
        Me.Controls.SetChildIndex(Me.lblBranchId, 0)
        Me.Controls.SetChildIndex(Me.txtBRNAME, 0)
        Me.Controls.SetChildIndex(Me.txtBRBrokerId, 0)
        Me.Controls.SetChildIndex(Me.txtBRTraderId, 0)
        Me.Controls.SetChildIndex(Me.txtBRBranchId, 0)
        Me.Controls.SetChildIndex(Me.cmbBRMarket, 0)
        Me.Controls.SetChildIndex(Me.cmbBREXID, 0)
        Me.Controls.SetChildIndex(Me.lblSegment, 0)
        Me.Controls.SetChildIndex(Me.lblExchange, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.txtBRFIELD1, 0)
        Me.Controls.SetChildIndex(Me.txtBRFIELD4, 0)
        Me.Controls.SetChildIndex(Me.txtBRFIELD2, 0)
        Me.Controls.SetChildIndex(Me.txtBRFIELD3, 0)
        Me.Controls.SetChildIndex(Me.txtBRAllow, 0)
        Me.Controls.SetChildIndex(Me.lblBRAllow, 0)
        Me.Controls.SetChildIndex(Me.lblBRFIELD1, 0)
        Me.Controls.SetChildIndex(Me.lblBRFIELD2, 0)
        Me.Controls.SetChildIndex(Me.lblBRFIELD3, 0)
        Me.Controls.SetChildIndex(Me.lblBRFIELD4, 0)
        Me.ResumeLayout(False)

    End Sub

End Class
