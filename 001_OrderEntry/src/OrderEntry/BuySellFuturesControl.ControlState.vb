' Drives the futures buy/sell order panel: it filters keystrokes in the volume, quantity and price
' boxes, shows or hides panels by exchange and market, reloads the contract when the expiry
' changes, and enables controls for new or modified orders. The Load handler runs first; it wires
' the key filters, calls VisibleInvisiblePanel, then MapControlToProperties, and only at the end
' attaches ExpDateChanged to the contract selector. Most branches read the shared mobjOrderEntry
' for Mode, Exchange, Market, Symbol and ContractInfo. The retained-client logic in ExpDateChanged
' and setFocusOnControl relies on the globals RETAIN_CLIENT and BACKOFFICE_ID_OF_PREVIOUS_ORDER.
#Region "Imports"
Imports Utilities
Imports Constants.General
#End Region

Namespace OrderEntry
    Partial Public Class BuySellFuturesControl
        Inherits BuySellControlBase
        Implements IBuySellControl

        ''' <summary>
        ''' Each handler is removed before it is added, so a second Load leaves one subscription per
        ''' event rather than two, and a key is not filtered twice.
        ''' </summary>
        Private Sub BuySellFuturesControl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
            RemoveHandler txtVolume.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress
            AddHandler txtVolume.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress

            RemoveHandler txtQtyMCX.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress
            AddHandler txtQtyMCX.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress

            ' Trigger and price boxes use the local filter below, whose rules depend on exchange,
            ' market and contract, instead of the plain numeric filter.
            RemoveHandler txtTriggerPrice.KeyPress, AddressOf TextBox_Numeric_KeyPress_withMinusPlus
            AddHandler txtTriggerPrice.KeyPress, AddressOf TextBox_Numeric_KeyPress_withMinusPlus

            RemoveHandler txtPrice.KeyPress, AddressOf TextBox_Numeric_KeyPress_withMinusPlus
            AddHandler txtPrice.KeyPress, AddressOf TextBox_Numeric_KeyPress_withMinusPlus


            ' Each edit of the price box also goes through HandlePriceChangeForProtectionPrice.
            RemoveHandler txtPrice.TextChanged, AddressOf HandlePriceChangeForProtectionPrice
            AddHandler txtPrice.TextChanged, AddressOf HandlePriceChangeForProtectionPrice


            RemoveHandler txtDisclosedVolume.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress
            AddHandler txtDisclosedVolume.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress

            RemoveHandler IVRS_UserChanged, AddressOf IVRSUserChanged
            AddHandler IVRS_UserChanged, AddressOf IVRSUserChanged

            ' Panel visibility is settled before MapControlToProperties runs, and the Add-mode
            ' good-till override below must come after VisibleInvisiblePanel or the panel setup
            ' would show the panel again.
            Me.SetKeyDownControl(Me.Controls)
            VisibleInvisiblePanel(mobjOrderEntry.Exchange, mobjOrderEntry.Market)
            ctlContractSelector.SelectFirstExpiryDate = True

            If mobjOrderEntry.Mode = MODES.Add Then
                ' This runs after VisibleInvisiblePanel, so for NMCE, ZALVITRO and USE new orders it
                ' hides a good-till panel the panel setup may have shown.
                If gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange) = EX_NMCE_VALUE OrElse gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange) = EX_ZALVITRO_VALUE OrElse gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange) = gobjUtilityEMS.GetExchangeId(EX_USE) Then
                    pnlGoogTill.Visible = False
                End If
            End If

            MapControlToProperties()

            ' In Edit mode the pro-client panel keeps its current enabled state; otherwise
            ' PRO_CLIENT_INDICATOR decides it.
            If mobjOrderEntry.Mode <> MODES.Edit Then
                pnlProClient.Enabled = PRO_CLIENT_INDICATOR
            End If
            ctlBackOfficeId.IS_INOrderEntryPanel = True
            ctlBackOfficeId.CheckInstrumentFlag = False
            ' The last-order stopwatch starts here, once the form is set up.
            mobjLastOrderTimeStamp.Start()


            ' The expiry handler is attached last, so expiry changes made during the setup above
            ' do not reload the contract.
            AddHandler ctlContractSelector.ExpiryDateValueChanged, AddressOf ExpDateChanged
        End Sub

        ''' <summary>
        ''' Decides per key whether the price or trigger box accepts it, by setting e.Handled to
        ''' True to reject. Control passes to one of two rule sets: Horizon, which also accepts "-",
        ''' or SkyForm, which does not. Both end at VenusCorp.
        ''' </summary>
        Private Sub TextBox_Numeric_KeyPress_withMinusPlus(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

            ' Spread contracts on USE or ZALVITRO in the currency or commodities market skip this block
            ' and go straight to Horizon, where a minus sign is accepted. Every other contract is
            ' sorted below.
            If (mobjBusinessLogic.EMS.GetExchangeId(mobjOrderEntry.Exchange) <> EX_USE_VALUE AndAlso mobjBusinessLogic.EMS.GetExchangeId(mobjOrderEntry.Exchange) <> EX_ZALVITRO_VALUE) OrElse (mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) <> SELRANEX_CURRENCY_VALUE AndAlso mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) <> SELRANEX_COMMODITIES_VALUE) OrElse IsNothing(mobjOrderEntry.ContractInfo) OrElse mobjOrderEntry.ContractInfo.IsSpreadContract = False Then
                ' Outside ZALVITRO derivatives no minus sign is accepted. Inside ZALVITRO derivatives, a
                ' symbol ending in "S" or a spread contract gets the Horizon rules, and anything
                ' else gets the SkyForm rules.
                If mobjBusinessLogic.EMS.GetExchangeId(mobjOrderEntry.Exchange) <> EX_ZALVITRO_VALUE OrElse mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) <> SELRANEX_DERIVATIVE_VALUE Then
                    GoTo SkyForm
                Else
                    If String.IsNullOrEmpty(mobjOrderEntry.Symbol.Trim) = False Then
                        If mobjOrderEntry.Symbol.Trim().ToUpper().EndsWith("S") = True Then
                            GoTo Horizon
                        End If
                    End If
                    If Not (IsNothing(mobjOrderEntry.ContractInfo)) AndAlso mobjOrderEntry.ContractInfo.IsSpreadContract Then
                        GoTo Horizon
                    Else
                        GoTo SkyForm
                    End If
                End If
            End If
' Horizon rules: start by rejecting, then accept digits, Back, Tab, "/", "-" and the character in
' strIncludeMinusChar (a dot).
Horizon:

            Const strIncludeMinusChar As String = "."
            ' A key another handler has already rejected stays rejected.
            If e.Handled = False Then
                e.Handled = True
                If IsNumeric(e.KeyChar) = False Then
                    If e.KeyChar <> ControlChars.Back AndAlso e.KeyChar <> strIncludeMinusChar AndAlso e.KeyChar <> ControlChars.Tab AndAlso e.KeyChar <> "/" AndAlso e.KeyChar <> "-" Then
                        ' Any other character jumps to the end with e.Handled still True.
                        GoTo VenusCorp
                    End If
                End If

                e.Handled = False

                ' With a selector symbol shorter than 6 characters, a second dot is refused; for
                ' example, "12.5" plus "." is rejected. With a longer symbol, only a second "-" is
                ' refused, and a second dot passes.
                If (ctlContractSelector.Symbol.Length < 6 AndAlso e.KeyChar <> "-") Then
                    e.Handled = False

                    If e.KeyChar = strIncludeMinusChar AndAlso InStr(CType(sender, System.Windows.Forms.TextBox).Text, strIncludeMinusChar) > 0 Then
                        e.Handled = True
                    End If
                    If e.KeyChar = "-" AndAlso InStr(CType(sender, System.Windows.Forms.TextBox).Text, "-") > 0 Then
                        e.Handled = True
                    End If

                ElseIf e.KeyChar = "-" AndAlso InStr(CType(sender, System.Windows.Forms.TextBox).Text, "-") > 0 Then
                    e.Handled = True
                End If
            End If
            ' Horizon has finished, so SkyForm is skipped.
            GoTo VenusCorp
' SkyForm rules: the same set minus "-", and a second dot is always refused.
SkyForm:
            If Not e.Handled Then
                e.Handled = True

                If Not IsNumeric(e.KeyChar) Then
                    If e.KeyChar <> ControlChars.Back AndAlso e.KeyChar <> strIncludeMinusChar AndAlso e.KeyChar <> ControlChars.Tab AndAlso e.KeyChar <> "/" Then
                        GoTo VenusCorp
                    End If
                End If

                e.Handled = False

                If e.KeyChar = strIncludeMinusChar AndAlso InStr(CType(sender, System.Windows.Forms.TextBox).Text, strIncludeMinusChar) > 0 Then
                    e.Handled = True
                End If
            End If
VenusCorp:
        End Sub

        ''' <summary>
        ''' On an expiry change, looks up the contract for the selector's current fields, asks the
        ''' main form for the matching orders and loads each one through AddOrder. It then refills
        ''' the retained client and returns focus to the selector combo box.
        ''' </summary>
        Private Sub ExpDateChanged(ByVal sender As Object, ByVal e As System.EventArgs)
            Try
                ' StackTrace(1) leaves out this frame, so the method's name appears only when an
                ' outer ExpDateChanged is still running. A nested call, for example from the focus
                ' change or AddOrder below, then does nothing.
                Dim objStackTrace As New StackTrace(1)
                'Avoid Recursion Call 
                If Not objStackTrace.ToString.IndexOf("BuySellFuturesControl.ExpDateChanged") <> -1 Then
                    ' Bulk-order panels do not reload orders on an expiry change.
                    If mobjOrderEntry.UsedForBulkOrders = False Then
                        Dim iNTransaction As Int32 = 1
                        Dim objScript As ContractBase = Nothing
                        Dim strActualstrikeprice As String = Nothing
                        Dim objAL As ArrayList
                        Dim strTempContractId As String = Nothing

                        ' With a local database flag set, the contract comes from the SQL script
                        ' helpers; otherwise it comes from the business-logic script details. Both
                        ' convert the display strike price and the short expiry date first.
                        If gblnLDBAll OrElse gblnLDBSelf Then
                            strActualstrikeprice = UtilitiesHelper.UtilityScritSql.GetActualStrikePrice(ctlContractSelector.DisplayStrikePrice, ctlContractSelector.MarketId)
                            Dim strExpiryDate As String = gobjUtilitySQLScript.GetLongExpiryDateForScript(ctlContractSelector.ExchangeId, ctlContractSelector.ExpiryDate, CStr(ctlContractSelector.MarketId))
                            objScript = gobjUtilitySQLScript.GetScript(ctlContractSelector.ExchangeId, ctlContractSelector.MarketId, ctlContractSelector.Symbol, ctlContractSelector.InstrumentName, strExpiryDate, strActualstrikeprice, ctlContractSelector.OptionType)
                        Else
                            strActualstrikeprice = UtilitiesHelper.UtilityScript.GetActualStrikePrice(ctlContractSelector.DisplayStrikePrice, ctlContractSelector.MarketId)
                            Dim strExpiryDate As String = mobjBusinessLogic.ScriptDetails.GetLongExpiryDateForScript(ctlContractSelector.ExchangeId, ctlContractSelector.ExpiryDate, CStr(ctlContractSelector.MarketId))
                            objScript = mobjBusinessLogic.ScriptDetails.GetScript(ctlContractSelector.ExchangeId, ctlContractSelector.MarketId, ctlContractSelector.Symbol, ctlContractSelector.InstrumentName, strExpiryDate, strActualstrikeprice, ctlContractSelector.OptionType)
                        End If
                        ' When no contract matches, nothing is loaded, but the retained-client
                        ' step still runs.
                        If (Not (objScript Is Nothing)) Then
                            ' The transaction code is 1 for buy and 2 for any side reading "SELL"
                            ' in any case.
                            If UCase(mobjOrderEntry.BuySellIndicator) = "SELL" Then
                                iNTransaction = 2
                            End If
                            ' The contract key joins id, exchange and market with "^"; for example
                            ' contract 42 on exchange 1, market 3 gives "42^1^3".
                            strTempContractId = objScript.Id & "^" & objScript.ExchangeId & "^" & objScript.MarketId
                            objAL = gfrmMDIMain.GetCurrentlySelectedScript(strTempContractId, iNTransaction, 0, False, strTempContractId, False)
                            If Not objAL Is Nothing Then
                                ' Each entry is cast to DerivativesOrderInfo, so the list must
                                ' hold only that type.
                                For transaction As Integer = 0 To objAL.Count - 1
                                    AddOrder(CType(objAL(transaction), DerivativesOrderInfo), "", False)
                                Next
                            End If
                            objScript = Nothing
                        End If
                        chkRetainClient.Visible = RETAIN_CLIENT
                        ' A non-blank previous back-office id ticks Retain Client and fills the id
                        ' box.
                        If RETAIN_CLIENT AndAlso BACKOFFICE_ID_OF_PREVIOUS_ORDER.Trim.Length > 0 Then
                            chkRetainClient.Checked = True
                            ctlBackOfficeId.SetTxtBackOfficeId = BACKOFFICE_ID_OF_PREVIOUS_ORDER
                        End If
                        ' The sender is cast to GUI.cmpCombobox, so this handler expects the
                        ' selector's combo box as sender.
                        CType(sender, GUI.cmpCombobox).Focus()
                    End If
                End If
                objStackTrace = Nothing
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' Prepares the panel when it gains focus: it refills the retained client, places the
        ''' cursor on the field named in gstrSetFocusOnControl and, for new orders, derives the
        ''' quantity from the lot count.
        ''' </summary>
        Public Sub setFocusOnControl()
            chkRetainClient.Visible = RETAIN_CLIENT
            ' Retained-client filling is skipped when IVRS is configured, when retention is off,
            ' when there is no previous id and in Edit mode.
            If Not gblnIVRS_Configured AndAlso RETAIN_CLIENT AndAlso BACKOFFICE_ID_OF_PREVIOUS_ORDER.Trim.Length > 0 AndAlso mobjOrderEntry.Mode <> MODES.Edit Then
                ' A "BROKER" id or a ticked pro-client box clears the id box. Otherwise a
                ' non-empty account prefix is filled in first, and the previous id (with Retain
                ' Client ticked) only when no prefix exists.
                If BACKOFFICE_ID_OF_PREVIOUS_ORDER.Trim.ToUpper <> "BROKER" AndAlso chkProClient.Checked = False Then
                    If gstrAccountPrefix.Length > 0 Then
                        ctlBackOfficeId.SetTxtBackOfficeId = gstrAccountPrefix
                    Else
                        chkRetainClient.Checked = True
                        ctlBackOfficeId.SetTxtBackOfficeId = BACKOFFICE_ID_OF_PREVIOUS_ORDER
                    End If
                Else
                    ctlBackOfficeId.SetTxtBackOfficeId = ""
                End If
            End If
            ' The target name is trimmed and compared in upper case, so "price" and " Price " both
            ' match; an unknown name moves focus nowhere.
            If gstrSetFocusOnControl.Trim.ToUpper = "QUANTITY" OrElse gstrSetFocusOnControl.Trim.ToUpper = "LOT" Then
                txtVolume.SelectAll()
                txtVolume.Focus()
            ElseIf gstrSetFocusOnControl.Trim.ToUpper = "PRICE" Then
                ' For currency, prices longer than 5 characters get their last
                ' gintHighlightedDecInMBPMW characters selected; for example "83.2550" with a
                ' value of 2 selects "50" from index 5.
                If mobjOrderEntry.MarketID = SELRANEX_CURRENCY_VALUE Then
                    If txtPrice.Text.Length > 5 AndAlso CDbl(txtPrice.Text) >= gintHighlightedDecInMBPMW Then
                        txtPrice.Select(txtPrice.Text.Length - gintHighlightedDecInMBPMW, gintHighlightedDecInMBPMW)
                    Else
                        txtPrice.Focus()
                    End If
                ElseIf mobjOrderEntry.ExchangeID = EX_ZALVITRO_VALUE OrElse mobjOrderEntry.ExchangeID = EX_NSE_VALUE Then
                    ' Commodities on the ZALVITRO or NSE exchange highlight digits based on tick
                    ' size, DecimalLocator and gintBSECOMMDecInMBPMW; empty or zero prices are
                    ' selected or focused as a whole.
                    If mobjOrderEntry.MarketID = SELRANEX_COMMODITIES_VALUE Then
                        If Not (String.IsNullOrEmpty(txtPrice.Text.Trim)) Then
                            If CInt(txtPrice.Text.Trim) > 0 Then
                                If Not (String.IsNullOrEmpty(gintBSECOMMDecInMBPMW)) AndAlso (gintBSECOMMDecInMBPMW <> 0) Then
                                    ' Tick sizes below 10000, or above it with a dot in the price,
                                    ' select the last min(gintBSECOMMDecInMBPMW, DecimalLocator)
                                    ' characters; for example "123.45" with 3 and 2 selects "45".
                                    If mobjOrderEntry.ContractInfo.TickSize / 10000 < 1 OrElse (mobjOrderEntry.ContractInfo.TickSize / 10000 > 1 AndAlso txtPrice.Text.IndexOf(".") > 0) Then
                                        If gintBSECOMMDecInMBPMW > mobjOrderEntry.ContractInfo.DecimalLocator Then
                                            txtPrice.Select(txtPrice.Text.Length - mobjOrderEntry.ContractInfo.DecimalLocator, mobjOrderEntry.ContractInfo.DecimalLocator)
                                        Else
                                            txtPrice.Select(txtPrice.Text.Length - gintBSECOMMDecInMBPMW, gintBSECOMMDecInMBPMW)
                                        End If
                                    Else
                                        ' Otherwise the selection ends just before the dot; for
                                        ' example "12345.0" with DecimalLocator 2 and a setting of
                                        ' 3 selects "45" from index 3. If either count exceeds the
                                        ' dot's index, the whole text is selected.
                                        Dim intDecimalDigitPosition As Integer = txtPrice.Text.IndexOf(".")
                                        If intDecimalDigitPosition > 0 Then
                                            If (gintBSECOMMDecInMBPMW > intDecimalDigitPosition OrElse mobjOrderEntry.ContractInfo.DecimalLocator > intDecimalDigitPosition) Then
                                                txtPrice.SelectAll()
                                            Else
                                                If gintBSECOMMDecInMBPMW > mobjOrderEntry.ContractInfo.DecimalLocator Then
                                                    txtPrice.Select(intDecimalDigitPosition - mobjOrderEntry.ContractInfo.DecimalLocator, mobjOrderEntry.ContractInfo.DecimalLocator)
                                                Else : txtPrice.Select(intDecimalDigitPosition - gintBSECOMMDecInMBPMW, gintBSECOMMDecInMBPMW)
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
                            txtPrice.Focus()
                        End If
                    Else
                        txtPrice.Focus()
                    End If

                Else
                    txtPrice.Focus()
                End If
            ElseIf gstrSetFocusOnControl.Trim.ToUpper = "LOGINID" Then
                ctlBackOfficeId.Focus()
            ElseIf gstrSetFocusOnControl.Trim.ToUpper = "BOOK TYPE" Then
                cboBookType.Focus()
            End If

            ' Only new orders derive quantity from lots. MCX and ZALVITRO commodities multiply lots by
            ' BoardLotQuantity, NSE commodities by TradingLot; for example 3 lots of 100 give 300.
            If mobjOrderEntry.Mode = MODES.Add Then
                If mobjOrderEntry.ExchangeID = EX_MCX_VALUE AndAlso lblQuantity.Text = "Lot" Then
                    txtQtyMCX.Text = CInt(CDbl(txtVolume.Text) * mobjOrderEntry.ContractInfo.BoardLotQuantity)
                ElseIf mobjOrderEntry.ExchangeID = EX_ZALVITRO_VALUE AndAlso mobjOrderEntry.MarketID = SELRANEX_COMMODITIES_VALUE AndAlso lblQuantity.Text = "Lot" Then
                    txtQtyMCX.Text = CInt(CDbl(txtVolume.Text) * mobjOrderEntry.ContractInfo.BoardLotQuantity)
                ElseIf mobjOrderEntry.ExchangeID = EX_NSE_VALUE AndAlso mobjOrderEntry.MarketID = SELRANEX_COMMODITIES_VALUE AndAlso lblQuantity.Text = "Lot" Then
                    txtQtyMCX.Text = CInt(CDbl(txtVolume.Text) * mobjOrderEntry.ContractInfo.TradingLot)
                End If
            End If

        End Sub

        ''' <summary>
        ''' Switches the whole order form between editable and read-only for a new order. Market,
        ''' exchange and label checks keep some controls in a fixed state whatever pblnEnable says.
        ''' </summary>
        Private Sub EnableDisableControls(ByVal pblnEnable As Boolean)
            cboExchange.Enabled = pblnEnable
            chkdelivery.Enabled = pblnEnable
            txtVolume.Enabled = pblnEnable
            ' In the VELROREN market the price box keeps whatever state it already has.
            If ctlContractSelector.MarketId <> SELRANEX_VELROREN_VALUE Then
                txtPrice.Enabled = pblnEnable
            End If
            ' The VELROREN trigger price stays disabled unless its label reads "Trg Prc".
            If (ctlContractSelector.MarketId = SELRANEX_VELROREN_VALUE AndAlso lblTriggerPrice.Text.Contains("Trg Prc") = False) Then
                txtTriggerPrice.Enabled = False
            Else
                txtTriggerPrice.Enabled = pblnEnable
            End If
            cboBookType.Enabled = pblnEnable
            ' Client type is always disabled on the DGCX exchange.
            If gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_DGCX_VALUE Then
                cboClientType.Enabled = False
            Else
                cboClientType.Enabled = pblnEnable
            End If
            txtDisclosedVolume.Enabled = pblnEnable
            chkRetainClient.Enabled = pblnEnable
            pnlBackOfficeId.Enabled = pblnEnable
            cboGoodTillCancel.Enabled = pblnEnable
            dtpGoodTillDate.Enabled = pblnEnable
            txtParticipantCode.Enabled = pblnEnable
            txtUserRemarks.Enabled = pblnEnable
            btnSaveOrder.Visible = pblnEnable
            ' Enabling hides the modify button; disabling leaves its visibility unchanged.
            If pblnEnable Then btnSaveModifiedOrder.Visible = Not pblnEnable
            pnlGoogTill.Enabled = pblnEnable
            pnlProClient.Enabled = pblnEnable
            pnlProClient.Enabled = pblnEnable
            ' Outside Edit mode, enabling gives the pro-client panel PRO_CLIENT_INDICATOR instead
            ' of True; disabling always turns it off.
            If mobjOrderEntry.Mode <> MODES.Edit Then
                If (pblnEnable = True) Then
                    pnlProClient.Enabled = PRO_CLIENT_INDICATOR
                End If
            End If

        End Sub

        ''' <summary>
        ''' Shows or hides the order panels and strike/option selectors for the given exchange and
        ''' market names, after converting them to ids. The order-retention panel is always shown.
        ''' Exchanges matched by neither block leave the other panels as they were.
        ''' </summary>
        Private Sub VisibleInvisiblePanel(ByVal pstrExchange As String, ByVal pstrMarket As String)

            pnlOrderRetention.Visible = True
            Dim pstrExchangeId As String = gobjUtilityEMS.GetExchangeId(pstrExchange)
            Dim pstrMarketId As String = gobjUtilityEMS.GetMarketId(pstrMarket)
            ' NSE outside commodities, and ZALVITRO in every market, fall through to the block below.
            ' All other exchanges, NSE commodities included, jump to ShimLa.
            If pstrExchangeId = EX_NSE_VALUE AndAlso pstrMarketId <> SELRANEX_COMMODITIES_VALUE Then
            ElseIf pstrExchangeId <> EX_ZALVITRO_VALUE Then
                GoTo ShimLa
            End If

            ' Within this block a non-NSE exchange (that is, ZALVITRO) shows client type, and NSE
            ' outside commodities hides it.
            If pstrExchangeId <> EX_NSE_VALUE Then
                pnlClientType.Visible = True
            ElseIf pstrExchangeId = EX_NSE_VALUE AndAlso pstrMarketId = SELRANEX_COMMODITIES_VALUE Then
                pnlClientType.Visible = True
            Else
                pnlClientType.Visible = False
            End If
            pnlProClient.Visible = True
            pnlDisclosedVolume.Visible = True
            pnlGoogTill.Visible = False
            ' Currency markets hide the participant code; the derivative check below can still
            ' override this.
            If pstrMarketId = SELRANEX_CURRENCY_VALUE Then
                pnlParticipantCode.Visible = False
            Else
                pnlParticipantCode.Visible = True
            End If
            ctlContractSelector.ShowStrikePrice = True
            ctlContractSelector.ShowOptionType = True
            ' In derivatives, NSE shows the participant code and good-till panels and ZALVITRO
            ' hides the participant code.
            If pstrMarketId = SELRANEX_DERIVATIVE_VALUE Then
                If pstrExchangeId = EX_NSE_VALUE Then
                    pnlParticipantCode.Visible = True
                    pnlGoogTill.Visible = True
                ElseIf pstrExchangeId = EX_ZALVITRO_VALUE Then
                    pnlParticipantCode.Visible = False
                End If
            End If
            ' The first block is done, so the per-exchange branches below are skipped.
            GoTo LawFace
