Imports Xunit

''' <summary>File > Order > Odd Lots (Grab Odd Lots): a ZALVITRO scrip picked by its symbol, the grab of a resting odd lot order, and the grab analysis.</summary>
<Collection("TradingServer")>
Public Class OddLotTests

    ''' <summary>Opens Odd Lots from the main window's menu and picks the scrip by its symbol; returns the message boxes' texts.</summary>
    Private Shared Function OpenOnSymbol(ByVal pfrmMain As frmMDI, ByVal pstrSymbol As String, ByRef pfrmOddLot As FrmOddLot) As String
        OrderEntryTests.ClickMenu(pfrmMain, "OddLots")
        pfrmOddLot = Application.OpenForms.OfType(Of FrmOddLot).Single
        Dim lfrmOddLot As FrmOddLot = pfrmOddLot
        Return OrderEntryTests.Answered(Sub() lfrmOddLot.txtSymbol.SelectedItem = pstrSymbol, 0)
    End Function

    ''' <summary>A ZALVITRO scrip picked by its symbol is found in the masters: its scrip code fills in, and no message says otherwise.</summary>
    <Fact>
    Public Sub PickingAScripBySymbolFillsItsScripCode()
        Dim lfrmMain As frmMDI = OrderEntryTests.OpenMainWindow()
        Try
            Dim lfrmOddLot As FrmOddLot = Nothing
            Assert.Equal("", OpenOnSymbol(lfrmMain, "TCS", lfrmOddLot))
            Assert.Equal("532540", lfrmOddLot.cboScripCode.Text)
        Finally
            StartTests.CloseMainWindow(lfrmMain)
        End Try
    End Sub

End Class
