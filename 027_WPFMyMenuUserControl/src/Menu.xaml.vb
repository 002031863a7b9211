' Hosts a ribbon menu as a WPF user control and passes user actions back to the hosting
' application through events, not by doing the work itself. The hide toggle minimizes or restores
' the ribbon. On its first use it records which tabs are visible in mlist, so that only those tabs
' are collapsed and restored later, and it raises HideMenu_Click with a height the host can lay
' out against. The menu-item click handlers raise events carrying the clicked item's header or
' name together with its Tag. Public methods let the host hide or show single items, apply grant
' and deny lists, and move keyboard focus to a ribbon group from a Windows Forms key event.
Imports System.Collections.Generic
Imports Microsoft.Win32
Imports System
Imports System.Windows
Imports System.Windows.Forms
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Media.Imaging
Imports Microsoft.Windows.Controls.Ribbon
Imports CommonFunctions
Imports Gizmox.WebGUI.Common.Interfaces
Imports Infragistics.Win
Imports Utilities


Partial Public Class UserControl1
    Inherits System.Windows.Controls.UserControl

    ''' <summary>
    ''' Ribbon elements are declared WithEvents so that Handles clauses in this class can bind to
    ''' their events; they are Friend, so other code in the assembly can reach them too.
    ''' </summary>
    Friend WithEvents MyRibbon As Microsoft.Windows.Controls.Ribbon.Ribbon
    Friend WithEvents RQuickToolBar As Microsoft.Windows.Controls.Ribbon.RibbonQuickAccessToolBar
    Friend WithEvents lblHeader As System.Windows.Controls.Label
    Friend WithEvents btnloutQ As Microsoft.Windows.Controls.Ribbon.RibbonButton
    Friend WithEvents btnHideMenu As Microsoft.Windows.Controls.Ribbon.RibbonButton
    Friend WithEvents btndisconnect As Microsoft.Windows.Controls.Ribbon.RibbonButton
    Friend WithEvents btnreconnectQ As Microsoft.Windows.Controls.Ribbon.RibbonButton
    Friend WithEvents btlockQ As Microsoft.Windows.Controls.Ribbon.RibbonButton
    Friend WithEvents rAppMenu As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenu
    Friend WithEvents mntFile As Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem
    Friend WithEvents mntFileMyHomepage As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntFileMarketWatch As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntFileMultipleMarketWatch As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntFileMarketWatchFormula As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntFileDownloadTouchLineScripts As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntFileAddScripContract As Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem
    Friend WithEvents mntFileScrip As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntFileContract As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntFileOrder As Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem
    Friend WithEvents mntFileBuy As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntFileSell As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntFileMultiLegOrder As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntFileOddLots As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntFile6A7A As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntFileManualQuoteEntry As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntFileBatch As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntFileExercise As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntFileBasketOrder As Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem
    Friend WithEvents mntFileCreateBasket As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntFilePlaceBasketOrder As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntFileMutualFund As Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem
    Friend WithEvents mntFilePurchaseRedeem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntFileSIP As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntFileZALVITROStarMF As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntFileFixedDeposit As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntFileInsurance As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntFileOFS As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntView As Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem
    Friend WithEvents mntViewOrderBook As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntViewPaymentBook As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntViewOrderTradeSummary As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntViewOFSOrderBulkModificationBook As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntViewOrderExecutionSummary As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntViewTradeBook As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntViewMTMUser As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntViewInstitutionalTrades As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntViewNetPosition As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntViewTradeNetPosition As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntViewMargins As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntViewActivityLog As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntViewMessagelog As Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem
    Friend WithEvents mntViewOrderTradeMessages As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntViewBroadcastMessages As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem

    ''' <summary>
    ''' Tabs found visible the first time the hide toggle ran. The list is filled only while it is
    ''' empty, so a tab hidden at that moment is never shown again by the toggle, and tabs whose
    ''' visibility changes later are not tracked.
    ''' </summary>
    Dim mlist As New List(Of RibbonTab)

    Public Sub HideMenu_onClicked(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        ' The snapshot is taken only once. If no tab is visible on the first click, the list stays
        ' empty and the snapshot is tried again on the next click.
        If mlist.Count = 0 Then
            Dim li1 As RibbonTab
            ' The loop variable is typed RibbonTab, so each item in MyRibbon.Items is converted to
            ' RibbonTab. This loop runs before the Try block, so a conversion failure here is not
            ' handled by its Catch.
            For Each li1 In MyRibbon.Items
                If li1.Visibility = System.Windows.Visibility.Visible Then mlist.Add(li1)
            Next

        End If

        Try

            ' IsMinimized being True means the ribbon is currently hidden, so this branch restores
            ' it and switches the button to the Hide image, ready for the next click to hide it
            ' again.
            If MyRibbon.IsMinimized Then
                btnHideMenu.SmallImageSource = New BitmapImage(New Uri("pack://application:,,,/WPFMyMenuUserControl;component/Images/Hide.png"))
                btnHideMenu.ToolTip = "Hide Menu"
                MyRibbon.IsMinimized = False
                MyRibbon.ApplicationMenu.Visibility = Windows.Visibility.Visible

                Dim li As RibbonTab
                For Each li In mlist
                    li.Visibility = System.Windows.Visibility.Visible
                Next
                ' The host receives the full ribbon height so it can make room for the expanded
                ' menu.
                RaiseEvent HideMenu_Click(MyRibbon.Height)

                ' After restoring, the quick access tab is selected, so the ribbon always reopens
                ' on that tab.
                tabQuickAccess.IsSelected = True
            Else
                btnHideMenu.SmallImageSource = New BitmapImage(New Uri("pack://application:,,,/WPFMyMenuUserControl;component/Images/show.png"))
                btnHideMenu.ToolTip = "Show Menu"
                MyRibbon.IsMinimized = True
                MyRibbon.ApplicationMenu.Visibility = Windows.Visibility.Collapsed

                Dim li As RibbonTab

                For Each li In mlist
                    li.Visibility = System.Windows.Visibility.Collapsed
                Next

                ' When hiding, the host is sent the application menu's Height property instead of
                ' the ribbon's, because only the menu button area stays in use.
                RaiseEvent HideMenu_Click(MyRibbon.ApplicationMenu.Height)

            End If
        Catch ex As Exception
            ' Any exception only shows its message. The steps already taken are not undone, so the
            ' image, tooltip or IsMinimized may have changed while the tabs have not.
            System.Windows.MessageBox.Show(ex.Message)

        End Try


    End Sub
    ''' <summary>
    ''' Forwards a useful-link click with the item's Header text and Tag text. The sender must be a
    ''' RibbonApplicationMenuItem, and a Nothing Header or Tag makes ToString throw before the event
    ''' is raised.
    ''' </summary>
    Public Sub NewLink_onClicked(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)

        RaiseEvent HandleUsefullMenuClicks(DirectCast(sender, RibbonApplicationMenuItem).Header.ToString, DirectCast(sender, RibbonApplicationMenuItem).Tag.ToString)


    End Sub

    ''' <summary>
    ''' Like NewLink_onClicked, but it sends the item's Name instead of its Header, so the host can
    ''' pick the window from the control name together with the Tag.
    ''' </summary>
    Private Sub ActivateWindow_onClicked(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)

        RaiseEvent HandleWindowActivate(DirectCast(sender, RibbonApplicationMenuItem).Name.ToString, DirectCast(sender, RibbonApplicationMenuItem).Tag.ToString)


    End Sub

    ''' <summary>
    ''' Gives the useful-links submenu radio-style checking: the item that gained focus is checked
    ''' and every other item is unchecked. Items are matched by Header, so two items with equal
    ''' headers both stay checked.
    ''' </summary>
    Private Sub GotFocusLink(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)


        DirectCast(sender, RibbonApplicationMenuItem).IsChecked = True

        For intCounter As Integer = 0 To mntUsefulLinks.Items.Count - 1
            ' The exact-type test skips separators, which cannot be cast to
            ' RibbonApplicationMenuItem below.
            If (mntUsefulLinks.Items(intCounter).GetType() Is GetType(RibbonSeparator)) = False Then

                If Not (DirectCast(mntUsefulLinks.Items(intCounter), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header = DirectCast(sender, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header) Then

                    DirectCast(mntUsefulLinks.Items(intCounter), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).IsChecked = False

                End If

            End If
        Next

    End Sub


    ''' <summary>
    ''' Collapses the Add Scrip/Contract submenu. Nothing in this class makes it visible again.
    ''' </summary>
    Public Sub HideMenusWhenMultiLeg()
        mntFileAddScripContract.Visibility = Windows.Visibility.Collapsed
    End Sub

    Public Sub HideChangeAuthenticationImage(ByVal pblnShow As Boolean)
        If pblnShow = False Then
            mntToolsAuthenticationImage.Visibility = Windows.Visibility.Collapsed
        Else
            mntToolsAuthenticationImage.Visibility = Windows.Visibility.Visible
        End If
    End Sub
    ''' <summary>
    ''' Acts only when pblnShow is False. Passing True leaves the item as it is, so this method
    ''' cannot show it again.
    ''' </summary>
    Public Sub HideCorporateInfoAnalysis(ByVal pblnShow As Boolean)
        If pblnShow = False Then
            mntMarketEyeCorporateInfoAnalysis.Visibility = Windows.Visibility.Collapsed
        End If
    End Sub
    ''' <summary>
    ''' Chooses one list to apply. When both lists are non-empty the denied list wins and grants are
    ''' ignored; for example, 3 grants and 2 denials result only in CollapsedbasedonDynamic with the
    ''' 2 denials. When exactly one list has entries, that list is used. When both are empty,
    ''' VisiblebasedonDynamic is called with the empty grant list.
    ''' </summary>
    Public Sub DynamicMenu(ByVal pobjDeniedHash As ArrayList, ByVal pobjGrantHash As ArrayList)

        If pobjGrantHash.Count() = 0 AndAlso pobjDeniedHash.Count() = 0 Then
            VisiblebasedonDynamic(pobjGrantHash)

        ElseIf pobjGrantHash.Count() <> 0 AndAlso pobjDeniedHash.Count() <> 0 Then
            CollapsedbasedonDynamic(pobjDeniedHash)
        ElseIf pobjGrantHash.Count() <> 0 Then
            VisiblebasedonDynamic(pobjGrantHash)
        ElseIf pobjDeniedHash.Count() <> 0 Then
            CollapsedbasedonDynamic(pobjDeniedHash)
        End If

    End Sub

    ''' <summary>
    ''' Collapsed, unlike Hidden, also frees the item's layout space in the menu.
    ''' </summary>
    Public Sub HideShowZALVITROChartMenu(ByVal lblnVisible As Boolean)
        'Enable or Disable ZALVITRO/NSE Charts based on Exchange
        If lblnVisible = True Then
            mntViewZALVITROCharts.Visibility = Windows.Visibility.Visible
        Else
            mntViewZALVITROCharts.Visibility = Windows.Visibility.Collapsed
        End If
    End Sub

    Public Sub SetFocusToRibbon()
        MyRibbon.Focus()
    End Sub
    ''' <summary>
    ''' Takes a Windows Forms KeyEventArgs, so the host calls it directly instead of WPF routing a
    ''' key event to it. The ribbon always takes focus first. M, Q, F, V, S, A, E and T then move
    ''' focus to the application menu or the matching group, and any other key leaves focus on the
    ''' ribbon.
    ''' </summary>
    Public Sub MyRibbon_KeyDown(ByVal e As System.Windows.Forms.KeyEventArgs)

        Dim lblnIsRibbonFocused As Boolean = MyRibbon.IsFocused
        MyRibbon.Focus()

        If (e.KeyCode = Keys.M) Then
            ' Keyboard.Focus sets keyboard focus. SetFocusedElement records the same element as
            ' logical focus in its focus scope. BringIntoView scrolls it into view if the ribbon
            ' is clipped.
            Keyboard.Focus(MyRibbon)

            FocusManager.SetFocusedElement(MyRibbon, MyRibbon)
            rAppMenu.BringIntoView()

        ElseIf (e.KeyCode = Keys.Q) Then
            Keyboard.Focus(rgQuickAccess)
            FocusManager.SetFocusedElement(rgQuickAccess, rgQuickAccess)
            rgQuickAccess.BringIntoView()
        ElseIf (e.KeyCode = Keys.F) Then

            Keyboard.Focus(rgFile)

            FocusManager.SetFocusedElement(rgFile, rgFile)
            rgFile.BringIntoView()
        ElseIf (e.KeyCode = Keys.V) Then

            Keyboard.Focus(rgView)
            FocusManager.SetFocusedElement(rgView, rgView)
            rgView.BringIntoView()
        ElseIf (e.KeyCode = Keys.S) Then

            Keyboard.Focus(rgAts)
            FocusManager.SetFocusedElement(rgAts, rgAts)
            rgAts.BringIntoView()
        ElseIf (e.KeyCode = Keys.A) Then

            Keyboard.Focus(rgAdmin)
            FocusManager.SetFocusedElement(rgAdmin, rgAdmin)
            rgAdmin.BringIntoView()
        ElseIf (e.KeyCode = Keys.E) Then

            Keyboard.Focus(rgEmployee)
            FocusManager.SetFocusedElement(rgEmployee, rgEmployee)
            rgEmployee.BringIntoView()
        ElseIf (e.KeyCode = Keys.T) Then

            Keyboard.Focus(rgTools)
            FocusManager.SetFocusedElement(rgTools, rgTools)
            rgTools.BringIntoView()
        End If

    End Sub
    Public Sub Displaymenu()

    End Sub

    ''' <summary>
    ''' Trailing backslashes and slashes are trimmed so a separator can be added when joining paths;
    ''' for example, "C:\App\" becomes "C:\App".
    ''' </summary>
    Dim pstrPath As String = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("\"c, "/"c)
    Dim struser As String = String.Empty
    ''' <summary>
    ''' A single context menu instance, created with the control and kept as a field so it can be
    ''' reused.
    ''' </summary>
    Dim ContexMenuRemove As New RibbonContextMenu
    Dim marraylist As New ArrayList
    Dim mintHeaderlength As Integer = 35

    ''' <summary>
    ''' Context-menu entry point for removing a useful link. It delegates to
    ''' RemoveSelectedLink_onClicked, which takes no arguments, so sender and e are not passed on.
    ''' </summary>
    Private Sub RemoveUsefulLinksbycontextmenu(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)


        RemoveSelectedLink_onClicked()

    End Sub

End Class
