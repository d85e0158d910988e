' Loads the logged-in user's preferences into module globals and into shared fields of forms and
' controls. GetUserSettingsSQL first opens the settings table for the user id on
' gobjUserScreenFieldsConn, then reads each key with a fallback default: mostly through
' UserSettingsSQL on that connection, and partly through UserSettings on
' gobjSQLLiteUserScreenFieldsCon. Many values are also copied onward so other classes see them:
' search flags, report colours and fonts, market-view flags and saved window positions. Option
' Strict Off lets stored text and string defaults go into Boolean and numeric variables by
' implicit conversion. All reads share one Try, so the first failure logs and skips every later
' setting.
Option Strict Off
Option Explicit On
Imports System.IO.Path
Imports Utilities.Caching
Imports Utilities.Collections
Imports Utilities.FastList
Imports Utilities.ExcelUtility
Imports Utilities.FastListDataLayer
Imports Utilities.DataTypeConversion
Imports Utilities.Network
Imports Utilities.PredictiveTypingFramework
Imports Utilities.WPFPriceFeedCollection
Imports Utilities.Collections.PriceFeedCollection
Imports Utilities.Encryption
Imports System.Web
Imports System.Runtime.InteropServices
Imports System.Data.ConnectionState
Imports OrderEntry.Pivot
Imports Infrastructure.Data
Imports Infrastructure.BrokerSettings
Imports Infrastructure.Logger
Imports GUI.Constants
Imports Constants.Books
Imports Downloads
Imports Portfolio
Imports System.Runtime.InteropServices.Marshal
Imports System.Drawing.Printing
Imports ContractSelector
Imports SocketConnection

