''' <summary>
''' A panel whose back color and fore color follow its parent unless the matching Skip flag is set,
''' and whose font is always a bold copy of the parent's font. OnParentChanged seeds all three when
''' the panel is placed; the OnParent*Changed overrides keep them current afterwards.
''' </summary>
Public Class cmpPanel
    Inherits Panel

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

    Private mblnSkipBackColorOverride As Boolean = False
    Public Overrides Property BackColor() As System.Drawing.Color
        Get
            Return MyBase.BackColor
        End Get
        Set(ByVal Value As System.Drawing.Color)


            ' When the flag is False and a parent exists, Value is replaced by the parent's color;
            ' without a parent the assignment is dropped. The base OnParentBackColorChanged is
            ' then called directly, bypassing this class's override.
            If mblnSkipBackColorOverride Then
                MyBase.BackColor = Value
            ElseIf Not (Parent Is Nothing) Then
                MyBase.BackColor = Parent.BackColor
            End If

            MyBase.OnParentBackColorChanged(EventArgs.Empty)
        End Set
    End Property
    Private mblnSkipForeColorOverride As Boolean = False
    Public Property SkipBackColorOverride() As Boolean
        Get
            Return mblnSkipBackColorOverride
        End Get
        Set(ByVal Value As Boolean)
            mblnSkipBackColorOverride = Value
        End Set
    End Property

    Public Overrides Property ForeColor() As Color
        Get
            Return MyBase.ForeColor
        End Get
        Set(ByVal value As Color)
            ' SkipForeColorOverride is read only here; OnParentChanged and
            ' OnParentForeColorChanged copy the parent's ForeColor regardless of it.
            If mblnSkipForeColorOverride Then
                MyBase.ForeColor = value
            ElseIf Not (Parent Is Nothing) Then
                MyBase.ForeColor = Parent.ForeColor
            End If

            MyBase.OnParentForeColorChanged(EventArgs.Empty)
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

    Protected Overrides Sub OnParentChanged(ByVal e As System.EventArgs)
        If Not (Parent Is Nothing) Then
            If Not mblnSkipBackColorOverride Then
                MyBase.BackColor = Parent.BackColor
            End If
            MyBase.ForeColor = Parent.ForeColor
            ' A new Font is built from the parent's font with Bold as its only style, so a parent
            ' font of 9pt Italic gives 9pt Bold here; OnParentFontChanged repeats this on each
            ' parent font change.
            MyBase.Font = New Font(Parent.Font, FontStyle.Bold)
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
        MyBase.ForeColor = Parent.ForeColor
        MyBase.OnParentForeColorChanged(e)
    End Sub

    Protected Overrides Sub OnParentFontChanged(ByVal e As System.EventArgs)
        MyBase.Font = New Font(Parent.Font, FontStyle.Bold)
        MyBase.OnParentFontChanged(e)
    End Sub

    Protected Overrides Sub OnParentVisibleChanged(ByVal e As System.EventArgs)
        MyBase.OnParentVisibleChanged(e)
        ' Runs after the base so Visible is current; the back color is refreshed only once the
        ' panel is showing.
        If Not mblnSkipBackColorOverride AndAlso Visible Then
            MyBase.BackColor = Parent.BackColor
        End If

    End Sub
End Class
