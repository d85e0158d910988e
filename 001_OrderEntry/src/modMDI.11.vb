' Loads the logged-in user's screen and order preferences from a per-user settings table into
' module-wide globals and into shared properties of forms and list controls. GetUserSettings opens
' the user's table first, then reads each key with a fallback default. Many values are copied onto
' the controls that use them, so those controls and the globals hold the same setting. Window
' layout data and the alert controller are set up at the end. All reads sit inside one Try, so the
' first failure leaves every later setting at its earlier value.
Option Strict Off
Option Explicit On
Imports Microsoft.Win32
Imports Constants
Imports KeyMaps
Imports GUI
Imports System.Web.HttpUtility

Imports System.Reflection
Imports Utilities
Imports Microsoft.VisualBasic.ApplicationServices
Imports Infrastructure.Interface
Imports Infrastructure.Utilities.UI
Imports Infrastructure
Imports System.Collections.Concurrent
Imports System.Collections.ObjectModel
Imports Infrastructure.Delegates
Imports System.Linq


Module modMDI

#Region "All Settings Collection"

    ''' <summary>
    ''' Reads keys in a fixed order and assigns each one as soon as it is read. A global's earlier
    ''' value survives only when an exception stops the method before that global's read. Defaults
    ''' of mixed types are passed (strings such as "300", Booleans, integers such as 20000), and
    ''' Option Strict Off lets them convert implicitly into the targets.
    ''' </summary>
    Public Sub GetUserSettings()
        Try
            ' The table is opened for this user ID before any read. The reads below pass only the
            ' connection and never the user ID, so they depend on this call coming first.
            UserSettings.OpenTable(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId)
            ' The user's market watch colours, kept in the user's own folder beside the program.
            gstruserMWColorFile = Application.StartupPath & "\" & gobjUtilityLoginDetails.UserId & "\MWColors.txt"

            ' Runs before the individual key reads, so whatever it sets is already in place when
            ' the reads below start.
            UpdateOrderSettings()
            ' An empty string is the default, so a user with no saved market watch gets "" as
            ' DefaultMWID.
            gobjUtilityLoginDetails.DefaultMWID = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.DefaultMarketWatch, "")
            ' The delay defaults are strings, "300" here and "1000" for user search. They are
            ' converted into the numeric globals on assignment.
            glngScripSearchTimeDelayInMilliSeconds = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.DelayInScripSearchInMW, "300")
            glngUserSearchTimeDelayInMilliSeconds = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.DelayInUserSearch, "1000")
            ' Each of the three search flags is stored in a global and then mirrored onto
            ' LoginBackOfficeIdControl.User, so the search control and the rest of the program
            ' read the same value.
            gblnSearchByLoginId = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.SearchByLoginID, True)
            LoginBackOfficeIdControl.User.SearchByLoginId = gblnSearchByLoginId
            gblnSearchByFirstName = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.SearchByFirstName, True)
            LoginBackOfficeIdControl.User.SearchByFirstName = gblnSearchByFirstName
            gblnSearchByLastName = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.SearchByLastName, True)
            LoginBackOfficeIdControl.User.SearchByLastName = gblnSearchByLastName
            glngMaxUserCollCount = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.MaxCacheUserCollectionCount, 20000)
            gintIntrestRate = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ImpVolIntrestRate, 9)
            gintDividentRate = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ImpVolDividentRate, 0)
            gblnShowAdminPopUp = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ShowAdminPopUp, True)
            gblnDisableConfirmationPopUp = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.DisableConfirmationPopUp, False)
            ' The retain-client flag is read once and copied to frmQuoteOrderEntry on the next
            ' line, so the two order-entry screens share the same setting.
            OrderEntry.BuySellControl.RETAIN_CLIENT = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.RetainClient, False)
            frmQuoteOrderEntry.RETAIN_CLIENT = OrderEntry.BuySellControl.RETAIN_CLIENT
            gstrRptAccountPrefix = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ReportAccountPrefix, "")
            ' The report account prefix also goes to the back-office control, so both use the same
            ' prefix. An empty default means no prefix.
            LoginBackOfficeIdControl.BackOffice.AccountPrefix = gstrRptAccountPrefix
            gblnRefreshBooksOnBroadcast = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.RefreshBooksOnBroadcast, False)

            gblnRefreshMTM = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.RefreshMTMInNetPostion, False)
            gblnOnlineMTMPL = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ShowOnlineMTMPL, False)
            gblnOnlineMTMPL = False
            gblnFloatingIndices = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.FloatingIndices, False)
            gblnShowAdminOrderTradeMessages = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ShowAdminOrderTradeMessage, False)
            gintHighlightedDecInMBPMW = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.HighlightedDecimal, 2)
            gintBSECOMMDecInMBPMW = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.BSECOMMDecimal, 2)
            gblnDisplaySelectedContractInAdd = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.DisplaySelectedContractInAdd, False)
            ' Seeds the back-office ID of the previous order from the stored AccountCode, so order
            ' entry can start with the last account used. The default is empty.
            OrderEntry.BuySellControl.BACKOFFICE_ID_OF_PREVIOUS_ORDER = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.AccountCode, "")
            gblnDoNotCloseMWonLock = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.DoNotCloseMWonLock, False)
            gblnSaveWindowLocationAndState = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.SaveWindowLocationAndState, False)
            gblnShowDownloadScriptsWarningOnLogin = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ShowDownloadScriptsWarningOnLogin, True)

            ' The arbitrage price and volume types fall back to named constants. The volume value
            ' falls back to an empty string.
            gstrArbitrageOrderPriceType = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ArbitrageOrderPriceType, Constants.General.ARBITRAGE_ORDERPRICE_TYPE_LTP)
            gstrArbitrageOrderVolumeType = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ArbitrageOrderVolumeType, Constants.General.ARBITRAGE_ORDERVOLUME_TYPE_FIXED)
            gstrArbitrageOrderVolumeValue = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ArbitrageOrderVolumeValue, "")

            gblnShowOrderDetails = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ShowOrderDetails, False)
            gstrSetFocusOnControl = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.FocusOnOrderControl, "Quantity")

            gblnShowSingleLineBroadCast = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ShowSingleLineBroadCast, False)
            gblnSetSingleLineFontonly = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.SetSingleLineFontColourOnly, False)
            gblnShowExchangeMesages = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ShowExchangeMesages, False)
            ' frmMDI.readMsgBoardFontFileString runs first. If changefontstring is not Nothing
            ' afterwards, it takes precedence over the stored SelectedInteractiveMessageFont.
            ' Otherwise the stored value, or INTERACTIVE_FONT, is used.
            frmMDI.readMsgBoardFontFileString()
            If Not changefontstring Is Nothing Then
                gobjInteractiveMessageFont = changefontstring
            Else
                gobjInteractiveMessageFont = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.SelectedInteractiveMessageFont, Constants.General.INTERACTIVE_FONT)
            End If
            gobjIndicesFont = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.SelectedIndicesFont, Constants.General.INDICES_FONT)

            gstrBUYConfirmMsgColor = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.BUYConfirmMsgColor, Constants.General.BUYConfirmMsgColor)
            gstrSELLConfirmMsgColor = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.SELLConfirmMsgColor, Constants.General.SELLConfirmMsgColor)
            gstrBUYTradeMsgColor = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.BUYTradeMsgColor, Constants.General.BUYTradeMsgColor)
            gstrSELLTradeMsgColor = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.SELLTradeMsgColor, Constants.General.SELLTradeMsgColor)
            gobjMBPBuyForeColor = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.MBPBuyFOREColor, Constants.General.MBPBUYColor)
            gobjMBPSellForeColor = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.MBPSellFOREColor, Constants.General.MBPSELLColor)
            gobjMBPBuyBackColor = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.MBPBuyBackGroundColor, Constants.General.MBPBUYBackGroundColor)
            gobjMBPSellBackColor = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.MBPSellBackGroundColor, Constants.General.MBPSELLBackGroundColor)


            gblnTimeInStatusStripDefault = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.TimeInStatusStripDefault, True)
            gblnDownloadClientMasterOnLogin = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.DownloadClientMasterOnLogin, True)

            gstrTimeInStatusStripForeColor = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.TimeInStatusStripForeGroundColor, "")
            gstrTimeInStatusStripBackColor = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.TimeInStatusStripBackGroundColor, "")

            gblnSetBlankBankOfficeId = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.SetBlankBackOfficeId, False)
            gblnUSEColorReports = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.UseColoredReports, False)

            ' The single UseColoredReports value is pushed to all three list types, so colouring
            ' is on or off for every report list at once.
            InheritedList.InheritedList.USE_COLORS = gblnUSEColorReports
            InheritedList.InheritedVirtualListfast.USE_COLORS = gblnUSEColorReports
            FasTradeListview.ObjectListView.UseColor = gblnUSEColorReports
            ' These flags are stored with 0 or 1 as defaults rather than True or False. The
            ' implicit conversion under Option Strict Off turns them into the globals' types.
            gblnAlwaysOpenAllInNetPos = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.AlwaysOpenAllInNetPos, 0)
            gblnAlwaysOpenAllInOrdEntry = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.AlwaysOpenAllInOrdEntry, 0)
            gbln6LakhSeriesAlert = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.SixLakhSeriesAlert, 0)
            gblnScripCode5LakhPrefix = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ScripCode5LakhPrefix, 0)
            gblnOADefFocusNo = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.OADefFocusNo, 1)
            gblnCloseOnSubmit = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.CloseOnSubmit, 1)
            gblnEnableDPRCheck = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.EnableDPRCheck, 0)
            gblnBeepOnReject = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.BeepOnReject, 0)
            glbIsOrdBookOwnOnF3 = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.IsOrdBkOwnOnF3, 0)
            glbIsTrdBookOwnOnF8 = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.IsTrdBkOwnOnF8, 0)
            glbDefProInAuction = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.IsDefProInAuction, 1)
            glintFilterTimeout = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.FilterTimeOutSetting, 200)
            glbOrderQtyBlnkOnOpen = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.IsOrderQtyBlnkOnOpen, 0)
            glbSymDisableInOrdEntry = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.IsDisableSymInOrdEntry, 1)
            gstrListViewColor = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ListViewColor, "")

            ' ListViewColor holds a font description as "family,size,style", for example
            ' "Tahoma,9,1". Any other number of comma-separated parts is ignored, and the current
            ' list font stays as it is.
            If Not String.IsNullOrWhiteSpace(gstrListViewColor) Then
                Dim strFontPrefs As String() = gstrListViewColor.Split(",")

                If strFontPrefs.Length = 3 Then
                    ' The style number maps one-to-one onto FontStyle: 1 is Bold, 2 is Italic, 4
                    ' is Underline and 8 is Strikeout. Because style starts at Regular (0), adding
                    ' one flag gives exactly that flag. A combined value such as 3 matches no
                    ' branch, so the font stays Regular.
                    Dim style As FontStyle = FontStyle.Regular
                    ' Under Option Strict Off, comparing the string part with an integer converts
                    ' the string to a number. A non-numeric style part throws here, outside the
                    ' inner Try, so the outer Catch ends the method before any of the later
                    ' settings are read.
                    If strFontPrefs(2) = 1 Then
                        style = style + FontStyle.Bold
                    ElseIf strFontPrefs(2) = 2 Then
                        style = style + FontStyle.Italic
                    ElseIf strFontPrefs(2) = 4 Then
                        style = style + FontStyle.Underline
                    ElseIf strFontPrefs(2) = 8 Then
                        style = style + FontStyle.Strikeout
                    End If

                    ' For "Tahoma,9,1" this builds a 9-point bold Tahoma font. A size that CSng
                    ' cannot convert, or that Font rejects, is caught and ignored, leaving both
                    ' list fonts unchanged.
                    Try
                        InheritedList.InheritedList.ListViewFont = New Font(strFontPrefs(0), CSng(strFontPrefs(1)), style)
                        ' The virtual list gets the same Font instance as the ordinary list, so
                        ' both list types draw with one font.
                        InheritedList.InheritedVirtualListfast.ListViewFont = InheritedList.InheritedList.ListViewFont
                    Catch ex As Exception
                    End Try
                End If
            End If

            ' Every book-freeze option defaults to True, so a user with no saved values starts
            ' with all books frozen.
            gblnFreezeOrderKeyBooks = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.FreezeOrderKeyBooks, True)
            gblnFreezeTradeKeyBooks = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.FreezeTradeKeyBooks, True)
            gblnFreezeNetPotnBooks = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.FreezeNetPtnKeyBooks, True)
            gblnFreezeBooks = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.FreezeKeyBooks, True)
            gblnFocusMWfrmBks = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.FocusMWfrmBks, True)
            gblnShowSquareOffInNetPosition = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ShowSquareOffInNetPosition, False)
            gblnShowCancelAllInOrderBook = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ShowCancelAllInOrderBook, True)

            ' The header and title-bar options are stored as shared fields on frmMultiLegMW, so
            ' every multi-leg market watch window sees the same values.
            frmMultiLegMW.SHOW_HEADER = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ShowHeader, True)
            frmMultiLegMW.SHOW_TITLE_BAR = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ShowTitleBar, True)

            gblnShowFastOrderEntryPanel = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.FastOrderEntry, False)
            gblnBeepOnTrade = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.BeepOnTrade, False)
            gblnDownloadAllTradesOnQuery = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.DownloadTradesOnQuery, False)
            gblnRowSelectionChangeOnAutoRefresh = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.RowSelectionChangeOnAR, True)
            'Beep On Order
            gblnDefaultOpenSearchPanelInBooks = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.DefaultOpenSearchPanelInBooks, False)
            gblnBeepOnOrder = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.BeepOnOrder, False)
            gblnBeepOnTrigger = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.BeepOnTrigger, False)

            'MBP compact mode
            frmMarketByPrice.ShowConciseMBP = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.MBPConcise, False)
            ' One key, MBPHideGridLines, drives three forms: market by price, auction MBP and the
            ' EGR auction MBP. Changing the stored value affects all three.
            frmMarketByPrice.HideGridLines = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.MBPHideGridLines, False)

            frmAuctionMBP.HideGridLines = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.MBPHideGridLines, False)

            frmBSEEGRAuctionMBP.HideGridLines = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.MBPHideGridLines, False)

            TradeTickerSettings.ShowTradeTicker = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ShowTradeTicker, False)
            TradeTickerSettings.NoOfPanels = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.TradeTickerNoOfPanels, "3")
            ' The colour defaults are ARGB integers written as text. Color.Blue gives "-16776961"
            ' (0xFF0000FF as a signed Int32), and Color.Red gives "-65536" (0xFFFF0000).
            TradeTickerSettings.BuyColor = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.TradeTickerBuyColor, Color.Blue.ToArgb().ToString())
            TradeTickerSettings.SellColor = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.TradeTickerSellColor, Color.Red.ToArgb().ToString())
            ' The trade ticker and the status strip are set from the same flag with opposite
            ' values, so exactly one of them is visible on the main form.
            gfrmMDIMain.sbarTradeTicker.Visible = TradeTickerSettings.ShowTradeTicker
            gfrmMDIMain.sbarStatus.Visible = Not TradeTickerSettings.ShowTradeTicker

            MultiLegMW.MultiLegMW.ShowSymbolColor = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ShowSymbolColor, False)
            gstrDefaultIndices = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.DefaultIndices, "")
            gblnResizeMainWindow = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ResizeMainWindow, False)
            gblnAutoShowExchangeTime = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.AutoShowExchangeTime, False)

            gblnChkDisableNetposRefreshOnMenuClk = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.DisableNetposRefreshOnMenuClk, False)
            ' GetDefaultKeymappingBasedOnTitle is evaluated as an argument before GetValueFromKey
            ' is called. It therefore runs on every load, even when a keymap is already stored.
            gstrDefaultKeyMap = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.DefaultKeymap, GetDefaultKeymappingBasedOnTitle())
            glnAvgPrcDec = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.AvgPrcDec, 2)
            gblnOpenInTab = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.OpenWindowsInTab, True)


            ' The tab option is copied into GUI.Constants so the GUI library opens windows the
            ' same way as the rest of the program.
            GUI.Constants.gblnOpenInTab = gblnOpenInTab
            gblnIsFIXAddScrip = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ShowAddScripControl, True)
            ' FormDetails learns whether to save layouts even when the option is off. In that case
            ' the stored layouts are cleared to Nothing below.
            FormDetails.SaveWindowsLocationAndSize = gblnSaveWindowLocationAndState
            If gblnSaveWindowLocationAndState Then
                UserWindowSettings.OpenTable(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId)
                ' Saved layouts are read from the table only when none are cached yet, either
                ' Nothing or empty. A second call with layouts already loaded keeps the in-memory
                ' copy and does not reload it.
                If FormDetails.WindowsLocationAndSize Is Nothing OrElse FormDetails.WindowsLocationAndSize.Count = 0 Then
                    FormDetails.WindowsLocationAndSize = UserWindowSettings.GetWindowsLocationAndSize(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId)
                End If
            Else
                FormDetails.WindowsLocationAndSize = Nothing
            End If

            ' The alert controller, the hit collection and its CollectionChanged handler are
            ' created together, and only on the first call. Repeated calls therefore never attach
            ' the handler twice, and alert hits already in the collection are kept.
            If gobjUserAlertController Is Nothing Then
                gobjUserAlertController = New UserAlertsController()
                gobjUserAlertsHit = New ObservableCollection(Of UserAlertHitNotification)
                AddHandler gobjUserAlertsHit.CollectionChanged, AddressOf modMDI.AlertHitCollectionChanged
            End If

        Catch ex As Exception
            ' Only the message is logged. The exception is not rethrown, so callers cannot tell
            ' that later settings kept their previous values.
            Logger.WriteLog("Error in GetUserSettings : " & ex.Message)
        End Try

    End Sub

#End Region

End Module
