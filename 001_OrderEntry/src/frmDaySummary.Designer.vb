<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDaySummary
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
        Me.lvwSummary = New System.Windows.Forms.ListView()
        Me.pnlBottom = New GUI.cmpPanel(Me.components)
        Me.lblCount = New GUI.cmpLabel(Me.components)
        Me.btnClose = New GUI.cmpButton(Me.components)
        Me.pnlBottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'lvwSummary
        '
        Me.lvwSummary.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwSummary.FullRowSelect = True
        Me.lvwSummary.GridLines = True
        Me.lvwSummary.Name = "lvwSummary"
        Me.lvwSummary.TabIndex = 0
        Me.lvwSummary.View = System.Windows.Forms.View.Details
        '
        'pnlBottom
        '
        Me.pnlBottom.Controls.Add(Me.lblCount)
        Me.pnlBottom.Controls.Add(Me.btnClose)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(700, 30)
        Me.pnlBottom.TabIndex = 1
        '
        'lblCount
        '
        Me.lblCount.Location = New System.Drawing.Point(8, 8)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.Size = New System.Drawing.Size(200, 16)
        '
        'btnClose
        '
        Me.btnClose.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Location = New System.Drawing.Point(630, 5)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(62, 20)
        Me.btnClose.TabIndex = 0
        Me.btnClose.Text = "&Close"
        '
        'frmDaySummary
        '
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(700, 300)
        Me.Controls.Add(Me.lvwSummary)
        Me.Controls.Add(Me.pnlBottom)
        Me.MyText = "Day Summary"
        Me.Name = "frmDaySummary"
        Me.Text = "Day Summary"
        Me.pnlBottom.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lvwSummary As System.Windows.Forms.ListView
    Friend WithEvents pnlBottom As GUI.cmpPanel
    Friend WithEvents lblCount As GUI.cmpLabel
    Friend WithEvents btnClose As GUI.cmpButton
End Class
