' Holds the state and designer controls of a user deposit entry form built on cmpForm. The
' constructor runs the designer setup first and then IntializeComponent_Custom, so the runtime
' setup can use controls the designer has already created. The fields hold the add or edit id, the
' chosen security and commodity deposit levels, lookup text for categories and products, and two
' groups of control arrays for user-level and other-level deposit rows. A RefreshBook delegate is
' built once for HTTP response callbacks, and Dispose releases the designer's component container
' before the base form.
#Region "Imports"

Imports System.Collections.Generic
Imports System.ComponentModel
Imports SystemApp = System.Windows.Forms
Imports GUI
Imports Utilities
Imports Constants
Imports Constants.SearchType
Imports Constants.MessageType
Imports KeyMaps
Imports LoginBackOfficeIdControl
Imports HTTPRequestHelper
Imports Constants.WorkFlowControlID
Imports BackOfficeD.Main
Imports ApplicationD
Imports BackOfficeD.Communication.Requests
Imports BackOfficeD.Communication.Responses
Imports ApplicationD.Communication.Requests

#End Region

#Region "Class Constructor"

Partial Public Class frmUserDeposit
    Inherits GUI.cmpForm

#Region "Constructor"

    ''' <summary>
    ''' The order matters: IntializeComponent_Custom runs after InitializeComponent, so the
    ''' designer-declared controls below are not yet created if the custom setup is moved ahead of
    ''' it.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        ' Complete Runtime Code is in IntializeComponent_Custom()
        Me.IntializeComponent_Custom()

    End Sub

#End Region

