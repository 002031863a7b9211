''' <summary>
''' Prices a call or put on a Cox-Ross-Rubinstein binomial tree, then inverts that pricer to find
''' the volatility that reproduces a given option price. CalculateOptionsPrice is the only pricing
''' routine. The three implied-volatility functions call it again and again with trial volatilities.
''' They stop once the model price lies within pDelta of pOptionsPrice, or after pMaxIterations
''' trials; the two stepping searches also stop once their step falls to 0.0001.
''' CalculateImpliedVolatalityUp climbs from a low volatility, CalculateImpliedVolatalityDown
''' descends from a high one, and CalculateImpliedVolatality narrows a two-point bracket. Each of
''' the three returns 0 when no trial matches.
''' </summary>
Public Class CoxRubinstien

    ' Value of pEuropeanAmericanFlag for a European option (0, as the multi-leg calculator passes).
    Private Const EURPOEAN As Integer = 0

#Region "Public Functions"


    ''' <summary>
    ''' Searches upward and relies on the model price rising with volatility. It starts at
    ''' volatility 0.1 with a step of 10 and raises the trial while the price stays below
    ''' pOptionsPrice. On overshooting, it falls back to the last volatility that priced below and
    ''' divides the step by ten. For a target at 0.25: 10.1 overshoots, so it returns to 0.1 with
    ''' step 1. Then 1.1 overshoots, so it returns to 0.1 with step 0.1. Because 0.1 minus that step
    ''' is zero, the step drops to 0.01 without moving, and the walk then runs 0.11, 0.12 … 0.25.
    ''' </summary>
    Public Function CalculateImpliedVolatalityUp(ByVal pCallPutFlag As String, ByVal pEuropeanAmericanFlag As Integer, ByVal pUnderlyingAssetPrice As Double, ByVal pStrikePrice As Double, ByVal pTimeToExpiry As Double, ByVal pRiskFreeInterest As Double, ByVal pDividendYield As Double, ByVal pOptionsPrice As Double, ByVal pDelta As Double, ByVal pMaxIterations As Long, ByVal pTimeSteps As Integer) As Double

        Dim Ans As Double
        Dim FoundAns As Boolean
        Dim diff As Double = 10
        Dim dblVolOne As Double = 0.1
        Dim dblVolTwo As Double
        Dim dblTemp As Double
        ' Holds the last volatility known to price below the target; it is the fallback point
        ' after an overshoot.
        Dim dblVolCount As Double = 0.1

        Dim i As Integer


        ' Ends on a match, after pMaxIterations passes, or once the step is 0.0001 or less. A pass
        ' that only shrinks the step still counts as an iteration.
        While ((Not FoundAns) And (i < pMaxIterations) And (diff > 0.0001))
            dblVolTwo = CalculateOptionsPrice(pCallPutFlag, pEuropeanAmericanFlag, pUnderlyingAssetPrice, pStrikePrice, pTimeToExpiry, pRiskFreeInterest, pDividendYield, dblVolOne, pTimeSteps)


            ' A trial within pDelta of the target on either side counts as the answer, and
            ' dblVolOne is left at that trial.
            If (Math.Abs(dblVolTwo - pOptionsPrice)) <= pDelta Then
                FoundAns = True
            End If

            If (dblVolTwo < pOptionsPrice) And Not FoundAns Then

                ' When the current volatility equals the step, the step is divided by ten instead
                ' of moving, and the same volatility is priced again on the next pass.
                If dblVolOne - diff <> 0 Then

                    dblVolCount = dblVolOne
                    dblVolOne = dblVolOne + diff
                Else
                    diff = diff / 10
                End If


            Else
                ' The trial priced at or above the target without matching, so the step was too
                ' large; the search resumes from the last lower volatility with a step ten times
                ' smaller.
                If Not FoundAns Then
                    dblVolOne = dblVolCount
                    diff = diff / 10
                End If
            End If
            i = i + 1
        End While

        ' 0 signals that no trial volatility priced within pDelta before the loop ended.
        If FoundAns Then
            Return dblVolOne
        Else
            Return 0
        End If

    End Function

    ''' <summary>
    ''' Mirrors the upward search. It starts at 100 with step 10 and lowers the volatility while the
    ''' model price stays above pOptionsPrice. On undershooting, it falls back to the last higher
    ''' volatility and divides the step by ten. From 100 it visits 90, 80 … 10. There, 10 minus 10
    ''' is zero, so the step becomes 1 without moving, and the walk continues 9, 8 …
    ''' </summary>
    Public Function CalculateImpliedVolatalityDown(ByVal pCallPutFlag As String, ByVal pEuropeanAmericanFlag As Integer, ByVal pUnderlyingAssetPrice As Double, ByVal pStrikePrice As Double, ByVal pTimeToExpiry As Double, ByVal pRiskFreeInterest As Double, ByVal pDividendYield As Double, ByVal pOptionsPrice As Double, ByVal pDelta As Double, ByVal pMaxIterations As Long, ByVal pTimeSteps As Integer) As Double

        Dim Ans As Double
        Dim FoundAns As Boolean
        Dim diff As Double = 10
        Dim dblVolOne As Double = 100
        Dim dblVolTwo As Double
        Dim dblTemp As Double
        ' Holds the last volatility known to price above the target; it is the fallback point
        ' after an undershoot.
        Dim dblVolCount As Double = 100

        Dim i As Integer


        While ((Not FoundAns) And (i < pMaxIterations) And (diff > 0.0001))

            dblVolTwo = CalculateOptionsPrice(pCallPutFlag, pEuropeanAmericanFlag, pUnderlyingAssetPrice, pStrikePrice, pTimeToExpiry, pRiskFreeInterest, pDividendYield, dblVolOne, pTimeSteps)


            If (Math.Abs(dblVolTwo - pOptionsPrice)) <= pDelta Then
                FoundAns = True
            End If

            If (dblVolTwo > pOptionsPrice) And Not FoundAns Then

                ' Avoids stepping onto zero volatility, where the tree's up and down factors would
                ' both be 1 and the probability in CalculateOptionsPrice would divide by zero; the
                ' step shrinks instead.
                If (dblVolOne - diff) <> 0 Then
                    dblVolCount = dblVolOne
                    dblVolOne = dblVolOne - diff
                Else
                    diff = diff / 10
                End If


            Else
                ' The trial priced at or below the target without matching; the search resumes
                ' from the last higher volatility with a step ten times smaller.
                If Not FoundAns Then
                    dblVolOne = dblVolCount
                    diff = diff / 10
                End If
            End If
            i = i + 1

        End While
        If FoundAns Then
            Return dblVolOne
        Else
            Return 0
        End If
    End Function


    ''' <summary>
    ''' Keeps two trial volatilities with their model prices: X1 (starting at 1) with Fx1, and X2
    ''' (starting at 0.5) with Fx2. It moves them until one prices within pDelta of pOptionsPrice.
    ''' The two Boolean flags mark which end changed and needs repricing, so a price carried over
    ''' from the other end is reused rather than recomputed. The loop also ends if neither end needs
    ''' repricing, and it returns 0 when no match is found within pMaxIterations passes.
    ''' </summary>
    Public Function CalculateImpliedVolatality(ByVal pCallPutFlag As String, ByVal pEuropeanAmericanFlag As Integer, ByVal pUnderlyingAssetPrice As Double, ByVal pStrikePrice As Double, ByVal pTimeToExpiry As Double, ByVal pRiskFreeInterest As Double, ByVal pDividendYield As Double, ByVal pOptionsPrice As Double, ByVal pDelta As Double, ByVal pMaxIterations As Long, ByVal pTimeSteps As Integer) As Double


        Dim Ans As Double = 0
        Dim FoundAns As Boolean
        Dim i As Long

        Dim LowVol As Double = 0
        Dim HighVol As Double = 0
        Dim CalculatedPrice As Double = 0
        Dim dblVolOne As Double = 0
        Dim dblVolTwo As Double = 0
        Dim CalculatedPrice_Low As Double = 0

        Dim X1, X2, Fx1, Fx2 As Double
        ' Previous values of the two ends. An end still equal to its Temp value has not just been
        ' restored, so it is pushed outward by doubling or halving; otherwise it goes back to the
        ' remembered value.
        Dim TempX1, TempX2 As Double
        Dim dblTempVolatility As Double

        Dim Count As Integer
        Dim blnGreaterVolatility As Boolean
        Dim blnCallCalPrice As Boolean = True
        Dim blnCallCalPrice_Low As Boolean = True

        X1 = 1
        X2 = 0.5

        TempX1 = X1
        TempX2 = X2

        While Not FoundAns And (blnCallCalPrice Or blnCallCalPrice_Low) And i < pMaxIterations

            If blnCallCalPrice Then
                Fx1 = CalculateOptionsPrice(pCallPutFlag, pEuropeanAmericanFlag, pUnderlyingAssetPrice, pStrikePrice, pTimeToExpiry, pRiskFreeInterest, pDividendYield, X1, pTimeSteps)
            End If

            If blnCallCalPrice_Low Then
                Fx2 = CalculateOptionsPrice(pCallPutFlag, pEuropeanAmericanFlag, pUnderlyingAssetPrice, pStrikePrice, pTimeToExpiry, pRiskFreeInterest, pDividendYield, X2, pTimeSteps)
            End If

            If (Math.Abs(Fx2 - pOptionsPrice)) <= pDelta Then
                Ans = X2
                FoundAns = True
            End If
            ' X1 is tested after X2, so when both ends match in the same pass X1 is returned.
            If (Math.Abs(Fx1 - pOptionsPrice)) <= pDelta Then
                Ans = X1
                FoundAns = True
            End If
            If Not FoundAns Then
                ' Both ends price above the target, so the pair shifts toward lower volatility.
                If (Fx1 > pOptionsPrice) And (Fx2 > pOptionsPrice) Then
                    ' do binary search
                    If (Fx1 > Fx2) Then
                        ' X1 takes X2's value and price, and only the new low end is priced next.
                        ' From the start, with 1 and 0.5 both too expensive, X1 becomes 0.5 and X2
                        ' becomes 0.25.
                        TempX1 = X1
                        X1 = X2
                        Fx1 = Fx2
                        If TempX2 = X2 Then
                            X2 = X2 / 2
                            TempX2 = X2
                        Else
                            X2 = TempX2
                        End If
                        blnCallCalPrice = False
                        blnCallCalPrice_Low = True
                    Else
                        TempX2 = X2
                        X2 = X1
                        Fx2 = Fx1
                        If X1 = TempX1 Then
                            TempX1 = X1
                            X1 = X1 * 2
                        Else
                            X1 = TempX1
                        End If
                        blnCallCalPrice = True
                        blnCallCalPrice_Low = False

                    End If
                ElseIf (Fx1 > pOptionsPrice) And (Fx2 < pOptionsPrice) Then
                    ' The target lies between the prices with X1 above, so X1 moves halfway toward
                    ' X2 and only Fx1 is repriced. Continuing the example with the target between
                    ' the prices at 0.25 and 0.5, X1 becomes 0.5 − (0.5 − 0.25)/2 = 0.375.
                    TempX1 = X1
                    X1 = X1 - ((X1 - X2) / 2)
                    blnCallCalPrice = True
                    blnCallCalPrice_Low = False


                ElseIf (Fx1 < pOptionsPrice) And (Fx2 > pOptionsPrice) Then
                    ' Mirror case: the target lies between the prices with X2 above, so X2 moves
                    ' halfway toward X1 and only Fx2 is repriced.
                    TempX2 = X2
                    X2 = X2 + ((X1 - X2) / 2)
                    blnCallCalPrice = False
                    blnCallCalPrice_Low = True
                ElseIf (Fx1 < pOptionsPrice) And (Fx2 < pOptionsPrice) Then
                    ' do binary search
                    If (Fx2 < Fx1) Then
                        ' Both ends price below the target, so the pair shifts toward higher
                        ' volatility. X2 takes X1's value and price, and X1 doubles unless it was
                        ' just restored.
                        TempX2 = X2
                        X2 = X1
                        Fx2 = Fx1
                        If X1 = TempX1 Then
                            X1 = X1 * 2
                            TempX1 = X1
                        Else
                            X1 = TempX1
                        End If

                        blnCallCalPrice = True
                        blnCallCalPrice_Low = False
                    Else

                        TempX1 = X1
                        X1 = X2
                        Fx1 = Fx2
                        If X2 = TempX2 Then
                            TempX2 = X2
                            X2 = X2 / 2
                        Else
                            X2 = TempX2
                        End If

                        blnCallCalPrice = False
                        blnCallCalPrice_Low = True

                    End If
                End If
            End If

            i = i + 1
        End While
        Return Ans
    End Function


    ''' <summary>
    ''' Get the Options Price
    ''' </summary>
    Public Function CalculateOptionsPrice(ByVal pCallPutFlag As String, ByVal pEuropeanAmericanFlag As Integer, ByVal pUnderlyingAssetPrice As Double, ByVal pStrikePrice As Double, ByVal pTimeToExpiry As Double, ByVal pRiskFreeInterest As Double, ByVal pDividendYield As Double, ByVal pVolatility As Double, ByVal pTimeSteps As Integer) As Double

        Dim dblDown As Double
        Dim dblPv As Double
        ' VB sizes arrays by upper bound, so this holds pTimeSteps + 2 values; indices 0 to
        ' pTimeSteps hold the terminal nodes.
        Dim dblOptionsPrice(pTimeSteps + 1) As Double
        Dim dblPhi As Double
        Dim dblUp As Double
        Dim dblRiskNeutralProbability As Double
        Dim i As Integer
        Dim j As Integer
        Dim intLateOfExpiryNo As Integer
        Dim EarlyB As Double
        Dim EarlyE As Double


        ' Only the exact string "Call" selects a call payoff; any other value, including other
        ' capitalisation, prices a put.
        If pCallPutFlag = "Call" Then
            dblPhi = 1
        Else
            dblPhi = -1
        End If
        ' pTimeSteps must be positive, since it splits the time to expiry into equal steps.
        Dim dblTimeAnnualDecimal As Double = pTimeToExpiry / pTimeSteps
        ' The up factor exp(σ√dt) and its reciprocal keep the tree recombining. With pTimeToExpiry
        ' 0.5, 2 steps and volatility 0.2: dt = 0.25, up ≈ 1.1052 and down ≈ 0.9048.
        dblUp = System.Math.Exp(pVolatility * Math.Sqrt(dblTimeAnnualDecimal))
        dblDown = 1 / dblUp
        ' Risk-neutral probability of an up move, using the risk-free rate less the dividend
        ' yield. dblPv discounts one step at the risk-free rate.
        dblRiskNeutralProbability = (System.Math.Exp((pRiskFreeInterest - pDividendYield) * dblTimeAnnualDecimal) - dblDown) / (dblUp - dblDown)
        dblPv = System.Math.Exp(-pRiskFreeInterest * dblTimeAnnualDecimal)
        For j = 0 To pTimeSteps
            ' Terminal payoff at node j, which has j up moves and pTimeSteps − j down moves. With
            ' the numbers above, spot 100, strike 100 and a call, node 2 pays 100·1.1052² − 100 ≈
            ' 22.14.
            dblOptionsPrice(j) = Math.Max(0, dblPhi * ((pUnderlyingAssetPrice * Math.Pow(dblUp, j) * Math.Pow(dblDown, (pTimeSteps - j))) - pStrikePrice))
        Next
        ' Rolls back one level at a time, overwriting the array in place. Ascending i is required
        ' because node i reads slot i+1 before that slot is overwritten at the same level. After
        ' level 0, index 0 holds the price.
        For j = pTimeSteps - 1 To 0 Step -1
            For i = 0 To j
                If pEuropeanAmericanFlag = EURPOEAN Then
                    dblOptionsPrice(i) = (dblRiskNeutralProbability * dblOptionsPrice(i + 1) + (1 - dblRiskNeutralProbability) * dblOptionsPrice(i)) * dblPv
                Else
                    ' For any flag other than EURPOEAN, each node keeps the larger of EarlyE, an
                    ' exercise value built from spot, strike and dblPhi, and EarlyB, the
                    ' discounted expectation of its two successors.
                    EarlyE = dblPhi * ((pUnderlyingAssetPrice * Math.Pow(dblUp, i) * Math.Pow(dblDown, System.Math.Abs(i - j))) - pStrikePrice)
                    EarlyB = ((dblRiskNeutralProbability * dblOptionsPrice(i + 1)) + ((1 - dblRiskNeutralProbability) * dblOptionsPrice(i))) * dblPv
                    dblOptionsPrice(i) = Math.Max(EarlyE, EarlyB)
                End If
            Next
        Next

        Return dblOptionsPrice(0)

    End Function

#End Region



End Class
