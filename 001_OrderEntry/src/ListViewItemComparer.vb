''' <summary>
''' Sorts list view rows by the text of one column, ascending, as a ListView's
''' ListViewItemSorter. A row without that column sorts as empty text.
''' </summary>
Public Class ListViewItemComparer
    Implements IComparer

    Private mintColumn As Integer

    Public Sub New(ByVal pintColumn As Integer)
        mintColumn = pintColumn
    End Sub

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        Return String.Compare(GetText(CType(x, ListViewItem)), GetText(CType(y, ListViewItem)))
    End Function

    Private Function GetText(ByVal pobjItem As ListViewItem) As String
        If pobjItem.SubItems.Count > mintColumn Then Return pobjItem.SubItems(mintColumn).Text
        Return ""
    End Function

End Class
