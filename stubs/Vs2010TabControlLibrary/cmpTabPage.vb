' Stand-in for Vs2010TabControlLibrary.cmpTabPage: a Windows Forms TabPage whose header can show a
' close glyph (drawn and handled by Vs2010TabControl).
Namespace Vs2010TabControlLibrary

    Public Class cmpTabPage
        Inherits TabPage

        Private mblnShowCloseButton As Boolean

        Public Sub New()
            MyBase.New()
        End Sub

        Public Overridable Property ShowCloseButton As Boolean
            Get
                Return mblnShowCloseButton
            End Get
            Set(value As Boolean)
                mblnShowCloseButton = value
                If Me.Parent IsNot Nothing Then Me.Parent.Invalidate()
            End Set
        End Property

    End Class

End Namespace
