Imports Xunit

''' <summary>The jobs that stopped on a Windows-only call under Mono: order confirmation, the watch panes, the menu's scrip keys and the exports.</summary>
<Collection("TradingServer")>
Public Class MonoCallsTests

    ''' <summary>The id of the watch InMainWindow saved.</summary>
    Private Shared mintWatch As Integer

    ''' <summary>
    ''' Logs in as trader1, opens the main window as the start does, runs pAction in it and closes it;
    ''' with pblnWithWatch a one-column market watch is saved on the server first (its id in
    ''' mintWatch), as New Market Watch saves it.
    ''' </summary>
    Friend Shared Sub InMainWindow(ByVal pblnWithWatch As Boolean, ByVal pAction As System.Action(Of frmMDI))
        StartTests.InMainWindow("trader1", "trade123", pAction, pBeforeWindow:=If(pblnWithWatch, New System.Action(AddressOf SaveWatch), Nothing))
    End Sub

    ''' <summary>Saves a one-column market watch on the server, its id in mintWatch.</summary>
    Private Shared Sub SaveWatch()
        Dim lobjReply As New RecordSplitter.RecordHelper(modMDI.GetDataFromServer(Constants.MarketwatchConstants.URL_ADD_ARBITRAGE_MARKET_WATCH,
            {Constants.MarketWatchBean.f_Name, Constants.MarketWatchBean.f_NoOfLegs, Constants.MarketWatchBean.f_Type, Constants.MarketwatchConstants.PARAMNUMBEROFMARKETWATCHFIELDS, Constants.MarketWatchFieldBean.f_FieldId & "0", Constants.MarketWatchBean.f_Field4, Nothing, Nothing},
            {"Watch " & Guid.NewGuid.ToString("N").Substring(0, 6), "1", "1", "1", "1", "^^", Nothing, Nothing}))
        Assert.True(lobjReply.getField(0, 0) = "0", lobjReply.getField(0, 1))
        mintWatch = CInt(lobjReply.getField(1, 0))
    End Sub

    ''' <summary>The first control of type T under pobjParent.</summary>
    Friend Shared Function Find(Of T As Control)(ByVal pobjParent As Control) As T
        For Each lobjControl As Control In pobjParent.Controls
            If TypeOf lobjControl Is T Then Return CType(lobjControl, T)
            Dim lobjFound As T = Find(Of T)(lobjControl)
            If lobjFound IsNot Nothing Then Return lobjFound
        Next
        Return Nothing
    End Function

    ''' <summary>A key pressed in pobjControl (its KeyDown), the message boxes it raises answered.</summary>
    Friend Shared Sub PressKey(ByVal pobjControl As Control, ByVal penmKey As Keys, ByRef pstrMessage As String)
        StartTests.RunAnsweringDialog(Function()
                                          GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(pobjControl, {New KeyEventArgs(penmKey)})
                                          Return True
                                      End Function, pstrMessage)
    End Sub

    ''' <summary>A menu item of the main window clicked, the message boxes it raises answered.</summary>
    Private Shared Sub ClickMenu(ByVal pfrmMain As frmMDI, ByVal pstrItem As String, ByRef pstrMessage As String)
        StartTests.RunAnsweringDialog(Function()
                                          pfrmMain.FindMenuItem(pfrmMain.Menu.MenuItems, pstrItem).PerformClick()
                                          Return True
                                      End Function, pstrMessage)
    End Sub

    ''' <summary>RELIANCE as a row of the saved watch, as its add bar puts it there.</summary>
    Friend Shared Sub AddReliance()
        modMDI.GetDataFromServer("/AddArbitrageMarketWatchTokens", {"rowcount", "MWTMWID0", "MWTEXID0", "MWTSegmentId0", "MWTToken0", "MWTRowNo0", Nothing, Nothing}, {"1", CStr(mintWatch), "2", "1", "2885", "1", Nothing, Nothing})
    End Sub

    ''' <summary>The saved watch opened from File > Market Watch.</summary>
    Friend Shared Function OpenWatch(ByVal pfrmMain As frmMDI, ByRef pstrMessage As String) As frmMultiLegMW
        StartTests.RunAnsweringDialog(Function()
                                          pfrmMain.FindMenuItem(pfrmMain.Menu.MenuItems, "MyMarketWatch").PerformClick()
                                          Dim lfrmList As frmListMarketWatch = Application.OpenForms.OfType(Of frmListMarketWatch).First
                                          lfrmList.cmbMarketWatch.SelectedIndex = lfrmList.cmbMarketWatch.Items.Cast(Of ComboBoxItem).ToList.FindIndex(Function(i) CInt(i.MarketWatchId) = mintWatch)
                                          lfrmList.cmdOpen.PerformClick()
                                          Return True
                                      End Function, pstrMessage)
        Return modMDI.gfrmMarketWatch.Single(Function(f) f.MarketWatchId = mintWatch)
    End Function

    ''' <summary>
    ''' File > Order > Buy > Buy Order FNO for the NIFTY future picked in a watch: Enter places the
    ''' order, Ctrl confirms it, and the row hands the focus back (Putfocus) without ending the program.
    ''' </summary>
    <Fact>
    Public Sub DerivativesOrderIsSentAndConfirmed()
        InMainWindow(False, Sub(lfrmMain)
                                Dim lstrMessage As String = Nothing
                                ' The transaction password, as the session's first order asks it.
                                modMDI.gstrTransactionPwd = "trade123"
                                ' The watch publishes the masters' id of the row's contract.
                                modMDI.glngFNOToken = CType(modMDI.gobjBusinessLogic.ScriptDetails.GetScriptByToken(2, 35001, 2), Utilities.ContractBase).Id
                                modMDI.gstrFNOExchange = Constants.General.EX_NSE
                                ClickMenu(lfrmMain, "BuyOrderFNO", lstrMessage)
                                Dim lctlRow As OrderEntry.BuySellFuturesControl = Find(Of OrderEntry.BuySellFuturesControl)(modMDI.gfrmFloatingOrder)
                                StartTests.WaitFor(Function() False, 500)
                                lctlRow.txtVolume.Text = "50"
                                lctlRow.txtPrice.Text = "19873"
                                PressKey(lctlRow.txtPrice, Keys.Return, lstrMessage)
                                Assert.True(lctlRow.lblConfirm.Visible, lstrMessage)
                                Threading.Thread.Sleep(400)
                                PressKey(lctlRow.lblConfirm, Keys.ControlKey, lstrMessage)
                                Assert.False(lctlRow.lblConfirm.Visible, lstrMessage)
                                Dim lobjOrders As New RecordSplitter.RecordHelper(modMDI.GetDataFromServer(Constants.OrderConstants.URL_LIST_ORDER, {"", ""}, {"", ""}))
                                Assert.Contains("35001", Enumerable.Range(1, Math.Max(0, lobjOrders.numberOfRecords - 1)).SelectMany(Function(r) Enumerable.Range(0, 40).Select(Function(c) lobjOrders.getField(r, c))))
                            End Sub)
    End Sub

    ''' <summary>A fault that reaches the window thread's handler without a TargetSite (as a P/Invoke's does under Mono) is logged to the alert file, not rethrown.</summary>
    <Fact>
    Public Sub UnhandledFaultWithoutTargetSiteIsLogged()
        Dim lstrFault As String = "SetFocus " & Guid.NewGuid.ToString("N")
        ' The logger as the program's start starts it, its files under the working folder.
        Infrastructure.LogProcessor.GetInstance.CurrentLogger = Infrastructure.TraceLogger.GetInstance
        Infrastructure.LogProcessor.GetInstance.StartLogger()
        Try
            modMDI.UnHandledException(Nothing, New Threading.ThreadExceptionEventArgs(New EntryPointNotFoundException(lstrFault)))
            Assert.True(StartTests.WaitFor(Function()
                                               For Each lstrFile As String In IO.Directory.GetFiles(IO.Path.Combine("LogFiles", "Alerts"))
                                                   Using lobjReader As New IO.StreamReader(New IO.FileStream(lstrFile, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite))
                                                       If lobjReader.ReadToEnd.Contains("Message : " & lstrFault) Then Return True
                                                   End Using
                                               Next
                                               Return False
                                           End Function, 5000))
        Finally
            Infrastructure.LogProcessor.GetInstance.StopLogger()
        End Try
    End Sub

    ''' <summary>
    ''' File > Add Scrip / Contract > Scrip opens the active watch's add bar (its F4), and the bar
    ''' closes (Escape) handing the focus back to the watch.
    ''' </summary>
    <Fact>
    Public Sub MenuAddScripOpensTheWatchsAddBar()
        InMainWindow(True, Sub(lfrmMain)
                               Dim lstrMessage As String = Nothing
                               Dim lfrmWatch As frmMultiLegMW = OpenWatch(lfrmMain, lstrMessage)
                               ClickMenu(lfrmMain, "AddScript", lstrMessage)
                               Assert.NotNull(modMDI.gfrmScripAdd)
                               Assert.True(modMDI.gfrmScripAdd.Visible, lstrMessage)
                               Assert.Same(lfrmWatch, modMDI.gfrmScripAdd.setActiveMW)
                               modMDI.gfrmScripAdd.Close()
                               Assert.False(modMDI.gfrmScripAdd.Visible)
                           End Sub)
    End Sub

    ''' <summary>File > Download TouchLine Scripts writes the chosen watch's scrips to Downloads beside the program and says where.</summary>
    <Fact>
    Public Sub TouchLineScripsAreWrittenBesideTheProgram()
        InMainWindow(True, Sub(lfrmMain)
                               Dim lstrMessage As String = Nothing
                               Dim lstrFile As String = IO.Path.Combine(Application.StartupPath, "Downloads", "TouchLineScripts.txt")
                               Try
                                   AddReliance()
                                   StartTests.RunAnsweringDialog(Function()
                                                                     lfrmMain.FindMenuItem(lfrmMain.Menu.MenuItems, "DownloadTouchLineScripts").PerformClick()
                                                                     Dim lfrmDownload As frmDownloadTouchLineScripts = Application.OpenForms.OfType(Of frmDownloadTouchLineScripts).First
                                                                     lfrmDownload.cmbMarketWatch.Text = modMDI.gobjMarketWatchColl.Cast(Of LDB.LocalMarketWatch.MarketWatch).First(Function(w) w.Id = mintWatch).Name
                                                                     lfrmDownload.btnDownloadTouchLine.PerformClick()
                                                                     Return True
                                                                 End Function, lstrMessage)
                                   Assert.Contains("Download Complete", lstrMessage)
                                   Assert.Contains("TouchLineScripts.txt", lstrMessage)
                                   Assert.Contains(",2885,RELIANCE,", IO.File.ReadAllText(lstrFile))
                               Finally
                                   IO.File.Delete(lstrFile)
                               End Try
                           End Sub)
    End Sub

    ''' <summary>
    ''' File > Multiple Market Watch: a saved watch picked in one pane, then in another, closes in
    ''' the first and shows inside the second pane.
    ''' </summary>
    <Fact>
    Public Sub MultipleMarketWatchShowsASavedWatchInItsPane()
        InMainWindow(True, Sub(lfrmMain)
                               Dim lintWatch As Integer = mintWatch
                               Dim lstrMessage As String = Nothing
                               StartTests.RunAnsweringDialog(Function()
                                                                 lfrmMain.FindMenuItem(lfrmMain.Menu.MenuItems, "MultipleMarketWatch").PerformClick()
                                                                 Dim lfrmPanes As frmMultipleMW = Application.OpenForms.OfType(Of frmMultipleMW).First
                                                                 For Each lcboPane As ComboBox In {lfrmPanes.cmbMW1, lfrmPanes.cmbMW2}
                                                                     lcboPane.SelectedIndex = lcboPane.Items.Cast(Of Object).ToList.FindIndex(Function(i) TypeOf i Is ComboBoxItem AndAlso CInt(CType(i, ComboBoxItem).MarketWatchId) = lintWatch)
                                                                 Next
                                                                 Return True
                                                             End Function, lstrMessage)
                               Dim lfrmMultiple As frmMultipleMW = Application.OpenForms.OfType(Of frmMultipleMW).First
                               Dim lfrmWatch As frmMultiLegMW = modMDI.gfrmMarketWatch.Single(Function(f) f.MarketWatchId = lintWatch)
                               Assert.Same(lfrmMultiple.pnlMW2, lfrmWatch.Parent)
                               Assert.True(lfrmWatch.Visible, lstrMessage)
                               Assert.Equal(Point.Empty, lfrmWatch.Location)
                               Assert.Equal(0, lfrmMultiple.pnlMW1.Controls.OfType(Of frmMultiLegMW).Count(Function(f) Not f.IsDisposed))
                           End Sub)
    End Sub

    ''' <summary>The files the Excel stand-in writes go to a folder of the test's own; pAction runs, then the first file written there is read.</summary>
    Private Shared Function ExportedText(ByVal pAction As System.Action) As String
        Dim lstrDefault As String = Excel.Application.OutputFolder
        Excel.Application.OutputFolder = IO.Path.Combine(IO.Path.GetTempPath(), "MonoCallsExports" & Guid.NewGuid.ToString("N"))
        Try
            pAction()
            Assert.True(StartTests.WaitFor(Function() IO.Directory.Exists(Excel.Application.OutputFolder) AndAlso IO.Directory.GetFiles(Excel.Application.OutputFolder).Length > 0, 15000), "no file exported")
            Return IO.File.ReadAllText(IO.Directory.GetFiles(Excel.Application.OutputFolder)(0))
        Finally
            If IO.Directory.Exists(Excel.Application.OutputFolder) Then IO.Directory.Delete(Excel.Application.OutputFolder, True)
            Excel.Application.OutputFolder = lstrDefault
        End Try
    End Function

    ''' <summary>View > Export To Excel on an open market watch writes its columns and rows (its own Excel export).</summary>
    <Fact>
    Public Sub ExportToExcelWritesTheWatchsRows()
        InMainWindow(True, Sub(lfrmMain)
                               Dim lstrMessage As String = Nothing
                               AddReliance()
                               OpenWatch(lfrmMain, lstrMessage)
                               Dim lstrText As String = ExportedText(Sub() ClickMenu(lfrmMain, "ExportToExcel", lstrMessage))
                               Assert.Contains("CONTRACT", lstrText)
                               Assert.Contains("RELIANCE", lstrText)
                           End Sub)
    End Sub

    ''' <summary>View > Export To Excel with the Order Book in front of a watch opens the export dialog for the book's list, whose Export writes the orders.</summary>
    <Fact>
    Public Sub ExportToExcelWritesTheOrderBook()
        InMainWindow(True, Sub(lfrmMain)
                               Dim lstrMessage As String = Nothing
                               Dim lstrNames() As String = {Constants.OrderBean.f_Exchange, Constants.OrderBean.f_Token, Constants.OrderBean.f_BuySellIndicator, Constants.OrderBean.f_Volume, Constants.OrderBean.f_Price, Nothing, Nothing}
                               modMDI.GetDataFromServer(Constants.OrderConstants.URL_ADD_ORDER, lstrNames, {"2", "22", "1", "7", "1700", Nothing, Nothing})
                               OpenWatch(lfrmMain, lstrMessage)
                               ' The books an earlier test's main window kept (one process holds one main window) are let go.
                               For Each lfrmOld As Form In modMDI.gfrmPopupWinColl.Values.OfType(Of Form).ToList
                                   lfrmOld.Dispose()
                               Next
                               modMDI.gfrmPopupWinColl.Clear()
                               ClickMenu(lfrmMain, "MyOrderBook", lstrMessage)
                               Assert.NotEmpty(BooksTests.ListedRows("frmListOrders", "ACC"))
                               Dim lobjExporter As New Timer With {.Interval = 100}
                               AddHandler lobjExporter.Tick, Sub()
                                                                 Dim lfrmExport As ExportData.frmExport = Application.OpenForms.OfType(Of ExportData.frmExport).FirstOrDefault
                                                                 If lfrmExport Is Nothing OrElse Not lfrmExport.Visible Then Return
                                                                 lobjExporter.Stop()
                                                                 CType(lfrmExport.Controls.Find("btnExport", True)(0), Button).PerformClick()
                                                             End Sub
                               lobjExporter.Start()
                               Dim lstrText As String = ExportedText(Sub() ClickMenu(lfrmMain, "ExportToExcel", lstrMessage))
                               lobjExporter.Dispose()
                               Assert.Contains("Order Book", lstrText)
                               Assert.Contains(",ACC,", lstrText)
                           End Sub)
    End Sub

End Class
