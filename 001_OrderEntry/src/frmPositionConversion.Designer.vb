<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPositionConversion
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
        Me.lblPosition = New GUI.cmpLabel(Me.components)
        Me.txtPosition = New GUI.cmpTextbox(Me.components)
        Me.lblUser = New GUI.cmpLabel(Me.components)
        Me.txtUser = New GUI.cmpTextbox(Me.components)
        Me.lblConvertTo = New GUI.cmpLabel(Me.components)
        Me.cboConvertTo = New GUI.cmpCombobox(Me.components)
        Me.lblQuantity = New GUI.cmpLabel(Me.components)
        Me.txtQuantity = New GUI.cmpTextbox(Me.components)
        Me.btnConvert = New GUI.cmpButton(Me.components)
        Me.btnCancel = New GUI.cmpButton(Me.components)
        Me.SuspendLayout()
        '
        'lblPosition
        '
        Me.lblPosition.Location = New System.Drawing.Point(10, 13)
        Me.lblPosition.Name = "lblPosition"
        Me.lblPosition.Size = New System.Drawing.Size(120, 16)
        Me.lblPosition.Text = "Position"
        '
        'txtPosition
        '
        Me.txtPosition.Location = New System.Drawing.Point(136, 10)
        Me.txtPosition.Name = "txtPosition"
        Me.txtPosition.Size = New System.Drawing.Size(214, 21)
        Me.txtPosition.TabIndex = 0
        '
        'lblUser
        '
        Me.lblUser.Location = New System.Drawing.Point(10, 41)
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Size = New System.Drawing.Size(120, 16)
        Me.lblUser.Text = "User"
        '
        'txtUser
        '
        Me.txtUser.Location = New System.Drawing.Point(136, 38)
        Me.txtUser.Name = "txtUser"
        Me.txtUser.Size = New System.Drawing.Size(214, 21)
        Me.txtUser.TabIndex = 1
        '
        'lblConvertTo
        '
        Me.lblConvertTo.Location = New System.Drawing.Point(10, 69)
        Me.lblConvertTo.Name = "lblConvertTo"
        Me.lblConvertTo.Size = New System.Drawing.Size(120, 16)
        Me.lblConvertTo.Text = "Convert To"
        '
        'cboConvertTo
        '
        Me.cboConvertTo.Location = New System.Drawing.Point(136, 66)
        Me.cboConvertTo.Name = "cboConvertTo"
        Me.cboConvertTo.Size = New System.Drawing.Size(214, 21)
        Me.cboConvertTo.TabIndex = 2
        Me.cboConvertTo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'lblQuantity
        '
        Me.lblQuantity.Location = New System.Drawing.Point(10, 97)
        Me.lblQuantity.Name = "lblQuantity"
        Me.lblQuantity.Size = New System.Drawing.Size(120, 16)
        Me.lblQuantity.Text = "Quantity"
        '
        'txtQuantity
        '
        Me.txtQuantity.Location = New System.Drawing.Point(136, 94)
        Me.txtQuantity.Name = "txtQuantity"
        Me.txtQuantity.Size = New System.Drawing.Size(214, 21)
        Me.txtQuantity.TabIndex = 3
        '
        'btnConvert
        '
        Me.btnConvert.Location = New System.Drawing.Point(204, 126)
        Me.btnConvert.Name = "btnConvert"
        Me.btnConvert.Size = New System.Drawing.Size(70, 22)
        Me.btnConvert.TabIndex = 4
        Me.btnConvert.Text = "C&onvert"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(280, 126)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(70, 22)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "&Cancel"
        '
        'frmPositionConversion
        '
        Me.ClientSize = New System.Drawing.Size(360, 158)
        Me.Controls.Add(Me.lblPosition)
        Me.Controls.Add(Me.txtPosition)
        Me.Controls.Add(Me.lblUser)
        Me.Controls.Add(Me.txtUser)
        Me.Controls.Add(Me.lblConvertTo)
        Me.Controls.Add(Me.cboConvertTo)
        Me.Controls.Add(Me.lblQuantity)
        Me.Controls.Add(Me.txtQuantity)
        Me.Controls.Add(Me.btnConvert)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MyText = "Position Conversion"
        Me.Name = "frmPositionConversion"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Position Conversion"
        Me.AcceptButton = Me.btnConvert
        Me.CancelButton = Me.btnCancel
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblPosition As GUI.cmpLabel
    Friend WithEvents txtPosition As GUI.cmpTextbox
    Friend WithEvents lblUser As GUI.cmpLabel
    Friend WithEvents txtUser As GUI.cmpTextbox
    Friend WithEvents lblConvertTo As GUI.cmpLabel
    Friend WithEvents cboConvertTo As GUI.cmpCombobox
    Friend WithEvents lblQuantity As GUI.cmpLabel
    Friend WithEvents txtQuantity As GUI.cmpTextbox
    Friend WithEvents btnConvert As GUI.cmpButton
    Friend WithEvents btnCancel As GUI.cmpButton
End Class
