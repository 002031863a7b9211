' Writes keyboard shortcut text into the captions of ribbon application-menu items, pairing each
' entry of a Hashtable with the items whose Uid equals the entry's key. AssignShortCut walks the
' same seventeen menu controls in both of its branches, reading each matched item's Header and
' writing back a new string built from one shared format. The first branch appends to the caption
' as it stands. The second cuts every matched header to the class field mintHeaderlength before
' appending, so it relies on an earlier call having left the headers in a known shape. An
' exception stops the rest of the work and is only logged.
Imports RibbonControlsLibrary
Imports WPFMyMenuUserControl.Constants
Imports System.Windows
Imports Infrastructure.Controls

Partial Public Class UserControl1
    Inherits System.Windows.Controls.UserControl


#Region "SortCuts"


    ''' <summary>
    ''' Puts each shortcut in pobjMenuColl beside the caption of the menu item whose Uid equals the
    ''' entry's key. Value.ToString is called on a match, so a Nothing value throws once its key
    ''' finds an item.
    ''' </summary>
    Public Sub AssignShortCut(ByVal pobjMenuColl As Hashtable, ByVal pblnIsFirstAttemp As Boolean)
        ' The caption is left-aligned and padded to 35 characters so the shortcuts line up in one
        ' column. For example, "Open" with "Ctrl+O" becomes "Open", then 31 spaces, then "Ctrl+O".
        ' A caption of 35 or more characters gets no padding, and the format does not cut it.
        Dim lstrDataTemplate As String = "{0,-35}{1}"
        ' Both branches sit inside this one Try, so a single failure stops the remaining menus and
        ' the remaining Hashtable entries alike. Hashtable enumeration order is not defined, so
        ' which entries were already applied when that happens cannot be predicted from the
        ' collection's contents.
        Try


            ' Enumerating a Hashtable yields DictionaryEntry values, which supply the Key and
            ' Value used below.
            Dim lobjMenuItem As DictionaryEntry


            ' A Nothing collection leaves every header unchanged. An empty collection does the
            ' same, because the loops never run.
            If pobjMenuColl Is Nothing Then Exit Sub

            ' Pass True only once, while the headers still hold the bare caption. This branch
            ' appends without cutting anything back, so a second call with True adds another
            ' shortcut after the first.
            If pblnIsFirstAttemp = True Then

                ' Each shortcut entry scans every item of every menu below, so the work grows with
                ' the number of entries times the total number of items.
                For Each lobjMenuItem In pobjMenuColl
                    'FILE MENU 
                    For lintLoopValue = 0 To mntFile.Items.Count - 1
                        ' Items is read by index on each pass. A menu with no items gives the
                        ' range 0 To -1, and the body never runs. ObjMenu comes back as Object, so
                        ' every use below goes through CType.
                        Dim ObjMenu = mntFile.Items(lintLoopValue)
                        ' The key text must equal the item's Uid exactly. Every item is cast to
                        ' Control before the test, so an item that is not a Control throws
                        ' InvalidCastException and the Catch ends the pass.
                        If lobjMenuItem.Key.ToString = CType(ObjMenu, System.Windows.Controls.Control).Uid.ToString Then
                            ' This cast runs only after a Uid match, so any item whose Uid matches
                            ' a key must be a RibbonApplicationMenuItem. Header is passed as an
                            ' object, and String.Format turns it into text.
                            CType(ObjMenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header = String.Format(lstrDataTemplate, CType(ObjMenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header, lobjMenuItem.Value.ToString)
                            ' In the File, AddScripContract and Order menus only the first item
                            ' with a matching Uid is updated. The later menus have no Exit For, so
                            ' every item there that shares the Uid gets the shortcut.
                            Exit For
                        End If
                    Next

                    ' The Exit For above leaves only the File loop. The same key still goes on to
                    ' this menu and to every menu after it, so one key can update an item in each
                    ' of them.
                    For lintLoopValue = 0 To mntFileAddScripContract.Items.Count - 1
                        Dim ObjMenu = mntFileAddScripContract.Items(lintLoopValue)
                        ' Both sides are compared as text through ToString, so a key that is not a
                        ' string still matches by its printed form. For example, an Integer key 12
                        ' matches an item whose Uid is "12".
                        If lobjMenuItem.Key.ToString = CType(ObjMenu, System.Windows.Controls.Control).Uid.ToString Then
                            ' This first-pass line calls ToString on the header itself, so a
                            ' Nothing header throws here. The other first-pass lines hand the
                            ' header to String.Format, which writes a Nothing argument as empty
                            ' text.
                            CType(ObjMenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header = String.Format(lstrDataTemplate, CType(ObjMenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header.ToString, lobjMenuItem.Value.ToString)
                            ' Leaving early also skips the Control cast for the rest of this
                            ' menu's items during this entry, so an item that is not a Control and
                            ' sits after the match raises no error until a later entry scans past
                            ' it.
                            Exit For
                        End If
                    Next

                    ' The Order menu is the last one whose loop stops at its first match.
                    For lintLoopValue = 0 To mntFileOrder.Items.Count - 1
                        Dim ObjMenu = mntFileOrder.Items(lintLoopValue)
                        If lobjMenuItem.Key.ToString = CType(ObjMenu, System.Windows.Controls.Control).Uid.ToString Then
                            ' Only Header is rewritten and Uid is left as it was, so the same item
                            ' still matches its key on a later call that cuts and replaces the
                            ' shortcut.
                            CType(ObjMenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header = String.Format(lstrDataTemplate, CType(ObjMenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header, lobjMenuItem.Value.ToString)
                            Exit For
                        End If
                    Next

                    ' From here on a match does not leave the loop, and every item in the menu is
                    ' checked against the same key.
                    For lintLoopValue = 0 To mntView.Items.Count - 1
                        ' For example, a View item captioned "Message Log" with the value "F5"
                        ' becomes "Message Log", then 24 spaces, then "F5". The 11 characters of
                        ' the caption are padded out to 35.
                        Dim ObjMenu = mntView.Items(lintLoopValue)
                        If lobjMenuItem.Key.ToString = CType(ObjMenu, System.Windows.Controls.Control).Uid.ToString Then
                            ' The entry's Value is turned into text only when it matches, so any
                            ' object can serve as a value, and the header shows whatever its
                            ' ToString returns.
                            CType(ObjMenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header = String.Format(lstrDataTemplate, CType(ObjMenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header, lobjMenuItem.Value.ToString)
                        End If
                    Next

                    ' Only the direct Items of each named control are checked. An item held inside
                    ' another item's own Items is not reached unless its parent is one of the
                    ' named menus.
                    For lintLoopValue = 0 To mntViewAuctionDetails.Items.Count - 1
                        Dim ObjMenu = mntViewAuctionDetails.Items(lintLoopValue)
                        If lobjMenuItem.Key.ToString = CType(ObjMenu, System.Windows.Controls.Control).Uid.ToString Then
                            ' Header receives a String and loses whatever object it held before. A
                            ' header that was an element rather than text is replaced here by that
                            ' element's ToString text.
                            CType(ObjMenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header = String.Format(lstrDataTemplate, CType(ObjMenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header, lobjMenuItem.Value.ToString)
                        End If
                    Next

                    ' A Uid that appears in several of these menus is updated in each of them by
                    ' the same entry, because every menu loop runs for every entry.
                    For lintLoopValue = 0 To mntViewMessagelog.Items.Count - 1
                        Dim ObjMenu = mntViewMessagelog.Items(lintLoopValue)
                        If lobjMenuItem.Key.ToString = CType(ObjMenu, System.Windows.Controls.Control).Uid.ToString Then
                            ' Two entries whose keys differ as objects but print the same text,
                            ' such as the string "5" and the Integer 5, both match the same item.
                            ' In this branch the second one to run appends its shortcut after the
                            ' first, and that order follows the Hashtable's undefined order.
                            CType(ObjMenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header = String.Format(lstrDataTemplate, CType(ObjMenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header, lobjMenuItem.Value.ToString)
                        End If
                    Next

                    For lintLoopValue = 0 To mntMarketEye.Items.Count - 1
                        Dim ObjMenu = mntMarketEye.Items(lintLoopValue)
                        If lobjMenuItem.Key.ToString = CType(ObjMenu, System.Windows.Controls.Control).Uid.ToString Then
                            CType(ObjMenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header = String.Format(lstrDataTemplate, CType(ObjMenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header, lobjMenuItem.Value.ToString)
                        End If
                    Next

                    For lintLoopValue = 0 To mntViewWareHouseDetails.Items.Count - 1
                        Dim ObjMenu = mntViewWareHouseDetails.Items(lintLoopValue)
                        If lobjMenuItem.Key.ToString = CType(ObjMenu, System.Windows.Controls.Control).Uid.ToString Then
                            CType(ObjMenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header = String.Format(lstrDataTemplate, CType(ObjMenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header, lobjMenuItem.Value.ToString)
                        End If
                    Next

                    For lintLoopValue = 0 To mntATS.Items.Count - 1
                        Dim ObjMenu = mntATS.Items(lintLoopValue)
                        If lobjMenuItem.Key.ToString = CType(ObjMenu, System.Windows.Controls.Control).Uid.ToString Then
                            CType(ObjMenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header = String.Format(lstrDataTemplate, CType(ObjMenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header, lobjMenuItem.Value.ToString)
                        End If
                    Next

                    For lintLoopValue = 0 To mntEmployee.Items.Count - 1
                        Dim ObjMenu = mntEmployee.Items(lintLoopValue)
                        If lobjMenuItem.Key.ToString = CType(ObjMenu, System.Windows.Controls.Control).Uid.ToString Then
                            CType(ObjMenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header = String.Format(lstrDataTemplate, CType(ObjMenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header, lobjMenuItem.Value.ToString)
                        End If
                    Next

                    For lintLoopValue = 0 To mntAdmin.Items.Count - 1
                        Dim ObjMenu = mntAdmin.Items(lintLoopValue)
                        If lobjMenuItem.Key.ToString = CType(ObjMenu, System.Windows.Controls.Control).Uid.ToString Then
                            CType(ObjMenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header = String.Format(lstrDataTemplate, CType(ObjMenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header, lobjMenuItem.Value.ToString)
                        End If
                    Next

                    ' This branch never reads mintHeaderlength, so unlike the second branch no
                    ' header is too short for it.
                    For lintLoopValue = 0 To mntAdminSurveillance.Items.Count - 1
                        Dim ObjMenu = mntAdminSurveillance.Items(lintLoopValue)
                        If lobjMenuItem.Key.ToString = CType(ObjMenu, System.Windows.Controls.Control).Uid.ToString Then
                            CType(ObjMenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header = String.Format(lstrDataTemplate, CType(ObjMenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header, lobjMenuItem.Value.ToString)
                        End If
                    Next

                    For lintLoopValue = 0 To mntAdminDownloadReports.Items.Count - 1
                        Dim ObjMenu = mntAdminDownloadReports.Items(lintLoopValue)
                        If lobjMenuItem.Key.ToString = CType(ObjMenu, System.Windows.Controls.Control).Uid.ToString Then
                            CType(ObjMenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header = String.Format(lstrDataTemplate, CType(ObjMenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header, lobjMenuItem.Value.ToString)
                        End If
                    Next

                    ' A header that already carries a shortcut is padded as a whole. For example,
                    ' "Open", 31 spaces and "Ctrl+O" is already 41 characters, so a new "Ctrl+P"
                    ' is joined straight on and gives "...Ctrl+OCtrl+P" with no gap.
                    For lintLoopValue = 0 To mntTools.Items.Count - 1
                        Dim ObjMenu = mntTools.Items(lintLoopValue)
                        If lobjMenuItem.Key.ToString = CType(ObjMenu, System.Windows.Controls.Control).Uid.ToString Then
                            CType(ObjMenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header = String.Format(lstrDataTemplate, CType(ObjMenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header, lobjMenuItem.Value.ToString)
                        End If
                    Next

                    For lintLoopValue = 0 To mntToolsChangePassword.Items.Count - 1
                        Dim ObjMenu = mntToolsChangePassword.Items(lintLoopValue)
                        If lobjMenuItem.Key.ToString = CType(ObjMenu, System.Windows.Controls.Control).Uid.ToString Then
                            CType(ObjMenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header = String.Format(lstrDataTemplate, CType(ObjMenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header, lobjMenuItem.Value.ToString)
                        End If
                    Next

                    For lintLoopValue = 0 To mntToolsDownload.Items.Count - 1
                        Dim ObjMenu = mntToolsDownload.Items(lintLoopValue)
                        If lobjMenuItem.Key.ToString = CType(ObjMenu, System.Windows.Controls.Control).Uid.ToString Then
                            CType(ObjMenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header = String.Format(lstrDataTemplate, CType(ObjMenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header, lobjMenuItem.Value.ToString)
                        End If
                    Next

                    ' UsefulLinks is the last menu in the list. After it the outer loop takes the
                    ' next Hashtable entry and starts again from File.
                    For lintLoopValue = 0 To mntUsefulLinks.Items.Count - 1
                        Dim ObjMenu = mntUsefulLinks.Items(lintLoopValue)
                        If lobjMenuItem.Key.ToString = CType(ObjMenu, System.Windows.Controls.Control).Uid.ToString Then
                            CType(ObjMenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header = String.Format(lstrDataTemplate, CType(ObjMenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header, lobjMenuItem.Value.ToString)
                        End If
                    Next

                Next
            Else
                ' Later calls: headers already carry a shortcut from an earlier call, so each
                ' matched header is cut back before the current shortcut is appended.
                For Each lobjMenuItem In pobjMenuColl

                    'FILE MENU 
                    For lintLoopValue = 0 To mntFile.Items.Count - 1
                        ' The second branch scans the same menus in the same order, with Exit For
                        ' in the same first three. The item a first-pass call updated in each of
                        ' those menus is therefore the one cut back here.
                        Dim ObjMenu = mntFile.Items(lintLoopValue)
                        ' For example, with mintHeaderlength at 35, the header "Open", 31 spaces
                        ' and "Ctrl+O" is cut to "Open" and its 31 spaces, which already fill the
                        ' field, so the new shortcut follows directly. With a value of 10 the cut
                        ' keeps "Open" and 6 spaces, and the format pads that back out to 35.
                        If lobjMenuItem.Key.ToString = CType(ObjMenu, System.Windows.Controls.Control).Uid.ToString Then
                            ' Keeps only the first mintHeaderlength characters of the current
                            ' header, which drops the shortcut added earlier, then pads and
                            ' appends the new one. A header shorter than mintHeaderlength makes
                            ' Substring throw, and the Catch then ends the whole pass, so items
                            ' not yet reached keep their old text.
                            CType(ObjMenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header = String.Format(lstrDataTemplate, CType(ObjMenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header.ToString.Substring(0, mintHeaderlength), lobjMenuItem.Value.ToString)
                            ' Only the first File item with a matching Uid is cut and rewritten. A
                            ' later File item with the same Uid keeps the shortcut it had before.
                            Exit For
                        End If
                    Next

                    For lintLoopValue = 0 To mntFileAddScripContract.Items.Count - 1
                        Dim ObjMenu = mntFileAddScripContract.Items(lintLoopValue)
                        If lobjMenuItem.Key.ToString = CType(ObjMenu, System.Windows.Controls.Control).Uid.ToString Then
                            ' A caption longer than mintHeaderlength loses its tail at the cut,
                            ' because Substring counts from the start of the header without regard
                            ' to where the caption ends. For example, with a value of 10, "Add
                            ' Scrip Contract" is cut to "Add Scrip " before the new shortcut is
                            ' added.
                            CType(ObjMenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header = String.Format(lstrDataTemplate, CType(ObjMenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header.ToString.Substring(0, mintHeaderlength), lobjMenuItem.Value.ToString)
                            Exit For
                        End If
                    Next

                    ' Items whose Uid has no entry in this call's collection are not touched, so
                    ' their headers keep whatever shortcut an earlier call gave them.
                    For lintLoopValue = 0 To mntFileOrder.Items.Count - 1
                        Dim ObjMenu = mntFileOrder.Items(lintLoopValue)
                        If lobjMenuItem.Key.ToString = CType(ObjMenu, System.Windows.Controls.Control).Uid.ToString Then
                            CType(ObjMenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header = String.Format(lstrDataTemplate, CType(ObjMenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header.ToString.Substring(0, mintHeaderlength), lobjMenuItem.Value.ToString)
                            Exit For
                        End If
                    Next

                    ' Repeated calls with False do not stack shortcuts. Each call cuts at the same
                    ' length before appending, so the latest value replaces the previous one, as
                    ' long as the header is at least mintHeaderlength characters long.
                    For lintLoopValue = 0 To mntView.Items.Count - 1
                        Dim ObjMenu = mntView.Items(lintLoopValue)
                        If lobjMenuItem.Key.ToString = CType(ObjMenu, System.Windows.Controls.Control).Uid.ToString Then
                            ' A caption of 35 or more characters got no padding in the first pass,
                            ' so here the cut can land inside the caption. For example, with
                            ' mintHeaderlength at 35 and a 40-character caption, the first 35
                            ' characters are kept, and the last 5 are dropped along with the old
                            ' shortcut.
                            CType(ObjMenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header = String.Format(lstrDataTemplate, CType(ObjMenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header.ToString.Substring(0, mintHeaderlength), lobjMenuItem.Value.ToString)
                        End If
                    Next

                    ' If this branch runs before any call with True, the headers still hold bare
                    ' captions. They are cut at mintHeaderlength, losing any characters past it,
                    ' or they throw if they are shorter.
                    For lintLoopValue = 0 To mntViewAuctionDetails.Items.Count - 1
                        Dim ObjMenu = mntViewAuctionDetails.Items(lintLoopValue)
                        If lobjMenuItem.Key.ToString = CType(ObjMenu, System.Windows.Controls.Control).Uid.ToString Then
                            CType(ObjMenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header = String.Format(lstrDataTemplate, CType(ObjMenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header.ToString.Substring(0, mintHeaderlength), lobjMenuItem.Value.ToString)
                        End If
                    Next

                    For lintLoopValue = 0 To mntViewMessagelog.Items.Count - 1
                        Dim ObjMenu = mntViewMessagelog.Items(lintLoopValue)
                        If lobjMenuItem.Key.ToString = CType(ObjMenu, System.Windows.Controls.Control).Uid.ToString Then
                            CType(ObjMenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header = String.Format(lstrDataTemplate, CType(ObjMenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header.ToString.Substring(0, mintHeaderlength), lobjMenuItem.Value.ToString)
                        End If
                    Next

                    For lintLoopValue = 0 To mntMarketEye.Items.Count - 1
                        Dim ObjMenu = mntMarketEye.Items(lintLoopValue)
                        If lobjMenuItem.Key.ToString = CType(ObjMenu, System.Windows.Controls.Control).Uid.ToString Then
                            CType(ObjMenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header = String.Format(lstrDataTemplate, CType(ObjMenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header.ToString.Substring(0, mintHeaderlength), lobjMenuItem.Value.ToString)
                        End If
                    Next

                    For lintLoopValue = 0 To mntViewWareHouseDetails.Items.Count - 1
                        Dim ObjMenu = mntViewWareHouseDetails.Items(lintLoopValue)
                        If lobjMenuItem.Key.ToString = CType(ObjMenu, System.Windows.Controls.Control).Uid.ToString Then
                            CType(ObjMenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header = String.Format(lstrDataTemplate, CType(ObjMenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header.ToString.Substring(0, mintHeaderlength), lobjMenuItem.Value.ToString)
                        End If
                    Next

                    For lintLoopValue = 0 To mntATS.Items.Count - 1
                        Dim ObjMenu = mntATS.Items(lintLoopValue)
                        If lobjMenuItem.Key.ToString = CType(ObjMenu, System.Windows.Controls.Control).Uid.ToString Then
                            CType(ObjMenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header = String.Format(lstrDataTemplate, CType(ObjMenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header.ToString.Substring(0, mintHeaderlength), lobjMenuItem.Value.ToString)
                        End If
                    Next

                    ' For each entry the menus are visited in source order, File through
                    ' UsefulLinks. When an exception ends the pass, the menus after the failing
                    ' one are left unchanged for that entry, and so is every entry not yet
                    ' enumerated.
                    For lintLoopValue = 0 To mntEmployee.Items.Count - 1
                        Dim ObjMenu = mntEmployee.Items(lintLoopValue)
                        If lobjMenuItem.Key.ToString = CType(ObjMenu, System.Windows.Controls.Control).Uid.ToString Then
                            CType(ObjMenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header = String.Format(lstrDataTemplate, CType(ObjMenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header.ToString.Substring(0, mintHeaderlength), lobjMenuItem.Value.ToString)
                        End If
                    Next

                    For lintLoopValue = 0 To mntAdmin.Items.Count - 1
                        Dim ObjMenu = mntAdmin.Items(lintLoopValue)
                        If lobjMenuItem.Key.ToString = CType(ObjMenu, System.Windows.Controls.Control).Uid.ToString Then
                            CType(ObjMenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header = String.Format(lstrDataTemplate, CType(ObjMenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header.ToString.Substring(0, mintHeaderlength), lobjMenuItem.Value.ToString)
                        End If
                    Next

                    For lintLoopValue = 0 To mntAdminSurveillance.Items.Count - 1
                        Dim ObjMenu = mntAdminSurveillance.Items(lintLoopValue)
                        If lobjMenuItem.Key.ToString = CType(ObjMenu, System.Windows.Controls.Control).Uid.ToString Then
                            CType(ObjMenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header = String.Format(lstrDataTemplate, CType(ObjMenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header.ToString.Substring(0, mintHeaderlength), lobjMenuItem.Value.ToString)
                        End If
                    Next

                    For lintLoopValue = 0 To mntAdminDownloadReports.Items.Count - 1
                        Dim ObjMenu = mntAdminDownloadReports.Items(lintLoopValue)
                        If lobjMenuItem.Key.ToString = CType(ObjMenu, System.Windows.Controls.Control).Uid.ToString Then
                            CType(ObjMenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header = String.Format(lstrDataTemplate, CType(ObjMenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header.ToString.Substring(0, mintHeaderlength), lobjMenuItem.Value.ToString)
                        End If
                    Next

                    ' Every line in this branch calls Header.ToString before Substring, so a
                    ' Nothing header throws in any menu here, not only in AddScripContract.
                    For lintLoopValue = 0 To mntTools.Items.Count - 1
                        Dim ObjMenu = mntTools.Items(lintLoopValue)
                        If lobjMenuItem.Key.ToString = CType(ObjMenu, System.Windows.Controls.Control).Uid.ToString Then
                            CType(ObjMenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header = String.Format(lstrDataTemplate, CType(ObjMenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header.ToString.Substring(0, mintHeaderlength), lobjMenuItem.Value.ToString)
                        End If
                    Next

                    For lintLoopValue = 0 To mntToolsChangePassword.Items.Count - 1
                        Dim ObjMenu = mntToolsChangePassword.Items(lintLoopValue)
                        If lobjMenuItem.Key.ToString = CType(ObjMenu, System.Windows.Controls.Control).Uid.ToString Then
                            CType(ObjMenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header = String.Format(lstrDataTemplate, CType(ObjMenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header.ToString.Substring(0, mintHeaderlength), lobjMenuItem.Value.ToString)
                        End If
                    Next

                    For lintLoopValue = 0 To mntToolsDownload.Items.Count - 1
                        Dim ObjMenu = mntToolsDownload.Items(lintLoopValue)
                        If lobjMenuItem.Key.ToString = CType(ObjMenu, System.Windows.Controls.Control).Uid.ToString Then
                            CType(ObjMenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header = String.Format(lstrDataTemplate, CType(ObjMenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header.ToString.Substring(0, mintHeaderlength), lobjMenuItem.Value.ToString)
                        End If
                    Next

                    ' Each of these loops reads Items.Count again on every call. A menu whose
                    ' items are added or removed between calls is scanned as it stands at that
                    ' moment.
                    For lintLoopValue = 0 To mntUsefulLinks.Items.Count - 1
                        Dim ObjMenu = mntUsefulLinks.Items(lintLoopValue)
                        If lobjMenuItem.Key.ToString = CType(ObjMenu, System.Windows.Controls.Control).Uid.ToString Then
                            ' When all entries have been handled, the method returns without
                            ' reporting anything. The caller is not told which headers, if any,
                            ' matched a key.
                            CType(ObjMenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header = String.Format(lstrDataTemplate, CType(ObjMenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header.ToString.Substring(0, mintHeaderlength), lobjMenuItem.Value.ToString)
                        End If
                    Next

                Next
            End If
        Catch ex As Exception
            ' Only the message is logged, and the error is not thrown again. Headers changed
            ' before the failure keep their new text, and the rest stay as they were.
            Infrastructure.Logger.WriteLog("Error In Assign SortCut To Menu : " & ex.Message)

        End Try
    End Sub

#End Region

End Class
