' Collects free-text feedback, sends it to the server as a "Feedback" request and reads the reply
' through RecordHelper. A positive status in the reply keeps the form open and shows the reply's
' message; any other status closes the form.
Imports RecordSplitter
Imports CommonDialog
Imports Infrastructure
Public Class frmFeedBack

    Private Sub frmFeedBack_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim config As New System.Configuration.AppSettingsReader
        Catch ex As Exception
            ' Load failures are only logged, so the form still opens.
            Logger.WriteLog("Error in frmFeedBack_Load : " & ex.Message)
        End Try
    End Sub

    Private Sub btnSendFeedBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSendFeedBack.Click
        Dim vinvstrings() As String
        Dim vinvValues() As String
        Dim strDataFromServer As String
        Dim objDataHelper As RecordHelper

        ' Trim makes whitespace-only input count as empty.
        If String.IsNullOrEmpty(txtDetails.Text.Trim) Then
            txtDetails.Focus()
            CommonDialog.MyMessage.Show("Please provide your feedback.", modMDI.gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
            Exit Sub
        End If

        ' ReDim(3) gives four slots; only index 0 is filled, so the rest stay Nothing.
        ReDim vinvstrings(3)
        ReDim vinvValues(3)

        vinvstrings(0) = "Feedback"
        vinvValues(0) = txtDetails.Text.Trim

        strDataFromServer = GetDataFromServer("Feedback", vinvstrings, vinvValues, False, Nothing, False, "")
        objDataHelper = New RecordHelper(strDataFromServer)

        ' Row 0 field 0 is read as the status, so e.g. "1" shows field 1's text, while "0" closes.
        If CInt(objDataHelper.getField(0, 0)) > 0 Then
            CommonDialog.MyMessage.Show(objDataHelper.getField(0, 1), modMDI.gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
        Else
            Me.Close()
        End If
    End Sub
End Class
