''' <summary>
''' Contract subtype that shows a positive strike divided by 100 and always reports that it is not a
''' spread.
''' </summary>
Public Class NCDEXContract
    Inherits ContractBase

    Private Sub New()
    End Sub

    Public Overrides ReadOnly Property DisplayStrikePrice() As Double
        Get
            ' A stored 410025 displays as 4100.25; a zero or negative strike skips the division.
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
