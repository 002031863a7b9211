' Declares the state, controls and outgoing events of a Windows Forms quote order entry screen
' built on cmpForm. The fields hold the chosen exchange, market and contract, including symbol,
' series, expiry, strike, option type and token, plus order-entry bookkeeping and strategy
' details. The WithEvents controls cover contract selection, buy and sell prices, quantity,
' frequency, rounds and duration, start, pause, stop, cancel and save buttons, and a summary
' panel. The public events let other objects be told about order sending, strategy saving, book
' refreshes and strategy status changes.
Imports BoltMarketInfo
Imports Utilities.Utilities
Imports CommonFunctions
Imports CommonFunctions.clsCommonMethods
Imports BoltOrderData
Imports BoltAdminData
Imports GUI
Imports LDB
Imports System.ComponentModel
Imports System.Windows.Forms.PropertyGrid
Imports System.Runtime.InteropServices
Imports Utilities
Imports BOLT
Imports SocketConnection
Imports System.Collections.Generic
Imports BoltClientORS
Imports BoltFeedHandler
Imports GUI.frmAdjustPriceOrderEntry

Partial Public Class frmQuoteOrderEntry
    Inherits cmpForm


#Region "Private Member Declarations"

    Private mintExchangeId As Integer
    Private mintMarketId As Integer
    ''' <summary>
    ''' The string fields start as empty strings rather than Nothing, so reading or comparing them
    ''' before any contract is chosen does not meet a null reference.
    ''' </summary>
    Private mstrSymbol As String = ""
    Private mstrSeries As String = ""
    Private mstrInstrumentName As String = ""
    Private mstrExpiryDate As String = ""
    Private mstrStringExpiryDate As String = ""
    Private mstrStrikePrice As String = ""
    Private mstrOptionType As String = ""
    Private mlngToken As Long
    Private mobjScrip As IScript
    Private mobjOrderEntry As ArrayList
    ''' <summary>
    ''' Starts True, so a newly created form counts as manual entry until code sets it otherwise.
    ''' </summary>
    Private mblnIsManualEntry As Boolean = True
    Private mintMode As Short
    Private mobjStrategyDetails As StrategyDetails
    ''' <summary>
    ''' These Shared fields belong to the class, not to one form, so a value set through any open
    ''' instance is seen by every other instance and by later forms.
    ''' </summary>
    Public Shared DefaultProClient As Boolean
    Public Shared RETAIN_CLIENT As Boolean = True
    Public Shared CONTROL_ON_ORDER_ENTRY As Boolean = True
    Public Shared BACKOFFICE_ID_OF_PREVIOUS_ORDER As String = ""

    Private mintOrderPuncedCount As Integer
    Private mlbnOrderEntered As Boolean
    ''' <summary>
    ''' Starts at 1 rather than the Integer default of 0.
    ''' </summary>
    Private mintOrderEntryState As Integer = 1
#End Region

#Region "Windows Form Designer generated code "
    ''' <summary>
    ''' MyBase.New must run first so the cmpForm base is built before InitializeComponent creates
    ''' and attaches the child controls.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub
    ''' <summary>
    ''' WithEvents lets handlers bound with Handles clauses follow the control assigned to the
    ''' field.
    ''' </summary>
    Friend WithEvents lblStrategyName As GUI.cmpLabel
    Friend WithEvents txtStrategyName As GUI.cmpTextbox
    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The component container is released only on an explicit Dispose, when disposing is True,
        ' not on a finalizer pass, because managed objects may already be collected then.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base Dispose runs in both cases so the form's own window resources are still
        ' released.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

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
    Friend WithEvents txtSeries As GUI.cmpTextbox
    Friend WithEvents ctlContractSelector As ContractSelector.ContractSelector
    Friend WithEvents pnlSecuritySearch As GUI.cmpPanel
    Friend WithEvents pnlContractSearch As GUI.cmpPanel
    Friend WithEvents pnlScheme As GUI.cmpPanel
    Friend WithEvents lblSellPrice As GUI.cmpLabel
    Friend WithEvents txtBuyPrice As GUI.cmpTextbox
    Friend WithEvents txtQuantity As GUI.cmpTextbox
    Friend WithEvents txtSellPriceDiff As GUI.cmpTextbox
    Friend WithEvents txtSellPrice As GUI.cmpTextbox
    Friend WithEvents lblQuantity As GUI.cmpLabel
    Friend WithEvents lblBuyLimitPrice As GUI.cmpLabel
    Friend WithEvents lblSellPriceDifference As GUI.cmpLabel
    Friend WithEvents lblFrequency As GUI.cmpLabel
    Friend WithEvents cboFrequency As GUI.cmpCombobox
    Friend WithEvents lblNoOfRounds As GUI.cmpLabel
    Friend WithEvents txtRounds As GUI.cmpTextbox
    Friend WithEvents lblDuration As GUI.cmpLabel
    Friend WithEvents btnStart As GUI.cmpButton
    Friend WithEvents btnPause As GUI.cmpButton
    Friend WithEvents btnStop As GUI.cmpButton
    Friend WithEvents bntCancel As GUI.cmpButton
    Friend WithEvents btnSave As GUI.cmpButton
    Friend WithEvents txtDuration As GUI.cmpTextbox
    Friend WithEvents pnlButtons As GUI.cmpPanel
    Friend WithEvents pnlSummary As GUI.cmpPanel
    Friend WithEvents lblCurrentSummary As System.Windows.Forms.Label
    Friend WithEvents lblStartTime As System.Windows.Forms.Label
    Friend WithEvents lblTime As System.Windows.Forms.Label
    Friend WithEvents lblBuy As System.Windows.Forms.Label
    Friend WithEvents lblSell As System.Windows.Forms.Label
    Friend WithEvents lblExecutedRounds As System.Windows.Forms.Label
    Friend WithEvents lblPendingRounds As System.Windows.Forms.Label


#End Region

#Region " Windows Form Designer generated code "


    ''' <summary>
    ''' Each event uses its named delegate type, so a handler must match that delegate's signature
    ''' to subscribe.
    ''' </summary>
    Public Event ForceFullOrderSent As ForceFullOrderSentEventHandler
    Public Event SaveStrategyDetails As SaveStrategyDetailsEventHandler
    Public Event RefreshBook As RefreshBookEventHandler
    Public Event StrategyStatusChanged As StrategyStatusChangedEventHandler
#End Region
End Class
