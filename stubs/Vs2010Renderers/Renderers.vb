' Stand-in for the Vs2010Renderers library's renderers. The drawing is done by a Windows Forms
' ToolStripProfessionalRenderer built from the ColorTable and RoundedEdges the caller sets; these
' classes hand each paint step on to it.
Namespace Vs2010Renderers.Renderers

    Public Class Vs2010ToolStripRenderer
        Inherits ToolStripRenderer

        Private mobjColorTable As ProfessionalColorTable = New ColorTables.Vs2010DefaultToolStripColorTable()
        Private mblnRoundedEdges As Boolean = True
        Private mobjInner As ToolStripProfessionalRenderer

        Public Property ColorTable As ProfessionalColorTable
            Get
                Return mobjColorTable
            End Get
            Set(value As ProfessionalColorTable)
                mobjColorTable = value
                mobjInner = Nothing
            End Set
        End Property

        Public Property RoundedEdges As Boolean
            Get
                Return mblnRoundedEdges
            End Get
            Set(value As Boolean)
                mblnRoundedEdges = value
                mobjInner = Nothing
            End Set
        End Property

        ''' <summary>The Windows Forms renderer that paints with the current colour table.</summary>
        Protected ReadOnly Property Inner As ToolStripProfessionalRenderer
            Get
                If mobjInner Is Nothing Then
                    If mobjColorTable Is Nothing Then
                        mobjInner = New ToolStripProfessionalRenderer()
                    Else
                        mobjInner = New ToolStripProfessionalRenderer(mobjColorTable)
                    End If
                    mobjInner.RoundedEdges = mblnRoundedEdges
                End If
                Return mobjInner
            End Get
        End Property

        Protected Overrides Sub OnRenderToolStripBackground(e As ToolStripRenderEventArgs)
            Inner.DrawToolStripBackground(e)
        End Sub
        Protected Overrides Sub OnRenderToolStripBorder(e As ToolStripRenderEventArgs)
            Inner.DrawToolStripBorder(e)
        End Sub
        Protected Overrides Sub OnRenderMenuItemBackground(e As ToolStripItemRenderEventArgs)
            Inner.DrawMenuItemBackground(e)
        End Sub
        Protected Overrides Sub OnRenderButtonBackground(e As ToolStripItemRenderEventArgs)
            Inner.DrawButtonBackground(e)
        End Sub
        Protected Overrides Sub OnRenderDropDownButtonBackground(e As ToolStripItemRenderEventArgs)
            Inner.DrawDropDownButtonBackground(e)
        End Sub
        Protected Overrides Sub OnRenderItemText(e As ToolStripItemTextRenderEventArgs)
            Inner.DrawItemText(e)
        End Sub
        Protected Overrides Sub OnRenderItemImage(e As ToolStripItemImageRenderEventArgs)
            Inner.DrawItemImage(e)
        End Sub
        Protected Overrides Sub OnRenderItemCheck(e As ToolStripItemImageRenderEventArgs)
            Inner.DrawItemCheck(e)
        End Sub
        Protected Overrides Sub OnRenderArrow(e As ToolStripArrowRenderEventArgs)
            Inner.DrawArrow(e)
        End Sub
        Protected Overrides Sub OnRenderImageMargin(e As ToolStripRenderEventArgs)
            Inner.DrawImageMargin(e)
        End Sub
        Protected Overrides Sub OnRenderSeparator(e As ToolStripSeparatorRenderEventArgs)
            Inner.DrawSeparator(e)
        End Sub
        Protected Overrides Sub OnRenderStatusStripSizingGrip(e As ToolStripRenderEventArgs)
            Inner.DrawStatusStripSizingGrip(e)
        End Sub
        Protected Overrides Sub OnRenderLabelBackground(e As ToolStripItemRenderEventArgs)
            Inner.DrawLabelBackground(e)
        End Sub
        Protected Overrides Sub OnRenderSplitButtonBackground(e As ToolStripItemRenderEventArgs)
            Inner.DrawSplitButton(e)
        End Sub
    End Class

    ''' <summary>The same renderer, starting from the menu strip colour table.</summary>
    Public Class Vs2010MenuStripRenderer
        Inherits Vs2010ToolStripRenderer

        Public Sub New()
            MyBase.New()
            Me.ColorTable = New ColorTables.Vs2010DefaultMenuStripColorTable()
        End Sub
    End Class

End Namespace
