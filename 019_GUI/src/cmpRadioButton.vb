''' <summary>
''' Radio button that copies its container's font, fore colour and back colour. Each is skipped when
''' its Skip flag is set, so set the flags before adding the control to a container.
''' </summary>
Public Class cmpRadioButton
    Inherits System.Windows.Forms.RadioButton

    '**
    '** This control simply adds the OnParentChanged,OnParentFontChanged event handler
    '** overrides.  If the SkipFontOverride property is set to False, the control will
    '** use the Font object of its parent.  Custom controls that are derived from
    '** this control will use the parent control's Font object during run-time control
    '** creation.  To set the Font object of the control, set the skip flag to True
    '** before setting the Font property.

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

    Private mblnSkipFontOverride As Boolean
    Private mblnSkipBackColorOverride As Boolean
    Private mblnSkipForeColorOverride As Boolean

    Public Overrides Property BackColor() As System.Drawing.Color
        Get
            Return MyBase.BackColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            ' With the flag clear, the argument is discarded. The parent's back colour is used, or
            ' nothing changes when there is no parent.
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
                ' This setter copies the parent's font with its style unchanged. OnParentChanged
                ' and OnParentFontChanged instead force Regular, so the resulting style depends on
                ' which path ran last.
                MyBase.Font = Parent.Font
            End If
        End Set
    End Property

    ''' <summary>
    ''' The setter discards every value written through a cmpRadioButton reference. Reading still
    ''' returns the base value.
    ''' </summary>
    Shadows Property FlatStyle() As FlatStyle
        Get
            Return MyBase.FlatStyle

        End Get
        Set(ByVal value As FlatStyle)

        End Set
    End Property

    Protected Overrides Sub OnParentChanged(ByVal e As System.EventArgs)
        If Not (Parent Is Nothing) Then
            If Not mblnSkipFontOverride Then
                MyBase.Font = RegularFontOf(Parent.Font)
            End If
            If Not mblnSkipForeColorOverride Then
                MyBase.ForeColor = Parent.ForeColor
            End If
            If Not mblnSkipBackColorOverride Then
                MyBase.BackColor = Parent.BackColor
            End If
        End If
        MyBase.OnParentChanged(e)
    End Sub

    Protected Overrides Sub OnParentBackColorChanged(ByVal e As System.EventArgs)
        If Not mblnSkipBackColorOverride Then
            ' This goes through the overridden BackColor setter, which with the flag clear reads
            ' Parent.BackColor again.
            BackColor = Parent.BackColor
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

    Protected Overrides Sub OnParentVisibleChanged(ByVal e As System.EventArgs)
        MyBase.OnParentVisibleChanged(e)
        ' The base handler runs first. The parent colour is copied only while the button is
        ' visible.
        If Not mblnSkipBackColorOverride AndAlso Visible Then
            MyBase.BackColor = Parent.BackColor
        End If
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
End Class
