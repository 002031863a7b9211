Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media

''' <summary>
''' The title strip of a news container: the feed's title on the header colour, its link as tool tip.
''' </summary>
Public Class HeaderItem
    Inherits UserControl

    Public ReadOnly Property Title As String
    Public ReadOnly Property URL As String

    Public Sub New(ByVal pstrTitle As String, ByVal pstrUrl As String, ByVal pobjBackground As Brush)
        Title = pstrTitle
        URL = pstrUrl
        Background = pobjBackground
        If pstrUrl.Length > 0 Then
            ToolTip = pstrUrl
        End If
        Content = New TextBlock With {.Text = pstrTitle, .FontWeight = FontWeights.Bold, .Margin = New Thickness(4, 2, 4, 2), .TextTrimming = TextTrimming.CharacterEllipsis}
    End Sub

End Class
