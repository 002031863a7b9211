Imports Vs2010Renderers.Renderers
Imports Vs2010Renderers.ColorTables
Imports Vs2010Renderers.Controls

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExchangeTime
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents ctlContextMenu As Vs2010ContextMenu
    Friend WithEvents ctlIncreaseTransparent As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctlDecreaseTransparent As System.Windows.Forms.ToolStripMenuItem

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents CtlTime1 As ExchangeTime

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim ctlVs2010MenuStripRenderer As New Vs2010MenuStripRenderer
        Dim ctlVs2010DefaultMenuStripColorTable As New Vs2010DefaultMenuStripColorTable
        Me.ctlContextMenu = New Vs2010ContextMenu
        Me.ctlIncreaseTransparent = New System.Windows.Forms.ToolStripMenuItem
        Me.ctlDecreaseTransparent = New System.Windows.Forms.ToolStripMenuItem
        Me.CtlTime1 = New ExchangeTime
        Me.ctlContextMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'ctlContextMenu
        '
        Me.ctlContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ctlIncreaseTransparent, Me.ctlDecreaseTransparent})
        Me.ctlContextMenu.Name = "ctlContextMenu"
        ctlVs2010MenuStripRenderer.ColorTable = ctlVs2010DefaultMenuStripColorTable
        ctlVs2010MenuStripRenderer.RoundedEdges = True
        Me.ctlContextMenu.Renderer = ctlVs2010MenuStripRenderer
        Me.ctlContextMenu.Size = New System.Drawing.Size(233, 48)
        '
        'ctlIncreaseTransparent
        '
        Me.ctlIncreaseTransparent.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.ctlIncreaseTransparent.Name = "ctlIncreaseTransparent"
        Me.ctlIncreaseTransparent.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Up), System.Windows.Forms.Keys)
        Me.ctlIncreaseTransparent.Size = New System.Drawing.Size(232, 22)
        Me.ctlIncreaseTransparent.Text = "+10% Transparent"
        '
        'ctlDecreaseTransparent
        '
        Me.ctlDecreaseTransparent.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.ctlDecreaseTransparent.Name = "ctlDecreaseTransparent"
        Me.ctlDecreaseTransparent.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Space) _
                    Or System.Windows.Forms.Keys.Back), System.Windows.Forms.Keys)
        Me.ctlDecreaseTransparent.Size = New System.Drawing.Size(232, 22)
        Me.ctlDecreaseTransparent.Text = "-10% Transparent"
        '
        'CtlTime1
        '
        Me.CtlTime1.BackColor = System.Drawing.SystemColors.Control
        Me.CtlTime1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtlTime1.Location = New System.Drawing.Point(0, 0)
        Me.CtlTime1.Name = "CtlTime1"
        Me.CtlTime1.Size = New System.Drawing.Size(264, 46)
        Me.CtlTime1.TabIndex = 0
        '
        'frmExchangeTime
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(264, 46)
        Me.ContextMenuStrip = Me.ctlContextMenu
        Me.Controls.Add(Me.CtlTime1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.KeyPreview = True
        Me.Name = "frmExchangeTime"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Time Zone"
        Me.ctlContextMenu.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
