<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmContractMCX
    Inherits GUI.cmpForm

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer
    Friend WithEvents pnlFindContract As GUI.cmpPanel
    Friend WithEvents pnlFind As GUI.cmpPanel
    Friend WithEvents lblSymbol As GUI.cmpLabel
    Friend WithEvents txtSymbol As GUI.AutoCompleteTextBox
    Friend WithEvents lblInstrument As GUI.cmpLabel
    Friend WithEvents txtInstrumentName As GUI.cmpTextbox
    Friend WithEvents lblExpiryDate As GUI.cmpLabel
    Friend WithEvents ctlExpiryDate As ExpiryDateControl.ExpiryDateControl
    Friend WithEvents lblOptionType As GUI.cmpLabel
    Friend WithEvents txtOptionType As GUI.cmpTextbox
    Friend WithEvents lblToken As GUI.cmpLabel
    Friend WithEvents txtToken As GUI.cmpTextbox
    Friend WithEvents btnFind As GUI.cmpButton
    Friend WithEvents btnClearAll As GUI.cmpButton
    Friend WithEvents btnGetSelectedContract As GUI.cmpButton
    Friend WithEvents splContract As System.Windows.Forms.Splitter
    Friend WithEvents lstContract As System.Windows.Forms.ListView
    Friend WithEvents pnlAllControls As GUI.cmpPanel
    Friend WithEvents tabContract As GUI.cmpTabControl
    Friend WithEvents tapMCXContract As GUI.cmpTabPage
    Friend WithEvents lvwDetails As System.Windows.Forms.ListView

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.pnlFindContract = New GUI.cmpPanel(Me.components)
        Me.pnlFind = New GUI.cmpPanel(Me.components)
        Me.lblSymbol = New GUI.cmpLabel(Me.components)
        Me.txtSymbol = New GUI.AutoCompleteTextBox
        Me.lblInstrument = New GUI.cmpLabel(Me.components)
        Me.txtInstrumentName = New GUI.cmpTextbox(Me.components)
        Me.lblExpiryDate = New GUI.cmpLabel(Me.components)
        Me.ctlExpiryDate = New ExpiryDateControl.ExpiryDateControl
        Me.lblOptionType = New GUI.cmpLabel(Me.components)
        Me.txtOptionType = New GUI.cmpTextbox(Me.components)
        Me.lblToken = New GUI.cmpLabel(Me.components)
        Me.txtToken = New GUI.cmpTextbox(Me.components)
        Me.btnFind = New GUI.cmpButton(Me.components)
        Me.btnClearAll = New GUI.cmpButton(Me.components)
        Me.btnGetSelectedContract = New GUI.cmpButton(Me.components)
        Me.splContract = New System.Windows.Forms.Splitter
        Me.lstContract = New System.Windows.Forms.ListView
        Me.pnlAllControls = New GUI.cmpPanel(Me.components)
        Me.tabContract = New GUI.cmpTabControl(Me.components)
        Me.tapMCXContract = New GUI.cmpTabPage(Me.components)
        Me.lvwDetails = New System.Windows.Forms.ListView
        Me.pnlFindContract.SuspendLayout()
        Me.pnlFind.SuspendLayout()
        Me.pnlAllControls.SuspendLayout()
        Me.tabContract.SuspendLayout()
        Me.tapMCXContract.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlFind: the search fields
        '
        Me.lblSymbol.AutoSize = True
        Me.lblSymbol.Location = New System.Drawing.Point(8, 11)
        Me.lblSymbol.Name = "lblSymbol"
        Me.lblSymbol.Text = "Symbol"
        Me.txtSymbol.Location = New System.Drawing.Point(96, 8)
        Me.txtSymbol.Name = "txtSymbol"
        Me.txtSymbol.Size = New System.Drawing.Size(140, 21)
        Me.txtSymbol.TabIndex = 0
        Me.lblInstrument.AutoSize = True
        Me.lblInstrument.Location = New System.Drawing.Point(8, 37)
        Me.lblInstrument.Name = "lblInstrument"
        Me.lblInstrument.Text = "Instrument"
        Me.txtInstrumentName.Location = New System.Drawing.Point(96, 34)
        Me.txtInstrumentName.Name = "txtInstrumentName"
        Me.txtInstrumentName.Size = New System.Drawing.Size(140, 20)
        Me.txtInstrumentName.TabIndex = 1
        Me.lblExpiryDate.AutoSize = True
        Me.lblExpiryDate.Location = New System.Drawing.Point(8, 63)
        Me.lblExpiryDate.Name = "lblExpiryDate"
        Me.lblExpiryDate.Text = "Expiry Date"
        Me.ctlExpiryDate.Location = New System.Drawing.Point(96, 60)
        Me.ctlExpiryDate.Name = "ctlExpiryDate"
        Me.ctlExpiryDate.Size = New System.Drawing.Size(140, 21)
        Me.ctlExpiryDate.TabIndex = 2
        Me.lblOptionType.AutoSize = True
        Me.lblOptionType.Location = New System.Drawing.Point(8, 89)
        Me.lblOptionType.Name = "lblOptionType"
        Me.lblOptionType.Text = "Option Type"
        Me.txtOptionType.Location = New System.Drawing.Point(96, 86)
        Me.txtOptionType.Name = "txtOptionType"
        Me.txtOptionType.Size = New System.Drawing.Size(140, 20)
        Me.txtOptionType.TabIndex = 3
        Me.lblToken.AutoSize = True
        Me.lblToken.Location = New System.Drawing.Point(8, 115)
        Me.lblToken.Name = "lblToken"
        Me.lblToken.Text = "Token"
        Me.txtToken.Location = New System.Drawing.Point(96, 112)
        Me.txtToken.Name = "txtToken"
        Me.txtToken.Size = New System.Drawing.Size(140, 20)
        Me.txtToken.TabIndex = 4
        Me.btnFind.Location = New System.Drawing.Point(8, 140)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.Size = New System.Drawing.Size(72, 24)
        Me.btnFind.TabIndex = 5
        Me.btnFind.Text = "&Find"
        Me.btnClearAll.Location = New System.Drawing.Point(86, 140)
        Me.btnClearAll.Name = "btnClearAll"
        Me.btnClearAll.Size = New System.Drawing.Size(72, 24)
        Me.btnClearAll.TabIndex = 6
        Me.btnClearAll.Text = "&Clear"
        Me.btnGetSelectedContract.Location = New System.Drawing.Point(164, 140)
        Me.btnGetSelectedContract.Name = "btnGetSelectedContract"
        Me.btnGetSelectedContract.Size = New System.Drawing.Size(72, 24)
        Me.btnGetSelectedContract.TabIndex = 7
        Me.btnGetSelectedContract.Text = "&Details"
        Me.pnlFind.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblSymbol, Me.txtSymbol, Me.lblInstrument, Me.txtInstrumentName, Me.lblExpiryDate, Me.ctlExpiryDate, _
                                     Me.lblOptionType, Me.txtOptionType, Me.lblToken, Me.txtToken, Me.btnFind, Me.btnClearAll, Me.btnGetSelectedContract})
        Me.pnlFind.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlFind.Name = "pnlFind"
        Me.pnlFind.Size = New System.Drawing.Size(245, 172)
        '
        'lstContract: the contracts found
        '
        Me.lstContract.Columns.Add("Token", 60, HorizontalAlignment.Left)
        Me.lstContract.Columns.Add("Instrument", 70, HorizontalAlignment.Left)
        Me.lstContract.Columns.Add("Symbol", 80, HorizontalAlignment.Left)
        Me.lstContract.Columns.Add("Expiry Date", 80, HorizontalAlignment.Left)
        Me.lstContract.Columns.Add("Strike Price", 70, HorizontalAlignment.Right)
        Me.lstContract.Columns.Add("Option Type", 50, HorizontalAlignment.Center)
        Me.lstContract.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstContract.FullRowSelect = True
        Me.lstContract.HideSelection = False
        Me.lstContract.MultiSelect = False
        Me.lstContract.Name = "lstContract"
        Me.lstContract.TabIndex = 8
        Me.lstContract.View = System.Windows.Forms.View.Details
        Me.splContract.Dock = System.Windows.Forms.DockStyle.Top
        Me.splContract.Name = "splContract"
        Me.pnlFindContract.Controls.Add(Me.lstContract)
        Me.pnlFindContract.Controls.Add(Me.splContract)
        Me.pnlFindContract.Controls.Add(Me.pnlFind)
        Me.pnlFindContract.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlFindContract.Name = "pnlFindContract"
        Me.pnlFindContract.Size = New System.Drawing.Size(245, 480)
        '
        'lvwDetails: the picked contract's fields
        '
        Me.lvwDetails.Columns.Add("Field", 160, HorizontalAlignment.Left)
        Me.lvwDetails.Columns.Add("Value", 220, HorizontalAlignment.Left)
        Me.lvwDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwDetails.FullRowSelect = True
        Me.lvwDetails.Name = "lvwDetails"
        Me.lvwDetails.View = System.Windows.Forms.View.Details
        Me.tapMCXContract.Controls.Add(Me.lvwDetails)
        Me.tapMCXContract.Name = "tapMCXContract"
        Me.tapMCXContract.Text = "MCX Contract"
        Me.tabContract.Controls.Add(Me.tapMCXContract)
        Me.tabContract.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabContract.Name = "tabContract"
        Me.pnlAllControls.Controls.Add(Me.tabContract)
        Me.pnlAllControls.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlAllControls.Name = "pnlAllControls"
        '
        'frmContractMCX
        '
        Me.ClientSize = New System.Drawing.Size(700, 480)
        Me.Controls.Add(Me.pnlAllControls)
        Me.Controls.Add(Me.pnlFindContract)
        Me.MyText = "MCX Contract"
        Me.Name = "frmContractMCX"
        Me.Text = "MCX Contract"
        Me.tapMCXContract.ResumeLayout(False)
        Me.tabContract.ResumeLayout(False)
        Me.pnlAllControls.ResumeLayout(False)
        Me.pnlFind.ResumeLayout(False)
        Me.pnlFind.PerformLayout()
        Me.pnlFindContract.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

End Class
