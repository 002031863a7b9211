' Declares the fields and controls of a form class that inherits GUI.cmpForm. The fields hold a
' user's numeric id and string identifiers, add and edit mode flags, per-tab Boolean flags, record
' helpers, and arrays for profile labels, textboxes and search buttons. The controls are declared
' WithEvents, so event handlers can be attached to them through Handles clauses.
Imports System.Data.SqlClient

Imports Utilities.Validation
Imports Utilities
Imports System.Web
Imports GUI
Imports BOConstants
Imports System.Data.OleDb

Partial Public Class frmUser
    Inherits GUI.cmpForm

    ''' <summary>
    ''' This is a Long, so it is 0 until assigned. Nothing in the declaration tells a 0 id apart
    ''' from an id that was never set.
    ''' </summary>
    Private mlngUserId As Long
    Private mobjRecordHelper As RecordSplitter.RecordHelper
    Private mobjRecordHelper1 As RecordSplitter.RecordHelper

    ''' <summary>
    ''' Both mode flags start False, so a new instance begins in neither add nor edit mode. The
    ''' address flag pairs below start the same way.
    ''' </summary>
    Private flgAdd As Boolean
    Private flgEdit As Boolean

    Private flgAddUserAddress As Boolean
    Private flgEditUserAddress As Boolean

    Private flgAddUserAddress1 As Boolean
    Private flgEditUserAddress1 As Boolean
    Private mstrButtonName As String
    Private mstrLoginId As String

    Private mstrUSID As String
    Private mintselectedcol As Int32

    Private mstrUSBackofficeId As String

    Private mstrUSLOGINID As String
    ''' <summary>
    ''' Each of these Boolean fields starts False until code sets it.
    ''' </summary>
    Private mblnContractMargin As Boolean
    Private mblnTradingRights As Boolean
    Private mblnRightLimits As Boolean
    Private mblnMarkToMarket As Boolean


    Private mblnUserProfiles As Boolean
    Private mblnUserConfiguration As Boolean

    Private mobjUserProfileRecords As RecordSplitter.RecordHelper
    ''' <summary>
    ''' These arrays are declared without a size, so each is Nothing until it is assigned or
    ''' ReDim'd. Indexing one before then throws a NullReferenceException.
    ''' </summary>
    Private mlblProfileType() As cmpLabel
    Private mtxtProfileName() As cmpTextbox
    Private mbtnProfileSearch() As cmpButton

    ''' <summary>
    ''' This field is Nothing until a search form instance is assigned to it.
    ''' </summary>
    Private mobjFrmProfileSearch As Search.frmProfileSearch

    ''' <summary>
    ''' This Integer defaults to 0. That is also the first valid array index, so the default looks
    ''' the same as selecting the first profile.
    ''' </summary>
    Private mintSelectedProfileIndex As Integer

    'Added for mark To market nov 2011
    Private lstUsersfrMTM As Windows.Forms.ListView

    Private MTMUSID As String

#Region " Windows Form Designer generated code "


    ''' <summary>
    ''' Because this field is WithEvents, assigning a new ListView detaches any Handles-bound
    ''' handlers from the old instance and attaches them to the new one.
    ''' </summary>
    Friend WithEvents lstUsers As System.Windows.Forms.ListView
    Friend WithEvents lblMandatory1 As GUI.cmpLabel
    Friend WithEvents lblMandatory2 As GUI.cmpLabel
    Friend WithEvents lblMandatory3 As GUI.cmpLabel
    Friend WithEvents chkSeperateDepost As GUI.cmpCheckbox
    Friend WithEvents btnSetDefaultMW As GUI.cmpButton
    Friend WithEvents cboUserStatus As GUI.cmpCombobox
    Friend WithEvents tapContractMargin As GUI.cmpTabPage
    Friend WithEvents ctlListContractMargin As UserConfiguration.ListContractMargin
    Friend WithEvents tapTradingRights As GUI.cmpTabPage
    Friend WithEvents ctlListTradingRights As UserConfiguration.ListTradingRights
    Friend WithEvents tapRightsLimits As GUI.cmpTabPage
    Friend WithEvents ctlListRightLimits As UserConfiguration.ListRightLimits
    Friend WithEvents tapMarkToMarket As GUI.cmpTabPage
    Friend WithEvents ctlListMarkToMarket As UserConfiguration.ListMarkToMarket
    Friend WithEvents chkSendAllData As GUI.cmpCheckbox
    Friend WithEvents chkEnableLDB As GUI.cmpCheckbox
    Friend WithEvents chkAllowFetchFromServer As GUI.cmpCheckbox
    Friend WithEvents lblownerId As GUI.cmpLabel
    Friend WithEvents txtOwnerLoginId As GUI.cmpTextbox
    Friend WithEvents chkCheckGroupMargin As GUI.cmpCheckbox
    Friend WithEvents chkProClient As GUI.cmpCheckbox
    Friend WithEvents chkInstitutional As GUI.cmpCheckbox
    Friend WithEvents chkUseVarMargin As GUI.cmpRadioButton
    Friend WithEvents chkUseUserMargin As GUI.cmpRadioButton
    Friend WithEvents chkUseHighestMargin As GUI.cmpRadioButton
    Friend WithEvents chkEnforceTradingRights As GUI.cmpCheckbox

    Friend WithEvents tapUserProfiles As GUI.cmpTabPage
    Friend WithEvents btnSaveUserProfiles As GUI.cmpButton
    Friend WithEvents btnEditUserProfiles As GUI.cmpButton
    Friend WithEvents btnCancelUserProfiles As GUI.cmpButton
    Friend WithEvents tapUserConfiguration As GUI.cmpTabPage
    Friend WithEvents ctlUserConfigurationDetails As UserConfiguration.UserConfigurationDetails
    Friend WithEvents chkAutoSquareOff As GUI.cmpCheckbox
    Friend WithEvents chkBlockTradingOnMTMCutOff As GUI.cmpCheckbox
    'Using SPAN
    Friend WithEvents chkUseSpanMargin As GUI.cmpRadioButton
    Friend WithEvents chkUseSpanExposure As GUI.cmpRadioButton

    Friend WithEvents lblUSFIELD4 As GUI.cmpLabel
    Friend WithEvents chkAllowTradeModify As GUI.cmpCheckbox
    ''Changes made for not allowing Trading if Deposit or Holding are Negative.
    Friend WithEvents chkDontCheckDepositForUser As GUI.cmpCheckbox

    Friend WithEvents txtTrdCode As GUI.cmpTextbox
    Friend WithEvents lblAccessControl As GUI.cmpLabel
    Friend WithEvents cboAccessMode As GUI.cmpCombobox
    Friend WithEvents chkInstitutionClient As GUI.cmpCheckbox
    Friend WithEvents txtUSMobileNumber As GUI.cmpTextbox
    Friend WithEvents chkAllowBTST As GUI.cmpCheckbox

#End Region

End Class
