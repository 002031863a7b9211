' Defines the designer-built half of an order-entry form that inherits GUI.cmpForm. It declares
' the form's controls as event-bound fields: most input fields sit on their own GUI.cmpPanel, and
' a single btnBuySell button sits on another panel. The form also exposes two public events for
' order submission. It keeps private fields for a response delegate, an order-entry object, and
' the form's position, size and mouse-drag state. The constructor builds the controls through
' InitializeComponent, and Dispose releases the component container before the base form tears
' itself down.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmDepmineLixtryPanel
    Inherits GUI.cmpForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods declared with Handles attach to these controls, and Friend makes
    ''' them reachable from other code in the same assembly. Most fields use GUI wrapper types, but
    ''' some (such as txtPrice) are plain System.Windows.Forms controls.
    ''' </summary>
    Friend WithEvents pnlTop As GUI.cmpPanel
    Friend WithEvents pnlBottom As GUI.cmpPanel
    Friend WithEvents pnlSymbol As GUI.cmpPanel
    Friend WithEvents txtSymbol As GUI.AutoCompleteTextBox
    Friend WithEvents lblSymbol As GUI.cmpLabel
    Friend WithEvents pnlValue As GUI.cmpPanel
    Friend WithEvents txtValue As GUI.cmpTextbox
    Friend WithEvents lblValue As GUI.cmpLabel
    Friend WithEvents pnlPrice As GUI.cmpPanel
    Friend WithEvents txtPrice As System.Windows.Forms.TextBox
    Friend WithEvents lblPrice As GUI.cmpLabel
    Friend WithEvents pnlQuantity As GUI.cmpPanel
    Friend WithEvents txtVolume As GUI.cmpTextbox
    Friend WithEvents lblQuantity As GUI.cmpLabel
    Friend WithEvents pnlBackOfficeId As GUI.cmpPanel
    Friend WithEvents ctlBackOfficeId As LoginBackOfficeIdControl.BackOffice
    Friend WithEvents pnlTextBox As GUI.cmpPanel
    Friend WithEvents lblBackOfficeId As GUI.cmpLabel
    Friend WithEvents pnlAON As GUI.cmpPanel
    Friend WithEvents chkAON As GUI.cmpCheckbox
    Friend WithEvents pnlDisclosedQty As GUI.cmpPanel
    Friend WithEvents txtDisclosedVolume As System.Windows.Forms.TextBox
    Friend WithEvents lblDisclosedQty As GUI.cmpLabel
    Friend WithEvents pnlGoogTill As GUI.cmpPanel
    ''' <summary>
    ''' The good-till panel holds both a date picker and a plain text box.
    ''' </summary>
    Friend WithEvents dtpGoodTillDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtGTD As System.Windows.Forms.TextBox
    Friend WithEvents pnlOrderRetention As GUI.cmpPanel
    Friend WithEvents cboGoodTillCancel As GUI.cmpCombobox
    Friend WithEvents lblOrderRetention As GUI.cmpLabel
    Friend WithEvents pnlSettlementType As GUI.cmpPanel
    Friend WithEvents cboSettlementType As GUI.cmpCombobox
    Friend WithEvents lblSettlementType As GUI.cmpLabel
    Friend WithEvents pnlISIN As GUI.cmpPanel
    Friend WithEvents txtISIN As GUI.AutoCompleteTextBox
    Friend WithEvents lblISIN As GUI.cmpLabel
    Friend WithEvents pnlEstAccuredInterest As GUI.cmpPanel
    Friend WithEvents txtAccruedInterest As System.Windows.Forms.TextBox
    Friend WithEvents lblAccruedInterest As GUI.cmpLabel
    Friend WithEvents pnlConsideration As GUI.cmpPanel
    Friend WithEvents txtConsideration As System.Windows.Forms.TextBox
    Friend WithEvents lblConsideration As GUI.cmpLabel
    Friend WithEvents pnlBuySellButton As GUI.cmpPanel
    Friend WithEvents btnBuySell As System.Windows.Forms.Button
    Friend WithEvents pnlClientType As GUI.cmpPanel
    Friend WithEvents cboClientType As GUI.cmpCombobox
    Friend WithEvents lblClientType As GUI.cmpLabel
    Friend WithEvents pnlYield As GUI.cmpPanel
    Friend WithEvents txtYield As System.Windows.Forms.TextBox
    Friend WithEvents lblYield As GUI.cmpLabel
    Friend WithEvents pnlDisclosedValue As GUI.cmpPanel
    Friend WithEvents txtDisclosedValue As System.Windows.Forms.TextBox
    Friend WithEvents lblDisclosedValue As GUI.cmpLabel
    Friend WithEvents pnlSegment As GUI.cmpPanel
    Friend WithEvents lblSegment As GUI.cmpLabel
    Friend WithEvents txtSegment As System.Windows.Forms.TextBox
    Friend WithEvents pnlFaceValue As GUI.cmpPanel
    Friend WithEvents txtFaceValue As System.Windows.Forms.TextBox
    Friend WithEvents lblFaceValue As GUI.cmpLabel
    Friend WithEvents pnlNegotiate As GUI.cmpPanel
    Friend WithEvents chkNegotiate As GUI.cmpCheckbox
    Friend WithEvents pnlNegotiatingClients As GUI.cmpPanel
    Friend WithEvents txtNegotiateClients As System.Windows.Forms.TextBox
    Friend WithEvents pnlMarket As GUI.cmpPanel
    Friend WithEvents cboMarket As GUI.cmpCombobox
    Friend WithEvents lblMarket As GUI.cmpLabel

    ''' <summary>
    ''' Listeners subscribe through these events, and their signatures come from the
    ''' OrderSentEventHandler and ForceFullOrderSentEventHandler delegate types.
    ''' </summary>
    Public Event OrderSent As OrderSentEventHandler
    Public Event ForceFullOrderSent As ForceFullOrderSentEventHandler

    ''' <summary>
    ''' Holds a delegate of the HTTPHelper.ResponseReturned type, which is the callback shape that
    ''' helper uses for returned responses.
    ''' </summary>
    Private mobjMessageArrivedDelegate As HTTPRequestHelper.HTTPHelper.ResponseReturned

    Private mobjDeptOrderEntry As OrderEntry.DeptOrderEntry

    Private mCurrFormLocation As Point
    Private mblnLoadingComplete As Boolean

    ''' <summary>
    ''' The click flag starts False, and the left and right counters start at 0, until other code
    ''' sets them.
    ''' </summary>
    Private mblnClick As Boolean = False
    Private mouse_offset As Point
    Private mintLeft As Integer = 0
    Private mintRight As Integer = 0

    Private newLocation As Point 'maintains location of the form
    Private mobjSize As Size 'maintains size of the form

    ''' <summary>
    ''' InitializeComponent must run before any control field is used, because until then every
    ''' control field above is Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base form's Dispose still runs even if disposing the
        ' container throws.
        Try
            ' Managed components are released only on an explicit dispose (disposing True). The
            ' container can also be Nothing if it was never created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base class receives the same disposing flag so it can release its own resources
            ' in the same way.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
