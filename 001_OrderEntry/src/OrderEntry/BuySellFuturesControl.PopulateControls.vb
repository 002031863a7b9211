Imports Constants

Namespace OrderEntry
    Partial Public Class BuySellFuturesControl
        Inherits BuySellControlBase
        Implements IBuySellControl

#Region "Enumeration"

#End Region

#Region "Declaration"

#End Region

#Region "Screen Control"

        ''' <summary>
        ''' This function is used to popultes the value in the controls
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub PopulateControls(ByVal pblnAddOrderEntery As Boolean, Optional ByVal pbnUpdateOnlyPrcNQty As Boolean = False)

            ' A True second argument skips the dropdown and layout work. Only the panel visibility
            ' and IVRS settings below are refreshed.
            If pbnUpdateOnlyPrcNQty = False Then

                'Calling the function which shows the exchange in Dropdown....
                PopulateExchange()
                ' The default exchange is used only for a new order when the BuySellControl flags
                ' ask for it and give a non-empty name. Otherwise the order's own exchange drives
                ' the book types and validity list.
                If pblnAddOrderEntery = True AndAlso BuySellControl.ALWAYS_USE_DEFAULT_EXCHANGE AndAlso BuySellControl.DEFAULT_EXCHANGE.Length > 0 Then
                    FillBookType(BuySellControl.DEFAULT_EXCHANGE)
                    FillGoodTillCancel(BuySellControl.DEFAULT_EXCHANGE, mobjOrderEntry.Market.Trim)
                Else
                    FillBookType(mobjOrderEntry.Exchange.Trim.ToUpper) 'Calling the function which shows the Order Type
                    FillGoodTillCancel(mobjOrderEntry.Exchange.Trim().ToUpper(), mobjOrderEntry.Market.Trim) 'Calling the function which shows the GOOD_TILL_CANCEEL
                End If
                FillClientTypes()
                If Not (mobjBusinessLogic Is Nothing) AndAlso Not (mobjBusinessLogic.LoginDetails Is Nothing) Then
                    ctlBackOfficeId.LoginDetails = mobjBusinessLogic.LoginDetails
                    If LoginBackOfficeIdControl.BackOffice.IS_DMA AndAlso Not (mobjBusinessLogic.LoginDetails.DMA_Brokers Is Nothing) AndAlso mobjBusinessLogic.LoginDetails.DMA_Brokers.Length > 0 Then
                        ' The broker list is filled only once. Later calls just clear the
                        ' selection, so the list is never duplicated.
                        If cboDMABrokers.Items.Count = 0 Then
                            cboDMABrokers.Items.AddRange(DirectCast(mobjBusinessLogic.LoginDetails.DMA_Brokers, Object()))
                        Else
                            cboDMABrokers.SelectedIndex = -1
                        End If
                    End If
                End If

                ' The client type panel is only ever hidden here, never shown.
                If Not gblnInstitutionalOrders Then
                    pnlClientType.Visible = False
                End If

                ' Script details are loaded first: the contract fields shown below (instrument,
                ' symbol, expiry) come from the contract of the order's token, and ContractInfo
                ' supplies the unit text for the weight and price labels.
                mobjOrderEntry.SetScriptInfoDetails()

                ' MCX in any market, and NSE or ZALVITRO in commodities, get the lot-and-weight layout.
                ' Every other exchange and market gets the plain quantity layout.
                If mobjOrderEntry.Exchange.Trim.ToUpper = Constants.General.EX_MCX Then
                    GoTo DefineControlCollection
                ElseIf mobjOrderEntry.Exchange.Trim.ToUpper = Constants.General.EX_NSE AndAlso mobjOrderEntry.Market.Trim.ToUpper = Constants.General.SELRANEX_COMMODITIES.Trim().ToUpper Then
                    GoTo DefineControlCollection
                ElseIf mobjOrderEntry.Exchange.Trim.ToUpper = Constants.General.EX_ZALVITRO AndAlso mobjOrderEntry.Market.Trim.ToUpper = Constants.General.SELRANEX_COMMODITIES.Trim().ToUpper Then
                    GoTo DefineControlCollection
                Else
                    GoTo DefaultControlCollection
                End If

