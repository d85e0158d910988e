' Holds the details of a derivatives or commodity order on top of the inherited OrderInfo, and
' cleans most text inputs as they are assigned: Nothing becomes an empty string and surrounding
' spaces are trimmed. Setting InstrumentName also sets Segment from the instrument type. Whichever
' of InstrumentName and Segment is assigned last decides the stored segment. Segment accepts
' either a segment string or a numeric value, which is translated through the shared
' gobjUtilityEMS object. GetFakeMessage builds a short status line from the inherited Exchange and
' Mode.
Imports System.Text
Imports Utilities

Namespace OrderEntry
Public Class DerivativesOrderInfo
    Inherits OrderInfo

#Region " Member Variables "

    ''' <summary>
    ''' Kept exactly as assigned through ContractInfo, with no Nothing check, so it stays Nothing
    ''' until a contract is set.
    ''' </summary>
    Private mobjContract As ContractBase
    ''' <summary>
    ''' String fields start as empty strings, so their getters return "" rather than Nothing before
    ''' any assignment.
    ''' </summary>
    Private mstrSymbol As String = ""
    Private mstrName As String = ""
    Private mblnDelivery As Boolean
    Private mstrInstrumentName As String = ""
    Private mstrExpiryDate As String = ""
    Private mstrStrikePrice As String = ""
    Private mstrOptionType As String = ""
    Private mstrGoodTillDate As String = ""
    Private mstrGoodTillCancel As String = ""
    Private mstrSegment As String = ""
    Private mblnProClientIndicator As Boolean
    Private mstrParticipantCode As String = ""
    Private mstrClientType As String = ""
    Private mstrSettlor As String = ""
    Private mstrUserRemarks As String = ""
    Private mstrRollOver As String = ""


#End Region

