''' <summary>
''' Keeps the trade ticker's settings in shared fields, so every user in the process sees the same
''' values. NoOfPanels is a string that the ticker converts with CInt to cap its queue. Buy and sell
''' colours are ARGB integers stored as strings and default to blue and red. Nothing here enforces
''' MaxPanelsAllowed.
''' </summary>
Public Class TradeTickerSettings

    Public Const MaxPanelsAllowed As Integer = 10
    Private Shared mblnShowTradeTicker As Boolean
    Private Shared mstrNoOfPanels As String
    Private Shared mstrBuyColor As String = Color.Blue.ToArgb.ToString()
    Private Shared mstrSellColor As String = Color.Red.ToArgb.ToString()

#Region "Public Properties"

    Public Shared Property ShowTradeTicker() As Boolean
        Get
            Return mblnShowTradeTicker
        End Get
        Set(ByVal Value As Boolean)
            mblnShowTradeTicker = Value
        End Set
    End Property

    Public Shared Property NoOfPanels() As String
        Get
            Return mstrNoOfPanels
        End Get
        Set(ByVal Value As String)
            mstrNoOfPanels = Value
        End Set
    End Property

    Public Shared Property BuyColor() As String
        Get
            Return mstrBuyColor
        End Get
        Set(ByVal Value As String)
            mstrBuyColor = Value
        End Set
    End Property

    Public Shared Property SellColor() As String
        Get
            Return mstrSellColor
        End Get
        Set(ByVal Value As String)
            mstrSellColor = Value
        End Set
    End Property

#End Region

End Class
