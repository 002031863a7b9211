' Typed list of OrderInfo built on CollectionBase. Add appends an order, while Remove and the
' default Item indexer throw a general Exception for any index outside 0 to Count-1 rather than
' the list's own range error.
Namespace OrderEntry
Public Class OrderInfoCollection : Inherits CollectionBase

    Public Sub Add(ByRef pobjOrderInfo As OrderInfo)
        List.Add(pobjOrderInfo)
    End Sub

    Public Sub Remove(ByVal pintIndex As Integer)
        If ((pintIndex < 0) OrElse (pintIndex > Count - 1)) Then
            Throw (New System.Exception("Index not Valid"))
        End If
        List.RemoveAt(pintIndex)
    End Sub

    Default Public ReadOnly Property Item(ByVal pintIndex As Integer) As OrderInfo
        Get
            If ((pintIndex < 0) OrElse (pintIndex > Count - 1)) Then
                Throw (New System.Exception("Index not Valid"))
            End If
            Return (CType(List.Item(pintIndex), OrderInfo))
        End Get
    End Property

End Class
End Namespace
