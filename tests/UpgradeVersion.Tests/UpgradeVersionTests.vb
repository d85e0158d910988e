' Tests the upgrade program's file steps: backing up the program folder, unpacking an upgrade zip
' beside the program, downloading an upgrade over FTP, and running the cleaner that an upgrade's
' instructions call for. Each test builds its input in a temporary folder or under a GUID-based
' name, so runs do not collide. Each test deletes what it made in Finally and restores the current
' directory if it changed it. Two tests move the current directory elsewhere to show that paths
' are resolved against Application.StartupPath. Zips are built with SharpZipLib's ZipOutputStream,
' one PutNextEntry and Write pair per entry.
Imports System.IO
Imports System.Reflection
Imports System.Reflection.Emit
Imports Xunit
Imports ICSharpCode.SharpZipLib.Zip
Imports UpgradeVersion

Public Class UpgradeFileStepsTests
    <Fact>
    Public Sub BackUpCopiesTheProgramFolderWhateverTheCurrentFolderAndReplacesAnOlderBackUp()
        Dim lstrCurrent As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString)
        Dim lstrSaved As String = Directory.GetCurrentDirectory()
        Dim lstrFile As String = Path.Combine(Application.StartupPath, "upgrade_" & Guid.NewGuid.ToString("N") & ".config")
        Dim lstrBackUp As String = Path.Combine(Application.StartupPath, "BackUp", Path.GetFileName(lstrFile))
        Directory.CreateDirectory(lstrCurrent)
        Try
            Directory.SetCurrentDirectory(lstrCurrent)
            File.WriteAllText(lstrFile, "old")
            startUp.CreateBackUpFolder()
            File.WriteAllText(lstrFile, "new")
            ' A second backup after the file changed must hold "new", so an existing backup copy
            ' is overwritten.
            startUp.CreateBackUpFolder()
            Assert.Equal("new", File.ReadAllText(lstrBackUp))
            Assert.False(Directory.Exists(Path.Combine(lstrCurrent, "BackUp")))
        Finally
            Directory.SetCurrentDirectory(lstrSaved)
            Directory.Delete(lstrCurrent, True)
            File.Delete(lstrFile)
            File.Delete(lstrBackUp)
        End Try
    End Sub

    ''' <summary>
    ''' A made upgrade replaces a file beside the program and writes none outside its folder; the FTP
    ''' stand-in's upgrade (stubs/FtpServer/run.sh, on a free port), downloaded as Download Updates does,
    ''' unpacks the file of its Docs folder into that folder beside the program.
    ''' </summary>
    <Fact>
    Public Sub UnzipReplacesFilesInTheApplicationFolderAndNothingOutsideIt()
        ' Four folders up from the test's base directory, where run.sh and the upgrade's files are
        ' found.
        Dim lstrStandIn As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../stubs/FtpServer")
        Dim lobjServer As Process = Nothing
        Dim lstrName As String = "upgrade_" & Guid.NewGuid.ToString("N")
        Dim lstrZip As String = Path.Combine(Path.GetTempPath(), lstrName & ".zip")
        Dim lstrTarget As String = Path.Combine(Application.StartupPath, lstrName & ".txt")
        ' This is the program folder's parent: the "../" entry would land here if entry names were
        ' not kept inside the program folder.
        Dim lstrOutside As String = Path.Combine(Path.GetDirectoryName(Application.StartupPath), lstrName & ".txt")
        File.WriteAllText(lstrTarget, "version 3")
        Using lobjZip As New ZipOutputStream(File.Create(lstrZip))
            ' Both entries hold "version 4"; the second one's name climbs one folder out of the
            ' target.
            For Each lstrEntry As String In New String() {lstrName & ".txt", "../" & lstrName & ".txt"}
                lobjZip.PutNextEntry(New ZipEntry(lstrEntry))
                Dim larrData() As Byte = Text.Encoding.ASCII.GetBytes("version 4")
                lobjZip.Write(larrData, 0, larrData.Length)
            Next
        End Using
        Try
            ' The unpack still reports success; the plain entry overwrites "version 3" and the
            ' climbing entry writes nothing outside.
            Assert.True(clsDownLoadVersion.UnzipFile(lstrZip, 1024))
            Assert.Equal("version 4", File.ReadAllText(lstrTarget))
            Assert.False(File.Exists(lstrOutside))

            ' Binding port 0 and stopping again yields a free port number to pass to run.sh.
            Dim lobjPort As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
            lobjPort.Start()
            Dim lintPort As Integer = CType(lobjPort.LocalEndpoint, Net.IPEndPoint).Port
            lobjPort.Stop()
            lobjServer = Process.Start(New ProcessStartInfo("bash", Path.Combine(lstrStandIn, "run.sh") & " " & lintPort) With {.UseShellExecute = False})
            ' Tries a connection up to 300 times, 100 ms apart (about 30 s), until the server
            ' listens; a SocketException means it is not up yet.
            For lintTry As Integer = 1 To 300
                Try
                    Using lobjClient As New Net.Sockets.TcpClient("127.0.0.1", lintPort)
                    End Using
                    Exit For
                Catch ex As Net.Sockets.SocketException
                    Threading.Thread.Sleep(100)
                End Try
            Next
            ' The download reads its server, user and password from these shared startUp fields,
            ' so they are set before the call.
            startUp.gstrFtpServer = "127.0.0.1:" & lintPort
            startUp.gstrFtpUserName = "upgrade"
            startUp.gstrFtpPassword = "upgrade"
            Call New clsDownLoadVersion().downloadFileTroughFtp()
            ' The expected text is read from the server's own Application_Version4 folder, so the
            ' check follows whatever readme it serves.
            Assert.Equal(File.ReadAllText(Path.Combine(lstrStandIn, "Application_Version4/Docs/readme.txt")), File.ReadAllText(Path.Combine(Application.StartupPath, "Docs/readme.txt")))
        Finally
            ' The server process is killed even when an assertion failed.
            If lobjServer IsNot Nothing Then lobjServer.Kill()
            File.Delete(lstrZip)
            File.Delete(lstrTarget)
            File.Delete(lstrOutside)
            ' Removes the version and instruction files that the download may leave beside the
            ' program.
            For Each lstrFile As String In {clsDownLoadVersion.FILE_VERSION, "Version.txt", "UpgradeVersionConfiguration.txt"}
                File.Delete(Path.Combine(Application.StartupPath, lstrFile))
            Next
            If Directory.Exists(Path.Combine(Application.StartupPath, "Docs")) Then Directory.Delete(Path.Combine(Application.StartupPath, "Docs"), True)
        End Try
    End Sub

    ''' <summary>
    ''' An entry that cannot be written (here a folder of that name stands beside the program) fails
    ''' the unpack instead of leaving the upgrade half done.
    ''' </summary>
    <Fact>
    Public Sub UnzipFailsWhenAnEntryCannotBeWritten()
        Dim lstrName As String = "upgrade_" & Guid.NewGuid.ToString("N")
        Dim lstrZip As String = Path.Combine(Path.GetTempPath(), lstrName & ".zip")
        ' A folder with the entry's name stands where the entry would be written as a file, so the
        ' write fails.
        Directory.CreateDirectory(Path.Combine(Application.StartupPath, lstrName))
        Using lobjZip As New ZipOutputStream(File.Create(lstrZip))
            lobjZip.PutNextEntry(New ZipEntry(lstrName))
            lobjZip.Write(New Byte() {52}, 0, 1)
        End Using
        Try
            ' ThrowsAny accepts any exception type, so only the fact that the failure surfaces as
            ' an exception is checked.
            Assert.ThrowsAny(Of Exception)(Function() clsDownLoadVersion.UnzipFile(lstrZip, 1024))
        Finally
            File.Delete(lstrZip)
            Directory.Delete(Path.Combine(Application.StartupPath, lstrName))
        End Try
    End Sub

    ''' <summary>
    ''' An upgrade whose instructions ask to update the databases, unpacked while the current folder
    ''' is another: its folder cleaner (DeleteSubDirectories.exe, here one that leaves a mark) runs
    ''' from the program's folder, and it and the instructions are removed from there.
    ''' </summary>
    <Fact>
    Public Sub AnUpgradeThatUpdatesTheDatabasesRunsItsCleanerWhateverTheCurrentFolder()
        Dim lstrCurrent As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString)
        Dim lstrMark As String = Path.Combine(lstrCurrent, "cleaned")
        Dim lstrZip As String = Path.Combine(lstrCurrent, "upgrade.zip")
        Dim lstrSaved As String = Directory.GetCurrentDirectory()
        Directory.CreateDirectory(lstrCurrent)
        ' Builds a small executable named DeleteSubDirectories.exe at run time; its appearance as
        ' a mark file shows that the cleaner ran.
        Dim lobjCleaner As AssemblyBuilder = AppDomain.CurrentDomain.DefineDynamicAssembly(New AssemblyName("DeleteSubDirectories"), AssemblyBuilderAccess.Save, lstrCurrent)
        Dim lobjType As TypeBuilder = lobjCleaner.DefineDynamicModule("DeleteSubDirectories", "DeleteSubDirectories.exe").DefineType("Cleaner")
        Dim lobjMain As MethodBuilder = lobjType.DefineMethod("Main", MethodAttributes.Public Or MethodAttributes.Static)
        With lobjMain.GetILGenerator()
            ' Pushes the mark path and empty content, then calls File.WriteAllText(String,
            ' String).
            .Emit(OpCodes.Ldstr, lstrMark)
            .Emit(OpCodes.Ldstr, "")
            .Emit(OpCodes.Call, GetType(File).GetMethod("WriteAllText", {GetType(String), GetType(String)}))
            .Emit(OpCodes.Ret)
        End With
        lobjType.CreateType()
        ' Making Main the entry point lets the saved exe run when it is launched.
        lobjCleaner.SetEntryPoint(lobjMain)
        lobjCleaner.Save("DeleteSubDirectories.exe")
        ' UPDATEDB=TRUE in the instructions is what makes the unpack run the cleaner.
        File.WriteAllText(Path.Combine(lstrCurrent, "UpgradeVersionConfiguration.txt"), "UPDATEDB=TRUE")
        Using lobjZip As New ZipOutputStream(File.Create(lstrZip))
            For Each lstrFile As String In {"UpgradeVersionConfiguration.txt", "DeleteSubDirectories.exe"}
                lobjZip.PutNextEntry(New ZipEntry(lstrFile))
                Dim larrData() As Byte = File.ReadAllBytes(Path.Combine(lstrCurrent, lstrFile))
                lobjZip.Write(larrData, 0, larrData.Length)
                ' The sources are deleted once zipped, so the only copies come from unpacking.
                File.Delete(Path.Combine(lstrCurrent, lstrFile))
            Next
        End Using
        Try
            Directory.SetCurrentDirectory(lstrCurrent)
            ' UnZip, not UnzipFile, is the step that acts on the instructions after unpacking.
            Assert.True(clsDownLoadVersion.UnZip(lstrZip, 1024))
            ' The cleaner may finish after UnZip returns, so the mark is polled for up to 100 ×
            ' 100 ms.
            For lintWait As Integer = 1 To 100
                If File.Exists(lstrMark) Then Exit For
                Threading.Thread.Sleep(100)
            Next
            Assert.True(File.Exists(lstrMark))
            ' Once the cleaner has run, it and the instructions must be gone from the program
            ' folder.
            Assert.False(File.Exists(Path.Combine(Application.StartupPath, "DeleteSubDirectories.exe")))
            Assert.False(File.Exists(Path.Combine(Application.StartupPath, "UpgradeVersionConfiguration.txt")))
        Finally
            Directory.SetCurrentDirectory(lstrSaved)
            Directory.Delete(lstrCurrent, True)
            File.Delete(Path.Combine(Application.StartupPath, "DeleteSubDirectories.exe"))
            File.Delete(Path.Combine(Application.StartupPath, "UpgradeVersionConfiguration.txt"))
        End Try
    End Sub
End Class
