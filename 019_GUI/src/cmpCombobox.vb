Imports System.ComponentModel
Public Class cmpCombobox

    ''' <summary>
    ''' The designer calls this overload; adding the control to the container makes the container
    ''' dispose it along with itself.
    ''' </summary>
    Public Sub New(ByVal Container As IContainer)
        MyClass.New()
        Container.Add(Me)
    End Sub

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Border and gradient colors for the normal look drawn in WndProc; the two hover colors are
    ''' used only by OnMouseHover.
    ''' </summary>
    Dim DropDownBoarderColor As Color = Color.FromArgb(185, 201, 218)
    Dim DropDownBGColor1 As Color = Color.FromArgb(223, 233, 245)
    Dim DropDownBGColor As Color = Color.White
    Dim DropDownHoverColor As Color = Color.FromArgb(225, 236, 181)
    Dim DropDownHoverBoarderColor As Color = Color.FromArgb(229, 195, 101)
    ''' <summary>
    ''' Paint and hover each replace this brush with a new one and dispose it after filling the
    ''' arrow, so its value does not carry over between draws.
    ''' </summary>
    Dim ArrowBrush As Brush = New SolidBrush(Color.Black)
    Dim DropButtonBrush As Brush = New SolidBrush(Color.FromArgb(241, 243, 248))


    Protected Overrides Sub WndProc(ByRef m As Message)

        ' The base handler runs first so the native combo box paints itself, and the border,
        ' button strip and arrow below are then drawn on top of it.
        MyBase.WndProc(m)

        Select Case m.Msg
            ' &HF is the Windows paint message, so this custom look is redrawn every time the
            ' control repaints.
            Case &HF
                Dim g As Graphics
                Dim myPen As Pen
                Dim LineP1 As Point
                Dim LineP2 As Point
                Dim GradBrush As Drawing2D.LinearGradientBrush
                Dim gRectBT As Rectangle
                'drawing the control using CreateGraphics
                g = Me.CreateGraphics
                myPen = New Pen(DropDownBoarderColor, 1)
                LineP1 = New Point(0, 0)
                LineP2 = New Point(0, ClientRectangle.Height)
                g.DrawRectangle(myPen, 0, 0, Me.Width - 1, Me.Height - 1)
                ' Example with Width 120 and Height 21: the strip is filled at x 103, width 15,
                ' and gRectBT is (103, 4, 15, 15), so its outline is drawn at (103, 0, 17, 20),
                ' reaching the right edge and Height - 1.
                gRectBT = New Rectangle(Me.Width - 17, 4, 15, Me.Height - 6)
                GradBrush = New Drawing2D.LinearGradientBrush(LineP1, LineP2, DropDownBGColor, DropDownBGColor1)
                Using GradBrush
                    g.FillRectangle(GradBrush, Me.Width - 17, 0, 15, Me.Height)
                End Using
                g.DrawRectangle(myPen, gRectBT.X, gRectBT.Y - 4, gRectBT.Width + 2, gRectBT.Height + 5)
                Dim myArrow As New Drawing2D.GraphicsPath
                ' The arrow is a downward triangle; with Width 120 and Height 21 its points are
                ' (106, 9.5), (114, 9.5) and (110, 12.5), because / yields a Double here.
                Dim arrow1 As New PointF(Me.Width - 14, (Me.Height - 2) / 2)
                Dim arrow2 As New PointF(Me.Width - 6, (Me.Height - 2) / 2)
                Dim arrow3 As New PointF(Me.Width - 10, (Me.Height + 4) / 2)
                myArrow.AddLine(arrow1, arrow2)
                myArrow.AddLine(arrow2, arrow3)
                g.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
                ' A gray arrow shows that the list is open, and a black one that it is closed.
                If Me.DroppedDown Then
                    ArrowBrush = New SolidBrush(Color.DarkGray)
                Else
                    ArrowBrush = New SolidBrush(Color.Black)
                End If
                g.FillPath(ArrowBrush, myArrow)
                'clean up
                gRectBT = Nothing
                arrow1 = Nothing
                arrow2 = Nothing
                arrow3 = Nothing
                ArrowBrush.Dispose()
                ArrowBrush = Nothing
                myArrow.Dispose()
                myArrow = Nothing
                g.Dispose()
                g = Nothing
                myPen.Dispose()
                myPen = Nothing
        End Select
    End Sub

    ''' <summary>
    ''' Starts at -1, meaning no index has yet been committed by the user or set through
    ''' SelectedIndex.
    ''' </summary>
    Private _windows7CorrectedSelectedIndex As Integer = -1
    ''' <summary>
    ''' When not allowing scroll when over a dropdown box, the SelectedIndex can revert back to the original value after a user changes
    ''' the index and clicks away from the cmbx's parent container.  So, when the user picks a new index, or changes the selectedvalue,
    ''' make sure we set this value as the "correct" value, then it will be able to correct itself after losing focus.
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>

    Protected Overrides Sub OnSelectionChangeCommitted(e As System.EventArgs)
        ' Only a user's pick raises this event, so a commit records the index that
        ' OnDropDownClosed will restore.
        _windows7CorrectedSelectedIndex = SelectedIndex
        MyBase.OnSelectionChangeCommitted(e)
    End Sub

    Public Overrides Property SelectedIndex As Integer
        Get
            Return MyBase.SelectedIndex
        End Get
        Set(value As Integer)
            ' Code that sets the index directly also updates the stored value, so a later dropdown
            ' close keeps it instead of reverting it.
            _windows7CorrectedSelectedIndex = value
            MyBase.SelectedIndex = value
        End Set
    End Property

    Protected Overrides Sub OnSelectedIndexChanged(e As System.EventArgs)
        ' Programmatic changes update the stored index through the SelectedIndex setter, so a
        ' change made by the native control on its own does not replace the stored value.
        MyBase.OnSelectedIndexChanged(e)
    End Sub


    ''' <summary>
    ''' After the list closes, the selection is forced back to the last committed or set index.
    ''' While the stored value is still -1, the count check passes for any list, so a differing
    ''' selection is set back to -1. The assignment goes through the overridden setter, which stores
    ''' the same value again.
    ''' </summary>
    Protected Overrides Sub OnDropDownClosed(e As EventArgs)
        MyBase.OnDropDownClosed(e)
        Try
            If Items.Count > _windows7CorrectedSelectedIndex Then
                If SelectedIndex <> _windows7CorrectedSelectedIndex Then
                    SelectedIndex = _windows7CorrectedSelectedIndex
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Draws the same geometry as the paint handler, but with the hover border and a white-to-hover
    ''' gradient. It draws once on hover, and the next paint message restores the normal colors.
    ''' </summary>
    Protected Overrides Sub OnMouseHover(ByVal e As System.EventArgs)
        Dim LineP1 As New Point(0, 0)
        Dim LineP2 As New Point(0, ClientRectangle.Height)
        Dim g As Graphics = Me.CreateGraphics
        'drawing the control using CreateGraphics
        Dim myPen As New Pen(DropDownHoverBoarderColor, 1)
        g.DrawRectangle(myPen, 0, 0, Me.Width - 1, Me.Height - 1)
        Dim gRect As New Rectangle(Me.Width - 17, 4, 15, Me.Height - 6)
        Using GradBrush As New Drawing2D.LinearGradientBrush(LineP1, LineP2, Color.White, DropDownHoverColor)
            g.FillRectangle(GradBrush, Me.Width - 17, 0, 15, Me.Height)
        End Using
        g.DrawRectangle(myPen, gRect.X, gRect.Y - 4, gRect.Width + 2, gRect.Height + 5)
        Dim myArrow As New Drawing2D.GraphicsPath
        Dim arrow1 As New PointF(Me.Width - 14, (Me.Height - 2) / 2)
        Dim arrow2 As New PointF(Me.Width - 6, (Me.Height - 2) / 2)
        Dim arrow3 As New PointF(Me.Width - 10, (Me.Height + 4) / 2)
        myArrow.AddLine(arrow1, arrow2)
        myArrow.AddLine(arrow2, arrow3)
        g.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
        If Me.DroppedDown Then
            ArrowBrush = New SolidBrush(Color.DarkGray)
        Else
            ArrowBrush = New SolidBrush(Color.Black)
        End If
        g.FillPath(ArrowBrush, myArrow)
        'clean up
        gRect = Nothing
        arrow1 = Nothing
        arrow2 = Nothing
        arrow3 = Nothing
        ArrowBrush.Dispose()
        ArrowBrush = Nothing
        myArrow.Dispose()
        myArrow = Nothing
        g.Dispose()
        g = Nothing
        myPen.Dispose()
        myPen = Nothing
    End Sub


    ''' <summary>
    ''' On attaching to a parent, the control takes the parent's text color and font, while the
    ''' background is always white.
    ''' </summary>
    Protected Overrides Sub OnParentChanged(ByVal e As System.EventArgs)
        If Not Me.Parent Is Nothing Then
            ForeColor = Parent.ForeColor
            BackColor = System.Drawing.Color.White
            Dim MyColor As System.Drawing.Color = ForeColor
            ' The colors are compared by ARGB value, so a parent whose ForeColor is white, named
            ' or not, still gets black text instead of invisible text.
            If MyColor.ToArgb = BackColor.ToArgb Then
                ForeColor = System.Drawing.Color.Black
            End If
            ' This Font constructor keeps the parent's family and size but forces the regular
            ' style.
            Font = New System.Drawing.Font(Parent.Font, System.Drawing.FontStyle.Regular)
        End If
        MyBase.OnParentChanged(e)
    End Sub

    Protected Overrides Sub OnParentFontChanged(ByVal e As System.EventArgs)
        If Not Me.Parent Is Nothing Then
            Font = New System.Drawing.Font(Parent.Font, System.Drawing.FontStyle.Regular)
        End If
        MyBase.OnParentFontChanged(e)
    End Sub


    ''' <summary>
    ''' Parent background changes are not inherited; the box stays white.
    ''' </summary>
    Protected Overrides Sub OnParentBackColorChanged(ByVal e As System.EventArgs)
        If Not Me.Parent Is Nothing Then
            BackColor = System.Drawing.Color.White
        End If
        MyBase.OnParentBackColorChanged(e)
    End Sub

    ''' <summary>
    ''' When set, OnKeyPress blocks all typed characters.
    ''' </summary>
    Private _IS_ReadOnly As Boolean
    Property IS_ReadOnly() As Boolean
        Get
            Return _IS_ReadOnly
        End Get
        Set(ByVal Value As Boolean)
            _IS_ReadOnly = Value
        End Set
    End Property


    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If IS_ReadOnly = False Then
            'Compare Original text value with the Seleted Item-value
            If e.KeyChar = "|" OrElse e.KeyChar = "~" Then
                e.Handled = True
            End If
        Else
            e.Handled = True
        End If
        ' The base handler still runs, so KeyPress listeners see the event with Handled already
        ' set.
        MyBase.OnKeyPress(e)
    End Sub

    ''' <summary>
    ''' An enabled control gets a light blue-gray background with the same ARGB value as
    ''' DropButtonBrush, and a disabled one gets light gray. The parent handlers set the background
    ''' back to white when they run.
    ''' </summary>
    Protected Overrides Sub OnEnabledChanged(e As System.EventArgs)
        If Enabled Then
            BackColor = System.Drawing.Color.FromArgb(241, 243, 248)
        Else
            BackColor = Drawing.Color.LightGray
        End If
        MyBase.OnEnabledChanged(e)
    End Sub


End Class
