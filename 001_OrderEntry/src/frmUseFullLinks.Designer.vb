<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUseFullLinks
    Inherits GUI.cmpForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ctlWebBrowser = New AxSHDocVw.AxWebBrowser
        Me.pnlLinks = New GUI.cmpPanel(Me.components)
        Me.lstLinks = New System.Windows.Forms.ListBox()
        Me.btnOpen = New GUI.cmpButton(Me.components)
        Me.btnRemove = New GUI.cmpButton(Me.components)
        Me.pnlLinks.SuspendLayout()
        Me.SuspendLayout()
        '
        'ctlWebBrowser
        '
        Me.ctlWebBrowser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlWebBrowser.Enabled = True
        Me.ctlWebBrowser.Name = "ctlWebBrowser"
        Me.ctlWebBrowser.TabIndex = 1
        '
        'pnlLinks
        '
        Me.pnlLinks.Controls.Add(Me.lstLinks)
        Me.pnlLinks.Controls.Add(Me.btnOpen)
        Me.pnlLinks.Controls.Add(Me.btnRemove)
        Me.pnlLinks.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlLinks.Name = "pnlLinks"
        Me.pnlLinks.Size = New System.Drawing.Size(639, 100)
        Me.pnlLinks.TabIndex = 0
        '
        'lstLinks
        '
        Me.lstLinks.Location = New System.Drawing.Point(6, 6)
        Me.lstLinks.Name = "lstLinks"
        Me.lstLinks.Size = New System.Drawing.Size(520, 82)
        Me.lstLinks.TabIndex = 0
        '
        'btnOpen
        '
        Me.btnOpen.Location = New System.Drawing.Point(534, 6)
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(96, 22)
        Me.btnOpen.TabIndex = 1
        Me.btnOpen.Text = "&Open"
        '
        'btnRemove
        '
        Me.btnRemove.Location = New System.Drawing.Point(534, 34)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(96, 22)
        Me.btnRemove.TabIndex = 2
        Me.btnRemove.Text = "&Remove Link"
        '
        'frmUseFullLinks
        '
        Me.ClientSize = New System.Drawing.Size(639, 460)
        Me.Controls.Add(Me.ctlWebBrowser)
        Me.Controls.Add(Me.pnlLinks)
        Me.KeyPreview = True
        Me.MyText = "Useful Links"
        Me.Name = "frmUseFullLinks"
        Me.Text = "Useful Links"
        Me.Controls.SetChildIndex(Me.pnlLinks, 0)
        Me.Controls.SetChildIndex(Me.ctlWebBrowser, 0)
        Me.pnlLinks.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ctlWebBrowser As AxSHDocVw.AxWebBrowser
    Friend WithEvents pnlLinks As GUI.cmpPanel
    Friend WithEvents lstLinks As System.Windows.Forms.ListBox
    Friend WithEvents btnOpen As GUI.cmpButton
    Friend WithEvents btnRemove As GUI.cmpButton

End Class
