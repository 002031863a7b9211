''' <summary>
''' What the list screens written here share (frmListBrokers, frmListUserAlerts,
''' frmListUserDeposit): the list under a panel of Refresh, Add, Edit and Close buttons. Refresh
''' lists the rows again through the screen's RefreshMe, Close closes it; each screen opens its own
''' item form from Add and Edit.
''' </summary>
Public Class frmListScreen

    ''' <summary>Lists the screen's rows.</summary>
    Public Overridable Sub RefreshMe()
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        RefreshMe()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
