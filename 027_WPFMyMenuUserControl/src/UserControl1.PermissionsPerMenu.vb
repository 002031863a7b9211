' Hides one named entry in one of the control's ribbon menus by collapsing it. Each private method
' serves one menu field and one name prefix. It joins that prefix with the trimmed second element
' of the string array it is given. It then compares the result, ignoring case, with the trimmed
' Name of each top-level entry and, for entries that are not exactly RibbonApplicationMenuItem,
' with the Names of their direct children. The search stops at the first match, so a call
' collapses at most one entry, and nothing here makes an entry visible again.
#Region "Imports directives"
Imports System.Linq
Imports System.Windows.Controls
Imports Microsoft.Windows.Controls.Ribbon
#End Region

Partial Public Class UserControl1
    Inherits System.Windows.Controls.UserControl

#Region "private structures"
#Region " private methods "
#Region " MnuAdmin "
    ''' <summary>
    ''' Expects pstrarray to hold at least two elements, because only element 1 is read. A shorter
    ''' array raises IndexOutOfRangeException as soon as the menu has an entry to compare. Example:
    ''' pstrarray(1) = " users " gives the target "MNTADMINUSERS", which matches an entry named
    ''' "mntAdminUsers". If nothing matches, the loop ends and the menu is unchanged.
    ''' </summary>
    Private Sub RemoveMenuFromAdmin(ByVal pstrarray As String())
        Dim intcounter As Integer
        Dim intcounter2 As Integer
        ' Entries are visited in menu order, and each top-level entry is tested before its
        ' children. When two entries share the target name, the earlier one is the one collapsed.
        For intcounter = 0 To mntAdmin.Items.Count - 1
            Dim itst As Object = mntAdmin.Items(intcounter)
            ' GetType Is tests the exact runtime type, so a subclass of RibbonApplicationMenuItem
            ' goes to the Else branch and has its children searched. A plain
            ' RibbonApplicationMenuItem is only compared itself; its own children are never
            ' examined.
            If itst.GetType Is GetType(RibbonApplicationMenuItem) Then
                Dim itstmnu As RibbonApplicationMenuItem = DirectCast(itst, RibbonApplicationMenuItem)
                If itstmnu.Name.Trim.ToUpper = "mntAdmin".ToUpper + pstrarray(1).Trim.ToUpper Then
                    ' Collapsed, unlike Hidden, also gives up the entry's layout space, so the
                    ' remaining entries close the gap.
                    itstmnu.Visibility = Windows.Visibility.Collapsed
                    Exit Sub
                End If
            Else
                ' This is a late-bound call. Entries reaching here must be Controls that expose an
                ' Items collection; a separator has none and is skipped.
                If CType(itst, Control).Name.Trim.ToUpper = "mntAdmin".ToUpper + pstrarray(1).Trim.ToUpper Then
                    ' Every entry reaching the Else branch must be a Control, or CType throws
                    ' InvalidCastException. A matching container is collapsed together with
                    ' everything inside it.
                    CType(itst, Control).Visibility = Windows.Visibility.Collapsed
                    Exit Sub
                Else
                    ' For a RibbonSeparator the upper bound is -1, so the body never runs. For any
                    ' other container the loop covers indices 0 to Count - 1; for example, a group
                    ' with 3 children gives 0 To 2.
                    For intcounter2 = 0 To If(itst.GetType Is GetType(RibbonSeparator), 0, itst.Items.Count) - 1
                        ' Each child must be a RibbonApplicationMenuItem, since DirectCast throws
                        ' InvalidCastException for any other type, a nested separator included.
                        Dim itmnu As RibbonApplicationMenuItem = DirectCast(itst.Items(intcounter2), RibbonApplicationMenuItem)
                        If itmnu.Name.Trim.ToUpper = "mntAdmin".ToUpper + pstrarray(1).Trim.ToUpper Then
                            itmnu.Visibility = Windows.Visibility.Collapsed
                            Exit Sub
                        End If
                    Next
                End If
            End If
        Next
    End Sub
#End Region

