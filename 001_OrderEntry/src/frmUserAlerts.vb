' Declares a Windows form's controls, its working state and an AlertSaved event, apparently for
' setting up user alerts. Construction creates the designer controls and then runs a custom
' initialization step. Most alert criteria have a checkbox, a text box and a combo box, such as
' LTP, MBP buy and sell, trade volume and trade value. Radio button pairs choose security or index
' and percent or amount. Hashtable and record helper fields hold state that is shared across the
' form's members.
Imports System.Data.SqlClient
Imports LDB.DataHelper
Imports System.Windows.Forms.ComboBox


Partial Public Class frmUserAlerts
    Inherits GUI.cmpForm

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' InitializeComponent runs first, so every WithEvents control declared below already exists
    ''' when InitializeComponentCustom runs. Swapping the two calls would leave these fields as
    ''' Nothing during the custom step.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        InitializeComponentCustom()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit Dispose call, when disposing is
        ' True. During finalization they may already be collected, so they are not touched.
        If disposing Then
            ' components stays Nothing when the designer created no components that need disposal,
            ' so this check avoids a NullReferenceException.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base class is disposed in both cases, so the form's own resources are released even
        ' when disposing is False.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblUAExchange As GUI.cmpLabel
    Friend WithEvents lblUAMarket As GUI.cmpLabel
    Friend WithEvents pnlSymbolSeries As GUI.cmpPanel
    ''' <summary>
    ''' The combo box beside each criterion text box sits with a matching checkbox, for example
    ''' cboLTP with txtLTP and chkLTP.
    ''' </summary>
    Friend WithEvents cboLTP As GUI.cmpCombobox
    Friend WithEvents cboMBPBuy As GUI.cmpCombobox
    Friend WithEvents cboMBPSell As GUI.cmpCombobox
    Friend WithEvents cboTradeVolume As GUI.cmpCombobox
    Friend WithEvents txtMBPBuy As GUI.cmpTextbox
    Friend WithEvents txtMBPSell As GUI.cmpTextbox
    Friend WithEvents txtLTP As GUI.cmpTextbox
    Friend WithEvents txtTradeVolume As GUI.cmpTextbox
    Friend WithEvents txtLowerCircuit As GUI.cmpTextbox
    Friend WithEvents txtUpperCircuit As GUI.cmpTextbox
    Friend WithEvents pnlSecurityAlert As GUI.cmpPanel
    Friend WithEvents lblCount As GUI.cmpLabel
    Friend WithEvents lblInterval As GUI.cmpLabel
    Friend WithEvents btnSave As GUI.cmpButton
    Friend WithEvents btnCancel As GUI.cmpButton
    Friend WithEvents lblValidUpTo As GUI.cmpLabel
    Friend WithEvents cboUAEXID As GUI.cmpCombobox
    Friend WithEvents cboUASegmentId As GUI.cmpCombobox
    ''' <summary>
    ''' Picks the date shown as valid up to.
    ''' </summary>
    Friend WithEvents dtpUAValidUpto As System.Windows.Forms.DateTimePicker
    Friend WithEvents cboUAInterval As GUI.cmpCombobox
    Friend WithEvents txtUACount As GUI.cmpTextbox
    Friend WithEvents lblIndices As GUI.cmpLabel
    ''' <summary>
    ''' This radio button is paired with rbnUAIndex, so choosing one clears the other in the same
    ''' container.
    ''' </summary>
    Friend WithEvents rbnUASecurity As GUI.cmpRadioButton
    Friend WithEvents rbnUAIndex As GUI.cmpRadioButton
    Friend WithEvents pnlIndexAlert As GUI.cmpPanel
    Friend WithEvents chkLTP As GUI.cmpCheckbox
    Friend WithEvents chkMBPBuy As GUI.cmpCheckbox
    Friend WithEvents chkMBPSell As GUI.cmpCheckbox
    Friend WithEvents chkTradeVolume As GUI.cmpCheckbox
    Friend WithEvents chkLowerCircuit As GUI.cmpCheckbox
    Friend WithEvents chkIndex As GUI.cmpCheckbox
    Friend WithEvents chkUpperCircuit As GUI.cmpCheckbox
    Friend WithEvents cboIndex As GUI.cmpCombobox
    Friend WithEvents txtIndex As GUI.cmpTextbox
    Friend WithEvents gbxLevels As System.Windows.Forms.GroupBox
    Friend WithEvents CmpLabel1 As GUI.cmpLabel
    Friend WithEvents CmpLabel2 As GUI.cmpLabel
    Friend WithEvents CmpLabel3 As GUI.cmpLabel
    Friend WithEvents CmpLabel4 As GUI.cmpLabel
    Friend WithEvents CmpLabel5 As GUI.cmpLabel
    Friend WithEvents CmpLabel6 As GUI.cmpLabel
    Friend WithEvents CmpLabel7 As GUI.cmpLabel
    Friend WithEvents CmpLabel8 As GUI.cmpLabel
    ''' <summary>
    ''' This radio button is paired with rbnArbitrageAmount to choose percent or amount. The LTP
    ''' change and index change options use the same pattern.
    ''' </summary>
    Friend WithEvents rbnArbitragePercent As GUI.cmpRadioButton
    Friend WithEvents rbnArbitrageAmount As GUI.cmpRadioButton
    Friend WithEvents chkUALTPChange As GUI.cmpCheckbox
    Friend WithEvents rbnUALTPChangePercent As GUI.cmpRadioButton
    Friend WithEvents rbnUALTPChangeAmount As GUI.cmpRadioButton
    Friend WithEvents txtUALTPChange As GUI.cmpTextbox
    Friend WithEvents cboUALTPChange As GUI.cmpCombobox
    Friend WithEvents chkUAIndexChange As GUI.cmpCheckbox
    Friend WithEvents txtUAIndexChange As GUI.cmpTextbox
    Friend WithEvents cboUAIndexChange As GUI.cmpCombobox
    Friend WithEvents pnlUAIndexChange As GUI.cmpPanel
    Friend WithEvents rbnUAIndexChangePercent As GUI.cmpRadioButton
    Friend WithEvents rbnUAIndexChangeAmount As GUI.cmpRadioButton
    ''' <summary>
    ''' The symbol box uses the custom auto-complete text box, unlike the plain cmpTextbox used for
    ''' the series.
    ''' </summary>
    Friend WithEvents txtUASymbol As GUI.AutoCompleteTextBox
    Friend WithEvents txtUASeries As GUI.cmpTextbox
    Friend WithEvents lblUASeries As GUI.cmpLabel
    Friend WithEvents lblUASymbol As GUI.cmpLabel
    Friend WithEvents ctlContractSelector As ContractSelector.ContractSelector
    Friend WithEvents cboUAIndexName As GUI.cmpCombobox
    Friend WithEvents txtUABSEToken As GUI.cmpTextbox
    Friend WithEvents txtUALastUpdatedAt As GUI.cmpTextbox
    Friend WithEvents txtUAFIELD4 As GUI.cmpTextbox
    Friend WithEvents lblUABSEToken As GUI.cmpLabel
    Friend WithEvents lblUAFIELD4 As GUI.cmpLabel
    Friend WithEvents lblUALastUpdatedAt As GUI.cmpLabel
    Friend WithEvents lblIndexId As GUI.cmpLabel
    Friend WithEvents txtIndexId As GUI.cmpTextbox
    Friend WithEvents chkTradeValue As GUI.cmpCheckbox
    Friend WithEvents txtTradeValue As GUI.cmpTextbox
    Friend WithEvents cboTradeValue As GUI.cmpCombobox
    Friend WithEvents lblRemarks As GUI.cmpLabel
    Friend WithEvents txtUAREMARKS As System.Windows.Forms.RichTextBox
    Friend WithEvents pnlUALTPChange As GUI.cmpPanel
    Friend WithEvents chkArbitrage As GUI.cmpCheckbox
    Friend WithEvents pnlArbitrage As GUI.cmpPanel
    Friend WithEvents txtArbitrage As GUI.cmpTextbox
    Friend WithEvents cboArbitrage As GUI.cmpCombobox
    Friend WithEvents pnlIndices As GUI.cmpPanel
    ''' <summary>
    ''' txtUAToken and txtUANSEToken are plain WinForms text boxes, unlike the GUI wrapper controls
    ''' used elsewhere on the form.
    ''' </summary>
    Friend WithEvents txtUAToken As System.Windows.Forms.TextBox
    Friend WithEvents txtUANSEToken As System.Windows.Forms.TextBox
    ' Whether a notification is sent when an alert is triggered
    Public Enum AlertNotification
        ''' <summary>
        ''' The values are set explicitly to 0 and 1, so converting the enum to an integer always
        ''' gives these numbers.
        ''' </summary>
        No = 0
        Yes = 1
    End Enum

#End Region


#Region "Variables"

    Private mobjRecordHelper As RecordSplitter.RecordHelper
    ''' <summary>
    ''' The three Hashtables store keys and values as Object, so code that reads them must cast the
    ''' results.
    ''' </summary>
    Private mobjControlNames As Hashtable
    Private mobjSelectedPriceTypes As Hashtable
    Private mobjAssignedPriceTypes As Hashtable
    ''' <summary>
    ''' A class-level Dim is Private by default, the same as the fields around it.
    ''' </summary>
    Dim mobjFrmListUserAlerts As frmListUserAlerts
    ''' <summary>
    ''' A Long field starts at 0 until it is assigned.
    ''' </summary>
    Private mlngId As Long
    ''' <summary>
    ''' This is a separate RecordHelper reference from mobjRecordHelper, and the two may refer to
    ''' different objects.
    ''' </summary>
    Private mobjRH As RecordSplitter.RecordHelper
    Private mstrIndexName As String
    Private Const UADCOUNT As Integer = 0

    Private mstrUserId As String

    ''' <summary>
    ''' String fields start as Nothing, not as empty strings, so code must handle Nothing before
    ''' they are assigned.
    ''' </summary>
    Private _Key As String
    Private mstrFirstPart As String
    Private mstrLastPart As String
    Private mstrUSLoginId As String


#End Region


#Region "Public Events"

    ' Raised when a user alert is saved
    Public Event AlertSaved As AlertSavedEventHandler

#End Region


End Class
