' Reads a user's comma-separated list of menu item names from QuickMenus.txt and turns each entry
' into a shortcut in a ribbon group. For each entry a keyword picks one application-menu section.
' That section's visible items and split-item children are then scanned for the name, and a new
' RibbonMenuItem is built carrying the source's shortened header, its image and its command.
' Entries containing QuickAccess, and every UseFull match, go to rgQuickAccess; other entries go
' to the section's own group. The method depends on state held elsewhere in the partial class
' (pstrPath, mintHeaderlength, ContexMenuRemove and the mnt menus and rg groups), stores the user
' in struser, and must run on the control's UI thread because it creates and adds WPF elements.
Imports Microsoft.Windows.Controls.Ribbon


Imports System.IO
Imports Microsoft.Win32
Imports System.Data.SqlClient
Imports System.Windows.Threading
Imports Constants

Partial Public Class UserControl1
    Inherits System.Windows.Controls.UserControl

    ''' <summary>
    ''' Builds shortcut items from the comma-separated list in QuickMenus.txt for pstruser. Each
    ''' entry names a menu item. The item is copied into its section's ribbon group, or into
    ''' rgQuickAccess when the entry contains "QuickAccess". Groups are only appended to, so a
    ''' repeated call or a duplicated entry adds another shortcut beside the existing one.
    ''' </summary>
    Public Sub AddtoQuickAcessandToolBarMenu(ByVal pstruser As String)
        ' Any exception ends the whole method at that point, including a failed file read or a
        ' failed cast below. Later entries are then not processed and the quick-access tab is not
        ' selected.
        Try

            ' Filled by the comma split further down. It never has zero elements, because
            ' splitting a string with no commas still yields one element holding the whole text.
            Dim strQuickAccessMenu() As String
            ' Starts empty so the Trim test below works when neither file exists.
            Dim strQuickMenus As String = String.Empty
            ' Assigned before any early exit, so the field holds the user even when no list is
            ' found.
            struser = pstruser
            ' The per-user copy takes precedence over the shared default at
            ' pstrPath\QuickMenus.txt. If neither file exists, strQuickMenus stays empty and the
            ' method returns below.
            If File.Exists(pstrPath & "\" & pstruser & "\" & "QuickMenus.txt") = True Then
                Dim filloc As New StreamReader(pstrPath & "\" & pstruser & "\" & "QuickMenus.txt")

                ' Only commas separate entries, so a list written one name per line is a single
                ' entry. For example "mntFileA\r\nmntFileB" stays one entry whose Trim keeps the
                ' inner line break, and it matches no item.
                strQuickMenus = filloc.ReadToEnd()
                ' Closing here releases the file before any ribbon work begins, so the file is not
                ' held open during the long scan below.
                filloc.Close()
            ElseIf File.Exists(pstrPath & "\" & "QuickMenus.txt") = True Then
                ' On first use the shared default is copied into the user's folder, so later reads
                ' come from the user's own copy. File.Copy does not create folders, so
                ' pstrPath\pstruser must already exist. The target cannot already exist here,
                ' because the first branch would have been taken.
                File.Copy(pstrPath & "\" & "QuickMenus.txt", pstrPath & "\" & pstruser & "\" & "QuickMenus.txt")
                ' Reads the per-user copy just made rather than the shared file. Both hold the
                ' same text at this point.
                Dim filloc As New StreamReader(pstrPath & "\" & pstruser & "\" & "QuickMenus.txt")

                strQuickMenus = filloc.ReadToEnd()
                filloc.Close()
            End If
            ' A blank or whitespace-only list stops here, before any group is touched and without
            ' switching tabs.
            If String.IsNullOrEmpty(strQuickMenus.Trim) = True Then
                ' Example: a file holding only " \r\n " trims to empty and ends the method here.
                ' struser has already been set by then.
                Exit Sub
            End If

            ' Entries are not trimmed at this point. The Contains tests tolerate surrounding
            ' spaces and line breaks, and the name comparisons trim each entry. An empty entry,
            ' such as one from a trailing comma, matches no section keyword and is skipped. Entry
            ' order decides the order of shortcuts within each group.
            strQuickAccessMenu = strQuickMenus.Split(",")
            ' Typed Object so that Name and Command can be read without a cast. This late binding
            ' needs Option Strict Off.
            Dim RibbonItem As Object
            ' Held as Object so that its exact runtime type can be checked with GetType before any
            ' cast is made.
            Dim mainmenu As Object

            ' Reused for every shortcut. Pointing it at a new RibbonMenuItem does not affect
            ' shortcuts already added, since each one stays in its group's Items.
            Dim RibbonApplicationMenuItem As RibbonMenuItem
            ' Example: "mntFileA, mntViewBQuickAccess," splits into "mntFileA", "
            ' mntViewBQuickAccess" and "", giving three passes: the first goes to File, the second
            ' to View and the third does nothing. Keywords also match inside words, so
            ' "mntProfileX" goes to File because PROFILE contains FILE. The marker itself,
            ' "QUICKACCESS", contains no section keyword, so it never steers an entry.
            For i As Integer = 0 To strQuickAccessMenu.Length - 1
                ' The section is chosen by the first keyword found anywhere in the entry, ignoring
                ' case, tested in this order: File, View, MarketEye, VELROREN, Admin, Tools, Employee,
                ' ATS, UseFull. An entry containing two keywords goes to the earlier one. When a
                ' section's top menu is not Visible its test fails and the next keyword is tried.
                ' An entry matching no keyword is ignored.
                If strQuickAccessMenu(i).ToUpper.Contains("File".ToUpper) = True AndAlso mntFile.Visibility = Windows.Visibility.Visible Then

                    ' Only the first visible item whose name matches is copied; the Exit For
                    ' statements below end this scan.
                    For k As Integer = 0 To mntFile.Items.Count - 1
                        ' Each pass takes one element of mntFile's Items in display order. An
                        ' element that is neither a plain application menu item nor a split item,
                        ' such as a separator, costs one type check and nothing more.
                        mainmenu = mntFile.Items(k)
                        ' Exact type comparison. Items of any other type, including separators and
                        ' derived types, fall through both branches and are skipped.
                        If mainmenu.GetType Is GetType(Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem) Then
                            ' The exact-type test above has passed, so this cast to Control cannot
                            ' fail. Hidden and Collapsed items both fail the visibility test, drop
                            ' past the inner block, and the scan goes on with the next k.
                            If (CType(mainmenu, Windows.Controls.Control).Visibility = Windows.Visibility.Visible) Then
                                ' The entry is trimmed and every "QuickAccess" is removed before
                                ' comparing, so "mntAbcQuickAccess" matches the item named
                                ' "mntAbc". This Replace and the name comparison are
                                ' case-sensitive, whereas the QuickAccess test below ignores case.
                                If (CType(mainmenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Name.Trim <> strQuickAccessMenu(i).Trim.Replace("QuickAccess", "")) Then
                                    ' Moves on to the next k, so a name mismatch keeps scanning
                                    ' this section. An entry naming an item that lives in a
                                    ' different section is never found, because only one section
                                    ' is scanned per entry.
                                    Continue For

                                End If


                                ' Every "mnt" in the source name becomes "rmi", for example
                                ' "mntAbc" becomes "rmiAbc", so the shortcut's name differs from
                                ' the item it copies.
                                Dim strRibbonmnuName As String = mainmenu.Name.Replace("mnt", "rmi")

                                ' A new element is needed because a WPF element can have only one
                                ' parent, so the source item could not also sit in a ribbon group.
                                ' The source stays in its application menu.
                                RibbonApplicationMenuItem = New RibbonMenuItem
                                ' Every shortcut gets the same ContexMenuRemove context menu and
                                ' right-click handler, whichever section it came from.
                                RibbonApplicationMenuItem.ContextMenu = ContexMenuRemove
                                ' Attached to a brand-new element, so each shortcut carries
                                ' exactly one subscription. A repeated call creates new elements
                                ' with their own subscriptions and does not add handlers to old
                                ' ones.
                                AddHandler RibbonApplicationMenuItem.MouseRightButtonUp, AddressOf mntMyMarketWatch_MouseRightButtonUp
                                ' Set before the QuickAccess test, which may replace it with a
                                ' suffixed form. No check is made for an existing element with the
                                ' same name, so a repeated entry yields shortcuts that share a
                                ' name.
                                RibbonApplicationMenuItem.Name = strRibbonmnuName
                                ' PadRight guarantees at least mintHeaderlength characters, so
                                ' Substring cannot run past the end of a short header.
                                ' Underscores, which WPF uses to mark access keys, are removed
                                ' after cutting, so the result can be shorter than the limit.
                                ' Example with mintHeaderlength = 10: "_Open File Dialog" is cut
                                ' to "_Open File", trimmed, and becomes "Open File". Header must
                                ' not be Nothing, or ToString throws.
                                RibbonApplicationMenuItem.Header = CStr((CType(mainmenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header.ToString.PadRight(mintHeaderlength).Substring(0, mintHeaderlength).Trim.Replace("_", "")))
                                ' The shortcut shows the same image as its source item. A source
                                ' with no image gives a shortcut with no image.
                                RibbonApplicationMenuItem.ImageSource = CType(mainmenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).ImageSource

                                ' The shortcut reuses the source item's command, so both run the
                                ' same action and are enabled by the same CanExecute result.
                                RibbonApplicationMenuItem.Command = mainmenu.Command

                                ' The suffixed name, for example "rmiAbcQuickAccess", keeps a
                                ' quick-access shortcut named apart from a section shortcut made
                                ' from the same item.
                                If strQuickAccessMenu(i).ToUpper.Contains("QuickAccess".ToUpper) = True Then

                                    ' Rebuilt from strRibbonmnuName, so the earlier name is
                                    ' replaced rather than extended: "rmiAbc" becomes
                                    ' "rmiAbcQuickAccess".
                                    RibbonApplicationMenuItem.Name = strRibbonmnuName & "QuickAccess"
                                    ' Appended at the end of rgQuickAccess.Items, so quick-access
                                    ' shortcuts appear in entry order across all sections. For
                                    ' example, a File entry listed before a View entry shows
                                    ' first.
                                    rgQuickAccess.Items.Add(RibbonApplicationMenuItem)
                                    ' Ends the scan of mntFile for this entry. The outer loop then
                                    ' moves to the next entry.
                                    Exit For
                                End If

                                ' Entries without the QuickAccess suffix land in the File
                                ' section's own group.
                                rgFile.Items.Add(RibbonApplicationMenuItem)
                                ' Reaching this line means the entry lacks the marker in every
                                ' case spelling. The Exit For stops the section scan just as in
                                ' the quick-access branch.
                                Exit For
                            End If
                        ElseIf mainmenu.GetType Is GetType(Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem) Then

                            ' Split items are never matched themselves; only their children are
                            ' searched.
                            For j = 0 To CType(mainmenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items.Count - 1
                                ' Only Collapsed stops the search. Children of a Hidden split item
                                ' are still searched and can be copied.
                                If CType(mainmenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Visibility = Windows.Visibility.Collapsed Then
                                    ' The split item's visibility does not change inside this
                                    ' loop. A Collapsed split item therefore exits on the first
                                    ' pass, and a split item with no children runs no pass at all.
                                    Exit For
                                End If

                                ' Taken as Object. A child that is not a Control at all, such as a
                                ' plain string, throws at the Control cast on the next line and
                                ' ends the method through the outer catch.
                                RibbonItem = CType(mainmenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items(j)
                                ' Children are cast to Control for the name test but to
                                ' RibbonApplicationMenuItem for the header and image. A matching
                                ' child of another control type throws, which ends the method
                                ' through the outer catch. Unlike top-level items, a child's name
                                ' is compared before its visibility.
                                If CType(RibbonItem, Windows.Controls.Control).Name.Trim = strQuickAccessMenu(i).Trim.Replace("QuickAccess", "") Then
                                    ' A child whose name matches but which is Hidden or Collapsed
                                    ' is passed over, and the next child is checked. A visible
                                    ' child with the same name further down can still be copied.
                                    If (CType(RibbonItem, Windows.Controls.Control).Visibility = Windows.Visibility.Visible) Then
                                        ' Same "mnt" to "rmi" naming as for top-level items.
                                        Dim strRibbonmnuName As String = RibbonItem.Name.Replace("mnt", "rmi")
                                        ' Built the same way as a top-level shortcut: a new
                                        ' element with the shared context menu and handler, and a
                                        ' name that may gain the QuickAccess suffix below.
                                        RibbonApplicationMenuItem = New RibbonMenuItem
                                        RibbonApplicationMenuItem.ContextMenu = ContexMenuRemove
                                        AddHandler RibbonApplicationMenuItem.MouseRightButtonUp, AddressOf mntMyMarketWatch_MouseRightButtonUp
                                        RibbonApplicationMenuItem.Name = strRibbonmnuName
                                        ' Example with mintHeaderlength = 4 and child header "Save
                                        ' As": PadRight leaves the header unchanged because it is
                                        ' already longer, Substring keeps "Save", and the result
                                        ' is "Save". A negative mintHeaderlength makes PadRight
                                        ' throw, and zero gives an empty header.
                                        RibbonApplicationMenuItem.Header = CStr(CType(RibbonItem, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header.ToString.PadRight(mintHeaderlength).Substring(0, mintHeaderlength).Trim.Replace("_", ""))
                                        ' A child's shortcut takes the child's own image. The
                                        ' split item's image is never used.
                                        RibbonApplicationMenuItem.ImageSource = CType(RibbonItem, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).ImageSource

                                        ' The cast to RibbonApplicationMenuItem on the header line
                                        ' has already succeeded, so this late-bound Command lookup
                                        ' finds a real property on the child.
                                        RibbonApplicationMenuItem.Command = RibbonItem.Command

                                        ' Tested on the raw, untrimmed entry. Spaces or line
                                        ' breaks around the text do not stop Contains from finding
                                        ' the marker inside it.
                                        If strQuickAccessMenu(i).ToUpper.Contains("QuickAccess".ToUpper) = True Then

                                            RibbonApplicationMenuItem.Name = strRibbonmnuName & "QuickAccess"
                                            rgQuickAccess.Items.Add(RibbonApplicationMenuItem)
                                            ' This Exit For leaves only the child loop. The scan
                                            ' over the section's remaining items continues, so
                                            ' another item with the same name elsewhere in the
                                            ' section is copied as well.
                                            Exit For
                                        End If
                                        ' A child entry without the marker goes to rgFile beside
                                        ' top-level File shortcuts. Nothing records which split
                                        ' item it came from.
                                        rgFile.Items.Add(RibbonApplicationMenuItem)
                                        ' If one split item holds two visible children with the
                                        ' same name, only the first is copied, because this exit
                                        ' ends that split item's child scan.
                                        Exit For
                                    End If
                                End If

                            Next

                        End If
                    Next
                ElseIf strQuickAccessMenu(i).ToUpper.Contains("View".ToUpper) = True AndAlso mntView.Visibility = Windows.Visibility.Visible Then

                    ' Same matching as the File section; entries without the QuickAccess suffix
                    ' land in rgView.
                    For k As Integer = 0 To mntView.Items.Count - 1
                        ' Reached only when the entry contains no "File" in any case and mntView
                        ' is Visible. "mntPreviewAbc" lands here because PREVIEW contains VIEW.
                        ' "mntViewFileAbc" goes to the File section instead while mntFile is
                        ' Visible, and is searched for there.
                        mainmenu = mntView.Items(k)
                        If mainmenu.GetType Is GetType(Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem) Then
                            If (CType(mainmenu, Windows.Controls.Control).Visibility = Windows.Visibility.Visible) Then
                                ' Example: entry " mntViewAbcQuickAccess\r\n" trims to
                                ' "mntViewAbcQuickAccess" and loses the marker to give
                                ' "mntViewAbc". That text is compared with each visible item's
                                ' trimmed Name.
                                If (CType(mainmenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Name.Trim <> strQuickAccessMenu(i).Trim.Replace("QuickAccess", "")) Then
                                    Continue For

                                End If


                                ' Continuing the example, the item "mntViewAbc" yields
                                ' "rmiViewAbc".
                                Dim strRibbonmnuName As String = mainmenu.Name.Replace("mnt", "rmi")

                                RibbonApplicationMenuItem = New RibbonMenuItem
                                RibbonApplicationMenuItem.ContextMenu = ContexMenuRemove
                                AddHandler RibbonApplicationMenuItem.MouseRightButtonUp, AddressOf mntMyMarketWatch_MouseRightButtonUp
                                RibbonApplicationMenuItem.Name = strRibbonmnuName
                                RibbonApplicationMenuItem.Header = CStr((CType(mainmenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header.ToString.PadRight(mintHeaderlength).Substring(0, mintHeaderlength).Trim.Replace("_", "")))
                                RibbonApplicationMenuItem.ImageSource = CType(mainmenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).ImageSource

                                RibbonApplicationMenuItem.Command = mainmenu.Command

                                ' Continuing the example, the entry carries the marker, so the
                                ' shortcut is renamed "rmiViewAbcQuickAccess" and goes to
                                ' rgQuickAccess rather than rgView.
                                If strQuickAccessMenu(i).ToUpper.Contains("QuickAccess".ToUpper) = True Then

                                    RibbonApplicationMenuItem.Name = strRibbonmnuName & "QuickAccess"
                                    rgQuickAccess.Items.Add(RibbonApplicationMenuItem)
                                    Exit For
                                End If

                                ' The same item listed once with the marker and once without
                                ' yields two shortcuts: one here in rgView and one in
                                ' rgQuickAccess.
                                rgView.Items.Add(RibbonApplicationMenuItem)
                                Exit For
                            End If
                        ElseIf mainmenu.GetType Is GetType(Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem) Then

                            ' Visual Basic evaluates the loop's upper bound once at the start.
                            ' This method never adds to a split item's Items, so the count does
                            ' not shift during the scan.
                            For j = 0 To CType(mainmenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items.Count - 1
                                If CType(mainmenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Visibility = Windows.Visibility.Collapsed Then
                                    Exit For
                                End If

                                RibbonItem = CType(mainmenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items(j)
                                ' Children get the same trimmed, case-sensitive comparison as
                                ' top-level items. A child named "mntViewAbc " with a trailing
                                ' space still matches the entry "mntViewAbc".
                                If CType(RibbonItem, Windows.Controls.Control).Name.Trim = strQuickAccessMenu(i).Trim.Replace("QuickAccess", "") Then
                                    If (CType(RibbonItem, Windows.Controls.Control).Visibility = Windows.Visibility.Visible) Then
                                        Dim strRibbonmnuName As String = RibbonItem.Name.Replace("mnt", "rmi")
                                        RibbonApplicationMenuItem = New RibbonMenuItem
                                        RibbonApplicationMenuItem.ContextMenu = ContexMenuRemove
                                        AddHandler RibbonApplicationMenuItem.MouseRightButtonUp, AddressOf mntMyMarketWatch_MouseRightButtonUp
                                        RibbonApplicationMenuItem.Name = strRibbonmnuName
                                        RibbonApplicationMenuItem.Header = CStr(CType(RibbonItem, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header.ToString.PadRight(mintHeaderlength).Substring(0, mintHeaderlength).Trim.Replace("_", ""))
                                        RibbonApplicationMenuItem.ImageSource = CType(RibbonItem, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).ImageSource

                                        RibbonApplicationMenuItem.Command = RibbonItem.Command

                                        If strQuickAccessMenu(i).ToUpper.Contains("QuickAccess".ToUpper) = True Then

                                            RibbonApplicationMenuItem.Name = strRibbonmnuName & "QuickAccess"
                                            rgQuickAccess.Items.Add(RibbonApplicationMenuItem)
                                            Exit For
                                        End If
                                        ' Unmarked child entries end up in rgView, in the order
                                        ' their entries appear in the list.
                                        rgView.Items.Add(RibbonApplicationMenuItem)
                                        Exit For
                                    End If
                                End If

                            Next

                        End If
                    Next


                ElseIf strQuickAccessMenu(i).ToUpper.Contains("MarketEye".ToUpper) = True AndAlso mntMarketEye.Visibility = Windows.Visibility.Visible Then

                    ' Same matching as the File section; entries without the QuickAccess suffix
                    ' land in rgMarketEye.
                    For k As Integer = 0 To mntMarketEye.Items.Count - 1
                        ' Only entries that mention neither File nor View get here.
                        ' "mntMarketEyeView" is routed to the View section and produces a shortcut
                        ' only if mntView has an item with that exact name.
                        mainmenu = mntMarketEye.Items(k)
                        If mainmenu.GetType Is GetType(Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem) Then
                            If (CType(mainmenu, Windows.Controls.Control).Visibility = Windows.Visibility.Visible) Then
                                ' The marker is removed wherever it appears, not only at the end.
                                ' "mntMarketEyeQuickAccessAbc" becomes "mntMarketEyeAbc", and the
                                ' entry still counts as a quick-access entry.
                                If (CType(mainmenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Name.Trim <> strQuickAccessMenu(i).Trim.Replace("QuickAccess", "")) Then
                                    Continue For

                                End If


                                Dim strRibbonmnuName As String = mainmenu.Name.Replace("mnt", "rmi")

                                RibbonApplicationMenuItem = New RibbonMenuItem
                                RibbonApplicationMenuItem.ContextMenu = ContexMenuRemove
                                AddHandler RibbonApplicationMenuItem.MouseRightButtonUp, AddressOf mntMyMarketWatch_MouseRightButtonUp
                                RibbonApplicationMenuItem.Name = strRibbonmnuName
                                ' Example with mintHeaderlength = 12: "Watch" is padded with seven
                                ' spaces, Substring keeps all twelve characters, and Trim returns
                                ' "Watch". Short headers therefore come through whole.
                                RibbonApplicationMenuItem.Header = CStr((CType(mainmenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header.ToString.PadRight(mintHeaderlength).Substring(0, mintHeaderlength).Trim.Replace("_", "")))
                                RibbonApplicationMenuItem.ImageSource = CType(mainmenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).ImageSource

                                RibbonApplicationMenuItem.Command = mainmenu.Command

                                ' Case mismatch traced: "mntMarketEyeAbcquickaccess" passes this
                                ' test, but the Replace above removed nothing. It reaches here
                                ' only if an item has that exact name, and the shortcut is then
                                ' named "rmiMarketEyeAbcquickaccessQuickAccess".
                                If strQuickAccessMenu(i).ToUpper.Contains("QuickAccess".ToUpper) = True Then

                                    RibbonApplicationMenuItem.Name = strRibbonmnuName & "QuickAccess"
                                    rgQuickAccess.Items.Add(RibbonApplicationMenuItem)
                                    Exit For
                                End If

                                ' Unmarked MarketEye entries end up in rgMarketEye, after any
                                ' shortcuts already there.
                                rgMarketEye.Items.Add(RibbonApplicationMenuItem)
                                Exit For
                            End If
                        ElseIf mainmenu.GetType Is GetType(Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem) Then

                            For j = 0 To CType(mainmenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items.Count - 1
                                If CType(mainmenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Visibility = Windows.Visibility.Collapsed Then
                                    Exit For
                                End If

                                RibbonItem = CType(mainmenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items(j)
                                If CType(RibbonItem, Windows.Controls.Control).Name.Trim = strQuickAccessMenu(i).Trim.Replace("QuickAccess", "") Then
                                    If (CType(RibbonItem, Windows.Controls.Control).Visibility = Windows.Visibility.Visible) Then
                                        Dim strRibbonmnuName As String = RibbonItem.Name.Replace("mnt", "rmi")
                                        RibbonApplicationMenuItem = New RibbonMenuItem
                                        RibbonApplicationMenuItem.ContextMenu = ContexMenuRemove
                                        AddHandler RibbonApplicationMenuItem.MouseRightButtonUp, AddressOf mntMyMarketWatch_MouseRightButtonUp
                                        RibbonApplicationMenuItem.Name = strRibbonmnuName
                                        RibbonApplicationMenuItem.Header = CStr(CType(RibbonItem, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header.ToString.PadRight(mintHeaderlength).Substring(0, mintHeaderlength).Trim.Replace("_", ""))
                                        RibbonApplicationMenuItem.ImageSource = CType(RibbonItem, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).ImageSource

                                        RibbonApplicationMenuItem.Command = RibbonItem.Command

                                        If strQuickAccessMenu(i).ToUpper.Contains("QuickAccess".ToUpper) = True Then

                                            RibbonApplicationMenuItem.Name = strRibbonmnuName & "QuickAccess"
                                            rgQuickAccess.Items.Add(RibbonApplicationMenuItem)
                                            Exit For
                                        End If
                                        rgMarketEye.Items.Add(RibbonApplicationMenuItem)
                                        Exit For
                                    End If
                                End If

                            Next

                        End If
                    Next


                ElseIf strQuickAccessMenu(i).ToUpper.Contains("VELROREN".ToUpper) = True AndAlso mntVELROREN.Visibility = Windows.Visibility.Visible Then

                    ' Same matching as the File section; entries without the QuickAccess suffix
                    ' land in rgVELROREN.
                    For K = 0 To mntVELROREN.Items.Count - 1
                        ' The outer parentheses only group the expression. The element read is the
                        ' same one Items(K) returns.
                        mainmenu = (mntVELROREN.Items(K))

                        If mainmenu.GetType Is GetType(Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem) Then
                            If (CType(mainmenu, Windows.Controls.Control).Visibility = Windows.Visibility.Visible) Then
                                ' Trim removes only leading and trailing whitespace. An entry such
                                ' as "mntVELROREN Abc" keeps its inner space and must equal the
                                ' Name character for character.
                                If (CType(mainmenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Name.Trim <> strQuickAccessMenu(i).Trim.Replace("QuickAccess", "")) Then
                                    Continue For

                                End If

                                ' If the item's name contains no "mnt", the shortcut keeps its
                                ' source's name unchanged. For example "VELRORENAbc" stays
                                ' "VELRORENAbc".
                                Dim strRibbonmnuName As String = mainmenu.Name.Replace("mnt", "rmi")

                                RibbonApplicationMenuItem = New RibbonMenuItem
                                RibbonApplicationMenuItem.ContextMenu = ContexMenuRemove
                                AddHandler RibbonApplicationMenuItem.MouseRightButtonUp, AddressOf mntMyMarketWatch_MouseRightButtonUp
                                RibbonApplicationMenuItem.Name = strRibbonmnuName
                                RibbonApplicationMenuItem.Header = CStr((CType(mainmenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header.ToString.PadRight(mintHeaderlength).Substring(0, mintHeaderlength).Trim.Replace("_", "")))
                                RibbonApplicationMenuItem.ImageSource = CType(mainmenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).ImageSource

                                RibbonApplicationMenuItem.Command = mainmenu.Command
                                If strQuickAccessMenu(i).ToUpper.Contains("QuickAccess".ToUpper) = True Then

                                    RibbonApplicationMenuItem.Name = strRibbonmnuName & "QuickAccess"
                                    rgQuickAccess.Items.Add(RibbonApplicationMenuItem)
                                    Exit For
                                End If

                                ' Unmarked VELROREN entries end up in rgVELROREN.
                                rgVELROREN.Items.Add(RibbonApplicationMenuItem)
                                Exit For
                            End If
                        ElseIf mainmenu.GetType Is GetType(Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem) Then

                            ' Entered only for elements whose runtime type is exactly
                            ' RibbonApplicationSplitMenuItem. Plain application menu items were
                            ' caught by the first test and never come here.
                            For j = 0 To CType(mainmenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items.Count - 1
                                If CType(mainmenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Visibility = Windows.Visibility.Collapsed Then
                                    Exit For
                                End If

                                RibbonItem = CType(mainmenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items(j)
                                If CType(RibbonItem, Windows.Controls.Control).Name.Trim = strQuickAccessMenu(i).Trim.Replace("QuickAccess", "") Then
                                    If (CType(RibbonItem, Windows.Controls.Control).Visibility = Windows.Visibility.Visible) Then

                                        Dim strRibbonmnuName As String = RibbonItem.Name.Replace("mnt", "rmi")

                                        RibbonApplicationMenuItem = New RibbonMenuItem
                                        RibbonApplicationMenuItem.ContextMenu = ContexMenuRemove
                                        AddHandler RibbonApplicationMenuItem.MouseRightButtonUp, AddressOf mntMyMarketWatch_MouseRightButtonUp
                                        RibbonApplicationMenuItem.Name = strRibbonmnuName
                                        RibbonApplicationMenuItem.Header = CStr(CType(RibbonItem, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header.ToString.PadRight(mintHeaderlength).Substring(0, mintHeaderlength).Trim.Replace("_", ""))
                                        RibbonApplicationMenuItem.ImageSource = CType(RibbonItem, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).ImageSource
                                        RibbonApplicationMenuItem.Command = RibbonItem.Command

                                        If strQuickAccessMenu(i).ToUpper.Contains("QuickAccess".ToUpper) = True Then

                                            RibbonApplicationMenuItem.Name = strRibbonmnuName & "QuickAccess"
                                            rgQuickAccess.Items.Add(RibbonApplicationMenuItem)
                                            Exit For
                                        End If

                                        rgVELROREN.Items.Add(RibbonApplicationMenuItem)
                                        Exit For
                                    End If
                                End If

                            Next
                        End If
                    Next

                ElseIf strQuickAccessMenu(i).ToUpper.Contains("Admin".ToUpper) = True AndAlso mntAdmin.Visibility = Windows.Visibility.Visible Then

                    ' Same matching as the File section; entries without the QuickAccess suffix
                    ' land in rgAdmin.
                    For k As Integer = 0 To mntAdmin.Items.Count - 1
                        ' Keyword order decides, not the keyword's position in the entry. Both
                        ' "mntAdminTools" and "mntToolsAdmin" come here, so a Tools item whose
                        ' name contains "Admin" is searched in mntAdmin and cannot be found while
                        ' mntAdmin is Visible.
                        mainmenu = mntAdmin.Items(k)
                        If mainmenu.GetType Is GetType(Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem) Then
                            If (CType(mainmenu, Windows.Controls.Control).Visibility = Windows.Visibility.Visible) Then
                                If (CType(mainmenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Name.Trim <> strQuickAccessMenu(i).Trim.Replace("QuickAccess", "")) Then
                                    Continue For

                                End If


                                Dim strRibbonmnuName As String = mainmenu.Name.Replace("mnt", "rmi")

                                RibbonApplicationMenuItem = New RibbonMenuItem
                                RibbonApplicationMenuItem.ContextMenu = ContexMenuRemove
                                AddHandler RibbonApplicationMenuItem.MouseRightButtonUp, AddressOf mntMyMarketWatch_MouseRightButtonUp
                                RibbonApplicationMenuItem.Name = strRibbonmnuName
                                RibbonApplicationMenuItem.Header = CStr((CType(mainmenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header.ToString.PadRight(mintHeaderlength).Substring(0, mintHeaderlength).Trim.Replace("_", "")))
                                RibbonApplicationMenuItem.ImageSource = CType(mainmenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).ImageSource

                                RibbonApplicationMenuItem.Command = mainmenu.Command

                                If strQuickAccessMenu(i).ToUpper.Contains("QuickAccess".ToUpper) = True Then

                                    RibbonApplicationMenuItem.Name = strRibbonmnuName & "QuickAccess"
                                    rgQuickAccess.Items.Add(RibbonApplicationMenuItem)
                                    Exit For
                                End If

                                ' Unmarked Admin entries end up in rgAdmin.
                                rgAdmin.Items.Add(RibbonApplicationMenuItem)
                                Exit For
                            End If
                        ElseIf mainmenu.GetType Is GetType(Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem) Then

                            For j = 0 To CType(mainmenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items.Count - 1
                                If CType(mainmenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Visibility = Windows.Visibility.Collapsed Then
                                    Exit For
                                End If

                                RibbonItem = CType(mainmenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items(j)
                                If CType(RibbonItem, Windows.Controls.Control).Name.Trim = strQuickAccessMenu(i).Trim.Replace("QuickAccess", "") Then
                                    If (CType(RibbonItem, Windows.Controls.Control).Visibility = Windows.Visibility.Visible) Then
                                        Dim strRibbonmnuName As String = RibbonItem.Name.Replace("mnt", "rmi")
                                        RibbonApplicationMenuItem = New RibbonMenuItem
                                        RibbonApplicationMenuItem.ContextMenu = ContexMenuRemove
                                        AddHandler RibbonApplicationMenuItem.MouseRightButtonUp, AddressOf mntMyMarketWatch_MouseRightButtonUp
                                        RibbonApplicationMenuItem.Name = strRibbonmnuName
                                        RibbonApplicationMenuItem.Header = CStr(CType(RibbonItem, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header.ToString.PadRight(mintHeaderlength).Substring(0, mintHeaderlength).Trim.Replace("_", ""))
                                        RibbonApplicationMenuItem.ImageSource = CType(RibbonItem, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).ImageSource

                                        RibbonApplicationMenuItem.Command = RibbonItem.Command

                                        If strQuickAccessMenu(i).ToUpper.Contains("QuickAccess".ToUpper) = True Then

                                            RibbonApplicationMenuItem.Name = strRibbonmnuName & "QuickAccess"
                                            rgQuickAccess.Items.Add(RibbonApplicationMenuItem)
                                            Exit For
                                        End If
                                        rgAdmin.Items.Add(RibbonApplicationMenuItem)
                                        Exit For
                                    End If
                                End If

                            Next

                        End If
                    Next

                ElseIf strQuickAccessMenu(i).ToUpper.Contains("Tools".ToUpper) = True AndAlso mntTools.Visibility = Windows.Visibility.Visible Then

                    ' Same matching as the File section; entries without the QuickAccess suffix
                    ' land in rgTools.
                    For k As Integer = 0 To mntTools.Items.Count - 1
                        ' If mntAdmin is not Visible, an entry like "mntToolsAdmin" fails the
                        ' Admin test and is handled here instead. Hiding one section can therefore
                        ' change where other entries are searched.
                        mainmenu = mntTools.Items(k)
                        If mainmenu.GetType Is GetType(Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem) Then
                            If (CType(mainmenu, Windows.Controls.Control).Visibility = Windows.Visibility.Visible) Then

                                If (CType(mainmenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Name.Trim <> strQuickAccessMenu(i).Trim.Replace("QuickAccess", "")) Then
                                    Continue For

                                End If

                                Dim strRibbonmnuName As String = mainmenu.Name.Replace("mnt", "rmi")

                                RibbonApplicationMenuItem = New RibbonMenuItem
                                RibbonApplicationMenuItem.ContextMenu = ContexMenuRemove
                                AddHandler RibbonApplicationMenuItem.MouseRightButtonUp, AddressOf mntMyMarketWatch_MouseRightButtonUp
                                RibbonApplicationMenuItem.Name = strRibbonmnuName
                                RibbonApplicationMenuItem.Header = CStr((CType(mainmenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header.ToString.PadRight(mintHeaderlength).Substring(0, mintHeaderlength).Trim.Replace("_", "")))
                                RibbonApplicationMenuItem.ImageSource = CType(mainmenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).ImageSource

                                RibbonApplicationMenuItem.Command = mainmenu.Command

                                If strQuickAccessMenu(i).ToUpper.Contains("QuickAccess".ToUpper) = True Then

                                    RibbonApplicationMenuItem.Name = strRibbonmnuName & "QuickAccess"
                                    rgQuickAccess.Items.Add(RibbonApplicationMenuItem)
                                    Exit For
                                End If

                                ' Unmarked Tools entries end up in rgTools.
                                rgTools.Items.Add(RibbonApplicationMenuItem)
                                Exit For
                            End If
                        ElseIf mainmenu.GetType Is GetType(Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem) Then

                            For j = 0 To CType(mainmenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items.Count - 1
                                If CType(mainmenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Visibility = Windows.Visibility.Collapsed Then
                                    Exit For
                                End If

                                RibbonItem = CType(mainmenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items(j)
                                If CType(RibbonItem, Windows.Controls.Control).Name.Trim = strQuickAccessMenu(i).Trim.Replace("QuickAccess", "") Then
                                    If (CType(RibbonItem, Windows.Controls.Control).Visibility = Windows.Visibility.Visible) Then
                                        Dim strRibbonmnuName As String = RibbonItem.Name.Replace("mnt", "rmi")
                                        RibbonApplicationMenuItem = New RibbonMenuItem
                                        RibbonApplicationMenuItem.ContextMenu = ContexMenuRemove
                                        AddHandler RibbonApplicationMenuItem.MouseRightButtonUp, AddressOf mntMyMarketWatch_MouseRightButtonUp

                                        RibbonApplicationMenuItem.Name = strRibbonmnuName
                                        RibbonApplicationMenuItem.Header = CStr(CType(RibbonItem, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header.ToString.PadRight(mintHeaderlength).Substring(0, mintHeaderlength).Trim.Replace("_", ""))
                                        RibbonApplicationMenuItem.ImageSource = CType(RibbonItem, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).ImageSource

                                        RibbonApplicationMenuItem.Command = RibbonItem.Command

                                        If strQuickAccessMenu(i).ToUpper.Contains("QuickAccess".ToUpper) = True Then

                                            RibbonApplicationMenuItem.Name = strRibbonmnuName & "QuickAccess"
                                            rgQuickAccess.Items.Add(RibbonApplicationMenuItem)
                                            Exit For
                                        End If

                                        rgTools.Items.Add(RibbonApplicationMenuItem)
                                        Exit For
                                    End If
                                End If

                            Next
                        End If
                    Next

                ElseIf strQuickAccessMenu(i).ToUpper.Contains("Employee".ToUpper) = True AndAlso mntEmployee.Visibility = Windows.Visibility.Visible Then

                    ' Same matching as the File section; entries without the QuickAccess suffix
                    ' land in rgEmployee.
                    For k As Integer = 0 To mntEmployee.Items.Count - 1
                        ' Employee is tested before ATS, so "mntEmployeeStats" still comes here,
                        ' even though its uppercase form contains "ATS".
                        mainmenu = mntEmployee.Items(k)
                        If mainmenu.GetType Is GetType(Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem) Then
                            If (CType(mainmenu, Windows.Controls.Control).Visibility = Windows.Visibility.Visible) Then
                                If (CType(mainmenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Name.Trim <> strQuickAccessMenu(i).Trim.Replace("QuickAccess", "")) Then
                                    Continue For

                                End If


                                Dim strRibbonmnuName As String = mainmenu.Name.Replace("mnt", "rmi")

                                RibbonApplicationMenuItem = New RibbonMenuItem
                                RibbonApplicationMenuItem.ContextMenu = ContexMenuRemove
                                AddHandler RibbonApplicationMenuItem.MouseRightButtonUp, AddressOf mntMyMarketWatch_MouseRightButtonUp
                                RibbonApplicationMenuItem.Name = strRibbonmnuName
                                RibbonApplicationMenuItem.Header = CStr((CType(mainmenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header.ToString.PadRight(mintHeaderlength).Substring(0, mintHeaderlength).Trim.Replace("_", "")))
                                RibbonApplicationMenuItem.ImageSource = CType(mainmenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).ImageSource

                                RibbonApplicationMenuItem.Command = mainmenu.Command

                                If strQuickAccessMenu(i).ToUpper.Contains("QuickAccess".ToUpper) = True Then

                                    RibbonApplicationMenuItem.Name = strRibbonmnuName & "QuickAccess"
                                    rgQuickAccess.Items.Add(RibbonApplicationMenuItem)
                                    Exit For
                                End If

                                ' Unmarked Employee entries end up in rgEmployee.
                                rgEmployee.Items.Add(RibbonApplicationMenuItem)
                                Exit For
                            End If
                        ElseIf mainmenu.GetType Is GetType(Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem) Then

                            For j = 0 To CType(mainmenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items.Count - 1
                                If CType(mainmenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Visibility = Windows.Visibility.Collapsed Then
                                    Exit For
                                End If

                                RibbonItem = CType(mainmenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items(j)
                                If CType(RibbonItem, Windows.Controls.Control).Name.Trim = strQuickAccessMenu(i).Trim.Replace("QuickAccess", "") Then
                                    If (CType(RibbonItem, Windows.Controls.Control).Visibility = Windows.Visibility.Visible) Then
                                        Dim strRibbonmnuName As String = RibbonItem.Name.Replace("mnt", "rmi")
                                        RibbonApplicationMenuItem = New RibbonMenuItem
                                        RibbonApplicationMenuItem.ContextMenu = ContexMenuRemove
                                        AddHandler RibbonApplicationMenuItem.MouseRightButtonUp, AddressOf mntMyMarketWatch_MouseRightButtonUp
                                        RibbonApplicationMenuItem.Name = strRibbonmnuName
                                        RibbonApplicationMenuItem.Header = CStr(CType(RibbonItem, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header.ToString.PadRight(mintHeaderlength).Substring(0, mintHeaderlength).Trim.Replace("_", ""))
                                        RibbonApplicationMenuItem.ImageSource = CType(RibbonItem, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).ImageSource

                                        RibbonApplicationMenuItem.Command = RibbonItem.Command

                                        If strQuickAccessMenu(i).ToUpper.Contains("QuickAccess".ToUpper) = True Then

                                            RibbonApplicationMenuItem.Name = strRibbonmnuName & "QuickAccess"
                                            rgQuickAccess.Items.Add(RibbonApplicationMenuItem)
                                            Exit For
                                        End If

                                        rgEmployee.Items.Add(RibbonApplicationMenuItem)
                                        Exit For
                                    End If
                                End If

                            Next

                        End If
                    Next
                ElseIf strQuickAccessMenu(i).ToUpper.Contains("ATS".ToUpper) = True AndAlso mntATS.Visibility = Windows.Visibility.Visible Then

                    ' Same matching as the File section; entries without the QuickAccess suffix
                    ' land in rgAts. An entry reaches this section only if it contains none of the
                    ' earlier keywords.
                    For k As Integer = 0 To mntATS.Items.Count - 1
                        ' Because "ATS" is short, it also matches inside words. "mntStatsAbc"
                        ' uppercases to "MNTSTATSABC", which contains "ATS", so with no earlier
                        ' keyword present it is searched here.
                        mainmenu = mntATS.Items(k)
                        If mainmenu.GetType Is GetType(Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem) Then
                            If (CType(mainmenu, Windows.Controls.Control).Visibility = Windows.Visibility.Visible) Then
                                If (CType(mainmenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Name.Trim <> strQuickAccessMenu(i).Trim.Replace("QuickAccess", "")) Then
                                    Continue For

                                End If


                                Dim strRibbonmnuName As String = mainmenu.Name.Replace("mnt", "rmi")

                                RibbonApplicationMenuItem = New RibbonMenuItem
                                RibbonApplicationMenuItem.ContextMenu = ContexMenuRemove
                                AddHandler RibbonApplicationMenuItem.MouseRightButtonUp, AddressOf mntMyMarketWatch_MouseRightButtonUp
                                RibbonApplicationMenuItem.Name = strRibbonmnuName
                                RibbonApplicationMenuItem.Header = CStr((CType(mainmenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header.ToString.PadRight(mintHeaderlength).Substring(0, mintHeaderlength).Trim.Replace("_", "")))
                                RibbonApplicationMenuItem.ImageSource = CType(mainmenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).ImageSource

                                RibbonApplicationMenuItem.Command = mainmenu.Command

                                If strQuickAccessMenu(i).ToUpper.Contains("QuickAccess".ToUpper) = True Then

                                    RibbonApplicationMenuItem.Name = strRibbonmnuName & "QuickAccess"
                                    rgQuickAccess.Items.Add(RibbonApplicationMenuItem)
                                    Exit For
                                End If

                                ' Unmarked ATS entries end up in rgAts.
                                rgAts.Items.Add(RibbonApplicationMenuItem)
                                Exit For
                            End If
                        ElseIf mainmenu.GetType Is GetType(Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem) Then

                            For j = 0 To CType(mainmenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items.Count - 1
                                If CType(mainmenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Visibility = Windows.Visibility.Collapsed Then
                                    Exit For
                                End If

                                RibbonItem = CType(mainmenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items(j)
                                If CType(RibbonItem, Windows.Controls.Control).Name.Trim = strQuickAccessMenu(i).Trim.Replace("QuickAccess", "") Then
                                    If (CType(RibbonItem, Windows.Controls.Control).Visibility = Windows.Visibility.Visible) Then
                                        Dim strRibbonmnuName As String = RibbonItem.Name.Replace("mnt", "rmi")
                                        RibbonApplicationMenuItem = New RibbonMenuItem
                                        RibbonApplicationMenuItem.ContextMenu = ContexMenuRemove
                                        AddHandler RibbonApplicationMenuItem.MouseRightButtonUp, AddressOf mntMyMarketWatch_MouseRightButtonUp
                                        RibbonApplicationMenuItem.Name = strRibbonmnuName
                                        RibbonApplicationMenuItem.Header = CStr(CType(RibbonItem, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header.ToString.PadRight(mintHeaderlength).Substring(0, mintHeaderlength).Trim.Replace("_", ""))
                                        RibbonApplicationMenuItem.ImageSource = CType(RibbonItem, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).ImageSource

                                        RibbonApplicationMenuItem.Command = RibbonItem.Command

                                        If strQuickAccessMenu(i).ToUpper.Contains("QuickAccess".ToUpper) = True Then

                                            RibbonApplicationMenuItem.Name = strRibbonmnuName & "QuickAccess"
                                            rgQuickAccess.Items.Add(RibbonApplicationMenuItem)
                                            Exit For
                                        End If

                                        rgAts.Items.Add(RibbonApplicationMenuItem)
                                        Exit For
                                    End If
                                End If

                            Next

                        End If
                    Next
                ElseIf strQuickAccessMenu(i).ToUpper.Contains("UseFull".ToUpper) = True AndAlso mntUsefulLinks.Visibility = Windows.Visibility.Visible Then

                    ' This section differs from the others. Split items are not searched, and
                    ' every match goes to rgQuickAccess whether or not the entry carries the
                    ' QuickAccess suffix. The keyword tested is "UseFull", ignoring case.
                    For k As Integer = 0 To mntUsefulLinks.Items.Count - 1
                        ' The keyword needs a double L. "mntUsefulLinksAbc" uppercases to
                        ' "MNTUSEFULLINKSABC" and matches because "Useful" is followed by "Links".
                        ' "mntUsefulAbc" has no double L, so it is ignored unless it holds another
                        ' keyword.
                        mainmenu = mntUsefulLinks.Items(k)
                        If mainmenu.GetType Is GetType(Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem) Then
                            If (CType(mainmenu, Windows.Controls.Control).Visibility = Windows.Visibility.Visible) Then
                                If (CType(mainmenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Name.Trim <> strQuickAccessMenu(i).Trim.Replace("QuickAccess", "")) Then
                                    Continue For

                                End If


                                Dim strRibbonmnuName As String = mainmenu.Name.Replace("mnt", "rmi")

                                RibbonApplicationMenuItem = New RibbonMenuItem
                                RibbonApplicationMenuItem.ContextMenu = ContexMenuRemove
                                AddHandler RibbonApplicationMenuItem.MouseRightButtonUp, AddressOf mntMyMarketWatch_MouseRightButtonUp
                                RibbonApplicationMenuItem.Name = strRibbonmnuName
                                RibbonApplicationMenuItem.Header = CStr((CType(mainmenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header.ToString.PadRight(mintHeaderlength).Substring(0, mintHeaderlength).Trim.Replace("_", "")))
                                RibbonApplicationMenuItem.ImageSource = CType(mainmenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).ImageSource

                                RibbonApplicationMenuItem.Command = mainmenu.Command

                                ' The suffix is added unconditionally here, so item "mntAbc"
                                ' always becomes "rmiAbcQuickAccess".
                                RibbonApplicationMenuItem.Name = strRibbonmnuName & "QuickAccess"
                                ' Example: the entry "mntUsefulLinksAbc", with no marker, still
                                ' yields "rmiUsefulLinksAbcQuickAccess" in rgQuickAccess. No
                                ' section group is filled from this menu.
                                rgQuickAccess.Items.Add(RibbonApplicationMenuItem)
                                ' Ends the scan at the first visible match, as in the other
                                ' sections.
                                Exit For
                            End If
                        End If
                    Next
                End If


            Next
            ' Runs only after every entry has been handled. An early return or an exception skips
            ' it, and the current tab stays selected.
            tabQuickAccess.IsSelected = True
            ' Focus returns whether keyboard focus moved, and that result is not checked. If the
            ' group cannot take focus, the method still finishes normally.
            rgQuickAccess.Focus()
        Catch ex As Exception
            ' A bare Throw rethrows the caught exception with its stack trace intact, so the
            ' caller sees the original failure. Shortcuts added before the failure stay in their
            ' groups, and nothing is rolled back.
            Throw
        End Try
    End Sub
End Class
