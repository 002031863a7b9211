' Handles keys on the fast order form, fills the book type and client type lists for the current
' exchange, and turns a cash (equity) order into two parallel string arrays, one of parameter
' names and one of values. The state they share is the form's exchange id, market id, Mode and the
' cash order object. ValidateOrderCash first copies the controls into that object through
' SetValuesFromControlCash, and GetValuesCash later reads the object. GetNamesCash and
' GetValuesCash must agree slot for slot, so a change to an index in one needs the same change in
' the other.
#Region "Imports"


Imports System.Text.RegularExpressions
Imports Infrastructure
Imports Utilities
Imports Constants
Imports Constants.General
Imports Constants.OrderConstants
#End Region

Partial Public Class frmFasmineLixtryPanel
    Inherits System.Windows.Forms.Form


#Region "Events"

    ''' <summary>
    ''' Runs only for keys not yet handled. Return saves the order, through the cash path when
    ''' IsEquityOrder is set and the contract path otherwise. Delete and Escape are both swallowed,
    ''' but only Escape closes the form. Ctrl+Tab moves focus to the MDI parent order form without
    ''' marking the key handled. Any other key goes to the MDI main key handler.
    ''' </summary>
    Private Sub ControlKeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If Not e.Handled Then
            If e.KeyCode = Keys.Return Then
                Logger.WriteLog("FastOrder entry SaveOrder Called from ControlKeyDown." & Now.ToString & ":" & Now.Millisecond.ToString)
                If IsEquityOrder = True Then
                    SaveOrderCash()
                Else
                    SaveOrderContract()
                End If
                e.Handled = True
            ElseIf e.KeyCode = Keys.Delete OrElse e.KeyCode = Keys.Escape Then
                If e.KeyCode = Keys.Escape Then
                    Close()
                End If
                e.Handled = True
            ElseIf e.Control AndAlso e.KeyCode = Keys.Tab Then
                gfrmMDIMain.setFocusToOrdFormParent()
            Else
                gfrmMDIMain.frmMDI_KeyDown(sender, e)
            End If
        End If
    End Sub

#End Region

#Region "FillBookType"

    Private Sub FillBookTypeCash()
        ' Clearing first lets the list be rebuilt when the exchange changes without duplicate
        ' entries.
        cboBookType.Items.Clear()

        cboBookType.Items.Add(ORDER_TYPE_RL)
        cboBookType.Items.Add(ORDER_TYPE_SL)
        cboBookType.Items.Add(ORDER_TYPE_PF_KILL)

        ' OCO is offered only for ZALVITRO. The first entry, RL, is selected by default.
        If mintExchangeId = EX_ZALVITRO_VALUE Then cboBookType.Items.Add(ORDER_TYPE_OCO)

        cboBookType.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' The lists it builds, by exchange: NMCE or USE gives LIMIT, PF kill, PF conv,
    ''' STOPLOSS_NONCONV. ZALVITRO with a non-spread contract gives LIMIT, PF kill, PF conv, OCO,
    ''' SL, and with a spread contract gives LIMIT, PF kill, OCO. DGCX gives LIMIT, SL, PF conv, and
    ''' any other exchange gives RL, SL. No item is selected here.
    ''' </summary>
    Private Sub FillBookTypeContract()
        cboBookType.Items.Clear()

        ' NMCE, ZALVITRO and USE share limit, PF kill and PF conv, and the later branches add to this
        ' base list.
        If mintExchangeId = EX_NMCE_VALUE OrElse
           mintExchangeId = EX_ZALVITRO_VALUE OrElse
           mintExchangeId = EX_USE_VALUE Then
            cboBookType.Items.Add(ORDER_TYPE_LIMIT)
            cboBookType.Items.Add(ORDER_TYPE_PF_KILL)
            cboBookType.Items.Add(ORDER_TYPE_PF_CONV)

            If mintExchangeId = EX_ZALVITRO_VALUE Then
                cboBookType.Items.Add(ORDER_TYPE_OCO)

                ' On ZALVITRO, SL is added when the contract is unknown or not a spread. A spread
                ' contract instead loses PF conv.
                If mobjDerOrderInfo.ContractInfo Is Nothing OrElse mobjDerOrderInfo.ContractInfo.IsSpreadContract = False Then
                    cboBookType.Items.Add(ORDER_TYPE_SL)
                Else
                    cboBookType.Items.Remove(ORDER_TYPE_PF_CONV)
                End If
            Else
                cboBookType.Items.Add(ORDER_TYPE_STOPLOSS_NONCONV)
            End If
        Else
            If mintExchangeId = EX_DGCX_VALUE Then
                cboBookType.Items.Add(ORDER_TYPE_LIMIT)
                cboBookType.Items.Add(ORDER_TYPE_SL)
                cboBookType.Items.Add(ORDER_TYPE_PF_CONV)
            Else
                cboBookType.Items.Add(ORDER_TYPE_RL)
                cboBookType.Items.Add(ORDER_TYPE_SL)
            End If
        End If
    End Sub

