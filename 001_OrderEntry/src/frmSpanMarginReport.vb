' Requests a span margin report from the server for the market picked in cmbMarket and fills
' ctlInheritedList with it, both when the form loads and on every Refresh click.
Imports Constants.UserConstants

Public Class frmSpanMarginReport
    Private mstrNameParameters(2) As String
    Private mstrValueParameters(2) As String

    Public Enum UserStock
        BackOfficeId
        LoginId
        SIZE
    End Enum

    Private Sub frmSpanMarginReport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cmbMarket.SelectedIndex = 0
        GetData()
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        GetData()
    End Sub


    Private Sub GetData()
        Dim lstrResponse As String

        mstrNameParameters(0) = "market"

        ' Market values are one-based: the first combo entry (index 0) is sent as 1.
        mstrValueParameters(0) = cmbMarket.SelectedIndex + 1

        lstrResponse = modMDI.GetDataFromServer(SERVLET_SPANMARGIN, mstrNameParameters, mstrValueParameters, False, Nothing, False, "")

        Dim lstrFields() As String

        lstrFields = lstrResponse.Split("|"c)

        ' A first field of "1" marks an error whose text is in the second field; otherwise the
        ' whole unsplit response goes to RecordHelper.
        If lstrFields(0) = "1" Then
            CommonDialog.MyMessage.Show(lstrFields(1), modMDI.gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Exclamation)
            Cursor = Cursors.Default
        Else

            Dim lobjRecordHelper As New RecordSplitter.RecordHelper(lstrResponse)
            ctlInheritedList.SetMessage(lobjRecordHelper)
        End If

    End Sub


End Class
