''' <summary>
''' One entry of the screen list (ScreenId.txt, "id,name" per line) shown in the screen fields
''' form's screen combo: the combo shows the name and the form looks the id up by it.
''' </summary>
Public Class ScreenIds
    Public ScreenId As Long
    Public ScreenName As String

    Public Sub New(ByVal plngScreenId As Long, ByVal pstrScreenName As String)
        ScreenId = plngScreenId
        ScreenName = pstrScreenName
    End Sub

    Public Overrides Function ToString() As String
        Return ScreenName
    End Function
End Class
