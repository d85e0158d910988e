' Downloads the user list and a CP master list from the server on a background worker, writes the
' users as a comma-delimited Users.txt with a matching Schema.ini in a per-user folder under the
' startup path, and loads the CP rows into dtCPCodes. Load builds the shared schema text and
' creates the worker, Fetch starts it, and the completion handler reports and closes the form. The
' worker thread writes mintCount and the completion handler reads it, so the count shown is
' whatever the worker stored. InitializeSchema must run before the worker writes Schema.ini, which
' Load ensures.
Imports System.IO
Imports ZALRORO
Imports GUI
Imports System.ComponentModel
Imports CommonDialog
Public Class frmDownloadClientMaster
    Inherits GUI.cmpForm
    ''' <summary>
    ''' Holds the Schema.ini text for a header-row, CSV-delimited Users.txt with thirteen columns.
    ''' It is shared, so every instance writes the text built by the most recent InitializeSchema
    ''' call.
    ''' </summary>
    Private Shared mobjSchema As Text.StringBuilder
    Private lobjMsgDelegate As [Delegate]
    Public mobjClientMasterBW As New BackgroundWorker
    ''' <summary>
    ''' Stays 0 unless the download, both file writes and InitializeAdminJunior all succeed.
    ''' </summary>
    Dim mintCount As Integer = 0
    ''' <summary>
    ''' Each call replaces the builder. The Col1 to Col13 order must match the header line the
    ''' worker puts before the user rows. The last line has no trailing CRLF because WriteLine adds
    ''' one.
    ''' </summary>
    Public Shared Sub InitializeSchema()
        mobjSchema = New Text.StringBuilder
        mobjSchema.Append("[Users.txt]")
        mobjSchema.Append(vbCrLf)
        mobjSchema.Append("ColNameHeader=True")
        mobjSchema.Append(vbCrLf)
        mobjSchema.Append("Format=CSVDelimited")
        mobjSchema.Append(vbCrLf)
        mobjSchema.Append("Col1=USID Long")
        mobjSchema.Append(vbCrLf)
        mobjSchema.Append("Col2=USFIRSTNAME Text Width 62")
        mobjSchema.Append(vbCrLf)
        mobjSchema.Append("Col3=USLASTNAME Text Width 62")
        mobjSchema.Append(vbCrLf)
        mobjSchema.Append("Col4=USLOGINID Text Width 30")
        mobjSchema.Append(vbCrLf)
        mobjSchema.Append("Col5=USBACKOFFICEID Text Width 30")
        mobjSchema.Append(vbCrLf)
        mobjSchema.Append("Col6=USSTATUS Long")
        mobjSchema.Append(vbCrLf)
        mobjSchema.Append("Col7=USTYPE Long")
        mobjSchema.Append(vbCrLf)
        mobjSchema.Append("Col8=USCREATEDAT Text Width 30")
        mobjSchema.Append(vbCrLf)
        mobjSchema.Append("Col9=IS_INSTITUTIONCLIENT Text Width 1")
        mobjSchema.Append(vbCrLf)
        mobjSchema.Append("Col10=PARTICIPANTCODE Text Width 30")
        mobjSchema.Append(vbCrLf)
        mobjSchema.Append("Col11=OFSCategory Text Width 4")
        mobjSchema.Append(vbCrLf)
        mobjSchema.Append("Col12=OFSCPCode Text Width 30")
        mobjSchema.Append(vbCrLf)
        mobjSchema.Append("Col13=OFSCustodianCode Text Width 30")
    End Sub
    Private Sub fetchdatafromserver()
    End Sub
    ''' <summary>
    ''' Fetch stays disabled until the completion handler re-enables it, so RunWorkerAsync is not
    ''' called while the worker is still busy, which would throw.
    ''' </summary>
    Private Sub btnFetch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFetch.Click
        btnFetch.Enabled = False
        gobjScriptMasterBW.RunWorkerAsync()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        gobjScriptMasterBW.Dispose()
        Me.Close()
    End Sub

    ''' <summary>
    ''' A new worker is created on each load, so the two handlers are attached once per instance.
    ''' </summary>
    Private Sub frmDownloadClientMaster_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        btnFetch.Focus()
        InitializeSchema()

        gobjScriptMasterBW = New BackgroundWorker
        AddHandler gobjScriptMasterBW.DoWork, AddressOf gobjScriptMasterBW_dowork
        AddHandler gobjScriptMasterBW.RunWorkerCompleted, AddressOf gobjScriptMasterBW_RunWorkerCompleted
    End Sub

    ''' <summary>
    ''' Result is Nothing unless the outer Catch ran. A server-reported error also leaves Result as
    ''' Nothing, so in that case the message reports 0 users.
    ''' </summary>
    Private Sub gobjScriptMasterBW_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        If e.Result Is Nothing Then
            MyMessage.Show(mintCount & " Users Successfully Downloaded", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
        End If
        btnFetch.Enabled = True
        Me.Close()
    End Sub

    Private Sub gobjScriptMasterBW_dowork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        Try

            mintCount = 0
            ' Turns off the cross-thread check so the worker can read Me.Text and show messages
            ' from its own thread.
            CheckForIllegalCrossThreadCalls = False
            Dim lstrFileData As String = ""
            ' Both arrays have four slots, but only indices 0 and 1 are filled. The same keys and
            ' values go to both servlet calls.
            Dim strKeys(3) As String
            Dim strValues(3) As String
            'INITIALIZE ZALRORO
            Dim lobjUser As New User
            Dim lobjWriter As StreamWriter = Nothing
            Dim lobjInfoWriter As StreamWriter = Nothing
            strKeys(0) = "MAXUSID"
            strKeys(1) = "userstatus"
            strValues(0) = CStr(0)
            strValues(1) = CStr(1)
            'Call the servlet to download the file from the server into the user appdir location.
            lstrFileData = GetDataFromServer(Constants.UserConstants.SERVLET_USER_SEARCH, strKeys, strValues, False, Nothing, False, "")
            Dim lastrData As String() = Nothing

            ' A leading "0" marks success. The user count runs from index 4 up to the first "~".
            ' For example, with the first "~" at index 7, Substring(4, 3) is read. Rows are split
            ' by "~" and fields by "|". An empty reply throws here, and the outer Catch shows the
            ' error.
            If lstrFileData.Substring(0, 1) = "0" Then
                Dim lintCount As Integer = CInt(lstrFileData.Substring(4, lstrFileData.IndexOf("~") - 4))
                lstrFileData = lstrFileData.Substring(lstrFileData.IndexOf("~") + 1)
                lstrFileData = lstrFileData.Replace("~", vbCrLf)
                lstrFileData = lstrFileData.Replace("|", ",")
                lstrFileData = "UsId,USFirstName,USLastName,USLoginid,USBackOfficeId,USStatus,USType,USCreatedAt,IS_InstitutionClient,ParticipantCode,OFSCategory,OFSCPCode,OFSCustodianCode" & vbCrLf & lstrFileData

                ' The CP master reply is joined after "^" and then split on it, so part 0 is the
                ' users CSV and part 1 is the CP data. This works only while neither reply
                ' contains "^".
                lstrFileData = lstrFileData & "^" & GetDataFromServer(Constants.UserConstants.SERVLET_DWD_CP_MASTER, strKeys, strValues, False, Nothing, False, "")
                lastrData = lstrFileData.Split("^")
                ' The loop starts at 1, skipping the leading segment before the first "~". Each
                ' row needs five "|" fields: "A|B|C|D|E" fills CPCode with A through
                ' CPCodeSetDefault with E. Fewer fields throw, and the outer Catch reports the
                ' error.
                Dim lastrFullDtCPMasters As String() = lastrData(1).Split("~")
                dtCPCodes = New DataTable
                dtCPCodes.Columns.Add("CPCode")
                dtCPCodes.Columns.Add("CPCodeEX")
                dtCPCodes.Columns.Add("CPCodeMKT")
                dtCPCodes.Columns.Add("CPCodeMappedUser")
                dtCPCodes.Columns.Add("CPCodeSetDefault")
                For count As Integer = 1 To lastrFullDtCPMasters.Length - 1
                    Dim drCPMasterRows As DataRow = dtCPCodes.NewRow()
                    drCPMasterRows.Item("CPCode") = lastrFullDtCPMasters(count).Split("|")(0)
                    drCPMasterRows.Item("CPCodeEX") = lastrFullDtCPMasters(count).Split("|")(1)
                    drCPMasterRows.Item("CPCodeMKT") = lastrFullDtCPMasters(count).Split("|")(2)
                    drCPMasterRows.Item("CPCodeMappedUser") = lastrFullDtCPMasters(count).Split("|")(3)
                    drCPMasterRows.Item("CPCodeSetDefault") = lastrFullDtCPMasters(count).Split("|")(4)
                    dtCPCodes.Rows.Add(drCPMasterRows)
                Next

                Try
                    ' Schema.ini must sit beside Users.txt in the user's folder under the startup
                    ' path. If the folder is missing, the error passes to the outer Catch.
                    lobjInfoWriter = New StreamWriter(Application.StartupPath & "\" & gobjUtilityLoginDetails.UserId & "\Schema.ini")
                    lobjInfoWriter.WriteLine(mobjSchema.ToString())
                    lobjInfoWriter.Close()

                    lobjWriter = New StreamWriter(Application.StartupPath & "\" & gobjUtilityLoginDetails.UserId & "\Users.txt")
                    ' The whole text, header included, is written in upper case.
                    lobjWriter.Write(lastrData(0).ToUpper)
                    lobjWriter.Close()
                    InitializeAdminJunior()
                    ' Set only after both files are written and InitializeAdminJunior returns, so
                    ' any failure leaves the count at 0.
                    mintCount = lintCount
                Catch ex As Exception
                    ' The error is rethrown to the outer Catch, while Finally still closes any
                    ' writer left open by a failure between opening and Close. Closing a writer
                    ' twice is harmless.
                    Throw
                Finally
                    If (lobjWriter IsNot Nothing) Then
                        lobjWriter.Close()
                        lobjWriter = Nothing
                    End If
                    If (lobjInfoWriter IsNot Nothing) Then
                        lobjInfoWriter.Close()
                        lobjInfoWriter = Nothing
                    End If

                End Try
            Else
                ' An error reply is read from index 2 up to the next "|". For "1|Bad request|",
                ' the next "|" is at index 13, so Substring(2, 11) gives "Bad request". If no "|"
                ' follows, the length is negative and the outer Catch shows that exception.
                MyMessage.Show(lstrFileData.Substring(2, lstrFileData.IndexOf("|", 2) - 2), gstrMyTitle, Me.Text, CustomDialogIcons.Error)
            End If


        Catch ex As Exception
            ' An OutOfMemoryException is matched by its message text and reported as low disk
            ' space.
            If ex.Message.Contains("Exception of type 'System.OutOfMemoryException' was thrown.") Then
                MyMessage.Show("Low disk space", Me.ProductName, Me.Text, CustomDialogIcons.Error)
            Else
                MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Error)
            End If
            ' Storing the exception makes Result non-null, so the completion handler skips the
            ' success message.
            e.Result = ex
        End Try
    End Sub

    Public Delegate Sub FetchdataDelegate()

End Class
