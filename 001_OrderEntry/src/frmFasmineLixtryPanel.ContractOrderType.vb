' Handles contract and cash orders on this entry form: it loads order fields into the controls for
' Edit or new-order modes, maps stored order-type codes to the text shown in the book-type box,
' sends a cash order, and builds the parameter-name array for a contract order. The form's Mode,
' mintExchangeId and mobjDerOrderInfo drive most of the branches. In Edit mode,
' SetValuesToControlContract calls SetOrderTypeContract, which uses GetOrderTypeContract for some
' exchanges. SaveOrderCash tries the socket first and uses the server calls only when the socket
' send did not happen.
Imports Constants
Imports Infrastructure
Imports OrderEntry

Partial Public Class frmFasmineLixtryPanel
    Inherits System.Windows.Forms.Form

#Region "Variables"

#End Region

#Region "Save functions"

    Private Sub SaveOrderCash()

        ' Starts False, so the server fallback below runs whenever the socket is missing,
        ' disconnected, turned off, or SetValuesForOrderDtlsCash reports failure.
        Dim blnSentOverTCP As Boolean
        If ValidateOrderCash() = True Then
            If Not gobjInteractiveSocket Is Nothing Then
                If ((gblnOrdOverTCP = True) AndAlso _
                    (gobjInteractiveSocket.ConnectedToServer = True)) Then
                    'Set the values in the order bean and create a hash table to send
                    blnSentOverTCP = SetValuesForOrderDtlsCash()
                    ' The form closes here only when the socket send succeeded; otherwise control
                    ' falls through to the server path.
                    If blnSentOverTCP = True Then
                        Me.Close()
                    End If
                End If
            End If

            If blnSentOverTCP = False Then
                ' The interactive path picks its URL only from Mode: Edit gets the edit URL and
                ' every other mode, Arbitrage included, gets the add URL.
                If (gblnSendOrderOverInteractiveIP = True) Then
                    GetDataFromInteractiveServer(If(Mode = BuySellCashControl.MODES.Edit, OrderConstants.URL_EDIT_ORDER, OrderConstants.URL_ADD_ORDER), GetNamesCash(), GetValuesCash(), False, mobjMessageArrivedDelegate, False, "")
                    Me.Close()
                Else
                    ' The plain server path handles only Add and Edit; in any other mode nothing
                    ' is sent and the form stays open.
                    If Mode = BuySellCashControl.MODES.Add Then
                        GetDataFromServer(OrderConstants.URL_ADD_ORDER, GetNamesCash(), GetValuesCash(), False, mobjMessageArrivedDelegate, False, "")
                        Me.Close()
                    ElseIf Mode = BuySellCashControl.MODES.Edit Then
                        GetDataFromServer(OrderConstants.URL_EDIT_ORDER, GetNamesCash(), GetValuesCash(), False, mobjMessageArrivedDelegate, False, "")
                        Me.Close()
                    End If
                End If
            End If
        End If
    End Sub

#End Region

