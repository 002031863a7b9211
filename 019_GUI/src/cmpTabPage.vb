''' <summary>
''' A tab page that always takes its parent's back color and fore color and a bold copy of the
''' parent's font, and pads its tab text with trailing spaces. Text keeps the unpadded value in
''' MyText and writes the padded form to the base, choosing the padding from the flag
''' ShowCloseButton caches, so ShowCloseButton must be set before Text to take effect.
''' </summary>
Public Class cmpTabPage
    Inherits Vs2010TabControlLibrary.cmpTabPage

    Public Sub New(Container As System.ComponentModel.IContainer)
        Me.New()

        Container.Add(Me)
    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        Me.SetStyle(CType(0, ControlStyles), True)

        'Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Copy of the last ShowCloseButton assignment, read by the Text setter to pick the padding.
    ''' </summary>
    Private mblnShowCloseButton As Boolean = False
    Private mstrMyText As String = ""

    Public Property MyText() As String
        Get
            Return mstrMyText
        End Get
        Set(ByVal value As String)
            mstrMyText = value
        End Set
    End Property


    Public Overrides Property ShowCloseButton() As Boolean
        Get
            Return MyBase.ShowCloseButton
        End Get
        Set(ByVal value As Boolean)
            mblnShowCloseButton = value
            MyBase.ShowCloseButton = value
        End Set
    End Property

    Public Overrides Property BackColor() As System.Drawing.Color
        Get
            If Not Parent Is Nothing Then
                Return MyBase.Parent.BackColor
            Else
                Return MyBase.BackColor
            End If

        End Get
        Set(ByVal Value As System.Drawing.Color)
            ' Value is never stored: with a parent the parent's color is applied, without one
            ' nothing changes.
            If Not (Parent Is Nothing) Then
                MyBase.BackColor = MyBase.Parent.BackColor
            End If
            MyBase.OnParentBackColorChanged(EventArgs.Empty)
        End Set
    End Property

    Protected Overrides Sub OnParentChanged(ByVal e As System.EventArgs)
        If Not (Parent Is Nothing) Then
            MyBase.BackColor = Parent.BackColor
            MyBase.ForeColor = Parent.ForeColor
            MyBase.Font = New Font(Parent.Font, FontStyle.Bold)
        End If
        MyBase.OnParentChanged(e)
    End Sub

    Protected Overrides Sub OnParentBackColorChanged(ByVal e As System.EventArgs)
        MyBase.BackColor = Parent.BackColor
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

    Public Overrides Property Text() As String
        Get
            Return MyBase.Text
        End Get
        Set(ByVal Value As String)
            mstrMyText = Value
            ' With the close button, Value gets five trailing spaces and no trim, so Nothing
            ' becomes five spaces; without it, "Orders " becomes "Orders" plus three spaces and
            ' Nothing leaves the base text unchanged. Changing ShowCloseButton later does not redo
            ' the padding.
            If mblnShowCloseButton = True Then
                MyBase.Text = Value + "     "
            Else
                If Not Value Is Nothing Then
                    MyBase.Text = Value.Trim() + "   "
                End If

            End If

        End Set
    End Property

End Class
