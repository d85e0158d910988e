Imports Constants.General
Imports Finisar
Imports Infrastructure

Namespace UtilitiesHelper
    ''' <summary>
    ''' Script (contract) lookups on the local masters database, through the MYCONTRACTS view of
    ''' ContractSearchController (ID, Token, InstrumentName, Symbol, ExpiryDate, StrikePrice,
    ''' OptionType, SERIES, DisplayExpiryDate, BoardLotQuantity, TickSize, Name, PQFactor,
    ''' TradingUnit, SequenceId, Exchange, Market). Scripts found are kept in a GlobalCollection.
    ''' </summary>
    <Serializable()> _
    Public Class UtilityScript

        Public Shared MastersConnection As SQLite.SQLiteConnection
        Private Shared mobjInstance As UtilityScript

        Public gobjIndicesByName As Hashtable
        Public gobjIndicesById As Hashtable
        Public gobjSpreadScripIDTokenMap As Hashtable
        Public DTEXMKTINSTNMwise As DataSet
        ''' <summary>Servlets reached over https, keyed by name without "/".</summary>
        Public SecureServlets As Hashtable
        Public ZalvitroScriptCodes As String()

        ''' <summary>A cache with a timer: not written with the rest; InitializeCollections makes a new one.</summary>
        <NonSerialized()> Private mobjScripts As GlobalCollection
        Private mobjExpiryDates As MyExpiryDatesHash

        Protected Sub New()
        End Sub

        Public Shared ReadOnly Property GetInstance() As UtilityScript
            Get
                If mobjInstance Is Nothing Then
                    mobjInstance = New UtilityScript()
                    mobjInstance.ConnectMasters()
                End If
                Return mobjInstance
            End Get
        End Property

        Public Overridable Function ConnectMasters() As Boolean
            Try
                Dim lblnOpen As Boolean = LocalDbUtility.OpenDatabase(MastersConnection, DATABASE_MASTERS)
                ' The lookups below read the views that ContractSearchController creates.
                If lblnOpen Then Dim lobjViews As New ContractSearchController
                Return lblnOpen
            Catch ex As Exception
                Logger.WriteLog("UtilityScript.ConnectMasters : " & ex.Message)
                Return False
            End Try
        End Function

        Public Overridable Sub DisConnectMasters()
            If MastersConnection IsNot Nothing Then
                MastersConnection.Close()
                MastersConnection = Nothing
            End If
        End Sub

        Protected Overridable ReadOnly Property Connection() As IDbConnection
            Get
                ' Another process (the charts program) that reads this object from a file opens its own.
                If MastersConnection Is Nothing Then ConnectMasters()
                Return MastersConnection
            End Get
        End Property

        Public Sub InitializeCollections()
            mobjScripts = New GlobalCollection
            mobjScripts.InitializeCollection()
            mobjExpiryDates = New MyExpiryDatesHash
            ' The indices, listed by the server after the login, stay through a masters reconnect and
            ' into the charts program, which reads this object and then calls this.
            If gobjIndicesByName Is Nothing Then gobjIndicesByName = New Hashtable
            If gobjIndicesById Is Nothing Then gobjIndicesById = New Hashtable
            gobjSpreadScripIDTokenMap = New Hashtable
        End Sub

        ''' <summary>
        ''' Loads the expiry dates of one exchange and market, so that the long and display forms
        ''' convert into each other.
        ''' </summary>
        Public Sub Initialize(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer)
            If mobjExpiryDates Is Nothing Then InitializeCollections()
            Dim lobjTable As DataTable = Query("SELECT DISTINCT ExpiryDate, DisplayExpiryDate FROM MYCONTRACTS WHERE Exchange = @p0 AND Market = @p1 UNION SELECT ExpiryDate, DisplayMaturityDate FROM " & REPO_CONTRACTS & " WHERE Exchange = @p0 AND Market = @p1 ORDER BY 1", pintExchangeId, pintMarketId)
            Dim lstrLong(lobjTable.Rows.Count - 1) As String
            Dim lstrDisplay(lobjTable.Rows.Count - 1) As String
            For i As Integer = 0 To lobjTable.Rows.Count - 1
                lstrLong(i) = CStr(lobjTable.Rows(i)(0))
                lstrDisplay(i) = ContractBase.GetFormatedExpiryDate(LocalDbUtility.GetStringValue(lobjTable.Rows(i)(1)))
            Next
            mobjExpiryDates.AddLongExpiryList(lstrLong, pintExchangeId, pintMarketId)
            mobjExpiryDates.AddStringExpiryList(lstrDisplay, pintExchangeId, pintMarketId)
            mobjExpiryDates.AddExpiryList(lstrLong, lstrDisplay, pintExchangeId, pintMarketId)
            ' The symbol lists of the contract selectors: table "exchange|market|" (Symbol,
            ' SCCompanyName, Token, Series; for contracts also their Name, which the multi-leg
            ' order window lists) and the table "Series".
            If DTEXMKTINSTNMwise Is Nothing OrElse DTEXMKTINSTNMwise.Tables.Contains(pintExchangeId & "|" & pintMarketId & "|") Then Exit Sub
            If pintMarketId <> MKT_EQUITY_VALUE Then AddSymbolTables(pintExchangeId, pintMarketId)
            Dim lstrSource As String = If(pintMarketId = MKT_EQUITY_VALUE OrElse pintMarketId = MKT_EGR_VALUE, "SELECT Symbol, CompanyName AS SCCompanyName, Token, Series FROM " & SecuritiesOf(pintExchangeId, pintMarketId), "SELECT Symbol, Name AS SCCompanyName, Token, SERIES AS Series, Name FROM MYCONTRACTS")
            Dim lobjSymbols As DataTable = Query(lstrSource & " WHERE Exchange = @p0 AND Market = @p1 ORDER BY Symbol", pintExchangeId, pintMarketId)
            lobjSymbols.TableName = pintExchangeId & "|" & pintMarketId & "|"
            DTEXMKTINSTNMwise.Tables.Add(lobjSymbols)
            ' The scrip codes of the ZALVITRO equities, which the odd lot and auction screens offer.
            If pintExchangeId = EX_ZALVITRO_VALUE AndAlso pintMarketId = MKT_EQUITY_VALUE Then ZalvitroScriptCodes = Column(lobjSymbols.DefaultView.ToTable(True, "Token"))
            If Not DTEXMKTINSTNMwise.Tables.Contains("Series") Then
                Dim lobjSeries As DataTable = Query("SELECT DISTINCT SCSeries AS Series FROM Securities ORDER BY 1")
                lobjSeries.TableName = "Series"
                DTEXMKTINSTNMwise.Tables.Add(lobjSeries)
            End If
        End Sub

        ''' <summary>
        ''' The symbol lists of the derivatives order window, in DTEXMKTINSTNMwise: one for each
        ''' instrument of a market ("2|2|FUTSTK"), a Symbol column with a blank row first.
        ''' </summary>
        Private Sub AddSymbolTables(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer)
            If DTEXMKTINSTNMwise Is Nothing Then Exit Sub
            For Each lstrInstrument As String In FetchInstrumentNames(pintExchangeId, pintMarketId)
                Dim lstrName As String = pintExchangeId & "|" & pintMarketId & "|" & Upper(lstrInstrument)
                If DTEXMKTINSTNMwise.Tables.Contains(lstrName) Then Continue For
                Dim lobjTable As DataTable = DTEXMKTINSTNMwise.Tables.Add(lstrName)
                lobjTable.Columns.Add("Symbol", GetType(String))
                For Each lstrSymbol As String In WithBlank(GetScriptSymbols(pintExchangeId, pintMarketId, lstrInstrument), True)
                    lobjTable.Rows.Add(lstrSymbol)
                Next
            Next
        End Sub

        ''' <summary>The script of an exchange, market and token.</summary>
        Public Function GetScript(ByVal pintExchangeId As Integer, ByVal plngToken As Long, ByVal pintMarketId As Integer) As IScript
            Return GetScriptByToken(pintExchangeId, plngToken, pintMarketId, True)
        End Function

        Public Function GetScriptByToken(ByVal pintExchangeId As Integer, ByVal plngToken As Long, ByVal pintMarketId As Integer, Optional ByVal pblnUseCache As Boolean = True) As IScript
            Dim lstrKey As String = pintExchangeId & "^" & pintMarketId & "^" & plngToken
            If pblnUseCache AndAlso mobjScripts IsNot Nothing AndAlso mobjScripts.GetScript(lstrKey) IsNot Nothing Then
                Return mobjScripts.GetScript(lstrKey)
            End If
            ' Equities stand in the Securities table, contracts in MYCONTRACTS.
            Dim lstrSource As String = If(pintMarketId = MKT_EQUITY_VALUE OrElse pintMarketId = MKT_EGR_VALUE, SecuritiesOf(pintExchangeId, pintMarketId), "MYCONTRACTS")
            Dim lobjScript As IScript = FirstScript(Query("SELECT * FROM " & lstrSource & " WHERE Exchange = @p0 AND Market = @p1 AND Token = @p2", pintExchangeId, pintMarketId, plngToken))
            If lobjScript IsNot Nothing AndAlso mobjScripts IsNot Nothing Then mobjScripts.AddScript(lstrKey, lobjScript)
            Return lobjScript
        End Function

        ''' <summary>The contract of a symbol and instrument with its expiry (long form), strike (actual form) and option type; on an equity market the security of the symbol and series.</summary>
        Public Function GetScript(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrSymbol As String, ByVal pstrInstrumentName As String, ByVal pstrExpiryDate As String, ByVal pstrStrikePrice As String, ByVal pstrOptionType As String, Optional ByVal pstrSeries As String = "") As IScript
            If pintMarketId = MKT_EQUITY_VALUE OrElse pintMarketId = MKT_EGR_VALUE Then Return GetScript(pintExchangeId, pintMarketId, pstrSymbol, pstrSeries)
            Dim lstrSql As String = "SELECT * FROM MYCONTRACTS WHERE Exchange = @p0 AND Market = @p1 AND UPPER(Symbol) = @p2 AND UPPER(InstrumentName) = @p3 AND ExpiryDate = @p4"
            If IsNumeric(pstrStrikePrice) Then lstrSql &= " AND StrikePrice = " & "@p5"
            If Not String.IsNullOrEmpty(pstrOptionType) Then lstrSql &= " AND UPPER(OptionType) = @p6"
            Return FirstScript(Query(lstrSql, pintExchangeId, pintMarketId, Upper(pstrSymbol), Upper(pstrInstrumentName), Val(pstrExpiryDate), Val(pstrStrikePrice), Upper(pstrOptionType)))
        End Function

        ''' <summary>Symbols of an exchange and market, optionally of the instruments whose names begin with the one given (OPT: OPTSTK, OPTIDX), sorted.</summary>
        Public Function GetScriptSymbols(ByVal Exchange As Integer, Optional ByVal Market As Integer = -1, Optional ByVal pstrInstrumentName As String = "", Optional ByVal pstrSeries As String = "", Optional ByVal pblnShowName As Boolean = False, Optional ByVal pblnAll As Boolean = False, Optional ByVal pstrExpiryDate As String = "", Optional ByVal pstrOptionType As String = "") As String()
            Dim lstrSql As String = "SELECT DISTINCT Symbol FROM MYCONTRACTS WHERE Exchange = @p0 AND (@p1 <= 0 OR Market = @p1) AND (@p2 = '' OR UPPER(InstrumentName) LIKE @p2 || '%') ORDER BY Symbol"
            If Market = MKT_EQUITY_VALUE OrElse Market = MKT_EGR_VALUE Then lstrSql = "SELECT DISTINCT Symbol FROM " & SecuritiesOf(Exchange, Market) & " ORDER BY Symbol"
            Return Column(Query(lstrSql, Exchange, Market, Upper(pstrInstrumentName)))
        End Function

        ''' <summary>Expiry dates (display form) of an exchange and market, loading them on first use.</summary>
        Public Function FetchScriptExpiryDates(ByVal Exchange As String, Optional ByVal Market As String = "-1") As String()
            Dim lintMarketId As Integer = If(IsNumeric(Market), CInt(Market), -1)
            If mobjExpiryDates Is Nothing OrElse mobjExpiryDates.GetStringExpiryDates(CInt(Exchange), lintMarketId) Is Nothing Then
                Initialize(CInt(Exchange), lintMarketId)
            End If
            Return mobjExpiryDates.GetStringExpiryDates(CInt(Exchange), lintMarketId)
        End Function

        Public Function GetStringExpiryDate(ByVal pintExchangeId As Integer, ByVal plngExpiryDate As Long, Optional ByVal pstrMarketId As String = "-1") As String
            FetchScriptExpiryDates(pintExchangeId, pstrMarketId)
            Return mobjExpiryDates.GetStringExpiryDate(plngExpiryDate, pintExchangeId, pstrMarketId)
        End Function

        Public Function GetLongExpiryDateForScript(ByVal pintExchangeId As Integer, ByVal pstrExpiryDate As String, Optional ByVal pstrMarketId As String = "-1") As String
            FetchScriptExpiryDates(pintExchangeId, pstrMarketId)
            Return CStr(CLng(mobjExpiryDates.GetLongExpiryDate(pstrExpiryDate, pintExchangeId, pstrMarketId)))
        End Function

        ''' <summary>
        ''' The strike as the masters store it from the one shown: times 10000 for currency, times
        ''' 100 otherwise (the inverse of each contract's DisplayStrikePrice); text that is not a
        ''' number comes back as given.
        ''' </summary>
        Public Shared Function GetActualStrikePrice(ByVal pstrStrikePrice As String, ByVal pintMarketId As Integer) As String
            If Not IsNumeric(pstrStrikePrice) OrElse CDbl(pstrStrikePrice) <= 0 Then Return pstrStrikePrice
            Dim lintFactor As Integer = If(pintMarketId = CInt(MKT_CURRENCY_VALUE), 10000, 100)
            Return CStr(Math.Round(CDec(pstrStrikePrice) * lintFactor))
        End Function

#Region "Equity"
        ''' <summary>
        ''' The equity scripts of an exchange from the Securities table, under the column names
        ''' of the script classes: NSE rows carry an NSE token, ZALVITRO rows a scrip code.
        ''' </summary>
        Private Shared Function SecuritiesOf(ByVal pintExchangeId As Integer, Optional ByVal pintMarketId As Integer = MKT_EQUITY_VALUE) As String
            If pintExchangeId = EX_NSE_VALUE Then
                Return "(SELECT SCID AS Id, NSCToken AS Token, SCSymbol AS Symbol, SCSymbol AS Name, SCSeries AS Series, SCCompanyName AS CompanyName, SCISIN AS ISIN, '' AS [Group], NSCBoardLotQuantity AS BoardLotQuantity, NSCTickSize AS TickSize, SCSequenceId AS SequenceId, " & EX_NSE_VALUE & " AS Exchange, " & pintMarketId & " AS Market FROM Securities WHERE NSCToken > 0)"
            End If
            Return "(SELECT SCID AS Id, BSCScripCode AS Token, SCSymbol AS Symbol, BSCScriptName AS Name, SCSeries AS Series, SCCompanyName AS CompanyName, SCISIN AS ISIN, BSCGroupName AS [Group], BSCBoardLot AS BoardLotQuantity, BSCTickSize AS TickSize, SCSequenceId AS SequenceId, " & EX_ZALVITRO_VALUE & " AS Exchange, " & pintMarketId & " AS Market FROM Securities WHERE BSCScripCode > 0)"
        End Function

        ''' <summary>The equity script of a symbol and, when given, series; with the series "##" (the multi-leg lists) the contract of that name.</summary>
        Public Function GetScript(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrSymbol As String, ByVal pstrSeries As String) As IScript
            If pstrSeries = "##" Then Return FirstScript(Query("SELECT * FROM MYCONTRACTS WHERE Exchange = @p0 AND Market = @p1 AND UPPER(Name) = @p2", pintExchangeId, pintMarketId, Upper(pstrSymbol)))
            Return FirstScript(Query("SELECT * FROM " & SecuritiesOf(pintExchangeId, pintMarketId) & " WHERE UPPER(Symbol) = @p0 AND (@p1 = '' OR UPPER(Series) = @p1)", Upper(pstrSymbol), Upper(pstrSeries)))
        End Function

        ''' <summary>The equity script of an ISIN, of one symbol when one is given.</summary>
        Public Function GetSecurityWithISIN_No(ByVal pintExchangeId As Integer, ByVal pstrISIN As String, ByVal pstrSymbol As String) As SecurityBase
            Return FirstScript(Query("SELECT * FROM " & SecuritiesOf(pintExchangeId) & " WHERE UPPER(ISIN) = @p0 AND (@p1 = '' OR UPPER(Symbol) = @p1)", Upper(pstrISIN), Upper(pstrSymbol)))
        End Function

        Public Function GetScripWithISINforUsrStock(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrISIN As String) As IScript
            Return FirstScript(Query("SELECT * FROM " & SecuritiesOf(pintExchangeId, pintMarketId) & " WHERE UPPER(ISIN) = @p0", Upper(pstrISIN)))
        End Function

        ''' <summary>The ZALVITRO equity script of a scrip code.</summary>
        Public Function GetSecurityWithZalvitroScripCode(ByVal pstrScripCode As String) As SecurityBase
            Return FirstScript(Query("SELECT * FROM " & SecuritiesOf(EX_ZALVITRO_VALUE) & " WHERE Token = @p0", Val(pstrScripCode)))
        End Function

        ''' <summary>Company names of an exchange's equities that begin with the text given, sorted.</summary>
        Public Function GetScriptCompanyName(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrStartsWith As String) As String()
            Return Column(Query("SELECT DISTINCT CompanyName FROM " & SecuritiesOf(pintExchangeId, pintMarketId) & " WHERE UPPER(CompanyName) LIKE @p0 || '%' ORDER BY CompanyName", Upper(pstrStartsWith)))
        End Function

        ''' <summary>The equity series of every exchange, after a blank entry when asked for one.</summary>
        Public Function GetDistinctSeries(ByVal pblnAddBlank As Boolean) As String()
            Return WithBlank(Column(Query("SELECT DISTINCT SCSeries FROM Securities ORDER BY SCSeries")), pblnAddBlank)
        End Function

        ''' <summary>The ZALVITRO equity groups, after a blank entry when asked for one.</summary>
        Public Function GetDistinctGroup(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pblnAddBlank As Boolean) As String()
            Return WithBlank(Column(Query("SELECT DISTINCT [Group] FROM " & SecuritiesOf(pintExchangeId, pintMarketId) & " WHERE [Group] <> '' ORDER BY [Group]")), pblnAddBlank)
        End Function

        ''' <summary>Equity scripts whose symbol, name, company name, group and series begin with the texts given.</summary>
        Public Function GetSecurities(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrSymbol As String, ByVal pstrName As String, ByVal pstrCompanyName As String, ByVal pstrGroup As String, ByVal pstrSeries As String) As ScriptCollection
            Return Scripts(Query("SELECT * FROM " & SecuritiesOf(pintExchangeId, pintMarketId) & " WHERE UPPER(Symbol) LIKE @p0 || '%' AND UPPER(Name) LIKE @p1 || '%' AND UPPER(CompanyName) LIKE @p2 || '%' AND UPPER([Group]) LIKE @p3 || '%' AND UPPER(Series) LIKE @p4 || '%' ORDER BY Symbol", Upper(pstrSymbol), Upper(pstrName), Upper(pstrCompanyName), Upper(pstrGroup), Upper(pstrSeries)))
        End Function
