' Holds the application-wide state of the order-entry client as public module members: settings
' flags and colours, default order values, open form references, database connections, worker
' thread and socket handles, and lookup collections that other code reads and assigns directly.
' Most members start as Nothing, False, zero or a literal default and are filled in elsewhere, so
' a reader must cope with the unset value until then. The imported Constants namespaces let
' defaults such as EX_NSE, EOTODY and TICKER_REQUEST_DELAY appear unqualified. Module field
' initializers run once, in declaration order, which the padded header fields near the end rely on
' when they are concatenated.
Imports GUI
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports System.IO
Imports System.Windows.Forms
Imports Constants.ReadIndices
Imports Constants.Strategy
Imports System.Security.Cryptography
Imports System.Timers
Imports Constants.LTPUpdate
Imports Finisar.SQLite


Imports System.Threading
Imports System.Reflection
Imports Constants.General
Imports Constants.Ticker
Imports Constants.InterActiveMsgConstants
Imports Constants.UserMessages
Imports SocketConnection
Imports Utilities
Imports Downloads

Partial Module modMDI
#Region "Constants"

    ''' <summary>
    ''' Key strings kept as constants so every reader and writer of these entries uses the same
    ''' spelling.
    ''' </summary>
    Public Const MESSAGE_STRING As String = "MESSAGE"
    Public Const MESSAGECOUNT_STRING As String = "MESSAGECOUNT"
    ''' <summary>
    ''' A Const is compiled into every assembly that references it, so changing this value needs
    ''' those assemblies rebuilt as well, not just this one.
    ''' </summary>
    Public Const EXE_VERSION As String = "4.3046"
    Public Const LAST_LOGGED_USER_FILE As String = "LastLoggedUser.txt"
    Public Const CURRENT_SETTINGS_FILE As String = "CurrentConnSettings.txt"
    ''' <summary>
    ''' Starts empty, unlike the CURRENT_SETTINGS_FILE constant above, and stays empty until some
    ''' code assigns a path, so a caller reading it early gets an empty string rather than a file
    ''' name.
    ''' </summary>
    Public gstrCurrSettingsFile As String = ""
#End Region

    Public gobjLoginStatusThread As Thread
    Public gfrmLDBDeltaStatus As frmLDBDeltaDownloadStatus
    Public gobjFrmLDBSummary As LDB.frmLDBSummary
    Public gfrmScripAdd As frmScripAdd

    Public gblnMDIChild As Boolean
    Public gblnResizeMainWindow As Boolean = False
    Public gblnAutoShowExchangeTime As Boolean

    Public gstrDefaultKeyMap As String

    ''' <summary>
    ''' Seeded from GUI.Constants but declared as a plain field rather than a Const, so it can be
    ''' reassigned at run time while the constant keeps the default.
    ''' </summary>
    Public gstrMyTitle As String = GUI.Constants.MY_TITLE
    Public gstrSebiRegNo As String = GUI.Constants.SEBI_REG_NO

    Public DEFAULT_WINDOWS As Boolean

    Public gblnFloatingIndices As Boolean = False
    Public gblnShowAdminOrderTradeMessages As Boolean = False
    Public gblnIsFloatingIndicesVisible As Boolean = True

    Public gintHighlightedDecInMBPMW As Integer = 2
    Public gintBSECOMMDecInMBPMW As Integer = 0

    Public gblnCombinedMBP As Boolean
    Public gblnMastersDownloadInprocess As Boolean
    Public gblnSingleOrderEntry As Boolean
    Public gobjInteractiveMessageFont As String
    Public gobjIndicesFont As String
    Public gstrBUYConfirmMsgColor As String
    Public gstrSELLConfirmMsgColor As String
    Public gstrBUYTradeMsgColor As String
    Public gstrSELLTradeMsgColor As String

    Public gobjMBPBuyForeColor As String
    Public gobjMBPSellForeColor As String
    Public gobjMBPBuyBackColor As String
    Public gobjMBPSellBackColor As String

    Public gblnTimeInStatusStripDefault As Boolean = True
    Public gblnDownloadClientMasterOnLogin As Boolean
    Public gstrTimeInStatusStripForeColor As String = ""
    Public gstrTimeInStatusStripBackColor As String = ""
    Public gstrAccountPrefix As String = ""
    Public gstrRptAccountPrefix As String = ""
    Public gblnSetBlankBankOfficeId As Boolean

    ''' <summary>
    ''' Both delays are in milliseconds; the scrip search waits 300 and the user search 1000, a
    ''' longer pause for the user lookup.
    ''' </summary>
    Public glngScripSearchTimeDelayInMilliSeconds As Long = 300
    Public glngUserSearchTimeDelayInMilliSeconds As Long = 1000

    Public gblnSearchByLoginId As Boolean = True
    Public gblnSearchByFirstName As Boolean = True
    Public gblnSearchByLastName As Boolean = True
    ''' <summary>
    ''' Created with New at module initialization, so it is never Nothing; it is an untyped
    ''' Hashtable, so values come back as Object and need a cast.
    ''' </summary>
    Public gobjCharts As New Hashtable

    Public gblnShowFormBackColor As Boolean = True
    Public gblnShowButtonBackColor As Boolean = True
    Public gblnShowSingleLineBroadCast As Boolean = False
    Public gblnSetSingleLineFontonly As Boolean = False
    Public gblnShowExchangeMesages As Boolean = False
    Public gblnShowTabBackColor As Boolean

    ''' <summary>
    ''' Default gradient pairs for tab painting: a selected tab runs red to yellow and a deselected
    ''' one green to yellow, unless these are reassigned.
    ''' </summary>
    Public gobjTabSelectedColorGrad1 As Color = Color.Red
    Public gobjTabSelectedColorGrad2 As Color = Color.Yellow
    Public gobjTabDeSelectedColorGrad1 As Color = Color.Green
    Public gobjTabDeSelectedColorGrad2 As Color = Color.Yellow
    ''' <summary>
    ''' One shared SQLite connection object; whoever opens or closes it affects every other user of
    ''' this field.
    ''' </summary>
    Public gobjGlobalUserScreeFieldsConnection As SQLiteConnection

    Public gstrDefaultIndices As String
    Public gstrSetFocusOnControl As String = "Quantity"

    Public gobjfrmmultilegorderEntry As frmMultilegOrderEntryPanel

    Public gfrmOnlineMTMPL As frmMTMPL
    Public gfrmGabAnalysis As frmGrabAnalysis
    Public gstrLastLogin As String = ""
    Public gblnShowWebChart As Boolean = False
    Public Const CHART_EXE_BO_FILE_NAME As String = "\BusinessLogic.data"
    Private mintChartExeProcId As Integer
    Private mintNewsPlusExeProcId As Integer

    Public gstrExchLimitMemType As String = ""
    Public gstrExchLimitTrdCd As String = ""
    Public gblnIsNowModel As Boolean = False
    Public gfrmFloatingOrder As frmFloatingOrder

    Public gfrmDepmineLixtry As frmDepmineLixtryPanel
    Public gobjFastOrderPanel As frmFasmineLixtryPanel
    Public gfrmRepoOrderEntry As frmRepoOrderEntry
    Public gfrmOFS As frmOFS
    Public gblnUseConsizedMWMsg As Boolean = True
    Public gblnConnectedToServerEntered As Boolean
    Public gblnLDBSummary_DownloadComplete As Boolean
    Public gblStartDownloadingLDBSummary As Boolean


    Public gblnUse_ISIN_4_CombinedMBP As Boolean
    Public gblnDisallowSquareOFFForClearingMember As Boolean
    Public gblnDisallowOrderEntryForSelfFOR_C_OR_T As Boolean
    Public gblnSecureConnection As Boolean

    Public gblnIsMasterFormOpen As Boolean
    Public gblnIS_USE As Boolean
    Public gblnIS_BOLTPlus As Boolean
    Public gblnDirectBroadcastConfigured As Boolean
    Public gstrDirectBroadcastIP As String
    Public gstrDirectBroadcastPort As String
    Public gstruserMWColorFile As String
    ''' <summary>
    ''' Declared alongside the password below so that a local database login can be formed from the
    ''' pair.
    ''' </summary>
    Public gstrLDB_UserName As String = "sa"
    Public gstrLDB_Password As String = "<LDB_PASSWORD>"
    Public gobjContractInfo As Utilities.ContractBase
    ''' <summary>
    ''' Instantiated at module load, so it exists before anything is stored in it; keys and values
    ''' are untyped.
    ''' </summary>
    Public gobjActiveStrategyCache As New Hashtable
    Public gblnAutoQuoteEntry As Boolean
    Public gblnIVRS_Configured As Boolean

    Public gobjMstrsFTP As clsFTP

    'Variables to contain the background worker threads
    Public gobjScriptMasterBW As System.ComponentModel.BackgroundWorker
    ''' <summary>
    ''' BackgroundWorker references held globally so other code can check or cancel the running
    ''' download; they stay Nothing until a worker is created.
    ''' </summary>
    Public gobjLDBBW As System.ComponentModel.BackgroundWorker
    Public gobjClientMasterDownload As System.ComponentModel.BackgroundWorker
    Public gblnPartialClientDownload As Boolean = False
    Public gblnFullClientDownload As Boolean = False

    'Variable to disable the row selection dyring refresh in orderbook for 2.26 task
    Public gblnRowSelectionChangeOnAutoRefresh As Boolean = True

    Public gblnDefaultOpenSearchPanelInBooks As Boolean = False
    Public gblnMastersDownloadProcessComplete As Boolean
#Region "OMT Server Changes"

    ''' <summary>
    ''' Defaults point at the loopback address on port 2222, so without reassignment the server
    ''' socket connects only to a process on the same machine.
    ''' </summary>
    Public gstrServerSocketIP As String = "127.0.0.1"
    Public gintServerSocketPort As Integer = 2222
    ''' <summary>
    ''' A Const process name, so it cannot be changed at run time and is inlined into any
    ''' referencing assembly.
    ''' </summary>
    Public Const gstrDirectBcastProcessName As String = "DirectController"

#End Region

    'All Trade alert
    Public gobjServerSocket As SocketConnection.ServerSocket
    ''' <summary>
    ''' Created empty at module load and untyped, so entries are Object and need a cast when read.
    ''' </summary>
    Public gobjServerMBPColl As New ArrayList

    Public gblnPromptIf_T_GroupScrip As Boolean
    Public gblnOpenReportsInBrowser As Boolean = True
    Public gintCurrentConnectionIndex As Integer
    Public gobjExcelOrderColl As New Hashtable

    'CTCL Condition for Excel
    Public gstrLastSavedUserMarginUser As String = ""
    ''' <summary>
    ''' Declared with the structure type from Constants.General and left at its default until some
    ''' code fills its fields.
    ''' </summary>
    Public ProductInfoApplication As Constants.General.ProductInfo
    Public gblnOpenExcelOrderBook As Boolean = True
    Public gblnOpenExcelTradeBook As Boolean = True
    Public gblnOpenExcelNetPosition As Boolean = True
    Public gblnOpenExcelMBP As Boolean = True


    Public gintIntrestRate As Integer = 0
    Public gintDividentRate As Integer = 0
