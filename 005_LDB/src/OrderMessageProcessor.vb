' Turns one order message, given as a string array indexed by GetDataForStocks.ORDERS, into a
' single readable line. SetOrderMessage must run first: it copies the needed fields into private
' members and converts them, writing defaults into empty numeric slots before parsing. GetMessage
' then reads only those members. It takes the leading label from the transaction code through
' GetTransactionMsg and the instrument text from GetScriptDescription. It adds the trigger price,
' disclosed quantity, validity and acting ids only when they apply. An instance keeps the last
' message set, so calling GetMessage again without a new SetOrderMessage repeats the same text.
Option Explicit On
Imports Utilities
Imports System.Text

Public Class OrderMessageProcessor
    Private mintExchangeId As Integer
    Private mlngTransactionCode As Long
    Private mstrOrderNo As String
    Private mstrOrderTime As String
    Private mlngQuantity As Long
    ''' <summary>
    ''' Price and trigger price are rounded in SetOrderMessage to 4 decimals for the
    ''' SELRANEX_CURRENCY_VALUE market and to 2 for every other market.
    ''' </summary>
    Private mdblPrice As Double
    Private mlngDisclosedVolume As Long
    ''' <summary>
    ''' Holds the TURN_OVER_TIME slot as a day count. In GetMessage, 1 prints "Good For Day", and a
    ''' larger value in the DERIVATIVE segment prints a GTD date.
    ''' </summary>
    Private mlngGoodTillDate As Long
    Private mstrErrorMsg As String
    ''' <summary>
    ''' Compared with mstrLoginId in GetMessage; a non-empty value that differs from it adds a " by
    ''' " clause.
    ''' </summary>
    Private mstrAdminBackOfficeId As String
    Private mstrForLoginId As String
    Private mstrLoginId As String
    Private mintBuySell As Integer
    Private mintSegmentId As Integer
    Private mstrInstrumentType As String
    Private mstrSymbol As String
    Private mstrSeries As String
    Private mlngExpiryDate As Long
    Private mstrOptionType As String
    Private mlngStrikePrice As Long
    Private mdblTriggerPrice As Double

    Private mstrReason As String = ""

    ''' <summary>
    ''' Only EQUITY and DERIVATIVE are tested. EQUITY selects the short scrip text and DERIVATIVE
    ''' allows the GTD date. FUTURE, OPTIONS and any other value take the non-equity scrip path.
    ''' </summary>
    Private Enum SEGMENT_ID
        EQUITY = 1
        DERIVATIVE = 2
        FUTURE = 3
        OPTIONS = 4
    End Enum

    ''' <summary>
    ''' Several names share one value (each spread and two-legged group, and 2222), so they are the
    ''' same constant to Select Case. GetTransactionMsg maps ten names and returns an empty string
    ''' for every other code, including 2222.
    ''' </summary>
    Private Enum TRANSACTION_CODE
        ORDER_ENTRY_REQUEST = 2000
        ORDER_ENTRY_REJECTION = 2231
        ORDER_ENTRY_CONFIRMATION = 2073
        ORDER_PRICE_CONFIRMATION = 2012
        ORDER_MODIFICATION_REQUEST = 2040
        ORDER_MODIFICATION_REJECTION = 2042
        ORDER_MODIFICATION_CONFIRMATION = 2074
        ORDER_CANCELLATION_REQUEST = 2070
        ORDER_CANCELLATION_REJECTION = 2072
        ORDER_CANCELLATION_CONFIRMATION = 2075
        SPREAD_ORDER_ENTRY_REQUEST = 2101
        SPREAD_ORDER_ENTRY_REJECTION = 2101
        SPREAD_ORDER_ENTRY_CONFIRMATION = 2101
        SPREAD_ORDER_MODIFICATION_REQUEST = 2118
        SPREAD_ORDER_MODIFICATION_REJECTION = 2118
        SPREAD_ORDER_MODIFICATION_CONFIRMATION = 2118
        TWO_LEGGED_ORDER_ENTRY_REQUEST = 2102
        TWO_LEGGED_ORDER_ENTRY_REJECTION = 2102
        TWO_LEGGED_ORDER_ENTRY_CONFIRMATION = 2102
        SENT_TO_FREEZE = 2170
        TRADE_CONFIRMATION = 2222
        ON_STOP_NOTIFICATION = 2212
        MBP_BROADCAST = 2222
        USER_ALERT_MESSAGE = 63
        SYSTEM_ERROR = 9999
        SYSTEM_ERROR_MESSAGE_NO = 65535
    End Enum

    Private Enum MESSAGE_TYPE
        INTERACTIVE = 1
        BROADCAST = 2
        ADMIN = 3
        ALERT = 4
        ALL_CLIENTS = -1
    End Enum

    ''' <summary>
    ''' Indexed directly by mintBuySell in GetMessage: 0 gives an empty text, 1 "Buy", 2 "Sell", 3
    ''' "BOUGHT" and 4 "SOLD". Any other value throws IndexOutOfRangeException.
    ''' </summary>
    Dim BuySell() As String = {"", "Buy", "Sell", "BOUGHT", "SOLD"}
    ''' <summary>
    ''' Numeric members are filled by implicit conversion of the string, so a non-numeric value
    ''' throws InvalidCastException and leaves the later members unset. An array is a reference
    ''' type, so the defaults written into empty slots below remain in the caller's array.
    ''' </summary>
    Public Sub SetOrderMessage(ByVal pstrOrderMsgArr() As String)
        Me.mintBuySell = LocalDbUtilitySQL.GetStringValue(pstrOrderMsgArr(GetDataForStocks.ORDERS.BUY_SELL))
        Me.mintExchangeId = LocalDbUtilitySQL.GetStringValue(pstrOrderMsgArr(GetDataForStocks.ORDERS.EXCHANGE_ID))
        Dim strMarketId As String = LocalDbUtilitySQL.GetStringValue(pstrOrderMsgArr(GetDataForStocks.ORDERS.MARKET_ID))
        Me.mintSegmentId = LocalDbUtilitySQL.GetStringValue(pstrOrderMsgArr(GetDataForStocks.ORDERS.SEGMENT_ID))
        Me.mstrInstrumentType = LocalDbUtilitySQL.GetStringValue(pstrOrderMsgArr(GetDataForStocks.ORDERS.SCRIP_TYPE))
        Me.mstrSymbol = LocalDbUtilitySQL.GetStringValue(pstrOrderMsgArr(GetDataForStocks.ORDERS.SYMBOL))
        Me.mstrSeries = LocalDbUtilitySQL.GetStringValue(pstrOrderMsgArr(GetDataForStocks.ORDERS.SERIES))
        ' An empty expiry becomes -1 and an empty strike becomes 0 so that Long.Parse never sees
        ' an empty string. GetScriptDescription prints the strike only when it is above 0.
        If LocalDbUtilitySQL.GetStringValue(pstrOrderMsgArr(GetDataForStocks.ORDERS.EXPIRY_DATE)) = "" Then
            pstrOrderMsgArr(GetDataForStocks.ORDERS.EXPIRY_DATE) = "-1"
        End If
        Me.mlngExpiryDate = Long.Parse(LocalDbUtilitySQL.GetStringValue(pstrOrderMsgArr(GetDataForStocks.ORDERS.EXPIRY_DATE)))
        Me.mstrOptionType = LocalDbUtilitySQL.GetStringValue(pstrOrderMsgArr(GetDataForStocks.ORDERS.OPTION_TYPE))
        If LocalDbUtilitySQL.GetStringValue(pstrOrderMsgArr(GetDataForStocks.ORDERS.STRIKE_PRICE)) = "" Then
            pstrOrderMsgArr(GetDataForStocks.ORDERS.STRIKE_PRICE) = "0"
        End If
        If LocalDbUtilitySQL.GetStringValue(pstrOrderMsgArr(GetDataForStocks.ORDERS.STRIKE_PRICE)) = "" Then
            pstrOrderMsgArr(GetDataForStocks.ORDERS.STRIKE_PRICE) = "0"
        End If

        Me.mlngStrikePrice = Long.Parse(LocalDbUtilitySQL.GetStringValue(pstrOrderMsgArr(GetDataForStocks.ORDERS.STRIKE_PRICE)))
        ' An empty trigger price becomes 0, and GetMessage then shows no trigger price because it
        ' prints one only when it is above 0.
        If LocalDbUtilitySQL.GetStringValue(pstrOrderMsgArr(GetDataForStocks.ORDERS.TRIGGER_PRICE)) = "" Then
            pstrOrderMsgArr(GetDataForStocks.ORDERS.TRIGGER_PRICE) = "0"

        End If
        If strMarketId = Constants.General.SELRANEX_CURRENCY_VALUE Then
            Me.mdblTriggerPrice = LocalDbUtilitySQL.GetFormattedValue(pstrOrderMsgArr(GetDataForStocks.ORDERS.TRIGGER_PRICE), ScreensConstants.DataType.DATA_TYPE_DOUBLE, 4)
        Else
            Me.mdblTriggerPrice = LocalDbUtilitySQL.GetFormattedValue(pstrOrderMsgArr(GetDataForStocks.ORDERS.TRIGGER_PRICE), ScreensConstants.DataType.DATA_TYPE_DOUBLE, 2)
        End If

        Me.mstrAdminBackOfficeId = LocalDbUtilitySQL.GetStringValue(pstrOrderMsgArr(GetDataForStocks.ORDERS.WORKSTATION_ID))  ' it should be the administrator's login id
        ' Both ids come from USER_ID, so the " for " and " Client " parts of GetMessage print the
        ' same value. The " by " clause appears only when WORKSTATION_ID is non-empty and differs
        ' from that value.
        Me.mstrForLoginId = LocalDbUtilitySQL.GetStringValue(pstrOrderMsgArr(GetDataForStocks.ORDERS.USER_ID))
        Me.mstrLoginId = LocalDbUtilitySQL.GetStringValue(pstrOrderMsgArr(GetDataForStocks.ORDERS.USER_ID))

        ' Selects the label used in GetMessage. A code that GetTransactionMsg does not list makes
        ' GetMessage return an empty string.
        Me.mlngTransactionCode = LocalDbUtilitySQL.GetStringValue(pstrOrderMsgArr(GetDataForStocks.ORDERS.MESSAGE_CODE))

        Me.mstrOrderNo = LocalDbUtilitySQL.GetStringValue(pstrOrderMsgArr(GetDataForStocks.ORDERS.EXCHANGE_ORDER_NO))
        ' ZALVITRO times are shifted by EXPIRY_DATE_OFFSET and a further 19800 before formatting. Other
        ' exchanges' times are formatted as received. An empty time throws here for ZALVITRO, since no
        ' default is put in.
        If Me.mintExchangeId = Constants.StockConstants.ZALVITRO Then
            Me.mstrOrderTime = LocalDbUtilitySQL.GetFormattedValue(Long.Parse(pstrOrderMsgArr(GetDataForStocks.ORDERS.EXCH_RECVD_TIME)) - Constants.StockConstants.EXPIRY_DATE_OFFSET + 19800, ScreensConstants.DataType.DATA_TYPE_DATE_TIME)
        Else
            Me.mstrOrderTime = LocalDbUtilitySQL.GetFormattedValue(pstrOrderMsgArr(GetDataForStocks.ORDERS.EXCH_RECVD_TIME), ScreensConstants.DataType.DATA_TYPE_DATE_TIME)
        End If
        Me.mlngQuantity = LocalDbUtilitySQL.GetStringValue(pstrOrderMsgArr(GetDataForStocks.ORDERS.QUANTITY))

        If pstrOrderMsgArr(GetDataForStocks.ORDERS.MARKET_ID) = Constants.General.SELRANEX_CURRENCY_VALUE Then
            Me.mdblPrice = LocalDbUtilitySQL.GetFormattedValue(pstrOrderMsgArr(GetDataForStocks.ORDERS.LIMIT_PRICE), ScreensConstants.DataType.DATA_TYPE_DOUBLE, 4)
        Else
            Me.mdblPrice = LocalDbUtilitySQL.GetFormattedValue(pstrOrderMsgArr(GetDataForStocks.ORDERS.LIMIT_PRICE), ScreensConstants.DataType.DATA_TYPE_DOUBLE, 2)
        End If
        ' An empty disclosed quantity and an empty TURN_OVER_TIME both default to 0. At 0,
        ' GetMessage prints neither the DQ part nor any validity text.
        If LocalDbUtilitySQL.GetStringValue(pstrOrderMsgArr(GetDataForStocks.ORDERS.DISCLOSED_QUANTITY)) = "" Then
            pstrOrderMsgArr(GetDataForStocks.ORDERS.DISCLOSED_QUANTITY) = "0"
        End If
        Me.mlngDisclosedVolume = Long.Parse(LocalDbUtilitySQL.GetStringValue(pstrOrderMsgArr(GetDataForStocks.ORDERS.DISCLOSED_QUANTITY)))
        If LocalDbUtilitySQL.GetStringValue(pstrOrderMsgArr(GetDataForStocks.ORDERS.TURN_OVER_TIME)) = "" Then
            pstrOrderMsgArr(GetDataForStocks.ORDERS.TURN_OVER_TIME) = "0"
        End If
        Me.mlngGoodTillDate = Long.Parse(LocalDbUtilitySQL.GetStringValue(pstrOrderMsgArr(GetDataForStocks.ORDERS.TURN_OVER_TIME)))

        ' RESERVED1 is appended right after the validity part with no separator, so any spacing
        ' has to come from the value itself.
        Me.mstrErrorMsg = LocalDbUtilitySQL.GetStringValue(pstrOrderMsgArr(GetDataForStocks.ORDERS.RESERVED1))
        Me.mstrReason = LocalDbUtilitySQL.GetStringValue(pstrOrderMsgArr(GetDataForStocks.ORDERS.EXTERNAL_FIELD))
    End Sub

    ''' <summary>
    ''' Builds the line in a fixed order, for example "&lt;exchange&gt;: Order Confirmation: Buy:
    ''' &lt;exchange&gt; Ord No: ... Time: ... Scrip: ... Qty: 10 at Price : 101.5 ...", and ends
    ''' with the ids and " Reason : " plus the reason text. Returns an empty string when the
    ''' transaction code has no label, so a caller can test the length to decide whether to show
    ''' anything.
    ''' </summary>
    Public Function GetMessage() As String
        Dim objStringBuilder As New System.Text.StringBuilder
        Dim strTransactionMessage As String
        strTransactionMessage = GetTransactionMsg(Me.mlngTransactionCode)

        If strTransactionMessage.Trim.Length > 0 Then
            objStringBuilder.Append(gobjLDBUtilityEMS.GetExchangeString(Me.mintExchangeId.ToString))
            objStringBuilder.Append(": ")
            objStringBuilder.Append(GetTransactionMsg(Me.mlngTransactionCode))
            objStringBuilder.Append(": ")
            objStringBuilder.Append(BuySell(Me.mintBuySell))
            objStringBuilder.Append(": ")
            objStringBuilder.Append(gobjLDBUtilityEMS.GetExchangeString(Me.mintExchangeId.ToString))
            objStringBuilder.Append(" Ord No: ")
            objStringBuilder.Append(Me.mstrOrderNo)
            objStringBuilder.Append(" Time: ")
            objStringBuilder.Append(Me.mstrOrderTime)
            objStringBuilder.Append(" Scrip: ")
            objStringBuilder.Append(GetScriptDescription())
            objStringBuilder.Append(" Qty: ")
            objStringBuilder.Append(Me.mlngQuantity)
            objStringBuilder.Append(" at Price : ")
            objStringBuilder.Append(Me.mdblPrice)
            objStringBuilder.Append(" ")
            ' Trigger price and disclosed quantity are optional parts and print only when they are
            ' above 0.
            If Me.mdblTriggerPrice > 0 Then
                objStringBuilder.Append(" Trg Price: ")
                objStringBuilder.Append(Me.mdblTriggerPrice)
            End If
            If Me.mlngDisclosedVolume > 0 Then
                objStringBuilder.Append(" DQ: ")
                objStringBuilder.Append(Me.mlngDisclosedVolume)
            End If
            ' A value of 1 always means "Good For Day", in any segment. Other positive values
            ' print a GTD date only in the DERIVATIVE segment, so an equity order with a value of
            ' 3 prints no validity text.
            If Me.mlngGoodTillDate = 1 Then
                objStringBuilder.Append(" Good For Day ")
            ElseIf mintSegmentId = SEGMENT_ID.DERIVATIVE And Me.mlngGoodTillDate > 0 Then
                objStringBuilder.Append(" GTD: ")
                objStringBuilder.Append(DetermineDateBasedOnExchange(Me.mlngGoodTillDate))
            End If
            objStringBuilder.Append(Me.mstrErrorMsg)
            If Not (mstrAdminBackOfficeId = "" OrElse mstrAdminBackOfficeId = mstrLoginId) Then
                objStringBuilder.Append(" by ")
                objStringBuilder.Append(Me.mstrAdminBackOfficeId)
                objStringBuilder.Append(" ")
            End If
            objStringBuilder.Append(" for ")
            objStringBuilder.Append(Me.mstrForLoginId)
            objStringBuilder.Append(" Client ")
            objStringBuilder.Append(Me.mstrLoginId)
            objStringBuilder.Append(" Reason : ")
            objStringBuilder.Append(mstrReason)
        End If

        Return objStringBuilder.ToString()
    End Function

    ''' <summary>
    ''' Counts the given day as day one: for 3 days and a server date of the 10th, it adds 2 days
    ''' and returns the 12th in CUSTOM_DATE_FORMAT. Values of 0 or below give an empty string. The
    ''' Long passed in is narrowed to Integer, so a value outside the Integer range throws
    ''' OverflowException.
    ''' </summary>
    Private Shared Function DetermineDateBasedOnExchange(ByVal pintNoOfDays As Integer) As String
        Dim dtTerminationDate As DateTime
        If pintNoOfDays <= 0 Then
            Return ""
        End If
        dtTerminationDate = Order.SERVER_DATE
        dtTerminationDate = dtTerminationDate.AddDays(pintNoOfDays - 1)
        Return Format(dtTerminationDate, Constants.General.CUSTOM_DATE_FORMAT)
    End Function

    ''' <summary>
    ''' Equity gives "SYMBOL - SERIES", or only the symbol when the series is empty. Any other
    ''' segment starts with "TYPE - SYMBOL" and then adds the expiry text, a strike above 0 and a
    ''' non-empty option type, each after " - ". For example, strike 500 with option type "X" gives
    ''' "TYPE - SYMBOL - &lt;expiry&gt; - 500 - X".
    ''' </summary>
    Private Function GetScriptDescription() As String
        Dim strScripDesc As String
        If Me.mintSegmentId = SEGMENT_ID.EQUITY Then
            If Me.mstrSeries <> "" Then
                Return Me.mstrSymbol & " - " & Me.mstrSeries

            End If
            Return Me.mstrSymbol
        Else
            strScripDesc = Me.mstrInstrumentType & " - " & Me.mstrSymbol
            ' The expiry part is added only when GetStringDate returns text for the stored value.
            If LocalDbUtilitySQL.GetStringDate(Me.mlngExpiryDate) <> "" Then
                strScripDesc = strScripDesc & " - " & LocalDbUtilitySQL.GetStringDate(Me.mlngExpiryDate)
            End If
            If Me.mlngStrikePrice > 0 Then
                strScripDesc = strScripDesc & " - " & CStr(Me.mlngStrikePrice)
            End If
            If Me.mstrOptionType <> "" Then
                strScripDesc = strScripDesc & " - " & Me.mstrOptionType

            End If
            Return strScripDesc

        End If

    End Function

    ''' <summary>
    ''' ORDER_ENTRY_REJECTION and SYSTEM_ERROR both yield "Order Rejection". Any code not listed
    ''' here returns an empty string, including the modification and cancellation request codes.
    ''' </summary>
    Private Shared Function GetTransactionMsg(ByVal plngTransactionCode As Long) As String
        Select Case plngTransactionCode
            Case TRANSACTION_CODE.ORDER_ENTRY_REQUEST
                Return "Order Request"
            Case TRANSACTION_CODE.ORDER_ENTRY_REJECTION
                Return "Order Rejection"
            Case TRANSACTION_CODE.ORDER_ENTRY_CONFIRMATION
                Return "Order Confirmation"
            Case TRANSACTION_CODE.ORDER_MODIFICATION_CONFIRMATION
                Return "Order Modification Confirmation"
            Case TRANSACTION_CODE.ORDER_MODIFICATION_REJECTION
                Return "Order Modification Rejection"
            Case TRANSACTION_CODE.ORDER_CANCELLATION_CONFIRMATION
                Return "Order Cancellation Confirmation"
            Case TRANSACTION_CODE.ORDER_CANCELLATION_REJECTION
                Return "Order Cancellation Rejection"
            Case TRANSACTION_CODE.ORDER_PRICE_CONFIRMATION
                Return "Order Price Confirmation"
            Case TRANSACTION_CODE.SENT_TO_FREEZE
                Return "Order To Freeze"
            Case TRANSACTION_CODE.SYSTEM_ERROR
                Return "Order Rejection"
            Case Else
                Return ""
        End Select
    End Function


End Class
