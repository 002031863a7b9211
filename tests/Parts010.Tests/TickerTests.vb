' Checks the ticker control in two ways. The first test shows it in a form with two items and
' reads its private scroll position by reflection, watching it go negative after TickerStart and
' stay fixed after TickerStop. The second test builds ticker items from raw field arrays and
' checks the symbol, display string and arrow text each one derives.
Imports System.Drawing
Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

Public Class TickerTests
    Private Shared Function CurrentX(ByVal pobjTicker As Ticker.Ticker) As Long
        ' Reads the private field by name, so renaming mlngCurrentX breaks this helper at run
        ' time.
        Return CLng(GetType(Ticker.Ticker).GetField("mlngCurrentX", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(pobjTicker))
    End Function

    Private Shared Function Item(ByVal ParamArray pstrFields() As String) As Ticker.clsTickerData
        Dim lobjItem As New Ticker.clsTickerData
        ' The fields go in as one array, and it may be shorter than ten fields, as the three-field
        ' no-change row shows.
        lobjItem.AssignData = pstrFields
        Return lobjItem
    End Function

    <Fact>
    Public Sub FedItemsScrollLeftAndStopOnRequest()
        Using lobjForm As New Form
            Dim lobjTicker As New Ticker.Ticker
            lobjTicker.Dock = DockStyle.Top
            lobjForm.Controls.Add(lobjTicker)
            lobjForm.Show()
            lobjTicker.TextFont = New Font("arial", 11, FontStyle.Regular, GraphicsUnit.Pixel)
            lobjTicker.ScriptColor = Color.White
            lobjTicker.LTPColor = Color.Yellow
            lobjTicker.CPColor = Color.White
            lobjTicker.LineColor = Color.Gray
            lobjTicker.TickerBGColor = Color.Black
            lobjTicker.UpBGColor = Color.Black
            lobjTicker.UpFGColor = Color.Green
            lobjTicker.DownBGColor = Color.Black
            lobjTicker.DownFGColor = Color.Red
            lobjTicker.NoChangeBGColor = Color.Black
            lobjTicker.NoChangeFGColor = Color.White
            lobjTicker.TickerData = {Item("10:00", "ACC", "EQ", "", "", "", "", "100", "1234.50", "+"),
                                     Item("10:01", "NIFTY", "", "FUTIDX", "0", "29JAN2026", "XX", "50", "23000", "-")}

            Assert.Equal(0L, CurrentX(lobjTicker))
            lobjTicker.TickerStart()
            Dim ldtmEnd As Date = Now.AddSeconds(5)
            ' Leaves the loop once the strip has moved left of zero or after 5 seconds, whichever
            ' is first. The assertion below tells the two cases apart.
            While CurrentX(lobjTicker) >= 0 AndAlso Now < ldtmEnd
                Application.DoEvents()
                Threading.Thread.Sleep(20)
            End While
            Dim llngMoved As Long = CurrentX(lobjTicker)
            lobjTicker.TickerStop()
            ' The first sample is taken 200 ms after stopping and the second 300 ms later. Equal
            ' values show no further movement.
            Threading.Thread.Sleep(200)
            Dim llngStopped As Long = CurrentX(lobjTicker)
            Threading.Thread.Sleep(300)

            Assert.True(llngMoved < 0, "the strip did not move left")
            Assert.Equal(llngStopped, CurrentX(lobjTicker))
        End Using
    End Sub

    <Fact>
    Public Sub DerivativeRowsShowTheirContractAndEachRowItsArrow()
        ' Field order, judged by the expected texts: the derivative symbol is fields 4, 2, 6, 5
        ' and 7 joined by spaces. A share uses fields 2 and 3, and its display string adds fields
        ' 8 and 9. The arrow follows field 10: "+" is up, "-" is down, and a missing field means
        ' no change.
        Dim lobjFuture As Ticker.clsTickerData = Item("10:01", "NIFTY", "", "FUTIDX", "0", "29JAN2026", "XX", "50", "23000", "-")
        Dim lobjShare As Ticker.clsTickerData = Item("10:00", "ACC", "EQ", "", "", "", "", "100", "1234.50", "+")
        Dim lobjFlat As Ticker.clsTickerData = Item("10:00", "ABB", "EQ")

        Assert.Equal("FUTIDX NIFTY 29JAN2026 0 XX", lobjFuture.DisplaySymbol)
        Assert.Equal("ACC EQ", lobjShare.DisplaySymbol)
        Assert.Equal("ACC EQ 100 1234.50", lobjShare.DisplayString)
        Assert.Equal(ChrW(Constants.Ticker.UP_CHAR_INTERGER) & " ", lobjShare.DisplayArrow)
        Assert.Equal(ChrW(Constants.Ticker.DOWN_CHAR_INTEGER) & " ", lobjFuture.DisplayArrow)
        Assert.Equal(ChrW(Constants.Ticker.NOCHANGE_CHAR_INTEGER) & " ", lobjFlat.DisplayArrow)
    End Sub
End Class
