' Turns the menu and toolbar actions of a WPF UserControl into plain .NET events with no
' arguments, so a host window can subscribe to one event per action instead of wiring to the
' control's inner elements. Each X_onClicked method only performs RaiseEvent on a matching
' X_Clicked event. No state is kept between calls, and calls may come in any order. Three methods
' take the (sender, ExecutedRoutedEventArgs) shape of a WPF command's Executed handler. The Public
' ones can also be called by the host to fire an action from code, and the Private ones can be
' reached only from within UserControl1's partial declarations.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Documents
Imports System.Windows.Input

Partial Public Class UserControl1
    Inherits System.Windows.Controls.UserControl

    ''' <summary>
    ''' The signature matches ExecutedRoutedEventHandler, so this method can serve as a
    ''' CommandBinding's Executed handler; keep the parameter list if it is used that way. Both
    ''' sender and e are dropped, so subscribers to ZALVITROStarMF_Clicked cannot tell which element
    ''' or command parameter triggered it.
    ''' </summary>
    Private Sub ZALVITROStarMF_onClicked(ByVal sender As Object, ByVal e As System.Windows.Input.ExecutedRoutedEventArgs)
        RaiseEvent ZALVITROStarMF_Clicked()
    End Sub
    ''' <summary>
    ''' This has the same command-handler shape as the method above. Any CommandParameter carried in
    ''' e is ignored, so the SIP_Clicked subscribers get no context about the invocation.
    ''' </summary>
    Private Sub SIP_onClicked(ByVal sender As Object, ByVal e As System.Windows.Input.ExecutedRoutedEventArgs)
        RaiseEvent SIP_Clicked()
    End Sub
    ''' <summary>
    ''' This is the last of the command-shaped handlers; from here on every method is parameterless
    ''' and has no access to routed-event data.
    ''' </summary>
    Private Sub ProductHelp_onClicked(ByVal sender As Object, ByVal e As System.Windows.Input.ExecutedRoutedEventArgs)
        RaiseEvent ProductHelp_Clicked()
    End Sub

    ''' <summary>
    ''' Because it is Public and parameterless, the host can call this directly to raise
    ''' StockLoosingMomentum_Clicked as if the item had been clicked. If nothing is subscribed,
    ''' RaiseEvent does nothing, so no null check is needed here.
    ''' </summary>
    Public Sub StockLoosingMomentum_onClicked()
        RaiseEvent StockLoosingMomentum_Clicked()
    End Sub

    Public Sub StockGainingMomentum_onClicked()
        RaiseEvent StockGainingMomentum_Clicked()
    End Sub
    Public Sub New52WeekHighLow_onClicked()
        RaiseEvent New52WeekHighLow_Clicked()
    End Sub
    ''' <summary>
    ''' GappingUpToday through MarketStatistics spell the suffix OnClicked with a capital O. VB
    ''' ignores that case difference, but reflection lookups by exact name do not.
    ''' </summary>
    Public Sub GappingUpToday_OnClicked()
        RaiseEvent GappingUpToday_Clicked()
    End Sub
    Public Sub GappingDownToday_OnClicked()
        RaiseEvent GappingDownToday_Clicked()
    End Sub
    Public Sub BullishBarReversal_OnClicked()
        RaiseEvent BullishBarReversal_Clicked()
    End Sub

    Public Sub BearishBarReversal_OnClicked()
        RaiseEvent BearishBarReversal_Clicked()
    End Sub

#Region "Section 1.2.4.4"
    ''' <summary>
    ''' The method behaves exactly like those outside the region; the region only groups code in the
    ''' editor.
    ''' </summary>
    Public Sub MarketStatistics_OnClicked()
        RaiseEvent MarketStatistics_Clicked()
    End Sub


#End Region

    ''' <summary>
    ''' Unlike its Public neighbours this one is Private, so the host cannot trigger
    ''' ActionWatch_Clicked by calling it and can only subscribe to the event.
    ''' </summary>
    Private Sub ActionWatch_onClicked()
        RaiseEvent ActionWatch_Clicked()
    End Sub
    Public Sub MutualFund_onClicked()
        RaiseEvent MutualFund_Clicked()
    End Sub
    Public Sub OFS_onClicked()
        RaiseEvent OFS_Clicked()
    End Sub
    Public Sub MultiLegOrder_onClicked()
        RaiseEvent MultiLegOrder_Clicked()
    End Sub
    Public Sub AuctionMbp_onClicked()
        RaiseEvent AuctionMbp_Clicked()
    End Sub
    Public Sub IndicesBoard_onClicked()
        RaiseEvent IndicesBoard_Clicked()
    End Sub
    Public Sub WelcomeLetter_onClicked()
        RaiseEvent WelcomeLetter_Clicked()
    End Sub
    ''' <summary>
    ''' Raising the event does not disconnect anything by itself. The outcome is decided entirely by
    ''' the DisConnect_Clicked subscribers, which run synchronously before this method returns.
    ''' </summary>
    Public Sub DisConnect_onClicked()
        RaiseEvent DisConnect_Clicked()
    End Sub
    Public Sub CorporateInfoAnalysis_onClicked()
        RaiseEvent CorporateInfoAnalysis_Clicked()
    End Sub
    ''' <summary>
    ''' Export work done by subscribers runs on the caller's thread inside this call, so a
    ''' long-running handler holds up whatever invoked the method.
    ''' </summary>
    Public Sub ExportToExcel_onClicked()
        RaiseEvent ExportToExcel_Clicked()
    End Sub
    Public Sub ExchangeTime_onClicked()
        RaiseEvent ExchangeTime_Clicked()
    End Sub
    ''' <summary>
    ''' The event raised is SingleSingOn_Clicked, not SingleSign_Clicked, so subscribers must attach
    ''' to that exact name. Searching for the method's name will not lead to the handling code.
    ''' </summary>
    Public Sub SingleSign_onClicked()
        RaiseEvent SingleSingOn_Clicked()
    End Sub
    Public Sub ICDM_onClicked()
        RaiseEvent ICDM_Clicked()
    End Sub

    ''' <summary>
    ''' Most methods from here to the end are Private; MyMarketWatch_onClicked and
    ''' MyMarketWatchDef_onClicked are the only Public exceptions in this stretch.
    ''' </summary>
    Private Sub DP_onClicked()
        RaiseEvent DP_Clicked()
    End Sub
    Private Sub ExchangeReport_onClicked()
        RaiseEvent ExchangeReport_Clicked()
    End Sub
    Private Sub ExchangeLimit_onClicked()
        RaiseEvent ExchangeLimit_Clicked()
    End Sub
    Private Sub SpreadHelp_onClicked()
        RaiseEvent SpreadHelp_Clicked()
    End Sub
    Private Sub DownloadClientMasters_onClicked()
        RaiseEvent DownloadClientMasters_Clicked()
    End Sub
    Private Sub SyncToServer_onClicked()
        RaiseEvent SyncToServer_Clicked()
    End Sub
    Private Sub ContactUs_onClicked()
        RaiseEvent ContactUs_Clicked()
    End Sub
    Private Sub MTMUser_onClicked()
        RaiseEvent MTMUser_Clicked()
    End Sub
    Private Sub OrderTradeSummary_onClicked()
        RaiseEvent OrderTradeSummary_Clicked()
    End Sub
    Private Sub OFSOrderBulkModificationBook_onClicked()
        RaiseEvent OFSOrderBulkModificationBook_Clicked()
    End Sub
    Private Sub OrderExecutionSummary_onClicked()
        RaiseEvent OrderExecutionSummary_Clicked()
    End Sub
    Private Sub File_onClicked()
        RaiseEvent File_Clicked()
    End Sub
    Private Sub AutoQuoteEntry_onClicked()
        RaiseEvent AutoQuoteEntry_Clicked()
    End Sub
    ''' <summary>
    ''' This is Public, so the host can open the market-watch action from code as well as through
    ''' the UI.
    ''' </summary>
    Public Sub MyMarketWatch_onClicked()
        RaiseEvent MyMarketWatch_Clicked()
    End Sub
    Public Sub MyMarketWatchDef_onClicked()
        RaiseEvent MyMarketWatchDef_Clicked()
    End Sub
    ''' <summary>
    ''' Buy and Sell each raise their own event and pass no side flag. A subscriber that handles
    ''' both sides must therefore attach to both Buy_Clicked and Sell_Clicked.
    ''' </summary>
    Private Sub Buy_onClicked()
        RaiseEvent Buy_Clicked()
    End Sub
    Private Sub Sell_onClicked()
        RaiseEvent Sell_Clicked()
    End Sub
    ''' <summary>
    ''' The FNO and Fast variants are separate events from plain Buy/Sell, so handling Buy_Clicked
    ''' alone does not catch these clicks.
    ''' </summary>
    Private Sub Buy_onFNOClicked()
        RaiseEvent Buy_FNOClicked()
    End Sub
    Private Sub Sell_onFNOClicked()
        RaiseEvent Sell_FNOClicked()
    End Sub
    Private Sub Buy_onFastClicked()
        RaiseEvent Buy_FastClicked()
    End Sub
    Private Sub Sell_onFastClicked()
        RaiseEvent Sell_FastClicked()
    End Sub

    Private Sub Createbasket_onClicked()
        RaiseEvent Createbasket_Clicked()
    End Sub
    Private Sub PlaceBasketOrder_onClicked()
        RaiseEvent PlaceBasketOrder_Clicked()
    End Sub
    Private Sub OddLots_onClicked()
        RaiseEvent OddLots_Clicked()
    End Sub
    Private Sub Add6A7A_onClicked()
        RaiseEvent Add6A7A_Clicked()
    End Sub
    Private Sub Batch_onClicked()
        RaiseEvent Batch_Clicked()
    End Sub
    Private Sub Exercise_onClicked()
        RaiseEvent Exercise_Clicked()
    End Sub
    Private Sub ExerciseDeliveryNCDEX_onClicked()
        RaiseEvent ExerciseDeliveryNCDEX_Clicked()
    End Sub

    Private Sub LatestReports_onClicked()
        RaiseEvent LatestReports_Clicked()
    End Sub
    Private Sub AddScript_onClicked()
        RaiseEvent AddScript_Clicked()
    End Sub
    Private Sub AddContract_onClicked()
        RaiseEvent AddContract_Clicked()
    End Sub
    Private Sub AddNSECurrencyContract_onClicked()
        RaiseEvent AddNSECurrencyContract_Clicked()
    End Sub
    Private Sub AddNCDEXContract_onClicked()
        RaiseEvent AddNCDEXContract_Clicked()
    End Sub
    Private Sub AddNMCEContract_onClicked()
        RaiseEvent AddNMCEContract_Clicked()
    End Sub
    Private Sub AddGBOTContracts_onClicked()
        RaiseEvent AddGBOTContracts_Clicked()
    End Sub
    Private Sub DeleteScrip_onClicked()
        RaiseEvent DeleteScrip_Clicked()
    End Sub
    ''' <summary>
    ''' Minimize, Close, LogOut and Exit only announce the request. This control changes no window
    ''' or session state itself, so if nobody subscribes, the click has no effect.
    ''' </summary>
    Private Sub Minimize_onClicked()
        RaiseEvent Minimize_Clicked()
    End Sub
    Private Sub NewAlert_onClicked()
        RaiseEvent NewAlert_Clicked()
    End Sub
    Private Sub Close_onClicked()
        RaiseEvent Close_Clicked()
    End Sub
    Private Sub OpenAdminMessages_onClicked()
        RaiseEvent OpenAdminMessages_Clicked()
    End Sub
    Private Sub OpenAlertMessages_onClicked()
        RaiseEvent OpenAlertMessages_Clicked()
    End Sub
    Private Sub OpenBroadcastMessages_onClicked()
        RaiseEvent OpenBroadcastMessages_Clicked()
    End Sub
    Private Sub ReConnect_onClicked()
        RaiseEvent ReConnect_Clicked()
    End Sub
    Private Sub LogOut_onClicked()
        RaiseEvent LogOut_Clicked()
    End Sub
    Private Sub Exit_onClicked()
        RaiseEvent Exit_Clicked()
    End Sub
    Private Sub Place_onClicked()
        RaiseEvent Place_Clicked()
    End Sub
    ''' <summary>
    ''' Each exchange-specific order action has its own Buy and Sell event. Adding an exchange means
    ''' adding a matching pair of events and methods in this same one-to-one shape.
    ''' </summary>
    Private Sub BuyOrderCM_onClicked()
        RaiseEvent BuyOrderCM_Clicked()
    End Sub
    Private Sub SellOrderCM_onClicked()
        RaiseEvent SellOrderCM_Clicked()
    End Sub
    Private Sub BuyOrderFNO_onClicked()
        RaiseEvent BuyOrderFNO_Clicked()
    End Sub
    Private Sub SellOrderFNO_onClicked()
        RaiseEvent SellOrderFNO_Clicked()
    End Sub
    Private Sub BuyOrderNMCE_onClicked()
        RaiseEvent BuyOrderNMCE_Clicked()
    End Sub
    Private Sub SellOrderNMCE_onClicked()
        RaiseEvent SellOrderNMCE_Clicked()
    End Sub
    Private Sub BuyOrderMCX_onClicked()
        RaiseEvent BuyOrderMCX_Clicked()
    End Sub
    Private Sub SellOrderMCX_onClicked()
        RaiseEvent SellOrderMCX_Clicked()
    End Sub
    ''' <summary>
    ''' SpreadOrder, TwoLeggedOrder, ThreeLeggedOrder and ButterflyOrder are independent events;
    ''' none of them raises another.
    ''' </summary>
    Private Sub SpreadOrder_onClicked()
        RaiseEvent SpreadOrder_Clicked()
    End Sub
    Private Sub TwoLeggedOrder_onClicked()
        RaiseEvent TwoLeggedOrder_Clicked()
    End Sub
    Private Sub ThreeLeggedOrder_onClicked()
        RaiseEvent ThreeLeggedOrder_Clicked()
    End Sub
    Private Sub ButterflyOrder_onClicked()
        RaiseEvent ButterflyOrder_Clicked()
    End Sub
    Private Sub View_onClicked()
        RaiseEvent View_Clicked()
    End Sub
    Private Sub MyMargins_onClicked()
        RaiseEvent MyMargins_Clicked()
    End Sub
    Private Sub MyOrderBook_onClicked()
        RaiseEvent MyOrderBook_Clicked()
    End Sub
    Private Sub MyTradeBook_onClicked()
        RaiseEvent MyTradeBook_Clicked()
    End Sub
    Private Sub MyNetPosition_onClicked()
        RaiseEvent MyNetPosition_Clicked()
    End Sub
    Private Sub MyTradeNetPosition_onClicked()
        RaiseEvent MyTradeNetPosition_Clicked()
    End Sub
    Private Sub MyInstitutionalTrades_onClicked()
        RaiseEvent MyInstitutionalTrades_Clicked()
    End Sub
    Private Sub MySLBTrades_onClicked()
        RaiseEvent MySLBTrades_Clicked()
    End Sub
    Private Sub MySLBOI_onClicked()
        RaiseEvent MySLBOI_Clicked()
    End Sub
    Private Sub MySLBMktData_onClicked()
        RaiseEvent MySLBMktData_Clicked()
    End Sub
    Private Sub MySLBOIData_onClicked()
        RaiseEvent MySLBOIData_Clicked()
    End Sub
    ''' <summary>
    ''' The method name repeats MySLB, but the event raised is MySLBNEWTRADEDWD_Clicked. Match
    ''' subscribers against the event's name, not the method's.
    ''' </summary>
    Private Sub MySLBMySLBNEWTRADEDWD_onClicked()
        RaiseEvent MySLBNEWTRADEDWD_Clicked()
    End Sub
    Private Sub MyDP_onClicked()
        RaiseEvent MyDP_Clicked()
    End Sub
    Private Sub DPTransfer_onClicked()
        RaiseEvent DPTransfer_Clicked()
    End Sub
    Private Sub ZALVITROAuctions_onClicked()
        RaiseEvent ZALVITROAuctions_Clicked()
    End Sub
    Private Sub BSEEGRAuctions_onClicked()
        RaiseEvent BSEEGRAuctions_Clicked()
    End Sub
    Private Sub NSEAuctions_onClicked()
        RaiseEvent NSEAuctions_Clicked()
    End Sub
    Private Sub ListExercise_onClicked()
        RaiseEvent ListExercise_Clicked()
    End Sub
    Private Sub BroadcastMessages_onClicked()
        RaiseEvent BroadcastMessages_Clicked()
    End Sub
    Private Sub AdminMessages_onClicked()
        RaiseEvent AdminMessages_Clicked()
    End Sub
    Private Sub SecurityDetails_onClicked()
        RaiseEvent SecurityDetails_Clicked()
    End Sub
    Private Sub ActivityLog_onClicked()
        RaiseEvent ActivityLog_Clicked()
    End Sub
    Private Sub MessageLog_onClicked()
        RaiseEvent MessageLog_Clicked()
    End Sub
    Private Sub BhavCopy_onClicked()
        RaiseEvent BhavCopy_Clicked()
    End Sub
    Private Sub DetailsSecurityContract_onClicked()
        RaiseEvent DetailsSecurityContract_Clicked()
    End Sub
    ''' <summary>
    ''' Top20, MostActiveByVolume, MostActiveByValue, TopGainers and TopLosers raise distinct events
    ''' and pass no ranking criterion. Any sorting choice lies with whichever subscriber handles
    ''' each one.
    ''' </summary>
    Private Sub Top20_onClicked()
        RaiseEvent Top20_Clicked()
    End Sub
    Private Sub MostActiveByVolume_onClicked()
        RaiseEvent MostActiveByVolume_Clicked()
    End Sub
    Private Sub MostActiveByValue_onClicked()
        RaiseEvent MostActiveByValue_Clicked()
    End Sub
    Private Sub TopGainers_onClicked()
        RaiseEvent TopGainers_Clicked()
    End Sub
    Private Sub TopLosers_onClicked()
        RaiseEvent TopLosers_Clicked()
    End Sub
    Private Sub MarketMovement_onClicked()
        RaiseEvent MarketMovement_Clicked()
    End Sub
    Private Sub IndicesByQuarter_onClicked()
        RaiseEvent IndicesByQuarter_Clicked()
    End Sub
    Private Sub MarketDepth_onClicked()
        RaiseEvent MarketDepth_Clicked()
    End Sub
    Private Sub DownloadTouchLineScripts_onClicked()
        RaiseEvent DownloadTouchLineScripts_Clicked()
    End Sub
    Private Sub AllOrdersandTradeMessages_onClicked()
        RaiseEvent AllOrdersandTradeMessages_Clicked()
    End Sub

    Private Sub NCDEXWarehouseDetails_onClicked()
        RaiseEvent NCDEXWarehouseDetails_Clicked()
    End Sub
    Private Sub NMCEWarehouseDetails_onClicked()
        RaiseEvent NMCEWarehouseDetails_Clicked()
    End Sub
    ''' <summary>
    ''' Each method names its event directly in RaiseEvent. Renaming an event without updating this
    ''' line is a compile error, not a silent break.
    ''' </summary>
    Private Sub OptionsCalculator_onClicked()
        RaiseEvent OptionsCalculator_Clicked()
    End Sub
    Private Sub ClientReport_onClicked()
        RaiseEvent ClientReport_Clicked()
    End Sub
    Private Sub ShowTradeTicker_onClicked()
        RaiseEvent ShowTradeTicker_Clicked()
    End Sub
    Private Sub FixedDepositReport_onClicked()
        RaiseEvent FixedDepositReport_Clicked()
    End Sub
    Private Sub InsuranceReport_onClicked()
        RaiseEvent InsuranceReport_Clicked()
    End Sub
    Private Sub ListFormula_onClicked()
        RaiseEvent ListFormula_Clicked()
    End Sub
    Private Sub ArbitragePortfolio_onClicked()
        RaiseEvent ArbitragePortfolio_Clicked()
    End Sub
    Private Sub Portfolio_onClicked()
        RaiseEvent Portfolio_Clicked()
    End Sub
    Private Sub PortfolioMapping_onClicked()
        RaiseEvent PortfolioMapping_Clicked()
    End Sub
    Private Sub UploadBulkOrder_onClicked()
        RaiseEvent UploadBulkOrder_Clicked()
    End Sub
    Private Sub SpotPrice_onClicked()
        RaiseEvent SpotPrice_Clicked()
    End Sub
    Private Sub SpanMargin_onClicked()
        RaiseEvent SpanMargin_Clicked()
    End Sub
    ''' <summary>
    ''' Admin through Margins form one more flat set of forwards. To add an item, declare a new
    ''' parameterless ...Clicked event and add a method that raises it, as done here.
    ''' </summary>
    Private Sub Admin_onClicked()
        RaiseEvent Admin_Clicked()
    End Sub
    Private Sub Users_onClicked()
        RaiseEvent Users_Clicked()
    End Sub
    Private Sub ZALVITROSurveillance_onClicked()
        RaiseEvent ZALVITROSurveillance_Clicked()
    End Sub
    Private Sub Securities_onClicked()
        RaiseEvent Securities_Clicked()
    End Sub
    Private Sub Contracts_onClicked()
        RaiseEvent Contracts_Clicked()
    End Sub
    ''' <summary>
    ''' ZALVITROContracts and ZALVITROCurrencyContracts are separate events from the NSE, NCDEX,
    ''' NMCE, MCX and GBOT contract events below, even though they follow the same pattern.
    ''' </summary>
    Private Sub ZALVITROContracts_onClicked()
        RaiseEvent ZALVITROContracts_Clicked()
    End Sub
    Private Sub ZALVITROCurrencyContracts_onClicked()
        RaiseEvent ZALVITROCurrencyContracts_Clicked()
    End Sub
    Private Sub NseCurrencyContracts_onClicked()
        RaiseEvent NseCurrencyContracts_Clicked()
    End Sub
    Private Sub NCDEXContracts_onClicked()
        RaiseEvent NCDEXContracts_Clicked()
    End Sub
    Private Sub NMCEContracts_onClicked()
        RaiseEvent NMCEContracts_Clicked()
    End Sub
    Private Sub MCXContracts_onClicked()
        RaiseEvent MCXContracts_Clicked()
    End Sub
    Private Sub GBOTContracts_onClicked()
        RaiseEvent GBOTContracts_Clicked()
    End Sub
    Private Sub Messages_onClicked()
        RaiseEvent Messages_Clicked()
    End Sub
    Private Sub Trades_onClicked()
        RaiseEvent Trades_Clicked()
    End Sub
    Private Sub Orders_onClicked()
        RaiseEvent Orders_Clicked()
    End Sub
    Private Sub Logins_onClicked()
        RaiseEvent Logins_Clicked()
    End Sub
    Private Sub Branch_onClicked()
        RaiseEvent Branch_Clicked()
    End Sub
    Private Sub IPAddress_onClicked()
        RaiseEvent IPAddress_Clicked()
    End Sub
    Private Sub Limits_onClicked()
        RaiseEvent Limits_Clicked()
    End Sub
    ''' <summary>
    ''' If a Margins_Clicked subscriber throws, the exception propagates out of this method to
    ''' whatever invoked it, and any subscribers later in the invocation list are not run.
    ''' </summary>
    Private Sub Margins_onClicked()
        RaiseEvent Margins_Clicked()
    End Sub
End Class
