' Turns the order fields this class inherits into a checked submission, driven by a three-value
' state field that SaveOrder moves forward. The caller builds the object, often from a
' DerivativesOrderInfo copied by reflection, and sets BusinessLogic. It may call
' SetScriptInfoDetails to resolve ContractInfo, then calls SaveOrder, which runs ValidateOrder,
' can stop for confirmation, and sends on that call or a later one. Sending goes through
' SetValuesForOrderDtls, which builds one delimited record for the socket, or through the parallel
' arrays from GetNames and GetValues, which both use FNOBuySellParameters as their index. Replies
' on the HTTP route return through OrderResponseArrived, which reports through the OrderSent event
' just as SaveOrder does, and much of the behaviour reads shared globals such as gobjUtilityEMS,
' gblnLDBSelf, gblnLDBAll and the gstr order limits.
Imports Utilities
Imports System.Text
Imports Infrastructure
Imports Constants

Namespace OrderEntry


    ''' <summary>
    ''' Order entry for the derivative, currency, commodity, ITP and VELROREN markets. It validates the
    ''' inherited order fields per exchange, then sends them over the interactive socket or as
    ''' name/value arrays over HTTP.
    ''' </summary>
    Public Class DerivativesOrderEntry
        Inherits DerivativesOrderInfo


#Region "Enums"
        ''' <summary>
        ''' Each member's position is its index into the 41-slot arrays returned by GetNames and
        ''' GetValues, so the two arrays pair up slot by slot. Inserting or reordering members moves
        ''' every later field on the HTTP request. Slots that neither method fills stay Nothing.
        ''' ValidateOrder also returns these values through pintPropertyId to tell the caller which
        ''' input failed, for example Volume, which is 9, for a bad quantity.
        ''' </summary>
        Enum FNOBuySellParameters
            Token
            NseToken
            Destination
            Market
            InstrumentType
            Symbol
            ExpiryDate
            StrikePrice
            OptionType
            Volume
            Price
            TriggerPrice
            GoodTillDate
            VolumeRemaining
            BuySellIndicator
            UserId
            LoginId
            BackOfficeId
            GoodTillCancel
            IOC
            ProClientIndicator
            ParticipantCode
            TransactionCode
            OrderId
            OrderNumber
            Source
            RowState
            OrderType
            ClientType
            Settlor
            DisclosedVolume
            UserRemarks
            Name
            Reason
            Series
            ExcelFlag
            SolicitorPeriod
            ZalvitroToken
            Delivery
            QtyMCX
        End Enum

        ''' <summary>
        ''' Progress of SaveOrder on this object. It starts at ValidationRequired, moves to
        ''' SendForConfirmation once ValidateOrder passes, and moves to OrderEntered after a send.
        ''' Nothing in this class moves it back, so once OrderEntered is reached a further SaveOrder
        ''' call neither validates nor sends and returns False. Auto-quote calls set
        ''' SendForConfirmation directly and leave it there on the HTTP and add-socket paths, so the
        ''' same object can keep sending.
        ''' </summary>
        Public Enum ORDER_ENTRY_STATE
            ValidationRequired = 1
            SendForConfirmation = 2
            OrderEntered = 3
        End Enum

        ''' <summary>
        ''' Read through the inherited Mode property. None sends nothing, and SaveOrder routes
        ''' Arbitrage together with Add. In SetValuesForOrderDtls, tests written as Mode = Add put
        ''' Arbitrage on the non-add side: Source, UserId, OrderNumber, Settlor and the "2040|"
        ''' code. Tests written as Mode = Edit put it on the non-edit side: the add header code, no
        ''' OrderId, and remarks with "^". GetNames and GetValues test only for Edit, so there
        ''' Arbitrage is named and filled exactly like Add.
        ''' </summary>
        Public Enum MODES
            None
            Add
            Edit
            Arbitrage
        End Enum
        Public Const NO_OF_PARAMETERS As Int32 = 38

#End Region

#Region "Delegates....."
        ''' <summary>
        ''' Listeners receive a message text and a side code: "1" when the order or reply is judged
        ''' a buy, "2" otherwise. SaveOrder raises it after an HTTP send when gblnShowOrderSent is
        ''' on, taking the side from BuySellIndicator. OrderResponseArrived raises it for replies
        ''' that are not a success, taking the side from the reply text.
        ''' </summary>
        Public Delegate Sub OrderSentEventHandler(ByVal pstrMessage As String, pstrBuySellIndicator As String)
        Public Event OrderSent As OrderSentEventHandler
        ''' <summary>
        ''' Callback handed to GetDataFromServer and GetDataFromInteractiveServer so the HTTP reply
        ''' reaches OrderResponseArrived. Only the constructor that takes a DerivativesOrderInfo
        ''' assigns it; after New() it is still Nothing when SaveOrder passes it on.
        ''' </summary>
        Private mobjMessageArrivedDelegate As HTTPRequestHelper.HTTPHelper.ResponseReturned
#End Region

#Region "Variables....."
        ''' <summary>
        ''' Neither constructor sets this; it arrives only through the BusinessLogic property.
        ''' SetScriptInfoDetails, GetNames, GetValues and SetValuesForOrderDtls all dereference it.
        ''' ValidateOrder does too when neither LDB flag is set, and when it logs a missing
        ''' contract. It therefore has to be assigned before SaveOrder is called.
        ''' </summary>
        Private mobjBusinessLogic As Utilities.BusinessLogic
        Private mintOrderEntryState As Integer = ORDER_ENTRY_STATE.ValidationRequired
        ''' <summary>
        ''' Shared by every instance. When True, a SaveOrder call that passes validation returns
        ''' True at once with the state at SendForConfirmation. The order then goes out only on the
        ''' next SaveOrder call, which skips validation. A non-empty gstrOrderKey2 or a set
        ''' UsedForBulkOrders has the same effect.
        ''' </summary>
        Public Shared CONTROL_ON_ORDER_ENTRY As Boolean
#End Region

#Region "Order Constants based on COBOL...."
        ''' <summary>
        ''' A value containing "EARLY" makes a ZALVITRO VELROREN order send 5 in the SolicitorPeriod slot.
        ''' </summary>
        Public ErlyRecallRepay As String = ""
        ''' <summary>
        ''' Header pieces that SetValuesForOrderDtls appends, together with padded script fields,
        ''' before the pipe-separated part. Their exact lengths, spaces included, fix the column
        ''' position of everything after them, so any edit to their text must keep the length
        ''' unchanged. mstrSeries is overwritten with "*D" for DGCX commodities and keeps that value
        ''' for the rest of the object's life.
        ''' </summary>
        Private mstrMsgCode As String = "          "
        Private mstrTblName As String = "Orders                        "
        ''' <summary>
        ''' These two codes match the literal "2000|" and "2040|" fields written later in the same
        ''' record, but the header and the later field choose between them with different Mode
        ''' tests.
        ''' </summary>
        Private mstrAddOrdercd As String = "2000      "
        Private mstrEditOrdercd As String = "2040      "
        Private mstrDirection As String = "1"
        Private mstrIntToken As String = "0         "
        Private mstrISINNo As String = "                              "
        Private mstrSeries As String = "  "
        Private mstrMsgType As String = " "
        Private mstrFiller As String = "  "
        Private mstrToken2 As String = "0         "
        Private mstrMsgOrgTime As String = "0         "
        Private mstrPurpose As String = "P"

#End Region

#Region "Properties...."
        ''' <summary>
        ''' A Nothing value falls back to the global gobjBusinessLogic, so after any assignment the
        ''' field holds an object unless that global is itself Nothing. The getter has no such
        ''' fallback and returns Nothing until the property has been set once.
        ''' </summary>
        Public Property BusinessLogic() As Utilities.BusinessLogic
            Get
                Return mobjBusinessLogic
            End Get
            Set(ByVal Value As Utilities.BusinessLogic)
                If Value Is Nothing Then
                    mobjBusinessLogic = gobjBusinessLogic
                Else
                    mobjBusinessLogic = Value
                End If
            End Set
        End Property

        ''' <summary>
        ''' Exposes the ORDER_ENTRY_STATE value as an Integer, so compare it with the enum members
        ''' converted to Integer. SaveOrder is its only writer, which lets a caller see after a True
        ''' result whether the order stopped at SendForConfirmation or reached OrderEntered.
        ''' </summary>
        Public ReadOnly Property OrderEntryState() As Integer
            Get
                Return mintOrderEntryState
            End Get
        End Property
#End Region

