' A fixed-width window built in code: a wrapping text block holding GetDisclimarInOnline's text
' above an OK button. Its height follows the text.
Imports System.Windows
Imports System.Windows.Controls

''' <summary>
''' Shows the whole disclaimer when the scrolling one is double-clicked.
''' </summary>
Public Class CustomPopupWPF
    Inherits Window

    Public Sub New()
        Title = AppTitle
        Width = 420
        SizeToContent = SizeToContent.Height
        ResizeMode = ResizeMode.NoResize
        WindowStartupLocation = WindowStartupLocation.CenterScreen
        ' IsDefault and IsCancel let Enter and Esc press OK, whose Click handler closes the
        ' window.
        Dim lobjOk As New Button With {.Content = "OK", .Width = 80, .Margin = New Thickness(8), .HorizontalAlignment = HorizontalAlignment.Right, .IsDefault = True, .IsCancel = True}
        AddHandler lobjOk.Click, Sub() Close()
        Dim lobjPanel As New StackPanel
        lobjPanel.Children.Add(New TextBlock With {.Text = GetDisclimarInOnline(), .TextWrapping = TextWrapping.Wrap, .Margin = New Thickness(10)})
        lobjPanel.Children.Add(lobjOk)
        Content = lobjPanel
    End Sub

End Class
