' Defines three contract types on top of ContractBase, plus a table of upper-cased column-name
' keys. Each contract type overrides DisplayStrikePrice and IsSpreadContract. The two spread types
' also turn a private string flag into a Boolean banned-period answer. BaseColumnNames holds its
' keys as Shared fields, set once when the class is first used.
Imports Constants
Public Class NSESpreadContract
    Inherits ContractBase

    ''' <summary>
    ''' The constructor is private, so code outside this class cannot create an instance with New.
    ''' </summary>
    Private Sub New()
        MyBase.New()
    End Sub

    Public Property ProductType As String
    ''' <summary>
    ''' A positive stored strike is divided by 100, so 150000 displays as 1500. Zero or a negative
    ''' value is returned unchanged, so -1 stays -1.
    ''' </summary>
    Public Overrides ReadOnly Property DisplayStrikePrice As Double
        Get
            If Me.StrikePrice > 0 Then
                Return Me.StrikePrice / 100
            Else
                Return Me.StrikePrice
            End If
        End Get
    End Property
    Public Overrides ReadOnly Property IsSpreadContract() As Boolean
        Get
            Return True
        End Get
    End Property
    ''' <summary>
    ''' Only IsInBannedPeroid reads this flag, and it is private.
    ''' </summary>
    Private Property InBannedPeriod As String
    ''' <summary>
    ''' Only the exact string "Y" yields True. Nothing, an empty string, "N" or any other text
    ''' yields False.
    ''' </summary>
    Public ReadOnly Property IsInBannedPeroid As Boolean
        Get
            If Me.InBannedPeriod = "Y" Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property
End Class
''' <summary>
''' The members of this class match NSESpreadContract one for one, including the divide-by-100
''' strike display and the "Y" banned-period test.
''' </summary>
Public Class NSESpreadCurrency

    Inherits ContractBase

    Private Sub New()
        MyBase.New()
    End Sub

    Public Property ProductType As String
    Public Overrides ReadOnly Property DisplayStrikePrice As Double
        Get
            If Me.StrikePrice > 0 Then
                Return Me.StrikePrice / 100
            Else
                Return Me.StrikePrice
            End If
        End Get
    End Property
    Public Overrides ReadOnly Property IsSpreadContract() As Boolean
        Get
            Return True
        End Get
    End Property
    Private Property InBannedPeriod As String
    Public ReadOnly Property IsInBannedPeroid As Boolean
        Get
            If Me.InBannedPeriod = "Y" Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property
End Class
Public Class SLBContract
    Inherits ContractBase

    Private Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' The scaling is the same as for the spread types: 2500 displays as 25, and zero or negative
    ''' values pass through unchanged.
    ''' </summary>
    Public Overrides ReadOnly Property DisplayStrikePrice As Double
        Get
            If Me.StrikePrice > 0 Then
                Return Me.StrikePrice / 100
            Else
                Return Me.StrikePrice
            End If
        End Get
    End Property
    Public Overrides ReadOnly Property IsSpreadContract() As Boolean
        Get
            Return False
        End Get
    End Property
    ''' <summary>
    ''' RollOver is stored as free text with no parsing or validation here.
    ''' </summary>
    Public Property RollOver As String
End Class

''' <summary>
''' Each key is upper-cased when assigned, so "SequenceId" becomes "SEQUENCEID". Some field names
''' differ from their text: SCRollOver holds "ROLLOVER", and BCField3 holds "FIELD3".
''' </summary>
Friend Class BaseColumnNames
    Friend Shared ID As String = "ID".ToUpper
    Friend Shared Token As String = "Token".ToUpper
    Friend Shared ISIN As String = "ISIN".ToUpper
    Friend Shared Symbol As String = "Symbol".ToUpper
    Friend Shared Series As String = "Series".ToUpper
    Friend Shared Group As String = "Group".ToUpper
    Friend Shared InstrumentName As String = "InstrumentName".ToUpper
    Friend Shared ExpiryDate As String = "ExpiryDate".ToUpper
    Friend Shared StrikePrice As String = "StrikePrice".ToUpper
    Friend Shared OptionType As String = "OptionType".ToUpper
    Friend Shared DisplayExpiryDate As String = "DisplayExpiryDate".ToUpper
    Friend Shared BoardLotQuantity As String = "BoardLotQuantity".ToUpper
    Friend Shared TickSize As String = "TickSize".ToUpper
    Friend Shared Name As String = "Name".ToUpper
    Friend Shared CompanyName As String = "CompanyName".ToUpper
    Friend Shared ProductType As String = "ProductType".ToUpper
    Friend Shared SequenceID As String = "SequenceId".ToUpper
    Friend Shared SCField3 As String = "SCField3".ToUpper
    Friend Shared SCRollOver As String = "RollOver".ToUpper
    Friend Shared SCFller1 As String = "SCFiller1".ToUpper
    Friend Shared NegativeFlag As String = "NegativeFlag".ToUpper
    Friend Shared BCNID As String = "BCNID".ToUpper
    Friend Shared NCNID As String = "NCNID".ToUpper
    Friend Shared BCField3 As String = "Field3".ToUpper
    Friend Shared SecurityType As String = "SecurityType".ToUpper
    Friend Shared SettlementType As String = "SettlementType".ToUpper
    Friend Shared Transferable As String = "Transferable".ToUpper
    Friend Shared RepoTenure As String = "RepoTenure".ToUpper
    Friend Shared MaturityDate As String = "MaturityDate".ToUpper
    Friend Shared DisplayMaturityDate As String = "DisplayMaturityDate".ToUpper
End Class
