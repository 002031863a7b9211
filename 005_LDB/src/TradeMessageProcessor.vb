' Turns one split trade message, an array of string fields, into instance fields and then into a
' readable notification line. SetTradeMessage fills the fields and GetMessage reads them, so a
' message must be set before it is formatted. GetMessage picks one of three text layouts by the
' stored transaction code and uses GetScriptDescription and GetTransactionMsg for the instrument
' text and the label. The fields persist between calls, so an unhandled code passed to
' SetTradeMessage leaves the previous message in place for GetMessage.
Option Explicit On

Imports Constants
Imports Utilities

Public Class TradeMessageProcessor

    Private mlngTradeId As Long
    Private mintExchangeId As Integer
    Private mlngTransactionCode As Long
    Private mstrOrderNo As String
    ''' <summary>
    ''' The order time from index 35; SetTradeMessage also copies it into mstrTradeTime, which is
    ''' the time GetMessage prints.
    ''' </summary>
    Private mstrOrderTime As String
    Private mstrTradeNo As String
    Private mstrTradeTime As String
    Private mlngQuantity As Long
    Private mdblPrice As Double
    Private mlngAmount As String
    Private mlngVolumeFilledToday As Long
    Private mlngOriginalVolumne As Long
    Private mlngDisclosedVolume As Long
    Private mstrErrorMsg As String

    Private mstrAdminBackOfficeId As String
    Private mstrForLoginId As String
    Private mstrLoginId As String

    ''' <summary>
    ''' Read from index 24 and used directly as an index into BuySell, so only 0 to 4 are valid; any
    ''' other value makes GetMessage throw IndexOutOfRangeException.
    ''' </summary>
    Private mintBuySell As Integer
    Private mintSegmentId As Integer
    Private mstrInstrumentType As String
    Private mstrSymbol As String
    Private mstrSeries As String
    ''' <summary>
    ''' Set to -1 when index 13 is blank; GetScriptDescription passes it to GetStringDate and adds
    ''' the result only when that is non-empty.
    ''' </summary>
    Private mlngExpiryDate As Long
    Private mstrOptionType As String
    ''' <summary>
    ''' Set to 0 when index 14 is blank; GetScriptDescription adds it only when it is greater than
    ''' 0.
    ''' </summary>
    Private mlngStrikePrice As Long
    Private mdblTriggerPrice As Long

    ''' <summary>
    ''' Index 0 is blank so that a side value of 0 adds no word; for example a side of 2 prints
    ''' "Sell".
    ''' </summary>
    Private BuySell() As String = {"", "Buy", "Sell", "BOUGHT", "SOLD"}
    Private mstrMessage As String

    Private Enum MESSAGE_TYPE
        INTERACTIVE = 1
        BROADCAST = 2
        ADMIN = 3
        ALERT = 4
        ALL_CLIENTS = -1
    End Enum

    ''' <summary>
    ''' GetScriptDescription compares only against EQUITY; every other segment value gets the
    ''' instrument, symbol, expiry, strike and option layout.
    ''' </summary>
    Private Enum SEGMENT_ID
        EQUITY = 1
        DERIVATIVE = 2
        FUTURE = 3
        OPTIONS = 4
    End Enum

    ''' <summary>
    ''' Fields are read by fixed position, so the array needs at least 52 elements, because index 51
    ''' is read. Only trade confirmations, stop-loss notifications and trade modifications (1111) are
    ''' parsed. Any other code leaves every field as the previous call set it.
    ''' </summary>
    Public Sub SetTradeMessage(ByVal pstrTradeMsgArr() As String)

        ' The code at index 19 is compared as text with each constant, and the same check selects
        ' the layout later in GetMessage.
        If pstrTradeMsgArr(19) = StockConstants.TRADE_CONFIRMATION Or pstrTradeMsgArr(19) = StockConstants.ON_STOP_NOTIFICATION Or pstrTradeMsgArr(19) = "1111" Then

            ' GetStringValue returns text that is converted implicitly to Integer or Long when it
            ' is assigned, so non-numeric text in these numeric fields throws
            ' InvalidCastException.
            mintBuySell = LocalDbUtilitySQL.GetStringValue(pstrTradeMsgArr(24))
            mintExchangeId = LocalDbUtilitySQL.GetStringValue(pstrTradeMsgArr(2))
            mintSegmentId = LocalDbUtilitySQL.GetStringValue(pstrTradeMsgArr(4))

            mstrInstrumentType = LocalDbUtilitySQL.GetStringValue(pstrTradeMsgArr(10))
            mstrSymbol = LocalDbUtilitySQL.GetStringValue(pstrTradeMsgArr(11))
            mstrSeries = LocalDbUtilitySQL.GetStringValue(pstrTradeMsgArr(12))
            If LocalDbUtilitySQL.GetStringValue(pstrTradeMsgArr(13)) = "" Then
                ' The default is written back into the caller's array, because arrays are
                ' reference types even when passed ByVal, so the caller sees "-1" at index 13
                ' afterwards.
                pstrTradeMsgArr(13) = "-1"
            End If
            ' Long.Parse throws FormatException for non-numeric text, and the blank case is turned
            ' into "-1" just above to avoid that.
            mlngExpiryDate = Long.Parse(LocalDbUtilitySQL.GetStringValue(pstrTradeMsgArr(13)))
            mstrOptionType = LocalDbUtilitySQL.GetStringValue(pstrTradeMsgArr(15))
            If LocalDbUtilitySQL.GetStringValue(pstrTradeMsgArr(14)) = "" Then
                pstrTradeMsgArr(14) = "0"
            End If

            If LocalDbUtilitySQL.GetStringValue(pstrTradeMsgArr(14)) = "" Then
                pstrTradeMsgArr(14) = "0"
            End If

            mlngStrikePrice = Long.Parse(LocalDbUtilitySQL.GetStringValue(pstrTradeMsgArr(14)))

            mstrAdminBackOfficeId = LocalDbUtilitySQL.GetStringValue(pstrTradeMsgArr(39))
            ' Both login fields come from index 22, so GetMessage prints the same id after "for"
            ' and "Client", and after "from" and "to".
            mstrForLoginId = LocalDbUtilitySQL.GetStringValue(pstrTradeMsgArr(22))
            mstrLoginId = LocalDbUtilitySQL.GetStringValue(pstrTradeMsgArr(22))
            mlngTradeId = LocalDbUtilitySQL.GetStringValue(pstrTradeMsgArr(1))
            mlngTransactionCode = LocalDbUtilitySQL.GetStringValue(pstrTradeMsgArr(19))
            mstrTradeNo = LocalDbUtilitySQL.GetStringValue(pstrTradeMsgArr(23))
            mlngQuantity = LocalDbUtilitySQL.GetStringValue(pstrTradeMsgArr(25))
            mlngVolumeFilledToday = LocalDbUtilitySQL.GetStringValue(pstrTradeMsgArr(34))
            mlngOriginalVolumne = LocalDbUtilitySQL.GetStringValue(pstrTradeMsgArr(30))
            ' Prices on the currency exchange are formatted to 4 decimals and all other prices to
            ' 2, before being stored as a Double.
            If pstrTradeMsgArr(3) = General.SELRANEX_CURRENCY_VALUE Then
                mdblPrice = LocalDbUtilitySQL.GetFormattedValue(pstrTradeMsgArr(26), ScreensConstants.DataType.DATA_TYPE_DOUBLE, 4, "")
            Else
                mdblPrice = LocalDbUtilitySQL.GetFormattedValue(pstrTradeMsgArr(26), ScreensConstants.DataType.DATA_TYPE_DOUBLE, 2, "")
            End If
            mstrOrderNo = LocalDbUtilitySQL.GetStringValue(pstrTradeMsgArr(27))
            mstrOrderTime = LocalDbUtilitySQL.GetStringValue(pstrTradeMsgArr(35))
            mstrTradeTime = mstrOrderTime

            mstrErrorMsg = LocalDbUtilitySQL.GetStringValue(pstrTradeMsgArr(51))

        End If

    End Sub

    ''' <summary>
    ''' Builds the text from the fields set by the last SetTradeMessage call. A stored code that
    ''' matches none of the three branches returns an empty string.
    ''' </summary>
    Public Function GetMessage() As String

        Dim lstrMessage As New System.Text.StringBuilder

        ' Trade Confirmation 
        If mlngTransactionCode = StockConstants.TRADE_CONFIRMATION Then
            lstrMessage.Append(gobjLDBUtilityEMS.GetExchangeString(mintExchangeId.ToString))
            lstrMessage.Append(": ")
            lstrMessage.Append(GetTransactionMsg(mlngTransactionCode))
            lstrMessage.Append(" ")
            lstrMessage.Append(BuySell(mintBuySell))
            lstrMessage.Append(" ")
            lstrMessage.Append(" Scrip: ")
            lstrMessage.Append(GetScriptDescription)
            lstrMessage.Append(" Qty: ")
            lstrMessage.Append(mlngQuantity)
            lstrMessage.Append(" at Price : ")
            lstrMessage.Append(mdblPrice)
            lstrMessage.Append(" ")
            lstrMessage.Append(" for ")
            lstrMessage.Append(mstrForLoginId)
            lstrMessage.Append(" Client ")
            lstrMessage.Append(mstrLoginId)
            lstrMessage.Append(" ")

            lstrMessage.Append(gobjLDBUtilityEMS.GetExchangeString(mintExchangeId.ToString))
            lstrMessage.Append(" Trd No: ")
            lstrMessage.Append(mstrTradeNo)

            lstrMessage.Append(" ")
            lstrMessage.Append(BuySell(mintBuySell))
            lstrMessage.Append(" against ")
            lstrMessage.Append(gobjLDBUtilityEMS.GetExchangeString(mintExchangeId.ToString))
            lstrMessage.Append(" Ord No. : ")
            lstrMessage.Append(mstrOrderNo)
            ' The time is added only when it is set and non-blank after trimming. It is Nothing if
            ' no message has set it.
            If Not mstrTradeTime Is Nothing AndAlso mstrTradeTime.Trim.Length > 0 Then
                lstrMessage.Append(" placed at ")
                lstrMessage.Append(mstrTradeTime)
            End If
            lstrMessage.Append(" Traded : ")
            lstrMessage.Append(mlngVolumeFilledToday)

            lstrMessage.Append(" out of ")
            lstrMessage.Append(mlngOriginalVolumne)

            Return lstrMessage.ToString

        ElseIf mlngTransactionCode = StockConstants.ON_STOP_NOTIFICATION Then
            lstrMessage.Append(gobjLDBUtilityEMS.GetExchangeString(mintExchangeId.ToString))
            lstrMessage.Append(": ")
            lstrMessage.Append(GetTransactionMsg(mlngTransactionCode))
            lstrMessage.Append(": ")
            lstrMessage.Append(BuySell(mintBuySell))
            lstrMessage.Append(": ")
            lstrMessage.Append(gobjLDBUtilityEMS.GetExchangeString(mintExchangeId.ToString))
            lstrMessage.Append(" Ord No. : ")
            lstrMessage.Append(mstrOrderNo)
            If Not mstrTradeTime Is Nothing AndAlso mstrTradeTime.Trim.Length > 0 Then
                lstrMessage.Append(" Time: ")
                lstrMessage.Append(mstrTradeTime)
            End If
            lstrMessage.Append(" Scrip: ")
            lstrMessage.Append(GetScriptDescription)
            lstrMessage.Append(" Qty: ")
            lstrMessage.Append(mlngQuantity)
            lstrMessage.Append(" at Price : ")
            lstrMessage.Append(mdblPrice)
            lstrMessage.Append(" for ")
            lstrMessage.Append(mstrForLoginId)

            lstrMessage.Append(" by ")
            lstrMessage.Append(mstrLoginId)
            Return lstrMessage.ToString
        ElseIf mlngTransactionCode = 1111 Then
            lstrMessage.Append(gobjLDBUtilityEMS.GetExchangeString(mintExchangeId.ToString))
            lstrMessage.Append(": ")
            lstrMessage.Append(GetTransactionMsg(mlngTransactionCode))
            lstrMessage.Append(" ")

            lstrMessage.Append(BuySell(mintBuySell))
            lstrMessage.Append(": ")
            lstrMessage.Append(gobjLDBUtilityEMS.GetExchangeString(mintExchangeId.ToString))
            lstrMessage.Append(" Ord No. : ")
            lstrMessage.Append(mstrOrderNo)
            If Not mstrTradeTime Is Nothing AndAlso mstrTradeTime.Trim.Length > 0 Then
                lstrMessage.Append(" Time: ")
                lstrMessage.Append(mstrTradeTime)
            End If
            lstrMessage.Append(" Scrip: ")
            lstrMessage.Append(GetScriptDescription)
            lstrMessage.Append(" Qty: ")
            lstrMessage.Append(mlngQuantity)
            lstrMessage.Append(" at Price : ")
            lstrMessage.Append(mdblPrice)
            lstrMessage.Append(" from ")
            lstrMessage.Append(mstrForLoginId)

            lstrMessage.Append(" to ")
            lstrMessage.Append(mstrLoginId)

            Return lstrMessage.ToString

        End If
        Return ""

    End Function

    ''' <summary>
    ''' Shared because it uses only its argument. The returned labels carry leading and trailing
    ''' spaces, and an unknown code gives an empty label.
    ''' </summary>
    Private Shared Function GetTransactionMsg(ByVal plngTransactionCode As Long) As String

        Select Case plngTransactionCode
            Case StockConstants.TRADE_CONFIRMATION : Return " Trade Confirmation "

            Case StockConstants.ON_STOP_NOTIFICATION : Return " StopLoss Trigger "
            Case 1111 : Return " Trade Modification "
            Case Else : Return ""
        End Select

    End Function

    ''' <summary>
    ''' Equity gives "Symbol - Series", or just the symbol when the series is empty. Other segments
    ''' give "Instrument - Symbol" followed by the optional parts; for example FUTX, XYZ, strike 0
    ''' and no option type give "FUTX - XYZ" plus the expiry only if GetStringDate returns text for
    ''' it.
    ''' </summary>
    Private Function GetScriptDescription() As String

        Dim lstrScriptDesc As String

        If mintSegmentId = SEGMENT_ID.EQUITY Then
            If mstrSeries <> "" Then
                Return mstrSymbol & " - " & mstrSeries
            Else
                Return mstrSymbol
            End If
        End If

        lstrScriptDesc = mstrInstrumentType & " - " & mstrSymbol
        ' GetStringDate is called twice, once to test for empty text and once to append it.
        If LocalDbUtilitySQL.GetStringDate(mlngExpiryDate) <> "" Then
            lstrScriptDesc &= " - " & LocalDbUtilitySQL.GetStringDate(mlngExpiryDate)
        End If
        If mlngStrikePrice > 0 Then
            ' The strike is a Long, so it is appended as a whole number with no decimals.
            lstrScriptDesc &= " - " & mlngStrikePrice
        End If
        If mstrOptionType <> "" Then
            lstrScriptDesc &= " - " & mstrOptionType
        End If
        Return lstrScriptDesc

    End Function

End Class
