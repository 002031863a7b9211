' Fills a futures buy/sell order-entry control from the DerivativesOrderEntry held in
' mobjOrderEntry, builds the name/value arrays shown in an order-detail form, and starts new or
' arbitrage orders. AddOrder and AddArbitrageOrder set the incoming info's Mode to 1 or 3, clear
' the controls, wrap the info in a new DerivativesOrderEntry and call PopulateControls, while
' InitializeControl clears the controls and hands off to SetValuesToControl. The display path
' shares the mobjParameterNames and mobjParameterValues arrays by slot index 0 to 14. Names must
' be filled before values, because the values step overwrites name slot 8, and the change
' comparison reads both arrays.
Imports Constants.General
Imports DBOperations.DBCommands
Imports System.Windows.Controls

Namespace OrderEntry
Partial Public Class BuySellFuturesControl
    Inherits BuySellControlBase
    Implements IBuySellControl

#Region " Private Member Variables "

#End Region

#Region " Order Detail Comparison "
#End Region

#Region " Controls "
#End Region

#Region " Set values to the controls "
    ''' <summary>
    ''' Copies the current order into the controls, then layers on defaults. pblnAddOrderEntry is
    ''' True only from InitializeControl for Modes 1 and 3. The steps run in order, and later ones
    ''' overwrite earlier ones: order values first, then back-office id, then client type and
    ''' default quantity, price and DQ, and finally the delivery rules by user type.
    ''' </summary>
    Private Sub SetValuesToControl(ByVal pblnAddOrderEntry As Boolean)
        Try
            cboExchange.Text = mobjOrderEntry.Exchange
            cboGoodTillCancel.Text = mobjOrderEntry.GoodTillCancel

            txtGTD.Text = mobjOrderEntry.GoodTillDate
            ' For new entries the configured default exchange replaces the order's exchange only
            ' when the flag is on and the default is non-empty. The delivery box takes the global
            ' default.
            If pblnAddOrderEntry = True Then
                If ALWAYS_USE_DEFAULT_EXCHANGE = True Then
                    If DEFAULT_EXCHANGE.Length > 0 Then
                        cboExchange.Text = DEFAULT_EXCHANGE
                    End If
                End If

                chkdelivery.Checked = gblnDefaultSettingOfDelivery
            End If

            ' Selector events stay off while instrument, symbol and expiry are assigned, unless
            ' the order is for bulk orders. They are switched back on before PopulateCurrentToken,
            ' so that call runs with events enabled.
            If mobjOrderEntry.UsedForBulkOrders = True Then
                Me.ctlContractSelector.DoNotFireAnyEvents = False
            Else
                Me.ctlContractSelector.DoNotFireAnyEvents = True
            End If
            Me.ctlContractSelector.InstrumentName = mobjOrderEntry.InstrumentName
            Me.ctlContractSelector.Symbol = mobjOrderEntry.Symbol
            Me.ctlContractSelector.ExpiryDate = mobjOrderEntry.ExpiryDate

            Me.ctlContractSelector.Name = mobjOrderEntry.Name

            txtVolume.Focus()
            Me.ctlContractSelector.ShowCboSP = False
            Me.ctlContractSelector.DisplayStrikePrice = mobjOrderEntry.StrikePrice
            Me.ctlContractSelector.OptionType = mobjOrderEntry.OptionType
            Me.ctlContractSelector.DoNotFireAnyEvents = False
            Me.ctlContractSelector.PopulateCurrentToken()

            ' Volume is copied from the order unless the default-quantity setting is on, and Mode
            ' 2 always copies it. When the setting is on, the default is applied further down, and
            ' only for non-bulk orders outside Mode 2.
            If gblnUseDefaultQuantity = False OrElse mobjOrderEntry.Mode = 2 Then
                If (mobjOrderEntry.ExchangeID = EX_ZALVITRO_VALUE AndAlso mobjOrderEntry.MarketID = SELRANEX_COMMODITIES_VALUE) OrElse _
                    (mobjOrderEntry.ExchangeID = EX_NSE_VALUE AndAlso mobjOrderEntry.MarketID = SELRANEX_COMMODITIES_VALUE) Then
                    If mobjOrderEntry.Mode = 2 Then
                        txtVolume.Text = mobjOrderEntry.Volume
                    Else
                        ' ZALVITRO and NSE commodity orders outside Mode 2 start at a volume of 1.
                        txtVolume.Text = "1"
                    End If
                Else
                    txtVolume.Text = mobjOrderEntry.Volume
                End If
            End If
            If gblnUseDefaultPrice = False OrElse mobjOrderEntry.Mode = 2 Then
                If mobjOrderEntry.ExchangeID = EX_ZALVITRO_VALUE OrElse mobjOrderEntry.ExchangeID = EX_NSE_VALUE Then
                    If mobjOrderEntry.MarketID = Constants.General.SELRANEX_COMMODITIES_VALUE Then
                        ' For ZALVITRO or NSE commodity prices with no '.' past the first
                        ' character, zeros are appended to DecimalLocator places. For example,
                        ' "125" with locator 2 becomes "125.00". A missing ContractInfo, or a
                        ' locator outside 1 to 4, leaves txtPrice as it was.
                        If mobjOrderEntry.Price.Trim <> "" AndAlso mobjOrderEntry.Price.IndexOf(".") < 1 Then
                            If Not mobjOrderEntry.ContractInfo Is Nothing Then
                                If mobjOrderEntry.ContractInfo.DecimalLocator = 1 Then
                                    txtPrice.Text = mobjOrderEntry.Price + ".0"
                                ElseIf mobjOrderEntry.ContractInfo.DecimalLocator = 2 Then
                                    txtPrice.Text = mobjOrderEntry.Price + ".00"
                                ElseIf mobjOrderEntry.ContractInfo.DecimalLocator = 3 Then
                                    txtPrice.Text = mobjOrderEntry.Price + ".000"
                                ElseIf mobjOrderEntry.ContractInfo.DecimalLocator = 4 Then
                                    txtPrice.Text = mobjOrderEntry.Price + ".0000"
                                End If
                            End If
                        Else
                            txtPrice.Text = mobjOrderEntry.Price
                        End If
                    Else
                        txtPrice.Text = mobjOrderEntry.Price
                    End If
                Else
                    txtPrice.Text = mobjOrderEntry.Price
                End If
            End If

            ' DQ follows the same rule as volume and price: it is copied unless its default
            ' setting is on, and Mode 2 always copies it.
            If gblnUseDefaultDQ = False OrElse mobjOrderEntry.Mode = 2 Then
                txtDisclosedVolume.Text = mobjOrderEntry.DisclosedVolume
            End If
            cboClientType.Text = mobjOrderEntry.ClientType
            txtTriggerPrice.Text = mobjOrderEntry.TriggerPrice
            SetOrderType()
            txtUserRemarks.Text = mobjOrderEntry.UserRemarks
            txtParticipantCode.Text = mobjOrderEntry.ParticipantCode

            ' With IVRS configured, the back-office id is forced to the IVRS login and locked.
            ' Otherwise, for a non-pro order with RETAIN_CLIENT on, a Mode 1 or 3 order reuses the
            ' previous order's id unless that id was BROKER or the client type is institution or
            ' others. Without RETAIN_CLIENT, a Mode 1 order with an account prefix starts from the
            ' prefix, and other orders take their own id. A pro order only ticks the box and maps
            ' an "OWN" login to BackOfficeId "BROKER".
            If Not gblnIVRS_Configured Then
                If mobjOrderEntry.ProClientIndicator = False Then
                    chkProClient.Checked = False
                    If RETAIN_CLIENT = True Then
                        If mobjOrderEntry.Mode = 1 OrElse mobjOrderEntry.Mode = 3 Then
                            If BACKOFFICE_ID_OF_PREVIOUS_ORDER.Trim().ToUpper() <> "BROKER" AndAlso cboClientType.Text.Trim() <> INSTITUTION AndAlso cboClientType.Text.Trim() <> OTHERS Then
                                ctlBackOfficeId.SetTxtBackOfficeId = BACKOFFICE_ID_OF_PREVIOUS_ORDER
                                chkRetainClient.Checked = True
                            End If
                        End If
                    Else
                        If Not Me.ctlBackOfficeId.LoginDetails Is Nothing Then
                            If mobjOrderEntry.Mode = 1 AndAlso gstrAccountPrefix.Trim().Length > 0 Then
                                ctlBackOfficeId.SetTxtBackOfficeId = gstrAccountPrefix
                            Else
                                ctlBackOfficeId.SetTxtBackOfficeId = mobjOrderEntry.BackOfficeId
                            End If
                        End If
                    End If
                Else
                    chkProClient.Checked = True
                    If mobjOrderEntry.LoginId.Trim().ToUpper() = "OWN" Then
                        mobjOrderEntry.BackOfficeId = "BROKER"
                    End If
                End If
            Else
                ctlBackOfficeId.SetTxtBackOfficeId = IVRS_UserLoginId
                ctlBackOfficeId.Enabled = False
            End If

            ' The exchange is read back from the combo text, so it reflects any default exchange
            ' applied above rather than the order's own exchange.
            Dim strExchange As String = gobjUtilityEMS.GetExchangeId(cboExchange.Text)

            If strExchange = EX_NMCE_VALUE OrElse _
                strExchange = EX_MCX_VALUE OrElse _
                    strExchange = EX_DGCX_VALUE OrElse strExchange = EX_ZALVITRO_VALUE Then
                If mobjOrderEntry.Mode = 1 Then
                    cboClientType.Text = Constants.General.CLIENT
                End If
            End If

            ' For DMA back offices the pro-client panel is hidden and the broker panel shows
            ' except in Mode 2. Other back offices show the pro-client panel only.
            If LoginBackOfficeIdControl.BackOffice.IS_DMA Then
                Me.pnlProClient.Visible = False
                If mobjOrderEntry.Mode = 2 Then
                    Me.pnlDMA_Brokers.Visible = False
                Else
                    Me.pnlDMA_Brokers.Visible = True
                End If
            Else
                Me.pnlProClient.Visible = True
                Me.pnlDMA_Brokers.Visible = False
            End If

            ' Mode 2 restores client type, back-office id and delivery from the order itself.
            ' Every other mode starts from the previous order's client type and, for non-bulk
            ' orders, applies institution and default-setting overrides.
            If mobjOrderEntry.Mode = 2 Then
                If Not gblnIVRS_Configured Then
                    If mobjOrderEntry.BackOfficeId = BROKER_ID Then
                        cboClientType.Text = Constants.General.OWN
                    End If

                    If mobjOrderEntry.ProClientIndicator Then
                        ctlBackOfficeId.SetTxtBackOfficeId = "BROKER"
                        If mobjOrderEntry.LoginId.Trim().ToUpper() = "OWN" Then
                            mobjOrderEntry.BackOfficeId = "BROKER"
                        End If
                    Else
                        ctlBackOfficeId.SetTxtBackOfficeId = mobjOrderEntry.BackOfficeId
                    End If
                Else
                    ctlBackOfficeId.SetTxtBackOfficeId = IVRS_UserLoginId
                End If
                chkdelivery.Checked = mobjOrderEntry.Delivery
            Else
                cboClientType.Text = CLIENT_TYPE_OF_PREVIOUS_ORDER
                If mobjOrderEntry.UsedForBulkOrders = False Then
                    If gblnInstitutionalOrders Then
                        cboClientType.Text = Constants.General.INSTITUTION
                    End If

                    If Not mobjOrderEntry.ContractInfo Is Nothing Then
                        ' When IsDefaultOrdSettings is False, the global defaults apply, each
                        ' behind its own flag. When it is True, the contract's own defaultDQ,
                        ' defaultQTY and defaultPrice are used, each only if numeric.
                        If mobjOrderEntry.ContractInfo.IsDefaultOrdSettings = False Then
                            If gblnUseDefaultDQ Then txtDisclosedVolume.Text = glngDefaultDisclosedQuantity
                            If gblnUseDefaultPrice Then
                                txtPrice.Text = glngDefaultPrice
                                ' The default price gets the same decimal padding by
                                ' DecimalLocator as order prices above. For example, a default of
                                ' 4500 with locator 1 becomes "4500.0".
                                If mobjOrderEntry.ExchangeID = EX_ZALVITRO_VALUE OrElse mobjOrderEntry.ExchangeID = EX_NSE_VALUE Then
                                    If mobjOrderEntry.MarketID = Constants.General.SELRANEX_COMMODITIES_VALUE AndAlso txtPrice.Text.Trim <> "" Then
                                        If txtPrice.Text.Trim().IndexOf(".") < 1 Then
                                            If mobjOrderEntry.ContractInfo.DecimalLocator = 1 Then
                                                txtPrice.Text = txtPrice.Text + ".0"
                                            ElseIf mobjOrderEntry.ContractInfo.DecimalLocator = 2 Then
                                                txtPrice.Text = txtPrice.Text + ".00"
                                            ElseIf mobjOrderEntry.ContractInfo.DecimalLocator = 3 Then
                                                txtPrice.Text = txtPrice.Text + ".000"
                                            ElseIf mobjOrderEntry.ContractInfo.DecimalLocator = 4 Then
                                                txtPrice.Text = txtPrice.Text + ".0000"
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                            If gblnUseDefaultQuantity Then txtVolume.Text = glngDefaultQuantity
                            ' DQ is derived from the volume now in txtVolume, which may already
                            ' hold the default quantity, rounded up. For example, 250 at 10
                            ' percent gives 25, and 75 at 10 percent gives 7.5, which becomes "8".
                            ' A non-numeric or non-positive volume leaves DQ untouched.
                            If gblnUseDefaultDQPercent Then
                                If IsNumeric(txtVolume.Text.Trim()) Then
                                    Dim lngVolume As Long
                                    Dim dblTemp As Double
                                    lngVolume = CLng(txtVolume.Text.Trim())
                                    If lngVolume > 0 Then
                                        dblTemp = (lngVolume * glngDQPercentage) / 100
                                        txtDisclosedVolume.Text = CStr(Math.Ceiling(dblTemp))
                                    End If
                                End If
                            End If
                        Else
                            If IsNumeric(mobjOrderEntry.ContractInfo.defaultDQ) Then txtDisclosedVolume.Text = mobjOrderEntry.ContractInfo.defaultDQ
                            If IsNumeric(mobjOrderEntry.ContractInfo.defaultQTY) Then txtVolume.Text = mobjOrderEntry.ContractInfo.defaultQTY
                            If IsNumeric(mobjOrderEntry.ContractInfo.defaultPrice) Then txtPrice.Text = mobjOrderEntry.ContractInfo.defaultPrice
                        End If
                    End If

                    ' Pro client is pre-ticked for non-bulk, non-Mode-2 orders only when IVRS is
                    ' off, the panel is enabled and the global default asks for it.
                    If Not gblnIVRS_Configured AndAlso Me.pnlProClient.Enabled = True _
                                         AndAlso gblnDefaultSettingOfProClientIfApplicable Then
                        Me.chkProClient.Checked = True
                    End If

                End If
            End If

            SetBuySellIndicatorColor()

            If Me.ForeColor.Name <> Color.White.Name Then Me.ForeColor = Color.White

            ' Focus is set again here because the earlier Focus call comes before the selector and
            ' text updates that follow it.
            txtVolume.Focus()

            ' Delivery rules by user type run last, so they override the delivery values set
            ' earlier. NRI users get delivery ticked and locked, and administrators and employees
            ' are left as set. Other users without sub-users get delivery forced on and locked
            ' unless speculative; speculative users keep it editable.
            If Not mobjBusinessLogic Is Nothing Then
                If Not mobjBusinessLogic.LoginDetails Is Nothing Then
                    Select Case mobjBusinessLogic.LoginDetails.UserType
                        Case Constants.UserBean.USER_TYPE_NRI
                            chkdelivery.Checked = True
                            chkdelivery.Enabled = False

                        Case Constants.UserBean.USER_TYPE_ADMINISTRATOR, Constants.UserBean.USER_TYPE_EMPLOYEE
                            'Do Nothing

                        Case Else
                            If Not mobjBusinessLogic.LoginDetails.HasSubUsers Then
                                If SpeculativeUser = False Then
                                    chkdelivery.Checked = True
                                End If
                                chkdelivery.Enabled = SpeculativeUser
                            End If
                    End Select
                End If
            End If
        Catch objException As Exception
            Throw
        End Try
    End Sub

