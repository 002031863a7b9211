' Declares the state, Win32 interop and designer controls of a net-position list form that derives
' from GUI.cmpForm and implements IBaseForm, as one part of a partial class. A user32 SendMessage
' import and ListView message constants allow column settings to be read and written through an
' LV_COLUMN structure passed by reference. Short index fields start at zero, and numeric fields
' hold per-row and running-total quantities, values, P&L and MTM figures. The constructor builds
' the designer controls before running custom initialization, and Dispose releases the designer
' container before the base form. Option Strict Off permits late binding and implicit narrowing
' conversions throughout the class.
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices
Imports System.Windows.Forms.ListView
Imports System.Text
Imports System.Threading
Imports GUI
Imports GUI.cmpForm
Imports Utilities
Imports CommonFunctions

Partial Public Class frmListNetPosition
    Inherits GUI.cmpForm
    Implements IBaseForm

#Region "Dll Import"
    ''' <summary>
    ''' CharSet.Auto resolves to the Unicode SendMessageW entry point on current Windows, and
    ''' SetLastError lets callers read the failure code through Marshal.GetLastWin32Error after a
    ''' call.
    ''' </summary>
    <DllImport("user32.dll", CharSet:=CharSet.Auto, SetLastError:=True)> _
    Public Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal Message As Integer, ByVal wParam As Integer, ByRef objLVCOLUMN As LV_COLUMN) As Integer

    End Function
#End Region

#Region "Class variables"
    ''' <summary>
    ''' New String(19) sizes by upper bound, so this array and the next each hold 20 entries,
    ''' indexes 0 through 19, and start out filled with Nothing.
    ''' </summary>
    Private mstrNameParameters As String() = New String(19) {}
    Private mstrValueParameters As String() = New String(19) {}
    ''' <summary>
    ''' Although named like a constant, this is a writable instance field that starts at 25.
    ''' </summary>
    Private NUMBER_OF_COLUMNS As Integer = 25
    Private mblnAggregateData As Boolean
    Private mobjNetPositionScreen As LocalDb.ScreenSQL
    Private mblnRefreshNetPosOnCheckBoxClick As Boolean
    Private mblnLoadCompleted As Boolean
    ''' <summary>
    ''' Shared, so one map is seen by every instance of this form rather than one per window.
    ''' </summary>
    Private Shared mobjNetPosLocationMap As System.Collections.Hashtable
    Private mobjNetPosColHeaders As String()
    Private mblnIsColResized As Boolean = True
    ''' <summary>
    ''' Declared by upper bound 7, giving eight slots, indexes 0 through 7.
    ''' </summary>
    Private mstrFilterParam(7) As String
    Private mblnDockpnlstate As Boolean
    Private mblnIsServletRefresh As Boolean = False
    Private mintPartialSquareOffQty As Integer
    Private mobjPartialTradeModification As PartialTradeModification
    Private mintOriginalColumnWidths As Integer()
    Private mintColumnWidthsToSet As Integer()
    Private mobjHideColList As New System.Collections.ArrayList
    Private mintExchId As String = ""
    Private mintSelranexId As String = ""
    Private mstrSegName As String = ""
    Private mstrTokenVal As String = ""
    Private mstrDelIntra As String = ""
    Private mstrDelIntraDescp As String = ""
    Private mlngBuyQty As Long = 0
    Private mlngSellQty As Long = 0
    Private mdblBuyVal As Double = 0
    Private mdblSellVal As Double = 0
    Private mdblAvgBprice As Double = 0
    Private mdblAvgSPrice As Double = 0
    Private mlngBroadLot As Long = 0
    Private mstruserID As String
    ''' <summary>
    ''' CStr(0) yields the string "0".
    ''' </summary>
    Private mstrAdminUSID As String = CStr(0)
    Private mMPCnid As Short
    Private mSDvalue As LDB.StartOfDayPositions.SDvalues
    Private mlngBuytrdlmtQty As Long
    Private mlngSelltrdlmtQty As Long
    Private mdblPL As Double = 0
    Private mSdNetAmnt As Long = 0
    Private mSdNetQty As Long = 0
    Private mdblCFVal As Double = 0
    Private mdblCfApr As Double = 0
    Private mlngCfQty As Long = 0
    ''' <summary>
    ''' Win32 ListView messages are offsets from LVM_FIRST (4096), so LVM_GETCOLUMN is 4191 and
    ''' LVM_SETCOLUMN is 4192; LVCF_ORDER (32) is the mask bit that makes the column's display order
    ''' field valid in LV_COLUMN.
    ''' </summary>
    Private Const LVM_FIRST As Integer = 4096
    Private Const LVCF_ORDER As Integer = 32
    Private Const LVM_GETCOLUMN As Integer = LVM_FIRST + 95
    Private Const LVM_SETCOLUMN As Integer = LVM_FIRST + 96
    Private mobjTempMW As TemporaryMW
    Private mobjSearchEventArg As Search.SearchEventArgs
    Private mobjScripColl As Utilities.ScriptCollection
    Private mobjTokenColl_For_OPENMBP As ArrayList

    ''' <summary>
    ''' Created with the instance, so code can add to it without a Nothing check; the four
    ''' hashtables below are created eagerly for the same reason.
    ''' </summary>
    Private mobjTotalTokenColl As New ArrayList

    Private mobjCMPThread As Thread
    Private mobjUniqueCMP_MTM As New Hashtable
    Private mobjWrapperUniqueCMP_MTM As New Hashtable
    Private mobjUniqueLTP_PerScrip As New Hashtable
    Private mobjWrapperUniqueLTP_PerScrip As New Hashtable

    'variables used for shorting the listview
    Private lintTokenColIndx As Short = 0
    Private lintExchColIndx As Short = 0
    Private lintSelranexColIndx As Short = 0 'Name changed from SELRANEXColIndx to lintSelranexColIndx
    Private lintUsIdColIndx As Short = 0
    Private lintDelIntrColIndx As Short = 0

    Private lintBQTYColIndx As Short = 0
    Private lintBVALColIndx As Short = 0
    Private lintSQTYColIndx As Short = 0
    Private lintSVALColIndx As Short = 0
    Private lintCFQTYColIndx As Short = 0
    Private lintCFVALColIndx As Short = 0
    Private lintCFAPRColIndx As Short = 0
    Private lintPLIndex As Short = 0 'variable declared for Profit & Loss(P&L)
    Private lintMTMPLIndex As Short = 0 'variable declared for MTM P&L
    Private lintMTMIndex As Short = 0 'variable declared for MTM
    Private lintBFQtyColIndx As Short = 0
    Private lintBFValColIndx As Short = 0
    Private lintBFAPRColIndx As Short = 0
    Private lintCMPColIndx As Short = 0
    Private lintLTRColIndx As Short = 0
    Private lintDealerIndex As Short = 0
    Private lintuniqueIndex As Short = 0
    Private lintCMPIdentifierIndex As Short = 0
    Private lintMarketLotIndex As Short = 0 'Locating market Lot index

    'variable used for getting the Updated quantities,Value,Marketorder status for particular token value.
    Private lstrExch As String = ""
    Private lstrMarket As String = ""
    ''' <summary>
    ''' No initializer, so this builder is Nothing until assigned and must be created before first
    ''' use; the same holds for lstrSearchKey.
    ''' </summary>
    Private lstrToken As StringBuilder
    Private lstrUsId As String = ""
    Private lstrDelIntra As String = ""
    Private lstrDealer As String = ""
    Private lintBQTY As Int32 = 0
    Private ldblBVAL As Double = 0
    Private lintSQTY As Int32 = 0
    Private ldblSVAL As Double = 0
    ''' <summary>
    ''' These two have no initializer but still start at 0, the default for numeric fields.
    ''' </summary>
    Private lintCFQTY As Int32
    Private ldblCFVAL As Double
    Private lDblPL As Double = 0 'variable added for (P&L)
    Private ldblMTM As Double = 0 'variable added for MTM
    Private ldblMTMPL As Double = 0 'variable added for MTM P&L
    Private lintTotalBQTY As Int32 = 0
    Private ldblTotalBVAL As Double = 0
    Private lintTotalSQTY As Int32 = 0
    Private ldblTotalSVAL As Double = 0
    Private ldblTotalPL As Double = 0 'variable added for total (P&L)
    Private ldblTotalMTM As Double = 0 'variable added for total MTM
    Private ldblTotalMTMPL As Double = 0 'variable added for total MTM P&L
    Private lintTotalCFQTY As Int32 = 0
    Private ldblTotalCFVAL As Double = 0
    Private lintCnt As Integer = 0
    Private lvitem As ListViewItem

    'variable used to hold Purchase & Sales order No.
    Private lstrMPIdinList As String = ""
    Private lblnFound As Boolean = False
    Private lintItemPos As Short
    Private lintMPIDColIndx As Short
    Private lintActualRecCnt As Short
    Private lintColumnCounts As Short

    'Variable used for creating unique listview key based on token ,market,exchange,userid....etc
    Private lstrSearchKey As StringBuilder
    Private lobjBroadRefRecordHelper As RecordSplitter.RecordHelper
    ''' <summary>
    ''' Starts at -1, which is not a valid zero-based list index.
    ''' </summary>
    Private mintUpdateItemIndex As Short = -1
    Private mintCFQTY As Integer = 0

