' Persists the trading client's user preferences and window layout, and prepares the logged-in
' user's sub-user and client lists once login finishes. SaveUserSettingsSQL copies module-level
' globals into the UserSettingsSQL key-value store one key at a time, keyed by the logged-in
' UserId, along with a few shared settings read from form and helper types. saveshowaddscrip and
' saveWindowLocations use the two ZALRORO flags to choose between the local UserSettings store and
' the SQL store, and both do nothing unless a user with a non-zero UserId is logged in.
' SaveOnGlobalLevel and SaveOnGlobalLevelSQL write three colour flags under user id 0 rather than
' a real user. InitializeAdminJunior reads the user file and publishes the resulting sub-user
' arrays through gobjUtilityLoginDetails, which it then hands to both User types.
Imports System.Data.SqlClient
Imports System.Net.Mail
Imports System.Web
Imports System.Web.UI
Imports System.Web.HttpUtility
Imports GUI.FormDetails
Imports Utilities
Imports SocketConnection
Imports ZALRORO
Imports ZALRORO.TradeTickerSettings
Imports LoginBackOfficeIdControl

Imports OrderEntry.BuySellControl
Imports UserConfiguration
Imports System.Xml.XPath
Imports System.Data.SqlTypes
Imports MyMenuControl
Imports WPFMyMenuUserControl
Imports BOWPFForms
Imports BOW2.MarketWatchNamespace
Imports BOW2.UserSettings
Imports BOW2.SQLiteUserSettings
Imports RecordSplitter
Imports BOW2.Ticker
Imports SignalStrength
Imports ContractSelector
Imports BOW2.GuiUtils
Imports EFX = ExportData.FastExportData
Imports BOD = Utilities.UserDetails.BACKOFFICE_TYPE
Imports CTP_CM = Infrastructure.Constants.Organization.ClearingAndTransfer.RecordFound
Imports BOW2.USBEmergency
Imports System.Resources

