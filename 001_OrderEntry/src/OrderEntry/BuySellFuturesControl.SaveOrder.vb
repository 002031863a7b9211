' Saves a futures order from the buy/sell control and fills its book type, duration and client
' type lists. SaveOrder copies the control values into mobjOrderEntry, asks about banned-period
' contracts, and calls the order object's SaveOrder. When the order object returns certain error
' codes with warning text, SaveOrder asks the user and saves again with different flags. It then
' either locks the form for the confirm step, reopens it after a failed validation, or hides it
' and moves focus once the order is entered. The Fill routines rebuild their combo boxes from the
' exchange and market ids and read mobjOrderEntry's Market, Mode and ContractInfo, so those must
' be set before the routines run.
#Region "Namespace"
Imports CommonDialog.CommonDialog
Imports System.Collections.Generic

#End Region

Namespace OrderEntry
    Partial Public Class BuySellFuturesControl
        Inherits BuySellControlBase
        Implements IBuySellControl

#Region "Declarations"

#End Region

        'Saves the order
        Public Function SaveOrder() As Boolean

            ' lblnStatus holds the result of the most recent mobjOrderEntry.SaveOrder call, and
            ' that result is what this function returns.
            Dim lblnStatus As Boolean
            Dim lstrMessage As String
            Dim lintErrorCode As Integer
            ' lblnValue records that the price-protection prompt for code 10 was shown, whichever
            ' way the user answered, so the plain message box near the end is skipped.
            Dim lblnValue As Boolean

            ' lblnShowErrorMsg records that a MAX/MIN prompt for code 9 or 90 was shown. It
            ' suppresses the final message box, and in the code 90 branch it picks the first flag
            ' of the retry.
            Dim lblnShowErrorMsg As Boolean
            'This variable is used to store the Selected order type value from Control
            Dim strOrderEntryControl As String
            ' With an empty message and a zero code, the display and focus blocks at the end do
            ' nothing unless SaveOrder fills these in.
            lstrMessage = ""
            lintErrorCode = 0
            lblnValue = False
            lblnShowErrorMsg = False

            ' Once an order has reached OrderEntered, later calls such as repeated key presses
            ' return at once with the Boolean default, False, and save nothing.
            If mlbnOrderEntered = True Then
                Exit Function
            End If
            strOrderEntryControl = Me.CurrentKey

            ' Set mobjorderentry with values from control
            SetValuesFromControl()
            'Call the SaveOrder method of the OrderEntry object
            If mobjOrderEntry.ExchangeID = Constants.General.EX_ZALVITRO_VALUE OrElse mobjOrderEntry.ExchangeID = Constants.General.EX_NSE_VALUE Then
                ' The banned-period question is asked only for the derivative market and only when
                ' the state is not already SendForConfirmation, so the user is not asked again at
                ' the confirming save.
                If mobjOrderEntry.MarketID = Constants.General.SELRANEX_DERIVATIVE_VALUE AndAlso mobjOrderEntry.OrderEntryState <> DerivativesOrderEntry.ORDER_ENTRY_STATE.SendForConfirmation Then
                    If mobjOrderEntry.ExchangeID = Constants.General.EX_ZALVITRO_VALUE AndAlso mobjOrderEntry.ContractInfo IsNot Nothing Then
                        ' ContractInfo is cast to the exchange's own contract type to read the
                        ' banned flag. Answering No returns False before SaveOrder is ever called.
                        If CType(mobjOrderEntry.ContractInfo, Utilities.ZALVITROContract).IsInBannedPeroid Then
                            If MessageBox_Show(Me.ParentForm, "The Underlying Scrip is in Banned Period. Do you still want to continue?", gstrMyTitle, mstrTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.No Then Return False

                        End If
                    ElseIf mobjOrderEntry.ExchangeID = Constants.General.EX_NSE_VALUE AndAlso mobjOrderEntry.ContractInfo IsNot Nothing Then
                        If CType(mobjOrderEntry.ContractInfo, Utilities.NSEContract).IsInBannedPeroid Then
                            If MessageBox_Show(Me.ParentForm, "The Underlying Scrip is in Banned Period. Do you still want to continue?", gstrMyTitle, mstrTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.No Then Return False
                        End If
                    End If
                End If
            End If

            mobjOrderEntry.SetScriptInfoDetails()

            ' The first attempt passes False, False, True, False. Each retry below sets the first
            ' two flags as noted, and the code 10 retry also sets the third flag to False.
            lblnStatus = mobjOrderEntry.SaveOrder(lstrMessage, lintErrorCode, False, False, True, False)
            ' This sets the flag that the guard at the top checks, which closes this control to
            ' further saves.
            If mobjOrderEntry.OrderEntryState = DerivativesOrderEntry.ORDER_ENTRY_STATE.OrderEntered Then
                'After order is modified disable the pop-up screen by setting mlbnOrderEntered True
                ' doing this as last trade information is fetched from the server while saving the order before modification
                mlbnOrderEntered = True
            End If
            ' Code 9 with a volume entered and a message containing MAX or MIN is treated as a
            ' warning the user can override. UCase makes the test case-insensitive, so "exceeds
            ' max qty" matches. Yes saves again with True, True; either answer marks the message
            ' as already shown.
            If lintErrorCode = 9 AndAlso txtVolume.Text.Length > 0 Then
                If lstrMessage IsNot Nothing AndAlso lstrMessage.Length > 0 Then
                    If (UCase(lstrMessage).IndexOf("MAX") >= 0 OrElse UCase(lstrMessage).IndexOf("MIN") >= 0) Then
                        If MessageBox_Show(Me.ParentForm, lstrMessage & vbCrLf & " Do you want to proceed ?", gstrMyTitle, mstrTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then
                            lblnStatus = mobjOrderEntry.SaveOrder(lstrMessage, lintErrorCode, True, True, True, False)
                            lblnShowErrorMsg = True
                        Else
                            lblnShowErrorMsg = True
                        End If
                    End If
                End If
            End If

            ' Code 10 with a price entered and "PROT %" in the message gets the same Yes/No
            ' handling. The retry differs in passing False as the third flag. These blocks run in
            ' sequence on lintErrorCode and lstrMessage as they stand after the earlier blocks.
            If lintErrorCode = 10 AndAlso txtPrice.Text.Length > 0 Then
                If lstrMessage IsNot Nothing AndAlso lstrMessage.Length > 0 AndAlso UCase(lstrMessage).IndexOf("PROT %") >= 0 Then
                    If MessageBox_Show(Me.ParentForm, lstrMessage & vbCrLf & " Do you want to proceed ?", gstrMyTitle, mstrTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then
                        lblnStatus = mobjOrderEntry.SaveOrder(lstrMessage, lintErrorCode, True, True, False, False)
                        lblnValue = True
                    Else
                        lblnValue = True
                    End If
                End If
            End If
            'If one message is shown then other warning message will not be displayed
            If lintErrorCode = 90 AndAlso txtVolume.Text.Length > 0 AndAlso txtPrice.Text.Trim.Length > 0 Then
                If lstrMessage IsNot Nothing AndAlso lstrMessage.Length > 0 Then
                    If (UCase(lstrMessage).IndexOf("MAX") >= 0 OrElse UCase(lstrMessage).IndexOf("MIN") >= 0) Then
                        If MessageBox_Show(Me.ParentForm, lstrMessage & vbCrLf & " Do you want to proceed ?", gstrMyTitle, mstrTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then
                            If lblnShowErrorMsg Then
                                lblnStatus = mobjOrderEntry.SaveOrder(lstrMessage, lintErrorCode, True, True, True, False)
                            Else
                                lblnStatus = mobjOrderEntry.SaveOrder(lstrMessage, lintErrorCode, False, True, True, False)
                            End If
                            lblnShowErrorMsg = True
                        Else
                            lblnShowErrorMsg = True
                        End If

                    End If
                End If

            End If

            ''Retaining the Client
            If RETAIN_CLIENT Then
                ' Client retention applies only in modes 1 and 3. If Retain Client is checked, the
                ' current back-office sub-user is remembered. If it is unchecked, the remembered
                ' id is cleared, unless Pro Client is checked, in which case it is kept.
                If mobjOrderEntry.Mode = 1 OrElse mobjOrderEntry.Mode = 3 Then
                    If chkRetainClient.Checked = True Then
                        If BACKOFFICE_ID_OF_PREVIOUS_ORDER = "" OrElse BACKOFFICE_ID_OF_PREVIOUS_ORDER <> Me.ctlBackOfficeId.SubUserDetail Then
                            BACKOFFICE_ID_OF_PREVIOUS_ORDER = Me.ctlBackOfficeId.SubUserDetail
                        End If
                    Else
                        If chkProClient.Checked = False Then
                            BACKOFFICE_ID_OF_PREVIOUS_ORDER = ""
                        End If
                    End If
                End If
            End If
            ' The client type is remembered on every call, whether or not the save succeeded.
            CLIENT_TYPE_OF_PREVIOUS_ORDER = Me.cboClientType.Text
            ' Display Message
            If lblnStatus AndAlso mobjOrderEntry.OrderEntryState = DerivativesOrderEntry.ORDER_ENTRY_STATE.SendForConfirmation Then
                If mobjOrderEntry.UsedForBulkOrders = False Then
                    ' Mode 2 disables only the editable fields; the other modes also disable the
                    ' remaining controls.
                    If mobjOrderEntry.Mode = 2 Then
                        'Disable all the controls except Price, volume and trigger
                        EnableDisableEditableControls(False)
                    Else
                        'Disable all controls except Cancel button
                        EnableDisableEditableControls(False)
                        EnableDisableControls(False)
                    End If
                    If gblnShowOrderDetails Then ShowOrderDetails(mobjOrderEntry.Mode)
                    ' A custom confirm key takes precedence over the Ctrl hint. The hint is
                    ' appended to the grandparent's caption each time this path runs.
                    If gblnCustomOrderEntryKeys = True AndAlso gstrOrderKey2 <> "" Then
                        Me.Parent.Parent.Text = Me.Parent.Parent.Text & " - Press " & gstrOrderKey2 & " To Confirm"
                    ElseIf gblnControlOnOrderEntry = True Then
                        Me.Parent.Parent.Text = Me.Parent.Parent.Text & " - Press Ctrl To Confirm"
                    End If
                    lblConfirm.Visible = True
                    ' Focus goes to lblConfirm so the confirming key press is received there.
                    lblConfirm.Focus()
                End If
            ElseIf Not lblnStatus AndAlso mobjOrderEntry.OrderEntryState = DerivativesOrderEntry.ORDER_ENTRY_STATE.ValidationRequired Then
                'Saving the order failed
                If mobjOrderEntry.Mode = 2 Then
                    ' After a failed validation the controls are reopened so the user can correct
                    ' the input, using the same split by mode as when locking.
                    EnableDisableEditableControls(True)
                Else
                    EnableDisableControls(True)
                    ' With the RL book type selected, the trigger price stays disabled after
                    ' everything else is re-enabled.
                    If IsNothing(cboBookType.SelectedItem) = False Then
                        If cboBookType.SelectedItem.ToString = Constants.General.ORDER_TYPE_RL Then
                            txtTriggerPrice.Enabled = False
                        End If
                    End If
                End If
                lblConfirm.Visible = False
            End If
            ' The plain message box appears only if no Yes/No prompt was shown. Code 0 means the
            ' data failed validation and gets an exclamation icon; any other code gets an
            ' information icon.
            If lblnValue = False AndAlso lblnShowErrorMsg = False AndAlso
               lstrMessage IsNot Nothing AndAlso lstrMessage.Length > 0 Then
                ' lintErrorCode=0 indicates the order entry failed to validate the data
                If lintErrorCode = 0 Then
                    MessageBox_Show(Me.ParentForm, lstrMessage, gstrMyTitle, Me.Text, MessageBoxIcon.Exclamation)
                Else
                    MessageBox_Show(Me.ParentForm, lstrMessage, gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                End If
            End If

            'Code added to focus the control for user to revise the input
            If lintErrorCode > 0 AndAlso mobjControls IsNot Nothing AndAlso mobjControls.Length > 0 AndAlso lintErrorCode <> 90 Then
                If mobjControls(lintErrorCode) IsNot Nothing Then
                    CType(mobjControls(lintErrorCode), Control).Focus()
                End If
            End If
            ' For bulk orders, any state other than ValidationRequired hands the values back
            ' through ReturnOrderValues and hides the control, with no focus handling.
            If mobjOrderEntry.UsedForBulkOrders AndAlso mobjOrderEntry.OrderEntryState <> DerivativesOrderEntry.ORDER_ENTRY_STATE.ValidationRequired Then
                RaiseEvent ReturnOrderValues(mobjOrderEntry.GetValues)
                Me.Hide()
                Exit Function
            Else
                'This code added to handle case of FO market depth popup
                If mobjOrderEntry.OrderEntryState = DerivativesOrderEntry.ORDER_ENTRY_STATE.OrderEntered Then
                    ' After an order is entered, the controls are reset for the next use before
                    ' the control and its parent are hidden.
                    EnableDisableEditableControls(True)
                    EnableDisableControls(True)
                    If IsNothing(cboBookType.SelectedItem) = False Then
                        If cboBookType.SelectedItem.ToString = Constants.General.ORDER_TYPE_RL Then
                            txtTriggerPrice.Enabled = False
                        End If
                    End If
                    Me.Hide()
                    If gblnShowOrderDetails = True AndAlso mobjOrderDetails IsNot Nothing Then mobjOrderDetails.Close()
                    If Me.Parent IsNot Nothing Then Me.Parent.Visible = False

                    ' For MDI sticky form no need to set a focus again
                    If mobjOrderEntry.Mode <> 2 Then
                        If gfrmPopupWinColl IsNot Nothing Then
                            If gstrActivePopupWin = "frmListOrders" OrElse gstrActivePopupWin = "frmMarketByPrice" Then
                                Dim lfrmPopForm As Windows.Forms.Form
                                lfrmPopForm = CType(gfrmPopupWinColl(gstrActivePopupWin), GUI.cmpForm)
                                If Not lfrmPopForm Is Nothing AndAlso lfrmPopForm.Visible AndAlso
                                    lfrmPopForm.Handle <> IntPtr.Zero Then
                                    Putfocus(lfrmPopForm.Handle.ToInt64)
                                    ' This early return gives the same value as the final return,
                                    ' because nothing after the focus handling changes lblnStatus.
                                    Return lblnStatus
                                End If
                            End If
                        End If
                        If Not gfrmMDIMain.ActiveMdiChild Is Nothing AndAlso gfrmMDIMain.ActiveMdiChild.Visible AndAlso gfrmMDIMain.ActiveMdiChild.Handle <> IntPtr.Zero Then
                            Putfocus(gfrmMDIMain.ActiveMdiChild.Handle.ToInt64)
                        Else
                            Putfocus(gfrmMDIMain.Handle.ToInt64)
                        End If
                    Else
                        RaiseEvent SetFocusToOrderBook()
                    End If

                End If
            End If
            Return lblnStatus

        End Function

        ''' <summary>
        ''' Checks whether an arbitrage order may proceed, and uses the save state to decide whether
        ''' validation is still needed.
        ''' </summary>
        Public Function ValidateArbitrageOrder() As Boolean
            ' An order already saved and waiting for confirmation is accepted without running
            ' ValidateOrder again.
            If mobjOrderEntry.OrderEntryState = DerivativesOrderEntry.ORDER_ENTRY_STATE.SendForConfirmation Then
                'A new Order Entry Already Saved Pressing Escape
                Return True
            End If

            Return ValidateOrder()

        End Function

        ' Populates the 'Book Type' section of the form
        Private Sub FillBookType(ByVal pstrExchange As String)

            ' The list is cleared first so each call rebuilds it from scratch for the given
            ' exchange.
            cboBookType.Items.Clear()
            Dim lstrExchangeId As String = gobjUtilityEMS.GetExchangeId(pstrExchange)
            Select Case lstrExchangeId
                ' This case list includes a value computed at run time, GetExchangeId(EX_USE); VB
                ' Select Case allows non-constant expressions. For example, a ZALVITRO non-spread,
                ' non-currency, non-VELROREN contract being entered (not modified) ends with
                ' LIMIT, PF_KILL, PF_CONV, OCO, SL.
                Case Constants.General.EX_NMCE_VALUE, Constants.General.EX_ZALVITRO_VALUE, gobjUtilityEMS.GetExchangeId(Constants.General.EX_USE)
                    ' NMCE is assigned limit, SELL ON B/O and OCO SELL ON B/O , PERSISTENT AT FIRST KILL
                    ' This is temp, until oc logic is specifically handled. future ocs dont suit on the stopcodes 70019 / 70006
                    cboBookType.Items.Add(Constants.General.ORDER_TYPE_LIMIT)
                    cboBookType.Items.Add(Constants.General.ORDER_TYPE_PF_KILL)
                    ' PF_KILL is added and then removed, so ZALVITRO currency never offers it.
                    If lstrExchangeId = Constants.General.EX_ZALVITRO_VALUE AndAlso gobjUtilityEMS.GetMarketId(mobjOrderEntry.Market) = Constants.General.SELRANEX_CURRENCY_VALUE Then
                        cboBookType.Items.Remove(Constants.General.ORDER_TYPE_PF_KILL)
                    End If
                    cboBookType.Items.Add(Constants.General.ORDER_TYPE_PF_CONV)

                    ' ZALVITRO is assigned one sided stop loss, persistent at first trigger stopcode 70022 is yet to be supported, so it is not shown as an option

                    If lstrExchangeId = Constants.General.EX_ZALVITRO_VALUE Then
                        ' OCO is offered on every ZALVITRO market except VELROREN.
                        If (gobjUtilityEMS.GetMarketId(mobjOrderEntry.Market) = Constants.General.SELRANEX_VELROREN_VALUE) = False Then
                            cboBookType.Items.Add(Constants.General.ORDER_TYPE_OCO)
                        End If
                        ' A ZALVITRO spread contract loses PF_CONV and gets no SL. Only LIMIT, PF_KILL
                        ' (unless the market is currency) and possibly OCO remain.
                        If (mobjOrderEntry.ContractInfo IsNot Nothing) AndAlso mobjOrderEntry.ContractInfo.IsSpreadContract Then
                            'Spread orders are not supported on Pfauto
                            cboBookType.Items.Remove(Constants.General.ORDER_TYPE_PF_CONV)
                        Else
                            cboBookType.Items.Add(Constants.General.ORDER_TYPE_SL)
                        End If

                        ' Select VELROREN order rollover in existing order condition
                        If (mobjOrderEntry IsNot Nothing) AndAlso (mobjOrderEntry.Mode = 2) AndAlso (mobjOrderEntry.InstrumentName = Constants.General.INSTRUMENT_TYPE_VELROREN_FUTURE) Then
                            ' Rollover is offered only when modifying an existing order (Mode 2)
                            ' on a VELROREN future.
                            cboBookType.Items.Add(Constants.General.ORDER_TYPE_RollOver)
                        Else
                            cboBookType.Items.Remove(Constants.General.ORDER_TYPE_RollOver)
                        End If
                    Else
                        ' NMCE and USE end with LIMIT, PF_KILL, PF_CONV, STOPLOSS_NONCONV.
                        cboBookType.Items.Add(Constants.General.ORDER_TYPE_STOPLOSS_NONCONV)
                    End If
                ' DGCX gets a fixed set: LIMIT, PF_CONV, SL.
                Case Constants.General.EX_DGCX_VALUE
                    cboBookType.Items.Add(Constants.General.ORDER_TYPE_LIMIT)
                    cboBookType.Items.Add(Constants.General.ORDER_TYPE_PF_CONV)
                    cboBookType.Items.Add(Constants.General.ORDER_TYPE_SL)
                ' Any exchange not named above, including NSE, gets only RL and SL.
                Case Else
                    ' NCDEX is assigned required limit
                    ' MCX has  'required limit', 'Immediate or Cancel Limit' order type 

                    cboBookType.Items.Add(Constants.General.ORDER_TYPE_RL)
                    ' One sided stoploss is assigned to MCX and NCDEX with required limit option
                    cboBookType.Items.Add(Constants.General.ORDER_TYPE_SL)

            End Select

        End Sub

        ' Populates the 'Good Till *' section of the form
        Private Sub FillGoodTillCancel(ByVal pstrExchange As String, ByVal pstrMarket As String)
            cboGoodTillCancel.Items.Clear()
            Dim lstrExchangeId As String = gobjUtilityEMS.GetExchangeId(pstrExchange)
            Dim lstrMarketId As String = gobjUtilityEMS.GetMarketId(pstrMarket)
            ' The list is built in layers. This Select adds durations for specific exchanges, the
            ' next Select appends more, the currency blocks append further entries, and NSE then
            ' replaces the whole list. For example, DGCX ends with GOOD_TILL_CANCEL,
            ' GOOD_FOR_A_DAY, EOSESS, IOC, CANCEL_ON_LOGOUT, GOOD_TILL_DATE.
            Select Case lstrExchangeId
                'All the listed durations are shown for MCX and DGCX irrespective of markets equity and commodities
                Case Constants.General.EX_MCX_VALUE, Constants.General.EX_DGCX_VALUE
                    cboGoodTillCancel.Items.Add(Constants.General.GOOD_TILL_CANCEL)
                    cboGoodTillCancel.Items.Add(Constants.General.GOOD_FOR_A_DAY)
                    cboGoodTillCancel.Items.Add(Constants.General.EOSESS)
                    cboGoodTillCancel.Items.Add(Constants.OrderConstants.PARAMORDERIOC)
                    If lstrExchangeId = Constants.General.EX_DGCX_VALUE Then
                        cboGoodTillCancel.Items.Add(Constants.General.CANCEL_ON_LOGOUT)
                    End If
                Case Constants.General.EX_NCDEX_VALUE
                    cboGoodTillCancel.Items.Add(Constants.General.GOOD_FOR_DAY)
                    cboGoodTillCancel.Items.Add(Constants.General.GOOD_TILL_CANCEL)
                    cboGoodTillCancel.Items.Add(Constants.OrderConstants.PARAMORDERIOC)
            End Select

            Select Case lstrExchangeId
                ' NMCE, ZALVITRO and USE get GOOD_FOR_A_DAY. IOC is added only for USE, or for
                ' ZALVITRO on the currency market.
                Case Constants.General.EX_NMCE_VALUE, Constants.General.EX_ZALVITRO_VALUE, gobjUtilityEMS.GetExchangeId(Constants.General.EX_USE)
                    cboGoodTillCancel.Items.Add(Constants.General.GOOD_FOR_A_DAY)
                    If lstrExchangeId = gobjUtilityEMS.GetExchangeId(Constants.General.EX_USE) OrElse (lstrExchangeId = gobjUtilityEMS.GetExchangeId(Constants.General.EX_ZALVITRO) AndAlso gobjUtilityEMS.GetMarketId(mobjOrderEntry.Market) = Constants.General.SELRANEX_CURRENCY_VALUE) Then
                        cboGoodTillCancel.Items.Add(Constants.OrderConstants.PARAMORDERIOC)
                    End If

                ' Every other exchange, including MCX, DGCX and NCDEX from the first Select, also
                ' gets GOOD_TILL_DATE.
                Case Else
                    cboGoodTillCancel.Items.Add(Constants.General.GOOD_TILL_DATE)

            End Select

            ' NCDEX, MCX, DGCX, ZALVITRO and USE are excluded here, so other exchanges on the currency market
            ' get GOOD_TILL_CANCEL added at this point.
            If lstrExchangeId <> Constants.General.EX_NCDEX_VALUE AndAlso
               lstrExchangeId <> Constants.General.EX_MCX_VALUE AndAlso
               lstrExchangeId <> Constants.General.EX_DGCX_VALUE AndAlso
               lstrExchangeId <> Constants.General.EX_ZALVITRO_VALUE AndAlso
               lstrExchangeId <> gobjUtilityEMS.GetExchangeId(Constants.General.EX_USE) AndAlso
               lstrMarketId = Constants.General.SELRANEX_CURRENCY_VALUE Then
                cboGoodTillCancel.Items.Add(Constants.General.GOOD_TILL_CANCEL)
            End If

            ' On the currency market, GOOD_TILL_DAYS is added for every exchange except ZALVITRO
            ' and USE. For example, NCDEX currency ends with GOOD_FOR_DAY, GOOD_TILL_CANCEL, IOC,
            ' GOOD_TILL_DATE, GOOD_TILL_DAYS.
            If lstrExchangeId <> Constants.General.EX_ZALVITRO_VALUE AndAlso
               lstrExchangeId <> gobjUtilityEMS.GetExchangeId(Constants.General.EX_USE) AndAlso
               lstrMarketId = Constants.General.SELRANEX_CURRENCY_VALUE Then
                ''The good till days feature as discussed
                cboGoodTillCancel.Items.Add(Constants.General.GOOD_TILL_DAYS)
            End If

            ' NSE discards everything added above. Its currency, commodities and derivative
            ' markets each get just GOOD_FOR_DAY and IOC.
            If lstrExchangeId = Constants.General.EX_NSE_VALUE Then
                cboGoodTillCancel.Items.Clear()
                If lstrMarketId = Constants.General.SELRANEX_CURRENCY_VALUE Then
                    cboGoodTillCancel.Items.Add(Constants.General.GOOD_FOR_DAY)
                    cboGoodTillCancel.Items.Add(Constants.OrderConstants.PARAMORDERIOC)
                ElseIf lstrMarketId = Constants.General.SELRANEX_COMMODITIES_VALUE Then
                    cboGoodTillCancel.Items.Add(Constants.General.GOOD_FOR_DAY)
                    cboGoodTillCancel.Items.Add(Constants.OrderConstants.PARAMORDERIOC)
                ElseIf lstrMarketId = Constants.General.SELRANEX_DERIVATIVE_VALUE Then
                    cboGoodTillCancel.Items.Add(Constants.General.GOOD_FOR_DAY)
                    cboGoodTillCancel.Items.Add(Constants.OrderConstants.PARAMORDERIOC)
                End If
            End If

            ' The first entry becomes the default, so the order of the Add calls decides it:
            ' GOOD_TILL_CANCEL for MCX, GOOD_FOR_DAY for NCDEX and NSE, GOOD_FOR_A_DAY for
            ' ZALVITRO.
            cboGoodTillCancel.SelectedIndex = 0
        End Sub
        ''' <summary>
        ''' Rebuilds the client type list from PRO_CLIENT_INDICATOR and mblnInstitutionalClient.
        ''' INSTITUTION appears only for institutional clients. For example, a non-pro,
        ''' non-institutional user on a non-ZALVITRO exchange gets "", CLIENT, SPLCLI with CLIENT
        ''' preset.
        ''' </summary>
        Private Sub FillClientTypes()

            ' Blanking Client types out
            If PRO_CLIENT_INDICATOR = True AndAlso mblnInstitutionalClient = True Then
                ' The pro-and-institutional branch is the only one that presets no text, which
                ' leaves selection to the fallback at the end.
                cboClientType.Items.Clear()
                ' ZALVITRO never gets the blank client type. Every other exchange lists it first.
                If mobjOrderEntry.Exchange <> Constants.General.EX_ZALVITRO Then
                    cboClientType.Items.Add("")
                End If
                cboClientType.Items.Add(Constants.General.INSTITUTION)
                cboClientType.Items.Add(Constants.General.CLIENT)
                cboClientType.Items.Add(Constants.General.SPLCLI)
            ElseIf PRO_CLIENT_INDICATOR = True AndAlso mblnInstitutionalClient = False Then
                cboClientType.Items.Clear()
                If mobjOrderEntry.Exchange <> Constants.General.EX_ZALVITRO Then
                    cboClientType.Items.Add("")
                End If
                cboClientType.Items.Add(Constants.General.CLIENT)
                cboClientType.Items.Add(Constants.General.SPLCLI)
                cboClientType.Text = Constants.General.CLIENT
            ElseIf PRO_CLIENT_INDICATOR = False AndAlso mblnInstitutionalClient = True Then
                cboClientType.Items.Clear()
                If mobjOrderEntry.Exchange <> Constants.General.EX_ZALVITRO Then
                    cboClientType.Items.Add("")
                End If
                cboClientType.Items.Add(Constants.General.INSTITUTION)
                cboClientType.Items.Add(Constants.General.CLIENT)
                cboClientType.Items.Add(Constants.General.SPLCLI)
                cboClientType.Text = Constants.General.CLIENT
            ElseIf PRO_CLIENT_INDICATOR = False AndAlso mblnInstitutionalClient = False Then
                cboClientType.Items.Clear()
                If mobjOrderEntry.Exchange <> Constants.General.EX_ZALVITRO Then
                    cboClientType.Items.Add("")
                End If
                cboClientType.Items.Add(Constants.General.CLIENT)
                cboClientType.Items.Add(Constants.General.SPLCLI)
                cboClientType.Text = Constants.General.CLIENT
            End If
            ' In DMA mode CLIENT is taken out of the list and INSTITUTION is selected instead.
            If LoginBackOfficeIdControl.BackOffice.IS_DMA Then
                cboClientType.Items.Remove(Constants.General.CLIENT)
                cboClientType.SelectedItem = Constants.General.INSTITUTION
            Else
                ' Where no item is selected, such as after the pro-and-institutional branch,
                ' CLIENT is set as the text as long as the list has any items.
                If cboClientType.SelectedIndex = -1 Then
                    If cboClientType.Items.Count > 0 Then
                        cboClientType.Text = Constants.General.CLIENT
                    End If
                End If
            End If
        End Sub
#Region "Variable Declarations"
        'Variable to store the Order key displayed in the BuySell window
#End Region

    End Class
End Namespace