' One branch per exchange: NCDEX hides client type, NMCE hides strike price, option type,
' participant code and disclosed volume, and the MCX, NSE-commodities and DGCX group shows
' everything.
ShimLa:
            If pstrExchangeId = EX_NCDEX_VALUE Then
                pnlClientType.Visible = False
                pnlProClient.Visible = True
                pnlParticipantCode.Visible = True
                pnlDisclosedVolume.Visible = True
                pnlGoogTill.Visible = True
                ctlContractSelector.ShowStrikePrice = True
                ctlContractSelector.ShowOptionType = True

            ElseIf pstrExchangeId = EX_NMCE_VALUE Then
                pnlGoogTill.Visible = True
                pnlProClient.Visible = True
                pnlParticipantCode.Visible = False
                pnlClientType.Visible = True
                pnlDisclosedVolume.Visible = False
                ctlContractSelector.ShowStrikePrice = False
                ctlContractSelector.ShowOptionType = False

            ElseIf pstrExchangeId = EX_MCX_VALUE OrElse (pstrExchangeId = EX_NSE_VALUE AndAlso pstrMarketId = SELRANEX_COMMODITIES_VALUE) OrElse pstrExchangeId = EX_DGCX_VALUE Then
                pnlGoogTill.Visible = True
                pnlProClient.Visible = True
                ' In this group the participant code appears only for institutional clients.
                pnlParticipantCode.Visible = mblnInstitutionalClient
                pnlClientType.Visible = True
                pnlDisclosedVolume.Visible = True
                ctlContractSelector.ShowStrikePrice = True
                ctlContractSelector.ShowOptionType = True
            End If
