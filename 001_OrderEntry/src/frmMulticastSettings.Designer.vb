<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMulticastSettings
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.tlpMulticastMain = New System.Windows.Forms.TableLayoutPanel()
        Me.grpDerMutlicastSettings = New GUI.cmpGroupBox(Me.components)
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblDerInterfaceIP = New GUI.cmpLabel(Me.components)
        Me.txtDerMulticastPort = New GUI.cmpTextbox(Me.components)
        Me.lblDerMulticastIP = New GUI.cmpLabel(Me.components)
        Me.lblDerMulticastPort = New GUI.cmpLabel(Me.components)
        Me.txtDerMulticastIP = New GUI.cmpTextbox(Me.components)
        Me.cboDerInterfaceIP = New GUI.cmpCombobox(Me.components)
        Me.ckbEQMulticast = New GUI.cmpCheckbox(Me.components)
        Me.ckbDerivativeMulticast = New GUI.cmpCheckbox(Me.components)
        Me.grpEQSettings = New GUI.cmpGroupBox(Me.components)
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblEQInterfaceIP = New GUI.cmpLabel(Me.components)
        Me.txtEQMulticastPort = New GUI.cmpTextbox(Me.components)
        Me.lblEQMutlicastIP = New GUI.cmpLabel(Me.components)
        Me.lblEQMulticastPort = New GUI.cmpLabel(Me.components)
        Me.txtEQMulticastIP = New GUI.cmpTextbox(Me.components)
        Me.cboEQInterfaceIP = New GUI.cmpCombobox(Me.components)
        Me.ckbCommodityMulticast = New GUI.cmpCheckbox(Me.components)
        Me.grpCommMulticastSettings = New GUI.cmpGroupBox(Me.components)
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblCommInterfaceIP = New GUI.cmpLabel(Me.components)
        Me.txtCommMulticastPort = New GUI.cmpTextbox(Me.components)
        Me.lblCommMulticastIP = New GUI.cmpLabel(Me.components)
        Me.lblCommMulticastPort = New GUI.cmpLabel(Me.components)
        Me.txtCommMulticastIP = New GUI.cmpTextbox(Me.components)
        Me.cboCommInterfaceIP = New GUI.cmpCombobox(Me.components)
        Me.ckbCurrencyMulticast = New GUI.cmpCheckbox(Me.components)
        Me.grpCurrMulticastSettings = New GUI.cmpGroupBox(Me.components)
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblCurrInterfaceIP = New GUI.cmpLabel(Me.components)
        Me.txtCurrMulticastPort = New GUI.cmpTextbox(Me.components)
        Me.lblCurrMulticastIP = New GUI.cmpLabel(Me.components)
        Me.lblCurrMulticastPort = New GUI.cmpLabel(Me.components)
        Me.txtCurrMulticastIP = New GUI.cmpTextbox(Me.components)
        Me.cboCurrInterfaceIP = New GUI.cmpCombobox(Me.components)
        Me.lblClientListenSetting = New GUI.cmpLabel(Me.components)
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblClientListenPort = New GUI.cmpLabel(Me.components)
        Me.lblClientListenIP = New GUI.cmpLabel(Me.components)
        Me.txtClientListenIP = New GUI.cmpTextbox(Me.components)
        Me.txtClientListenPort = New GUI.cmpTextbox(Me.components)
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnCancel = New GUI.cmpButton(Me.components)
        Me.btnUpdate = New GUI.cmpButton(Me.components)
        Me.tlpMulticastMain.SuspendLayout()
        Me.grpDerMutlicastSettings.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.grpEQSettings.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.grpCommMulticastSettings.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.grpCurrMulticastSettings.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.SuspendLayout()
        '
        'tlpMulticastMain
        '
        Me.tlpMulticastMain.ColumnCount = 4
        Me.tlpMulticastMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.tlpMulticastMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpMulticastMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.tlpMulticastMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpMulticastMain.Controls.Add(Me.grpDerMutlicastSettings, 1, 1)
        Me.tlpMulticastMain.Controls.Add(Me.ckbEQMulticast, 0, 0)
        Me.tlpMulticastMain.Controls.Add(Me.ckbDerivativeMulticast, 0, 1)
        Me.tlpMulticastMain.Controls.Add(Me.grpEQSettings, 1, 0)
        Me.tlpMulticastMain.Controls.Add(Me.ckbCommodityMulticast, 2, 1)
        Me.tlpMulticastMain.Controls.Add(Me.grpCommMulticastSettings, 3, 1)
        Me.tlpMulticastMain.Controls.Add(Me.ckbCurrencyMulticast, 2, 0)
        Me.tlpMulticastMain.Controls.Add(Me.grpCurrMulticastSettings, 3, 0)
        Me.tlpMulticastMain.Controls.Add(Me.lblClientListenSetting, 0, 2)
        Me.tlpMulticastMain.Controls.Add(Me.TableLayoutPanel4, 1, 2)
        Me.tlpMulticastMain.Controls.Add(Me.TableLayoutPanel6, 1, 3)
        Me.tlpMulticastMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpMulticastMain.Location = New System.Drawing.Point(0, 0)
        Me.tlpMulticastMain.Margin = New System.Windows.Forms.Padding(3, 3, 8, 3)
        Me.tlpMulticastMain.Name = "tlpMulticastMain"
        Me.tlpMulticastMain.RowCount = 4
        Me.tlpMulticastMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 49.99999!))
        Me.tlpMulticastMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpMulticastMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 55.0!))
        Me.tlpMulticastMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpMulticastMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpMulticastMain.Size = New System.Drawing.Size(640, 290)
        Me.tlpMulticastMain.TabIndex = 1
        '
        'grpDerMutlicastSettings
        '
        Me.grpDerMutlicastSettings.BackColor = System.Drawing.SystemColors.Control
        Me.grpDerMutlicastSettings.Controls.Add(Me.TableLayoutPanel2)
        Me.grpDerMutlicastSettings.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpDerMutlicastSettings.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpDerMutlicastSettings.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.grpDerMutlicastSettings.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpDerMutlicastSettings.Location = New System.Drawing.Point(103, 105)
        Me.grpDerMutlicastSettings.Margin = New System.Windows.Forms.Padding(3, 3, 6, 3)
        Me.grpDerMutlicastSettings.Name = "grpDerMutlicastSettings"
        Me.grpDerMutlicastSettings.Size = New System.Drawing.Size(211, 96)
        Me.grpDerMutlicastSettings.SkipBackColorOverride = False
        Me.grpDerMutlicastSettings.SkipFontOverride = False
        Me.grpDerMutlicastSettings.SkipForeColorOverride = False
        Me.grpDerMutlicastSettings.TabIndex = 4
        Me.grpDerMutlicastSettings.TabStop = False
        Me.grpDerMutlicastSettings.Text = "Derivative MulticastSettings"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.lblDerInterfaceIP, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.txtDerMulticastPort, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lblDerMulticastIP, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblDerMulticastPort, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.txtDerMulticastIP, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cboDerInterfaceIP, 1, 2)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 17)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 3
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(205, 76)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'lblDerInterfaceIP
        '
        Me.lblDerInterfaceIP.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblDerInterfaceIP.AutoSize = True
        Me.lblDerInterfaceIP.BackColor = System.Drawing.SystemColors.Control
        Me.lblDerInterfaceIP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDerInterfaceIP.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.lblDerInterfaceIP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDerInterfaceIP.Location = New System.Drawing.Point(24, 56)
        Me.lblDerInterfaceIP.Name = "lblDerInterfaceIP"
        Me.lblDerInterfaceIP.Size = New System.Drawing.Size(75, 13)
        Me.lblDerInterfaceIP.SkipBackColorOverride = False
        Me.lblDerInterfaceIP.SkipFontOverride = False
        Me.lblDerInterfaceIP.SkipForeColorOverride = False
        Me.lblDerInterfaceIP.TabIndex = 5
        Me.lblDerInterfaceIP.Text = "Interface IP"
        '
        'txtDerMulticastPort
        '
        Me.txtDerMulticastPort.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtDerMulticastPort.BackColor = System.Drawing.Color.White
        Me.txtDerMulticastPort.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDerMulticastPort.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtDerMulticastPort.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtDerMulticastPort.Location = New System.Drawing.Point(105, 28)
        Me.txtDerMulticastPort.MaxLength = 6
        Me.txtDerMulticastPort.Name = "txtDerMulticastPort"
        Me.txtDerMulticastPort.Size = New System.Drawing.Size(97, 21)
        Me.txtDerMulticastPort.TabIndex = 3
        '
        'lblDerMulticastIP
        '
        Me.lblDerMulticastIP.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblDerMulticastIP.AutoSize = True
        Me.lblDerMulticastIP.BackColor = System.Drawing.SystemColors.Control
        Me.lblDerMulticastIP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDerMulticastIP.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.lblDerMulticastIP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDerMulticastIP.Location = New System.Drawing.Point(27, 6)
        Me.lblDerMulticastIP.Name = "lblDerMulticastIP"
        Me.lblDerMulticastIP.Size = New System.Drawing.Size(72, 13)
        Me.lblDerMulticastIP.SkipBackColorOverride = False
        Me.lblDerMulticastIP.SkipFontOverride = False
        Me.lblDerMulticastIP.SkipForeColorOverride = False
        Me.lblDerMulticastIP.TabIndex = 0
        Me.lblDerMulticastIP.Text = "Multicast IP"
        '
        'lblDerMulticastPort
        '
        Me.lblDerMulticastPort.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblDerMulticastPort.AutoSize = True
        Me.lblDerMulticastPort.BackColor = System.Drawing.SystemColors.Control
        Me.lblDerMulticastPort.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDerMulticastPort.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.lblDerMulticastPort.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDerMulticastPort.Location = New System.Drawing.Point(16, 31)
        Me.lblDerMulticastPort.Name = "lblDerMulticastPort"
        Me.lblDerMulticastPort.Size = New System.Drawing.Size(83, 13)
        Me.lblDerMulticastPort.SkipBackColorOverride = False
        Me.lblDerMulticastPort.SkipFontOverride = False
        Me.lblDerMulticastPort.SkipForeColorOverride = False
        Me.lblDerMulticastPort.TabIndex = 1
        Me.lblDerMulticastPort.Text = "Multicast Port"
        '
        'txtDerMulticastIP
        '
        Me.txtDerMulticastIP.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtDerMulticastIP.BackColor = System.Drawing.Color.White
        Me.txtDerMulticastIP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDerMulticastIP.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtDerMulticastIP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtDerMulticastIP.Location = New System.Drawing.Point(105, 3)
        Me.txtDerMulticastIP.MaxLength = 15
        Me.txtDerMulticastIP.Name = "txtDerMulticastIP"
        Me.txtDerMulticastIP.Size = New System.Drawing.Size(97, 21)
        Me.txtDerMulticastIP.TabIndex = 2
        '
        'cboDerInterfaceIP
        '
        Me.cboDerInterfaceIP.BackColor = System.Drawing.Color.White
        Me.cboDerInterfaceIP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDerInterfaceIP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboDerInterfaceIP.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.cboDerInterfaceIP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboDerInterfaceIP.FormattingEnabled = True
        Me.cboDerInterfaceIP.IS_ReadOnly = False
        Me.cboDerInterfaceIP.Location = New System.Drawing.Point(105, 53)
        Me.cboDerInterfaceIP.Name = "cboDerInterfaceIP"
        Me.cboDerInterfaceIP.Size = New System.Drawing.Size(97, 21)
        Me.cboDerInterfaceIP.TabIndex = 6
        '
        'ckbEQMulticast
        '
        Me.ckbEQMulticast.AutoSize = True
        Me.ckbEQMulticast.BackColor = System.Drawing.SystemColors.Control
        Me.ckbEQMulticast.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.ckbEQMulticast.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ckbEQMulticast.Location = New System.Drawing.Point(3, 3)
        Me.ckbEQMulticast.Name = "ckbEQMulticast"
        Me.ckbEQMulticast.Size = New System.Drawing.Size(61, 17)
        Me.ckbEQMulticast.SkipBackColorOverride = False
        Me.ckbEQMulticast.SkipFontOverride = False
        Me.ckbEQMulticast.SkipForeColorOverride = False
        Me.ckbEQMulticast.TabIndex = 0
        Me.ckbEQMulticast.Text = "Equity"
        Me.ckbEQMulticast.UseVisualStyleBackColor = False
        '
        'ckbDerivativeMulticast
        '
        Me.ckbDerivativeMulticast.AutoSize = True
        Me.ckbDerivativeMulticast.BackColor = System.Drawing.SystemColors.Control
        Me.ckbDerivativeMulticast.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.ckbDerivativeMulticast.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ckbDerivativeMulticast.Location = New System.Drawing.Point(3, 105)
        Me.ckbDerivativeMulticast.Name = "ckbDerivativeMulticast"
        Me.ckbDerivativeMulticast.Size = New System.Drawing.Size(85, 17)
        Me.ckbDerivativeMulticast.SkipBackColorOverride = False
        Me.ckbDerivativeMulticast.SkipFontOverride = False
        Me.ckbDerivativeMulticast.SkipForeColorOverride = False
        Me.ckbDerivativeMulticast.TabIndex = 1
        Me.ckbDerivativeMulticast.Text = "Derivative"
        Me.ckbDerivativeMulticast.UseVisualStyleBackColor = False
        '
        'grpEQSettings
        '
        Me.grpEQSettings.BackColor = System.Drawing.SystemColors.Control
        Me.grpEQSettings.Controls.Add(Me.TableLayoutPanel1)
        Me.grpEQSettings.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpEQSettings.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpEQSettings.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.grpEQSettings.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpEQSettings.Location = New System.Drawing.Point(103, 3)
        Me.grpEQSettings.Margin = New System.Windows.Forms.Padding(3, 3, 6, 3)
        Me.grpEQSettings.Name = "grpEQSettings"
        Me.grpEQSettings.Size = New System.Drawing.Size(211, 96)
        Me.grpEQSettings.SkipBackColorOverride = False
        Me.grpEQSettings.SkipFontOverride = False
        Me.grpEQSettings.SkipForeColorOverride = False
        Me.grpEQSettings.TabIndex = 3
        Me.grpEQSettings.TabStop = False
        Me.grpEQSettings.Text = "EQ MulticastSettings"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lblEQInterfaceIP, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txtEQMulticastPort, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblEQMutlicastIP, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblEQMulticastPort, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtEQMulticastIP, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cboEQInterfaceIP, 1, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 17)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(205, 76)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'lblEQInterfaceIP
        '
        Me.lblEQInterfaceIP.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblEQInterfaceIP.AutoSize = True
        Me.lblEQInterfaceIP.BackColor = System.Drawing.SystemColors.Control
        Me.lblEQInterfaceIP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblEQInterfaceIP.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.lblEQInterfaceIP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEQInterfaceIP.Location = New System.Drawing.Point(24, 56)
        Me.lblEQInterfaceIP.Name = "lblEQInterfaceIP"
        Me.lblEQInterfaceIP.Size = New System.Drawing.Size(75, 13)
        Me.lblEQInterfaceIP.SkipBackColorOverride = False
        Me.lblEQInterfaceIP.SkipFontOverride = False
        Me.lblEQInterfaceIP.SkipForeColorOverride = False
        Me.lblEQInterfaceIP.TabIndex = 4
        Me.lblEQInterfaceIP.Text = "Interface IP"
        '
        'txtEQMulticastPort
        '
        Me.txtEQMulticastPort.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtEQMulticastPort.BackColor = System.Drawing.Color.White
        Me.txtEQMulticastPort.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEQMulticastPort.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtEQMulticastPort.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtEQMulticastPort.Location = New System.Drawing.Point(105, 28)
        Me.txtEQMulticastPort.MaxLength = 6
        Me.txtEQMulticastPort.Name = "txtEQMulticastPort"
        Me.txtEQMulticastPort.Size = New System.Drawing.Size(97, 21)
        Me.txtEQMulticastPort.TabIndex = 3
        '
        'lblEQMutlicastIP
        '
        Me.lblEQMutlicastIP.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblEQMutlicastIP.AutoSize = True
        Me.lblEQMutlicastIP.BackColor = System.Drawing.SystemColors.Control
        Me.lblEQMutlicastIP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblEQMutlicastIP.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.lblEQMutlicastIP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEQMutlicastIP.Location = New System.Drawing.Point(27, 6)
        Me.lblEQMutlicastIP.Name = "lblEQMutlicastIP"
        Me.lblEQMutlicastIP.Size = New System.Drawing.Size(72, 13)
        Me.lblEQMutlicastIP.SkipBackColorOverride = False
        Me.lblEQMutlicastIP.SkipFontOverride = False
        Me.lblEQMutlicastIP.SkipForeColorOverride = False
        Me.lblEQMutlicastIP.TabIndex = 0
        Me.lblEQMutlicastIP.Text = "Multicast IP"
        '
        'lblEQMulticastPort
        '
        Me.lblEQMulticastPort.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblEQMulticastPort.AutoSize = True
        Me.lblEQMulticastPort.BackColor = System.Drawing.SystemColors.Control
        Me.lblEQMulticastPort.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblEQMulticastPort.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.lblEQMulticastPort.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEQMulticastPort.Location = New System.Drawing.Point(16, 31)
        Me.lblEQMulticastPort.Name = "lblEQMulticastPort"
        Me.lblEQMulticastPort.Size = New System.Drawing.Size(83, 13)
        Me.lblEQMulticastPort.SkipBackColorOverride = False
        Me.lblEQMulticastPort.SkipFontOverride = False
        Me.lblEQMulticastPort.SkipForeColorOverride = False
        Me.lblEQMulticastPort.TabIndex = 1
        Me.lblEQMulticastPort.Text = "Multicast Port"
        '
        'txtEQMulticastIP
        '
        Me.txtEQMulticastIP.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtEQMulticastIP.BackColor = System.Drawing.Color.White
        Me.txtEQMulticastIP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEQMulticastIP.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtEQMulticastIP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtEQMulticastIP.Location = New System.Drawing.Point(105, 3)
        Me.txtEQMulticastIP.MaxLength = 15
        Me.txtEQMulticastIP.Name = "txtEQMulticastIP"
        Me.txtEQMulticastIP.Size = New System.Drawing.Size(97, 21)
        Me.txtEQMulticastIP.TabIndex = 2
        '
        'cboEQInterfaceIP
        '
        Me.cboEQInterfaceIP.BackColor = System.Drawing.Color.White
        Me.cboEQInterfaceIP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEQInterfaceIP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboEQInterfaceIP.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.cboEQInterfaceIP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboEQInterfaceIP.FormattingEnabled = True
        Me.cboEQInterfaceIP.IS_ReadOnly = False
        Me.cboEQInterfaceIP.Location = New System.Drawing.Point(105, 53)
        Me.cboEQInterfaceIP.Name = "cboEQInterfaceIP"
        Me.cboEQInterfaceIP.Size = New System.Drawing.Size(97, 21)
        Me.cboEQInterfaceIP.TabIndex = 5
        '
        'ckbCommodityMulticast
        '
        Me.ckbCommodityMulticast.AutoSize = True
        Me.ckbCommodityMulticast.BackColor = System.Drawing.SystemColors.Control
        Me.ckbCommodityMulticast.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.ckbCommodityMulticast.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ckbCommodityMulticast.Location = New System.Drawing.Point(323, 105)
        Me.ckbCommodityMulticast.Name = "ckbCommodityMulticast"
        Me.ckbCommodityMulticast.Size = New System.Drawing.Size(92, 17)
        Me.ckbCommodityMulticast.SkipBackColorOverride = False
        Me.ckbCommodityMulticast.SkipFontOverride = False
        Me.ckbCommodityMulticast.SkipForeColorOverride = False
        Me.ckbCommodityMulticast.TabIndex = 9
        Me.ckbCommodityMulticast.Text = "Commodity"
        Me.ckbCommodityMulticast.UseVisualStyleBackColor = False
        '
        'grpCommMulticastSettings
        '
        Me.grpCommMulticastSettings.BackColor = System.Drawing.SystemColors.Control
        Me.grpCommMulticastSettings.Controls.Add(Me.TableLayoutPanel5)
        Me.grpCommMulticastSettings.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpCommMulticastSettings.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpCommMulticastSettings.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.grpCommMulticastSettings.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpCommMulticastSettings.Location = New System.Drawing.Point(423, 105)
        Me.grpCommMulticastSettings.Margin = New System.Windows.Forms.Padding(3, 3, 6, 3)
        Me.grpCommMulticastSettings.Name = "grpCommMulticastSettings"
        Me.grpCommMulticastSettings.Size = New System.Drawing.Size(211, 96)
        Me.grpCommMulticastSettings.SkipBackColorOverride = False
        Me.grpCommMulticastSettings.SkipFontOverride = False
        Me.grpCommMulticastSettings.SkipForeColorOverride = False
        Me.grpCommMulticastSettings.TabIndex = 10
        Me.grpCommMulticastSettings.TabStop = False
        Me.grpCommMulticastSettings.Text = "Commodity MulticastSettings"
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 2
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.lblCommInterfaceIP, 0, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.txtCommMulticastPort, 1, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.lblCommMulticastIP, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.lblCommMulticastPort, 0, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.txtCommMulticastIP, 1, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.cboCommInterfaceIP, 1, 2)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(3, 17)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 3
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(205, 76)
        Me.TableLayoutPanel5.TabIndex = 0
        '
        'lblCommInterfaceIP
        '
        Me.lblCommInterfaceIP.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblCommInterfaceIP.AutoSize = True
        Me.lblCommInterfaceIP.BackColor = System.Drawing.SystemColors.Control
        Me.lblCommInterfaceIP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCommInterfaceIP.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.lblCommInterfaceIP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCommInterfaceIP.Location = New System.Drawing.Point(24, 56)
        Me.lblCommInterfaceIP.Name = "lblCommInterfaceIP"
        Me.lblCommInterfaceIP.Size = New System.Drawing.Size(75, 13)
        Me.lblCommInterfaceIP.SkipBackColorOverride = False
        Me.lblCommInterfaceIP.SkipFontOverride = False
        Me.lblCommInterfaceIP.SkipForeColorOverride = False
        Me.lblCommInterfaceIP.TabIndex = 5
        Me.lblCommInterfaceIP.Text = "Interface IP"
        '
        'txtCommMulticastPort
        '
        Me.txtCommMulticastPort.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtCommMulticastPort.BackColor = System.Drawing.Color.White
        Me.txtCommMulticastPort.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCommMulticastPort.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtCommMulticastPort.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCommMulticastPort.Location = New System.Drawing.Point(105, 28)
        Me.txtCommMulticastPort.MaxLength = 6
        Me.txtCommMulticastPort.Name = "txtCommMulticastPort"
        Me.txtCommMulticastPort.Size = New System.Drawing.Size(97, 21)
        Me.txtCommMulticastPort.TabIndex = 3
        '
        'lblCommMulticastIP
        '
        Me.lblCommMulticastIP.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblCommMulticastIP.AutoSize = True
        Me.lblCommMulticastIP.BackColor = System.Drawing.SystemColors.Control
        Me.lblCommMulticastIP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCommMulticastIP.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.lblCommMulticastIP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCommMulticastIP.Location = New System.Drawing.Point(27, 6)
        Me.lblCommMulticastIP.Name = "lblCommMulticastIP"
        Me.lblCommMulticastIP.Size = New System.Drawing.Size(72, 13)
        Me.lblCommMulticastIP.SkipBackColorOverride = False
        Me.lblCommMulticastIP.SkipFontOverride = False
        Me.lblCommMulticastIP.SkipForeColorOverride = False
        Me.lblCommMulticastIP.TabIndex = 0
        Me.lblCommMulticastIP.Text = "Multicast IP"
        '
        'lblCommMulticastPort
        '
        Me.lblCommMulticastPort.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblCommMulticastPort.AutoSize = True
        Me.lblCommMulticastPort.BackColor = System.Drawing.SystemColors.Control
        Me.lblCommMulticastPort.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCommMulticastPort.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.lblCommMulticastPort.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCommMulticastPort.Location = New System.Drawing.Point(16, 31)
        Me.lblCommMulticastPort.Name = "lblCommMulticastPort"
        Me.lblCommMulticastPort.Size = New System.Drawing.Size(83, 13)
        Me.lblCommMulticastPort.SkipBackColorOverride = False
        Me.lblCommMulticastPort.SkipFontOverride = False
        Me.lblCommMulticastPort.SkipForeColorOverride = False
        Me.lblCommMulticastPort.TabIndex = 1
        Me.lblCommMulticastPort.Text = "Multicast Port"
        '
        'txtCommMulticastIP
        '
        Me.txtCommMulticastIP.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtCommMulticastIP.BackColor = System.Drawing.Color.White
        Me.txtCommMulticastIP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCommMulticastIP.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtCommMulticastIP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCommMulticastIP.Location = New System.Drawing.Point(105, 3)
        Me.txtCommMulticastIP.MaxLength = 15
        Me.txtCommMulticastIP.Name = "txtCommMulticastIP"
        Me.txtCommMulticastIP.Size = New System.Drawing.Size(97, 21)
        Me.txtCommMulticastIP.TabIndex = 2
        '
        'cboCommInterfaceIP
        '
        Me.cboCommInterfaceIP.BackColor = System.Drawing.Color.White
        Me.cboCommInterfaceIP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCommInterfaceIP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboCommInterfaceIP.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.cboCommInterfaceIP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboCommInterfaceIP.FormattingEnabled = True
        Me.cboCommInterfaceIP.IS_ReadOnly = False
        Me.cboCommInterfaceIP.Location = New System.Drawing.Point(105, 53)
        Me.cboCommInterfaceIP.Name = "cboCommInterfaceIP"
        Me.cboCommInterfaceIP.Size = New System.Drawing.Size(97, 21)
        Me.cboCommInterfaceIP.TabIndex = 6
        '
        'ckbCurrencyMulticast
        '
        Me.ckbCurrencyMulticast.AutoSize = True
        Me.ckbCurrencyMulticast.BackColor = System.Drawing.SystemColors.Control
        Me.ckbCurrencyMulticast.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.ckbCurrencyMulticast.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ckbCurrencyMulticast.Location = New System.Drawing.Point(323, 3)
        Me.ckbCurrencyMulticast.Name = "ckbCurrencyMulticast"
        Me.ckbCurrencyMulticast.Size = New System.Drawing.Size(79, 17)
        Me.ckbCurrencyMulticast.SkipBackColorOverride = False
        Me.ckbCurrencyMulticast.SkipFontOverride = False
        Me.ckbCurrencyMulticast.SkipForeColorOverride = False
        Me.ckbCurrencyMulticast.TabIndex = 2
        Me.ckbCurrencyMulticast.Text = "Currency"
        Me.ckbCurrencyMulticast.UseVisualStyleBackColor = False
        '
        'grpCurrMulticastSettings
        '
        Me.grpCurrMulticastSettings.BackColor = System.Drawing.SystemColors.Control
        Me.grpCurrMulticastSettings.Controls.Add(Me.TableLayoutPanel3)
        Me.grpCurrMulticastSettings.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpCurrMulticastSettings.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpCurrMulticastSettings.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.grpCurrMulticastSettings.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpCurrMulticastSettings.Location = New System.Drawing.Point(423, 3)
        Me.grpCurrMulticastSettings.Margin = New System.Windows.Forms.Padding(3, 3, 6, 3)
        Me.grpCurrMulticastSettings.Name = "grpCurrMulticastSettings"
        Me.grpCurrMulticastSettings.Size = New System.Drawing.Size(211, 96)
        Me.grpCurrMulticastSettings.SkipBackColorOverride = False
        Me.grpCurrMulticastSettings.SkipFontOverride = False
        Me.grpCurrMulticastSettings.SkipForeColorOverride = False
        Me.grpCurrMulticastSettings.TabIndex = 5
        Me.grpCurrMulticastSettings.TabStop = False
        Me.grpCurrMulticastSettings.Text = "Currency MulticastSettings"
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.lblCurrInterfaceIP, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.txtCurrMulticastPort, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.lblCurrMulticastIP, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.lblCurrMulticastPort, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.txtCurrMulticastIP, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.cboCurrInterfaceIP, 1, 2)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 17)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 3
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(205, 76)
        Me.TableLayoutPanel3.TabIndex = 0
        '
        'lblCurrInterfaceIP
        '
        Me.lblCurrInterfaceIP.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblCurrInterfaceIP.AutoSize = True
        Me.lblCurrInterfaceIP.BackColor = System.Drawing.SystemColors.Control
        Me.lblCurrInterfaceIP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCurrInterfaceIP.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.lblCurrInterfaceIP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCurrInterfaceIP.Location = New System.Drawing.Point(24, 56)
        Me.lblCurrInterfaceIP.Name = "lblCurrInterfaceIP"
        Me.lblCurrInterfaceIP.Size = New System.Drawing.Size(75, 13)
        Me.lblCurrInterfaceIP.SkipBackColorOverride = False
        Me.lblCurrInterfaceIP.SkipFontOverride = False
        Me.lblCurrInterfaceIP.SkipForeColorOverride = False
        Me.lblCurrInterfaceIP.TabIndex = 5
        Me.lblCurrInterfaceIP.Text = "Interface IP"
        '
        'txtCurrMulticastPort
        '
        Me.txtCurrMulticastPort.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtCurrMulticastPort.BackColor = System.Drawing.Color.White
        Me.txtCurrMulticastPort.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCurrMulticastPort.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtCurrMulticastPort.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCurrMulticastPort.Location = New System.Drawing.Point(105, 28)
        Me.txtCurrMulticastPort.MaxLength = 6
        Me.txtCurrMulticastPort.Name = "txtCurrMulticastPort"
        Me.txtCurrMulticastPort.Size = New System.Drawing.Size(97, 21)
        Me.txtCurrMulticastPort.TabIndex = 3
        '
        'lblCurrMulticastIP
        '
        Me.lblCurrMulticastIP.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblCurrMulticastIP.AutoSize = True
        Me.lblCurrMulticastIP.BackColor = System.Drawing.SystemColors.Control
        Me.lblCurrMulticastIP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCurrMulticastIP.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.lblCurrMulticastIP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCurrMulticastIP.Location = New System.Drawing.Point(27, 6)
        Me.lblCurrMulticastIP.Name = "lblCurrMulticastIP"
        Me.lblCurrMulticastIP.Size = New System.Drawing.Size(72, 13)
        Me.lblCurrMulticastIP.SkipBackColorOverride = False
        Me.lblCurrMulticastIP.SkipFontOverride = False
        Me.lblCurrMulticastIP.SkipForeColorOverride = False
        Me.lblCurrMulticastIP.TabIndex = 0
        Me.lblCurrMulticastIP.Text = "Multicast IP"
        '
        'lblCurrMulticastPort
        '
        Me.lblCurrMulticastPort.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblCurrMulticastPort.AutoSize = True
        Me.lblCurrMulticastPort.BackColor = System.Drawing.SystemColors.Control
        Me.lblCurrMulticastPort.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCurrMulticastPort.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.lblCurrMulticastPort.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCurrMulticastPort.Location = New System.Drawing.Point(16, 31)
        Me.lblCurrMulticastPort.Name = "lblCurrMulticastPort"
        Me.lblCurrMulticastPort.Size = New System.Drawing.Size(83, 13)
        Me.lblCurrMulticastPort.SkipBackColorOverride = False
        Me.lblCurrMulticastPort.SkipFontOverride = False
        Me.lblCurrMulticastPort.SkipForeColorOverride = False
        Me.lblCurrMulticastPort.TabIndex = 1
        Me.lblCurrMulticastPort.Text = "Multicast Port"
        '
        'txtCurrMulticastIP
        '
        Me.txtCurrMulticastIP.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtCurrMulticastIP.BackColor = System.Drawing.Color.White
        Me.txtCurrMulticastIP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCurrMulticastIP.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtCurrMulticastIP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCurrMulticastIP.Location = New System.Drawing.Point(105, 3)
        Me.txtCurrMulticastIP.MaxLength = 15
        Me.txtCurrMulticastIP.Name = "txtCurrMulticastIP"
        Me.txtCurrMulticastIP.Size = New System.Drawing.Size(97, 21)
        Me.txtCurrMulticastIP.TabIndex = 2
        '
        'cboCurrInterfaceIP
        '
        Me.cboCurrInterfaceIP.BackColor = System.Drawing.Color.White
        Me.cboCurrInterfaceIP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCurrInterfaceIP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboCurrInterfaceIP.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.cboCurrInterfaceIP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboCurrInterfaceIP.FormattingEnabled = True
        Me.cboCurrInterfaceIP.IS_ReadOnly = False
        Me.cboCurrInterfaceIP.Location = New System.Drawing.Point(105, 53)
        Me.cboCurrInterfaceIP.Name = "cboCurrInterfaceIP"
        Me.cboCurrInterfaceIP.Size = New System.Drawing.Size(97, 21)
        Me.cboCurrInterfaceIP.TabIndex = 6
        '
        'lblClientListenSetting
        '
        Me.lblClientListenSetting.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblClientListenSetting.AutoSize = True
        Me.lblClientListenSetting.BackColor = System.Drawing.SystemColors.Control
        Me.lblClientListenSetting.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblClientListenSetting.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.lblClientListenSetting.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblClientListenSetting.Location = New System.Drawing.Point(16, 218)
        Me.lblClientListenSetting.Name = "lblClientListenSetting"
        Me.lblClientListenSetting.Size = New System.Drawing.Size(81, 26)
        Me.lblClientListenSetting.SkipBackColorOverride = False
        Me.lblClientListenSetting.SkipFontOverride = False
        Me.lblClientListenSetting.SkipForeColorOverride = False
        Me.lblClientListenSetting.TabIndex = 7
        Me.lblClientListenSetting.Text = "Client Listen Setting"
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 2
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.lblClientListenPort, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.lblClientListenIP, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.txtClientListenIP, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.txtClientListenPort, 1, 1)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(103, 207)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 2
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(214, 49)
        Me.TableLayoutPanel4.TabIndex = 8
        '
        'lblClientListenPort
        '
        Me.lblClientListenPort.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblClientListenPort.AutoSize = True
        Me.lblClientListenPort.BackColor = System.Drawing.SystemColors.Control
        Me.lblClientListenPort.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblClientListenPort.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.lblClientListenPort.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblClientListenPort.Location = New System.Drawing.Point(37, 30)
        Me.lblClientListenPort.Name = "lblClientListenPort"
        Me.lblClientListenPort.Size = New System.Drawing.Size(67, 13)
        Me.lblClientListenPort.SkipBackColorOverride = False
        Me.lblClientListenPort.SkipFontOverride = False
        Me.lblClientListenPort.SkipForeColorOverride = False
        Me.lblClientListenPort.TabIndex = 7
        Me.lblClientListenPort.Text = "Listen Port"
        '
        'lblClientListenIP
        '
        Me.lblClientListenIP.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblClientListenIP.AutoSize = True
        Me.lblClientListenIP.BackColor = System.Drawing.SystemColors.Control
        Me.lblClientListenIP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblClientListenIP.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.lblClientListenIP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblClientListenIP.Location = New System.Drawing.Point(48, 5)
        Me.lblClientListenIP.Name = "lblClientListenIP"
        Me.lblClientListenIP.Size = New System.Drawing.Size(56, 13)
        Me.lblClientListenIP.SkipBackColorOverride = False
        Me.lblClientListenIP.SkipFontOverride = False
        Me.lblClientListenIP.SkipForeColorOverride = False
        Me.lblClientListenIP.TabIndex = 6
        Me.lblClientListenIP.Text = "Listen IP"
        '
        'txtClientListenIP
        '
        Me.txtClientListenIP.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtClientListenIP.BackColor = System.Drawing.Color.White
        Me.txtClientListenIP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtClientListenIP.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtClientListenIP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtClientListenIP.Location = New System.Drawing.Point(110, 3)
        Me.txtClientListenIP.MaxLength = 15
        Me.txtClientListenIP.Name = "txtClientListenIP"
        Me.txtClientListenIP.Size = New System.Drawing.Size(100, 21)
        Me.txtClientListenIP.TabIndex = 8
        '
        'txtClientListenPort
        '
        Me.txtClientListenPort.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtClientListenPort.BackColor = System.Drawing.Color.White
        Me.txtClientListenPort.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtClientListenPort.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtClientListenPort.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtClientListenPort.Location = New System.Drawing.Point(110, 27)
        Me.txtClientListenPort.Name = "txtClientListenPort"
        Me.txtClientListenPort.Size = New System.Drawing.Size(100, 21)
        Me.txtClientListenPort.TabIndex = 9
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.ColumnCount = 2
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.btnCancel, 1, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.btnUpdate, 0, 0)
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(103, 262)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 1
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(166, 25)
        Me.TableLayoutPanel6.TabIndex = 11
        '
        'btnCancel
        '
        Me.btnCancel.ChangeBackGroundImageAtRunTime = False
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCancel.Location = New System.Drawing.Point(86, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.OverrideForeColor = False
        Me.btnCancel.Size = New System.Drawing.Size(77, 19)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnUpdate
        '
        Me.btnUpdate.ChangeBackGroundImageAtRunTime = False
        Me.btnUpdate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnUpdate.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnUpdate.Location = New System.Drawing.Point(3, 3)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.OverrideForeColor = False
        Me.btnUpdate.Size = New System.Drawing.Size(77, 19)
        Me.btnUpdate.TabIndex = 6
        Me.btnUpdate.Text = "Update"
        Me.btnUpdate.UseVisualStyleBackColor = True
        '
        'frmMulticastSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(640, 290)
        Me.Controls.Add(Me.tlpMulticastMain)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmMulticastSettings"
        Me.Text = "MulticastSettings"
        Me.tlpMulticastMain.ResumeLayout(False)
        Me.tlpMulticastMain.PerformLayout()
        Me.grpDerMutlicastSettings.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.grpEQSettings.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.grpCommMulticastSettings.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.grpCurrMulticastSettings.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tlpMulticastMain As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents grpDerMutlicastSettings As GUI.cmpGroupBox
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblDerInterfaceIP As GUI.cmpLabel
    Friend WithEvents txtDerMulticastPort As GUI.cmpTextbox
    Friend WithEvents lblDerMulticastIP As GUI.cmpLabel
    Friend WithEvents lblDerMulticastPort As GUI.cmpLabel
    Friend WithEvents txtDerMulticastIP As GUI.cmpTextbox
    Friend WithEvents cboDerInterfaceIP As GUI.cmpCombobox
    Friend WithEvents ckbEQMulticast As GUI.cmpCheckbox
    Friend WithEvents ckbDerivativeMulticast As GUI.cmpCheckbox
    Friend WithEvents grpEQSettings As GUI.cmpGroupBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblEQInterfaceIP As GUI.cmpLabel
    Friend WithEvents txtEQMulticastPort As GUI.cmpTextbox
    Friend WithEvents lblEQMutlicastIP As GUI.cmpLabel
    Friend WithEvents lblEQMulticastPort As GUI.cmpLabel
    Friend WithEvents txtEQMulticastIP As GUI.cmpTextbox
    Friend WithEvents cboEQInterfaceIP As GUI.cmpCombobox
    Friend WithEvents ckbCommodityMulticast As GUI.cmpCheckbox
    Friend WithEvents grpCommMulticastSettings As GUI.cmpGroupBox
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblCommInterfaceIP As GUI.cmpLabel
    Friend WithEvents txtCommMulticastPort As GUI.cmpTextbox
    Friend WithEvents lblCommMulticastIP As GUI.cmpLabel
    Friend WithEvents lblCommMulticastPort As GUI.cmpLabel
    Friend WithEvents txtCommMulticastIP As GUI.cmpTextbox
    Friend WithEvents cboCommInterfaceIP As GUI.cmpCombobox
    Friend WithEvents ckbCurrencyMulticast As GUI.cmpCheckbox
    Friend WithEvents grpCurrMulticastSettings As GUI.cmpGroupBox
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblCurrInterfaceIP As GUI.cmpLabel
    Friend WithEvents txtCurrMulticastPort As GUI.cmpTextbox
    Friend WithEvents lblCurrMulticastIP As GUI.cmpLabel
    Friend WithEvents lblCurrMulticastPort As GUI.cmpLabel
    Friend WithEvents txtCurrMulticastIP As GUI.cmpTextbox
    Friend WithEvents cboCurrInterfaceIP As GUI.cmpCombobox
    Friend WithEvents lblClientListenSetting As GUI.cmpLabel
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblClientListenPort As GUI.cmpLabel
    Friend WithEvents lblClientListenIP As GUI.cmpLabel
    Friend WithEvents txtClientListenIP As GUI.cmpTextbox
    Friend WithEvents txtClientListenPort As GUI.cmpTextbox
    Friend WithEvents btnUpdate As GUI.cmpButton
    Friend WithEvents TableLayoutPanel6 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnCancel As GUI.cmpButton
End Class
