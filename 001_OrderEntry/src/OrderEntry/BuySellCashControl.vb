' Holds the construction, disposal and declared state of a cash buy/sell order-entry user control
' built on BuySellControlBase and exposed through IBuySellControl. The constructor builds the
' child controls through InitializeComponent, and Dispose releases the component container before
' handing off to the base class. Per-instance fields hold the current order objects, lookup key,
' token and loading flags. Shared fields hold trading preferences, configuration defaults and
' details of the previous order, so every instance of the control in the process reads and writes
' one common copy.
#Region " Namespaces "
Imports System.Runtime.InteropServices
Imports GUI.Constants
Imports GUI.KeyMaps
Imports GUI.Infrastructure
Imports Utilities
Imports CommonDialog
Imports InheritedList
Imports ExportData
Imports System.ComponentModel
Imports ICSharpCode.SharpZipLib.Core

#End Region

Namespace OrderEntry
Partial Public Class BuySellCashControl
    Inherits OrderEntry.BuySellControlBase
    Implements IBuySellControl


#Region "Windows Form Designer generated code"

    ''' <summary>
    ''' InitializeComponent must run before any child control is used, because each WithEvents field
    ''' stays Nothing until it is assigned there.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The component container is released only on an explicit dispose, and only when it
        ' exists; it stays Nothing if no components were added to it.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base class is always given the call, whether or not the container existed.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents pnlProClient As GUI.cmpPanel
    Friend WithEvents chkProClient As GUI.cmpCheckbox
    Friend WithEvents pnlOrderRetentionStatus As GUI.cmpPanel
    Friend WithEvents cboOrderRetentionStatus As GUI.cmpCombobox
    Friend WithEvents pnlInstitutionalClient As GUI.cmpPanel
    Friend WithEvents cboInstitutionalClient As GUI.cmpCombobox
    Friend WithEvents pnlDisclosedQty As GUI.cmpPanel
    Friend WithEvents lblDisclosedQty As GUI.cmpLabel
    Friend WithEvents pnlTriggerPrice As GUI.cmpPanel
    Friend WithEvents lblTriggerPrice As GUI.cmpLabel
    Friend WithEvents pnlBackOfficeId As GUI.cmpPanel
    Friend WithEvents lblBackOfficeId As GUI.cmpLabel
    Friend WithEvents chkRetainClient As GUI.cmpCheckbox
    Friend WithEvents pnlParticipantCode As GUI.cmpPanel
    Friend WithEvents lblParticipantCode As GUI.cmpLabel
    Friend WithEvents txtParticipantCode As GUI.cmpTextbox
    Friend WithEvents pnlUserReason As GUI.cmpPanel
    Friend WithEvents lblUserReason As GUI.cmpLabel
    Friend WithEvents txtUserReason As GUI.cmpTextbox
    Friend WithEvents pnlDelivery As GUI.cmpPanel
    Friend WithEvents chkDelivery As GUI.cmpCheckbox
    Friend WithEvents lblPrice As GUI.cmpLabel
    Friend WithEvents txtPrice As System.Windows.Forms.TextBox
    Friend WithEvents pnlPrice As GUI.cmpPanel
    Friend WithEvents lblQuantity As GUI.cmpLabel
    Friend WithEvents pnlQuantity As GUI.cmpPanel
    Friend WithEvents pnlExchange As GUI.cmpPanel
    Friend WithEvents lblExchange As GUI.cmpLabel
    Friend WithEvents pnlSymbolSeries As GUI.cmpPanel
    Friend WithEvents lblSymbol As GUI.cmpLabel
    Friend WithEvents txtSymbol As GUI.AutoCompleteTextBox
    Friend WithEvents txtSeries As GUI.cmpTextbox
    Friend WithEvents lblSeries As GUI.cmpLabel
    Friend WithEvents cboExchange As GUI.cmpCombobox
    Friend WithEvents ctlBackOfficeId As LoginBackOfficeIdControl.BackOffice
    Friend WithEvents lblConfirm As System.Windows.Forms.Label
    Friend WithEvents pnlBottom As GUI.cmpPanel
    Friend WithEvents pnlTop As GUI.cmpPanel
    Friend WithEvents pnlImmediateOrCancel As GUI.cmpPanel
    Friend WithEvents chkImmediateOrCancel As GUI.cmpCheckbox
    Friend WithEvents pnlBookType As GUI.cmpPanel
    Friend WithEvents cboBookType As GUI.cmpCombobox
    Friend WithEvents pnlSegment As System.Windows.Forms.Panel
    Friend WithEvents CmbSegment As GUI.cmpCombobox
    Friend WithEvents lblSegment As GUI.cmpLabel
    Friend WithEvents txtDisclosedVolume As System.Windows.Forms.TextBox
    Friend WithEvents txtTriggerPrice As System.Windows.Forms.TextBox

#End Region

#Region "Declaration"
    ''' <summary>
    ''' The field initializer copies gstrMyTitle when the instance is created, so later changes to
    ''' gstrMyTitle do not reach an existing control.
    ''' </summary>
    Private mstrTitle As String = gstrMyTitle
    Private mlngUserId As Long
    Private mobjBusinessLogic As BusinessLogic
    ''' <summary>
    ''' Each control instance gets its own CashOrderEntry, created before the constructor body runs.
    ''' </summary>
    Private mobjOrderEntry As New CashOrderEntry
    Private mobjOldOrderEntry As ChangedOrderDetails
    ''' <summary>
    ''' VB array bounds are inclusive, so this holds 40 slots, indexed 0 to 39.
    ''' </summary>
    Private mobjControls(39) As Object

    ''' <summary>
    ''' These are shared across all instances, so a change made through one control is seen by every
    ''' other; starting with an empty string keeps string comparisons away from Nothing.
    ''' </summary>
    Private Shared lstrIVRS_UserLoginId As String = ""
    Private Shared lblnRetainClient As Boolean
    Public Shared Event IVRS_UserChanged As IVRS_UserChangedEventHandler

    'Trading preference
    Public Shared DefaultProClient As Boolean
    Public Shared SpeculativeUser As Boolean
    Public Shared DefaultInstitutionalOrders As Boolean


    ''' <summary>
    ''' These values are also process-wide, so the back-office ID and client type kept here outlive
    ''' any single control instance.
    ''' </summary>
    Public Shared BACKOFFICE_ID_OF_PREVIOUS_ORDER As String = ""
    Public Shared CLIENT_TYPE_OF_PREVIOUS_ORDER As String = ""
    Public Shared CONTROL_ON_ORDER_ENTRY As Boolean = True
    Public Shared mstrTempBackOfficeId As String = ""

#Region " Events Implemented"

    Public Event SaveArbitrageOrder As SaveArbitrageOrderEventHandler

#End Region

#Region " Defaults taken from Configuration "

    ''' <summary>
    ''' Until these are assigned, the Boolean reads False and the String is Nothing, unlike the
    ''' empty-string fields above.
    ''' </summary>
    Public Shared ALWAYS_USE_DEFAULT_EXCHANGE As Boolean
    Public Shared DEFAULT_EXCHANGE As String

    Public Shared SEGMENT_VALUES As String

    Public Event ReturnOrderValues As ReturnOrderValuesEventHandler

    ''' <summary>
    ''' Both arrays are Nothing until they are assigned, so code reading them must allow for that.
    ''' </summary>
    Public Shared SymbolEquityNse() As String
    Public Shared SymbolEquityZalvitro() As String
