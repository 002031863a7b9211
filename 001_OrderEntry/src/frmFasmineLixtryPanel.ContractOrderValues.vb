' Builds the positional string array for a contract order and validates the order entered on the
' form, all through the shared order object mobjDerOrderInfo. ValidateOrderContract first calls
' SetValuesFromControlContract, which copies the form's text boxes, check boxes and combo boxes
' into that object, using GetOrderTypeIdContract to turn the book type text into an order type
' identifier. It then runs the validating overload and shows any message. GetValuesContract reads
' the same object together with mintExchangeId and mintMarketId and puts each field at a fixed
' index, with rules per exchange and market for validity, immediate-or-cancel, client type and
' protection percentage.
#Region "Imports"

Imports System.Drawing
Imports System.Drawing.Color
Imports System.Drawing.Drawing2D
Imports Microsoft.VisualBasic.Logging
Imports Microsoft.VisualBasic.PowerPacks
Imports System.Drawing.Text
Imports System.ComponentModel.TypeDescriptor
Imports System.IO
Imports SQLite
Imports OrderEntry
Imports Constants.General
Imports Constants.OrderConstants
Imports Infrastructure

#End Region

Partial Public Class frmFasmineLixtryPanel
    Inherits System.Windows.Forms.Form

#Region "Variable Declaration"

#End Region

