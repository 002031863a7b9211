''' <summary>
''' Prices options with the Black-Scholes formula including a continuous dividend yield, taking
''' rates, yield and volatility as percentages and time as days over a 365-day year, and searches
''' for the volatility that reproduces a given option price. CalculateOptionPrice gets d1 and d2
''' from the two shared distribution helpers, hands them to CalculateCall or CalculatePut, which use
''' the Formula instance's cumulative normal, and then always calls CalculateGreeks. CalculateGreeks
''' overwrites the five Greek fields that the Get properties expose, so those properties describe
''' only the most recent pricing or Greek call; inside an implied-volatility search that is the last
''' trial volatility. The four implied-volatility functions differ only in how they choose trial
''' volatilities: bisection after doubling, a two-bound bracket walk, and stepwise searches down
''' from 100 or up from 0.1 that divide their step by ten after each overshoot.
''' </summary>
Public Class BlackScholes

    ''' <summary>
    ''' Instance used for the cumulative normal distribution; the probability density is called as a
    ''' shared member of Formula instead.
    ''' </summary>
    Private mobjFormula As Formula

    ''' <summary>
    ''' Greeks from the last CalculateGreeks call, read back through the Get properties; each
    ''' pricing call replaces all five, and they stay 0 until the first one.
    ''' </summary>
    Private mdblDelta, mdblTheta, mdblGamma, mdblVega, mdblRho As Double

    Public Sub New()
        mobjFormula = New Formula
    End Sub

    ''' <summary>
    ''' Bisection search for implied volatility. It doubles an upper bound until the price reaches
    ''' the target, then halves the interval between a lower bound of 1.0 and that upper bound.
    ''' Returns -1.0E+40 when the upper bound passes 1e10 and the last midpoint when iterations run
    ''' out. Returns 0 when pintMaxIterations is negative, because the loop never runs.
    ''' </summary>
    Public Function CalculateImpliedVolatalityOld(ByVal pCallPutFlag As String, ByVal pEuropeanAmericanFlag As String, _
                                               ByVal pUnderlyingAssetPrice As Double, ByVal pStrikePrice As Double, _
                                               ByVal pTimeToExpiry As Double, ByVal pRiskFreeInterest As Double, _
                                               ByVal pDividendYield As Double, ByVal pOptionPrice As Double, ByVal pDelta As Double, ByVal pintMaxIterations As Int32) As Double


        Dim intIterator As Integer

        Dim dblMiddleRange As Double

        Dim dblTopRange As Double = 1.0
        Dim dblYPrice As Double = 100
        Dim dblHigh As Double = 100
        ' Used as a tolerance on the price error, not on volatility: the loop stops once the model
        ' price is within 0.00001 of the target.
        Dim dblBottomVolatility As Double = 0.00001
        Dim dblTopVolatility As Double = 100
        Dim dblMaxVolatility As Double = 10000000000
        Dim dblErrorValue As Double = -1.0E+40
        Dim dblError As Double

        dblYPrice = CalculateOptionPrice(pCallPutFlag, pEuropeanAmericanFlag, pUnderlyingAssetPrice, pStrikePrice, pTimeToExpiry, pRiskFreeInterest, pDividendYield, dblHigh)

        ' Only a target at or above the price at volatility 100 reaches the search below; a lower
        ' target returns 0 at once.
        If dblYPrice > pOptionPrice Then
            ' Volatility 0 is passed with -1 for both distributions so CalculateGreeks rebuilds d1
            ' and d2 itself before filling the Greek fields.
            CalculateGreeks(pCallPutFlag, pEuropeanAmericanFlag, pUnderlyingAssetPrice, pStrikePrice, pTimeToExpiry, pRiskFreeInterest, pDividendYield, 0, -1, -1)
            Return 0
        End If

        dblYPrice = CalculateOptionPrice(pCallPutFlag, pEuropeanAmericanFlag, pUnderlyingAssetPrice, pStrikePrice, pTimeToExpiry, pRiskFreeInterest, pDividendYield, dblHigh)

        ' Each pass doubles the bound and reprices. Starting from 100, the check after the 27th
        ' doubling (100 × 2^27 ≈ 1.34e10) is the first to exceed the 1e10 limit, so at most 27
        ' doublings happen.
        While dblYPrice < pOptionPrice
            dblHigh = dblHigh * 2
            dblYPrice = CalculateOptionPrice(pCallPutFlag, pEuropeanAmericanFlag, pUnderlyingAssetPrice, pStrikePrice, pTimeToExpiry, pRiskFreeInterest, pDividendYield, dblHigh)
            If dblHigh > dblMaxVolatility Then
                Return dblErrorValue
            End If
        End While

        ' Runs pintMaxIterations + 1 times because VB For bounds are inclusive; dblTopRange is the
        ' lower and dblHigh the upper end of the bracket.
        For intIterator = 0 To pintMaxIterations
            ' Example: with bounds 1.0 and 200 the first trial is 100.5. A model price below the
            ' target raises the lower bound to 100.5; one above it lowers the upper bound.
            dblMiddleRange = (dblTopRange + dblHigh) * 0.5
            dblYPrice = CalculateOptionPrice(pCallPutFlag, pEuropeanAmericanFlag, pUnderlyingAssetPrice, pStrikePrice, pTimeToExpiry, pRiskFreeInterest, pDividendYield, dblMiddleRange)

            dblError = dblYPrice - pOptionPrice

            If Math.Abs(dblError) < dblBottomVolatility Then
                ' Leaves the Greek fields describing the accepted volatility before it is
                ' returned.
                CalculateGreeks(pCallPutFlag, pEuropeanAmericanFlag, pUnderlyingAssetPrice, pStrikePrice, pTimeToExpiry, pRiskFreeInterest, pDividendYield, dblMiddleRange, -1, -1)
                Return dblMiddleRange
            Else
                If dblError < 0 Then
                    dblTopRange = dblMiddleRange
                Else
                    dblHigh = dblMiddleRange
                End If
            End If
        Next
        ' Reached when no midpoint met the tolerance; the Greek fields then hold the values from
        ' the final midpoint's pricing call.
        Return dblMiddleRange
    End Function

    ''' <summary>
    ''' Bracket walk with two trial volatilities, 50 and 100, that reprices only the bound moved in
    ''' the previous pass. Ends when either bound's price is within pDelta of pOptionsPrice or after
    ''' pMaxIterations passes. Otherwise it returns the bound whose last price is closer. Each pass
    ''' is traced to the console.
    ''' </summary>
    Public Function CalculateImpliedVolatality1(ByVal pCallPutFlag As String, ByVal pEuropeanAmericanFlag As Integer, _
                                              ByVal pUnderlyingAssetPrice As Double, ByVal pStrikePrice As Double, _
                                               ByVal pTimeToExpiry As Double, ByVal pRiskFreeInterest As Double, _
                                               ByVal pDividendYield As Double, ByVal pOptionsPrice As Double, _
                                               ByVal pDelta As Double, ByVal pMaxIterations As Long) As Double

        Dim dblImpliedVolatility As Double = 0
        Dim dblHigh As Double = 0
        Dim dblLow As Double = 0
        Dim lngIterator As Long
        Dim blnImpliedVolatilityFound As Boolean
        Dim blnCalculateHigh As Boolean
        Dim blnCalculateLow As Boolean
        Dim dblOptionPriceHigh As Double = 0
        Dim dblOptionPriceLow As Double = 0
        ' Earlier positions of the upper and lower bounds, used to step back to a previous bound
        ' instead of widening again.
        Dim dblHighRetainHigh As Double
        Dim dblHighRetainLow As Double
        blnImpliedVolatilityFound = False
        blnCalculateHigh = True
        blnCalculateLow = True
        dblHigh = 100
        dblLow = 50


        dblHighRetainHigh = dblHigh
        dblHighRetainLow = dblLow

        lngIterator = 0
        ' Both flags can never be false together, because they start true and each branch below
        ' sets one of them; the loop therefore ends on a match or on the iteration limit.
        While Not blnImpliedVolatilityFound And (blnCalculateHigh Or blnCalculateLow) And lngIterator < pMaxIterations
            Console.WriteLine(lngIterator & " H " & dblHigh & " L " & dblLow)

            If blnCalculateHigh Then
                dblOptionPriceHigh = CalculateOptionPrice(pCallPutFlag, pEuropeanAmericanFlag, pUnderlyingAssetPrice, pStrikePrice, pTimeToExpiry, pRiskFreeInterest, pDividendYield, dblHigh)
            End If

            If blnCalculateLow Then
                dblOptionPriceLow = CalculateOptionPrice(pCallPutFlag, pEuropeanAmericanFlag, pUnderlyingAssetPrice, pStrikePrice, pTimeToExpiry, pRiskFreeInterest, pDividendYield, dblLow)
            End If

            ' The low bound is tested first, so when both bounds match, the high check overwrites
            ' the result and the high bound wins.
            If Math.Abs(dblOptionPriceLow - pOptionsPrice) <= pDelta Then
                dblImpliedVolatility = dblLow
                blnImpliedVolatilityFound = True

            End If

            If Math.Abs(dblOptionPriceHigh - pOptionsPrice) <= pDelta Then
                dblImpliedVolatility = dblHigh
                blnImpliedVolatilityFound = True
            End If

            If Not blnImpliedVolatilityFound Then

                ' Both prices are above the target, so both trial volatilities are too high; the
                ' pricier bound is dropped and the other side moves further down or back to its
                ' remembered position.
                If dblOptionPriceHigh > pOptionsPrice And dblOptionPriceLow > pOptionsPrice Then
                    ' Example: high 100 and low 50 both too expensive, with the price at 100
                    ' larger. High becomes 50 and, with no usable earlier low, low is halved to
                    ' 25; only the new low is repriced.
                    If dblOptionPriceHigh > dblOptionPriceLow Then
                        dblHighRetainHigh = dblHigh
                        dblHigh = dblLow
                        dblOptionPriceHigh = dblOptionPriceLow
                        ' The remembered low is unusable when it equals the current low, equals
                        ' the new high or lies above it; then the low is halved, otherwise it
                        ' returns to that earlier value.
                        If dblHighRetainLow = dblLow Or dblHighRetainLow = dblHigh Or dblHighRetainLow > dblHigh Then
                            dblHighRetainLow = dblLow
                            dblLow = dblLow / 2
                        Else
                            dblLow = dblHighRetainLow
                        End If

                        blnCalculateHigh = False
                        blnCalculateLow = True
                    Else
                        ' Here the low bound's price is at least the high bound's, so the low
                        ' jumps onto the high and the high moves up, mirroring the branch above.
                        dblHighRetainLow = dblLow
                        dblLow = dblHigh
                        dblOptionPriceLow = dblOptionPriceHigh
                        ' The high doubles when the remembered high is not above the new low;
                        ' otherwise it returns to that value. Example: low 50 moving to 100 with
                        ' remembered high 100 doubles the high to 200.
                        If dblHigh = dblHighRetainHigh Or dblLow = dblHighRetainHigh Or dblLow > dblHighRetainHigh Then
                            dblHighRetainHigh = dblHigh
                            dblHigh = dblHigh * 2
                        Else
                            dblHigh = dblHighRetainHigh
                        End If

                        blnCalculateHigh = True
                        blnCalculateLow = False
                    End If
                ElseIf dblOptionPriceHigh > pOptionsPrice And dblOptionPriceLow < pOptionsPrice Then
                    ' Prices straddle the target with the high bound above it, so the high moves
                    ' to the midpoint: high 100 and low 50 give 100 - 25 = 75.
                    dblHighRetainHigh = dblHigh
                    dblHigh = dblHigh - ((dblHigh - dblLow) / 2)
                    blnCalculateHigh = True
                    blnCalculateLow = False
                ElseIf dblOptionPriceHigh < pOptionsPrice And dblOptionPriceLow > pOptionsPrice Then
                    ' Inverse straddle, with the low bound priced above the target and the high
                    ' below, so the low moves halfway toward the high, for example 50 becoming 75
                    ' with high 100.
                    dblHighRetainLow = dblLow
                    dblLow = dblLow + ((dblHigh - dblLow) / 2)
                    blnCalculateHigh = False
                    blnCalculateLow = True
                ElseIf dblOptionPriceHigh < pOptionsPrice And dblOptionPriceLow < pOptionsPrice Then
                    'Need to expand in both direction increase high decrease low

                    If dblOptionPriceLow < dblOptionPriceHigh Then
                        ' Both prices are below the target and the high bound is pricier, so the
                        ' search climbs: the old high becomes the new low and the high is pushed
                        ' up or restored.
                        dblHighRetainLow = dblLow
                        dblLow = dblHigh
                        dblOptionPriceLow = dblOptionPriceHigh


                        If dblHigh = dblHighRetainHigh Or dblLow = dblHighRetainHigh Or dblLow > dblHighRetainHigh Then
                            dblHighRetainHigh = dblHigh
                            dblHigh = dblHigh * 2
                        Else
                            dblHigh = dblHighRetainHigh
                        End If


                        blnCalculateHigh = True
                        blnCalculateLow = False

                    Else
                        ' Otherwise the low bound is the pricier one, so the high collapses onto
                        ' it and the low is halved or restored, as in the first branch.
                        dblHighRetainHigh = dblHigh
                        dblHigh = dblLow
                        dblOptionPriceHigh = dblOptionPriceLow


                        If dblHighRetainLow = dblLow Or dblHighRetainLow = dblHigh Or dblHighRetainLow > dblHigh Then
                            dblHighRetainLow = dblLow
                            dblLow = dblLow / 2
                        Else
                            dblLow = dblHighRetainLow
                        End If


                        blnCalculateHigh = False
                        blnCalculateLow = True


                    End If
                End If
            End If

            lngIterator = lngIterator + 1
        End While

        If Not blnImpliedVolatilityFound Then

            ' Without a match within pDelta, the bound whose last computed price is nearer the
            ' target is returned; a tie goes to the low bound.
            If Math.Abs(dblOptionPriceLow - pOptionsPrice) <= Math.Abs(dblOptionPriceHigh - pOptionsPrice) Then
                dblImpliedVolatility = dblLow
            Else
                dblImpliedVolatility = dblHigh
            End If


        End If

        Return dblImpliedVolatility
    End Function

    ''' <summary>
    ''' Computes d1 = (ln(S/K) + (r - q + σ²/2)·T) / (σ·√T) with r, q and σ as percentages and T as
    ''' days/365. Example: S = K = 100, r = 5, q = 0, σ = 20 and 365 days give (0 + 0.07·1) / 0.2 =
    ''' 0.35. Days arrive as a Long, so fractional days from callers are rounded. Zero days or zero
    ''' volatility give an infinite or NaN result rather than an exception.
    ''' </summary>
    Private Shared Function CalculateDistribution1(ByVal pStockPrice As Double, ByVal pStrikePrice As Double, _
                                                 ByVal pContinousRate As Double, ByVal pDividendYield As Double, _
                                                 ByVal pAnnualVolatility As Double, ByVal pDaysToMatuirty As Long) As Double

        Dim dblFirstPart As Double
        Dim dblSecondPart As Double
        Dim dblThirdPart As Double
        Dim dblFourthPart As Double
        Dim dblLowerPart As Double

        dblFirstPart = Math.Log(pStockPrice / pStrikePrice)

        dblSecondPart = (pContinousRate / 100) - (pDividendYield / 100)

        dblThirdPart = (Math.Pow((pAnnualVolatility / 100), 2) / 2)

        ' VB's / operator always divides in floating point, so 180 days becomes about 0.493 years
        ' rather than 0.
        dblFourthPart = pDaysToMatuirty / 365

        dblSecondPart = (dblSecondPart + dblThirdPart) * dblFourthPart

        dblFirstPart = dblFirstPart + dblSecondPart

        dblLowerPart = (pAnnualVolatility / 100) * Math.Sqrt(pDaysToMatuirty / 365)

        Return dblFirstPart / dblLowerPart
    End Function

    ''' <summary>
    ''' d2 = d1 - σ√T; continuing the example, 0.35 - 0.2·1 = 0.15.
    ''' </summary>
    Private Shared Function CalculateDistribution2(ByVal pDistribution1 As Double, ByVal pAnnualVolatiltiy As Double, _
                                                   ByVal pDayToMatuirty As Long) As Double

        Return pDistribution1 - ((pAnnualVolatiltiy / 100) * Math.Sqrt(pDayToMatuirty / 365))

    End Function

    ''' <summary>
    ''' Prices a call when pCallPutFlag is exactly "Call", using a case-sensitive ordinal
    ''' comparison, and a put for any other string; a Nothing flag throws. It then updates the Greek
    ''' fields as a side effect, so the Get properties afterwards describe this volatility.
    ''' pTimeToExpiry is rounded to whole days when passed to the helpers' Long parameters.
    ''' </summary>
    Public Function CalculateOptionPrice(ByVal pCallPutFlag As String, ByVal pEuropeanAmericanFlag As Integer, ByVal pUnderlyingAssetPrice As Double, _
                                          ByVal pStrikePrice As Double, ByVal pTimeToExpiry As Double, _
                                          ByVal pRiskFreeInterest As Double, ByVal pDividendYield As Double, _
                                           ByVal pVolatility As Double) As Double

        Dim dblDistribution1 As Double

        Dim dblDistribution2 As Double

        Dim dblOptionPrice As Double

        dblDistribution1 = CalculateDistribution1(pUnderlyingAssetPrice, pStrikePrice, pRiskFreeInterest, pDividendYield, pVolatility, pTimeToExpiry)

        dblDistribution2 = CalculateDistribution2(dblDistribution1, pVolatility, pTimeToExpiry)

        If pCallPutFlag.Equals("Call") Then
            dblOptionPrice = CalculateCall(pUnderlyingAssetPrice, pTimeToExpiry, pStrikePrice, pRiskFreeInterest, pDividendYield, pVolatility, dblDistribution1, dblDistribution2)
        Else
            dblOptionPrice = CalculatePut(pUnderlyingAssetPrice, pTimeToExpiry, pStrikePrice, pRiskFreeInterest, pDividendYield, pVolatility, dblDistribution1, dblDistribution2)
        End If

        ' d1 and d2 are passed on for reuse; a negative one is recomputed inside CalculateGreeks,
        ' which yields the same value here.
        CalculateGreeks(pCallPutFlag, pEuropeanAmericanFlag, pUnderlyingAssetPrice, pStrikePrice, pTimeToExpiry, pRiskFreeInterest, pDividendYield, pVolatility, dblDistribution1, dblDistribution2)
        Return dblOptionPrice

    End Function

    ''' <summary>
    ''' Call value S·e^(-qT)·N(d1) - K·e^(-rT)·N(d2). With the d1 = 0.35, d2 = 0.15 example:
    ''' 100·1·0.6368 - 100·0.9512·0.5596 ≈ 10.45.
    ''' </summary>
    Private Function CalculateCall(ByVal pStockPrice As Double, ByVal pDaysToMaturity As Long, ByVal pStrikePrice As Double, _
                                   ByVal pContinousRate As Double, ByVal pDividendYield As Double, _
                                   ByVal pAnnualVolatility As Double, _
                                   ByVal pDistribution1 As Double, ByVal pDistribution2 As Double) As Double

        Dim dblStandardNormalDistribution1 As Double

        Dim dblStandardNormalDistribution2 As Double

        Dim dblForwardDeliveryOnUnderlyingAsset As Double

        Dim dblForwardDeliveryofStrikePrice As Double

        dblStandardNormalDistribution1 = mobjFormula.StandardNormalCumulativeDistribution(pDistribution1)

        dblStandardNormalDistribution2 = mobjFormula.StandardNormalCumulativeDistribution(pDistribution2)

        dblForwardDeliveryOnUnderlyingAsset = Math.Exp(-1.0 * (pDividendYield / 100) * (pDaysToMaturity / 365))

        dblForwardDeliveryofStrikePrice = Math.Exp(-1.0 * (pContinousRate / 100) * (pDaysToMaturity / 365))

        Return (pStockPrice * dblForwardDeliveryOnUnderlyingAsset * dblStandardNormalDistribution1) - (pStrikePrice * dblForwardDeliveryofStrikePrice * dblStandardNormalDistribution2)

    End Function

    ''' <summary>
    ''' Put value K·e^(-rT)·N(-d2) - S·e^(-qT)·N(-d1). The same example gives 95.12·0.4404 -
    ''' 100·0.3632 ≈ 5.57, and call minus put equals 100 - 95.12 = 4.88, as put-call parity
    ''' requires.
    ''' </summary>
    Private Function CalculatePut(ByVal pStockPrice As Double, ByVal pDaysToMaturity As Long, ByVal pStrikePrice As Double, _
                                   ByVal pContinousRate As Double, ByVal pDividendYield As Double, _
                                   ByVal pAnnualVolatility As Double, _
                                   ByVal pDistribution1 As Double, ByVal pDistribution2 As Double) As Double

        Dim dblStandardNormalDistribution1 As Double

        Dim dblStandardNormalDistribution2 As Double

        Dim dblForwardDeliveryOnUnderlyingAsset As Double

        Dim dblForwardDeliveryofStrikePrice As Double

        dblStandardNormalDistribution1 = mobjFormula.StandardNormalCumulativeDistribution(-pDistribution1)

        dblStandardNormalDistribution2 = mobjFormula.StandardNormalCumulativeDistribution(-pDistribution2)

        dblForwardDeliveryofStrikePrice = Math.Exp((-(pContinousRate / 100) * pDaysToMaturity) / 365)

        dblForwardDeliveryOnUnderlyingAsset = Math.Exp(((-(pDividendYield / 100)) * pDaysToMaturity) / 365)

        Return (pStrikePrice * dblForwardDeliveryofStrikePrice * dblStandardNormalDistribution2) - (pStockPrice * dblForwardDeliveryOnUnderlyingAsset * dblStandardNormalDistribution1)

    End Function


    ''' <summary>
    ''' Fills the five Greek fields for the given inputs. A negative pDistribution1 or
    ''' pDistribution2 is treated as absent and recomputed, so callers can pass -1 to have d1 and d2
    ''' derived here. Theta ends up per day. Vega and rho are per unit change of decimal volatility
    ''' and rate, so a one-point change in the percentage input moves the price by about a hundredth
    ''' of them.
    ''' </summary>
    Public Sub CalculateGreeks(ByVal pCallPutFlag As String, ByVal pEuropeanAmericanFlag As String, _
                                            ByVal pUnderlyingAssetPrice As Double, ByVal pStrikePrice As Double, _
                                             ByVal pTimeToExpiry As Double, ByVal pRiskFreeInterest As Double, _
                                             ByVal pDividendYield As Double, ByVal pVolatality As Double, ByVal pDistribution1 As Double, _
                                             ByVal pDistribution2 As Double)

        Dim dblThetaFirstHalf As Double

        Dim dblThetaSecondHalf As Double


        ' Recomputation works in whole days because CalculateDistribution1 takes a Long, while the
        ' Greek formulas below use pTimeToExpiry as given.
        If pDistribution1 < 0 Then
            pDistribution1 = CalculateDistribution1(pUnderlyingAssetPrice, pStrikePrice, pRiskFreeInterest, pDividendYield, pVolatality, pTimeToExpiry)
        End If

        If pDistribution2 < 0 Then
            pDistribution2 = CalculateDistribution2(pDistribution1, pVolatality, pTimeToExpiry)
        End If

        'Gama 
        mdblGamma = Formula.StandardNormalProbabilityDensity(pDistribution1) * Math.Exp(-(pDividendYield / 100) * (pTimeToExpiry / 365)) / (pUnderlyingAssetPrice * (pVolatality / 100) * Math.Sqrt(pTimeToExpiry / 365))

        'Theta
        dblThetaFirstHalf = (-1.0 * (pUnderlyingAssetPrice * Formula.StandardNormalProbabilityDensity(pDistribution1) * (pVolatality / 100) * Math.Exp(-(pDividendYield / 100) * (pTimeToExpiry / 365))) / (2 * Math.Sqrt(pTimeToExpiry / 365)))

        ' Gamma and the first theta term above are shared by calls and puts. At S = 100, σ = 20,
        ' one year and d1 = 0.35: gamma = 0.3752 / 20 ≈ 0.0188 and the first theta term ≈ -3.75.
        If pCallPutFlag.Equals("Call") Then

            ' Call delta e^(-qT)·N(d1), about 0.637 in the example.
            mdblDelta = mobjFormula.StandardNormalCumulativeDistribution(pDistribution1) * Math.Exp(-(pDividendYield / 100) * (pTimeToExpiry / 365))

            ' Call theta adds q·S·N(d1)·e^(-qT) - r·K·e^(-rT)·N(d2); in the example that is 0 -
            ' 0.05·100·0.9512·0.5596 ≈ -2.66, for an annual theta of about -6.41.
            dblThetaSecondHalf = ((pDividendYield / 100) * pUnderlyingAssetPrice * mobjFormula.StandardNormalCumulativeDistribution(pDistribution1) * Math.Exp(-(pDividendYield / 100) * (pTimeToExpiry / 365))) - ((pRiskFreeInterest / 100) * pStrikePrice * Math.Exp(-(pRiskFreeInterest / 100) * (pTimeToExpiry / 365)) * mobjFormula.StandardNormalCumulativeDistribution(pDistribution2))

            mdblTheta = dblThetaFirstHalf + dblThetaSecondHalf

            mdblRho = pStrikePrice * (pTimeToExpiry / 365) * Math.Exp(pTimeToExpiry / 365) * mobjFormula.StandardNormalCumulativeDistribution(-pDistribution2)

            ' Call rho K·T·e^(-rT)·N(d2), about 100·1·0.9512·0.5596 ≈ 53.2 in the example.
            mdblRho = pStrikePrice * (pTimeToExpiry / 365) * Math.Exp(-1 * (pRiskFreeInterest / 100) * (pTimeToExpiry / 365)) * mobjFormula.StandardNormalCumulativeDistribution(pDistribution2)

        Else

            ' Put delta -e^(-qT)·N(-d1), about -0.363 in the example.
            mdblDelta = -1.0 * mobjFormula.StandardNormalCumulativeDistribution(-pDistribution1) * Math.Exp(-(pDividendYield / 100) * (pTimeToExpiry / 365))

            ' Put theta adds -q·S·N(-d1)·e^(-qT) + r·K·e^(-rT)·N(-d2), the sign-flipped
            ' counterpart of the call term.
            dblThetaSecondHalf = (-(pDividendYield / 100) * pUnderlyingAssetPrice * mobjFormula.StandardNormalCumulativeDistribution(-pDistribution1) * Math.Exp(-(pDividendYield / 100) * (pTimeToExpiry / 365))) + ((pRiskFreeInterest / 100) * pStrikePrice * Math.Exp(-(pRiskFreeInterest / 100) * (pTimeToExpiry / 365)) * mobjFormula.StandardNormalCumulativeDistribution(-pDistribution2))

            mdblTheta = dblThetaFirstHalf + dblThetaSecondHalf

            mdblRho = -1.0 * pStrikePrice * (pTimeToExpiry / 365) * Math.Exp(pTimeToExpiry / 365) * mobjFormula.StandardNormalCumulativeDistribution(-pDistribution2)
            ' Put rho -K·T·e^(-rT)·N(-d2), about -100·0.9512·0.4404 ≈ -41.9 in the example.
            mdblRho = -1.0 * pStrikePrice * (pTimeToExpiry / 365) * Math.Exp(-1 * (pRiskFreeInterest / 100) * (pTimeToExpiry / 365)) * mobjFormula.StandardNormalCumulativeDistribution(-pDistribution2)

        End If

        ' Converts annual theta into a per-day value: -6.41 / 365 ≈ -0.0176 for the example call.
        mdblTheta = mdblTheta / 365

        'Vega
        mdblVega = pUnderlyingAssetPrice * Math.Sqrt(pTimeToExpiry / 365) * Formula.StandardNormalProbabilityDensity(pDistribution1) * Math.Exp(-(pDividendYield / 100) * (pTimeToExpiry / 365))


    End Sub

    ''' <summary>
    ''' These properties only read the stored fields, so they return 0 until a pricing, Greek or
    ''' implied-volatility call has run.
    ''' </summary>
    ReadOnly Property GetGamma() As Double
        Get
            'Gamma
            Return mdblGamma
        End Get
    End Property

    ReadOnly Property GetTheta() As Double
        Get
            'Theta
            Return mdblTheta

        End Get
    End Property

    ReadOnly Property GetDelta() As Double
        Get
            'Delta
            Return mdblDelta
        End Get
    End Property

    ''' <summary>
    ''' Vega is per unit of decimal volatility; in the example 100·1·0.3752 ≈ 37.5, so one
    ''' volatility point is worth about 0.375.
    ''' </summary>
    ReadOnly Property GetVega() As Double
        Get
            'Vega
            Return mdblVega

        End Get
    End Property

    ReadOnly Property GetRho() As Double
        Get
            'Rho
            Return mdblRho

        End Get
    End Property


    ''' <summary>
    ''' Walks volatility down from 100 in steps starting at 10. While the model price is above the
    ''' target it steps down; when a step lands below the target it returns to the previous
    ''' volatility and divides the step by ten. Stops on a price within pDelta, after pMaxIterations
    ''' passes or once the step reaches 0.0001, and returns 0 without a match. Example with the
    ''' answer between 30 and 40: trials 100, 90, …, 30, then 40 again, 39, 38 and so on.
    ''' </summary>
    Public Function CalculateImpliedVolatalityDown(ByVal pCallPutFlag As String, ByVal pEuropeanAmericanFlag As Integer, _
                                             ByVal pUnderlyingAssetPrice As Double, ByVal pStrikePrice As Double, _
                                              ByVal pTimeToExpiry As Double, ByVal pRiskFreeInterest As Double, _
                                              ByVal pDividendYield As Double, ByVal pOptionsPrice As Double, _
                                              ByVal pDelta As Double, ByVal pMaxIterations As Long) As Double


        Dim dblCumulativeStep As Double = 10
        Dim dblVolatility As Double = 100
        Dim dblNewOptionPrice As Double
        Dim blnIVcalculated As Boolean
        Dim dblOldVolatility As Double = 100
        Dim lngLoopVar As Integer = 0

        While blnIVcalculated = False And lngLoopVar < pMaxIterations And dblCumulativeStep > 0.0001

            dblNewOptionPrice = CalculateOptionPrice(pCallPutFlag, pEuropeanAmericanFlag, pUnderlyingAssetPrice, pStrikePrice, pTimeToExpiry, pRiskFreeInterest, pDividendYield, dblVolatility)


            Console.WriteLine(lngLoopVar & " Down IV " & dblVolatility & " OP " & dblNewOptionPrice)

            If Math.Abs(dblNewOptionPrice - pOptionsPrice) <= pDelta Then
                blnIVcalculated = True
            End If

            If dblNewOptionPrice > pOptionsPrice And blnIVcalculated = False Then

                ' Stepping exactly onto zero volatility is avoided by shrinking the step instead:
                ' at volatility 10 with step 10 the step becomes 1, 10 is priced again and the
                ' next trial is 9.
                If (dblVolatility - dblCumulativeStep) <> 0 Then
                    dblOldVolatility = dblVolatility
                    dblVolatility = dblVolatility - dblCumulativeStep

                Else
                    dblCumulativeStep = dblCumulativeStep / 10
                End If

            ElseIf blnIVcalculated = False Then

                ' If the price at 100 is already below the target but outside pDelta, every pass
                ' reverts to 100 and shrinks the step, so the search ends without a match and
                ' returns 0.
                dblVolatility = dblOldVolatility
                dblCumulativeStep = dblCumulativeStep / 10
            End If

            lngLoopVar = lngLoopVar + 1
        End While


        If blnIVcalculated Then
            Return dblVolatility
        Else
            Return 0
        End If
    End Function


    ''' <summary>
    ''' Mirror of the downward search. It starts at 0.1 with step 10 and steps up while the model
    ''' price is below the target, returning to the previous volatility and dividing the step by ten
    ''' after an overshoot. Example with the answer between 20.1 and 30.1: trials 0.1, 10.1, 20.1,
    ''' 30.1, then 20.1 again, 21.1, 22.1 and so on. Returns 0 when no price came within pDelta.
    ''' </summary>
    Public Function CalculateImpliedVolatalityUp(ByVal pCallPutFlag As String, ByVal pEuropeanAmericanFlag As Integer, _
                                                 ByVal pUnderlyingAssetPrice As Double, ByVal pStrikePrice As Double, _
                                                 ByVal pTimeToExpiry As Double, ByVal pRiskFreeInterest As Double, _
                                                 ByVal pDividendYield As Double, ByVal pOptionsPrice As Double, ByVal pDelta As Double, _
                                                 ByVal pMaxIterations As Long) As Double


        Dim dblCumulativeStep As Double = 10
        Dim dblVolatility As Double = 0.1
        Dim dblNewOptionPrice As Double
        Dim blnIVcalculated As Boolean
        Dim dblOldVolatility As Double = 0.1
        Dim lngLoopVar As Integer = 0

        While blnIVcalculated = False And lngLoopVar < pMaxIterations And dblCumulativeStep > 0.0001

            dblNewOptionPrice = CalculateOptionPrice(pCallPutFlag, pEuropeanAmericanFlag, pUnderlyingAssetPrice, pStrikePrice, pTimeToExpiry, pRiskFreeInterest, pDividendYield, dblVolatility)


            Console.WriteLine(lngLoopVar & " UP IV " & dblVolatility & " OP " & dblNewOptionPrice)

            If Math.Abs(dblNewOptionPrice - pOptionsPrice) <= pDelta Then
                blnIVcalculated = True
            End If

            If dblNewOptionPrice < pOptionsPrice And blnIVcalculated = False Then

                ' Same zero test as the downward search. Here it diverts only when the volatility
                ' equals the step; the step then shrinks while the volatility stays put.
                If (dblVolatility - dblCumulativeStep) <> 0 Then
                    dblOldVolatility = dblVolatility
                    dblVolatility = dblVolatility + dblCumulativeStep

                Else
                    dblCumulativeStep = dblCumulativeStep / 10
                End If

            ElseIf blnIVcalculated = False Then

                ' After an overshoot the search resumes from the last volatility priced below the
                ' target, with a step one tenth as large.
                dblVolatility = dblOldVolatility
                dblCumulativeStep = dblCumulativeStep / 10
            End If

            lngLoopVar = lngLoopVar + 1
        End While


        If blnIVcalculated Then
            Return dblVolatility
        Else
            Return 0
        End If
    End Function

End Class
