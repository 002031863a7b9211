Imports Xunit

''' <summary>The market data and Market Eye jobs of the main window's menu, against the trading-server stand-in.</summary>
<Collection("TradingServer")>
Public Class MarketDataTests

    Private Const NON_PUBLIC As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance

    Private Shared ReadOnly mobjCopied As New List(Of String)

    ''' <summary>
    ''' Logs trader1 in (the key-map and alerts templates beside the runner, as beside App.exe), opens the main
    ''' window and clicks the named menu items in turn; returns the window.
    ''' </summary>
    Friend Shared Function OpenFromMenu(ByRef pstrMessage As String, ByVal ParamArray pstrItems() As String) As frmMDI
        For Each lstrFile As String In {"KeyMap2.db", "UserAlerts.db"}
            Dim lstrTemplate As String = IO.Path.Combine(Application.StartupPath, lstrFile)
            If IO.File.Exists(lstrTemplate) Then Continue For
            IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, lstrFile), lstrTemplate)
            mobjCopied.Add(lstrTemplate)
        Next
        Return StartTests.OpenMainWindow("trader1", "trade123", pstrItems, pstrMessage:=pstrMessage)
    End Function

    ''' <summary>Closes the main window OpenFromMenu opened and takes away the templates it copied.</summary>
    Friend Shared Sub CloseMain(ByVal pfrmMain As frmMDI)
        StartTests.CloseMainWindow(pfrmMain)
        mobjCopied.ForEach(AddressOf IO.File.Delete)
        mobjCopied.Clear()
    End Sub

    ''' <summary>Most Active By Value lists the contracts by traded value.</summary>
    <Fact>
    Public Sub MostActiveByValueListsTheContracts()
        Dim lstrMessage As String = Nothing
        Dim lfrmMain As frmMDI = OpenFromMenu(lstrMessage, "MostActiveByValue")
        Try
            Dim lobjRows As List(Of String) = BooksTests.ListedRows("frmListMostActiveByValue", "RELIANCE")
            Assert.True(lobjRows.Exists(Function(r) r.Contains("RELIANCE")), lstrMessage & String.Join(vbLf, lobjRows))
        Finally
            CloseMain(lfrmMain)
        End Try
    End Sub

    ''' <summary>Market Eye > Top Gainers with History ticked lists the period's movers (by the period's volume, as the list's request asks: TCS too, which the day's gainers leave out).</summary>
    <Fact>
    Public Sub TopGainersWithHistoryListsThePeriodsMovers()
        Dim lstrMessage As String = Nothing
        Dim lfrmMain As frmMDI = OpenFromMenu(lstrMessage, "TopGainers")
        Try
            Assert.True(BooksTests.ListedRows("frmListTopGainers", "RELIANCE").Exists(Function(r) r.Contains("RELIANCE")), lstrMessage)
            Dim lfrmList As frmListTopGainers = Application.OpenForms.OfType(Of frmListTopGainers).First
            lfrmList.chkhistory.Checked = True
            lfrmList.btnFind.PerformClick()
            Dim lobjRows As List(Of String) = BooksTests.ListedRows("frmListTopGainers", "TCS")
            Assert.True(lobjRows.Exists(Function(r) r.Contains("TCS")), String.Join(vbLf, lobjRows))
        Finally
            CloseMain(lfrmMain)
        End Try
    End Sub

    ''' <summary>
    ''' File > Market Watch, PreDefined, Top Gainers: a market watch opens with the gainers, RELIANCE as the NSE
    ''' scrip the list names (not the same security on ZALVITRO). A row copied and pasted moves to the row pasted on.
    ''' </summary>
    <Fact>
    Public Sub PreDefinedTopGainersOpensAWatchOfTheListsScrips()
        Dim lstrMessage As String = Nothing
        Dim lfrmMain As frmMDI = OpenFromMenu(lstrMessage, "MyMarketWatch")
        Try
            Dim lfrmList As frmListMarketWatch = Application.OpenForms.OfType(Of frmListMarketWatch).First
            CType(GetType(frmListMarketWatch).GetProperty("tbMarketwatch", NON_PUBLIC).GetValue(lfrmList), TabControl).SelectedIndex = 1
            Dim lbtnTopGainers As Button = CType(GetType(frmListMarketWatch).GetProperty("btnTopGainers", NON_PUBLIC).GetValue(lfrmList), Button)
            Assert.True(StartTests.WaitFor(Function() lbtnTopGainers.CanSelect, 5000))
            StartTests.RunAnsweringDialog(Function()
                                              lbtnTopGainers.PerformClick()
                                              Return True
                                          End Function, lstrMessage)
            Dim lfrmWatch As frmMultiLegMW = Application.OpenForms.OfType(Of frmMultiLegMW).FirstOrDefault
            Assert.True(lfrmWatch IsNot Nothing, lstrMessage)
            ' Masters' id ^ exchange ^ market: RELIANCE (2) and its future (8), ACC (1) and its future (7) on NSE (2), the NIFTY future (4).
            Assert.Equal("2^2^1~8^2^2~1^2^1~7^2^2~4^2^2", lfrmWatch.GetAllSecurities)
            ' ACC's row copied (Ctrl+C) and pasted (Ctrl+V) on the last row moves ACC there.
            lfrmWatch.ctlMarketWatchControl.OnItemClicked(2, 0)
            lfrmWatch.frmMultiLegMW_KeyDown(lfrmWatch, New KeyEventArgs(Keys.Control Or Keys.C))
            lfrmWatch.ctlMarketWatchControl.OnItemClicked(4, 0)
            lfrmWatch.frmMultiLegMW_KeyDown(lfrmWatch, New KeyEventArgs(Keys.Control Or Keys.V))
            Assert.Equal("2^2^1~8^2^2~7^2^2~4^2^2~1^2^1", lfrmWatch.GetAllSecurities)
        Finally
            CloseMain(lfrmMain)
        End Try
    End Sub

    ''' <summary>
    ''' File > Market Watch Formula, Add: the builder, given the list's back-office id, saves the formula, and the
    ''' list shows it under that id.
    ''' </summary>
    <Fact>
    Public Sub AddedFormulaIsListed()
        Dim lstrMessage As String = Nothing
        Dim lfrmMain As frmMDI = OpenFromMenu(lstrMessage, "ListFormula")
        Try
            Dim lfrmList As frmListFormula = Application.OpenForms.OfType(Of frmListFormula).First
            Dim lobjTimer As New Timer With {.Interval = 100}
            AddHandler lobjTimer.Tick, Sub()
                                           Dim lfrmBuilder As MultiLegMW.frmFormulaBuilder = Application.OpenForms.OfType(Of MultiLegMW.frmFormulaBuilder).FirstOrDefault
                                           If lfrmBuilder Is Nothing OrElse Not lfrmBuilder.Visible OrElse lfrmBuilder.FormulaName <> "" Then Return
                                           lfrmBuilder.FormulaName = "DOUBLE"
                                           lfrmBuilder.Formula = "0.LastTradePrice * 2"
                                           CType(GetType(MultiLegMW.frmFormulaBuilder).GetProperty("btnSave", NON_PUBLIC).GetValue(lfrmBuilder), Button).PerformClick()
                                       End Sub
            lobjTimer.Start()
            StartTests.RunAnsweringDialog(Function()
                                              CType(GetType(frmListFormula).GetProperty("cmdAdd", NON_PUBLIC).GetValue(lfrmList), Button).PerformClick()
                                              Return True
                                          End Function, lstrMessage)
            lobjTimer.Dispose()
            Dim lobjRows As List(Of String) = BooksTests.ListedRows("frmListFormula", "DOUBLE")
            Assert.True(lobjRows.Exists(Function(r) r.Contains("|DOUBLE|0.LastTradePrice * 2|") AndAlso r.EndsWith("|CL0001")), lstrMessage & String.Join(vbLf, lobjRows))
        Finally
            CloseMain(lfrmMain)
        End Try
    End Sub

    ''' <summary>View > Options Aid in real time, given the NIFTY option: the future's quote (19872.40) reaches the aid's future price; rates typed with decimals keep them.</summary>
    <Fact>
    Public Sub OptionsAidTakesTheQuotesInRealTime()
        Dim lstrMessage As String = Nothing
        Dim lfrmMain As frmMDI = OpenFromMenu(lstrMessage, "OptionsCalculator")
        Try
            ' The NIFTY option is the masters' contract 5 on NSE's derivatives market.
            Dim lobjOption As Utilities.ContractBase = CType(modMDI.gobjUtilityScript.GetScript(2, 5, 2), Utilities.ContractBase)
            modMDI.gfrmOptionAid.setExchangeMarket(lobjOption.Id & "^" & lobjOption.ExchangeId & "^" & lobjOption.MarketId, lobjOption)
            Assert.True(StartTests.WaitFor(Function() modMDI.gfrmOptionAid.lblDispFuturePrice.Text = "19872.40", 15000), modMDI.gfrmOptionAid.lblDispFuturePrice.Text)
            ' Manual interest and dividend rates of 6.75 and 1.25 stay so.
            modMDI.gfrmOptionAid.rdoManual.Checked = True
            modMDI.gfrmOptionAid.nudIntRate.Value = 6.75D
            modMDI.gfrmOptionAid.nudDivRate.Value = 1.25D
            Assert.Equal({6.75D, 1.25D}, {modMDI.gfrmOptionAid.nudIntRate.Value, modMDI.gfrmOptionAid.nudDivRate.Value})
        Finally
            CloseMain(lfrmMain)
        End Try
    End Sub

    ''' <summary>
    ''' View > Charts starts the chart program beside the program, with BusinessLogic.data written for it; a second
    ''' start ends the first, and the log-out ends the second.
    ''' </summary>
    <Fact>
    Public Sub ChartsStartsTheChartProgramOnce()
        Dim lstrChart As String = IO.Path.Combine(Application.StartupPath, "Chart.exe")
        Dim lblnCopied As Boolean = Not IO.File.Exists(lstrChart)
        If lblnCopied Then IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Chart.exe"), lstrChart)
        Dim lstrMessage As String = Nothing
        Dim lfrmMain As frmMDI = OpenFromMenu(lstrMessage, "Charts")
        Dim lobjField As Reflection.FieldInfo = GetType(modMDI).GetField("mintChartExeProcId", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static)
        Dim lobjFirst As Process = Nothing, lobjSecond As Process = Nothing
        Try
            lobjFirst = Process.GetProcessById(CInt(lobjField.GetValue(Nothing)))
            Assert.True(IO.File.Exists(IO.Path.Combine(Application.StartupPath, "BusinessLogic.data")))
            lfrmMain.FindMenuItem(lfrmMain.Menu.MenuItems, "Charts").PerformClick()
            lobjSecond = Process.GetProcessById(CInt(lobjField.GetValue(Nothing)))
            Assert.NotEqual(lobjFirst.Id, lobjSecond.Id)
            Assert.True(lobjFirst.WaitForExit(5000))
        Finally
            CloseMain(lfrmMain)
            If lblnCopied Then IO.File.Delete(lstrChart)
        End Try
        Assert.True(lobjSecond.WaitForExit(5000))
    End Sub

    ''' <summary>View > ZALVITRO Charts, with the watch's ZALVITRO RELIANCE selected, opens its chart page (its scrip code 500325).</summary>
    <Fact>
    Public Sub ZALVITROChartsOpensTheSelectedScripsChart()
        Dim lstrMessage As String = Nothing
        Dim lfrmMain As frmMDI = OpenFromMenu(lstrMessage)
        Try
            ' The contract a market watch row's click publishes: RELIANCE (masters' id 2) on ZALVITRO's equity market.
            modMDI.gintCurrentSegment = 1
            modMDI.glngCMToken = 2
            modMDI.gstrCMExchange = "ZALVITRO"
            StartTests.RunAnsweringDialog(Function()
                                              lfrmMain.FindMenuItem(lfrmMain.Menu.MenuItems, "ZALVITROCharts").PerformClick()
                                              Return True
                                          End Function, lstrMessage)
            Dim lfrmChart As frmZALVITROCharts = Application.OpenForms.OfType(Of frmZALVITROCharts).FirstOrDefault
            Assert.True(lfrmChart IsNot Nothing, lstrMessage)
            Assert.Equal("Chart - RELIANCE", lfrmChart.Text)
            Assert.Equal("500325", lfrmChart.ScripCode)
        Finally
            CloseMain(lfrmMain)
        End Try
    End Sub

    ''' <summary>View > Security Details: RELIANCE found and its details got fill the security, its NSE token and its ZALVITRO scrip code; a click on the NSE tab shows the NSE page, the tabs staying in their order.</summary>
    <Fact>
    Public Sub SecurityDetailsFillTheFoundSecurity()
        Dim lstrMessage As String = Nothing
        Dim lfrmMain As frmMDI = OpenFromMenu(lstrMessage, "SecurityDetails")
        Try
            Dim lfrmSecurity As Search.frmSecurity = Application.OpenForms.OfType(Of Search.frmSecurity).First
            OrderEntryTests.Named(Of Control)(lfrmSecurity, "txtSymbol").Text = "RELIANCE"
            OrderEntryTests.Named(Of Button)(lfrmSecurity, "btnFind").PerformClick()
            Dim lctlList As ListView = OrderEntryTests.Named(Of ListView)(lfrmSecurity, "lvwSecurity")
            Assert.True(StartTests.WaitFor(Function() lctlList.Items.Count > 0, 5000))
            lctlList.Items(0).Selected = True
            OrderEntryTests.Named(Of Button)(lfrmSecurity, "btnGetSelectedSecurity").PerformClick()
            Assert.True(StartTests.WaitFor(Function() OrderEntryTests.Named(Of Control)(lfrmSecurity, "txtBSCScripCode").Text <> "", 5000), lstrMessage)
            Assert.Equal("RELIANCE", OrderEntryTests.Named(Of Control)(lfrmSecurity, "txtSCSymbol").Text)
            Assert.Equal("2885", OrderEntryTests.Named(Of Control)(lfrmSecurity, "txtNSCToken").Text)
            Assert.Equal("500325", OrderEntryTests.Named(Of Control)(lfrmSecurity, "txtBSCScripCode").Text)
            Dim lctlTabs As TabControl = OrderEntryTests.Named(Of TabControl)(lfrmSecurity, "tabSecurity")
            Dim lobjNse As TabPage = OrderEntryTests.Named(Of TabPage)(lfrmSecurity, "tapNSESecurity")
            Dim lobjTab As Rectangle = lctlTabs.GetTabRect(lctlTabs.TabPages.IndexOf(lobjNse))
            GetType(Control).GetMethod("OnMouseDown", NON_PUBLIC).Invoke(lctlTabs, {New MouseEventArgs(MouseButtons.Left, 1, lobjTab.X + lobjTab.Width \ 2, lobjTab.Y + lobjTab.Height \ 2, 0)})
            Assert.Equal({lobjNse}, lctlTabs.TabPages.Cast(Of TabPage).Where(Function(p) p.Visible))
            Assert.Equal({"tapSecurity", "tapNSESecurity", "tapZALVITROSecurity"}, lctlTabs.TabPages.Cast(Of TabPage).Select(Function(p) p.Name))
        Finally
            CloseMain(lfrmMain)
        End Try
    End Sub

    ''' <summary>View > Contract Details: the NIFTY option found and got fills its token and expiry.</summary>
    <Fact>
    Public Sub ContractDetailsFillTheSelectedContract()
        Dim lstrMessage As String = Nothing
        Dim lfrmMain As frmMDI = OpenFromMenu(lstrMessage, "DetailsSecurityContract")
        Try
            Dim lfrmContract As Search.frmContract = Application.OpenForms.OfType(Of Search.frmContract).First
            OrderEntryTests.Named(Of Control)(lfrmContract, "txtSymbol").Text = "NIFTY"
            StartTests.RunAnsweringDialog(Function()
                                              OrderEntryTests.Named(Of Button)(lfrmContract, "btnFind").PerformClick()
                                              Dim lctlList As ListView = OrderEntryTests.Named(Of ListView)(lfrmContract, "lstContract")
                                              Dim lobjOption As ListViewItem = lctlList.Items.Cast(Of ListViewItem).First(Function(i) i.SubItems.Cast(Of ListViewItem.ListViewSubItem).Any(Function(s) s.Text = "OPTIDX"))
                                              lobjOption.Selected = True
                                              OrderEntryTests.Named(Of Button)(lfrmContract, "btnGetSelectedContract").PerformClick()
                                              Return True
                                          End Function, lstrMessage)
            Assert.Equal("35002", OrderEntryTests.Named(Of Control)(lfrmContract, "txtNCNToken").Text)
            Assert.Equal("31 Dec 2022", OrderEntryTests.Named(Of Control)(lfrmContract, "txtNCNExpiryDate").Text)
        Finally
            CloseMain(lfrmMain)
        End Try
    End Sub

    ''' <summary>
    ''' Market Eye > Action Watch over the watch of the predefined Top Gainers: a buy of the NIFTY future above its
    ''' ask trades above the day's high, and the action watch lists the contract's new high.
    ''' </summary>
    <Fact>
    Public Sub ActionWatchListsANewHigh()
        Dim lstrMessage As String = Nothing
        Dim lfrmMain As frmMDI = OpenFromMenu(lstrMessage, "MyMarketWatch")
        Try
            Dim lfrmList As frmListMarketWatch = Application.OpenForms.OfType(Of frmListMarketWatch).First
            OrderEntryTests.Named(Of TabControl)(lfrmList, "tbMarketwatch").SelectedIndex = 1
            Dim lbtnTopGainers As Button = OrderEntryTests.Named(Of Button)(lfrmList, "btnTopGainers")
            Assert.True(StartTests.WaitFor(Function() lbtnTopGainers.CanSelect, 5000))
            StartTests.RunAnsweringDialog(Function()
                                              lbtnTopGainers.PerformClick()
                                              lfrmMain.FindMenuItem(lfrmMain.Menu.MenuItems, "ActionWatch").PerformClick()
                                              Return True
                                          End Function, lstrMessage)
            ' The action watch has read the day's highs and lows of the watch's contracts once its list has its columns.
            Dim lctlAction As ListView = OrderEntryTests.Named(Of ListView)(Application.OpenForms.OfType(Of frmActionwatch).First, "lvwAction")
            Assert.True(StartTests.WaitFor(Function() lctlAction.Columns.Count > 0, 10000))
            Dim lstrNames() As String = {Constants.OrderBean.f_Exchange, Constants.OrderBean.f_Token, Constants.OrderBean.f_BuySellIndicator, Constants.OrderBean.f_Volume, Constants.OrderBean.f_Price, Nothing, Nothing}
            Dim lobjPlaced As New RecordSplitter.RecordHelper(modMDI.GetDataFromServer(Constants.OrderConstants.URL_ADD_ORDER, lstrNames, {"2", "35001", "1", "50", "19900", Nothing, Nothing}, False, Nothing, False, ""))
            Assert.True(lobjPlaced.getField(0, 0) = "0", lobjPlaced.getField(0, 1))
            Assert.Contains(BooksTests.ListedRows("frmActionwatch", "New High"), Function(r) r.Contains("NIFTY") AndAlso r.Contains("|New High|"))
        Finally
            CloseMain(lfrmMain)
        End Try
    End Sub

    ''' <summary>
    ''' File > New Alert for NSE RELIANCE, LTP at most 5000 (it trades at 2461.35): the symbol without its series is
    ''' refused, and so is a count that can't be stored; with the series and count 1 it is saved, and the alert path
    ''' records its hit within seconds (the hit is counted
    ''' in the alert's detail; the alert window itself is WPF and doesn't show under Mono).
    ''' </summary>
    <Fact>
    Public Sub NewAlertIsSavedAndHit()
        Dim lstrMessage As String = Nothing
        Dim lfrmMain As frmMDI = OpenFromMenu(lstrMessage, "NewAlert")
        Try
            Dim lfrmAlert As frmUserAlerts = Application.OpenForms.OfType(Of frmUserAlerts).First
            OrderEntryTests.Named(Of ComboBox)(lfrmAlert, "cboUAEXID").Text = "NSE"
            OrderEntryTests.Named(Of ComboBox)(lfrmAlert, "cboUASegmentId").Text = "Equity"
            OrderEntryTests.Named(Of Control)(lfrmAlert, "txtUASymbol").Text = "RELIANCE"
            OrderEntryTests.Named(Of CheckBox)(lfrmAlert, "chkLTP").Checked = True
            OrderEntryTests.Named(Of ComboBox)(lfrmAlert, "cboLTP").Text = "<="
            OrderEntryTests.Named(Of Control)(lfrmAlert, "txtLTP").Text = "5000"
            OrderEntryTests.Named(Of Control)(lfrmAlert, "txtUACount").Text = "1"
            ' Valid up to tomorrow: an alert is kept only until 23:30 of its day.
            OrderEntryTests.Named(Of DateTimePicker)(lfrmAlert, "dtpUAValidUpto").Value = Now.AddDays(1)
            Dim lbtnSave As Button = OrderEntryTests.Named(Of Button)(lfrmAlert, "btnSave")
            StartTests.RunAnsweringDialog(Function()
                                              lbtnSave.PerformClick()
                                              Return True
                                          End Function, lstrMessage)
            Assert.Contains("Please select a valid Security", lstrMessage)
            Assert.False(lfrmAlert.IsDisposed)
            OrderEntryTests.Named(Of Control)(lfrmAlert, "txtUASeries").Text = "EQ"
            ' A count past a Long's range: the alert row can't be written, so the form says why (no cut-off insert is run) and stays open.
            OrderEntryTests.Named(Of Control)(lfrmAlert, "txtUACount").Text = "99999999999999999999"
            lstrMessage = OrderEntryTests.Answered(Sub() lbtnSave.PerformClick())
            Assert.False(lfrmAlert.IsDisposed, lstrMessage)
            Assert.NotEqual("", lstrMessage)
            Assert.DoesNotContain("SQLite", lstrMessage)
            OrderEntryTests.Named(Of Control)(lfrmAlert, "txtUACount").Text = "1"
            StartTests.RunAnsweringDialog(Function()
                                              lbtnSave.PerformClick()
                                              Return True
                                          End Function, lstrMessage)
            Assert.True(lfrmAlert.IsDisposed, lstrMessage)
            Dim lstrCount As String = ""
            Assert.True(StartTests.WaitFor(Function()
                                               SyncLock modMDI.gobjUserAlertConnection
                                                   Using lobjCommand As Finisar.SQLite.SQLiteCommand = modMDI.gobjUserAlertConnection.CreateCommand()
                                                       lobjCommand.CommandText = "SELECT UADCOUNT FROM UserAlertDetail d JOIN UserAlerts a ON a.UAID = d.UADUAID WHERE a.UASymbol = 'RELIANCE' AND a.UAROWSTATE > 0"
                                                       lstrCount = Convert.ToString(lobjCommand.ExecuteScalar())
                                                   End Using
                                               End SyncLock
                                               Return Val(lstrCount) >= 1
                                           End Function, 15000), "hits " & lstrCount & " " & lstrMessage)
        Finally
            CloseMain(lfrmMain)
        End Try
    End Sub

    ''' <summary>File > New Alert on the trade value alone (at least 5000): it is saved with that value.</summary>
    <Fact>
    Public Sub TradeValueAlertIsSavedWithItsValue()
        Dim lstrMessage As String = Nothing
        Dim lfrmMain As frmMDI = OpenFromMenu(lstrMessage, "NewAlert")
        Try
            Dim lfrmAlert As frmUserAlerts = Application.OpenForms.OfType(Of frmUserAlerts).First
            OrderEntryTests.Named(Of ComboBox)(lfrmAlert, "cboUAEXID").Text = "NSE"
            OrderEntryTests.Named(Of ComboBox)(lfrmAlert, "cboUASegmentId").Text = "Equity"
            OrderEntryTests.Named(Of Control)(lfrmAlert, "txtUASymbol").Text = "RELIANCE"
            OrderEntryTests.Named(Of Control)(lfrmAlert, "txtUASeries").Text = "EQ"
            OrderEntryTests.Named(Of CheckBox)(lfrmAlert, "chkTradeValue").Checked = True
            OrderEntryTests.Named(Of ComboBox)(lfrmAlert, "cboTradeValue").Text = ">="
            OrderEntryTests.Named(Of Control)(lfrmAlert, "txtTradeValue").Text = "5000"
            OrderEntryTests.Named(Of Control)(lfrmAlert, "txtUACount").Text = "1"
            Dim lbtnSave As Button = OrderEntryTests.Named(Of Button)(lfrmAlert, "btnSave")
            StartTests.RunAnsweringDialog(Function()
                                              lbtnSave.PerformClick()
                                              Return True
                                          End Function, lstrMessage)
            Assert.True(lfrmAlert.IsDisposed, lstrMessage)
            SyncLock modMDI.gobjUserAlertConnection
                Using lobjCommand As Finisar.SQLite.SQLiteCommand = modMDI.gobjUserAlertConnection.CreateCommand()
                    lobjCommand.CommandText = "SELECT UADVALUE FROM UserAlertDetail WHERE UADPriceType = " & Constants.UserAlertDetailBean.PRICETYPE_TRADEVOLUMEVALUE_VALUE & " AND UADROWSTATE > 0"
                    Assert.Equal(5000 * CLng(Constants.General.AMOUNT_FACTOR), CLng(lobjCommand.ExecuteScalar()))
                End Using
            End SyncLock
        Finally
            ' The alert is deleted as the alert list deletes one, so later tests don't see it.
            If modMDI.gobjUserAlertConnection IsNot Nothing Then
                SyncLock modMDI.gobjUserAlertConnection
                    Using lobjCommand As Finisar.SQLite.SQLiteCommand = modMDI.gobjUserAlertConnection.CreateCommand()
                        lobjCommand.CommandText = "UPDATE UserAlerts SET UAROWSTATE = 0"
                        lobjCommand.ExecuteNonQuery()
                    End Using
                End SyncLock
            End If
            CloseMain(lfrmMain)
        End Try
    End Sub

    ''' <summary>A user with no saved default indices gets a tile for each of the masters' indices under the menu, and the broadcast's NIFTY 50 value reaches its tile.</summary>
    <Fact>
    Public Sub IndicesStripShowsTheIndices()
        Dim lstrMessage As String = Nothing
        Dim lfrmMain As frmMDI = OpenFromMenu(lstrMessage)
        Try
            Dim lobjTiles As List(Of IndexInfoControl) = lfrmMain.pnlIndicesContainer.Controls.OfType(Of IndexInfoControl).ToList
            Assert.Equal({"NIFTY 50", "SENSEX"}, lobjTiles.Select(Function(t) t.IndiceNameTag).ToArray)
            Assert.True(StartTests.WaitFor(Function() lobjTiles(0).IndiceNameValue.StartsWith("19872.40"), 15000), lobjTiles(0).IndiceNameValue)
        Finally
            CloseMain(lfrmMain)
        End Try
    End Sub

    ''' <summary>A right-click on an index tile opens its menu (remove, alert, chart), without the open-watch item for an index that no index watch names.</summary>
    <Fact>
    Public Sub IndexTileRightClickOpensItsMenu()
        Dim lstrMessage As String = Nothing
        Dim lfrmMain As frmMDI = OpenFromMenu(lstrMessage)
        Try
            Dim lobjTile As IndexInfoControl = lfrmMain.pnlIndicesContainer.Controls.OfType(Of IndexInfoControl).First
            lobjTile.cmRemoveCntrl.Show(lobjTile, New Drawing.Point(5, 5))
            Assert.True(lobjTile.cmRemoveCntrl.Visible)
            Assert.True(lobjTile.mntRemoveIndex.Available)
            Assert.False(lobjTile.mntOpenMW.Available)
            lobjTile.cmRemoveCntrl.Close()
        Finally
            CloseMain(lfrmMain)
        End Try
    End Sub

    ''' <summary>
    ''' View > Indices Board: a row clicked gives its key for the row drag that the left button starts; an index row has no
    ''' contract keys, so its key is empty (the leg-0 key was read past the end of the empty list, and the click failed).
    ''' An update without a % change gets it from the previous close.
    ''' </summary>
    <Fact>
    Public Sub IndicesBoardRowClickedGivesItsKey()
        Dim lstrMessage As String = Nothing
        Dim lfrmMain As frmMDI = OpenFromMenu(lstrMessage, "IndicesBoard")
        Try
            Dim lobjGrid As MultiLegMW.MultiLegMW = modMDI.gobjfrmIndices.ctlIndices
            Assert.True(StartTests.WaitFor(Function() lobjGrid.GetKeys() IsNot Nothing, 8000))
            lobjGrid.OnItemClicked(0, 0)
            Assert.Equal("", lobjGrid.GetCurrentKey())
            ' An update whose % change is 0, with change 5 on a value of 105, shows 5% (on the previous close, 100).
            modMDI.gobjfrmIndices.MessageArrived("72||||" & lobjGrid.GetCellData(0, 0) & "|105|106|104|100|100|5|0|110|90")
            Assert.Equal("5.00", lobjGrid.GetCellData(0, 7))
        Finally
            CloseMain(lfrmMain)
        End Try
    End Sub

    ''' <summary>An alert on an index's change percentage equal to 5.25 is hit by an index message whose change (105 on 1895) is 5.25%.</summary>
    <Fact>
    Public Sub IndexChangePercentageAlertIsHitAtItsPercentage()
        Dim lobjAlert As New UserAlert With {.Count = 1}
        lobjAlert.UserAlertDetails.Add(New UserAlertDetails With {.PriceType = Constants.UserAlertDetailBean.PRICETYPE_INDEXCHANGE_PERCENTAGE_VALUE,
                                                                  .Type = Constants.UserAlertDetailBean.TYPE_EQUAL_VALUE, .Value = 525})
        Dim lobjThread As New UserAlertThread(lobjAlert)
        Dim lstrHit As String = Nothing
        AddHandler lobjThread.AlertHit, Sub(a, pt, t, vt, v, pstrValueHit, c, n, l, r, k, s) lstrHit = pstrValueHit
        lobjThread.CheckValues("", Constants.MessageIdentifiers.MESSAGE_Concise_Index & "|NIFTY 50|1895|105")
        Assert.Equal("525", lstrHit)
    End Sub

End Class
