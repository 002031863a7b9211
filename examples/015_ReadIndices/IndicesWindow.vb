' Example of 015_ReadIndices: a window whose Asian and US buttons fetch that region's indices through
' OtherMarketIndices from the foreign-indices web service (its setting points at 127.0.0.1:8086, where
' stubs/TradingServer/start.sh starts stubs/IndicesService). The list shows what IndicesEvent hands back, one
' "~"-separated record a line; closing the window ends a fetch still running.
Public Class IndicesWindow
    Inherits Form

    Private WithEvents mobjIndices As New ReadIndices.OtherMarketIndices
    Private mlblStatus As New Label With {.Dock = DockStyle.Top, .Height = 24, .TextAlign = ContentAlignment.MiddleLeft}
    Private mlstIndices As New ListBox With {.Dock = DockStyle.Fill}

    Public Shared Sub Main()
        Application.Run(New IndicesWindow)
    End Sub

    Public Sub New()
        Text = "Other Market Indices"
        ClientSize = New Size(420, 200)
        Dim lpnlButtons As New FlowLayoutPanel With {.Dock = DockStyle.Top, .Height = 32}
        For Each lstrRegion As String In {"Asian", "US"}
            Dim lbtnRegion As New Button With {.Text = lstrRegion}
            AddHandler lbtnRegion.Click, AddressOf btnRegion_Click
            lpnlButtons.Controls.Add(lbtnRegion)
        Next
        Controls.Add(mlstIndices)
        Controls.Add(mlblStatus)
        Controls.Add(lpnlButtons)
        mobjIndices.SetParentForm = Me
    End Sub

    Private Sub btnRegion_Click(ByVal sender As Object, ByVal e As EventArgs)
        mlstIndices.Items.Clear()
        mlblStatus.Text = "Fetching the " & CType(sender, Button).Text & " indices..."
        mobjIndices.SelranexName = CType(sender, Button).Text
        mobjIndices.FetchIndices()
    End Sub

    Private Sub mobjIndices_IndicesEvent(ByVal pstrIndices As String) Handles mobjIndices.IndicesEvent
        mlblStatus.Text = "IndicesEvent: " & pstrIndices.Length & " characters"
        mlstIndices.Items.AddRange(pstrIndices.Split("~"c))
    End Sub

    Protected Overrides Sub OnFormClosing(ByVal e As FormClosingEventArgs)
        mobjIndices.CloseThread()
        MyBase.OnFormClosing(e)
    End Sub
End Class
