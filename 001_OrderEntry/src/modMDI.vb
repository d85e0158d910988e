Imports System.Threading
Imports System.IO
Imports Finisar.SQLite
Imports SocketConnection
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Data.SqlClient


Partial Module modMDI

#Region " WIN32 API's "

    ''' <summary>
    ''' Reports whether mouse or keyboard messages are waiting in the calling thread's queue, so it
    ''' tells nothing when called from a thread that owns no windows.
    ''' </summary>
    Public Declare Function GetInputState Lib "user32" () As Integer
    ''' <summary>
    ''' SetFocus only moves focus to a window attached to the calling thread's message queue, so it
    ''' works only on the UI thread; it returns the previously focused handle, or IntPtr.Zero on
    ''' failure. Being Private, only this module's parts can call it.
    ''' </summary>
    Private Declare Function Putfocus_Main Lib "user32" Alias "SetFocus" (ByVal hwnd As IntPtr) As IntPtr
    ''' <summary>
    ''' The empty body never runs; calls go to kernel32 Beep, which takes frequency in hertz and
    ''' duration in milliseconds and blocks the caller until the sound ends, so a 200 ms beep on the
    ''' UI thread freezes it for 200 ms. With SetLastError, Marshal.GetLastWin32Error gives the
    ''' cause when it returns False.
    ''' </summary>
    <System.Runtime.InteropServices.DllImport("kernel32.dll", SetLastError:=True)> Public Function Beep(ByVal freq As Integer, ByVal duration As Integer) As Boolean
    End Function

#End Region

#Region "Variable declaration"

    ''' <summary>
    ''' Typed as Object, so member calls on these are late bound and checked only at run time, which
    ''' needs Option Strict Off in any file that calls them.
    ''' </summary>
    Public oXL As Object
    Public oAddin As Object

    Public gobjLoginStatusThread As System.Threading.Thread
    Public gfrmZALRORODeltaStatus As frmZALRORODeltaDownloadStatus
    Public gobjFrmZALROROSummary As ZALRORO.frmZALROROSummary
    Public gfrmScripAdd As frmScripAdd
    Public gfrmOptionAid As frmOptionAid

    Public gobjUtilityConnParameters As Utilities.UtilitiesHelper.UtilityConnParameters
    Public gobjUtilityLoginDetails As Utilities.UtilitiesHelper.UtilityLoginDetails
    Public gobjUtilityEMS As Utilities.UtilitiesHelper.UtilityEMS
    Public gobjUtilityScript As Utilities.UtilitiesHelper.UtilityScript
    Public gobjUtilitySQLScript As Utilities.UtilitiesHelper.UtilityScritSql
    Public gobjContractInfo As Utilities.ContractBase
    Public gobjEXCEL_MACRO_NM As String
    Public glstrLoginId As String

    Public gobjSPEAKASYNC As String

    Public glbIsOrdBookOwnOnF3 As Boolean
    Public glbIsTrdBookOwnOnF8 As Boolean
    Public glbOrderQtyBlnkOnOpen As Boolean
    Public glbSymDisableInOrdEntry As Boolean
    Public glbDefProInAuction As Boolean


    Public gobjUserAlertController As UserAlertsController
    ''' <summary>
    ''' ObservableCollection raises CollectionChanged on whichever thread changes it and has no
    ''' locking, so an add from a message thread reaches bound handlers off the UI thread unless
    ''' marshalled.
    ''' </summary>
    Public gobjUserAlertsHit As ObservableCollection(Of UserAlertHitNotification)

    Public Const MESSAGE_STRING As String = "MESSAGE"
    Public Const MESSAGECOUNT_STRING As String = "MESSAGECOUNT"

    ''' <summary>
    ''' As a Const, the value is compiled into each place that uses it; another assembly reading it
    ''' keeps the old value until rebuilt.
    ''' </summary>
    Public Const EXE_VERSION As String = "5.0024"

    ''' <summary>
    ''' A bare file name opened as is resolves against the current working directory, which need not
    ''' be the executable's folder.
    ''' </summary>
    Public Const LAST_LOGGED_USER_FILE As String = "LastLoggedUser.txt"

    'This is associated with BBF
    Public Const CURRENT_SETTINGS_FILE As String = "CurrentConnSettings.txt"
    Public gstrCurrSettingsFile As String

    'If any settings changed on branch level ie. branch properties changed ,then downloads the client masters on terminal login only if ths flag is true.
    ' choice : whether or not to download master on login from branch based on settings change. By default false.
    Public gblnDownloadClientMasterOnLogin As Boolean
    Public gblnMDIChild As Boolean                  ' Should terminal open as MDI Child
    Public gblnResizeMainWindow As Boolean          ' Resize Main window to fits it's child window
    Public gblnAutoShowExchangeTime As Boolean 'Shows Server Time/Physical computer time
    Public gstrDefaultKeyMap As String              ' KeyMaps configuration
    Public gstrMyTitle As String                    ' Title of the frmMDI (appears at the top left of form)
    Public gstrSebiRegNo As String                  ' SEBI registration no of the trading member
    ''' <summary>
    ''' A variable despite the constant-style name; it stays False until settings assign it.
    ''' </summary>
    Public DEFAULT_WINDOWS As Boolean               ' Restores/Saves each child window as per database/file settings
    Public gblnFloatingIndices As Boolean           ' Instead of docked Index window, display it as individual window
    Public gblnShowAdminOrderTradeMessages As Boolean
    Public gblnIsFloatingIndicesVisible As Boolean  ' If floating index does not appear when you move pointer over taskbar icon then set this to true
    Public gblstrVendorCode As String               'used in the hierarchy structure of market watch for the .dat file creation
    Public gintHighlightedDecInMBPMW As Integer
    Public gintBSECOMMDecInMBPMW As Integer
    Public gblnCombinedMBP As Boolean
    Public gblnConnSettCombinedMBP As Boolean
    Public gblnMastersDownloadInprocess As Boolean
    Public gblnSingleOrderEntry As Boolean
    Public gobjInteractiveMessageFont As String
    Public gobjIndicesFont As String

    Public gstrBUYConfirmMsgColor As String
    Public gstrSELLConfirmMsgColor As String
    Public gstrBUYTradeMsgColor As String
    Public gstrSELLTradeMsgColor As String

    Public gobjMBPBuyForeColor As String
    Public gobjMBPSellForeColor As String
    Public gobjMBPBuyBackColor As String
    Public gobjMBPSellBackColor As String

    Public gblnTimeInStatusStripDefault As Boolean

    Public gstrTimeInStatusStripForeColor As String
    Public gstrTimeInStatusStripBackColor As String

    Public gstrAccountPrefix As String
    Public gstrRptAccountPrefix As String

    Public gblnSetBlankBankOfficeId As Boolean

    Public glngScripSearchTimeDelayInMilliSeconds As Long
    Public glngUserSearchTimeDelayInMilliSeconds As Long

    Public gblnSearchByLoginId As Boolean
    Public gblnSearchByFirstName As Boolean
    Public gblnSearchByLastName As Boolean

    Public gobjCharts As Hashtable                          ' Keeps Reference of all opened chart objects

    Public gblnShowFormBackColor As Boolean
    Public gblnShowButtonBackColor As Boolean
    Public gblnShowSingleLineBroadCast As Boolean
    Public gblnSetSingleLineFontonly As Boolean
    Public gblnShowExchangeMesages As Boolean
    Public gblnShowTabBackColor As Boolean

    ''' <summary>
    ''' Color is a structure, so an unassigned one is Color.Empty with alpha 0 and draws as
    ''' transparent.
    ''' </summary>
    Public gobjTabSelectedColorGrad1 As System.Drawing.Color
    Public gobjTabSelectedColorGrad2 As System.Drawing.Color
    Public gobjTabDeSelectedColorGrad1 As System.Drawing.Color
    Public gobjTabDeSelectedColorGrad2 As System.Drawing.Color

    ''' <summary>
    ''' An SQLiteConnection runs one command at a time; code on different threads using the same
    ''' connection has to take turns under a lock.
    ''' </summary>
    Public gobjGlobalUserScreeFieldsConnection As SQLiteConnection

    Public gstrDefaultIndices As String
    Public gstrSetFocusOnControl As String

    Public gblnAlwaysOpenAllInNetPos As Boolean
    Public gblnAlwaysOpenAllInOrdEntry As Boolean

    Public gbln6LakhSeriesAlert As Boolean
    Public gblnScripCode5LakhPrefix As Boolean

    Public gblnOADefFocusNo As Boolean
    Public gblnCloseOnSubmit As Boolean
    Public gblnEnableDPRCheck As Boolean

    Public gblnBeepOnReject As Boolean

    Public gblnIsAdminMenu As Boolean

    Public mblnIsLegRefresh_MultiLeg As Boolean
    Public mblnIsEQRefresh_MultiLeg As Boolean
    Public mblnIsBSEderRefresh_MultiLeg As Boolean
    Public mblnIsNSEDerRefresh_MultiLeg As Boolean
    Public mblnIsZALVITROCurrRefresh_MultiLeg As Boolean

    Public gobjfrmmultilegorderEntry As frmMultilegOrderEntryPanel

    Public gfrmOnlineMTMPL As frmMTMPL
    Public gfrmGabAnalysis As frmGrabAnalysis

    Public gstrLastLogin As String                              ' For showing last login information

    'Keeps track of ShowWebChart setting
    Public gblnShowWebChart As Boolean

    ''' <summary>
    ''' The leading backslash lets this be appended straight to a folder path; passed to
    ''' Path.Combine instead, it counts as rooted and the folder part is dropped.
    ''' </summary>
    Public Const CHART_EXE_BO_FILE_NAME As String = "\BusinessLogic.data"

    Private mintChartExeProcId As Integer
    Private mintNewsPlusExeProcId As Integer

    Public gstrExchLimitMemType As String
    Public gstrExchLimitTrdCd As String

    Public gblnIsNowModel As Boolean
    Public gfrmFloatingOrder As frmFloatingOrder
    Public gfrmEQFloatingOrder As frmFloatingOrder
    Public gfrmDERVFloatingOrder As frmFloatingOrder
    Public gfrmDeptOrderEntry As frmDeptOrderEntryPanel
    Public gobjFastOrderPanel As frmFastOrderEntryPanel 'For fast order entry
    Public gfrmRepoOrderEntry As frmRepoOrderEntry
    Public gfrmOFS As frmOFS

    Public gblnUseConsizedMWMsg As Boolean

    Public gblnConnectedToServerEntered As Boolean
    Public gblnZALROROSummary_DownloadComplete As Boolean
    Public gblStartDownloadingZALROROSummary As Boolean

    Public gblnUse_ISIN_4_CombinedMBP As Boolean
    Public gblnDisallowSquareOFFForClearingMember As Boolean
    Public gblnDisallowOrderEntryForSelfFOR_C_OR_T As Boolean
    Public gblnSecureConnection As Boolean

    Public gblnIsMasterFormOpen As Boolean

    Public gblnIS_USE As Boolean
    Public gblnIS_BOLTPlus As Boolean

    Public gblnDirectBroadcastConfigured As Boolean
    Public gstrDirectBroadcastIP As String
    ''' <summary>
    ''' The port is held as text and must be parsed to an integer from 0 to 65535 before a socket
    ''' can use it, whereas gintServerSocketPort is already an Integer.
    ''' </summary>
    Public gstrDirectBroadcastPort As String
    'Name of the file that store information for that particular user
    Public gstruserMWColorFile As String
    'variable for storing Zalroro userName.
    Public gstrZALRORO_UserName As String
    'variable for storing Zalroro password.
    Public gstrZALRORO_Password As String

    'Hashtable of ActiveStrategies from the Quote Application imported into BackOffice
    Public gobjActiveStrategyCache As Hashtable

    '////////////////////////////////////////////////////////////////////////////////
    'To configure broadcast variable
    ' if IVRS configured then no MBP and Interactive & Broadcast messages will be received at fromt-end, but instead all messages
    ' will be saved in MESSAGE table 
    Public gblnIVRS_Configured As Boolean

    '-----------End of IVRS configuration------------------------------------

    'variable name for auto quote entry.
    Public gblnAutoQuoteEntry As Boolean

    Public gobjMstrsFTP As Downloads.clsFTP


    ''' <summary>
    ''' RunWorkerAsync throws InvalidOperationException while IsBusy is True, so a second start has
    ''' to check IsBusy first. When created on the UI thread, ProgressChanged and RunWorkerCompleted
    ''' are raised back on that thread.
    ''' </summary>
    Public gobjScriptMasterBW As BackgroundWorker
    Public gobjLDBBW As BackgroundWorker
    Public gobjClientMasterDownload As BackgroundWorker

    Public gblnPartialClientDownload As Boolean
    Public gblnFullClientDownload As Boolean
    Public gblnRowSelectionChangeOnAutoRefresh As Boolean

    Public gblnDefaultOpenSearchPanelInBooks As Boolean
    Public gblnDefaultOpenSearchPanelInBooksAfterLoadNetPos As Boolean
    Public gblnDefaultOpenSearchPanelInBooksAfterLoadTrades As Boolean
    Public gblnDefaultOpenSearchPanelInBooksAfterLoadOrders As Boolean

    'for notifying user if mastersdownload is complete

    Public gblnMastersDownloadProcessComplete As Boolean

    '; Server Socket configuration variables
    Public gstrServerSocketIP As String
    Public gintServerSocketPort As Integer

    Public Const gstrDirectBcastProcessName As String = "DirectController"
    ''' <summary>
    ''' ArrayList has no internal locking; if the server socket thread and the UI both touch the MBP
    ''' list, access needs ArrayList.Synchronized or a lock.
    ''' </summary>
    Public gobjServerSocket As SocketConnection.ServerSocket
    Public gobjServerMBPColl As System.Collections.ArrayList                  '; Holds MBP for serversocket
    'to disable t group scrips openings from all trading applications        
    Public gblnPromptIf_T_GroupScrip As Boolean

    Public gblnOpenReportsInBrowser As Boolean

    Public gintCurrentConnectionIndex As Integer                       ' Current connection between Backofice and back-end server

    Public gobjExcelOrderColl As Hashtable
    Public gstrLastSavedUserMarginUser As String    ' stores user whose margin was last saved.

    Public gblnFitToColumn As Boolean
    Public gblnFitToHeaderData As Boolean
    Public clkgblnSizeToFit As Boolean
    Public gblnFitToColumnAll As Boolean
    Public gblnFitToHeaderDataAll As Boolean
    Public clkgblnSizeToFitAll As Boolean

    Public ProductInfoApplication As Constants.General.ProductInfo

    Public gblnOpenExcelOrderBook As Boolean 'to open excel while startup
    Public gblnOpenExcelTradeBook As Boolean
    Public gblnOpenExcelNetPosition As Boolean
    Public gblnOpenExcelMBP As Boolean
    Public gintIntrestRate As Integer
    Public gintDividentRate As Integer

    ''' <summary>
    ''' Dictionary keys are compared case-sensitively by default; Add throws ArgumentException on a
    ''' duplicate key and the indexer throws KeyNotFoundException on a missing one, while
    ''' TryGetValue returns False instead.
    ''' </summary>
    Public gdctcollNSEIndices As Dictionary(Of String, String)
    Public gdctcollZALVITROIndices As Dictionary(Of String, String)
    Public gdctcollBSENSEIndices As Dictionary(Of String, String)
    Public gdctcollNSEBSEIndices As Dictionary(Of String, String)
    Public gdctZALVITROKeyNameMapping As Dictionary(Of String, String)
    ''' <summary>
    ''' StreamWriter buffers writes and AutoFlush is False by default, so lines reach the file only
    ''' on Flush, Close or Dispose; ending the process without one loses the buffered tail.
    ''' </summary>
    Public mobjStreamWriter As StreamWriter
    Public gdctIsctiptExcelColl As Dictionary(Of String, Utilities.IScript)
    Public dtCPCodes As DataTable
    Public gOrderTradeNoMap As Hashtable
    Public gblnIsOppositeScripPresentinMW As Boolean
    Public gstrOrdSettings As Hashtable
    Public gstrBcastMap As System.Collections.Hashtable
    Public gblnChkDisableNetposRefreshOnMenuClk As Boolean
    ''' <summary>
    ''' A Hashtable tolerates many readers alongside one writer; two threads writing at once need a
    ''' lock or Hashtable.Synchronized.
    ''' </summary>
    Public gOrderMap As New System.Collections.Hashtable
    Public gTradeMap As System.Collections.Hashtable
    Public gNetPosMap As New System.Collections.Hashtable
    Public glnAvgPrcDec As Integer
    Public glintFilterTimeout As Integer
    Public changefontstring As String
    Public intNoOfLegs As Short
    Public gfrmPleaseWait As PleaseWait
    Public gbLtdMsgSend As Boolean
    Public gbAllInMemory As Boolean
    Public glnBCASTQueueCNT As Integer

    Public lobjMultiLegOrderEntryControl As MultiLegOrderEntryControl
    Public lobjMultiLegOrderEntryControl1 As MultiLegOrderEntryControl
    Public lobjMultiLegOrderEntryControl2 As MultiLegOrderEntryControl
    Public lobjMultiLegOrderEntryControl3 As MultiLegOrderEntryControl

    Public mblnZALVITRODerEQMultilegThreadComplete As Boolean
    Public mblnZALVITROCurrMultilegThreadComplete As Boolean
    'For Direct Broadcast
    Public gobjTickerNSE As Ticker
    Public gobjTickerZALVITRO As Ticker
    'End

    Public glngTickerRequestDelay As Long      '; Represents the Delay between two consecutive broadcast requests for any ticker. It is set in milliseconds and when broadcast comes it resets to false and after the timeout interval broadcast will start again. 

    Public gstrZALROROInstanceName As String

    Public gobjUserAlertConnection As SQLiteConnection


    'for auto update of Last traded price LTP
    Public gobjLTPUpdConn As SqlConnection
    Public gobjTransactionConn As SqlConnection
    'for user screen fields update for 2nd connection
    Public gobjUserScreenFieldsConn As SqlConnection


    Public gobjUserTransConn As SQLiteConnection 'SQLite global transaction variable

    ''' <summary>
    ''' An ADO.NET connection is not meant to be shared between threads, and without Multiple Active
    ''' Result Sets a SqlConnection allows one open DataReader at a time, so order, trade, net
    ''' position and quote work on separate connections do not block each other.
    ''' </summary>
    Public gobjOrdTransactionConn As SqlConnection
    Public gobjQuoteEntryConn As SqlConnection
    Public gobjTrdTransactionConn As SqlConnection
    Public gobjNetTransactionConn As SqlConnection
    'Connection pools for masters, screens and global user screens
    Public gobjSQLMastersConn As SqlConnection
    Public gobjSQLScreensConn As SqlConnection
    Public gobjSQLGlobalUserScreensConn As SqlConnection

    Public gblnShowDownloadScriptsWarningOnLogin As Boolean
    Public gfrmExchangeTime As frmExchangeTime
    'gblnSaveWindowLocationAndState - Store and load window location at terminal restart
    Public gblnSaveWindowLocationAndState As Boolean

    '---------------------Speculative------------------------------------------
    Public gblnSpeculative As Boolean

    Public gobjBusinessLogic As Utilities.BusinessLogic

    Public Const DOWNLOAD_APP_EXE_NAME As String = "DownloaderApp.exe"
    Public Const UPDATES_FOLDER_NAME As String = "UpdateFiles"
    Public Const MODE_STRING As String = "MODE"
    Public Const PROXY_STRING As String = "PROXY"

    Public Const UsefullLinksFile As String = "UsefullLinks.txt"

    '-----------------------------Brokerage details form pop up-----------------
    'This brokerage details form display customers brokerage details on MW.
    Public gfrmBrokerageDetails As frmBrokerageDetails

    Public gblnProfiles As Boolean
    Public gblnRolesAndActions As Boolean

    Public gobjMyCustomSetting As GUI.MyCustomSetting
    Public gobjKeyMapController As KeyMaps.KeyMapController   ' KeyMaps

    Public gobjDeniedHash As ArrayList
    Public gobjGrantHash As ArrayList
    Private wc As Crownwood.Magic.Docking.WindowContent
    Public mblnDockpnlstate As Boolean     ' For Logout from Login screen

    Public gblnUseForceFullReconnect As Boolean

    '/////////////////////////////////////////////////////////////////////////
    'Variables for company config file
    '/////////////////////////////////////////////////////////////////////////

    Public gblnShowOrderSent As Boolean
    Public gblnFreezeOrderKeyBooks As Boolean
    Public gblnFreezeTradeKeyBooks As Boolean
    Public gblnFreezeNetPotnBooks As Boolean
    Public gblnFreezeBooks As Boolean
    Public gblnFocusMWfrmBks As Boolean
    Public gblnShowSquareOffInNetPosition As Boolean
    Public gblnShowCancelAllInOrderBook As Boolean
    Public gblnUSEColorReports As Boolean
    Public gstrListViewColor As String

    Public gintOrderDelayTime As Long
    Public gblnBroadcastMessageLog As Boolean
    Public gblnSensexMessageLog As Boolean
    Public gstrSensexMessageLogCreationTime As String
    Public gblnInteractiveMessageLog As Boolean

    Public gblnIsAtsMarketWatchOpen As Boolean

    Public glngMaxUserInDropDown As Long
    Public glngMaxUserCollCount As Long

    Public gblnIsMenuHeightExtended As Boolean
    'Remarks
    Public glstRemarksColl As List(Of String)

    'Multi leg market watch forms
    Public gfrmMarketWatch As List(Of frmMultiLegMW)


    'Columns of Exchange
    Public gstrBuyPriceColNm As String
    Public gstrBorrowPriceColNm As String
    Public gstrBuyQtyColNm As String
    Public gstrSellPriceColNm As String
    Public gstrLendPriceColNm As String
    Public gstrSellQtyColNm As String
    Public gstrSymbolColNm As String
    Public gintNoOfMWOpen As Short

    'Form References
    Public gfrmMDIMain As frmMDI
    Public gfrmMarketByPrice As frmMarketByPrice
    Public gfrmMarketByPrice1 As frmMarketByPrice    'NSEFO
    Public gfrmMarketByPrice2 As frmMarketByPrice    'BSEFO
    Public gfrmAuctionMBP As frmAuctionMBP
    Public gfrmBSEEGRAuctionMBP As frmBSEEGRAuctionMBP
    Public lobjfrmCorporateInfo As frmCorporateInfo
    Public gfrmCombinedMarketByPrice As frmCombinedMBP
    Public gfrmDetailsSecurityContract As GUI.cmpForm
    Public gfrmClientMessages As frmClientMessages
    Public gfrmAdminMessages As frmAdminMessages
    Public gfrmBroadCastMessages As frmClientMessages
    Public gfrmExchMessages As frmUserAlertMessages
    Public gfrmMarketAlerts As frmMarketAlerts

    ''' <summary>
    ''' A Hashtable lookup on a missing key returns Nothing rather than throwing, so callers must
    ''' test for Nothing before casting the entry to a form.
    ''' </summary>
    Public gfrmMstrChilds As Hashtable
    Public gfrmSwitchPopupWinColl As List(Of GUI.cmpForm)
    Public gfrmPopupWinColl As Hashtable
    Public gstrActivePopupWin As String
    Public gintActivePopUpTabIndex As Integer

    'Form to display when right clicked in Strategies listview (comeing from Quote)
    Public gobjfrmQuoteStrategies As frmQuoteStrategies

    '//////////////////////////////////////////////////////////////////////////////
    Public gblnIsMBPActive As Boolean
    Public gblnIsNetPosActive As Boolean
    Public gblnIsOrdBkActive As Boolean
    Public gblnIsTrdBkActive As Boolean
    Public gblnIsFIXAddScrip As Boolean
    '//////////////////////////////////////////////////////////////////////////////
    'Variable for maintaing number of open market watch 
    Public gintNumberOfMarketWatch As Integer
    'variable for maximum number of market watch creatable
    Public gintMaxNoOfMWsCreatable As Integer


    ''' <summary>
    ''' Declared as a variable, not a constant, so it reads zero until set at run time; a limit
    ''' check made before that sees a limit of zero.
    ''' </summary>
    Public MAX_NO_OF_MARKET_WATCHES_OPEN As Integer
    Public MAX_MARKET_WATCH_TOKENS_PER_MW As Integer

    'collection of indices sorted by name
    Public gobjSortedIndicesByName As ArrayList
    'form reference for frmIndices
    Public gobjfrmIndices As frmIndices
    'form reference for index
    Public gobjfrmIndicesChart As frmIndicesChart

    Public gobjSQLLiteScreensCon As SQLiteConnection
    Friend gobjSQLLiteUserScreenFieldsCon As SQLiteConnection

    Public glngMaxOEId As Long
    Public glngMaxTRId As Long
    Public glngMAXMPSequenceId As Long
    Public glngMAXUDSequenceId As Long

    'Below variable are added for ZALRORO portfolio purpose
    Public gblnZALROROSelf As Boolean
    Public gblnZALROROAll As Boolean
    Public gblnProOrders As Boolean
    Public gblnInstitutionalOrders As Boolean

    Public gblnMarketWatchLocal As Boolean
    Public gblnRefreshBooksOnBroadcast As Boolean 'Real time Net position
    Public gblnRefreshMTM As Boolean 'For MTM portfolio
    Public gblnOnlineMTMPL As Boolean 'For MTM PL

    ' Sort watch on symbol entered for that watch
    Public gblnDisplaySelectedContractInAdd As Boolean
    Public gobjMarketWatchColl As ZALRORO.LocalMarketWatch.MarketWatchCollection
    Public gobjIndexMarketWatchColl As ZALRORO.LocalMarketWatch.MarketWatchCollection
    Public gobjIndustrialMarketWatchColl As ZALRORO.LocalMarketWatch.MarketWatchCollection

    Public BROKER_ID As String

    ' For logging into database
    Public gblnDownloadStatus As Boolean
    Public gblnShowOrderDetails As Boolean

    'This variable is used for when the user right clicks on a row on a Relative Market watch and clicks on "Open Contract Group"
    'This contains the Category Exchange Market value of this contract group
    Public gstrCatExMkt As String

    'This variable is used for when the user right clicks on a row on a Relative Market watch and clicks on "Open Contract Group"
    'This contains the DealerCalendar Exchange for this contract group
    Public gstrDealCerExp As String

    '/////////////////////////////////////////////////////////////////////
    '       Following are variable used for default setting of values
    '/////////////////////////////////////////////////////////////////////
    Public gstrCMSymbol As String   'Contains NSE - Sym - Series or ZALVITRO - Sym - Grp
    Public gstrCMSeries As String   'Contains NSE Series and ZALVITRO - Grp
    Public gstrCMExchange As String


    Public gstrDefaultExchange As String

    Public gblnIsSettingsChanged As Boolean
    '/////////////////////////////////////////////////////////////////////

    ' Who's Who Enhancment

    ' for default trigger pic is to be set on order entry
    ' not put price when default settings
    Public gblnUseDefaultDQPercent As Boolean
    Public gblnUseDefaultDQ As Boolean
    Public gblnUseDefaultQuantity As Boolean
    Public gblnUseDefaultPrice As Boolean
    Public gblnUseDefaultProtectionPercentage As Boolean

    '/////////////////////////////////////////////////////////////////////////
    'This is a cash market specific Key.
    '/////////////////////////////////////////////////////////////////////////
    Public gstrCMKey As String

    Public glngCMToken As Long
    Public glngFNOToken As Long

    'This is fno specific
    Public gstrFNOInstrumentName As String
    Public gstrFNOSymbol As String
    Public gstrFNOExpiryDate As String
    Public gstrFNOStrikePrice As String
    Public gstrFNOOptionType As String
    'Exchange
    Public gstrFNOExchange As String

    'SEGMENTS
    'Variable used for current selection of user
    Public gintCurrentSegment As Integer

    'Active Market Watch
    Public gfrmActiveMarketWatch As frmMultiLegMW

    'HTTP Compressed global variable
    Public gintHTTPTimeOut As Integer
    Public gbln100Continues As Boolean
    Public gblnHTTPCompressed As Boolean
    Public gobjHTTPHelper As HTTPRequestHelper.HTTPHelper

    'Used for throttling the VSAT users by adding some delay
    Public gblnVSATUser As Boolean

    ' Variable holds GetDataForStocks class within IG context
    Public gobjGetDataForStocks As DataForStocks.GetDataForStocks

    ''' <summary>
    ''' Each path starts with "/", so it is joined to a server base that has no trailing slash; if
    ''' resolved through Uri against a base that has a path, the leading slash replaces that path.
    ''' </summary>
    Public Const URL_SERVER_PARAMETERS As String = "/ParametersServlet"
    Public Const URL_LOGIN As String = "/LoginServlet"
    Public Const URL_MENUIds_FETCH As String = "/GetActionsForUser"
    Public Const URL_AUTHMODE As String = "/AuthenticationMode"
    Public Const URL_AUTHLOGIN As String = "/AuthenticationLogin"
    Public mintOTPCounter As Integer

    Public gstrHttpScriptFileLocation As String

    Public gstrVersion As String
    Public gblnMultipleBrokerEdition As Boolean

    ' Date when the Server time was downloaded
    Public gdteServerDate As Date
    Public gdteNSEDate As Date
    Public gdteZALVITRODate As Date

    'For changing the background colours
    '-----------------------------------
    Public gintMajorGrade1R As Integer
    Public gintMajorGrade1G As Integer
    Public gintMajorGrade1B As Integer
    Public gintMajorGrade2R As Integer
    Public gintMajorGrade2G As Integer
    Public gintMajorGrade2B As Integer
    Public gintMinorR As Integer
    Public gintMinorG As Integer
    Public gintMinorB As Integer
    '-----------------------------------

    'FORE COLOUR:
    Public gintFontR As Integer
    Public gintFontG As Integer
    Public gintFontB As Integer
    Public gstrTheme As String

    ' Use which is stored in the config file
    Public gstrFtpServer As String
    Public gstrFtpUserName As String
    Public gstrFtpPassword As String
    Public gstrFtpPath As String 'ftp setting default path
    Public gstrFtpMastersFileName As String
    Public gstrFtpScreensFileName As String
    Public gstrFtpCommoditiesFileName As String
    'Order related Values
    Public gstrMaxOrderQuantity As String
    Public gstrMaxOrderValue As String
    Public gstrMinOrderQuantity As String

    'variable added for default order settings

    Public glngDefaultQuantity As Long
    Public glngDefaultDisclosedQuantity As Long
    Public glngDQPercentage As Long
    ''' <summary>
    ''' Held as Double, a price such as 0.05 is stored approximately; round before testing two
    ''' prices for equality.
    ''' </summary>
    Public glngDefaultPrice As Double
    Public glngDefaultProtectionPercentage As Double
    Public gblnDefaultSettingOfProClientIfApplicable As Boolean
    Public gblnDefaultSettingOfDelivery As Boolean

    'Message alert in connection panel under terminal settings
    Public gblnShowAdminPopUp As Boolean

    'Order Confirmation PopUp setting
    Public gblnDisableConfirmationPopUp As Boolean
    'Order Trade Beep Setting
    Public gblnBeepOnTrade As Boolean
    Public gblnDownloadAllTradesOnQuery As Boolean
    'Trigger Beep Setting
    Public gblnBeepOnTrigger As Boolean
    'Orders beep Setting
    Public gblnBeepOnOrder As Boolean
    'Interactive Order Ack/Reject Setting
    Public gblnInteractiveOrderResponse As Boolean

    'Used Variable to Diable GateWay Server Definition through .config file.
    Public gblnOrderGatewayOff As Integer

    'Variable holds setting from Options-> Terminal Settings -> Order Settings 
    'Show Order Entry Form section -> OrderEntryPanel Checkbox.
    Public gblnShowFastOrderEntryPanel As Boolean

    Public gstrOrdRetentionStatus As String
    '1) If above value is empty, then the setting for retaining entire orders in Order book is disabled
    '2) Any other character inside above variable means, there is date-time value inside it for eg "2008-11-18,10:23:57".

    'Traders should be provided with a facility to order entry from 
    'the market watch on double click on a custom combination of keys instead of using function keys function like B, S for call and P, C for Put

    Public gblnDoNotCloseMWonLock As Boolean
    Public gblnControlOnOrderEntry As Boolean
    Public gblnCustomOrderEntryKeys As Boolean
    Public gstrOrderKey1 As String
    Public gstrOrderKey2 As String
    Public gblnOrderEntryOnCustomKeyCombination As Boolean
    Public gblnOpenInTab As Boolean
    Public gblnIsInterOp As Boolean

    ' Price Type and Volume Type should be configurable for arbitrage algo in Auto Arbitrage.
    Public gstrArbitrageOrderPriceType As String
    Public gstrArbitrageOrderVolumeType As String
    Public gstrArbitrageOrderVolumeValue As String


    'Threads related to connections and receving broadcast
    Public gobjConnectThread As System.Threading.Thread
    Public gobjManageMessageThread As System.Threading.Thread
    Public gobjManageDirectBcastThread As System.Threading.Thread
    Public gobjBroadCastMessagePumpThread As System.Threading.Thread
    ''' <summary>
    ''' Nothing until sized with ReDim, so looping over it before then throws
    ''' NullReferenceException.
    ''' </summary>
    Public gobjBroadCastMessagePumpAdditionalThreads() As System.Threading.Thread
    Public gobjInteractiveMessagePumpThread As System.Threading.Thread
    Public gobjExcelAndChartMsgMessagePumpThread As System.Threading.Thread
    Public gobjConnectOverHTTP As System.Threading.Thread
    Public gobjHBThread As System.Threading.Thread
    Public gobjDirectBroadcastReceiveThread As Thread
    Public gobjBroadcastReceiveThread As Thread

    Public gstrConnectionMode As String
    Public gstrBroadcastMode As String
    Public gblnBroadcastOverHTTP As Boolean

    'Socket used for receiving Direct Broadcast
    Public gobjReceiveDirectBroadcastSocket As SocketHelper

    'Socket used for receiving broadcast
    Public gobjReceiveSocket As SocketHelper

    'Socket used for Heart beating
    Public gobjHBSocket As SocketHelper

    Public gstrDirectBroadcastReadingServerIP As String
    Public gstrBroadcastServerIP As String

    Public gstrBroadcastReceiveIP As String

    Public gblnSendOrderOverInteractiveIP As Boolean
    Public gblnOrdOverTCP As Boolean
    Public gblnBooksOverTCP As Boolean

    Public gstrInteractiveIP As String
    Public gobjInteractiveThread As System.Threading.Thread
    Public gobjInteractiveSocket As SocketHelper

    Public gobjExcelSocketThread As System.Threading.Thread
    Public gobjExcelSocket As SocketHelper

    Public gintSocketPoolFreqInteractive As Integer
    Public gintSocketPoolFreqBroadcast As Integer

    'This variable is connection postion on HTTP or Tomcat
    Public gblnConnectOnHTTP As Boolean
    Public gblnStopHTTPThread As Boolean

    'string array to store the parameters passed to the web server
    Public mstrBroadcastParameterNames() As String
    Public mstrBroadcastParameterValues() As String


    'Added to populate market watch for IG
    Public gobjAddArbitrageMarketWatchTokens_Tomcat As System.Threading.Thread

    Public Thread_PopulateSymbol As System.Threading.Thread

    'Variable to sorted no. of message
    Public gMaxMessagesCount As Integer
    Public gintMWThreasholdValue_Close As Integer
    Public gintMWThreasholdValue_open As Integer


    Public gblnMDIClosing As Boolean
    Public gblnTerminalLocked As Boolean
    Public gdteLastTime As DateTime

    Public gstrPassword As String
    Public gstrTransactionPwd As String
    ' Lock Out  Variables

    Public glngLockInterval As Long
    Public glngLogOutInterval As Long

    'real time symbol change
    Public gobjZALVITRO_EQ_Symbols() As String
    Public gobjNSE_EQ_Symbols() As String
    Public gobjZALVITRO_EQ_CompanyNames() As String
    Public gobjNSE_EQ_CompanyNames() As String
    Public gobjZALVITRO_EGR_Symbols() As String
    Public gstrGetRMSExchange As String
    Public gstrGetRMSSegment As String

    ''' <summary>
    ''' These fields exist once for the whole process, not once per call or per message, so two
    ''' threads filling them at the same time overwrite each other's values.
    ''' </summary>
    Private mstrMsgCode As String
    Private mstrTblName As String
    Private mstrDirection As String
    Private mstrIntToken As String
    Private mstrISINNo As String
    Private mstrInstrumentType As String
    Private mstrSymbol As String
    Private mstrSeries As String
    Private mstrExpiryDate As String
    Private mstrStrikePrice As String
    Private mstrOptionType As String
    Private mstrMsgType As String
    Private mstrExchange As String
    Private mstrMarket As String
    Private mstrSegment As String
    Private mstrFiller As String
    Private mstrDestination As String
    Private mstrToken1 As String
    Private mstrToken2 As String
    Private mstrMsgOrgTime As String
    Private mstrPurpose As String
    Private mstrHeaderUpperPart As String
    Private mstrHeaderLowerPart As String

    'Code added for changes in Excel related communication
    Private mobjSocketExcelAndChartMsgQueue As System.Collections.Queue
    Public gobjSync_ExcelAndChartMsgQueue As System.Collections.Queue

    ''' <summary>
    ''' Being Private, only code inside this module can add handlers to or raise this event.
    ''' </summary>
    Private Event ForceFullExcelOrderSent As ForceFullExcelOrderSentEventHandler
    ''' <summary>
    ''' Same pairing rule: the name at index i goes with the value at index i.
    ''' </summary>
    Private mstrOrderNameParameters() As String
    Private mstrOrderValuesParameters() As String

    'Code added for changes in Excel related communication ends here

    ' static variable is added to enable and disable dual authentication after login
    Public gblnEnable2FA_OTP_GA As Boolean
    Public gintBulkOrderCount As Integer
    Public gblnEnable2FA As Boolean
    'customize 2FA qr code image path
    Public gstr2FAFileName As String
    'customize 2FA qr code image download path
    Public gstrCustomizeImagedownloadPath As String
    Public gblnRetainLastLoginInfo As Boolean
    'variable for countinous server socket conection
    Public bInterop As String
    Public glnSyncServerCnt As Integer

    ' Chart 3D setting
    Private _is3DEnable As Boolean
    Private _isClustered As Boolean
    Private _intInclination As Integer
    Private _intPerspective As Integer
    Private _intRotation As Integer
    Private _intWallWidth As Integer
    Private _isRightAngleAxes As Boolean
    Private _intPointDepth As Integer
    Private _intPointGapDepth As Integer

    ' Chart Size
    Private _isAutoPosition As Boolean
    Private _posistionX As Integer
    Private _posistionY As Integer
    Private _posistionHeight As Integer
    Private _posistionWidth As Integer

    Private _innrtPosistionX As Integer
    Private _innerPosistionY As Integer
    Private _innrePosistionHeight As Integer
    Private _innerPosistionWidth As Integer
#End Region

End Module
