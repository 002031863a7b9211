' Dialog that collects a link name and URL, raises LinkAdded with them, saves them to
' UsefullLinks.txt and closes; Cancel closes without doing either.
Imports GUI.GUIFormsChangesEventArgs

Public Class frmAddingUsefullLink

    Public Event LinkAdded(ByVal pstrLinkName As String, ByVal pstrLinkURL As String)

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' Whitespace-only input counts as empty, but the untrimmed text is what gets raised and
        ' saved.
        If txtUrl.Text.Trim().Length = 0 OrElse txtLinkName.Text.Trim().Length = 0 Then
            CommonDialog.MyMessage.Show("Please enter both the details.", gstrMyTitle, "ADDING USEFULLLINK", CommonDialog.CustomDialogIcons.InformationIcon)
            Exit Sub
        End If
        ' Listeners are notified before the file write, so they get the link even if saving then
        ' fails.
        RaiseEvent LinkAdded(txtLinkName.Text, txtUrl.Text)
        ' The entry is saved as the name and URL joined by a pipe character.
        WriteLinkToFile("UsefullLinks.txt", txtLinkName.Text & "|" & txtUrl.Text, True)
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
