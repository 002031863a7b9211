<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMaintainIPAddress
    Inherits GUI.cmpForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As GUI.cmpLabel
    Friend WithEvents Label2 As GUI.cmpLabel
    Friend WithEvents Label3 As GUI.cmpLabel
    Friend WithEvents txtIP11 As GUI.cmpTextbox
    Friend WithEvents txtIP12 As GUI.cmpTextbox
    Friend WithEvents txtIP13 As GUI.cmpTextbox
    Friend WithEvents txtIP14 As GUI.cmpTextbox
    Friend WithEvents txtIP24 As GUI.cmpTextbox
    Friend WithEvents txtIP23 As GUI.cmpTextbox
    Friend WithEvents txtIP22 As GUI.cmpTextbox
    Friend WithEvents txtIP21 As GUI.cmpTextbox
    Friend WithEvents txtUser As GUI.cmpTextbox
    Friend WithEvents GroupBox1 As GUI.cmpGroupBox
    Friend WithEvents optDisallow As GUI.cmpRadioButton
    Friend WithEvents optAllow As GUI.cmpRadioButton
    Friend WithEvents cmdCancel As GUI.cmpButton
    Friend WithEvents cmdSave As GUI.cmpButton
    Friend WithEvents cmdUserSearch As GUI.cmpButton

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.Label1 = New GUI.cmpLabel(Me.components)
        Me.Label2 = New GUI.cmpLabel(Me.components)
        Me.Label3 = New GUI.cmpLabel(Me.components)
        Me.txtIP11 = New GUI.cmpTextbox(Me.components)
        Me.txtIP12 = New GUI.cmpTextbox(Me.components)
        Me.txtIP13 = New GUI.cmpTextbox(Me.components)
        Me.txtIP14 = New GUI.cmpTextbox(Me.components)
        Me.txtIP24 = New GUI.cmpTextbox(Me.components)
        Me.txtIP23 = New GUI.cmpTextbox(Me.components)
        Me.txtIP22 = New GUI.cmpTextbox(Me.components)
        Me.txtIP21 = New GUI.cmpTextbox(Me.components)
        Me.txtUser = New GUI.cmpTextbox(Me.components)
        Me.GroupBox1 = New GUI.cmpGroupBox(Me.components)
        Me.optDisallow = New GUI.cmpRadioButton(Me.components)
        Me.optAllow = New GUI.cmpRadioButton(Me.components)
        Me.cmdSave = New GUI.cmpButton(Me.components)
        Me.cmdCancel = New GUI.cmpButton(Me.components)
        Me.cmdUserSearch = New GUI.cmpButton(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'sbarStatusStrip
        '
        Me.sbarStatusStrip.Location = New System.Drawing.Point(0, 100)
        Me.sbarStatusStrip.Size = New System.Drawing.Size(389, 22)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(16, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(44, 16)
        Me.Label1.SkipBackColorOverride = False
        Me.Label1.SkipFontOverride = False
        Me.Label1.SkipForeColorOverride = False
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "From IP"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(200, 21)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(31, 16)
        Me.Label2.SkipBackColorOverride = False
        Me.Label2.SkipFontOverride = False
        Me.Label2.SkipForeColorOverride = False
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "To IP"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(16, 47)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(41, 16)
        Me.Label3.SkipBackColorOverride = False
        Me.Label3.SkipFontOverride = False
        Me.Label3.SkipForeColorOverride = False
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "User Id"
        '
        'txtIP11
        '
        Me.txtIP11.BackColor = System.Drawing.Color.White
        Me.txtIP11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtIP11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtIP11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtIP11.Location = New System.Drawing.Point(64, 19)
        Me.txtIP11.MaxLength = 3
        Me.txtIP11.Name = "txtIP11"
        Me.txtIP11.Size = New System.Drawing.Size(32, 20)
        Me.txtIP11.TabIndex = 0
        Me.txtIP11.Text = ""
        '
        'txtIP12
        '
        Me.txtIP12.BackColor = System.Drawing.Color.White
        Me.txtIP12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtIP12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtIP12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtIP12.Location = New System.Drawing.Point(96, 19)
        Me.txtIP12.MaxLength = 3
        Me.txtIP12.Name = "txtIP12"
        Me.txtIP12.Size = New System.Drawing.Size(32, 20)
        Me.txtIP12.TabIndex = 1
        Me.txtIP12.Text = ""
        '
        'txtIP13
        '
        Me.txtIP13.BackColor = System.Drawing.Color.White
        Me.txtIP13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtIP13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtIP13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtIP13.Location = New System.Drawing.Point(128, 19)
        Me.txtIP13.MaxLength = 3
        Me.txtIP13.Name = "txtIP13"
        Me.txtIP13.Size = New System.Drawing.Size(32, 20)
        Me.txtIP13.TabIndex = 2
        Me.txtIP13.Text = ""
        '
        'txtIP14
        '
        Me.txtIP14.BackColor = System.Drawing.Color.White
        Me.txtIP14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtIP14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtIP14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtIP14.Location = New System.Drawing.Point(160, 19)
        Me.txtIP14.MaxLength = 3
        Me.txtIP14.Name = "txtIP14"
        Me.txtIP14.Size = New System.Drawing.Size(32, 20)
        Me.txtIP14.TabIndex = 3
        Me.txtIP14.Text = ""
        '
        'txtIP24
        '
        Me.txtIP24.BackColor = System.Drawing.Color.White
        Me.txtIP24.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtIP24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtIP24.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtIP24.Location = New System.Drawing.Point(336, 19)
        Me.txtIP24.MaxLength = 3
        Me.txtIP24.Name = "txtIP24"
        Me.txtIP24.Size = New System.Drawing.Size(32, 20)
        Me.txtIP24.TabIndex = 7
        Me.txtIP24.Text = ""
        '
        'txtIP23
        '
        Me.txtIP23.BackColor = System.Drawing.Color.White
        Me.txtIP23.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtIP23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtIP23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtIP23.Location = New System.Drawing.Point(304, 19)
        Me.txtIP23.MaxLength = 3
        Me.txtIP23.Name = "txtIP23"
        Me.txtIP23.Size = New System.Drawing.Size(32, 20)
        Me.txtIP23.TabIndex = 6
        Me.txtIP23.Text = ""
        '
        'txtIP22
        '
        Me.txtIP22.BackColor = System.Drawing.Color.White
        Me.txtIP22.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtIP22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtIP22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtIP22.Location = New System.Drawing.Point(272, 19)
        Me.txtIP22.MaxLength = 3
        Me.txtIP22.Name = "txtIP22"
        Me.txtIP22.Size = New System.Drawing.Size(32, 20)
        Me.txtIP22.TabIndex = 5
        Me.txtIP22.Text = ""
        '
        'txtIP21
        '
        Me.txtIP21.BackColor = System.Drawing.Color.White
        Me.txtIP21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtIP21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtIP21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtIP21.Location = New System.Drawing.Point(240, 19)
        Me.txtIP21.MaxLength = 3
        Me.txtIP21.Name = "txtIP21"
        Me.txtIP21.Size = New System.Drawing.Size(32, 20)
        Me.txtIP21.TabIndex = 4
        Me.txtIP21.Text = ""
        '
        'txtUser
        '
        Me.txtUser.BackColor = System.Drawing.Color.White
        Me.txtUser.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUser.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUser.Location = New System.Drawing.Point(64, 45)
        Me.txtUser.Name = "txtUser"
        Me.txtUser.Size = New System.Drawing.Size(104, 20)
        Me.txtUser.TabIndex = 8
        Me.txtUser.Text = ""
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox1.Controls.Add(Me.optDisallow)
        Me.GroupBox1.Controls.Add(Me.optAllow)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox1.Location = New System.Drawing.Point(16, 77)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(144, 40)
        Me.GroupBox1.SkipBackColorOverride = False
        Me.GroupBox1.SkipFontOverride = False
        Me.GroupBox1.SkipForeColorOverride = False
        Me.GroupBox1.TabIndex = 15
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Allow"
        '
        'optDisallow
        '
        Me.optDisallow.BackColor = System.Drawing.SystemColors.Control
        Me.optDisallow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.optDisallow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optDisallow.Location = New System.Drawing.Point(64, 16)
        Me.optDisallow.Name = "optDisallow"
        Me.optDisallow.Size = New System.Drawing.Size(72, 16)
        Me.optDisallow.SkipBackColorOverride = False
        Me.optDisallow.SkipFontOverride = False
        Me.optDisallow.SkipForeColorOverride = False
        Me.optDisallow.TabIndex = 11
        Me.optDisallow.Text = "Disallow"
        '
        'optAllow
        '
        Me.optAllow.BackColor = System.Drawing.SystemColors.Control
        Me.optAllow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.optAllow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optAllow.Location = New System.Drawing.Point(8, 16)
        Me.optAllow.Name = "optAllow"
        Me.optAllow.Size = New System.Drawing.Size(56, 16)
        Me.optAllow.SkipBackColorOverride = False
        Me.optAllow.SkipFontOverride = False
        Me.optAllow.SkipForeColorOverride = False
        Me.optAllow.TabIndex = 10
        Me.optAllow.Text = "Allow"
        '
        'cmdSave
        '
        Me.cmdSave.ChangeBackGroundImageAtRunTime = False
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmdSave.Location = New System.Drawing.Point(232, 93)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.OverrideForeColor = False
        Me.cmdSave.Size = New System.Drawing.Size(60, 18)
        Me.cmdSave.TabIndex = 12
        Me.cmdSave.Text = "&Save"
        '
        'cmdCancel
        '
        Me.cmdCancel.ChangeBackGroundImageAtRunTime = False
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmdCancel.Location = New System.Drawing.Point(304, 93)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.OverrideForeColor = False
        Me.cmdCancel.Size = New System.Drawing.Size(68, 18)
        Me.cmdCancel.TabIndex = 13
        Me.cmdCancel.Text = "&Cancel"
        '
        'cmdUserSearch
        '
        Me.cmdUserSearch.ChangeBackGroundImageAtRunTime = False
        Me.cmdUserSearch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdUserSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmdUserSearch.Location = New System.Drawing.Point(192, 45)
        Me.cmdUserSearch.Name = "cmdUserSearch"
        Me.cmdUserSearch.OverrideForeColor = False
        Me.cmdUserSearch.Size = New System.Drawing.Size(71, 18)
        Me.cmdUserSearch.TabIndex = 9
        Me.cmdUserSearch.Text = "Search &User"
        '
        'frmMaintainIPAddress
        '
        Me.AcceptButton = Me.cmdSave
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(389, 122)
        Me.Controls.Add(Me.cmdUserSearch)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.txtUser)
        Me.Controls.Add(Me.txtIP24)
        Me.Controls.Add(Me.txtIP23)
        Me.Controls.Add(Me.txtIP22)
        Me.Controls.Add(Me.txtIP21)
        Me.Controls.Add(Me.txtIP14)
        Me.Controls.Add(Me.txtIP13)
        Me.Controls.Add(Me.txtIP12)
        Me.Controls.Add(Me.txtIP11)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.IS_OpenInTab = False
        Me.MaximizeBox = False
        Me.MyText = "Maintain IP Addres"
        Me.Name = "frmMaintainIPAddress"
        Me.Text = "Maintain IP Addres"
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.Label3, 0)
        Me.Controls.SetChildIndex(Me.txtIP11, 0)
        Me.Controls.SetChildIndex(Me.txtIP12, 0)
        Me.Controls.SetChildIndex(Me.txtIP13, 0)
        Me.Controls.SetChildIndex(Me.txtIP14, 0)
        Me.Controls.SetChildIndex(Me.txtIP21, 0)
        Me.Controls.SetChildIndex(Me.txtIP22, 0)
        Me.Controls.SetChildIndex(Me.txtIP23, 0)
        Me.Controls.SetChildIndex(Me.txtIP24, 0)
        Me.Controls.SetChildIndex(Me.txtUser, 0)
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.Controls.SetChildIndex(Me.cmdSave, 0)
        Me.Controls.SetChildIndex(Me.cmdCancel, 0)
        Me.Controls.SetChildIndex(Me.cmdUserSearch, 0)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
