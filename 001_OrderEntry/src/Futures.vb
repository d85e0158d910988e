''' <summary>
''' Shared helpers price a futures contract by cost of carry; CalculateTheta takes that price with
''' the same spot and days.
''' </summary>
Public Class Futures

#Region "Properties"

#End Region

#Region "Constructor"
#End Region

#Region "Methods"

#Region "CalculateFuturesPrice"

    Public Shared Function CalculateFuturesPrice(ByVal pSpotPrice As Double, ByVal pInterestRate As Double, ByVal pDivYield As Double, ByVal pDaysToExpire As Long) As Double
        ' Rates are percentages over a 365-day year: spot 100, rate 6, yield 1 and 73 days give
        ' 100 * exp(0.05 * 0.2) = 101.01.
        Return Math.Round(pSpotPrice * Math.Exp(((pInterestRate - (pDivYield)) / 100) * (pDaysToExpire / 365)), 2)
    End Function

#End Region

#Region "CalculateDelta"

    Public Shared Function CalculateDelta() As Double
        Return 1
    End Function

#End Region

#Region "CalculateTheta"

    Public Shared Function CalculateTheta(ByVal pFuturesPrice As Double, ByVal pSpotPrice As Double, ByVal pDaysToExpire As Long) As Double
        ' Spreads the premium over spot evenly per day; zero days yields infinity or NaN from
        ' Double division rather than an exception.
        Return Math.Round(((pFuturesPrice - pSpotPrice) / pDaysToExpire), 4)
    End Function

#End Region

#End Region

End Class
