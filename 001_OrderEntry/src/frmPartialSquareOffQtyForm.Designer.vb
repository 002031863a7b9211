<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPartialSquareOffQtyForm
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
        Me.components = New System.ComponentModel.Container()
        Me.lblPositionQty = New GUI.cmpLabel(Me.components)
        Me.txtPositionQty = New GUI.cmpTextbox(Me.components)
        Me.lblQty = New GUI.cmpLabel(Me.components)
        Me.txtQty = New GUI.cmpTextbox(Me.components)
        Me.btnOk = New GUI.cmpButton(Me.components)
        Me.btnCancel = New GUI.cmpButton(Me.components)
        Me.SuspendLayout()
        '
        'lblPositionQty
        '
        Me.lblPositionQty.Location = New System.Drawing.Point(10, 13)
        Me.lblPositionQty.Name = "lblPositionQty"
        Me.lblPositionQty.Size = New System.Drawing.Size(120, 16)
        Me.lblPositionQty.Text = "Position Qty"
        '
        'txtPositionQty
        '
        Me.txtPositionQty.Location = New System.Drawing.Point(136, 10)
        Me.txtPositionQty.Name = "txtPositionQty"
        Me.txtPositionQty.Size = New System.Drawing.Size(154, 21)
        Me.txtPositionQty.TabIndex = 0
        '
        'lblQty
        '
        Me.lblQty.Location = New System.Drawing.Point(10, 41)
        Me.lblQty.Name = "lblQty"
        Me.lblQty.Size = New System.Drawing.Size(120, 16)
        Me.lblQty.Text = "Square Off Qty"
        '
        'txtQty
        '
        Me.txtQty.Location = New System.Drawing.Point(136, 38)
        Me.txtQty.Name = "txtQty"
        Me.txtQty.Size = New System.Drawing.Size(154, 21)
        Me.txtQty.TabIndex = 1
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(144, 70)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(70, 22)
        Me.btnOk.TabIndex = 2
        Me.btnOk.Text = "&OK"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(220, 70)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(70, 22)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "&Cancel"
        '
        'frmPartialSquareOffQtyForm
        '
        Me.ClientSize = New System.Drawing.Size(300, 102)
        Me.Controls.Add(Me.lblPositionQty)
        Me.Controls.Add(Me.txtPositionQty)
        Me.Controls.Add(Me.lblQty)
        Me.Controls.Add(Me.txtQty)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MyText = "Partial Square Off"
        Me.Name = "frmPartialSquareOffQtyForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Partial Square Off"
        Me.AcceptButton = Me.btnOk
        Me.CancelButton = Me.btnCancel
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblPositionQty As GUI.cmpLabel
    Friend WithEvents txtPositionQty As GUI.cmpTextbox
    Friend WithEvents lblQty As GUI.cmpLabel
    Friend WithEvents txtQty As GUI.cmpTextbox
    Friend WithEvents btnOk As GUI.cmpButton
    Friend WithEvents btnCancel As GUI.cmpButton
End Class
