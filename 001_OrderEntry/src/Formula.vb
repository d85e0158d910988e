Public Class Formula
    ''' <summary>
    ''' Series form of 0.5 * (1 + erf(z / Sqrt(2))); at z = 0 every term is 0, so the result is 0.5.
    ''' </summary>
    Function StandardNormalCumulativeDistribution(ByVal pDistribution As Double) As Double

        'If none of the conditions apply, use power series to calculate the CDF
        Dim ReturnNormal, RunningTotal, TotalToConsider, Term As Double
        Dim PowerIterator, TermMultiplier, N, TermDivider, NthPower As Double

        Term = 0.0002
        PowerIterator = 0

        ' Beyond plus or minus 4 the result is clamped to 1 or 0 without summing the series.
        If pDistribution >= 4 Then Return 1 'will only go to this many decimals
        If pDistribution <= -4 Then Return 0

        NthPower = pDistribution / Math.Sqrt(2) 'to the nth power
        N = 2 / Math.Sqrt(Math.PI)

        While Math.Abs(Term) >= GlobalsModule.ITERATION_LIMIT
            'Formula D is used to get this formula
            'Formula to find each term exactly
            TermMultiplier = Math.Pow(-1, PowerIterator) * Math.Pow(NthPower, (2 * PowerIterator + 1))
            TermDivider = (2 * PowerIterator + 1) * Factorial(PowerIterator)

            'N is the Coeffecient
            Term = TermMultiplier / TermDivider
            RunningTotal = RunningTotal + Term 'Sum the Power Series
            TotalToConsider = N * RunningTotal
            PowerIterator = PowerIterator + 1
        End While

        ReturnNormal = 0.5 * (1 + TotalToConsider)
        Return ReturnNormal
    End Function

    ''' <summary>
    ''' n must be a non-negative whole number, or the recursion never reaches 0.
    ''' </summary>
    Function Factorial(ByVal n As Double) As Double
        If n = 0 Then
            Return 1
        Else
            Return n * Factorial(n - 1)
        End If
    End Function
    Public Shared Function StandardNormalProbabilityDensity(ByVal pdblValue As Double) As Double
        Return Math.Exp(-1 * 0.5 * pdblValue * pdblValue) / Math.Sqrt((2 * Math.PI))
    End Function
    ''' <summary>
    ''' Math.Round sends halves to even, so 0.125 at 2 decimals gives 0.12; the Double becomes text
    ''' implicitly.
    ''' </summary>
    Public Shared Function RoundOff(ByVal pdblValue As Double, ByVal pintNumberOfDecimals As Integer) As String
        Dim ldblNumber As Double
        ldblNumber = Math.Round(pdblValue, pintNumberOfDecimals)
        Return ldblNumber
    End Function


End Class
