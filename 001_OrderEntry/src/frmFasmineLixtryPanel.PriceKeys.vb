' Keyboard and focus handlers for the form's quantity, price and trigger price text boxes.
' Quantity boxes are cut down to digits on every text change, and price focus selects a decimal
' segment for some market and exchange pairs. Price and trigger price KeyDown step the value by a
' tick derived from mdblTickSize (Ctrl moves four ticks), then clear negatives and pad decimals to
' the contract's DecimalLocator. All handlers read shared form state (mintMarketId,
' mintExchangeId, mstrSymbol, mdblTickSize, mobjDerOrderInfo.ContractInfo, IsSpreadContract),
' which must be set before these events fire.
Imports System.Text
Imports Utilities
Imports Constants.General
Imports Infrastructure
Imports OrderEntry

Partial Public Class frmFasmineLixtryPanel
    Inherits System.Windows.Forms.Form

#Region " Member Variables "


#End Region

    ''' <summary>
    ''' Quantity_TextChanged - TextChanged at the quantity fields
    '''  allows only digits at the quantity Text Boxes.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Quantity_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDisclosedVolume.TextChanged, txtVolume.TextChanged

        ' this sub avoids the "." and "-" signs at the QuantityBox Text Changed Event. 
        Dim substring As String
        ' The text is split on "." and "-" and only the pieces that are numeric are joined back,
        ' so "12.5-3" becomes "1253". A piece that holds any other character is dropped whole.
        Dim separator() As Char = {"."c, "-"c}
        Dim ParsedArray() As String
        Dim builder As New StringBuilder
        builder.Append("")
        Dim counter As Integer
        Dim myTextBox As TextBox

        ' The cast expects a TextBox sender, which holds for the two quantity boxes this handler
        ' is attached to.
        myTextBox = CType(sender, TextBox)

        ParsedArray = myTextBox.Text.Split(separator)

        For counter = 0 To (ParsedArray.Length - 1)

            substring = ParsedArray(counter)

            ' Empty pieces, such as the one left by a leading "-", fail IsNumeric and are skipped.
            ' A typed letter removes its whole piece, so "1a2" becomes an empty box.
            If IsNumeric(substring) Then builder.Append(substring)

        Next
        ' Assigning Text raises TextChanged again. That second pass finds only digits and rebuilds
        ' the same string, so the re-entry settles after one round.
        myTextBox.Text = builder.ToString()
    End Sub

    ''' <summary>
    ''' txtPrice_GotFocus - GotFocus event on Price TextBox
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub txtPrice_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrice.GotFocus
        ' For currency, only text longer than five characters gets a partial selection: the last
        ' gintHighlightedDecInMBPMW characters. With "74.1234" and a value of 2, Select(5, 2)
        ' highlights "34". Shorter text, or a zero count, selects everything.
        If mintMarketId = SELRANEX_CURRENCY_VALUE Then
            If txtPrice.Text.Length > 5 Then
                If (txtPrice.Text.Length > 5) AndAlso (gintHighlightedDecInMBPMW > 0) Then
                    If (txtPrice.Text.Length >= gintHighlightedDecInMBPMW) Then
                        txtPrice.Select(txtPrice.Text.Length - gintHighlightedDecInMBPMW, gintHighlightedDecInMBPMW)
                    Else
                        txtPrice.SelectAll()
                    End If
                Else
                    txtPrice.SelectAll()
                End If
            Else
                txtPrice.SelectAll()
            End If

        ElseIf (mintMarketId = SELRANEX_COMMODITIES_VALUE AndAlso mintExchangeId = EX_ZALVITRO_VALUE) Then
            ' An empty commodity price box is given focus with no selection made.
            If (Not String.IsNullOrEmpty(txtPrice.Text.Trim)) Then
                If (CInt(txtPrice.Text.Trim) > 0) Then
                    If (gintBSECOMMDecInMBPMW > 0) Then
                        ' If the tick size scaled by 10000 is below one, or the text has no "."
                        ' after its first character, the trailing characters are selected.
                        ' Otherwise the digits just before the decimal point are selected. In both
                        ' cases the count is the smaller of gintBSECOMMDecInMBPMW and
                        ' DecimalLocator.
                        If ((mobjDerOrderInfo.ContractInfo.TickSize / 10000 < 1) OrElse ((mobjDerOrderInfo.ContractInfo.TickSize / 10000 >= 1) AndAlso (txtPrice.Text.IndexOf(".") <= 0))) Then
                            If (gintBSECOMMDecInMBPMW > mobjDerOrderInfo.ContractInfo.DecimalLocator) Then
                                ' Trailing example: "4567.25" with both counts at 2 gives
                                ' Select(5, 2), which highlights "25".
                                txtPrice.Select((txtPrice.Text.Length - mobjDerOrderInfo.ContractInfo.DecimalLocator), mobjDerOrderInfo.ContractInfo.DecimalLocator)
                            Else
                                txtPrice.Select(txtPrice.Text.Length - gintBSECOMMDecInMBPMW, gintBSECOMMDecInMBPMW)
                            End If
                        Else
                            ' Before-the-point example: "1250.00", tick 10000, DecimalLocator 2,
                            ' gintBSECOMMDecInMBPMW 3. The point is at index 4, so Select(2, 2)
                            ' highlights "50".
                            Dim lngdeci As Integer = txtPrice.Text.IndexOf(".")
                            If (gintBSECOMMDecInMBPMW > mobjDerOrderInfo.ContractInfo.DecimalLocator) Then
                                txtPrice.Select((lngdeci - mobjDerOrderInfo.ContractInfo.DecimalLocator), mobjDerOrderInfo.ContractInfo.DecimalLocator)
                            Else
                                txtPrice.Select(lngdeci - gintBSECOMMDecInMBPMW, gintBSECOMMDecInMBPMW)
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
            ' Every other market and exchange pair selects the whole text on focus.
            txtPrice.SelectAll()

        End If
    End Sub

    ''' <summary>
    ''' txtPrice_KeyDown - KeyDown event for Price TextBox
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub txtPrice_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPrice.KeyDown, txtTriggerPrice.KeyDown
        ' Any exception in the stepping or formatting is written to the log. The box keeps
        ' whatever text it held when the exception occurred.
        Try
            Dim bIsValueNegative As Boolean = False
            Dim BolCurrentPrice As Boolean = False
            Dim ISCUR As Boolean = False
            Dim dbtickinc As Double = 0
            Dim currentPrice As Double = 0
            Dim myTextBox As TextBox
            myTextBox = CType(sender, TextBox)
            ' For spread contracts, numpad Add and Subtract are marked handled. Execution still
            ' continues into the stepping logic below.
            If Me.IsSpreadContract Then
                If e.KeyCode = System.Windows.Forms.Keys.Subtract OrElse e.KeyCode = System.Windows.Forms.Keys.Add Then
                    e.Handled = True
                End If
            End If

            If mintMarketId = SELRANEX_CURRENCY_VALUE Then
                ' Tick sizes are scaled per market. For currency, 25000 gives 0.0025. For ZALVITRO/NSE
                ' commodities, 100 gives 0.01. For other markets, 5 gives 0.05.
                dbtickinc = Double.Parse(CStr(mdblTickSize)) / 10000000
                ISCUR = True
            Else
                If (mintExchangeId = EX_ZALVITRO_VALUE OrElse mintExchangeId = EX_NSE_VALUE) AndAlso mintMarketId = SELRANEX_COMMODITIES_VALUE Then
                    dbtickinc = Double.Parse(CStr(mdblTickSize)) / 10000
                Else
                    dbtickinc = Double.Parse(CStr(mdblTickSize)) / 100
                End If
            End If

            ' Empty text, a lone "/", or text that is not numeric is treated as a price of 0, so a
            ' step starts from zero.
            If myTextBox.Text.Trim.Length = 0 OrElse (myTextBox.Text.Trim = "/" OrElse Not IsNumeric(myTextBox.Text)) Then
                currentPrice = 0
            Else
                currentPrice = CDbl(myTextBox.Text)
            End If

            If Math.Abs(currentPrice) <> currentPrice Then
                bIsValueNegative = True
            End If
            If dbtickinc > 0 Then

                ' Ctrl+Down moves four ticks. For example, a currency tick of 0.0025 at 74.5 gives
                ' 74.49.
                If (e.KeyCode = System.Windows.Forms.Keys.Down) Then

                    If (e.Modifiers = Keys.Control) OrElse (e.Modifiers = Keys.ControlKey) Then
                        ' Outside currency, a price already equal to one tick is left alone and
                        ' the handler goes straight to the exit checks.
                        If currentPrice = dbtickinc AndAlso ISCUR = False Then
                            GoTo Enter_Exit
                        End If

                        ' Symbols longer than six characters may step to zero or below. Shorter
                        ' symbols take the step only if the result stays above zero; otherwise the
                        ' text is unchanged.
                        If mstrSymbol.Length > 6 Then
                            myTextBox.Text = (currentPrice - (dbtickinc * 4))

                        Else
                            If (((currentPrice - (dbtickinc * 4))) > 0) Then
                                myTextBox.Text = (currentPrice - (dbtickinc * 4))
                            End If
                        End If

                        BolCurrentPrice = True
                        ' The jump skips the plain-arrow logic and Check_Negative. Only the
                        ' ZALVITRO negative clearing and the formatting still apply.
                        GoTo Enter_Exit
                    End If
                End If

                ' Ctrl+Up adds four ticks with no upper limit. For example, a tick of 0.05 at 100
                ' gives 100.2.
                If (dbtickinc > 0) AndAlso (e.KeyCode = System.Windows.Forms.Keys.Up) Then
                    If (e.Modifiers = Keys.Control) OrElse (e.Modifiers = Keys.ControlKey) Then
                        myTextBox.Text = (currentPrice + (dbtickinc * 4))
                        BolCurrentPrice = True
                        GoTo Enter_Exit
                    End If
                End If

                If dbtickinc > 0 AndAlso e.KeyCode = System.Windows.Forms.Keys.Down Then
                    ' For ZALVITRO derivative symbols ending in "CFS", Down steps only when the symbol
                    ' is longer than six characters. Otherwise the text and the flag stay
                    ' unchanged.
                    If mintMarketId = SELRANEX_DERIVATIVE_VALUE AndAlso mintExchangeId = EX_ZALVITRO_VALUE AndAlso mstrSymbol.Substring(mstrSymbol.Length - 3) = "CFS" Then
                        If mstrSymbol.Length > 6 Then
                            myTextBox.Text = (currentPrice - dbtickinc)
                        End If
                    Else
                        ' ZALVITRO currency always subtracts one tick, even below zero. The
                        ' clearing after Enter_Exit later resets such a result to "0" for
                        ' non-spread contracts.
                        If mintMarketId = SELRANEX_CURRENCY_VALUE AndAlso mintExchangeId = EX_ZALVITRO_VALUE Then
                            myTextBox.Text = (currentPrice - dbtickinc)

                            BolCurrentPrice = True

                        Else

                            ' A non-spread price equal to one tick jumps to Check_Negative without
                            ' stepping. Spread contracts always fall through and step.
                            If (currentPrice = dbtickinc) AndAlso (ISCUR = False) OrElse IsSpreadContract Then
                                If Not Me.IsSpreadContract Then
                                    GoTo Check_Negative
                                End If
                            End If

                            ' The symbol length rule matches the Ctrl+Down branch. Short symbols
                            ' stop above zero; longer ones may go lower.
                            If mstrSymbol.Length > 6 Then
                                myTextBox.Text = (currentPrice - dbtickinc)
                            Else
                                If (((currentPrice - dbtickinc)) > 0) Then
                                    myTextBox.Text = (currentPrice - dbtickinc)
                                End If
                            End If
                            BolCurrentPrice = True
                        End If
                    End If

' When reached by the jump, the text is still what the user typed, so this check applies to the
' unstepped entry.
Check_Negative:
                    ' Outside currency markets a negative result is reset to "0", except for ZALVITRO
                    ' "CFS" symbols and spread contracts.
                    If ISCUR = False Then
                        If (CDbl(myTextBox.Text.Trim) < 0) Then
                            If (mintMarketId = SELRANEX_DERIVATIVE_VALUE AndAlso mintExchangeId = EX_ZALVITRO_VALUE) AndAlso (mstrSymbol.Substring(mstrSymbol.Length - 3) = "CFS") Then
                                ' do nothing for ZALVITRO FX futures 
                            Else
                                If Not Me.IsSpreadContract Then
                                    myTextBox.Text = "0"
                                End If
                            End If
                        End If
                    End If
                Else
                    ' This Else belongs to the Down test, so it runs for every other key, but only
                    ' a plain Up adds one tick.
                    If (dbtickinc > 0) AndAlso (e.KeyCode = System.Windows.Forms.Keys.Up) Then

                        myTextBox.Text = (currentPrice + dbtickinc)
                        BolCurrentPrice = True

                    End If
                End If
            End If

Enter_Exit:

            ' For non-spread ZALVITRO currency and derivative contracts, negatives are cleared after
            ' every key, including the Ctrl steps that jumped here.
            If mintExchangeId = EX_ZALVITRO_VALUE Then
                If (mintMarketId = SELRANEX_CURRENCY_VALUE OrElse mintMarketId = SELRANEX_DERIVATIVE_VALUE) Then
                    If Not IsSpreadContract Then
                        If IsNumeric(myTextBox.Text.Trim) AndAlso CDbl(myTextBox.Text.Trim) < 0 Then
                            myTextBox.Text = "0"
                        End If
                    End If
                End If
            End If


            ' A blank box skips all formatting.
            If String.IsNullOrWhiteSpace(myTextBox.Text) Then GoTo NextLine

            ' For currency after a step, the value is snapped to a multiple of the tick, rounded
            ' to four places and padded to four decimals. For example, tick 0.0025 and 74.501:
            ' 74.501 / 0.0025 = 29800.4, which rounds to 29800, giving 74.5 and then "74.5000".
            If CDbl(myTextBox.Text.Trim) <> 0 AndAlso BolCurrentPrice <> False Then
                If mintMarketId = SELRANEX_CURRENCY_VALUE Then
                    ' The rounded Double is written back through an implicit conversion, which
                    ' drops trailing zeros. The padding that follows restores them.
                    myTextBox.Text = Math.Round(Math.Round(CDbl(myTextBox.Text) / dbtickinc, MidpointRounding.AwayFromZero) * dbtickinc, 4)
                    If myTextBox.Text.IndexOf(".") > 0 Then
                        ' Each check sees the text after the previous append, so at most one of
                        ' the three pads fires.
                        If myTextBox.Text.Trim.Split(New Char() {"."c})(1).Length = 3 Then
                            myTextBox.Text = myTextBox.Text & "0"
                        End If
                        If myTextBox.Text.Trim.Split(New Char() {"."c})(1).Length = 2 Then
                            myTextBox.Text = myTextBox.Text & "00"
                        End If
                        If myTextBox.Text.Trim.Split(New Char() {"."c})(1).Length = 1 Then
                            myTextBox.Text = myTextBox.Text & "000"
                        End If
                    Else
                        myTextBox.Text = myTextBox.Text & ".0000"
                    End If
                    GoTo NextLine
                End If
            End If
            ' For ZALVITRO or NSE commodities after a step, the decimals are padded to
            ' DecimalLocator without rounding. "4567.5" becomes "4567.50" and "4567" becomes
            ' "4567.00" when the locator is 2. Text that already has more digits than the locator,
            ' or a locator outside 1 to 4, is left unchanged.
            If CDbl(myTextBox.Text.Trim) <> 0 Then
                If BolCurrentPrice Then
                    If mintExchangeId = EX_ZALVITRO_VALUE OrElse mintExchangeId = EX_NSE_VALUE Then
                        If mintMarketId = SELRANEX_COMMODITIES_VALUE Then

                            If myTextBox.Text.IndexOf(".") > 0 Then
                                If myTextBox.Text.Trim.Split(New Char() {"."c})(1).Length = 1 Then
                                    If (mobjDerOrderInfo.ContractInfo.DecimalLocator = 2) Then
                                        myTextBox.Text = myTextBox.Text & "0"
                                    ElseIf (mobjDerOrderInfo.ContractInfo.DecimalLocator = 3) Then
                                        myTextBox.Text = myTextBox.Text & "00"
                                    ElseIf (mobjDerOrderInfo.ContractInfo.DecimalLocator = 4) Then
                                        myTextBox.Text = myTextBox.Text & "000"
                                    End If

                                ElseIf myTextBox.Text.Trim.Split(New Char() {"."c})(1).Length = 2 Then
                                    If (mobjDerOrderInfo.ContractInfo.DecimalLocator = 3) Then
                                        myTextBox.Text = myTextBox.Text & "0"
                                    ElseIf (mobjDerOrderInfo.ContractInfo.DecimalLocator = 4) Then
                                        myTextBox.Text = myTextBox.Text & "00"
                                    End If

                                ElseIf myTextBox.Text.Trim.Split(New Char() {"."c})(1).Length = 3 Then
                                    If (mobjDerOrderInfo.ContractInfo.DecimalLocator = 4) Then
                                        myTextBox.Text = myTextBox.Text & "0"
                                    End If

                                End If

                            Else
                                ' Whole numbers get a point plus as many zeros as DecimalLocator,
                                ' from 1 to 4.
                                If (mobjDerOrderInfo.ContractInfo.DecimalLocator = 1) Then
                                    myTextBox.Text = myTextBox.Text & ".0"
                                ElseIf (mobjDerOrderInfo.ContractInfo.DecimalLocator = 2) Then
                                    myTextBox.Text = myTextBox.Text & ".00"
                                ElseIf (mobjDerOrderInfo.ContractInfo.DecimalLocator = 3) Then
                                    myTextBox.Text = myTextBox.Text & ".000"
                                ElseIf (mobjDerOrderInfo.ContractInfo.DecimalLocator = 4) Then
                                    myTextBox.Text = myTextBox.Text & ".0000"
                                End If

                            End If

                            ' After padding, the later rounding blocks are skipped, so the
                            ' unrounded stepped value is kept.
                            GoTo NextLine
                        End If
                    End If
                End If
            End If


            ' Reached for ZALVITRO commodities only when the padding above did not run, that is, when
            ' no step was applied or the box holds zero.
            If (e.KeyCode = System.Windows.Forms.Keys.Up) OrElse (e.KeyCode = System.Windows.Forms.Keys.Down) Then
                ' Down here rounds the original price minus one tick to a whole number; for
                ' example, 4567.5 with tick 0.01 gives 4567. Up snaps the current text to the tick
                ' and rounds it to two places. Both results are then padded like the block above.
                If mintExchangeId = EX_ZALVITRO_VALUE Then
                    If mintMarketId = SELRANEX_COMMODITIES_VALUE Then

                        If CDbl(myTextBox.Text.Trim) <> 0 Then
                            If e.KeyCode = System.Windows.Forms.Keys.Down Then
                                myTextBox.Text = Math.Round(currentPrice - dbtickinc)
                            Else
                                myTextBox.Text = Math.Round(Math.Round(CDbl(myTextBox.Text) / dbtickinc, MidpointRounding.AwayFromZero) * dbtickinc, 2)
                            End If
                            If myTextBox.Text.IndexOf(".") > 0 Then
                                If myTextBox.Text.Trim.Split(New Char() {"."c})(1).Length = 1 Then
                                    If (mobjDerOrderInfo.ContractInfo.DecimalLocator = 2) Then
                                        myTextBox.Text = myTextBox.Text & "0"
                                    ElseIf (mobjDerOrderInfo.ContractInfo.DecimalLocator = 3) Then
                                        myTextBox.Text = myTextBox.Text & "00"
                                    ElseIf (mobjDerOrderInfo.ContractInfo.DecimalLocator = 4) Then
                                        myTextBox.Text = myTextBox.Text & "000"
                                    End If

                                ElseIf myTextBox.Text.Trim.Split(New Char() {"."c})(1).Length = 2 Then
                                    If (mobjDerOrderInfo.ContractInfo.DecimalLocator = 3) Then
                                        myTextBox.Text = myTextBox.Text & "0"
                                    ElseIf (mobjDerOrderInfo.ContractInfo.DecimalLocator = 4) Then
                                        myTextBox.Text = myTextBox.Text & "00"
                                    End If

                                ElseIf myTextBox.Text.Trim.Split(New Char() {"."c})(1).Length = 3 Then
                                    If (mobjDerOrderInfo.ContractInfo.DecimalLocator = 4) Then
                                        myTextBox.Text = myTextBox.Text & "0"
                                    End If

                                End If

                            Else
                                If (mobjDerOrderInfo.ContractInfo.DecimalLocator = 1) Then
                                    myTextBox.Text = myTextBox.Text & ".0"
                                ElseIf (mobjDerOrderInfo.ContractInfo.DecimalLocator = 2) Then
                                    myTextBox.Text = myTextBox.Text & ".00"
                                ElseIf (mobjDerOrderInfo.ContractInfo.DecimalLocator = 3) Then
                                    myTextBox.Text = myTextBox.Text & ".000"
                                ElseIf (mobjDerOrderInfo.ContractInfo.DecimalLocator = 4) Then
                                    myTextBox.Text = myTextBox.Text & ".0000"
                                End If

                            End If
                        ElseIf CDbl(myTextBox.Text.Trim) = 0 Then
                            If (mobjDerOrderInfo.ContractInfo.DecimalLocator = 1) Then
                                myTextBox.Text = myTextBox.Text & ".0"
                            ElseIf (mobjDerOrderInfo.ContractInfo.DecimalLocator = 2) Then
                                myTextBox.Text = myTextBox.Text & ".00"
                            ElseIf (mobjDerOrderInfo.ContractInfo.DecimalLocator = 3) Then
                                myTextBox.Text = myTextBox.Text & ".000"
                            ElseIf (mobjDerOrderInfo.ContractInfo.DecimalLocator = 4) Then
                                myTextBox.Text = myTextBox.Text & ".0000"
                            End If

                        End If

                        ' ZALVITRO commodities on an arrow key always finish here, so the
                        ' two-place formatting below never applies to them.
                        GoTo NextLine

                    End If
                End If
            End If
            ' This covers every other case that has not already jumped past it, including currency
            ' keys that applied no step. On Up or Down with a non-zero value, the text is snapped
            ' to the tick, rounded to two places and padded to two decimals. For example, tick
            ' 0.05 and 100.27 gives 2005.4, rounded to 2005, then "100.25". A value of 100.5
            ' becomes "100.50".
            If CDbl(myTextBox.Text.Trim) <> 0 Then
                If (e.KeyCode = System.Windows.Forms.Keys.Up) OrElse (e.KeyCode = System.Windows.Forms.Keys.Down) Then
                    myTextBox.Text = Math.Round(Math.Round(CDbl(myTextBox.Text) / dbtickinc, MidpointRounding.AwayFromZero) * dbtickinc, 2)
                    If myTextBox.Text.IndexOf(".") > 0 Then
                        If myTextBox.Text.Trim.Split(New Char() {"."c})(1).Length = 1 Then
                            myTextBox.Text = myTextBox.Text & "0"
                        End If

                        If myTextBox.Text.Trim.Split(New Char() {"."c})(1).Length = 0 Then
                            myTextBox.Text = myTextBox.Text & "00"
                        End If
                    Else
                        ' A whole result such as 101 gains ".00".
                        myTextBox.Text = myTextBox.Text & ".00"
                    End If
                End If
            End If
NextLine:


        Catch ex As Exception
            ' The exception is logged and not rethrown, so a failed key press leaves the box as it
            ' was at that point.
            Logger.WriteLog("Fast OrderEntry txtPrice_KeyDown" & ex.Message)
        End Try

    End Sub


    ''' <summary>
    ''' txtTriggerPrice_KeyPress - allows only digits and price characters at the Trigger Price field.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub txtTriggerPrice_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

        ' For currency on USE or ZALVITRO, and for ZALVITRO derivative spreads, the allowed
        ' characters are digits, Backspace, ".", Tab, "/" and "-". Every key is first marked
        ' handled and only reopened if it is in this set.
        If ((mintExchangeId = EX_USE_VALUE OrElse mintExchangeId = EX_ZALVITRO_VALUE) AndAlso mintMarketId = SELRANEX_CURRENCY_VALUE) OrElse (mintExchangeId = EX_ZALVITRO_VALUE AndAlso mintMarketId = SELRANEX_DERIVATIVE_VALUE AndAlso IsSpreadContract = True) Then
            ' A key already handled elsewhere is left untouched.
            If Not e.Handled Then
                e.Handled = True
                If IsNumeric(e.KeyChar) OrElse e.KeyChar = ControlChars.Back OrElse e.KeyChar = "."c OrElse e.KeyChar = ControlChars.Tab OrElse e.KeyChar = "/"c OrElse e.KeyChar = "-"c Then
                    e.Handled = False
                    ' For symbols shorter than six characters, a second "." is refused. For longer
                    ' symbols, or when "-" is typed, only a second "-" is refused, so "74.5" on an
                    ' eight-character symbol still accepts another ".".
                    If Me.mstrSymbol.Length < 6 AndAlso e.KeyChar <> "-"c Then
                        e.Handled = False
                        If e.KeyChar = "."c AndAlso InStr(CType(sender, TextBox).Text, ".") > 0 Then
                            e.Handled = True
                        End If
                        If e.KeyChar = "-"c AndAlso InStr(CType(sender, TextBox).Text, "-") > 0 Then
                            e.Handled = True
                        End If
                    Else
                        If e.KeyChar = "-"c AndAlso InStr(CType(sender, TextBox).Text, "-") > 0 Then
                            e.Handled = True
                        End If
                    End If

                End If
            End If
        Else
            ' Other market and exchange pairs do not allow "-", and they refuse a second "." in
            ' the box.
            If Not e.Handled Then
                e.Handled = True
                If IsNumeric(e.KeyChar) OrElse e.KeyChar = ControlChars.Back OrElse e.KeyChar = "."c OrElse e.KeyChar = ControlChars.Tab OrElse e.KeyChar = "/"c Then
                    e.Handled = False
                    If e.KeyChar = "."c AndAlso InStr(CType(sender, TextBox).Text, ".") > 0 Then
                        e.Handled = True
                    End If
                End If
            End If
        End If
    End Sub


End Class
