' Fills the option-aid form from a chosen contract, plots call and put fair values and Greeks over
' a band of spot prices, and projects the price at expiry as a normal distribution.
' DisplayContractValue writes the strike and day counts into text boxes, and the calculate paths
' later parse those boxes back into numbers, so an empty box stops a calculation.
' ShowFairValueChart and ShowDeltaValueChart create the named chart areas and series that the
' update methods look up by name before binding points. IsManualChecked is set here by the mode
' radios and the tab switch. Opening the expiry tab first derives targets from implied volatility,
' then runs btnExpCalculate_Click with no sender.
#Region "Imports"

Imports Infrastructure
Imports CommonDialog

Imports MultiLegMW
Imports SocketConnection
Imports System.Windows.Forms.DataVisualization.Charting
Imports RecordSplitter
Imports Microsoft.Office.Interop
Imports GUI
Imports Constants

#End Region

Partial Public Class frmOptionAid
    Inherits cmpForm

#Region "Variables"

#End Region

#Region "Set ContractSelector Value"

    ''' <summary>
    ''' Copies the contract's exchange, market, instrument, symbol, expiry and strike into the
    ''' selector, mirrors the day count and strike into both tabs, then caps the price inputs with
    ''' the last strike in the exchange's strike list. For example, a list of "100", "200", "300"
    ''' caps every price control at 300. That entry is the highest strike only if the list comes
    ''' back in ascending order.
    ''' </summary>
    Private Sub DisplayContractValue(ByVal pobjContract As Utilities.ContractBase)
        Try

            ContractSelector1.SetExchangeMarket(pobjContract.ExchangeId, pobjContract.MarketId)
            ContractSelector1.InstrumentName = pobjContract.InstrumentName
            ContractSelector1.Symbol = pobjContract.Symbol
            ContractSelector1.ExpiryDate = pobjContract.DisplayExpiryDate
            ContractSelector1.DisplayStrikePrice = pobjContract.DisplayStrikePrice


            ' When the contract has no expiry, both day boxes keep whatever text they held before.
            If ContractSelector1.ExpiryDate IsNot Nothing Then
                ' txtExpDayToExpire gets the same count because the expiry calculations parse it
                ' on their own, separate from txtExpDays.
                txtExpDays.Text = MultiLegMW.CalculatorUtils.CalculateDay(CDate(ContractSelector1.ExpiryDate))
                txtExpDayToExpire.Text = txtExpDays.Text
            End If

            ' Both strike boxes are read back later with CDbl, so their text must stay numeric.
            txtStrikePrice.Text = ContractSelector1.DisplayStrikePrice.ToString()
            txtExpStrikePrice.Text = txtStrikePrice.Text

            ContractSelector1.OptionType = pobjContract.OptionType

            Dim larrstrStrikePrice() As String

            ' For ZALVITRO, strikes are looked up by contract Name with the last flag True. Every other
            ' exchange uses the Symbol with False.
            If ContractSelector1.ExchangeId = General.EX_ZALVITRO_VALUE Then
                larrstrStrikePrice = gobjUtilityScript.GetStrikePrices(pobjContract.ExchangeId, pobjContract.Name _
                                                                       , pobjContract.InstrumentName, pobjContract.ExpiryDate, pobjContract.MarketId, True)
            Else
                larrstrStrikePrice = gobjUtilityScript.GetStrikePrices(pobjContract.ExchangeId, pobjContract.Symbol _
                                                                     , pobjContract.InstrumentName, pobjContract.ExpiryDate, pobjContract.MarketId, False)
            End If

            ' An empty strike list leaves every maximum as it was.
            If larrstrStrikePrice.Length > 0 Then
                SetMaxValuesForThePriceFields(larrstrStrikePrice(larrstrStrikePrice.Length - 1))
            End If

        Catch Ex As Exception
            ' The error is only logged, so the form can keep a contract that is partly shown.
            Logger.WriteLog("Error While Setting ContractSeletor Value : " & Ex.Message)
            Logger.WriteLog("Error While Setting ContractSeletor Value : " & Ex.StackTrace)
        End Try
    End Sub

#End Region

#Region "Set Maximum Values for textboxes"
    ''' <summary>
    ''' The strike string passed in is converted to Long when the call is made. Each numeric box and
    ''' its track bar get the same cap. Lowering a Maximum below a control's current value pulls
    ''' that value down, which raises its ValueChanged handler.
    ''' </summary>
    Private Sub SetMaxValuesForThePriceFields(ByVal plngMaxStrikePrice As Long)
        plngMaxStrikePrice = plngMaxStrikePrice
        Me.nudAssetPrice.Maximum = plngMaxStrikePrice
        Me.tkbAssetPrice.Maximum = plngMaxStrikePrice
        Me.nudExpPrice.Maximum = plngMaxStrikePrice
        Me.tkbExpPrice.Maximum = plngMaxStrikePrice
        Me.nudExpFirstTarget.Maximum = plngMaxStrikePrice
        Me.tkbExpFirstTarget.Maximum = plngMaxStrikePrice
        Me.nudExpSecondTarget.Maximum = plngMaxStrikePrice
        Me.tkbExpSecondTarget.Maximum = plngMaxStrikePrice
        Me.nudExpOptionPrice.Maximum = plngMaxStrikePrice
        Me.tkbExpOptionPrice.Maximum = plngMaxStrikePrice
        Me.nudExpOptionPriceGoal.Maximum = plngMaxStrikePrice
        Me.tkbExpOptionPriceGoal.Maximum = plngMaxStrikePrice
    End Sub
