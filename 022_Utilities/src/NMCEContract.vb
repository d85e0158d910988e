''' <summary>
''' Contract subtype dividing a positive strike by 100 for display; its spread flag is always False.
''' </summary>
Public Class NMCEContract

    Inherits ContractBase

    Private Sub New()
    End Sub

    Public Overrides ReadOnly Property DisplayStrikePrice() As Double
        Get
            ' For example 128000 shows as 1280, while zero or negative strikes are returned as
            ' stored.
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
