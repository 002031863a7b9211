' Part of the order-entry form that handles derivative contract orders: it adapts the price and
' trigger-price controls to the chosen book type, and it turns the current order into an outgoing
' message. The book-type handler reads the form's exchange and market ids and rewrites txtPrice
' and the trigger label, text box and panel. SetValuesForOrderDtlsContract serialises
' mobjDerOrderInfo, several form-level message fields and global settings into one string. It then
' sends that string over gobjInteractiveSocket. Both methods share the form's state, and the
' builder also writes to the form field mstrSeries.
Imports System.Text
Imports System.Windows.Forms

Imports Utilities
Imports Utilities.XMLValidations
Imports Utilities.SortableList
Imports Utilities.ExceptionUtility
Imports Utilities.ControlMediator
Imports BoltPlus.BoltPlusHelper
Imports Utilities.ContractSearchService
Imports OrderEntry
Imports Constants.General
Imports Constants.OrderConstants
Imports Infrastructure

Partial Public Class frmFasmineLixtryPanel
    Inherits System.Windows.Forms.Form

#Region "Variable Declarations"

#End Region

    ''' <summary>
    ''' Each branch compares the trimmed, upper-cased combo text with an order-type constant. Most
    ''' branches set only some of the trigger label text, visibility and enabled state, so a
    ''' property a branch leaves alone keeps whatever an earlier selection set. After the branch, an
    ''' empty price is refilled from the order info. Finally a ZALVITRO currency/derivative rule
    ''' decides trigger visibility from the label text.
    ''' </summary>
    Private Sub cboBookType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboBookType.SelectedIndexChanged
        ' Price starts out editable, so only branches that explicitly disable it (PF_CONV on
        ' VELROREN) leave it locked.
        txtPrice.Enabled = True
        If cboBookType.Text.Trim.ToUpper = ORDER_TYPE_LIMIT.ToUpper Then
            txtTriggerPrice.Enabled = False
            txtTriggerPrice.Text = ""
            If (mintExchangeId = EX_ZALVITRO_VALUE) OrElse (mintExchangeId = gobjUtilityEMS.GetExchangeId(EX_USE)) Then
                ' A price counts as unset when it is blank, "/" or numerically zero. OrElse
                ' short-circuits, so CDbl runs only on non-blank text that is not "/". For example
                ' "0.00" counts as unset and "12.5" as set. The same test recurs in the RL branch
                ' and in the refill step.
                If (txtPrice.Text.Trim.Length = 0) OrElse (txtPrice.Text.Trim = "/") OrElse ((txtPrice.Text.Trim.Length > 0) AndAlso (CDbl(txtPrice.Text) = 0)) Then
                    ' With no price on ZALVITRO or USE, VELROREN keeps the trigger disabled, while
                    ' other markets turn it into an editable protection-percentage field.
                    If mintMarketId = SELRANEX_VELROREN_VALUE Then
                        txtTriggerPrice.Enabled = False
                    Else
                        lblTriggerPrice.Text = "Prot %"
                        txtTriggerPrice.Enabled = True
                    End If
                Else
                    ' Once a price is entered, non-VELROREN markets hide the whole trigger panel
                    ' instead of just disabling the box.
                    If mintMarketId = SELRANEX_VELROREN_VALUE Then
                        lblTriggerPrice.Text = "Prot %"
                        txtTriggerPrice.Enabled = False
                    Else
                        lblTriggerPrice.Text = "Prot %"
                        txtTriggerPrice.Text = ""
                        lblTriggerPrice.Visible = False
                        txtTriggerPrice.Visible = False
                        txtTriggerPrice.Enabled = False
                        pnlTriggerPrice.Enabled = False
                        pnlTriggerPrice.Visible = False
                    End If
                End If
            ElseIf mintExchangeId = EX_DGCX_VALUE Then
                ' DGCX limit orders only relabel and disable the trigger; visibility is left as it
                ' was.
                lblTriggerPrice.Text = "Prot %"
                txtTriggerPrice.Enabled = False
            End If
        ElseIf cboBookType.Text.Trim.ToUpper = ORDER_TYPE_PF_CONV.ToUpper Then
            txtTriggerPrice.Enabled = True
            ' The price is forced to "0.00" before the next test, so that test's price condition
            ' always holds. The result therefore depends only on exchange and market: outside
            ' ZALVITRO/USE the currency market disables the trigger, and every other case clears
            ' it.
            txtPrice.Text = "0.00"
            If (mintExchangeId <> EX_ZALVITRO_VALUE) AndAlso (mintExchangeId <> gobjUtilityEMS.GetExchangeId(EX_USE)) AndAlso (mintMarketId = SELRANEX_CURRENCY_VALUE) AndAlso ((txtPrice.Text.Trim.Length = 0) OrElse (txtPrice.Text.Trim = "/") OrElse ((txtPrice.Text.Trim.Length > 0) AndAlso (CInt(txtPrice.Text) = 0))) Then
                lblTriggerPrice.Text = "Prot %"
                txtTriggerPrice.Enabled = False
            Else
                txtTriggerPrice.Text = ""
                lblTriggerPrice.Text = "Prot %"
            End If
            ' Only VELROREN locks the zero price. Other markets let the user overwrite it.
            If mintMarketId = SELRANEX_VELROREN_VALUE Then
                txtPrice.Text = "0.00"
                txtPrice.Enabled = False
            Else
                txtPrice.Enabled = True
            End If
            ' Currency overrides the "0.00" set above with four decimals, including in the VELROREN
            ' case.
            If mintMarketId = SELRANEX_CURRENCY_VALUE Then
                txtPrice.Text = "0.0000"
            End If
        ElseIf cboBookType.Text.Trim.ToUpper = ORDER_TYPE_PF_KILL.ToUpper Then
            ' PF_KILL hides the trigger panel without changing txtTriggerPrice.Enabled.
            lblTriggerPrice.Text = "Prot %"
            txtTriggerPrice.Text = ""
            lblTriggerPrice.Visible = False
            txtTriggerPrice.Visible = False
            pnlTriggerPrice.Enabled = False
            pnlTriggerPrice.Visible = False
        ElseIf cboBookType.Text.Trim.ToUpper = ORDER_TYPE_STOPLOSS_CONV.ToUpper Then
            ' STOPLOSS_CONV leaves the label and visibility untouched and only disables and
            ' empties the trigger.
            txtTriggerPrice.Enabled = False
            txtTriggerPrice.Text = ""
        ElseIf cboBookType.Text.Trim.ToUpper = ORDER_TYPE_STOPLOSS_NONCONV.ToUpper Then
            txtTriggerPrice.Enabled = True
            lblTriggerPrice.Text = "Trg Prc"
        ElseIf cboBookType.Text.Trim.ToUpper = ORDER_TYPE_RL.ToUpper Then
            lblTriggerPrice.Text = "Prot %"
            txtTriggerPrice.Text = ""
            ' RL shows the protection field only while the price is unset. Typing a price such as
            ' "100" and reselecting RL hides it again.
            If (txtPrice.Text.Trim.Length = 0) OrElse (txtPrice.Text.Trim = "/") OrElse ((txtPrice.Text.Trim.Length > 0) AndAlso (CDbl(txtPrice.Text) = 0)) Then
                lblTriggerPrice.Visible = True
                txtTriggerPrice.Visible = True
                txtTriggerPrice.Enabled = True
                pnlTriggerPrice.Enabled = True
                pnlTriggerPrice.Visible = True
            Else
                lblTriggerPrice.Visible = False
                txtTriggerPrice.Visible = False
                txtTriggerPrice.Enabled = False
                pnlTriggerPrice.Enabled = False
                pnlTriggerPrice.Visible = False
            End If
        ElseIf cboBookType.Text.Trim.ToUpper = ORDER_TYPE_OCO.ToUpper Then
            ' OCO and SL both restore the full trigger panel and differ in label: "Stp Prc" for
            ' OCO and "Trg Prc" for SL.
            lblTriggerPrice.Visible = True
            txtTriggerPrice.Enabled = True
            txtTriggerPrice.Visible = True
            pnlTriggerPrice.Enabled = True
            pnlTriggerPrice.Visible = True
            lblTriggerPrice.Text = "Stp Prc"

        ElseIf cboBookType.Text.Trim.ToUpper = ORDER_TYPE_SL.ToUpper Then
            lblTriggerPrice.Visible = True
            txtTriggerPrice.Enabled = True
            txtTriggerPrice.Visible = True
            pnlTriggerPrice.Enabled = True
            pnlTriggerPrice.Visible = True
            lblTriggerPrice.Text = "Trg Prc"
            ' Market ids above SELRANEX_EQUITY_VALUE read from the derivative order info and the
            ' rest from the cash order info. The same split is used in the price refill below. SL
            ' seeds the trigger with the order's price.
            If mintMarketId > SELRANEX_EQUITY_VALUE Then
                txtTriggerPrice.Text = mobjDerOrderInfo.Price
            Else
                txtTriggerPrice.Text = mobjCashOrderInfo.Price
            End If
        Else
            ' Any unrecognised book type restores the trigger panel fully but keeps the current
            ' label text.
            lblTriggerPrice.Visible = True
            txtTriggerPrice.Visible = True
            txtTriggerPrice.Enabled = True
            pnlTriggerPrice.Enabled = True
            pnlTriggerPrice.Visible = True
        End If
        ' PF_CONV is excluded so its forced zero price is not replaced by the order's stored
        ' price.
        If cboBookType.Text.Trim.ToUpper <> ORDER_TYPE_PF_CONV.ToUpper Then
            If (txtPrice.Text.Trim.Length = 0) OrElse (txtPrice.Text.Trim = "/") OrElse ((txtPrice.Text.Trim.Length > 0) AndAlso (CDbl(txtPrice.Text) = 0)) Then
                If mintMarketId > SELRANEX_EQUITY_VALUE Then
                    txtPrice.Text = mobjDerOrderInfo.Price
                Else
                    txtPrice.Text = mobjCashOrderInfo.Price
                End If
            End If
        End If

        ' This runs last, so on ZALVITRO derivatives and currency it overrides the visibility set by
        ' the branches above. The label text may still be left over from an earlier selection,
        ' because some branches do not set it.
        If mintMarketId = SELRANEX_CURRENCY_VALUE OrElse mintMarketId = SELRANEX_DERIVATIVE_VALUE Then
            If mintExchangeId = EX_ZALVITRO_VALUE Then
                If lblTriggerPrice.Text.Contains("Prot %") Then
                    lblTriggerPrice.Visible = False
                    txtTriggerPrice.Visible = False
                    pnlTriggerPrice.Enabled = False
                    pnlTriggerPrice.Visible = False
                Else
                    lblTriggerPrice.Visible = True
                    txtTriggerPrice.Visible = True
                    pnlTriggerPrice.Enabled = True
                    pnlTriggerPrice.Visible = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns True only after the message is handed to the socket. It returns False when the
    ''' socket is missing or disconnected, or gblnOrdOverTCP is off. It also returns False on any
    ''' exception while building, for example a non-numeric exchange or market id reaching CInt,
    ''' because the Catch swallows it.
    ''' </summary>
    Private Function SetValuesForOrderDtlsContract() As Boolean
        Try
            Dim strSendPara As New StringBuilder
            ' Destination, exchange, market and segment are turned into ids. The source exchange
            ' id drives the exchange-specific choices below, while the destination id fills the
            ' routing fields.
            Dim strExchId As String = gobjUtilityEMS.GetExchangeId(mobjDerOrderInfo.Destination).Trim
            Dim strSrcExchangeId As String = gobjUtilityEMS.GetExchangeId(mobjDerOrderInfo.Exchange).Trim
            Dim strMrktId As String = gobjUtilityEMS.GetMarketId(mobjDerOrderInfo.Market).Trim
            Dim strSegmentId As String = gobjUtilityEMS.GetSegmentId(mobjDerOrderInfo.Segment).Trim
            Dim lstrExpiryDate As String
            Dim strStrikePrice As String

            ' This writes the form field mstrSeries, so the "*D" series stays in place for later
            ' messages from this form until something reassigns it.
            If (strSrcExchangeId = EX_DGCX_VALUE) AndAlso (strMrktId = SELRANEX_COMMODITIES_VALUE) Then
                mstrSeries = "*D"
            End If

            ' The header is a run of fields with no separators. Contract id, instrument, symbol,
            ' expiry, strike and option type go through appendBlankSpaces with widths 10, 10, 20,
            ' 10, 20 and 10. From the order id onward the body is pipe-delimited, so field
            ' positions define the format and the order of appends must not change.
            strSendPara.Append(mstrMsgCode)
            strSendPara.Append(mstrTblName)
            If mobjDerOrderInfo.Mode = BuySellCashControl.MODES.Edit Then
                strSendPara.Append(mstrEditOrdercd)
            Else
                strSendPara.Append(mstrAddOrdercd)
            End If
            strSendPara.Append(mstrDirection)
            strSendPara.Append(appendBlankSpaces(mobjDerOrderInfo.ContractInfo.Id, 10))    'BO Id
            strSendPara.Append(mstrISINNo)
            strSendPara.Append(appendBlankSpaces(mobjDerOrderInfo.InstrumentName.Trim(), 10))
            strSendPara.Append(appendBlankSpaces(mobjDerOrderInfo.Symbol.Trim, 20))
            strSendPara.Append(mstrSeries)
            ' When either LDB flag is set, expiry and strike come from the SQL-based script
            ' helpers. Otherwise they come from gobjUtilityScript and UtilityScript, with the same
            ' inputs.
            If gblnLDBAll OrElse gblnLDBSelf Then
                lstrExpiryDate = (gobjUtilitySQLScript.GetLongExpiryDateForScript(CInt(strSrcExchangeId), mobjDerOrderInfo.ExpiryDate, strMrktId))

                strSendPara.Append(appendBlankSpaces(lstrExpiryDate, 10))
                strStrikePrice = UtilitiesHelper.UtilityScritSql.GetActualStrikePrice(mobjDerOrderInfo.StrikePrice, CInt(strMrktId))
            Else
                lstrExpiryDate = (gobjUtilityScript.GetLongExpiryDateForScript(CInt(strSrcExchangeId), mobjDerOrderInfo.ExpiryDate, strMrktId))
                strSendPara.Append(appendBlankSpaces(lstrExpiryDate, 10))
                strStrikePrice = UtilitiesHelper.UtilityScript.GetActualStrikePrice(mobjDerOrderInfo.StrikePrice, CInt(strMrktId))
            End If
            strSendPara.Append(appendBlankSpaces(strStrikePrice, 20))
            strSendPara.Append(appendBlankSpaces(mobjDerOrderInfo.OptionType.Trim, 10))

            strSendPara.Append(mstrMsgType)
            strSendPara.Append(strMrktId)
            strSendPara.Append(strSegmentId)

            strSendPara.Append(mstrFiller)

            ' Add uses the destination id in the first routing field. Edit resends the order's
            ' recorded Source. The destination id is then appended again in both modes.
            If mobjDerOrderInfo.Mode = BuySellCashControl.MODES.Add Then
                strSendPara.Append(strExchId)
            Else
                strSendPara.Append(mobjDerOrderInfo.Source.Trim)
            End If

            strSendPara.Append(strExchId)
            strSendPara.Append(appendBlankSpaces(mobjDerOrderInfo.ContractInfo.Id, 10))
            strSendPara.Append(mstrToken2)
            strSendPara.Append(mstrMsgOrgTime)
            strSendPara.Append(mstrPurpose)

            ' Edit carries the existing OrderId, while Add leaves this field empty.
            If mobjDerOrderInfo.Mode = BuySellCashControl.MODES.Edit Then
                strSendPara.Append(mobjDerOrderInfo.OrderId & "|")
            Else
                strSendPara.Append("|")
            End If
            strSendPara.Append("0|")  'MIT Price
            strSendPara.Append("0|")  'Filler 3
            strSendPara.Append("|")

            ' This field is "2000" for Add and "2040" for any other mode.
            If mobjDerOrderInfo.Mode = BuySellCashControl.MODES.Add Then
                strSendPara.Append("2000|")
            Else
                strSendPara.Append("2040|")
            End If

            strSendPara.Append("0|")
            strSendPara.Append("0|")
            strSendPara.Append("0|")

            ' Only a pro order being added sends "0" here. Pro edits and all client orders send
            ' the UserId.
            If mobjDerOrderInfo.ProClientIndicator AndAlso mobjDerOrderInfo.Mode = BuySellCashControl.MODES.Add Then
                strSendPara.Append("0|")
            Else
                strSendPara.Append(mobjDerOrderInfo.UserId & "|")
            End If

            ' MCX and DGCX carry the order's participant code. Every other source exchange sends a
            ' fixed "S".
            If (strSrcExchangeId = EX_MCX_VALUE) OrElse (strSrcExchangeId = EX_DGCX_VALUE) Then
                strSendPara.Append(mobjDerOrderInfo.ParticipantCode & "|")
            Else
                strSendPara.Append("S|")
            End If
            strSendPara.Append("1|")
            If mobjDerOrderInfo.Mode = BuySellCashControl.MODES.Add Then
                strSendPara.Append("0|")
            Else
                strSendPara.Append(mobjDerOrderInfo.OrderNumber & "|")
            End If

            strSendPara.Append(mobjDerOrderInfo.OrderType & "|")                'Order Type
            If mobjDerOrderInfo.BuySellIndicator.ToUpper = BUY.ToUpper Then
                strSendPara.Append(BUY_VALUE & "|") 'Buy Sell
            Else
                strSendPara.Append(SELL_VALUE & "|") 'Buy Sell
            End If

            strSendPara.Append(mobjDerOrderInfo.Volume & "|") 'Order Qty
            strSendPara.Append(mobjDerOrderInfo.VolumeRemaining & "|")

            strSendPara.Append(mobjDerOrderInfo.DisclosedVolume & "|0|")
            strSendPara.Append("0|")
            strSendPara.Append("0|")
            strSendPara.Append(mobjDerOrderInfo.Price & "|")

            ' An empty trigger price is sent as "0" so the field is never blank.
            If (mobjDerOrderInfo.TriggerPrice.Length = 0) Then
                strSendPara.Append("0|")
            Else
                strSendPara.Append(mobjDerOrderInfo.TriggerPrice & "|")
            End If

            strSendPara.Append("0|")
            strSendPara.Append("0|")
            strSendPara.Append("0|")
            strSendPara.Append("0|")
            ' The remarks field follows the form's own Mode rather than mobjDerOrderInfo.Mode. The
            ' user-remarks field further down does the same.
            If Me.Mode = BuySellCashControl.MODES.Edit Then
                strSendPara.Append(mobjDerOrderInfo.OrderRemarks & "|")
            Else
                strSendPara.Append("0|")
            End If
            strSendPara.Append("0|")                'Old Order Number
            strSendPara.Append("0|")                'Filler 27 = 0


            ' Pro orders send the literal "BROKER" and client orders their back-office id.
            If mobjDerOrderInfo.ProClientIndicator = True Then
                strSendPara.Append("BROKER")
            Else
                strSendPara.Append(mobjDerOrderInfo.BackOfficeId)
            End If
            strSendPara.Append("|0|")

            'Default protection percentage
            If strSrcExchangeId = EX_ZALVITRO_VALUE Then
                ' Only ZALVITRO derivative or currency orders of type PF_CONV get a value here. A
                ' positive numeric contract default is used when IsDefaultOrdSettings is set;
                ' otherwise the global default is used if positive. The value is scaled by
                ' 100000000, so 1.5 becomes 150000000. In every other case the field between "|0|"
                ' and "|T|" stays empty.
                If strMrktId = SELRANEX_DERIVATIVE_VALUE OrElse strMrktId = SELRANEX_CURRENCY_VALUE Then
                    If mobjDerOrderInfo.OrderType = ORDER_TYPE_PF_CONV_VALUE Then
                        If mobjDerOrderInfo.ContractInfo.IsDefaultOrdSettings AndAlso (IsNumeric(mobjDerOrderInfo.ContractInfo.defaultProtPer)) AndAlso (CDbl(mobjDerOrderInfo.ContractInfo.defaultProtPer) > 0) Then
                            ' Appending a Double formats it with the current culture.
                            strSendPara.Append(CDbl(mobjDerOrderInfo.ContractInfo.defaultProtPer) * 100000000)
                        Else
                            If glngDefaultProtectionPercentage > 0 Then
                                strSendPara.Append(glngDefaultProtectionPercentage * 100000000)
                            Else
                                strSendPara.Append("")
                            End If
                        End If
                    Else
                        strSendPara.Append("")
                    End If
                Else
                    strSendPara.Append("")
                End If
            Else
                strSendPara.Append("")
            End If

            strSendPara.Append("|T|")

            strSendPara.Append("0|") 'Final Clip Qty
            strSendPara.Append("0|") 'Variance Stop Price
            strSendPara.Append("||")
            strSendPara.Append(getGTD() & "|")

            ' Add sends "0" for the settlor, and edits resend the stored Settlor.
            If mobjDerOrderInfo.Mode = BuySellCashControl.MODES.Add Then
                strSendPara.Append("0|")
            Else
                strSendPara.Append(mobjDerOrderInfo.Settlor & "|")
            End If

            ' This field marks the account kind: "2" for pro and "1" for client.
            If mobjDerOrderInfo.ProClientIndicator = True Then
                strSendPara.Append("2|")
            Else
                strSendPara.Append("1|")
            End If
            strSendPara.Append("0|")

            ' INSTITUTION maps to "90", SPLCLI to "40", and any other client type to "30".
            If mobjDerOrderInfo.ClientType = INSTITUTION Then
                strSendPara.Append("90|")
            ElseIf mobjDerOrderInfo.ClientType = SPLCLI Then
                strSendPara.Append("40|")
            Else
                strSendPara.Append("30|")
            End If

            strSendPara.Append("|||0|")
            strSendPara.Append(mobjDerOrderInfo.AdminUsId & "|")
            ' Edits send an empty user-remarks field. Adds append "^" after the remarks text.
            If Me.Mode = BuySellCashControl.MODES.Edit Then
                strSendPara.Append("|")
            Else
                strSendPara.Append(mobjDerOrderInfo.UserRemarks & "^|")       'User Remarks
            End If

            strSendPara.Append("0|0|||0|0|")
            ' Date.Now concatenated as a string uses the current culture's default format, unlike
            ' the fixed pattern used for the log line below.
            strSendPara.Append(gobjUtilityLoginDetails.UserId & "|" & Date.Now & "|||")
            strSendPara.Append(mobjDerOrderInfo.OrderType & "|")

            strSendPara.Append("|")
            ' The delivery flag is read straight from the form's checkbox, not from the order
            ' object.
            If chkDelivery.Checked = True Then
                strSendPara.Append("Y|")
            Else
                strSendPara.Append("N|")
            End If
            strSendPara.Append("|")
            ' Edit resends the order's RowState, while Add sends "0".
            If mobjDerOrderInfo.Mode = BuySellCashControl.MODES.Edit Then
                strSendPara.Append(mobjDerOrderInfo.RowState & "|")
            Else
                strSendPara.Append("0|")
            End If
            ' By default, TIF is 1 only when GoodTillCancel equals the IOC parameter. DGCX
            ' reverses this, sending 0 for IOC and 1 otherwise. ZALVITRO non-currency orders ignore
            ' GoodTillCancel and use the ImmediateOrCancel flag instead.
            Dim strTIF As String = "0"
            ' Worked cases: on an exchange that is neither DGCX nor ZALVITRO, GoodTillCancel equal
            ' to PARAMORDERIOC gives "1". On DGCX the same value gives "0". On ZALVITRO
            ' derivatives only the ImmediateOrCancel flag counts.
            If mobjDerOrderInfo.GoodTillCancel.Trim().ToUpper = PARAMORDERIOC Then
                strTIF = "1"
            End If
            If strSrcExchangeId = EX_DGCX_VALUE Then
                If mobjDerOrderInfo.GoodTillCancel.Trim().ToUpper = PARAMORDERIOC Then
                    strTIF = "0"
                Else
                    strTIF = "1"
                End If
            Else
                If strSrcExchangeId = EX_ZALVITRO_VALUE AndAlso strMrktId <> SELRANEX_CURRENCY_VALUE Then
                    If mobjDerOrderInfo.ImmediateOrCancel Then
                        strTIF = "1"
                    Else
                        strTIF = "0"
                    End If
                End If
            End If

            strSendPara.Append(strTIF & "|")
            strSendPara.Append("|")
            strSendPara.Append("N|")
            ' The raw GoodTillCancel text is also sent as its own field, untrimmed, after the
            ' derived TIF.
            strSendPara.Append(mobjDerOrderInfo.GoodTillCancel & "|")
            strSendPara.Append(mobjDerOrderInfo.LTP & "|")
            strSendPara.Append(gobjUtilityLoginDetails.LoginKeyValue)
            ' SetRetainClient runs before the send check, so it takes effect even when this method
            ' then returns False.
            SetRetainClient()
            ' The Nothing check comes first and AndAlso short-circuits, so ConnectedToServer is
            ' never read on a missing socket.
            If Not (gobjInteractiveSocket Is Nothing) AndAlso gblnOrdOverTCP AndAlso gobjInteractiveSocket.ConnectedToServer Then
                gobjInteractiveSocket.send(strSendPara.ToString(), True)
                Logger.WriteLog("Order Sent Frm EXE : " & Date.Now.ToString("dd/MM/yyyy HH:mm:ss.fffff"))
                ' The builder is emptied only after a successful send call.
                strSendPara.Length = 0
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

End Class
