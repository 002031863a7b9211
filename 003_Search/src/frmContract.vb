' Holds the controls and private helper objects of a form built on GUI.cmpForm, and defines how
' the form is constructed and torn down.
Partial Public Class frmContract
    Inherits GUI.cmpForm

    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring controls WithEvents lets any handler written with a Handles clause attach to them
    ''' automatically whenever the field is assigned.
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
    Friend WithEvents chkNCNAuctionEligibility As GUI.cmpCheckbox
    Friend WithEvents chkNCNSpotEligibility As GUI.cmpCheckbox
    Friend WithEvents chkNCNOddlotEligibility As GUI.cmpCheckbox
    Friend WithEvents chkNCNNormalEligibility As GUI.cmpCheckbox
    Friend WithEvents txtNCNID As GUI.cmpTextbox
    Friend WithEvents txtNCNTimestamp1 As GUI.cmpTextbox
    Friend WithEvents txtNCNLogTime As GUI.cmpTextbox
    Friend WithEvents txtNCNToken As GUI.cmpTextbox
    Friend WithEvents txtNCNInstrumentName As GUI.cmpTextbox
    Friend WithEvents txtNCNSymbol As GUI.cmpTextbox
    Friend WithEvents txtNCNSeries As GUI.cmpTextbox
    Friend WithEvents txtNCNStrikePrice As GUI.cmpTextbox
    Friend WithEvents txtNCNOptionType As GUI.cmpTextbox
    Friend WithEvents txtNCNCALevel As GUI.cmpTextbox
    Friend WithEvents txtNCNPermittedToTrade As GUI.cmpTextbox
    Friend WithEvents txtNCNIssuedCapital As GUI.cmpTextbox
    Private mobjRecordHelper As RecordSplitter.RecordHelper
    Private mlngNSEContractId As Long
    Private mobjGetDataForStock As DataForStocks.GetDataForStocks
    Private mobjUtiliytScrip As Utilities.UtilitiesHelper.UtilityScript
    Private mintSelectedCol As Integer

    ''' <summary>
    ''' InitializeComponentCustom runs second, so it sees whatever InitializeComponent has already
    ''' set up.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        InitializeComponentCustom()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit dispose, not during finalization,
        ' and only if the container was ever created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base form's cleanup runs on every path, whatever the value of disposing.
        MyBase.Dispose(disposing)
    End Sub

End Class
