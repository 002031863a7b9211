''' <summary>
''' Public-field holder for a quantity, two strings and an IScript reference.
''' </summary>
Public Class BasketOrderInfo
    Public lintQty As Integer

    Public lstrIntraDel As String

    Public lstrBuySell As String


    Public lobjIScript As Utilities.IScript


    Public Sub New()

    End Sub
End Class
