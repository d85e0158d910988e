''' <summary>
''' Holds option pricing inputs and a result value. The setters convert what they are given:
''' percentages become fractions and days become years. The getters return the converted value, so
''' reading a property and assigning it back scales it a second time.
''' </summary>
Public Class OptionCalculator

    Public SpotPrice As Double
    Private _IntrestRate As Double
    Public Property IntrestRate() As Double
        Get
            Return _IntrestRate
        End Get
        Set(ByVal Value As Double)
            ' For example, a rate of 8 is stored and returned as 0.08.
            _IntrestRate = Value / 100
        End Set
    End Property
    Public StrikePrice As Double
    Private _Volatility As Double
    Public Property Volatility() As Double
        Get
            Return _Volatility
        End Get
        Set(ByVal Value As Double)
            _Volatility = Value / 100
        End Set
    End Property
    Private _TimeToExpiry As Double
    Public Property TimeToExpiry() As Double
        Get
            Return _TimeToExpiry
        End Get
        Set(ByVal Value As Double)
            ' Days are divided by 365, so 73 days becomes 0.2 years.
            _TimeToExpiry = Value / 365
        End Set
    End Property
    Private _DividentYield As Double
    Public Property DividentYield() As Double
        Get
            Return _DividentYield
        End Get
        Set(ByVal Value As Double)
            _DividentYield = Value / 100
        End Set
    End Property

    Public ActualValue As Double

End Class
