Imports GUI

Partial Public Class frmUser
    Inherits GUI.cmpForm

    Private mlngId As Int64 = -1

    Dim mobjFrmUserSearch As New Search.frmUserSearch

    Dim marrIds(17) As String

    Friend WithEvents chkAllowOnlyCurrentMonthTrading As GUI.cmpCheckbox
    Friend WithEvents chkExcludeFromSquareOff As GUI.cmpCheckbox
    Friend WithEvents grpEquity As GUI.cmpGroupBox
    Friend WithEvents grpder As GUI.cmpGroupBox
    Friend WithEvents rdoUserMarginDer As GUI.cmpRadioButton
    Friend WithEvents chkDontCheckDPForUser As GUI.cmpCheckbox
    Friend WithEvents CmpGroupBox1 As GUI.cmpGroupBox
    Friend WithEvents btnSetMTMAdmin As cmpButton
    Friend WithEvents CmpLabel1 As cmpLabel
    Friend WithEvents txtMTMUser As cmpTextbox
    Friend WithEvents chkDisplayVELRORENPosotion As cmpCheckbox
    Friend WithEvents chkAllowExchangeAlert As GUI.cmpCheckbox
#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        InitializeComponentCustom()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

#End Region

    Friend WithEvents pnlAllControls As GUI.cmpPanel
    Friend WithEvents pnlUserSearch As GUI.cmpPanel
    Friend WithEvents splUserSearch As System.Windows.Forms.Splitter
    Friend WithEvents pnlFind As GUI.cmpPanel
    Friend WithEvents tabUserDetails As GUI.cmpTabControl
    Friend WithEvents tapUser As GUI.cmpTabPage
    Friend WithEvents tapAddress As GUI.cmpTabPage
    Friend WithEvents btnGetSelectedUser As GUI.cmpButton
    Friend WithEvents btnFind As GUI.cmpButton
    Friend WithEvents txtFirstName As GUI.cmpTextbox
    Friend WithEvents txtLoginId As GUI.cmpTextbox
    Friend WithEvents txtADEntityId As GUI.cmpTextbox
    Friend WithEvents lblADEntityId As GUI.cmpLabel
    Friend WithEvents lblADEntityType As GUI.cmpLabel
    Friend WithEvents lblADType As GUI.cmpLabel
    Friend WithEvents txtADLine3 As GUI.cmpTextbox
    Friend WithEvents txtADLine1 As GUI.cmpTextbox
    Friend WithEvents txtADLine2 As GUI.cmpTextbox
    Friend WithEvents lblADLine3 As GUI.cmpLabel
    Friend WithEvents lblADLine1 As GUI.cmpLabel
    Friend WithEvents lblADLine2 As GUI.cmpLabel
    Friend WithEvents txtADEmail As GUI.cmpTextbox
    Friend WithEvents txtADFaxNumber As GUI.cmpTextbox
    Friend WithEvents txtADPinCode As GUI.cmpTextbox
    Friend WithEvents txtADState As GUI.cmpTextbox
    Friend WithEvents txtADPhoneNumber As GUI.cmpTextbox
    Friend WithEvents txtADCountry As GUI.cmpTextbox
    Friend WithEvents txtADCity As GUI.cmpTextbox
    Friend WithEvents lblADEmail As GUI.cmpLabel
    Friend WithEvents lblADFaxNumber As GUI.cmpLabel
    Friend WithEvents lblADPinCode As GUI.cmpLabel
    Friend WithEvents lblADState As GUI.cmpLabel
    Friend WithEvents lblADPhoneNumber As GUI.cmpLabel
    Friend WithEvents lblADCountry As GUI.cmpLabel
    Friend WithEvents lblADCity As GUI.cmpLabel
    Friend WithEvents txtADFIELD4 As GUI.cmpTextbox
    Friend WithEvents txtADCreatedBy As GUI.cmpTextbox
    Friend WithEvents txtADCreatedAt As GUI.cmpTextbox
    Friend WithEvents txtADFIELD1 As GUI.cmpTextbox
    Friend WithEvents txtADLastUpdatedAt As GUI.cmpTextbox
    Friend WithEvents txtADID As GUI.cmpTextbox
    Friend WithEvents txtADFIELD3 As GUI.cmpTextbox
    Friend WithEvents txtADFIELD2 As GUI.cmpTextbox
    Friend WithEvents txtADLastUpdateBy As GUI.cmpTextbox
    Friend WithEvents dtpUSCreatedAt As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtUSROWSTATE As GUI.cmpTextbox
    Friend WithEvents txtUSFIELD4 As GUI.cmpTextbox
    Friend WithEvents txtUSFIELD3 As GUI.cmpTextbox
    Friend WithEvents txtUSFIELD1 As GUI.cmpTextbox
    Friend WithEvents txtUSLastUpdatedBy As GUI.cmpTextbox
    Friend WithEvents txtUSCreatedBy As GUI.cmpTextbox
    Friend WithEvents txtUSBackOfficeId As GUI.cmpTextbox
    Friend WithEvents txtUSEmail As GUI.cmpTextbox
    Friend WithEvents txtUSLastName As GUI.cmpTextbox
    Friend WithEvents txtUSMiddleName As GUI.cmpTextbox
    Friend WithEvents txtUSFirstName As GUI.cmpTextbox
    Friend WithEvents txtUSSalutation As GUI.cmpTextbox
    Friend WithEvents txtUSTransactionPassword As GUI.cmpTextbox
    Friend WithEvents txtUSMobilePassword As GUI.cmpTextbox
    Friend WithEvents txtUSPassword As GUI.cmpTextbox
    Friend WithEvents txtUSLOGINID As GUI.cmpTextbox
    Friend WithEvents txtUSOWNERID As GUI.cmpTextbox
    Friend WithEvents txtUSBrokerId As GUI.cmpTextbox
    Friend WithEvents txtUSID As GUI.cmpTextbox
    Friend WithEvents lblUSROWSTATE As GUI.cmpLabel
    Friend WithEvents lblUSFIELD3 As GUI.cmpLabel
    Friend WithEvents lblUSFIELD2 As GUI.cmpLabel
    Friend WithEvents lblUSFIELD1 As GUI.cmpLabel
    Friend WithEvents lblUSLastUpdatedAt As GUI.cmpLabel
    Friend WithEvents lblUSLastUpdatedBy As GUI.cmpLabel
    Friend WithEvents lblUSCreatedAt As GUI.cmpLabel
    Friend WithEvents lblUSCreatedBy As GUI.cmpLabel
    Friend WithEvents lblUSBackOfficeId As GUI.cmpLabel
    Friend WithEvents lblUSEmail As GUI.cmpLabel
    Friend WithEvents lblUSMobileNumber As GUI.cmpLabel
    Friend WithEvents lblUSLastName As GUI.cmpLabel
    Friend WithEvents lblUSSalutation As GUI.cmpLabel
    Friend WithEvents lblUSTransactionPassword As GUI.cmpLabel
    Friend WithEvents lblUSMobilePassword As GUI.cmpLabel
    Friend WithEvents lblUSPassword As GUI.cmpLabel
    Friend WithEvents lblUSType As GUI.cmpLabel
    Friend WithEvents lblUSStatus As GUI.cmpLabel
    Friend WithEvents lblUSLOGINID As GUI.cmpLabel
End Class
