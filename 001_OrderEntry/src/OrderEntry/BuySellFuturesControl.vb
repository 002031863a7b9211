' Declares the shared and per-instance state of a futures buy/sell order-entry control that
' derives from BuySellControlBase and implements IBuySellControl. Shared fields hold settings and
' previous-order values that every instance of the control reads and writes alike. Instance fields
' hold the order-entry object, saved parameter arrays, a timing stopwatch and a lock object. The
' class also raises events to its host, disposes its designer components, and declares the
' designer-managed panels, inputs and buttons as WithEvents fields.
Option Strict On
Imports Utilities.ErrorLogger
Imports Utilities.BusinessLogic
Imports Utilities.ErrorFramework
Imports Utilities.StringManipulation
Imports Utilities.Numeric
Imports GUI
Imports GUI.clsCommonMethods
Imports Constants
Imports OrderEntry.DerivativesOrderEntry
Imports System.Media
Imports System.Net.Sockets
Imports Utilities.Currency
Imports Utilities.DateTimeValidation
Namespace OrderEntry
Partial Public Class BuySellFuturesControl
    Inherits BuySellControlBase
    Implements IBuySellControl

    ''' <summary>
    ''' Shared fields have one copy for the whole application, so a value set by one instance of
    ''' this control is seen by every other instance.
    ''' </summary>
    Public Shared BACKOFFICE_ID_OF_PREVIOUS_ORDER As String = ""
    Public Shared CLIENT_TYPE_OF_PREVIOUS_ORDER As String = ""
    Private Shared lstrIVRS_UserLoginId As String = ""

    ''' <summary>
    ''' Read once when the instance is constructed, so a later change to modMDI.gstrMyTitle does not
    ''' reach a control that already exists.
    ''' </summary>
    Private mstrTitle As String = modMDI.gstrMyTitle
    Private mobjBusinessLogic As Utilities.BusinessLogic
    Private mobjOrderEntry As New DerivativesOrderEntry

    Private mobjOldOrderEntry As ChangedOrderDetails
    ''' <summary>
    ''' In VB the number is the upper bound, so this array has 39 slots, indexed 0 to 38.
    ''' </summary>
    Private mobjControls(38) As Object
    Private mblnInstitutionalClient As Boolean
    Public Event SaveArbitrageOrder As SaveArbitrageOrderEventHandler

    Public Shared CONTROL_ON_ORDER_ENTRY As Boolean
    Public Shared ALWAYS_USE_DEFAULT_EXCHANGE As Boolean
    Public Shared DEFAULT_EXCHANGE As String
    Public Shared SpeculativeUser As Boolean
    Private Shared lblnRetainClient As Boolean
    Public Shared Event IVRS_UserChanged As IVRS_UserChangedEventHandler
    Public Event ReturnOrderValues As ReturnOrderValuesEventHandler
    Public Shared PRO_CLIENT_INDICATOR As Boolean

    ''' <summary>
    ''' Both parameter arrays have the same bound of 14, giving 15 slots each, indexed 0 to 14.
    ''' </summary>
    Private mobjParameterNames(14) As String
    Private mobjParameterValues(14) As String
    Private mobjOrderDetails As frmOrderDetails
    ''' <summary>
    ''' A new Stopwatch is stopped and reads zero elapsed time until Start is called on it.
    ''' </summary>
    Private mobjLastOrderTimeStamp As New Stopwatch
    ''' <summary>
    ''' Private and per-instance, so a SyncLock on this object excludes only other code that locks
    ''' on the same object of this control instance.
    ''' </summary>
    Private mobjLockObject As Object = New Object()
    Public Event ForceFullOrderSent As ForceFullOrderSentEventHandler
    Public Event SetFocusToOrderBook As SetFocusToOrderBookEventHandler
    Public Shared mstrTempBackOfficeId As String = ""

    Private mstrCurrentKey As String
    ''' <summary>
    ''' Starts True, unlike the other Boolean flags here, which default to False.
    ''' </summary>
    Private mblnLoadedFirst As Boolean = True
    Private mlbnOrderEntered As Boolean
    Private mblnClearingControls As Boolean
    ''' <summary>
    ''' Bound to the interface event through Implements, so handlers attached through an
    ''' IBuySellControl reference receive what this class raises.
    ''' </summary>
    Public Event BackOfficeIdChanged As IBuySellControl.BackOfficeIdChangedEventHandler Implements IBuySellControl.BackOfficeIdChanged
    Private mblnBackOfficeIDChanged As Boolean
    Public Event QuantityChanged As IBuySellControl.QuantityChangedEventHandler Implements IBuySellControl.QuantityChanged


    ''' <summary>
    ''' InitializeComponent creates and wires the designer controls, so the WithEvents fields below
    ''' stay Nothing until it has run.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Note: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure base-class disposal runs even if releasing the components
        ' throws.
        Try
            ' The components are released only when disposing is True; when it is False, disposal
            ' is coming from the finalizer, not from a Dispose call.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Catch ex As Exception

        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring the controls WithEvents lets Handles clauses bind to them, and assigning a new
    ''' control to a field moves those handlers onto it.
    ''' </summary>
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents pnlExchange As GUI.cmpPanel
    Friend WithEvents lblExchange As GUI.cmpLabel
    Friend WithEvents cboExchange As GUI.cmpCombobox
    Friend WithEvents pnlPrice As GUI.cmpPanel
    Friend WithEvents txtPrice As System.Windows.Forms.TextBox
    Friend WithEvents lblPrice As GUI.cmpLabel
    Friend WithEvents pnlQuantity As GUI.cmpPanel
    Friend WithEvents txtVolume As System.Windows.Forms.TextBox
    Friend WithEvents lblQuantity As GUI.cmpLabel
    Friend WithEvents pnlTriggerPrice As GUI.cmpPanel
    Friend WithEvents txtTriggerPrice As System.Windows.Forms.TextBox
    Friend WithEvents lblTriggerPrice As GUI.cmpLabel
    Friend WithEvents cboGoodTillCancel As GUI.cmpCombobox
    Friend WithEvents btnSaveModifiedOrder As System.Windows.Forms.Button
    Friend WithEvents btnSaveOrder As System.Windows.Forms.Button
    Friend WithEvents lblConfirm As System.Windows.Forms.Label
    Friend WithEvents pnlProClient As GUI.cmpPanel
    Friend WithEvents pnlParticipantCode As GUI.cmpPanel
    Friend WithEvents txtParticipantCode As GUI.cmpTextbox
    Friend WithEvents lblParticipantCode As GUI.cmpLabel
    Friend WithEvents pnlBookType As GUI.cmpPanel
    Friend WithEvents lblBookType As GUI.cmpLabel
    Friend WithEvents cboBookType As GUI.cmpCombobox
    Friend WithEvents lblClientType As GUI.cmpLabel
    Friend WithEvents pnlClientType As GUI.cmpPanel
    Friend WithEvents cboClientType As GUI.cmpCombobox
    Friend WithEvents lblOrderRetention As GUI.cmpLabel
    Friend WithEvents pnlOrderRetention As GUI.cmpPanel
    Friend WithEvents pnlGoogTill As GUI.cmpPanel
    Friend WithEvents dtpGoodTillDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtGTD As System.Windows.Forms.TextBox
    Friend WithEvents pnlContractSelector As GUI.cmpPanel
    Friend WithEvents pnlUserRemarks As GUI.cmpPanel
    Friend WithEvents lblUserRemarks As GUI.cmpLabel
    Friend WithEvents txtUserRemarks As GUI.cmpTextbox
    Friend WithEvents txtDisclosedVolume As System.Windows.Forms.TextBox
    Friend WithEvents pnlDisclosedVolume As GUI.cmpPanel
    Friend WithEvents lblDisclosedVolume As GUI.cmpLabel
    Friend WithEvents pnlControlToConfirm As GUI.cmpPanel
    Friend WithEvents pnlButtons As GUI.cmpPanel
    Friend WithEvents pnlDMA_Brokers As GUI.cmpPanel
    Friend WithEvents cboDMABrokers As GUI.cmpCombobox
    Friend WithEvents lblDMABrokers As GUI.cmpLabel
    Friend WithEvents pnlBackOfficeId As GUI.cmpPanel
    Friend WithEvents chkRetainClient As GUI.cmpCheckbox
    ''' <summary>
    ''' The contract selector and back-office ID inputs are separate user controls hosted inside
    ''' this one.
    ''' </summary>
    Friend WithEvents ctlContractSelector As ContractSelector.ContractSelector
    Friend WithEvents ctlBackOfficeId As LoginBackOfficeIdControl.BackOffice
    Friend WithEvents chkdelivery As GUI.cmpCheckbox
    Friend WithEvents pnlQtyMCX As GUI.cmpPanel
    Friend WithEvents txtQtyMCX As System.Windows.Forms.TextBox
    Friend WithEvents lblQtyMCX As GUI.cmpLabel
    Friend WithEvents chkProClient As GUI.cmpCheckbox
    Friend WithEvents lblBackOfficeId As GUI.cmpLabel
End Class
End Namespace