DefineControlCollection:
                lblQuantity.Text = "Lot"
                pnlQtyMCX.Visible = True
                lblQtyMCX.Text = "Wt."
                If mobjOrderEntry.ContractInfo IsNot Nothing Then
                    lblQtyMCX.Text = lblQtyMCX.Text & " (" & mobjOrderEntry.ContractInfo.TradingUnitDisplay & ")"
                End If

                lblPrice.Text = "Prc"
                If mobjOrderEntry.ContractInfo IsNot Nothing Then
                    lblPrice.Text = lblPrice.Text & " (" & mobjOrderEntry.ContractInfo.QuotationUnit & " " & mobjOrderEntry.ContractInfo.QuotationMetric & ")"
                End If

                ' Docking is switched off before the fixed points below are set, so that they take
                ' effect (an undock after them brings back the docked places under Mono). The wider
                ' spacing leaves room for the weight panel.
                pnlPrice.Dock = DockStyle.None
                pnlDisclosedVolume.Dock = DockStyle.None
                pnlProClient.Dock = DockStyle.None
                pnlClientType.Dock = DockStyle.None
                pnlDMA_Brokers.Dock = DockStyle.None
                pnlBackOfficeId.Dock = DockStyle.None
                pnlControlToConfirm.Dock = DockStyle.None

                pnlPrice.Location = New Point(520, 0)
                lblPrice.AutoSize = False
                lblPrice.Location = New Point(0, 3)
                lblPrice.Size = New Size(45, 35)
                lblPrice.TextAlign = System.Drawing.ContentAlignment.TopLeft
                lblQtyMCX.AutoSize = False
                lblQtyMCX.Size = New Size(46, 35)


                pnlDisclosedVolume.Location = New Point(660, 0)
                pnlProClient.Location = New Point(730, 0)
                pnlClientType.Location = New Point(780, 0)
                pnlDMA_Brokers.Location = New Point(830, 0)
                pnlBackOfficeId.Location = New Point(882, 0)
                pnlControlToConfirm.Location = New Point(1100, 0)

                GoTo EndOfControlCollection

DefaultControlCollection:
                lblQuantity.Text = "Qty"
                pnlQtyMCX.Visible = False
                lblPrice.Text = "Prc"
                lblPrice.AutoSize = True
                lblPrice.Location = New Point(18, 10)
                lblPrice.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
                lblPrice.Size = New Size(31, 13)


                pnlPrice.Location = New Point(387, 0)
                pnlDisclosedVolume.Location = New Point(481, 0)
                pnlProClient.Location = New Point(557, 0)
                pnlClientType.Location = New Point(629, 0)
                pnlDMA_Brokers.Location = New Point(731, 0)
                pnlBackOfficeId.Location = New Point(731, 0)
                pnlControlToConfirm.Location = New Point(957, 0)

                ' With Dock Left the docking order decides placement, so the points set above do
                ' not fix the final positions.
                pnlPrice.Dock = DockStyle.Left
                pnlDisclosedVolume.Dock = DockStyle.Left
                pnlProClient.Dock = DockStyle.Left
                pnlClientType.Dock = DockStyle.Left
                pnlDMA_Brokers.Dock = DockStyle.Left
                pnlBackOfficeId.Dock = DockStyle.Left
                pnlControlToConfirm.Dock = DockStyle.Left


