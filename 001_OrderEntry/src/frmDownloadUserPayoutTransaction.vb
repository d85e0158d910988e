' Fetches payout transactions from the server for one back-office sub-user, or for all of them,
' over an optional date range, and saves the reply as a text file. The Load handler sets up the
' selector and the date pickers. The Download click then checks the range, fills two parallel name
' and value arrays, calls GetDataFromServer, and either shows the server's error or writes the
' records under a Downloads folder beside the executable.
Imports System.IO
Imports CommonDialog

Public Class frmDownloadUserPayoutTransaction

    ''' <summary>
    ''' Parallel arrays: each slot holds a parameter name in the first array and its value in the
    ''' second, and only the slots named by UserPayoutTransParameters get filled.
    ''' </summary>
    Dim mstrUserPayoutTransParameters(6) As String
    Dim mstrUserPayoutTransValues(6) As String
    ''' <summary>
    ''' Start and end values go to the server to the minute in this format, and an unchecked picker
    ''' sends an empty string instead.
    ''' </summary>
    Const USER_PAYOUT_TRANSACTION_DATE_FORMAT As String = "yyyy-MM-dd HH:mm"

    Private Sub frmDownloadUserPayoutTransaction_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ctlBackOffice.LoginDetails = gobjUtilityLoginDetails
        ' Capping both pickers at the load time keeps either date from being set past that moment.
        dtpStartDateTime.MaxDate = Now
        dtpEndDateTime.MaxDate = Now
    End Sub

    Private Sub btnDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownload.Click

        Dim strBackOfficeId As String
        Dim strResult As String
        Dim strFilePath As String
        Dim strFileName As String
        Dim strDirectoryPath As String = Application.StartupPath & "\Downloads"
        Dim objStreamWriter As StreamWriter = Nothing

        ' The checks accept no dates, a start date only, or both dates. An end date without a
        ' start is refused, and with both dates the start must not be later than the end, compared
        ' by ticks.
        If (dtpStartDateTime.Checked = False AndAlso dtpEndDateTime.Checked = True) Then

            Call MyMessage.Show("Please specify the Start Date", gstrMyTitle, Me.Text, CustomDialogIcons.Information)

            Exit Sub
        ElseIf (dtpStartDateTime.Checked AndAlso dtpEndDateTime.Checked) Then

            If (dtpStartDateTime.Value.Ticks > dtpEndDateTime.Value.Ticks) Then

                Call MyMessage.Show("End Date should be greater than the Start Date", gstrMyTitle, Me.Text, CustomDialogIcons.Information)

                Exit Sub
            End If
        ElseIf (dtpStartDateTime.Checked AndAlso Not (dtpEndDateTime.Checked)) Then

            ' With only a start date, the current time serves as the end for this check.
            If (dtpStartDateTime.Value.Ticks > Now.Ticks) Then

                Call MyMessage.Show("End Date should be greater than the Start Date", gstrMyTitle, Me.Text, CustomDialogIcons.Information)

                Exit Sub
            End If
        End If

        Try

            strBackOfficeId = ctlBackOffice.SubUserBackOfficeId

            ' An empty selection sends ALL to ask for every sub-user, but the file name below uses
            ' the selector's raw value, so its id segment is then empty.
            If (strBackOfficeId = "") Then

                strBackOfficeId = "ALL"
            End If

            If (Not (Directory.Exists(strDirectoryPath))) Then

                Directory.CreateDirectory(strDirectoryPath)
            End If

            mstrUserPayoutTransParameters(UserPayoutTransParameters.UserId) = Constants.UserBean.f_LoginId
            mstrUserPayoutTransValues(UserPayoutTransParameters.UserId) = strBackOfficeId
            mstrUserPayoutTransParameters(UserPayoutTransParameters.StartTime) = "PAYOUTSTARTDATETIME"

            If dtpStartDateTime.Checked = True Then

                mstrUserPayoutTransValues(UserPayoutTransParameters.StartTime) = dtpStartDateTime.Value.ToString(USER_PAYOUT_TRANSACTION_DATE_FORMAT)
            Else

                mstrUserPayoutTransValues(UserPayoutTransParameters.StartTime) = ""
            End If

            mstrUserPayoutTransParameters(UserPayoutTransParameters.EndTime) = "PAYOUTENDDATETIME"

            If dtpEndDateTime.Checked = True Then

                mstrUserPayoutTransValues(UserPayoutTransParameters.EndTime) = dtpEndDateTime.Value.ToString(USER_PAYOUT_TRANSACTION_DATE_FORMAT)
            Else

                mstrUserPayoutTransValues(UserPayoutTransParameters.EndTime) = ""
            End If

            ' Builds BankTransaction_<id>_<start ddMMyyyy>_<end ddMMyyyy>_ and uses today's date
            ' for any unchecked picker; .txt is added only when the file is written.
            strFilePath = Application.StartupPath & "\Downloads\BankTransaction_" & ctlBackOffice.SubUserBackOfficeId & "_"

            If dtpStartDateTime.Checked = True Then

                strFilePath = strFilePath & Format(dtpStartDateTime.Value.ToString("ddMMyyyy"), "") & "_"
            Else

                strFilePath = strFilePath & Format(Now, "ddMMyyyy") & "_"
            End If

            If dtpEndDateTime.Checked = True Then

                strFilePath = strFilePath & Format(dtpEndDateTime.Value.ToString("ddMMyyyy"), "") & "_"
            Else

                strFilePath = strFilePath & Format(Now, "ddMMyyyy") & "_"
            End If

            Me.Cursor = Cursors.WaitCursor

            strResult = GetDataFromServer("DownloadPayout", mstrUserPayoutTransParameters, mstrUserPayoutTransValues, False, Nothing, False, "")

            ' A reply that starts with 1 has the form 1|message, so the text after the first bar
            ' is shown. An empty reply makes Substring throw and ends up in the Catch.
            If strResult.Substring(0, 1) = "1" Then

                Dim gstrResultArray() As String

                Me.Cursor = Cursors.Default
                gstrResultArray = strResult.Split("|"c)
                MyMessage.Show(gstrResultArray(1), gstrMyTitle, Me.Text, CustomDialogIcons.WARNING)
            Else

                ' Any other reply is treated as records separated by tildes, and each record
                ' becomes one line of the file.
                Dim arrstrgLinesOfRecord() As String = strResult.Split("~"c)

                strFileName = strFilePath & ".txt"

                objStreamWriter = New StreamWriter(strFileName)

                For intCounter As Integer = 0 To arrstrgLinesOfRecord.Length - 1

                    objStreamWriter.WriteLine(arrstrgLinesOfRecord(intCounter))
                    objStreamWriter.Flush()
                Next

                objStreamWriter.Close()

                Me.Cursor = Cursors.Default

                Call MyMessage.Show("Download Complete : " & strFilePath, gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            End If

        Catch ex As Exception

            Me.Cursor = Cursors.Default

            ' The writer is open only if the failure came after the file was created, so it is
            ' closed here to release the file.
            If (objStreamWriter IsNot Nothing) Then

                objStreamWriter.Close()
            End If

            MyMessage.Show("Error in Download User Payout Transaction : " & ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.WARNING)
        End Try

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Slot positions in the two parameter arrays: UserId is 0, StartTime is 1 and EndTime is 2.
    ''' </summary>
    Public Enum UserPayoutTransParameters

        UserId
        StartTime
        EndTime
        [SIZE]
    End Enum
End Class
