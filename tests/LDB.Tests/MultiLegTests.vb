' Exercises the multi-leg market watch. Rows are parsed from pipe-separated leg records, and quote
' records are applied to MWRef objects. Formula columns are evaluated over the legs of a row.
' Option prices and Greeks, column and colour settings, row drag events and cell painting with
' loaded colour settings are checked too. Quotes come from Record61. Its fields 8, 16 and 19 carry
' the values that the formula names LastTradePrice, BuyPrice and SellPrice read in the first test.
' The last test sets a shared static field, the colour file path of MarketWatchHelper.
Imports MultiLegMW
Imports Xunit

Public Class MultiLegTests
    ''' <summary>
    ''' Builds a 30-field quote record with every field "0", then sets the record type 61, fields 2
    ''' and 3 to 1 and 2 (the exchange and segment values used in the row keys), the token, last
    ''' traded price, buy price and sell price.
    ''' </summary>
    Private Shared Function Record61(ByVal pstrToken As String, ByVal pstrLtp As String, ByVal pstrBuy As String, ByVal pstrSell As String) As String()
        Dim larrFields(29) As String
        For i As Integer = 0 To larrFields.Length - 1
            larrFields(i) = "0"
        Next
        larrFields(0) = "61" : larrFields(2) = "1" : larrFields(3) = "2" : larrFields(4) = pstrToken
        larrFields(8) = pstrLtp : larrFields(16) = pstrBuy : larrFields(19) = pstrSell
        Return larrFields
    End Function

    <Fact>
    Public Sub FormulaColumnIsComputedFromTheLegs()
        ' Two legs, Id|Exchange|Segment|Token|RowState each.
        Dim lobjRow As New MWRow("7|1|2|500|0|8|1|2|600|0".Split("|"c))
        ' Each leg's key is Token^Exchange^Segment, so the first leg (exchange 1, segment 2, token
        ' 500) gives 500^1^2.
        Assert.Equal(New String() {"500^1^2", "600^1^2"}, lobjRow.KeysTEM)
        Dim lobjLeg0 As New MWRef(Record61("500", "101.5", "101", "102"))
        Dim lobjLeg1 As New MWRef(Record61("600", "100", "99.5", "100.5"))
        ' FillRowData binds a quote object to a leg index, and that index is the number before the
        ' dot in a formula, so leg 0 is token 500 and leg 1 is token 600.
        lobjRow.FillRowData(0, lobjLeg0)
        lobjRow.FillRowData(1, lobjLeg1)

        ' Worked numbers: 101.5 - 100 = 1.5, and (102 - 99.5) * 2 ^ 2 / 4 = 2.5 * 4 / 4 = 2.5,
        ' which holds only if ^ binds tighter than * and /; the empty third formula must give 0.
        Dim lobjEvaluator As New Evaluator(New String() {"0.LastTradePrice - 1.LastTradePrice", "(0.SellPrice - 1.BuyPrice) * 2 ^ 2 / 4", ""})
        Dim larrResults() As Element = lobjEvaluator.Evaluate(lobjRow.FormulaContext)
        Assert.Equal(1.5, larrResults(0).DoubleValue, 6)
        Assert.Equal(2.5, larrResults(1).DoubleValue, 6)
        Assert.Equal(0.0, larrResults(2).DoubleValue)

        ' A tick on leg 1 changes the spread and marks the changed cell up.
        Assert.True(lobjLeg1.setAttributes(Record61("600", "99", "99.5", "100.5"), ""))
        Assert.Equal(Constant.GridConstants.CellState.CELL_DOWN, lobjLeg1.MWDataArray(8).State)
        Assert.Equal(2.5, lobjEvaluator.Evaluate(lobjRow.FormulaContext)(0).DoubleValue, 6)
        ' getPrice(True) returns 99.5, the new record's buy price, not its last traded price of
        ' 99.
        Assert.Equal(99.5, lobjLeg1.getPrice(True))
    End Sub

    <Fact>
    Public Sub FormulaErrorsAreReported()
        ' Check takes a formula and the number of legs and returns an empty string for a valid
        ' formula; leg 2 with two legs (indexes 0 and 1), an unknown field and an unfinished
        ' expression each give a message.
        Assert.Equal("", Evaluator.Check("0.LastTradePrice - 1.BuyPrice", 2))
        Assert.NotEqual("", Evaluator.Check("2.LastTradePrice", 2))
        Assert.NotEqual("", Evaluator.Check("0.NoSuchField + 1", 2))
        Assert.NotEqual("", Evaluator.Check("(0.LastTradePrice - ", 2))
        ' Division by zero gives 0, not an infinity.
        Assert.Equal(0.0, New Evaluator(New String() {"5 / 0"}).Evaluate(New EvaluationContext)(0).DoubleValue)
    End Sub

    <Fact>
    Public Sub OptionValueMatchesHandWorkedBlackScholes()
        ' S = K = 100, r = 10%, q = 0, volatility 20%, 365 days: d1 = 0.6, d2 = 0.4,
        ' call = 100 N(0.6) - 100 e^-0.1 N(0.4) = 72.5747 - 59.3050 = 13.2697.
        Dim lobjCalculator As New OptionCalculator
        ' Rate, dividend yield and volatility are given in percent and time to expiry in days, so
        ' 10, 20 and 365 stand for r = 0.1, sigma = 0.2 and T = 1 year as in the worked values
        ' above.
        lobjCalculator.SpotPrice = 100
        lobjCalculator.StrikePrice = 100
        lobjCalculator.IntrestRate = 10
        lobjCalculator.DividentYield = 0
        lobjCalculator.Volatility = 20
        lobjCalculator.TimeToExpiry = 365
        Assert.Equal(13.2697, CallPrice(lobjCalculator), 3)
        ' Put-call parity: P = C - S + K e^-rT = 13.2697 - 100 + 90.4837 = 3.7534.
        Assert.Equal(3.7534, PutPrice(lobjCalculator), 3)
        ' With no dividend, call delta is N(d1) = N(0.6) = 0.7257.
        Assert.Equal(0.7257, CallDelta(lobjCalculator), 3)
        ' The implied volatility of the call's own price is the volatility it was priced at.
        lobjCalculator.ActualValue = 13.2697
        ' Precision 0 compares after rounding to whole numbers, so the implied volatility only has
        ' to come back as 20 percent to the nearest unit.
        Assert.Equal(20.0, CallVolatility(lobjCalculator), 0)
        ' CalculateDay counts days from today to a date: a date three days past gives 0 rather
        ' than -3, and one ten days ahead gives 10.
        Assert.Equal(0.0, CalculateDay(Date.Today.AddDays(-3)))
        Assert.Equal(10.0, CalculateDay(Date.Today.AddDays(10)))
    End Sub

    <Fact>
    Public Sub GreeksWithADividendYieldKeepParity()
        ' With q = 5%, call delta - put delta = e^-qT = 0.9512 and call rho - put rho = K T e^-rT = 90.4837.
        Dim lobjCalculator As New OptionCalculator
        lobjCalculator.SpotPrice = 100
        lobjCalculator.StrikePrice = 100
        lobjCalculator.IntrestRate = 10
        lobjCalculator.DividentYield = 5
        lobjCalculator.Volatility = 20
        lobjCalculator.TimeToExpiry = 365
        ' e^-0.05 = 0.9512 and 100 * 1 * e^-0.1 = 90.4837, so rho is expected per unit of rate,
        ' not per percentage point.
        Assert.Equal(0.9512, CallDelta(lobjCalculator) - PutDelta(lobjCalculator), 3)
        Assert.Equal(90.4837, CallRho(lobjCalculator) - PutRho(lobjCalculator), 3)
    End Sub

    <Fact>
    Public Sub ColumnRecordAndColoursAreRead()
        ' For a formula column record the expected values are position 3, leg 1, no position in
        ' the message (-1), float type and right alignment.
        Dim lobjColumn As New MWColumn("5|9|1|3|Spread|0.LastTradePrice - 1.LastTradePrice|80|2|0|3||1|0|0".Split("|"c), New ArrayList)
        Assert.Equal(3, lobjColumn.Position)
        Assert.Equal(1, lobjColumn.LegID)
        Assert.Equal(-1, lobjColumn.PositionInMessage)
        Assert.Equal(Constant.GridConstants.DataType.tFLOAT, lobjColumn.Type)
        Assert.Equal(Constant.GridConstants.TextAlignment.Right, lobjColumn.Alignment)
        ' A colours line is split by ~: the third section names the settings and the fourth gives
        ' their values in the same order, colours as ARGB integers and the font as
        ' name,size,flags; the -1 in the font text must read as bold.
        Dim lobjColors As New clsReadColors("0||~0|~GridBGColor|CellUpFontColor|GridFont~" & Color.Navy.ToArgb & "|" & Color.Lime.ToArgb & "|Arial,10,-1,0")
        Assert.Equal(Color.Navy.ToArgb, lobjColors.GridBGColor.ToArgb)
        Assert.Equal(Color.Lime.ToArgb, lobjColors.CellUpFontColor.ToArgb)
        Assert.True(lobjColors.GridFont.Bold)
        ' A line without the name and value sections is refused with FormatException.
        Assert.Throws(Of FormatException)(Function() New clsReadColors("0||"))
    End Sub

    <Fact>
    Public Sub DraggedRowIsReportedWithItsOwnKeys()
        Dim lctlGrid As New MultiLegMW.MultiLegMW
        ' Three one-leg rows, each with its own key; the data array gets one empty entry per row
        ' so both arrays have the same length when a row moves.
        lctlGrid.MW_Rows_Array = {New MWRow("1|1|2|500|0".Split("|"c)), New MWRow("2|1|2|600|0".Split("|"c)), New MWRow("3|1|2|700|0".Split("|"c))}
        lctlGrid.MWData_2D_Array = New MWData()() {New MWData() {}, New MWData() {}, New MWData() {}}
        Dim larrKeys() As String = Nothing
        AddHandler lctlGrid.GridRowShifted, Sub(k, o, n) larrKeys = k
        ' Moving the row at index 2 to index 0 must report the keys of the moved row (token 700),
        ' not those of the row it lands on (token 500).
        lctlGrid.OnRowShifted(2, 0)
        Assert.Equal({"700^1^2"}, larrKeys)
    End Sub

    ''' <summary>
    ''' A new cell of a market watch, once the watch has loaded the user's colour settings (MWColors.txt,
    ''' one line as User Settings writes it), is painted in the settings' grid colours.
    ''' </summary>
    <Fact>
    Public Sub NewCellGetsTheGridColoursOfTheSettings()
        ' The temporary file holds one colours line in the layout clsReadColors reads, with Navy
        ' as the grid background and Gold as the foreground.
        Dim lstrColors As String = IO.Path.GetTempFileName()
        IO.File.WriteAllText(lstrColors, "0||~0|~" & Constant.GridConstants.BGColor & "|" & Constant.GridConstants.FGColor & "|" & Constant.GridConstants.GridFont &
                             "~" & Color.Navy.ToArgb & "|" & Color.Gold.ToArgb & "|Arial,10,0,0" & vbCrLf)
        Using lfrmWatch As New System.Windows.Forms.Form
            Dim lctlGrid As New MultiLegMW.MultiLegMW With {.GridFont = New Font("Arial", 12)}
            lfrmWatch.Controls.Add(lctlGrid)
            ' Showing the form and pumping pending messages gives the grid its window before the
            ' colours are loaded.
            lfrmWatch.Show()
            System.Windows.Forms.Application.DoEvents()
            ' The colour file path is a shared field, so it must point at the temporary file
            ' before LoadUserSelectedColors runs, and the load is expected to return True.
            MarketWatchHelper.mstrMWColorFilePath = lstrColors
            Assert.True(New MarketWatchHelper(Nothing, lctlGrid).LoadUserSelectedColors())
            ' A cell added after loading must take the loaded background and foreground, Navy and
            ' Gold, as solid brushes.
            lctlGrid.MWData_2D_Array = New MWData()() {New MWData() {New MWData("NIFTY 50", Constant.GridConstants.DataType.Initialized)}}
            Assert.Equal(Color.Navy.ToArgb, CType(lctlGrid.GetCellBGFillColor(0, 0), SolidBrush).Color.ToArgb)
            Assert.Equal(Color.Gold.ToArgb, CType(lctlGrid.GetCellFGFillColor(0, 0), SolidBrush).Color.ToArgb)
        End Using
        IO.File.Delete(lstrColors)
    End Sub
End Class
