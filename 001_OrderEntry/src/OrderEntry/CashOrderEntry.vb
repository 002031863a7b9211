' Each instance moves through a three-step state held in mintOrderEntryState: SaveOrder validates
' while the state is ValidationRequired, sends while it is SendForConfirmation, and does nothing
' once it is OrderEntered. A caller that wants a confirmation step calls SaveOrder twice, once to
' validate and once to send. ValidateOrder and GetValues both depend on mobjBusinessLogic for
' exchange and market ids, so BusinessLogic must be assigned before either runs. SecurityInfo,
' which SetScriptInfoDetails fills from the script master, is read again by ValidateOrder,
' GetValues and sendOrderOverTCP. The HTTP path sends two parallel arrays built by GetNames and
' GetValues and indexed by CMBuySellParameters, while the socket path writes the same data as one
' fixed-width and pipe-delimited line. The shared functions at the end convert book-type and
' retention strings to and from their id codes.
Imports System.Text
Imports Infrastructure
Imports Infrastructure.Delegates
Imports RecordSplitter
Imports System.Reflection
Imports System.Web.HttpUtility
Imports Utilities

Namespace OrderEntry
    ''' <summary>
    ''' Builds a cash-market order from the inherited CashOrderInfo fields, validates it, and sends
    ''' it. It goes over the interactive socket for ZALVITRO equity and by HTTP otherwise. OrderSent
    ''' reports the outcome to listeners.
    ''' </summary>
    Public Class CashOrderEntry
        Inherits CashOrderInfo

        ''' <summary>
        ''' The first argument is the text to show. The second is CStr of OrderSide.Buy or
        ''' OrderSide.Sell. SaveOrder raises it with GetFakeMessage as soon as it sends, and
        ''' OrderResponseArrived raises it again with the server's text, but only when the reply is
        ''' not a success.
        ''' </summary>
        Public Event OrderSent(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)

        ''' <summary>
        ''' Mode comes from the base class and decides which branch SaveOrder takes. Add and Edit
        ''' send the order. Arbitrage returns True without sending anything. None reaches no send
        ''' branch, so SaveOrder returns whatever validation gave in that call.
        ''' </summary>
        Public Enum MODES
            None = 0
            Add = 1
            Edit = 2
            Arbitrage = 3
        End Enum

        ''' <summary>
        ''' Each member is an index into the arrays returned by GetNames and GetValues, so a field's
        ''' name and its value share the same slot. ValidateOrder also hands these values back
        ''' through pintPropertyId so a caller can tell which input failed. Adding a member means
        ''' assigning both arrays at the new index and raising NO_OF_PARAMETERS.
        ''' </summary>
        Public Enum CMBuySellParameters
            Token = 0
            NseToken = 1
            ZalvitroToken = 2
            Destination = 3
            Market = 4
            Symbol = 5
            Series = 6
            Volume = 7
            Price = 8
            TriggerPrice = 9
            DisclosedVolume = 10
            BackOfficeId = 11
            Delivery = 12
            BuySellIndicator = 13
            AlphaChar = 14
            ActualApproverId = 15
            VolumeRemaining = 16
            DisclosedVolumeRemaining = 17
            AdminUsId = 18
            UserId = 19
            LoginId = 20
            BatchOrder = 21
            ProClientIndicator = 22
            ParticipantCode = 23
            IntuitionalClient = 24
            GoodTillDate = 25
            IOC = 26
            TransactionCode = 27
            OrderId = 28
            OrderNumber = 29
            Source = 30
            BookType = 31
            RowState = 32
            Segment = 33
            Group = 34
            BlockDeal = 35
            Reason = 36
            ExcelFlag = 37
            SolicitorPeriod = 38

            ''' <summary>
            ''' This enum member has to stay equal to the Public Const of the same name. Only the
            ''' Const sizes the arrays, so if the two drift apart a new slot could fall outside the
            ''' array.
            ''' </summary>
            NO_OF_PARAMETERS = 39
        End Enum
        ''' <summary>
        ''' SaveOrder only ever moves forward through these states. The only way back to
        ''' ValidationRequired is the OrderEntryState setter.
        ''' </summary>
        Public Enum ORDER_ENTRY_STATE
            ValidationRequired = 1
            SendForConfirmation = 2
            OrderEntered = 3
        End Enum

        ''' <summary>
        ''' The arrays are declared as (NO_OF_PARAMETERS + 2), which gives indexes 0 to 41. Indexes
        ''' 0 to 38 are filled and 39 to 41 stay Nothing.
        ''' </summary>
        Public Const NO_OF_PARAMETERS As Integer = 39
        ''' <summary>
        ''' Neither constructor sets this field. Until BusinessLogic is assigned it is Nothing, and
        ''' ValidateOrder and GetValues would then throw on mobjBusinessLogic.EMS.
        ''' </summary>
        Private mobjBusinessLogic As Utilities.BusinessLogic = Nothing
        ''' <summary>
        ''' Because the field starts at ValidationRequired, the first SaveOrder call on a new order
        ''' always validates unless it is an auto-quote order.
        ''' </summary>
        Private mintOrderEntryState As Integer = ORDER_ENTRY_STATE.ValidationRequired
        ''' <summary>
        ''' The field is Shared, so setting it affects every instance. When it is True and
        ''' gstrOrderKey2 is blank, a successful first SaveOrder returns after validation and waits
        ''' for a second call to send.
        ''' </summary>
        Public Shared CONTROL_ON_ORDER_ENTRY As Boolean
        ''' <summary>
        ''' The delegate is passed to GetDataFromServer so that HTTP replies reach
        ''' OrderResponseArrived. Only the constructor that takes a CashOrderInfo creates it. An
        ''' instance built with New() passes Nothing.
        ''' </summary>
        Private mobjMessageArrivedDelegate As HTTPRequestHelper.HTTPHelper.ResponseReturned = Nothing

        ''' <summary>
        ''' These space-padded constants form the fixed-width header of the socket message and are
        ''' appended in declaration order by sendOrderOverTCP. Their lengths are part of the layout,
        ''' so changing a value must keep the same width.
        ''' </summary>
        Private mstrMsgCode As String = "          "
        Private mstrTblName As String = "Orders                        "
        ''' <summary>
        ''' sendOrderOverTCP puts the Edit code in the header when Mode is Edit and the Add code for
        ''' every other mode. The same digits appear again, unpadded and followed by a pipe, later
        ''' in the body.
        ''' </summary>
        Private mstrAddOrdercd As String = "2000      "
        Private mstrEditOrdercd As String = "2040      "
        Private mstrDirection As String = "1"
        Private mstrIntToken As String = "0         "
        Private mstrISINNo As String = "                              "
        Private mstrInstName As String = "          "
        Private mstrExpDate As String = "0000000000"
        Private mstrStkPrc As String = "00000000000000000000"
        Private mstrOptType As String = "0         "
        Private mstrMsgType As String = " "
        Private mstrFiller As String = "  "

        Private mstrToken2 As String = "0         "
        ''' <summary>
        ''' These two constants are appended after the two token slots and before the pipe-delimited
        ''' section starts.
        ''' </summary>
        Private mstrMsgOrgTime As String = "0         "
        Private mstrPurpose As String = "P"

        ''' <summary>
        ''' This constructor does not create mobjMessageArrivedDelegate, so HTTP replies for this
        ''' instance have no handler.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Fields are copied by reflection. For each public property on the source's runtime type,
        ''' the code finds the property with the same name on this type and copies the value when
        ''' that property is writable. Any exception is logged and swallowed, which also skips
        ''' creating the delegate, so the object can exist in a partly copied state.
        ''' </summary>
        Public Sub New(ByVal pobjCashOrderInfo As CashOrderInfo)
            MyBase.New()
            Try
                Dim objReqPropertyInfo As PropertyInfo
                Dim objPropertyInfo As PropertyInfo()
                Dim objProperty As PropertyInfo
                If Not pobjCashOrderInfo Is Nothing Then
                    ' GetProperties is called on the runtime type, so if the source is a subclass
                    ' of CashOrderInfo, its extra public properties are looked up on
                    ' CashOrderEntry too.
                    objPropertyInfo = pobjCashOrderInfo.GetType().GetProperties()
                    For Each objProperty In objPropertyInfo
                        objReqPropertyInfo = Me.GetType().GetProperty(objProperty.Name)
                        ' Read-only properties on this type are skipped and keep their defaults.
                        If objReqPropertyInfo.CanWrite Then
                            If objReqPropertyInfo.MemberType = MemberTypes.Field OrElse objReqPropertyInfo.MemberType = MemberTypes.Property Then
                                If Not objReqPropertyInfo Is Nothing Then
                                    objReqPropertyInfo.SetValue(Me, objProperty.GetValue(pobjCashOrderInfo, Nothing), Nothing)
                                End If
                            End If
                        End If
                    Next
                End If
                ' The delegate is bound to this instance, so each order's HTTP reply raises
                ' OrderSent on the object that sent it.
                mobjMessageArrivedDelegate = Nothing
                mobjMessageArrivedDelegate = New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf OrderResponseArrived)
            Catch objException As Exception
                Logger.WriteLog(objException.Message)
            End Try
        End Sub

        ''' <summary>
        ''' The setter replaces Nothing with the global gobjBusinessLogic. After any assignment, the
        ''' field is Nothing only if that global is also Nothing.
        ''' </summary>
        Public Property BusinessLogic() As Utilities.BusinessLogic
            Get
                Return mobjBusinessLogic
            End Get
            Set(value As Utilities.BusinessLogic)
                If value Is Nothing Then
                    mobjBusinessLogic = gobjBusinessLogic
                Else
                    mobjBusinessLogic = value
                End If
            End Set
        End Property

        ''' <summary>
        ''' The state is exposed as an Integer. Callers can set it back to ValidationRequired to
        ''' force revalidation, or move it past that state to skip the confirmation prompts in
        ''' ValidateOrder.
        ''' </summary>
        Public Property OrderEntryState() As Integer
            Get
                Return mintOrderEntryState
            End Get
            Set(ByVal Value As Integer)
                mintOrderEntryState = Value
            End Set
        End Property


        ''' <summary>
        ''' The lookup runs only for the SELRANEX_EQUITY market, and only when BusinessLogic and its
        ''' ScriptDetails exist. Any other market leaves SecurityInfo as it was. The security is
        ''' read from gobjUtilitySQLScript when gblnLDBAll or gblnLDBSelf is set, and from
        ''' ScriptDetails otherwise. A Symbol searches by symbol and series first and then by token.
        ''' A blank Symbol with Token above 0 searches by token first and then by symbol.
        ''' </summary>
        Public Sub SetScriptInfoDetails()
            Try
                If Not mobjBusinessLogic Is Nothing AndAlso Not mobjBusinessLogic.ScriptDetails Is Nothing AndAlso Market.ToUpper = Constants.General.SELRANEX_EQUITY.ToUpper Then

                    ' Clearing SecurityInfo first means a lookup that finds nothing leaves it
                    ' Nothing instead of keeping a security from an earlier order.
                    SecurityInfo = Nothing

                    ' A Symbol of Nothing throws on Trim here. The Catch below logs it, and
                    ' SecurityInfo stays Nothing.
                    If Symbol.Trim.Length > 0 Then
                        If gblnLDBAll OrElse gblnLDBSelf Then
                            ' The exchange and market ids from EMS go through Integer.Parse. An id
                            ' that is not numeric throws, and the Catch leaves SecurityInfo
                            ' Nothing.
                            SecurityInfo = CType(gobjUtilitySQLScript.GetScript( _
                                                                    Integer.Parse(mobjBusinessLogic.EMS.GetExchangeId(Exchange)), _
                                                                    Integer.Parse(mobjBusinessLogic.EMS.GetMarketId(Market)), _
                                                                    Symbol, _
                                                                    Series), _
                                                SecurityBase)
                        Else
                            SecurityInfo = mobjBusinessLogic.ScriptDetails.GetScript( _
                                                                    Integer.Parse(mobjBusinessLogic.EMS.GetExchangeId(Exchange)), _
                                                                    Integer.Parse(mobjBusinessLogic.EMS.GetMarketId(Market)), _
                                                                    Symbol, _
                                                                    Series)
                        End If

                        'Security code = TokenNo
                        'The record was not found if searched with Symbol. Search with token
                        If SecurityInfo Is Nothing AndAlso Token > 0 Then
                            If gblnLDBAll OrElse gblnLDBSelf Then
                                SecurityInfo = CType(gobjUtilitySQLScript.GetScript( _
                                                                    Integer.Parse(mobjBusinessLogic.EMS.GetExchangeId(Exchange)), _
                                                                    Token, _
                                                                    Integer.Parse(mobjBusinessLogic.EMS.GetMarketId(Market))), _
                                                            SecurityBase)
                            Else
                                SecurityInfo = mobjBusinessLogic.ScriptDetails.GetScript( _
                                                                    Integer.Parse(mobjBusinessLogic.EMS.GetExchangeId(Exchange)), _
                                                                    Token, _
                                                                    Integer.Parse(mobjBusinessLogic.EMS.GetMarketId(Market)))
                            End If
                        End If
                    ElseIf Token > 0 Then
                        If gblnLDBAll OrElse gblnLDBSelf Then
                            SecurityInfo = CType(gobjUtilitySQLScript.GetScript( _
                                                                            Integer.Parse(mobjBusinessLogic.EMS.GetExchangeId(Exchange)), _
                                                                            Token, _
                                                                            Integer.Parse(mobjBusinessLogic.EMS.GetMarketId(Market))), _
                                                SecurityBase)
                        Else
                            SecurityInfo = mobjBusinessLogic.ScriptDetails.GetScript( _
                                                                            Integer.Parse(mobjBusinessLogic.EMS.GetExchangeId(Exchange)), _
                                                                            Token, _
                                                                            Integer.Parse(mobjBusinessLogic.EMS.GetMarketId(Market)))
                        End If

                        'Security Id = TokenNo
                        'The record was not found if searched with TokenNo. Search with Symbol
                        If SecurityInfo Is Nothing AndAlso Symbol.Trim.Length > 0 Then
                            If gblnLDBAll OrElse gblnLDBSelf Then
                                SecurityInfo = CType(gobjUtilitySQLScript.GetScript( _
                                                                    Integer.Parse(mobjBusinessLogic.EMS.GetExchangeId(Exchange)), _
                                                                    mobjBusinessLogic.EMS.GetMarketId(Market), _
                                                                    Symbol, _
                                                                    Series), _
                                                SecurityBase)
                            Else
                                SecurityInfo = mobjBusinessLogic.ScriptDetails.GetScript( _
                                                                    mobjBusinessLogic.EMS.GetExchangeId(Exchange), _
                                                                    mobjBusinessLogic.EMS.GetMarketId(Market), _
                                                                    Symbol, _
                                                                    Series)
                            End If
                        End If
                    End If

                    'This null check is necessary.
                    'NSE send communqiue announcements with token 85. This is not present in the Script master
                    If Not SecurityInfo Is Nothing Then
                        ' When a security is found, its master values replace what the user typed.
                        ' Token takes the security's Id, not its Token, and AlphaChar takes the
                        ' first two characters of the Token text. A Token shorter than two
                        ' characters makes Substring throw. The Catch then logs it, with Symbol,
                        ' Series and Token already overwritten and Name not yet defaulted.
                        Symbol = SecurityInfo.Symbol
                        Series = SecurityInfo.Series
                        Token = SecurityInfo.Id
                        AlphaChar = SecurityInfo.Token.ToString.Substring(0, 2)

                        ' sendOrderOverTCP calls SecurityInfo.Name.Trim, so Name must never be
                        ' left as Nothing.
                        If SecurityInfo.Name Is Nothing Then
                            SecurityInfo.Name = ""
                        End If
                    End If
                End If
            Catch objException As Exception
                Logger.WriteLog("Error in SetScriptInfoDetails" & objException.Message)
            End Try
        End Sub

        ''' <summary>
        ''' The checks run in a fixed order and the function returns False at the first failure,
        ''' with the message in pstrError and the failing field's CMBuySellParameters index in
        ''' pintPropertyId. A few failures, such as the sell-side trigger check and a missing price,
        ''' leave pintPropertyId unchanged. pblnAllowQtyAboveMaxQty skips both the maximum and the
        ''' minimum quantity checks. Any exception returns False without setting pstrError.
        ''' </summary>
        Public Function ValidateOrder( _
                            ByRef pstrError As String, _
                            Optional ByRef pintPropertyId As Integer = 0, _
                            Optional ByVal pblnAllowQtyAboveMaxQty As Boolean = False _
                        ) As Boolean
            'The validation should prompt only volume over Max Order Quantity once.
            ' This avoids multiple popup.
            Dim objSecurityInfo As Utilities.SecurityBase
            Dim strError As String
            Dim strSymbol As String
            Dim strSeries As String

            Try
                ' The Exchange check comes first because every lookup below needs an exchange id
                ' from EMS.
                If Exchange Is Nothing OrElse Exchange.Length = 0 Then
                    strError = "Please select a valid exchanage"
                    pstrError = strError
                    pintPropertyId = CMBuySellParameters.Destination
                    Return False
                End If

                strSymbol = Symbol
                strSeries = Series

                ' New orders look the security up by Symbol and Series, and the security must
                ' exist. Edit orders look it up by Token and, when it is found, refresh Symbol and
                ' Series from it. An Edit whose token is not found goes on with objSecurityInfo
                ' set to Nothing, which skips the lot-size and tick-size checks.
                If Mode <> MODES.Edit Then
                    If gblnLDBSelf OrElse gblnLDBAll Then
                        objSecurityInfo = gobjUtilitySQLScript.GetScript( _
                                                            CInt(mobjBusinessLogic.EMS.GetExchangeId(Exchange)), _
                                                            CInt(mobjBusinessLogic.EMS.GetMarketId(Market)), _
                                                            strSymbol, _
                                                            strSeries)
                    Else
                        objSecurityInfo = mobjBusinessLogic.ScriptDetails.GetScript( _
                                                            CInt(mobjBusinessLogic.EMS.GetExchangeId(Exchange)), _
                                                            CInt(mobjBusinessLogic.EMS.GetMarketId(Market)), _
                                                            strSymbol, _
                                                            strSeries)
                    End If

                    If objSecurityInfo Is Nothing Then
                        strError = "Symbol not found"
                        pstrError = strError
                        pintPropertyId = CMBuySellParameters.Symbol
                        Return False
                    End If

                Else
                    If gblnLDBSelf OrElse gblnLDBAll Then
                        objSecurityInfo = gobjUtilitySQLScript.GetScript( _
                                                            CInt(mobjBusinessLogic.EMS.GetExchangeId(Exchange)), _
                                                            Token, _
                                                            CInt(mobjBusinessLogic.EMS.GetMarketId(Market)))
                    Else
                        objSecurityInfo = mobjBusinessLogic.ScriptDetails.GetScript( _
                                                            CInt(mobjBusinessLogic.EMS.GetExchangeId(Exchange)), _
                                                            Token, _
                                                            CInt(mobjBusinessLogic.EMS.GetMarketId(Market)))
                    End If

                    If Not objSecurityInfo Is Nothing Then
                        strSymbol = objSecurityInfo.Symbol
                        strSeries = objSecurityInfo.Series
                        Symbol = objSecurityInfo.Symbol
                        Series = objSecurityInfo.Series
                    End If
                End If

                'Volume Validation
                strError = UtilityValidateChar.ValidateVolume(Volume, 9999999999, 1, 0, False)
                ' ValidateVolume returns the text Success when the value passes, compared here
                ' after Trim and ignoring case. Any other text is the error, which is prefixed
                ' with the field name.
                If strError.Trim.ToUpper <> "Success".ToUpper Then
                    strError = "Volume : " & strError
                    pstrError = strError
                    pintPropertyId = CMBuySellParameters.Volume
                    Return False
                End If

                'Check the validity of the quantity only if it is a fresh order entry and global variable gstrMaxOrderQuantity is numeric.
                If IsNumeric(gstrMaxOrderQuantity) _
                        AndAlso Not pblnAllowQtyAboveMaxQty _
                        AndAlso CLng(gstrMaxOrderQuantity) < Long.Parse(Volume) Then
                    ' This fails when gstrMaxOrderQuantity is numeric and less than Volume. For
                    ' example, a maximum of 5000 with a Volume of 6000 is rejected, while 5000
                    ' itself passes.
                    strError = "The quantity entered is more than the Maximum Quantity " & gstrMaxOrderQuantity & " set."
                    pstrError = strError
                    pintPropertyId = CMBuySellParameters.Volume
                    Return False
                End If

                'Check the validity of the quantity only if it is a fresh order entry and global variable gstrMinOrderQuantity is numeric.
                If IsNumeric(gstrMinOrderQuantity) _
                                       AndAlso Not pblnAllowQtyAboveMaxQty _
                               AndAlso CLng(gstrMinOrderQuantity) > Long.Parse(Volume) Then
                    ' The same rule applied as a floor. For example, a minimum of 10 rejects a
                    ' Volume of 5. A non-numeric gstrMinOrderQuantity turns this check off.
                    strError = "The quantity entered is less than the Minimum Quantity " & gstrMinOrderQuantity & " set."
                    pstrError = strError
                    pintPropertyId = CMBuySellParameters.Volume
                    Return False
                End If

                'If the order quantity and the disclosed quantity is not blank,
                'It is necessary that the disclosed quantity <= order quantity
                If DisclosedVolume.Trim.Length > 0 AndAlso Volume.Trim.Length > 0 Then
                    ' Both values have already been checked as non-blank. Text that is not numeric
                    ' makes Long.Parse throw, and the Catch returns False with no message.
                    If Long.Parse(DisclosedVolume) > Long.Parse(Volume) Then
                        pstrError = "The Disclosed quantity cannot be greater than the actual quantity."
                        pintPropertyId = CMBuySellParameters.DisclosedVolume
                        Return False
                    End If
                End If

                'QtyMultiple Validation
                Dim lngQtyMultiple As Long
                ' Board-lot check. With a BoardLotQuantity of 50, a Volume of 120 leaves a
                ' remainder of 20 and is rejected, while 150 passes. A lot of zero skips the check
                ' completely.
                Dim lngTempQuantity As Long

                If Not objSecurityInfo Is Nothing Then
                    lngQtyMultiple = objSecurityInfo.BoardLotQuantity

                    If Not Volume Is Nothing AndAlso Volume.Trim.Length > 0 Then
                        ' A blank Volume leaves lngTempQuantity at 0, and 0 Mod any lot is 0, so a
                        ' blank Volume passes this check.
                        lngTempQuantity = CLng(Volume)
                    End If

                    'Note: For currencies lot size is zero. Hence before taking remainder it should be checked that it's not zero
                    If (lngQtyMultiple <> 0) Then
                        If lngTempQuantity Mod lngQtyMultiple <> 0 Then
                            strError = "Please enter a valid Qty which is multiple of " & lngQtyMultiple
                            pstrError = strError
                            pintPropertyId = CMBuySellParameters.Volume
                            Return False
                        End If
                    End If

                    If DisclosedVolume.Length > 0 Then
                        If Not CLng(DisclosedVolume) AndAlso DisclosedVolume.Trim.Length > 0 Then
                            lngTempQuantity = CLng(DisclosedVolume)
                        End If
                        If lngQtyMultiple <> 0 AndAlso lngTempQuantity Mod lngQtyMultiple <> 0 Then
                            strError = "Please enter a valid Qty which is multiple of " & lngQtyMultiple
                            pstrError = strError
                            pintPropertyId = CMBuySellParameters.DisclosedVolume
                            Return False
                        End If
                    End If
                End If

                ' Applies to every exchange except ZALVITRO, and only when a nonzero DQ is entered.
                ' ValidateDQ requires at least 10% of the quantity.
                If (mobjBusinessLogic.EMS.GetExchangeId(Exchange) <> Constants.General.EX_ZALVITRO_VALUE AndAlso DisclosedVolume.Trim() <> "" AndAlso DisclosedVolume.Trim() <> "0") Then
                    ' Example: a Volume of 1000 with a DQ of 50 returns the 10% message, because
                    ' the minimum is 100, while a DQ of 100 passes.
                    strError = ValidateDQ(CLng(Volume), CLng(DisclosedVolume))
                    If strError <> "" Then
                        pstrError = strError
                        pintPropertyId = CMBuySellParameters.DisclosedVolume
                        Return False
                    End If
                End If

                'Price Validation
                If UsedForBulkOrders Then
                    ' Bulk orders call ValidatePrice with the last argument False and all other
                    ' orders with True. Whatever that flag changes happens inside ValidatePrice.
                    strError = UtilityValidateChar.ValidatePrice(Price, 9999999999.0, 0, 2, False)
                Else
                    strError = UtilityValidateChar.ValidatePrice(Price, 9999999999.0, 0, 2, True)
                End If

                If strError.Trim.ToUpper <> "Success".ToUpper Then
                    pstrError = strError
                    pintPropertyId = CMBuySellParameters.Price
                    Return False
                End If

                ' The limit is compared with ShiftDecimalInText(Price, 2) multiplied by Volume,
                ' and shown in the message after dividing by 100, so gstrMaxOrderValue is held in
                ' hundredths. A limit of 100000 is displayed as 1000.00.
                If IsNumeric(gstrMaxOrderValue) AndAlso CLng(gstrMaxOrderValue) < (Long.Parse(UtilityValidateChar.ShiftDecimalInText(Price, 2)) * Long.Parse(Volume)) Then
                    strError = "The Order value entered is more than the Maximum Order Value " & Format(CDbl(gstrMaxOrderValue) / 100, "###0.00") & " set."
                    pstrError = strError
                    pintPropertyId = CMBuySellParameters.Price
                    Return False
                End If

                'TriggerPrice Validation
                strError = UtilityValidateChar.ValidatePrice(TriggerPrice, 9999999999.0, 0, 2, True)
                If strError.Trim.ToUpper <> "Success".ToUpper Then
                    pstrError = strError
                    pintPropertyId = CMBuySellParameters.TriggerPrice
                    Return False
                End If

                'DisclosedVolume Validation
                strError = UtilityValidateChar.ValidateVolume(DisclosedVolume, 9999999999, 0, 0, True)
                If strError.Trim.ToUpper <> "Success".ToUpper Then
                    pstrError = "Disclosed Volume : " & strError
                    pintPropertyId = CMBuySellParameters.DisclosedVolume
                    Return False
                End If

                ' A stop-loss order is identified by BookType here, while the ZALVITRO check below uses
                ' OrderType.
                If BookType = Constants.General.ORDER_TYPE_SL Then
                    ' A blank or zero trigger fails for stop-loss orders. A trigger that is not
                    ' numeric makes CDbl throw, and the Catch returns False with no message.
                    If TriggerPrice.Length = 0 OrElse CDbl(TriggerPrice.Trim) = 0 Then
                        strError = "Please enter TriggerPrice for StopLoss order."
                        pstrError = strError
                        pintPropertyId = CMBuySellParameters.TriggerPrice
                        Return False
                    End If
                End If

                'If TriggerPrice is not entered then no need to validate further. 
                'User may not enter trigger price when he places Normal Order.
                'The check needs to be done for NSE.

                'There is a validation required for the Sell stoploss ,Buy target orders .
                'USER places a sell stoploss order with a limit price x and trigger price y .
                'This is valid only if y >= x 
                If (modMDI.gobjUtilityEMS.GetExchangeId(Exchange) <> Constants.General.EX_ZALVITRO_VALUE) Then
                    ' For exchanges other than ZALVITRO, the exchange id comes from the global
                    ' modMDI.gobjUtilityEMS, not from mobjBusinessLogic.EMS. Both prices are
                    ' scaled by 100 and converted with CLng. Example for a buy at 100.00: a
                    ' trigger of 99.50 gives 9950, which is at most 10000, so it passes. A trigger
                    ' of 100.50 is rejected. A zero trigger or zero price skips the check.
                    If Not TriggerPrice.Length = 0 Then
                        Dim lngTriggerPrice As Long = CLng(CDbl(TriggerPrice) * 100)
                        If lngTriggerPrice > 0 Then
                            If Not Price.Length = 0 Then
                                Dim lngPrice As Long = CLng(CDbl(Price) * 100)
                                If Not lngPrice = 0 Then
                                    If BuySellIndicator.ToUpper = Constants.General.BUY.ToUpper Then
                                        If lngTriggerPrice <= lngPrice Then
                                            'No Problem
                                        Else
                                            strError = "The Trigger Price should be less than the Price."
                                            pstrError = strError
                                            pintPropertyId = CMBuySellParameters.TriggerPrice
                                            Return False
                                        End If
                                    Else
                                        'Check the sell scrip for Lower Trigger Price
                                        If lngTriggerPrice < lngPrice Then
                                            strError = "The Trigger Price should be greater than the Price."
                                            pstrError = strError
                                            Return False
                                        End If
                                    End If
                                End If
                            Else
                                strError = "Please enter a valid Price and Trigger Price"
                                pstrError = strError
                                Return False
                            End If
                        End If
                    End If
                End If

                ' For ZALVITRO OCO orders the sides are reversed: a sell stop must be at or below the
                ' limit and a buy stop at or above it. And evaluates both operands, and a blank
                ' TriggerPrice makes CDbl throw below, which returns False with no message.
                If (modMDI.gobjUtilityEMS.GetExchangeId(Exchange) = Constants.General.EX_ZALVITRO_VALUE And OrderType = Constants.General.ORDER_TYPE_OCO) Then
                    'Check the Sell Scrip for StopLoss Price
                    Dim lngStopPrice As Long = CLng(CDbl(TriggerPrice) * 100)
                    ' Example for an OCO sell with a limit of 100.00: a stop of 99.00 gives 9900,
                    ' which is at most 10000, so it passes. The same stop on a buy is rejected
                    ' because it is below the limit. A stop of zero skips the comparison.
                    If lngStopPrice > 0 Then
                        If Not Price.Length = 0 Then
                            Dim lngPrice As Long = CLng(CDbl(Price) * 100)

                            If Not lngPrice = 0 Then
                                If BuySellIndicator.ToUpper = Constants.General.SELL.ToUpper Then
                                    If lngStopPrice <= lngPrice Then
                                        'No Problem
                                    Else
                                        strError = "Stop Price should be less than the Limit Price."
                                        pstrError = strError
                                        pintPropertyId = CMBuySellParameters.TriggerPrice
                                        Return False
                                    End If
                                Else
                                    'Check the Buy scrip for Lower Trigger Price
                                    If lngStopPrice < lngPrice Then
                                        strError = "Stop Price should be greater than the Limit Price."
                                        pstrError = strError
                                        Return False
                                    End If
                                End If
                            End If
                        Else
                            strError = "Please enter a valid Limit Price and Stop Price"
                            pstrError = strError
                            Return False
                        End If

                    End If
                End If

                ' This check runs only when a security was found and only for the EX_NSE_VALUE
                ' exchange. Both prices are shifted two decimal places and must divide evenly by
                ' TickSize. For example, a shifted price of 1003 with a TickSize of 5 leaves 3 and
                ' is rejected, while 1005 passes.
                If Not (objSecurityInfo Is Nothing) Then
                    'If the Exchange is NSE Throw an error for Tick Size which is not a multiple of the Permissible Tick Size.

                    If mobjBusinessLogic.EMS.GetExchangeId(Exchange) = Constants.General.EX_NSE_VALUE Then
                        If Not Price.Length = 0 Then
                            If Not (CLng(UtilityValidateChar.ShiftDecimalInText(Price, 2)) Mod objSecurityInfo.TickSize = 0) Then
                                strError = "Please enter Price in multiples of " & objSecurityInfo.TickSize & " paise"
                                pstrError = "Please enter Price in multiples of " & objSecurityInfo.TickSize & " paise"
                                pintPropertyId = CMBuySellParameters.Price
                                Return False
                            End If
                        End If
                        If Not TriggerPrice.Length = 0 Then
                            If Not (CLng(UtilityValidateChar.ShiftDecimalInText(TriggerPrice, 2)) Mod objSecurityInfo.TickSize = 0) Then
                                strError = "Please enter Price in multiples of " & objSecurityInfo.TickSize & " paise"
                                pstrError = strError
                                pintPropertyId = CMBuySellParameters.TriggerPrice
                                Return False
                            End If
                        End If
                    End If
                End If

                'BOID Validation
                If (BackOfficeId.Trim.Length = 0) Then
                    ' This check sits after the price checks, so a blank BackOfficeId is reported
                    ' only when every earlier check has passed. A BackOfficeId of Nothing throws
                    ' on Trim and returns False with no message.
                    strError = "Please enter a BackOfficeId"
                    pstrError = strError
                    pintPropertyId = CMBuySellParameters.BackOfficeId
                    Return False
                End If

                'Order entry for self is not allowed
                If gblnDisallowOrderEntryForSelfFOR_C_OR_T AndAlso gobjUtilityLoginDetails.UserLoginId.Trim.ToUpper = BackOfficeId.Trim.ToUpper AndAlso ProClientIndicator = False Then
                    ' The login id and BackOfficeId are compared after Trim and ignoring case. Pro
                    ' orders are exempt, because they are sent with BROKER as the account.
                    strError = "Order entry for self not allowed."
                    pstrError = strError
                    pintPropertyId = CMBuySellParameters.BackOfficeId
                    Return False
                End If

                ' These are confirmation prompts returned as failures. They fire only while the
                ' state is ValidationRequired, so a caller that sets OrderEntryState past it skips
                ' them on the next call. They read the SecurityInfo property that
                ' SetScriptInfoDetails filled, not the local objSecurityInfo.
                If gblnPromptIf_T_GroupScrip AndAlso OrderEntryState = ORDER_ENTRY_STATE.ValidationRequired Then

                    'The Script is of "T" group
                    'An Alert should be shown to avoid rejected order.
                    If mobjBusinessLogic.EMS.GetExchangeId(Exchange) = Constants.General.EX_ZALVITRO_VALUE Then
                        ' The ZALVITRO warning is shown only when the stored security still matches the
                        ' current Symbol and has a message.
                        If Not SecurityInfo Is Nothing _
                                AndAlso CType(SecurityInfo, ZALVITROSecurity).Symbol.Trim() = Symbol Then
                            If Not CType(SecurityInfo, ZALVITROSecurity).Message Is Nothing _
                                    AndAlso Not CType(SecurityInfo, ZALVITROSecurity).Message.Trim = "" Then

                                strError = "Please note that : " & vbNewLine
                                strError = strError & CType(SecurityInfo, ZALVITROSecurity).Message.Trim

                                pstrError = strError
                                pintPropertyId = CMBuySellParameters.Symbol
                                Return False
                            End If
                        End If
                    ElseIf mobjBusinessLogic.EMS.GetExchangeId(Exchange) = Constants.General.EX_NSE_VALUE Then
                        ' For the BE series, NSCIssueRate picks the prompt. NSE_GSM_NA or blank
                        ' gives the plain BE prompt, and NSE_GSM_STAGE0, the numbers 1 to 6, "9"
                        ' and "10" each give a surveillance prompt. Text that is not numeric and
                        ' matches none of these makes Convert.ToInt32 throw, and the Catch returns
                        ' False with no message. The casts require SecurityInfo to be an
                        ' NSESecurity.
                        If Not SecurityInfo Is Nothing AndAlso SecurityInfo.Series.Trim.ToUpper = "BE" Then
                            If Not (CType(SecurityInfo, NSESecurity).NSCIssueRate Is Nothing) Then
                                If CType(SecurityInfo, NSESecurity).NSCIssueRate.Trim.ToUpper = Constants.General.NSE_GSM_NA OrElse CType(SecurityInfo, NSESecurity).NSCIssueRate.Trim.ToUpper = "" Then
                                    strError = "Do you want to place an Order in ""BE"" Group Scrip."
                                    pstrError = strError
                                    pintPropertyId = CMBuySellParameters.Symbol
                                    Return False
                                Else
                                    If Not (CType(SecurityInfo, NSESecurity).NSCIssueRate Is Nothing) Then
                                        ' A value that matches no branch in this chain passes
                                        ' without any prompt.
                                        If CType(SecurityInfo, NSESecurity).NSCIssueRate.Trim.ToUpper = Constants.General.NSE_GSM_STAGE0 Then
                                            strError = "Please note that the scrip is in ""BE"" group and under Graded Surveillance Measure (GSM). Do you wish to continue?"
                                            pstrError = strError
                                            pintPropertyId = CMBuySellParameters.Symbol
                                            Return False
                                        ElseIf Convert.ToInt32(CType(SecurityInfo, NSESecurity).NSCIssueRate.Trim.ToUpper) > 0 AndAlso _
                                               Convert.ToInt32(CType(SecurityInfo, NSESecurity).NSCIssueRate.Trim.ToUpper) < 7 Then
                                            strError = "Please note that the scrip is in ""BE"" group and under Graded Surveillance Measure (Stage: " & CType(SecurityInfo, NSESecurity).NSCIssueRate.Trim.ToUpper & "). Do you wish to continue?"
                                            pstrError = strError
                                            pintPropertyId = CMBuySellParameters.Symbol
                                            Return False
                                        ElseIf CType(SecurityInfo, NSESecurity).NSCIssueRate.Trim.ToUpper = "9" Then
                                            strError = "Please note that the scrip is in ""BE"" group and under Additional Surveillance Measures (ASM). Do you wish to continue?"
                                            pstrError = strError
                                            pintPropertyId = CMBuySellParameters.Symbol
                                            Return False
                                        ElseIf CType(SecurityInfo, NSESecurity).NSCIssueRate.Trim.ToUpper = "10" Then
                                            strError = "Please note that the scrip is in ""BE"" group and under Surveillance Measure / Insolvency Resolution Process. Do you wish to continue?"
                                            pstrError = strError
                                            pintPropertyId = CMBuySellParameters.Symbol
                                            Return False
                                        End If
                                    End If
                                End If
                            End If
                        ElseIf Not SecurityInfo Is Nothing _
                                AndAlso Not CType(SecurityInfo, NSESecurity).NSCIssueRate Is Nothing _
                                AndAlso CType(SecurityInfo, NSESecurity).NSCIssueRate.Trim.ToUpper <> Constants.General.NSE_GSM_NA _
                                AndAlso CType(SecurityInfo, NSESecurity).NSCIssueRate.Trim.ToUpper <> "" Then
                            ' Other series are checked only when NSCIssueRate is set and is
                            ' neither NSE_GSM_NA nor blank. The value chain is the same as for BE.
                            ' For example, "3" gives the prompt with "GSM Stage: 3".
                            If CType(SecurityInfo, NSESecurity).NSCIssueRate.Trim.ToUpper = Constants.General.NSE_GSM_STAGE0 Then
                                strError = "Please note that the Scrip under Graded Surveillance Measure (GSM). Do you wish to continue?"
                                pstrError = strError
                                pintPropertyId = CMBuySellParameters.Symbol
                                Return False
                            ElseIf Convert.ToInt32(CType(SecurityInfo, NSESecurity).NSCIssueRate.Trim.ToUpper) > 0 AndAlso _
                                   Convert.ToInt32(CType(SecurityInfo, NSESecurity).NSCIssueRate.Trim.ToUpper) < 7 Then
                                strError = "Please note that the Scrip under Graded Surveillance Measure (GSM Stage: " & CType(SecurityInfo, NSESecurity).NSCIssueRate.Trim.ToUpper & "). Do you wish to continue?"
                                pstrError = strError
                                pintPropertyId = CMBuySellParameters.Symbol
                                Return False
                            ElseIf CType(SecurityInfo, NSESecurity).NSCIssueRate.Trim.ToUpper = "9" Then
                                strError = "Please note that the Scrip under Additional Surveillance Measures (ASM). Do you wish to continue?"
                                pstrError = strError
                                pintPropertyId = CMBuySellParameters.Symbol
                                Return False
                            ElseIf CType(SecurityInfo, NSESecurity).NSCIssueRate.Trim.ToUpper = "10" Then
                                strError = "Please note that the Scrip under Surveillance Measure / Insolvency Resolution Process. Do you wish to continue?"
                                pstrError = strError
                                pintPropertyId = CMBuySellParameters.Symbol
                                Return False
                            End If
                        End If
                    End If
                End If

            Catch objException As Exception
                ' Every runtime error ends here, including parse and cast failures. Only the log
                ' gets the text. pstrError keeps the value the caller passed in.
                Logger.WriteLog("Error in CashOrderEntry ValidateOrder. " & objException.Message.ToString)
                Logger.WriteLog("Error in CashOrderEntry ValidateOrder. " & objException.StackTrace.ToString)
                Return False

            End Try

            ' Reaching this line means every check passed, or was skipped by its guard.
            Return True

        End Function

        ''' <summary>
        ''' This method drives the state. The transaction password is checked first. Auto-quote
        ''' orders go straight to sending. Otherwise, in ValidationRequired, Add refreshes the
        ''' security and the order is validated. On success the state becomes SendForConfirmation,
        ''' and the method returns True without sending when gstrOrderKey2 is set, or when
        ''' CONTROL_ON_ORDER_ENTRY or UsedForBulkOrders is on. Otherwise it sends in the same call.
        ''' A call made in OrderEntered state returns False.
        ''' </summary>
        Public Function SaveOrder(Optional ByRef pstrReturnMessage As String = "", _
                                  Optional ByRef pintPropertyId As Integer = 0, _
                                  Optional ByVal pblnAllowQtyAboveMaxQty As Boolean = False, _
                                  Optional ByVal pblnAutoQuoteOrder As Boolean = False, _
                                  Optional ByVal pblnIsSOROrder As Boolean = False) As Boolean

            Dim blnValidated As Boolean

            'Validate the Password
            If ValidateTransactionPwd() = False Then Return False

            Dim strError As String = String.Empty
            Dim blnSentInBatch As Boolean = False

            ' Auto-quote orders skip validation. The Add path never moves them to OrderEntered, so
            ' repeated calls on the same instance send again.
            If pblnAutoQuoteOrder Then
                'Auto Quote Requests generated from screens should be directly sent to the server for processing.
                mintOrderEntryState = ORDER_ENTRY_STATE.SendForConfirmation
            ElseIf mintOrderEntryState = ORDER_ENTRY_STATE.ValidationRequired Then
                ' Only Add refreshes SecurityInfo. Edit relies on the token lookup inside
                ' ValidateOrder.
                If Mode = MODES.Add Then
                    SetScriptInfoDetails()
                End If

                blnValidated = ValidateOrder(strError, pintPropertyId, pblnAllowQtyAboveMaxQty)
                If blnValidated = False Then
                    pstrReturnMessage = strError
                    Return False
                Else
                    mintOrderEntryState = ORDER_ENTRY_STATE.SendForConfirmation
                    ' When gstrOrderKey2 holds a value, every successful validation stops here,
                    ' and the actual send needs a second call.
                    If String.IsNullOrWhiteSpace(gstrOrderKey2) Then
                        If CONTROL_ON_ORDER_ENTRY OrElse UsedForBulkOrders Then
                            Return True
                        End If
                    Else
                        Return True
                    End If
                End If
            End If

            ' ZALVITRO equity goes over the socket when it is connected and gblnOrdOverTCP is set;
            ' everything else, and an order the socket fails to send, uses HTTP. The state becomes
            ' OrderEntered before sending, so a repeat call sends nothing.
            If mintOrderEntryState = ORDER_ENTRY_STATE.SendForConfirmation Then
                ' Mode None falls past this block and returns blnValidated.
                If Mode = MODES.Add Or Mode = MODES.Edit Or Mode = MODES.Arbitrage Then
                    If Mode = MODES.Add Then
                        ' The socket is tried first. If sendOrderOverTCP returns False, because
                        ' the socket dropped or building the message threw, the HTTP call below
                        ' sends the order instead.
                        If Exchange = Constants.General.EX_ZALVITRO AndAlso Market = Constants.General.SELRANEX_EQUITY AndAlso Not gobjInteractiveSocket Is Nothing AndAlso gblnOrdOverTCP AndAlso gobjInteractiveSocket.ConnectedToServer Then
                            If pblnAutoQuoteOrder = False Then
                                mintOrderEntryState = ORDER_ENTRY_STATE.OrderEntered
                            End If
                            blnSentInBatch = sendOrderOverTCP()
                        End If
                        If Not blnSentInBatch Then

                            If pblnAutoQuoteOrder = False Then
                                mintOrderEntryState = ORDER_ENTRY_STATE.OrderEntered
                            End If

                            ' SOR orders go to their own URL but use the same name and value
                            ' arrays. The arrays line up by index, so GetNames and GetValues have
                            ' to be built for the same Mode.
                            If pblnIsSOROrder Then
                                GetDataFromServer(Constants.OrderConstants.URL_ADD_SOR_ORDER, _
                                                  GetNames(), _
                                                  GetValues(), _
                                                  False, _
                                                  mobjMessageArrivedDelegate, _
                                                  False, _
                                                  "")
                            Else
                                GetDataFromServer(Constants.OrderConstants.URL_ADD_ORDER, _
                                                  GetNames(), _
                                                  GetValues(), _
                                                  False, _
                                                  mobjMessageArrivedDelegate, _
                                                  False, _
                                                  "")
                            End If
                        End If
                    ElseIf Mode = MODES.Edit Then
                        ' Unlike Add, the socket branch for Edit sets OrderEntered even for
                        ' auto-quote orders.
                        If Exchange = Constants.General.EX_ZALVITRO AndAlso Market = Constants.General.SELRANEX_EQUITY AndAlso Not gobjInteractiveSocket Is Nothing AndAlso gblnOrdOverTCP AndAlso gobjInteractiveSocket.ConnectedToServer Then
                            mintOrderEntryState = ORDER_ENTRY_STATE.OrderEntered
                            blnSentInBatch = sendOrderOverTCP()
                        End If
                        If Not blnSentInBatch Then

                            If pblnAutoQuoteOrder = False Then
                                mintOrderEntryState = ORDER_ENTRY_STATE.OrderEntered
                            End If

                            GetDataFromServer(Constants.OrderConstants.URL_EDIT_ORDER, _
                                              GetNames(), _
                                              GetValues(), _
                                              False, _
                                              mobjMessageArrivedDelegate, _
                                              False, _
                                              "")

                        End If
                    ElseIf Mode = MODES.Arbitrage Then
                        ' Arbitrage leaves the state at SendForConfirmation and sends nothing, so
                        ' another call also returns True.
                        Return True
                    End If

                    ' blnSentInBatch is False after an HTTP send, which also follows a TCP send
                    ' that returned False. Add and Edit then raise OrderSent and return True.
                    If blnSentInBatch = False Then
                        If Mode = MODES.Add OrElse Mode = MODES.Edit Then
                            ' The message from GetFakeMessage is raised at once, before any server
                            ' reply. The side comes from OrderSide, not from
                            ' BuySellIndicator.
                            If gblnShowOrderSent = True Then
                                ' This compares with the literal "BUY" after Trim and
                                ' upper-casing. Any other value, including a blank one, is
                                ' reported as Sell.
                                If BuySellIndicator.Trim.ToUpper = "BUY" Then
                                    RaiseEvent OrderSent(GetFakeMessage(), CStr(OrderSide.Buy))
                                Else
                                    RaiseEvent OrderSent(GetFakeMessage(), CStr(OrderSide.Sell))
                                End If
                            End If
                            Return True
                        End If
                    End If
                    If blnSentInBatch = True Then
                        If blnSentInBatch = True Then
                            If gblnShowOrderSent = True Then
                                If BuySellIndicator.Trim.ToUpper = "BUY" Then
                                    RaiseEvent OrderSent(GetFakeMessage(), CStr(OrderSide.Buy))
                                Else
                                    RaiseEvent OrderSent(GetFakeMessage(), CStr(OrderSide.Sell))
                                End If
                            End If
                            Return True
                        End If
                    End If
                End If
            End If

            ' The method reaches here only when nothing was sent, for example in OrderEntered
            ' state or with Mode None. blnValidated is True only if validation ran and passed in
            ' this same call.
            Return blnValidated

        End Function

        ''' <summary>
        ''' The reply is parsed with RecordHelper. When field (0,0) is anything other than
        ''' SUCCESS_FLAG, the message in field (0,1) is raised. The side is Buy if the message
        ''' contains BUY in any case, and Sell otherwise. Success replies raise nothing here, since
        ''' SaveOrder already raised its own message.
        ''' </summary>
        Private Sub OrderResponseArrived(ByVal pstrResponse As String)
            Dim objRecordHelper As New RecordHelper(pstrResponse)
            If objRecordHelper.getField(0, 0) <> Constants.General.SUCCESS_FLAG Then
                If objRecordHelper.getField(0, 1).Trim.ToUpper.IndexOf("BUY") >= 0 Then
                    RaiseEvent OrderSent(objRecordHelper.getField(0, 1), CStr(OrderSide.Buy))
                Else
                    RaiseEvent OrderSent(objRecordHelper.getField(0, 1), CStr(OrderSide.Sell))
                End If
            End If
        End Sub

        ''' <summary>
        ''' The socket message is built in a fixed order: a fixed-width header of padded constants
        ''' and security fields, followed by a long pipe-delimited body. Every position matters, so
        ''' a field can only be added or removed where the receiver expects it. SecurityInfo must be
        ''' set, because it is dereferenced without a check. Any exception returns False, which
        ''' makes SaveOrder fall back to HTTP.
        ''' </summary>
        Private Function sendOrderOverTCP() As Boolean
            Try
                Dim strMessage As StringBuilder
                strMessage = New StringBuilder
                Dim strDestination As String = ""
                Dim sguCookie As String = ""

                ' The header begins with the message-code and table-name constants, then the Add
                ' or Edit code chosen by Mode.
                strMessage.Append(mstrMsgCode)
                strMessage.Append(mstrTblName)

                If Mode = MODES.Edit Then
                    strMessage.Append(mstrEditOrdercd)
                Else
                    strMessage.Append(mstrAddOrdercd)
                End If

                strMessage.Append(mstrDirection)
                ' Each appendBlankSpaces call pairs a value with the width of its slot, for
                ' example 10 for the id and 20 for the symbol.
                strMessage.Append(appendBlankSpaces(SecurityInfo.Id, 10))
                strMessage.Append(mstrISINNo)
                strMessage.Append(appendBlankSpaces(SecurityInfo.Name.Trim, 10))
                strMessage.Append(appendBlankSpaces(Symbol.Trim, 20))
                ' Series is appended without padding, so its length moves every later position in
                ' the header.
                strMessage.Append(Series)
                If gblnLDBAll OrElse gblnLDBSelf Then
                    sguCookie = ""
                    strMessage.Append(appendBlankSpaces(sguCookie, 10))
                    strDestination = ""
                Else
                    sguCookie = ""
                    strMessage.Append(appendBlankSpaces(sguCookie, 10))
                    strDestination = ""
                End If
                strMessage.Append(appendBlankSpaces(strDestination, 20))
                strMessage.Append(appendBlankSpaces("", 10))
                strMessage.Append(mstrMsgType)
                ' MarketID and SegmentValue are also appended without padding.
                strMessage.Append(MarketID)
                strMessage.Append(SegmentValue)
                strMessage.Append(mstrFiller)
                ' Add sends ExchangeID twice in a row, while Edit sends Source first and then
                ' ExchangeID.
                If Mode = MODES.Add Then
                    strMessage.Append(ExchangeID)
                Else
                    strMessage.Append(Source.Trim)
                End If
                strMessage.Append(ExchangeID)
                ' ZALVITRO puts -1 in the first token slot and its token in the second; other exchanges
                ' do the reverse. This matches NseToken and ZalvitroToken in GetValues.
                If ExchangeID = Constants.General.EX_ZALVITRO_VALUE Then
                    strMessage.Append(appendBlankSpaces("-1", 10))
                    strMessage.Append(appendBlankSpaces(SecurityInfo.Token, 10))
                Else
                    strMessage.Append(appendBlankSpaces(SecurityInfo.Token, 10))
                    strMessage.Append(appendBlankSpaces("-1", 10))
                End If
                strMessage.Append(mstrMsgOrgTime)
                strMessage.Append(mstrPurpose)
                If Mode = MODES.Edit Then
                    strMessage.Append(OrderId & "|")
                Else
                    strMessage.Append("|")
                End If
                strMessage.Append("0|")
                strMessage.Append("0|")
                strMessage.Append("|")
                If Mode = MODES.Add Then
                    strMessage.Append("2000|")
                Else
                    strMessage.Append("2040|")
                End If
                strMessage.Append("0|0|0|")
                strMessage.Append(UserId & "|")
                ' Only EX_MCX_VALUE and EX_DGCX_VALUE send ParticipantCode. Every other exchange
                ' sends S.
                If ExchangeID = Constants.General.EX_MCX_VALUE OrElse ExchangeID = Constants.General.EX_DGCX_VALUE Then
                    strMessage.Append(ParticipantCode & "|")
                Else
                    strMessage.Append("S|")
                End If
                strMessage.Append("1|")
                If Mode = MODES.Add Then
                    strMessage.Append("0|")
                Else
                    strMessage.Append(OrderNumber & "|")
                End If
                ' The order type id from frmFasmineLixtryPanel.GetOrderTypeIdContract is written
                ' here and again later in the body.
                strMessage.Append(frmFasmineLixtryPanel.GetOrderTypeIdContract(OrderType) & "|")
                ' Anything other than BUY, including a blank value, is sent as SELL_VALUE.
                ' GetValues instead leaves that slot empty when the value is neither BUY nor SELL.
                If BuySellIndicator.ToUpper = Constants.General.BUY.ToUpper Then
                    strMessage.Append(Constants.General.BUY_VALUE & "|")
                Else
                    strMessage.Append(Constants.General.SELL_VALUE & "|")
                End If
                strMessage.Append(Volume & "|")
                strMessage.Append(VolumeRemaining & "|")
                strMessage.Append(DisclosedVolume & "|0|")
                strMessage.Append("0|0|")
                strMessage.Append(Price & "|")
                ' A blank trigger is sent as 0. A TriggerPrice of Nothing throws on Length,
                ' returns False and sends the order over HTTP.
                If TriggerPrice.Length = 0 Then
                    strMessage.Append("0|")
                Else
                    strMessage.Append(TriggerPrice & "|")
                End If
                strMessage.Append("0|")
                strMessage.Append("0|0|0|")
                ' Edit puts OrderRemarks here. Add writes a 0 here and sends its remarks later
                ' with a ^ appended.
                If Mode = MODES.Edit Then
                    strMessage.Append(OrderRemarks & "|")
                Else
                    strMessage.Append("0|")
                End If
                strMessage.Append("0|0|")
                ' Pro orders send BROKER in place of the back-office id. The TCP path checks only
                ' ProClientIndicator, while GetValues also treats ZALVITRO OWN accounts this way.
                If ProClientIndicator Then
                    strMessage.Append("BROKER")
                Else
                    strMessage.Append(BackOfficeId)
                End If
                strMessage.Append("|0|")
                ' Same protection rule as SolicitorPeriod in GetValues; keep both in step. For ZALVITRO
                ' equity RL orders with a blank or zero price, it uses the trigger, then the
                ' security default, then the global default, each × 100000000. Otherwise the field
                ' is empty. Example: a trigger of 2.5 gives 250000000.
                If ExchangeID = Constants.General.EX_ZALVITRO_VALUE AndAlso MarketID = Constants.General.SELRANEX_EQUITY_VALUE Then
                    If Price.Trim.Length = 0 OrElse CDec(Price) = 0 Then
                        If OrderType = Constants.General.ORDER_TYPE_RL Then
                            If Not String.IsNullOrWhiteSpace(TriggerPrice) Then
                                strMessage.Append((CDbl(TriggerPrice) * 100000000))
                            ElseIf SecurityInfo.IsDefaultOrdSettings AndAlso IsNumeric(SecurityInfo.defaultProtPer) AndAlso SecurityInfo.defaultProtPer > 0 Then
                                strMessage.Append((SecurityInfo.defaultProtPer) * 100000000)
                            ElseIf glngDefaultProtectionPercentage > 0 Then
                                strMessage.Append((glngDefaultProtectionPercentage * 100000000))
                            Else
                                strMessage.Append("")
                            End If
                        Else
                            strMessage.Append("")
                        End If
                    Else
                        strMessage.Append("")
                    End If
                Else
                    strMessage.Append("")
                End If

                strMessage.Append("|T|")
                strMessage.Append("0|0|||")

                ' The EX_NSE_VALUE exchange always sends retention 0. Other exchanges send
                ' GetRetentionTypeId, which gives an empty field for an unknown retention string.
                If mobjBusinessLogic.EMS.GetExchangeId(Exchange) = Constants.General.EX_NSE_VALUE Then
                    strMessage.Append("0|")
                Else
                    strMessage.Append(GetRetentionTypeId(OrderRetentionStatus.ToUpper) & "|")
                End If

                If Mode = MODES.Add Then
                    strMessage.Append("0|")
                Else
                    strMessage.Append("|")
                End If

                ' Pro orders are flagged 2 and client orders 1, the same codes GetValues uses for
                ' ProClientIndicator.
                If ProClientIndicator Then
                    strMessage.Append("2|")
                Else
                    strMessage.Append("1|")
                End If

                strMessage.Append("0|")
                ' INSTITUTION is sent as 90, SPLCLI as 40 and any other value as 30.
                If InstitutionalClient = Constants.General.INSTITUTION Then
                    strMessage.Append("90|")
                ElseIf InstitutionalClient = Constants.General.SPLCLI Then
                    strMessage.Append("40|")
                Else
                    strMessage.Append("30|")
                End If
                strMessage.Append("|||0|")

                strMessage.Append(AdminUsId & "|")
                If Mode = MODES.Edit Then
                    strMessage.Append("|")
                Else
                    strMessage.Append(OrderRemarks & "^|")
                End If

                strMessage.Append("0|0|||0|0|")
                ' DateTime.Now is written in the current culture's default date format, so its
                ' text depends on the machine's regional settings.
                strMessage.Append(gobjUtilityLoginDetails.UserId & "|" & System.DateTime.Now & "|||")
                strMessage.Append(frmFasmineLixtryPanel.GetOrderTypeIdContract(OrderType) & "|")

                strMessage.Append("|") 'order_remarksnew

                If Delivery Then
                    strMessage.Append("Y|")
                Else
                    strMessage.Append("N|")
                End If
                strMessage.Append("|")
                If Mode = MODES.Edit Then
                    strMessage.Append(RowState & "|")
                Else
                    strMessage.Append("0|")
                End If

                ' IOC starts from whether OrderType is PARAMORDERIOC. DGCX inverts that, and ZALVITRO
                ' uses ImmediateOrCancel instead.
                Dim sIOC As String = "0"
                ' Example: an OrderType of PARAMORDERIOC gives 1 on most exchanges but 0 on
                ' EX_DGCX_VALUE. A non-IOC type on EX_DGCX_VALUE gives 1.
                If OrderType.Trim.ToUpper = Constants.OrderConstants.PARAMORDERIOC Then
                    sIOC = "1"
                End If
                If ExchangeID = Constants.General.EX_DGCX_VALUE Then
                    If OrderType.Trim.ToUpper = Constants.OrderConstants.PARAMORDERIOC Then
                        sIOC = "0"
                    Else
                        sIOC = "1"
                    End If
                ElseIf ExchangeID = Constants.General.EX_ZALVITRO_VALUE AndAlso Not ExchangeID = Constants.General.SELRANEX_CURRENCY_VALUE Then
                    If ImmediateOrCancel Then
                        sIOC = "1"
                    Else
                        sIOC = "0"
                    End If
                End If
                strMessage.Append(sIOC & "|")
                strMessage.Append("|")
                If BlockDeal Then
                    strMessage.Append("Y|")
                Else
                    strMessage.Append("N|")
                End If
                strMessage.Append("0|")
                ' The message ends with LTP and the login key, with no trailing pipe.
                strMessage.Append(LTP & "|")
                strMessage.Append(gobjUtilityLoginDetails.LoginKeyValue)

                ' The connection is checked again at the moment of sending. Clearing the buffer
                ' afterwards does not affect the text already passed to send.
                If Not gobjInteractiveSocket Is Nothing AndAlso gblnOrdOverTCP AndAlso gobjInteractiveSocket.ConnectedToServer = True Then
                    gobjInteractiveSocket.send(strMessage.ToString(), True)
                    strMessage.Length = 0
                    Return True
                Else
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Builds the field-name array for the HTTP request, one name per CMBuySellParameters
        ''' index. Edit-only fields get empty names in every other mode, matching the empty values
        ''' GetValues puts in the same slots.
        ''' </summary>
        Public Function GetNames() As String()
            Dim strNames(NO_OF_PARAMETERS + 2) As String

            strNames(CMBuySellParameters.Token) = Constants.OrderBean.f_Token
            strNames(CMBuySellParameters.NseToken) = Constants.OrderBean.f_NseToken
            strNames(CMBuySellParameters.ZalvitroToken) = Constants.OrderBean.f_ZalvitroToken
            strNames(CMBuySellParameters.Destination) = Constants.OrderBean.f_Destination
            strNames(CMBuySellParameters.Market) = Constants.OrderBean.f_Market
            strNames(CMBuySellParameters.Symbol) = Constants.OrderBean.f_Symbol
            strNames(CMBuySellParameters.Series) = Constants.OrderBean.f_Series
            strNames(CMBuySellParameters.Volume) = Constants.OrderBean.f_Volume
            strNames(CMBuySellParameters.Price) = Constants.OrderBean.f_Price
            strNames(CMBuySellParameters.TriggerPrice) = Constants.OrderBean.f_TriggerPrice
            strNames(CMBuySellParameters.DisclosedVolume) = Constants.OrderBean.f_DisclosedVolume
            strNames(CMBuySellParameters.BackOfficeId) = Constants.UserBean.f_BackOfficeId
            ' Several slots are sent under names that differ from their enum members. Delivery
            ' goes as f_Field3, BatchOrder as f_Status, ParticipantCode as f_ParticipantType and
            ' ExcelFlag as f_ApproverRemarks.
            strNames(CMBuySellParameters.Delivery) = Constants.OrderBean.f_Field3
            strNames(CMBuySellParameters.BuySellIndicator) = Constants.OrderBean.f_BuySellIndicator
            strNames(CMBuySellParameters.AlphaChar) = Constants.OrderBean.f_AlphaChar
            strNames(CMBuySellParameters.ActualApproverId) = Constants.OrderBean.f_ActualApproverId
            strNames(CMBuySellParameters.VolumeRemaining) = Constants.OrderBean.f_VolumeRemaining
            strNames(CMBuySellParameters.DisclosedVolumeRemaining) = Constants.OrderBean.f_DisclosedVolumeRemaining
            strNames(CMBuySellParameters.AdminUsId) = Constants.OrderBean.f_AdminUsId
            strNames(CMBuySellParameters.BatchOrder) = Constants.OrderBean.f_Status
            strNames(CMBuySellParameters.ProClientIndicator) = Constants.OrderBean.f_ProClientIndicator
            strNames(CMBuySellParameters.ParticipantCode) = Constants.OrderBean.f_ParticipantType
            strNames(CMBuySellParameters.IntuitionalClient) = Constants.OrderBean.f_IntuitionalClient
            strNames(CMBuySellParameters.GoodTillDate) = Constants.OrderBean.f_GoodTillDate
            strNames(CMBuySellParameters.BookType) = Constants.OrderBean.f_BookType
            strNames(CMBuySellParameters.BlockDeal) = Constants.OrderBean.f_BlockDeal
            strNames(CMBuySellParameters.Reason) = Constants.OrderBean.f_Reason

            ' IOC is named the same way in both branches. Only the Edit branch names the order id,
            ' number, row state, source and user fields.
            If Mode = MODES.Edit Then
                strNames(CMBuySellParameters.IOC) = Constants.OrderConstants.PARAMORDERIOC
                strNames(CMBuySellParameters.TransactionCode) = Constants.OrderBean.f_TransactionCode
                strNames(CMBuySellParameters.OrderId) = Constants.OrderBean.f_Id
                strNames(CMBuySellParameters.OrderNumber) = Constants.OrderBean.f_OrderNumber
                strNames(CMBuySellParameters.RowState) = Constants.OrderBean.f_RowState
                strNames(CMBuySellParameters.Source) = Constants.OrderBean.f_Source
                strNames(CMBuySellParameters.UserId) = Constants.UserBean.f_Id
                strNames(CMBuySellParameters.LoginId) = Constants.UserBean.f_LoginId
            Else
                strNames(CMBuySellParameters.IOC) = Constants.OrderConstants.PARAMORDERIOC
                strNames(CMBuySellParameters.TransactionCode) = ""
                strNames(CMBuySellParameters.OrderId) = ""
                strNames(CMBuySellParameters.OrderNumber) = ""
                strNames(CMBuySellParameters.RowState) = ""
                strNames(CMBuySellParameters.Source) = ""
                strNames(CMBuySellParameters.UserId) = ""
                strNames(CMBuySellParameters.LoginId) = ""
            End If

            strNames(CMBuySellParameters.Segment) = Constants.OrderBean.f_Segment
            strNames(CMBuySellParameters.Group) = Constants.OrderBean.f_Group
            strNames(CMBuySellParameters.ExcelFlag) = Constants.OrderBean.f_ApproverRemarks
            strNames(CMBuySellParameters.SolicitorPeriod) = Constants.OrderBean.f_SolicitorPeriod

            Return strNames

        End Function

        ''' <summary>
        ''' Builds the value array that pairs by index with GetNames. The exchange and market ids
        ''' are converted with CInt, so BusinessLogic must be set and its ids must be numeric. The
        ''' token slots stay Nothing when SecurityInfo is Nothing.
        ''' </summary>
        Public Function GetValues() As String()
            Dim strValues(NO_OF_PARAMETERS + 2) As String
            Dim intSelectedExchange As Integer
            Dim intSelectedMarket As Integer

            intSelectedExchange = CInt(mobjBusinessLogic.EMS.GetExchangeId(Exchange))
            intSelectedMarket = CInt(mobjBusinessLogic.EMS.GetMarketId(Market))

            If Not SecurityInfo Is Nothing Then
                ' The Token slot carries the security's Id. Its Token goes into whichever
                ' exchange-specific slot applies, and the other slot gets -1.
                strValues(CMBuySellParameters.Token) = CStr(SecurityInfo.Id)
                If intSelectedExchange = Constants.General.EX_ZALVITRO_VALUE Then
                    strValues(CMBuySellParameters.NseToken) = "-1"
                    strValues(CMBuySellParameters.ZalvitroToken) = CStr(SecurityInfo.Token)
                Else
                    strValues(CMBuySellParameters.NseToken) = CStr(SecurityInfo.Token)
                    strValues(CMBuySellParameters.ZalvitroToken) = "-1"
                End If
            End If

            strValues(CMBuySellParameters.Destination) = CStr(intSelectedExchange)
            strValues(CMBuySellParameters.Market) = CStr(intSelectedMarket)

            ' A BuySellIndicator that matches neither BUY nor SELL leaves this slot as Nothing.
            If BuySellIndicator.ToUpper = Constants.General.BUY.ToUpper Then
                strValues(CMBuySellParameters.BuySellIndicator) = Constants.General.BUY_VALUE
            ElseIf BuySellIndicator.ToUpper = Constants.General.SELL.ToUpper Then
                strValues(CMBuySellParameters.BuySellIndicator) = Constants.General.SELL_VALUE
            End If

            strValues(CMBuySellParameters.Symbol) = Symbol
            strValues(CMBuySellParameters.Series) = Series
            strValues(CMBuySellParameters.Volume) = Volume
            strValues(CMBuySellParameters.VolumeRemaining) = VolumeRemaining
            strValues(CMBuySellParameters.DisclosedVolume) = DisclosedVolume
            strValues(CMBuySellParameters.DisclosedVolumeRemaining) = DisclosedVolumeRemaining
            strValues(CMBuySellParameters.Price) = Price
            strValues(CMBuySellParameters.TriggerPrice) = TriggerPrice
            strValues(CMBuySellParameters.BackOfficeId) = BackOfficeId

            If BlockDeal Then
                strValues(CMBuySellParameters.BlockDeal) = Constants.General.YESNO_Y
            Else
                strValues(CMBuySellParameters.BlockDeal) = Constants.General.YESNO_N
            End If

            'if Own A/c then BackOfficeId is BROKER and ProClientIndicator is (Broker)
            If ProClientIndicator OrElse (intSelectedExchange = Constants.General.EX_ZALVITRO_VALUE AndAlso InstitutionalClient.ToUpper = Constants.General.OWN.ToUpper) Then
                strValues(CMBuySellParameters.BackOfficeId) = "BROKER"
                strValues(CMBuySellParameters.ProClientIndicator) = "2"
            Else
                strValues(CMBuySellParameters.ProClientIndicator) = "1"
            End If

            strValues(CMBuySellParameters.IntuitionalClient) = InstitutionalClient
            strValues(CMBuySellParameters.ParticipantCode) = ParticipantCode

            If Delivery Then
                strValues(CMBuySellParameters.Delivery) = Constants.General.YESNO_Y
            Else
                strValues(CMBuySellParameters.Delivery) = Constants.General.YESNO_N
            End If

            strValues(CMBuySellParameters.AlphaChar) = AlphaChar
            strValues(CMBuySellParameters.ActualApproverId) = ActualApproverId
            strValues(CMBuySellParameters.AdminUsId) = AdminUsId
            ' A batch order sends 1. Other orders send an empty string, not 0.
            If BatchOrder Then
                strValues(CMBuySellParameters.BatchOrder) = "1"
            Else
                strValues(CMBuySellParameters.BatchOrder) = ""
            End If
            ' The EX_NSE_VALUE exchange always sends 0. Other exchanges send the retention id, or
            ' an empty string when OrderRetentionStatus is not recognised.
            If intSelectedExchange = Constants.General.EX_NSE_VALUE Then
                strValues(CMBuySellParameters.GoodTillDate) = CStr(0)
            Else
                strValues(CMBuySellParameters.GoodTillDate) = GetRetentionTypeId(OrderRetentionStatus.ToUpper)
            End If
            ' For non-Edit modes, Reason is sent with ^ appended, so "abc" becomes "abc^" and a
            ' blank reason becomes just "^". Edit sends an empty Reason. In both modes IOC comes
            ' only from ImmediateOrCancel, not from OrderType as on the socket path.
            If Mode = MODES.Edit Then
                strValues(CMBuySellParameters.Reason) = ""
                If ImmediateOrCancel Then
                    strValues(CMBuySellParameters.IOC) = "1"
                Else
                    strValues(CMBuySellParameters.IOC) = "0"
                End If
                strValues(CMBuySellParameters.TransactionCode) = TransactionCode
                strValues(CMBuySellParameters.OrderId) = OrderId
                strValues(CMBuySellParameters.OrderNumber) = OrderNumber
                strValues(CMBuySellParameters.Source) = Source
                strValues(CMBuySellParameters.RowState) = RowState
                strValues(CMBuySellParameters.UserId) = UserId
                strValues(CMBuySellParameters.LoginId) = LoginId
            Else
                strValues(CMBuySellParameters.Reason) = Reason & "^"
                If ImmediateOrCancel Then
                    strValues(CMBuySellParameters.IOC) = "1"
                Else
                    strValues(CMBuySellParameters.IOC) = "0"
                End If
                strValues(CMBuySellParameters.TransactionCode) = ""
                strValues(CMBuySellParameters.OrderId) = ""
                strValues(CMBuySellParameters.OrderNumber) = ""
                strValues(CMBuySellParameters.Source) = ""
                strValues(CMBuySellParameters.RowState) = ""
                strValues(CMBuySellParameters.UserId) = ""
                strValues(CMBuySellParameters.LoginId) = ""
            End If

            ' A BookType that GetBookTypeId does not recognise is sent as an empty string.
            strValues(CMBuySellParameters.BookType) = GetBookTypeId(BookType)
            strValues(CMBuySellParameters.Segment) = SegmentValue

            If intSelectedExchange = Constants.General.EX_ZALVITRO_VALUE AndAlso Not SecurityInfo Is Nothing Then
                ' The cast assumes every ZALVITRO security is a ZALVITROSecurity.
                strValues(CMBuySellParameters.Group) = CType(SecurityInfo, ZALVITROSecurity).Group
            Else
                strValues(CMBuySellParameters.Group) = ""
            End If

            strValues(CMBuySellParameters.ExcelFlag) = ExcelFlag

            ' The protection value is chosen by the same rule as on the socket path. Example: with
            ' a zero price, OrderType RL, a blank trigger and no security default, a
            ' glngDefaultProtectionPercentage of 3 gives 300000000. The numeric result is stored
            ' in this string slot using default conversion.
            If intSelectedExchange = Constants.General.EX_ZALVITRO_VALUE AndAlso intSelectedMarket = Constants.General.SELRANEX_EQUITY_VALUE Then
                If Price.Trim.Length = 0 OrElse CDec(Price) = 0 Then
                    If OrderType = Constants.General.ORDER_TYPE_RL Then
                        If Not String.IsNullOrWhiteSpace(TriggerPrice) Then
                            strValues(CMBuySellParameters.SolicitorPeriod) = (CDbl(TriggerPrice) * 100000000)
                        ElseIf Not SecurityInfo Is Nothing AndAlso SecurityInfo.IsDefaultOrdSettings AndAlso IsNumeric(SecurityInfo.defaultProtPer) AndAlso SecurityInfo.defaultProtPer > 0 Then
                            strValues(CMBuySellParameters.SolicitorPeriod) = (SecurityInfo.defaultProtPer) * 100000000
                        ElseIf glngDefaultProtectionPercentage > 0 Then
                            strValues(CMBuySellParameters.SolicitorPeriod) = (glngDefaultProtectionPercentage * 100000000)
                        Else
                            strValues(CMBuySellParameters.SolicitorPeriod) = ""
                        End If
                    Else
                        strValues(CMBuySellParameters.SolicitorPeriod) = ""
                    End If
                Else
                    strValues(CMBuySellParameters.SolicitorPeriod) = ""
                End If
            Else
                strValues(CMBuySellParameters.SolicitorPeriod) = ""
            End If

            Return strValues

        End Function

        ''' <summary>
        ''' The input is compared after Trim and upper-casing against the upper-cased constants, so
        ''' case does not matter. An unknown type returns an empty string, and Nothing throws,
        ''' because there is no guard.
        ''' </summary>
        Public Shared Function GetBookTypeId(ByVal pstrBookType As String) As String
            Dim lstrBookType As String

            lstrBookType = pstrBookType.Trim.ToUpper

            If lstrBookType = Constants.General.ORDER_TYPE_RL.ToUpper Then
                GetBookTypeId = Constants.General.ORDER_TYPE_RL_VALUE

            ElseIf lstrBookType = Constants.General.ORDER_TYPE_SL.ToUpper Then
                GetBookTypeId = Constants.General.ORDER_TYPE_SL_VALUE

            ElseIf lstrBookType = Constants.General.ORDER_TYPE_RollOver.ToUpper Then
                GetBookTypeId = Constants.General.ORDER_TYPE_RollOver_VALUE

            ElseIf lstrBookType = Constants.General.ORDER_TYPE_OCO.ToUpper Then
                GetBookTypeId = Constants.General.ORDER_TYPE_OCO_VALUE

            Else
                GetBookTypeId = ""

            End If

        End Function

        ''' <summary>
        ''' This is not a strict inverse of GetBookTypeId. The RL value maps back to
        ''' ORDER_TYPE_LIMIT, and the BlockDeal value maps to ORDER_TYPE_RL. Nothing or blank
        ''' returns an empty string before the Select runs.
        ''' </summary>
        Public Shared Function GetBookTypeString(ByVal pstrBookTypeId As String) As String
            Dim strBookType As String = ""

            If pstrBookTypeId Is Nothing OrElse pstrBookTypeId.Trim.Length = 0 Then
                Return ""
            End If

            Select Case pstrBookTypeId.Trim
                Case Constants.General.ORDER_TYPE_RL_VALUE
                    strBookType = Constants.General.ORDER_TYPE_LIMIT
                Case Constants.General.ORDER_TYPE_BlockDeal_VALUE
                    strBookType = Constants.General.ORDER_TYPE_RL
                Case Constants.General.ORDER_TYPE_SL_VALUE
                    strBookType = Constants.General.ORDER_TYPE_SL
                Case Constants.General.ORDER_TYPE_RollOver_VALUE
                    strBookType = Constants.General.ORDER_TYPE_RollOver
                Case Constants.General.ORDER_TYPE_OCO_VALUE
                    strBookType = Constants.General.ORDER_TYPE_OCO
                Case Else
                    strBookType = ""
            End Select

            Return strBookType

        End Function

        ''' <summary>
        ''' Only Trim is applied to the id, so it must match the _VALUE constants exactly. An
        ''' unknown id returns an empty string, and Nothing throws.
        ''' </summary>
        Public Shared Function GetRetentionTypeString(ByVal pstrRetentionTypeId As String) As String
            Dim lstrRetentionType As String

            lstrRetentionType = pstrRetentionTypeId.Trim
            If lstrRetentionType = Constants.General.EOSESS_VALUE Then
                GetRetentionTypeString = Constants.General.EOSESS
            ElseIf lstrRetentionType = Constants.General.EOSTLM_VALUE Then
                GetRetentionTypeString = Constants.General.EOSTLM
            ElseIf lstrRetentionType = Constants.General.EOTODY_VALUE Then
                GetRetentionTypeString = Constants.General.EOTODY
            Else
                GetRetentionTypeString = ""
            End If

        End Function

        ''' <summary>
        ''' The reverse of GetRetentionTypeString, applied after Trim and upper-casing. An
        ''' unrecognised name returns an empty string, which both GetValues and sendOrderOverTCP
        ''' then send as is.
        ''' </summary>
        Public Shared Function GetRetentionTypeId(ByVal pstrRetentionTypeString As String) As String
            Dim lstrRetentionType As String

            lstrRetentionType = pstrRetentionTypeString.Trim.ToUpper
            If lstrRetentionType = Constants.General.EOSESS.ToUpper Then
                GetRetentionTypeId = Constants.General.EOSESS_VALUE
            ElseIf lstrRetentionType = Constants.General.EOSTLM.ToUpper Then
                GetRetentionTypeId = Constants.General.EOSTLM_VALUE
            ElseIf lstrRetentionType = Constants.General.EOTODY.ToUpper Then
                GetRetentionTypeId = Constants.General.EOTODY_VALUE
            Else
                GetRetentionTypeId = ""
            End If

        End Function

        ''' <summary>
        ''' The minimum is 10% of the quantity, kept as a Double so fractions count. A quantity of
        ''' 1005 gives 100.5, so a DQ of 100 fails and 101 passes. A DQ above the quantity also
        ''' returns the same 10% message.
        ''' </summary>
        Public Shared Function ValidateDQ(ByVal plngQuantity As Long, ByVal plngDisclosedVolume As Long) As String
            Dim dblMinDQ As Double = plngQuantity * 0.1
            If (dblMinDQ <= plngDisclosedVolume AndAlso plngDisclosedVolume <= plngQuantity) Then
                Return ""
            Else
                Return "DQ should be minimum 10%"
            End If
        End Function

    End Class

End Namespace
