Imports RecordSplitter

''' <summary>
''' Columns of a portfolio's lines as ArbitrageTransaction.List answers them, by position.
''' </summary>
Public Enum PortfolioItems
    Weightage = 3
    ActualLots = 8
End Enum

''' <summary>
''' The server's figures for trading a portfolio: its lines with their contracts and prices, and
''' the current prices of the cash and future contracts.
''' </summary>
Public Class ArbitrageTransaction
    ''' <summary>
    ''' The portfolio's lines, one row each, with the columns the mapping screen reads by header
    ''' (Weightage, Cash Price, Future Price, Lot Size, Actual Lots...) and the SecurityKey
    ''' "cashKey,futureKey" last.
    ''' </summary>
    Public Shared Function List(ByVal pstrAPID As String) As RecordHelper
        Return Request("ListArbitrageTransaction", New String() {"APID"}, New String() {pstrAPID})
    End Function

    ''' <summary>
    ''' The prices of the comma-separated security keys, one record each: the key, then
    ''' "close,min,max".
    ''' </summary>
    Public Shared Function GetListOfCashAndFuturePrice(ByVal pstrKeys As String) As RecordHelper
        Return Request("GetListOfCashAndFuturePrice", New String() {"SecurityKeys"}, New String() {pstrKeys})
    End Function
End Class
