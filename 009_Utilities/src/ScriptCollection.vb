''' <summary>
''' An ordered list of scripts (securities and contracts) as IScript, read by zero-based index.
''' </summary>
<Serializable()> _
Public Class ScriptCollection
    Inherits CollectionBase

    Public Sub Add(ByVal pobjScript As IScript)
        List.Add(pobjScript)
    End Sub

    Default Public ReadOnly Property Item(ByVal pintIndex As Integer) As IScript
        Get
            Return CType(List.Item(pintIndex), IScript)
        End Get
    End Property
End Class