#End Region

    ''' <summary>
    ''' Both arrays are String arrays of 15 elements, indexed 0 to 14.
    ''' </summary>
    Dim mobjParameterNames(14), mobjParameterValues(14) As String
    Dim mobjOrderDetails As frmOrderDetails
    Public Event ForceFullOrderSent As ForceFullOrderSentEventHandler
    Public Event SetFocusToOrderBook As SetFocusToOrderBookEventHandler

    ''' <summary>
    ''' To uniquely identify the symbol and excahnge combination.
    ''' </summary>
    ''' <remarks></remarks>
    Dim mstrCurrentKey As String


    Dim mintToken As Integer

    ''' <summary>
    ''' The flag starts as False when the control is created.
    ''' </summary>
    Private mblnLoadingComplete As Boolean


    'Set Once entered - no need to set re-set focus of user control in case of in-transact 
    Dim mlbnOrderEntered As Boolean
    Public gblnIsSOROrder As Boolean

#End Region


#Region " Prevent multiple clicks "
    ''' <summary>
    ''' A new Stopwatch starts stopped with zero elapsed time, so it measures nothing until Start or
    ''' Restart is called.
    ''' </summary>
    Private mobjLastOrderTimeStamp As New Stopwatch
    Private mobjLockObject As New Object
#End Region

#Region " Function to Set Focus"
#End Region

#Region "BackOfficeIdChangedEvent"

    ''' <summary>
    ''' The Implements clause binds this event to the interface, so callers holding only an
    ''' IBuySellControl reference can subscribe to it.
    ''' </summary>
    Public Event BackOfficeIdChanged As IBuySellControl.BackOfficeIdChangedEventHandler Implements IBuySellControl.BackOfficeIdChanged
    Private mblnBackOfficeIDChanged As Boolean
#End Region

#Region "QuantityChangedEvent"
    Public Event QuantityChanged As IBuySellControl.QuantityChangedEventHandler Implements IBuySellControl.QuantityChanged
#End Region

End Class
End Namespace
