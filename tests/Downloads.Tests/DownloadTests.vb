Imports System.IO
Imports Downloads
Imports Finisar.SQLite
Imports Xunit

Public Class DownloadTests

    <Fact>
    Public Sub DownloadedMastersArchiveIsUnpackedIntoTheMastersDatabase()
        Dim lstrRoot As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N"))
        Dim lstrServer As String = Path.Combine(lstrRoot, "server")
        Dim lstrWork As String = Path.Combine(lstrRoot, "work")
        Dim lstrMasters As String = Path.Combine(Application.StartupPath, "Masters.db")
        Dim lstrSaved As String = Directory.GetCurrentDirectory()
        Directory.CreateDirectory(lstrServer)
        Directory.CreateDirectory(lstrWork)
        Assert.False(File.Exists(lstrMasters))
        Try
            ' The server's archive: a masters database of the shipped schema with one security.
            Dim lstrSource As String = Path.Combine(lstrRoot, "Masters.db")
            Using lobjConnection As New SQLiteConnection("Data Source=" & lstrSource & ";New=True")
                lobjConnection.Open()
                Dim lobjCommand As SQLiteCommand = lobjConnection.CreateCommand()
                lobjCommand.CommandText = File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../022_Utilities/src/Masters.sql")) & _
                    "INSERT INTO Securities (SCID, SCSymbol, SCSeries, NSCToken) VALUES (7, 'ACC', 'EQ', 22);"
                lobjCommand.ExecuteNonQuery()
            End Using
            clsFTP.Zip(lstrSource, Path.Combine(lstrServer, "Masters.zip"), 1024)

            Directory.SetCurrentDirectory(lstrWork)
            Dim lobjFTP As New clsFTP()
            lobjFTP.HTTPDownload("Masters.zip", New Uri(lstrServer).AbsoluteUri, Nothing)

            Using lobjConnection As New SQLiteConnection("Data Source=" & lstrMasters)
                lobjConnection.Open()
                Dim lobjCommand As SQLiteCommand = lobjConnection.CreateCommand()
                lobjCommand.CommandText = "SELECT SCSymbol FROM Securities WHERE NSCToken = 22"
                Assert.Equal("ACC", lobjCommand.ExecuteScalar())
            End Using
        Finally
            Directory.SetCurrentDirectory(lstrSaved)
            File.Delete(lstrMasters)
            Directory.Delete(lstrRoot, True)
        End Try
    End Sub
End Class
