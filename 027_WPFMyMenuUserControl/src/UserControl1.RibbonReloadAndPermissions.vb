' Shows and hides the ribbon tabs and application-menu entries of this user control, and saves or
' applies per-user menu settings kept in text files. loadOriginalRibbon and loadLogOutRibbon walk
' the same tree: each ribbon tab with its groups, then the application menu down to two levels
' below its top entries. They set each node Visible or Collapsed, and both empty the groups of
' each tab. WriteQuickMenusInFile saves the control names of nine fixed groups as one
' comma-separated line. Removemenusaspertextfile reads a comma-separated file and collapses whole
' sections or single entries, matching entries by names built as "mnt" + section + entry. Because
' it only ever collapses, anything it should show again must first be made visible, for instance
' by loadOriginalRibbon.
Imports RibbonControlsLibrary
Imports Microsoft.Windows.Controls.Ribbon
Imports System
Imports System.IO
Partial Public Class UserControl1
    Inherits System.Windows.Controls.UserControl
    ''' <summary>
    ''' Makes every tab and every application-menu node visible again, so it undoes loadLogOutRibbon
    ''' and any collapsing done by Removemenusaspertextfile. It also empties every group on every
    ''' tab, so group contents must be added again after this call.
    ''' </summary>
    Public Sub loadOriginalRibbon()
        '********  this function loades all the elements of the ribbon whichever are hidden
        '********  whenever a new tab will be added it shuld be called
        ''''' load original ribbon
        Dim iTabLoop, iGrpLoop, iNodeLoop, iSNode, jNodeLoop, jSNode As Integer

        ' Only this method empties mlist; loadLogOutRibbon leaves it as it is.
        mlist.Clear()
        '*********** load Hidden original Tabs ************

        For iTabLoop = 0 To MyRibbon.Items.Count - 1
            ' Assumes every item of MyRibbon is a RibbonTab and every item of a tab is a
            ' RibbonGroup; any other item type fails this implicit conversion.
            Dim pctabOrig As RibbonTab = MyRibbon.Items(iTabLoop)
            pctabOrig.Visibility = Windows.Visibility.Visible

            '*************** load hidden Groups of original Tabs ************

            For iGrpLoop = 0 To pctabOrig.Items.Count - 1
                Dim pcgrpOrig As RibbonGroup = pctabOrig.Items(iGrpLoop)

                '************** clear all elements of original  groups if any **********
                pcgrpOrig.Items.Clear()
            Next 'level 2 loop closed for Hidden original Groups within Hidden original Tab
        Next 'level 1 loop closed for Hidden original Tabs
        '*************** application menu load

        For iNodeLoop = 0 To rAppMenu.Items.Count - 1      'for appmenu
            ' oNode is typed Object, so Visibility and Items are bound at run time and work for
            ' any node type that has those members.
            Dim oNode As Object = rAppMenu.Items(iNodeLoop)
            oNode.Visibility = Windows.Visibility.Visible
            'if node of app menu is not a separator that means it is tab folder
            If oNode.GetType IsNot GetType(Microsoft.Windows.Controls.Ribbon.RibbonSeparator) Then
                ' Separators have no Items collection, so only non-separator top entries are
                ' opened; their children are opened one more level.
                For iSNode = 0 To oNode.Items.Count - 1     'open tab folder
                    Dim jNode As Object = oNode.Items(iSNode)    'child node 
                    jNode.Visibility = Windows.Visibility.Visible        'make it visible
                    If jNode.GetType IsNot GetType(Microsoft.Windows.Controls.Ribbon.RibbonSeparator) Then
                        ' Grandchildren are made visible but not opened further, so nodes three
                        ' levels below the menu root keep their current visibility.
                        For jSNode = 0 To jNode.Items.Count - 1     'open sub folder
                            Dim kNode As Object = jNode.Items(jSNode)    'child node 
                            kNode.Visibility = Windows.Visibility.Visible        'make it visible
                        Next
                    End If
                Next


            End If




        Next
    End Sub
    ''' <summary>
    ''' Mirror of loadOriginalRibbon that collapses the same tabs and application-menu nodes instead
    ''' of showing them. It still empties every group, but it leaves mlist untouched.
    ''' </summary>
    Public Sub loadLogOutRibbon()
        '********  this function hides all the elements of the ribbon wisible 
        '********  whenever a new tab will be added it shuld be called
        ''''' load original ribbon
        Dim iTabLoop, iGrpLoop, iNodeLoop, iSNode, jNodeLoop, jSNode As Integer

        '*********** hide original Tabs ************

        For iTabLoop = 0 To MyRibbon.Items.Count - 1
            Dim pctabOrig As RibbonTab = MyRibbon.Items(iTabLoop)
            pctabOrig.Visibility = Windows.Visibility.Collapsed

            '*************** load Groups of original Tabs ************

            For iGrpLoop = 0 To pctabOrig.Items.Count - 1
                Dim pcgrpOrig As RibbonGroup = pctabOrig.Items(iGrpLoop)

                '************** clear all elements of original  groups if any **********
                pcgrpOrig.Items.Clear()
            Next 'level 2 loop closed for original Groups within original Tab
        Next 'level 1 loop closed for original Tabs
        '*************** application menu load

        For iNodeLoop = 0 To rAppMenu.Items.Count - 1      'for appmenu
            Dim oNode As Object = rAppMenu.Items(iNodeLoop)
            ' A collapsed top entry takes no layout space, so its children are hidden on screen
            ' whether or not the loops below reach them.
            oNode.Visibility = Windows.Visibility.Collapsed
            'if node of app menu is not a separator that means it is tab folder
            If oNode.GetType IsNot GetType(Microsoft.Windows.Controls.Ribbon.RibbonSeparator) Then
                For iSNode = 0 To oNode.Items.Count - 1     'open tab folder
                    Dim jNode As Object = oNode.Items(iSNode)    'child node 
                    jNode.Visibility = Windows.Visibility.Collapsed        'hide it
                    If jNode.GetType IsNot GetType(Microsoft.Windows.Controls.Ribbon.RibbonSeparator) Then
                        For jSNode = 0 To jNode.Items.Count - 1     'open sub folder
                            Dim kNode As Object = jNode.Items(jSNode)    'child node 
                            kNode.Visibility = Windows.Visibility.Collapsed        'hide it
                        Next
                    End If
                Next


            End If
        Next


    End Sub

    ''' <summary>
    ''' Builds one comma-separated line from the Name of every control in the quick-access group and
    ''' eight named groups, then replaces the user's QuickMenus.txt with it. Each item must be a
    ''' Control, or the CType in that group's loop throws InvalidCastException.
    ''' </summary>
    Public Sub WriteQuickMenusInFile()
        Dim Mywriter As StreamWriter
        Dim strMenu As String
        Dim rgBar As Object
        Dim myrgBar As Object
        ' Every name, including the last, is followed by a comma, so two items named rmiOpen and
        ' rmiSave give "rmiOpen,rmiSave," and empty groups give an empty line.
        strMenu = String.Empty
        ' Groups are written in this fixed order: quick access, View, VELROREN, Ats, File, Admin,
        ' Tools, Employee, MarketEye.
        For i = 0 To rgQuickAccess.Items.Count - 1
            rgBar = rgQuickAccess.Items(i)
            strMenu = strMenu & CType(rgBar, System.Windows.Controls.Control).Name & ","
        Next

        For i = 0 To rgView.Items.Count - 1
            myrgBar = rgView.Items(i)
            strMenu = strMenu & CType(myrgBar, System.Windows.Controls.Control).Name & ","
        Next
        For i = 0 To rgVELROREN.Items.Count - 1
            myrgBar = rgVELROREN.Items(i)
            strMenu = strMenu & CType(myrgBar, System.Windows.Controls.Control).Name & ","
        Next
        For i = 0 To rgAts.Items.Count - 1
            myrgBar = rgAts.Items(i)
            strMenu = strMenu & CType(myrgBar, System.Windows.Controls.Control).Name & ","
        Next
        For i = 0 To rgFile.Items.Count - 1
            myrgBar = rgFile.Items(i)
            strMenu = strMenu & CType(myrgBar, System.Windows.Controls.Control).Name & ","
        Next
        For i = 0 To rgAdmin.Items.Count - 1
            myrgBar = rgAdmin.Items(i)
            strMenu = strMenu & CType(myrgBar, System.Windows.Controls.Control).Name & ","
        Next
        For i = 0 To rgTools.Items.Count - 1
            myrgBar = rgTools.Items(i)
            strMenu = strMenu & CType(myrgBar, System.Windows.Controls.Control).Name & ","
        Next
        For i = 0 To rgEmployee.Items.Count - 1
            myrgBar = rgEmployee.Items(i)
            strMenu = strMenu & CType(myrgBar, System.Windows.Controls.Control).Name & ","
        Next
        For i = 0 To rgMarketEye.Items.Count - 1
            myrgBar = rgMarketEye.Items(i)
            strMenu = strMenu & CType(myrgBar, System.Windows.Controls.Control).Name & ","
        Next


        ' Replace acts on every occurrence, not just prefixes: "rmiOpen,rmiSave," becomes
        ' "mntOpen,mntSave,", and any "rmi" inside a name changes as well.
        strMenu = strMenu.Replace("rmi", "mnt")
        ' The path is pstrPath\struser\QuickMenus.txt; the struser folder must already exist,
        ' since StreamWriter throws DirectoryNotFoundException if it does not.
        If File.Exists((pstrPath & "\" & struser & "\" & "QuickMenus.txt")) = True Then
            File.Delete((pstrPath & "\" & struser & "\" & "QuickMenus.txt"))
        End If


        ' StreamWriter would overwrite the file anyway; the Delete above only makes the removal
        ' explicit.
        Mywriter = New StreamWriter((pstrPath & "\" & struser & "\" & "QuickMenus.txt"))
        Mywriter.WriteLine(strMenu)
        Mywriter.Close()
    End Sub


    ''' <summary>
    ''' Reads the file at pstrMenuName line by line; a missing file means nothing is hidden. Each
    ''' line is section[,entry]. With only a section name, that section's application-menu item and
    ''' its ribbon tab are collapsed. With an entry as well, the array goes to the matching
    ''' RemoveMenuFrom helper.
    ''' </summary>
    Public Sub Removemenusaspertextfile(ByVal pstrMenuName As String)
        Dim Myreader As StreamReader
        Dim strline As String
        Dim iloop As Integer
        Dim strarray() As String
        If File.Exists(pstrMenuName) = False Then
            Exit Sub
        End If
        ' The reader is opened before the Try, so the Finally below closes it even when a helper
        ' throws partway through the file.
        Myreader = New StreamReader(pstrMenuName)
        Try
        strline = Myreader.ReadLine

        Do While strline IsNot Nothing
            ' Split always returns at least one field, so an empty line gives one empty field that
            ' matches no case and is skipped. "File," gives two fields, with an empty entry.
            strarray = strline.Split(New [Char]() {","c})
            If strarray.Length > 0 Then
                ' The section name is compared in upper case, so "file", "File" and "FILE" all
                ' match; a section not listed here is ignored without error.
                Select Case (strarray(0)).ToUpper

                    Case "File".ToUpper
                        ' Helpers read only strarray(1), so a line such as "File,Open,Save" acts
                        ' on Open alone and Save is ignored.
                        If strarray.Length > 1 Then
                            RemoveMenuFromFile(strarray)
                        Else
                            mntFile.Visibility = Windows.Visibility.Collapsed
                            tabFile.Visibility = Windows.Visibility.Collapsed
                        End If
                    Case "View".ToUpper
                        If strarray.Length > 1 Then
                            RemoveMenuFromView(strarray)
                        Else
                            mntView.Visibility = Windows.Visibility.Collapsed
                            tabView.Visibility = Windows.Visibility.Collapsed
                        End If
                    Case "MarketEye".ToUpper
                        If strarray.Length > 1 Then
                            RemoveMenuFromMarketEye(strarray)
                        Else
                            mntMarketEye.Visibility = Windows.Visibility.Collapsed
                            tabMarketEye.Visibility = Windows.Visibility.Collapsed
                        End If
                    Case "Admin".ToUpper
                        If strarray.Length > 1 Then
                            RemoveMenuFromAdmin(strarray)
                        Else
                            mntAdmin.Visibility = Windows.Visibility.Collapsed
                            tabAdmin.Visibility = Windows.Visibility.Collapsed
                        End If
                    Case "Tools".ToUpper
                        If strarray.Length > 1 Then
                            RemoveMenuFromTools(strarray)
                        Else
                            mntTools.Visibility = Windows.Visibility.Collapsed
                            tabTools.Visibility = Windows.Visibility.Collapsed
                        End If
                    Case "Employee".ToUpper
                        If strarray.Length > 1 Then
                            RemoveMenuFromEmployee(strarray)
                        Else
                            mntEmployee.Visibility = Windows.Visibility.Collapsed
                            tabEmployee.Visibility = Windows.Visibility.Collapsed
                        End If
                    Case "UsefulLinks".ToUpper
                        If strarray.Length > 1 Then
                            RemoveMenuFromUseFullLinks(strarray)
                        Else
                            ' UsefulLinks has no ribbon tab here, so only its application-menu
                            ' item is collapsed.
                            mntUsefulLinks.Visibility = Windows.Visibility.Collapsed
                     
                        End If
                    Case "VELROREN".ToUpper
                        If strarray.Length > 1 Then
                            RemoveMenuFromVELROREN(strarray)
                        Else
                            mntVELROREN.Visibility = Windows.Visibility.Collapsed
                            tabVELROREN.Visibility = Windows.Visibility.Collapsed
                        End If
                    Case "ATS".ToUpper
                        If strarray.Length > 1 Then
                            RemoveMenuFromAts(strarray)
                        Else
                            mntATS.Visibility = Windows.Visibility.Collapsed
                            tabAts.Visibility = Windows.Visibility.Collapsed
                        End If
                    Case "HELP".ToUpper
                        If strarray.Length > 1 Then
                            RemoveMenuFromHelp(strarray)
                        Else
                            ' HELP, like UsefulLinks, collapses only its application-menu item.
                            mntHelp.Visibility = Windows.Visibility.Collapsed

                        End If
                End Select

            End If
            strline = Myreader.ReadLine
        Loop
        Finally
            Myreader.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Collapses the first entry under mntFile whose trimmed Name equals "mntFile" followed by
    ''' pstrarray(1), compared in upper case. The line "File,Open" looks for MNTFILEOPEN. Only the
    ''' first match is hidden. The caller guarantees pstrarray(1) exists.
    ''' </summary>
    Private Sub RemoveMenuFromFile(ByVal pstrarray() As String)
        Dim iloop As Integer
        Dim mymenu As Object
        Dim mysubmenu As Object
        Dim myappsubmenu As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
        Dim jLoop As Integer

        For iloop = 0 To mntFile.Items.Count - 1
            mymenu = mntFile.Items(iloop)
            ' GetType Is checks the exact type, so a subclass of RibbonApplicationMenuItem takes
            ' the Else branch, and its children are searched there.
            If mymenu.GetType Is GetType(Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem) Then
                If (CType(mymenu, System.Windows.Controls.Control).Name).Trim.ToUpper = CStr("mntFile".ToUpper & (pstrarray(1)).Trim.ToUpper) Then
                    CType(mymenu, System.Windows.Controls.Control).Visibility = Windows.Visibility.Collapsed
                    ' A matching RibbonApplicationMenuItem is collapsed without searching its
                    ' children; children are searched only for top entries of other types.
                    Exit For
                End If
            Else

                If (CType(mymenu, System.Windows.Controls.Control).Name).Trim.ToUpper = CStr("mntFile".ToUpper & (pstrarray(1)).Trim.ToUpper) Then
                    CType(mymenu, System.Windows.Controls.Control).Visibility = Windows.Visibility.Collapsed
                    Exit For
                End If
                ' The If operator evaluates only the chosen branch, so a separator gives an upper
                ' bound of -1 and its missing Items member is never touched.
                For jLoop = 0 To If(mymenu.GetType Is GetType(Microsoft.Windows.Controls.Ribbon.RibbonSeparator), 0, mymenu.Items.Count) - 1
                    mysubmenu = mymenu.Items(jLoop)

                    ' Children of a top-level entry that are not RibbonApplicationMenuItems
                    ' are skipped.
                    myappsubmenu = TryCast(mysubmenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem)
                    ' TryCast lets children of any other type be passed over instead of raising
                    ' InvalidCastException.
                    If myappsubmenu IsNot Nothing AndAlso (myappsubmenu.Name).Trim.ToUpper = CStr("mntFile".ToUpper & (pstrarray(1)).Trim.ToUpper) Then
                        myappsubmenu.Visibility = Windows.Visibility.Collapsed
                        ' Exit Sub ends the whole search at the first matching child, as Exit For
                        ' does at the top level.
                        Exit Sub
                    End If
                Next
            End If


        Next


    End Sub
    ''' <summary>
    ''' Same search as RemoveMenuFromFile but under mntView with the "mntView" prefix, so
    ''' "View,Grid" looks for MNTVIEWGRID.
    ''' </summary>
    Private Sub RemoveMenuFromView(ByVal pstrarray() As String)
        Dim iloop As Integer
        Dim mymenu As Object
        Dim mysubmenu As Object
        Dim myappsubmenu As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
        Dim jLoop As Integer

        For iloop = 0 To mntView.Items.Count - 1
            mymenu = mntView.Items(iloop)
            If mymenu.GetType Is GetType(Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem) Then
                If (CType(mymenu, System.Windows.Controls.Control).Name).Trim.ToUpper = CStr("mntView".ToUpper & (pstrarray(1)).Trim.ToUpper) Then
                    CType(mymenu, System.Windows.Controls.Control).Visibility = Windows.Visibility.Collapsed
                    Exit For
                End If
            Else

                If (CType(mymenu, System.Windows.Controls.Control).Name).Trim.ToUpper = CStr("mntView".ToUpper & (pstrarray(1)).Trim.ToUpper) Then
                    CType(mymenu, System.Windows.Controls.Control).Visibility = Windows.Visibility.Collapsed
                    Exit For
                End If
                For jLoop = 0 To If(mymenu.GetType Is GetType(Microsoft.Windows.Controls.Ribbon.RibbonSeparator), 0, mymenu.Items.Count) - 1
                    mysubmenu = mymenu.Items(jLoop)

                    ' Unlike RemoveMenuFromFile, children are converted with CType, so each child
                    ' of a searched top entry must be a RibbonApplicationMenuItem or
                    ' InvalidCastException ends the file read in Removemenusaspertextfile.
                    myappsubmenu = CType(mysubmenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem)
                    If (myappsubmenu.Name).Trim.ToUpper = CStr("mntView".ToUpper & (pstrarray(1)).Trim.ToUpper) Then
                        myappsubmenu.Visibility = Windows.Visibility.Collapsed
                        Exit Sub
                    End If
                Next
            End If


        Next


    End Sub
    ''' <summary>
    ''' Same search under mntMarketEye with the "mntMarketEye" prefix; "MarketEye,Quotes" looks for
    ''' MNTMARKETEYEQUOTES.
    ''' </summary>
    Private Sub RemoveMenuFromMarketEye(ByVal pstrarray() As String)
        Dim iloop As Integer
        Dim mymenu As Object
        Dim mysubmenu As Object
        Dim myappsubmenu As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
        Dim jLoop As Integer

        For iloop = 0 To mntMarketEye.Items.Count - 1
            mymenu = mntMarketEye.Items(iloop)
            If mymenu.GetType Is GetType(Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem) Then
                If (CType(mymenu, System.Windows.Controls.Control).Name).Trim.ToUpper = CStr("mntMarketEye".ToUpper & (pstrarray(1)).Trim.ToUpper) Then
                    CType(mymenu, System.Windows.Controls.Control).Visibility = Windows.Visibility.Collapsed
                    Exit For
                End If
            Else

                If (CType(mymenu, System.Windows.Controls.Control).Name).Trim.ToUpper = CStr("mntMarketEye".ToUpper & (pstrarray(1)).Trim.ToUpper) Then
                    CType(mymenu, System.Windows.Controls.Control).Visibility = Windows.Visibility.Collapsed
                    Exit For
                End If
                For jLoop = 0 To If(mymenu.GetType Is GetType(Microsoft.Windows.Controls.Ribbon.RibbonSeparator), 0, mymenu.Items.Count) - 1
                    mysubmenu = mymenu.Items(jLoop)

                    ' As in RemoveMenuFromView, CType requires every child searched here to be a
                    ' RibbonApplicationMenuItem.
                    myappsubmenu = CType(mysubmenu, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem)
                    If (myappsubmenu.Name).Trim.ToUpper = CStr("mntMarketEye".ToUpper & (pstrarray(1)).Trim.ToUpper) Then
                        myappsubmenu.Visibility = Windows.Visibility.Collapsed
                        Exit Sub
                    End If
                Next
            End If


        Next


    End Sub
End Class
