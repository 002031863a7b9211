Imports System.Reflection
Imports Xunit

''' <summary>The market watch's add bar (File > Add Scrip / Contract, F4) adding scrips one after another.</summary>
<Collection("TradingServer")>
Public Class WatchAddBarTests

    ''' <summary>Enter pressed in the add bar (its ProcessCmdKey), the message boxes it raises answered.</summary>
    Private Shared Function PressEnter() As String
        Return OrderEntryTests.Answered(Sub() GetType(frmScripAdd).GetMethod("ProcessCmdKey", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(modMDI.gfrmScripAdd, {New Message, Keys.Enter}))
    End Function

    ''' <summary>The saved watch opened from File > Market Watch and its add bar from File > Add Scrip / Contract, on the equity market; the bar's leg.</summary>
    Private Shared Function OpenWatchAndBar(ByVal pfrmMain As frmMDI, ByRef pfrmWatch As frmMultiLegMW) As OrderEntry.ScriptAddControl
        Dim lstrMessage As String = Nothing
        pfrmWatch = MonoCallsTests.OpenWatch(pfrmMain, lstrMessage)
        OrderEntryTests.ClickMenu(pfrmMain, "AddScript")
        Dim lobjLeg As OrderEntry.ScriptAddControl = modMDI.gfrmScripAdd.getctlScript.Controls.OfType(Of OrderEntry.ScriptAddControl).Single
        lobjLeg.cboMarket.Text = Constants.General.SELRANEX_EQUITY
        Return lobjLeg
    End Function

    ''' <summary>
    ''' RELIANCE, then the NIFTY future, each picked in the same bar and added with one Enter, stand as the watch's two
    ''' rows (after the first row the bar took the next Enter as already handled, and the second scrip was not added).
    ''' </summary>
    <Fact>
    Public Sub TheBarAddsTheSecondScripWithItsEnter()
        MonoCallsTests.InMainWindow(True, Sub(lfrmMain)
                                              Dim lfrmWatch As frmMultiLegMW = Nothing
                                              Dim lobjLeg As OrderEntry.ScriptAddControl = OpenWatchAndBar(lfrmMain, lfrmWatch)
                                              lobjLeg.Symbol = "RELIANCE"
                                              Assert.Equal("", PressEnter())
                                              lobjLeg.cboMarket.Text = Constants.General.SELRANEX_DERIVATIVE
                                              lobjLeg.ctlContractSelector.InstrumentName = "FUTIDX"
                                              lobjLeg.ctlContractSelector.Symbol = "NIFTY"
                                              lobjLeg.ctlContractSelector.ExpiryDate = lobjLeg.ctlContractSelector.ExpiryDates(0)
                                              Assert.Equal("", PressEnter())
                                              Dim lobjRows = lfrmWatch.ctlMarketWatchControl.MW_Rows_Array.Take(lfrmWatch.ctlMarketWatchControl.MaxRow).Select(Function(r) r.KeysTEM(0))
                                              Assert.Equal({OrderEntryTests.MastersId(2, 1, Function(s) CType(s, Utilities.SecurityBase).Symbol = "RELIANCE") & "^2^1",
                                                            OrderEntryTests.MastersId(2, 2, Function(c) CType(c, Utilities.ContractBase).InstrumentName = "FUTIDX") & "^2^2"}, lobjRows)
                                              modMDI.gfrmScripAdd.Close()
                                          End Sub)
    End Sub

    ''' <summary>
    ''' RELIANCE and TCS added with the bar, RELIANCE deleted, ACC added: the watch reopens with TCS and ACC (the stand-in
    ''' kept TCS under row number 1 after the delete, ACC took the row count, 1, too, and the reopened watch asked to
    ''' delete rows of that number, showing neither).
    ''' </summary>
    <Fact>
    Public Sub ARowAddedAfterADeleteReopensWithTheOthers()
        MonoCallsTests.InMainWindow(True, Sub(lfrmMain)
                                              Dim lstrMessage As String = Nothing
                                              Dim lfrmWatch As frmMultiLegMW = Nothing
                                              Dim lobjLeg As OrderEntry.ScriptAddControl = OpenWatchAndBar(lfrmMain, lfrmWatch)
                                              lobjLeg.Symbol = "RELIANCE"
                                              PressEnter()
                                              lobjLeg.Symbol = "TCS"
                                              PressEnter()
                                              lfrmWatch.ctlMarketWatchControl.OnItemClicked(0, 0)
                                              OrderEntryTests.ClickMenu(lfrmMain, "DeleteScrip")
                                              Assert.Equal(1, lfrmWatch.ctlMarketWatchControl.MaxRow)
                                              lobjLeg.Symbol = "ACC"
                                              PressEnter()
                                              modMDI.gfrmScripAdd.Close()
                                              OrderEntryTests.Answered(Sub() lfrmWatch.Close())
                                              lfrmWatch = MonoCallsTests.OpenWatch(lfrmMain, lstrMessage)
                                              Dim lstrKey = Function(pstrSymbol As String) OrderEntryTests.MastersId(2, 1, Function(s) CType(s, Utilities.SecurityBase).Symbol = pstrSymbol) & "^2^1"
                                              Assert.Equal({lstrKey("TCS"), lstrKey("ACC")}, lfrmWatch.ctlMarketWatchControl.MW_Rows_Array.Take(lfrmWatch.ctlMarketWatchControl.MaxRow).Select(Function(r) r.KeysTEM(0)))
                                          End Sub)
    End Sub

End Class
