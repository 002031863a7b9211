Imports System.Reflection
Imports Xunit

''' <summary>The net position's live MTM: the prices of the contracts it opened with OpenMBP reach it.</summary>
<Collection("TradingServer")>
Public Class LiveMTMTests

    ''' <summary>
    ''' A market-by-price broadcast (60, the answer to OpenMBP) handed on by the main window is queued for the
    ''' open net position's MTM refresh under the position's token^exchange^market key.
    ''' </summary>
    <Fact>
    Public Sub DepthBroadcastIsQueuedForTheNetPositionMTM()
        StartTests.InMainWindow("trader1", "trade123",
            Sub(lfrmMain)
                Dim lstrMessage As String = Nothing
                StartTests.RunAnsweringDialog(Function()
                                                  ' The refresh thread stays off, so the queued price waits for the test to read it.
                                                  modMDI.gblnRefreshMTM = False
                                                  lfrmMain.FindMenuItem(lfrmMain.Menu.MenuItems, "MyNetPosition").PerformClick()
                                                  Return True
                                              End Function, lstrMessage)
                Dim lfrmNet As frmListNetPosition = Nothing
                StartTests.WaitFor(Function()
                                       lfrmNet = Application.OpenForms.OfType(Of frmListNetPosition).LastOrDefault(Function(f) f.MdiParent Is lfrmMain OrElse f.Owner Is lfrmMain)
                                       Return lfrmNet IsNot Nothing
                                   End Function, 15000)
                Assert.NotNull(lfrmNet)
                Const NON_PUBLIC As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
                GetType(frmMDI).GetMethod("DispatchBroadcast", NON_PUBLIC).Invoke(lfrmMain, {"60|10:00:00|2|1|11536|||5|3390.00"})
                Dim lobjQueued As Hashtable = CType(GetType(frmListNetPosition).GetField("mobjUniqueCMP_MTM", NON_PUBLIC).GetValue(lfrmNet), Hashtable)
                Assert.True(lobjQueued.ContainsKey("11536^2^1"))
            End Sub,
            pBeforeWindow:=AddressOf DisposeLeftNetPosition)
    End Sub

    ''' <summary>
    ''' The online MTM/PL window of an administrator, refreshed for a client's trade (trader1, user 2), asks for that
    ''' client's position: its TCS position is added to the window's positions.
    ''' </summary>
    <Fact>
    Public Sub OnlineMTMRefreshFetchesTheClientsPosition()
        Dim lstrMessage As String = Nothing
        Assert.True(StartTests.LoginAs("trader1", "trade123", lstrMessage), lstrMessage)
        ReportsTests.PlaceOrder("2", "11536", "2", "2", "3300")
        StartTests.InMainWindow("admin", "admin123",
            Sub(lfrmMain)
                Dim lobjHash As FieldInfo = GetType(frmMTMPL).GetField("mobjDataHash", BindingFlags.NonPublic Or BindingFlags.Instance)
                Using lfrmMTM As New frmMTMPL
                    lfrmMTM.Show()
                    ' The load's own request (the administrator's positions) is answered first.
                    StartTests.WaitFor(Function() lobjHash.GetValue(lfrmMTM) IsNot Nothing, 5000)
                    lfrmMTM.AutoRefresh("2", "11536", "2", "")
                    Dim lobjPositions As Hashtable = CType(lobjHash.GetValue(lfrmMTM), Hashtable)
                    Assert.True(lobjPositions IsNot Nothing AndAlso lobjPositions.Keys.Cast(Of String).Any(Function(k) k.StartsWith("11536^2^1^2^")))
                End Using
            End Sub)
    End Sub

    ''' <summary>A net position left by an earlier test's window would be brought forward instead of a new one.</summary>
    Private Shared Sub DisposeLeftNetPosition()
        Dim lfrmLeft As Form = TryCast(modMDI.gfrmPopupWinColl("frmListNetPosition"), Form)
        If lfrmLeft IsNot Nothing Then lfrmLeft.Dispose()
        modMDI.gfrmPopupWinColl.Remove("frmListNetPosition")
    End Sub

    ''' <summary>
    ''' With "Auto Refresh MTM in NetPosition" on, a market-by-price message at another price reprices the position's row and
    ''' moves the totals row (the last) with it: its M2M stays the sum of the rows'.
    ''' </summary>
    <Fact>
    Public Sub DepthBroadcastMovesTheNetPositionTotalsRow()
        DisposeLeftNetPosition()
        Dim lstrMessage As String = Nothing
        ' The net position finds its columns through the key map, whose template OpenFromMenu puts beside the runner.
        Dim lfrmMain As frmMDI = MarketDataTests.OpenFromMenu(lstrMessage)
        Try
            ReportsTests.PlaceOrder("2", "11536", "2", "3", "3300")
            StartTests.RunAnsweringDialog(Function()
                                              modMDI.gblnRefreshMTM = True
                                              lfrmMain.FindMenuItem(lfrmMain.Menu.MenuItems, "MyNetPosition").PerformClick()
                                              Return True
                                          End Function, lstrMessage)
            BooksTests.ListedRows("frmListNetPosition")
            Dim lfrmNet As frmListNetPosition = Application.OpenForms.OfType(Of frmListNetPosition).Last
            Assert.True(StartTests.WaitFor(Function() lfrmNet.TokenColl IsNot Nothing AndAlso lfrmNet.TokenColl.Contains("11536^2^1"), 5000))
            Dim lctlList As InheritedList.InheritedVirtualListfast = lfrmNet.ctlInheritedList
            Dim lintCMP As Integer = lctlList.GetColumnIndex("CMP"), lintM2M As Integer = lctlList.GetColumnIndex("M2M")
            Dim lintTotals As Integer = lctlList.GetItemCount - 1
            Dim lintTCS As Integer = Enumerable.Range(0, lintTotals).First(Function(i) lctlList.GetItemAt(i, lctlList.GetColumnIndex("CMP Identifier")) = "11536^2^1")
            Assert.True(StartTests.WaitFor(Function()
                                               ' Sent again while the row is not at 3000: the stand-in's own depth message, each second, puts its last price back.
                                               If CDbl(lctlList.GetItemAt(lintTCS, lintCMP)) <> 3000 Then
                                                   GetType(frmMDI).GetMethod("DispatchBroadcast", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(lfrmMain, {"60|10:00:00|2|1|11536|||5|3000.00|-|389.50|11.49|1|10:00:00|3000.00"})
                                                   Return False
                                               End If
                                               Return Math.Round(Enumerable.Range(0, lintTotals).Sum(Function(i) CDbl(lctlList.GetItemAt(i, lintM2M))), 2) = CDbl(lctlList.GetItemAt(lintTotals, lintM2M))
                                           End Function, 5000))
        Finally
            modMDI.gblnRefreshMTM = False
            MarketDataTests.CloseMain(lfrmMain)
        End Try
    End Sub

    ''' <summary>A short equity position of 10 at 100, repriced at 105, loses 50: its MTM+PL is negative.</summary>
    <Fact>
    Public Sub NetPositionMTMOfAShortIsALossWhenThePriceRises()
        DisposeLeftNetPosition()
        Dim lstrMessage As String = Nothing
        Dim lfrmMain As frmMDI = MarketDataTests.OpenFromMenu(lstrMessage)
        Try
            StartTests.RunAnsweringDialog(Function()
                                              lfrmMain.FindMenuItem(lfrmMain.Menu.MenuItems, "MyNetPosition").PerformClick()
                                              Return True
                                          End Function, lstrMessage)
            BooksTests.ListedRows("frmListNetPosition")
            Dim lfrmNet As frmListNetPosition = Application.OpenForms.OfType(Of frmListNetPosition).Last
            Const NON_PUBLIC As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
            GetType(frmListNetPosition).GetField("mdblCfApr", NON_PUBLIC).SetValue(lfrmNet, 100.0R)
            GetType(frmListNetPosition).GetField("mlngBroadLot", NON_PUBLIC).SetValue(lfrmNet, 1L)
            GetType(frmListNetPosition).GetMethod("InitializeColumnIndexes", NON_PUBLIC).Invoke(lfrmNet, Nothing)
            ' 1050000 is 105.00 in the message's scale; market 1 is equity.
            GetType(frmListNetPosition).GetMethod("CalculateMTMPL", NON_PUBLIC).Invoke(lfrmNet, {"2", "1", 1050000.0R, 0S, -10})
            Dim lintMTMPL As Integer = CInt(GetType(frmListNetPosition).GetField("lintMTMPLIndex", NON_PUBLIC).GetValue(lfrmNet))
            Assert.Equal(-50.0R, CDbl(lfrmNet.ctlInheritedList.GetItemAt(0, lintMTMPL)))
        Finally
            MarketDataTests.CloseMain(lfrmMain)
        End Try
    End Sub

End Class
