' Holds one order's details, mostly as trimmed strings, and normalizes values as they are set.
' Null inputs become empty strings, numeric exchange and market codes become display strings
' through gobjUtilityEMS, and coded buy/sell, retention and book-type values are replaced with
' named constants from Constants.General. ExchangeID, MarketID and Key work the other way, turning
' the stored strings back into ids, so those strings must be ones gobjUtilityEMS can map. The
' BookType setter reads MarketID, so Market should be set before BookType. ValidateTransactionPwd
' can prompt for the shared transaction password and reports whether one is now present.
Namespace OrderEntry
Public Class OrderInfo
    Private mintMode As Integer
    Private mlngToken As Long
    Private mstrBuySellIndicator As String = ""
    Private mstrExchange As String = ""
    Private mstrMarket As String = ""
    Private mstrVolume As String = ""
    Private mstrVolumeRemaining As String = ""
    Private mstrDisclosedVolume As String = ""
    Private mstrPrice As String = ""
    Private mstrLtp As String = ""
    Private mstrTriggerPrice As String = ""
    Private mstrProtectionPercentage As String = ""
    Private mstrBackOfficeId As String = ""
    Private mstrUserId As String = ""
    Private mstrAdminUsId As String = ""
    Private mstrLoginId As String = ""
    Private mstrOrderType As String = ""
    Private mstrBookType As String = ""
    ''' <summary>
    ''' Written by the Key getter on every read, so it holds the last key that was built rather than
    ''' an independent value.
    ''' </summary>
    Private mstrKey As String = ""
    ''' <summary>
    ''' Unlike most string fields, this one, mstrExcelFlag and mstrOrderRemarks have no initializer,
    ''' so their getters return Nothing until a setter runs.
    ''' </summary>
    Private mstrMWLegID As String
    Private mstrOrderRetentionStatus As String = ""
    Private mblnImmediateOrCancel As Boolean
    Private mstrOrderId As String = ""
    Private mstrOrderNumber As String = ""
    Private mstrRowState As String = ""
    Private mstrTransactionCode As String = ""
    Private mstrSource As String = ""
    Private mblnUsedForBulkOrders As Boolean = False
    Private mstrExcelFlag As String
    Private mstrOrderRemarks As String
    Private mintDecimalLocator As Integer

    Public Property Mode() As Integer
        Get
            Return mintMode
        End Get
        Set(ByVal Value As Integer)
            mintMode = Value
        End Set
    End Property

    Public Property DecimalLocator() As Integer
        Get
            Return mintDecimalLocator
        End Get
        Set(ByVal Value As Integer)
            mintDecimalLocator = Value
        End Set
    End Property

    Public Property Token() As Long
        Get
            Return mlngToken
        End Get
        Set(ByVal Value As Long)
            mlngToken = Value
        End Set
    End Property
    Public Property UsedForBulkOrders() As Boolean
        Get
            Return mblnUsedForBulkOrders
        End Get
        Set(ByVal Value As Boolean)
            mblnUsedForBulkOrders = Value
        End Set
    End Property

    Public Property BuySellIndicator() As String
        Get
            Return mstrBuySellIndicator
        End Get
        Set(ByVal Value As String)
            ' Comparisons use the trimmed value, so " B " and "B" map the same way. Anything that
            ' matches neither code is stored trimmed but otherwise unchanged.
            If Value Is Nothing Then Value = ""
            If Value.Trim = Constants.General.BUY_VALUE Then
                mstrBuySellIndicator = Constants.General.BUY
            ElseIf Value.Trim = Constants.General.SELL_VALUE Then
                mstrBuySellIndicator = Constants.General.SELL
            Else
                mstrBuySellIndicator = Value.Trim
            End If
        End Set
    End Property

    ''' <summary>
    ''' Destination and Exchange both read and write mstrExchange, so setting either one replaces
    ''' the value seen through the other.
    ''' </summary>
    Public Property Destination() As String
        Get
            Return mstrExchange
        End Get
        Set(ByVal Value As String)
            ' Only a numeric code is translated through GetExchangeString. A non-numeric name is
            ' stored as given, without trimming.
            If (Value IsNot Nothing) AndAlso (IsNumeric(Value)) Then
                mstrExchange = gobjUtilityEMS.GetExchangeString(Value)
            Else
                If Value Is Nothing Then Value = ""
                mstrExchange = Value
            End If
        End Set
    End Property


    Public Property Exchange() As String
        Get
            Return mstrExchange
        End Get
        Set(ByVal Value As String)
            If (Value IsNot Nothing) AndAlso (IsNumeric(Value)) Then
                mstrExchange = gobjUtilityEMS.GetExchangeString(Value)
            Else
                If Value Is Nothing Then Value = ""
                mstrExchange = Value
            End If
        End Set
    End Property

    Public Property Market() As String
        Get
            Return mstrMarket
        End Get
        Set(ByVal Value As String)
            ' Same rule as Exchange: a numeric market code is converted to its display string, and
            ' anything else is kept untrimmed.
            If (Value IsNot Nothing) AndAlso (IsNumeric(Value)) Then
                mstrMarket = gobjUtilityEMS.GetMarketString(Value)
            Else
                If Value Is Nothing Then Value = ""
                mstrMarket = Value
            End If
        End Set
    End Property

    Public ReadOnly Property ExchangeID() As Integer
        Get
            ' A numeric stored string such as "3" returns 3 with no lookup. Otherwise the name is
            ' mapped back through GetExchangeId, and CInt throws if that result cannot be
            ' converted to an integer.
            If (mstrExchange IsNot Nothing) AndAlso (IsNumeric(mstrExchange)) Then
                Return CInt(mstrExchange)
            Else
                Return CInt(gobjUtilityEMS.GetExchangeId(mstrExchange))
            End If
        End Get
    End Property

    Public ReadOnly Property MarketID() As Integer
        Get
            ' Mirrors ExchangeID. A numeric string is parsed directly, and a market name goes
            ' through GetMarketId before CInt.
            If (mstrMarket IsNot Nothing) AndAlso (IsNumeric(mstrMarket)) Then
                Return CInt(mstrMarket)
            Else
                Return CInt(gobjUtilityEMS.GetMarketId(mstrMarket))
            End If
        End Get
    End Property

    Public Property Volume() As String
        Get
            Return mstrVolume
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            mstrVolume = Value.Trim
        End Set
    End Property

    Public Property VolumeRemaining() As String
        Get
            Return mstrVolumeRemaining
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            mstrVolumeRemaining = Value.Trim
        End Set
    End Property
    Public Property DisclosedVolume() As String
        Get
            Return mstrDisclosedVolume
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            mstrDisclosedVolume = Value.Trim
        End Set
    End Property

    Public Property Price() As String
        Get
            Return mstrPrice
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            ' A lone "/" is treated as a zero price. The check is on the trimmed value, so " / "
            ' also becomes "0.00".
            If Value.Trim = "/" Then Value = "0.00"

            mstrPrice = Value.Trim
        End Set
    End Property

    Public Property LTP() As String
        Get
            Return mstrLtp
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            ' Applies the same "/" to "0.00" rule as Price.
            If Value.Trim = "/" Then Value = "0.00"
            mstrLtp = Value.Trim
        End Set
    End Property

    Public Property TriggerPrice() As String
        Get
            Return mstrTriggerPrice
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            mstrTriggerPrice = Value.Trim
        End Set
    End Property

    Public Property ProtectionPercentage() As String
        Get
            Return mstrProtectionPercentage
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            mstrProtectionPercentage = Value.Trim
        End Set
    End Property

    Public Property BackOfficeId() As String
        Get
            Return mstrBackOfficeId
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            mstrBackOfficeId = Value.Trim
        End Set
    End Property

    Public Property OrderRetentionStatus() As String
        Get
            Return mstrOrderRetentionStatus
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            ' These comparisons use the raw value, unlike BuySellIndicator. A padded code
            ' therefore matches no constant and falls through to be stored trimmed.
            If Value = Constants.General.EOSESS_VALUE Then
                mstrOrderRetentionStatus = Constants.General.EOSESS
            ElseIf Value = Constants.General.EOTODY_VALUE Then
                mstrOrderRetentionStatus = Constants.General.EOTODY
            ElseIf Value = Constants.General.EOSTLM_VALUE Then
                mstrOrderRetentionStatus = Constants.General.EOSTLM
            Else
                mstrOrderRetentionStatus = Value.Trim
            End If
        End Set
    End Property

    Public Property OrderId() As String
        Get
            Return mstrOrderId
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            mstrOrderId = Value.Trim
        End Set
    End Property

    Public Property OrderNumber() As String
        Get
            Return mstrOrderNumber
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            mstrOrderNumber = Value.Trim
        End Set
    End Property


    Public Property OrderRemarks() As String
        Get
            Return mstrOrderRemarks
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            mstrOrderRemarks = Value.Trim
        End Set
    End Property


    Public Property RowState() As String
        Get
            Return mstrRowState
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            mstrRowState = Value.Trim
        End Set
    End Property

    Public Property TransactionCode() As String
        Get
            Return mstrTransactionCode
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            mstrTransactionCode = Value.Trim
        End Set
    End Property

    Public Property Source() As String
        Get
            Return mstrSource
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            mstrSource = Value.Trim
        End Set
    End Property

    Public Property ImmediateOrCancel() As Boolean
        Get
            Return mblnImmediateOrCancel
        End Get
        Set(ByVal Value As Boolean)
            mblnImmediateOrCancel = Value
        End Set
    End Property

    Public Property UserId() As String
        Get
            Return mstrUserId
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            mstrUserId = Value.Trim
        End Set
    End Property
    ' if admin is placing orders on behalf of sub broker or client(user id) 
    Public Property AdminUsId() As String
        Get
            Return mstrAdminUsId
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            mstrAdminUsId = Value.Trim
        End Set
    End Property
    ' if sub broker is placing for its client  or admin 
    Public Property LoginId() As String
        Get
            Return mstrLoginId
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            mstrLoginId = Value.Trim
        End Set
    End Property

    Public Property OrderType() As String
        Get
            Return mstrOrderType
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            mstrOrderType = Value.Trim
        End Set
    End Property

    Public Property BookType() As String
        Get
            Return mstrBookType
        End Get
        Set(ByVal Value As String)

            ' MarketID is computed from the current mstrMarket, so Market must already be set for
            ' this branch to pick the right case. There is no null guard here, and the value is
            ' stored untrimmed.
            If MarketID = Constants.General.SELRANEX_OFS_VALUE Then
                mstrBookType = Value
            Else
                ' For every other market, the RL and SL codes are swapped for their named
                ' order-type constants. Any other value passes through unchanged.
                If Value = Constants.General.ORDER_TYPE_RL_VALUE Then
                    mstrBookType = Constants.General.ORDER_TYPE_RL
                ElseIf Value = Constants.General.ORDER_TYPE_SL_VALUE Then
                    mstrBookType = Constants.General.ORDER_TYPE_SL
                Else
                    mstrBookType = Value
                End If
            End If
        End Set
    End Property

    Public Property Key() As String
        Get
            ' The key is rebuilt on every read as token^exchangeId^marketId. For example, token
            ' 500 gives "500^" followed by the exchange id, "^" and the market id. A token of zero
            ' or less yields an empty key, and any value assigned through the setter is
            ' overwritten on the next read.
            If mlngToken > 0 Then
                mstrKey = mlngToken & "^" & gobjUtilityEMS.GetExchangeId(mstrExchange) & "^" & gobjUtilityEMS.GetMarketId(mstrMarket)
            Else
                mstrKey = ""
            End If
            Return mstrKey
        End Get
        Set(ByVal Value As String)
            mstrKey = Value
        End Set
    End Property

    Public Property MWLegID() As String
        Get
            Return mstrMWLegID
        End Get
        Set(ByVal Value As String)
            mstrMWLegID = Value
        End Set
    End Property
    Public Property ExcelFlag() As String
        Get
            Return mstrExcelFlag
        End Get
        Set(ByVal value As String)
            mstrExcelFlag = value
        End Set
    End Property
    ''' <summary>
    ''' Returns True only if gstrTransactionPwd is non-blank once the optional prompt has finished.
    ''' If a password is already present, the dialog is skipped entirely.
    ''' </summary>
    Public Function ValidateTransactionPwd() As Boolean
        Dim objForm As frmLockTerminal

        If (String.IsNullOrWhiteSpace(gstrTransactionPwd) = True) Then

            ' The lock form is opened in transaction-password mode and shown modally, so execution
            ' waits here until the user closes it.
            objForm = New frmLockTerminal

            objForm.TransactionPwdValidation = True
            objForm.ShowDialog()
            ' A form shown with ShowDialog is not disposed when it closes, so it is released
            ' explicitly.
            objForm.Dispose()

            objForm = Nothing
        End If
        ' The shared variable is checked again after the dialog because the prompt may or may not
        ' have filled it. A cancelled or blank entry therefore still returns False.
        If (String.IsNullOrWhiteSpace(gstrTransactionPwd) = True) Then
            Return False
        Else
            Return True
        End If
    End Function
End Class
End Namespace