#End Region

#Region "Show/Hide Controls"
    ''' <summary>
    ''' Toggles only the inputs of the live calculation: asset price, interest, dividend, volatility
    ''' and the calculate button.
    ''' </summary>
    Private Sub EnableDisableControl(ByVal IsEnable As Boolean)
        Me.nudAssetPrice.Enabled = IsEnable
        Me.tkbAssetPrice.Enabled = IsEnable
        Me.nudIntRate.Enabled = IsEnable
        Me.tkbIntRate.Enabled = IsEnable
        Me.nudDivRate.Enabled = IsEnable
        Me.tkbDivRate.Enabled = IsEnable
        Me.nudVolatility.Enabled = IsEnable
        Me.tkbVolatility.Enabled = IsEnable
        Me.btnCalulate.Enabled = IsEnable
    End Sub
#End Region

#Region "Radio Button Clic"
    ''' <summary>
    ''' Both radios raise this handler on a switch, once for the button that clears and once for the
    ''' one that gets checked. Each run reads only rdoRealTime, so both runs reach the same state.
    ''' </summary>
    Private Sub rdoRealTime_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoManual.CheckedChanged, rdoRealTime.CheckedChanged
        If rdoRealTime.Checked Then
            EnableDisableControl(False)
            IsManualChecked = False
        Else
            EnableDisableControl(True)
            IsManualChecked = True
        End If
    End Sub

#End Region

#Region "Btn(Calculate) Click Functions"
    ''' <summary>
    ''' Only an empty strike or an empty day count blocks the calculation.
    ''' </summary>
    Private Sub btnCalulate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCalulate.Click
        Dim strAlertMessage As String = ""
        If (Me.txtStrikePrice.Text = "" AndAlso Me.txtStrikePrice.Text.Length <= 0) Then
            strAlertMessage = "Select Valid Contract...."
        ElseIf (Me.txtExpDays.Text = "" AndAlso Me.txtExpDays.Text.Length <= 0) Then
            strAlertMessage = "Select Valid Contract...."
        End If

        ' The asset price is copied to the futures label or the cash label, depending on the
        ' product radio, and then parsed back into the control. This happens even when validation
        ' has failed.
        If rdoFutures.Checked = True Then
            lblDispFuturePrice.Text = nudAssetPrice.Value.ToString
            nudAssetPrice.Value = CDbl(lblDispFuturePrice.Text.ToString)
        Else
            lblDispCashPrice.Text = nudAssetPrice.Value.ToString
            nudAssetPrice.Value = CDbl(lblDispCashPrice.Text.ToString)
        End If

        ' The outputs are cleared before they are recomputed. Both chart updates then read the
        ' asset price, strike, days and volatility straight from the controls.
        If strAlertMessage = "" Then
            'Clear Label values
            Try
                ClearOutputValue()
                CalculateOutPutValuesAndDisplay(0, True)
                UpdateFairValueChartData()
                UpdateDeltaValueChartData()
            Catch ex As Exception
                Logger.WriteLog("Error In Calculation" & ex.StackTrace)
                Logger.WriteLog("Error In Calculation" & ex.Message)
            End Try
        Else
            MsgBox("Error while calculate : " & strAlertMessage)
        End If
    End Sub
#End Region

#Region "frmOptionAid Cls and KeyDown"
    ''' <summary>
    ''' Runs only while the global form reference is set. It sends the broadcast message with False
    ''' for the current token, then clears the reference.
    ''' </summary>
    Private Sub frmOptionAid_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If Not gfrmOptionAid Is Nothing Then
            SendOpenBCastMessage(False, CurrentTokenString)
            gfrmOptionAid = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Escape closes the form, which also runs the FormClosed handler above.
    ''' </summary>
    Private Sub frmOptionAid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyValue = Keys.Escape Then
            Me.Close()
        End If
    End Sub