EndOfControlCollection:                           'Label to determine start of code
                SetValuesToControl(pblnAddOrderEntery)
                If mobjOrderEntry.Mode = MODES.Add OrElse mobjOrderEntry.Mode = MODES.Arbitrage Then
                    If cboBookType.Items.Count > 0 Then
                        ' Add and Modify always start on the first book type. The protection-price
                        ' handler must run after this so the trigger label reads "Prot %" before
                        ' it is tested below.
                        cboBookType.SelectedIndex = 0
                        HandlePriceChangeForProtectionPrice(Nothing, Nothing)
                        If lblTriggerPrice.Text = "Prot %" Then
                            ' Protection defaults apply only when there is no usable price: blank,
                            ' "/", or a zero price.
                            If txtPrice.Text.Trim().Length = 0 OrElse txtPrice.Text.Trim() = "/" OrElse (txtPrice.Text.Trim.Length > 0 AndAlso CDbl(txtPrice.Text) = 0) Then
                                ' The contract's own default protection percentage runs second, so
                                ' when it is numeric and non-zero it wins over the global default.
                                If gblnUseDefaultProtectionPercentage = True Then
                                    txtTriggerPrice.Text = CStr(glngDefaultProtectionPercentage)
                                End If
                                If mobjOrderEntry IsNot Nothing AndAlso mobjOrderEntry.ContractInfo IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(mobjOrderEntry.ContractInfo.defaultProtPer) AndAlso _
                                    IsNumeric(mobjOrderEntry.ContractInfo.defaultProtPer) AndAlso CDec(mobjOrderEntry.ContractInfo.defaultProtPer) <> 0 Then
                                    txtTriggerPrice.Text = mobjOrderEntry.ContractInfo.defaultProtPer
                                End If
                            End If
                        End If
                    End If
                    ' Add and Modify on MCX or DGCX always start as good-for-a-day.
                    If modMDI.gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange) = EX_MCX_VALUE OrElse modMDI.gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange) = EX_DGCX_VALUE Then cboGoodTillCancel.Text = GOOD_FOR_A_DAY 'for set default of good tillcancel
                End If
                If mobjOrderEntry.Mode = MODES.Edit Then
                    ' For previous orders the book type stays editable only for NSE derivatives or
                    ' for SL and OCO orders.
                    If modMDI.gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange) = EX_NSE_VALUE AndAlso modMDI.gobjUtilityEMS.GetMarketId(mobjOrderEntry.Market) = SELRANEX_DERIVATIVE_VALUE Then
                        cboBookType.Enabled = True
                    Else
                        If cboBookType.Text.ToUpper = ORDER_TYPE_SL.ToUpper OrElse cboBookType.Text.ToUpper = Constants.General.ORDER_TYPE_OCO.ToUpper Then
                            cboBookType.Enabled = True
                        Else
                            cboBookType.Enabled = False
                        End If
                    End If
                    ' This currency check runs after the book-type rule above and overrides it for
                    ' NSE, USE, ZALVITRO and MCX. Other exchanges keep the earlier result.
                    If modMDI.gobjUtilityEMS.GetMarketId(mobjOrderEntry.Market) = SELRANEX_CURRENCY_VALUE Then
                        If modMDI.gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange) = EX_NSE_VALUE Then
                            cboBookType.Enabled = True
                        ElseIf modMDI.gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange) = EX_USE_VALUE OrElse modMDI.gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange) = EX_ZALVITRO_VALUE Then
                            cboBookType.Enabled = False
                        ElseIf modMDI.gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange) = EX_MCX_VALUE Then
                            cboBookType.Enabled = False
                        End If
                    End If
                    ' The good-till-date text can be edited only when the order is not
                    ' good-for-a-day.
                    If cboGoodTillCancel.Text.ToUpper = GOOD_FOR_A_DAY Then
                        txtGTD.Enabled = False
                    Else
                        txtGTD.Enabled = True
                    End If
                End If
                ' Bulk orders keep the exchange they came with.
                If mobjOrderEntry.UsedForBulkOrders Then
                    cboExchange.Enabled = False
                End If
                'Added for difference between order entry for Networth/IP and NonNetworth/Self clients
            Else
                ' DMA logins hide the pro/client choice, and they show the broker list only when
                ' not reviewing previous orders.
                If LoginBackOfficeIdControl.BackOffice.IS_DMA Then
                    Me.pnlProClient.Visible = False
                    If mobjOrderEntry.Mode = MODES.Edit Then
                        Me.pnlDMA_Brokers.Visible = False
                    Else
                        Me.pnlDMA_Brokers.Visible = True
                    End If
                Else
                    Me.pnlProClient.Visible = True
                    Me.pnlDMA_Brokers.Visible = False
                End If


                ' With IVRS configured, the back-office id is fixed to the IVRS login and cannot
                ' be edited.
                If gblnIVRS_Configured Then
                    ctlBackOfficeId.SetTxtBackOfficeId = IVRS_UserLoginId
                    ctlBackOfficeId.Enabled = False
                End If
            End If
            ' The contract can be changed only for bulk orders, whichever path ran above, and
            ' picked on an order that came without one (an empty row opened from the menu).
            If mobjOrderEntry.UsedForBulkOrders OrElse mobjOrderEntry.ContractInfo Is Nothing Then
                ctlContractSelector.Enabled = True
            Else
                ctlContractSelector.Enabled = False
            End If

        End Sub

        ''' <summary>
        ''' This function is used to set the values of the OrderEntry object
        ''' from the plain controls present on screen.
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub SetValuesFromControl()

            ' Add and Modify copy the whole contract and order. Previous orders copy only the
            ' editable fields, and any other mode copies nothing.
            If mobjOrderEntry.Mode = MODES.Add OrElse mobjOrderEntry.Mode = MODES.Arbitrage Then
                mobjOrderEntry.Exchange = cboExchange.Text       'Assigning the value of "cboExchange" to objOrderEntryObject's Exchange

                mobjOrderEntry.InstrumentName = ctlContractSelector.InstrumentName

                ' A missing or blank symbol clears both the symbol and the name.
                If Not (ctlContractSelector.Symbol Is Nothing) AndAlso ctlContractSelector.Symbol.Trim() <> "" Then
                    mobjOrderEntry.Symbol = ctlContractSelector.Symbol      'Assigning the value of "cboSymbol" to objOrderEntryObject's Symbol
                    mobjOrderEntry.Name = ctlContractSelector.Name
                Else
                    mobjOrderEntry.Symbol = ""
                    mobjOrderEntry.Name = ""
                End If

                mobjOrderEntry.ExpiryDate = ctlContractSelector.ExpiryDate
                mobjOrderEntry.StrikePrice = ctlContractSelector.DisplayStrikePrice
                mobjOrderEntry.OptionType = ctlContractSelector.OptionType
                mobjOrderEntry.Volume = txtVolume.Text.Trim               'Assigning the value of "txtCashVolume" to objOrderEntryObject's Volume
                mobjOrderEntry.DisclosedVolume = txtDisclosedVolume.Text.Trim               'Assigning the value of "txtCashDisclosedVolume" to objOrderEntryObject's DisclosedVolume

                ' An existing ContractInfo is kept. It is only looked up from the selector and
                ' exchange when none is set.
                If Me.mobjOrderEntry.ContractInfo Is Nothing Then 'Setting ContractInfo object
                    Dim objcontractBase As Utilities.ContractBase = modMDI.GetContractBasedOnExchange(ctlContractSelector, CInt(modMDI.gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange)))
                    Me.mobjOrderEntry.ContractInfo = objcontractBase
                End If

                mobjOrderEntry.Price = txtPrice.Text.Trim                 'Assigning the value of "txtPrice" to objOrderEntryObject's Price
                mobjOrderEntry.TriggerPrice = txtTriggerPrice.Text.Trim          'Assigning the value of "txtTriggerPrice" to objOrderEntryObject's TriggerPrice

                'Setting LTP- either fetch value from LTPhash or set as blank spaces
                If LDB.CurrentMarketByPrice.mobjLTPDataHash IsNot Nothing AndAlso LDB.CurrentMarketByPrice.mobjLTPDataHash.ContainsKey(mobjOrderEntry.Key.Replace("^", "-")) Then
                    mobjOrderEntry.LTP = LDB.CurrentMarketByPrice.mobjLTPDataHash.Item(mobjOrderEntry.Key.Replace("^", "-")).LTP
                End If
                'End Setting LTP

                If Me.ctlBackOfficeId.SubUserDetail = Me.ctlBackOfficeId.MyTextData Then
                    mobjOrderEntry.BackOfficeId = Me.ctlBackOfficeId.SubUserBackOfficeId
                Else
                    mobjOrderEntry.BackOfficeId = Me.ctlBackOfficeId.MyTextData
                End If

                mobjOrderEntry.UserId = CStr(Me.ctlBackOfficeId.SubSelectedUserID)
                ' UserId is the selected sub-user, while AdminUsId is always the logged-in user.
                mobjOrderEntry.AdminUsId = gobjUtilityLoginDetails.UserId


                If mobjOrderEntry.Market.Trim.ToUpper = Constants.General.SELRANEX_DERIVATIVE.ToUpper Or mobjOrderEntry.Market.Trim.ToUpper = Constants.General.SELRANEX_CURRENCY.ToUpper Then
                    mobjOrderEntry.GoodTillCancel = cboGoodTillCancel.Text
                    mobjOrderEntry.OrderRetentionStatus = ""
                    mobjOrderEntry.GoodTillDate = txtGTD.Text.Trim
                ElseIf mobjOrderEntry.Market.Trim.ToUpper = Constants.General.SELRANEX_COMMODITIES.ToUpper Then
                    mobjOrderEntry.GoodTillCancel = Me.cboGoodTillCancel.Text
                    If Me.cboGoodTillCancel.Text.Trim.ToUpper = GOOD_TILL_DATE.ToUpper Then
                        Dim strGTD As String
                        strGTD = "1980-01-01"
                        If gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange) = EX_MCX_VALUE.ToUpper OrElse gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange) = EX_DGCX_VALUE Then
                            strGTD = "1970-01-01"
                        End If
                        ' Good-till-date is sent as whole seconds from a base date: 1970-01-01 for
                        ' MCX and DGCX, 1980-01-01 for other exchanges. The time of day is
                        ' dropped, so a picked date of 1970-01-02 on MCX gives 86400.
                        mobjOrderEntry.GoodTillDate = DateDiff(DateInterval.Second, CDate(strGTD), dtpGoodTillDate.Value.Date)
                    Else
                        mobjOrderEntry.GoodTillDate = txtGTD.Text.Trim
                    End If
                End If

                mobjOrderEntry.ProClientIndicator = chkProClient.Checked
                mobjOrderEntry.ClientType = cboClientType.Text.Trim()
                ' This trimmed combo text replaces whatever the market branch above put in
                ' GoodTillCancel, so the combo text is the value that stays.
                mobjOrderEntry.GoodTillCancel = cboGoodTillCancel.Text.Trim()
                ' A ZALVITRO PF kill order goes out as immediate-or-cancel with order type 0 instead of
                ' a looked-up type id.
                If mobjOrderEntry.Exchange = EX_ZALVITRO AndAlso cboBookType.Text = Constants.General.ORDER_TYPE_PF_KILL Then
                    mobjOrderEntry.ImmediateOrCancel = True
                    mobjOrderEntry.OrderType = 0
                ElseIf cboBookType.Text = Constants.General.ORDER_TYPE_OCO Then
                    mobjOrderEntry.OrderType = Constants.General.ORDER_TYPE_OCO_VALUE
                Else
                    mobjOrderEntry.OrderType = GetOrderTypeId(cboBookType.Text.Trim())
                End If
                mobjOrderEntry.UserRemarks = txtUserRemarks.Text
                mobjOrderEntry.Delivery = chkdelivery.Checked
                mobjOrderEntry.ParticipantCode = Me.txtParticipantCode.Text

            ElseIf mobjOrderEntry.Mode = MODES.Edit Then

                mobjOrderEntry.Volume = txtVolume.Text.Trim               'Assigning the value of "txtCashVolume" to objOrderEntryObject's Volume
                mobjOrderEntry.DisclosedVolume = txtDisclosedVolume.Text.Trim               'Assigning the value of "txtCashDisclosedVolume" to objOrderEntryObject's DisclosedVolume
                mobjOrderEntry.Price = txtPrice.Text.Trim                 'Assigning the value of "txtPrice" to objOrderEntryObject's Price
                mobjOrderEntry.TriggerPrice = txtTriggerPrice.Text.Trim          'Assigning the value of "txtTriggerPrice" to objOrderEntryObject's TriggerPrice
                mobjOrderEntry.Delivery = chkdelivery.Checked

                'Setting LTP- either fetch value from LTPhash or set as blank spaces
                If LDB.CurrentMarketByPrice.mobjLTPDataHash IsNot Nothing AndAlso LDB.CurrentMarketByPrice.mobjLTPDataHash.ContainsKey(mobjOrderEntry.Key.Replace("^", "-")) Then
                    mobjOrderEntry.LTP = LDB.CurrentMarketByPrice.mobjLTPDataHash.Item(mobjOrderEntry.Key.Replace("^", "-")).LTP
                End If
                'End Setting LTP


                If mobjOrderEntry.Market.Trim.ToUpper = Constants.General.SELRANEX_DERIVATIVE.ToUpper Or mobjOrderEntry.Market.Trim.ToUpper = Constants.General.SELRANEX_CURRENCY.ToUpper Then
                    ' For derivatives and currency the validity is blanked here and only the GTD
                    ' text is taken.
                    mobjOrderEntry.GoodTillCancel = ""
                    mobjOrderEntry.OrderRetentionStatus = ""
                    mobjOrderEntry.GoodTillDate = txtGTD.Text.Trim
                ElseIf mobjOrderEntry.Market.Trim.ToUpper = Constants.General.SELRANEX_COMMODITIES.ToUpper Then
                    mobjOrderEntry.GoodTillCancel = Me.cboGoodTillCancel.Text
                    If Me.cboGoodTillCancel.Text.Trim.ToUpper = GOOD_TILL_DATE.ToUpper Then
                        Dim strGTD As String
                        strGTD = "1980-01-01"

                        If gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange) = EX_MCX_VALUE OrElse gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange) = EX_DGCX_VALUE Then
                            strGTD = "1970-01-01"
                        End If

                        ' Same seconds count as in the Add/Modify branch: MCX and DGCX count from
                        ' 1970-01-01 and others from 1980-01-01, always from midnight of the
                        ' picked date.
                        mobjOrderEntry.GoodTillDate = DateDiff(DateInterval.Second, CDate(strGTD), Me.dtpGoodTillDate.Value.Date)
                    Else
                        mobjOrderEntry.GoodTillDate = txtGTD.Text.Trim
                    End If
                End If

                If mobjOrderEntry.ContractInfo Is Nothing Then 'Setting ContractInfo object
                    Dim objcontractBase As Utilities.ContractBase = modMDI.GetContractBasedOnExchange(ctlContractSelector, CInt(modMDI.gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange)))
                    mobjOrderEntry.ContractInfo = objcontractBase
                End If

                mobjOrderEntry.ProClientIndicator = chkProClient.Checked
                mobjOrderEntry.ClientType = cboClientType.Text.Trim()
                ' This trimmed combo text replaces what the market branch above set, including the
                ' empty GoodTillCancel for derivatives and currency.
                mobjOrderEntry.GoodTillCancel = cboGoodTillCancel.Text.Trim()
                ' In this branch a ZALVITRO PF kill order only gets ImmediateOrCancel set, and
                ' OrderType keeps its current value. The OCO test below reads the order's stored
                ' BookType, not the combo.
                If mobjOrderEntry.Exchange = EX_ZALVITRO AndAlso cboBookType.Text = Constants.General.ORDER_TYPE_PF_KILL Then
                    mobjOrderEntry.ImmediateOrCancel = True
                ElseIf mobjOrderEntry.BookType = Constants.General.ORDER_TYPE_OCO Then
                    mobjOrderEntry.OrderType = Constants.General.ORDER_TYPE_OCO_VALUE
                Else
                    mobjOrderEntry.OrderType = GetOrderTypeId(cboBookType.Text.Trim())
                End If
                mobjOrderEntry.UserRemarks = txtUserRemarks.Text
                mobjOrderEntry.ParticipantCode = Me.txtParticipantCode.Text
            End If

        End Sub

#End Region

    End Class
End Namespace
