' Example of 013_Ticker: a window hosting the scrolling Ticker. Its rows are read from the text file named on the
' command line (TickerRows.txt beside the program if none), one row a line, each split at "|" and given to a
' clsTickerData through AssignData; lines that are empty or start with "#" are skipped. The strip's < and > make it
' slower and faster; closing the window stops it.

Public Class TickerWindow
    Inherits Form

    Private mobjTicker As New Ticker.Ticker

    Public Shared Sub Main(ByVal pstrArguments() As String)
        Dim lstrFile As String = If(pstrArguments.Length > 0, pstrArguments(0), Path.Combine(Application.StartupPath, "TickerRows.txt"))
        If Not File.Exists(lstrFile) Then
            Console.Error.WriteLine("No rows file " & lstrFile)
            Return
        End If
        Application.Run(New TickerWindow(lstrFile))
    End Sub

    Public Sub New(ByVal pstrFile As String)
        Text = "Ticker: " & Path.GetFileName(pstrFile)
        ClientSize = New Size(640, 24)
        mobjTicker.Dock = DockStyle.Fill
        mobjTicker.TextFont = New Font("Arial", 12, FontStyle.Regular, GraphicsUnit.Pixel)
        mobjTicker.BackColor = Color.Black
        mobjTicker.ForeColor = Color.White
        mobjTicker.TickerBGColor = Color.Black
        mobjTicker.ScriptColor = Color.White
        mobjTicker.LTPColor = Color.Yellow
        mobjTicker.CPColor = Color.Cyan
        mobjTicker.LineColor = Color.Gray
        mobjTicker.UpBGColor = Color.Black
        mobjTicker.UpFGColor = Color.Lime
        mobjTicker.DownBGColor = Color.Black
        mobjTicker.DownFGColor = Color.Red
        mobjTicker.NoChangeBGColor = Color.Black
        mobjTicker.NoChangeFGColor = Color.Silver
        Dim lobjRows As New List(Of Ticker.clsTickerData)
        For Each lstrLine As String In File.ReadAllLines(pstrFile)
            If lstrLine.Trim = "" OrElse lstrLine.StartsWith("#") Then Continue For
            Dim lobjRow As New Ticker.clsTickerData
            lobjRow.AssignData = lstrLine.Split("|"c)
            lobjRows.Add(lobjRow)
        Next
        mobjTicker.TickerData = lobjRows.ToArray
        Controls.Add(mobjTicker)
    End Sub

    ' The ticker draws on the surface it gets when it is loaded, so it starts once the window is shown.
    Protected Overrides Sub OnShown(ByVal e As EventArgs)
        MyBase.OnShown(e)
        mobjTicker.TickerStart()
    End Sub

    Protected Overrides Sub OnFormClosing(ByVal e As FormClosingEventArgs)
        mobjTicker.TickerStop()
        MyBase.OnFormClosing(e)
    End Sub
End Class
