Imports Xunit

''' <summary>
''' The session of a ZALRORO user (the test login sets ZALROROSelf), whose masters and stores are on
''' the local SQL Server Express: its stand-in, which tests/run.sh starts on 127.0.0.1.
''' </summary>
Public Class SelfSessionTests

    ''' <summary>
    ''' The scrip bar of a market watch checks the equity chosen in it on the SQL masters and takes
    ''' its token; a symbol the masters lack is refused.
    ''' </summary>
    <Fact>
    Public Sub TheScripBarTakesTheEquityChosenInItFromTheSQLMasters()
        LoginTests.LogIn()
        Dim lobjMasters As SqlClient.SqlConnection = Nothing
        Dim lobjOldMasters As IDbConnection = Utilities.UtilitiesHelper.UtilityScritSql.MastersConnection
        Assert.True(Utilities.LocalDbUtilitySQL.OpenDatabase(lobjMasters, "SelfSession" & Now.Ticks, ""))
        Try
            Using lobjCommand As SqlClient.SqlCommand = lobjMasters.CreateCommand()
                lobjCommand.CommandText = IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../022_Utilities/src/Masters.sql")) &
                    "INSERT INTO Securities VALUES (500325, 'ALPHA', 'EQ', 'ALPHA LTD', '', 500325, 0, 1, 0, 5, 0, '500325', 'ALPHA', 'A', 1);"
                lobjCommand.ExecuteNonQuery()
            End Using
            Utilities.UtilitiesHelper.UtilityScritSql.MastersConnection = lobjMasters
            modMDI.gobjUtilitySQLScript = Utilities.UtilitiesHelper.UtilityScritSql.GetInstance
            ' The symbol lists of the exchanges, made anew at each login (InitializeUtilityScrip).
            Utilities.UtilitiesHelper.UtilityScript.GetInstance.DTEXMKTINSTNMwise = New DataSet
            Using lobjBar As New ScriptAddControl
                lobjBar.PopulateControls()
                lobjBar.SetDefaultExchange()
                lobjBar.SetDefaultMarket()
                Dim lobjSelector As Object = lobjBar.Controls.Find("ctlEQContractSelector", True)(0)
                Dim lstrError As String = ""
                lobjSelector.Symbol = "ALPHA"
                Assert.True(lobjBar.ValidateValues(lstrError), lstrError)
                Assert.Equal(500325L, lobjBar.Token)
                lobjSelector.Symbol = "OMEGA"
                Assert.False(lobjBar.ValidateValues(lstrError))
                Assert.Equal("Invalid Symbol.", lstrError)
            End Using
        Finally
            Utilities.UtilitiesHelper.UtilityScritSql.MastersConnection = lobjOldMasters
            lobjMasters.Close()
        End Try
    End Sub

End Class
