' Downloads a compressed file from an FTP server, saves it locally and unpacks its entries into
' the application's startup folder, reporting progress and outcome through events. The
' parameterless downloadFileTroughFtp reads host, file and credentials from the properties filled
' by the constructor. Its overload takes them as arguments and, on any failure, falls back to
' HTTPDownload from a web location. Both first ask the server for the file size, then read the
' body into memory in 1024-byte blocks, keep it in downloadedData and pass it to
' SaveDownloadedData, which writes the file and calls UnZip. Proxy credentials for HTTPDownload
' must be set with SetDownloadParameters beforehand, and the SSL choice for the property-driven
' path comes from the UseSecureFTP app setting read at construction.
Option Explicit On

Imports System
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports System.Text
Imports System.IO
Imports System.ComponentModel
Imports CommonDialog
Imports Infrastructure

Public Class clsFTP
    Implements IDisposable

#Region "Member Variables"
    Private m_sRemoteHost As String
    Private m_sRemotePath As String
    Private m_sRemoteUser As String
    Private m_FileName As String
    Private m_AppPath As String
    Private m_sRemotePassword As String
    Private m_sMess As String
    Private m_iRemotePort As Integer
    Private m_iBytes As Integer
    Private m_objClientSocket As Socket
    Private m_iRetValue As Integer
    Private m_bLoggedIn As Boolean
    Private m_sMes As String
    Private m_sReply As String
    Public Const BLOCK_SIZE As Integer = 512
    ''' <summary>
    ''' Declared with upper bound BLOCK_SIZE, so the array holds 513 bytes, not 512.
    ''' </summary>
    Dim m_aBuffer(BLOCK_SIZE) As [Byte]
    Dim ASCII As Encoding = Encoding.ASCII
    Public flag_bool As Boolean

    Private m_sMessageString As String

    ''' <summary>
    ''' Read only by the property-driven download path to set EnableSsl; it stays False unless
    ''' ReadSecureFTPFlag reads True from the config file.
    ''' </summary>
    Dim mblnUseSecureFTP As Boolean

#End Region

    ''' <summary>
    ''' Ports of zero or below fall back to 21, the standard FTP control port; the RemotePort setter
    ''' applies no such check. The SSL flag is read last, so a config error only gets logged and
    ''' leaves the fields already set.
    ''' </summary>
    Public Sub New(ByVal sRemoteHost As String, ByVal sRemotePath As String, ByVal sRemoteUser As String, ByVal sRemotePassword As String, ByVal iRemotePort As Integer, ByVal sRemoteFileName As String, ByVal sAppPath As String)

        m_sRemoteHost = sRemoteHost
        m_sRemotePath = sRemotePath
        m_sRemoteUser = sRemoteUser
        m_sRemotePassword = sRemotePassword
        m_sMessageString = ""
        If iRemotePort > 0 Then
            m_iRemotePort = iRemotePort
        Else
            m_iRemotePort = 21
        End If

        m_bLoggedIn = False
        m_FileName = sRemoteFileName
        m_AppPath = sAppPath

        ReadSecureFTPFlag()
    End Sub

    ''' <summary>
    ''' Leaves every field at its default, with SSL off because ReadSecureFTPFlag is not called;
    ''' callers must fill the properties before downloading.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' AppSettingsReader.GetValue throws when the UseSecureFTP key is missing or cannot convert to
    ''' Boolean; the exception is logged and the flag keeps its previous value, which is False on a
    ''' fresh instance.
    ''' </summary>
    Public Sub ReadSecureFTPFlag()
        Dim appSettingReader As System.Configuration.AppSettingsReader

        Try
            appSettingReader = New System.Configuration.AppSettingsReader()
            mblnUseSecureFTP = CBool(appSettingReader.GetValue("UseSecureFTP", GetType(Boolean)))
        Catch ex As Exception
            Logger.WriteLog("Error while reading UseSecureFTP from config file." + ex.Message)
        End Try

    End Sub

