' Stand-in for the Windows Forms chart control (System.Windows.Forms.DataVisualization.Charting), which Mono
' doesn't implement: the chart's elements (areas, axes, series and their points, legends, titles, callouts)
' with the members the program calls. Chart.vb draws them.
Namespace System.Windows.Forms.DataVisualization.Charting

    Public Enum SeriesChartType
        Point = 0
        Line = 3
        Spline = 4
        Bar = 7
        Column = 10
        Area = 13
        SplineArea = 14
        Pie = 17
        Doughnut = 18
        RangeColumn = 24
    End Enum
    ''' <summary>
    ''' This enum has only some of the library's members, so from String on the numbers differ. The
    ''' library puts Single, Int32, Int64, UInt32 and UInt64 between Double and String.
    ''' </summary>
    Public Enum ChartValueType
        Auto
        [Double]
        [String]
        DateTime
        [Date]
        Time
    End Enum
    Public Enum AxisType
        Primary
        Secondary
    End Enum
    Public Enum IntervalAutoMode
        FixedCount
        VariableCount
    End Enum
    <Flags()> Public Enum LabelAutoFitStyles
        None = 0
        IncreaseFont = 1
        DecreaseFont = 2
    End Enum
    Public Enum ChartDashStyle
        NotSet
        Dash
        DashDot
        DashDotDot
        Dot
        Solid
    End Enum
    Public Enum GradientStyle
        None
        LeftRight
        TopBottom
    End Enum
    Public Enum BorderSkinStyle
        None
        Emboss
    End Enum
    Public Enum ChartColorPalette
        None
        Pastel
        EarthTones
        Fire
        BrightPastel
    End Enum
    Public Enum Docking
        Top
        Right
        Bottom
        Left
    End Enum
    ''' <summary>
    ''' The library defines more element kinds between these, such as axis labels and titles, scroll
    ''' bar parts and legend parts. DataPoint and LegendItem therefore carry other numbers there
    ''' than here.
    ''' </summary>
    Public Enum ChartElementType
        [Nothing]
        Title
        PlottingArea
        Axis
        TickMarks
        Gridlines
        StripLines
        DataPoint
        LegendItem
    End Enum

    ''' <summary>An element the chart finds by name; it repaints its chart when it changes.</summary>
    Public Class ChartNamedElement
        ''' <summary>
        ''' Only adding through the collection checks that a name is unique. Setting Name on an
        ''' element already in a collection is not checked here, whereas the library rejects a
        ''' duplicate name with an ArgumentException.
        ''' </summary>
        Public Property Name As String = ""
        Friend Owner As Chart
        Friend Sub Invalidate()
            If Owner IsNot Nothing Then Owner.Invalidate()
        End Sub
    End Class

    ''' <summary>Areas, series, legends and titles of a chart, by index or by name; names are unique.</summary>
    Public Class ChartNamedElementCollection(Of T As {ChartNamedElement, New})
        Inherits Collection(Of T)
        Private ReadOnly mobjOwner As Chart
        Private ReadOnly mstrPrefix As String

        Friend Sub New(ByVal owner As Chart, ByVal prefix As String)
            mobjOwner = owner
            mstrPrefix = prefix
        End Sub

        Default Public Overloads ReadOnly Property Item(ByVal name As String) As T
            Get
                Dim lobjItem As T = FindByName(name)
                If lobjItem Is Nothing Then Throw New ArgumentException("No chart element named '" & name & "'.")
                Return lobjItem
            End Get
        End Property

        Public Function FindByName(ByVal name As String) As T
            For Each lobjItem As T In Me
                If lobjItem.Name = name Then Return lobjItem
            Next
            Return Nothing
        End Function

        Public Overloads Function Add(ByVal name As String) As T
            Dim lobjItem As New T()
            lobjItem.Name = name
            Add(lobjItem)
            Return lobjItem
        End Function

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As T)
            If String.IsNullOrEmpty(item.Name) Then
                Dim n As Integer = Count + 1
                Do While FindByName(mstrPrefix & n) IsNot Nothing
                    n += 1
                Loop
                item.Name = mstrPrefix & n
            End If
            If FindByName(item.Name) IsNot Nothing Then Throw New ArgumentException("A chart element named '" & item.Name & "' already exists.")
            item.Owner = mobjOwner
            MyBase.InsertItem(index, item)
            If mobjOwner IsNot Nothing Then mobjOwner.Invalidate()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            If mobjOwner IsNot Nothing Then mobjOwner.Invalidate()
        End Sub
    End Class

    Public Class ElementPosition
        Private msngX, msngY, msngWidth, msngHeight As Single
        Public Property Auto As Boolean = True

        Public Sub New()
        End Sub

        Public Sub New(ByVal x As Single, ByVal y As Single, ByVal width As Single, ByVal height As Single)
            FromRectangleF(New RectangleF(x, y, width, height))
        End Sub

        ' Setting a coordinate (in percent of the chart) turns automatic placing off.
        Public Property X As Single
            Get
                Return msngX
            End Get
            Set(ByVal value As Single)
                ' This setter has no range check and keeps any value, while the library's
                ' ElementPosition throws ArgumentOutOfRangeException for a coordinate below 0 or
                ' above 100.
                msngX = value : Auto = False
            End Set
        End Property
        Public Property Y As Single
            Get
                Return msngY
            End Get
            Set(ByVal value As Single)
                msngY = value : Auto = False
            End Set
        End Property
        Public Property Width As Single
            Get
                Return msngWidth
            End Get
            Set(ByVal value As Single)
                msngWidth = value : Auto = False
            End Set
        End Property
        Public Property Height As Single
            Get
                Return msngHeight
            End Get
            Set(ByVal value As Single)
                msngHeight = value : Auto = False
            End Set
        End Property

        Public Sub FromRectangleF(ByVal rect As RectangleF)
            X = rect.X : Y = rect.Y : Width = rect.Width : Height = rect.Height
        End Sub

        Public Function ToRectangleF() As RectangleF
            Return New RectangleF(msngX, msngY, msngWidth, msngHeight)
        End Function
    End Class

    Public Class ChartArea3DStyle
        Public Property Enable3D As Boolean
        Public Property Inclination As Integer = 30
        Public Property IsClustered As Boolean
        Public Property IsRightAngleAxes As Boolean = True
        Public Property Perspective As Integer
        Public Property Rotation As Integer = 30
        Public Property WallWidth As Integer = 7
        Public Property PointDepth As Integer = 100
        Public Property PointGapDepth As Integer = 100
    End Class

    Public Class Grid
        Public Property Enabled As Boolean = True
        Public Property LineColor As Color = Color.Black
    End Class

    Public Class TickMark
        Inherits Grid
    End Class

    Public Class LabelStyle
        Public Property Enabled As Boolean = True
        Public Property Font As Font = New Font(FontFamily.GenericSansSerif, 8.0F)
        Public Property Format As String = ""
    End Class

    Public Class Axis
        Public Property Name As String = ""
        Public Property Title As String = ""
        Public Property TitleFont As Font = New Font(FontFamily.GenericSansSerif, 8.0F)
        Public Property LabelStyle As New LabelStyle
        Public Property LineColor As Color = Color.Black
        Public Property LineWidth As Integer = 1
        Public Property MajorGrid As New Grid
        Public Property MinorGrid As New Grid With {.Enabled = False}
        Public Property MajorTickMark As New TickMark
        Public Property IsStartedFromZero As Boolean = True
        Public Property IntervalAutoMode As IntervalAutoMode
        Public Property LabelAutoFitStyle As LabelAutoFitStyles
    End Class

    Public Class ChartArea
        Inherits ChartNamedElement

        Public Sub New()
            AxisX = New Axis With {.Name = "X axis"}
            AxisY = New Axis With {.Name = "Y axis"}
            AxisY2 = New Axis With {.Name = "Secondary Y axis"}
        End Sub

        Public Sub New(ByVal name As String)
            Me.New()
            Me.Name = name
        End Sub

        Public Property AxisX As Axis
        Public Property AxisY As Axis
        Public Property AxisY2 As Axis
        Public Property Area3DStyle As New ChartArea3DStyle
        Public Property BackColor As Color = Color.Empty
        Public Property BackGradientStyle As GradientStyle
        Public Property BackSecondaryColor As Color = Color.Empty
        Public Property BorderColor As Color = Color.Black
        Public Property BorderWidth As Integer = 1
        Public Property ShadowColor As Color
        Public Property Position As New ElementPosition
        Public Property InnerPlotPosition As New ElementPosition

        ''' <summary>Axes take their range from the points at each paint, so this only repaints.</summary>
        Public Sub RecalculateAxesScale()
            Invalidate()
        End Sub
    End Class

    Public Class DataPoint
        Public Property XValue As Double
        Public Property YValues As Double() = New Double() {0}
        Public Property AxisLabel As String = ""
        ''' <summary>Where the point was last drawn, for a callout anchored to it.</summary>
        Friend DrawnAt As PointF

        Public Sub New()
        End Sub

        Public Sub New(ByVal xValue As Double, ByVal yValue As Double)
            Me.XValue = xValue
            YValues = New Double() {yValue}
        End Sub

        ''' <summary>Y values as text, comma-joined (a range point gives low and high).</summary>
        Public Sub New(ByVal xValue As Double, ByVal yValues As String)
            Me.XValue = xValue
            Me.YValues = Array.ConvertAll(yValues.Split(","c), Function(s) Double.Parse(s.Trim(), CultureInfo.InvariantCulture))
        End Sub
    End Class

    Public Class DataPointCollection
        Inherits Collection(Of DataPoint)
        Private ReadOnly mobjSeries As Series

        Friend Sub New(ByVal series As Series)
            mobjSeries = series
        End Sub

        Public Overloads Function Add(ByVal ParamArray y As Double()) As DataPoint
            Dim lobjPoint As New DataPoint With {.YValues = y}
            Add(lobjPoint)
            Return lobjPoint
        End Function

        ''' <summary>A date X is kept as an OLE date; a text X labels the point, which is then placed by its index.</summary>
        Public Function AddXY(ByVal xValue As Object, ByVal ParamArray yValue As Object()) As Integer
            Dim lobjPoint As New DataPoint With {.YValues = Array.ConvertAll(yValue, Function(v) Convert.ToDouble(v, CultureInfo.InvariantCulture))}
            SetX(lobjPoint, xValue)
            Add(lobjPoint)
            Return Count - 1
        End Function

        ''' <summary>Replaces the points with one per X value, their Y values taken from the same place in each list.</summary>
        Public Sub DataBindXY(ByVal xValue As IEnumerable, ByVal ParamArray yValues As IEnumerable())
            Clear()
            Dim llstY As New List(Of List(Of Double))
            For Each lobjList As IEnumerable In yValues
                Dim llstValues As New List(Of Double)
                For Each lobjValue As Object In lobjList
                    llstValues.Add(If(lobjValue Is Nothing, 0.0, Convert.ToDouble(lobjValue, CultureInfo.InvariantCulture)))
                Next
                llstY.Add(llstValues)
            Next
            Dim i As Integer = 0
            For Each lobjX As Object In xValue
                Dim n As Integer = i
                Dim lobjPoint As New DataPoint With {.YValues = llstY.Select(Function(l) If(n < l.Count, l(n), 0.0)).ToArray()}
                SetX(lobjPoint, lobjX)
                Add(lobjPoint)
                i += 1
            Next
        End Sub

        Private Sub SetX(ByVal point As DataPoint, ByVal xValue As Object)
            If TypeOf xValue Is DateTime Then
                point.XValue = CDate(xValue).ToOADate()
                If mobjSeries.XValueType = ChartValueType.Auto Then mobjSeries.XValueType = ChartValueType.DateTime
            ElseIf xValue Is Nothing OrElse TypeOf xValue Is String Then
                point.AxisLabel = If(CStr(xValue), "")
            Else
                point.XValue = Convert.ToDouble(xValue, CultureInfo.InvariantCulture)
            End If
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As DataPoint)
            MyBase.InsertItem(index, item)
            mobjSeries.Invalidate()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            mobjSeries.Invalidate()
        End Sub
    End Class

    Public Class SmartLabelStyle
        Public Property Enabled As Boolean = True
    End Class

    Public Class Series
        Inherits ChartNamedElement
        Private ReadOnly mobjCustom As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

        Public Sub New()
            Points = New DataPointCollection(Me)
        End Sub

        Public Sub New(ByVal name As String)
            Me.New()
            Me.Name = name
        End Sub

        Public ReadOnly Property Points As DataPointCollection
        Public Property ChartArea As String = ""
        Public Property ChartType As SeriesChartType = SeriesChartType.Column
        Public Property Color As Color = Color.Empty
        Public Property BorderColor As Color = Color.Empty
        Public Property BorderDashStyle As ChartDashStyle = ChartDashStyle.Solid
        Public Property Legend As String = ""
        Public Property LegendText As String = ""
        Public Property IsVisibleInLegend As Boolean = True
        Public Property XValueType As ChartValueType
        Public Property YValuesPerPoint As Integer = 1
        Public Property XAxisType As AxisType
        Public Property YAxisType As AxisType
        Public Property Palette As ChartColorPalette
        Public Property ToolTip As String = ""
        Public Property SmartLabelStyle As New SmartLabelStyle

        ''' <summary>Custom properties by name (DoughnutRadius, CollectedThreshold...); an unset one reads as "".</summary>
        Default Public Property Item(ByVal name As String) As String
            Get
                Dim lstrValue As String = Nothing
                Return If(mobjCustom.TryGetValue(name, lstrValue), lstrValue, "")
            End Get
            Set(ByVal value As String)
                mobjCustom(name) = value
                Invalidate()
            End Set
        End Property
    End Class

    Public Class Legend
        Inherits ChartNamedElement
        Public Property BackColor As Color = Color.Empty
        Public Property Font As Font = New Font(FontFamily.GenericSansSerif, 8.0F)
        Public Property IsTextAutoFit As Boolean = True
        Public Property Alignment As StringAlignment = StringAlignment.Near
        Public Property Docking As Docking = Docking.Right
        Public Property Enabled As Boolean = True
    End Class

    Public Class LegendItem
        Public Property Name As String = ""
        Public Property Color As Color
    End Class

    Public Class Title
        Inherits ChartNamedElement
        Public Property Text As String = ""
        Public Property Font As Font = New Font(FontFamily.GenericSansSerif, 8.0F)
        Public Property ForeColor As Color = Color.Black
        Public Property BackColor As Color = Color.Empty
        Public Property BorderColor As Color = Color.Empty
        Public Property Alignment As ContentAlignment = ContentAlignment.MiddleCenter
        Public Property ToolTip As String = ""
    End Class

    Public Class BorderSkin
        Public Property SkinStyle As BorderSkinStyle
    End Class

    Public MustInherit Class Annotation
        Public Property Text As String = ""
        Public Property BackColor As Color = Color.Empty
        Public Property ClipToChartArea As String = ""
        Public Property AllowMoving As Boolean
        Public Property AllowAnchorMoving As Boolean
        Public Property AllowSelecting As Boolean
        Public Property AnchorDataPoint As DataPoint
    End Class

    ''' <summary>A text box with a line to the point it is anchored to.</summary>
    Public Class CalloutAnnotation
        Inherits Annotation
    End Class

    ''' <summary>
    ''' Annotations here are not named chart elements. This collection neither checks names nor
    ''' repaints the chart when it changes, unlike the library, whose annotation collection is a
    ''' named element collection owned by the chart.
    ''' </summary>
    Public Class AnnotationCollection
        Inherits Collection(Of Annotation)
    End Class

    Public Class HitTestResult
        Public Property ChartElementType As ChartElementType
        Public Property Axis As Axis
        Public Property Series As Series
        Public Property [Object] As Object
    End Class

    Public Class ToolTipEventArgs
        Inherits EventArgs
        Public Property Text As String = ""
        Public Property HitTestResult As New HitTestResult
    End Class

End Namespace
