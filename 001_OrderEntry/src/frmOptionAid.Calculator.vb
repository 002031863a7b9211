' Drives the live side of an option calculator form: the user picks an exchange, a market and a
' contract, and the form subscribes to broadcast prices for that option and for its underlying
' cash or futures contract. Subscriptions go out over the socket as Open and Remove messages keyed
' by an Id^exchange^market token. The current tokens are held in CurrentTokenString,
' CurrentEQTokenString and CurrentFAOTokenString, so each new selection can remove the old
' subscription first. MessageArrived matches incoming records against those tokens, updates the
' underlying and option prices, and reruns the calculations that fill the call and put output
' boxes. Paired numeric boxes and sliders keep each other in step, and manual mode stops
' feed-driven updates.
Imports CommonDialog
Imports Constants.General
Imports GUI
Imports Infrastructure
Imports MultiLegMW
Imports RecordSplitter
Imports Utilities
Imports System.Threading


Partial Public Class frmOptionAid
    Inherits GUI.cmpForm

#Region "Events"

    ''' <summary>
    ''' Only non-equity markets on the four listed exchanges get a contract selector. For them the
    ''' selector is shown, given the exchange and market ids, and loaded with that exchange's expiry
    ''' dates; any other combination leaves the selector as it was.
    ''' </summary>
    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles cboExchange.SelectedIndexChanged
        If Not (cboMarket.Text.Trim.ToUpper = SELRANEX_EQUITY.Trim.ToUpper) _
            Then

            If gobjUtilityEMS.GetExchangeId(cboExchange.Text) = Constants.General.EX_ZALVITRO_VALUE OrElse
                    gobjUtilityEMS.GetExchangeId(cboExchange.Text) = Constants.General.EX_NSE_VALUE _
                    OrElse gobjUtilityEMS.GetExchangeId(cboExchange.Text) = Constants.General.EX_NCDEX_VALUE OrElse
                    gobjUtilityEMS.GetExchangeId(cboExchange.Text) = Constants.General.EX_MCX_VALUE Then
                ContractSelector1.Visible = True
                ContractSelector1.SetExchangeMarket(gobjUtilityEMS.GetExchangeId(cboExchange.Text),
                                                    gobjUtilityEMS.GetMarketId(cboMarket.Text))
                ContractSelector1.ExpiryDates = gobjUtilityScript.FetchScriptExpiryDates(
                    gobjUtilityEMS.GetExchangeId(cboExchange), "")
            End If
        End If

        ' Runs on every exchange change, equity markets included, after any selector setup above.
        gobjUtilityEMS.OnExchangesChanged(cboExchange, cboMarket, Nothing, False, Nothing, False)
    End Sub

    ''' <summary>
    ''' Does the same selector setup as the exchange handler, so changing either box refreshes the
    ''' selector, but a market change does not call OnExchangesChanged.
    ''' </summary>
    Private Sub cboMarket_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles cboMarket.SelectedIndexChanged
        If Not (cboMarket.Text.Trim.ToUpper = SELRANEX_EQUITY.Trim.ToUpper) Then

            If gobjUtilityEMS.GetExchangeId(cboExchange.Text) = Constants.General.EX_ZALVITRO_VALUE OrElse
                    gobjUtilityEMS.GetExchangeId(cboExchange.Text) = Constants.General.EX_NSE_VALUE _
                    OrElse gobjUtilityEMS.GetExchangeId(cboExchange.Text) = Constants.General.EX_NCDEX_VALUE OrElse
                    gobjUtilityEMS.GetExchangeId(cboExchange.Text) = Constants.General.EX_MCX_VALUE Then
                ContractSelector1.Visible = True
                ContractSelector1.SetExchangeMarket(gobjUtilityEMS.GetExchangeId(cboExchange.Text),
                                                    gobjUtilityEMS.GetMarketId(cboMarket.Text))
                ContractSelector1.ExpiryDates = gobjUtilityScript.FetchScriptExpiryDates(
                    gobjUtilityEMS.GetExchangeId(cboExchange), "")
            End If

        End If
    End Sub

    ''' <summary>
    ''' Resolves the selected contract, shows its strike and days to expiry, and moves the live
    ''' subscription to it. For the equity market nothing happens after validation, and for
    ''' exchanges outside the four listed ones the handler returns without a message.
    ''' </summary>
    Private Sub btnGo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnGo.Click
        mblnIsBtnClicked = True
        Dim lintExchangeId As Integer
        Dim lobjScript As ContractBase
        Dim lstrExchange, lstrMarket, Market As String
        Dim lstrToken As String
        Dim strStrike As String

        ' Market is "ALL" only for the validation call; it is reassigned to the market id once a
        ' contract is found.
        Market = "ALL"

        Dim lstrValidEmsComb As String = ""
        lintExchangeId = CInt(gobjUtilityEMS.GetExchangeId(cboExchange))

        lstrExchange = cboExchange.Text.Trim.ToUpper
        lstrMarket = cboMarket.Text.Trim.ToUpper

        ''check for valid emags types
        lstrValidEmsComb = gobjUtilityEMS.ValidEMSCombination(lstrExchange, Market, lstrMarket)
        ' A non-empty result is the error text to show; an empty string means the exchange and
        ' market pair is accepted.
        If lstrValidEmsComb <> "" Then
            CommonDialog.MyMessage.Show(lstrValidEmsComb, gstrMyTitle, Me.Text, CustomDialogIcons.Error)
            Exit Sub
        End If

        If cboMarket.Text.Trim.ToUpper <> SELRANEX_EQUITY.Trim.ToUpper Then

            If Not (gobjUtilityEMS.GetExchangeId(cboExchange.Text) = Constants.General.EX_ZALVITRO_VALUE OrElse
                    gobjUtilityEMS.GetExchangeId(cboExchange.Text) = Constants.General.EX_NSE_VALUE _
                    OrElse gobjUtilityEMS.GetExchangeId(cboExchange.Text) = Constants.General.EX_NCDEX_VALUE OrElse
                    gobjUtilityEMS.GetExchangeId(cboExchange.Text) = Constants.General.EX_MCX_VALUE) Then
                Return
            End If
            ' The strike that the selector displays is passed through GetActualStrikePrice for
            ' this market id, and that result is what GetScript receives.
            strStrike = UtilitiesHelper.UtilityScript.GetActualStrikePrice(ContractSelector1.DisplayStrikePrice,
                                                           CInt(gobjUtilityEMS.GetMarketId(lstrMarket)))

            lobjScript = gobjUtilityScript.GetScript(lintExchangeId, CInt(gobjUtilityEMS.GetMarketId(lstrMarket)),
                                                     ContractSelector1.Symbol,
                                                     ContractSelector1.InstrumentName,
                                                     gobjUtilityScript.GetLongExpiryDateForScript(lintExchangeId,
                                                                                                  ContractSelector1.
                                                                                                      ExpiryDate,
                                                                                                  CStr(ContractSelector1.
                                                                                                      MarketId)),
                                                     strStrike, ContractSelector1.OptionType,
                                                     ContractSelector1.ShowNameInSymbol)

            Market = gobjUtilityEMS.GetMarketId(lstrMarket)

            ' A missing contract, or a token of zero or less, counts as not found, and the form
            ' keeps its previous contract and subscriptions.
            If lobjScript Is Nothing OrElse lobjScript.Token <= 0 Then
                CommonDialog.MyMessage.Show("Not a valid Contract.", gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                Exit Sub
            End If

            ' Without an expiry date both day boxes keep their old text, and
            ' CalculateAskBidPriceAndDisplay later reads txtExpDays as the time to expiry.
            If ContractSelector1.ExpiryDate IsNot Nothing Then
                txtExpDays.Text = CStr(CalculateDay(CDate(ContractSelector1.ExpiryDate)))
                txtExpDayToExpire.Text = txtExpDays.Text
            End If

            txtStrikePrice.Text = ContractSelector1.DisplayStrikePrice.ToString()

            txtExpStrikePrice.Text = txtStrikePrice.Text

            ' Order matters here. Outputs are cleared and the old token is removed while
            ' CurrentTokenString still holds it; only then is the new token stored and opened, so
            ' the old subscription is dropped before the new one starts.
            mobjContract = lobjScript

            ClearOutputValue()
            SendOpenBCastMessage(False, CurrentTokenString)

            ' The token layout is Id^exchange id^market id, for example 123^1^2. MessageArrived
            ' rebuilds the same layout from record fields 4, 2 and 3 to match against it.
            lstrToken = lobjScript.Id & "^" & gobjUtilityEMS.GetExchangeId(lstrExchange) _
                        & "^" & gobjUtilityEMS.GetMarketId(lstrMarket)
            CurrentTokenString = lstrToken

            SendOpenBCastMessage(True, lstrToken)

            ' Also moves the underlying subscription, cash or future depending on rdoStock, to
            ' this contract.
            SendOpenBCastForEQFAOScript(lobjScript)
        End If
    End Sub

    ''' <summary>
    ''' Builds Open|user|login key|mobjTempMWId|token, or the Remove form with the same fields, for
    ''' example Open|u1|k|7|123^1^2. A token that was never set goes out as an empty field.
    ''' </summary>
    Private Sub SendOpenBCastMessage(ByVal IsOpenBcast As Boolean, ByVal pstrTokenString As String)
        Dim lstrMessage As String = ""
        If IsOpenBcast = True Then
            lstrMessage = "Open|" & mobjGetDataForStocks.UserId & "|" & mobjGetDataForStocks.ConnectionParameters.LoginKeyValue & "|" & _
                   mobjTempMWId & "|" & pstrTokenString
        Else
            lstrMessage = "Remove|" & mobjGetDataForStocks.UserId & "|" & mobjGetDataForStocks.ConnectionParameters.LoginKeyValue & "|" & _
                    mobjTempMWId & "|" & pstrTokenString
        End If
        modMDI.SendMessagesOverSocket(lstrMessage)
    End Sub

    ''' <summary>
    ''' Broadcast Added Here
    ''' </summary>
    ''' <param name="pstrMessage">Broad Cast Message</param>
    Public Sub MessageArrived(ByVal pstrMessage As String)
        Dim lstrArrMsgsTemp() As String
        Dim lobjRecord As RecordHelper
        Dim lstrTempStore As String
        Dim objThreadCallDelta As Threading.Thread
        Dim objThreadCallFairvalue As Threading.Thread

        ' When called off the UI thread, the call is re-posted to the form's thread and this
        ' invocation returns, so everything below runs on the UI thread.
        If Me.InvokeRequired Then
            Me.BeginInvoke(New Action(Of String)(AddressOf MessageArrived), pstrMessage)
            Return
        End If
        CheckForIllegalCrossThreadCalls = False
        ' In manual mode, set by either the radio button or IsManualChecked, live ticks change
        ' nothing on the form.
        If rdoManual.Checked = True Then
            Return
        End If

        If IsManualChecked Then
            Return
        End If
        Try
            ' Only the first record of the message is read. Fields 4, 2 and 3 are joined in the
            ' same Id^exchange^market layout as the stored tokens, so one record is compared
            ' against all three subscriptions.
            lobjRecord = New RecordHelper(pstrMessage)
            lstrArrMsgsTemp = lobjRecord.getRecord(0)
            lstrTempStore = lstrArrMsgsTemp(4) + "^" + lstrArrMsgsTemp(2) + "^" + lstrArrMsgsTemp(3)

            ' Field 8 of a record matching the futures or cash token updates that underlying's
            ' label; an empty field leaves the label as it is.
            If Not String.IsNullOrEmpty(CurrentFAOTokenString) AndAlso CurrentFAOTokenString = lstrTempStore _
                AndAlso lstrArrMsgsTemp(8).ToString <> "" Then
                UpdateRuntimeLabelValue(lblDispFuturePrice, CType(lstrArrMsgsTemp(8), Decimal))
            End If
            If Not String.IsNullOrEmpty(CurrentEQTokenString) AndAlso CurrentEQTokenString = lstrTempStore _
                AndAlso lstrArrMsgsTemp(8).ToString <> "" Then
                UpdateRuntimeLabelValue(lblDispCashPrice, CType(lstrArrMsgsTemp(8), Decimal))
            End If

            ' The asset price always comes from a label, so an option tick reuses the last
            ' underlying price. rdoFutures picks the futures label, otherwise the cash label is
            ' used. Label text that CDbl cannot parse throws into the outer Catch, and
            ' recalculation is skipped for that message.
            If rdoFutures.Checked = True Then
                nudAssetPrice.Value = CType(CDbl(lblDispFuturePrice.Text.ToString), Decimal)
                nudExpPrice.Value = nudAssetPrice.Value
            Else
                nudAssetPrice.Value = CType(CDbl(lblDispCashPrice.Text.ToString), Decimal)
                nudExpPrice.Value = nudAssetPrice.Value
            End If
            ' Fields 16 and 19 feed the option's bid and ask, and field 8 its last price. These
            ' are not locals, so they carry over between messages, and a tick for the underlying
            ' alone recalculates with the last option prices seen.
            If Not String.IsNullOrEmpty(CurrentTokenString) AndAlso CurrentTokenString = lstrTempStore Then
                If lstrArrMsgsTemp(16).ToString <> "" Then
                    ldblBidPrice = CDbl(lstrArrMsgsTemp(16).ToString)
                End If
                If lstrArrMsgsTemp(19).ToString <> "" Then
                    ldblAskPrice = CDbl(lstrArrMsgsTemp(19).ToString)
                End If

                If lstrArrMsgsTemp(8).ToString <> "" Then
                    ldblLtpPrice = CDbl(lstrArrMsgsTemp(8).ToString)
                    mdblOptionPrice = ldblLtpPrice
                End If
            End If
            ' Calculations run for every accepted message, whichever subscription it matched.
            Try
                CalculateAskBidPriceAndDisplay(ldblBidPrice, ldblAskPrice)
                CalculateOutPutValuesAndDisplay(ldblLtpPrice)
                ' Each chart update runs on its own background thread, so neither blocks the UI
                ' thread or keeps the process alive at exit.
                objThreadCallFairvalue = New Threading.Thread(AddressOf UpdateFairValueChartData)
                objThreadCallFairvalue.IsBackground = True
                objThreadCallFairvalue.Start()
                objThreadCallDelta = New Threading.Thread(AddressOf UpdateDeltaValueChartData)
                objThreadCallDelta.IsBackground = True
                objThreadCallDelta.Start()

            Catch ex As Exception
                Logger.WriteLog("Error In Calculation" & ex.StackTrace)
                Logger.WriteLog("Error In Calculation" & ex.Message)
            End Try
        Catch ex As Exception
            Logger.WriteLog("Error frmoptionAid MessageArrived" & ex.StackTrace)
            Logger.WriteLog("Error frmoptionAid MessageArrived" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the call and put output boxes from one OptionCalculator. When pblnIsVolbase is False,
    ''' the volatility is first solved from pdblActualPrice and written into nudVolatility, which
    ''' also moves its slider. When it is True, the box's current volatility is used as given.
    ''' </summary>
    Private Sub CalculateOutPutValuesAndDisplay(ByVal pdblActualPrice As Double, Optional ByVal pblnIsVolbase As Boolean = False)
        Try
            Dim lobjOptionCalculator As New OptionCalculator
            lobjOptionCalculator.SpotPrice = CDbl(nudAssetPrice.Value)
            lobjOptionCalculator.StrikePrice = CType(Me.txtStrikePrice.Text.ToString, Double)
            ' The dividend comes from MarketWatchHelper in both modes; only the interest rate
            ' switches to nudIntRate when rdoManual is checked.
            lobjOptionCalculator.DividentYield = CDbl(MarketWatchHelper.mintDividentRate)

            If rdoManual.Checked = True Then
                lobjOptionCalculator.IntrestRate = CDbl(nudIntRate.Value)
            Else
                lobjOptionCalculator.IntrestRate = CDbl(MarketWatchHelper.mintIntrestRate)
            End If
            ' Time to expiry is recomputed here from the selector's expiry date, not read from
            ' txtExpDays.
            lobjOptionCalculator.TimeToExpiry = CalculateDay(CDate(ContractSelector1.ExpiryDate))


            If pblnIsVolbase = False Then
                lobjOptionCalculator.ActualValue = pdblActualPrice
                ' Any option type containing C, such as CE, is solved as a call; every other
                ' value, such as PE, is solved as a put.
                If ContractSelector1.OptionType.Contains("C") Then
                    nudVolatility.Value = CallVolatility(lobjOptionCalculator)
                Else
                    nudVolatility.Value = PutVolatility(lobjOptionCalculator)
                End If
            End If

            ' Read back from the box, so the value used is whatever nudVolatility holds after the
            ' assignment above.
            lobjOptionCalculator.Volatility = CDbl(nudVolatility.Value)

            '-----------------------------Call matrix------------------------------------------


            UpdateRuntimeLabelValue(txtCallFairValue, CType(CallPrice(lobjOptionCalculator).ToString("0.00"), Decimal))
            ' Each result is formatted and then converted to Decimal, which rounds it: fair values
            ' to two places and the rest to four. For example, 12.3456 becomes 12.35 and 0.123456
            ' becomes 0.1235.
            UpdateRuntimeLabelValue(txtPutFairValue, CType(PutPrice(lobjOptionCalculator).ToString("0.00"), Decimal))
            '--------Call Puts Delta-------
            UpdateRuntimeLabelValue(txtCallDelta, CType(CallDelta(lobjOptionCalculator).ToString("0.0000"), Decimal))
            UpdateRuntimeLabelValue(txtPutDelta, CType(PutDelta(lobjOptionCalculator).ToString("0.0000"), Decimal))
            '--------Call Puts Gamma-------
            UpdateRuntimeLabelValue(txtCallGamma, CType(CallGamma(lobjOptionCalculator).ToString("0.0000"), Decimal))
            UpdateRuntimeLabelValue(txtPutGamma, CType(PutGamma(lobjOptionCalculator).ToString("0.0000"), Decimal))


            UpdateRuntimeLabelValue(txtCallVega, CType(CallVega(lobjOptionCalculator).ToString("0.0000"), Decimal))
            UpdateRuntimeLabelValue(txtPutVega, CType(PutVega(lobjOptionCalculator).ToString("0.0000"), Decimal))

            UpdateRuntimeLabelValue(txtCallTheta, CType(CallTheta(lobjOptionCalculator).ToString("0.0000"), Decimal))
            UpdateRuntimeLabelValue(txtPutTheta, CType(PutTheta(lobjOptionCalculator).ToString("0.0000"), Decimal))

            UpdateRuntimeLabelValue(txtCallRho, CType(CallRho(lobjOptionCalculator).ToString("0.0000"), Decimal))
            UpdateRuntimeLabelValue(txtPutRho, CType(PutRho(lobjOptionCalculator).ToString("0.0000"), Decimal))
        Catch ex As Exception
            ' Any failure, such as non-numeric strike text or a missing expiry date, is logged,
            ' and boxes not yet written keep their earlier values.
            Logger.WriteLog("Error While CalculateOutPutValuesAndDisplay : " + ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Shows, for both call and put, the price at the volatility implied by the bid and the price
    ''' at the volatility implied by the ask, as "bid-based / ask-based". The volatility is solved
    ''' once per side using the option's own type, and both CallPrice and PutPrice then use it.
    ''' </summary>
    Private Sub CalculateAskBidPriceAndDisplay(ByVal pdblBidlPrice As Double, ByVal pdblAsklPrice As Double)
        Dim dblCallService As Double
        Dim dblPutService As Double
        Try
            Dim lobjOptionCalculator As New OptionCalculator
            lobjOptionCalculator.SpotPrice = CDbl(nudAssetPrice.Value)
            lobjOptionCalculator.StrikePrice = CType(Me.txtStrikePrice.Text.ToString, Double)
            lobjOptionCalculator.DividentYield = CDbl(MarketWatchHelper.mintDividentRate)
            ' This method uses the global interest rate even in manual mode, and it takes time to
            ' expiry from the txtExpDays text set by btnGo.
            lobjOptionCalculator.IntrestRate = CDbl(MarketWatchHelper.mintIntrestRate)
            lobjOptionCalculator.TimeToExpiry = CType(txtExpDays.Text.ToString, Double)

            lobjOptionCalculator.ActualValue = pdblBidlPrice
            dblPutService = 0
            If ContractSelector1.OptionType.Contains("C") Then
                dblPutService = CDbl(CallVolatility(lobjOptionCalculator))
            Else
                dblPutService = CDbl(PutVolatility(lobjOptionCalculator))
            End If

            lobjOptionCalculator.Volatility = dblPutService
            ' The first half of each label is written here and completed below, so an exception on
            ' the ask side leaves a label ending in " / ".
            lblDispCallBidAsk.Text = CallPrice(lobjOptionCalculator).ToString("0.00") & " / "
            lblDispPutBidAsk.Text = PutPrice(lobjOptionCalculator).ToString("0.00") & " / "

            lobjOptionCalculator.ActualValue = pdblAsklPrice
            dblCallService = 0
            If ContractSelector1.OptionType.Contains("C") Then
                dblCallService = CDbl(CallVolatility(lobjOptionCalculator))
            Else
                dblCallService = CDbl(PutVolatility(lobjOptionCalculator))
            End If
            lobjOptionCalculator.Volatility = dblCallService

            lblDispCallBidAsk.Text = lblDispCallBidAsk.Text & CallPrice(lobjOptionCalculator).ToString("0.00")
            lblDispPutBidAsk.Text = lblDispPutBidAsk.Text & PutPrice(lobjOptionCalculator).ToString("0.00")
        Catch ex As Exception
            Logger.WriteLog("Error While CalculateAskBidPriceAndDisplay : " + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Resets every output to zero text before a new contract is loaded, so figures from the
    ''' previous contract are not shown while the form waits for the first tick.
    ''' </summary>
    Private Sub ClearOutputValue()
        Me.lblDispCallBidAsk.Text = "0 / 0"
        Me.lblDispPutBidAsk.Text = "0 / 0"

        Me.txtCallFairValue.Text = "0.00"
        Me.txtPutFairValue.Text = "0.00"

        '--------Call Puts Delta-------
        Me.txtCallDelta.Text = "0.00"
        Me.txtPutDelta.Text = "0.00"
        '--------Call Puts Gamma-------
        Me.txtCallGamma.Text = "0.00"
        Me.txtPutGamma.Text = "0.00"
        'Vega

        Me.txtCallVega.Text = "0.00"
        Me.txtPutVega.Text = "0.00"

        Me.txtCallTheta.Text = "0.00"
        Me.txtPutTheta.Text = "0.00"

        Me.txtCallRho.Text = "0.00"
        Me.txtPutRho.Text = "0.00"
    End Sub

    ''' <summary>
    ''' Each box and slider mirror each other. A slider writes back only a whole number that the box
    ''' does not round to, so a box keeps its decimals. CInt rounds to the nearest integer, and a value
    ''' outside the slider's Minimum to Maximum makes TrackBar.Value throw.
    ''' </summary>
    Private Sub nudIntRate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles nudIntRate.ValueChanged
        tkbIntRate.Value = CInt(nudIntRate.Value)
    End Sub

    Private Sub tkbIntRate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles tkbIntRate.ValueChanged
        ' For example, a box value of 7.6 sets the slider to 8; the slider's event then compares
        ' CInt(7.6), which is 8, with 8 and writes nothing back, so 7.6 stays. CInt rounds halves
        ' to even, so 6.5 gives 6 and 7.5 gives 8.
        If CInt(nudIntRate.Value) <> tkbIntRate.Value Then
            nudIntRate.Value = tkbIntRate.Value
        End If
    End Sub

    Private Sub nudDivRate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles nudDivRate.ValueChanged
        tkbDivRate.Value = CInt(nudDivRate.Value)
    End Sub

    Private Sub tkbDivRate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles tkbDivRate.ValueChanged
        If CInt(nudDivRate.Value) <> tkbDivRate.Value Then
            nudDivRate.Value = tkbDivRate.Value
        End If
    End Sub

    Private Sub nudAssetPrice_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles nudAssetPrice.ValueChanged

        ' MessageArrived writes this box on each tick, so live prices move this slider as well.
        tkbAssetPrice.Value = CInt(nudAssetPrice.Value)

    End Sub

    Private Sub tkbAssetPrice_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles tkbAssetPrice.ValueChanged
        If CInt(nudAssetPrice.Value) <> tkbAssetPrice.Value Then
            nudAssetPrice.Value = tkbAssetPrice.Value
        End If
    End Sub


    Private Sub nudVolatility_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles nudVolatility.ValueChanged
        ' CalculateOutPutValuesAndDisplay writes the solved volatility into the box, so this
        ' slider follows each live solve.
        tkbVolatility.Value = CInt(nudVolatility.Value)
    End Sub

    Private Sub tbkVolatility_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles tkbVolatility.ValueChanged
        If CInt(nudVolatility.Value) <> tkbVolatility.Value Then
            nudVolatility.Value = tkbVolatility.Value
        End If
    End Sub

    ''' <summary>
    ''' Lets another form load a contract. pstrKey uses the token layout Id^exchange^market, and its
    ''' second and third parts select the combo items. Setting those items raises their
    ''' SelectedIndexChanged handlers when the selection changes. An empty or blank key only moves
    ''' focus.
    ''' </summary>
    Public Sub setExchangeMarket(ByVal pstrKey As String, ByVal pobjContract As ContractBase)

        Dim strArray() As String

        Try
            If pstrKey.Trim.Length > 0 Then
                mobjContract = pobjContract
                strArray = pstrKey.Split(CChar("^"))

                cboExchange.SelectedItem = gobjUtilityEMS.GetExchangeString(strArray(1))
                cboMarket.SelectedItem = gobjUtilityEMS.GetMarketString(strArray(2))

                ' The old option token is removed and the underlying subscription is moved before
                ' the new key becomes CurrentTokenString and is opened.
                SendOpenBCastMessage(False, CurrentTokenString)
                SendOpenBCastForEQFAOScript(pobjContract)
                CurrentTokenString = pstrKey
                SendOpenBCastMessage(True, pstrKey)
                DisplayContractValue(pobjContract)
            End If
            cboExchange.Focus()
        Catch ex As Exception
            Logger.WriteLog("Error While setExchangeMarket : " + ex.Message)
            Logger.WriteLog("Error While setExchangeMarket : " + ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' With rdoStock the underlying feed is the cash equity of the same symbol, otherwise the
    ''' future of the same expiry. ZALVITRO lookups go by Name, others by Symbol.
    ''' </summary>
    Private Sub SendOpenBCastForEQFAOScript(ByVal pobjContract As ContractBase)
        Try
            If pobjContract IsNot Nothing Then
                Dim lstrToken As String
                Dim lobjEQScript As SecurityBase
                Dim lstrSymbol As String
                Dim lstrSeries As String
                Dim lobjFAOScript As ContractBase

                ' A SERIES value that is empty falls back to EQ for the cash lookup.
                If rdoStock.Checked = True Then
                    lstrSymbol = CStr(GetValue("SYMBOL", ""))
                    lstrSeries = CStr(GetValue("SERIES", ""))
                    If String.IsNullOrEmpty(lstrSeries) Then
                        lstrSeries = "EQ"
                    End If
                    If pobjContract.ExchangeId = EX_ZALVITRO_VALUE Then
                        lobjEQScript = gobjUtilityScript.GetScript(pobjContract.ExchangeId, SELRANEX_EQUITY_VALUE, _
                                                                   pobjContract.Name, lstrSeries)

                    Else
                        lobjEQScript = gobjUtilityScript.GetScript(pobjContract.ExchangeId, SELRANEX_EQUITY_VALUE, _
                                                                      pobjContract.Symbol, lstrSeries)
                    End If

                    ' The previous cash subscription is removed even when the new lookup finds
                    ' nothing; CurrentEQTokenString then keeps the old token, and that token is
                    ' removed again on the next call.
                    SendOpenBCastMessage(False, CurrentEQTokenString)

                    If lobjEQScript IsNot Nothing Then
                        lstrToken = lobjEQScript.Id & "^" & lobjEQScript.ExchangeId _
                                    & "^" & lobjEQScript.MarketId
                        CurrentEQTokenString = lstrToken

                        SendOpenBCastMessage(True, CurrentEQTokenString)
                    End If

                Else
                    ' The futures lookup swaps OPT for FUT in the instrument name (OPTSTK becomes
                    ' FUTSTK, for example), keeps the option's expiry, and passes an empty strike
                    ' with XX as the option type. The ZALVITRO call goes by Name and adds a final
                    ' True argument.
                    If pobjContract.ExchangeId = EX_ZALVITRO_VALUE Then
                        lobjFAOScript = _
                            gobjUtilityScript.GetScript(pobjContract.ExchangeId, CInt(SELRANEX_DERIVATIVE_VALUE), _
                                                    pobjContract.Name.ToString(), pobjContract.InstrumentName.Replace("OPT", "FUT").ToString(), _
                                                    pobjContract.ExpiryDate.ToString(), "", "XX", True)
                    Else
                        lobjFAOScript = _
                            gobjUtilityScript.GetScript(pobjContract.ExchangeId, SELRANEX_DERIVATIVE_VALUE, _
                                                        pobjContract.Symbol, pobjContract.InstrumentName.Replace("OPT", "FUT").ToString(), _
                                                        pobjContract.ExpiryDate.ToString(), "", "XX")
                    End If
                    ' As on the cash side, the old futures token is removed first, and a lookup
                    ' that finds nothing leaves CurrentFAOTokenString at its old value.
                    SendOpenBCastMessage(False, CurrentFAOTokenString)

                    If lobjFAOScript IsNot Nothing Then
                        lstrToken = lobjFAOScript.Id & "^" & lobjFAOScript.ExchangeId _
                                    & "^" & lobjFAOScript.MarketId
                        CurrentFAOTokenString = lstrToken

                        SendOpenBCastMessage(True, CurrentFAOTokenString)
                    End If
                End If
            End If
        Catch ex As Exception
            ' Any failure is only logged; subscriptions already changed before it stay changed.
            Logger.WriteLog("Erorr While SendOpenBCastForEQFAOScript : " + ex.Message)
        End Try
    End Sub

#End Region

End Class
