''' <summary>
''' Serializable contract record for a bond that carries segment, settlement and listing codes,
''' issue and coupon terms, the interest-payment schedule, trading and expiry dates, tick size,
''' status, shutdown, record and call/put dates, and credit-rating text as plain auto-properties. It
''' overrides only the two ContractBase members, so a bond shows no strike and never counts as a
''' spread.
''' </summary>
<Serializable()> _
Public Class BOND
    Inherits ContractBase

#Region "Private Fields"

    ''' <summary>
    ''' The only constructor is private, so code outside this class cannot create a bond with New.
    ''' </summary>
    Private Sub New()

    End Sub

#End Region

#Region "Public Properties"

    Public Property [Segment] As String
    Public Property SettlementType() As Integer
    Public Property Listing_Category() As Integer
    Public Property Standard() As String

    Public Property Bond_Category() As Char
    Public Property GSec_Type() As Char

    Public Property ISIN() As String
    Public Property FaceValue() As Decimal
    ''' <summary>
    ''' Dates in this class are held as String, so nothing here checks or parses their format.
    ''' </summary>
    Public Property IssueDate() As String

    Public Property Coupon() As Decimal
    Public Property IP_Period() As Char
    Public Property IP_Duration() As String
    Public Property Prev_IP_Date() As String
    Public Property Next_IP_Date() As String
    Public Property Accrued_Interest() As Decimal

    Public Property Last_Trading_Date() As String
    Public Property WDMExpiryDate() As String
    Public Property LongExpiryDate() As String

    Public Property ActualTickSize() As Decimal
    Public Property Status() As Char
    Public Property Shutdown_StartDate() As String
    Public Property Shutdown_EndDate() As String
    Public Property Record_Date() As String
    Public Property First_Call_Date() As String
    Public Property First_Put_Date() As String

    Public Property CRISIL_Rating() As String
    Public Property CARE_Rating() As String
    Public Property ICRA_Rating() As String
    Public Property FITCH_Rating() As String

#End Region

    ''' <summary>
    ''' A bond has no strike, so this always returns the fixed value -1 instead of a price.
    ''' </summary>
    Public Overrides ReadOnly Property DisplayStrikePrice As Double
        Get
            Return -1
        End Get
    End Property

    Public Overrides ReadOnly Property IsSpreadContract As Boolean
        Get
            Return False
        End Get
    End Property

End Class
