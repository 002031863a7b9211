<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGrabAnalysis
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
        Me.lblQty = New System.Windows.Forms.Label
        Me.lblBuyLimitPrc = New System.Windows.Forms.Label
        Me.lblBuyAvgPrc = New System.Windows.Forms.Label
        Me.lblAvlQty = New System.Windows.Forms.Label
        Me.txtBuyLimitPrc = New System.Windows.Forms.Label
        Me.txtBuyAvgprc = New System.Windows.Forms.Label
        Me.txtBuyAvlQty = New System.Windows.Forms.Label
        Me.lblSellLimitPrc = New System.Windows.Forms.Label
        Me.lblSellAvgPrc = New System.Windows.Forms.Label
        Me.lblSellAvlQty = New System.Windows.Forms.Label
        Me.txtSellLimitPrc = New System.Windows.Forms.Label
        Me.txtSellAvgPrc = New System.Windows.Forms.Label
        Me.txtAvlSellQty = New System.Windows.Forms.Label
        Me.txtQty = New System.Windows.Forms.TextBox
        Me.btnBuy = New System.Windows.Forms.Button
        Me.btnSell = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblQty
        '
        Me.lblQty.AutoSize = True
        Me.lblQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQty.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblQty.Location = New System.Drawing.Point(7, 7)
        Me.lblQty.Name = "lblQty"
        Me.lblQty.Size = New System.Drawing.Size(100, 13)
        Me.lblQty.TabIndex = 0
        Me.lblQty.Text = "Enter Quantity : "
        Me.lblQty.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBuyLimitPrc
        '
        Me.lblBuyLimitPrc.AutoSize = True
        Me.lblBuyLimitPrc.BackColor = System.Drawing.SystemColors.ControlDark
        Me.lblBuyLimitPrc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBuyLimitPrc.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblBuyLimitPrc.Location = New System.Drawing.Point(1, 30)
        Me.lblBuyLimitPrc.Name = "lblBuyLimitPrc"
        Me.lblBuyLimitPrc.Size = New System.Drawing.Size(90, 13)
        Me.lblBuyLimitPrc.TabIndex = 1
        Me.lblBuyLimitPrc.Text = "Buy Limit Price"
        Me.lblBuyLimitPrc.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblBuyAvgPrc
        '
        Me.lblBuyAvgPrc.AutoSize = True
        Me.lblBuyAvgPrc.BackColor = System.Drawing.SystemColors.ControlDark
        Me.lblBuyAvgPrc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBuyAvgPrc.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblBuyAvgPrc.Location = New System.Drawing.Point(92, 30)
        Me.lblBuyAvgPrc.Name = "lblBuyAvgPrc"
        Me.lblBuyAvgPrc.Size = New System.Drawing.Size(90, 13)
        Me.lblBuyAvgPrc.TabIndex = 2
        Me.lblBuyAvgPrc.Text = "Buy  Avg. Price"
        Me.lblBuyAvgPrc.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAvlQty
        '
        Me.lblAvlQty.BackColor = System.Drawing.SystemColors.ControlDark
        Me.lblAvlQty.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAvlQty.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblAvlQty.Location = New System.Drawing.Point(183, 30)
        Me.lblAvlQty.Name = "lblAvlQty"
        Me.lblAvlQty.Size = New System.Drawing.Size(74, 13)
        Me.lblAvlQty.TabIndex = 3
        Me.lblAvlQty.Text = "Avl. Qty"
        Me.lblAvlQty.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtBuyLimitPrc
        '
        Me.txtBuyLimitPrc.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtBuyLimitPrc.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBuyLimitPrc.ForeColor = System.Drawing.Color.Blue
        Me.txtBuyLimitPrc.Location = New System.Drawing.Point(1, 47)
        Me.txtBuyLimitPrc.Name = "txtBuyLimitPrc"
        Me.txtBuyLimitPrc.Size = New System.Drawing.Size(90, 17)
        Me.txtBuyLimitPrc.TabIndex = 4
        Me.txtBuyLimitPrc.Text = "0"
        Me.txtBuyLimitPrc.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtBuyAvgprc
        '
        Me.txtBuyAvgprc.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtBuyAvgprc.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBuyAvgprc.ForeColor = System.Drawing.Color.Blue
        Me.txtBuyAvgprc.Location = New System.Drawing.Point(92, 47)
        Me.txtBuyAvgprc.Name = "txtBuyAvgprc"
        Me.txtBuyAvgprc.Size = New System.Drawing.Size(89, 17)
        Me.txtBuyAvgprc.TabIndex = 5
        Me.txtBuyAvgprc.Text = "0"
        Me.txtBuyAvgprc.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtBuyAvlQty
        '
        Me.txtBuyAvlQty.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtBuyAvlQty.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBuyAvlQty.ForeColor = System.Drawing.Color.Blue
        Me.txtBuyAvlQty.Location = New System.Drawing.Point(182, 47)
        Me.txtBuyAvlQty.Name = "txtBuyAvlQty"
        Me.txtBuyAvlQty.Size = New System.Drawing.Size(74, 17)
        Me.txtBuyAvlQty.TabIndex = 6
        Me.txtBuyAvlQty.Text = "0"
        Me.txtBuyAvlQty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSellLimitPrc
        '
        Me.lblSellLimitPrc.BackColor = System.Drawing.SystemColors.ControlDark
        Me.lblSellLimitPrc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSellLimitPrc.ForeColor = System.Drawing.Color.Crimson
        Me.lblSellLimitPrc.Location = New System.Drawing.Point(1, 66)
        Me.lblSellLimitPrc.Name = "lblSellLimitPrc"
        Me.lblSellLimitPrc.Size = New System.Drawing.Size(90, 17)
        Me.lblSellLimitPrc.TabIndex = 7
        Me.lblSellLimitPrc.Text = "Sell Limit Price"
        Me.lblSellLimitPrc.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSellAvgPrc
        '
        Me.lblSellAvgPrc.BackColor = System.Drawing.SystemColors.ControlDark
        Me.lblSellAvgPrc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSellAvgPrc.ForeColor = System.Drawing.Color.Crimson
        Me.lblSellAvgPrc.Location = New System.Drawing.Point(92, 66)
        Me.lblSellAvgPrc.Name = "lblSellAvgPrc"
        Me.lblSellAvgPrc.Size = New System.Drawing.Size(89, 17)
        Me.lblSellAvgPrc.TabIndex = 8
        Me.lblSellAvgPrc.Text = "Sell  Avg. Price"
        Me.lblSellAvgPrc.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSellAvlQty
        '
        Me.lblSellAvlQty.BackColor = System.Drawing.SystemColors.ControlDark
        Me.lblSellAvlQty.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSellAvlQty.ForeColor = System.Drawing.Color.Crimson
        Me.lblSellAvlQty.Location = New System.Drawing.Point(182, 66)
        Me.lblSellAvlQty.Name = "lblSellAvlQty"
        Me.lblSellAvlQty.Size = New System.Drawing.Size(74, 17)
        Me.lblSellAvlQty.TabIndex = 9
        Me.lblSellAvlQty.Text = "Avl. Qty"
        Me.lblSellAvlQty.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtSellLimitPrc
        '
        Me.txtSellLimitPrc.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtSellLimitPrc.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSellLimitPrc.ForeColor = System.Drawing.Color.Red
        Me.txtSellLimitPrc.Location = New System.Drawing.Point(1, 84)
        Me.txtSellLimitPrc.Name = "txtSellLimitPrc"
        Me.txtSellLimitPrc.Size = New System.Drawing.Size(90, 17)
        Me.txtSellLimitPrc.TabIndex = 10
        Me.txtSellLimitPrc.Text = "0"
        Me.txtSellLimitPrc.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtSellAvgPrc
        '
        Me.txtSellAvgPrc.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtSellAvgPrc.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSellAvgPrc.ForeColor = System.Drawing.Color.Red
        Me.txtSellAvgPrc.Location = New System.Drawing.Point(92, 84)
        Me.txtSellAvgPrc.Name = "txtSellAvgPrc"
        Me.txtSellAvgPrc.Size = New System.Drawing.Size(89, 17)
        Me.txtSellAvgPrc.TabIndex = 11
        Me.txtSellAvgPrc.Text = "0"
        Me.txtSellAvgPrc.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtAvlSellQty
        '
        Me.txtAvlSellQty.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtAvlSellQty.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAvlSellQty.ForeColor = System.Drawing.Color.Red
        Me.txtAvlSellQty.Location = New System.Drawing.Point(182, 84)
        Me.txtAvlSellQty.Name = "txtAvlSellQty"
        Me.txtAvlSellQty.Size = New System.Drawing.Size(74, 17)
        Me.txtAvlSellQty.TabIndex = 12
        Me.txtAvlSellQty.Text = "0"
        Me.txtAvlSellQty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtQty
        '
        Me.txtQty.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtQty.Location = New System.Drawing.Point(104, 6)
        Me.txtQty.Name = "txtQty"
        Me.txtQty.Size = New System.Drawing.Size(152, 20)
        Me.txtQty.TabIndex = 13
        Me.txtQty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnBuy
        '
        Me.btnBuy.BackColor = System.Drawing.SystemColors.Highlight
        Me.btnBuy.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBuy.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBuy.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.btnBuy.Location = New System.Drawing.Point(0, 103)
        Me.btnBuy.Name = "btnBuy"
        Me.btnBuy.Size = New System.Drawing.Size(128, 24)
        Me.btnBuy.TabIndex = 14
        Me.btnBuy.Text = "Buy"
        Me.btnBuy.UseVisualStyleBackColor = False
        '
        'btnSell
        '
        Me.btnSell.BackColor = System.Drawing.Color.OrangeRed
        Me.btnSell.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSell.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSell.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.btnSell.Location = New System.Drawing.Point(127, 103)
        Me.btnSell.Name = "btnSell"
        Me.btnSell.Size = New System.Drawing.Size(129, 24)
        Me.btnSell.TabIndex = 15
        Me.btnSell.Text = "Sell"
        Me.btnSell.UseVisualStyleBackColor = False
        '
        'frmGrabAnalysis
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.ClientSize = New System.Drawing.Size(258, 130)
        Me.Controls.Add(Me.btnBuy)
        Me.Controls.Add(Me.btnSell)
        Me.Controls.Add(Me.txtQty)
        Me.Controls.Add(Me.lblBuyAvgPrc)
        Me.Controls.Add(Me.lblBuyLimitPrc)
        Me.Controls.Add(Me.lblQty)
        Me.Controls.Add(Me.txtAvlSellQty)
        Me.Controls.Add(Me.txtSellAvgPrc)
        Me.Controls.Add(Me.txtSellLimitPrc)
        Me.Controls.Add(Me.lblSellAvlQty)
        Me.Controls.Add(Me.lblSellAvgPrc)
        Me.Controls.Add(Me.lblSellLimitPrc)
        Me.Controls.Add(Me.txtBuyAvlQty)
        Me.Controls.Add(Me.txtBuyAvgprc)
        Me.Controls.Add(Me.txtBuyLimitPrc)
        Me.Controls.Add(Me.lblAvlQty)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(264, 152)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(264, 152)
        Me.Name = "frmGrabAnalysis"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Grab Analysis"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblQty As System.Windows.Forms.Label
    Friend WithEvents txtQty As System.Windows.Forms.TextBox
    Friend WithEvents lblAvlQty As System.Windows.Forms.Label
    Friend WithEvents lblBuyLimitPrc As System.Windows.Forms.Label
    Friend WithEvents lblBuyAvgPrc As System.Windows.Forms.Label
    Friend WithEvents txtBuyLimitPrc As System.Windows.Forms.Label
    Friend WithEvents txtBuyAvgprc As System.Windows.Forms.Label
    Friend WithEvents txtBuyAvlQty As System.Windows.Forms.Label
    Friend WithEvents lblSellLimitPrc As System.Windows.Forms.Label
    Friend WithEvents lblSellAvgPrc As System.Windows.Forms.Label
    Friend WithEvents lblSellAvlQty As System.Windows.Forms.Label
    Friend WithEvents txtSellLimitPrc As System.Windows.Forms.Label
    Friend WithEvents txtSellAvgPrc As System.Windows.Forms.Label
    Friend WithEvents txtAvlSellQty As System.Windows.Forms.Label
    Friend WithEvents btnBuy As System.Windows.Forms.Button
    Friend WithEvents btnSell As System.Windows.Forms.Button
End Class
