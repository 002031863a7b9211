Imports GUI
Imports Infrastructure

''' <summary>
''' Market alerts: each alert message handed to AddAlert is listed with the time it came in,
''' newest first. Callable from any thread. Closing hides the window so the shared instance keeps
''' the alerts of the day.
''' </summary>
Public Class frmMarketAlerts

    Private Delegate Sub AddAlertDelegate(ByVal pstrMessage As String)

    Public Sub AddAlert(ByVal pstrMessage As String)
        If String.IsNullOrEmpty(pstrMessage) OrElse Me.IsDisposed Then Exit Sub
        If Me.InvokeRequired Then
            Me.BeginInvoke(New AddAlertDelegate(AddressOf AddAlert), New Object() {pstrMessage})
            Exit Sub
        End If
        Try
            lvwAlerts.Items.Insert(0, New ListViewItem(New String() {DateTime.Now.ToString("HH:mm:ss"), pstrMessage}))
        Catch ex As Exception
            Logger.WriteLog("frmMarketAlerts.AddAlert : " & ex.Message)
        End Try
    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        lvwAlerts.Items.Clear()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmMarketAlerts_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Me.Hide()
        End If
    End Sub

End Class
