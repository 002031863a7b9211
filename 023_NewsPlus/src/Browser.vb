Imports System.Windows.Controls

''' <summary>
''' The detail box of the window: shows a news item's details (HTML or text), or a page when given
''' an http(s) address.
''' </summary>
Public Class Browser
    Inherits UserControl

    Private ReadOnly mobjWebBrowser As New WebBrowser

    Public Sub New()
        Content = mobjWebBrowser
    End Sub

    Public Sub OpenReportInBrowser(ByVal pstrUrl As String)
        Dim lobjUri As Uri = Nothing
        If String.IsNullOrWhiteSpace(pstrUrl) Then
            mobjWebBrowser.NavigateToString("<html></html>")
        ElseIf Uri.TryCreate(pstrUrl.Trim, UriKind.Absolute, lobjUri) AndAlso (lobjUri.Scheme = Uri.UriSchemeHttp OrElse lobjUri.Scheme = Uri.UriSchemeHttps) Then
            mobjWebBrowser.Navigate(lobjUri)
        Else
            mobjWebBrowser.NavigateToString("<html><body style=""font-family:Segoe UI,Arial;font-size:12px"">" & pstrUrl & "</body></html>")
        End If
    End Sub

End Class