LawFace:
        End Sub

        ''' <summary>
        ''' Sets which fields of a modified order can be changed. Book type, market and label checks
        ''' override pblnEnable for the trigger price and book type.
        ''' </summary>
        Private Sub EnableDisableEditableControls(ByVal pblnEnable As Boolean)

            txtVolume.Enabled = pblnEnable
            If ctlContractSelector.MarketId <> SELRANEX_VELROREN_VALUE Then
                txtPrice.Enabled = pblnEnable
            End If
            ' Outside VELROREN, the trigger box is editable only for stop-loss book types. With no
            ' book type selected, it keeps its previous state.
            If (ctlContractSelector.MarketId = SELRANEX_VELROREN_VALUE AndAlso lblTriggerPrice.Text.Contains("Trg Prc") = False) Then
                txtTriggerPrice.Enabled = False
            ElseIf Not (IsNothing(cboBookType.SelectedItem)) Then
                If cboBookType.SelectedItem.ToString = ORDER_TYPE_SL Then
                    txtTriggerPrice.Enabled = pblnEnable
                Else
                    txtTriggerPrice.Enabled = False
                End If
            End If
            btnSaveModifiedOrder.Enabled = pblnEnable
            btnSaveModifiedOrder.Visible = pblnEnable
            txtDisclosedVolume.Enabled = pblnEnable
            txtUserRemarks.Enabled = pblnEnable
            cboGoodTillCancel.Enabled = pblnEnable
            pnlGoogTill.Enabled = pblnEnable

            ' An MCX commodities order of book type ORDER_TYPE_RL gets its book type locked and
            ' its trigger cleared and disabled.
            If ctlContractSelector.ExchangeId = EX_MCX_VALUE AndAlso ctlContractSelector.MarketId = SELRANEX_COMMODITIES_VALUE AndAlso cboBookType.Text = ORDER_TYPE_RL Then
                cboBookType.Enabled = False
                txtTriggerPrice.Text = ""
                txtTriggerPrice.Enabled = False
            Else
                cboBookType.Enabled = pblnEnable
            End If

            ' ZALVITRO OCO orders outside VELROREN relabel the trigger as a stop price and enable it even
            ' when pblnEnable is False.
            If ctlContractSelector.ExchangeId = EX_ZALVITRO_VALUE AndAlso ctlContractSelector.MarketId <> SELRANEX_VELROREN_VALUE AndAlso cboBookType.Text = ORDER_TYPE_OCO Then
                lblTriggerPrice.Text = "Stp Prc"
                cboBookType.Enabled = False
                txtTriggerPrice.Enabled = True
            End If
        End Sub

    End Class
End Namespace
