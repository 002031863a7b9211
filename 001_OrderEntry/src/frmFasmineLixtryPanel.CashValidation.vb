' Validates the cash order held in mobjCashOrderInfo before it is sent. Checks run in a fixed
' sequence, and the first one that fails returns False, normally after writing a message into
' pstrError and moving focus to the input control at fault. The exchange in mintExchangeId and the
' market in mintMarketId decide which checks apply and which decimal scale is used for prices,
' tick sizes and order value. Global settings supply the quantity and value limits, which are
' skipped when their text is not numeric, and caller flags can waive some checks. Yes/No warnings
' also return False when answered No, but leave pstrError untouched.
#Region " Namespaces "

Imports AxSHDocVw.AxWebBrowser
Imports System.Math
Imports GUI.frmFasmineLixtry_Shared
Imports Utilities.UtilityNumericTextBox
Imports Utilities.ZALVITROSecurity
Imports Utilities.NSESecurity
Imports Utilities.UserDetails
Imports Utilities.ExchangeDetails
Imports Utilities.ProfileDetails
Imports Utilities.UtilitiesDataSet
Imports Constants
Imports Constants.General
Imports Utilities
Imports System.Security.Cryptography

#End Region

Partial Public Class frmFasmineLixtryPanel
    Inherits Form

#Region "Validate Form"

