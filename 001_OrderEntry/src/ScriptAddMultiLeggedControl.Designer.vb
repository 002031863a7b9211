<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ScriptAddMultiLeggedControl
    Inherits GUI.cmpUserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents pnlCommon As GUI.cmpPanel
    Friend WithEvents btnSearchScript As GUI.cmpButton
    Friend WithEvents txtSymbol As GUI.cmpTextbox
    Friend WithEvents lblSymbol As GUI.cmpLabel
    Friend WithEvents btnAdd As GUI.cmpButton
    Friend WithEvents pnlSecurity As GUI.cmpPanel

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.pnlCommon = New GUI.cmpPanel(Me.components)
        Me.pnlSecurity = New GUI.cmpPanel(Me.components)
        Me.btnSearchScript = New GUI.cmpButton(Me.components)
        Me.txtSymbol = New GUI.cmpTextbox(Me.components)
        Me.lblSymbol = New GUI.cmpLabel(Me.components)
        Me.btnAdd = New GUI.cmpButton(Me.components)
        Me.pnlCommon.SuspendLayout()
        Me.pnlSecurity.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlCommon
        '
        Me.pnlCommon.BackColor = System.Drawing.SystemColors.Window
        Me.pnlCommon.Controls.Add(Me.pnlSecurity)
        Me.pnlCommon.Controls.Add(Me.btnAdd)
        Me.pnlCommon.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlCommon.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlCommon.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlCommon.Location = New System.Drawing.Point(0, 32)
        Me.pnlCommon.Name = "pnlCommon"
        Me.pnlCommon.Size = New System.Drawing.Size(688, 32)
        Me.pnlCommon.SkipBackColorOverride = False
        Me.pnlCommon.TabIndex = 0
        '
        'pnlSecurity
        '
        Me.pnlSecurity.BackColor = System.Drawing.SystemColors.Window
        Me.pnlSecurity.Controls.Add(Me.btnSearchScript)
        Me.pnlSecurity.Controls.Add(Me.txtSymbol)
        Me.pnlSecurity.Controls.Add(Me.lblSymbol)
        Me.pnlSecurity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSecurity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSecurity.Location = New System.Drawing.Point(8, 5)
        Me.pnlSecurity.Name = "pnlSecurity"
        Me.pnlSecurity.Size = New System.Drawing.Size(216, 26)
        Me.pnlSecurity.SkipBackColorOverride = False
        Me.pnlSecurity.TabIndex = 4
        '
        'btnSearchScript
        '
        Me.btnSearchScript.BackColor = System.Drawing.SystemColors.Window
        Me.btnSearchScript.ChangeBackGroundImageAtRunTime = False
        Me.btnSearchScript.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSearchScript.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSearchScript.Location = New System.Drawing.Point(192, 6)
        Me.btnSearchScript.Name = "btnSearchScript"
        Me.btnSearchScript.OverrideForeColor = False
        Me.btnSearchScript.Size = New System.Drawing.Size(16, 16)
        Me.btnSearchScript.TabIndex = 2
        Me.btnSearchScript.Text = "+"
        '
        'txtSymbol
        '
        Me.txtSymbol.BackColor = System.Drawing.Color.White
        Me.txtSymbol.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSymbol.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSymbol.Location = New System.Drawing.Point(80, 4)
        Me.txtSymbol.Name = "txtSymbol"
        Me.txtSymbol.Size = New System.Drawing.Size(80, 20)
        Me.txtSymbol.TabIndex = 1
        Me.txtSymbol.Text = ""
        '
        'lblSymbol
        '
        Me.lblSymbol.AutoSize = True
        Me.lblSymbol.BackColor = System.Drawing.SystemColors.Window
        Me.lblSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSymbol.Location = New System.Drawing.Point(9, 6)
        Me.lblSymbol.Name = "lblSymbol"
        Me.lblSymbol.Size = New System.Drawing.Size(42, 16)
        Me.lblSymbol.SkipBackColorOverride = False
        Me.lblSymbol.SkipFontOverride = False
        Me.lblSymbol.SkipForeColorOverride = False
        Me.lblSymbol.TabIndex = 0
        Me.lblSymbol.Text = "Symbol"
        Me.lblSymbol.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnAdd
        '
        Me.btnAdd.BackColor = System.Drawing.SystemColors.Window
        Me.btnAdd.ChangeBackGroundImageAtRunTime = False
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnAdd.Location = New System.Drawing.Point(582, 4)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.OverrideForeColor = False
        Me.btnAdd.Size = New System.Drawing.Size(77, 24)
        Me.btnAdd.TabIndex = 3
        Me.btnAdd.Text = "Add"
        '
        'ScriptAddMultiLeggedControl
        '
        Me.Controls.Add(Me.pnlCommon)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Name = "ScriptAddMultiLeggedControl"
        Me.Size = New System.Drawing.Size(688, 64)
        Me.pnlCommon.ResumeLayout(False)
        Me.pnlSecurity.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub


End Class
