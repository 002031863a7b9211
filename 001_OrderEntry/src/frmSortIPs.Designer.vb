<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSortIPs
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
        Me.lblIPs = New GUI.cmpLabel(Me.components)
        Me.lstIPs = New System.Windows.Forms.ListBox()
        Me.btnUp = New GUI.cmpButton(Me.components)
        Me.btnDown = New GUI.cmpButton(Me.components)
        Me.btnSort = New GUI.cmpButton(Me.components)
        Me.btnOk = New GUI.cmpButton(Me.components)
        Me.btnCancel = New GUI.cmpButton(Me.components)
        Me.SuspendLayout()
        '
        'lblIPs
        '
        Me.lblIPs.Location = New System.Drawing.Point(10, 8)
        Me.lblIPs.Name = "lblIPs"
        Me.lblIPs.Size = New System.Drawing.Size(220, 16)
        Me.lblIPs.TabIndex = 0
        Me.lblIPs.Text = "Server addresses, first tried first"
        '
        'lstIPs
        '
        Me.lstIPs.Location = New System.Drawing.Point(10, 28)
        Me.lstIPs.Name = "lstIPs"
        Me.lstIPs.Size = New System.Drawing.Size(220, 134)
        Me.lstIPs.TabIndex = 1
        '
        'btnUp
        '
        Me.btnUp.Location = New System.Drawing.Point(238, 28)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.Size = New System.Drawing.Size(70, 22)
        Me.btnUp.TabIndex = 2
        Me.btnUp.Text = "Move &Up"
        '
        'btnDown
        '
        Me.btnDown.Location = New System.Drawing.Point(238, 56)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.Size = New System.Drawing.Size(70, 22)
        Me.btnDown.TabIndex = 3
        Me.btnDown.Text = "Move &Down"
        '
        'btnSort
        '
        Me.btnSort.Location = New System.Drawing.Point(238, 84)
        Me.btnSort.Name = "btnSort"
        Me.btnSort.Size = New System.Drawing.Size(70, 22)
        Me.btnSort.TabIndex = 6
        Me.btnSort.Text = "&Sort"
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(160, 172)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(70, 22)
        Me.btnOk.TabIndex = 4
        Me.btnOk.Text = "&OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(238, 172)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(70, 22)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "&Cancel"
        '
        'frmSortIPs
        '
        Me.AcceptButton = Me.btnOk
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(318, 204)
        Me.Controls.Add(Me.lblIPs)
        Me.Controls.Add(Me.lstIPs)
        Me.Controls.Add(Me.btnUp)
        Me.Controls.Add(Me.btnDown)
        Me.Controls.Add(Me.btnSort)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MyText = "Sort Server IPs"
        Me.Name = "frmSortIPs"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Sort Server IPs"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblIPs As GUI.cmpLabel
    Friend WithEvents lstIPs As System.Windows.Forms.ListBox
    Friend WithEvents btnUp As GUI.cmpButton
    Friend WithEvents btnDown As GUI.cmpButton
    Friend WithEvents btnSort As GUI.cmpButton
    Friend WithEvents btnOk As GUI.cmpButton
    Friend WithEvents btnCancel As GUI.cmpButton
End Class
