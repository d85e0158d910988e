Imports Utilities
Imports Infrastructure

Public Class UserSettingsSQL

#Region "Declarations"

    ''' <summary>
    ''' Members double as array indexes: BlankValue is 0 and never gets a column, Key is 1 and Value
    ''' is 2.
    ''' </summary>
    Private Enum UserSetting
        BlankValue
        Key
        Value
    End Enum

    ''' <summary>
    ''' SetValueForKey fills this just before GetInsertQuery reads it. Index 1 holds the key and
    ''' index 2 the value, matching the UserSetting members.
    ''' </summary>
    Private Shared CurrentUserSetting() As String 'This string array will contain the Key Name as first value followed by its Value
    ''' <summary>
    ''' Visual Basic array declarations take the upper bound, so Dim x(NUMBER_OF_COLUMNS) gives
    ''' three slots, 0 to 2, which is enough for the Value index.
    ''' </summary>
    Private Shared NUMBER_OF_COLUMNS As Integer = 2
    Private Shared TABLE_NAME As String = "UserSettings"

#Region "Available Key Values"


    ''' <summary>
    ''' The string, not the field name, is what is stored in the UStKey column. Changing a string
    ''' loses access to values already saved under the old text.
    ''' </summary>
    Public Shared DefaultMarket As String = "DefaultMarket"
    Public Shared DefaultMarketWatch As String = "DefaultMarketWatch"
    Public Shared AvgPrcDec As String = "AvgPrcDec"
    ''' <summary>
    ''' The stored key text here is "FilterTimeout", which differs from the field name. Rows are
    ''' matched on the string.
    ''' </summary>
    Public Shared FilterTimeOutSetting As String = "FilterTimeout"
    Public Shared DelayInScripSearchInMW As String = "DelayInScripSearchInMW" '1 second has been set as default delay
    Public Shared DelayInUserSearch As String = "DelayInUserSearch"
    Public Shared SearchByLoginID As String = "SearchByLoginId"
    Public Shared SearchByFirstName As String = "SearchByFirstName"
    Public Shared SearchByLastName As String = "SearchByLastName"
    Public Shared ShowAdminPopUp As String = "ShowAdminPopUp" '0:indicates No admin/trades pop-ups, 1:indicates Only admin popups showing, 2:indicates Only trades popups showing, 3:Indicates Both admin and trades popups showing
    Public Shared DisableConfirmationPopUp As String = "DisableConfirmationPopUp"
    Public Shared ReportAccountPrefix As String = "ReportAccountPrefix" 'This is used to seperate different Account prefixes by the Shanghai Prefix(':')
    Public Shared BeepOnTrade As String = "BeepOnTrade" 'set user control In Alerts Settings Page (Set in Admin,Browse in Options>Alert Settings)
    Public Shared DownloadTradesOnQuery As String = "DownloadTradesOnQuery" 'set user control In Alerts Settings Page (Set in Admin,Browse in Options>Alert Settings)
    Public Shared RowSelectionChangeOnAR As String = "RowSelectionChangeOnAR" 'set user control in Account Register Page
    Public Shared DefaultOpenSearchPanelInBooks As String = "DefaultOpenSearchPanelInBooks" 'Search panel will be by default open on startup in order, Trades by geteuser, trade by odinorders, net position
    Public Shared FastOrderEntry As String = "FastOrderEntry" 'this is done as New feature for fast order entry
    Public Shared BrokerCodeInOrderPanel As String = "BrokerCodeInOrderPanel"
    Public Shared BeepOnOrder As String = "BeepOnOrder"
    Public Shared BeepOnTrigger As String = "BeepOnTrigger"
    Public Shared BeepOnReject As String = "BeepOnReject"
    Public Shared FloatingIndices As String = "FloatingIndices"
    Public Shared ShowAdminOrderTradeMessage As String = "ShowAdminOrderTradeMessage"
    Public Shared HighlightedDecimal As String = "HighlightedDecimal"
    Public Shared BSECOMMDecimal As String = "BSECOMMDecimal"
    Public Shared RefreshBooksOnBroadcast As String = "RefreshBooksOnBroadcast"
    Public Shared RefreshMTMInNetPostion As String = "RefreshMTMInNetPostion"
    Public Shared ShowOnlineMTMPL As String = "ShowOnlineMTMPL"
    Public Shared DisplaySelectedContractInAdd As String = "DisplaySelectedContractInAdd"
    Public Shared DoNotCloseMWonLock As String = "DoNotCloseMWonLock"
    Public Shared SaveWindowLocationAndState As String = "SaveWindowLocationAndState"
    Public Shared ShowDownloadScriptsWarningOnLogin As String = "ShowDownloadScriptsWarningOnLogin"
    Public Shared ArbitrageOrderPriceType As String = "ArbitrageOrderPriceType"
    Public Shared ArbitrageOrderVolumeType As String = "ArbitrageOrderVolumeType"
    Public Shared ArbitrageOrderVolumeValue As String = "ArbitrageOrderVolumeValue"
    Public Shared PromptUserInTGroup As String = "PromptUserInTGroup"
    Public Shared ShowOrderDetails As String = "ShowOrderDetails"
    Public Shared AlwaysUseDefaultExchange As String = "AlwaysUseDefaultExchange"


    'news setting font keys
    Public Shared SelectedInteractiveMessageFont As String = "InteractiveMessageFont"
    Public Shared SelectedIndicesFont As String = "IndicesFont"
    Public Shared ShowSingleLineBroadCast As String = "ShowSingleLineBroadCast"
    Public Shared SetSingleLineFontColourOnly As String = "SetSingleLineFontColourOnly"
    Public Shared ShowExchangeMesages As String = "ShowExchangeMesages"

    'a8 order confirmation Buy/Sell message color
    Public Shared BUYConfirmMsgColor As String = "BUYMessageColor"
    Public Shared SELLConfirmMsgColor As String = "SELLMessageColor"

    'a10 Trade Message color
    Public Shared BUYTradeMsgColor As String = "BUYTradeMsgColor"
    Public Shared SELLTradeMsgColor As String = "SELLTradeMsgColor"

    'title bar control
    Public Shared ShowHeader As String = "ShowHeader"
    Public Shared ShowTitleBar As String = "ShowTitleBar"

    'MBP Fore Color
    Public Shared MBPBuyFOREColor As String = "MBPBuyColor"
    Public Shared MBPSellFOREColor As String = "MBPSellColor"

    'MBP Back GRound Color
    Public Shared MBPBuyBackGroundColor As String = "MBPBuyBackGroundColor"
    Public Shared MBPSellBackGroundColor As String = "MBPSellBackGroundColor"


    'time in Status Strip
    Public Shared TimeInStatusStripDefault As String = "TimeInStatusStripDefault"
    Public Shared TimeInStatusStripForeGroundColor As String = "TimeInStatusStripForeColor"
    Public Shared TimeInStatusStripBackGroundColor As String = "TimeInStatusStripBackColor"

    'Collection user setting
    Public Shared MaxCacheUserCollectionCount As String = "MaxCacheUserCollectionCount"

    'Implied Volatility Setting
    Public Shared ImpVolIntrestRate As String = "ImpVolIntrestRate"
    Public Shared ImpVolDividentRate As String = "ImpVolDividentRate"

    'Back Office ID Setting
    Public Shared SetBlankBackOfficeId As String = "SetBlankBackOfficeId"

    'downlaod client master on login
    Public Shared DownloadClientMasterOnLogin As String = "DownloadClientMasterOnLogin"

    'Blank Account Code
    Public Shared AccountCode As String = "AccountCode"

    'MBP concise
    Public Shared MBPConcise As String = "MBPConcise"

    'MBP grid lines visibility
    Public Shared MBPHideGridLines As String = "MBPHideGridLines"

    'TradeTickerSetting
    Public Shared ShowTradeTicker As String = "ShowTradeTicker"
    Public Shared TradeTickerNoOfPanels As String = "TradeTickerNoOfPanels"
    Public Shared TradeTickerBuyColor As String = "TradeTickerBuyColor"
    Public Shared TradeTickerSellColor As String = "TradeTickerSellColor"

    'color configuration
    Public Shared ShowSymbolColor As String = "ShowSymbolColor"
    Public Shared ShowButtonBackColor As String = "ShowButtonBackColor"
    Public Shared ShowFormBackColor As String = "ShowFormBackColor"
    Public Shared ShowTabBackColor As String = "ShowTabBackColor"

    'report color
    Public Shared UseColoredReports As String = "ShowColoredReports"

    'ListView font 
    Public Shared ListViewFont As String = "ListViewFont"


    'Freeze Key ACTION In Different Modules
    Public Shared FreezeOrderKeyBooks As String = "FreezeOrderKeyBooks"
    Public Shared FreezeTradeKeyBooks As String = "FreezeTradeKeyBooks"
    Public Shared FreezeNetPtnKeyBooks As String = "FreezeNetPtnKeyBooks"
    Public Shared FreezeKeyBooks As String = "FreezeKeyBooks"

    'Another Setting to set the focus on Book on mouse hover in Windows Explorer Style
    Public Shared FocusMWfrmBks As String = "FocusMWfrmBks"

    Public Shared ShowSquareOffInNetPosition As String = "ShowSquareOffInNetPosition"

    'to show/hide new button in order book 
    Public Shared ShowCancelAllInOrderBook As String = "ShowCancelAllInOrderBook"

    Public Shared ResizeMainWindow As String = "ResizeMainWindow"

    'PopUpExchangeTime
    Public Shared AutoShowExchangeTime As String = "AutoShowExchangeTime"

    'disable refresh on menu click
    Public Shared DisableNetposRefreshOnMenuClk As String = "DisableNetposRefreshOnMenuClk"

    'Open when Application lounches
    Public Shared DefaultIndices As String = "DefaultIndices"

    'open window from menu and dropdown in tab
    Public Shared OpenWindowsInTab As String = "OpenWindowsInTab"

    'Column width - Fit to Data in current table or fit to data in all tables of current library
    Public Shared FitToColumn As String = "FitToColumn"
    Public Shared FitToHeaderData As String = "FitToHeaderData"
    Public Shared FitToColumnAll As String = "FitToColumnAll"
    Public Shared FitToHeaderDataAll As String = "FitToHeaderDataAll"

    'Add Scrip
    Public Shared ShowAddScripControl As String = "ShowAddScripControlFlag"

