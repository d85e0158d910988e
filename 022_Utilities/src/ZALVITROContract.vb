''' <summary>
''' Contract with a script ID and a product type that shows StrikePrice divided by 100 when positive
''' and counts as a spread when the product type is S in either case. It also reports a banned
''' period from a private flag.
''' </summary>
Public Class ZALVITROContract : Inherits ContractBase
#Region "Private Fields"

    Private Sub New()

    End Sub

#End Region

#Region "Public Properties"
    Public Property ScriptID() As Long
    Public Property ProductType() As String

    ''' <summary>
    ''' This flag is private and read only by IsInBannedPeroid.
    ''' </summary>
    Private Property InBannedPeriod() As String
#End Region

    Public Overrides ReadOnly Property DisplayStrikePrice As Double
        Get
            If StrikePrice > 0 Then
                ' For example, a StrikePrice of 12550 displays as 125.5, while non-positive values
                ' are returned as stored.
                Return StrikePrice / 100.0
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

    Public ReadOnly Property IsInBannedPeroid As Boolean
        Get
            ' The match on "Y" is exact and case-sensitive, so Nothing, "y" or any other value
            ' gives False.
            If InBannedPeriod = "Y" Then
                Return True
            Else
                Return False
            End If
        End Get

    End Property


End Class
