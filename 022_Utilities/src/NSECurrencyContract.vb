''' <summary>
''' Contract subtype carrying a Long multiplier. It scales the strike down by 10000 for display and
''' never reports a spread.
''' </summary>
Public Class NSECurrencyContract
    Inherits ContractBase

    Private Sub New()
    End Sub

#Region "NSE Properties"

    Public Property Multiplier() As Long

#End Region

    Public Overrides ReadOnly Property DisplayStrikePrice() As Double
        Get
            ' Only positive strikes are scaled, so 735000 shows as 73.5; zero or negatives are
            ' returned as stored.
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
