<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmOddLot
    Inherits GUI.cmpForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtOddlotPrice = New GUI.cmpTextbox(Me.components)
        Me.CmpLabel14 = New System.Windows.Forms.Label()
        Me.cboClientTypeOddLot = New GUI.cmpCombobox(Me.components)
        Me.ctlBackOfficeIdoddlot = New LoginBackOfficeIdControl.BackOffice()
        Me.txtoddLotQty = New GUI.cmpTextbox(Me.components)
        Me.cboBuySell = New GUI.cmpCombobox(Me.components)
        Me.CmpLabel10 = New System.Windows.Forms.Label()
        Me.CmpLabel11 = New System.Windows.Forms.Label()
        Me.CmpLabel12 = New System.Windows.Forms.Label()
        Me.CmpLabel13 = New System.Windows.Forms.Label()
        Me.btnPlaceOddLotOrder = New GUI.cmpButton(Me.components)
        Me.CmpLabel1 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.CmpLabel8 = New System.Windows.Forms.Label()
        Me.CmpLabel7 = New System.Windows.Forms.Label()
        Me.CmpLabel5 = New System.Windows.Forms.Label()
        Me.txtNoOfSelectedorder = New GUI.cmpTextbox(Me.components)
        Me.txtTotalQtyForGrab = New GUI.cmpTextbox(Me.components)
        Me.ctlBackOfficeIdGrab = New LoginBackOfficeIdControl.BackOffice()
        Me.CmpLabel9 = New System.Windows.Forms.Label()
        Me.cboClientTypeGrab = New GUI.cmpCombobox(Me.components)
        Me.btnPlaceGrabOrder = New GUI.cmpButton(Me.components)
        Me.CmpGroupBox1 = New GUI.cmpGroupBox(Me.components)
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.lblTotalNumberOfAskOrder = New System.Windows.Forms.Label()
        Me.CmpLabel4 = New System.Windows.Forms.Label()
        Me.lblTotalBidQty = New System.Windows.Forms.Label()
        Me.ctlinheritedlistBuyDepth = New InheritedList.InheritedList
        Me.CmpLabel3 = New System.Windows.Forms.Label()
        Me.CmpLabel2 = New System.Windows.Forms.Label()
        Me.CmpLabel6 = New System.Windows.Forms.Label()
        Me.lblTotalNumberOfBidOrder = New System.Windows.Forms.Label()
        Me.btnGrabBuy = New GUI.cmpButton(Me.components)
        Me.btnGrabAsk = New GUI.cmpButton(Me.components)
        Me.ctlinheritedlistSellDepth = New InheritedList.InheritedList
        Me.lblToatalAskQty = New System.Windows.Forms.Label()
        Me.chkDepthBuy = New System.Windows.Forms.CheckBox()
        Me.chkDepthsell = New System.Windows.Forms.CheckBox()
        Me.CmpPanel2 = New GUI.cmpPanel(Me.components)
        Me.btnMBP = New GUI.cmpButton(Me.components)
        Me.btnView = New GUI.cmpButton(Me.components)
        Me.cboScripCode = New GUI.AutoCompleteTextBox
        Me.txtSymbol = New GUI.AutoCompleteTextBox
        Me.CmpLabel15 = New System.Windows.Forms.Label()
        Me.btnQuery = New GUI.cmpButton(Me.components)
        Me.txtmaxupperlimit = New GUI.cmpTextbox(Me.components)
        Me.grpoddorder = New GUI.cmpGroupBox(Me.components)
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.CmpGroupBox1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.CmpPanel2.SuspendLayout()
        Me.grpoddorder.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.Anchor = CType((System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel4.BackColor = System.Drawing.SystemColors.Control
        Me.TableLayoutPanel4.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.OutsetPartial
        Me.TableLayoutPanel4.ColumnCount = 8
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 75.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 75.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 75.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 75.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 75.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 75.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 75.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 153.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.txtOddlotPrice, 2, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.CmpLabel14, 2, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.cboClientTypeOddLot, 5, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.ctlBackOfficeIdoddlot, 3, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.txtoddLotQty, 1, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.cboBuySell, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.CmpLabel10, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.CmpLabel11, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.CmpLabel12, 3, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.CmpLabel13, 5, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.btnPlaceOddLotOrder, 6, 0)
        Me.TableLayoutPanel4.ForeColor = System.Drawing.Color.White
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(13, 21)
        Me.TableLayoutPanel4.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 2
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(591, 45)
        Me.TableLayoutPanel4.TabIndex = 0
        '
        'txtOddlotPrice
        '
        Me.txtOddlotPrice.BackColor = System.Drawing.Color.White
        Me.txtOddlotPrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOddlotPrice.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtOddlotPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtOddlotPrice.ForeColor = System.Drawing.Color.Black
        Me.txtOddlotPrice.Location = New System.Drawing.Point(159, 22)
        Me.txtOddlotPrice.Margin = New System.Windows.Forms.Padding(0)
        Me.txtOddlotPrice.Name = "txtOddlotPrice"
        Me.txtOddlotPrice.Size = New System.Drawing.Size(75, 20)
        Me.txtOddlotPrice.TabIndex = 2
        '
        'CmpLabel14
        '
        Me.CmpLabel14.AutoSize = True
        Me.CmpLabel14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CmpLabel14.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmpLabel14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel14.Location = New System.Drawing.Point(162, 3)
        Me.CmpLabel14.Name = "CmpLabel14"
        Me.CmpLabel14.Size = New System.Drawing.Size(69, 16)
        Me.CmpLabel14.TabIndex = 13
        Me.CmpLabel14.Text = "Rate"
        Me.CmpLabel14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboClientTypeOddLot
        '
        Me.cboClientTypeOddLot.BackColor = System.Drawing.Color.White
        Me.cboClientTypeOddLot.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboClientTypeOddLot.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboClientTypeOddLot.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboClientTypeOddLot.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboClientTypeOddLot.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboClientTypeOddLot.FormattingEnabled = True
        Me.cboClientTypeOddLot.IS_ReadOnly = False
        Me.cboClientTypeOddLot.Location = New System.Drawing.Point(393, 22)
        Me.cboClientTypeOddLot.Margin = New System.Windows.Forms.Padding(0)
        Me.cboClientTypeOddLot.Name = "cboClientTypeOddLot"
        Me.cboClientTypeOddLot.Size = New System.Drawing.Size(75, 21)
        Me.cboClientTypeOddLot.TabIndex = 4
        '
        'ctlBackOfficeIdoddlot
        '
        Me.ctlBackOfficeIdoddlot.BackColor = System.Drawing.SystemColors.Control
        Me.ctlBackOfficeIdoddlot.CheckInstrumentFlag = False
        Me.TableLayoutPanel4.SetColumnSpan(Me.ctlBackOfficeIdoddlot, 2)
        Me.ctlBackOfficeIdoddlot.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlBackOfficeIdoddlot.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlBackOfficeIdoddlot.ForeColor = System.Drawing.Color.White
        Me.ctlBackOfficeIdoddlot.Location = New System.Drawing.Point(237, 22)
        Me.ctlBackOfficeIdoddlot.LoginDetails = Nothing
        Me.ctlBackOfficeIdoddlot.Margin = New System.Windows.Forms.Padding(0)
        Me.ctlBackOfficeIdoddlot.Name = "ctlBackOfficeIdoddlot"
        Me.ctlBackOfficeIdoddlot.SearchInstitutionalClientsOnly = False
        Me.ctlBackOfficeIdoddlot.ShowAccountPrefix = False
        Me.ctlBackOfficeIdoddlot.Size = New System.Drawing.Size(153, 20)
        Me.ctlBackOfficeIdoddlot.SkipOverride = False
        Me.ctlBackOfficeIdoddlot.TabIndex = 3
        Me.ctlBackOfficeIdoddlot.UserId = CType(0, UInteger)
        '
        'txtoddLotQty
        '
        Me.txtoddLotQty.BackColor = System.Drawing.Color.White
        Me.txtoddLotQty.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtoddLotQty.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtoddLotQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtoddLotQty.ForeColor = System.Drawing.Color.Black
        Me.txtoddLotQty.Location = New System.Drawing.Point(81, 22)
        Me.txtoddLotQty.Margin = New System.Windows.Forms.Padding(0)
        Me.txtoddLotQty.Name = "txtoddLotQty"
        Me.txtoddLotQty.Size = New System.Drawing.Size(75, 20)
        Me.txtoddLotQty.TabIndex = 1
        '
        'cboBuySell
        '
        Me.cboBuySell.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cboBuySell.BackColor = System.Drawing.Color.White
        Me.cboBuySell.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBuySell.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboBuySell.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboBuySell.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboBuySell.FormattingEnabled = True
        Me.cboBuySell.IS_ReadOnly = False
        Me.cboBuySell.Location = New System.Drawing.Point(5, 22)
        Me.cboBuySell.Margin = New System.Windows.Forms.Padding(0)
        Me.cboBuySell.Name = "cboBuySell"
        Me.cboBuySell.Size = New System.Drawing.Size(70, 21)
        Me.cboBuySell.TabIndex = 0
        '
        'CmpLabel10
        '
        Me.CmpLabel10.AutoSize = True
        Me.CmpLabel10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CmpLabel10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmpLabel10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel10.Location = New System.Drawing.Point(6, 3)
        Me.CmpLabel10.Name = "CmpLabel10"
        Me.CmpLabel10.Size = New System.Drawing.Size(69, 16)
        Me.CmpLabel10.TabIndex = 2
        Me.CmpLabel10.Text = "Buy Sell"
        Me.CmpLabel10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CmpLabel11
        '
        Me.CmpLabel11.AutoSize = True
        Me.CmpLabel11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CmpLabel11.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmpLabel11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel11.Location = New System.Drawing.Point(84, 3)
        Me.CmpLabel11.Name = "CmpLabel11"
        Me.CmpLabel11.Size = New System.Drawing.Size(69, 16)
        Me.CmpLabel11.TabIndex = 4
        Me.CmpLabel11.Text = "Total Qty"
        Me.CmpLabel11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CmpLabel12
        '
        Me.CmpLabel12.AutoSize = True
        Me.TableLayoutPanel4.SetColumnSpan(Me.CmpLabel12, 2)
        Me.CmpLabel12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CmpLabel12.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmpLabel12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel12.Location = New System.Drawing.Point(240, 3)
        Me.CmpLabel12.Name = "CmpLabel12"
        Me.CmpLabel12.Size = New System.Drawing.Size(147, 16)
        Me.CmpLabel12.TabIndex = 6
        Me.CmpLabel12.Text = "ClientId"
        Me.CmpLabel12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CmpLabel13
        '
        Me.CmpLabel13.AutoSize = True
        Me.CmpLabel13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CmpLabel13.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmpLabel13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel13.Location = New System.Drawing.Point(396, 3)
        Me.CmpLabel13.Name = "CmpLabel13"
        Me.CmpLabel13.Size = New System.Drawing.Size(69, 16)
        Me.CmpLabel13.TabIndex = 8
        Me.CmpLabel13.Text = "Cli. Type"
        Me.CmpLabel13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnPlaceOddLotOrder
        '
        Me.btnPlaceOddLotOrder.ChangeBackGroundImageAtRunTime = False
        Me.TableLayoutPanel4.SetColumnSpan(Me.btnPlaceOddLotOrder, 2)
        Me.btnPlaceOddLotOrder.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPlaceOddLotOrder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnPlaceOddLotOrder.Location = New System.Drawing.Point(471, 3)
        Me.btnPlaceOddLotOrder.Margin = New System.Windows.Forms.Padding(0)
        Me.btnPlaceOddLotOrder.Name = "btnPlaceOddLotOrder"
        Me.btnPlaceOddLotOrder.OverrideForeColor = False
        Me.TableLayoutPanel4.SetRowSpan(Me.btnPlaceOddLotOrder, 2)
        Me.btnPlaceOddLotOrder.Size = New System.Drawing.Size(117, 39)
        Me.btnPlaceOddLotOrder.TabIndex = 5
        Me.btnPlaceOddLotOrder.Text = "Odd Lot"
        Me.btnPlaceOddLotOrder.UseVisualStyleBackColor = True
        '
        'CmpLabel1
        '
        Me.CmpLabel1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CmpLabel1.AutoSize = True
        Me.CmpLabel1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel1.Location = New System.Drawing.Point(3, 7)
        Me.CmpLabel1.Name = "CmpLabel1"
        Me.CmpLabel1.Size = New System.Drawing.Size(47, 13)
        Me.CmpLabel1.TabIndex = 0
        Me.CmpLabel1.Text = "Symbol"
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.Anchor = CType((System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel3.BackColor = System.Drawing.SystemColors.Control
        Me.TableLayoutPanel3.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.OutsetPartial
        Me.TableLayoutPanel3.ColumnCount = 8
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 75.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 75.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 75.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 75.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 75.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 75.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 75.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 147.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.CmpLabel8, 3, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.CmpLabel7, 2, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.CmpLabel5, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.txtNoOfSelectedorder, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.txtTotalQtyForGrab, 2, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.ctlBackOfficeIdGrab, 3, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.CmpLabel9, 5, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.cboClientTypeGrab, 5, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.btnPlaceGrabOrder, 6, 0)
        Me.TableLayoutPanel3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(13, 234)
        Me.TableLayoutPanel3.Margin = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 2
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(592, 48)
        Me.TableLayoutPanel3.TabIndex = 1
        '
        'CmpLabel8
        '
        Me.CmpLabel8.AutoSize = True
        Me.TableLayoutPanel3.SetColumnSpan(Me.CmpLabel8, 2)
        Me.CmpLabel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CmpLabel8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmpLabel8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel8.Location = New System.Drawing.Point(240, 3)
        Me.CmpLabel8.Name = "CmpLabel8"
        Me.CmpLabel8.Size = New System.Drawing.Size(147, 19)
        Me.CmpLabel8.TabIndex = 5
        Me.CmpLabel8.Text = "ClientId"
        Me.CmpLabel8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CmpLabel7
        '
        Me.CmpLabel7.AutoSize = True
        Me.CmpLabel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CmpLabel7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmpLabel7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel7.Location = New System.Drawing.Point(162, 3)
        Me.CmpLabel7.Name = "CmpLabel7"
        Me.CmpLabel7.Size = New System.Drawing.Size(69, 19)
        Me.CmpLabel7.TabIndex = 3
        Me.CmpLabel7.Text = "Total Qty"
        Me.CmpLabel7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CmpLabel5
        '
        Me.CmpLabel5.AutoSize = True
        Me.TableLayoutPanel3.SetColumnSpan(Me.CmpLabel5, 2)
        Me.CmpLabel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CmpLabel5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmpLabel5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel5.Location = New System.Drawing.Point(6, 3)
        Me.CmpLabel5.Name = "CmpLabel5"
        Me.CmpLabel5.Size = New System.Drawing.Size(147, 19)
        Me.CmpLabel5.TabIndex = 1
        Me.CmpLabel5.Text = "No Of Selected Orders"
        Me.CmpLabel5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtNoOfSelectedorder
        '
        Me.txtNoOfSelectedorder.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.txtNoOfSelectedorder.BackColor = System.Drawing.Color.White
        Me.txtNoOfSelectedorder.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TableLayoutPanel3.SetColumnSpan(Me.txtNoOfSelectedorder, 2)
        Me.txtNoOfSelectedorder.Enabled = False
        Me.txtNoOfSelectedorder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNoOfSelectedorder.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNoOfSelectedorder.Location = New System.Drawing.Point(29, 25)
        Me.txtNoOfSelectedorder.Margin = New System.Windows.Forms.Padding(0)
        Me.txtNoOfSelectedorder.Name = "txtNoOfSelectedorder"
        Me.txtNoOfSelectedorder.Size = New System.Drawing.Size(100, 20)
        Me.txtNoOfSelectedorder.TabIndex = 0
        '
        'txtTotalQtyForGrab
        '
        Me.txtTotalQtyForGrab.BackColor = System.Drawing.Color.White
        Me.txtTotalQtyForGrab.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTotalQtyForGrab.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtTotalQtyForGrab.Enabled = False
        Me.txtTotalQtyForGrab.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtTotalQtyForGrab.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTotalQtyForGrab.Location = New System.Drawing.Point(159, 25)
        Me.txtTotalQtyForGrab.Margin = New System.Windows.Forms.Padding(0)
        Me.txtTotalQtyForGrab.Name = "txtTotalQtyForGrab"
        Me.txtTotalQtyForGrab.Size = New System.Drawing.Size(75, 20)
        Me.txtTotalQtyForGrab.TabIndex = 1
        '
        'ctlBackOfficeIdGrab
        '
        Me.ctlBackOfficeIdGrab.BackColor = System.Drawing.SystemColors.Control
        Me.ctlBackOfficeIdGrab.CheckInstrumentFlag = False
        Me.TableLayoutPanel3.SetColumnSpan(Me.ctlBackOfficeIdGrab, 2)
        Me.ctlBackOfficeIdGrab.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlBackOfficeIdGrab.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlBackOfficeIdGrab.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlBackOfficeIdGrab.Location = New System.Drawing.Point(237, 25)
        Me.ctlBackOfficeIdGrab.LoginDetails = Nothing
        Me.ctlBackOfficeIdGrab.Margin = New System.Windows.Forms.Padding(0)
        Me.ctlBackOfficeIdGrab.Name = "ctlBackOfficeIdGrab"
        Me.ctlBackOfficeIdGrab.SearchInstitutionalClientsOnly = False
        Me.ctlBackOfficeIdGrab.ShowAccountPrefix = False
        Me.ctlBackOfficeIdGrab.Size = New System.Drawing.Size(153, 20)
        Me.ctlBackOfficeIdGrab.SkipOverride = False
        Me.ctlBackOfficeIdGrab.TabIndex = 2
        Me.ctlBackOfficeIdGrab.UserId = CType(0, UInteger)
        '
        'CmpLabel9
        '
        Me.CmpLabel9.AutoSize = True
        Me.CmpLabel9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CmpLabel9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmpLabel9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel9.Location = New System.Drawing.Point(396, 3)
        Me.CmpLabel9.Name = "CmpLabel9"
        Me.CmpLabel9.Size = New System.Drawing.Size(69, 19)
        Me.CmpLabel9.TabIndex = 7
        Me.CmpLabel9.Text = "Cli. Type"
        Me.CmpLabel9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboClientTypeGrab
        '
        Me.cboClientTypeGrab.BackColor = System.Drawing.Color.White
        Me.cboClientTypeGrab.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboClientTypeGrab.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboClientTypeGrab.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboClientTypeGrab.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboClientTypeGrab.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboClientTypeGrab.FormattingEnabled = True
        Me.cboClientTypeGrab.IS_ReadOnly = False
        Me.cboClientTypeGrab.Location = New System.Drawing.Point(393, 25)
        Me.cboClientTypeGrab.Margin = New System.Windows.Forms.Padding(0)
        Me.cboClientTypeGrab.Name = "cboClientTypeGrab"
        Me.cboClientTypeGrab.Size = New System.Drawing.Size(75, 21)
        Me.cboClientTypeGrab.TabIndex = 3
        '
        'btnPlaceGrabOrder
        '
        Me.btnPlaceGrabOrder.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnPlaceGrabOrder.ChangeBackGroundImageAtRunTime = False
        Me.TableLayoutPanel3.SetColumnSpan(Me.btnPlaceGrabOrder, 2)
        Me.btnPlaceGrabOrder.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPlaceGrabOrder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnPlaceGrabOrder.Location = New System.Drawing.Point(471, 3)
        Me.btnPlaceGrabOrder.Margin = New System.Windows.Forms.Padding(0)
        Me.btnPlaceGrabOrder.Name = "btnPlaceGrabOrder"
        Me.btnPlaceGrabOrder.OverrideForeColor = False
        Me.TableLayoutPanel3.SetRowSpan(Me.btnPlaceGrabOrder, 2)
        Me.btnPlaceGrabOrder.Size = New System.Drawing.Size(117, 42)
        Me.btnPlaceGrabOrder.TabIndex = 4
        Me.btnPlaceGrabOrder.Text = "Buy Sell"
        Me.btnPlaceGrabOrder.UseVisualStyleBackColor = True
        '
        'CmpGroupBox1
        '
        Me.CmpGroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.CmpGroupBox1.Controls.Add(Me.TableLayoutPanel3)
        Me.CmpGroupBox1.Controls.Add(Me.TableLayoutPanel2)
        Me.CmpGroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpGroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpGroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpGroupBox1.Location = New System.Drawing.Point(9, 125)
        Me.CmpGroupBox1.Name = "CmpGroupBox1"
        Me.CmpGroupBox1.Size = New System.Drawing.Size(618, 290)
        Me.CmpGroupBox1.SkipBackColorOverride = False
        Me.CmpGroupBox1.SkipFontOverride = False
        Me.CmpGroupBox1.SkipForeColorOverride = False
        Me.CmpGroupBox1.TabIndex = 2
        Me.CmpGroupBox1.TabStop = False
        Me.CmpGroupBox1.Text = "Market Depth And Grab"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TableLayoutPanel2.BackColor = System.Drawing.SystemColors.Control
        Me.TableLayoutPanel2.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.OutsetPartial
        Me.TableLayoutPanel2.ColumnCount = 6
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel2.Controls.Add(Me.lblTotalNumberOfAskOrder, 4, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.CmpLabel4, 3, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.lblTotalBidQty, 2, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.ctlinheritedlistBuyDepth, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.CmpLabel3, 4, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.CmpLabel2, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.CmpLabel6, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.lblTotalNumberOfBidOrder, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.btnGrabBuy, 2, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.btnGrabAsk, 5, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.ctlinheritedlistSellDepth, 3, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lblToatalAskQty, 5, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.chkDepthBuy, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.chkDepthsell, 3, 0)
        Me.TableLayoutPanel2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(15, 18)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 4
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 130.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 31.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(591, 212)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'lblTotalNumberOfAskOrder
        '
        Me.lblTotalNumberOfAskOrder.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblTotalNumberOfAskOrder.AutoSize = True
        Me.lblTotalNumberOfAskOrder.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTotalNumberOfAskOrder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalNumberOfAskOrder.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTotalNumberOfAskOrder.Location = New System.Drawing.Point(431, 164)
        Me.lblTotalNumberOfAskOrder.Name = "lblTotalNumberOfAskOrder"
        Me.lblTotalNumberOfAskOrder.Size = New System.Drawing.Size(14, 13)
        Me.lblTotalNumberOfAskOrder.TabIndex = 2
        Me.lblTotalNumberOfAskOrder.Text = "0"
        Me.lblTotalNumberOfAskOrder.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CmpLabel4
        '
        Me.CmpLabel4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CmpLabel4.AutoSize = True
        Me.CmpLabel4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmpLabel4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel4.Location = New System.Drawing.Point(305, 164)
        Me.CmpLabel4.Name = "CmpLabel4"
        Me.CmpLabel4.Size = New System.Drawing.Size(71, 13)
        Me.CmpLabel4.TabIndex = 8
        Me.CmpLabel4.Text = "Total Order"
        '
        'lblTotalBidQty
        '
        Me.lblTotalBidQty.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblTotalBidQty.AutoSize = True
        Me.lblTotalBidQty.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTotalBidQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalBidQty.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTotalBidQty.Location = New System.Drawing.Point(237, 164)
        Me.lblTotalBidQty.Name = "lblTotalBidQty"
        Me.lblTotalBidQty.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblTotalBidQty.Size = New System.Drawing.Size(14, 13)
        Me.lblTotalBidQty.TabIndex = 1
        Me.lblTotalBidQty.Text = "0"
        Me.lblTotalBidQty.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ctlinheritedlistBuyDepth
        '
        Me.ctlinheritedlistBuyDepth.AllowColumnReorder = True
        Me.ctlinheritedlistBuyDepth.AllowTextFileSaveOption = False
        Me.ctlinheritedlistBuyDepth.AutoAdjustSize = False
        Me.ctlinheritedlistBuyDepth.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ctlinheritedlistBuyDepth.CheckBoxes = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.ctlinheritedlistBuyDepth, 3)
        Me.ctlinheritedlistBuyDepth.ControlIndex = CType(1, Short)
        Me.ctlinheritedlistBuyDepth.DisableRightClick = False
        Me.ctlinheritedlistBuyDepth.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlinheritedlistBuyDepth.FetchNSaveToLDB = False
        Me.ctlinheritedlistBuyDepth.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.ctlinheritedlistBuyDepth.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlinheritedlistBuyDepth.FullRowSelect = True
        Me.ctlinheritedlistBuyDepth.GridLines = True
        Me.ctlinheritedlistBuyDepth.HideSelection = False
        Me.ctlinheritedlistBuyDepth.Location = New System.Drawing.Point(6, 31)
        Me.ctlinheritedlistBuyDepth.Name = "ctlinheritedlistBuyDepth"
        Me.ctlinheritedlistBuyDepth.RowIndexOfTotals = -1
        Me.ctlinheritedlistBuyDepth.SaveCheckBoxColumn = False
        Me.ctlinheritedlistBuyDepth.ScreenId = Nothing
        Me.ctlinheritedlistBuyDepth.ShowGetColumnsWidth = False
        Me.ctlinheritedlistBuyDepth.ShowSaveSettings = True
        Me.ctlinheritedlistBuyDepth.ShowSaveToTextFile = True
        Me.ctlinheritedlistBuyDepth.ShowSelectColumns = True
        Me.ctlinheritedlistBuyDepth.Size = New System.Drawing.Size(282, 124)
        Me.ctlinheritedlistBuyDepth.stopFlicker = False
        Me.ctlinheritedlistBuyDepth.TabIndex = 0
        Me.ctlinheritedlistBuyDepth.TabStop = False
        Me.ctlinheritedlistBuyDepth.Title = ""
        Me.ctlinheritedlistBuyDepth.TotalIncluded = False
        Me.ctlinheritedlistBuyDepth.UseCompatibleStateImageBehavior = False
        Me.ctlinheritedlistBuyDepth.View = System.Windows.Forms.View.Details
        '
        'CmpLabel3
        '
        Me.CmpLabel3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CmpLabel3.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.CmpLabel3, 2)
        Me.CmpLabel3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmpLabel3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel3.Location = New System.Drawing.Point(394, 3)
        Me.CmpLabel3.Name = "CmpLabel3"
        Me.CmpLabel3.Size = New System.Drawing.Size(90, 22)
        Me.CmpLabel3.TabIndex = 3
        Me.CmpLabel3.Text = "Odd Lot Offers"
        Me.CmpLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CmpLabel2
        '
        Me.CmpLabel2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CmpLabel2.AutoSize = True
        Me.CmpLabel2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmpLabel2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel2.Location = New System.Drawing.Point(107, 7)
        Me.CmpLabel2.Name = "CmpLabel2"
        Me.CmpLabel2.Size = New System.Drawing.Size(80, 13)
        Me.CmpLabel2.TabIndex = 2
        Me.CmpLabel2.Text = "Odd Lot Bids"
        Me.CmpLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CmpLabel6
        '
        Me.CmpLabel6.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CmpLabel6.AutoSize = True
        Me.CmpLabel6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmpLabel6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel6.Location = New System.Drawing.Point(14, 164)
        Me.CmpLabel6.Name = "CmpLabel6"
        Me.CmpLabel6.Size = New System.Drawing.Size(71, 13)
        Me.CmpLabel6.TabIndex = 2
        Me.CmpLabel6.Text = "Total Order"
        '
        'lblTotalNumberOfBidOrder
        '
        Me.lblTotalNumberOfBidOrder.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblTotalNumberOfBidOrder.AutoSize = True
        Me.lblTotalNumberOfBidOrder.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTotalNumberOfBidOrder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalNumberOfBidOrder.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTotalNumberOfBidOrder.Location = New System.Drawing.Point(140, 164)
        Me.lblTotalNumberOfBidOrder.Name = "lblTotalNumberOfBidOrder"
        Me.lblTotalNumberOfBidOrder.Size = New System.Drawing.Size(14, 13)
        Me.lblTotalNumberOfBidOrder.TabIndex = 0
        Me.lblTotalNumberOfBidOrder.Text = "0"
        Me.lblTotalNumberOfBidOrder.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnGrabBuy
        '
        Me.btnGrabBuy.ChangeBackGroundImageAtRunTime = False
        Me.btnGrabBuy.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnGrabBuy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnGrabBuy.Location = New System.Drawing.Point(200, 187)
        Me.btnGrabBuy.Name = "btnGrabBuy"
        Me.btnGrabBuy.OverrideForeColor = False
        Me.btnGrabBuy.Size = New System.Drawing.Size(88, 25)
        Me.btnGrabBuy.TabIndex = 2
        Me.btnGrabBuy.Text = "Grab"
        Me.btnGrabBuy.UseVisualStyleBackColor = True
        '
        'btnGrabAsk
        '
        Me.btnGrabAsk.ChangeBackGroundImageAtRunTime = False
        Me.btnGrabAsk.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnGrabAsk.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnGrabAsk.Location = New System.Drawing.Point(491, 187)
        Me.btnGrabAsk.Name = "btnGrabAsk"
        Me.btnGrabAsk.OverrideForeColor = False
        Me.btnGrabAsk.Size = New System.Drawing.Size(89, 25)
        Me.btnGrabAsk.TabIndex = 3
        Me.btnGrabAsk.Text = "Grab"
        Me.btnGrabAsk.UseVisualStyleBackColor = True
        '
        'ctlinheritedlistSellDepth
        '
        Me.ctlinheritedlistSellDepth.AllowColumnReorder = True
        Me.ctlinheritedlistSellDepth.AllowTextFileSaveOption = False
        Me.ctlinheritedlistSellDepth.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ctlinheritedlistSellDepth.AutoAdjustSize = False
        Me.ctlinheritedlistSellDepth.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ctlinheritedlistSellDepth.CheckBoxes = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.ctlinheritedlistSellDepth, 3)
        Me.ctlinheritedlistSellDepth.ControlIndex = CType(1, Short)
        Me.ctlinheritedlistSellDepth.DisableRightClick = False
        Me.ctlinheritedlistSellDepth.FetchNSaveToLDB = False
        Me.ctlinheritedlistSellDepth.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.ctlinheritedlistSellDepth.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlinheritedlistSellDepth.FullRowSelect = True
        Me.ctlinheritedlistSellDepth.GridLines = True
        Me.ctlinheritedlistSellDepth.HideSelection = False
        Me.ctlinheritedlistSellDepth.Location = New System.Drawing.Point(294, 31)
        Me.ctlinheritedlistSellDepth.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.ctlinheritedlistSellDepth.Name = "ctlinheritedlistSellDepth"
        Me.ctlinheritedlistSellDepth.RowIndexOfTotals = -1
        Me.ctlinheritedlistSellDepth.SaveCheckBoxColumn = False
        Me.ctlinheritedlistSellDepth.ScreenId = Nothing
        Me.ctlinheritedlistSellDepth.ShowGetColumnsWidth = False
        Me.ctlinheritedlistSellDepth.ShowSaveSettings = True
        Me.ctlinheritedlistSellDepth.ShowSaveToTextFile = True
        Me.ctlinheritedlistSellDepth.ShowSelectColumns = True
        Me.ctlinheritedlistSellDepth.Size = New System.Drawing.Size(288, 124)
        Me.ctlinheritedlistSellDepth.stopFlicker = False
        Me.ctlinheritedlistSellDepth.TabIndex = 1
        Me.ctlinheritedlistSellDepth.TabStop = False
        Me.ctlinheritedlistSellDepth.Title = ""
        Me.ctlinheritedlistSellDepth.TotalIncluded = False
        Me.ctlinheritedlistSellDepth.UseCompatibleStateImageBehavior = False
        Me.ctlinheritedlistSellDepth.View = System.Windows.Forms.View.Details
        '
        'lblToatalAskQty
        '
        Me.lblToatalAskQty.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblToatalAskQty.AutoSize = True
        Me.lblToatalAskQty.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblToatalAskQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblToatalAskQty.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblToatalAskQty.Location = New System.Drawing.Point(531, 164)
        Me.lblToatalAskQty.Name = "lblToatalAskQty"
        Me.lblToatalAskQty.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblToatalAskQty.Size = New System.Drawing.Size(14, 13)
        Me.lblToatalAskQty.TabIndex = 3
        Me.lblToatalAskQty.Text = "0"
        Me.lblToatalAskQty.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkDepthBuy
        '
        Me.chkDepthBuy.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkDepthBuy.AutoSize = True
        Me.chkDepthBuy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDepthBuy.Location = New System.Drawing.Point(6, 6)
        Me.chkDepthBuy.Name = "chkDepthBuy"
        Me.chkDepthBuy.Size = New System.Drawing.Size(80, 16)
        Me.chkDepthBuy.TabIndex = 0
        Me.chkDepthBuy.Text = "Select All"
        Me.chkDepthBuy.UseVisualStyleBackColor = True
        '
        'chkDepthsell
        '
        Me.chkDepthsell.AutoSize = True
        Me.chkDepthsell.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDepthsell.Location = New System.Drawing.Point(297, 6)
        Me.chkDepthsell.Name = "chkDepthsell"
        Me.chkDepthsell.Size = New System.Drawing.Size(80, 16)
        Me.chkDepthsell.TabIndex = 1
        Me.chkDepthsell.Text = "Select All"
        Me.chkDepthsell.UseVisualStyleBackColor = True
        '
        'CmpPanel2
        '
        Me.CmpPanel2.BackColor = System.Drawing.SystemColors.Control
        Me.CmpPanel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CmpPanel2.Controls.Add(Me.btnMBP)
        Me.CmpPanel2.Controls.Add(Me.btnView)
        Me.CmpPanel2.Controls.Add(Me.CmpLabel1)
        Me.CmpPanel2.Controls.Add(Me.cboScripCode)
        Me.CmpPanel2.Controls.Add(Me.txtSymbol)
        Me.CmpPanel2.Controls.Add(Me.CmpLabel15)
        Me.CmpPanel2.Controls.Add(Me.btnQuery)
        Me.CmpPanel2.Controls.Add(Me.txtmaxupperlimit)
        Me.CmpPanel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.CmpPanel2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpPanel2.Location = New System.Drawing.Point(9, 9)
        Me.CmpPanel2.Margin = New System.Windows.Forms.Padding(0)
        Me.CmpPanel2.Name = "CmpPanel2"
        Me.CmpPanel2.Size = New System.Drawing.Size(618, 29)
        Me.CmpPanel2.SkipBackColorOverride = False
        Me.CmpPanel2.SkipForeColorOverride = False
        Me.CmpPanel2.TabIndex = 0
        '
        'btnMBP
        '
        Me.btnMBP.ChangeBackGroundImageAtRunTime = False
        Me.btnMBP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMBP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnMBP.Location = New System.Drawing.Point(556, 0)
        Me.btnMBP.Name = "btnMBP"
        Me.btnMBP.OverrideForeColor = False
        Me.btnMBP.Size = New System.Drawing.Size(60, 29)
        Me.btnMBP.TabIndex = 7
        Me.btnMBP.Text = "MBP"
        Me.btnMBP.UseVisualStyleBackColor = True
        '
        'btnView
        '
        Me.btnView.ChangeBackGroundImageAtRunTime = False
        Me.btnView.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnView.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnView.Location = New System.Drawing.Point(495, 0)
        Me.btnView.Name = "btnView"
        Me.btnView.OverrideForeColor = False
        Me.btnView.Size = New System.Drawing.Size(60, 29)
        Me.btnView.TabIndex = 6
        Me.btnView.Text = "View"
        Me.btnView.UseVisualStyleBackColor = True
        '
        'cboScripCode
        '
        Me.cboScripCode.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cboScripCode.BackColor = System.Drawing.Color.White
        Me.cboScripCode.Choices = New String(-1) {}
        Me.cboScripCode.ChoiceswithBlank = New String(-1) {}
        Me.cboScripCode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboScripCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboScripCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboScripCode.FormattingEnabled = True
        Me.cboScripCode.IS_ReadOnly = False
        Me.cboScripCode.Items.AddRange(New Object() {"", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", ""})
        Me.cboScripCode.Location = New System.Drawing.Point(173, 3)
        Me.cboScripCode.MaxLength = 6
        Me.cboScripCode.Name = "cboScripCode"
        Me.cboScripCode.Size = New System.Drawing.Size(74, 21)
        Me.cboScripCode.TabIndex = 2
        '
        'txtSymbol
        '
        Me.txtSymbol.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtSymbol.BackColor = System.Drawing.Color.White
        Me.txtSymbol.Choices = New String(-1) {}
        Me.txtSymbol.ChoiceswithBlank = New String(-1) {}
        Me.txtSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSymbol.FormattingEnabled = True
        Me.txtSymbol.IS_ReadOnly = False
        Me.txtSymbol.Items.AddRange(New Object() {"", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", ""})
        Me.txtSymbol.Location = New System.Drawing.Point(57, 3)
        Me.txtSymbol.Name = "txtSymbol"
        Me.txtSymbol.Size = New System.Drawing.Size(114, 21)
        Me.txtSymbol.TabIndex = 1
        '
        'CmpLabel15
        '
        Me.CmpLabel15.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CmpLabel15.AutoSize = True
        Me.CmpLabel15.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel15.Location = New System.Drawing.Point(251, 7)
        Me.CmpLabel15.Margin = New System.Windows.Forms.Padding(0)
        Me.CmpLabel15.Name = "CmpLabel15"
        Me.CmpLabel15.Size = New System.Drawing.Size(94, 13)
        Me.CmpLabel15.TabIndex = 3
        Me.CmpLabel15.Text = "Upper Limit Qty"
        Me.CmpLabel15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnQuery
        '
        Me.btnQuery.ChangeBackGroundImageAtRunTime = False
        Me.btnQuery.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnQuery.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnQuery.Location = New System.Drawing.Point(434, 0)
        Me.btnQuery.Name = "btnQuery"
        Me.btnQuery.OverrideForeColor = False
        Me.btnQuery.Size = New System.Drawing.Size(60, 29)
        Me.btnQuery.TabIndex = 5
        Me.btnQuery.Text = "Query"
        Me.btnQuery.UseVisualStyleBackColor = True
        '
        'txtmaxupperlimit
        '
        Me.txtmaxupperlimit.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtmaxupperlimit.BackColor = System.Drawing.Color.White
        Me.txtmaxupperlimit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtmaxupperlimit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtmaxupperlimit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtmaxupperlimit.Location = New System.Drawing.Point(349, 4)
        Me.txtmaxupperlimit.Margin = New System.Windows.Forms.Padding(0)
        Me.txtmaxupperlimit.Name = "txtmaxupperlimit"
        Me.txtmaxupperlimit.Size = New System.Drawing.Size(82, 20)
        Me.txtmaxupperlimit.TabIndex = 4
        '
        'grpoddorder
        '
        Me.grpoddorder.BackColor = System.Drawing.SystemColors.Control
        Me.grpoddorder.Controls.Add(Me.TableLayoutPanel4)
        Me.grpoddorder.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpoddorder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpoddorder.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpoddorder.Location = New System.Drawing.Point(9, 46)
        Me.grpoddorder.Name = "grpoddorder"
        Me.grpoddorder.Size = New System.Drawing.Size(618, 75)
        Me.grpoddorder.SkipBackColorOverride = False
        Me.grpoddorder.SkipFontOverride = False
        Me.grpoddorder.SkipForeColorOverride = False
        Me.grpoddorder.TabIndex = 1
        Me.grpoddorder.TabStop = False
        Me.grpoddorder.Text = "Place Odd Lot Order"
        '
        'FrmOddLot
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(628, 426)
        Me.Controls.Add(Me.grpoddorder)
        Me.Controls.Add(Me.CmpGroupBox1)
        Me.Controls.Add(Me.CmpPanel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.IS_MWLinked = True
        Me.IS_OpenInTab = False
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(644, 460)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(644, 460)
        Me.MyText = "Grab Odd Lots"
        Me.Name = "FrmOddLot"
        Me.ShowInTaskbar = False
        Me.SkipBackColorOverride = True
        Me.SkipForeColorOverride = True
        Me.Text = "Grab Odd Lots"
        Me.Controls.SetChildIndex(Me.CmpPanel2, 0)
        Me.Controls.SetChildIndex(Me.CmpGroupBox1, 0)
        Me.Controls.SetChildIndex(Me.grpoddorder, 0)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.CmpGroupBox1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.CmpPanel2.ResumeLayout(False)
        Me.CmpPanel2.PerformLayout()
        Me.grpoddorder.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CmpLabel3 As System.Windows.Forms.Label
    Friend WithEvents CmpLabel2 As System.Windows.Forms.Label
    Friend WithEvents cboScripCode As GUI.AutoCompleteTextBox
    Friend WithEvents CmpLabel1 As System.Windows.Forms.Label
    Friend WithEvents txtSymbol As GUI.AutoCompleteTextBox
    Friend WithEvents ctlinheritedlistSellDepth As InheritedList.InheritedList
    Friend WithEvents ctlinheritedlistBuyDepth As InheritedList.InheritedList
    Friend WithEvents lblToatalAskQty As System.Windows.Forms.Label
    Friend WithEvents lblTotalNumberOfAskOrder As System.Windows.Forms.Label
    Friend WithEvents CmpLabel4 As System.Windows.Forms.Label
    Friend WithEvents lblTotalBidQty As System.Windows.Forms.Label
    Friend WithEvents CmpLabel6 As System.Windows.Forms.Label
    Friend WithEvents lblTotalNumberOfBidOrder As System.Windows.Forms.Label
    Friend WithEvents btnGrabBuy As GUI.cmpButton
    Friend WithEvents btnGrabAsk As GUI.cmpButton
    Friend WithEvents btnView As GUI.cmpButton
    Friend WithEvents btnQuery As GUI.cmpButton
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CmpLabel10 As System.Windows.Forms.Label
    Friend WithEvents CmpLabel11 As System.Windows.Forms.Label
    Friend WithEvents CmpLabel12 As System.Windows.Forms.Label
    Friend WithEvents CmpLabel13 As System.Windows.Forms.Label
    Friend WithEvents CmpLabel8 As System.Windows.Forms.Label
    Friend WithEvents CmpLabel7 As System.Windows.Forms.Label
    Friend WithEvents CmpLabel5 As System.Windows.Forms.Label
    Friend WithEvents txtNoOfSelectedorder As GUI.cmpTextbox
    Friend WithEvents txtTotalQtyForGrab As GUI.cmpTextbox
    Friend WithEvents ctlBackOfficeIdGrab As LoginBackOfficeIdControl.BackOffice
    Friend WithEvents CmpLabel9 As System.Windows.Forms.Label
    Friend WithEvents cboClientTypeGrab As GUI.cmpCombobox
    Friend WithEvents btnPlaceGrabOrder As GUI.cmpButton
    Friend WithEvents cboClientTypeOddLot As GUI.cmpCombobox
    Friend WithEvents ctlBackOfficeIdoddlot As LoginBackOfficeIdControl.BackOffice
    Friend WithEvents txtoddLotQty As GUI.cmpTextbox
    Friend WithEvents cboBuySell As GUI.cmpCombobox
    Friend WithEvents btnPlaceOddLotOrder As GUI.cmpButton
    Friend WithEvents txtOddlotPrice As GUI.cmpTextbox
    Friend WithEvents CmpLabel14 As System.Windows.Forms.Label
    Friend WithEvents CmpLabel15 As System.Windows.Forms.Label
    Friend WithEvents txtmaxupperlimit As GUI.cmpTextbox
    Friend WithEvents CmpGroupBox1 As GUI.cmpGroupBox
    Friend WithEvents CmpPanel2 As GUI.cmpPanel
    Friend WithEvents grpoddorder As GUI.cmpGroupBox
    Friend WithEvents chkDepthBuy As System.Windows.Forms.CheckBox
    Friend WithEvents chkDepthsell As System.Windows.Forms.CheckBox
    Friend WithEvents btnMBP As GUI.cmpButton
End Class
