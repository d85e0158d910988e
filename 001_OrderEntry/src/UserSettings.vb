' Stores a user's preferences and per-key order settings in local SQLite tables and reads them
' back. Simple preferences are key/value rows in the UserSettings table, looked up by the public
' key strings below. SetValueForKey first puts the pair in CurrentUserSetting, then uses
' IsKeyPresent to choose between an UPDATE and an INSERT; GetValueFromKey reads a value back and
' falls back to a default. Order settings are kept in memory in the global hashtable
' gstrOrdSettings as string arrays whose slots 0 to 30 match 31 OrderSettings columns.
' CreateSQLString turns one entry into SQL text, and SetOrderSettingsForKey writes one entry, or
' every entry, to the table. Each database method takes a connection the caller has already
' opened, for example through OpenTable or OpenGlobalTable.
Imports Finisar.SQLite
Imports LocalDbUtility
Imports Infrastructure

Public Class UserSettings
    ''' <summary>
    ''' Index positions inside the small UserSettings arrays (CurrentUserSetting, GetNames,
    ''' GetInsertQuery): slot 1 is the key and slot 2 the value. Slot 0 stays unused there. In the
    ''' order-setting code, BlankValue (0) and Key (1) are also used as column offsets, so Key + n
    ''' stands for column n + 1.
    ''' </summary>
    Private Enum UserSetting
        BlankValue = 0
        Key
        Value
    End Enum

    ''' <summary>
    ''' Tells CreateSQLString which kind of SQL text to build from an in-memory order-setting entry.
    ''' </summary>
    Private Enum UserSettingKey
        UPDATE = 0
        SELECTKEY
        INSERT
    End Enum

    ''' <summary>
    ''' An array declared with this as its upper bound has three slots (0, 1, 2), so indices Key = 1
    ''' and Value = 2 fit and slot 0 stays empty.
    ''' </summary>
    Private Shared NUMBER_OF_COLUMNS As Integer = 2
    ''' <summary>
    ''' Key/value table that holds the simple preferences, with columns UStKey and UStValue (see
    ''' GetNames).
    ''' </summary>
    Private Shared TABLE_NAME As String = "UserSettings"
    ''' <summary>
    ''' Table for the order-setting rows. The column names come from
    ''' Constants.General.OrdSettingParams, and CreateSQLString's INSERT text writes this same table
    ''' name literally.
    ''' </summary>
    Private Shared TABLE_NAME_ORDER As String = "OrderSettings"

    ''' <summary>
    ''' Shared between SetValueForKey, which fills it, and GetInsertQuery and GetUpdateQuery, which
    ''' read it. Those two query builders only work after SetValueForKey has set the current key and
    ''' value.
    ''' </summary>
    Private Shared CurrentUserSetting() As String

    ''' <summary>
    ''' Each public field holds the exact text stored in the UStKey column, and lookups match that
    ''' text exactly. Changing a string here means rows already saved under the old text are no
    ''' longer found.
    ''' </summary>
    Public Shared DefaultMarket As String = "DefaultMarket"
    Public Shared DefaultMarketWatch As String = "DefaultMarketWatch"
    Public Shared UseDefaultOrderDQ As String = "UseDefaultOrderDQ"
    Public Shared UseDefaultOrderDQPercentage As String = "UseDefaultOrderDQPercentage"
    Public Shared UseDefaultOrderQuantity As String = "UseDefaultOrderQuantity"
    ''' <summary>
    ''' The field name and the stored text differ here; the database key is "UseDefaultOrderPrice".
    ''' </summary>
    Public Shared UseDefaultOrderPice As String = "UseDefaultOrderPrice"
    Public Shared UseDefaultOrderProtectionPercentage As String = "UseDefaultOrderProtectionPercentage"
    Public Shared DefaultOrderEntryPrice As String = "DefaultOrderEntryPrice"
    Public Shared DefaultOrderEntryQuantity As String = "DefaultOrderEntryQuantity"
    Public Shared DefaultOrderEntryDQ As String = "DefaultOrderEntryDQ"
    Public Shared DefaultDQPercentage As String = "DefaultDQPercentage"
    Public Shared DefaultOrderEntryProtectionPercentage As String = "DefaultOrderEntryProtectionPercentage"
    Public Shared DefaultProClientSelection As String = "DefaultProClientSelection"

    Public Shared DefaultDeliverySelection As String = "DefaultDeliverySelection"
    Public Shared DelayInScripSearchInMW As String = "DelayInScripSearchInMW"
    Public Shared DelayInUserSearch As String = "DelayInUserSearch"
    Public Shared SearchByLoginID As String = "SearchByLoginId"
    Public Shared SearchByFirstName As String = "SearchByFirstName"
    Public Shared SearchByLastName As String = "SearchByLastName"
    Public Shared MaxOrderQuantity As String = "MaxOrderQuantity"
    Public Shared MinOrderQuantity As String = "MinOrderQuantity"
    Public Shared MaxOrderValue As String = "MaxOrderValue"
    Public Shared ShowAdminPopUp As String = "ShowAdminPopUp"
    Public Shared DisableConfirmationPopUp As String = "DisableConfirmationPopUp"
    Public Shared RetainClient As String = "RetainClient"
    Public Shared ReportAccountPrefix As String = "ReportAccountPrefix"
    Public Shared AccountPrefix As String = "AccountPrefix"
    Public Shared BeepOnTrade As String = "BeepOnTrade"
    Public Shared DownloadTradesOnQuery As String = "DownloadTradesOnQuery"

    Public Shared RowSelectionChangeOnAR As String = "RowSelectionChangeOnAR"
    Public Shared DefaultOpenSearchPanelInBooks As String = "DefaultOpenSearchPanelInBooks"
    Public Shared BeepOnOrder As String = "BeepOnOrder"
    Public Shared FastOrderEntry As String = "FastOrderEntry"
    Public Shared BeepOnTrigger As String = "BeepOnTrigger"
    Public Shared FloatingIndices As String = "FloatingIndices"
    Public Shared ShowAdminOrderTradeMessage As String = "ShowAdminOrderTradeMessage"
    Public Shared HighlightedDecimal As String = "HighlightedDecimal"
    Public Shared BSECOMMDecimal As String = "BSECOMMDecimal"
    Public Shared RefreshBooksOnBroadcast As String = "RefreshBooksOnBroadcast"
    Public Shared RefreshMTMInNetPostion As String = "RefreshMTMInNetPostion"
    Public Shared ShowOnlineMTMPL As String = "ShowOnlineMTMPL"
    Public Shared DisplaySelectedContractInAdd As String = "DisplaySelectedContractInAdd"
    Public Shared OrdRetentionStatus As String = "OrdRetentionStatus"
    Public Shared DoNotCloseMWonLock As String = "DoNotCloseMWonLock"
    Public Shared SaveWindowLocationAndState As String = "SaveWindowLocationAndState"
    Public Shared ShowDownloadScriptsWarningOnLogin As String = "ShowDownloadScriptsWarningOnLogin"
    Public Shared ArbitrageOrderPriceType As String = "ArbitrageOrderPriceType"
    Public Shared ArbitrageOrderVolumeType As String = "ArbitrageOrderVolumeType"
    Public Shared ArbitrageOrderVolumeValue As String = "ArbitrageOrderVolumeValue"
    Public Shared ControlOnOrderEntry As String = "ControlOnOrderEntry"
    Public Shared PromptUserInTGroup As String = "PromptUserInTGroup"
    Public Shared CustomOrderEntryKeys As String = "CustomOrderEntryKeys"
    Public Shared CustomOrderKey1 As String = "CustomOrderKey1"
    Public Shared CustomOrderKey2 As String = "CustomOrderKey2"
    Public Shared ShowOrderDetails As String = "ShowOrderDetails"
    Public Shared FocusOnOrderControl As String = "FocusOnOrderControl"
    Public Shared AlwaysUseDefaultExchange As String = "AlwaysUseDefaultExchange"
    ''' <summary>
    ''' Stored under "InteractiveMessageFont", not under the field name. The same goes for the
    ''' IndicesFont, message-colour and MBP colour fields that follow.
    ''' </summary>
    Public Shared SelectedInteractiveMessageFont As String = "InteractiveMessageFont"
    Public Shared SelectedIndicesFont As String = "IndicesFont"
    Public Shared ShowSingleLineBroadCast As String = "ShowSingleLineBroadCast"
    Public Shared SetSingleLineFontColourOnly As String = "SetSingleLineFontColourOnly"
    Public Shared ShowExchangeMesages As String = "ShowExchangeMesages"
    Public Shared BUYConfirmMsgColor As String = "BUYMessageColor"
    Public Shared SELLConfirmMsgColor As String = "SELLMessageColor"
    Public Shared BUYTradeMsgColor As String = "BUYTradeMsgColor"
    Public Shared SELLTradeMsgColor As String = "SELLTradeMsgColor"
    Public Shared ShowHeader As String = "ShowHeader"
    Public Shared ShowTitleBar As String = "ShowTitleBar"
    Public Shared MBPBuyFOREColor As String = "MBPBuyColor"
    Public Shared MBPSellFOREColor As String = "MBPSellColor"
    Public Shared MBPBuyBackGroundColor As String = "MBPBuyBackGroundColor"
    Public Shared MBPSellBackGroundColor As String = "MBPSellBackGroundColor"
    Public Shared TimeInStatusStripDefault As String = "TimeInStatusStripDefault"
    Public Shared TimeInStatusStripForeGroundColor As String = "TimeInStatusStripForeColor"
    Public Shared TimeInStatusStripBackGroundColor As String = "TimeInStatusStripBackColor"
    Public Shared SetBlankBackOfficeId As String = "SetBlankBackOfficeId"
    Public Shared MaxCacheUserCollectionCount As String = "MaxCacheUserCollectionCount"
    Public Shared ImpVolIntrestRate As String = "ImpVolIntrestRate"
    Public Shared ImpVolDividentRate As String = "ImpVolDividentRate"
    Public Shared DownloadClientMasterOnLogin As String = "DownloadClientMasterOnLogin"
    Public Shared AccountCode As String = "AccountCode"
    Public Shared MBPConcise As String = "MBPConcise"
    Public Shared MBPHideGridLines As String = "MBPHideGridLines"
    Public Shared ShowTradeTicker As String = "ShowTradeTicker"
    Public Shared TradeTickerNoOfPanels As String = "TradeTickerNoOfPanels"
    Public Shared TradeTickerBuyColor As String = "TradeTickerBuyColor"
    Public Shared TradeTickerSellColor As String = "TradeTickerSellColor"
    Public Shared ShowSymbolColor As String = "ShowSymbolColor"
    Public Shared ShowButtonBackColor As String = "ShowButtonBackColor"
    Public Shared ShowFormBackColor As String = "ShowFormBackColor"
    Public Shared ShowTabBackColor As String = "ShowTabBackColor"
    Public Shared UseColoredReports As String = "ShowColoredReports"
    Public Shared ListViewColor As String = "ListViewColor"
    Public Shared FreezeOrderKeyBooks As String = "FreezeOrderKeyBooks"
    Public Shared FreezeTradeKeyBooks As String = "FreezeTradeKeyBooks"
    Public Shared FreezeNetPtnKeyBooks As String = "FreezeNetPtnKeyBooks"
    Public Shared FreezeKeyBooks As String = "FreezeKeyBooks"
    Public Shared FocusMWfrmBks As String = "FocusMWfrmBks"
    Public Shared ResizeMainWindow As String = "ResizeMainWindow"
    Public Shared AutoShowExchangeTime As String = "AutoShowExchangeTime"
    Public Shared DisableNetposRefreshOnMenuClk As String = "DisableNetposRefreshOnMenuClk"
    Public Shared ShowSquareOffInNetPosition As String = "ShowSquareOffInNetPosition"
    Public Shared ShowCancelAllInOrderBook As String = "ShowCancelAllInOrderBook"
    Public Shared DefaultKeymap As String = "DefaultKeymap"
    Public Shared AlwaysOpenAllInNetPos As String = "AlwaysOpenAllInNetPos"
    Public Shared AlwaysOpenAllInOrdEntry As String = "AlwaysOpenAllInOrdEntry"
    ''' <summary>
    ''' The stored key starts with a digit, which a field name cannot, so the field is spelled out.
    ''' </summary>
    Public Shared SixLakhSeriesAlert As String = "6LakhSeriesAlert"
    Public Shared ScripCode5LakhPrefix As String = "ScripCode5LakhPrefix"
    Public Shared OADefFocusNo As String = "OADefFocusNo"
    Public Shared CloseOnSubmit As String = "CloseOnSubmit"

    Public Shared EnableDPRCheck As String = "EnableDPRCheck"
    Public Shared BeepOnReject As String = "BeepOnReject"

    ' added Keys OrdBkOwnOnF3 and TrdBkOwnOnF8
    Public Shared IsOrdBkOwnOnF3 As String = "OrdBkOwnOnF3"
    Public Shared IsTrdBkOwnOnF8 As String = "TrdBkOwnOnF8"
    Public Shared IsDefProInAuction As String = "DefProInAuction"
    Public Shared IsOrderQtyBlnkOnOpen As String = "OrderQtyBlnkOnOpen"
    Public Shared IsDisableSymInOrdEntry As String = "DisableSymInOrdEntry"
    Public Shared OpenWindowsInTab As String = "OpenWindowsInTab"

    ' added keys FitToColumn and FitToHeaderData
    Public Shared FilterTimeOutSetting As String = "FilterTimeout"
    Public Shared DefaultIndices As String = "DefaultIndices"
    Public Shared FitToColumn As String = "FitToColumn"
    Public Shared FitToHeaderData As String = "FitToHeaderData"
    Public Shared FitToColumnAll As String = "FitToColumnAll"
    Public Shared FitToHeaderDataAll As String = "FitToHeaderDataAll"


    ''' <summary>
    ''' The stored key has a "Flag" suffix that the field name lacks.
    ''' </summary>
    Public Shared ShowAddScripControl As String = "ShowAddScripControlFlag"
    'Average price Decimal setting
    Public Shared AvgPrcDec As String = "AvgPrcDec"

    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a single-quoted SQL literal. For
    ''' example, O'Brien becomes O''Brien and is written as 'O''Brien'.
    ''' </summary>
    Private Shared Function EscapeSqlText(ByVal pstrValue As String) As String
        Return Replace(pstrValue, "'", "''")
    End Function

    ''' <summary>
    ''' Builds SQL text from the gstrOrdSettings entry for sMktSegKey, pairing column name
    ''' OrdSettingParams(i) with array slot i for i = 0 to 30. UPDATE mode gives only the SET list
    ''' plus a WHERE clause; SELECTKEY gives the column list plus FROM and WHERE; neither includes
    ''' its leading keyword. INSERT gives a full statement, or the marker "-1" when the entry is not
    ''' flagged for insert. The result is "" when the entry has at most one element or no mode
    ''' matches.
    ''' </summary>
    Private Shared Function CreateSQLString(ByVal sMktSegKey As String, ByVal lintUserSettingKey As Integer, Optional ByVal lstrTableName As String = "") As String
        ' If the key is not in gstrOrdSettings, this gives Nothing and the Length check below
        ' raises. Each caller catches that exception.
        Dim lobjArray() As String = CType(gstrOrdSettings(sMktSegKey), String())
        Dim lstrSQLString As String = ""
        ' An entry of zero or one element yields "", which callers treat as nothing to write. An
        ' entry with more than one but fewer than 31 elements raises an index error in the UPDATE
        ' and INSERT branches.
        If lobjArray.Length > 1 Then
            If lintUserSettingKey = UserSettingKey.UPDATE Then
                'Update the records
                lstrSQLString = Constants.General.OrdSettingParams(UserSetting.BlankValue)
                lstrSQLString = lstrSQLString & "=" & "'" & EscapeSqlText(lobjArray(0).Trim) & "'"
                lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key)
                lstrSQLString = lstrSQLString & "=" & "'" & EscapeSqlText(lobjArray(1).Trim) & "'"
                lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 1)
                lstrSQLString = lstrSQLString & "=" & "'" & EscapeSqlText(lobjArray(2).Trim) & "'"
                lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 2)
                lstrSQLString = lstrSQLString & "=" & "'" & EscapeSqlText(lobjArray(3).Trim) & "'"
                lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 3)
                lstrSQLString = lstrSQLString & "=" & "'" & EscapeSqlText(lobjArray(4).Trim) & "'"
                lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 4)
                lstrSQLString = lstrSQLString & "=" & "'" & EscapeSqlText(lobjArray(5).Trim) & "'"
                lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 5)
                lstrSQLString = lstrSQLString & "=" & "'" & EscapeSqlText(lobjArray(6).Trim) & "'"
                lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 6)
                lstrSQLString = lstrSQLString & "=" & "'" & EscapeSqlText(lobjArray(7).Trim) & "'"
                lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 7)
                lstrSQLString = lstrSQLString & "=" & "'" & EscapeSqlText(lobjArray(8).Trim) & "'"
                lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 8)
                lstrSQLString = lstrSQLString & "=" & "'" & EscapeSqlText(lobjArray(9).Trim) & "'"
                lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 9)
                lstrSQLString = lstrSQLString & "=" & "'" & EscapeSqlText(lobjArray(10).Trim) & "'"
                lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 10)
                lstrSQLString = lstrSQLString & "=" & "'" & EscapeSqlText(lobjArray(11).Trim) & "'"
                lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 11)
                lstrSQLString = lstrSQLString & "=" & "'" & EscapeSqlText(lobjArray(12).Trim) & "'"
                lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 12)
                lstrSQLString = lstrSQLString & "=" & "'" & EscapeSqlText(lobjArray(13).Trim) & "'"
                lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 13)
                lstrSQLString = lstrSQLString & "=" & "'" & EscapeSqlText(lobjArray(14).Trim) & "'"
                lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 14)
                lstrSQLString = lstrSQLString & "=" & "'" & EscapeSqlText(lobjArray(15).Trim) & "'"
                lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 15)
                lstrSQLString = lstrSQLString & "=" & "'" & EscapeSqlText(lobjArray(16).Trim) & "'"
                lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 16)
                lstrSQLString = lstrSQLString & "=" & "'" & EscapeSqlText(lobjArray(17).Trim) & "'"
                lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 17)
                lstrSQLString = lstrSQLString & "=" & "'" & EscapeSqlText(lobjArray(18).Trim) & "'"
                lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 18)
                lstrSQLString = lstrSQLString & "=" & "'" & EscapeSqlText(lobjArray(19).Trim) & "'"
                lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 19)
                lstrSQLString = lstrSQLString & "=" & "'" & EscapeSqlText(lobjArray(20).Trim) & "'"
                lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 20)
                lstrSQLString = lstrSQLString & "=" & "'" & EscapeSqlText(lobjArray(21).Trim) & "'"
                lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 21)
                lstrSQLString = lstrSQLString & "=" & "'" & EscapeSqlText(lobjArray(22).Trim) & "'"
                lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 22)
                lstrSQLString = lstrSQLString & "=" & "'" & EscapeSqlText(lobjArray(23).Trim) & "'"
                lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 23)
                lstrSQLString = lstrSQLString & "=" & "'" & EscapeSqlText(lobjArray(24).Trim) & "'"
                lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 24)
                lstrSQLString = lstrSQLString & "=" & "'" & EscapeSqlText(lobjArray(25).Trim) & "'"
                lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 25)
                lstrSQLString = lstrSQLString & "=" & "'" & EscapeSqlText(lobjArray(26).Trim) & "'"
                lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 26)
                lstrSQLString = lstrSQLString & "=" & "'" & EscapeSqlText(lobjArray(27).Trim) & "'"
                lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 27)
                lstrSQLString = lstrSQLString & "=" & "'" & EscapeSqlText(lobjArray(28).Trim) & "'"
                lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 28)
                lstrSQLString = lstrSQLString & "=" & "'" & EscapeSqlText(lobjArray(29).Trim) & "'"
                lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 29)
                lstrSQLString = lstrSQLString & "=" & "'" & EscapeSqlText(lobjArray(30).Trim) & "'"
                ' The WHERE clause matches column 1 against the key passed in, untrimmed, while
                ' the SET list writes the trimmed slot 1 value into that same column.
                lstrSQLString = lstrSQLString & " WHERE "
                lstrSQLString = lstrSQLString & Constants.General.OrdSettingParams(UserSetting.Key)
                lstrSQLString = lstrSQLString & "=" & "'" & EscapeSqlText(sMktSegKey) & "'"
            ElseIf lintUserSettingKey = UserSettingKey.SELECTKEY Then
                'Select ste existing key
                lstrSQLString = Constants.General.OrdSettingParams(UserSetting.BlankValue)
                ' Column 0 comes first in this list, so ExecuteScalar in IsOrderKeyPresent returns
                ' that column's value for the matching row.
                lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key)
                lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 1)
                lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 2)
                lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 3)
                lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 4)
                lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 5)
                lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 6)
                lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 7)
                lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 8)
                lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 9)
                lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 10)
                lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 11)
                lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 12)
                lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 13)
                lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 14)
                lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 15)
                lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 16)
                lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 17)
                lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 18)
                lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 19)
                lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 20)
                lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 21)
                lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 22)
                lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 23)
                lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 24)
                lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 25)
                lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 26)
                lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 27)
                lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 28)
                lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 29)

                ' An empty table name means the default, OrderSettings.
                If lstrTableName <> "" Then
                    lstrSQLString = lstrSQLString & " FROM " & lstrTableName
                Else
                    lstrSQLString = lstrSQLString & " FROM " & TABLE_NAME_ORDER
                End If

                lstrSQLString = lstrSQLString & " WHERE "
                lstrSQLString = lstrSQLString & Constants.General.OrdSettingParams(UserSetting.Key)
                lstrSQLString = lstrSQLString & "=" & "'" & EscapeSqlText(sMktSegKey) & "'"

            ElseIf lintUserSettingKey = UserSettingKey.INSERT Then
                ' Slot 0 acts as an insert flag: only "1" produces an INSERT. Any other value
                ' returns "-1", which SetOrderSettingsForKey takes as a signal to skip the key.
                If lobjArray(UserSetting.BlankValue) = "1" Then
                    lstrSQLString = "INSERT INTO OrderSettings ("
                    lstrSQLString = lstrSQLString & Constants.General.OrdSettingParams(UserSetting.BlankValue)
                    lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key)
                    lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 1)
                    lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 2)
                    lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 3)
                    lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 4)
                    lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 5)
                    lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 6)
                    lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 7)
                    lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 8)
                    lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 9)
                    lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 10)
                    lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 11)
                    lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 12)
                    lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 13)
                    lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 14)
                    lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 15)
                    lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 16)
                    lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 17)
                    lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 18)
                    lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 19)
                    lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 20)
                    lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 21)
                    lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 22)
                    lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 23)
                    lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 24)
                    lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 25)
                    lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 26)
                    lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 27)
                    lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 28)
                    lstrSQLString = lstrSQLString & "," & Constants.General.OrdSettingParams(UserSetting.Key + 29)
                    lstrSQLString = lstrSQLString & ") VALUES ("
                    ' The VALUES list follows the same 0 to 30 order as the column list above, so
                    ' slot i lands in column i.
                    lstrSQLString = lstrSQLString & "'" & EscapeSqlText(lobjArray(0).Trim) & "'"
                    lstrSQLString = lstrSQLString & "," & "'" & EscapeSqlText(lobjArray(1).Trim) & "'"
                    lstrSQLString = lstrSQLString & "," & "'" & EscapeSqlText(lobjArray(2).Trim) & "'"
                    lstrSQLString = lstrSQLString & "," & "'" & EscapeSqlText(lobjArray(3).Trim) & "'"
                    lstrSQLString = lstrSQLString & "," & "'" & EscapeSqlText(lobjArray(4).Trim) & "'"
                    lstrSQLString = lstrSQLString & "," & "'" & EscapeSqlText(lobjArray(5).Trim) & "'"
                    lstrSQLString = lstrSQLString & "," & "'" & EscapeSqlText(lobjArray(6).Trim) & "'"
                    lstrSQLString = lstrSQLString & "," & "'" & EscapeSqlText(lobjArray(7).Trim) & "'"
                    lstrSQLString = lstrSQLString & "," & "'" & EscapeSqlText(lobjArray(8).Trim) & "'"
                    lstrSQLString = lstrSQLString & "," & "'" & EscapeSqlText(lobjArray(9).Trim) & "'"
                    lstrSQLString = lstrSQLString & "," & "'" & EscapeSqlText(lobjArray(10).Trim) & "'"
                    lstrSQLString = lstrSQLString & "," & "'" & EscapeSqlText(lobjArray(11).Trim) & "'"
                    lstrSQLString = lstrSQLString & "," & "'" & EscapeSqlText(lobjArray(12).Trim) & "'"
                    lstrSQLString = lstrSQLString & "," & "'" & EscapeSqlText(lobjArray(13).Trim) & "'"
                    lstrSQLString = lstrSQLString & "," & "'" & EscapeSqlText(lobjArray(14).Trim) & "'"
                    lstrSQLString = lstrSQLString & "," & "'" & EscapeSqlText(lobjArray(15).Trim) & "'"
                    lstrSQLString = lstrSQLString & "," & "'" & EscapeSqlText(lobjArray(16).Trim) & "'"
                    lstrSQLString = lstrSQLString & "," & "'" & EscapeSqlText(lobjArray(17).Trim) & "'"
                    lstrSQLString = lstrSQLString & "," & "'" & EscapeSqlText(lobjArray(18).Trim) & "'"
                    lstrSQLString = lstrSQLString & "," & "'" & EscapeSqlText(lobjArray(19).Trim) & "'"
                    lstrSQLString = lstrSQLString & "," & "'" & EscapeSqlText(lobjArray(20).Trim) & "'"
                    lstrSQLString = lstrSQLString & "," & "'" & EscapeSqlText(lobjArray(21).Trim) & "'"
                    lstrSQLString = lstrSQLString & "," & "'" & EscapeSqlText(lobjArray(22).Trim) & "'"
                    lstrSQLString = lstrSQLString & "," & "'" & EscapeSqlText(lobjArray(23).Trim) & "'"
                    lstrSQLString = lstrSQLString & "," & "'" & EscapeSqlText(lobjArray(24).Trim) & "'"
                    lstrSQLString = lstrSQLString & "," & "'" & EscapeSqlText(lobjArray(25).Trim) & "'"
                    lstrSQLString = lstrSQLString & "," & "'" & EscapeSqlText(lobjArray(26).Trim) & "'"
                    lstrSQLString = lstrSQLString & "," & "'" & EscapeSqlText(lobjArray(27).Trim) & "'"
                    lstrSQLString = lstrSQLString & "," & "'" & EscapeSqlText(lobjArray(28).Trim) & "'"
                    lstrSQLString = lstrSQLString & "," & "'" & EscapeSqlText(lobjArray(29).Trim) & "'"
                    lstrSQLString = lstrSQLString & "," & "'" & EscapeSqlText(lobjArray(30).Trim) & "'" & " ) "
                Else
                    lstrSQLString = "-1"
                End If
            End If
        End If

        ' Callers treat both "" and "-1" as no statement to run.
        Return lstrSQLString
    End Function

    ''' <summary>
    ''' Looks up the in-memory order settings for the opposite side of a transaction. It reads three
    ''' fields from strExistingKey, flips the third between BUY_VALUE and SELL_VALUE, joins them
    ''' with "|" and returns the matching gstrOrdSettings array, or Nothing if that key is not
    ''' loaded. The array returned is the stored instance, not a copy.
    ''' </summary>
    Public Shared Function GetTransactionWiseOppKeyAndSetting(ByVal strExistingKey As String, ByVal strRequiredKey As String) As String()

        Dim lobjKey As RecordSplitter.RecordHelper
        Dim strExistingMktSeg As String
        Dim strRequiredTransNo As String
        Dim strRequiredTransCode As String
        Dim strExistingTransCode As String
        lobjKey = New RecordSplitter.RecordHelper(strExistingKey)

        If Not lobjKey Is Nothing Then
            strRequiredTransNo = lobjKey.getField(0, 0)
            strExistingMktSeg = lobjKey.getField(0, 1)
            strRequiredTransCode = lobjKey.getField(0, 2)
            strExistingTransCode = strRequiredTransCode
            ' Only BUY_VALUE turns into SELL_VALUE. Any other code, including an empty one, turns
            ' into BUY_VALUE.
            If strRequiredTransCode = Constants.General.BUY_VALUE Then
                strExistingTransCode = Constants.General.SELL_VALUE
            Else
                strExistingTransCode = Constants.General.BUY_VALUE
            End If
            ' The key is rebuilt from the parsed fields, so the strRequiredKey argument passed in
            ' is never used. Because it is ByVal, the caller does not see the new value. For
            ' fields N, S and BUY_VALUE, the lookup key is "N|S" followed by "|" and SELL_VALUE.
            strRequiredKey = strRequiredTransNo & "|" & strExistingMktSeg & "|" & strExistingTransCode

            ' BUS ORD & RSK MAN : Start
            Return CType(gstrOrdSettings(strRequiredKey), String())
            ' BUS ORD & RSK MAN : END
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Writes the same two values into every in-memory order-setting array. strParameter1 and
    ''' strParameter2 are slot numbers given as text, for example "12", and the values are written
    ''' at those slots. Only memory changes; calling SetOrderSettingsForKey with "ALL" afterwards
    ''' writes the changes to the database. If both slot numbers are equal, the second value wins.
    ''' </summary>
    Public Shared Function ApplyvalueToAll(ByVal strParameter1 As String, ByVal strParameterValue1 As String, ByVal strParameter2 As String, ByVal strParameterValue2 As String) As Boolean

        Dim lstrKey As String
        Dim lobjArray() As String
        Dim lobjArray1() As String
        Dim lobjArray2() As String

        Dim dicOrdSetting As DictionaryEntry
        lstrKey = ""


        Try
            For Each dicOrdSetting In gstrOrdSettings

                lstrKey = dicOrdSetting.Key.ToString()
                lobjArray = New String() {""}
                lobjArray1 = New String() {""}
                lobjArray2 = New String() {""}


                If lstrKey <> "" Then

                    ' This cast hands back the array object stored in the hashtable, so the writes
                    ' below change gstrOrdSettings directly. Only array elements change, not the
                    ' hashtable, so the loop over the hashtable is not disturbed.
                    lobjArray = CType(dicOrdSetting.Value, String())

                    If Not lobjArray Is Nothing Then

                        ' A slot number that is not numeric, or that is beyond an array's end,
                        ' raises here and ends the loop at that entry.
                        lobjArray(CInt(strParameter1)) = strParameterValue1
                        lobjArray(CInt(strParameter2)) = strParameterValue2

                    End If
                End If
            Next
        Catch ex As Exception
            ' Entries changed before the failure keep their new values. False only says that the
            ' loop stopped early.
            Logger.WriteLog("Error in UserSetting.ApplyValuetoAll : " & ex.Message)
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Returns a separate 31-slot copy of the in-memory order settings for a key, so a caller can
    ''' edit the result without touching gstrOrdSettings. A blank or all-space key returns a
    ''' one-element array holding "", with no lookup.
    ''' </summary>
    Public Shared Function GetOrderSettingsBasedOnKey(ByVal sMktSegKey As String) As String()

        ' Upper bound 30 gives 31 slots, indices 0 to 30, matching the columns that
        ' CreateSQLString handles.
        Dim lstrExchMKtTransCodeOrdSettings(30) As String
        Dim lobjArray() As String
        Dim lobjOrdSetting As Hashtable
        If sMktSegKey.Trim() = "" Then
            Return New String() {""}
        End If

        lstrExchMKtTransCodeOrdSettings(UserSetting.Key - 1) = " "
        lstrExchMKtTransCodeOrdSettings(UserSetting.Key) = " "
        lstrExchMKtTransCodeOrdSettings(UserSetting.Key + 1) = " "
        lstrExchMKtTransCodeOrdSettings(UserSetting.Key + 2) = " "
        lstrExchMKtTransCodeOrdSettings(UserSetting.Key + 3) = " "
        lstrExchMKtTransCodeOrdSettings(UserSetting.Key + 4) = " "
        lstrExchMKtTransCodeOrdSettings(UserSetting.Key + 5) = " "
        lstrExchMKtTransCodeOrdSettings(UserSetting.Key + 6) = " "
        lstrExchMKtTransCodeOrdSettings(UserSetting.Key + 7) = " "
        lstrExchMKtTransCodeOrdSettings(UserSetting.Key + 8) = " "
        lstrExchMKtTransCodeOrdSettings(UserSetting.Key + 9) = " "
        lstrExchMKtTransCodeOrdSettings(UserSetting.Key + 10) = " "
        lstrExchMKtTransCodeOrdSettings(UserSetting.Key + 11) = " "
        lstrExchMKtTransCodeOrdSettings(UserSetting.Key + 12) = " "
        lstrExchMKtTransCodeOrdSettings(UserSetting.Key + 13) = " "
        lstrExchMKtTransCodeOrdSettings(UserSetting.Key + 14) = " "
        lstrExchMKtTransCodeOrdSettings(UserSetting.Key + 15) = " "
        lstrExchMKtTransCodeOrdSettings(UserSetting.Key + 16) = " "
        lstrExchMKtTransCodeOrdSettings(UserSetting.Key + 17) = " "
        lstrExchMKtTransCodeOrdSettings(UserSetting.Key + 18) = " "
        lstrExchMKtTransCodeOrdSettings(UserSetting.Key + 19) = " "
        lstrExchMKtTransCodeOrdSettings(UserSetting.Key + 20) = " "
        lstrExchMKtTransCodeOrdSettings(UserSetting.Key + 21) = " "
        lstrExchMKtTransCodeOrdSettings(UserSetting.Key + 22) = " "
        lstrExchMKtTransCodeOrdSettings(UserSetting.Key + 23) = " "
        lstrExchMKtTransCodeOrdSettings(UserSetting.Key + 24) = " "
        lstrExchMKtTransCodeOrdSettings(UserSetting.Key + 25) = " "
        lstrExchMKtTransCodeOrdSettings(UserSetting.Key + 26) = " "
        lstrExchMKtTransCodeOrdSettings(UserSetting.Key + 27) = " "
        lstrExchMKtTransCodeOrdSettings(UserSetting.Key + 28) = " "
        lstrExchMKtTransCodeOrdSettings(UserSetting.Key + 29) = " "

        lobjArray = lstrExchMKtTransCodeOrdSettings

        lobjOrdSetting = gstrOrdSettings
        ' This calls the shared Array.Copy through the instance and copies the first 31 stored
        ' elements over the spaces. There is no Try here: a key missing from gstrOrdSettings (null
        ' source) or a stored array shorter than 31 raises straight to the caller.
        lobjArray.Copy(lobjOrdSetting(sMktSegKey), lobjArray, 31)


        Return lobjArray
    End Function


    ''' <summary>
    ''' Reports whether OrderSettings has a row for the key whose first column is not NULL or empty.
    ''' The SELECT text is built from the in-memory entry, so a key not loaded into gstrOrdSettings,
    ''' like any database error, comes back as False. A row whose first column is NULL or empty also
    ''' counts as absent, so SetOrderSettingsForKey takes its insert path for that key.
    ''' </summary>
    Private Shared Function IsOrderKeyPresent(ByRef pobjConnection As SQLiteConnection, ByVal pstrKey As String) As Boolean
        Dim lobjCommand As SQLiteCommand = Nothing
        Dim lobjResult As Object
        Dim lstrQuery As String
        Try

            ' Gives "" only when the in-memory entry has at most one element. A missing entry
            ' raises instead and ends in the Catch below.
            lstrQuery = CreateSQLString(pstrKey, UserSettingKey.SELECTKEY, TABLE_NAME_ORDER)

            If Not lstrQuery = "" Then

                lobjCommand = pobjConnection.CreateCommand()

                lobjCommand.CommandText = "SELECT " + lstrQuery ' Select Value column if key exists otherwise null would be returned.

                ' Returns the first column of the first matching row (OrdSettingParams(0)), or
                ' Nothing when no row matches.
                lobjResult = lobjCommand.ExecuteScalar()

                If lobjResult Is Nothing Then
                    Return False
                End If

                If IsDBNull(lobjResult) Then
                    Return False
                End If


                If Not lobjResult.ToString = "" Then
                    Return True
                Else
                    Return False

                End If
            Else
                Return False

            End If
        Catch ex As Exception
            ' Every failure counts as not present, so callers cannot tell an error from a missing
            ' row.
            Return False
        Finally
            If Not lobjCommand Is Nothing Then
                lobjCommand.Dispose()
            End If
            lobjCommand = Nothing
            lobjResult = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Writes in-memory order settings to OrderSettings, either for one key or, with the literal
    ''' "ALL", for every key in gstrOrdSettings. Keys that IsOrderKeyPresent finds are updated with
    ''' every column. Other keys are inserted only when their slot 0 is "1". Statements run one at a
    ''' time with no transaction, so a failure leaves any earlier writes in place.
    ''' </summary>
    Public Shared Function SetOrderSettingsForKey(ByRef pobjConnection As SQLiteConnection, ByVal plngUserIdForConnection As Long, ByVal pstrKey As String) As Boolean
        Dim lobjCommand As SQLiteCommand = Nothing
        Dim lstrSQLString As String
        Dim lblnRetval As Boolean
        Dim larrKey() As String
        Try
            'get the key and value pair from ordersetting global  
            'insertQuery and updateQuery : insert/update ordersetings locally 

            larrKey = New String() {}

            ' Because "ALL" is reserved here, a settings entry whose key is literally "ALL" cannot
            ' be saved on its own.
            If pstrKey = "ALL" Then
                Dim lstrOrderSettingKey As String
                Dim lstrExcMarketSegWise As String
                Dim stringArray() As String
                Dim dicOrdSetting As DictionaryEntry
                lstrOrderSettingKey = ""
                lstrExcMarketSegWise = ""

                For Each dicOrdSetting In gstrOrdSettings
                    'getting current key from global ordersettings 
                    lstrOrderSettingKey = dicOrdSetting.Key.ToString()

                    If lstrOrderSettingKey <> "" Then

                        'Fatching array for corosponding key
                        stringArray = CType(dicOrdSetting.Value, String())

                        ' The probe swallows its own errors, so a database failure here sends the
                        ' key down the insert path.
                        If IsOrderKeyPresent(pobjConnection, lstrOrderSettingKey) Then

                            ' Key exists. So we will update.
                            lobjCommand = pobjConnection.CreateCommand()


                            lobjCommand.CommandText = GetUpdateOrderQuery(lstrOrderSettingKey)
                            ' A failure here ends the loop and goes to the Catch below: False is
                            ' returned, and keys written earlier stay written.
                            lobjCommand.ExecuteNonQuery()
                            lobjCommand.Dispose()
                            ' Setting the command to Nothing after disposing it keeps the Finally
                            ' block from disposing it a second time.
                            lobjCommand = Nothing

                        Else    ' Key does not exist. So we will insert

                            'Form insertQuary for corosponding key
                            lstrSQLString = CreateSQLString(lstrOrderSettingKey, UserSettingKey.INSERT)

                            ' "" means the entry had too few elements; "-1" means slot 0 was not
                            ' "1". Either way nothing is inserted for this key.
                            If lstrSQLString = "" OrElse lstrSQLString = "-1" Then
                                lblnRetval = False
                            Else
                                lblnRetval = True
                            End If

                            If lblnRetval Then

                                ' The insert result is ignored, so a failed insert does not change
                                ' the True returned after the loop.
                                ExecuteInsertQuery(pobjConnection, lstrSQLString)
                            End If
                        End If

                    End If

                Next
                ' In "ALL" mode, True only means the loop finished; individual inserts may still
                ' have failed or been skipped.
                Return True
            Else
                If IsOrderKeyPresent(pobjConnection, pstrKey) Then

                    ' Key exists. So we will update.
                    lobjCommand = pobjConnection.CreateCommand()

                    lobjCommand.CommandText = GetUpdateOrderQuery(pstrKey)
                    lobjCommand.ExecuteNonQuery()
                    ' True once the statement runs, whether or not it changed any rows.
                    Return True


                Else    ' Key does not exist. So we will insert
                    lstrSQLString = CreateSQLString(pstrKey, UserSettingKey.INSERT)
                    If Not lstrSQLString = "" AndAlso Not lstrSQLString = "-1" Then
                        Return ExecuteInsertQuery(pobjConnection, lstrSQLString)
                    End If
                End If
            End If

            ' Reached when the single-key insert text is "" or "-1", so an entry not flagged for
            ' insert returns False.
            Return False
        Catch ex As Exception
            Logger.WriteLog("Error in UserSetting.SetValueForKey : " & ex.Message)
            Return False
        Finally
            If Not lobjCommand Is Nothing Then
                lobjCommand.Dispose()
            End If
            lobjCommand = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Builds an INSERT for OrderSettings by passing the column names and the stored array to
    ''' LocalDbUtility.GetInsertQuery. A blank key, an entry of one element or fewer, or a key
    ''' missing from memory (logged) gives "".
    ''' </summary>
    Private Shared Function GetInsertOrderQuery(ByVal sMktSegKey As String) As String
        If sMktSegKey.Trim() = "" Then
            Return ""
        End If
        Try
            Dim lobjArray() As String

            lobjArray = CType(gstrOrdSettings.Item(sMktSegKey), String())

            If lobjArray.Length > 1 Then

                Return LocalDbUtility.GetInsertQuery(TABLE_NAME_ORDER, Constants.General.OrdSettingParams, lobjArray, 30, True)

            End If
            Return ""
        Catch ex As Exception
            Logger.WriteLog("Error in UserSetting.GetInsertQuery : " & ex.Message)
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Puts "UPDATE OrderSettings SET " in front of CreateSQLString's UPDATE text. A missing key or
    ''' an array shorter than 31 makes CreateSQLString raise; that is logged here and "" is
    ''' returned.
    ''' </summary>
    Private Shared Function GetUpdateOrderQuery(ByVal lstrExchMktKey As String) As String
        Try

            Dim lstrSQLString As String = CreateSQLString(lstrExchMktKey, UserSettingKey.UPDATE)
            Dim lstrUpdateQuery As String = "UPDATE " & TABLE_NAME_ORDER & " SET " & lstrSQLString

            Return lstrUpdateQuery

        Catch ex As Exception
            Logger.WriteLog("Error in UserSetting.GetUpdateQuery : " & ex.Message)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Fills the caller's array with the OrderSettings row for the key, read straight from the
    ''' database. Slot i gets column ordinal i for each value of OrdSettingParamsCode. The array
    ''' must already be long enough for the largest of those values. The array is left unchanged
    ''' when no row matches.
    ''' </summary>
    Public Shared Function GetOrderSettingsFromKey(ByRef pobjConnection As SQLiteConnection, ByVal pstrKey As String, ByRef lstrExchMKtTransCodeOrdSettings() As String) As Boolean
        Dim lobjCommand As SQLiteCommand = Nothing
        Dim lobjDataReader As IDataReader = Nothing
        Dim lintColumn As Integer


        Try

            lobjCommand = pobjConnection.CreateCommand
            ' SELECT * depends on the table's own column order, because values are read below by
            ' ordinal, not by name.
            lobjCommand.CommandText = "SELECT * FROM " & TABLE_NAME_ORDER & " WHERE " & Constants.General.OrdSettingParams(UserSetting.Key) & " = '" & EscapeSqlText(pstrKey) & "'"
            lobjDataReader = lobjCommand.ExecuteReader()

            If lobjDataReader.Read() Then

                ' Each enum value is read both as a column ordinal of the reader and as a slot of
                ' the caller's array. This only works if the enum follows the table's column
                ' order.
                For Each lintColumn In System.Enum.GetValues(GetType(Constants.General.OrdSettingParamsCode))
                    ' A NULL column raises on this cast. The Catch only logs, so slots filled
                    ' before that column keep their new values and the rest keep their old ones.
                    lstrExchMKtTransCodeOrdSettings(lintColumn) = CType(lobjDataReader(lintColumn), String)
                Next
            End If

        Catch ex1 As Exception

            Logger.WriteLog("Error while getting Table " & TABLE_NAME_ORDER & ex1.Message.ToString, True)

        Finally
            If Not lobjDataReader Is Nothing Then
                lobjDataReader.Close()
                lobjDataReader = Nothing
            End If
            If Not lobjCommand Is Nothing Then
                lobjCommand.Dispose()
            End If
            lobjCommand = Nothing
        End Try
        ' Always True, whether or not a row was found or an error was logged. The caller cannot
        ' learn from this whether the array was filled.
        Return True
    End Function

    ''' <summary>
    ''' Returns the UserSettings column names in a three-slot array indexed by UserSetting: slot 1
    ''' is UStKey, slot 2 is UStValue, and slot 0 stays Nothing.
    ''' </summary>
    Private Shared Function GetNames() As String()
        Dim lstrNames(NUMBER_OF_COLUMNS) As String

        lstrNames(UserSetting.Key) = "UStKey"
        lstrNames(UserSetting.Value) = "UStValue"

        Return lstrNames
    End Function

    ''' <summary>
    ''' Opens the per-user database for this user id and returns whatever OpenUserSpecificDatabase
    ''' reports. Any exception is logged with its stack trace and returns False.
    ''' </summary>
    Public Shared Function OpenTable(ByRef pobjConnection As SQLiteConnection, ByVal plngUserIdForConnection As Long) As Boolean
        Try
            Return OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, Constants.General.DATABASE_USER_SCREEN_FIELDS, False)
        Catch ex As Exception
            Logger.WriteLog("Error in UserSetting.OpenTable : " & ex.Message)
            Logger.WriteLog("Error in UserSetting.OpenTable : " & ex.StackTrace)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Opens the shared, non-user database into the given connection. As a Sub it returns no
    ''' status, and errors are only logged, so callers must check the connection themselves.
    ''' </summary>
    Public Shared Sub OpenGlobalTable(ByRef pobjConnection As SQLiteConnection)
        Try
            OpenDatabase(pobjConnection, Constants.General.DATABASE_USER_SCREEN_FIELDS, False)
        Catch ex As Exception
            Logger.WriteLog("Error in OpenGlobalTable . " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Builds an INSERT for the pair already stored in CurrentUserSetting by SetValueForKey. The
    ''' key and value go through GetSQLStringValue and are passed, with the names from GetNames, to
    ''' LocalDbUtility.GetInsertQuery. Errors are logged and "" is returned.
    ''' </summary>
    Private Shared Function GetInsertQuery() As String
        Dim lstrNames(NUMBER_OF_COLUMNS) As String
        Dim lstrValues(NUMBER_OF_COLUMNS) As String
        lstrNames = GetNames()

        Try

            lstrValues(UserSetting.Key) = GetSQLStringValue(CurrentUserSetting(UserSetting.Key))
            lstrValues(UserSetting.Value) = GetSQLStringValue(CurrentUserSetting(UserSetting.Value))

            Return LocalDbUtility.GetInsertQuery(TABLE_NAME, lstrNames, lstrValues, NUMBER_OF_COLUMNS, True)

        Catch ex As Exception
            Logger.WriteLog("Error in UserSetting.GetInsertQuery : " & ex.Message)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Builds an UPDATE of the value for the key in CurrentUserSetting, both escaped. For example,
    ''' key BeepOnTrade with value 1 gives UPDATE UserSettings SET UStValue = '1' WHERE UStKey =
    ''' 'BeepOnTrade'. Errors are logged and "" is returned.
    ''' </summary>
    Private Shared Function GetUpdateQuery() As String
        Try
            Dim lstrNames As String()

            lstrNames = GetNames()

            Dim lstrUpdateQuery As String = "UPDATE " & TABLE_NAME & " SET " & lstrNames(UserSetting.Value) & " = '" & EscapeSqlText(CurrentUserSetting(UserSetting.Value)) _
                                            & "' WHERE " & lstrNames(UserSetting.Key) & " = '" & EscapeSqlText(CurrentUserSetting(UserSetting.Key)) & "'"

            Return lstrUpdateQuery
        Catch ex As Exception
            Logger.WriteLog("Error in UserSetting.GetUpdateQuery : " & ex.Message)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Checks the UserSettings table by selecting the key column itself. No row gives Nothing and a
    ''' NULL gives DBNull, and both count as absent. An empty key also counts as absent, which
    ''' sends SetValueForKey down the insert path. Any error is passed on to the caller.
    ''' </summary>
    Private Shared Function IsKeyPresent(ByRef pobjConnection As SQLiteConnection, ByVal pstrKey As String) As Boolean
        Dim lobjCommand As SQLiteCommand = Nothing
        Dim lobjResult As Object
        Dim lstrNames As String()

        Try
            lstrNames = GetNames()

            lobjCommand = pobjConnection.CreateCommand()

            ' The key column itself is selected, so a match returns the key text, and an empty key
            ' reads as absent in the checks below.
            lobjCommand.CommandText = "SELECT " & lstrNames(UserSetting.Key) & " FROM " & TABLE_NAME & " WHERE " & lstrNames(UserSetting.Key) & " = '" & EscapeSqlText(pstrKey) & "'" ' Select Value column if key exists otherwise null would be returned.

            lobjResult = lobjCommand.ExecuteScalar()

            If lobjResult Is Nothing Then
                Return False
            End If

            If IsDBNull(lobjResult) Then
                Return False
            End If

            If Not lobjResult.ToString = "" Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            ' The exception is raised again with its stack intact; the Finally block still
            ' disposes the command first. SetValueForKey catches it.
            Throw
        Finally
            If Not lobjCommand Is Nothing Then
                lobjCommand.Dispose()
            End If
            lobjCommand = Nothing
            lobjResult = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Saves one preference. The key and value go into CurrentUserSetting first, because
    ''' GetUpdateQuery and GetInsertQuery read them from there. An existing key is then updated and
    ''' a new one inserted. Any error, including one raised again by IsKeyPresent, is logged and
    ''' returns False. The user id argument is not used.
    ''' </summary>
    Public Shared Function SetValueForKey(ByRef pobjConnection As SQLiteConnection, ByVal plngUserIdForConnection As Long, ByVal pstrKey As String, ByVal pstrValue As String) As Boolean
        Dim lobjCommand As SQLiteCommand = Nothing
        Dim lstrSQLString As String

        Try
            ' ReDim makes a new three-slot array on each call, so no key or value is left over
            ' from an earlier call.
            ReDim CurrentUserSetting(NUMBER_OF_COLUMNS)
            CurrentUserSetting(UserSetting.Key) = pstrKey
            CurrentUserSetting(UserSetting.Value) = pstrValue

            If IsKeyPresent(pobjConnection, pstrKey) Then
                ' Key exists. So we will update.
                lobjCommand = pobjConnection.CreateCommand()


                lobjCommand.CommandText = GetUpdateQuery()
                lobjCommand.ExecuteNonQuery()

                ' True once the UPDATE runs, whether or not a row changed.
                Return True
            Else
                ' Key does not exist. So we will insert
                lstrSQLString = GetInsertQuery()
                ' The result comes from ExecuteInsertQuery. If GetInsertQuery failed and returned
                ' "", that empty text is what gets passed on.
                Return ExecuteInsertQuery(pobjConnection, lstrSQLString)
            End If


        Catch ex As Exception
            Logger.WriteLog("Error in UserSetting.SetValueForKey : " & ex.Message)
            Return False
        Finally
            If Not lobjCommand Is Nothing Then
                lobjCommand.Dispose()
            End If
            lobjCommand = Nothing
        End Try
    End Function


    ''' <summary>
    ''' Reads one preference value, falling back to pstrDefaultValue when the key has no row, the
    ''' value is NULL, the value is empty, or any error occurs. For example, with default "1", a
    ''' missing key returns "1" and a stored "0" returns "0".
    ''' </summary>
    Public Shared Function GetValueFromKey(ByRef pobjConnection As SQLiteConnection, ByVal pstrKey As String, ByVal pstrDefaultValue As String) As String
        Dim lobjCommand As SQLiteCommand = Nothing
        Dim lobjResult As Object
        Dim lstrNames() As String

        Try
            lstrNames = GetNames()

            lobjCommand = pobjConnection.CreateCommand()

            lobjCommand.CommandText = "SELECT " & lstrNames(UserSetting.Value) & " FROM " & TABLE_NAME & " WHERE " & lstrNames(UserSetting.Key) & " = '" & EscapeSqlText(pstrKey) & "'" ' Select Value column if key exists otherwise null would be returned.
            lobjResult = lobjCommand.ExecuteScalar()

            If lobjResult Is Nothing Then
                lobjResult = pstrDefaultValue
            End If

            If IsDBNull(lobjResult) Then
                lobjResult = pstrDefaultValue
            End If

            ' An empty stored value also gives the default, so storing "" looks the same to
            ' callers as never storing the key.
            If lobjResult = "" Then
                lobjResult = pstrDefaultValue
            End If

            Return CType(lobjResult, String)
        Catch ex As Exception
            ' Errors are not logged here; they only show up as the default value being returned.
            Return pstrDefaultValue
        Finally
            If Not lobjCommand Is Nothing Then
                lobjCommand.Dispose()
            End If
            lobjCommand = Nothing

        End Try
    End Function


End Class