#Region " Mnu Employee "
    ''' <summary>
    ''' Same search as RemoveMenuFromAdmin, over mntEmployee with the prefix "mntEmployee"; for
    ''' pstrarray(1) = "Payroll" the target is "MNTEMPLOYEEPAYROLL".
    ''' </summary>
    Private Sub RemoveMenuFromEmployee(ByVal pstrarray As String())
        Dim intcounter As Integer
        Dim intcounter2 As Integer
        ' When mntEmployee has no entries, the bound is -1 and the method returns without reading
        ' pstrarray.
        For intcounter = 0 To mntEmployee.Items.Count - 1
            Dim itst As Object = mntEmployee.Items(intcounter)
            If itst.GetType Is GetType(RibbonApplicationMenuItem) Then
                Dim itstmnu As RibbonApplicationMenuItem = DirectCast(itst, RibbonApplicationMenuItem)
                ' Both sides are trimmed and upper-cased, so leading or trailing spaces and letter
                ' case do not matter. Spaces inside pstrarray(1) are kept and must match.
                If itstmnu.Name.Trim.ToUpper = "mntEmployee".ToUpper + pstrarray(1).Trim.ToUpper Then
                    itstmnu.Visibility = Windows.Visibility.Collapsed
                    Exit Sub
                End If
            Else
                If CType(itst, Control).Name.Trim.ToUpper = "mntEmployee".ToUpper + pstrarray(1).Trim.ToUpper Then
                    CType(itst, Control).Visibility = Windows.Visibility.Collapsed
                    Exit Sub
                Else
                    ' Only direct children are searched, so an entry nested two levels below
                    ' mntEmployee is never matched.
                    For intcounter2 = 0 To If(itst.GetType Is GetType(RibbonSeparator), 0, itst.Items.Count) - 1
                        Dim itmnu As RibbonApplicationMenuItem = DirectCast(itst.Items(intcounter2), RibbonApplicationMenuItem)
                        If itmnu.Name.Trim.ToUpper = "mntEmployee".ToUpper + pstrarray(1).Trim.ToUpper Then
                            itmnu.Visibility = Windows.Visibility.Collapsed
                            Exit Sub
                        End If
                    Next
                End If
            End If
        Next
    End Sub
#End Region

#Region " MNU VELROREN "
    ''' <summary>
    ''' Same search as RemoveMenuFromAdmin, with the prefix "mntVELROREN". Continue For and Exit For
    ''' give the same result as the If/Else chain there, because nothing follows the loop.
    ''' </summary>
    Private Sub RemoveMenuFromVELROREN(ByVal pstrarray As String())
        Dim intcounter As Integer
        Dim intcounter2 As Integer
        For intcounter = 0 To mntVELROREN.Items.Count - 1
            Dim itst As Object = mntVELROREN.Items(intcounter)
            If itst.GetType Is GetType(RibbonApplicationMenuItem) Then
                Dim itstmnu As RibbonApplicationMenuItem = DirectCast(itst, RibbonApplicationMenuItem)
                If itstmnu.Name.Trim.ToUpper <> "mntVELROREN".ToUpper + pstrarray(1).Trim.ToUpper Then
                    Continue For
                End If
                itstmnu.Visibility = Windows.Visibility.Collapsed
                Exit For
            End If
            ' Only entries whose exact type is not RibbonApplicationMenuItem reach this test,
            ' because the block above always either continues or leaves the loop.
            If CType(itst, Control).Name.Trim.ToUpper = "mntVELROREN".ToUpper + pstrarray(1).Trim.ToUpper Then
                CType(itst, Control).Visibility = Windows.Visibility.Collapsed
                Exit Sub
            End If
            ' A separator yields an empty range here too; any other container's children are
            ' matched against the same "MNTVELROREN" target.
            For intcounter2 = 0 To If(itst.GetType Is GetType(RibbonSeparator), 0, itst.Items.Count) - 1
                Dim itmnu As RibbonApplicationMenuItem = DirectCast(itst.Items(intcounter2), RibbonApplicationMenuItem)
                If itmnu.Name.Trim.ToUpper = "mntVELROREN".ToUpper + pstrarray(1).Trim.ToUpper Then
                    itmnu.Visibility = Windows.Visibility.Collapsed
                    Exit Sub
                End If
            Next
        Next
    End Sub