#End Region


#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Initialize_customComponent is called only after InitializeComponent, so any work it does on
    ''' the form's controls finds them already created by designer setup.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        Initialize_customComponent()
    End Sub

    ''' <summary>
    ''' Components are released only when disposing is True, meaning Dispose was called from code
    ''' rather than from the finalizer; the base form is disposed in both cases.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' Container holding designer-created components, released in Dispose.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods in any part of this partial class handle these controls' events
    ''' through Handles clauses.
    ''' </summary>
    Friend WithEvents pnlSearchResult As cmpPanel
    Friend WithEvents pnlButtons As cmpPanel
    Friend WithEvents pnlSearch As cmpPanel
    Friend WithEvents btnFind As cmpButton
    Friend WithEvents btnCancel As cmpButton
    Friend WithEvents btnSquareoffAll As cmpButton
    Friend WithEvents btnSquareOff As cmpButton
    Friend WithEvents pnlHeader As cmpPanel
    Friend WithEvents chkBroughtForward As System.Windows.Forms.CheckBox
    Friend WithEvents chkDaysPosition As System.Windows.Forms.CheckBox
    Friend WithEvents chkCarryForward As System.Windows.Forms.CheckBox
    Friend WithEvents cboReportType As cmpCombobox
    Friend WithEvents lblReportType As cmpLabel

    ''' <summary>
    ''' Status-bar labels, kept Private so only this class can reach them.
    ''' </summary>
    Private WithEvents sbpNetValue As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents sbpNetMTM As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents sbpNetProfit As System.Windows.Forms.ToolStripStatusLabel
    ''' <summary>
    ''' Two separate timers, one tied to each square-off button by name.
    ''' </summary>
    Friend WithEvents SquareOffALLDisableTimer As System.Windows.Forms.Timer
    Friend WithEvents SquareOffSelectedDisableTimer As System.Windows.Forms.Timer
    Friend WithEvents btnPartialSquareOff As cmpButton
    Friend WithEvents scNetPosition As SearchControl.SearchControl
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ctlInheritedList As InheritedList.InheritedVirtualListfast
    Friend WithEvents btnPositionConversion As cmpButton
    Friend WithEvents lblNote As System.Windows.Forms.Label
#End Region

End Class
