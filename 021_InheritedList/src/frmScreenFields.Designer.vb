Imports GUI
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmScreenFields
    Inherits cmpForm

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

    Friend WithEvents cboScreenName As cmpCombobox
    Friend WithEvents lvwScreenFields As System.Windows.Forms.ListView
    Friend WithEvents btnSave As GUI.cmpButton
    Friend WithEvents btnCancel As GUI.cmpButton
    Friend WithEvents btnUp As System.Windows.Forms.Button
    Friend WithEvents btnDown As System.Windows.Forms.Button
    Friend WithEvents btnSetDefault As cmpButton
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmScreenFields))
        Me.cboScreenName = New GUI.cmpCombobox(Me.components)
        Me.lvwScreenFields = New System.Windows.Forms.ListView()
        Me.btnSave = New GUI.cmpButton(Me.components)
        Me.btnCancel = New GUI.cmpButton(Me.components)
        Me.btnUp = New System.Windows.Forms.Button()
        Me.btnDown = New System.Windows.Forms.Button()
        Me.btnSetDefault = New GUI.cmpButton(Me.components)
        Me.SuspendLayout()
        '
        'cboScreenName
        '
        Me.cboScreenName.BackColor = System.Drawing.Color.White
        Me.cboScreenName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboScreenName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboScreenName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboScreenName.Location = New System.Drawing.Point(8, 24)
        Me.cboScreenName.Name = "cboScreenName"
        Me.cboScreenName.Size = New System.Drawing.Size(152, 21)
        Me.cboScreenName.TabIndex = 0
        '
        'lvwScreenFields
        '
        Me.lvwScreenFields.FullRowSelect = True
        Me.lvwScreenFields.Location = New System.Drawing.Point(8, 88)
        Me.lvwScreenFields.Name = "lvwScreenFields"
        Me.lvwScreenFields.Size = New System.Drawing.Size(232, 232)
        Me.lvwScreenFields.TabIndex = 1
        Me.lvwScreenFields.UseCompatibleStateImageBehavior = False
        Me.lvwScreenFields.View = System.Windows.Forms.View.Details
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.SystemColors.Control
        Me.btnSave.ChangeBackGroundImageAtRunTime = False
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSave.Location = New System.Drawing.Point(168, 328)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.OverrideForeColor = False
        Me.btnSave.Size = New System.Drawing.Size(68, 20)
        Me.btnSave.TabIndex = 3
        Me.btnSave.Text = "&Save"
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.ChangeBackGroundImageAtRunTime = False
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCancel.Location = New System.Drawing.Point(96, 328)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.OverrideForeColor = False
        Me.btnCancel.Size = New System.Drawing.Size(68, 20)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnUp
        '
        Me.btnUp.BackgroundImage = CType(resources.GetObject("btnUp.BackgroundImage"), System.Drawing.Image)
        Me.btnUp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnUp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnUp.Location = New System.Drawing.Point(216, 24)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.Size = New System.Drawing.Size(24, 24)
        Me.btnUp.TabIndex = 5
        '
        'btnDown
        '
        Me.btnDown.BackgroundImage = CType(resources.GetObject("btnDown.BackgroundImage"), System.Drawing.Image)
        Me.btnDown.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDown.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnDown.Location = New System.Drawing.Point(216, 56)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.Size = New System.Drawing.Size(24, 24)
        Me.btnDown.TabIndex = 6
        '
        'btnSetDefault
        '
        Me.btnSetDefault.BackColor = System.Drawing.SystemColors.Control
        Me.btnSetDefault.ChangeBackGroundImageAtRunTime = False
        Me.btnSetDefault.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSetDefault.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSetDefault.Location = New System.Drawing.Point(8, 56)
        Me.btnSetDefault.Name = "btnSetDefault"
        Me.btnSetDefault.OverrideForeColor = False
        Me.btnSetDefault.Size = New System.Drawing.Size(152, 24)
        Me.btnSetDefault.TabIndex = 7
        Me.btnSetDefault.Text = "Set Default"
        Me.btnSetDefault.UseVisualStyleBackColor = False
        '
        'frmScreenFields
        '
        Me.AcceptButton = Me.btnSave
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(248, 360)
        Me.Controls.Add(Me.btnSetDefault)
        Me.Controls.Add(Me.btnDown)
        Me.Controls.Add(Me.btnUp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.lvwScreenFields)
        Me.Controls.Add(Me.cboScreenName)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MyText = "Screen Fields"
        Me.Name = "frmScreenFields"
        Me.Text = "Screen Fields"
        Me.Controls.SetChildIndex(Me.cboScreenName, 0)
        Me.Controls.SetChildIndex(Me.lvwScreenFields, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnUp, 0)
        Me.Controls.SetChildIndex(Me.btnDown, 0)
        Me.Controls.SetChildIndex(Me.btnSetDefault, 0)
        Me.ResumeLayout(False)

    End Sub

End Class
