' Lets the user refresh the local masters and screens database files over FTP, over HTTP, or
' through a partial download handed to DownloadScript. The Download button starts the chosen path
' on a background task. The FTP path moves back to the UI thread and starts one clsFTP transfer
' per selected file. The form then reacts to each transfer's events to drive the progress bars and
' status labels, and falls back to HTTPDownload for any file whose FTP transfer reports failure.
' HTTPDownload fetches each zip archive, renames the current database to an Old backup, unpacks
' the archive through UnZip, and restores the backup if that step throws. Connection settings must
' be set before a download starts, and counters shared by FTPDownload and ShowDownloadStatus
' decide when the form closes or offers Download again.
Imports DataForStocks
Imports System.Threading
Imports Infrastructure
Imports System.IO

Partial Public Class frmDeltaDownload

    'Replaced MasterFiles.mdb and ScreenFields.mdb
    Private mstrFtpMastersFileName As String
    Private mstrFtpScreensFileName As String
    ''' <summary>
    ''' These are relative file names, so File calls resolve them against the process's current
    ''' directory. The Old names hold the previous database while a fresh archive is unpacked, and
    ''' the HTTP step moves them back when it throws.
    ''' </summary>
    Dim DATABASE_FILE_MASTERS As String = Constants.General.DATABASE_MASTERS & ".db"
    Dim DATABASE_FILE_SCREENS As String = Constants.General.DATABASE_SCREENS & ".db"
    Dim SCREENS_OLD_FILE As String = Constants.General.DATABASE_SCREENS & "Old.db"
    Dim MASTERS_OLD_FILE As String = Constants.General.DATABASE_MASTERS & "Old.db"
    ''' <summary>
    ''' Shared data object passed in by the public constructor and handed on to DownloadScript by
    ''' DeltaDownload.
    ''' </summary>
    Dim mobjGetDataForStocks As GetDataForStocks = Nothing
    Private mstrHttpScriptFileLocation As String
    Private mstrProxyPassword As String = ""
    Private mstrProxyUser As String = ""
    Private mstrFtpServer As String
    Private mstrFtpPath As String
    Private mstrFtpUserName As String
    Private mstrFtpPassword As String
    ''' <summary>
    ''' Number of FTP transfers started by the last FTPDownload run, from 0 to 2. ShowDownloadStatus
    ''' compares it with mintStatusCnt, the number of completion reports received, to decide whether
    ''' to close the form or offer Download again.
    ''' </summary>
    Private mintFileCount As Integer = 0
    Private mintStatusCnt As Integer = 0
    ''' <summary>
    ''' Last reported result for each file. FTPDownload does not reset these, so a success stays
    ''' True across a retry.
    ''' </summary>
    Private mblnMstrsDownloadStatus As Boolean = False
    Private mblnScreensDownloadStatus As Boolean = False
    ''' <summary>
    ''' Live clsFTP objects keyed "MasterFiles" and "ScreensFiles". Hashtable.Add throws on a
    ''' repeated key, so FTPDownload clears the table before starting transfers, and
    ''' DisposeFTPDownloadObj disposes every entry when the form closes.
    ''' </summary>
    Private mFTPObjCol As New Hashtable()

    ''' <summary>
    ''' Set to True only by the Cancel button and never reset within this class; it is public, so
    ''' other code can read it after the form closes.
    ''' </summary>
    Public mblnIsCancelDwdMastersClicked As Boolean = False

    ''' <summary>
    ''' Selects which option button DownloadScripts checks before it triggers the Download button
    ''' handler.
    ''' </summary>
    Public Enum DOWNLOAD_TYPE
        Ftp
        Http
        [Partial]
    End Enum

    ''' <summary>
    ''' The parameterless constructor is private, so instances are made through the overload that
    ''' takes the shared data object.
    ''' </summary>
    Private Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The shared object is stored before InitializeComponent runs, so it is already set while the
    ''' designer code executes.
    ''' </summary>
    Public Sub New(ByRef pobjGetDataForStocks As GetDataForStocks)
        MyBase.New()
        'This call is required by the Windows Form Designer.
        mobjGetDataForStocks = pobjGetDataForStocks
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' The masters and screens names set through these properties are the values the FTP event
    ''' handlers compare, case-insensitively, against the file name each event reports.
    ''' </summary>
    Public Property ScreensFileName() As String
        Get
            Return mstrFtpScreensFileName
        End Get
        Set(ByVal value As String)
            mstrFtpScreensFileName = value
        End Set
    End Property

    Public Property MastersFileName() As String
        Get
            Return mstrFtpMastersFileName
        End Get
        Set(ByVal strMastersFileName As String)
            mstrFtpMastersFileName = strMastersFileName
        End Set
    End Property

    Public Property GetDataForStocks() As GetDataForStocks
        Get
            Return mobjGetDataForStocks
        End Get
        Set(ByVal objGetDataForstocks As GetDataForStocks)
            mobjGetDataForStocks = objGetDataForstocks
        End Set
    End Property

    Public Property HttpScriptFileLocation() As String
        Get
            Return mstrHttpScriptFileLocation
        End Get
        Set(ByVal strHttpScriptFileLocation As String)
            mstrHttpScriptFileLocation = strHttpScriptFileLocation
        End Set
    End Property

    Public Property ProxyPassword() As String
        Get
            Return mstrProxyPassword
        End Get
        Set(ByVal strProxyPassword As String)
            mstrProxyPassword = strProxyPassword
        End Set
    End Property

    Public Property ProxyUser() As String
        Get
            Return mstrProxyUser
        End Get
        Set(ByVal strProxyUser As String)
            mstrProxyUser = strProxyUser
        End Set
    End Property

    Public Property FtpServer() As String
        Get
            Return mstrFtpServer
        End Get
        Set(ByVal strFtpServer As String)
            mstrFtpServer = strFtpServer
        End Set
    End Property

    Public Property FtpPath() As String
        Get
            Return mstrFtpPath
        End Get

        Set(ByVal strftpPath As String)
            mstrFtpPath = strftpPath
        End Set
    End Property

    Public Property FtpUserName() As String
        Get
            Return mstrFtpUserName
        End Get

        Set(ByVal strFtpUsername As String)
            mstrFtpUserName = strFtpUsername
        End Set
    End Property

    Public Property FtpPassword() As String
        Get
            Return mstrFtpPassword
        End Get

        Set(ByVal strFtpPassword As String)
            mstrFtpPassword = strFtpPassword
        End Set
    End Property

    ''' <summary>
    ''' Fills every connection setting in one call. All three download paths read these fields, so
    ''' this method or the matching properties must run before Download is used. The FTP file names
    ''' also serve as the HTTP file names and as the local archive names.
    ''' </summary>
    Public Sub SetDownloadParameters(ByVal pstrFtpMastersFileName As String, _
                                     ByVal pstrFtpScreensFileName As String, _
                                     ByVal pstrFtpServer As String, _
                                     ByVal pstrFtpPath As String, _
                                     ByVal pstrFtpUserName As String, _
                                     ByVal pstrFtpPassword As String, _
                                     ByVal pstrHttpScriptFileLocation As String, _
                                     ByVal pstrProxyPassword As String, _
                                     ByVal pstrProxyUser As String)

        mstrFtpMastersFileName = pstrFtpMastersFileName
        mstrFtpScreensFileName = pstrFtpScreensFileName
        mstrHttpScriptFileLocation = pstrHttpScriptFileLocation
        mstrProxyPassword = pstrProxyPassword
        mstrProxyUser = pstrProxyUser
        mstrFtpServer = pstrFtpServer
        mstrFtpPath = pstrFtpPath
        mstrFtpUserName = pstrFtpUserName
        mstrFtpPassword = pstrFtpPassword
    End Sub

    Private Sub frmDeltaDownload_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The later assignment to optFtp wins, so only optHttp's visibility follows DownloadCheck
        ' here.
        optFtp.Visible = DownloadCheck.ShowFtpDownload
        optHttp.Visible = DownloadCheck.ShowHttpDownload
        optPartial.Visible = False
        optFtp.Visible = False
        CmpGroupBox1.Visible = False
        grpDownload.Visible = False
        Me.Invalidate()
    End Sub

    Private Sub btnDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownload.Click
        'Funtion to proceed/not to proceed to different funtionality based on whether something is selected by user(Masters/Screens).
        If (chkMasters.Checked = True OrElse chkScreens.Checked = True) Then
            ' Status labels from an earlier attempt are cleared before the new one starts.
            lblMstrsDownloadStatus.Text = ""
            lblScreensDownloadStatus.Text = ""
            ' Each path runs on a thread-pool task, so the click returns at once. FTPDownload and
            ' CloseForm marshal themselves back to the UI thread.
            If optFtp.Checked = True Then
                Task.Factory.StartNew(Sub() FTPDownload())
            ElseIf optHttp.Checked = True Then
                Task.Factory.StartNew(Sub()
                                          ' This is a shared setting, so it turns off the
                                          ' cross-thread check for every control in the process.
                                          ' HTTPDownload reads check boxes and sets the cursor and
                                          ' button state directly from this task thread.
                                          Control.CheckForIllegalCrossThreadCalls = False
                                          HTTPDownload(False, Nothing)
                                          ' Assigning DialogResult to a modally shown form closes
                                          ' it, and this runs only after HTTPDownload has
                                          ' returned.
                                          Me.DialogResult = System.Windows.Forms.DialogResult.OK
                                      End Sub)
            ElseIf optPartial.Checked = True Then
                Task.Factory.StartNew(Sub() DeltaDownload())
            End If
        Else
            'If both unchecked - Send warning msg
            CommonDialog.MyMessage.Show("Select the files to download", "", GUI.Constants.MY_TITLE, CommonDialog.CustomDialogIcons.Information)
        End If

    End Sub

    Private Delegate Sub del_FTPDownLoad()
    ''' <summary>
    ''' Starts an FTP transfer for each selected check box that is still enabled. A file whose box
    ''' was disabled after an earlier success is skipped, so a retry fetches only what failed.
    ''' </summary>
    Private Sub FTPDownload()
        Dim lasynchResult As IAsyncResult
        ' When called off the UI thread, as from the Download task, the method queues itself on
        ' the UI thread and polls every 5 ms until that run finishes. EndInvoke then rethrows any
        ' exception from it. The event handlers below use the same pattern.
        If Me.InvokeRequired Then
            lasynchResult = BeginInvoke(New del_FTPDownLoad(AddressOf FTPDownload))
            While Not (lasynchResult.IsCompleted)
                Thread.Sleep(5)
            End While
            EndInvoke(lasynchResult)
            Exit Sub
        End If

        Dim strReturnMessage As String = ""
        Try
            ' Counters and the transfer table are reset on every run, so ShowDownloadStatus counts
            ' only this run's reports.
            mintFileCount = 0
            mintStatusCnt = 0
            mFTPObjCol.Clear()
            If chkMasters.Enabled AndAlso chkMasters.Checked Then
                mintFileCount += 1
                GetMastersFileByFTP(mstrFtpServer, mstrFtpUserName, mstrFtpPassword, mstrFtpPath, mstrFtpMastersFileName, strReturnMessage)
            End If
            If chkScreens.Enabled AndAlso chkScreens.Checked Then
                mintFileCount += 1
                GetScreensFileByFTP(mstrFtpServer, mstrFtpUserName, mstrFtpPassword, mstrFtpPath, mstrFtpScreensFileName, strReturnMessage)
            End If
        Catch ex As Exception
            ' Any exception here only restores the cursor; nothing is shown to the user.
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Returns the names of the files that failed: "Masters", ", Screens" or "Masters, Screens". It
    ''' returns an empty string when every chosen file succeeded, when the HTTP location is unset,
    ''' or when the masters database could not be renamed. With pblnCalledFromFTP False the check
    ''' boxes pick the files; with True only the file named by pstrProcessName ("MASTERS" or
    ''' "SCREENS", in any case) is fetched.
    ''' </summary>
    Private Function HTTPDownload(Optional ByVal pblnCalledFromFTP As Boolean = False, Optional ByVal pstrProcessName As String = Nothing) As String
        Dim lblnSucess As Boolean = True
        Dim lNetCrd As Net.NetworkCredential
        Dim lwbClient As System.Net.WebClient
        Dim lwbProxy As Net.WebProxy
        Dim strDownLoadFileName As String = ""
        Try
            ' Proxy Settings
            btnDownload.Enabled = False
            Me.Cursor = Cursors.WaitCursor
            ' An unset location returns "", which ShowDownloadStatus treats as no failure.
            If mstrHttpScriptFileLocation Is Nothing OrElse mstrHttpScriptFileLocation.Trim() = "" Then
                lblnSucess = False
                CommonDialog.MyMessage.Show("Http Location not set.", "", GUI.Constants.MY_TITLE, CommonDialog.CustomDialogIcons.Exclamation)
                Return ""
            End If
            lwbClient = New Net.WebClient
            ' Proxy credentials are attached only when a default proxy with an address exists and
            ' a proxy user name is set; otherwise WebClient keeps its own defaults.
            lwbProxy = Net.WebProxy.GetDefaultProxy
            If Not lwbProxy Is Nothing Then
                If Not lwbProxy.Address Is Nothing Then
                    If Not mstrProxyUser Is Nothing AndAlso mstrProxyUser.Trim.Length > 0 Then
                        lNetCrd = New Net.NetworkCredential(mstrProxyUser, mstrProxyPassword)
                        lwbProxy.Credentials = lNetCrd
                        lwbClient.Credentials = lNetCrd
                        lwbClient.Proxy = lwbProxy
                    End If
                End If
            End If
            ''''''''''''''''''Downloading masters script
            If (chkMasters.Checked = True AndAlso pblnCalledFromFTP = False) OrElse _
            (pblnCalledFromFTP = True AndAlso pstrProcessName.Trim.ToUpper = "MASTERS") Then
                ' The old archive is deleted first, so the File.Exists check after DownloadFile
                ' can only see a freshly fetched file. Its attributes are reset because
                ' File.Delete refuses read-only files.
                If IO.File.Exists(mstrFtpMastersFileName) Then
                    IO.File.SetAttributes(mstrFtpMastersFileName, IO.FileAttributes.Normal)
                    IO.File.Delete(mstrFtpMastersFileName)
                End If
                Try
                    ' The URL is the HTTP location, then "/", then the file name: location L and
                    ' name M give L/M. The file is saved under the same relative name M.
                    lwbClient.DownloadFile(mstrHttpScriptFileLocation & "/" & mstrFtpMastersFileName, mstrFtpMastersFileName)
                    If IO.File.Exists(mstrFtpMastersFileName) Then
                        If IO.File.Exists(mstrFtpMastersFileName) Then
                            IO.File.SetAttributes(mstrFtpMastersFileName, IO.FileAttributes.Normal)
                        End If
                        ' Read-only attributes are cleared on all three files before the delete
                        ' and move that follow.
                        If IO.File.Exists(DATABASE_FILE_MASTERS) Then
                            IO.File.SetAttributes(DATABASE_FILE_MASTERS, IO.FileAttributes.Normal)
                        End If
                        If IO.File.Exists(MASTERS_OLD_FILE) Then
                            IO.File.SetAttributes(MASTERS_OLD_FILE, IO.FileAttributes.Normal)
                        End If
                        ' The current database becomes the Old backup, replacing any earlier
                        ' backup. UnZip can then write a new file under the live name, and the
                        ' catch below can restore the backup.
                        If IO.File.Exists(DATABASE_FILE_MASTERS) Then
                            If IO.File.Exists(MASTERS_OLD_FILE) Then
                                IO.File.Delete(MASTERS_OLD_FILE)
                            End If
                            Try
                                IO.File.Move(DATABASE_FILE_MASTERS, MASTERS_OLD_FILE)
                            Catch ex As Exception
                                ' A failed rename returns "" at once, before unzipping and without
                                ' setting lblnSucess.
                                CommonDialog.MyMessage.Show("The Masters.zip have properly been downloaded, but for some reason was not unable to UnZip kindly logout and manually Unzip the file and then relogin. ", "", Me.Text, CommonDialog.CustomDialogIcons.Exclamation)
                                Me.Cursor = Cursors.Default
                                Return ""
                            End Try
                        End If
                        If IO.File.Exists(mstrFtpMastersFileName) Then
                            ' An unzip failure marks masters as failed for the returned name; the
                            ' previous database stays under the Old name.
                            If UnZip(mstrFtpMastersFileName) = False Then
                                lblnSucess = False
                            End If
                        End If
                        Me.Cursor = Cursors.Default
                        MessageBox.Show("Successfully downloaded Securities/Contracts", "Download Masters")

                        ' The form is closed here, after the masters step and before the screens
                        ' step runs.
                        CloseForm()
                    End If
                Catch ex As Exception
                    lblnSucess = False
                    'message when the file is not present on the server
                    If Not ex.Message Is Nothing AndAlso ex.Message.Trim.Length > 0 AndAlso ex.Message.IndexOf("(404)") > 0 Then
                        CommonDialog.MyMessage.Show(mstrFtpMastersFileName & " Not found on the server. ", "", GUI.Constants.MY_TITLE, CommonDialog.CustomDialogIcons.Exclamation)
                    Else
                        CommonDialog.MyMessage.Show(ex.Message, "", GUI.Constants.MY_TITLE, CommonDialog.CustomDialogIcons.Exclamation)
                    End If
                    ' The backup is moved back only when no live database exists, that is, when
                    ' the rename happened before the exception.
                    If IO.File.Exists(DATABASE_FILE_MASTERS) = False Then
                        If IO.File.Exists(MASTERS_OLD_FILE) Then
                            IO.File.Move(MASTERS_OLD_FILE, DATABASE_FILE_MASTERS)
                        End If
                    End If
                End Try
                Me.Cursor = Cursors.Default
            End If
            ' Records the masters failure and resets the flag, so the screens step is judged on
            ' its own.
            If Not lblnSucess Then
                strDownLoadFileName = "Masters"
                lblnSucess = True
            End If
            Me.Cursor = Cursors.WaitCursor

            ''''''''''''''''''Downloading Screens script

            If (chkScreens.Checked = True AndAlso pblnCalledFromFTP = False) OrElse _
            (pblnCalledFromFTP = True AndAlso pstrProcessName.Trim.ToUpper = "SCREENS") Then
                If IO.File.Exists(mstrFtpScreensFileName) Then
                    IO.File.SetAttributes(mstrFtpScreensFileName, IO.FileAttributes.Normal)
                    IO.File.Delete(mstrFtpScreensFileName)
                End If
                Try
                    lwbClient.DownloadFile(mstrHttpScriptFileLocation & "/" & mstrFtpScreensFileName, mstrFtpScreensFileName)
                    If IO.File.Exists(mstrFtpScreensFileName) Then
                        If IO.File.Exists(mstrFtpScreensFileName) Then
                            IO.File.SetAttributes(mstrFtpScreensFileName, IO.FileAttributes.Normal)
                        End If
                        If IO.File.Exists(DATABASE_FILE_SCREENS) Then
                            IO.File.SetAttributes(DATABASE_FILE_SCREENS, IO.FileAttributes.Normal)
                        End If
                        If IO.File.Exists(SCREENS_OLD_FILE) Then
                            IO.File.SetAttributes(SCREENS_OLD_FILE, IO.FileAttributes.Normal)
                        End If
                        If IO.File.Exists(DATABASE_FILE_SCREENS) Then
                            If IO.File.Exists(SCREENS_OLD_FILE) Then
                                IO.File.Delete(SCREENS_OLD_FILE)
                            End If
                            ' Unlike the masters step, a failed rename here is not caught on the
                            ' spot. It reaches the catch below, which reports it and marks Screens
                            ' as failed.
                            IO.File.Move(DATABASE_FILE_SCREENS, SCREENS_OLD_FILE)
                        End If
                        If IO.File.Exists(mstrFtpScreensFileName) Then
                            If UnZip(mstrFtpScreensFileName) = False Then
                                lblnSucess = False
                            End If
                        End If
                        Me.Cursor = Cursors.Default
                        CommonDialog.MyMessage.Show("Successfully download ScreenFields", "", GUI.Constants.MY_TITLE, CommonDialog.CustomDialogIcons.Exclamation)
                    End If
                Catch ex As Exception
                    lblnSucess = False
                    'message when the file is not present on the server
                    If Not ex.Message Is Nothing AndAlso ex.Message.Trim.Length > 0 AndAlso ex.Message.IndexOf("(404)") > 0 Then
                        CommonDialog.MyMessage.Show(mstrFtpScreensFileName & " Not found on the server. ", "", GUI.Constants.MY_TITLE, CommonDialog.CustomDialogIcons.Exclamation)
                    Else
                        CommonDialog.MyMessage.Show(ex.Message, "", GUI.Constants.MY_TITLE, CommonDialog.CustomDialogIcons.Exclamation)
                    End If
                    If IO.File.Exists(DATABASE_FILE_SCREENS) = False Then
                        If IO.File.Exists(SCREENS_OLD_FILE) Then
                            IO.File.Move(SCREENS_OLD_FILE, DATABASE_FILE_SCREENS)
                        End If
                    End If
                End Try

                If Not lblnSucess Then
                    ' The separator is always prepended, so a screens-only failure returns ",
                    ' Screens". Callers search with IndexOf, so the leading comma does not matter
                    ' to them.
                    strDownLoadFileName &= ", Screens"
                End If

            End If

            Me.Cursor = Cursors.Default
            btnDownload.Enabled = True
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            btnDownload.Enabled = True
            CommonDialog.MyMessage.Show("File could not be downloaded,Kindly logout and download Masters", "", GUI.Constants.MY_TITLE, CommonDialog.CustomDialogIcons.Information)
        End Try
        Return strDownLoadFileName
    End Function

    ''' <summary>
    ''' Extracts every entry of the archive pstrZipFileName into the startup folder,
    ''' overwriting files of the same name, through a 1 KB buffer. It returns False at the first
    ''' entry that fails, and entries already written stay on disk.
    ''' </summary>
    Public Function UnZip(ByVal pstrZipFileName As String) As Boolean
        Dim objFileStr As IO.FileStream
        Dim lobjFileOutStream As IO.FileStream = Nothing
        ' The archive is opened outside the Try, so a missing or locked archive throws to the
        ' caller instead of returning False.
        objFileStr = New IO.FileStream(pstrZipFileName, IO.FileMode.Open, System.IO.FileAccess.Read)

        Dim lobjZipInputStream As ICSharpCode.SharpZipLib.Zip.ZipInputStream
        Dim count As Integer, pobjFileItem As ICSharpCode.SharpZipLib.Zip.ZipEntry
        lobjZipInputStream = New ICSharpCode.SharpZipLib.Zip.ZipInputStream(objFileStr)
        Dim data(1023) As Byte
        Try
            pobjFileItem = lobjZipInputStream.GetNextEntry
            While Not pobjFileItem Is Nothing
                Try
                    ' The previous entry's output is closed before the next is opened, so at most
                    ' one output file is open at a time.
                    If Not lobjFileOutStream Is Nothing Then lobjFileOutStream.Close()
                    ' GetExtractPath throws for an entry that would land outside the startup
                    ' folder, and the inner catch turns that into a False result.
                    lobjFileOutStream = New IO.FileStream(GetExtractPath(Application.StartupPath, pobjFileItem.Name), FileMode.Create, System.IO.FileAccess.Write)
                    Do
                        ' Reads up to 1 KB at a time until Read returns 0 at the end of the entry;
                        ' the last Write of 0 bytes writes nothing.
                        count = lobjZipInputStream.Read(data, 0, data.Length)
                        lobjFileOutStream.Write(data, 0, count)
                    Loop While (count > 0)
                    pobjFileItem = lobjZipInputStream.GetNextEntry
                Catch ex As Exception
                    ' Exit Function still runs the Finally block, so all three streams are closed
                    ' on this path too.
                    Infrastructure.Logger.WriteLog("Error while Unzipping the file " & pobjFileItem.Name)
                    UnZip = False
                    Exit Function
                End Try

            End While
            UnZip = True
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error while unzipping the file." & ex.Message)
            UnZip = False
        Finally
            lobjZipInputStream.Close()
            If Not lobjFileOutStream Is Nothing Then
                lobjFileOutStream.Close()
            End If
            objFileStr.Close()
        End Try
    End Function

    ''' <summary>
    ''' Resolves an entry name against the base folder and rejects any result that leaves that
    ''' folder. The separator is appended so the prefix test cannot match a sibling folder: with
    ''' base C:\App, a target C:\App2\x.db fails against C:\App\. An entry ..\x.db resolves to
    ''' C:\x.db and throws. A rooted entry name replaces the base in Path.Combine and is rejected
    ''' the same way, while data\a.db gives C:\App\data\a.db.
    ''' </summary>
    Private Function GetExtractPath(ByVal pstrBaseFolder As String, ByVal pstrEntryName As String) As String
        Dim lstrBase As String = Path.GetFullPath(pstrBaseFolder)
        If Not lstrBase.EndsWith(Path.DirectorySeparatorChar.ToString()) Then
            lstrBase &= Path.DirectorySeparatorChar
        End If
        Dim lstrTarget As String = Path.GetFullPath(Path.Combine(lstrBase, pstrEntryName))
        If Not lstrTarget.StartsWith(lstrBase, StringComparison.OrdinalIgnoreCase) Then
            Throw New IOException("Zip entry lies outside the extraction folder: " & pstrEntryName)
        End If
        Return lstrTarget
    End Function

    ''' <summary>
    ''' Runs on the Download task. DownloadScript does the whole partial download using the shared
    ''' data object; any exception restores the cursor and button and is shown as a message.
    ''' </summary>
    Private Sub DeltaDownload()
        Try
            Dim lobjDownloadScript As DownloadScript = New DownloadScript(mobjGetDataForStocks)
            lobjDownloadScript.DeltaDownloadSecuritiesAndContracts()
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            btnDownload.Enabled = True
            CommonDialog.MyMessage.Show(ex.Message, "", GUI.Constants.MY_TITLE, CommonDialog.CustomDialogIcons.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Drives the form from code: it sets the option button and check boxes as a user would, then
    ''' calls the click handler directly. With both flags False, the click handler only shows its
    ''' warning. Downloads start on background tasks, so the method returns before they finish, and
    ''' it always returns False.
    ''' </summary>
    Public Function DownloadScripts(ByVal pblnMasters As Boolean, ByVal pblnScreens As Boolean, Optional ByVal pintDownloadType As DOWNLOAD_TYPE = DOWNLOAD_TYPE.Ftp) As Boolean
        If pintDownloadType = DOWNLOAD_TYPE.Ftp Then
            optFtp.Checked = True
        ElseIf pintDownloadType = DOWNLOAD_TYPE.Http Then
            optHttp.Checked = True
        ElseIf pintDownloadType = DOWNLOAD_TYPE.Partial Then
            optPartial.Checked = True
        End If
        chkMasters.Checked = pblnMasters
        chkScreens.Checked = pblnScreens
        btnDownload_Click(Me, New EventArgs())
        Return False
    End Function

    Private Sub GetMastersFileByFTP(ByVal pstrServerName As String, ByVal pstrUserName As String, _
                                                                    ByVal pstrPassword As String, _
                                                                        ByVal pstrFTPPath As String, _
                                                                    ByVal pstrFileName As String, _
                                                                    ByRef pstrReturnMessage As String)
        Try
            ' Handlers are attached before GetFTPFile is called, so events raised from the start
            ' of the transfer reach the form.
            Dim lobjFTP As New clsFTP(pstrServerName, pstrFTPPath, pstrUserName, pstrPassword, 0, pstrFileName, Application.StartupPath)
            ' The key is fixed, so a second Add without an earlier Clear throws, and the catch
            ' below only logs that.
            mFTPObjCol.Add("MasterFiles", lobjFTP)
            AddHandler lobjFTP.EInitialize, AddressOf ShowPbar
            AddHandler lobjFTP.EShowDownLoadRate, AddressOf ShowDownLoadRate
            AddHandler lobjFTP.EShowDownLoadStatus, AddressOf ShowDownloadStatus
            AddHandler lobjFTP.EDisableAbortDownload, AddressOf DisableAbortDownload
            ' Of the two transfers, only the masters one subscribes to DownloadRunning, and its
            ' handler does nothing.
            AddHandler lobjFTP.DownloadRunning, AddressOf Download_Running
            lobjFTP.GetFTPFile()

        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error in Prive GetMastersFileByFTP : " & ex.Message)
        End Try
    End Sub

    Private Sub GetScreensFileByFTP(ByVal pstrServerName As String, ByVal pstrUserName As String, _
                                                                    ByVal pstrPassword As String, _
                                                                    ByVal pstrFTPPath As String, _
                                                                    ByVal pstrFileName As String, _
                                                                    ByRef pstrReturnMessage As String)
        Dim lobjFTP As clsFTP = Nothing
        Try
            If lobjFTP IsNot Nothing Then
                lobjFTP.Dispose()
                lobjFTP = Nothing
            End If
            lobjFTP = New clsFTP(pstrServerName, pstrFTPPath, pstrUserName, pstrPassword, 0, pstrFileName, Application.StartupPath)
            mFTPObjCol.Add("ScreensFiles", lobjFTP)
            AddHandler lobjFTP.EInitialize, AddressOf ShowPbar
            AddHandler lobjFTP.EShowDownLoadRate, AddressOf ShowDownLoadRate
            AddHandler lobjFTP.EShowDownLoadStatus, AddressOf ShowDownloadStatus
            AddHandler lobjFTP.EDisableAbortDownload, AddressOf DisableAbortDownload
            lobjFTP.GetFTPFile()
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error in GetScreensFileByFTP : " & ex.Message)
        End Try
    End Sub

    Private Delegate Sub del_ShowPbar(ByVal pstrFileName As String)
    ''' <summary>
    ''' Hides Download and shows the progress panel of the file being started. The file name is
    ''' matched case-insensitively, so "masters.zip" matches a MastersFileName of "Masters.ZIP". Any
    ''' other name only hides the button.
    ''' </summary>
    Private Sub ShowPbar(ByVal pstrFileName As String)
        Dim lasynchResult As IAsyncResult
        If Me.InvokeRequired Then
            lasynchResult = BeginInvoke(New del_ShowPbar(AddressOf ShowPbar), pstrFileName)
            While Not (lasynchResult.IsCompleted)
                Thread.Sleep(5)
            End While
            EndInvoke(lasynchResult)
            Exit Sub
        End If
        btnDownload.Visible = False
        Select Case UCase(pstrFileName)
            Case UCase(MastersFileName)
                ' Both cases set the same height, so the form ends 250 pixels tall with one or
                ' both panels shown.
                Me.Height = 250
                lblMstrsDownloadStatus.Visible = False
                pnlMastersDownload.Location = New Point(6, 153)
                pnlMastersDownload.Visible = True
                lblMastersDownload.Visible = True
                pbarMastersDownload.Visible = True
                lblMastersDownload.Text = "Initializing...."
            Case UCase(ScreensFileName)
                Me.Height = 250
                lblScreensDownloadStatus.Visible = False
                pnlScreensDownload.Location = New Point(6, 185)
                pnlScreensDownload.Visible = True
                lblScreensDownload.Visible = True
                pbarScreensDownload.Visible = True
                lblScreensDownload.Text = "Initializing...."
        End Select
    End Sub

    Private Delegate Sub del_ShowDownLoadRate(ByVal pintDownloadRate As Integer, ByVal pstrMsg As String, ByVal pstrFileName As String)
    Private Sub ShowDownLoadRate(ByVal pintDownloadRate As Integer, ByVal pstrMsg As String, ByVal pstrFileName As String)
        Dim lasynchResult As IAsyncResult
        If Me.InvokeRequired Then
            lasynchResult = BeginInvoke(New del_ShowDownLoadRate(AddressOf ShowDownLoadRate), pintDownloadRate, pstrMsg, pstrFileName)
            While Not (lasynchResult.IsCompleted)
                Thread.Sleep(5)
            End While
            EndInvoke(lasynchResult)
            Exit Sub
        End If
        Select Case UCase(pstrFileName)
            Case UCase(MastersFileName)
                ' A rate of 40 and a message M give "Masters File: 40% completedM", with no
                ' separator before M. The rate goes straight into the progress bar, which throws
                ' if the rate lies outside the bar's Minimum to Maximum range.
                lblMastersDownload.Text = "Masters File: " & pintDownloadRate & "% completed" & pstrMsg
                pbarMastersDownload.Value = pintDownloadRate
            Case UCase(ScreensFileName)
                lblScreensDownload.Text = "Screens File: " & pintDownloadRate & "% completed" & pstrMsg
                pbarScreensDownload.Value = pintDownloadRate
        End Select
    End Sub

    Private Delegate Sub del_ShowDownloadStatus(ByVal pblnStatus As Boolean, ByVal pstrMsg As String, ByVal pstrFileName As String)
    ''' <summary>
    ''' Handles the end of one FTP transfer and decides the form's next state from mintFileCount and
    ''' mintStatusCnt.
    ''' </summary>
    Private Sub ShowDownloadStatus(ByVal pblnStatus As Boolean, ByVal pstrMsg As String, ByVal pstrFileName As String)
        Dim lasynchResult As IAsyncResult
        If Me.InvokeRequired Then
            lasynchResult = BeginInvoke(New del_ShowDownloadStatus(AddressOf ShowDownloadStatus), pblnStatus, pstrMsg, pstrFileName)
            While Not (lasynchResult.IsCompleted)
                Thread.Sleep(5)
            End While
            EndInvoke(lasynchResult)
            Exit Sub
        End If
        Try
            Select Case UCase(pstrFileName)
                Case UCase(MastersFileName)
                    pnlMastersDownload.Visible = False
                    lblMstrsDownloadStatus.Visible = True
                    lblMstrsDownloadStatus.Location = New Point(47, 160)
                    ' A failed FTP transfer retries the same file over HTTP on the UI thread. The
                    ' red error appears only when that retry also names this file in its return
                    ' value, so an unset HTTP location, which returns "", leaves the label blank.
                    If pblnStatus = False Then
                        If HTTPDownload(True, "MASTERS").IndexOf("Masters") > -1 Then
                            lblMstrsDownloadStatus.ForeColor = Color.Red
                            lblMstrsDownloadStatus.Text = "Error Occured While Downloading Masters File "
                        End If
                    Else
                        ' Disabling the check box makes FTPDownload skip this file on a later
                        ' retry.
                        chkMasters.Enabled = False
                        lblMstrsDownloadStatus.ForeColor = Color.Blue
                        lblMstrsDownloadStatus.Text = "Successfully Downloaded Masters File"
                    End If
                    mblnMstrsDownloadStatus = pblnStatus
                    mintStatusCnt += 1
                Case UCase(ScreensFileName)
                    pnlScreensDownload.Visible = False
                    lblScreensDownloadStatus.Visible = True
                    lblScreensDownloadStatus.Location = New Point(47, 190)
                    If pblnStatus = False Then
                        If HTTPDownload(True, "SCREENS").IndexOf("Screens") > -1 Then
                            lblScreensDownloadStatus.ForeColor = Color.Red
                            lblScreensDownloadStatus.Text = "Error Occured While Downloading Screens File "
                        End If
                    Else
                        chkScreens.Enabled = False
                        lblScreensDownloadStatus.ForeColor = Color.Blue
                        lblScreensDownloadStatus.Text = "Successfully Downloaded Screens File"
                    End If
                    mblnScreensDownloadStatus = pblnStatus
                    mintStatusCnt += 1
            End Select
            ' Worked case with both files selected: masters succeeds (count 1, Cancel re-enabled),
            ' then screens fails (count 2, Download shown again). A retry then has only screens
            ' enabled, so mintFileCount is 1 and a screens success closes the form.
            If mintFileCount = 2 Then
                If mblnMstrsDownloadStatus AndAlso mblnScreensDownloadStatus Then
                    Me.Close()
                ElseIf mintStatusCnt = 2 Then
                    btnDownload.Enabled = True
                    btnDownload.Visible = True
                    btnCancel.Enabled = True
                Else
                    btnCancel.Enabled = True
                End If
            End If
            ' With one file, success closes the form at once; a failure brings Download back after
            ' that first report.
            If mintFileCount = 1 Then
                If pblnStatus Then
                    Me.Close()
                Else
                    If mintStatusCnt = 1 Then
                        btnDownload.Enabled = True
                        btnDownload.Visible = True
                        btnCancel.Enabled = True
                    End If
                End If
            End If
        Catch ex As Exception
            ' Errors in this handler, including any that escape the HTTP fallback, are only
            ' logged.
            Infrastructure.Logger.WriteLog("Error while Downloading " & pstrFileName & " " & ex.Message.ToString)
        End Try
    End Sub

    Private Delegate Sub del_DisableAbortDownload()
    ''' <summary>
    ''' Runs when a transfer raises EDisableAbortDownload; ShowDownloadStatus later enables Cancel
    ''' again.
    ''' </summary>
    Private Sub DisableAbortDownload()
        Dim lasynchResult As IAsyncResult
        If Me.InvokeRequired Then
            lasynchResult = BeginInvoke(New del_DisableAbortDownload(AddressOf DisableAbortDownload), New Object() {})
            While Not (lasynchResult.IsCompleted)
                Thread.Sleep(5)
            End While
            EndInvoke(lasynchResult)
            Exit Sub
        End If
        btnCancel.Enabled = False
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' The flag is set before Close, so it is already True while the Closing handler disposes
        ' the transfers.
        mblnIsCancelDwdMastersClicked = True
        Me.Close()
    End Sub

    Private Sub frmDeltaDownload_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        'Indicates the download in progress and has to abort the download
        DisposeFTPDownloadObj()
    End Sub

    ''' <summary>
    ''' Disposes every registered transfer and empties the table. Exceptions are swallowed, so this
    ''' step cannot stop the form from closing.
    ''' </summary>
    Private Sub DisposeFTPDownloadObj()
        Dim lstrKey As String
        Try
            If (mFTPObjCol IsNot Nothing) And (mFTPObjCol.Count <> 0) Then
                For Each lstrKey In mFTPObjCol.Keys
                    CType(mFTPObjCol(lstrKey), clsFTP).Dispose()
                Next
            End If
            mFTPObjCol.Clear()
        Catch ex As Exception
        End Try
    End Sub

    Private Delegate Sub del_closeform()
    ''' <summary>
    ''' Public and thread-aware, so HTTPDownload can close the form from the Download task. The
    ''' calling thread waits until the UI thread has run Close.
    ''' </summary>
    Public Sub CloseForm()
        Dim lasynchResult As IAsyncResult
        If Me.InvokeRequired Then
            lasynchResult = BeginInvoke(New del_closeform(AddressOf CloseForm), New Object() {})
            While Not (lasynchResult.IsCompleted)
                Thread.Sleep(5)
            End While
            EndInvoke(lasynchResult)
            Exit Sub
        End If
        Me.Close()
    End Sub
    Private Sub Download_Running(ByVal pblnStatus As Boolean, ByVal pblnIsthroughExeption As Boolean)
    End Sub

    Private Delegate Sub del_ShowMEssageBox(ByVal MessageText As String, ByVal Title As String, ByVal MessageHeading As String, ByVal Icon As CommonDialog.CustomDialogIcons)
    ''' <summary>
    ''' Shows a CommonDialog message on the UI thread; a calling thread waits until that call
    ''' returns.
    ''' </summary>
    Private Sub ShowMessage(ByVal MessageText As String, ByVal Title As String, ByVal MessageHeading As String, ByVal Icon As CommonDialog.CustomDialogIcons)
        Dim lasynchResult As IAsyncResult
        If Me.InvokeRequired Then
            lasynchResult = BeginInvoke(New del_ShowMEssageBox(AddressOf ShowMessage), MessageText, Title, MessageHeading, Icon)
            While Not (lasynchResult.IsCompleted)
                Thread.Sleep(5)
            End While
            EndInvoke(lasynchResult)
            Exit Sub
        End If
        CommonDialog.MyMessage.Show(MessageText, Title, MessageHeading, Icon)
    End Sub
End Class
