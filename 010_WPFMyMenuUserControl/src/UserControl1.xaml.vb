' Exposes a ribbon-style menu as a WPF user control that reports each menu action to the hosting
' window through a separate public event. A host subscribes only to the events it cares about and
' supplies the behavior itself. The Friend WithEvents fields name the ribbon, its quick-access
' toolbar buttons, the header label and the nested application-menu items. InitializeComponent
' loads the compiled markup once, guarded by _contentLoaded. During loading, WPF calls back into
' the Connect implementation, which only records that loading has happened. An instance must be
' initialized before its ribbon fields are used.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class UserControl1
    Inherits System.Windows.Controls.UserControl
    Implements System.Windows.Markup.IComponentConnector

    ''' <summary>
    ''' Each event here uses its own named delegate type rather than a shared EventHandler, so a
    ''' host handler must match ProductHelp_ClickedEventHandler's exact signature. That holds
    ''' whether the handler is attached with AddHandler or through a Handles clause on a WithEvents
    ''' variable typed as UserControl1. Changing that delegate's parameters breaks every existing
    ''' handler at compile time.
    ''' </summary>
    Public Event ProductHelp_Clicked As ProductHelp_ClickedEventHandler
    ''' <summary>
    ''' Visual Basic allows RaiseEvent only inside the declaring class, including its other partial
    ''' parts. The host can subscribe to DealerTerminalHelp_Clicked but can never raise it, so any
    ''' code that fires a menu action has to live in UserControl1.
    ''' </summary>
    Public Event DealerTerminalHelp_Clicked As DealerTerminalHelp_ClickedEventHandler
    ''' <summary>
    ''' Raising an event that has no subscribers is a no-op in Visual Basic, because RaiseEvent
    ''' checks the backing delegate for Nothing first. A host that ignores SIP_Clicked therefore
    ''' sees nothing happen when the item is chosen, and no exception is thrown.
    ''' </summary>
    Public Event SIP_Clicked As SIP_ClickedEventHandler
    ''' <summary>
    ''' ExchangeReport_Clicked, ExchangeLimit_Clicked, ExchangeStatus_Clicked and
    ''' ExchangeTime_Clicked are four independent events. Subscribing to one does not deliver the
    ''' others, even though the names share a prefix.
    ''' </summary>
    Public Event ExchangeReport_Clicked As ExchangeReport_ClickedEventHandler

    ''' <summary>
    ''' For a field-like event, the compiler generates a private backing delegate field named after
    ''' the event with Event appended, here ExchangeLimit_ClickedEvent. No other member of this
    ''' class, in any partial part, may use that name. The field stays Nothing until the first
    ''' AddHandler.
    ''' </summary>
    Public Event ExchangeLimit_Clicked As ExchangeLimit_ClickedEventHandler
    ''' <summary>
    ''' Handlers attached to ContactUs_Clicked run synchronously on the thread that raises the
    ''' event, one after another in the order they were added. For a click raised from the ribbon
    ''' that is the WPF UI thread, so a slow handler freezes the menu until it returns.
    ''' </summary>
    Public Event ContactUs_Clicked As ContactUs_ClickedEventHandler
    ''' <summary>
    ''' DP_Clicked is separate from MyDP_Clicked, DPTransfer_Clicked, MaintainDPAccount_Clicked and
    ''' DownloadDPRelease_Clicked further down. A host wiring one of them receives nothing from the
    ''' others.
    ''' </summary>
    Public Event DP_Clicked As DP_ClickedEventHandler

    ''' <summary>
    ''' SpreadHelp_Clicked and SpreadOrder_Clicked share a prefix but are unrelated events with
    ''' different delegate types.
    ''' </summary>
    Public Event SpreadHelp_Clicked As SpreadHelp_ClickedEventHandler
    ''' <summary>
    ''' DownloadClientMasters_Clicked differs from DownloadMasters_Clicked and
    ''' ViewClientMasters_Clicked. A host that wants all three actions must subscribe to each one
    ''' separately.
    ''' </summary>
    Public Event DownloadClientMasters_Clicked As DownloadClientMasters_ClickedEventHandler
    ''' <summary>
    ''' If one handler of SyncToServer_Clicked throws, the remaining handlers in the invocation list
    ''' do not run. The exception then propagates back to the code that executed RaiseEvent.
    ''' </summary>
    Public Event SyncToServer_Clicked As SyncToServer_ClickedEventHandler
    ''' <summary>
    ''' MTMUser_Clicked and MarkToMarket_Clicked are distinct events, even where a host treats them
    ''' as the same screen.
    ''' </summary>
    Public Event MTMUser_Clicked As MTMUser_ClickedEventHandler
    ''' <summary>
    ''' File_Clicked is a separate event from ContractMarginFile_Clicked. It has no link to the
    ''' individual file menu items such as mntFileExit, which have their own handlers.
    ''' </summary>
    Public Event File_Clicked As File_ClickedEventHandler
    ''' <summary>
    ''' Adding the same handler to Batch_Clicked twice makes it run twice per raise. RemoveHandler
    ''' removes one occurrence at a time, so a host that subscribes in a repeatable code path should
    ''' unsubscribe symmetrically.
    ''' </summary>
    Public Event Batch_Clicked As Batch_ClickedEventHandler
    ''' <summary>
    ''' MyMarketWatch_Clicked, MyMarketWatchDef_Clicked, NewMarketWatch_Clicked,
    ''' MultipleMarketWatch_Clicked and MarketWatchTest_Clicked are independent events. Each needs
    ''' its own subscription.
    ''' </summary>
    Public Event MyMarketWatch_Clicked As MyMarketWatch_ClickedEventHandler
    Public Event MyMarketWatchDef_Clicked As MyMarketWatchDef_ClickedEventHandler
    Public Event NewMarketWatch_Clicked As NewMarketWatch_ClickedEventHandler
    Public Event MultipleMarketWatch_Clicked As MultipleMarketWatch_ClickedEventHandler
    ''' <summary>
    ''' Visual Basic identifiers are case-insensitive, so Myhome_Clicked cannot coexist with a
    ''' MyHome_Clicked in this class. Callers in case-sensitive languages such as C# must use the
    ''' casing exactly as declared here.
    ''' </summary>
    Public Event Myhome_Clicked As Myhome_ClickedEventHandler
    ''' <summary>
    ''' ManualQuoteEntry_Clicked and AutoQuoteEntry_Clicked are separate events, as is
    ''' AutoOrderSlicing_Clicked on the next line. None of them forwards to another.
    ''' </summary>
    Public Event ManualQuoteEntry_Clicked As ManualQuoteEntry_ClickedEventHandler
    Public Event AutoQuoteEntry_Clicked As AutoQuoteEntry_ClickedEventHandler
    Public Event AutoOrderSlicing_Clicked As AutoOrderSlicing_ClickedEventHandler
    ''' <summary>
    ''' Buy_Clicked, Buy_FNOClicked, Buy_FastClicked and the BuyOrderCM/FNO/NMCE/MCX events are all
    ''' distinct. Note that Buy_FNOClicked and Sell_FNOClicked have no underscore before Clicked.
    ''' AddHandler and Handles must use these names exactly as spelled.
    ''' </summary>
    Public Event Buy_Clicked As Buy_ClickedEventHandler
    ''' <summary>
    ''' Sell_Clicked mirrors Buy_Clicked, but the two are independent events. Wiring only the buy
    ''' side leaves sell menu actions unhandled.
    ''' </summary>
    Public Event Sell_Clicked As Sell_ClickedEventHandler
    Public Event Buy_FNOClicked As Buy_FNOClickedEventHandler
    Public Event Sell_FNOClicked As Sell_FNOClickedEventHandler
    ''' <summary>
    ''' Buy_FastClicked and Sell_FastClicked follow the same underscore-less pattern as the FNO
    ''' pair. A host that builds handler names by appending _Clicked will not match them.
    ''' </summary>
    Public Event Buy_FastClicked As Buy_FastClickedEventHandler
    Public Event Sell_FastClicked As Sell_FastClickedEventHandler
    ''' <summary>
    ''' Createbasket_Clicked is spelled with a lowercase b, unlike PlaceBasketOrder_Clicked. Casing
    ''' is irrelevant to Visual Basic callers but must match exactly from case-sensitive languages.
    ''' </summary>
    Public Event Createbasket_Clicked As Createbasket_ClickedEventHandler
    Public Event PlaceBasketOrder_Clicked As PlaceBasketOrder_ClickedEventHandler
    Public Event OddLots_Clicked As OddLots_ClickedEventHandler
    ''' <summary>
    ''' Add6A7A_Clicked is named as it stands. A host must refer to it by this exact identifier.
    ''' </summary>
    Public Event Add6A7A_Clicked As Add6A7A_ClickedEventHandler
    ''' <summary>
    ''' Exercise_Clicked, ExerciseDeliveryNCDEX_Clicked and ListExercise_Clicked are three separate
    ''' events. None of them is raised on behalf of another.
    ''' </summary>
    Public Event Exercise_Clicked As Exercise_ClickedEventHandler
    Public Event ExerciseDeliveryNCDEX_Clicked As ExerciseDeliveryNCDEX_ClickedEventHandler
    Public Event LatestReports_Clicked As LatestReports_ClickedEventHandler
    ''' <summary>
    ''' AddScript_Clicked and DeleteScrip_Clicked differ in spelling, Script versus Scrip. Both must
    ''' be referenced exactly as declared.
    ''' </summary>
    Public Event AddScript_Clicked As AddScript_ClickedEventHandler
    ''' <summary>
    ''' AddContract_Clicked and the exchange-specific Add...Contract events that follow are
    ''' independent. They are also distinct from the ...Contracts_Clicked events further down, which
    ''' use the plural form and have no Add prefix.
    ''' </summary>
    Public Event AddContract_Clicked As AddContract_ClickedEventHandler
    Public Event AddZALVITROCurrencyContract_Clicked As AddZALVITROCurrencyContract_ClickedEventHandler
    Public Event AddNSECurrencyContract_Clicked As AddNSECurrencyContract_ClickedEventHandler
    Public Event AddNCDEXContract_Clicked As AddNCDEXContract_ClickedEventHandler
    Public Event AddNMCEContract_Clicked As AddNMCEContract_ClickedEventHandler
    Public Event AddMCXContract_Clicked As AddMCXContract_ClickedEventHandler
    ''' <summary>
    ''' AddGBOTContracts_Clicked uses the plural Contracts, unlike the other Add...Contract events
    ''' above it. A host must use this exact spelling.
    ''' </summary>
    Public Event AddGBOTContracts_Clicked As AddGBOTContracts_ClickedEventHandler
    Public Event DeleteScrip_Clicked As DeleteScrip_ClickedEventHandler
    ''' <summary>
    ''' Minimize_Clicked, Close_Clicked, Exit_Clicked, LogOut_Clicked, ReConnect_Clicked and
    ''' DisConnect_Clicked are separate events. A host handling Close_Clicked does not automatically
    ''' receive Exit_Clicked or LogOut_Clicked.
    ''' </summary>
    Public Event Minimize_Clicked As Minimize_ClickedEventHandler
    Public Event NewAlert_Clicked As NewAlert_ClickedEventHandler
    Public Event Close_Clicked As Close_ClickedEventHandler
    ''' <summary>
    ''' OpenAdminMessages_Clicked, OpenAlertMessages_Clicked and OpenBroadcastMessages_Clicked are
    ''' distinct from AdminMessages_Clicked and BroadcastMessages_Clicked declared later. The
    ''' Open-prefixed events need their own subscriptions.
    ''' </summary>
    Public Event OpenAdminMessages_Clicked As OpenAdminMessages_ClickedEventHandler
    Public Event OpenAlertMessages_Clicked As OpenAlertMessages_ClickedEventHandler
    Public Event OpenBroadcastMessages_Clicked As OpenBroadcastMessages_ClickedEventHandler
    Public Event ReConnect_Clicked As ReConnect_ClickedEventHandler
    Public Event LogOut_Clicked As LogOut_ClickedEventHandler
    Public Event Exit_Clicked As Exit_ClickedEventHandler
    ''' <summary>
    ''' Place_Clicked is independent of the per-exchange BuyOrder and SellOrder events that follow.
    ''' Each of those has its own delegate type.
    ''' </summary>
    Public Event Place_Clicked As Place_ClickedEventHandler
    ''' <summary>
    ''' The BuyOrder and SellOrder events are split per exchange, CM, FNO, NMCE and MCX, each with
    ''' its own delegate type. A host that handles only the CM pair receives nothing for the other
    ''' exchanges.
    ''' </summary>
    Public Event BuyOrderCM_Clicked As BuyOrderCM_ClickedEventHandler
    Public Event SellOrderCM_Clicked As SellOrderCM_ClickedEventHandler
    Public Event BuyOrderFNO_Clicked As BuyOrderFNO_ClickedEventHandler
    Public Event SellOrderFNO_Clicked As SellOrderFNO_ClickedEventHandler
    Public Event BuyOrderNMCE_Clicked As BuyOrderNMCE_ClickedEventHandler
    Public Event SellOrderNMCE_Clicked As SellOrderNMCE_ClickedEventHandler
    Public Event BuyOrderMCX_Clicked As BuyOrderMCX_ClickedEventHandler
    Public Event SellOrderMCX_Clicked As SellOrderMCX_ClickedEventHandler
    ''' <summary>
    ''' SpreadOrder_Clicked, TwoLeggedOrder_Clicked, ThreeLeggedOrder_Clicked and
    ''' ButterflyOrder_Clicked are separate events, as is MultiLegOrder_Clicked near the end of the
    ''' list.
    ''' </summary>
    Public Event SpreadOrder_Clicked As SpreadOrder_ClickedEventHandler
    Public Event TwoLeggedOrder_Clicked As TwoLeggedOrder_ClickedEventHandler
    Public Event ThreeLeggedOrder_Clicked As ThreeLeggedOrder_ClickedEventHandler
    Public Event ButterflyOrder_Clicked As ButterflyOrder_ClickedEventHandler
    ''' <summary>
    ''' View_Clicked is independent of the individual view-related events that follow, such as
    ''' MyOrderBook_Clicked and MyTradeBook_Clicked.
    ''' </summary>
    Public Event View_Clicked As View_ClickedEventHandler
    ''' <summary>
    ''' MyMargins_Clicked, Margins_Clicked, SpanMargin_Clicked and MarginSummary_Clicked are four
    ''' separate events.
    ''' </summary>
    Public Event MyMargins_Clicked As MyMargins_ClickedEventHandler
    Public Event MyOrderBook_Clicked As MyOrderBook_ClickedEventHandler
    Public Event MyTradeBook_Clicked As MyTradeBook_ClickedEventHandler
    Public Event MyNetPosition_Clicked As MyNetPosition_ClickedEventHandler
    Public Event MyTradeNetPosition_Clicked As MyTradeNetPosition_ClickedEventHandler
    ''' <summary>
    ''' The MySLB events are each separately declared with their own delegate types.
    ''' MySLBNEWTRADEDWD_Clicked must be written exactly as declared.
    ''' </summary>
    Public Event MyInstitutionalTrades_Clicked As MyInstitutionalTrades_ClickedEventHandler
    Public Event MySLBTrades_Clicked As MySLBTrades_ClickedEventHandler
    Public Event MySLBOI_Clicked As MySLBOI_ClickedEventHandler
    Public Event MySLBMktData_Clicked As MySLBMktData_ClickedEventHandler
    Public Event MySLBOIData_Clicked As MySLBOIData_ClickedEventHandler
    Public Event MySLBNEWTRADEDWD_Clicked As MySLBNEWTRADEDWD_ClickedEventHandler
    Public Event MyDP_Clicked As MyDP_ClickedEventHandler
    Public Event DPTransfer_Clicked As DPTransfer_ClickedEventHandler
    ''' <summary>
    ''' ZALVITROAuctions_Clicked, NSEAuctions_Clicked, BSEEGRAuctions_Clicked and AuctionMbp_Clicked
    ''' are independent. One subscription covers only one of them.
    ''' </summary>
    Public Event ZALVITROAuctions_Clicked As ZALVITROAuctions_ClickedEventHandler
    Public Event NSEAuctions_Clicked As NSEAuctions_ClickedEventHandler
    Public Event BSEEGRAuctions_Clicked As BSEEGRAuctions_ClickedEventHandler
    Public Event ListExercise_Clicked As ListExercise_ClickedEventHandler
    Public Event BroadcastMessages_Clicked As BroadcastMessages_ClickedEventHandler
    Public Event AdminMessages_Clicked As AdminMessages_ClickedEventHandler
    Public Event SecurityDetails_Clicked As SecurityDetails_ClickedEventHandler
    Public Event ActivityLog_Clicked As ActivityLog_ClickedEventHandler
    Public Event MessageLog_Clicked As MessageLog_ClickedEventHandler
    Public Event BhavCopy_Clicked As BhavCopy_ClickedEventHandler
    Public Event DetailsSecurityContract_Clicked As DetailsSecurityContract_ClickedEventHandler
    ''' <summary>
    ''' Top20_Clicked and the MostActive, TopGainers, TopLosers, MarketMovement and IndicesByQuarter
    ''' events are each raised on their own. A host wiring a shared report handler still has to
    ''' attach it to each event.
    ''' </summary>
    Public Event Top20_Clicked As Top20_ClickedEventHandler
    Public Event MostActiveByVolume_Clicked As MostActiveByVolume_ClickedEventHandler
    Public Event MostActiveByValue_Clicked As MostActiveByValue_ClickedEventHandler
    Public Event TopGainers_Clicked As TopGainers_ClickedEventHandler
    Public Event TopLosers_Clicked As TopLosers_ClickedEventHandler
    Public Event MarketMovement_Clicked As MarketMovement_ClickedEventHandler
    Public Event IndicesByQuarter_Clicked As IndicesByQuarter_ClickedEventHandler
    Public Event MarketDepth_Clicked As MarketDepth_ClickedEventHandler
    Public Event DownloadTouchLineScripts_Clicked As DownloadTouchLineScripts_ClickedEventHandler
    Public Event AllOrdersandTradeMessages_Clicked As AllOrdersandTradeMessages_ClickedEventHandler
    Public Event NCDEXWarehouseDetails_Clicked As NCDEXWarehouseDetails_ClickedEventHandler
    Public Event NMCEWarehouseDetails_Clicked As NMCEWarehouseDetails_ClickedEventHandler
    ''' <summary>
    ''' OptionsCalculator_Clicked has its own delegate type, so its handler signature is fixed by
    ''' OptionsCalculator_ClickedEventHandler.
    ''' </summary>
    Public Event OptionsCalculator_Clicked As OptionsCalculator_ClickedEventHandler
    Public Event ClientReport_Clicked As ClientReport_ClickedEventHandler
    Public Event ShowTradeTicker_Clicked As ShowTradeTicker_ClickedEventHandler
    Public Event FixedDepositReport_Clicked As FixedDepositReport_ClickedEventHandler
    Public Event InsuranceReport_Clicked As InsuranceReport_ClickedEventHandler
    ''' <summary>
    ''' ArbitragePortfolio_Clicked, Portfolio_Clicked, PortfolioMapping_Clicked and
    ''' MyPortFolio_Clicked are all distinct. MyPortFolio_Clicked carries a capital F that
    ''' case-sensitive callers must reproduce.
    ''' </summary>
    Public Event ListFormula_Clicked As ListFormula_ClickedEventHandler
    Public Event ArbitragePortfolio_Clicked As ArbitragePortfolio_ClickedEventHandler
    Public Event Portfolio_Clicked As Portfolio_ClickedEventHandler
    Public Event PortfolioMapping_Clicked As PortfolioMapping_ClickedEventHandler
    Public Event UploadBulkOrder_Clicked As UploadBulkOrder_ClickedEventHandler
    Public Event SpotPrice_Clicked As SpotPrice_ClickedEventHandler
    Public Event SpanMargin_Clicked As SpanMargin_ClickedEventHandler
    ''' <summary>
    ''' Admin_Clicked is separate from the individual administration events declared after it, such
    ''' as Users_Clicked and EmployeeUsers_Clicked.
    ''' </summary>
    Public Event Admin_Clicked As Admin_ClickedEventHandler
    Public Event Users_Clicked As Users_ClickedEventHandler
    Public Event ZALVITROSurveillance_Clicked As ZALVITROSurveillance_ClickedEventHandler
    Public Event Securities_Clicked As Securities_ClickedEventHandler
    Public Event Contracts_Clicked As Contracts_ClickedEventHandler
    ''' <summary>
    ''' ZALVITROContracts_Clicked, ZALVITROCurrencyContracts_Clicked and the other exchange
    ''' Contracts events are independent of the Add...Contract events above.
    ''' </summary>
    Public Event ZALVITROContracts_Clicked As ZALVITROContracts_ClickedEventHandler
    Public Event ZALVITROCurrencyContracts_Clicked As ZALVITROCurrencyContracts_ClickedEventHandler
    ''' <summary>
    ''' NseCurrencyContracts_Clicked uses the casing Nse, while AddNSECurrencyContract_Clicked uses
    ''' NSE. The difference matters only to case-sensitive callers.
    ''' </summary>
    Public Event NseCurrencyContracts_Clicked As NseCurrencyContracts_ClickedEventHandler
    Public Event NCDEXContracts_Clicked As NCDEXContracts_ClickedEventHandler
    Public Event NMCEContracts_Clicked As NMCEContracts_ClickedEventHandler
    Public Event MCXContracts_Clicked As MCXContracts_ClickedEventHandler
    Public Event GBOTContracts_Clicked As GBOTContracts_ClickedEventHandler
    Public Event Messages_Clicked As Messages_ClickedEventHandler
    Public Event Trades_Clicked As Trades_ClickedEventHandler
    Public Event Orders_Clicked As Orders_ClickedEventHandler
    Public Event Logins_Clicked As Logins_ClickedEventHandler
    Public Event Branch_Clicked As Branch_ClickedEventHandler
    Public Event IPAddress_Clicked As IPAddress_ClickedEventHandler
    Public Event Limits_Clicked As Limits_ClickedEventHandler
    Public Event Margins_Clicked As Margins_ClickedEventHandler
    Public Event UserDeposit_Clicked As UserDeposit_ClickedEventHandler
    Public Event NewUserDeposit_Clicked As NewUserDeposit_ClickedEventHandler
    Public Event AddLimits_Clicked As AddLimits_ClickedEventHandler
    ''' <summary>
    ''' CheckedforClicked breaks the _Clicked suffix pattern used elsewhere in this list. Code that
    ''' finds events by matching on _Clicked will skip it, so it must be referenced by its exact
    ''' name.
    ''' </summary>
    Public Event CheckedforClicked As CheckedforClickedEventHandler
    Public Event UserLevel_Clicked As UserLevel_ClickedEventHandler
    Public Event UserGroupLevel_Clicked As UserGroupLevel_ClickedEventHandler
    Public Event SecurityLevel_Clicked As SecurityLevel_ClickedEventHandler
    Public Event TradingRights_Clicked As TradingRights_ClickedEventHandler
    Public Event MarketWatchTest_Clicked As MarketWatchTest_ClickedEventHandler
    Public Event ListLoginInfo_Clicked As ListLoginInfo_ClickedEventHandler
    Public Event UserPrefExch_Clicked As UserPrefExch_ClickedEventHandler
    ''' <summary>
    ''' SendMessages_Clicked is a single event, shared regardless of which menu item triggers it
    ''' within this control.
    ''' </summary>
    Public Event SendMessages_Clicked As SendMessages_ClickedEventHandler
    Public Event MarginSummary_Clicked As MarginSummary_ClickedEventHandler
    Public Event TurnOverSummary_Clicked As TurnOverSummary_ClickedEventHandler
    Public Event LimitsSummary_Clicked As LimitsSummary_ClickedEventHandler
    Public Event UserExchangeIdentifier_Clicked As UserExchangeIdentifier_ClickedEventHandler
    Public Event EmployeeUsers_Clicked As EmployeeUsers_ClickedEventHandler
    ''' <summary>
    ''' RolesAndActions_Clicked and RolesAndUsers_Clicked are separate, and each takes its own
    ''' delegate type.
    ''' </summary>
    Public Event RolesAndActions_Clicked As RolesAndActions_ClickedEventHandler
    Public Event RolesAndUsers_Clicked As RolesAndUsers_ClickedEventHandler
    Public Event DownloadBankTransaction_Clicked As DownloadBankTransaction_ClickedEventHandler
    Public Event Profiles_Clicked As Profiles_ClickedEventHandler
    Public Event MarkToMarket_Clicked As MarkToMarket_ClickedEventHandler
    Public Event DownloadDepositTransactions_Clicked As DownloadDepositTransactions_ClickedEventHandler
    Public Event DownloadUserPayoutTransaction_Clicked As DownloadUserPayoutTransaction_ClickedEventHandler
    Public Event AddDMATAccountNumber_Clicked As AddDMATAccountNumber_ClickedEventHandler
    Public Event AddUserBankDetails_Clicked As AddUserBankDetails_ClickedEventHandler
    ''' <summary>
    ''' CancelUnsentOrders_Clicked has only the subscribers the host attaches. If none are attached,
    ''' raising it does nothing.
    ''' </summary>
    Public Event CancelUnsentOrders_Clicked As CancelUnsentOrders_ClickedEventHandler
    Public Event SecurityGroupDetails_Clicked As SecurityGroupDetails_ClickedEventHandler
    Public Event UserAlertDetails_Clicked As UserAlertDetails_ClickedEventHandler
    Public Event Status_Clicked As Status_ClickedEventHandler
    Public Event AdminReport_Clicked As AdminReport_ClickedEventHandler
    Public Event UserConfigurations_Clicked As UserConfigurations_ClickedEventHandler
    Public Event ViewClientMasters_Clicked As ViewClientMasters_ClickedEventHandler
    Public Event ErrorRectification_Clicked As ErrorRectification_ClickedEventHandler
    Public Event MaintainBankAccount_Clicked As MaintainBankAccount_ClickedEventHandler
    Public Event MaintainDPAccount_Clicked As MaintainDPAccount_ClickedEventHandler
    Public Event DownloadDPRelease_Clicked As DownloadDPRelease_ClickedEventHandler
    Public Event DownloadPaymentRelease_Clicked As DownloadPaymentRelease_ClickedEventHandler
    Public Event Employee_Clicked As Employee_ClickedEventHandler
    ''' <summary>
    ''' Tools_Clicked is independent of the specific tool events such as KeyMapping_Clicked,
    ''' UserSettings_Clicked and ApplyTheme_Clicked.
    ''' </summary>
    Public Event Tools_Clicked As Tools_ClickedEventHandler
    Public Event TransferFunds_Clicked As TransferFunds_ClickedEventHandler
    Public Event FontColorSetting_Clicked As FontColorSetting_ClickedEventHandler
    Public Event Charts_Clicked As Charts_ClickedEventHandler
    Public Event NewsPlus_Clicked As NewsPlus_ClickedEventHandler
    Public Event Chat_Clicked As Chat_ClickedEventHandler
    Public Event SetParameters_Clicked As SetParameters_ClickedEventHandler
    Public Event OpenKeyMap_Clicked As OpenKeyMap_ClickedEventHandler
    ''' <summary>
    ''' ChangeTransactionPassword_Clicked and ChangePassword_Clicked are distinct events, so
    ''' handling one does not cover the other.
    ''' </summary>
    Public Event ChangeTransactionPassword_Clicked As ChangeTransactionPassword_ClickedEventHandler
    Public Event ContractMarginFile_Clicked As ContractMarginFile_ClickedEventHandler
    Public Event Settings_Clicked As Settings_ClickedEventHandler
    ''' <summary>
    ''' DefaultExchange_Clicked is separate from the per-exchange selection events NSE_Clicked
    ''' through GBOT_Clicked that follow. Each of those must be wired individually.
    ''' </summary>
    Public Event DefaultExchange_Clicked As DefaultExchange_ClickedEventHandler
    Public Event NSE_Clicked As NSE_ClickedEventHandler
    Public Event ZALVITRO_Clicked As ZALVITRO_ClickedEventHandler
    Public Event NCDEX_Clicked As NCDEX_ClickedEventHandler
    Public Event NMCE_Clicked As NMCE_ClickedEventHandler
    Public Event MCX_Clicked As MCX_ClickedEventHandler
    Public Event GBOT_Clicked As GBOT_ClickedEventHandler
    ''' <summary>
    ''' WindowsMDIChild_Clicked and Window_Clicked are separate events. The window-arrangement
    ''' events TileHorizontal, TileVertical and Cascade are separate again.
    ''' </summary>
    Public Event WindowsMDIChild_Clicked As WindowsMDIChild_ClickedEventHandler
    Public Event MyHistory_Clicked As MyHistory_ClickedEventHandler
    Public Event MyPortFolio_Clicked As MyPortFolio_ClickedEventHandler
    Public Event MyPayOut_Clicked As MyPayOut_ClickedEventHandler
    Public Event ELRANIXFunds_Clicked As ELRANIXFunds_ClickedEventHandler
    Public Event ELRANIXStocks_Clicked As ELRANIXStocks_ClickedEventHandler
    Public Event DownloadOrders_Clicked As DownloadOrders_ClickedEventHandler
    Public Event DownloadTrades_Clicked As DownloadTrades_ClickedEventHandler
    Public Event ChangePassword_Clicked As ChangePassword_ClickedEventHandler
    Public Event ChangeAuthenticationImage_Clicked As ChangeAuthenticationImage_ClickedEventHandler
    ''' <summary>
    ''' Each UserControl1 instance has its own set of these events and backing delegates.
    ''' Subscribing to LockTerminal_Clicked on one instance does not affect another instance shown
    ''' elsewhere.
    ''' </summary>
    Public Event LockTerminal_Clicked As LockTerminal_ClickedEventHandler
    Public Event UserSettings_Clicked As UserSettings_ClickedEventHandler
    Public Event ExchangeStatus_Clicked As ExchangeStatus_ClickedEventHandler
    Public Event ZALROROSummary_Clicked As ZALROROSummary_ClickedEventHandler
    Public Event OtherServices_Clicked As OtherServices_ClickedEventHandler
    Public Event DownloadMasters_Clicked As DownloadMasters_ClickedEventHandler
    ''' <summary>
    ''' DownloadUpdates_Clicked and RollBack_Clicked are distinct events.
    ''' </summary>
    Public Event DownloadUpdates_Clicked As DownloadUpdates_ClickedEventHandler
    Public Event KeyMapping_Clicked As KeyMapping_ClickedEventHandler
    ''' <summary>
    ''' UsefullLinks_Clicked keeps the spelling Usefull, as does HandleUsefullMenuClicks. Both names
    ''' must be referenced exactly as declared.
    ''' </summary>
    Public Event UsefullLinks_Clicked As UsefullLinks_ClickedEventHandler
    Public Event CorporateInformation_Clicked As CorporateInformation_ClickedEventHandler
    ''' <summary>
    ''' AddNewLink_Clicked and RemoveSelectedLink_Clicked are independent. A host maintaining a link
    ''' list needs to handle both.
    ''' </summary>
    Public Event AddNewLink_Clicked As AddNewLink_ClickedEventHandler
    Public Event RemoveSelectedLink_Clicked As RemoveSelectedLink_ClickedEventHandler
    Public Event Window_Clicked As Window_ClickedEventHandler
    ''' <summary>
    ''' TileHorizontal_Clicked, TileVertical_Clicked and Cascade_Clicked are raised separately. A
    ''' single host handler must be attached to each one to cover all three.
    ''' </summary>
    Public Event TileHorizontal_Clicked As TileHorizontal_ClickedEventHandler
    Public Event TileVertical_Clicked As TileVertical_ClickedEventHandler
    Public Event Cascade_Clicked As Cascade_ClickedEventHandler
    ''' <summary>
    ''' SaveLayout_Clicked and LoadLayout_Clicked are separate events with separate delegate types.
    ''' </summary>
    Public Event SaveLayout_Clicked As SaveLayout_ClickedEventHandler
    Public Event LoadLayout_Clicked As LoadLayout_ClickedEventHandler
    Public Event Help_Clicked As Help_ClickedEventHandler
    Public Event About_Clicked As About_ClickedEventHandler
    Public Event NewReleaseChanges_Clicked As NewReleaseChanges_ClickedEventHandler
    Public Event Feedback_Clicked As Feedback_ClickedEventHandler
    Public Event TellAFriend_Clicked As TellAFriend_ClickedEventHandler
    Public Event ReleaseNote_Clicked As ReleaseNote_ClickedEventHandler
    Public Event OrderTradeSummary_Clicked As OrderTradeSummary_ClickedEventHandler
    Public Event OrderExecutionSummary_Clicked As OrderExecutionSummary_ClickedEventHandler
    Public Event OFSOrderBulkModificationBook_Clicked As OFSOrderBulkModificationBook_ClickedEventHandler
    Public Event MyPaymentsBook_Clicked As MyPaymentsBook_ClickedEventHandler
    Public Event UserRiskPreferences_Clicked As UserRiskPreferences_ClickedEventHandler
    ''' <summary>
    ''' HandleUsefullMenuClicks and HandleWindowActivate on the next line do not follow the _Clicked
    ''' naming used by the rest of the list. Hosts must subscribe to them by these exact names.
    ''' </summary>
    Public Event HandleUsefullMenuClicks As HandleUsefullMenuClicksEventHandler
    Public Event HandleWindowActivate As HandleWindowActivateEventHandler
    ''' <summary>
    ''' HideMenu_Click ends in _Click rather than _Clicked, so a name built from the _Clicked
    ''' pattern will not compile against it.
    ''' </summary>
    Public Event HideMenu_Click As HideMenu_ClickEventHandler
    Public Event RollBack_Clicked As RollBack_ClickedEventHandler
    ''' <summary>
    ''' MutualFund_Clicked and ZALVITROStarMF_Clicked at the end of this list are separate events.
    ''' Handling one does not cover the other.
    ''' </summary>
    Public Event MutualFund_Clicked As MutualFund_ClickedEventHandler
    ''' <summary>
    ''' OFS_Clicked is separate from OFSOrderBulkModificationBook_Clicked.
    ''' </summary>
    Public Event OFS_Clicked As OFS_ClickedEventHandler
    Public Event ExchangeTime_Clicked As ExchangeTime_ClickedEventHandler
    ''' <summary>
    ''' SingleSingOn_Clicked must be written with this exact spelling in AddHandler or Handles
    ''' clauses.
    ''' </summary>
    Public Event SingleSingOn_Clicked As SingleSingOn_ClickedEventHandler
    Public Event ICDM_Clicked As ICDM_ClickedEventHandler
    ''' <summary>
    ''' ExportToExcel_Clicked, like every event here, holds a strong reference to each subscribed
    ''' handler's target. A host object stays reachable while it remains subscribed and the control
    ''' is alive.
    ''' </summary>
    Public Event ExportToExcel_Clicked As ExportToExcel_ClickedEventHandler
    Public Event DisConnect_Clicked As DisConnect_ClickedEventHandler
    ''' <summary>
    ''' ZALVITROCharts_Clicked and Charts_Clicked are distinct events.
    ''' </summary>
    Public Event ZALVITROCharts_Clicked As ZALVITROCharts_ClickedEventHandler
    Public Event WelcomeLetter_Clicked As WelcomeLetter_ClickedEventHandler
    Public Event IndicesBoard_Clicked As IndicesBoard_ClickedEventHandler
    Public Event AuctionMbp_Clicked As AuctionMbp_ClickedEventHandler
    Public Event ActionWatch_Clicked As ActionWatch_ClickedEventHandler
    Public Event CorporateInfoAnalysis_Clicked As CorporateInfoAnalysis_ClickedEventHandler
    ''' <summary>
    ''' The analytics events GappingUpToday, GappingDownToday, BullishBarReversal,
    ''' BearishBarReversal, New52WeekHighLow, StockLoosingMomentum and StockGainingMomentum are each
    ''' independent. StockLoosingMomentum must be spelled as declared.
    ''' </summary>
    Public Event GappingUpToday_Clicked As GappingUpToday_ClickedEventHandler
    Public Event GappingDownToday_Clicked As GappingDownToday_ClickedEventHandler
    Public Event BullishBarReversal_Clicked As BullishBarReversal_ClickedEventHandler
    Public Event BearishBarReversal_Clicked As BearishBarReversal_ClickedEventHandler
    Public Event MarketStatistics_Clicked As MarketStatistics_ClickedEventHandler
    Public Event New52WeekHighLow_Clicked As New52WeekHighLow_ClickedEventHandler
    Public Event StockLoosingMomentum_Clicked As StockLoosingMomentum_ClickedEventHandler
    Public Event StockGainingMomentum_Clicked As StockGainingMomentum_ClickedEventHandler
    ''' <summary>
    ''' ApplyTheme_Clicked is the only theme event declared. Any distinction between themes must
    ''' travel through the arguments defined by ApplyTheme_ClickedEventHandler.
    ''' </summary>
    Public Event ApplyTheme_Clicked As ApplyTheme_ClickedEventHandler
    ''' <summary>
    ''' MultiLegOrder_Clicked is not tied to the two-legged, three-legged or butterfly order events
    ''' declared earlier.
    ''' </summary>
    Public Event MultiLegOrder_Clicked As MultiLegOrder_ClickedEventHandler
    Public Event ZALVITROStarMF_Clicked As ZALVITROStarMF_ClickedEventHandler


#Region " Variables Declarations "
    '//Menu List
    ''' <summary>
    ''' A class-level Dim is Private in Visual Basic, so none of the fields in this region is
    ''' visible to the host. This one is typed as Object, so its menu-specific members can only
    ''' be reached after a cast or a type test. It is Nothing until assigned.
    ''' </summary>
    Dim mobjappMenuItem As Object
