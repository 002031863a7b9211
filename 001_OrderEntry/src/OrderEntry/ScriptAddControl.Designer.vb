Namespace OrderEntry
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ScriptAddControl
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.pnlExchange = New GUI.cmpPanel(Me.components)
        Me.cboExchange = New GUI.cmpCombobox(Me.components)
        Me.lblExchange = New GUI.cmpLabel(Me.components)
        Me.pnlMarket = New GUI.cmpPanel(Me.components)
        Me.cboMarket = New GUI.cmpCombobox(Me.components)
        Me.lblMarket = New GUI.cmpLabel(Me.components)
        Me.pnlSymbol = New GUI.cmpPanel(Me.components)
        Me.pnlVELROREN = New GUI.cmpPanel(Me.components)
        Me.cboRollOver = New GUI.cmpCombobox(Me.components)
        Me.lblRollOver = New GUI.cmpLabel(Me.components)
        Me.cboMCFMNF = New GUI.cmpCombobox(Me.components)
        Me.lblMCFMNF = New GUI.cmpLabel(Me.components)
        Me.txtSymbolNSE = New GUI.AutoCompleteTextBox
        Me.txtSymbol = New GUI.AutoCompleteTextBox
        Me.lblSymbol = New GUI.cmpLabel(Me.components)
        Me.pnlCompanyName = New GUI.cmpPanel(Me.components)
        Me.txtCompanyNSE = New GUI.AutoCompleteTextBox
        Me.txtCompanyName = New GUI.AutoCompleteTextBox
        Me.lblCompanyName = New GUI.cmpLabel(Me.components)
        Me.pnlSeries = New GUI.cmpPanel(Me.components)
        Me.lblSeries = New GUI.cmpLabel(Me.components)
        Me.txtSeries = New GUI.cmpTextbox(Me.components)
        Me.pnlSecuritySearch = New GUI.cmpPanel(Me.components)
        Me.btnSecuritySearch = New GUI.cmpButton(Me.components)
        Me.pnlContract = New GUI.cmpPanel(Me.components)
        Me.ctlContractSelector = New ContractSelector.ContractSelector
        Me.pnlContractSearch = New GUI.cmpPanel(Me.components)
        Me.btnContractSearch = New GUI.cmpButton(Me.components)
        Me.pnlRepoContract = New GUI.cmpPanel(Me.components)
        Me.ctlRepoContractSelector = New ContractSelector.REPOContractSelector
        Me.F4_WkThread_Symbol = New System.ComponentModel.BackgroundWorker
        Me.pnlExchange.SuspendLayout()
        Me.pnlMarket.SuspendLayout()
        Me.pnlSymbol.SuspendLayout()
        Me.pnlVELROREN.SuspendLayout()
        Me.pnlCompanyName.SuspendLayout()
        Me.pnlSeries.SuspendLayout()
        Me.pnlSecuritySearch.SuspendLayout()
        Me.pnlContract.SuspendLayout()
        Me.pnlContractSearch.SuspendLayout()
        Me.pnlRepoContract.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlExchange
        '
        Me.pnlExchange.BackColor = System.Drawing.SystemColors.Window
        Me.pnlExchange.Controls.Add(Me.cboExchange)
        Me.pnlExchange.Controls.Add(Me.lblExchange)
        Me.pnlExchange.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlExchange.Location = New System.Drawing.Point(0, 0)
        Me.pnlExchange.Name = "pnlExchange"
        Me.pnlExchange.Size = New System.Drawing.Size(122, 41)
        Me.pnlExchange.SkipBackColorOverride = False
        Me.pnlExchange.SkipForeColorOverride = False
        Me.pnlExchange.TabIndex = 0
        '
        'cboExchange
        '
        Me.cboExchange.BackColor = System.Drawing.Color.White
        Me.cboExchange.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboExchange.IS_ReadOnly = False
        Me.cboExchange.Location = New System.Drawing.Point(56, 7)
        Me.cboExchange.Name = "cboExchange"
        Me.cboExchange.Size = New System.Drawing.Size(64, 21)
        Me.cboExchange.TabIndex = 2
        '
        'lblExchange
        '
        Me.lblExchange.AutoSize = True
        Me.lblExchange.BackColor = System.Drawing.SystemColors.Window
        Me.lblExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExchange.Location = New System.Drawing.Point(0, 8)
        Me.lblExchange.Margin = New System.Windows.Forms.Padding(0)
        Me.lblExchange.Name = "lblExchange"
        Me.lblExchange.Size = New System.Drawing.Size(55, 13)
        Me.lblExchange.SkipBackColorOverride = False
        Me.lblExchange.SkipFontOverride = False
        Me.lblExchange.SkipForeColorOverride = False
        Me.lblExchange.TabIndex = 0
        Me.lblExchange.Text = "Exchange"
        Me.lblExchange.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlMarket
        '
        Me.pnlMarket.BackColor = System.Drawing.SystemColors.Window
        Me.pnlMarket.Controls.Add(Me.cboMarket)
        Me.pnlMarket.Controls.Add(Me.lblMarket)
        Me.pnlMarket.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlMarket.Location = New System.Drawing.Point(122, 0)
        Me.pnlMarket.Name = "pnlMarket"
        Me.pnlMarket.Size = New System.Drawing.Size(122, 41)
        Me.pnlMarket.SkipBackColorOverride = False
        Me.pnlMarket.SkipForeColorOverride = False
        Me.pnlMarket.TabIndex = 2
        '
        'cboMarket
        '
        Me.cboMarket.BackColor = System.Drawing.Color.White
        Me.cboMarket.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMarket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboMarket.IS_ReadOnly = False
        Me.cboMarket.Location = New System.Drawing.Point(39, 7)
        Me.cboMarket.Name = "cboMarket"
        Me.cboMarket.Size = New System.Drawing.Size(80, 21)
        Me.cboMarket.TabIndex = 3
        '
        'lblMarket
        '
        Me.lblMarket.AutoSize = True
        Me.lblMarket.BackColor = System.Drawing.SystemColors.Window
        Me.lblMarket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMarket.Location = New System.Drawing.Point(0, 10)
        Me.lblMarket.Name = "lblMarket"
        Me.lblMarket.Size = New System.Drawing.Size(40, 13)
        Me.lblMarket.SkipBackColorOverride = False
        Me.lblMarket.SkipFontOverride = False
        Me.lblMarket.SkipForeColorOverride = False
        Me.lblMarket.TabIndex = 0
        Me.lblMarket.Text = "Market"
        Me.lblMarket.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlSymbol
        '
        Me.pnlSymbol.BackColor = System.Drawing.SystemColors.Window
        Me.pnlSymbol.Controls.Add(Me.pnlVELROREN)
        Me.pnlSymbol.Controls.Add(Me.txtSymbolNSE)
        Me.pnlSymbol.Controls.Add(Me.txtSymbol)
        Me.pnlSymbol.Controls.Add(Me.lblSymbol)
        Me.pnlSymbol.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSymbol.Location = New System.Drawing.Point(244, 0)
        Me.pnlSymbol.Name = "pnlSymbol"
        Me.pnlSymbol.Size = New System.Drawing.Size(243, 41)
        Me.pnlSymbol.SkipBackColorOverride = False
        Me.pnlSymbol.SkipForeColorOverride = False
        Me.pnlSymbol.TabIndex = 3
        Me.pnlSymbol.Visible = False
        '
        'pnlVELROREN
        '
        Me.pnlVELROREN.BackColor = System.Drawing.SystemColors.Window
        Me.pnlVELROREN.Controls.Add(Me.cboRollOver)
        Me.pnlVELROREN.Controls.Add(Me.lblRollOver)
        Me.pnlVELROREN.Controls.Add(Me.cboMCFMNF)
        Me.pnlVELROREN.Controls.Add(Me.lblMCFMNF)
        Me.pnlVELROREN.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlVELROREN.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlVELROREN.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlVELROREN.Location = New System.Drawing.Point(0, 0)
        Me.pnlVELROREN.Name = "pnlVELROREN"
        Me.pnlVELROREN.Size = New System.Drawing.Size(242, 41)
        Me.pnlVELROREN.SkipBackColorOverride = False
        Me.pnlVELROREN.SkipForeColorOverride = False
        Me.pnlVELROREN.TabIndex = 6
        Me.pnlVELROREN.Visible = False
        '
        'cboRollOver
        '
        Me.cboRollOver.BackColor = System.Drawing.Color.White
        Me.cboRollOver.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRollOver.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboRollOver.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboRollOver.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboRollOver.IS_ReadOnly = False
        Me.cboRollOver.Location = New System.Drawing.Point(149, 9)
        Me.cboRollOver.Name = "cboRollOver"
        Me.cboRollOver.Size = New System.Drawing.Size(89, 21)
        Me.cboRollOver.TabIndex = 6
        '
        'lblRollOver
        '
        Me.lblRollOver.AutoSize = True
        Me.lblRollOver.BackColor = System.Drawing.SystemColors.Window
        Me.lblRollOver.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblRollOver.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblRollOver.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRollOver.Location = New System.Drawing.Point(103, 13)
        Me.lblRollOver.Name = "lblRollOver"
        Me.lblRollOver.Size = New System.Drawing.Size(48, 13)
        Me.lblRollOver.SkipBackColorOverride = False
        Me.lblRollOver.SkipFontOverride = False
        Me.lblRollOver.SkipForeColorOverride = False
        Me.lblRollOver.TabIndex = 5
        Me.lblRollOver.Text = "RollOver"
        Me.lblRollOver.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboMCFMNF
        '
        Me.cboMCFMNF.BackColor = System.Drawing.Color.White
        Me.cboMCFMNF.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMCFMNF.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboMCFMNF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboMCFMNF.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboMCFMNF.IS_ReadOnly = False
        Me.cboMCFMNF.Location = New System.Drawing.Point(58, 9)
        Me.cboMCFMNF.Name = "cboMCFMNF"
        Me.cboMCFMNF.Size = New System.Drawing.Size(45, 21)
        Me.cboMCFMNF.TabIndex = 4
        '
        'lblMCFMNF
        '
        Me.lblMCFMNF.AutoSize = True
        Me.lblMCFMNF.BackColor = System.Drawing.SystemColors.Window
        Me.lblMCFMNF.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMCFMNF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMCFMNF.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMCFMNF.Location = New System.Drawing.Point(1, 12)
        Me.lblMCFMNF.Name = "lblMCFMNF"
        Me.lblMCFMNF.Size = New System.Drawing.Size(57, 13)
        Me.lblMCFMNF.SkipBackColorOverride = False
        Me.lblMCFMNF.SkipFontOverride = False
        Me.lblMCFMNF.SkipForeColorOverride = False
        Me.lblMCFMNF.TabIndex = 1
        Me.lblMCFMNF.Text = "MCF/MNF"
        Me.lblMCFMNF.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSymbolNSE
        '
        Me.txtSymbolNSE.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtSymbolNSE.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.txtSymbolNSE.BackColor = System.Drawing.Color.White
        Me.txtSymbolNSE.Choices = New String(-1) {}
        Me.txtSymbolNSE.ChoiceswithBlank = New String(-1) {}
        Me.txtSymbolNSE.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtSymbolNSE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSymbolNSE.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSymbolNSE.IS_ReadOnly = False
        Me.txtSymbolNSE.Items.AddRange(New Object() {"", "", "", "", "", "", _
                                                      "", "", "", "", "", "", _
                                                      "", "", "", "", "", ""})
        Me.txtSymbolNSE.Location = New System.Drawing.Point(38, 8)
        Me.txtSymbolNSE.Name = "txtSymbolNSE"
        Me.txtSymbolNSE.Size = New System.Drawing.Size(198, 21)
        Me.txtSymbolNSE.TabIndex = 1
        '
        'txtSymbol
        '
        Me.txtSymbol.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtSymbol.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.txtSymbol.BackColor = System.Drawing.Color.White
        Me.txtSymbol.Choices = New String(-1) {}
        Me.txtSymbol.ChoiceswithBlank = New String(-1) {}
        Me.txtSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSymbol.IS_ReadOnly = False
        Me.txtSymbol.Items.AddRange(New Object() {"", "", "", "", "", "", _
                                                   "", "", "", "", "", "", _
                                                   "", "", "", "", ""})
        Me.txtSymbol.Location = New System.Drawing.Point(46, 8)
        Me.txtSymbol.Name = "txtSymbol"
        Me.txtSymbol.Size = New System.Drawing.Size(190, 21)
        Me.txtSymbol.TabIndex = 0
        '
        'lblSymbol
        '
        Me.lblSymbol.AutoSize = True
        Me.lblSymbol.BackColor = System.Drawing.SystemColors.Window
        Me.lblSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSymbol.Location = New System.Drawing.Point(-1, 9)
        Me.lblSymbol.Name = "lblSymbol"
        Me.lblSymbol.Size = New System.Drawing.Size(41, 13)
        Me.lblSymbol.SkipBackColorOverride = False
        Me.lblSymbol.SkipFontOverride = False
        Me.lblSymbol.SkipForeColorOverride = False
        Me.lblSymbol.TabIndex = 0
        Me.lblSymbol.Text = "Symbol"
        Me.lblSymbol.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlCompanyName
        '
        Me.pnlCompanyName.BackColor = System.Drawing.SystemColors.Window
        Me.pnlCompanyName.Controls.Add(Me.txtCompanyNSE)
        Me.pnlCompanyName.Controls.Add(Me.txtCompanyName)
        Me.pnlCompanyName.Controls.Add(Me.lblCompanyName)
        Me.pnlCompanyName.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlCompanyName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlCompanyName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlCompanyName.Location = New System.Drawing.Point(487, 0)
        Me.pnlCompanyName.Name = "pnlCompanyName"
        Me.pnlCompanyName.Size = New System.Drawing.Size(251, 41)
        Me.pnlCompanyName.SkipBackColorOverride = False
        Me.pnlCompanyName.SkipForeColorOverride = False
        Me.pnlCompanyName.TabIndex = 4
        Me.pnlCompanyName.Visible = False
        '
        'txtCompanyNSE
        '
        Me.txtCompanyNSE.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtCompanyNSE.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.txtCompanyNSE.BackColor = System.Drawing.Color.White
        Me.txtCompanyNSE.Choices = New String(-1) {}
        Me.txtCompanyNSE.ChoiceswithBlank = New String(-1) {}
        Me.txtCompanyNSE.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtCompanyNSE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtCompanyNSE.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCompanyNSE.IS_ReadOnly = False
        Me.txtCompanyNSE.Items.AddRange(New Object() {"", "", "", "", "", "", _
                                                       "", "", "", "", "", "", _
                                                       "", "", "", "", "", ""})
        Me.txtCompanyNSE.Location = New System.Drawing.Point(47, 7)
        Me.txtCompanyNSE.Name = "txtCompanyNSE"
        Me.txtCompanyNSE.Size = New System.Drawing.Size(203, 21)
        Me.txtCompanyNSE.TabIndex = 1
        '
        'txtCompanyName
        '
        Me.txtCompanyName.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtCompanyName.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.txtCompanyName.BackColor = System.Drawing.Color.White
        Me.txtCompanyName.Choices = New String(-1) {}
        Me.txtCompanyName.ChoiceswithBlank = New String(-1) {}
        Me.txtCompanyName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtCompanyName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtCompanyName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCompanyName.IS_ReadOnly = False
        Me.txtCompanyName.Items.AddRange(New Object() {"", "", "", "", "", "", _
                                                        "", "", "", "", "", "", _
                                                        "", "", "", "", ""})
        Me.txtCompanyName.Location = New System.Drawing.Point(54, 7)
        Me.txtCompanyName.Name = "txtCompanyName"
        Me.txtCompanyName.Size = New System.Drawing.Size(196, 21)
        Me.txtCompanyName.TabIndex = 0
        '
        'lblCompanyName
        '
        Me.lblCompanyName.AutoSize = True
        Me.lblCompanyName.BackColor = System.Drawing.SystemColors.Window
        Me.lblCompanyName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCompanyName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblCompanyName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCompanyName.Location = New System.Drawing.Point(-1, 8)
        Me.lblCompanyName.Name = "lblCompanyName"
        Me.lblCompanyName.Size = New System.Drawing.Size(51, 13)
        Me.lblCompanyName.SkipBackColorOverride = False
        Me.lblCompanyName.SkipFontOverride = False
        Me.lblCompanyName.SkipForeColorOverride = False
        Me.lblCompanyName.TabIndex = 0
        Me.lblCompanyName.Text = "Company"
        Me.lblCompanyName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlSeries
        '
        Me.pnlSeries.BackColor = System.Drawing.SystemColors.Window
        Me.pnlSeries.Controls.Add(Me.lblSeries)
        Me.pnlSeries.Controls.Add(Me.txtSeries)
        Me.pnlSeries.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlSeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSeries.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSeries.Location = New System.Drawing.Point(738, 0)
        Me.pnlSeries.Name = "pnlSeries"
        Me.pnlSeries.Size = New System.Drawing.Size(81, 41)
        Me.pnlSeries.SkipBackColorOverride = False
        Me.pnlSeries.SkipForeColorOverride = False
        Me.pnlSeries.TabIndex = 5
        '
        'lblSeries
        '
        Me.lblSeries.AutoSize = True
        Me.lblSeries.BackColor = System.Drawing.SystemColors.Window
        Me.lblSeries.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSeries.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSeries.Location = New System.Drawing.Point(1, 10)
        Me.lblSeries.Name = "lblSeries"
        Me.lblSeries.Size = New System.Drawing.Size(36, 13)
        Me.lblSeries.SkipBackColorOverride = False
        Me.lblSeries.SkipFontOverride = False
        Me.lblSeries.SkipForeColorOverride = False
        Me.lblSeries.TabIndex = 0
        Me.lblSeries.Text = "Series"
        Me.lblSeries.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSeries
        '
        Me.txtSeries.BackColor = System.Drawing.Color.White
        Me.txtSeries.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSeries.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtSeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSeries.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSeries.Location = New System.Drawing.Point(38, 9)
        Me.txtSeries.Name = "txtSeries"
        Me.txtSeries.Size = New System.Drawing.Size(40, 20)
        Me.txtSeries.TabIndex = 4
        '
        'pnlSecuritySearch
        '
        Me.pnlSecuritySearch.BackColor = System.Drawing.SystemColors.Window
        Me.pnlSecuritySearch.Controls.Add(Me.btnSecuritySearch)
        Me.pnlSecuritySearch.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlSecuritySearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSecuritySearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSecuritySearch.Location = New System.Drawing.Point(819, 0)
        Me.pnlSecuritySearch.Name = "pnlSecuritySearch"
        Me.pnlSecuritySearch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlSecuritySearch.Size = New System.Drawing.Size(58, 41)
        Me.pnlSecuritySearch.SkipBackColorOverride = False
        Me.pnlSecuritySearch.SkipForeColorOverride = False
        Me.pnlSecuritySearch.TabIndex = 9
        Me.pnlSecuritySearch.Visible = False
        '
        'btnSecuritySearch
        '
        Me.btnSecuritySearch.ChangeBackGroundImageAtRunTime = False
        Me.btnSecuritySearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSecuritySearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSecuritySearch.Location = New System.Drawing.Point(2, 4)
        Me.btnSecuritySearch.Name = "btnSecuritySearch"
        Me.btnSecuritySearch.OverrideForeColor = False
        Me.btnSecuritySearch.Size = New System.Drawing.Size(53, 32)
        Me.btnSecuritySearch.TabIndex = 1
        Me.btnSecuritySearch.Text = "Detail Search"
        '
        'pnlContract
        '
        Me.pnlContract.AutoSize = True
        Me.pnlContract.BackColor = System.Drawing.SystemColors.Window
        Me.pnlContract.Controls.Add(Me.ctlContractSelector)
        Me.pnlContract.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlContract.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlContract.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlContract.Location = New System.Drawing.Point(877, 0)
        Me.pnlContract.Name = "pnlContract"
        Me.pnlContract.Size = New System.Drawing.Size(687, 41)
        Me.pnlContract.SkipBackColorOverride = False
        Me.pnlContract.SkipForeColorOverride = False
        Me.pnlContract.TabIndex = 10
        '
        'ctlContractSelector
        '
        Me.ctlContractSelector.BackColor = System.Drawing.SystemColors.Window
        Me.ctlContractSelector.ChangeStrikeNOptionOnExpiryDate = "True"
        Me.ctlContractSelector.ContractSelectorResize = True
        Me.ctlContractSelector.CurrentToken = 0
        Me.ctlContractSelector.DisplayStrikePrice = "-1"
        Me.ctlContractSelector.ExpiryDate = ""
        Me.ctlContractSelector.ExpiryDates = Nothing
        Me.ctlContractSelector.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlContractSelector.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlContractSelector.InstrumentName = ""
        Me.ctlContractSelector.InstrumentNames = Nothing
        Me.ctlContractSelector.IsBlankExpiryAllow = False
        Me.ctlContractSelector.Location = New System.Drawing.Point(0, 5)
        Me.ctlContractSelector.MakeLablesBold = False
        Me.ctlContractSelector.MCFMNF = ""
        Me.ctlContractSelector.Name = "ctlContractSelector"
        Me.ctlContractSelector.OptionType = ""
        Me.ctlContractSelector.RollOver = ""
        Me.ctlContractSelector.SelectFirstExpiryDate = False
        Me.ctlContractSelector.ShowExpiryDate = True
        Me.ctlContractSelector.ShowInstrumentName = True
        Me.ctlContractSelector.ShowMultipleStrikePrice = False
        Me.ctlContractSelector.ShowNameInSymbol = False
        Me.ctlContractSelector.ShowOptionType = True
        Me.ctlContractSelector.ShowStrikePrice = True
        Me.ctlContractSelector.ShowSymbol = True
        Me.ctlContractSelector.Size = New System.Drawing.Size(690, 30)
        Me.ctlContractSelector.SkipOverride = False
        Me.ctlContractSelector.StrikePrices = Nothing
        Me.ctlContractSelector.Symbol = ""
        Me.ctlContractSelector.TabIndex = 2
        '
        'pnlContractSearch
        '
        Me.pnlContractSearch.BackColor = System.Drawing.SystemColors.Window
        Me.pnlContractSearch.Controls.Add(Me.btnContractSearch)
        Me.pnlContractSearch.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlContractSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlContractSearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlContractSearch.Location = New System.Drawing.Point(1564, 0)
        Me.pnlContractSearch.Name = "pnlContractSearch"
        Me.pnlContractSearch.Size = New System.Drawing.Size(52, 41)
        Me.pnlContractSearch.SkipBackColorOverride = False
        Me.pnlContractSearch.SkipForeColorOverride = False
        Me.pnlContractSearch.TabIndex = 11
        '
        'btnContractSearch
        '
        Me.btnContractSearch.ChangeBackGroundImageAtRunTime = False
        Me.btnContractSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnContractSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnContractSearch.Location = New System.Drawing.Point(3, 4)
        Me.btnContractSearch.Name = "btnContractSearch"
        Me.btnContractSearch.OverrideForeColor = False
        Me.btnContractSearch.Size = New System.Drawing.Size(48, 32)
        Me.btnContractSearch.TabIndex = 0
        Me.btnContractSearch.Text = "Detail Search"
        '
        'pnlRepoContract
        '
        Me.pnlRepoContract.AutoSize = True
        Me.pnlRepoContract.BackColor = System.Drawing.SystemColors.Window
        Me.pnlRepoContract.Controls.Add(Me.ctlRepoContractSelector)
        Me.pnlRepoContract.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlRepoContract.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlRepoContract.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlRepoContract.Location = New System.Drawing.Point(1620, 0)
        Me.pnlRepoContract.Name = "pnlRepoContract"
        Me.pnlRepoContract.Size = New System.Drawing.Size(718, 41)
        Me.pnlRepoContract.SkipBackColorOverride = False
        Me.pnlRepoContract.SkipForeColorOverride = False
        Me.pnlRepoContract.TabIndex = 12
        Me.pnlRepoContract.Visible = False
        '
        'ctlRepoContractSelector
        '
        Me.ctlRepoContractSelector.AutoSize = True
        Me.ctlRepoContractSelector.BackColor = System.Drawing.SystemColors.Window
        Me.ctlRepoContractSelector.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlRepoContractSelector.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlRepoContractSelector.Location = New System.Drawing.Point(0, 0)
        Me.ctlRepoContractSelector.MaturityDate = ""
        Me.ctlRepoContractSelector.MinimumSize = New System.Drawing.Size(715, 25)
        Me.ctlRepoContractSelector.Name = "ctlRepoContractSelector"
        Me.ctlRepoContractSelector.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.ctlRepoContractSelector.RepoTenure = ""
        Me.ctlRepoContractSelector.RepoType = ""
        Me.ctlRepoContractSelector.SecurityType = ""
        Me.ctlRepoContractSelector.SettlementType = ""
        Me.ctlRepoContractSelector.Size = New System.Drawing.Size(715, 40)
        Me.ctlRepoContractSelector.SkipOverride = False
        Me.ctlRepoContractSelector.Symbol = ""
        Me.ctlRepoContractSelector.TabIndex = 3
        '
        'ScriptAddControl
        '
        Me.Controls.Add(Me.pnlRepoContract)
        Me.Controls.Add(Me.pnlContractSearch)
        Me.Controls.Add(Me.pnlContract)
        Me.Controls.Add(Me.pnlSecuritySearch)
        Me.Controls.Add(Me.pnlSeries)
        Me.Controls.Add(Me.pnlCompanyName)
        Me.Controls.Add(Me.pnlSymbol)
        Me.Controls.Add(Me.pnlMarket)
        Me.Controls.Add(Me.pnlExchange)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Name = "ScriptAddControl"
        Me.Size = New System.Drawing.Size(1000, 41)
        Me.pnlExchange.ResumeLayout(False)
        Me.pnlExchange.PerformLayout()
        Me.pnlMarket.ResumeLayout(False)
        Me.pnlMarket.PerformLayout()
        Me.pnlSymbol.ResumeLayout(False)
        Me.pnlSymbol.PerformLayout()
        Me.pnlVELROREN.ResumeLayout(False)
        Me.pnlVELROREN.PerformLayout()
        Me.pnlCompanyName.ResumeLayout(False)
        Me.pnlCompanyName.PerformLayout()
        Me.pnlSeries.ResumeLayout(False)
        Me.pnlSeries.PerformLayout()
        Me.pnlSecuritySearch.ResumeLayout(False)
        Me.pnlContract.ResumeLayout(False)
        Me.pnlContractSearch.ResumeLayout(False)
        Me.pnlRepoContract.ResumeLayout(False)
        Me.pnlRepoContract.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pnlExchange As GUI.cmpPanel
    Friend WithEvents pnlMarket As GUI.cmpPanel
    Friend WithEvents cboExchange As GUI.cmpCombobox
    Friend WithEvents cboMarket As GUI.cmpCombobox
    Friend WithEvents lblMarket As GUI.cmpLabel
    Friend WithEvents lblExchange As GUI.cmpLabel
    Friend WithEvents pnlSymbol As GUI.cmpPanel
    Friend WithEvents txtSymbol As GUI.AutoCompleteTextBox
    Friend WithEvents lblSymbol As GUI.cmpLabel
    Friend WithEvents pnlCompanyName As GUI.cmpPanel
    Friend WithEvents txtCompanyName As GUI.AutoCompleteTextBox
    Friend WithEvents lblCompanyName As GUI.cmpLabel
    Friend WithEvents pnlSeries As GUI.cmpPanel
    Friend WithEvents lblSeries As GUI.cmpLabel
    Friend WithEvents txtSeries As GUI.cmpTextbox
    Friend WithEvents pnlSecuritySearch As GUI.cmpPanel
    Friend WithEvents btnSecuritySearch As GUI.cmpButton
    Friend WithEvents pnlContract As GUI.cmpPanel
    Friend WithEvents pnlContractSearch As GUI.cmpPanel
    Friend WithEvents ctlContractSelector As ContractSelector.ContractSelector
    Friend WithEvents txtSymbolNSE As GUI.AutoCompleteTextBox
    Friend WithEvents txtCompanyNSE As GUI.AutoCompleteTextBox
    Friend WithEvents pnlVELROREN As GUI.cmpPanel
    Friend WithEvents cboRollOver As GUI.cmpCombobox
    Friend WithEvents lblRollOver As GUI.cmpLabel
    Friend WithEvents cboMCFMNF As GUI.cmpCombobox
    Friend WithEvents lblMCFMNF As GUI.cmpLabel
    Friend WithEvents ctlRepoContractSelector As ContractSelector.REPOContractSelector
    Friend WithEvents pnlRepoContract As GUI.cmpPanel
    Friend WithEvents F4_WkThread_Symbol As System.ComponentModel.BackgroundWorker
    Friend WithEvents btnContractSearch As GUI.cmpButton

End Class
End Namespace
