''' <summary>
''' Data holder for one watched instrument; it computes nothing. Every text property starts as
''' String.Empty rather than Nothing, so readers can compare or join them without null checks.
''' Expiry date and strike price are kept as text, so no parsing or numeric ordering happens here.
''' The four Decimal prices start at Nothing, which for Decimal is 0, so an unset high or low cannot
''' be told apart from a real zero price.
''' </summary>
Public Class ActionWatchData
    ''' <summary>
    ''' Unique Key for Symbol
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Key As String = String.Empty

    ''' <summary>
    ''' Symbol Name
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Symbol As String = String.Empty

    ''' <summary>
    ''' Exchange
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Exchange As String = String.Empty

    ''' <summary>
    ''' Market
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Market As String = String.Empty

    ''' <summary>
    ''' InstrumentName
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property InstrumentName As String = String.Empty

    ''' <summary>
    ''' ExpiryDate
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ExpiryDate As String = String.Empty

    ''' <summary>
    ''' StrikePrice
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property StrikePrice As String = String.Empty

    ''' <summary>
    ''' OptionType
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property OptionType As String = String.Empty

    ''' <summary>
    ''' Gets or sets the actual high of the day.
    ''' </summary>
    ''' <value>The actual high of the day.</value>
    ''' <remarks>Being set as the maximum from current low and current high
    ''' during the day.</remarks>
    Public Property ActualHigh As Decimal = Nothing

    ''' <summary>
    ''' Gets or sets the actual low of the day.
    ''' </summary>
    ''' <value>The actual low of the day.</value>
    ''' <remarks>Being set as the minimum from current low and current high
    ''' during the day.</remarks>
    Public Property ActualLow As Decimal = Nothing

    ''' <summary>
    ''' Gets or sets the current High - The missed fill which occurs during the live trading
    ''' </summary>
    ''' <value>The high from high disclose data.</value>
    ''' <remarks></remarks>
    Public Property CurrentHigh As Decimal = Nothing

    ''' <summary>
    ''' Gets or sets the current low - The missed fill which occurs during the live trading
    ''' </summary>
    ''' <value>The low from low disclose data.</value>
    ''' <remarks></remarks>
    Public Property CurrentLow As Decimal = Nothing
End Class
