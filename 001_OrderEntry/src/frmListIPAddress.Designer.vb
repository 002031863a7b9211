<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmListIPAddress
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ctlInheritedList = New InheritedList.InheritedList()
        Me.pnlSearch = New GUI.cmpPanel(Me.components)
        Me.ctlBackOfficeId = New LoginBackOfficeIdControl.BackOffice()
        Me.cmdClose = New GUI.cmpButton(Me.components)
        Me.cmdEdit = New GUI.cmpButton(Me.components)
        Me.cmdAdd = New GUI.cmpButton(Me.components)
        Me.cmdFind = New GUI.cmpButton(Me.components)
        Me.Label1 = New GUI.cmpLabel(Me.components)
        Me.btnDelete = New GUI.cmpButton(Me.components)
        Me.pnlSearch.SuspendLayout()
        Me.SuspendLayout()
        '
        'ctlInheritedList
        '
        Me.ctlInheritedList.AllowColumnReorder = true
        Me.ctlInheritedList.AllowTextFileSaveOption = false
        Me.ctlInheritedList.AutoAdjustSize = false
        Me.ctlInheritedList.BackColor = System.Drawing.Color.FromArgb(CType(CType(247,Byte),Integer), CType(CType(247,Byte),Integer), CType(CType(247,Byte),Integer))
        Me.ctlInheritedList.ControlIndex = CType(1,Short)
        Me.ctlInheritedList.DisableRightClick = false
        Me.ctlInheritedList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlInheritedList.FetchNSaveToLDB = false
        Me.ctlInheritedList.ForeColor = System.Drawing.Color.Black
        Me.ctlInheritedList.FullRowSelect = true
        Me.ctlInheritedList.GridLines = true
        Me.ctlInheritedList.HideSelection = false
        Me.ctlInheritedList.Location = New System.Drawing.Point(0, 63)
        Me.ctlInheritedList.Name = "ctlInheritedList"
        Me.ctlInheritedList.SaveCheckBoxColumn = false
        Me.ctlInheritedList.ScreenId = "0"
        Me.ctlInheritedList.ShowGetColumnsWidth = false
        Me.ctlInheritedList.ShowSaveSettings = true
        Me.ctlInheritedList.ShowSaveToTextFile = true
        Me.ctlInheritedList.ShowSelectColumns = true
        Me.ctlInheritedList.Size = New System.Drawing.Size(592, 274)
        Me.ctlInheritedList.TabIndex = 0
        Me.ctlInheritedList.Title = ""
        Me.ctlInheritedList.TotalIncluded = false
        Me.ctlInheritedList.View = System.Windows.Forms.View.Details
        '
        'pnlSearch
        '
        Me.pnlSearch.BackColor = System.Drawing.SystemColors.Control
        Me.pnlSearch.Controls.Add(Me.ctlBackOfficeId)
        Me.pnlSearch.Controls.Add(Me.cmdClose)
        Me.pnlSearch.Controls.Add(Me.cmdEdit)
        Me.pnlSearch.Controls.Add(Me.cmdAdd)
        Me.pnlSearch.Controls.Add(Me.cmdFind)
        Me.pnlSearch.Controls.Add(Me.Label1)
        Me.pnlSearch.Controls.Add(Me.btnDelete)
        Me.pnlSearch.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSearch.Location = New System.Drawing.Point(0, 18)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(592, 45)
        Me.pnlSearch.SkipBackColorOverride = false
        Me.pnlSearch.TabIndex = 8
        '
        'ctlBackOfficeId
        '
        Me.ctlBackOfficeId.BackColor = System.Drawing.SystemColors.Control
        Me.ctlBackOfficeId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlBackOfficeId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlBackOfficeId.Location = New System.Drawing.Point(88, 15)
        Me.ctlBackOfficeId.LoginDetails = Nothing
        Me.ctlBackOfficeId.Name = "ctlBackOfficeId"
        Me.ctlBackOfficeId.ShowAccountPrefix = false
        Me.ctlBackOfficeId.Size = New System.Drawing.Size(184, 24)
        Me.ctlBackOfficeId.SkipOverride = false
        Me.ctlBackOfficeId.TabIndex = 0
        Me.ctlBackOfficeId.UserId = 0
        '
        'cmdClose
        '
        Me.cmdClose.ChangeBackGroundImageAtRunTime = false
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmdClose.Location = New System.Drawing.Point(528, 14)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.OverrideForeColor = false
        Me.cmdClose.Size = New System.Drawing.Size(56, 18)
        Me.cmdClose.TabIndex = 5
        Me.cmdClose.Text = "&Close"
        '
        'cmdEdit
        '
        Me.cmdEdit.ChangeBackGroundImageAtRunTime = false
        Me.cmdEdit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmdEdit.Location = New System.Drawing.Point(408, 14)
        Me.cmdEdit.Name = "cmdEdit"
        Me.cmdEdit.OverrideForeColor = false
        Me.cmdEdit.Size = New System.Drawing.Size(56, 18)
        Me.cmdEdit.TabIndex = 3
        Me.cmdEdit.Text = "&Edit"
        '
        'cmdAdd
        '
        Me.cmdAdd.ChangeBackGroundImageAtRunTime = false
        Me.cmdAdd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmdAdd.Location = New System.Drawing.Point(348, 14)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.OverrideForeColor = false
        Me.cmdAdd.Size = New System.Drawing.Size(56, 18)
        Me.cmdAdd.TabIndex = 2
        Me.cmdAdd.Text = "&Add"
        '
        'cmdFind
        '
        Me.cmdFind.ChangeBackGroundImageAtRunTime = false
        Me.cmdFind.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdFind.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmdFind.Location = New System.Drawing.Point(280, 14)
        Me.cmdFind.Name = "cmdFind"
        Me.cmdFind.OverrideForeColor = false
        Me.cmdFind.Size = New System.Drawing.Size(64, 18)
        Me.cmdFind.TabIndex = 1
        Me.cmdFind.Text = "&Refresh"
        '
        'Label1
        '
        Me.Label1.AutoSize = true
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(12, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(68, 16)
        Me.Label1.SkipBackColorOverride = false
        Me.Label1.SkipFontOverride = false
        Me.Label1.SkipForeColorOverride = false
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "BackOfficeId"
        '
        'btnDelete
        '
        Me.btnDelete.ChangeBackGroundImageAtRunTime = false
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnDelete.Location = New System.Drawing.Point(468, 14)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.OverrideForeColor = false
        Me.btnDelete.Size = New System.Drawing.Size(56, 18)
        Me.btnDelete.TabIndex = 4
        Me.btnDelete.Text = "&Delete"
        '
        'frmListIPAddress
        '
        Me.AcceptButton = Me.cmdFind
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.cmdClose
        Me.ClientSize = New System.Drawing.Size(592, 359)
        Me.Controls.Add(Me.ctlInheritedList)
        Me.Controls.Add(Me.pnlSearch)
        Me.MinimumSize = New System.Drawing.Size(600, 368)
        Me.MyText = "IP Addresses"
        Me.Name = "frmListIPAddress"
        Me.Text = "IP Addresses"
        Me.Controls.SetChildIndex(Me.pnlSearch, 0)
        Me.Controls.SetChildIndex(Me.ctlInheritedList, 0)
        Me.pnlSearch.ResumeLayout(false)
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents ctlInheritedList As InheritedList.InheritedList
    Friend WithEvents cmdClose As GUI.cmpButton
    Friend WithEvents cmdEdit As GUI.cmpButton
    Friend WithEvents cmdAdd As GUI.cmpButton
    Friend WithEvents cmdFind As GUI.cmpButton
    Friend WithEvents Label1 As GUI.cmpLabel
    Friend WithEvents pnlSearch As GUI.cmpPanel
    Friend WithEvents ctlBackOfficeId As LoginBackOfficeIdControl.BackOffice
    Friend WithEvents btnDelete As GUI.cmpButton
End Class
