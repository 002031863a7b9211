''' <summary>
''' Subclasses GUI.cmpCombobox, and both overrides simply pass their calls on to the base class.
''' </summary>
Public Class MyCombo
    Inherits GUI.cmpCombobox

    Protected Overrides Sub RefreshItem(ByVal index As Integer)
        MyBase.RefreshItem(index)
    End Sub

    Protected Overrides Sub SetItemsCore(ByVal items As System.Collections.IList)
        MyBase.SetItemsCore(items)
    End Sub
End Class