#Region "Readingg Index from file"
    ''' <summary>
    ''' These dictionaries are not instantiated here, so indexing them before they are assigned
    ''' throws a NullReferenceException.
    ''' </summary>
    Public gdctcollNSEIndices As Dictionary(Of String, String)
    Public gdctcollZALVITROIndices As Dictionary(Of String, String)
    Public gdctcollBSENSEIndices As Dictionary(Of String, String)
    Public gdctcollNSEBSEIndices As Dictionary(Of String, String)
    Public gdctZALVITROKeyNameMapping As Dictionary(Of String, String)
#End Region

    ''' <summary>
    ''' Public despite its m prefix and Nothing at start, so any writer must first confirm it has
    ''' been opened.
    ''' </summary>
    Public mobjStreamWriter As StreamWriter = Nothing

    ''' <summary>
    ''' Not instantiated here; it remains Nothing until code assigns a dictionary.
    ''' </summary>
    Public gdctIsctiptExcelColl As Dictionary(Of String, IScript)

#Region "TICKER DECLARATION"

    Public gobjTickerNSE As Ticker
    Public gobjTickerZALVITRO As Ticker
    ''' <summary>
    ''' Starts from the TICKER_REQUEST_DELAY constant but can be reassigned at run time.
    ''' </summary>
    Public glngTickerRequestDelay As Long = TICKER_REQUEST_DELAY
