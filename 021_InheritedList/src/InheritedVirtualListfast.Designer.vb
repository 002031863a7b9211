Partial Class InheritedVirtualListfast
    Inherits FasTradeListview.FastObjectListView

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        GC.SuppressFinalize(Me)
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim Vs2010MenuStripRenderer1 As Vs2010Renderers.Renderers.Vs2010MenuStripRenderer = New Vs2010Renderers.Renderers.Vs2010MenuStripRenderer()
        Dim Vs2010DefaultMenuStripColorTable1 As Vs2010Renderers.ColorTables.Vs2010DefaultMenuStripColorTable = New Vs2010Renderers.ColorTables.Vs2010DefaultMenuStripColorTable()
        Me.components = New System.ComponentModel.Container()
        Me.cmPersistInfo = New Vs2010Renderers.Controls.Vs2010ContextMenu()
        Me.components.Add(Me.cmPersistInfo)
        Me.mntListviewColorSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntSaveSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntSelectColumns = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntGetColumnsWidth = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntSaveToTextFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntMenuItemSeperator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mntSelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntDeSelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntCollapsedAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntMenuItemSeperator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mntToggleCheckBox = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntSizeToFit = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmPersistInfo.SuspendLayout()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmPersistInfo
        '
        Me.cmPersistInfo.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mntListviewColorSettings, Me.mntCopy, Me.mntSaveSettings, Me.mntSelectColumns, Me.mntGetColumnsWidth, Me.mntSaveToTextFile, Me.mntMenuItemSeperator1, Me.mntSelectAll, Me.mntDeSelectAll, Me.mntCollapsedAll, Me.mntMenuItemSeperator2, Me.mntToggleCheckBox, Me.mntSizeToFit})
        Me.cmPersistInfo.Name = "cmPersistInfo"
        Vs2010MenuStripRenderer1.ColorTable = Vs2010DefaultMenuStripColorTable1
        Vs2010MenuStripRenderer1.RoundedEdges = True
        Me.cmPersistInfo.Renderer = Vs2010MenuStripRenderer1
        Me.cmPersistInfo.Size = New System.Drawing.Size(181, 258)
        '
        'mntListviewColorSettings
        '
        Me.mntListviewColorSettings.Name = "mntListviewColorSettings"
        Me.mntListviewColorSettings.Size = New System.Drawing.Size(180, 22)
        Me.mntListviewColorSettings.Text = "Color Settings"
        '
        'mntCopy
        '
        Me.mntCopy.Name = "mntCopy"
        Me.mntCopy.Size = New System.Drawing.Size(180, 22)
        Me.mntCopy.Text = "&Copy Selected Rows"
        '
        'mntSaveSettings
        '
        Me.mntSaveSettings.Name = "mntSaveSettings"
        Me.mntSaveSettings.Size = New System.Drawing.Size(180, 22)
        Me.mntSaveSettings.Text = "Save Settings"
        '
        'mntSelectColumns
        '
        Me.mntSelectColumns.Name = "mntSelectColumns"
        Me.mntSelectColumns.Size = New System.Drawing.Size(180, 22)
        Me.mntSelectColumns.Text = "Select Columns"
        '
        'mntGetColumnsWidth
        '
        Me.mntGetColumnsWidth.Name = "mntGetColumnsWidth"
        Me.mntGetColumnsWidth.Size = New System.Drawing.Size(180, 22)
        Me.mntGetColumnsWidth.Text = "Get Columns Width"
        '
        'mntSaveToTextFile
        '
        Me.mntSaveToTextFile.Name = "mntSaveToTextFile"
        Me.mntSaveToTextFile.Size = New System.Drawing.Size(180, 22)
        Me.mntSaveToTextFile.Text = "Save To Text File"
        '
        'mntMenuItemSeperator1
        '
        Me.mntMenuItemSeperator1.Name = "mntMenuItemSeperator1"
        Me.mntMenuItemSeperator1.Size = New System.Drawing.Size(177, 6)
        '
        'mntSelectAll
        '
        Me.mntSelectAll.Name = "mntSelectAll"
        Me.mntSelectAll.Size = New System.Drawing.Size(180, 22)
        Me.mntSelectAll.Text = "Select All"
        '
        'mntDeSelectAll
        '
        Me.mntDeSelectAll.Name = "mntDeSelectAll"
        Me.mntDeSelectAll.Size = New System.Drawing.Size(180, 22)
        Me.mntDeSelectAll.Text = "DeSelect All"
        '
        'mntCollapsedAll
        '
        Me.mntCollapsedAll.CheckOnClick = True
        Me.mntCollapsedAll.Name = "mntCollapsedAll"
        Me.mntCollapsedAll.Size = New System.Drawing.Size(180, 22)
        Me.mntCollapsedAll.Text = "Collapsed Group"
        '
        'mntMenuItemSeperator2
        '
        Me.mntMenuItemSeperator2.Name = "mntMenuItemSeperator2"
        Me.mntMenuItemSeperator2.Size = New System.Drawing.Size(177, 6)
        '
        'mntToggleCheckBox
        '
        Me.mntToggleCheckBox.Name = "mntToggleCheckBox"
        Me.mntToggleCheckBox.Size = New System.Drawing.Size(180, 22)
        Me.mntToggleCheckBox.Text = " "
        '
        'mntSizeToFit
        '
        Me.mntSizeToFit.Name = "mntSizeToFit"
        Me.mntSizeToFit.Size = New System.Drawing.Size(180, 22)
        Me.mntSizeToFit.Text = "Size To Fit"
        '
        'InheritedVirtualListfast
        '
        Me.AllowColumnReorder = True
        Me.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ContextMenuStrip = Me.cmPersistInfo
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.Black
        Me.FullRowSelect = True
        Me.HideSelection = False
        Me.OverlayText.TextColor = System.Drawing.Color.Red
        Me.ShowCommandMenuOnRightClick = True
        Me.cmPersistInfo.ResumeLayout(False)
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Public WithEvents cmPersistInfo As Vs2010Renderers.Controls.Vs2010ContextMenu
    Public WithEvents mntSaveSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntSelectColumns As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntGetColumnsWidth As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntSaveToTextFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntSelectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntDeSelectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntCollapsedAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntMenuItemSeperator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mntMenuItemSeperator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mntListviewColorSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntSizeToFit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntToggleCheckBox As System.Windows.Forms.ToolStripMenuItem

End Class
