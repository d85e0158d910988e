''' <summary>
''' Holds the text of one ticker entry, all as strings. GetCurrentTradeInfo fills the trade fields,
''' and SetMessageOnTicker adds the composed message and its colour.
''' </summary>
Public Class TradeTickerData

    Private mstrSymbol As String
    Private mstrSeries As String
    ''' <summary>
    ''' Quantity text taken straight from the feed field, never parsed.
    ''' </summary>
    Private mstrQuantity As String
    ''' <summary>
    ''' Already formatted with its implied decimals applied, not the raw feed value.
    ''' </summary>
    Private mstrPrice As String
    ''' <summary>
    ''' An ARGB colour as a decimal integer string, or Nothing when the side matched neither buy nor
    ''' sell.
    ''' </summary>
    Private mstrMsgColor As String
    Private mstrTradeTickerMsg As String
    ''' <summary>
    ''' Raw feed text, compared with the buy and sell constants to pick the colour.
    ''' </summary>
    Private mstrBuySell As String
    Private mstrClientCode As String
    ''' <summary>
    ''' The display name returned by GetExchangeString, not the numeric exchange code.
    ''' </summary>
    Private mstrExchange As String

    Public Property Symbol() As String
        Get
            Return mstrSymbol
        End Get
        Set(ByVal value As String)
            mstrSymbol = value
        End Set
    End Property
    Public Property Series() As String
        Get
            Return mstrSeries
        End Get
        Set(ByVal value As String)
            mstrSeries = value
        End Set
    End Property

    Public Property Quantity() As String
        Get
            Return mstrQuantity
        End Get
        Set(ByVal value As String)
            mstrQuantity = value
        End Set
    End Property
    Public Property Price() As String
        Get
            Return mstrPrice
        End Get
        Set(ByVal value As String)
            mstrPrice = value
        End Set
    End Property

    Public Property MsgColor() As String
        Get
            Return mstrMsgColor
        End Get
        Set(ByVal value As String)
            mstrMsgColor = value
        End Set
    End Property
    Public Property TradeTickerMsg() As String
        Get
            Return mstrTradeTickerMsg
        End Get
        Set(ByVal value As String)
            mstrTradeTickerMsg = value
        End Set
    End Property
    Public Property BuySell() As String
        Get
            Return mstrBuySell
        End Get
        Set(ByVal value As String)
            mstrBuySell = value
        End Set
    End Property
    Public Property ClientCode() As String
        Get
            Return mstrClientCode
        End Get
        Set(ByVal value As String)
            mstrClientCode = value
        End Set
    End Property
    Public Property Exchange() As String
        Get
            Return mstrExchange
        End Get
        Set(ByVal value As String)
            mstrExchange = value
        End Set
    End Property
End Class
