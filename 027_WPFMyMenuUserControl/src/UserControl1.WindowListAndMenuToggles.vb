' Keeps the ribbon's changeable menus up to date. It removes quick-menu items, adds useful links
' and open-window entries, checks the active window and drops closed ones, and shows or hides menu
' items and tabs based on flags, exchange and market checks, member type and login details.
' marraylist holds the names of the window entries in mntWindow from index 4 onward, and the
' window methods keep the two in step. Several methods set the same items, such as mntAdmin,
' tabAdmin, mntViewMTMUser, mntAdminExchangeReports and mntFileBuy/Sell, so the last call decides
' and the order of calls matters.
Option Explicit On 

Imports System.Runtime.InteropServices
Imports System.Windows.Threading
Imports Microsoft.Windows.Controls.Ribbon
Imports System.Collections
Imports System.Windows.Media.Animation
Imports System.IO
Imports System.Windows
Imports System.Windows.Controls
Imports Constants
Imports Utilities
Imports Microsoft.Windows.Shell
Imports WPFMyMenuUserControl.UserControls
Imports Infrastructure
Imports WindowsControlLibrary.UserControls
Partial Public Class UserControl1

    Inherits UserControl
    ''' <summary>
    ''' Handles the admin tab's IsVisibleChanged event and does nothing.
    ''' </summary>
    Private Sub tabQuickAccess_IsVisibleChanged(ByVal sender As System.Object, ByVal e As System.Windows.DependencyPropertyChangedEventArgs) Handles tabAdmin.IsVisibleChanged
    End Sub

    ''' <summary>
    ''' Removes the item held in mobjappMenuItem from the first ribbon group whose keyword appears
    ''' in its name, then rewrites the quick menus. CType throws if the field holds something other
    ''' than a RibbonMenuItem. Nothing returns early without writing.
    ''' </summary>
    Private Sub Remove_OnClick(sender As Object, e As RoutedEventArgs)
        Dim objmenuitem As RibbonMenuItem = CType(mobjappMenuItem, RibbonMenuItem)

        If objmenuitem Is Nothing Then Return
        ' The order of the checks decides the group. Contains is case-sensitive and the first
        ' match wins, so a name like "QuickAccessFileOpen" is removed from rgQuickAccess, not
        ' rgFile. If no keyword matches, nothing is removed.
        If objmenuitem.Name.Contains("QuickAccess") Then
            rgQuickAccess.Items.Remove(objmenuitem)
        ElseIf objmenuitem.Name.Contains("File") Then
            rgFile.Items.Remove(objmenuitem)
        ElseIf objmenuitem.Name.Contains("View") Then
            rgView.Items.Remove(objmenuitem)
        ElseIf objmenuitem.Name.Contains("Admin") Then
            rgAdmin.Items.Remove(objmenuitem)
        ElseIf objmenuitem.Name.Contains("Tools") Then
            rgTools.Items.Remove(objmenuitem)
        ElseIf objmenuitem.Name.Contains("ATS") Then
            rgAts.Items.Remove(objmenuitem)
        ElseIf objmenuitem.Name.Contains("Employee") Then
            rgEmployee.Items.Remove(objmenuitem)
        ElseIf objmenuitem.Name.Contains("VELROREN") Then
            rgVELROREN.Items.Remove(objmenuitem)
        ElseIf objmenuitem.Name.Contains("MarketEye") Then
            rgMarketEye.Items.Remove(objmenuitem)
        End If
        ' This clears only the local reference. The mobjappMenuItem field still points to the
        ' item.
        objmenuitem = Nothing
        ' Runs after every attempt, even when no group matched, so the file is rewritten either
        ' way.
        WriteQuickMenusInFile()
    End Sub

    ''' <summary>
    ''' Adds a checkable link entry that stores the URL in Tag. Clicking it goes to
    ''' NewLink_onClicked, and its own context menu has a Remove item handled by
    ''' RemoveUsefulLinksbycontextmenu. Unlike AddOpenWindows, there is no duplicate check, so
    ''' adding the same link twice gives two entries.
    ''' </summary>
    Public Sub AddUsefullLinks(ByVal pstrLinkName As String, ByVal pstrLinkUrl As String)
        Dim objMenu As New RibbonApplicationMenuItem()
        objMenu.Header = pstrLinkName
        objMenu.IsCheckable = True
        objMenu.Tag = pstrLinkUrl
        Dim objContextMenu As New RibbonContextMenu()
        Dim MenuItem As New RibbonMenuItem()
        ' Every link's Remove item gets the same name, so the name alone does not tell which link
        ' it belongs to.
        MenuItem.Name = "cmiRemove"
        MenuItem.Header = "Remove"
        AddHandler MenuItem.Click, AddressOf RemoveUsefulLinksbycontextmenu
        objContextMenu.Items.Add(MenuItem)
        objMenu.ContextMenu = objContextMenu
        AddHandler objMenu.Click, AddressOf NewLink_onClicked
        AddHandler objMenu.GotFocus, AddressOf GotFocusLink
        mntUsefulLinks.Items.Add(objMenu)
    End Sub


    Public Sub AddOpenWindows(ByVal pstrWindowName As String, ByVal pstrHeader As String)
        ' A window name is added only once. Later calls with the same name do nothing, even if the
        ' header differs, until its entry is removed.
        If marraylist.Contains(pstrWindowName) Then Exit Sub
        marraylist.Add(pstrWindowName)
        Dim objMenu As New RibbonApplicationMenuItem()
        objMenu.Header = pstrHeader
        ' Name and Tag both carry the window name. CheckActiveWindow and RemoveCosedWindow match
        ' on Name, while the header is only for display. Setting Name on a WPF element requires a
        ' valid identifier, or it throws.
        objMenu.Name = pstrWindowName
        objMenu.IsCheckable = True
        objMenu.Tag = pstrWindowName
        ' Window entries have no Remove context menu. They leave the list only through
        ' CheckActiveWindow or RemoveCosedWindow.
        objMenu.ContextMenu = Nothing
        AddHandler objMenu.Click, AddressOf ActivateWindow_onClicked
        mntWindow.Items.Add(objMenu)
    End Sub
    ''' <summary>
    ''' Checks the entry whose Name equals pstrWindowName and unchecks the others. It also removes
    ''' each entry whose "Name,False" key is in parray and drops that name from marraylist. Entries
    ''' 0–3 are never touched, and every entry from index 4 on must be a RibbonApplicationMenuItem,
    ''' or CType throws.
    ''' </summary>
    Public Sub CheckActiveWindow(ByVal pstrWindowName As String, ByVal parray As Hashtable)
        Dim intIndex As Int32
        ' The loop runs backward so RemoveAt never shifts entries it has yet to visit. Example:
        ' entries 4, 5 and 6 are A, B and C, and parray has "B,False". At 6, C is checked or
        ' unchecked. At 5, B is removed and C moves to 5, which was already handled. Then the loop
        ' finishes at 4. With five or fewer entries, the loop does little or nothing.
        For intIndex = mntWindow.Items.Count - 1 To 4 Step -1
            Dim ObjMenu As RibbonApplicationMenuItem = CType(mntWindow.Items(intIndex), RibbonApplicationMenuItem)
            If ObjMenu.Name = pstrWindowName Then
                ObjMenu.IsChecked = True
            Else
                ObjMenu.IsChecked = False
            End If
            If Not parray Is Nothing Then

                ' Hashtable.Contains tests keys, so the hidden-window flag must be a key of the
                ' form name plus ",False".
                If parray.Contains(ObjMenu.Name & ",False") Then
                    mntWindow.Items.RemoveAt(intIndex)
                    marraylist.Remove(ObjMenu.Name)
                End If
            End If

        Next

    End Sub
    ' Removes the closed windows from the window menu in the ribbon.
    Public Sub RemoveCosedWindow(ByVal pstrWindowName As String)
        ' Matches are gathered first and removed afterward. Removing inside this forward loop
        ' would shift the later entries, and the loop's upper bound, fixed at the start, would
        ' then run past the end.
        Dim arrayList As New ArrayList()
        For intIndex = 4 To mntWindow.Items.Count - 1
            Dim objmenu As RibbonApplicationMenuItem = CType(mntWindow.Items(intIndex), RibbonApplicationMenuItem)
            If objmenu.Name = pstrWindowName Then
                arrayList.Add(mntWindow.Items(intIndex))
            End If
        Next
        If Not arrayList Is Nothing Then
            Dim ctr As Int32
            For ctr = 0 To arrayList.Count - 1
                mntWindow.Items.Remove(arrayList(ctr))
            Next
        End If
        ' ArrayList.Remove does nothing when the name is absent. Once the name is removed,
        ' AddOpenWindows can add the window again.
        marraylist.Remove(pstrWindowName)
    End Sub
    ''' <summary>
    ''' The ribbon and quick toolbar get 80 more than the given width. The header label gets the
    ''' width minus 70 minus four button widths. Example: 1000 with ActualWidth 30 gives 1080 and
    ''' 810. ActualWidth is 0 before layout, which would give 930. A result below zero is rejected
    ''' by WPF, so pintWidth must exceed 70 plus four button widths.
    ''' </summary>
    Public Sub setwidth(ByVal pintWidth As Integer)
        MyRibbon.Width = pintWidth + 80
        RQuickToolBar.Width = pintWidth + 80
        lblHeader.Width = pintWidth - 70 - 4 * btnloutQ.ActualWidth
    End Sub
    ''' <summary>
    ''' Despite its label-like name, the parameter is a Boolean. The download item shows only when
    ''' it is True.
    ''' </summary>
    Public Sub EnableDisableTouchline(ByVal lblUsingLocalMW As Boolean)

        If lblUsingLocalMW = True Then
            Me.mntFileDownloadTouchLineScripts.Visibility = Windows.Visibility.Visible
        Else
            Me.mntFileDownloadTouchLineScripts.Visibility = Windows.Visibility.Collapsed
        End If

    End Sub
    Public Sub EnableDisableInstitutionalTrades(ByVal gstrExchLimitMemType As String)
        ' The check trims the value and ignores case, so " t" or "c " also shows the item. A
        ' Nothing value would throw on Trim.
        If gstrExchLimitMemType.Trim.ToUpper = "T" OrElse gstrExchLimitMemType.Trim.ToUpper = "C" Then
            Me.mntViewInstitutionalTrades.Visibility = Windows.Visibility.Visible
        Else
            Me.mntViewInstitutionalTrades.Visibility = Windows.Visibility.Collapsed
        End If
    End Sub

    ''' <summary>
    ''' The flag drives mntSLBSLBTrades.
    ''' </summary>
    Public Sub EnableDisableVELRORENTrades(ByVal IsVisible As Boolean)
        If IsVisible Then
            Me.mntSLBSLBTrades.Visibility = Windows.Visibility.Visible
        Else
            Me.mntSLBSLBTrades.Visibility = Windows.Visibility.Collapsed
        End If
    End Sub

    Public Sub EnableDisableSLBOI(ByVal IsVisible As Boolean)
        If IsVisible Then
            Me.mntSLBSLBOI.Visibility = Windows.Visibility.Visible
        Else
            Me.mntSLBSLBOI.Visibility = Windows.Visibility.Collapsed
        End If
    End Sub

    Public Sub EnableDisableLDB(ByVal gblnLDBAll As Boolean, ByVal gblnLDBSelf As Boolean)
        ' The summary shows if either permission flag is True.
        If gblnLDBAll = True OrElse gblnLDBSelf = True Then
            Me.mntToolsLDBSummary.Visibility = Windows.Visibility.Visible
        Else
            Me.mntToolsLDBSummary.Visibility = Windows.Visibility.Collapsed
        End If
    End Sub

    Public Sub EnableDisableMenuBasedOnMemberType()
        ' Collapses the item unconditionally. No member type is read here.
        mntAdminDepositTransactions.Visibility = Windows.Visibility.Collapsed
    End Sub
    ''' <summary>
    ''' The menu and the tab are always set together. Other methods in this class also set them, so
    ''' the last call decides.
    ''' </summary>
    Public Sub EnableDisableAdmin(ByVal isVisible As Boolean)
        If isVisible Then
            mntAdmin.Visibility = Windows.Visibility.Visible
            Me.tabAdmin.Visibility = Windows.Visibility.Visible
        Else
            Me.mntAdmin.Visibility = Windows.Visibility.Collapsed
            Me.tabAdmin.Visibility = Windows.Visibility.Collapsed
        End If
    End Sub
    Public Sub EnableDisableSLBNEWTRADEDWD(ByVal isVisible As Boolean)
        If isVisible Then
            mntSLBNEWTRADEDWD.Visibility = Windows.Visibility.Visible
        Else
            mntSLBNEWTRADEDWD.Visibility = Windows.Visibility.Collapsed
        End If
    End Sub
    Public Sub EnableDisableEmployee(ByVal isVisible As Boolean)
        If isVisible Then
            mntEmployee.Visibility = Windows.Visibility.Visible
            Me.tabEmployee.Visibility = Windows.Visibility.Visible
        Else
            Me.mntEmployee.Visibility = Windows.Visibility.Collapsed
            Me.tabEmployee.Visibility = Windows.Visibility.Collapsed
        End If
    End Sub
    ''' <summary>
    ''' Only hides these items. Nothing in this class makes them visible again.
    ''' </summary>
    Public Sub DisableMenusWhenIVRS()
        Me.mntToolsDownloadClientMaster.Visibility = Windows.Visibility.Collapsed
        Me.mntATSAutoQuoteentry.Visibility = Windows.Visibility.Collapsed
    End Sub
    ''' <summary>
    ''' Recomputes each item's visibility from the UtilityEMS checks, so it can be called again when
    ''' exchanges change. Warehouse items need both their exchange and the commodities market. Spot
    ''' price needs NSE together with the currency market.
    ''' </summary>
    Public Sub EnableDisableMenusWhenNCDEXPresent(ByRef gobjUtilityEMS As UtilitiesHelper.UtilityEMS)

        If gobjUtilityEMS.IsValidExchange(General.EX_ZALVITRO_VALUE) Then
            mntViewZALVITROAuction.Visibility = Windows.Visibility.Visible
        Else
            mntViewZALVITROAuction.Visibility = Windows.Visibility.Collapsed
        End If
        If gobjUtilityEMS.IsValidExchange(General.EX_NSE_VALUE) Then
            mntViewNSEAuction.Visibility = Windows.Visibility.Visible
        Else
            mntViewNSEAuction.Visibility = Windows.Visibility.Collapsed
        End If

        ' Scrip files are shown when either ZALVITRO or NSE is valid.
        If (gobjUtilityEMS.IsValidExchange(General.EX_ZALVITRO_VALUE) OrElse gobjUtilityEMS.IsValidExchange(General.EX_NSE_VALUE)) Then
            mntFileScrip.Visibility = Windows.Visibility.Visible
        Else
            mntFileScrip.Visibility = Windows.Visibility.Collapsed
        End If
        If gobjUtilityEMS.IsValidExchange(General.EX_NCDEX_VALUE) AndAlso gobjUtilityEMS.IsValidMarket(General.SELRANEX_COMMODITIES_VALUE) Then
            mntViewWareHouseDetails.Visibility = Windows.Visibility.Visible
        Else
            mntViewWareHouseDetails.Visibility = Windows.Visibility.Collapsed
        End If

        If gobjUtilityEMS.IsValidExchange(General.EX_NMCE_VALUE) AndAlso gobjUtilityEMS.IsValidMarket(General.SELRANEX_COMMODITIES_VALUE) Then
            mntViewNMCEWarehouse.Visibility = Windows.Visibility.Visible
        Else
            mntViewNMCEWarehouse.Visibility = Windows.Visibility.Collapsed
        End If

        If gobjUtilityEMS.IsValidExchange(General.EX_NSE_VALUE) AndAlso gobjUtilityEMS.IsValidMarket(General.SELRANEX_CURRENCY_VALUE) Then
            mntViewSpotPrice.Visibility = Windows.Visibility.Visible
        Else
            mntViewSpotPrice.Visibility = Windows.Visibility.Collapsed
        End If

        If gobjUtilityEMS.IsValidExchange(General.EX_ZALVITRO_VALUE) AndAlso gobjUtilityEMS.IsValidMarket(General.SELRANEX_DERIVATIVE_VALUE) Then
        End If

        ' The options segment alone controls both exercise items.
        If gobjUtilityEMS.IsValidSegment(General.SGT_OPTIONS_VALUE) Then
            mntFileExercise.Visibility = Windows.Visibility.Visible
            mntViewListExercise.Visibility = Windows.Visibility.Visible
        Else
            mntFileExercise.Visibility = Windows.Visibility.Collapsed
            mntViewListExercise.Visibility = Windows.Visibility.Collapsed
        End If

        ' Buy and Sell are always made visible here. EnableDisableMenusExchLimitMemTypeC hides
        ' them, so it must run after this method for that hiding to last.
        mntFileBuy.Visibility = Windows.Visibility.Visible
        mntFileSell.Visibility = Windows.Visibility.Visible
    End Sub


    Public Sub EnableDisableMenusExchLimitMemTypeC()

        ' Enable/Disable Menus when ExchLimitMemType = C 
        mntFileBatch.Visibility = Windows.Visibility.Collapsed
        mntFileBuy.Visibility = Windows.Visibility.Collapsed
        mntFileSell.Visibility = Windows.Visibility.Collapsed
    End Sub
    Public Sub RuntimeNamingOfMenus(ByRef gobjUtilityEMS As UtilitiesHelper.UtilityEMS)

        ' Each header is the exchange string followed by " Auctions", so "X" gives "X Auctions".
        ' Calling this again overwrites the headers.
        mntViewZALVITROAuction.Header = gobjUtilityEMS.GetExchangeString(General.EX_ZALVITRO_VALUE) & " Auctions"
        mntViewNSEAuction.Header = gobjUtilityEMS.GetExchangeString(General.EX_NSE_VALUE) & " Auctions"
    End Sub
    Public Sub EnableDisableSetting(ByVal gblnProfiles As Boolean, ByVal gblnRolesAndActions As Boolean)
        If gblnProfiles = True Then
            mntAdminProfiles.Visibility = Windows.Visibility.Visible
        Else
            mntAdminProfiles.Visibility = Windows.Visibility.Collapsed
        End If
        ' When roles are not granted, the two roles items are hidden only for users who are not
        ' administrators. An administrator keeps whatever visibility the items already had. The
        ' user type comes from the login singleton, not from a parameter.
        If gblnRolesAndActions = True Then
            mntAdminRolesAndActions.Visibility = Windows.Visibility.Visible
            mntAdminRolesAndUsers.Visibility = Windows.Visibility.Visible
        Else
            If UtilitiesHelper.UtilityLoginDetails.GETInstance.UserType <> UserBean.USER_TYPE_ADMINISTRATOR Then
                mntAdminRolesAndActions.Visibility = Windows.Visibility.Collapsed
                mntAdminRolesAndUsers.Visibility = Windows.Visibility.Collapsed
            End If
        End If

    End Sub
    Public Sub EnableDisableOrderTradeMessage(ByVal pblnisVisible As Boolean)
        If pblnisVisible = True Then
            mntViewOrderTradeMessages.Visibility = Windows.Visibility.Visible
        Else
            mntViewOrderTradeMessages.Visibility = Windows.Visibility.Collapsed
        End If

    End Sub
    Public Sub ShowHideMTMBlockedUsers(ByVal pblnHasSubUsers As Boolean, ByVal gblnIS_USE As Boolean, ByVal gstrExchLimitMemType As String, ByVal gobjUtilityLoginDetails As UtilitiesHelper.UtilityLoginDetails, ByVal gstrExchLimitTrdCd As String)
        ' The MTMAdmin check at the end decides the MTM item. So the lasting effect of this stage
        ' is to show the admin menu and tab when IS_USE is set, the member type is not "C" (in any
        ' case), and the user has sub-users.
        If gblnIS_USE = True Then
            If UCase(gstrExchLimitMemType) <> "C" Then
                If pblnHasSubUsers = True Then
                    mntAdmin.Visibility = Windows.Visibility.Visible
                    tabAdmin.Visibility = Windows.Visibility.Visible

                    mntViewMTMUser.Visibility = Windows.Visibility.Visible
                Else
                    mntViewMTMUser.Visibility = Windows.Visibility.Collapsed
                End If
            Else
                mntViewMTMUser.Visibility = Windows.Visibility.Collapsed
            End If
        Else
            mntViewMTMUser.Visibility = Windows.Visibility.Collapsed
        End If
        ' The login id must equal the member type joined with the trading code, exactly and
        ' case-sensitively. For example, "T" and "123" need login "T123". Employees lose admin
        ' even if the stage above showed it. Other user types leave it unchanged.
        If gobjUtilityLoginDetails.UserType = UserBean.USER_TYPE_ADMINISTRATOR OrElse _
            gobjUtilityLoginDetails.UserLoginId = gstrExchLimitMemType & gstrExchLimitTrdCd Then
            mntAdmin.Visibility = Windows.Visibility.Visible
            tabAdmin.Visibility = Windows.Visibility.Visible
        ElseIf gobjUtilityLoginDetails.UserType = UserBean.USER_TYPE_EMPLOYEE Then
            mntAdmin.Visibility = Windows.Visibility.Collapsed
            tabAdmin.Visibility = Windows.Visibility.Collapsed
        End If

        ' Only an exact "Y" shows the MTM item.
        If gobjUtilityLoginDetails.MTMAdmin = "Y" Then
            mntViewMTMUser.Visibility = Windows.Visibility.Visible
        Else
            mntViewMTMUser.Visibility = Windows.Visibility.Collapsed
        End If
    End Sub
    Public Sub ShowHideExchLimitMenu(ByVal pblnDynamicmenu As Boolean, ByVal pblnShowExchLimit As Boolean, ByVal pblnIS_USE As Boolean, ByVal gstrExchLimitMemType As String, ByVal pobjUtilityLoginDetails As UtilitiesHelper.UtilityLoginDetails, ByVal gstrExchLimitTrdCd As String)
        ' Runs only when IS_USE is set and the menu is not dynamic. Otherwise only the focus steps
        ' below take effect.
        If (pblnIS_USE = True AndAlso pblnDynamicmenu = False) Then

            Dim lstrUserLoginId As String = gstrExchLimitMemType & gstrExchLimitTrdCd
            If pblnShowExchLimit = False Then
                mntAdminExchangeLimit.Visibility = Windows.Visibility.Collapsed
            Else
                ' Clearing members: every admin child is collapsed, then only send messages, the
                ' limit item (renamed "Clearing Member Limit") and reports are shown again. UCase
                ' means "c" also matches. Each child must expose Visibility, because the loop uses
                ' late binding.
                If UCase(gstrExchLimitMemType) = "C" Then
                    For i As Integer = 0 To mntAdmin.Items.Count - 1
                        mntAdmin.Items(i).Visibility = Visibility.Collapsed
                    Next
                    mntAdminSendMessages.Visibility = Windows.Visibility.Visible

                    mntAdmin.Visibility = Windows.Visibility.Visible
                    tabAdmin.Visibility = Windows.Visibility.Visible
                    mntAdminExchangeLimit.Visibility = Windows.Visibility.Visible
                    mntAdminExchangeLimit.Header = "Clearing Member Limit"
                    mntAdminExchangeReports.Visibility = Windows.Visibility.Visible
                Else
                    ' A member type of "N" or empty, with a login equal to the trading code,
                    ' leaves these items as they are. Type "T" needs the login to equal the type
                    ' plus the code, ignoring case, for example "t123" for "T" and "123".
                    If (UCase(gstrExchLimitMemType) = "N" OrElse gstrExchLimitMemType.Length = 0) AndAlso pobjUtilityLoginDetails.UserLoginId = gstrExchLimitTrdCd Then

                    ElseIf UCase(gstrExchLimitMemType) = "T" AndAlso UCase(pobjUtilityLoginDetails.UserLoginId) = UCase(lstrUserLoginId) Then
                        mntAdmin.Visibility = Windows.Visibility.Visible
                        tabAdmin.Visibility = Windows.Visibility.Visible
                        mntAdminExchangeLimit.Visibility = Windows.Visibility.Visible
                        mntAdminExchangeLimit.Header = "Trading Member Limit"
                        mntAdminExchangeReports.Visibility = Windows.Visibility.Visible
                    Else
                        mntAdminExchangeLimit.Visibility = Windows.Visibility.Collapsed
                        mntAdminExchangeReports.Visibility = Windows.Visibility.Collapsed
                    End If
                End If
            End If
        End If
        If Not pobjUtilityLoginDetails Is Nothing Then
            If pobjUtilityLoginDetails.UserType <> UserBean.USER_TYPE_ADMINISTRATOR Then
                If pobjUtilityLoginDetails.HasSubUsers = True Then
                End If
            End If
        End If

        ' The focus calls run whatever the flags are: the control, then the ribbon, then the
        ' quick-access group, then its first item if there is one. Focus ends where the last
        ' successful call put it. The first item must be a Control, or CType throws.
        Me.Focusable = True
        Me.Focus()
        MyRibbon.Focus()
        rgQuickAccess.Focusable = True
        rgQuickAccess.Focus()
        Me.Focusable = True
        If rgQuickAccess.Items.Count > 0 Then
            CType(rgQuickAccess.Items(0), Control).Focus()
        End If
    End Sub
    Public Sub ShowHideExchangeReportMenu(ByVal pblnDynamicmenu As Boolean, ByVal pblnShowExchLimit As Boolean, ByVal pblnIS_USE As Boolean, ByVal gstrExchLimitMemType As String, ByVal pobjUtilityLoginDetails As UtilitiesHelper.UtilityLoginDetails, ByVal gstrExchLimitTrdCd As String)
        ' Does nothing for dynamic menus. When IS_USE is set, reports are shown and surveillance
        ' is hidden.
        If pblnDynamicmenu = False Then

            Dim lstrUserLoginId As String = gstrExchLimitMemType & gstrExchLimitTrdCd

            If pblnIS_USE = False Then
                mntAdminZALVITROExchangeSurveillance.Visibility = Windows.Visibility.Collapsed

                ' The early exit is checked first. Example: an empty type and trading code "123"
                ' with login "123" hide reports and return, although the joined id would also be
                ' "123" and match below.
                If UCase(gstrExchLimitMemType) = "N" OrElse gstrExchLimitMemType.Length = 0 Then
                    If pobjUtilityLoginDetails.UserLoginId = gstrExchLimitTrdCd Then
                        mntAdminExchangeReports.Visibility = Windows.Visibility.Collapsed
                        Exit Sub
                    End If
                End If
                If UCase(pobjUtilityLoginDetails.UserLoginId) = UCase(lstrUserLoginId) Then
                    ' For clearing members, all admin children are collapsed first. Send messages,
                    ' reports and surveillance are then made visible again by the following lines.
                    If UCase(gstrExchLimitMemType) = "C" Then
                        For i As Integer = 0 To mntAdmin.Items.Count - 1
                            mntAdmin.Items(i).Visibility = Visibility.Collapsed
                        Next
                        mntAdminSendMessages.Visibility = Windows.Visibility.Visible
                    End If
                    mntAdmin.Visibility = Windows.Visibility.Visible
                    tabAdmin.Visibility = Windows.Visibility.Visible
                    mntAdminExchangeReports.Visibility = Windows.Visibility.Visible
                    mntAdminZALVITROExchangeSurveillance.Visibility = Windows.Visibility.Visible
                Else
                    mntAdminExchangeReports.Visibility = Windows.Visibility.Collapsed
                End If
            Else
                mntAdminExchangeReports.Visibility = Windows.Visibility.Visible
                mntAdminZALVITROExchangeSurveillance.Visibility = Windows.Visibility.Collapsed
            End If
        End If
    End Sub
    Public Sub EnableDisableReconnect(ByVal pblnIsEnable As Boolean)
        ' Both reconnect controls are always enabled or disabled together.
        If pblnIsEnable = True Then
            btnreconnectQ.IsEnabled = True
            rbtnreconnect.IsEnabled = True
        Else
            btnreconnectQ.IsEnabled = False
            rbtnreconnect.IsEnabled = False
        End If
    End Sub

    Public Sub ShowHideMultilegOrder(ByVal pblnIsShow As Boolean)
        If pblnIsShow = True Then
            mntFileMultiLegOrder.Visibility = Windows.Visibility.Visible
        Else
            mntFileMultiLegOrder.Visibility = Windows.Visibility.Collapsed
        End If
    End Sub
  
End Class
