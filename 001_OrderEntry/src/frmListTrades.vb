' Windows form class that holds the state for a trade list: arrays of named parameters, a
' three-row book-type lookup table, refresh and fetch flags, and column-position fields. The
' constructor builds the designer controls before any custom setup, and Dispose releases the
' component container before handing off to the base form.
Option Strict On


Imports Utilities

Imports System.Threading.Thread
Imports System.Net.Sockets
Imports LocalDb

Partial Public Class frmListTrades
    Inherits GUI.cmpForm
    Implements IBaseForm

#Region "Class Variables"
    ''' <summary>
    ''' Dim x(26) gives 27 slots, indexes 0 through 26.
    ''' </summary>
    Dim mstrNameParameters(26) As String
    Dim mstrValueParameters(26) As String

    Dim mobjTradeScreen As ScreenSQL
    Dim mblnLoadComplete As Boolean

    ''' <summary>
    ''' Each row pairs a code with its label: mStrBookType(i, 0) is the code and mStrBookType(i, 1)
    ''' is the label, so row 0 maps "-1" to "All".
    ''' </summary>
    Public mStrBookType(,) As String = {{"-1", "All"}, {"1", "Normal"}, {"7", "Auction"}}

    Dim mblnisAutoRefresh As Boolean = False
    ''' <summary>
    ''' Shared, so every instance of this form uses the same map.
    ''' </summary>
    Shared mobjTradeNameLocationMap As Hashtable
    Private mblnFetching As Boolean
    Dim mstrOldWhereClause As String
    ''' <summary>
    ''' Nine slots, indexes 0 through 8.
    ''' </summary>
    Private mstrFilterParam(8) As String

    Private mblnDockpnlstate As Boolean
    Private mstrFormattedtFortime As String = ""
    Private mblnManualRefreshing As Boolean

#End Region

#Region "Constants"
    Const mintSearchTRIDForRecords As Short = 5
    'Decalaration for ColumnIndex of List
    Dim mintExchIndex As Short
    ''' <summary>
    ''' These are ordinary Short fields rather than constants, and they stay 0 until assigned.
    ''' </summary>
    Dim mintMarketIndex As Short
    Dim mintSegmentIndex As Short
    Dim mintQtyIndex As Short
    Dim mintValueIndex As Short
    Dim mintClientIdIndex As Short
    Dim mintAdminIdIndex As Short
    Dim mintSymbolIndex As Short
    Dim mintExpiryDtIndex As Short
    Dim mintMaturityDtIndex As Short
    Dim mintStrikePriceIndex As Short
    Dim mintTraderNumberIndex As Short
    Dim mintBuySellColumnIndex As Short
    Dim mintMarketLotIndex As Short
    Dim mintInstrumentIndex As Short
    Dim mintTrIdIndx As Short
    Dim mintOrdNoColIndex As Short
    Dim mintTotalValueIndex As Short
    Dim mintTotaQtyIndex As Short
    Dim mintRemarksColumnIndex As Short
    Dim mintIntradayDeliveryColumnIndex As Short

    Dim mintuniqueidentifier As Short
#End Region

#Region "Variables"

    ''' <summary>
    ''' Running totals start at zero.
    ''' </summary>
    Private mlngTotalBMarketLot As Long = 0
    Private mlngTotalSMarketLot As Long = 0

    Private mobjModifyTrade As frmModifyTrade
    Private mblnISFilterBookCall As Boolean = False
    Private mobjTempMW As TemporaryMW
    Private mobjSearchEventArg As Search.SearchEventArgs
    Private mobjScripColl As Utilities.ScriptCollection

#End Region

    Public Sub New()
        InitializeComponent()
        ' Runs after InitializeComponent, so the designer-built controls already exist.
        Initialize_CustomComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' AndAlso skips the call when there is no container, and the container is disposed only on
        ' an explicit dispose.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Always reached, whichever branch runs above.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer

End Class
