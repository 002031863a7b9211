' Holds the enums, event delegates and read-only order snapshot used by the futures buy/sell
' control, plus the handlers that keep its entry fields consistent as the user types. Each handler
' reads shared state from mobjOrderEntry (mode, exchange, market and ContractInfo) and writes back
' only into the form's controls. Volume text is converted into the unit quantity box through the
' contract's lot size. Price edits relabel and enable the trigger field and switch the book type
' between LIMIT and PF_CONV. The pro-client and price handlers do nothing while
' mblnClearingControls is True, so programmatic resets do not set off their side effects.
Imports System.Text

Namespace OrderEntry

    Partial Public Class BuySellFuturesControl
        Inherits BuySellControlBase

#Region " Enums "

        ''' <summary>
        ''' Numbering starts at 1, so an unset variable of this type (0) matches neither member.
        ''' </summary>
        Public Enum ORDER_ENTRY_STATE As Integer
            ValidationRequired = 1
            SendForConfirmation = 2
        End Enum
        ''' <summary>
        ''' Values run from 0 to 15 without gaps; Size, the last member, equals the number of
        ''' members listed before it.
        ''' </summary>
        Private Enum Parameters As Integer
            BuySellIndicator = 0
            Exchange = 1
            Symbol = 2
            InstrumentType = 3
            ExpiryDate = 4
            StrikePrice = 5
            OptionType = 6
            Volume = 7
            GoodTillDate = 8
            DisclosedVolume = 9
            Price = 10
            TriggerPrice = 11
            BackOfficeId = 12
            OrderType = 13
            InstitutionalClient = 14
            Size = 15
        End Enum

        ''' <summary>
        ''' Values run from 0 to 31 without gaps, one per order field, so each field has its own
        ''' position.
        ''' </summary>
        Public Enum FNOBuySellParameters As Integer
            Token = 0
            NseToken = 1
            Destination = 2
            Market = 3
            InstrumentType = 4
            Symbol = 5
            ExpiryDate = 6
            StrikePrice = 7
            OptionType = 8
            Volume = 9
            Price = 10
            TriggerPrice = 11
            GoodTillDate = 12
            VolumeRemaining = 13
            BuySellIndicator = 14
            UserId = 15
            LoginId = 16
            BackOfficeId = 17
            GoodTillCancel = 18
            IOC = 19
            ProClientIndicator = 20
            ParticipantCode = 21
            TransactionCode = 22
            OrderId = 23 '----to get the OrderId from Trade Workstation
            OrderNumber = 24 '---order number generated at odin
            Source = 25
            RowState = 26
            OrderType = 27
            ClientType = 28
            Settlor = 29
            DisclosedVolume = 30
            UserRemarks = 31
        End Enum

        ''' <summary>
        ''' Edit is 2, and the price handler compares Mode with the literal 2, so renumbering Edit
        ''' would change that check without any error.
        ''' </summary>
        Public Enum MODES As Integer
            None = 0
            Add = 1
            Edit = 2
            Arbitrage = 3
        End Enum

#End Region


#Region "Delegate Declaration"

        ''' <summary>
        ''' IVRSUserChanged below has this signature, taking the login id that it writes into the
        ''' back-office box.
        ''' </summary>
        Public Delegate Sub IVRS_UserChangedEventHandler(ByVal pstrUserLoginID As String)


        Public Delegate Sub ReturnOrderValuesEventHandler(ByVal pstrValues() As String)
        Public Delegate Sub SaveArbitrageOrderEventHandler(ByVal KeyPressed As System.Windows.Forms.Keys)
        Public Delegate Sub SetFocusToOrderBookEventHandler()
        ''' <summary>
        ''' OrderSentToServer has this signature and passes both strings on unchanged through
        ''' ForceFullOrderSent.
        ''' </summary>
        Public Delegate Sub ForceFullOrderSentEventHandler(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)


#End Region


#Region "Change Quantity Implementation"
        ''' <summary>
        ''' A snapshot of the seven modifiable fields of an order, copied once at construction and
        ''' exposed read-only, so later edits to the source order do not show here.
        ''' </summary>
        Public Structure ChangedOrderDetails
            Private lstrVolume As String
            Private lstrPrice As String
            Private lstrBookType As String
            Private lstrDisclosedVolume As String
            Private lstrTriggerPrice As String
            Private lstrGoodTillDate As String
            Private lstrGoodTillCancel As String

            ''' <summary>
            ''' Passing Nothing copies nothing, so every property returns Nothing, the default for a
            ''' String field in a structure.
            ''' </summary>
            Public Sub New(ByVal pobjOrderEntry As DerivativesOrderEntry)
                If pobjOrderEntry IsNot Nothing Then
                    lstrVolume = pobjOrderEntry.Volume
                    lstrPrice = pobjOrderEntry.Price
                    lstrBookType = pobjOrderEntry.BookType
                    lstrDisclosedVolume = pobjOrderEntry.DisclosedVolume
                    lstrTriggerPrice = pobjOrderEntry.TriggerPrice
                    lstrGoodTillDate = pobjOrderEntry.GoodTillDate
                    lstrGoodTillCancel = pobjOrderEntry.GoodTillCancel
                End If
            End Sub

            Public ReadOnly Property Volume() As String
                Get
                    Return lstrVolume
                End Get
            End Property

            Public ReadOnly Property Price() As String
                Get
                    Return lstrPrice
                End Get
            End Property

            ''' <summary>
            ''' Returns the book type copied from the order, under the name OrderType.
            ''' </summary>
            Public ReadOnly Property OrderType() As String
                Get
                    Return lstrBookType
                End Get
            End Property

            Public ReadOnly Property DisclosedVolume() As String
                Get
                    Return lstrDisclosedVolume
                End Get
            End Property

            Public ReadOnly Property TriggerPrice() As String
                Get
                    Return lstrTriggerPrice
                End Get
            End Property

            Public ReadOnly Property GoodTillDate() As String
                Get
                    Return lstrGoodTillDate
                End Get
            End Property

            Public ReadOnly Property GoodTillCancel() As String
                Get
                    Return lstrGoodTillCancel
                End Get
            End Property
        End Structure

