''' <summary>
''' Holds a serializable repo contract's extra fields on top of ContractBase. The strike price is
''' fixed at -1 and spread status at False. DisplayMaturityDate keeps only the formatted form of
''' what is assigned to it.
''' </summary>
<Serializable()>
Public Class BSEREPOContract

    Inherits ContractBase

    ''' <summary>
    ''' Private, so outside code cannot create instances with New.
    ''' </summary>
    Private Sub New()
    End Sub

#Region "Unused Properties ZALVITRO REPO"

    Public Overrides ReadOnly Property DisplayStrikePrice() As Double
        Get
            Return -1
        End Get
    End Property
    Public Overrides ReadOnly Property IsSpreadContract() As Boolean
        Get
            Return False
        End Get
    End Property

#End Region

#Region "ZALVITRO REPO Properties"

    Public Property BasketId() As String

    Public Property SecurityType() As String

    Public Property SettlementType() As String

    Public Property Transferable() As String

    Public Property RepoTenure() As String

    Public Property IssuerType() As String

    Public Property MultiplierLotSize() As Integer

    Public Property MaxOrderSize() As Integer

    Public Property DecimalLocator() As Integer

    Private mstrDisplayMaturityDate As String
    Public Property DisplayMaturityDate() As String
        Get
            Return mstrDisplayMaturityDate
        End Get
        Set(ByVal value As String)
            ' Stores the result of ContractBase.GetFormatedExpiryDate instead of the raw value, so
            ' the getter never hands back the unformatted input.
            mstrDisplayMaturityDate = ContractBase.GetFormatedExpiryDate(value)
        End Set
    End Property
#End Region

End Class
