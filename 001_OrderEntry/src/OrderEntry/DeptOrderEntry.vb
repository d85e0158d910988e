' Holds a debt order's fields on top of OrderInfo, and copies the symbol, expiry date and segment
' from the BOND contract whenever one is assigned.
Imports Utilities

Namespace OrderEntry
''' <summary>The settlement of a debt order, as its SettlementType holds it: 1 for T+1, 2 for T+2.</summary>
Public Enum SettlementType
    NoneSelected = -1
    T1 = 1
    T2 = 2
End Enum

Public Class DeptOrderEntry
    Inherits OrderInfo


    Private mobjDeptContract As BOND

    Public Property ClientType As String

    ''' <summary>
    ''' Stored as a plain Integer rather than the SettlementType enum, so values outside -1, 1 and 2
    ''' are not rejected.
    ''' </summary>
    Public Property SettlementType As Integer

    Public Property GoodTillDate As Long

    Public Property Value As Decimal

    Public Property DisclosedValue As Decimal

    Public Property AON As Boolean

    Public Property EstConsideration As Decimal

    Public Property EstYieldToMaturity As Decimal

    Public Property DeptContract() As BOND
        Get
            Return mobjDeptContract
        End Get
        Set(ByVal Value As BOND)
            mobjDeptContract = Value

            ' Assigning Nothing replaces only the contract; Symbol, ExpiryDate and Segment keep
            ' the values copied from the previous contract.
            If (mobjDeptContract IsNot Nothing) Then
                Me.Symbol = mobjDeptContract.Symbol
                Me.ExpiryDate = mobjDeptContract.ExpiryDate
                Me.Segment = mobjDeptContract.Segment
            End If
        End Set
    End Property

    Public Property AdminUSID As Long

    Public Property Symbol As String

    Public Property ExpiryDate As String

    Public Property Segment As String

    Public Property NegotitatingClients As String

End Class
End Namespace
