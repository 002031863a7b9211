' Keeps the futures buy/sell form's price, trigger, disclosed-volume and validity fields in step
' with the chosen exchange, market, order type and client type. A change of exchange refills the
' panels, expiry dates, order types and validity options, then resets the trigger label. A change
' of order type then enables, fills, relabels and shows or hides the trigger and price boxes,
' reading mobjOrderEntry's market and exchange alongside the combo text. Two shared helpers
' translate between stored order-type codes and display texts, and SetOrderType uses one of them
' in Edit mode so the book type combo shows the stored order's type.
Imports BLOptimal.ContractBuySell
Imports Constants.General
Imports Constants.OrderConstants

Namespace OrderEntry
Partial Public Class BuySellFuturesControl
    Inherits BuySellControlBase
    Implements IBuySellControl

#Region "Module Level Variables"
#End Region

#Region "Control Events"

    ''' <summary>
    ''' Works in two stages. The order-type branches first set the trigger and price boxes and the
    ''' trigger label, and then SETVISIBILITY decides from the label text and the market whether the
    ''' trigger field is shown. Because of this order, any label set earlier, including by
    ''' cboExchange_SelectedIndexChanged, affects visibility.
    ''' </summary>
    Private Sub cboBookType_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboBookType.SelectedValueChanged

        ' The price box is re-enabled on every change because the PF_CONV branch disables it for
        ' VELROREN.
        txtPrice.Enabled = True

        ' Only an SL order on NSE commodities hides the disclosed volume panel, and every other
        ' combination shows it again, so switching away from SL restores the panel.
        If gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_NSE_VALUE AndAlso gobjUtilityEMS.GetMarketId(mobjOrderEntry.Market) = SELRANEX_COMMODITIES_VALUE Then
            If cboBookType.Text.Trim.ToUpper() = ORDER_TYPE_SL.ToUpper() Then
                pnlDisclosedVolume.Visible = False
            Else
                pnlDisclosedVolume.Visible = True
            End If
        Else
            pnlDisclosedVolume.Visible = True
        End If

        ' A limit order never keeps a trigger value, so the trigger box is cleared and locked
        ' before the exchange-specific relabelling.
        If cboBookType.Text.Trim.ToUpper() = ORDER_TYPE_LIMIT.ToUpper() Then
            txtTriggerPrice.Enabled = False
            txtTriggerPrice.Text = ""

            'Set lblTriggerPrice text to 'Prot %' for ZALVITRO Currency 
            If gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_ZALVITRO_VALUE OrElse gobjUtilityEMS.GetExchangeId(cboExchange.Text) = gobjUtilityEMS.GetExchangeId(EX_USE) Then
                ' Length is used as a Boolean, so any nonzero length counts as true. An empty
                ' price skips this block and falls into BSEPROTPERCENT.
                If txtPrice.Text.Trim.Length Then
                    If txtPrice.Text.Trim = "/" Then
                        GoTo BSEPROTPERCENT
                    End If
                    ' The length test is always false inside this block, so the jump depends on
                    ' the price alone. For example, a price of "5" goes to SETPROTPERCENT, while
                    ' "0" or "0.00" falls through to BSEPROTPERCENT. Text that is not numeric
                    ' makes CDbl throw here.
                    If txtPrice.Text.Trim.Length <= 0 OrElse CDbl(txtPrice.Text) <> 0 Then
                        GoTo SETPROTPERCENT
                    End If
                End If
BSEPROTPERCENT:
                ' Reached for an empty, "/" or zero price. Outside VELROREN the box becomes an
                ' editable protection percentage.
                If mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) = SELRANEX_VELROREN_VALUE Then
                    txtTriggerPrice.Enabled = False
                Else
                    lblTriggerPrice.Text = "Prot %"
                    txtTriggerPrice.Enabled = True
                End If
                ' Jumps past SETPROTPERCENT and the remaining order-type branches, so ZALVITRO and USE
                ' limit orders only get the visibility rules below.
                GoTo SETVISIBILITY