#End Region

#Region "Contracts"
        ''' <summary>The symbol column matched: Name when the selector shows names, else Symbol.</summary>
        Private Shared Function SymbolColumn(ByVal pblnShowName As Boolean) As String
            Return If(pblnShowName, "UPPER(Name)", "UPPER(Symbol)")
        End Function

        ''' <summary>Instrument names of an exchange and market, sorted; every segment of it shares them.</summary>
        Public Function FetchInstrumentNames(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, Optional ByVal pintSegmentId As Integer = 0) As String()
            Return Column(Query("SELECT DISTINCT InstrumentName FROM MYCONTRACTS WHERE Exchange = @p0 AND Market = @p1 ORDER BY InstrumentName", pintExchangeId, pintMarketId))
        End Function

        Public Function FetchInstrumentNamesForOrdEntry(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer) As String()
            Return FetchInstrumentNames(pintExchangeId, pintMarketId)
        End Function

        ''' <summary>Expiry dates (long form) of an exchange and market, loading them on first use.</summary>
        Public Function FetchScriptLongExpiryDates(ByVal pstrExchangeId As String, Optional ByVal pstrMarketId As String = "-1") As String()
            FetchScriptExpiryDates(pstrExchangeId, pstrMarketId)
            Return mobjExpiryDates.GetLongExpiryDates(CInt(pstrExchangeId), If(IsNumeric(pstrMarketId), CInt(pstrMarketId), -1))
        End Function

        ''' <summary>Expiry dates (display form) of the contracts of a symbol and instrument, nearest first.</summary>
        Public Function GetExpiryDates(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrSymbol As String, ByVal pstrInstrumentName As String, Optional ByVal pblnShowName As Boolean = False, Optional ByVal pblnDerivative As Boolean = False) As String()
            Return DisplayDates(Query("SELECT DISTINCT ExpiryDate, DisplayExpiryDate FROM MYCONTRACTS WHERE Exchange = @p0 AND Market = @p1 AND " & SymbolColumn(pblnShowName) & " = @p2 AND (@p3 = '' OR UPPER(InstrumentName) = @p3) ORDER BY ExpiryDate", pintExchangeId, pintMarketId, Upper(pstrSymbol), Upper(pstrInstrumentName)))
        End Function

        ''' <summary>Expiry dates (display form) of the instruments whose names begin with a segment's (FUT, OPT).</summary>
        Public Function GetExpiryDatesSegWise(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrSymbol As String, ByVal pstrSegment As String) As String()
            Return DisplayDates(Query("SELECT DISTINCT ExpiryDate, DisplayExpiryDate FROM MYCONTRACTS WHERE Exchange = @p0 AND Market = @p1 AND (@p2 = '' OR UPPER(Symbol) = @p2) AND UPPER(InstrumentName) LIKE @p3 || '%' ORDER BY ExpiryDate", pintExchangeId, pintMarketId, Upper(pstrSymbol), Upper(pstrSegment)))
        End Function

        ''' <summary>Strike prices (display form) of the options of a symbol and expiry (long form, 0 for all), ascending.</summary>
        Public Function GetStrikePrices(ByVal pintExchangeId As Integer, ByVal pstrSymbol As String, ByVal pstrInstrumentName As String, ByVal plngExpiryDate As Long, ByVal pintMarketId As Integer, ByVal pblnShowName As Boolean) As String()
            Dim lobjTable As DataTable = Query("SELECT DISTINCT StrikePrice FROM MYCONTRACTS WHERE Exchange = @p0 AND Market = @p1 AND " & SymbolColumn(pblnShowName) & " = @p2 AND (@p3 = '' OR UPPER(InstrumentName) = @p3) AND (@p4 = 0 OR ExpiryDate = @p4) AND StrikePrice > 0 ORDER BY StrikePrice", pintExchangeId, pintMarketId, Upper(pstrSymbol), Upper(pstrInstrumentName), plngExpiryDate)
            Return lobjTable.Rows.Cast(Of DataRow).Select(Function(r) CStr(GetDisplayStrikePrice(CDbl(r(0)), pintMarketId))).ToArray()
        End Function

        ''' <summary>Option types of the contracts of a symbol, instrument and expiry (long form, 0 for all).</summary>
        Public Function GetOptionTypes(ByVal pintExchangeId As Integer, ByVal pstrSymbol As String, ByVal pstrInstrumentName As String, ByVal plngExpiryDate As Long, ByVal pintMarketId As Integer, ByVal pblnShowName As Boolean) As String()
            Return Column(Query("SELECT DISTINCT OptionType FROM MYCONTRACTS WHERE Exchange = @p0 AND Market = @p1 AND " & SymbolColumn(pblnShowName) & " = @p2 AND (@p3 = '' OR UPPER(InstrumentName) = @p3) AND (@p4 = 0 OR ExpiryDate = @p4) AND OptionType <> '' ORDER BY OptionType", pintExchangeId, pintMarketId, Upper(pstrSymbol), Upper(pstrInstrumentName), plngExpiryDate))
        End Function

        ''' <summary>Names of the contracts that match the selector's fields; an empty field matches all.</summary>
        Public Function GetDistinctLongName(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrInstrumentName As String, ByVal pstrMCFMNF As String, ByVal pstrSymbol As String, ByVal pstrExpiryDate As String, ByVal pstrStrikePrice As String, ByVal pstrOptionType As String) As String()
            Return Column(Query("SELECT DISTINCT Name FROM MYCONTRACTS WHERE Exchange = @p0 AND Market = @p1 AND (@p2 = '' OR UPPER(InstrumentName) = @p2) AND (@p3 = '' OR UPPER(Symbol) = @p3) AND (@p4 = '' OR UPPER(DisplayExpiryDate) = @p4) AND (@p5 = 0 OR StrikePrice = @p5) AND (@p6 = '' OR UPPER(OptionType) = @p6) ORDER BY Name", pintExchangeId, pintMarketId, Upper(pstrInstrumentName), Upper(pstrSymbol), Upper(ContractBase.GetFormatedExpiryDate(pstrExpiryDate)), Val(GetActualStrikePrice(pstrStrikePrice, pintMarketId)), Upper(pstrOptionType)))
        End Function

        ''' <summary>The options of a symbol, of one expiry (display form) and strike (actual form) when given.</summary>
        Public Function GetOptionContracts(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrSymbol As String, ByVal pstrExpiryDate As String, ByVal pstrStrikePrice As String) As ScriptCollection
            Return Scripts(Query("SELECT * FROM MYCONTRACTS WHERE Exchange = @p0 AND Market = @p1 AND UPPER(Symbol) = @p2 AND OptionType <> '' AND (@p3 = '' OR UPPER(DisplayExpiryDate) = @p3) AND (@p4 = 0 OR StrikePrice = @p4) ORDER BY ExpiryDate, StrikePrice, OptionType", pintExchangeId, pintMarketId, Upper(pstrSymbol), Upper(ContractBase.GetFormatedExpiryDate(pstrExpiryDate)), Val(pstrStrikePrice)))
        End Function

        ''' <summary>
        ''' The contracts of an exchange and market that expire after a date (as seconds from
        ''' 1 Jan 1970), at most as many as given.
        ''' </summary>
        Public Function GetContracts(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrExpiryAfter As String, ByVal plngMaxCount As Long) As ScriptCollection
            Dim llngAfter As Long = CLng((CDate(pstrExpiryAfter) - New Date(1970, 1, 1)).TotalSeconds)
            Return Scripts(Query("SELECT * FROM MYCONTRACTS WHERE Exchange = @p0 AND Market = @p1 AND ExpiryDate > @p2 ORDER BY Symbol, ExpiryDate LIMIT @p3", pintExchangeId, pintMarketId, llngAfter, plngMaxCount))
        End Function

        ''' <summary>The nearest future of an equity symbol.</summary>
        Public Function GetFOScriptfromEqSym(ByVal pintExchangeId As Integer, ByVal pstrSymbol As String, ByVal pintMarketId As Integer) As IScript
            Return FirstScript(Query("SELECT * FROM MYCONTRACTS WHERE Exchange = @p0 AND Market = @p1 AND UPPER(Symbol) = @p2 AND UPPER(InstrumentName) LIKE 'FUT%' ORDER BY ExpiryDate LIMIT 1", pintExchangeId, pintMarketId, Upper(pstrSymbol)))
        End Function

        ''' <summary>
        ''' Adds to a collection the scripts of a symbol: the contracts whose instrument begins
        ''' with the text given (all when blank), or in the equity markets, unless pblnContracts,
        ''' its equity script.
        ''' </summary>
        Public Sub GetScrips(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrSymbol As String, ByRef pobjScripts As ScriptCollection, ByVal pstrInstrument As String, ByVal pblnContracts As Boolean)
            GetScrips(pintExchangeId, pintMarketId, pstrSymbol, 0, pobjScripts, pstrInstrument, pblnContracts)
        End Sub

        ''' <summary>As above; a scrip code other than 0 picks the equity script of that token.</summary>
        Public Sub GetScrips(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrSymbol As String, ByVal plngScripCode As Long, ByRef pobjScripts As ScriptCollection, ByVal pstrInstrument As String, ByVal pblnContracts As Boolean)
            If pobjScripts Is Nothing Then pobjScripts = New ScriptCollection
            Dim lobjTable As DataTable
            If pblnContracts OrElse (pintMarketId <> MKT_EQUITY_VALUE AndAlso pintMarketId <> MKT_EGR_VALUE) Then
                lobjTable = Query("SELECT * FROM MYCONTRACTS WHERE Exchange = @p0 AND Market = @p1 AND UPPER(Symbol) = @p2 AND UPPER(InstrumentName) LIKE @p3 || '%' ORDER BY InstrumentName, ExpiryDate, StrikePrice", pintExchangeId, pintMarketId, Upper(pstrSymbol), Upper(pstrInstrument))
            Else
                lobjTable = Query("SELECT * FROM " & SecuritiesOf(pintExchangeId, pintMarketId) & " WHERE (@p0 = 0 AND UPPER(Symbol) = @p1) OR (@p0 <> 0 AND Token = @p0)", plngScripCode, Upper(pstrSymbol))
            End If
            For Each lobjScript As IScript In Scripts(lobjTable)
                If Not pobjScripts.Contains(lobjScript) Then pobjScripts.Add(lobjScript)
            Next
        End Sub

        ''' <summary>
        ''' The search screen's contracts: each text given narrows the list (symbol, name and
        ''' instrument by their beginning); the repo, SLB and roll-over fields have no column in
        ''' the masters' contracts and narrow nothing.
        ''' </summary>
        Public Function GetScrips(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrSymbol As String, ByVal pstrName As String, ByVal pstrInstrumentName As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal pstrSeries As String, ByVal pstrSecurityType As String, ByVal pstrSettlementType As String, ByVal pstrRepoType As String, ByVal pstrRepoTenure As String, ByVal pstrMCFMNF As String, ByVal pstrRollOver As String) As ScriptCollection
            Return Scripts(Query("SELECT * FROM MYCONTRACTS WHERE Exchange = @p0 AND Market = @p1 AND UPPER(Symbol) LIKE @p2 || '%' AND UPPER(Name) LIKE @p3 || '%' AND UPPER(InstrumentName) LIKE @p4 || '%' AND (@p5 = '' OR UPPER(DisplayExpiryDate) = @p5) AND (@p6 = '' OR UPPER(OptionType) = @p6) AND (@p7 = '' OR UPPER(SERIES) = @p7) ORDER BY Symbol, InstrumentName, ExpiryDate, StrikePrice", pintExchangeId, pintMarketId, Upper(pstrSymbol), Upper(pstrName), Upper(pstrInstrumentName), Upper(ContractBase.GetFormatedExpiryDate(pstrExpiryDate)), Upper(pstrOptionType), Upper(pstrSeries)))
        End Function

        ''' <summary>
        ''' True when the script exists: an equity by symbol and series (or ZALVITRO scrip code of that symbol),
        ''' a contract by all its fields (expiry in long form, strike as stored, as its callers convert it).
        ''' </summary>
        Public Function ValidateScript(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrInstrumentName As String, ByVal pstrExpiryDate As String, ByVal pstrStrikePrice As String, ByVal pstrOptionType As String, ByVal pstrSymbol As String, ByVal pstrSeries As String, Optional ByVal pstrScripCode As String = "") As Boolean
            If pintMarketId = MKT_EQUITY_VALUE OrElse pintMarketId = MKT_EGR_VALUE Then
                If Val(pstrScripCode) > 0 Then
                    Dim lobjScript As SecurityBase = GetSecurityWithZalvitroScripCode(pstrScripCode)
                    If lobjScript IsNot Nothing AndAlso Upper(lobjScript.Symbol) = Upper(pstrSymbol) Then Return True
                End If
                Return GetScript(pintExchangeId, pintMarketId, pstrSymbol, pstrSeries) IsNot Nothing
            End If
            Return GetScript(pintExchangeId, pintMarketId, pstrSymbol, pstrInstrumentName, pstrExpiryDate, pstrStrikePrice, pstrOptionType, pstrSeries) IsNot Nothing
        End Function

        ''' <summary>The strike as shown from the one stored: the inverse of GetActualStrikePrice.</summary>
        Public Shared Function GetDisplayStrikePrice(ByVal pdblStrikePrice As Double, ByVal pintMarketId As Integer) As Double
            If pdblStrikePrice <= 0 Then Return pdblStrikePrice
            Return pdblStrikePrice / If(pintMarketId = CInt(MKT_CURRENCY_VALUE), 10000, 100)
        End Function
