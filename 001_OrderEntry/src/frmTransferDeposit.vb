' Form for moving part of a user deposit's free balance to another account, or paying it out.
' Callers must set UserDepositId and TransactionType before the form loads, because Load reads
' both. On load, the form asks the pre-transfer URL for the free balance and the possible target
' accounts, and keeps the parsed reply in mobjRecordHelper. The transfer button checks the inputs
' and builds the request. For a transfer, it adds the target's fields from that stored reply. It
' then posts to the transfer URL, raises OnTransferComplete with the outcome and closes. Any
' TransactionType other than TRANSACTION_TYPE_TRANSFER is treated as a payout.
Imports Utilities.UtilityKeyEvents
Imports CommonDialog
Imports Constants.UserConstants
Imports Constants.UserDepositBean
Imports Utilities

Public Class frmTransferDeposit
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Raised with True when the server status field is "0", and with False for any other status.
    ''' It is not raised when the request throws.
    ''' </summary>
    Public Event OnTransferComplete(ByVal pblnSuccess As Boolean)

    Dim mstrUserDepositId As String
    Dim mstrTransactionType As String
    ''' <summary>
    ''' Parsed pre-transfer reply. Row 0 holds the status, row 1 the free balance, and each row from
    ''' 2 onward one target account, in the same order as the cboTransferTo items.
    ''' </summary>
    Dim mobjRecordHelper As RecordSplitter.RecordHelper

