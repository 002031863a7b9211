''' <summary>
''' A label that takes its font, fore color and back color from its parent unless the matching Skip
''' flag is set. The property setters, OnParentChanged and the OnParent*Changed overrides each copy
''' the parent's value into the base property, so a value given by the designer or by code only
''' sticks once the flag is raised. When the label is disabled, OnPaint draws the text in white
''' itself instead of using the base drawing.
''' </summary>
Public Class cmpLabel
    Inherits System.Windows.Forms.Label

    Public Sub New(Container As System.ComponentModel.IContainer)
        Me.New()

        Container.Add(Me)
    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
    End Sub

    '**
    '** The default control factory makes controls added during run-time
    '** have the same properties set within the parent control.  Since this
    '** does not agree with our parent-child postioning (i.e. child controls
    '** always use parent attributes), we need to override one or more
    '** properties of the run-time control.  This is done in the OnParentChanged
    '** event.
    Private mblnSkipFontOverride As Boolean
    ''' <summary>
    ''' While False, any BackColor assigned is replaced by the parent's; set it to True before
    ''' assigning BackColor to keep an explicit color.
    ''' </summary>
    Private mblnSkipBackColorOverride As Boolean
    Private mblnSkipForeColorOverride As Boolean

    Public Overrides Property BackColor() As System.Drawing.Color
        Get
            Return MyBase.BackColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            ' With the flag False and a parent present, Value is ignored: a label placed in a blue
            ' panel stays blue when red is assigned. With no parent yet, nothing is stored.
            If mblnSkipBackColorOverride Then
                MyBase.BackColor = Value
            ElseIf Not (Parent Is Nothing) Then
                MyBase.BackColor = Parent.BackColor
            End If
        End Set
    End Property

    Public Overrides Property Font() As System.Drawing.Font
        Get
            Return MyBase.Font
        End Get
        Set(ByVal Value As System.Drawing.Font)
            If mblnSkipFontOverride Then
                MyBase.Font = Value
            ElseIf Not (Parent Is Nothing) Then
                ' Value is discarded; the font comes from RegularFontOf applied to the parent's
                ' font, the same rule OnParentChanged and OnParentFontChanged use.
                MyBase.Font = RegularFontOf(Parent.Font)
            End If
        End Set
    End Property

    ''' <summary>
    ''' BackColor is not copied here; it follows the parent only through the BackColor setter,
    ''' OnParentBackColorChanged and OnParentVisibleChanged.
    ''' </summary>
    Protected Overrides Sub OnParentChanged(ByVal e As System.EventArgs)
        If Not (Parent Is Nothing) Then
            If Not mblnSkipFontOverride Then
                MyBase.Font = RegularFontOf(Parent.Font)
            End If
            If Not mblnSkipForeColorOverride Then
                MyBase.ForeColor = Parent.ForeColor
            End If
        End If
        MyBase.OnParentChanged(e)
    End Sub

    Protected Overrides Sub OnParentBackColorChanged(ByVal e As System.EventArgs)
        If Not mblnSkipBackColorOverride Then
            MyBase.BackColor = Parent.BackColor
        End If
        MyBase.OnParentBackColorChanged(e)
    End Sub

    Protected Overrides Sub OnParentForeColorChanged(ByVal e As System.EventArgs)
        If Not mblnSkipForeColorOverride Then
            MyBase.ForeColor = Parent.ForeColor
        End If
        MyBase.OnParentForeColorChanged(e)
    End Sub

    Protected Overrides Sub OnParentFontChanged(ByVal e As System.EventArgs)
        If Not mblnSkipFontOverride Then
            MyBase.Font = RegularFontOf(Parent.Font)
        End If
        MyBase.OnParentFontChanged(e)
    End Sub

    Public Property SkipFontOverride() As Boolean
        Get
            Return mblnSkipFontOverride
        End Get
        Set(ByVal Value As Boolean)
            mblnSkipFontOverride = Value
        End Set
    End Property


    Public Property SkipBackColorOverride() As Boolean
        Get
            Return mblnSkipBackColorOverride
        End Get
        Set(ByVal Value As Boolean)
            mblnSkipBackColorOverride = Value
        End Set
    End Property

    Public Property SkipForeColorOverride() As Boolean
        Get
            Return mblnSkipForeColorOverride
        End Get
        Set(ByVal Value As Boolean)
            mblnSkipForeColorOverride = Value
        End Set
    End Property

    Protected Overrides Sub OnParentVisibleChanged(ByVal e As System.EventArgs)
        MyBase.OnParentVisibleChanged(e)
        ' The base handler runs first so Visible reflects the parent's new state; the color is
        ' refreshed only once the label is visible.
        If Not mblnSkipBackColorOverride AndAlso Visible Then
            MyBase.BackColor = Parent.BackColor
        End If
    End Sub

    Protected Overrides Sub OnPaint(e As System.Windows.Forms.PaintEventArgs)
        If Enabled Then
            MyBase.OnPaint(e)
        Else
            ' The layout box is 5 pixels wider than the client area, so a 100-pixel-wide label
            ' gets a 105-pixel box and the text wraps later than the client width.
            Using objBrush = New SolidBrush(Color.White)
                e.Graphics.DrawString(Text, MyBase.Font, objBrush, New Rectangle(ClientRectangle.X, ClientRectangle.Y, ClientRectangle.Width + 5, ClientRectangle.Height))
            End Using
        End If
    End Sub

End Class