#Region "Methods.....Public"

        ''' <summary>
        ''' Leaves BusinessLogic unset and the reply callback Nothing; the property must be assigned
        ''' before any method that looks up scripts or builds the request.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Copies each public property of the given object onto the property of the same name on
        ''' this object, skipping targets that cannot be written. A Nothing argument copies nothing
        ''' but still wires the reply callback. Any exception is logged and swallowed: copying stops
        ''' at the failing property and the callback assignment after the loop is skipped, so the
        ''' object can come out partly filled and without a callback.
        ''' </summary>
        Public Sub New(ByVal pobjDerivativesOrderInfo As DerivativesOrderInfo)
            Try
                If Not pobjDerivativesOrderInfo Is Nothing Then
                    Dim objOrderInfo As Reflection.PropertyInfo
                    Dim objOrderInfoeq As Reflection.PropertyInfo
                    Dim objOrderInfos As Reflection.PropertyInfo()
                    objOrderInfos = pobjDerivativesOrderInfo.GetType().GetProperties()
                    For Each objOrderInfoeq In objOrderInfos
                        objOrderInfo = Me.GetType().GetProperty(objOrderInfoeq.Name)
                        If objOrderInfo.CanWrite Then
                            If objOrderInfo.MemberType = Reflection.MemberTypes.Field OrElse objOrderInfo.MemberType = Reflection.MemberTypes.Property Then
                                If Not objOrderInfo Is Nothing Then
                                    objOrderInfo.SetValue(Me, objOrderInfoeq.GetValue(pobjDerivativesOrderInfo, Nothing), Nothing)
                                End If
                            End If
                        End If
                    Next
                End If
                mobjMessageArrivedDelegate = Nothing
                ' Bound after the copy so that replies to requests sent from this object reach
                ' OrderResponseArrived, which raises OrderSent on this same instance.
                mobjMessageArrivedDelegate = AddressOf OrderResponseArrived
            Catch exp As Exception
                Logger.WriteLog(exp.Message)
            End Try
        End Sub
        ''' <summary>
        ''' Resolves the contract into ContractInfo, then rewrites the script fields from it. If
        ''' InstrumentName, Symbol or ExpiryDate is blank, the lookup is by Token, and only when
        ''' Token is above 0. Otherwise it is by exchange, market, symbol, instrument, long expiry
        ''' date, actual strike price and option type. The SQL script store is used when gblnLDBSelf
        ''' or gblnLDBAll is set, otherwise BusinessLogic.ScriptDetails. There is no error handling
        ''' here, so a parse failure on an exchange or market id reaches the caller.
        ''' </summary>
        Public Sub SetScriptInfoDetails()
            Dim blnGetScriptByToken As Boolean = False
            ' Trim on these three properties throws if any of them is Nothing, so each must hold
            ' at least an empty string before this method runs.
            If Me.InstrumentName.Trim.Length = 0 _
                OrElse Me.Symbol.Trim.Length = 0 OrElse Me.ExpiryDate.Trim.Length = 0 Then
                blnGetScriptByToken = True
            End If
            ' AndAlso binds tighter than OrElse, so this reads as (BusinessLogic and its
            ' ScriptDetails exist) OrElse (gobjUtilitySQLScript exists). Either way the ids below
            ' come from mobjBusinessLogic.EMS, so BusinessLogic must be set.
            If Not Me.mobjBusinessLogic Is Nothing AndAlso Not Me.mobjBusinessLogic.ScriptDetails Is Nothing _
                OrElse (Not gobjUtilitySQLScript Is Nothing) Then
                If Market.ToUpper = General.SELRANEX_DERIVATIVE.ToUpper OrElse _
                (Market.ToUpper = General.SELRANEX_CURRENCY.ToUpper) OrElse (Market.ToUpper = General.SELRANEX_COMMODITIES.ToUpper OrElse _
                 (Market.ToUpper = General.SELRANEX_ITP.ToUpper) OrElse (Market.ToUpper = General.SELRANEX_VELROREN.ToUpper)) Then
                    ' Cleared before the lookup only for these five markets, so a failed lookup
                    ' leaves it Nothing. For any other market the previous ContractInfo is kept
                    ' and its values are written back onto the fields below.
                    Me.ContractInfo = Nothing
                    If Market.ToUpper = General.SELRANEX_COMMODITIES.ToUpper OrElse _
                        Market.ToUpper = General.SELRANEX_CURRENCY.ToUpper OrElse Market.ToUpper = General.SELRANEX_DERIVATIVE.ToUpper OrElse _
                        Market.ToUpper = General.SELRANEX_VELROREN.ToUpper OrElse Market.ToUpper = General.SELRANEX_ITP.ToUpper Then
                        If blnGetScriptByToken Then
                            ' A blank descriptive field with a Token of 0 or less means no lookup
                            ' at all: ContractInfo stays Nothing and the order keeps its fields as
                            ' they were.
                            If Token > 0 Then
                                If gblnLDBSelf OrElse gblnLDBAll Then
                                    Me.ContractInfo = gobjUtilitySQLScript.GetScript(Integer.Parse(mobjBusinessLogic.EMS.GetExchangeId(Exchange)), Token, Integer.Parse(mobjBusinessLogic.EMS.GetMarketId(Market.Trim)))
                                Else
                                    Me.ContractInfo = mobjBusinessLogic.ScriptDetails.GetScript(Integer.Parse(mobjBusinessLogic.EMS.GetExchangeId(Exchange)), Token, Integer.Parse(mobjBusinessLogic.EMS.GetMarketId(Market.Trim)))
                                End If
                            End If
                        Else
                            If gblnLDBSelf OrElse gblnLDBAll Then
                                ' The display expiry and strike are converted to their stored
                                ' forms before matching, the expiry through
                                ' GetLongExpiryDateForScript and the strike through
                                ' GetActualStrikePrice. ValidateOrder and GetValues apply the same
                                ' two conversions to the same fields.
                                Me.ContractInfo = gobjUtilitySQLScript.GetScript(CInt(mobjBusinessLogic.EMS.GetExchangeId(Me.Exchange)), CInt(mobjBusinessLogic.EMS.GetMarketId(Market.Trim)), Me.Symbol, Me.InstrumentName, gobjUtilitySQLScript.GetLongExpiryDateForScript(CInt(mobjBusinessLogic.EMS.GetExchangeId(Me.Exchange)), Me.ExpiryDate, mobjBusinessLogic.EMS.GetMarketId(Market)), Utilities.UtilitiesHelper.UtilityScript.GetActualStrikePrice(StrikePrice, CInt(mobjBusinessLogic.EMS.GetMarketId(Market))), OptionType)
                            Else
                                Me.ContractInfo = mobjBusinessLogic.ScriptDetails.GetScript(CInt(mobjBusinessLogic.EMS.GetExchangeId(Me.Exchange)), CInt(mobjBusinessLogic.EMS.GetMarketId(Market.Trim)), Me.Symbol, Me.InstrumentName, mobjBusinessLogic.ScriptDetails.GetLongExpiryDateForScript(CInt(mobjBusinessLogic.EMS.GetExchangeId(Me.Exchange)), Me.ExpiryDate, mobjBusinessLogic.EMS.GetMarketId(Market)), Utilities.UtilitiesHelper.UtilityScript.GetActualStrikePrice(StrikePrice, CInt(mobjBusinessLogic.EMS.GetMarketId(Market))), OptionType)
                            End If
                        End If
                    End If
                End If
            End If

            ' On a match the order's fields take the contract's display forms, and Token and
            ' DecimalLocator take the contract's values. Expiry and strike therefore stay in
            ' display form, which is the form GetValues converts back before sending.
            If Not Me.ContractInfo Is Nothing Then

                Me.InstrumentName = Me.ContractInfo.InstrumentName
                Me.Symbol = Me.ContractInfo.Symbol
                Me.Name = Me.ContractInfo.Name
                Me.ExpiryDate = Me.ContractInfo.DisplayExpiryDate
                Me.StrikePrice = Me.ContractInfo.DisplayStrikePrice
                Me.OptionType = Me.ContractInfo.OptionType

                Me.Token = Me.ContractInfo.Id
                Me.DecimalLocator = Me.ContractInfo.DecimalLocator
            End If
        End Sub

        ''' <summary>
        ''' Runs the checks below in a fixed order and stops at the first failure. On failure it
        ''' sets pstrError and sets pintPropertyId to the FNOBuySellParameters slot to highlight, or
        ''' to 90 when the order value is too large. An exception inside the Try is logged and gives
        ''' False with pstrError left as it was, so a caller can get False with no message. One
        ''' example is a GOOD_TILL_DATE value that CDbl cannot convert. The contract found here
        ''' lives only in objContract; ContractInfo is neither read nor set.
        ''' </summary>
        Public Function ValidateOrder(ByRef pstrError As String, Optional ByRef pintPropertyId As Integer = 0, Optional ByVal pblnAllowQtyAboveMaxQty As Boolean = False, Optional ByVal pblnAllowValueAboveMaxValue As Boolean = False, Optional ByVal pblncheckProtPercn As Boolean = True) As Boolean
            Dim objContract As Utilities.ContractBase = Nothing
            Dim MaxPercnChangeAllowed As Double = 10
            ' Computed before the Try from the global gobjUtilityEMS, so a failure here escapes to
            ' the caller instead of being logged. These ids drive most checks, while the
            ' protection-percentage step further down reads the inherited ExchangeID and MarketID
            ' instead.
            Dim intExchange As Integer = gobjUtilityEMS.GetExchangeId(Me.Exchange)
            Dim intMarket As Integer = gobjUtilityEMS.GetMarketId(Me.Market)
            Try
                ' Reported against the Destination slot, which is the slot where GetValues sends
                ' the exchange id.
                If Exchange = "" Then
                    pstrError = "Please select a valid Exchange"
                    pintPropertyId = FNOBuySellParameters.Destination
                    Return False
                End If
                ' For these five markets the contract is looked up by its descriptive fields,
                ' never by Token, and a miss fails with the inputs logged for tracing. Any other
                ' market skips the lookup and leaves objContract Nothing, so every later check
                ' guarded by a Nothing test on objContract is skipped.
                If intMarket = General.SELRANEX_DERIVATIVE_VALUE OrElse _
                    (intMarket = General.SELRANEX_CURRENCY_VALUE) OrElse intMarket = General.SELRANEX_COMMODITIES_VALUE _
                    OrElse intMarket = General.SELRANEX_ITP_VALUE OrElse intMarket = General.SELRANEX_VELROREN_VALUE Then
                    If gblnLDBSelf OrElse gblnLDBAll Then
                        objContract = gobjUtilitySQLScript.GetScript(intExchange, intMarket, Symbol, InstrumentName, gobjUtilitySQLScript.GetLongExpiryDateForScript(intExchange, ExpiryDate, intMarket), Utilities.UtilitiesHelper.UtilityScript.GetActualStrikePrice(StrikePrice, intMarket), OptionType)
                    Else
                        ' The lookup itself goes through gobjUtilityScript, but the long expiry
                        ' date it matches on comes from BusinessLogic.ScriptDetails.
                        objContract = gobjUtilityScript.GetScript(intExchange, intMarket, Symbol, InstrumentName, mobjBusinessLogic.ScriptDetails.GetLongExpiryDateForScript(intExchange, ExpiryDate, intMarket), Utilities.UtilitiesHelper.UtilityScript.GetActualStrikePrice(StrikePrice, intMarket), OptionType)
                    End If
                    If objContract Is Nothing Then
                        Dim strError As String = "Contract not found"
                        pstrError = strError
                        pintPropertyId = FNOBuySellParameters.Symbol
                        Logger.WriteLog("Error :" & strError)
                        Logger.WriteLog("Exchange : -" & intExchange)
                        Logger.WriteLog("Market : -" & mobjBusinessLogic.EMS.GetMarketId(Market.Trim))
                        Logger.WriteLog("Symbol : -" & Symbol)
                        Logger.WriteLog("InstrumentName : -" & InstrumentName)
                        Logger.WriteLog("Expiry Date : -" & ExpiryDate)
                        Logger.WriteLog("Strike Price : -" & StrikePrice)
                        Logger.WriteLog("Option Type  : -" & OptionType)
                        Return False
                    End If
                    ' Outside the currency market, USE and ZALVITRO contracts with a token of 10000000
                    ' or more are refused.
                    If intMarket <> General.SELRANEX_CURRENCY_VALUE Then
                        If intExchange = General.EX_USE_VALUE OrElse intExchange = General.EX_ZALVITRO_VALUE Then
                            If objContract.Token >= 10000000 Then
                                pstrError = "Order Entry Not Allowed For The Scrip"
                                pintPropertyId = FNOBuySellParameters.Symbol
                                Return False
                            End If
                        End If
                    End If
                End If


                ' Days are checked with ValidateVolume against the bounds 100 and -1. The
                ' seven-day rule below then applies to NCDEX, NMCE, ZALVITRO and USE.
                If intExchange <> General.EX_NSE_VALUE Then
                    If Me.GoodTillCancel.Trim().ToUpper() = General.GOOD_TILL_DAYS.ToUpper() Then
                        Dim strError As String = Utilities.UtilityValidateChar.ValidateVolume(Me.GoodTillDate, 100L, -1L, 0, True)
                        If strError.Trim.ToUpper() <> "Success".ToUpper() Then
                            pstrError = strError
                            pintPropertyId = FNOBuySellParameters.GoodTillDate
                            Return False
                        End If
                    End If
                End If
                ' The validity text decides the rule. Blank or GOOD_TILL_CANCEL passes.
                ' GOOD_TILL_DAYS must pass ValidateGTD, so "8" fails with the seven-day message.
                ' GOOD_TILL_DATE needs GoodTillDate above 0, so "0" fails, while text CDbl cannot
                ' read ends in the catch. Any other text passes unchecked.
                If intExchange = General.EX_NCDEX_VALUE OrElse intExchange = General.EX_NMCE_VALUE OrElse _
                    intExchange = General.EX_ZALVITRO_VALUE OrElse intExchange = General.EX_USE_VALUE Then
                    If GoodTillCancel.Trim().ToUpper() = "" Then
                    Else
                        If Not GoodTillCancel.Trim().ToUpper() = General.GOOD_TILL_CANCEL.ToUpper() Then
                            If GoodTillCancel.Trim().ToUpper() = General.GOOD_TILL_DAYS.ToUpper() Then
                                Dim strGTDValidation As String = DerivativesOrderEntry.ValidateGTD(GoodTillDate)
                                If strGTDValidation.Trim = "" Then
                                Else
                                    pstrError = strGTDValidation
                                    pintPropertyId = FNOBuySellParameters.GoodTillDate
                                    Return False
                                End If
                            ElseIf GoodTillCancel.Trim().ToUpper() = General.GOOD_TILL_DATE.ToUpper() Then
                                If CDbl(Me.GoodTillDate) > 0 Then
                                Else
                                    pstrError = " Validate Good Till Date"
                                    pintPropertyId = FNOBuySellParameters.GoodTillDate
                                    Return False
                                End If
                            End If
                        End If
                    End If
                End If


                If Not objContract Is Nothing Then
                    ' This base date has to match the date the contract's ExpiryDate is counted
                    ' from in seconds. The code takes that to be 1970-01-01 for MCX and DGCX and
                    ' 1980-01-01 for every other exchange.
                    Dim BenchDate As String = "1980-01-01"
                    If intExchange = General.EX_MCX_VALUE OrElse intExchange = General.EX_DGCX_VALUE Then
                        BenchDate = "1970-01-01"
                    End If
                    Dim lngCurrentDate As Int64 = DateDiff(DateInterval.Second, CDate(BenchDate), Today) 'number of seconds since the bench date
                    Dim lngExpDate As Int64
                    Dim lnGTDDate As Int64
                    ' Rounds the expiry to a whole day and steps back a day when rounding went up,
                    ' giving the start of the expiry day. Example: 1000000 seconds is 11.57 days
                    ' and rounds to 12 days (1036800). That is above 1000000, so 950400, exactly
                    ' 11 days, is used.
                    lngExpDate = System.Math.Round(objContract.ExpiryDate / 86400)
                    lngExpDate = lngExpDate * 86400
                    If lngExpDate > objContract.ExpiryDate Then
                        lngExpDate = lngExpDate - 86400
                    End If
                    Dim lngNoOfDays As Int64 = lngExpDate - lngCurrentDate
                    If lngNoOfDays >= 0 Then
                        If intExchange <> General.EX_NSE_VALUE Then
                            If Me.GoodTillCancel.Trim().ToUpper() = General.GOOD_TILL_DAYS.ToUpper() Then
                                If GoodTillDate.Trim.Length > 0 Then
                                    lngExpDate = lngExpDate + 86400
                                    If CLng(GoodTillDate.Trim) > 0 Then
                                        If (CLng(GoodTillDate.Trim) * 86400 + lngCurrentDate) > lngExpDate Then
                                        End If
                                        lnGTDDate = (lngExpDate - lngCurrentDate) / 86400
                                        If lnGTDDate <= 7 Then
                                        End If
                                    End If

                                End If
                            End If
                        End If
                    End If
                End If
                ' The quantity is checked with ValidateVolume against the bounds 9999999999 and 1.
                ' Any result other than Success fails against the Volume slot, with "Quantity : "
                ' in front of the message.
                Dim strErrorMessage As String = Utilities.UtilityValidateChar.ValidateVolume(Volume, 9999999999L, 1L, 0, False)
                If strErrorMessage.Trim.ToUpper() <> "Success".ToUpper() Then
                    pstrError = "Quantity : " & strErrorMessage
                    pintPropertyId = FNOBuySellParameters.Volume
                    Return False
                End If

                ' Each global limit applies only when its text is numeric, so a blank limit
                ' switches that check off. pblnAllowQtyAboveMaxQty disables the maximum check, the
                ' minimum check and the disclosed-maximum check below. Example: a maximum of
                ' "5000" refuses a quantity of 6000, and a minimum of "10" refuses 5.
                If IsNumeric(gstrMaxOrderQuantity) AndAlso (pblnAllowQtyAboveMaxQty = False) AndAlso _
                    CLng(gstrMaxOrderQuantity) < Long.Parse(Volume) Then
                    strErrorMessage = "The quantity entered is more than the Maximum Quantity " & gstrMaxOrderQuantity & " set."
                    pstrError = strErrorMessage
                    pintPropertyId = FNOBuySellParameters.Volume
                    Return False
                End If
                If IsNumeric(gstrMinOrderQuantity) AndAlso _
                    (pblnAllowQtyAboveMaxQty = False) AndAlso _
                    CLng(gstrMinOrderQuantity) > Long.Parse(Volume) Then
                    strErrorMessage = "The quantity entered is less than the Minimum Quantity " & gstrMinOrderQuantity & " set."
                    pstrError = strErrorMessage
                    pintPropertyId = FNOBuySellParameters.Volume
                    Return False
                End If
                ' A blank DisclosedVolume is written back to the order as 0 here, so GetValues and
                ' the socket record then send "0". This happens only while the maximum-quantity
                ' check is active.
                If IsNumeric(gstrMaxOrderQuantity) AndAlso (pblnAllowQtyAboveMaxQty = False) Then
                    If Me.DisclosedVolume.Trim.Length = 0 Then
                        Me.DisclosedVolume = 0
                    End If
                    If (CLng(gstrMaxOrderQuantity) < Long.Parse(Me.DisclosedVolume)) Then
                        strErrorMessage = "The Disclosed quantity entered is more than the Maximum Quantity " & gstrMaxOrderQuantity & " set."
                        pstrError = strErrorMessage
                        pintPropertyId = FNOBuySellParameters.DisclosedVolume
                        Return False
                    End If
                End If
                ' The disclosed quantity may not exceed the full quantity: 500 disclosed against a
                ' quantity of 400 fails, while 400 passes.
                If Me.DisclosedVolume.Trim.Length > 0 AndAlso Me.Volume.Trim.Length > 0 Then
                    If Long.Parse(DisclosedVolume) > Long.Parse(Volume) Then
                        strErrorMessage = "The Disclosed quantity cannot be greater than the actual quantity."
                        pstrError = strErrorMessage
                        pintPropertyId = FNOBuySellParameters.DisclosedVolume
                        Return False
                    End If
                End If
                ' special case fos ZALVITRO derivatives and currency boardlot need not be checked
                'special case for Commodities of NSE and ZALVITRO at disclosed qty  accepts <10%
                If intExchange <> General.EX_MCX_VALUE AndAlso intExchange <> General.EX_DGCX_VALUE AndAlso intExchange <> General.EX_ZALVITRO_VALUE AndAlso intMarket <> General.SELRANEX_COMMODITIES_VALUE AndAlso intExchange <> General.EX_USE_VALUE AndAlso intMarket <> General.SELRANEX_CURRENCY_VALUE Then
                    If Me.DisclosedVolume.Trim.Length > 0 AndAlso _
                                    Long.Parse(Me.DisclosedVolume) > 0 AndAlso Not objContract Is Nothing Then
                        ' Example: a board lot of 50 refuses a disclosed 120, which leaves a
                        ' remainder of 20, and accepts 150. A blank or zero disclosed quantity is
                        ' not tested.
                        If Long.Parse(DisclosedVolume) Mod Long.Parse(objContract.BoardLotQuantity) <> 0 Then
                            strErrorMessage = "Please enter a valid Disclosed Qty which is multiple of " & objContract.BoardLotQuantity
                            pstrError = strErrorMessage
                            pintPropertyId = FNOBuySellParameters.DisclosedVolume
                            Return False
                        End If
                    End If
                End If
                If intMarket = General.SELRANEX_COMMODITIES_VALUE AndAlso _
                    (intExchange = General.EX_MCX_VALUE OrElse intExchange = General.EX_DGCX_VALUE) Then
                    MaxPercnChangeAllowed = 25  'Disclosed cannot be less than 25 % in MCX and DGCX commodities
                ElseIf intMarket = General.SELRANEX_CURRENCY_VALUE AndAlso intExchange = General.EX_MCX_VALUE Then
                    MaxPercnChangeAllowed = 20  'Disclosed cannot be less than 20 % in MCX currency
                Else
                    MaxPercnChangeAllowed = 10  'Disclosed cannot be less than 10 % elsewhere
                End If
                ' Example: a quantity of 1000 at 10% needs at least 100 disclosed, so 99 fails; an
                ' MCX commodity at 25% needs 250. A blank or zero disclosed quantity passes. ZALVITRO
                ' has no minimum.
                If intExchange <> General.EX_ZALVITRO_VALUE Then
                    If Me.DisclosedVolume.Trim.Length > 0 AndAlso _
                               Long.Parse(Me.DisclosedVolume) > 0 AndAlso Double.Parse(Me.DisclosedVolume) < (Double.Parse(Me.Volume) * (MaxPercnChangeAllowed / 100)) Then
                        strErrorMessage = "Please enter a valid Disclosed Qty which more than " & MaxPercnChangeAllowed & "% of Qty " & Me.Volume & ". "
                        pstrError = strErrorMessage
                        pintPropertyId = FNOBuySellParameters.DisclosedVolume
                        Return False
                    End If
                End If
                ' Allowed decimals are 4 for currency, the contract's DecimalLocator for ZALVITRO and
                ' NSE commodities, and 2 elsewhere.
                If intMarket = General.SELRANEX_CURRENCY_VALUE Then
                    strErrorMessage = Utilities.UtilityValidateChar.ValidatePrice(Price, 9999999999.0, -9999999999.0, 4, True)
                Else
                    If (intExchange = General.EX_ZALVITRO_VALUE OrElse intExchange = General.EX_NSE_VALUE) AndAlso _
                        intMarket = General.SELRANEX_COMMODITIES_VALUE Then
                        strErrorMessage = Utilities.UtilityValidateChar.ValidatePrice(Price, 9999999999.0, -9999999999.0, objContract.DecimalLocator, True)
                    Else
                        strErrorMessage = Utilities.UtilityValidateChar.ValidatePrice(Price, 9999999999.0, -9999999999.0, 2, False)
                        ' A ZALVITRO VELROREN price entered as zero is refused. A blank price is not caught
                        ' by this check.
                        If intExchange = General.EX_ZALVITRO_VALUE AndAlso intMarket = General.SELRANEX_VELROREN_VALUE Then
                            If Price.Trim() <> "" AndAlso CDec(Price) = 0 Then
                                strErrorMessage = "LIMIT PRICE BEYOND CIRCUIT LIMIT"
                                pstrError = strErrorMessage
                                pintPropertyId = FNOBuySellParameters.Price
                                Return False
                            End If
                        End If
                    End If
                End If
                ' One test serves all three ValidatePrice branches above; any result other than
                ' Success fails against the Price slot.
                If strErrorMessage.Trim.ToUpper() <> "Success".ToUpper() Then
                    pstrError = strErrorMessage
                    pintPropertyId = FNOBuySellParameters.Price
                    Return False
                End If

                ' The band applies only to positive prices outside ZALVITRO and outside the derivative
                ' and currency markets. The contract's default percentage is used when
                ' IsDefaultOrdSettings is set. Otherwise glngDefaultProtectionPercentage is used,
                ' and only when gblnUseDefaultProtectionPercentage is on.
                If pblncheckProtPercn Then
                    ' This gate uses the inherited ExchangeID and MarketID, not intExchange and
                    ' intMarket. Those properties must describe the same exchange and market for
                    ' this gate to agree with the other checks.
                    If ExchangeID <> General.EX_ZALVITRO_VALUE AndAlso _
                                        Me.MarketID <> General.SELRANEX_DERIVATIVE_VALUE AndAlso
                                        Me.MarketID <> General.SELRANEX_CURRENCY_VALUE Then
                        If IsNumeric(Me.Price) = True Then
                            If CDbl(Me.Price) > 0 Then
                                ' A contract with IsDefaultOrdSettings set but a non-numeric
                                ' defaultProtPer gets no band check at all. It does not fall back
                                ' to the global percentage.
                                If objContract.IsDefaultOrdSettings = True Then
                                    If IsNumeric(objContract.defaultProtPer) = True Then
                                        If Me.validateForProtPercentage(CDbl(objContract.defaultProtPer), pstrError) = False Then
                                            pintPropertyId = FNOBuySellParameters.Price
                                            Return False
                                        End If
                                    End If
                                Else
                                    If gblnUseDefaultProtectionPercentage Then
                                        If Me.validateForProtPercentage(glngDefaultProtectionPercentage, pstrError) = False Then
                                            pintPropertyId = FNOBuySellParameters.Price
                                            Return False
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If

                ' The value is the price, shifted 2 decimal places (4 for currency, then divided
                ' by 100), times quantity, compared with gstrMaxOrderValue in the same units; the
                ' message divides by 100 for display. Example: 123.45 at quantity 10 gives 12345 ×
                ' 10 = 123450. USE currency also multiplies by the board lot.
                ' pblnAllowValueAboveMaxValue lets a larger value through.
                Dim cLngValue As Int64 = 0
                If IsNumeric(gstrMaxOrderValue) Then
                    If intMarket = General.SELRANEX_CURRENCY_VALUE Then
                        If intExchange = General.EX_USE_VALUE Then
                            cLngValue = CLng(Long.Parse(UtilityValidateChar.ShiftDecimalInText(Me.Price, 4)) * Long.Parse(Me.Volume) * objContract.BoardLotQuantity / 100)
                        Else
                            ' Example: a price of 82.5 shifts to 825000; times a quantity of 1000
                            ' that is 825000000, and over 100 it is 8250000. The division produces
                            ' a Double, which is rounded back into Int64.
                            cLngValue = Long.Parse(UtilityValidateChar.ShiftDecimalInText(Me.Price, 4)) * Long.Parse(Me.Volume) / 100
                        End If
                    Else
                        cLngValue = Long.Parse(UtilityValidateChar.ShiftDecimalInText(Me.Price, 2)) * Long.Parse(Me.Volume)
                    End If
                    ' 90 is not a member of FNOBuySellParameters, so a caller that maps
                    ' pintPropertyId to an input field has to handle it separately. The message
                    ' shows the limit divided by 100 with two decimals, so 50000000 appears as
                    ' 500000.00.
                    If CLng(gstrMaxOrderValue) < cLngValue Then
                        If pblnAllowValueAboveMaxValue = False Then
                            strErrorMessage = "The value entered is more than the Maximum Value " & Format(CLng(gstrMaxOrderValue) / 100, "###0.00") & " set."
                            pstrError = strErrorMessage
                            pintPropertyId = 90
                            Return False
                        End If
                    End If
                End If
                ' Price tick rules by exchange: NSE outside commodities has none. NCDEX, NMCE, USE
                ' and ZALVITRO outside commodities check in paise, or in 10^-7 rupee in the
                ' currency market. ZALVITRO and NSE commodities check in 10^-4 rupee further down.
                ' MCX and DGCX prices are not tick-checked here, and a blank or zero price skips
                ' the check.
                If Not objContract Is Nothing Then

                    If intExchange = General.EX_NSE_VALUE AndAlso intMarket <> General.SELRANEX_COMMODITIES_VALUE Then
                        'No tick size validation for NSE outside commodities
                    ElseIf intExchange = General.EX_NCDEX_VALUE OrElse intExchange = General.EX_NMCE_VALUE _
                        OrElse (intExchange = General.EX_ZALVITRO_VALUE AndAlso intMarket <> General.SELRANEX_COMMODITIES_VALUE) OrElse _
                                intExchange = General.EX_USE_VALUE Then
                        If Me.Price.Length > 0 AndAlso CDbl(Me.Price.Trim) > 0 Then


                            If intMarket = General.SELRANEX_CURRENCY_VALUE Then

                                ' Example: a tick of 25000 is 0.0025 rupee. A price of 82.1225
                                ' shifts to 821225000, an exact multiple, and passes, while
                                ' 82.1234 leaves a remainder and fails.
                                If CLng(UtilityValidateChar.ShiftDecimalInText(Me.Price, 7)) Mod objContract.TickSize <> 0 Then
                                    pstrError = "Please enter a valid Price which is a multiple of " & objContract.TickSize / 10000000 & " Rupees "
                                    pintPropertyId = FNOBuySellParameters.Price
                                    Return False
                                End If
                            Else
                                ' Example: a tick of 5 paise accepts 100.05, which shifts to
                                ' 10005, and refuses 100.07, which shifts to 10007 and leaves 2.
                                If CLng(UtilityValidateChar.ShiftDecimalInText(Me.Price, 2)) Mod objContract.TickSize <> 0 Then
                                    pstrError = "Please enter a valid Price which is a multiple of " & _
                                        objContract.TickSize & " paise"
                                    pintPropertyId = FNOBuySellParameters.Price
                                    Return False
                                End If
                            End If
                        End If
                    End If
                    If intExchange = General.EX_ZALVITRO_VALUE OrElse intExchange = General.EX_NSE_VALUE Then

                        ' Example: a tick of 100 is 0.01 rupee. A price of 250.01 shifts to
                        ' 2500100 and passes, while 250.015 shifts to 2500150, leaves 50 and
                        ' fails.
                        If intMarket = General.SELRANEX_COMMODITIES_VALUE AndAlso Me.Price.Length > 0 AndAlso CDbl(Me.Price.Trim) > 0 Then
                            ' ZALVITRO and NSE commodity ticks are in units of 10^-4 rupee.
                            If CLng(UtilityValidateChar.ShiftDecimalInText(Me.Price, 4)) Mod objContract.TickSize <> 0 Then
                                pstrError = "Please enter a valid Price which is a multiple of " & objContract.TickSize / 10000 & " Rupees "
                                pintPropertyId = FNOBuySellParameters.Price
                                Return False
                            End If
                        End If


                    End If
                End If
                ' The trigger price uses the same decimals as the price: 4 for currency,
                ' DecimalLocator for ZALVITRO and NSE commodities, and 2 elsewhere. NMCE is the
                ' exception and is checked first: it is held between the bounds 99.9 and 0 with 4
                ' decimals. A result other than Success fails against the TriggerPrice slot.
                If intExchange = General.EX_NMCE_VALUE Then
                    strErrorMessage = Utilities.UtilityValidateChar.ValidatePrice(TriggerPrice, 99.9, 0, 4, True)
                ElseIf intMarket = General.SELRANEX_CURRENCY_VALUE Then
                    strErrorMessage = Utilities.UtilityValidateChar.ValidatePrice(TriggerPrice, 9999999999.0, -9999999999.0, 4, True)
                Else
                    If (intExchange = General.EX_ZALVITRO_VALUE OrElse intExchange = General.EX_NSE_VALUE) AndAlso _
                        intMarket = General.SELRANEX_COMMODITIES_VALUE Then
                        strErrorMessage = Utilities.UtilityValidateChar.ValidatePrice(TriggerPrice, 9999999999.0, -9999999999.0, objContract.DecimalLocator, True)
                    Else
                        strErrorMessage = Utilities.UtilityValidateChar.ValidatePrice(TriggerPrice, 9999999999.0, -9999999999.0, 2, True)
                    End If
                End If
                If strErrorMessage.Trim.ToUpper() <> "Success".ToUpper() Then
                    pstrError = strErrorMessage
                    pintPropertyId = FNOBuySellParameters.TriggerPrice
                    Return False
                End If
                ' Stop-loss orders need a non-zero trigger. OCO orders need a stop price, except
                ' in the VELROREN market.
                If OrderType = General.ORDER_TYPE_STOPLOSS_NONCONV_VALUE OrElse OrderType = General.ORDER_TYPE_SL_VALUE Then
                    If TriggerPrice.Length = 0 OrElse CDbl(TriggerPrice.Trim) = 0 Then
                        strErrorMessage = "Please enter TriggerPrice for StopLoss order."
                        pstrError = strErrorMessage
                        pintPropertyId = FNOBuySellParameters.TriggerPrice
                        Return False
                    End If
                ElseIf OrderType = General.ORDER_TYPE_OCO_VALUE Then
                    If Me.MarketID <> General.SELRANEX_VELROREN_VALUE Then
                        If TriggerPrice.Length = 0 OrElse CDbl(TriggerPrice.Trim) = 0 Then
                            strErrorMessage = "Please enter StopPrice for OCO order."
                            pstrError = strErrorMessage
                            pintPropertyId = FNOBuySellParameters.TriggerPrice
                            Return False
                        End If
                    End If
                End If
                ' With a price of 0, the trigger field is checked as a protection percentage, so
                ' 150 fails and 100 passes. Only ORDER_TYPE_SL_VALUE is exempt;
                ' ORDER_TYPE_STOPLOSS_NONCONV_VALUE orders are still checked.
                If OrderType <> General.ORDER_TYPE_SL_VALUE Then
                    If CDbl(Me.Price) = 0 AndAlso Me.TriggerPrice.Length > 0 AndAlso CDbl(Me.TriggerPrice) > 100 Then
                        strErrorMessage = "Please enter valid Protection percentage."
                        pstrError = strErrorMessage
                        pintPropertyId = FNOBuySellParameters.TriggerPrice
                        Return False
                    End If
                End If
                Dim lngPrice As Long
                Dim lngTriggerPrice As Long

                ' Skipped for NMCE, ZALVITRO and USE. Both prices are scaled by 100 into Long before
                ' comparing. A buy trigger may be at or below the price, and a sell trigger at or
                ' above it. Any indicator other than BUY is treated as a sell. A zero trigger or
                ' zero price skips the comparison, while a trigger with a blank price is refused.
                If intExchange <> General.EX_NMCE_VALUE AndAlso _
                    intExchange <> General.EX_ZALVITRO_VALUE AndAlso intExchange <> General.EX_USE_VALUE AndAlso Me.TriggerPrice.Length > 0 Then

                    ' Example for a buy at a price of 100.00 (10000): a trigger of 99.50 gives
                    ' 9950 and passes, while 100.50 gives 10050 and fails. A sell at the same
                    ' price reverses both outcomes.
                    lngTriggerPrice = CDbl(TriggerPrice) * 100

                    If lngTriggerPrice <= 0 Then

                    ElseIf Me.Price.Length > 0 Then
                        lngPrice = (CDbl(Me.Price) * 100)
                        If lngPrice = 0 Then
                        ElseIf Me.BuySellIndicator.ToUpper = General.BUY.ToUpper() Then
                            If lngTriggerPrice <= lngPrice Then

                            Else
                                strErrorMessage = "The Trigger Price should be less than the Price."
                                pstrError = strErrorMessage
                                pintPropertyId = FNOBuySellParameters.TriggerPrice
                                Return False
                            End If
                        Else
                            If lngTriggerPrice >= lngPrice Then

                            Else
                                strErrorMessage = "The Trigger Price should be greater than the Price."
                                pstrError = strErrorMessage
                                pintPropertyId = FNOBuySellParameters.TriggerPrice
                                Return False
                            End If
                        End If
                    Else
                        strErrorMessage = "Please enter a valid Price and Trigger Price"
                        pstrError = strErrorMessage
                        pintPropertyId = FNOBuySellParameters.Price
                        Return False
                    End If
                End If

                ' Only NSE, NCDEX, NMCE, ZALVITRO and USE triggers are tick-checked, and NSE outside
                ' commodities is included here even though its price was not. A trigger of 0
                ' always passes the remainder test.
                If Not objContract Is Nothing Then
                    If intExchange <> General.EX_NSE_VALUE AndAlso intExchange <> General.EX_NCDEX_VALUE AndAlso intExchange <> General.EX_NMCE_VALUE AndAlso intExchange <> General.EX_ZALVITRO_VALUE AndAlso intExchange <> General.EX_USE_VALUE Then

                    ElseIf TriggerPrice.Length > 0 Then
                        If intMarket = General.SELRANEX_CURRENCY_VALUE Then

                            If CLng(UtilityValidateChar.ShiftDecimalInText(Me.TriggerPrice, 7)) Mod objContract.TickSize <> 0 Then
                                pstrError = "Please enter a valid Trigger Price which is a multiple of " & _
                                    objContract.TickSize / 10000000 & " Rupees "
                                pintPropertyId = FNOBuySellParameters.TriggerPrice
                                Return False
                            End If
                        Else
                            ' Commodity triggers on ZALVITRO and NSE use the 10^-4 rupee scale of
                            ' the matching price check. Every other exchange in this branch, NSE
                            ' outside commodities included, uses paise.
                            If (intExchange = General.EX_ZALVITRO_VALUE OrElse intExchange = General.EX_NSE_VALUE) AndAlso _
                                intMarket = General.SELRANEX_COMMODITIES_VALUE Then
                                If CLng(UtilityValidateChar.ShiftDecimalInText(Me.TriggerPrice, 4)) Mod objContract.TickSize <> 0 Then
                                    pstrError = "Please enter a valid Trigger Price which is a multiple of " & objContract.TickSize / 10000 & " paise "
                                    pintPropertyId = FNOBuySellParameters.TriggerPrice
                                    Return False
                                End If
                            Else
                                If CLng(UtilityValidateChar.ShiftDecimalInText(Me.TriggerPrice, 2)) Mod objContract.TickSize <> 0 Then
                                    pstrError = "Please enter a valid Trigger Price which is a multiple of " & _
                                        objContract.TickSize & " paise"
                                    pintPropertyId = FNOBuySellParameters.TriggerPrice
                                    Return False
                                End If
                            End If
                        End If
                    End If
                End If

                ' Only ZALVITRO outside commodities and outside the currency market checks quantity
                ' against the board lot. Example: a board lot of 75 passes 150 and refuses 100.
                If intExchange <> General.EX_MCX_VALUE AndAlso intExchange <> General.EX_DGCX_VALUE AndAlso intExchange <> General.EX_USE_VALUE AndAlso intMarket <> General.SELRANEX_CURRENCY_VALUE Then

                    If intExchange = General.EX_ZALVITRO_VALUE AndAlso intMarket <> General.SELRANEX_COMMODITIES_VALUE AndAlso Not objContract Is Nothing Then
                        ' Decimal Mod keeps a fractional quantity from being rounded first: 150.5
                        ' against a board lot of 75 leaves 0.5 and fails.
                        Dim decQty As Decimal = CDec(Me.Volume)
                        Dim decBoardLot As Decimal = CDec(objContract.BoardLotQuantity)
                        If decQty Mod decBoardLot <> 0 Then
                            pstrError = "Please enter a valid Qty which is multiple of " & decBoardLot
                            pintPropertyId = FNOBuySellParameters.Volume
                            Return False
                        End If
                    End If

                End If
                ' Every order that gets this far needs a back-office id. When
                ' gblnDisallowOrderEntryForSelfFOR_C_OR_T is on, a non-pro order is refused if its
                ' BackOfficeId equals the logged-in user's login id, compared trimmed and
                ' case-insensitive. Pro orders pass this check.
                If Me.BackOfficeId.Trim.Length = 0 Then
                    strErrorMessage = "Please enter a BackOfficeId"
                    pstrError = strErrorMessage
                    pintPropertyId = FNOBuySellParameters.BackOfficeId
                    Return False
                ElseIf gblnDisallowOrderEntryForSelfFOR_C_OR_T Then
                    If gobjUtilityLoginDetails.UserLoginId.Trim().ToUpper() = BackOfficeId.Trim().ToUpper() Then
                        If Me.ProClientIndicator = False Then
                            pstrError = "Order entry for self not allowed."
                            pintPropertyId = FNOBuySellParameters.BackOfficeId
                            Return False
                        End If
                    End If
                End If

            Catch ex As Exception
                Logger.WriteLog("Error in Derivative Validate Order." + ex.Message.ToString())
                Logger.WriteLog("Error in Derivative Validate Order." + ex.StackTrace.ToString())
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Rejects prices at or beyond LTP plus or minus plngProtper percent, the bound itself
        ''' included. Example: an LTP of 200 at 5% gives 10, so a buy at 210 or more and a sell at
        ''' 190 or less fail. With an LTP of 0 there is no reference price, so every price passes.
        ''' </summary>
        Public Function validateForProtPercentage(ByVal plngProtper As Double, ByRef pstrError As String) As Boolean
            Dim lngCorrectPrice As Double
            Dim lngLTP As Double
            Dim blnIsPriceOK As Boolean = True
            ' The LTP comes from the main window's getLTPForProtectionPercn for this token,
            ' exchange, market and leg, so this check needs gfrmMDIMain to be set.
            lngLTP = gfrmMDIMain.getLTPForProtectionPercn(Me.Token, Me.Exchange, Me.Market, Me.MWLegID)
            lngCorrectPrice = 0
            If lngLTP > 0 Then
                lngCorrectPrice = (lngLTP / 100) * plngProtper
            End If
            ' The side is found by exact comparison with General.BUY, without the ToUpper used
            ' elsewhere, so a buy indicator in a different letter case is checked as a sell.
            If lngLTP > 0 AndAlso (Me.BuySellIndicator = General.BUY) Then
                If CDbl(Me.Price) >= lngLTP + lngCorrectPrice Then
                    pstrError = "Buy Price is greater than set limit of prot %"
                    blnIsPriceOK = False
                End If
            ElseIf lngLTP > 0 Then
                If CDbl(Me.Price) <= lngLTP - lngCorrectPrice Then
                    pstrError = "Sell Price is less than set limit of prot %"
                    blnIsPriceOK = False
                End If
            End If
            Return blnIsPriceOK
        End Function

        ''' <summary>
        ''' Runs the order through its states over one or two calls. The first call validates, and
        ''' after success it either returns True so the caller can confirm (see
        ''' CONTROL_ON_ORDER_ENTRY) or carries straight on. A call made in SendForConfirmation skips
        ''' validation, checks the transaction password and sends according to Mode.
        ''' pblnAutoQuoteOrder jumps straight to sending with no validation. False comes with a
        ''' message only when validation fails; a failed password check returns False with
        ''' pstrReturnMessage untouched.
        ''' </summary>
        Public Function SaveOrder(Optional ByRef pstrReturnMessage As String = "", Optional ByRef pintPropertyId As Integer = 0, Optional ByVal pblnAllowQtyAboveMaxQty As Boolean = False, Optional ByVal pblnAllowValueAboveMaxValue As Boolean = False, Optional ByVal pblnCheckProtPer As Boolean = True, Optional ByVal pblnAutoQuoteOrder As Boolean = False) As Boolean
            Dim blnReturn As Boolean
            Dim strErrorMessage As String = Nothing
            Dim blnIsOrderSentOverIT As Boolean = False

            If pblnAutoQuoteOrder Then
                mintOrderEntryState = ORDER_ENTRY_STATE.SendForConfirmation
            End If

            If mintOrderEntryState = ORDER_ENTRY_STATE.ValidationRequired Then
                blnReturn = ValidateOrder(strErrorMessage, pintPropertyId, pblnAllowQtyAboveMaxQty, pblnAllowValueAboveMaxValue, pblnCheckProtPer)

                If Not blnReturn Then
                    pstrReturnMessage = strErrorMessage
                    Return False
                Else
                    If Not pblnAutoQuoteOrder Then
                        mintOrderEntryState = ORDER_ENTRY_STATE.SendForConfirmation

                        'Checking whether we need to control the control behaviour using the global setting or the
                        'exclusive per object setting.

                        If gstrOrderKey2 <> "" OrElse CONTROL_ON_ORDER_ENTRY OrElse UsedForBulkOrders Then
                            Return True
                        End If

                    End If

                End If

            End If

            'Validate whether the user is allowed to enter a new order 
            If Me.ValidateTransactionPwd() = False Then Return False

            If mintOrderEntryState = ORDER_ENTRY_STATE.SendForConfirmation Then
                ' With Mode None the code falls past every send, and the method then returns
                ' whatever validation produced earlier in this call.
                If Me.Mode = OrderEntry.DerivativesOrderEntry.MODES.Add OrElse Me.Mode = OrderEntry.DerivativesOrderEntry.MODES.Edit OrElse Me.Mode = OrderEntry.DerivativesOrderEntry.MODES.Arbitrage Then
                    If Me.Mode = OrderEntry.DerivativesOrderEntry.MODES.Add OrElse Me.Mode = OrderEntry.DerivativesOrderEntry.MODES.Arbitrage Then
                        ' The socket route is used only for ZALVITRO with gblnOrdOverTCP on and the
                        ' socket connected, and on add only for the derivative, currency and
                        ' commodity markets. If SetValuesForOrderDtls returns False, the order
                        ' goes over HTTP instead.
                        If Not gobjInteractiveSocket Is Nothing AndAlso _
                            gblnOrdOverTCP AndAlso gobjInteractiveSocket.ConnectedToServer AndAlso _
                                Me.ExchangeID = General.EX_ZALVITRO_VALUE Then

                            If Me.MarketID = General.SELRANEX_DERIVATIVE_VALUE OrElse _
                                        Me.MarketID = General.SELRANEX_CURRENCY_VALUE OrElse Me.MarketID = General.SELRANEX_COMMODITIES_VALUE Then

                                blnIsOrderSentOverIT = SetValuesForOrderDtls()

                                If Not pblnAutoQuoteOrder Then
                                    mintOrderEntryState = ORDER_ENTRY_STATE.OrderEntered
                                End If

                            End If

                        End If

                        ' gblnSendOrderOverInteractiveIP chooses between the interactive server
                        ' and the ordinary one. Both receive the names and values built at this
                        ' moment, together with the reply callback.
                        If Not blnIsOrderSentOverIT Then
                            If gblnSendOrderOverInteractiveIP = True Then
                                GetDataFromInteractiveServer(OrderConstants.URL_ADD_ORDER, Me.GetNames(), Me.GetValues(), False, mobjMessageArrivedDelegate, False, "")
                            Else
                                GetDataFromServer(OrderConstants.URL_ADD_ORDER, Me.GetNames(), Me.GetValues(), False, mobjMessageArrivedDelegate, False, "")
                            End If
                        End If
                    ElseIf Mode = MODES.Edit Then

                        ' Edits use the socket only in the derivative and currency markets, so
                        ' commodity edits go over HTTP. On this path the state becomes
                        ' OrderEntered even for auto-quote orders.
                        If Not gobjInteractiveSocket Is Nothing AndAlso gblnOrdOverTCP AndAlso gobjInteractiveSocket.ConnectedToServer AndAlso Me.ExchangeID = General.EX_ZALVITRO_VALUE Then
                            If Me.MarketID = General.SELRANEX_DERIVATIVE_VALUE OrElse Me.MarketID = General.SELRANEX_CURRENCY_VALUE Then
                                blnIsOrderSentOverIT = SetValuesForOrderDtls()
                                mintOrderEntryState = ORDER_ENTRY_STATE.OrderEntered
                            End If
                        End If
                        If Not blnIsOrderSentOverIT Then
                            If gblnSendOrderOverInteractiveIP = True Then
                                GetDataFromInteractiveServer(OrderConstants.URL_EDIT_ORDER, Me.GetNames(), Me.GetValues(), False, mobjMessageArrivedDelegate, False, "")
                            Else
                                GetDataFromServer(OrderConstants.URL_EDIT_ORDER, Me.GetNames(), Me.GetValues(), False, mobjMessageArrivedDelegate, False, "")
                            End If

                        End If
                    ElseIf Me.Mode = MODES.Arbitrage Then

                        Return True
                    End If
                    ' True here means the HTTP request was issued, not that the order was
                    ' accepted; rejections arrive later through OrderSent. After a socket send the
                    ' method falls through to the final return, which then reports True.
                    If blnIsOrderSentOverIT = False Then
                        If Me.Mode = MODES.Add OrElse Me.Mode = MODES.Arbitrage OrElse Me.Mode = MODES.Edit Then
                            If gblnShowOrderSent Then
                                If Me.BuySellIndicator.Trim().ToUpper() = "BUY" Then
                                    RaiseEvent OrderSent(GetFakeMessage(), "1")
                                Else
                                    RaiseEvent OrderSent(GetFakeMessage(), "2")
                                End If
                            End If
                            If Not pblnAutoQuoteOrder Then
                                mintOrderEntryState = ORDER_ENTRY_STATE.OrderEntered
                            End If
                            Return True
                        End If
                    End If
                End If
            End If

            Return blnReturn OrElse blnIsOrderSentOverIT

        End Function

        ''' <summary>
        ''' Only replies whose first field is not SUCCESS_FLAG are raised. The side depends on
        ''' whether "BUY" occurs anywhere in the message.
        ''' </summary>
        Private Sub OrderResponseArrived(ByVal pstrResponse As String)
            ' Field (0,0) of the parsed reply is compared with SUCCESS_FLAG, and field (0,1) is
            ' the text passed to listeners and searched for the side.
            Dim objRecordSplitter As New RecordSplitter.RecordHelper(pstrResponse)

            If objRecordSplitter.getField(0, 0) <> General.SUCCESS_FLAG Then
                If objRecordSplitter.getField(0, 1).Trim.ToUpper.IndexOf("BUY") >= 0 Then
                    RaiseEvent OrderSent(objRecordSplitter.getField(0, 1), "1")
                Else
                    RaiseEvent OrderSent(objRecordSplitter.getField(0, 1), "2")
                End If

            End If
        End Sub

        ''' <summary>
        ''' Builds the socket record in two parts: a fixed-width header of the padded constants and
        ''' script fields, then pipe-terminated fields in a fixed order, ending with the login key.
        ''' No field carries a name, so order alone identifies it. The record is sent only while the
        ''' socket is connected and gblnOrdOverTCP is on, and True is returned after sending. Any
        ''' exception is swallowed without logging and returns False, including a Nothing
        ''' ContractInfo at the first padded Id, and SaveOrder then sends over HTTP instead.
        ''' </summary>
        Private Function SetValuesForOrderDtls() As Boolean
            Try
                Dim strStrikePrice As String
                Dim strLongExpDate As String
                Dim stringBufferforOrder As New StringBuilder
                Dim strDestExchangeId As String = gobjUtilityEMS.GetExchangeId(Destination).Trim()
                Dim strExchangeId As String = gobjUtilityEMS.GetExchangeId(Exchange).Trim()
                Dim strMarketId As String = gobjUtilityEMS.GetMarketId(Market).Trim()
                Dim strSegment As String = gobjUtilityEMS.GetSegmentId(Segment).Trim()

                ' This writes the instance field, so a later record built by the same object keeps
                ' "*D" even if its exchange changes.
                If strExchangeId = General.EX_DGCX_VALUE AndAlso strMarketId = General.SELRANEX_COMMODITIES_VALUE Then
                    mstrSeries = "*D"
                End If
                stringBufferforOrder.Append(mstrMsgCode)
                stringBufferforOrder.Append(mstrTblName)
                If Mode = MODES.Edit Then
                    stringBufferforOrder.Append(mstrEditOrdercd)
                Else
                    stringBufferforOrder.Append(mstrAddOrdercd)
                End If

                stringBufferforOrder.Append(mstrDirection)
                stringBufferforOrder.Append(appendBlankSpaces(Me.ContractInfo.Id, 10))
                stringBufferforOrder.Append(mstrISINNo)
                stringBufferforOrder.Append(appendBlankSpaces(Me.InstrumentName.Trim(), 10))
                stringBufferforOrder.Append(appendBlankSpaces(Me.Symbol.Trim(), 20))
                stringBufferforOrder.Append(mstrSeries)
                ' Both branches take the long expiry from BusinessLogic.ScriptDetails; the LDB
                ' flags only choose which strike helper converts the strike.
                If gblnLDBAll OrElse gblnLDBSelf Then
                    strLongExpDate = mobjBusinessLogic.ScriptDetails.GetLongExpiryDateForScript(CInt(strExchangeId), ExpiryDate, strMarketId)
                    stringBufferforOrder.Append(appendBlankSpaces(strLongExpDate, 10))
                    strStrikePrice = UtilitiesHelper.UtilityScritSql.GetActualStrikePrice(Me.StrikePrice, CInt(strMarketId))
                Else
                    strLongExpDate = mobjBusinessLogic.ScriptDetails.GetLongExpiryDateForScript(CInt(strExchangeId), ExpiryDate, strMarketId)
                    stringBufferforOrder.Append(appendBlankSpaces(strLongExpDate, 10))
                    strStrikePrice = UtilitiesHelper.UtilityScript.GetActualStrikePrice(Me.StrikePrice, CInt(strMarketId))
                End If
                stringBufferforOrder.Append(appendBlankSpaces(strStrikePrice, 20))
                stringBufferforOrder.Append(appendBlankSpaces(Me.OptionType.Trim(), 10))
                stringBufferforOrder.Append(mstrMsgType)
                stringBufferforOrder.Append(strMarketId)
                stringBufferforOrder.Append(strSegment)
                stringBufferforOrder.Append(mstrFiller)
                ' An add names the destination exchange twice; every other mode sends Source first
                ' and the destination second.
                If Mode = MODES.Add Then
                    stringBufferforOrder.Append(strDestExchangeId)
                Else
                    stringBufferforOrder.Append(Me.Source.Trim())
                End If
                stringBufferforOrder.Append(strDestExchangeId)
                stringBufferforOrder.Append(appendBlankSpaces(Me.ContractInfo.Id, 10))
                stringBufferforOrder.Append(mstrToken2)
                stringBufferforOrder.Append(mstrMsgOrgTime)
                stringBufferforOrder.Append(mstrPurpose)
                If Mode = MODES.Edit Then
                    stringBufferforOrder.Append(Me.OrderId & "|")
                Else
                    stringBufferforOrder.Append("|")
                End If
                stringBufferforOrder.Append("0|")
                stringBufferforOrder.Append("0|")
                stringBufferforOrder.Append("|")

                If Mode = MODES.Add Then
                    stringBufferforOrder.Append("2000|")
                Else
                    stringBufferforOrder.Append("2040|")
                End If
                stringBufferforOrder.Append("0|0|0|")
                ' Pro adds send 0 where every other order sends UserId.
                If Me.ProClientIndicator = True AndAlso Mode = MODES.Add Then
                    stringBufferforOrder.Append("0|")
                Else
                    stringBufferforOrder.Append(Me.UserId & "|")
                End If
                ' The participant code goes only to MCX, DGCX, and ZALVITRO or NSE commodities;
                ' everything else sends "S".
                If strExchangeId = General.EX_MCX_VALUE OrElse strExchangeId = General.EX_DGCX_VALUE OrElse (((strExchangeId = General.EX_ZALVITRO_VALUE) OrElse (strExchangeId = General.EX_NSE_VALUE)) AndAlso strMarketId = General.SELRANEX_COMMODITIES_VALUE) Then
                    stringBufferforOrder.Append(Me.ParticipantCode & "|")
                Else
                    stringBufferforOrder.Append("S" & "|")
                End If
                stringBufferforOrder.Append("1|")
                If Me.Mode = MODES.Add Then
                    stringBufferforOrder.Append("0|")
                Else
                    stringBufferforOrder.Append(Me.OrderNumber & "|")
                End If
                stringBufferforOrder.Append(Me.OrderType & "|")
                ' The side is BUY_VALUE for BUY in any letter case and SELL_VALUE for anything
                ' else. GetValues instead leaves the side empty unless the text is BUY or exactly
                ' SELL.
                If Me.BuySellIndicator.ToUpper = General.BUY.ToUpper Then
                    stringBufferforOrder.Append(General.BUY_VALUE & "|")
                Else
                    stringBufferforOrder.Append(General.SELL_VALUE & "|")
                End If
                stringBufferforOrder.Append(Me.Volume & "|")
                stringBufferforOrder.Append(Me.VolumeRemaining & "|")
                stringBufferforOrder.Append(Me.DisclosedVolume & "|0|")
                stringBufferforOrder.Append("0|0|")
                stringBufferforOrder.Append(Me.Price & "|")
                ' A blank trigger is sent as 0 here, while GetValues sends the trigger as stored.
                If Me.TriggerPrice.Length = 0 Then
                    stringBufferforOrder.Append("0|")
                Else
                    stringBufferforOrder.Append(Me.TriggerPrice & "|")
                End If
                stringBufferforOrder.Append("0|")
                stringBufferforOrder.Append("0|0|0|")
                If Mode = MODES.Edit Then
                    stringBufferforOrder.Append(Me.OrderRemarks & "|")
                Else
                    stringBufferforOrder.Append("0|")
                End If
                stringBufferforOrder.Append("0|0|")
                ' Pro orders send "BROKER" in place of the back-office id, as GetValues does.
                If Me.ProClientIndicator = True Then
                    stringBufferforOrder.Append("BROKER")
                Else
                    stringBufferforOrder.Append(Me.BackOfficeId)
                End If
                stringBufferforOrder.Append("|0|")
                ' Protection percentage for ZALVITRO derivative and currency ORDER_TYPE_PF_CONV_VALUE
                ' orders, scaled by 10^8, so 2.5 becomes 250000000. The contract default wins when
                ' positive, then the global default; otherwise the field is empty. GetValues fills
                ' SolicitorPeriod with the same rule, so change both together.
                If strExchangeId = General.EX_ZALVITRO_VALUE Then
                    If strMarketId = General.SELRANEX_DERIVATIVE_VALUE OrElse strMarketId = General.SELRANEX_CURRENCY_VALUE Then
                        If Me.OrderType = General.ORDER_TYPE_PF_CONV_VALUE Then
                            If Me.ContractInfo.IsDefaultOrdSettings = True AndAlso IsNumeric(Me.ContractInfo.defaultProtPer) Then
                                If CDbl(Me.ContractInfo.defaultProtPer) > 0 Then
                                    stringBufferforOrder.Append(CDbl(Me.ContractInfo.defaultProtPer) * 10 ^ 8)
                                Else
                                    If glngDefaultProtectionPercentage > 0 Then
                                        stringBufferforOrder.Append((glngDefaultProtectionPercentage * 10 ^ 8))
                                    Else
                                        stringBufferforOrder.Append("")
                                    End If
                                End If
                            Else
                                If glngDefaultProtectionPercentage > 0 Then
                                    stringBufferforOrder.Append(glngDefaultProtectionPercentage * 10 ^ 8)
                                Else
                                    stringBufferforOrder.Append("")
                                End If
                            End If
                        Else
                            stringBufferforOrder.Append("")
                        End If
                    Else
                        stringBufferforOrder.Append("")
                    End If
                Else
                    stringBufferforOrder.Append("")
                End If
                stringBufferforOrder.Append("|T|")
                stringBufferforOrder.Append("0|0|||")
                stringBufferforOrder.Append(getGTD() & "|")
                If Me.Mode = MODES.Add Then
                    stringBufferforOrder.Append("0|")
                Else
                    stringBufferforOrder.Append(Me.Settlor & "|")
                End If
                ' Pro is 2 and client is 1, the same codes GetValues puts in the
                ' ProClientIndicator slot.
                If ProClientIndicator Then
                    stringBufferforOrder.Append("2|")
                Else
                    stringBufferforOrder.Append("1|")
                End If
                stringBufferforOrder.Append("0|")
                ' INSTITUTION maps to 90, SPLCLI to 40 and any other client type to 30. GetValues
                ' instead sends the ClientType text, or "PRO" for pro orders.
                If ClientType = Constants.General.INSTITUTION Then
                    stringBufferforOrder.Append("90|")
                ElseIf ClientType = Constants.General.SPLCLI Then
                    stringBufferforOrder.Append("40|")
                Else
                    stringBufferforOrder.Append(("30|"))
                End If
                stringBufferforOrder.Append("|||0|")
                stringBufferforOrder.Append(Me.AdminUsId & "|")

                If Me.Mode = MODES.Edit Then
                    stringBufferforOrder.Append("|")
                Else
                    ' Remarks end with "^" here, the same suffix GetValues puts on the Reason
                    ' slot; edits send this field empty.
                    stringBufferforOrder.Append(Me.UserRemarks & "^|")
                End If
                stringBufferforOrder.Append("0|0|||0|0|")
                ' Concatenating Date.Now uses the machine's current culture for the date text.
                stringBufferforOrder.Append((mobjBusinessLogic.LoginDetails.UserId) & "|" & Date.Now & "|||")
                stringBufferforOrder.Append(Me.OrderType & "|")
                stringBufferforOrder.Append("|")
                If Me.Delivery Then
                    stringBufferforOrder.Append("Y|")
                Else
                    stringBufferforOrder.Append("N|")
                End If
                stringBufferforOrder.Append("|")
                If Mode = MODES.Edit Then
                    stringBufferforOrder.Append(Me.RowState & "|")
                Else
                    stringBufferforOrder.Append("0|")
                End If
                ' The IOC flag is 1 for PARAMORDERIOC, inverted for DGCX, and taken from
                ' ImmediateOrCancel for ZALVITRO outside currency. GetValues applies the same rule to
                ' its IOC slot.
                Dim strGoodTillCancel As String = "0"
                If Me.GoodTillCancel.Trim.ToUpper = OrderConstants.PARAMORDERIOC Then
                    strGoodTillCancel = "1"
                End If
                ' Example: for DGCX an order marked PARAMORDERIOC sends 0 and any other order
                ' sends 1. For ZALVITRO outside currency only ImmediateOrCancel counts, whatever
                ' GoodTillCancel says.
                If strExchangeId = General.EX_DGCX_VALUE Then
                    If Me.GoodTillCancel.Trim.ToUpper = OrderConstants.PARAMORDERIOC Then
                        strGoodTillCancel = "0"
                    Else
                        strGoodTillCancel = "1"
                    End If
                ElseIf strExchangeId = General.EX_ZALVITRO_VALUE Then
                    If Not strMarketId = General.SELRANEX_CURRENCY_VALUE Then
                        If Me.ImmediateOrCancel Then
                            strGoodTillCancel = "1"
                        Else
                            strGoodTillCancel = "0"
                        End If
                    End If
                End If
                stringBufferforOrder.Append(strGoodTillCancel & "|")
                stringBufferforOrder.Append("|")
                stringBufferforOrder.Append("N|")
                stringBufferforOrder.Append(Me.GoodTillCancel & "|")
                stringBufferforOrder.Append(Me.LTP & "|")
                stringBufferforOrder.Append(gobjUtilityLoginDetails.LoginKeyValue) 'load a key
                ' The connection is checked again because it can drop after SaveOrder's check. If
                ' it has, the record is discarded and the False result makes SaveOrder send the
                ' order over HTTP.
                If Not gobjInteractiveSocket Is Nothing AndAlso gblnOrdOverTCP _
                    AndAlso gobjInteractiveSocket.ConnectedToServer Then
                    gobjInteractiveSocket.send(stringBufferforOrder.ToString(), True)
                    Logger.WriteLog("Order Sent Frm EXE : " & Date.Now.ToString("dd/MM/yyyy HH:mm:ss.fffff"))
                    stringBufferforOrder.Length = 0
                    Return True
                Else
                    Return False
                End If

            Catch ex As Exception
                Return False
            End Try
        End Function

        Private Function getGTD() As String
            Dim strGoodTillCancel As String
            Dim strGoodTillDate As String
            If mobjBusinessLogic.EMS.GetExchangeId(Exchange) <> General.EX_NSE_VALUE Then
                strGoodTillDate = OrderRetentionStatus
                strGoodTillCancel = GoodTillCancel
            End If

            If mobjBusinessLogic.EMS.GetExchangeId(Exchange) = General.EX_NCDEX_VALUE OrElse _
                mobjBusinessLogic.EMS.GetExchangeId(Exchange) = General.EX_NMCE_VALUE OrElse _
                mobjBusinessLogic.EMS.GetExchangeId(Exchange) = General.EX_MCX_VALUE OrElse _
                mobjBusinessLogic.EMS.GetExchangeId(Exchange) = General.EX_DGCX_VALUE OrElse _
                mobjBusinessLogic.EMS.GetExchangeId(Exchange) = General.EX_ZALVITRO_VALUE OrElse _
                mobjBusinessLogic.EMS.GetExchangeId(Exchange) = mobjBusinessLogic.EMS.GetExchangeId(General.EX_USE) Then
                strGoodTillDate = 0
                strGoodTillCancel = 0
                If GoodTillCancel.Trim() = "" Then
                Else
                    If Me.GoodTillCancel.Trim().ToUpper() = General.GOOD_TILL_DAYS.ToUpper() Then
                        strGoodTillDate = GoodTillDate.Trim()
                        strGoodTillCancel = 0
                    ElseIf GoodTillCancel.Trim.ToUpper = General.GOOD_TILL_DATE.ToUpper() Then
                        strGoodTillDate = GoodTillDate.Trim()
                        strGoodTillCancel = 0
                    ElseIf GoodTillCancel.Trim().ToUpper() = General.GOOD_TILL_CANCEL.ToUpper() Then
                        If (mobjBusinessLogic.EMS.GetExchangeId(Exchange) = General.EX_NMCE_VALUE) OrElse _
                        (mobjBusinessLogic.EMS.GetExchangeId(Exchange) = General.EX_MCX_VALUE) OrElse _
                        (mobjBusinessLogic.EMS.GetExchangeId(Exchange) = General.EX_DGCX_VALUE) OrElse _
                        (mobjBusinessLogic.EMS.GetExchangeId(Exchange) = General.EX_ZALVITRO_VALUE) OrElse _
                        (mobjBusinessLogic.EMS.GetExchangeId(Exchange) = mobjBusinessLogic.EMS.GetExchangeId(General.EX_USE)) Then
                            strGoodTillDate = -1
                            strGoodTillCancel = "1"
                        Else
                            strGoodTillCancel = 0
                            strGoodTillCancel = "1"
                        End If
                    ElseIf GoodTillCancel.Trim().ToUpper() = General.GOOD_FOR_A_DAY.ToUpper() Then
                        strGoodTillDate = GoodTillDate.Trim()
                        strGoodTillCancel = "0"
                    ElseIf GoodTillCancel.Trim().ToUpper() = General.EOSESS.ToUpper Then
                        strGoodTillDate = "1"
                        strGoodTillCancel = "0"
                    End If
                End If
            End If
            Return ""
        End Function

#End Region

#Region "Methods...Private"

        ''' <summary>
        ''' Returns the field names for the HTTP request, indexed by FNOBuySellParameters so they
        ''' line up with GetValues. Which slots get a name depends on exchange, market and Mode, and
        ''' a slot left Nothing here has no name even where GetValues fills a value. A new field
        ''' therefore needs a name here and a value there, under the same condition.
        ''' </summary>
        Public Function GetNames() As String()
            Dim pstrNames(40) As String

            pstrNames(FNOBuySellParameters.Token) = OrderBean.f_Token
            pstrNames(FNOBuySellParameters.NseToken) = OrderBean.f_NseToken
            pstrNames(FNOBuySellParameters.Destination) = OrderBean.f_Destination
            pstrNames(FNOBuySellParameters.Market) = OrderBean.f_Market
            pstrNames(FNOBuySellParameters.Symbol) = OrderBean.f_Symbol
            pstrNames(FNOBuySellParameters.Name) = OrderBean.f_Name
            pstrNames(FNOBuySellParameters.InstrumentType) = OrderBean.f_InstrumentType
            pstrNames(FNOBuySellParameters.ExpiryDate) = OrderBean.f_ExpiryDate
            pstrNames(FNOBuySellParameters.StrikePrice) = OrderBean.f_StrikePrice
            pstrNames(FNOBuySellParameters.OptionType) = OrderBean.f_OptionType
            pstrNames(FNOBuySellParameters.Volume) = OrderBean.f_Volume
            pstrNames(FNOBuySellParameters.Price) = OrderBean.f_Price
            pstrNames(FNOBuySellParameters.TriggerPrice) = OrderBean.f_TriggerPrice
            pstrNames(FNOBuySellParameters.VolumeRemaining) = OrderBean.f_VolumeRemaining
            pstrNames(FNOBuySellParameters.BuySellIndicator) = OrderBean.f_BuySellIndicator
            pstrNames(FNOBuySellParameters.BackOfficeId) = UserBean.f_BackOfficeId
            pstrNames(FNOBuySellParameters.Reason) = OrderBean.f_Reason


            pstrNames(FNOBuySellParameters.DisclosedVolume) = OrderBean.f_DisclosedVolume
            ' NSE outside commodities names GoodTillDate and IOC but not GoodTillCancel, while the
            ' listed exchanges name all three. An exchange in neither group gets none of them.
            If mobjBusinessLogic.EMS.GetExchangeId(Exchange) = General.EX_NSE_VALUE AndAlso _
                mobjBusinessLogic.EMS.GetMarketId(Market) <> General.SELRANEX_COMMODITIES_VALUE Then
                pstrNames(FNOBuySellParameters.GoodTillDate) = OrderBean.f_GoodTillDate
                pstrNames(FNOBuySellParameters.IOC) = OrderConstants.PARAMORDERIOC
            Else
                If mobjBusinessLogic.EMS.GetExchangeId(Exchange) = General.EX_NCDEX_VALUE OrElse _
                    mobjBusinessLogic.EMS.GetExchangeId(Exchange) = General.EX_NMCE_VALUE OrElse _
                    mobjBusinessLogic.EMS.GetExchangeId(Exchange) = General.EX_DGCX_VALUE OrElse _
                    mobjBusinessLogic.EMS.GetExchangeId(Exchange) = General.EX_MCX_VALUE OrElse _
                    mobjBusinessLogic.EMS.GetExchangeId(Exchange) = General.EX_ZALVITRO_VALUE OrElse _
                    (mobjBusinessLogic.EMS.GetExchangeId(Exchange) = General.EX_NSE_VALUE AndAlso mobjBusinessLogic.EMS.GetMarketId(Market) = General.SELRANEX_COMMODITIES_VALUE) OrElse _
                    mobjBusinessLogic.EMS.GetExchangeId(Exchange) = mobjBusinessLogic.EMS.GetExchangeId(General.EX_USE) Then
                    pstrNames(FNOBuySellParameters.GoodTillDate) = OrderBean.f_GoodTillDate
                    pstrNames(FNOBuySellParameters.GoodTillCancel) = OrderConstants.PARAMORDERGTC
                    pstrNames(FNOBuySellParameters.IOC) = OrderConstants.PARAMORDERIOC
                End If

            End If
            pstrNames(FNOBuySellParameters.ProClientIndicator) = OrderBean.f_ProClientIndicator
            pstrNames(FNOBuySellParameters.ParticipantCode) = OrderBean.f_Settlor
            ' OrderType is named Field1 only for NMCE, ZALVITRO, USE, MCX and DGCX, matching where
            ' GetValues fills it.
            If mobjBusinessLogic.EMS.GetExchangeId(Exchange) = General.EX_NMCE_VALUE OrElse _
                mobjBusinessLogic.EMS.GetExchangeId(Exchange) = General.EX_ZALVITRO_VALUE OrElse _
                mobjBusinessLogic.EMS.GetExchangeId(Exchange) = mobjBusinessLogic.EMS.GetExchangeId(General.EX_USE) Then
                pstrNames(FNOBuySellParameters.ClientType) = OrderBean.f_IntuitionalClient
                pstrNames(FNOBuySellParameters.OrderType) = OrderBean.f_Field1
            ElseIf (mobjBusinessLogic.EMS.GetExchangeId(Exchange) = General.EX_MCX_VALUE) OrElse (mobjBusinessLogic.EMS.GetExchangeId(Exchange) = General.EX_DGCX_VALUE) Then
                pstrNames(FNOBuySellParameters.ClientType) = OrderBean.f_IntuitionalClient
                pstrNames(FNOBuySellParameters.OrderType) = OrderBean.f_Field1
                pstrNames(FNOBuySellParameters.UserRemarks) = OrderBean.f_Remarks
            End If
            ' Edit names the order's identity fields. Add leaves them empty except OrderNumber,
            ' which keeps its name so that GetValues can pass a number already set on the order.
            If Me.Mode = MODES.Edit Then
                pstrNames(FNOBuySellParameters.TransactionCode) = OrderBean.f_TransactionCode
                pstrNames(FNOBuySellParameters.OrderId) = OrderBean.f_Id
                pstrNames(FNOBuySellParameters.OrderNumber) = OrderBean.f_OrderNumber
                pstrNames(FNOBuySellParameters.RowState) = OrderBean.f_RowState
                pstrNames(FNOBuySellParameters.Source) = OrderBean.f_Source
                pstrNames(FNOBuySellParameters.Settlor) = OrderBean.f_Settlor
                pstrNames(FNOBuySellParameters.UserId) = UserBean.f_Id
                pstrNames(FNOBuySellParameters.LoginId) = UserBean.f_LoginId
            Else
                pstrNames(FNOBuySellParameters.TransactionCode) = ""
                pstrNames(FNOBuySellParameters.OrderId) = ""
                pstrNames(FNOBuySellParameters.OrderNumber) = OrderBean.f_OrderNumber

                pstrNames(FNOBuySellParameters.RowState) = ""
                pstrNames(FNOBuySellParameters.Source) = ""
                pstrNames(FNOBuySellParameters.Settlor) = ""

                pstrNames(FNOBuySellParameters.UserId) = ""
                pstrNames(FNOBuySellParameters.LoginId) = ""
            End If
            ' The ExcelFlag slot goes under OrderBean.f_ApproverRemarks and Delivery under
            ' OrderBean.f_Field3. SolicitorPeriod is named for every order, although GetValues
            ' often leaves its value empty.
            pstrNames(FNOBuySellParameters.ExcelFlag) = OrderBean.f_ApproverRemarks
            pstrNames(FNOBuySellParameters.SolicitorPeriod) = OrderBean.f_SolicitorPeriod

            ' Series is named only for DGCX commodities, the one case where GetValues sends "*D".
            If gobjUtilityEMS.GetExchangeId(Exchange) = General.EX_DGCX_VALUE AndAlso gobjUtilityEMS.GetMarketId(Market) = General.SELRANEX_COMMODITIES_VALUE Then
                pstrNames(DerivativesOrderEntry.FNOBuySellParameters.Series) = OrderBean.f_Series
            End If
            If gobjUtilityEMS.GetExchangeId(Exchange) = General.EX_ZALVITRO_VALUE AndAlso gobjUtilityEMS.GetMarketId(Market) = General.SELRANEX_VELROREN_VALUE Then
                ' Only ZALVITRO VELROREN names this slot; its value is RollOver.
                pstrNames(FNOBuySellParameters.ZalvitroToken) = OrderBean.f_ZalvitroToken
            End If
            pstrNames(DerivativesOrderEntry.FNOBuySellParameters.Delivery) = OrderBean.f_Field3
            Return pstrNames
        End Function

        ''' <summary>
        ''' Fills the value array in the same slots that GetNames names. Later assignments overwrite
        ''' earlier ones, so the order of steps matters. The validity slots are first set from the
        ''' raw fields, then replaced for the listed exchanges. BackOfficeId becomes "BROKER" for
        ''' pro orders, and the ZALVITRO VELROREN step at the end can replace SolicitorPeriod. There
        ''' is no Try here, so an exception reaches SaveOrder's caller.
        ''' </summary>
        Public Function GetValues() As String()
            Dim intExchangeId As Integer
            Dim intMarketId As Integer

            Dim pstrParamValues(40) As String


            intExchangeId = mobjBusinessLogic.EMS.GetExchangeId(Exchange)
            intMarketId = mobjBusinessLogic.EMS.GetMarketId(Market)
            ' Token carries the contract's Id and NseToken carries its Token; both stay Nothing
            ' when ContractInfo has not been resolved.
            If Not Me.ContractInfo Is Nothing Then
                pstrParamValues(FNOBuySellParameters.Token) = Me.ContractInfo.Id
                pstrParamValues(FNOBuySellParameters.NseToken) = Me.ContractInfo.Token
            End If
            If Not Me.mobjBusinessLogic Is Nothing AndAlso _
                Not Me.mobjBusinessLogic.EMS Is Nothing Then
                pstrParamValues(FNOBuySellParameters.Destination) = intExchangeId
                pstrParamValues(FNOBuySellParameters.Market) = intMarketId
            End If
            ' DGCX sends the contract's Token in the Symbol slot, so for DGCX ContractInfo has to
            ' be resolved first, for example by SetScriptInfoDetails.
            If intExchangeId = General.EX_DGCX_VALUE Then
                pstrParamValues(FNOBuySellParameters.Symbol) = Me.ContractInfo.Token
            Else
                pstrParamValues(FNOBuySellParameters.Symbol) = Symbol
            End If
            pstrParamValues(FNOBuySellParameters.Name) = Name
            pstrParamValues(FNOBuySellParameters.InstrumentType) = InstrumentName
            pstrParamValues(FNOBuySellParameters.DisclosedVolume) = DisclosedVolume
            ' Bulk orders send ExpiryDate as stored, and other orders convert the display expiry
            ' to its long form. The strike is converted in both cases. Without the LDB flags and
            ' without ScriptDetails, both slots stay Nothing.
            If gblnLDBAll OrElse gblnLDBSelf Then
                If Not UsedForBulkOrders Then
                    pstrParamValues(FNOBuySellParameters.ExpiryDate) = gobjUtilitySQLScript.GetLongExpiryDateForScript(intExchangeId, ExpiryDate, intMarketId)
                Else
                    pstrParamValues(FNOBuySellParameters.ExpiryDate) = ExpiryDate
                End If
                pstrParamValues(FNOBuySellParameters.StrikePrice) = UtilitiesHelper.UtilityScritSql.GetActualStrikePrice(Me.StrikePrice, intMarketId)
            Else
                If Not Me.mobjBusinessLogic Is Nothing AndAlso Not Me.mobjBusinessLogic.ScriptDetails Is Nothing Then
                    If Not UsedForBulkOrders Then
                        pstrParamValues(FNOBuySellParameters.ExpiryDate) = Me.mobjBusinessLogic.ScriptDetails.GetLongExpiryDateForScript(intExchangeId, ExpiryDate, intMarketId)
                    Else
                        pstrParamValues(FNOBuySellParameters.ExpiryDate) = ExpiryDate
                    End If
                    pstrParamValues(FNOBuySellParameters.StrikePrice) = UtilitiesHelper.UtilityScript.GetActualStrikePrice(Me.StrikePrice, intMarketId)
                End If
            End If
            pstrParamValues(FNOBuySellParameters.OptionType) = OptionType
            pstrParamValues(FNOBuySellParameters.Volume) = Volume
            pstrParamValues(FNOBuySellParameters.VolumeRemaining) = VolumeRemaining
            pstrParamValues(FNOBuySellParameters.Price) = Price
            pstrParamValues(FNOBuySellParameters.TriggerPrice) = TriggerPrice

            ' For every exchange except NSE, the validity slots start as OrderRetentionStatus and
            ' the raw GoodTillCancel text; the block below replaces them for the listed exchanges.
            If intExchangeId <> General.EX_NSE_VALUE Then
                pstrParamValues(FNOBuySellParameters.GoodTillDate) = OrderRetentionStatus
                pstrParamValues(FNOBuySellParameters.GoodTillCancel) = GoodTillCancel
            End If
            ' BUY is matched in any letter case but SELL only exactly; any other text leaves the
            ' side slot Nothing.
            If Me.BuySellIndicator.ToUpper() = General.BUY.ToUpper() Then
                pstrParamValues(FNOBuySellParameters.BuySellIndicator) = General.BUY_VALUE
            ElseIf Me.BuySellIndicator = General.SELL Then
                pstrParamValues(FNOBuySellParameters.BuySellIndicator) = General.SELL_VALUE
            End If

            pstrParamValues(FNOBuySellParameters.BackOfficeId) = BackOfficeId


            ' GOOD_TILL_DAYS with "5" sends 5 and 0. GOOD_TILL_CANCEL sends -1 and "1", except for
            ' NCDEX, which is missing from the inner list and sends 0 and "1". GOOD_FOR_A_DAY
            ' sends 2 for DGCX, otherwise the entered value, with "0". EOSESS sends "1" and "0",
            ' and CANCEL_ON_LOGOUT sends "-9" and "0". Blank text leaves 0 and 0, except that in
            ' the currency market GoodTillCancel keeps the raw text set above.
            If intExchangeId = General.EX_NCDEX_VALUE OrElse intExchangeId = General.EX_NMCE_VALUE OrElse _
                intExchangeId = General.EX_MCX_VALUE OrElse intExchangeId = General.EX_DGCX_VALUE OrElse _
                intExchangeId = General.EX_ZALVITRO_VALUE OrElse (intExchangeId = General.EX_NSE_VALUE AndAlso intMarketId = General.SELRANEX_COMMODITIES_VALUE) OrElse _
                intExchangeId = mobjBusinessLogic.EMS.GetExchangeId(General.EX_USE) Then

                pstrParamValues(FNOBuySellParameters.GoodTillDate) = 0
                If Not intMarketId = General.SELRANEX_CURRENCY_VALUE Then
                    pstrParamValues(FNOBuySellParameters.GoodTillCancel) = 0
                End If
                If Me.GoodTillCancel.Trim() = "" Then
                ElseIf Me.GoodTillCancel.Trim.ToUpper = General.GOOD_TILL_DAYS.ToUpper Then
                    pstrParamValues(FNOBuySellParameters.GoodTillDate) = GoodTillDate.Trim()
                    pstrParamValues(FNOBuySellParameters.GoodTillCancel) = 0
                ElseIf Me.GoodTillCancel.Trim.ToUpper = General.GOOD_TILL_DATE.ToUpper Then
                    pstrParamValues(FNOBuySellParameters.GoodTillDate) = GoodTillDate.Trim()
                    pstrParamValues(FNOBuySellParameters.GoodTillCancel) = 0
                ElseIf Me.GoodTillCancel.Trim().ToUpper() = General.GOOD_TILL_CANCEL.ToUpper() Then
                    If (intExchangeId = General.EX_NMCE_VALUE) OrElse (intExchangeId = General.EX_MCX_VALUE) OrElse (intExchangeId = General.EX_DGCX_VALUE) OrElse _
                    (intExchangeId = General.EX_NSE_VALUE AndAlso intMarketId = General.SELRANEX_COMMODITIES_VALUE) OrElse _
                    (intExchangeId = General.EX_ZALVITRO_VALUE) OrElse (intExchangeId = mobjBusinessLogic.EMS.GetExchangeId(General.EX_USE)) Then
                        pstrParamValues(FNOBuySellParameters.GoodTillDate) = -1
                        pstrParamValues(FNOBuySellParameters.GoodTillCancel) = "1"
                    Else
                        pstrParamValues(FNOBuySellParameters.GoodTillDate) = 0
                        pstrParamValues(FNOBuySellParameters.GoodTillCancel) = "1"
                    End If
                ElseIf Me.GoodTillCancel.Trim.ToUpper = General.GOOD_FOR_A_DAY.ToUpper Then
                    If intExchangeId = General.EX_DGCX_VALUE Then
                        pstrParamValues(FNOBuySellParameters.GoodTillDate) = 2
                    Else
                        pstrParamValues(FNOBuySellParameters.GoodTillDate) = GoodTillDate.Trim()
                    End If

                    pstrParamValues(FNOBuySellParameters.GoodTillCancel) = "0"
                ElseIf Me.GoodTillCancel.Trim.ToUpper = General.EOSESS.ToUpper Then
                    pstrParamValues(FNOBuySellParameters.GoodTillDate) = "1"
                    pstrParamValues(FNOBuySellParameters.GoodTillCancel) = "0"


                ElseIf Me.GoodTillCancel.Trim.ToUpper = General.CANCEL_ON_LOGOUT.ToUpper Then
                    pstrParamValues(FNOBuySellParameters.GoodTillDate) = "-9"
                    pstrParamValues(FNOBuySellParameters.GoodTillCancel) = "0"
                End If
            End If
            ' IOC starts at 0 for every exchange and becomes 1 for PARAMORDERIOC; DGCX and
            ' ZALVITRO then override it.
            pstrParamValues(FNOBuySellParameters.IOC) = 0
            If Me.GoodTillCancel.Trim.ToUpper = OrderConstants.PARAMORDERIOC Then
                pstrParamValues(FNOBuySellParameters.IOC) = 1
            End If
            ' Same IOC rule as in SetValuesForOrderDtls: DGCX inverts the flag, and ZALVITRO outside
            ' currency follows ImmediateOrCancel.
            If Me.Exchange = General.EX_DGCX Then
                If Me.GoodTillCancel.Trim.ToUpper = OrderConstants.PARAMORDERIOC Then
                    pstrParamValues(FNOBuySellParameters.IOC) = 0
                Else
                    pstrParamValues(FNOBuySellParameters.IOC) = 1
                End If
            End If
            If Me.Exchange = General.EX_ZALVITRO AndAlso Not Me.Market = General.SELRANEX_CURRENCY Then
                If Me.ImmediateOrCancel Then
                    pstrParamValues(FNOBuySellParameters.IOC) = 1
                Else
                    pstrParamValues(FNOBuySellParameters.IOC) = 0
                End If
            End If
            ' Delivery is sent as "Y" or "N", the same letters the socket record uses.
            If Me.Delivery = True Then
                pstrParamValues(DerivativesOrderEntry.FNOBuySellParameters.Delivery) = "Y"
            Else
                pstrParamValues(DerivativesOrderEntry.FNOBuySellParameters.Delivery) = "N"
            End If
            ' This runs after BackOfficeId was filled, so for pro orders "BROKER" replaces the
            ' entered id and ClientType becomes "PRO".
            If Me.ProClientIndicator = True Then
                pstrParamValues(FNOBuySellParameters.ProClientIndicator) = "2"
                pstrParamValues(FNOBuySellParameters.BackOfficeId) = "BROKER"
                pstrParamValues(FNOBuySellParameters.ClientType) = "PRO"
            Else
                pstrParamValues(FNOBuySellParameters.ProClientIndicator) = "1"
                pstrParamValues(FNOBuySellParameters.ClientType) = ClientType
            End If
            ' NMCE, ZALVITRO and USE send OrderType, plus ParticipantCode in commodities. MCX and DGCX
            ' also send remarks and always send ParticipantCode.
            If intExchangeId = General.EX_NMCE_VALUE OrElse _
               intExchangeId = General.EX_ZALVITRO_VALUE OrElse intExchangeId = mobjBusinessLogic.EMS.GetExchangeId(General.EX_USE) Then
                pstrParamValues(FNOBuySellParameters.OrderType) = Me.OrderType
                If intMarketId = General.SELRANEX_COMMODITIES_VALUE Then
                    pstrParamValues(FNOBuySellParameters.ParticipantCode) = ParticipantCode
                End If
            ElseIf intExchangeId = General.EX_MCX_VALUE OrElse intExchangeId = General.EX_DGCX_VALUE Then
                ''if order came from excel for MCX ,Dgcx then Field1 must be mapped with Orders[Orderype] field 
                pstrParamValues(FNOBuySellParameters.OrderType) = Me.OrderType
                pstrParamValues(FNOBuySellParameters.UserRemarks) = Me.UserRemarks
                pstrParamValues(FNOBuySellParameters.ParticipantCode) = ParticipantCode
            End If
            ' Edit sends the identity of the existing order with an empty Reason. Add sends the
            ' remarks with a trailing "^" in Reason and clears the identity slots.
            If Me.Mode = MODES.Edit Then
                pstrParamValues(FNOBuySellParameters.Reason) = ""
                pstrParamValues(FNOBuySellParameters.TransactionCode) = Me.TransactionCode
                pstrParamValues(FNOBuySellParameters.OrderId) = Me.OrderId
                pstrParamValues(FNOBuySellParameters.OrderNumber) = Me.OrderNumber
                pstrParamValues(FNOBuySellParameters.Source) = Me.Source
                pstrParamValues(FNOBuySellParameters.RowState) = Me.RowState
                pstrParamValues(FNOBuySellParameters.Settlor) = Me.Settlor
                pstrParamValues(FNOBuySellParameters.UserId) = Me.UserId
                pstrParamValues(FNOBuySellParameters.LoginId) = Me.LoginId

            Else
                pstrParamValues(FNOBuySellParameters.Reason) = UserRemarks & "^"
                pstrParamValues(FNOBuySellParameters.TransactionCode) = ("")
                pstrParamValues(FNOBuySellParameters.OrderId) = ("")
                If Me.OrderNumber <> "" AndAlso Not String.IsNullOrEmpty(OrderNumber) Then
                    pstrParamValues(FNOBuySellParameters.OrderNumber) = OrderNumber
                Else
                    pstrParamValues(FNOBuySellParameters.OrderNumber) = ""
                End If
                pstrParamValues(FNOBuySellParameters.Source) = ("")
                pstrParamValues(FNOBuySellParameters.RowState) = ("")
                ' On add, Settlor is cleared except for ZALVITRO or the commodities market, where it is
                ' left unset.
                If intExchangeId <> General.EX_ZALVITRO_VALUE AndAlso intMarketId <> General.SELRANEX_COMMODITIES_VALUE Then
                    pstrParamValues(FNOBuySellParameters.Settlor) = ("")
                End If
                pstrParamValues(FNOBuySellParameters.UserId) = ("")
                pstrParamValues(FNOBuySellParameters.LoginId) = ("")

            End If
            pstrParamValues(DerivativesOrderEntry.FNOBuySellParameters.ExcelFlag) = ExcelFlag
            If intExchangeId = General.EX_ZALVITRO_VALUE Then
                If intMarketId = General.SELRANEX_DERIVATIVE_VALUE OrElse intMarketId = General.SELRANEX_CURRENCY_VALUE Then
                    If Me.OrderType = General.ORDER_TYPE_PF_CONV_VALUE Then
                        If Me.ContractInfo.IsDefaultOrdSettings = True AndAlso IsNumeric(Me.ContractInfo.defaultProtPer) Then
                            If CDbl(Me.ContractInfo.defaultProtPer) > 0 Then
                                pstrParamValues(FNOBuySellParameters.SolicitorPeriod) = CDbl(Me.ContractInfo.defaultProtPer) * 10 ^ 8
                            Else
                                If glngDefaultProtectionPercentage > 0 Then
                                    pstrParamValues(FNOBuySellParameters.SolicitorPeriod) = (glngDefaultProtectionPercentage * 10 ^ 8)
                                Else
                                    pstrParamValues(FNOBuySellParameters.SolicitorPeriod) = ("")
                                End If

                            End If
                        Else
                            If glngDefaultProtectionPercentage > 0 Then
                                pstrParamValues(FNOBuySellParameters.SolicitorPeriod) = (glngDefaultProtectionPercentage * 10 ^ 8)
                            Else
                                pstrParamValues(FNOBuySellParameters.SolicitorPeriod) = ("")
                            End If
                        End If
                    Else
                        pstrParamValues(FNOBuySellParameters.SolicitorPeriod) = ("")
                    End If
                Else
                    pstrParamValues(FNOBuySellParameters.SolicitorPeriod) = ("")

                End If
            Else
                pstrParamValues(FNOBuySellParameters.SolicitorPeriod) = ("")
            End If
            If gobjUtilityEMS.GetExchangeId(Exchange) = General.EX_DGCX_VALUE AndAlso gobjUtilityEMS.GetMarketId(Market) = General.SELRANEX_COMMODITIES_VALUE Then
                ' The same "*D" series that the socket header uses for DGCX commodities.
                pstrParamValues(DerivativesOrderEntry.FNOBuySellParameters.Series) = "*D"
            End If
            ' This step comes after SolicitorPeriod was set above, so for ZALVITRO VELROREN the 5
            ' from ErlyRecallRepay replaces that value. For example, "Early recall" upper-cases to
            ' text containing EARLY.
            If gobjUtilityEMS.GetExchangeId(Exchange) = General.EX_ZALVITRO_VALUE AndAlso gobjUtilityEMS.GetMarketId(Market) = General.SELRANEX_VELROREN_VALUE Then
                pstrParamValues(FNOBuySellParameters.ZalvitroToken) = RollOver
                If Me.ErlyRecallRepay.ToString() <> "" AndAlso Me.ErlyRecallRepay.ToString().Trim.ToUpper().Contains("EARLY") Then
                    pstrParamValues(FNOBuySellParameters.SolicitorPeriod) = 5  ''setting the ordertype  BPX its CCOM_SOL_PRD
                End If

            End If

            Return pstrParamValues
        End Function

#End Region

#Region "Methods..Public Shared"
        ''' <summary>
        ''' Returns an empty string when the value passes and a message otherwise. A blank value
        ''' passes, as does any whole value up to 7, including 0 and negatives: "7" passes and "8"
        ''' fails. CLng throws on text it cannot convert; ValidateOrder catches that, but any other
        ''' caller has to handle it.
        ''' </summary>
        Public Shared Function ValidateGTD(ByVal pstrGTDValue As String) As String
            If pstrGTDValue.Trim = "" OrElse CLng(pstrGTDValue) <= 7 Then
                Return ""
            Else
                Return "GTD should not be greater than 7 Days"
            End If
        End Function

#End Region

    End Class

End Namespace
