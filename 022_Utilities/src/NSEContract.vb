''' <summary>
''' Contract subtype that scales the strike by 100, takes spread status from ProductType and takes
''' banned status from a private flag.
''' </summary>
Public Class NSEContract

    Inherits ContractBase

    Private Sub New()
    End Sub

#Region "NSE Properties"

    Public Property ProductType() As String

    Public Overrides ReadOnly Property DisplayStrikePrice() As Double
        Get
            If StrikePrice > 0 Then
                Return StrikePrice / 100
            Else
                Return StrikePrice
            End If
        End Get
    End Property

    Public Overrides ReadOnly Property IsSpreadContract() As Boolean
        Get
            ' Either "s" or "S" marks a spread. The Nothing check runs first, so ToUpper is never
            ' called on a null ProductType.
            If ProductType IsNot Nothing AndAlso ProductType.ToUpper() = "S" Then
                Return True
            End If
            Return False
        End Get
    End Property

    Private Property InBannedPeriod() As String

    Public ReadOnly Property IsInBannedPeroid() As Boolean
        Get
            ' Case-sensitive: only "Y" yields True, while "y", an empty string or Nothing yield
            ' False.
            If InBannedPeriod = "Y" Then
                Return True
            End If
            Return False
        End Get
    End Property

#End Region

End Class
