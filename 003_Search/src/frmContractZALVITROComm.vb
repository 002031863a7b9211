' Declares the fields and controls of a form built on GUI.cmpForm: a find panel with symbol entry
' and find and clear buttons, a contract list view, a splitter, a tab control with one tab page,
' and text boxes, labels and a check box for a contract's fields. The constructor builds the
' designer controls and then runs the custom setup. Dispose releases the designer's component
' container before the base form.
Imports GUI
Imports Utilities
Imports DataHelper
Imports Constants
Imports System
Imports System.Data.SqlTypes
Imports Common_Library
Imports DatePicker


Partial Public Class frmContractZALVITROComm
    Inherits GUI.cmpForm

#Region "Private Variables"
    Private mobjRecordHelper As RecordSplitter.RecordHelper
    Private mlngBSECOMMContractId As Long
    Private mintSelectedCol As Integer
    Private mobjGetDataForStock As DataForStocks.GetDataForStocks
    Private mobjUtilityScrip As UtilitiesHelper.UtilityScript
#End Region

#Region "Windows Form Designer generated code"

    ''' <summary>
    ''' MyBase.New must run first; InitializeComponent then creates the controls, so
    ''' InitializeComponentCustom, called after it, works with controls that already exist.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        InitializeComponentCustom()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only when disposing is True; on a finalizer call they
        ' are left alone, and components is Nothing when the designer added nothing to it.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base form is disposed on both paths, after this class's components.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each control field is Nothing until InitializeComponent assigns it; WithEvents lets Handles
    ''' clauses in the class bind to the control's events and rebinds them if the field is
    ''' reassigned.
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
    Friend WithEvents tapBSECOMMContract As GUI.cmpTabPage
    Friend WithEvents lblMCContractSize As GUI.cmpLabel
    Friend WithEvents txtBCCContractSize As GUI.cmpTextbox
    Friend WithEvents txtBCCLotDenominator As GUI.cmpTextbox
    Friend WithEvents lblMCLotDenominator As GUI.cmpLabel
    Friend WithEvents txtBCCTickSize As GUI.cmpTextbox
    Friend WithEvents lblMCTickSize As GUI.cmpLabel
    Friend WithEvents txtBCCLotNumerator As GUI.cmpTextbox
    Friend WithEvents lblMCLotNumerator As GUI.cmpLabel
    Friend WithEvents txtBCCRowState As GUI.cmpTextbox
    Friend WithEvents txtBCCDailyPriceRange As GUI.cmpTextbox
    Friend WithEvents txtBCCField3 As GUI.cmpTextbox
    Friend WithEvents txtBCCField2 As GUI.cmpTextbox
    Friend WithEvents txtBCCField1 As GUI.cmpTextbox
    Friend WithEvents txtBCCID As GUI.cmpTextbox
    Friend WithEvents txtBCCSequenceId As GUI.cmpTextbox
    Friend WithEvents txtBCCCreatedBy As GUI.cmpTextbox
    Friend WithEvents txtBCCCreatedAt As GUI.cmpTextbox
    Friend WithEvents txtBCCLastUpdatedBy As GUI.cmpTextbox
    Friend WithEvents txtBCCLastUpdatedAt As GUI.cmpTextbox
    Friend WithEvents lblMandatory As GUI.cmpLabel
    Friend WithEvents txtBCCRemarks As GUI.cmpTextbox
    Friend WithEvents lblMCRemarks As GUI.cmpLabel
    ''' <summary>
    ''' The deleted flag is held as a check box rather than text, so its value is a checked state,
    ''' not a string.
    ''' </summary>
    Friend WithEvents chkBCCDeleted As GUI.cmpCheckbox
    Friend WithEvents lblBCCDecimalLocator As GUI.cmpLabel
#End Region

End Class
