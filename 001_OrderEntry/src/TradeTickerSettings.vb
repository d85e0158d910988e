''' <summary>
''' Ticker settings kept in shared fields, so every controller in the process reads the same values
''' and a change applies to all of them. Colours are ARGB integers stored as decimal strings, with
''' blue for buys and red for sells by default.
''' </summary>
Public Class TradeTickerSettings

    Public Const MaxPanelsAllowed As Integer = 10

    Private Shared mblnShowTradeTicker As Boolean
    Private Shared mstrNoOfPanels As String
    ''' <summary>
    ''' Color.Blue.ToArgb() is -16776961, stored as "-16776961". A replacement value must stay an
    ''' integer string that CInt can parse, or SetTextToTicker throws.
    ''' </summary>
    Private Shared mstrBuyColor As String = Drawing.Color.Blue.ToArgb().ToString
    Private Shared mstrSellColor As String = Drawing.Color.Red.ToArgb().ToString

    Public Shared Property ShowTradeTicker() As Boolean
        Get
            Return mblnShowTradeTicker
        End Get
        Set(ByVal Value As Boolean)
            mblnShowTradeTicker = Value
        End Set
    End Property


    Public Shared Property NoOfPanels() As String
        Get
            Return mstrNoOfPanels
        End Get
        Set(ByVal Value As String)
            mstrNoOfPanels = Value
        End Set
    End Property

    Public Shared Property BuyColor() As String
        Get
            Return mstrBuyColor
        End Get
        Set(ByVal value As String)
            mstrBuyColor = value
        End Set
    End Property

    Public Shared Property SellColor() As String
        Get
            Return mstrSellColor
        End Get
        Set(ByVal value As String)
            mstrSellColor = value
        End Set
    End Property

End Class
