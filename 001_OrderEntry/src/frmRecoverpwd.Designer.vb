<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRecoverpwd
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

    Friend WithEvents pnlSearch As GUI.cmpPanel
    Friend WithEvents pnlMain As GUI.cmpPanel
    Friend WithEvents lblRepwd As GUI.cmpLabel
    Friend WithEvents btnClose As GUI.cmpButton
    Friend WithEvents btnSubmit As GUI.cmpButton
    Friend WithEvents lblLoginid As GUI.cmpLabel
    Friend WithEvents txtLoginId As GUI.cmpTextbox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.pnlSearch = New GUI.cmpPanel(Me.components)
        Me.pnlMain = New GUI.cmpPanel(Me.components)
        Me.txtLoginId = New GUI.cmpTextbox(Me.components)
        Me.lblLoginid = New GUI.cmpLabel(Me.components)
        Me.btnClose = New GUI.cmpButton(Me.components)
        Me.btnSubmit = New GUI.cmpButton(Me.components)
        Me.lblRepwd = New GUI.cmpLabel(Me.components)
        Me.pnlSearch.SuspendLayout()
        Me.pnlMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'sbarStatusStrip
        '
        Me.sbarStatusStrip.Location = New System.Drawing.Point(0, 146)
        Me.sbarStatusStrip.Size = New System.Drawing.Size(216, 22)
        '
        'pnlSearch
        '
        Me.pnlSearch.Controls.Add(Me.pnlMain)
        Me.pnlSearch.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSearch.Location = New System.Drawing.Point(0, 19)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(216, 240)
        Me.pnlSearch.SkipBackColorOverride = True
        Me.pnlSearch.TabIndex = 99
        '
        'pnlMain
        '
        Me.pnlMain.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.pnlMain.BackColor = System.Drawing.SystemColors.Control
        Me.pnlMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlMain.Controls.Add(Me.txtLoginId)
        Me.pnlMain.Controls.Add(Me.lblLoginid)
        Me.pnlMain.Controls.Add(Me.btnClose)
        Me.pnlMain.Controls.Add(Me.btnSubmit)
        Me.pnlMain.Controls.Add(Me.lblRepwd)
        Me.pnlMain.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlMain.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlMain.Location = New System.Drawing.Point(8, 8)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(200, 128)
        Me.pnlMain.SkipBackColorOverride = False
        Me.pnlMain.TabIndex = 100
        '
        'txtLoginId
        '
        Me.txtLoginId.BackColor = System.Drawing.Color.White
        Me.txtLoginId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLoginId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtLoginId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtLoginId.Location = New System.Drawing.Point(88, 48)
        Me.txtLoginId.Name = "txtLoginId"
        Me.txtLoginId.Size = New System.Drawing.Size(88, 20)
        Me.txtLoginId.TabIndex = 23
        Me.txtLoginId.Text = ""
        '
        'lblLoginid
        '
        Me.lblLoginid.AutoSize = True
        Me.lblLoginid.BackColor = System.Drawing.SystemColors.Control
        Me.lblLoginid.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblLoginid.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblLoginid.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLoginid.Location = New System.Drawing.Point(24, 48)
        Me.lblLoginid.Name = "lblLoginid"
        Me.lblLoginid.Size = New System.Drawing.Size(44, 16)
        Me.lblLoginid.SkipBackColorOverride = False
        Me.lblLoginid.SkipFontOverride = False
        Me.lblLoginid.SkipForeColorOverride = False
        Me.lblLoginid.TabIndex = 22
        Me.lblLoginid.Text = "Login Id"
        Me.lblLoginid.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnClose
        '
        Me.btnClose.ChangeBackGroundImageAtRunTime = False
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.btnClose.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnClose.Location = New System.Drawing.Point(104, 88)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(67, 20)
        Me.btnClose.TabIndex = 21
        Me.btnClose.Text = "&Close"
        '
        'btnSubmit
        '
        Me.btnSubmit.ChangeBackGroundImageAtRunTime = False
        Me.btnSubmit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSubmit.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.btnSubmit.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnSubmit.Location = New System.Drawing.Point(24, 88)
        Me.btnSubmit.Name = "btnSubmit"
        Me.btnSubmit.Size = New System.Drawing.Size(68, 20)
        Me.btnSubmit.TabIndex = 20
        Me.btnSubmit.Text = "&Submit"
        '
        'lblRepwd
        '
        Me.lblRepwd.AutoSize = True
        Me.lblRepwd.BackColor = System.Drawing.SystemColors.Control
        Me.lblRepwd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblRepwd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRepwd.Location = New System.Drawing.Point(40, 16)
        Me.lblRepwd.Name = "lblRepwd"
        Me.lblRepwd.Size = New System.Drawing.Size(112, 16)
        Me.lblRepwd.SkipBackColorOverride = False
        Me.lblRepwd.SkipFontOverride = True
        Me.lblRepwd.SkipForeColorOverride = False
        Me.lblRepwd.TabIndex = 18
        Me.lblRepwd.Text = "Password Recovery "
        Me.lblRepwd.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmRecoverpwd
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(216, 168)
        Me.Controls.Add(Me.pnlSearch)
        Me.MyText = "Password Recovery"
        Me.Name = "frmRecoverpwd"
        Me.Controls.SetChildIndex(Me.pnlSearch, 0)
        Me.pnlSearch.ResumeLayout(False)
        Me.pnlMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
