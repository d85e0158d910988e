' Carries the cash-segment fields of an order on top of the shared OrderInfo data, turning every
' text field into a trimmed, non-null string as it is set. The segment value is derived from the
' attached security when one is present, so SecurityInfo must be assigned before SegmentValue for
' that derivation to apply; assigning the security later does not recompute the segment.
' GetFakeMessage turns the inherited Mode into a short status text for the order.
Imports System.Text
Imports Constants
Imports SharedFunctions
Imports Utilities
Namespace OrderEntry
    Public Class CashOrderInfo
        Inherits OrderInfo


        ''' <summary>
        ''' Security the order is placed on; the SegmentValue setter reads its MarketId to choose
        ''' the segment.
        ''' </summary>
        Private mobjSecurities As SecurityBase
        Private mstrSymbol As String = ""
        Private mstrSeries As String = ""
        Private mstrDisclosedVolumeRemaining As String = ""
        Private mblnDelivery As Boolean
        Private mstrAlphaChar As String = ""
        Private mblnBlockDeal As Boolean
        Private mstrActualApproverId As String = ""
        Private mblnBatchOrder As Boolean
        Private mblnProClientIndicator As Boolean
        Private mstrInstitutionalClient As String = ""
        Private mstrParticipantCode As String = ""
        ''' <summary>
        ''' Defaults to "1", the same value the SegmentValue setter picks for an attached security
        ''' whose market differs from the constant it checks.
        ''' </summary>
        Private mstrSegmentValue As String = "1"
        Private mstrAdminUsId As String = ""

        Public Property SecurityInfo() As SecurityBase
            Get
                Return mobjSecurities
            End Get
            Set(ByVal Value As SecurityBase)
                mobjSecurities = Value
            End Set
        End Property


#Region "Properties"

        Public Property Symbol() As String
            Get
                Return mstrSymbol
            End Get
            Set(ByVal Value As String)
                ' Nothing becomes an empty string so Trim cannot fail and the getter never returns
                ' Nothing; each string property in this class except Reason follows the same
                ' pattern.
                If Value Is Nothing Then Value = ""
                mstrSymbol = Value.Trim
            End Set
        End Property

        Public Property Series() As String
            Get
                Return mstrSeries
            End Get
            Set(ByVal Value As String)
                If Value Is Nothing Then Value = ""
                mstrSeries = Value.Trim
            End Set
        End Property

        Public Property DisclosedVolumeRemaining() As String
            Get
                Return mstrDisclosedVolumeRemaining
            End Get
            Set(ByVal Value As String)
                If Value Is Nothing Then Value = ""
                mstrDisclosedVolumeRemaining = Value.Trim
            End Set
        End Property

        Public Property Delivery() As Boolean
            Get
                Return mblnDelivery
            End Get
            Set(ByVal Value As Boolean)
                mblnDelivery = Value
            End Set
        End Property

        Public Property BlockDeal() As Boolean
            Get
                Return mblnBlockDeal
            End Get
            Set(ByVal Value As Boolean)
                mblnBlockDeal = Value
            End Set
        End Property

        Public Property AlphaChar() As String
            Get
                Return mstrAlphaChar
            End Get
            Set(ByVal Value As String)
                If Value Is Nothing Then Value = ""
                mstrAlphaChar = Value.Trim
            End Set
        End Property

        Public Property ActualApproverId() As String
            Get
                Return mstrActualApproverId
            End Get
            Set(ByVal Value As String)
                If Value Is Nothing Then Value = ""
                mstrActualApproverId = Value.Trim
            End Set
        End Property

        Public Property BatchOrder() As Boolean
            Get
                Return mblnBatchOrder
            End Get
            Set(ByVal Value As Boolean)
                mblnBatchOrder = Value
            End Set
        End Property

        Public Property ProClientIndicator() As Boolean
            Get
                Return mblnProClientIndicator
            End Get
            Set(ByVal Value As Boolean)
                mblnProClientIndicator = Value
            End Set
        End Property

        Public Property InstitutionalClient() As String
            Get
                Return mstrInstitutionalClient
            End Get
            Set(ByVal Value As String)
                If Value Is Nothing Then Value = ""
                mstrInstitutionalClient = Value.Trim
            End Set
        End Property

        Public Property ParticipantCode() As String
            Get
                Return mstrParticipantCode
            End Get
            Set(ByVal Value As String)
                If Value Is Nothing Then Value = ""
                mstrParticipantCode = Value.Trim
            End Set
        End Property

        Public Property SegmentValue() As String
            Get
                Return mstrSegmentValue
            End Get
            Set(ByVal value As String)
                ' With a security attached the caller's value is discarded: a MarketId equal to
                ' MKT_EGR_VALUE, converted to Double, gives "7", and any other MarketId gives "1".
                ' For example, assigning "3" with a non-matching security stores "1". Without a
                ' security the given value is stored unchanged, even Nothing.
                If (SecurityInfo IsNot Nothing) Then
                    If (SecurityInfo.MarketId = CDbl(Constants.General.MKT_EGR_VALUE)) Then
                        value = "7"
                    Else
                        value = "1"
                    End If
                Else
                    'Do Nothing
                End If

                mstrSegmentValue = value
            End Set
        End Property

        ''' <summary>
        ''' Auto-property with no trimming or Nothing handling, unlike the other string properties
        ''' here.
        ''' </summary>
        Public Property Reason As String

#End Region

        Public Function GetFakeMessage() As String

            Dim lstrBroadCastMessage As New StringBuilder()

            ' Add and Arbitrage share one text, Edit gets the modification text, and any other
            ' mode yields an empty string; both texts start with a space, and the Edit text also
            ' ends with one.
            If (Mode = BuySellCashControl.MODES.Add OrElse Mode = BuySellCashControl.MODES.Arbitrage) Then
                lstrBroadCastMessage.Append(" Order Submitted")
            ElseIf Mode = BuySellCashControl.MODES.Edit Then
                lstrBroadCastMessage.Append(" Order Submitted For Modification ")
            End If

            Return lstrBroadCastMessage.ToString()

        End Function

    End Class
End Namespace
