' Holds the designer-side part of a form for splitting an order into smaller orders. The form
' collects an exchange, market, contract, buy/sell side, price, trigger price, quantity, per-slice
' limits and a start/end time window with a repeat interval. Besides the controls, it keeps the
' entered order values in private fields and a thread field for background work. It also declares
' four public events that listeners can subscribe to. The constructor must run InitializeComponent
' before any control field is used.
Imports Utilities
Imports Utilities.ConversionHelper
Imports System.Runtime.InteropServices
Imports GUI.ValidationHelperFunctions
Imports System.Threading
Imports Enhancements.Interfaces
Imports Infrastructure.Interfaces


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmOrderSlicing
    Inherits GUI.cmpForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets event handlers elsewhere in the partial class bind to these controls through
    ''' Handles clauses. Friend scope exposes them to the rest of the assembly. The
    ''' InitializeComponent call in the constructor assigns each one.
    ''' </summary>
    Friend WithEvents lblUser As GUI.cmpLabel
    Friend WithEvents cboExchange As GUI.cmpCombobox
    Friend WithEvents lblExchange As GUI.cmpLabel
    Friend WithEvents cboMarket As GUI.cmpCombobox
    Friend WithEvents lblMarket As GUI.cmpLabel
    Friend WithEvents pnlStaticControls As GUI.cmpPanel
    Friend WithEvents pnlScripSelector As GUI.cmpPanel
    Friend WithEvents lblSymbol As GUI.cmpLabel
    Friend WithEvents ctlSymbol As GUI.AutoCompleteTextBox
    Friend WithEvents lblSeries As GUI.cmpLabel
    Friend WithEvents ctlSeries As GUI.AutoCompleteTextBox
    Friend WithEvents ctlContractSelector As ContractSelector.ContractSelector
    Friend WithEvents pnlSecuritySearch As GUI.cmpPanel
    Friend WithEvents pnlContractSearch As GUI.cmpPanel
    Friend WithEvents pnlScheme As GUI.cmpPanel
    Friend WithEvents lblTriggerPrice As GUI.cmpLabel
    Friend WithEvents txtPrice As GUI.cmpTextbox
    Friend WithEvents txtQuantity As GUI.cmpTextbox
    Friend WithEvents cboOrderType As GUI.cmpCombobox
    Friend WithEvents txtTriggerPrice As GUI.cmpTextbox
    Friend WithEvents lblQuantity As GUI.cmpLabel
    Friend WithEvents lblPrice As GUI.cmpLabel
    Friend WithEvents lblOrderType As GUI.cmpLabel
    Friend WithEvents lblFrequency As GUI.cmpLabel
    Friend WithEvents cboSliceType As GUI.cmpCombobox
    Friend WithEvents lblNoOfRounds As GUI.cmpLabel
    Friend WithEvents txtRounds As GUI.cmpTextbox
    Friend WithEvents btnPlace As GUI.cmpButton
    Friend WithEvents btnRefresh As GUI.cmpButton
    Friend WithEvents btnStop As GUI.cmpButton
    Friend WithEvents btnSlice As GUI.cmpButton
    Friend WithEvents pnlButtons As GUI.cmpPanel
    Friend WithEvents chkRetainClient As GUI.cmpCheckbox
    Friend WithEvents ctlLoginBackOfficeID As LoginBackOfficeIdControl.BackOffice
    Friend WithEvents pnQuotelDetails As GUI.cmpPanel
    Friend WithEvents pnlScripSearch As GUI.cmpPanel
    Friend WithEvents chkProClient As GUI.cmpCheckbox
    Friend WithEvents pnlTime As GUI.cmpGroupBox
    ''' <summary>
    ''' The start and end pickers bound a time window; no check in this part keeps the end after the
    ''' start.
    ''' </summary>
    Friend WithEvents dtpEndTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents CmpLabel1 As GUI.cmpLabel
    Friend WithEvents grpInterval As GUI.cmpGroupBox
    ''' <summary>
    ''' The interval is entered across separate hour, minute and second controls, while
    ''' mlngSliceIntervalInSeconds holds a single count of seconds.
    ''' </summary>
    Friend WithEvents numIntervalSeconds As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents numIntervalMinutes As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblMinutes As System.Windows.Forms.Label
    Friend WithEvents numIntervalHour As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblHour As System.Windows.Forms.Label
    Friend WithEvents dtpStartTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents CmpLabel2 As GUI.cmpLabel
    Friend WithEvents pnlNoOfRounds As GUI.cmpPanel
    Friend WithEvents txtMaxSliceQuantity As GUI.cmpTextbox
    Friend WithEvents lblMaxQty As GUI.cmpLabel
    Friend WithEvents txtPriceTick As GUI.cmpTextbox
    Friend WithEvents lblIncrimentDecrimentFactor As GUI.cmpLabel
    Friend WithEvents cboPriceType As GUI.cmpCombobox
    Friend WithEvents lblPriceType As GUI.cmpLabel
    Friend WithEvents cboBuySell As GUI.cmpCombobox
    Friend WithEvents lblBuySell As GUI.cmpLabel
    Friend WithEvents pnlTestStrategy As GUI.cmpPanel
    Friend WithEvents ctlInheritedList As InheritedList.InheritedVirtualListfast
    Friend WithEvents pnlSlicingIndicator As System.Windows.Forms.Panel
    Friend WithEvents lblSlicingIndicator As System.Windows.Forms.Label
    ''' <summary>
    ''' PowerPacks shapes such as OvalShape1 are drawn only when placed inside a ShapeContainer, so
    ''' both fields are needed for the indicator dot.
    ''' </summary>
    Friend WithEvents ShapeContainer2 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents OvalShape1 As Microsoft.VisualBasic.PowerPacks.OvalShape
    Friend WithEvents txtQtyPerSlice As GUI.cmpTextbox
    Friend WithEvents lblQtyPerSlice As GUI.cmpLabel
    Friend WithEvents pnlQtyPerSlice As GUI.cmpPanel

#Region "Private Variables"
    ''' <summary>
    ''' Until assigned, this is 0 like every Integer field, so 0 cannot be told apart from "no
    ''' market chosen".
    ''' </summary>
    Private mintMarketId As Integer
    Private mstrStringExpiryDate As String = ""
    Private mstrKey As String
    Private mobjOrderEntry As ArrayList
    Private mstrLoginID As String
    Private mblnProClient As Boolean
    Private mstrBuySellString As String
    Private mstrSliceType As String
    ''' <summary>
    ''' Quantities are Long rather than Integer, so totals above Integer.MaxValue (2,147,483,647) do
    ''' not overflow.
    ''' </summary>
    Private mlngQuantityToSlice As Long
    Private mlngMaxSliceQty As Long
    ''' <summary>
    ''' This starts at 5. No code here changes that value.
    ''' </summary>
    Private mintQtySlicingPercentage As Integer = 5
    Private mstrPriceType As String
    Private mstrOrderType As String
    ''' <summary>
    ''' Prices are Decimal, so ticks such as 0.05 add exactly; Double would accumulate binary
    ''' rounding error over repeated steps.
    ''' </summary>
    Private mdecTriggerPrice As Decimal
    Private mdecPrice As Decimal
    Private mdecPriceFactor As Decimal
    Private mobjStartTime As DateTime
    Private mobjEndTime As DateTime
    ''' <summary>
    ''' This Long seconds value is paired with mlngRounds and the start/end fields as the schedule
    ''' settings.
    ''' </summary>
    Private mlngSliceIntervalInSeconds As Long
    Private mlngRounds As Long
    ''' <summary>
    ''' Const values are fixed when compiled and are shared by every instance without using per-form
    ''' storage.
    ''' </summary>
    Private Const mstrOrderReason As String = "Slice"
    ''' <summary>
    ''' Controls on this form belong to the UI thread, so code running on this thread must go
    ''' through Invoke or BeginInvoke to touch them.
    ''' </summary>
    Private mobjThread As Thread

    ''' <summary>
    ''' Shared means one value for the whole application domain, so changing it affects every
    ''' instance of this form, including ones already open.
    ''' </summary>
    Public Shared DefaultProClient As Boolean

    Private Const SlicingStopped As String = "Order Slicing Stopped."
