' Holds the order-entry client's shared module state and the routines that fill it. The module's
' constructor seeds defaults for many globals. ReadSettingsInGlobalVars, ReadPortsInGlobalVar and
' ReadColorSettingsInGlobalVars later overwrite part of them from the file named by
' gstrCurrSettingsFile and from the theme settings, so that path must be set before they run.
' After login, OpenSQLExpressConnections opens the user's local SQL Server Express connections,
' ensures their tables and views, and attaches StateChange handlers that reopen any connection
' that closes while the main window is not closing. The three download routines then pull server
' rows newer than the highest stored id, one at a time, by locking the shared transaction
' connection.
Option Explicit On

Imports Utilities
Imports GUI
Imports Infrastructure.CustomException
Imports System.Collections.Generic
Imports GUI.ReportUserControl
Imports SharedProperty.Property
Imports System.Threading
Imports System.Speech.Synthesis
Imports Utilities.MyUtilities

Partial Friend Module modMDI

    ''' <summary>
    ''' A Sub New in a Module acts as its shared constructor: it runs once, before the first access
    ''' to any member of modMDI, and is never called directly. Values set here are starting points
    ''' only. The Read* methods below replace the connection, timeout, FTP, lock and theme values,
    ''' so a default here lasts only for globals those methods never touch, or for values they do
    ''' not reach when they fail partway.
    ''' </summary>
    Sub New()
        glbIsOrdBookOwnOnF3 = False
        glbIsTrdBookOwnOnF8 = False
        glbOrderQtyBlnkOnOpen = False
        glbSymDisableInOrdEntry = True
        glbDefProInAuction = True
        gstrCurrSettingsFile = ""
        gblnResizeMainWindow = False
        gstrMyTitle = GUI.Constants.MY_TITLE
        gstrSebiRegNo = GUI.Constants.SEBI_REG_NO
        gblnFloatingIndices = False
        gblnShowAdminOrderTradeMessages = False
        gblnIsFloatingIndicesVisible = True
        gblstrVendorCode = String.Empty
        gintHighlightedDecInMBPMW = 2
        gintBSECOMMDecInMBPMW = 0
        gblnTimeInStatusStripDefault = True
        gstrTimeInStatusStripForeColor = ""
        gstrTimeInStatusStripBackColor = ""
        gstrAccountPrefix = ""
        gstrRptAccountPrefix = ""
        ' Search typing delays in milliseconds: a scrip search waits 300 ms and a user search 1000
        ' ms.
        glngScripSearchTimeDelayInMilliSeconds = 300
        glngUserSearchTimeDelayInMilliSeconds = 1000
        gblnSearchByLoginId = True
        gblnSearchByFirstName = True
        gblnSearchByLastName = True
        ' Collections are created here so code that uses them can add and look up without first
        ' testing for Nothing.
        gobjCharts = New Hashtable()
        gblnShowFormBackColor = True
        gblnShowButtonBackColor = True
        gblnShowSingleLineBroadCast = False
        gblnSetSingleLineFontonly = False
        gblnShowExchangeMesages = False
        gobjTabSelectedColorGrad1 = Color.Red
        gobjTabSelectedColorGrad2 = Color.Yellow
        gobjTabDeSelectedColorGrad1 = Color.Green
        gobjTabDeSelectedColorGrad2 = Color.Yellow
        gstrSetFocusOnControl = "Quantity"
        gblnAlwaysOpenAllInNetPos = False
        gblnAlwaysOpenAllInOrdEntry = False
        gbln6LakhSeriesAlert = False
        gblnScripCode5LakhPrefix = False
        gblnOADefFocusNo = False
        gblnCloseOnSubmit = False
        gblnEnableDPRCheck = False
        gblnBeepOnReject = False
        gblnIsAdminMenu = False
        mblnIsLegRefresh_MultiLeg = False
        mblnIsEQRefresh_MultiLeg = False
        mblnIsBSEderRefresh_MultiLeg = False
        mblnIsNSEDerRefresh_MultiLeg = False
        mblnIsZALVITROCurrRefresh_MultiLeg = False
        gstrLastLogin = ""
        gblnShowWebChart = False
        gstrExchLimitMemType = ""
        gstrExchLimitTrdCd = ""
        gblnIsNowModel = False
        gblnUseConsizedMWMsg = True
        gstrZALRORO_UserName = "sa"
        gstrZALRORO_Password = "<ZALRORO_PASSWORD>"
        gobjActiveStrategyCache = New Hashtable()
        gblnPartialClientDownload = False
        gblnFullClientDownload = False
        gblnRowSelectionChangeOnAutoRefresh = True
        gblnDefaultOpenSearchPanelInBooks = False
        gblnDefaultOpenSearchPanelInBooksAfterLoadNetPos = False
        gblnDefaultOpenSearchPanelInBooksAfterLoadTrades = False
        gblnDefaultOpenSearchPanelInBooksAfterLoadOrders = False
        ' The loopback address and port 2222 are the server socket defaults until something else
        ' assigns them.
        gstrServerSocketIP = "127.0.0.1"
        gintServerSocketPort = 2222
        gobjServerMBPColl = New ArrayList()
        gblnOpenReportsInBrowser = True
        gobjExcelOrderColl = New Hashtable()
        gstrLastSavedUserMarginUser = ""
        gblnFitToColumn = False
        gblnFitToHeaderData = False
        clkgblnSizeToFit = False
        gblnFitToColumnAll = False
        gblnFitToHeaderDataAll = False
        clkgblnSizeToFitAll = False
        gblnOpenExcelOrderBook = True
        gblnOpenExcelTradeBook = True
        gblnOpenExcelNetPosition = True
        gblnOpenExcelMBP = True
        gintIntrestRate = 0
        gintDividentRate = 0
        mobjStreamWriter = Nothing
        gblnIsOppositeScripPresentinMW = False
        glnAvgPrcDec = 2
        gbLtdMsgSend = True
        gbAllInMemory = True
        glnBCASTQueueCNT = 2000
        mblnZALVITRODerEQMultilegThreadComplete = False
        mblnZALVITROCurrMultilegThreadComplete = False
        glngTickerRequestDelay = Constants.Ticker.TICKER_REQUEST_DELAY
        gstrZALROROInstanceName = ""
        gblnShowDownloadScriptsWarningOnLogin = True
        gblnSpeculative = True
        ' The business-logic instance is fetched during type initialization, so the first touch of
        ' any member of this module also makes GetInstance run.
        gobjBusinessLogic = BusinessLogic.GetInstance()
        gblnProfiles = True
        gblnRolesAndActions = False
        gobjMyCustomSetting = New MyCustomSetting()
        gobjDeniedHash = New ArrayList()
        gobjGrantHash = New ArrayList()
        mblnDockpnlstate = True
        gblnUseForceFullReconnect = True
        gblnShowOrderSent = True
        gblnFreezeOrderKeyBooks = False
        gblnFreezeTradeKeyBooks = False
        gblnFreezeNetPotnBooks = False
        gblnFreezeBooks = False
        gblnFocusMWfrmBks = False
        gintOrderDelayTime = 0
        gblnIsAtsMarketWatchOpen = False
        ' The drop-down limit is 100 users and the collection limit is 20000.
        glngMaxUserInDropDown = 100
        glngMaxUserCollCount = 20000
        gblnIsMenuHeightExtended = False
        gfrmMarketWatch = New List(Of frmMultiLegMW)()
        gstrBuyPriceColNm = "BUY PRICE"
        gstrBorrowPriceColNm = "Borrow Rate"
        gstrBuyQtyColNm = "BUY QTY"
        gstrSellPriceColNm = "SELL PRICE"
        gstrLendPriceColNm = "Lend Rate"
        gstrSellQtyColNm = "SELL QTY"
        gstrSymbolColNm = "SYMBOL"
        gintNoOfMWOpen = 0
        gfrmSwitchPopupWinColl = New List(Of cmpForm)()
        gfrmPopupWinColl = New Hashtable()
        gstrActivePopupWin = ""
        gintActivePopUpTabIndex = 0
        gblnIsMBPActive = False
        gblnIsNetPosActive = False
        gblnIsOrdBkActive = False
        gblnIsTrdBkActive = False
        gblnIsFIXAddScrip = True
        gintNumberOfMarketWatch = 0
        ' Market-watch limits: ten may be created or open, each holding up to 100 tokens.
        gintMaxNoOfMWsCreatable = 10
        MAX_NO_OF_MARKET_WATCHES_OPEN = 10
        MAX_MARKET_WATCH_TOKENS_PER_MW = 100
        gblnMarketWatchLocal = False
        gblnRefreshBooksOnBroadcast = False
        gblnRefreshMTM = False
        gblnOnlineMTMPL = False
        gblnDisplaySelectedContractInAdd = False
        BROKER_ID = "BROKER"
        gblnDownloadStatus = True
        ' The CM and FNO exchange globals take the current EX_NSE string now. A String assignment
        ' copies the reference, so when ReplaceExchangeNames later reassigns EX_NSE, these two
        ' keep the old name unless they are set again.
        gstrCMExchange = Constants.General.EX_NSE
        gstrDefaultExchange = ""
        gblnIsSettingsChanged = False
        gstrFNOExchange = Constants.General.EX_NSE
        ' Starts at the minimum HTTP timeout; ReadSettingsInGlobalVars replaces it with the
        ' configured value.
        gintHTTPTimeOut = Constants.General.HTTP_TIMEOUT_MIN
        gbln100Continues = True
        gblnHTTPCompressed = False
        gobjHTTPHelper = New HTTPRequestHelper.HTTPHelper()
        mintOTPCounter = 0
        gintMajorGrade1R = 0
        gintMajorGrade1G = 0
        gintMajorGrade1B = 0
        gintMajorGrade2R = 0
        gintMajorGrade2G = 0
        gintMajorGrade2B = 0
        gintMinorR = 0
        gintMinorG = 0
        gintMinorB = 0
        gintFontR = 0
        gintFontG = 0
        gintFontB = 0
        gstrFtpPath = ""
        gstrFtpMastersFileName = "Masters.zip"
        gstrFtpScreensFileName = "Screens.zip"
        gstrMaxOrderQuantity = ""
        gstrMaxOrderValue = ""
        gstrMinOrderQuantity = ""
        glngDefaultQuantity = 0
        glngDefaultDisclosedQuantity = 0
        glngDQPercentage = 0
        glngDefaultPrice = 0
        glngDefaultProtectionPercentage = 0
        gblnShowAdminPopUp = True
        gblnDisableConfirmationPopUp = False
        gblnBeepOnTrade = False
        gblnDownloadAllTradesOnQuery = False
        gblnBeepOnTrigger = False
        gblnBeepOnOrder = False
        gblnInteractiveOrderResponse = True
        gblnOrderGatewayOff = 0
        gblnShowFastOrderEntryPanel = False
        gstrOrdRetentionStatus = Constants.General.EOTODY
        gblnDoNotCloseMWonLock = False
        gblnControlOnOrderEntry = True
        gblnCustomOrderEntryKeys = False
        gstrOrderKey1 = ""
        gstrOrderKey2 = ""
        gblnOrderEntryOnCustomKeyCombination = True
        gblnIsInterOp = False
        gstrArbitrageOrderPriceType = Constants.General.ARBITRAGE_ORDERPRICE_TYPE_LTP
        gstrArbitrageOrderVolumeType = Constants.General.ARBITRAGE_ORDERVOLUME_TYPE_FIXED
        gstrArbitrageOrderVolumeValue = ""
        ' New Thread(0) {} declares an array with upper bound 0, so it has one slot, and that slot
        ' is Nothing until a thread is stored there.
        gobjBroadCastMessagePumpAdditionalThreads = New Thread(0) {}
        ' The pump thread is only constructed here, not started, so something must call Start.
        ' IsBackground True lets the process exit without waiting for ExcelAndChartMsgPump to
        ' return.
        gobjExcelAndChartMsgMessagePumpThread = New Thread(AddressOf ExcelAndChartMsgPump) With {.IsBackground = True}
        gblnSendOrderOverInteractiveIP = False
        gblnOrdOverTCP = False
        gblnBooksOverTCP = False
        gintSocketPoolFreqInteractive = 1
        gintSocketPoolFreqBroadcast = 1
        gblnConnectOnHTTP = False
        gblnStopHTTPThread = False
        ' Upper bound 2 gives each array three elements, each Nothing until filled.
        mstrBroadcastParameterNames = New String(2) {}
        mstrBroadcastParameterValues = New String(2) {}
        gMaxMessagesCount = 40
        gintMWThreasholdValue_Close = 400
        gintMWThreasholdValue_open = 200
        gblnTerminalLocked = False
        ' The lock and logout intervals begin at the ConnSettings defaults, and
        ' ReadSettingsInGlobalVars replaces them with the values from the settings file.
        glngLockInterval = ConnSettings.DEFAULT_LOCK_INTERVAL
        glngLogOutInterval = ConnSettings.DEFAULT_LOGOUT_INTERVAL
        ' The header fields below are fixed-width strings padded with blanks, and the numeric ones
        ' start with 0. Their lengths set each field's position in the header built at the end of
        ' this constructor, so changing the length of any one shifts every field after it.
        mstrMsgCode = "          "
        mstrTblName = "Refresh                       "
        mstrDirection = "1"
        mstrIntToken = "0         "
        mstrISINNo = "                              "
        mstrInstrumentType = "          "
        mstrSymbol = "                    "
        mstrSeries = "  "
        mstrExpiryDate = "0         "
        mstrStrikePrice = "0                   "
        mstrOptionType = "          "
        mstrMsgType = " "
        mstrExchange = " "
        mstrMarket = " "
        mstrSegment = " "
        mstrFiller = "  "
        mstrDestination = " "
        mstrToken1 = "0         "
        mstrToken2 = "0         "
        mstrMsgOrgTime = "0         "
        mstrPurpose = "P"
        ' The upper part is the message code followed by the table name.
        mstrHeaderUpperPart = mstrMsgCode & mstrTblName
        ' The lower part joins the fields in its own order, not the order they are assigned above:
        ' MsgType is followed by Market, Segment and Filler, and only then by Exchange and
        ' Destination. Reordering this expression moves fields within the header.
        mstrHeaderLowerPart = mstrDirection & mstrIntToken & mstrISINNo & mstrInstrumentType & mstrSymbol & mstrSeries & mstrExpiryDate & mstrStrikePrice & mstrOptionType & mstrMsgType & mstrMarket & mstrSegment & mstrFiller & mstrExchange & mstrDestination & mstrToken1 & mstrToken2 & mstrMsgOrgTime & mstrPurpose
        ' Upper bound 24 gives each of the two arrays 25 slots, indexed 0 to 24.
        mstrOrderNameParameters = New String(24) {}
        mstrOrderValuesParameters = New String(24) {}
        gblnEnable2FA_OTP_GA = False
        gintBulkOrderCount = 0
        gstr2FAFileName = ""
        bInterop = "N"
        glnSyncServerCnt = 0
        _isAutoPosition = False
    End Sub

    ''' <summary>
    ''' Walks ValidExhangeIDs and EXCHANGES as parallel arrays by index. Where an ID equals one of
    ''' the seven known *_VALUE constants, the matching EX_* name is replaced by the EXCHANGES entry
    ''' at the same index. IDs that match none are skipped, and a repeated ID lets the later index
    ''' win. If EXCHANGES is shorter than ValidExhangeIDs, the lookup throws
    ''' IndexOutOfRangeException, which nothing here catches.
    ''' </summary>
    Public Sub ReplaceExchangeNames()
        Dim intCount As Integer
        For intCount = 0 To gobjUtilityEMS.ValidExhangeIDs.Length - 1
            ' The ElseIf chain stops at the first match for each index, so each ID updates at most
            ' one EX_* name.
            If gobjUtilityEMS.ValidExhangeIDs(intCount) = Constants.General.EX_ZALVITRO_VALUE Then
                Constants.General.EX_ZALVITRO = gobjUtilityEMS.EXCHANGES(intCount)
            ElseIf gobjUtilityEMS.ValidExhangeIDs(intCount) = Constants.General.EX_NSE_VALUE Then
                Constants.General.EX_NSE = gobjUtilityEMS.EXCHANGES(intCount)
            ElseIf gobjUtilityEMS.ValidExhangeIDs(intCount) = Constants.General.EX_MCX_VALUE Then
                Constants.General.EX_MCX = gobjUtilityEMS.EXCHANGES(intCount)
            ElseIf gobjUtilityEMS.ValidExhangeIDs(intCount) = Constants.General.EX_NCDEX_VALUE Then
                Constants.General.EX_NCDEX = gobjUtilityEMS.EXCHANGES(intCount)
            ElseIf gobjUtilityEMS.ValidExhangeIDs(intCount) = Constants.General.EX_NMCE_VALUE Then
                Constants.General.EX_NMCE = gobjUtilityEMS.EXCHANGES(intCount)
            ElseIf gobjUtilityEMS.ValidExhangeIDs(intCount) = Constants.General.EX_USE_VALUE Then
                Constants.General.EX_USE = gobjUtilityEMS.EXCHANGES(intCount)
            ElseIf gobjUtilityEMS.ValidExhangeIDs(intCount) = Constants.General.EX_DGCX_VALUE Then
                Constants.General.EX_DGCX = gobjUtilityEMS.EXCHANGES(intCount)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Copies six values from the settings file into globals: the connection mode, both broadcast
    ''' addresses, the interactive address, the broadcast mode and the broadcast-over-HTTP flag.
    ''' </summary>
    Public Sub ReadPortsInGlobalVar()

        Dim objConnPorts As ConnPorts = New ConnPorts()

        Try
            ' The globals are blanked before reading. If ReadPorts throws, they stay empty and
            ' False instead of keeping values from an earlier call.
            gstrConnectionMode = String.Empty
            gstrBroadcastReceiveIP = String.Empty
            gstrBroadcastServerIP = String.Empty
            gstrInteractiveIP = String.Empty
            gstrBroadcastMode = String.Empty
            gblnBroadcastOverHTTP = False

            objConnPorts.ReadPorts(gstrCurrSettingsFile)

            gstrConnectionMode = objConnPorts.ConnectionMode
            gstrBroadcastReceiveIP = objConnPorts.BroadcastReceiveIP
            gstrBroadcastServerIP = objConnPorts.BroadcastServerIP
            gstrInteractiveIP = objConnPorts.InteractiveIP
            gstrBroadcastMode = objConnPorts.BroadcastMode
            gblnBroadcastOverHTTP = objConnPorts.BroadCastOverHTTP

        Catch exp As Exception
            ' A failure is written only to the console, not the log, and the caller is not told.
            Console.WriteLine(exp.Message)
        Finally
            objConnPorts = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Reads the theme name and two pipe-separated colour lists. The first list holds nine integers
    ''' as three RGB triples: indices 0 to 2 are the minor colour, 3 to 5 the first major gradient
    ''' and 6 to 8 the second. The font list holds one triple. For example, a list beginning
    ''' 10|20|30 sets gintMinorR to 10, gintMinorG to 20 and gintMinorB to 30.
    ''' </summary>
    Public Sub ReadColorSettingsInGlobalVars()

        Dim objThemeSetting As UtilityThemeSetting = New UtilityThemeSetting()

        Try
            Dim strThemeArrayRGBs As String()
            Dim strThemeArrayFontRGBs As String()

            objThemeSetting.ReadSettings()
            gstrTheme = objThemeSetting.StrTheme
            ' Split keeps empty entries, so a doubled separator yields an empty string, and CInt
            ' throws on it.
            strThemeArrayRGBs = objThemeSetting.StrThemeRGBs.Split(CChar("|"))

            ' A list with fewer than nine parts, or a part that is not numeric, throws. The catch
            ' logs it; components already assigned keep their new values, and the rest keep their
            ' previous ones, which are zero from the constructor.
            gintMinorR = CInt(strThemeArrayRGBs(0).ToString())
            gintMinorG = CInt(strThemeArrayRGBs(1).ToString())
            gintMinorB = CInt(strThemeArrayRGBs(2).ToString())

            gintMajorGrade1R = CInt(strThemeArrayRGBs(3).ToString())
            gintMajorGrade1G = CInt(strThemeArrayRGBs(4).ToString())
            gintMajorGrade1B = CInt(strThemeArrayRGBs(5).ToString())

            gintMajorGrade2R = CInt(strThemeArrayRGBs(6).ToString())
            gintMajorGrade2G = CInt(strThemeArrayRGBs(7).ToString())
            gintMajorGrade2B = CInt(strThemeArrayRGBs(8).ToString())

            ' The font list is parsed only after all nine theme components succeed, and it needs
            ' at least three parts.
            strThemeArrayFontRGBs = objThemeSetting.StrThemeFontRGBs.Split(CChar("|"))

            gintFontR = CInt(strThemeArrayFontRGBs(0).ToString())
            gintFontG = CInt(strThemeArrayFontRGBs(1).ToString())
            gintFontB = CInt(strThemeArrayFontRGBs(2).ToString())

        Catch exp As Exception
            Infrastructure.Logger.WriteLog("Error in ReadThemeSettingsInGlobalVars : " & exp.Message)
        Finally
            objThemeSetting = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Loads the connection settings file into the connection-parameter object and into globals:
    ''' server and proxy, FTP location and file names, lock and logout intervals, HTTP timeout,
    ''' compression, secure connection, combined MBP and multicast. It then overrides WEB_* address
    ''' properties from App.config.
    ''' </summary>
    Public Sub ReadSettingsInGlobalVars()

        Dim objConnSettings As ConnSettings = New ConnSettings()
        Try

            ' Reads the file named by gstrCurrSettingsFile. The constructor leaves that name
            ' empty, so the caller must set it first.
            objConnSettings.ReadSettings(gstrCurrSettingsFile)

            gobjUtilityConnParameters = Utilities.UtilitiesHelper.UtilityConnParameters.GetInstance
            gobjUtilityConnParameters.SERVER = objConnSettings.Server
            gobjUtilityConnParameters.PROXYSERVER = objConnSettings.ProxyServer
            gobjUtilityConnParameters.PROXYPORT = objConnSettings.ProxyPort
            gobjUtilityConnParameters.PROXYSOCKSPORT = objConnSettings.ProxySocksPort
            gobjUtilityConnParameters.PROXYUSER = objConnSettings.ProxyUser
            gobjUtilityConnParameters.PROXYPASSWORD = objConnSettings.ProxyPassword

            gblnVSATUser = objConnSettings.VSATUser
            gstrFtpServer = objConnSettings.FtpServer
            gstrFtpUserName = objConnSettings.FtpUserName
            gstrFtpPassword = objConnSettings.FtpPassword
            gstrFtpPath = objConnSettings.FtpPath
            gstrFtpMastersFileName = objConnSettings.FtpMastersFileName
            gstrFtpScreensFileName = objConnSettings.FtpScreensFileName
            gstrFtpCommoditiesFileName = objConnSettings.FtpCommoditiesFileName
            ' The masters' HTTP download (Masters.zip) is served at the application server's address.
            gstrHttpScriptFileLocation = If(objConnSettings.UseSecureHTTP, "https://", "http://") & objConnSettings.Server
            'Lock Interval
            glngLockInterval = objConnSettings.LockInterval

            'Logout Interval 
            glngLogOutInterval = objConnSettings.LogOutTime

            'HTTP Timeout 
            gintHTTPTimeOut = objConnSettings.HTTPTimeOut
            ' The same timeout is also pushed to the shared HttpTimeOut of GetDataForStocks, so
            ' both follow the file.
            DataForStocks.GetDataForStocks.HttpTimeOut = objConnSettings.HTTPTimeOut

            'Use HTTP Compression 
            gblnHTTPCompressed = objConnSettings.HTTPCompressed

            'Use Secure Connection
            gblnSecureConnection = objConnSettings.UseSecureHTTP

            'Use Socket Compression 
            SocketCompressionType = objConnSettings.SocketCompression

            ' Combined MBP 
            gblnCombinedMBP = objConnSettings.CombinedMBP
            gblnConnSettCombinedMBP = objConnSettings.CombinedMBP ' Added to check whether the CombinedMBP is changed in Application settings

            ' A new data object replaces the global one once the timeout above has been set. The
            ' secure-connection flag is assigned just below, after this object is created.
            gobjGetDataForStocks = GetNewDataForStocksObject()

            ' Both branches write the flag to the shared class and to the parameter object, so
            ' neither keeps a value from an earlier read.
            If gblnSecureConnection Then
                DataForStocks.GetDataForStocks.Use_SecureConnection = True
                gobjUtilityConnParameters.UserSecureHTTP = True
            Else
                DataForStocks.GetDataForStocks.Use_SecureConnection = False
                gobjUtilityConnParameters.UserSecureHTTP = False
            End If


            ' Multicast in the settings file marks direct broadcast as configured.
            gblnDirectBroadcastConfigured = objConnSettings.Multicast

            ' The report and web addresses (GUI.Constants.WEB_*) are the App.config keys of their names.
            For Each lobjAddress As Reflection.PropertyInfo In GetType(GUI.Constants).GetProperties().Where(Function(p) p.Name.StartsWith("WEB_"))
                ' SetValue with Nothing as the target sets a shared property of GUI.Constants.
                ' Only keys present in AppSettings override; absent keys leave the property as it
                ' was. A property that cannot take a String makes SetValue throw, which ends the
                ' loop and lands in the catch below.
                If Configuration.ConfigurationManager.AppSettings(lobjAddress.Name) IsNot Nothing Then lobjAddress.SetValue(Nothing, Configuration.ConfigurationManager.AppSettings(lobjAddress.Name))
            Next

        Catch exp As Exception
            ' On a failure, settings assigned before it keep their new values and later ones keep
            ' their old values; the exception is only logged.
            Infrastructure.Logger.WriteLog("Error in ReadSettingsInGlobalVars : " & exp.Message)
        Finally
            objConnSettings = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Runs on every state change of the masters connection. While the main window is not closing,
    ''' it creates the connection if the global is Nothing and reopens it if it is Closed. Other
    ''' states fall through, including the Open raised by its own reopen. It reads the global, not
    ''' sender. Any exception, including a failed reopen, is swallowed without a log, and the
    ''' connection is left as it is.
    ''' </summary>
    Public Sub OnSQLMastersConnStateChanged(ByVal sender As Object, ByVal e As StateChangeEventArgs)
        Try
            ' During shutdown gblnMDIClosing is True, so a connection that closes then stays
            ' closed.
            If gblnMDIClosing = False Then
                If gobjSQLMastersConn Is Nothing Then
                    LocalDbUtilitySQL.OpenDatabase(gobjSQLMastersConn, "Masters_Express", "")
                ElseIf gobjSQLMastersConn.State = ConnectionState.Closed Then
                    gobjSQLMastersConn.Open()
                End If
            End If
        Catch exp As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same reopen rule as the masters handler, for the screens database connection.
    ''' </summary>
    Public Sub OnSQLScreensConnStateChanged(ByVal sender As Object, ByVal e As StateChangeEventArgs)
        Try
            If gblnMDIClosing = False Then
                If gobjSQLScreensConn Is Nothing Then
                    LocalDbUtilitySQL.OpenDatabase(gobjSQLScreensConn, "Screens_Express", "")
                ElseIf gobjSQLScreensConn.State = ConnectionState.Closed Then
                    gobjSQLScreensConn.Open()
                End If
            End If
        Catch exp As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same reopen rule, for the global user-screen-fields database connection.
    ''' </summary>
    Public Sub OnSQLGlobalUserScreensConnStateChanged(ByVal sender As Object, ByVal e As StateChangeEventArgs)
        Try
            If gblnMDIClosing = False Then
                If gobjSQLGlobalUserScreensConn Is Nothing Then
                    LocalDbUtilitySQL.OpenDatabase(gobjSQLGlobalUserScreensConn, "UserScreenFields_Express", "")
                ElseIf gobjSQLGlobalUserScreensConn.State = ConnectionState.Closed Then
                    gobjSQLGlobalUserScreensConn.Open()
                End If
            End If
        Catch exp As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same reopen rule, for the main transaction connection. Creating it opens the per-user
    ''' transaction database by the logged-in user's id under the application's startup folder, so
    ''' gobjUtilityLoginDetails must already be set.
    ''' </summary>
    Public Sub OnTransactionConnStateChange(ByVal sender As Object, ByVal e As StateChangeEventArgs)
        Try
            If gblnMDIClosing = False Then
                'Check whether transaction connection is Nothing or not
                If gobjTransactionConn Is Nothing Then
                    LocalDbUtilitySQL.OpenUserSpecificDatabase(gobjTransactionConn, gobjUtilityLoginDetails.UserId, Constants.General.DATABASE_TRANSACTION, System.Windows.Forms.Application.StartupPath, "")
                ElseIf gobjTransactionConn.State = ConnectionState.Closed Then
                    'Reopen Transaction Conn, if Closed
                    gobjTransactionConn.Open()
                End If
            End If
        Catch exp As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same rule, for the order connection, which opens the same per-user transaction database.
    ''' </summary>
    Public Sub OnOrdTransactionConnStateChanged(ByVal sender As Object, ByVal e As StateChangeEventArgs)
        Try
            If gblnMDIClosing = False Then
                'Check whether transaction connection is Nothing or not
                If gobjOrdTransactionConn Is Nothing Then
                    LocalDbUtilitySQL.OpenUserSpecificDatabase(gobjOrdTransactionConn, gobjUtilityLoginDetails.UserId, Constants.General.DATABASE_TRANSACTION, System.Windows.Forms.Application.StartupPath, "")
                ElseIf gobjOrdTransactionConn.State = ConnectionState.Closed Then
                    'Reopen Transaction Conn, if Closed
                    gobjOrdTransactionConn.Open()
                End If
            End If
        Catch exp As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same rule, for the quote-entry connection to the per-user transaction database.
    ''' </summary>
    Public Sub OnQuoteEntryTransactionConnStateChanged(ByVal sender As Object, ByVal e As StateChangeEventArgs)
        Try
            If gblnMDIClosing = False Then
                'Check whether transaction connection is Nothing or not
                If gobjQuoteEntryConn Is Nothing Then
                    LocalDbUtilitySQL.OpenUserSpecificDatabase(gobjQuoteEntryConn, gobjUtilityLoginDetails.UserId, Constants.General.DATABASE_TRANSACTION, System.Windows.Forms.Application.StartupPath, "")
                ElseIf gobjQuoteEntryConn.State = ConnectionState.Closed Then
                    'Reopen Transaction Conn, if Closed
                    gobjQuoteEntryConn.Open()
                End If
            End If
        Catch exp As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same rule, for the trade-book connection.
    ''' </summary>
    Public Sub OnTrdTransactionConnStateChanged(ByVal sender As Object, ByVal e As StateChangeEventArgs)
        Try
            If gblnMDIClosing = False Then
                'Check whether trade book transaction connection is Nothing or not
                If gobjTrdTransactionConn Is Nothing Then
                    LocalDbUtilitySQL.OpenUserSpecificDatabase(gobjTrdTransactionConn, gobjUtilityLoginDetails.UserId, Constants.General.DATABASE_TRANSACTION, System.Windows.Forms.Application.StartupPath, "")
                ElseIf gobjTrdTransactionConn.State = ConnectionState.Closed Then
                    'Reopen Trade Book Transaction Conn, if Closed
                    gobjTrdTransactionConn.Open()
                End If
            End If
        Catch exp As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same rule, for the net-position connection.
    ''' </summary>
    Public Sub OnNetTransactionConnStateChanged(ByVal sender As Object, ByVal e As StateChangeEventArgs)
        Try
            If gblnMDIClosing = False Then
                If gobjNetTransactionConn Is Nothing Then
                    LocalDbUtilitySQL.OpenUserSpecificDatabase(gobjNetTransactionConn, gobjUtilityLoginDetails.UserId, Constants.General.DATABASE_TRANSACTION, System.Windows.Forms.Application.StartupPath, "")
                ElseIf gobjNetTransactionConn.State = ConnectionState.Closed Then
                    gobjNetTransactionConn.Open()
                End If
            End If
        Catch exp As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same rule, for gobjLTPUpdConn.
    ''' </summary>
    Public Sub OnLTPUpdConnStateChanged(ByVal sender As Object, ByVal e As StateChangeEventArgs)
        Try
            If gblnMDIClosing = False Then
                If gobjLTPUpdConn Is Nothing Then
                    LocalDbUtilitySQL.OpenUserSpecificDatabase(gobjLTPUpdConn, gobjUtilityLoginDetails.UserId, Constants.General.DATABASE_TRANSACTION, System.Windows.Forms.Application.StartupPath, "")
                ElseIf gobjLTPUpdConn.State = ConnectionState.Closed Then
                    gobjLTPUpdConn.Open()
                End If
            End If
        Catch exp As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same rule, for the user screen fields connection, which opens DATABASE_USER_SCREEN_FIELDS
    ''' rather than the transaction database.
    ''' </summary>
    Public Sub OnUserScreenFieldsConnStateChanged(ByVal sender As Object, ByVal e As StateChangeEventArgs)
        Try
            If gblnMDIClosing = False Then
                If gobjUserScreenFieldsConn Is Nothing Then
                    LocalDbUtilitySQL.OpenUserSpecificDatabase(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, Constants.General.DATABASE_USER_SCREEN_FIELDS, System.Windows.Forms.Application.StartupPath, "")
                ElseIf gobjUserScreenFieldsConn.State = ConnectionState.Closed Then
                    gobjUserScreenFieldsConn.Open()
                End If
            End If
        Catch exp As Exception

        End Try
    End Sub

    ''' <summary>
    ''' A ZALRORO user's session keeps its stores on the local SQL Server Express: after the login
    ''' each connection (the masters' too, for the scrip lookups) is opened, reopened by its handler
    ''' above whenever it closes, and the tables of the orders, trades, their messages, the margin
    ''' positions (with the net position's views over them and what those join) and the quote
    ''' strategies are made where missing.
    ''' </summary>
    Public Sub OpenSQLExpressConnections()
        ' This is read before the Try. If gobjUtilityLoginDetails is Nothing, the
        ' NullReferenceException reaches the caller instead of being logged.
        Dim llngUserId As Long = gobjUtilityLoginDetails.UserId
        Dim lstrPath As String = System.Windows.Forms.Application.StartupPath
        Try
            ' Six separate connections to the same per-user transaction database, one per global,
            ' so each global has its own connection. They open in order, and the first failure
            ' skips everything after it.
            LocalDbUtilitySQL.OpenUserSpecificDatabase(gobjTransactionConn, llngUserId, Constants.General.DATABASE_TRANSACTION, lstrPath, "")
            LocalDbUtilitySQL.OpenUserSpecificDatabase(gobjOrdTransactionConn, llngUserId, Constants.General.DATABASE_TRANSACTION, lstrPath, "")
            LocalDbUtilitySQL.OpenUserSpecificDatabase(gobjQuoteEntryConn, llngUserId, Constants.General.DATABASE_TRANSACTION, lstrPath, "")
            LocalDbUtilitySQL.OpenUserSpecificDatabase(gobjTrdTransactionConn, llngUserId, Constants.General.DATABASE_TRANSACTION, lstrPath, "")
            LocalDbUtilitySQL.OpenUserSpecificDatabase(gobjNetTransactionConn, llngUserId, Constants.General.DATABASE_TRANSACTION, lstrPath, "")
            LocalDbUtilitySQL.OpenUserSpecificDatabase(gobjLTPUpdConn, llngUserId, Constants.General.DATABASE_TRANSACTION, lstrPath, "")
            LocalDbUtilitySQL.OpenUserSpecificDatabase(gobjUserScreenFieldsConn, llngUserId, Constants.General.DATABASE_USER_SCREEN_FIELDS, lstrPath, "")
            ConnectToSQLExpressScreens()
            ' The masters connection is opened before it is handed to UtilityScritSql and before
            ' ConnectToSQLExpressMasters runs.
            LocalDbUtilitySQL.OpenDatabase(gobjSQLMastersConn, "Masters_Express", "")
            UtilitiesHelper.UtilityScritSql.MastersConnection = gobjSQLMastersConn
            ConnectToSQLExpressMasters()
            ' Handlers are attached only after every connection is open, so the first opens do not
            ' trigger them. Nothing prevents a second call: running this method twice attaches
            ' each handler twice. A connection still Nothing makes AddHandler throw, which is
            ' logged and skips the table checks.
            AddHandler gobjSQLMastersConn.StateChange, AddressOf OnSQLMastersConnStateChanged
            AddHandler gobjTransactionConn.StateChange, AddressOf OnTransactionConnStateChange
            AddHandler gobjOrdTransactionConn.StateChange, AddressOf OnOrdTransactionConnStateChanged
            AddHandler gobjQuoteEntryConn.StateChange, AddressOf OnQuoteEntryTransactionConnStateChanged
            AddHandler gobjTrdTransactionConn.StateChange, AddressOf OnTrdTransactionConnStateChanged
            AddHandler gobjNetTransactionConn.StateChange, AddressOf OnNetTransactionConnStateChanged
            AddHandler gobjLTPUpdConn.StateChange, AddressOf OnLTPUpdConnStateChanged
            AddHandler gobjUserScreenFieldsConn.StateChange, AddressOf OnUserScreenFieldsConnStateChanged
            AddHandler gobjSQLScreensConn.StateChange, AddressOf OnSQLScreensConnStateChanged
            ' Order matters here. The Trade function check follows its table, and CheckViews runs
            ' after the tables it reads. Auto-quote orders use the quote-entry connection, and
            ' their view check follows their table.
            ZALRORO.Order.OpenTable(gobjTransactionConn, llngUserId, lstrPath, True)
            ZALRORO.Trade.OpenTable(gobjTransactionConn, llngUserId, True)
            ZALRORO.OrderTradeMessage.OpenTable(gobjTransactionConn, llngUserId, lstrPath, True)
            ZALRORO.MarginPosition.OpenTable(gobjTransactionConn, llngUserId, True)
            ZALRORO.StartOfDayPositions.OpenTable(gobjTransactionConn, llngUserId, True)
            ZALRORO.CurrentMarketByPrice.OpenTable(gobjTransactionConn, llngUserId, True)
            ZALRORO.Trade.CheckFunction(gobjTransactionConn, llngUserId, True)
            ZALRORO.NetPositions.CheckViews(gobjTransactionConn, llngUserId, lstrPath, 0, True)
            ZALRORO.AutoQuoteOrder.OpenTable(gobjQuoteEntryConn, llngUserId, lstrPath, True)
            ZALRORO.AutoQuoteOrder.CheckView(gobjQuoteEntryConn, llngUserId, True)
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error in OpenSQLExpressConnections : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' A ZALRORO user's orders are kept in the local store as the trades are: those the server has
    ''' after the newest one stored there are fetched and stored (Order.PerformDeltaDownload).
    ''' </summary>
    Public Sub DownloadZALROROOrders()
        ' All three downloads lock gobjTransactionConn, so they run one at a time, and the id read
        ' by GetMAXId cannot change through another of them before the fetch. If the connection is
        ' Nothing, SyncLock throws ArgumentNullException, which is logged like any other failure.
        Try
            SyncLock gobjTransactionConn
                Dim lobjOrder As New ZALRORO.Order
                ' A new Order object is built on each call, so nothing is carried over from an
                ' earlier download.
                lobjOrder.PerformDeltaDownload(gobjTransactionConn, gobjGetDataForStocks, gobjUtilityLoginDetails.UserId, CStr(ZALRORO.Order.GetMAXId(gobjTransactionConn)), "", 0)
            End SyncLock
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error in DownloadZALROROOrders : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' A ZALRORO user's net positions are read from the margin positions of the local store: those
    ''' changed on the server after the newest one stored are fetched and stored
    ''' (MarginPosition.PerformDeltaDownload).
    ''' </summary>
    Public Sub DownloadZALROROMarginPositions()
        ' Same lock and delta rule as DownloadZALROROOrders, for margin positions.
        Try
            SyncLock gobjTransactionConn
                Dim lobjMarginPosition As New ZALRORO.MarginPosition
                lobjMarginPosition.PerformDeltaDownload(gobjTransactionConn, gobjGetDataForStocks, gobjUtilityLoginDetails.UserId, CStr(ZALRORO.MarginPosition.GetMAXId(gobjTransactionConn)), "", 0)
            End SyncLock
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error in DownloadZALROROMarginPositions : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' A ZALRORO user's trades are kept in the local store: those the server has after the newest
    ''' one stored there are fetched and stored with their messages (Trade.PerformDeltaDownload).
    ''' </summary>
    Public Sub DownloadZALROROTrades()
        ' Same lock and delta rule, for trades.
        Try
            SyncLock gobjTransactionConn
                Dim lobjTrade As New ZALRORO.Trade
                lobjTrade.PerformDeltaDownload(gobjTransactionConn, gobjGetDataForStocks, gobjUtilityLoginDetails.UserId, CStr(ZALRORO.Trade.GetMAXId(gobjTransactionConn)), "", 0)
            End SyncLock
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error in DownloadZALROROTrades : " & ex.Message)
        End Try
    End Sub

End Module
