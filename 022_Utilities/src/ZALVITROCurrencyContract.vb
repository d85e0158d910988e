''' <summary>
''' Currency contract with a script ID, a product type and a multiplier. It shows StrikePrice with
''' four implied decimals when the price is positive and counts as a spread when the product type is
''' S in either case.
''' </summary>
Public Class ZALVITROCurrencyContract
    Inherits ContractBase

#Region "Private Fields"

    Private Sub New()

    End Sub

#End Region

#Region "Public Properties"
    Public Property ScriptID() As Long
    Public Property ProductType() As String
    ''' <summary>
    ''' Nothing in this class reads the multiplier.
    ''' </summary>
    Public Property Multiplier As Long
#End Region

    Public Overrides ReadOnly Property DisplayStrikePrice As Double
        Get
            If StrikePrice > 0 Then
                ' For example, a StrikePrice of 825000 displays as 82.5, while zero or a negative
                ' value is returned unchanged.
                Return StrikePrice / 10000.0
            Else
                Return StrikePrice
            End If
        End Get
    End Property

    Public Overrides ReadOnly Property IsSpreadContract As Boolean
        Get
            If Not ProductType Is Nothing AndAlso Me.ProductType.ToUpper = "S" Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

End Class
