''' <summary>
''' Contract subtype showing the strike scaled down by 100 and never reporting itself as a spread
''' contract.
''' </summary>
Public Class ITPContract

    Inherits ContractBase

    Private Sub New()
    End Sub

    Public Overrides ReadOnly Property DisplayStrikePrice() As Double
        Get
            ' Only values above zero are divided, so 99900 becomes 999; zero or negatives stay
            ' unchanged.
            If StrikePrice > 0 Then
                Return StrikePrice / 100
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
