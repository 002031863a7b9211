''' <summary>
''' Plain data holder with three public String fields and one public Long, and no behavior.
''' </summary>
Public Class AdditionalBasketOrderInfo
    Public lsrtProClient As String
    Public lstrBackOfficeID As String
    Public lstrClientType As String
    Public llngUserID As Long
End Class
