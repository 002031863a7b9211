' Keeps a WPF menu and its ribbon in step with a list of integer ids. Each menu entry whose Uid
' parses to an id in the list is collapsed, and every other entry is shown. The one public method
' first walks the top-level application menu and pairs each entry with a ribbon tab, found by
' swapping "mnt" for "tab" in the entry's Name. It then walks a fixed series of submenus and pairs
' each child with an item in a ribbon group, found by swapping "mnt" for "rmi". Every control is
' reached by name and changed directly, so the method has to run on the WPF UI thread that owns
' those controls.
Imports System.Windows.Media.Animation
Imports CSDataSubmission.CommandHandler
Imports CSDataSubmission.AppSession
Imports System.IO
Imports Microsoft.Win32
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports System.Windows.Controls
Imports System.Windows
Partial Public Class UserControl1
    Inherits System.Windows.Controls.UserControl

    ''' <summary>
    ''' Applies the restriction list to the whole menu. Every entry whose Uid is in pstrid is
    ''' collapsed, and every other entry is made visible again. Because of this, each call replaces
    ''' the effect of the previous call instead of adding to it. An empty list shows every entry.
    ''' A list that is Nothing throws at the Sort call. Top-level
    ''' entries and their tabs are handled first, then each submenu in turn, and each submenu
    ''' updates its matching ribbon group.
    ''' </summary>
    Public Sub CollapsedbasedonDynamic(ByVal pstrid As ArrayList)
        ' Sorts the caller's list in place, so the caller sees the new order after the call. The
        ' lookups below use ArrayList.Contains, which checks entries one by one with Equals, so
        ' sorting does not change which entries match. Sort compares entries with each other, so a
        ' list that mixes types, such as Integer and String, throws here before any visibility
        ' changes.
        pstrid.Sort()

        ' Shared by every loop below to hold the derived name of the partner ribbon element. Each
        ' branch assigns it before reading it, so no value carries over from one entry to the
        ' next.
        Dim strName As String
        ' Visits only the direct items of the top-level menu, and each one is checked against
        ' every tab of the ribbon. An empty menu skips straight to the submenu loops.
        For i As Integer = 0 To rAppMenu.Items.Count - 1
            Dim objapp As Control
            ' The item is stored in a Control variable, so every item in this menu must be a
            ' Control; a plain string or data object in Items would fail this conversion.
            objapp = rAppMenu.Items.Item(i)
            ' A blank Uid short-circuits before CInt and falls through to the show branch.
            ' Otherwise CInt parses the text as a number, so Uid "7" matches a list that holds the
            ' Integer 7, and a non-numeric Uid throws InvalidCastException. The boxed Integer is
            ' compared with Equals, so the list must hold Integer values: a Long 7 or the string
            ' "7" in pstrid never matches.
            If Not String.IsNullOrWhiteSpace(objapp.Uid) AndAlso pstrid.Contains(CInt(objapp.Uid)) Then
                ' Collapsed rather than Hidden, so the entry takes no layout space and the entries
                ' after it close up.
                objapp.Visibility = System.Windows.Visibility.Collapsed
                ' Replace swaps every occurrence and is case-sensitive. For example, "mntReports"
                ' becomes "tabReports", but "MntReports" stays as it is and can only match a tab
                ' with that same text once case is ignored.
                strName = objapp.Name.Replace("mnt", "tab")
                For j As Integer = 0 To MyRibbon.Items.Count - 1
                    Dim objTab As Control
                    objTab = MyRibbon.Items(j)
                    ' Both names are compared after ToUpper, so "tabReports" also finds a tab
                    ' named "TABREPORTS". The submenu loops below compare their names exactly
                    ' instead.
                    If objTab.Name.ToUpper = strName.ToUpper Then
                        ' The tab is collapsed together with its menu entry, so the menu and the
                        ' ribbon end in the same state for that id.
                        objTab.Visibility = System.Windows.Visibility.Collapsed
                        ' Stops at the first matching tab, so if two tabs share a name only the
                        ' earlier one changes.
                        Exit For
                    End If
                Next
            Else
                ' Uses the same mapping as the collapse branch. Both branches must derive the name
                ' the same way, or a tab collapsed on one call would not be shown again on a later
                ' call.
                strName = objapp.Name.Replace("mnt", "tab")
                ' Entries with a blank Uid always reach this branch, so this method can never hide
                ' them.
                objapp.Visibility = System.Windows.Visibility.Visible
                ' A blank Name gives a blank strName, so no tab is searched for it; the entry
                ' itself is still shown, as in the submenu loops.
                If Not String.IsNullOrEmpty(strName.Trim) Then
                    ' Mirrors the collapse search, with the same case-insensitive match and the
                    ' same first-match exit.
                    For j = 0 To MyRibbon.Items.Count - 1
                        Dim objTab As Control
                        objTab = MyRibbon.Items(j)
                        If objTab.Name.ToUpper = strName.ToUpper Then
                            objTab.Visibility = System.Windows.Visibility.Visible
                            Exit For
                        End If
                    Next
                End If

            End If
        Next i


        'File
        For i As Integer = 0 To mntFile.Items.Count - 1
            ' File submenu: each child pairs with an item in rgFile whose Name is the child's Name
            ' with "mnt" replaced by "rmi", so a child named mntFileExport would pair with
            ' rmiFileExport. Only direct children are visited. The submenu loops run even when the
            ' parent entry or tab above was collapsed, so ribbon items follow their own ids and
            ' not their parent's state.
            Dim objFile As Control
            objFile = mntFile.Items.Item(i)
            ' Uses the same Uid rule as the top level. A non-numeric Uid throws at this point,
            ' which leaves the loops already run applied and every later loop untouched.
            If Not String.IsNullOrWhiteSpace(objFile.Uid) AndAlso pstrid.Contains(CInt(objFile.Uid)) Then
                objFile.Visibility = System.Windows.Visibility.Collapsed
                ' The prefix becomes "rmi" rather than "tab" because submenu children pair with
                ' items inside a ribbon group, not with tabs.
                strName = objFile.Name.Replace("mnt", "rmi")
                For j As Integer = 0 To rgFile.Items.Count - 1
                    Dim objgroup As Control
                    objgroup = rgFile.Items(j)
                    ' The comparison is exact and case-sensitive under the default binary string
                    ' comparison, so "rmiFileExport" does not match "RMIFileExport". In this
                    ' branch, a child with an empty Name gives an empty strName and is compared
                    ' with group items whose Name is also empty.
                    If objgroup.Name = strName Then
                        objgroup.Visibility = System.Windows.Visibility.Collapsed
                        Exit For
                    End If
                Next
            Else
                ' Showing every unmatched child is what restores an item after its id is removed
                ' from a later list.
                objFile.Visibility = System.Windows.Visibility.Visible
                strName = objFile.Name.Replace("mnt", "rmi")
                For j As Integer = 0 To rgFile.Items.Count - 1
                    Dim objgroup As Control
                    objgroup = rgFile.Items(j)
                    ' The blank-name check keeps a nameless child from showing a group item whose
                    ' Name is also empty. The child itself is still shown.
                    If strName <> "" AndAlso objgroup.Name = strName Then
                        objgroup.Visibility = System.Windows.Visibility.Visible
                        Exit For
                    End If
                Next
            End If
        Next i
        'File_AddScripContract
        For i As Integer = 0 To mntFileAddScripContract.Items.Count - 1
            ' File_AddScripContract submenu: its children pair with items in the same rgFile group
            ' as the File submenu. The search stops at the first rgFile item with the derived
            ' name.
            Dim objFileAddScripContract As Control
            objFileAddScripContract = mntFileAddScripContract.Items.Item(i)
            If Not String.IsNullOrWhiteSpace(objFileAddScripContract.Uid) AndAlso pstrid.Contains(CInt(objFileAddScripContract.Uid)) Then
                objFileAddScripContract.Visibility = System.Windows.Visibility.Collapsed
                strName = objFileAddScripContract.Name.Replace("mnt", "rmi")
                For j As Integer = 0 To rgFile.Items.Count - 1
                    Dim objgroup As Control
                    objgroup = rgFile.Items(j)
                    If objgroup.Name = strName Then
                        objgroup.Visibility = System.Windows.Visibility.Collapsed
                        Exit For
                    End If
                Next
            Else
                objFileAddScripContract.Visibility = System.Windows.Visibility.Visible
                strName = objFileAddScripContract.Name.Replace("mnt", "rmi")
                For j As Integer = 0 To rgFile.Items.Count - 1
                    Dim objgroup As Control
                    objgroup = rgFile.Items(j)
                    If strName <> "" AndAlso objgroup.Name = strName Then
                        objgroup.Visibility = System.Windows.Visibility.Visible
                        Exit For
                    End If
                Next
            End If
        Next
        'File_Order
        For i As Integer = 0 To mntFileOrder.Items.Count - 1
            ' File_Order submenu, also mapped into rgFile. Each loop sets visibility on its own,
            ' so when two menu entries map to one ribbon item, the later loop decides. For
            ' example, a File child with Uid 5 and a File_Order child with Uid 9 that both map to
            ' one item: the list {5} collapses the item in the File loop, and this loop then shows
            ' it again.
            Dim objFileOrder As Control
            objFileOrder = mntFileOrder.Items.Item(i)
            If Not String.IsNullOrWhiteSpace(objFileOrder.Uid) AndAlso pstrid.Contains(CInt(objFileOrder.Uid)) Then
                objFileOrder.Visibility = System.Windows.Visibility.Collapsed
                strName = objFileOrder.Name.Replace("mnt", "rmi")
                For j As Integer = 0 To rgFile.Items.Count - 1
                    Dim objgroup As Control
                    objgroup = rgFile.Items(j)
                    If objgroup.Name = strName Then
                        objgroup.Visibility = System.Windows.Visibility.Collapsed
                        Exit For
                    End If
                Next
            Else
                ' The show branch still searches rgFile, so it can undo a collapse made by an
                ' earlier loop for the same item name.
                objFileOrder.Visibility = System.Windows.Visibility.Visible
                strName = objFileOrder.Name.Replace("mnt", "rmi")
                For j As Integer = 0 To rgFile.Items.Count - 1
                    Dim objgroup As Control
                    objgroup = rgFile.Items(j)
                    If strName <> "" AndAlso objgroup.Name = strName Then
                        objgroup.Visibility = System.Windows.Visibility.Visible
                        Exit For
                    End If
                Next
            End If
        Next
        'View
        For i As Integer = 0 To mntView.Items.Count - 1
            ' View submenu: its children pair with items in rgView, a group that the next four
            ' submenus also search.
            Dim objView As Control
            objView = mntView.Items.Item(i)
            If Not String.IsNullOrWhiteSpace(objView.Uid) AndAlso pstrid.Contains(CInt(objView.Uid)) Then
                objView.Visibility = System.Windows.Visibility.Collapsed
                strName = objView.Name.Replace("mnt", "rmi")
                For j As Integer = 0 To rgView.Items.Count - 1
                    Dim objgroup As Control
                    objgroup = rgView.Items(j)
                    If objgroup.Name = strName Then
                        objgroup.Visibility = System.Windows.Visibility.Collapsed
                        Exit For
                    End If
                Next
            Else
                ' A child whose derived name matches no item in rgView changes only itself; the
                ' loop finishes without a match and nothing else happens.
                objView.Visibility = System.Windows.Visibility.Visible
                strName = objView.Name.Replace("mnt", "rmi")
                For j As Integer = 0 To rgView.Items.Count - 1
                    Dim objgroup As Control
                    objgroup = rgView.Items(j)
                    If strName <> "" AndAlso objgroup.Name = strName Then
                        objgroup.Visibility = System.Windows.Visibility.Visible
                        Exit For
                    End If
                Next
            End If
        Next
        'View_AuctionDetails
        For i As Integer = 0 To mntViewAuctionDetails.Items.Count - 1
            ' View_AuctionDetails submenu, mapped into rgView in the same way as the View submenu.
            Dim objViewAuctionDetails As Control
            objViewAuctionDetails = mntViewAuctionDetails.Items.Item(i)
            If Not String.IsNullOrWhiteSpace(objViewAuctionDetails.Uid) AndAlso pstrid.Contains(CInt(objViewAuctionDetails.Uid)) Then
                objViewAuctionDetails.Visibility = System.Windows.Visibility.Collapsed
                strName = objViewAuctionDetails.Name.Replace("mnt", "rmi")
                For j As Integer = 0 To rgView.Items.Count - 1
                    Dim objgroup As Control
                    objgroup = rgView.Items(j)
                    If objgroup.Name = strName Then
                        objgroup.Visibility = System.Windows.Visibility.Collapsed
                        Exit For
                    End If
                Next
            Else
                ' This branch and the collapse branch above must keep the same name mapping, so
                ' that a later call can show what an earlier call collapsed.
                objViewAuctionDetails.Visibility = System.Windows.Visibility.Visible
                strName = objViewAuctionDetails.Name.Replace("mnt", "rmi")
                For j As Integer = 0 To rgView.Items.Count - 1
                    Dim objgroup As Control
                    objgroup = rgView.Items(j)
                    If strName <> "" AndAlso objgroup.Name = strName Then
                        objgroup.Visibility = System.Windows.Visibility.Visible
                        Exit For
                    End If
                Next
            End If
        Next
        'View_Messagelog
        For i As Integer = 0 To mntViewMessagelog.Items.Count - 1
            ' View_Messagelog submenu, also mapped into rgView.
            Dim objViewMessagelog As Control
            objViewMessagelog = mntViewMessagelog.Items.Item(i)
            If Not String.IsNullOrWhiteSpace(objViewMessagelog.Uid) AndAlso pstrid.Contains(CInt(objViewMessagelog.Uid)) Then
                objViewMessagelog.Visibility = System.Windows.Visibility.Collapsed
                strName = objViewMessagelog.Name.Replace("mnt", "rmi")
                For j As Integer = 0 To rgView.Items.Count - 1
                    Dim objgroup As Control
                    objgroup = rgView.Items(j)
                    If objgroup.Name = strName Then
                        objgroup.Visibility = System.Windows.Visibility.Collapsed
                        Exit For
                    End If
                Next
            Else
                ' The child is shown before the group search, so the child is visible even when no
                ' matching group item exists.
                objViewMessagelog.Visibility = System.Windows.Visibility.Visible
                strName = objViewMessagelog.Name.Replace("mnt", "rmi")
                For j As Integer = 0 To rgView.Items.Count - 1
                    Dim objgroup As Control
                    objgroup = rgView.Items(j)
                    If strName <> "" AndAlso objgroup.Name = strName Then
                        objgroup.Visibility = System.Windows.Visibility.Visible
                        Exit For
                    End If
                Next
            End If
        Next
        'MarketEye
        For i As Integer = 0 To mntMarketEye.Items.Count - 1
            ' MarketEye submenu: also searched in rgView, not in a group of its own.
            Dim objViewMarketEye As Control
            objViewMarketEye = mntMarketEye.Items.Item(i)
            If Not String.IsNullOrWhiteSpace(objViewMarketEye.Uid) AndAlso pstrid.Contains(CInt(objViewMarketEye.Uid)) Then
                objViewMarketEye.Visibility = System.Windows.Visibility.Collapsed
                strName = objViewMarketEye.Name.Replace("mnt", "rmi")
                For j As Integer = 0 To rgView.Items.Count - 1
                    Dim objgroup As Control
                    objgroup = rgView.Items(j)
                    If objgroup.Name = strName Then
                        objgroup.Visibility = System.Windows.Visibility.Collapsed
                        Exit For
                    End If
                Next
            Else
                ' Shown whenever its Uid is blank or its id is missing from the list.
                objViewMarketEye.Visibility = System.Windows.Visibility.Visible
                strName = objViewMarketEye.Name.Replace("mnt", "rmi")
                For j As Integer = 0 To rgView.Items.Count - 1
                    Dim objgroup As Control
                    objgroup = rgView.Items(j)
                    If strName <> "" AndAlso objgroup.Name = strName Then
                        objgroup.Visibility = System.Windows.Visibility.Visible
                        Exit For
                    End If
                Next
            End If
        Next
        'View_WareHouseDetails
        For i As Integer = 0 To mntViewWareHouseDetails.Items.Count - 1
            ' View_WareHouseDetails submenu, the last of the loops that search rgView. Among loops
            ' that map to the same rgView item, this loop's result is the one that stays.
            Dim objViewWareHouseDetails As Control
            objViewWareHouseDetails = mntViewWareHouseDetails.Items.Item(i)
            If Not String.IsNullOrWhiteSpace(objViewWareHouseDetails.Uid) AndAlso pstrid.Contains(CInt(objViewWareHouseDetails.Uid)) Then
                objViewWareHouseDetails.Visibility = System.Windows.Visibility.Collapsed
                strName = objViewWareHouseDetails.Name.Replace("mnt", "rmi")
                For j As Integer = 0 To rgView.Items.Count - 1
                    Dim objgroup As Control
                    objgroup = rgView.Items(j)
                    If objgroup.Name = strName Then
                        objgroup.Visibility = System.Windows.Visibility.Collapsed
                        Exit For
                    End If
                Next
            Else
                ' As in the other submenus, an empty derived name is excluded only from this show
                ' search.
                objViewWareHouseDetails.Visibility = System.Windows.Visibility.Visible
                strName = objViewWareHouseDetails.Name.Replace("mnt", "rmi")
                For j As Integer = 0 To rgView.Items.Count - 1
                    Dim objgroup As Control
                    objgroup = rgView.Items(j)
                    If strName <> "" AndAlso objgroup.Name = strName Then
                        objgroup.Visibility = System.Windows.Visibility.Visible
                        Exit For
                    End If
                Next
            End If
        Next
        'Ats
        For i As Integer = 0 To mntATS.Items.Count - 1
            ' ATS submenu: the only submenu mapped into rgAts, so no other loop can override its
            ' group items.
            Dim objATS As Control
            objATS = mntATS.Items.Item(i)
            If Not String.IsNullOrWhiteSpace(objATS.Uid) AndAlso pstrid.Contains(CInt(objATS.Uid)) Then
                objATS.Visibility = System.Windows.Visibility.Collapsed
                strName = objATS.Name.Replace("mnt", "rmi")
                For j As Integer = 0 To rgAts.Items.Count - 1
                    Dim objgroup As Control
                    objgroup = rgAts.Items(j)
                    If objgroup.Name = strName Then
                        objgroup.Visibility = System.Windows.Visibility.Collapsed
                        Exit For
                    End If
                Next
            Else
                ' Showing here relies on the same "mnt" to "rmi" swap as the collapse branch
                ' above.
                objATS.Visibility = System.Windows.Visibility.Visible
                strName = objATS.Name.Replace("mnt", "rmi")
                For j As Integer = 0 To rgAts.Items.Count - 1
                    Dim objgroup As Control
                    objgroup = rgAts.Items(j)
                    If strName <> "" AndAlso objgroup.Name = strName Then
                        objgroup.Visibility = System.Windows.Visibility.Visible
                        Exit For
                    End If
                Next
            End If
        Next

        'Employee
        For i As Integer = 0 To mntEmployee.Items.Count - 1
            ' Employee submenu: the only submenu mapped into rgEmployee.
            Dim objEmployee As Control
            objEmployee = mntEmployee.Items.Item(i)
            If Not String.IsNullOrWhiteSpace(objEmployee.Uid) AndAlso pstrid.Contains(CInt(objEmployee.Uid)) Then
                objEmployee.Visibility = System.Windows.Visibility.Collapsed
                strName = objEmployee.Name.Replace("mnt", "rmi")
                For j As Integer = 0 To rgEmployee.Items.Count - 1
                    Dim objgroup As Control
                    objgroup = rgEmployee.Items(j)
                    If objgroup.Name = strName Then
                        objgroup.Visibility = System.Windows.Visibility.Collapsed
                        Exit For
                    End If
                Next
            Else
                ' The same show path as the other submenus, with the exact-case name comparison.
                objEmployee.Visibility = System.Windows.Visibility.Visible
                strName = objEmployee.Name.Replace("mnt", "rmi")
                For j As Integer = 0 To rgEmployee.Items.Count - 1
                    Dim objgroup As Control
                    objgroup = rgEmployee.Items(j)
                    If strName <> "" AndAlso objgroup.Name = strName Then
                        objgroup.Visibility = System.Windows.Visibility.Visible
                        Exit For
                    End If
                Next
            End If
        Next

        'Admin
        For i As Integer = 0 To mntAdmin.Items.Count - 1
            ' Admin submenu: its children pair with items in rgAdmin, a group that the
            ' Surveillance and DownloadReports submenus also search.
            Dim objAdmin As Control
            objAdmin = mntAdmin.Items.Item(i)
            If Not String.IsNullOrWhiteSpace(objAdmin.Uid) AndAlso pstrid.Contains(CInt(objAdmin.Uid)) Then
                objAdmin.Visibility = System.Windows.Visibility.Collapsed
                strName = objAdmin.Name.Replace("mnt", "rmi")
                For j As Integer = 0 To rgAdmin.Items.Count - 1
                    Dim objgroup As Control
                    objgroup = rgAdmin.Items(j)
                    If objgroup.Name = strName Then
                        objgroup.Visibility = System.Windows.Visibility.Collapsed
                        Exit For
                    End If
                Next
            Else
                ' A later Admin submenu loop that maps to the same rgAdmin item can still override
                ' what this branch sets.
                objAdmin.Visibility = System.Windows.Visibility.Visible
                strName = objAdmin.Name.Replace("mnt", "rmi")
                For j As Integer = 0 To rgAdmin.Items.Count - 1
                    Dim objgroup As Control
                    objgroup = rgAdmin.Items(j)
                    If strName <> "" AndAlso objgroup.Name = strName Then
                        objgroup.Visibility = System.Windows.Visibility.Visible
                        Exit For
                    End If
                Next
            End If
        Next

        'Admin_Surveillance
        For i As Integer = 0 To mntAdminSurveillance.Items.Count - 1
            ' Admin_Surveillance submenu, mapped into rgAdmin.
            Dim objAdminSurveillance As Control
            objAdminSurveillance = mntAdminSurveillance.Items.Item(i)
            If Not String.IsNullOrWhiteSpace(objAdminSurveillance.Uid) AndAlso pstrid.Contains(CInt(objAdminSurveillance.Uid)) Then
                objAdminSurveillance.Visibility = System.Windows.Visibility.Collapsed
                strName = objAdminSurveillance.Name.Replace("mnt", "rmi")
                For j As Integer = 0 To rgAdmin.Items.Count - 1
                    Dim objgroup As Control
                    objgroup = rgAdmin.Items(j)
                    If objgroup.Name = strName Then
                        objgroup.Visibility = System.Windows.Visibility.Collapsed
                        Exit For
                    End If
                Next
            Else
                ' Shown when its Uid is blank or not in the list, together with the rgAdmin item
                ' that has the derived name, if one exists.
                objAdminSurveillance.Visibility = System.Windows.Visibility.Visible
                strName = objAdminSurveillance.Name.Replace("mnt", "rmi")
                For j As Integer = 0 To rgAdmin.Items.Count - 1
                    Dim objgroup As Control
                    objgroup = rgAdmin.Items(j)
                    If strName <> "" AndAlso objgroup.Name = strName Then
                        objgroup.Visibility = System.Windows.Visibility.Visible
                        Exit For
                    End If
                Next
            End If
        Next
        'Admin_DownloadReports
        For i As Integer = 0 To mntAdminDownloadReports.Items.Count - 1
            ' Admin_DownloadReports submenu, the last loop that searches rgAdmin, so its result
            ' stays for any item name it shares with the earlier Admin loops.
            Dim objAdminDownloadReports As Control
            objAdminDownloadReports = mntAdminDownloadReports.Items.Item(i)
            If Not String.IsNullOrWhiteSpace(objAdminDownloadReports.Uid) AndAlso pstrid.Contains(CInt(objAdminDownloadReports.Uid)) Then
                objAdminDownloadReports.Visibility = System.Windows.Visibility.Collapsed
                strName = objAdminDownloadReports.Name.Replace("mnt", "rmi")
                For j As Integer = 0 To rgAdmin.Items.Count - 1
                    Dim objgroup As Control
                    objgroup = rgAdmin.Items(j)
                    If objgroup.Name = strName Then
                        objgroup.Visibility = System.Windows.Visibility.Collapsed
                        Exit For
                    End If
                Next
            Else
                ' The same show path as the earlier Admin loops.
                objAdminDownloadReports.Visibility = System.Windows.Visibility.Visible
                strName = objAdminDownloadReports.Name.Replace("mnt", "rmi")
                For j As Integer = 0 To rgAdmin.Items.Count - 1
                    Dim objgroup As Control
                    objgroup = rgAdmin.Items(j)
                    If strName <> "" AndAlso objgroup.Name = strName Then
                        objgroup.Visibility = System.Windows.Visibility.Visible
                        Exit For
                    End If
                Next
            End If
        Next
        'tools
        For i As Integer = 0 To mntTools.Items.Count - 1
            ' Tools submenu: its children pair with items in rgTools, a group that the
            ' ChangePassword and Download submenus also search.
            Dim objtools As Control
            objtools = mntTools.Items.Item(i)
            If Not String.IsNullOrWhiteSpace(objtools.Uid) AndAlso pstrid.Contains(CInt(objtools.Uid)) Then
                objtools.Visibility = System.Windows.Visibility.Collapsed
                strName = objtools.Name.Replace("mnt", "rmi")
                For j As Integer = 0 To rgTools.Items.Count - 1
                    Dim objgroup As Control
                    objgroup = rgTools.Items(j)
                    If objgroup.Name = strName Then
                        objgroup.Visibility = System.Windows.Visibility.Collapsed
                        Exit For
                    End If
                Next
            Else
                ' Shown together with its rgTools item unless the derived name is empty.
                objtools.Visibility = System.Windows.Visibility.Visible
                strName = objtools.Name.Replace("mnt", "rmi")
                For j As Integer = 0 To rgTools.Items.Count - 1
                    Dim objgroup As Control
                    objgroup = rgTools.Items(j)
                    If strName <> "" AndAlso objgroup.Name = strName Then
                        objgroup.Visibility = System.Windows.Visibility.Visible
                        Exit For
                    End If
                Next
            End If
        Next
        'Tools_ChangePassword
        For i As Integer = 0 To mntToolsChangePassword.Items.Count - 1
            ' Tools_ChangePassword submenu, mapped into rgTools.
            Dim objtoolsChangePassword As Control
            objtoolsChangePassword = mntToolsChangePassword.Items.Item(i)
            If Not String.IsNullOrWhiteSpace(objtoolsChangePassword.Uid) AndAlso pstrid.Contains(CInt(objtoolsChangePassword.Uid)) Then
                objtoolsChangePassword.Visibility = System.Windows.Visibility.Collapsed
                strName = objtoolsChangePassword.Name.Replace("mnt", "rmi")
                For j As Integer = 0 To rgTools.Items.Count - 1
                    Dim objgroup As Control
                    objgroup = rgTools.Items(j)
                    If objgroup.Name = strName Then
                        objgroup.Visibility = System.Windows.Visibility.Collapsed
                        Exit For
                    End If
                Next
            Else
                ' A later Tools loop can still change the same rgTools item after this branch.
                objtoolsChangePassword.Visibility = System.Windows.Visibility.Visible
                strName = objtoolsChangePassword.Name.Replace("mnt", "rmi")
                For j As Integer = 0 To rgTools.Items.Count - 1
                    Dim objgroup As Control
                    objgroup = rgTools.Items(j)
                    If strName <> "" AndAlso objgroup.Name = strName Then
                        objgroup.Visibility = System.Windows.Visibility.Visible
                        Exit For
                    End If
                Next
            End If
        Next
        'Tools_Download
        For i As Integer = 0 To mntToolsDownload.Items.Count - 1
            ' Tools_Download submenu, the last loop that searches rgTools, so its result stays for
            ' any item name it shares with the earlier Tools loops.
            Dim objToolsDownload As Control
            objToolsDownload = mntToolsDownload.Items.Item(i)
            If Not String.IsNullOrWhiteSpace(objToolsDownload.Uid) AndAlso pstrid.Contains(CInt(objToolsDownload.Uid)) Then
                objToolsDownload.Visibility = System.Windows.Visibility.Collapsed
                strName = objToolsDownload.Name.Replace("mnt", "rmi")
                For j As Integer = 0 To rgTools.Items.Count - 1
                    Dim objgroup As Control
                    objgroup = rgTools.Items(j)
                    If objgroup.Name = strName Then
                        objgroup.Visibility = System.Windows.Visibility.Collapsed
                        Exit For
                    End If
                Next
            Else
                ' The same show path as the other Tools loops.
                objToolsDownload.Visibility = System.Windows.Visibility.Visible
                strName = objToolsDownload.Name.Replace("mnt", "rmi")
                For j As Integer = 0 To rgTools.Items.Count - 1
                    Dim objgroup As Control
                    objgroup = rgTools.Items(j)
                    If strName <> "" AndAlso objgroup.Name = strName Then
                        objgroup.Visibility = System.Windows.Visibility.Visible
                        Exit For
                    End If
                Next
            End If
        Next
        'usefull links
        For i As Integer = 0 To Me.mntUsefulLinks.Items.Count - 1
            ' Useful links submenu: only the menu entries change here, because no ribbon
            ' counterpart is searched. A collapsed link is shown again as soon as its id leaves
            ' the list.
            Dim objuseLink As Control
            objuseLink = mntUsefulLinks.Items.Item(i)
            ' A non-numeric Uid still throws here, and because this is the last loop, every
            ' earlier change has already been applied by then.
            If Not String.IsNullOrWhiteSpace(objuseLink.Uid) AndAlso pstrid.Contains(CInt(objuseLink.Uid)) Then
                objuseLink.Visibility = System.Windows.Visibility.Collapsed
            Else
                ' Links with a blank Uid always stay visible, as in every other loop.
                objuseLink.Visibility = System.Windows.Visibility.Visible
            End If
        Next
    End Sub

End Class
