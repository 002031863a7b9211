''' <summary>
''' The local database summary: one line per local table with its row count and the state of its
''' delta download, as the download steps report them through SetStatus.
''' </summary>
Public Class frmLDBSummary
    Inherits Form

    Private lvwSummary As New ListView

    Public Sub New()
        Text = "LDB Summary"
        ClientSize = New Size(420, 240)
        lvwSummary.Dock = DockStyle.Fill
        lvwSummary.View = View.Details
        lvwSummary.FullRowSelect = True
        lvwSummary.Columns.Add("Table", 160)
        lvwSummary.Columns.Add("Rows", 80, HorizontalAlignment.Right)
        lvwSummary.Columns.Add("Delta Download", 160)
        Controls.Add(lvwSummary)
    End Sub

    ''' <summary>Adds or updates the line of one table.</summary>
    Public Sub SetStatus(ByVal pstrTable As String, ByVal plngRows As Long, ByVal pstrStatus As String)
        If InvokeRequired Then
            Invoke(New Action(Of String, Long, String)(AddressOf SetStatus), pstrTable, plngRows, pstrStatus)
            Return
        End If
        Dim lobjItem As ListViewItem = lvwSummary.Items(pstrTable)
        If lobjItem Is Nothing Then
            lobjItem = lvwSummary.Items.Add(pstrTable, pstrTable, "")
            lobjItem.SubItems.Add("")
            lobjItem.SubItems.Add("")
        End If
        lobjItem.SubItems(1).Text = plngRows.ToString
        lobjItem.SubItems(2).Text = pstrStatus
    End Sub
End Class
