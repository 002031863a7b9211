Imports GUI

Partial Class IndexInfoControl
    Inherits cmpUserControl

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer


    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim menuRenderer As New Vs2010Renderers.Renderers.Vs2010MenuStripRenderer()
        Dim menuColors As New Vs2010Renderers.ColorTables.Vs2010DefaultMenuStripColorTable()
        Me.lblIndexName = New System.Windows.Forms.Label()
        Me.cmRemoveCntrl = New Vs2010Renderers.Controls.Vs2010ContextMenu()
        Me.mntOpenMW = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntOpenChart = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntOpenTechnicalChart = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntRemoveIndex = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntAddAlert = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblIndexValue = New System.Windows.Forms.Label()
        Me.pnlIndices = New System.Windows.Forms.Panel()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.cmRemoveCntrl.SuspendLayout()
        Me.pnlIndices.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblIndexName
        '
        Me.lblIndexName.AutoSize = True
        Me.lblIndexName.BackColor = System.Drawing.Color.FromArgb(CType(CType(14, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(201, Byte), Integer))
        Me.lblIndexName.ContextMenuStrip = Me.cmRemoveCntrl
        Me.lblIndexName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblIndexName.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblIndexName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblIndexName.ForeColor = System.Drawing.Color.White
        Me.lblIndexName.Location = New System.Drawing.Point(0, 0)
        Me.lblIndexName.Name = "lblIndexName"
        Me.lblIndexName.Size = New System.Drawing.Size(0, 13)
        Me.lblIndexName.TabIndex = 0
        Me.lblIndexName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmRemoveCntrl
        '
        Me.cmRemoveCntrl.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mntOpenMW, Me.mntOpenChart, Me.mntOpenTechnicalChart, Me.mntRemoveIndex, Me.mntAddAlert})
        Me.cmRemoveCntrl.Name = "cmRemoveCntrl"
        menuRenderer.ColorTable = menuColors
        menuRenderer.RoundedEdges = True
        Me.cmRemoveCntrl.Renderer = menuRenderer
        Me.cmRemoveCntrl.Size = New System.Drawing.Size(190, 114)
        '
        'mntOpenMW
        '
        Me.mntOpenMW.Name = "mntOpenMW"
        Me.mntOpenMW.Size = New System.Drawing.Size(189, 22)
        Me.mntOpenMW.Text = "Open Market Watch"
        Me.mntOpenMW.Visible = False
        '
        'mntOpenChart
        '
        Me.mntOpenChart.Name = "mntOpenChart"
        Me.mntOpenChart.Size = New System.Drawing.Size(189, 22)
        Me.mntOpenChart.Text = "Open Chart"
        Me.mntOpenChart.Visible = False
        '
        'mntOpenTechnicalChart
        '
        Me.mntOpenTechnicalChart.Name = "mntOpenTechnicalChart"
        Me.mntOpenTechnicalChart.Size = New System.Drawing.Size(189, 22)
        Me.mntOpenTechnicalChart.Text = "Open Technical Chart"
        '
        'mntRemoveIndex
        '
        Me.mntRemoveIndex.Name = "mntRemoveIndex"
        Me.mntRemoveIndex.Size = New System.Drawing.Size(189, 22)
        Me.mntRemoveIndex.Text = "Remove Index"
        '
        'mntAddAlert
        '
        Me.mntAddAlert.Name = "mntAddAlert"
        Me.mntAddAlert.Size = New System.Drawing.Size(189, 22)
        Me.mntAddAlert.Text = "Add/Edit Alert"
        '
        'lblIndexValue
        '
        Me.lblIndexValue.AutoSize = True
        Me.lblIndexValue.ContextMenuStrip = Me.cmRemoveCntrl
        Me.lblIndexValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblIndexValue.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblIndexValue.Font = New System.Drawing.Font("Tahoma", 9.25!)
        Me.lblIndexValue.ForeColor = System.Drawing.Color.White
        Me.lblIndexValue.Location = New System.Drawing.Point(0, 0)
        Me.lblIndexValue.Name = "lblIndexValue"
        Me.lblIndexValue.Size = New System.Drawing.Size(29, 16)
        Me.lblIndexValue.TabIndex = 0
        Me.lblIndexValue.Text = "445"
        Me.lblIndexValue.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlIndices
        '
        Me.pnlIndices.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlIndices.ContextMenuStrip = Me.cmRemoveCntrl
        Me.pnlIndices.Controls.Add(Me.SplitContainer1)
        Me.pnlIndices.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlIndices.Location = New System.Drawing.Point(0, 0)
        Me.pnlIndices.Name = "pnlIndices"
        Me.pnlIndices.Padding = New System.Windows.Forms.Padding(2)
        Me.pnlIndices.Size = New System.Drawing.Size(192, 20)
        Me.pnlIndices.TabIndex = 1
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(2, 2)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(14, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(201, Byte), Integer))
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblIndexName)
        Me.SplitContainer1.Panel1.ForeColor = System.Drawing.Color.White
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblIndexValue)
        Me.SplitContainer1.Size = New System.Drawing.Size(186, 14)
        Me.SplitContainer1.SplitterDistance = 62
        Me.SplitContainer1.TabIndex = 1
        '
        'IndexInfoControl
        '
        Me.AllowDrop = True
        Me.Controls.Add(Me.pnlIndices)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Name = "IndexInfoControl"
        Me.Size = New System.Drawing.Size(192, 20)
        Me.cmRemoveCntrl.ResumeLayout(False)
        Me.pnlIndices.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblIndexName As System.Windows.Forms.Label
    Friend WithEvents lblIndexValue As System.Windows.Forms.Label
    Friend WithEvents cmRemoveCntrl As Vs2010Renderers.Controls.Vs2010ContextMenu
    Friend WithEvents mntAddAlert As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntRemoveIndex As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntOpenChart As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntOpenMW As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntOpenTechnicalChart As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents pnlIndices As System.Windows.Forms.Panel
End Class
