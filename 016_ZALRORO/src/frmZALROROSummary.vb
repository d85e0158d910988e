Imports RecordSplitter

''' <summary>
''' The ZALRORO summary: the logged-in user's orders and trades, a row per exchange and market,
''' as the server sums them (GetZALROROSummary), asked for each time the window opens. The terminal
''' keeps the one window in modMDI.gobjFrmZALROROSummary.
''' </summary>
Public Class frmZALROROSummary

    Private Sub frmZALROROSummary_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The two slots are the login key and the thick-client flag, which GetDataFromServer fills.
        Dim lstrNames(1) As String
        Dim lstrValues(1) As String
        Try
            Dim lobjRecord As New RecordHelper(DataForStocks.GetDataForStocks.GetInstance.GetDataFromServer(URL_GET_ZALRORO_SUMMARY, lstrNames, lstrValues))
            If Convert.ToInt16(lobjRecord.getField(0, 0)) <> 0 Then
                CommonDialog.MyMessage.Show(lobjRecord.getField(0, 1), "", Me.Text, CommonDialog.CustomDialogIcons.Error)
            Else
                ctlInheritedList.SetMessage(lobjRecord)
            End If
        Catch ex As Exception
            CommonDialog.MyMessage.Show(ex.Message, "", Me.Text, CommonDialog.CustomDialogIcons.Error)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
