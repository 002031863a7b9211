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

        ''' <summary>
        ''' Brings the page to the front of its container. In a tab control that keeps the page at its place among the
        ''' tabs, as on Windows, where only the selected page shows whatever the stacking. Mono's tab control takes the
        ''' tab order from the order of its controls: the page would become the first tab, and a tab change then hid a
        ''' page that wasn't showing and left the one showing in front.
        ''' </summary>
        Public Shadows Sub BringToFront()
            If TypeOf Me.Parent Is TabControl Then Return
            MyBase.BringToFront()
        End Sub

    End Class

End Namespace