#End Region
    Public gstrLDBInstanceName As String = ""

    Public gobjUserAlertConnection As SQLiteConnection

    ''' <summary>
    ''' Each of these is one shared connection object; ADO.NET connections are not guaranteed
    ''' thread-safe, so the reader threads declared further down must not run commands on the same
    ''' one at once.
    ''' </summary>
    Public gobjLTPUpdConn As SqlConnection
    Public gobjTransactionConn As SqlConnection
    Public gobjUserScreenFieldsConn As SqlConnection

    Public gobjUserTransConn As SQLiteConnection
    Public gobjOrdTransactionConn As SqlConnection
    Public gobjQuoteEntryConn As SqlConnection
    Public gobjTrdTransactionConn As SqlConnection
    Public gobjNetTransactionConn As SqlConnection
    Public gobjSQLMastersConn As SqlConnection
    Public gobjSQLScreensConn As SqlConnection
    Public gobjSQLGlobalUserScreensConn As SqlConnection
    Public gblnShowDownloadScriptsWarningOnLogin As Boolean = True

    Public gfrmExchangeTime As frmExchangeTime
    Public gblnSaveWindowLocationAndState As Boolean
    ' True while a screen layout is being loaded or saved; the books then skip their refresh.
    Public gblnLoadSaveLayOut As Boolean

    Public gblnSpeculative As Boolean = True

    ''' <summary>
    ''' GetInstance is called once, when the module's fields initialize, so every later reference
    ''' works with the object it returned then.
    ''' </summary>
    Public gobjBusinessLogic As BusinessLogic = BusinessLogic.GetInstance

    ''' <summary>
    ''' Fixed names of the updater executable, its folder and the MODE and PROXY keys; as Consts
    ''' they cannot be altered at run time.
    ''' </summary>
    Public Const DOWNLOAD_APP_EXE_NAME As String = "DownloaderApp.exe"
    Public Const UPDATES_FOLDER_NAME As String = "UpdateFiles"
    Public Const MODE_STRING As String = "MODE"
    Public Const PROXY_STRING As String = "PROXY"

    Public Const UsefullLinksFile As String = "UsefullLinks.txt"
#Region "Role based menu"

    ''' <summary>
    ''' With these defaults profile-based menus are on and role-and-action menus are off.
    ''' </summary>
    Public gblnProfiles As Boolean = True
    Public gblnRolesAndActions As Boolean = False
    Public gobjMyCustomSetting As New GUI.MyCustomSetting()
    Public gobjKeyMapController As KeyMaps.KeyMapController
    ''' <summary>
    ''' Created empty at module load; both are untyped ArrayLists, so entries come back as Object.
    ''' </summary>
    Public gobjDeniedHash As New ArrayList
    Public gobjGrantHash As New ArrayList
    ''' <summary>
    ''' Private to the module, so only members of modMDI, including its other partial parts, can
    ''' reach this docking content.
    ''' </summary>
    Private wc As Crownwood.Magic.Docking.WindowContent
    Public mblnDockpnlstate As Boolean = True
#End Region


    'Declaration for options
    Public gfrmOptionAid As frmOptionAid

    'Added on 01-07-2009
    Public gblnUseForceFullReconnect As Boolean = True
    Public gblnShowOrderSent As Boolean = True
    Public gblnFeezeKeyBooks As Boolean
    Public gblnShowSquareOffInNetPosition As Boolean
    Public gblnShowCancelAllInOrderBook As Boolean
    Public gblnUSEColorReports As Boolean
    'fore ground color of listview
    Public gstrListViewColor As String

    ''' <summary>
    ''' Declared Long despite the int prefix; it starts at zero.
    ''' </summary>
    Public gintOrderDelayTime As Long = 0


    Public gblnBroadcastMessageLog As Boolean

    'Sensex message implementation
    Public gblnSensexMessageLog As Boolean
    Public gstrSensexMessageLogCreationTime As String

    'Interactive message implementation
    Public gblnInteractiveMessageLog As Boolean

    'public data btw atslite - atsmkt 
    Public gblnIsAtsMarketWatchOpen As Boolean = False

    'Max User Selected in dropdown
    Public glngMaxUserInDropDown As Long = 100
    ''' <summary>
    ''' Two separate limits: 100 entries for a dropdown and 20000 for the whole user collection.
    ''' </summary>
    Public glngMaxUserCollCount As Long = 20000


    Public glstRemarksColl As List(Of String)

#Region "Variable Declaration For Multi Leg MW"

    ''' <summary>
    ''' Instantiated empty at module load, so it can be enumerated or added to before any market
    ''' watch is opened.
    ''' </summary>
    Public gfrmMarketWatch As New List(Of frmMultiLegMW)

    ''' <summary>
    ''' Column header texts kept in one place; any lookup of a grid column by these names must match
    ''' the text exactly.
    ''' </summary>
    Public gstrBuyPriceColNm As String = "BUY PRICE"
    Public gstrBorrowPriceColNm As String = "Borrow Rate"
    Public gstrSellPriceColNm As String = "SELL PRICE"
    Public gstrBuyQtyColNm As String = "BUY QTY"
    Public gstrLendPriceColNm As String = "Lend Rate"
    Public gstrSellQtyColNm As String = "SELL QTY"
    Public gstrSymbolColNm As String = "SYMBOL"

    ''' <summary>
    ''' Typed Short, so its range stops at 32767.
    ''' </summary>
    Public gintNoOfMWOpen As Short = 0

