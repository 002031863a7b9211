' Declares the shared and per-window state of a partial form class that hosts a MultiLegMW grid
' control and a right-click context menu. The shared constructor wires two shared timers and the
' grid helper's server messages once for the whole type. The instance constructor builds the
' designer controls, and Dispose releases them. The remaining fields hold selection, layout,
' record and search state used by the rest of the class, plus fixed-size parameter arrays.
Imports System.ComponentModel
Imports Constants
Imports GUI
Imports Utilities
Imports Search
Imports ExportData
Imports LDB.clsDBController
Imports LDB
Imports KeyMaps
Imports LDB.LocalMarketWatch
Imports System.Runtime.CompilerServices
Imports System.Threading
Imports Vs2010Renderers
Imports Vs2010Renderers.Controls
Imports BoltWindowManager
Imports System.Timers
Imports Utilities.clsGlobalFunctions
Imports Utilities.clsUtilities
Imports Utilities.modMessages
Imports Utilities.Screen_Settings2
Imports MultiLegMW
Imports RecordSplitter


Partial Public Class frmMultiLegMW
    Inherits cmpForm
    Implements IBaseForm


#Region "Events"
    ''' <summary>
    ''' These events are Shared, so they belong to the type rather than to one window: a handler
    ''' added here hears raises from every window. A static delegate keeps each subscriber
    ''' referenced until that subscriber removes its handler.
    ''' </summary>
    Public Shared Event HeaderDisplay As HeaderDisplayEventHandler
    Public Shared Event TitleBarDisplay As TitleBarDisplayEventHandler
    Public Shared Event OnScriptsAdded As OnScriptsAddedEventHandler
#End Region

#Region "Member Variables"

    ''' <summary>
    ''' Both flags are Shared and start as True, so toggling the header or title bar affects every
    ''' window of this class at once.
    ''' </summary>
    Private Shared mblnShowHeader As Boolean = True
    Private Shared mblnShowTitleBar As Boolean = True
    ''' <summary>
    ''' Both timers are shared by all windows. Each takes its interval from a global threshold value
    ''' once, when the type initializes, so a later change to that global does not change the
    ''' interval. A newly constructed timer does not run until it is started.
    ''' </summary>
    Private Shared Close_BroadcastControllerTimer As New System.Timers.Timer(gintMWThreasholdValue_Close)
    Private Shared Open_BroadcastControllerTimer As New System.Timers.Timer(gintMWThreasholdValue_open)
    ''' <summary>
    ''' These Integer fields start at 0, which is also the first valid row and column.
    ''' </summary>
    Private mintSelectedCol As Integer
    Private mintSelectedRow As Integer
    ''' <summary>
    ''' The column and row arrays stay Nothing until they are assigned. The column and record counts
    ''' are held separately from them.
    ''' </summary>
    Private mobjMWColumns As MWColumn()
    Private mobjMWRows As MWRow()
    Private mintNumberOfColumns As Integer
    Private mintNumberOfRecords As Integer
    Private mobjRecordHelper As RecordHelper
    Private mobjRecordHelperExcelSELRANEX As RecordHelper
    Private mlngMarketWatchId As Long
    Private mlngMarketWatchType As Long
    ''' <summary>
    ''' This field is Public, so other code can read or replace the searched script directly.
    ''' </summary>
    Public mobjSearchedScript As IScript
    Private mstrSecurities As String
    Private mblnLoaded As Boolean
    Private mstrMarketWatchName As String
    Private mblnHasRowsAddedMoved As Boolean
    Private mblnHasColumnReOrdered As Boolean
    Private mblnHasColumSorted As Boolean
    Private mobjMarketWatchHelper As MarketWatchHelper
    Private mblnItemClicked As Boolean
    Private mblnDefaultItemClicked As Boolean
    Private mobjSenderMW As frmMultiLegMW
    Private mblnIsCopy As Boolean
    Private mintOldRow As Integer
    Private mstrRowKey As String
    Private mobjSearchedScriptSearchForm As frmSearchContracts
    Private mobjMarketStatistics As frmMarketStatistics
    Private mblnAllowBlankRow As Boolean
    Private mblnIsTemporaryMarketWatch As Boolean
    ''' <summary>
    ''' The blank-row image index starts at 0.
    ''' </summary>
    Private mlngBlankRowImageIndex As Long = 0
    Private mintMaxRowEver As Integer

    Friend WithEvents mntCorprateInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntAnnouncements As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntBoardMeetings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntShareholdingpattern As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntFinancialResults As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntCompanyAddress As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntTechnicalReports As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntExportMarketWatch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntAddNextMonthScript As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntTotalNoofScript As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntOpenOptionAid As System.Windows.Forms.ToolStripMenuItem
    Private mblnISFixedMW As Boolean

#End Region

    ''' <summary>
    ''' A shared constructor runs once, before the type is first used. Each handler is therefore
    ''' attached exactly once, however many windows open. Attaching them per instance would make one
    ''' Elapsed or message fire its handler once for each window ever created.
    ''' </summary>
    Shared Sub New()
        ' System.Timers.Timer raises Elapsed on a thread pool thread unless a SynchronizingObject
        ' is set. Any handler work on controls must therefore be marshalled back to the UI thread.
        ' AutoReset defaults to True, so a started timer keeps firing.
        AddHandler Close_BroadcastControllerTimer.Elapsed, AddressOf Close_BroadcastControllerHandler
        AddHandler Open_BroadcastControllerTimer.Elapsed, AddressOf Open_BroadcastControllerHandler
        ' The grids' Open (a row added) and Remove (a row deleted) messages go to the server as the window's own do.
        AddHandler MultiLegMW.MarketWatchHelper.SendOpenCloseMessageToServer, AddressOf modMDI.SendMessagesOverSocket
    End Sub

    ''' <summary>
    ''' InitializeComponent creates the designer controls and assigns the WithEvents fields, which
    ''' hooks up their Handles clauses. Any code that touches the menu items or the grid must run
    ''' after this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

