' Keeps six numeric up-down boxes in step with six track bars, and binds three chart series from
' caller-supplied arrays. Each box and its bar are linked both ways. The box handler writes its
' rounded value to the bar. The bar handler writes back only when the box's rounded value differs,
' so the pair settles after one round trip. The chart method binds a curve and two area series
' from parallel x and y arrays, and it logs any failure rather than rethrowing it.
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class frmOptionAid
    Inherits GUI.cmpForm

#Region " Events "

    Private Sub nudExpIntRate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudExpIntRate.ValueChanged

        ' Convert.ToInt32 rounds halves to even, so 2.5 gives 2 and 3.5 gives 4. The track bar's
        ' handler writes back only a whole number that differs, so a typed fraction stays.
        tkbExpIntRate.Value = Convert.ToInt32(nudExpIntRate.Value)

    End Sub

    ''' <summary>
    ''' For example, dragging the bar from 6 to 7 while the box shows 6.4: 6.4 rounds to 6, which
    ''' differs, so the box becomes 7. Its handler then sets the bar to 7, which the bar already
    ''' holds, so the TrackBar raises no further event and the loop ends.
    ''' </summary>
    Private Sub tkbExpIntRate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tkbExpIntRate.ValueChanged

        ' The test compares the rounded box value, not the raw one, and that is what lets 6.4
        ' survive: the box sets the bar to 6, this test finds 6 equal to 6, and the box is left
        ' alone.
        If Convert.ToInt32(nudExpIntRate.Value) <> tkbExpIntRate.Value Then
            nudExpIntRate.Value = tkbExpIntRate.Value
        End If

    End Sub

    Private Sub nudExpDivident_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudExpDivident.ValueChanged

        ' Setting a TrackBar Value outside its Minimum to Maximum throws
        ' ArgumentOutOfRangeException, so each box's range, once rounded, has to fit inside its
        ' bar's range.
        tkbExpDivident.Value = Convert.ToInt32(nudExpDivident.Value)

    End Sub

    Private Sub tkbExpDivident_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tkbExpDivident.ValueChanged

        If Convert.ToInt32(nudExpDivident.Value) <> tkbExpDivident.Value Then
            ' The reverse also holds: each bar's range has to fit inside its box's Minimum to
            ' Maximum, because a NumericUpDown also throws on an out-of-range Value.
            nudExpDivident.Value = tkbExpDivident.Value
        End If

    End Sub

    Private Sub nudExpVolatility_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudExpVolatility.ValueChanged

        tkbExpVolatility.Value = Convert.ToInt32(nudExpVolatility.Value)

    End Sub

    Private Sub tkbExpVolatility_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tkbExpVolatility.ValueChanged

        If Convert.ToInt32(nudExpVolatility.Value) <> tkbExpVolatility.Value Then
            nudExpVolatility.Value = tkbExpVolatility.Value
        End If

    End Sub

    Private Sub nudExpFirstTarget_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudExpFirstTarget.ValueChanged

        ' The first and second targets are synced independently, and nothing here keeps one above
        ' the other.
        tkbExpFirstTarget.Value = Convert.ToInt32(nudExpFirstTarget.Value)

    End Sub

    Private Sub tkbExpFirstTarget_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tkbExpFirstTarget.ValueChanged

        If Convert.ToInt32(nudExpFirstTarget.Value) <> tkbExpFirstTarget.Value Then
            nudExpFirstTarget.Value = tkbExpFirstTarget.Value
        End If

    End Sub

    Private Sub nudExpSecondTarget_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudExpSecondTarget.ValueChanged

        tkbExpSecondTarget.Value = Convert.ToInt32(nudExpSecondTarget.Value)

    End Sub

    Private Sub tkbExpSecondTarget_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tkbExpSecondTarget.ValueChanged

        If Convert.ToInt32(nudExpSecondTarget.Value) <> tkbExpSecondTarget.Value Then
            nudExpSecondTarget.Value = tkbExpSecondTarget.Value
        End If

    End Sub

    Private Sub nudExpOptionPrice_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudExpOptionPrice.ValueChanged

        tkbExpOptionPrice.Value = Convert.ToInt32(nudExpOptionPrice.Value)

    End Sub

    Private Sub tkbExpOptionPrice_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tkbExpOptionPrice.ValueChanged

        If Convert.ToInt32(nudExpOptionPrice.Value) <> tkbExpOptionPrice.Value Then
            nudExpOptionPrice.Value = tkbExpOptionPrice.Value
        End If

    End Sub

    ''' <summary>
    ''' The price goal and the option price are separate pairs, and neither handler reads the other
    ''' pair.
    ''' </summary>
    Private Sub nudExpOptionPriceGoal_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudExpOptionPriceGoal.ValueChanged

        tkbExpOptionPriceGoal.Value = Convert.ToInt32(nudExpOptionPriceGoal.Value)

    End Sub

    Private Sub tkbExpOptionPriceGoal_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tkbExpOptionPriceGoal.ValueChanged

        If Convert.ToInt32(nudExpOptionPriceGoal.Value) <> tkbExpOptionPriceGoal.Value Then
            nudExpOptionPriceGoal.Value = tkbExpOptionPriceGoal.Value
        End If

    End Sub

#End Region

#Region " Methods "

    ''' <summary>
    ''' Point i of each series pairs element i of an x array with element i of its y array. Each y
    ''' array is wrapped in a one-element IEnumerable array because DataBindXY takes one enumerable
    ''' per Y value, so every point gets a single Y.
    ''' </summary>
    Private Sub ShowNormalDistributoinChart(ByVal xValues() As Double, ByVal yNDValues() As Double, ByVal xDownArea() As Double, ByVal yDownArea() As Double, ByVal xUpArea() As Double, ByVal yUpArea() As Double)
        Try
            ' A series is bound only when its name lookup yields a series. The three are bound in
            ' order inside one Try, so an exception on the curve leaves both areas unbound.
            If crtNormalDistribution.Series("seriesNormalDistribution") IsNot Nothing Then
                crtNormalDistribution.Series("seriesNormalDistribution").Points.DataBindXY(xValues, New System.Collections.IEnumerable() {yNDValues})
            End If
            If crtNormalDistribution.Series("seriesDownArea") IsNot Nothing Then
                crtNormalDistribution.Series("seriesDownArea").Points.DataBindXY(xDownArea, New System.Collections.IEnumerable() {yDownArea})
            End If
            If crtNormalDistribution.Series("seriesUpArea") IsNot Nothing Then
                crtNormalDistribution.Series("seriesUpArea").Points.DataBindXY(xUpArea, New System.Collections.IEnumerable() {yUpArea})
            End If
        Catch ex As Exception
            ' The message and the stack trace go to the log as two entries, and nothing is
            ' rethrown, so the caller cannot tell that binding failed.
            Infrastructure.Logger.WriteLog("Error While Load NormalDistribution : " + ex.Message)
            Infrastructure.Logger.WriteLog("Error While Load NormalDistribution : " + ex.StackTrace)
        End Try
    End Sub

#End Region

End Class
