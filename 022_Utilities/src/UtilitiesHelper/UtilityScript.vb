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
        Public SecureServlets As String()
        Public ZalvitroScriptCodes As String()

        Private mobjScripts As GlobalCollection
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
                Return LocalDbUtility.OpenDatabase(MastersConnection, DATABASE_MASTERS)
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
                Return MastersConnection
            End Get
        End Property

        Public Sub InitializeCollections()
            mobjScripts = New GlobalCollection
            mobjScripts.InitializeCollection()
            mobjExpiryDates = New MyExpiryDatesHash
            gobjIndicesByName = New Hashtable
            gobjIndicesById = New Hashtable
            gobjSpreadScripIDTokenMap = New Hashtable
        End Sub

        ''' <summary>
        ''' Loads the expiry dates of one exchange and market, so that the long and display forms
        ''' convert into each other.
        ''' </summary>
        Public Sub Initialize(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer)
            If mobjExpiryDates Is Nothing Then InitializeCollections()
            Dim lobjTable As DataTable = Query("SELECT DISTINCT ExpiryDate, DisplayExpiryDate FROM MYCONTRACTS WHERE Exchange = @p0 AND Market = @p1 ORDER BY ExpiryDate", pintExchangeId, pintMarketId)
            Dim lstrLong(lobjTable.Rows.Count - 1) As String
            Dim lstrDisplay(lobjTable.Rows.Count - 1) As String
            For i As Integer = 0 To lobjTable.Rows.Count - 1
                lstrLong(i) = CStr(lobjTable.Rows(i)(0))
                lstrDisplay(i) = ContractBase.GetFormatedExpiryDate(LocalDbUtility.GetStringValue(lobjTable.Rows(i)(1)))
            Next
            mobjExpiryDates.AddLongExpiryList(lstrLong, pintExchangeId, pintMarketId)
            mobjExpiryDates.AddStringExpiryList(lstrDisplay, pintExchangeId, pintMarketId)
            mobjExpiryDates.AddExpiryList(lstrLong, lstrDisplay, pintExchangeId, pintMarketId)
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
            Dim lobjScript As IScript = FirstScript(Query("SELECT * FROM MYCONTRACTS WHERE Exchange = @p0 AND Market = @p1 AND Token = @p2", pintExchangeId, pintMarketId, plngToken))
            If lobjScript IsNot Nothing AndAlso mobjScripts IsNot Nothing Then mobjScripts.AddScript(lstrKey, lobjScript)
            Return lobjScript
        End Function

        ''' <summary>The contract of a symbol and instrument with its expiry (long form), strike (actual form) and option type.</summary>
        Public Function GetScript(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrSymbol As String, ByVal pstrInstrumentName As String, ByVal pstrExpiryDate As String, ByVal pstrStrikePrice As String, ByVal pstrOptionType As String, Optional ByVal pstrSeries As String = "") As IScript
            Dim lstrSql As String = "SELECT * FROM MYCONTRACTS WHERE Exchange = @p0 AND Market = @p1 AND UPPER(Symbol) = @p2 AND UPPER(InstrumentName) = @p3 AND ExpiryDate = @p4"
            If IsNumeric(pstrStrikePrice) Then lstrSql &= " AND StrikePrice = " & "@p5"
            If Not String.IsNullOrEmpty(pstrOptionType) Then lstrSql &= " AND UPPER(OptionType) = @p6"
            Return FirstScript(Query(lstrSql, pintExchangeId, pintMarketId, Upper(pstrSymbol), Upper(pstrInstrumentName), Val(pstrExpiryDate), Val(pstrStrikePrice), Upper(pstrOptionType)))
        End Function

        ''' <summary>Symbols of an exchange and market, optionally of one instrument, sorted.</summary>
        Public Function GetScriptSymbols(ByVal pintExchangeId As Integer, Optional ByVal pintMarketId As Integer = -1, Optional ByVal pstrInstrumentName As String = "", Optional ByVal pstrSeries As String = "", Optional ByVal pblnShowName As Boolean = False, Optional ByVal pblnAll As Boolean = False, Optional ByVal pstrExpiryDate As String = "", Optional ByVal pstrOptionType As String = "") As String()
            Dim lstrSql As String = "SELECT DISTINCT Symbol FROM MYCONTRACTS WHERE Exchange = @p0 AND (@p1 <= 0 OR Market = @p1) AND (@p2 = '' OR UPPER(InstrumentName) = @p2) ORDER BY Symbol"
            Return Column(Query(lstrSql, pintExchangeId, pintMarketId, Upper(pstrInstrumentName)))
        End Function

        ''' <summary>Expiry dates (display form) of an exchange and market, loading them on first use.</summary>
        Public Function FetchScriptExpiryDates(ByVal pstrExchangeId As String, Optional ByVal pstrMarketId As String = "-1") As String()
            Dim lintMarketId As Integer = If(IsNumeric(pstrMarketId), CInt(pstrMarketId), -1)
            If mobjExpiryDates Is Nothing OrElse mobjExpiryDates.GetStringExpiryDates(CInt(pstrExchangeId), lintMarketId) Is Nothing Then
                Initialize(CInt(pstrExchangeId), lintMarketId)
            End If
            Return mobjExpiryDates.GetStringExpiryDates(CInt(pstrExchangeId), lintMarketId)
        End Function

        Public Function GetStringExpiryDate(ByVal pintExchangeId As Integer, ByVal plngExpiryDate As Long, Optional ByVal pstrMarketId As String = "-1") As String
            FetchScriptExpiryDates(pintExchangeId, pstrMarketId)
            Return mobjExpiryDates.GetStringExpiryDate(plngExpiryDate, pintExchangeId, pstrMarketId)
        End Function

        Public Function GetLongExpiryDateForScript(ByVal pintExchangeId As Integer, ByVal pstrExpiryDate As String, Optional ByVal pstrMarketId As String = "-1") As Long
            FetchScriptExpiryDates(pintExchangeId, pstrMarketId)
            Return CLng(mobjExpiryDates.GetLongExpiryDate(pstrExpiryDate, pintExchangeId, pstrMarketId))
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
                    lobjTable.Load(lobjReader)
                End Using
            End Using
            Return lobjTable
        End Function

        Private Shared Function Upper(ByVal pstrValue As String) As String
            Return If(pstrValue, "").Trim.ToUpper
        End Function

        Private Shared Function Column(ByVal pobjTable As DataTable) As String()
            Return pobjTable.Rows.Cast(Of DataRow).Select(Function(r) LocalDbUtility.GetStringValue(r(0))).ToArray()
        End Function

        ''' <summary>The contract class of an exchange and market, filled from the first row by column name.</summary>
        Private Shared Function FirstScript(ByVal pobjTable As DataTable) As IScript
            If pobjTable.Rows.Count = 0 Then Return Nothing
            Dim lobjRow As DataRow = pobjTable.Rows(0)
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
            Return lobjScript
        End Function

        Private Shared Function ContractClass(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer) As String
            Dim lblnCurrency As Boolean = (pintMarketId = CInt(MKT_CURRENCY_VALUE))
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
