' Fetches one user deposit's details from the server by its id and opens a modal transfer or
' payout dialog on that deposit. On load, the caption is set from the back-office id and
' RefreshDetails posts the deposit id, then fills the list unless the reply reports an error.
' UserDepositId must be set before the form loads. A completion reported by the dialog is passed
' on to this form's listeners, and the details are reloaded only after a success.
Imports GUI
Imports Infrastructure
Imports CommonDialog
Imports Constants
Imports Constants.UserDepositBean

''' <summary>
''' Details of one user deposit (servlet PreEditUserDeposit with its id), from which the free
''' balance can be transferred to another account or paid out (frmTransferDeposit). A finished
''' transfer or payout is passed on through OnTransferComplete.
''' </summary>
Public Class frmDepositDetails

    Public Event OnTransferComplete(ByVal pblnSuccess As Boolean)

    Private Const TRANSACTION_TYPE_PAYOUT As String = "PAYOUT"
    Private mlngUserDepositId As Long
    Private mstrBackOfficeId As String = ""

    Public Property UserDepositId() As Long
        Get
            Return mlngUserDepositId
        End Get
        Set(ByVal value As Long)
            mlngUserDepositId = value
        End Set
    End Property

    Public Property BackOfficeId() As String
        Get
            Return mstrBackOfficeId
        End Get
        Set(ByVal value As String)
            ' Nothing is stored as an empty string, so the caption built on load always has text
            ' after the dash.
            mstrBackOfficeId = If(value, "")
        End Set
    End Property

    Private Sub frmDepositDetails_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.MyText = "Deposit Details - " & mstrBackOfficeId
        RefreshDetails()
    End Sub

    Private Sub RefreshDetails()
        ' A bound of 2 gives three slots each, but only slot 0 carries a name and value.
        Dim lstrNames(2), lstrValues(2) As String
        Dim lobjRecordHelper As RecordSplitter.RecordHelper
        Try
            Me.Cursor = Cursors.WaitCursor
            lstrNames(0) = "UDID"
            lstrValues(0) = CStr(mlngUserDepositId)
            lobjRecordHelper = New RecordSplitter.RecordHelper(GetDataFromServer(SERVLET_NAME_USERDEPOSIT_PREEDIT, lstrNames, lstrValues, False, Nothing, False, ""))
            ' A first field above zero means the server reported an error, and field 1 holds its
            ' text. Zero or less fills the list. Non-numeric text makes CInt throw, which ends in
            ' the catch.
            If CInt(lobjRecordHelper.getField(0, 0)) > 0 Then
                Me.Cursor = Cursors.Default
                MyMessage.Show(lobjRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Error)
            Else
                ctlInheritedList.SetMessage(lobjRecordHelper)
            End If
        Catch ex As Exception
            Logger.WriteLog("frmDepositDetails.RefreshDetails : " & ex.Message)
        End Try
        ' This runs after the catch, so the wait cursor is cleared even when the request throws.
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnTransfer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTransfer.Click
        OpenTransfer(UserConstants.TRANSACTION_TYPE_TRANSFER)
    End Sub

    Private Sub btnPayout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPayout.Click
        OpenTransfer(TRANSACTION_TYPE_PAYOUT)
    End Sub

    Private Sub OpenTransfer(ByVal pstrTransactionType As String)
        Try
            Dim lobjTransfer As New frmTransferDeposit
            lobjTransfer.UserDepositId = CStr(mlngUserDepositId)
            lobjTransfer.TransactionType = pstrTransactionType
            ' ShowDialog blocks, so the handler stays attached only while the dialog is open. If
            ' ShowDialog throws, the RemoveHandler is skipped.
            AddHandler lobjTransfer.OnTransferComplete, AddressOf TransferComplete
            lobjTransfer.ShowDialog(Me)
            RemoveHandler lobjTransfer.OnTransferComplete, AddressOf TransferComplete
        Catch ex As Exception
            Logger.WriteLog("frmDepositDetails.OpenTransfer : " & ex.Message)
        End Try
    End Sub

    Private Sub TransferComplete(ByVal pblnSuccess As Boolean)
        ' Failures are passed on too, but only a success reloads the details.
        RaiseEvent OnTransferComplete(pblnSuccess)
        If pblnSuccess Then RefreshDetails()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