#End Region 'Change Quantity Implementation


        Private Sub txtVolume_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVolume.TextChanged

            ' In arbitrage mode every change, including a blank or partly typed value, is raised
            ' as raw text before any lot conversion below.
            If mobjOrderEntry.Mode = MODES.Arbitrage Then
                RaiseEvent QuantityChanged(Me, txtVolume.Text)
            End If

            '-- Code added for MCX.
            If (mobjOrderEntry.ContractInfo IsNot Nothing) Then
                '-- reset boardlot on basis of exchange.
                If (lblQuantity.Text = "Lot" AndAlso mobjOrderEntry.Exchange = Constants.General.EX_MCX) Then
                    If (Not String.IsNullOrEmpty(txtVolume.Text.Trim())) Then
                        ' When quantity is entered in lots, the lot count is multiplied out into
                        ' txtQtyMCX, so 3 lots with a board lot of 100 show 300. MCX and ZALVITRO
                        ' commodities use BoardLotQuantity, and NSE commodities use TradingLot.
                        ' Blank text leaves txtQtyMCX unchanged. Other non-numeric text makes CDbl
                        ' throw, as there is no Try here.
                        txtQtyMCX.Text = CDbl(txtVolume.Text) * mobjOrderEntry.ContractInfo.BoardLotQuantity
                    End If
                ElseIf (lblQuantity.Text = "Lot" AndAlso mobjOrderEntry.Exchange = Constants.General.EX_ZALVITRO AndAlso mobjOrderEntry.Market = Constants.General.SELRANEX_COMMODITIES) Then
                    If (Not String.IsNullOrEmpty(txtVolume.Text.Trim())) Then
                        txtQtyMCX.Text = CDbl(txtVolume.Text) * mobjOrderEntry.ContractInfo.BoardLotQuantity
                    End If
                ElseIf (lblQuantity.Text = "Lot" AndAlso mobjOrderEntry.Exchange = Constants.General.EX_NSE AndAlso mobjOrderEntry.Market = Constants.General.SELRANEX_COMMODITIES) Then
                    If (Not String.IsNullOrEmpty(txtVolume.Text.Trim())) Then
                        txtQtyMCX.Text = CDbl(txtVolume.Text) * mobjOrderEntry.ContractInfo.TradingLot
                    End If
                End If
            End If

        End Sub

        Private Sub Buttons_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveOrder.LostFocus, btnSaveModifiedOrder.LostFocus

        End Sub

        Private Sub chkProClient_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkProClient.CheckedChanged
            ' Skipped while controls are being cleared, so a reset that unticks the box does not
            ' restore or blank the back-office id.
            If mblnClearingControls = False Then

                ' A pro order trades for the broker itself: client type is blanked and locked,
                ' client retention is cleared, and the back-office box is set to BROKER_ID and
                ' locked.
                If chkProClient.Checked Then
                    cboClientType.Text = ""   ''IUIN Changes

                    cboClientType.Enabled = False
                    chkRetainClient.Checked = False
                    ' Saves the previous-order back-office constant, not the current text; the
                    ' unchecked branch writes it back.
                    mstrTempBackOfficeId = BACKOFFICE_ID_OF_PREVIOUS_ORDER
                    ctlBackOfficeId.SetBackOfficeText = modMDI.BROKER_ID
                    ctlBackOfficeId.Enabled = False
                    ' Only NSE locks the participant code for pro orders; other exchanges leave it
                    ' editable.
                    If modMDI.gobjUtilityEMS.GetExchangeId(cboExchange.Text) = Constants.General.EX_NSE_VALUE Then
                        txtParticipantCode.Enabled = False
                    Else
                        txtParticipantCode.Enabled = True
                    End If

                Else
                    ' The saved value is written back once and then blanked, so a second uncheck
                    ' without a check in between restores nothing.
                    If mstrTempBackOfficeId IsNot Nothing Then
                        If Not mstrTempBackOfficeId.Trim.Length <= 0 Then
                            ctlBackOfficeId.SetTxtBackOfficeId = mstrTempBackOfficeId
                            mstrTempBackOfficeId = ""
                        End If
                    End If
                    ' Upper-cased text is compared with BROKER_ID as it is, so the broker id is
                    ' cleared only when BROKER_ID is itself upper case.
                    If ctlBackOfficeId.SubUserBackOfficeId.Trim().ToUpper() = modMDI.BROKER_ID OrElse ctlBackOfficeId.Text.Trim().ToUpper() = modMDI.BROKER_ID Then
                        ctlBackOfficeId.SetTxtBackOfficeId = ""
                    End If
                    ctlBackOfficeId.Enabled = True
                    ctlBackOfficeId.ResetControlDisplay = True
                    txtParticipantCode.Enabled = True
                    ' DGCX keeps client type locked even for non-pro orders.
                    If modMDI.gobjUtilityEMS.GetExchangeId(cboExchange.Text) = Constants.General.EX_DGCX_VALUE Then
                        cboClientType.Enabled = False
                    Else
                        cboClientType.Enabled = True
                    End If

                End If
            End If


        End Sub

        Private Sub txtTriggerPrice_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTriggerPrice.KeyPress
            ' Applies only to ZALVITRO and USE, taking the exchange from the order object rather
            ' than from cboExchange. Non-digit keys, backspace included, skip the check because
            ' IsNumeric(e.KeyChar) is False for them.
            If (modMDI.gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange) = Constants.General.EX_ZALVITRO_VALUE) OrElse (modMDI.gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange) = modMDI.gobjUtilityEMS.GetExchangeId(Constants.General.EX_USE)) Then

                If (cboBookType.Text.Trim().Length = 0) OrElse (cboBookType.Text = Constants.General.ORDER_TYPE_RL) Then
                    If (txtTriggerPrice.Text.Trim().Length > 0 AndAlso IsNumeric(txtTriggerPrice.Text) AndAlso IsNumeric(e.KeyChar)) Then
                        ' On ZALVITRO and USE, for RL or unset order types, the field holds a
                        ' percentage. A digit that would push it past 100 is rejected: "10" then
                        ' "0" gives 100, but "10" then "1" is refused. The first character is
                        ' never checked, and a negative value blocks all further keys.
                        If (CLng(txtTriggerPrice.Text) < 0) OrElse (CLng(txtTriggerPrice.Text & e.KeyChar) > 100) Then
                            e.Handled = True

                        End If
                    End If
                End If
            End If

        End Sub

        ''' <summary>
        ''' Has no Handles clause, so it runs only where it is attached with AddHandler or called
        ''' directly. Any exception ends it silently, which can leave the label and book type only
        ''' partly updated.
        ''' </summary>
        Private Sub HandlePriceChangeForProtectionPrice(ByVal sender As Object, ByVal e As System.EventArgs)
            If mblnClearingControls = False Then
                Try

                    If txtPrice.Text.Trim <> "-" Then

                        If txtPrice.Text.Length <> 0 Then
                            ' A second decimal point is taken to be the character just typed at
                            ' the end: "1.2." splits into three parts and is cut back to "1.2",
                            ' with the caret moved to the end.
                            If txtPrice.Text.Split(".").Length > 2 Then
                                txtPrice.Text = txtPrice.Text.Substring(0, txtPrice.Text.Length - 1)
                                txtPrice.Select(txtPrice.Text.Length, txtPrice.Text.Length)
                            End If
                        End If

                        If (modMDI.gobjUtilityEMS.GetExchangeId(cboExchange.Text) = Constants.General.EX_ZALVITRO_VALUE) OrElse (modMDI.gobjUtilityEMS.GetExchangeId(cboExchange.Text) = modMDI.gobjUtilityEMS.GetExchangeId(Constants.General.EX_USE)) Then

                            If (modMDI.gobjUtilityEMS.GetMarketId(mobjOrderEntry.Market.Trim()) = Constants.General.SELRANEX_CURRENCY_VALUE) Then
                                ' Blank text, "/" or a zero value all count as no price. "/" is
                                ' tested before CDbl, so that exact text never reaches the
                                ' conversion.
                                If (txtPrice.Text.Trim().Length = 0) OrElse (txtPrice.Text.Trim() = "/") OrElse (txtPrice.Text.Trim().Length > 0 AndAlso CDbl(txtPrice.Text) = 0.0#) Then
                                    ' Only symbols shorter than six characters switch. On USE only
                                    ' a LIMIT order becomes PF_CONV; on ZALVITRO any book type
                                    ' does.
                                    If ctlContractSelector.Symbol.Length < 6 Then
                                        If (modMDI.gobjUtilityEMS.GetExchangeId(cboExchange.Text) = Constants.General.EX_USE_VALUE) Then
                                            If (cboBookType.Text = Constants.General.ORDER_TYPE_LIMIT) Then
                                                cboBookType.Text = Constants.General.ORDER_TYPE_PF_CONV
                                            End If
                                        Else
                                            cboBookType.Text = Constants.General.ORDER_TYPE_PF_CONV
                                        End If
                                    End If

                                Else
                                    ' A non-zero price turns PF_CONV back into LIMIT, so clearing
                                    ' and re-entering the price flips the book type back and
                                    ' forth.
                                    If (cboBookType.Text = Constants.General.ORDER_TYPE_PF_CONV) Then
                                        cboBookType.Text = Constants.General.ORDER_TYPE_LIMIT
                                    End If
                                End If
                            End If

                            ' The same no-price test, now for both markets. With no price the
                            ' label follows the book type; with a price the Else branch labels the
                            ' field Trg Prc.
                            If txtPrice.Text.Trim().Length = 0 OrElse txtPrice.Text.Trim() = "/" OrElse (txtPrice.Text.Trim.Length > 0 AndAlso (CDbl(txtPrice.Text)) = 0) Then
                                ' Instruments whose name contains "SLBINS" keep their current
                                ' label in both branches.
                                If Not ctlContractSelector.InstrumentName.Contains("SLBINS") Then
                                    If cboBookType.Text = Constants.General.ORDER_TYPE_STOPLOSS_NONCONV OrElse cboBookType.Text = Constants.General.ORDER_TYPE_SL Then
                                        lblTriggerPrice.Text = "Trg Prc"
                                    ElseIf cboBookType.Text = Constants.General.ORDER_TYPE_OCO Then
                                        lblTriggerPrice.Text = "Stp Prc"
                                    Else
                                        lblTriggerPrice.Text = "Prot %"
                                        ' On ZALVITRO commodities, a LIMIT order with a positive price
                                        ' has the protection field cleared and locked. A zero or
                                        ' negative price leaves it editable.
                                        If cboBookType.Text.Trim.ToUpper = Constants.General.ORDER_TYPE_LIMIT.ToUpper AndAlso modMDI.gobjUtilityEMS.GetExchangeId(cboExchange.Text) = Constants.General.EX_ZALVITRO_VALUE AndAlso modMDI.gobjUtilityEMS.GetMarketId(mobjOrderEntry.Market.Trim()) = Constants.General.SELRANEX_COMMODITIES_VALUE Then
                                            'Added the additional condition for the freeze MTM changes.
                                            If (CInt(txtPrice.Text) > 0) Then
                                                txtTriggerPrice.Text = ""
                                                txtTriggerPrice.Enabled = False
                                            Else
                                                txtTriggerPrice.Enabled = True
                                            End If
                                        Else
                                            txtTriggerPrice.Enabled = True
                                        End If
                                    End If
                                Else
                                    If Not ctlContractSelector.InstrumentName.Contains("SLBINS") Then
                                        lblTriggerPrice.Text = "Trg Prc"
                                    End If
                                    ' Mode 2 is Edit, where the trigger is never cleared here.
                                    ' Outside edit mode every book type except the two stop-loss
                                    ' types and LIMIT loses its trigger value and has the field
                                    ' locked.
                                    If mobjOrderEntry.Mode <> 2 AndAlso _
                                   cboBookType.Text <> Constants.General.ORDER_TYPE_STOPLOSS_NONCONV AndAlso cboBookType.Text <> Constants.General.ORDER_TYPE_SL AndAlso cboBookType.Text <> Constants.General.ORDER_TYPE_LIMIT Then
                                        txtTriggerPrice.Text = ""
                                        txtTriggerPrice.Enabled = False
                                    End If

                                    ' With a price present, a ZALVITRO commodities LIMIT order
                                    ' ends with the field locked whatever the sign; only a
                                    ' positive price also clears the text.
                                    If cboBookType.Text.Trim.ToUpper = Constants.General.ORDER_TYPE_LIMIT.ToUpper AndAlso modMDI.gobjUtilityEMS.GetExchangeId(cboExchange.Text) = Constants.General.EX_ZALVITRO_VALUE AndAlso modMDI.gobjUtilityEMS.GetMarketId(mobjOrderEntry.Market.Trim()) = Constants.General.SELRANEX_COMMODITIES_VALUE Then
                                        'Added the additional condition for the freeze MTM changes.
                                        If (CInt(txtPrice.Text) > 0) Then
                                            txtTriggerPrice.Text = ""
                                            txtTriggerPrice.Enabled = False
                                        Else
                                            txtTriggerPrice.Enabled = False
                                        End If
                                    End If
                                End If

                            End If

                            ' Runs after the label logic above, so an OCO order on ZALVITRO outside VELROREN
                            ' always ends with "Stp Prc" and an editable field.
                            If (modMDI.gobjUtilityEMS.GetExchangeId(cboExchange.Text) = Constants.General.EX_ZALVITRO_VALUE) AndAlso (modMDI.gobjUtilityEMS.GetMarketId(mobjOrderEntry.Market.Trim()) <> Constants.General.SELRANEX_VELROREN_VALUE) Then
                                If cboBookType.Text = Constants.General.ORDER_TYPE_OCO Then
                                    lblTriggerPrice.Text = "Stp Prc"
                                    txtTriggerPrice.Enabled = True
                                End If
                            End If
                        Else
                            ' Exchanges other than ZALVITRO and USE always label the field as a trigger
                            ' price.
                            lblTriggerPrice.Text = "Trg Prc"
                        End If
                    End If

                Catch exp As System.Exception
                End Try
            End If
        End Sub

        ''' <summary>
        ''' Relays an order-sent notice unchanged to listeners of ForceFullOrderSent.
        ''' </summary>
        Private Sub OrderSentToServer(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)
            RaiseEvent ForceFullOrderSent(pstrMessage, pstrBuySellIndicator)
        End Sub

        Private Sub txtPrice_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrice.GotFocus

            ' On the currency market the caret focuses on trailing decimals so typing replaces
            ' them: "74.1250" with a setting of 2 runs Select(5, 2) and selects "50".
            If modMDI.gobjUtilityEMS.GetMarketId(mobjOrderEntry.Market) = Constants.General.SELRANEX_CURRENCY_VALUE Then
                ' Prices of five characters or fewer are short enough to be replaced whole.
                If txtPrice.Text.Length > 5 Then
                    If txtPrice.Text.Length > 5 AndAlso gintHighlightedDecInMBPMW > 0 _
                        AndAlso txtPrice.Text.Length >= gintHighlightedDecInMBPMW Then
                        txtPrice.Select((txtPrice.Text.Length - gintHighlightedDecInMBPMW), gintHighlightedDecInMBPMW)
                    Else
                        ' Reached when the setting is zero or longer than the text; only focus is
                        ' set, and no trailing selection is made.
                        txtPrice.Focus()
                    End If

                Else
                    txtPrice.SelectAll()
                End If

            Else

                ' ZALVITRO and NSE commodities use the business logic's EMS lookup, not the global
                ' utility object used above.
                If mobjBusinessLogic.EMS.GetExchangeId(mobjOrderEntry.Exchange) = Constants.General.EX_ZALVITRO_VALUE OrElse mobjBusinessLogic.EMS.GetExchangeId(mobjOrderEntry.Exchange) = Constants.General.EX_NSE_VALUE Then

                    If mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) = Constants.General.SELRANEX_COMMODITIES_VALUE Then
                        If Not String.IsNullOrEmpty(txtPrice.Text.Trim()) Then
                            ' CInt rounds decimal text before the sign test, so "0.4" counts as
                            ' zero and selects everything.
                            If CInt(txtPrice.Text.Trim()) > 0 Then

                                If (gintBSECOMMDecInMBPMW > 0) Then
                                    ' For a tick below one unit after dividing by 10000, or a
                                    ' larger tick on text that contains a dot, the trailing digits
                                    ' are selected, using the smaller of the two decimal counts:
                                    ' "1234.56" with DecimalLocator 2 and a setting of 3 runs
                                    ' Select(5, 2).
                                    If (mobjOrderEntry.ContractInfo.TickSize / 10000 < 1 OrElse (mobjOrderEntry.ContractInfo.TickSize / 10000 > 1 AndAlso txtPrice.Text.IndexOf(".") > 0)) Then
                                        If (gintBSECOMMDecInMBPMW > mobjOrderEntry.ContractInfo.DecimalLocator) Then
                                            txtPrice.Select((txtPrice.Text.Length - mobjOrderEntry.ContractInfo.DecimalLocator), mobjOrderEntry.ContractInfo.DecimalLocator)
                                        Else
                                            txtPrice.Select((txtPrice.Text.Length - gintBSECOMMDecInMBPMW), gintBSECOMMDecInMBPMW)
                                        End If
                                    Else
                                        ' Reached when tick / 10000 is exactly 1, or larger with
                                        ' no dot after the first character. It selects digits just
                                        ' left of the dot: "1234.00" with a count of 2 runs
                                        ' Select(2, 2) and selects "34". Text with no dot gives an
                                        ' index of -1, and nothing is selected.
                                        Dim lintIndex = txtPrice.Text.IndexOf(".")
                                        If (lintIndex > 0) Then
                                            ' If either count is larger than the number of digits
                                            ' before the dot, the selection could not fit there,
                                            ' so the whole text is selected.
                                            If gintBSECOMMDecInMBPMW > lintIndex OrElse mobjOrderEntry.ContractInfo.DecimalLocator > lintIndex Then
                                                txtPrice.SelectAll()
                                            Else
                                                If gintBSECOMMDecInMBPMW > mobjOrderEntry.ContractInfo.DecimalLocator Then
                                                    txtPrice.Select(lintIndex - mobjOrderEntry.ContractInfo.DecimalLocator, mobjOrderEntry.ContractInfo.DecimalLocator)
                                                Else
                                                    txtPrice.Select(lintIndex - gintBSECOMMDecInMBPMW, gintBSECOMMDecInMBPMW)
                                                End If
                                            End If
                                        End If
                                    End If
                                Else
                                    txtPrice.SelectAll()
                                End If
                            Else
                                txtPrice.SelectAll()
                            End If
                        Else
                            ' A blank price on these markets gets focus and a select-all, so the
                            ' first keystroke starts a new value.
                            txtPrice.Focus()
                            txtPrice.SelectAll()
                        End If
                    Else
                        'Select the entire text
                        txtPrice.SelectAll()
                    End If
                Else
                    'Select the entire text
                    txtPrice.SelectAll()
                End If

            End If

        End Sub

        ''' <summary>
        ''' Good Till Date shows the date picker and Good Till Days the days box, which the save
        ''' reads; any other validity hides both (and so the good-till panel).
        ''' </summary>
        Private Sub cboGoodTillCancel_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboGoodTillCancel.SelectedValueChanged
            ' Both sides are trimmed and upper-cased, so the match ignores case and surrounding
            ' spaces.
            Dim lstrValidity As String = cboGoodTillCancel.Text.Trim.ToUpper
            dtpGoodTillDate.Visible = (lstrValidity = GOOD_TILL_DATE.ToUpper)
            txtGTD.Visible = (lstrValidity = GOOD_TILL_DAYS.ToUpper)
            ' The panel comes last: hiding the other box has just hidden it (VisibleChanged below).
            If lstrValidity = GOOD_TILL_DATE.ToUpper OrElse lstrValidity = GOOD_TILL_DAYS.ToUpper Then pnlGoogTill.Visible = True
        End Sub

        Private Sub dtpGoodTillDate_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpGoodTillDate.VisibleChanged, txtGTD.VisibleChanged
            ' Hides the good-till panel when neither date control can be used. The validity's
            ' handler above shows it again.
            If (txtGTD.Visible = True AndAlso txtGTD.Enabled = False AndAlso dtpGoodTillDate.Visible = False) Then
                ' A days box that is shown but disabled counts as unusable, just like a hidden
                ' one.
                pnlGoogTill.Visible = False
            ElseIf (txtGTD.Visible = False AndAlso dtpGoodTillDate.Visible = False) Then
                pnlGoogTill.Visible = False
            End If

        End Sub

        ''' <summary>
        ''' Puts the IVRS login id into the back-office box through SetTxtBackOfficeId.
        ''' </summary>
        Private Sub IVRSUserChanged(ByVal pstrUserLoginID As String)
            ctlBackOfficeId.SetTxtBackOfficeId = pstrUserLoginID
        End Sub


        ''' <summary>
        ''' When IVRS is configured the back-office box cannot stay enabled. Any enabling, such as
        ''' unticking pro-client, is reverted at once. The reversal fires this handler again with
        ''' Enabled False, which does nothing.
        ''' </summary>
        Private Sub ctlBackOfficeId_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlBackOfficeId.EnabledChanged
            If gblnIVRS_Configured Then
                If ctlBackOfficeId.Enabled Then
                    ctlBackOfficeId.Enabled = False
                End If
            End If

        End Sub

        Private Sub txtUserReason_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtUserRemarks.KeyPress
            ' These three characters are dropped as they are typed into the remarks; every other
            ' key passes.
            If e.KeyChar = "|" OrElse e.KeyChar = "~" OrElse e.KeyChar = "^" Then
                e.Handled = True
            End If
        End Sub

        ''' <summary>
        ''' Focus on the panel selects the disclosed volume text inside it, so typing replaces the
        ''' whole value.
        ''' </summary>
        Private Sub pnlDisclosedVolume_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlDisclosedVolume.GotFocus
            txtDisclosedVolume.SelectAll()
        End Sub

        Private Sub txtQtyMCX_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtQtyMCX.KeyDown
            Try
                Dim llngBoardlot As Long = 0
                Dim txt As TextBox = CType(sender, TextBox)

                'Get the scrip information
                If mobjOrderEntry.ContractInfo IsNot Nothing AndAlso mobjOrderEntry.ContractInfo.Symbol.Trim().ToUpper = ctlContractSelector.Symbol.Trim().ToUpper Then
                    llngBoardlot = mobjOrderEntry.ContractInfo.BoardLotQuantity
                Else
                    mobjOrderEntry.SetScriptInfoDetails()

                    ' If no contract can be found, the key is ignored and the text is left as it
                    ' is.
                    If mobjOrderEntry.ContractInfo Is Nothing Then
                        Return
                    Else
                        llngBoardlot = mobjOrderEntry.ContractInfo.BoardLotQuantity
                    End If

                End If

                ' AndAlso binds tighter than OrElse, so this reads as (MCX, DGCX, NSE, ZALVITRO or USE)
                ' in the currency market, or MCX in commodities. In those cases the arrow steps by
                ' one unit instead of a board lot.
                If ((mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text) = Constants.General.EX_MCX_VALUE) OrElse _
                   (mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text) = Constants.General.EX_DGCX_VALUE) OrElse _
                   (mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text) = Constants.General.EX_NSE_VALUE) OrElse _
                       (mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text) = Constants.General.EX_ZALVITRO_VALUE) OrElse _
                   (mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text) = modMDI.gobjUtilityEMS.GetExchangeId(Constants.General.EX_USE))) _
                   AndAlso (mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) = Constants.General.SELRANEX_CURRENCY_VALUE) OrElse (mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text) = Constants.General.EX_MCX_VALUE AndAlso mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) = Constants.General.SELRANEX_COMMODITIES_VALUE) Then

                    llngBoardlot = 1
                End If 'MCX ZALVITRO NSE CDS ZALVITRO BONDS condition

                ' Only the Down arrow with non-blank text changes the quantity here.
                If e.KeyCode = Keys.Down Then
                    If txt.Text.Trim.Length > 0 Then
                        If Not CInt(txt.Text) = llngBoardlot Then
                            ' Steps down to the board lot multiple below. With a board lot of 50,
                            ' 160 becomes (Ceiling(160 / 50) - 1) * 50 = 150. A value
                            ' already equal to one board lot is left as it is. A zero board lot
                            ' gives an infinite quotient, so CInt throws and the catch shows the
                            ' message.
                            txt.Text = CInt(Math.Ceiling(CInt(txt.Text) / llngBoardlot) - 1) * llngBoardlot
                        End If

                        ' A step that lands below one board lot resets to one board lot.
                        If (CInt(txt.Text) < llngBoardlot) Then
                            txt.Text = llngBoardlot
                        End If

                        Exit Sub
                    End If

                ElseIf e.KeyCode = Keys.Up Then
                End If 'down key press

            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End Sub

        Private Sub txtQtyMCX_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtQtyMCX.KeyUp
            Try
                If e.KeyCode = Keys.Return Then
                    ' Enter recomputes the unit quantity from the lot count, as in "4" lots × 25 =
                    ' 100. The string is coerced to a number for the multiplication and CInt
                    ' rounds the result. The lot size used here is BoardLotQuantity for every
                    ' exchange. Blank volume text or a missing contract throws, and the message is
                    ' shown.
                    txtQtyMCX.Text = CInt(txtVolume.Text.Trim() * mobjOrderEntry.ContractInfo.BoardLotQuantity)
                End If

            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End Sub

        'to allow only numeric entries
        Private Sub txtQtyMCX_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtQtyMCX.TextChanged
            Try
                Dim allowableChars() As Char = {"."c, "-"c}
                Dim sb As StringBuilder = New StringBuilder
                sb.Append("")
                Dim txt As TextBox = CType(sender, TextBox)
                ' Splits on '.' and '-' and keeps only the numeric pieces, so separators are
                ' removed rather than kept: "12.5" becomes "125", "-3" becomes "3", and "1a2"
                ' becomes blank. Empty pieces such as those from ".." are not numeric and are
                ' dropped.
                Dim charArray() As String = txt.Text.Split(allowableChars)
                For iLoop As Integer = 0 To charArray.Length - 1
                    If IsNumeric(charArray(iLoop)) Then
                        sb.Append(charArray(iLoop))
                    End If
                Next
                ' Writing the filtered text back replaces the box's text, so a rejected character
                ' disappears as soon as it is typed.
                txt.Text = sb.ToString
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End Sub
    End Class
End Namespace