#End Region

#Region " Global Declarations "

#End Region

    '''<summary>
    '''MyRibbon Field
    '''</summary>
    Friend WithEvents MyRibbon As Global.Microsoft.Windows.Controls.Ribbon.Ribbon
    '''<summary>
    '''RQuickToolBar Field
    '''</summary>
    Friend WithEvents RQuickToolBar As Global.Microsoft.Windows.Controls.Ribbon.RibbonQuickAccessToolBar
    '''<summary>
    '''lblHeader Field
    '''</summary>
    Friend WithEvents lblHeader As Global.System.Windows.Controls.Label
    '''<summary>
    '''btnloutQ Field
    '''</summary>
    Friend WithEvents btnloutQ As Global.Microsoft.Windows.Controls.Ribbon.RibbonButton
    '''<summary>
    '''btnHideMenu Field
    '''</summary>
    Friend WithEvents btnHideMenu As Global.Microsoft.Windows.Controls.Ribbon.RibbonButton
    '''<summary>
    '''btndisconnect Field
    '''</summary>
    Friend WithEvents btndisconnect As Global.Microsoft.Windows.Controls.Ribbon.RibbonButton
    '''<summary>
    '''btnreconnectQ Field
    '''</summary>
    Friend WithEvents btnreconnectQ As Global.Microsoft.Windows.Controls.Ribbon.RibbonButton
    '''<summary>
    '''btlockQ Field
    '''</summary>
    Friend WithEvents btlockQ As Global.Microsoft.Windows.Controls.Ribbon.RibbonButton
    '''<summary>
    '''rAppMenu Field
    '''</summary>
    Friend WithEvents rAppMenu As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenu
    '''<summary>
    '''mntFile Field
    '''</summary>
    Friend WithEvents mntFile As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem
    '''<summary>
    '''mntFileLogout Field
    '''</summary>
    Friend WithEvents mntFileLogout As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntFileReconnect Field
    '''</summary>
    Friend WithEvents mntFileReconnect As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntFilelockQ Field
    '''</summary>
    Friend WithEvents mntFilelockQ As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntFileChangePassword Field
    '''</summary>
    Friend WithEvents mntFileChangePassword As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntFileDownloadMasters Field
    '''</summary>
    Friend WithEvents mntFileDownloadMasters As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntFileDownloadClientMaster Field
    '''</summary>
    Friend WithEvents mntFileDownloadClientMaster As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntFileSyncToServer Field
    '''</summary>
    Friend WithEvents mntFileSyncToServer As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntFileMessagelog Field
    '''</summary>
    Friend WithEvents mntFileMessagelog As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntFileExit Field
    '''</summary>
    Friend WithEvents mntFileExit As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntFileMyHomepage Field
    '''</summary>
    Friend WithEvents mntFileMyHomepage As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntFileMultipleMarketWatch Field
    '''</summary>
    Friend WithEvents mntFileMultipleMarketWatch As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntFileDownloadTouchLineScripts Field
    '''</summary>
    Friend WithEvents mntFileDownloadTouchLineScripts As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntMarketEye Field
    '''</summary>
    Friend WithEvents mntMarketEye As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem
    '''<summary>
    '''mntMarketEyeMarketWatch Field
    '''</summary>
    Friend WithEvents mntMarketEyeMarketWatch As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntMarketEyeMarketWatchPro Field
    '''</summary>
    Friend WithEvents mntMarketEyeMarketWatchPro As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntMarketEyeMarketWatchFormula Field
    '''</summary>
    Friend WithEvents mntMarketEyeMarketWatchFormula As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntMarketEyeActionWatch Field
    '''</summary>
    Friend WithEvents mntMarketEyeActionWatch As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntMarketEyeAuctionDetails Field
    '''</summary>
    Friend WithEvents mntMarketEyeAuctionDetails As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem
    '''<summary>
    '''mntMarketEyeZALVITROAuction Field
    '''</summary>
    Friend WithEvents mntMarketEyeZALVITROAuction As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntMarketEyeBSEEGRAuction Field
    '''</summary>
    Friend WithEvents mntMarketEyeBSEEGRAuction As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntMarketEyeNSEAuction Field
    '''</summary>
    Friend WithEvents mntMarketEyeNSEAuction As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntMarketEyeAuctionMbp Field
    '''</summary>
    Friend WithEvents mntMarketEyeAuctionMbp As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntBSEEGRAuctionMbp Field
    '''</summary>
    Friend WithEvents mntBSEEGRAuctionMbp As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntMarketEyeMarketDepth Field
    '''</summary>
    Friend WithEvents mntMarketEyeMarketDepth As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntMarketEyeCharts Field
    '''</summary>
    Friend WithEvents mntMarketEyeCharts As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntMarketEyeIndicesBoard Field
    '''</summary>
    Friend WithEvents mntMarketEyeIndicesBoard As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntMarketEyeSecurityContract Field
    '''</summary>
    Friend WithEvents mntMarketEyeSecurityContract As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntMarketEyeSpanMargin Field
    '''</summary>
    Friend WithEvents mntMarketEyeSpanMargin As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntMarketReport Field
    '''</summary>
    Friend WithEvents mntMarketReport As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem
    '''<summary>
    '''mntMarketReportMostActiveByVolume Field
    '''</summary>
    Friend WithEvents mntMarketReportMostActiveByVolume As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntMarketReportMostActiveByValue Field
    '''</summary>
    Friend WithEvents mntMarketReportMostActiveByValue As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntMarketReportTopGainers Field
    '''</summary>
    Friend WithEvents mntMarketReportTopGainers As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntMarketReportTopLosers Field
    '''</summary>
    Friend WithEvents mntMarketReportTopLosers As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntMarketReportMarketMovement Field
    '''</summary>
    Friend WithEvents mntMarketReportMarketMovement As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntMarketReportIndicesByQuarter Field
    '''</summary>
    Friend WithEvents mntMarketReportIndicesByQuarter As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntMarketReportNew52WeekHighLow Field
    '''</summary>
    Friend WithEvents mntMarketReportNew52WeekHighLow As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntMarketReportMarketStatistics Field
    '''</summary>
    Friend WithEvents mntMarketReportMarketStatistics As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntMarketReportAlertDetails Field
    '''</summary>
    Friend WithEvents mntMarketReportAlertDetails As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntMarketReportCorporateInfoAnalysis Field
    '''</summary>
    Friend WithEvents mntMarketReportCorporateInfoAnalysis As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntMarketAnalytics Field
    '''</summary>
    Friend WithEvents mntMarketAnalytics As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem
    '''<summary>
    '''mntMarketAnalyticsStockGainingMomentum Field
    '''</summary>
    Friend WithEvents mntMarketAnalyticsStockGainingMomentum As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntMarketAnalyticsStockLoosingMomentum Field
    '''</summary>
    Friend WithEvents mntMarketAnalyticsStockLoosingMomentum As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntMarketAnalyticsGappingUpToday Field
    '''</summary>
    Friend WithEvents mntMarketAnalyticsGappingUpToday As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntMarketAnalyticsGappingDownToday Field
    '''</summary>
    Friend WithEvents mntMarketAnalyticsGappingDownToday As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntMarketAnalyticsBullishBarReversal Field
    '''</summary>
    Friend WithEvents mntMarketAnalyticsBullishBarReversal As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntMarketAnalyticsBearishBarReversal Field
    '''</summary>
    Friend WithEvents mntMarketAnalyticsBearishBarReversal As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntOrderEntry Field
    '''</summary>
    Friend WithEvents mntOrderEntry As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem
    '''<summary>
    '''mntOrderEntryBuy Field
    '''</summary>
    Friend WithEvents mntOrderEntryBuy As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntOrderEntrySell Field
    '''</summary>
    Friend WithEvents mntOrderEntrySell As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntOrderEntryBuyDerivatives Field
    '''</summary>
    Friend WithEvents mntOrderEntryBuyDerivatives As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntOrderEntrySellDerivatives Field
    '''</summary>
    Friend WithEvents mntOrderEntrySellDerivatives As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntOrderEntryBatch Field
    '''</summary>
    Friend WithEvents mntOrderEntryBatch As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntOrderEntryMultiLegOrder Field
    '''</summary>
    Friend WithEvents mntOrderEntryMultiLegOrder As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntOrderEntryOddLots Field
    '''</summary>
    Friend WithEvents mntOrderEntryOddLots As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntOrderEntryBasketOrder Field
    '''</summary>
    Friend WithEvents mntOrderEntryBasketOrder As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem
    '''<summary>
    '''mntOrderEntryCreateBasket Field
    '''</summary>
    Friend WithEvents mntOrderEntryCreateBasket As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntOrderEntryPlaceBasketOrder Field
    '''</summary>
    Friend WithEvents mntOrderEntryPlaceBasketOrder As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntOrderEntryOFS Field
    '''</summary>
    Friend WithEvents mntOrderEntryOFS As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntOrderEntry6A7A Field
    '''</summary>
    Friend WithEvents mntOrderEntry6A7A As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntOrderEntryManualQuoteEntry Field
    '''</summary>
    Friend WithEvents mntOrderEntryManualQuoteEntry As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntOrderEntryExercise Field
    '''</summary>
    Friend WithEvents mntOrderEntryExercise As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntView Field
    '''</summary>
    Friend WithEvents mntView As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem
    '''<summary>
    '''mntViewOrderBook Field
    '''</summary>
    Friend WithEvents mntViewOrderBook As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntViewTradeBook Field
    '''</summary>
    Friend WithEvents mntViewTradeBook As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntViewNetPosition Field
    '''</summary>
    Friend WithEvents mntViewNetPosition As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntViewTradeNetPosition Field
    '''</summary>
    Friend WithEvents mntViewTradeNetPosition As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntViewOFSOrderBulkModificationBook Field
    '''</summary>
    Friend WithEvents mntViewOFSOrderBulkModificationBook As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntViewOrderExecutionSummary Field
    '''</summary>
    Friend WithEvents mntViewOrderExecutionSummary As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntViewActivityLog Field
    '''</summary>
    Friend WithEvents mntViewActivityLog As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntViewShowTradeTicker Field
    '''</summary>
    Friend WithEvents mntViewShowTradeTicker As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntViewMTMUser Field
    '''</summary>
    Friend WithEvents mntViewMTMUser As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntViewMargins Field
    '''</summary>
    Friend WithEvents mntViewMargins As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntViewUserStock Field
    '''</summary>
    Friend WithEvents mntViewUserStock As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntViewClientReport Field
    '''</summary>
    Friend WithEvents mntViewClientReport As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntViewDownload Field
    '''</summary>
    Friend WithEvents mntViewDownload As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem
    '''<summary>
    '''mntViewDownloadOrders Field
    '''</summary>
    Friend WithEvents mntViewDownloadOrders As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntViewDownloadTrades Field
    '''</summary>
    Friend WithEvents mntViewDownloadTrades As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntViewZALROROSummary Field
    '''</summary>
    Friend WithEvents mntViewZALROROSummary As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntViewSLB Field
    '''</summary>
    Friend WithEvents mntViewSLB As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem
    '''<summary>
    '''mntViewSLBTrades Field
    '''</summary>
    Friend WithEvents mntViewSLBTrades As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntViewSLBOI Field
    '''</summary>
    Friend WithEvents mntViewSLBOI As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntViewMktData Field
    '''</summary>
    Friend WithEvents mntViewMktData As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntViewOIData Field
    '''</summary>
    Friend WithEvents mntViewOIData As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntViewNEWTRADEDWD Field
    '''</summary>
    Friend WithEvents mntViewNEWTRADEDWD As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntViewOrderTradeSummary Field
    '''</summary>
    Friend WithEvents mntViewOrderTradeSummary As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntViewInstitutionalTrades Field
    '''</summary>
    Friend WithEvents mntViewInstitutionalTrades As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntViewListExercise Field
    '''</summary>
    Friend WithEvents mntViewListExercise As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntViewBhavCopy Field
    '''</summary>
    Friend WithEvents mntViewBhavCopy As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntViewSpotPrice Field
    '''</summary>
    Friend WithEvents mntViewSpotPrice As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntViewWareHouseDetails Field
    '''</summary>
    Friend WithEvents mntViewWareHouseDetails As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem
    '''<summary>
    '''mntViewNCDEXWarehouse Field
    '''</summary>
    Friend WithEvents mntViewNCDEXWarehouse As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntViewNMCEWarehouse Field
    '''</summary>
    Friend WithEvents mntViewNMCEWarehouse As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntViewICDM Field
    '''</summary>
    Friend WithEvents mntViewICDM As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntATS Field
    '''</summary>
    Friend WithEvents mntATS As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem
    '''<summary>
    '''mntATSAutoQuoteentry Field
    '''</summary>
    Friend WithEvents mntATSAutoQuoteentry As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntATSAutoOrderSlicing Field
    '''</summary>
    Friend WithEvents mntATSAutoOrderSlicing As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntATSArbitragePortfolio Field
    '''</summary>
    Friend WithEvents mntATSArbitragePortfolio As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntATSPortfolio Field
    '''</summary>
    Friend WithEvents mntATSPortfolio As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntATSPortfolioMapping Field
    '''</summary>
    Friend WithEvents mntATSPortfolioMapping As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntEmployee Field
    '''</summary>
    Friend WithEvents mntEmployee As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem
    '''<summary>
    '''mntEmployeeMarginSummary Field
    '''</summary>
    Friend WithEvents mntEmployeeMarginSummary As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntEmployeeTurnOverSummary Field
    '''</summary>
    Friend WithEvents mntEmployeeTurnOverSummary As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntEmployeeLimitSummary Field
    '''</summary>
    Friend WithEvents mntEmployeeLimitSummary As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntEmployeeReport Field
    '''</summary>
    Friend WithEvents mntEmployeeReport As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntEmployeeSendMessages Field
    '''</summary>
    Friend WithEvents mntEmployeeSendMessages As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntEmployeeViewClientMaster Field
    '''</summary>
    Friend WithEvents mntEmployeeViewClientMaster As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntAdmin Field
    '''</summary>
    Friend WithEvents mntAdmin As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem
    '''<summary>
    '''mntAdminUserManagement Field
    '''</summary>
    Friend WithEvents mntAdminUserManagement As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem
    '''<summary>
    '''mntAdminUsers Field
    '''</summary>
    Friend WithEvents mntAdminUsers As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntAdminIPAddress Field
    '''</summary>
    Friend WithEvents mntAdminIPAddress As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntAdminNNFLocationID Field
    '''</summary>
    Friend WithEvents mntAdminNNFLocationID As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntAdminUserPrefExchMap Field
    '''</summary>
    Friend WithEvents mntAdminUserPrefExchMap As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntAdminEmployeeUsers Field
    '''</summary>
    Friend WithEvents mntAdminEmployeeUsers As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntAdminSurveillance Field
    '''</summary>
    Friend WithEvents mntAdminSurveillance As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem
    '''<summary>
    '''mntAdminTradingRights Field
    '''</summary>
    Friend WithEvents mntAdminTradingRights As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntAdminUserDeposit Field
    '''</summary>
    Friend WithEvents mntAdminUserDeposit As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntAdminUserMargins Field
    '''</summary>
    Friend WithEvents mntAdminUserMargins As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntAdminUserLimits Field
    '''</summary>
    Friend WithEvents mntAdminUserLimits As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntAdminMarkToMarket Field
    '''</summary>
    Friend WithEvents mntAdminMarkToMarket As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntAdminUserRiskPreferences Field
    '''</summary>
    Friend WithEvents mntAdminUserRiskPreferences As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntAdminProfiles Field
    '''</summary>
    Friend WithEvents mntAdminProfiles As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntAdminSurveillanceReport Field
    '''</summary>
    Friend WithEvents mntAdminSurveillanceReport As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem
    '''<summary>
    '''mntAdminMarginSummary Field
    '''</summary>
    Friend WithEvents mntAdminMarginSummary As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntAdminTurnOverSummary Field
    '''</summary>
    Friend WithEvents mntAdminTurnOverSummary As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntAdminLimitsSummary Field
    '''</summary>
    Friend WithEvents mntAdminLimitsSummary As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntAdminReport Field
    '''</summary>
    Friend WithEvents mntAdminReport As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntAdminListLoginInfo Field
    '''</summary>
    Friend WithEvents mntAdminListLoginInfo As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntAdminMessages Field
    '''</summary>
    Friend WithEvents mntAdminMessages As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem
    '''<summary>
    '''mntAdminGroupUsers Field
    '''</summary>
    Friend WithEvents mntAdminGroupUsers As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntAdminSendMessages Field
    '''</summary>
    Friend WithEvents mntAdminSendMessages As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntAdminExchangeReports Field
    '''</summary>
    Friend WithEvents mntAdminExchangeReports As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntAdminZALVITROExchangeSurveillance Field
    '''</summary>
    Friend WithEvents mntAdminZALVITROExchangeSurveillance As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntAdminRolesAndActions Field
    '''</summary>
    Friend WithEvents mntAdminRolesAndActions As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntAdminRolesAndUsers Field
    '''</summary>
    Friend WithEvents mntAdminRolesAndUsers As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntAdminDownloadReports Field
    '''</summary>
    Friend WithEvents mntAdminDownloadReports As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem
    '''<summary>
    '''mntAdminBankTransactions Field
    '''</summary>
    Friend WithEvents mntAdminBankTransactions As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntAdminDepositTransactions Field
    '''</summary>
    Friend WithEvents mntAdminDepositTransactions As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntAdminUserPayout Field
    '''</summary>
    Friend WithEvents mntAdminUserPayout As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntAdminDPRelease Field
    '''</summary>
    Friend WithEvents mntAdminDPRelease As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntAdminPaymentRelease Field
    '''</summary>
    Friend WithEvents mntAdminPaymentRelease As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntAdminAddDMATAccountNumber Field
    '''</summary>
    Friend WithEvents mntAdminAddDMATAccountNumber As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntAdminAddUserBankDetails Field
    '''</summary>
    Friend WithEvents mntAdminAddUserBankDetails As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntAdminMaintainBankAccount Field
    '''</summary>
    Friend WithEvents mntAdminMaintainBankAccount As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntAdminMaintainDPAccount Field
    '''</summary>
    Friend WithEvents mntAdminMaintainDPAccount As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntAdminViewClientMasters Field
    '''</summary>
    Friend WithEvents mntAdminViewClientMasters As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntAdminStatus Field
    '''</summary>
    Friend WithEvents mntAdminStatus As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntAdminExchangeLimit Field
    '''</summary>
    Friend WithEvents mntAdminExchangeLimit As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntAdminWelcomeLetter Field
    '''</summary>
    Friend WithEvents mntAdminWelcomeLetter As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntTools Field
    '''</summary>
    Friend WithEvents mntTools As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem
    '''<summary>
    '''mntToolsUserSettings Field
    '''</summary>
    Friend WithEvents mntToolsUserSettings As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntToolsExchangeStatus Field
    '''</summary>
    Friend WithEvents mntToolsExchangeStatus As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntToolsKeyMapping Field
    '''</summary>
    Friend WithEvents mntToolsKeyMapping As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem
    '''<summary>
    '''mntToolsAddMapping Field
    '''</summary>
    Friend WithEvents mntToolsAddMapping As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntToolsListMapping Field
    '''</summary>
    Friend WithEvents mntToolsListMapping As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntToolsVersion Field
    '''</summary>
    Friend WithEvents mntToolsVersion As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem
    '''<summary>
    '''mntToolsDownloadUpdates Field
    '''</summary>
    Friend WithEvents mntToolsDownloadUpdates As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntToolsRollBackVersion Field
    '''</summary>
    Friend WithEvents mntToolsRollBackVersion As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntToolsTHEME Field
    '''</summary>
    Friend WithEvents mntToolsTHEME As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem
    '''<summary>
    '''mntToolsGrey Field
    '''</summary>
    Friend WithEvents mntToolsGrey As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntToolsAqua Field
    '''</summary>
    Friend WithEvents mntToolsAqua As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntToolsGreen Field
    '''</summary>
    Friend WithEvents mntToolsGreen As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntToolsStandard Field
    '''</summary>
    Friend WithEvents mntToolsStandard As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntToolsOptionsAid Field
    '''</summary>
    Friend WithEvents mntToolsOptionsAid As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntToolsNewsPlus Field
    '''</summary>
    Friend WithEvents mntToolsNewsPlus As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntToolsExchangeTime Field
    '''</summary>
    Friend WithEvents mntToolsExchangeTime As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    '''<summary>
    '''mntToolsDPTransfer Field
    '''</summary>
    Friend WithEvents mntToolsDPTransfer As Global.Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem

    ''' <summary>
    ''' Starts as False, as every Boolean field does. InitializeComponent sets it before loading the
    ''' markup, so a second call, or a re-entrant call during loading, returns without parsing the
    ''' markup again. Resetting it to False would let the same instance load its markup twice.
    ''' </summary>
    Private _contentLoaded As Boolean

    '''<summary>
    '''InitializeComponent
    '''</summary>
    <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Public Sub InitializeComponent() Implements System.Windows.Markup.IComponentConnector.InitializeComponent
        If _contentLoaded Then
            Return
        End If
        _contentLoaded = True
        Dim resourceLocater As System.Uri = New System.Uri("/WPFMyMenuUserControl;component/usercontrol1.xaml", System.UriKind.Relative)
        System.Windows.Application.LoadComponent(Me, resourceLocater)
    End Sub

    ''' <summary>
    ''' WPF's markup loader calls this IComponentConnector.Connect implementation while
    ''' LoadComponent runs, passing a connection id and the object created for that markup element.
    ''' This implementation ignores both arguments.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Sub System_Windows_Markup_IComponentConnector_Connect(ByVal connectionId As Integer, ByVal target As Object) Implements System.Windows.Markup.IComponentConnector.Connect
        ' When reached through InitializeComponent, the flag is already True. Setting it here
        ' keeps it True for any other path into Connect, so a later InitializeComponent call still
        ' returns without loading.
        Me._contentLoaded = True
    End Sub

End Class
