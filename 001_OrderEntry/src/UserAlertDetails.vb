''' <summary>
''' Holds one alert condition's settings and hit history; Type starts at -1 until assigned, while
''' the other fields keep their type defaults.
''' </summary>
Public Class UserAlertDetails
    Public Property AlertID As Integer
    Public Property PriceType As Integer
    Public Property Type As Integer = -1
    Public Property ValueType As Integer
    Public Property Value As Long
    Public Property NoOfTimesHit As Integer
    Public Property LastHitAt As Date
    Public Property [ArbitragePrice1] As Long
    Public Property [ArbitragePrice2] As Long
End Class
