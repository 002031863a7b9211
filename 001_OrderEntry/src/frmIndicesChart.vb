' Keeps a timed history of one index's parsed values and draws it as a line chart on the panel.
' The Indice setter resets that history and takes the first sample. Load starts the timer and
' FormClosing stops it, and each tick in between takes another sample. AddPoint refreshes the
' value and change labels on every sample but stores a point only when the value parses. Each
' stored point invalidates the panel, and pnlChart_Paint rescales the whole history to the panel's
' current size on every repaint.
Imports System.Globalization
Imports GUI
Imports Infrastructure

''' <summary>
''' Chart of one index: its value and change, and a line of the values the index takes while the
''' window is open (the index object is kept current by the index broadcasts), drawn on the
''' chart panel.
''' </summary>
Public Class frmIndicesChart

    Private mobjIndice As Utilities.UtilitiesHelper.Indices
    ''' <summary>
    ''' Only AddPoint appends here, so entries are in the order they were sampled. Paint takes entry
    ''' 0 as the start time and the last entry as the end time.
    ''' </summary>
    Private ReadOnly mobjPoints As New List(Of KeyValuePair(Of DateTime, Double))

    Public Property Indice() As Utilities.UtilitiesHelper.Indices
        Get
            Return mobjIndice
        End Get
        Set(ByVal value As Utilities.UtilitiesHelper.Indices)
            mobjIndice = value
            ' Clearing first keeps the old index's values out of the new chart's min/max.
            ' Assigning Nothing leaves the history empty and the title unchanged.
            mobjPoints.Clear()
            If mobjIndice IsNot Nothing Then
                Me.MyText = mobjIndice.Name
                Me.Text = mobjIndice.Name
            End If
            AddPoint()
        End Set
    End Property

    Private Sub frmIndicesChart_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        tmrRefresh.Start()
    End Sub

    Private Sub tmrRefresh_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrRefresh.Tick
        AddPoint()
    End Sub

    ''' <summary>
    ''' Adds the index's current value at the current time and shows value and change.
    ''' </summary>
    Private Sub AddPoint()
        Dim ldblValue As Double
        If mobjIndice Is Nothing Then Exit Sub
        Try
            lblValue.Text = mobjIndice.Value
            lblChange.Text = mobjIndice.ChangeValue
            ' A null, empty or non-negative change shows in blue. Only text that begins with "-"
            ' after trimming turns red.
            If mobjIndice.ChangeValue IsNot Nothing AndAlso mobjIndice.ChangeValue.Trim.StartsWith("-") Then
                lblChange.ForeColor = Color.Red
            Else
                lblChange.ForeColor = Color.Blue
            End If
            ' The value is parsed with the invariant culture and NumberStyles.Any, so "1,234.50"
            ' gives 1234.5. Text that does not parse, and zero or negative values, still update
            ' the labels but add no point, so they never affect the chart's range.
            If Double.TryParse(mobjIndice.Value, NumberStyles.Any, CultureInfo.InvariantCulture, ldblValue) AndAlso ldblValue > 0 Then
                mobjPoints.Add(New KeyValuePair(Of DateTime, Double)(DateTime.Now, ldblValue))
                pnlChart.Invalidate()
            End If
        Catch ex As Exception
            Logger.WriteLog("frmIndicesChart.AddPoint : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Draws the values as a line over time, the highest and lowest value on the left and the
    ''' first and last time below.
    ''' </summary>
    Private Sub pnlChart_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlChart.Paint
        Const MARGIN_LEFT As Integer = 70
        Const MARGIN As Integer = 20
        Try
            ' The 70-pixel left margin leaves room for the min/max labels, and the bottom margin
            ' holds the time labels. On a 400x300 panel the plot area is 310x260, starting at
            ' (70,20).
            Dim lobjArea As New Rectangle(MARGIN_LEFT, MARGIN, pnlChart.ClientSize.Width - MARGIN_LEFT - MARGIN, pnlChart.ClientSize.Height - 2 * MARGIN)
            ' When the panel is too small, nothing is drawn, not even the border.
            If lobjArea.Width <= 0 OrElse lobjArea.Height <= 0 Then Exit Sub
            e.Graphics.DrawRectangle(Pens.Gray, lobjArea)
            If mobjPoints.Count = 0 Then Exit Sub
            Dim ldblMin As Double = mobjPoints.Min(Function(p) p.Value)
            Dim ldblMax As Double = mobjPoints.Max(Function(p) p.Value)
            ' A flat series would make the divisor on the Y line zero. With every value at 100,
            ' the range becomes 99 to 101 and the line sits at mid-height.
            If ldblMax = ldblMin Then
                ldblMax += 1
                ldblMin -= 1
            End If
            Dim ldteStart As DateTime = mobjPoints(0).Key
            ' The span is at least 1 second, so a single point, or points taken within the same
            ' second, never divide by zero. With points at 0s and 30s in a 310-pixel area, the
            ' second point lands at Left+310.
            Dim ldblSpan As Double = Math.Max((mobjPoints(mobjPoints.Count - 1).Key - ldteStart).TotalSeconds, 1)
            Dim lobjLine(mobjPoints.Count - 1) As PointF
            For lintIndex As Integer = 0 To mobjPoints.Count - 1
                Dim lsngX As Single = CSng(lobjArea.Left + (mobjPoints(lintIndex).Key - ldteStart).TotalSeconds / ldblSpan * lobjArea.Width)
                ' Screen Y grows downward, so the lowest value maps to Bottom and the highest to
                ' Top. With a range of 99 to 101, a value of 100 and a height of 260, Y is
                ' Bottom-130.
                Dim lsngY As Single = CSng(lobjArea.Bottom - (mobjPoints(lintIndex).Value - ldblMin) / (ldblMax - ldblMin) * lobjArea.Height)
                lobjLine(lintIndex) = New PointF(lsngX, lsngY)
            Next
            ' DrawLines needs at least two points, so a lone sample is drawn as a 4-pixel dot
            ' instead.
            If lobjLine.Length > 1 Then
                e.Graphics.DrawLines(Pens.Blue, lobjLine)
            Else
                e.Graphics.FillEllipse(Brushes.Blue, lobjLine(0).X - 2, lobjLine(0).Y - 2, 4, 4)
            End If
            Using lobjFont As New Font("Microsoft Sans Serif", 8)
                e.Graphics.DrawString(ldblMax.ToString("0.00"), lobjFont, Brushes.Black, 2, lobjArea.Top - 6)
                e.Graphics.DrawString(ldblMin.ToString("0.00"), lobjFont, Brushes.Black, 2, lobjArea.Bottom - 6)
                e.Graphics.DrawString(ldteStart.ToString("HH:mm:ss"), lobjFont, Brushes.Black, lobjArea.Left, lobjArea.Bottom + 2)
                e.Graphics.DrawString(mobjPoints(mobjPoints.Count - 1).Key.ToString("HH:mm:ss"), lobjFont, Brushes.Black, lobjArea.Right - 50, lobjArea.Bottom + 2)
            End Using
        Catch ex As Exception
            Logger.WriteLog("frmIndicesChart.pnlChart_Paint : " & ex.Message)
        End Try
    End Sub

    Private Sub pnlChart_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlChart.Resize
        pnlChart.Invalidate()
    End Sub

    Private Sub frmIndicesChart_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        tmrRefresh.Stop()
    End Sub

    Private Sub frmIndicesChart_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

End Class