Partial Module modMDI

    ''' <summary>
    ''' Loads the user settings from the SQL database.
    ''' </summary>
    Sub GetUserSettingsSQL()
        ' One Try wraps every read. If any lookup or conversion throws, control jumps straight to
        ' the Catch, and the settings after that point keep whatever values they held before this
        ' call.
        Try
            ' Opens the user's settings table before any GetValueFromKey call on this connection.
            ' Keep it first; the reads below all use the same connection and user.
            Call UserSettingsSQL.OpenTable(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId)
            ' The user's market watch colours, kept in the user's own folder beside the program.
            gstruserMWColorFile = Application.StartupPath & "\" & gobjUtilityLoginDetails.UserId & "\MWColors.txt"
            ' Each GetValueFromKey call passes the value to use when the key has no stored entry.
            ' Here the default market watch id falls back to an empty string.
            gobjUtilityLoginDetails.DefaultMWID = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.DefaultMarketWatch, "")
            ' The search delays are in milliseconds: 300 for scrip search in the market watch and
            ' 1000 for user search, unless the user stored other values.
            glngScripSearchTimeDelayInMilliSeconds = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.DelayInScripSearchInMW, "300")
            glngUserSearchTimeDelayInMilliSeconds = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.DelayInUserSearch, "1000")
            ' These three search flags are read from the other connection,
            ' gobjSQLLiteUserScreenFieldsCon. Each one is copied at once to
            ' LoginBackOfficeIdControl.User, so the control and the global start with the same
            ' value.
            gblnSearchByLoginId = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettingsSQL.SearchByLoginID, CStr(True))
            LoginBackOfficeIdControl.User.SearchByLoginId = gblnSearchByLoginId
            gblnSearchByFirstName = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettingsSQL.SearchByFirstName, CStr(True))
            LoginBackOfficeIdControl.User.SearchByFirstName = gblnSearchByFirstName
            gblnSearchByLastName = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettingsSQL.SearchByLastName, CStr(True))
            LoginBackOfficeIdControl.User.SearchByLastName = gblnSearchByLastName
            ' Caps the cached user collection, defaulting to 20000 entries.
            glngMaxUserCollCount = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.MaxCacheUserCollectionCount, CStr(20000))
            ' Rates used for implied volatility. The interest rate defaults to 9 and the dividend
            ' rate to 0.
            gintIntrestRate = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.ImpVolIntrestRate, CStr(9))
            gintDividentRate = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.ImpVolDividentRate, CStr(0))
            gblnShowAdminPopUp = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.ShowAdminPopUp, CStr(True))
            gblnDisableConfirmationPopUp = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.DisableConfirmationPopUp, CStr(False))
            gstrRptAccountPrefix = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.ReportAccountPrefix, "")
            ' The report account prefix is handed to the back-office control as well as kept in
            ' the global.
            LoginBackOfficeIdControl.BackOffice.AccountPrefix = gstrRptAccountPrefix
            gblnRefreshBooksOnBroadcast = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.RefreshBooksOnBroadcast, CStr(False))
            gblnRefreshMTM = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.RefreshMTMInNetPostion, CStr(False))
            gblnOnlineMTMPL = False
            gblnOnlineMTMPL = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.ShowOnlineMTMPL, CStr(False))
            gblnFloatingIndices = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.FloatingIndices, CStr(False))
            gblnShowAdminOrderTradeMessages = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.ShowAdminOrderTradeMessage, CStr(False))

            ' Both decimal counts read the same HighlightedDecimal key with default 2, so they
            ' always hold the same value after loading.
            gintHighlightedDecInMBPMW = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.HighlightedDecimal, CStr(2))
            gintBSECOMMDecInMBPMW = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.HighlightedDecimal, CStr(2))


            gblnDisplaySelectedContractInAdd = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.DisplaySelectedContractInAdd, CStr(False))

            ' The stored account code is placed in BuySellControl's shared previous-order field,
            ' so order entry can start from the last back-office id used.
            OrderEntry.BuySellControl.BACKOFFICE_ID_OF_PREVIOUS_ORDER = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.AccountCode, "")

            gblnDoNotCloseMWonLock = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.DoNotCloseMWonLock, CStr(False))
            gblnSaveWindowLocationAndState = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.SaveWindowLocationAndState, CStr(False))
            gblnShowDownloadScriptsWarningOnLogin = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.ShowDownloadScriptsWarningOnLogin, CStr(True))

            gstrArbitrageOrderPriceType = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.ArbitrageOrderPriceType, Constants.General.ARBITRAGE_ORDERPRICE_TYPE_LTP)
            gstrArbitrageOrderVolumeType = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.ArbitrageOrderVolumeType, Constants.General.ARBITRAGE_ORDERVOLUME_TYPE_FIXED)
            gstrArbitrageOrderVolumeValue = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.ArbitrageOrderVolumeValue, "")

            gblnShowOrderDetails = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.ShowOrderDetails, CStr(False))

            gblnShowSingleLineBroadCast = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.ShowSingleLineBroadCast, CStr(False))


            gblnSetSingleLineFontonly = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.SetSingleLineFontColourOnly, CStr(False))

            gblnShowExchangeMesages = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.ShowExchangeMesages, CStr(False))

            ' The interactive message font and the indices font fall back to constants in
            ' Constants.General when no value is stored.
            gobjInteractiveMessageFont = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.SelectedInteractiveMessageFont, Constants.General.INTERACTIVE_FONT)

            gobjIndicesFont = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.SelectedIndicesFont, Constants.General.INDICES_FONT)

            gstrBUYConfirmMsgColor = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.BUYConfirmMsgColor, Constants.General.BUYConfirmMsgColor)
            gstrSELLConfirmMsgColor = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.SELLConfirmMsgColor, Constants.General.SELLConfirmMsgColor)
            gstrBUYTradeMsgColor = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.BUYTradeMsgColor, Constants.General.BUYTradeMsgColor)
            gstrSELLTradeMsgColor = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.SELLTradeMsgColor, Constants.General.SELLTradeMsgColor)

            ' The MBP buy and sell fore and back colours each default to their own
            ' Constants.General colour.
            gobjMBPBuyForeColor = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.MBPBuyFOREColor, Constants.General.MBPBUYColor)
            gobjMBPSellForeColor = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.MBPSellFOREColor, Constants.General.MBPSELLColor)
            gobjMBPBuyBackColor = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.MBPBuyBackGroundColor, Constants.General.MBPBUYBackGroundColor)
            gobjMBPSellBackColor = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.MBPSellBackGroundColor, Constants.General.MBPSELLBackGroundColor)

            gblnTimeInStatusStripDefault = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.TimeInStatusStripDefault, CStr(True))

            gblnDownloadClientMasterOnLogin = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.DownloadClientMasterOnLogin, CStr(True))

            gstrTimeInStatusStripForeColor = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.TimeInStatusStripForeGroundColor, "")
            gstrTimeInStatusStripBackColor = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.TimeInStatusStripBackGroundColor, "")

            gblnSetBlankBankOfficeId = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.SetBlankBackOfficeId, CStr(False))
            gblnUSEColorReports = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.UseColoredReports, CStr(False))

            ' The coloured-reports flag is pushed to all three list view classes, so the standard
            ' list, the fast virtual list and ObjectListView behave alike.
            InheritedList.InheritedList.USE_COLORS = gblnUSEColorReports

            InheritedList.InheritedVirtualListfast.USE_COLORS = gblnUSEColorReports

            FasTradeListview.ObjectListView.UseColor = gblnUSEColorReports
            ' Expects "name,size,style" text, for example the default "Tahoma,9.75,0". This value
            ' comes from the other connection.
            gstrListViewColor = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ListViewColor, "Tahoma,9.75,0")
            If Not String.IsNullOrWhiteSpace(gstrListViewColor) Then
                Dim strArr() As String
                strArr = gstrListViewColor.Split(",")
                ' Only a value with exactly three comma-separated parts is applied. A font name
                ' that contains a comma, or a missing part, leaves the current list font
                ' unchanged.
                If strArr.Length = 3 Then
                    Dim objFontStyle As FontStyle
                    objFontStyle = FontStyle.Regular
                    ' With Option Strict Off, the text in strArr(2) is compared as a number with
                    ' the enum value. So "1" gives Bold and "2" gives Italic, and "0" matches no
                    ' branch and stays Regular. Only one style is recognised: a combined value
                    ' such as "3" matches no branch, so the font stays Regular.
                    If strArr(2) = FontStyle.Bold Then
                        ' Regular is zero, so adding one style yields exactly that style;
                        ' "Tahoma,9.75,1" gives a 9.75-point bold Tahoma.
                        objFontStyle += FontStyle.Bold
                    ElseIf strArr(2) = FontStyle.Italic Then
                        objFontStyle += FontStyle.Italic
                    ElseIf strArr(2) = FontStyle.Underline Then
                        objFontStyle += FontStyle.Underline
                    ElseIf strArr(2) = FontStyle.Strikeout Then
                        objFontStyle += FontStyle.Strikeout
                    End If
                    ' A bad size or font name throws here and is swallowed. The earlier
                    ' ListViewFont is kept, and loading goes on with the next settings.
                    Try
                        InheritedList.InheritedList.ListViewFont = New Font(strArr(0), CSng(strArr(1)), objFontStyle)
                        ' The virtual list shares the same Font instance as the standard list.
                        InheritedList.InheritedVirtualListfast.ListViewFont = InheritedList.InheritedList.ListViewFont
                    Catch ex As Exception

                    End Try
                End If
            End If

            ' The freeze flags for order, trade and net-position books and the general freeze flag
            ' all default to True.
            gblnFreezeOrderKeyBooks = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.FreezeOrderKeyBooks, CStr(True))
            gblnFreezeTradeKeyBooks = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.FreezeTradeKeyBooks, CStr(True))
            gblnFreezeNetPotnBooks = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.FreezeNetPtnKeyBooks, CStr(True))

            gblnFreezeBooks = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.FreezeKeyBooks, CStr(True))

            gblnFocusMWfrmBks = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.FocusMWfrmBks, CStr(True))
            gblnShowSquareOffInNetPosition = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.ShowSquareOffInNetPosition, CStr(False))
            gblnShowCancelAllInOrderBook = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.ShowCancelAllInOrderBook, CStr(True))
            ' The header and title-bar flags go straight into shared fields of frmMultiLegMW
            ' rather than into module globals.
            frmMultiLegMW.SHOW_HEADER = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.ShowHeader, CStr(True))
            frmMultiLegMW.SHOW_TITLE_BAR = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.ShowTitleBar, CStr(True))

            gblnShowFastOrderEntryPanel = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.FastOrderEntry, CStr(False))

            gblnBeepOnTrade = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.BeepOnTrade, CStr(False))
            gblnBeepOnReject = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.BeepOnReject, CStr(False))
            gblnDownloadAllTradesOnQuery = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.DownloadTradesOnQuery, CStr(False))
            gblnRowSelectionChangeOnAutoRefresh = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.RowSelectionChangeOnAR, CStr(True))
            gblnDefaultOpenSearchPanelInBooks = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.DefaultOpenSearchPanelInBooks, CStr(False))

            gblnBeepOnOrder = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.BeepOnOrder, CStr(False))
            gblnBeepOnTrigger = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.BeepOnTrigger, CStr(False))

            ' One MBPHideGridLines setting drives the grid lines of three market-depth forms: the
            ' market-by-price form and both auction forms.
            frmMarketByPrice.ShowConciseMBP = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.MBPConcise, CStr(False))
            frmMarketByPrice.HideGridLines = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.MBPHideGridLines, CStr(False))
            frmAuctionMBP.HideGridLines = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.MBPHideGridLines, CStr(False))
            frmBSEEGRAuctionMBP.HideGridLines = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.MBPHideGridLines, CStr(False))

            TradeTickerSettings.ShowTradeTicker = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.ShowTradeTicker, CStr(False))
            TradeTickerSettings.NoOfPanels = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.TradeTickerNoOfPanels, "3")
            ' Colours are stored as ARGB integers in text form; the default Color.Red.ToArgb, for
            ' example, is stored as "-65536".
            TradeTickerSettings.BuyColor = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.TradeTickerBuyColor, Color.Blue.ToArgb.ToString)
            TradeTickerSettings.SellColor = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.TradeTickerSellColor, Color.Red.ToArgb.ToString)


            ' The trade ticker bar and the status bar are set as opposites, so exactly one of them
            ' is visible on the main window.
            gfrmMDIMain.sbarTradeTicker.Visible = TradeTickerSettings.ShowTradeTicker
            gfrmMDIMain.sbarStatus.Visible = Not TradeTickerSettings.ShowTradeTicker

            MultiLegMW.MultiLegMW.ShowSymbolColor = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.ShowSymbolColor, CStr(False))


            gstrDefaultIndices = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.DefaultIndices, "")
            gblnResizeMainWindow = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.ResizeMainWindow, CStr(False))
            ' The default key map and the net-position menu-refresh flag are read from the other
            ' connection.
            gstrDefaultKeyMap = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.DefaultKeymap, CStr(1))
            gblnAutoShowExchangeTime = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.AutoShowExchangeTime, CStr(False))
            gblnChkDisableNetposRefreshOnMenuClk = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.DisableNetposRefreshOnMenuClk, CStr(False))
            gblnOpenInTab = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.OpenWindowsInTab, CStr(True))
            ' The open-in-tab choice is mirrored into GUI.Constants so code in that namespace
            ' reads the same value.
            GUI.Constants.gblnOpenInTab = gblnOpenInTab

            'Number of decimal places shown after the average price value.
            glnAvgPrcDec = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettingsSQL.AvgPrcDec, CStr(2))

            gblnIsFIXAddScrip = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.ShowAddScripControl, CStr(True))

            ' FormDetails is told whether window positions should be saved before the saved
            ' positions are loaded below.
            GUI.FormDetails.SaveWindowsLocationAndSize = gblnSaveWindowLocationAndState
            If gblnSaveWindowLocationAndState Then
                UserWindowSettingsSQL.OpenTable(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId)
                ' Saved positions are loaded only when none are held yet (Nothing or empty). A
                ' repeated call therefore keeps the in-memory positions rather than replacing them
                ' from the table.
                If GUI.FormDetails.WindowsLocationAndSize Is Nothing OrElse GUI.FormDetails.WindowsLocationAndSize.Count = 0 Then
                    GUI.FormDetails.WindowsLocationAndSize = UserWindowSettingsSQL.GetWindowsLocationAndSize(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId)
                End If
            Else
                ' With saving turned off, the position list is cleared, so no stored layout is
                ' applied.
                GUI.FormDetails.WindowsLocationAndSize = Nothing
            End If

            ' These reads use the other connection, with numeric text defaults "0" or "1". When
            ' the target is Boolean, VB converts "0" to False and any other number to True.
            gblnAlwaysOpenAllInNetPos = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.AlwaysOpenAllInNetPos, CStr(0))
            gblnAlwaysOpenAllInOrdEntry = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.AlwaysOpenAllInOrdEntry, CStr(0))
            gbln6LakhSeriesAlert = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.SixLakhSeriesAlert, CStr(0))
            gblnScripCode5LakhPrefix = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ScripCode5LakhPrefix, CStr(1))

            gblnOADefFocusNo = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.OADefFocusNo, CStr(1))
            gblnCloseOnSubmit = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.CloseOnSubmit, CStr(1))
            gblnEnableDPRCheck = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.EnableDPRCheck, CStr(1))
            glbIsOrdBookOwnOnF3 = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.IsOrdBkOwnOnF3, CStr(0))
            glbIsTrdBookOwnOnF8 = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.IsTrdBkOwnOnF8, CStr(0))
            glbDefProInAuction = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.IsDefProInAuction, CStr(1))
            ' The filter timeout defaults to 200.
            glintFilterTimeout = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.FilterTimeOutSetting, CStr(200))
            glbOrderQtyBlnkOnOpen = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.IsOrderQtyBlnkOnOpen, CStr(0))
            glbSymDisableInOrdEntry = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.IsDisableSymInOrdEntry, CStr(1))

        Catch ex As Exception
            ' Only the message is logged. The exception is not rethrown, so startup continues with
            ' partly loaded settings.
            WriteLog("Error in GetUserSettingsSQL : " & ex.Message)

        End Try

    End Sub

End Module
