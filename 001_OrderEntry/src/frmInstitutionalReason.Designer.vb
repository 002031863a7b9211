<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInstitutionalReason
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
        Me.lblReason = New GUI.cmpLabel(Me.components)
        Me.cboReason = New GUI.cmpCombobox(Me.components)
        Me.btnOk = New GUI.cmpButton(Me.components)
        Me.btnCancel = New GUI.cmpButton(Me.components)
        Me.SuspendLayout()
        '
        'lblReason
        '
        Me.lblReason.Location = New System.Drawing.Point(10, 13)
        Me.lblReason.Name = "lblReason"
        Me.lblReason.Size = New System.Drawing.Size(120, 16)
        Me.lblReason.Text = "Reason"
        '
        'cboReason
        '
        Me.cboReason.Location = New System.Drawing.Point(136, 10)
        Me.cboReason.Name = "cboReason"
        Me.cboReason.Size = New System.Drawing.Size(214, 21)
        Me.cboReason.TabIndex = 0
        Me.cboReason.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(204, 42)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(70, 22)
        Me.btnOk.TabIndex = 1
        Me.btnOk.Text = "&OK"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(280, 42)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(70, 22)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "&Cancel"
        '
        'frmInstitutionalReason
        '
        Me.ClientSize = New System.Drawing.Size(360, 96)
        Me.Controls.Add(Me.lblReason)
        Me.Controls.Add(Me.cboReason)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MyText = "Rejection Reason"
        Me.Name = "frmInstitutionalReason"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Rejection Reason"
        Me.AcceptButton = Me.btnOk
        Me.CancelButton = Me.btnCancel
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblReason As GUI.cmpLabel
    Friend WithEvents cboReason As GUI.cmpCombobox
    Friend WithEvents btnOk As GUI.cmpButton
    Friend WithEvents btnCancel As GUI.cmpButton
End Class
