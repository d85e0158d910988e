' Downloads bank transaction records for a back-office user over an optional date range and saves
' them as a text file under the application's Downloads folder. Load gives the user control its
' login details and caps both date pickers at the current time. The Download click checks the
' range, then fills the shared name/value arrays. It calls the server's "DownloadNetPayFile"
' request and either shows the returned error or writes the returned records one per line.
Imports System.IO
Imports Utilities.Utility
Imports Utilities.UtilitiesHelper
Imports CommonDialog
Imports Constants
Imports Constants.OrderRelatedConstants
Imports GUI
Imports Constants.GuiConstants

Public Class frmDownloadBankTransaction
    Inherits GUI.cmpForm

#Region "Enums"
    Enum BankTransParameters
        UserId = 0
        StartTime = 1
        EndTime = 2
        SIZE = 3
    End Enum

#End Region

#Region "Data Members"
    ''' <summary>
    ''' Parallel arrays: the name at index i pairs with the value at index i when passed to
    ''' GetDataFromServer. Only indices 0 to 2 are assigned here.
    ''' </summary>
    Dim mstrBankTransParameters(6) As String
    Dim mstrBankTransValues(6) As String

    ''' <summary>
    ''' Four-digit year, month, day, then 24-hour time to the minute; seconds are dropped.
    ''' </summary>
    Private Const BANK_TRANSACTION_DATE_FORMAT As String = "yyyy-MM-dd HH:mm"
#End Region

    Private Sub btnDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownload.Click
        Dim strFileName, strFilePath, strXMLResponse, strParameters() As String
        Dim intCount As Integer
        Dim objFile As StreamWriter = Nothing
        Dim strDownloadPath As String = Application.StartupPath & "\Downloads"

        ' Rules: an end date needs a start date, and the start must not be after the end. With no
        ' end date, the start must not be in the future. Leaving both unchecked passes.
        If dtpStartDateTime.Checked = False AndAlso dtpEndDateTime.Checked = True Then
            CommonDialog.MyMessage.Show("Please specify the Start Date", gstrMyTitle, Text, CommonDialog.CustomDialogIcons.Information)
            Exit Sub
        ElseIf dtpStartDateTime.Checked = True AndAlso dtpEndDateTime.Checked = True Then
            If (dtpStartDateTime.Value.Ticks > dtpEndDateTime.Value.Ticks) Then
                CommonDialog.MyMessage.Show("End Date should be greater than the Start Date", gstrMyTitle, Text, CommonDialog.CustomDialogIcons.Information)
                Exit Sub
            End If
        ElseIf dtpStartDateTime.Checked = True AndAlso dtpEndDateTime.Checked = False Then
            If (dtpStartDateTime.Value.Ticks > Now.Ticks) Then
                CommonDialog.MyMessage.Show("End Date should be greater than the Start Date", gstrMyTitle, Text, CommonDialog.CustomDialogIcons.Information)
                Exit Sub
            End If
        End If

        Try
            Dim strTradeUserId As String = ctlBackOffice.SubUserBackOfficeId

            ' The server gets "ALL" when no sub-user is selected.
            If strTradeUserId = "" Then strTradeUserId = "ALL"


            If Directory.Exists(strDownloadPath) = False Then
                Directory.CreateDirectory(strDownloadPath)
            End If


            mstrBankTransParameters(0) = SearchConstants.PARAMTRADEUSERID
            mstrBankTransValues(0) = strTradeUserId

            mstrBankTransParameters(1) = "STARTTIME"
            If dtpStartDateTime.Checked = True Then
                mstrBankTransValues(1) = dtpStartDateTime.Value.ToString(BANK_TRANSACTION_DATE_FORMAT)
            Else
                ' An unchecked picker sends an empty value instead of a time.
                mstrBankTransValues(1) = ""
            End If

            mstrBankTransParameters(2) = "ENDTIME"
            If dtpEndDateTime.Checked = True Then
                mstrBankTransValues(2) = dtpEndDateTime.Value.ToString(BANK_TRANSACTION_DATE_FORMAT)
            Else
                mstrBankTransValues(2) = ""
            End If

            ' The name uses the raw sub-user id, not the "ALL" substitute, so an empty id yields
            ' "BankTransaction__". Unchecked dates fall back to today's date. The result has the
            ' shape BankTransaction_<id>_<start>_<end>_ and gets ".txt" later.
            strFilePath = Application.StartupPath & "\Downloads\BankTransaction_" & ctlBackOffice.SubUserBackOfficeId & "_"

            If dtpStartDateTime.Checked = True Then
                strFilePath &= Format(dtpStartDateTime.Value.ToString("ddMMyyyy"), "") & "_"
            Else
                strFilePath &= Format(Now, "ddMMyyyy") & "_"
            End If

            If dtpEndDateTime.Checked = True Then
                strFilePath &= Format(dtpEndDateTime.Value.ToString("ddMMyyyy"), "") & "_"
            Else
                strFilePath &= Format(Now, "ddMMyyyy") & "_"
            End If

            Cursor = Cursors.WaitCursor
            strXMLResponse = GetDataFromServer("DownloadNetPayFile", mstrBankTransParameters, mstrBankTransValues, False, Nothing, False, "")

            ' A reply beginning with "1" marks an error, and the text after the first "|" is
            ' shown. An empty reply makes Substring throw, which lands in the Catch.
            If strXMLResponse.Substring(0, 1) = "1" Then
                Cursor = Cursors.Default
                strParameters = (strXMLResponse.Split("|"c))
                CommonDialog.MyMessage.Show(strParameters(1), gstrMyTitle, Text, CommonDialog.CustomDialogIcons.Error)

            Else
                ' Element 0, the text before the first "~", is skipped. Each later field becomes
                ' one line of the file, and an existing file of the same name is overwritten.
                strParameters = (strXMLResponse.Split("~"c))
                strFileName = strFilePath & ".txt"

                objFile = New StreamWriter(strFileName)

                For intCount = 1 To strParameters.Length - 1
                    objFile.WriteLine(strParameters(intCount))
                    objFile.Flush()
                Next

                objFile.Close()
                Cursor = Cursors.Default
                ' The message shows the path without the ".txt" extension.
                CommonDialog.MyMessage.Show("Download Complete : " & strFilePath, gstrMyTitle, Text, CommonDialog.CustomDialogIcons.Information)

            End If


        Catch ex As Exception
            Cursor = Cursors.Default
            ' Closes the writer when a failure happens after the file was opened, so the file
            ' handle is released.
            If objFile IsNot Nothing Then
                objFile.Close()
            End If
            CommonDialog.MyMessage.Show("Error in Download Bank Transaction : " & ex.Message, gstrMyTitle, Text, CommonDialog.CustomDialogIcons.Error)
        End Try
        Cursor = Cursors.Default

    End Sub

    Private Sub frmDownloadBankTransaction_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ctlBackOffice.LoginDetails = gobjUtilityLoginDetails
        ' MaxDate is taken once at load, so times later than the form's opening stay unselectable.
        dtpStartDateTime.MaxDate = Now
        dtpEndDateTime.MaxDate = Now
    End Sub
End Class
