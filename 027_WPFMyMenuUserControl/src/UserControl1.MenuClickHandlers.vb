' Turns each menu command of a WPF UserControl into its own parameterless event, so that the
' hosting window decides what every command does. Each handler is a one-line relay: a click runs
' the handler, the handler raises the event with the matching name, and control passes to the
' host's listeners. The handlers share no state, and they need no call order. The Region blocks
' only group them for the editor, and two of the regions are both named Trade. This partial part
' declares System.Windows.Controls.UserControl as the base class, and the Imports lets it be named
' unqualified.
Imports System.Windows.Controls

Partial Public Class UserControl1
    Inherits UserControl

#Region "Trade"
    ''' <summary>
    ''' Every handler in this class only raises one event with no arguments and does nothing else.
    ''' Opening the screen or carrying out the action is left to whoever subscribes. With no
    ''' subscriber, RaiseEvent does nothing, so a command left unhooked is silently inert rather
    ''' than an error. This handler is Public, so the host can raise the same event from code as
    ''' from the menu.
    ''' </summary>
    Public Sub ICDM_onClicked()
        ' Subscribers run synchronously on the caller's thread before this returns. An exception
        ' thrown by one propagates out of this method and skips any later subscribers.
        RaiseEvent ICDM_Clicked()
    End Sub
#End Region

#Region "Clients"
    ''' <summary>
    ''' This handler is Private, like most in the class, so only code inside UserControl1 can call
    ''' it. A host cannot fire DP_Clicked itself; it can only listen for it.
    ''' </summary>
    Private Sub DP_onClicked()
        RaiseEvent DP_Clicked()
    End Sub

    ''' <summary>
    ''' ExchangeReport_Clicked and ExchangeLimit_Clicked are separate events, and neither is tied to
    ''' the Limits or LimitsSummary events further down.
    ''' </summary>
    Private Sub ExchangeReport_onClicked()
        RaiseEvent ExchangeReport_Clicked()
    End Sub

    Private Sub ExchangeLimit_onClicked()
        RaiseEvent ExchangeLimit_Clicked()
    End Sub

    ''' <summary>
    ''' SpreadHelp_Clicked has no link to SpreadOrder_Clicked despite the shared prefix. A listener
    ''' on one receives nothing from the other.
    ''' </summary>
    Private Sub SpreadHelp_onClicked()
        RaiseEvent SpreadHelp_Clicked()
    End Sub

    ''' <summary>
    ''' Downloading and viewing client masters raise different events: DownloadClientMasters_Clicked
    ''' here and ViewClientMasters_Clicked at the end of the class.
    ''' </summary>
    Private Sub DownloadClientMasters_onClicked()
        RaiseEvent DownloadClientMasters_Clicked()
    End Sub

    Private Sub ContactUs_onClicked()
        RaiseEvent ContactUs_Clicked()
    End Sub


    ''' <summary>
    ''' MTMUser_Clicked and MarkToMarket_Clicked are separate events, so handling one does not cover
    ''' the other.
    ''' </summary>
    Private Sub MTMUser_onClicked()
        RaiseEvent MTMUser_Clicked()
    End Sub

#End Region

#Region "Order"

    ''' <summary>
    ''' None of the Order events carries an argument. Which summary or book the host should show is
    ''' known only from which event fired.
    ''' </summary>
    Private Sub OrderTradeSummary_onClicked()
        RaiseEvent OrderTradeSummary_Clicked()
    End Sub

    Private Sub OFSOrderBulkModificationBook_onClicked()
        RaiseEvent OFSOrderBulkModificationBook_Clicked()
    End Sub

    ''' <summary>
    ''' OrderExecutionSummary_Clicked is distinct from OrderTradeSummary_Clicked, and each needs its
    ''' own handler on the host.
    ''' </summary>
    Private Sub OrderExecutionSummary_onClicked()
        RaiseEvent OrderExecutionSummary_Clicked()
    End Sub

#End Region

#Region "OTHER"

    ''' <summary>
    ''' File, View and Admin each raise their own event. Subscribing to one of them does not also
    ''' deliver the events of the commands grouped under it.
    ''' </summary>
    Private Sub File_onClicked()
        RaiseEvent File_Clicked()
    End Sub

    ''' <summary>
    ''' AutoQuoteEntry_Clicked and ManualQuoteEntry_Clicked are two independent events. Nothing here
    ''' switches between automatic and manual modes.
    ''' </summary>
    Private Sub AutoQuoteEntry_onClicked()
        RaiseEvent AutoQuoteEntry_Clicked()
    End Sub

    ''' <summary>
    ''' Public like ICDM_onClicked, so the host can open a market watch programmatically through the
    ''' same event its menu listener already handles.
    ''' </summary>
    Public Sub MyMarketWatch_onClicked()
        ' The event carries no sender, so a subscriber cannot tell a call from code apart from a
        ' menu click. Both arrive as the same MyMarketWatch_Clicked.
        RaiseEvent MyMarketWatch_Clicked()
    End Sub

    ''' <summary>
    ''' Buy_Clicked and Sell_Clicked are separate from the per-segment BuyOrderCM/FNO/NMCE/MCX
    ''' events below. A listener on one does not receive the others.
    ''' </summary>
    Private Sub Buy_onClicked()
        RaiseEvent Buy_Clicked()
    End Sub

    Private Sub Sell_onClicked()
        RaiseEvent Sell_Clicked()
    End Sub

    ''' <summary>
    ''' Creating a basket and placing a basket order are two unrelated events. No basket identity
    ''' passes between them, so any basket state must be kept by the host between the two.
    ''' </summary>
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


    ''' <summary>
    ''' Exercise_Clicked, ListExercise_Clicked and ExerciseDeliveryNCDEX_Clicked are three separate
    ''' events, and a host handling only one ignores the other two.
    ''' </summary>
    Private Sub Exercise_onClicked()
        RaiseEvent Exercise_Clicked()
    End Sub

    Private Sub ExerciseDeliveryNCDEX_onClicked()
        RaiseEvent ExerciseDeliveryNCDEX_Clicked()
    End Sub

    Private Sub LatestReports_onClicked()
        RaiseEvent LatestReports_Clicked()
    End Sub

    ''' <summary>
    ''' Subscribers must use the event names exactly as written here, for example AddScript_Clicked
    ''' and DeleteScrip_Clicked. Case does not matter in Visual Basic, but spelling does.
    ''' </summary>
    Private Sub AddScript_onClicked()
        RaiseEvent AddScript_Clicked()
    End Sub

    ''' <summary>
    ''' AddContract_Clicked is separate from the four exchange-specific add events below it, so five
    ''' subscriptions are needed to cover every add-contract entry.
    ''' </summary>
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
    ''' The window is not minimized here. Only subscribers can change window state, because this
    ''' control just raises Minimize_Clicked.
    ''' </summary>
    Private Sub Minimize_onClicked()
        RaiseEvent Minimize_Clicked()
    End Sub

    ''' <summary>
    ''' NewAlert_Clicked, OpenAlertMessages_Clicked and UserAlertDetails_Clicked are three distinct
    ''' events, and none of them triggers another.
    ''' </summary>
    Private Sub NewAlert_onClicked()
        RaiseEvent NewAlert_Clicked()
    End Sub

    ''' <summary>
    ''' Nothing is closed here. If the host does not subscribe, Close, LogOut and Exit have no
    ''' effect at all.
    ''' </summary>
    Private Sub Close_onClicked()
        RaiseEvent Close_Clicked()
    End Sub

    ''' <summary>
    ''' OpenAdminMessages_Clicked differs from AdminMessages_Clicked in the View region. Likewise,
    ''' OpenBroadcastMessages_Clicked differs from BroadcastMessages_Clicked.
    ''' </summary>
    Private Sub OpenAdminMessages_onClicked()
        RaiseEvent OpenAdminMessages_Clicked()
    End Sub


    Private Sub OpenAlertMessages_onClicked()
        RaiseEvent OpenAlertMessages_Clicked()
    End Sub

    Private Sub OpenBroadcastMessages_onClicked()
        RaiseEvent OpenBroadcastMessages_Clicked()
    End Sub


    ''' <summary>
    ''' No connection is touched here. When this handler returns, it means only that the
    ''' subscribers' handler calls have returned.
    ''' </summary>
    Private Sub ReConnect_onClicked()
        RaiseEvent ReConnect_Clicked()
    End Sub
    Private Sub LogOut_onClicked()
        RaiseEvent LogOut_Clicked()
    End Sub

    ''' <summary>
    ''' This raises an event and returns. Any shutdown or unsaved-state handling has to happen in
    ''' the subscriber.
    ''' </summary>
    Private Sub Exit_onClicked()
        RaiseEvent Exit_Clicked()
    End Sub

