' Builds three SQLite views over the contract master tables when the application folder holds a
' Masters.db file: MYCONTRACTS, one row per contract, MyExpiryDates, distinct expiry pairs, and
' MySymbols, distinct symbols. The constructor calls the three builders in a fixed order, and each
' builder works the same way. It probes each source table on the shared
' UtilitiesHelper.UtilityScript.MastersConnection, appends one SELECT per table that exists, and
' joins the SELECTs with UNION ALL. It then runs the text as a single CREATE VIEW statement, but
' only while that connection is open. Each view row carries Exchange and Market values taken from
' Constants.General, so callers can filter the combined rows by source.
Imports System.Text
Imports Constants.General
Imports Finisar
Imports Infrastructure

''' <summary>
''' Used to provide ContractSearch functionality.
''' MF functionality is purposefully absent as of now
''' </summary>
<Serializable()> _
Public Class ContractSearchController

    ''' <summary>
    ''' Runs all the view creation when the object is built, so a caller gets no separate step to
    ''' call. Each builder catches and logs its own errors, so a failure in one view does not stop
    ''' the next one from being attempted.
    ''' </summary>
    Public Sub New()

        ' The file is looked up under Application.StartupPath, but the statements run on
        ' MastersConnection. If the file is missing, no view is attempted and no message is
        ' logged.
        If System.IO.File.Exists(Application.StartupPath & "\Masters.db") Then
            CreateViewMyContracts()
            CreateViewMyExpiryDates()
            CreateViewMySymbols()
        End If
    End Sub

    ''' <summary>
    ''' Creates MYCONTRACTS, the full per-contract view. It has 17 columns in every branch, in the
    ''' same order: ID, Token, InstrumentName, Symbol, ExpiryDate, StrikePrice, OptionType, SERIES,
    ''' DisplayExpiryDate, BoardLotQuantity, TickSize, Name, PQFactor, TradingUnit, SequenceId,
    ''' Exchange, Market. UNION ALL pairs columns by position, not by alias. Any branch added or
    ''' edited must keep that count and order, or SQLite rejects the whole view.
    ''' </summary>
    Private Sub CreateViewMyContracts()

        ' Left unassigned until the connection is found open; the Finally block disposes it only
        ' if a command was created.
        Dim cmd As SQLite.SQLiteCommand
        Dim sqlString As StringBuilder = New StringBuilder()
        ' False until the first SELECT is appended; every later branch reads it to decide whether
        ' a UNION ALL separator must come first.
        Dim contractsAdded As Boolean = False
        ' If no source table exists, the text stays at this header alone. SQLite then rejects the
        ' incomplete statement, and the Catch below only logs it.
        sqlString.Append(" CREATE VIEW MYCONTRACTS AS  ")

        'SQL Command to create the view consiting of all tradable instruments except MF.
        'NSE 
        If (LocalDbUtility.DoesTableExist(TABLE_CONTRACTS, UtilitiesHelper.UtilityScript.MastersConnection)) Then
            ' The separator goes in only after an earlier SELECT was added, so the text never
            ' starts with UNION ALL when the tables above it are missing. For example, if only
            ' the ZALVITRO and MCX tables exist, the text is "CREATE VIEW MYCONTRACTS AS SELECT ...
            ' FROM <zalvitro table> UNION ALL SELECT ... FROM <mcx table>".
            If (contractsAdded) Then sqlString.Append(" UNION ALL")
            contractsAdded = True
            ' In a compound SELECT, SQLite takes the result column names from the first branch, so
            ' these aliases name the view's columns. Whichever table is present first supplies
            ' them.
            sqlString.Append(" SELECT  NCNID AS ID ,NCNTOKEN AS Token , ")
            sqlString.Append(" NCNINSTRUMENTNAME AS InstrumentName,")
            sqlString.Append(" NCNSYMBOL AS Symbol,")
            sqlString.Append(" NCNEXPIRYDATE AS ExpiryDate,")
            sqlString.Append(" NCNSTRIKEPRICE AS StrikePrice,")
            sqlString.Append(" NCNOPTIONTYPE AS OptionType,")
            ' This table has no series column, so an empty literal holds the SERIES position and
            ' keeps the column count at 17.
            sqlString.Append(" '' AS SERIES ,")
            sqlString.Append(" DisplayExpiryDate AS DisplayExpiryDate,")
            sqlString.Append(" NCNBoardLotQuantity AS BoardLotQuantity,")
            sqlString.Append(" NCNTickSize AS TickSize,")
            sqlString.Append(" NCNName AS Name,")
            ' PQFactor and TradingUnit have no source column here, so both are filled with 0 to
            ' keep later columns in their positions.
            sqlString.Append(" 0 AS PQFactor,")
            sqlString.Append(" 0 AS TradingUnit,")
            sqlString.Append(" NCNSequenceId AS SequenceId, ")
            ' The constants are concatenated straight into the SQL text, so each row's Exchange
            ' and Market come from whatever literal text these values produce.
            sqlString.Append(EX_NSE_VALUE & " AS Exchange ,")
            sqlString.Append(MKT_DERIVATIVE_VALUE & " AS Market  ")
            sqlString.Append(" FROM ")
            sqlString.Append(TABLE_CONTRACTS)
        End If

        'ZALVITRO
        If (LocalDbUtility.DoesTableExist(TABLE_BSECONTRACTS, UtilitiesHelper.UtilityScript.MastersConnection)) Then
            ' Same separator rule as the first branch. The missing trailing space does no harm
            ' because the next append begins with a space.
            If (contractsAdded) Then sqlString.Append("  UNION ALL")
            contractsAdded = True
            ' This table's columns are named differently, so instrument type fills InstrumentName
            ' and asset code fills Symbol.
            sqlString.Append(" SELECT  BCNID AS ID,BCNTOKEN AS Token ,")
            sqlString.Append(" BCNINSTRUMENTTYPE AS InstrumentName,")
            sqlString.Append(" BCNASSETCODE AS Symbol ,")
            sqlString.Append(" BCNEXPIRYDATE AS ExpiryDate,")
            sqlString.Append(" BCNSTRIKEPRICE AS StrikePrice ,")
            sqlString.Append(" BCNOPTIONSTYLE AS OptionType ,")
            ' Series name fills both SERIES and, further down, Name, so the two columns repeat
            ' each other for these rows.
            sqlString.Append(" BCNSERIESNAME  AS SERIES,")
            sqlString.Append(" BCNDisplayExpiryDate AS DisplayExpiryDate,")
            sqlString.Append(" BCNMarketLot AS BoardLotQuantity,")
            sqlString.Append(" BCNTickSize AS TickSize,")
            sqlString.Append(" BCNSeriesName AS Name,")
            ' Unlike the first branch, this table has a real PQFactor, while TradingUnit is still
            ' padded with 0.
            sqlString.Append(" BCNPQFactor AS PQFactor,")
            sqlString.Append(" 0 AS TradingUnit,")
            sqlString.Append(" BCNSequenceId AS SequenceId,")
            sqlString.Append(EX_ZALVITRO_VALUE & " AS Exchange , ")
            sqlString.Append(MKT_DERIVATIVE_VALUE & " AS Market ")
            sqlString.Append(" FROM ")
            sqlString.Append(TABLE_BSECONTRACTS)
        End If

        'ZALVITRO CURRENCY
        If (LocalDbUtility.DoesTableExist(TABLE_BSECURRENCY_CONTRACTS, UtilitiesHelper.UtilityScript.MastersConnection)) Then
            ' Same column mapping as the branch above, over the BCC-prefixed table, with the same
            ' exchange constant but the currency market constant.
            If (contractsAdded) Then sqlString.Append("  UNION ALL")
            contractsAdded = True
            sqlString.Append(" SELECT  BCCID AS ID,BCCTOKEN AS Token ,")
            sqlString.Append(" BCCINSTRUMENTTYPE AS InstrumentName,")
            sqlString.Append(" BCCASSETCODE AS Symbol ,")
            sqlString.Append(" BCCEXPIRYDATE AS ExpiryDate,")
            sqlString.Append(" BCCSTRIKEPRICE AS StrikePrice ,")
            sqlString.Append(" BCCOPTIONSTYLE AS OptionType ,")
            sqlString.Append(" BCCSERIESNAME  AS SERIES,")
            sqlString.Append(" BCCDisplayExpiryDate AS DisplayExpiryDate,")
            sqlString.Append(" BCCMarketLot AS BoardLotQuantity,")
            sqlString.Append(" BCCTickSize AS TickSize,")
            sqlString.Append(" BCCSeriesName AS Name,")
            sqlString.Append(" BCCPQFactor AS PQFactor,")
            sqlString.Append(" 0 AS TradingUnit,")
            sqlString.Append(" BCCSequenceId AS SequenceId,")
            sqlString.Append(EX_ZALVITRO_VALUE & " AS Exchange , ")
            sqlString.Append(MKT_CURRENCY_VALUE & " AS Market ")
            sqlString.Append(" FROM ")
            sqlString.Append(TABLE_BSECURRENCY_CONTRACTS)
        End If

        'DGCX 
        If (LocalDbUtility.DoesTableExist(TABLE_GBOTCONTRACTS, UtilitiesHelper.UtilityScript.MastersConnection)) Then
            If (contractsAdded) Then sqlString.Append("  UNION ALL")
            contractsAdded = True
            ' Contract code fills both Symbol and Name for these rows, since the table has no
            ' separate symbol column.
            sqlString.Append(" SELECT  GBID AS ID ,GBTOKEN AS Token ,")
            sqlString.Append(" GBINSTRUMENTNAME AS InstrumentName , ")
            sqlString.Append(" GBCONTRACTCODE AS Symbol, ")
            sqlString.Append(" GBEXPIRYDATE AS ExpiryDate ,")
            sqlString.Append(" GBSTRIKEPRICE AS StrikePrice,")
            sqlString.Append(" GBOPTIONTYPE AS OptionType,")
            sqlString.Append(" '' AS SERIES ,")
            sqlString.Append(" GBDisplayExpiryDate AS DisplayExpiryDate,")
            sqlString.Append(" GBBoardLot AS BoardLotQuantity,")
            sqlString.Append(" GBPriceTick AS TickSize,")
            sqlString.Append(" GBContractCode AS Name,")
            sqlString.Append(" GBPQFactor AS PQFactor,")
            ' This table supplies a real TradingUnit, so the view carries it instead of the 0 used
            ' by most other branches.
            sqlString.Append(" GBTradingUnit AS TradingUnit,")
            sqlString.Append(" GBSequenceId AS SequenceId,")
            sqlString.Append(EX_DGCX_VALUE & " AS Exchange , ")
            sqlString.Append(MKT_COMMODITIES_VALUE & " AS Market ")
            sqlString.Append(" FROM ")
            sqlString.Append(TABLE_GBOTCONTRACTS)
        End If

        'MCX
        If (LocalDbUtility.DoesTableExist(TABLE_MCXCONTRACTS, UtilitiesHelper.UtilityScript.MastersConnection)) Then
            If (contractsAdded) Then sqlString.Append("  UNION ALL")
            contractsAdded = True
            ' Same shape as the previous branch: contract code as Symbol and Name, with real
            ' PQFactor and TradingUnit, tagged with the MCX exchange and commodities market.
            sqlString.Append(" SELECT  MCID AS ID ,MCTOKEN AS Token ,")
            sqlString.Append(" MCINSTRUMENTNAME AS InstrumentName , ")
            sqlString.Append(" MCCONTRACTCODE AS Symbol, ")
            sqlString.Append(" MCEXPIRYDATE AS ExpiryDate ,")
            sqlString.Append(" MCSTRIKEPRICE AS StrikePrice,")
            sqlString.Append(" MCOPTIONTYPE AS OptionType,")
            sqlString.Append(" '' AS SERIES ,")
            sqlString.Append(" MCDisplayExpiryDate AS DisplayExpiryDate,")
            sqlString.Append(" MCBoardLot AS BoardLotQuantity,")
            sqlString.Append(" MCPriceTick AS TickSize,")
            sqlString.Append(" MCContractCode AS Name,")
            sqlString.Append(" MCPQFactor AS PQFactor,")
            sqlString.Append(" MCTradingUnit AS TradingUnit,")
            sqlString.Append(" MCSequenceId AS SequenceId,")
            sqlString.Append(EX_MCX_VALUE & " AS Exchange , ")
            sqlString.Append(MKT_COMMODITIES_VALUE & " AS Market ")
            sqlString.Append(" FROM ")
            sqlString.Append(TABLE_MCXCONTRACTS)
        End If

        'MCXCurrency
        If (LocalDbUtility.DoesTableExist(TABLE_MCXCURRENCY_CONTRACTS, UtilitiesHelper.UtilityScript.MastersConnection)) Then
            If (contractsAdded) Then sqlString.Append("  UNION ALL")
            contractsAdded = True
            ' The currency table mirrors the one above with the MCC prefix, but it has no trading
            ' unit column, so TradingUnit is 0 and Market is the currency constant.
            sqlString.Append(" SELECT  MCCID AS ID ,MCCTOKEN AS Token ,")
            sqlString.Append(" MCCINSTRUMENTNAME AS InstrumentName , ")
            sqlString.Append(" MCCCONTRACTCODE AS Symbol, ")
            sqlString.Append(" MCCEXPIRYDATE AS ExpiryDate ,")
            sqlString.Append(" MCCSTRIKEPRICE AS StrikePrice,")
            sqlString.Append(" MCCOPTIONTYPE AS OptionType,")
            sqlString.Append(" '' AS SERIES ,")
            sqlString.Append(" MCCDisplayExpiryDate AS DisplayExpiryDate,")
            sqlString.Append(" MCCBoardLot AS BoardLotQuantity,")
            sqlString.Append(" MCCPriceTick AS TickSize,")
            sqlString.Append(" MCCContractCode AS Name,")
            sqlString.Append(" MCCPQFactor AS PQFactor,")
            sqlString.Append(" 0 AS TradingUnit,")
            sqlString.Append(" MCCSequenceId AS SequenceId,")
            sqlString.Append(EX_MCX_VALUE & " AS Exchange , ")
            sqlString.Append(MKT_CURRENCY_VALUE & " AS Market ")
            sqlString.Append(" FROM ")
            sqlString.Append(TABLE_MCXCURRENCY_CONTRACTS)
        End If

        'NCDEX 
        If (LocalDbUtility.DoesTableExist(TABLE_NCDEXCONTRACTS, UtilitiesHelper.UtilityScript.MastersConnection)) Then
            If (contractsAdded) Then sqlString.Append("  UNION ALL")
            contractsAdded = True
            ' Mapped like the first branch: its own symbol and name columns, with PQFactor and
            ' TradingUnit both padded with 0.
            sqlString.Append(" SELECT NCDID AS ID ,NCDTOKEN AS Token ,")
            sqlString.Append(" NCDINSTRUMENTNAME AS InstrumentName ,")
            sqlString.Append(" NCDSYMBOL AS Symbol,")
            sqlString.Append(" NCDEXPIRYDATE AS ExpiryDate,")
            sqlString.Append(" NCDSTRIKEPRICE AS StrikePrice,")
            sqlString.Append(" NCDOPTIONTYPE AS OptionType,")
            sqlString.Append(" '' AS SERIES ,")
            sqlString.Append(" NCDDisplayExpiryDate AS DisplayExpiryDate,")
            sqlString.Append(" NCDBoardLotQuantity AS BoardLotQuantity,")
            sqlString.Append(" NCDTickSize AS TickSize,")
            sqlString.Append(" NCDName AS Name,")
            sqlString.Append(" 0 AS PQFactor,")
            sqlString.Append(" 0 AS TradingUnit,")
            sqlString.Append(" NCDSequenceId AS SequenceId,")
            sqlString.Append(EX_NCDEX_VALUE & " AS Exchange , ")
            sqlString.Append(MKT_COMMODITIES_VALUE & " AS Market ")
            sqlString.Append(" FROM ")
            sqlString.Append(TABLE_NCDEXCONTRACTS)
        End If

        'NMCE
        If (LocalDbUtility.DoesTableExist(TABLE_NMCECONTRACTS, UtilitiesHelper.UtilityScript.MastersConnection)) Then
            If (contractsAdded) Then sqlString.Append("  UNION ALL")
            contractsAdded = True
            ' Instrument type and asset code fill InstrumentName and Symbol, series code fills
            ' Name, and real PQFactor and TradingUnit values are carried.
            sqlString.Append(" SELECT NMID AS ID ,NMTOKEN AS Token ,")
            sqlString.Append(" NMINSTRUMENTTYPE AS InstrumentName ,")
            sqlString.Append(" NMASSETCODE AS Symbol , ")
            sqlString.Append(" NMEXPIRYDATE AS ExpiryDate ,")
            sqlString.Append(" NMSTRIKEPRICE AS StrikePrice,")
            sqlString.Append("  NMOPTIONSTYLE AS OptionType,")
            sqlString.Append(" '' AS SERIES ,")
            sqlString.Append(" NMDisplayExpiryDate AS DisplayExpiryDate,")
            sqlString.Append(" NMMarketLot AS BoardLotQuantity,")
            sqlString.Append(" NMTickSize AS TickSize,")
            sqlString.Append(" NMSeriesCode AS Name,")
            sqlString.Append(" NMPQFactor AS PQFactor,")
            sqlString.Append(" NMTradingUnit AS TradingUnit,")
            sqlString.Append(" NMSequenceId AS SequenceId,")
            sqlString.Append(EX_NMCE_VALUE & " AS Exchange , ")
            sqlString.Append(MKT_COMMODITIES_VALUE & " AS Market ")
            sqlString.Append(" FROM ")
            sqlString.Append(TABLE_NMCECONTRACTS)
        End If

        'NSE CURRENCY
        If (LocalDbUtility.DoesTableExist(TABLE_NSECURRENCY_CONTRACTS, UtilitiesHelper.UtilityScript.MastersConnection)) Then
            ' This separator is spaced on both sides; because the branch is last in the list,
            ' nothing after it reads the flag.
            If (contractsAdded) Then sqlString.Append("  UNION ALL  ")
            ' The token comes from a column named NCCCONTRACTTOKEN, unlike the plain TOKEN columns
            ' of the other tables.
            sqlString.Append(" SELECT NCCID AS ID,NCCCONTRACTTOKEN AS Token ,")
            sqlString.Append(" NCCINSTRUMENT AS InstrumentName,")
            sqlString.Append(" NCCSYMBOL AS Symbol ,")
            sqlString.Append(" NCCEXPIRYDATE AS ExpiryDate,")
            sqlString.Append(" NCCSTRIKEPRICE AS StrikePrice,")
            sqlString.Append(" NCCOPTIONTYPE AS OptionType,")
            sqlString.Append(" '' AS SERIES ,")
            sqlString.Append(" NCCDisplayExpiryDate AS DisplayExpiryDate,")
            sqlString.Append(" NCCBoardLotQty AS BoardLotQuantity,")
            sqlString.Append(" NCCTICKSIZE AS TickSize,")
            ' No name column is mapped for this table, so Name is an empty literal, like SERIES
            ' above.
            sqlString.Append(" '' AS Name,")
            sqlString.Append(" 0 AS PQFactor,")
            sqlString.Append(" 0 AS TradingUnit,")
            sqlString.Append(" NCCSequenceId AS SequenceId,")
            sqlString.Append(EX_NSE_VALUE & " AS Exchange , ")
            sqlString.Append(MKT_CURRENCY_VALUE & " AS Market ")
            sqlString.Append(" FROM ")
            sqlString.Append(TABLE_NSECURRENCY_CONTRACTS)
        End If

        ' Everything that touches the database sits inside this Try, so a bad statement or a
        ' closed connection never escapes the constructor.
        Try
            ' If the connection is not open, the view is skipped without any log entry. The table
            ' checks above ran on the same connection, so the caller must open it before
            ' constructing this class.
            If (UtilitiesHelper.UtilityScript.MastersConnection.State = ConnectionState.Open) Then

                cmd = CType(UtilitiesHelper.UtilityScript.MastersConnection.CreateCommand, SQLite.SQLiteCommand)
                ' Trim drops the leading space of the header. ToUpper changes keywords,
                ' identifiers and the view name, and SQLite treats those without regard to case.
                ' It also uppercases any quoted text that the concatenated constants add.
                cmd.CommandText = sqlString.ToString.Trim.ToUpper
                ' CREATE VIEW has no IF NOT EXISTS clause, so if the view already exists the call
                ' throws and is logged. The existing view is not replaced. A view stores only its
                ' query, so rows added to the source tables later appear in it without rebuilding.
                cmd.ExecuteNonQuery()
            End If
        Catch ex As Exception
            ' The exception is swallowed after logging, so the caller cannot tell whether the view
            ' was created.
            Logger.WriteLog("Error while Creating the MyContracts View" & ex.Message)
        Finally
            ' Disposes the command whether execution succeeded or threw.
            If cmd IsNot Nothing Then cmd.Dispose()
            cmd = Nothing
        End Try
    End Sub


    ''' <summary>
    ''' Creates MyExpiryDates with four columns: ExpiryDate, DisplayExpiryDate, Exchange, Market. It
    ''' keeps one row per distinct expiry pair within each source table. The same header-then-UNION
    ''' ALL assembly and the same Exchange and Market tagging are used as in MYCONTRACTS.
    ''' </summary>
    Private Sub CreateViewMyExpiryDates()

        Dim cmd As SQLite.SQLiteCommand
        Dim sqlString As StringBuilder = New StringBuilder()
        Dim contractsAdded As Boolean = False
        ' With no source table the statement ends here and fails as described for MYCONTRACTS.
        sqlString.Append(" CREATE VIEW MyExpiryDates AS  ")

        'SQL Command to create the view consiting of all tradable instruments except MF.

        'NSE 
        If (LocalDbUtility.DoesTableExist(TABLE_CONTRACTS, UtilitiesHelper.UtilityScript.MastersConnection)) Then
            If (contractsAdded) Then sqlString.Append(" UNION ALL ")
            contractsAdded = True
            ' DISTINCT applies to each branch only; UNION ALL keeps duplicates across branches.
            ' For example, if this table holds three contracts with the same expiry pair, this
            ' branch yields one row. Another table with the same dates adds its own row, which
            ' stays separate unless its Exchange and Market values are also equal.
            sqlString.Append(" SELECT  DISTINCT ")
            sqlString.Append(" NCNEXPIRYDATE AS ExpiryDate,")
            sqlString.Append(" DisplayExpiryDate AS DisplayExpiryDate,")
            ' Exchange and Market are part of each distinct row, but within one branch they are
            ' constant, so they do not split rows there.
            sqlString.Append(EX_NSE_VALUE & " AS Exchange ,")
            sqlString.Append(MKT_DERIVATIVE_VALUE & " AS Market  ")
            sqlString.Append(" FROM ")
            sqlString.Append(TABLE_CONTRACTS)
        End If

        'ZALVITRO 
        If (LocalDbUtility.DoesTableExist(TABLE_BSECONTRACTS, UtilitiesHelper.UtilityScript.MastersConnection)) Then
            If (contractsAdded) Then sqlString.Append(" UNION ALL ")
            contractsAdded = True
            ' Only the expiry columns are read; strike, option and series detail are dropped, so
            ' every contract sharing an expiry collapses into one row.
            sqlString.Append(" SELECT  DISTINCT ")
            sqlString.Append(" BCNEXPIRYDATE AS ExpiryDate,")
            sqlString.Append(" BCNDisplayExpiryDate AS DisplayExpiryDate, ")
            sqlString.Append(EX_ZALVITRO_VALUE & " AS Exchange , ")
            sqlString.Append(MKT_DERIVATIVE_VALUE & " AS Market ")
            sqlString.Append(" FROM ")
            sqlString.Append(TABLE_BSECONTRACTS)
        End If

        'DGCX 
        If (LocalDbUtility.DoesTableExist(TABLE_GBOTCONTRACTS, UtilitiesHelper.UtilityScript.MastersConnection)) Then
            If (contractsAdded) Then sqlString.Append(" UNION ALL ")
            contractsAdded = True
            ' Same four-column branch over the GB-prefixed table, tagged with the DGCX exchange
            ' and commodities market.
            sqlString.Append(" SELECT  DISTINCT ")
            sqlString.Append(" GBEXPIRYDATE AS ExpiryDate ,")
            sqlString.Append(" GBDisplayExpiryDate AS DisplayExpiryDate, ")
            sqlString.Append(EX_DGCX_VALUE & " AS Exchange , ")
            sqlString.Append(MKT_COMMODITIES_VALUE & " AS Market ")
            sqlString.Append(" FROM ")
            sqlString.Append(TABLE_GBOTCONTRACTS)
        End If

        'MCX 
        If (LocalDbUtility.DoesTableExist(TABLE_MCXCONTRACTS, UtilitiesHelper.UtilityScript.MastersConnection)) Then
            If (contractsAdded) Then sqlString.Append(" UNION ALL ")
            contractsAdded = True
            ' Reads the MC-prefixed commodities table; the MCX currency table is handled further
            ' down with the currency market constant.
            sqlString.Append(" SELECT  DISTINCT ")
            sqlString.Append(" MCEXPIRYDATE AS ExpiryDate ,")
            sqlString.Append(" MCDisplayExpiryDate AS DisplayExpiryDate, ")
            sqlString.Append(EX_MCX_VALUE & " AS Exchange , ")
            sqlString.Append(MKT_COMMODITIES_VALUE & " AS Market ")
            sqlString.Append(" FROM ")
            sqlString.Append(TABLE_MCXCONTRACTS)
        End If

        'NCDEX 
        If (LocalDbUtility.DoesTableExist(TABLE_NCDEXCONTRACTS, UtilitiesHelper.UtilityScript.MastersConnection)) Then
            If (contractsAdded) Then sqlString.Append(" UNION ALL ")
            contractsAdded = True
            ' The NCDEX branch follows the same pattern, with its own expiry columns and
            ' constants.
            sqlString.Append(" SELECT  DISTINCT ")
            sqlString.Append(" NCDEXPIRYDATE AS ExpiryDate, ")
            sqlString.Append(" NCDDisplayExpiryDate AS DisplayExpiryDate, ")
            sqlString.Append(EX_NCDEX_VALUE & " AS Exchange , ")
            sqlString.Append(MKT_COMMODITIES_VALUE & " AS Market ")
            sqlString.Append(" FROM ")
            sqlString.Append(TABLE_NCDEXCONTRACTS)
        End If

        'NMCE
        If (LocalDbUtility.DoesTableExist(TABLE_NMCECONTRACTS, UtilitiesHelper.UtilityScript.MastersConnection)) Then
            If (contractsAdded) Then sqlString.Append(" UNION ALL ")
            contractsAdded = True
            ' The NMCE branch, the last of the commodity-side tables before the currency tables.
            sqlString.Append(" SELECT  DISTINCT ")
            sqlString.Append(" NMEXPIRYDATE AS ExpiryDate ,")
            sqlString.Append(" NMDisplayExpiryDate AS DisplayExpiryDate, ")
            sqlString.Append(EX_NMCE_VALUE & " AS Exchange , ")
            sqlString.Append(MKT_COMMODITIES_VALUE & " AS Market ")
            sqlString.Append(" FROM ")
            sqlString.Append(TABLE_NMCECONTRACTS)
        End If

        'NSE_ and ZALVITRO_Currency 
        'SQL Command to create the view consiting of all tradable instruments except MF.
        If (LocalDbUtility.DoesTableExist(TABLE_NSECURRENCY_CONTRACTS, UtilitiesHelper.UtilityScript.MastersConnection)) Then
            ' Sets the flag so the ZALVITRO and MCX currency SELECTs below get their UNION ALL.
            If (contractsAdded) Then sqlString.Append(" UNION ALL ")
            contractsAdded = True
            ' The NSE currency table gets its own branch, tagged with the currency market,
            ' separate from the NSE derivative branch at the top.
            sqlString.Append(" SELECT  DISTINCT ")
            sqlString.Append(" NCCEXPIRYDATE AS ExpiryDate, ")
            sqlString.Append(" NCCDisplayExpiryDate AS DisplayExpiryDate, ")
            sqlString.Append(EX_NSE_VALUE & " AS Exchange , ")
            sqlString.Append(MKT_CURRENCY_VALUE & " AS Market ")
            sqlString.Append(" FROM ")
            sqlString.Append(TABLE_NSECURRENCY_CONTRACTS)
        End If

        ' The ZALVITRO currency table gives the same four columns, with the ZALVITRO exchange constant
        ' and the currency market.
        If (LocalDbUtility.DoesTableExist(TABLE_BSECURRENCY_CONTRACTS, UtilitiesHelper.UtilityScript.MastersConnection)) Then
            If (contractsAdded) Then sqlString.Append(" UNION ALL ")
            contractsAdded = True
            ' The first column alias in every branch matches the others. That matters less than
            ' position, because UNION ALL lines up columns by place.
            sqlString.Append(" SELECT  DISTINCT ")
            sqlString.Append(" BCCEXPIRYDATE AS ExpiryDate,")
            sqlString.Append(" BCCDisplayExpiryDate AS DisplayExpiryDate, ")
            sqlString.Append(EX_ZALVITRO_VALUE & " AS Exchange , ")
            sqlString.Append(MKT_CURRENCY_VALUE & " AS Market ")
            sqlString.Append(" FROM ")
            sqlString.Append(TABLE_BSECURRENCY_CONTRACTS)
        End If

        'MCXCurrency
        If (LocalDbUtility.DoesTableExist(TABLE_MCXCURRENCY_CONTRACTS, UtilitiesHelper.UtilityScript.MastersConnection)) Then
            ' Tagged with the MCX exchange constant but the currency market, so these rows stay
            ' apart from the MCX commodities branch when callers filter by Market.
            If (contractsAdded) Then sqlString.Append(" UNION ALL ")
            contractsAdded = True
            sqlString.Append(" SELECT  DISTINCT ")
            sqlString.Append(" MCCEXPIRYDATE AS ExpiryDate,")
            sqlString.Append(" MCCDisplayExpiryDate AS DisplayExpiryDate, ")
            sqlString.Append(EX_MCX_VALUE & " AS Exchange , ")
            sqlString.Append(MKT_CURRENCY_VALUE & " AS Market ")
            sqlString.Append(" FROM ")
            sqlString.Append(TABLE_MCXCURRENCY_CONTRACTS)
        End If


        ' Executes exactly as in CreateViewMyContracts: only on an open connection, with failures
        ' logged and swallowed.
        Try
            If (UtilitiesHelper.UtilityScript.MastersConnection.State = ConnectionState.Open) Then

                cmd = CType(UtilitiesHelper.UtilityScript.MastersConnection.CreateCommand, SQLite.SQLiteCommand)
                ' The view name is uppercased to MYEXPIRYDATES in the stored SQL; SQLite matches
                ' view names without regard to case, so queries can use either spelling.
                cmd.CommandText = sqlString.ToString.Trim.ToUpper
                cmd.ExecuteNonQuery()
            End If
        Catch ex As Exception
            Logger.WriteLog("Error while Creating the MyExpiryDates View" & ex.Message)
        Finally
            ' Releases the command on both the success and the failure path.
            If cmd IsNot Nothing Then cmd.Dispose()
            cmd = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Creates MySymbols with three columns: Symbol, Exchange, Market. Each branch reads the one
    ''' column that serves as the symbol in that table's MYCONTRACTS mapping, so symbols here line
    ''' up with the Symbol values there.
    ''' </summary>
    Private Sub CreateViewMySymbols()

        Dim cmd As SQLite.SQLiteCommand
        Dim sqlString As StringBuilder = New StringBuilder()
        Dim contractsAdded As Boolean = False
        ' As with the other views, the statement fails if no source table exists or the view is
        ' already present, and the failure is only logged.
        sqlString.Append(" CREATE VIEW MySymbols AS  ")

        'SQL Command to create the view consiting of all tradable instruments except MF.
        'NSE 
        If (LocalDbUtility.DoesTableExist(TABLE_CONTRACTS, UtilitiesHelper.UtilityScript.MastersConnection)) Then
            If (contractsAdded) Then sqlString.Append(" UNION ALL ")
            contractsAdded = True
            ' DISTINCT gives one row per symbol per table. For example, 50 contracts on the same
            ' symbol in this table become one row with the NSE exchange and derivative market.
            sqlString.Append(" SELECT  DISTINCT ")
            sqlString.Append(" NCNSymbol AS Symbol, ")
            sqlString.Append(EX_NSE_VALUE & " AS Exchange ,")
            sqlString.Append(MKT_DERIVATIVE_VALUE & " AS Market  ")
            sqlString.Append(" FROM ")
            sqlString.Append(TABLE_CONTRACTS)
        End If

        'ZALVITRO 
        If (LocalDbUtility.DoesTableExist(TABLE_BSECONTRACTS, UtilitiesHelper.UtilityScript.MastersConnection)) Then
            If (contractsAdded) Then sqlString.Append("  UNION ALL")
            contractsAdded = True
            sqlString.Append(" SELECT  DISTINCT ")
            ' Asset code is used as the symbol here, matching what MYCONTRACTS exposes as Symbol
            ' for this table.
            sqlString.Append(" BCNASSETCODE AS Symbol,")
            sqlString.Append(EX_ZALVITRO_VALUE & " AS Exchange , ")
            sqlString.Append(MKT_DERIVATIVE_VALUE & " AS Market ")
            sqlString.Append(" FROM ")
            sqlString.Append(TABLE_BSECONTRACTS)
        End If

        'DGCX 
        If (LocalDbUtility.DoesTableExist(TABLE_GBOTCONTRACTS, UtilitiesHelper.UtilityScript.MastersConnection)) Then
            If (contractsAdded) Then sqlString.Append("  UNION ALL")
            contractsAdded = True
            sqlString.Append(" SELECT  DISTINCT ")
            ' Contract code serves as the symbol for this table, so each contract code appears
            ' once.
            sqlString.Append(" GBCONTRACTCODE AS Symbol ,")
            sqlString.Append(EX_DGCX_VALUE & " AS Exchange , ")
            sqlString.Append(MKT_COMMODITIES_VALUE & " AS Market ")
            sqlString.Append(" FROM ")
            sqlString.Append(TABLE_GBOTCONTRACTS)
        End If

        'MCX
        If (LocalDbUtility.DoesTableExist(TABLE_MCXCONTRACTS, UtilitiesHelper.UtilityScript.MastersConnection)) Then
            If (contractsAdded) Then sqlString.Append("  UNION ALL")
            contractsAdded = True
            sqlString.Append(" SELECT  DISTINCT ")
            ' Contract code again stands in as the symbol, tagged MCX and commodities.
            sqlString.Append(" MCCONTRACTCODE AS Symbol ,")
            sqlString.Append(EX_MCX_VALUE & " AS Exchange , ")
            sqlString.Append(MKT_COMMODITIES_VALUE & " AS Market ")
            sqlString.Append(" FROM ")
            sqlString.Append(TABLE_MCXCONTRACTS)
        End If

        'NCDEX
        If (LocalDbUtility.DoesTableExist(TABLE_NCDEXCONTRACTS, UtilitiesHelper.UtilityScript.MastersConnection)) Then
            If (contractsAdded) Then sqlString.Append("  UNION ALL")
            contractsAdded = True
            sqlString.Append(" SELECT  DISTINCT ")
            ' This table has a true symbol column, used as is.
            sqlString.Append(" NCDSYMBOL AS Symbol, ")
            sqlString.Append(EX_NCDEX_VALUE & " AS Exchange , ")
            sqlString.Append(MKT_COMMODITIES_VALUE & " AS Market ")
            sqlString.Append(" FROM ")
            sqlString.Append(TABLE_NCDEXCONTRACTS)
        End If

        'NMCE
        If (LocalDbUtility.DoesTableExist(TABLE_NMCECONTRACTS, UtilitiesHelper.UtilityScript.MastersConnection)) Then
            If (contractsAdded) Then sqlString.Append("  UNION ALL")
            contractsAdded = True
            sqlString.Append(" SELECT  DISTINCT ")
            ' Asset code is the symbol, as in MYCONTRACTS.
            sqlString.Append(" NMASSETCODE AS Symbol , ")
            sqlString.Append(EX_NMCE_VALUE & " AS Exchange , ")
            sqlString.Append(MKT_COMMODITIES_VALUE & " AS Market ")
            sqlString.Append(" FROM ")
            sqlString.Append(TABLE_NMCECONTRACTS)
        End If

        'NSE_ and ZALVITRO_Currency 
        'SQL Command to create the view consiting of all tradable instruments except MF.
        If (LocalDbUtility.DoesTableExist(TABLE_NSECURRENCY_CONTRACTS, UtilitiesHelper.UtilityScript.MastersConnection)) Then
            ' The NSE currency symbols are tagged with the currency market, so a symbol that also
            ' trades in the NSE derivative table shows up as two rows.
            If (contractsAdded) Then sqlString.Append("  UNION ALL  ")
            contractsAdded = True
            sqlString.Append(" SELECT  DISTINCT ")
            sqlString.Append(" NCCSYMBOL AS Symbol ,")
            sqlString.Append(EX_NSE_VALUE & " AS Exchange , ")
            sqlString.Append(MKT_CURRENCY_VALUE & " AS Market ")
            sqlString.Append(" FROM ")
            sqlString.Append(TABLE_NSECURRENCY_CONTRACTS)
        End If

        ' The ZALVITRO currency table contributes its asset codes with the currency market
        ' constant.
        If (LocalDbUtility.DoesTableExist(TABLE_BSECURRENCY_CONTRACTS, UtilitiesHelper.UtilityScript.MastersConnection)) Then
            If (contractsAdded) Then sqlString.Append("  UNION ALL ")
            contractsAdded = True
            sqlString.Append(" SELECT  DISTINCT ")
            sqlString.Append(" BCCASSETCODE AS Symbol ,")
            sqlString.Append(EX_ZALVITRO_VALUE & " AS Exchange , ")
            sqlString.Append(MKT_CURRENCY_VALUE & " AS Market ")
            sqlString.Append(" FROM ")
            sqlString.Append(TABLE_BSECURRENCY_CONTRACTS)
        End If

        'MCXCurrency
        If (LocalDbUtility.DoesTableExist(TABLE_MCXCURRENCY_CONTRACTS, UtilitiesHelper.UtilityScript.MastersConnection)) Then
            ' The MCX currency branch is last; the flag it sets is not read afterwards.
            If (contractsAdded) Then sqlString.Append("  UNION ALL ")
            contractsAdded = True
            sqlString.Append(" SELECT  DISTINCT ")
            sqlString.Append(" MCCCONTRACTCODE AS Symbol ,")
            sqlString.Append(EX_MCX_VALUE & " AS Exchange , ")
            sqlString.Append(MKT_CURRENCY_VALUE & " AS Market ")
            sqlString.Append(" FROM ")
            sqlString.Append(TABLE_MCXCURRENCY_CONTRACTS)
        End If


        Try
            If (UtilitiesHelper.UtilityScript.MastersConnection.State = ConnectionState.Open) Then

                cmd = CType(UtilitiesHelper.UtilityScript.MastersConnection.CreateCommand, SQLite.SQLiteCommand)
                ' Upper-casing here also affects any quoted text that the constants add to the
                ' SQL.
                cmd.CommandText = sqlString.ToString.Trim.ToUpper
                cmd.ExecuteNonQuery()
            End If
        Catch ex As Exception
            Logger.WriteLog("Error while Creating the MyContracts View" & ex.Message)
        Finally
            ' Same disposal pattern as the two other builders, so no command object outlives the
            ' method.
            If cmd IsNot Nothing Then cmd.Dispose()
            cmd = Nothing
        End Try
    End Sub

End Class
