' Runs the UtilityScript masters look-ups against a temporary SQLite database, built once from
' Masters.sql plus a few rows. The rows cover contracts, securities, repo contracts, debt bonds,
' spread contracts and StarMF schemes. Inheriting UtilityScript lets the shared constructor set
' MastersConnection and lets the facts call the look-ups unqualified. Every fact reads the same
' connection and rows. The last fact checks that a BusinessLogic holding UtilityScript survives a
' binary serialization round trip and can still look up a script.
Imports Finisar.SQLite
Imports Utilities
Imports Utilities.UtilitiesHelper
Imports Xunit

''' <summary>The masters lookups on a small Masters database made from the shipped schema.</summary>
Public Class UtilityScriptTests
    Inherits UtilityScript

    ''' <summary>
    ''' The GUID in the name gives each run its own database file in the temp folder.
    ''' </summary>
    Private Shared ReadOnly mstrFile As String = IO.Path.Combine(IO.Path.GetTempPath(), "MastersTest" & Guid.NewGuid.ToString("N") & ".db")

    ''' <summary>
    ''' A shared constructor runs once, before the class is first used, so every fact sees one
    ''' connection and one set of rows.
    ''' </summary>
    Shared Sub New()
        MastersConnection = New SQLiteConnection("Data Source=" & mstrFile & ";New=True")
        MastersConnection.Open()
        ' The schema is read from the source tree, four folders above the test output directory,
        ' so moving the output folder breaks this path.
        Dim lstrSchema As String = IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../022_Utilities/src/Masters.sql"))
        ' The schema and the inserts run as one command text, and each VALUES list follows its
        ' table's column order, so a column change in Masters.sql means changing these statements
        ' too.
        Execute(lstrSchema & _
            "INSERT INTO Contracts VALUES (1, 35001, 'FUTSTK', 'ACC', 1356566400, '27 Dec 2012', -1, 'XX', 250, 5, 'ACC', 0, 0, 0, 1);" & _
            "INSERT INTO Contracts VALUES (2, 35002, 'OPTSTK', 'ACC', 1356566400, '27 Dec 2012', 125000, 'CE', 250, 5, 'ACC', 0, 0, 0, 2);" & _
            "INSERT INTO Contracts VALUES (3, 35003, 'OPTSTK', 'ACC', 1356566400, '27 Dec 2012', 120050, 'PE', 250, 5, 'ACC', 0, 0, 0, 3);" & _
            "INSERT INTO Securities VALUES (10, 'ACC', 'EQ', 'ACC LIMITED', 'INE012A01025', 500410, 22, 1, 1, 5, 5, 'ACC', 'ACC LTD', 'A', 1);" & _
            "INSERT INTO ZALVITRORepoContracts VALUES (7, 900007, 'GS2016', 'GS2016', 'B1', 'GSEC', 'T+1', 'TRANSFERABLE', '3', '', 1, 1, 100, 2, 1, 1356566400, '27 Dec 2012', 7);" & _
            "INSERT INTO DebtBonds VALUES (5, 800005, 'GOI2030', 'GOI 2030', 'IN0020200001', 'WDM', 1, 100, '', 7.5, 1.25, '', 1, 1, 2, 1);" & _
            "INSERT INTO ZALVITROContracts VALUES (4, 60000001, 'OS', 'S', 'ACC', 1356566400, '27 Dec 2012', 'DEC', 0, '', '', 0, 50, 0, 'ACCDECSPD', '870001', 1, 1, 5, 4);" & _
            "INSERT INTO ZALVITROContracts VALUES (5, 60000005, 'SO', 'O', 'ACC', 1356566400, '27 Dec 2012', 'DEC', 125000, 'CE', 'E', 0, 50, 0, 'ACCDEC1250CE', '870005', 1, 1, 5, 5);" & _
            "INSERT INTO ZALVITROContracts VALUES (6, 60000006, 'SF', 'F', 'ACC', 1362009600, '28 Feb 2013', 'FEB', 0, '', '', 0, 50, 0, 'ACCFEBFUT', '870006', 1, 1, 5, 6);" & _
            "INSERT INTO ZALVITROContracts VALUES (7, 60000007, 'SF', 'F', 'ACC', 1359590400, '31 Jan 2013', 'JAN', 0, '', '', 0, 75, 0, 'ACCJANFUT', '870007', 1, 1, 10, 7);" & _
            "INSERT INTO ZALVITROContracts VALUES (8, 60000008, 'SF', 'F', 'ACC', 1356566400, '27 Dec 2012', 'DEC', 0, '', '', 0, 50, 0, 'ACCDECFUT', '870008', 1, 1, 5, 8);" & _
            "INSERT INTO StarMFContracts VALUES (1, 'AXF1', 'R1', 'A1', 'INF1', 'AXIS', 'AXIS FUND', 'DP', 5000, 1, 99999, 'Y', '14:00', 'DP', 10, 1, 999, 'Y', '15:00', 'KARVY', 'Y', 'N', 'EQUITY', 'Y', 'N', 'N', 'T2', 1, 25.5);" & _
            "INSERT INTO StarMFContracts VALUES (2, 'AXF2', 'R2', 'A2', 'INF2', 'AXIS', 'AXIS FUND', 'DP', 1000, 1, 99999, 'Y', '14:00', 'DP', 1, 1, 999, 'Y', '15:00', 'KARVY', 'Y', 'N', 'EQUITY', 'N', 'N', 'N', 'T2', 1, 11);")
        ' CreateViewMyContracts is non-public, so it is found by reflection and invoked on a new
        ' ContractSearchController once the rows are in place.
        Dim lobjViews As Reflection.MethodInfo = GetType(ContractSearchController).GetMethod("CreateViewMyContracts", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        lobjViews.Invoke(Activator.CreateInstance(GetType(ContractSearchController)), Nothing)
    End Sub

    ''' <summary>
    ''' Runs a whole script of statements in one ExecuteNonQuery; only the command is disposed, and
    ''' the shared connection stays open.
    ''' </summary>
    Private Shared Sub Execute(ByVal pstrSql As String)
        Using lobjCommand As IDbCommand = MastersConnection.CreateCommand()
            lobjCommand.CommandText = pstrSql
            lobjCommand.ExecuteNonQuery()
        End Using
    End Sub

    <Fact>
    Public Sub ContractsAreFoundThroughTheViewWithDisplayStrikesAndTypes()
        ' The lower-case "acc" still finds row 1, and exchange 2 with market 2 gives an
        ' NSEContract whose display expiry is built from the stored long value.
        Dim lobjFuture As ContractBase = CType(GetScript(2, 2, "acc", "FUTSTK", "1356566400", "", "", ""), ContractBase)
        Assert.IsType(Of NSEContract)(lobjFuture)
        Assert.Equal(35001L, lobjFuture.Token)
        Assert.Equal("27 Dec 2012", lobjFuture.DisplayExpiryDate)
        ' Stored strikes 120050 and 125000 come back divided by 100, in ascending order.
        Assert.Equal({"1200.5", "1250"}, GetStrikePrices(2, "ACC", "OPTSTK", 1356566400, 2, False))
        ' An expiry of 0 still returns both option types of the rows stored under 1356566400.
        Assert.Equal({"CE", "PE"}, GetOptionTypes(2, "ACC", "OPTSTK", 0, 2, False))
        ' The 125000 row is a CE, so asking for it as a PE returns Nothing.
        Assert.Null(GetScript(2, 2, "ACC", "OPTSTK", "1356566400", "125000", "PE"))
        ' Its callers convert the strike shown into the stored form first.
        Assert.True(ValidateScript(2, 2, "OPTSTK", "1356566400", UtilityScript.GetActualStrikePrice("1250", 2), "CE", "ACC", ""))
        Assert.Equal("ACC", GetFOScriptfromEqSym(2, "ACC", 2).Symbol)
    End Sub

    <Fact>
    Public Sub EquitiesAreReadPerExchangeFromSecurities()
        ' One Securities row serves both exchanges with different tokens: exchange 2 reads 22,
        ' while exchange 1 reads 500410, as the later asserts show.
        Dim lobjNse As SecurityBase = CType(GetScript(2, 1, "ACC", "EQ"), SecurityBase)
        Assert.IsType(Of NSESecurity)(lobjNse)
        Assert.Equal(22L, lobjNse.Token)
        Dim lobjZalvitro As SecurityBase = GetSecurityWithZalvitroScripCode("500410")
        Assert.IsType(Of ZALVITROSecurity)(lobjZalvitro)
        Assert.Equal("ACC LTD", lobjZalvitro.Name)
        ' ISIN matching ignores case.
        Assert.Equal(10L, GetSecurityWithISIN_No(1, "ine012a01025", "").Id)
        ' With the flag True, the only group, "A", follows an empty first entry.
        Assert.Equal({"", "A"}, GetDistinctGroup(1, 1, True))
        ' No row has series BE, so the look-up returns Nothing.
        Assert.Null(GetScript(2, 1, "ACC", "BE"))
        ' The screens' full form of the look-up finds the security on an equity market.
        Assert.Equal(500410L, CType(GetScript(1, 1, "ACC", "", "", "", "", "EQ"), SecurityBase).Token)
        ' A key's token and the symbol lists of the equity market reach the securities too.
        Assert.Equal("ACC LTD", GetScript(1, 500410L, 1).Name)
        Assert.Equal({"ACC"}, GetScriptSymbols(2, 1))
    End Sub

    <Fact>
    Public Sub RepoContractsNarrowByEachFieldAndConvertTheirMaturity()
        ' "gsec" matching GSEC shows the comparison ignores case, and T+2, absent from the row,
        ' yields an empty list.
        Assert.Equal({"T+1"}, GetRepoSettlementType(1, 9, "gsec", "GS2016"))
        Assert.Empty(GetRepoTransferable(1, 9, "GSEC", "GS2016", "T+2"))
        ' Empty strings leave those fields unfiltered, so the row is still found and its one
        ' maturity listed.
        Assert.Equal({"27 Dec 2012"}, GetRepoExpiryDates(1, 9, "", "", "", "", "3"))
        ' The shown maturity is turned back into the stored long form, which GetRepoScript then
        ' takes as text.
        Dim llngMaturity As Long = GetLongExpiryDateForScript(1, "27 Dec 2012", "9")
        Dim lobjRepo As BSEREPOContract = CType(GetRepoScript(1, 9, "GSEC", "GS2016", "T+1", "TRANSFERABLE", "3", CStr(llngMaturity)), BSEREPOContract)
        Assert.Equal(900007L, lobjRepo.Token)
        Assert.Equal("27 Dec 2012", lobjRepo.DisplayMaturityDate)
        ' The row is only found under market 9, so validating it under market 2 fails.
        Assert.False(ValidateRepoScript(1, 2, "GSEC", "GS2016", "T+1", "TRANSFERABLE", "3", llngMaturity))
    End Sub

    <Fact>
    Public Sub DebtBondsAreFoundBySymbolOrIsinOfTheirSettlement()
        ' The ISIN look-up ignores case, and 1.25 is the row's accrued interest column.
        Assert.Equal(1.25D, GetDeptBondT0OnISIN("in0020200001").Accrued_Interest)
        Assert.Equal("WDM", GetDeptBondT0("GOI2030").Segment)
        ' The plain bond look-up returns Nothing for the same bond the T0 look-ups find.
        Assert.Null(GetDeptBond("GOI2030"))
    End Sub

    <Fact>
    Public Sub StarMFSchemesAndSpreadsAreReadFromTheMasters()
        ' Given a StringBuilder, the scheme's columns are written "|"-separated in table order:
        ' field 8 is 5000, field 12 is "14:00", field 14 is 10 and field 18 is "15:00".
        Dim lstrFields() As String = GetStraMFContracts(New Text.StringBuilder, "axf1", "", "", "").ToString.Split("|"c)
        Assert.Equal({"1", "5000", "14:00", "10", "15:00"}, {lstrFields(0), lstrFields(8), lstrFields(12), lstrFields(14), lstrFields(18)})
        ' An unknown scheme gives text with no "|" at all.
        Assert.Equal(1, GetSchemeDetails("NONE").Split("|"c).Length)
        ' Each scheme ends with "~", so the two AXIS FUND schemes split into three parts, the last
        ' one empty.
        Assert.Equal(3, GetStraMFContracts(Nothing, "AXIS", "AXIS FUND", False).ToString.Split("~"c).Length)
        ' With the flag True, only AXF1 comes back; it has 'Y' in the column where AXF2 has 'N'.
        Dim lstrSIP() As String = GetStraMFContracts(Nothing, "AXIS", "AXIS FUND", True).ToString.Split("~"c)
        Assert.Equal({"1|AXF1", ""}, {lstrSIP(0).Substring(0, 6), lstrSIP(1)})
        ' The spread takes the market passed in, 200, and its board lot of 50 from the row.
        Dim lobjSpread As ContractBase = CType(GetScriptByTokenSpreads(1, 60000001, 200, "60000001"), ContractBase)
        Assert.True(lobjSpread.IsSpreadContract)
        Assert.Equal({200, 50L}, {lobjSpread.MarketId, lobjSpread.BoardLotQuantity})
        ' The spread symbol look-up ignores case and still finds the token under market 400.
        Assert.Equal(60000001L, GetScriptSpreads(1, 400, "accdecspd", "").Token)
        ' The map is filled from the spread rows: under key "1^2", token 60000001 maps to 870001,
        ' the text stored after the spread symbol.
        InitializeSpreadTokenCollection()
        Assert.Equal(870001L, gobjSpreadScripIDTokenMap("1^2")(60000001L))
    End Sub

    <Fact>
    Public Sub SpreadLegsAreTheNearAndNextFuturesOfItsAsset()
        Dim lobjSpread As ContractBase = CType(GetScriptSpreads(1, 200, "ACCDECSPD", ""), ContractBase)
        ' Leg 1 is row 8, the future with the spread's own 27 Dec 2012 expiry. Leg 2 is row 7 (31
        ' Jan 2013), not row 6 (28 Feb 2013), so of the later futures the nearest expiry wins. Leg
        ' 2's lot of 75 comes from its own row.
        Assert.Equal({8L, 5L, 7L, 60000007L, 1359590400L, 75L}, {lobjSpread.NCNSPNCNID1, lobjSpread.SPTICKSIZE1, lobjSpread.NCNSPNCNID2, lobjSpread.Token2, lobjSpread.ExpiryDate2, lobjSpread.BoardLotQuantity2})
        Assert.Equal({"ACC", "ACC", "31 Jan 2013"}, {lobjSpread.Symbol1, lobjSpread.Symbol2, lobjSpread.DisplayExpiryDate2})
    End Sub

    <Fact>
    Public Sub StrikesConvertBetweenShownAndStoredPerMarket()
        ' Market 2 scales a shown strike by 100 and market 4 by 10000: "1250" becomes "125000",
        ' "74.5" becomes "745000", and 745000 shows as 74.5. "ALL" passes through unchanged.
        Assert.Equal("125000", GetActualStrikePrice("1250", 2))
        Assert.Equal("745000", GetActualStrikePrice("74.5", 4))
        Assert.Equal(74.5, GetDisplayStrikePrice(745000, 4))
        Assert.Equal("ALL", GetActualStrikePrice("ALL", 2))
    End Sub

    <Fact>
    Public Sub SegmentFollowsInstrumentOrEquitySymbol()
        ' Instrument text is trimmed and compared without regard to case. With no instrument, a
        ' symbol means equity, and Nothing with an empty symbol gives -1.
        Assert.Equal(Constants.General.SGT_FUTURES_VALUE, UtilityEMS.GetSegment(" futidx ", ""))
        Assert.Equal(Constants.General.SGT_EQUITY_VALUE, UtilityEMS.GetSegment("", "ACC"))
        Assert.Equal(-1, UtilityEMS.GetSegment(Nothing, ""))
    End Sub

    <Fact>
    Public Sub BusinessLogicRoundTripsThroughTheFileTheTerminalHandsToTheChart()
        ' The logic object is wired from each helper's singleton, and InitializeCollections runs
        ' before the look-up by exchange, token and market.
        Dim lobjLogic As BusinessLogic = BusinessLogic.GetInstance()
        lobjLogic.LoginDetails = UtilityLoginDetails.GETInstance()
        lobjLogic.LoginDetails.UserLoginId = "DEALER1"
        lobjLogic.ConnectionParameters = UtilityConnParameters.GetInstance()
        lobjLogic.EMS = UtilityEMS.GetInstance
        lobjLogic.ScriptDetails = UtilityScript.GetInstance
        lobjLogic.ScriptDetails.InitializeCollections()
        ' The script is now cached in a collection with a timer.
        Assert.Equal("ACC", lobjLogic.ScriptDetails.GetScript(2, 35001, 2).Symbol)

        ' As the terminal's SerializeBO writes it and the chart's Main reads it.
        Dim lobjFormatter As New Runtime.Serialization.Formatters.Binary.BinaryFormatter
        Dim lobjCopy As BusinessLogic
        Using lobjStream As New IO.MemoryStream
            ' BinaryFormatter writes the whole object graph, so every object reachable from
            ' BusinessLogic has to be serializable for this call to succeed.
            lobjFormatter.Serialize(lobjStream, lobjLogic)
            ' The stream is rewound, or Deserialize would start reading at its end.
            lobjStream.Position = 0
            lobjCopy = CType(lobjFormatter.Deserialize(lobjStream), BusinessLogic)
        End Using
        Assert.Equal("DEALER1", lobjCopy.LoginDetails.UserLoginId)
        ' The copy's collections are set up again, as the original's were, before its own look-up.
        lobjCopy.ScriptDetails.InitializeCollections()
        Assert.Equal(35001L, lobjCopy.ScriptDetails.GetScript(2, 35001, 2).Token)
    End Sub
End Class
