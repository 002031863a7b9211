' An ArrayList of ScreenSQL.ScreenField items whose Position can be looked up by display name,
' ignoring case and surrounding spaces.
Namespace LocalDb

    Public Class ScreenFieldsArraylistSQL
        Inherits ArrayList

        Public Sub Add(ByVal lobjObject As Object)
            MyBase.Add(lobjObject)
        End Sub


        Public Function FetchPositionBasedOnName(ByVal lstrFieldDisplayName As String) As Integer
            Dim lintCounter As Integer
            For lintCounter = 0 To Me.Count - 1
                If (CType(Me(lintCounter), ScreenSQL.ScreenField).DisplayName.Trim.ToUpper = lstrFieldDisplayName.Trim.ToUpper) Then
                    Return (CType(Me(lintCounter), ScreenSQL.ScreenField).Position)
                End If
            Next
            ' No match returns 0, which cannot be told apart from a field whose Position is 0.
            Return 0
        End Function

    End Class
End Namespace
