<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDepositDetails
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
        Me.ctlInheritedList = New InheritedList.InheritedList()
        Me.pnlSearch = New GUI.cmpPanel(Me.components)
        Me.btnTransfer = New GUI.cmpButton(Me.components)
        Me.btnPayout = New GUI.cmpButton(Me.components)
        Me.btnClose = New GUI.cmpButton(Me.components)
        Me.pnlSearch.SuspendLayout()
        Me.SuspendLayout()
        '
        'ctlInheritedList
        '
        Me.ctlInheritedList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlInheritedList.FullRowSelect = True
        Me.ctlInheritedList.GridLines = True
        Me.ctlInheritedList.HideSelection = False
        Me.ctlInheritedList.MultiSelect = False
        Me.ctlInheritedList.Name = "ctlInheritedList"
        Me.ctlInheritedList.TabIndex = 1
        Me.ctlInheritedList.View = System.Windows.Forms.View.Details
        '
        'pnlSearch
        '
        Me.pnlSearch.Controls.Add(Me.btnTransfer)
        Me.pnlSearch.Controls.Add(Me.btnPayout)
        Me.pnlSearch.Controls.Add(Me.btnClose)
        Me.pnlSearch.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(600, 40)
        Me.pnlSearch.TabIndex = 0
        '
        'btnTransfer
        '
        Me.btnTransfer.Location = New System.Drawing.Point(8, 10)
        Me.btnTransfer.Name = "btnTransfer"
        Me.btnTransfer.Size = New System.Drawing.Size(71, 20)
        Me.btnTransfer.TabIndex = 0
        Me.btnTransfer.Text = "&Transfer"
        '
        'btnPayout
        '
        Me.btnPayout.Location = New System.Drawing.Point(83, 10)
        Me.btnPayout.Name = "btnPayout"
        Me.btnPayout.Size = New System.Drawing.Size(57, 20)
        Me.btnPayout.TabIndex = 1
        Me.btnPayout.Text = "&Payout"
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(144, 10)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(56, 20)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "&Close"
        '
        'frmDepositDetails
        '
        Me.ClientSize = New System.Drawing.Size(600, 360)
        Me.Controls.Add(Me.ctlInheritedList)
        Me.Controls.Add(Me.pnlSearch)
        Me.KeyPreview = True
        Me.MyText = "Deposit Details"
        Me.Name = "frmDepositDetails"
        Me.Text = "Deposit Details"
        Me.pnlSearch.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ctlInheritedList As InheritedList.InheritedList
    Friend WithEvents pnlSearch As GUI.cmpPanel
    Friend WithEvents btnTransfer As GUI.cmpButton
    Friend WithEvents btnPayout As GUI.cmpButton
    Friend WithEvents btnClose As GUI.cmpButton
End Class