#End Region

#Region "Repo and SLB"
        ''' <summary>The ZALVITRO repo contracts, tagged with their exchange and market.</summary>
        Private Shared ReadOnly REPO_CONTRACTS As String = "(SELECT *, " & EX_ZALVITRO_VALUE & " AS Exchange, " & MKT_REPO_VALUE & " AS Market FROM ZALVITRORepoContracts)"

        ''' <summary>
        ''' One column of the repo contracts that match the fields given, distinct and sorted; a
        ''' blank field matches all.
        ''' </summary>
        Private Function RepoColumn(ByVal pstrColumn As String, ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, Optional ByVal pstrSecurityType As String = "", Optional ByVal pstrSymbol As String = "", Optional ByVal pstrSettlementType As String = "", Optional ByVal pstrRepoType As String = "", Optional ByVal pstrRepoTenure As String = "") As DataTable
            Return Query("SELECT DISTINCT " & pstrColumn & " FROM " & REPO_CONTRACTS & " WHERE Exchange = @p0 AND Market = @p1 AND (@p2 = '' OR UPPER(SecurityType) = @p2) AND (@p3 = '' OR UPPER(Symbol) = @p3) AND (@p4 = '' OR UPPER(SettlementType) = @p4) AND (@p5 = '' OR UPPER(Transferable) = @p5) AND (@p6 = '' OR UPPER(RepoTenure) = @p6) ORDER BY 1", pintExchangeId, pintMarketId, Upper(pstrSecurityType), Upper(pstrSymbol), Upper(pstrSettlementType), Upper(pstrRepoType), Upper(pstrRepoTenure))
        End Function

        Public Function GetDistinctRepoSecurityType(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer) As String()
            Return Column(RepoColumn("SecurityType", pintExchangeId, pintMarketId))
        End Function

        Public Function GetScriptRepoSymbols(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, Optional ByVal pstrSecurityType As String = "") As String()
            Return Column(RepoColumn("Symbol", pintExchangeId, pintMarketId, pstrSecurityType))
        End Function

        Public Function GetScriptRepoSettlementTypes(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer) As String()
            Return Column(RepoColumn("SettlementType", pintExchangeId, pintMarketId))
        End Function

        ''' <summary>The repo types: the Transferable column.</summary>
        Public Function GetScriptRepoTypes(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer) As String()
            Return Column(RepoColumn("Transferable", pintExchangeId, pintMarketId))
        End Function

        Public Function GetScriptRepoTenures(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer) As String()
            Return Column(RepoColumn("RepoTenure", pintExchangeId, pintMarketId))
        End Function

        ''' <summary>Maturity dates (display form), nearest first.</summary>
        Public Function GetScriptRepoExpiryDates(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer) As String()
            Return DisplayDates(RepoColumn("ExpiryDate, DisplayMaturityDate", pintExchangeId, pintMarketId))
        End Function

        Public Function GetRepoSettlementType(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrSecurityType As String, ByVal pstrSymbol As String) As String()
            Return Column(RepoColumn("SettlementType", pintExchangeId, pintMarketId, pstrSecurityType, pstrSymbol))
        End Function

        Public Function GetRepoTransferable(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrSecurityType As String, ByVal pstrSymbol As String, ByVal pstrSettlementType As String) As String()
            Return Column(RepoColumn("Transferable", pintExchangeId, pintMarketId, pstrSecurityType, pstrSymbol, pstrSettlementType))
        End Function

        Public Function GetRepoTenure(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrSecurityType As String, ByVal pstrSymbol As String, ByVal pstrSettlementType As String, ByVal pstrRepoType As String) As String()
            Return Column(RepoColumn("RepoTenure", pintExchangeId, pintMarketId, pstrSecurityType, pstrSymbol, pstrSettlementType, pstrRepoType))
        End Function

        Public Function GetRepoExpiryDates(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrSecurityType As String, ByVal pstrSymbol As String, ByVal pstrSettlementType As String, ByVal pstrRepoType As String, ByVal pstrRepoTenure As String) As String()
            Return DisplayDates(RepoColumn("ExpiryDate, DisplayMaturityDate", pintExchangeId, pintMarketId, pstrSecurityType, pstrSymbol, pstrSettlementType, pstrRepoType, pstrRepoTenure))
        End Function

        ''' <summary>The repo contract of all its fields, the maturity in long form.</summary>
        Public Function GetRepoScript(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrSecurityType As String, ByVal pstrSymbol As String, ByVal pstrSettlementType As String, ByVal pstrRepoType As String, ByVal pstrRepoTenure As String, ByVal pstrMaturityDate As String) As ContractBase
            Return FirstScript(Query("SELECT * FROM " & REPO_CONTRACTS & " WHERE Exchange = @p0 AND Market = @p1 AND UPPER(SecurityType) = @p2 AND UPPER(Symbol) = @p3 AND UPPER(SettlementType) = @p4 AND UPPER(Transferable) = @p5 AND UPPER(RepoTenure) = @p6 AND ExpiryDate = @p7", pintExchangeId, pintMarketId, Upper(pstrSecurityType), Upper(pstrSymbol), Upper(pstrSettlementType), Upper(pstrRepoType), Upper(pstrRepoTenure), Val(pstrMaturityDate)))
        End Function

        Public Function ValidateRepoScript(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrSecurityType As String, ByVal pstrSymbol As String, ByVal pstrSettlementType As String, ByVal pstrRepoType As String, ByVal pstrRepoTenure As String, ByVal plngMaturityDate As Long) As Boolean
            Return GetRepoScript(pintExchangeId, pintMarketId, pstrSecurityType, pstrSymbol, pstrSettlementType, pstrRepoType, pstrRepoTenure, CStr(plngMaturityDate)) IsNot Nothing
        End Function

        ''' <summary>The MCF/MNF marks of the ZALVITRO SLB contracts, after a blank entry when asked for one.</summary>
        Public Function GetDistinctSLB_MCF_MNF(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pblnAddBlank As Boolean) As String()
            Return WithBlank(Column(Query("SELECT DISTINCT MCFMNF FROM SLBContracts WHERE @p0 = " & EX_ZALVITRO_VALUE & " AND @p1 = " & MKT_SLB_VALUE & " AND MCFMNF <> '' ORDER BY MCFMNF", pintExchangeId, pintMarketId)), pblnAddBlank)
        End Function
#End Region

#Region "Debt"
        ''' <summary>The debt bonds, of the debt market.</summary>
        Private Shared ReadOnly DEBT_BONDS As String = "(SELECT *, " & MKT_DEBT_VALUE & " AS Market FROM DebtBonds)"

        ''' <summary>Symbols of the debt bonds that begin with the text given, sorted.</summary>
        Public Function GetDeptSymbols(ByVal pstrStartsWith As String) As String()
            Return Column(Query("SELECT DISTINCT Symbol FROM DebtBonds WHERE UPPER(Symbol) LIKE @p0 || '%' ORDER BY Symbol", Upper(pstrStartsWith)))
        End Function

        ''' <summary>ISINs of the debt bonds that begin with the text given, sorted.</summary>
        Public Function GetDeptISINs(ByVal pstrStartsWith As String) As String()
            Return Column(Query("SELECT DISTINCT ISIN FROM DebtBonds WHERE UPPER(ISIN) LIKE @p0 || '%' ORDER BY ISIN", Upper(pstrStartsWith)))
        End Function

        ''' <summary>The bond whose column (Symbol or ISIN) holds the value, of the T0 bonds or the others.</summary>
        Private Function DebtBond(ByVal pstrColumn As String, ByVal pstrValue As String, ByVal pblnT0 As Boolean) As BOND
            Return CType(FirstScript(Query("SELECT * FROM " & DEBT_BONDS & " WHERE UPPER(" & pstrColumn & ") = @p0 AND T0 = @p1", Upper(pstrValue), If(pblnT0, 1, 0))), BOND)
        End Function

        Public Function GetDeptBond(ByVal pstrSymbol As String) As BOND
            Return DebtBond("Symbol", pstrSymbol, False)
        End Function

        Public Function GetDeptBondT0(ByVal pstrSymbol As String) As BOND
            Return DebtBond("Symbol", pstrSymbol, True)
        End Function

        Public Function GetDeptBondOnISIN(ByVal pstrISIN As String) As BOND
            Return DebtBond("ISIN", pstrISIN, False)
        End Function

        Public Function GetDeptBondT0OnISIN(ByVal pstrISIN As String) As BOND
            Return DebtBond("ISIN", pstrISIN, True)
        End Function
#End Region

#Region "StarMF"
        ''' <summary>
        ''' Appends to the builder (a new one when Nothing) one record a StarMF scheme that matches,
        ''' each "~"-ended with the 29 fields of StarMFContracts "|"-separated in the order of the
        ''' StarMF screens' columns; a failure appends its message alone.
        ''' </summary>
        Private Function StarMFRecords(ByVal pobjRecords As System.Text.StringBuilder, ByVal pstrWhere As String, ByVal ParamArray pobjValues() As Object) As System.Text.StringBuilder
            If pobjRecords Is Nothing Then pobjRecords = New System.Text.StringBuilder
            Try
                For Each lobjRow As DataRow In Query("SELECT * FROM StarMFContracts WHERE " & pstrWhere & " ORDER BY SchemeCode", pobjValues).Rows
                    pobjRecords.Append(String.Join("|", lobjRow.ItemArray.Select(Function(v) Convert.ToString(v, Globalization.CultureInfo.InvariantCulture)))).Append("~")
                Next
            Catch ex As Exception
                Logger.WriteLog("UtilityScript.GetStraMFContracts : " & ex.Message)
                pobjRecords.Append(ex.Message)
            End Try
            Return pobjRecords
        End Function

        ''' <summary>The schemes of a code, AMC, name and type; a blank one matches all.</summary>
        Public Function GetStraMFContracts(ByVal pobjRecords As System.Text.StringBuilder, ByVal pstrSchemeCode As String, ByVal pstrAMCCode As String, ByVal pstrSchemeName As String, ByVal pstrSchemeType As String) As System.Text.StringBuilder
            Return StarMFRecords(pobjRecords, "(@p0 = '' OR UPPER(SchemeCode) = @p0) AND (@p1 = '' OR UPPER(AMCCode) = @p1) AND (@p2 = '' OR UPPER(SchemeName) = @p2) AND (@p3 = '' OR UPPER(SchemeType) = @p3)", Upper(pstrSchemeCode), Upper(pstrAMCCode), Upper(pstrSchemeName), Upper(pstrSchemeType))
        End Function

        ''' <summary>The schemes of an AMC and name, only those open to SIP when asked.</summary>
        Public Function GetStraMFContracts(ByVal pobjRecords As System.Text.StringBuilder, ByVal pstrAMCCode As String, ByVal pstrSchemeName As String, ByVal pblnSIPOnly As Boolean) As System.Text.StringBuilder
            Return StarMFRecords(pobjRecords, "(@p0 = '' OR UPPER(AMCCode) = @p0) AND (@p1 = '' OR UPPER(SchemeName) = @p1) AND (@p2 = 0 OR UPPER(SIPFlag) = 'Y')", Upper(pstrAMCCode), Upper(pstrSchemeName), If(pblnSIPOnly, 1, 0))
        End Function

        ''' <summary>The record of a scheme code, empty when there is none.</summary>
        Public Function GetSchemeDetails(ByVal pstrSchemeCode As String) As String
            Return GetStraMFContracts(New System.Text.StringBuilder, pstrSchemeCode, "", "", "").ToString
        End Function

        Public Function GetStarMFSchemeCode() As String()
            Return Column(Query("SELECT DISTINCT SchemeCode FROM StarMFContracts ORDER BY SchemeCode"))
        End Function

        ''' <summary>Scheme names of an AMC (all when blank), only those open to SIP when asked.</summary>
        Public Function GetStarMFSchemeName(ByVal pstrAMCCode As String, ByVal pblnSIPOnly As Boolean) As String()
            Return Column(Query("SELECT DISTINCT SchemeName FROM StarMFContracts WHERE (@p0 = '' OR UPPER(AMCCode) = @p0) AND (@p1 = 0 OR UPPER(SIPFlag) = 'Y') ORDER BY SchemeName", Upper(pstrAMCCode), If(pblnSIPOnly, 1, 0)))
        End Function

        Public Function GetDistinctStarMFAMCCode() As String()
            Return Column(Query("SELECT DISTINCT AMCCode FROM StarMFContracts ORDER BY AMCCode"))
        End Function

        Public Function GetDistinctStarMFSchemeType() As String()
            Return Column(Query("SELECT DISTINCT SchemeType FROM StarMFContracts ORDER BY SchemeType"))
        End Function
