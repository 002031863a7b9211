<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MultiLegOrderEntryControl
    Inherits System.Windows.Forms.UserControl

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
        Me.components = New System.ComponentModel.Container()
        Me.cboSelranex = New GUI.cmpCombobox(Me.components)
        Me.cbobuysell = New GUI.cmpCombobox(Me.components)
        Me.pnlControl = New GUI.cmpPanel(Me.components)
        Me.btndelete = New GUI.cmpButton(Me.components)
        Me.lblAssetValue = New GUI.cmpLabel(Me.components)
        Me.lblTouchLine = New GUI.cmpLabel(Me.components)
        Me.txtExpiry = New GUI.cmpTextbox(Me.components)
        Me.txtRQty = New GUI.cmpTextbox(Me.components)
        Me.txtrate = New GUI.cmpTextbox(Me.components)
        Me.txtqty = New GUI.cmpTextbox(Me.components)
        Me.txtscripCode = New GUI.cmpTextbox(Me.components)
        Me.txtScriptID = New GUI.cmpTextbox(Me.components)
        Me.pnlControl.SuspendLayout()
        Me.SuspendLayout()
        '
        'cboSelranex
        '
        Me.cboSelranex.BackColor = System.Drawing.Color.White
        Me.cboSelranex.Enabled = False
        Me.cboSelranex.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboSelranex.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboSelranex.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboSelranex.FormattingEnabled = True
        Me.cboSelranex.IS_ReadOnly = False
        Me.cboSelranex.Location = New System.Drawing.Point(63, 6)
        Me.cboSelranex.Name = "cboSelranex"
        Me.cboSelranex.Size = New System.Drawing.Size(64, 21)
        Me.cboSelranex.TabIndex = 1
        '
        'cbobuysell
        '
        Me.cbobuysell.BackColor = System.Drawing.Color.White
        Me.cbobuysell.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbobuysell.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbobuysell.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cbobuysell.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cbobuysell.FormattingEnabled = True
        Me.cbobuysell.IS_ReadOnly = False
        Me.cbobuysell.Items.AddRange(New Object() {"BUY", "SELL"})
        Me.cbobuysell.Location = New System.Drawing.Point(1, 6)
        Me.cbobuysell.Name = "cbobuysell"
        Me.cbobuysell.Size = New System.Drawing.Size(61, 21)
        Me.cbobuysell.TabIndex = 2
        '
        'pnlControl
        '
        Me.pnlControl.AutoSize = True
        Me.pnlControl.BackColor = System.Drawing.Color.Blue
        Me.pnlControl.Controls.Add(Me.btndelete)
        Me.pnlControl.Controls.Add(Me.lblAssetValue)
        Me.pnlControl.Controls.Add(Me.lblTouchLine)
        Me.pnlControl.Controls.Add(Me.txtExpiry)
        Me.pnlControl.Controls.Add(Me.txtRQty)
        Me.pnlControl.Controls.Add(Me.txtrate)
        Me.pnlControl.Controls.Add(Me.txtqty)
        Me.pnlControl.Controls.Add(Me.txtscripCode)
        Me.pnlControl.Controls.Add(Me.txtScriptID)
        Me.pnlControl.Controls.Add(Me.cbobuysell)
        Me.pnlControl.Controls.Add(Me.cboSelranex)
        Me.pnlControl.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlControl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlControl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlControl.Location = New System.Drawing.Point(0, 0)
        Me.pnlControl.Name = "pnlControl"
        Me.pnlControl.Size = New System.Drawing.Size(758, 31)
        Me.pnlControl.SkipBackColorOverride = False
        Me.pnlControl.SkipForeColorOverride = False
        Me.pnlControl.TabIndex = 1
        '
        'btndelete
        '
        Me.btndelete.ChangeBackGroundImageAtRunTime = False
        Me.btndelete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btndelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btndelete.Location = New System.Drawing.Point(732, 3)
        Me.btndelete.Name = "btndelete"
        Me.btndelete.OverrideForeColor = False
        Me.btndelete.Size = New System.Drawing.Size(25, 25)
        Me.btndelete.TabIndex = 13
        Me.btndelete.Text = "X"
        Me.btndelete.UseVisualStyleBackColor = True
        '
        'lblAssetValue
        '
        Me.lblAssetValue.AutoSize = True
        Me.lblAssetValue.BackColor = System.Drawing.Color.Blue
        Me.lblAssetValue.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblAssetValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAssetValue.Location = New System.Drawing.Point(650, 10)
        Me.lblAssetValue.Name = "lblAssetValue"
        Me.lblAssetValue.Size = New System.Drawing.Size(78, 13)
        Me.lblAssetValue.SkipBackColorOverride = False
        Me.lblAssetValue.SkipFontOverride = True
        Me.lblAssetValue.SkipForeColorOverride = False
        Me.lblAssetValue.TabIndex = 12
        Me.lblAssetValue.Text = "000000000  "
        Me.lblAssetValue.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTouchLine
        '
        Me.lblTouchLine.AutoSize = True
        Me.lblTouchLine.BackColor = System.Drawing.Color.Blue
        Me.lblTouchLine.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTouchLine.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTouchLine.Location = New System.Drawing.Point(576, 10)
        Me.lblTouchLine.Name = "lblTouchLine"
        Me.lblTouchLine.Size = New System.Drawing.Size(72, 13)
        Me.lblTouchLine.SkipBackColorOverride = False
        Me.lblTouchLine.SkipFontOverride = True
        Me.lblTouchLine.SkipForeColorOverride = False
        Me.lblTouchLine.TabIndex = 10
        Me.lblTouchLine.Text = "00000.00   "
        Me.lblTouchLine.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtExpiry
        '
        Me.txtExpiry.BackColor = System.Drawing.Color.White
        Me.txtExpiry.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtExpiry.Enabled = False
        Me.txtExpiry.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtExpiry.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtExpiry.Location = New System.Drawing.Point(444, 6)
        Me.txtExpiry.Name = "txtExpiry"
        Me.txtExpiry.Size = New System.Drawing.Size(86, 20)
        Me.txtExpiry.TabIndex = 11
        '
        'txtRQty
        '
        Me.txtRQty.BackColor = System.Drawing.Color.White
        Me.txtRQty.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtRQty.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtRQty.Location = New System.Drawing.Point(443, 6)
        Me.txtRQty.Name = "txtRQty"
        Me.txtRQty.Size = New System.Drawing.Size(44, 20)
        Me.txtRQty.TabIndex = 7
        Me.txtRQty.Visible = False
        '
        'txtrate
        '
        Me.txtrate.BackColor = System.Drawing.Color.White
        Me.txtrate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtrate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtrate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtrate.Location = New System.Drawing.Point(356, 6)
        Me.txtrate.Name = "txtrate"
        Me.txtrate.Size = New System.Drawing.Size(86, 20)
        Me.txtrate.TabIndex = 6
        '
        'txtqty
        '
        Me.txtqty.BackColor = System.Drawing.Color.White
        Me.txtqty.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtqty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtqty.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtqty.Location = New System.Drawing.Point(305, 6)
        Me.txtqty.Name = "txtqty"
        Me.txtqty.Size = New System.Drawing.Size(50, 20)
        Me.txtqty.TabIndex = 5
        '
        'txtscripCode
        '
        Me.txtscripCode.BackColor = System.Drawing.Color.White
        Me.txtscripCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtscripCode.Enabled = False
        Me.txtscripCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtscripCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtscripCode.Location = New System.Drawing.Point(237, 6)
        Me.txtscripCode.Name = "txtscripCode"
        Me.txtscripCode.Size = New System.Drawing.Size(67, 20)
        Me.txtscripCode.TabIndex = 4
        '
        'txtScriptID
        '
        Me.txtScriptID.BackColor = System.Drawing.Color.White
        Me.txtScriptID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtScriptID.Enabled = False
        Me.txtScriptID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtScriptID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtScriptID.Location = New System.Drawing.Point(129, 6)
        Me.txtScriptID.Name = "txtScriptID"
        Me.txtScriptID.Size = New System.Drawing.Size(106, 20)
        Me.txtScriptID.TabIndex = 3
        '
        'MultiLegOrderEntryControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Blue
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.pnlControl)
        Me.Name = "MultiLegOrderEntryControl"
        Me.Size = New System.Drawing.Size(758, 33)
        Me.pnlControl.ResumeLayout(False)
        Me.pnlControl.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cboSelranex As GUI.cmpCombobox
    Friend WithEvents cbobuysell As GUI.cmpCombobox
    Friend WithEvents pnlControl As GUI.cmpPanel
    Friend WithEvents txtRQty As GUI.cmpTextbox
    Friend WithEvents txtrate As GUI.cmpTextbox
    Friend WithEvents txtqty As GUI.cmpTextbox
    Friend WithEvents txtscripCode As GUI.cmpTextbox
    Friend WithEvents txtScriptID As GUI.cmpTextbox
    Friend WithEvents btndelete As GUI.cmpButton
    Friend WithEvents lblAssetValue As GUI.cmpLabel
    Friend WithEvents txtExpiry As GUI.cmpTextbox
    Friend WithEvents lblTouchLine As GUI.cmpLabel

End Class