SETPROTPERCENT:
                ' Reached for a nonzero price. VELROREN keeps the "Prot %" label but locks the
                ' box. Other markets go back to a cleared, locked trigger price.
                If mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) = SELRANEX_VELROREN_VALUE Then
                    lblTriggerPrice.Text = "Prot %"
                    txtTriggerPrice.Enabled = False
                Else
                    lblTriggerPrice.Text = "Trg Prc"
                    txtTriggerPrice.Text = ""
                    txtTriggerPrice.Enabled = False
                End If
            ElseIf gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_DGCX_VALUE Then
                lblTriggerPrice.Text = "Prot %"
                txtTriggerPrice.Enabled = False
            End If
        ElseIf (cboBookType.Text.Trim.ToUpper() = ORDER_TYPE_PF_CONV.ToUpper()) Then
            ' Trigger entry is opened first, and only the CURRENCYPROT path below locks it again.
            txtTriggerPrice.Enabled = True
            txtPrice.Text = "0.00"
            If gobjUtilityEMS.GetExchangeId(cboExchange.Text) <> EX_ZALVITRO_VALUE AndAlso gobjUtilityEMS.GetExchangeId(cboExchange.Text) <> gobjUtilityEMS.GetExchangeId(EX_USE) AndAlso mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) = SELRANEX_CURRENCY_VALUE Then
                ' The price was set to "0.00" just above, so the length test passes, CDbl("0.00")
                ' is 0, and control falls through to CURRENCYPROT.
                If txtPrice.Text.Trim.Length Then
                    If txtPrice.Text.Trim = "/" Then
                        GoTo CURRENCYPROT
                    End If
                    If txtPrice.Text.Trim.Length <= 0 OrElse CDbl(txtPrice.Text) <> 0 Then
                        GoTo NSECURRENCY
                    End If
                End If
CURRENCYPROT:
                lblTriggerPrice.Text = "Prot %"
                txtTriggerPrice.Enabled = False

            Else
' The box stays enabled here, so the protection percentage can be typed for these markets.
NSECURRENCY:    'For all other markets and exchanges
                txtTriggerPrice.Text = ""
                lblTriggerPrice.Text = "Prot %"
            End If
            ' These defaults run in sequence and the last match wins: VELROREN gives a locked "0.00",
            ' currency gives "0.0000", and ZALVITRO or NSE commodities use the contract's decimals.
            If mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) = SELRANEX_VELROREN_VALUE Then
                txtPrice.Text = "0.00"
                txtPrice.Enabled = False
            Else
                txtPrice.Enabled = True
            End If

            If mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) = SELRANEX_CURRENCY_VALUE Then
                txtPrice.Text = "0.0000"
            End If

            If mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) = SELRANEX_COMMODITIES_VALUE Then
                If gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_ZALVITRO_VALUE OrElse gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_NSE_VALUE Then
                    ' Only values 1 to 4 are handled. Another value leaves whatever default the
                    ' earlier steps set, for example "0.00". With DecimalLocator 3 the price
                    ' becomes "0.000".
                    If mobjOrderEntry.ContractInfo.DecimalLocator = 1 Then
                        txtPrice.Text = "0.0"
                    ElseIf mobjOrderEntry.ContractInfo.DecimalLocator = 2 Then
                        txtPrice.Text = "0.00"
                    ElseIf mobjOrderEntry.ContractInfo.DecimalLocator = 3 Then
                        txtPrice.Text = "0.000"
                    ElseIf mobjOrderEntry.ContractInfo.DecimalLocator = 4 Then
                        txtPrice.Text = "0.0000"
                    End If
                End If
            End If

        ElseIf (cboBookType.Text.Trim.ToUpper() = ORDER_TYPE_PF_KILL.ToUpper()) Then
            ' PF_KILL and STOPLOSS_CONV both clear and lock the trigger. STOPLOSS_NONCONV unlocks
            ' it and names it a trigger price.
            txtTriggerPrice.Enabled = False
            txtTriggerPrice.Text = ""
        ElseIf (cboBookType.Text.Trim.ToUpper() = ORDER_TYPE_STOPLOSS_CONV.ToUpper()) Then
            txtTriggerPrice.Enabled = False
            txtTriggerPrice.Text = ""
        ElseIf (cboBookType.Text.Trim.ToUpper() = ORDER_TYPE_STOPLOSS_NONCONV.ToUpper()) Then
            txtTriggerPrice.Enabled = True
            lblTriggerPrice.Text = "Trg Prc"
        ElseIf (cboBookType.Text.Trim.ToUpper() = ORDER_TYPE_RL.ToUpper()) Then
            txtTriggerPrice.Enabled = False
            txtTriggerPrice.Text = ""
            ' RL makes IOC available in the validity list, and SL takes it away except in the
            ' currency market. Switching between the two adds and removes the item, and the
            ' Contains checks stop it being added twice.
            If cboGoodTillCancel.Items.Contains(PARAMORDERIOC) = False Then
                cboGoodTillCancel.Items.Add(PARAMORDERIOC)
            End If
        ElseIf (cboBookType.Text.Trim.ToUpper() = ORDER_TYPE_SL.ToUpper()) Then
            txtTriggerPrice.Enabled = True
            lblTriggerPrice.Text = "Trg Prc"
            If cboGoodTillCancel.Items.Contains(PARAMORDERIOC) = True Then
                If (mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) <> SELRANEX_CURRENCY_VALUE) Then
                    cboGoodTillCancel.Items.Remove(PARAMORDERIOC)
                End If
            End If
        ElseIf cboBookType.Text.Trim.ToUpper() = ORDER_TYPE_OCO.ToUpper() Then
            txtTriggerPrice.Enabled = True
            lblTriggerPrice.Text = "Stp Prc"
        Else
            ' An unrecognised order type unlocks the trigger but leaves the label as it was.
            txtTriggerPrice.Enabled = True
        End If