#End Region


#Region " Order Detail Details "
    ''' <summary>
    ''' Fills the label slots. Fixed rows always get a name, while optional rows get "" when their
    ''' control is hidden or disabled. Strike price is also blanked when it is -1 or 0. Slot numbers
    ''' must match SetOrderDetailValuesForDisplay and CompareOrderDetailForChanges.
    ''' </summary>
    Private Sub SetOrderDetailNamesForDisplay()

        mobjParameterNames(0) = "BuySellIndicator"
        mobjParameterNames(1) = "Exchange"
        mobjParameterNames(2) = "Symbol"
        mobjParameterNames(3) = "InstrumentType"
        mobjParameterNames(4) = "ExpiryDate"
        mobjParameterNames(7) = "Volume"
        mobjParameterNames(8) = "GoodTillDate"
        mobjParameterNames(10) = "Price"
        mobjParameterNames(12) = "BackOfficeId"
        mobjParameterNames(13) = "OrderType"

        If ctlContractSelector.ShowStrikePrice = True AndAlso mobjOrderEntry.StrikePrice <> -1 AndAlso mobjOrderEntry.StrikePrice <> 0 Then
            mobjParameterNames(5) = "StrikePrice"
        Else
            mobjParameterNames(5) = ""
        End If

        If ctlContractSelector.ShowOptionType = True Then
            mobjParameterNames(6) = "OptionType"
        Else
            mobjParameterNames(6) = ""
        End If

        If txtDisclosedVolume.Enabled = True Then
            mobjParameterNames(9) = "DisclosedVolume"
        Else
            mobjParameterNames(9) = ""
        End If

        If txtTriggerPrice.Enabled = True Then
            mobjParameterNames(11) = "TriggerPrice"
        Else
            mobjParameterNames(11) = ""
        End If

        If cboClientType.Enabled = True Then
            mobjParameterNames(14) = "ClientType"
        Else
            mobjParameterNames(14) = ""
        End If
    End Sub

    ''' <summary>
    ''' Fills value slots by the same indexes as the names. If pobjOrderEntry is Nothing, the array
    ''' is only cleared.
    ''' </summary>
    Private Sub SetOrderDetailValuesForDisplay(ByVal pobjOrderEntry As DerivativesOrderEntry)
        Array.Clear(mobjParameterValues, 0, mobjParameterValues.Length - 1)
        If Not pobjOrderEntry Is Nothing Then

            mobjParameterValues(0) = pobjOrderEntry.BuySellIndicator
            mobjParameterValues(1) = pobjOrderEntry.Exchange
            mobjParameterValues(2) = pobjOrderEntry.Symbol
            mobjParameterValues(3) = pobjOrderEntry.InstrumentName
            mobjParameterValues(4) = pobjOrderEntry.ExpiryDate
            mobjParameterValues(5) = pobjOrderEntry.StrikePrice
            mobjParameterValues(6) = pobjOrderEntry.OptionType
            mobjParameterValues(7) = pobjOrderEntry.Volume

            ' Name slot 8 is replaced with the good-till-cancel text, and value slot 8 takes the
            ' date picker's date rather than the order's GoodTillDate. The comparison below checks
            ' both.
            mobjParameterNames(8) = pobjOrderEntry.GoodTillCancel
            mobjParameterValues(8) = dtpGoodTillDate.Value.Date

            mobjParameterValues(9) = pobjOrderEntry.DisclosedVolume

            ' A price of 0 is shown as "Market Order" instead of the number.
            If pobjOrderEntry.Price = 0 Then ' Market Order
                mobjParameterValues(10) = "Market Order"
            Else
                mobjParameterValues(10) = pobjOrderEntry.Price
            End If

            mobjParameterValues(11) = pobjOrderEntry.TriggerPrice

            mobjParameterValues(12) = ctlBackOfficeId.SubUserDetail

            ' Only order types 1, 2 and 8 get a label. Any other type leaves slot 13 as cleared.
            If pobjOrderEntry.OrderType = 1 Then
                mobjParameterValues(13) = "Regular Lot"
            ElseIf pobjOrderEntry.OrderType = 2 Then
                mobjParameterValues(13) = "StopLoss"
            ElseIf pobjOrderEntry.OrderType = 8 Then
                mobjParameterValues(13) = Constants.General.ORDER_TYPE_OCO
            End If

            mobjParameterValues(14) = pobjOrderEntry.ClientType

        End If
    End Sub

    ''' <summary>
    ''' With pintAddOrder = 1, the form opens with no changed rows. Otherwise the filled values are
    ''' compared with mobjOldOrderEntry so the form can mark the changed slots. The form is an MDI
    ''' child of this control's parent form at a fixed position, and SetSize is called after Show.
    ''' </summary>
    Private Sub ShowOrderDetails(ByVal pintAddOrder As Integer)
        SetOrderDetailNamesForDisplay()
        SetOrderDetailValuesForDisplay(mobjOrderEntry)
        If pintAddOrder = 1 Then
            mobjOrderDetails = New frmOrderDetails(mobjParameterNames, mobjParameterValues, Nothing)
        Else
            Dim intChangedArray() As Integer
            intChangedArray = CompareOrderDetailForChanges(mobjOldOrderEntry)
            mobjOrderDetails = New frmOrderDetails(mobjParameterNames, mobjParameterValues, intChangedArray)
        End If
        mobjOrderDetails.MdiParent = Me.ParentForm
        mobjOrderDetails.Location = New Point(300, 300)
        mobjOrderDetails.Show()
        mobjOrderDetails.SetSize()
    End Sub

    ''' <summary>
    ''' Returns the slot indexes whose display value differs from the old order, in the order 7, 10,
    ''' 9, 13, 11, 8. Text is compared after trimming, and order type ignores case. Trigger price
    ''' counts only while its box is enabled. Slot 8 counts if either the date or the
    ''' good-till-cancel text changed. For example, a volume change from 10 to 20 alone returns {7}.
    ''' </summary>
    Private Function CompareOrderDetailForChanges(ByVal pobjOldOrderEntryObject As ChangedOrderDetails) As Integer()
        Dim objArrayList As New ArrayList

        If mobjParameterValues(7).Trim <> pobjOldOrderEntryObject.Volume.Trim Then objArrayList.Add(7)
        If mobjParameterValues(10).Trim <> pobjOldOrderEntryObject.Price.Trim Then objArrayList.Add(10)
        If mobjParameterValues(9).Trim <> pobjOldOrderEntryObject.DisclosedVolume.Trim Then objArrayList.Add(9)
        If mobjParameterValues(13).Trim.ToUpper <> pobjOldOrderEntryObject.OrderType.Trim.ToUpper OrElse mobjParameterValues(13).Trim.ToUpper <> pobjOldOrderEntryObject.OrderType.Trim.ToUpper Then objArrayList.Add(13)
        If txtTriggerPrice.Enabled AndAlso mobjParameterValues(11).Trim <> pobjOldOrderEntryObject.TriggerPrice.Trim Then objArrayList.Add(11)
        If mobjParameterValues(8) <> pobjOldOrderEntryObject.GoodTillDate OrElse mobjParameterNames(8) <> pobjOldOrderEntryObject.GoodTillCancel Then objArrayList.Add(8)

        Return objArrayList.ToArray(GetType(Integer))
    End Function