#End Region
#Region " MNU UseFullLinks "
    ''' <summary>
    ''' Same search as RemoveMenuFromVELROREN, with the prefix "mntUsefullLinks". That prefix has a
    ''' double l, unlike the field name, so entry names must use that spelling to be found.
    ''' </summary>
    Private Sub RemoveMenuFromUseFullLinks(ByVal pstrarray As String())
        Dim intcounter As Integer
        Dim intcounter2 As Integer
        ' The menu walked is mntUsefulLinks; for pstrarray(1) = "Docs" the target compared is
        ' "MNTUSEFULLLINKSDOCS".
        For intcounter = 0 To mntUsefulLinks.Items.Count - 1
            Dim itst As Object = mntUsefulLinks.Items(intcounter)
            If itst.GetType Is GetType(RibbonApplicationMenuItem) Then
                Dim itstmnu As RibbonApplicationMenuItem = DirectCast(itst, RibbonApplicationMenuItem)
                If itstmnu.Name.Trim.ToUpper <> "mntUsefullLinks".ToUpper + pstrarray(1).Trim.ToUpper Then
                    Continue For
                End If
                itstmnu.Visibility = Windows.Visibility.Collapsed
                Exit For
            End If

            ' Reached only by entries that are not exactly RibbonApplicationMenuItem; a match here
            ' collapses the whole container.
            If CType(itst, Control).Name.Trim.ToUpper = "mntUsefullLinks".ToUpper + pstrarray(1).Trim.ToUpper Then
                CType(itst, Control).Visibility = Windows.Visibility.Collapsed
                Exit Sub
            End If

            ' The children of each container are checked in order, and the first child whose name
            ' matches the target is collapsed before the method returns.
            For intcounter2 = 0 To If(itst.GetType Is GetType(RibbonSeparator), 0, itst.Items.Count) - 1
                Dim itmnu As RibbonApplicationMenuItem = DirectCast(itst.Items(intcounter2), RibbonApplicationMenuItem)
                If itmnu.Name.Trim.ToUpper = "mntUsefullLinks".ToUpper + pstrarray(1).Trim.ToUpper Then
                    itmnu.Visibility = Windows.Visibility.Collapsed
                    Exit Sub
                End If
            Next
        Next
    End Sub
#End Region

#Region " MnuTools "
    ''' <summary>
    ''' Same search as RemoveMenuFromAdmin, over mntTools with the prefix "mntTools"; for example,
    ''' pstrarray(1) = "Backup" targets "MNTTOOLSBACKUP".
    ''' </summary>
    Private Sub RemoveMenuFromTools(ByVal pstrarray As String())
        Dim intcounter As Integer
        Dim intcounter2 As Integer
        For intcounter = 0 To mntTools.Items.Count - 1
            Dim itst As Object = mntTools.Items(intcounter)
            If itst.GetType Is GetType(RibbonApplicationMenuItem) Then
                Dim itstmnu As RibbonApplicationMenuItem = DirectCast(itst, RibbonApplicationMenuItem)
                If itstmnu.Name.Trim.ToUpper = "mntTools".ToUpper + pstrarray(1).Trim.ToUpper Then
                    itstmnu.Visibility = Windows.Visibility.Collapsed
                    Exit Sub
                End If
            Else
                If CType(itst, Control).Name.Trim.ToUpper = "mntTools".ToUpper + pstrarray(1).Trim.ToUpper Then
                    CType(itst, Control).Visibility = Windows.Visibility.Collapsed
                    Exit Sub
                Else
                    ' Children are cast one by one, so a child of another type throws
                    ' InvalidCastException before any later children are reached.
                    For intcounter2 = 0 To If(itst.GetType Is GetType(RibbonSeparator), 0, itst.Items.Count) - 1
                        Dim itmnu As RibbonApplicationMenuItem = DirectCast(itst.Items(intcounter2), RibbonApplicationMenuItem)
                        If itmnu.Name.Trim.ToUpper = "mntTools".ToUpper + pstrarray(1).Trim.ToUpper Then
                            itmnu.Visibility = Windows.Visibility.Collapsed
                            Exit Sub
                        End If
                    Next
                End If
            End If
        Next
    End Sub
