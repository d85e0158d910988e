Imports System.IO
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

    <Fact>
    Public Sub UnzipReplacesFilesInTheApplicationFolderAndNothingOutsideIt()
        Dim lstrName As String = "upgrade_" & Guid.NewGuid.ToString("N")
        Dim lstrZip As String = Path.Combine(Path.GetTempPath(), lstrName & ".zip")
        Dim lstrTarget As String = Path.Combine(Application.StartupPath, lstrName & ".txt")
        Dim lstrOutside As String = Path.Combine(Path.GetDirectoryName(Application.StartupPath), lstrName & ".txt")
        File.WriteAllText(lstrTarget, "version 3")
        Using lobjZip As New ZipOutputStream(File.Create(lstrZip))
            For Each lstrEntry As String In New String() {lstrName & ".txt", "../" & lstrName & ".txt"}
                lobjZip.PutNextEntry(New ZipEntry(lstrEntry))
                Dim larrData() As Byte = Text.Encoding.ASCII.GetBytes("version 4")
                lobjZip.Write(larrData, 0, larrData.Length)
            Next
        End Using
        Try
            Assert.True(clsDownLoadVersion.UnzipFile(lstrZip, 1024))
            Assert.Equal("version 4", File.ReadAllText(lstrTarget))
            Assert.False(File.Exists(lstrOutside))
        Finally
            File.Delete(lstrZip)
            File.Delete(lstrTarget)
            File.Delete(lstrOutside)
        End Try
    End Sub
End Class
