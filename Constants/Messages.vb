' Separators and codes of the server replies and the broadcast streams: record and field separators,
' exchange transaction codes, message codes and the field positions read from the streams.
Namespace Constants

    ''' <summary>
    ''' Codes are kept as strings, so they are matched against text fields split from a reply;
    ''' Orders.ORDER_CANCELLATION_TRANSCODE holds the same 2070 as an Integer, and comparing the two
    ''' needs a conversion, e.g. CInt("2070") = 2070.
    ''' </summary>
    Public Class StockConstants
        ''' <summary>
        ''' RECORDSEPARATOR and COLUMNSEPARATOR are two different characters, so one split cannot be
        ''' confused with the other; COLUMNSEPARATOR has the same value as
        ''' Delimiters.PIPE_DELIMETER, so changing one alone makes the two split differently.
        ''' </summary>
        Public Const COLUMNSEPARATOR As String = "|"
        ''' <summary>
        ''' A .NET custom format: two-digit day, abbreviated month name and four-digit year joined
        ''' by hyphens; the month abbreviation comes from the culture used, so formatting and
        ''' parsing must use the same culture.
        ''' </summary>
        Public Const EXPIRY_DATE_FORMAT As String = "dd-MMM-yyyy"
        Public Const EXPIRY_DATE_OFFSET As Integer = 315532800
        Public Const ON_STOP_NOTIFICATION As String = "2212"
        Public Const ORDER_CANCELLATION_CONFIRMATION As String = "2075"
        Public Const ORDER_CANCELLATION_REJECTION As String = "2072"
        Public Const ORDER_CANCELLATION_REQUEST As String = "2070"
        Public Const ORDER_ENTRY_CONFIRMATION As String = "2073"
        Public Const ORDER_ENTRY_REJECTION As String = "2231"
        Public Const ORDER_MIRAGE As String = "2300"
        Public Const ORDER_MODIFICATION_CONFIRMATION As String = "2074"
        Public Const ORDER_MODIFICATION_REJECTION As String = "2042"
        Public Const ORDER_MODIFICATION_REQUEST As String = "2040"
        Public Const ORDER_PRICE_CONFIRMATION As String = "2012"
        Public Const PARAMDELTABATCHSIZE As String = "DeltaBatchSize"
        Public Const RECORDSEPARATOR As String = "~"
        Public Const TRADE_CONFIRMATION As String = "2222"
        Public Const TRADE_INTRADAY_TO_DELIVERY As String = "5446"
        Public Const TRADE_MODIFICATION_CONFIRMATION As String = "2287"
        Public Const TRADE_MODIFICATION_REQUEST As String = "5445"
        Public Const ZALVITRO As String = "1"
    End Class

    Public Class MessageIdentifiers
        ''' <summary>
        ''' Two ids come as text and Integer pairs (69 and 60), and each pair must keep the same
        ''' number; MESSAGE_MARKET_WATCH_TEXT has only the text form.
        ''' </summary>
        Public Const MESSAGE_Concise_Index As String = "69"
        Public Const MESSAGE_Concise_Index_Value As Integer = 69
        Public Const MESSAGE_MARKET_BY_PRICE_DECIMAL As Integer = 60
        Public Const MESSAGE_MARKET_BY_PRICE_TEXT As String = "60"
        Public Const MESSAGE_MARKET_WATCH_TEXT As String = "61"
        Public Const MESSAGE_ORDER_STREAM As String = "50"
        Public Const MESSAGE_TRADE_STREAM As String = "51"
    End Class

    Public Class Delimiters
        Public Const CARRET_SEPARATOR As String = "^"
        Public Const PIPE_DELIMETER As String = "|"
        Public Const SPACE_SEPARATOR As String = " "
    End Class

    Public Class LogMessage
        Public Const LOGBACKOFCID As Integer = 32
        Public Const LOGEXCHANGEID As Integer = 3
        Public Const LOGMARKETID As Integer = 4
        Public Const LOGSEGMENTID As Integer = 6
        Public Const LOGUSERID As Integer = 31
    End Class

    Public Class TradeConstants
        Public Enum COMMON_FOR_BOTH
            MESSAGE_IDENTIFIER = 0
        End Enum
        ' Positions in a trade-stream message, the same as the trade confirmation layout
        ' (LDB.Trades.TradesConfirmation).
        Public Enum TRADE
            ''' <summary>
            ''' The values are Integer, so CInt(TRADE.BUY_SELL) gives 7, the eighth item of a
            ''' zero-based field array; EXTERNAL_FIELDn is n + 16 throughout, e.g. EXTERNAL_FIELD5 =
            ''' 21, and there is no EXTERNAL_FIELD1.
            ''' </summary>
            BUY_SELL = 7
            EXTERNAL_FIELD2 = 18
            EXTERNAL_FIELD3 = 19
            EXTERNAL_FIELD4 = 20
            EXTERNAL_FIELD5 = 21
            EXTERNAL_FIELD6 = 22
            EXTERNAL_FIELD7 = 23
            EXTERNAL_FIELD8 = 24
            EXTERNAL_FIELD9 = 25
            EXTERNAL_FIELD10 = 26
            EXTERNAL_FIELD11 = 27
            EXTERNAL_FIELD12 = 28
        End Enum
    End Class

    Public Class Ticker
        Public Const DELTA_X As Integer = 1
        ''' <summary>
        ''' These three are held as Integer, not Char, so drawing one needs a conversion such as
        ''' ChrW.
        ''' </summary>
        Public Const DOWN_CHAR_INTEGER As Integer = 9660
        Public Const NOCHANGE_CHAR_INTEGER As Integer = 9632
        Public Const TICKER_MOVE_DELAY As Integer = 30
        Public Const TICKER_REQUEST_DELAY As Integer = 5000
        Public Const UP_CHAR_INTERGER As Integer = 9650
    End Class

    Public Class EltaDorConstants
        Public Const LoadedFromScripBar As Integer = 1
    End Class

End Namespace