#Region "Public Properties"

    'Getter and setter of RemoteHostFTPServer
    Public Property RemoteHostFTPServer() As String
        Get
            Return m_sRemoteHost
        End Get
        Set(ByVal value As String)
            m_sRemoteHost = value
        End Set
    End Property

    'Getter and setter of RemotePort
    Public Property RemotePort() As Integer
        Get
            Return m_iRemotePort
        End Get
        Set(ByVal value As Integer)
            m_iRemotePort = value
        End Set
    End Property

    'Getter and setter of RemotePath
    Public Property RemotePath() As String
        Get
            Return m_sRemotePath
        End Get
        Set(ByVal value As String)
            m_sRemotePath = value
        End Set
    End Property

    'Getter and setter of RemotePassword
    Public Property RemotePassword() As String
        Get
            Return m_sRemotePassword
        End Get
        Set(ByVal value As String)
            m_sRemotePassword = value
        End Set
    End Property

    'Getter and setter of RemoteUser
    Public Property RemoteUser() As String
        Get
            Return m_sRemoteUser
        End Get
        Set(ByVal value As String)
            m_sRemoteUser = value
        End Set
    End Property

    'Getter and setter of RemoteFileName
    Public Property RemoteFileName() As String
        Get
            Return m_FileName
        End Get
        Set(ByVal value As String)
            m_FileName = value
        End Set
    End Property

    'Getter and setter of ApplicationPath
    Public Property ApplicationPath() As String
        Get
            Return m_AppPath
        End Get
        Set(ByVal value As String)
            m_AppPath = value
        End Set
    End Property

    Public Property MessageString() As String
        Get
            Return m_sMessageString
        End Get
        Set(ByVal value As String)
            m_sMessageString = value
        End Set
    End Property
#End Region

#Region "Public Events Definition"
    ' Will be raised to inform the intial preparation of downloading.
    Public Event EInitialize(ByVal pstrFileName As String)

    ' Will be raised with the current download progress in percent.
    Public Event EShowDownLoadRate(ByVal pintDownloadRate As Integer, ByVal pstrBtyesRecvd As String, ByVal pstrFileName As String)

    ' Will be raised to report the status of a download or unzip.
    Public Event EShowDownLoadStatus(ByVal pblnStatus As Boolean, ByVal pstrMsg As String, ByVal pstrFileName As String)

    Public Event EDisableAbortDownload()

    ' Will be raised on succesful completion.
    Public Event Completed()

    ' Raised to inform states during work in progress.
    Public Event DownloadRunning(ByVal pblnStatus As Boolean, ByVal pblnIsthroughExeption As Boolean)
#End Region


