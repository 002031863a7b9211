' Partial WinForms form, derived from GUI.cmpForm, that declares the controls and instance state
' of an option-analysis screen. Inputs such as price, strike, days to expire, interest rate and
' dividend are paired with output boxes for probabilities, asset-change figures and prices at
' standard-deviation steps. Because every control is declared WithEvents, handlers elsewhere in
' the class can attach to them through Handles clauses. The constructor builds the controls
' through InitializeComponent, and Dispose releases the component container before handing off to
' the base form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmOptionAid
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Starts as Nothing, so Dispose checks it before disposing the container.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents means assigning a new control to this field moves any Handles-bound handlers to
    ''' the new instance and detaches them from the old one.
    ''' </summary>
    Friend WithEvents btnExpCalculate As GUI.cmpButton
    Friend WithEvents llblExpDivident As System.Windows.Forms.LinkLabel
    ''' <summary>
    ''' Each numeric input here is declared as a NumericUpDown with a TrackBar next to it, so one
    ''' value can be shown in two controls.
    ''' </summary>
    Friend WithEvents nudExpDivident As System.Windows.Forms.NumericUpDown
    Friend WithEvents tkbExpDivident As System.Windows.Forms.TrackBar
    Friend WithEvents tkbExpIntRate As System.Windows.Forms.TrackBar
    Friend WithEvents nudExpIntRate As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblExpIntRate As GUI.cmpLabel
    Friend WithEvents lblExpDayToExpire As GUI.cmpLabel
    Friend WithEvents txtExpDayToExpire As GUI.cmpTextbox
    Friend WithEvents txtExpStrikePrice As GUI.cmpTextbox
    Friend WithEvents lblExpStrikePrice As GUI.cmpLabel
    Friend WithEvents lblExpPrice As GUI.cmpLabel
    Friend WithEvents nudExpPrice As System.Windows.Forms.NumericUpDown
    Friend WithEvents tkbExpPrice As System.Windows.Forms.TrackBar
    Friend WithEvents CmpGroupBox3 As GUI.cmpGroupBox
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents lblExpCustomValue As GUI.cmpLabel
    Friend WithEvents lblExpOptionPriceGoal As GUI.cmpLabel
    Friend WithEvents lblExpOptionPrice As GUI.cmpLabel
    Friend WithEvents lblExpSecondTarget As GUI.cmpLabel
    Friend WithEvents lblExpFirstTarget As GUI.cmpLabel
    Friend WithEvents nudExpOptionPriceGoal As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudExpOptionPrice As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudExpSecondTarget As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudExpFirstTarget As System.Windows.Forms.NumericUpDown
    Friend WithEvents tkbExpOptionPriceGoal As System.Windows.Forms.TrackBar
    Friend WithEvents tkbExpOptionPrice As System.Windows.Forms.TrackBar
    Friend WithEvents tkbExpSecondTarget As System.Windows.Forms.TrackBar
    Friend WithEvents tkbExpFirstTarget As System.Windows.Forms.TrackBar
    Friend WithEvents grpProbOfMaking As GUI.cmpGroupBox
    Friend WithEvents tbplProbOfMaking As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblExpProbPriceGreterThen As GUI.cmpLabel
    Friend WithEvents lblExpInTheMoneyProb As GUI.cmpLabel
    Friend WithEvents lblExpProbtoExpire As GUI.cmpLabel
    Friend WithEvents lblExpProbLessthen As GUI.cmpLabel
    Friend WithEvents lblExpProbPriceBetween As GUI.cmpLabel
    Friend WithEvents txtExpIntheMoneyProb As GUI.cmpTextbox
    Friend WithEvents txtExpProbtoExpire As GUI.cmpTextbox
    Friend WithEvents txtExpProbPriceLessThen As GUI.cmpTextbox
    Friend WithEvents txtExpProbPriceBetween As GUI.cmpTextbox
    Friend WithEvents txtExpProbPriceGretarThen As GUI.cmpTextbox
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents grpExpAssetChange As GUI.cmpGroupBox
    Friend WithEvents tbplExpAssetChange As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblExpPerToGoal As GUI.cmpLabel
    Friend WithEvents lblExpAssetChangePrice As GUI.cmpLabel
    Friend WithEvents lblExpToDoubleMoneyPrice As GUI.cmpLabel
    Friend WithEvents lblExpPerToDouble As GUI.cmpLabel
    Friend WithEvents lblExpToDoubleMoney As GUI.cmpLabel
    Friend WithEvents lblExpGoal As GUI.cmpLabel
    Friend WithEvents txtExpAssetChangeGoalPrice As GUI.cmpTextbox
    Friend WithEvents txtExpAssetChangeGoalPerGoal As GUI.cmpTextbox
    Friend WithEvents txtExpAssetChangeDoublePrice As GUI.cmpTextbox
    Friend WithEvents txtExpAssetChangePerDouble As GUI.cmpTextbox
    ''' <summary>
    ''' Unlike the other groups, which use GUI.cmpGroupBox, this one is a plain WinForms GroupBox.
    ''' </summary>
    Friend WithEvents grpExpPriceatAllSD As System.Windows.Forms.GroupBox
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    ''' <summary>
    ''' These "txt" fields are declared as plain Label, not cmpTextbox, so the user cannot edit
    ''' them.
    ''' </summary>
    Friend WithEvents txtExpMinusThreeSD As System.Windows.Forms.Label
    Friend WithEvents txtExpZeroSD As System.Windows.Forms.Label
    Friend WithEvents txtExpMinusOneSD As System.Windows.Forms.Label
    Friend WithEvents txtExpMinusTwoSD As System.Windows.Forms.Label
    Friend WithEvents txtExpThreeSD As System.Windows.Forms.Label
    Friend WithEvents txtExpTwoSD As System.Windows.Forms.Label
    Friend WithEvents txtExpOneSD As System.Windows.Forms.Label
    Friend WithEvents lblExpMinusThreeSD As GUI.cmpLabel
    Friend WithEvents lblExpMinusTwoSD As GUI.cmpLabel
    Friend WithEvents lblExpMinusOneSD As GUI.cmpLabel
    Friend WithEvents lblExpZeroSD As GUI.cmpLabel
    Friend WithEvents lblExpOneSD As GUI.cmpLabel
    Friend WithEvents lblExpTwoSD As GUI.cmpLabel
    Friend WithEvents lblExpThreeSD As GUI.cmpLabel
    Friend WithEvents lblExchange As GUI.cmpLabel
    Friend WithEvents ContractSelector1 As ContractSelector.ContractSelector

    ''' <summary>
    ''' Shared, so there is a single value for every instance of this form, and a change made
    ''' through one open form is seen by all the others.
    ''' </summary>
    Public Shared IsManualChecked As Boolean
    Private mobjGetDataForStocks As DataForStocks.GetDataForStocks
    ''' <summary>
    ''' Starts True instead of the Boolean default of False, so code reading it before anything
    ''' resets it will see True.
    ''' </summary>
    Private IsLoaded As Boolean = True
    Private mdblOptionPrice As Double
    Private mobjContract As Utilities.ContractBase
    Private ldblBidPrice As Double
    Private ldblAskPrice As Double
    Private ldblLtpPrice As Double
    ''' <summary>
    ''' Starts False.
    ''' </summary>
    Private mblnIsBtnClicked As Boolean = False


    ''' <summary>
    ''' Every WithEvents control field stays Nothing until InitializeComponent runs, so nothing in
    ''' the constructor may touch the controls before this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes sure MyBase.Dispose still runs even if disposing the component
        ' container throws.
        Try
            ' When disposing is False, the call comes from finalization, and the managed container
            ' is left alone. The container is also skipped if it was never created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' This is called in both cases, so the base form always releases its own resources.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