' This is reached by falling through and also by the GoTo from the ZALVITRO and USE limit branch.
SETVISIBILITY:
        ' Uses the non-short-circuit Or, so both market lookups always run. The exchange comes
        ' from mobjOrderEntry.Exchange, not the combo.
        If (mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) = SELRANEX_CURRENCY_VALUE Or _
           mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) = SELRANEX_DERIVATIVE_VALUE) AndAlso _
           mobjBusinessLogic.EMS.GetExchangeId(mobjOrderEntry.Exchange) = EX_ZALVITRO_VALUE Then
            ' For ZALVITRO currency and derivatives, a "Prot %" label hides the whole trigger field
            ' rather than showing a protection box.
            If lblTriggerPrice.Text.ToString.Contains("Prot %") Then
                ' The label text may have been set in this handler or earlier by the exchange
                ' handler, and either source hides the field.
                lblTriggerPrice.Visible = False
                txtTriggerPrice.Visible = False
                pnlTriggerPrice.Visible = False
            Else
                lblTriggerPrice.Visible = True
                txtTriggerPrice.Visible = True
                pnlTriggerPrice.Visible = True
            End If
        Else
            ' Uses mobjOrderEntry.Exchange rather than the combo text. The first test already
            ' covers every non-ZALVITRO exchange, and the last one adds ZALVITRO commodities. In any other
            ' case, visibility stays as it was.
            If (mobjBusinessLogic.EMS.GetExchangeId(mobjOrderEntry.Exchange) <> EX_ZALVITRO_VALUE) OrElse _
            ((mobjBusinessLogic.EMS.GetExchangeId(mobjOrderEntry.Exchange) = EX_NSE_VALUE) AndAlso (mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) = SELRANEX_COMMODITIES_VALUE)) OrElse _
            ((mobjBusinessLogic.EMS.GetExchangeId(mobjOrderEntry.Exchange) = EX_ZALVITRO_VALUE) AndAlso (mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) = SELRANEX_COMMODITIES_VALUE)) Then
                lblTriggerPrice.Visible = True
                txtTriggerPrice.Visible = True
                pnlTriggerPrice.Visible = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Nothing changes when mobjOrderEntry.Mode is 2.
    ''' </summary>
    Private Sub cboClientType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboClientType.SelectedIndexChanged

        If mobjOrderEntry.Mode <> 2 Then

            If cboClientType.Text.Trim.ToUpper() = OWN.ToUpper Then
                ' An own-account order is tied to the broker's ID and cannot be edited.
                ctlBackOfficeId.SetTxtBackOfficeId = modMDI.BROKER_ID
                pnlBackOfficeId.Enabled = False
            Else
                ' Only the broker ID placed by the OWN branch is cleared, so an ID already typed
                ' for a client survives a change of client type.
                If ctlBackOfficeId.SubUserBackOfficeId = modMDI.BROKER_ID Then
                    ctlBackOfficeId.SetTxtBackOfficeId = ""
                End If
                pnlBackOfficeId.Enabled = True
                ctlBackOfficeId.ResetControlDisplay = True
            End If

            If gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_USE_VALUE Then
                ' On USE, institution and others client types start with an empty ID and restrict
                ' the lookup to institutional clients. Other types lift the restriction.
                If cboClientType.Text.Trim.ToUpper() = INSTITUTION.Trim.ToUpper() OrElse cboClientType.Text.Trim.ToUpper() = OTHERS.Trim.ToUpper() Then
                    ctlBackOfficeId.SetTxtBackOfficeId = ""
                    ctlBackOfficeId.SearchInstitutionalClientsOnly = True
                Else
                    ctlBackOfficeId.SearchInstitutionalClientsOnly = False
                End If
            End If

            ' NRI forces delivery on and locks it. For administrators, employees and users with
            ' sub-users the checkbox state is otherwise left as it was.
            If cboClientType.Text.Trim.ToUpper() = NRI.ToUpper() Then
                chkdelivery.Checked = True
                chkdelivery.Enabled = False
            Else
                If mobjBusinessLogic.LoginDetails.UserType <> Constants.UserBean.USER_TYPE_ADMINISTRATOR AndAlso mobjBusinessLogic.LoginDetails.UserType <> Constants.UserBean.USER_TYPE_EMPLOYEE AndAlso mobjBusinessLogic.LoginDetails.HasSubUsers = False Then
                    ' Other users get the checkbox enabled only when SpeculativeUser is true.
                    chkdelivery.Enabled = SpeculativeUser
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Converts a stored order-type code into its display text by exact match, with no trimming or
    ''' case folding. RL and SL have no case here, so those codes, like any unknown value, come back
    ''' unchanged.
    ''' </summary>
    Private Shared Function GetOrderType(ByVal pstrOrderType As String) As String

        Select Case pstrOrderType
            Case ORDER_TYPE_LIMIT_VALUE
                Return ORDER_TYPE_LIMIT
            Case ORDER_TYPE_PF_CONV_VALUE
                Return ORDER_TYPE_PF_CONV
            Case ORDER_TYPE_PF_KILL_VALUE
                Return ORDER_TYPE_PF_KILL
            Case ORDER_TYPE_STOPLOSS_CON_VALUE
                Return ORDER_TYPE_STOPLOSS_CONV
            Case ORDER_TYPE_STOPLOSS_NONCONV_VALUE
                Return ORDER_TYPE_STOPLOSS_NONCONV
            Case ORDER_TYPE_RollOver_VALUE
                Return ORDER_TYPE_RollOver
            Case ORDER_TYPE_OCO_VALUE
                Return ORDER_TYPE_OCO
            Case Else
                Return pstrOrderType
        End Select
    End Function
    ''' <summary>
    ''' Does the reverse of GetOrderType, comparing trimmed text without regard to case. RL and SL
    ''' map to the literals "1" and "3" rather than named constants. A null argument makes Trim
    ''' throw, and the Catch then returns that same null.
    ''' </summary>
    Private Shared Function GetOrderTypeId(ByVal pstrOrderType As String) As String
        Try
            Dim strOrderType As String
            Select Case pstrOrderType.Trim.ToUpper()
                Case ORDER_TYPE_LIMIT.ToUpper()
                    strOrderType = ORDER_TYPE_LIMIT_VALUE
                Case ORDER_TYPE_PF_CONV.ToUpper()
                    strOrderType = ORDER_TYPE_PF_CONV_VALUE
                Case ORDER_TYPE_PF_KILL.ToUpper()
                    strOrderType = ORDER_TYPE_PF_KILL_VALUE
                Case ORDER_TYPE_STOPLOSS_CONV.ToUpper()
                    strOrderType = ORDER_TYPE_STOPLOSS_CON_VALUE
                Case ORDER_TYPE_STOPLOSS_NONCONV.ToUpper()
                    strOrderType = ORDER_TYPE_STOPLOSS_NONCONV_VALUE
                Case ORDER_TYPE_RL.ToUpper()
                    strOrderType = "1"
                Case ORDER_TYPE_SL.ToUpper()
                    strOrderType = "3"
                Case ORDER_TYPE_RollOver.ToUpper()
                    strOrderType = ORDER_TYPE_RollOver_VALUE
                Case ORDER_TYPE_OCO.ToUpper()
                    strOrderType = ORDER_TYPE_OCO_VALUE
                Case Else
                    strOrderType = pstrOrderType
            End Select
            Return strOrderType
        Catch ex As Exception
            Return pstrOrderType
        End Try
    End Function

    ''' <summary>
    ''' Key handling for the whole control is delegated to ControlKeyDown.
    ''' </summary>
    Private Sub BuySellFuturesControl_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ControlKeyDown(sender, e)
    End Sub

    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged
        ' Panels, expiry dates, order types and validity options are refilled for the new exchange
        ' before the label default below is applied.
        VisibleInvisiblePanel(cboExchange.Text.Trim, mobjOrderEntry.Market)
        SetExpiryDates(cboExchange.Text.Trim, mobjOrderEntry.Market)
        FillBookType(cboExchange.Text.Trim)
        FillGoodTillCancel(cboExchange.Text.Trim, mobjOrderEntry.Market)

        Select Case gobjUtilityEMS.GetExchangeId(cboExchange.Text)
            ' NMCE, ZALVITRO and USE start with a protection-percentage label, and every other
            ' exchange starts with a trigger-price label.
            Case EX_NMCE_VALUE, EX_ZALVITRO_VALUE, gobjUtilityEMS.GetExchangeId(EX_USE)
                lblTriggerPrice.Text = "Prot %"
            Case Else
                lblTriggerPrice.Text = "Trg Prc"
        End Select

    End Sub
