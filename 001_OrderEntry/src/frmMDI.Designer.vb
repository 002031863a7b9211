<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMDI
    Inherits System.Windows.Forms.Form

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

    Friend WithEvents mnuMain As System.Windows.Forms.MainMenu
    Friend WithEvents pnlIndicesContainer As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents TabMenu As System.Windows.Forms.TabControl
    Friend WithEvents pnlMessages As System.Windows.Forms.Panel
    Friend WithEvents lstMessageBoard As System.Windows.Forms.ListBox
    Friend WithEvents txtBroadcast As System.Windows.Forms.TextBox
    Friend WithEvents sbarStatus As System.Windows.Forms.StatusStrip
    Friend WithEvents sbpStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents sbpUser As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents sbpConnection As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents sbpTime As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents sbarTradeTicker As System.Windows.Forms.StatusStrip
    Friend WithEvents tmrLockTerminal As System.Windows.Forms.Timer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.mnuMain = New System.Windows.Forms.MainMenu(Me.components)
        Me.pnlIndicesContainer = New System.Windows.Forms.FlowLayoutPanel()
        Me.TabMenu = New System.Windows.Forms.TabControl()
        Me.pnlMessages = New System.Windows.Forms.Panel()
        Me.lstMessageBoard = New System.Windows.Forms.ListBox()
        Me.txtBroadcast = New System.Windows.Forms.TextBox()
        Me.sbarStatus = New System.Windows.Forms.StatusStrip()
        Me.sbpStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sbpUser = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sbpConnection = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sbpTime = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sbarTradeTicker = New System.Windows.Forms.StatusStrip()
        Me.tmrLockTerminal = New System.Windows.Forms.Timer(Me.components)
        Me.pnlMessages.SuspendLayout()
        Me.sbarStatus.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlIndicesContainer
        '
        Me.pnlIndicesContainer.AutoSize = True
        Me.pnlIndicesContainer.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlIndicesContainer.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlIndicesContainer.MinimumSize = New System.Drawing.Size(0, 24)
        Me.pnlIndicesContainer.Name = "pnlIndicesContainer"
        Me.pnlIndicesContainer.TabIndex = 0
        '
        'TabMenu
        '
        Me.TabMenu.Dock = System.Windows.Forms.DockStyle.Top
        Me.TabMenu.Name = "TabMenu"
        Me.TabMenu.Size = New System.Drawing.Size(800, 22)
        Me.TabMenu.TabIndex = 1
        Me.TabMenu.Visible = False
        '
        'pnlMessages
        '
        Me.pnlMessages.Controls.Add(Me.lstMessageBoard)
        Me.pnlMessages.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlMessages.Name = "pnlMessages"
        Me.pnlMessages.Size = New System.Drawing.Size(800, 90)
        Me.pnlMessages.TabIndex = 2
        '
        'lstMessageBoard
        '
        Me.lstMessageBoard.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstMessageBoard.HorizontalScrollbar = True
        Me.lstMessageBoard.IntegralHeight = False
        Me.lstMessageBoard.Name = "lstMessageBoard"
        Me.lstMessageBoard.TabIndex = 0
        '
        'txtBroadcast
        '
        Me.txtBroadcast.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.txtBroadcast.Name = "txtBroadcast"
        Me.txtBroadcast.ReadOnly = True
        Me.txtBroadcast.TabIndex = 3
        Me.txtBroadcast.TabStop = False
        '
        'sbarStatus
        '
        Me.sbarStatus.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.sbpStatus, Me.sbpUser, Me.sbpConnection, Me.sbpTime})
        Me.sbarStatus.Name = "sbarStatus"
        Me.sbarStatus.TabIndex = 4
        '
        'sbpStatus
        '
        Me.sbpStatus.Name = "sbpStatus"
        Me.sbpStatus.Spring = True
        Me.sbpStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'sbpUser
        '
        Me.sbpUser.Name = "sbpUser"
        '
        'sbpConnection
        '
        Me.sbpConnection.Name = "sbpConnection"
        Me.sbpConnection.Text = "Disconnected"
        '
        'sbpTime
        '
        Me.sbpTime.Name = "sbpTime"
        '
        'sbarTradeTicker
        '
        Me.sbarTradeTicker.Name = "sbarTradeTicker"
        Me.sbarTradeTicker.TabIndex = 5
        Me.sbarTradeTicker.Visible = False
        '
        'tmrLockTerminal
        '
        Me.tmrLockTerminal.Interval = 1000
        '
        'frmMDI
        '
        Me.ClientSize = New System.Drawing.Size(1000, 700)
        Me.Controls.Add(Me.TabMenu)
        Me.Controls.Add(Me.pnlIndicesContainer)
        Me.Controls.Add(Me.txtBroadcast)
        Me.Controls.Add(Me.pnlMessages)
        Me.Controls.Add(Me.sbarTradeTicker)
        Me.Controls.Add(Me.sbarStatus)
        Me.IsMdiContainer = True
        Me.KeyPreview = True
        Me.Menu = Me.mnuMain
        Me.Name = "frmMDI"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.pnlMessages.ResumeLayout(False)
        Me.sbarStatus.ResumeLayout(False)
        Me.sbarStatus.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