#End Region

    Public gobjUtilityConnParameters As Utilities.UtilitiesHelper.UtilityConnParameters
    Public gobjUtilityLoginDetails As Utilities.UtilitiesHelper.UtilityLoginDetails
    Public gobjUtilityEMS As Utilities.UtilitiesHelper.UtilityEMS
    Public gobjUtilityScript As Utilities.UtilitiesHelper.UtilityScript
    Public gobjUtilitySQLScript As Utilities.UtilitiesHelper.UtilityScritSql

    Public gobjUserAlertController As UserAlertsController
    Public gobjUserAlertsHit As System.Collections.ObjectModel.ObservableCollection(Of UserAlertHitNotification)

    Public gfrmMDIMain As frmMDI

    Public gfrmMarketByPrice As frmMarketByPrice
    Public gfrmAuctionMBP As frmAuctionMBP
    Public gfrmDetailsSecurityContract As GUI.cmpForm
    Public gfrmClientMessages As frmClientMessages
    Public gfrmAdminMessages As frmAdminMessages
    Public gfrmBroadCastMessages As frmMessages

    Public gfrmMarketAlerts As frmMarketAlerts

    ''' <summary>
    ''' Unlike gfrmPopupWinColl just below, this Hashtable is not created here and stays Nothing
    ''' until assigned.
    ''' </summary>
    Public gfrmMstrChilds As Hashtable
    ''' <summary>
    ''' Created empty at module load, typed so only cmpForm instances can be added.
    ''' </summary>
    Public gfrmSwitchPopupWinColl As List(Of GUI.cmpForm) = New List(Of GUI.cmpForm)
    Public gfrmPopupWinColl As New Hashtable
    Public gstrActivePopupWin As String = ""
    Public gintActivePopUpTabIndex As Int32 = 0
    Public gobjfrmQuoteStrategies As frmQuoteStrategies

    Public gblnIsMBPActive As Boolean = False

    'Multiple Market watch
    Public gintNumberOfMarketWatch As Integer = 0
    ''' <summary>
    ''' With these defaults up to 25 market watches may be created, but the open limit is 10, each
    ''' holding at most 100 tokens.
    ''' </summary>
    Public gintMaxNoOfMWsCreatable As Integer = 25

    Public MAX_NO_OF_MARKET_WATCHES_OPEN As Integer = 10
    Public MAX_MARKET_WATCH_TOKENS_PER_MW As Integer = 100

    'data sorted according to names of indices 
    Public gobjSortedIndicesByName As ArrayList
    Public gobjfrmIndices As frmIndices
    Public gobjfrmIndicesChart As frmIndicesChart
    Public gobjSQLLiteScreensCon As SQLiteConnection 'used for marketwatch
    Friend gobjSQLLiteUserScreenFieldsCon As SQLiteConnection
    'Variables used to store the max digit values got from the server in login process 
    Public glngMaxOEId As Long
    Public glngMaxTRId As Long
    Public glngMAXMPSequenceId As Long
    Public glngMAXUDSequenceId As Long

    ''' <summary>
    ''' Win32 GetInputState takes no arguments and reports whether mouse or keyboard input is
    ''' waiting in the calling thread's queue.
    ''' </summary>
    Public Declare Function GetInputState Lib "user32" () As Long
    'private declaration is important in VB to keep the integrity of Vb Forms.
    Private Declare Function Putfocus_Main Lib "user32" Alias "SetFocus" (ByVal hwnd As IntPtr) As IntPtr
    Public gblnLDBSelf As Boolean
    Public gblnLDBAll As Boolean
    Public gblnProOrders As Boolean
    Public gblnInstitutionalOrders As Boolean
    Public gblnMarketWatchLocal As Boolean = False
    Public gblnRefreshBooksOnBroadcast As Boolean = False
    Public gblnRefreshMTM As Boolean = False
    Public gblnOnlineMTMPL As Boolean = False

    Public gblnDisplaySelectedContractInAdd As Boolean = False
    ''' <summary>
    ''' Three collections of the same LDB type, left as Nothing until assigned.
    ''' </summary>
    Public gobjMarketWatchColl As LDB.LocalMarketWatch.MarketWatchCollection
    Public gobjIndexMarketWatchColl As LDB.LocalMarketWatch.MarketWatchCollection
    Public gobjIndustrialMarketWatchColl As LDB.LocalMarketWatch.MarketWatchCollection

    ''' <summary>
    ''' Calls the kernel32 Beep function; freq is in hertz and duration in milliseconds, and the
    ''' call returns only after the tone ends.
    ''' </summary>
    Public Declare Auto Function Beep Lib "kernel32.dll" _
                    (ByVal freq As Integer, ByVal duration As Integer) _
                    As Boolean
    Public BROKER_ID As String = "BROKER"
    Public gblnDownloadStatus As Boolean = True

    Public gblnShowOrderDetails As Boolean
    Public gstrCatExSelranex As String
    Public gstrCMSymbol As String
    Public gstrCMSeries As String
    ''' <summary>
    ''' EX_NSE comes from the imported Constants namespaces, so this, the default exchange and the
    ''' FNO exchange below all start on the same exchange.
    ''' </summary>
    Public gstrCMExchange As String = EX_NSE
    Public gstrDefaultExchange As String = EX_NSE
    Public gblnIsSettingsChanged As Boolean = False

    Public gblnUseDefaultDQPercent As Boolean
    Public gblnUseDefaultDQ As Boolean
    Public gblnUseDefaultQuantity As Boolean
    Public gblnUseDefaultPrice As Boolean
    Public gblnUseDefaultProtectionPercentage As Boolean

    Public gstrCMKey As String
    Public glngCMToken As Long
    Public glngFNOToken As Long
    Public gstrFNOInstrumentName As String
    Public gstrFNOSymbol As String
    Public gstrFNOExpiryDate As String
    Public gstrFNOStrikePrice As String
    Public gstrFNOOptionType As String
    Public gstrFNOExchange As String = EX_NSE
    Public gintCurrentSegment As Integer

    Public gfrmActiveMarketWatch As frmMultiLegMW
    'This value disables the 100 continues message from server
    Public gintHTTPTimeOut As Integer = HTTP_TIMEOUT_MIN
    Public gbln100Continues As Boolean = True
    Public gblnHTTPCompressed As Boolean = False
    ''' <summary>
    ''' The helper is created once at module load and shared by every HTTP caller through this
    ''' field.
    ''' </summary>
    Public gobjHTTPHelper As HTTPRequestHelper.HTTPHelper = New HTTPRequestHelper.HTTPHelper
    Public gblnVSATUser As Boolean
    Public gobjGetDataForStocks As DataForStocks.GetDataForStocks
    Public gstrHttpScriptFileLocation As String

    ''' <summary>
    ''' Servlet paths that begin with a slash rather than complete URLs, so a server address is
    ''' needed in front of them.
    ''' </summary>
    Public Const URL_SERVER_PARAMETERS As String = "/ParametersServlet"
    Public Const URL_LOGIN As String = "/LoginServlet"
    Public Const URL_MENUIds_FETCH As String = "/GetActionsForUser"

    Public gstrVersion As String

    Public gblnMultipleBrokerEdition As Boolean

    ''' <summary>
    ''' Date fields default to the minimum Date value until assigned, so a comparison before login
    ''' sees that value rather than a real date.
    ''' </summary>
    Public gdteServerDate As Date
    Public gdteNSEDate As Date
    Public gdteZALVITRODate As Date

    Public gstrFtpServer As String
    Public gstrFtpUserName As String
    Public gstrFtpPassword As String
    Public gstrFtpPath As String = ""
    ''' <summary>
    ''' Default archive names for the FTP masters and screens downloads; the commodities name has no
    ''' default and stays Nothing until set.
    ''' </summary>
    Public gstrFtpMastersFileName As String = "Masters.zip"
    Public gstrFtpScreensFileName As String = "Screens.zip"
    Public gstrFtpCommoditiesFileName As String

    'variables to be used in Multi order for checking the settings and calculation
    Public gstrMaxOrderQuantity As String = ""
    Public gstrMaxOrderValue As String = ""
    Public gstrMinOrderQuantity As String = ""
    Public glngDefaultQuantity As Long = 0
    Public glngDefaultDisclosedQuantity As Long = 0
    Public glngDQPercentage As Long = 0
    ''' <summary>
    ''' Typed Double despite the lng prefix, so fractional prices and percentages fit.
    ''' </summary>
    Public glngDefaultPrice As Double = 0
    Public glngDefaultProtectionPercentage As Double = 0

    'variables to be used for default settings as per the requirements 
    Public gblnDefaultSettingOfProClientIfApplicable As Boolean
    Public gblnDefaultSettingOfDelivery As Boolean
    Public gblnShowAdminPopUp As Boolean = True
    Public gblnDisableConfirmationPopUp As Boolean = False
    Public gblnBeepOnTrade As Boolean = False
    Public gblnDownloadAllTradesOnQuery As Boolean = False
    Public gblnBeepOnTrigger As Boolean = False
    Public gblnBeepOnOrder As Boolean = False
    Public gblnShowFastOrderEntryPanel As Boolean = False 'Show Fast or detailed order panel on initialization 
    ''' <summary>
    ''' Retention defaults to the EOTODY constant from the imported Constants namespaces.
    ''' </summary>
    Public gstrOrdRetentionStatus As String = EOTODY

    'changes as per the specifications given by sebi
    Public gblnDoNotCloseMWonLock As Boolean = False

    Public gblnControlOnOrderEntry As Boolean = True
    Public gblnCustomOrderEntryKeys As Boolean = False
    Public gstrOrderKey1 As String = ""
    Public gstrOrderKey2 As String = ""
    Public gblnOrderEntryOnCustomKeyCombination As Boolean = True

    ''' <summary>
    ''' Defaults come from the imported Strategy constants; the volume value starts empty and must
    ''' be set before a fixed volume can be used.
    ''' </summary>
    Public gstrArbitrageOrderPriceType As String = ARBITRAGE_ORDERPRICE_TYPE_LTP
    Public gstrArbitrageOrderVolumeType As String = ARBITRAGE_ORDERVOLUME_TYPE_FIXED
    Public gstrArbitrageOrderVolumeValue As String = ""

    '------------------Variables declared for package thread start -----------------------
    Public gobjConnectThread As Thread
    Public gobjManageMessageThread As Thread
    Public gobjManageDirectBcastThread As Thread
    Public gobjBroadCastMessagePumpThread As Thread
    ''' <summary>
    ''' VB array bounds are upper bounds, so (0) gives a one-element array, with index 0 only, until
    ''' it is redimensioned.
    ''' </summary>
    Public gobjBroadCastMessagePumpAdditionalThreads(0) As Thread
    Public gobjInteractiveMessagePumpThread As Thread
    Public gobjExcelAndChartMsgMessagePumpThread As Thread
    Public gobjConnectOverHTTP As Thread
    Public gobjHBThread As Thread
    Public gobjDirectBroadcastReceiveThread As Thread
    Public gobjBroadcastReceiveThread As Thread
    '-----------------Thread declaration for package thread end -----------------------------------
    Public gstrConnectionMode As String
    Public gstrBroadcastMode As String
    Public gblnBroadcastOverHTTP As Boolean

    'Variables declared to read the data received from socket
    Public gobjReceiveDirectBroadcastSocket As SocketConnection.SocketHelper
    Public gobjReceiveSocket As SocketConnection.SocketHelper
    Public gobjHBSocket As SocketConnection.SocketHelper
    Public gstrDirectBroadcastReadingServerIP As String
    Public gstrBroadcastServerIP As String

    'BroadCastReceiveIP is the IP on which broadcast messages are received
    Public gstrBroadcastReceiveIP As String

    Public gblnSendOrderOverInteractiveIP As Boolean = False 'Check for the box Sendorder over IP whether this box should send Orders over the Interactive IP
    Public gblnOrdOverTCP As Boolean = False 'Check for the box "Order Over TCP" whether this box should send Orders over TCP socket
    Public gblnBooksOverTCP As Boolean = False 'Check for the box "Book Data over TCP" whether this box should send Book Data over TCP socket
    Public gstrInteractiveIP As String 'This variable stores the IP which is to be assigned to Interactive Variable
    Public gobjInteractiveThread As Thread 'Declaration for interactive thread specially used to create a different thread for Interactive as it is to send messages from Desktop and form MDI
    Public gobjInteractiveSocket As SocketConnection.SocketHelper 'Declaration for interactive socket which is going to handle the interactive socket





    Public gobjExcelSocketThread As Thread
    Public gobjExcelSocket As SocketConnection.SocketHelper

    ''' <summary>
    ''' Both poll settings default to 1.
    ''' </summary>
    Public gintSocketPoolFreqInteractive As Integer = 1 'All the threads going to sleep for some time 
    Public gintSocketPoolFreqBroadcast As Integer = 1


    Public gblnConnectOnHTTP As Boolean = False 'Flag is set when active HTTP Request is made
    Public gblnStopHTTPThread As Boolean = False 'Flag is Set when HTTP thread is stopped

    ''' <summary>
    ''' Both arrays have upper bound 2, so each holds three entries at indices 0 to 2; if they are
    ''' used as pairs, keep their bounds equal.
    ''' </summary>
    Public mstrBroadcastParameterNames(2) As String
    Public mstrBroadcastParameterValues(2) As String

    ''' <summary>
    ''' Defaults to 40.
    ''' </summary>
    Public gMaxMessagesCount As Integer = 40

    'Add changes for automatic showing and closing of MW
    Public gintMWThreasholdValue_Close As Integer = 400
    Public gintMWThreasholdValue_open As Integer = 200

    Public gblnMDIClosing As Boolean

    'Variable used to store the server lock status
    Public gblnTerminalLocked As Boolean = False

    Public gdteLastTime As Date

    Public gstrPassword As String
    Public gstrTransactionPwd As String

    ''' <summary>
    ''' Both intervals start from ConnSettings defaults and can be reassigned.
    ''' </summary>
    Public glngLockInterval As Long = ConnSettings.DEFAULT_LOCK_INTERVAL
    Public glngLogOutInterval As Long = ConnSettings.DEFAULT_LOGOUT_INTERVAL

    ''' <summary>
    ''' Arrays left as Nothing; reading Length or an element before assignment throws.
    ''' </summary>
    Public gobjZALVITRO_EQ_Symbols() As String
    Public gobjNSE_EQ_Symbols() As String

    Public gobjZALVITRO_EQ_CompanyNames() As String
    Public gobjNSE_EQ_CompanyNames() As String


    Public gstrGetRMSExchange As String
    Public gstrGetRMSSegment As String

    '' =========================================================================
    '' THIS SECTION WRITTEN TO SEND MESSAGE Request
    '' =========================================================================
    Private mstrMsgCode As String = "          "
    Private mstrTblName As String = "Refresh                       "
    Private mstrDirection As String = "1"
    Private mstrIntToken As String = "0         "
    Private mstrISINNo As String = "                              "
    Private mstrInstrumentType As String = "          "
    Private mstrSymbol As String = "                    "
    Private mstrSeries As String = "  "
    Private mstrExpiryDate As String = "0         "
    Private mstrStrikePrice As String = "0                   "
    Private mstrOptionType As String = "          "
    Private mstrMsgType As String = " "
    Private mstrExchange As String = " "
    Private mstrMarket As String = " "
    Private mstrSegment As String = " "
    Private mstrFiller As String = "  "
    Private mstrDestination As String = " "
    Private mstrToken1 As String = "0         "
    Private mstrToken2 As String = "0         "
    Private mstrMsgOrgTime As String = "0         "
    Private mstrPurpose As String = "P"

    ''' <summary>
    ''' Evaluated once when the module initializes, from the two fields above: the 10-character
    ''' message code plus the 30-character table name gives a 40-character upper part; later changes
    ''' to those fields do not rebuild this string.
    ''' </summary>
    Private mstrHeaderUpperPart As String = mstrMsgCode & mstrTblName

    'Length is wrong for the ISINNo variable as the length was consistently inconsistent
    Private mstrHeaderLowerPart As String = mstrDirection & mstrIntToken & mstrISINNo & mstrInstrumentType & mstrSymbol & mstrSeries & mstrExpiryDate & mstrStrikePrice & mstrOptionType & mstrMsgType & mstrMarket & mstrSegment & mstrFiller & mstrExchange & mstrDestination & mstrToken1 & mstrToken2 & mstrMsgOrgTime & mstrPurpose

    'Socket Excel & Chart variable declarations
    Private mobjSocketExcelAndChartMsgQueue As Queue
    Public gobjSync_ExcelAndChartMsgQueue As Queue

    ''' <summary>
    ''' Upper bound 24, so each array holds 25 entries at indices 0 to 24.
    ''' </summary>
    Private mstrOrderNameParameters(24) As String
    Private mstrOrderValuesParameters(24) As String

    Public gblnEnable2FA As Boolean
    'gets the path to 2fa file to be stored
    Public gstr2FAFileName As String = ""
    Public gstrCustomizeImagedownloadPath As String
    Public gblnRetainLastLoginInfo As Boolean
#Region "Properties Button64 Control"

    ''' <summary>
    ''' Private chart-layout fields; nothing outside modMDI can read or set them, so any use lives
    ''' in this module's own parts.
    ''' </summary>
    Private _is3DEnable As Boolean
    Private _isClustered As Boolean

    Private _intInclination As Integer
    Private _intPerspective As Integer
    Private _intRotation As Integer
    Private _intWallWidth As Integer

    Private _isRightAngleAxes As Boolean
    Private _intPointDepth As Integer
    Private _intPointGapDepth As Integer
    ''' <summary>
    ''' The only field in this group given an explicit initializer, False; the rest start at False
    ''' or zero by default.
    ''' </summary>
    Private _isAutoPosition As Boolean = False
    Private _posistionX As Integer
    Private _posistionY As Integer
    Private _posistionHeight As Integer
    Private _posistionWidth As Integer
    Private _innrtPosistionX As Integer
    Private _innerPosistionY As Integer
    Private _innrePosistionHeight As Integer
    Private _innerPosistionWidth As Integer

#End Region

End Module