#End Region

#Region "Stock Future Radio Button"
    ''' <summary>
    ''' Both radios raise this handler on a switch, so the outputs are cleared and the broadcast
    ''' request for mobjContract is sent once for each button.
    ''' </summary>
    Private Sub rdoStock_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoFutures.CheckedChanged, rdoStock.CheckedChanged
        ClearOutputValue()
        SendOpenBCastForEQFAOScript(mobjContract)
    End Sub
#End Region

#Region "Fair Value Chart Code"

    ''' <summary>
    ''' Clears both fair-value charts and adds one area and one series to each. The area names must
    ''' match each series' ChartArea, and UpdateFairValueChartData finds the series by these names.
    ''' </summary>
    Private Sub ShowFairValueChart()
        Try

            modMDI.ClearChartArea(crtCallFairValue)
            modMDI.ClearChartArea(crtPutFairValue)
            crtCallFairValue.ChartAreas.Add("CallFairvalue")
            crtPutFairValue.ChartAreas.Add("PutFairvalue")

            Dim objSeriesCallFairvalue As New Series
            objSeriesCallFairvalue.Name = "seriesCallFairValue"
            objSeriesCallFairvalue.ChartArea = "CallFairvalue"
            crtCallFairValue.Series.Add(objSeriesCallFairvalue)

            Dim objSeriesPutFairvalue As New Series
            objSeriesPutFairvalue.Name = "seriesPutFairValue"
            objSeriesPutFairvalue.ChartArea = "PutFairvalue"
            crtPutFairValue.Series.Add(objSeriesPutFairvalue)

        Catch ex As Exception
            Logger.WriteLog("Error While Load FairValueChart : " & ex.Message)
            Logger.WriteLog("Error While Load FairValueChart : " & ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Prices a call and a put at seven spot prices, from 6% below to 6% above the current asset
    ''' price in steps of 2%. With an asset price of 1000 the X points are 940, 960, 980, 1000,
    ''' 1020, 1040 and 1060. Each array is declared with upper bound 6, which gives seven slots.
    ''' </summary>
    Private Sub UpdateFairValueChartData()
        Try
            Dim lintSpotPercent As Integer = -6
            Dim lintSpotPrice As Integer = CInt(nudAssetPrice.Value)
            Dim larrintSpotPrice(6) As Integer
            Dim larrintCallFairValue(6) As Double
            Dim larrintPutFairValue(6) As Double
            Dim lobjCalculator As New OptionCalculator


            ' Empty strike or day text makes a conversion throw. The catch below logs it and
            ' leaves the charts as they were.
            lobjCalculator.StrikePrice = CDbl(txtStrikePrice.Text.ToString)
            lobjCalculator.DividentYield = MarketWatchHelper.mintDividentRate

            lobjCalculator.IntrestRate = MarketWatchHelper.mintIntrestRate
            lobjCalculator.TimeToExpiry = txtExpDays.Text.ToString
            lobjCalculator.Volatility = CDbl(nudVolatility.Value)
            For i As Integer = 0 To 6
                ' The product is a Double, and assigning it to an Integer rounds. For example,
                ' 1234 at -6% gives 1234 - 74.04 = 1159.96, which is stored as 1160.
                Dim newSpot As Integer = lintSpotPrice + lintSpotPrice * (lintSpotPercent / 100)
                larrintSpotPrice(i) = newSpot
                lobjCalculator.SpotPrice = newSpot
                ' The same calculator is reused for every point, and only SpotPrice changes
                ' between the call and put pricing.
                larrintCallFairValue(i) = CallPrice(lobjCalculator)
                larrintPutFairValue(i) = PutPrice(lobjCalculator)
                lintSpotPercent += 2
            Next
            ' Binding happens only when both series are found.
            If Not crtCallFairValue.Series("seriesCallFairValue") Is Nothing Then
                If Not crtPutFairValue.Series("seriesPutFairValue") Is Nothing Then
                    ' DataBindXY takes one X array and an array of Y arrays. The single Y array is
                    ' wrapped so each spot point gets one fair value.
                    ' Bound on the window's thread: this runs on its own thread, and drawing from there can end the process under Mono.
                    Me.BeginInvoke(Sub()
                                       crtCallFairValue.Series("seriesCallFairValue").Points.DataBindXY(larrintSpotPrice, New System.Collections.IEnumerable() {larrintCallFairValue})
                                       crtPutFairValue.Series("seriesPutFairValue").Points.DataBindXY(larrintSpotPrice, New System.Collections.IEnumerable() {larrintPutFairValue})
                                   End Sub)
                End If

            End If


        Catch ex As Exception
            Logger.WriteLog("Error While UpdateFairValueChartData : " & ex.Message)
            Logger.WriteLog("Error While UpdateFairValueChartData : " & ex.StackTrace)
        End Try
    End Sub
#End Region

#Region "Delta Value Chart Code"
    ''' <summary>
    ''' Builds the two Greek charts the same way as the fair-value charts. UpdateDeltaValueChartData
    ''' looks up these series names.
    ''' </summary>
    Private Sub ShowDeltaValueChart()
        Try

            modMDI.ClearChartArea(crtCallDelta)
            modMDI.ClearChartArea(crtPutDelta)
            crtCallDelta.ChartAreas.Add("CallDelta")
            crtPutDelta.ChartAreas.Add("PutDelta")

            Dim objSeriesCallDelta As New Series
            objSeriesCallDelta.Name = "seriesCallDelta"
            objSeriesCallDelta.ChartArea = "CallDelta"
            crtCallDelta.Series.Add(objSeriesCallDelta)

            Dim objSeriesPutDelta As New Series
            objSeriesPutDelta.Name = "seriesPutDelta"
            objSeriesPutDelta.ChartArea = "PutDelta"
            crtPutDelta.Series.Add(objSeriesPutDelta)
        Catch ex As Exception
            Logger.WriteLog("Error While Load DeltaValueChart : " & ex.Message)
            Logger.WriteLog("Error While Load DeltaValueChart : " & ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same seven-point spot band as the fair-value chart and plots whichever Greek radio
    ''' is checked. If none is checked, the arrays stay at zero and both lines lie flat at 0.
    ''' </summary>
    Private Sub UpdateDeltaValueChartData()
        Try
            Dim lintSpotPercent As Integer = -6
            Dim lintSpotPrice As Integer = CInt(nudAssetPrice.Value)

            Dim larrintSpotPrice(6) As Integer
            Dim larrintCallDeltaValue(6) As Double
            Dim larrintPutDeltaValue(6) As Double


            Dim lobjCalculator As New OptionCalculator

            ' The strike text is assigned without CDbl, so the property's own conversion parses
            ' it.
            lobjCalculator.StrikePrice = txtStrikePrice.Text.ToString
            lobjCalculator.DividentYield = MarketWatchHelper.mintDividentRate

            lobjCalculator.IntrestRate = MarketWatchHelper.mintIntrestRate
            lobjCalculator.TimeToExpiry = txtExpDays.Text.ToString
            lobjCalculator.Volatility = CDbl(nudVolatility.Value)


            For i As Integer = 0 To 6
                Dim newSpot As Integer = lintSpotPrice + lintSpotPrice * (lintSpotPercent / 100)
                larrintSpotPrice(i) = newSpot
                lobjCalculator.SpotPrice = newSpot
                ' The radio is checked again at every point, so one click picks the function used
                ' for all seven prices.
                If rdoDelta.Checked = True Then
                    larrintCallDeltaValue(i) = CallDelta(lobjCalculator)
                    larrintPutDeltaValue(i) = PutDelta(lobjCalculator)
                ElseIf rdoGamma.Checked = True Then
                    larrintCallDeltaValue(i) = CallGamma(lobjCalculator)
                    larrintPutDeltaValue(i) = PutGamma(lobjCalculator)
                ElseIf rdoVega.Checked = True Then
                    larrintCallDeltaValue(i) = CallVega(lobjCalculator)
                    larrintPutDeltaValue(i) = PutVega(lobjCalculator)
                ElseIf rdoTheta.Checked = True Then
                    larrintCallDeltaValue(i) = CallTheta(lobjCalculator)
                    larrintPutDeltaValue(i) = PutTheta(lobjCalculator)
                ElseIf rdoRho.Checked = True Then
                    larrintCallDeltaValue(i) = CallRho(lobjCalculator)
                    larrintPutDeltaValue(i) = PutRho(lobjCalculator)
                End If

                lintSpotPercent += 2
            Next
            If Not crtCallDelta.Series("seriesCallDelta") Is Nothing Then
                If Not crtPutDelta.Series("seriesPutDelta") Is Nothing Then
                    ' Bound on the window's thread, as the fair values are.
                    Me.BeginInvoke(Sub()
                                       crtCallDelta.Series("seriesCallDelta").Points.DataBindXY(larrintSpotPrice, New System.Collections.IEnumerable() {larrintCallDeltaValue})
                                       crtPutDelta.Series("seriesPutDelta").Points.DataBindXY(larrintSpotPrice, New System.Collections.IEnumerable() {larrintPutDeltaValue})
                                   End Sub)
                End If
            End If


        Catch ex As Exception
            Logger.WriteLog("Error While updateDeltaValueChartData : " & ex.Message)
            Logger.WriteLog("Error While UpdateDeltaValueChartData : " & ex.StackTrace)

        End Try
    End Sub


    ''' <summary>
    ''' Sets the two chart captions for the checked Greek.
    ''' </summary>
    Private Sub rdoDelta_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoDelta.CheckedChanged, rdoGamma.CheckedChanged _
    , rdoVega.CheckedChanged, rdoTheta.CheckedChanged
        If rdoDelta.Checked = True Then
            lblChartCallDelta.Text = "Delta (Call)"
            lblChartPutDelta.Text = "Delta (Put)"
        ElseIf rdoGamma.Checked = True Then
            lblChartCallDelta.Text = "Gamma (Call)"
            lblChartPutDelta.Text = "Gamma (Put)"
        ElseIf rdoVega.Checked = True Then
            lblChartCallDelta.Text = "Vega (Call)"
            lblChartPutDelta.Text = "Vega (Put)"
        ElseIf rdoTheta.Checked = True Then
            lblChartCallDelta.Text = "Theta (Call)"
            lblChartPutDelta.Text = "Theta (Put)"
        ElseIf rdoRho.Checked = True Then
            lblChartCallDelta.Text = "Rho (Call)"
            lblChartPutDelta.Text = "Rho (Put)"
        End If
        ' The chart data is rebuilt only while IsLoaded is False.
        If Not IsLoaded Then
            UpdateDeltaValueChartData()
        End If
    End Sub
#End Region
    ''' <summary>
    ''' Tabs are matched by their caption text against TabPage3. Entering that tab sets the targets
    ''' from implied volatility and runs the expiry calculation with a Nothing sender, which
    ''' suppresses its alert boxes. Leaving it clears IsManualChecked. Exceptions are discarded.
    ''' </summary>
    Private Sub tbpMain_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbpMain.SelectedIndexChanged
        Try
            If tbpMain.SelectedTab IsNot Nothing AndAlso tbpMain.SelectedTab.Text = Me.TabPage3.Text Then
                SetTargetValueBasedOnNewStandardDeviation()
                IsManualChecked = True
                btnExpCalculate_Click(Nothing, Nothing)
            Else
                IsManualChecked = False
            End If
        Catch ex As Exception

        End Try




    End Sub

#Region "Divident Rate"
    Private Sub llblDivident_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llblDivident.LinkClicked
        ' ZALVITRO, NCDEX and MCX send the contract Name, while NSE sends the Symbol. For any other
        ' exchange, no request is made.
        If ContractSelector1.ExchangeId = General.EX_ZALVITRO_VALUE Then  ' Check if ZALVITRO
            GetDividentYeild(ContractSelector1.CurrentContract.Name)
        ElseIf ContractSelector1.ExchangeId = General.EX_NSE_VALUE Then  ' Check if NSE
            GetDividentYeild(ContractSelector1.CurrentContract.Symbol)
        ElseIf ContractSelector1.ExchangeId = General.EX_NCDEX_VALUE Then  ' Check if NCDEX
            GetDividentYeild(ContractSelector1.CurrentContract.Name)
        ElseIf ContractSelector1.ExchangeId = General.EX_MCX_VALUE Then  ' Check if MCX
            GetDividentYeild(ContractSelector1.CurrentContract.Name)
        End If

    End Sub

    ''' <summary>
    ''' The key and value arrays have three slots, but only the first pair is filled. Field 0 of the
    ''' first response record is rounded with CInt. A positive result shows field 1 as a message.
    ''' Otherwise field 0 itself becomes the dividend rate.
    ''' </summary>
    Private Sub GetDividentYeild(ByVal pstrSymbol As String)
        Dim larrKeys(2) As String
        Dim larrValues(2) As String

        larrKeys(0) = "Symbol"
        larrValues(0) = pstrSymbol.Trim


        Dim lstrResponse As String = GetDataFromServer("GetDividentYield", larrKeys, larrValues, False, Nothing, False, "")
        Dim lobjHelper As New RecordHelper(lstrResponse)

        If CInt(lobjHelper.getField(0, 0)) > 0 Then
            MyMessage.Show(lobjHelper.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Information)
        Else
            nudDivRate.Value = CDec(lobjHelper.getField(0, 0))
        End If
    End Sub

#End Region

#Region "Update Runtime Value Of Labels"
    ''' <summary>
    ''' Colours the label by the direction of the change: MediumPurple when the new value is lower
    ''' than the shown number, OrangeRed when it is higher. For example, "10.5" followed by 11 turns
    ''' it OrangeRed. Equal or non-numeric text keeps the current colour. The text is written only
    ''' when its string form differs.
    ''' </summary>
    Private Sub UpdateRuntimeLabelValue(ByRef pobjLabel As Windows.Forms.Label, ByVal pdecNewValue As Decimal)
        Try
            If Not String.IsNullOrWhiteSpace(pobjLabel.Text) AndAlso IsNumeric(pobjLabel.Text) Then
                If CDec(pobjLabel.Text) > pdecNewValue Then
                    pobjLabel.ForeColor = System.Drawing.Color.MediumPurple
                ElseIf CDec(pobjLabel.Text) < pdecNewValue Then
                    pobjLabel.ForeColor = System.Drawing.Color.OrangeRed
                End If
            End If
            If pobjLabel.Text <> CStr(pdecNewValue) Then
                pobjLabel.Text = CStr(pdecNewValue)
            End If
        Catch ex As Exception

        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Builds three 41-point curves of normal density around the expiry price, using Excel's
    ''' NormDist. With the last argument False it returns the density, and with True the cumulative
    ''' probability. The first curve runs from -4 to +4 standard deviations. The second runs from 4
    ''' SD below up to the first target, and the third from 4 SD above down to the second target. It
    ''' also fills the SD level boxes and the three probability boxes. The array names do not follow
    ''' this layout.
    ''' </summary>
    Private Sub btnExpCalculate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExpCalculate.Click
        Dim strAlertMessage = ""

        Dim larrdblZValue(40) As Double
        Dim larrdblXValue(40) As Double
        Dim larrdblMiuLess1SDValue(40) As Double
        Dim larrdblMiuLess2SDValue(40) As Double
        Dim larrdblMiu0SDValue(40) As Double
        Dim larrdblMiuPlus1SDValue(40) As Double
        Dim larrdblMiuPlus2SDValue(40) As Double

        Dim lobjApp As Excel.Application
        ' The Excel object is created before the Try blocks below, so a failure to create it is
        ' not caught in this handler.
        ' Create instance of excel (by its ProgId, which the Excel stand-in answers where there is no COM)
        lobjApp = CType(CreateObject("Excel.Application"), Excel.Application)
        Try
            ' Only the first failing check sets the message.
            If nudExpPrice.Value <= 0 Then
                strAlertMessage = "Invalid Price Enter Valid Price! "
            ElseIf nudExpVolatility.Value <= 0 Then
                strAlertMessage = "Invalid volatility Enter Valid Price! "
            ElseIf nudExpFirstTarget.Value <= 0 Then
                strAlertMessage = "Invalid FirstTarget Value Enter Valid Price! "
            ElseIf nudExpSecondTarget.Value <= 0 Then
                strAlertMessage = "Invalid SecondTarget Value Enter Valid Price! "
            End If
            If strAlertMessage <> "" Then
                ' Opening the tab calculates with no sender; only the button shows the alert.
                If sender IsNot Nothing Then MsgBox("Error while calculate : " & strAlertMessage)
                Exit Sub
            End If

            Try
                Dim ldblAssestPrice As Double = CDbl(nudExpPrice.Value)
                ' One standard deviation is price × volatility% × √(days/365). For example, price
                ' 100, volatility 20 and 365 days give 20.
                Dim ldblSd As Double = ldblAssestPrice * (CDbl(nudExpVolatility.Value / 100)) * Math.Sqrt(Convert.ToDouble(txtExpDayToExpire.Text) / 365)
                ' Nothing compared with a Double means 0, so a zero deviation, such as for 0 days,
                ' becomes 1. NormDist rejects a deviation of 0.
                If ldblSd = Nothing Then
                    ldblSd = 1
                End If
                Dim ldblTarget1 As Double = CDbl(nudExpFirstTarget.Value)
                Dim ldblTarget2 As Double = CDbl(nudExpSecondTarget.Value)

                Dim lintBase As Integer = -4
                Dim lintMaxLimit As Integer = 4

                ' Index 0 seeds all three curves. The loop below adds a step to the previous point
                ' each time.
                larrdblXValue(0) = lintBase

                larrdblMiuPlus2SDValue(0) = larrdblXValue(0) * ldblSd + ldblAssestPrice
                larrdblMiuLess2SDValue(0) = lobjApp.WorksheetFunction.NormDist(larrdblMiuPlus2SDValue(0), ldblAssestPrice, ldblSd, False)
                larrdblZValue(0) = lintBase * ldblSd + ldblAssestPrice
                larrdblMiuLess1SDValue(0) = lobjApp.WorksheetFunction.NormDist(larrdblZValue(0), ldblAssestPrice, ldblSd, False)
                larrdblMiu0SDValue(0) = lintMaxLimit * ldblSd + ldblAssestPrice
                larrdblMiuPlus1SDValue(0) = lobjApp.WorksheetFunction.NormDist(larrdblMiu0SDValue(0), ldblAssestPrice, ldblSd, False)

                ' X steps by (4 - (-4)) / 40 = 0.2. With price 100 and SD 20, the first curve
                ' covers 20 to 180 in steps of 4. With targets 80 and 120, the second goes from 20
                ' to 80 in steps of 1.5, and the third from 180 down to 120 in steps of -1.5.
                For lintCount As Integer = 1 To larrdblXValue.Length - 1
                    larrdblXValue(lintCount) = ((lintMaxLimit - lintBase) / 40) + larrdblXValue(lintCount - 1)
                    larrdblMiuPlus2SDValue(lintCount) = larrdblXValue(lintCount) * ldblSd + ldblAssestPrice
                    larrdblMiuLess2SDValue(lintCount) = lobjApp.WorksheetFunction.NormDist(larrdblMiuPlus2SDValue(lintCount), ldblAssestPrice, ldblSd, False)
                    larrdblZValue(lintCount) = ((ldblTarget1 - larrdblZValue(0)) / 40) + larrdblZValue(lintCount - 1)
                    larrdblMiuLess1SDValue(lintCount) = lobjApp.WorksheetFunction.NormDist(larrdblZValue(lintCount), ldblAssestPrice, ldblSd, False)
                    larrdblMiu0SDValue(lintCount) = larrdblMiu0SDValue(lintCount - 1) + (ldblTarget2 - larrdblMiu0SDValue(0)) / 40
                    larrdblMiuPlus1SDValue(lintCount) = lobjApp.WorksheetFunction.NormDist(larrdblMiu0SDValue(lintCount), ldblAssestPrice, ldblSd, False)

                Next

                Try

                    ' Fills the levels from -3 SD to +3 SD. With price 100 and SD 20 they read
                    ' 40.00, 60.00, 80.00, 100.00, 120.00, 140.00 and 160.00.
                    Me.txtExpMinusThreeSD.Text = (-3 * ldblSd + ldblAssestPrice).ToString("0.00")
                    Me.txtExpMinusTwoSD.Text = (-2 * ldblSd + ldblAssestPrice).ToString("0.00")
                    Me.txtExpMinusOneSD.Text = (-1 * ldblSd + ldblAssestPrice).ToString("0.00")
                    Me.txtExpZeroSD.Text = (0 * ldblSd + ldblAssestPrice).ToString("0.00")
                    Me.txtExpOneSD.Text = (1 * ldblSd + ldblAssestPrice).ToString("0.00")
                    Me.txtExpTwoSD.Text = (2 * ldblSd + ldblAssestPrice).ToString("0.00")
                    Me.txtExpThreeSD.Text = (3 * ldblSd + ldblAssestPrice).ToString("0.00")

                    lblExpProbLessthen.Text = "Probability : Price  < " + nudExpFirstTarget.Value.ToString("0.00")
                    ' The cumulative probability below the first target is shown as a percentage.
                    ' With price 100, SD 20 and target 80, it is 15.87.
                    txtExpProbPriceLessThen.Text = (lobjApp.WorksheetFunction.NormDist(CDbl(nudExpFirstTarget.Value), ldblAssestPrice, ldblSd, True) * 100).ToString("0.00")
                    lblExpProbPriceGreterThen.Text = "Probability : Price  > " + nudExpSecondTarget.Value.ToString("0.00")
                    txtExpProbPriceGretarThen.Text = ((1 - lobjApp.WorksheetFunction.NormDist(CDbl(nudExpSecondTarget.Value), ldblAssestPrice, ldblSd, True)) * 100).ToString("0.00")

                    lblExpProbPriceBetween.Text = "Probability Price will be Between" & vbNewLine & _
                 "   " + nudExpFirstTarget.Value.ToString("0.00") + " And " + nudExpSecondTarget.Value.ToString("0.00")
                    ' The middle probability is taken from the two rounded texts. With 15.87 on
                    ' each side it is 100 - 31.74 = 68.26.
                    txtExpProbPriceBetween.Text = 100 - (Convert.ToDouble(txtExpProbPriceLessThen.Text) + Convert.ToDouble(txtExpProbPriceGretarThen.Text))

                Catch ex As Exception
                    Logger.WriteLog("Error While setTextBox Value : " & ex.Message)
                End Try
                ' Passes the three price arrays, each followed by its density array.
                ShowNormalDistributoinChart(larrdblMiuPlus2SDValue, larrdblMiuLess2SDValue, larrdblZValue, larrdblMiuLess1SDValue, larrdblMiu0SDValue, larrdblMiuPlus1SDValue)
            Catch ex As Exception
                Logger.WriteLog("Error While Calculate Distribution : " & ex.Message)
                Logger.WriteLog("Error While Calculate Distribution : " & ex.StackTrace)
            End Try
        Catch ex As Exception
            Logger.WriteLog("Error While Calculate Expiry : " & ex.Message)
            Logger.WriteLog("Error While Calculate Expiry : " & ex.StackTrace)
        End Try
    End Sub

#Region "Set Target Value Based on Standard Deviation"
    ''' <summary>
    ''' Finds the option's implied volatility from the stored option price, using the asset price,
    ''' strike, rates and days. It writes that volatility and price into the expiry tab, then sets
    ''' the targets one SD either side of the expiry price. For example, expiry price 100,
    ''' volatility 20 and 365 days give targets 80 and 120. A value outside a control's range
    ''' throws, and the exception is discarded, so the remaining fields are left unchanged.
    ''' </summary>
    Private Sub SetTargetValueBasedOnNewStandardDeviation()
        Try
            Dim ldblSD As Double

            Dim lobjCalculator As New OptionCalculator
            lobjCalculator.SpotPrice = nudAssetPrice.Value
            lobjCalculator.StrikePrice = CDbl(txtStrikePrice.Text.ToString)
            lobjCalculator.DividentYield = MarketWatchHelper.mintDividentRate

            lobjCalculator.IntrestRate = MarketWatchHelper.mintIntrestRate
            lobjCalculator.TimeToExpiry = CDbl(txtExpDays.Text.ToString)
            nudExpOptionPrice.Value = CDec(mdblOptionPrice)
            lobjCalculator.ActualValue = mdblOptionPrice

            Dim ldblVolatility As Double = 0
            ' Any option type whose text contains an uppercase "C" is priced as a call. Every
            ' other type is priced as a put.
            If ContractSelector1.OptionType.Contains("C") Then
                ldblVolatility = CDbl(CallVolatility(lobjCalculator))
            Else
                ldblVolatility = CDbl(PutVolatility(lobjCalculator))
            End If

            nudExpVolatility.Value = ldblVolatility

            ldblSD = (CDbl(nudExpPrice.Value) * (ldblVolatility / 100) * Math.Sqrt(lobjCalculator.TimeToExpiry / 365))

            nudExpFirstTarget.Value = CDbl(nudExpPrice.Value) - ldblSD
            nudExpSecondTarget.Value = CDbl(nudExpPrice.Value) + ldblSD

        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "Set Target Value Based On Vol Change"
    ''' <summary>
    ''' Recomputes the ±1 SD targets from the volatility already in the expiry tab, without
    ''' repricing. For example, price 200, volatility 25 and 73 days give √0.2 ≈ 0.4472, so SD ≈
    ''' 22.36 and the targets are 177.64 and 222.36.
    ''' </summary>
    Private Sub SetTargetValueBasedOnVolChange()
        Try
            Dim ldblSD As Double
            ' The base here is nudExpPrice, the underlying expiry price. VB "/" is floating-point
            ' division, so 30/365 is not truncated to 0. Day text that is not a whole number makes
            ' Convert.ToInt32 throw, and the exception is discarded.
            ldblSD = CDbl(nudExpPrice.Value * (nudExpVolatility.Value / 100)) * Math.Sqrt(Convert.ToInt32(txtExpDayToExpire.Text) / 365)
            nudExpFirstTarget.Value = CDbl(nudExpPrice.Value) - ldblSD
            nudExpSecondTarget.Value = CDbl(nudExpPrice.Value) + ldblSD
        Catch ex As Exception

        End Try
    End Sub
#End Region

    Private Sub nudExpPrice_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudExpPrice.ValueChanged
        ' CInt rounds to the nearest integer, with .5 going to the even one. The track bar's
        ' handler writes back only a whole number that differs, so a fraction is kept.
        tkbExpPrice.Value = CInt(nudExpPrice.Value)
    End Sub

    ''' <summary>
    ''' The guard stops the two handlers from feeding each other. With the box at 100.4, the track
    ''' bar becomes 100. CInt(100.4) then equals 100, so the box is not written back and keeps its
    ''' fraction.
    ''' </summary>
    Private Sub tkbExpPrice_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tkbExpPrice.ValueChanged
        If CInt(nudExpPrice.Value) <> tkbExpPrice.Value Then
            nudExpPrice.Value = CDec(tkbExpPrice.Value)
        End If
    End Sub

End Class
