' Keeps every row checkbox in the fields list view in step with the mark-all checkbox whenever it
' is toggled.
Imports GUI
Imports Utilities

Partial Public Class MarketWatchLegInfo

    Private Sub chkMark_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMark.CheckedChanged
        For Each objListItem As ListViewItem In lvwFields.Items
            objListItem.Checked = chkMark.Checked
        Next
    End Sub

End Class
