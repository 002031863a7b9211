Imports Constant.MWColumns
Imports Constant.GridConstants

Partial Public Class frmMultiLegMW
    Inherits GUI.cmpForm


    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim renderer As Vs2010Renderers.Renderers.Vs2010MenuStripRenderer = New Vs2010Renderers.Renderers.Vs2010MenuStripRenderer
        Dim colorTable As Vs2010Renderers.ColorTables.Vs2010DefaultMenuStripColorTable = New Vs2010Renderers.ColorTables.Vs2010DefaultMenuStripColorTable
        Me.mnuRightClick = New Vs2010Renderers.Controls.Vs2010ContextMenu()
        Me.mntRect = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntHeaderDisplay = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntToolStripMenuItemSeperator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mntEditColumns = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntEditMWColorSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntSaveScreenSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntSaveSymbolSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntToolStripMenuItemSeperator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mntBuy = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntSell = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntToolStripMenuItemSeperator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mntTotalNoofScript = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntRefreshColorSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntToolStripMenuItemSeperator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mntAddScrips = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntAddScripsFromFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntAddNextMonthScript = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntAddReutersFeed = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntAddBlankRow = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntAddAlert = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntAddBulkOrder = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntExportMarketWatch = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntToolStripMenuItemSeperator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mntViewOrderDetails = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntViewTradeDetails = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntViewNetPosition = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntCorprateInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntAnnouncements = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntBoardMeetings = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntShareholdingpattern = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntFinancialResults = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntCompanyAddress = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntTechnicalReports = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntViewMarketMovement = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntOpenMarketWatch = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntOpenOptionAid = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntToolStripMenuItemSeperator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.mntChart = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntChartForZALVITRO = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntToolStripMenuItemSeperator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.mntExportAsCSVViewOnly = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntExportAsCSV = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntOpenAutoOrderExcel = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntToolStripMenuItemSeperator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.mntClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntFont = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctlMarketWatchControl = New MultiLegMW.MultiLegMW()
        Me.opfOpenScripFile = New System.Windows.Forms.OpenFileDialog
        Me.mnuRightClick.SuspendLayout()
        Me.SuspendLayout()
        '
        'mnuRightClick
        '
        Me.mnuRightClick.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mntRect, Me.mntHeaderDisplay, Me.mntToolStripMenuItemSeperator1, Me.mntEditColumns, Me.mntEditMWColorSettings, Me.mntSaveScreenSettings, Me.mntSaveSymbolSettings, Me.mntToolStripMenuItemSeperator2, Me.mntBuy, Me.mntSell, Me.mntToolStripMenuItemSeperator3, Me.mntTotalNoofScript, Me.mntRefreshColorSettings, Me.mntToolStripMenuItemSeperator4, Me.mntAddScrips, Me.mntAddScripsFromFile, Me.mntAddNextMonthScript, Me.mntAddReutersFeed, Me.mntAddBlankRow, Me.mntAddAlert, Me.mntAddBulkOrder, Me.mntExportMarketWatch, Me.mntToolStripMenuItemSeperator5, Me.mntViewOrderDetails, Me.mntViewTradeDetails, Me.mntViewNetPosition, Me.mntCorprateInfo, Me.mntViewMarketMovement, Me.mntOpenMarketWatch, Me.mntOpenOptionAid, Me.mntToolStripMenuItemSeperator6, Me.mntChart, Me.mntChartForZALVITRO, Me.mntToolStripMenuItemSeperator7, Me.mntExportAsCSVViewOnly, Me.mntExportAsCSV, Me.mntOpenAutoOrderExcel, Me.mntToolStripMenuItemSeperator8, Me.mntClose})
        Me.mnuRightClick.Name = "mnuRightClick"
        renderer.ColorTable = colorTable
        renderer.RoundedEdges = True
        Me.mnuRightClick.Renderer = renderer
        Me.mnuRightClick.Size = New System.Drawing.Size(251, 712)
        '
        'mntRect
        '
        Me.mntRect.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntRect.Name = "mntRect"
        Me.mntRect.Size = New System.Drawing.Size(250, 22)
        Me.mntRect.Text = "Fill Rectang&le"
        '
        'mntHeaderDisplay
        '
        Me.mntHeaderDisplay.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntHeaderDisplay.Name = "mntHeaderDisplay"
        Me.mntHeaderDisplay.Size = New System.Drawing.Size(250, 22)
        Me.mntHeaderDisplay.Text = "Hide Header"
        '
        'mntToolStripMenuItemSeperator1
        '
        Me.mntToolStripMenuItemSeperator1.Name = "mntToolStripMenuItemSeperator1"
        Me.mntToolStripMenuItemSeperator1.Size = New System.Drawing.Size(247, 6)
        '
        'mntEditColumns
        '
        Me.mntEditColumns.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntEditColumns.Name = "mntEditColumns"
        Me.mntEditColumns.Size = New System.Drawing.Size(250, 22)
        Me.mntEditColumns.Text = "&Edit Columns"
        '
        'mntEditMWColorSettings
        '
        Me.mntEditMWColorSettings.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntEditMWColorSettings.Name = "mntEditMWColorSettings"
        Me.mntEditMWColorSettings.Size = New System.Drawing.Size(250, 22)
        Me.mntEditMWColorSettings.Text = "Edit M.W &Color Settings"
        '
        'mntSaveScreenSettings
        '
        Me.mntSaveScreenSettings.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntSaveScreenSettings.Name = "mntSaveScreenSettings"
        Me.mntSaveScreenSettings.Size = New System.Drawing.Size(250, 22)
        Me.mntSaveScreenSettings.Text = "&Save Screen Settings"
        '
        'mntSaveSymbolSettings
        '
        Me.mntSaveSymbolSettings.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntSaveSymbolSettings.Name = "mntSaveSymbolSettings"
        Me.mntSaveSymbolSettings.Size = New System.Drawing.Size(250, 22)
        Me.mntSaveSymbolSettings.Text = "Save Symbol Setting"
        '
        'mntToolStripMenuItemSeperator2
        '
        Me.mntToolStripMenuItemSeperator2.Name = "mntToolStripMenuItemSeperator2"
        Me.mntToolStripMenuItemSeperator2.Size = New System.Drawing.Size(247, 6)
        '
        'mntBuy
        '
        Me.mntBuy.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntBuy.Name = "mntBuy"
        Me.mntBuy.Size = New System.Drawing.Size(250, 22)
        Me.mntBuy.Text = "&Buy"
        '
        'mntSell
        '
        Me.mntSell.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntSell.Name = "mntSell"
        Me.mntSell.Size = New System.Drawing.Size(250, 22)
        Me.mntSell.Text = "&Sell"
        '
        'mntToolStripMenuItemSeperator3
        '
        Me.mntToolStripMenuItemSeperator3.Name = "mntToolStripMenuItemSeperator3"
        Me.mntToolStripMenuItemSeperator3.Size = New System.Drawing.Size(247, 6)
        '
        'mntTotalNoofScript
        '
        Me.mntTotalNoofScript.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntTotalNoofScript.Name = "mntTotalNoofScript"
        Me.mntTotalNoofScript.Size = New System.Drawing.Size(250, 22)
        Me.mntTotalNoofScript.Text = "Total No. of Script In Active MW"
        '
        'mntRefreshColorSettings
        '
        Me.mntRefreshColorSettings.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntRefreshColorSettings.Name = "mntRefreshColorSettings"
        Me.mntRefreshColorSettings.Size = New System.Drawing.Size(250, 22)
        Me.mntRefreshColorSettings.Text = "&Refresh"
        '
        'mntToolStripMenuItemSeperator4
        '
        Me.mntToolStripMenuItemSeperator4.Name = "mntToolStripMenuItemSeperator4"
        Me.mntToolStripMenuItemSeperator4.Size = New System.Drawing.Size(247, 6)
        '
        'mntAddScrips
        '
        Me.mntAddScrips.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntAddScrips.Name = "mntAddScrips"
        Me.mntAddScrips.Size = New System.Drawing.Size(250, 22)
        Me.mntAddScrips.Text = "Add Scrips"
        '
        'mntAddScripsFromFile
        '
        Me.mntAddScripsFromFile.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntAddScripsFromFile.Name = "mntAddScripsFromFile"
        Me.mntAddScripsFromFile.Size = New System.Drawing.Size(250, 22)
        Me.mntAddScripsFromFile.Text = "Add Scrips From File"
        '
        'mntAddNextMonthScript
        '
        Me.mntAddNextMonthScript.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntAddNextMonthScript.Name = "mntAddNextMonthScript"
        Me.mntAddNextMonthScript.Size = New System.Drawing.Size(250, 22)
        Me.mntAddNextMonthScript.Text = "Add Next Month Script"
        Me.mntAddNextMonthScript.Visible = False
        '
        'mntAddReutersFeed
        '
        Me.mntAddReutersFeed.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntAddReutersFeed.Name = "mntAddReutersFeed"
        Me.mntAddReutersFeed.Size = New System.Drawing.Size(250, 22)
        Me.mntAddReutersFeed.Text = "Add Reuters/News Wire Feeds"
        '
        'mntAddBlankRow
        '
        Me.mntAddBlankRow.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntAddBlankRow.Name = "mntAddBlankRow"
        Me.mntAddBlankRow.Size = New System.Drawing.Size(250, 22)
        Me.mntAddBlankRow.Text = "Add Blank Row(Below)"
        '
        'mntAddAlert
        '
        Me.mntAddAlert.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntAddAlert.Name = "mntAddAlert"
        Me.mntAddAlert.Size = New System.Drawing.Size(250, 22)
        Me.mntAddAlert.Text = "&Alert "
        '
        'mntAddBulkOrder
        '
        Me.mntAddBulkOrder.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntAddBulkOrder.Name = "mntAddBulkOrder"
        Me.mntAddBulkOrder.Size = New System.Drawing.Size(250, 22)
        Me.mntAddBulkOrder.Text = "Add to Bulk Order"
        '
        'mntExportMarketWatch
        '
        Me.mntExportMarketWatch.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntExportMarketWatch.Name = "mntExportMarketWatch"
        Me.mntExportMarketWatch.Size = New System.Drawing.Size(250, 22)
        Me.mntExportMarketWatch.Text = "Export MarketWatch"
        '
        'mntToolStripMenuItemSeperator5
        '
        Me.mntToolStripMenuItemSeperator5.Name = "mntToolStripMenuItemSeperator5"
        Me.mntToolStripMenuItemSeperator5.Size = New System.Drawing.Size(247, 6)
        '
        'mntViewOrderDetails
        '
        Me.mntViewOrderDetails.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntViewOrderDetails.Name = "mntViewOrderDetails"
        Me.mntViewOrderDetails.Size = New System.Drawing.Size(250, 22)
        '
        'mntViewTradeDetails
        '
        Me.mntViewTradeDetails.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntViewTradeDetails.Name = "mntViewTradeDetails"
        Me.mntViewTradeDetails.Size = New System.Drawing.Size(250, 22)
        '
        'mntViewNetPosition
        '
        Me.mntViewNetPosition.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntViewNetPosition.Name = "mntViewNetPosition"
        Me.mntViewNetPosition.Size = New System.Drawing.Size(250, 22)
        '
        'mntCorprateInfo
        '
        Me.mntCorprateInfo.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mntAnnouncements, Me.mntBoardMeetings, Me.mntShareholdingpattern, Me.mntFinancialResults, Me.mntCompanyAddress, Me.mntTechnicalReports})
        Me.mntCorprateInfo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntCorprateInfo.Name = "mntCorprateInfo"
        Me.mntCorprateInfo.Size = New System.Drawing.Size(250, 22)
        Me.mntCorprateInfo.Text = "Corporate Info"
        '
        'mntAnnouncements
        '
        Me.mntAnnouncements.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntAnnouncements.Name = "mntAnnouncements"
        Me.mntAnnouncements.Size = New System.Drawing.Size(185, 22)
        Me.mntAnnouncements.Text = "Announcements"
        '
        'mntBoardMeetings
        '
        Me.mntBoardMeetings.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntBoardMeetings.Name = "mntBoardMeetings"
        Me.mntBoardMeetings.Size = New System.Drawing.Size(185, 22)
        Me.mntBoardMeetings.Text = "Board Meeting"
        '
        'mntShareholdingpattern
        '
        Me.mntShareholdingpattern.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntShareholdingpattern.Name = "mntShareholdingpattern"
        Me.mntShareholdingpattern.Size = New System.Drawing.Size(185, 22)
        Me.mntShareholdingpattern.Text = "Shareholding Pattern"
        '
        'mntFinancialResults
        '
        Me.mntFinancialResults.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntFinancialResults.Name = "mntFinancialResults"
        Me.mntFinancialResults.Size = New System.Drawing.Size(185, 22)
        Me.mntFinancialResults.Text = "Financial Results"
        '
        'mntCompanyAddress
        '
        Me.mntCompanyAddress.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntCompanyAddress.Name = "mntCompanyAddress"
        Me.mntCompanyAddress.Size = New System.Drawing.Size(185, 22)
        Me.mntCompanyAddress.Text = "Compny Address"
        '
        'mntTechnicalReports
        '
        Me.mntTechnicalReports.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntTechnicalReports.Name = "mntTechnicalReports"
        Me.mntTechnicalReports.Size = New System.Drawing.Size(185, 22)
        Me.mntTechnicalReports.Text = "Technical Report"
        '
        'mntViewMarketMovement
        '
        Me.mntViewMarketMovement.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntViewMarketMovement.Name = "mntViewMarketMovement"
        Me.mntViewMarketMovement.Size = New System.Drawing.Size(250, 22)
        '
        'mntOpenMarketWatch
        '
        Me.mntOpenMarketWatch.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntOpenMarketWatch.Name = "mntOpenMarketWatch"
        Me.mntOpenMarketWatch.Size = New System.Drawing.Size(250, 22)
        Me.mntOpenMarketWatch.Text = "Open Market Watch for the Scrip "
        '
        'mntOpenOptionAid
        '
        Me.mntOpenOptionAid.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntOpenOptionAid.Name = "mntOpenOptionAid"
        Me.mntOpenOptionAid.Size = New System.Drawing.Size(250, 22)
        Me.mntOpenOptionAid.Text = "Open OptionAid"
        '
        'mntToolStripMenuItemSeperator6
        '
        Me.mntToolStripMenuItemSeperator6.Name = "mntToolStripMenuItemSeperator6"
        Me.mntToolStripMenuItemSeperator6.Size = New System.Drawing.Size(247, 6)
        '
        'mntChart
        '
        Me.mntChart.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntChart.Name = "mntChart"
        Me.mntChart.Size = New System.Drawing.Size(250, 22)
        Me.mntChart.Text = "Chart"
        '
        'mntChartForZALVITRO
        '
        Me.mntChartForZALVITRO.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntChartForZALVITRO.Name = "mntChartForZALVITRO"
        Me.mntChartForZALVITRO.Size = New System.Drawing.Size(250, 22)
        Me.mntChartForZALVITRO.Text = "Chart"
        Me.mntChartForZALVITRO.Visible = False
        '
        'mntToolStripMenuItemSeperator7
        '
        Me.mntToolStripMenuItemSeperator7.Name = "mntToolStripMenuItemSeperator7"
        Me.mntToolStripMenuItemSeperator7.Size = New System.Drawing.Size(247, 6)
        '
        'mntExportAsCSVViewOnly
        '
        Me.mntExportAsCSVViewOnly.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntExportAsCSVViewOnly.Name = "mntExportAsCSVViewOnly"
        Me.mntExportAsCSVViewOnly.Size = New System.Drawing.Size(250, 22)
        Me.mntExportAsCSVViewOnly.Text = "Export To Excel(View Only)"
        '
        'mntExportAsCSV
        '
        Me.mntExportAsCSV.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntExportAsCSV.Name = "mntExportAsCSV"
        Me.mntExportAsCSV.Size = New System.Drawing.Size(250, 22)
        Me.mntExportAsCSV.Text = "Export To Excel (API MW)"
        '
        'mntOpenAutoOrderExcel
        '
        Me.mntOpenAutoOrderExcel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntOpenAutoOrderExcel.Name = "mntOpenAutoOrderExcel"
        Me.mntOpenAutoOrderExcel.Size = New System.Drawing.Size(250, 22)
        Me.mntOpenAutoOrderExcel.Text = "Open Existing MW (API)"
        '
        'mntToolStripMenuItemSeperator8
        '
        Me.mntToolStripMenuItemSeperator8.Name = "mntToolStripMenuItemSeperator8"
        Me.mntToolStripMenuItemSeperator8.Size = New System.Drawing.Size(247, 6)
        '
        'mntClose
        '
        Me.mntClose.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntClose.Name = "mntClose"
        Me.mntClose.Size = New System.Drawing.Size(250, 22)
        Me.mntClose.Text = "Close"
        '
        'mntFont
        '
        Me.mntFont.Name = "mntFont"
        Me.mntFont.Size = New System.Drawing.Size(32, 19)
        Me.mntFont.Text = "&Font Only"
        '
        'ctlMarketWatchControl
        '
        Me.ctlMarketWatchControl.AllowDrop = True
        Me.ctlMarketWatchControl.AutoSize = True
        Me.ctlMarketWatchControl.BackColor = System.Drawing.Color.Black
        Me.ctlMarketWatchControl.ColumnHeaderBGColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.ctlMarketWatchControl.ColumnHeaderFGColor = System.Drawing.Color.White
        Me.ctlMarketWatchControl.ColumnHeaderImage = True
        Me.ctlMarketWatchControl.ColumnHeaderSpacing = 20
        Me.ctlMarketWatchControl.ContextMenuStrip = Me.mnuRightClick
        Me.ctlMarketWatchControl.DisallowEventsOnControl = False
        Me.ctlMarketWatchControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlMarketWatchControl.FillStyle = Constant.GridConstants.FillStyleBorder.styleNoBorder
        Me.ctlMarketWatchControl.ForceScrollBarCheck = True
        Me.ctlMarketWatchControl.GridFont = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.ctlMarketWatchControl.IsActive = False
        Me.ctlMarketWatchControl.Location = New System.Drawing.Point(0, 0)
        Me.ctlMarketWatchControl.MW_Columns_Array = Nothing
        Me.ctlMarketWatchControl.MW_Rows_Array = Nothing
        Me.ctlMarketWatchControl.MWData_2D_Array = Nothing
        Me.ctlMarketWatchControl.Name = "ctlMarketWatchControl"
        Me.ctlMarketWatchControl.ReqCommaInMWValues = False
        Me.ctlMarketWatchControl.SearchColumn = Nothing
        Me.ctlMarketWatchControl.Size = New System.Drawing.Size(1932, 878)
        Me.ctlMarketWatchControl.StopAllChangeEffect = False
        Me.ctlMarketWatchControl.StopBackGroundBorderFill = False
        Me.ctlMarketWatchControl.StopBackGroundFill = False
        Me.ctlMarketWatchControl.StopForeGroundBorederFill = False
        Me.ctlMarketWatchControl.StopForeGroundFill = False
        Me.ctlMarketWatchControl.StopForeGroundFontFill = False
        Me.ctlMarketWatchControl.TabIndex = 8
        '
        'frmMultiLegMW
        '
        Me.AllowWinStateSave = True
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1932, 900)
        Me.Controls.Add(Me.ctlMarketWatchControl)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.MyText = "Market Watch"
        Me.Name = "frmMultiLegMW"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Market Watch"
        Me.Controls.SetChildIndex(Me.ctlMarketWatchControl, 0)
        Me.mnuRightClick.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Public Property MarketWatchControl() As MultiLegMW.MultiLegMW
        Get
            Return ctlMarketWatchControl
        End Get
        Set(ByVal value As MultiLegMW.MultiLegMW)
            ctlMarketWatchControl = value
        End Set
    End Property

    Public ReadOnly Property MarketWatchHelper() As MultiLegMW.MarketWatchHelper
        Get
            Return mobjMarketWatchHelper
        End Get
    End Property

    Public ReadOnly Property Loaded() As Boolean
        Get
            Return mblnLoaded
        End Get
    End Property

    Public Property ISFixedMW() As Boolean
        Get
            Return mblnISFixedMW
        End Get
        Set(ByVal value As Boolean)
            mblnISFixedMW = value
        End Set
    End Property

    Public Property MarketWatchId() As Long
        Get
            Return mlngMarketWatchId
        End Get
        Set(ByVal value As Long)
            mlngMarketWatchId = value
        End Set
    End Property

    Public Property MarketWatchType() As Long
        Get
            Return mlngMarketWatchType
        End Get
        Set(ByVal value As Long)
            mlngMarketWatchType = value
        End Set
    End Property

    Public Property IsTemporaryMarketWatch() As Boolean
        Get
            Return mblnIsTemporaryMarketWatch
        End Get
        Set(ByVal value As Boolean)
            mblnIsTemporaryMarketWatch = value
        End Set
    End Property

    Public Shared Property SHOW_HEADER() As Boolean
        Get
            Return mblnShowHeader
        End Get
        Set(ByVal value As Boolean)
            If mblnShowHeader <> value Then
                mblnShowHeader = value
                RaiseEvent HeaderDisplay(mblnShowHeader)
            End If
        End Set
    End Property

    Public Shared Property SHOW_TITLE_BAR() As Boolean
        Get
            Return mblnShowTitleBar
        End Get
        Set(ByVal value As Boolean)
            If mblnShowTitleBar <> value Then
                mblnShowTitleBar = value
                RaiseEvent TitleBarDisplay(mblnShowTitleBar)
            End If
        End Set
    End Property

    <System.ComponentModel.Description("Returns boolean telling if the marketwatch has rows or not.")> _
    Public ReadOnly Property HasScripts() As Boolean
        Get
            If ctlMarketWatchControl.MaxRow <= 0 Then
                Return False
            End If
            Return True
        End Get
    End Property

    Public Function getToken(ByVal isCM As Boolean) As Short
        Dim intCurRow As Integer
        Dim shtMarket As Short
        Dim objRow As MultiLegMW.MWRow
        If ctlMarketWatchControl IsNot Nothing Then
            intCurRow = ctlMarketWatchControl.CurRow
            If ctlMarketWatchControl.MW_Rows_Array IsNot Nothing AndAlso ctlMarketWatchControl.MW_Rows_Array.Length > 0 Then
                objRow = ctlMarketWatchControl.MW_Rows_Array(intCurRow)
            Else
                Return 0
            End If
        Else
            Return 0
        End If
        Dim arrKeys As String() = objRow.KeysTEM
        shtMarket = 0
        If isCM Then
            shtMarket = CShort(Constants.General.SELRANEX_EQUITY_VALUE)
            modMDI.gintCurrentSegment = CInt(Constants.General.SGT_EQUITY_VALUE)
        Else
            shtMarket = CShort(Constants.General.SELRANEX_DERIVATIVE_VALUE)
            modMDI.gintCurrentSegment = CInt(Constants.General.SGT_FUTURES_VALUE)
        End If
        Dim arrParts As String()
        For intIndex As Short = 0 To CShort(arrKeys.Length - 1)
            arrParts = arrKeys(intIndex).Split("^"c)
            If CDbl(arrParts(2)) = shtMarket Then
                Return CShort(CInt(arrParts(0)))
            End If
        Next
        Return 0
    End Function

End Class