#End Region

    ''' <summary>
    ''' Returns True only after every applicable check passes. pblnAllowQtyAboveMaxQty switches off
    ''' both the maximum and the minimum quantity checks, and also the disclosed-quantity maximum.
    ''' pblnAllowValueAboveMaxValue waives only the order value limit. pblncheckProtPercn set to
    ''' False skips the protection percentage step entirely.
    ''' </summary>
    Public Function ValidateOrderCash(ByRef pstrError As String, Optional ByRef pintPropertyId As Integer = 0, Optional ByVal pblnAllowQtyAboveMaxQty As Boolean = False, Optional ByVal pblnAllowValueAboveMaxValue As Boolean = False, Optional ByVal pblncheckProtPercn As Boolean = True) As Boolean
        Dim decBoardLotQuantity As Decimal
        Dim decVolume As Decimal
        Dim strValidateText As String
        Dim lngValue As Long
        Dim lngPrice As Long
        Dim lngTriggerPrice As Long
        Dim dblPercentage As Double

        ' This starting value is overwritten by the market and exchange selection further down
        ' before the disclosed-quantity percentage check reads it.
        dblPercentage = 10
        Select Case mintMarketId

            ' Only these four markets reach the token check, so cash market orders on any exchange
            ' skip it.
            Case SELRANEX_DERIVATIVE_VALUE, SELRANEX_CURRENCY_VALUE, SELRANEX_COMMODITIES_VALUE, SELRANEX_VELROREN_VALUE
                If (Me.mintMarketId <> SELRANEX_CURRENCY_VALUE) AndAlso (mintExchangeId = EX_USE_VALUE OrElse mintExchangeId = EX_ZALVITRO_VALUE) Then
                    ' Currency orders are never blocked by this token check, even on USE or ZALVITRO.
                    If mobjCashOrderInfo.Token >= 10000000 Then 'Token is the sec_id which has maximum value of 9629999
                        strValidateText = "Order Entry Not Allowed For The Scrip"
                        pstrError = strValidateText
                        Return False
                    End If
                End If
        End Select

        ' The ZALVITRO prompt appears only when the loaded security matches the order's symbol, so
        ' details from another scrip do not trigger a warning.
        If gblnPromptIf_T_GroupScrip AndAlso mintExchangeId = EX_ZALVITRO_VALUE AndAlso Not mobjCashOrderInfo.SecurityInfo Is Nothing AndAlso CType(mobjCashOrderInfo.SecurityInfo, ZALVITROSecurity).Symbol.Trim() = mobjCashOrderInfo.Symbol Then

            ' The warning appears only when the security carries a non-blank message. The prompt
            ' text is "Please note that :" followed by that trimmed message, and answering No
            ' cancels validation.
            If Not CType(mobjCashOrderInfo.SecurityInfo, ZALVITROSecurity).Message Is Nothing AndAlso CType(mobjCashOrderInfo.SecurityInfo, ZALVITROSecurity).Message.Trim() <> "" Then
                strValidateText = "Please note that : " & vbCrLf
                strValidateText &= CType(mobjCashOrderInfo.SecurityInfo, ZALVITROSecurity).Message.Trim()
                If (MessageBox_Show(Me, strValidateText, gstrMyTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No) Then
                    Return False
                End If
            End If
        ElseIf gblnPromptIf_T_GroupScrip AndAlso mintExchangeId = EX_NSE_VALUE AndAlso mobjCashOrderInfo.SecurityInfo.Series.Trim().ToUpper = "BE" Then



            ' Because this branch comes before the general EX_NSE_VALUE branch, a "BE" series
            ' scrip gets only these BE-specific prompts. NSCIssueRate picks the prompt: NSE_GSM_NA
            ' or blank gives the plain BE question, NSE_GSM_STAGE0 the GSM one, 1 to 6 the staged
            ' one, and "9" and "10" their own texts. Values such as 7 or 8 produce no prompt, and
            ' validation continues.
            If Not CType(mobjCashOrderInfo.SecurityInfo, NSESecurity).NSCIssueRate Is Nothing Then
                If (CType(mobjCashOrderInfo.SecurityInfo, NSESecurity).NSCIssueRate.Trim.ToUpper = NSE_GSM_NA OrElse CType(mobjCashOrderInfo.SecurityInfo, NSESecurity).NSCIssueRate.Trim.ToUpper = "") Then

                    ' This call passes an extra caption argument that the other prompts in this
                    ' method do not pass.
                    If (MessageBox_Show(Me, "Do you want to place an Order in ""BE"" Group Scrip.", gstrMyTitle, "BE Group Scrip.", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No) Then
                        Return False
                    End If
                ElseIf Not CType(mobjCashOrderInfo.SecurityInfo, NSESecurity).NSCIssueRate Is Nothing Then

                    ' NSE_GSM_STAGE0 is tested before the numeric stage range, so it gets its own
                    ' message rather than a stage number.
                    If CType(mobjCashOrderInfo.SecurityInfo, NSESecurity).NSCIssueRate.Trim.ToUpper = NSE_GSM_STAGE0 Then
                        If (MessageBox_Show(Me, "Please note that the scrip is in ""BE"" group and under Graded Surveillance Measure (GSM). Do you wish to continue?", 4, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No) Then
                            Return False
                        End If
                    ElseIf CType(mobjCashOrderInfo.SecurityInfo, NSESecurity).NSCIssueRate.Trim.ToUpper > 0 And CType(mobjCashOrderInfo.SecurityInfo, NSESecurity).NSCIssueRate.Trim.ToUpper < 7 Then
                        ' The trimmed value is placed in the text, so a rate of "3" shows "(Stage:
                        ' 3)".
                        If (MessageBox_Show(Me, "Please note that the scrip is in ""BE"" group and under Graded Surveillance Measure (Stage: " + CType(mobjCashOrderInfo.SecurityInfo, NSESecurity).NSCIssueRate.Trim.ToUpper + "). Do you wish to continue?", 4, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No) Then
                            Return False
                        End If
                    ElseIf CType(mobjCashOrderInfo.SecurityInfo, NSESecurity).NSCIssueRate.Trim.ToUpper = "9" Then
                        If (MessageBox_Show(Me, "Please note that the scrip is in ""BE"" group and under Additional Surveillance Measures (ASM). Do you wish to continue?", 4, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No) Then
                            Return False
                        End If
                    ElseIf CType(mobjCashOrderInfo.SecurityInfo, NSESecurity).NSCIssueRate.Trim.ToUpper = "10" Then
                        If (MessageBox_Show(Me, "Please note that the scrip is in ""BE"" group and under Surveillance Measure / Insolvency Resolution Process. Do you wish to continue?", 4, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No) Then
                            Return False
                        End If
                    End If
                End If
            End If
        ElseIf gblnPromptIf_T_GroupScrip AndAlso mintExchangeId = EX_NSE_VALUE Then

            '''Modified on 1st Jan 2016
            '''Validation on GSM scrip.
            If Not mobjCashOrderInfo.SecurityInfo Is Nothing Then
                ' The general GSM prompts need a rate that is present, not NSE_GSM_NA and not
                ' blank. Otherwise the order passes here with no question.
                If (Not CType(mobjCashOrderInfo.SecurityInfo, NSESecurity).NSCIssueRate Is Nothing) AndAlso (CType(mobjCashOrderInfo.SecurityInfo, NSESecurity).NSCIssueRate.Trim.ToUpper <> NSE_GSM_NA) AndAlso (CType(mobjCashOrderInfo.SecurityInfo, NSESecurity).NSCIssueRate.Trim.ToUpper <> "") Then
                    If CType(mobjCashOrderInfo.SecurityInfo, NSESecurity).NSCIssueRate.Trim.ToUpper = NSE_GSM_STAGE0 Then
                        If (MessageBox_Show(Me, "Please note that the Scrip under Graded Surveillance Measure (GSM). Do you wish to continue?", 4, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No) Then
                            Return False
                        End If
                    ElseIf Convert.ToInt32(CType(mobjCashOrderInfo.SecurityInfo, NSESecurity).NSCIssueRate.Trim.ToUpper) > 0 And Convert.ToInt32(CType(mobjCashOrderInfo.SecurityInfo, NSESecurity).NSCIssueRate.Trim.ToUpper) < 7 Then
                        ' A rate of "4" gives "(GSM Stage: 4)". As in the BE branch, 7 and 8
                        ' produce no prompt.
                        If (MessageBox_Show(Me, "Please note that the Scrip under Graded Surveillance Measure (GSM Stage: " + CType(mobjCashOrderInfo.SecurityInfo, NSESecurity).NSCIssueRate.Trim.ToUpper + "). Do you wish to continue?", 4, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No) Then
                            Return False
                        End If
                    ElseIf CType(mobjCashOrderInfo.SecurityInfo, NSESecurity).NSCIssueRate.Trim.ToUpper = "9" Then
                        If (MessageBox_Show(Me, "Please note that the scrip is under Additional Surveillance Measures (ASM). Do you wish to continue?", 4, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No) Then
                            Return False
                        End If
                    ElseIf CType(mobjCashOrderInfo.SecurityInfo, NSESecurity).NSCIssueRate.Trim.ToUpper = "10" Then
                        If (MessageBox_Show(Me, "Please note that the scrip is under Surveillance Measure / Insolvency Resolution Process. Do you wish to continue?", 4, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No) Then
                            Return False
                        End If
                    End If
                End If
            End If
            '''end of Modified on 1st Jan 2016
        End If

        ' Validation helpers return the text "Success", compared case-insensitively. Any other
        ' result is an error message, shown here with a "Quantity : " prefix. Later checks call
        ' Long.Parse on Volume, so they depend on this check passing first.
        strValidateText = UtilityValidateChar.ValidateVolume(mobjCashOrderInfo.Volume, 9999999999, 1, 0, False)
        If strValidateText.Trim.ToUpper <> "Success".ToUpper Then
            pstrError = "Quantity : " & strValidateText
            txtVolume.Focus()
            Return False
        End If


        ' Both sides are compared as Long. For example, a limit of "5000" with a volume of "5001"
        ' fails, while 5000 passes.
        If IsNumeric(gstrMaxOrderQuantity) AndAlso pblnAllowQtyAboveMaxQty = False AndAlso CLng(gstrMaxOrderQuantity) < Long.Parse(mobjCashOrderInfo.Volume) Then
            strValidateText = "The quantity entered is more than the Maximum Quantity " & gstrMaxOrderQuantity & " set."
            pstrError = strValidateText
            txtVolume.Focus()
            Return False

        End If


        ' The flag that lifts the maximum also lifts this minimum, so a caller allowing oversized
        ' quantities gets no lower bound either.
        If IsNumeric(gstrMinOrderQuantity) AndAlso pblnAllowQtyAboveMaxQty = False AndAlso CLng(gstrMinOrderQuantity) > Long.Parse(mobjCashOrderInfo.Volume) Then
            strValidateText = "The quantity entered is less than the Minimum Quantity " & gstrMinOrderQuantity & " set."
            txtVolume.Focus()
            pstrError = strValidateText
            Return False
        End If

        If IsNumeric(gstrMaxOrderQuantity) AndAlso pblnAllowQtyAboveMaxQty = False Then
            ' A blank disclosed quantity is written back as 0 so Long.Parse below does not receive
            ' an empty string. This change to the order object happens only when a numeric maximum
            ' is set and not waived.
            If mobjCashOrderInfo.DisclosedVolume.Trim.Length = 0 Then
                mobjCashOrderInfo.DisclosedVolume = 0
            End If
            If CLng(gstrMaxOrderQuantity) < Long.Parse(mobjCashOrderInfo.DisclosedVolume) Then
                strValidateText = "The Disclosed quantity entered is more than the Maximum Quantity " & gstrMaxOrderQuantity & " set."
                pstrError = strValidateText
                txtDisclosedVolume.Focus()
                Return False
            End If
        End If

        ' For example, a disclosed quantity of 600 against a volume of 500 fails. Equal values
        ' pass.
        If mobjCashOrderInfo.DisclosedVolume.Trim.Length > 0 AndAlso mobjCashOrderInfo.Volume.Trim.Length > 0 AndAlso Long.Parse(mobjCashOrderInfo.DisclosedVolume) > Long.Parse(mobjCashOrderInfo.Volume) Then
            pstrError = "The Disclosed quantity cannot be greater than the actual quantity."
            txtDisclosedVolume.Focus()
            Return False
        End If

        ' Skipped for EX_MCX_VALUE, EX_DGCX_VALUE, EX_USE_VALUE and the currency market, and for a
        ' zero disclosed quantity. With a board lot of 50, a disclosed quantity of 120 leaves 120
        ' Mod 50 = 20 and is rejected, while 150 passes.
        If mintExchangeId <> EX_MCX_VALUE AndAlso mintExchangeId <> EX_DGCX_VALUE AndAlso mintExchangeId <> EX_USE_VALUE AndAlso mintMarketId <> SELRANEX_CURRENCY_VALUE AndAlso mobjCashOrderInfo.DisclosedVolume.Trim.Length > 0 AndAlso Long.Parse(mobjCashOrderInfo.DisclosedVolume) > 0 AndAlso (Long.Parse(mobjCashOrderInfo.DisclosedVolume) Mod Long.Parse(mobjCashOrderInfo.SecurityInfo.BoardLotQuantity)) <> 0 Then
            strValidateText = "Please enter a valid Disclosed Qty which is multiple of " & mobjCashOrderInfo.SecurityInfo.BoardLotQuantity
            pstrError = strValidateText
            txtDisclosedVolume.Focus()
            Return False
        End If
        ' Sets the minimum disclosed share. Commodities on EX_MCX_VALUE or EX_DGCX_VALUE use 25,
        ' currency on EX_MCX_VALUE uses 20, and every other case uses 10.
        If mintMarketId = SELRANEX_COMMODITIES_VALUE Then
            If mintExchangeId = EX_MCX_VALUE OrElse mintExchangeId = EX_DGCX_VALUE Then
                dblPercentage = 25
            End If
        ElseIf mintMarketId = SELRANEX_CURRENCY_VALUE Then
            If mintExchangeId = EX_MCX_VALUE Then
                dblPercentage = 20
            Else
                dblPercentage = 10
            End If
        Else
            dblPercentage = 10
        End If
        'Validate Disclosed Qty more than 10% of Qty
        If mintExchangeId <> EX_ZALVITRO_VALUE AndAlso mobjCashOrderInfo.DisclosedVolume.Trim.Length > 0 AndAlso Long.Parse(mobjCashOrderInfo.DisclosedVolume) > 0 AndAlso Double.Parse(mobjCashOrderInfo.DisclosedVolume) < (Double.Parse(mobjCashOrderInfo.Volume) * (dblPercentage / 100)) Then
            strValidateText = "Please enter a valid Disclosed Qty which more than " & dblPercentage & "% of Qty " & mobjCashOrderInfo.Volume & ". "
            pstrError = strValidateText
            txtDisclosedVolume.Focus()
            Return False
        End If

        'Validate Price
        If mintMarketId = SELRANEX_CURRENCY_VALUE Then
            ' Currency passes 4 where other markets pass 2. These are the same figures used as the
            ' decimal shift when the order value is computed below.
            strValidateText = UtilityValidateChar.ValidatePrice(mobjCashOrderInfo.Price, 9999999999.0, -9999999999.0, 4, True)
        Else
            strValidateText = UtilityValidateChar.ValidatePrice(mobjCashOrderInfo.Price, 9999999999.0, -9999999999.0, 2, True)
        End If
        If strValidateText.Trim.ToUpper <> "Success".ToUpper Then
            txtPrice.Focus()
            pstrError = strValidateText
            Return False
        End If

        ' This runs only with a positive price and not on ZALVITRO. When the security has its own
        ' default settings, its percentage is used and the global default is not consulted, even
        ' if that percentage is not numeric.
        If pblncheckProtPercn Then
            If mintExchangeId <> EX_ZALVITRO_VALUE AndAlso IsNumeric(mobjCashOrderInfo.Price) AndAlso CDbl(mobjCashOrderInfo.Price) > 0 Then
                If mobjCashOrderInfo.SecurityInfo.IsDefaultOrdSettings Then
                    If IsNumeric(mobjCashOrderInfo.SecurityInfo.defaultProtPer) Then
                        ' validateForProtPercentage fills pstrError itself, so a False result is
                        ' passed straight up. A security with its own settings but a non-numeric
                        ' percentage skips this check.
                        If Not validateForProtPercentage(mobjCashOrderInfo.SecurityInfo.defaultProtPer, pstrError) Then
                            Return False
                        End If
                    End If
                ElseIf gblnUseDefaultProtectionPercentage Then
                    ' The global default percentage is used only when the security has no default
                    ' settings of its own and the global switch is on.
                    If Not validateForProtPercentage(glngDefaultProtectionPercentage, pstrError) Then
                        Return False
                    End If
                End If
            End If
        End If



        '"Max Order Value"
        'price * qty <=  allowed price * qty

        If IsNumeric(gstrMaxOrderValue) Then
            ' The order value is worked out in hundredths to match gstrMaxOrderValue, which the
            ' error message divides by 100. For example, a non-currency price of 123.45 shifted
            ' two places gives 12345. Multiplied by a volume of 10 that is 123450, or 1234.50.
            If Me.mintMarketId = SELRANEX_CURRENCY_VALUE Then
                If Me.mintExchangeId = EX_USE_VALUE Then
                    ' Currency on EX_USE_VALUE also multiplies by the board lot. A price of
                    ' 74.1234 gives 741234. With a volume of 2 and a lot of 1000, the value is
                    ' 741234 × 2 × 1000 / 100 = 14824680, or 148246.80.
                    lngValue = (Long.Parse(UtilityValidateChar.ShiftDecimalInText(mobjCashOrderInfo.Price, 4)) * Long.Parse(mobjCashOrderInfo.Volume) * mobjCashOrderInfo.SecurityInfo.BoardLotQuantity) / 100
                Else
                    ' Other currency orders scale the price to four decimals and divide by 100 to
                    ' match the limit's hundredths, rounded when stored in a Long.
                    lngValue = (Long.Parse(UtilityValidateChar.ShiftDecimalInText(mobjCashOrderInfo.Price, 4)) * Long.Parse(mobjCashOrderInfo.Volume)) / 100
                End If
            Else
                lngValue = Long.Parse(UtilityValidateChar.ShiftDecimalInText(mobjCashOrderInfo.Price, 2)) * Long.Parse(mobjCashOrderInfo.Volume)
            End If

            ' The limit is shown divided by 100 with two decimals, so a stored 1000000 reads as
            ' 10000.00.
            If CLng(gstrMaxOrderValue) < lngValue AndAlso Not pblnAllowValueAboveMaxValue Then
                strValidateText = "The value entered is more than the Maximum Value " & Format$(CLng(gstrMaxOrderValue) / 100, "###0.00") & " set."
                pstrError = strValidateText
                txtPrice.Focus()
                Return False
            End If
        End If

        ' The tick check applies only to these five exchanges and only to a positive price, so
        ' market orders with a zero price skip it. The shift must match the unit of TickSize: 7
        ' places for currency, 4 for ZALVITRO commodities and 2 (paise) otherwise.
        If mintExchangeId = EX_NSE_VALUE OrElse mintExchangeId = EX_NCDEX_VALUE OrElse mintExchangeId = EX_NMCE_VALUE OrElse mintExchangeId = EX_ZALVITRO_VALUE OrElse mintExchangeId = EX_USE_VALUE Then
            If mobjCashOrderInfo.Price.Length > 0 AndAlso CDbl(mobjCashOrderInfo.Price.Trim) > 0 Then
                If Me.mintMarketId = SELRANEX_CURRENCY_VALUE Then
                    ' For example, a tick of 25000 is shown as 0.0025 Rupees. A price of 74.1225
                    ' shifts to 741225000, which divides exactly by 25000 and passes.
                    If CLng(UtilityValidateChar.ShiftDecimalInText(mobjCashOrderInfo.Price, 7)) Mod mobjCashOrderInfo.SecurityInfo.TickSize <> 0 Then
                        strValidateText = "Please enter a valid Price which is a multiple of " & mobjCashOrderInfo.SecurityInfo.TickSize / 10000000 & " Rupees "
                        pstrError = strValidateText
                        txtPrice.Focus()
                        Return False
                    End If
                ElseIf mintExchangeId = EX_ZALVITRO_VALUE AndAlso mintMarketId = SELRANEX_COMMODITIES_VALUE Then
                    If CLng(UtilityValidateChar.ShiftDecimalInText(mobjCashOrderInfo.Price, 4)) Mod mobjCashOrderInfo.SecurityInfo.TickSize <> 0 Then
                        strValidateText = "Please enter a valid Price which is a multiple of " & mobjCashOrderInfo.SecurityInfo.TickSize / 10000 & " Rupees "
                        pstrError = strValidateText
                        txtPrice.Focus()
                        Return False
                    End If
                Else
                    ' With a tick of 5 paise, a price of 100.03 becomes 10003. 10003 Mod 5 = 3, so
                    ' it is rejected, while 100.05 passes.
                    If CLng(UtilityValidateChar.ShiftDecimalInText(mobjCashOrderInfo.Price, 2)) Mod mobjCashOrderInfo.SecurityInfo.TickSize <> 0 Then
                        strValidateText = "Please enter a valid Price which is a multiple of " & mobjCashOrderInfo.SecurityInfo.TickSize & " paise"
                        pstrError = strValidateText
                        txtPrice.Focus()
                        Return False
                    End If
                End If
            End If
        End If


        'Validate Trigger Price...precision
        If mintExchangeId = EX_NMCE_VALUE Then
            ' EX_NMCE_VALUE passes 99.9 and 0.0 where other exchanges pass ±9999999999.0. Currency
            ' again uses 4 instead of 2.
            strValidateText = UtilityValidateChar.ValidatePrice(mobjCashOrderInfo.TriggerPrice, 99.9, 0.0, 4, True)
        ElseIf Me.mintMarketId = SELRANEX_CURRENCY_VALUE Then
            strValidateText = UtilityValidateChar.ValidatePrice(mobjCashOrderInfo.TriggerPrice, 9999999999.0, -9999999999.0, 4, True)
        Else
            strValidateText = UtilityValidateChar.ValidatePrice(mobjCashOrderInfo.TriggerPrice, 9999999999.0, -9999999999.0, 2, True)
        End If
        If strValidateText.Trim.ToUpper <> "Success".ToUpper Then
            pstrError = strValidateText
            txtTriggerPrice.Focus()
            Return False
        End If

        ' Both stop-loss order types need a trigger. Blank or zero is rejected before any
        ' comparison with the price.
        If mobjCashOrderInfo.OrderType = ORDER_TYPE_STOPLOSS_NONCONV_VALUE OrElse mobjCashOrderInfo.OrderType = ORDER_TYPE_SL_VALUE Then
            If (mobjCashOrderInfo.TriggerPrice.Length = 0) OrElse (CDbl(mobjCashOrderInfo.TriggerPrice.Trim) = 0) Then
                strValidateText = "Please enter TriggerPrice for StopLoss order."
                pstrError = strValidateText
                txtTriggerPrice.Focus()
                Return False
            End If
        End If

        ' For ZALVITRO OCO orders the direction is the reverse of the general rule below: a sell
        ' trigger may not exceed the price, and a buy trigger may not be below it. For example, a
        ' buy at 100.00 with a trigger of 99.50 compares 9950 < 10000 and fails. A blank or zero
        ' trigger skips the check, but a positive trigger with a blank price fails.
        If mintExchangeId = EX_ZALVITRO_VALUE And mobjCashOrderInfo.OrderType = ORDER_TYPE_OCO_VALUE Then
            If mobjCashOrderInfo.TriggerPrice.Length > 0 Then
                ' Both prices are multiplied by 100 and stored as Long, so they are compared in
                ' hundredths after rounding.
                lngTriggerPrice = CDbl(mobjCashOrderInfo.TriggerPrice) * 100
                If lngTriggerPrice > 0 Then
                    If mobjCashOrderInfo.Price.Length > 0 Then
                        lngPrice = CDbl(mobjCashOrderInfo.Price) * 100
                        If lngPrice <> 0 Then
                            If mobjCashOrderInfo.BuySellIndicator.ToUpper = SELL.ToUpper Then
                                If lngTriggerPrice > lngPrice Then
                                    strValidateText = "The Trigger Price should be less than the Price."
                                    pstrError = strValidateText
                                    txtTriggerPrice.Focus()
                                    Return False
                                End If
                            Else
                                If lngTriggerPrice < lngPrice Then
                                    strValidateText = "The Trigger Price should be greater than the Price."
                                    pstrError = strValidateText
                                    txtTriggerPrice.Focus()
                                    Return False
                                End If
                            End If
                        End If
                    Else
                        strValidateText = "Please enter a valid Price and Trigger Price"
                        pstrError = strValidateText
                        txtTriggerPrice.Focus()
                        Return False
                    End If
                End If
            End If
        End If


        ' EX_NMCE_VALUE, EX_ZALVITRO_VALUE and EX_USE_VALUE are excluded, so ZALVITRO orders that
        ' are not OCO get no trigger direction check at all. For example, a buy at 200.00 with a
        ' trigger of 201.00 fails, and a sell at 200.00 with a trigger of 199.00 fails.
        If mintExchangeId <> EX_NMCE_VALUE AndAlso mintExchangeId <> EX_ZALVITRO_VALUE AndAlso mintExchangeId <> EX_USE_VALUE Then
            If mobjCashOrderInfo.TriggerPrice.Length > 0 Then
                lngTriggerPrice = CDbl(mobjCashOrderInfo.TriggerPrice) * 100
                If lngTriggerPrice > 0 Then
                    If mobjCashOrderInfo.Price.Length > 0 Then
                        lngPrice = CDbl(mobjCashOrderInfo.Price) * 100
                        If lngPrice <> 0 Then
                            If mobjCashOrderInfo.BuySellIndicator.ToUpper = BUY.ToUpper Then
                                If lngTriggerPrice > lngPrice Then
                                    strValidateText = "The Trigger Price should be less than the Price."
                                    pstrError = strValidateText
                                    txtTriggerPrice.Focus()
                                    Return False
                                End If
                            Else
                                If lngTriggerPrice < lngPrice Then
                                    strValidateText = "The Trigger Price should be greater than the Price."
                                    pstrError = strValidateText
                                    txtTriggerPrice.Focus()
                                    Return False
                                End If
                            End If
                        End If
                    Else
                        strValidateText = "Please enter a valid Price and Trigger Price"
                        pstrError = strValidateText
                        txtTriggerPrice.Focus()
                        Return False
                    End If
                End If
            End If
        End If


        ' The trigger tick check uses the same exchanges and scales as the price check. It runs
        ' for any non-blank trigger; a zero trigger divides evenly and passes.
        If mintExchangeId = EX_NSE_VALUE _
            OrElse mintExchangeId = EX_NCDEX_VALUE _
            OrElse mintExchangeId = EX_NMCE_VALUE _
            OrElse mintExchangeId = EX_ZALVITRO_VALUE _
            OrElse mintExchangeId = EX_USE_VALUE Then

            If mobjCashOrderInfo.TriggerPrice.Length > 0 Then
                If mintMarketId = SELRANEX_CURRENCY_VALUE Then
                    'Support of 7 digit decimal places for forex segment.
                    If CLng(UtilityValidateChar.ShiftDecimalInText(mobjCashOrderInfo.TriggerPrice, 7)) Mod mobjCashOrderInfo.SecurityInfo.TickSize <> 0 Then
                        strValidateText = "Please enter a valid Trigger Price which is a multiple of " & mobjCashOrderInfo.SecurityInfo.TickSize / 10000000 & " Rupees "
                        pstrError = strValidateText
                        txtTriggerPrice.Focus()
                        Return False
                    End If
                ElseIf ((mintExchangeId = EX_NSE_VALUE _
                        OrElse mintExchangeId = EX_ZALVITRO_VALUE) _
                        AndAlso mintMarketId = SELRANEX_COMMODITIES_VALUE) Then

                    ' Commodity triggers on NSE or ZALVITRO use four decimals, like the ZALVITRO commodity
                    ' price check.
                    If CLng(UtilityValidateChar.ShiftDecimalInText(mobjCashOrderInfo.TriggerPrice, 4)) Mod mobjCashOrderInfo.SecurityInfo.TickSize = 0 Then
                        'AOK
                    Else
                        strValidateText = "Please enter a valid Trigger Price which is a multiple of " & mobjCashOrderInfo.SecurityInfo.TickSize / 10000 & " paise "
                        pstrError = strValidateText
                        txtTriggerPrice.Focus()
                        Return False
                    End If

                ElseIf CLng(UtilityValidateChar.ShiftDecimalInText(mobjCashOrderInfo.TriggerPrice, 2)) Mod mobjCashOrderInfo.SecurityInfo.TickSize <> 0 Then
                    strValidateText = "Please enter a valid Trigger Price which is a multiple of " & mobjCashOrderInfo.SecurityInfo.TickSize & " paise"
                    pstrError = strValidateText
                    txtTriggerPrice.Focus()
                    Return False
                End If
            End If
        End If


        'validation for Qty multiple of Lot Size
        If mintExchangeId <> EX_MCX_VALUE AndAlso mintExchangeId <> EX_DGCX_VALUE AndAlso mintExchangeId <> EX_USE_VALUE AndAlso mintMarketId <> SELRANEX_CURRENCY_VALUE Then
            ' Decimal arithmetic is used for the lot multiple. With a lot of 75, a volume of 150
            ' passes and 100 leaves 25 and is rejected. The exclusions match the
            ' disclosed-quantity lot check.
            decVolume = CDec(mobjCashOrderInfo.Volume)
            decBoardLotQuantity = CDec(mobjCashOrderInfo.SecurityInfo.BoardLotQuantity)
            If decVolume Mod decBoardLotQuantity <> 0 Then
                strValidateText = "Please enter a valid Qty which is multiple of " & decBoardLotQuantity
                txtVolume.Focus()
                pstrError = strValidateText
                Return False
            End If
        End If


        'validation for Back office id is entered or not
        If mobjCashOrderInfo.BackOfficeId.Trim.Length = 0 Then
            ' A BackOfficeId made only of spaces counts as empty.
            strValidateText = "Please enter a BackOfficeId"
            pstrError = strValidateText
            ctlBackOfficeId.Focus()
            Return False
        End If


        'validation for placing order for self 
        If gblnDisallowOrderEntryForSelfFOR_C_OR_T AndAlso gobjUtilityLoginDetails.UserLoginId.Trim.ToUpper = mobjCashOrderInfo.BackOfficeId.Trim.ToUpper AndAlso mobjCashOrderInfo.ProClientIndicator = False Then
            ' Applies only when the global switch is on and the order is not marked pro. The login
            ' id and BackOfficeId are matched after trimming and ignoring case.
            strValidateText = "Order entry for self not allowed."
            pstrError = strValidateText
            ctlBackOfficeId.Focus()
            Return False
        End If
        ' Reached only when no check failed and every prompt that appeared was answered Yes.
        Return True

    End Function

End Class
