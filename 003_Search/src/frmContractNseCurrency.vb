' A contract-search form holds a find panel (symbol box, find and clear buttons, an expiry-date
' control, instrument name) and a contract tab page of text boxes. The constructor runs
' InitializeComponent and then InitializeComponentCustom. Dispose releases the components
' container before handing off to the base form.
Imports Utilities.UtilitiesHelper.UtilityScript
Imports RecordSplitter.RecordHelper
Imports DataForStocks.GetDataForStocks
Imports Genesis

Partial Public Class frmContractNseCurrency
    Inherits GUI.cmpForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses attach to these controls' events, and each field is Nothing
    ''' until it is assigned.
    ''' </summary>
    Friend WithEvents pnlFind As GUI.cmpPanel
    Friend WithEvents btnClearAll As GUI.cmpButton
    Friend WithEvents btnFind As GUI.cmpButton
    Friend WithEvents txtSymbol As GUI.AutoCompleteTextBox
    Friend WithEvents splContract2 As System.Windows.Forms.Splitter
    Friend WithEvents btnGetSelectedContract As GUI.cmpButton
    Friend WithEvents lblExpiryDate As GUI.cmpLabel
    Friend WithEvents txtInstrumentName As GUI.cmpTextbox
    Friend WithEvents ctlExpiryDate As ExpiryDateControl.ExpiryDateControl
    Friend WithEvents tabContract As GUI.cmpTabControl
    Friend WithEvents pnlFindContract As GUI.cmpPanel
    Friend WithEvents tapNSEContract As GUI.cmpTabPage
    Friend WithEvents txtNCCID As GUI.cmpTextbox
    Friend WithEvents txtNCCTimestamp1 As GUI.cmpTextbox
    Friend WithEvents txtNCCLogTime As GUI.cmpTextbox
    Friend WithEvents txtNCCSymbol As GUI.cmpTextbox
    Friend WithEvents txtNCCSeries As GUI.cmpTextbox
    Friend WithEvents txtNCCStrikePrice As GUI.cmpTextbox
    Friend WithEvents txtNCCOptionType As GUI.cmpTextbox
    Friend WithEvents txtNCCCALevel As GUI.cmpTextbox
    Friend WithEvents txtNCCPermittedToTrade As GUI.cmpTextbox
    Friend WithEvents txtNCCIssuedCapital As GUI.cmpTextbox
    Friend WithEvents txtNCCCreditRating As GUI.cmpTextbox
    Friend WithEvents txtNCCIssueRate As GUI.cmpTextbox
    Friend WithEvents txtNCCTickSize As GUI.cmpTextbox
    Friend WithEvents txtNCCName As GUI.cmpTextbox
    Friend WithEvents txtNCCOldToken As GUI.cmpTextbox

    '=================================================================================================='
    '                                              Variables
    '=================================================================================================='
    Private mobjRecordHelper As RecordSplitter.RecordHelper
    ''' <summary>
    ''' This Long defaults to 0 until it is assigned.
    ''' </summary>
    Private mlngNSEContractId As Long
    ''' <summary>
    ''' This Integer column index defaults to 0 until it is assigned.
    ''' </summary>
    Private mintSelectedCol As Integer
    Private mobjGetDataForStock As DataForStocks.GetDataForStocks
    Private mobjUtilityScrip As Utilities.UtilitiesHelper.UtilityScript

    ''' <summary>
    ''' InitializeComponentCustom always runs after InitializeComponent, so it sees whatever state
    ''' that first call leaves on the form.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        InitializeComponentCustom()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is disposed only on an explicit Dispose (disposing is True) and only if it
        ' was ever created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base form's Dispose runs in every case, whether or not the container existed.
        MyBase.Dispose(disposing)
    End Sub
End Class
