''' <summary>
''' Contract with a script ID and a product type. Its displayed strike is StrikePrice divided by 100
''' when the price is positive. It counts as a spread when the product type is S in either case.
''' </summary>
Public Class ZALVITROCommodityContract
    Inherits ContractBase


#Region "Private Fields"

    Private Sub New()

    End Sub

#End Region


#Region "Public Properties"
    Public Property ScriptID() As Long
    Public Property ProductType() As String
#End Region

    Public Overrides ReadOnly Property DisplayStrikePrice As Double
        Get
            If StrikePrice > 0 Then
                ' For example, a StrikePrice of 250000 displays as 2500, while zero or a negative
                ' value passes through unchanged.
                Return StrikePrice / 100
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