#Region "Public Methods"

    Private mthDownload As Thread

    ''' <summary>
    ''' Holds the whole downloaded body between the read loop and SaveDownloadedData; each download
    ''' resets it to an empty array before any network call.
    ''' </summary>
    Private downloadedData() As Byte

    Dim mobjGetDataForStocks As DataForStocks.GetDataForStocks = Nothing

    ''' <summary>
    ''' Get the file trought FTP
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub GetFTPFile()
        downloadFileTroughFtp()
    End Sub

    ''' <summary>
    ''' Uses the instance properties for host, file and credentials. A failure at any step only
    ''' raises EShowDownLoadStatus with False, so this path has no HTTP fallback.
    ''' </summary>
    Public Sub downloadFileTroughFtp()
        downloadedData = New Byte() {}
        Try
            If Not RemoteHostFTPServer.Contains("//") Then
                RemoteHostFTPServer = "ftp://" + RemoteHostFTPServer
            End If

            Dim requestLength As System.Net.FtpWebRequest = TryCast(WebRequest.Create(RemoteHostFTPServer & "/" & RemoteFileName), FtpWebRequest)

            ' SIZE returns only the remote length, used below as the denominator for the
            ' percentage; if it fails, no data is fetched and the Catch reports the error.
            requestLength.Method = "SIZE"
            requestLength.Credentials = New NetworkCredential(RemoteUser, RemotePassword)
            requestLength.UsePassive = True
            requestLength.UseBinary = True
            requestLength.KeepAlive = True
            requestLength.EnableSsl = mblnUseSecureFTP
            Dim totalBytes As Integer
            Using sizeResponse As WebResponse = requestLength.GetResponse()
                ' ContentLength is a Long; CInt throws for sizes beyond Integer range, which also
                ' ends in the Catch.
                totalBytes = CInt(sizeResponse.ContentLength)
            End Using

            RaiseEvent EInitialize(RemoteFileName)

            Dim totalRecieved As Integer = 0

            'Object for requesting the download
            Dim request As FtpWebRequest = TryCast(WebRequest.Create(RemoteHostFTPServer & "/" & RemoteFileName), FtpWebRequest)

            ' Set Authentication and Request method
            request.Method = WebRequestMethods.Ftp.DownloadFile
            request.Credentials = New NetworkCredential(RemoteUser, RemotePassword)
            request.UsePassive = False
            request.UseBinary = True
            ' With KeepAlive off, the control connection is closed once this response is closed.
            request.KeepAlive = False
            request.EnableSsl = mblnUseSecureFTP

            'Ref to the response stream
            Dim response As FtpWebResponse = TryCast(request.GetResponse(), FtpWebResponse)

            Dim responseStream As Stream = response.GetResponseStream()

            Dim memoryStream As New MemoryStream()
            Dim byteBuffer As Byte() = New Byte(1023) {}
            Dim readedBytes As Integer
            Dim actualRate As Integer

            While True
                ' Pumps the Windows message loop between blocks so progress event handlers can
                ' repaint when this runs on the UI thread.
                System.Windows.Forms.Application.DoEvents()
                ' Read may return fewer than 1024 bytes; only readedBytes bytes are copied, and a
                ' return of 0 marks the end of the stream.
                readedBytes = responseStream.Read(byteBuffer, 0, byteBuffer.Length)

                'Nothing to download then
                If readedBytes = 0 Then

                    ' Completed fires before the data is saved and unzipped, so listeners see it
                    ' ahead of the UnZip status events.
                    RaiseEvent Completed()
                    System.Windows.Forms.Application.DoEvents()

                    Exit While
                End If

                memoryStream.Write(byteBuffer, 0, readedBytes)

                totalRecieved += readedBytes

                ' Percentage of the SIZE total, e.g. 512 of 2048 bytes gives 25. VB's / yields a
                ' Double that CInt rounds; a total of 0 makes the value infinite, CInt then throws
                ' and the Catch reports failure.
                actualRate = CInt(totalRecieved * 100 / totalBytes)


                RaiseEvent EShowDownLoadRate(actualRate, String.Empty, RemoteFileName)

            End While


            ' The body is copied out of the memory stream before the streams are closed, so saving
            ' works from memory alone.
            downloadedData = memoryStream.ToArray()

            responseStream.Close()
            memoryStream.Close()
            response.Close()
            SaveDownloadedData(RemoteFileName)

        Catch ex As Exception
            RaiseEvent EShowDownLoadStatus(False, "Error While Downloading ", RemoteFileName)
        End Try
    End Sub

    ''' <summary>
    ''' Releases nothing itself; it only tells the garbage collector that no finalizer needs to run.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            GC.SuppressFinalize(Me)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Get file via FTP
    ''' </summary>
    ''' <param name="FTPAddress">Address of the FTP host</param>
    ''' <param name="filename">Name of the file to download</param>
    ''' <param name="username">Username to FTP host</param>
    ''' <param name="password">Password to FTP host</param>
    ''' <remarks></remarks>
    Public Sub downloadFileTroughFtp(ByVal FTPAddress As String, ByVal filename As String, ByVal username As String, ByVal password As String, ByVal worker As BackgroundWorker, ByVal HttpFileLocation As String)
        ' Argument-driven variant. When a worker is given, it receives the same progress values as
        ' the events, so it must have WorkerReportsProgress enabled; a ReportProgress exception
        ' would also switch to the HTTP fallback.
        downloadedData = New Byte() {}
        ' Declared outside the Try so the Catch can close a connection opened before the failure.
        Dim response As FtpWebResponse = Nothing
        Try
            ' Only the local parameter gets the scheme prefix here; the RemoteHostFTPServer
            ' property is left untouched.
            If Not FTPAddress.Contains("//") Then
                FTPAddress = "ftp://" + FTPAddress
            End If

            ' Create Request for download length
            Dim requestLength As System.Net.FtpWebRequest = TryCast(WebRequest.Create(FTPAddress & "/" & filename), FtpWebRequest)
            requestLength.Method = "SIZE"
            requestLength.Credentials = New NetworkCredential(username, password)
            requestLength.UsePassive = True
            requestLength.UseBinary = True
            requestLength.KeepAlive = True
            Dim totalBytes As Integer
            Using sizeResponse As WebResponse = requestLength.GetResponse()
                totalBytes = CInt(sizeResponse.ContentLength)
            End Using

            Dim totalRecieved As Integer = 0


            'Object for requesting the download
            Dim request As FtpWebRequest = TryCast(WebRequest.Create(FTPAddress & "/" & filename), FtpWebRequest)

            ' Set Authentication and Request method
            request.Method = WebRequestMethods.Ftp.DownloadFile
            request.Credentials = New NetworkCredential(username, password)
            request.UsePassive = False
            request.UseBinary = True
            request.KeepAlive = False

            'Ref to the response stream
            response = TryCast(request.GetResponse(), FtpWebResponse)

            Dim responseStream As Stream = response.GetResponseStream()

            Dim memoryStream As New MemoryStream()
            Dim byteBuffer As Byte() = New Byte(1023) {}
            Dim readedBytes As Integer
            Dim actualRate As Integer

            While True
                readedBytes = responseStream.Read(byteBuffer, 0, byteBuffer.Length)

                'Nothing to download then
                If readedBytes = 0 Then

                    ' Completion reports 100 to both the worker and the event; the empty strings
                    ' leave the byte count and file name blank for listeners.
                    If Not worker Is Nothing Then
                        worker.ReportProgress(100)
                    Else
                    End If

                    RaiseEvent EShowDownLoadRate(100, "", "")

                    Exit While
                End If

                memoryStream.Write(byteBuffer, 0, readedBytes)

                totalRecieved += readedBytes

                actualRate = CInt(totalRecieved * 100 / totalBytes)

                RaiseEvent EShowDownLoadRate(actualRate, "", "")

                If Not worker Is Nothing Then
                    worker.ReportProgress(actualRate)
                Else
                End If

            End While

            downloadedData = memoryStream.ToArray()
            responseStream.Close()

            memoryStream.Close()
            response.Close()

            SaveDownloadedData(filename)

        Catch ex As Exception
            Try
                ' Closing runs in its own Try so that an error while closing cannot block the
                ' fallback below.
                If response IsNot Nothing Then response.Close()
            Catch
            End Try

            ' -1 tells progress listeners that the FTP attempt failed before the HTTP attempt
            ' starts; HTTPDownload later reports 100 or 0 by itself.
            RaiseEvent EShowDownLoadRate(-1, "", "")
            If Not worker Is Nothing Then
                worker.ReportProgress(-1)
            Else
            End If
            HTTPDownload(filename, HttpFileLocation, worker)
        End Try
        username = String.Empty
        password = String.Empty
    End Sub

    ''' <summary>
    ''' Save the file
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SaveDownloadedData(ByVal sFilename As String)

        ' Nothing is written when the body is empty, so a zero-length download shows the message
        ' box instead of being unzipped.
        If Not (downloadedData Is Nothing OrElse downloadedData.Length = 0) Then
            System.Windows.Forms.Application.DoEvents()
            ' The path is relative, so the archive is written to the process's current directory;
            ' FileMode.Create overwrites an older copy.
            Dim fStream As New FileStream(sFilename, FileMode.Create)

            fStream.Write(downloadedData, 0, downloadedData.Length)
            fStream.Close()

            ' DstFile is passed empty because UnZip places each entry by its own name under the
            ' startup folder.
            UnZip(sFilename, "", 1024)

        Else
            MyMessage.Show("No File was Downloaded Yet !!!", GUI.Constants.MY_TITLE, "File Downloading", CustomDialogIcons.Information)
        End If
    End Sub

