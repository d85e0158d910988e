''' <summary>
''' Prices options with the Black-Scholes formula with continuous dividend yield, taking rate, yield
''' and volatility in percent and time in days over a 365-day year, and offers four searches for the
''' volatility that reproduces a quoted price. The searches call CalculateOptionPrice, and each such
''' call also runs CalculateGreeks, so the private Greek fields hold the values of the latest
''' evaluation and are read back through the Get properties. After a search those Greeks belong to
''' the last volatility evaluated, which is not necessarily the one returned. The European/American
''' flag is passed along but never enters a formula.
''' </summary>
Public Class BlackScholes
    ''' <summary>
    ''' Instance used for every cumulative-normal call (N below); density calls go through Formula's
    ''' shared StandardNormalProbabilityDensity instead.
    ''' </summary>
    Private mobjFormula As Formula = New Formula()
    ''' <summary>
    ''' Greek results shared across the class: CalculateGreeks overwrites all five on each call, and
    ''' every CalculateOptionPrice call triggers it.
    ''' </summary>
    Private mdblDelta As Double
    Private mdblTheta As Double
    Private mdblGamma As Double
    Private mdblVega As Double
    Private mdblRho As Double
    ''' <summary>
    ''' Brackets the quote between volatilities of 1 and 100 percent, widening the top by doubling,
    ''' then bisects until the model price is within 0.00001 of the quote or the iterations run out,
    ''' returning the last midpoint in that case. It relies on price rising with volatility, returns
    ''' 0 when even 1 percent overprices the option, and returns -1E40 when the top passes 1E10
    ''' first. pDelta is not used.
    ''' </summary>
    Public Function CalculateImpliedVolatalityOld(ByVal pCallPutFlag As String, _
                                                 ByVal pEuropeanAmericanFlag As String, _
                                                 ByVal pUnderlyingAssetPrice As Double, _
                                                 ByVal pStrikePrice As Double, _
                                                 ByVal pTimeToExpiry As Double, _
                                                 ByVal pRiskFreeInterest As Double, _
                                                 ByVal pDividendYield As Double, _
                                                 ByVal pOptionPrice As Double, _
                                                 ByVal pDelta As Double, _
                                                 ByVal pintMaxIterations As Integer) As Double
        Dim dblMinVol, dblMaxVol, dblEpsilon As Double
        Dim intIterCnt As Integer
        Dim dblSigmaMid As Double

        Dim dblProvisionalPrice, dblDiffPrice As Double

        dblMinVol = 1
        dblMaxVol = 100
        dblEpsilon = 0.00001
        ' The 1E10 cap stops the doubling after 27 steps, since 100·2^27 ≈ 1.34E10 is the first
        ' value above it.
        Dim dblUpperMaxVol As Double = (10 ^ 10)
        Dim dblLowerMinVol As Double = -(10 ^ 40)

        ' Need to test for the case where option price violates the upper bnd.
        dblProvisionalPrice = CalculateOptionPrice(pCallPutFlag, pEuropeanAmericanFlag, pUnderlyingAssetPrice, pStrikePrice, pTimeToExpiry, pRiskFreeInterest, pDividendYield, dblMinVol)


        ' A target cheaper than the price at 1 % ends the search with 0, and the Greeks are then
        ' computed at zero volatility, which leaves non-finite values in them; 0 - 1 asks
        ' CalculateGreeks to rebuild d1 and d2.
        If dblProvisionalPrice > pOptionPrice Then
            ' Vol is out of bounds.
            CalculateGreeks(pCallPutFlag, pEuropeanAmericanFlag, pUnderlyingAssetPrice, pStrikePrice, pTimeToExpiry, pRiskFreeInterest, pDividendYield, 0, 0 - 1, 0 - 1)
            Return 0
        Else

            ' Before doing a bi-section search, let us increase the maximum possible
            ' volatality till we can bracket the option price that is given as an input.
            dblProvisionalPrice = CalculateOptionPrice(pCallPutFlag, pEuropeanAmericanFlag, pUnderlyingAssetPrice, pStrikePrice, pTimeToExpiry, pRiskFreeInterest, pDividendYield, dblMaxVol)

            ' For example, a quote that needs 250 percent takes the top from 100 to 200 to 400
            ' before the bisection starts on [1, 400].
            While dblProvisionalPrice < pOptionPrice

                dblMaxVol = dblMaxVol * 2
                dblProvisionalPrice = CalculateOptionPrice(pCallPutFlag, pEuropeanAmericanFlag, pUnderlyingAssetPrice, pStrikePrice, pTimeToExpiry, pRiskFreeInterest, pDividendYield, dblMaxVol)

                If dblMaxVol > dblUpperMaxVol Then
                    ' Gives up with the sentinel; the stored Greeks are left at the last doubled
                    ' volatility.
                    Return dblLowerMinVol
                End If
            End While



            ' The range is inclusive, so it runs pintMaxIterations + 1 passes; a negative count
            ' skips the loop and returns dblSigmaMid's initial 0.
            For intIterCnt = 0 To pintMaxIterations

                ' The first midpoint from [1, 100] is 50.5, and after n passes the interval is
                ' (max − 1)/2^n wide.
                dblSigmaMid = (dblMinVol + dblMaxVol) * 0.5

                dblProvisionalPrice = CalculateOptionPrice(pCallPutFlag, pEuropeanAmericanFlag, pUnderlyingAssetPrice, pStrikePrice, pTimeToExpiry, pRiskFreeInterest, pDividendYield, dblSigmaMid)

                dblDiffPrice = dblProvisionalPrice - pOptionPrice

                ' The tolerance is absolute and in price units, not volatility.
                If Math.Abs(dblDiffPrice) < dblEpsilon Then
                    ' Return the current value of the implied volatility.
                    ' We need to set the calculated gamma, delta, theta etc.
                    CalculateGreeks(pCallPutFlag, pEuropeanAmericanFlag, pUnderlyingAssetPrice, pStrikePrice, pTimeToExpiry, pRiskFreeInterest, pDividendYield, dblSigmaMid, 0 - 1, 0 - 1)
                    Return dblSigmaMid
                End If

                ' Do a bi-section search over the range defined by min/max vol.
                If dblDiffPrice < 0 Then
                    dblMinVol = dblSigmaMid
                Else
                    dblMaxVol = dblSigmaMid
                End If

            Next

            ' Iterations exhausted: the Greeks already hold this midpoint's values from its
            ' pricing call.
            Return dblSigmaMid

        End If
    End Function

    ''' <summary>
    ''' Searches with two trial volatilities, starting at 50 and 100 percent, and each pass reprices
    ''' only the end that moved. It stops when either end prices within pDelta of the quote or after
    ''' pMaxIterations passes. Ends move by halving, doubling or midpoint steps depending on which
    ''' side of the quote each price lies, and the scratch values keep an end's previous position so
    ''' a later step can return to it rather than double or halve again. Without a hit, the end
    ''' whose stored price is closer wins.
    ''' </summary>
    Public Function CalculateImpliedVolatality1(ByVal pCallPutFlag As String, _
                                                ByVal pEuropeanAmericanFlag As Integer, _
                                                ByVal pUnderlyingAssetPrice As Double, _
                                                ByVal pStrikePrice As Double, _
                                                ByVal pTimeToExpiry As Double, _
                                                ByVal pRiskFreeInterest As Double, _
                                                ByVal pDividendYield As Double, _
                                                ByVal pOptionsPrice As Double, _
                                                ByVal pDelta As Double, _
                                                ByVal pMaxIterations As Long) As Double

        Dim dblResultIV As Double = 0.0
        Dim dblHighIV As Double = 0.0
        Dim dblLowIV As Double = 0.0

        Dim dblCalculatedBiggerOP As Double = 0.0
        Dim dblCalculatedSmallOP As Double = 0.0
        Dim dblHighIVScratchValue As Double = 0.0
        Dim dblLowIVScratchValue As Double = 0.0


        Dim blnSolutionFound As Boolean = False
        Dim blnCalcuateHighIV As Boolean = True
        Dim blnCalculateLowIV As Boolean = True

        ' Each scratch value starts equal to its end, so the first move that jumps an end takes
        ' the doubling or halving path.
        dblHighIV = 100
        dblLowIV = 50

        dblHighIVScratchValue = dblHighIV
        dblLowIVScratchValue = dblLowIV
        Dim lngIterationNumber As Long = 0



        Do While blnSolutionFound = False And (blnCalcuateHighIV = True Or blnCalculateLowIV = True) And lngIterationNumber < pMaxIterations

            Console.WriteLine(lngIterationNumber & " H " & dblHighIV & " L " & dblLowIV)

            ' The end not repriced keeps its stored price, which the branches below copy across
            ' whenever one end takes the other's volatility.
            If blnCalcuateHighIV = True Then
                dblCalculatedBiggerOP = CalculateOptionPrice(pCallPutFlag, pEuropeanAmericanFlag, pUnderlyingAssetPrice, _
                                                             pStrikePrice, pTimeToExpiry, pRiskFreeInterest, _
                                                             pDividendYield, dblHighIV)
            End If

            If blnCalculateLowIV = True Then
                dblCalculatedSmallOP = CalculateOptionPrice(pCallPutFlag, pEuropeanAmericanFlag, pUnderlyingAssetPrice, _
                                                            pStrikePrice, pTimeToExpiry, pRiskFreeInterest, _
                                                            pDividendYield, dblLowIV)

            End If


            ' The low end is checked first, so when both are within pDelta the high end's
            ' volatility wins.
            If Math.Abs(dblCalculatedSmallOP - pOptionsPrice) <= pDelta Then
                dblResultIV = dblLowIV
                blnSolutionFound = True
            End If

            If Math.Abs(dblCalculatedBiggerOP - pOptionsPrice) <= pDelta Then
                dblResultIV = dblHighIV
                blnSolutionFound = True
            End If


            If blnSolutionFound = False Then


                If dblCalculatedBiggerOP > pOptionsPrice And dblCalculatedSmallOP > pOptionsPrice Then

                    ' Both prices above the quote and price rising with volatility: High drops
                    ' onto Low and Low halves (100/50 becomes 50/25), unless the saved earlier Low
                    ' lies below the new High, in which case Low returns to it.
                    If dblCalculatedBiggerOP > dblCalculatedSmallOP Then


                        dblHighIVScratchValue = dblHighIV
                        dblHighIV = dblLowIV
                        dblCalculatedBiggerOP = dblCalculatedSmallOP

                        If dblLowIVScratchValue = dblLowIV Or dblLowIVScratchValue = dblHighIV Or dblLowIVScratchValue > dblHighIV Then
                            dblLowIVScratchValue = dblLowIV
                            dblLowIV /= 2
                        Else
                            dblLowIV = dblLowIVScratchValue
                        End If

                        blnCalcuateHighIV = False
                        blnCalculateLowIV = True

                    Else

                        ' Price not rising with volatility: Low moves onto High and High doubles,
                        ' or returns to the saved earlier High when that lies above.
                        dblLowIVScratchValue = dblLowIV
                        dblLowIV = dblHighIV
                        dblCalculatedSmallOP = dblCalculatedBiggerOP

                        If dblHighIV = dblHighIVScratchValue Or dblLowIV = dblHighIVScratchValue Or dblLowIV > dblHighIVScratchValue Then
                            dblHighIVScratchValue = dblHighIV
                            dblHighIV *= 2
                        Else
                            dblHighIV = dblHighIVScratchValue
                        End If

                        blnCalcuateHighIV = True
                        blnCalculateLowIV = False

                    End If

                ElseIf dblCalculatedBiggerOP > pOptionsPrice And dblCalculatedSmallOP < pOptionsPrice Then

                    ' The quote lies between the prices: High moves to the midpoint, e.g. 100/50
                    ' gives 75, and only High is repriced.
                    dblHighIVScratchValue = dblHighIV
                    dblHighIV = dblHighIV - (dblHighIV - dblLowIV) / 2
                    blnCalcuateHighIV = True
                    blnCalculateLowIV = False


                ElseIf dblCalculatedBiggerOP < pOptionsPrice And dblCalculatedSmallOP > pOptionsPrice Then
                    ' The higher volatility prices below the quote here, so Low moves to the
                    ' midpoint instead.
                    dblLowIVScratchValue = dblLowIV
                    dblLowIV = dblLowIV + (dblHighIV - dblLowIV) / 2
                    blnCalcuateHighIV = False
                    blnCalculateLowIV = True


                ElseIf dblCalculatedBiggerOP < pOptionsPrice And dblCalculatedSmallOP < pOptionsPrice Then


                    ' Both prices below the quote with price rising with volatility: Low moves
                    ' onto High and High doubles (50/100 becomes 100/200) or returns to the saved
                    ' earlier High; the Else mirrors the both-above case.
                    If dblCalculatedSmallOP < dblCalculatedBiggerOP Then

                        dblLowIVScratchValue = dblLowIV
                        dblLowIV = dblHighIV
                        dblCalculatedSmallOP = dblCalculatedBiggerOP
                        If dblHighIV = dblHighIVScratchValue Or dblLowIV = dblHighIVScratchValue Or dblLowIV > dblHighIVScratchValue Then
                            dblHighIVScratchValue = dblHighIV
                            dblHighIV *= 2
                        Else
                            dblHighIV = dblHighIVScratchValue
                        End If
                        blnCalcuateHighIV = True
                        blnCalculateLowIV = False

                    Else

                        dblHighIVScratchValue = dblHighIV
                        dblHighIV = dblLowIV
                        dblCalculatedBiggerOP = dblCalculatedSmallOP
                        If dblLowIVScratchValue = dblLowIV Or dblLowIVScratchValue = dblHighIV Or dblLowIVScratchValue > dblHighIV Then
                            dblLowIVScratchValue = dblLowIV
                            dblLowIV /= 2
                        Else
                            dblLowIV = dblLowIVScratchValue
                        End If
                        blnCalcuateHighIV = False
                        blnCalculateLowIV = True


                    End If

                End If

            End If

            lngIterationNumber += 1

        Loop

        ' The stored price of an end that moved in the final pass is still that of its earlier
        ' position; a tie favors the low end.
        If blnSolutionFound = False Then
            If Math.Abs(dblCalculatedSmallOP - pOptionsPrice) <= Math.Abs(dblCalculatedBiggerOP - pOptionsPrice) Then
                dblResultIV = dblLowIV
            Else
                dblResultIV = dblHighIV
            End If
        End If

        Return dblResultIV

    End Function


    ''' <summary>
    ''' Computes d1 = (ln(S/K) + (r − q + σ²/2)·T)/(σ·√T) with r, q and σ in percent and T =
    ''' days/365; S = K = 100, r = 10, q = 0, σ = 20 and 365 days give (0 + 0.12)/0.2 = 0.6. The
    ''' Long parameter rounds a fractional day count to whole days, and zero volatility or days
    ''' gives an infinite or NaN result rather than an error.
    ''' </summary>
    Private Shared Function CalculateDistribution1(ByVal pStockPrice As Double, _
                                                   ByVal pStrikePrice As Double, _
                                                   ByVal pContinousRate As Double, _
                                                   ByVal pDividendYield As Double, _
                                                   ByVal pAnnualVolatility As Double, _
                                                   ByVal pDaysToMatuirty As Long) As Double

        Dim dblFirstTerm, dblSecndTerm, dblThirdTerm As Double

        dblFirstTerm = Math.Log(pStockPrice / pStrikePrice)
        dblSecndTerm = pContinousRate / 100 - pDividendYield / 100
        dblThirdTerm = (pAnnualVolatility / 100) ^ 2 / 2

        Return (dblFirstTerm + (dblSecndTerm + dblThirdTerm) * (pDaysToMatuirty / 365)) / _
               ((pAnnualVolatility / 100) * (Math.Sqrt(pDaysToMatuirty / 365)))

    End Function


    ''' <summary>
    ''' d2 = d1 − σ·√T; the example gives 0.6 − 0.2 = 0.4.
    ''' </summary>
    Private Shared Function CalculateDistribution2(ByVal pDistribution1 As Double, _
                                                   ByVal pAnnualVolatiltiy As Double, _
                                                   ByVal pDayToMatuirty As Long) As Double
        Return pDistribution1 - (pAnnualVolatiltiy / 100) * (Math.Sqrt(pDayToMatuirty / 365))
    End Function


    ''' <summary>
    ''' Builds d1 and d2 once, prices a call only when the flag equals "Call" exactly
    ''' (case-sensitive) and a put for any other text, then refreshes the stored Greeks at the same
    ''' volatility. A null flag throws on Equals.
    ''' </summary>
    Public Function CalculateOptionPrice(ByVal pCallPutFlag As String, _
                                         ByVal pEuropeanAmericanFlag As Integer, _
                                         ByVal pUnderlyingAssetPrice As Double, _
                                         ByVal pStrikePrice As Double, _
                                         ByVal pTimeToExpiry As Double, _
                                         ByVal pRiskFreeInterest As Double, _
                                         ByVal pDividendYield As Double, _
                                         ByVal pVolatility As Double) As Double
        Dim dblPrice As Double
        Dim ldblDistribution1, ldblDistribution2 As Double

        ' First calculate the distributions
        ldblDistribution1 = CalculateDistribution1(pUnderlyingAssetPrice, pStrikePrice, _
                                                   pRiskFreeInterest, pDividendYield, pVolatility, pTimeToExpiry)

        ldblDistribution2 = CalculateDistribution2(ldblDistribution1, pVolatility, pTimeToExpiry)

        ' Now calculate price
        If pCallPutFlag.Equals("Call") Then

            dblPrice = CalculateCall(pUnderlyingAssetPrice, pTimeToExpiry, _
                                    pStrikePrice, pRiskFreeInterest, pDividendYield, pVolatility, _
                                    ldblDistribution1, ldblDistribution2)

        Else

            dblPrice = CalculatePut(pUnderlyingAssetPrice, pTimeToExpiry, _
                                   pStrikePrice, pRiskFreeInterest, pDividendYield, pVolatility, _
                                   ldblDistribution1, ldblDistribution2)
        End If

        ' Passing d1 and d2 spares CalculateGreeks the work, though a negative value makes it
        ' rebuild that value from the same inputs, giving the same number.
        CalculateGreeks(pCallPutFlag, pEuropeanAmericanFlag, pUnderlyingAssetPrice, _
                       pStrikePrice, pTimeToExpiry, pRiskFreeInterest, _
                       pDividendYield, pVolatility, ldblDistribution1, ldblDistribution2)

        Return dblPrice

    End Function


    ''' <summary>
    ''' Call value S·e^(−qT)·N(d1) − K·e^(−rT)·N(d2); the example gives 100·0.7257 −
    ''' 100·0.9048·0.6554 ≈ 13.27. Volatility enters only through d1 and d2.
    ''' </summary>
    Private Function CalculateCall(ByVal pStockPrice As Double, _
                                   ByVal pDaysToMaturity As Long, _
                                   ByVal pStrikePrice As Double, _
                                   ByVal pContinousRate As Double, _
                                   ByVal pDividendYield As Double, _
                                   ByVal pAnnualVolatility As Double, _
                                   ByVal pDistribution1 As Double, _
                                   ByVal pDistribution2 As Double) As Double

        Dim pCumlDistribution1 As Double
        Dim pCumlDistribution2 As Double
        Dim pdblDrate As Double
        Dim pdblContinousRate As Double

        pCumlDistribution1 = mobjFormula.StandardNormalCumulativeDistribution(pDistribution1)
        pCumlDistribution2 = mobjFormula.StandardNormalCumulativeDistribution(pDistribution2)
        pdblDrate = Math.Exp(-1 * (pDividendYield / 100) * (pDaysToMaturity / 365))
        pdblContinousRate = Math.Exp(-(pContinousRate / 100) * (pDaysToMaturity / 365))


        Return (pStockPrice * pdblDrate * pCumlDistribution1) - (pStrikePrice * pdblContinousRate * pCumlDistribution2)

    End Function

    ''' <summary>
    ''' Put value K·e^(−rT)·N(−d2) − S·e^(−qT)·N(−d1); the example gives 100·0.9048·0.3446 −
    ''' 100·0.2743 ≈ 3.75, matching put-call parity 13.27 − 100 + 90.48.
    ''' </summary>
    Private Function CalculatePut(ByVal pStockPrice As Double, _
                                  ByVal pDaysToMaturity As Long, _
                                  ByVal pStrikePrice As Double, _
                                  ByVal pContinousRate As Double, _
                                  ByVal pDividendYield As Double, _
                                  ByVal pAnnualVolatility As Double, _
                                  ByVal pDistribution1 As Double, _
                                  ByVal pDistribution2 As Double) As Double

        Dim pCumlDistribution1 As Double
        Dim pCumlDistribution2 As Double

        pCumlDistribution1 = mobjFormula.StandardNormalCumulativeDistribution(-pDistribution1)
        pCumlDistribution2 = mobjFormula.StandardNormalCumulativeDistribution(-pDistribution2)

        Return (pStrikePrice * Math.Exp(-(pContinousRate / 100) * (pDaysToMaturity) / 365) * pCumlDistribution2) - (pStockPrice * Math.Exp(-(pDividendYield / 100) * (pDaysToMaturity) / 365) * pCumlDistribution1)

    End Function


    ''' <summary>
    ''' Stores delta, gamma, theta, vega and rho for one volatility. Theta ends up per calendar day,
    ''' while vega and rho are per 1.00 change in volatility and rate as decimals, so one percentage
    ''' point moves the price by about a hundredth of them. A negative d1 or d2 is treated as
    ''' missing and recomputed, which is why callers pass 0 - 1.
    ''' </summary>
    Public Sub CalculateGreeks(ByVal pCallPutFlag As String, _
                               ByVal pEuropeanAmericanFlag As String, _
                               ByVal pUnderlyingAssetPrice As Double, _
                               ByVal pStrikePrice As Double, _
                               ByVal pTimeToExpiry As Double, _
                               ByVal pRiskFreeInterest As Double, _
                               ByVal pDividendYield As Double, _
                               ByVal pVolatality As Double, _
                               ByVal pDistribution1 As Double, _
                               ByVal pDistribution2 As Double)


        Dim dblThetaPart1 As Double
        Dim dblThetaPart2 As Double

        ' Before we calulate the "Greeks" for this particular vol, first check that the
        ' Distribution1 & Distribution2 are properly calculated,
        ' If not, then calculate
        If pDistribution1 < 0 Then
            ' d1 is rebuilt first because d2 is derived from whichever d1 is in hand.
            pDistribution1 = CalculateDistribution1(pUnderlyingAssetPrice, pStrikePrice, _
                                                       pRiskFreeInterest, pDividendYield, pVolatality, pTimeToExpiry)

        End If

        If pDistribution2 < 0 Then
            pDistribution2 = CalculateDistribution2(pDistribution1, pVolatality, pTimeToExpiry)
        End If

        ' Gamma = e^(−qT)·φ(d1)/(S·σ·√T); from here on T comes from the Double day count, not the
        ' rounded whole days used to build d1.
        mdblGamma = Math.Exp(-(pDividendYield / 100) * (pTimeToExpiry / 365)) * (Formula.StandardNormalProbabilityDensity(pDistribution1) /
                    (pUnderlyingAssetPrice * (pVolatality / 100) * _
                    (Math.Sqrt(pTimeToExpiry / 365))))

        ' Decay term shared by calls and puts; the example gives −100·0.3332·0.2/2 ≈ −3.33 per
        ' year.
        dblThetaPart1 = -1 * pUnderlyingAssetPrice * _
                                Formula.StandardNormalProbabilityDensity(pDistribution1) * (pVolatality / 100) * _
                                Math.Exp(-(pDividendYield / 100) * (pTimeToExpiry / 365)) / _
                                (2 * Math.Sqrt(pTimeToExpiry / 365))


        If pCallPutFlag.Equals("Call") Then

            mdblDelta = Math.Exp(-(pDividendYield / 100) * (pTimeToExpiry / 365)) * mobjFormula.StandardNormalCumulativeDistribution(pDistribution1)

            ' Adds q·S·N(d1)·e^(−qT) − r·K·e^(−rT)·N(d2), ≈ −5.93 in the example, for a total of
            ' about −9.26 per year.
            dblThetaPart2 = (pDividendYield / 100) * pUnderlyingAssetPrice * _
                            mobjFormula.StandardNormalCumulativeDistribution(pDistribution1) * _
                             Math.Exp(-(pDividendYield / 100) * (pTimeToExpiry / 365)) - _
                             (pRiskFreeInterest / 100) * pStrikePrice * _
                             Math.Exp(-(pRiskFreeInterest / 100) * (pTimeToExpiry / 365)) * mobjFormula.StandardNormalCumulativeDistribution(pDistribution2)

            mdblTheta = dblThetaPart1 + dblThetaPart2
            mdblRho = pStrikePrice * (pTimeToExpiry / 365) * (Math.Exp(pTimeToExpiry / 365)) * mobjFormula.StandardNormalCumulativeDistribution(-pDistribution2)
            ' Call rho K·T·e^(−rT)·N(d2), about 59.3 in the example.
            mdblRho = pStrikePrice * (pTimeToExpiry / 365) * Math.Exp(-1 * (pRiskFreeInterest / 100) * (pTimeToExpiry / 365)) * mobjFormula.StandardNormalCumulativeDistribution(pDistribution2)

        Else

            ' Put delta −e^(−qT)·N(−d1), −0.2743 in the example, so call minus put delta equals
            ' e^(−qT).
            mdblDelta = -1 * Math.Exp(-(pDividendYield / 100) * (pTimeToExpiry / 365)) * mobjFormula.StandardNormalCumulativeDistribution(-pDistribution1)

            ' Mirrors the call term with the signs flipped and N(−d1), N(−d2) in place of N(d1),
            ' N(d2).
            dblThetaPart2 = -(pDividendYield / 100) * pUnderlyingAssetPrice * _
                            mobjFormula.StandardNormalCumulativeDistribution(-pDistribution1) * _
                             Math.Exp(-(pDividendYield / 100) * (pTimeToExpiry / 365)) + _
                             (pRiskFreeInterest / 100) * pStrikePrice * _
                             Math.Exp(-(pRiskFreeInterest / 100) * (pTimeToExpiry / 365)) * mobjFormula.StandardNormalCumulativeDistribution(-pDistribution2)

            mdblTheta = dblThetaPart1 + dblThetaPart2
            mdblRho = -1 * pStrikePrice * (pTimeToExpiry / 365) * (Math.Exp(pTimeToExpiry / 365)) * mobjFormula.StandardNormalCumulativeDistribution(-pDistribution2)
            mdblRho = -1 * pStrikePrice * (pTimeToExpiry / 365) * Math.Exp(-1 * (pRiskFreeInterest / 100) * (pTimeToExpiry / 365)) * mobjFormula.StandardNormalCumulativeDistribution(-pDistribution2)

        End If

        ' Per year to per day: −9.26/365 ≈ −0.0254 for the example call.
        mdblTheta = mdblTheta / 365
        ' Vega S·√T·φ(d1)·e^(−qT); the example gives about 33.3, roughly 0.333 per volatility
        ' point.
        mdblVega = pUnderlyingAssetPrice * Math.Sqrt(pTimeToExpiry / 365) * Formula.StandardNormalProbabilityDensity(pDistribution1) * Math.Exp((-(pDividendYield) / 100) * ((pTimeToExpiry) / 365))

    End Sub


    ''' <summary>
    ''' Each Get property returns its field as last written by CalculateGreeks, or 0 before any
    ''' pricing call.
    ''' </summary>
    Public ReadOnly Property GetGamma() As Double
        Get
            Return mdblGamma
        End Get
    End Property

    Public ReadOnly Property GetTheta() As Double
        Get
            Return mdblTheta
        End Get
    End Property

    Public ReadOnly Property GetDelta() As Double
        Get
            Return mdblDelta
        End Get
    End Property

    Public ReadOnly Property GetVega() As Double
        Get
            Return mdblVega
        End Get
    End Property


    Public ReadOnly Property GetRho() As Double
        Get
            Return mdblRho
        End Get
    End Property

    ''' <summary>
    ''' Walks volatility down from 100 percent in steps of 10 while the price stays above the quote;
    ''' when a step lands at or below it, volatility goes back to the last overpriced value and the
    ''' step shrinks tenfold. It ends on a price within pDelta, after pMaxIterations passes, or once
    ''' the step is no longer above 0.0001, and it returns 0 without a hit. A quote above the 100
    ''' percent price is never reached.
    ''' </summary>
    Public Function CalculateImpliedVolatalityDown(ByVal pCallPutFlag As String, _
                                                  ByVal pEuropeanAmericanFlag As Integer, _
                                                  ByVal pUnderlyingAssetPrice As Double, _
                                                  ByVal pStrikePrice As Double, _
                                                  ByVal pTimeToExpiry As Double, _
                                                  ByVal pRiskFreeInterest As Double, _
                                                  ByVal pDividendYield As Double, _
                                                  ByVal pOptionsPrice As Double, _
                                                  ByVal pDelta As Double, _
                                                  ByVal pMaxIterations As Long) As Double


        Dim blnSolutionFound As Boolean
        Dim dblCalculatedOP As Double
        Dim dblChange As Double = 10
        Dim dblVolatility As Double = 100
        Dim dblScratchValue As Double = 100
        Dim intIterations As Integer = 0

        Do While blnSolutionFound = False And intIterations < pMaxIterations And dblChange > 0.0001

            dblCalculatedOP = CalculateOptionPrice(pCallPutFlag, _
                                               pEuropeanAmericanFlag, _
                                               pUnderlyingAssetPrice, _
                                               pStrikePrice, _
                                               pTimeToExpiry, _
                                               pRiskFreeInterest, _
                                               pDividendYield, _
                                               dblVolatility)

            Console.WriteLine(intIterations & " Down IV " & dblVolatility & " OP " & dblCalculatedOP)

            If Math.Abs(dblCalculatedOP - pOptionsPrice) <= pDelta Then
                blnSolutionFound = True
            End If

            If dblCalculatedOP > pOptionsPrice And blnSolutionFound = False Then
                ' Avoids pricing at exactly zero, where d1 divides by zero: at 10 with step 10 the
                ' step becomes 1, and the next pass reprices 10 before moving to 9.
                If dblVolatility - dblChange <> 0 Then
                    dblScratchValue = dblVolatility
                    dblVolatility = dblVolatility - dblChange
                Else
                    dblChange = dblChange / 10
                End If
            ElseIf blnSolutionFound = False Then
                dblVolatility = dblScratchValue
                dblChange = dblChange / 10
            End If

            intIterations = intIterations + 1

        Loop

        If blnSolutionFound = True Then
            Return dblVolatility
        Else
            Return 0
        End If


    End Function

    ''' <summary>
    ''' Mirror of the downward walk, climbing from 0.1 percent by 10 (0.1, 10.1, 20.1, …) while the
    ''' price stays below the quote and falling back with a finer step on overshoot. There is no
    ''' upper cap, so an unreachable quote runs to pMaxIterations and returns 0.
    ''' </summary>
    Public Function CalculateImpliedVolatalityUp(ByVal pCallPutFlag As String, _
                                                   ByVal pEuropeanAmericanFlag As Integer, _
                                                   ByVal pUnderlyingAssetPrice As Double, _
                                                   ByVal pStrikePrice As Double, _
                                                   ByVal pTimeToExpiry As Double, _
                                                   ByVal pRiskFreeInterest As Double, _
                                                   ByVal pDividendYield As Double, _
                                                   ByVal pOptionsPrice As Double, _
                                                   ByVal pDelta As Double, _
                                                   ByVal pMaxIterations As Long) As Double


        Dim blnSolutionFound As Boolean
        Dim dblCalculatedOP As Double
        Dim dblChange As Double = 10
        Dim dblVolatility As Double = 0.1
        Dim dblScratchValue As Double = 0.1
        Dim intIterations As Integer = 0

        Do While blnSolutionFound = False And intIterations < pMaxIterations And dblChange > 0.0001

            dblCalculatedOP = CalculateOptionPrice(pCallPutFlag, _
                                               pEuropeanAmericanFlag, _
                                               pUnderlyingAssetPrice, _
                                               pStrikePrice, _
                                               pTimeToExpiry, _
                                               pRiskFreeInterest, _
                                               pDividendYield, _
                                               dblVolatility)

            Console.WriteLine(intIterations & " UP IV " & dblVolatility & " OP " & dblCalculatedOP)

            If Math.Abs(dblCalculatedOP - pOptionsPrice) <= pDelta Then
                blnSolutionFound = True
            End If

            If dblCalculatedOP < pOptionsPrice And blnSolutionFound = False Then
                ' The same difference test as the downward walk, so a volatility equal to the step
                ' shrinks the step instead of rising.
                If dblVolatility - dblChange <> 0 Then
                    dblScratchValue = dblVolatility
                    dblVolatility = dblVolatility + dblChange
                Else
                    dblChange = dblChange / 10
                End If
            ElseIf blnSolutionFound = False Then
                dblVolatility = dblScratchValue
                dblChange = dblChange / 10
            End If

            intIterations = intIterations + 1

        Loop

        If blnSolutionFound = True Then
            Return dblVolatility
        Else
            Return 0
        End If


    End Function


End Class
