Imports Xunit

''' <summary>The option aid's charts, drawn by the chart stand-in, as its calculator fills them.</summary>
Public Class OptionAidChartTests

    Private Shared Function Find(Of T As Control)(ByVal pfrmForm As Form, ByVal pstrName As String) As T
        Return CType(pfrmForm.Controls.Find(pstrName, True)(0), T)
    End Function

    <Fact>
    Public Sub ExpectationsCalculateDrawsTheNormalCurveAndTheTargetAreas()
        ' The exchange lists a login gives the program; the option aid fills its combos from them on load.
        Dim lobjModule As Type = GetType(frmOptionAid).Assembly.GetType("modMDI")
        Dim lobjEMS = Utilities.BusinessLogic.GetInstance().EMS
        lobjEMS.InitializeEMS(New Integer() {0, 1}, New Integer(1, 1) {}, New Integer(1, 1, 1) {}, 1, 1)
        lobjModule.GetField("gobjUtilityEMS").SetValue(Nothing, lobjEMS)

        Using lfrmAid As New frmOptionAid()
            lfrmAid.Show()
            Dim ltabMain As TabControl = Find(Of TabControl)(lfrmAid, "tbpMain")
            ltabMain.SelectedIndex = ltabMain.TabPages.Count - 1
            Application.DoEvents()
            ' Price 1000, volatility 20% and 91.25 days give one standard deviation of 100.
            Find(Of Control)(lfrmAid, "txtExpDayToExpire").Text = "91.25"
            For Each lstrName As String In {"nudExpPrice", "nudExpFirstTarget", "nudExpSecondTarget"}
                Find(Of NumericUpDown)(lfrmAid, lstrName).Maximum = 10000
            Next
            Find(Of NumericUpDown)(lfrmAid, "nudExpPrice").Value = 1000
            Find(Of NumericUpDown)(lfrmAid, "nudExpVolatility").Value = 20
            Find(Of NumericUpDown)(lfrmAid, "nudExpFirstTarget").Value = 900
            Find(Of NumericUpDown)(lfrmAid, "nudExpSecondTarget").Value = 1150
            Find(Of Button)(lfrmAid, "btnExpCalculate").PerformClick()
            Application.DoEvents()

            Dim lcrtCurve As Chart = Find(Of Chart)(lfrmAid, "crtNormalDistribution")
            Dim lobjCurve As DataPointCollection = lcrtCurve.Series("seriesNormalDistribution").Points
            Assert.Equal(41, lobjCurve.Count)
            Assert.Equal(600, lobjCurve(0).XValue, 6)
            Assert.Equal(1400, lobjCurve(40).XValue, 6)
            ' The peak, at the mean, is the normal density 1/(σ√(2π)).
            Assert.Equal(1000, lobjCurve(20).XValue, 6)
            Assert.Equal(1 / (100 * Math.Sqrt(2 * Math.PI)), lobjCurve(20).YValues(0), 9)
            ' The shaded areas run from the curve's ends to the first and to the second target.
            Assert.Equal(900, lcrtCurve.Series("seriesDownArea").Points(40).XValue, 6)
            Assert.Equal(1150, lcrtCurve.Series("seriesUpArea").Points(40).XValue, 6)
            Assert.Equal("15.87", Find(Of Control)(lfrmAid, "txtExpProbPriceLessThen").Text)
            ' Targets and a rate typed with decimals keep them.
            Find(Of NumericUpDown)(lfrmAid, "nudExpFirstTarget").Value = 912.5D
            Find(Of NumericUpDown)(lfrmAid, "nudExpSecondTarget").Value = 1087.75D
            Find(Of NumericUpDown)(lfrmAid, "nudExpIntRate").Value = 6.75D
            Assert.Equal({912.5D, 1087.75D, 6.75D}, {"nudExpFirstTarget", "nudExpSecondTarget", "nudExpIntRate"}.Select(Function(n) Find(Of NumericUpDown)(lfrmAid, n).Value))
            ' So does a volatility, whose slider holds whole numbers only.
            Find(Of NumericUpDown)(lfrmAid, "nudVolatility").Value = 20.37D
            Assert.Equal(20.37D, Find(Of NumericUpDown)(lfrmAid, "nudVolatility").Value)
            ' Reopening the tab with a zero volatility calculates nothing: the curve stays as it was.
            Find(Of NumericUpDown)(lfrmAid, "nudExpVolatility").Value = 0
            ltabMain.SelectedIndex = 0
            ltabMain.SelectedIndex = ltabMain.TabPages.Count - 1
            Application.DoEvents()
            Assert.Equal(600, lobjCurve(0).XValue, 6)
        End Using
    End Sub

End Class
