<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class REPOContractSelector
    Inherits GUI.cmpUserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.components = New System.ComponentModel.Container
        Me.pnlSecurityType = New GUI.cmpPanel(Me.components)
        Me.cboSecurityType = New GUI.cmpCombobox(Me.components)
        Me.lblSecurityType = New GUI.cmpLabel(Me.components)
        Me.lblSettlementType = New GUI.cmpLabel(Me.components)
        Me.lblRepoType = New GUI.cmpLabel(Me.components)
        Me.pnlSymbol = New GUI.cmpPanel(Me.components)
        Me.txtSymbol = New GUI.AutoCompleteTextBox
        Me.lblSymbol = New GUI.cmpLabel(Me.components)
        Me.pnlSettlementType = New GUI.cmpPanel(Me.components)
        Me.cboSettlementType = New GUI.cmpCombobox(Me.components)
        Me.pnlRepoType = New GUI.cmpPanel(Me.components)
        Me.cboRepoType = New GUI.cmpCombobox(Me.components)
        Me.pnlRepoTenor = New GUI.cmpPanel(Me.components)
        Me.cboRepoTenor = New GUI.cmpCombobox(Me.components)
        Me.lblRepoTenor = New GUI.cmpLabel(Me.components)
        Me.pnlExpiryDate = New GUI.cmpPanel(Me.components)
        Me.ctlExpiryDate = New ExpiryDateControl.ExpiryDateControl
        Me.cmbExpiryDate = New GUI.cmpCombobox(Me.components)
        Me.lblExpiryDate = New GUI.cmpLabel(Me.components)
        Me.pnlSecurityType.SuspendLayout()
        Me.pnlSymbol.SuspendLayout()
        Me.pnlSettlementType.SuspendLayout()
        Me.pnlRepoType.SuspendLayout()
        Me.pnlRepoTenor.SuspendLayout()
        Me.pnlExpiryDate.SuspendLayout()
        Me.ctlExpiryDate.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlSecurityType
        '
        Me.pnlSecurityType.AutoSize = True
        Me.pnlSecurityType.BackColor = System.Drawing.SystemColors.Window
        Me.pnlSecurityType.Controls.Add(Me.cboSecurityType)
        Me.pnlSecurityType.Controls.Add(Me.lblSecurityType)
        Me.pnlSecurityType.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlSecurityType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSecurityType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSecurityType.Location = New System.Drawing.Point(0, 1)
        Me.pnlSecurityType.Margin = New System.Windows.Forms.Padding(1)
        Me.pnlSecurityType.Name = "pnlSecurityType"
        Me.pnlSecurityType.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.pnlSecurityType.Size = New System.Drawing.Size(109, 26)
        Me.pnlSecurityType.SkipBackColorOverride = False
        Me.pnlSecurityType.SkipForeColorOverride = False
        Me.pnlSecurityType.TabIndex = 13
        '
        'cboSecurityType
        '
        Me.cboSecurityType.BackColor = System.Drawing.Color.White
        Me.cboSecurityType.Dock = System.Windows.Forms.DockStyle.Left
        Me.cboSecurityType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboSecurityType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboSecurityType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboSecurityType.FormattingEnabled = True
        Me.cboSecurityType.IS_ReadOnly = False
        Me.cboSecurityType.Location = New System.Drawing.Point(72, 1)
        Me.cboSecurityType.Margin = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.cboSecurityType.Name = "cboSecurityType"
        Me.cboSecurityType.Size = New System.Drawing.Size(37, 21)
        Me.cboSecurityType.TabIndex = 1
        '
        'lblSecurityType
        '
        Me.lblSecurityType.AutoSize = True
        Me.lblSecurityType.BackColor = System.Drawing.SystemColors.Window
        Me.lblSecurityType.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblSecurityType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSecurityType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSecurityType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSecurityType.Location = New System.Drawing.Point(0, 1)
        Me.lblSecurityType.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.lblSecurityType.Name = "lblSecurityType"
        Me.lblSecurityType.Padding = New System.Windows.Forms.Padding(0, 2, 0, 0)
        Me.lblSecurityType.Size = New System.Drawing.Size(72, 15)
        Me.lblSecurityType.SkipBackColorOverride = False
        Me.lblSecurityType.SkipFontOverride = False
        Me.lblSecurityType.SkipForeColorOverride = False
        Me.lblSecurityType.TabIndex = 7
        Me.lblSecurityType.Text = "Security Type"
        Me.lblSecurityType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSettlementType
        '
        Me.lblSettlementType.AutoSize = True
        Me.lblSettlementType.BackColor = System.Drawing.SystemColors.Window
        Me.lblSettlementType.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblSettlementType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSettlementType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSettlementType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSettlementType.Location = New System.Drawing.Point(0, 1)
        Me.lblSettlementType.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.lblSettlementType.Name = "lblSettlementType"
        Me.lblSettlementType.Padding = New System.Windows.Forms.Padding(0, 2, 0, 0)
        Me.lblSettlementType.Size = New System.Drawing.Size(84, 15)
        Me.lblSettlementType.SkipBackColorOverride = False
        Me.lblSettlementType.SkipFontOverride = False
        Me.lblSettlementType.SkipForeColorOverride = False
        Me.lblSettlementType.TabIndex = 9
        Me.lblSettlementType.Text = "Settlement Type"
        Me.lblSettlementType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRepoType
        '
        Me.lblRepoType.AutoSize = True
        Me.lblRepoType.BackColor = System.Drawing.SystemColors.Window
        Me.lblRepoType.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblRepoType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblRepoType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblRepoType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRepoType.Location = New System.Drawing.Point(0, 1)
        Me.lblRepoType.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.lblRepoType.Name = "lblRepoType"
        Me.lblRepoType.Padding = New System.Windows.Forms.Padding(0, 2, 0, 0)
        Me.lblRepoType.Size = New System.Drawing.Size(60, 15)
        Me.lblRepoType.SkipBackColorOverride = False
        Me.lblRepoType.SkipFontOverride = False
        Me.lblRepoType.SkipForeColorOverride = False
        Me.lblRepoType.TabIndex = 10
        Me.lblRepoType.Text = "Repo Type"
        Me.lblRepoType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlSymbol
        '
        Me.pnlSymbol.AutoSize = True
        Me.pnlSymbol.BackColor = System.Drawing.SystemColors.Window
        Me.pnlSymbol.Controls.Add(Me.txtSymbol)
        Me.pnlSymbol.Controls.Add(Me.lblSymbol)
        Me.pnlSymbol.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSymbol.Location = New System.Drawing.Point(109, 1)
        Me.pnlSymbol.Margin = New System.Windows.Forms.Padding(1)
        Me.pnlSymbol.Name = "pnlSymbol"
        Me.pnlSymbol.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.pnlSymbol.Size = New System.Drawing.Size(161, 26)
        Me.pnlSymbol.SkipBackColorOverride = False
        Me.pnlSymbol.SkipForeColorOverride = False
        Me.pnlSymbol.TabIndex = 14
        '
        'txtSymbol
        '
        Me.txtSymbol.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtSymbol.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.txtSymbol.BackColor = System.Drawing.Color.White
        Me.txtSymbol.Choices = New String(-1) {}
        Me.txtSymbol.ChoiceswithBlank = New String(-1) {}
        Me.txtSymbol.Dock = System.Windows.Forms.DockStyle.Left
        Me.txtSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSymbol.IS_ReadOnly = False
        Me.txtSymbol.Items.AddRange(New Object() {"", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", ""})
        Me.txtSymbol.Location = New System.Drawing.Point(41, 1)
        Me.txtSymbol.Margin = New System.Windows.Forms.Padding(1)
        Me.txtSymbol.Name = "txtSymbol"
        Me.txtSymbol.Size = New System.Drawing.Size(120, 21)
        Me.txtSymbol.TabIndex = 2
        '
        'lblSymbol
        '
        Me.lblSymbol.AutoSize = True
        Me.lblSymbol.BackColor = System.Drawing.SystemColors.Window
        Me.lblSymbol.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSymbol.Location = New System.Drawing.Point(0, 1)
        Me.lblSymbol.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.lblSymbol.Name = "lblSymbol"
        Me.lblSymbol.Padding = New System.Windows.Forms.Padding(0, 2, 0, 0)
        Me.lblSymbol.Size = New System.Drawing.Size(41, 15)
        Me.lblSymbol.SkipBackColorOverride = False
        Me.lblSymbol.SkipFontOverride = False
        Me.lblSymbol.SkipForeColorOverride = False
        Me.lblSymbol.TabIndex = 8
        Me.lblSymbol.Text = "Symbol"
        Me.lblSymbol.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlSettlementType
        '
        Me.pnlSettlementType.AutoSize = True
        Me.pnlSettlementType.BackColor = System.Drawing.SystemColors.Window
        Me.pnlSettlementType.Controls.Add(Me.cboSettlementType)
        Me.pnlSettlementType.Controls.Add(Me.lblSettlementType)
        Me.pnlSettlementType.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlSettlementType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSettlementType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSettlementType.Location = New System.Drawing.Point(270, 1)
        Me.pnlSettlementType.Margin = New System.Windows.Forms.Padding(1)
        Me.pnlSettlementType.Name = "pnlSettlementType"
        Me.pnlSettlementType.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.pnlSettlementType.Size = New System.Drawing.Size(121, 26)
        Me.pnlSettlementType.SkipBackColorOverride = False
        Me.pnlSettlementType.SkipForeColorOverride = False
        Me.pnlSettlementType.TabIndex = 15
        '
        'cboSettlementType
        '
        Me.cboSettlementType.BackColor = System.Drawing.Color.White
        Me.cboSettlementType.Dock = System.Windows.Forms.DockStyle.Left
        Me.cboSettlementType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboSettlementType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboSettlementType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboSettlementType.FormattingEnabled = True
        Me.cboSettlementType.IS_ReadOnly = False
        Me.cboSettlementType.Location = New System.Drawing.Point(84, 1)
        Me.cboSettlementType.Margin = New System.Windows.Forms.Padding(1)
        Me.cboSettlementType.Name = "cboSettlementType"
        Me.cboSettlementType.Size = New System.Drawing.Size(37, 21)
        Me.cboSettlementType.TabIndex = 3
        '
        'pnlRepoType
        '
        Me.pnlRepoType.AutoSize = True
        Me.pnlRepoType.BackColor = System.Drawing.SystemColors.Window
        Me.pnlRepoType.Controls.Add(Me.cboRepoType)
        Me.pnlRepoType.Controls.Add(Me.lblRepoType)
        Me.pnlRepoType.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlRepoType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlRepoType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlRepoType.Location = New System.Drawing.Point(391, 1)
        Me.pnlRepoType.Margin = New System.Windows.Forms.Padding(1)
        Me.pnlRepoType.Name = "pnlRepoType"
        Me.pnlRepoType.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.pnlRepoType.Size = New System.Drawing.Size(99, 26)
        Me.pnlRepoType.SkipBackColorOverride = False
        Me.pnlRepoType.SkipForeColorOverride = False
        Me.pnlRepoType.TabIndex = 16
        '
        'cboRepoType
        '
        Me.cboRepoType.BackColor = System.Drawing.Color.White
        Me.cboRepoType.Dock = System.Windows.Forms.DockStyle.Left
        Me.cboRepoType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboRepoType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboRepoType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboRepoType.FormattingEnabled = True
        Me.cboRepoType.IS_ReadOnly = False
        Me.cboRepoType.Location = New System.Drawing.Point(60, 1)
        Me.cboRepoType.Margin = New System.Windows.Forms.Padding(1)
        Me.cboRepoType.Name = "cboRepoType"
        Me.cboRepoType.Size = New System.Drawing.Size(39, 21)
        Me.cboRepoType.TabIndex = 4
        '
        'pnlRepoTenor
        '
        Me.pnlRepoTenor.AutoSize = True
        Me.pnlRepoTenor.BackColor = System.Drawing.SystemColors.Window
        Me.pnlRepoTenor.Controls.Add(Me.cboRepoTenor)
        Me.pnlRepoTenor.Controls.Add(Me.lblRepoTenor)
        Me.pnlRepoTenor.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlRepoTenor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlRepoTenor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlRepoTenor.Location = New System.Drawing.Point(490, 1)
        Me.pnlRepoTenor.Margin = New System.Windows.Forms.Padding(1)
        Me.pnlRepoTenor.Name = "pnlRepoTenor"
        Me.pnlRepoTenor.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.pnlRepoTenor.Size = New System.Drawing.Size(99, 26)
        Me.pnlRepoTenor.SkipBackColorOverride = False
        Me.pnlRepoTenor.SkipForeColorOverride = False
        Me.pnlRepoTenor.TabIndex = 17
        '
        'cboRepoTenor
        '
        Me.cboRepoTenor.BackColor = System.Drawing.Color.White
        Me.cboRepoTenor.Dock = System.Windows.Forms.DockStyle.Left
        Me.cboRepoTenor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboRepoTenor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboRepoTenor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboRepoTenor.FormattingEnabled = True
        Me.cboRepoTenor.IS_ReadOnly = False
        Me.cboRepoTenor.Location = New System.Drawing.Point(64, 1)
        Me.cboRepoTenor.Margin = New System.Windows.Forms.Padding(1)
        Me.cboRepoTenor.Name = "cboRepoTenor"
        Me.cboRepoTenor.Size = New System.Drawing.Size(35, 21)
        Me.cboRepoTenor.TabIndex = 5
        '
        'lblRepoTenor
        '
        Me.lblRepoTenor.AutoSize = True
        Me.lblRepoTenor.BackColor = System.Drawing.SystemColors.Window
        Me.lblRepoTenor.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblRepoTenor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblRepoTenor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblRepoTenor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRepoTenor.Location = New System.Drawing.Point(0, 1)
        Me.lblRepoTenor.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.lblRepoTenor.Name = "lblRepoTenor"
        Me.lblRepoTenor.Padding = New System.Windows.Forms.Padding(0, 2, 0, 0)
        Me.lblRepoTenor.Size = New System.Drawing.Size(64, 15)
        Me.lblRepoTenor.SkipBackColorOverride = False
        Me.lblRepoTenor.SkipFontOverride = False
        Me.lblRepoTenor.SkipForeColorOverride = False
        Me.lblRepoTenor.TabIndex = 11
        Me.lblRepoTenor.Text = "Repo Tenor"
        Me.lblRepoTenor.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlExpiryDate
        '
        Me.pnlExpiryDate.AutoSize = True
        Me.pnlExpiryDate.BackColor = System.Drawing.SystemColors.Window
        Me.pnlExpiryDate.Controls.Add(Me.ctlExpiryDate)
        Me.pnlExpiryDate.Controls.Add(Me.lblExpiryDate)
        Me.pnlExpiryDate.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlExpiryDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlExpiryDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlExpiryDate.Location = New System.Drawing.Point(589, 1)
        Me.pnlExpiryDate.Margin = New System.Windows.Forms.Padding(1)
        Me.pnlExpiryDate.Name = "pnlExpiryDate"
        Me.pnlExpiryDate.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.pnlExpiryDate.Size = New System.Drawing.Size(123, 26)
        Me.pnlExpiryDate.SkipBackColorOverride = False
        Me.pnlExpiryDate.SkipForeColorOverride = False
        Me.pnlExpiryDate.TabIndex = 18
        '
        'ctlExpiryDate
        '
        Me.ctlExpiryDate.Controls.Add(Me.cmbExpiryDate)
        Me.ctlExpiryDate.CurrentDate = New Date(CType(0, Long))
        Me.ctlExpiryDate.Dock = System.Windows.Forms.DockStyle.Left
        Me.ctlExpiryDate.ExpiryDate = ""
        Me.ctlExpiryDate.ExpiryDates = Nothing
        Me.ctlExpiryDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlExpiryDate.Format = Nothing
        Me.ctlExpiryDate.IsBlankExpiryAllow = False
        Me.ctlExpiryDate.Location = New System.Drawing.Point(39, 1)
        Me.ctlExpiryDate.Margin = New System.Windows.Forms.Padding(1)
        Me.ctlExpiryDate.Name = "ctlExpiryDate"
        Me.ctlExpiryDate.SelectFirstExpiryDate = False
        Me.ctlExpiryDate.Size = New System.Drawing.Size(84, 25)
        Me.ctlExpiryDate.TabIndex = 6
        '
        'cmbExpiryDate
        '
        Me.cmbExpiryDate.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cmbExpiryDate.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbExpiryDate.BackColor = System.Drawing.Color.White
        Me.cmbExpiryDate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbExpiryDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbExpiryDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmbExpiryDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbExpiryDate.IS_ReadOnly = False
        Me.cmbExpiryDate.Location = New System.Drawing.Point(0, 0)
        Me.cmbExpiryDate.Name = "cmbExpiryDate"
        Me.cmbExpiryDate.Size = New System.Drawing.Size(84, 21)
        Me.cmbExpiryDate.TabIndex = 0
        '
        'lblExpiryDate
        '
        Me.lblExpiryDate.AutoSize = True
        Me.lblExpiryDate.BackColor = System.Drawing.SystemColors.Window
        Me.lblExpiryDate.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblExpiryDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExpiryDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblExpiryDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExpiryDate.Location = New System.Drawing.Point(0, 1)
        Me.lblExpiryDate.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.lblExpiryDate.Name = "lblExpiryDate"
        Me.lblExpiryDate.Padding = New System.Windows.Forms.Padding(0, 2, 0, 0)
        Me.lblExpiryDate.Size = New System.Drawing.Size(39, 15)
        Me.lblExpiryDate.SkipBackColorOverride = False
        Me.lblExpiryDate.SkipFontOverride = False
        Me.lblExpiryDate.SkipForeColorOverride = False
        Me.lblExpiryDate.TabIndex = 12
        Me.lblExpiryDate.Text = "Exp Dt"
        Me.lblExpiryDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'REPOContractSelector
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.Controls.Add(Me.pnlExpiryDate)
        Me.Controls.Add(Me.pnlRepoTenor)
        Me.Controls.Add(Me.pnlRepoType)
        Me.Controls.Add(Me.pnlSettlementType)
        Me.Controls.Add(Me.pnlSymbol)
        Me.Controls.Add(Me.pnlSecurityType)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.MinimumSize = New System.Drawing.Size(715, 25)
        Me.Name = "REPOContractSelector"
        Me.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.Size = New System.Drawing.Size(715, 27)
        Me.pnlSecurityType.ResumeLayout(False)
        Me.pnlSecurityType.PerformLayout()
        Me.pnlSymbol.ResumeLayout(False)
        Me.pnlSymbol.PerformLayout()
        Me.pnlSettlementType.ResumeLayout(False)
        Me.pnlSettlementType.PerformLayout()
        Me.pnlRepoType.ResumeLayout(False)
        Me.pnlRepoType.PerformLayout()
        Me.pnlRepoTenor.ResumeLayout(False)
        Me.pnlRepoTenor.PerformLayout()
        Me.pnlExpiryDate.ResumeLayout(False)
        Me.pnlExpiryDate.PerformLayout()
        Me.ctlExpiryDate.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pnlSecurityType As GUI.cmpPanel
    Friend WithEvents cboSecurityType As GUI.cmpCombobox
    Friend WithEvents lblSecurityType As GUI.cmpLabel
    Friend WithEvents lblRepoType As GUI.cmpLabel
    Friend WithEvents lblSettlementType As GUI.cmpLabel
    Friend WithEvents pnlSymbol As GUI.cmpPanel
    Private WithEvents txtSymbol As GUI.AutoCompleteTextBox
    Friend WithEvents lblSymbol As GUI.cmpLabel
    Friend WithEvents pnlSettlementType As GUI.cmpPanel
    Friend WithEvents cboSettlementType As GUI.cmpCombobox
    Friend WithEvents pnlRepoType As GUI.cmpPanel
    Friend WithEvents cboRepoType As GUI.cmpCombobox
    Friend WithEvents pnlRepoTenor As GUI.cmpPanel
    Friend WithEvents cboRepoTenor As GUI.cmpCombobox
    Friend WithEvents lblRepoTenor As GUI.cmpLabel
    Friend WithEvents pnlExpiryDate As GUI.cmpPanel
    Private WithEvents ctlExpiryDate As ExpiryDateControl.ExpiryDateControl
    Friend WithEvents cmbExpiryDate As GUI.cmpCombobox
    Private WithEvents lblExpiryDate As GUI.cmpLabel

End Class
