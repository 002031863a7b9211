' Stand-in for Chart.exe, the charting program outside this source that the trading client starts from its own folder
' (modMDI.OpenChartWindow) with the chart's key ("id^exchangeId^marketId"; an index's "id^source^0") as its command
' line, after writing its BusinessLogic to BusinessLogic.data there. It draws no chart: its window shows the key and
' what the BusinessLogic read back from that file gives for it (the contract of the masters beside it, or the index).
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary

Public Class ChartWindow
    Inherits Form

    Public Shared Sub Main(ByVal pstrArguments() As String)
        Application.Run(New ChartWindow(String.Join(" ", pstrArguments)))
    End Sub

    Public Sub New(ByVal pstrKey As String)
        Text = "Chart"
        ClientSize = New Size(420, 120)
        Dim lblDetails As New Label With {.Dock = DockStyle.Fill, .Padding = New Padding(8)}
        Try
            lblDetails.Text = "Key: " & pstrKey & vbCrLf & Describe(pstrKey)
        Catch ex As Exception
            lblDetails.Text = "Key: " & pstrKey & vbCrLf & "BusinessLogic.data not read: " & ex.Message
        End Try
        Controls.Add(lblDetails)
    End Sub

    ''' <summary>The contract or index of the key, as BusinessLogic.data's BusinessLogic finds it.</summary>
    Private Shared Function Describe(ByVal pstrKey As String) As String
        Dim lstrFile As String = Path.Combine(Application.StartupPath, "BusinessLogic.data")
        If Not File.Exists(lstrFile) Then Return "BusinessLogic.data not found"
        Dim lobjLogic As Utilities.BusinessLogic
        Using lobjStream As New FileStream(lstrFile, FileMode.Open, FileAccess.Read)
            lobjLogic = CType(New BinaryFormatter().Deserialize(lobjStream), Utilities.BusinessLogic)
        End Using
        Dim lstrParts() As String = pstrKey.Split("^"c)
        If lstrParts.Length <> 3 OrElse Not Array.TrueForAll(lstrParts, Function(p) IsNumeric(p)) Then Return "No contract chosen"
        If CInt(lstrParts(2)) = 0 Then
            lobjLogic.ScriptDetails.InitializeCollections()
            Dim lobjIndex As Utilities.UtilitiesHelper.Indices = TryCast(lobjLogic.ScriptDetails.gobjIndicesById(lstrParts(0)), Utilities.UtilitiesHelper.Indices)
            Return If(lobjIndex Is Nothing, "No such index", "Index: " & lobjIndex.Name)
        End If
        Dim lobjScript As Utilities.IScript = lobjLogic.ScriptDetails.GetScript(CInt(lstrParts(1)), CLng(lstrParts(0)), CInt(lstrParts(2)))
        If lobjScript Is Nothing Then Return "No such contract"
        Return "Contract: " & lobjScript.Symbol & " " & lobjScript.Name & vbCrLf & "Exchange " & lobjScript.ExchangeId & ", market " & lobjScript.MarketId & ", token " & lobjScript.Token
    End Function
End Class
