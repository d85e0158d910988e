Imports RecordSplitter

''' <summary>
''' The portfolio screens' link to the broker's server: the forms hand in their GetDataForStocks,
''' and the portfolio classes post their servlets through it.
''' </summary>
Public Module Portfolio
    Public GetDataForStocks As DataForStocks.GetDataForStocks

    ''' <summary>
    ''' Posts the pairs to the servlet and returns the answer; a failed answer (status field not
    ''' "0") is thrown with the server's message. Two slots are added for the login key and the
    ''' thick-client flag that GetDataFromServer fills.
    ''' </summary>
    Friend Function Request(ByVal pstrServlet As String, ByVal pstrNames() As String, ByVal pstrValues() As String) As RecordHelper
        Dim lstrNames(pstrNames.Length + 1) As String
        Dim lstrValues(pstrValues.Length + 1) As String
        pstrNames.CopyTo(lstrNames, 0)
        pstrValues.CopyTo(lstrValues, 0)
        If GetDataForStocks Is Nothing Then GetDataForStocks = DataForStocks.GetDataForStocks.GetInstance
        Dim lobjAnswer As New RecordHelper(GetDataForStocks.GetDataFromServer(pstrServlet, lstrNames, lstrValues, False, Nothing))
        If lobjAnswer.getField(enumFieldPosition.HEADER, enumHeaderFields.STATUS_CODE) <> "0" Then
            Throw New Exception(lobjAnswer.getField(enumFieldPosition.HEADER, enumHeaderFields.STATUS_DESCRIPTION))
        End If
        Return lobjAnswer
    End Function
End Module
