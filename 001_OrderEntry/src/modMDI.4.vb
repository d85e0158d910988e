' Provides the shared order-entry helpers for contract work and for the local master and screen
' databases. The validate and lookup functions turn a selector's display strike and expiry into
' the forms the script utility expects, then call ValidateScript or GetScript; repo selectors skip
' that conversion. The connect functions open or reuse the masters helpers. InitializeUtilityScrip
' then loads collections for each valid exchange and market pair, fills symbol and company caches
' that are pushed into static members of the order and search forms, and starts
' InitializeAfterLogin on a background task. State lives in module-level globals such as
' gobjUtilityScript, gobjUtilitySQLScript and the screen connections, and most helpers report
' failure as False or an empty value instead of throwing.
Imports System.IO
Imports ContractSelector
Imports DataForStocks
Imports Infrastructure
Imports Utilities
Imports Utilities.UtilitiesHelper


Partial Module modMDI
#Region "Global Variables"

#End Region

#Region "Functions and Procedures"
    ''' <summary>
    ''' Function to Fill the defaults of Search Control(Controls on the user interface)
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub FillSearchControlDefaults(ByVal pobjSearchControl As SearchControl.SearchControl)
        ' Expiry dates are loaded only when the default exchange resolves to a valid id; otherwise
        ' the control keeps whatever it had, and any exception is logged and not rethrown.
        Try
            If gobjUtilityEMS.IsValidExchange(gobjUtilityEMS.GetExchangeId(gstrDefaultExchange)) Then
                pobjSearchControl.ExpiryDates = gobjUtilityScript.FetchScriptExpiryDates(gobjUtilityEMS.GetExchangeId(gstrDefaultExchange), "")
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in FillSearchControlDefaults : " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Asks the database server for its current date, so the value follows the server clock rather
    ''' than the local one; style 109 truncated to varchar(11) keeps only the month abbreviation,
    ''' day and year part.
    ''' </summary>
    Public Function getformattedDate() As String
        Dim formattedDate As String = ""
        ' Locking the shared transaction connection serializes this query with any other code that
        ' locks the same object, because one SqlConnection cannot run overlapping commands.
        SyncLock gobjTransactionConn
            Try
                Dim cmd As SqlClient.SqlCommand = gobjTransactionConn.CreateCommand
                cmd.CommandText = "select convert(varchar(11),getdate(),109)"
                ' Any failure, including a lost connection, is swallowed below, so callers receive
                ' an empty string and must treat it as "date unavailable".
                formattedDate = CStr(cmd.ExecuteScalar)
                cmd.Dispose()
            Catch ex As Exception
            End Try
        End SyncLock
        Return formattedDate
    End Function
    ''' <summary>
    ''' Validates the Given ContractSelector
    ''' </summary>
    ''' <param name="pobjContractSelector">ContractSelector </param>
    ''' <returns>Boolean True if its a valid contract otherwise false</returns>
    ''' <remarks></remarks>
    Public Function ValidateContractBasedOnExchangeNMarket1(ByVal pobjContractSelector As ContractSelectorNew, ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer) As Boolean
        ' Both the exchange and the market used for conversion and validation come from the
        ' selector's own properties, so the two integer arguments do not change the result.
        Dim strStrikePrice As String
        Dim strSymbol As String = pobjContractSelector.Symbol

        ' The strike shown on screen is converted to the stored form by market, because
        ' ValidateScript compares against stored strike values.
        strStrikePrice = UtilityScript.GetActualStrikePrice(pobjContractSelector.DisplayStrikePrice, pobjContractSelector.MarketId)
        ' The selector's short expiry is expanded through GetLongExpiryDateForScript with the same
        ' exchange and market before validation; the last two ValidateScript arguments are passed
        ' as Nothing.
        Return gobjUtilityScript.ValidateScript(pobjContractSelector.ExchangeId, pobjContractSelector.MarketId, pobjContractSelector.InstrumentName, gobjUtilityScript.GetLongExpiryDateForScript(pobjContractSelector.ExchangeId, pobjContractSelector.ExpiryDate, pobjContractSelector.MarketId), strStrikePrice, pobjContractSelector.OptionType, strSymbol, Nothing, Nothing)
    End Function
    ''' <summary>
    ''' Unlike the variant above, the market id passed in replaces the selector's MarketId for
    ''' strike conversion, expiry expansion and validation, while the exchange still comes from the
    ''' selector; this lets a caller check the same selection against another market.
    ''' </summary>
    Public Function ValidateContractBasedOnExchangeNMarket200(ByVal pobjContractSelector As ContractSelectorNew, ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer) As Boolean
        Dim strStrikePrice As String
        Dim strSymbol As String = pobjContractSelector.Symbol

        strStrikePrice = UtilityScript.GetActualStrikePrice(pobjContractSelector.DisplayStrikePrice, pintMarketId)
        Return gobjUtilityScript.ValidateScript(pobjContractSelector.ExchangeId, pintMarketId, pobjContractSelector.InstrumentName, gobjUtilityScript.GetLongExpiryDateForScript(pobjContractSelector.ExchangeId, pobjContractSelector.ExpiryDate, pintMarketId), strStrikePrice, pobjContractSelector.OptionType, strSymbol, Nothing, Nothing)
    End Function
    ''' <summary>
    ''' Same steps as ValidateContractBasedOnExchangeNMarket1, applied to an SLB selector; exchange
    ''' and market again come only from the selector.
    ''' </summary>
    Public Function ValidateContractBasedOnExchangeNMarketForSLB(ByVal pobjSLBContractSelector As SLBContractSelector, ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer) As Boolean
        Dim strStrikePrice As String
        Dim strSymbol As String = pobjSLBContractSelector.Symbol

        strStrikePrice = UtilityScript.GetActualStrikePrice(pobjSLBContractSelector.DisplayStrikePrice, pobjSLBContractSelector.MarketId)
        Return gobjUtilityScript.ValidateScript(pobjSLBContractSelector.ExchangeId, pobjSLBContractSelector.MarketId, pobjSLBContractSelector.InstrumentName, gobjUtilityScript.GetLongExpiryDateForScript(pobjSLBContractSelector.ExchangeId, pobjSLBContractSelector.ExpiryDate, pobjSLBContractSelector.MarketId), strStrikePrice, pobjSLBContractSelector.OptionType, strSymbol, Nothing, Nothing)
    End Function
    ''' <summary>
    ''' Validates the Given ContractSelector
    ''' </summary>
    ''' <param name="pobjContractSelector">ContractSelector </param>
    ''' <returns>Boolean True if its a valid contract otherwise false</returns>
    ''' <remarks></remarks>
    Public Function ValidateContractBasedOnExchangeNMarket(ByVal pobjContractSelector As ContractSelector.ContractSelector, ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer) As Boolean
        ' Strike is converted by the selector's market before the symbol is read; the order of
        ' these two steps has no effect on the result.
        Dim strStrikePrice As String
        strStrikePrice = UtilityScript.GetActualStrikePrice(pobjContractSelector.DisplayStrikePrice, pobjContractSelector.MarketId)
        Dim strSymbol As String = pobjContractSelector.Symbol
        Return gobjUtilityScript.ValidateScript(pobjContractSelector.ExchangeId, pobjContractSelector.MarketId, pobjContractSelector.InstrumentName, gobjUtilityScript.GetLongExpiryDateForScript(pobjContractSelector.ExchangeId, pobjContractSelector.ExpiryDate, pobjContractSelector.MarketId), strStrikePrice, pobjContractSelector.OptionType, strSymbol, Nothing, Nothing)
    End Function

    ''' <summary>
    ''' Validates the Given ContractSelector
    ''' </summary>
    ''' <param name="pobjContractSelector">ContractSelector </param>
    ''' <returns>Boolean True if its a valid contract otherwise false</returns>
    ''' <remarks></remarks>
    Public Function ValidateRepoContractBasedOnExchangeNMarket(ByVal pobjContractSelector As ContractSelector.REPOContractSelector, ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer) As Boolean

        ' Repo contracts need no strike or expiry conversion: security type, settlement type, repo
        ' type, tenure and the integer maturity from GetIntMaturityDate go straight to
        ' ValidateRepoScript, whose result becomes the return value.
        ValidateRepoContractBasedOnExchangeNMarket = gobjUtilityScript.ValidateRepoScript(pobjContractSelector.ExchangeId, pobjContractSelector.MarketId, pobjContractSelector.SecurityType, pobjContractSelector.Symbol, pobjContractSelector.SettlementType, pobjContractSelector.RepoType, pobjContractSelector.RepoTenure, pobjContractSelector.GetIntMaturityDate)
    End Function

    ''' <summary>
    ''' The expiry is expanded with pintExchangeId, but the GetScript lookup uses the selector's
    ''' ExchangeId, so the two ids drive different steps and should agree for the expanded expiry to
    ''' match the looked-up exchange.
    ''' </summary>
    Public Function GetContractBasedOnExchangeSLB(ByVal pobjSLBContractSelector As SLBContractSelector, ByVal pintExchangeId As Integer) As ContractBase
        Dim strStrikePrice As String
        strStrikePrice = UtilityScript.GetActualStrikePrice(pobjSLBContractSelector.DisplayStrikePrice, pobjSLBContractSelector.MarketId)
        Return gobjUtilityScript.GetScript(pobjSLBContractSelector.ExchangeId, pobjSLBContractSelector.MarketId, pobjSLBContractSelector.Symbol, pobjSLBContractSelector.InstrumentName, gobjUtilityScript.GetLongExpiryDateForScript(pintExchangeId, pobjSLBContractSelector.ExpiryDate, pobjSLBContractSelector.MarketId), strStrikePrice, pobjSLBContractSelector.OptionType)
    End Function
    ''' <summary>
    ''' Gets the contract based on exchange id and Marketid
    ''' </summary>
    ''' <param name="pobjContractSelector">ContractSelector</param>
    ''' <param name="pintExchangeId">Int</param>
    ''' <returns>ContractBase based on exchageid and marketid</returns>
    ''' <remarks></remarks>
    Public Function GetContractBasedOnExchange1(ByVal pobjContractSelector As ContractSelectorNew, ByVal pintExchangeId As Integer) As ContractBase
        ' Same lookup as GetContractBasedOnExchangeSLB for a ContractSelectorNew: strike converted
        ' by the selector's market, expiry expanded with pintExchangeId, lookup keyed on the
        ' selector's exchange and market.
        Dim strStrikePrice As String
        strStrikePrice = UtilityScript.GetActualStrikePrice(pobjContractSelector.DisplayStrikePrice, pobjContractSelector.MarketId)
        Return gobjUtilityScript.GetScript(pobjContractSelector.ExchangeId, pobjContractSelector.MarketId, pobjContractSelector.Symbol, pobjContractSelector.InstrumentName, gobjUtilityScript.GetLongExpiryDateForScript(pintExchangeId, pobjContractSelector.ExpiryDate, pobjContractSelector.MarketId), strStrikePrice, pobjContractSelector.OptionType)
    End Function
    ''' <summary>
    ''' The passed market id overrides the selector's market in all three steps (strike conversion,
    ''' expiry expansion and GetScript), mirroring ValidateContractBasedOnExchangeNMarket200.
    ''' </summary>
    Public Function GetContractBasedOnExchange200(ByVal pobjContractSelector As ContractSelectorNew, ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer) As ContractBase
        Dim strStrikePrice As String
        strStrikePrice = UtilityScript.GetActualStrikePrice(pobjContractSelector.DisplayStrikePrice, pintMarketId)
        Return gobjUtilityScript.GetScript(pobjContractSelector.ExchangeId, pintMarketId, pobjContractSelector.Symbol, pobjContractSelector.InstrumentName, gobjUtilityScript.GetLongExpiryDateForScript(pintExchangeId, pobjContractSelector.ExpiryDate, pintMarketId), strStrikePrice, pobjContractSelector.OptionType)
    End Function
    ''' <summary>
    ''' Gets the contract based on exchange id and Marketid
    ''' </summary>
    ''' <param name="pobjContractSelector">ContractSelector</param>
    ''' <param name="pintExchangeId">Int</param>
    ''' <returns>ContractBase based on exchageid and marketid</returns>
    ''' <remarks></remarks>
    Public Function GetContractBasedOnExchange(ByVal pobjContractSelector As ContractSelector.ContractSelector, ByVal pintExchangeId As Integer) As ContractBase
        ' Strike conversion and lookup use the selector's market, while expiry expansion uses the
        ' pintExchangeId argument rather than the selector's exchange.
        Dim strStrikePrice As String
        strStrikePrice = UtilityScript.GetActualStrikePrice(pobjContractSelector.DisplayStrikePrice, pobjContractSelector.MarketId)
        Return gobjUtilityScript.GetScript(pobjContractSelector.ExchangeId, pobjContractSelector.MarketId, pobjContractSelector.Symbol, pobjContractSelector.InstrumentName, gobjUtilityScript.GetLongExpiryDateForScript(pintExchangeId, pobjContractSelector.ExpiryDate, pobjContractSelector.MarketId), strStrikePrice, pobjContractSelector.OptionType)
    End Function
    ''' <summary>
    ''' Gets the Repo contract based on exchange id and Marketid
    ''' </summary>
    ''' <param name="pobjContractSelector">ContractSelector</param>
    ''' <param name="pintExchangeId">Int</param>
    ''' <returns>ContractBase based on exchageid and marketid</returns>
    ''' <remarks></remarks>
    Public Function GetRepoContractBasedOnExchange(ByVal pobjContractSelector As ContractSelector.REPOContractSelector, ByVal pintExchangeId As Integer) As ContractBase
        ' Repo lookup passes the selector's fields through unchanged; pintExchangeId plays no
        ' part, because exchange and market come from the selector.
        Return gobjUtilityScript.GetRepoScript(pobjContractSelector.ExchangeId, pobjContractSelector.MarketId, pobjContractSelector.SecurityType, pobjContractSelector.Symbol, pobjContractSelector.SettlementType, pobjContractSelector.RepoType, pobjContractSelector.RepoTenure, pobjContractSelector.GetIntMaturityDate)
    End Function

    ''' <summary>
    ''' Function to return the script based on Exchange and Market selected by the user
    ''' </summary>
    ''' <returns></returns>
    ''' <param name="pintExchangeId"></param>
    ''' <param name="pintMarketId"></param>
    ''' <param name="pstrSymbol"></param>
    ''' <param name="pstrSeries"></param>
    ''' <param name="pstrInstrumentName"></param>
    ''' <param name="pstrExpiryDate"></param>
    ''' <param name="pstrStrikePrice"></param>
    ''' <param name="pstrOptionType"></param>
    ''' <remarks></remarks>
    Public Function GetScripBasedOnExchange(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrSymbol As String, ByVal pstrSeries As String, ByVal pstrInstrumentName As String, ByVal pstrExpiryDate As String, ByVal pstrStrikePrice As String, ByVal pstrOptionType As String) As IScript
        ' Equity contracts are looked up by symbol and series only; every other market needs
        ' instrument, expiry, strike and option type. The market id is compared with the constant
        ' through VB's string-to-number conversion. Either ZALRORO flag sends the lookup to the SQL
        ' Express helper instead of the SQLite one.
        If pintMarketId = CStr(Constants.General.MKT_EQUITY_VALUE) Then
            If gblnZALROROAll OrElse gblnZALROROSelf Then
                Return gobjUtilitySQLScript.GetScript(pintExchangeId, pintMarketId, pstrSymbol, pstrSeries)
            Else
                Return gobjUtilityScript.GetScript(pintExchangeId, pintMarketId, pstrSymbol, pstrSeries)
            End If
        Else
            If gblnZALROROAll OrElse gblnZALROROSelf Then
                Return gobjUtilitySQLScript.GetScript(pintExchangeId, pintMarketId, pstrSymbol, pstrInstrumentName, pstrExpiryDate, pstrStrikePrice, pstrOptionType)
            Else
                Return gobjUtilityScript.GetScript(pintExchangeId, pintMarketId, pstrSymbol, pstrInstrumentName, pstrExpiryDate, pstrStrikePrice, pstrOptionType)
            End If
        End If
    End Function

    ''' <summary>
    ''' Joins only strictly positive values with commas, so zeros and negatives are dropped; for
    ''' example {5, 0, -3, 12} gives "5,12", and an array with no positive entry gives "".
    ''' </summary>
    Public Function GetString(ByVal plngArray() As Long) As String
        Dim intIndex As Integer
        Dim strBuilder As New System.Text.StringBuilder
        ' Appending an empty string leaves the builder empty, which keeps the length check below
        ' meaningful.
        strBuilder.Append("")
        If plngArray Is Nothing OrElse plngArray.Length = 0 Then
            Return ""
        End If
        For intIndex = 0 To plngArray.Length - 1
            If plngArray(intIndex) > 0 Then
                strBuilder.Append(plngArray(intIndex))
                strBuilder.Append(",")
            End If
        Next
        ' Length is non-zero only when at least one value was appended, and then the last
        ' character is always the trailing comma, so removing one character is enough.
        If strBuilder.Length > 0 Then
            strBuilder.Remove(strBuilder.Length - 1, 1)
            Return strBuilder.ToString()
        Else
            Return strBuilder.ToString()
        End If
    End Function
    ''' <summary>
    ''' Skips Nothing and whitespace-only entries but appends kept values untrimmed; for example {"
    ''' A", Nothing, "  ", "B"} gives " A,B".
    ''' </summary>
    Public Function GetString(ByVal pstrArray() As String) As String
        Dim intIndex As Integer
        Dim strBuilder As New System.Text.StringBuilder
        strBuilder.Append("")
        If pstrArray Is Nothing OrElse pstrArray.Length = 0 Then
            Return ""
        End If
        For intIndex = 0 To pstrArray.Length - 1
            If Not pstrArray(intIndex) Is Nothing Then
                If pstrArray(intIndex).Trim().Length > 0 Then
                    strBuilder.Append(pstrArray(intIndex))
                    strBuilder.Append(",")
                End If
            End If
        Next
        ' As in the Long overload, a non-empty builder always ends in a comma, which is removed
        ' before returning.
        If strBuilder.Length > 0 Then
            strBuilder.Remove(strBuilder.Length - 1, 1)
            Return strBuilder.ToString()
        Else : Return ""
        End If
    End Function
    ''' <summary>
    ''' Checks that both local database files exist beside the executable and returns False with one
    ''' message line per missing file before any connection is tried. Then it opens the screens
    ''' connection and adds a message for each missing required table. On success pstrMessage is
    ''' cleared and True is returned.
    ''' </summary>
    Public Function IsSQLiteWorking(ByRef pstrMessage As String) As Boolean
        pstrMessage = ""
        If Not (File.Exists(Application.StartupPath + "\" + Constants.General.DATABASE_MASTERS + ".db")) Then
            pstrMessage = pstrMessage & " File Not Found : " + Constants.General.DATABASE_MASTERS + ".db"
        End If
        If Not (File.Exists(Application.StartupPath + "\" + Constants.General.DATABASE_SCREENS + ".db")) Then
            pstrMessage = pstrMessage & vbNewLine & " File Not Found : " + Constants.General.DATABASE_SCREENS + ".db"
        End If
        If pstrMessage.Trim().Length > 0 Then
            Return False
        End If
        Try
            If (pstrMessage.Trim().Length > 0) Then
                Return False
            End If
            ' When the screens connection cannot be opened no message is added, so the result then
            ' rests only on the file checks above.
            If ConnectToSQLLiteScreens() Then
                If Not (gobjSQLLiteScreensCon Is Nothing) Then
                    If Not LocalDbUtility.DoesTableExist(Constants.General.TABLE_SCREENS, gobjSQLLiteScreensCon) Then
                        pstrMessage = pstrMessage & " Table Not Found : " + Constants.General.TABLE_SCREENS
                    End If
                    If Not LocalDbUtility.DoesTableExist(Constants.General.TABLE_SCREEN_FIELDS, gobjSQLLiteScreensCon) Then
                        pstrMessage = pstrMessage & vbNewLine & " Table Not Found : " + Constants.General.TABLE_SCREEN_FIELDS
                    End If
                End If
            End If
        Catch ex As Exception
            ' Exceptions are logged but do not by themselves make the function return False; only
            ' an accumulated message does.
            Logger.WriteLog("Error in ISSQLiteWorking. " + ex.Message.ToString)
            Logger.WriteLog("Error in ISSQLiteWorking. " + ex.StackTrace.ToString)
        End Try
        If pstrMessage.Trim().Length > 0 Then
            Return False
        End If
        ' Clearing the message means callers receive an empty string whenever the result is True.
        pstrMessage = ""
        Return True
    End Function
    ''' <summary>
    ''' Returns False at once while a masters download is running. On the first call it creates the
    ''' script helper singleton and hands it to the business logic, to ZALRORO.PoplulateGlobal and
    ''' to the stock data servlet list before loading collections, and returns True. Later calls
    ''' reconnect, re-run InitializeUtilityScrip and return ConnectMasters' result.
    ''' </summary>
    Public Function ConnectToSQLLiteMasters() As Boolean
        If gblnMastersDownloadInprocess Then
            Return False
        End If
        Try
            If gobjUtilityScript Is Nothing Then
                gobjUtilityScript = UtilitiesHelper.UtilityScript.GetInstance
                gobjBusinessLogic.ScriptDetails = gobjUtilityScript
                ZALRORO.PoplulateGlobal.UtilityScrip = gobjUtilityScript
                If Not gobjGetDataForStocks Is Nothing Then
                    gobjGetDataForStocks.SecureServletList = gobjUtilityScript.SecureServlets
                End If
                InitializeUtilityScrip()
            Else
                Dim blnConnGood As Boolean = gobjUtilityScript.ConnectMasters()
                ' The shared static connection is opened only when it exists and is not already
                ' Open; a missing connection is left as it is.
                If Not (UtilityScript.MastersConnection Is Nothing OrElse UtilityScript.MastersConnection.State = ConnectionState.Open) Then
                    UtilityScript.MastersConnection.Open()
                End If
                ' Every reconnect reloads all collections and caches and starts another
                ' InitializeAfterLogin task, so this path is costly to call repeatedly.
                InitializeUtilityScrip()
                Return blnConnGood
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Resets the script collections on the SQLite helper, and on the SQL helper when either
    ''' ZALRORO flag is set. Then, only when the exchange/market utility exists, it initializes each
    ''' valid exchange and market pair, refreshes the symbol caches, and starts post-login work on a
    ''' background task.
    ''' </summary>
    Public Sub InitializeUtilityScrip()
        Dim sIndex As Integer
        Dim mIndex As Integer
        Try
            gobjUtilityScript.InitializeCollections()
            If gblnZALROROAll OrElse gblnZALROROSelf Then
                gobjUtilitySQLScript.InitializeCollections()
            End If
            If Not gobjUtilityEMS Is Nothing Then
                ' A fresh DataSet replaces any previous one before the per-market initialization
                ' fills it again.
                gobjUtilityScript.DTEXMKTINSTNMwise = New DataSet
                ' ValidMarketIDs is indexed by exchange slot and market slot; a zero entry marks a
                ' market that the exchange lacks, and that slot is skipped.
                For sIndex = 0 To gobjUtilityEMS.ValidExhangeIDs.Length - 1
                    For mIndex = 0 To gobjUtilityEMS.MARKETS.Length - 1
                        If gobjUtilityEMS.ValidMarketIDs(sIndex, mIndex) <> 0 Then
                            ' Each pair has its own Try, so a failure for one exchange and market
                            ' is ignored and the loop goes on with the rest.
                            Try
                                If gblnZALROROAll OrElse gblnZALROROSelf Then
                                    ' The SQL helper is initialized first for the pair, so if it
                                    ' throws, the SQLite helper is not initialized for that same
                                    ' pair.
                                    gobjUtilitySQLScript.Initialize(gobjUtilityEMS.ValidExhangeIDs(sIndex), gobjUtilityEMS.ValidMarketIDs(sIndex, mIndex))
                                End If
                                gobjUtilityScript.Initialize(gobjUtilityEMS.ValidExhangeIDs(sIndex), gobjUtilityEMS.ValidMarketIDs(sIndex, mIndex))
                            Catch ex As Exception
                            End Try
                        End If
                    Next
                Next
                ' These two exchange and market pairs are always initialized on the SQLite helper,
                ' whatever the valid-market table says.
                gobjUtilityScript.Initialize(2, 200)
                gobjUtilityScript.Initialize(2, 400)
                PopulateSymbolNCompanyCache()

                Try
                    ' StartNew queues InitializeAfterLogin on the thread pool and returns at once;
                    ' this Try catches only a failure to schedule it, not exceptions thrown inside
                    ' the task.
                    System.Threading.Tasks.Task.Factory.StartNew(AddressOf InitializeAfterLogin)
                Catch ex As Exception
                    Logger.WriteLog("Error In Task(InitializeAfterLogin) : " & ex.Message)
                End Try
            End If

        Catch ex As Exception
            Logger.WriteLog("Error In InitializeUtilityScrip : " & ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Loads equity symbols and company names for the ZALVITRO and NSE exchanges and publishes the
    ''' same list objects to static members of BuySellCashControl and frmSearchContracts. It then
    ''' loads ZALVITRO EGR symbols. If an exception occurs partway, assignments already made stay
    ''' and later ones keep their old values.
    ''' </summary>
    Private Sub PopulateSymbolNCompanyCache()
        Try
            gobjZALVITRO_EQ_Symbols = gobjUtilityScript.GetScriptSymbols(Constants.General.EX_ZALVITRO_VALUE, Constants.General.MKT_EQUITY_VALUE, "", "", False, False, "", "")
            gobjZALVITRO_EQ_CompanyNames = gobjUtilityScript.GetScriptCompanyName(Constants.General.EX_ZALVITRO_VALUE, Constants.General.MKT_EQUITY_VALUE, "")
            gobjNSE_EQ_Symbols = gobjUtilityScript.GetScriptSymbols(Constants.General.EX_NSE_VALUE, Constants.General.MKT_EQUITY_VALUE, "", "", False, False, "", "")
            gobjNSE_EQ_CompanyNames = gobjUtilityScript.GetScriptCompanyName(Constants.General.EX_NSE_VALUE, Constants.General.MKT_EQUITY_VALUE, "")

            OrderEntry.BuySellCashControl.SymbolEquityZalvitro = gobjZALVITRO_EQ_Symbols
            OrderEntry.BuySellCashControl.SymbolEquityNse = gobjNSE_EQ_Symbols
            Search.frmSearchContracts.ZALVITRO_EQ_Symbols = gobjZALVITRO_EQ_Symbols
            Search.frmSearchContracts.NSE_EQ_Symbols = gobjNSE_EQ_Symbols
            Search.frmSearchContracts.ZALVITRO_EQ_CompanyNames = gobjZALVITRO_EQ_CompanyNames
            Search.frmSearchContracts.NSE_EQ_CompanyNames = gobjNSE_EQ_CompanyNames

            gobjZALVITRO_EGR_Symbols = gobjUtilityScript.GetScriptSymbols(Constants.General.EX_ZALVITRO_VALUE, Constants.General.MKT_EGR_VALUE, "", "", False, False, "", "")
        Catch ex As Exception
            Logger.WriteLog("Error In PopulateSymbolNCompanyCache :" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Returns False while a masters download is running. On the first call it only gets the SQL
    ''' helper instance, pushes its equity symbol lists into BuySellCashControl and sets the servlet
    ''' list, without calling ConnectMasters; later calls return ConnectMasters' result.
    ''' </summary>
    Public Function ConnectToSQLExpressMasters() As Boolean
        If gblnMastersDownloadInprocess Then
            Return False
        End If
        Try
            If gobjUtilitySQLScript Is Nothing Then
                gobjUtilitySQLScript = UtilitiesHelper.UtilityScritSql.GetInstance
                ' These assignments overwrite the same static lists that
                ' PopulateSymbolNCompanyCache fills, so whichever of the two runs last decides
                ' what the order screen shows.
                OrderEntry.BuySellCashControl.SymbolEquityZalvitro = gobjUtilitySQLScript.GetScriptSymbols(Constants.General.EX_ZALVITRO_VALUE, Constants.General.MKT_EQUITY_VALUE, "", "", False, False)
                OrderEntry.BuySellCashControl.SymbolEquityNse = gobjUtilitySQLScript.GetScriptSymbols(Constants.General.EX_NSE_VALUE, Constants.General.MKT_EQUITY_VALUE, "", "", False, False)
                If Not gobjGetDataForStocks Is Nothing Then
                    gobjGetDataForStocks.SecureServletList = gobjUtilitySQLScript.SecureServlets
                End If
            Else
                Return gobjUtilitySQLScript.ConnectMasters()
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' With no connection object, OpenDatabase builds one and True is returned without checking its
    ''' state. A Closed connection is reopened. Any other non-Open state clears the field and
    ''' recurses once into the build path. Any exception clears the field so that the next call
    ''' starts over.
    ''' </summary>
    Public Function ConnectToSQLExpressScreens() As Boolean
        Try
            If gobjSQLScreensConn Is Nothing Then
                LocalDbUtilitySQL.OpenDatabase(gobjSQLScreensConn, Constants.General.DATABASE_SCREENS, False)
            Else
                If gobjSQLScreensConn.State = ConnectionState.Closed Then
                    gobjSQLScreensConn.Open()
                End If
                If Not (gobjSQLScreensConn.State = ConnectionState.Open) Then
                    gobjSQLScreensConn = Nothing
                    ' Because the field was just set to Nothing, the recursive call always takes
                    ' the OpenDatabase branch, so it recurses only once.
                    Return ConnectToSQLExpressScreens()
                End If
            End If
            Return True
        Catch ex As Exception
            gobjSQLScreensConn = Nothing
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Same open, reopen and rebuild steps as ConnectToSQLExpressScreens, applied to the SQLite
    ''' screens connection.
    ''' </summary>
    Public Function ConnectToSQLLiteScreens() As Boolean
        Try
            If gobjSQLLiteScreensCon Is Nothing Then
                LocalDbUtility.OpenDatabase(gobjSQLLiteScreensCon, Constants.General.DATABASE_SCREENS, False)
            Else
                If gobjSQLLiteScreensCon.State = ConnectionState.Closed Then
                    gobjSQLLiteScreensCon.Open()
                End If
                If Not (gobjSQLLiteScreensCon.State = ConnectionState.Open) Then

                    gobjSQLLiteScreensCon = Nothing
                    Return ConnectToSQLLiteScreens()
                End If
            End If
            Return True
        Catch ex As Exception
            gobjSQLLiteScreensCon = Nothing
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Disconnects through the helper and then closes the shared static MastersConnection if it is
    ''' still open, so both are released even if the helper leaves the connection open; errors are
    ''' logged with their stack trace and reported as False.
    ''' </summary>
    Public Function DisConnectSQLLiteMasters() As Boolean
        Try
            If Not gobjUtilityScript Is Nothing Then
                gobjUtilityScript.DisConnectMasters()
            End If
            If Not (UtilityScript.MastersConnection Is Nothing OrElse UtilityScript.MastersConnection.State = ConnectionState.Closed) Then
                UtilityScript.MastersConnection.Close()
            End If
            Return True
        Catch ex As Exception
            Logger.WriteLog("Error in DisConnectSqliteMasters" & ex.Message)
            Logger.WriteLog("Error in DisConnectSqliteMasters" & ex.StackTrace)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Does nothing when the SQL helper was never created and still returns True; helper errors
    ''' become False without logging.
    ''' </summary>
    Public Function DisConnectSQLExpressMasters() As Boolean
        Try
            If Not gobjUtilitySQLScript Is Nothing Then
                gobjUtilitySQLScript.DisConnectMasters()
            End If
            Return True
        Catch ex As Exception
            Return False

        End Try

    End Function
    ''' <summary>
    ''' The connection is closed but kept, so a later ConnectToSQLLiteScreens reopens the same
    ''' object through its Closed branch.
    ''' </summary>
    Public Function DisConnectSQLLiteScreens() As Boolean
        Try
            If Not gobjSQLLiteScreensCon Is Nothing Then
                If Not gobjSQLLiteScreensCon.State = ConnectionState.Closed Then
                    gobjSQLLiteScreensCon.Close()
                End If
            End If
            Return True
        Catch ex As Exception
            Return False


        End Try
    End Function
    ''' <summary>
    ''' Reads ClientVersion from the first SysInfo row and returns True only when it equals
    ''' pintVersionToMatch. No row, a different value, a masters download in progress or any error
    ''' gives False.
    ''' </summary>
    Private Function IsSQLiteVersionInSync(ByVal pintVersionToMatch As Integer) As Boolean
        Dim cmdGetSql As Finisar.SQLite.SQLiteCommand = Nothing
        Dim drReader As Finisar.SQLite.SQLiteDataReader = Nothing
        Dim strSQL As String
        Try
            ' Connecting here also reloads every collection through InitializeUtilityScrip, so a
            ' version check is not a light call.
            If ConnectToSQLLiteMasters() Then
                strSQL = " SELECT ClientVersion FROM SysInfo "
                Try
                    cmdGetSql = UtilityScript.MastersConnection.CreateCommand
                    cmdGetSql.CommandType = CommandType.Text
                    cmdGetSql.CommandText = strSQL.ToString
                    drReader = cmdGetSql.ExecuteReader
                    If drReader.Read Then
                        ' The database value is compared with the Integer through late-bound VB
                        ' equality, so a numeric string holding the same number also matches.
                        If drReader("ClientVersion") = pintVersionToMatch Then
                            Return True
                        End If
                    End If
                Catch ex As Exception
                    ' The Finally block still runs after this Return or after Return True, so the
                    ' reader and command are released on every path.
                    Return False
                Finally
                    ' The reader is closed when one was created, and the command is always disposed.
                    If Not drReader Is Nothing Then
                        drReader.Close()
                        drReader = Nothing
                    End If
                    If Not (cmdGetSql Is Nothing) Then
                        cmdGetSql.Dispose()
                    End If
                    cmdGetSql = Nothing
                End Try
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function
#End Region
    ''' <summary>
    ''' Decides the set of ordertypes to display to the user, based on the given value by the servlet
    ''' </summary>
    ''' <param name="pstrOrderTypeId"></param>
    ''' <param name="plbxOrderType"></param>
    ''' <remarks></remarks>
    Public Sub SetOrderType(ByVal pstrOrderTypeId As String, ByRef plbxOrderType As ListBox)
        ' Selects list item 0 for the intraday order type id and item 1 for the delivery id. Each
        ' comma-separated piece is trimmed first, so ids with or without spaces after the commas
        ' both match. Unknown ids are ignored, existing selections are never cleared, and Nothing
        ' leaves the list untouched. The list needs at least two items, and it must allow multiple
        ' selection for both to stay selected.
        Dim arrOrderTypeIDs() As String
        If pstrOrderTypeId Is Nothing Then
            Exit Sub
        End If
        arrOrderTypeIDs = pstrOrderTypeId.Split(","c)
        For intIndex As Integer = 0 To arrOrderTypeIDs.Length - 1
            If arrOrderTypeIDs(intIndex).Trim = Constants.General.ORDER_TYPE_INTRADAY_VALUE Then
                plbxOrderType.SetSelected(0, True)
            End If
            If arrOrderTypeIDs(intIndex).Trim = Constants.General.ORDER_TYPE_DELIVERY_VALUE Then
                plbxOrderType.SetSelected(1, True)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Returns exactly pintLenReq characters, padding on the right with spaces or truncating; for
    ''' example "AB" with 5 gives "AB   " and "ABCDEF" with 4 gives "ABCD". A Nothing value throws,
    ''' and so does a negative length, which Substring rejects.
    ''' </summary>
    Public Function appendBlankSpaces(ByVal pstrValue As String, ByVal pintLenReq As Integer) As String
        If pstrValue.Length < pintLenReq Then
            ' Spaces are added one at a time, so padding costs one string copy per missing
            ' character.
            Do While (pstrValue.Length < pintLenReq)
                pstrValue = pstrValue & " "
            Loop
            Return pstrValue
        Else
            Return pstrValue.Substring(0, pintLenReq)

        End If

    End Function


End Module
