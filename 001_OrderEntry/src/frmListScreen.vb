Imports CommonDialog

''' <summary>
''' What the list screens written here share (frmListBrokers, frmListUserAlerts,
''' frmListUserDeposit): the list under a panel of Refresh, Add, Edit and Close buttons. Refresh
''' lists the rows again through the screen's RefreshMe, Close closes it, and Add, Edit and a double
''' click open the screen's item form through its OpenItem.
''' </summary>
Public Class frmListScreen

    ''' <summary>The item the Edit prompt asks to select ("a Broker", "an Alert").</summary>
    Protected mstrItemName As String = "an item"

    ''' <summary>Lists the screen's rows.</summary>
    Public Overridable Sub RefreshMe()
    End Sub

    ''' <summary>Opens the screen's item form for an id, or for General.ADD_MODE to add one.</summary>
    Protected Overridable Sub OpenItem(ByVal pstrId As String)
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        RefreshMe()
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        OpenItem(CStr(Constants.General.ADD_MODE))
    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click, ctlInheritedList.DoubleClick
        If ctlInheritedList.SelectedItems.Count = 0 Then
            MyMessage.Show("Please select " & mstrItemName & " to Edit.", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Exit Sub
        End If
        ' Column 0 holds the item's id, as in the other list screens.
        OpenItem(ctlInheritedList.SelectedItems(0).SubItems(0).Text)
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