#Region "Methods"

    ''' <include file='XMLFasmineLixtryPanel.xml' path='OrderEntry/frmFasmineLixtryPanel/GetValuesContract/*'/>
    Public Function GetValuesContract() As String()

        ' The upper bound is 40, so there are 41 slots numbered 0 to 40. Slots the code below
        ' never assigns stay Nothing. Numbers stored here are converted to String implicitly.
        Dim strValues(40) As String
        ' Any exception is logged and the array is still returned, filled only up to the step that
        ' failed.
        Try

            strValues(0) = mobjDerOrderInfo.ContractInfo.Id
            strValues(1) = mobjDerOrderInfo.ContractInfo.Token
            strValues(2) = mintExchangeId
            strValues(3) = mintMarketId
            ' For DGCX, slot 5 carries the contract token; every other exchange gets the symbol
            ' there.
            If mintExchangeId = EX_DGCX_VALUE Then
                strValues(5) = mobjDerOrderInfo.ContractInfo.Token
            Else
                strValues(5) = mobjDerOrderInfo.Symbol
            End If
            strValues(32) = mobjDerOrderInfo.Name
            strValues(4) = mobjDerOrderInfo.InstrumentName
            strValues(30) = mobjDerOrderInfo.DisclosedVolume


            ' Each of the four branches puts the expiry date in slot 6 and the strike price in
            ' slot 7, so the result does not depend on these flags.
            If gblnLDBAll = True Or gblnLDBSelf = True Then
                If mobjDerOrderInfo.UsedForBulkOrders = False Then
                    strValues(6) = mobjDerOrderInfo.ContractInfo.ExpiryDate
                Else
                    strValues(6) = mobjDerOrderInfo.ContractInfo.ExpiryDate
                End If

                strValues(7) = mobjDerOrderInfo.ContractInfo.StrikePrice
                '8 - OpType

            Else
                If mobjDerOrderInfo.UsedForBulkOrders = False Then
                    strValues(6) = mobjDerOrderInfo.ContractInfo.ExpiryDate
                Else
                    strValues(6) = mobjDerOrderInfo.ContractInfo.ExpiryDate
                End If

                strValues(7) = mobjDerOrderInfo.ContractInfo.StrikePrice
                '8 - OpType

            End If

            strValues(8) = mobjDerOrderInfo.OptionType
            strValues(9) = mobjDerOrderInfo.Volume
            strValues(13) = mobjDerOrderInfo.VolumeRemaining
            strValues(10) = mobjDerOrderInfo.Price
            strValues(11) = mobjDerOrderInfo.TriggerPrice

            ' For NSE, slots 12 and 18 stay Nothing unless the block below rewrites them. That
            ' block never runs for NSE.
            If mintExchangeId <> EX_NSE_VALUE Then

                strValues(12) = mobjDerOrderInfo.OrderRetentionStatus
                strValues(18) = mobjDerOrderInfo.GoodTillCancel

            End If

            '14 - Buy/Sell Indicator

            If mobjDerOrderInfo.BuySellIndicator.ToUpper() = BUY.ToUpper() Then
                strValues(14) = BUY_VALUE
            ElseIf mobjDerOrderInfo.BuySellIndicator = SELL Then
                ' Sell is compared exactly, while buy ignores case. An indicator that matches
                ' neither leaves slot 14 Nothing.
                strValues(14) = SELL_VALUE
            End If

            ' For pro orders this slot is replaced with "BROKER" further down.
            strValues(17) = mobjDerOrderInfo.BackOfficeId

            ' The empty branch is intended: validity slots 12 and 18 are only rewritten for NCDEX,
            ' NMCE, MCX, DGCX, ZALVITRO and USE. Other exchanges keep what was set above, and NSE gets
            ' nothing in them.
            If mintExchangeId <> EX_NCDEX_VALUE AndAlso mintExchangeId <> EX_NMCE_VALUE AndAlso mintExchangeId <> EX_MCX_VALUE AndAlso mintExchangeId <> EX_DGCX_VALUE AndAlso mintExchangeId <> EX_ZALVITRO_VALUE AndAlso mintExchangeId <> EX_USE_VALUE Then

            Else
                ' Before the validity text is examined, the defaults are 0 for the good-till date.
                ' The currency market keeps the raw GoodTillCancel text in slot 18 from the
                ' earlier step unless a branch below matches.
                strValues(12) = 0 'goodtilldate
                If mintMarketId <> SELRANEX_CURRENCY_VALUE Then
                    strValues(18) = 0 'goodtillcaneel
                End If

                ' A blank validity keeps the defaults. Every comparison trims and uppercases both
                ' sides. A Nothing GoodTillCancel throws here and ends in the handler.
                If mobjDerOrderInfo.GoodTillCancel.Trim() = "" Then
                ElseIf mobjDerOrderInfo.GoodTillCancel.Trim().ToUpper() = GOOD_TILL_DAYS.ToUpper() Then
                    ' Good-till-days and good-till-date both send the trimmed GoodTillDate, with 0
                    ' in slot 18.
                    strValues(12) = mobjDerOrderInfo.GoodTillDate.Trim() 'goodtilldate
                    strValues(18) = 0 'goodtillcaneel
                ElseIf mobjDerOrderInfo.GoodTillCancel.Trim().ToUpper() = GOOD_TILL_DATE.ToUpper() Then
                    strValues(12) = mobjDerOrderInfo.GoodTillDate.Trim() 'goodtilldate
                    strValues(18) = 0 'goodtillcaneel
                ElseIf mobjDerOrderInfo.GoodTillCancel.Trim().ToUpper() = GOOD_TILL_CANCEL.ToUpper() Then

                    ' Inside this block only NCDEX reaches the first branch and sends 0. NMCE,
                    ' MCX, DGCX, ZALVITRO and USE send -1 as the good-till date.
                    If mintExchangeId <> EX_NMCE_VALUE AndAlso mintExchangeId <> EX_MCX_VALUE AndAlso mintExchangeId <> EX_DGCX_VALUE AndAlso mintExchangeId <> EX_ZALVITRO_VALUE AndAlso mintExchangeId <> EX_USE_VALUE Then

                        strValues(12) = 0 'goodtilldate
                        strValues(18) = "1" 'goodtillcaneel

                    Else
                        strValues(12) = -1 'goodtilldate
                        strValues(18) = "1" 'goodtillcaneel

                    End If
                ElseIf mobjDerOrderInfo.GoodTillCancel.Trim().ToUpper() = GOOD_FOR_A_DAY.ToUpper() Then

                    If mintExchangeId = EX_DGCX_VALUE Then
                        strValues(12) = 2
                    Else
                        ' In mode 1, SetValuesFromControlContract clears GoodTillDate for
                        ' derivative and currency orders, so such a day order sends an empty
                        ' string here.
                        strValues(12) = mobjDerOrderInfo.GoodTillDate.Trim()  ''12 - DAY goodtilldate
                    End If

                    strValues(18) = "0" 'goodtillcaneel

                ElseIf mobjDerOrderInfo.GoodTillCancel.Trim().ToUpper() = EOSESS.ToUpper() Then

                    ' End-of-session sends 1 as the good-till date, and cancel-on-logout below
                    ' sends -9. Both send "0" in slot 18.
                    strValues(12) = "1" 'goodtilldate
                    strValues(18) = "0" 'goodtillcaneel
                ElseIf mobjDerOrderInfo.GoodTillCancel.Trim().ToUpper() = CANCEL_ON_LOGOUT.ToUpper() Then
                    strValues(12) = "-9"
                    strValues(18) = "0"
                End If

            End If

            ' Slot 19 is the immediate-or-cancel flag. The uppercased validity text is compared
            ' with PARAMORDERIOC as it stands, so the match can only succeed if that constant is
            ' upper case.
            strValues(19) = "0"
            If mobjDerOrderInfo.GoodTillCancel.Trim().ToUpper() = PARAMORDERIOC Then
                strValues(19) = "1"
            End If

            ' DGCX inverts the flag: IOC validity sends "0" and any other validity sends "1". This
            ' test uses the Exchange text, not mintExchangeId.
            If mobjDerOrderInfo.Exchange = EX_DGCX Then
                If mobjDerOrderInfo.GoodTillCancel.Trim().ToUpper() = PARAMORDERIOC Then
                    strValues(19) = "0"
                Else
                    strValues(19) = "1"
                End If
            End If

            ' ZALVITRO outside the currency market takes slot 19 from the ImmediateOrCancel flag rather
            ' than the validity text, overriding the two steps above.
            If mobjDerOrderInfo.Exchange = EX_ZALVITRO Then
                ' In the ZALVITRO currency market, slot 19 keeps the value from the validity
                ' checks above.
                If mobjDerOrderInfo.Market <> SELRANEX_CURRENCY Then
                    If mobjDerOrderInfo.ImmediateOrCancel = True Then
                        strValues(19) = "1"
                    Else
                        strValues(19) = "0"
                    End If
                End If
            End If

            ' A pro order sends "2" in slot 20, overrides the back office id in slot 17 with
            ' "BROKER" and sends "PRO" in slot 28. A client order sends "1" and the selected
            ' client type.
            If mobjDerOrderInfo.ProClientIndicator = True Then

                strValues(20) = "2"
                strValues(17) = "BROKER"

                strValues(28) = "PRO"
            Else

                strValues(20) = "1"
                strValues(28) = mobjDerOrderInfo.ClientType
            End If
            '20- Participant code

            If mintExchangeId <> EX_NMCE_VALUE AndAlso mintExchangeId <> EX_ZALVITRO_VALUE AndAlso mintExchangeId <> EX_USE_VALUE Then

                ' Among exchanges other than NMCE, ZALVITRO and USE, only MCX and DGCX send order
                ' type, remarks and participant code. NSE and NCDEX leave slots 27, 31 and 21
                ' Nothing. NMCE, ZALVITRO and USE send only the order type.
                If mintExchangeId = EX_MCX_VALUE OrElse mintExchangeId = EX_DGCX_VALUE Then
                    strValues(27) = mobjDerOrderInfo.OrderType
                    strValues(31) = mobjDerOrderInfo.UserRemarks
                    strValues(21) = mobjDerOrderInfo.ParticipantCode
                End If

            Else
                strValues(27) = mobjDerOrderInfo.OrderType
            End If

            ' The delivery flag in slot 38 is sent only while the check box is visible; otherwise
            ' the slot stays Nothing.
            If chkDelivery.Visible = True Then
                If chkDelivery.Checked = True Then
                    strValues(38) = "Y"
                Else
                    strValues(38) = "N"
                End If
            End If

            ' Edit mode carries the identifiers of the existing order and sends empty remarks. A
            ' new order blanks the identifiers and sends its remarks with "^" appended in slot 33.
            If Mode = BuySellCashControl.MODES.Edit Then
                strValues(33) = ""
                strValues(22) = mobjDerOrderInfo.TransactionCode

                strValues(23) = mobjDerOrderInfo.OrderId
                strValues(24) = mobjDerOrderInfo.OrderNumber
                strValues(25) = mobjDerOrderInfo.Source
                strValues(26) = mobjDerOrderInfo.RowState
                strValues(29) = mobjDerOrderInfo.Settlor
                strValues(15) = mobjDerOrderInfo.UserId
                strValues(16) = mobjDerOrderInfo.LoginId
            Else

                strValues(33) = mobjDerOrderInfo.UserRemarks & "^"

                strValues(22) = ""
                strValues(23) = ""
                ' In Visual Basic, Nothing compares equal to "", so this keeps any non-empty order
                ' number and sends an empty string otherwise.
                If (mobjDerOrderInfo.OrderNumber <> "" AndAlso Not (String.IsNullOrEmpty(mobjDerOrderInfo.OrderNumber))) Then
                    strValues(24) = mobjDerOrderInfo.OrderNumber
                Else
                    strValues(24) = ""
                End If
                strValues(25) = ""
                strValues(26) = ""
                strValues(29) = ""
                strValues(15) = ""
                strValues(16) = ""
            End If

            ' The Excel flag goes to the index named by NO_OF_PARAMETERS, which must lie within 0
            ' to 40.
            strValues(NO_OF_PARAMETERS) = mobjDerOrderInfo.ExcelFlag

            '''Protection % for ZALVITRO Derivative Order

            If mintExchangeId = EX_ZALVITRO_VALUE AndAlso (mintMarketId = SELRANEX_DERIVATIVE_VALUE OrElse mintMarketId = SELRANEX_CURRENCY_VALUE) Then

                ' Only PF_CONV orders on ZALVITRO derivative or currency markets send a protection
                ' percentage. The contract's own default is used first, then the global default,
                ' and otherwise an empty string.
                If mobjDerOrderInfo.OrderType = ORDER_TYPE_PF_CONV_VALUE Then
                    ''''Protection % is sent in terms of 8 Decimal Places

                    If mobjDerOrderInfo.ContractInfo.IsDefaultOrdSettings = True AndAlso IsNumeric(mobjDerOrderInfo.ContractInfo.defaultProtPer) AndAlso CDbl(mobjDerOrderInfo.ContractInfo.defaultProtPer) > 0 Then
                        ' For example, a contract default of "2.5" becomes 2.5 × 100000000 =
                        ' 250000000.
                        strValues(36) = CDbl(mobjDerOrderInfo.ContractInfo.defaultProtPer) * 100000000

                    ElseIf glngDefaultProtectionPercentage > 0 Then

                        ' This applies when the contract has no usable positive default but the
                        ' global setting is above zero.
                        strValues(36) = (glngDefaultProtectionPercentage * 100000000)

                    Else

                        strValues(36) = ""

                    End If

                Else

                    strValues(36) = ""

                End If

            Else

                strValues(36) = ""

            End If

            ' Only DGCX commodities orders mark slot 34 with "*D"; everywhere else it stays
            ' Nothing.
            If mintExchangeId = EX_DGCX_VALUE AndAlso mintMarketId = SELRANEX_COMMODITIES_VALUE Then
                strValues(34) = "*D"
            End If

            ' This call runs only when every step above succeeded, because a throw jumps straight
            ' to the handler.
            SetRetainClient()

        Catch ex As Exception
            Logger.WriteLog("Fast OrderEntry GetValuesDerivative" & ex.Message)
        End Try

        Return strValues

    End Function

    ''' <include file='XMLFasmineLixtryPanel.xml' path='OrderEntry/frmFasmineLixtryPanel/SetValuesFromControlContract/*'/>
    Private Sub SetValuesFromControlContract()
        Try

            ' Mode 1 also copies the buy/sell side, back office id, user id and admin id, which
            ' mode 2 leaves unchanged. Any other mode leaves the order object untouched.
            If mobjDerOrderInfo.Mode = 1 Then
                mobjDerOrderInfo.Volume = txtVolume.Text.Trim()
                mobjDerOrderInfo.DisclosedVolume = txtDisclosedVolume.Text.Trim()
                mobjDerOrderInfo.BuySellIndicator = mstrBuySellIndicator
                mobjDerOrderInfo.Price = txtPrice.Text.Trim()

                ''''added to save LTP even whn placing outside spread order
                If (Not LDB.CurrentMarketByPrice.mobjLTPDataHash Is Nothing AndAlso LDB.CurrentMarketByPrice.mobjLTPDataHash.ContainsKey(mobjDerOrderInfo.Key.Replace("^", "-"))) Then
                    mobjDerOrderInfo.LTP = LDB.CurrentMarketByPrice.mobjLTPDataHash(mobjDerOrderInfo.Key.Replace("^", "-")).LTP
                End If

                mobjDerOrderInfo.TriggerPrice = txtTriggerPrice.Text.Trim()
                ' When the sub-user detail equals the typed text, the sub-user's back office id is
                ' used; otherwise the typed text itself is.
                If ctlBackOfficeId.SubUserDetail = ctlBackOfficeId.MyTextData Then
                    mobjDerOrderInfo.BackOfficeId = ctlBackOfficeId.SubUserBackOfficeId
                Else
                    mobjDerOrderInfo.BackOfficeId = ctlBackOfficeId.MyTextData
                End If

                mobjDerOrderInfo.UserId = ctlBackOfficeId.SubSelectedUserID
                mobjDerOrderInfo.AdminUsId = gobjUtilityLoginDetails.UserId

                ' GoodTillCancel set here is replaced a few steps below. What stays in effect is
                ' the cleared retention status and good-till date for derivative and currency
                ' orders.
                If mobjDerOrderInfo.Market.Trim().ToUpper() = SELRANEX_DERIVATIVE.ToUpper Or mobjDerOrderInfo.Market.Trim().ToUpper() = SELRANEX_CURRENCY.ToUpper Then
                    mobjDerOrderInfo.GoodTillCancel = GOOD_FOR_A_DAY
                    mobjDerOrderInfo.OrderRetentionStatus = ""
                    mobjDerOrderInfo.GoodTillDate = ""
                ElseIf mobjDerOrderInfo.Market.Trim().ToUpper() = SELRANEX_COMMODITIES.ToUpper() Then
                    mobjDerOrderInfo.GoodTillCancel = GOOD_FOR_A_DAY
                End If

                mobjDerOrderInfo.ProClientIndicator = chkProClient.Checked

                mobjDerOrderInfo.ClientType = cboClientType.Text.Trim()

                ' The validity becomes either the kill book type text or a day order, whatever
                ' market branch ran above.
                If cboBookType.Text = ORDER_TYPE_PF_KILL Then
                    mobjDerOrderInfo.GoodTillCancel = cboBookType.Text
                Else
                    mobjDerOrderInfo.GoodTillCancel = GOOD_FOR_A_DAY
                End If

                ' A ZALVITRO kill order is flagged IOC with order type 0; GetValuesContract reads that
                ' flag for ZALVITRO. All other orders convert the book type text.
                If mobjDerOrderInfo.Exchange = EX_ZALVITRO AndAlso cboBookType.Text = ORDER_TYPE_PF_KILL Then
                    ' Order type 0 is sent for a ZALVITRO kill order. GetValuesContract derives
                    ' slot 19 for ZALVITRO from ImmediateOrCancel, set here.
                    mobjDerOrderInfo.ImmediateOrCancel = True
                    mobjDerOrderInfo.OrderType = 0
                Else
                    ' Book type text that GetOrderTypeIdContract does not recognise is stored
                    ' unchanged.
                    mobjDerOrderInfo.OrderType = GetOrderTypeIdContract(cboBookType.Text.Trim())
                End If

                mobjDerOrderInfo.UserRemarks = ""
                mobjDerOrderInfo.ParticipantCode = ""
            ElseIf mobjDerOrderInfo.Mode = 2 Then 'mode - 2 insider spread

                mobjDerOrderInfo.Volume = txtVolume.Text.Trim()
                mobjDerOrderInfo.DisclosedVolume = txtDisclosedVolume.Text.Trim()
                mobjDerOrderInfo.Price = txtPrice.Text.Trim()
                If (Not LDB.CurrentMarketByPrice.mobjLTPDataHash Is Nothing AndAlso LDB.CurrentMarketByPrice.mobjLTPDataHash.ContainsKey(mobjDerOrderInfo.Key.Replace("^", "-"))) Then
                    mobjDerOrderInfo.LTP = LDB.CurrentMarketByPrice.mobjLTPDataHash(mobjDerOrderInfo.Key.Replace("^", "-")).LTP
                End If
                mobjDerOrderInfo.TriggerPrice = txtTriggerPrice.Text.Trim()

                If mobjDerOrderInfo.Market.Trim().ToUpper() = SELRANEX_DERIVATIVE.ToUpper Or mobjDerOrderInfo.Market.Trim().ToUpper() = SELRANEX_CURRENCY.ToUpper Then
                    ' This blank validity is replaced by GOOD_FOR_A_DAY a few steps below. Unlike
                    ' mode 1, the good-till date is not cleared.
                    mobjDerOrderInfo.GoodTillCancel = ""
                    mobjDerOrderInfo.OrderRetentionStatus = ""
                ElseIf mobjDerOrderInfo.Market.Trim().ToUpper() = SELRANEX_COMMODITIES.ToUpper() Then
                    mobjDerOrderInfo.GoodTillCancel = GOOD_FOR_A_DAY
                End If

                mobjDerOrderInfo.ProClientIndicator = chkProClient.Checked
                mobjDerOrderInfo.ClientType = cboClientType.Text.Trim()

                mobjDerOrderInfo.GoodTillCancel = GOOD_FOR_A_DAY

                ' In mode 2, a ZALVITRO kill order sets the IOC flag but keeps whatever order type
                ' the object already had.
                If mobjDerOrderInfo.Exchange = EX_ZALVITRO AndAlso cboBookType.Text = ORDER_TYPE_PF_KILL Then
                    mobjDerOrderInfo.ImmediateOrCancel = True
                Else
                    mobjDerOrderInfo.OrderType = GetOrderTypeIdContract(cboBookType.Text.Trim())
                End If

                mobjDerOrderInfo.UserRemarks = ""
                mobjDerOrderInfo.ParticipantCode = ""
            End If

        Catch ex As Exception
            Logger.WriteLog("Fast OrderEntry SetValuesFromControlDerivative" & ex.Message)
        End Try
    End Sub

    ''' <include file='XMLFasmineLixtryPanel.xml' path='OrderEntry/frmFasmineLixtryPanel/GetOrderTypeIdContract/*'/>
    Public Shared Function GetOrderTypeIdContract(ByVal pstrOrderType As String) As String

        Try
            ' Matching trims and ignores case, and the first matching case wins. RL maps to "1"
            ' and SL to "3". Unmatched text is returned untrimmed, and a Nothing argument throws
            ' on Trim and comes back as Nothing from the handler.
            Select Case pstrOrderType.Trim().ToUpper()
                Case ORDER_TYPE_LIMIT.ToUpper()
                    Return ORDER_TYPE_LIMIT_VALUE
                Case ORDER_TYPE_PF_CONV.ToUpper()
                    Return ORDER_TYPE_PF_CONV_VALUE
                Case ORDER_TYPE_PF_KILL.ToUpper()
                    Return ORDER_TYPE_PF_KILL_VALUE
                Case ORDER_TYPE_STOPLOSS_CONV.ToUpper()
                    Return ORDER_TYPE_STOPLOSS_CON_VALUE
                Case ORDER_TYPE_STOPLOSS_NONCONV.ToUpper()
                    Return ORDER_TYPE_STOPLOSS_NONCONV_VALUE
                Case ORDER_TYPE_RL.ToUpper()
                    Return "1"
                Case ORDER_TYPE_SL.ToUpper()
                    Return "3"
                Case ORDER_TYPE_OCO.ToUpper
                    Return ORDER_TYPE_OCO_VALUE
                Case Else
                    Return pstrOrderType
            End Select
        Catch ex As Exception
            Return pstrOrderType
        End Try
    End Function

    ''' <include file='XMLFasmineLixtryPanel.xml' path='OrderEntry/frmFasmineLixtryPanel/ValidateOrderContract/*'/>
    Public Function ValidateOrderContract() As Boolean

        ' The form values are copied into the order object first, so the validating overload sees
        ' what is on screen.
        Dim strValidationMessage As String = ""
        Dim intErrorCode As Integer = 0

        SetValuesFromControlContract()

        ValidateOrderContract = ValidateOrderContract(strValidationMessage, intErrorCode, False, False, True)
        ' Any non-empty message is shown whatever the overload returned. Error code 0 uses the
        ' exclamation icon and any other code uses the information icon.
        If strValidationMessage IsNot Nothing AndAlso strValidationMessage.Length > 0 Then

            If intErrorCode = 0 Then

                MessageBox_Show(Me, strValidationMessage, gstrMyTitle, "", MessageBoxIcon.Exclamation)
            Else
                MessageBox_Show(Me, strValidationMessage, gstrMyTitle, "", MessageBoxIcon.Information)

            End If

        End If

    End Function

#End Region

End Class
