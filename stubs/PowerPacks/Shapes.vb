' Stand-in for the shapes of Microsoft.VisualBasic.PowerPacks: a ShapeContainer control that paints the
' shapes it holds, and an OvalShape filled solid or with a two-colour gradient.
Imports System.Collections.Generic
Imports System.Drawing.Drawing2D

Namespace Microsoft.VisualBasic.PowerPacks

    ''' <summary>How a shape's inside is filled.</summary>
    Public Enum FillStyle
        ''' <summary>
        ''' Only these two fill styles exist here; the PowerPacks FillStyle also offers hatch
        ''' patterns.
        ''' </summary>
        Transparent = 0
        Solid = 1
    End Enum

    ''' <summary>Direction of the gradient from FillColor to FillGradientColor.</summary>
    Public Enum FillGradientStyle
        None = 0
        Horizontal = 1
        Vertical = 2
        ForwardDiagonal = 3
        BackwardDiagonal = 4
    End Enum

    ''' <summary>A shape drawn by the ShapeContainer it is added to.</summary>
    Public MustInherit Class Shape
        Private mobjLocation As Point
        Private mobjSize As Size = New Size(75, 23)
        Private mobjBorderColor As Color = SystemColors.WindowText

        Public Property Name As String = ""

        ''' <summary>
        ''' Setting Parent here only records the container, which draws a shape only once it is in
        ''' its Shapes; in PowerPacks, setting Parent adds the shape to that container.
        ''' </summary>
        Public Property Parent As ShapeContainer

        Public Property Location As Point
            Get
                Return mobjLocation
            End Get
            Set(ByVal value As Point)
                mobjLocation = value
                Invalidate()
            End Set
        End Property

        Public Property Size As Size
            Get
                Return mobjSize
            End Get
            Set(ByVal value As Size)
                mobjSize = value
                Invalidate()
            End Set
        End Property

        Public Property BorderColor As Color
            Get
                Return mobjBorderColor
            End Get
            Set(ByVal value As Color)
                mobjBorderColor = value
                Invalidate()
            End Set
        End Property

        Public ReadOnly Property Bounds As Rectangle
            Get
                Return New Rectangle(mobjLocation, mobjSize)
            End Get
        End Property

        Public Sub Invalidate()
            If Parent IsNot Nothing Then Parent.Invalidate()
        End Sub

        ''' <summary>
        ''' Shapes here raise no mouse events and have no Visible property, both of which PowerPacks
        ''' shapes have.
        ''' </summary>
        Protected Friend MustOverride Sub Draw(ByVal g As Graphics)
    End Class

    ''' <summary>An ellipse inside the shape's bounds.</summary>
    Public Class OvalShape
        Inherits Shape

        Private mobjFillColor As Color = Color.Transparent
        Private mobjFillGradientColor As Color = Color.Transparent
        Private menmFillGradientStyle As FillGradientStyle = FillGradientStyle.None
        Private menmFillStyle As FillStyle = FillStyle.Transparent

        Public Property FillColor As Color
            Get
                Return mobjFillColor
            End Get
            Set(ByVal value As Color)
                mobjFillColor = value
                Invalidate()
            End Set
        End Property

        Public Property FillGradientColor As Color
            Get
                Return mobjFillGradientColor
            End Get
            Set(ByVal value As Color)
                mobjFillGradientColor = value
                Invalidate()
            End Set
        End Property

        Public Property FillGradientStyle As FillGradientStyle
            Get
                Return menmFillGradientStyle
            End Get
            Set(ByVal value As FillGradientStyle)
                menmFillGradientStyle = value
                Invalidate()
            End Set
        End Property

        Public Property FillStyle As FillStyle
            Get
                Return menmFillStyle
            End Get
            Set(ByVal value As FillStyle)
                menmFillStyle = value
                Invalidate()
            End Set
        End Property

        Protected Friend Overrides Sub Draw(ByVal g As Graphics)
            Dim objRect As Rectangle = Bounds
            If objRect.Width <= 1 OrElse objRect.Height <= 1 Then Return
            g.SmoothingMode = SmoothingMode.AntiAlias
            If menmFillStyle = FillStyle.Solid Then
                If menmFillGradientStyle = FillGradientStyle.None Then
                    Using objBrush As New SolidBrush(mobjFillColor)
                        g.FillEllipse(objBrush, objRect)
                    End Using
                Else
                    Dim enmMode As LinearGradientMode
                    Select Case menmFillGradientStyle
                        Case FillGradientStyle.Vertical : enmMode = LinearGradientMode.Vertical
                        Case FillGradientStyle.ForwardDiagonal : enmMode = LinearGradientMode.ForwardDiagonal
                        Case FillGradientStyle.BackwardDiagonal : enmMode = LinearGradientMode.BackwardDiagonal
                        Case Else : enmMode = LinearGradientMode.Horizontal
                    End Select
                    Using objBrush As New LinearGradientBrush(objRect, mobjFillColor, mobjFillGradientColor, enmMode)
                        g.FillEllipse(objBrush, objRect)
                    End Using
                End If
            End If
            Using objPen As New Pen(BorderColor)
                ' The border is always a one-pixel solid line, as this stub has no BorderWidth or
                ' BorderStyle, which PowerPacks shapes have.
                g.DrawEllipse(objPen, objRect.X, objRect.Y, objRect.Width - 1, objRect.Height - 1)
            End Using
        End Sub
    End Class

    ''' <summary>The shapes of one container, drawn in the order they were added.</summary>
    Public Class ShapeCollection
        Inherits System.Collections.ObjectModel.Collection(Of Shape)

        Private ReadOnly mobjOwner As ShapeContainer

        Friend Sub New(ByVal owner As ShapeContainer)
            mobjOwner = owner
        End Sub

        Public Sub AddRange(ByVal shapes() As Shape)
            For Each objShape As Shape In shapes
                Add(objShape)
            Next
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As Shape)
            MyBase.InsertItem(index, item)
            item.Parent = mobjOwner
            mobjOwner.Invalidate()
        End Sub

        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            Me(index).Parent = Nothing
            MyBase.RemoveItem(index)
            mobjOwner.Invalidate()
        End Sub
    End Class

    ''' <summary>A see-through control that paints the shapes placed on it.</summary>
    Public Class ShapeContainer
        Inherits UserControl

        Private ReadOnly mobjShapes As ShapeCollection

        Public Sub New()
            mobjShapes = New ShapeCollection(Me)
            SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.OptimizedDoubleBuffer Or _
                     ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint, True)
            BackColor = Color.Transparent
        End Sub

        Public ReadOnly Property Shapes As ShapeCollection
            Get
                Return mobjShapes
            End Get
        End Property

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            For Each objShape As Shape In mobjShapes
                objShape.Draw(e.Graphics)
            Next
        End Sub
    End Class

End Namespace
