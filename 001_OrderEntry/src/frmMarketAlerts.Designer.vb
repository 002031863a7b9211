<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMarketAlerts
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
        Me.lvwAlerts = New System.Windows.Forms.ListView()
        Me.pnlSearch = New GUI.cmpPanel(Me.components)
        Me.colTime = New System.Windows.Forms.ColumnHeader()
        Me.colMessage = New System.Windows.Forms.ColumnHeader()
        Me.btnClear = New GUI.cmpButton(Me.components)
        Me.btnClose = New GUI.cmpButton(Me.components)
        Me.pnlSearch.SuspendLayout()
        Me.SuspendLayout()
        '
        'lvwAlerts
        '
        Me.lvwAlerts.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colTime, Me.colMessage})
        Me.lvwAlerts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwAlerts.FullRowSelect = True
        Me.lvwAlerts.GridLines = True
        Me.lvwAlerts.HideSelection = False
        Me.lvwAlerts.MultiSelect = False
        Me.lvwAlerts.Name = "lvwAlerts"
        Me.lvwAlerts.TabIndex = 1
        Me.lvwAlerts.View = System.Windows.Forms.View.Details
        '
        'colTime
        '
        Me.colTime.Text = "Time"
        Me.colTime.Width = 70
        '
        'colMessage
        '
        Me.colMessage.Text = "Alert"
        Me.colMessage.Width = 470
        '
        'pnlSearch
        '
        Me.pnlSearch.Controls.Add(Me.btnClear)
        Me.pnlSearch.Controls.Add(Me.btnClose)
        Me.pnlSearch.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(560, 40)
        Me.pnlSearch.TabIndex = 0
        '
        'btnClear
        '
        Me.btnClear.Location = New System.Drawing.Point(8, 10)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(56, 20)
        Me.btnClear.TabIndex = 0
        Me.btnClear.Text = "C&lear"
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(68, 10)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(56, 20)
        Me.btnClose.TabIndex = 1
        Me.btnClose.Text = "&Close"
        '
        'frmMarketAlerts
        '
        Me.ClientSize = New System.Drawing.Size(560, 360)
        Me.Controls.Add(Me.lvwAlerts)
        Me.Controls.Add(Me.pnlSearch)
        Me.KeyPreview = True
        Me.MyText = "Market Alerts"
        Me.Name = "frmMarketAlerts"
        Me.Text = "Market Alerts"
        Me.pnlSearch.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lvwAlerts As System.Windows.Forms.ListView
    Friend WithEvents pnlSearch As GUI.cmpPanel
    Friend WithEvents btnClear As GUI.cmpButton
    Friend WithEvents btnClose As GUI.cmpButton
    Friend WithEvents colTime As System.Windows.Forms.ColumnHeader
    Friend WithEvents colMessage As System.Windows.Forms.ColumnHeader
End Class
