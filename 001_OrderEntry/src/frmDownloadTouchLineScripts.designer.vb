<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDownloadTouchLineScripts
    Inherits GUI.cmpForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents btnDownloadTouchLine As GUI.cmpButton

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.btnDownloadTouchLine = New GUI.cmpButton(Me.components)
        Me.cmbMarketWatch = New GUI.cmpCombobox(Me.components)
        Me.SuspendLayout()
        '
        'btnDownloadTouchLine
        '
        Me.btnDownloadTouchLine.ChangeBackGroundImageAtRunTime = False
        Me.btnDownloadTouchLine.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDownloadTouchLine.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnDownloadTouchLine.Location = New System.Drawing.Point(144, 13)
        Me.btnDownloadTouchLine.Name = "btnDownloadTouchLine"
        Me.btnDownloadTouchLine.OverrideForeColor = False
        Me.btnDownloadTouchLine.Size = New System.Drawing.Size(128, 19)
        Me.btnDownloadTouchLine.TabIndex = 3
        Me.btnDownloadTouchLine.Text = "Download TouchLine"
        '
        'cmbMarketWatch
        '
        Me.cmbMarketWatch.BackColor = System.Drawing.Color.White
        Me.cmbMarketWatch.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMarketWatch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmbMarketWatch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbMarketWatch.Location = New System.Drawing.Point(8, 13)
        Me.cmbMarketWatch.Name = "cmbMarketWatch"
        Me.cmbMarketWatch.Size = New System.Drawing.Size(121, 21)
        Me.cmbMarketWatch.TabIndex = 4
        '
        'frmDownloadTouchLineScripts
        '
        Me.AcceptButton = Me.btnDownloadTouchLine
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(287, 44)
        Me.Controls.Add(Me.cmbMarketWatch)
        Me.Controls.Add(Me.btnDownloadTouchLine)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.IS_OpenInTab = False
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MyText = "Download TouchLine Scripts"
        Me.Name = "frmDownloadTouchLineScripts"
        Me.Text = "Download TouchLine Scripts"
        Me.Controls.SetChildIndex(Me.btnDownloadTouchLine, 0)
        Me.Controls.SetChildIndex(Me.cmbMarketWatch, 0)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmbMarketWatch As GUI.cmpCombobox
End Class
