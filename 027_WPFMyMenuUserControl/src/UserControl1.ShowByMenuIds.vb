' Shows or collapses the control's menu items and their matching ribbon entries according to a
' list of permitted integer ids. Each menu item's Uid is converted to an integer and looked up in
' that list. A match makes the item Visible; anything else, including a blank Uid, collapses it.
' The item's Name is then rewritten to find its ribbon counterpart: "mnt" becomes "tab" for
' rAppMenu items and "rmi" for submenu items. The first ribbon item with that name in the paired
' container gets the same visibility. Both branches assign a value every time, so a later call
' with a different list fully replaces what an earlier call set for every item it reaches.
Imports System.Windows
Imports System.Windows.Controls

Partial Public Class UserControl1
    Inherits System.Windows.Controls.UserControl

    ''' <summary>
    ''' pstrid must hold boxed Integer values, because ArrayList.Contains compares with
    ''' Object.Equals. An id stored as a String or Long never equals the Integer produced by CInt,
    ''' so its item stays collapsed. Example: with pstrid = {3, 12}, an item whose Uid is "12" is
    ''' shown, and items whose Uid is "4" or "" are collapsed. A Uid that is not numeric makes CInt
    ''' throw, which ends the call with the menus only partly updated.
    ''' </summary>
    Public Sub VisiblebasedonDynamic(ByVal pstrid As ArrayList)
        ' Sorts the caller's own list in place, so the caller sees the new order after the call.
        ' Sort throws if the list mixes element types that cannot be compared with each other. The
        ' Contains tests below give the same answers whatever the order.
        pstrid.Sort()
        ' Top-level pass: each rAppMenu item is paired with a tab in MyRibbon found by name. Each
        ' item is assigned to a Control variable, so an item of another type fails at this
        ' conversion.
        For intrd As Integer = 0 To rAppMenu.Items.Count - 1 Step 1
            Dim objmnt As Control = rAppMenu.Items(intrd)
            ' IsNullOrWhiteSpace is checked first so that AndAlso never reaches CInt for a missing
            ' or blank Uid, which CInt could not convert.
            If Not String.IsNullOrWhiteSpace(objmnt.Uid) AndAlso pstrid.Contains(CInt(objmnt.Uid)) Then
                objmnt.Visibility = Visibility.Visible
                ' Replace swaps every occurrence of "mnt" and is case-sensitive. "mntAdmin"
                ' becomes "tabAdmin", while "MntAdmin" is left unchanged and then searched for as
                ' it stands.
                Dim strnametab As String = objmnt.Name.Replace("mnt", "tab")
                For intRrd As Integer = 0 To MyRibbon.Items.Count - 1 Step 1
                    Dim objRib As Control = MyRibbon.Items(intRrd)
                    ' Both names are upper-cased before comparing, so "tabAdmin" matches a tab
                    ' named "TABADMIN". The submenu passes below compare names exactly. Exit For
                    ' stops at the first match, so only one tab is changed even if several share
                    ' the name.
                    If objRib.Name.ToUpper = strnametab.ToUpper() Then
                        objRib.Visibility = Visibility.Visible
                        Exit For
                    End If
                Next
            Else
                ' The tab name is built the same way as in the visible branch, so showing and
                ' hiding always address the same tab for a given item.
                Dim strnametab As String = objmnt.Name.Replace("mnt", "tab")
                objmnt.Visibility = Visibility.Collapsed
                ' An item with no Name gives an empty tab name, so no ribbon tab is searched
                ' for it; the item itself is still collapsed, as in the submenu loops.
                If Not String.IsNullOrEmpty(strnametab.Trim()) Then
                    For intRrd As Integer = 0 To MyRibbon.Items.Count - 1 Step 1
                        Dim objRib As Control = MyRibbon.Items(intRrd)
                        If objRib.Name.ToUpper = strnametab.ToUpper() Then
                            ' Collapsed, unlike Hidden, also removes the tab from layout, so the
                            ' remaining tabs close up around it.
                            objRib.Visibility = Visibility.Collapsed
                            Exit For
                        End If
                    Next
                End If
            End If
        Next
        ' Submenu passes start here. Each one maps "mnt" to "rmi", searches a ribbon group instead
        ' of MyRibbon, and compares names case-sensitively. mntFile, mntFileAddScripContract and
        ' mntFileOrder all write into rgFile, so if two of them yield the same rmi name, the later
        ' pass decides its visibility. Ribbon items whose names come from no menu item are never
        ' touched by this method and keep their previous visibility.
        For intmntfile = 0 To mntFile.Items.Count - 1
            Dim objmnt As Control = mntFile.Items(intmntfile)
            ' Example: with pstrid = {5}, an item with Uid "5" and Name "mntFileOpen" becomes
            ' Visible, and so does the first rgFile item named "rmiFileOpen". With Uid "6"
            ' instead, both are collapsed.
            If Not String.IsNullOrWhiteSpace(objmnt.Uid) AndAlso pstrid.Contains(CInt(objmnt.Uid)) Then
                objmnt.Visibility = Visibility.Visible
                Dim strnameRmi As String = objmnt.Name.Replace("mnt", "rmi")
                For intRimfile = 0 To rgFile.Items.Count - 1
                    Dim objrmi As Control = rgFile.Items(intRimfile)
                    ' This branch has no empty-name check, unlike the hiding branch below. An
                    ' unnamed allowed item is therefore compared against rgFile items whose Name
                    ' is also empty.
                    If objrmi.Name = strnameRmi Then
                        objrmi.Visibility = Visibility.Visible
                        Exit For
                    End If
                Next
            Else
                objmnt.Visibility = Visibility.Collapsed
                Dim strnameRmi As String = objmnt.Name.Replace("mnt", "rmi")
                For intRimfile = 0 To rgFile.Items.Count - 1
                    Dim objrmi As Control = rgFile.Items(intRimfile)
                    ' The empty-name guard keeps an unnamed menu item from collapsing the first
                    ' unnamed item in rgFile. A menu item with no matching rmi entry changes only
                    ' itself.
                    If strnameRmi <> "" AndAlso objrmi.Name = strnameRmi Then
                        objrmi.Visibility = Visibility.Collapsed
                        Exit For
                    End If
                Next
            End If
        Next
        ' Second menu feeding rgFile. It runs after the mntFile pass, so for a shared rmi name its
        ' result replaces that pass's result.
        For intmntfileAddScripContract = 0 To mntFileAddScripContract.Items.Count - 1
            Dim objmnt As Control = mntFileAddScripContract.Items(intmntfileAddScripContract)
            ' As in every pass, a submenu item's visibility depends only on its own Uid, not on
            ' whether the menu holding it was shown in the top-level pass.
            If Not String.IsNullOrWhiteSpace(objmnt.Uid) AndAlso pstrid.Contains(CInt(objmnt.Uid)) Then
                objmnt.Visibility = Visibility.Visible
                Dim strnameRmi As String = objmnt.Name.Replace("mnt", "rmi")
                For intRimfileAddScripContract = 0 To rgFile.Items.Count - 1
                    Dim objrmi As Control = rgFile.Items(intRimfileAddScripContract)
                    If objrmi.Name = strnameRmi Then
                        objrmi.Visibility = Visibility.Visible
                        Exit For
                    End If
                Next
            Else
                objmnt.Visibility = Visibility.Collapsed
                Dim strnameRmi As String = objmnt.Name.Replace("mnt", "rmi")
                For intRimfileAddScripContract = 0 To rgFile.Items.Count - 1
                    Dim objrmi As Control = rgFile.Items(intRimfileAddScripContract)
                    If strnameRmi <> "" AndAlso objrmi.Name = strnameRmi Then
                        objrmi.Visibility = Visibility.Collapsed
                        Exit For
                    End If
                Next
            End If
        Next
        ' Third and last pass into rgFile, so its setting for any shared rmi name is the one that
        ' remains after the call.
        For intmntfileOrder = 0 To mntFileOrder.Items.Count - 1
            Dim objmnt As Control = mntFileOrder.Items(intmntfileOrder)
            If Not String.IsNullOrWhiteSpace(objmnt.Uid) AndAlso pstrid.Contains(CInt(objmnt.Uid)) Then
                objmnt.Visibility = Visibility.Visible
                Dim strnameRmi As String = objmnt.Name.Replace("mnt", "rmi")
                For intRimfileOrder = 0 To rgFile.Items.Count - 1
                    Dim objrmi As Control = rgFile.Items(intRimfileOrder)
                    If objrmi.Name = strnameRmi Then
                        objrmi.Visibility = Visibility.Visible
                        Exit For
                    End If
                Next
            Else
                objmnt.Visibility = Visibility.Collapsed
                Dim strnameRmi As String = objmnt.Name.Replace("mnt", "rmi")
                For intRimfileOrder = 0 To rgFile.Items.Count - 1
                    Dim objrmi As Control = rgFile.Items(intRimfileOrder)
                    If strnameRmi <> "" AndAlso objrmi.Name = strnameRmi Then
                        objrmi.Visibility = Visibility.Collapsed
                        Exit For
                    End If
                Next
            End If
        Next
        ' Passes into rgView start here. mntView, mntViewAuctionDetails, mntViewMessagelog,
        ' mntMarketEye and mntViewWareHouseDetails all search this one group, in that order, so a
        ' later pass overrides an earlier one for a shared name.
        For intmntView = 0 To mntView.Items.Count - 1
            Dim objmnt As Control = mntView.Items(intmntView)
            If Not String.IsNullOrWhiteSpace(objmnt.Uid) AndAlso pstrid.Contains(CInt(objmnt.Uid)) Then
                objmnt.Visibility = Visibility.Visible
                Dim strnameRmi As String = objmnt.Name.Replace("mnt", "rmi")
                For intRimView = 0 To rgView.Items.Count - 1
                    Dim objrmi As Control = rgView.Items(intRimView)
                    ' Only the first rgView item with exactly this name is changed; a name that
                    ' differs only in letter case is not matched.
                    If objrmi.Name = strnameRmi Then
                        objrmi.Visibility = Visibility.Visible
                        Exit For
                    End If
                Next
            Else
                objmnt.Visibility = Visibility.Collapsed
                Dim strnameRmi As String = objmnt.Name.Replace("mnt", "rmi")
                For intRimView = 0 To rgView.Items.Count - 1
                    Dim objrmi As Control = rgView.Items(intRimView)
                    ' An unnamed menu item collapses only itself here; the guard stops it from
                    ' matching an unnamed rgView item.
                    If strnameRmi <> "" AndAlso objrmi.Name = strnameRmi Then
                        objrmi.Visibility = Visibility.Collapsed
                        Exit For
                    End If
                Next
            End If
        Next
        ' Same show-or-collapse pairing, for mntViewAuctionDetails against rgView.
        For intmntViewAuctionDetails = 0 To mntViewAuctionDetails.Items.Count - 1
            Dim objmnt As Control = mntViewAuctionDetails.Items(intmntViewAuctionDetails)
            If Not String.IsNullOrWhiteSpace(objmnt.Uid) AndAlso pstrid.Contains(CInt(objmnt.Uid)) Then
                objmnt.Visibility = Visibility.Visible
                Dim strnameRmi As String = objmnt.Name.Replace("mnt", "rmi")
                For intRimViewAuctionDetails = 0 To rgView.Items.Count - 1
                    Dim objrmi As Control = rgView.Items(intRimViewAuctionDetails)
                    If objrmi.Name = strnameRmi Then
                        objrmi.Visibility = Visibility.Visible
                        Exit For
                    End If
                Next
            Else
                objmnt.Visibility = Visibility.Collapsed
                Dim strnameRmi As String = objmnt.Name.Replace("mnt", "rmi")
                For intRimViewAuctionDetails = 0 To rgView.Items.Count - 1
                    Dim objrmi As Control = rgView.Items(intRimViewAuctionDetails)
                    If strnameRmi <> "" AndAlso objrmi.Name = strnameRmi Then
                        objrmi.Visibility = Visibility.Collapsed
                        Exit For
                    End If
                Next
            End If
        Next
        ' mntViewMessagelog also maps into rgView. An item whose Uid is in pstrid is made Visible
        ' regardless of what happened to mntView above.
        For intmntViewMessagelog = 0 To mntViewMessagelog.Items.Count - 1
            Dim objmnt As Control = mntViewMessagelog.Items(intmntViewMessagelog)
            If Not String.IsNullOrWhiteSpace(objmnt.Uid) AndAlso pstrid.Contains(CInt(objmnt.Uid)) Then
                objmnt.Visibility = Visibility.Visible
                Dim strnameRmi As String = objmnt.Name.Replace("mnt", "rmi")
                For intRimViewMessagelog = 0 To rgView.Items.Count - 1
                    Dim objrmi As Control = rgView.Items(intRimViewMessagelog)
                    If objrmi.Name = strnameRmi Then
                        objrmi.Visibility = Visibility.Visible
                        Exit For
                    End If
                Next
            Else
                objmnt.Visibility = Visibility.Collapsed
                Dim strnameRmi As String = objmnt.Name.Replace("mnt", "rmi")
                For intRimViewMessagelog = 0 To rgView.Items.Count - 1
                    Dim objrmi As Control = rgView.Items(intRimViewMessagelog)
                    If strnameRmi <> "" AndAlso objrmi.Name = strnameRmi Then
                        objrmi.Visibility = Visibility.Collapsed
                        Exit For
                    End If
                Next
            End If
        Next

        ' mntMarketEye writes into rgView too, so it can override a same-named rmi item set by any
        ' earlier rgView pass.
        For intmntMarketEye = 0 To mntMarketEye.Items.Count - 1
            Dim objmnt As Control = mntMarketEye.Items(intmntMarketEye)
            If Not String.IsNullOrWhiteSpace(objmnt.Uid) AndAlso pstrid.Contains(CInt(objmnt.Uid)) Then
                objmnt.Visibility = Visibility.Visible
                Dim strnameRmi As String = objmnt.Name.Replace("mnt", "rmi")
                For intRimMarketEye = 0 To rgView.Items.Count - 1
                    Dim objrmi As Control = rgView.Items(intRimMarketEye)
                    If objrmi.Name = strnameRmi Then
                        objrmi.Visibility = Visibility.Visible
                        Exit For
                    End If
                Next
            Else
                objmnt.Visibility = Visibility.Collapsed
                Dim strnameRmi As String = objmnt.Name.Replace("mnt", "rmi")
                For intRimMarketEye = 0 To rgView.Items.Count - 1
                    Dim objrmi As Control = rgView.Items(intRimMarketEye)
                    If strnameRmi <> "" AndAlso objrmi.Name = strnameRmi Then
                        objrmi.Visibility = Visibility.Collapsed
                        Exit For
                    End If
                Next
            End If
        Next
        ' Last pass into rgView; whatever it sets for a shared name is final for this call.
        For intmntViewWareHouseDetails = 0 To mntViewWareHouseDetails.Items.Count - 1
            Dim objmnt As Control = mntViewWareHouseDetails.Items(intmntViewWareHouseDetails)
            If Not String.IsNullOrWhiteSpace(objmnt.Uid) AndAlso pstrid.Contains(CInt(objmnt.Uid)) Then
                objmnt.Visibility = Visibility.Visible
                Dim strnameRmi As String = objmnt.Name.Replace("mnt", "rmi")
                For intRimViewWareHouseDetails = 0 To rgView.Items.Count - 1
                    Dim objrmi As Control = rgView.Items(intRimViewWareHouseDetails)
                    If objrmi.Name = strnameRmi Then
                        objrmi.Visibility = Visibility.Visible
                        Exit For
                    End If
                Next
            Else
                objmnt.Visibility = Visibility.Collapsed
                Dim strnameRmi As String = objmnt.Name.Replace("mnt", "rmi")
                For intRimViewWareHouseDetails = 0 To rgView.Items.Count - 1
                    Dim objrmi As Control = rgView.Items(intRimViewWareHouseDetails)
                    If strnameRmi <> "" AndAlso objrmi.Name = strnameRmi Then
                        objrmi.Visibility = Visibility.Collapsed
                        Exit For
                    End If
                Next
            End If
        Next
        ' mntATS is the only menu paired with rgAts, so each rgAts item's visibility comes from a
        ' single source.
        For intmntATS = 0 To mntATS.Items.Count - 1
            Dim objmnt As Control = mntATS.Items(intmntATS)
            If Not String.IsNullOrWhiteSpace(objmnt.Uid) AndAlso pstrid.Contains(CInt(objmnt.Uid)) Then
                objmnt.Visibility = Visibility.Visible
                Dim strnameRmi As String = objmnt.Name.Replace("mnt", "rmi")
                ' Example: an allowed mntATS item named "mntATSOrders" shows the rgAts item
                ' "rmiATSOrders", if one exists. If none does, only the menu item changes.
                For intRimATS = 0 To rgAts.Items.Count - 1
                    Dim objrmi As Control = rgAts.Items(intRimATS)
                    If objrmi.Name = strnameRmi Then
                        objrmi.Visibility = Visibility.Visible
                        Exit For
                    End If
                Next
            Else
                objmnt.Visibility = Visibility.Collapsed
                Dim strnameRmi As String = objmnt.Name.Replace("mnt", "rmi")
                For intRimATS = 0 To rgAts.Items.Count - 1
                    Dim objrmi As Control = rgAts.Items(intRimATS)
                    If strnameRmi <> "" AndAlso objrmi.Name = strnameRmi Then
                        objrmi.Visibility = Visibility.Collapsed

                        Exit For
                    End If
                Next
            End If
        Next
        ' mntEmployee is the only menu paired with rgEmployee.
        For intmntEmployee = 0 To mntEmployee.Items.Count - 1
            Dim objmnt As Control = mntEmployee.Items(intmntEmployee)
            If Not String.IsNullOrWhiteSpace(objmnt.Uid) AndAlso pstrid.Contains(CInt(objmnt.Uid)) Then
                objmnt.Visibility = Visibility.Visible
                Dim strnameRmi As String = objmnt.Name.Replace("mnt", "rmi")
                For intRimEmployee = 0 To rgEmployee.Items.Count - 1
                    Dim objrmi As Control = rgEmployee.Items(intRimEmployee)
                    If objrmi.Name = strnameRmi Then
                        objrmi.Visibility = Visibility.Visible
                        Exit For
                    End If
                Next
            Else
                ' The menu item is collapsed before the search, so it is hidden even when no
                ' rgEmployee item matches.
                objmnt.Visibility = Visibility.Collapsed
                Dim strnameRmi As String = objmnt.Name.Replace("mnt", "rmi")
                For intRimEmployee = 0 To rgEmployee.Items.Count - 1
                    Dim objrmi As Control = rgEmployee.Items(intRimEmployee)
                    If strnameRmi <> "" AndAlso objrmi.Name = strnameRmi Then
                        objrmi.Visibility = Visibility.Collapsed
                        Exit For
                    End If
                Next
            End If
        Next
        ' mntAdmin, mntAdminSurveillance and mntAdminDownloadReports all map into rgAdmin, in that
        ' order, so the last of them to produce a given rmi name decides it.
        For intmntAdmin = 0 To mntAdmin.Items.Count - 1
            Dim objmnt As Control = mntAdmin.Items(intmntAdmin)
            If Not String.IsNullOrWhiteSpace(objmnt.Uid) AndAlso pstrid.Contains(CInt(objmnt.Uid)) Then
                objmnt.Visibility = Visibility.Visible
                Dim strnameRmi As String = objmnt.Name.Replace("mnt", "rmi")
                For intRimAdmin = 0 To rgAdmin.Items.Count - 1
                    Dim objrmi As Control = rgAdmin.Items(intRimAdmin)
                    If objrmi.Name = strnameRmi Then
                        objrmi.Visibility = Visibility.Visible
                        Exit For
                    End If
                Next
            Else
                objmnt.Visibility = Visibility.Collapsed
                Dim strnameRmi As String = objmnt.Name.Replace("mnt", "rmi")
                For intRimAdmin = 0 To rgAdmin.Items.Count - 1
                    Dim objrmi As Control = rgAdmin.Items(intRimAdmin)
                    If strnameRmi <> "" AndAlso objrmi.Name = strnameRmi Then
                        objrmi.Visibility = Visibility.Collapsed
                        Exit For
                    End If
                Next
            End If
        Next
        ' Second rgAdmin pass, for mntAdminSurveillance; the logic matches the mntAdmin pass.
        For intmntAdminSurveillance = 0 To mntAdminSurveillance.Items.Count - 1
            Dim objmnt As Control = mntAdminSurveillance.Items(intmntAdminSurveillance)
            If Not String.IsNullOrWhiteSpace(objmnt.Uid) AndAlso pstrid.Contains(CInt(objmnt.Uid)) Then
                objmnt.Visibility = Visibility.Visible
                Dim strnameRmi As String = objmnt.Name.Replace("mnt", "rmi")
                For intRimAdminSurveillance = 0 To rgAdmin.Items.Count - 1
                    Dim objrmi As Control = rgAdmin.Items(intRimAdminSurveillance)
                    If objrmi.Name = strnameRmi Then
                        objrmi.Visibility = Visibility.Visible
                        Exit For
                    End If
                Next
            Else
                objmnt.Visibility = Visibility.Collapsed
                Dim strnameRmi As String = objmnt.Name.Replace("mnt", "rmi")
                For intRimAdminSurveillance = 0 To rgAdmin.Items.Count - 1
                    Dim objrmi As Control = rgAdmin.Items(intRimAdminSurveillance)
                    If strnameRmi <> "" AndAlso objrmi.Name = strnameRmi Then
                        objrmi.Visibility = Visibility.Collapsed
                        Exit For
                    End If
                Next
            End If
        Next
        ' Third and final rgAdmin pass, for mntAdminDownloadReports.
        For intmntAdminDownloadReports = 0 To mntAdminDownloadReports.Items.Count - 1
            Dim objmnt As Control = mntAdminDownloadReports.Items(intmntAdminDownloadReports)
            If Not String.IsNullOrWhiteSpace(objmnt.Uid) AndAlso pstrid.Contains(CInt(objmnt.Uid)) Then
                objmnt.Visibility = Visibility.Visible
                Dim strnameRmi As String = objmnt.Name.Replace("mnt", "rmi")
                For intRimAdminDownload = 0 To rgAdmin.Items.Count - 1
                    Dim objrmi As Control = rgAdmin.Items(intRimAdminDownload)
                    If objrmi.Name = strnameRmi Then
                        objrmi.Visibility = Visibility.Visible
                        Exit For
                    End If
                Next
            Else
                objmnt.Visibility = Visibility.Collapsed
                Dim strnameRmi As String = objmnt.Name.Replace("mnt", "rmi")
                For intRimAdminDownload = 0 To rgAdmin.Items.Count - 1
                    Dim objrmi As Control = rgAdmin.Items(intRimAdminDownload)
                    If strnameRmi <> "" AndAlso objrmi.Name = strnameRmi Then
                        objrmi.Visibility = Visibility.Collapsed
                        Exit For
                    End If
                Next
            End If
        Next
        ' mntTools, mntToolsChangePassword and mntToolsDownload all map into rgTools, in that
        ' order.
        For intmntTools = 0 To mntTools.Items.Count - 1
            Dim objmnt As Control = mntTools.Items(intmntTools)
            If Not String.IsNullOrWhiteSpace(objmnt.Uid) AndAlso pstrid.Contains(CInt(objmnt.Uid)) Then
                objmnt.Visibility = Visibility.Visible
                Dim strnameRmi As String = objmnt.Name.Replace("mnt", "rmi")
                For intRimTools = 0 To rgTools.Items.Count - 1
                    Dim objrmi As Control = rgTools.Items(intRimTools)
                    If objrmi.Name = strnameRmi Then
                        objrmi.Visibility = Visibility.Visible
                        Exit For
                    End If
                Next
            Else
                objmnt.Visibility = Visibility.Collapsed
                Dim strnameRmi As String = objmnt.Name.Replace("mnt", "rmi")
                For intRimTools = 0 To rgTools.Items.Count - 1
                    Dim objrmi As Control = rgTools.Items(intRimTools)
                    If strnameRmi <> "" AndAlso objrmi.Name = strnameRmi Then
                        objrmi.Visibility = Visibility.Collapsed
                        Exit For
                    End If
                Next
            End If
        Next
        ' Second rgTools pass; for a shared rmi name it replaces the mntTools result.
        For intmntToolsChangePassword = 0 To mntToolsChangePassword.Items.Count - 1
            Dim objmnt As Control = mntToolsChangePassword.Items(intmntToolsChangePassword)
            If Not String.IsNullOrWhiteSpace(objmnt.Uid) AndAlso pstrid.Contains(CInt(objmnt.Uid)) Then
                objmnt.Visibility = Visibility.Visible
                Dim strnameRmi As String = objmnt.Name.Replace("mnt", "rmi")
                For intRimToolsChangePassword = 0 To rgTools.Items.Count - 1
                    Dim objrmi As Control = rgTools.Items(intRimToolsChangePassword)
                    If objrmi.Name = strnameRmi Then
                        objrmi.Visibility = Visibility.Visible
                        Exit For
                    End If
                Next
            Else
                objmnt.Visibility = Visibility.Collapsed
                Dim strnameRmi As String = objmnt.Name.Replace("mnt", "rmi")
                For intRimToolsChangePassword = 0 To rgTools.Items.Count - 1
                    Dim objrmi As Control = rgTools.Items(intRimToolsChangePassword)
                    If strnameRmi <> "" AndAlso objrmi.Name = strnameRmi Then
                        objrmi.Visibility = Visibility.Collapsed
                        Exit For
                    End If
                Next
            End If
        Next
        ' Final rgTools pass, so its outcome for a shared name is the one left after the call.
        For intmntToolsDownload = 0 To mntToolsDownload.Items.Count - 1
            Dim objmnt As Control = mntToolsDownload.Items(intmntToolsDownload)
            If Not String.IsNullOrWhiteSpace(objmnt.Uid) AndAlso pstrid.Contains(CInt(objmnt.Uid)) Then
                objmnt.Visibility = Visibility.Visible
                Dim strnameRmi As String = objmnt.Name.Replace("mnt", "rmi")
                For intrgToolsDownload = 0 To rgTools.Items.Count - 1
                    Dim objrmi As Control = rgTools.Items(intrgToolsDownload)
                    If objrmi.Name = strnameRmi Then
                        objrmi.Visibility = Visibility.Visible
                        Exit For
                    End If
                Next
            Else
                objmnt.Visibility = Visibility.Collapsed
                Dim strnameRmi As String = objmnt.Name.Replace("mnt", "rmi")
                For intrgToolsDownload = 0 To rgTools.Items.Count - 1
                    Dim objrmi As Control = rgTools.Items(intrgToolsDownload)
                    If strnameRmi <> "" AndAlso objrmi.Name = strnameRmi Then
                        objrmi.Visibility = Visibility.Collapsed
                        Exit For
                    End If
                Next
            End If
        Next
        ' mntUsefulLinks has no ribbon counterpart, so only the menu items themselves are shown or
        ' collapsed and no rmi name is built.
        For intmntUsefulLinks = 0 To mntUsefulLinks.Items.Count - 1
            Dim objmnt As Control = mntUsefulLinks.Items(intmntUsefulLinks)
            ' The same Uid rules apply: a blank Uid collapses the item, and a non-numeric Uid
            ' makes CInt throw.
            If Not String.IsNullOrWhiteSpace(objmnt.Uid) AndAlso pstrid.Contains(CInt(objmnt.Uid)) Then
                objmnt.Visibility = Visibility.Visible
            Else
                objmnt.Visibility = Visibility.Collapsed
            End If
        Next
    End Sub
End Class
