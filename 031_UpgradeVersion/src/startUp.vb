Imports System.Configuration
Imports System.IO

''' <summary>
''' Start of the upgrade downloader: reads the FTP server, user and password (arguments first,
''' then the settings in the config file), backs up the application files and downloads the new
''' version through clsDownLoadVersion.
''' </summary>
Public Module startUp
    Public Const BACKUP_FOLDER_NAME As String = "BackUp"

    Public gstrFtpServer As String
    Public gstrFtpUserName As String
    Public gstrFtpPassword As String

    Private mblnSuccess As Boolean

    Public Sub Main(ByVal args() As String)
        gstrFtpServer = GetValue(args, 0, "FtpServer")
        gstrFtpUserName = GetValue(args, 1, "FtpUserName")
        gstrFtpPassword = GetValue(args, 2, "FtpPassword")

        AddHandler clsDownLoadVersion.EShowDownLoadRate, AddressOf ShowDownLoadRate
        AddHandler clsDownLoadVersion.EShowDownLoadStatus, AddressOf ShowDownLoadStatus

        Dim objDownLoadVersion As New clsDownLoadVersion
        objDownLoadVersion.downloadFileTroughFtp()
        Environment.ExitCode = IIf(mblnSuccess, 0, 1)
    End Sub

    Private Function GetValue(ByVal args() As String, ByVal pintIndex As Integer, ByVal pstrSetting As String) As String
        If args IsNot Nothing AndAlso args.Length > pintIndex Then
            Return args(pintIndex)
        End If
        Return ConfigurationManager.AppSettings(pstrSetting)
    End Function

    Private Sub ShowDownLoadRate(ByVal pintDownloadRate As Integer, ByVal pstrBtyesRecvd As String)
        Console.WriteLine(pintDownloadRate & "% (" & pstrBtyesRecvd & " bytes)")
    End Sub

    Private Sub ShowDownLoadStatus(ByVal pblnStatus As Boolean, ByVal pstrMsg As String)
        mblnSuccess = pblnStatus
        Console.WriteLine(pstrMsg)
    End Sub

    ''' <summary>
    ''' Copies the files of the application folder (the program's own, where the download is unpacked)
    ''' into its BackUp folder, replacing an older backup, before the download overwrites them.
    ''' </summary>
    Public Sub CreateBackUpFolder()
        Dim strAppFolder As String = Application.StartupPath
        Dim strBackUpFolder As String = Path.Combine(strAppFolder, BACKUP_FOLDER_NAME)

        Directory.CreateDirectory(strBackUpFolder)
        For Each strFile As String In Directory.GetFiles(strAppFolder)
            Dim strTarget As String = Path.Combine(strBackUpFolder, Path.GetFileName(strFile))
            If File.Exists(strTarget) Then
                File.SetAttributes(strTarget, FileAttributes.Normal)
            End If
            File.Copy(strFile, strTarget, True)
        Next
    End Sub
End Module
