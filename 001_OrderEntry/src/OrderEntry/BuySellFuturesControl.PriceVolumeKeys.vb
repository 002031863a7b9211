' Lets the futures order-entry control move its price, trigger-price and quantity boxes with the
' arrow keys, and keeps back-office id details in step with the rest of the form. Price keys scale
' the contract's TickSize by market and exchange. They step the typed price by one tick, or four
' with Ctrl, then snap the text to the tick grid and pad it to the market's decimal places.
' Quantity keys step by the board lot, or by single units for some exchange and market pairs. Both
' key handlers read mobjOrderEntry.ContractInfo and reload it with SetScriptInfoDetails when its
' symbol differs from the contract selector's. Back-office id changes go out through the
' BackOfficeIdChanged event and come back through ReceiveBackOfficeIdChange, with
' mblnBackOfficeIDChanged stopping the echo.
Namespace OrderEntry
Partial Public Class BuySellFuturesControl
    Inherits OrderEntry.BuySellControlBase
    Implements IBuySellControl



    ''' <summary>
    ''' Shared by the price and trigger-price boxes; the sender decides which box is read and
    ''' rewritten. The work runs in three stages: find the tick size, step the parsed price, then
    ''' round and pad the text. Any exception, such as text that is not a number, ends the handler
    ''' quietly with whatever text had already been written.
    ''' </summary>
    Private Sub txtPrice_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPrice.KeyDown, txtTriggerPrice.KeyDown
        Try
            Dim dblTickSize As Double = 0
            Dim dblPriceCurrent As Double = 0
            Dim blnValueIsproper As Boolean = False
            Dim txtControlletPrice As System.Windows.Forms.TextBox
            Dim blnKeyFlag As Boolean = False
            Dim blnPriceChanged As Boolean = False


            txtControlletPrice = CType(sender, System.Windows.Forms.TextBox)

            ' The cached contract is reused only when its symbol matches the selector's, ignoring
            ' case and surrounding spaces; otherwise the Else branch reloads it first.
            If mobjOrderEntry.ContractInfo IsNot Nothing AndAlso mobjOrderEntry.ContractInfo.Symbol.Trim.ToUpper = ctlContractSelector.Symbol.Trim.ToUpper Then
                ' On spread contracts the keypad plus and minus keys are flagged as handled.
                ' Spread contracts are also allowed further down to step below one tick and to
                ' keep negative prices.
                If mobjOrderEntry.ContractInfo.IsSpreadContract = True Then
                    If e.KeyCode = Keys.Subtract OrElse e.KeyCode = Keys.Add Then
                        e.Handled = True
                    End If
                End If
                If mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) = Constants.General.SELRANEX_CURRENCY_VALUE Then
                    ' TickSize is scaled by market. Currency divides by 10000000, so 25000 gives
                    ' 0.0025. ZALVITRO/NSE commodities divide by 10000, so 100 gives 0.01. Everything
                    ' else divides by 100, so 5 gives 0.05.
                    dblTickSize = Double.Parse(mobjOrderEntry.ContractInfo.TickSize.ToString) / 10000000
                    ' blnKeyFlag marks a currency contract and is set only on this cached path. It
                    ' lets Down step past a price of exactly one tick and skips the clamp to zero.
                    ' The reload branch below leaves it False even for currency.
                    blnKeyFlag = True
                ElseIf mobjBusinessLogic.EMS.GetExchangeId(mobjOrderEntry.Exchange) = Constants.General.EX_ZALVITRO_VALUE OrElse mobjBusinessLogic.EMS.GetExchangeId(mobjOrderEntry.Exchange) = Constants.General.EX_NSE_VALUE Then
                    If mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) = Constants.General.SELRANEX_COMMODITIES_VALUE Then
                        dblTickSize = Double.Parse(mobjOrderEntry.ContractInfo.TickSize.ToString) / 10000
                    Else
                        dblTickSize = Double.Parse(mobjOrderEntry.ContractInfo.TickSize.ToString) / 100
                    End If
                Else
                    dblTickSize = Double.Parse(mobjOrderEntry.ContractInfo.TickSize.ToString) / 100
                End If
            Else
                ' Reloads contract details for the symbol now in the selector; with no contract
                ' the key is ignored. The tick-size rules below repeat the ones above.
                mobjOrderEntry.SetScriptInfoDetails()
                If mobjOrderEntry.ContractInfo Is Nothing Then
                    Exit Sub
                End If
                If mobjOrderEntry.ContractInfo.IsSpreadContract = True Then
                    If e.KeyCode = Keys.Subtract OrElse e.KeyCode = Keys.Add Then
                        e.Handled = True
                    End If
                End If
                If mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) = Constants.General.SELRANEX_CURRENCY_VALUE Then
                    dblTickSize = Double.Parse(mobjOrderEntry.ContractInfo.TickSize.ToString) / 10000000
                ElseIf mobjBusinessLogic.EMS.GetExchangeId(mobjOrderEntry.Exchange) = Constants.General.EX_ZALVITRO_VALUE OrElse mobjBusinessLogic.EMS.GetExchangeId(mobjOrderEntry.Exchange) = Constants.General.EX_NSE_VALUE Then
                    If mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) = Constants.General.SELRANEX_COMMODITIES_VALUE Then
                        dblTickSize = Double.Parse(mobjOrderEntry.ContractInfo.TickSize.ToString) / 10000
                    Else
                        dblTickSize = Double.Parse(mobjOrderEntry.ContractInfo.TickSize.ToString) / 100
                    End If
                Else
                    dblTickSize = Double.Parse(mobjOrderEntry.ContractInfo.TickSize.ToString) / 100
                End If
            End If

            ' Empty text or a lone "/" counts as a price of 0, so Up in an empty box gives one
            ' tick, or four with Ctrl.
            If (txtControlletPrice.Text.Trim.Length = 0) OrElse txtControlletPrice.Text.Trim = "/" Then
                dblPriceCurrent = 0
            Else
                dblPriceCurrent = CType(txtControlletPrice.Text, Double)
            End If

            If Math.Abs(dblPriceCurrent) <> dblPriceCurrent Then
                blnValueIsproper = True
            End If

            ' Ctrl+Down moves four ticks: 10.00 with a 0.05 tick becomes 9.80. No arrow key does
            ' anything when the tick size is 0 or less.
            If dblTickSize > 0 AndAlso e.KeyCode = Keys.Down AndAlso (e.Modifiers = Keys.Control OrElse e.Modifiers = Keys.ControlKey) Then

                ' A price equal to exactly one tick is left alone unless blnKeyFlag is set.
                ' Symbols longer than 6 characters may step to zero or below. Shorter ones step
                ' only while the result stays above zero, so 0.15 with a 0.05 tick stays 0.15
                ' instead of becoming -0.05.
                If dblPriceCurrent <> dblTickSize OrElse (blnKeyFlag) Then
                    If ctlContractSelector.Symbol.Length > 6 Then
                        txtControlletPrice.Text = (dblPriceCurrent - (dblTickSize * 4))
                    Else
                        If dblPriceCurrent - (dblTickSize * 4) > 0 Then
                            txtControlletPrice.Text = (dblPriceCurrent - (dblTickSize * 4))
                        End If
                    End If
                    blnPriceChanged = True
                End If
                ' Only when blnKeyFlag is False is a negative value, which a long symbol can
                ' reach, replaced by 0.
                If blnKeyFlag = False AndAlso CDbl(txtControlletPrice.Text.Trim) < 0 Then
                    txtControlletPrice.Text = "0"
                End If

            ElseIf dblTickSize > 0 AndAlso e.KeyCode = Keys.Up AndAlso (e.Modifiers = Keys.Control OrElse e.Modifiers = Keys.ControlKey) Then
                ' Ctrl+Up adds four ticks with no upper bound: 10.00 with a 0.05 tick becomes
                ' 10.20.
                txtControlletPrice.Text = (dblPriceCurrent + (dblTickSize * 4))
                blnPriceChanged = True

            ElseIf dblTickSize > 0 AndAlso e.KeyCode = Keys.Down Then

                ' ZALVITRO derivative symbols ending in "CFS" step down only when longer than 6
                ' characters, and they are never clamped to zero below. A symbol shorter than 3
                ' characters throws in Substring, and the key is ignored.
                If mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) = Constants.General.SELRANEX_DERIVATIVE_VALUE AndAlso mobjBusinessLogic.EMS.GetExchangeId(mobjOrderEntry.Exchange) = Constants.General.EX_ZALVITRO_VALUE AndAlso ctlContractSelector.Symbol.Substring(ctlContractSelector.Symbol.Length - 3) = "CFS" Then
                    If ctlContractSelector.Symbol.Length > 6 Then
                        txtControlletPrice.Text = (dblPriceCurrent - (dblTickSize * 1))
                    End If
                Else
                    ' Plain Down takes one tick under the same rule as Ctrl+Down. A price equal to
                    ' one tick stays put unless the contract is currency or a spread, and short
                    ' symbols never step to zero or below.
                    If dblPriceCurrent <> dblTickSize OrElse blnKeyFlag OrElse mobjOrderEntry.ContractInfo.IsSpreadContract Then
                        If ctlContractSelector.Symbol.Length > 6 Then
                            txtControlletPrice.Text = (dblPriceCurrent - (dblTickSize * 1))
                        ElseIf dblPriceCurrent - (dblTickSize * 1) > 0 Then
                            txtControlletPrice.Text = (dblPriceCurrent - (dblTickSize * 1))
                        End If
                        blnPriceChanged = True

                    ElseIf mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) = Constants.General.SELRANEX_CURRENCY_VALUE AndAlso mobjBusinessLogic.EMS.GetExchangeId(mobjOrderEntry.Exchange) = Constants.General.EX_ZALVITRO_VALUE Then
                        txtControlletPrice.Text = (dblPriceCurrent - (dblTickSize * 1))
                        blnPriceChanged = True
                    End If
                End If

                ' Negative results become 0, except for ZALVITRO derivative symbols ending in
                ' "CFS" (the empty branch) and for spread contracts, which keep their negative
                ' price.
                If blnKeyFlag = False AndAlso CDbl(txtControlletPrice.Text.Trim) < 0 Then

                    If mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) = Constants.General.SELRANEX_DERIVATIVE_VALUE AndAlso mobjBusinessLogic.EMS.GetExchangeId(mobjOrderEntry.Exchange) = Constants.General.EX_ZALVITRO_VALUE AndAlso ctlContractSelector.Symbol.Substring(ctlContractSelector.Symbol.Length - 3) = "CFS" Then
                    ElseIf Not mobjOrderEntry.ContractInfo.IsSpreadContract Then
                        txtControlletPrice.Text = "0"
                    End If

                End If

            ElseIf dblTickSize > 0 AndAlso e.KeyCode = Keys.Up Then
                ' Plain Up adds one tick: 10.00 with a 0.05 tick becomes 10.05.
                txtControlletPrice.Text = (dblPriceCurrent + (dblTickSize * 1))
                blnPriceChanged = True

            End If
            ' The text is reshaped in the first of four cases that applies. These are currency
            ' after a step, ZALVITRO or the other listed exchange's commodities after a step,
            ' those commodities when no step was made or the value is 0, and any remaining
            ' non-zero value.
            If Not String.IsNullOrWhiteSpace(txtControlletPrice.Text) Then
                If CDbl(txtControlletPrice.Text.Trim) <> 0 AndAlso blnPriceChanged AndAlso mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) = Constants.General.SELRANEX_CURRENCY_VALUE Then
                    ' Snaps to the nearest whole tick, with halves away from zero, then keeps 4
                    ' decimals. With a 0.0025 tick, 1.2365 is 494.6 ticks, rounded to 495, giving
                    ' 1.2375.
                    txtControlletPrice.Text = Math.Round(Math.Round((CDbl(txtControlletPrice.Text) / dblTickSize), MidpointRounding.AwayFromZero) * dblTickSize, 4)

                    ' Pads the fraction to exactly 4 digits: "1.24" becomes "1.2400" and a whole
                    ' "2" becomes "2.0000". The checks run one after another, but only one can
                    ' match because padding always reaches 4 digits.
                    If txtControlletPrice.Text.IndexOf(".") > 0 Then
                        If txtControlletPrice.Text.Trim.Split(".")(1).Length = 3 Then
                            txtControlletPrice.Text = txtControlletPrice.Text & "0"
                        End If
                        If txtControlletPrice.Text.Trim.Split(".")(1).Length = 2 Then
                            txtControlletPrice.Text = txtControlletPrice.Text & "00"
                        End If
                        If txtControlletPrice.Text.Trim.Split(".")(1).Length = 1 Then
                            txtControlletPrice.Text = txtControlletPrice.Text & "000"
                        End If

                    Else
                        txtControlletPrice.Text = txtControlletPrice.Text & ".0000"
                    End If

                ElseIf CDbl(txtControlletPrice.Text.Trim) <> 0 AndAlso blnPriceChanged AndAlso ((mobjBusinessLogic.EMS.GetExchangeId(mobjOrderEntry.Exchange) = Constants.General.EX_ZALVITRO_VALUE OrElse mobjBusinessLogic.EMS.GetExchangeId(mobjOrderEntry.Exchange) = Constants.General.EX_NSE_VALUE) AndAlso mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) = Constants.General.SELRANEX_COMMODITIES_VALUE) Then
                    ' Commodities are not re-snapped here; zeros are only added until the fraction
                    ' has DecimalLocator digits. With DecimalLocator 3, "45.5" becomes "45.500"
                    ' and "45" becomes "45.000". A fraction already that long is left as it is,
                    ' and DecimalLocator values outside 1 to 4 add nothing.
                    If txtControlletPrice.Text.IndexOf(".") > 0 Then
                        If txtControlletPrice.Text.Trim.Split(".")(1).Length = 1 Then
                            If mobjOrderEntry.ContractInfo.DecimalLocator = 2 Then
                                txtControlletPrice.Text = txtControlletPrice.Text & "0"
                            ElseIf mobjOrderEntry.ContractInfo.DecimalLocator = 3 Then
                                txtControlletPrice.Text = txtControlletPrice.Text & "00"
                            ElseIf mobjOrderEntry.ContractInfo.DecimalLocator = 4 Then
                                txtControlletPrice.Text = txtControlletPrice.Text & "000"
                            End If
                        ElseIf txtControlletPrice.Text.Trim.Split(".")(1).Length = 2 Then
                            If mobjOrderEntry.ContractInfo.DecimalLocator = 3 Then
                                txtControlletPrice.Text = txtControlletPrice.Text & "0"
                            ElseIf mobjOrderEntry.ContractInfo.DecimalLocator = 4 Then
                                txtControlletPrice.Text = txtControlletPrice.Text & "00"
                            End If
                        ElseIf txtControlletPrice.Text.Trim.Split(".")(1).Length = 3 Then
                            If mobjOrderEntry.ContractInfo.DecimalLocator = 4 Then
                                txtControlletPrice.Text = txtControlletPrice.Text & "0"
                            End If
                        End If

                    Else
                        If mobjOrderEntry.ContractInfo.DecimalLocator = 1 Then
                            txtControlletPrice.Text = txtControlletPrice.Text & ".0"
                        ElseIf mobjOrderEntry.ContractInfo.DecimalLocator = 2 Then
                            txtControlletPrice.Text = txtControlletPrice.Text & ".00"
                        ElseIf mobjOrderEntry.ContractInfo.DecimalLocator = 3 Then
                            txtControlletPrice.Text = txtControlletPrice.Text & ".000"
                        ElseIf mobjOrderEntry.ContractInfo.DecimalLocator = 4 Then
                            txtControlletPrice.Text = txtControlletPrice.Text & ".0000"
                        End If

                    End If

                ElseIf (e.KeyCode = Keys.Up OrElse e.KeyCode = Keys.Down) AndAlso (mobjBusinessLogic.EMS.GetExchangeId(mobjOrderEntry.Exchange) = Constants.General.EX_ZALVITRO_VALUE OrElse mobjBusinessLogic.EMS.GetExchangeId(mobjOrderEntry.Exchange) = Constants.General.EX_NSE_VALUE) AndAlso mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) = Constants.General.SELRANEX_COMMODITIES_VALUE Then
                    ' A non-zero value is rewritten and then padded to DecimalLocator digits as
                    ' above. For example, a price of 0.05 with a 0.05 tick is not stepped earlier,
                    ' so Down writes Math.Round(0) = "0", which becomes "0.00" with DecimalLocator
                    ' 2.
                    If CDbl(txtControlletPrice.Text.Trim) <> 0 Then
                        If e.KeyCode = Keys.Down Then
                            txtControlletPrice.Text = Math.Round((dblPriceCurrent - (dblTickSize)))
                        Else
                            txtControlletPrice.Text = Math.Round(Math.Round((CDbl(txtControlletPrice.Text) / dblTickSize), MidpointRounding.AwayFromZero) * dblTickSize, 2)
                        End If
                        If txtControlletPrice.Text.IndexOf(".") > 0 Then
                            If txtControlletPrice.Text.Trim.Split(".")(1).Length = 1 Then
                                If mobjOrderEntry.ContractInfo.DecimalLocator = 2 Then
                                    txtControlletPrice.Text = txtControlletPrice.Text & "0"
                                ElseIf mobjOrderEntry.ContractInfo.DecimalLocator = 3 Then
                                    txtControlletPrice.Text = txtControlletPrice.Text & "00"
                                ElseIf mobjOrderEntry.ContractInfo.DecimalLocator = 4 Then
                                    txtControlletPrice.Text = txtControlletPrice.Text & "000"
                                End If
                            ElseIf txtControlletPrice.Text.Trim.Split(".")(1).Length = 2 Then
                                If mobjOrderEntry.ContractInfo.DecimalLocator = 3 Then
                                    txtControlletPrice.Text = txtControlletPrice.Text & "0"
                                ElseIf mobjOrderEntry.ContractInfo.DecimalLocator = 4 Then
                                    txtControlletPrice.Text = txtControlletPrice.Text & "00"
                                End If
                            ElseIf txtControlletPrice.Text.Trim.Split(".")(1).Length = 3 Then
                                If mobjOrderEntry.ContractInfo.DecimalLocator = 4 Then
                                    txtControlletPrice.Text = txtControlletPrice.Text & "0"
                                End If
                            End If

                        Else
                            If mobjOrderEntry.ContractInfo.DecimalLocator = 1 Then
                                txtControlletPrice.Text = txtControlletPrice.Text & ".0"
                            ElseIf mobjOrderEntry.ContractInfo.DecimalLocator = 2 Then
                                txtControlletPrice.Text = txtControlletPrice.Text & ".00"
                            ElseIf mobjOrderEntry.ContractInfo.DecimalLocator = 3 Then
                                txtControlletPrice.Text = txtControlletPrice.Text & ".000"
                            ElseIf mobjOrderEntry.ContractInfo.DecimalLocator = 4 Then
                                txtControlletPrice.Text = txtControlletPrice.Text & ".0000"
                            End If
                        End If
                    ElseIf CDbl(txtControlletPrice.Text.Trim) = 0 Then
                        If mobjOrderEntry.ContractInfo.DecimalLocator = 1 Then
                            txtControlletPrice.Text = txtControlletPrice.Text & ".0"
                        ElseIf mobjOrderEntry.ContractInfo.DecimalLocator = 2 Then
                            txtControlletPrice.Text = txtControlletPrice.Text & ".00"
                        ElseIf mobjOrderEntry.ContractInfo.DecimalLocator = 3 Then
                            txtControlletPrice.Text = txtControlletPrice.Text & ".000"
                        ElseIf mobjOrderEntry.ContractInfo.DecimalLocator = 4 Then
                            txtControlletPrice.Text = txtControlletPrice.Text & ".0000"
                        End If

                    End If

                ElseIf CDbl(txtControlletPrice.Text.Trim) <> 0 Then
                    If e.KeyCode = Keys.Up OrElse e.KeyCode = Keys.Down Then
                        txtControlletPrice.Text = Math.Round(Math.Round((CDbl(txtControlletPrice.Text) / dblTickSize), MidpointRounding.AwayFromZero) * dblTickSize, 2)
                        If txtControlletPrice.Text.IndexOf(".") > 0 Then
                            If txtControlletPrice.Text.Trim.Split(".")(1).Length = 1 Then
                                txtControlletPrice.Text = txtControlletPrice.Text & "0"
                            End If
                            If txtControlletPrice.Text.Trim.Split(".")(1).Length = 0 Then
                                txtControlletPrice.Text = txtControlletPrice.Text & "00"
                            End If

                        Else
                            txtControlletPrice.Text = txtControlletPrice.Text & ".00"
                        End If
                    End If
                End If

            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Arrow keys on the volume and disclosed-volume boxes move the quantity by the contract's
    ''' board lot, keeping it on lot multiples. Any exception, such as non-numeric text, ends the
    ''' handler quietly.
    ''' </summary>
    Private Sub txtVolume_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVolume.KeyDown, txtDisclosedVolume.KeyDown
        Try
            Dim lngLotQty As Long = 0
            Dim txtControlletQty As System.Windows.Forms.TextBox
            txtControlletQty = CType(sender, System.Windows.Forms.TextBox)

            ' Same contract lookup as the price handler: the cached contract when the symbol
            ' matches, otherwise a reload, and the key is ignored when none is found.
            If mobjOrderEntry.ContractInfo IsNot Nothing AndAlso mobjOrderEntry.ContractInfo.Symbol.Trim.ToUpper = ctlContractSelector.Symbol.Trim.ToUpper Then
                lngLotQty = mobjOrderEntry.ContractInfo.BoardLotQuantity
            Else
                mobjOrderEntry.SetScriptInfoDetails()
                If mobjOrderEntry.ContractInfo Is Nothing Then
                    Exit Sub
                End If
                lngLotQty = mobjOrderEntry.ContractInfo.BoardLotQuantity
            End If

            ' AndAlso binds tighter than OrElse, so the test means: one of the listed exchange
            ' ids, taken from the exchange combo text, with a currency or commodities market, or
            ' the first listed exchange with commodities. Those pairs step one unit at a time
            ' instead of by the board lot.
            If (mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text) = Constants.General.EX_MCX_VALUE OrElse mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text) = Constants.General.EX_DGCX_VALUE OrElse mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text) = Constants.General.EX_NSE_VALUE OrElse mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text) = Constants.General.EX_ZALVITRO_VALUE OrElse mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text) = gobjUtilityEMS.GetExchangeId(Constants.General.EX_USE)) AndAlso (mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) = Constants.General.SELRANEX_CURRENCY_VALUE OrElse mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) = Constants.General.SELRANEX_COMMODITIES_VALUE) OrElse mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text) = Constants.General.EX_MCX_VALUE AndAlso mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) = Constants.General.SELRANEX_COMMODITIES_VALUE Then
                lngLotQty = 1
            End If

            If e.KeyCode = Keys.Down Then
                If txtControlletQty.Text.Trim.Length > 0 Then
                    ' A quantity already equal to one lot is not reduced, so Down never goes below
                    ' one lot. An exact multiple such as 150 with a lot of 50 gives Ceiling(3) - 1
                    ' = 2, so 100.
                    If CInt(txtControlletQty.Text) <> lngLotQty Then
                        ' VB "/" gives a Double, which is rounded up before one lot is taken off.
                        ' With a lot of 50, 175 gives Ceiling(175/50) - 1 = 3, so the result is 150. A lot
                        ' of 0 makes CInt overflow, and the catch leaves the text unchanged.
                        txtControlletQty.Text = CInt(Math.Ceiling(CInt(txtControlletQty.Text) / lngLotQty) - 1) * lngLotQty
                    End If
                    ' A result below one lot becomes one lot.
                    If CInt(txtControlletQty.Text) < lngLotQty Then
                        txtControlletQty.Text = lngLotQty
                    End If
                End If
            ElseIf e.KeyCode = Keys.Up Then

                If lblQuantity.Text = "Lot" Then
                End If
                ' Snaps to the next lot above. With a lot of 50, 120 gives Floor(120/50) + 1 = 3,
                ' so the result is 150. Empty text throws here, so Up does nothing.
                txtControlletQty.Text = CInt(Math.Floor(CInt(txtControlletQty.Text) / lngLotQty) + 1) * lngLotQty
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Fills the disclosed volume from the default percentage when that option is on. With a volume
    ''' of 75 and 10 percent, 7.5 is rounded up to 8. Only key releases in the volume box trigger
    ''' it, so text set by code, such as ReceiveQuantityChange, does not update the disclosed
    ''' volume.
    ''' </summary>
    Private Sub txtVolume_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVolume.KeyUp
        If gblnUseDefaultDQPercent AndAlso IsNumeric(txtVolume.Text.Trim) AndAlso CLng(txtVolume.Text.Trim) > 0 Then
            Dim volume As Long = CLng(txtVolume.Text.Trim)
            Me.txtDisclosedVolume.Text = CStr(Math.Ceiling((volume * glngDQPercentage) / 100))
        End If
    End Sub

    ' Written for the paste operation: takes out . and -
    Private Sub Quantity_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtVolume.TextChanged, txtDisclosedVolume.TextChanged
        ' Splits the text at every "." and "-" and joins back only the pieces IsNumeric accepts.
        ' "12.5" becomes "125", "-30" becomes "30", and "12a" is dropped entirely, leaving an
        ' empty box.
        Dim arrDelimiter As Char() = {"."c, "-"c}
        Dim ary As String()
        Dim build As New System.Text.StringBuilder("")
        Dim txt As TextBox = DirectCast(sender, TextBox)
        ary = txt.Text.Split(arrDelimiter)
        For i As Integer = 0 To ary.Length - 1
            If IsNumeric(ary(i)) Then
                build.Append(ary(i))
            End If
        Next
        txt.Text = build.ToString()
    End Sub

    Private Sub ctlContractSelector_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlContractSelector.SizeChanged
        ' Keeps the panel 60 pixels wider than the contract selector whenever the selector
        ' resizes.
        pnlContractSelector.Width = ctlContractSelector.Width + 60
    End Sub

    ''' <summary>
    ''' Sets the order side to buy through SetBuySellIndicator; the sell handler below does the same
    ''' with SELL.
    ''' </summary>
    Private Sub mntBuy_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        SetBuySellIndicator(Constants.General.BUY)
    End Sub

    Private Sub mntSell_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        SetBuySellIndicator(Constants.General.SELL)
    End Sub

    Private Sub mnuOrderEntry_Popup(ByVal sender As Object, ByVal e As System.EventArgs)
        If mobjOrderEntry.Mode = 2 Then

        ElseIf mobjOrderEntry.Mode = 1 Then

        End If
    End Sub


#Region "COPIED FROM EQUITY"

    ''' <summary>
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub cboDMABrokers_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDMABrokers.LostFocus
        ' Leaving the broker combo asks the back-office id control to search for the user.
        ctlBackOfficeId.SearchUser()

    End Sub
    ''' <summary>
    ''' Choosing a broker hands its text to the back-office id control and blanks the id entered
    ''' there. Nothing happens when the selection is cleared to index -1.
    ''' </summary>
    Private Sub cboDMABrokers_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDMABrokers.SelectedIndexChanged
        If cboDMABrokers.SelectedIndex > -1 Then
            ctlBackOfficeId.CurrentDMA_Broker = cboDMABrokers.Text
            ctlBackOfficeId.SetTxtBackOfficeId = ""
        End If
    End Sub

    ''' <summary>
    ''' Receives another control's back-office id. It is ignored while this control is raising its
    ''' own change (mblnBackOfficeIDChanged True) and when it already matches the current sub-user
    ''' id, so the same id is not written back again.
    ''' </summary>
    Public Sub ReceiveBackOfficeIdChange(ByVal pstrBackOfficeId As String) Implements IBuySellControl.ReceiveBackOfficeIdChange
        If mblnBackOfficeIDChanged = False Then
            If pstrBackOfficeId <> Me.ctlBackOfficeId.SubUserBackOfficeId Then
                Me.ctlBackOfficeId.SetTxtBackOfficeId = pstrBackOfficeId
            End If
        End If
    End Sub

    Private Sub ctlBackOfficeId_BackOfficeIdChanged() Handles ctlBackOfficeId.BackOfficeIdChanged
        ' The change is passed on only when Mode is 3. The flag is True during RaiseEvent, so an
        ' id that a handler sends straight back through ReceiveBackOfficeIdChange is ignored.
        If mobjOrderEntry.Mode = 3 Then
            mblnBackOfficeIDChanged = True
            RaiseEvent BackOfficeIdChanged(Me, Me.ctlBackOfficeId.SubUserBackOfficeId)
            mblnBackOfficeIDChanged = False
        End If


        ' The participant code, and below it the retained client detail, are updated in every
        ' mode.
        SetParticipantCodeOnBackOfficeIDChanged()

        'to change the value of the shared variable BACKOFFICE_ID_OF_PREVIOUS_ORDER
        If RETAIN_CLIENT AndAlso chkRetainClient.Checked AndAlso Not String.IsNullOrWhiteSpace(Me.ctlBackOfficeId.SubUserDetail) Then
            BACKOFFICE_ID_OF_PREVIOUS_ORDER = Me.ctlBackOfficeId.SubUserDetail
        End If

    End Sub

    ''' <summary>
    ''' Copies the sub-user's participant code into its box, or clears the box when the code is
    ''' Nothing or blank, so a previous client's code is not left behind.
    ''' </summary>
    Private Sub SetParticipantCodeOnBackOfficeIDChanged()

        If Me.ctlBackOfficeId.SubUserParticipantCode IsNot Nothing AndAlso Me.ctlBackOfficeId.SubUserParticipantCode.Trim.Length > 0 Then
            Me.txtParticipantCode.Text = Me.ctlBackOfficeId.SubUserParticipantCode
        Else
            Me.txtParticipantCode.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Writing the text raises TextChanged, so the incoming quantity passes through
    ''' Quantity_TextChanged's filter. The disclosed volume is not recomputed, because that happens
    ''' only on KeyUp.
    ''' </summary>
    Public Sub ReceiveQuantityChange(ByVal pstrQuantity As String) Implements IBuySellControl.ReceiveQuantityChange
        Me.txtVolume.Text = pstrQuantity
    End Sub

#End Region



End Class
End Namespace
