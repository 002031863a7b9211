Imports System.Text.RegularExpressions
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media

''' <summary>
''' A news item shown as a card in the vertical view: its title as a button, its time and the start
''' of its summary. The button marks it read and shows its details in the window.
''' </summary>
Public Class DisplayContent
    Inherits UserControl

    ''' <summary>
    ''' Set by MainWindow before any card is built.
    ''' </summary>
    Public Shared ReadBrush As Brush
    Public Shared NewItemBrush As Brush

    Public ReadOnly Property Item As NewsItem
    Private ReadOnly Button1 As Button

    Public Sub New(ByVal pobjItem As NewsItem)
        Item = pobjItem
        Width = 260
        Margin = New Thickness(2)
        Foreground = Brushes.White
        Button1 = New Button With {.Content = New TextBlock With {.Text = pobjItem.Title, .TextWrapping = TextWrapping.Wrap}, .HorizontalContentAlignment = HorizontalAlignment.Left}
        AddHandler Button1.Click, AddressOf Button1_Click
        Dim lobjPanel As New StackPanel With {.Margin = New Thickness(4)}
        lobjPanel.Children.Add(Button1)
        lobjPanel.Children.Add(New TextBlock With {.Text = pobjItem.Time.ToString("dd-MMM-yyyy HH:mm"), .FontSize = 10})
        lobjPanel.Children.Add(New TextBlock With {.Text = Regex.Replace(pobjItem.Summary, "<[^>]+>", " ").Trim, .TextWrapping = TextWrapping.Wrap, .MaxHeight = 60, .TextTrimming = TextTrimming.WordEllipsis})
        Content = lobjPanel
        If pobjItem.BrushType = NewsItem.BRUSH_READ Then
            Background = ReadBrush
        Else
            Background = NewItemBrush
        End If
    End Sub

    Public Sub Button1_Click()
        Background = ReadBrush
        Item.Open()
    End Sub

End Class
