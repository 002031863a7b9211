''' <summary>
''' Holds one trade-ticker entry as seven independent text values, each behind a plain read/write
''' property with no validation, conversion or cross-field rules.
''' </summary>
Public Class TradeTickerData
    ''' <summary>
    ''' No field has an initial value, so anything never set reads back as Nothing rather than an
    ''' empty string.
    ''' </summary>
    Private mstrSymbol As String
    Private mstrSeries As String
    ''' <summary>
    ''' Quantity and price are kept as text; nothing here checks that they are numeric, so callers
    ''' must parse them before any arithmetic.
    ''' </summary>
    Private mstrQuantity As String
    Private mstrPrice As String
    ''' <summary>
    ''' The colour and the buy/sell side are stored exactly as given, with no restriction to
    ''' particular values.
    ''' </summary>
    Private mstrMsgColor As String
    Private mstrTradeTickerMsg As String
    Private mstrBuySell As String

    Public Property Symbol() As String
        Get
            Return mstrSymbol
        End Get
        Set(ByVal value As String)
            mstrSymbol = value
        End Set
    End Property

    Public Property Series() As String
        Get
            Return mstrSeries
        End Get
        Set(ByVal value As String)
            mstrSeries = value
        End Set
    End Property

    Public Property Quantity() As String
        Get
            Return mstrQuantity
        End Get
        Set(ByVal value As String)
            mstrQuantity = value
        End Set
    End Property

    Public Property Price() As String
        Get
            Return mstrPrice
        End Get
        Set(ByVal value As String)
            mstrPrice = value
        End Set
    End Property

    Public Property MsgColor() As String
        Get
            Return mstrMsgColor
        End Get
        Set(ByVal value As String)
            mstrMsgColor = value
        End Set
    End Property

    Public Property TradeTickerMsg() As String
        Get
            Return mstrTradeTickerMsg
        End Get
        Set(ByVal value As String)
            mstrTradeTickerMsg = value
        End Set
    End Property

    Public Property BuySell() As String
        Get
            Return mstrBuySell
        End Get
        Set(ByVal value As String)
            mstrBuySell = value
        End Set
    End Property

End Class
