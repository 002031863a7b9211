Imports System.ComponentModel
Imports Utilities

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmFasmineLixtryPanel
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes sure the base Form still releases its window handle and controls even
        ' if disposing the component list throws.
        Try
            ' Managed members are released only on an explicit Dispose. On the finalizer path
            ' (disposing = False) they may already have been finalized. components stays Nothing
            ' when the form has no designer components that need it.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents pnlPrice As System.Windows.Forms.Panel
    Friend WithEvents txtPrice As System.Windows.Forms.TextBox
    Friend WithEvents lblPrice As System.Windows.Forms.Label
    Friend WithEvents pnlQuantity As System.Windows.Forms.Panel
    Friend WithEvents txtVolume As System.Windows.Forms.TextBox
    Friend WithEvents lblQuantity As System.Windows.Forms.Label
    Friend WithEvents pnlTriggerPrice As System.Windows.Forms.Panel
    Friend WithEvents txtTriggerPrice As System.Windows.Forms.TextBox
    Friend WithEvents lblTriggerPrice As System.Windows.Forms.Label
    Friend WithEvents pnlBookType As System.Windows.Forms.Panel
    Friend WithEvents cboBookType As System.Windows.Forms.ComboBox
    Friend WithEvents lblBookType As System.Windows.Forms.Label
    Friend WithEvents CmpPanel5 As System.Windows.Forms.Panel
    Friend WithEvents pnlBackOfficeId As System.Windows.Forms.Panel
    Friend WithEvents ctlBackOfficeId As LoginBackOfficeIdControl.BackOffice
    Friend WithEvents chkRetainClient As System.Windows.Forms.CheckBox
    Friend WithEvents pnlClientType As System.Windows.Forms.Panel
    Friend WithEvents cboClientType As System.Windows.Forms.ComboBox
    Friend WithEvents lblClientType As System.Windows.Forms.Label
    Friend WithEvents pnlPro As System.Windows.Forms.Panel
    Friend WithEvents chkProClient As System.Windows.Forms.CheckBox
    Friend WithEvents btnSend As GUI.cmpButton
    Friend WithEvents chkDelivery As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' MarketId value of the bid or offer selected
    ''' </summary>
    Private mintMarketId As Integer
    ''' <summary>
    ''' the exchange id of the seleted stock
    ''' </summary>
    ''' <remarks></remarks>
    Private mintExchangeId As Integer

    ''' <summary>
    ''' Indicator - "BS" for buy and "SS" for Sell
    ''' </summary>
    Private mstrBuySellIndicator As String

    ''' <summary>
    ''' Tick Size of the selected Stock
    ''' </summary>
    ''' <remarks></remarks>
    Private mdblTickSize As Double

    ''' <summary>
    ''' Symbol of the selected stock
    ''' </summary>
    ''' <remarks></remarks>
    Private mstrSymbol As String
    Private Mode As OrderEntry.BuySellCashControl.MODES
    Private mblnClearingControls As Boolean
    ''' <summary>
    ''' Total number of parameters in a single line order recieved from GatewayHelper
    ''' </summary>
    Public Const NO_OF_PARAMETERS As Integer = 35
    Public PRO_CLIENT_INDICATOR As Boolean
    Private mblnInstitutionalClient As Boolean
    ''' <summary>
    ''' event raised to send message to order
    ''' </summary>
    ''' <remarks></remarks>
    Public Event OrderSent As OrderSentEventHandler

    'Added for adding contractBase
    Public mobjContractBase As ContractBase
    Private mobjMessageArrivedDelegate As HTTPRequestHelper.HTTPHelper.ResponseReturned


End Class
