''' <summary>
''' A window that holds screens as its own MDI children inside the main window. Closing it closes
''' the screens it holds.
''' </summary>
Public Class NestedMDIChild
    Inherits Form

    Public Sub New()
        Me.IsMdiContainer = True
    End Sub

    ''' <summary>Closes the window, and with it every screen it holds.</summary>
    Public Sub PerformCloseWindow()
        Me.Close()
    End Sub

End Class
