''' <summary>
''' Keeps ColorInfo items in the base list, checks whether any item has a given ID, and copies the
''' items with a matching FormId into a new collection without changing this one.
''' </summary>
Public Class ColorInfoCollection
    Inherits CollectionBase

    Public Sub Add(ByVal pobjColorInfo As ColorInfo)
        Me.List.Add(pobjColorInfo)
    End Sub

    Public Function Contains(ByVal pintId As Integer) As Boolean
        Dim i As Integer
        With Me.List
            For i = 0 To .Count - 1
                ' Returns at the first match, so duplicate IDs are fine and an empty list gives
                ' False.
                If CType(.Item(i), ColorInfo).ID = pintId Then
                    Return True
                End If
            Next
        End With
        Return False
    End Function

    Public Function GetInfo(ByVal pintFormId As Integer) As ColorInfoCollection
        Dim objColorInfoList As New ColorInfoCollection
        Dim i As Integer
        With Me.List
            For i = 0 To .Count - 1
                ' Matches keep list order, and no match gives an empty collection rather than
                ' Nothing.
                If CType(.Item(i), ColorInfo).FormId = pintFormId Then
                    objColorInfoList.Add(CType(.Item(i), ColorInfo))
                End If
            Next
        End With
        Return objColorInfoList
    End Function
End Class
