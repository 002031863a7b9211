''' <summary>
''' Hands the details of a clicked news item to the window, which shows them in its detail box
''' (MainWindow.SetTextInDetailBox).
''' </summary>
Public Class BlackCrystal

    Public Shared Event Setdetails(ByVal pstrDetails As String, ByVal pstrUrl As String)

    Public Shared Sub ShowDetails(ByVal pstrDetails As String, ByVal pstrUrl As String)
        RaiseEvent Setdetails(pstrDetails, pstrUrl)
    End Sub

End Class
