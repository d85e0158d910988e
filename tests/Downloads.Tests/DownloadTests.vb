' Exercises the download screen against local files and a local HTTP listener. Each test builds a
' masters or screens database from the shipped schema script, runs a private method of
' frmDeltaDownload through reflection, and then reads back the database or the form's controls.
' Answering keeps any dialog the run shows from blocking by clicking Yes or OK on a timer, and
' LogLines gathers the logged text so a test can look for an error line. The database files go to
' fixed paths and are deleted in each Finally, so a test leaves none behind for the next; the
' archive test asserts that no Masters.db exists before it starts.
Imports System.IO
Imports Downloads
Imports Finisar.SQLite
Imports Xunit

Public Class DownloadTests

    ''' <summary>Notes each line the program logs.</summary>
    Private Class LogLines
        Implements Infrastructure.ILogger
        Public ReadOnly Lines As New List(Of String)
        ''' <summary>
        ''' Start, stop and initialize do nothing here, so only the messages handed to
        ''' ProcessMessage matter to a test.
        ''' </summary>
        Public Sub StartLogger(ByVal pblnForce As Boolean) Implements Infrastructure.ILogger.StartLogger
        End Sub
        Public Sub StopLogger() Implements Infrastructure.ILogger.StopLogger
        End Sub
        Public Sub InitializeLogger(ByVal pblnErrors As Boolean) Implements Infrastructure.ILogger.InitializeLogger
        End Sub
        ''' <summary>
        ''' Only the text of each message (Item2) is kept, in arrival order; the flag and the date
        ''' of the tuple are dropped.
        ''' </summary>
        Public Sub ProcessMessage(ByVal m As Tuple(Of Boolean, String, Date)) Implements Infrastructure.ILogger.ProcessMessage
            Lines.Add(m.Item2)
        End Sub
    End Class

    ''' <summary>Runs pobjAction, answering Yes (else OK) on every dialog it shows, as a user would.</summary>
    Private Shared Sub Answering(ByVal pobjAction As Action)
        ' A Windows Forms timer ticks on this thread, and a modal dialog runs its own message
        ' loop, so Tick still fires while pobjAction is blocked inside ShowDialog or a message
        ' box.
        Dim lobjTimer As New Timer With {.Interval = 50}
        AddHandler lobjTimer.Tick, Sub()
                                       ' The last open modal form is taken as the dialog on top;
                                       ' with none open the tick does nothing, so the timer can
                                       ' run through the whole action.
                                       Dim lobjDialog As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Modal)
                                       If lobjDialog Is Nothing Then Exit Sub
                                       ' Each dialog answered must hold a control named btnYes,
                                       ' searched at any depth; when that button is hidden, btnOK
                                       ' is clicked instead, so btnOK is needed only then.
                                       Dim lobjYes As Control = lobjDialog.Controls.Find("btnYes", True)(0)
                                       CType(If(lobjYes.Visible, lobjYes, lobjDialog.Controls.Find("btnOK", True)(0)), Button).PerformClick()
                                   End Sub
        lobjTimer.Start()
        Try
            pobjAction()
        Finally
            ' Stopping in Finally keeps the timer from clicking dialogs of later code when the
            ' action throws.
            lobjTimer.Stop()
        End Try
    End Sub

    ''' <summary>
    ''' A partial download with one new contract stores it with no error logged.
    ''' </summary>
    <Fact>
    Public Sub PartialDownloadStoresANewContractWithoutAnError()
        ' New=True below creates the database at this path next to frmDeltaDownload's assembly,
        ' and the Finally deletes it again.
        Dim lstrMasters As String = Path.Combine(Path.GetDirectoryName(GetType(frmDeltaDownload).Assembly.Location), "Masters.db")
        Dim lobjLog As New LogLines
        ' Routing the program's log to LogLines lets the test see the lines DeltaDownload writes;
        ' the Finally sets CurrentLogger back to Nothing.
        Infrastructure.LogProcessor.GetInstance.CurrentLogger = lobjLog
        Infrastructure.LogProcessor.GetInstance.StartLogger(True)
        Dim lobjRequests As New List(Of String)
        Try
            Using lobjConnection As New SQLiteConnection("Data Source=" & lstrMasters & ";New=True")
                lobjConnection.Open()
                Dim lobjCommand As SQLiteCommand = lobjConnection.CreateCommand()
                ' The schema script is read from the utilities source four folders above the test
                ' output, so the tables match the program's own; no rows are added, so the served
                ' contract can only arrive as a new row.
                lobjCommand.CommandText = File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../022_Utilities/src/Masters.sql"))
                lobjCommand.ExecuteNonQuery()
            End Using
            ' The served line carries token 35001 and symbol ACC, the two values the query at the
            ' end checks; the listener is disposed when this Using ends, after the download.
            Using lobjServer As Net.HttpListener = Serve(lobjRequests, "0||0|1~41,35001,FUTSTK,ACC,1230,30DEC2026,0,XX,250,5,ACC LTD,0,0,7,41")
                DataForStocks.GetDataForStocks.GetInstance.InitializeGetDataForStock(Utilities.UtilitiesHelper.UtilityConnParameters.GetInstance, Nothing)
                ' What Download runs with the partial option chosen.
                Dim lobjForm As New frmDeltaDownload(DataForStocks.GetDataForStocks.GetInstance)
                ' DeltaDownload is private, so it is reached through reflection; an exception it
                ' throws comes back wrapped in TargetInvocationException and fails the test.
                Answering(Sub() GetType(frmDeltaDownload).GetMethod("DeltaDownload", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(lobjForm, Nothing))
                lobjForm.Dispose()
            End Using
            ' Lines is read only after Flush, and the check looks for the error prefix of the
            ' contracts step rather than for an empty log.
            Infrastructure.LogProcessor.GetInstance.Flush()
            Assert.DoesNotContain(lobjLog.Lines, Function(l) l.StartsWith("Error in DeltaDownload_Securities_Contracts"))
            Using lobjConnection As New SQLiteConnection("Data Source=" & lstrMasters)
                lobjConnection.Open()
                Dim lobjCommand As SQLiteCommand = lobjConnection.CreateCommand()
                lobjCommand.CommandText = "SELECT NCNSymbol FROM Contracts WHERE NCNToken = 35001"
                Assert.Equal("ACC", lobjCommand.ExecuteScalar())
            End Using
        Finally
            Infrastructure.LogProcessor.GetInstance.CurrentLogger = Nothing
            File.Delete(lstrMasters)
        End Try
    End Sub

    ''' <summary>
    ''' A partial download of an NMCE contract already held updates the held row.
    ''' </summary>
    <Fact>
    Public Sub PartialDownloadUpdatesAHeldNMCEContract()
        Dim lstrMasters As String = Path.Combine(Path.GetDirectoryName(GetType(frmDeltaDownload).Assembly.Location), "Masters.db")
        Try
            Using lobjConnection As New SQLiteConnection("Data Source=" & lstrMasters & ";New=True")
                lobjConnection.Open()
                Dim lobjCommand As SQLiteCommand = lobjConnection.CreateCommand()
                ' The held row for NMID 51 has series name PEPPER NOV, while the served line
                ' carries PEPPER DEC for the same ID.
                lobjCommand.CommandText = File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../022_Utilities/src/Masters.sql")) & _
                                          "INSERT INTO NMCEContracts (NMID, NMAssetCode, NMSeriesName) VALUES (51, 'PEPPER', 'PEPPER NOV');"
                lobjCommand.ExecuteNonQuery()
            End Using
            Using lobjServer As Net.HttpListener = Serve(New List(Of String), "0||0|0|0|1~51,7001,FUTCOM,AGRI,PEPPER,1230,30DEC2026,DEC2026,0,XX,XX,0,10,0,PEPPER DEC,PEPPER,1,1,5,52")
                DataForStocks.GetDataForStocks.GetInstance.InitializeGetDataForStock(Utilities.UtilitiesHelper.UtilityConnParameters.GetInstance, Nothing)
                Dim lobjForm As New frmDeltaDownload(DataForStocks.GetDataForStocks.GetInstance)
                Answering(Sub() GetType(frmDeltaDownload).GetMethod("DeltaDownload", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(lobjForm, Nothing))
                lobjForm.Dispose()
            End Using
            Using lobjConnection As New SQLiteConnection("Data Source=" & lstrMasters)
                lobjConnection.Open()
                Dim lobjCommand As SQLiteCommand = lobjConnection.CreateCommand()
                lobjCommand.CommandText = "SELECT NMSeriesName FROM NMCEContracts WHERE NMID = 51"
                ' Reading PEPPER DEC under NMID 51 instead of PEPPER NOV shows the held row was
                ' rewritten in place.
                Assert.Equal("PEPPER DEC", lobjCommand.ExecuteScalar())
            End Using
        Finally
            File.Delete(lstrMasters)
        End Try
    End Sub

    <Fact>
    Public Sub DownloadedMastersArchiveIsUnpackedIntoTheMastersDatabase()
        ' A fresh folder under the temp path holds the served archive (server) and a working
        ' directory (work), so runs share no files.
        Dim lstrRoot As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N"))
        Dim lstrServer As String = Path.Combine(lstrRoot, "server")
        Dim lstrWork As String = Path.Combine(lstrRoot, "work")
        Dim lstrMasters As String = Path.Combine(Application.StartupPath, "Masters.db")
        Dim lstrSaved As String = Directory.GetCurrentDirectory()
        Directory.CreateDirectory(lstrServer)
        Directory.CreateDirectory(lstrWork)
        ' The target must not exist yet, or the query below could read a database left by another
        ' run instead of the unpacked one.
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

            ' The current directory is process wide, so it is changed only for the download and
            ' set back in the Finally.
            Directory.SetCurrentDirectory(lstrWork)
            Dim lobjFTP As New clsFTP()
            ' The server folder is passed as a file URI, so Masters.zip is fetched from disk; the
            ' unpacked database is then expected in the startup folder, not in work.
            lobjFTP.HTTPDownload("Masters.zip", New Uri(lstrServer).AbsoluteUri, Nothing)

            Using lobjConnection As New SQLiteConnection("Data Source=" & lstrMasters)
                lobjConnection.Open()
                Dim lobjCommand As SQLiteCommand = lobjConnection.CreateCommand()
                lobjCommand.CommandText = "SELECT SCSymbol FROM Securities WHERE NSCToken = 22"
                ' Finding the one inserted security by its token shows the archive's contents were
                ' unpacked, not an empty database created.
                Assert.Equal("ACC", lobjCommand.ExecuteScalar())
            End Using
        Finally
            Directory.SetCurrentDirectory(lstrSaved)
            File.Delete(lstrMasters)
            Directory.Delete(lstrRoot, True)
        End Try
    End Sub

    ''' <summary>
    ''' The screens alone over HTTP: the downloaded screens archive is unpacked into the screens
    ''' database, and nothing is reported as failed.
    ''' </summary>
    <Fact>
    Public Sub HttpScreensDownloadUnpacksTheScreensArchive()
        Dim lstrRoot As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N"))
        Dim lstrScreens As String = Path.Combine(Application.StartupPath, "Screens.db")
        Dim lstrSaved As String = Directory.GetCurrentDirectory()
        Directory.CreateDirectory(Path.Combine(lstrRoot, "work"))
        ' The screens database is only the text screens, so the final check can compare the
        ' unpacked file's text.
        File.WriteAllText(Path.Combine(lstrRoot, "Screens.db"), "screens")
        clsFTP.Zip(Path.Combine(lstrRoot, "Screens.db"), Path.Combine(lstrRoot, "Screens.zip"), 1024)
        Directory.SetCurrentDirectory(Path.Combine(lstrRoot, "work"))
        Dim lobjForm As New frmDeltaDownload(Nothing)
        Try
            ' Screens.zip is the second name given and the root folder's file URI is where
            ' archives are fetched from; the other parameters stay empty.
            lobjForm.SetDownloadParameters("Masters.zip", "Screens.zip", "", "", "", "", New Uri(lstrRoot).AbsoluteUri, "", "")
            ' Only the screens box is checked, so the masters archive, which the folder does not
            ' hold, is not asked for.
            CType(lobjForm.Controls.Find("chkMasters", True)(0), CheckBox).Checked = False
            CType(lobjForm.Controls.Find("chkScreens", True)(0), CheckBox).Checked = True
            Dim lobjFailed As Object = Nothing
            Answering(Sub() lobjFailed = GetType(frmDeltaDownload).GetMethod("HTTPDownload", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(lobjForm, {False, Nothing}))
            ' An empty string returned from HTTPDownload means nothing was reported as failed.
            Assert.Equal("", lobjFailed)
            Assert.Equal("screens", File.ReadAllText(lstrScreens))
        Finally
            lobjForm.Dispose()
            Directory.SetCurrentDirectory(lstrSaved)
            File.Delete(lstrScreens)
            Directory.Delete(lstrRoot, True)
        End Try
    End Sub

    ''' <summary>
    ''' The masters alone failed over FTP and its HTTP retry finds no archive either: the form
    ''' stays open with the failure and Download back, and does not close as if it succeeded.
    ''' </summary>
    <Fact>
    Public Sub FailedFtpMastersWhoseHttpRetryFailsStaysOpen()
        Dim lstrRoot As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N"))
        ' The folder is left empty, so the HTTP retry cannot find Masters.zip.
        Directory.CreateDirectory(lstrRoot)
        Dim lobjForm As New frmDeltaDownload(Nothing)
        Try
            lobjForm.SetDownloadParameters("Masters.zip", "Screens.zip", "", "", "", "", New Uri(lstrRoot).AbsoluteUri, "", "")
            ' The form is shown so that closing it would also dispose it, which the IsDisposed
            ' check then catches.
            lobjForm.Show()
            ' Setting the private file count to 1 makes the masters the only file of this
            ' download.
            GetType(frmDeltaDownload).GetField("mintFileCount", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(lobjForm, 1)
            ' ShowDownloadStatus is called as a failed FTP download of Masters.zip would report
            ' it; the retry and any message it shows run inside this call.
            Answering(Sub() GetType(frmDeltaDownload).GetMethod("ShowDownloadStatus", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(lobjForm, {False, "Error While Downloading ", "Masters.zip"}))
            Assert.False(lobjForm.IsDisposed)
            Assert.Equal("Error Occured While Downloading Masters File ", lobjForm.Controls.Find("lblMstrsDownloadStatus", True)(0).Text)
            Assert.True(lobjForm.Controls.Find("btnDownload", True)(0).Enabled)
        Finally
            lobjForm.Dispose()
            Directory.Delete(lstrRoot, True)
        End Try
    End Sub
End Class
