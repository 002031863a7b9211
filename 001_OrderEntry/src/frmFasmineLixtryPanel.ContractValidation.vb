' Checks a derivatives, currency or commodity order held in mobjDerOrderInfo against limits that
' depend on the exchange and market, sends it, and remembers client choices for the next order.
' ValidateOrderContract runs its checks in a fixed order. It stops at the first failure, puts the
' message in pstrError and moves focus to the control at fault. SaveOrderContract calls it, may
' ask the user to confirm a banned scrip, then tries the TCP socket before falling back to a
' server request. All three methods read the shared mintExchangeId, mintMarketId and
' mobjDerOrderInfo state and the global order settings.
Imports Utilities

Partial Public Class frmFasmineLixtryPanel

    Inherits System.Windows.Forms.Form

#Region "Derivatives Methods and Properties"


    ''' <summary>
    ''' Returns True only if every check passes. pblnAllowQtyAboveMaxQty turns off the maximum and
    ''' minimum quantity checks and the disclosed maximum check. pblnAllowValueAboveMaxValue turns
    ''' off only the order value limit. pblncheckProtPercn gates the protection percentage check.
    ''' Later checks call Long.Parse and CDbl on the volume and price text, so they depend on the
    ''' format checks near the top having passed.
    ''' </summary>
    Public Function ValidateOrderContract(ByRef pstrError As String, Optional ByRef pintPropertyId As Integer = Nothing, Optional ByVal pblnAllowQtyAboveMaxQty As Boolean = False, Optional ByVal pblnAllowValueAboveMaxValue As Boolean = False, Optional ByVal pblncheckProtPercn As Boolean = True) As Boolean
        'Function checks for errors in the input order  and returns true in case of success

        'the function sets the disclosed volume to 0 in case the disclosed volume is blank

        'All error messages are returned through pStrError() which Sends back error messages directly
        Dim decRemainder As Decimal
        ' decVolume and decRemainder are used only in the board lot quantity check near the end.
        ' decRemainder holds the board lot quantity itself, not a remainder.
        Dim decVolume As Decimal

        ' lngValue holds the order value in hundredths of a rupee, so it can be compared with
        ' gstrMaxOrderValue.
        Dim lngValue As Long
        ' lngPrice and lngTriggerPrice hold prices times 100, rounded to whole hundredths, for the
        ' trigger direction checks.
        Dim lngPrice As Long
        Dim lngTriggerPrice As Long

        Dim strValidation As String

        ' The starting value of 10 is always replaced by the branch below before it is used.
        Dim cutOffDiscVol As Double = 10


        If mintMarketId = Constants.General.SELRANEX_DERIVATIVE_VALUE OrElse mintMarketId = Constants.General.SELRANEX_CURRENCY_VALUE OrElse mintMarketId = Constants.General.SELRANEX_COMMODITIES_VALUE OrElse mintMarketId = Constants.General.SELRANEX_VELROREN_VALUE Then

            If mintMarketId <> Constants.General.SELRANEX_CURRENCY_VALUE Then

                If mintExchangeId = Constants.General.EX_USE_VALUE OrElse mintExchangeId = Constants.General.EX_ZALVITRO_VALUE Then

                    ' Contracts with a token of 10000000 or above are refused on USE and ZALVITRO for
                    ' every listed market except currency.
                    If mobjDerOrderInfo.Token >= 10000000 Then


                        pstrError = "Order Entry Not Allowed For The Scrip"
                        Return False

                    End If

                End If

            End If
        End If

        ' The returned string is either a success marker or a message ready to show to the user.
        strValidation = UtilityValidateChar.ValidateVolume(mobjDerOrderInfo.Volume, 9999999999, 1, 0, False)

        ' The match against "Success" ignores case and surrounding spaces. Any other text is shown
        ' as the error with "Quantity : " in front of it.
        If strValidation.Trim.ToUpper() <> "Success".ToUpper() Then
            pstrError = "Quantity : " & strValidation
            txtVolume.Focus()
            Return False
        End If

        ' A blank or non-numeric gstrMaxOrderQuantity turns off the limit. For example, a limit of
        ' 5000 rejects a volume of 6000 and accepts 5000.
        If IsNumeric(gstrMaxOrderQuantity) = True AndAlso pblnAllowQtyAboveMaxQty = False Then
            If CLng(gstrMaxOrderQuantity) < Long.Parse(mobjDerOrderInfo.Volume) Then
                pstrError = "The quantity entered is more than the Maximum Quantity " & gstrMaxOrderQuantity & " set."
                txtVolume.Focus()
                Return False
            End If
        End If


        ' This minimum check is also skipped when pblnAllowQtyAboveMaxQty is True, so that one
        ' flag relaxes both quantity bounds.
        If IsNumeric(gstrMinOrderQuantity) = True AndAlso pblnAllowQtyAboveMaxQty = False Then
            If CLng(gstrMinOrderQuantity) > Long.Parse(mobjDerOrderInfo.Volume) Then
                pstrError = "The quantity entered is less than the Minimum Quantity " & gstrMinOrderQuantity & " set."
                txtVolume.Focus()
                Return False
            End If
        End If


        If IsNumeric(gstrMaxOrderQuantity) = True AndAlso pblnAllowQtyAboveMaxQty = False Then

            ' A blank disclosed volume becomes 0 only inside this branch. When no numeric maximum
            ' is set, it stays blank, and the length guards below skip the disclosed checks.
            If mobjDerOrderInfo.DisclosedVolume.Trim.Length = 0 Then
                mobjDerOrderInfo.DisclosedVolume = 0
            End If

            ' A disclosed quantity over the global maximum is rejected even if the total volume
            ' passed. Because of the blank-to-zero step above, Long.Parse always has digits to
            ' read here.
            If CLng(gstrMaxOrderQuantity) < Long.Parse(mobjDerOrderInfo.DisclosedVolume) Then
                pstrError = "The Disclosed quantity entered is more than the Maximum Quantity " & gstrMaxOrderQuantity & " set."
                txtDisclosedVolume.Focus()
                Return False
            End If
        End If


        ' Both fields must be non-blank for the comparison. A volume of 100 with a disclosed
        ' quantity of 150 is rejected, and equal values pass.
        If mobjDerOrderInfo.DisclosedVolume.Trim.Length > 0 Then
            If mobjDerOrderInfo.Volume.Trim.Length > 0 Then
                If Long.Parse(mobjDerOrderInfo.DisclosedVolume) > Long.Parse(mobjDerOrderInfo.Volume) Then
                    pstrError = "The Disclosed quantity cannot be greater than the actual quantity."
                    txtDisclosedVolume.Focus()
                    Return False
                End If
            End If
        End If

        'DISCLOSED VOLUME Will have to be entered in multiples of BLQ
        If mintExchangeId <> Constants.General.EX_MCX_VALUE AndAlso mintExchangeId <> Constants.General.EX_DGCX_VALUE AndAlso _
            mintExchangeId <> Constants.General.EX_ZALVITRO_VALUE AndAlso mintMarketId <> Constants.General.SELRANEX_COMMODITIES_VALUE AndAlso _
            mintExchangeId <> Constants.General.EX_USE_VALUE AndAlso mintMarketId <> Constants.General.SELRANEX_CURRENCY_VALUE Then
            ' The rule applies only outside MCX, DGCX, ZALVITRO and USE and outside the
            ' commodities and currency markets. A disclosed quantity of zero is skipped as "not
            ' disclosed".
            If mobjDerOrderInfo.DisclosedVolume.Trim.Length > 0 Then
                If Long.Parse(mobjDerOrderInfo.DisclosedVolume) > 0 Then
                    ' Example: with a board lot of 50, a disclosed quantity of 75 leaves 25 and is
                    ' rejected, while 100 passes.
                    If Long.Parse(mobjDerOrderInfo.DisclosedVolume) Mod Long.Parse(mobjDerOrderInfo.ContractInfo.BoardLotQuantity) <> 0 Then ' if multilple of BLQ
                        pstrError = "Please enter a valid Disclosed Qty which is multiple of " & mobjDerOrderInfo.ContractInfo.BoardLotQuantity
                        txtDisclosedVolume.Focus()
                        Return False
                    End If
                End If
            End If
        End If

        'in case of commodities the disclosed volume has to be at least 25% of total volume
        'following if block does the justice

        If mintMarketId = Constants.General.SELRANEX_COMMODITIES_VALUE AndAlso (mintExchangeId = Constants.General.EX_MCX_VALUE OrElse mintExchangeId = Constants.General.EX_DGCX_VALUE) Then
            ' MCX and DGCX commodities need at least 25% disclosed, MCX currency needs 20%, and
            ' everything else needs 10%. ZALVITRO orders never reach the check that uses this value.
            cutOffDiscVol = 25
        ElseIf (mintMarketId = Constants.General.SELRANEX_CURRENCY_VALUE) AndAlso (mintExchangeId = Constants.General.EX_MCX_VALUE) Then
            cutOffDiscVol = 20
        Else
            cutOffDiscVol = 10
        End If

        If mintExchangeId <> Constants.General.EX_ZALVITRO_VALUE Then
            If mobjDerOrderInfo.DisclosedVolume.Trim.Length > 0 Then
                If Long.Parse(mobjDerOrderInfo.DisclosedVolume) > 0 Then

                    ' Example: a volume of 1000 with a cutoff of 25 needs at least 250 disclosed,
                    ' so 200 fails and 250 passes. A zero disclosed quantity skips this check
                    ' because of the guard above.
                    If Double.Parse(mobjDerOrderInfo.DisclosedVolume) < Double.Parse(mobjDerOrderInfo.Volume) * (cutOffDiscVol / 100) Then
                        pstrError = "Please enter a valid Disclosed Qty which more than " & cutOffDiscVol & "% of Qty " & mobjDerOrderInfo.Volume & ". "
                        txtDisclosedVolume.Focus()
                        Return False
                    End If
                End If
            End If
        End If

        'For price 
        If mintMarketId = Constants.General.SELRANEX_CURRENCY_VALUE Then
            ' Currency passes 4 as the precision argument and other markets pass 2. These match
            ' the four and two places that the value and tick calculations below shift the price
            ' by.
            strValidation = UtilityValidateChar.ValidatePrice(mobjDerOrderInfo.Price, 9999999999, -9999999999, 4, True)
        Else
            strValidation = UtilityValidateChar.ValidatePrice(mobjDerOrderInfo.Price, 9999999999, -9999999999, 2, True)
        End If

        If strValidation.Trim.ToUpper() <> "Success".ToUpper() Then
            txtPrice.Focus()
            ' Unlike the quantity message, the price message is returned without a prefix.
            pstrError = strValidation
            Return False
        End If

        ' The protection percentage applies only off ZALVITRO and outside the derivatives and currency
        ' markets, and only for a positive price. The contract's own default takes precedence over
        ' the global one. If the contract uses defaults but holds a non-numeric percentage, no
        ' check runs.
        If pblncheckProtPercn = True Then
            If mintExchangeId <> Constants.General.EX_ZALVITRO_VALUE AndAlso mintMarketId <> Constants.General.SELRANEX_DERIVATIVE_VALUE AndAlso mintMarketId <> Constants.General.SELRANEX_CURRENCY_VALUE Then
                ' A price that is non-numeric, zero or negative skips the protection check
                ' entirely.
                If IsNumeric(mobjDerOrderInfo.Price) = True AndAlso CDbl(mobjDerOrderInfo.Price) > 0 Then
                    If mobjDerOrderInfo.ContractInfo.IsDefaultOrdSettings Then
                        If IsNumeric(mobjDerOrderInfo.ContractInfo.defaultProtPer) Then
                            ' pstrError is passed to validateForProtPercentage, and a False result
                            ' from it ends validation at once.
                            If validateForProtPercentage(CDbl(mobjDerOrderInfo.ContractInfo.defaultProtPer), pstrError) = False Then
                                Return False
                            End If
                        End If
                    ElseIf gblnUseDefaultProtectionPercentage = True Then
                        If validateForProtPercentage(glngDefaultProtectionPercentage, pstrError) = False Then
                            Return False
                        End If
                    End If
                End If
            End If
        End If

        ' Price text is shifted into whole units and multiplied by the volume. Example for a
        ' non-currency order: a price of 250.50 becomes 25050, and times 100 that gives 2,505,000,
        ' or 25,050.00 rupees in hundredths. A non-numeric gstrMaxOrderValue skips the whole
        ' block.
        If IsNumeric(gstrMaxOrderValue) = True Then
            If mintMarketId = Constants.General.SELRANEX_CURRENCY_VALUE Then
                If mintExchangeId = Constants.General.EX_USE_VALUE Then
                    ' For USE currency, a price of 83.2500 shifted four places is 832500. Times a
                    ' volume of 1 and a board lot of 1000, then divided by 100, that gives
                    ' 8,325,000 hundredths, which is 83,250.00.
                    lngValue = CLng((Long.Parse(UtilityValidateChar.ShiftDecimalInText(mobjDerOrderInfo.Price, 4))) * (Long.Parse(mobjDerOrderInfo.Volume)) * mobjDerOrderInfo.ContractInfo.BoardLotQuantity / 100)
                Else
                    ' Without the board lot, the /100 brings the four-place shift down to
                    ' hundredths. The "/" gives a Double that is rounded when it is assigned to
                    ' the Long.
                    lngValue = (Long.Parse(UtilityValidateChar.ShiftDecimalInText(mobjDerOrderInfo.Price, 4))) * (Long.Parse(mobjDerOrderInfo.Volume)) / 100
                End If
            Else
                lngValue = (Long.Parse(UtilityValidateChar.ShiftDecimalInText(mobjDerOrderInfo.Price, 2))) * (Long.Parse(mobjDerOrderInfo.Volume))
            End If

            ' The value is computed even when pblnAllowValueAboveMaxValue is True. The flag only
            ' stops the rejection.
            If CLng(gstrMaxOrderValue) < lngValue AndAlso pblnAllowValueAboveMaxValue = False Then
                ' gstrMaxOrderValue is stored in hundredths and is divided by 100 for display.
                pstrError = "The value entered is more than the Maximum Value " & Format((CLng(gstrMaxOrderValue) / 100), "###0.00") & " set."
                txtPrice.Focus()
                Return False
            End If
        End If

        'price should be multiples of the tick size
        If mintExchangeId = Constants.General.EX_NSE_VALUE OrElse mintExchangeId = Constants.General.EX_NCDEX_VALUE OrElse _
            mintExchangeId = Constants.General.EX_NMCE_VALUE OrElse mintExchangeId = Constants.General.EX_ZALVITRO_VALUE OrElse _
            mintExchangeId = Constants.General.EX_USE_VALUE Then
            ' Tick checks run only on NSE, NCDEX, NMCE, ZALVITRO and USE, and only for a positive
            ' price. Zero or blank prices are left to the other checks.
            If mobjDerOrderInfo.Price.Length > 0 Then
                If CDbl(mobjDerOrderInfo.Price.Trim) > 0 Then
                    If mintMarketId = Constants.General.SELRANEX_CURRENCY_VALUE Then
                        ' The price is shifted into the same units as TickSize before Mod: seven
                        ' places for currency, four for ZALVITRO commodities, and two (paise)
                        ' otherwise. With a tick of 5 paise, 100.05 gives 10005 and passes, while
                        ' 100.03 gives 10003 and fails.
                        If CLng(UtilityValidateChar.ShiftDecimalInText(mobjDerOrderInfo.Price, 7)) Mod mobjDerOrderInfo.ContractInfo.TickSize <> 0 Then
                            'message error
                            pstrError = "Please enter a valid Price which is a multiple of " & mobjDerOrderInfo.ContractInfo.TickSize / 10000000 & " Rupees "
                            txtPrice.Focus()
                            Return False
                        End If
                    ElseIf mintExchangeId = Constants.General.EX_ZALVITRO_VALUE AndAlso mintMarketId = Constants.General.SELRANEX_COMMODITIES_VALUE Then
                        ' For ZALVITRO commodities the tick is in ten-thousandths of a rupee. A
                        ' tick of 25 is shown as 0.0025, and 100.0030 becomes 1000030, which
                        ' leaves 5 and fails.
                        If CLng(UtilityValidateChar.ShiftDecimalInText(mobjDerOrderInfo.Price, 4)) Mod mobjDerOrderInfo.ContractInfo.TickSize <> 0 Then
                            'message error
                            pstrError = "Please enter a valid Price which is a multiple of " & mobjDerOrderInfo.ContractInfo.TickSize / 10000 & " Rupees "
                            txtPrice.Focus()
                            Return False
                        End If
                    Else
                        ' Here the tick is compared and shown as a raw count of paise.
                        If CLng(UtilityValidateChar.ShiftDecimalInText(mobjDerOrderInfo.Price, 2)) Mod mobjDerOrderInfo.ContractInfo.TickSize <> 0 Then
                            'message error
                            pstrError = "Please enter a valid Price which is a multiple of " & mobjDerOrderInfo.ContractInfo.TickSize & " paise"
                            txtPrice.Focus()
                            Return False
                        End If
                    End If
                End If
            End If
        End If

        'For Trigger Price
        If mintExchangeId = Constants.General.EX_NMCE_VALUE Then
            ' NMCE triggers get bounds of 99.9 and 0 instead of the wide range used for every
            ' other exchange.
            strValidation = UtilityValidateChar.ValidatePrice(mobjDerOrderInfo.TriggerPrice, 99.9, 0, 4, True)
        ElseIf mintMarketId = Constants.General.SELRANEX_CURRENCY_VALUE Then
            strValidation = UtilityValidateChar.ValidatePrice(mobjDerOrderInfo.TriggerPrice, 9999999999, -9999999999, 4, True)
        Else
            strValidation = UtilityValidateChar.ValidatePrice(mobjDerOrderInfo.TriggerPrice, 9999999999, -9999999999, 2, True)
        End If

        If strValidation.Trim.ToUpper() <> "Success".ToUpper() Then
            pstrError = strValidation
            txtTriggerPrice.Focus()
            Return False
        End If

        'Adding validations for StopLoss
        If mobjDerOrderInfo.OrderType = Constants.General.ORDER_TYPE_STOPLOSS_NONCONV_VALUE OrElse mobjDerOrderInfo.OrderType = Constants.General.ORDER_TYPE_SL_VALUE Then 'order type is StopLoss
            ' Either stop-loss order type needs a non-zero trigger price. A blank trigger is
            ' caught by its length before CDbl runs.
            If mobjDerOrderInfo.TriggerPrice.Length = 0 OrElse CDbl(mobjDerOrderInfo.TriggerPrice.Trim) = 0 Then 'Trigger price is blank OR zero
                pstrError = "Please enter TriggerPrice for StopLoss order."
                txtTriggerPrice.Focus()
                Return False
            End If
        End If

        ' ZALVITRO OCO orders use the opposite direction to the general rule below. A sell needs the
        ' trigger at or below the price, and a buy needs it at or above. Equal prices pass in both
        ' cases.
        If mintExchangeId = Constants.General.EX_ZALVITRO_VALUE And mobjDerOrderInfo.OrderType = Constants.General.ORDER_TYPE_OCO_VALUE Then
            If mobjDerOrderInfo.TriggerPrice.Length > 0 Then
                ' Multiplying by 100 and storing the result in a Long rounds to whole hundredths.
                ' For example, 100.256 becomes 10026.
                lngTriggerPrice = CDbl(mobjDerOrderInfo.TriggerPrice) * 100
                If lngTriggerPrice > 0 Then
                    If mobjDerOrderInfo.Price.Length > 0 Then
                        lngPrice = CDbl(mobjDerOrderInfo.Price) * 100
                        ' A price that rounds to zero skips the direction check but is not
                        ' rejected.
                        If lngPrice <> 0 Then
                            If mobjDerOrderInfo.BuySellIndicator.ToUpper = Constants.General.SELL.ToUpper Then

                                If lngTriggerPrice > lngPrice Then
                                    pstrError = "The Trigger Price should be less than the Price."
                                    txtTriggerPrice.Focus()
                                    Return False
                                End If
                            Else
                                If lngTriggerPrice < lngPrice Then
                                    pstrError = "The Trigger Price should be greater than the Price."
                                    txtTriggerPrice.Focus()
                                    Return False
                                End If
                            End If
                        End If

                    Else
                        ' A positive trigger with a blank price is rejected, so the direction
                        ' check cannot be bypassed by leaving the price empty.
                        pstrError = "Please enter a valid Price and Trigger Price"
                        txtTriggerPrice.Focus()
                        Return False

                    End If
                End If
            End If

        End If

        ' Outside NMCE, ZALVITRO and USE, a buy needs the trigger at or below the price and a sell
        ' needs it at or above. On ZALVITRO only OCO orders get a trigger-against-price check. A
        ' positive trigger with no price is rejected.
        If mintExchangeId <> Constants.General.EX_NMCE_VALUE AndAlso mintExchangeId <> Constants.General.EX_ZALVITRO_VALUE AndAlso mintExchangeId <> Constants.General.EX_USE_VALUE Then
            If mobjDerOrderInfo.TriggerPrice.Length > 0 Then
                ' Both values are rounded to hundredths, so four-place prices that differ by less
                ' than half a hundredth compare as equal. For example, 83.2525 and 83.2530 both
                ' become 8325.
                lngTriggerPrice = CDbl(mobjDerOrderInfo.TriggerPrice) * 100
                If lngTriggerPrice > 0 Then
                    If mobjDerOrderInfo.Price.Length > 0 Then
                        lngPrice = CDbl(mobjDerOrderInfo.Price) * 100
                        If lngPrice <> 0 Then
                            If mobjDerOrderInfo.BuySellIndicator.ToUpper = Constants.General.BUY.ToUpper Then

                                ' Example: a buy at a price of 100.00 with a trigger of 101.00
                                ' compares 10100 with 10000 and is rejected.
                                If lngTriggerPrice > lngPrice Then
                                    pstrError = "The Trigger Price should be less than the Price."
                                    txtTriggerPrice.Focus()
                                    Return False
                                End If
                            Else
                                If lngTriggerPrice < lngPrice Then
                                    pstrError = "The Trigger Price should be greater than the Price."
                                    txtTriggerPrice.Focus()
                                    Return False
                                End If
                            End If
                        End If

                    Else
                        pstrError = "Please enter a valid Price and Trigger Price"
                        txtTriggerPrice.Focus()
                        Return False

                    End If
                End If
            End If
        End If

        'trigger price should be multiples of the tick size
        If mintExchangeId = Constants.General.EX_NSE_VALUE OrElse mintExchangeId = Constants.General.EX_NCDEX_VALUE OrElse _
            mintExchangeId = Constants.General.EX_NMCE_VALUE OrElse mintExchangeId = Constants.General.EX_ZALVITRO_VALUE OrElse _
            mintExchangeId = Constants.General.EX_USE_VALUE Then
            ' Unlike the price tick check, this one runs even for a blank-free zero trigger, and
            ' it also covers NSE commodities at four places.
            If mobjDerOrderInfo.TriggerPrice.Length > 0 Then
                If mintMarketId = Constants.General.SELRANEX_CURRENCY_VALUE Then
                    ' Currency triggers use seven places and ZALVITRO and NSE commodities use four,
                    ' while the price check gives four places to ZALVITRO alone. All other triggers use
                    ' two places. There is no positive-value guard here, but a zero trigger leaves
                    ' no remainder and passes.
                    If CLng(UtilityValidateChar.ShiftDecimalInText(mobjDerOrderInfo.TriggerPrice, 7)) Mod (mobjDerOrderInfo.ContractInfo.TickSize) <> 0 Then
                        'message error
                        pstrError = "Please enter a valid Trigger Price which is a multiple of " & mobjDerOrderInfo.ContractInfo.TickSize / 10000000 & " Rupees "
                        txtTriggerPrice.Focus()
                        Return False
                    End If
                Else
                    If (mintExchangeId = Constants.General.EX_ZALVITRO_VALUE OrElse mintExchangeId = Constants.General.EX_NSE_VALUE) AndAlso mintMarketId = Constants.General.SELRANEX_COMMODITIES_VALUE Then
                        If CLng(UtilityValidateChar.ShiftDecimalInText(mobjDerOrderInfo.TriggerPrice, 4)) Mod (mobjDerOrderInfo.ContractInfo.TickSize) <> 0 Then
                            'message error
                            pstrError = "Please enter a valid Trigger Price which is a multiple of " & mobjDerOrderInfo.ContractInfo.TickSize / 10000 & " paise "
                            txtTriggerPrice.Focus()
                            Return False
                        End If
                    Else
                        If CLng(UtilityValidateChar.ShiftDecimalInText(mobjDerOrderInfo.TriggerPrice, 2)) Mod (mobjDerOrderInfo.ContractInfo.TickSize) <> 0 Then
                            'message error
                            pstrError = "Please enter a valid Trigger Price which is a multiple of " & mobjDerOrderInfo.ContractInfo.TickSize & " paise"
                            txtTriggerPrice.Focus()
                            Return False
                        End If
                    End If
                End If
            End If
        End If

        'Quantity will have to be entered in multiples of BLQ
        If mintExchangeId <> Constants.General.EX_MCX_VALUE AndAlso mintExchangeId <> Constants.General.EX_DGCX_VALUE AndAlso mintExchangeId <> Constants.General.EX_ZALVITRO_VALUE AndAlso mintMarketId <> Constants.General.SELRANEX_COMMODITIES_VALUE AndAlso _
            mintExchangeId <> Constants.General.EX_USE_VALUE AndAlso _
            mintMarketId <> Constants.General.SELRANEX_CURRENCY_VALUE Then
            ' Volume and board lot are converted to Decimal for the Mod. A volume of 130 with a
            ' lot of 50 leaves 30 and is rejected, while 150 passes. A board lot of zero would
            ' make the Decimal Mod throw.
            decVolume = CDec((mobjDerOrderInfo.Volume))
            decRemainder = CDec((mobjDerOrderInfo.ContractInfo.BoardLotQuantity))
            If (decVolume Mod decRemainder) <> 0 Then
                pstrError = "Please enter a valid Qty which is multiple of " & decRemainder
                txtVolume.Focus()
                Return False
            End If
        End If

        ' The back-office id is checked after all numeric rules, so numeric errors are reported
        ' first.
        If mobjDerOrderInfo.BackOfficeId.Trim.Length = 0 Then
            pstrError = "Please enter a BackOfficeId"
            ctlBackOfficeId.Focus()
            Return False
        End If

        ' When this setting is on, the login id is compared with the back-office id, ignoring case
        ' and spaces. A match is refused only when ProClientIndicator is False.
        If gblnDisallowOrderEntryForSelfFOR_C_OR_T Then

            If gobjUtilityLoginDetails.UserLoginId.Trim.ToUpper = mobjDerOrderInfo.BackOfficeId.Trim.ToUpper AndAlso mobjDerOrderInfo.ProClientIndicator = False Then
                pstrError = "Order entry for self not allowed."
                ctlBackOfficeId.Focus()
                Return False
            End If

        End If

        Return True

    End Function

    ''' <summary>
    ''' Once validation passes, the method sends the order by one of three routes and closes the
    ''' form after a send. If validation fails or the user declines the banned-period prompt, the
    ''' form stays open.
    ''' </summary>
    Private Sub SaveOrderContract()
        '------------------------------------------------------------------------------
        'Purpose: Validating the order and sending its details to the server

        '------------------------------------------------------------------------------

        Dim lblnDone As Boolean



        ' Nothing is sent unless validation succeeds.
        If ValidateOrderContract() = True Then

            'Check for banned securities
            If mintExchangeId = Constants.General.EX_ZALVITRO_VALUE OrElse mintExchangeId = Constants.General.EX_NSE_VALUE Then
                If mintMarketId = Constants.General.SELRANEX_DERIVATIVE_VALUE Then
                    If mintExchangeId = Constants.General.EX_ZALVITRO_VALUE Then
                        ' ContractInfo must be a ZALVITROContract here, or CType throws.
                        If CType(mobjDerOrderInfo.ContractInfo, ZALVITROContract).IsInBannedPeroid Then
                            If MessageBox_Show(Me, "The Underlying Scrip is in Banned Period. Do you still want to continue?", gstrMyTitle, gstrMyTitle, Windows.Forms.MessageBoxButtons.YesNo, Windows.Forms.MessageBoxIcon.Information) = Windows.Forms.DialogResult.No Then
                                Exit Sub
                            End If
                        End If
                    ElseIf mintExchangeId = Constants.General.EX_NSE_VALUE Then
                        ' For NSE, ContractInfo must be an NSEContract or the cast throws.
                        If CType(mobjDerOrderInfo.ContractInfo, NSEContract).IsInBannedPeroid Then
                            If MessageBox_Show(Me, "The Underlying Scrip is in Banned Period. Do you still want to continue?", gstrMyTitle, gstrMyTitle, Windows.Forms.MessageBoxButtons.YesNo, Windows.Forms.MessageBoxIcon.Information) = Windows.Forms.DialogResult.No Then
                                Exit Sub
                            End If
                        End If
                    End If
                End If
            End If

            ' The socket route is tried only when a socket exists, TCP ordering is on and the
            ' socket is connected. lblnDone starts as False, so any other case falls through to
            ' the server routes below.
            If Not gobjInteractiveSocket Is Nothing Then

                If gblnOrdOverTCP = True Then
                    If gobjInteractiveSocket.ConnectedToServer Then
                        ' A True result closes the form and stops the fallback below from sending
                        ' the order a second time.
                        lblnDone = SetValuesForOrderDtlsContract()
                        If lblnDone = True Then
                            Me.Close()
                        End If
                    End If
                End If

            End If

            ' Only one of these branches runs. The interactive IP setting takes precedence over
            ' the Mode-based plain server calls.
            If lblnDone = False Then
                ' This path uses the edit-order URL in Edit mode and the add-order URL otherwise,
                ' and it is checked before the Mode branches below.
                If gblnSendOrderOverInteractiveIP = True Then
                    GetDataFromInteractiveServer(If(Mode = OrderEntry.BuySellCashControl.MODES.Edit, Constants.OrderConstants.URL_EDIT_ORDER, Constants.OrderConstants.URL_ADD_ORDER), GetNamesContract, GetValuesContract(), False, mobjMessageArrivedDelegate, False, "")
                    Me.Close()
                ElseIf Mode = OrderEntry.BuySellCashControl.MODES.Add Then

                    ' Add and Edit differ only in the URL passed. Both send the same names and
                    ' values and then close the form.
                    GetDataFromServer(Constants.OrderConstants.URL_ADD_ORDER, GetNamesContract, GetValuesContract(), False, mobjMessageArrivedDelegate, False, "")


                    Me.Close()


                ElseIf Mode = OrderEntry.BuySellCashControl.MODES.Edit Then
                    ' In any mode other than Add or Edit, with the interactive IP route off,
                    ' nothing is sent and the form stays open.
                    GetDataFromServer(Constants.OrderConstants.URL_EDIT_ORDER, GetNamesContract, GetValuesContract(), False, mobjMessageArrivedDelegate, False, "")

                    Me.Close()


                End If
            End If

        End If


    End Sub


#End Region

    ''' <summary>
    ''' Saves the back-office id and client type so the next order can start with them. The id is
    ''' kept only when RETAIN_CLIENT is on, the user has sub-users and the mode is Add or Arbitrage.
    ''' An unchecked retain box clears it to an empty string.
    ''' </summary>
    Public Sub SetRetainClient()
        If Me.RETAIN_CLIENT = True Then
            If gobjUtilityLoginDetails.HasSubUsers = True Then
                If Mode = OrderEntry.BuySellCashControl.MODES.Add OrElse Mode = OrderEntry.BuySellCashControl.MODES.Arbitrage Then
                    If chkRetainClient.Checked Then
                        BACKOFFICE_ID_OF_PREVIOUS_ORDER = ctlBackOfficeId.SubUserDetail
                    Else
                        BACKOFFICE_ID_OF_PREVIOUS_ORDER = ""
                    End If
                End If
            End If
        End If
        ' The client type is recorded every time, whatever the retain settings or mode.
        CLIENT_TYPE_OF_PREVIOUS_ORDER = cboClientType.Text
    End Sub

End Class
