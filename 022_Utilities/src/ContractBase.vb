''' <summary>
''' A tradable contract of the masters: a security with instrument, expiry, strike and option
''' type. Each exchange's contract class says how its strike displays and whether it is a spread.
''' </summary>
<Serializable()> _
Public MustInherit Class ContractBase
    Inherits SecurityBase

    Public Property InstrumentName As String
    Public Property ExpiryDate As Long
    Public Property StrikePrice As Long
    Public Property OptionType As String
    Public Property NegativeFlag As String
    Public Property TradingLot As Long
    Public Property TradingUnit As Long
    Public Property TradingUnitDisplay As String
    Public Property QuotationUnit As Long
    Public Property QuotationMetric As String
    Public Property PQFactor As Long
    Public Property Numerator As Long
    Public Property Denominator As Long
    Public Property SCField3 As String
    Public Property SCFiller1 As String

    Private mstrDisplayExpiryDate As String
    Public Property DisplayExpiryDate As String
        Get
            Return mstrDisplayExpiryDate
        End Get
        Set(ByVal value As String)
            mstrDisplayExpiryDate = GetFormatedExpiryDate(value)
        End Set
    End Property

    ''' <summary>
    ''' The two legs of a spread: leg 1 (NCNSPNCNID1, Symbol1, SPTICKSIZE1) is the near future,
    ''' leg 2 the next; an outright contract leaves them empty.
    ''' </summary>
    Public Property NCNSPNCNID1 As Long
    Public Property NCNSPNCNID2 As Long
    Public Property Symbol1 As String
    Public Property Symbol2 As String
    Public Property Token2 As Long
    Public Property ExpiryDate2 As Long
    Public Property BoardLotQuantity2 As Long
    Public Property SPTICKSIZE1 As Long

    Private mstrDisplayExpiryDate2 As String
    Public Property DisplayExpiryDate2 As String
        Get
            Return mstrDisplayExpiryDate2
        End Get
        Set(ByVal value As String)
            mstrDisplayExpiryDate2 = GetFormatedExpiryDate(value)
        End Set
    End Property

    Public MustOverride ReadOnly Property DisplayStrikePrice As Double
    Public MustOverride ReadOnly Property IsSpreadContract As Boolean

    ''' <summary>
    ''' An expiry that reads as a date comes back as "dd MMM yyyy" (e.g. "27 Dec 2012"); anything
    ''' else, blank included, comes back as given.
    ''' </summary>
    Public Shared Function GetFormatedExpiryDate(ByVal pstrExpiryDate As String) As String
        Dim ldtExpiry As Date
        If pstrExpiryDate IsNot Nothing AndAlso Date.TryParse(pstrExpiryDate.Trim, Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, ldtExpiry) Then
            Return ldtExpiry.ToString("dd MMM yyyy", Globalization.CultureInfo.InvariantCulture)
        End If
        Return pstrExpiryDate
    End Function
End Class
