Partial Class InheritedList
    Inherits System.Windows.Forms.ListView

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        System.GC.SuppressFinalize(Me)
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents cmPersistInfo As vs2010renderers.Controls.Vs2010ContextMenu
    Friend WithEvents mntSaveSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntSelectColumns As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntGetColumnsWidth As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntSaveToTextFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntSelectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntDeSelectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntMenuItemSeperator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mntMenuItemSeperator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mntToggleCheckBox As System.Windows.Forms.ToolStripMenuItem
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.cmPersistInfo = New Vs2010Renderers.Controls.Vs2010ContextMenu()
        Me.components.Add(Me.cmPersistInfo)
        Me.mntCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntSaveSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntSelectColumns = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntGetColumnsWidth = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntSaveToTextFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntMenuItemSeperator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mntSelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntDeSelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntMenuItemSeperator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mntToggleCheckBox = New System.Windows.Forms.ToolStripMenuItem()
        Me.SuspendLayout()
        '
        'cmPersistInfo
        '
        Me.cmPersistInfo.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mntCopy, Me.mntSaveSettings, Me.mntSelectColumns, Me.mntGetColumnsWidth, Me.mntSaveToTextFile})
        Me.cmPersistInfo.Items.Add(Me.mntMenuItemSeperator1)
        Me.cmPersistInfo.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mntSelectAll, Me.mntDeSelectAll})
        Me.cmPersistInfo.Items.Add(Me.mntMenuItemSeperator2)
        Me.cmPersistInfo.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mntToggleCheckBox})
        '
        'mntCopy
        '
        Me.mntCopy.ImageIndex = 0
        Me.mntCopy.Text = "&Copy Selected Rows"
        '
        'mntSaveSettings
        '
        Me.mntSaveSettings.ImageIndex = 1
        Me.mntSaveSettings.Text = "Save Settings"
        '
        'mntSelectColumns
        '
        Me.mntSelectColumns.ImageIndex = 2
        Me.mntSelectColumns.Text = "Select Columns"
        '
        'mntGetColumnsWidth
        '
        Me.mntGetColumnsWidth.ImageIndex = 3
        Me.mntGetColumnsWidth.Text = "Get Columns Width"
        '
        'mntSaveToTextFile
        '
        Me.mntSaveToTextFile.ImageIndex = 4
        Me.mntSaveToTextFile.Text = "Save To Text File"
        '
        'mntMenuItemSeperator1
        '
        Me.mntMenuItemSeperator1.ImageIndex = 5
        Me.mntMenuItemSeperator1.Text = "-"
        '
        'mntSelectAll
        '
        Me.mntSelectAll.ImageIndex = 6
        Me.mntSelectAll.Text = "Select All"
        '
        'mntDeSelectAll
        '
        Me.mntDeSelectAll.ImageIndex = 7
        Me.mntDeSelectAll.Text = "DeSelect All"
        '
        'mntMenuItemSeperator2
        '
        Me.mntMenuItemSeperator2.ImageIndex = 8
        Me.mntMenuItemSeperator2.Text = "-"
        '
        'mntToggleCheckBox
        '
        Me.mntToggleCheckBox.ImageIndex = 9
        Me.mntToggleCheckBox.Text = " "

        '
        'Me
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
        Me.DoubleBuffered = True
        Me.View = System.Windows.Forms.View.Details
        Me.ResumeLayout(False)

    End Sub

End Class
