Imports Xunit

''' <summary>The order book opened from the main window's menu: what it lists first and how it closes.</summary>
<Collection("TradingServer")>
Public Class BookWindowsTests

    ''' <summary>
    ''' The order book opens with "Pending" selected and lists only the open orders (not the traded
    ''' one); closing it (the title-bar X) hides it.
    ''' </summary>
    <Fact>
    Public Sub OrderBookListsThePendingOrdersAndHidesOnClose()
        StartTests.InMainWindow("trader1", "trade123",
            Sub(lfrmMain)
                Dim lstrMessage As String = Nothing
                ReportsTests.PlaceOrder("2", "22", "2", "7", "1790")
                ReportsTests.PlaceOrder("2", "22", "1", "5", "1600")
                StartTests.RunAnsweringDialog(Function()
                                                  lfrmMain.FindMenuItem(lfrmMain.Menu.MenuItems, "MyOrderBook").PerformClick()
                                                  Return True
                                              End Function, lstrMessage)
                Dim lobjRows As List(Of String) = BooksTests.ListedRows("frmListOrders", "|OPEN|")
                Assert.Contains(lobjRows, Function(r) r.Contains("|ACC|") AndAlso r.Contains("|1600"))
                Assert.DoesNotContain(lobjRows, Function(r) r.Contains("|TRADED|"))

                Dim lfrmBook As frmListOrders = Application.OpenForms.OfType(Of frmListOrders)().First()
                lfrmBook.Close()
                StartTests.WaitFor(Function() Not lfrmBook.Visible, 5000)
                Assert.False(lfrmBook.Visible)
            End Sub)
    End Sub

    ''' <summary>
    ''' The order book as an administrator lists a client's open orders, and its Cancel cancels the one selected: it leaves
    ''' the reloaded pending list, and the other stays.
    ''' </summary>
    <Fact>
    Public Sub OrderBookCancelsAClientsOrderAsAdministrator()
        Dim lstrMessage As String = Nothing
        Assert.True(StartTests.LoginAs("trader1", "trade123", lstrMessage), lstrMessage)
        Dim lstrOrderNo As String = ReportsTests.PlaceOrder("2", "22", "1", "4", "1601")
        Dim lstrOtherNo As String = ReportsTests.PlaceOrder("2", "22", "1", "4", "1602")
        StartTests.InMainWindow("admin", "admin123",
            Sub(lfrmMain)
                OrderEntryTests.ClickMenu(lfrmMain, "MyOrderBook")
                BooksTests.ListedRows("frmListOrders", "|" & lstrOrderNo & "|")
                Dim lfrmBook As frmListOrders = Application.OpenForms.OfType(Of frmListOrders)().First()
                Dim lobjList As ListView = lfrmBook.ctlInheritedList
                Dim Listed As Func(Of String, Integer) = Function(n) Enumerable.Range(0, lobjList.Items.Count).Where(Function(i) lobjList.Items(i).SubItems.Cast(Of ListViewItem.ListViewSubItem).Any(Function(s) s.Text = n)).DefaultIfEmpty(-1).First
                lfrmBook.ctlInheritedList.SetFocusNSelection(Listed(lstrOrderNo), True)
                StartTests.RunAnsweringDialog(Function() ATSJobsTests.Click(lfrmBook.btnDelete), lstrMessage, "Yes")
                lfrmBook.cmdFind.PerformClick()
                Assert.True(StartTests.WaitFor(Function() Listed(lstrOrderNo) < 0 AndAlso Listed(lstrOtherNo) >= 0, 5000))
            End Sub)
    End Sub

    ''' <summary>
    ''' Cancel All, answered Yes, cancels the open orders the book lists, and the book relists without them (the click
    ''' did nothing while the stopwatch of the pause between two Cancel Alls was never made).
    ''' </summary>
    <Fact>
    Public Sub OrderBookCancelAllCancelsTheOpenOrders()
        StartTests.InMainWindow("trader1", "trade123",
            Sub(lfrmMain)
                ReportsTests.PlaceOrder("2", "22", "1", "3", "1500")
                ReportsTests.PlaceOrder("2", "22", "1", "4", "1510")
                OrderEntryTests.ClickMenu(lfrmMain, "MyOrderBook")
                Assert.Contains(BooksTests.ListedRows("frmListOrders", "|1510"), Function(r) r.Contains("|ACC|") AndAlso r.Contains("|1500"))
                Dim lfrmBook As frmListOrders = Application.OpenForms.OfType(Of frmListOrders)().First()
                Dim lstrMessage As String = Nothing
                ' The book's buttons come back once its load has finished; a click before that does nothing.
                StartTests.WaitFor(Function() lfrmBook.btnDeleteAll.Enabled, 5000)
                Assert.True(StartTests.RunAnsweringDialog(Function()
                                                              lfrmBook.btnDeleteAll.PerformClick()
                                                              Return StartTests.WaitFor(Function() lfrmBook.ctlInheritedList.Items.Count = 0, 5000)
                                                          End Function, lstrMessage, "Yes"), lstrMessage)
                ' The question was the only box: a refused cancel shows the server's reply, then empties the list.
                Assert.True(lstrMessage.Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).Length = 1, lstrMessage)
            End Sub)
    End Sub

End Class