#End Region

#Region "ClientTypeDisplay"
    ''' <summary>
    ''' The four branches cover every mix of PRO_CLIENT_INDICATOR and mblnInstitutionalClient.
    ''' INSTITUTION is listed only for institutional clients. CLIENT is chosen by setting Text in
    ''' every branch except the first, where the fallback at the end does it.
    ''' </summary>
    Private Sub FillClientTypes()
        If PRO_CLIENT_INDICATOR AndAlso mblnInstitutionalClient Then

            cboClientType.Items.Clear()
            ' The blank client type is never offered on ZALVITRO.
            If mintExchangeId <> EX_ZALVITRO_VALUE Then
                cboClientType.Items.Add("")
            End If
            cboClientType.Items.Add(INSTITUTION)
            cboClientType.Items.Add(CLIENT)
            cboClientType.Items.Add(SPLCLI)
        ElseIf PRO_CLIENT_INDICATOR AndAlso Not mblnInstitutionalClient Then

            cboClientType.Items.Clear()
            If mintExchangeId <> EX_ZALVITRO_VALUE Then
                cboClientType.Items.Add("")
            End If
            cboClientType.Items.Add(CLIENT)
            cboClientType.Items.Add(SPLCLI)
            cboClientType.Text = CLIENT
        ElseIf PRO_CLIENT_INDICATOR = False AndAlso mblnInstitutionalClient Then
            cboClientType.Items.Clear()
            If mintExchangeId <> EX_ZALVITRO_VALUE Then
                cboClientType.Items.Add("")
            End If
            cboClientType.Items.Add(INSTITUTION)
            cboClientType.Items.Add(CLIENT)
            cboClientType.Items.Add(SPLCLI)
            cboClientType.Text = CLIENT
        ElseIf PRO_CLIENT_INDICATOR = False AndAlso mblnInstitutionalClient = False Then
            cboClientType.Items.Clear()
            If mintExchangeId <> EX_ZALVITRO_VALUE Then
                cboClientType.Items.Add("")
            End If
            cboClientType.Items.Add(CLIENT)
            cboClientType.Items.Add(SPLCLI)
            cboClientType.Text = CLIENT
        End If
        ' Catches any case where no item ended up selected, such as the first branch, and falls
        ' back to CLIENT.
        If cboClientType.SelectedIndex = -1 AndAlso cboClientType.Items.Count > 0 Then
            cboClientType.Text = CLIENT 'Default value
        End If
    End Sub

#End Region

#Region "GetNames"

    ''' <summary>
    ''' The array has NO_OF_PARAMETERS + 7 slots, because the VB bound is inclusive. Slots not
    ''' assigned here stay Nothing. The slot numbers must line up with GetValuesCash, because each
    ''' name is paired with the value at the same index.
    ''' </summary>
    Public Function GetNamesCash() As String()
        Dim strParaNames(NO_OF_PARAMETERS + 6) As String

        strParaNames(0) = OrderBean.f_Token
        strParaNames(1) = OrderBean.f_NseToken
        strParaNames(2) = OrderBean.f_ZalvitroToken
        strParaNames(3) = OrderBean.f_Destination
        strParaNames(4) = OrderBean.f_Market
        strParaNames(5) = OrderBean.f_Symbol
        strParaNames(6) = OrderBean.f_Series
        strParaNames(7) = OrderBean.f_Volume
        strParaNames(8) = OrderBean.f_Price
        strParaNames(9) = OrderBean.f_TriggerPrice
        strParaNames(10) = OrderBean.f_DisclosedVolume
        strParaNames(11) = UserBean.f_BackOfficeId
        strParaNames(12) = OrderBean.f_Field3
        strParaNames(13) = OrderBean.f_BuySellIndicator
        strParaNames(14) = OrderBean.f_AlphaChar
        strParaNames(15) = OrderBean.f_ActualApproverId
        strParaNames(16) = OrderBean.f_VolumeRemaining
        strParaNames(17) = OrderBean.f_DisclosedVolumeRemaining
        strParaNames(18) = OrderBean.f_AdminUsId
        strParaNames(21) = OrderBean.f_Status
        strParaNames(22) = OrderBean.f_ProClientIndicator
        strParaNames(23) = OrderBean.f_ParticipantType
        strParaNames(24) = OrderBean.f_IntuitionalClient
        strParaNames(25) = OrderBean.f_GoodTillDate
        strParaNames(31) = OrderBean.f_BookType
        ' Block deal sits at the slot numbered by NO_OF_PARAMETERS and not at a fixed number.
        ' GetValuesCash writes its Y/N value to the same computed slot.
        strParaNames(NO_OF_PARAMETERS) = OrderBean.f_BlockDeal
        strParaNames(36) = OrderBean.f_Reason
        ' In Edit mode the order's own identity fields (transaction code, id, number, row state,
        ' source, user id and login) are named. In Add mode those slots become empty strings. The
        ' IOC name is always sent on Add, but on Edit only for NSE.
        If Mode = OrderEntry.BuySellCashControl.MODES.Edit Then
            If mintExchangeId = EX_NSE_VALUE Then
                strParaNames(26) = PARAMORDERIOC
            Else
                strParaNames(26) = ""
            End If
            strParaNames(27) = OrderBean.f_TransactionCode
            strParaNames(28) = OrderBean.f_Id
            strParaNames(29) = OrderBean.f_OrderNumber
            strParaNames(32) = OrderBean.f_RowState
            strParaNames(30) = OrderBean.f_Source
            strParaNames(19) = UserBean.f_Id
            strParaNames(20) = UserBean.f_LoginId
        Else
            strParaNames(26) = PARAMORDERIOC

            strParaNames(27) = ""
            strParaNames(28) = ""
            strParaNames(29) = ""
            strParaNames(32) = ""
            strParaNames(30) = ""
            strParaNames(19) = ""
            strParaNames(20) = ""

        End If

        strParaNames(33) = OrderBean.f_Segment
        strParaNames(34) = OrderBean.f_Group
        strParaNames(37) = OrderBean.f_ApproverRemarks

        strParaNames(38) = OrderBean.f_SolicitorPeriod

        Return strParaNames
    End Function

#End Region

#Region "GetValues"

    ''' <summary>
    ''' Reads only the cash order object, which SetValuesFromControlCash has already filled. It
    ''' fills the same slot numbers GetNamesCash names.
    ''' </summary>
    Public Function GetValuesCash() As String()
        Dim strParaValues(NO_OF_PARAMETERS + 6) As String

        strParaValues(0) = mobjCashOrderInfo.SecurityInfo.Id

        If mintExchangeId = EX_ZALVITRO_VALUE Then
            ' The token goes in the slot for its own exchange, which is slot 2 for ZALVITRO and slot 1
            ' for all others. The other slot gets "-1".
            strParaValues(1) = "-1"
            strParaValues(2) = mobjCashOrderInfo.SecurityInfo.Token
        Else
            strParaValues(1) = mobjCashOrderInfo.SecurityInfo.Token
            strParaValues(2) = "-1"
        End If

        strParaValues(3) = mintExchangeId
        strParaValues(4) = mintMarketId

        ' Both sides are upper-cased, so the match ignores case. If the indicator is neither buy
        ' nor sell, slot 13 stays Nothing.
        If mstrBuySellIndicator.ToUpper = BUY.ToUpper Then
            strParaValues(13) = BUY_VALUE
        ElseIf mstrBuySellIndicator.ToUpper = SELL.ToUpper Then
            strParaValues(13) = SELL_VALUE
        End If

        strParaValues(5) = mobjCashOrderInfo.Symbol
        strParaValues(6) = mobjCashOrderInfo.Series

        strParaValues(7) = mobjCashOrderInfo.Volume
        strParaValues(16) = mobjCashOrderInfo.VolumeRemaining
        strParaValues(10) = mobjCashOrderInfo.DisclosedVolume
        strParaValues(17) = mobjCashOrderInfo.DisclosedVolumeRemaining
        strParaValues(8) = mobjCashOrderInfo.Price
        strParaValues(9) = mobjCashOrderInfo.TriggerPrice
        strParaValues(11) = mobjCashOrderInfo.BackOfficeId

        If mobjCashOrderInfo.BlockDeal Then
            strParaValues(NO_OF_PARAMETERS) = YESNO_Y
        Else
            strParaValues(NO_OF_PARAMETERS) = YESNO_N
        End If

        ' Pro Client Indicator

        If mobjCashOrderInfo.ProClientIndicator OrElse
            (mintExchangeId = EX_ZALVITRO_VALUE AndAlso
            mobjCashOrderInfo.InstitutionalClient.ToUpper = OWN.ToUpper) Then

            ' This overwrites the back office id written to slot 11 above, so that assignment must
            ' stay before this block. Pro client orders, and ZALVITRO orders whose institutional
            ' client is OWN, go as "BROKER" with participant type "2". All others get "1".
            strParaValues(11) = "BROKER"
            strParaValues(22) = "2"
        Else
            strParaValues(22) = "1"
        End If

        strParaValues(24) = mobjCashOrderInfo.InstitutionalClient

        strParaValues(23) = mobjCashOrderInfo.ParticipantCode

        If mobjCashOrderInfo.Delivery Then
            strParaValues(12) = YESNO_Y
        Else
            strParaValues(12) = YESNO_N
        End If

        strParaValues(14) = mobjCashOrderInfo.AlphaChar
        strParaValues(15) = mobjCashOrderInfo.ActualApproverId
        strParaValues(18) = mobjCashOrderInfo.AdminUsId

        If mobjCashOrderInfo.BatchOrder Then
            strParaValues(21) = "1"
        Else
            strParaValues(21) = ""
        End If

        ' NSE always sends retention 0. Other exchanges look up an id from the upper-cased
        ' retention status, which SetValuesFromControlCash sets to EOTODY_VALUE in Add mode.
        If mintExchangeId = EX_NSE_VALUE Then
            strParaValues(25) = 0
        Else
            strParaValues(25) = OrderEntry.CashOrderEntry.GetRetentionTypeId(mobjCashOrderInfo.OrderRetentionStatus.ToUpper())
        End If


        ' Edit sends a blank reason and an IOC flag only on NSE, and passes the stored identity
        ' fields through. Add fills IOC for every exchange and blanks the identity slots.
        If Mode = OrderEntry.BuySellCashControl.MODES.Edit Then
            strParaValues(36) = ""
            If mintExchangeId = EX_NSE_VALUE Then
                If mobjCashOrderInfo.ImmediateOrCancel Then
                    strParaValues(26) = "1"
                Else
                    strParaValues(26) = "0"
                End If
            Else
                strParaValues(26) = ""
            End If
            strParaValues(27) = mobjCashOrderInfo.TransactionCode
            strParaValues(28) = mobjCashOrderInfo.OrderId
            strParaValues(29) = mobjCashOrderInfo.OrderNumber
            strParaValues(30) = mobjCashOrderInfo.Source


            strParaValues(32) = mobjCashOrderInfo.RowState
            strParaValues(19) = mobjCashOrderInfo.UserId
            strParaValues(20) = mobjCashOrderInfo.LoginId
        Else
            ' The reason always ends with "^". For example, the empty reason set in Add mode is
            ' sent as "^".
            strParaValues(36) = mobjCashOrderInfo.Reason & "^"
            If mobjCashOrderInfo.ImmediateOrCancel Then
                strParaValues(26) = "1"
            Else
                strParaValues(26) = "0"
            End If

            strParaValues(27) = ""
            strParaValues(28) = ""
            strParaValues(29) = ""
            strParaValues(30) = ""
            strParaValues(32) = ""
            strParaValues(19) = ""
            strParaValues(20) = ""

        End If

        strParaValues(31) = OrderEntry.CashOrderEntry.GetBookTypeId(mobjCashOrderInfo.BookType)

        strParaValues(33) = mobjCashOrderInfo.SegmentValue
        If mintExchangeId = EX_ZALVITRO_VALUE Then
            ' Any ZALVITRO security here must be a ZALVITROSecurity, because DirectCast throws otherwise.
            strParaValues(34) = DirectCast(mobjCashOrderInfo.SecurityInfo, ZALVITROSecurity).Group
        Else
            strParaValues(34) = ""
        End If
        strParaValues(37) = mobjCashOrderInfo.ExcelFlag
        ' Solicitor Period
        If mintExchangeId = EX_ZALVITRO_VALUE AndAlso
                mintMarketId = SELRANEX_EQUITY_VALUE Then

            ' Solicitor period is computed only for a ZALVITRO equity-market RL order with a blank
            ' or zero price. The price must be blank or numeric, because the Decimal conversion
            ' runs only after the blank check passes.
            If mobjCashOrderInfo.Price.Trim().Length = 0 OrElse
                            CType(mobjCashOrderInfo.Price, Decimal) = Decimal.Zero Then
                '  SOLICITATED FUNCTIONALITY
                If mobjCashOrderInfo.OrderType = ORDER_TYPE_RL_VALUE Then
                    If String.IsNullOrWhiteSpace(mobjCashOrderInfo.TriggerPrice) = False Then
                        ' The trigger price is scaled by 100000000. For example, a trigger of
                        ' "1.5" gives 150000000, stored in the string slot by implicit conversion.
                        strParaValues(38) = CType(mobjCashOrderInfo.TriggerPrice, Double) * 100000000
                    Else
                        ' With no trigger price, the fallback order is first the security's
                        ' default protection percentage, used when default settings are on and the
                        ' value is numeric and above zero. Next comes the global default when it
                        ' is above zero, and otherwise an empty value. For example, a security
                        ' default of 2 gives 200000000.
                        If mobjCashOrderInfo.SecurityInfo.IsDefaultOrdSettings AndAlso IsNumeric(mobjCashOrderInfo.SecurityInfo.defaultProtPer) AndAlso CType(mobjCashOrderInfo.SecurityInfo.defaultProtPer, Double) > 0 Then
                            strParaValues(38) = CType(mobjCashOrderInfo.SecurityInfo.defaultProtPer, Double) * 100000000
                        ElseIf glngDefaultProtectionPercentage > 0 Then
                            strParaValues(38) = glngDefaultProtectionPercentage * 100000000
                        Else
                            strParaValues(38) = ""
                        End If
                    End If
                Else
                    strParaValues(38) = ""
                End If
            Else
                strParaValues(38) = ""
            End If
        Else
            strParaValues(38) = ""
        End If


        ' Runs on every call, after the whole array is built and just before it is returned.
        SetRetainClient()

        Return strParaValues
    End Function

#End Region

#Region "SetValuesFromControl"

    ''' <summary>
    ''' Add and Arbitrage are handled alike, and the order's Mode is stored as Add for both. Edit
    ''' updates fewer fields and leaves retention, reason, remaining volumes and batch flags as they
    ''' were. Any other Mode changes nothing.
    ''' </summary>
    Private Sub SetValuesFromControlCash()
        If (Mode = OrderEntry.BuySellCashControl.MODES.Add OrElse Mode = OrderEntry.BuySellCashControl.MODES.Arbitrage) Then
            mobjCashOrderInfo.Mode = OrderEntry.BuySellCashControl.MODES.Add
            mobjCashOrderInfo.Volume = txtVolume.Text.Trim()
            mobjCashOrderInfo.DisclosedVolume = txtDisclosedVolume.Text.Trim()
            mobjCashOrderInfo.Price = txtPrice.Text.Trim()

            If (LDB.CurrentMarketByPrice.mobjLTPDataHash IsNot Nothing) Then
                ' The LTP table key uses "-" where the order key has "^". When the table is
                ' missing or has no entry, the order keeps its previous LTP.
                If (LDB.CurrentMarketByPrice.mobjLTPDataHash.ContainsKey(mobjCashOrderInfo.Key.Replace("^", "-"))) Then
                    mobjCashOrderInfo.LTP = CStr(LDB.CurrentMarketByPrice.mobjLTPDataHash(mobjCashOrderInfo.Key.Replace("^", "-")).LTP)
                End If
            End If

            mobjCashOrderInfo.TriggerPrice = txtTriggerPrice.Text.Trim()
            ' When the sub-user text equals the typed text, the sub-user's back office id is
            ' taken. Otherwise the typed text is used as the id. Edit mode always takes the
            ' sub-user's id.
            If ctlBackOfficeId.SubUserDetail = ctlBackOfficeId.MyTextData Then
                mobjCashOrderInfo.BackOfficeId = ctlBackOfficeId.SubUserBackOfficeId
            Else
                mobjCashOrderInfo.BackOfficeId = ctlBackOfficeId.MyTextData
            End If
            mobjCashOrderInfo.UserId = ctlBackOfficeId.SubSelectedUserID
            mobjCashOrderInfo.AdminUsId = gobjUtilityLoginDetails.UserId
            mobjCashOrderInfo.ProClientIndicator = chkProClient.Checked
            mobjCashOrderInfo.OrderRetentionStatus = EOTODY_VALUE
            mobjCashOrderInfo.InstitutionalClient = ""
            mobjCashOrderInfo.ParticipantCode = ""
            mobjCashOrderInfo.Delivery = chkDelivery.Checked

            mobjCashOrderInfo.VolumeRemaining = ""
            ' On a new order nothing has traded yet, so the disclosed remaining equals the
            ' disclosed volume, while volume remaining is sent empty.
            mobjCashOrderInfo.DisclosedVolumeRemaining = txtDisclosedVolume.Text.Trim()
            mobjCashOrderInfo.BatchOrder = False
            mobjCashOrderInfo.BlockDeal = False

            mobjCashOrderInfo.Reason = ""

            ' PF kill is sent as an RL order with immediate-or-cancel set, so both the order type
            ' and the book type get the RL id. Every other book type maps directly, with IOC
            ' cleared.
            If cboBookType.Text.Trim() = ORDER_TYPE_PF_KILL Then
                mobjCashOrderInfo.ImmediateOrCancel = True

                mobjCashOrderInfo.OrderType = GetOrderTypeIdContract(ORDER_TYPE_RL)
                mobjCashOrderInfo.BookType = GetOrderTypeIdContract(ORDER_TYPE_RL)
            Else
                mobjCashOrderInfo.ImmediateOrCancel = False

                mobjCashOrderInfo.OrderType = GetOrderTypeIdContract(cboBookType.Text.Trim())
                mobjCashOrderInfo.BookType = GetOrderTypeIdContract(cboBookType.Text.Trim())
            End If

        ElseIf Mode = OrderEntry.BuySellCashControl.MODES.Edit Then
            mobjCashOrderInfo.Volume = txtVolume.Text.Trim()
            mobjCashOrderInfo.DisclosedVolume = txtDisclosedVolume.Text.Trim()
            mobjCashOrderInfo.Price = txtPrice.Text.Trim()
            If (LDB.CurrentMarketByPrice.mobjLTPDataHash IsNot Nothing) Then
                If (LDB.CurrentMarketByPrice.mobjLTPDataHash.ContainsKey(mobjCashOrderInfo.Key.Replace("^", "-"))) Then
                    mobjCashOrderInfo.LTP = CStr(LDB.CurrentMarketByPrice.mobjLTPDataHash(mobjCashOrderInfo.Key.Replace("^", "-")).LTP)
                End If
            End If

            mobjCashOrderInfo.TriggerPrice = txtTriggerPrice.Text.Trim()
            mobjCashOrderInfo.BackOfficeId = ctlBackOfficeId.SubUserBackOfficeId
            mobjCashOrderInfo.ProClientIndicator = chkProClient.Checked

            mobjCashOrderInfo.InstitutionalClient = ""
            mobjCashOrderInfo.ParticipantCode = ""
            mobjCashOrderInfo.Delivery = chkDelivery.Checked
            mobjCashOrderInfo.BlockDeal = False
            ' Edit always clears IOC and maps the book type directly, so a PF kill choice here is
            ' not turned into RL plus IOC.
            mobjCashOrderInfo.ImmediateOrCancel = False

            mobjCashOrderInfo.OrderType = GetOrderTypeIdContract(cboBookType.Text.Trim())
            mobjCashOrderInfo.BookType = GetOrderTypeIdContract(cboBookType.Text.Trim())

        End If
    End Sub
#End Region

#Region "ValidateOrder"
    ''' <summary>
    ''' The controls must be copied into the order before the detailed overload runs, because that
    ''' overload works on the order object. A non-empty message is shown with an exclamation icon
    ''' when its type is 0 and an information icon otherwise. The status is returned whether or not
    ''' a message was shown.
    ''' </summary>
    Public Function ValidateOrderCash() As Boolean
        Dim strMessage As String = ""
        Dim intMsgType As Integer = 0
        Dim blnStatus As Boolean = False

        SetValuesFromControlCash()

        blnStatus = ValidateOrderCash(strMessage, intMsgType, False, False, True)

        If strMessage IsNot Nothing AndAlso strMessage.Length > 0 Then
            If intMsgType = 0 Then
                MessageBox_Show(Me, strMessage, gstrMyTitle, "", MessageBoxIcon.Exclamation)
            Else
                MessageBox_Show(Me, strMessage, gstrMyTitle, "", MessageBoxIcon.Information)
            End If
        End If
        Return blnStatus
    End Function
#End Region
End Class
