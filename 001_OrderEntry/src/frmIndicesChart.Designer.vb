<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmIndicesChart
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
        Me.pnlChart = New GUI.cmpPanel(Me.components)
        Me.pnlTop = New GUI.cmpPanel(Me.components)
        Me.lblValueCaption = New GUI.cmpLabel(Me.components)
        Me.lblValue = New GUI.cmpLabel(Me.components)
        Me.lblChangeCaption = New GUI.cmpLabel(Me.components)
        Me.lblChange = New GUI.cmpLabel(Me.components)
        Me.tmrRefresh = New System.Windows.Forms.Timer(Me.components)
        Me.pnlTop.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlChart
        '
        Me.pnlChart.BackColor = System.Drawing.Color.White
        Me.pnlChart.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlChart.Name = "pnlChart"
        Me.pnlChart.SkipBackColorOverride = True
        Me.pnlChart.TabIndex = 1
        '
        'pnlTop
        '
        Me.pnlTop.Controls.Add(Me.lblValueCaption)
        Me.pnlTop.Controls.Add(Me.lblValue)
        Me.pnlTop.Controls.Add(Me.lblChangeCaption)
        Me.pnlTop.Controls.Add(Me.lblChange)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(520, 26)
        Me.pnlTop.TabIndex = 0
        '
        'lblValueCaption
        '
        Me.lblValueCaption.Location = New System.Drawing.Point(8, 5)
        Me.lblValueCaption.Name = "lblValueCaption"
        Me.lblValueCaption.Size = New System.Drawing.Size(44, 16)
        Me.lblValueCaption.Text = "Value"
        '
        'lblValue
        '
        Me.lblValue.Location = New System.Drawing.Point(56, 5)
        Me.lblValue.Name = "lblValue"
        Me.lblValue.Size = New System.Drawing.Size(100, 16)
        '
        'lblChangeCaption
        '
        Me.lblChangeCaption.Location = New System.Drawing.Point(170, 5)
        Me.lblChangeCaption.Name = "lblChangeCaption"
        Me.lblChangeCaption.Size = New System.Drawing.Size(50, 16)
        Me.lblChangeCaption.Text = "Change"
        '
        'lblChange
        '
        Me.lblChange.Location = New System.Drawing.Point(224, 5)
        Me.lblChange.Name = "lblChange"
        Me.lblChange.Size = New System.Drawing.Size(100, 16)
        '
        'tmrRefresh
        '
        Me.tmrRefresh.Interval = 1000
        '
        'frmIndicesChart
        '
        Me.ClientSize = New System.Drawing.Size(520, 320)
        Me.Controls.Add(Me.pnlChart)
        Me.Controls.Add(Me.pnlTop)
        Me.KeyPreview = True
        Me.MyText = "Index Chart"
        Me.Name = "frmIndicesChart"
        Me.Text = "Index Chart"
        Me.pnlTop.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlChart As GUI.cmpPanel
    Friend WithEvents pnlTop As GUI.cmpPanel
    Friend WithEvents lblValueCaption As GUI.cmpLabel
    Friend WithEvents lblValue As GUI.cmpLabel
    Friend WithEvents lblChangeCaption As GUI.cmpLabel
    Friend WithEvents lblChange As GUI.cmpLabel
    Friend WithEvents tmrRefresh As System.Windows.Forms.Timer
End Class
