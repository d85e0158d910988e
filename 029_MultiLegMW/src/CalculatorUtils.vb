' Prices European options on the OptionCalculator's spot, strike, rate, dividend yield, time to
' expiry and volatility, with Black-Scholes. The call and put members share the private helpers:
' D1 for the d1 term, Price for both fair prices, TimeDecay for theta's first term, and NormalPDF
' and NormalCDF for the normal curve. ImpliedVolatility bisects over Price. Every member is Shared
' and keeps no state, so they can be called in any order.
Imports System.Math

''' <summary>
''' Black-Scholes values of a European option with a continuous dividend yield, read from an
''' OptionCalculator: fair prices, the Greeks and the implied volatility of ActualValue.
''' Vega and rho are per 1% of volatility or rate, theta per day; volatilities are in percent.
''' </summary>
Public Class CalculatorUtils

    ''' <summary>Whole days from today to the expiry date.</summary>
    Public Shared Function CalculateDay(ByVal pdtExpiry As Date) As Integer
        ' Both dates lose their time of day before subtracting, so the count is whole days: an
        ' expiry today gives 0 and a past expiry gives a negative count.
        Return (pdtExpiry.Date - Date.Today).Days
    End Function

    Public Shared Function CallPrice(ByVal pobjCalc As OptionCalculator) As Double
        Return Price(pobjCalc, pobjCalc.Volatility, True)
    End Function

    Public Shared Function PutPrice(ByVal pobjCalc As OptionCalculator) As Double
        Return Price(pobjCalc, pobjCalc.Volatility, False)
    End Function

    Public Shared Function CallDelta(ByVal pobjCalc As OptionCalculator) As Double
        ' The dividend discount keeps the call delta between 0 and Exp(-q*T); with d1 = 0 and q =
        ' 0 it is 0.5.
        Return Exp(-pobjCalc.DividentYield * pobjCalc.TimeToExpiry) * NormalCDF(D1(pobjCalc, pobjCalc.Volatility))
    End Function

    Public Shared Function PutDelta(ByVal pobjCalc As OptionCalculator) As Double
        ' This is the call delta minus Exp(-q*T), so it lies between -Exp(-q*T) and 0.
        Return Exp(-pobjCalc.DividentYield * pobjCalc.TimeToExpiry) * (NormalCDF(D1(pobjCalc, pobjCalc.Volatility)) - 1)
    End Function

    Public Shared Function CallGamma(ByVal pobjCalc As OptionCalculator) As Double
        With pobjCalc
            ' The divisor holds spot, volatility and the root of time, so a zero in any of them
            ' gives Double infinity or NaN, not an exception.
            Return Exp(-.DividentYield * .TimeToExpiry) * NormalPDF(D1(pobjCalc, .Volatility)) / (.SpotPrice * .Volatility * Sqrt(.TimeToExpiry))
        End With
    End Function

    Public Shared Function PutGamma(ByVal pobjCalc As OptionCalculator) As Double
        ' Put-call parity is linear in spot, so the second derivative of both prices with respect
        ' to spot is the same.
        Return CallGamma(pobjCalc)
    End Function

    Public Shared Function CallVega(ByVal pobjCalc As OptionCalculator) As Double
        With pobjCalc
            ' Dividing by 100 scales vega to one volatility point.
            Return .SpotPrice * Exp(-.DividentYield * .TimeToExpiry) * NormalPDF(D1(pobjCalc, .Volatility)) * Sqrt(.TimeToExpiry) / 100
        End With
    End Function

    Public Shared Function PutVega(ByVal pobjCalc As OptionCalculator) As Double
        Return CallVega(pobjCalc)
    End Function

    Public Shared Function CallTheta(ByVal pobjCalc As OptionCalculator) As Double
        With pobjCalc
            Dim d1Value As Double = D1(pobjCalc, .Volatility)
            Dim d2Value As Double = d1Value - .Volatility * Sqrt(.TimeToExpiry)
            ' The annual decay, carry and dividend terms are summed and then divided by 365,
            ' giving a change per calendar day.
            Return (TimeDecay(pobjCalc, d1Value) - .IntrestRate * .StrikePrice * Exp(-.IntrestRate * .TimeToExpiry) * NormalCDF(d2Value) _
                    + .DividentYield * .SpotPrice * Exp(-.DividentYield * .TimeToExpiry) * NormalCDF(d1Value)) / 365
        End With
    End Function

    Public Shared Function PutTheta(ByVal pobjCalc As OptionCalculator) As Double
        With pobjCalc
            Dim d1Value As Double = D1(pobjCalc, .Volatility)
            Dim d2Value As Double = d1Value - .Volatility * Sqrt(.TimeToExpiry)
            ' The put mirrors the call with N(-d2) and N(-d1) and the opposite signs on the rate
            ' and dividend terms.
            Return (TimeDecay(pobjCalc, d1Value) + .IntrestRate * .StrikePrice * Exp(-.IntrestRate * .TimeToExpiry) * NormalCDF(-d2Value) _
                    - .DividentYield * .SpotPrice * Exp(-.DividentYield * .TimeToExpiry) * NormalCDF(-d1Value)) / 365
        End With
    End Function

    Public Shared Function CallRho(ByVal pobjCalc As OptionCalculator) As Double
        With pobjCalc
            Dim d2Value As Double = D1(pobjCalc, .Volatility) - .Volatility * Sqrt(.TimeToExpiry)
            Return .StrikePrice * .TimeToExpiry * Exp(-.IntrestRate * .TimeToExpiry) * NormalCDF(d2Value) / 100
        End With
    End Function

    Public Shared Function PutRho(ByVal pobjCalc As OptionCalculator) As Double
        With pobjCalc
            Dim d2Value As Double = D1(pobjCalc, .Volatility) - .Volatility * Sqrt(.TimeToExpiry)
            Return -.StrikePrice * .TimeToExpiry * Exp(-.IntrestRate * .TimeToExpiry) * NormalCDF(-d2Value) / 100
        End With
    End Function

    ''' <summary>Volatility, in percent, at which the call's fair price equals ActualValue.</summary>
    Public Shared Function CallVolatility(ByVal pobjCalc As OptionCalculator) As Double
        Return ImpliedVolatility(pobjCalc, True)
    End Function

    Public Shared Function PutVolatility(ByVal pobjCalc As OptionCalculator) As Double
        Return ImpliedVolatility(pobjCalc, False)
    End Function

    ''' <summary>
    ''' Bisection between 0.01% and 500%: the price rises with the volatility.
    ''' </summary>
    Private Shared Function ImpliedVolatility(ByVal pobjCalc As OptionCalculator, ByVal pblnCall As Boolean) As Double
        Dim dblLow As Double = 0.0001
        Dim dblHigh As Double = 5
        Dim dblMid As Double = (dblLow + dblHigh) / 2
        ' There are 100 halvings with no early exit. If ActualValue is above the price at 5, the
        ' result rises to 500. If it is below the price at 0.0001, the result falls to 0.01.
        For intStep As Integer = 1 To 100
            dblMid = (dblLow + dblHigh) / 2
            ' A price below ActualValue means the volatility is too low, so the lower bound moves
            ' up. This depends on the price rising with volatility.
            If Price(pobjCalc, dblMid, pblnCall) < pobjCalc.ActualValue Then
                dblLow = dblMid
            Else
                dblHigh = dblMid
            End If
        Next
        ' The bisection works in fractions, so the result is converted to percent here.
        Return Round(dblMid * 100, 2)
    End Function

    Private Shared Function Price(ByVal pobjCalc As OptionCalculator, ByVal pdblVolatility As Double, ByVal pblnCall As Boolean) As Double
        With pobjCalc
            Dim d1Value As Double = D1(pobjCalc, pdblVolatility)
            Dim d2Value As Double = d1Value - pdblVolatility * Sqrt(.TimeToExpiry)
            ' The spot is discounted by the dividend yield and the strike by the rate. The call
            ' and put formulas below use these two terms.
            Dim dblSpot As Double = .SpotPrice * Exp(-.DividentYield * .TimeToExpiry)
            Dim dblStrike As Double = .StrikePrice * Exp(-.IntrestRate * .TimeToExpiry)
            If pblnCall Then
                Return dblSpot * NormalCDF(d1Value) - dblStrike * NormalCDF(d2Value)
            End If
            Return dblStrike * NormalCDF(-d2Value) - dblSpot * NormalCDF(-d1Value)
        End With
    End Function

    Private Shared Function D1(ByVal pobjCalc As OptionCalculator, ByVal pdblVolatility As Double) As Double
        With pobjCalc
            ' Log needs a positive spot-to-strike ratio. A zero volatility or time to expiry makes
            ' the divisor zero.
            Return (Log(.SpotPrice / .StrikePrice) + (.IntrestRate - .DividentYield + pdblVolatility * pdblVolatility / 2) * .TimeToExpiry) _
                   / (pdblVolatility * Sqrt(.TimeToExpiry))
        End With
    End Function

    Private Shared Function TimeDecay(ByVal pobjCalc As OptionCalculator, ByVal pdblD1 As Double) As Double
        With pobjCalc
            ' This term is shared by both thetas and uses the calculator's own volatility, not a
            ' trial one.
            Return -.SpotPrice * Exp(-.DividentYield * .TimeToExpiry) * NormalPDF(pdblD1) * .Volatility / (2 * Sqrt(.TimeToExpiry))
        End With
    End Function

    Private Shared Function NormalPDF(ByVal x As Double) As Double
        Return Exp(-x * x / 2) / Sqrt(2 * PI)
    End Function

    ''' <summary>Standard normal distribution (Abramowitz and Stegun 26.2.17, error below 1E-7).</summary>
    Private Shared Function NormalCDF(ByVal x As Double) As Double
        ' The tail area is computed for |x| and mirrored for negative x. At x = 0, t = 1, the
        ' polynomial is about 1.2533 and NormalPDF is about 0.3989, so the tail is 0.5 and the
        ' result is 0.5.
        Dim t As Double = 1 / (1 + 0.2316419 * Abs(x))
        Dim dblPoly As Double = t * (0.31938153 + t * (-0.356563782 + t * (1.781477937 + t * (-1.821255978 + t * 1.330274429))))
        Dim dblTail As Double = NormalPDF(x) * dblPoly
        Return If(x >= 0, 1 - dblTail, dblTail)
    End Function
End Class
