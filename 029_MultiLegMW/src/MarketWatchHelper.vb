''' <summary>
''' Settings the market watches share: the interest and dividend rates, in percent, that the
''' option calculations use, and the user's colour file.
''' </summary>
Public Class MarketWatchHelper
    Public Shared mintIntrestRate As Double
    Public Shared mintDividentRate As Double
    Public Shared mstrMWColorFilePath As String
End Class
