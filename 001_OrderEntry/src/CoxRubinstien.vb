' Prices call and put options on a Cox-Ross-Rubinstein binomial tree, and finds the implied
' volatility for a market price by repricing again and again. CalculateOptionsPrice is the only
' pricer. Each of the three searches calls it once or twice per iteration with a trial volatility
' and passes its other arguments straight through, so each pricing builds a full tree of
' pTimeSteps levels. CalculateImpliedVolatalityUp climbs from 0.1 and
' CalculateImpliedVolatalityDown descends from 100 in steps that shrink tenfold.
' CalculateImpliedVolatality keeps a pair of trial volatilities that it widens by doubling or
' halving and narrows by midpoints. All three return 0 when no trial lands within pDelta of the
' target before their limits run out.
Option Strict On
#Region "CoxRubinstien Object Model"
#End Region
Public Class CoxRubinstien
#Region "Implied Volatality calculation"
    ''' <summary>
    ''' Searches upward, refining one decimal digit at a time. It adds the step while the tree price
    ''' is below pOptionsPrice. On overshoot it returns to the last trial that priced low and
    ''' divides the step by 10. Trace: 0.1 prices low, so 10.1 is tried; if that prices high the
    ''' search restarts from 0.1 with step 1 (1.1, 2.1, ...), then with step 0.1, and so on. Price
    ''' is treated as rising with volatility, and nothing below 0.1 is ever tried, so a target under
    ''' the price at 0.1 only shrinks the step until the loop ends with 0.
    ''' </summary>
    Public Function CalculateImpliedVolatalityUp( _
    ByVal pCallPutFlag As String, _
    ByVal pEuropeanAmericanFlag As Integer, _
    ByVal pUnderlyingAssetPrice As Double, _
    ByVal pStrikePrice As Double, _
    ByVal pTimeToExpiry As Double, _
    ByVal pRiskFreeInterest As Double, _
    ByVal pDividendYield As Double, _
    ByVal pOptionsPrice As Double, _
    ByVal pDelta As Double, _
    ByVal pMaxIterations As Long, _
    ByVal pTimeSteps As Integer) As Double

        Dim lblnFound As Boolean
        ' Step added to the trial volatility. Each overshoot divides it by 10, and the loop stops
        ' once it is no longer above 0.0001.
        Dim ldblDifference As Double = 10
        Dim lImpliedVol As Double = 0.1
        Dim lOptionsPrice As Double
        Dim lPreviousImpliedVol As Double = 0.1
        Dim lCount As Integer = 0

        'create 3 variables : steps = 10, VolatalityToImply = lastimpliedvol, previousimpliedvol = 0.1(start)

        'make invalid trials lessthan maxiterations
        While (Not lblnFound And lCount < pMaxIterations And ldblDifference > 0.0001)
            ' One full tree valuation per pass, so pMaxIterations caps the number of pricings.
            lOptionsPrice = CalculateOptionsPrice( _
                pCallPutFlag, _
                pEuropeanAmericanFlag, _
                pUnderlyingAssetPrice, _
                pStrikePrice, _
                pTimeToExpiry, _
                pRiskFreeInterest, _
                pDividendYield, _
                lImpliedVol, _
                pTimeSteps)

            'check if computed options price ~ options price
            If (Math.Abs(lOptionsPrice - pOptionsPrice)) <= pDelta Then
                'if yes voila found div by steps or till steps > significant places for vol
                lblnFound = True
            End If
            ' Priced below target. Keep the current trial as the fallback, then step up. The step
            ' shrinks here instead only when the trial exactly equals the step.
            If lOptionsPrice < pOptionsPrice And Not lblnFound Then
                'if currentoptionsprice < actualoptionsprice
                'compute with imp vol => previousimpvol so difference = value - actual
                'previousimpvol = implied vol and implied vol+ steps
                'difference diminishes
                If lImpliedVol - ldblDifference <> 0 Then
                    'if the i.v-100 is possible for the step
                    lPreviousImpliedVol = lImpliedVol
                    lImpliedVol = lImpliedVol + ldblDifference
                Else
                    'i.v-100 < or = 0 => not acheivable reduce difference by 10
                    ldblDifference = ldblDifference / 10
                End If
            ElseIf Not lblnFound Then
                ' Priced above target. Go back to the last trial known to price low and refine
                ' with a tenfold smaller step. The fallback is repriced on the next pass, which
                ' spends one iteration.
                lImpliedVol = lPreviousImpliedVol
                ldblDifference = ldblDifference / 10
            End If
            lCount = lCount + 1
        End While
        ' Returns 0 rather than the closest trial when no price came within pDelta.
        If lblnFound Then CalculateImpliedVolatalityUp = lImpliedVol Else CalculateImpliedVolatalityUp = 0
    End Function
    ''' <summary>
    ''' Mirror of the upward search. It starts at 100 and subtracts the step while the tree price is
    ''' above pOptionsPrice (100, 90, 80, ...). When a trial prices low it returns to the last trial
    ''' that priced high and divides the step by 10. Nothing above 100 is ever tried, so a target
    ''' above the price at 100 only shrinks the step and yields 0.
    ''' </summary>
    Public Function CalculateImpliedVolatalityDown( _
        ByVal pCallPutFlag As String, _
        ByVal pEuropeanAmericanFlag As Integer, _
        ByVal pUnderlyingAssetPrice As Double, _
        ByVal pStrikePrice As Double, _
        ByVal pTimeToExpiry As Double, _
        ByVal pRiskFreeInterest As Double, _
        ByVal pDividendYield As Double, _
        ByVal pOptionsPrice As Double, _
        ByVal pDelta As Double, _
        ByVal pMaxIterations As Long, _
        ByVal pTimeSteps As Integer) As Double

        Dim lblnFound As Boolean
        Dim ldblDifference As Double = 10
        Dim lImpliedVol As Double = 100
        Dim lOptionsPrice As Double
        Dim lPreviousImpliedVol As Double = 100
        Dim lCount As Integer = 0

        'create 3 variables : steps = 10, VolatalityToImply = lastimpliedvol, previousimpliedvol = 100(start)

        'make invalid trials lessthan maxiterations
        While (Not lblnFound And lCount < pMaxIterations And ldblDifference > 0.0001)
            lOptionsPrice = CalculateOptionsPrice( _
                pCallPutFlag, _
                pEuropeanAmericanFlag, _
                pUnderlyingAssetPrice, _
                pStrikePrice, _
                pTimeToExpiry, _
                pRiskFreeInterest, _
                pDividendYield, _
                lImpliedVol, _
                pTimeSteps)

            'check if computed options price ~ options price
            If (Math.Abs(lOptionsPrice - pOptionsPrice)) <= pDelta Then
                'if yes voila found div by steps or till steps > significant places for vol
                lblnFound = True
            End If
            ' Price still above target, so step down. A step that would land on or near 0 is
            ' shrunk instead. At zero volatility the up and down factors are both 1, and the
            ' probability in CalculateOptionsPrice divides by zero. Example: at 10 with step 10,
            ' the step becomes 1 and the next trials are 9, 8, and so on.
            If lOptionsPrice > pOptionsPrice And Not lblnFound Then
                'if currentoptionsprice > actualoptionsprice
                'compute with imp vol-100 => previousimpvol so difference = actual - value
                'previousimpvol = implied vol and implied vol-100
                'difference diminishes
                If lImpliedVol - ldblDifference > ldblDifference / 2 Then
                    'if the i.v-100 is possible for the step
                    lPreviousImpliedVol = lImpliedVol
                    ' Near zero the same rule repeats at each scale. At 1 with step 1 the step
                    ' becomes 0.1 (0.9, 0.8, ...), and at 0.1 it becomes 0.01, so trials approach
                    ' 0 without reaching it.
                    lImpliedVol = lImpliedVol - ldblDifference
                Else
                    'i.v-100 < or = 0 => not acheivable reduce difference by 10
                    ldblDifference = ldblDifference / 10
                End If
            ElseIf Not lblnFound Then
                ' Priced below target. Return to the last trial that priced above it, and search
                ' the gap between the two with a tenfold smaller step.
                lImpliedVol = lPreviousImpliedVol
                ldblDifference = ldblDifference / 10
            End If
            lCount = lCount + 1
        End While
        If lblnFound Then CalculateImpliedVolatalityDown = lImpliedVol Else CalculateImpliedVolatalityDown = 0
    End Function


    ''' <summary>
    ''' Brackets the volatility between two trial values, starting at 0.5 and 1. On each pass it
    ''' reprices only the end that moved and reuses the cached price of the other. When both prices
    ''' lie on the same side of pOptionsPrice, the pair slides: one end takes the other's value, and
    ''' the other halves, doubles or returns to its saved value. When the target lies between the
    ''' prices, one end moves to the midpoint. The result is the first trial within pDelta, or 0 if
    ''' none is found within pMaxIterations passes.
    ''' </summary>
    Public Function CalculateImpliedVolatality( _
    ByVal pCallPutFlag As String, _
    ByVal pEuropeanAmericanFlag As Integer, _
    ByVal pUnderlyingAssetPrice As Double, _
    ByVal pStrikePrice As Double, _
    ByVal pTimeToExpiry As Double, _
    ByVal pRiskFreeInterest As Double, _
    ByVal pDividendYield As Double, _
    ByVal pOptionsPrice As Double, _
    ByVal pDelta As Double, _
    ByVal pMaxIterations As Long, _
    ByVal pTimeSteps As Integer) As Double

        Dim lImpliedVol As Double = 0
        Dim lUpperVolValueInterval As Double = 0
        Dim lLowerVolValueInterval As Double = 0

        Dim lOptionsPriceWithUpperInterval As Double = 0
        Dim lOptionsPriceWithLowerInterval As Double = 0

        Dim lImpliedVolFound As Boolean = False
        Dim lUseUpperVolValue As Boolean = True
        Dim lUseLowerVolValue As Boolean = True
        ' Pass counter; as an unassigned Long it starts at 0.
        Dim i As Long

        lUpperVolValueInterval = 1
        lLowerVolValueInterval = 0.5
        ' These hold each end's value before its last move, or its new value after halving or
        ' doubling, so a widening step can fall back to that value instead of halving or doubling again.
        Dim lUpperImpliedVolInterval As Double = lUpperVolValueInterval
        Dim lLowerImpliedVolInterval As Double = lLowerVolValueInterval
        ' After the first pass, which prices both ends, each branch below flags exactly one end
        ' for repricing.
        While Not lImpliedVolFound And (lUseUpperVolValue Or lUseLowerVolValue) And i < pMaxIterations

            If lUseUpperVolValue Then
                lOptionsPriceWithUpperInterval = CalculateOptionsPrice( _
                pCallPutFlag, _
                pEuropeanAmericanFlag, _
                pUnderlyingAssetPrice, _
                pStrikePrice, _
                pTimeToExpiry, _
                pRiskFreeInterest, _
                pDividendYield, _
                lUpperVolValueInterval, _
                pTimeSteps)
            End If

            If lUseLowerVolValue Then
                lOptionsPriceWithLowerInterval = CalculateOptionsPrice( _
                pCallPutFlag, _
                pEuropeanAmericanFlag, _
                pUnderlyingAssetPrice, _
                pStrikePrice, _
                pTimeToExpiry, _
                pRiskFreeInterest, _
                pDividendYield, _
                lLowerVolValueInterval, _
                pTimeSteps)
            End If

            ' The lower end is tested first, so if both ends fall within pDelta the upper end's
            ' volatility is returned.
            If Math.Abs(lOptionsPriceWithLowerInterval - pOptionsPrice) <= pDelta Then
                lImpliedVol = lLowerVolValueInterval
                lImpliedVolFound = True
            End If

            If Math.Abs(lOptionsPriceWithUpperInterval - pOptionsPrice) <= pDelta Then
                lImpliedVol = lUpperVolValueInterval
                lImpliedVolFound = True
            End If

            If Not lImpliedVolFound Then
                ' Both ends price above target. In the usual case, where the higher volatility
                ' prices higher, the pair moves down: from 0.5 and 1 the upper end becomes 0.5,
                ' keeping its price, and the lower end halves to 0.25.
                If lOptionsPriceWithUpperInterval > pOptionsPrice And lOptionsPriceWithLowerInterval > pOptionsPrice Then
                    'increase both
                    If lOptionsPriceWithUpperInterval > lOptionsPriceWithLowerInterval Then
                        lUpperImpliedVolInterval = lUpperVolValueInterval
                        lUpperVolValueInterval = lLowerVolValueInterval
                        lOptionsPriceWithUpperInterval = lOptionsPriceWithLowerInterval

                        ' Example: if a midpoint step had moved the lower end from 0.5 to 0.75,
                        ' moving down now resets it to the saved 0.5 instead of halving to 0.375.
                        If lLowerImpliedVolInterval = lLowerVolValueInterval Then
                            lLowerVolValueInterval = lLowerVolValueInterval / 2
                            lLowerImpliedVolInterval = lLowerVolValueInterval
                        Else
                            lLowerVolValueInterval = lLowerImpliedVolInterval
                        End If

                        lUseUpperVolValue = False
                        lUseLowerVolValue = True
                    Else
                        ' Both above, but the upper end prices no higher than the lower. The lower
                        ' end takes the upper value, and the upper end doubles or returns to its
                        ' saved value.
                        lLowerImpliedVolInterval = lLowerVolValueInterval
                        lLowerVolValueInterval = lUpperVolValueInterval
                        lOptionsPriceWithLowerInterval = lOptionsPriceWithUpperInterval

                        If lUpperImpliedVolInterval = lUpperVolValueInterval Then
                            lUpperVolValueInterval = lUpperVolValueInterval * 2
                            lUpperImpliedVolInterval = lUpperVolValueInterval
                        Else
                            lUpperVolValueInterval = lUpperImpliedVolInterval
                        End If

                        lUseUpperVolValue = True
                        lUseLowerVolValue = False
                    End If
                ElseIf lOptionsPriceWithUpperInterval > pOptionsPrice And lOptionsPriceWithLowerInterval < pOptionsPrice Then
                    ' Target lies between the prices. The upper end moves halfway toward the lower
                    ' one (1 and 0.5 give 0.75), and only it is repriced. Its old value is saved
                    ' so a later slide can return to it.
                    lUpperImpliedVolInterval = lUpperVolValueInterval
                    lUpperVolValueInterval = lUpperVolValueInterval - ((lUpperVolValueInterval - lLowerVolValueInterval) / 2)
                    lUseUpperVolValue = True
                    lUseLowerVolValue = False
                ElseIf lOptionsPriceWithUpperInterval < pOptionsPrice And lOptionsPriceWithLowerInterval > pOptionsPrice Then
                    lLowerImpliedVolInterval = lLowerVolValueInterval
                    ' Upper end prices below and lower end above the target, so the lower end
                    ' moves halfway toward the upper one.
                    lLowerVolValueInterval = lLowerVolValueInterval + ((lUpperVolValueInterval - lLowerVolValueInterval) / 2)
                    lUseUpperVolValue = False
                    lUseLowerVolValue = True
                ElseIf lOptionsPriceWithUpperInterval < pOptionsPrice And lOptionsPriceWithLowerInterval < pOptionsPrice Then
                    'Decrease both
                    If lOptionsPriceWithLowerInterval < lOptionsPriceWithUpperInterval Then
                        ' Both below target, with the higher volatility pricing higher, so the
                        ' pair moves up. From 0.5 and 1, the lower end becomes 1 and the upper
                        ' doubles to 2. If instead a midpoint step from 1 to 0.75 priced low, the
                        ' lower end becomes 0.75 and the upper returns to its saved 1, so the next
                        ' midpoint is 0.875.
                        lLowerImpliedVolInterval = lLowerVolValueInterval
                        lLowerVolValueInterval = lUpperVolValueInterval
                        lOptionsPriceWithLowerInterval = lOptionsPriceWithUpperInterval

                        If lUpperImpliedVolInterval = lUpperVolValueInterval Then
                            lUpperVolValueInterval = lUpperVolValueInterval * 2
                            lUpperImpliedVolInterval = lUpperVolValueInterval
                        Else
                            lUpperVolValueInterval = lUpperImpliedVolInterval
                        End If

                        lUseUpperVolValue = True
                        lUseLowerVolValue = False
                    Else
                        ' Both below, but the lower end prices no lower than the upper. The upper
                        ' end takes the lower value, and the lower end halves or returns to its
                        ' saved value.
                        lUpperImpliedVolInterval = lUpperVolValueInterval
                        lUpperVolValueInterval = lLowerVolValueInterval
                        lOptionsPriceWithUpperInterval = lOptionsPriceWithLowerInterval

                        If lLowerImpliedVolInterval = lLowerVolValueInterval Then
                            lLowerImpliedVolInterval = lLowerVolValueInterval
                            lLowerVolValueInterval = lLowerVolValueInterval / 2
                        Else
                            lLowerVolValueInterval = lLowerImpliedVolInterval
                        End If

                        lUseUpperVolValue = False
                        lUseLowerVolValue = True
                    End If
                End If
            End If
            i = i + 1
        End While
        ' Still 0, its initial value, when no end came within pDelta.
        Return lImpliedVol
    End Function

