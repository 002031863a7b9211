<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTransferDeposit
    Inherits GUI.cmpForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lblMaxAmountToTransfer As GUI.cmpLabel
    Friend WithEvents txtMaxAmount As GUI.cmpTextbox
    Friend WithEvents txtTransferAmount As GUI.cmpTextbox
    Friend WithEvents btnTransfer As GUI.cmpButton
    Friend WithEvents btnClose As GUI.cmpButton
    Friend WithEvents lblTranferTo As GUI.cmpLabel
    Friend WithEvents lblTransferAmt As GUI.cmpLabel
    Friend WithEvents cboTransferTo As GUI.cmpCombobox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.lblTranferTo = New GUI.cmpLabel(Me.components)
        Me.lblTransferAmt = New GUI.cmpLabel(Me.components)
        Me.lblMaxAmountToTransfer = New GUI.cmpLabel(Me.components)
        Me.txtMaxAmount = New GUI.cmpTextbox(Me.components)
        Me.txtTransferAmount = New GUI.cmpTextbox(Me.components)
        Me.btnTransfer = New GUI.cmpButton(Me.components)
        Me.btnClose = New GUI.cmpButton(Me.components)
        Me.cboTransferTo = New GUI.cmpCombobox(Me.components)
        Me.SuspendLayout()
        '
        'sbarStatusStrip
        '
        Me.sbarStatusStrip.Location = New System.Drawing.Point(0, 124)
        Me.sbarStatusStrip.Size = New System.Drawing.Size(378, 22)
        '
        'lblTranferTo
        '
        Me.lblTranferTo.AutoSize = True
        Me.lblTranferTo.BackColor = System.Drawing.SystemColors.Control
        Me.lblTranferTo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTranferTo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblTranferTo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTranferTo.Location = New System.Drawing.Point(16, 47)
        Me.lblTranferTo.Name = "lblTranferTo"
        Me.lblTranferTo.Size = New System.Drawing.Size(63, 16)
        Me.lblTranferTo.SkipBackColorOverride = False
        Me.lblTranferTo.SkipFontOverride = False
        Me.lblTranferTo.SkipForeColorOverride = False
        Me.lblTranferTo.TabIndex = 81
        Me.lblTranferTo.Text = "Transfer To"
        Me.lblTranferTo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTransferAmt
        '
        Me.lblTransferAmt.AutoSize = True
        Me.lblTransferAmt.BackColor = System.Drawing.SystemColors.Control
        Me.lblTransferAmt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTransferAmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblTransferAmt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTransferAmt.Location = New System.Drawing.Point(200, 78)
        Me.lblTransferAmt.Name = "lblTransferAmt"
        Me.lblTransferAmt.Size = New System.Drawing.Size(73, 16)
        Me.lblTransferAmt.SkipBackColorOverride = False
        Me.lblTransferAmt.SkipFontOverride = False
        Me.lblTransferAmt.SkipForeColorOverride = False
        Me.lblTransferAmt.TabIndex = 82
        Me.lblTransferAmt.Text = "Transfer Amt."
        Me.lblTransferAmt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMaxAmountToTransfer
        '
        Me.lblMaxAmountToTransfer.AutoSize = True
        Me.lblMaxAmountToTransfer.BackColor = System.Drawing.SystemColors.Control
        Me.lblMaxAmountToTransfer.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMaxAmountToTransfer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMaxAmountToTransfer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMaxAmountToTransfer.Location = New System.Drawing.Point(16, 78)
        Me.lblMaxAmountToTransfer.Name = "lblMaxAmountToTransfer"
        Me.lblMaxAmountToTransfer.Size = New System.Drawing.Size(71, 16)
        Me.lblMaxAmountToTransfer.SkipBackColorOverride = False
        Me.lblMaxAmountToTransfer.SkipFontOverride = False
        Me.lblMaxAmountToTransfer.SkipForeColorOverride = False
        Me.lblMaxAmountToTransfer.TabIndex = 81
        Me.lblMaxAmountToTransfer.Text = "Free Balance"
        Me.lblMaxAmountToTransfer.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtMaxAmount
        '
        Me.txtMaxAmount.BackColor = System.Drawing.Color.White
        Me.txtMaxAmount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMaxAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMaxAmount.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMaxAmount.Location = New System.Drawing.Point(104, 72)
        Me.txtMaxAmount.Name = "txtMaxAmount"
        Me.txtMaxAmount.ReadOnly = True
        Me.txtMaxAmount.Size = New System.Drawing.Size(88, 20)
        Me.txtMaxAmount.TabIndex = 1
        Me.txtMaxAmount.Text = ""
        '
        'txtTransferAmount
        '
        Me.txtTransferAmount.BackColor = System.Drawing.Color.White
        Me.txtTransferAmount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTransferAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtTransferAmount.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTransferAmount.Location = New System.Drawing.Point(272, 72)
        Me.txtTransferAmount.Name = "txtTransferAmount"
        Me.txtTransferAmount.Size = New System.Drawing.Size(88, 20)
        Me.txtTransferAmount.TabIndex = 2
        Me.txtTransferAmount.Text = ""
        '
        'btnTransfer
        '
        Me.btnTransfer.ChangeBackGroundImageAtRunTime = False
        Me.btnTransfer.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnTransfer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnTransfer.Location = New System.Drawing.Point(296, 104)
        Me.btnTransfer.Name = "btnTransfer"
        Me.btnTransfer.OverrideForeColor = False
        Me.btnTransfer.Size = New System.Drawing.Size(64, 20)
        Me.btnTransfer.TabIndex = 3
        Me.btnTransfer.Text = "&Submit"
        '
        'btnClose
        '
        Me.btnClose.ChangeBackGroundImageAtRunTime = False
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnClose.Location = New System.Drawing.Point(224, 104)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.OverrideForeColor = False
        Me.btnClose.Size = New System.Drawing.Size(64, 20)
        Me.btnClose.TabIndex = 4
        Me.btnClose.Text = "&Close"
        '
        'cboTransferTo
        '
        Me.cboTransferTo.BackColor = System.Drawing.Color.White
        Me.cboTransferTo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTransferTo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboTransferTo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboTransferTo.Location = New System.Drawing.Point(104, 40)
        Me.cboTransferTo.Name = "cboTransferTo"
        Me.cboTransferTo.Size = New System.Drawing.Size(152, 21)
        Me.cboTransferTo.TabIndex = 0
        '
        'frmTransferDeposit
        '
        Me.AcceptButton = Me.btnTransfer
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(378, 146)
        Me.Controls.Add(Me.txtTransferAmount)
        Me.Controls.Add(Me.cboTransferTo)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnTransfer)
        Me.Controls.Add(Me.txtMaxAmount)
        Me.Controls.Add(Me.lblTranferTo)
        Me.Controls.Add(Me.lblTransferAmt)
        Me.Controls.Add(Me.lblMaxAmountToTransfer)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MyText = "Transfer Deposit"
        Me.Name = "frmTransferDeposit"
        Me.Text = "Transfer Deposit"
        Me.Controls.SetChildIndex(Me.lblMaxAmountToTransfer, 0)
        Me.Controls.SetChildIndex(Me.lblTransferAmt, 0)
        Me.Controls.SetChildIndex(Me.lblTranferTo, 0)
        Me.Controls.SetChildIndex(Me.txtMaxAmount, 0)
        Me.Controls.SetChildIndex(Me.btnTransfer, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.cboTransferTo, 0)
        Me.Controls.SetChildIndex(Me.txtTransferAmount, 0)
        Me.ResumeLayout(False)

    End Sub
End Class
