''' <summary>
''' Lets the logged-in user request a new authentication image. The click handler sends the
''' resetUserKeyMap command with the user's login ID to the server and reports the result in a
''' dialog. Cancel just closes the form.
''' </summary>
Public Class frmChangeAuthenticationImage

    Private Sub btnChangeAuthImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangeAuthImage.Click
        Dim strFields(2) As String
        Dim strData(2) As String

        strFields(0) = "USLOGINID"

        strData(0) = gobjUtilityLoginDetails.UserLoginId

        Dim strResponse As String
        Dim myCommand As String = "resetUserKeyMap"
        strResponse = GetDataFromServer(myCommand, strFields, strData, False, Nothing, False, "")

        Dim objRH As New RecordSplitter.RecordHelper(strResponse)

        ' Field (0,0) of the reply holds the status flag; on any other value, field (0,1) is shown
        ' as the server's message.
        If objRH.getField(0, 0) = Constants.General.SUCCESS_FLAG Then

            CommonDialog.MyMessage.Show("We have sent the Authentication Image to your Registered E-Mail ID.", "Change Authentication Image.", "", CommonDialog.CustomDialogIcons.Information)
            Exit Sub

        Else
            CommonDialog.MyMessage.Show(objRH.getField(0, 1), "Change Authentication Image.", "", CommonDialog.CustomDialogIcons.Information)
            Exit Sub

        End If

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
