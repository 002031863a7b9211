<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOFS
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
        Me.lblExchange = New GUI.cmpLabel(Me.components)
        Me.cboExchange = New GUI.cmpCombobox(Me.components)
        Me.lblSymbol = New GUI.cmpLabel(Me.components)
        Me.txtSymbol = New GUI.cmpTextbox(Me.components)
        Me.lblSeries = New GUI.cmpLabel(Me.components)
        Me.txtSeries = New GUI.cmpTextbox(Me.components)
        Me.lblQuantity = New GUI.cmpLabel(Me.components)
        Me.txtQuantity = New GUI.cmpTextbox(Me.components)
        Me.lblPrice = New GUI.cmpLabel(Me.components)
        Me.txtPrice = New GUI.cmpTextbox(Me.components)
        Me.lblClient = New GUI.cmpLabel(Me.components)
        Me.ctlBackOfficeId = New LoginBackOfficeIdControl.BackOffice()
        Me.btnPlaceBid = New GUI.cmpButton(Me.components)
        Me.btnClose = New GUI.cmpButton(Me.components)
        Me.SuspendLayout()
        '
        'lblExchange
        '
        Me.lblExchange.Location = New System.Drawing.Point(10, 13)
        Me.lblExchange.Name = "lblExchange"
        Me.lblExchange.Size = New System.Drawing.Size(120, 16)
        Me.lblExchange.Text = "Exchange"
        '
        'cboExchange
        '
        Me.cboExchange.Location = New System.Drawing.Point(136, 10)
        Me.cboExchange.Name = "cboExchange"
        Me.cboExchange.Size = New System.Drawing.Size(214, 21)
        Me.cboExchange.TabIndex = 0
        Me.cboExchange.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'lblSymbol
        '
        Me.lblSymbol.Location = New System.Drawing.Point(10, 41)
        Me.lblSymbol.Name = "lblSymbol"
        Me.lblSymbol.Size = New System.Drawing.Size(120, 16)
        Me.lblSymbol.Text = "Symbol"
        '
        'txtSymbol
        '
        Me.txtSymbol.Location = New System.Drawing.Point(136, 38)
        Me.txtSymbol.Name = "txtSymbol"
        Me.txtSymbol.Size = New System.Drawing.Size(214, 21)
        Me.txtSymbol.TabIndex = 1
        '
        'lblSeries
        '
        Me.lblSeries.Location = New System.Drawing.Point(10, 69)
        Me.lblSeries.Name = "lblSeries"
        Me.lblSeries.Size = New System.Drawing.Size(120, 16)
        Me.lblSeries.Text = "Series"
        '
        'txtSeries
        '
        Me.txtSeries.Location = New System.Drawing.Point(136, 66)
        Me.txtSeries.Name = "txtSeries"
        Me.txtSeries.Size = New System.Drawing.Size(214, 21)
        Me.txtSeries.TabIndex = 2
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
        'lblPrice
        '
        Me.lblPrice.Location = New System.Drawing.Point(10, 125)
        Me.lblPrice.Name = "lblPrice"
        Me.lblPrice.Size = New System.Drawing.Size(120, 16)
        Me.lblPrice.Text = "Price"
        '
        'txtPrice
        '
        Me.txtPrice.Location = New System.Drawing.Point(136, 122)
        Me.txtPrice.Name = "txtPrice"
        Me.txtPrice.Size = New System.Drawing.Size(214, 21)
        Me.txtPrice.TabIndex = 4
        '
        'lblClient
        '
        Me.lblClient.Location = New System.Drawing.Point(10, 153)
        Me.lblClient.Name = "lblClient"
        Me.lblClient.Size = New System.Drawing.Size(120, 16)
        Me.lblClient.Text = "Client"
        '
        'ctlBackOfficeId
        '
        Me.ctlBackOfficeId.Location = New System.Drawing.Point(136, 150)
        Me.ctlBackOfficeId.Name = "ctlBackOfficeId"
        Me.ctlBackOfficeId.Size = New System.Drawing.Size(214, 24)
        Me.ctlBackOfficeId.TabIndex = 5
        '
        'btnPlaceBid
        '
        Me.btnPlaceBid.Location = New System.Drawing.Point(204, 185)
        Me.btnPlaceBid.Name = "btnPlaceBid"
        Me.btnPlaceBid.Size = New System.Drawing.Size(70, 22)
        Me.btnPlaceBid.TabIndex = 6
        Me.btnPlaceBid.Text = "&Place Bid"
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(280, 185)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(70, 22)
        Me.btnClose.TabIndex = 7
        Me.btnClose.Text = "&Close"
        '
        'frmOFS
        '
        Me.ClientSize = New System.Drawing.Size(360, 217)
        Me.Controls.Add(Me.lblExchange)
        Me.Controls.Add(Me.cboExchange)
        Me.Controls.Add(Me.lblSymbol)
        Me.Controls.Add(Me.txtSymbol)
        Me.Controls.Add(Me.lblSeries)
        Me.Controls.Add(Me.txtSeries)
        Me.Controls.Add(Me.lblQuantity)
        Me.Controls.Add(Me.txtQuantity)
        Me.Controls.Add(Me.lblPrice)
        Me.Controls.Add(Me.txtPrice)
        Me.Controls.Add(Me.lblClient)
        Me.Controls.Add(Me.ctlBackOfficeId)
        Me.Controls.Add(Me.btnPlaceBid)
        Me.Controls.Add(Me.btnClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MyText = "Offer For Sale"
        Me.Name = "frmOFS"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Offer For Sale"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblExchange As GUI.cmpLabel
    Friend WithEvents cboExchange As GUI.cmpCombobox
    Friend WithEvents lblSymbol As GUI.cmpLabel
    Friend WithEvents txtSymbol As GUI.cmpTextbox
    Friend WithEvents lblSeries As GUI.cmpLabel
    Friend WithEvents txtSeries As GUI.cmpTextbox
    Friend WithEvents lblQuantity As GUI.cmpLabel
    Friend WithEvents txtQuantity As GUI.cmpTextbox
    Friend WithEvents lblPrice As GUI.cmpLabel
    Friend WithEvents txtPrice As GUI.cmpTextbox
    Friend WithEvents lblClient As GUI.cmpLabel
    Friend WithEvents ctlBackOfficeId As LoginBackOfficeIdControl.BackOffice
    Friend WithEvents btnPlaceBid As GUI.cmpButton
    Friend WithEvents btnClose As GUI.cmpButton
End Class
