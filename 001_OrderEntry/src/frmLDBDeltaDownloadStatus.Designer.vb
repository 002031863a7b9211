<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLDBDeltaDownloadStatus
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
        Me.lvwStatus = New System.Windows.Forms.ListView()
        Me.pnlSearch = New GUI.cmpPanel(Me.components)
        Me.colBook = New System.Windows.Forms.ColumnHeader()
        Me.colStatus = New System.Windows.Forms.ColumnHeader()
        Me.colRecords = New System.Windows.Forms.ColumnHeader()
        Me.colTime = New System.Windows.Forms.ColumnHeader()
        Me.btnClose = New GUI.cmpButton(Me.components)
        Me.pnlSearch.SuspendLayout()
        Me.SuspendLayout()
        '
        'lvwStatus
        '
        Me.lvwStatus.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colBook, Me.colStatus, Me.colRecords, Me.colTime})
        Me.lvwStatus.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwStatus.FullRowSelect = True
        Me.lvwStatus.GridLines = True
        Me.lvwStatus.HideSelection = False
        Me.lvwStatus.MultiSelect = False
        Me.lvwStatus.Name = "lvwStatus"
        Me.lvwStatus.TabIndex = 1
        Me.lvwStatus.View = System.Windows.Forms.View.Details
        '
        'colBook
        '
        Me.colBook.Text = "Book"
        Me.colBook.Width = 140
        '
        'colStatus
        '
        Me.colStatus.Text = "Status"
        Me.colStatus.Width = 140
        '
        'colRecords
        '
        Me.colRecords.Text = "Records"
        Me.colRecords.Width = 60
        '
        'colTime
        '
        Me.colTime.Text = "Time"
        Me.colTime.Width = 70
        '
        'pnlSearch
        '
        Me.pnlSearch.Controls.Add(Me.btnClose)
        Me.pnlSearch.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(420, 40)
        Me.pnlSearch.TabIndex = 0
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(8, 10)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(56, 20)
        Me.btnClose.TabIndex = 0
        Me.btnClose.Text = "&Close"
        '
        'frmLDBDeltaDownloadStatus
        '
        Me.ClientSize = New System.Drawing.Size(420, 360)
        Me.Controls.Add(Me.lvwStatus)
        Me.Controls.Add(Me.pnlSearch)
        Me.KeyPreview = True
        Me.MyText = "Delta Download Status"
        Me.Name = "frmLDBDeltaDownloadStatus"
        Me.Text = "Delta Download Status"
        Me.pnlSearch.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lvwStatus As System.Windows.Forms.ListView
    Friend WithEvents pnlSearch As GUI.cmpPanel
    Friend WithEvents btnClose As GUI.cmpButton
    Friend WithEvents colBook As System.Windows.Forms.ColumnHeader
    Friend WithEvents colStatus As System.Windows.Forms.ColumnHeader
    Friend WithEvents colRecords As System.Windows.Forms.ColumnHeader
    Friend WithEvents colTime As System.Windows.Forms.ColumnHeader
End Class