#End Region

#Region "Spreads"
        ''' <summary>
        ''' The ZALVITRO contracts of F&amp;O and currency under the names of the contract classes;
        ''' ContractMarket is the market of their table, ScriptID the series code that the spread
        ''' broadcast carries.
        ''' </summary>
        Private Shared ReadOnly ZALVITRO_FO_CONTRACTS As String = "(SELECT BCNID AS Id, BCNToken AS Token, BCNInstrumentType AS InstrumentName, BCNProductType AS ProductType, BCNAssetCode AS Symbol, BCNExpiryDate AS ExpiryDate, BCNDisplayExpiryDate AS DisplayExpiryDate, BCNStrikePrice AS StrikePrice, BCNOptionStyle AS OptionType, BCNSeriesName AS Name, CAST(BCNSeriesCode AS INTEGER) AS ScriptID, BCNMarketLot AS BoardLotQuantity, BCNTickSize AS TickSize, BCNPQFactor AS PQFactor, BCNSequenceId AS SequenceId, " & EX_ZALVITRO_VALUE & " AS Exchange, " & MKT_DERIVATIVE_VALUE & " AS ContractMarket FROM ZALVITROContracts" & _
            " UNION ALL SELECT BCCID, BCCToken, BCCInstrumentType, BCCProductType, BCCAssetCode, BCCExpiryDate, BCCDisplayExpiryDate, BCCStrikePrice, BCCOptionStyle, BCCSeriesName, CAST(BCCSeriesCode AS INTEGER), BCCMarketLot, BCCTickSize, BCCPQFactor, BCCSequenceId, " & EX_ZALVITRO_VALUE & ", " & MKT_CURRENCY_VALUE & " FROM ZALVITROCurrencyContracts)"

        ''' <summary>The spread contracts among them: product type "S".</summary>
        Private Shared ReadOnly SPREAD_CONTRACTS As String = "(SELECT * FROM " & ZALVITRO_FO_CONTRACTS & " WHERE UPPER(ProductType) = 'S')"

        ''' <summary>The spread of a scrip id (its name), tagged with the spread market asked for (200 options, 400 futures).</summary>
        Public Function GetScriptSpreads(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrScripId As String, ByVal pstrSeries As String) As IScript
            Return SpreadWithLegs(Query("SELECT *, @p1 AS Market FROM " & SPREAD_CONTRACTS & " WHERE Exchange = @p0 AND UPPER(Name) = @p2", pintExchangeId, pintMarketId, Upper(pstrScripId)))
        End Function

        ''' <summary>The spread of a token, tagged with the spread market asked for; the token alone picks it.</summary>
        Public Function GetScriptByTokenSpreads(ByVal pintExchangeId As Integer, ByVal plngToken As Long, ByVal pintMarketId As Integer, ByVal pstrScripCode As String) As IScript
            Return SpreadWithLegs(Query("SELECT *, @p1 AS Market FROM " & SPREAD_CONTRACTS & " WHERE Exchange = @p0 AND Token = @p2", pintExchangeId, pintMarketId, plngToken))
        End Function

        ''' <summary>
        ''' The spread of the first row with its legs: the futures (not spreads, no strike) of its
        ''' asset in its table, the nearest at or after its expiry as leg 1 and the next as leg 2.
        ''' </summary>
        Private Function SpreadWithLegs(ByVal pobjTable As DataTable) As IScript
            Dim lobjSpread As ContractBase = CType(FirstScript(pobjTable), ContractBase)
            If lobjSpread Is Nothing Then Return Nothing
            Dim lobjLegs As ScriptCollection = Scripts(Query("SELECT *, ContractMarket AS Market FROM " & ZALVITRO_FO_CONTRACTS & " WHERE ContractMarket = @p0 AND UPPER(Symbol) = @p1 AND UPPER(ProductType) <> 'S' AND COALESCE(StrikePrice, 0) <= 0 AND ExpiryDate >= @p2 ORDER BY ExpiryDate LIMIT 2", pobjTable.Rows(0)("ContractMarket"), Upper(lobjSpread.Symbol), lobjSpread.ExpiryDate))
            If lobjLegs.Count > 0 Then
                Dim lobjLeg1 As ContractBase = CType(lobjLegs.Item(0), ContractBase)
                lobjSpread.NCNSPNCNID1 = lobjLeg1.Id
                lobjSpread.Symbol1 = lobjLeg1.Symbol
                lobjSpread.SPTICKSIZE1 = lobjLeg1.TickSize
            End If
            If lobjLegs.Count > 1 Then
                Dim lobjLeg2 As ContractBase = CType(lobjLegs.Item(1), ContractBase)
                lobjSpread.NCNSPNCNID2 = lobjLeg2.Id
                lobjSpread.Symbol2 = lobjLeg2.Symbol
                lobjSpread.Token2 = lobjLeg2.Token
                lobjSpread.ExpiryDate2 = lobjLeg2.ExpiryDate
                lobjSpread.DisplayExpiryDate2 = lobjLeg2.DisplayExpiryDate
                lobjSpread.BoardLotQuantity2 = lobjLeg2.BoardLotQuantity
            End If
            Return lobjSpread
        End Function

        ''' <summary>
        ''' Fills gobjSpreadScripIDTokenMap: for each "exchange^market" of the spreads, their
        ''' tokens to the ScriptID that the direct broadcast is asked for.
        ''' </summary>
        Public Sub InitializeSpreadTokenCollection()
            If gobjSpreadScripIDTokenMap Is Nothing Then gobjSpreadScripIDTokenMap = New Hashtable
            For Each lobjRow As DataRow In Query("SELECT Exchange, ContractMarket, Token, ScriptID FROM " & SPREAD_CONTRACTS).Rows
                Dim lstrKey As String = lobjRow(0) & "^" & lobjRow(1)
                If gobjSpreadScripIDTokenMap(lstrKey) Is Nothing Then gobjSpreadScripIDTokenMap(lstrKey) = New Hashtable
                CType(gobjSpreadScripIDTokenMap(lstrKey), Hashtable)(CLng(lobjRow(2))) = CLng(lobjRow(3))
            Next
        End Sub
