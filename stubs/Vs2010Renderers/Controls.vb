' Stand-in for the Vs2010Renderers library's strips: a Windows Forms ContextMenuStrip and StatusStrip
' that start with the Visual Studio 2010 renderer.
Namespace Vs2010Renderers.Controls

    Public Class Vs2010ContextMenu
        Inherits ContextMenuStrip

        Public Sub New()
            MyBase.New()
            Me.Renderer = New Renderers.Vs2010MenuStripRenderer()
        End Sub

        Public Sub New(container As System.ComponentModel.IContainer)
            MyBase.New(container)
            Me.Renderer = New Renderers.Vs2010MenuStripRenderer()
        End Sub
    End Class

    Public Class Vs2010StatusStrip
        Inherits StatusStrip

        Private mblnAutoParentBackColor As Boolean = True

        Public Sub New()
            MyBase.New()
            Me.Renderer = New Renderers.Vs2010ToolStripRenderer()
        End Sub

        ''' <summary>When True the strip takes its parent's back colour.</summary>
        Public Property AutoParentBackColor As Boolean
            Get
                Return mblnAutoParentBackColor
            End Get
            Set(value As Boolean)
                mblnAutoParentBackColor = value
                If value AndAlso Me.Parent IsNot Nothing Then Me.BackColor = Me.Parent.BackColor
            End Set
        End Property

        Protected Overrides Sub OnParentChanged(e As EventArgs)
            MyBase.OnParentChanged(e)
            If mblnAutoParentBackColor AndAlso Me.Parent IsNot Nothing Then Me.BackColor = Me.Parent.BackColor
        End Sub

        Protected Overrides Sub OnParentBackColorChanged(e As EventArgs)
            MyBase.OnParentBackColorChanged(e)
            If mblnAutoParentBackColor AndAlso Me.Parent IsNot Nothing Then Me.BackColor = Me.Parent.BackColor
        End Sub
    End Class

End Namespace
