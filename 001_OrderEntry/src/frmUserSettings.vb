' Declares the controls and private state of the user-settings form, split across tab pages for
' order settings, general options, arbitrage defaults, message colours, connection settings and
' market-watch grid colours. Option Explicit On makes every variable in this part of the class
' need a declaration. The form exposes ColorSettingChanged so other code can react to colour
' changes, and it keeps the grid colour defaults in DEFAULT_COLORS.
Option Explicit On

Imports MyColorConfiguration.ColorInfoCollection
Imports RecordSplitter
Imports Constants.BusinessConstants
Imports KeyMaps

Partial Public Class frmUserSettings
    Inherits GUI.cmpForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend WithEvents lets handlers elsewhere in the class bind through Handles clauses;
    ''' assigning a new control to one of these fields detaches those handlers from the old control
    ''' and attaches them to the new one.
    ''' </summary>
    Friend WithEvents btnSave As GUI.cmpButton
    Friend WithEvents btnCancel As GUI.cmpButton
    Friend WithEvents lblSETInteractiveFont As System.Windows.Forms.Label
    Friend WithEvents lblInteractiveFont As GUI.cmpLabel
    Friend WithEvents lblArbitrageOrderFixedOrder As System.Windows.Forms.Label
    Friend WithEvents cboArbitrageOrderPrice As GUI.cmpCombobox
    Friend WithEvents cboArbitrageOrderVolume As GUI.cmpCombobox
    Friend WithEvents lblArbitrageOrderPrice As GUI.cmpLabel
    Friend WithEvents lblArbitrageOrderValue As System.Windows.Forms.Label
    Friend WithEvents txtArbitrageOrderFixedVolumeValue As GUI.cmpTextbox
    Friend WithEvents cboDefaultExchnage As GUI.cmpCombobox
    Friend WithEvents chkShowAdminPopUp As GUI.cmpCheckbox
    Friend WithEvents txtMaxOrderValue As GUI.cmpTextbox
    Friend WithEvents lblDefaultExchange As System.Windows.Forms.Label
    Friend WithEvents lblMaxOrderQty As GUI.cmpLabel
    Friend WithEvents lblMaxOrderValue As GUI.cmpLabel
    Friend WithEvents chkDoNotCloseMWonLock As GUI.cmpCheckbox
    Friend WithEvents chkSaveWindowsLocationAndState As GUI.cmpCheckbox
    Friend WithEvents txtMaxOrderQuantity As GUI.cmpTextbox
    Friend WithEvents chkShowDownloadScriptsWarningOnLogin As GUI.cmpCheckbox
    Friend WithEvents tabUserSettings As GUI.cmpTabControl
    Friend WithEvents tapOrderSettings As GUI.cmpTabPage
    Friend WithEvents tapGeneral As GUI.cmpTabPage
    Friend WithEvents tapArbitrage As GUI.cmpTabPage
    Friend WithEvents tapMessageColor As GUI.cmpTabPage
    Friend WithEvents chkControlOnOrderEntry As GUI.cmpCheckbox
    Friend WithEvents lblOrdRetentionStatus As GUI.cmpLabel
    Friend WithEvents cboOrdRetentionStatus As GUI.cmpCombobox
    Friend WithEvents chkDisplaySelectedContractInAdd As GUI.cmpCheckbox
    Friend WithEvents lblSellForeColor As GUI.cmpLabel
    Friend WithEvents lblBuyForeColor As GUI.cmpLabel
    Friend WithEvents lblBuyBackColor As GUI.cmpLabel
    Friend WithEvents lblSellColor As GUI.cmpLabel
    ''' <summary>
    ''' The MBP, time, ticker and message colour fields are plain Labels, while the captions beside
    ''' them use GUI.cmpLabel and have names ending in Label or Lab.
    ''' </summary>
    Friend WithEvents lblMBPBuy As System.Windows.Forms.Label
    Friend WithEvents lblMBPSellBack As System.Windows.Forms.Label
    Friend WithEvents lblMBPBuyBack As System.Windows.Forms.Label
    Friend WithEvents lblTimeForeColorLabel As GUI.cmpLabel
    Friend WithEvents lblTimeForeColor As System.Windows.Forms.Label
    Friend WithEvents lblTimeBackColor As System.Windows.Forms.Label
    Friend WithEvents lblTimeBackColorLabel As GUI.cmpLabel
    Friend WithEvents chkDefaultColorForTime As GUI.cmpCheckbox
    Friend WithEvents lblMBPSell As System.Windows.Forms.Label
    ''' <summary>
    ''' Standard colour picker; ShowDialog returns DialogResult.OK when the user accepts, and the
    ''' chosen colour is then read from its Color property.
    ''' </summary>
    Friend WithEvents cdlgColorDialog As System.Windows.Forms.ColorDialog
    Friend WithEvents chkDownloadClientMaster As GUI.cmpCheckbox
    Friend WithEvents chkRetainClient As GUI.cmpCheckbox
    Friend WithEvents chkRefreshBooksOnBroadcast As GUI.cmpCheckbox
    Friend WithEvents lblSellConfirmMsgColor As System.Windows.Forms.Label
    Friend WithEvents lblBuyConfirmMsgColor As System.Windows.Forms.Label
    Friend WithEvents lblBuyTradeMsgColor As System.Windows.Forms.Label
    Friend WithEvents lblSELLTradeMsgColorLabel As GUI.cmpLabel
    Friend WithEvents lblSellConfirmMsgColorLabel As GUI.cmpLabel
    Friend WithEvents lblBuyConfirmMsgColorLabel As GUI.cmpLabel
    Friend WithEvents lblBUYTradeMsgColorLabel As GUI.cmpLabel
    Friend WithEvents lblSellTradeMsgColor As System.Windows.Forms.Label
    Friend WithEvents chkAlwaysUseDefaultEx As GUI.cmpCheckbox
    Friend WithEvents chkAccountPrefix As GUI.cmpCheckbox
    Friend WithEvents txtAccountPrefix As GUI.cmpTextbox
    ''' <summary>
    ''' TrackBar whose two ends are captioned by lblSlow and lblFast; its Value always stays within
    ''' its Minimum and Maximum.
    ''' </summary>
    Friend WithEvents trkScripSearchSpeed As System.Windows.Forms.TrackBar
    Friend WithEvents lblSlow As GUI.cmpLabel
    Friend WithEvents lblFast As GUI.cmpLabel
    Friend WithEvents chkMBPConsise As GUI.cmpCheckbox
    Friend WithEvents chkShowMWHeader As GUI.cmpCheckbox
    Friend WithEvents chkShowMWTitleBar As GUI.cmpCheckbox
    Friend WithEvents lblTickerSellColor As System.Windows.Forms.Label
    Friend WithEvents lblTickerBuyColorLab As GUI.cmpLabel
    Friend WithEvents lblTickerBuyColor As System.Windows.Forms.Label
    Friend WithEvents lblTickerSellColorLab As GUI.cmpLabel
    Friend WithEvents chkBeepOnTrade As GUI.cmpCheckbox
    Friend WithEvents txtTickerNoOfPanels As GUI.cmpTextbox
    Friend WithEvents lblTickerNoofPanelsLab As GUI.cmpLabel
    Friend WithEvents chkShowTradeTicker As GUI.cmpCheckbox
    Friend WithEvents chkShowSymbolColor As GUI.cmpCheckbox
    Friend WithEvents chkShowButtonBackColor As GUI.cmpCheckbox
    Friend WithEvents chkShowTabBackColor As GUI.cmpCheckbox
    Friend WithEvents chkShowFormBackColor As GUI.cmpCheckbox
    Friend WithEvents tapConnectionSettings As GUI.cmpTabPage
    Friend WithEvents tapMWColorSettings As GUI.cmpTabPage
    ''' <summary>
    ''' Connection settings are held by one ConnectionSettings control rather than by separate
    ''' fields on this form.
    ''' </summary>
    Friend WithEvents ctlConnectionSettings As ConnectionSettings
#Region "Color Customisation"
    Friend WithEvents grpGridBackground As GUI.cmpGroupBox
    Friend WithEvents lblCellSelect As System.Windows.Forms.Label
    Friend WithEvents lblRowSelect As System.Windows.Forms.Label
    Friend WithEvents lblGridLines As System.Windows.Forms.Label
    Friend WithEvents Label11 As GUI.cmpLabel
    Friend WithEvents lblFont As System.Windows.Forms.Label
    Friend WithEvents Label10 As GUI.cmpLabel
    Friend WithEvents Label9 As GUI.cmpLabel
    Friend WithEvents Label2 As GUI.cmpLabel
#End Region

#Region " Variables Declaration "
    ''' <summary>
    ''' Boolean fields start False, so this reads False until code marks loading as finished.
    ''' </summary>
    Private mblnLoadComplete As Boolean
    Private mobjRecordHelper As RecordHelper
    Private mstrNames As String
    Private mstrValues As String

    ''' <summary>
    ''' Handlers must match ColorSettingChangedEventHandler; when nothing has subscribed, RaiseEvent
    ''' does nothing and does not throw.
    ''' </summary>
    Public Event ColorSettingChanged As ColorSettingChangedEventHandler
    ''' <summary>
    ''' Tags naming which colour layer a setting applies to; as Const values they are compiled into
    ''' each place that uses them.
    ''' </summary>
    Private Const BACK_GROUND_COLOR As String = "BACKGROUND"
    Private Const FORE_GROUND_COLOR As String = "FOREGROUND"
    ''' <summary>
    ''' Four sections separated by ~; the third lists setting names and the fourth their values,
    ''' each with twenty pipe-separated slots that line up by position, so CellDownFontColor pairs
    ''' with -32704, GridBGColor with -16777216, GridFont with Verdana,12,0,0 and MWTickStyle with
    ''' 0, while the first two slots pair empty names with True and False.
    ''' </summary>
    Private Const DEFAULT_COLORS As String = "0||~0|~||CellDownFontColor|CellDownFillFGColor|CellDownFillBGColor|CellNoChangeFontColor|CellNochangeFillFGColor|CellNochangeFillBGColor|CellUpFontColor|CellUpFillFGColor|CellUpFillBGColor|ScripAlertBGColor|CellSelectBGColor|RowSelectBGColor|GridLines|GridFGColor|GridBGColor||GridFont|MWTickStyle~True|False|-32704|-1|-32704|-1|-1|-16777216|-5723905|-1|-8355585|-16735232|-256|-65536|-16777216|-1|-16777216||Verdana,12,0,0|0"
    Private mobjColorInfoCollection As MyColorConfiguration.ColorInfoCollection
    ''' <summary>
    ''' Long fields default to 0, so this holds 0 until a user id is assigned.
    ''' </summary>
    Private mlngUserId As Long
    Private mstrKeydata As String
#End Region

End Class
