''' <summary>
''' A combo box entry that shows a text and carries an id (frmAdminMarginSummary's categories:
''' "All" -1, "User" 0...). The combo shows ToString; callers read the id of the selected item.
''' </summary>
Public Class ComboBoxValues

    Private mstrText As String
    Private mintId As Integer

    Public Sub New(ByVal pstrText As String, ByVal pintId As Integer)
        mstrText = pstrText
        mintId = pintId
    End Sub

    Public ReadOnly Property Id() As Integer
        Get
            Return mintId
        End Get
    End Property

    Public Overrides Function ToString() As String
        Return mstrText
    End Function

End Class
