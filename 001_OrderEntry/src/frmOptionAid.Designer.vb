Partial Class frmOptionAid
    Inherits GUI.cmpForm

    Friend WithEvents tbpMain As GUI.cmpTabControl
    Friend WithEvents TabPage1 As GUI.cmpTabPage
    Friend WithEvents gbInputValue As GUI.cmpGroupBox
    Friend WithEvents lblExpDate As GUI.cmpLabel
    Friend WithEvents lblIntRate As GUI.cmpLabel
    Friend WithEvents lblAssetPrice As GUI.cmpLabel
    Friend WithEvents lblStrikePrice As GUI.cmpLabel
    Friend WithEvents lblVolatility As GUI.cmpLabel
    Friend WithEvents tblpInputdata As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtExpDays As GUI.cmpTextbox
    Friend WithEvents nudIntRate As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudDivRate As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudAssetPrice As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudVolatility As System.Windows.Forms.NumericUpDown
    Friend WithEvents tkbDivRate As System.Windows.Forms.TrackBar
    Friend WithEvents tkbIntRate As System.Windows.Forms.TrackBar
    Friend WithEvents tkbAssetPrice As System.Windows.Forms.TrackBar
    Friend WithEvents tkbVolatility As System.Windows.Forms.TrackBar
    Friend WithEvents grpOutputValue As System.Windows.Forms.GroupBox
    Friend WithEvents tblpOutputValue As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblFairValue As GUI.cmpLabel
    Friend WithEvents lblGreeks As GUI.cmpLabel
    Friend WithEvents txtCallFairValue As System.Windows.Forms.Label
    Friend WithEvents txtCallDelta As System.Windows.Forms.Label
    Friend WithEvents txtCallGamma As System.Windows.Forms.Label
    Friend WithEvents txtCallVega As System.Windows.Forms.Label
    Friend WithEvents txtCallTheta As System.Windows.Forms.Label
    Friend WithEvents txtCallRho As System.Windows.Forms.Label
    Friend WithEvents lblCallValue As GUI.cmpLabel
    Friend WithEvents tblpmain As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tblpChart As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblChartCallDelta As GUI.cmpLabel
    Friend WithEvents lblChartCallFairValue As GUI.cmpLabel
    Friend WithEvents lblPutValue As GUI.cmpLabel
    Friend WithEvents txtPutDelta As System.Windows.Forms.Label
    Friend WithEvents txtPutGamma As System.Windows.Forms.Label
    Friend WithEvents txtPutVega As System.Windows.Forms.Label
    Friend WithEvents txtPutTheta As System.Windows.Forms.Label
    Friend WithEvents txtPutRho As System.Windows.Forms.Label
    Friend WithEvents rdoDelta As GUI.cmpRadioButton
    Friend WithEvents rdoGamma As GUI.cmpRadioButton
    Friend WithEvents rdoVega As GUI.cmpRadioButton
    Friend WithEvents rdoTheta As GUI.cmpRadioButton
    Friend WithEvents rdoRho As GUI.cmpRadioButton
    Friend WithEvents txtPutFairValue As System.Windows.Forms.Label
    Friend WithEvents lblChartPutFairValue As GUI.cmpLabel
    Friend WithEvents lblChartPutDelta As GUI.cmpLabel
    Friend WithEvents tblpContractSelector As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblBidAsk As GUI.cmpLabel
    Friend WithEvents lblDispCallBidAsk As GUI.cmpLabel
    Friend WithEvents lblDispPutBidAsk As GUI.cmpLabel
    Friend WithEvents btnCalulate As GUI.cmpButton
    Friend WithEvents llblDivident As System.Windows.Forms.LinkLabel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblMarket As GUI.cmpLabel
    Friend WithEvents cboExchange As GUI.cmpCombobox
    Friend WithEvents cboMarket As GUI.cmpCombobox
    Friend WithEvents pnlContractSelector As GUI.cmpPanel
    Friend WithEvents btnGo As GUI.cmpButton
    Friend WithEvents txtStrikePrice As GUI.cmpTextbox
    Friend WithEvents lblCostom As GUI.cmpLabel
    Friend WithEvents grpAutoManual As GUI.cmpGroupBox
    Friend WithEvents rdoManual As System.Windows.Forms.RadioButton
    Friend WithEvents rdoRealTime As System.Windows.Forms.RadioButton
    Friend WithEvents lblDispFuturePrice As System.Windows.Forms.Label
    Friend WithEvents lblFuturePrice As GUI.cmpLabel
    Friend WithEvents lblDispCashPrice As System.Windows.Forms.Label
    Friend WithEvents lblCashPrice As GUI.cmpLabel
    Friend WithEvents grpbStock As GUI.cmpGroupBox
    Friend WithEvents rdoFutures As System.Windows.Forms.RadioButton
    Friend WithEvents rdoStock As System.Windows.Forms.RadioButton
    Private WithEvents crtPutDelta As System.Windows.Forms.DataVisualization.Charting.Chart
    Private WithEvents crtCallDelta As System.Windows.Forms.DataVisualization.Charting.Chart
    Private WithEvents crtCallFairValue As System.Windows.Forms.DataVisualization.Charting.Chart
    Private WithEvents crtPutFairValue As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents TabPage3 As GUI.cmpTabPage
    Friend WithEvents tbplExpactations As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents grpExpInputValue As GUI.cmpGroupBox
    Friend WithEvents tbplInputData As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblExpVolatility As GUI.cmpLabel
    Friend WithEvents nudExpVolatility As System.Windows.Forms.NumericUpDown
    Friend WithEvents tkbExpVolatility As System.Windows.Forms.TrackBar

    'Required by the Windows Form Designer
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tbpMain = New GUI.cmpTabControl()
        Me.TabPage1 = New GUI.cmpTabPage()
        Me.TabPage3 = New GUI.cmpTabPage()
        Me.tblpmain = New System.Windows.Forms.TableLayoutPanel()
        Me.tblpContractSelector = New System.Windows.Forms.TableLayoutPanel()
        Me.lblExchange = New GUI.cmpLabel()
        Me.cboExchange = New GUI.cmpCombobox()
        Me.lblMarket = New GUI.cmpLabel()
        Me.cboMarket = New GUI.cmpCombobox()
        Me.pnlContractSelector = New GUI.cmpPanel()
        Me.ContractSelector1 = New ContractSelector.ContractSelector()
        Me.btnGo = New GUI.cmpButton()
        Me.grpAutoManual = New GUI.cmpGroupBox()
        Me.rdoRealTime = New System.Windows.Forms.RadioButton()
        Me.rdoManual = New System.Windows.Forms.RadioButton()
        Me.grpbStock = New GUI.cmpGroupBox()
        Me.rdoStock = New System.Windows.Forms.RadioButton()
        Me.rdoFutures = New System.Windows.Forms.RadioButton()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.gbInputValue = New GUI.cmpGroupBox()
        Me.tblpInputdata = New System.Windows.Forms.TableLayoutPanel()
        Me.lblExpDate = New GUI.cmpLabel()
        Me.txtExpDays = New GUI.cmpTextbox()
        Me.lblStrikePrice = New GUI.cmpLabel()
        Me.txtStrikePrice = New GUI.cmpTextbox()
        Me.lblCostom = New GUI.cmpLabel()
        Me.lblAssetPrice = New GUI.cmpLabel()
        Me.nudAssetPrice = New System.Windows.Forms.NumericUpDown()
        Me.tkbAssetPrice = New System.Windows.Forms.TrackBar()
        Me.lblVolatility = New GUI.cmpLabel()
        Me.nudVolatility = New System.Windows.Forms.NumericUpDown()
        Me.tkbVolatility = New System.Windows.Forms.TrackBar()
        Me.lblIntRate = New GUI.cmpLabel()
        Me.nudIntRate = New System.Windows.Forms.NumericUpDown()
        Me.tkbIntRate = New System.Windows.Forms.TrackBar()
        Me.llblDivident = New System.Windows.Forms.LinkLabel()
        Me.nudDivRate = New System.Windows.Forms.NumericUpDown()
        Me.tkbDivRate = New System.Windows.Forms.TrackBar()
        Me.lblCashPrice = New GUI.cmpLabel()
        Me.lblDispCashPrice = New System.Windows.Forms.Label()
        Me.lblFuturePrice = New GUI.cmpLabel()
        Me.lblDispFuturePrice = New System.Windows.Forms.Label()
        Me.btnCalulate = New GUI.cmpButton()
        Me.grpOutputValue = New System.Windows.Forms.GroupBox()
        Me.tblpOutputValue = New System.Windows.Forms.TableLayoutPanel()
        Me.lblCallValue = New GUI.cmpLabel()
        Me.lblPutValue = New GUI.cmpLabel()
        Me.lblFairValue = New GUI.cmpLabel()
        Me.txtCallFairValue = New System.Windows.Forms.Label()
        Me.txtPutFairValue = New System.Windows.Forms.Label()
        Me.lblGreeks = New GUI.cmpLabel()
        Me.rdoDelta = New GUI.cmpRadioButton()
        Me.txtCallDelta = New System.Windows.Forms.Label()
        Me.txtPutDelta = New System.Windows.Forms.Label()
        Me.rdoGamma = New GUI.cmpRadioButton()
        Me.txtCallGamma = New System.Windows.Forms.Label()
        Me.txtPutGamma = New System.Windows.Forms.Label()
        Me.rdoVega = New GUI.cmpRadioButton()
        Me.txtCallVega = New System.Windows.Forms.Label()
        Me.txtPutVega = New System.Windows.Forms.Label()
        Me.rdoTheta = New GUI.cmpRadioButton()
        Me.txtCallTheta = New System.Windows.Forms.Label()
        Me.txtPutTheta = New System.Windows.Forms.Label()
        Me.rdoRho = New GUI.cmpRadioButton()
        Me.txtCallRho = New System.Windows.Forms.Label()
        Me.txtPutRho = New System.Windows.Forms.Label()
        Me.lblBidAsk = New GUI.cmpLabel()
        Me.lblDispCallBidAsk = New GUI.cmpLabel()
        Me.lblDispPutBidAsk = New GUI.cmpLabel()
        Me.tblpChart = New System.Windows.Forms.TableLayoutPanel()
        Me.lblChartCallFairValue = New GUI.cmpLabel()
        Me.lblChartPutFairValue = New GUI.cmpLabel()
        Me.crtCallFairValue = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.crtPutFairValue = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.lblChartCallDelta = New GUI.cmpLabel()
        Me.lblChartPutDelta = New GUI.cmpLabel()
        Me.crtCallDelta = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.crtPutDelta = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.tbplExpactations = New System.Windows.Forms.TableLayoutPanel()
        Me.grpExpInputValue = New GUI.cmpGroupBox()
        Me.tbplInputData = New System.Windows.Forms.TableLayoutPanel()
        Me.lblExpPrice = New GUI.cmpLabel()
        Me.nudExpPrice = New System.Windows.Forms.NumericUpDown()
        Me.tkbExpPrice = New System.Windows.Forms.TrackBar()
        Me.lblExpVolatility = New GUI.cmpLabel()
        Me.nudExpVolatility = New System.Windows.Forms.NumericUpDown()
        Me.tkbExpVolatility = New System.Windows.Forms.TrackBar()
        Me.lblExpIntRate = New GUI.cmpLabel()
        Me.nudExpIntRate = New System.Windows.Forms.NumericUpDown()
        Me.tkbExpIntRate = New System.Windows.Forms.TrackBar()
        Me.llblExpDivident = New System.Windows.Forms.LinkLabel()
        Me.nudExpDivident = New System.Windows.Forms.NumericUpDown()
        Me.tkbExpDivident = New System.Windows.Forms.TrackBar()
        Me.lblExpDayToExpire = New GUI.cmpLabel()
        Me.txtExpDayToExpire = New GUI.cmpTextbox()
        Me.lblExpStrikePrice = New GUI.cmpLabel()
        Me.txtExpStrikePrice = New GUI.cmpTextbox()
        Me.lblExpFirstTarget = New GUI.cmpLabel()
        Me.nudExpFirstTarget = New System.Windows.Forms.NumericUpDown()
        Me.tkbExpFirstTarget = New System.Windows.Forms.TrackBar()
        Me.lblExpSecondTarget = New GUI.cmpLabel()
        Me.nudExpSecondTarget = New System.Windows.Forms.NumericUpDown()
        Me.tkbExpSecondTarget = New System.Windows.Forms.TrackBar()
        Me.lblExpOptionPrice = New GUI.cmpLabel()
        Me.nudExpOptionPrice = New System.Windows.Forms.NumericUpDown()
        Me.tkbExpOptionPrice = New System.Windows.Forms.TrackBar()
        Me.lblExpOptionPriceGoal = New GUI.cmpLabel()
        Me.nudExpOptionPriceGoal = New System.Windows.Forms.NumericUpDown()
        Me.tkbExpOptionPriceGoal = New System.Windows.Forms.TrackBar()
        Me.CmpGroupBox3 = New GUI.cmpGroupBox()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.lblExpCustomValue = New GUI.cmpLabel()
        Me.btnExpCalculate = New GUI.cmpButton()
        Me.grpProbOfMaking = New GUI.cmpGroupBox()
        Me.tbplProbOfMaking = New System.Windows.Forms.TableLayoutPanel()
        Me.lblExpProbLessthen = New GUI.cmpLabel()
        Me.txtExpProbPriceLessThen = New GUI.cmpTextbox()
        Me.lblExpProbPriceGreterThen = New GUI.cmpLabel()
        Me.txtExpProbPriceGretarThen = New GUI.cmpTextbox()
        Me.lblExpProbPriceBetween = New GUI.cmpLabel()
        Me.txtExpProbPriceBetween = New GUI.cmpTextbox()
        Me.lblExpInTheMoneyProb = New GUI.cmpLabel()
        Me.txtExpIntheMoneyProb = New GUI.cmpTextbox()
        Me.lblExpProbtoExpire = New GUI.cmpLabel()
        Me.txtExpProbtoExpire = New GUI.cmpTextbox()
        Me.grpExpAssetChange = New GUI.cmpGroupBox()
        Me.tbplExpAssetChange = New System.Windows.Forms.TableLayoutPanel()
        Me.lblExpGoal = New GUI.cmpLabel()
        Me.lblExpToDoubleMoney = New GUI.cmpLabel()
        Me.lblExpAssetChangePrice = New GUI.cmpLabel()
        Me.txtExpAssetChangeGoalPrice = New GUI.cmpTextbox()
        Me.txtExpAssetChangeDoublePrice = New GUI.cmpTextbox()
        Me.lblExpPerToGoal = New GUI.cmpLabel()
        Me.txtExpAssetChangeGoalPerGoal = New GUI.cmpTextbox()
        Me.txtExpAssetChangePerDouble = New GUI.cmpTextbox()
        Me.lblExpPerToDouble = New GUI.cmpLabel()
        Me.lblExpToDoubleMoneyPrice = New GUI.cmpLabel()
        Me.grpExpPriceatAllSD = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblExpMinusThreeSD = New GUI.cmpLabel()
        Me.txtExpMinusThreeSD = New System.Windows.Forms.Label()
        Me.lblExpMinusTwoSD = New GUI.cmpLabel()
        Me.txtExpMinusTwoSD = New System.Windows.Forms.Label()
        Me.lblExpMinusOneSD = New GUI.cmpLabel()
        Me.txtExpMinusOneSD = New System.Windows.Forms.Label()
        Me.lblExpZeroSD = New GUI.cmpLabel()
        Me.txtExpZeroSD = New System.Windows.Forms.Label()
        Me.lblExpOneSD = New GUI.cmpLabel()
        Me.txtExpOneSD = New System.Windows.Forms.Label()
        Me.lblExpTwoSD = New GUI.cmpLabel()
        Me.txtExpTwoSD = New System.Windows.Forms.Label()
        Me.lblExpThreeSD = New GUI.cmpLabel()
        Me.txtExpThreeSD = New System.Windows.Forms.Label()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.crtNormalDistribution = New System.Windows.Forms.DataVisualization.Charting.Chart()
        CType(Me.nudAssetPrice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tkbAssetPrice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudVolatility, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tkbVolatility, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudIntRate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tkbIntRate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudDivRate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tkbDivRate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudExpPrice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tkbExpPrice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudExpVolatility, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tkbExpVolatility, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudExpIntRate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tkbExpIntRate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudExpDivident, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tkbExpDivident, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudExpFirstTarget, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tkbExpFirstTarget, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudExpSecondTarget, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tkbExpSecondTarget, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudExpOptionPrice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tkbExpOptionPrice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudExpOptionPriceGoal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tkbExpOptionPriceGoal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbpMain.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.tblpmain.SuspendLayout()
        Me.tblpContractSelector.SuspendLayout()
        Me.pnlContractSelector.SuspendLayout()
        Me.grpAutoManual.SuspendLayout()
        Me.grpbStock.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.gbInputValue.SuspendLayout()
        Me.tblpInputdata.SuspendLayout()
        Me.grpOutputValue.SuspendLayout()
        Me.tblpOutputValue.SuspendLayout()
        Me.tblpChart.SuspendLayout()
        Me.tbplExpactations.SuspendLayout()
        Me.grpExpInputValue.SuspendLayout()
        Me.tbplInputData.SuspendLayout()
        Me.CmpGroupBox3.SuspendLayout()
        Me.grpProbOfMaking.SuspendLayout()
        Me.tbplProbOfMaking.SuspendLayout()
        Me.grpExpAssetChange.SuspendLayout()
        Me.tbplExpAssetChange.SuspendLayout()
        Me.grpExpPriceatAllSD.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbpMain
        '
        Me.tbpMain.Controls.Add(Me.TabPage1)
        Me.tbpMain.Controls.Add(Me.TabPage3)
        Me.tbpMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbpMain.Name = "tbpMain"
        Me.tbpMain.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.tblpmain)
        Me.TabPage1.Text = "Option Calculator"
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.TabIndex = 1
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.tbplExpactations)
        Me.TabPage3.Text = "Expectations"
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.TabIndex = 2
        '
        'tblpmain
        '
        Me.tblpmain.ColumnCount = 1
        Me.tblpmain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F))
        Me.tblpmain.RowCount = 3
        Me.tblpmain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 62F))
        Me.tblpmain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 300F))
        Me.tblpmain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F))
        Me.tblpmain.Controls.Add(Me.tblpContractSelector, 0, 0)
        Me.tblpmain.Controls.Add(Me.TableLayoutPanel1, 0, 1)
        Me.tblpmain.Controls.Add(Me.tblpChart, 0, 2)
        Me.tblpmain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblpmain.Name = "tblpmain"
        Me.tblpmain.TabIndex = 3
        '
        'tblpContractSelector
        '
        Me.tblpContractSelector.ColumnCount = 8
        Me.tblpContractSelector.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60F))
        Me.tblpContractSelector.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 90F))
        Me.tblpContractSelector.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50F))
        Me.tblpContractSelector.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 90F))
        Me.tblpContractSelector.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F))
        Me.tblpContractSelector.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50F))
        Me.tblpContractSelector.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 130F))
        Me.tblpContractSelector.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 130F))
        Me.tblpContractSelector.RowCount = 1
        Me.tblpContractSelector.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F))
        Me.tblpContractSelector.Controls.Add(Me.lblExchange, 0, 0)
        Me.tblpContractSelector.Controls.Add(Me.cboExchange, 1, 0)
        Me.tblpContractSelector.Controls.Add(Me.lblMarket, 2, 0)
        Me.tblpContractSelector.Controls.Add(Me.cboMarket, 3, 0)
        Me.tblpContractSelector.Controls.Add(Me.pnlContractSelector, 4, 0)
        Me.tblpContractSelector.Controls.Add(Me.btnGo, 5, 0)
        Me.tblpContractSelector.Controls.Add(Me.grpAutoManual, 6, 0)
        Me.tblpContractSelector.Controls.Add(Me.grpbStock, 7, 0)
        Me.tblpContractSelector.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblpContractSelector.Name = "tblpContractSelector"
        Me.tblpContractSelector.TabIndex = 4
        '
        'lblExchange
        '
        Me.lblExchange.Text = "Exchange"
        Me.lblExchange.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblExchange.Name = "lblExchange"
        Me.lblExchange.TabIndex = 5
        '
        'cboExchange
        '
        Me.cboExchange.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboExchange.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboExchange.Name = "cboExchange"
        Me.cboExchange.TabIndex = 6
        '
        'lblMarket
        '
        Me.lblMarket.Text = "Market"
        Me.lblMarket.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblMarket.Name = "lblMarket"
        Me.lblMarket.TabIndex = 7
        '
        'cboMarket
        '
        Me.cboMarket.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboMarket.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMarket.Name = "cboMarket"
        Me.cboMarket.TabIndex = 8
        '
        'pnlContractSelector
        '
        Me.pnlContractSelector.Controls.Add(Me.ContractSelector1)
        Me.pnlContractSelector.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlContractSelector.Name = "pnlContractSelector"
        Me.pnlContractSelector.TabIndex = 9
        '
        'ContractSelector1
        '
        Me.ContractSelector1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ContractSelector1.Name = "ContractSelector1"
        Me.ContractSelector1.TabIndex = 10
        '
        'btnGo
        '
        Me.btnGo.Text = "&Go"
        Me.btnGo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnGo.Name = "btnGo"
        Me.btnGo.TabIndex = 11
        '
        'grpAutoManual
        '
        Me.grpAutoManual.Controls.Add(Me.rdoRealTime)
        Me.grpAutoManual.Controls.Add(Me.rdoManual)
        Me.grpAutoManual.Text = "Data"
        Me.grpAutoManual.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpAutoManual.Name = "grpAutoManual"
        Me.grpAutoManual.TabIndex = 12
        '
        'rdoRealTime
        '
        Me.rdoRealTime.Text = "Real Time"
        Me.rdoRealTime.Checked = True
        Me.rdoRealTime.AutoSize = True
        Me.rdoRealTime.Location = New System.Drawing.Point(6, 16)
        Me.rdoRealTime.Name = "rdoRealTime"
        Me.rdoRealTime.TabIndex = 13
        '
        'rdoManual
        '
        Me.rdoManual.Text = "Manual"
        Me.rdoManual.AutoSize = True
        Me.rdoManual.Location = New System.Drawing.Point(6, 36)
        Me.rdoManual.Name = "rdoManual"
        Me.rdoManual.TabIndex = 14
        '
        'grpbStock
        '
        Me.grpbStock.Controls.Add(Me.rdoStock)
        Me.grpbStock.Controls.Add(Me.rdoFutures)
        Me.grpbStock.Text = "Underlying"
        Me.grpbStock.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpbStock.Name = "grpbStock"
        Me.grpbStock.TabIndex = 15
        '
        'rdoStock
        '
        Me.rdoStock.Text = "Stock"
        Me.rdoStock.AutoSize = True
        Me.rdoStock.Location = New System.Drawing.Point(6, 16)
        Me.rdoStock.Name = "rdoStock"
        Me.rdoStock.TabIndex = 16
        '
        'rdoFutures
        '
        Me.rdoFutures.Text = "Futures"
        Me.rdoFutures.Checked = True
        Me.rdoFutures.AutoSize = True
        Me.rdoFutures.Location = New System.Drawing.Point(6, 36)
        Me.rdoFutures.Name = "rdoFutures"
        Me.rdoFutures.TabIndex = 17
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50F))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50F))
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F))
        Me.TableLayoutPanel1.Controls.Add(Me.gbInputValue, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.grpOutputValue, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.TabIndex = 18
        '
        'gbInputValue
        '
        Me.gbInputValue.Controls.Add(Me.tblpInputdata)
        Me.gbInputValue.Text = "Input Values"
        Me.gbInputValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbInputValue.Name = "gbInputValue"
        Me.gbInputValue.TabIndex = 19
        '
        'tblpInputdata
        '
        Me.tblpInputdata.ColumnCount = 3
        Me.tblpInputdata.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 110F))
        Me.tblpInputdata.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 90F))
        Me.tblpInputdata.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F))
        Me.tblpInputdata.RowCount = 9
        Me.tblpInputdata.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28F))
        Me.tblpInputdata.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28F))
        Me.tblpInputdata.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28F))
        Me.tblpInputdata.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28F))
        Me.tblpInputdata.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28F))
        Me.tblpInputdata.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28F))
        Me.tblpInputdata.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28F))
        Me.tblpInputdata.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28F))
        Me.tblpInputdata.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28F))
        Me.tblpInputdata.Controls.Add(Me.lblExpDate, 0, 0)
        Me.tblpInputdata.Controls.Add(Me.txtExpDays, 1, 0)
        Me.tblpInputdata.Controls.Add(Me.lblStrikePrice, 0, 1)
        Me.tblpInputdata.Controls.Add(Me.txtStrikePrice, 1, 1)
        Me.tblpInputdata.Controls.Add(Me.lblCostom, 2, 1)
        Me.tblpInputdata.Controls.Add(Me.lblAssetPrice, 0, 2)
        Me.tblpInputdata.Controls.Add(Me.nudAssetPrice, 1, 2)
        Me.tblpInputdata.Controls.Add(Me.tkbAssetPrice, 2, 2)
        Me.tblpInputdata.Controls.Add(Me.lblVolatility, 0, 3)
        Me.tblpInputdata.Controls.Add(Me.nudVolatility, 1, 3)
        Me.tblpInputdata.Controls.Add(Me.tkbVolatility, 2, 3)
        Me.tblpInputdata.Controls.Add(Me.lblIntRate, 0, 4)
        Me.tblpInputdata.Controls.Add(Me.nudIntRate, 1, 4)
        Me.tblpInputdata.Controls.Add(Me.tkbIntRate, 2, 4)
        Me.tblpInputdata.Controls.Add(Me.llblDivident, 0, 5)
        Me.tblpInputdata.Controls.Add(Me.nudDivRate, 1, 5)
        Me.tblpInputdata.Controls.Add(Me.tkbDivRate, 2, 5)
        Me.tblpInputdata.Controls.Add(Me.lblCashPrice, 0, 6)
        Me.tblpInputdata.Controls.Add(Me.lblDispCashPrice, 1, 6)
        Me.tblpInputdata.Controls.Add(Me.lblFuturePrice, 0, 7)
        Me.tblpInputdata.Controls.Add(Me.lblDispFuturePrice, 1, 7)
        Me.tblpInputdata.Controls.Add(Me.btnCalulate, 1, 8)
        Me.tblpInputdata.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblpInputdata.Name = "tblpInputdata"
        Me.tblpInputdata.TabIndex = 20
        '
        'lblExpDate
        '
        Me.lblExpDate.Text = "Days to Expiry"
        Me.lblExpDate.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblExpDate.Name = "lblExpDate"
        Me.lblExpDate.TabIndex = 21
        '
        'txtExpDays
        '
        Me.txtExpDays.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtExpDays.ReadOnly = True
        Me.txtExpDays.Name = "txtExpDays"
        Me.txtExpDays.TabIndex = 22
        '
        'lblStrikePrice
        '
        Me.lblStrikePrice.Text = "Strike Price"
        Me.lblStrikePrice.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblStrikePrice.Name = "lblStrikePrice"
        Me.lblStrikePrice.TabIndex = 23
        '
        'txtStrikePrice
        '
        Me.txtStrikePrice.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtStrikePrice.Name = "txtStrikePrice"
        Me.txtStrikePrice.TabIndex = 24
        '
        'lblCostom
        '
        Me.lblCostom.Text = "Custom"
        Me.lblCostom.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblCostom.Name = "lblCostom"
        Me.lblCostom.TabIndex = 25
        '
        'lblAssetPrice
        '
        Me.lblAssetPrice.Text = "Asset Price"
        Me.lblAssetPrice.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblAssetPrice.Name = "lblAssetPrice"
        Me.lblAssetPrice.TabIndex = 26
        '
        'nudAssetPrice
        '
        Me.nudAssetPrice.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudAssetPrice.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.nudAssetPrice.DecimalPlaces = 2
        Me.nudAssetPrice.Name = "nudAssetPrice"
        Me.nudAssetPrice.TabIndex = 27
        '
        'tkbAssetPrice
        '
        Me.tkbAssetPrice.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tkbAssetPrice.Maximum = 100000
        Me.tkbAssetPrice.TickStyle = System.Windows.Forms.TickStyle.None
        Me.tkbAssetPrice.AutoSize = False
        Me.tkbAssetPrice.Height = 24
        Me.tkbAssetPrice.Name = "tkbAssetPrice"
        Me.tkbAssetPrice.TabIndex = 28
        '
        'lblVolatility
        '
        Me.lblVolatility.Text = "Volatility (%)"
        Me.lblVolatility.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblVolatility.Name = "lblVolatility"
        Me.lblVolatility.TabIndex = 29
        '
        'nudVolatility
        '
        Me.nudVolatility.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudVolatility.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.nudVolatility.DecimalPlaces = 2
        Me.nudVolatility.Name = "nudVolatility"
        Me.nudVolatility.TabIndex = 30
        '
        'tkbVolatility
        '
        Me.tkbVolatility.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tkbVolatility.Maximum = 500
        Me.tkbVolatility.TickStyle = System.Windows.Forms.TickStyle.None
        Me.tkbVolatility.AutoSize = False
        Me.tkbVolatility.Height = 24
        Me.tkbVolatility.Name = "tkbVolatility"
        Me.tkbVolatility.TabIndex = 31
        '
        'lblIntRate
        '
        Me.lblIntRate.Text = "Interest Rate (%)"
        Me.lblIntRate.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblIntRate.Name = "lblIntRate"
        Me.lblIntRate.TabIndex = 32
        '
        'nudIntRate
        '
        Me.nudIntRate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudIntRate.Maximum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.nudIntRate.DecimalPlaces = 2
        Me.nudIntRate.Name = "nudIntRate"
        Me.nudIntRate.TabIndex = 33
        '
        'tkbIntRate
        '
        Me.tkbIntRate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tkbIntRate.Maximum = 100
        Me.tkbIntRate.TickStyle = System.Windows.Forms.TickStyle.None
        Me.tkbIntRate.AutoSize = False
        Me.tkbIntRate.Height = 24
        Me.tkbIntRate.Name = "tkbIntRate"
        Me.tkbIntRate.TabIndex = 34
        '
        'llblDivident
        '
        Me.llblDivident.Text = "Dividend Rate (%)"
        Me.llblDivident.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.llblDivident.AutoSize = True
        Me.llblDivident.Name = "llblDivident"
        Me.llblDivident.TabIndex = 35
        '
        'nudDivRate
        '
        Me.nudDivRate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudDivRate.Maximum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.nudDivRate.DecimalPlaces = 2
        Me.nudDivRate.Name = "nudDivRate"
        Me.nudDivRate.TabIndex = 36
        '
        'tkbDivRate
        '
        Me.tkbDivRate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tkbDivRate.Maximum = 100
        Me.tkbDivRate.TickStyle = System.Windows.Forms.TickStyle.None
        Me.tkbDivRate.AutoSize = False
        Me.tkbDivRate.Height = 24
        Me.tkbDivRate.Name = "tkbDivRate"
        Me.tkbDivRate.TabIndex = 37
        '
        'lblCashPrice
        '
        Me.lblCashPrice.Text = "Cash Price"
        Me.lblCashPrice.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblCashPrice.Name = "lblCashPrice"
        Me.lblCashPrice.TabIndex = 38
        '
        'lblDispCashPrice
        '
        Me.lblDispCashPrice.Text = "0"
        Me.lblDispCashPrice.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblDispCashPrice.AutoSize = True
        Me.lblDispCashPrice.Name = "lblDispCashPrice"
        Me.lblDispCashPrice.TabIndex = 39
        '
        'lblFuturePrice
        '
        Me.lblFuturePrice.Text = "Future Price"
        Me.lblFuturePrice.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblFuturePrice.Name = "lblFuturePrice"
        Me.lblFuturePrice.TabIndex = 40
        '
        'lblDispFuturePrice
        '
        Me.lblDispFuturePrice.Text = "0"
        Me.lblDispFuturePrice.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblDispFuturePrice.AutoSize = True
        Me.lblDispFuturePrice.Name = "lblDispFuturePrice"
        Me.lblDispFuturePrice.TabIndex = 41
        '
        'btnCalulate
        '
        Me.btnCalulate.Text = "&Calculate"
        Me.btnCalulate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnCalulate.Name = "btnCalulate"
        Me.btnCalulate.TabIndex = 42
        '
        'grpOutputValue
        '
        Me.grpOutputValue.Controls.Add(Me.tblpOutputValue)
        Me.grpOutputValue.Text = "Output Values"
        Me.grpOutputValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpOutputValue.Name = "grpOutputValue"
        Me.grpOutputValue.TabIndex = 43
        '
        'tblpOutputValue
        '
        Me.tblpOutputValue.ColumnCount = 3
        Me.tblpOutputValue.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 110F))
        Me.tblpOutputValue.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50F))
        Me.tblpOutputValue.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50F))
        Me.tblpOutputValue.RowCount = 9
        Me.tblpOutputValue.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26F))
        Me.tblpOutputValue.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26F))
        Me.tblpOutputValue.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26F))
        Me.tblpOutputValue.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26F))
        Me.tblpOutputValue.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26F))
        Me.tblpOutputValue.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26F))
        Me.tblpOutputValue.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26F))
        Me.tblpOutputValue.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26F))
        Me.tblpOutputValue.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26F))
        Me.tblpOutputValue.Controls.Add(Me.lblCallValue, 1, 0)
        Me.tblpOutputValue.Controls.Add(Me.lblPutValue, 2, 0)
        Me.tblpOutputValue.Controls.Add(Me.lblFairValue, 0, 1)
        Me.tblpOutputValue.Controls.Add(Me.txtCallFairValue, 1, 1)
        Me.tblpOutputValue.Controls.Add(Me.txtPutFairValue, 2, 1)
        Me.tblpOutputValue.Controls.Add(Me.lblGreeks, 0, 2)
        Me.tblpOutputValue.Controls.Add(Me.rdoDelta, 0, 3)
        Me.tblpOutputValue.Controls.Add(Me.txtCallDelta, 1, 3)
        Me.tblpOutputValue.Controls.Add(Me.txtPutDelta, 2, 3)
        Me.tblpOutputValue.Controls.Add(Me.rdoGamma, 0, 4)
        Me.tblpOutputValue.Controls.Add(Me.txtCallGamma, 1, 4)
        Me.tblpOutputValue.Controls.Add(Me.txtPutGamma, 2, 4)
        Me.tblpOutputValue.Controls.Add(Me.rdoVega, 0, 5)
        Me.tblpOutputValue.Controls.Add(Me.txtCallVega, 1, 5)
        Me.tblpOutputValue.Controls.Add(Me.txtPutVega, 2, 5)
        Me.tblpOutputValue.Controls.Add(Me.rdoTheta, 0, 6)
        Me.tblpOutputValue.Controls.Add(Me.txtCallTheta, 1, 6)
        Me.tblpOutputValue.Controls.Add(Me.txtPutTheta, 2, 6)
        Me.tblpOutputValue.Controls.Add(Me.rdoRho, 0, 7)
        Me.tblpOutputValue.Controls.Add(Me.txtCallRho, 1, 7)
        Me.tblpOutputValue.Controls.Add(Me.txtPutRho, 2, 7)
        Me.tblpOutputValue.Controls.Add(Me.lblBidAsk, 0, 8)
        Me.tblpOutputValue.Controls.Add(Me.lblDispCallBidAsk, 1, 8)
        Me.tblpOutputValue.Controls.Add(Me.lblDispPutBidAsk, 2, 8)
        Me.tblpOutputValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblpOutputValue.Name = "tblpOutputValue"
        Me.tblpOutputValue.TabIndex = 44
        '
        'lblCallValue
        '
        Me.lblCallValue.Text = "Call"
        Me.lblCallValue.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblCallValue.Name = "lblCallValue"
        Me.lblCallValue.TabIndex = 45
        '
        'lblPutValue
        '
        Me.lblPutValue.Text = "Put"
        Me.lblPutValue.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblPutValue.Name = "lblPutValue"
        Me.lblPutValue.TabIndex = 46
        '
        'lblFairValue
        '
        Me.lblFairValue.Text = "Fair Value"
        Me.lblFairValue.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblFairValue.Name = "lblFairValue"
        Me.lblFairValue.TabIndex = 47
        '
        'txtCallFairValue
        '
        Me.txtCallFairValue.Text = "0"
        Me.txtCallFairValue.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtCallFairValue.AutoSize = True
        Me.txtCallFairValue.Name = "txtCallFairValue"
        Me.txtCallFairValue.TabIndex = 48
        '
        'txtPutFairValue
        '
        Me.txtPutFairValue.Text = "0"
        Me.txtPutFairValue.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtPutFairValue.AutoSize = True
        Me.txtPutFairValue.Name = "txtPutFairValue"
        Me.txtPutFairValue.TabIndex = 49
        '
        'lblGreeks
        '
        Me.lblGreeks.Text = "Greeks (chart)"
        Me.lblGreeks.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblGreeks.Name = "lblGreeks"
        Me.lblGreeks.TabIndex = 50
        '
        'rdoDelta
        '
        Me.rdoDelta.Text = "Delta"
        Me.rdoDelta.AutoSize = True
        Me.rdoDelta.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.rdoDelta.Checked = True
        Me.rdoDelta.Name = "rdoDelta"
        Me.rdoDelta.TabIndex = 51
        '
        'txtCallDelta
        '
        Me.txtCallDelta.Text = "0"
        Me.txtCallDelta.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtCallDelta.AutoSize = True
        Me.txtCallDelta.Name = "txtCallDelta"
        Me.txtCallDelta.TabIndex = 52
        '
        'txtPutDelta
        '
        Me.txtPutDelta.Text = "0"
        Me.txtPutDelta.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtPutDelta.AutoSize = True
        Me.txtPutDelta.Name = "txtPutDelta"
        Me.txtPutDelta.TabIndex = 53
        '
        'rdoGamma
        '
        Me.rdoGamma.Text = "Gamma"
        Me.rdoGamma.AutoSize = True
        Me.rdoGamma.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.rdoGamma.Name = "rdoGamma"
        Me.rdoGamma.TabIndex = 54
        '
        'txtCallGamma
        '
        Me.txtCallGamma.Text = "0"
        Me.txtCallGamma.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtCallGamma.AutoSize = True
        Me.txtCallGamma.Name = "txtCallGamma"
        Me.txtCallGamma.TabIndex = 55
        '
        'txtPutGamma
        '
        Me.txtPutGamma.Text = "0"
        Me.txtPutGamma.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtPutGamma.AutoSize = True
        Me.txtPutGamma.Name = "txtPutGamma"
        Me.txtPutGamma.TabIndex = 56
        '
        'rdoVega
        '
        Me.rdoVega.Text = "Vega"
        Me.rdoVega.AutoSize = True
        Me.rdoVega.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.rdoVega.Name = "rdoVega"
        Me.rdoVega.TabIndex = 57
        '
        'txtCallVega
        '
        Me.txtCallVega.Text = "0"
        Me.txtCallVega.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtCallVega.AutoSize = True
        Me.txtCallVega.Name = "txtCallVega"
        Me.txtCallVega.TabIndex = 58
        '
        'txtPutVega
        '
        Me.txtPutVega.Text = "0"
        Me.txtPutVega.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtPutVega.AutoSize = True
        Me.txtPutVega.Name = "txtPutVega"
        Me.txtPutVega.TabIndex = 59
        '
        'rdoTheta
        '
        Me.rdoTheta.Text = "Theta"
        Me.rdoTheta.AutoSize = True
        Me.rdoTheta.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.rdoTheta.Name = "rdoTheta"
        Me.rdoTheta.TabIndex = 60
        '
        'txtCallTheta
        '
        Me.txtCallTheta.Text = "0"
        Me.txtCallTheta.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtCallTheta.AutoSize = True
        Me.txtCallTheta.Name = "txtCallTheta"
        Me.txtCallTheta.TabIndex = 61
        '
        'txtPutTheta
        '
        Me.txtPutTheta.Text = "0"
        Me.txtPutTheta.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtPutTheta.AutoSize = True
        Me.txtPutTheta.Name = "txtPutTheta"
        Me.txtPutTheta.TabIndex = 62
        '
        'rdoRho
        '
        Me.rdoRho.Text = "Rho"
        Me.rdoRho.AutoSize = True
        Me.rdoRho.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.rdoRho.Name = "rdoRho"
        Me.rdoRho.TabIndex = 63
        '
        'txtCallRho
        '
        Me.txtCallRho.Text = "0"
        Me.txtCallRho.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtCallRho.AutoSize = True
        Me.txtCallRho.Name = "txtCallRho"
        Me.txtCallRho.TabIndex = 64
        '
        'txtPutRho
        '
        Me.txtPutRho.Text = "0"
        Me.txtPutRho.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtPutRho.AutoSize = True
        Me.txtPutRho.Name = "txtPutRho"
        Me.txtPutRho.TabIndex = 65
        '
        'lblBidAsk
        '
        Me.lblBidAsk.Text = "Bid / Ask"
        Me.lblBidAsk.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblBidAsk.Name = "lblBidAsk"
        Me.lblBidAsk.TabIndex = 66
        '
        'lblDispCallBidAsk
        '
        Me.lblDispCallBidAsk.Text = "0 / 0"
        Me.lblDispCallBidAsk.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblDispCallBidAsk.AutoSize = True
        Me.lblDispCallBidAsk.Name = "lblDispCallBidAsk"
        Me.lblDispCallBidAsk.TabIndex = 67
        '
        'lblDispPutBidAsk
        '
        Me.lblDispPutBidAsk.Text = "0 / 0"
        Me.lblDispPutBidAsk.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblDispPutBidAsk.AutoSize = True
        Me.lblDispPutBidAsk.Name = "lblDispPutBidAsk"
        Me.lblDispPutBidAsk.TabIndex = 68
        '
        'tblpChart
        '
        Me.tblpChart.ColumnCount = 2
        Me.tblpChart.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50F))
        Me.tblpChart.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50F))
        Me.tblpChart.RowCount = 4
        Me.tblpChart.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 18F))
        Me.tblpChart.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50F))
        Me.tblpChart.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 18F))
        Me.tblpChart.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50F))
        Me.tblpChart.Controls.Add(Me.lblChartCallFairValue, 0, 0)
        Me.tblpChart.Controls.Add(Me.lblChartPutFairValue, 1, 0)
        Me.tblpChart.Controls.Add(Me.crtCallFairValue, 0, 1)
        Me.tblpChart.Controls.Add(Me.crtPutFairValue, 1, 1)
        Me.tblpChart.Controls.Add(Me.lblChartCallDelta, 0, 2)
        Me.tblpChart.Controls.Add(Me.lblChartPutDelta, 1, 2)
        Me.tblpChart.Controls.Add(Me.crtCallDelta, 0, 3)
        Me.tblpChart.Controls.Add(Me.crtPutDelta, 1, 3)
        Me.tblpChart.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblpChart.Name = "tblpChart"
        Me.tblpChart.TabIndex = 69
        '
        'lblChartCallFairValue
        '
        Me.lblChartCallFairValue.Text = "Fair Value (Call)"
        Me.lblChartCallFairValue.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblChartCallFairValue.AutoSize = True
        Me.lblChartCallFairValue.Name = "lblChartCallFairValue"
        Me.lblChartCallFairValue.TabIndex = 70
        '
        'lblChartPutFairValue
        '
        Me.lblChartPutFairValue.Text = "Fair Value (Put)"
        Me.lblChartPutFairValue.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblChartPutFairValue.AutoSize = True
        Me.lblChartPutFairValue.Name = "lblChartPutFairValue"
        Me.lblChartPutFairValue.TabIndex = 71
        '
        'crtCallFairValue
        '
        Me.crtCallFairValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.crtCallFairValue.Name = "crtCallFairValue"
        Me.crtCallFairValue.TabIndex = 72
        '
        'crtPutFairValue
        '
        Me.crtPutFairValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.crtPutFairValue.Name = "crtPutFairValue"
        Me.crtPutFairValue.TabIndex = 73
        '
        'lblChartCallDelta
        '
        Me.lblChartCallDelta.Text = "Delta (Call)"
        Me.lblChartCallDelta.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblChartCallDelta.AutoSize = True
        Me.lblChartCallDelta.Name = "lblChartCallDelta"
        Me.lblChartCallDelta.TabIndex = 74
        '
        'lblChartPutDelta
        '
        Me.lblChartPutDelta.Text = "Delta (Put)"
        Me.lblChartPutDelta.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblChartPutDelta.AutoSize = True
        Me.lblChartPutDelta.Name = "lblChartPutDelta"
        Me.lblChartPutDelta.TabIndex = 75
        '
        'crtCallDelta
        '
        Me.crtCallDelta.Dock = System.Windows.Forms.DockStyle.Fill
        Me.crtCallDelta.Name = "crtCallDelta"
        Me.crtCallDelta.TabIndex = 76
        '
        'crtPutDelta
        '
        Me.crtPutDelta.Dock = System.Windows.Forms.DockStyle.Fill
        Me.crtPutDelta.Name = "crtPutDelta"
        Me.crtPutDelta.TabIndex = 77
        '
        'tbplExpactations
        '
        Me.tbplExpactations.ColumnCount = 2
        Me.tbplExpactations.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 420F))
        Me.tbplExpactations.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F))
        Me.tbplExpactations.RowCount = 4
        Me.tbplExpactations.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 150F))
        Me.tbplExpactations.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 100F))
        Me.tbplExpactations.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 70F))
        Me.tbplExpactations.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F))
        Me.tbplExpactations.Controls.Add(Me.grpExpInputValue, 0, 0)
        Me.tbplExpactations.Controls.Add(Me.grpProbOfMaking, 1, 0)
        Me.tbplExpactations.Controls.Add(Me.grpExpAssetChange, 1, 1)
        Me.tbplExpactations.Controls.Add(Me.grpExpPriceatAllSD, 1, 2)
        Me.tbplExpactations.Controls.Add(Me.TableLayoutPanel2, 1, 3)
        Me.tbplExpactations.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbplExpactations.Name = "tbplExpactations"
        Me.tbplExpactations.TabIndex = 78
        '
        'grpExpInputValue
        '
        Me.grpExpInputValue.Controls.Add(Me.tbplInputData)
        Me.tbplExpactations.SetRowSpan(Me.grpExpInputValue, 4)
        Me.grpExpInputValue.Text = "Input Values"
        Me.grpExpInputValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpExpInputValue.Name = "grpExpInputValue"
        Me.grpExpInputValue.TabIndex = 79
        '
        'tbplInputData
        '
        Me.tbplInputData.ColumnCount = 3
        Me.tbplInputData.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120F))
        Me.tbplInputData.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 90F))
        Me.tbplInputData.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F))
        Me.tbplInputData.RowCount = 12
        Me.tbplInputData.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28F))
        Me.tbplInputData.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28F))
        Me.tbplInputData.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28F))
        Me.tbplInputData.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28F))
        Me.tbplInputData.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28F))
        Me.tbplInputData.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28F))
        Me.tbplInputData.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28F))
        Me.tbplInputData.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28F))
        Me.tbplInputData.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28F))
        Me.tbplInputData.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28F))
        Me.tbplInputData.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40F))
        Me.tbplInputData.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30F))
        Me.tbplInputData.Controls.Add(Me.lblExpPrice, 0, 0)
        Me.tbplInputData.Controls.Add(Me.nudExpPrice, 1, 0)
        Me.tbplInputData.Controls.Add(Me.tkbExpPrice, 2, 0)
        Me.tbplInputData.Controls.Add(Me.lblExpVolatility, 0, 1)
        Me.tbplInputData.Controls.Add(Me.nudExpVolatility, 1, 1)
        Me.tbplInputData.Controls.Add(Me.tkbExpVolatility, 2, 1)
        Me.tbplInputData.Controls.Add(Me.lblExpIntRate, 0, 2)
        Me.tbplInputData.Controls.Add(Me.nudExpIntRate, 1, 2)
        Me.tbplInputData.Controls.Add(Me.tkbExpIntRate, 2, 2)
        Me.tbplInputData.Controls.Add(Me.llblExpDivident, 0, 3)
        Me.tbplInputData.Controls.Add(Me.nudExpDivident, 1, 3)
        Me.tbplInputData.Controls.Add(Me.tkbExpDivident, 2, 3)
        Me.tbplInputData.Controls.Add(Me.lblExpDayToExpire, 0, 4)
        Me.tbplInputData.Controls.Add(Me.txtExpDayToExpire, 1, 4)
        Me.tbplInputData.Controls.Add(Me.lblExpStrikePrice, 0, 5)
        Me.tbplInputData.Controls.Add(Me.txtExpStrikePrice, 1, 5)
        Me.tbplInputData.Controls.Add(Me.lblExpFirstTarget, 0, 6)
        Me.tbplInputData.Controls.Add(Me.nudExpFirstTarget, 1, 6)
        Me.tbplInputData.Controls.Add(Me.tkbExpFirstTarget, 2, 6)
        Me.tbplInputData.Controls.Add(Me.lblExpSecondTarget, 0, 7)
        Me.tbplInputData.Controls.Add(Me.nudExpSecondTarget, 1, 7)
        Me.tbplInputData.Controls.Add(Me.tkbExpSecondTarget, 2, 7)
        Me.tbplInputData.Controls.Add(Me.lblExpOptionPrice, 0, 8)
        Me.tbplInputData.Controls.Add(Me.nudExpOptionPrice, 1, 8)
        Me.tbplInputData.Controls.Add(Me.tkbExpOptionPrice, 2, 8)
        Me.tbplInputData.Controls.Add(Me.lblExpOptionPriceGoal, 0, 9)
        Me.tbplInputData.Controls.Add(Me.nudExpOptionPriceGoal, 1, 9)
        Me.tbplInputData.Controls.Add(Me.tkbExpOptionPriceGoal, 2, 9)
        Me.tbplInputData.Controls.Add(Me.CmpGroupBox3, 0, 10)
        Me.tbplInputData.Controls.Add(Me.lblExpCustomValue, 1, 10)
        Me.tbplInputData.Controls.Add(Me.btnExpCalculate, 1, 11)
        Me.tbplInputData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbplInputData.Name = "tbplInputData"
        Me.tbplInputData.TabIndex = 80
        '
        'lblExpPrice
        '
        Me.lblExpPrice.Text = "Asset Price"
        Me.lblExpPrice.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblExpPrice.Name = "lblExpPrice"
        Me.lblExpPrice.TabIndex = 81
        '
        'nudExpPrice
        '
        Me.nudExpPrice.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudExpPrice.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.nudExpPrice.DecimalPlaces = 2
        Me.nudExpPrice.Name = "nudExpPrice"
        Me.nudExpPrice.TabIndex = 82
        '
        'tkbExpPrice
        '
        Me.tkbExpPrice.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tkbExpPrice.Maximum = 100000
        Me.tkbExpPrice.TickStyle = System.Windows.Forms.TickStyle.None
        Me.tkbExpPrice.AutoSize = False
        Me.tkbExpPrice.Height = 24
        Me.tkbExpPrice.Name = "tkbExpPrice"
        Me.tkbExpPrice.TabIndex = 83
        '
        'lblExpVolatility
        '
        Me.lblExpVolatility.Text = "Volatility (%)"
        Me.lblExpVolatility.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblExpVolatility.Name = "lblExpVolatility"
        Me.lblExpVolatility.TabIndex = 84
        '
        'nudExpVolatility
        '
        Me.nudExpVolatility.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudExpVolatility.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.nudExpVolatility.DecimalPlaces = 2
        Me.nudExpVolatility.Name = "nudExpVolatility"
        Me.nudExpVolatility.TabIndex = 85
        '
        'tkbExpVolatility
        '
        Me.tkbExpVolatility.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tkbExpVolatility.Maximum = 500
        Me.tkbExpVolatility.TickStyle = System.Windows.Forms.TickStyle.None
        Me.tkbExpVolatility.AutoSize = False
        Me.tkbExpVolatility.Height = 24
        Me.tkbExpVolatility.Name = "tkbExpVolatility"
        Me.tkbExpVolatility.TabIndex = 86
        '
        'lblExpIntRate
        '
        Me.lblExpIntRate.Text = "Interest Rate (%)"
        Me.lblExpIntRate.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblExpIntRate.Name = "lblExpIntRate"
        Me.lblExpIntRate.TabIndex = 87
        '
        'nudExpIntRate
        '
        Me.nudExpIntRate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudExpIntRate.Maximum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.nudExpIntRate.DecimalPlaces = 2
        Me.nudExpIntRate.Name = "nudExpIntRate"
        Me.nudExpIntRate.TabIndex = 88
        '
        'tkbExpIntRate
        '
        Me.tkbExpIntRate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tkbExpIntRate.Maximum = 100
        Me.tkbExpIntRate.TickStyle = System.Windows.Forms.TickStyle.None
        Me.tkbExpIntRate.AutoSize = False
        Me.tkbExpIntRate.Height = 24
        Me.tkbExpIntRate.Name = "tkbExpIntRate"
        Me.tkbExpIntRate.TabIndex = 89
        '
        'llblExpDivident
        '
        Me.llblExpDivident.Text = "Dividend Rate (%)"
        Me.llblExpDivident.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.llblExpDivident.AutoSize = True
        Me.llblExpDivident.Name = "llblExpDivident"
        Me.llblExpDivident.TabIndex = 90
        '
        'nudExpDivident
        '
        Me.nudExpDivident.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudExpDivident.Maximum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.nudExpDivident.DecimalPlaces = 2
        Me.nudExpDivident.Name = "nudExpDivident"
        Me.nudExpDivident.TabIndex = 91
        '
        'tkbExpDivident
        '
        Me.tkbExpDivident.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tkbExpDivident.Maximum = 100
        Me.tkbExpDivident.TickStyle = System.Windows.Forms.TickStyle.None
        Me.tkbExpDivident.AutoSize = False
        Me.tkbExpDivident.Height = 24
        Me.tkbExpDivident.Name = "tkbExpDivident"
        Me.tkbExpDivident.TabIndex = 92
        '
        'lblExpDayToExpire
        '
        Me.lblExpDayToExpire.Text = "Days to Expiry"
        Me.lblExpDayToExpire.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblExpDayToExpire.Name = "lblExpDayToExpire"
        Me.lblExpDayToExpire.TabIndex = 93
        '
        'txtExpDayToExpire
        '
        Me.txtExpDayToExpire.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtExpDayToExpire.Name = "txtExpDayToExpire"
        Me.txtExpDayToExpire.TabIndex = 94
        '
        'lblExpStrikePrice
        '
        Me.lblExpStrikePrice.Text = "Strike Price"
        Me.lblExpStrikePrice.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblExpStrikePrice.Name = "lblExpStrikePrice"
        Me.lblExpStrikePrice.TabIndex = 95
        '
        'txtExpStrikePrice
        '
        Me.txtExpStrikePrice.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtExpStrikePrice.Name = "txtExpStrikePrice"
        Me.txtExpStrikePrice.TabIndex = 96
        '
        'lblExpFirstTarget
        '
        Me.lblExpFirstTarget.Text = "First Target"
        Me.lblExpFirstTarget.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblExpFirstTarget.Name = "lblExpFirstTarget"
        Me.lblExpFirstTarget.TabIndex = 97
        '
        'nudExpFirstTarget
        '
        Me.nudExpFirstTarget.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudExpFirstTarget.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.nudExpFirstTarget.DecimalPlaces = 2
        Me.nudExpFirstTarget.Name = "nudExpFirstTarget"
        Me.nudExpFirstTarget.TabIndex = 98
        '
        'tkbExpFirstTarget
        '
        Me.tkbExpFirstTarget.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tkbExpFirstTarget.Maximum = 100000
        Me.tkbExpFirstTarget.TickStyle = System.Windows.Forms.TickStyle.None
        Me.tkbExpFirstTarget.AutoSize = False
        Me.tkbExpFirstTarget.Height = 24
        Me.tkbExpFirstTarget.Name = "tkbExpFirstTarget"
        Me.tkbExpFirstTarget.TabIndex = 99
        '
        'lblExpSecondTarget
        '
        Me.lblExpSecondTarget.Text = "Second Target"
        Me.lblExpSecondTarget.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblExpSecondTarget.Name = "lblExpSecondTarget"
        Me.lblExpSecondTarget.TabIndex = 100
        '
        'nudExpSecondTarget
        '
        Me.nudExpSecondTarget.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudExpSecondTarget.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.nudExpSecondTarget.DecimalPlaces = 2
        Me.nudExpSecondTarget.Name = "nudExpSecondTarget"
        Me.nudExpSecondTarget.TabIndex = 101
        '
        'tkbExpSecondTarget
        '
        Me.tkbExpSecondTarget.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tkbExpSecondTarget.Maximum = 100000
        Me.tkbExpSecondTarget.TickStyle = System.Windows.Forms.TickStyle.None
        Me.tkbExpSecondTarget.AutoSize = False
        Me.tkbExpSecondTarget.Height = 24
        Me.tkbExpSecondTarget.Name = "tkbExpSecondTarget"
        Me.tkbExpSecondTarget.TabIndex = 102
        '
        'lblExpOptionPrice
        '
        Me.lblExpOptionPrice.Text = "Option Price"
        Me.lblExpOptionPrice.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblExpOptionPrice.Name = "lblExpOptionPrice"
        Me.lblExpOptionPrice.TabIndex = 103
        '
        'nudExpOptionPrice
        '
        Me.nudExpOptionPrice.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudExpOptionPrice.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.nudExpOptionPrice.DecimalPlaces = 2
        Me.nudExpOptionPrice.Name = "nudExpOptionPrice"
        Me.nudExpOptionPrice.TabIndex = 104
        '
        'tkbExpOptionPrice
        '
        Me.tkbExpOptionPrice.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tkbExpOptionPrice.Maximum = 100000
        Me.tkbExpOptionPrice.TickStyle = System.Windows.Forms.TickStyle.None
        Me.tkbExpOptionPrice.AutoSize = False
        Me.tkbExpOptionPrice.Height = 24
        Me.tkbExpOptionPrice.Name = "tkbExpOptionPrice"
        Me.tkbExpOptionPrice.TabIndex = 105
        '
        'lblExpOptionPriceGoal
        '
        Me.lblExpOptionPriceGoal.Text = "Option Price Goal"
        Me.lblExpOptionPriceGoal.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblExpOptionPriceGoal.Name = "lblExpOptionPriceGoal"
        Me.lblExpOptionPriceGoal.TabIndex = 106
        '
        'nudExpOptionPriceGoal
        '
        Me.nudExpOptionPriceGoal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudExpOptionPriceGoal.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.nudExpOptionPriceGoal.DecimalPlaces = 2
        Me.nudExpOptionPriceGoal.Name = "nudExpOptionPriceGoal"
        Me.nudExpOptionPriceGoal.TabIndex = 107
        '
        'tkbExpOptionPriceGoal
        '
        Me.tkbExpOptionPriceGoal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tkbExpOptionPriceGoal.Maximum = 100000
        Me.tkbExpOptionPriceGoal.TickStyle = System.Windows.Forms.TickStyle.None
        Me.tkbExpOptionPriceGoal.AutoSize = False
        Me.tkbExpOptionPriceGoal.Height = 24
        Me.tkbExpOptionPriceGoal.Name = "tkbExpOptionPriceGoal"
        Me.tkbExpOptionPriceGoal.TabIndex = 108
        '
        'CmpGroupBox3
        '
        Me.CmpGroupBox3.Controls.Add(Me.RadioButton3)
        Me.CmpGroupBox3.Controls.Add(Me.RadioButton4)
        Me.CmpGroupBox3.Text = ""
        Me.CmpGroupBox3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CmpGroupBox3.Name = "CmpGroupBox3"
        Me.CmpGroupBox3.TabIndex = 109
        '
        'RadioButton3
        '
        Me.RadioButton3.Text = "Call"
        Me.RadioButton3.Checked = True
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Location = New System.Drawing.Point(6, 14)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.TabIndex = 110
        '
        'RadioButton4
        '
        Me.RadioButton4.Text = "Put"
        Me.RadioButton4.AutoSize = True
        Me.RadioButton4.Location = New System.Drawing.Point(60, 14)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.TabIndex = 111
        '
        'lblExpCustomValue
        '
        Me.lblExpCustomValue.Text = "Option"
        Me.lblExpCustomValue.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblExpCustomValue.Name = "lblExpCustomValue"
        Me.lblExpCustomValue.TabIndex = 112
        '
        'btnExpCalculate
        '
        Me.btnExpCalculate.Text = "C&alculate"
        Me.btnExpCalculate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnExpCalculate.Name = "btnExpCalculate"
        Me.btnExpCalculate.TabIndex = 113
        '
        'grpProbOfMaking
        '
        Me.grpProbOfMaking.Controls.Add(Me.tbplProbOfMaking)
        Me.grpProbOfMaking.Text = "Probability"
        Me.grpProbOfMaking.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpProbOfMaking.Name = "grpProbOfMaking"
        Me.grpProbOfMaking.TabIndex = 114
        '
        'tbplProbOfMaking
        '
        Me.tbplProbOfMaking.ColumnCount = 2
        Me.tbplProbOfMaking.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F))
        Me.tbplProbOfMaking.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 90F))
        Me.tbplProbOfMaking.RowCount = 5
        Me.tbplProbOfMaking.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24F))
        Me.tbplProbOfMaking.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24F))
        Me.tbplProbOfMaking.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34F))
        Me.tbplProbOfMaking.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24F))
        Me.tbplProbOfMaking.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24F))
        Me.tbplProbOfMaking.Controls.Add(Me.lblExpProbLessthen, 0, 0)
        Me.tbplProbOfMaking.Controls.Add(Me.txtExpProbPriceLessThen, 1, 0)
        Me.tbplProbOfMaking.Controls.Add(Me.lblExpProbPriceGreterThen, 0, 1)
        Me.tbplProbOfMaking.Controls.Add(Me.txtExpProbPriceGretarThen, 1, 1)
        Me.tbplProbOfMaking.Controls.Add(Me.lblExpProbPriceBetween, 0, 2)
        Me.tbplProbOfMaking.Controls.Add(Me.txtExpProbPriceBetween, 1, 2)
        Me.tbplProbOfMaking.Controls.Add(Me.lblExpInTheMoneyProb, 0, 3)
        Me.tbplProbOfMaking.Controls.Add(Me.txtExpIntheMoneyProb, 1, 3)
        Me.tbplProbOfMaking.Controls.Add(Me.lblExpProbtoExpire, 0, 4)
        Me.tbplProbOfMaking.Controls.Add(Me.txtExpProbtoExpire, 1, 4)
        Me.tbplProbOfMaking.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbplProbOfMaking.Name = "tbplProbOfMaking"
        Me.tbplProbOfMaking.TabIndex = 115
        '
        'lblExpProbLessthen
        '
        Me.lblExpProbLessthen.Text = "Probability : Price  <"
        Me.lblExpProbLessthen.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblExpProbLessthen.AutoSize = True
        Me.lblExpProbLessthen.Name = "lblExpProbLessthen"
        Me.lblExpProbLessthen.TabIndex = 116
        '
        'txtExpProbPriceLessThen
        '
        Me.txtExpProbPriceLessThen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtExpProbPriceLessThen.ReadOnly = True
        Me.txtExpProbPriceLessThen.Name = "txtExpProbPriceLessThen"
        Me.txtExpProbPriceLessThen.TabIndex = 117
        '
        'lblExpProbPriceGreterThen
        '
        Me.lblExpProbPriceGreterThen.Text = "Probability : Price  >"
        Me.lblExpProbPriceGreterThen.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblExpProbPriceGreterThen.AutoSize = True
        Me.lblExpProbPriceGreterThen.Name = "lblExpProbPriceGreterThen"
        Me.lblExpProbPriceGreterThen.TabIndex = 118
        '
        'txtExpProbPriceGretarThen
        '
        Me.txtExpProbPriceGretarThen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtExpProbPriceGretarThen.ReadOnly = True
        Me.txtExpProbPriceGretarThen.Name = "txtExpProbPriceGretarThen"
        Me.txtExpProbPriceGretarThen.TabIndex = 119
        '
        'lblExpProbPriceBetween
        '
        Me.lblExpProbPriceBetween.Text = "Probability Price will be Between"
        Me.lblExpProbPriceBetween.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblExpProbPriceBetween.AutoSize = True
        Me.lblExpProbPriceBetween.Name = "lblExpProbPriceBetween"
        Me.lblExpProbPriceBetween.TabIndex = 120
        '
        'txtExpProbPriceBetween
        '
        Me.txtExpProbPriceBetween.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtExpProbPriceBetween.ReadOnly = True
        Me.txtExpProbPriceBetween.Name = "txtExpProbPriceBetween"
        Me.txtExpProbPriceBetween.TabIndex = 121
        '
        'lblExpInTheMoneyProb
        '
        Me.lblExpInTheMoneyProb.Text = "Probability of expiring in the money"
        Me.lblExpInTheMoneyProb.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblExpInTheMoneyProb.AutoSize = True
        Me.lblExpInTheMoneyProb.Name = "lblExpInTheMoneyProb"
        Me.lblExpInTheMoneyProb.TabIndex = 122
        '
        'txtExpIntheMoneyProb
        '
        Me.txtExpIntheMoneyProb.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtExpIntheMoneyProb.ReadOnly = True
        Me.txtExpIntheMoneyProb.Name = "txtExpIntheMoneyProb"
        Me.txtExpIntheMoneyProb.TabIndex = 123
        '
        'lblExpProbtoExpire
        '
        Me.lblExpProbtoExpire.Text = "Probability of reaching the goal"
        Me.lblExpProbtoExpire.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblExpProbtoExpire.AutoSize = True
        Me.lblExpProbtoExpire.Name = "lblExpProbtoExpire"
        Me.lblExpProbtoExpire.TabIndex = 124
        '
        'txtExpProbtoExpire
        '
        Me.txtExpProbtoExpire.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtExpProbtoExpire.ReadOnly = True
        Me.txtExpProbtoExpire.Name = "txtExpProbtoExpire"
        Me.txtExpProbtoExpire.TabIndex = 125
        '
        'grpExpAssetChange
        '
        Me.grpExpAssetChange.Controls.Add(Me.tbplExpAssetChange)
        Me.grpExpAssetChange.Controls.Add(Me.lblExpPerToDouble)
        Me.grpExpAssetChange.Controls.Add(Me.lblExpToDoubleMoneyPrice)
        Me.grpExpAssetChange.Text = "Asset Change Needed"
        Me.grpExpAssetChange.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpExpAssetChange.Name = "grpExpAssetChange"
        Me.grpExpAssetChange.TabIndex = 126
        '
        'tbplExpAssetChange
        '
        Me.tbplExpAssetChange.ColumnCount = 3
        Me.tbplExpAssetChange.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 110F))
        Me.tbplExpAssetChange.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50F))
        Me.tbplExpAssetChange.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50F))
        Me.tbplExpAssetChange.RowCount = 3
        Me.tbplExpAssetChange.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24F))
        Me.tbplExpAssetChange.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24F))
        Me.tbplExpAssetChange.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24F))
        Me.tbplExpAssetChange.Controls.Add(Me.lblExpGoal, 1, 0)
        Me.tbplExpAssetChange.Controls.Add(Me.lblExpToDoubleMoney, 2, 0)
        Me.tbplExpAssetChange.Controls.Add(Me.lblExpAssetChangePrice, 0, 1)
        Me.tbplExpAssetChange.Controls.Add(Me.txtExpAssetChangeGoalPrice, 1, 1)
        Me.tbplExpAssetChange.Controls.Add(Me.txtExpAssetChangeDoublePrice, 2, 1)
        Me.tbplExpAssetChange.Controls.Add(Me.lblExpPerToGoal, 0, 2)
        Me.tbplExpAssetChange.Controls.Add(Me.txtExpAssetChangeGoalPerGoal, 1, 2)
        Me.tbplExpAssetChange.Controls.Add(Me.txtExpAssetChangePerDouble, 2, 2)
        Me.tbplExpAssetChange.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbplExpAssetChange.Name = "tbplExpAssetChange"
        Me.tbplExpAssetChange.TabIndex = 127
        '
        'lblExpGoal
        '
        Me.lblExpGoal.Text = "To Reach Goal"
        Me.lblExpGoal.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblExpGoal.AutoSize = True
        Me.lblExpGoal.Name = "lblExpGoal"
        Me.lblExpGoal.TabIndex = 128
        '
        'lblExpToDoubleMoney
        '
        Me.lblExpToDoubleMoney.Text = "To Double Money"
        Me.lblExpToDoubleMoney.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblExpToDoubleMoney.AutoSize = True
        Me.lblExpToDoubleMoney.Name = "lblExpToDoubleMoney"
        Me.lblExpToDoubleMoney.TabIndex = 129
        '
        'lblExpAssetChangePrice
        '
        Me.lblExpAssetChangePrice.Text = "Asset Price"
        Me.lblExpAssetChangePrice.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblExpAssetChangePrice.AutoSize = True
        Me.lblExpAssetChangePrice.Name = "lblExpAssetChangePrice"
        Me.lblExpAssetChangePrice.TabIndex = 130
        '
        'txtExpAssetChangeGoalPrice
        '
        Me.txtExpAssetChangeGoalPrice.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtExpAssetChangeGoalPrice.ReadOnly = True
        Me.txtExpAssetChangeGoalPrice.Name = "txtExpAssetChangeGoalPrice"
        Me.txtExpAssetChangeGoalPrice.TabIndex = 131
        '
        'txtExpAssetChangeDoublePrice
        '
        Me.txtExpAssetChangeDoublePrice.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtExpAssetChangeDoublePrice.ReadOnly = True
        Me.txtExpAssetChangeDoublePrice.Name = "txtExpAssetChangeDoublePrice"
        Me.txtExpAssetChangeDoublePrice.TabIndex = 132
        '
        'lblExpPerToGoal
        '
        Me.lblExpPerToGoal.Text = "% Change"
        Me.lblExpPerToGoal.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblExpPerToGoal.AutoSize = True
        Me.lblExpPerToGoal.Name = "lblExpPerToGoal"
        Me.lblExpPerToGoal.TabIndex = 133
        '
        'txtExpAssetChangeGoalPerGoal
        '
        Me.txtExpAssetChangeGoalPerGoal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtExpAssetChangeGoalPerGoal.ReadOnly = True
        Me.txtExpAssetChangeGoalPerGoal.Name = "txtExpAssetChangeGoalPerGoal"
        Me.txtExpAssetChangeGoalPerGoal.TabIndex = 134
        '
        'txtExpAssetChangePerDouble
        '
        Me.txtExpAssetChangePerDouble.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtExpAssetChangePerDouble.ReadOnly = True
        Me.txtExpAssetChangePerDouble.Name = "txtExpAssetChangePerDouble"
        Me.txtExpAssetChangePerDouble.TabIndex = 135
        '
        'lblExpPerToDouble
        '
        Me.lblExpPerToDouble.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblExpPerToDouble.Text = ""
        Me.lblExpPerToDouble.Visible = False
        Me.lblExpPerToDouble.Name = "lblExpPerToDouble"
        Me.lblExpPerToDouble.TabIndex = 136
        '
        'lblExpToDoubleMoneyPrice
        '
        Me.lblExpToDoubleMoneyPrice.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblExpToDoubleMoneyPrice.Text = ""
        Me.lblExpToDoubleMoneyPrice.Visible = False
        Me.lblExpToDoubleMoneyPrice.Name = "lblExpToDoubleMoneyPrice"
        Me.lblExpToDoubleMoneyPrice.TabIndex = 137
        '
        'grpExpPriceatAllSD
        '
        Me.grpExpPriceatAllSD.Controls.Add(Me.TableLayoutPanel3)
        Me.grpExpPriceatAllSD.Text = "Price at Standard Deviations"
        Me.grpExpPriceatAllSD.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpExpPriceatAllSD.Name = "grpExpPriceatAllSD"
        Me.grpExpPriceatAllSD.TabIndex = 138
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 7
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.28F))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.28F))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.28F))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.28F))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.28F))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.28F))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.28F))
        Me.TableLayoutPanel3.RowCount = 2
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22F))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22F))
        Me.TableLayoutPanel3.Controls.Add(Me.lblExpMinusThreeSD, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.txtExpMinusThreeSD, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.lblExpMinusTwoSD, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.txtExpMinusTwoSD, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.lblExpMinusOneSD, 2, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.txtExpMinusOneSD, 2, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.lblExpZeroSD, 3, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.txtExpZeroSD, 3, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.lblExpOneSD, 4, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.txtExpOneSD, 4, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.lblExpTwoSD, 5, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.txtExpTwoSD, 5, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.lblExpThreeSD, 6, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.txtExpThreeSD, 6, 1)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.TabIndex = 139
        '
        'lblExpMinusThreeSD
        '
        Me.lblExpMinusThreeSD.Text = "-3 SD"
        Me.lblExpMinusThreeSD.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblExpMinusThreeSD.AutoSize = True
        Me.lblExpMinusThreeSD.Name = "lblExpMinusThreeSD"
        Me.lblExpMinusThreeSD.TabIndex = 140
        '
        'txtExpMinusThreeSD
        '
        Me.txtExpMinusThreeSD.Text = "0"
        Me.txtExpMinusThreeSD.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtExpMinusThreeSD.AutoSize = True
        Me.txtExpMinusThreeSD.Name = "txtExpMinusThreeSD"
        Me.txtExpMinusThreeSD.TabIndex = 141
        '
        'lblExpMinusTwoSD
        '
        Me.lblExpMinusTwoSD.Text = "-2 SD"
        Me.lblExpMinusTwoSD.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblExpMinusTwoSD.AutoSize = True
        Me.lblExpMinusTwoSD.Name = "lblExpMinusTwoSD"
        Me.lblExpMinusTwoSD.TabIndex = 142
        '
        'txtExpMinusTwoSD
        '
        Me.txtExpMinusTwoSD.Text = "0"
        Me.txtExpMinusTwoSD.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtExpMinusTwoSD.AutoSize = True
        Me.txtExpMinusTwoSD.Name = "txtExpMinusTwoSD"
        Me.txtExpMinusTwoSD.TabIndex = 143
        '
        'lblExpMinusOneSD
        '
        Me.lblExpMinusOneSD.Text = "-1 SD"
        Me.lblExpMinusOneSD.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblExpMinusOneSD.AutoSize = True
        Me.lblExpMinusOneSD.Name = "lblExpMinusOneSD"
        Me.lblExpMinusOneSD.TabIndex = 144
        '
        'txtExpMinusOneSD
        '
        Me.txtExpMinusOneSD.Text = "0"
        Me.txtExpMinusOneSD.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtExpMinusOneSD.AutoSize = True
        Me.txtExpMinusOneSD.Name = "txtExpMinusOneSD"
        Me.txtExpMinusOneSD.TabIndex = 145
        '
        'lblExpZeroSD
        '
        Me.lblExpZeroSD.Text = "Mean"
        Me.lblExpZeroSD.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblExpZeroSD.AutoSize = True
        Me.lblExpZeroSD.Name = "lblExpZeroSD"
        Me.lblExpZeroSD.TabIndex = 146
        '
        'txtExpZeroSD
        '
        Me.txtExpZeroSD.Text = "0"
        Me.txtExpZeroSD.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtExpZeroSD.AutoSize = True
        Me.txtExpZeroSD.Name = "txtExpZeroSD"
        Me.txtExpZeroSD.TabIndex = 147
        '
        'lblExpOneSD
        '
        Me.lblExpOneSD.Text = "+1 SD"
        Me.lblExpOneSD.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblExpOneSD.AutoSize = True
        Me.lblExpOneSD.Name = "lblExpOneSD"
        Me.lblExpOneSD.TabIndex = 148
        '
        'txtExpOneSD
        '
        Me.txtExpOneSD.Text = "0"
        Me.txtExpOneSD.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtExpOneSD.AutoSize = True
        Me.txtExpOneSD.Name = "txtExpOneSD"
        Me.txtExpOneSD.TabIndex = 149
        '
        'lblExpTwoSD
        '
        Me.lblExpTwoSD.Text = "+2 SD"
        Me.lblExpTwoSD.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblExpTwoSD.AutoSize = True
        Me.lblExpTwoSD.Name = "lblExpTwoSD"
        Me.lblExpTwoSD.TabIndex = 150
        '
        'txtExpTwoSD
        '
        Me.txtExpTwoSD.Text = "0"
        Me.txtExpTwoSD.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtExpTwoSD.AutoSize = True
        Me.txtExpTwoSD.Name = "txtExpTwoSD"
        Me.txtExpTwoSD.TabIndex = 151
        '
        'lblExpThreeSD
        '
        Me.lblExpThreeSD.Text = "+3 SD"
        Me.lblExpThreeSD.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblExpThreeSD.AutoSize = True
        Me.lblExpThreeSD.Name = "lblExpThreeSD"
        Me.lblExpThreeSD.TabIndex = 152
        '
        'txtExpThreeSD
        '
        Me.txtExpThreeSD.Text = "0"
        Me.txtExpThreeSD.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtExpThreeSD.AutoSize = True
        Me.txtExpThreeSD.Name = "txtExpThreeSD"
        Me.txtExpThreeSD.TabIndex = 153
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F))
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F))
        Me.TableLayoutPanel2.Controls.Add(Me.crtNormalDistribution, 0, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.TabIndex = 154
        '
        'crtNormalDistribution
        '
        Me.crtNormalDistribution.ChartAreas.Add(New System.Windows.Forms.DataVisualization.Charting.ChartArea("NormalDistribution"))
        Me.crtNormalDistribution.Series.Add(New System.Windows.Forms.DataVisualization.Charting.Series("seriesNormalDistribution") With {.ChartArea = "NormalDistribution", .ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline})
        Me.crtNormalDistribution.Series.Add(New System.Windows.Forms.DataVisualization.Charting.Series("seriesDownArea") With {.ChartArea = "NormalDistribution", .ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Area})
        Me.crtNormalDistribution.Series.Add(New System.Windows.Forms.DataVisualization.Charting.Series("seriesUpArea") With {.ChartArea = "NormalDistribution", .ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Area})
        Me.crtNormalDistribution.Dock = System.Windows.Forms.DockStyle.Fill
        Me.crtNormalDistribution.Name = "crtNormalDistribution"
        Me.crtNormalDistribution.TabIndex = 155
        '
        'frmOptionAid
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(960, 680)
        Me.Controls.Add(Me.tbpMain)
        Me.KeyPreview = True
        Me.Name = "frmOptionAid"
        Me.Text = "Option Aid"
        CType(Me.nudAssetPrice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tkbAssetPrice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudVolatility, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tkbVolatility, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudIntRate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tkbIntRate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudDivRate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tkbDivRate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudExpPrice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tkbExpPrice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudExpVolatility, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tkbExpVolatility, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudExpIntRate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tkbExpIntRate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudExpDivident, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tkbExpDivident, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudExpFirstTarget, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tkbExpFirstTarget, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudExpSecondTarget, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tkbExpSecondTarget, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudExpOptionPrice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tkbExpOptionPrice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudExpOptionPriceGoal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tkbExpOptionPriceGoal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.grpExpPriceatAllSD.ResumeLayout(False)
        Me.tbplExpAssetChange.ResumeLayout(False)
        Me.grpExpAssetChange.ResumeLayout(False)
        Me.tbplProbOfMaking.ResumeLayout(False)
        Me.grpProbOfMaking.ResumeLayout(False)
        Me.CmpGroupBox3.ResumeLayout(False)
        Me.tbplInputData.ResumeLayout(False)
        Me.grpExpInputValue.ResumeLayout(False)
        Me.tbplExpactations.ResumeLayout(False)
        Me.tblpChart.ResumeLayout(False)
        Me.tblpOutputValue.ResumeLayout(False)
        Me.grpOutputValue.ResumeLayout(False)
        Me.tblpInputdata.ResumeLayout(False)
        Me.gbInputValue.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.grpbStock.ResumeLayout(False)
        Me.grpAutoManual.ResumeLayout(False)
        Me.pnlContractSelector.ResumeLayout(False)
        Me.tblpContractSelector.ResumeLayout(False)
        Me.tblpmain.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.tbpMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
