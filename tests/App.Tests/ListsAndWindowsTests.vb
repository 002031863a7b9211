Imports Xunit

''' <summary>
''' Portfolio's Refresh, Modify and Edit, the books' Close buttons, the quote entry's Escape and Save, and Span Margin's
''' Delete, each run from the main window's menu.
''' </summary>
<Collection("TradingServer")>
Public Class ListsAndWindowsTests

    ''' <summary>
    ''' ATS > Portfolio > Modify on a scrip with two lots lists both lots, the last one too, and tells their holding as the
    ''' quantity that can be edited (the record the screen takes off the end of the list); Edit of a lot fills the panel with
    ''' it, its sauda date too, and the panel's Modify gives the lot the quantity and price typed, as the lots listed again show.
    ''' </summary>
    <Fact>
    Public Sub PortfolioModifyListsEveryLotOfTheScripAndEditChangesOne()
        Dim lfrmMain As frmMDI = StartTests.OpenMainWindow("trader1", "trade123")
        Try
            OrderEntryTests.ClickMenu(lfrmMain, "Portfolio")
            Dim lfrmHoldings As frmMypf = ATSJobsTests.OpenForm(Of frmMypf)()
            lfrmHoldings.cmbExchange.SelectedIndex = 1
            ' A day above 12, which no picker's short date can take for a month.
            Dim ldteSauda As New Date(Date.Today.Year - 1, 3, 21)
            lfrmHoldings.frmdate.Value = ldteSauda
            lfrmHoldings.todate.Value = ldteSauda
            Dim lstrMessage As String = Nothing
            For Each lstrLot As String() In {New String() {"5", "3300"}, New String() {"7", "3350"}}
                lfrmHoldings.btnAdd.PerformClick()
                lfrmHoldings.txtSymbol.Text = "TCS"
                lfrmHoldings.txtQty.Text = lstrLot(0)
                lfrmHoldings.txtPrice.Text = lstrLot(1)
                lfrmHoldings.txtSaudaDate.Value = ldteSauda
                StartTests.RunAnsweringDialog(Function() ATSJobsTests.Click(lfrmHoldings.btnScriptadd), lstrMessage)
                Assert.Contains("Record added successfully", lstrMessage)
            Next
            Dim lobjRow As ListViewItem = Nothing
            Assert.True(StartTests.WaitFor(Function()
                                               lobjRow = lfrmHoldings.ctlInheritedList.Items.Cast(Of ListViewItem).LastOrDefault(Function(i) i.SubItems(1).Text = "TCS")
                                               Return lobjRow IsNot Nothing
                                           End Function, 10000))
            lobjRow.Checked = True
            StartTests.RunAnsweringDialog(Function() ATSJobsTests.Click(lfrmHoldings.btnModify), lstrMessage)
            Assert.Contains("For TCS,Quantity 12 can be editable", lstrMessage)
            Dim lobjLots As List(Of String) = BooksTests.ListedRows("frmMypf", "|TCS|")
            Assert.Equal(2, lobjLots.Count)
            Assert.Contains(lobjLots, Function(r) r.Contains("|5|3300.00|"))
            Assert.Contains(lobjLots, Function(r) r.Contains("|7|3350.00|"))
            lfrmHoldings.ctlInheritedList.Items.Cast(Of ListViewItem).First(Function(i) i.SubItems(4).Text = "7").Checked = True
            lfrmHoldings.btnEdit.PerformClick()
            Assert.Equal(ldteSauda, lfrmHoldings.txtSaudaDate.Value.Date)
            lfrmHoldings.txtQty.Text = "9"
            lfrmHoldings.txtPrice.Text = "3412.5"
            StartTests.RunAnsweringDialog(Function() ATSJobsTests.Click(lfrmHoldings.btnScrpitmodify), lstrMessage)
            Assert.Contains("Record modified successfully", lstrMessage)
            Assert.Contains("For TCS,Quantity 14 can be editable", lstrMessage)
            Assert.Contains(BooksTests.ListedRows("frmMypf", "|9|3412.50|"), Function(r) r.Contains("|9|3412.50|"))
        Finally
            StartTests.CloseMainWindow(lfrmMain)
        End Try
    End Sub

    ''' <summary>ATS > Portfolio: Refresh over days that hold no lot says so, and nothing else (the empty list has no column to size).</summary>
    <Fact>
    Public Sub PortfolioRefreshWithNoHoldingsSaysSo()
        Dim lfrmMain As frmMDI = StartTests.OpenMainWindow("trader1", "trade123")
        Try
            OrderEntryTests.ClickMenu(lfrmMain, "Portfolio")
            Dim lfrmHoldings As frmMypf = ATSJobsTests.OpenForm(Of frmMypf)()
            lfrmHoldings.cmbExchange.SelectedIndex = 1
            lfrmHoldings.frmdate.Value = New Date(2001, 1, 2)
            lfrmHoldings.todate.Value = New Date(2001, 1, 2)
            Dim lstrMessage As String = Nothing
            StartTests.RunAnsweringDialog(Function() ATSJobsTests.Click(lfrmHoldings.btnRefresh), lstrMessage)
            Assert.Equal(1, Split(lstrMessage, vbLf).Count(Function(m) m.Length > 0))
            Assert.Contains("No Records Found !!", lstrMessage)
        Finally
            StartTests.CloseMainWindow(lfrmMain)
        End Try
    End Sub

    ''' <summary>
    ''' View > Order Book, Trade Book, Net Position: the book's Close button takes the Escape path: with the key books frozen
    ''' (the user settings' default) the book stays, unfrozen it is hidden; the menu shows that book again.
    ''' </summary>
    <Theory>
    <InlineData("MyOrderBook", "frmListOrders")>
    <InlineData("MyTradeBook", "frmListTrades")>
    <InlineData("MyNetPosition", "frmListNetPosition")>
    Public Sub BookCloseButtonTakesTheEscapePath(ByVal pstrMenu As String, ByVal pstrForm As String)
        Dim lfrmMain As frmMDI = StartTests.OpenMainWindow("trader1", "trade123")
        Try
            modMDI.gblnFeezeKeyBooks = True
            OrderEntryTests.ClickMenu(lfrmMain, pstrMenu)
            Dim lfrmBook As Form = Nothing
            Assert.True(StartTests.WaitFor(Function()
                                               lfrmBook = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Visible AndAlso f.GetType.Name = pstrForm)
                                               Return lfrmBook IsNot Nothing
                                           End Function, 5000))
            OrderEntryTests.Named(Of Button)(lfrmBook, "btnCancel").PerformClick()
            Assert.False(StartTests.WaitFor(Function() Not lfrmBook.Visible, 1000))
            modMDI.gblnFeezeKeyBooks = False
            OrderEntryTests.Named(Of Button)(lfrmBook, "btnCancel").PerformClick()
            Assert.True(StartTests.WaitFor(Function() Not lfrmBook.Visible, 5000))
            ' The menu shows the same book again.
            OrderEntryTests.ClickMenu(lfrmMain, pstrMenu)
            Assert.True(lfrmBook.Visible)
            Assert.Equal(1, Application.OpenForms.Cast(Of Form).Count(Function(f) f.GetType.Name = pstrForm))
        Finally
            StartTests.CloseMainWindow(lfrmMain)
        End Try
    End Sub

    ''' <summary>View > Security / Contract Details > Security Details, a window beside the main window, opens laid out: the find pane fills the window's height, its list its width, and the panel with Find sits at its bottom.</summary>
    <Fact>
    Public Sub SecurityDetailsOpensLaidOut()
        Dim lfrmMain As frmMDI = StartTests.OpenMainWindow("trader1", "trade123")
        Try
            OrderEntryTests.ClickMenu(lfrmMain, "SecurityDetails")
            Dim lfrmSecurity As Search.frmSecurity = Application.OpenForms.OfType(Of Search.frmSecurity).First
            Dim lctlPane As Control = OrderEntryTests.Named(Of Control)(lfrmSecurity, "pnlFindSecurity")
            Assert.Equal(lfrmSecurity.ClientSize.Height, lctlPane.Height)
            Assert.Equal(lctlPane.ClientSize.Width, OrderEntryTests.Named(Of Control)(lfrmSecurity, "lvwSecurity").Width)
            Assert.Equal(lctlPane.ClientSize.Height, OrderEntryTests.Named(Of Button)(lfrmSecurity, "btnFind").Parent.Bottom)
        Finally
            StartTests.CloseMainWindow(lfrmMain)
        End Try
    End Sub

    ''' <summary>
    ''' ATS > Auto Quote Entry > Add: Save with nothing filled asks for the strategy name; Escape then hides the window and the
    ''' main window is enabled again (the modal window gave back the windows it disabled).
    ''' </summary>
    <Fact>
    Public Sub QuoteEntryEscapeGivesTheMainWindowBack()
        Dim lfrmMain As frmMDI = StartTests.OpenMainWindow("trader1", "trade123")
        Try
            OrderEntryTests.ClickMenu(lfrmMain, "AutoQuoteEntry")
            Dim lfrmStrategies As frmQuoteStrategies = ATSJobsTests.OpenForm(Of frmQuoteStrategies)()
            Dim lfrmEntry As frmQuoteOrderEntry = Nothing
            Dim lobjTimer As New Timer() With {.Interval = 200}
            AddHandler lobjTimer.Tick, Sub()
                                           lfrmEntry = Application.OpenForms.OfType(Of frmQuoteOrderEntry).FirstOrDefault(Function(f) f.Visible AndAlso f.Modal)
                                           If lfrmEntry Is Nothing Then Return
                                           lobjTimer.Stop()
                                           lfrmEntry.btnSave.PerformClick()
                                           GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(lfrmEntry, {New KeyEventArgs(Keys.Escape)})
                                       End Sub
            Dim lstrMessage As String = Nothing
            Using lobjTimer
                StartTests.RunAnsweringDialog(Function()
                                                  lobjTimer.Start()
                                                  lfrmStrategies.btnNew.PerformClick()
                                                  Return True
                                              End Function, lstrMessage)
            End Using
            Assert.Contains("Please enter the Strategy Name.", lstrMessage)
            Assert.False(lfrmEntry.Visible)
            Assert.True(lfrmMain.Enabled)
            Assert.True(lfrmStrategies.Enabled)
        Finally
            StartTests.CloseMainWindow(lfrmMain)
        End Try
    End Sub

    ''' <summary>
    ''' ATS > Auto Quote Entry > Add, as its Add button opens it: a strategy saved once is in Modify mode, and Save then hides the
    ''' window and the main window is enabled again. The strategies' store is a SQL Server database, which is not had here: the
    ''' test answers the entry's save in its place.
    ''' </summary>
    <Fact>
    Public Sub QuoteEntrySaveInModifyGivesTheMainWindowBack()
        Dim lfrmMain As frmMDI = StartTests.OpenMainWindow("trader1", "trade123")
        Try
            OrderEntryTests.ClickMenu(lfrmMain, "AutoQuoteEntry")
            ATSJobsTests.OpenForm(Of frmQuoteStrategies)()
            Dim lfrmEntry As New frmQuoteOrderEntry With {.IsManulaEntry = False, .Mode = 1}
            AddHandler lfrmEntry.SaveStrategyDetails, Sub()
                                                      End Sub
            Dim lobjTimer As New Timer() With {.Interval = 200}
            AddHandler lobjTimer.Tick, Sub()
                                           If Not lfrmEntry.Visible Then Return
                                           lobjTimer.Stop()
                                           lfrmEntry.txtStrategyName.Text = "QSAVE"
                                           lfrmEntry.ctlSymbol.Text = "TCS"
                                           lfrmEntry.txtSeries.Text = "EQ"
                                           lfrmEntry.txtQuantity.Text = "1"
                                           lfrmEntry.txtBuyPrice.Text = "3300"
                                           lfrmEntry.txtSellPriceDiff.Text = "2"
                                           lfrmEntry.txtRounds.Text = "1"
                                           lfrmEntry.btnSave.PerformClick()
                                           lfrmEntry.btnSave.PerformClick()
                                       End Sub
            Dim lstrMessage As String = Nothing
            Using lobjTimer
                StartTests.RunAnsweringDialog(Function()
                                                  lobjTimer.Start()
                                                  lfrmEntry.ShowDialog()
                                                  Return True
                                              End Function, lstrMessage)
            End Using
            Assert.Equal(2, Split(lstrMessage, "Successfully Saved.").Length - 1)
            Assert.False(lfrmEntry.Visible)
            Assert.True(lfrmMain.Enabled)
        Finally
            StartTests.CloseMainWindow(lfrmMain)
        End Try
    End Sub

    ''' <summary>
    ''' View > Span Margin: Delete on a row asks whether to delete it, under the screen's name (the list's messages had neither
    ''' caption nor heading); No keeps the row.
    ''' </summary>
    <Fact>
    Public Sub SpanMarginDeleteAsksUnderTheScreensName()
        Dim lfrmMain As frmMDI = StartTests.OpenMainWindow("trader1", "trade123")
        Try
            OrderEntryTests.ClickMenu(lfrmMain, "SpanMargin")
            Dim lfrmMargins As frmListContractMargin = ATSJobsTests.OpenForm(Of frmListContractMargin)()
            AdminTests.AllControls(lfrmMargins).OfType(Of Button).First(Function(b) b.Text = "&Find").PerformClick()
            Dim lobjList As ListView = AdminTests.AllControls(lfrmMargins).OfType(Of ListView).First
            lobjList.Items(0).Selected = True
            Dim lstrMessage As String = Nothing
            StartTests.RunAnsweringDialog(Function() ATSJobsTests.Click(AdminTests.AllControls(lfrmMargins).OfType(Of Button).First(Function(b) b.Text = "&Delete")), lstrMessage)
            Assert.Contains("User Margin|Do you want to delete the selected record?", lstrMessage)
            Assert.Equal(lfrmMargins.ctlListContractMargin.Records.Count, lobjList.Items.Count)
        Finally
            StartTests.CloseMainWindow(lfrmMain)
        End Try
    End Sub

End Class