#End Region

#Region "Trade"
    ''' <summary>
    ''' Place_Clicked is separate from Buy_Clicked, Sell_Clicked and the per-segment events, and it
    ''' passes no side or segment to the listener.
    ''' </summary>
    Private Sub Place_onClicked()
        RaiseEvent Place_Clicked()
    End Sub

    ''' <summary>
    ''' The per-segment order events come as four segments times two sides, which gives eight
    ''' events. A host that supports both sides of one segment, say CM, subscribes to two of them.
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
    ''' Spread, two-legged, three-legged and butterfly orders each have their own event. A host that
    ''' handles only SpreadOrder_Clicked does not see the others.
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
#End Region

#Region "View"

    ''' <summary>
    ''' View_Clicked fires for the View entry itself and says nothing about which view below it is
    ''' wanted.
    ''' </summary>
    Private Sub View_onClicked()
        RaiseEvent View_Clicked()
    End Sub

    Private Sub MyMargins_onClicked()
        RaiseEvent MyMargins_Clicked()
    End Sub

    ''' <summary>
    ''' MyOrderBook_Clicked and MyTradeBook_Clicked are distinct from the Orders_Clicked and
    ''' Trades_Clicked events in the Admin region.
    ''' </summary>
    Private Sub MyOrderBook_onClicked()
        RaiseEvent MyOrderBook_Clicked()
    End Sub

    Private Sub MyTradeBook_onClicked()
        RaiseEvent MyTradeBook_Clicked()
    End Sub

    Private Sub MyNetPosition_onClicked()
        RaiseEvent MyNetPosition_Clicked()
    End Sub

    ''' <summary>
    ''' MyNetPosition_Clicked and MyTradeNetPosition_Clicked are separate events, so a host handling
    ''' one does not get the other.
    ''' </summary>
    Private Sub MyTradeNetPosition_onClicked()
        RaiseEvent MyTradeNetPosition_Clicked()
    End Sub

    Private Sub MyInstitutionalTrades_onClicked()
        RaiseEvent MyInstitutionalTrades_Clicked()
    End Sub

    Private Sub MyVELRORENTrades_onClicked()
        RaiseEvent MyVELRORENTrades_Clicked()
    End Sub

    Private Sub MySLBOI_onClicked()
        RaiseEvent MySLBOI_Clicked()
    End Sub

    Private Sub MyVELRORENSelranexData_onClicked()
        RaiseEvent MyVELRORENSelranexData_Clicked()
    End Sub

    Private Sub MySLBOIData_onClicked()
        RaiseEvent MySLBOIData_Clicked()
    End Sub

    ''' <summary>
    ''' The method name and the raised event name differ here, so trace listeners by
    ''' MySLBNEWTRADEDWD_Clicked, not by the method name.
    ''' </summary>
    Private Sub MyVELRORENMySLBNEWTRADEDWD_onClicked()
        RaiseEvent MySLBNEWTRADEDWD_Clicked()
    End Sub

    ''' <summary>
    ''' MyDP_Clicked, DP_Clicked and DPTransfer_Clicked are three distinct events, and each needs
    ''' its own subscription.
    ''' </summary>
    Private Sub MyDP_onClicked()
        RaiseEvent MyDP_Clicked()
    End Sub

    Private Sub DPTransfer_onClicked()
        RaiseEvent DPTransfer_Clicked()
    End Sub

    ''' <summary>
    ''' ZALVITROAuctions_Clicked and NSEAuctions_Clicked are separate, and no exchange code is
    ''' passed that would let one handler serve both without two subscriptions.
    ''' </summary>
    Private Sub ZALVITROAuctions_onClicked()
        RaiseEvent ZALVITROAuctions_Clicked()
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


    ''' <summary>
    ''' ActivityLog_Clicked only asks the host to show a log. Nothing is recorded by the control
    ''' when any command is clicked.
    ''' </summary>
    Private Sub ActivityLog_onClicked()
        RaiseEvent ActivityLog_Clicked()
    End Sub

    Private Sub BhavCopy_onClicked()
        RaiseEvent BhavCopy_Clicked()
    End Sub

    Private Sub DetailsSecurityContract_onClicked()
        RaiseEvent DetailsSecurityContract_Clicked()
    End Sub


    ''' <summary>
    ''' Top20 and the ranking entries after it pass no criterion. Volume against value, or gainers
    ''' against losers, is told apart only by which event fires.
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


    ''' <summary>
    ''' MarketDepth_Clicked carries no security, so the host has to choose which instrument's depth
    ''' to show.
    ''' </summary>
    Private Sub MarketDepth_onClicked()
        RaiseEvent MarketDepth_Clicked()
    End Sub

    Private Sub DownloadTouchLineScripts_onClicked()
        RaiseEvent DownloadTouchLineScripts_Clicked()
    End Sub

    Private Sub AllOrdersandTradeMessages_onClicked()
        RaiseEvent AllOrdersandTradeMessages_Clicked()
    End Sub

    ''' <summary>
    ''' The NCDEX and NMCE warehouse entries raise two different events, one for each exchange.
    ''' </summary>
    Private Sub NCDEXWarehouseDetails_onClicked()
        RaiseEvent NCDEXWarehouseDetails_Clicked()
    End Sub


    Private Sub NMCEWarehouseDetails_onClicked()
        RaiseEvent NMCEWarehouseDetails_Clicked()
    End Sub

    Private Sub OptionsCalculator_onClicked()
        RaiseEvent OptionsCalculator_Clicked()
    End Sub


#End Region

#Region "REPORTS"

    ''' <summary>
    ''' ClientReport_Clicked here and AdminReport_Clicked in the Admin region are unrelated events.
    ''' </summary>
    Private Sub ClientReport_onClicked()
        RaiseEvent ClientReport_Clicked()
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


    ''' <summary>
    ''' ArbitragePortfolio_Clicked, Portfolio_Clicked and PortfolioMapping_Clicked are three
    ''' independent events.
    ''' </summary>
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

    ''' <summary>
    ''' SpanMargin_Clicked is one of four margin-related events, along with MyMargins, Margins and
    ''' MarginSummary. Each must be subscribed to separately.
    ''' </summary>
    Private Sub SpanMargin_onClicked()
        RaiseEvent SpanMargin_Clicked()
    End Sub


