Imports Constants.General

''' <summary>
''' A derivative, currency, commodity, debt or repo contract from the masters database. Prices
''' are held as whole numbers (paise): strike prices are the display value times 100, or times
''' 10000 on the currency market.
''' </summary>
<Serializable()> _
Public Class ContractBase
    Implements IScript

    Public Property Id As Long Implements IScript.Id
    Public Property Token As Long Implements IScript.Token
    Public Property Symbol As String = "" Implements IScript.Symbol
    Public Property Name As String = "" Implements IScript.Name
    Public Property ExchangeId As Integer Implements IScript.ExchangeId
    Public Property MarketId As Integer Implements IScript.MarketId
    Public Property defaultDQ As String = "" Implements IScript.defaultDQ
    Public Property defaultQTY As String = "" Implements IScript.defaultQTY
    Public Property defaultPrice As String = "" Implements IScript.defaultPrice
    Public Property defaultProtPer As String = "" Implements IScript.defaultProtPer
    Public Property IsDefaultOrdSettings As Boolean Implements IScript.IsDefaultOrdSettings

    Public Property InstrumentName As String = ""
    ''' <summary>The expiry as the masters store it (a number of seconds).</summary>
    Public Property ExpiryDate As Long
    Public Property DisplayExpiryDate As String = ""
    Public Property StrikePrice As Double = -1
    Public Property OptionType As String = ""
    Public Property BoardLotQuantity As Long Implements IScript.BoardLotQuantity
    Public Property TickSize As Long
    Public Property PQFactor As String = ""
    Public Property TradingUnit As String = ""
    Public Property TradingUnitDisplay As String = ""
    Public Property TradingLot As Double = 1
    Public Property QuotationUnit As String = ""
    Public Property QuotationMetric As String = ""
    Public Property Numerator As Long = -999
    Public Property Denominator As Long = -999
    Public Property Group As String = ""
    ''' <summary>The MCF/MNF flag column the contract search lists after the group.</summary>
    Public Property SCFIELD3 As String = ""
    Public Property IsSpreadContract As Boolean
    ''' <summary>Digits after the decimal point in this contract's prices.</summary>
    Public Property DecimalLocator As Integer = 2 Implements IScript.DecimalLocator

    Public ReadOnly Property DisplayStrikePrice As String
        Get
            Return GetDisplayStrikePrice(MarketId, CStr(StrikePrice))
        End Get
    End Property

    ''' <summary>
    ''' The strike price as shown: the stored value divided by 100, or by 10000 on the currency
    ''' market. Blank and -1 (no strike) are returned as they are.
    ''' </summary>
    Public Shared Function GetDisplayStrikePrice(ByVal pintMarketId As Integer, ByVal pstrStrikePrice As String) As String
        If pstrStrikePrice Is Nothing OrElse pstrStrikePrice.Trim = "" OrElse pstrStrikePrice.Trim = "-1" Then Return pstrStrikePrice
        If pintMarketId = SELRANEX_CURRENCY_VALUE Then Return CStr(CDbl(pstrStrikePrice) / Currency_Divisor)
        Return CStr(CDbl(pstrStrikePrice) / 100)
    End Function

    Public Overrides Function ToString() As String
        Return Symbol
    End Function
End Class

''' <summary>A contract read through the field-name map of its exchange and market.</summary>
<Serializable()> _
Public Class Contract
    Inherits ContractBase
End Class

''' <summary>An NSE contract.</summary>
<Serializable()> _
Public Class NSEContract
    Inherits ContractBase

    ''' <summary>True while the underlying is in the exchange's ban period.</summary>
    Public Property IsInBannedPeroid As Boolean
End Class

''' <summary>A ZALVITRO contract.</summary>
<Serializable()> _
Public Class ZALVITROContract
    Inherits ContractBase

    Public Property IsInBannedPeroid As Boolean
    Public Property Field3 As String = ""
End Class

''' <summary>
''' A VELROREN-market contract. RollOver is "action id,near token,far token" where the contract can
''' be rolled over, else blank.
''' </summary>
<Serializable()> _
Public Class VELRORENContract
    Inherits ContractBase

    Public Property RollOver As String = ""
End Class

''' <summary>A ZALVITRO repo contract: a security type, symbol, settlement and tenure to maturity.</summary>
<Serializable()> _
Public Class BSEREPOContract
    Inherits ContractBase

    Public Property SecurityType As String = ""
    Public Property SettlementType As String = ""
    Public Property Transferable As String = ""
    Public Property RepoTenure As String = ""
    Public Property DisplayMaturityDate As String = ""
End Class

''' <summary>A debt-market bond (WDM contracts).</summary>
<Serializable()> _
Public Class BOND
    Inherits ContractBase

    Public Property ISIN As String = ""
    Public Property Segment As String = ""
    Public Property FaceValue As Double
    Public Property Coupon As String = ""
    Public Property Accrued_Interest As Double
    Public Property IP_Period As String = ""
    Public Property Standard As String = ""
    Public Property ActualTickSize As Double
    Public Property LongExpiryDate As Long
    Public Property SettlementType As String = ""
End Class
