''' <summary>
''' Flat button that paints itself with a vertical two-color gradient, a solid border and centered
''' bold text in place of its own back color or background image. A shared switch turns this custom
''' painting on for every instance at once. When the switch is on, background images are dropped and
''' OnPaint draws the normal gradient. OnMouseHover draws a separate hover gradient straight onto
''' the control, and the flag kept by OnGotFocus and OnLostFocus decides whether OnPaint adds a
''' dashed inner border. Several property setters ignore the value given and force a fixed style:
''' bold parent font, white text, centered text and flat style.
''' </summary>
Public Class cmpButton
    ''' <summary>
    ''' Shared by every cmpButton, so changing it affects all instances; it takes effect on each
    ''' button's next repaint and next background image assignment.
    ''' </summary>
    Shared mblnShowBackCustomizedColor As Boolean = True
    ''' <summary>
    ''' True only while InitializeComponent runs, letting the BackgroundImage setter accept an image
    ''' assigned there when custom colors are off.
    ''' </summary>
    Dim mblnInitializeComponent As Boolean = False
    Dim mblnChangeBackGroundImageAtRunTime As Boolean

    'Color for Back when mouse hovers over
    Shared mobjSelectedBackColorGrad1 As Color = Color.White
    'Color for Back
    Shared mobjDeSelectedBackColorGrad1 As Color = Color.FromArgb(113, 150, 207)
    ''' <summary>
    ''' Bottom color of the hover gradient; OnPaint also uses it for the dashed focus border.
    ''' </summary>
    Shared mobjSelectedBackColorGrad2 As Color = Color.FromArgb(229, 195, 101)
    ''' <summary>
    ''' Bottom color of the normal gradient drawn by OnPaint.
    ''' </summary>
    Shared mobjDeSelectedBackColorGrad2 As Color = Color.FromArgb(27, 85, 178)
    Shared mobjDeselectedBorderColor As Color = Color.FromArgb(69, 89, 125)
    Shared mobjOnMouseBorderColor As Color = Color.FromArgb(229, 195, 101)
    ''' <summary>
    ''' Text color used for painting; the ForeColor setter always applies this in place of the
    ''' assigned color.
    ''' </summary>
    Shared mobjForeColor As Color = Color.White
    ''' <summary>
    ''' True only while OnMouseHover is drawing; OnPaint skips the gradient while it is set.
    ''' </summary>
    Dim mblnHovering As Boolean
    Dim mblnFocus As Boolean

    Public Sub New(ByVal Container As System.ComponentModel.IContainer)
        Me.New()
        '
        ' Required for Windows.Forms Class Composition Designer support
        '
        Container.Add(Me)
    End Sub

    Public Sub New()
        MyBase.New()
        mblnInitializeComponent = True
        InitializeComponent()
        mblnInitializeComponent = False
        ' Assigned on the base property, bypassing the override's rules, so any image set during
        ' InitializeComponent is removed. An image can appear only through a later assignment made
        ' with custom colors off and ChangeBackGroundImageAtRunTime True.
        MyBase.BackgroundImage = Nothing
    End Sub

