' Declares the controls and private state fields of the DGCX contract search form, plus its
' construction and disposal. The constructor runs the standard control setup before the custom
' setup, so the custom step can rely on controls that already exist. Dispose releases the shared
' components container before handing off to the base form.
Imports Utilities.UtilitiesHelper
Imports Constants.KeyValue
Imports Constants.USocket
Imports DownloadURL

Imports DataForStocks

Imports GetStringArry.SymbolFileReader

Imports GUI.MainForm
Imports GUI.MainForm.cMain

Partial Public Class frmContractDGCX
    Inherits GUI.cmpForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring these fields WithEvents lets handlers with Handles clauses bind to them, and
    ''' assigning a new control to a field moves those handlers to it.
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
    Friend WithEvents lstContract As System.Windows.Forms.ListView
    Friend WithEvents lblSymbol As GUI.cmpLabel
    Friend WithEvents lblInstrument As GUI.cmpLabel
    Friend WithEvents txtOptionType As GUI.cmpTextbox
    Friend WithEvents lblOptionType As GUI.cmpLabel
    Friend WithEvents txtToken As GUI.cmpTextbox
    Friend WithEvents pnlAllControls As GUI.cmpPanel
    Friend WithEvents txtMCInstrumentName As GUI.cmpTextbox
    Friend WithEvents txtGBExpiryDate As GUI.cmpTextbox
    Friend WithEvents txtGBStrikePrice As GUI.cmpTextbox
    Friend WithEvents txtGBOptionType As GUI.cmpTextbox
    Friend WithEvents tapDGCXContract As GUI.cmpTabPage
    Friend WithEvents txtGBToken As GUI.cmpTextbox
    Friend WithEvents txtGBContractCode As GUI.cmpTextbox
    Friend WithEvents lnlGBToken As GUI.cmpLabel
    Friend WithEvents lblGBInstrumentName As GUI.cmpLabel
    Friend WithEvents lblGBContractCode As GUI.cmpLabel
    Friend WithEvents lblGBExpiryDate As GUI.cmpLabel
    Friend WithEvents lblGBLifeTimePriceRange As GUI.cmpLabel

    Private mobjRecordHelper As RecordSplitter.RecordHelper
    Private mlngDGCXContractId As Long
    Private mobjGetDataForStock As DataForStocks.GetDataForStocks
    Private mobjUtilityScrip As Utilities.UtilitiesHelper.UtilityScript
    ''' <summary>
    ''' A class-level Dim is private by default, the same as the fields declared with Private above
    ''' it.
    ''' </summary>
    Dim mintSelectedCol As Integer

    ''' <summary>
    ''' InitializeComponentCustom must run after InitializeComponent so that it acts on controls
    ''' that already exist.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        InitializeComponentCustom()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is released only on an explicit Dispose call (disposing True); AndAlso
        ' skips the call when the container was never created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base form is disposed on every call, whether or not disposing is True.
        MyBase.Dispose(disposing)
    End Sub

End Class