Partial Module modMDI

    ''' <summary>
    ''' Returns True only after every key below has been written. A failure partway logs the message
    ''' and returns False, and the keys written before the failure stay in place. Some values saved
    ''' here, such as glngMaxUserCollCount and the interest and dividend rates, are the same globals
    ''' that InitializeAdminJunior later pushes into the back-office and market-watch helpers.
    ''' </summary>
    Public Function SaveUserSettingsSQL() As Boolean
        Try
            ' Without a logged-in user there is no UserId to key the rows on, so nothing is
            ' written and False is returned.
            If gobjUtilityLoginDetails Is Nothing OrElse gobjUtilityLoginDetails.UserId = 0 Then Return False

            ' The connection is opened only when it is missing or closed, so repeated saves in one
            ' session reuse the one already open.
            If gobjUserScreenFieldsConn Is Nothing OrElse gobjUserScreenFieldsConn.State = ConnectionState.Closed Then
                Call UserSettingsSQL.OpenTable(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId)
            End If

            ' A blank default exchange, including one made only of spaces because of Trim, is
            ' replaced by the string for the NSE constant before saving. The global itself keeps
            ' that new value afterwards.
            If gstrDefaultExchange.Trim.Length <= 0 Then
                gstrDefaultExchange = gobjUtilityEMS.GetExchangeString(Constants.General.EX_NSE_VALUE)
            End If

            ' Every value is stored as text. CStr on a Boolean gives "True" or "False" and on a
            ' number gives its digits, so a 250 ms scrip search delay is saved as "250". Whatever
            ' reads these keys has to parse the text back.
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.DefaultMarket, gstrDefaultExchange)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.DefaultMarketWatch, gobjUtilityLoginDetails.DefaultMWID)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.DelayInScripSearchInMW, CStr(glngScripSearchTimeDelayInMilliSeconds))
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.DelayInUserSearch, CStr(glngUserSearchTimeDelayInMilliSeconds))
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.SearchByLoginID, CStr(gblnSearchByLoginId))
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.SearchByFirstName, CStr(gblnSearchByFirstName))
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.SearchByLastName, CStr(gblnSearchByLastName))
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.MaxCacheUserCollectionCount, CStr(glngMaxUserCollCount))
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ImpVolIntrestRate, CStr(gintIntrestRate))
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ImpVolDividentRate, CStr(gintDividentRate))
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ShowAdminPopUp, CStr(gblnShowAdminPopUp))
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.DisableConfirmationPopUp, CStr(gblnDisableConfirmationPopUp))
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ShowDownloadScriptsWarningOnLogin, CStr(gblnShowDownloadScriptsWarningOnLogin))
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ReportAccountPrefix, gstrRptAccountPrefix)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.RefreshBooksOnBroadcast, CStr(gblnRefreshBooksOnBroadcast))
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.RefreshMTMInNetPostion, CStr(gblnRefreshMTM))
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ShowOnlineMTMPL, CStr(gblnOnlineMTMPL))
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.FilterTimeOutSetting, CStr(glintFilterTimeout))
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.FloatingIndices, CStr(gblnFloatingIndices))
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ShowAdminOrderTradeMessage, CStr(gblnShowAdminOrderTradeMessages))
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.HighlightedDecimal, CStr(gintHighlightedDecInMBPMW))
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.BSECOMMDecimal, CStr(gintBSECOMMDecInMBPMW))
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.DisplaySelectedContractInAdd, CStr(gblnDisplaySelectedContractInAdd))
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.DoNotCloseMWonLock, CStr(gblnDoNotCloseMWonLock))
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.SaveWindowLocationAndState, CStr(gblnSaveWindowLocationAndState))
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ArbitrageOrderPriceType, gstrArbitrageOrderPriceType)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ArbitrageOrderVolumeType, gstrArbitrageOrderVolumeType)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ArbitrageOrderVolumeValue, gstrArbitrageOrderVolumeValue)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ShowOrderDetails, gblnShowOrderDetails.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ShowSingleLineBroadCast, gblnShowSingleLineBroadCast.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.SetSingleLineFontColourOnly, gblnSetSingleLineFontonly.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ShowExchangeMesages, gblnShowExchangeMesages.ToString)
            ' Fonts and colour objects are stored through their ToString text, so the reading side
            ' must accept that same format.
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.SelectedInteractiveMessageFont, gobjInteractiveMessageFont.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.SelectedIndicesFont, gobjIndicesFont.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.BUYConfirmMsgColor, gstrBUYConfirmMsgColor.ToString)

            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.SELLConfirmMsgColor, gstrSELLConfirmMsgColor.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.BUYTradeMsgColor, gstrBUYTradeMsgColor.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.SELLTradeMsgColor, gstrSELLTradeMsgColor.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.MBPBuyFOREColor, gobjMBPBuyForeColor.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.MBPSellFOREColor, gobjMBPSellForeColor.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.MBPBuyBackGroundColor, gobjMBPBuyBackColor.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.MBPSellBackGroundColor, gobjMBPSellBackColor.ToString)
            ' AccountCode is filled from BACKOFFICE_ID_OF_PREVIOUS_ORDER, not from a settings
            ' global like the keys around it.
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.AccountCode, BACKOFFICE_ID_OF_PREVIOUS_ORDER)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.TimeInStatusStripDefault, CStr(gblnTimeInStatusStripDefault))
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.TimeInStatusStripForeGroundColor, gstrTimeInStatusStripForeColor.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.TimeInStatusStripBackGroundColor, gstrTimeInStatusStripBackColor.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.DownloadClientMasterOnLogin, CStr(gblnDownloadClientMasterOnLogin))
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.BeepOnTrade, CStr(gblnBeepOnTrade))
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.DownloadTradesOnQuery, CStr(gblnDownloadAllTradesOnQuery))
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.RowSelectionChangeOnAR, CStr(gblnRowSelectionChangeOnAutoRefresh))
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.DefaultOpenSearchPanelInBooks, CStr(gblnDefaultOpenSearchPanelInBooks))
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.FastOrderEntry, CStr(gblnShowFastOrderEntryPanel))
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.BeepOnReject, CStr(gblnBeepOnReject))
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.BeepOnOrder, CStr(gblnBeepOnOrder))
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.BeepOnTrigger, CStr(gblnBeepOnTrigger))

            ' These keys read shared settings from form and helper types (frmMultiLegMW,
            ' frmMarketByPrice, TradeTickerSettings, MultiLegMW) rather than from module globals.
            ' They therefore capture whatever those types hold at the moment of saving.
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ShowHeader, CStr(frmMultiLegMW.SHOW_HEADER))
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ShowTitleBar, CStr(frmMultiLegMW.SHOW_TITLE_BAR))
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.MBPConcise, CStr(frmMarketByPrice.ShowConciseMBP))
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.MBPHideGridLines, CStr(frmMarketByPrice.HideGridLines))
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ShowTradeTicker, TradeTickerSettings.ShowTradeTicker.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.TradeTickerNoOfPanels, TradeTickerSettings.NoOfPanels)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.TradeTickerBuyColor, TradeTickerSettings.BuyColor)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.TradeTickerSellColor, TradeTickerSettings.SellColor)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ShowSymbolColor, CStr(MultiLegMW.MultiLegMW.ShowSymbolColor))
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.UseColoredReports, CStr(gblnUSEColorReports))
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ListViewFont, gstrListViewColor)

            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.FreezeOrderKeyBooks, CStr(gblnFreezeOrderKeyBooks))
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.FreezeTradeKeyBooks, CStr(gblnFreezeTradeKeyBooks))
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.FreezeNetPtnKeyBooks, CStr(gblnFreezeNetPotnBooks))
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.FreezeKeyBooks, CStr(gblnFreezeBooks))
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.FocusMWfrmBks, CStr(gblnFocusMWfrmBks))
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ShowSquareOffInNetPosition, CStr(gblnShowSquareOffInNetPosition))
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ShowCancelAllInOrderBook, CStr(gblnShowCancelAllInOrderBook))
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ResizeMainWindow, CStr(gblnResizeMainWindow))
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.AutoShowExchangeTime, CStr(gblnAutoShowExchangeTime))
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.DisableNetposRefreshOnMenuClk, CStr(gblnChkDisableNetposRefreshOnMenuClk))
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettings.DefaultKeymap, gstrDefaultKeyMap)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.AvgPrcDec, CStr(glnAvgPrcDec))
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.OpenWindowsInTab, CStr(gblnOpenInTab))
            ' The default indices come from the main MDI form through GetIndicesByTag. If that
            ' call throws, the catch returns False even though every earlier key has already been
            ' saved.
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.DefaultIndices, gfrmMDIMain.GetIndicesByTag)

            ' Reached only when none of the writes above threw.
            SaveUserSettingsSQL = True

        Catch ex As Exception
            ' Only the exception message is logged here, while saveshowaddscrip logs the full
            ' exception text.
            Infrastructure.Logger.WriteLog("Error in SaveUserSettingsSQL : " & ex.Message)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Saves only the ShowAddScripControl flag, taken from gblnIsFIXAddScrip, into the store chosen
    ''' by the ZALRORO flags. Errors inside are logged and shown to the user, and the outer Try
    ''' swallows anything thrown while doing that, so this Sub does not raise to its caller.
    ''' </summary>
    Public Sub saveshowaddscrip()
        Try
            Try
                ' No logged-in user means there is no key to save under, so the Sub exits without
                ' writing.
                If gobjUtilityLoginDetails Is Nothing OrElse gobjUtilityLoginDetails.UserId = 0 Then
                    Exit Sub
                End If

                ' Only when gblnZALROROSelf and gblnZALROROAll are both True does this go to the
                ' UserSettingsSQL store. With just one of them True it uses the local store.
                ' saveWindowLocations splits the other way, using the SQL store when either flag
                ' is True.
                If Not (gblnZALROROSelf AndAlso gblnZALROROAll) Then
                    ' On this branch OpenTable is called every time before the write.
                    Call UserSettings.OpenTable(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId)
                    UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ShowAddScripControl, CStr(gblnIsFIXAddScrip))

                Else
                    If gobjUserScreenFieldsConn Is Nothing OrElse gobjUserScreenFieldsConn.State = ConnectionState.Closed Then
                        Call UserSettingsSQL.OpenTable(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId)
                    End If
                    ' The key name comes from UserSettings even though the value goes to the SQL
                    ' store, so both branches write the same key name for this flag.
                    UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettings.ShowAddScripControl, CStr(gblnIsFIXAddScrip))

                End If
            Catch exInner As Exception
                ' New StackTrace captures the call stack at this catch, not the exception's own
                ' trace. The full exception text goes to the log and the captured stack goes to
                ' the message box.
                Dim t As StackTrace = New StackTrace
                Infrastructure.Logger.WriteLog("Error in SaveUserSettings " & exInner.ToString)
                MessageBox.Show("Some Thing Nasty Happened " & vbCrLf & " Stack Trace : - " & t.ToString)
            End Try
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Saves the position and size of open windows, held in GUI.FormDetails.WindowsLocationAndSize,
    ''' only when gblnSaveWindowLocationAndState is True. With it False, nothing is written in
    ''' either branch. Any exception is swallowed without a log entry.
    ''' </summary>
    Public Sub saveWindowLocations()
        Try
            If gobjUtilityLoginDetails Is Nothing OrElse gobjUtilityLoginDetails.UserId = 0 Then
                Exit Sub
            End If

            ' Here the local store is used only when both ZALRORO flags are False. If either one is
            ' True, the SQL store is used.
            If gblnZALROROSelf = False AndAlso gblnZALROROAll = False Then
                If gblnSaveWindowLocationAndState Then
                    ' The user settings table is opened first if needed, then the window settings
                    ' table is opened on the same connection before the save.
                    If gobjSQLLiteUserScreenFieldsCon Is Nothing OrElse gobjSQLLiteUserScreenFieldsCon.State = ConnectionState.Closed Then
                        Call UserSettings.OpenTable(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId)
                    End If
                    Call UserWindowSettings.OpenTable(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId)
                    Call UserWindowSettings.SaveWindowsLocationAndSize(gobjSQLLiteUserScreenFieldsCon, GUI.FormDetails.WindowsLocationAndSize, True)
                End If
            Else
                If gblnSaveWindowLocationAndState Then
                    If gobjUserScreenFieldsConn Is Nothing OrElse gobjUserScreenFieldsConn.State = ConnectionState.Closed Then
                        UserSettingsSQL.OpenTable(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId)
                    End If

                    ' Same order as the local branch: the settings table is ensured open, then the
                    ' window table is opened, then the save runs, all on gobjUserScreenFieldsConn.
                    UserWindowSettingsSQL.OpenTable(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId)
                    UserWindowSettingsSQL.SaveWindowsLocationAndSize(gobjUserScreenFieldsConn, GUI.FormDetails.WindowsLocationAndSize, True)
                End If

            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Writes the three back-colour flags under user id 0 into the global table opened just before,
    ''' not under a logged-in user's id. There is no login check and no Try, so an error reaches the
    ''' caller.
    ''' </summary>
    Public Sub SaveOnGlobalLevel()
        UserSettings.OpenGlobalTable(gobjGlobalUserScreeFieldsConnection)
        UserSettings.SetValueForKey(gobjGlobalUserScreeFieldsConnection, 0, UserSettings.ShowButtonBackColor, CStr(gblnShowButtonBackColor))
        UserSettings.SetValueForKey(gobjGlobalUserScreeFieldsConnection, 0, UserSettings.ShowTabBackColor, CStr(gblnShowTabBackColor))
        UserSettings.SetValueForKey(gobjGlobalUserScreeFieldsConnection, 0, UserSettings.ShowFormBackColor, CStr(gblnShowFormBackColor))
    End Sub

    ''' <summary>
    ''' SQL counterpart of SaveOnGlobalLevel, with the same three keys and user id 0. Key names come
    ''' from UserSettings, so both stores use identical names. Like SaveOnGlobalLevel, it lets
    ''' exceptions reach the caller.
    ''' </summary>
    Public Sub SaveOnGlobalLevelSQL()
        UserSettingsSQL.OpenGlobalTable(gobjSQLGlobalUserScreensConn)
        UserSettingsSQL.SetValueForKey(gobjSQLGlobalUserScreensConn, 0, UserSettings.ShowButtonBackColor, CStr(gblnShowButtonBackColor))
        UserSettingsSQL.SetValueForKey(gobjSQLGlobalUserScreensConn, 0, UserSettings.ShowTabBackColor, CStr(gblnShowTabBackColor))
        UserSettingsSQL.SetValueForKey(gobjSQLGlobalUserScreensConn, 0, UserSettings.ShowFormBackColor, CStr(gblnShowFormBackColor))
    End Sub

    ''' <summary>
    ''' The work that waits for the login and the masters: the admin's users and clients.
    ''' </summary>
    Public Sub InitializeAfterLogin()
        ' Delegates entirely to InitializeAdminJunior, which catches and logs its own errors.
        InitializeAdminJunior()
    End Sub

    ''' <summary>
    ''' Loads the user file for the logged-in user, applies configured limits to the back-office
    ''' helpers, then fills the sub-user and institutional client arrays on gobjUtilityLoginDetails.
    ''' Any failure is logged and the remaining steps are skipped. Fields set before the failure
    ''' stay set, and later ones keep their old values.
    ''' </summary>
    Public Sub InitializeAdminJunior()
        Dim objUser As New ZALRORO.User
        Dim blnUserOwnerIdFound As Boolean = False
        Try
            ' Users.txt is read from the user's folder, where the client master download writes it.
            ZALRORO.User.FilePath = Application.StartupPath & "\" & gobjUtilityLoginDetails.UserId
            ' The limit comes from glngMaxUserCollCount, the same global that SaveUserSettingsSQL
            ' stores as MaxCacheUserCollectionCount.
            LoginBackOfficeIdControl.BackOffice.AllowedMaxUsers = glngMaxUserCollCount
            ' The interest and dividend rates saved as ImpVolIntrestRate and ImpVolDividentRate
            ' are handed to the market watch helper here.
            MultiLegMW.MarketWatchHelper.mintIntrestRate = gintIntrestRate
            MultiLegMW.MarketWatchHelper.mintDividentRate = gintDividentRate
            LoginBackOfficeIdControl.BackOffice.TotalUserCount = ZALRORO.User.GetMAXUserCountInUserFile()
            LoginBackOfficeIdControl.User.MaxUsersInDropDown = glngMaxUserInDropDown

            ' The user collection is built only if the file's user count fits within the allowed
            ' maximum. With 500 allowed and 420 users in the file it is built; with 600 in the
            ' file it is skipped, and the rest of this method still runs.
            If (LoginBackOfficeIdControl.BackOffice.AllowedMaxUsers >= LoginBackOfficeIdControl.BackOffice.TotalUserCount) Then
                LoginBackOfficeIdControl.User.InitializeUserCollection()
            End If

            ' The sub-user lists below are read only after CheckForUsersWithOwnerId has run on
            ' this objUser.
            blnUserOwnerIdFound = objUser.CheckForUsersWithOwnerId()
            Dim llistAllSubUsers As ArrayList = objUser.SubUsersBackOfficeIds
            Dim llistGetAllSubUsersLoginId As ArrayList = objUser.SubUsersLoginIds
            Dim llistGetAllSubUserDetailsForSmartSearch As ArrayList = objUser.SubUserDetailsForSmartSearch
            Dim llistGetAllSubUserIds As ArrayList = objUser.SubUsersIds
            Dim llistGetAllInstitutionalClients As ArrayList = objUser.InstitutionalClients

            ' A null or empty sub-user id list means there are no sub-users.
            If Not llistGetAllSubUserIds Is Nothing AndAlso llistGetAllSubUserIds.Count > 0 Then
                ' A single entry whose login id equals the logged-in user's is treated as the
                ' user's own entry, not a sub-user. This relies on index 0 of the login id list
                ' matching index 0 of the id list. For example, one id with the user's own login
                ' id gives HasSubUsers False and 0, while three ids give True and 3.
                If llistGetAllSubUserIds.Count = 1 AndAlso gobjUtilityLoginDetails.UserLoginId = llistGetAllSubUsersLoginId(0) Then
                    gobjUtilityLoginDetails.HasSubUsers = False
                    gobjUtilityLoginDetails.NumberOfSubUsers = 0
                Else
                    gobjUtilityLoginDetails.HasSubUsers = True
                    gobjUtilityLoginDetails.NumberOfSubUsers = llistGetAllSubUserIds.Count
                End If
            Else
                gobjUtilityLoginDetails.HasSubUsers = False
                gobjUtilityLoginDetails.NumberOfSubUsers = 0
            End If

            ' ToArray(GetType(String)) builds a typed Array that CType turns into String(). An
            ' element of another type makes ToArray throw, and the catch logs it, leaving this
            ' field and the later ones unset.
            gobjUtilityLoginDetails.SubUserBackOfficeIds = CType(llistAllSubUsers.ToArray(GetType(String)), String())
            gobjUtilityLoginDetails.SubUserLoginIds = CType(llistGetAllSubUsersLoginId.ToArray(GetType(String)), String())
            gobjUtilityLoginDetails.SubUserIds = CType(llistGetAllSubUserIds.ToArray(GetType(String)), String())
            gobjUtilityLoginDetails.SubUserDetailsForSmartSearch = CType(llistGetAllSubUserDetailsForSmartSearch.ToArray(GetType(UserDetails)), UserDetails())
            gobjUtilityLoginDetails.InstitutionalClients = CType(llistGetAllInstitutionalClients.ToArray(GetType(UserDetails)), UserDetails())
            ' The DMA broker lookup uses the login id trimmed and upper-cased, so surrounding
            ' spaces and letter case are normalised before the lookup.
            gobjUtilityLoginDetails.DMA_Brokers = LoginBackOfficeIdControl.User.GetDistinctBrokerCodesForDMAUser(gobjUtilityLoginDetails.UserLoginId.Trim.ToUpper)
            ' Both User types receive gobjUtilityLoginDetails only after all its sub-user fields
            ' above are filled.
            LoginBackOfficeIdControl.User.LoginDetails = gobjUtilityLoginDetails

            ZALRORO.User.LoginDetails = gobjUtilityLoginDetails
        Catch Ex As Exception
            ' Only the message is logged. The user sees no error, and any partial results remain
            ' on gobjUtilityLoginDetails.
            Infrastructure.Logger.WriteLog("Error in InitializeAdminJunior : " & Ex.Message)
        End Try
    End Sub


End Module