#Region "Set Values to Order Edit/Add"

    ''' <summary>
    ''' Fills the controls from mobjDerOrderInfo in Edit mode, or with retained or default values in
    ''' any other mode; any exception is logged and swallowed, and controls set before it keep their
    ''' values.
    ''' </summary>
    Public Sub SetValuesToControlContract()

        Try
            If Mode = BuySellCashControl.MODES.Edit Then 'Edit 

                Me.ctlBackOfficeId.SetTxtBackOfficeId = mobjDerOrderInfo.BackOfficeId
                Me.cboClientType.Text = mobjDerOrderInfo.ClientType
                SetOrderTypeContract()
                Me.chkProClient.Checked = mobjDerOrderInfo.ProClientIndicator
                ' Called directly because setting Checked raises CheckedChanged only when the
                ' value changes, and the dependent state must be applied either way.
                chkProClient_CheckedChanged(Nothing, Nothing)

            Else 'Add
                ' This branch covers every mode other than Edit.
                RETAIN_CLIENT = BuySellControl.RETAIN_CLIENT
                chkRetainClient.Enabled = RETAIN_CLIENT
                chkRetainClient.Checked = RETAIN_CLIENT
                If RETAIN_CLIENT Then
                    If Mode = BuySellCashControl.MODES.Add Or Mode = BuySellCashControl.MODES.Arbitrage Then
                        ' The previous back-office id is reused only if, trimmed and upper-cased,
                        ' it is not BROKER and the client type is neither institution nor others.
                        If BACKOFFICE_ID_OF_PREVIOUS_ORDER.Trim.ToUpper <> "BROKER" Then
                            If cboClientType.Text.Trim <> Constants.General.INSTITUTION AndAlso cboClientType.Text.Trim <> Constants.General.OTHERS Then
                                ctlBackOfficeId.SetTxtBackOfficeId = BACKOFFICE_ID_OF_PREVIOUS_ORDER
                                chkRetainClient.Checked = True
                            End If
                        End If
                    End If
                Else
                    'The id device is applicable only for clients
                    'In case of branch login, it should be blank


                    If Not Me.ctlBackOfficeId.LoginDetails Is Nothing Then
                        ' With login details present, Add prefills the account prefix or a blank
                        ' and other modes blank the field; without them the field is left as it
                        ' is.
                        If Mode = BuySellCashControl.MODES.Add Then
                            If gstrAccountPrefix.Trim.Length > 0 Then
                                ctlBackOfficeId.SetTxtBackOfficeId = gstrAccountPrefix
                            Else
                                ctlBackOfficeId.SetTxtBackOfficeId = ""
                            End If
                        Else
                            ctlBackOfficeId.SetTxtBackOfficeId = ""
                        End If
                    End If
                End If
                If cboClientType.Text <> Constants.General.CLIENT Then
                    cboClientType.Text = CLIENT_TYPE_OF_PREVIOUS_ORDER
                End If


                chkProClient.Checked = gblnDefaultSettingOfProClientIfApplicable
                ' Unlike Edit, the handler runs here only when the default turns the box on.
                If chkProClient.Checked Then
                    chkProClient_CheckedChanged(Nothing, Nothing)
                End If

                ' Volume precedence: the global default quantity, else 1 for the ZALVITRO
                ' commodities market, else the board-lot quantity.
                If gblnUseDefaultQuantity Then
                    txtVolume.Text = glngDefaultQuantity
                Else
                    'if Quantity Text Box Empty
                    If mobjDerOrderInfo.ExchangeID = General.EX_ZALVITRO_VALUE AndAlso mobjDerOrderInfo.MarketID = General.SELRANEX_COMMODITIES_VALUE Then
                        txtVolume.Text = 1

                    Else
                        txtVolume.Text = mlngBoardLotQuantity
                    End If

                End If

                If gblnUseDefaultPrice Then
                    txtPrice.Text = glngDefaultPrice
                End If

                ' The default disclosed quantity applies only while that box is enabled; otherwise
                ' the box is cleared.
                If gblnUseDefaultDQ AndAlso txtDisclosedVolume.Enabled Then
                    txtDisclosedVolume.Text = glngDefaultDisclosedQuantity
                Else
                    txtDisclosedVolume.Text = ""
                End If


            End If
        Catch ex As Exception

            Logger.WriteLog("Fast OrderEntry Panel Setvalues To Control" + ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Works out the book-type text for an edited order from the exchange and the stored order, and
    ''' always writes the result in Finally, so every path sets cboBookType.
    ''' </summary>
    Private Sub SetOrderTypeContract()

        Dim strOrderType As String = String.Empty

        Try
            'IOC
            If Mode = BuySellCashControl.MODES.Add Then

                strOrderType = ""
                ' Exit Sub still runs Finally, so Add mode sets the book type to an empty string.
                Exit Sub
            Else 'Order Type
                If Mode = BuySellCashControl.MODES.Edit Then 'Edit 
                    If (mintExchangeId = General.EX_NSE_VALUE) OrElse (mintExchangeId = General.EX_NCDEX_VALUE) OrElse (mintExchangeId = General.EX_MCX_VALUE) Then
                        ' A blank trigger short-circuits to RL; a non-numeric trigger fails the
                        ' numeric comparison, goes to Catch and leaves the book type blank. For
                        ' example, "0" gives RL and "12.5" gives SL.
                        If mobjDerOrderInfo.TriggerPrice.Trim = "" OrElse mobjDerOrderInfo.TriggerPrice.Trim() = 0 Then
                            strOrderType = General.ORDER_TYPE_RL
                        Else
                            strOrderType = General.ORDER_TYPE_SL
                        End If

                    ElseIf mintExchangeId = General.EX_NMCE_VALUE OrElse mintExchangeId = General.EX_ZALVITRO_VALUE OrElse mintExchangeId = gobjUtilityEMS.GetExchangeId(General.EX_USE) Then

                        ' For these exchanges the stored code becomes display text before the
                        ' adjustments below; for example, a stored LIMIT code becomes LIMIT and is
                        ' not changed again.
                        strOrderType = GetOrderTypeContract(mobjDerOrderInfo.OrderType)
                        ' This must come before the stop loss mapping below. A ZALVITRO IOC order
                        ' becomes plain SL, and because the next check excludes ZALVITRO, it never
                        ' becomes non-convertible stop loss.
                        If mintExchangeId = General.EX_ZALVITRO_VALUE AndAlso strOrderType = "IOC" Then strOrderType = General.ORDER_TYPE_SL


                        If strOrderType = General.ORDER_TYPE_SL AndAlso mintExchangeId <> General.EX_ZALVITRO_VALUE Then
                            strOrderType = General.ORDER_TYPE_STOPLOSS_NONCONV
                        End If

                        ' On ZALVITRO an OCO display name is put back to its value code.
                        If strOrderType = General.ORDER_TYPE_OCO AndAlso mintExchangeId = General.EX_ZALVITRO_VALUE Then
                            strOrderType = General.ORDER_TYPE_OCO_VALUE
                        End If

                        'RL not to display for TCM
                        If strOrderType = General.ORDER_TYPE_RL Then
                            strOrderType = General.ORDER_TYPE_LIMIT
                        End If

                    ElseIf mintExchangeId = General.EX_DGCX_VALUE Then
                        ' strOrderType is still empty at this point, so a blank or zero trigger
                        ' gives LIMIT and a non-zero trigger gives SL.
                        If mobjDerOrderInfo.TriggerPrice.Trim = "" OrElse mobjDerOrderInfo.TriggerPrice.Trim() = 0 Then
                            If strOrderType = "" Then
                                strOrderType = General.ORDER_TYPE_LIMIT
                            Else
                                strOrderType = General.ORDER_TYPE_RL
                            End If
                        Else
                            strOrderType = General.ORDER_TYPE_SL
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            ' Any failure, such as a conversion error on the trigger price, leaves the book type
            ' blank.
            strOrderType = ""
        Finally
            cboBookType.Text = strOrderType
        End Try

    End Sub

    ''' <summary>
    ''' Maps stored order-type value codes to their display names; a code it does not know,
    ''' including an empty one, is returned unchanged.
    ''' </summary>
    Private Shared Function GetOrderTypeContract(ByVal pstrOrderType As String) As String

        Select Case pstrOrderType
            Case General.ORDER_TYPE_LIMIT_VALUE
                Return General.ORDER_TYPE_LIMIT

            Case General.ORDER_TYPE_PF_CONV_VALUE
                Return General.ORDER_TYPE_PF_CONV

            Case General.ORDER_TYPE_PF_KILL_VALUE
                Return General.ORDER_TYPE_PF_KILL

            Case General.ORDER_TYPE_STOPLOSS_CON_VALUE
                Return General.ORDER_TYPE_STOPLOSS_CONV

            Case General.ORDER_TYPE_STOPLOSS_NONCONV_VALUE
                Return General.ORDER_TYPE_STOPLOSS_NONCONV

            Case General.ORDER_TYPE_OCO_VALUE
                Return General.ORDER_TYPE_OCO

            Case Else
                Return pstrOrderType
        End Select

    End Function

    ''' <summary>
    ''' Returns 41 name slots, indexes 0 to 40, whose positions matter. Slots not assigned, such as
    ''' 35, 37, 39 and 40, and the slots that depend on exchange or mode, remain Nothing.
    ''' </summary>
    Public Function GetNamesContract() As String()
        Dim arrstrNames(40) As String

        arrstrNames(0) = OrderBean.f_Token
        arrstrNames(1) = OrderBean.f_NseToken
        arrstrNames(2) = OrderBean.f_Destination
        arrstrNames(3) = OrderBean.f_Market
        arrstrNames(5) = OrderBean.f_Symbol
        arrstrNames(32) = OrderBean.f_Name
        arrstrNames(4) = OrderBean.f_InstrumentType
        arrstrNames(6) = OrderBean.f_ExpiryDate
        arrstrNames(7) = OrderBean.f_StrikePrice
        arrstrNames(8) = OrderBean.f_OptionType
        arrstrNames(9) = OrderBean.f_Volume
        arrstrNames(10) = OrderBean.f_Price
        arrstrNames(11) = OrderBean.f_TriggerPrice
        arrstrNames(13) = OrderBean.f_VolumeRemaining
        arrstrNames(14) = OrderBean.f_BuySellIndicator
        arrstrNames(17) = UserBean.f_BackOfficeId
        arrstrNames(33) = OrderBean.f_Reason
        arrstrNames(30) = OrderBean.f_DisclosedVolume

        ' NSE gets good-till-date and IOC but no GTC; the other listed exchanges get all three.
        If mintExchangeId = General.EX_NSE_VALUE Then
            arrstrNames(12) = OrderBean.f_GoodTillDate
            arrstrNames(19) = OrderConstants.PARAMORDERIOC
        ElseIf mintExchangeId = General.EX_NCDEX_VALUE OrElse mintExchangeId = General.EX_NMCE_VALUE OrElse mintExchangeId = General.EX_DGCX_VALUE OrElse mintExchangeId = General.EX_MCX_VALUE OrElse mintExchangeId = General.EX_ZALVITRO_VALUE _
        OrElse mintExchangeId = General.EX_USE_VALUE Then
            arrstrNames(12) = OrderBean.f_GoodTillDate
            arrstrNames(18) = OrderConstants.PARAMORDERGTC
            arrstrNames(19) = OrderConstants.PARAMORDERIOC
        End If

        arrstrNames(20) = OrderBean.f_ProClientIndicator
        arrstrNames(21) = OrderBean.f_Settlor
        ' These exchanges add the institutional-client and Field1 names; MCX and DGCX also add
        ' remarks.
        If mintExchangeId = General.EX_NMCE_VALUE OrElse mintExchangeId = General.EX_ZALVITRO_VALUE OrElse mintExchangeId = General.EX_USE_VALUE Then
            arrstrNames(28) = OrderBean.f_IntuitionalClient
            arrstrNames(27) = OrderBean.f_Field1
        ElseIf mintExchangeId = General.EX_MCX_VALUE OrElse mintExchangeId = General.EX_DGCX_VALUE Then
            arrstrNames(28) = OrderBean.f_IntuitionalClient
            arrstrNames(27) = OrderBean.f_Field1
            arrstrNames(31) = OrderBean.f_Remarks
        End If

        ' Edit fills the identity and state slots used to locate the existing order; other modes
        ' put empty strings there, except the order number, which is named in both.
        If Mode = BuySellCashControl.MODES.Edit Then
            arrstrNames(22) = OrderBean.f_TransactionCode
            arrstrNames(23) = OrderBean.f_Id
            arrstrNames(24) = OrderBean.f_OrderNumber
            arrstrNames(26) = OrderBean.f_RowState
            arrstrNames(25) = OrderBean.f_Source
            arrstrNames(29) = OrderBean.f_Settlor
            arrstrNames(15) = UserBean.f_Id
            arrstrNames(16) = UserBean.f_LoginId
        Else
            arrstrNames(22) = ""
            arrstrNames(23) = ""
            arrstrNames(24) = OrderBean.f_OrderNumber
            arrstrNames(26) = ""
            arrstrNames(25) = ""
            arrstrNames(29) = ""
            arrstrNames(15) = ""
            arrstrNames(16) = ""
        End If
        ' The slot index comes from NO_OF_PARAMETERS and must lie from 0 to 40, or the assignment
        ' throws IndexOutOfRangeException.
        arrstrNames(NO_OF_PARAMETERS) = OrderBean.f_ApproverRemarks
        arrstrNames(36) = OrderBean.f_SolicitorPeriod

        ' The Field3 name is included only while the delivery box is visible.
        If Me.chkDelivery.Visible Then
            arrstrNames(38) = OrderBean.f_Field3
        End If
        ' The series name is added only for DGCX orders in the commodities market.
        If mintExchangeId = General.EX_DGCX_VALUE AndAlso mintMarketId = General.SELRANEX_COMMODITIES_VALUE Then
            arrstrNames(34) = OrderBean.f_Series
        End If

        Return arrstrNames
    End Function

#End Region

End Class
