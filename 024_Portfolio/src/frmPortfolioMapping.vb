' Declares the controls and state of a portfolio-mapping form built on cmpForm, with two parallel
' sets of portfolio combo box, list, weightage and actual-lot controls suffixed 1 and 2. The
' constructor runs InitializeComponent first and only then stores the supplied GetDataForStocks
' object on Portfolio.GetDataForStocks. Dispose releases the components container before handing
' off to cmpForm.
Imports DataForStocks
Imports InheritedList
Imports GUI
Imports RemoteConnector
Imports System
Imports Clearance.CommonProcessing
Imports Constants

Partial Public Class frmPortfolioMapping
    Inherits cmpForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses in any part of this partial class attach to these controls;
    ''' each field stays Nothing until assigned, so no handler or helper may touch them before that.
    ''' </summary>
    Friend WithEvents TxtActulLot1 As GUI.cmpTextbox
    Friend WithEvents ChangWeightAge1 As GUI.cmpButton
    Friend WithEvents txtWeightage1 As GUI.cmpTextbox
    Friend WithEvents lstPortfolio1 As InheritedList.InheritedList
    Friend WithEvents TxtActulLot2 As GUI.cmpTextbox
    Friend WithEvents ChangWeightAge2 As GUI.cmpButton
    Friend WithEvents txtWeightage2 As GUI.cmpTextbox
    Friend WithEvents lstPortfolio2 As InheritedList.InheritedList
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread, so its handler can update these labels
    ''' and textboxes directly; it raises nothing until enabled.
    ''' </summary>
    Friend WithEvents tmrFatchPrice As System.Windows.Forms.Timer
    Friend WithEvents lblTotal2 As GUI.cmpLabel
    Friend WithEvents lblTotal1 As GUI.cmpLabel
    Friend WithEvents pnlPortfolio1 As System.Windows.Forms.Panel
    Friend WithEvents pnlPortfolio2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents chkFatch As System.Windows.Forms.CheckBox
    Friend WithEvents txtShort As GUI.cmpTextbox
    Friend WithEvents lblIndex As GUI.cmpLabel
    Friend WithEvents lblQtyMsg As GUI.cmpLabel
    Friend WithEvents lblStocks As GUI.cmpLabel
    Friend WithEvents lblDiff As GUI.cmpLabel
    Friend WithEvents lblAmtDiff As GUI.cmpLabel
    Friend WithEvents txtDiff As GUI.cmpTextbox
    Friend WithEvents cboPortfolios1 As GUI.cmpCombobox
    Friend WithEvents cboPortfolios2 As GUI.cmpCombobox
    Friend WithEvents btnCalculate As GUI.cmpButton
    Friend WithEvents lblPrice As GUI.cmpLabel
    Friend WithEvents lblQuantity As GUI.cmpLabel
    Friend WithEvents txtQuantity As GUI.cmpTextbox
    Friend WithEvents txtAmount As GUI.cmpTextbox
    Friend WithEvents btnFatchPrices As GUI.cmpButton
    Friend WithEvents txtTotalAmtDiff As GUI.cmpTextbox
    Friend WithEvents txtTotal1 As GUI.cmpTextbox
    Friend WithEvents lblCalQty As GUI.cmpLabel
    Friend WithEvents lblFutPrice As GUI.cmpLabel
    Friend WithEvents lblCashPrice As GUI.cmpLabel
    Friend WithEvents lblCalQtyVal As GUI.cmpLabel
    Friend WithEvents lblFutPriceVal As GUI.cmpLabel
    Friend WithEvents lblCashPriceVal As GUI.cmpLabel
    Friend WithEvents txtTotal2 As GUI.cmpTextbox
    Friend WithEvents btnChangActualLot1 As GUI.cmpButton
    Friend WithEvents btnChangActualLot2 As GUI.cmpButton
    Friend WithEvents btnBuy As GUI.cmpButton
    Friend WithEvents btnSell As GUI.cmpButton
    Friend WithEvents grpLTP As GUI.cmpGroupBox
    Friend WithEvents grpBestBuy As GUI.cmpGroupBox
    Friend WithEvents grpBestSell As GUI.cmpGroupBox
    Friend WithEvents lblBestBuyCashPrice As GUI.cmpLabel
    Friend WithEvents lblBestBuyCashPriceVal As GUI.cmpLabel
    Friend WithEvents lblBestBuyCalQty As GUI.cmpLabel
    Friend WithEvents lblBestSellCashPrice As GUI.cmpLabel
    Friend WithEvents lblBestSellCashPriceVal As GUI.cmpLabel
    Friend WithEvents lblBestSellCalQty As GUI.cmpLabel
    Friend WithEvents pnlCalculatedPrice As GUI.cmpPanel
    Friend WithEvents lblBestBuyPrice As GUI.cmpLabel
    Friend WithEvents lblBestSellPrice As GUI.cmpLabel

    ''' <summary>
    ''' Created with the form, so lookups never meet a null table; keys and values are Object, so
    ''' readers must cast what they get back.
    ''' </summary>
    Private mTEMKeyHash As New Hashtable
    Private mobjGetDataForStocks As DataForStocks.GetDataForStocks
    ''' <summary>
    ''' Starts as an empty string rather than Nothing, so string calls on it do not throw before a
    ''' name is assigned.
    ''' </summary>
    Private mstrFileName As String = ""

    ''' <summary>
    ''' The passed object goes to Portfolio.GetDataForStocks, not to mobjGetDataForStocks, so it is
    ''' reached through Portfolio.
    ''' </summary>
    Public Sub New(ByVal pobjGetDataForStocks As DataForStocks.GetDataForStocks)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        'Populate Objects 
        Portfolio.GetDataForStocks = pobjGetDataForStocks

    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' AndAlso short-circuits, so Dispose is never called on a null container, and nothing here
        ' runs on the finalizer path where disposing is False.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs for both values of disposing so cmpForm and the base Form still release their own
        ' resources.
        MyBase.Dispose(disposing)
    End Sub

End Class