#End Region

#Region "Admin"

    ''' <summary>
    ''' Admin_Clicked fires for the Admin entry alone and does not stand in for any of the admin
    ''' commands that follow.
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

    ''' <summary>
    ''' Contracts_Clicked and the seven exchange-specific contract events after it make eight
    ''' events. They are also distinct from the Add...Contract events in the OTHER region.
    ''' </summary>
    Private Sub Contracts_onClicked()
        RaiseEvent Contracts_Clicked()
    End Sub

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

    ''' <summary>
    ''' Limits_Clicked, LimitsSummary_Clicked and ExchangeLimit_Clicked are three separate events.
    ''' </summary>
    Private Sub Limits_onClicked()
        RaiseEvent Limits_Clicked()
    End Sub

    Private Sub Margins_onClicked()
        RaiseEvent Margins_Clicked()
    End Sub

    ''' <summary>
    ''' UserDeposit_Clicked and NewUserDeposit_Clicked are separate, so viewing deposits and adding
    ''' one reach the host by different events.
    ''' </summary>
    Private Sub UserDeposit_onClicked()
        RaiseEvent UserDeposit_Clicked()
    End Sub

    Private Sub NewUserDeposit_onClicked()
        RaiseEvent NewUserDeposit_Clicked()
    End Sub

    ''' <summary>
    ''' NewMarketWatch, MultipleMarketWatch and MarketWatchTest are Private, unlike
    ''' MyMarketWatch_onClicked. Of the market-watch entries, only that one can be fired from
    ''' outside the class.
    ''' </summary>
    Private Sub NewMarketWatch_onClicked()
        RaiseEvent NewMarketWatch_Clicked()
    End Sub

    Private Sub MultipleMarketWatch_onClicked()
        RaiseEvent MultipleMarketWatch_Clicked()
    End Sub

    Private Sub ManualQuoteEntry_onClicked()
        RaiseEvent ManualQuoteEntry_Clicked()
    End Sub

    Private Sub AutoOrderSlicing_onClicked()
        RaiseEvent AutoOrderSlicing_Clicked()
    End Sub

    ''' <summary>
    ''' Visual Basic identifiers are case-insensitive, so Myhome_Clicked is the same event as
    ''' MyHome_Clicked.
    ''' </summary>
    Private Sub MyHome_onClicked()
        RaiseEvent Myhome_Clicked()
    End Sub

    ''' <summary>
    ''' Nothing is rolled back here. Any undo logic and any prompt before it belong to the
    ''' subscriber.
    ''' </summary>
    Private Sub RollBack_onClicked()
        RaiseEvent RollBack_Clicked()
    End Sub

    ''' <summary>
    ''' UserLevel, UserGroupLevel, SecurityLevel and TradingRights each raise their own event and
    ''' share no state through this control.
    ''' </summary>
    Private Sub UserLevel_onClicked()
        RaiseEvent UserLevel_Clicked()
    End Sub

    Private Sub UserGroupLevel_onClicked()
        RaiseEvent UserGroupLevel_Clicked()
    End Sub

    Private Sub SecurityLevel_onClicked()
        RaiseEvent SecurityLevel_Clicked()
    End Sub

    Private Sub TradingRights_onClicked()
        RaiseEvent TradingRights_Clicked()
    End Sub

    Private Sub MarketWatchTest_onClicked()
        RaiseEvent MarketWatchTest_Clicked()
    End Sub

    Private Sub ListLoginInfo_onClicked()
        RaiseEvent ListLoginInfo_Clicked()
    End Sub

    ''' <summary>
    ''' SendMessages_Clicked and Messages_Clicked are distinct events, so sending and viewing need
    ''' separate handlers.
    ''' </summary>
    Private Sub SendMessages_onClicked()
        RaiseEvent SendMessages_Clicked()
    End Sub

    Private Sub MarginSummary_onClicked()
        RaiseEvent MarginSummary_Clicked()
    End Sub

    Private Sub TurnOverSummary_onClicked()
        RaiseEvent TurnOverSummary_Clicked()
    End Sub

    Private Sub LimitsSummary_onClicked()
        RaiseEvent LimitsSummary_Clicked()
    End Sub

    Private Sub UserExchangeIdentifier_onClicked()
        RaiseEvent UserExchangeIdentifier_Clicked()
    End Sub

    Private Sub EmployeeUsers_onClicked()
        RaiseEvent EmployeeUsers_Clicked()
    End Sub

    ''' <summary>
    ''' RolesAndActions_Clicked and RolesAndUsers_Clicked are distinct events.
    ''' </summary>
    Private Sub RolesAndActions_onClicked()
        RaiseEvent RolesAndActions_Clicked()
    End Sub

    Private Sub RolesAndUsers_onClicked()
        RaiseEvent RolesAndUsers_Clicked()
    End Sub


    Private Sub DownloadBankTransaction_onClicked()
        RaiseEvent DownloadBankTransaction_Clicked()
    End Sub

    Private Sub Profiles_onClicked()
        RaiseEvent Profiles_Clicked()
    End Sub


    Private Sub MarkToMarket_onClicked()
        RaiseEvent MarkToMarket_Clicked()

    End Sub

    ''' <summary>
    ''' The three download-transaction entries, for bank, deposit and user payout, raise three
    ''' separate events and carry no date range or filter.
    ''' </summary>
    Private Sub DownloadDepositTransactions_onClicked()
        RaiseEvent DownloadDepositTransactions_Clicked()
    End Sub


    Private Sub DownloadUserPayoutTransaction_onClicked()
        RaiseEvent DownloadUserPayoutTransaction_Clicked()
    End Sub

    ''' <summary>
    ''' AddDMATAccountNumber_Clicked and AddUserBankDetails_Clicked are separate events that carry
    ''' no user, so the host must know which user is meant.
    ''' </summary>
    Private Sub AddDMATAccountNumber_onClicked()
        RaiseEvent AddDMATAccountNumber_Clicked()
    End Sub


    Private Sub AddUserBankDetails_onClicked()
        RaiseEvent AddUserBankDetails_Clicked()
    End Sub

    ''' <summary>
    ''' No confirmation is asked here. Any prompt before cancelling orders must be done by the
    ''' subscriber, because the event fires on the first click.
    ''' </summary>
    Private Sub CancelUnsentOrders_onClicked()
        RaiseEvent CancelUnsentOrders_Clicked()
    End Sub

    Private Sub SecurityGroupDetails_onClicked()
        RaiseEvent SecurityGroupDetails_Clicked()
    End Sub

    Private Sub UserAlertDetails_onClicked()
        RaiseEvent UserAlertDetails_Clicked()
    End Sub

    ''' <summary>
    ''' Status_Clicked carries no state of its own. Whatever status is shown comes from the
    ''' subscriber.
    ''' </summary>
    Private Sub Status_onClicked()
        RaiseEvent Status_Clicked()
    End Sub

    Private Sub AdminReport_onClicked()
        RaiseEvent AdminReport_Clicked()
    End Sub

    Private Sub UserConfigurations_onClicked()
        RaiseEvent UserConfigurations_Clicked()
    End Sub


    ''' <summary>
    ''' A new command follows the same pattern as this last one: a distinct event plus a handler
    ''' that raises it. Renaming an event breaks every Handles or AddHandler reference to it.
    ''' </summary>
    Private Sub ViewClientMasters_onClicked()
        RaiseEvent ViewClientMasters_Clicked()
    End Sub


#End Region

#Region "Contextmenu"
#End Region


End Class
