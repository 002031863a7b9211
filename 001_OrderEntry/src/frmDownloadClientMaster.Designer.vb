<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDownloadClientMaster
    Inherits GUI.cmpForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents btnFetch As GUI.cmpButton
    Friend WithEvents btnCancel As GUI.cmpButton

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.btnFetch = New GUI.cmpButton(Me.components)
        Me.btnCancel = New GUI.cmpButton(Me.components)
        Me.optPartialClinetMasterDownload = New GUI.cmpRadioButton(Me.components)
        Me.optFullClientMasterDownload = New GUI.cmpRadioButton(Me.components)
        Me.SuspendLayout()
        '
        'btnFetch
        '
        Me.btnFetch.ChangeBackGroundImageAtRunTime = False
        Me.btnFetch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFetch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnFetch.Location = New System.Drawing.Point(16, 67)
        Me.btnFetch.Name = "btnFetch"
        Me.btnFetch.OverrideForeColor = False
        Me.btnFetch.Size = New System.Drawing.Size(77, 22)
        Me.btnFetch.TabIndex = 3
        Me.btnFetch.Text = "Fetch"
        Me.btnFetch.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.ChangeBackGroundImageAtRunTime = False
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCancel.Location = New System.Drawing.Point(106, 67)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.OverrideForeColor = False
        Me.btnCancel.Size = New System.Drawing.Size(77, 22)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'optPartialClinetMasterDownload
        '
        Me.optPartialClinetMasterDownload.BackColor = System.Drawing.SystemColors.Control
        Me.optPartialClinetMasterDownload.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.optPartialClinetMasterDownload.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optPartialClinetMasterDownload.Location = New System.Drawing.Point(16, 37)
        Me.optPartialClinetMasterDownload.Name = "optPartialClinetMasterDownload"
        Me.optPartialClinetMasterDownload.Size = New System.Drawing.Size(176, 19)
        Me.optPartialClinetMasterDownload.SkipBackColorOverride = False
        Me.optPartialClinetMasterDownload.SkipFontOverride = False
        Me.optPartialClinetMasterDownload.SkipForeColorOverride = False
        Me.optPartialClinetMasterDownload.TabIndex = 2
        Me.optPartialClinetMasterDownload.Text = "Download Partial ClientMaster"
        Me.optPartialClinetMasterDownload.UseVisualStyleBackColor = False
        '
        'optFullClientMasterDownload
        '
        Me.optFullClientMasterDownload.BackColor = System.Drawing.SystemColors.Control
        Me.optFullClientMasterDownload.Checked = True
        Me.optFullClientMasterDownload.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.optFullClientMasterDownload.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optFullClientMasterDownload.Location = New System.Drawing.Point(16, 7)
        Me.optFullClientMasterDownload.Name = "optFullClientMasterDownload"
        Me.optFullClientMasterDownload.Size = New System.Drawing.Size(176, 25)
        Me.optFullClientMasterDownload.SkipBackColorOverride = False
        Me.optFullClientMasterDownload.SkipFontOverride = False
        Me.optFullClientMasterDownload.SkipForeColorOverride = False
        Me.optFullClientMasterDownload.TabIndex = 1
        Me.optFullClientMasterDownload.TabStop = True
        Me.optFullClientMasterDownload.Text = "Download Full ClientMaster"
        Me.optFullClientMasterDownload.UseVisualStyleBackColor = False
        '
        'frmDownloadClientMaster
        '
        Me.AcceptButton = Me.btnFetch
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(199, 94)
        Me.Controls.Add(Me.optPartialClinetMasterDownload)
        Me.Controls.Add(Me.optFullClientMasterDownload)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnFetch)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.IS_OpenInTab = False
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MyText = "Download Client Master"
        Me.Name = "frmDownloadClientMaster"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.Text = "Download Client Master"
        Me.Controls.SetChildIndex(Me.btnFetch, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.optFullClientMasterDownload, 0)
        Me.Controls.SetChildIndex(Me.optPartialClinetMasterDownload, 0)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents optPartialClinetMasterDownload As GUI.cmpRadioButton
    Friend WithEvents optFullClientMasterDownload As GUI.cmpRadioButton
End Class