#End Region

#Region " Clear the controls "
    ''' <summary>
    ''' mblnClearingControls is True only around the exchange, contract, volume, price and trigger
    ''' resets. The later resets run with it False.
    ''' </summary>
    Private Sub ClearControls()
        mblnClearingControls = True
        cboExchange.Text = ""
        ClearContract(ctlContractSelector)
        txtVolume.Text = ""
        txtPrice.Text = ""
        txtTriggerPrice.Text = ""
        mblnClearingControls = False
        ctlBackOfficeId.ResetControlDisplay = True
        cboGoodTillCancel.Text = ""
        chkRetainClient.Checked = False
        btnSaveOrder.Text = ""
        chkProClient.Checked = False
        txtUserRemarks.Text = ""
    End Sub

#End Region

#Region " Initialise Control by Setting the values "

    ''' <summary>
    ''' Modes 1 and 3 load script info before the controls are filled as a new entry. Any other mode
    ''' fills them from the order as it stands. The function always returns True, and exceptions
    ''' from SetValuesToControl propagate to the caller.
    ''' </summary>
    Public Function InitializeControl() As Boolean

        ClearControls()
        If mobjOrderEntry.Mode = 1 OrElse mobjOrderEntry.Mode = 3 Then
            mobjOrderEntry.SetScriptInfoDetails()
            SetValuesToControl(True)
        Else
            SetValuesToControl(False)
        End If
        Return True
    End Function

#End Region

#Region " Get the expiry dates for the combos "

    ''' <summary>
    ''' Sets the selector's exchange/market and its expiry list. An empty exchange first resets the
    ''' selector to 0,0 and then still continues. The method carries on when the business logic has
    ''' script details, and otherwise exits only if gobjUtilitySQLScript is Nothing.
    ''' </summary>
    Private Sub SetExpiryDates(ByVal pstrExchangeString As String, ByVal pstrMarketString As String)
        If pstrExchangeString Is Nothing OrElse pstrExchangeString.Trim() = "" Then
            ctlContractSelector.ExpiryDates = Nothing
            ctlContractSelector.SetExchangeMarket(0, 0)
        End If

        Dim strExchangeId As String = gobjUtilityEMS.GetExchangeId(pstrExchangeString)
        Dim strMarketId As String = gobjUtilityEMS.GetMarketId(pstrMarketString)
        If Not mobjBusinessLogic Is Nothing AndAlso Not mobjBusinessLogic.ScriptDetails Is Nothing Then
        ElseIf gobjUtilitySQLScript Is Nothing Then
            Exit Sub
        End If
        ctlContractSelector.SetExchangeMarket(strExchangeId, strMarketId)
        ' Expiry dates come from gobjUtilitySQLScript when either LDB flag is set, otherwise from
        ' the business logic's script details when they are on hand.
        If gblnLDBSelf = True OrElse gblnLDBAll = True Then
            ctlContractSelector.ExpiryDates = gobjUtilitySQLScript.FetchScriptExpiryDates(strExchangeId, strMarketId)
        ElseIf Not mobjBusinessLogic Is Nothing AndAlso Not mobjBusinessLogic.ScriptDetails Is Nothing Then
            ctlContractSelector.ExpiryDates = mobjBusinessLogic.ScriptDetails.FetchScriptExpiryDates(strExchangeId, strMarketId)
        End If

    End Sub

