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
            pBeforeWindow:=Sub()
                               ' A net position left by an earlier test's window would be brought forward instead of a new one.
                               Dim lfrmLeft As Form = TryCast(modMDI.gfrmPopupWinColl("frmListNetPosition"), Form)
                               If lfrmLeft IsNot Nothing Then lfrmLeft.Dispose()
                               modMDI.gfrmPopupWinColl.Remove("frmListNetPosition")
                           End Sub)
    End Sub

End Class
