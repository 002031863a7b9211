<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMarketByPrice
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
        Me.lvwDepth = New System.Windows.Forms.ListView()
        Me.colBidOrders = New System.Windows.Forms.ColumnHeader()
        Me.colBidQty = New System.Windows.Forms.ColumnHeader()
        Me.colBidPrice = New System.Windows.Forms.ColumnHeader()
        Me.colAskPrice = New System.Windows.Forms.ColumnHeader()
        Me.colAskQty = New System.Windows.Forms.ColumnHeader()
        Me.colAskOrders = New System.Windows.Forms.ColumnHeader()
        Me.pnlDetails = New GUI.cmpPanel(Me.components)
        Me.lblLTP = New GUI.cmpLabel(Me.components)
        Me.lblLTPValue = New GUI.cmpLabel(Me.components)
        Me.lblLTQ = New GUI.cmpLabel(Me.components)
        Me.lblLTQValue = New GUI.cmpLabel(Me.components)
        Me.lblLTT = New GUI.cmpLabel(Me.components)
        Me.lblLTTValue = New GUI.cmpLabel(Me.components)
        Me.lblATP = New GUI.cmpLabel(Me.components)
        Me.lblATPValue = New GUI.cmpLabel(Me.components)
        Me.lblVolume = New GUI.cmpLabel(Me.components)
        Me.lblVolumeValue = New GUI.cmpLabel(Me.components)
        Me.lblChange = New GUI.cmpLabel(Me.components)
        Me.lblChangeValue = New GUI.cmpLabel(Me.components)
        Me.lblOpen = New GUI.cmpLabel(Me.components)
        Me.lblOpenValue = New GUI.cmpLabel(Me.components)
        Me.lblHigh = New GUI.cmpLabel(Me.components)
        Me.lblHighValue = New GUI.cmpLabel(Me.components)
        Me.lblLow = New GUI.cmpLabel(Me.components)
        Me.lblLowValue = New GUI.cmpLabel(Me.components)
        Me.lblClose = New GUI.cmpLabel(Me.components)
        Me.lblCloseValue = New GUI.cmpLabel(Me.components)
        Me.pnlDetails.SuspendLayout()
        Me.SuspendLayout()
        '
        'lvwDepth
        '
        Me.lvwDepth.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colBidOrders, Me.colBidQty, Me.colBidPrice, Me.colAskPrice, Me.colAskQty, Me.colAskOrders})
        Me.lvwDepth.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwDepth.FullRowSelect = True
        Me.lvwDepth.GridLines = True
        Me.lvwDepth.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwDepth.MultiSelect = False
        Me.lvwDepth.Name = "lvwDepth"
        Me.lvwDepth.TabIndex = 0
        Me.lvwDepth.View = System.Windows.Forms.View.Details
        '
        'colBidOrders
        '
        Me.colBidOrders.Text = "Orders"
        Me.colBidOrders.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colBidOrders.Width = 100
        '
        'colBidQty
        '
        Me.colBidQty.Text = "Bid Qty"
        Me.colBidQty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colBidQty.Width = 100
        '
        'colBidPrice
        '
        Me.colBidPrice.Text = "Bid Price"
        Me.colBidPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colBidPrice.Width = 100
        '
        'colAskPrice
        '
        Me.colAskPrice.Text = "Ask Price"
        Me.colAskPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colAskPrice.Width = 100
        '
        'colAskQty
        '
        Me.colAskQty.Text = "Ask Qty"
        Me.colAskQty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colAskQty.Width = 100
        '
        'colAskOrders
        '
        Me.colAskOrders.Text = "Orders"
        Me.colAskOrders.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colAskOrders.Width = 100
        '
        'pnlDetails
        '
        Me.pnlDetails.Controls.Add(Me.lblLTP)
        Me.pnlDetails.Controls.Add(Me.lblLTPValue)
        Me.pnlDetails.Controls.Add(Me.lblLTQ)
        Me.pnlDetails.Controls.Add(Me.lblLTQValue)
        Me.pnlDetails.Controls.Add(Me.lblLTT)
        Me.pnlDetails.Controls.Add(Me.lblLTTValue)
        Me.pnlDetails.Controls.Add(Me.lblATP)
        Me.pnlDetails.Controls.Add(Me.lblATPValue)
        Me.pnlDetails.Controls.Add(Me.lblVolume)
        Me.pnlDetails.Controls.Add(Me.lblVolumeValue)
        Me.pnlDetails.Controls.Add(Me.lblChange)
        Me.pnlDetails.Controls.Add(Me.lblChangeValue)
        Me.pnlDetails.Controls.Add(Me.lblOpen)
        Me.pnlDetails.Controls.Add(Me.lblOpenValue)
        Me.pnlDetails.Controls.Add(Me.lblHigh)
        Me.pnlDetails.Controls.Add(Me.lblHighValue)
        Me.pnlDetails.Controls.Add(Me.lblLow)
        Me.pnlDetails.Controls.Add(Me.lblLowValue)
        Me.pnlDetails.Controls.Add(Me.lblClose)
        Me.pnlDetails.Controls.Add(Me.lblCloseValue)
        Me.pnlDetails.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlDetails.Name = "pnlDetails"
        Me.pnlDetails.Size = New System.Drawing.Size(640, 42)
        Me.pnlDetails.TabIndex = 1
        '
        'lblLTP
        '
        Me.lblLTP.Location = New System.Drawing.Point(4, 4)
        Me.lblLTP.Name = "lblLTP"
        Me.lblLTP.Size = New System.Drawing.Size(44, 16)
        Me.lblLTP.Text = "LTP"
        '
        'lblLTPValue
        '
        Me.lblLTPValue.Location = New System.Drawing.Point(50, 4)
        Me.lblLTPValue.Name = "lblLTPValue"
        Me.lblLTPValue.Size = New System.Drawing.Size(80, 16)
        Me.lblLTPValue.Text = ""
        Me.lblLTPValue.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblLTQ
        '
        Me.lblLTQ.Location = New System.Drawing.Point(132, 4)
        Me.lblLTQ.Name = "lblLTQ"
        Me.lblLTQ.Size = New System.Drawing.Size(44, 16)
        Me.lblLTQ.Text = "LTQ"
        '
        'lblLTQValue
        '
        Me.lblLTQValue.Location = New System.Drawing.Point(178, 4)
        Me.lblLTQValue.Name = "lblLTQValue"
        Me.lblLTQValue.Size = New System.Drawing.Size(80, 16)
        Me.lblLTQValue.Text = ""
        Me.lblLTQValue.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblLTT
        '
        Me.lblLTT.Location = New System.Drawing.Point(260, 4)
        Me.lblLTT.Name = "lblLTT"
        Me.lblLTT.Size = New System.Drawing.Size(44, 16)
        Me.lblLTT.Text = "LTT"
        '
        'lblLTTValue
        '
        Me.lblLTTValue.Location = New System.Drawing.Point(306, 4)
        Me.lblLTTValue.Name = "lblLTTValue"
        Me.lblLTTValue.Size = New System.Drawing.Size(80, 16)
        Me.lblLTTValue.Text = ""
        Me.lblLTTValue.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblATP
        '
        Me.lblATP.Location = New System.Drawing.Point(388, 4)
        Me.lblATP.Name = "lblATP"
        Me.lblATP.Size = New System.Drawing.Size(44, 16)
        Me.lblATP.Text = "ATP"
        '
        'lblATPValue
        '
        Me.lblATPValue.Location = New System.Drawing.Point(434, 4)
        Me.lblATPValue.Name = "lblATPValue"
        Me.lblATPValue.Size = New System.Drawing.Size(80, 16)
        Me.lblATPValue.Text = ""
        Me.lblATPValue.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblVolume
        '
        Me.lblVolume.Location = New System.Drawing.Point(516, 4)
        Me.lblVolume.Name = "lblVolume"
        Me.lblVolume.Size = New System.Drawing.Size(44, 16)
        Me.lblVolume.Text = "Volume"
        '
        'lblVolumeValue
        '
        Me.lblVolumeValue.Location = New System.Drawing.Point(562, 4)
        Me.lblVolumeValue.Name = "lblVolumeValue"
        Me.lblVolumeValue.Size = New System.Drawing.Size(80, 16)
        Me.lblVolumeValue.Text = ""
        Me.lblVolumeValue.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblChange
        '
        Me.lblChange.Location = New System.Drawing.Point(4, 22)
        Me.lblChange.Name = "lblChange"
        Me.lblChange.Size = New System.Drawing.Size(44, 16)
        Me.lblChange.Text = "Change"
        '
        'lblChangeValue
        '
        Me.lblChangeValue.Location = New System.Drawing.Point(50, 22)
        Me.lblChangeValue.Name = "lblChangeValue"
        Me.lblChangeValue.Size = New System.Drawing.Size(80, 16)
        Me.lblChangeValue.Text = ""
        Me.lblChangeValue.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblOpen
        '
        Me.lblOpen.Location = New System.Drawing.Point(132, 22)
        Me.lblOpen.Name = "lblOpen"
        Me.lblOpen.Size = New System.Drawing.Size(44, 16)
        Me.lblOpen.Text = "Open"
        '
        'lblOpenValue
        '
        Me.lblOpenValue.Location = New System.Drawing.Point(178, 22)
        Me.lblOpenValue.Name = "lblOpenValue"
        Me.lblOpenValue.Size = New System.Drawing.Size(80, 16)
        Me.lblOpenValue.Text = ""
        Me.lblOpenValue.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblHigh
        '
        Me.lblHigh.Location = New System.Drawing.Point(260, 22)
        Me.lblHigh.Name = "lblHigh"
        Me.lblHigh.Size = New System.Drawing.Size(44, 16)
        Me.lblHigh.Text = "High"
        '
        'lblHighValue
        '
        Me.lblHighValue.Location = New System.Drawing.Point(306, 22)
        Me.lblHighValue.Name = "lblHighValue"
        Me.lblHighValue.Size = New System.Drawing.Size(80, 16)
        Me.lblHighValue.Text = ""
        Me.lblHighValue.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblLow
        '
        Me.lblLow.Location = New System.Drawing.Point(388, 22)
        Me.lblLow.Name = "lblLow"
        Me.lblLow.Size = New System.Drawing.Size(44, 16)
        Me.lblLow.Text = "Low"
        '
        'lblLowValue
        '
        Me.lblLowValue.Location = New System.Drawing.Point(434, 22)
        Me.lblLowValue.Name = "lblLowValue"
        Me.lblLowValue.Size = New System.Drawing.Size(80, 16)
        Me.lblLowValue.Text = ""
        Me.lblLowValue.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblClose
        '
        Me.lblClose.Location = New System.Drawing.Point(516, 22)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(44, 16)
        Me.lblClose.Text = "Close"
        '
        'lblCloseValue
        '
        Me.lblCloseValue.Location = New System.Drawing.Point(562, 22)
        Me.lblCloseValue.Name = "lblCloseValue"
        Me.lblCloseValue.Size = New System.Drawing.Size(80, 16)
        Me.lblCloseValue.Text = ""
        Me.lblCloseValue.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmMarketByPrice
        '
        Me.ClientSize = New System.Drawing.Size(640, 200)
        Me.Controls.Add(Me.lvwDepth)
        Me.Controls.Add(Me.pnlDetails)
        Me.KeyPreview = True
        Me.MyText = "Market Depth"
        Me.Name = "frmMarketByPrice"
        Me.Text = "Market Depth"
        Me.pnlDetails.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lvwDepth As System.Windows.Forms.ListView
    Friend WithEvents colBidOrders As System.Windows.Forms.ColumnHeader
    Friend WithEvents colBidQty As System.Windows.Forms.ColumnHeader
    Friend WithEvents colBidPrice As System.Windows.Forms.ColumnHeader
    Friend WithEvents colAskPrice As System.Windows.Forms.ColumnHeader
    Friend WithEvents colAskQty As System.Windows.Forms.ColumnHeader
    Friend WithEvents colAskOrders As System.Windows.Forms.ColumnHeader
    Friend WithEvents pnlDetails As GUI.cmpPanel
    Friend WithEvents lblLTP As GUI.cmpLabel
    Friend WithEvents lblLTPValue As GUI.cmpLabel
    Friend WithEvents lblLTQ As GUI.cmpLabel
    Friend WithEvents lblLTQValue As GUI.cmpLabel
    Friend WithEvents lblLTT As GUI.cmpLabel
    Friend WithEvents lblLTTValue As GUI.cmpLabel
    Friend WithEvents lblATP As GUI.cmpLabel
    Friend WithEvents lblATPValue As GUI.cmpLabel
    Friend WithEvents lblVolume As GUI.cmpLabel
    Friend WithEvents lblVolumeValue As GUI.cmpLabel
    Friend WithEvents lblChange As GUI.cmpLabel
    Friend WithEvents lblChangeValue As GUI.cmpLabel
    Friend WithEvents lblOpen As GUI.cmpLabel
    Friend WithEvents lblOpenValue As GUI.cmpLabel
    Friend WithEvents lblHigh As GUI.cmpLabel
    Friend WithEvents lblHighValue As GUI.cmpLabel
    Friend WithEvents lblLow As GUI.cmpLabel
    Friend WithEvents lblLowValue As GUI.cmpLabel
    Friend WithEvents lblClose As GUI.cmpLabel
    Friend WithEvents lblCloseValue As GUI.cmpLabel
End Class
