' Saves a two-leg market watch through MarketWatchController on a temporary user database, then
' reads it back with a fresh controller. Screens.db beside the runner is swapped for one built
' from Screens.sql with two screen fields, and any original is moved back afterwards. Three
' controllers act in order: id 0 creates the watch with its selected field, the new id saves four
' tokens, and a third loads it all. The Finally block undoes the file changes even when an
' assertion fails.
Imports System.IO
Imports Finisar.SQLite
Imports Xunit
Imports ZALRORO.LocalMarketWatch

Public Class MarketWatchControllerTests

    ''' <summary>
    ''' A two-leg arbitrage watch saved as the maintain screen saves it (the watch with its chosen
    ''' columns, then its rows of tokens) is read back whole on the user's database.
    ''' </summary>
    <Fact>
    Public Sub SavedMarketWatchIsReadBackWithItsFieldsAndTokens()
        ' A random id from 900000 upward keeps the user database, the kept Screens.db copy and the
        ' user folder apart between runs.
        Dim llngUserId As Long = 900000 + New Random().Next(99999)
        ' The screen definitions are read from Screens.db beside the running program, here the runner.
        Dim lstrScreens As String = Path.Combine(Application.StartupPath, "Screens.db")
        Dim lstrKept As String = lstrScreens & "." & llngUserId
        ' An existing Screens.db is moved aside under the user id and restored in Finally.
        If File.Exists(lstrScreens) Then File.Move(lstrScreens, lstrKept)
        Dim lstrUserDb As String = Path.Combine(Path.GetTempPath(), "UserScreenFields" & llngUserId & ".db")
        Dim lobjConnection As SQLiteConnection = Nothing
        Try
            ' Rows 11 and 12 are fields of screen 141; only field 11 is selected later.
            Dim lstrSql As String = File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Screens.sql")) & _
                "INSERT INTO ScreenFields VALUES (11, 141, 'LTP', 'Last Price', 2, 0, 60, 2, 1, 0, '', 0, '', '', '', '', '', 1, '');" & _
                "INSERT INTO ScreenFields VALUES (12, 141, 'BQTY', 'Buy Qty', 2, 0, 50, 0, 2, 0, '', 0, '', '', '', '', '', 1, '');"
            ' The Using closes the Screens connection before any controller runs, leaving only the
            ' user database open.
            Using lobjScreens As New SQLiteConnection("Data Source=" & lstrScreens & ";New=True")
                lobjScreens.Open()
                Using lobjCommand As IDbCommand = lobjScreens.CreateCommand()
                    lobjCommand.CommandText = lstrSql
                    lobjCommand.ExecuteNonQuery()
                End Using
            End Using
            ' The user database starts empty, gets its tables from UserScreenFields.sql, and is
            ' passed to every controller.
            lobjConnection = New SQLiteConnection("Data Source=" & lstrUserDb & ";New=True")
            lobjConnection.Open()
            Using lobjCommand As IDbCommand = lobjConnection.CreateCommand()
                lobjCommand.CommandText = File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "UserScreenFields.sql"))
                lobjCommand.ExecuteNonQuery()
            End Using

            Dim lobjNew As New MarketWatchController(llngUserId, lobjConnection, 0)
            lobjNew.MarketWatch.Name = "Pairs"
            lobjNew.MarketWatch.NoOfLegs = 2
            lobjNew.MarketWatch.Type = 1
            lobjNew.MarketWatch.UserId = llngUserId
            ' The field list is generated first, so its Selected flags can then be set.
            lobjNew.GenerateMWFieldList()
            For Each lobjField As MarketWatchField In lobjNew.MarketWatchFields
                lobjField.Selected = (lobjField.FieldId = 11)
            Next
            Assert.True(lobjNew.AddMarketWatch())

            ' AddMarketWatch has given the watch its id, which the next two controllers load.
            Dim lintId As Integer = lobjNew.MarketWatch.Id
            Dim lobjSaved As New MarketWatchController(llngUserId, lobjConnection, lintId)
            ' Two rows of two legs make four tokens, each 35000 + row × 10 + leg, so row 1, leg 1
            ' is 35011.
            For Each lintRow As Integer In {0, 1}
                For Each lintLeg As Integer In {0, 1}
                    lobjSaved.MarketWatchTokens.Add(New MarketWatchToken With {.MarketWatchId = lintId, .RowNumber = lintRow, .LegId = lintLeg, _
                                                    .ExchangeId = 2, .SegmentId = 2, .Token = 35000 + lintRow * 10 + lintLeg})
                Next
            Next
            Assert.True(lobjSaved.SaveMarketWatchTokens())

            Dim lobjRead As New MarketWatchController(llngUserId, lobjConnection, lintId)
            ' Text is stored upper-cased.
            Assert.Equal("PAIRS", lobjRead.MarketWatch.Name)
            Assert.Equal(2, lobjRead.MarketWatch.NoOfLegs)
            ' The one selected field comes back once per leg, leg 1 listed before leg 0.
            Assert.Equal({"1:11", "0:11"}, (From lobjField As MarketWatchField In lobjRead.MarketWatchSelectedFields
                                           Select lobjField.LegId & ":" & lobjField.FieldId).ToArray())
            ' Tokens are grouped by row, and each row is indexed by leg.
            Assert.Equal(2, lobjRead.MWTokensRowWise.Length)
            Assert.Equal(35011, lobjRead.MWTokensRowWise(1)(1).Token)
            Assert.Equal(35000, lobjRead.MWTokensRowWise(0)(0).Token)
            ' The templates other than Default are listed beside it.
            Assert.Equal(4, lobjRead.MarketWatchCollection.Count)
        Finally
            ' The connection is closed before its file is deleted, since an open SQLite file may
            ' not be deletable.
            If lobjConnection IsNot Nothing Then lobjConnection.Close()
            File.Delete(lstrUserDb)
            ' The test's Screens.db is deleted first, so the kept original can be moved back into
            ' its place.
            File.Delete(lstrScreens)
            If File.Exists(lstrKept) Then File.Move(lstrKept, lstrScreens)
            ' The screen also looks for the user's own copy of the template, in a folder of its id.
            Dim lstrFolder As String = Path.Combine(Application.StartupPath, CStr(llngUserId))
            If Directory.Exists(lstrFolder) Then Directory.Delete(lstrFolder, True)
        End Try
    End Sub
End Class
