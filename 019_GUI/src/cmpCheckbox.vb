''' <summary>
''' Check box that takes its back color, fore color and font from its parent rather than keeping its
''' own, unless the matching Skip flag is set. OnParentChanged copies all three when the box is
''' placed in a container. The OnParent...Changed overrides copy again whenever the parent changes
''' one of them, and the BackColor and Font setters replace an assigned value with the parent's. The
''' font always comes from RegularFontOf applied to the parent's font. Skip flags are best set
''' before the box gets a parent, since a later change only stops future copying and does not
''' restore a value already copied.
''' </summary>
Public Class cmpCheckbox
    Public Sub New(ByVal Container As System.ComponentModel.IContainer)
        Me.New()
        '
        ' Required for Windows.Forms Class Composition Designer support
        '
        Container.Add(Me)
    End Sub

    Public Sub New()

        MyBase.New()

        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Without SkipBackColorOverride the assigned color is ignored and the parent's back color is
    ''' used instead; with no parent the color stays as it was. Example: setting Red on a box inside
    ''' a gray panel leaves it gray.
    ''' </summary>
    Public Overrides Property BackColor() As Color
        Get
            Return MyBase.BackColor
        End Get
        Set(ByVal Value As Color)
            If mblnSkipBackColorOverride Then
                MyBase.BackColor = Value
            Else
                If Not Me.Parent Is Nothing Then
                    MyBase.BackColor = Me.Parent.BackColor
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same rule for fonts: unless SkipFontOverride is set, the assigned font is replaced by
    ''' RegularFontOf of the parent's font, and nothing changes while there is no parent.
    ''' </summary>
    Public Overrides Property Font() As Font
        Get
            Return MyBase.Font
        End Get
        Set(ByVal Value As Font)
            If mblnSkipFontOverride Then
                MyBase.Font = Value
            Else
                If Not Me.Parent Is Nothing Then
                    MyBase.Font = RegularFontOf(Me.Parent.Font)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Shadows the base FlatStyle with an empty setter, so an assignment made through this type has
    ''' no effect; the getter returns the base value.
    ''' </summary>
    Public Property FlatStyle() As FlatStyle
        Get
            Return MyBase.FlatStyle
        End Get
        Set(ByVal Value As FlatStyle)
        End Set
    End Property

    Protected Overrides Sub OnParentChanged(ByVal e As System.EventArgs)
        If Not Me.Parent Is Nothing Then
            If Not mblnSkipFontOverride Then
                MyBase.Font = RegularFontOf(Me.Parent.Font)
            End If
            If Not mblnSkipForeColorOverride Then
                MyBase.ForeColor = Me.Parent.ForeColor
            End If
            If Not mblnSkipBackColorOverride Then
                MyBase.BackColor = Me.Parent.BackColor
            End If
        End If
        MyBase.OnParentChanged(e)
    End Sub

    Protected Overrides Sub OnParentBackColorChanged(ByVal e As System.EventArgs)
        If Not mblnSkipBackColorOverride Then
            MyBase.BackColor = Me.Parent.BackColor
        End If
        MyBase.OnParentBackColorChanged(e)
    End Sub

    Protected Overrides Sub OnParentForeColorChanged(ByVal e As System.EventArgs)
        If Not mblnSkipForeColorOverride Then
            MyBase.ForeColor = Me.Parent.ForeColor
        End If
        MyBase.OnParentForeColorChanged(e)
    End Sub

    Protected Overrides Sub OnParentFontChanged(ByVal e As System.EventArgs)
        If Not mblnSkipFontOverride Then
            MyBase.Font = RegularFontOf(Me.Parent.Font)
        End If
        MyBase.OnParentFontChanged(e)
    End Sub

    ''' <summary>
    ''' Runs the base first, then copies the parent's back color again, but only while this box is
    ''' visible.
    ''' </summary>
    Protected Overrides Sub OnParentVisibleChanged(ByVal e As System.EventArgs)
        MyBase.OnParentVisibleChanged(e)
        If Not mblnSkipBackColorOverride Then
            If Me.Visible Then MyBase.BackColor = Me.Parent.BackColor
        End If
    End Sub

#Region " Properties "
    ''' <summary>
    ''' When True, the Font setter keeps the assigned font and the parent's font is no longer
    ''' copied.
    ''' </summary>
    Private mblnSkipFontOverride As Boolean

    Public Property SkipFontOverride() As Boolean
        Get
            Return mblnSkipFontOverride
        End Get
        Set(ByVal Value As Boolean)
            mblnSkipFontOverride = Value
        End Set
    End Property

    Private mblnSkipBackColorOverride As Boolean

    Public Property SkipBackColorOverride() As Boolean
        Get
            Return mblnSkipBackColorOverride
        End Get
        Set(ByVal Value As Boolean)
            mblnSkipBackColorOverride = Value
        End Set
    End Property

    Private mblnSkipForeColorOverride As Boolean

    Public Property SkipForeColorOverride() As Boolean
        Get
            Return mblnSkipForeColorOverride
        End Get
        Set(ByVal Value As Boolean)
            mblnSkipForeColorOverride = Value
        End Set
    End Property

#End Region

End Class
