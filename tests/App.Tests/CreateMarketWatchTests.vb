Imports System.IO
Imports System.Reflection
Imports Xunit

''' <summary>Create Market Watch from a mover list: the user's 'Default' template watch is copied and opened with the selected rows.</summary>
<Collection("TradingServer")>
Public Class CreateMarketWatchTests

    ''' <summary>
    ''' Top Gainers from the menu, every row selected, its Create Market Watch button: a market watch window opens holding a
    ''' row per listed contract, each row's CONTRACT cell holding its symbol as it opens.
    ''' </summary>
    <Fact>
    Public Sub TopGainersCreateMarketWatchOpensAWatchWithTheRows()
        ' The template is looked for beside Application.StartupPath, while the copy source is the
        ' test's base directory.
        Dim lstrTemplate As String = Path.Combine(Application.StartupPath, "KeyMap2.db")
        ' Records whether this test created the file, so the Finally never deletes a template that
        ' was already there.
        Dim lblnCopied As Boolean = False
        Try
            StartTests.InMainWindow("trader1", "trade123",
                Sub(lfrmMain)
                    Dim lstrMessage As String = Nothing
                    ' Row count taken before selecting; it must later equal the new watch's
                    ' MaxRow, one watch row per listed row.
                    Dim lintRows As Integer = BooksTests.ListedRows("frmListTopGainers", "RELIANCE").Count
                    Dim lfrmGainers As frmListTopGainers = Application.OpenForms.OfType(Of frmListTopGainers).First
                    ' ctlInheritedList and btnCreateMW are not public on the form, so both are
                    ' read as non-public instance properties.
                    Const NON_PUBLIC As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
                    Dim lctlList As ListView = CType(GetType(frmListTopGainers).GetProperty("ctlInheritedList", NON_PUBLIC).GetValue(lfrmGainers), ListView)
                    ' Selecting every row means the created watch should hold all of them.
                    For lintRow As Integer = 0 To lctlList.Items.Count - 1
                        lctlList.Items(lintRow).Selected = True
                    Next
                    ' RunAnsweringDialog takes a Function, hence the dummy True. Any dialog text
                    ' goes into lstrMessage, which explains a missing watch at the next assert.
                    StartTests.RunAnsweringDialog(Function()
                                                      CType(GetType(frmListTopGainers).GetProperty("btnCreateMW", NON_PUBLIC).GetValue(lfrmGainers), Button).PerformClick()
                                                      Return True
                                                  End Function, lstrMessage)
                    Dim lfrmWatch As frmMultiLegMW = Application.OpenForms.OfType(Of frmMultiLegMW).FirstOrDefault
                    Assert.True(lfrmWatch IsNot Nothing, lstrMessage)
                    Assert.True(lintRows > 0)
                    Assert.Equal(lintRows, lfrmWatch.ctlMarketWatchControl.MaxRow)
                    Dim lctlGrid As MultiLegMW.MultiLegMW = lfrmWatch.ctlMarketWatchControl
                    ' The CONTRACT column is found by name, so a change in column order does not
                    ' break the lookup.
                    Dim lintContract As Integer = lctlGrid.MW_Columns_Array.First(Function(c) c.Name = "CONTRACT").Position
                    ' MWData_2D_Array is indexed row first, then column position.
                    Assert.Contains("RELIANCE", Enumerable.Range(0, lintRows).Select(Function(r) lctlGrid.MWData_2D_Array(r)(lintContract).Value))
                End Sub, {"TopGainers"},
                Sub()
                    lblnCopied = Not File.Exists(lstrTemplate)
                    If lblnCopied Then File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "KeyMap2.db"), lstrTemplate)
                End Sub)
        Finally
            If lblnCopied Then File.Delete(lstrTemplate)
        End Try
    End Sub

    ''' <summary>
    ''' File > New Market Watch, New: in Maintain MarketWatch a column of the leg's list (HIGH) is ticked with no error
    ''' (the list's check rule read its column names as numbers), and its untick is refused, as the rule has it.
    ''' </summary>
    <Fact>
    Public Sub MaintainMarketWatchTicksAColumnAndRefusesItsUntick()
        StartTests.InMainWindow("trader1", "trade123",
            Sub(lfrmMain)
                OrderEntryTests.ClickMenu(lfrmMain, "NewMarketWatch")
                Dim lfrmList As frmListMarketWatch = Application.OpenForms.OfType(Of frmListMarketWatch).First
                Dim lblnChecked As Boolean = False
                Dim lstrError As String = ""
                ' Polls every 100 ms for the Maintain window, since the click below does not hand
                ' it back.
                Dim lobjTimer As New Timer With {.Interval = 100}
                AddHandler lobjTimer.Tick, Sub()
                                               Dim lfrmMaintain As frmMaintainArbritrageMarketWatch = Application.OpenForms.OfType(Of frmMaintainArbritrageMarketWatch).FirstOrDefault
                                               ' Waits until the window is shown and its leg list
                                               ' is filled before touching it.
                                               If lfrmMaintain Is Nothing OrElse Not lfrmMaintain.Visible Then Return
                                               Dim lobjList As ListView = OrderEntryTests.Named(Of ListView)(lfrmMaintain, "lvwColumns0")
                                               If lobjList Is Nothing OrElse lobjList.Items.Count = 0 Then Return
                                               ' Stopped first, so later ticks cannot act on the
                                               ' window a second time.
                                               lobjTimer.Stop()
                                               Dim lobjItem As ListViewItem = lobjList.Items.Cast(Of ListViewItem).First(Function(i) i.Text = "HIGH")
                                               Try
                                                   lobjItem.Checked = True
                                                   lobjItem.Checked = False
                                                   ' Lets queued handlers run before Checked is read.
                                                   Application.DoEvents()
                                               Catch ex As Exception
                                                   lstrError = ex.Message
                                               End Try
                                               lblnChecked = lobjItem.Checked
                                               lfrmMaintain.Close()
                                           End Sub
                lobjTimer.Start()
                Dim lstrMessage As String = OrderEntryTests.Answered(Sub() lfrmList.cmdNew.PerformClick(), 0)
                lobjTimer.Dispose()
                ' Joined so one assert demands both no exception and no dialog text.
                Assert.Equal("", lstrError & lstrMessage)
                Assert.True(lblnChecked)
            End Sub)
    End Sub

    ''' <summary>File > Market Watch, Delete with no market watch chosen asks for one.</summary>
    <Fact>
    Public Sub MarketWatchDeleteWithNoneChosenAsksForOne()
        StartTests.InMainWindow("trader1", "trade123",
            Sub(lfrmMain)
                OrderEntryTests.ClickMenu(lfrmMain, "MyMarketWatch")
                Dim lfrmList As frmListMarketWatch = Application.OpenForms.OfType(Of frmListMarketWatch).First
                ' An index of -1 clears the selection, so Delete has no watch to act on.
                lfrmList.cmbMarketWatch.SelectedIndex = -1
                Assert.Contains("Please select the MarketWatch to Delete.", OrderEntryTests.Answered(Sub() lfrmList.cmdDelete.PerformClick()))
            End Sub)
    End Sub

End Class
