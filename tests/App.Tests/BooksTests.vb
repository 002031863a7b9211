Imports Xunit

''' <summary>The books opened from the main window's menu list what the session traded.</summary>
<Collection("TradingServer")>
Public Class BooksTests

    ''' <summary>The texts of a screen's list rows, once its reply has filled them with a row holding pstrText.</summary>
    Friend Shared Function ListedRows(ByVal pstrFormType As String, Optional ByVal pstrText As String = "TCS") As List(Of String)
        Dim lobjRows As New List(Of String)
        StartTests.WaitFor(Function()
                               lobjRows.Clear()
                               For Each lfrmOpen As Form In Application.OpenForms
                                   If lfrmOpen.GetType.Name <> pstrFormType Then Continue For
                                   For Each lobjList As ListView In AllLists(lfrmOpen)
                                       For lintRow As Integer = 0 To lobjList.Items.Count - 1
                                           lobjRows.Add(String.Join("|", lobjList.Items(lintRow).SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text)))
                                       Next
                                   Next
                               Next
                               Return lobjRows.Exists(Function(r) r.Contains(pstrText))
                           End Function, 15000)
        Return lobjRows
    End Function

    Private Shared Function AllLists(ByVal pobjParent As Control) As List(Of ListView)
        Dim lobjLists As New List(Of ListView)
        For Each lobjControl As Control In pobjParent.Controls
            If TypeOf lobjControl Is ListView Then lobjLists.Add(CType(lobjControl, ListView))
            lobjLists.AddRange(AllLists(lobjControl))
        Next
        Return lobjLists
    End Function

    ''' <summary>
    ''' A sell at the bid of TCS trades; the trade book and the net position, opened from the menu,
    ''' list it, the position short by the quantity sold.
    ''' </summary>
    <Fact>
    Public Sub TradeBookAndNetPositionListTheTradeOfACrossingOrder()
        StartTests.InMainWindow("trader1", "trade123",
            Sub(lfrmMain)
                Dim lstrMessage As String = Nothing
                Dim lstrNames() As String = {Constants.OrderBean.f_Exchange, Constants.OrderBean.f_Token, Constants.OrderBean.f_BuySellIndicator, Constants.OrderBean.f_Volume, Constants.OrderBean.f_Price, Nothing, Nothing}
                Dim lobjPlaced As New RecordSplitter.RecordHelper(modMDI.GetDataFromServer(Constants.OrderConstants.URL_ADD_ORDER, lstrNames, {"2", "11536", "2", "3", "3300", Nothing, Nothing}, False, Nothing, False, ""))
                Assert.True(lobjPlaced.getField(0, 0) = "0", lobjPlaced.getField(0, 1))

                StartTests.RunAnsweringDialog(Function()
                                                  lfrmMain.FindMenuItem(lfrmMain.Menu.MenuItems, "MyTradeBook").PerformClick()
                                                  Return True
                                              End Function, lstrMessage)
                Assert.Contains(ListedRows("frmListTrades"), Function(r) r.Contains("|TCS|") AndAlso r.Contains("|SELL|3|3389.5|"))
                StartTests.RunAnsweringDialog(Function()
                                                  lfrmMain.FindMenuItem(lfrmMain.Menu.MenuItems, "MyNetPosition").PerformClick()
                                                  Return True
                                              End Function, lstrMessage)
                Assert.Contains(ListedRows("frmListNetPosition"), Function(r) r.Contains("TCS") AndAlso r.Contains("|-3|"))
            End Sub)
    End Sub

    ''' <summary>
    ''' My Homepage as an administrator, for client CL0001: its order and trade panels list the client's order and the trade
    ''' it made (the books send the client as Account).
    ''' </summary>
    <Fact>
    Public Sub MyHomepageListsTheClientsOrdersAndTradesToTheAdministrator()
        Dim lstrMessage As String = Nothing
        Assert.True(StartTests.LoginAs("trader1", "trade123", lstrMessage), lstrMessage)
        Dim lstrOrderNo As String = ReportsTests.PlaceOrder("2", "11536", "2", "6", "3300")
        StartTests.InMainWindow("admin", "admin123",
            Sub(lfrmMain)
                Dim lfrmHome As frmMasters = ReportsTests.OpenFromMenu(Of frmMasters)(lfrmMain, "Myhome")
                lfrmHome.ctlBackOffice.SetTxtBackOfficeId = "CL0001"
                lfrmHome.btnRefresh.PerformClick()
                Assert.Contains(ListedRows("frmListOrders", "|" & lstrOrderNo & "|"), Function(r) r.Contains("|" & lstrOrderNo & "|") AndAlso r.Contains("|TCS|EQ|") AndAlso r.Contains("|CL0001|trader1|"))
                Assert.Contains(ListedRows("frmListTrades", "|" & lstrOrderNo & "|"), Function(r) r.Contains("|" & lstrOrderNo & "|") AndAlso r.Contains("|SELL|6|3389.5|"))
            End Sub)
    End Sub

End Class
