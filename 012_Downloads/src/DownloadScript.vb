' Brings the local SQLite masters database up to date with the server through a delta download.
' DeltaDownloadSecuritiesAndContracts reads the highest stored sequence id of each master table
' and sends the ids to the server through GetDataForStocks. It then reads the per-table record
' counts from the '|'-separated reply header and, once the user agrees, hands the whole reply to
' DeltaDownload_Securities_Contracts. That method walks the '~'-separated records in fixed-order
' blocks and runs an UPDATE or INSERT from the per-table builders for each record, committing in
' batches. All database work shares one connection field, opened by ConnectToSQLLiteMasters and
' closed by DisConnectSQLLiteMasters, and SqlText and SqlNumber escape or check every value
' spliced into SQL text.
Imports System.Text
Imports Utilities.FileIO
Imports Utilities.ADO.LocalDatabase
Imports DataForStocks
Imports Utilities.ADO.RemoteDataBaseConnect
Imports Infrastructure
Imports CommonDialog

Imports ICSharpCode.SharpZipLib
Imports Finisar.SQLite



''' <summary>
''' Friend, so it is visible only inside its assembly. Every database method reads and writes the
''' single field mobjSQLLiteMastersCon, so two calls on the same instance that overlap in time would
''' open, use and close the same connection.
''' </summary>
Friend Class DownloadScript

    ''' <summary>
    ''' Server client used by DeltaDownloadSecuritiesAndContracts to fetch the delta. That method
    ''' calls it without a Nothing check, so it must be supplied through the constructor or the
    ''' GetDataForStocks property before a download starts.
    ''' </summary>
    Private mobjGetDataForStocks As DataForStocks.GetDataForStocks = Nothing
    Private mblnSynchronize As Boolean = False
    ''' <summary>
    ''' The one masters connection shared by every query in this class. ConnectToSQLLiteMasters
    ''' creates or reopens it, DisConnectSQLLiteMasters closes it and sets it to Nothing, and
    ''' GlobalSqlLiteConnection lets outside code read or replace it.
    ''' </summary>
    Private mobjSQLLiteMastersCon As SQLiteConnection

    ''' <summary>
    ''' Starts as the full path of the executing assembly file, file name included. The constructor
    ''' cuts it back to the containing folder, and OpenDatabase builds the database file path from
    ''' it.
    ''' </summary>
    Private APPLICATION_STARTUP_PATH As String = System.Reflection.Assembly.GetExecutingAssembly.Location.ToString()
    ''' <summary>
    ''' Indexes into the two parallel request arrays built in DeltaDownloadSecuritiesAndContracts:
    ''' slot n of the table-name array and slot n of the sequence-id array describe the same table.
    ''' NMCE comes before NCDEX here, while the reply's count header and record blocks put NCDEX
    ''' first, so these values are not positions in the reply.
    ''' </summary>
    Private enum Tables
        Securities               = 0
        Contracts                = 1
        NMCEContracts            = 2
        NCDEXContracts           = 3
        MCXContracts             = 4
        ZALVITROContracts             = 5
        ZALVITROCurrencyContracts     = 6
        NSECurrencyContracts     = 7
        GBOTContracts            = 8
        MCXCurrencyContracts     = 9
        NTACurrencyContracts     = 10
        ''' <summary>
        ''' Number of table entries above (0 to 10). It names no table and fills no slot of the
        ''' request arrays.
        ''' </summary>
        Size                     = 11
    End enum

    ''' <summary>
    ''' Positions of the comma-separated fields in one securities record, 14 in all.
    ''' GetInsertCommandSecurities and GetUpdateCommandSecurities index the array with literal
    ''' numbers that match these values, so editing this enum does not move what they read.
    ''' </summary>
    Private enum Securities
        SCID                              = 0
        SCSymbol                          = 1
        SCSeries                          = 2
        SCCompanyName                     = 3
        BSCScripCode                      = 4
        NSCToken                          = 5
        BSCBoardLot                       = 6
        NSCBoardLotQuantity               = 7
        BSCTickSize                       = 8
        NSCTickSize                       = 9
        BSCScriptId                       = 10
        BSCScriptName                     = 11
        BSCGroupName                      = 12
        SCSequenceId                      = 13
    End enum

    ''' <summary>
    ''' Fifteen fields with the ID first and the sequence id last. The Contracts builders read them
    ''' in this same order, so record position and column position agree.
    ''' </summary>
    Private enum Contracts
        NCNID                             = 0
        NCNToken                          = 1
        NCNInstrumentName                 = 2
        NCNSymbol                         = 3
        NCNExpiryDate                     = 4
        DisplayExpiryDate                 = 5
        NCNStrikePrice                    = 6
        NCNOptionType                     = 7
        NCNBoardLotQuantity               = 8
        NCNTickSize                       = 9
        NCNName                           = 10
        NCNExerciseStartDate              = 11
        NCNExerciseEndDate                = 12
        NCNSCID                           = 13
        NCNSequenceId                     = 14
    End enum


    ''' <summary>
    ''' Twenty fields in the same order as the NCDEXContracts column list, which lets both NCDEX
    ''' builders read positions 0 to 19 straight through.
    ''' </summary>
    Private enum NCDEXContracts
        ID                                  = 0
        Token                               = 1
        InstrumentName                      = 2
        Symbol                              = 3
        ExpiryDate                          = 4
        DisplayExpiryDate                   = 5
        StrikePrice                         = 6
        OptionType                          = 7
        BoardLotQuantity                    = 8
        TickSize                            = 9
        Name                                = 10
        ExerciseStartDate                   = 11
        ExerciseEndDate                     = 12
        PriceNumerator                      = 13
        PriceDenominator                    = 14
        PriceUnit                           = 15
        QuantityUnit                        = 16
        DeliveryUnit                        = 17
        DeliveryLotQuantity                 = 18
        SequenceId                          = 19
    End Enum


    ''' <summary>
    ''' Twenty fields matching the NMCEContracts column list one for one; the NMCE builders read
    ''' positions 0 to 19 in order.
    ''' </summary>
    Private enum NMCEContracts
        ID                                  = 0
        Token                               = 1
        InstrumentType                      = 2
        ProductType                         = 3
        AssetCode                           = 4
        ExpiryDate                          = 5
        DisplayExpiryDate                   = 6
        ContractMonth                       = 7
        StrikePrice                         = 8
        CallPut                             = 9
        OptionStyle                         = 10
        StartDate                           = 11
        MarketLot                           = 12
        CeilingDepth                        = 13
        SeriesName                          = 14
        SeriesCode                          = 15
        PQFactor                            = 16
        TradingUnit                         = 17
        TickSize                             = 18
        SequenceId                          = 19
    End enum


    ''' <summary>
    ''' Here the sequence id comes second and the token fourth, unlike the contract layouts above.
    ''' The MCX builders therefore read Token from position 3 and SequenceId from position 1 to fit
    ''' their column lists.
    ''' </summary>
    Private enum MCXContracts
        ID                                  = 0
        SequenceId                          = 1
        InstrumentName                      = 2
        Token                               = 3
        UnderlyingAsset                     = 4
        ContractCode                        = 5
        StrikePrice                         = 6
        OptionType                          = 7
        ExpiryDate                          = 8
        DisplayExpiryDate                   = 9
        ContractDescription                 = 10
        QuotationUnit                       = 11
        QuotationMetric                     = 12
        BoardLot                            = 13
        PriceTick                           = 14
    End Enum
    

    ''' <summary>
    ''' Field positions within one ZALVITRO F&amp;O record, keyed by ID at 0, with SequenceId last at 19.
    ''' </summary>
    Private enum BSEFO
        ''' <summary>
        ''' Positions match the NMCEContracts layout one for one. However, the ZALVITRO builders
        ''' treat some fields differently from the NMCE ones: StartDate is checked as a number here
        ''' and quoted as text there.
        ''' </summary>
        ID                                   = 0
        Token                                = 1
        InstrumentType                       = 2
        ProductType                          = 3
        AssetCode                            = 4
        ExpiryDate                           = 5
        DisplayExpiryDate                    = 6
        ContractMonth                        = 7
        StrikePrice                          = 8
        CallPut                              = 9
        OptionStyle                          = 10
        StartDate                            = 11
        MarketLot                            = 12
        CeilingDepth                         = 13
        SeriesName                           = 14
        SeriesCode                           = 15
        PQFactor                             = 16
        TradingUnit                          = 17
        TickSize                             = 18
        SequenceId                           = 19
    End enum


    ''' <summary>
    ''' In ZALVITRO currency records the sequence id is at 1 and Token at 2, so the builders move field 1
    ''' to the end of the column list.
    ''' </summary>
    private enum ZALVITROCurrency
        ''' <summary>
        ''' Twenty fields. Compared with BSEFO, everything from Token onward sits one place later,
        ''' and ExpirationTime takes the slot that TradingUnit holds there.
        ''' </summary>
        ID                                = 0
        SequenceId                        = 1
        Token                             = 2
        InstrumentType                    = 3
        ProductType                       = 4
        AssetCode                         = 5
        ExpiryDate                        = 6
        DisplayExpiryDate                 = 7
        ContractMonth                     = 8
        StrikePrice                       = 9
        CallPut                           = 10
        OptionStyle                       = 11
        StartDate                         = 12
        MarketLot                         = 13
        CeilingDepth                      = 14
        SeriesName                        = 15
        SeriesCode                        = 16
        PQfactor                          = 17
        ExpirationTime                    = 18
        TickSize                          = 19
    End enum

    ''' <summary>
    ''' Thirteen fields with the sequence id at 1 and the token at 2. The NSE currency column list
    ''' follows the same order, so its builders read positions 0 to 12 without reordering.
    ''' </summary>
    private enum NSECurrency
        ID                                   = 0
        SequenceId                           = 1
        Token                                = 2
        InstrumentType                       = 3
        Symbol                               = 4
        ExpiryDate                           = 5
        DisplayExpiryDate                    = 6
        StrikePrice                          = 7
        OptionType                           = 8
        BoadLotQty                           = 9
        TickSize                             = 10
        ExerciseStartDate                    = 11
        ExerciseEndDate                      = 12
    End enum
    

    ''' <summary>
    ''' Same fifteen-field layout as MCXContracts, so the GBOT builders apply the same reordering:
    ''' token from 3, sequence id from 1.
    ''' </summary>
    Private enum GBOTContracts
        ID                                  = 0
        SequenceId                          = 1
        InstrumentName                      = 2
        Token                               = 3
        UnderlyingAsset                     = 4
        ContractCode                        = 5
        StrikePrice                         = 6
        OptionType                          = 7
        ExpiryDate                          = 8
        DisplayExpiryDate                   = 9
        ContractDescription                 = 10
        QuotationUnit                       = 11
        QuotationMetric                     = 12
        BoardLot                            = 13
        PriceTick                           = 14
    End enum

    ''' <summary>
    ''' The MCXContracts layout plus PQFactor at 15, giving sixteen fields.
    ''' </summary>
    Private enum MCXCurrency
        ID                                  = 0
        SequenceId                          = 1
        InstrumentName                      = 2
        Token                               = 3
        UnderlyingAsset                     = 4
        ContractCode                        = 5
        StrikePrice                         = 6
        OptionType                          = 7
        ExpiryDate                          = 8
        DisplayExpiryDate                   = 9
        ContractDescription                 = 10
        QuotationUnit                       = 11
        QuotationMetric                     = 12
        BoardLot                            = 13
        PriceTick                           = 14
        PQFactor                            = 15
    End enum

    ''' <summary>
    ''' Derives the startup folder from the assembly path and keeps the server client. The masters
    ''' connection is not opened here; each public operation connects on its own.
    ''' </summary>
    Public Sub New(ByVal pobjGetDataForStocks As DataForStocks.GetDataForStocks)
        Dim lstrLocation As String = APPLICATION_STARTUP_PATH
        Dim lstrPathParts As String()
        lstrPathParts = lstrLocation.Split(IO.Path.DirectorySeparatorChar)
        ' Removes the separator plus the last path part. For example, C:\App\bin\Tool.exe splits
        ' into C:, App, bin and Tool.exe, and replacing \Tool.exe with nothing leaves C:\App\bin,
        ' with no trailing separator.
        APPLICATION_STARTUP_PATH = APPLICATION_STARTUP_PATH.Replace(IO.Path.DirectorySeparatorChar & lstrPathParts(lstrPathParts.Length - 1), "")
        Logger.WriteLog("Location = " & APPLICATION_STARTUP_PATH)
        ' A Nothing argument leaves the field as it was rather than clearing it. The client can
        ' still be supplied later through the GetDataForStocks property.
        If pobjGetDataForStocks IsNot Nothing Then mobjGetDataForStocks = pobjGetDataForStocks
    End Sub

    ''' <summary>
    ''' Closes the shared connection if it is open and drops the reference, so the next
    ''' ConnectToSQLLiteMasters builds a new connection through OpenDatabase. Returns True also when
    ''' there was nothing to close. Returns False only if Close throws, and in that case the field
    ''' keeps its old value.
    ''' </summary>
    Private Function DisConnectSQLLiteMasters( )As  Boolean
        Try
            If mobjSQLLiteMastersCon IsNot Nothing Then
                If mobjSQLLiteMastersCon.State <> ConnectionState.Closed Then
                    mobjSQLLiteMastersCon.Close()
                End If
                mobjSQLLiteMastersCon  = Nothing
            End If
            Return true
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Makes sure mobjSQLLiteMastersCon is usable. A Nothing field goes through OpenDatabase, and
    ''' an existing one is reopened if Closed. Any exception clears the field and returns False, and
    ''' DeltaDownload_Securities_Contracts skips all its work on False.
    ''' </summary>
    Private Function ConnectToSQLLiteMasters() As Boolean
        Try
            If mobjSQLLiteMastersCon Is Nothing Then
                ' OpenDatabase fills the field through its ByRef parameter and throws instead of
                ' returning False, so a failure here lands in the Catch below.
                OpenDatabase(mobjSQLLiteMastersCon,Constants.General.DATABASE_MASTERS)
            Else
                If mobjSQLLiteMastersCon.State =ConnectionState.Closed Then mobjSQLLiteMastersCon.Open()
                ' A connection still not Open after the reopen is discarded, and the method calls
                ' itself, which then takes the OpenDatabase branch. The nested call's Boolean is
                ' not used; this call returns True.
                If mobjSQLLiteMastersCon.State <> ConnectionState.Open Then
                    mobjSQLLiteMastersCon = Nothing
                    ConnectToSQLLiteMasters()
                End If
            End If
            Return True
        Catch ex As Exception
            mobjSQLLiteMastersCon = Nothing
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Creates and opens a connection only when pobjConnection is Nothing; a connection passed in
    ''' already built is not opened here. Whenever the connection ends up Open, the SysInfo table is
    ''' ensured. Errors close and clear the connection and are rethrown, so a True return means
    ''' success.
    ''' </summary>
    Private Function OpenDatabase(ByRef pobjConnection As SQLiteConnection, ByVal pstrDataSource As String, Optional ByVal pblnCreateNewFile As Boolean = False) As Boolean
        Try
            Dim lstrCreateNewFile As String = "False"
            If pobjConnection Is Nothing Then
                '/
                '/ Safely create the connection
                '/
                pobjConnection = New SQLiteConnection
                ' pblnCreateNewFile becomes the New setting of the connection string. The one call
                ' in this class leaves it False.
                If pblnCreateNewFile Then lstrCreateNewFile = "True"
                ' The file is <startup folder>\<data source>.db. With a startup folder of
                ' C:\App\bin and data source M, the string reads Data
                ' Source=C:\App\bin\M.db;New=False;Compress=True;Synchronous=False.
                pobjConnection.ConnectionString = "Data Source=" & APPLICATION_STARTUP_PATH + "\" & pstrDataSource + ".db;" & _
                                                  "New=" & lstrCreateNewFile & ";" & _
                                                  "Compress=True;Synchronous=False"
                pobjConnection.Open()
            End If

            ' Checked outside the creation block, so an already open connection passed in also
            ' gets the SysInfo check. The Boolean from CreateSysInfoTable is not used.
            If pobjConnection.State = ConnectionState.Open Then
                CreateSysInfoTable(pobjConnection)
            End If
            Return True
        Catch ex As Exception
            If pobjConnection IsNot Nothing Then
                If pobjConnection.State <> ConnectionState.Closed Then
                    pobjConnection.Close()
                End If
            End If
            ' Clearing the ByRef argument also clears mobjSQLLiteMastersCon when the call comes
            ' from ConnectToSQLLiteMasters. The field is cleared before the exception is rethrown
            ' to that caller.
            pobjConnection=Nothing
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Ensures a SYSINFO table with CLIENTVERSION, SECURITIESUPDATETIME and CONTRACTSUPDATETIME
    ''' text columns exists. Returns True when the connection is open and the table was found or
    ''' created. Returns False when the connection is not open or the CREATE fails.
    ''' </summary>
    Private Function  CreateSysInfoTable(ByRef pobjConnection As SQLiteConnection) As Boolean
        Dim lobjCommand As SQLiteCommand
        Try
            If pobjConnection.State = ConnectionState.Open Then
                ' The existence test compares names in upper case, so the mixed-case SysInfo here
                ' matches the table created as SYSINFO. The CREATE is therefore skipped on later
                ' opens of the same database.
                If Not DoesTableExist("SysInfo",pobjConnection) Then
                    lobjCommand = pobjConnection.CreateCommand
                    lobjCommand.CommandText = "CREATE TABLE SYSINFO " & _
                                              "("& _
                                              "CLIENTVERSION VARCHAR(16), " & _
                                              "SECURITIESUPDATETIME VARCHAR(32), " & _
                                              "CONTRACTSUPDATETIME VARCHAR(32)" & _
                                              ")"
                    lobjCommand.ExecuteNonQuery()
                    lobjCommand = Nothing
                End If
                Return True
            End If
        Catch ex As Exception
            lobjCommand = Nothing
            Return False
        End Try
        ' Reached only when the connection is not Open, because the Try returns True inside the If
        ' and the Catch returns False.
        Return False
    End Function
    ''' <summary>
    ''' Counts sqlite_master rows of type 'table' whose name matches pstrTableName, ignoring case.
    ''' Only CreateSysInfoTable uses it; the delta code checks tables through
    ''' Utilities.LocalDbUtility.DoesTableExist. The name is placed inside a quoted literal as
    ''' given, so it must not contain a single quote.
    ''' </summary>
    Private  Function DoesTableExist(ByVal pstrTableName As String, ByRef pobjConnection As SQLiteConnection) As Boolean
        Dim lobjcmdCommand As SQLiteCommand = Nothing
        Dim lobjResult As Object
        Try
            lobjcmdCommand = pobjConnection.CreateCommand
            lobjcmdCommand.CommandText ="SELECT Count(*) FROM sqlite_master WHERE type ='table' AND Upper(name)=Upper('" & pstrTableName & "')"
            lobjResult = lobjcmdCommand.ExecuteScalar
            ' Count(*) always yields one row, so a count of 0 reaches the Else and returns False.
            ' The comparison with 0 runs on the boxed Object, which is converted at run time.
            If lobjResult Is Nothing Then
                Return False
            ElseIf lobjResult > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            ' Logs both the table name and the whole connection string, then returns False, which
            ' leads CreateSysInfoTable to attempt the CREATE.
            Logger.WriteLog("Error in DoesTableExist : Table : " & pstrTableName)
            Logger.WriteLog("Error in DoesTableExist : Connection : " & pobjConnection.ConnectionString)
            Return False
        Finally
            ' Disposed in Finally, so the command is released on the True, False and error paths
            ' alike.
            If lobjcmdCommand IsNot Nothing Then lobjcmdCommand.Dispose()
            lobjcmdCommand = Nothing
            lobjResult = Nothing
            lobjcmdCommand = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a '...' SQL literal; for example, A'B
    ''' becomes A''B. Nothing is returned unchanged, but the builders call Trim first, so a Nothing
    ''' field throws there before reaching this method.
    ''' </summary>
    Private Function SqlText(ByVal pstrValue As String) As String
        If pstrValue Is Nothing Then Return pstrValue
        Return pstrValue.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Checks values that the builders splice into SQL without quotes. The text must parse as a
    ''' finite Double under invariant-culture rules. 12.5, -3 and 1E3 pass. 1,000 fails because
    ''' thousands separators are not part of the Float style; 12,5, an empty field, NaN and Infinity
    ''' fail too and raise FormatException.
    ''' </summary>
    Private Function SqlNumber(ByVal pstrValue As String) As String
        Dim ldblValue As Double
        If pstrValue Is Nothing OrElse _
           Not Double.TryParse(pstrValue, System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.InvariantCulture, ldblValue) OrElse _
           Double.IsNaN(ldblValue) OrElse Double.IsInfinity(ldblValue) Then
            Throw New FormatException("Invalid numeric value: " & pstrValue)
        End If
        ' Returns the original text, not a reformatted number, so any leading or trailing white
        ' space that Float allows ends up in the SQL as is.
        Return pstrValue
    End Function

    ''' <summary>
    ''' Builds the Contracts INSERT from a 15-field record in column order. Fields 0, 1, 4, 6, 8, 9,
    ''' 13 and 14 are checked as numbers and written bare; the rest are trimmed, quote-doubled and
    ''' quoted. A short record raises IndexOutOfRangeException and a bad number raises
    ''' FormatException; both reach the caller, whose inner Try skips the record.
    ''' </summary>
    Private Function GetInsertCommandContracts(lstrQueryValues() As String) As String
        Dim lstrQuery As New System.Text.StringBuilder()
        lstrQuery.Append("INSERT INTO Contracts " & _
                         "( " & _
                         "NCNID, " & _
                         "NCNToken, " & _
                         "NCNInstrumentName, " & _
                         "NCNSymbol, " & _
                         "NCNExpiryDate, " & _
                         "DisplayExpiryDate, " & _
                         "NCNStrikePrice, " & _
                         "NCNOptionType, " & _
                         "NCNBoardLotQuantity, " & _
                         "NCNTickSize, " & _
                         "NCNName, " & _
                         "NCNExerciseStartDate, " & _
                         "NCNExerciseEndDate, " & _
                         "NCNSCID, " & _
                         "NCNSequenceId " & _
                         ")" & _
                         " VALUES " & _
                         "( ")
        ' With a record starting 12,3456,ABC, the VALUES list begins ( 12,3456,'ABC',.
        lstrQuery.Append(SqlNumber(lstrQueryValues(0)) & ",")
        lstrQuery.Append(SqlNumber(lstrQueryValues(1)) & ",")
        lstrQuery.Append("'" & SqlText(lstrQueryValues(2).Trim()) & "',")
        lstrQuery.Append("'" & SqlText(lstrQueryValues(3).Trim()) & "',")
        lstrQuery.Append(SqlNumber(lstrQueryValues(4)) & ",")
        lstrQuery.Append("'" & SqlText(lstrQueryValues(5).Trim()) & "',")
        lstrQuery.Append(SqlNumber(lstrQueryValues(6)) & ",")
        lstrQuery.Append("'" & SqlText(lstrQueryValues(7).Trim()) & "',")
        lstrQuery.Append(SqlNumber(lstrQueryValues(8)) & ",")
        lstrQuery.Append(SqlNumber(lstrQueryValues(9)) & ",")
        lstrQuery.Append("'" & SqlText(lstrQueryValues(10).Trim()) & "',")
        ' Exercise start and end dates are quoted as text here. GetUpdateCommandContracts checks
        ' the same fields 11 and 12 as numbers, so non-numeric dates pass on insert but make the
        ' update throw.
        lstrQuery.Append("'" & SqlText(lstrQueryValues(11).Trim()) & "',")
        lstrQuery.Append("'" & SqlText(lstrQueryValues(12).Trim()) & "',")
        lstrQuery.Append(SqlNumber(lstrQueryValues(13)) & " , ")
        lstrQuery.Append(SqlNumber(lstrQueryValues(14)) & " )")
        Return lstrQuery.ToString
    End Function
    ''' <summary>
    ''' Builds the Contracts UPDATE for the same 15-field layout. It sets every column except the
    ''' key from fields 1 to 14 and matches the row on NCNID taken from field 0. It has no Try, so
    ''' bad input throws to the caller.
    ''' </summary>
    Private Function GetUpdateCommandContracts(ByVal lstrQueryValues() As String) As String
        Dim lstrQuery As New System.Text.StringBuilder()
        lstrQuery.Append("UPDATE contracts " & "set ")
        lstrQuery.Append("NCNToken  =" & SqlNumber(lstrQueryValues(1)) & ", ")
        lstrQuery.Append("NCNInstrumentName  = '" & SqlText(lstrQueryValues(2).Trim()) & "' , ")
        lstrQuery.Append("NCNSymbol  = '" & SqlText(lstrQueryValues(3).Trim()) & "' , ")
        lstrQuery.Append("NCNExpiryDate  =" & SqlNumber(lstrQueryValues(4)) & ", ")
        lstrQuery.Append("DisplayExpiryDate  = '" & SqlText(lstrQueryValues(5).Trim()) & "' , ")
        lstrQuery.Append("NCNStrikePrice  =" & SqlNumber(lstrQueryValues(6)) & ", ")
        lstrQuery.Append("NCNOptionType  = '" & SqlText(lstrQueryValues(7).Trim()) & "' , ")
        lstrQuery.Append("NCNBoardLotQuantity  =" & SqlNumber(lstrQueryValues(8)) & ", ")
        lstrQuery.Append("NCNTickSize  =" & SqlNumber(lstrQueryValues(9)) & ", ")
        lstrQuery.Append("NCNName  = '" & SqlText(lstrQueryValues(10).Trim()) & "' , ")
        lstrQuery.Append("NCNExerciseStartDate  =" & SqlNumber(lstrQueryValues(11)) & ", ")
        lstrQuery.Append("NCNExerciseEndDate  =" & SqlNumber(lstrQueryValues(12)) & ", ")
        lstrQuery.Append("NCNSCID =" & SqlNumber(lstrQueryValues(13)) & " , ")
        lstrQuery.Append("NCNSequenceId  =" & SqlNumber(lstrQueryValues(14)) & " " )
        ' The key goes through SqlNumber like the other numbers. A non-numeric field 0 therefore
        ' throws before any SQL runs, instead of producing an UPDATE that matches no row.
        lstrQuery.Append(" WHERE NCNID = " & SqlNumber(lstrQueryValues(0)))
        Return  lstrQuery.toString
    End Function
    ''' <summary>
    ''' Returns the highest NCNSEQUENCEID stored in Contracts, or 0 when the table is missing or the
    ''' query fails. DeltaDownloadSecuritiesAndContracts sends this value to the server as the
    ''' table's present sequence id.
    ''' </summary>
    Private Function GetMaxSeqIdForContracts() As Integer
        Dim lintMaxSeqId As Integer = 0
        Dim lstrQuery As String
        Dim lobjSQLLiteCommand As SQLiteCommand
        Try
            ' Existence is checked with the shared utility rather than this class's
            ' DoesTableExist; a missing Contracts table leaves the result at 0.
            If Utilities.LocalDbUtility.DoesTableExist("Contracts", mobjSQLLiteMastersCon) Then
                lstrQuery = "SELECT MAX(ncnsequenceid) FROM contracts"
                lobjSQLLiteCommand = New SQLiteCommand(lstrQuery, mobjSQLLiteMastersCon)
                ' ExecuteScalar returns an Object that is converted to Integer on assignment. If
                ' the query or the conversion throws, the assignment does not happen, the Catch
                ' logs the message, and the method returns the initial 0.
                lintMaxSeqId =lobjSQLLiteCommand.ExecuteScalar()
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in GetMaxSeqIdForContracts: " & ex.Message)
        Finally
            lobjSQLLiteCommand = Nothing
        End Try
        Return lintMaxSeqId
    End Function

    ''' <summary>
    ''' Builds the Securities INSERT from a 14-field record in column order 0 to 13. Unlike the
    ''' contract builders, everything runs inside a Try, so a short record or a bad number returns
    ''' an empty string instead of throwing. The caller then sets that empty text as its command.
    ''' </summary>
    Private Function GetInsertCommandSecurities(ByRef pstrData() As String) As String
        Dim lstrQuery As New StringBuilder()
        Try
            lstrQuery.Append("INSERT INTO SECURITIES" & _
                             "(  " & _
                             "SCID , " & _
                             "SCSymbol, " & _
                             "SCSeries, " & _
                             "SCCompanyName, " & _
                             "BSCScripCode, " & _
                             "NSCToken, " & _
                             "BSCBoardLot, " & _
                             "NSCBoardLotQuantity, " & _
                             "BSCTickSize, " & _
                             "NSCTickSize, " & _
                             "BSCScriptId, " & _
                             "BSCScriptName, " & _
                             "BSCGroupName ," & _
                             "SCSequenceId" & _
                             ") " & _
                             "VALUES " & _
                             "( ")
            lstrQuery.Append(SqlNumber(pstrData(0)) & " , ")
            lstrQuery.Append(" '" & SqlText(pstrData(1).Trim) & "' , ")
            lstrQuery.Append(" '" & SqlText(pstrData(2).Trim()) & "' , ")
            lstrQuery.Append(" '" & SqlText(pstrData(3).Trim()) & "' , ")
            lstrQuery.Append(SqlNumber(pstrData(4)) & " , ")
            lstrQuery.Append(SqlNumber(pstrData(5)) & " , ")
            lstrQuery.Append(SqlNumber(pstrData(6)) & " , ")
            lstrQuery.Append(SqlNumber(pstrData(7)) & " , ")
            lstrQuery.Append(SqlNumber(pstrData(8)) & " , ")
            lstrQuery.Append(SqlNumber(pstrData(9)) & " , ")
            lstrQuery.Append(" '" & SqlText(pstrData(10).Trim()) & "' , ")
            ' Field 11 is quote-doubled inline, the same escaping SqlText applies, but trimmed
            ' after escaping rather than before. A Nothing field makes Replace throw, and the
            ' whole method returns "".
            If Not IsDBNull(pstrData(11)) Then
                Dim pstrTemp As String = pstrData(11)
                pstrTemp =  pstrTemp.Replace("'", "''")
                lstrQuery.Append(" '" & pstrTemp.Trim & "' , ")

            Else
                lstrQuery.Append(" ' ' , ")
            End If

            lstrQuery.Append(" '" & SqlText(pstrData(12).Trim) & "' , ")
            lstrQuery.Append(SqlNumber(pstrData(13)) )
            lstrQuery.Append(" ) ")
            Return lstrQuery.ToString
        Catch ex As Exception
            Return ""
        End Try


    End Function
    ''' <summary>
    ''' Builds the Securities UPDATE from the same 14-field layout, matched on SCID from field 0.
    ''' Unlike the insert, it has no Try, so a bad field throws to the caller.
    ''' </summary>
    Private Function GetUpdateCommandSecurities(ByRef pstrData() As String) As String
        Dim lstrQuery As New System.Text.StringBuilder()

        lstrQuery.Append("UPDATE Securities SET ")
        lstrQuery.Append(" SCSymbol = '" & SqlText(pstrData(1).Trim) & "' , ")
        lstrQuery.Append(" SCSeries  =  '" & SqlText(pstrData(2).Trim()) & "' , ")
        lstrQuery.Append(" SCCompanyName =  '" & SqlText(pstrData(3).Trim()) & "' , ")
        lstrQuery.Append(" BSCScripCode = " & SqlNumber(pstrData(4)) & " , ")
        lstrQuery.Append(" NSCToken = " & SqlNumber(pstrData(5)) & " , ")
        lstrQuery.Append(" BSCBoardLot = " & SqlNumber(pstrData(6)) & " , ")
        lstrQuery.Append(" NSCBoardLotQuantity = " & SqlNumber(pstrData(7)) & " , ")
        lstrQuery.Append(" BSCTickSize = " & SqlNumber(pstrData(8)) & " , ")
        lstrQuery.Append(" NSCTickSize= " & SqlNumber(pstrData(9)) & " , ")
        lstrQuery.Append(" BSCScriptId = '" & SqlText(pstrData(10).Trim()) & "' , ")
        lstrQuery.Append(" BSCScriptName ='" & SqlText(pstrData(11).Trim()) & "' , ")
        lstrQuery.Append(" BSCGroupName = '" & SqlText(pstrData(12).Trim()) & "' , ")
        lstrQuery.Append(" SCSequenceId = " & SqlNumber(pstrData(13)) & "  ")
        lstrQuery.Append(" WHERE SCID = " & SqlNumber(pstrData(0)))
        Return lstrQuery.ToString
    End Function

    ''' <summary>
    ''' Highest SCSEQUENCEID in Securities, or 0 if the table is missing or the query or conversion
    ''' fails. Same pattern as GetMaxSeqIdForContracts.
    ''' </summary>
    Private Function GetMaxSeqIdForSecurities() As Integer
        Dim lintMaxSeqId As Integer = 0
        Dim lstrQuery As String
        Dim lobjSQLLiteCommand As SQLiteCommand
        Try
            If Utilities.LocalDbUtility.DoesTableExist("Securities", mobjSQLLiteMastersCon) Then
                lstrQuery = "SELECT MAX(scsequenceid) FROM securities"
                lobjSQLLiteCommand = New SQLiteCommand(lstrQuery, mobjSQLLiteMastersCon)
                lintMaxSeqId =lobjSQLLiteCommand.ExecuteScalar()
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in GetMaxSeqIdForSecurities: " & ex.Message)
        Finally
            lobjSQLLiteCommand = Nothing
        End Try
        Return lintMaxSeqId
    End Function

    ''' <summary>
    ''' Highest NCDSEQUENCEID in NCDEXContracts, or 0 when the table is missing or the lookup fails.
    ''' </summary>
    Private Function GetMaxSeqIdForNCDEXContracts() As Integer
        Dim lintMaxSeqId As Integer = 0
        Dim lstrQuery As String
        Dim lobjSQLLiteCommand As SQLiteCommand
        Try
            If Utilities.LocalDbUtility.DoesTableExist("NCDEXContracts", mobjSQLLiteMastersCon) Then
                lstrQuery = "SELECT MAX(NCDSequenceid) FROM NCDEXContracts"
                lobjSQLLiteCommand = New SQLiteCommand(lstrQuery, mobjSQLLiteMastersCon)
                lintMaxSeqId =lobjSQLLiteCommand.ExecuteScalar()
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in GetMaxSeqIdForNCDEXContracts: " & ex.Message)
        Finally
            lobjSQLLiteCommand = Nothing
        End Try
        Return lintMaxSeqId
    End Function

    ''' <summary>
    ''' Builds the NCDEX UPDATE from the 20-field layout. It is keyed on NCDID from field 0 and sets
    ''' the other 19 columns from fields 1 to 19 in order.
    ''' </summary>
    Private Function GetUpdateCommandNCDEXContracts(ByVal lstrQueryValues() As String) As String
        Dim lstrQuery As New System.Text.StringBuilder()
        lstrQuery.Append("UPDATE NCDEXContracts " & "set ")
        lstrQuery.Append("NCDToken  =" & SqlNumber(lstrQueryValues(1)) & ", ")
        ' InstrumentName here, and DisplayExpiryDate below, are escaped without Trim, while the
        ' insert trims them. Surrounding spaces therefore survive an update.
        lstrQuery.Append("NCDInstrumentName  = '" & SqlText(lstrQueryValues(2)) & "' , ")
        lstrQuery.Append("NCDSymbol  = '" & SqlText(lstrQueryValues(3).Trim()) & "' , ")
        lstrQuery.Append("NCDExpiryDate  =" & SqlNumber(lstrQueryValues(4)) & ", ")
        lstrQuery.Append("NCDDisplayExpiryDate  = '" & SqlText(lstrQueryValues(5)) & "' , ")
        lstrQuery.Append("NCDStrikePrice  =" & SqlNumber(lstrQueryValues(6)) & ", ")
        lstrQuery.Append("NCDOptionType  = '" & SqlText(lstrQueryValues(7).Trim()) & "' , ")
        lstrQuery.Append("NCDBoardLotQuantity  =" & SqlNumber(lstrQueryValues(8)) & ", ")
        lstrQuery.Append("NCDTickSize  =" & SqlNumber(lstrQueryValues(9)) & ", ")
        lstrQuery.Append("NCDName  = '" & SqlText(lstrQueryValues(10).Trim()) & "' , ")
        lstrQuery.Append("NCDExerciseStartDate  =" & SqlNumber(lstrQueryValues(11)) & ", ")
        lstrQuery.Append("NCDExerciseEndDate  =" & SqlNumber(lstrQueryValues(12)) & ", ")
        lstrQuery.Append("NCDPriceNumerator  =" & SqlNumber(lstrQueryValues(13)) & ", ")
        lstrQuery.Append("NCDPriceDenominator  =" & SqlNumber(lstrQueryValues(14)) & ", ")
        lstrQuery.Append("NCDPriceUnit  = '" & SqlText(lstrQueryValues(15).Trim()) & "' , ")
        lstrQuery.Append("NCDQuantityUnit  = '" & SqlText(lstrQueryValues(16).Trim()) & "' , ")
        lstrQuery.Append("NCDDeliveryUnit  = '" & SqlText(lstrQueryValues(17).Trim()) & "' , ")
        lstrQuery.Append("NCDDeliveryLotQuantity  =" & SqlNumber(lstrQueryValues(18)) & ", ")
        lstrQuery.Append("NCDSequenceId  =" & SqlNumber(lstrQueryValues(19)) & " "  )
        lstrQuery.Append(" WHERE NCDID = " & SqlNumber(lstrQueryValues(0)))
        Return  lstrQuery.toString
    End Function

    ''' <summary>
    ''' Builds the NCDEX INSERT with fields 0 to 19 in column order. Text fields are trimmed and
    ''' quoted. ExerciseStartDate and ExerciseEndDate (11 and 12) are quoted as text here, whereas
    ''' the update checks them as numbers.
    ''' </summary>
    Private Function GetInsertCommandNCDEXContracts(lstrQueryValues() As String) As String
        Dim lstrQuery As New System.Text.StringBuilder()
        lstrQuery.Append("INSERT INTO NCDEXContracts  " & _
                         "( NCDID, NCDToken," & _
                         "NCDInstrumentName, NCDSymbol, NCDExpiryDate," & _
                         " NCDDisplayExpiryDate, NCDStrikePrice, " & _
                         "NCDOptionType, NCDBoardLotQuantity, NCDTickSize," & _
                         " NCDName, NCDExerciseStartDate, NCDExerciseEndDate," & _
                         " NCDPriceNumerator, NCDPriceDenominator, NCDPriceUnit," & _
                         " NCDQuantityUnit, NCDDeliveryUnit, NCDDeliveryLotQuantity," & _
                         " NCDSequenceId" & _
                         " )" & _
                         " VALUES " & _
                         "( " )
        lstrQuery.Append(SqlNumber(lstrQueryValues(0)) & ",")
        lstrQuery.Append(SqlNumber(lstrQueryValues(1)) & ",")
        lstrQuery.Append("'" & SqlText(lstrQueryValues(2).Trim()) & "',")
        lstrQuery.Append("'" & SqlText(lstrQueryValues(3).Trim()) & "',")
        lstrQuery.Append(SqlNumber(lstrQueryValues(4)) & ",")
        lstrQuery.Append("'" & SqlText(lstrQueryValues(5).Trim()) & "',")
        lstrQuery.Append(SqlNumber(lstrQueryValues(6)) & ",")
        lstrQuery.Append("'" & SqlText(lstrQueryValues(7).Trim()) & "',")
        lstrQuery.Append(SqlNumber(lstrQueryValues(8)) & ",")
        lstrQuery.Append(SqlNumber(lstrQueryValues(9)) & ",")
        lstrQuery.Append("'" & SqlText(lstrQueryValues(10).Trim()) & "',")
        lstrQuery.Append("'" & SqlText(lstrQueryValues(11).Trim()) & "',")
        lstrQuery.Append("'" & SqlText(lstrQueryValues(12).Trim()) & "',")
        lstrQuery.Append(SqlNumber(lstrQueryValues(13)) & " , ")
        lstrQuery.Append(SqlNumber(lstrQueryValues(14)) & " , ")
        lstrQuery.Append("'" & SqlText(lstrQueryValues(15).Trim()) & "',")
        lstrQuery.Append("'" & SqlText(lstrQueryValues(16).Trim()) & "',")
        lstrQuery.Append("'" & SqlText(lstrQueryValues(17).Trim()) & "',")
        lstrQuery.Append(SqlNumber(lstrQueryValues(18)) & ",")
        lstrQuery.Append(SqlNumber(lstrQueryValues(19)) & " )")
        Return lstrQuery.ToString
    End Function
    ''' <summary>
    ''' Highest NMSEQUENCEID in NMCEContracts, or 0 when the table is missing or the lookup fails.
    ''' </summary>
    Private Function GetMaxSeqIdForNMCEContracts() As Integer
        Dim lintMaxSeqId As Integer = 0
        Dim lstrQuery As String
        Dim lobjSQLLiteCommand As SQLiteCommand
        Try
            If Utilities.LocalDbUtility.DoesTableExist("NMCEContracts", mobjSQLLiteMastersCon) Then
                lstrQuery = "SELECT MAX(NMSequenceid) FROM NMCEContracts"
                lobjSQLLiteCommand = New SQLiteCommand(lstrQuery, mobjSQLLiteMastersCon)
                lintMaxSeqId =lobjSQLLiteCommand.ExecuteScalar()
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in GetMaxSeqIdForNMCEContracts: " & ex.Message)
        Finally
            lobjSQLLiteCommand = Nothing
        End Try
        Return lintMaxSeqId
    End Function
    ''' <summary>
    ''' Builds the NMCE UPDATE keyed on NMID from field 0. StartDate is quoted as text, while
    ''' MarketLot, CeilingDepth, PQFactor, TradingUnit and TickSize must be numeric.
    ''' </summary>
    Private Function GetUpdateCommandNMCEContracts(ByVal lstrQueryValues() As String) As String
        Dim lstrQuery As New System.Text.StringBuilder()
        lstrQuery.Append("UPDATE NMCEContracts " & "set ")
        lstrQuery.Append("NMToken  =" & SqlNumber(lstrQueryValues(1)) & ", ")
        lstrQuery.Append("NMInstrumentType  = '" & SqlText(lstrQueryValues(2).Trim()) & "' , ")
        lstrQuery.Append("NMProductType  = '" & SqlText(lstrQueryValues(3).Trim()) & "' , ")
        lstrQuery.Append("NMAssetCode  = '" & SqlText(lstrQueryValues(4).Trim()) & "' , ")
        lstrQuery.Append("NMExpiryDate  =" & SqlNumber(lstrQueryValues(5)) & ", ")
        lstrQuery.Append("NMDisplayExpiryDate  = '" & SqlText(lstrQueryValues(6)) & "' , ")
        lstrQuery.Append("NMContractMonth  = '" & SqlText(lstrQueryValues(7)) & "' , ")
        lstrQuery.Append("NMStrikePrice  =" & SqlNumber(lstrQueryValues(8)) & ", ")
        lstrQuery.Append("NMCallPut  = '" & SqlText(lstrQueryValues(9).Trim()) & "' , ")
        lstrQuery.Append("NMOptionStyle  = '" & SqlText(lstrQueryValues(10).Trim()) & "' , ")
        lstrQuery.Append("NMStartDate  = '" & SqlText(lstrQueryValues(11).Trim()) & "' , ")
        lstrQuery.Append("NMMarketLot  =" & SqlNumber(lstrQueryValues(12)) & " , ")
        lstrQuery.Append("NMCeilingDepth  =" & SqlNumber(lstrQueryValues(13)) & " , ")
        lstrQuery.Append("NMSeriesName  = '" & SqlText(lstrQueryValues(14).Trim()) & "' , ")
        lstrQuery.Append("NMSeriesCode  = '" & SqlText(lstrQueryValues(15).Trim()) & "' , ")
        lstrQuery.Append("NMPQFactor  =" & SqlNumber(lstrQueryValues(16)) & ", ")
        lstrQuery.Append("NMTradingUnit  =" & SqlNumber(lstrQueryValues(17)) & ", ")
        lstrQuery.Append("NMTickSize  =" & SqlNumber(lstrQueryValues(18)) & ", ")
        lstrQuery.Append("NMSequenceId  =" & SqlNumber(lstrQueryValues(19)) & " ")
        lstrQuery.Append(" WHERE NMID = " & SqlNumber(lstrQueryValues(0)))
        Return lstrQuery.toString
    End Function
    ''' <summary>
    ''' Builds the NMCE INSERT from fields 0 to 19 in column order. PQFactor and TradingUnit (16 and
    ''' 17) are written as quoted text here but checked as numbers by the update, so non-numeric
    ''' values pass only on insert.
    ''' </summary>
    Private Function GetInsertCommandNMCEContracts(lstrQueryValues() As String) As String
        Dim lstrQuery As New System.Text.StringBuilder()
        lstrQuery.Append("INSERT INTO NMCEContracts " & _
                         "( NMID,NMToken,NMInstrumentType,NMProductType,NMAssetCode,NMExpiryDate,NMDisplayExpiryDate,NMContractMonth,NMStrikePrice,NMCallPut,NMOptionStyle,NMStartDate,NMMarketLot,NMCeilingDepth,NMSeriesName,NMSeriesCode,NMPQFactor,NMTradingUnit,NMTickSize,NMSequenceId ) " & _
                         "VALUES " & _
                         "( ")
        lstrQuery.Append(SqlNumber(lstrQueryValues(0)) & ",")
        lstrQuery.Append(SqlNumber(lstrQueryValues(1)) & ",")
        lstrQuery.Append("'" & SqlText((lstrQueryValues(2)).Trim()) & "',")
        lstrQuery.Append("'" & SqlText((lstrQueryValues(3)).Trim()) & "',")
        lstrQuery.Append("'" & SqlText(lstrQueryValues(4).Trim()) & "',")
        lstrQuery.Append(SqlNumber(lstrQueryValues(5)) & ",")
        lstrQuery.Append("'" & SqlText(lstrQueryValues(6).Trim()) & "',")
        lstrQuery.Append("'" & SqlText(lstrQueryValues(7).Trim()) & "',")
        lstrQuery.Append(SqlNumber(lstrQueryValues(8)) & ",")
        lstrQuery.Append("'" & SqlText(lstrQueryValues(9).Trim()) & "',")
        ' OptionStyle (field 10) is escaped but not trimmed, unlike its neighbours.
        lstrQuery.Append("'" & SqlText(lstrQueryValues(10)) & "',")
        lstrQuery.Append("'" & SqlText(lstrQueryValues(11).Trim()) & "',")
        lstrQuery.Append(SqlNumber(lstrQueryValues(12)) & ",")
        lstrQuery.Append(SqlNumber(lstrQueryValues(13)) & ",")
        lstrQuery.Append("'" & SqlText(lstrQueryValues(14).Trim()) & "',")
        lstrQuery.Append("'" & SqlText(lstrQueryValues(15).Trim()) & "',")
        lstrQuery.Append("'" & SqlText(lstrQueryValues(16).Trim()) & "',")
        lstrQuery.Append("'" & SqlText(lstrQueryValues(17).Trim()) & "',")
        lstrQuery.Append( SqlNumber(lstrQueryValues(18)) & " , ")
        lstrQuery.Append(SqlNumber(lstrQueryValues(19)) & " )")
        Return lstrQuery.ToString
    End Function


    ''' <summary>
    ''' Highest MCSEQUENCEID in MCXContracts, or 0 when the table is missing or the lookup fails.
    ''' </summary>
    Private Function GetMaxSeqIdForMCXContracts() As Integer
        Dim lintMaxSeqId As Integer = 0
        Dim lstrQuery As String
        Dim lobjSQLLiteCommand As SQLiteCommand
        Try
            If Utilities.LocalDbUtility.DoesTableExist("MCXContracts", mobjSQLLiteMastersCon) Then
                lstrQuery = "SELECT MAX(MCSequenceid) FROM MCXContracts"
                lobjSQLLiteCommand = New SQLiteCommand(lstrQuery, mobjSQLLiteMastersCon)
                lintMaxSeqId =lobjSQLLiteCommand.ExecuteScalar()
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in GetMaxSeqIdForMCXContracts: " & ex.Message)
        Finally
            lobjSQLLiteCommand = Nothing
        End Try
        Return lintMaxSeqId
    End Function
    ''' <summary>
    ''' Builds the MCX UPDATE keyed on MCID from field 0. The token is read from field 3, and
    ''' MCSequenceId is set last from field 1, to fit the MCX record layout.
    ''' </summary>
    Private Function GetUpdateCommandMCXContracts(ByVal lstrQueryValues() As String) As String
        Dim lstrQuery As New System.Text.StringBuilder()
        lstrQuery.Append("UPDATE MCXContracts " & "set ")
        lstrQuery.Append("MCToken  =" & SqlNumber(lstrQueryValues(3)) & ", ")
        lstrQuery.Append("MCInstrumentName  = '" & SqlText(lstrQueryValues(2).Trim()) & "' , ")
        ' UnderlyingAsset is trimmed and then checked as a number, so it must be numeric on update
        ' as well as on insert.
        lstrQuery.Append("MCUnderlyingAsset  =" & SqlNumber(lstrQueryValues(4).Trim()) & ", ")
        lstrQuery.Append("MCContractCode  = '" & SqlText(lstrQueryValues(5).Trim()) & "' , ")
        lstrQuery.Append("MCStrikePrice  =" & SqlNumber(lstrQueryValues(6)) & ", ")
        lstrQuery.Append("MCOptionType  = '" & SqlText(lstrQueryValues(7).Trim()) & "' , ")
        lstrQuery.Append("MCExpiryDate  =" & SqlNumber(lstrQueryValues(8)) & ", ")
        lstrQuery.Append("MCDisplayExpiryDate  = '" & SqlText(lstrQueryValues(9).Trim()) & "' , ")
        lstrQuery.Append("MCContractDescription  = '" & SqlText(lstrQueryValues(10).Trim()) & "' , ")
        lstrQuery.Append("MCQuotationUnit  = ' " & SqlText(lstrQueryValues(11).Trim()) & "' , ")
        lstrQuery.Append("MCQuotationMetric  = '" & SqlText(lstrQueryValues(12).Trim()) & "' , ")
        lstrQuery.Append("MCBoardLot  =" & SqlNumber(lstrQueryValues(13)) & ", ")
        lstrQuery.Append("MCPriceTick  =" & SqlNumber(lstrQueryValues(14)) & ", ")
        lstrQuery.Append("MCSequenceId  =" & SqlNumber(lstrQueryValues(1)) & " ")
        lstrQuery.Append(" WHERE MCID = " & SqlNumber(lstrQueryValues(0)))
        Return lstrQuery.toString
    End Function
    ''' <summary>
    ''' The column list runs ID, Token, InstrumentName, ... SequenceId, so fields are read as 0, 3,
    ''' 2, 4 to 14 and then 1. For a record 7,55,FUT,9001,..., the VALUES start 7,9001,'FUT' and end
    ''' with 55.
    ''' </summary>
    Private Function GetInsertCommandMCXContracts(lstrQueryValues() As String) As String
        Dim lstrQuery As New System.Text.StringBuilder()
        lstrQuery.Append("INSERT INTO MCXContracts " & _
                         "(MCID,MCToken,MCInstrumentName,MCUnderlyingAsset,MCContractCode,MCStrikePrice,MCOptionType,MCExpiryDate,MCDisplayExpiryDate,MCContractDescription,MCQuotationUnit,MCQuotationMetric,MCBoardLot,MCPriceTick,MCSequenceId )" & _
                         " VALUES " & _
                         "( " )
        lstrQuery.Append( SqlNumber(lstrQueryValues(0)) & ",")
        lstrQuery.Append(SqlNumber(lstrQueryValues(3)) & ",")
        lstrQuery.Append("'" & SqlText(lstrQueryValues(2).Trim()) & "',")
        lstrQuery.Append(SqlNumber(lstrQueryValues(4)) & ",")
        lstrQuery.Append("'" & SqlText(lstrQueryValues(5).Trim()) & "',")
        lstrQuery.Append(SqlNumber(lstrQueryValues(6)) & ",")
        lstrQuery.Append("'" & SqlText(lstrQueryValues(7)) & "',")
        lstrQuery.Append(SqlNumber(lstrQueryValues(8)) & ",")
        lstrQuery.Append("'" & SqlText(lstrQueryValues(9).Trim()) & "',")
        lstrQuery.Append("'" & SqlText(lstrQueryValues(10).Trim()) & "',")
        lstrQuery.Append("'" & SqlText(lstrQueryValues(11).Trim()) & "' ,")
        lstrQuery.Append("'" & SqlText(lstrQueryValues(12).Trim()) & "',")
        lstrQuery.Append(SqlNumber(lstrQueryValues(13)) & ",")
        lstrQuery.Append(SqlNumber(lstrQueryValues(14)) & ",")
        lstrQuery.Append(SqlNumber(lstrQueryValues(1)) & " )")
        Return lstrQuery.ToString
    End Function
    ''' <summary>
    ''' Highest BCNSEQUENCEID in ZALVITROContracts, or 0 when the table is missing or the lookup
    ''' fails.
    ''' </summary>
    Private Function GetMaxSeqIdForZALVITROContracts() As Integer
        Dim lintMaxSeqId As Integer = 0
        Dim lstrQuery As String
        Dim lobjSQLLiteCommand As SQLiteCommand
        Try
            If Utilities.LocalDbUtility.DoesTableExist("ZALVITROContracts", mobjSQLLiteMastersCon) Then
                lstrQuery = "SELECT MAX(BCNSequenceid) FROM ZALVITROContracts"
                lobjSQLLiteCommand = New SQLiteCommand(lstrQuery, mobjSQLLiteMastersCon)
                lintMaxSeqId =lobjSQLLiteCommand.ExecuteScalar()
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in GetMaxSeqIdForZALVITROContracts: " & ex.Message)
        Finally
            lobjSQLLiteCommand = Nothing
        End Try
        Return lintMaxSeqId
    End Function
    ''' <summary>
    ''' Builds the ZALVITRO F&amp;O UPDATE keyed on BCNID from field 0.
    ''' </summary>
    Private Function GetUpdateCommandBSEFO(ByVal lstrQueryValues() As String) As String
        Dim lstrQuery As New System.Text.StringBuilder()
        lstrQuery.Append("UPDATE ZALVITROContracts " & "set ")
        lstrQuery.Append("BCNToken  =" & SqlNumber(lstrQueryValues(1)) & ", ")
        lstrQuery.Append("BCNInstrumentType  = '" & SqlText(lstrQueryValues(2).Trim()) & "' , ")
        lstrQuery.Append("BCNProductType  = '" & SqlText(lstrQueryValues(3).Trim()) & "' , ")
        lstrQuery.Append("BCNAssetCode  = '" & SqlText(lstrQueryValues(4).Trim()) & "' , ")
        lstrQuery.Append("BCNExpiryDate  =" & SqlNumber(lstrQueryValues(5)) & ", ")
        lstrQuery.Append("BCNDisplayExpiryDate  = '" & SqlText(lstrQueryValues(6).Trim()) & "' , ")
        lstrQuery.Append("BCNContractMonth  = '" & SqlText(lstrQueryValues(7).Trim()) & "' , ")
        lstrQuery.Append("BCNStrikePrice  =" & SqlNumber(lstrQueryValues(8)) & ", ")
        lstrQuery.Append("BCNCallPut  = '" & SqlText(lstrQueryValues(9).Trim()) & "' , ")
        lstrQuery.Append("BCNOptionStyle  = '" & SqlText(lstrQueryValues(10).Trim()) & "' , ")
        ' StartDate is checked as a number in both ZALVITRO F&O builders, while the NMCE builders
        ' quote the same position as text.
        lstrQuery.Append("BCNStartDate  =" & SqlNumber(lstrQueryValues(11)) & ", ")
        lstrQuery.Append("BCNMarketLot  =" & SqlNumber(lstrQueryValues(12)) & ", ")
        lstrQuery.Append("BCNCeilingDepth  =" & SqlNumber(lstrQueryValues(13)) & ", ")
        lstrQuery.Append("BCNSeriesName  = '" & SqlText(lstrQueryValues(14).Trim()) & "' , ")
        lstrQuery.Append("BCNSeriesCode  = '" & SqlText(lstrQueryValues(15).Trim()) & "' , ")
        ' PQFactor and TradingUnit are stored as quoted text by both the update and the insert for
        ' this table.
        lstrQuery.Append("BCNPQFactor  = '" & SqlText(lstrQueryValues(16).Trim()) & "' , ")
        lstrQuery.Append("BCNTradingUnit  = '" & SqlText(lstrQueryValues(17).Trim()) & "' , ")
        lstrQuery.Append("BCNTickSize  =" & SqlNumber(lstrQueryValues(18)) & ", ")
        lstrQuery.Append("BCNSequenceId  =" & SqlNumber(lstrQueryValues(19)) & " ")
        lstrQuery.Append(" WHERE BCNID = " & SqlNumber(lstrQueryValues(0)))
        Return lstrQuery.toString
    End Function
    ''' <summary>
    ''' Builds the ZALVITRO F&amp;O INSERT from fields 0 to 19 in column order. It returns "" and logs
    ''' when a field is missing or not numeric.
    ''' </summary>
    Private Function GetInsertCommandBSEFO(ByVal lstrQueryValues() As String) As String
        Dim lstrQuery As New System.Text.StringBuilder()
        Try
            lstrQuery.Append("INSERT INTO ZALVITROContracts" & "(" & _
                             " BCNID,BCNToken,BCNInstrumentType,BCNProductType,BCNAssetCode,BCNExpiryDate,BCNDisplayExpiryDate,BCNContractMonth,BCNStrikePrice,BCNCallPut,BCNOptionStyle,BCNStartDate,BCNMarketLot,BCNCeilingDepth,BCNSeriesName,BCNSeriesCode,BCNPQFactor,BCNTradingUnit,BCNTickSize,BCNSequenceId" & _
                             " )" & _
                             " VALUES " & _
                             "( " )
            lstrQuery.Append(SqlNumber(lstrQueryValues(0)) & ",")
            lstrQuery.Append(SqlNumber(lstrQueryValues(1)) & ",")
            lstrQuery.Append("'" & SqlText(lstrQueryValues(2).Trim()) & "',")
            lstrQuery.Append("'" & SqlText(lstrQueryValues(3).Trim()) & "',")
            lstrQuery.Append("'" & SqlText(lstrQueryValues(4).Trim()) & "',")
            lstrQuery.Append(SqlNumber(lstrQueryValues(5)) & ",")
            lstrQuery.Append("'" & SqlText(lstrQueryValues(6).Trim()) & "',")
            lstrQuery.Append("'" & SqlText(lstrQueryValues(7).Trim()) & "',")
            lstrQuery.Append(SqlNumber(lstrQueryValues(8)) & ",")
            lstrQuery.Append("'" & SqlText(lstrQueryValues(9).Trim()) & "',")
            lstrQuery.Append("'" & SqlText(lstrQueryValues(10)) & "',")
            lstrQuery.Append(SqlNumber(lstrQueryValues(11)) & ",")
            lstrQuery.Append(SqlNumber(lstrQueryValues(12)) & ",")
            lstrQuery.Append(SqlNumber(lstrQueryValues(13)) & ",")
            lstrQuery.Append("'" & SqlText(lstrQueryValues(14).Trim()) & "',")
            lstrQuery.Append("'" & SqlText(lstrQueryValues(15)) & "',")
            lstrQuery.Append("'" & SqlText(lstrQueryValues(16).Trim()) & "',")
            lstrQuery.Append("'" & SqlText(lstrQueryValues(17)) & "',")
            lstrQuery.Append( SqlNumber(lstrQueryValues(18)) & " , ")
            lstrQuery.Append(SqlNumber(lstrQueryValues(19)) & " )")
            Return lstrQuery.ToString
        Catch ex As Exception
            ' Only the message is logged. The Return "" after the Try is what the caller receives,
            ' and it becomes that caller's command text.
            Logger.WriteLog("Error in GetInsertCommandBSEFO " & ex.Message)
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' Highest BCCSEQUENCEID in ZALVITROCurrencyContracts, or 0 when the table is missing or the
    ''' lookup fails.
    ''' </summary>
    Private Function GetMaxSeqIdForZALVITROCurrency() As Integer
        Dim lintMaxSeqId As Integer = 0
        Dim lstrQuery As String
        Dim lobjSQLLiteCommand As SQLiteCommand
        Try
            If Utilities.LocalDbUtility.DoesTableExist("ZALVITROCurrencyContracts", mobjSQLLiteMastersCon) Then
                lstrQuery = "SELECT MAX(BCCSequenceId) FROM ZALVITROCurrencyContracts"
                lobjSQLLiteCommand = New SQLiteCommand(lstrQuery, mobjSQLLiteMastersCon)
                lintMaxSeqId =lobjSQLLiteCommand.ExecuteScalar()
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in GetMaxSeqIdForZALVITROCurrencyContracts: " & ex.Message)
        Finally
            lobjSQLLiteCommand = Nothing
        End Try
        Return lintMaxSeqId
    End Function
    ''' <summary>
    ''' Builds the ZALVITRO currency UPDATE keyed on BCCID. Token comes from field 2 and the sequence id
    ''' from field 1.
    ''' </summary>
    Private Function GetUpdateCommandZALVITROCurrency(ByVal lstrQueryValues() As String) As String
        Dim lstrQuery As New System.Text.StringBuilder()
        lstrQuery.Append("UPDATE ZALVITROCurrencyContracts " & "set ")
        lstrQuery.Append("BCCToken  =" & SqlNumber(lstrQueryValues(2)) & ", ")
        lstrQuery.Append("BCCInstrumentType  = '" & SqlText(lstrQueryValues(3).Trim()) & "' , ")
        lstrQuery.Append("BCCProductType  = '" & SqlText(lstrQueryValues(4).Trim()) & "' , ")
        lstrQuery.Append("BCCAssetCode  = '" & SqlText(lstrQueryValues(5).Trim()) & "' , ")
        lstrQuery.Append("BCCExpiryDate  =" & SqlNumber(lstrQueryValues(6)) & ", ")
        lstrQuery.Append("BCCDisplayExpiryDate  = '" & SqlText(lstrQueryValues(7)) & "' , ")
        lstrQuery.Append("BCCContractMonth  = '" & SqlText(lstrQueryValues(8).Trim()) & "' , ")
        lstrQuery.Append("BCCStrikePrice  =" & SqlNumber(lstrQueryValues(9)) & ", ")
        lstrQuery.Append("BCCCallPut  = '" & SqlText(lstrQueryValues(10).Trim()) & "' , ")
        lstrQuery.Append("BCCOptionStyle  = '" & SqlText(lstrQueryValues(11).Trim()) & "' , ")
        lstrQuery.Append("BCCStartDate  =" & SqlNumber(lstrQueryValues(12)) & ", ")
        lstrQuery.Append("BCCMarketLot  =" & SqlNumber(lstrQueryValues(13)) & ", ")
        lstrQuery.Append("BCCCeilingDepth  =" & SqlNumber(lstrQueryValues(14)) & ", ")
        lstrQuery.Append("BCCSeriesName  = '" & SqlText(lstrQueryValues(15).Trim()) & "' , ")
        lstrQuery.Append("BCCSeriesCode  = '" & SqlText(lstrQueryValues(16).Trim()) & "' , ")
        lstrQuery.Append("BCCPQFactor  = '" & SqlText(lstrQueryValues(17).Trim()) & "' , ")
        ' ExpirationTime (field 18) must be numeric here, but the insert quotes the same field as
        ' text.
        lstrQuery.Append("BCCExpirationTime  =" & SqlNumber(lstrQueryValues(18)) & " , ")
        lstrQuery.Append("BCCTickSize  =" & SqlNumber(lstrQueryValues(19)) & ", ")
        lstrQuery.Append("BCCSequenceId  =" & SqlNumber(lstrQueryValues(1)) & " ")
        lstrQuery.Append(" WHERE BCCID = " & SqlNumber(lstrQueryValues(0)))
        Return lstrQuery.toString
    End Function
    ''' <summary>
    ''' Builds the ZALVITRO currency INSERT in column order, with the ID first and the sequence id
    ''' last. For a record 4,88,1201,..., the VALUES start 4,1201 and end with 88. Any exception is
    ''' logged, and the method returns an empty string.
    ''' </summary>
    Private Function GetInsertCommandZALVITROCurrency(lstrQueryValues() As String) As String
        Dim lstrQuery As New System.Text.StringBuilder()
        Try
            lstrQuery.Append("INSERT INTO ZALVITROCurrencyContracts" & "(" & _
                             " BCCID,BCCToken,BCCInstrumentType,BCCProductType,BCCAssetCode,BCCExpiryDate,BCCDisplayExpiryDate,BCCContractMonth,BCCStrikePrice,BCCCallPut,BCCOptionStyle,BCCStartDate,BCCMarketLot,BCCCeilingDepth,BCCSeriesName,BCCSeriesCode,BCCPQFactor,BCCExpirationTime,BCCTickSize,BCCSequenceId" & _
                             " )" & _
                             " VALUES " & _
                             "( " )
            lstrQuery.Append(SqlNumber(lstrQueryValues(0)) & ",")
            lstrQuery.Append(SqlNumber(lstrQueryValues(2)) & ",")
            lstrQuery.Append("'" & SqlText(lstrQueryValues(3).Trim()) & "',")
            lstrQuery.Append("'" & SqlText(lstrQueryValues(4).Trim()) & "',")
            lstrQuery.Append("'" & SqlText(lstrQueryValues(5).Trim()) & "',")
            lstrQuery.Append(SqlNumber(lstrQueryValues(6)) & ",")
            lstrQuery.Append("'" & SqlText(lstrQueryValues(7).Trim()) & "',")
            lstrQuery.Append("'" & SqlText(lstrQueryValues(8).Trim()) & "',")
            lstrQuery.Append(SqlNumber(lstrQueryValues(9)) & ",")
            lstrQuery.Append("'" & SqlText(lstrQueryValues(10)) & "',")
            lstrQuery.Append("'" & SqlText(lstrQueryValues(11).Trim()) & "',")
            lstrQuery.Append(SqlNumber(lstrQueryValues(12)) & ",")
            lstrQuery.Append(SqlNumber(lstrQueryValues(13)) & ",")
            lstrQuery.Append(SqlNumber(lstrQueryValues(14)) & ",")
            lstrQuery.Append("'" & SqlText(lstrQueryValues(15).Trim()) & "',")
            lstrQuery.Append("'" & SqlText(lstrQueryValues(16)) & "',")
            lstrQuery.Append("'" & SqlText(lstrQueryValues(17).Trim()) & "',")
            lstrQuery.Append("'" & SqlText(lstrQueryValues(18).Trim()) & "',")
            lstrQuery.Append(SqlNumber(lstrQueryValues(19)) & " , ")
            lstrQuery.Append(SqlNumber(lstrQueryValues(1)) & " )")
            Return lstrQuery.ToString
        Catch ex As Exception
            Logger.WriteLog("Error in GetInsertCommandZALVITROCurrency " & ex.Message)
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Highest NTACCSEQUENCEID in NTACurrencyContracts, or 0 when the table is missing or the
    ''' lookup fails.
    ''' </summary>
    Private Function GetMaxSeqIdForNTACurrency() As Integer
        Dim lintMaxSeqId As Integer = 0
        Dim lstrQuery As String
        Dim lobjSQLLiteCommand As SQLiteCommand
        Try
            If Utilities.LocalDbUtility.DoesTableExist("NTACurrencyContracts", mobjSQLLiteMastersCon) Then
                lstrQuery = "SELECT MAX(NTACCSequenceId) FROM NTACurrencyContracts"
                lobjSQLLiteCommand = New SQLiteCommand(lstrQuery, mobjSQLLiteMastersCon)
                lintMaxSeqId =lobjSQLLiteCommand.ExecuteScalar()
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in GetMaxSeqIdForNTACurrencyContracts: " & ex.Message)
        Finally
            lobjSQLLiteCommand = Nothing
        End Try
        Return lintMaxSeqId
    End Function
    ''' <summary>
    ''' Builds the NTA currency UPDATE keyed on NTACCID. It uses the same field layout as ZALVITRO
    ''' currency: token at 2, sequence id at 1.
    ''' </summary>
    Private Function GetUpdateCommandNTACurrency(ByVal lstrQueryValues() As String) As String
        Dim lstrQuery As New System.Text.StringBuilder()
        lstrQuery.Append("UPDATE NTACurrencyContracts " & "set ")
        lstrQuery.Append("NTACCToken  =" & SqlNumber(lstrQueryValues(2)) & ", ")
        lstrQuery.Append("NTACCInstrumentType  = '" & SqlText(lstrQueryValues(3).Trim()) & "' , ")
        lstrQuery.Append("NTACCProductType  = '" & SqlText(lstrQueryValues(4).Trim()) & "' , ")
        lstrQuery.Append("NTACCAssetCode  = '" & SqlText(lstrQueryValues(5).Trim()) & "' , ")
        lstrQuery.Append("NTACCExpiryDate  =" & SqlNumber(lstrQueryValues(6)) & ", ")
        lstrQuery.Append("NTACCDisplayExpiryDate  = '" & SqlText(lstrQueryValues(7)) & "' , ")
        lstrQuery.Append("NTACCContractMonth  = '" & SqlText(lstrQueryValues(8).Trim()) & "' , ")
        lstrQuery.Append("NTACCStrikePrice  =" & SqlNumber(lstrQueryValues(9)) & ", ")
        lstrQuery.Append("NTACCCallPut  = '" & SqlText(lstrQueryValues(10).Trim()) & "' , ")
        lstrQuery.Append("NTACCOptionStyle  = '" & SqlText(lstrQueryValues(11).Trim()) & "' , ")
        lstrQuery.Append("NTACCStartDate  =" & SqlNumber(lstrQueryValues(12)) & ", ")
        lstrQuery.Append("NTACCMarketLot  =" & SqlNumber(lstrQueryValues(13)) & ", ")
        lstrQuery.Append("NTACCCeilingDepth  =" & SqlNumber(lstrQueryValues(14)) & ", ")
        lstrQuery.Append("NTACCSeriesName  = '" & SqlText(lstrQueryValues(15).Trim()) & "' , ")
        lstrQuery.Append("NTACCSeriesCode  = '" & SqlText(lstrQueryValues(16).Trim()) & "' , ")
        lstrQuery.Append("NTACCPQFactor  = '" & SqlText(lstrQueryValues(17).Trim()) & "' , ")
        lstrQuery.Append("NTACCExpirationTime  =" & SqlNumber(lstrQueryValues(18)) & " , ")
        lstrQuery.Append("NTACCTickSize  =" & SqlNumber(lstrQueryValues(19)) & ", ")
        lstrQuery.Append("NTACCSequenceId  =" & SqlNumber(lstrQueryValues(1)) & " ")
        lstrQuery.Append(" WHERE NTACCID = " & SqlNumber(lstrQueryValues(0)))
        Return lstrQuery.toString
    End Function
    ''' <summary>
    ''' Like the ZALVITRO currency insert, fields are read as 0, 2 to 19, then 1. On bad input this
    ''' returns "" after logging.
    ''' </summary>
    Private Function GetInsertCommandNTACurrency(lstrQueryValues() As String) As String
        Dim lstrQuery As New System.Text.StringBuilder()
        Try
            lstrQuery.Append("INSERT INTO NTACurrencyContracts" & "(" & _
                             " NTACCID,NTACCToken,NTACCInstrumentType,NTACCProductType,NTACCAssetCode,NTACCExpiryDate,NTACCDisplayExpiryDate,NTACCContractMonth,NTACCStrikePrice,NTACCCallPut,NTACCOptionStyle,NTACCStartDate,NTACCMarketLot,NTACCCeilingDepth,NTACCSeriesName,NTACCSeriesCode,NTACCPQFactor,NTACCExpirationTime,NTACCTickSize,NTACCSequenceId" & _
                             " )" & _
                             " VALUES " & _
                             "( " )
            lstrQuery.Append(SqlNumber(lstrQueryValues(0)) & ",")
            lstrQuery.Append(SqlNumber(lstrQueryValues(2)) & ",")
            lstrQuery.Append("'" & SqlText(lstrQueryValues(3).Trim()) & "',")
            lstrQuery.Append("'" & SqlText(lstrQueryValues(4).Trim()) & "',")
            lstrQuery.Append("'" & SqlText(lstrQueryValues(5).Trim()) & "',")
            lstrQuery.Append(SqlNumber(lstrQueryValues(6)) & ",")
            lstrQuery.Append("'" & SqlText(lstrQueryValues(7).Trim()) & "',")
            lstrQuery.Append("'" & SqlText(lstrQueryValues(8).Trim()) & "',")
            lstrQuery.Append(SqlNumber(lstrQueryValues(9)) & ",")
            lstrQuery.Append("'" & SqlText(lstrQueryValues(10)) & "',")
            lstrQuery.Append("'" & SqlText(lstrQueryValues(11).Trim()) & "',")
            lstrQuery.Append(SqlNumber(lstrQueryValues(12)) & ",")
            lstrQuery.Append(SqlNumber(lstrQueryValues(13)) & ",")
            lstrQuery.Append(SqlNumber(lstrQueryValues(14)) & ",")
            lstrQuery.Append("'" & SqlText(lstrQueryValues(15).Trim()) & "',")
            lstrQuery.Append("'" & SqlText(lstrQueryValues(16)) & "',")
            lstrQuery.Append("'" & SqlText(lstrQueryValues(17).Trim()) & "',")
            lstrQuery.Append("'" & SqlText(lstrQueryValues(18).Trim()) & "',")
            lstrQuery.Append(SqlNumber(lstrQueryValues(19)) & " , ")
            lstrQuery.Append(SqlNumber(lstrQueryValues(1)) & " )")
            Return lstrQuery.ToString
        Catch ex As Exception
            ' The caller receives "" and runs it as command text, so a bad NTA record changes no
            ' row.
            Logger.WriteLog("Error in GetInsertCommandNTACurrency " & ex.Message)
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Highest NCCSEQUENCEID in NSECurrencyContracts, or 0 when the table is missing or the lookup
    ''' fails.
    ''' </summary>
    Private Function GetMaxSeqIdForNSECurrency() As Integer
        Dim lintMaxSeqId As Integer = 0
        Dim lstrQuery As String
        Dim lobjSQLLiteCommand As SQLiteCommand
        Try
            If Utilities.LocalDbUtility.DoesTableExist("NSECurrencyContracts", mobjSQLLiteMastersCon) Then
                lstrQuery = "SELECT MAX(NCCSequenceId) FROM NSECurrencyContracts"
                lobjSQLLiteCommand = New SQLiteCommand(lstrQuery, mobjSQLLiteMastersCon)
                lintMaxSeqId =lobjSQLLiteCommand.ExecuteScalar()
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in GetMaxSeqIdForNSEContracts: " & ex.Message)
        Finally
            lobjSQLLiteCommand = Nothing
        End Try
        Return lintMaxSeqId
    End Function
    ''' <summary>
    ''' Builds the NSE currency UPDATE keyed on NCCID from field 0. Every other column, the sequence
    ''' id included, is set from fields 1 to 12 in record order, because the record and the column
    ''' list agree.
    ''' </summary>
    Private Function GetUpdateCommandNSECurrency(ByVal lstrQueryValues() As String) As String
        Dim lstrQuery As New System.Text.StringBuilder()
        lstrQuery.Append("UPDATE NSECurrencyContracts " & "set ")
        lstrQuery.Append("NCCSequenceId  =" & SqlNumber(lstrQueryValues(1)) & ", ")
        lstrQuery.Append("NCCContractToken  =" & SqlNumber(lstrQueryValues(2)) & ", ")
        lstrQuery.Append("NCCInstrument  = '" & SqlText(lstrQueryValues(3).Trim()) & "' , ")
        lstrQuery.Append("NCCSymbol  = '" & SqlText(lstrQueryValues(4).Trim()) & "' , ")
        lstrQuery.Append("NCCExpiryDate  =" & SqlNumber(lstrQueryValues(5)) & ", ")
        lstrQuery.Append("NCCDisplayExpiryDate  = '" & SqlText(lstrQueryValues(6).Trim()) & "' , ")
        lstrQuery.Append("NCCStrikePrice  =" & SqlNumber(lstrQueryValues(7)) & ", ")
        lstrQuery.Append("NCCOptionType  = '" & SqlText(lstrQueryValues(8).Trim()) & "' , ")
        lstrQuery.Append("NCCBoardLotQty  =" & SqlNumber(lstrQueryValues(9)) & ", ")
        lstrQuery.Append("NCCTickSize  =" & SqlNumber(lstrQueryValues(10)) & ", ")
        lstrQuery.Append("NCCExerciseStartDate  =" & SqlNumber(lstrQueryValues(11)) & ", ")
        lstrQuery.Append("NCCExerciseEndDate  =" & SqlNumber(lstrQueryValues(12)) & " ")
        lstrQuery.Append(" WHERE NCCID = " & SqlNumber(lstrQueryValues(0)))
        Return lstrQuery.toString
    End Function
    ''' <summary>
    ''' Reads fields 0 to 12 straight through in column order; the token goes to NCCContractToken
    ''' and the instrument to NCCInstrument. Errors are logged and return an empty string.
    ''' </summary>
    Private Function GetInsertCommandNSECurrency(lstrQueryValues() As String) As String
        Dim lstrQuery As New System.Text.StringBuilder()
        Try
            lstrQuery.Append("INSERT INTO NSECurrencyContracts " & _
                             "( NCCID,NCCSequenceId,NCCContractToken,NCCInstrument,NCCSymbol,NCCExpiryDate,NCCDisplayExpiryDate,NCCStrikePrice,NCCOptionType,NCCBoardLotQty,NCCTickSize,NCCExerciseStartDate,NCCExerciseEndDate" & _
                             " ) VALUES ( " )

            lstrQuery.Append(SqlNumber(lstrQueryValues(0)) & ",")
            lstrQuery.Append(SqlNumber(lstrQueryValues(1)) & ",")
            lstrQuery.Append(SqlNumber(lstrQueryValues(2)) & ",")
            lstrQuery.Append("'" & SqlText(lstrQueryValues(3).Trim()) & "',")
            lstrQuery.Append("'" & SqlText(lstrQueryValues(4).Trim()) & "',")
            lstrQuery.Append(SqlNumber(lstrQueryValues(5)) & ",")
            lstrQuery.Append("'" & SqlText(lstrQueryValues(6).Trim()) & "',")
            lstrQuery.Append(SqlNumber(lstrQueryValues(7)) & ",")
            lstrQuery.Append("'" & SqlText(lstrQueryValues(8).Trim()) & "',")
            lstrQuery.Append(SqlNumber(lstrQueryValues(9)) & ",")
            lstrQuery.Append(SqlNumber(lstrQueryValues(10)) & " , ")
            lstrQuery.Append(SqlNumber(lstrQueryValues(11)) & ",")
            lstrQuery.Append(SqlNumber(lstrQueryValues(12)) & " )")
            Return lstrQuery.ToString
        Catch ex As Exception
            Logger.WriteLog("Error in GetInsertCommandNSECurrency " & ex.Message)
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Highest GBSEQUENCEID in GBOTContracts, or 0 when the table is missing or the lookup fails.
    ''' </summary>
    Private Function GetMaxSeqIdForGBOTContract() As Integer
        Dim lintMaxSeqId As Integer = 0
        Dim lstrQuery As String
        Dim lobjSQLLiteCommand As SQLiteCommand
        Try
            If Utilities.LocalDbUtility.DoesTableExist("GBOTContracts", mobjSQLLiteMastersCon) Then
                lstrQuery = "SELECT MAX(GBSequenceid) FROM GBOTContracts"
                lobjSQLLiteCommand = New SQLiteCommand(lstrQuery, mobjSQLLiteMastersCon)
                lintMaxSeqId =lobjSQLLiteCommand.ExecuteScalar()
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in GetMaxSeqIdForGBOTContracts: " & ex.Message)
        Finally
            lobjSQLLiteCommand = Nothing
        End Try
        Return lintMaxSeqId
    End Function
    ''' <summary>
    ''' Same field layout as MCX: token from 3, sequence id from 1, key GBID from 0.
    ''' ContractDescription and QuotationMetric are escaped without Trim.
    ''' </summary>
    Private Function GetUpdateCommandGBOTContracts(ByVal lstrQueryValues() As String) As String
        Dim lstrQuery As New System.Text.StringBuilder()
        lstrQuery.Append("UPDATE GBOTContracts " & "set ")
        lstrQuery.Append("GBToken  =" & SqlNumber(lstrQueryValues(3)) & ", ")
        lstrQuery.Append("GBInstrumentName  = '" & SqlText(lstrQueryValues(2).Trim()) & "' , ")
        lstrQuery.Append("GBUnderlyingAsset  =" & SqlNumber(lstrQueryValues(4)) & ", ")
        lstrQuery.Append("GBContractCode  = '" & SqlText(lstrQueryValues(5).Trim()) & "' , ")
        lstrQuery.Append("GBStrikePrice  =" & SqlNumber(lstrQueryValues(6)) & ", ")
        lstrQuery.Append("GBOptionType  = '" & SqlText(lstrQueryValues(7).Trim()) & "' , ")
        lstrQuery.Append("GBExpiryDate  =" & SqlNumber(lstrQueryValues(8)) & ", ")
        lstrQuery.Append("GBDisplayExpiryDate  = '" & SqlText(lstrQueryValues(9).Trim()) & "' , ")
        lstrQuery.Append("GBContractDescription  = '" & SqlText(lstrQueryValues(10)) & "' , ")
        lstrQuery.Append("GBQuotationUnit  ='" & SqlText(lstrQueryValues(11).Trim()) & "' , ")
        lstrQuery.Append("GBQuotationMetric  = '" & SqlText(lstrQueryValues(12)) & "' , ")
        lstrQuery.Append("GBBoardLot  =" & SqlNumber(lstrQueryValues(13)) & ", ")
        lstrQuery.Append("GBPriceTick  =" & SqlNumber(lstrQueryValues(14)) & ", ")
        lstrQuery.Append("GBSequenceId  =" & SqlNumber(lstrQueryValues(1)) & " ")
        lstrQuery.Append(" WHERE GBID = " & SqlNumber(lstrQueryValues(0)))
        Return lstrQuery.toString
    End Function
    ''' <summary>
    ''' Reads fields 0, 3, 2, 4 to 14 and then 1, following the column list that puts the token
    ''' second and the sequence id last. It has no Try, so bad fields throw to the caller.
    ''' </summary>
    Private Function GetInsertCommandGBOTContracts(lstrQueryValues() As String) As String
        Dim lstrQuery As New System.Text.StringBuilder()
        lstrQuery.Append("INSERT INTO GBOTContracts " & _
                         "(GBID,GBToken,GBInstrumentName,GBUnderlyingAsset,GBContractCode,GBStrikePrice,GBOptionType,GBExpiryDate,GBDisplayExpiryDate,GBContractDescription,GBQuotationUnit,GBQuotationMetric,GBBoardLot,GBPriceTick,GBSequenceId " & _
                         ")" & _
                         " VALUES " & _
                         "( " )
        lstrQuery.Append( SqlNumber(lstrQueryValues(0)) & ",")
        lstrQuery.Append(SqlNumber(lstrQueryValues(3)) & ",")
        lstrQuery.Append("'" & SqlText(lstrQueryValues(2).Trim()) & "',")
        lstrQuery.Append(SqlNumber(lstrQueryValues(4)) & ",")
        lstrQuery.Append("'" & SqlText(lstrQueryValues(5).Trim()) & "',")
        lstrQuery.Append(SqlNumber(lstrQueryValues(6)) & ",")
        lstrQuery.Append("'" & SqlText(lstrQueryValues(7).Trim()) & "',")
        lstrQuery.Append(SqlNumber(lstrQueryValues(8)) & ",")
        lstrQuery.Append("'" & SqlText(lstrQueryValues(9).Trim()) & "',")
        lstrQuery.Append("'" & SqlText(lstrQueryValues(10).Trim()) & "',")
        lstrQuery.Append("'" & SqlText(lstrQueryValues(11).Trim()) & "',")
        lstrQuery.Append("'" & SqlText(lstrQueryValues(12).Trim()) & "',")
        lstrQuery.Append(SqlNumber(lstrQueryValues(13)) & ",")
        lstrQuery.Append(SqlNumber(lstrQueryValues(14)) & ",")
        lstrQuery.Append(SqlNumber(lstrQueryValues(1)) & " )")
        Return lstrQuery.ToString
    End Function

    ''' <summary>
    ''' Highest MCCSEQUENCEID in MCXCURRENCYCONTRACTS, or 0 when the table is missing or the lookup
    ''' fails.
    ''' </summary>
    Private Function GetMaxSeqIdForMCXCurrency() As Integer
        Dim lintMaxSeqId As Integer = 0
        Dim lstrQuery As String
        Dim lobjSQLLiteCommand As SQLiteCommand
        Try
            If Utilities.LocalDbUtility.DoesTableExist("MCXCURRENCYCONTRACTS", mobjSQLLiteMastersCon) Then
                lstrQuery = "SELECT MAX(MCCSequenceid) FROM MCXCURRENCYCONTRACTS"
                lobjSQLLiteCommand = New SQLiteCommand(lstrQuery, mobjSQLLiteMastersCon)
                lintMaxSeqId =lobjSQLLiteCommand.ExecuteScalar()
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in GetMaxSeqIdForMCXCurrencyContracts: " & ex.Message)
        Finally
            lobjSQLLiteCommand = Nothing
        End Try
        Return lintMaxSeqId
    End Function

    ''' <summary>
    ''' Keyed on MCCID from field 0, with the token from 3, PQFactor as quoted text from 15 and the
    ''' sequence id from field 1. QuotationUnit (field 11) must be numeric here, whereas the MCX
    ''' contracts builders quote it as text.
    ''' </summary>
    Private Function GetUpdateCommandMCXCurrency(ByVal lstrQueryValues() As String) As String
        Dim lstrQuery As New System.Text.StringBuilder()
        lstrQuery.Append("UPDATE MCXCURRENCYCONTRACTS " & "set ")
        lstrQuery.Append("MCCToken  =" & SqlNumber(lstrQueryValues(3)) & ", ")
        lstrQuery.Append("MCCInstrumentName  = '" & SqlText(lstrQueryValues(2).Trim()) & "' , ")
        lstrQuery.Append("MCCUnderlyingAsset  =" & SqlNumber(lstrQueryValues(4)) & ", ")
        lstrQuery.Append("MCCContractCode  = '" & SqlText(lstrQueryValues(5).Trim()) & "' , ")
        lstrQuery.Append("MCCStrikePrice  =" & SqlNumber(lstrQueryValues(6)) & ", ")
        lstrQuery.Append("MCCOptionType  = '" & SqlText(lstrQueryValues(7).Trim()) & "' , ")
        lstrQuery.Append("MCCExpiryDate  =" & SqlNumber(lstrQueryValues(8)) & ", ")
        lstrQuery.Append("MCCDisplayExpiryDate  = '" & SqlText(lstrQueryValues(9).Trim()) & "' , ")
        lstrQuery.Append("MCCContractDescription  = '" & SqlText(lstrQueryValues(10)) & "' , ")
        lstrQuery.Append("MCCQuotationUnit  =" & SqlNumber(lstrQueryValues(11)) & ", ")
        lstrQuery.Append("MCCQuotationMetric  = '" & SqlText(lstrQueryValues(12)) & "' , ")
        lstrQuery.Append("MCCBoardLot  =" & SqlNumber(lstrQueryValues(13)) & ", ")
        lstrQuery.Append("MCCPriceTick  =" & SqlNumber(lstrQueryValues(14)) & ", ")
        lstrQuery.Append("MCCPQFactor  = '" & SqlText(lstrQueryValues(15).Trim()) & "' , ")
        lstrQuery.Append("MCSequenceId  =" & SqlNumber(lstrQueryValues(1)) & " ")
        lstrQuery.Append(" WHERE MCCID = " & SqlNumber(lstrQueryValues(0)))
        Return lstrQuery.toString
    End Function

    ''' <summary>
    ''' Sixteen values read as 0, 3, 2, 4 to 15 and then 1, so PQFactor comes just before the
    ''' sequence id, as in the column list.
    ''' </summary>
    Private Function GetInsertCommandMCXCurrency(lstrQueryValues() As String) As String
        Dim lstrQuery As New System.Text.StringBuilder()
        lstrQuery.Append("INSERT INTO MCXCURRENCYCONTRACTS " & _
                         "(MCCID,MCCToken,MCCInstrumentName,MCCUnderlyingAsset,MCCContractCode,MCCStrikePrice,MCCOptionType,MCCExpiryDate,MCCDisplayExpiryDate,MCCContractDescription,MCCQuotationUnit,MCCQuotationMetric,MCCBoardLot,MCCPriceTick,MCCPQFactor,MCCSequenceId" & _
                         " )" & _
                         " VALUES " & _
                         "( " )
        lstrQuery.Append(SqlNumber(lstrQueryValues(0)) & ",")
        lstrQuery.Append(SqlNumber(lstrQueryValues(3)) & ",")
        lstrQuery.Append("'" & SqlText(lstrQueryValues(2).Trim()) & "',")
        lstrQuery.Append(SqlNumber(lstrQueryValues(4)) & ",")
        lstrQuery.Append("'" & SqlText(lstrQueryValues(5).Trim()) & "',")
        lstrQuery.Append(SqlNumber(lstrQueryValues(6)) & ",")
        lstrQuery.Append("'" & SqlText(lstrQueryValues(7).Trim()) & "',")
        lstrQuery.Append(SqlNumber(lstrQueryValues(8)) & ",")
        lstrQuery.Append("'" & SqlText(lstrQueryValues(9).Trim()) & "',")
        lstrQuery.Append("'" & SqlText(lstrQueryValues(10).Trim()) & "',")
        lstrQuery.Append(SqlNumber(lstrQueryValues(11)) & ",")
        lstrQuery.Append("'" & SqlText(lstrQueryValues(12).Trim()) & "',")
        lstrQuery.Append(SqlNumber(lstrQueryValues(13)) & ",")
        lstrQuery.Append(SqlNumber(lstrQueryValues(14)) & ",")
        lstrQuery.Append("'" & SqlText(lstrQueryValues(15).Trim()) & "',")
        lstrQuery.Append(SqlNumber(lstrQueryValues(1)) & " )")
        Return lstrQuery.ToString
    End Function
    ''' <summary>
    ''' Applies the records of a delta reply to the masters tables. pstrResult is the whole reply:
    ''' the count header up to the first '~', then the records. The eleven counts mark consecutive
    ''' blocks of records. Each block runs only if its table exists, and each record becomes an
    ''' UPDATE when a matching row is found and an INSERT otherwise, with periodic commits. The
    ''' connection is closed on every exit.
    ''' </summary>
    Private Sub DeltaDownload_Securities_Contracts(ByVal pstrResult As String, ByVal pintSecCount As Integer, ByVal pintConCount As Integer, ByVal pintNCDEXCount As Integer, ByVal pintNMCECount As Integer, ByVal pintMCXCount As Integer, ByVal pintBSEFO As Integer, ByVal pintZALVITROCurrencyCount As Integer, ByVal pintNSECurrencyCount As Integer, ByVal pintGBOTContractsCount As Integer, ByVal pintMCXCurrencyCount As Integer, ByVal pintNTACurrencyCount As Integer)

        '/ Local Variables 
        Dim lintResultIndex As Integer = -1
        ' Applied-row count for the current block only. It drives the batch commits and is reset
        ' to 0 between blocks.
        Dim lintRecordCount As Integer = 0
        Dim lstrTemp As String = ""
        Dim lblnIsZALVITROData As Boolean = False
        Dim lobjSQLLiteCommand As SQLiteCommand
        Dim i As Integer
        Try
            ' Finds the end of the count header. When '~' is missing or is the first character,
            ' lstrTemp stays empty, and the split yields a single empty element. A non-zero count
            ' then raises an index error that leaves through the outer handler.
            lintResultIndex = pstrResult.IndexOf("~")
            If lintResultIndex > 0 Then
                lstrTemp = pstrResult.Remove(0, lintResultIndex + 1)
            End If
            Dim lstrValues As String()
            Dim lintDataCount As Integer
            Dim lstrQuery As String

            ' Each element is one record, and the blocks follow in a fixed order: securities,
            ' contracts, NCDEX, NMCE, MCX, ZALVITRO F&O, ZALVITRO currency, NSE currency, GBOT, MCX
            ' currency, NTA currency. The counts passed in say how many records belong to each
            ' block.
            lstrValues = lstrTemp.Split("~")

            ' A False result means no connection could be made. Nothing is applied and no message
            ' is shown, but the Finally still runs.
            If ( ConnectToSQLLiteMasters())  Then
                ' One command object is reused for every lookup, UPDATE and INSERT below; only its
                ' CommandText changes.
                lobjSQLLiteCommand = mobjSQLLiteMastersCon.CreateCommand
                lobjSQLLiteCommand.CommandType = CommandType.Text

                ' A missing table skips its block but not its records' positions: the next block's
                ' start index is computed from the counts, not from where i stopped.
                If Utilities.LocalDbUtility.DoesTableExist("Securities", mobjSQLLiteMastersCon) Then
                    ' Opens the first transaction of the run. The returned object is not kept;
                    ' commits go through lobjSQLLiteCommand.Transaction, and each commit is
                    ' followed by BeginTransaction so that a transaction stays open for the next
                    ' records.
                    mobjSQLLiteMastersCon.BeginTransaction()
                    ' Securities occupy indexes 0 to pintSecCount - 1. With 2 securities, 3
                    ' contracts and 1 NCDEX record, securities are 0 and 1, contracts 2 to 4 and
                    ' NCDEX 5.
                    For i = 0 To pintSecCount - 1
                        ' Fields are comma-separated, so a value containing a comma shifts every
                        ' later field. The split runs before the per-record Try, so an index past
                        ' the end of lstrValues escapes to the outer handler and ends the whole
                        ' apply.
                        Dim values As String() = lstrValues(i).Split(",")
                        Try
                            ' ExecuteScalar returns the first column of the first matching row. No
                            ' match gives Nothing, which converts to 0 and selects the INSERT
                            ' builder; a match whose first column is above 0 selects UPDATE.
                            lstrQuery = " SELECT * FROM Securities where scid=" & SqlNumber(values(0)) & ""
                            lobjSQLLiteCommand.CommandText = lstrQuery.ToString
                            lintDataCount = lobjSQLLiteCommand.ExecuteScalar
                            Try
                                ' A builder that throws on a bad field, or a failing
                                ' ExecuteNonQuery, is caught by the empty handler below. The
                                ' record is then skipped without a log line.
                                If lintDataCount > 0 Then
                                    lobjSQLLiteCommand.CommandText = GetUpdateCommandSecurities(values)
                                Else
                                    lobjSQLLiteCommand.CommandText = GetInsertCommandSecurities(values)
                                End If
                                ' ExecuteNonQuery returns the number of rows changed, so the
                                ' counter rises by one for each record applied.
                                lintRecordCount += lobjSQLLiteCommand.ExecuteNonQuery
                            Catch ex As Exception

                            End Try


                            ' Commits every 100 applied records. The test runs after each record,
                            ' so a skipped record while the count sits on a multiple of 100, 0
                            ' included, also commits and starts a new transaction.
                            If lintRecordCount Mod 100 = 0 Then
                                lobjSQLLiteCommand.Transaction.Commit()
                                mobjSQLLiteMastersCon.BeginTransaction()
                            End If
                        Catch ex As Exception
                            Logger.WriteLog("Error in DeltaDownload_Securities_Contracts")
                        End Try
                    Next
                    ' Commits the rest of the block and opens the transaction for the next block.
                    ' Errors here, such as no transaction being open, are ignored.
                    Try
                        lobjSQLLiteCommand.Transaction.Commit()
                        mobjSQLLiteMastersCon.BeginTransaction()
                    Catch ex As Exception

                    End Try

                End If
                lintRecordCount = 0


                ' i is set before the table check, so the next block's start is correct even when
                ' this table is missing. The For below then starts from it.
                i = pintSecCount
                If Utilities.LocalDbUtility.DoesTableExist("Contracts", mobjSQLLiteMastersCon) Then
                    ' For i = i keeps the start just computed; the loop ends at that start plus
                    ' pintConCount minus 1. With 2 securities and 3 contracts, i runs from 2 to 4.
                    For i = i To pintSecCount + pintConCount - 1
                        Dim values As String() = lstrValues(i).Split(",")
                        Try
                            lstrQuery = " SELECT * FROM Contracts where NCNID=" & SqlNumber(values(0)) & ""
                            lobjSQLLiteCommand.CommandText = lstrQuery.ToString
                            lintDataCount = lobjSQLLiteCommand.ExecuteScalar
                            Try
                                If lintDataCount > 0 Then
                                    lobjSQLLiteCommand.CommandText = GetUpdateCommandContracts(values)
                                Else
                                    lobjSQLLiteCommand.CommandText = GetInsertCommandContracts(values)
                                End If
                                lintRecordCount += lobjSQLLiteCommand.ExecuteNonQuery
                            Catch ex As Exception

                            End Try

                            ' Contracts commit every 10000 applied records instead of every 100.
                            If lintRecordCount Mod 10000 = 0 Then
                                lobjSQLLiteCommand.Transaction.Commit()
                                mobjSQLLiteMastersCon.BeginTransaction()
                            End If
                        Catch ex As Exception
                            Logger.WriteLog("Error in DeltaDownload_Securities_Contracts ")
                        End Try

                    Next
                    Try
                        lobjSQLLiteCommand.Transaction.Commit()
                        mobjSQLLiteMastersCon.BeginTransaction()
                    Catch ex As Exception

                    End Try

                End If
                lintRecordCount = 0

                ' Starts after securities and contracts. NCDEX is the third block in the reply
                ' even though Tables lists NMCE before it.
                i = pintSecCount + pintConCount
                If Utilities.LocalDbUtility.DoesTableExist("NCDEXContracts", mobjSQLLiteMastersCon) Then
                    For i = i To pintSecCount + pintConCount + pintNCDEXCount - 1
                        Dim values As String() = lstrValues(i).Split(",")
                        Try
                            lstrQuery = " SELECT * FROM NCDEXContracts where NCDID=" & SqlNumber(values(0)) & ""
                            lobjSQLLiteCommand.CommandText = lstrQuery.ToString

                            lintDataCount = lobjSQLLiteCommand.ExecuteScalar
                            Try
                                If lintDataCount > 0 Then
                                    lobjSQLLiteCommand.CommandText = GetUpdateCommandNCDEXContracts(values)
                                Else
                                    lobjSQLLiteCommand.CommandText = GetInsertCommandNCDEXContracts(values)
                                End If
                                lintRecordCount += lobjSQLLiteCommand.ExecuteNonQuery
                            Catch ex As Exception

                            End Try

                            If lintRecordCount Mod 100 = 0 Then
                                lobjSQLLiteCommand.Transaction.Commit()
                                mobjSQLLiteMastersCon.BeginTransaction()
                            End If
                        Catch ex As Exception
                            Logger.WriteLog("Error in DeltaDownload_Securities_Contracts while using Transactions")
                        End Try

                    Next
                    Try
                        lobjSQLLiteCommand.Transaction.Commit()
                        mobjSQLLiteMastersCon.BeginTransaction()
                    Catch ex As Exception

                    End Try
                End If
                lintRecordCount = 0

                ' NMCE follows NCDEX in the reply, so its start adds the NCDEX count.
                i = pintSecCount + pintConCount + pintNCDEXCount
                If Utilities.LocalDbUtility.DoesTableExist("NMCEContracts", mobjSQLLiteMastersCon) Then
                    For i = i To pintSecCount + pintConCount + pintNCDEXCount + pintNMCECount - 1
                        Dim values As String() = lstrValues(i).Split(",")
                        Try
                            lstrQuery = " SELECT * FROM NMCEContracts where NMID=" & SqlNumber(values(0)) & ""
                            lobjSQLLiteCommand.CommandText = lstrQuery.ToString
                            lintDataCount = lobjSQLLiteCommand.ExecuteScalar
                            Try
                                If lintDataCount > 0 Then
                                    lobjSQLLiteCommand.CommandText = GetUpdateCommandNMCEContracts(values)
                                Else
                                    lobjSQLLiteCommand.CommandText = GetInsertCommandNMCEContracts(values)
                                End If
                                lintRecordCount += lobjSQLLiteCommand.ExecuteNonQuery
                            Catch ex As Exception

                            End Try

                            If lintRecordCount Mod 100 = 0 Then
                                lobjSQLLiteCommand.Transaction.Commit()
                                mobjSQLLiteMastersCon.BeginTransaction()
                            End If
                        Catch ex As Exception
                            Logger.WriteLog("Error in DeltaDownload_Securities_Contracts while using Transactions")
                        End Try

                    Next
                    Try
                        lobjSQLLiteCommand.Transaction.Commit()
                        mobjSQLLiteMastersCon.BeginTransaction()
                    Catch ex As Exception

                    End Try
                End If
                lintRecordCount = 0

                i = pintSecCount + pintConCount + pintNCDEXCount + pintNMCECount
                If Utilities.LocalDbUtility.DoesTableExist("MCXContracts", mobjSQLLiteMastersCon) Then
                    ' MCX records go through the builders that reorder token and sequence id, so
                    ' this loop passes the raw record unchanged.
                    For i = i To pintSecCount + pintConCount + pintNCDEXCount + pintNMCECount + pintMCXCount - 1
                        Dim values As String() = lstrValues(i).Split(",")
                        Try
                            lstrQuery = " SELECT * FROM MCXContracts where MCID=" & SqlNumber(values(0)) & ""
                            lobjSQLLiteCommand.CommandText = lstrQuery.ToString
                            lintDataCount = lobjSQLLiteCommand.ExecuteScalar
                            Try
                                If lintDataCount > 0 Then
                                    lobjSQLLiteCommand.CommandText = GetUpdateCommandMCXContracts(values)
                                Else
                                    lobjSQLLiteCommand.CommandText = GetInsertCommandMCXContracts(values)
                                End If
                                lintRecordCount += lobjSQLLiteCommand.ExecuteNonQuery
                            Catch ex As Exception

                            End Try

                            If lintRecordCount Mod 100 = 0 Then
                                lobjSQLLiteCommand.Transaction.Commit()
                                mobjSQLLiteMastersCon.BeginTransaction()
                            End If
                        Catch ex As Exception
                            Logger.WriteLog("Error in DeltaDownload_Securities_Contracts while using Transactions")
                        End Try

                    Next
                    Try
                        lobjSQLLiteCommand.Transaction.Commit()
                        mobjSQLLiteMastersCon.BeginTransaction()
                    Catch ex As Exception

                    End Try
                End If
                lintRecordCount = 0

                i = pintSecCount + pintConCount + pintNCDEXCount + pintNMCECount + pintMCXCount
                If Utilities.LocalDbUtility.DoesTableExist("ZALVITROContracts", mobjSQLLiteMastersCon) Then
                    ' In this block the split, the lookup and its SqlNumber call sit outside any
                    ' Try. A short record or a non-numeric key therefore ends the whole apply
                    ' through the outer handler instead of skipping the record.
                    For i = i To pintSecCount + pintConCount + pintNCDEXCount + pintNMCECount + pintMCXCount + pintBSEFO - 1
                        Dim values As String() = lstrValues(i).Split(",")
                        lstrQuery = " SELECT * FROM ZALVITROContracts where BCNID=" & SqlNumber(values(0)) & ""
                        lobjSQLLiteCommand.CommandText = lstrQuery.ToString
                        lintDataCount = lobjSQLLiteCommand.ExecuteScalar
                        Try
                            If lintDataCount > 0 Then
                                lobjSQLLiteCommand.CommandText = GetUpdateCommandBSEFO(values)
                            Else
                                lobjSQLLiteCommand.CommandText = GetInsertCommandBSEFO(values)
                            End If
                            lintRecordCount += lobjSQLLiteCommand.ExecuteNonQuery
                        Catch ex As Exception

                        End Try

                        ' Only the periodic commit is wrapped in this block, and its failure is
                        ' logged.
                        If lintRecordCount Mod 100 = 0 Then
                            Try
                                lobjSQLLiteCommand.Transaction.Commit()
                                mobjSQLLiteMastersCon.BeginTransaction()
                            Catch ex As Exception
                                Logger.WriteLog("Error in DeltaDownload_Securities_Contracts while using Transactions")
                            End Try

                        End If
                    Next
                    Try
                        lobjSQLLiteCommand.Transaction.Commit()
                        mobjSQLLiteMastersCon.BeginTransaction()
                    Catch ex As Exception

                    End Try
                End If
                lintRecordCount = 0

                i = pintSecCount + pintConCount + pintNCDEXCount + pintNMCECount + pintMCXCount + pintBSEFO
                If Utilities.LocalDbUtility.DoesTableExist("ZALVITROCurrencyContracts", mobjSQLLiteMastersCon) Then
                    ' lblnIsZALVITROData records whether any record of the block got as far as
                    ' execution. The closing commit runs only in that case, and the flag is reset
                    ' before the NSE and NTA blocks.
                    lblnIsZALVITROData = False
                    For i = i To pintSecCount + pintConCount + pintNCDEXCount + pintNMCECount + pintMCXCount + pintBSEFO + pintZALVITROCurrencyCount - 1
                        Dim values As String() = lstrValues(i).Split(",")
                        Try
                            lstrQuery = " SELECT * FROM ZALVITROCurrencyContracts where BCCID=" & SqlNumber(values(0)) & ""
                            lobjSQLLiteCommand.CommandText = lstrQuery.ToString
                            lintDataCount = lobjSQLLiteCommand.ExecuteScalar
                            Try
                                If lintDataCount > 0 Then
                                    lobjSQLLiteCommand.CommandText = GetUpdateCommandZALVITROCurrency(values)
                                Else
                                    lobjSQLLiteCommand.CommandText = GetInsertCommandZALVITROCurrency(values)
                                End If
                                lblnIsZALVITROData = True
                                lintRecordCount += lobjSQLLiteCommand.ExecuteNonQuery
                            Catch ex As Exception

                            End Try

                            If lintRecordCount Mod 100 = 0 Then
                                lobjSQLLiteCommand.Transaction.Commit()
                                mobjSQLLiteMastersCon.BeginTransaction()
                            End If
                        Catch ex As Exception
                            Logger.WriteLog("Error in DeltaDownload_Securities_Contracts while using Transactions")
                        End Try

                    Next
                    Try
                        ' Skipped when no record of this block ran. The transaction left by the
                        ' previous block then stays open for the next one.
                        If lblnIsZALVITROData Then
                            lobjSQLLiteCommand.Transaction.Commit()
                            mobjSQLLiteMastersCon.BeginTransaction()
                        End If

                    Catch ex As Exception

                    End Try
                End If
                lintRecordCount = 0

                i = pintSecCount + pintConCount + pintNCDEXCount + pintNMCECount + pintMCXCount + pintBSEFO + pintZALVITROCurrencyCount
                ' Written NseCurrencyContracts here while the builders use NSECurrencyContracts.
                ' SQLite table names are not case sensitive, so both SQL statements refer to the
                ' same table.
                If Utilities.LocalDbUtility.DoesTableExist("NseCurrencyContracts", mobjSQLLiteMastersCon) Then
                    lblnIsZALVITROData = False
                    For i = i To pintSecCount + pintConCount + pintNCDEXCount + pintNMCECount + pintMCXCount + pintBSEFO + pintZALVITROCurrencyCount + pintNSECurrencyCount - 1
                        Dim values As String() = lstrValues(i).Split(",")
                        Try
                            lstrQuery = " SELECT * FROM NseCurrencyContracts where NCCID=" & SqlNumber(values(0)) & ""
                            lobjSQLLiteCommand.CommandText = lstrQuery.ToString
                            lintDataCount = lobjSQLLiteCommand.ExecuteScalar
                            Try
                                If lintDataCount > 0 Then
                                    lobjSQLLiteCommand.CommandText = GetUpdateCommandNSECurrency(values)
                                Else
                                    lobjSQLLiteCommand.CommandText = GetInsertCommandNSECurrency(values)
                                End If
                                ' Reuses the same flag, cleared above, to gate this block's
                                ' closing commit.
                                lblnIsZALVITROData = True
                                lintRecordCount += lobjSQLLiteCommand.ExecuteNonQuery
                            Catch ex As Exception

                            End Try

                            If lintRecordCount Mod 100 = 0 Then
                                lobjSQLLiteCommand.Transaction.Commit()
                                mobjSQLLiteMastersCon.BeginTransaction()
                            End If
                        Catch ex As Exception
                            Logger.WriteLog("Error in DeltaDownload_Securities_Contracts while using Transactions")
                        End Try

                    Next
                    Try
                        If lblnIsZALVITROData Then
                            lobjSQLLiteCommand.Transaction.Commit()
                            mobjSQLLiteMastersCon.BeginTransaction()
                        End If

                    Catch ex As Exception

                    End Try
                End If
                lintRecordCount = 0

                i = pintSecCount + pintConCount + pintNCDEXCount + pintNMCECount + pintMCXCount + pintBSEFO + pintZALVITROCurrencyCount + pintNSECurrencyCount
                If Utilities.LocalDbUtility.DoesTableExist("GBOTContracts", mobjSQLLiteMastersCon) Then

                    For i = i To pintSecCount + pintConCount + pintNCDEXCount + pintNMCECount + pintMCXCount + pintBSEFO + pintZALVITROCurrencyCount + pintNSECurrencyCount + pintGBOTContractsCount - 1
                        Dim values As String() = lstrValues(i).Split(",")
                        Try
                            lstrQuery = " SELECT * FROM GBOTContracts where GBID=" & SqlNumber(values(0)) & ""
                            lobjSQLLiteCommand.CommandText = lstrQuery.ToString
                            lintDataCount = lobjSQLLiteCommand.ExecuteScalar
                            Try
                                If lintDataCount > 0 Then
                                    lobjSQLLiteCommand.CommandText = GetUpdateCommandGBOTContracts(values)
                                Else
                                    lobjSQLLiteCommand.CommandText = GetInsertCommandGBOTContracts(values)
                                End If
                                lintRecordCount += lobjSQLLiteCommand.ExecuteNonQuery
                            Catch ex As Exception

                            End Try

                            If lintRecordCount Mod 100 = 0 Then
                                lobjSQLLiteCommand.Transaction.Commit()
                                mobjSQLLiteMastersCon.BeginTransaction()
                            End If
                        Catch ex As Exception
                            Logger.WriteLog("Error in DeltaDownload_Securities_Contracts while using Transactions")
                        End Try

                    Next
                    Try
                        lobjSQLLiteCommand.Transaction.Commit()
                        mobjSQLLiteMastersCon.BeginTransaction()
                    Catch ex As Exception

                    End Try
                End If
                lintRecordCount = 0

                i = pintSecCount + pintConCount + pintNCDEXCount + pintNMCECount + pintMCXCount + pintBSEFO + pintZALVITROCurrencyCount + pintNSECurrencyCount + pintGBOTContractsCount
                ' This block has no closing commit. Its last records stay in the open transaction
                ' until a periodic commit in the NTA block or the final commit below.
                If Utilities.LocalDbUtility.DoesTableExist("MCXCurrencyContracts", mobjSQLLiteMastersCon) Then
                    For i = i To pintSecCount + pintConCount + pintNCDEXCount + pintNMCECount + pintMCXCount + pintBSEFO + pintZALVITROCurrencyCount + pintNSECurrencyCount + pintGBOTContractsCount + pintMCXCurrencyCount - 1
                        Dim values As String() = lstrValues(i).Split(",")
                        Try
                            lstrQuery = " SELECT * FROM MCXCurrencyContracts where MCCID=" & SqlNumber(values(0)) & ""
                            lobjSQLLiteCommand.CommandText = lstrQuery.ToString
                            lintDataCount = lobjSQLLiteCommand.ExecuteScalar
                            Try
                                If lintDataCount > 0 Then
                                    lobjSQLLiteCommand.CommandText = GetUpdateCommandMCXCurrency(values)
                                Else
                                    lobjSQLLiteCommand.CommandText = GetInsertCommandMCXCurrency(values)
                                End If
                                lintRecordCount += lobjSQLLiteCommand.ExecuteNonQuery
                            Catch ex As Exception

                            End Try

                            If lintRecordCount Mod 100 = 0 Then
                                lobjSQLLiteCommand.Transaction.Commit()
                                mobjSQLLiteMastersCon.BeginTransaction()
                            End If
                        Catch ex As Exception
                            Logger.WriteLog("Error in DeltaDownload_Securities_Contracts while using Transactions")
                        End Try

                    Next
                End If
                lintRecordCount = 0

                i = pintSecCount + pintConCount + pintNCDEXCount + pintNMCECount + pintMCXCount + pintBSEFO + pintZALVITROCurrencyCount + pintNSECurrencyCount + pintGBOTContractsCount + pintMCXCurrencyCount
                ' Last block. Its range ends at the sum of all eleven counts, which must not
                ' exceed the number of records after the header.
                If Utilities.LocalDbUtility.DoesTableExist("NTACurrencyContracts", mobjSQLLiteMastersCon) Then
                    lblnIsZALVITROData = False
                    For i = i To pintSecCount + pintConCount + pintNCDEXCount + pintNMCECount + pintMCXCount + pintBSEFO + pintZALVITROCurrencyCount + pintNSECurrencyCount + pintGBOTContractsCount + pintMCXCurrencyCount + pintNTACurrencyCount - 1
                        Dim values As String() = lstrValues(i).Split(",")
                        Try
                            lstrQuery = " SELECT * FROM NTACurrencyContracts where NTACCID=" & SqlNumber(values(0)) & ""
                            lobjSQLLiteCommand.CommandText = lstrQuery.ToString
                            lintDataCount = lobjSQLLiteCommand.ExecuteScalar
                            Try
                                If lintDataCount > 0 Then
                                    lobjSQLLiteCommand.CommandText = GetUpdateCommandNTACurrency(values)
                                Else
                                    lobjSQLLiteCommand.CommandText = GetInsertCommandNTACurrency(values)
                                End If
                                lblnIsZALVITROData = True
                                lintRecordCount += lobjSQLLiteCommand.ExecuteNonQuery
                            Catch ex As Exception

                            End Try

                            If lintRecordCount Mod 100 = 0 Then
                                lobjSQLLiteCommand.Transaction.Commit()
                                mobjSQLLiteMastersCon.BeginTransaction()
                            End If
                        Catch ex As Exception
                            Logger.WriteLog("Error in DeltaDownload_Securities_Contracts while using Transactions")
                        End Try

                    Next
                End If
                ' Commits whatever the last blocks left pending. No new transaction is started
                ' afterwards.
                Try
                    If lobjSQLLiteCommand IsNot Nothing Then
                        If lobjSQLLiteCommand.Transaction IsNot Nothing Then lobjSQLLiteCommand.Transaction.Commit()
                    End If
                Catch ex As Exception
                End Try
                ' Shown whenever the connection was obtained, including when records were skipped
                ' along the way. The number of records applied is not reported.
                MyMessage.Show("Successfully Downloaded", GUI.Constants.MY_TITLE, GUI.Constants.MY_TITLE, CustomDialogIcons.Information)

            End If

        Catch ex As Exception
            ' Throw ex restarts the stack trace at this line. DeltaDownloadSecuritiesAndContracts
            ' catches the exception and logs it.
            Throw ex
        Finally
            ' Runs on success, early exit and error alike, closing the connection and clearing the
            ' field.
            DisConnectSQLLiteMasters()
        End Try
    End Sub

    ''' <summary>
    ''' Entry point of the delta download. It reads the highest local sequence id of each table,
    ''' asks the server for newer data and reads the per-table counts from the reply header. It then
    ''' asks the user to confirm before applying the records. Errors are logged rather than raised.
    ''' </summary>
    Public sub DeltaDownloadSecuritiesAndContracts()
        '/ Local Variables 
        Dim lstrResult As String = ""
        Dim lintResultIndex As Integer
        Dim lstrResultValues As String() = Nothing
        ' Both arrays are indexed by Tables, so entry n of the names and entry n of the ids belong
        ' to the same table. They are sized 0 to 13, and only 0 to 10 are filled.
        Dim lstrTableNames(13) As String
        Dim lstrPresentSeqIds(13) As String
        Dim lintSecCount As Integer
        Dim lintConCount As Integer
        Dim lintNMCECount As Integer
        Dim lintNCDEXCount As Integer
        Dim lintMCXCount As Integer
        Dim lintBSEFO As Integer
        Dim lintZALVITROCurrencyCount As Integer
        Dim lintNSECurrencyCount As Integer
        Dim lintGBOTContractsCount As Integer
        Dim lintMCXCurrencyCount As Integer
        Dim lintNTACurrencyCount As Integer

        lintResultIndex = -1
        Try
            ' Its result is not checked. If the connection fails, the GetMaxSeqId calls below
            ' either find no table or hit their own Catch, and each reports 0.
            ConnectToSQLLiteMasters()
            ' Names sent with the request. They differ from the SQLite table names the apply step
            ' writes to.
            lstrTableNames(Tables.Securities) = "sqlitesecuritiesid"
            lstrTableNames(Tables.Contracts)  = "sqlitecontractsid"
            lstrTableNames(Tables.NMCEContracts) = "sqliteNMCEcontractsid"
            lstrTableNames(Tables.NCDEXContracts) = "sqliteNCDEXcontractsid"
            lstrTableNames(Tables.MCXContracts) = "sqliteMCXcontractsid"
            lstrTableNames(Tables.ZALVITROContracts) = "sqliteBsecontractsid"
            lstrTableNames(Tables.ZALVITROCurrencyContracts) = "sqliteZalvitroCurrencyContractsid"
            lstrTableNames(Tables.NSECurrencyContracts) = "sqliteNseCurrencyContractsid"
            lstrTableNames(Tables.GBOTContracts) = "sqliteGBOTContractsid"
            lstrTableNames(Tables.MCXCurrencyContracts) = "sqliteMCXCurrencyContractsid"
            lstrTableNames(Tables.NTACurrencyContracts) = "sqliteNTACurrencyContractsid"

            ' Each Integer is stored in the String array as its decimal text, so 57 becomes "57".
            ' A missing table or a failed lookup sends 0.
            lstrPresentSeqIds(Tables.Securities) = GetMaxSeqIdForSecurities()
            lstrPresentSeqIds(Tables.Contracts) = GetMaxSeqIdForContracts()
            lstrPresentSeqIds(Tables.NMCEContracts)  = GetMaxSeqIdForNMCEContracts()
            lstrPresentSeqIds(Tables.NCDEXContracts )  = GetMaxSeqIdForNCDEXContracts()
            lstrPresentSeqIds(Tables.MCXContracts) = GetMaxSeqIdForMCXContracts()
            lstrPresentSeqIds(Tables.ZALVITROContracts) = GetMaxSeqIdForZALVITROContracts()
            lstrPresentSeqIds(Tables.ZALVITROCurrencyContracts) = GetMaxSeqIdForZALVITROCurrency()
            lstrPresentSeqIds(Tables.NSECurrencyContracts) = GetMaxSeqIdForNSECurrency()
            lstrPresentSeqIds(Tables.GBOTContracts) = GetMaxSeqIdForGBOTContract()
            lstrPresentSeqIds(Tables.MCXCurrencyContracts ) = GetMaxSeqIdForMCXCurrency()
            lstrPresentSeqIds(Tables.NTACurrencyContracts ) = GetMaxSeqIdForNTACurrency()

            ' Closed before the server call, so the connection is not held while waiting on the
            ' network. DeltaDownload_Securities_Contracts opens it again.
            DisConnectSQLLiteMasters()
            ' Set through the type rather than the instance, so the value applies to the
            ' GetDataForStocks class as a whole, not only to mobjGetDataForStocks.
            DataForStocks.GetDataForStocks.HttpTimeOut = 500000
            ' The reply is one string: a '|'-separated count header, then '~' and the
            ' '~'-separated records. A Nothing reply makes the IndexOf below throw, and the Catch
            ' at the end logs it.
            lstrResult = mobjGetDataForStocks.GetDataFromServer ( "/DeltaDownload", lstrTableNames, lstrPresentSeqIds, False, Nothing )
            lintResultIndex = lstrResult.IndexOf("~")
            Dim lstrResultSize As String
            ' Without '~', the whole reply is taken as the header.
            If lintResultIndex >= 0 Then
                lstrResultSize = lstrResult.Substring(0, lintResultIndex)
            Else
                lstrResultSize = lstrResult
            End If

            ' An empty header leaves lstrResultValues as Nothing, and the method ends without any
            ' message.
            If lstrResultSize IsNot Nothing AndAlso lstrResultSize.Length > 0 Then
                lstrResultValues = lstrResultSize.Split("|")
            End If

            If Not lstrResultValues Is Nothing Then
                If lstrResultValues.Length > 0 Then

                    ' Header position 0 is a status. Non-zero means the server reported an error,
                    ' and position 1 holds the text that is logged. CDbl throws on a non-numeric
                    ' status, which the outer Catch logs.
                    If CDbl(lstrResultValues(0)) <> 0 Then
                        Logger.WriteLog(lstrResultValues(1).ToString)
                    Else
                        ' Positions 2 and 3 hold the securities and contracts counts and must be
                        ' present; the String-to-Integer conversion throws on blank or non-numeric
                        ' text. For a header 0||2|3|1, the counts are 2 securities, 3 contracts
                        ' and 1 NCDEX record, and every later count stays 0.
                        lintSecCount = lstrResultValues(2)
                        lintConCount = lstrResultValues(3)
                        ' Optional counts 4 to 6 (NCDEX, NMCE, MCX) are read only when the header
                        ' is long enough and the entry is not blank; otherwise they stay 0.
                        If Not lstrResultValues.Length < 5 AndAlso lstrResultValues(4).Trim.Length > 0 Then lintNCDEXCount = lstrResultValues(4)
                        If Not lstrResultValues.Length < 6 AndAlso lstrResultValues(5).Trim.Length > 0 Then lintNMCECount = lstrResultValues(5)
                        If Not lstrResultValues.Length < 7 AndAlso lstrResultValues(6).Trim.Length > 0 Then lintMCXCount = lstrResultValues(6)
                        ' Positions 7 to 12 hold the ZALVITRO F&O, ZALVITRO currency, NSE
                        ' currency, GBOT, MCX currency and NTA currency counts, in the order the
                        ' record blocks follow.
                        If lstrResultValues.GetLength(0) >= 7 AndAlso lstrResultValues(7).Trim.Length > 0 Then lintBSEFO = lstrResultValues(7)
                        If lstrResultValues.GetLength(0) >= 8 AndAlso lstrResultValues(8).Trim.Length > 0 Then lintZALVITROCurrencyCount = lstrResultValues(8)
                        If lstrResultValues.GetLength(0) >= 9 AndAlso lstrResultValues(9).Trim.Length > 0 Then lintNSECurrencyCount = lstrResultValues(9)
                        If lstrResultValues.GetLength(0) >= 10 AndAlso lstrResultValues(10).Trim.Length > 0 Then lintGBOTContractsCount = lstrResultValues(10)
                        If lstrResultValues.GetLength(0) >= 11 AndAlso lstrResultValues(11).Trim.Length > 0 Then lintMCXCurrencyCount = lstrResultValues(11)
                        If lstrResultValues.GetLength(0) >=12 AndAlso lstrResultValues(12).Trim.Length > 0 Then lintNTACurrencyCount = lstrResultValues(12)

                        ' The user is asked only when at least one count is positive. Otherwise an
                        ' information message says there is nothing to download.
                        If lintSecCount > 0 OrElse lintConCount > 0 OrElse lintNCDEXCount > 0 OrElse lintNMCECount > 0 OrElse lintMCXCount > 0 OrElse _
                            lintBSEFO > 0 OrElse lintZALVITROCurrencyCount > 0 OrElse lintNSECurrencyCount > 0 OrElse lintGBOTContractsCount > 0 OrElse _
                             lintMCXCurrencyCount > 0 OrElse lintNTACurrencyCount > 0 Then
                            Dim lstrRecords As New StringBuilder
                            ' The confirmation text lists positive counts only. For the header
                            ' 0||2|3|1 it reads 2  Securities , 3  NSEContracts , 1
                            ' NCDEXContracts , followed by the question.
                            If lintSecCount > 0 Then lstrRecords.Append(lintSecCount & "  Securities , ")
                            If lintConCount > 0 Then lstrRecords.Append(lintConCount & "  NSEContracts , ")
                            If lintNCDEXCount > 0 Then lstrRecords.Append(lintNCDEXCount & "  NCDEXContracts , ")
                            If lintNMCECount > 0 Then lstrRecords.Append(lintNMCECount & "  NMCEContracts , ")
                            If lintMCXCount > 0 Then lstrRecords.Append(lintMCXCount & "  MCXContracts , ")
                            If lintBSEFO > 0 Then lstrRecords.Append(lintBSEFO & "  ZALVITROContractsCount , ")
                            If lintZALVITROCurrencyCount > 0 Then lstrRecords.Append(lintZALVITROCurrencyCount & "  ZALVITROCurrencyCount , ")
                            If lintNSECurrencyCount > 0 Then lstrRecords.Append(lintNSECurrencyCount & "  NSECurrencyCount , ")
                            If lintGBOTContractsCount > 0 Then lstrRecords.Append(lintGBOTContractsCount & "  GBOTContractsCount , ")
                            If lintMCXCurrencyCount > 0 Then lstrRecords.Append(lintMCXCurrencyCount & "  MCXCurrencyCount , ")
                            If lintNTACurrencyCount > 0 Then lstrRecords.Append(lintNTACurrencyCount & "  NTACurrencyCount , ")
                            If MyMessage.Show(lstrRecords.ToString & " to be downloaded." & vbCrLf & "Do you want to download it now?", _
                                              GUI.Constants.MY_TITLE, GUI.Constants.MY_TITLE, CustomDialogButtons.YesNo, CustomDialogIcons.Question) = CustomDialogResults.Yes Then
                                ' The full reply, header included, is passed on; the apply step
                                ' strips everything up to the first '~' itself.
                                DeltaDownload_Securities_Contracts(lstrResult, lintSecCount, lintConCount, lintNCDEXCount, lintNMCECount, lintMCXCount, lintBSEFO, lintZALVITROCurrencyCount, lintNSECurrencyCount, lintGBOTContractsCount, lintMCXCurrencyCount, lintNTACurrencyCount)
                            End If
                        Else
                            MyMessage.Show("No Records to download ", GUI.Constants.MY_TITLE, GUI.Constants.MY_TITLE, CustomDialogIcons.Information)
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ' Errors from any step, including the rethrow from the apply step, end here as a log
            ' line. The user sees no error message.
            Logger.WriteLog(ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Exposes the server client. Unlike the constructor, the setter stores Nothing as well,
    ''' clearing the client.
    ''' </summary>
    Public Property GetDataForStocks() As DataForStocks.GetDataForStocks
        Get
            Return mobjGetDataForStocks
        End Get
        Set(ByVal Value As DataForStocks.GetDataForStocks)
            mobjGetDataForStocks = Value
        End Set
    End Property
    ''' <summary>
    ''' Reads or replaces the folder used to locate the database file. The setter ignores Nothing or
    ''' blank text, trims the value and adds a trailing backslash when it has none, so C:\Data
    ''' becomes C:\Data\. OpenDatabase then adds its own backslash before the file name.
    ''' </summary>
    Public  Property ApplicationStartupPath() As String
        Get
            Return APPLICATION_STARTUP_PATH
        End Get
        Set(ByVal Value As String)
            If Value IsNot Nothing AndAlso Value.Trim.Length > 0 Then
                If Not Value.Trim.EndsWith("\") Then
                    APPLICATION_STARTUP_PATH = Value.Trim & "\"
                Else
                    APPLICATION_STARTUP_PATH = Value.Trim
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Gives outside code the shared connection. A connection set here is used by
    ''' ConnectToSQLLiteMasters as is, opened if Closed. DisConnectSQLLiteMasters closes it and sets
    ''' the field back to Nothing at the end of a download.
    ''' </summary>
    Public Property GlobalSqlLiteConnection() As SQLiteConnection
        Get
            Return mobjSQLLiteMastersCon
        End Get
        Set(ByVal Value As SQLiteConnection)
            mobjSQLLiteMastersCon = Value
        End Set
    End Property
End Class