#End Region

#Region " Add Order "
    ''' <summary>
    ''' Starts a new Mode 1 order from pobjDerivativesOrderInfo. When pblnPrcNQty is True, the
    ''' current control values are not cleared, and the flag is passed on to PopulateControls. An
    ''' exception returns False with its message in pstrErrorMessage. A Nothing info falls through
    ''' to the default False and leaves the message unset.
    ''' </summary>
    Public Function AddOrder(ByVal pobjDerivativesOrderInfo As DerivativesOrderInfo, ByRef pstrErrorMessage As String, Optional ByVal pblnPrcNQty As Boolean = False) As Boolean
        Try
            If Not pobjDerivativesOrderInfo Is Nothing Then
                If gstrAccountPrefix.Trim.Length > 0 Then
                    ctlBackOfficeId.ShowAccountPrefix = True
                End If
                Me.lblConfirm.Visible = False
                pobjDerivativesOrderInfo.Mode = 1
                If Not pblnPrcNQty Then
                    ClearControls()
                End If
                mlbnOrderEntered = False
                mobjOrderEntry = New DerivativesOrderEntry(pobjDerivativesOrderInfo)
                ' The handler is removed before it is added, so OrderSentToServer is attached to
                ' the new entry exactly once.
                RemoveHandler mobjOrderEntry.OrderSent, AddressOf OrderSentToServer
                AddHandler mobjOrderEntry.OrderSent, AddressOf OrderSentToServer
                mobjOrderEntry.BusinessLogic = mobjBusinessLogic
                ' This is assigned through the type name, so the value is shared by all
                ' DerivativesOrderEntry instances, not just this order.
                DerivativesOrderEntry.CONTROL_ON_ORDER_ENTRY = Me.CONTROL_ON_ORDER_ENTRY

                ' Controls are re-enabled on the first load, or when price entry was left
                ' disabled. With a regular-lot book type selected, the trigger price stays
                ' disabled.
                If mblnLoadedFirst = True OrElse txtPrice.Enabled = False Then
                    EnableDisableControls(True)
                    If Not IsNothing(cboBookType.SelectedItem) AndAlso cboBookType.SelectedItem.ToString = ORDER_TYPE_RL Then
                        txtTriggerPrice.Enabled = False
                    End If
                End If

                ' The selector changes strike price and option type on expiry change only for bulk
                ' orders.
                Me.ctlContractSelector.ChangeStrikeNOptionOnExpiryDate = mobjOrderEntry.UsedForBulkOrders

                PopulateControls(True, pblnPrcNQty)

                Return True
            End If
        Catch Exc As Exception
            pstrErrorMessage = Exc.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Same flow as AddOrder, with these differences: Mode is 3, controls are always cleared and
    ''' enabled, and no account prefix or OrderSent handler is set up. The return rules also match
    ''' AddOrder: False with a message on exception, and False with no message for a Nothing info.
    ''' </summary>
    Public Function AddArbitrageOrder(ByVal pobjDerivativesOrderInfo As DerivativesOrderInfo, ByRef pstrErrorMessage As String) As Boolean
        Try
            If Not pobjDerivativesOrderInfo Is Nothing Then
                Me.lblConfirm.Visible = False
                pobjDerivativesOrderInfo.Mode = 3
                mlbnOrderEntered = False
                ClearControls()
                mobjOrderEntry = New DerivativesOrderEntry(pobjDerivativesOrderInfo)

                mobjOrderEntry.BusinessLogic = mobjBusinessLogic
                EnableDisableControls(True)

                If Not IsNothing(cboBookType.SelectedItem) AndAlso cboBookType.SelectedItem.ToString = ORDER_TYPE_RL Then
                    txtTriggerPrice.Enabled = False
                End If

                PopulateControls(True, False)

                Return True

            End If
        Catch Exc As Exception
            pstrErrorMessage = Exc.Message
            Return False
        End Try
    End Function
#End Region

#Region " Disabled Some Controls If DCA Specified "

    ''' <summary>
    ''' Locks the exchange and contract selector so the scrip of the current order cannot be
    ''' changed.
    ''' </summary>
    Private Sub DisabledScripChangingControls()
        cboExchange.Enabled = False
        ctlContractSelector.Enabled = False
    End Sub

#End Region

End Class
End Namespace
