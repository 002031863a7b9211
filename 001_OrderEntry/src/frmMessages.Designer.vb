Partial Class frmMessages
    Inherits GUI.cmpForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents ctlMessages As GUI.MyRichTextBox
    Friend WithEvents mntIncreaseTransparent As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntDecreaseTransparent As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntShowPreviousMessages As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntSaveToText As System.Windows.Forms.ToolStripMenuItem

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        ctlMessages = New GUI.MyRichTextBox()
        mnuMenu = New Vs2010Renderers.Controls.Vs2010ContextMenu()
        mntIncreaseTransparent = New System.Windows.Forms.ToolStripMenuItem()
        mntDecreaseTransparent = New System.Windows.Forms.ToolStripMenuItem()
        mntShowPreviousMessages = New System.Windows.Forms.ToolStripMenuItem()
        mntSaveToText = New System.Windows.Forms.ToolStripMenuItem()
        mntCopy = New System.Windows.Forms.ToolStripMenuItem()
        fdgSaveBroadcast = New System.Windows.Forms.SaveFileDialog()
        Me.SuspendLayout()
        '
        'lstMessages
        '
        ctlMessages.ReadOnly = True
        ctlMessages.ContextMenuStrip = mnuMenu
        ctlMessages.Dock = System.Windows.Forms.DockStyle.Fill
        ctlMessages.Location = New System.Drawing.Point(0, 0)
        ctlMessages.MaxLineCount = 0
        ctlMessages.Name = "lstMessages"
        ctlMessages.Size = New System.Drawing.Size(832, 82)
        ctlMessages.TabIndex = 0
        ctlMessages.Text = ""
        '
        'mntIncreaseTransparent
        '
        mntIncreaseTransparent.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        mntIncreaseTransparent.Name = "mntIncreaseTransparent"
        mntIncreaseTransparent.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Up), System.Windows.Forms.Keys)
        mntIncreaseTransparent.Size = New System.Drawing.Size(232, 22)
        mntIncreaseTransparent.Text = "+10% Transparent"
        '
        'ctlDecreaseTransparent
        '
        mntDecreaseTransparent.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        mntDecreaseTransparent.Name = "ctlDecreaseTransparent"
        mntDecreaseTransparent.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Down), System.Windows.Forms.Keys)
        mntDecreaseTransparent.Size = New System.Drawing.Size(232, 22)
        mntDecreaseTransparent.Text = "-10% Transparent"
        '
        'mntShowPreviousMessages
        '
        mntShowPreviousMessages.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        mntShowPreviousMessages.Name = "mntShowPreviousMessages"
        mntShowPreviousMessages.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        mntShowPreviousMessages.Size = New System.Drawing.Size(232, 22)
        mntShowPreviousMessages.Text = "Show All Broadcast Messages."
        '
        'mnuMenu
        '
        mnuMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {mntIncreaseTransparent, mntDecreaseTransparent, mntShowPreviousMessages, mntSaveToText, mntCopy})
        '
        'mntSaveToText
        '
        mntSaveToText.Text = "&Save to Text File"
        '
        'mntCopy
        '
        mntCopy.Text = "&Copy"
        '
        'frmMessages
        '
        AllowWinStateSave = True
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(832, 104)
        Me.Controls.Add(ctlMessages)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        IS_MWLinked = True
        Me.KeyPreview = True
        MyText = "Messages"
        Me.Name = "frmMessages"
        Text = "Exchange Messages"
        Me.Controls.SetChildIndex(ctlMessages, 0)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents mnuMenu As Vs2010Renderers.Controls.Vs2010ContextMenu
    Friend WithEvents fdgSaveBroadcast As System.Windows.Forms.SaveFileDialog
    Friend WithEvents mntCopy As System.Windows.Forms.ToolStripMenuItem

End Class
