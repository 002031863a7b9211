' Stand-in for the Windows Forms chart control (System.Windows.Forms.DataVisualization.Charting), which Mono
' doesn't implement: a control that draws its titles, legends and chart areas (axes ranged from the points,
' grids, labels) and their series (line, spline, point, column, range column, area, pie, doughnut) with GDI+.

Namespace System.Windows.Forms.DataVisualization.Charting

    Public Class Chart
        Inherits Control
        Implements ISupportInitialize

        Private Shared ReadOnly DefaultColors As Color() = {Color.FromArgb(65, 140, 240), Color.FromArgb(252, 180, 65), Color.FromArgb(224, 64, 10), Color.FromArgb(5, 100, 146), Color.FromArgb(191, 191, 191), Color.FromArgb(26, 59, 105), Color.FromArgb(255, 227, 130), Color.FromArgb(18, 156, 221)}
        Private Shared ReadOnly PastelColors As Color() = {Color.SkyBlue, Color.LimeGreen, Color.MediumOrchid, Color.LightCoral, Color.SteelBlue, Color.YellowGreen, Color.Turquoise, Color.HotPink, Color.Khaki, Color.Tan}
        Private Shared ReadOnly EarthColors As Color() = {Color.FromArgb(255, 128, 0), Color.DarkGoldenrod, Color.FromArgb(192, 64, 0), Color.OliveDrab, Color.Peru, Color.FromArgb(192, 192, 0), Color.ForestGreen, Color.Chocolate, Color.Olive, Color.LightSeaGreen}
        Private Shared ReadOnly FireColors As Color() = {Color.Gold, Color.Red, Color.DeepPink, Color.Crimson, Color.DarkOrange, Color.Magenta, Color.Yellow, Color.OrangeRed, Color.MediumVioletRed, Color.FromArgb(221, 226, 33)}

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint Or ControlStyles.SupportsTransparentBackColor, True)
            BackColor = Color.White
            ChartAreas = New ChartNamedElementCollection(Of ChartArea)(Me, "ChartArea")
            Series = New ChartNamedElementCollection(Of Series)(Me, "Series")
            Legends = New ChartNamedElementCollection(Of Legend)(Me, "Legend")
            Titles = New ChartNamedElementCollection(Of Title)(Me, "Title")
        End Sub

        Public ReadOnly Property ChartAreas As ChartNamedElementCollection(Of ChartArea)
        Public ReadOnly Property Series As ChartNamedElementCollection(Of Series)
        Public ReadOnly Property Legends As ChartNamedElementCollection(Of Legend)
        Public ReadOnly Property Titles As ChartNamedElementCollection(Of Title)
        ''' <summary>
        ''' Only annotations anchored to a data point and carrying text are drawn, 15 pixels above
        ''' and to the right of the point. The library can also place an annotation by its own
        ''' coordinates.
        ''' </summary>
        Public ReadOnly Property Annotations As New AnnotationCollection
        ''' <summary>
        ''' The border skin is kept but never drawn here, while the library draws the chosen frame
        ''' style.
        ''' </summary>
        Public ReadOnly Property BorderSkin As New BorderSkin
        ''' <summary>
        ''' The chart's own gradient setting is never read by OnPaint, which paints only BackColor.
        ''' The library paints the chart background with this gradient.
        ''' </summary>
        Public Property BackGradientStyle As GradientStyle
        Public Property BorderlineColor As Color = Color.Black
        Public Property BorderlineDashStyle As ChartDashStyle
        Public Property BorderlineWidth As Integer = 1

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g As Graphics = e.Graphics
            g.SmoothingMode = SmoothingMode.AntiAlias
            Dim lrctFree As RectangleF = New RectangleF(4, 4, Math.Max(1, Width - 8), Math.Max(1, Height - 8))

            For Each lobjTitle As Title In Titles
                If lobjTitle.Text <> "" Then lrctFree = DrawTitle(g, lobjTitle, lrctFree)
            Next
            For Each lobjLegend As Legend In Legends
                If lobjLegend.Enabled Then lrctFree = DrawLegend(g, lobjLegend, lrctFree)
            Next

            ' Areas placed by hand take percents of the whole chart; the others share what titles and legends leave, one above another.
            Dim llstAuto As List(Of ChartArea) = ChartAreas.Where(Function(a) a.Position.Auto).ToList()
            Dim lintAuto As Integer = 0
            For Each lobjArea As ChartArea In ChartAreas
                Dim lrctArea As RectangleF
                If lobjArea.Position.Auto Then
                    Dim lsngHeight As Single = lrctFree.Height / llstAuto.Count
                    lrctArea = New RectangleF(lrctFree.X, lrctFree.Y + lintAuto * lsngHeight, lrctFree.Width, lsngHeight)
                    lintAuto += 1
                Else
                    lrctArea = Percent(lobjArea.Position.ToRectangleF(), New RectangleF(0, 0, Width, Height))
                End If
                If lrctArea.Width >= 2 AndAlso lrctArea.Height >= 2 Then DrawArea(g, lobjArea, lrctArea)
            Next

            For Each lobjNote As Annotation In Annotations
                If lobjNote.AnchorDataPoint IsNot Nothing AndAlso lobjNote.Text <> "" Then
                    Dim lptAnchor As PointF = lobjNote.AnchorDataPoint.DrawnAt
                    Dim lszText As SizeF = g.MeasureString(lobjNote.Text, Font)
                    Dim lrctNote As New RectangleF(lptAnchor.X + 15, lptAnchor.Y - lszText.Height - 15, lszText.Width + 4, lszText.Height + 2)
                    g.DrawLine(Pens.Black, lptAnchor, New PointF(lrctNote.X, lrctNote.Bottom))
                    Using lbrBack As New SolidBrush(If(lobjNote.BackColor.IsEmpty, Color.White, lobjNote.BackColor))
                        g.FillRectangle(lbrBack, lrctNote)
                    End Using
                    g.DrawRectangle(Pens.Black, lrctNote.X, lrctNote.Y, lrctNote.Width, lrctNote.Height)
                    g.DrawString(lobjNote.Text, Font, Brushes.Black, lrctNote.X + 2, lrctNote.Y + 1)
                End If
            Next

            If BorderlineDashStyle <> ChartDashStyle.NotSet AndAlso BorderlineWidth > 0 Then
                Using lpenBorder As New Pen(BorderlineColor, BorderlineWidth) With {.DashStyle = ToDash(BorderlineDashStyle)}
                    g.DrawRectangle(lpenBorder, BorderlineWidth / 2.0F, BorderlineWidth / 2.0F, Width - BorderlineWidth, Height - BorderlineWidth)
                End Using
            End If
        End Sub

        ''' <summary>
        ''' Each title is stacked at the top of the remaining space, and only its Alignment is read.
        ''' The library's Title.Docking can place a title at the bottom or a side.
        ''' </summary>
        Private Function DrawTitle(ByVal g As Graphics, ByVal title As Title, ByVal free As RectangleF) As RectangleF
            Dim lszText As SizeF = g.MeasureString(title.Text, title.Font)
            Dim lsngX As Single = free.X + (free.Width - lszText.Width) / 2
            Select Case title.Alignment
                Case ContentAlignment.TopLeft, ContentAlignment.MiddleLeft, ContentAlignment.BottomLeft
                    lsngX = free.X
                Case ContentAlignment.TopRight, ContentAlignment.MiddleRight, ContentAlignment.BottomRight
                    lsngX = free.Right - lszText.Width
            End Select
            Dim lrctText As New RectangleF(lsngX, free.Y, lszText.Width, lszText.Height)
            If Not title.BackColor.IsEmpty Then
                Using lbrBack As New SolidBrush(title.BackColor)
                    g.FillRectangle(lbrBack, lrctText)
                End Using
            End If
            If Not title.BorderColor.IsEmpty Then
                Using lpenBorder As New Pen(title.BorderColor)
                    g.DrawRectangle(lpenBorder, lrctText.X, lrctText.Y, lrctText.Width, lrctText.Height)
                End Using
            End If
            Using lbrText As New SolidBrush(title.ForeColor)
                g.DrawString(title.Text, title.Font, lbrText, lrctText.Location)
            End Using
            Return New RectangleF(free.X, free.Y + lszText.Height + 4, free.Width, Math.Max(1, free.Height - lszText.Height - 4))
        End Function

        ''' <summary>The legend's entries: one per series named to it (a series naming none goes to the first legend), one per point of a pie.</summary>
        Friend Function LegendItems(ByVal legend As Legend) As List(Of LegendItem)
            Dim llstItems As New List(Of LegendItem)
            For Each lobjSeries As Series In Series
                If Not lobjSeries.IsVisibleInLegend Then Continue For
                If Not (lobjSeries.Legend = legend.Name OrElse (lobjSeries.Legend = "" AndAlso Legends.IndexOf(legend) = 0)) Then Continue For
                If IsPie(lobjSeries) Then
                    For Each lobjSlice In PieSlices(lobjSeries)
                        llstItems.Add(New LegendItem With {.Name = lobjSlice.Item1, .Color = lobjSlice.Item3})
                    Next
                Else
                    llstItems.Add(New LegendItem With {.Name = If(lobjSeries.LegendText <> "", lobjSeries.LegendText, lobjSeries.Name), .Color = SeriesColor(lobjSeries)})
                End If
            Next
            Return llstItems
        End Function

        Private Function DrawLegend(ByVal g As Graphics, ByVal legend As Legend, ByVal free As RectangleF) As RectangleF
            Dim llstItems As List(Of LegendItem) = LegendItems(legend)
            If llstItems.Count = 0 Then Return free
            Dim lsngRow As Single = legend.Font.GetHeight(g) + 2
            Dim lsngItemWidth As Single = llstItems.Max(Function(i) g.MeasureString(i.Name, legend.Font).Width) + lsngRow + 6
            Dim lrctLegend As RectangleF
            Dim lblnBottom As Boolean = (legend.Docking = Docking.Bottom OrElse legend.Docking = Docking.Top)
            If lblnBottom Then
                Dim lintPerRow As Integer = Math.Max(1, CInt(Math.Floor(free.Width / lsngItemWidth)))
                Dim lsngHeight As Single = CSng(Math.Ceiling(llstItems.Count / lintPerRow)) * lsngRow + 4
                lrctLegend = New RectangleF(free.X, If(legend.Docking = Docking.Top, free.Y, free.Bottom - lsngHeight), free.Width, lsngHeight)
                free = New RectangleF(free.X, If(legend.Docking = Docking.Top, free.Y + lsngHeight, free.Y), free.Width, Math.Max(1, free.Height - lsngHeight))
            Else
                lrctLegend = New RectangleF(If(legend.Docking = Docking.Left, free.X, free.Right - lsngItemWidth), free.Y, lsngItemWidth, Math.Min(free.Height, llstItems.Count * lsngRow + 4))
                free = New RectangleF(If(legend.Docking = Docking.Left, free.X + lsngItemWidth, free.X), free.Y, Math.Max(1, free.Width - lsngItemWidth), free.Height)
            End If
            If Not legend.BackColor.IsEmpty Then
                Using lbrBack As New SolidBrush(legend.BackColor)
                    g.FillRectangle(lbrBack, lrctLegend)
                End Using
            End If
            Dim lsngX As Single = lrctLegend.X + 2, lsngY As Single = lrctLegend.Y + 2
            For Each lobjItem As LegendItem In llstItems
                If lblnBottom AndAlso lsngX + lsngItemWidth > lrctLegend.Right Then
                    lsngX = lrctLegend.X + 2 : lsngY += lsngRow
                End If
                Using lbrItem As New SolidBrush(lobjItem.Color)
                    g.FillRectangle(lbrItem, lsngX, lsngY + 2, lsngRow - 4, lsngRow - 4)
                End Using
                g.DrawString(lobjItem.Name, legend.Font, Brushes.Black, lsngX + lsngRow, lsngY)
                If lblnBottom Then lsngX += lsngItemWidth Else lsngY += lsngRow
            Next
            Return free
        End Function

        Private Function AreaSeries(ByVal area As ChartArea) As List(Of Series)
            Return Series.Where(Function(s) s.ChartArea = area.Name OrElse (s.ChartArea = "" AndAlso ChartAreas.IndexOf(area) = 0)).ToList()
        End Function

        Private Sub DrawArea(ByVal g As Graphics, ByVal area As ChartArea, ByVal rect As RectangleF)
            Dim llstSeries As List(Of Series) = AreaSeries(area)
            Dim lobjPie As Series = llstSeries.FirstOrDefault(AddressOf IsPie)
            If lobjPie IsNot Nothing Then
                DrawPie(g, lobjPie, If(area.InnerPlotPosition.Auto, rect, Percent(area.InnerPlotPosition.ToRectangleF(), rect)))
                Exit Sub
            End If

            ' Ranges: X from the points (placed 1, 2, 3... when no point has an X), Y and secondary Y from their series' values.
            Dim lblnColumns As Boolean = llstSeries.Any(Function(s) s.ChartType = SeriesChartType.Column OrElse s.ChartType = SeriesChartType.RangeColumn OrElse s.ChartType = SeriesChartType.Bar)
            ' Axis ranges come from the points alone, widened by NiceRange. Axis Minimum, Maximum
            ' and Interval, which the library honours when set, play no part here.
            Dim ldblXMin As Double = Double.MaxValue, ldblXMax As Double = Double.MinValue
            Dim ldblY(1)() As Double
            ldblY(0) = New Double() {Double.MaxValue, Double.MinValue}
            ldblY(1) = New Double() {Double.MaxValue, Double.MinValue}
            For Each lobjSeries As Series In llstSeries
                Dim lintAxis As Integer = If(lobjSeries.YAxisType = AxisType.Secondary, 1, 0)
                For i As Integer = 0 To lobjSeries.Points.Count - 1
                    Dim x As Double = PointX(lobjSeries, i)
                    ldblXMin = Math.Min(ldblXMin, x) : ldblXMax = Math.Max(ldblXMax, x)
                    For Each y As Double In lobjSeries.Points(i).YValues
                        ldblY(lintAxis)(0) = Math.Min(ldblY(lintAxis)(0), y) : ldblY(lintAxis)(1) = Math.Max(ldblY(lintAxis)(1), y)
                    Next
                Next
            Next
            If ldblXMin > ldblXMax Then ldblXMin = 0 : ldblXMax = 1
            ' Columns are as wide as the closest two X values allow, and the X range is widened by half of that.
            Dim ldblSpacing As Double = 1
            Dim llstX As List(Of Double) = llstSeries.SelectMany(Function(s) Enumerable.Range(0, s.Points.Count).Select(Function(i) PointX(s, i))).Distinct().OrderBy(Function(x) x).ToList()
            If llstX.Count > 1 Then ldblSpacing = Enumerable.Range(1, llstX.Count - 1).Min(Function(i) llstX(i) - llstX(i - 1))
            Dim ldblXStep As Double
            If lblnColumns Then
                Dim ldblTickMin As Double = ldblXMin, ldblTickMax As Double = ldblXMax
                ldblXStep = Math.Max(NiceRange(ldblTickMin, ldblTickMax, False), ldblSpacing)
                ldblXMin -= ldblSpacing / 2 : ldblXMax += ldblSpacing / 2
            Else
                ldblXStep = NiceRange(ldblXMin, ldblXMax, False)
            End If
            Dim ldblYStep As Double = NiceRange(ldblY(0)(0), ldblY(0)(1), area.AxisY.IsStartedFromZero)
            Dim lblnY2 As Boolean = llstSeries.Any(Function(s) s.YAxisType = AxisType.Secondary)
            Dim ldblY2Step As Double = NiceRange(ldblY(1)(0), ldblY(1)(1), area.AxisY2.IsStartedFromZero)
            Dim lblnDates As Boolean = llstSeries.Any(Function(s) s.XValueType = ChartValueType.DateTime OrElse s.XValueType = ChartValueType.Date OrElse s.XValueType = ChartValueType.Time)
            Dim lobjLabelled As Series = llstSeries.FirstOrDefault(Function(s) s.Points.Any(Function(p) Not String.IsNullOrEmpty(p.AxisLabel)))

            ' The plot: inside the area, leaving room for the axis labels and titles unless placed by hand.
            Dim lrctPlot As RectangleF
            If area.InnerPlotPosition.Auto Then
                Dim lsngLeft As Single = 6, lsngRight As Single = 10, lsngBottom As Single = 6
                If area.AxisY.LabelStyle.Enabled Then lsngLeft += Math.Max(g.MeasureString(AxisText(ldblY(0)(0), area.AxisY, False, ldblYStep), area.AxisY.LabelStyle.Font).Width, g.MeasureString(AxisText(ldblY(0)(1), area.AxisY, False, ldblYStep), area.AxisY.LabelStyle.Font).Width)
                If area.AxisY.Title <> "" Then lsngLeft += area.AxisY.TitleFont.GetHeight(g) + 2
                If lblnY2 AndAlso area.AxisY2.LabelStyle.Enabled Then lsngRight += g.MeasureString(AxisText(ldblY(1)(1), area.AxisY2, False, ldblY2Step), area.AxisY2.LabelStyle.Font).Width
                If lblnY2 AndAlso area.AxisY2.Title <> "" Then lsngRight += area.AxisY2.TitleFont.GetHeight(g) + 2
                If area.AxisX.LabelStyle.Enabled Then lsngBottom += area.AxisX.LabelStyle.Font.GetHeight(g) + 2
                If area.AxisX.Title <> "" Then lsngBottom += area.AxisX.TitleFont.GetHeight(g) + 2
                lrctPlot = New RectangleF(rect.X + lsngLeft, rect.Y + 8, Math.Max(1, rect.Width - lsngLeft - lsngRight), Math.Max(1, rect.Height - 8 - lsngBottom))
            Else
                lrctPlot = Percent(area.InnerPlotPosition.ToRectangleF(), rect)
            End If
            If lrctPlot.Width < 1 OrElse lrctPlot.Height < 1 Then Exit Sub

            If Not area.BackColor.IsEmpty Then
                Using lbrBack As Brush = If(area.BackGradientStyle <> GradientStyle.None AndAlso Not area.BackSecondaryColor.IsEmpty,
                        CType(New LinearGradientBrush(lrctPlot, area.BackColor, area.BackSecondaryColor, If(area.BackGradientStyle = GradientStyle.TopBottom, LinearGradientMode.Vertical, LinearGradientMode.Horizontal)), Brush),
                        New SolidBrush(area.BackColor))
                    g.FillRectangle(lbrBack, lrctPlot)
                End Using
            End If

            Dim MapX As Func(Of Double, Single) = Function(v) CSng(lrctPlot.X + (v - ldblXMin) / (ldblXMax - ldblXMin) * lrctPlot.Width)
            Dim MapY As Func(Of Double, Integer, Single) = Function(v, a) CSng(lrctPlot.Bottom - (v - ldblY(a)(0)) / (ldblY(a)(1) - ldblY(a)(0)) * lrctPlot.Height)

            ' Grids, ticks and labels of the X axis: at the labelled points where the points carry labels, else at even steps.
            Dim llstXTicks As New List(Of Tuple(Of Double, String))
            If lobjLabelled IsNot Nothing Then
                Dim lintEvery As Integer = Math.Max(1, CInt(Math.Ceiling(lobjLabelled.Points.Count * 60 / lrctPlot.Width)))
                For i As Integer = 0 To lobjLabelled.Points.Count - 1 Step lintEvery
                    llstXTicks.Add(Tuple.Create(PointX(lobjLabelled, i), lobjLabelled.Points(i).AxisLabel))
                Next
            Else
                For v As Double = Math.Ceiling(ldblXMin / ldblXStep - 0.000001) * ldblXStep To ldblXMax + ldblXStep / 1000 Step ldblXStep
                    llstXTicks.Add(Tuple.Create(v, AxisText(v, area.AxisX, lblnDates, ldblXStep)))
                Next
            End If
            For Each lobjTick In llstXTicks
                Dim x As Single = MapX(lobjTick.Item1)
                DrawGridLine(g, area.AxisX, x, lrctPlot.Y, x, lrctPlot.Bottom, x, lrctPlot.Bottom, x, lrctPlot.Bottom + 4)
                If area.AxisX.LabelStyle.Enabled Then
                    Dim lszLabel As SizeF = g.MeasureString(lobjTick.Item2, area.AxisX.LabelStyle.Font)
                    g.DrawString(lobjTick.Item2, area.AxisX.LabelStyle.Font, Brushes.Black, x - lszLabel.Width / 2, lrctPlot.Bottom + 4)
                End If
            Next
            DrawYAxis(g, area.AxisY, lrctPlot, ldblY(0), ldblYStep, Function(v) MapY(v, 0), False)
            If lblnY2 Then DrawYAxis(g, area.AxisY2, lrctPlot, ldblY(1), ldblY2Step, Function(v) MapY(v, 1), True)
            DrawAxisLine(g, area.AxisX, lrctPlot.X, lrctPlot.Bottom, lrctPlot.Right, lrctPlot.Bottom)
            If area.AxisX.Title <> "" Then
                Dim lszTitle As SizeF = g.MeasureString(area.AxisX.Title, area.AxisX.TitleFont)
                g.DrawString(area.AxisX.Title, area.AxisX.TitleFont, Brushes.Black, lrctPlot.X + (lrctPlot.Width - lszTitle.Width) / 2, rect.Bottom - lszTitle.Height)
            End If

            Dim lrgnClip As Region = g.Clip
            g.SetClip(RectangleF.Inflate(lrctPlot, 1, 1))
            Dim lintIndex As Integer = 0
            For Each lobjSeries As Series In llstSeries
                Dim lintAxis As Integer = If(lobjSeries.YAxisType = AxisType.Secondary, 1, 0)
                Dim lsngBase As Single = MapY(Math.Max(ldblY(lintAxis)(0), Math.Min(0, ldblY(lintAxis)(1))), lintAxis)
                Dim lptPoints As New List(Of PointF)
                For i As Integer = 0 To lobjSeries.Points.Count - 1
                    Dim lobjPoint As DataPoint = lobjSeries.Points(i)
                    lobjPoint.DrawnAt = New PointF(MapX(PointX(lobjSeries, i)), MapY(lobjPoint.YValues(0), lintAxis))
                    lptPoints.Add(lobjPoint.DrawnAt)
                Next
                If lptPoints.Count > 0 Then DrawSeries(g, lobjSeries, lptPoints, lsngBase, lintAxis, MapY, CSng(ldblSpacing * lrctPlot.Width / (ldblXMax - ldblXMin)), lintIndex, llstSeries.Count)
                lintIndex += 1
            Next
            g.Clip = lrgnClip
        End Sub

        Private Sub DrawSeries(ByVal g As Graphics, ByVal series As Series, ByVal points As List(Of PointF), ByVal baseY As Single, ByVal axis As Integer, ByVal mapY As Func(Of Double, Integer, Single), ByVal spacing As Single, ByVal index As Integer, ByVal count As Integer)
            Dim lclrSeries As Color = SeriesColor(series)
            ' Lines are always two pixels wide, and series.BorderWidth is not read. The library
            ' takes line thickness from BorderWidth.
            Using lpenLine As New Pen(lclrSeries, 2) With {.DashStyle = ToDash(series.BorderDashStyle)}, lbrFill As New SolidBrush(lclrSeries)
                Select Case series.ChartType
                    Case SeriesChartType.Line, SeriesChartType.Spline
                        If points.Count = 1 Then
                            g.FillEllipse(lbrFill, points(0).X - 2, points(0).Y - 2, 4, 4)
                        ElseIf series.ChartType = SeriesChartType.Spline Then
                            g.DrawCurve(lpenLine, points.ToArray(), 0.5F)
                        Else
                            g.DrawLines(lpenLine, points.ToArray())
                        End If
                    ' Point markers are fixed 6-pixel circles here. The library shapes and sizes
                    ' them by MarkerStyle and MarkerSize.
                    Case SeriesChartType.Point
                        For Each lpt As PointF In points
                            g.FillEllipse(lbrFill, lpt.X - 3, lpt.Y - 3, 6, 6)
                        Next
                    Case SeriesChartType.Area, SeriesChartType.SplineArea
                        Using lpthArea As New GraphicsPath()
                            If points.Count = 1 Then
                                lpthArea.AddLine(points(0), points(0))
                            ElseIf series.ChartType = SeriesChartType.SplineArea Then
                                lpthArea.AddCurve(points.ToArray(), 0.5F)
                            Else
                                lpthArea.AddLines(points.ToArray())
                            End If
                            lpthArea.AddLine(points(points.Count - 1).X, baseY, points(0).X, baseY)
                            lpthArea.CloseFigure()
                            g.FillPath(lbrFill, lpthArea)
                        End Using
                    ' Every type not handled above lands here and is drawn as vertical columns of
                    ' the first Y value. That includes Bar, stacked and financial types. In the
                    ' library, Bar runs horizontally and stacked types stack.
                    Case Else
                        ' Columns, side by side where an area holds several column series; a range column spans its two Y values.
                        Dim lsngWidth As Single = Math.Max(1, spacing * 0.8F / count)
                        For i As Integer = 0 To points.Count - 1
                            Dim lsngX As Single = points(i).X - spacing * 0.4F + index * lsngWidth
                            Dim lsngTop As Single = points(i).Y, lsngBottom As Single = baseY
                            Dim lobjY As Double() = series.Points(i).YValues
                            If series.ChartType = SeriesChartType.RangeColumn AndAlso lobjY.Length > 1 Then lsngBottom = mapY(lobjY(0), axis) : lsngTop = mapY(lobjY(1), axis)
                            Dim lrctBar As New RectangleF(lsngX, Math.Min(lsngTop, lsngBottom), lsngWidth, Math.Max(1, Math.Abs(lsngBottom - lsngTop)))
                            g.FillRectangle(lbrFill, lrctBar)
                            If Not series.BorderColor.IsEmpty Then
                                Using lpenBorder As New Pen(series.BorderColor)
                                    g.DrawRectangle(lpenBorder, lrctBar.X, lrctBar.Y, lrctBar.Width, lrctBar.Height)
                                End Using
                            End If
                        Next
                End Select
            End Using
        End Sub

        Private Sub DrawYAxis(ByVal g As Graphics, ByVal axis As Axis, ByVal plot As RectangleF, ByVal range As Double(), ByVal stepSize As Double, ByVal mapY As Func(Of Double, Single), ByVal right As Boolean)
            Dim lsngEdge As Single = If(right, plot.Right, plot.X)
            Dim lsngLabelsWidth As Single = 0
            For v As Double = range(0) To range(1) + stepSize / 2 Step stepSize
                Dim y As Single = mapY(v)
                DrawGridLine(g, axis, plot.X, y, plot.Right, y, lsngEdge, y, If(right, lsngEdge + 4, lsngEdge - 4), y)
                If axis.LabelStyle.Enabled Then
                    Dim lstrLabel As String = AxisText(v, axis, False, stepSize)
                    Dim lszLabel As SizeF = g.MeasureString(lstrLabel, axis.LabelStyle.Font)
                    lsngLabelsWidth = Math.Max(lsngLabelsWidth, lszLabel.Width)
                    g.DrawString(lstrLabel, axis.LabelStyle.Font, Brushes.Black, If(right, lsngEdge + 4, lsngEdge - 4 - lszLabel.Width), y - lszLabel.Height / 2)
                End If
            Next
            DrawAxisLine(g, axis, lsngEdge, plot.Y, lsngEdge, plot.Bottom)
            If axis.Title <> "" Then
                Dim lszTitle As SizeF = g.MeasureString(axis.Title, axis.TitleFont)
                Dim lstate As GraphicsState = g.Save()
                g.TranslateTransform(If(right, lsngEdge + 6 + lsngLabelsWidth, lsngEdge - 6 - lsngLabelsWidth - lszTitle.Height), plot.Y + (plot.Height + lszTitle.Width) / 2)
                g.RotateTransform(-90)
                g.DrawString(axis.Title, axis.TitleFont, Brushes.Black, 0, 0)
                g.Restore(lstate)
            End If
        End Sub

        Private Shared Sub DrawGridLine(ByVal g As Graphics, ByVal axis As Axis, ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single, ByVal tx1 As Single, ByVal ty1 As Single, ByVal tx2 As Single, ByVal ty2 As Single)
            If axis.MajorGrid.Enabled Then
                Using lpenGrid As New Pen(axis.MajorGrid.LineColor)
                    g.DrawLine(lpenGrid, x1, y1, x2, y2)
                End Using
            End If
            If axis.MajorTickMark.Enabled Then
                Using lpenTick As New Pen(axis.MajorTickMark.LineColor)
                    g.DrawLine(lpenTick, tx1, ty1, tx2, ty2)
                End Using
            End If
        End Sub

        Private Shared Sub DrawAxisLine(ByVal g As Graphics, ByVal axis As Axis, ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single)
            If axis.LineWidth <= 0 Then Exit Sub
            Using lpenAxis As New Pen(axis.LineColor, axis.LineWidth)
                g.DrawLine(lpenAxis, x1, y1, x2, y2)
            End Using
        End Sub

        ''' <summary>Slices of a pie: label, value and colour; with a CollectedThreshold, the slices under it become one.</summary>
        Friend Function PieSlices(ByVal series As Series) As List(Of Tuple(Of String, Double, Color))
            Dim llstSlices As New List(Of Tuple(Of String, Double, Color))
            Dim ldblTotal As Double = series.Points.Sum(Function(p) Math.Abs(p.YValues(0)))
            Dim ldblThreshold As Double = 0
            Double.TryParse(series("CollectedThreshold"), NumberStyles.Any, CultureInfo.InvariantCulture, ldblThreshold)
            If String.Equals(series("CollectedThresholdUsePercent"), "True", StringComparison.OrdinalIgnoreCase) Then ldblThreshold = ldblThreshold * ldblTotal / 100
            Dim ldblCollected As Double = 0
            For Each lobjPoint As DataPoint In series.Points
                Dim ldblValue As Double = Math.Abs(lobjPoint.YValues(0))
                If ldblValue <= 0 Then Continue For
                If ldblValue < ldblThreshold Then
                    ldblCollected += ldblValue
                Else
                    llstSlices.Add(Tuple.Create(If(lobjPoint.AxisLabel, ""), ldblValue, PaletteColor(series.Palette, llstSlices.Count)))
                End If
            Next
            If ldblCollected > 0 Then
                Dim lclrCollected As Color = If(series("CollectedColor") <> "", Color.FromName(series("CollectedColor")), PaletteColor(series.Palette, llstSlices.Count))
                llstSlices.Add(Tuple.Create(If(series("CollectedLegendText") <> "", series("CollectedLegendText"), series("CollectedLabel")), ldblCollected, lclrCollected))
            End If
            Return llstSlices
        End Function

        Private Sub DrawPie(ByVal g As Graphics, ByVal series As Series, ByVal rect As RectangleF)
            Dim lsngSide As Single = Math.Min(rect.Width, rect.Height) - 4
            If lsngSide < 4 Then Exit Sub
            Dim lrctOuter As New RectangleF(rect.X + (rect.Width - lsngSide) / 2, rect.Y + (rect.Height - lsngSide) / 2, lsngSide, lsngSide)
            Dim ldblRadius As Double = 60
            If series.ChartType = SeriesChartType.Doughnut Then Double.TryParse(series("DoughnutRadius"), NumberStyles.Any, CultureInfo.InvariantCulture, ldblRadius)
            Dim lsngInner As Single = If(series.ChartType = SeriesChartType.Doughnut, CSng(lsngSide * (1 - ldblRadius / 100)), 0)
            Dim lrctInner As RectangleF = RectangleF.Inflate(lrctOuter, -(lsngSide - lsngInner) / 2, -(lsngSide - lsngInner) / 2)
            Dim llstSlices As List(Of Tuple(Of String, Double, Color)) = PieSlices(series)
            Dim ldblTotal As Double = llstSlices.Sum(Function(s) s.Item2)
            Dim lsngStart As Single = -90
            For Each lobjSlice In llstSlices
                Dim lsngSweep As Single = CSng(lobjSlice.Item2 / ldblTotal * 360)
                Using lpthSlice As New GraphicsPath(), lbrSlice As New SolidBrush(lobjSlice.Item3)
                    If lsngInner > 0 Then
                        lpthSlice.AddArc(lrctOuter, lsngStart, lsngSweep)
                        lpthSlice.AddArc(lrctInner, lsngStart + lsngSweep, -lsngSweep)
                        lpthSlice.CloseFigure()
                    Else
                        lpthSlice.AddPie(lrctOuter.X, lrctOuter.Y, lrctOuter.Width, lrctOuter.Height, lsngStart, lsngSweep)
                    End If
                    g.FillPath(lbrSlice, lpthSlice)
                    g.DrawPath(Pens.White, lpthSlice)
                End Using
                lsngStart += lsngSweep
            Next
            ' Each point's place, for a callout: the middle of its slice on the ring (or nothing where it was collected).
            lsngStart = -90
            For Each lobjPoint As DataPoint In series.Points
                Dim lobjSlice = llstSlices.FirstOrDefault(Function(s) s.Item1 = If(lobjPoint.AxisLabel, ""))
                If lobjSlice Is Nothing Then Continue For
                Dim lsngSweep As Single = CSng(lobjSlice.Item2 / ldblTotal * 360)
                Dim ldblMid As Double = (lsngStart + lsngSweep / 2) * Math.PI / 180
                Dim lsngR As Single = (lsngSide + lsngInner) / 4
                lobjPoint.DrawnAt = New PointF(CSng(lrctOuter.X + lsngSide / 2 + lsngR * Math.Cos(ldblMid)), CSng(lrctOuter.Y + lsngSide / 2 + lsngR * Math.Sin(ldblMid)))
                lsngStart += lsngSweep
            Next
        End Sub

        Private Shared Function IsPie(ByVal series As Series) As Boolean
            Return series.ChartType = SeriesChartType.Pie OrElse series.ChartType = SeriesChartType.Doughnut
        End Function

        ''' <summary>A point's X: its X value, or its place (1, 2, 3...) where no point of the series has one.</summary>
        Private Shared Function PointX(ByVal series As Series, ByVal index As Integer) As Double
            If series.Points.All(Function(p) p.XValue = 0) Then Return index + 1
            Return series.Points(index).XValue
        End Function

        Private Function SeriesColor(ByVal series As Series) As Color
            If Not series.Color.IsEmpty Then Return series.Color
            Return PaletteColor(ChartColorPalette.BrightPastel, Me.Series.IndexOf(series))
        End Function

        Private Shared Function PaletteColor(ByVal palette As ChartColorPalette, ByVal index As Integer) As Color
            Dim lclrColors As Color() = If(palette = ChartColorPalette.Pastel, PastelColors, If(palette = ChartColorPalette.EarthTones, EarthColors, If(palette = ChartColorPalette.Fire, FireColors, DefaultColors)))
            Return lclrColors(Math.Max(0, index) Mod lclrColors.Length)
        End Function

        ''' <summary>Widens min..max to whole steps (about five of them) and gives the step.</summary>
        Private Shared Function NiceRange(ByRef min As Double, ByRef max As Double, ByVal fromZero As Boolean) As Double
            If min > max Then min = 0 : max = 1
            If fromZero Then min = Math.Min(min, 0) : max = Math.Max(max, 0)
            If max = min Then
                Dim ldblPad As Double = If(min = 0, 1, Math.Abs(min) * 0.1)
                min -= ldblPad : max += ldblPad
            End If
            Dim ldblRaw As Double = (max - min) / 5
            Dim ldblMag As Double = Math.Pow(10, Math.Floor(Math.Log10(ldblRaw)))
            Dim ldblStep As Double = ldblMag * If(ldblRaw / ldblMag >= 5, 10, If(ldblRaw / ldblMag >= 2, 5, If(ldblRaw / ldblMag >= 1, 2, 1)))
            min = Math.Floor(min / ldblStep) * ldblStep
            max = Math.Ceiling(max / ldblStep) * ldblStep
            Return ldblStep
        End Function

        Private Shared Function AxisText(ByVal value As Double, ByVal axis As Axis, ByVal dates As Boolean, ByVal stepSize As Double) As String
            If dates Then
                Dim ldtValue As DateTime = DateTime.FromOADate(value)
                Return If(axis.LabelStyle.Format <> "", ldtValue.ToString(axis.LabelStyle.Format), ldtValue.ToString("g"))
            End If
            ' A format that shows no digit for a number (a date format on a number axis) is passed over.
            If axis.LabelStyle.Format <> "" AndAlso value.ToString(axis.LabelStyle.Format).Any(AddressOf Char.IsDigit) Then Return value.ToString(axis.LabelStyle.Format)
            Dim lintDecimals As Integer = Math.Max(0, Math.Min(6, CInt(Math.Ceiling(-Math.Log10(Math.Abs(stepSize) + Double.Epsilon)))))
            Return Math.Round(value, lintDecimals).ToString("F" & lintDecimals)
        End Function

        Private Shared Function Percent(ByVal position As RectangleF, ByVal whole As RectangleF) As RectangleF
            Return New RectangleF(whole.X + position.X * whole.Width / 100, whole.Y + position.Y * whole.Height / 100, position.Width * whole.Width / 100, position.Height * whole.Height / 100)
        End Function

        Private Shared Function ToDash(ByVal style As ChartDashStyle) As DashStyle
            Select Case style
                Case ChartDashStyle.Dash : Return DashStyle.Dash
                Case ChartDashStyle.DashDot : Return DashStyle.DashDot
                Case ChartDashStyle.DashDotDot : Return DashStyle.DashDotDot
                Case ChartDashStyle.Dot : Return DashStyle.Dot
                Case Else : Return DashStyle.Solid
            End Select
        End Function
    End Class

End Namespace
