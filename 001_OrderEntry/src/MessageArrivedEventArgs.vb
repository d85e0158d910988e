''' <summary>
''' One message of the Excel and chart queue (gobjSync_ExcelAndChartMsgQueue): the fields joined
''' by "|", the first of them the message code, as SendDataToExcel reads them.
''' </summary>
Public Class MessageArrivedEventArgs
    Inherits EventArgs

    Public ReadOnly Property MessageString As String

    Public Sub New(ByVal pstrMessageString As String)
        MessageString = pstrMessageString
    End Sub

    Public ReadOnly Property MessageCode As String
        Get
            Return MessageString.Split("|"c)(0)
        End Get
    End Property
End Class