#Region " Override Methods "
    Public Shared Property ShowBackCustomizedColor() As Boolean
        Get
            Return mblnShowBackCustomizedColor
        End Get
        Set(ByVal Value As Boolean)
            mblnShowBackCustomizedColor = Value
        End Set
    End Property

    ''' <summary>
    ''' The setter only reads Parent into a local and stores nothing, so an assigned color never
    ''' changes the button. The getter returns the base value, which OnPaint and OnMouseHover clear
    ''' the surface with before filling the gradient.
    ''' </summary>
    Public Overrides Property BackColor() As Color
        Get
            Return MyBase.BackColor
        End Get
        Set(ByVal Value As Color)
            Dim obj As Object
            obj = Me.Parent
        End Set
    End Property

    Dim mblnOverrideForeColor As Boolean

    Public Property OverrideForeColor() As Boolean
        Get
            Return mblnOverrideForeColor
        End Get
        Set(ByVal Value As Boolean)
            mblnOverrideForeColor = Value
        End Set
    End Property

    ''' <summary>
    ''' Any assigned color is replaced by mobjForeColor, so ForeColor always ends up as that color.
    ''' </summary>
    Public Overrides Property ForeColor() As Color
        Get
            Return MyBase.ForeColor
        End Get
        Set(ByVal Value As Color)
            MyBase.ForeColor = mobjForeColor
        End Set
    End Property

    Public Overrides Property BackgroundImage() As Image
        Get
            Return MyBase.BackgroundImage
        End Get
        Set(ByVal Value As Image)
            ' With custom colors on, any image is cleared. With them off, an image is kept only
            ' during InitializeComponent or while ChangeBackGroundImageAtRunTime is True;
            ' otherwise the assignment is dropped.
            If Not cmpButton.mblnShowBackCustomizedColor Then
                If mblnInitializeComponent OrElse mblnChangeBackGroundImageAtRunTime Then
                    MyBase.BackgroundImage = Value
                End If
            Else
                MyBase.BackgroundImage = Nothing
            End If
        End Set
    End Property

    Public Property ChangeBackGroundImageAtRunTime() As Boolean
        Get
            Return mblnChangeBackGroundImageAtRunTime
        End Get
        Set(ByVal Value As Boolean)
            mblnChangeBackGroundImageAtRunTime = Value
        End Set
    End Property

    ''' <summary>
    ''' The assigned font is ignored: the setter uses a bold copy of the parent's font, and with no
    ''' parent it changes nothing. OnParentChanged and OnParentFontChanged apply the same rule, so
    ''' the font follows the container.
    ''' </summary>
    Public Overrides Property Font() As Font
        Get
            Return MyBase.Font
        End Get
        Set(ByVal Value As System.Drawing.Font)
            If Not Me.Parent Is Nothing Then
                MyBase.Font = New System.Drawing.Font(Me.Parent.Font, FontStyle.Bold)
            End If
        End Set
    End Property

    Protected Overrides Sub OnParentChanged(ByVal e As System.EventArgs)
        If Not Me.Parent Is Nothing Then
            MyBase.Font = New System.Drawing.Font(Me.Parent.Font, FontStyle.Bold)
        End If
        MyBase.OnParentChanged(e)
    End Sub

    Protected Overrides Sub OnParentBackColorChanged(ByVal e As System.EventArgs)
        MyBase.OnParentBackColorChanged(e)
    End Sub

    Protected Overrides Sub OnParentFontChanged(ByVal e As System.EventArgs)
        MyBase.Font = New System.Drawing.Font(Me.Parent.Font, FontStyle.Bold)
        MyBase.OnParentFontChanged(e)
    End Sub

    ''' <summary>
    ''' Whatever style was requested, the base style is reset to Flat before the event is passed on.
    ''' </summary>
    Protected Overrides Sub OnStyleChanged(ByVal e As System.EventArgs)
        MyBase.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        MyBase.OnStyleChanged(e)
    End Sub

    ''' <summary>
    ''' Always stores MiddleCenter; OnPaint centers the text through its own StringFormat in any
    ''' case.
    ''' </summary>
    Public Overrides Property TextAlign() As System.Drawing.ContentAlignment
        Get
            Return MyBase.TextAlign
        End Get
        Set(ByVal Value As System.Drawing.ContentAlignment)
            MyBase.TextAlign = ContentAlignment.MiddleCenter
        End Set
    End Property

    ''' <summary>
    ''' The base paints first. When custom colors are on and no hover drawing is under way, the
    ''' gradient then covers it, running from the first deselected color at the top to the second at
    ''' the bottom, followed by a solid border and the text centered with hotkey prefixes shown, so
    ''' "&amp;Save" draws with S underlined. Errors are logged and not rethrown, and Finally
    ''' disposes whichever brush or format was created.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim dtLinearGrad As System.Drawing.Drawing2D.LinearGradientBrush = Nothing
        Dim brush As System.Drawing.SolidBrush = Nothing
        Dim lobjStringFormat As System.Drawing.StringFormat = Nothing

        'Call MyBase.OnPaint(e) Just in case PaintEventArgs changes.
        MyBase.OnPaint(e)
        Try

            'Check if customize colors are on, only If sliding over them if we put this dtlineargrad 
            'outside of each other there's a bit of a flicker between
            If cmpButton.mblnShowBackCustomizedColor AndAlso Not mblnHovering Then
                'Create a new LinearGraduantBrush(dtlineargrad).  A dt= 2 different colors that slide/stretch into each other
                Dim rect As Rectangle = Me.ClientRectangle
                lobjStringFormat = New System.Drawing.StringFormat
                lobjStringFormat.Alignment = StringAlignment.Center
                lobjStringFormat.LineAlignment = StringAlignment.Center

                'Set the background color for the button
                e.Graphics.Clear(BackColor)
                'Turn anti-aliasing on
                e.Graphics.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias

                'Create a point at the top left of the button (Start Point)
                Dim pt1 As New System.Drawing.Point(0, 0)
                'Create a point at the button's bottom left (End Point)
                Dim pt2 As New System.Drawing.Point(0, rect.Height)
                brush = New System.Drawing.SolidBrush(mobjForeColor)
                dtLinearGrad = New System.Drawing.Drawing2D.LinearGradientBrush(pt1, pt2, mobjDeSelectedBackColorGrad1, mobjDeSelectedBackColorGrad2)
                e.Graphics.FillRectangle(dtLinearGrad, rect)
                lobjStringFormat.HotkeyPrefix = System.Drawing.Text.HotkeyPrefix.Show
                System.Windows.Forms.ControlPaint.DrawBorder(e.Graphics, rect, mobjDeselectedBorderColor, System.Windows.Forms.ButtonBorderStyle.Solid)
                e.Graphics.DrawString(Me.Text, Me.Font, brush, CType(rect, System.Drawing.RectangleF), lobjStringFormat)
                pt1 = New Point
                pt2 = New Point
                ' Disposed and set to Nothing here so Finally does not dispose it a second time.
                dtLinearGrad.Dispose()
                dtLinearGrad = Nothing
            End If
            ' The focus border is inset 3 pixels on each side: a 75 x 23 button gets a dashed
            ' rectangle at (3, 3) sized 69 x 17. It is drawn even when custom colors are off.
            If mblnFocus Then
                System.Windows.Forms.ControlPaint.DrawBorder(e.Graphics, New System.Drawing.Rectangle(3, 3, Me.Width - 6, Me.Height - 6), mobjSelectedBackColorGrad2, System.Windows.Forms.ButtonBorderStyle.Dashed)
            End If
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error in Button Painting." + ex.Message)
        Finally
            If brush IsNot Nothing Then
                brush.Dispose()
            End If
            If dtLinearGrad IsNot Nothing Then dtLinearGrad.Dispose()
            If lobjStringFormat IsNot Nothing Then lobjStringFormat.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Draws the hover look at once on a Graphics from CreateGraphics rather than through OnPaint,
    ''' so it lasts only until the next repaint brings back the normal gradient. "&amp;" characters
    ''' are removed because this DrawString has no hotkey prefix setting and would show them
    ''' literally. Nothing is drawn when custom colors are off.
    ''' </summary>
    Protected Overrides Sub OnMouseHover(ByVal e As System.EventArgs)
        Dim brush As New System.Drawing.SolidBrush(MyBase.ForeColor)
        Dim g As System.Drawing.Graphics = Nothing
        Try
            If cmpButton.mblnShowBackCustomizedColor Then
                'Create a new LinearGraduantBrush(dtlineargrad).  A dt= 2 different colors that slide/stretch into each other
                Dim rect As Rectangle = Me.ClientRectangle
                Dim lobjStringFormat As New System.Drawing.StringFormat
                lobjStringFormat.Alignment = StringAlignment.Center
                lobjStringFormat.LineAlignment = StringAlignment.Center

                mblnHovering = True

                'Set the background color for the button
                g = Me.CreateGraphics
                g.Clear(BackColor)
                'Turn anti-aliasing on
                g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias
                'Create a point at the top left of the button (Start Point)
                Dim pt1 As New System.Drawing.Point(0, 0)
                'Create a point at the button's bottom left (End Point)
                Dim pt2 As New System.Drawing.Point(0, rect.Height)
                Dim dtLinearGrad As New System.Drawing.Drawing2D.LinearGradientBrush(pt1, pt2, mobjSelectedBackColorGrad1, mobjSelectedBackColorGrad2)
                g.FillRectangle(dtLinearGrad, rect)
                System.Windows.Forms.ControlPaint.DrawBorder(g, rect, mobjOnMouseBorderColor, System.Windows.Forms.ButtonBorderStyle.Solid)
                g.DrawString(Me.Text.Replace("&", ""), Me.Font, brush, CType(rect, System.Drawing.RectangleF), lobjStringFormat)
                ' Both flags are reset before returning, so the next OnPaint draws the normal
                ' gradient and leaves out the focus border until focus is gained again.
                mblnHovering = False
                mblnFocus = False
                pt1 = New Point
                pt2 = New Point
                dtLinearGrad.Dispose()
                dtLinearGrad = Nothing
                lobjStringFormat.Dispose()
            End If
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error in OnMouseHover." + ex.Message)
        Finally
            brush.Dispose()
            If g IsNot Nothing Then g.Dispose()
        End Try
    End Sub

    Protected Overrides Sub OnGotFocus(ByVal e As System.EventArgs)
        ' Records the state for OnPaint; the border shows on the next repaint.
        mblnFocus = True
        MyBase.OnGotFocus(e)
    End Sub

    Protected Overrides Sub OnLostFocus(ByVal e As System.EventArgs)
        mblnFocus = False
        MyBase.OnLostFocus(e)
    End Sub

#End Region
    
End Class