#End Region

#Region "COXRUBINSTEIN OPTIONS PRICE"
    ''' <summary>
    ''' Values the option by backward induction on a recombining tree of pTimeSteps steps over
    ''' pTimeToExpiry. Each step multiplies the underlying by u = e^(vol·√Δt) or d = 1/u, with up
    ''' probability p = (e^((r−q)Δt) − d)/(u − d) and one-step discount e^(−rΔt). Any pCallPutFlag
    ''' other than "Call" prices a put. Example with one step, T = 1, r = q = 0 and volatility ln 2:
    ''' u = 2, d = 0.5, p = 1/3. A call struck at 100 on an underlying of 100 pays 100 or 0, so its
    ''' price is 100/3 ≈ 33.33.
    ''' </summary>
    Public Function CalculateOptionsPrice( _
        ByVal pCallPutFlag As String, _
        ByVal pEuropeanAmericanFlag As Integer, _
        ByVal pUnderlyingAssetPrice As Double, _
        ByVal pStrikePrice As Double, _
        ByVal pTimeToExpiry As Double, _
        ByVal pRiskFreeInterest As Double, _
        ByVal pDividendYield As Double, _
        ByVal pVolatility As Double, _
        ByVal pTimeSteps As Integer) As Double

        Dim lUpFactor As Double
        Dim lDownFactor As Double
        Dim lFlag As Double
        Dim lProbabilityFactor As Double
        ' One value per node of the current level, indexed by the number of up moves, and reused
        ' for every level. VB bounds give indices 0 to pTimeSteps + 1, but the last index is never
        ' read or written.
        Dim lTreeAtExpiry(pTimeSteps + 1) As Double
        Dim lZeroCuponPrice As Double
        Dim lTimeInterval As Double
        Dim i As Integer
        Dim j As Integer

        If pCallPutFlag = "Call" Then lFlag = 1 Else lFlag = -1
        ' pTimeSteps must be positive, since 0 makes this interval non-finite.
        lTimeInterval = pTimeToExpiry / pTimeSteps
        lUpFactor = Math.Exp(pVolatility * Math.Sqrt(lTimeInterval))
        lDownFactor = 1 / lUpFactor
        lProbabilityFactor = (Math.Exp((pRiskFreeInterest - pDividendYield) * lTimeInterval) - lDownFactor) / (lUpFactor - lDownFactor)
        lZeroCuponPrice = Math.Exp(-pRiskFreeInterest * lTimeInterval)

        ' Payoff at expiry for the node with i up and pTimeSteps − i down moves. The sign flag
        ' turns S − K into K − S for puts, and the result is floored at 0.
        For i = 0 To pTimeSteps
            lTreeAtExpiry(i) = Math.Max(0, lFlag * (pUnderlyingAssetPrice * (lUpFactor ^ (i)) * (lDownFactor ^ (pTimeSteps - i)) - pStrikePrice))
        Next

        ' Steps back one level at a time. With ascending i, node i needs old slots i and i + 1,
        ' and slot i is overwritten only after that read, so one array suffices.
        For j = pTimeSteps - 1 To 0 Step -1
            For i = 0 To j
                ' Any flag value other than EURPOEAN is valued as American, taking the larger of
                ' continuation and immediate exercise.
                If pEuropeanAmericanFlag = EURPOEAN Then
                    lTreeAtExpiry(i) = (lProbabilityFactor * lTreeAtExpiry(i + 1) + (1 - lProbabilityFactor) * lTreeAtExpiry(i)) * lZeroCuponPrice
                Else
                    ' Exercise value at node i of level j, where the underlying has made i up and
                    ' j − i down moves.
                    Dim lOptionsPriceNow As Double = lFlag * (pUnderlyingAssetPrice * (lUpFactor ^ (i)) * (lDownFactor ^ (Math.Abs(i - j))) - pStrikePrice)
                    Dim lNextIterationOptionsPrice As Double = (lProbabilityFactor * lTreeAtExpiry(i + 1) + (1 - lProbabilityFactor) * lTreeAtExpiry(i)) * lZeroCuponPrice
                    lTreeAtExpiry(i) = Math.Max(lOptionsPriceNow, lNextIterationOptionsPrice)
                End If
            Next
        Next

        ' Slot 0 after level 0 is the root, which is the price today.
        CalculateOptionsPrice = lTreeAtExpiry(0)
    End Function
#End Region

End Class