#Region "Variables "

    ''' <summary>
    ''' These values are indexes into Categories, so Categories(CATEGORY_SECURITIES) gives
    ''' "Securities" and Categories(CATEGORY_COMMODITIES) gives "Commodities".
    ''' </summary>
    Private CATEGORY_SECURITIES As Integer = 1
    Private CATEGORY_COMMODITIES As Integer = 2

    ''' <summary>
    ''' Slot 0 is empty in both lookups so that the codes 1 and 2 index them directly: Product(1) is
    ''' "IntraDay" and Product(2) is "Delivery".
    ''' </summary>
    Private Categories As String() = {"", "Securities", "Commodities"}
    Private Product As String() = {"", "IntraDay", "Delivery"}

    ''' <summary>
    ''' Starts at General.ADD_MODE, so the form is in add mode until another id is assigned.
    ''' </summary>
    Private mlngId As Long = General.ADD_MODE
    Private mstrBackOfficeId As String
    Private mobjPreviousRH As RecordSplitter.RecordHelper

    ''' <summary>
    ''' Both levels start at -1, a value that cannot match a non-negative level, until a real level
    ''' is set.
    ''' </summary>
    Private mintSecurityDepositLevel As Integer = -1
    Private mintCommodityDepositLevel As Integer = -1


    ''' <summary>
    ''' Each array is declared with upper bound 0, so it starts with exactly one element and needs
    ''' ReDim to hold more rows.
    ''' </summary>
    Private mlblUserDepositType(0) As cmpLabel
    Private mtxtUserDepositAmount(0) As cmpTextbox
    Private mtxtUserActualDepositAmount(0) As cmpTextbox
    Private mtxtUserMultiplicationFactor(0) As cmpTextbox
    Private mtxtUserAdhocDeposit(0) As cmpTextbox
    Private mchkUserDelete(0) As cmpCheckbox
    Private mchkUserAddAdhoc(0) As cmpCheckbox
    Private mtxtUserMTMFactor(0) As cmpTextbox
    Private mtxtUserMTMEffAmt(0) As cmpTextbox
    Private mchkUserAddAdhocToMTM(0) As cmpCheckbox

    ''' <summary>
    ''' This second group has the same ten control types as the user-level group above it.
    ''' </summary>
    Private mlblDepositType(0) As cmpLabel
    Private mtxtDepositAmount(0) As cmpTextbox
    Private mtxtActualDepositAmount(0) As cmpTextbox
    Private mtxtMultiplicationFactor(0) As cmpTextbox
    Private mtxtAdhocDeposit(0) As cmpTextbox
    Private mchkDelete(0) As cmpCheckbox
    Private mchkAddAdhoc(0) As cmpCheckbox
    Private mtxtMTMFactor(0) As cmpTextbox
    Private mtxtMTMEffAmt(0) As cmpTextbox
    Private mchkAddAdhocToMTM(0) As cmpCheckbox

    Private mintDepositCount As Integer

    Private pstrGlobal As String
    Private mobjDepositLevelDetails As System.Collections.ArrayList
    Private mobjFrmListUserDeposit As frmListUserDeposit
    Private mblnConstructForm As Boolean = Boolean.TrueString
    Private mblnShowSecurities As Boolean
    Private mblnShowCommodities As Boolean
    Private mblnAllowUserDeposits As Boolean = True
    Private mblnAllowToChangeAmt As Boolean = True
    Private mblockDeposits() As String
    Private mblnChangedDrpDown As Boolean = True
    Public Event ConsurnedUser As ConsurnedUserEventHandler
    Private mblnComputeDeposits As Boolean = True

    ''' <summary>
    ''' Built once when the form is created, so RefreshBook must match the
    ''' HTTPHelper.ResponseReturned signature, and the same delegate instance is available each time
    ''' a response callback is passed.
    ''' </summary>
    Private mobjDelegate As New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf RefreshBook)
#End Region

#Region "Designer"

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The component container is disposed only on an explicit dispose, and only if the
        ' designer created it.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base form is always disposed, whatever the value of disposing.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnCancel As GUI.cmpButton
    Friend WithEvents btnSave As GUI.cmpButton
    Friend WithEvents txtUDUSID As GUI.cmpTextbox
    Friend WithEvents lblUDUSID As GUI.cmpLabel
    Friend WithEvents lblUserLevelDeposits As GUI.cmpLabel
    Friend WithEvents lblOtherLevelDeposits As GUI.cmpLabel
    Friend WithEvents cboCommodityDepositLevel As GUI.cmpCombobox
    Friend WithEvents lblDepositLevelCommodities As GUI.cmpLabel
    Friend WithEvents lbxOrderType As System.Windows.Forms.ListBox
    Friend WithEvents lblDepositLevelSecurities As GUI.cmpLabel
    Friend WithEvents cboDepositLevel As GUI.cmpCombobox
    Friend WithEvents lblDepType As GUI.cmpLabel
    Friend WithEvents lblActAmount As GUI.cmpLabel
    Friend WithEvents lblMultFactor As GUI.cmpLabel
    Friend WithEvents lblEffAmt As GUI.cmpLabel
    ''' <summary>
    ''' Unlike most controls here, this one comes from LoginBackOfficeIdControl and not from the GUI
    ''' cmp family.
    ''' </summary>
    Friend WithEvents ctlUSBackOfficeId As LoginBackOfficeIdControl.BackOffice
    Friend WithEvents CmpLabel1 As GUI.cmpLabel
    Friend WithEvents CmpLabel2 As GUI.cmpLabel
    Friend WithEvents CmpLabel3 As GUI.cmpLabel
    Friend WithEvents CmpLabel4 As GUI.cmpLabel
    Friend WithEvents CmpLabel5 As GUI.cmpLabel
    Friend WithEvents CmpLabel7 As GUI.cmpLabel
    Friend WithEvents CmpLabel8 As GUI.cmpLabel
    Friend WithEvents CmpLabel9 As GUI.cmpLabel
    Friend WithEvents CmpLabel6 As GUI.cmpLabel
    Friend WithEvents CmpLabel10 As GUI.cmpLabel
    Friend WithEvents CmpLabel11 As GUI.cmpLabel
    Friend WithEvents CmpLabel12 As GUI.cmpLabel
    Friend WithEvents CmpLabel13 As GUI.cmpLabel
    Friend WithEvents CmpLabel15 As GUI.cmpLabel
    Friend WithEvents CmpLabel16 As GUI.cmpLabel
    Friend WithEvents lblAdhocAmount As GUI.cmpLabel

#End Region

End Class
#End Region
