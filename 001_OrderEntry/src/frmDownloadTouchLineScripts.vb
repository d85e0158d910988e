' Downloads the touch line scripts for one chosen market watch from the server and saves them as a
' text file in a Downloads folder beside the application. The load handler fills the combo box
' with the names from the shared market watch collection. The button handler maps the selected
' name back to its id and sends it as the only request parameter. It then writes the reply,
' without its leading status field, to the file.
Imports GUI
Imports RecordSplitter
Imports System.IO
Imports Constants
Imports CommonDialog

Public Class frmDownloadTouchLineScripts


    ''' <summary>
    ''' Parameter names and values are parallel arrays indexed alike. Only slot 0 is filled, with
    ''' the market watch id, so slots 1 to 3 stay Nothing.
    ''' </summary>
    Private mstrListTradeParameters(3) As String
    Private mstrListTradeValues(3) As String


    Private Sub btnDownloadTouchLine_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDownloadTouchLine.Click
        Dim mstrResponse As String
        Dim mobjFile As StreamWriter = Nothing

        Try

            Dim strDownloadPath As String = Application.StartupPath & "\Downloads"
            If Not Directory.Exists(strDownloadPath) Then Directory.CreateDirectory(strDownloadPath)
            ' The file is created, replacing any earlier one, before the server is asked. A failed
            ' request therefore still leaves an empty file, and Finally closes the writer whenever
            ' it was opened.
            mobjFile = New StreamWriter(strDownloadPath & "\" & "TouchLineScripts" & ".txt")

            mstrListTradeParameters(0) = MarketwatchConstants.PARAMMARKETWATCHID

            ' Names are compared without regard to case, and the first match wins. If no name
            ' matches, an empty id is sent.
            mstrListTradeValues(0) = ""
            For Each objMarketWatch As ZALRORO.LocalMarketWatch.MarketWatch In gobjMarketWatchColl
                If objMarketWatch.Name.ToUpper = cmbMarketWatch.Text.ToUpper Then
                    mstrListTradeValues(0) = objMarketWatch.Id
                    Exit For
                End If
            Next

            Me.Cursor = Cursors.WaitCursor

            mstrResponse = GetDataFromServer("DownloadTouchLine", mstrListTradeParameters, _
                                mstrListTradeValues, False, Nothing, False, "")

            With New RecordHelper(mstrResponse)
                ' Field 0 of the first record is a status code. A value above zero means failure,
                ' and field 1 then holds the server's message. A non-numeric status throws and is
                ' reported by the Catch.
                If (Convert.ToInt16(.getField(0, 0)) > 0) Then
                    Me.Cursor = Cursors.Default
                    MyMessage.Show(.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                Else
                    ' Everything after the first pipe is kept, so a reply of "0|ABC|DEF" saves
                    ' "ABC|DEF".
                    Dim strResponse As String = mstrResponse.Substring(mstrResponse.IndexOf("|") + 1)
                    mobjFile.WriteLine(strResponse)
                    MyMessage.Show("Download Complete", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                End If
            End With


        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MyMessage.Show("Error : " & ex.Message & " occured trying to get list of IP Addresses", gstrMyTitle, Me.Text, CustomDialogIcons.Error)
        Finally
            If Not mobjFile Is Nothing Then
                mobjFile.Close()
            End If
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub frmDownloadTouchLineScripts_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        For Each objMarketWatch As ZALRORO.LocalMarketWatch.MarketWatch In gobjMarketWatchColl
            cmbMarketWatch.Items.Add(objMarketWatch.Name)
        Next
    End Sub
End Class
