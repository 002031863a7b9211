Imports System.Windows.Forms

Friend Module Forms
    ''' <summary>Disposes a form with the context menus its lists carry (the lists don't dispose them), on the test's thread.</summary>
    Friend Sub DisposeForm(ByVal pobjForm As Form)
        Dim lobjMenus As New List(Of ContextMenuStrip)
        Dim lobjPending As New Stack(Of Control)
        lobjPending.Push(pobjForm)
        While lobjPending.Count > 0
            Dim lobjControl As Control = lobjPending.Pop()
            If lobjControl.ContextMenuStrip IsNot Nothing Then lobjMenus.Add(lobjControl.ContextMenuStrip)
            For Each lobjChild As Control In lobjControl.Controls
                lobjPending.Push(lobjChild)
            Next
        End While
        pobjForm.Dispose()
        For Each lobjMenu In lobjMenus.Distinct()
            lobjMenu.Dispose()
        Next
    End Sub
End Module
