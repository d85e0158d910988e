' A Windows form that asks the server for deposit transaction files over an optional date range
' and saves each one into a Downloads folder under the application's startup path. The download
' handler checks the pickers, fills the parameter and value arrays by enum index, and calls
' GetDataFromServer. It then walks the reply: record 0 holds the status flag and any error text,
' and each later record holds a file name in field 0 and file content in field 1. The load handler
' limits both pickers to the time the form opened.
Imports RecordSplitter
Imports Utilities.DateTimeUtils
Imports CommonDialog
Imports Constants.UserConstants
Imports System.IO
Imports Infrastructure


Public Class frmDownloadDepositTransaction
    ''' <summary>
    ''' Parameter names paired by index with mstrBankTransValues; both arrays are passed whole to
    ''' GetDataFromServer.
    ''' </summary>
    Dim mstrBankTransParameters(4) As String
    Dim mstrBankTransValues(4) As String
    ''' <summary>
    ''' Minute precision: seconds on the pickers are dropped before sending.
    ''' </summary>
    Const BANK_TRANSACTION_DATE_FORMAT As String = "yyyy-MM-dd HH:mm"
    Public Enum BankTransaction
        StartDate = 0
        EndDate = 1
        SIZE = 2
    End Enum
    Private Sub btnDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownload.Click
        Dim strXMLPath As String = Application.StartupPath & "\Downloads"
        Dim objRcHelper As RecordHelper
        Dim strFileName As String = ""
        Dim sqwFileStreamWriter As StreamWriter
        Dim strDownloadedFiles As String = ""
        Dim strDownloadedFilesMsg As String = ""
        Dim strReturn As String
        ' An end date without a start date is rejected. With both dates, the start must not exceed
        ' the end, and equal times pass. With neither date checked, validation passes and both
        ' values are sent empty.
        If (Not dtpStartDateTime.Checked And dtpEndDateTime.Checked) Then

            MyMessage.Show("Please specify the Start Date", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
            Exit Sub
        ElseIf (dtpStartDateTime.Checked And dtpEndDateTime.Checked) Then
            If dtpStartDateTime.Value.Ticks > dtpEndDateTime.Value.Ticks Then
                MyMessage.Show("End Date should be greater than the Start Date", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
                Exit Sub
            End If
        ElseIf (dtpStartDateTime.Checked And Not dtpEndDateTime.Checked) Then
            ' With only a start date, the end is effectively now, so the start is compared against
            ' the current time.
            If dtpStartDateTime.Value.Ticks > Now.Ticks Then
                MyMessage.Show("End Date should be greater than the Start Date", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
                Exit Sub
            End If
        End If

        Try
            If Not Directory.Exists(strXMLPath) Then
                Directory.CreateDirectory(strXMLPath)
            End If


            mstrBankTransParameters(BankTransaction.StartDate) = PARAMDEPOSITTRANSFERSTARTDATE
            If dtpStartDateTime.Checked Then
                mstrBankTransValues(BankTransaction.StartDate) = dtpStartDateTime.Value.ToString(BANK_TRANSACTION_DATE_FORMAT)
            Else
                ' An unchecked picker sends an empty string instead of a date.
                mstrBankTransValues(BankTransaction.StartDate) = ""
            End If

            mstrBankTransParameters(BankTransaction.EndDate) = PARAMDEPOSITTRANSFERENDDATE
            If dtpEndDateTime.Checked Then
                mstrBankTransValues(BankTransaction.EndDate) = dtpEndDateTime.Value.ToString(BANK_TRANSACTION_DATE_FORMAT)
            Else
                mstrBankTransValues(BankTransaction.EndDate) = ""
            End If

            Me.Cursor = Cursors.WaitCursor
            strReturn = modMDI.GetDataFromServer("DownloadUserDepositTransactions", mstrBankTransParameters, mstrBankTransValues, False, Nothing, False, "")
            objRcHelper = New RecordHelper(strReturn)
            If Not (objRcHelper Is Nothing) Then
                ' On failure, field 1 of record 0 carries the server's message, which is shown
                ' before exiting.
                If (objRcHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG) Then
                    ' Starts at 1 to skip the status record.
                    For intIndex As Integer = 1 To objRcHelper.numberOfRecords
                        strFileName = objRcHelper.getField(intIndex, 0)
                        If (strFileName <> "") Then
                            Try
                                ' A trailing separator on the base path stops a sibling folder
                                ' such as DownloadsX from passing StartsWith. A name like "..\x"
                                ' resolves outside the folder and throws.
                                Dim strBasePath As String = Path.GetFullPath(strXMLPath).TrimEnd(Path.DirectorySeparatorChar) & Path.DirectorySeparatorChar
                                Dim strTargetPath As String = Path.GetFullPath(Path.Combine(strXMLPath, strFileName))
                                If Not strTargetPath.StartsWith(strBasePath, StringComparison.OrdinalIgnoreCase) Then
                                    Throw New IOException("Invalid file name : " & strFileName)
                                End If
                                ' Overwrites any existing file with the same name.
                                sqwFileStreamWriter = New StreamWriter(strTargetPath)
                                sqwFileStreamWriter.Write(objRcHelper.getField(intIndex, 1))
                                sqwFileStreamWriter.Flush()
                                sqwFileStreamWriter.Close()
                                sqwFileStreamWriter = Nothing
                                strDownloadedFiles &= strXMLPath & "\" & strFileName & ControlChars.CrLf
                                strFileName = ""
                            Catch ex As Exception
                                Logger.WriteLog("Error in DownloadDepositTransaction : " & ex.Message)
                                sqwFileStreamWriter = Nothing
                            End Try
                        End If
                    Next
                Else
                    Me.Cursor = Cursors.Default
                    MyMessage.Show(objRcHelper.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                    Exit Sub
                End If
            End If
            ' An empty list means the server returned no file records, or every write failed.
            If (strDownloadedFiles <> "") Then
                Me.Cursor = Cursors.Default
                MyMessage.Show("Download Complete : " & ControlChars.CrLf & strDownloadedFiles, gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
            Else
                Me.Cursor = Cursors.Default
                MyMessage.Show("No file Downloaded", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MyMessage.Show("Error in Download Bank Transaction : " & ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Error)
            Exit Sub
        End Try

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub frmDownloadDepositTransaction_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' MaxDate is set once, so it stays fixed at the moment the form loaded.
        dtpStartDateTime.MaxDate = Now
        dtpEndDateTime.MaxDate = Now
    End Sub
End Class
