' Fetches the spot price list from the server for the NSE currency market, when the form loads and
' on each Refresh click. The reply is pipe-delimited: "1" in the first field marks a message
' reply, and any other reply fills the list.
Imports System
Imports Constants
Imports Utilities
Imports CommonDialog
Imports GUI
Imports Infrastructure

Namespace Portfolio
Partial Public Class frmListSpotPrice
    Inherits cmpForm

    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

    Private Sub frmListSpotPrice_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ListSpotPrice()
    End Sub

    Private Sub ListSpotPrice()
        Try
            ' The arrays have five slots each (0 to 4), but only the first two are filled.
            Dim strHeader(4) As String

            Dim strValue(4) As String
            Dim strResult As String

            strHeader(0) = SearchConstants.PARAMEXCHANGE
            strValue(0) = General.EX_NSE_VALUE
            strHeader(1) = SearchConstants.PARAMMARKET
            strValue(1) = General.MKT_CURRENCY_VALUE

            strResult = GetDataFromServer("ListSpotPrice", strHeader, strValue, False, Nothing, False, "")

            Dim arrResult() As String
            arrResult = strResult.Split("|"c)
            ' For example, "1|No data" clears the list and shows "No data", while a reply not
            ' starting with "1" is handed whole to SetMessage.
            If (arrResult(0) = "1") Then
                Me.ctlInheritedList.Clear()
                Me.Cursor = System.Windows.Forms.Cursors.Default
                ' A reply of just "1" with no second field throws here and is reported by the handler below.
                MyMessage.Show(arrResult(1).ToString, gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Else
                Me.ctlInheritedList.SetMessage(strResult)
            End If
        Catch objExp As Exception
            ' Failures are logged and shown, and the list keeps its earlier rows.
            Logger.WriteLog("Error in ListSpotPrice : " + objExp.Message)
            Me.Cursor = System.Windows.Forms.Cursors.Default
            MyMessage.Show(objExp.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
        End Try

    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        ListSpotPrice()
    End Sub

End Class
End Namespace
