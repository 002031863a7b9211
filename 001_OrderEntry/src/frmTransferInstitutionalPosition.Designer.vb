<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTransferInstitutionalPosition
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
        Me.lblFrom = New GUI.cmpLabel(Me.components)
        Me.ctlFromBackOfficeId = New LoginBackOfficeIdControl.BackOffice()
        Me.lblTo = New GUI.cmpLabel(Me.components)
        Me.ctlToBackOfficeId = New LoginBackOfficeIdControl.BackOffice()
        Me.lblExchange = New GUI.cmpLabel(Me.components)
        Me.cboExchange = New GUI.cmpCombobox(Me.components)
        Me.lblMarket = New GUI.cmpLabel(Me.components)
        Me.cboMarket = New GUI.cmpCombobox(Me.components)
        Me.lblSymbol = New GUI.cmpLabel(Me.components)
        Me.txtSymbol = New GUI.cmpTextbox(Me.components)
        Me.lblSeries = New GUI.cmpLabel(Me.components)
        Me.txtSeries = New GUI.cmpTextbox(Me.components)
        Me.lblQuantity = New GUI.cmpLabel(Me.components)
        Me.txtQuantity = New GUI.cmpTextbox(Me.components)
        Me.lblPrice = New GUI.cmpLabel(Me.components)
        Me.txtPrice = New GUI.cmpTextbox(Me.components)
        Me.btnTransfer = New GUI.cmpButton(Me.components)
        Me.btnClose = New GUI.cmpButton(Me.components)
        Me.SuspendLayout()
        '
        'lblFrom
        '
        Me.lblFrom.Location = New System.Drawing.Point(10, 13)
        Me.lblFrom.Name = "lblFrom"
        Me.lblFrom.Size = New System.Drawing.Size(120, 16)
        Me.lblFrom.Text = "From Client"
        '
        'ctlFromBackOfficeId
        '
        Me.ctlFromBackOfficeId.Location = New System.Drawing.Point(136, 10)
        Me.ctlFromBackOfficeId.Name = "ctlFromBackOfficeId"
        Me.ctlFromBackOfficeId.Size = New System.Drawing.Size(214, 24)
        Me.ctlFromBackOfficeId.TabIndex = 0
        '
        'lblTo
        '
        Me.lblTo.Location = New System.Drawing.Point(10, 41)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.Size = New System.Drawing.Size(120, 16)
        Me.lblTo.Text = "Institutional Client"
        '
        'ctlToBackOfficeId
        '
        Me.ctlToBackOfficeId.Location = New System.Drawing.Point(136, 38)
        Me.ctlToBackOfficeId.Name = "ctlToBackOfficeId"
        Me.ctlToBackOfficeId.Size = New System.Drawing.Size(214, 24)
        Me.ctlToBackOfficeId.TabIndex = 1
        '
        'lblExchange
        '
        Me.lblExchange.Location = New System.Drawing.Point(10, 69)
        Me.lblExchange.Name = "lblExchange"
        Me.lblExchange.Size = New System.Drawing.Size(120, 16)
        Me.lblExchange.Text = "Exchange"
        '
        'cboExchange
        '
        Me.cboExchange.Location = New System.Drawing.Point(136, 66)
        Me.cboExchange.Name = "cboExchange"
        Me.cboExchange.Size = New System.Drawing.Size(214, 21)
        Me.cboExchange.TabIndex = 2
        Me.cboExchange.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'lblMarket
        '
        Me.lblMarket.Location = New System.Drawing.Point(10, 97)
        Me.lblMarket.Name = "lblMarket"
        Me.lblMarket.Size = New System.Drawing.Size(120, 16)
        Me.lblMarket.Text = "Market"
        '
        'cboMarket
        '
        Me.cboMarket.Location = New System.Drawing.Point(136, 94)
        Me.cboMarket.Name = "cboMarket"
        Me.cboMarket.Size = New System.Drawing.Size(214, 21)
        Me.cboMarket.TabIndex = 3
        Me.cboMarket.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'lblSymbol
        '
        Me.lblSymbol.Location = New System.Drawing.Point(10, 125)
        Me.lblSymbol.Name = "lblSymbol"
        Me.lblSymbol.Size = New System.Drawing.Size(120, 16)
        Me.lblSymbol.Text = "Symbol"
        '
        'txtSymbol
        '
        Me.txtSymbol.Location = New System.Drawing.Point(136, 122)
        Me.txtSymbol.Name = "txtSymbol"
        Me.txtSymbol.Size = New System.Drawing.Size(214, 21)
        Me.txtSymbol.TabIndex = 4
        '
        'lblSeries
        '
        Me.lblSeries.Location = New System.Drawing.Point(10, 153)
        Me.lblSeries.Name = "lblSeries"
        Me.lblSeries.Size = New System.Drawing.Size(120, 16)
        Me.lblSeries.Text = "Series"
        '
        'txtSeries
        '
        Me.txtSeries.Location = New System.Drawing.Point(136, 150)
        Me.txtSeries.Name = "txtSeries"
        Me.txtSeries.Size = New System.Drawing.Size(214, 21)
        Me.txtSeries.TabIndex = 5
        '
        'lblQuantity
        '
        Me.lblQuantity.Location = New System.Drawing.Point(10, 181)
        Me.lblQuantity.Name = "lblQuantity"
        Me.lblQuantity.Size = New System.Drawing.Size(120, 16)
        Me.lblQuantity.Text = "Quantity"
        '
        'txtQuantity
        '
        Me.txtQuantity.Location = New System.Drawing.Point(136, 178)
        Me.txtQuantity.Name = "txtQuantity"
        Me.txtQuantity.Size = New System.Drawing.Size(214, 21)
        Me.txtQuantity.TabIndex = 6
        '
        'lblPrice
        '
        Me.lblPrice.Location = New System.Drawing.Point(10, 209)
        Me.lblPrice.Name = "lblPrice"
        Me.lblPrice.Size = New System.Drawing.Size(120, 16)
        Me.lblPrice.Text = "Price"
        '
        'txtPrice
        '
        Me.txtPrice.Location = New System.Drawing.Point(136, 206)
        Me.txtPrice.Name = "txtPrice"
        Me.txtPrice.Size = New System.Drawing.Size(214, 21)
        Me.txtPrice.TabIndex = 7
        '
        'btnTransfer
        '
        Me.btnTransfer.Location = New System.Drawing.Point(204, 238)
        Me.btnTransfer.Name = "btnTransfer"
        Me.btnTransfer.Size = New System.Drawing.Size(70, 22)
        Me.btnTransfer.TabIndex = 8
        Me.btnTransfer.Text = "&Transfer"
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(280, 238)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(70, 22)
        Me.btnClose.TabIndex = 9
        Me.btnClose.Text = "&Close"
        '
        'frmTransferInstitutionalPosition
        '
        Me.ClientSize = New System.Drawing.Size(360, 270)
        Me.Controls.Add(Me.lblFrom)
        Me.Controls.Add(Me.ctlFromBackOfficeId)
        Me.Controls.Add(Me.lblTo)
        Me.Controls.Add(Me.ctlToBackOfficeId)
        Me.Controls.Add(Me.lblExchange)
        Me.Controls.Add(Me.cboExchange)
        Me.Controls.Add(Me.lblMarket)
        Me.Controls.Add(Me.cboMarket)
        Me.Controls.Add(Me.lblSymbol)
        Me.Controls.Add(Me.txtSymbol)
        Me.Controls.Add(Me.lblSeries)
        Me.Controls.Add(Me.txtSeries)
        Me.Controls.Add(Me.lblQuantity)
        Me.Controls.Add(Me.txtQuantity)
        Me.Controls.Add(Me.lblPrice)
        Me.Controls.Add(Me.txtPrice)
        Me.Controls.Add(Me.btnTransfer)
        Me.Controls.Add(Me.btnClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MyText = "Transfer Position"
        Me.Name = "frmTransferInstitutionalPosition"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Transfer Position"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblFrom As GUI.cmpLabel
    Friend WithEvents ctlFromBackOfficeId As LoginBackOfficeIdControl.BackOffice
    Friend WithEvents lblTo As GUI.cmpLabel
    Friend WithEvents ctlToBackOfficeId As LoginBackOfficeIdControl.BackOffice
    Friend WithEvents lblExchange As GUI.cmpLabel
    Friend WithEvents cboExchange As GUI.cmpCombobox
    Friend WithEvents lblMarket As GUI.cmpLabel
    Friend WithEvents cboMarket As GUI.cmpCombobox
    Friend WithEvents lblSymbol As GUI.cmpLabel
    Friend WithEvents txtSymbol As GUI.cmpTextbox
    Friend WithEvents lblSeries As GUI.cmpLabel
    Friend WithEvents txtSeries As GUI.cmpTextbox
    Friend WithEvents lblQuantity As GUI.cmpLabel
    Friend WithEvents txtQuantity As GUI.cmpTextbox
    Friend WithEvents lblPrice As GUI.cmpLabel
    Friend WithEvents txtPrice As GUI.cmpTextbox
    Friend WithEvents btnTransfer As GUI.cmpButton
    Friend WithEvents btnClose As GUI.cmpButton
End Class