#Region " Windows Form Designer generated code "

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container's components are released only on an explicit Dispose (disposing True). On
        ' the finalizer path those managed objects may already have been finalized. The base
        ' Dispose runs in both cases.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents mntRect As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntSaveScreenSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntFont As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntRefreshColorSettings As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' This is the grid control; it is declared WithEvents, so its events reach this form's Handles
    ''' methods once InitializeComponent assigns it.
    ''' </summary>
    Friend WithEvents ctlMarketWatchControl As MultiLegMW.MultiLegMW
    Friend WithEvents mntToolStripMenuItemSeperator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mntEditColumns As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntEditMWColorSettings As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The context menu is assigned by the designer code, as are the menu items and separators
    ''' declared around it.
    ''' </summary>
    Friend WithEvents mnuRightClick As Vs2010Renderers.Controls.Vs2010ContextMenu
    Friend WithEvents mntSaveSymbolSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntAddBlankRow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntBuy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntSell As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntAddAlert As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntToolStripMenuItemSeperator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mntToolStripMenuItemSeperator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mntAddScrips As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntAddBulkOrder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntAddReutersFeed As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntToolStripMenuItemSeperator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mntToolStripMenuItemSeperator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mntToolStripMenuItemSeperator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mntToolStripMenuItemSeperator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mntToolStripMenuItemSeperator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mntViewNetPosition As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntViewTradeDetails As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntViewMarketMovement As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntViewOrderDetails As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntExportAsCSVViewOnly As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntExportAsCSV As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntOpenAutoOrderExcel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntChart As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntChartForZALVITRO As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntOpenMarketWatch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntHeaderDisplay As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntAddScripsFromFile As ToolStripMenuItem
    Friend WithEvents opfOpenScripFile As OpenFileDialog

#End Region

#Region "New MarketWatch Related Variables"

    ''' <summary>
    ''' These reference-type fields start as Nothing and must be assigned before use.
    ''' </summary>
    Private mobjMarketWatchController As MarketWatchController
    Private mobjMWTokenCollection As MarketWatchTokensCollection
    Private mstrCurrentKey As String
    Private mobjCurrentScrip As IScript
    Private mobjTempMW As TemporaryMW
    Private mobjSearchEventArg As SearchEventArgs
    Private mobjScripColl As ScriptCollection
    ''' <summary>
    ''' In Visual Basic the declared bound is the last index, so a bound of 24 gives 25 elements
    ''' (indices 0 to 24). Each name array shares its bound with the matching value array, so an
    ''' index that is valid in one is valid in the other.
    ''' </summary>
    Private mstrOrderNameParameters(24) As String
    Private mstrOrderValuesParameters(24) As String
    Private mstrTradeNameParameters(24) As String
    Private mstrTradeValuesParameters(24) As String
    ''' <summary>
    ''' A bound of 18 gives 19 elements, indices 0 to 18, for both the name array and the value
    ''' array.
    ''' </summary>
    Private mstrNameParameters(18) As String
    Private mstrValueParameters(18) As String


#End Region

End Class