#Region "Properties"

    Public Property UserDepositId() As String
        Get
            Return mstrUserDepositId
        End Get
        Set(ByVal Value As String)
            mstrUserDepositId = Value
        End Set
    End Property

    Public Property TransactionType() As String
        Get
            Return mstrTransactionType
        End Get
        Set(ByVal Value As String)
            mstrTransactionType = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' To validate the transfer
    ''' </summary>
    ''' <returns>Error message, empty if the transfer is valid</returns>
    Private Function ValidateTransfer() As String
        ' The checks run in order and the first failure is returned. An empty string means the
        ' transfer is valid.
        Dim strErrorMsg As String = ""
        Try
            If txtMaxAmount.Text.Trim = "" Then
                strErrorMsg = "No Free Balance"
                Return strErrorMsg
            End If

            If txtTransferAmount.Text.Trim = "" Then
                strErrorMsg = "Amount missing"
                Return strErrorMsg
            End If

            If Convert.ToDouble(txtTransferAmount.Text) > Convert.ToDouble(txtMaxAmount.Text) Then
                strErrorMsg = "Amount cannot be greater than the free balance"
                Return strErrorMsg
            End If
            ' This also rejects zero, so an amount of 0 gets the "less than zero" message.
            If Convert.ToDouble(txtTransferAmount.Text) <= 0 Then
                strErrorMsg = "Amount cannot be less than zero"
                Return strErrorMsg
            End If
            ' Only transfers need a target. Payouts skip this check.
            If mstrTransactionType = TRANSACTION_TYPE_TRANSFER And cboTransferTo.SelectedIndex < 0 Then
                strErrorMsg = "Transfer to missing"
                Return strErrorMsg
            End If
            Return strErrorMsg
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function

    ''' <summary>
    ''' To transfer the deposit
    ''' </summary>
    Private Sub btnTransfer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTransfer.Click

        ' The arrays hold 10 slots, but only slots 0 to 2 (payout) or 0 to 6 (transfer) are
        ' filled. The rest stay Nothing.
        Dim strParameterNames(9) As String
        Dim strParameterValues(9) As String
        Dim strReturnString As String
        Dim objRecordHelper As RecordSplitter.RecordHelper

        strReturnString = ValidateTransfer()
        If strReturnString <> "" Then
            CommonDialog.MyMessage.Show(strReturnString, modMDI.gstrMyTitle, Me.Text, CustomDialogIcons.Info)
            Exit Sub
        End If

        strParameterNames(0) = f_Id
        strParameterValues(0) = mstrUserDepositId
        strParameterNames(1) = PARAMTRANSACTIONTYPE
        strParameterValues(1) = mstrTransactionType
        strParameterNames(2) = PARAMUSERDEPOSITTRANSFERAMOUNT
        ' The amount is sent after a round trip through Double, so text like "050.50" goes out as
        ' "50.5".
        strParameterValues(2) = CStr(Convert.ToDouble(txtTransferAmount.Text))

        If mstrTransactionType = TRANSACTION_TYPE_TRANSFER Then
            Dim iCounter As Int16
            ' Combo index i maps to record row i + 2, because Load added items starting at row 2.
            ' For example, index 0 reads row 2. Fields 0 to 3 of that row are sent as the
            ' category, exchange, market and segment.
            iCounter = CShort(cboTransferTo.SelectedIndex)
            strParameterNames(3) = PARAMUSERDEPOSITTOCATEGORY
            strParameterValues(3) = mobjRecordHelper.getField(iCounter + 2, 0)
            strParameterNames(4) = PARAMUSERDEPOSITTOEXCHANGE
            strParameterValues(4) = mobjRecordHelper.getField(iCounter + 2, 1)
            strParameterNames(5) = PARAMUSERDEPOSITTOMARKET
            strParameterValues(5) = mobjRecordHelper.getField(iCounter + 2, 2)
            strParameterNames(6) = PARAMUSERDEPOSITTOSEGMENT
            strParameterValues(6) = mobjRecordHelper.getField(iCounter + 2, 3)
        End If

        ' Disabled so the request cannot be sent twice. It is turned back on only when an
        ' exception occurs, because the normal path closes the form.
        btnTransfer.Enabled = False
        Try
            strReturnString = GetDataFromServer(URL_TRANSFER_USER_DEPOSIT, strParameterNames, strParameterValues, False, Nothing, False, "")
            objRecordHelper = New RecordSplitter.RecordHelper(strReturnString)
            ' Row 0 of the reply carries the status in field 0 ("0" means success) and the message
            ' to show in field 1.
            If objRecordHelper.getField(0, 0) = "0" Then
                CommonDialog.MyMessage.Show(objRecordHelper.getField(0, 1), modMDI.gstrMyTitle, Me.Text, CustomDialogIcons.Info)
                RaiseEvent OnTransferComplete(True)
            Else
                CommonDialog.MyMessage.Show(objRecordHelper.getField(0, 1), modMDI.gstrMyTitle, Me.Text)
                RaiseEvent OnTransferComplete(False)
            End If
            Me.Close()
        Catch ex As Exception
            btnTransfer.Enabled = True
            CommonDialog.MyMessage.Show(ex.Message, modMDI.gstrMyTitle, Me.Text)
        End Try

    End Sub

    ''' <summary>
    ''' Pre transfer call to get the max amount and list of accounts which can be transferred to
    ''' </summary>
    Private Sub frmTransferDeposit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim strParameterValues(4) As String
        Dim strParameterNames(4) As String
        Dim strReturnString As String
        Dim i As Int16
        ' The numeric key filter is attached each time Load runs.
        AddHandler Me.txtTransferAmount.KeyPress, AddressOf TextBox_Numeric_KeyPress
        If mstrTransactionType = TRANSACTION_TYPE_TRANSFER Then
            lblTranferTo.Visible = True
            cboTransferTo.Visible = True
            Me.MyText = "Transfer Deposit"
            lblTransferAmt.Text = "Transfer Amt"
        Else
            lblTranferTo.Visible = False
            cboTransferTo.Visible = False
            Me.MyText = "Payout"
            lblTransferAmt.Text = "Payout Amt"
        End If
        txtMaxAmount.Enabled = False
        strParameterValues(0) = mstrUserDepositId
        strParameterNames(0) = f_Id

        Try

            strReturnString = GetDataFromServer(URL_PRE_TRANSFER_USER_DEPOSIT, strParameterNames, strParameterValues, False, Nothing, False, "")
            mobjRecordHelper = New RecordSplitter.RecordHelper(strReturnString)

            ' A failed status leaves txtMaxAmount empty, so a later transfer attempt stops at "No
            ' Free Balance".
            If mobjRecordHelper.getField(0, 0) = "0" Then
                txtMaxAmount.Text = mobjRecordHelper.getField(1, 0)
            Else
                CommonDialog.MyMessage.Show(mobjRecordHelper.getField(0, 1), modMDI.gstrMyTitle, Me.Text)
            End If

            ' Rows 0 and 1 are the status and the balance, so target accounts exist only when
            ' there are more than two records. Field 4 of each target row is the text shown in the
            ' combo.
            If mobjRecordHelper.getRecords.Length > 2 Then
                For i = 2 To CShort(mobjRecordHelper.getRecords.Length - 1)
                    cboTransferTo.Items.Add(mobjRecordHelper.getField(i, 4))
                Next
            End If

        Catch ex As Exception
            CommonDialog.MyMessage.Show(ex.Message, modMDI.gstrMyTitle, Me.Text)
        End Try

    End Sub

    ''' <summary>
    ''' Closing here does not raise OnTransferComplete.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
