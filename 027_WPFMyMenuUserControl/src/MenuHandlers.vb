' Forwards menu choices to the hosting code through events and keeps two pieces of menu state in
' step. Most handlers just raise a parameterless event, so the host alone decides what an item
' does. The link-removal handler drops the checked useful link from mntUsefulLinks and passes its
' header text with the event. The right-click handler records the clicked shortcut in
' mobjappMenuItem and builds the single Remove item of ContexMenuRemove on first use, so
' Remove_OnClick acts on whichever shortcut was right-clicked last.
Imports System.Windows.Input
Imports Microsoft.Windows.Controls.Ribbon

''' <summary>
''' The menu handlers no other file holds: each item of UserControl1.xaml runs its command, whose
''' handler raises the item's *_Clicked event for the host, as in UserControl1.MenuClickHandlers.vb.
''' </summary>
Partial Public Class UserControl1
    Inherits System.Windows.Controls.UserControl

    ''' <summary>
    ''' RaiseEvent does nothing when no handler is attached, so each of these items stays inert
    ''' until the host subscribes to its *_Clicked event.
    ''' </summary>
    Private Sub MyPaymentsBook_onClicked()
        RaiseEvent MyPaymentsBook_Clicked()
    End Sub

    Private Sub Charts_onClicked()
        RaiseEvent Charts_Clicked()
    End Sub

    Private Sub NewsPlus_onClicked()
        RaiseEvent NewsPlus_Clicked()
    End Sub

    Private Sub ZALVITROCharts_onClicked()
        RaiseEvent ZALVITROCharts_Clicked()
    End Sub

    Private Sub UserRiskPreferences_onClicked()
        RaiseEvent UserRiskPreferences_Clicked()
    End Sub

    Private Sub DownloadDPRelease_onClicked()
        RaiseEvent DownloadDPRelease_Clicked()
    End Sub

    Private Sub DownloadPaymentRelease_onClicked()
        RaiseEvent DownloadPaymentRelease_Clicked()
    End Sub

    Private Sub MaintainBankAccount_onClicked()
        RaiseEvent MaintainBankAccount_Clicked()
    End Sub

    Private Sub MaintainDPAccount_onClicked()
        RaiseEvent MaintainDPAccount_Clicked()
    End Sub

    Private Sub TransferFunds_onClicked()
        RaiseEvent TransferFunds_Clicked()
    End Sub

    Private Sub UserSettings_onClicked()
        RaiseEvent UserSettings_Clicked()
    End Sub

    Private Sub KeyMapping_onClicked()
        RaiseEvent KeyMapping_Clicked()
    End Sub

    Private Sub OpenKeyMap_onClicked()
        RaiseEvent OpenKeyMap_Clicked()
    End Sub

    Private Sub ChangePassword_onClicked()
        RaiseEvent ChangePassword_Clicked()
    End Sub

    Private Sub ChangeTransactionPassword_onClicked()
        RaiseEvent ChangeTransactionPassword_Clicked()
    End Sub

    Private Sub ChangeAuthenticationImage_onClicked()
        RaiseEvent ChangeAuthenticationImage_Clicked()
    End Sub

    Private Sub DownloadOrders_onClicked()
        RaiseEvent DownloadOrders_Clicked()
    End Sub

    Private Sub DownloadTrades_onClicked()
        RaiseEvent DownloadTrades_Clicked()
    End Sub

    Private Sub DownloadMasters_onClicked()
        RaiseEvent DownloadMasters_Clicked()
    End Sub

    Private Sub LDBSummary_onClicked()
        RaiseEvent LDBSummary_Clicked()
    End Sub

    Private Sub DownloadUpdates_onClicked()
        RaiseEvent DownloadUpdates_Clicked()
    End Sub

    Private Sub ELRANIXFunds_onClicked()
        RaiseEvent ELRANIXFunds_Clicked()
    End Sub

    Private Sub ELRANIXStocks_onClicked()
        RaiseEvent ELRANIXStocks_Clicked()
    End Sub

    Private Sub CorporateInformation_onClicked()
        RaiseEvent CorporateInformation_Clicked()
    End Sub

    Private Sub AddNewLink_onClicked()
        RaiseEvent AddNewLink_Clicked()
    End Sub

    Private Sub TileHorizontal_onClicked()
        RaiseEvent TileHorizontal_Clicked()
    End Sub

    Private Sub TileVertical_onClicked()
        RaiseEvent TileVertical_Clicked()
    End Sub

    Private Sub Cascade_onClicked()
        RaiseEvent Cascade_Clicked()
    End Sub

    Private Sub Help_onClicked()
        RaiseEvent Help_Clicked()
    End Sub

    Private Sub Feedback_onClicked()
        RaiseEvent Feedback_Clicked()
    End Sub

    Private Sub TellAFriend_onClicked()
        RaiseEvent TellAFriend_Clicked()
    End Sub

    Private Sub ReleaseNote_onClicked()
        RaiseEvent ReleaseNote_Clicked()
    End Sub

    Private Sub About_onClicked()
        RaiseEvent About_Clicked()
    End Sub

    Private Sub LockTerminal_onClicked()
        RaiseEvent LockTerminal_Clicked()
    End Sub

    ''' <summary>
    ''' Removes the checked useful link (GotFocusLink keeps one checked) from the menu and tells the
    ''' host its name.
    ''' </summary>
    Private Sub RemoveSelectedLink_onClicked()
        ' OfType uses the RibbonApplicationMenuItem type imported from
        ' Microsoft.Windows.Controls.Ribbon, so items of any other type, including separators and
        ' plain framework menu items, are never checked or removed.
        For Each lobjLink As RibbonApplicationMenuItem In mntUsefulLinks.Items.OfType(Of RibbonApplicationMenuItem)()
            If lobjLink.IsChecked Then
                ' The link is removed before the event is raised, so a handler already sees the
                ' menu without it. Exit Sub then ends the loop at once, so at most one checked
                ' link is removed per click.
                mntUsefulLinks.Items.Remove(lobjLink)
                RaiseEvent RemoveSelectedLink_Clicked(lobjLink.Header.ToString)
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' A right click on a quick-access shortcut: remembers the shortcut for Remove_OnClick, the one
    ''' item of their shared context menu.
    ''' </summary>
    Private Sub mntMyMarketWatch_MouseRightButtonUp(ByVal sender As Object, ByVal e As MouseButtonEventArgs)
        ' The sender is stored on every right click, so a later right click on another shortcut
        ' changes what Remove acts on.
        mobjappMenuItem = sender
        ' The Remove item is created only while the context menu is empty, so repeated right
        ' clicks neither add duplicate items nor attach Remove_OnClick again; if anything else
        ' were added to ContexMenuRemove first, Remove would never be created.
        If ContexMenuRemove.Items.Count = 0 Then
            Dim lobjRemove As New RibbonMenuItem With {.Header = "Remove"}
            AddHandler lobjRemove.Click, AddressOf Remove_OnClick
            ContexMenuRemove.Items.Add(lobjRemove)
        End If
    End Sub

End Class