#End Region

#Region "Zip/UnZip"

    ''' <summary>
    ''' Zip the file
    ''' </summary>
    ''' <param name="SrcFile"></param>
    ''' <param name="DstFile"></param>
    ''' <param name="BufferSize"></param>
    ''' <remarks></remarks>
    Public Shared Sub Zip(ByVal SrcFile As String, _
                          ByVal DstFile As String, _
                          ByVal BufferSize As Integer)
        ' Writes SrcFile as the single entry of a new zip at DstFile, named by the source file
        ' name without its folder.
        Dim iBytesRead As Integer
        Dim FReader As IO.FileStream = New IO.FileStream(SrcFile, _
                                                         IO.FileMode.Open, _
                                                         IO.FileAccess.Read)

        Dim FWriter As IO.FileStream = New IO.FileStream(DstFile, _
                                                         IO.FileMode.Create, _
                                                         IO.FileAccess.Write)
        'Creating StreamWriter
        Dim ZOut As New ICSharpCode.SharpZipLib.Zip.ZipOutputStream(FWriter)

        Dim BffWrite(0 To BufferSize - 1) As Byte
        Dim zipentry As New ICSharpCode.SharpZipLib.Zip.ZipEntry _
        (IO.Path.GetFileName(SrcFile))
        ZOut.PutNextEntry(zipentry)

        ' The last pass reads 0 bytes and writes nothing, then the loop ends.
        Do
            'Reading File
            iBytesRead = FReader.Read(BffWrite, 0, BffWrite.Length)

            'Writing File
            ZOut.Write(BffWrite, 0, iBytesRead)
        Loop While iBytesRead > 0

        ' Closing ZOut first completes the zip structure before the underlying file streams are
        ' closed.
        ZOut.Close()
        FWriter.Close()
        FReader.Close()

    End Sub


    ''' <summary>
    ''' Unzip the file
    ''' </summary>
    ''' <param name="SrcFile"></param>
    ''' <param name="DstFile"></param>
    ''' <param name="BufferSize"></param>
    ''' <remarks></remarks>
    Public Sub UnZip(ByVal SrcFile As String, _
                          ByVal DstFile As String, _
                          ByVal BufferSize As Integer)

        ' These streams are opened before the Try, so a missing or unreadable SrcFile throws
        ' straight to the caller without raising any status event.
        Dim fs As New FileStream(SrcFile, FileMode.Open, FileAccess.Read)
        Dim ZIn As New ICSharpCode.SharpZipLib.Zip.ZipInputStream(fs)
        Dim FWriter As FileStream = Nothing
        Dim data() As Byte
        Dim theEntry As ICSharpCode.SharpZipLib.Zip.ZipEntry
        Dim tempFile As IO.FileInfo
        Dim size As Integer

        Try

            ' DownloadRunning(True, False) marks the start; each later exit raises it with False,
            ' and the second argument is True when an error ended the work.
            RaiseEvent DownloadRunning(True, False)

            ' An upper bound of BufferSize - 1 gives exactly BufferSize bytes, e.g. 1024 slots for
            ' the 1024 that the callers pass.
            ReDim data(BufferSize - 1)

            theEntry = ZIn.GetNextEntry()
            Do Until theEntry Is Nothing
                Try
                    ' Each entry is written under the startup folder by its own name,
                    ' overwriting any existing file. Only the most recent entry stream is kept
                    ' in FWriter for the final close.
                    If Not FWriter Is Nothing Then FWriter.Close()
                    ' ResolveEntryPath throws for names that resolve outside the startup folder,
                    ' and the inner Catch turns that into a failure report.
                    FWriter = New FileStream(ResolveEntryPath(theEntry.Name), FileMode.Create, FileAccess.Write)

                    ' ZIn.Read returns decompressed bytes of the current entry only and 0 at its
                    ' end, so each output file gets just its own content.
                    Do
                        size = ZIn.Read(data, 0, data.Length)
                        FWriter.Write(data, 0, size)
                    Loop While size > 0

                    theEntry = ZIn.GetNextEntry()
                Catch exc As Exception
                    RaiseEvent DownloadRunning(False, True)
                    RaiseEvent EShowDownLoadStatus(False, "Problem in unzipping the master file", SrcFile)
                    Logger.WriteLog("Error while Unzipping the file " & theEntry.Name)
                    ' Exit Sub still runs the Finally, which closes the archive and the last
                    ' output file; entries already extracted stay on disk.
                    Exit Sub
                End Try
            Loop

            ' Closed here so that the files are released before masters.db is touched below;
            ' Finally closes them once more.
            If Not ZIn Is Nothing Then ZIn.Close()
            If Not FWriter Is Nothing Then FWriter.Close()
            If Not fs Is Nothing Then fs.Close()

            ' If masters.db exists under the startup folder, its attributes are reset to Normal,
            ' which clears a read-only flag among others.
            If IO.File.Exists(Windows.Forms.Application.StartupPath & "\" & "masters.db") Then
                IO.File.SetAttributes(Windows.Forms.Application.StartupPath & "\" & "masters.db", FileAttributes.Normal)
            End If
            tempFile = New IO.FileInfo(Windows.Forms.Application.StartupPath & "\" & "masters.db")
            tempFile.Refresh()

            ' Success is reported only after every entry has been extracted without an exception.
            RaiseEvent EShowDownLoadStatus(True, "Master download Successfully", SrcFile)
            RaiseEvent DownloadRunning(False, False)

        Catch exc As Exception
            RaiseEvent DownloadRunning(False, True)
            RaiseEvent EShowDownLoadStatus(False, "Problem in unzipping the master file", SrcFile)
            Logger.WriteLog("Error while unzipping the files." & exc.Message)
        Finally
            If Not ZIn Is Nothing Then ZIn.Close()
            If Not FWriter Is Nothing Then FWriter.Close()
            If Not fs Is Nothing Then fs.Close()
        End Try

    End Sub

    ''' <summary>
    ''' An entry such as "..\x.txt" resolves to the startup folder's parent, does not start with
    ''' basePath and so raises an IOException. The trailing separator stops a sibling folder like
    ''' "App2" from matching the prefix "App", and the comparison ignores case.
    ''' </summary>
    Private Shared Function ResolveEntryPath(ByVal entryName As String) As String
        Dim basePath As String = Path.GetFullPath(Windows.Forms.Application.StartupPath)
        If Not basePath.EndsWith(Path.DirectorySeparatorChar.ToString()) Then
            basePath &= Path.DirectorySeparatorChar
        End If
        Dim fullPath As String = Path.GetFullPath(Windows.Forms.Application.StartupPath & "\" & entryName)
        If Not fullPath.StartsWith(basePath, StringComparison.OrdinalIgnoreCase) Then
            Throw New IOException("Archive entry lies outside the application folder: " & entryName)
        End If
        Return fullPath
    End Function

#End Region


    Dim mstrProxyPassword As String = ""
    Dim mstrProxyUser As String = ""
    ''' <summary>
    ''' Stores proxy credentials for HTTPDownload; both default to empty strings, and a blank user
    ''' means no credentials are attached.
    ''' </summary>
    Public Sub SetDownloadParameters(ByVal pstrProxyPassword As String, ByVal pstrProxyUser As String)
        Me.mstrProxyPassword = pstrProxyPassword
        Me.mstrProxyUser = pstrProxyUser
    End Sub

    ''' <summary>
    ''' Fetches location plus "/" plus file name over HTTP into the same relative file name, then
    ''' unzips it as the FTP path does.
    ''' </summary>
    Public Sub HTTPDownload(ByVal mstrFtpMastersFileName As String, ByVal mstrHttpScriptFileLocation As String, ByVal worker As BackgroundWorker)


        Dim flag As Boolean = True
        Dim strRemark As String = ""
        Try
            If mstrHttpScriptFileLocation Is Nothing OrElse mstrHttpScriptFileLocation.Trim = "" Then
                flag = False
                MyMessage.Show("Http Location not set.", GUI.Constants.MY_TITLE, GUI.Constants.MY_TITLE, CustomDialogIcons.Information)
                Exit Sub

            Else

                Dim client As New WebClient()
                ' Credentials are attached only when the system default proxy has an address and a
                ' non-blank proxy user was set; otherwise WebClient keeps its defaults.
                Dim objWebProxy As WebProxy = WebProxy.GetDefaultProxy
                If objWebProxy IsNot Nothing Then
                    If objWebProxy.Address IsNot Nothing Then
                        If mstrProxyUser IsNot Nothing AndAlso mstrProxyUser.Trim.Length > 0 Then

                            Dim objNetworkCredentials As New NetworkCredential(mstrProxyUser, mstrProxyPassword)

                            objWebProxy.Credentials = objNetworkCredentials

                            client.Credentials = objNetworkCredentials

                            client.Proxy = objWebProxy
                        End If

                    End If

                End If
                'Deleting File if already exists
                If IO.File.Exists(mstrFtpMastersFileName) Then
                    ' A read-only file cannot be deleted, so its attribute is cleared first;
                    ' deleting means a stale copy does not stay behind when the new download
                    ' fails.
                    IO.File.SetAttributes(mstrFtpMastersFileName, System.IO.FileAttributes.Normal)

                    IO.File.Delete(mstrFtpMastersFileName)
                End If

                'Downloading File.
                Try
                    ' DownloadFile throws on HTTP or network errors, which the inner Catch reports
                    ' as status False with progress 0.
                    client.DownloadFile(mstrHttpScriptFileLocation & "/" & mstrFtpMastersFileName, mstrFtpMastersFileName)
                    If IO.File.Exists(mstrFtpMastersFileName) Then
                        If IO.File.Exists(mstrFtpMastersFileName) Then
                            IO.File.SetAttributes(mstrFtpMastersFileName, System.IO.FileAttributes.Normal)
                        End If

                        UnZip(mstrFtpMastersFileName, "", 1024)
                        Logger.WriteLog("Successfully downloaded Securites/Contracts")

                        If Not worker Is Nothing Then
                            worker.ReportProgress(100)
                        Else
                        End If

                        RaiseEvent EShowDownLoadRate(100, "", "")

                    End If
                Catch ex As Exception
                    Logger.WriteLog("there is some Problem in download Script masters")
                    RaiseEvent EShowDownLoadRate(0, "", "")
                    If Not worker Is Nothing Then
                        worker.ReportProgress(0)
                    Else
                    End If
                    RaiseEvent EShowDownLoadStatus(False, "Script master could not download. Please verify connection settings", mstrFtpMastersFileName)
                End Try

            End If
            If flag = False Then
                strRemark = "Masters"
                flag = True
            End If

        Catch ex As Exception
            ' Reached for errors outside the download call itself, such as failing to delete the
            ' old file.
            RaiseEvent EShowDownLoadRate(0, "", "")
            If Not worker Is Nothing Then
                worker.ReportProgress(0)
            Else
            End If
            RaiseEvent EShowDownLoadStatus(False, "File could not be downloaded,Kindly logout and download Master File", mstrFtpMastersFileName)
            Logger.WriteLog("Failed to download Masters.db " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Shared variant that saves any file type without unzipping, events or progress reports. It
    ''' returns False for a blank location or any exception and True otherwise.
    ''' </summary>
    Public Shared Function DownloadAnyFileTypeViaHTTP(ByVal pstrFtpMastersFileName As String, ByVal mstrHttpFileLocation As String, ByVal pstrProxyUser As String, ByVal pstrProxyPassword As String) As Boolean
        Dim strRemark As String = ""
        Try
            If mstrHttpFileLocation Is Nothing OrElse mstrHttpFileLocation.Trim = "" Then

                MyMessage.Show("Http Location not set.", GUI.Constants.MY_TITLE, GUI.Constants.MY_TITLE, CustomDialogIcons.Information)
                Return False

            Else

                Dim client As New WebClient()
                Dim objWebProxy As WebProxy = WebProxy.GetDefaultProxy
                If objWebProxy IsNot Nothing Then
                    If objWebProxy.Address IsNot Nothing Then
                        If pstrProxyUser IsNot Nothing AndAlso pstrProxyUser.Trim.Length > 0 Then

                            Dim objNetworkCredentials As New NetworkCredential(pstrProxyUser, pstrProxyPassword)

                            objWebProxy.Credentials = objNetworkCredentials

                            client.Credentials = objNetworkCredentials

                        End If

                    End If

                End If

                'Downloading File.
                Try
                    ' Saved under the same name relative to the current directory, replacing an
                    ' existing file.
                    client.DownloadFile(mstrHttpFileLocation & "/" & pstrFtpMastersFileName, pstrFtpMastersFileName)
                    If IO.File.Exists(pstrFtpMastersFileName) Then
                        If IO.File.Exists(pstrFtpMastersFileName) Then
                            IO.File.SetAttributes(pstrFtpMastersFileName, System.IO.FileAttributes.Normal)
                        End If

                        Logger.WriteLog("Successfully downloaded " & pstrFtpMastersFileName)

                    End If
                Catch ex As Exception
                    Logger.WriteLog("there is some Problem in download Script masters")
                    Return False
                End Try

            End If

        Catch ex As Exception
            Logger.WriteLog("Failed to download " & pstrFtpMastersFileName & "  " & ex.Message)
            Return False
        End Try

        Return True
    End Function

End Class