#End Region

#End Region

#Region "Functions"

    ''' <summary>
    ''' Slot 0 stays Nothing; only the Key and Value indexes carry column names.
    ''' </summary>
    Private Shared Function GetNames() As String()
        Dim strNames(NUMBER_OF_COLUMNS) As String
        strNames(UserSetting.Key) = "UStKey"
        strNames(UserSetting.Value) = "UStValue"
        Return strNames
    End Function

    ''' <summary>
    ''' Any exception is logged with its message and stack trace and reported as False, so callers
    ''' must check the result before reading or writing.
    ''' </summary>
    Public Shared Function OpenTable(ByRef pobjConnection As SqlClient.SqlConnection, ByVal plngUserIdForConnection As Long) As Boolean
        Try
            Return LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, "UserScreenFields_Express", CStr(False), "")
        Catch exp As Exception
            Logger.WriteLog("Error in UserSettingSQL.OpenTable : " & exp.Message)
            Logger.WriteLog("Error in UserSettingSQL.OpenTable : " & exp.StackTrace)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Unlike OpenTable, this returns no result and swallows exceptions after logging. A failed
    ''' open shows up only when the connection is used later.
    ''' </summary>
    Public Shared Sub OpenGlobalTable(ByRef pobjConnection As SqlClient.SqlConnection)
        Try
            LocalDbUtilitySQL.OpenDatabase(pobjConnection, "UserScreenFields_Express", CStr(False))
        Catch exp As Exception
            Logger.WriteLog("Error in OpenGlobalTable . " & exp.Message)
        End Try
    End Sub

    ''' <summary>
    ''' This builds the query from CurrentUserSetting rather than from arguments, so it must run
    ''' after SetValueForKey has filled that array. It returns an empty string on any exception.
    ''' </summary>
    Private Shared Function GetInsertQuery() As String
        Dim strNames(NUMBER_OF_COLUMNS) As String
        Dim strValues(NUMBER_OF_COLUMNS) As String
        strNames = GetNames()
        Try
            strValues(UserSetting.Key) = LocalDbUtilitySQL.GetSQLStringValue(CurrentUserSetting(UserSetting.Key))
            strValues(UserSetting.Value) = LocalDbUtilitySQL.GetSQLStringValue(CurrentUserSetting(UserSetting.Value))
            Return LocalDbUtilitySQL.GetInsertQuery(TABLE_NAME, strNames, strValues, NUMBER_OF_COLUMNS, True)
        Catch exp As Exception
            Logger.WriteLog("Error in UserSetting.GetInsertQuery : " & exp.Message)
            Return ""
        End Try
    End Function

    Private Shared Function GetUpdateQuery() As String
        Try
            Dim strNames As String() = GetNames()
            Dim strQuery As String = "UPDATE " & TABLE_NAME & " SET " & strNames(UserSetting.Value) & " = @Value WHERE " & strNames(UserSetting.Key) & " = @Key"
            Return strQuery
        Catch exp As Exception
            Logger.WriteLog("Error in UserSetting.GetUpdateQuery : " & exp.Message)
            Return ""
        End Try
    End Function


    ''' <summary>
    ''' Returns True only when a matching row has a non-empty key. A null key is searched as "". Any
    ''' exception, such as a closed connection, is passed on to the caller.
    ''' </summary>
    Private Shared Function IsKeyPresent(ByRef pobjConnection As SqlClient.SqlConnection, ByVal pstrKey As String) As Boolean
        Dim objStmt As SqlClient.SqlCommand = Nothing
        Dim objValue As Object
        Try
            Dim strNames() As String = GetNames()
            objStmt = pobjConnection.CreateCommand
            objStmt.CommandText = "SELECT " & strNames(UserSetting.Key) & " FROM " & TABLE_NAME & " WHERE " & strNames(UserSetting.Key) & " = @Key"
            objStmt.Parameters.AddWithValue("@Key", If(pstrKey, ""))
            objValue = objStmt.ExecuteScalar()
            If objValue Is Nothing Then Return False
            If IsDBNull(objValue) Then Return False
            ' An empty stored key is treated as not present, so SetValueForKey takes the insert
            ' path for it.
            If objValue.ToString <> "" Then Return True
            Return False
        Catch exp As Exception
            Throw
        Finally
            If Not objStmt Is Nothing Then objStmt.Dispose()
            objStmt = Nothing
            objValue = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Updates the row when the key already exists and inserts one otherwise. Returns False when
    ''' anything throws, and writes the key and value to the log.
    ''' </summary>
    Public Shared Function SetValueForKey(ByRef pobjConnection As SqlClient.SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pstrKey As String, ByVal pstrValue As String) As Boolean
        Dim objStmt As SqlClient.SqlCommand = Nothing
        Dim strQuery As String
        Try
            ' ReDim replaces the previous key and value, so GetInsertQuery only sees the pair from
            ' this call.
            ReDim CurrentUserSetting(NUMBER_OF_COLUMNS)
            CurrentUserSetting(UserSetting.Key) = pstrKey
            CurrentUserSetting(UserSetting.Value) = pstrValue
            ' IsKeyPresent passes errors on, so a failed lookup lands in the Catch below instead of
            ' falling through to the insert branch.
            If IsKeyPresent(pobjConnection, pstrKey) = True Then
                objStmt = pobjConnection.CreateCommand
                objStmt.CommandText = GetUpdateQuery()
                ' A null value or key is sent as "", so neither parameter is ever Nothing.
                objStmt.Parameters.AddWithValue("@Value", If(CurrentUserSetting(UserSetting.Value), ""))
                objStmt.Parameters.AddWithValue("@Key", If(CurrentUserSetting(UserSetting.Key), ""))
                objStmt.ExecuteNonQuery()
                ' Reports success whether or not any row changed, because the affected-row count
                ' is not checked.
                Return True
            Else
                strQuery = GetInsertQuery()
                Return LocalDbUtilitySQL.ExecuteInsertQuery(pobjConnection, strQuery)
            End If
        Catch exp As Exception
            Logger.WriteLog("Error in UserSetting.SetValueForKey : For Key = " & pstrKey & " For  Value = " & pstrValue & exp.Message)
            Return False
        Finally
            If Not objStmt Is Nothing Then objStmt.Dispose()
            objStmt = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the default when no row matches, when the value is DBNull or empty, or when the
    ''' query throws. For example, with no row for DelayInScripSearchInMW and a default of "1", the
    ''' result is "1".
    ''' </summary>
    Public Shared Function GetValueFromKey(ByRef pobjConnection As SqlClient.SqlConnection, ByVal pstrKey As String, ByVal pstrDefaultValue As String) As String
        Dim objStmt As SqlClient.SqlCommand = Nothing
        Dim objValue As Object
        Try
            Dim strNames() As String = GetNames()
            objStmt = pobjConnection.CreateCommand()
            objStmt.CommandText = "SELECT " & strNames(UserSetting.Value) & " FROM " & TABLE_NAME & " WHERE " & strNames(UserSetting.Key) & " = @Key"
            objStmt.Parameters.AddWithValue("@Key", If(pstrKey, ""))
            ' ExecuteScalar yields only the first column of the first row, so if the key is
            ' duplicated, whichever row the database returns first wins.
            objValue = objStmt.ExecuteScalar()
            If objValue Is Nothing Then objValue = pstrDefaultValue
            If IsDBNull(objValue) Then objValue = pstrDefaultValue
            If objValue = "" Then objValue = pstrDefaultValue
            Return objValue
        Catch exp As Exception
            Return pstrDefaultValue
        Finally
            If Not objStmt Is Nothing Then objStmt.Dispose()
            objStmt = Nothing
        End Try
    End Function

#End Region

End Class
