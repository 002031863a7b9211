' Load registers the form in the shared popup window collection under its Name, replacing any
' entry already there. FormClosed removes that entry only while it still refers to this instance.
' Browse puts a single chosen path in the text box. Upload checks that the file exists, posts it
' with the UPLOAD mode, and shows the server's text either in the result label or in a message
' box. The upload button is disabled during the call and enabled again afterwards.
Imports GUI
Imports Infrastructure
Imports CommonDialog
Imports Constants

''' <summary>
''' Uploads a file of orders to the server in one go (servlet UploadBulkOrders, the file posted
''' with mode UPLOAD); the uploaded orders are then released from the bulk order book. While the
''' window is open the market watch offers its Add Bulk Order item.
''' </summary>
Public Class frmUploadBulkOrders

    Private Const BULK_ORDER_MODE_UPLOAD As String = "UPLOAD"

    Private Sub frmUploadBulkOrders_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If gfrmPopupWinColl IsNot Nothing Then
            ' Removing first means Add never meets an entry already stored under this name, for
            ' example one left by another open instance.
            If gfrmPopupWinColl.Contains(Me.Name) Then gfrmPopupWinColl.Remove(Me.Name)
            gfrmPopupWinColl.Add(Me.Name, Me)
        End If
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Using lobjDialog As New OpenFileDialog
            lobjDialog.Filter = "Order files (*.csv;*.txt)|*.csv;*.txt|All files (*.*)|*.*"
            lobjDialog.Multiselect = False
            If lobjDialog.ShowDialog(Me) = DialogResult.OK Then txtFileName.Text = lobjDialog.FileName
        End Using
    End Sub

    Private Sub btnUpload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpload.Click
        Dim lstrNames(2), lstrValues(2) As String
        Dim lobjRecordHelper As RecordSplitter.RecordHelper
        ' The file must still exist when the button is clicked, not just when it was browsed.
        If txtFileName.Text.Trim.Length = 0 OrElse Not IO.File.Exists(txtFileName.Text.Trim) Then
            MyMessage.Show("Please select the file of orders to upload.", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Exit Sub
        End If
        Try
            Me.Cursor = Cursors.WaitCursor
            ' The button is disabled so a second click cannot post the same file again while the
            ' first call is running.
            btnUpload.Enabled = False
            lstrNames(0) = OrderConstants.PARAMBULKORDERMODE
            lstrValues(0) = BULK_ORDER_MODE_UPLOAD
            lobjRecordHelper = New RecordSplitter.RecordHelper(PostImageToServer(OrderConstants.URL_UPLOAD_BULK_ORDERS, lstrNames, lstrValues, txtFileName.Text.Trim))
            Me.Cursor = Cursors.Default
            If lobjRecordHelper.getField(0, 0) = General.SUCCESS_FLAG Then
                ' On success the label shows the local time on a 24-hour clock followed by the
                ' server's field 1, and any earlier result is replaced.
                lblResult.Text = "Uploaded at " & DateTime.Now.ToString("HH:mm:ss") & ". " & lobjRecordHelper.getField(0, 1)
            Else
                lblResult.Text = ""
                MyMessage.Show(lobjRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            Logger.WriteLog("frmUploadBulkOrders.btnUpload_Click : " & ex.Message)
        End Try
        ' This line sits outside the Try, so the button comes back after success, failure or an
        ' exception.
        btnUpload.Enabled = True
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmUploadBulkOrders_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The Is Me test keeps a closing older instance from removing the entry of a newer one
        ' that replaced it at Load.
        If gfrmPopupWinColl IsNot Nothing AndAlso gfrmPopupWinColl.Contains(Me.Name) AndAlso gfrmPopupWinColl(Me.Name) Is Me Then gfrmPopupWinColl.Remove(Me.Name)
    End Sub

End Class
