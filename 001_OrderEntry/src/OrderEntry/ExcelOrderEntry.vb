' Turns one pipe-delimited spreadsheet message into an add, edit or cancel order request. The
' constructor splits the message and, under a shared lock, dispatches on the first field. Add
' fills the instance fields from the message and edit fills them from the stored order image; both
' then validate, resolve the script through GetCurrentlySelectedScript, build a cash or
' derivatives order entry and save it. Cancel sends a delete request at once. Validation and save
' failures reach the caller through ForceFullOrderSent, and add runs nested inside three shared
' locks: lobjLock, then lobjAddLock, then lobjSendOrderLock.
Imports LDB
Imports Order
Imports Constants
Imports Constants.General
Imports Constants.Orders
Imports CommonDialog
Imports Portfolio
Imports ElreLio
Imports RecordSplitter
Imports Infrastructure
Namespace OrderEntry
    ''' <summary>
    ''' Each instance handles one pipe-separated message (ADDORDER, EDITORDER or CANCELORDER)
    ''' entirely inside its constructor, so the caller's ForceFullOrderSent handler is passed in
    ''' and joined before the message is handled.
    ''' </summary>
    Public Class ExcelOrderEntry
        ''' <summary>
        ''' Shared by every instance, so the constructor's dispatch runs for one message at a time
        ''' across the whole process, whichever thread builds the instance.
        ''' </summary>
        Public Shared lobjLock As New Object()
        ''' <summary>
        ''' Taken inside lobjLock by AddOrder, so it only ever nests within the dispatch lock in
        ''' this class.
        ''' </summary>
        Public Shared lobjAddLock As New Object()
        ''' <summary>
        ''' Taken by SendOrders while it builds and saves the order entries; both add and edit reach
        ''' it from inside lobjLock.
        ''' </summary>
        Public Shared lobjSendOrderLock As New Object()
        ''' <summary>
        ''' The fields below hold the order for the one message this instance handles; AddOrder or
        ''' EditOrder must fill them before ValidateValues, SendOrders and the Set*FromControl
        ''' methods read them.
        ''' </summary>
        Private mstrBuyOrSell As String
        Private mstrExchange As String
        Private mstrMarket As String
        Private mstrSymbol As String
        Private mstrSeries As String
        Private mstrInstrumentName As String
        Private mstrExpiryDate As String
        Private mstrExpiryDateLong As String
        Private mstrOptionType As String
        Private mstrStrikePrice As String
        Private mstrQty As String
        Private mstrPrice As String
        Private mstrClient As String
        Private mstrIsIOC As String
        Private mstrOrderNumber As String
        Private mstrRowState As String
        Private mstrMinimumVolume As String
        Private mstrGoodTillDate As String
        Private mstrInstitutionClient As String
        Private mstrOrderId As String
        Private mintExchangeId As Integer
        Private mintMarketId As Integer
        Private mlngToken As Long
        ''' <summary>
        ''' 1 for a new order (AddOrder) and 2 for an edit (EditOrder); SendOrders also maps 3 to
        ''' new-order mode.
        ''' </summary>
        Private mintMode As Integer
        ''' <summary>
        ''' Filled by SendOrders with CashOrderEntry or DerivativesOrderEntry objects and walked in
        ''' order by SaveOrder.
        ''' </summary>
        Private mobjOrderEntry As ArrayList
        ''' <summary>
        ''' Overwritten by SaveOrder with the OrderEntryState of each entry it saves, so it ends up
        ''' holding the last entry's state.
        ''' </summary>
        Private mintOrderEntryState As Integer = 1
        Private mblnIsProClient As Boolean
        ''' <summary>
        ''' Raised only through OrderSentToServer; the constructor subscribes the caller's handler
        ''' before any message handling starts.
        ''' </summary>
        Public Event ForceFullOrderSent(ByVal pstrMessage As String)
        ''' <summary>
        ''' Set from the IsIOC field for new orders and forced to False for edits; copied onto the
        ''' entry as ImmediateOrCancel.
        ''' </summary>
        Dim mlbnIsIOC As Boolean
        ''' <summary>
        ''' Field indices of an ADDORDER message. Instrument is pinned to 5, the same slot as
        ''' Series, so equity messages read that slot as the series and other markets read it as the
        ''' instrument. The members after it continue from 6: Expiry 6, StrikePrice 8, Client 11,
        ''' IsIOC 12, IsProOrClient 13, Token 14.
        ''' </summary>
        Private Enum ADDOrder_Positions
            IDENTIFIER
            BuyOrSell
            Exchange
            Market
            Symbol
            Series
            Instrument = 5
            Expiry
            OptionType
            StrikePrice
            Qty
            Price
            Client
            IsIOC
            IsProOrClient
            Token
        End Enum

        ''' <summary>
        ''' Field indices of an EDITORDER message; CancelOrder also reads the order id from index 1.
        ''' </summary>
        Private Enum EDITOrder_Position
            IDENTIFIER
            OrderID
            Quanity
            Price
        End Enum
        ''' <summary>
        ''' The handler is attached first so events raised during processing reach the caller; it is
        ''' never removed. Split always yields at least one element, so reading index 0 cannot fail,
        ''' but an empty or unknown identifier matches no branch and the message is ignored without
        ''' an event.
        ''' </summary>
        Public Sub New(ByVal pstrMessage As String, ByVal pobjOrderSent As ForceFullOrderSentEventHandler)
            AddHandler ForceFullOrderSent, pobjOrderSent
            Dim lstrArrMainstr() As String
            Dim lstrMainstr As String
            lstrMainstr = pstrMessage
            lstrArrMainstr = lstrMainstr.Split("|"c)
            ' The identifier is compared trimmed and upper-cased, so " addOrder " dispatches the
            ' same as "ADDORDER"; the other fields are not trimmed here.
            SyncLock lobjLock
                If lstrArrMainstr(ADDOrder_Positions.IDENTIFIER).Trim.ToUpper = "ADDORDER" Then
                    Call AddOrder(lstrArrMainstr)
                ElseIf lstrArrMainstr(ADDOrder_Positions.IDENTIFIER).Trim.ToUpper = "EDITORDER" Then
                    Call EditOrder(lstrArrMainstr)
                ElseIf lstrArrMainstr(ADDOrder_Positions.IDENTIFIER).Trim.ToUpper = "CANCELORDER" Then
                    Call CancelOrder(lstrArrMainstr)
                End If
            End SyncLock
        End Sub
        ''' <summary>
        ''' Fills the fields from the message, validates them and sends the order. A message too
        ''' short for a required index throws, and the outer catch only logs it, so the caller gets
        ''' no event for it.
        ''' </summary>
        Private Sub AddOrder(ByVal pstrParameters As String())
            Dim lstrMessage As String
            Try
                SyncLock lobjAddLock
                    lstrMessage = ""
                    mintMode = 1
                    ' Upper-cased so GetCurrentlySelectedScript can compare it with General.BUY;
                    ' every other value ends up as a sell.
                    mstrBuyOrSell = pstrParameters(ADDOrder_Positions.BuyOrSell).ToUpper()
                    mstrExchange = pstrParameters(ADDOrder_Positions.Exchange)
                    ' An unknown exchange or market name is expected to give an id of zero or
                    ' less, which ValidateValues rejects as invalid.
                    mintExchangeId = gobjUtilityEMS.GetExchangeId(mstrExchange)
                    mstrMarket = pstrParameters(ADDOrder_Positions.Market)
                    mintMarketId = gobjUtilityEMS.GetMarketId(mstrMarket)
                    mstrSymbol = pstrParameters(ADDOrder_Positions.Symbol).Trim.ToUpper()
                    ' Keeps only the text between the first "(" and the first ")". For "XYZ(ABC)"
                    ' the "(" is at 3 and the ")" at 7, so Substring(4, 7 - 3 - 1) gives "ABC". If
                    ' ")" comes before "(", the negative length throws, the inner catch swallows
                    ' it and the full symbol is kept.
                    If mstrSymbol.Contains("(") AndAlso mstrSymbol.Contains(")") Then
                        Try
                            mstrSymbol = mstrSymbol.Substring(mstrSymbol.IndexOf("(") + 1, mstrSymbol.IndexOf(")") - mstrSymbol.IndexOf("(") - 1)
                        Catch lEx As Exception
                        End Try

                    End If
                    mstrClient = pstrParameters(ADDOrder_Positions.Client)
                    mstrQty = pstrParameters(ADDOrder_Positions.Qty)
                    mstrPrice = pstrParameters(ADDOrder_Positions.Price)

                    mstrIsIOC = pstrParameters(ADDOrder_Positions.IsIOC)

                    ' Only "true", in any case and with any surrounding spaces, marks the order
                    ' immediate-or-cancel; blank or other text means it is not.
                    If mstrIsIOC.Trim.ToUpper = "TRUE" Then
                        mlbnIsIOC = True
                    Else
                        mlbnIsIOC = False
                    End If
                    Try
                        ' The pro/client flag is optional and is present only when the message has
                        ' at least 14 fields. If it is present but empty, a notice is posted and
                        ' mblnIsProClient keeps its current value, which is False on a fresh
                        ' instance.
                        If pstrParameters.Length > ADDOrder_Positions.IsProOrClient Then
                            If String.IsNullOrEmpty(pstrParameters(ADDOrder_Positions.IsProOrClient)) Then
                                gfrmMDIMain.AddMessageToMessageBoard("Excel OrderEntry : Client Or Pro Flag Not Found")
                            Else
                                If pstrParameters(ADDOrder_Positions.IsProOrClient).Trim.ToUpper = "TRUE" Then
                                    ' A pro order is accepted only when the client field equals
                                    ' the logged-in user's login id. Otherwise the order is
                                    ' dropped with a message-board notice and no
                                    ' ForceFullOrderSent event.
                                    If Not gobjUtilityLoginDetails Is Nothing AndAlso mstrClient = gobjUtilityLoginDetails.UserLoginId Then
                                        mblnIsProClient = True
                                    Else
                                        gfrmMDIMain.AddMessageToMessageBoard("Invalid UserID! Please Enter Valid Pro ID")
                                        Exit Sub
                                    End If
                                Else
                                    mblnIsProClient = False
                                End If
                            End If
                        Else
                            ' With no flag field, an order counts as pro only when pro orders are
                            ' globally enabled and the client is "BROKER" in any case.
                            If gblnProOrders AndAlso mstrClient.Trim.ToUpper = "BROKER" Then
                                mblnIsProClient = True
                            Else
                                mblnIsProClient = False
                            End If
                        End If
                    Catch ex As Exception
                        Logger.WriteLog("Error in Excel OrderEntry : Client Or Pro Flag Not Found")
                    End Try
                    Try
                        ' The token is read only from a message with at least 15 fields. A
                        ' non-numeric token throws and is logged, leaving mlngToken at 0, which
                        ' GetCurrentlySelectedScript treats as no token.
                        If pstrParameters.Length > ADDOrder_Positions.Token Then
                            If pstrParameters.Length <= ADDOrder_Positions.Token AndAlso String.IsNullOrEmpty(pstrParameters(ADDOrder_Positions.Token)) Then
                                gfrmMDIMain.AddMessageToMessageBoard("Excel OrderEntry : Token Flag Not Found")
                            Else
                                mlngToken = Convert.ToInt64(pstrParameters(ADDOrder_Positions.Token).ToString().Trim())
                            End If
                        End If
                    Catch ex As Exception
                        Logger.WriteLog("Error in Excel OrderEntry : Token Number Flag Not Found")
                    End Try
                    ' Equity orders need only the series. Other markets read the instrument,
                    ' expiry, option type and strike price instead, so equity orders leave those
                    ' fields unset.
                    If mintMarketId = SELRANEX_EQUITY_VALUE Then
                        mstrSeries = pstrParameters(ADDOrder_Positions.Series).Trim.ToUpper()
                    Else
                        mstrInstrumentName = pstrParameters(ADDOrder_Positions.Instrument).Trim.ToUpper()
                        If gblnLDBSelf Or gblnLDBAll Then
                            ' The long expiry form is what the script lookup uses, while the
                            ' message's own expiry text is kept in mstrExpiryDate for the entry.
                            ' The SQL-backed utility is used when either local-database flag is
                            ' set.
                            mstrExpiryDateLong = gobjUtilitySQLScript.GetLongExpiryDateForScript(mintExchangeId, pstrParameters(ADDOrder_Positions.Expiry), mintMarketId.ToString())
                        Else
                            mstrExpiryDateLong = gobjUtilityScript.GetLongExpiryDateForScript(mintExchangeId, pstrParameters(ADDOrder_Positions.Expiry), mintMarketId.ToString())
                        End If

                        mstrExpiryDate = pstrParameters(ADDOrder_Positions.Expiry)
                        mstrOptionType = pstrParameters(ADDOrder_Positions.OptionType).Trim.ToUpper()
                        mstrStrikePrice = pstrParameters(ADDOrder_Positions.StrikePrice)
                    End If

                    ' On a validation failure the reason is sent to the caller through the event,
                    ' with 0 passed as the buy/sell indicator.
                    If ValidateValues(lstrMessage) Then
                        Call SendOrders()
                    Else
                        Call OrderSentToServer(lstrMessage, 0)
                    End If
                End SyncLock
            Catch ex As Exception
                Logger.WriteLog("Error in AddOrder While placing Order from Excel. " & ex.Message)
                Logger.WriteLog("Error in AddOrder While placing Order from Excel. " & ex.StackTrace)
            End Try
        End Sub
        ''' <summary>
        ''' Loads the stored order by id and refills every field from it, except quantity and price,
        ''' which come from the message. If the image's first field is not SUCCESS_FLAG, the edit is
        ''' only logged and the caller hears nothing.
        ''' </summary>
        Private Sub EditOrder(ByVal pstrParameters As String())
            Try
                Dim lstrMessage As String = ""
                Dim lstrImage As String
                Dim lobjOrder As RecordHelper
                mstrOrderId = pstrParameters(EDITOrder_Position.OrderID)
                lstrImage = GetOrderImage(mstrOrderId)
                lobjOrder = New RecordHelper(lstrImage)
                If lobjOrder.getField(0, 0) = SUCCESS_FLAG Then
                    mintMode = 2
                    mlbnIsIOC = False
                    ' Stored indicator "1" becomes "BUY" and "2" becomes "Sell". Only an exact
                    ' match with General.BUY is treated as a buy later, and any other value takes
                    ' the sell branch.
                    mstrBuyOrSell = lobjOrder.getFieldByName(General.ROW_DATA_START, OrderBean.f_BuySellIndicator)
                    If mstrBuyOrSell = "1" Then
                        mstrBuyOrSell = "BUY"
                    ElseIf mstrBuyOrSell = "2" Then
                        mstrBuyOrSell = "Sell"
                    End If
                    mintExchangeId = lobjOrder.getFieldByName(General.ROW_DATA_START, OrderBean.f_Source)
                    mstrExchange = gobjUtilityEMS.GetExchangeString(mintExchangeId)
                    mintMarketId = lobjOrder.getFieldByName(General.ROW_DATA_START, OrderBean.f_Market)
                    mstrMarket = gobjUtilityEMS.GetMarketString(mintMarketId)
                    mstrSymbol = lobjOrder.getFieldByName(General.ROW_DATA_START, OrderBean.f_Symbol)
                    mstrQty = pstrParameters(EDITOrder_Position.Quanity)
                    mstrPrice = pstrParameters(EDITOrder_Position.Price)
                    mstrClient = lobjOrder.getFieldByName(General.ROW_DATA_START, OrderBean.f_USBackOfficeId)
                    mstrOrderNumber = lobjOrder.getFieldByName(General.ROW_DATA_START, OrderBean.f_OrderNumber)
                    mstrRowState = lobjOrder.getFieldByName(General.ROW_DATA_START, OrderBean.f_RowState)
                    ' The stored retention is converted with CashOrderEntry's helper, and
                    ' SetCashValuesFromControl applies it only in edit mode.
                    mstrGoodTillDate = CashOrderEntry.GetRetentionTypeString(lobjOrder.getFieldByName(General.ROW_DATA_START, OrderBean.f_GoodTillDate))
                    mstrInstitutionClient = lobjOrder.getFieldByName(General.ROW_DATA_START, OrderBean.f_IntuitionalClient)
                    mlngToken = lobjOrder.getFieldByName(General.ROW_DATA_START, OrderBean.f_Token)
                    ' "2" marks a pro order and "1" a client order; any other value leaves
                    ' mblnIsProClient unchanged.
                    If lobjOrder.getFieldByName(General.ROW_DATA_START, OrderBean.f_ProClientIndicator).Trim() = "2" Then
                        mblnIsProClient = True
                    ElseIf lobjOrder.getFieldByName(General.ROW_DATA_START, OrderBean.f_ProClientIndicator).Trim() = "1" Then
                        mblnIsProClient = False
                    End If

                    If mintMarketId = SELRANEX_EQUITY_VALUE Then
                        mstrSeries = lobjOrder.getFieldByName(General.ROW_DATA_START, OrderBean.f_Series)
                    Else
                        mstrInstrumentName = lobjOrder.getFieldByName(General.ROW_DATA_START, OrderBean.f_InstrumentType)
                        ' Here the conversion runs the other way from AddOrder: the stored long
                        ' expiry is turned back into the string form the entry needs.
                        mstrExpiryDateLong = lobjOrder.getFieldByName(General.ROW_DATA_START, OrderBean.f_ExpiryDate)
                        If gblnLDBAll OrElse gblnLDBSelf Then
                            mstrExpiryDate = gobjUtilitySQLScript.GetStringExpiryDate(mintExchangeId, mstrExpiryDateLong, mintMarketId)
                        Else
                            mstrExpiryDate = gobjUtilityScript.GetStringExpiryDate(mintExchangeId, mstrExpiryDateLong, mintMarketId)
                        End If
                        mstrOptionType = lobjOrder.getFieldByName(General.ROW_DATA_START, OrderBean.f_OptionType)
                        mstrStrikePrice = lobjOrder.getFieldByName(General.ROW_DATA_START, OrderBean.f_StrikePrice)
                    End If

                    ' Runs the same validate-then-send path as AddOrder, with mintMode 2 so the
                    ' entries are built as edits.
                    If ValidateValues(lstrMessage) Then
                        Call SendOrders()
                    Else
                        Call OrderSentToServer(lstrMessage, 0)
                    End If
                Else
                    Logger.WriteLog("Excel Order Entry. OrderImageNotFound while editing order for OEID" & pstrParameters(EDITOrder_Position.OrderID))
                End If
            Catch ex As Exception
                Logger.WriteLog("Error in EditOrder While placing Order from Excel. " & ex.Message)
                Logger.WriteLog("Error in EditOrder While placing Order from Excel. " & ex.StackTrace)
            End Try
        End Sub
        ''' <summary>
        ''' Sends a delete request for the order id in field 1, going through the interactive server
        ''' when gblnSendOrderOverInteractiveIP is set. The server's response is not examined and no
        ''' event is raised.
        ''' </summary>
        Private Sub CancelOrder(ByVal pstrParameters As String())
            Try
                Dim lstrOrderId As String
                ' Both arrays have six slots, but only the first three pairs are filled.
                Dim arrFields(5), arrValues(5) As String
                lstrOrderId = pstrParameters(EDITOrder_Position.OrderID)
                arrFields(0) = OE_ID
                arrValues(0) = lstrOrderId
                arrFields(1) = OE_TRANSCODE
                arrValues(1) = ORDER_CANCELLATION_TRANSCODE
                arrFields(2) = "OEDestination"
                arrValues(2) = "1"
                If gblnSendOrderOverInteractiveIP Then
                    GetDataFromInteractiveServer(SERVLET_NAME_DELETE_ORDER, arrFields, arrValues, False, Nothing, False, "")
                Else
                    GetDataFromServer(SERVLET_NAME_DELETE_ORDER, arrFields, arrValues, False, Nothing, False, "")
                End If

            Catch ex As Exception
                Logger.WriteLog("Error in CancelOrder While placing Order from Excel. " & ex.Message)
                Logger.WriteLog("Error in CancelOrder While placing Order from Excel. " & ex.StackTrace)
            End Try
        End Sub
        ''' <summary>
        ''' Returns the pre-edit image of an order, read from the local database when
        ''' FetchFromLocalDatabase allows it and otherwise from the pre-edit servlet. On an
        ''' exception it shows a dialog and returns an empty string.
        ''' </summary>
        Private Function GetOrderImage(ByVal plngOrderId As Long) As String
            Dim lstrOrderImage As String = ""
            Dim arrFields(3) As String
            Dim arrValues(3) As String
            arrFields(0) = Constants.Orders.OE_ID
            ' The Long id is converted to its string form to fill the request array.
            arrValues(0) = plngOrderId
            Try
                If FetchFromLocalDatabase(gobjUtilityLoginDetails.UserId, gobjUtilityLoginDetails.UserBackOfficeId) Then
                    Dim lobjOrder As New LDB.Order
                    ' The shared transaction connection is locked so opening the table and reading
                    ' the order cannot interleave with other users of that connection.
                    SyncLock gobjTransactionConn
                        LDB.Order.OpenTable(gobjTransactionConn, gobjUtilityLoginDetails.UserId, Application.StartupPath, False)
                        lstrOrderImage = lobjOrder.GetPreEditOrderUsingOrderId(gobjTransactionConn, plngOrderId)
                    End SyncLock
                Else
                    lstrOrderImage = GetDataFromServer(SERVLET_NAME_PRE_EDIT_ORDER, arrFields, arrValues, False, Nothing, False, "")
                End If
            Catch ex As Exception
                MyMessage.Show(ex.Message, gstrMyTitle, "ExcelOrderEntry", CustomDialogIcons.Information)
            End Try
            Return lstrOrderImage
        End Function
        ''' <summary>
        ''' Checks the fields in a fixed order and stops at the first failure, writing its text to
        ''' the ByRef argument. Quantity, price and option type are not checked here, and the strike
        ''' price is required for every non-equity market.
        ''' </summary>
        Private Function ValidateValues(ByRef mstrMessage As String) As Boolean
            'This inner if block prevents execution of further code thus saving further loops.
            If mintExchangeId <= 0 Then
                mstrMessage = "Invalid Exchange"
                Return False
            End If
            If mintMarketId <= 0 Then
                mstrMessage = "Invalid Market"
                Return False
            End If
            If (mstrSymbol Is Nothing OrElse mstrSymbol.Trim.Length = 0) Then
                mstrMessage = "Symbol cant be blank."
                Return False
            End If
            If (mstrClient Is Nothing OrElse mstrClient.Trim.Length = 0) Then
                mstrMessage = "ClientId cant be blank"
                Return False
            End If
            If mintMarketId = SELRANEX_EQUITY_VALUE Then
                If (mstrSeries Is Nothing OrElse mstrSeries.Trim.Length = 0) Then
                    mstrMessage = "Series cant be blank."
                    Return False
                End If
            Else
                If (mstrInstrumentName Is Nothing OrElse mstrInstrumentName.Trim.Length = 0) Then
                    mstrMessage = "Instrument Name cant be blank."
                    Return False
                End If
                If (mstrExpiryDate Is Nothing OrElse mstrExpiryDate.Trim.Length = 0) Then
                    mstrMessage = "ExpiryDate  cant be blank."
                    Return False
                End If

                If (mstrStrikePrice Is Nothing OrElse mstrStrikePrice.Trim.Length = 0) Then
                    mstrMessage = "StrikePrice cant be blank."
                    Return False
                End If
            End If
            Return True
        End Function
        ''' <summary>
        ''' Builds one order entry per script returned and then saves them.
        ''' </summary>
        Private Sub SendOrders()
            SyncLock lobjSendOrderLock
                Dim lobjCashOrderEntry As CashOrderEntry
                Dim lobjDerivativeOrderEntry As DerivativesOrderEntry
                Dim lobjOrderInfo As OrderInfo
                Dim lobjList As ArrayList
                ' A strike containing "-1" is passed as it is; any other value gets "00" appended,
                ' so "150" becomes "15000". A Nothing strike, as on equity orders, becomes "00".
                lobjList = GetCurrentlySelectedScript(mstrClient, mintExchangeId, mintMarketId, mstrInstrumentName, mstrExpiryDateLong, IIf(mstrStrikePrice IsNot Nothing AndAlso mstrStrikePrice.Contains("-1"), mstrStrikePrice, mstrStrikePrice & "00"), mstrOptionType, mstrSymbol, mstrSeries, mlngToken)
                ' GetCurrentlySelectedScript returns an empty list when the script is not found.
                ' The loop then adds nothing and SaveOrder saves nothing.
                If Not lobjList Is Nothing Then
                    mobjOrderEntry = New ArrayList
                    For Each lobjOrderInfo In lobjList
                        If mintMarketId = SELRANEX_EQUITY_VALUE Then
                            CType(lobjOrderInfo, CashOrderInfo).Volume = mstrQty
                            CType(lobjOrderInfo, CashOrderInfo).Price = mstrPrice
                            lobjCashOrderEntry = New CashOrderEntry(CType(lobjOrderInfo, CashOrderInfo))
                            ' Mode is set before SetCashValuesFromControl, because that method
                            ' fills edit-only fields when Mode is 2.
                            If mintMode = 1 OrElse mintMode = 3 Then
                                lobjCashOrderEntry.Mode = 1
                            ElseIf mintMode = 2 Then
                                lobjCashOrderEntry.Mode = 2
                            End If
                            lobjCashOrderEntry.BusinessLogic = gobjBusinessLogic
                            lobjCashOrderEntry.BuySellIndicator = lobjOrderInfo.BuySellIndicator
                            'chk if its coming twice.
                            RemoveHandler lobjCashOrderEntry.OrderSent, AddressOf OrderSentToServer
                            ' Removing first means the entry carries exactly one OrderSentToServer
                            ' subscription, so a notice cannot be raised twice through it.
                            AddHandler lobjCashOrderEntry.OrderSent, AddressOf OrderSentToServer
                            SetCashValuesFromControl(lobjCashOrderEntry, CType(lobjOrderInfo, CashOrderInfo).Price)
                            lobjCashOrderEntry.ExcelFlag = "E"
                            mobjOrderEntry.Add(lobjCashOrderEntry)
                        Else
                            ' Commodity and currency quantities are used as sent. Other
                            ' derivatives multiply the quantity by the board lot, so "2" with a
                            ' board lot of 50 becomes "100". mstrQty is overwritten, and the list
                            ' holds a single item, so the multiplication happens once.
                            If mintMarketId = SELRANEX_COMMODITIES_VALUE OrElse mintMarketId = SELRANEX_CURRENCY_VALUE Then
                                mstrQty = mstrQty
                            Else
                                mstrQty = CDbl(mstrQty) * CType(lobjOrderInfo, DerivativesOrderInfo).ContractInfo.BoardLotQuantity
                            End If
                            CType(lobjOrderInfo, DerivativesOrderInfo).Volume = mstrQty
                            CType(lobjOrderInfo, DerivativesOrderInfo).Price = mstrPrice
                            lobjDerivativeOrderEntry = New DerivativesOrderEntry(CType(lobjOrderInfo, DerivativesOrderInfo))
                            If mintMode = 1 OrElse mintMode = 3 Then
                                lobjDerivativeOrderEntry.Mode = 1
                            ElseIf mintMode = 2 Then
                                lobjDerivativeOrderEntry.Mode = 2
                            End If
                            lobjDerivativeOrderEntry.BusinessLogic = gobjBusinessLogic
                            lobjDerivativeOrderEntry.BuySellIndicator = lobjOrderInfo.BuySellIndicator

                            'chk if its coming twice.
                            RemoveHandler lobjDerivativeOrderEntry.OrderSent, AddressOf OrderSentToServer
                            AddHandler lobjDerivativeOrderEntry.OrderSent, AddressOf OrderSentToServer
                            SetDerivativeValuesFromControl(lobjDerivativeOrderEntry, CType(lobjOrderInfo, DerivativesOrderInfo).Price)
                            lobjDerivativeOrderEntry.ExcelFlag = "E"
                            mobjOrderEntry.Add(lobjDerivativeOrderEntry)
                        End If
                    Next
                    ' Runs while still holding lobjSendOrderLock, so building and saving one order
                    ' cannot interleave with another.
                    Call SaveOrder()
                Else
                    Logger.WriteLog("ExcelOrderEntry.Error in SendOrders.")
                End If
            End SyncLock
        End Sub
        ''' <summary>
        ''' Saves the entries in list order. The first entry whose SaveOrder returns False has its
        ''' message and buy/sell indicator reported through the event, and the rest are skipped. A
        ''' success raises nothing here.
        ''' </summary>
        Private Sub SaveOrder()
            Dim i As Integer
            Dim lblnResponse As Boolean
            Dim lstrMessage As String = String.Empty
            Dim lintId As Integer
            Dim lstrBuySellIndi As String
            For i = 0 To mobjOrderEntry.Count - 1
                If mobjOrderEntry(i).GetType() Is GetType(CashOrderEntry) Then
                    lblnResponse = CType(mobjOrderEntry(i), CashOrderEntry).SaveOrder(lstrMessage, lintId, False, False, False)
                    mintOrderEntryState = CType(mobjOrderEntry(i), CashOrderEntry).OrderEntryState
                    lstrBuySellIndi = CType(mobjOrderEntry(i), CashOrderEntry).BuySellIndicator
                Else
                    lblnResponse = CType(mobjOrderEntry(i), DerivativesOrderEntry).SaveOrder(lstrMessage, lintId, False, False, True, False)
                    mintOrderEntryState = CType(mobjOrderEntry(i), DerivativesOrderEntry).OrderEntryState
                    lstrBuySellIndi = CType(mobjOrderEntry(i), DerivativesOrderEntry).BuySellIndicator
                End If
                If lblnResponse = False Then

                    Call OrderSentToServer(lstrMessage, lstrBuySellIndi)
                    Exit Sub
                End If
            Next
        End Sub
        ''' <summary>
        ''' Resolves the script by token, then by its attributes, and wraps it in a cash or
        ''' derivatives order info. When a token is given and the shared cache exists, results are
        ''' cached under "token^exchange^market", for example "1234^1^2".
        ''' </summary>
        Public Function GetCurrentlySelectedScript(ByVal pstrBackOfficeId As String, ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrInstrumentName As String, ByVal pstrExpiryDate As String, ByVal pstrStrikePrice As String, ByVal pstrOptionType As String, ByVal pstrSymbol As String, ByVal pstrSeries As String, ByVal plngToken As Long) As ArrayList
            Dim lobjList As New ArrayList
            Dim lobjOrderInfo As OrderInfo
            Dim lobjScript As Utilities.IScript = Nothing
            If Not gdctIsctiptExcelColl Is Nothing AndAlso plngToken > 0 Then
                If (gdctIsctiptExcelColl.ContainsKey(plngToken & "^" & pintExchangeId & "^" & pintMarketId)) Then
                    lobjScript = gdctIsctiptExcelColl(plngToken & "^" & pintExchangeId & "^" & pintMarketId)
                End If
                ' A key cached with Nothing gives Nothing again, so the lookup is repeated and the
                ' entry rewritten on each call.
                If (lobjScript Is Nothing) Then
                    lobjScript = gobjUtilityScript.GetScript(pintExchangeId, plngToken, pintMarketId)
                    If lobjScript Is Nothing Then
                        lobjScript = gobjUtilityScript.GetScript(pintExchangeId, pintMarketId, _
                                                                 pstrSymbol, pstrInstrumentName, pstrExpiryDate, _
                                                                 pstrStrikePrice, pstrOptionType, pstrSeries)
                    End If
                    gdctIsctiptExcelColl(plngToken & "^" & pintExchangeId & "^" & pintMarketId) = lobjScript
                End If
            Else
                ' With no token or no cache, the token lookup still runs first, and the attribute
                ' lookup is tried only if it finds nothing; the result is not cached.
                lobjScript = gobjUtilityScript.GetScript(pintExchangeId, plngToken, pintMarketId)
                If lobjScript Is Nothing Then
                    lobjScript = gobjUtilityScript.GetScript(pintExchangeId, pintMarketId, _
                                                             pstrSymbol, pstrInstrumentName, pstrExpiryDate, _
                                                             pstrStrikePrice, pstrOptionType, pstrSeries)
                End If

            End If

            If Not lobjScript Is Nothing Then
                ' Equity markets get a CashOrderInfo with delivery off, and the symbol, series and
                ' token are taken from the resolved script rather than from the message.
                If pintMarketId = SELRANEX_EQUITY_VALUE Then
                    lobjOrderInfo = New CashOrderInfo()
                    CType(lobjOrderInfo, CashOrderInfo).Delivery = False
                    CType(lobjOrderInfo, CashOrderInfo).SecurityInfo = lobjScript
                    If mstrBuyOrSell = General.BUY Then
                        CType(lobjOrderInfo, CashOrderInfo).BuySellIndicator = BUY_VALUE
                    Else
                        CType(lobjOrderInfo, CashOrderInfo).BuySellIndicator = SELL_VALUE
                    End If

                    CType(lobjOrderInfo, CashOrderInfo).Symbol = CType(lobjOrderInfo, CashOrderInfo).SecurityInfo.Symbol
                    CType(lobjOrderInfo, CashOrderInfo).Series = CType(lobjOrderInfo, CashOrderInfo).SecurityInfo.Series
                    CType(lobjOrderInfo, CashOrderInfo).Token = CType(lobjOrderInfo, CashOrderInfo).SecurityInfo.Id
                    If mstrIsIOC = "True" Then
                        CType(lobjOrderInfo, CashOrderInfo).ImmediateOrCancel = CType(lobjOrderInfo, CashOrderInfo).ImmediateOrCancel
                    Else
                        CType(lobjOrderInfo, CashOrderInfo).ImmediateOrCancel = Not CType(lobjOrderInfo, CashOrderInfo).ImmediateOrCancel
                    End If
                Else
                    ' Other markets get a DerivativesOrderInfo whose contract fields are likewise
                    ' copied from the resolved script.
                    lobjOrderInfo = New DerivativesOrderInfo()
                    CType(lobjOrderInfo, DerivativesOrderInfo).ContractInfo = lobjScript
                    If mstrBuyOrSell = General.BUY.ToString() Then
                        CType(lobjOrderInfo, DerivativesOrderInfo).BuySellIndicator = BUY_VALUE
                    Else
                        CType(lobjOrderInfo, DerivativesOrderInfo).BuySellIndicator = SELL_VALUE
                    End If
                    CType(lobjOrderInfo, DerivativesOrderInfo).Symbol = CType(lobjOrderInfo, DerivativesOrderInfo).ContractInfo.Symbol
                    CType(lobjOrderInfo, DerivativesOrderInfo).InstrumentName = CType(lobjOrderInfo, DerivativesOrderInfo).ContractInfo.InstrumentName
                    CType(lobjOrderInfo, DerivativesOrderInfo).ExpiryDate = CType(lobjOrderInfo, DerivativesOrderInfo).ContractInfo.ExpiryDate
                    CType(lobjOrderInfo, DerivativesOrderInfo).StrikePrice = CType(lobjOrderInfo, DerivativesOrderInfo).ContractInfo.StrikePrice
                    CType(lobjOrderInfo, DerivativesOrderInfo).OptionType = CType(lobjOrderInfo, DerivativesOrderInfo).ContractInfo.OptionType
                    CType(lobjOrderInfo, DerivativesOrderInfo).Token = CType(lobjOrderInfo, DerivativesOrderInfo).ContractInfo.Id
                    If mstrIsIOC = "True" Then
                        CType(lobjOrderInfo, DerivativesOrderInfo).ImmediateOrCancel = CType(lobjOrderInfo, DerivativesOrderInfo).ImmediateOrCancel
                    Else
                        CType(lobjOrderInfo, DerivativesOrderInfo).ImmediateOrCancel = Not CType(lobjOrderInfo, DerivativesOrderInfo).ImmediateOrCancel
                    End If
                End If
                ' The client id fills both the login and back-office ids, and the token is always
                ' replaced with the resolved script's id.
                lobjOrderInfo.LoginId = pstrBackOfficeId
                lobjOrderInfo.BackOfficeId = pstrBackOfficeId
                lobjOrderInfo.Exchange = pintExchangeId
                lobjOrderInfo.Market = pintMarketId
                lobjOrderInfo.Token = lobjScript.Id
                lobjList.Add(lobjOrderInfo)
            Else
                ' On a missing script the user sees a dialog and the caller receives an empty
                ' list.
                MyMessage.Show("Scrip Not found.", gstrMyTitle, "ExcelOrderEntry", CustomDialogIcons.Information)
            End If
            Return lobjList
        End Function
        ''' <summary>
        ''' Copies the instance fields onto a cash entry. The disclosed volume equals the full
        ''' quantity, and retention defaults to EOSESS. Order and book type are both RL.
        ''' </summary>
        Private Sub SetCashValuesFromControl(ByRef pobjCashOrderEntry As CashOrderEntry, ByVal pstrPrice As String)
            pobjCashOrderEntry.Exchange = mstrExchange
            pobjCashOrderEntry.Market = mstrMarket
            pobjCashOrderEntry.Symbol = mstrSymbol
            pobjCashOrderEntry.Series = mstrSeries
            pobjCashOrderEntry.Price = pstrPrice
            pobjCashOrderEntry.Volume = mstrQty
            pobjCashOrderEntry.DisclosedVolume = mstrQty
            pobjCashOrderEntry.DisclosedVolumeRemaining = mstrQty
            pobjCashOrderEntry.OrderRetentionStatus = General.EOSESS
            pobjCashOrderEntry.InstitutionalClient = mstrInstitutionClient

            pobjCashOrderEntry.ParticipantCode = ""
            pobjCashOrderEntry.Delivery = False

            pobjCashOrderEntry.BackOfficeId = mstrClient
            pobjCashOrderEntry.ActualApproverId = gobjUtilityLoginDetails.UserId
            pobjCashOrderEntry.AdminUsId = ""
            pobjCashOrderEntry.BatchOrder = False

            pobjCashOrderEntry.ImmediateOrCancel = mlbnIsIOC

            pobjCashOrderEntry.OrderType = General.ORDER_TYPE_RL
            pobjCashOrderEntry.BookType = General.ORDER_TYPE_RL
            ' On edits the retention stored with the original order replaces the default.
            If pobjCashOrderEntry.Mode = 2 Then
                pobjCashOrderEntry.OrderRetentionStatus = mstrGoodTillDate
            End If
            pobjCashOrderEntry.ProClientIndicator = mblnIsProClient
            ' Edits carry the stored row state, order id and order number, together with the edit
            ' transaction code.
            If pobjCashOrderEntry.Mode = 2 Then

                pobjCashOrderEntry.TransactionCode = "2040"
                pobjCashOrderEntry.RowState = mstrRowState
                pobjCashOrderEntry.OrderId = mstrOrderId
                pobjCashOrderEntry.OrderNumber = mstrOrderNumber
            End If
        End Sub
        ''' <summary>
        ''' Copies the instance fields onto a derivatives entry as a limit order. On edits it also
        ''' carries the stored identifiers and the exchange id as Source.
        ''' </summary>
        Private Sub SetDerivativeValuesFromControl(ByRef pobjDerivativeOrderEntry As DerivativesOrderEntry, ByVal pstrPrice As String)
            pobjDerivativeOrderEntry.Exchange = mstrExchange
            pobjDerivativeOrderEntry.Market = mstrMarket
            pobjDerivativeOrderEntry.InstrumentName = mstrInstrumentName
            pobjDerivativeOrderEntry.Symbol = mstrSymbol
            pobjDerivativeOrderEntry.ExpiryDate = mstrExpiryDate
            pobjDerivativeOrderEntry.StrikePrice = mstrStrikePrice
            pobjDerivativeOrderEntry.OptionType = mstrOptionType
            pobjDerivativeOrderEntry.Volume = mstrQty.Trim
            pobjDerivativeOrderEntry.Price = pstrPrice
            pobjDerivativeOrderEntry.TriggerPrice = ""
            pobjDerivativeOrderEntry.BackOfficeId = mstrClient
            pobjDerivativeOrderEntry.ImmediateOrCancel = mlbnIsIOC
            ' Derivative and currency markets clear all three retention fields, while commodities
            ' keep their retention status. GoodTillCancel is cleared again below for every market.
            If pobjDerivativeOrderEntry.Market.Trim.ToUpper = SELRANEX_DERIVATIVE.ToUpper OrElse pobjDerivativeOrderEntry.Market.Trim.ToUpper = SELRANEX_CURRENCY.ToUpper Then
                pobjDerivativeOrderEntry.GoodTillCancel = ""
                pobjDerivativeOrderEntry.OrderRetentionStatus = ""
                pobjDerivativeOrderEntry.GoodTillDate = ""
            ElseIf pobjDerivativeOrderEntry.Market.Trim.ToUpper = SELRANEX_COMMODITIES.ToUpper Then
                pobjDerivativeOrderEntry.GoodTillCancel = ""
                pobjDerivativeOrderEntry.GoodTillDate = ""
            End If
            pobjDerivativeOrderEntry.ProClientIndicator = mblnIsProClient
            pobjDerivativeOrderEntry.ClientType = ""
            pobjDerivativeOrderEntry.GoodTillCancel = ""
            pobjDerivativeOrderEntry.OrderType = General.ORDER_TYPE_LIMIT_VALUE
            pobjDerivativeOrderEntry.UserRemarks = ""
            pobjDerivativeOrderEntry.ParticipantCode = ""
            If pobjDerivativeOrderEntry.Mode = 2 Then
                pobjDerivativeOrderEntry.TransactionCode = "2040"
                pobjDerivativeOrderEntry.RowState = mstrRowState
                pobjDerivativeOrderEntry.OrderId = mstrOrderId
                pobjDerivativeOrderEntry.OrderNumber = mstrOrderNumber
                pobjDerivativeOrderEntry.Source = mintExchangeId
            End If
        End Sub
        ''' <summary>
        ''' Matches the OrderSent handler signature so it can be wired to the entries. Only the
        ''' message is forwarded; the buy/sell indicator is dropped.
        ''' </summary>
        Private Sub OrderSentToServer(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)
            RaiseEvent ForceFullOrderSent(pstrMessage)
        End Sub
    End Class
End Namespace