#End Region

#Region "Helpers"
        Private Function Query(ByVal pstrSql As String, ByVal ParamArray pobjValues() As Object) As DataTable
            Dim lobjTable As New DataTable
            Using lobjCommand As IDbCommand = Connection.CreateCommand()
                lobjCommand.CommandText = pstrSql
                For i As Integer = 0 To pobjValues.Length - 1
                    Dim lobjParameter As IDbDataParameter = lobjCommand.CreateParameter()
                    lobjParameter.ParameterName = "@p" & i
                    lobjParameter.Value = pobjValues(i)
                    lobjCommand.Parameters.Add(lobjParameter)
                Next
                Using lobjReader As IDataReader = lobjCommand.ExecuteReader()
                    ' Filled by hand: the provider's reader gives no schema table for DataTable.Load.
                    For i As Integer = 0 To lobjReader.FieldCount - 1
                        lobjTable.Columns.Add(lobjReader.GetName(i), GetType(Object))
                    Next
                    While lobjReader.Read()
                        Dim lobjValues(lobjReader.FieldCount - 1) As Object
                        lobjReader.GetValues(lobjValues)
                        lobjTable.Rows.Add(lobjValues)
                    End While
                End Using
            End Using
            Return lobjTable
        End Function

        Private Shared Function Upper(ByVal pstrValue As String) As String
            Return If(pstrValue, "").Trim.ToUpper
        End Function

        Private Shared Function WithBlank(ByVal pstrValues() As String, ByVal pblnAddBlank As Boolean) As String()
            If Not pblnAddBlank Then Return pstrValues
            Return New String() {""}.Concat(pstrValues).ToArray()
        End Function

        ''' <summary>The display column (the second) of expiry rows, formatted.</summary>
        Private Shared Function DisplayDates(ByVal pobjTable As DataTable) As String()
            Return pobjTable.Rows.Cast(Of DataRow).Select(Function(r) ContractBase.GetFormatedExpiryDate(LocalDbUtility.GetStringValue(r(1)))).ToArray()
        End Function

        Private Shared Function Column(ByVal pobjTable As DataTable) As String()
            Return pobjTable.Rows.Cast(Of DataRow).Select(Function(r) LocalDbUtility.GetStringValue(r(0))).ToArray()
        End Function

        ''' <summary>The script of the first row, or Nothing.</summary>
        Private Shared Function FirstScript(ByVal pobjTable As DataTable) As IScript
            Dim lobjScripts As ScriptCollection = Scripts(pobjTable)
            If lobjScripts.Count = 0 Then Return Nothing
            Return lobjScripts.Item(0)
        End Function

        ''' <summary>One script a row, of the class of its exchange and market, filled by column name.</summary>
        Private Shared Function Scripts(ByVal pobjTable As DataTable) As ScriptCollection
            Dim lobjScripts As New ScriptCollection
            For Each lobjRow As DataRow In pobjTable.Rows
                Dim lintExchange As Integer = CInt(lobjRow("Exchange"))
                Dim lintMarket As Integer = CInt(lobjRow("Market"))
                Dim lobjScript As IScript = IScripFactory.CreateInstance(ContractClass(lintExchange, lintMarket))
                lobjScript.ExchangeId = lintExchange
                lobjScript.MarketId = lintMarket
                For Each lobjColumn As DataColumn In pobjTable.Columns
                    Dim lobjProperty = lobjScript.GetType.GetProperty(lobjColumn.ColumnName, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                    If lobjProperty IsNot Nothing AndAlso lobjProperty.CanWrite AndAlso Not IsDBNull(lobjRow(lobjColumn)) Then
                        lobjProperty.SetValue(lobjScript, Convert.ChangeType(lobjRow(lobjColumn), lobjProperty.PropertyType), Nothing)
                    End If
                Next
                lobjScripts.Add(lobjScript)
            Next
            Return lobjScripts
        End Function

        Private Shared Function ContractClass(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer) As String
            Dim lblnCurrency As Boolean = (pintMarketId = CInt(MKT_CURRENCY_VALUE))
            If pintMarketId = MKT_EGR_VALUE Then Return "BSEEGR"
            If pintMarketId = MKT_REPO_VALUE Then Return "BSEREPOContract"
            If pintMarketId = MKT_DEBT_VALUE Then Return "BOND"
            If pintMarketId = MKT_EQUITY_VALUE Then Return If(pintExchangeId = EX_NSE_VALUE, "NSESecurity", "ZALVITROSecurity")
            Select Case pintExchangeId
                Case CInt(EX_NSE_VALUE) : Return If(lblnCurrency, "NSECurrencyContract", "NSEContract")
                Case CInt(EX_ZALVITRO_VALUE) : Return If(lblnCurrency, "ZALVITROCurrencyContract", "ZALVITROContract")
                Case CInt(EX_MCX_VALUE) : Return If(lblnCurrency, "MCXCurrencyContract", "MCXContract")
                Case CInt(EX_NCDEX_VALUE) : Return "NCDEXContract"
                Case CInt(EX_NMCE_VALUE) : Return "NMCEContract"
                Case CInt(EX_DGCX_VALUE) : Return "DGCXContract"
            End Select
            Return ""
        End Function
#End Region

    End Class
End Namespace
