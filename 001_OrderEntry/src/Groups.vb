''' <summary>
''' One group in frmGroupUsers' group list box, from a row of the ListGroups reply (id, name). The
''' box shows it through DisplayMember "Text".
''' </summary>
Public Class Groups

    Private mlngId As Long
    Private mstrText As String

    Public Sub New(ByVal plngId As Long, ByVal pstrText As String)
        mlngId = plngId
        mstrText = pstrText
    End Sub

    Public ReadOnly Property Id() As Long
        Get
            Return mlngId
        End Get
    End Property

    Public ReadOnly Property Text() As String
        Get
            Return mstrText
        End Get
    End Property

End Class