#Region " Public Properties "

    Public Property ContractInfo() As ContractBase
        Get
            Return mobjContract
        End Get
        Set(ByVal value As ContractBase)
            mobjContract = value
        End Set
    End Property

    Public Property Symbol() As String
        Get
            Return mstrSymbol
        End Get
        Set(ByVal Value As String)
            ' Replacing Nothing before the Trim call prevents a null reference error, so this
            ' getter never returns Nothing.
            If Value Is Nothing Then Value = ""
            mstrSymbol = Value.Trim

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

    Public Property Name() As String
        Get
            Return mstrName
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            mstrName = Value.Trim
        End Set
    End Property

    Public Property InstrumentName() As String
        Get
            Return mstrInstrumentName
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            mstrInstrumentName = Value.Trim
            ' The comparisons below test the incoming value, while the trimmed copy is what is
            ' stored. An instrument type not listed here leaves the previous Segment unchanged.
            If Value = Constants.General.INSTRUMENT_TYPE_FUTURE_INDEX Or _
            Value = Constants.General.INSTRUMENT_TYPE_FUTURE_STOCK Or _
            Value = Constants.General.INSTRUMENT_TYPE_FUTURE_INT Then
                ' All three futures types (index, stock and the INT variant) share the futures
                ' segment.
                mstrSegment = Constants.General.SGT_FUTURES
            ElseIf Value = Constants.General.INSTRUMENT_TYPE_OPTION_INDEX Or _
            Value = Constants.General.INSTRUMENT_TYPE_OPTION_STOCK Then
                mstrSegment = Constants.General.SGT_OPTIONS
            ElseIf Value = Constants.General.INSTRUMENT_TYPE_COMMODITY_CASH Then
                mstrSegment = Constants.General.SGT_COMM_CASH
            ElseIf Value = Constants.General.INSTRUMENT_TYPE_COMMODITY_FUTURE Then
                mstrSegment = Constants.General.SGT_COMM_FUTURES
            ElseIf Value = Constants.General.INSTRUMENT_TYPE_COMMODITY_OPTION Then
                mstrSegment = Constants.General.SGT_COMM_OPTIONS
            ElseIf Value = Constants.General.INSTRUMENT_TYPE_COMM_FUT_BLN Then
                ' The bullion, metal and energy commodity futures types all collapse into the
                ' general commodity futures segment. The matching option types below go to the
                ' commodity options segment, so INSTRUMENT_TYPE_COMM_OPT_MET yields
                ' SGT_COMM_OPTIONS.
                mstrSegment = Constants.General.SGT_COMM_FUTURES
            ElseIf Value = Constants.General.INSTRUMENT_TYPE_COMM_FUT_MET Then
                mstrSegment = Constants.General.SGT_COMM_FUTURES
            ElseIf Value = Constants.General.INSTRUMENT_TYPE_COMM_FUT_ENR Then
                mstrSegment = Constants.General.SGT_COMM_FUTURES
            ElseIf Value = Constants.General.INSTRUMENT_TYPE_COMM_OPT_BLN Then
                mstrSegment = Constants.General.SGT_COMM_OPTIONS
            ElseIf Value = Constants.General.INSTRUMENT_TYPE_COMM_OPT_MET Then
                mstrSegment = Constants.General.SGT_COMM_OPTIONS
            ElseIf Value = Constants.General.INSTRUMENT_TYPE_COMM_OPT_ENR Then
                mstrSegment = Constants.General.SGT_COMM_OPTIONS
            End If
        End Set
    End Property

    Public Property ExpiryDate() As String
        Get
            Return mstrExpiryDate
        End Get

        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            mstrExpiryDate = Value.Trim

        End Set
    End Property

    Public Property StrikePrice() As String
        Get
            Return mstrStrikePrice
        End Get

        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            ' A non-empty strike below zero is replaced by "-1", so "-25.5" is stored as "-1" and
            ' "100" stays "100". CDbl raises an InvalidCastException for non-empty text that is
            ' not a number, so the stored strike does not change in that case.
            If Value.Trim.Length > 0 AndAlso CDbl(Value) < 0 Then Value = "-1"

            mstrStrikePrice = Value.Trim

        End Set
    End Property

    Public Property OptionType() As String
        Get
            Return mstrOptionType
        End Get

        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            mstrOptionType = Value.Trim

        End Set
    End Property

    Public Property GoodTillDate() As String
        Get
            Return mstrGoodTillDate
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            mstrGoodTillDate = Value.Trim

        End Set
    End Property

    Public Property GoodTillCancel() As String
        Get
            Return mstrGoodTillCancel
        End Get
        Set(ByVal Value As String)


            If Value Is Nothing Then Value = ""
            mstrGoodTillCancel = Value.Trim
           
        End Set
    End Property

   
    Public Property Segment() As String
        Get
            Return mstrSegment
        End Get
        Set(ByVal Value As String)
            ' Numeric text such as "2" is replaced by whatever GetSegmentId returns for it. Other
            ' text is stored as given, without trimming, and Nothing becomes "".
            If Value IsNot Nothing AndAlso IsNumeric(Value) Then
                mstrSegment = modMDI.gobjUtilityEMS.GetSegmentId(Value)
            Else
                If Value Is Nothing Then Value = ""
                mstrSegment = Value

            End If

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

    Public Property ParticipantCode() As String
        Get
            Return mstrParticipantCode
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            mstrParticipantCode = Value.Trim

        End Set
    End Property

    Public Property ClientType() As String
        Get
            Return mstrClientType
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            mstrClientType = Value.Trim

        End Set
    End Property

    Public Property Settlor() As String
        Get
            Return mstrSettlor
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            mstrSettlor = Value.Trim

        End Set
    End Property

    Public Property UserRemarks() As String
        Get
            Return mstrUserRemarks
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            mstrUserRemarks = Value.Trim

        End Set
    End Property
    Public Property RollOver() As String
        Get
            Return mstrRollOver
        End Get
        Set(ByVal Value As String)
            ' Unlike the other string setters, this one stores the value unchanged, so RollOver
            ' can hold Nothing or untrimmed text.
            mstrRollOver = Value
        End Set
    End Property
#End Region

    Public Function GetFakeMessage() As String
        ' The status text is Exchange, then " : ", then a mode-specific phrase. For example,
        ' Exchange "X" with Mode Add gives "X :  Order Submitted ", with two spaces after the
        ' colon.
        Dim mobjStringBuilder As New System.Text.StringBuilder

        mobjStringBuilder.Append(Exchange)
        mobjStringBuilder.Append(" : ")

        ' Add and Arbitrage orders produce the same wording. Any mode other than Add, Arbitrage or
        ' Edit appends nothing, so only "X : " is returned.
        If Mode = BuySellFuturesControl.MODES.Add OrElse Mode = BuySellFuturesControl.MODES.Arbitrage Then
            mobjStringBuilder.Append(" Order Submitted ")
        ElseIf Mode = BuySellFuturesControl.MODES.Edit Then
            mobjStringBuilder.Append(" Order Submitted For Modification ")

        End If

        Return mobjStringBuilder.ToString
    End Function

End Class

End Namespace
