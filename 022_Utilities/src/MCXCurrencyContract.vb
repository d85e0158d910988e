''' <summary>
''' Contract subtype that scales a positive strike down by 10000 for display and never reports a
''' spread.
''' </summary>
Public Class MCXCurrencyContract
    Inherits ContractBase

    Private Sub New()
    End Sub

    Public Overrides ReadOnly Property DisplayStrikePrice() As Double
        Get
            ' Uses 10000 rather than 100: a stored 735000 shows as 73.5; zero or negatives return
            ' unchanged.
            If StrikePrice > 0 Then
                Return StrikePrice / 10000
            Else
                Return StrikePrice
            End If
        End Get
    End Property

    Public Overrides ReadOnly Property IsSpreadContract() As Boolean
        Get
            Return False
        End Get
    End Property
End Class