#End Region

#Region " MnuAts "
    ''' <summary>
    ''' Same search over mntATS with the prefix "mntATS", so entry names there must begin with those
    ''' letters in any case; "Reports" targets "MNTATSREPORTS".
    ''' </summary>
    Private Sub RemoveMenuFromAts(ByVal pstrarray As String())
        Dim intcounter As Integer
        Dim intcounter2 As Integer
        For intcounter = 0 To mntATS.Items.Count - 1
            Dim itst As Object = mntATS.Items(intcounter)
            If itst.GetType Is GetType(RibbonApplicationMenuItem) Then
                Dim itstmnu As RibbonApplicationMenuItem = DirectCast(itst, RibbonApplicationMenuItem)
                If itstmnu.Name.Trim.ToUpper = "mntATS".ToUpper + pstrarray(1).Trim.ToUpper Then
                    itstmnu.Visibility = Windows.Visibility.Collapsed
                    Exit Sub
                End If
            Else
                ' A matching non-item entry, such as a group, is collapsed as a whole, hiding its
                ' children without visiting them.
                If CType(itst, Control).Name.Trim.ToUpper = "mntATS".ToUpper + pstrarray(1).Trim.ToUpper Then
                    CType(itst, Control).Visibility = Windows.Visibility.Collapsed
                    Exit Sub
                Else
                    For intcounter2 = 0 To If(itst.GetType Is GetType(RibbonSeparator), 0, itst.Items.Count) - 1
                        Dim itmnu As RibbonApplicationMenuItem = DirectCast(itst.Items(intcounter2), RibbonApplicationMenuItem)
                        If itmnu.Name.Trim.ToUpper = "mntATS".ToUpper + pstrarray(1).Trim.ToUpper Then
                            itmnu.Visibility = Windows.Visibility.Collapsed
                            Exit Sub
                        End If
                    Next
                End If
            End If
        Next
    End Sub
#End Region

#Region " Mnu HELP "
    ''' <summary>
    ''' Same search over mntHelp with the prefix "mntHelp". A call with pstrarray(1) = "About"
    ''' collapses the first entry named mntHelpAbout, in any letter case, at top level or one level
    ''' down.
    ''' </summary>
    Private Sub RemoveMenuFromHelp(ByVal pstrarray As String())
        Dim intcounter As Integer
        Dim intcounter2 As Integer
        For intcounter = 0 To mntHelp.Items.Count - 1
            Dim itst As Object = mntHelp.Items(intcounter)
            If itst.GetType Is GetType(RibbonApplicationMenuItem) Then
                Dim itstmnu As RibbonApplicationMenuItem = DirectCast(itst, RibbonApplicationMenuItem)
                If itstmnu.Name.Trim.ToUpper = "mntHelp".ToUpper + pstrarray(1).Trim.ToUpper Then
                    itstmnu.Visibility = Windows.Visibility.Collapsed
                    ' Exit Sub after the first collapse means a second entry with the same name
                    ' stays visible.
                    Exit Sub
                End If
            Else
                If CType(itst, Control).Name.Trim.ToUpper = "mntHelp".ToUpper + pstrarray(1).Trim.ToUpper Then
                    CType(itst, Control).Visibility = Windows.Visibility.Collapsed
                    Exit Sub
                Else
                    ' As in the other menus, the separator check only sets the range to zero; any
                    ' other container is read through late-bound Items.
                    For intcounter2 = 0 To If(itst.GetType Is GetType(RibbonSeparator), 0, itst.Items.Count) - 1
                        Dim itmnu As RibbonApplicationMenuItem = DirectCast(itst.Items(intcounter2), RibbonApplicationMenuItem)
                        If itmnu.Name.Trim.ToUpper = "mntHelp".ToUpper + pstrarray(1).Trim.ToUpper Then
                            itmnu.Visibility = Windows.Visibility.Collapsed
                            Exit Sub
                        End If
                    Next
                End If
            End If
        Next
    End Sub
#End Region

#End Region

#End Region

End Class
