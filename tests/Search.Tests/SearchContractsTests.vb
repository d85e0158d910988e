Imports Finisar.SQLite
Imports Utilities
Imports Utilities.UtilitiesHelper
Imports Xunit

' Windows Forms under Mono draws through one native toolkit that is not safe across threads.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The contract search form on a small Masters database made from the shipped schema: what the
''' typed filters find, and what the user gets back on Add.
''' </summary>
Public Class SearchContractsTests

    Private Shared ReadOnly mstrFile As String = IO.Path.Combine(IO.Path.GetTempPath(), "SearchMasters" & Guid.NewGuid.ToString("N") & ".db")

    Shared Sub New()
        UtilityScript.MastersConnection = New SQLiteConnection("Data Source=" & mstrFile & ";New=True")
        UtilityScript.MastersConnection.Open()
        Using lobjCommand As IDbCommand = UtilityScript.MastersConnection.CreateCommand()
            lobjCommand.CommandText = IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../022_Utilities/src/Masters.sql")) & _
                "INSERT INTO Contracts VALUES (1, 35001, 'FUTSTK', 'ACC', 1356566400, '27 Dec 2012', -1, 'XX', 250, 5, 'ACC', 0, 0, 0, 1);" & _
                "INSERT INTO Contracts VALUES (2, 35002, 'FUTSTK', 'ACC', 1359158400, '31 Jan 2013', -1, 'XX', 250, 5, 'ACC', 0, 0, 0, 2);" & _
                "INSERT INTO Contracts VALUES (3, 35003, 'FUTIDX', 'NIFTY', 1356566400, '27 Dec 2012', -1, 'XX', 50, 5, 'NIFTY', 0, 0, 0, 3);" & _
                "INSERT INTO Securities VALUES (11, 'ACC', 'EQ', 'ACC LTD', 'INE012A01025', 0, 22, 0, 1, 0, 5, '', '', '', 11);" & _
                "INSERT INTO Securities VALUES (12, 'ACC', 'BE', 'ACC LTD', 'INE012A01025', 0, 23, 0, 1, 0, 5, '', '', '', 12);"
            lobjCommand.ExecuteNonQuery()
        End Using
        ' The views ContractSearchController makes when the terminal's Masters.db exists.
        Dim lobjViews As Object = Activator.CreateInstance(GetType(ContractSearchController))
        For Each lstrView As String In {"CreateViewMyContracts", "CreateViewMyExpiryDates", "CreateViewMySymbols"}
            GetType(ContractSearchController).GetMethod(lstrView, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(lobjViews, Nothing)
        Next
        ' NSE (2) trades Equity (1) and Derivative (2) with its Futures (2); the tables are sized by
        ' the names UtilityEMS lists.
        Dim lintExchanges(7) As Integer, lintMarkets(7, 9) As Integer, lintSegments(7, 9, 6) As Integer
        lintExchanges(2) = 2
        lintMarkets(2, 1) = 1
        lintMarkets(2, 2) = 2
        lintSegments(2, 2, 2) = 2
        UtilityEMS.GetInstance.InitializeEMS(lintExchanges, lintMarkets, lintSegments, 9, 6, New Integer(7, 9, 3) {})
        Dim lobjLogic As BusinessLogic = BusinessLogic.GetInstance
        lobjLogic.EMS = UtilityEMS.GetInstance
        lobjLogic.ScriptDetails = UtilityScript.GetInstance
        ' The terminal gives the script lists their data set at login.
        UtilityScript.GetInstance.DTEXMKTINSTNMwise = New DataSet
        Search.frmSearchContracts.BusinessLogic = lobjLogic
    End Sub

    ''' <summary>Opens the form on NSE derivatives (or the market given), runs FindScrip and waits for the list.</summary>
    Private Shared Function Find(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiry As String, Optional ByVal pintMarket As Integer = Constants.General.MKT_DERIVATIVE_VALUE, Optional ByVal pstrSeries As String = "") As Search.frmSearchContracts
        Dim lobjForm As New Search.frmSearchContracts
        lobjForm.Show()
        lobjForm.ExchangeId = Constants.General.EX_NSE_VALUE
        lobjForm.MarketId = pintMarket
        lobjForm.FindScrip(pstrSymbol, pstrInstrument, "", pstrExpiry, pstrSeries)
        Dim lobjWatch As Stopwatch = Stopwatch.StartNew()
        While lobjWatch.ElapsedMilliseconds < 5000 AndAlso lobjForm.Cursor.Handle = Cursors.WaitCursor.Handle
            Application.DoEvents()
        End While
        Application.DoEvents()
        Return lobjForm
    End Function

    ''' <summary>
    ''' The ids of the records the search handed its list, after the five header records. The
    ''' list itself draws them through the screen settings database, which is not part of this.
    ''' </summary>
    Private Shared Function Rows(ByVal pobjForm As Form) As String()
        Dim lstrRecords As String = GetType(Search.frmSearchContracts).GetField("mstrStringBuilder", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(pobjForm).ToString()
        Return (From lstrRecord In lstrRecords.Split("~"c).Skip(5) Where lstrRecord <> "" Select lstrRecord.Split("|"c)(0)).ToArray()
    End Function

    <Fact>
    Public Sub TypedSymbolInstrumentAndExpiryNarrowTheContracts()
        Dim lobjForm As Search.frmSearchContracts = Find("acc", "", "")
        Assert.Equal({"1", "2"}, Rows(lobjForm))
        lobjForm.Close()
        lobjForm = Find("ACC", "FUTSTK", "31 Jan 2013")
        Assert.Equal({"2"}, Rows(lobjForm))
        lobjForm.Close()
        lobjForm = Find("", "FUTIDX", "")
        Assert.Equal({"3"}, Rows(lobjForm))
        lobjForm.Close()
    End Sub

    <Fact>
    Public Sub AnUnknownSymbolFindsNothing()
        Dim lobjForm As Search.frmSearchContracts = Find("XYZ", "", "")
        Assert.Empty(Rows(lobjForm))
        lobjForm.Close()
    End Sub

    <Fact>
    Public Sub AGivenSeriesNarrowsTheSecurities()
        Dim lobjForm As Search.frmSearchContracts = Find("ACC", "", "", Constants.General.MKT_EQUITY_VALUE, "BE")
        Assert.Equal({"12"}, Rows(lobjForm))
        lobjForm.Close()
    End Sub
End Class
