Imports GUI
Imports Infrastructure
Imports CommonDialog
Imports Constants
Imports Constants.UserBean
Imports Constants.UserDepositBean

''' <summary>
''' Lists the deposits of a back office id (servlet ListUserDeposit) and opens frmUserDeposit to
''' add or edit one; frmUserDeposit hands the back office id back and calls RefreshMe on closing.
''' </summary>
Public Class frmListUserDeposit

    Public Sub New()
        InitializeComponent()
        mstrItemName = "a Deposit"
    End Sub

    Private mstrBackOfficeId As String = ""

    Public Property BackOfficeId() As String
        Get
            Return mstrBackOfficeId
        End Get
        Set(ByVal Value As String)
            mstrBackOfficeId = Value
            ctlBackOfficeId.SetTxtBackOfficeId = Value
        End Set
    End Property

    Private Sub frmListUserDeposit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ctlBackOfficeId.LoginDetails = gobjUtilityLoginDetails
        If mstrBackOfficeId.Length > 0 Then ctlBackOfficeId.SetTxtBackOfficeId = mstrBackOfficeId
        RefreshMe()
    End Sub

    ''' <summary>
    ''' Fetches the deposits of the back office id in the control and fills the list.
    ''' </summary>
    Public Overrides Sub RefreshMe()
        Dim lstrNames(2), lstrValues(2) As String
        Dim lobjRecordHelper As RecordSplitter.RecordHelper
        Try
            Cursor = Cursors.WaitCursor
            mstrBackOfficeId = ctlBackOfficeId.SubUserBackOfficeId.Trim
            lstrNames(0) = UserBean.f_BackOfficeId
            lstrValues(0) = mstrBackOfficeId
            lobjRecordHelper = New RecordSplitter.RecordHelper(GetDataFromServer(SERVLET_NAME_LIST_USER_DEPOSIT, lstrNames, lstrValues, False, Nothing, False, ""))
            If CInt(lobjRecordHelper.getField(0, 0)) > 0 Then
                Cursor = Cursors.Default
                MyMessage.Show(lobjRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Error)
            Else
                ctlInheritedList.SetMessage(lobjRecordHelper)
            End If
        Catch ex As Exception
            Logger.WriteLog(Me.Name & ".RefreshMe : " & ex.Message)
        End Try
        Cursor = Cursors.Default
    End Sub

    Protected Overrides Sub OpenItem(ByVal pstrId As String)
        Dim plngId As Long = CLng(pstrId)
        Try
            Dim lobjDeposit As Form = NewDepositForm(plngId)
            If gblnMDIChild Then lobjDeposit.MdiParent = Me.MdiParent
            lobjDeposit.Show()
        Catch ex As Exception
            Logger.WriteLog(Me.Name & ".OpenDeposit : " & ex.Message)
        End Try
    End Sub

    ''' <summary>The deposit form this list opens for the id, told the list and its back office id.</summary>
    Protected Overridable Function NewDepositForm(ByVal plngId As Long) As Form
        Dim lobjDeposit As New frmUserDeposit
        lobjDeposit.Id = plngId
        lobjDeposit.BackOfficeId = mstrBackOfficeId
        lobjDeposit.ListUserDepositForm = Me
        Return lobjDeposit
    End Function

End Class
