<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmListUserDeposit
    Inherits frmListScreen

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
        Me.lblBackOfficeId = New GUI.cmpLabel(Me.components)
        Me.ctlBackOfficeId = New LoginBackOfficeIdControl.BackOffice()
        Me.pnlSearch.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlSearch
        '
        Me.pnlSearch.Controls.Add(Me.lblBackOfficeId)
        Me.pnlSearch.Controls.Add(Me.ctlBackOfficeId)
        Me.pnlSearch.Controls.SetChildIndex(Me.lblBackOfficeId, 0)
        Me.pnlSearch.Controls.SetChildIndex(Me.ctlBackOfficeId, 1)
        '
        'lblBackOfficeId
        '
        Me.lblBackOfficeId.AutoSize = True
        Me.lblBackOfficeId.Location = New System.Drawing.Point(8, 13)
        Me.lblBackOfficeId.Name = "lblBackOfficeId"
        Me.lblBackOfficeId.TabIndex = 0
        Me.lblBackOfficeId.Text = "BackOfficeId"
        '
        'ctlBackOfficeId
        '
        Me.ctlBackOfficeId.Location = New System.Drawing.Point(84, 9)
        Me.ctlBackOfficeId.Name = "ctlBackOfficeId"
        Me.ctlBackOfficeId.Size = New System.Drawing.Size(184, 24)
        Me.ctlBackOfficeId.TabIndex = 0
        '
        'btnRefresh, btnAdd, btnEdit, btnClose
        '
        Me.btnRefresh.Location = New System.Drawing.Point(276, 10)
        Me.btnAdd.Location = New System.Drawing.Point(344, 10)
        Me.btnEdit.Location = New System.Drawing.Point(404, 10)
        Me.btnClose.Location = New System.Drawing.Point(464, 10)
        '
        'frmListUserDeposit
        '
        Me.MyText = "User Deposits"
        Me.Name = "frmListUserDeposit"
        Me.Text = "User Deposits"
        Me.pnlSearch.ResumeLayout(False)
        Me.pnlSearch.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblBackOfficeId As GUI.cmpLabel
    Friend WithEvents ctlBackOfficeId As LoginBackOfficeIdControl.BackOffice
End Class