#End Region

    ''' <summary>
    ''' Picks the book type to show when the form opens. In Add mode and any mode other than Edit it
    ''' stays empty. Whatever is chosen, or an empty string after an exception, is written to the
    ''' combo in Finally.
    ''' </summary>
    Private Sub SetOrderType()
        Dim strOrderType As String = String.Empty
        Try
            If mobjOrderEntry.Mode = MODES.Add Then
                strOrderType = ""
            ElseIf mobjOrderEntry.Mode = MODES.Edit Then
                'Exch-NSE
                If gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_NSE_VALUE Or gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_NCDEX_VALUE Or gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_MCX_VALUE Then
                    ' On NSE, NCDEX and MCX the type comes from the trigger alone. A blank or
                    ' "0.00" trigger gives RL, and "101.5" gives SL. A trigger that is not numeric
                    ' throws, and the Catch leaves the combo empty.
                    If mobjOrderEntry.TriggerPrice.Trim = "" OrElse CDbl(mobjOrderEntry.TriggerPrice.Trim) = 0 Then
                        strOrderType = ORDER_TYPE_RL
                    Else
                        strOrderType = ORDER_TYPE_SL
                    End If
                ElseIf gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_NMCE_VALUE OrElse gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_ZALVITRO_VALUE OrElse gobjUtilityEMS.GetExchangeId(cboExchange.Text) = gobjUtilityEMS.GetExchangeId(EX_USE) Then
                    ' Starts from the stored code's display text. Each following test can rewrite
                    ' it, so the order of these steps matters.
                    strOrderType = GetOrderType(mobjOrderEntry.OrderType)
                    If mobjOrderEntry.MarketID <> SELRANEX_VELROREN_VALUE AndAlso mobjOrderEntry.OrderType = ORDER_TYPE_OCO_VALUE Then
                        strOrderType = ORDER_TYPE_OCO
                    End If
                    ' On ZALVITRO, an order stored as IOC is shown as SL.
                    If gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_ZALVITRO_VALUE AndAlso strOrderType = "IOC" Then
                        strOrderType = ORDER_TYPE_SL
                    End If
                    ' An SL result on any exchange other than ZALVITRO is shown as the
                    ' non-converting stop-loss type.
                    If strOrderType = ORDER_TYPE_SL AndAlso gobjUtilityEMS.GetExchangeId(cboExchange.Text) <> EX_ZALVITRO_VALUE Then
                        strOrderType = ORDER_TYPE_STOPLOSS_NONCONV
                    End If
                    If strOrderType = ORDER_TYPE_RL Then
                        strOrderType = ORDER_TYPE_LIMIT 'RL can not be selected from orderbook so corresponding BS screen would be in limit 
                    End If
                ElseIf gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_DGCX_VALUE Then
                    ' strOrderType is still empty at this point, so a blank or zero trigger gives
                    ' LIMIT, and a nonzero trigger gives SL.
                    If mobjOrderEntry.TriggerPrice.Trim = "" OrElse CDbl(mobjOrderEntry.TriggerPrice.Trim) = 0 Then
                        If strOrderType = "" Then
                            strOrderType = ORDER_TYPE_LIMIT
                        Else
                            strOrderType = ORDER_TYPE_RL
                        End If
                    Else
                        strOrderType = ORDER_TYPE_SL
                    End If
                End If
            End If
        Catch
            strOrderType = ""
        Finally
            cboBookType.Text = strOrderType
        End Try

    End Sub

End Class
End Namespace
