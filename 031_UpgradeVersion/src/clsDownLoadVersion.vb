' Fetches an update archive from an FTP server, unpacks it into the application folder and then
' carries out the steps named in a configuration text file that the archive may bring.
' downloadFileTroughFtp asks for the file size, streams the file into memory and hands it to
' SaveDownloadedData, which writes it to disk and calls UnZip. UnZip must run its steps in order:
' UnzipFile first, then ReadConfigurationFile, then DeleteUserFolders and RunBatchFiles, which act
' on the shared flags and batch list that the reader fills. Progress and outcome reach the caller
' only through shared events, so every instance reports to the same subscribers.
Imports System.IO

Public Class clsDownLoadVersion
    ''' <summary>
    ''' Name of the archive both on the server and in the local startup folder.
    ''' </summary>
    Public Const FILE_VERSION As String = "Application_Version4.zip"
    Private Const mstrFTPDirectory As String = "Application_Version4"
    Private Const CHILKAT_FILE As String = "ICSharpCode.SharpZipLib.dll"
    ''' <summary>
    ''' Base name of the configuration file; ".txt" is appended and it is looked for in the startup
    ''' folder after extraction.
    ''' </summary>
    Private Shared mstrKeyFileName As String = "UpgradeVersionConfiguration"
    Private mstrFtpServer As String
    Private mstrFtpUserName As String
    Private mstrFtpPassword As String
    Private Shared mstrDeletSubFolderExeName As String = "DeleteSubDirectories"
    ''' <summary>
    ''' Set only by ReadConfigurationFile from an UPDATEDB line; keeps its previous value when the
    ''' file is absent.
    ''' </summary>
    Private Shared mblnUpdate_DBFolders As Boolean
    ''' <summary>
    ''' Reset at the start of each download and set once extraction returns, so DeleteUserFolders
    ''' acts only after a completed unzip.
    ''' </summary>
    Private Shared mblnSuccessFullDownload As Boolean
    ''' <summary>
    ''' Upper-cased batch names read after the ##BATCH_FILES marker; stays Nothing until a
    ''' configuration file has been read.
    ''' </summary>
    Private Shared mobjBatchFilesToRun As ArrayList

    ''' <summary>
    ''' Copies the server address and credentials from shared values when constructed, so
    ''' reassigning those values later does not change this instance.
    ''' </summary>
    Public Sub New()
        mstrFtpServer = gstrFtpServer
        mstrFtpUserName = gstrFtpUserName
        mstrFtpPassword = gstrFtpPassword
    End Sub

#Region "Events"
    Public Delegate Sub EInitializeEventHandler()
    Public Shared Event EInitialize As EInitializeEventHandler

    Public Delegate Sub EShowDownLoadRateEventHandler(ByVal pintDownloadRate As Integer, ByVal pstrBtyesRecvd As String)
    Public Shared Event EShowDownLoadRate As EShowDownLoadRateEventHandler

    Public Delegate Sub EShowDownLoadStatusEventHandler(ByVal pblnStatus As Boolean, ByVal pstrMsg As String)
    Public Shared Event EShowDownLoadStatus As EShowDownLoadStatusEventHandler

    Public Delegate Sub EShowIndividualFileDownloadEventHandler(ByVal pintFileCount As Int16)
    Public Shared Event EShowIndividualFileDownload As EShowIndividualFileDownloadEventHandler

    Public Delegate Sub EshowIndividualFileDownloadProgrsEventHandler(ByVal pintFileCount As Int16)
    Public Shared Event EshowIndividualFileDownloadProgrs As EshowIndividualFileDownloadProgrsEventHandler

#End Region

    ''' <summary>
    ''' Holds the whole archive in memory between the download loop and SaveDownloadedData.
    ''' </summary>
    Private downloadedData As Byte()

    ''' <summary>
    ''' Issues two requests: a passive-mode size query, then an active-mode download. A size of zero
    ''' or less stops the run with a failure status before any local file is touched.
    ''' </summary>
    Public Sub downloadFileTroughFtp()
        Threading.Thread.Sleep(2000)

        Dim blnSuccess As Boolean = True
        Dim intDataSize As Integer
        Dim intByteCount As Integer
        Dim bytesReceived As Integer = 0
        Dim percentComplete As Integer

        mblnSuccessFullDownload = False
        downloadedData = New Byte() {}


        Try
            System.Windows.Forms.Application.DoEvents()
            If Not mstrFtpServer.Contains("//") Then
                mstrFtpServer = "ftp://" & mstrFtpServer
            End If


            Dim request As System.Net.FtpWebRequest = System.Net.WebRequest.Create(mstrFtpServer & "/" & FILE_VERSION)
            RaiseEvent EInitialize()

            request.Method = System.Net.WebRequestMethods.Ftp.GetFileSize
            request.Credentials = New System.Net.NetworkCredential(mstrFtpUserName, mstrFtpPassword)
            request.UsePassive = True
            request.UseBinary = True
            request.KeepAlive = True
            Using sizeResponse As System.Net.WebResponse = request.GetResponse
                intDataSize = sizeResponse.ContentLength
            End Using
            If intDataSize <= 0 Then
                RaiseEvent EShowDownLoadStatus(False, "Error While Downloading ")
                System.Diagnostics.Debug.WriteLine("Version Download Error : Unable to Unlock Component")
                Exit Sub
            End If

            ' The backup folder is created before the old local archive is deleted.
            startUp.CreateBackUpFolder()

            Dim strZipFile As String = Path.Combine(Application.StartupPath, FILE_VERSION)
            If File.Exists(strZipFile) Then
                File.SetAttributes(strZipFile, FileAttributes.Normal)
                File.Delete(strZipFile)
            End If

            'Set the Ftp REquest Values
            Dim rqst As System.Net.FtpWebRequest = System.Net.WebRequest.Create(mstrFtpServer & "/" & FILE_VERSION)
            rqst.Method = System.Net.WebRequestMethods.Ftp.DownloadFile
            rqst.Credentials = New System.Net.NetworkCredential(mstrFtpUserName, mstrFtpPassword)
            rqst.UsePassive = False
            rqst.UseBinary = True
            rqst.KeepAlive = False

            Dim stream As System.IO.Stream

            'Get the Response stream
            Using response As System.Net.FtpWebResponse = rqst.GetResponse()
            stream = response.GetResponseStream()


            Dim msTmp As MemoryStream = New MemoryStream()
            ' An upper bound of 4096 gives a 4097-byte buffer.
            Dim buffer As Byte() = New Byte(4096) {}
            Do
                Application.DoEvents()

                intByteCount = stream.Read(buffer, 0, buffer.Length)
                ' A zero-byte read ends the stream; a final 100 percent is reported with the byte
                ' total.
                If intByteCount = 0 Then
                    RaiseEvent EShowDownLoadRate(100, bytesReceived)
                    Exit Do
                End If

                msTmp.Write(buffer, 0, intByteCount)
                bytesReceived = bytesReceived + intByteCount
                ' The division is floating-point and is rounded into the Integer, so 1000 of 3000
                ' bytes gives 33.33, reported as 33.
                percentComplete = CLng(bytesReceived) * 100 / intDataSize
                RaiseEvent EShowDownLoadRate(percentComplete, bytesReceived)
            Loop While (True)

            downloadedData = msTmp.ToArray()

            stream.Close()
            msTmp.Close()
            response.Close()
            End Using

            ' Runs after the response is disposed, so the network stream is already closed when
            ' the file is written and unzipped.
            SaveDownloadedData(strZipFile)
        Catch ex As Exception
            blnSuccess = False
            RaiseEvent EShowDownLoadStatus(False, "Error While Downloading ")
            System.Diagnostics.Debug.WriteLine("Error in DownloadFileThroughFTP " & FILE_VERSION & " " & ex.Message.ToString)
        End Try

        ' Raised whenever no exception reached this method, including when unzipping reported
        ' failure, because UnZip handles its own errors; on success subscribers see the success
        ' message first and "CLOSE" after it.
        If blnSuccess = True Then
            RaiseEvent EShowDownLoadStatus(True, "CLOSE")
        End If
    End Sub


    ''' <summary>
    ''' Writes the buffered archive over any file at the path and unzips it with 1024-byte reads; an
    ''' empty buffer only shows a message box.
    ''' </summary>
    Private Sub SaveDownloadedData(ByVal sFilename As String)
        If Not downloadedData Is Nothing AndAlso downloadedData.Length <> 0 Then
            System.Windows.Forms.Application.DoEvents()

            Dim oFileStrm As FileStream
            oFileStrm = New FileStream(sFilename, FileMode.Create)
            oFileStrm.Write(downloadedData, 0, downloadedData.Length)
            oFileStrm.Flush()
            oFileStrm.Close()

            If UnZip(sFilename, 1024) Then
                RaiseEvent EShowDownLoadStatus(True, "downlod Successfully")
            End If
        Else
            MessageBox.Show("No File was Downloaded Yet!")
        End If
    End Sub

    ''' <summary>
    ''' Returns the result of UnzipFile, which is True or an exception. The configuration,
    ''' folder-deletion and batch steps each catch their own errors, so a failure there still leaves
    ''' the result True. Any exception from extraction gives False and a failure status.
    ''' </summary>
    Public Shared Function UnZip(ByVal SrcFile As [String], ByVal BufferSize As Integer) As Boolean
        Try
            Trace.WriteLine("Attempting to Unzip")

            UnZip = UnzipFile(SrcFile, BufferSize)
            mblnSuccessFullDownload = True

            Trace.WriteLine("Unziping Completed")
            Trace.WriteLine("ReadConfiguration File")
            ReadConfigurationFile()
            Trace.WriteLine("Deleting User Folders")
            DeleteUserFolders()
            Trace.WriteLine("Run Batch File")
            RunBatchFiles()

        Catch ex As Exception
            UnZip = False
            RaiseEvent EShowDownLoadStatus(False, "Problem in unzipping the Application Master file")
            Trace.WriteLine("Error while unzipping." & ex.Message)

        End Try
    End Function

    ''' <summary>
    ''' Reads entries in order and sorts them three ways by name: with no "/" a file in the startup
    ''' folder, ending in "/" a folder, otherwise a file in a subfolder. Errors other than a refused
    ''' path are kept and rethrown after the streams close.
    ''' </summary>
    Public Shared Function UnzipFile(ByVal SrcFile As [String], ByVal BufferSize As Integer) As Boolean
        Dim osrcstream As New FileStream(SrcFile, FileMode.Open, FileAccess.Read)
        Dim ozipstream As New ICSharpCode.SharpZipLib.Zip.ZipInputStream(osrcstream)
        Dim ofldstream As FileStream = Nothing
        Dim oexception As Exception = Nothing
        Dim bln As Boolean = True

        Try
            Dim data(BufferSize - 1) As Byte
            Dim entity As ICSharpCode.SharpZipLib.Zip.ZipEntry

            entity = ozipstream.GetNextEntry
            While Not entity Is Nothing

                Try
                    ' Every entry path passes through GetExtractPath, which refuses any target
                    ' that resolves outside the startup folder.
                    If Not entity.Name.Contains("/") Then
                        ofldstream = New FileStream(GetExtractPath(entity.Name), FileMode.Create, FileAccess.Write)

                        Dim len As Integer
                        Do
                            Array.Clear(data, 0, data.Length - 1)
                            ' Each entry is copied until Read returns 0; writing that final
                            ' zero-length chunk changes nothing.
                            len = ozipstream.Read(data, 0, data.Length)
                            ofldstream.Write(data, 0, len)
                            ofldstream.Flush()
                        Loop While len > 0
                    Else
                        If entity.Name.Trim.LastIndexOf("/") = entity.Name.Trim.Length - 1 Then
                            ' The trailing slash is removed first, so "data/" creates the folder
                            ' "data".
                            Directory.CreateDirectory(GetExtractPath(entity.Name.Remove(entity.Name.Length - 1, 1)))
                        Else
                            Dim strDirectoryName As String = entity.Name.Replace("/", "\")

                            ' The subfolder must already exist, normally from an earlier folder
                            ' entry; otherwise the open throws and, not matching the refusal
                            ' message, ends extraction.
                            ofldstream = New FileStream(GetExtractPath(strDirectoryName), FileMode.Create, FileAccess.Write)

                            Dim len As Integer
                            Do
                                Array.Clear(data, 0, data.Length - 1)
                                len = ozipstream.Read(data, 0, data.Length)
                                ofldstream.Write(data, 0, len)
                                ofldstream.Flush()
                            Loop While len > 0
                        End If

                    End If

                Catch ex As Exception
                    Trace.WriteLine(" Error while unzipping the file  " & entity.Name)
                    ' An entry that GetExtractPath refuses is skipped; any other failure ends the update.
                    If Not ex.Message.StartsWith("Entry lies outside the application folder") Then Throw

                Finally
                    ' Closing here keeps the stream from staying open into the next entry, and
                    ' setting it to Nothing prevents a second close in the outer Finally.
                    If Not ofldstream Is Nothing Then
                        ofldstream.Close()
                        ofldstream = Nothing
                    End If

                End Try

                entity = ozipstream.GetNextEntry
            End While

        Catch ex As Exception
            oexception = ex
            bln = False

        Finally
            ozipstream.Close()

            If Not ofldstream Is Nothing Then
                ofldstream.Close()
            End If

            osrcstream.Close()
        End Try

        If Not oexception Is Nothing Then
            Throw oexception
        End If


        UnzipFile = bln
    End Function

    ''' <summary>
    ''' Resolves the entry against the startup folder and rejects anything outside it. With base
    ''' "C:\App\", "lib/a.dll" gives "C:\App\lib\a.dll" and is accepted, while "../a.dll" gives
    ''' "C:\a.dll"; "C:\a.dll\" does not start with "C:\App\", so it throws. The trailing separator
    ''' on the base stops a sibling such as "C:\AppX" from matching.
    ''' </summary>
    Private Shared Function GetExtractPath(ByVal pstrEntryName As String) As String
        Dim strBase As String = Path.GetFullPath(Application.StartupPath)
        If Not strBase.EndsWith(Path.DirectorySeparatorChar) Then
            strBase = strBase & Path.DirectorySeparatorChar
        End If
        Dim strTarget As String = Path.GetFullPath(Path.Combine(strBase, pstrEntryName.Replace("/", Path.DirectorySeparatorChar)))
        If Not (strTarget & Path.DirectorySeparatorChar).StartsWith(strBase, StringComparison.OrdinalIgnoreCase) Then
            Throw New IOException("Entry lies outside the application folder: " & pstrEntryName)
        End If
        Return strTarget
    End Function

    ''' <summary>
    ''' Reads line by line and ignores blank lines. "UpdateDB=True" sets the folder flag, and any
    ''' other UPDATEDB line clears it. After a "##BATCH_FILES" line, every remaining non-blank line
    ''' is stored upper-cased as a batch name. Read errors are only logged.
    ''' </summary>
    Private Shared Sub ReadConfigurationFile()
        Dim strReadLine As String
        Dim blnReadBatchFiles As Boolean
        Dim oStreamRdr As StreamReader = Nothing

        Try
            If File.Exists(Application.StartupPath & "\" & mstrKeyFileName & ".txt") Then
                ' A new list replaces the previous one only when the file exists.
                mobjBatchFilesToRun = New ArrayList
                oStreamRdr = File.OpenText(Application.StartupPath & "\" & mstrKeyFileName & ".txt")
                While oStreamRdr.Peek <> -1
                    strReadLine = oStreamRdr.ReadLine()

                    If strReadLine.Trim.Length > 0 Then

                        If blnReadBatchFiles Then
                            mobjBatchFilesToRun.Add(strReadLine.Trim.ToUpper)

                        Else
                            'Checking whether an entry for Update DB folders or not.
                            If strReadLine.Trim.ToUpper.StartsWith("UPDATEDB") Then
                                If strReadLine.Trim.ToUpper.IndexOf("TRUE") > -1 Then
                                    mblnUpdate_DBFolders = True
                                Else
                                    mblnUpdate_DBFolders = False
                                End If
                            ElseIf strReadLine.Trim.ToUpper = "##BATCH_FILES" Then
                                blnReadBatchFiles = True
                            End If

                        End If

                    End If

                End While
            End If
        Catch ex As Exception
            System.Diagnostics.Debug.WriteLine("Error while reading the " & mstrKeyFileName & " file" & ex.Message)
        Finally
            If Not oStreamRdr Is Nothing Then
                oStreamRdr.Close()
                oStreamRdr = Nothing
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Each listed name is looked up as NAME.BAT in the startup folder, and missing files are
    ''' skipped. Shell is called without waiting, so the batch files can run at the same time as
    ''' each other and as this code.
    ''' </summary>
    Private Shared Sub RunBatchFiles()
        Try
            If Not mobjBatchFilesToRun Is Nothing AndAlso mobjBatchFilesToRun.Count > 0 Then
                For intCount As Integer = 0 To mobjBatchFilesToRun.Count - 1
                    If File.Exists(Application.StartupPath & "\" & mobjBatchFilesToRun(intCount) & ".BAT") Then
                        File.SetAttributes(Application.StartupPath & "\" & mobjBatchFilesToRun(intCount) & ".BAT", FileAttributes.Normal)
                        Call Shell(Application.StartupPath & "\" & mobjBatchFilesToRun(intCount) & ".BAT" & "", AppWinStyle.Hide, False)
                    End If
                Next
            End If
        Catch ex As Exception
            Trace.WriteLine("Error in RunBatchFiles" & ex.Message)

        End Try
    End Sub

    ''' <summary>
    ''' Needs both the UPDATEDB flag and a completed unzip. It starts the folder-deletion program,
    ''' pauses half a second and deletes the configuration file. Because the batch list is already
    ''' in memory, deleting that file does not stop RunBatchFiles, which runs afterwards.
    ''' </summary>
    Private Shared Sub DeleteUserFolders()
        Try
            If mblnUpdate_DBFolders AndAlso mblnSuccessFullDownload Then
                If File.Exists(Application.StartupPath & "\" & mstrDeletSubFolderExeName & ".exe") Then
                    Process.Start(Path.Combine(Application.StartupPath, mstrDeletSubFolderExeName & ".exe"))
                    System.Threading.Thread.Sleep(500)
                    File.Delete(Application.StartupPath & "\" & mstrKeyFileName & ".txt")
                End If
                ' Runs whenever both flags are set, whether or not the program was found; all
                ' errors are only logged.
                File.Delete(Application.StartupPath & "\" & mstrDeletSubFolderExeName & ".exe")
            End If
        Catch ex As Exception
            System.Diagnostics.Debug.WriteLine("Error while Calling DeleteSubFolders or deleting the Flag File" & ex.Message)
        End Try
    End Sub

End Class
