' Keeps screen field entries in an ArrayList and finds a field's position by display name,
' comparing both names after trimming and upper-casing.
Imports Screen

Namespace LocalDb
    Public Class ScreenFieldsArraylist
        Inherits ArrayList

        Public Sub Add(ByVal lobjObject As Object)

            MyBase.Add(lobjObject)

        End Sub

        Public Function FetchPositionBasedOnName(ByVal lstrFieldDisplayName As String) As Integer
            Dim lintCtr As Integer = 0

            For lintCtr = 0 To Me.Count - 1
                ' Every item must be a ScreenField, or the cast throws.
                If CType(Me(lintCtr), ScreenField).DisplayName.Trim.ToUpper = lstrFieldDisplayName.Trim.ToUpper Then
                    Return CType(Me(lintCtr), ScreenField).Position
                End If
            Next
            ' No matching name gives 0.
            Return 0

        End Function


    End Class

End Namespace
