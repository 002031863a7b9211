<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUploadBulkOrders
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
        Me.lblFileName = New GUI.cmpLabel(Me.components)
        Me.txtFileName = New GUI.cmpTextbox(Me.components)
        Me.lblResultCaption = New GUI.cmpLabel(Me.components)
        Me.lblResult = New GUI.cmpLabel(Me.components)
        Me.btnBrowse = New GUI.cmpButton(Me.components)
        Me.btnUpload = New GUI.cmpButton(Me.components)
        Me.btnClose = New GUI.cmpButton(Me.components)
        Me.SuspendLayout()
        '
        'lblFileName
        '
        Me.lblFileName.Location = New System.Drawing.Point(10, 13)
        Me.lblFileName.Name = "lblFileName"
        Me.lblFileName.Size = New System.Drawing.Size(120, 16)
        Me.lblFileName.Text = "Order File"
        '
        'txtFileName
        '
        Me.txtFileName.Location = New System.Drawing.Point(136, 10)
        Me.txtFileName.Name = "txtFileName"
        Me.txtFileName.Size = New System.Drawing.Size(294, 21)
        Me.txtFileName.TabIndex = 0
        '
        'lblResultCaption
        '
        Me.lblResultCaption.Location = New System.Drawing.Point(10, 41)
        Me.lblResultCaption.Name = "lblResultCaption"
        Me.lblResultCaption.Size = New System.Drawing.Size(120, 16)
        Me.lblResultCaption.Text = "Result"
        '
        'lblResult
        '
        Me.lblResult.Location = New System.Drawing.Point(136, 38)
        Me.lblResult.Name = "lblResult"
        Me.lblResult.Size = New System.Drawing.Size(294, 21)
        Me.lblResult.TabIndex = 1
        '
        'btnBrowse
        '
        Me.btnBrowse.Location = New System.Drawing.Point(208, 70)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(70, 22)
        Me.btnBrowse.TabIndex = 2
        Me.btnBrowse.Text = "&Browse"
        '
        'btnUpload
        '
        Me.btnUpload.Location = New System.Drawing.Point(284, 70)
        Me.btnUpload.Name = "btnUpload"
        Me.btnUpload.Size = New System.Drawing.Size(70, 22)
        Me.btnUpload.TabIndex = 3
        Me.btnUpload.Text = "&Upload"
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(360, 70)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(70, 22)
        Me.btnClose.TabIndex = 4
        Me.btnClose.Text = "&Close"
        '
        'frmUploadBulkOrders
        '
        Me.ClientSize = New System.Drawing.Size(440, 102)
        Me.Controls.Add(Me.lblFileName)
        Me.Controls.Add(Me.txtFileName)
        Me.Controls.Add(Me.lblResultCaption)
        Me.Controls.Add(Me.lblResult)
        Me.Controls.Add(Me.btnBrowse)
        Me.Controls.Add(Me.btnUpload)
        Me.Controls.Add(Me.btnClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MyText = "Upload Bulk Orders"
        Me.Name = "frmUploadBulkOrders"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Upload Bulk Orders"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblFileName As GUI.cmpLabel
    Friend WithEvents txtFileName As GUI.cmpTextbox
    Friend WithEvents lblResultCaption As GUI.cmpLabel
    Friend WithEvents lblResult As GUI.cmpLabel
    Friend WithEvents btnBrowse As GUI.cmpButton
    Friend WithEvents btnUpload As GUI.cmpButton
    Friend WithEvents btnClose As GUI.cmpButton
End Class
