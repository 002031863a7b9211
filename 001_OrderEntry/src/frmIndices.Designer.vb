<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmIndices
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

    Friend WithEvents cmRemoveCntrl As Vs2010Renderers.Controls.Vs2010ContextMenu
    Friend WithEvents mntOpenMW As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntOpenChart As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntAddAlert As System.Windows.Forms.ToolStripMenuItem

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents ctlIndices As MultiLegMW.MultiLegMW
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim VsMenuStripRenderer1 As Vs2010Renderers.Renderers.Vs2010MenuStripRenderer = New Vs2010Renderers.Renderers.Vs2010MenuStripRenderer()
        Dim VsDefaultMenuStripColorTable1 As Vs2010Renderers.ColorTables.Vs2010DefaultMenuStripColorTable = New Vs2010Renderers.ColorTables.Vs2010DefaultMenuStripColorTable()
        Me.ctlIndices = New MultiLegMW.MultiLegMW()
        Me.cmRemoveCntrl = New Vs2010Renderers.Controls.Vs2010ContextMenu()
        Me.mntOpenMW = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntOpenChart = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntAddAlert = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmRemoveCntrl.SuspendLayout()
        Me.SuspendLayout()
        '
        'ctlIndices
        '
        Me.ctlIndices.AllowDrop = True
        Me.ctlIndices.AutoSize = True
        Me.ctlIndices.ColumnHeaderBGColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.ctlIndices.ColumnHeaderFGColor = System.Drawing.Color.White
        Me.ctlIndices.ColumnHeaderImage = True
        Me.ctlIndices.ColumnHeaderSpacing = 20
        Me.ctlIndices.DisallowEventsOnControl = False
        Me.ctlIndices.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlIndices.FillStyle = Constant.GridConstants.FillStyleBorder.gcCorner
        Me.ctlIndices.ForceScrollBarCheck = True
        Me.ctlIndices.GridFont = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.ctlIndices.IsActive = False
        Me.ctlIndices.Location = New System.Drawing.Point(0, 0)
        Me.ctlIndices.MW_Columns_Array = Nothing
        Me.ctlIndices.MW_Rows_Array = Nothing
        Me.ctlIndices.MWData_2D_Array = Nothing
        Me.ctlIndices.Name = "ctlIndices"
        Me.ctlIndices.ReqCommaInMWValues = False
        Me.ctlIndices.SearchColumn = Nothing
        Me.ctlIndices.Size = New System.Drawing.Size(895, 610)
        Me.ctlIndices.StopAllChangeEffect = False
        Me.ctlIndices.StopBackGroundBorderFill = False
        Me.ctlIndices.StopBackGroundFill = True
        Me.ctlIndices.StopForeGroundBorederFill = False
        Me.ctlIndices.StopForeGroundFill = False
        Me.ctlIndices.StopForeGroundFontFill = False
        Me.ctlIndices.TabIndex = 0
        '
        'cmRemoveCntrl
        '
        Me.cmRemoveCntrl.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mntOpenMW, Me.mntOpenChart, Me.mntAddAlert})
        Me.cmRemoveCntrl.Name = "cmRemoveCntrl"
        VsMenuStripRenderer1.ColorTable = VsDefaultMenuStripColorTable1
        VsMenuStripRenderer1.RoundedEdges = True
        Me.cmRemoveCntrl.Renderer = VsMenuStripRenderer1
        Me.cmRemoveCntrl.Size = New System.Drawing.Size(181, 70)
        '
        'mntOpenMW
        '
        Me.mntOpenMW.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntOpenMW.Name = "mntOpenMW"
        Me.mntOpenMW.Size = New System.Drawing.Size(180, 22)
        Me.mntOpenMW.Text = "Open Market Watch"
        '
        'mntOpenChart
        '
        Me.mntOpenChart.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntOpenChart.Name = "mntOpenChart"
        Me.mntOpenChart.Size = New System.Drawing.Size(180, 22)
        Me.mntOpenChart.Text = "Open Chart"
        '
        'mntAddAlert
        '
        Me.mntAddAlert.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntAddAlert.Name = "mntAddAlert"
        Me.mntAddAlert.Size = New System.Drawing.Size(180, 22)
        Me.mntAddAlert.Text = "Add/Edit Alert"
        '
        'frmIndices
        '
        Me.AllowWinStateSave = True
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(895, 632)
        Me.ContextMenuStrip = Me.cmRemoveCntrl
        Me.Controls.Add(Me.ctlIndices)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.IS_MWLinked = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MyText = "Indices"
        Me.Name = "frmIndices"
        Me.Text = "Indices"
        Me.Controls.SetChildIndex(Me.ctlIndices, 0)
        Me.cmRemoveCntrl.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