#End Region

#Region "Variable Declarations"

    ''' <summary>
    ''' Starts at 0, and mlbnOrderEntered starts at False; both keep these defaults until other code
    ''' assigns them.
    ''' </summary>
    Private mintOrderPuncedCount As Integer
    Private mlbnOrderEntered As Boolean

    ''' <summary>
    ''' The array is Nothing until assigned, so its Length or elements must not be read before that,
    ''' or a NullReferenceException follows.
    ''' </summary>
    Private mobjSeries() As String

#End Region

#Region "Constructor"

    Public Sub New()
        ' The WithEvents control fields stay Nothing until this runs, so no code may touch them
        ' before it.
        Me.InitializeComponent()
    End Sub
#End Region

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit Dispose, not on the finalizer path.
        ' components stays Nothing when the designer added none.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base form is disposed on both paths, so this call must stay outside the If.
        MyBase.Dispose(disposing)
    End Sub

#Region "Win API Functions."


#End Region

#Region "Events"
    ''' <summary>
    ''' RaiseEvent on an event with no subscribers does nothing, so raising code needs no null
    ''' check. Handlers run on whichever thread raises the event, and that can be mobjThread rather
    ''' than the UI thread.
    ''' </summary>
    Public Event ForceFullOrderSent As ForceFullOrderSentEventHandler
    Public Event SlicedOrders_ForListView As SlicedOrders_ForListViewEventHandler
    Public Event SlicedOrders_Undetermenistic As SlicedOrders_UndetermenisticEventHandler
    Public Event SlicedOrder_Sent As SlicedOrder_SentEventHandler
#End Region

End Class
