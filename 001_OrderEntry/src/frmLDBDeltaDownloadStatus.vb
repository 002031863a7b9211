' Shows one list row per book name, holding its latest status, record count and the time of the
' update. A later call for the same book overwrites that row, and a new name adds a row. Calls
' from other threads are posted with BeginInvoke and return at once, so the screen update happens
' later on the UI thread. ClearStatus uses the same route.
Imports GUI
Imports Infrastructure

''' <summary>
''' Progress of the delta download of the local books (trades, margin positions, user deposits...):
''' SetStatus puts one row per book with its status and record count. Callable from any thread.
''' </summary>
Public Class frmLDBDeltaDownloadStatus

    Private Delegate Sub SetStatusDelegate(ByVal pstrBook As String, ByVal pstrStatus As String, ByVal plngCount As Long)

    Public Sub SetStatus(ByVal pstrBook As String, ByVal pstrStatus As String, Optional ByVal plngCount As Long = 0)
        ' Calls with an empty book name, or made after the form is disposed, are dropped.
        If String.IsNullOrEmpty(pstrBook) OrElse Me.IsDisposed Then Exit Sub
        If Me.InvokeRequired Then
            Me.BeginInvoke(New SetStatusDelegate(AddressOf SetStatus), New Object() {pstrBook, pstrStatus, plngCount})
            Exit Sub
        End If
        Try
            Dim lobjItem As ListViewItem = Nothing
            For Each lobjRow As ListViewItem In lvwStatus.Items
                ' The loop does not stop at the first match. This method adds a row only when no
                ' row matches, so it never creates duplicates itself.
                If lobjRow.Text = pstrBook Then lobjItem = lobjRow
            Next
            If lobjItem Is Nothing Then
                lobjItem = lvwStatus.Items.Add(New ListViewItem(New String() {pstrBook, "", "", ""}))
            End If
            ' A null status shows as an empty cell.
            lobjItem.SubItems(1).Text = If(pstrStatus, "")
            lobjItem.SubItems(2).Text = CStr(plngCount)
            lobjItem.SubItems(3).Text = DateTime.Now.ToString("HH:mm:ss")
        Catch ex As Exception
            Logger.WriteLog("frmLDBDeltaDownloadStatus.SetStatus : " & ex.Message)
        End Try
    End Sub

    Public Sub ClearStatus()
        If Me.InvokeRequired Then
            Me.BeginInvoke(New MethodInvoker(AddressOf ClearStatus))
            Exit Sub
        End If
        lvwStatus.Items.Clear()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
