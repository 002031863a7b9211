' Declares a WPF user control whose public surface is a long list of events, one per ribbon menu
' command, together with Friend WithEvents fields that refer to items of the ribbon's application
' menu. The class implements IComponentConnector, which is the interface the WPF markup loader
' uses to hand named elements back to fields such as these; _contentLoaded records whether that
' load has run for this instance. Because the fields are WithEvents, methods with Handles clauses
' on them are attached to the items as the fields are assigned. Subscribers outside the assembly
' see only the events, because the fields are Friend and the Object field is Private.
Imports Microsoft.Windows.Controls.Ribbon
Imports System.IO
Imports WPFMyMenuUserControl.ClsPropertyMDIChild
Imports WPFMyMenuUserControl.ClsPropertyWindows
Imports System.Windows
Imports Constants
Imports System.Windows.Controls
Imports WPFMyMenuUserControl.ClsToolEnum
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class UserControl1
    Inherits System.Windows.Controls.UserControl
    Implements System.Windows.Markup.IComponentConnector

#Region "Event Declaration"

    ''' <summary>
    ''' Every event here is raised synchronously on the thread that calls RaiseEvent, and its
    ''' handlers run in the order they were attached. If no handler is attached, RaiseEvent does
    ''' nothing, so a menu item the host never subscribes to is silently inert. If a handler throws,
    ''' the exception goes back to the code that raised the event, and the handlers after it do not
    ''' run. Host code binds to these events by name through Handles or AddHandler, so renaming an
    ''' event breaks the host's build. Each event has its own delegate type, and that type fixes the
    ''' argument list a handler must accept.
    ''' </summary>
    Public Event ProductHelp_Clicked As ProductHelp_ClickedEventHandler
    ''' <summary>
    ''' Each event keeps a hidden multicast delegate field. AddHandler adds to it and RemoveHandler
    ''' takes out one matching entry, so adding the same handler twice makes it run twice per raise
    ''' and needs two removals. The control also holds a reference to each handler's target, which
    ''' keeps a subscriber alive as long as the control lives unless it unsubscribes.
    ''' </summary>
    Public Event DealerTerminalHelp_Clicked As DealerTerminalHelp_ClickedEventHandler
    Public Event SIP_Clicked As SIP_ClickedEventHandler
    Public Event ExchangeReport_Clicked As ExchangeReport_ClickedEventHandler
    Public Event ExchangeLimit_Clicked As ExchangeLimit_ClickedEventHandler
    Public Event ContactUs_Clicked As ContactUs_ClickedEventHandler
    ''' <summary>
    ''' DP_Clicked is not the same event as MyDP_Clicked or DPTransfer_Clicked further down, and a
    ''' subscriber to one receives nothing when the others are raised.
    ''' </summary>
    Public Event DP_Clicked As DP_ClickedEventHandler
    Public Event SpreadHelp_Clicked As SpreadHelp_ClickedEventHandler
    Public Event DownloadClientMasters_Clicked As DownloadClientMasters_ClickedEventHandler
    Public Event MTMUser_Clicked As MTMUser_ClickedEventHandler
    ''' <summary>
    ''' File_Clicked is separate from the buy and sell order events in the File Menu region.
    ''' Subscribing here does not deliver those, even though the region name groups them together.
    ''' </summary>
    Public Event File_Clicked As File_ClickedEventHandler
    Public Event Batch_Clicked As Batch_ClickedEventHandler
    Public Event MyMarketWatch_Clicked As MyMarketWatch_ClickedEventHandler
    Public Event NewMarketWatch_Clicked As NewMarketWatch_ClickedEventHandler
    Public Event MultipleMarketWatch_Clicked As MultipleMarketWatch_ClickedEventHandler
    Public Event Myhome_Clicked As Myhome_ClickedEventHandler
    Public Event ManualQuoteEntry_Clicked As ManualQuoteEntry_ClickedEventHandler
    Public Event AutoQuoteEntry_Clicked As AutoQuoteEntry_ClickedEventHandler
    Public Event AutoOrderSlicing_Clicked As AutoOrderSlicing_ClickedEventHandler
    ''' <summary>
    ''' Buy_Clicked and Sell_Clicked stand apart from the per-segment pairs such as
    ''' BuyOrderCM_Clicked. A host that wants one action for every buy entry point has to attach a
    ''' handler to each event, and the handler's signature must fit each delegate type.
    ''' </summary>
    Public Event Buy_Clicked As Buy_ClickedEventHandler
    Public Event Sell_Clicked As Sell_ClickedEventHandler
    ''' <summary>
    ''' Createbasket_Clicked and PlaceBasketOrder_Clicked are raised on their own. Nothing in these
    ''' declarations makes placing a basket depend on creating one first, so any such order has to
    ''' be kept by the subscriber.
    ''' </summary>
    Public Event Createbasket_Clicked As Createbasket_ClickedEventHandler
    Public Event PlaceBasketOrder_Clicked As PlaceBasketOrder_ClickedEventHandler
    Public Event OddLots_Clicked As OddLots_ClickedEventHandler
    Public Event Add6A7A_Clicked As Add6A7A_ClickedEventHandler
    Public Event Exercise_Clicked As Exercise_ClickedEventHandler
    Public Event ExerciseDeliveryNCDEX_Clicked As ExerciseDeliveryNCDEX_ClickedEventHandler
    Public Event LatestReports_Clicked As LatestReports_ClickedEventHandler
    Public Event AddScript_Clicked As AddScript_ClickedEventHandler
    ''' <summary>
    ''' Each contract source has its own add event rather than one event that carries the source as
    ''' a value. Supporting one more source therefore means declaring one more event and delegate
    ''' type, and the new menu entry does nothing until a host subscribes to it.
    ''' </summary>
    Public Event AddContract_Clicked As AddContract_ClickedEventHandler
    Public Event AddZALVITROCurrencyContract_Clicked As AddZALVITROCurrencyContract_ClickedEventHandler
    Public Event AddNSECurrencyContract_Clicked As AddNSECurrencyContract_ClickedEventHandler
    Public Event AddNCDEXContract_Clicked As AddNCDEXContract_ClickedEventHandler
    Public Event AddNMCEContract_Clicked As AddNMCEContract_ClickedEventHandler
    Public Event AddMCXContract_Clicked As AddMCXContract_ClickedEventHandler
    Public Event AddGBOTContracts_Clicked As AddGBOTContracts_ClickedEventHandler
    Public Event DeleteScrip_Clicked As DeleteScrip_ClickedEventHandler
    Public Event Minimize_Clicked As Minimize_ClickedEventHandler
    Public Event NewAlert_Clicked As NewAlert_ClickedEventHandler
    Public Event Close_Clicked As Close_ClickedEventHandler
    ''' <summary>
    ''' OpenAdminMessages_Clicked, OpenAlertMessages_Clicked and OpenBroadcastMessages_Clicked
    ''' differ from AdminMessages_Clicked, BroadcastMessages_Clicked and NewAlert_Clicked declared
    ''' elsewhere in this list, so each of them needs its own subscription.
    ''' </summary>
    Public Event OpenAdminMessages_Clicked As OpenAdminMessages_ClickedEventHandler
    Public Event OpenAlertMessages_Clicked As OpenAlertMessages_ClickedEventHandler
    Public Event OpenBroadcastMessages_Clicked As OpenBroadcastMessages_ClickedEventHandler
    ''' <summary>
    ''' ReConnect_Clicked has a counterpart, DisConnect_Clicked, near the end of the list. The two
    ''' are independent events, and nothing in the declarations checks connection state before
    ''' either is raised.
    ''' </summary>
    Public Event ReConnect_Clicked As ReConnect_ClickedEventHandler
    ''' <summary>
    ''' LogOut_Clicked and Exit_Clicked are raised independently. A host that must log out before
    ''' exiting has to do both steps in its Exit handler rather than count on LogOut_Clicked firing
    ''' first.
    ''' </summary>
    Public Event LogOut_Clicked As LogOut_ClickedEventHandler
    Public Event Exit_Clicked As Exit_ClickedEventHandler

#Region "Events raised for Home."

    ''' <summary>
    ''' The Home region holds only Place_Clicked, and Myhome_Clicked sits outside it. #Region lines
    ''' only fold the editor view and have no effect on the compiled members.
    ''' </summary>
    Public Event Place_Clicked As Place_ClickedEventHandler

#End Region

#Region "Events raised for File Menu"

    ''' <summary>
    ''' The File Menu region lists a buy event and a sell event for each of four segment suffixes:
    ''' CM, FNO, NMCE and MCX. The side and segment a handler serves therefore follow from which
    ''' event it is attached to.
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
    ''' SpreadOrder_Clicked and the three events after it are four separate multi-leg kinds, and
    ''' MultiLegOrder_Clicked near the end of the list is a fifth. None of them share a
    ''' subscription.
    ''' </summary>
    Public Event SpreadOrder_Clicked As SpreadOrder_ClickedEventHandler
    Public Event TwoLeggedOrder_Clicked As TwoLeggedOrder_ClickedEventHandler
    Public Event ThreeLeggedOrder_Clicked As ThreeLeggedOrder_ClickedEventHandler
    Public Event ButterflyOrder_Clicked As ButterflyOrder_ClickedEventHandler

#End Region

    Public Event View_Clicked As View_ClickedEventHandler
    Public Event MyMargins_Clicked As MyMargins_ClickedEventHandler
    Public Event MyOrderBook_Clicked As MyOrderBook_ClickedEventHandler
    Public Event MyTradeBook_Clicked As MyTradeBook_ClickedEventHandler
    Public Event MyNetPosition_Clicked As MyNetPosition_ClickedEventHandler
    Public Event MyTradeNetPosition_Clicked As MyTradeNetPosition_ClickedEventHandler
    Public Event MyInstitutionalTrades_Clicked As MyInstitutionalTrades_ClickedEventHandler

#Region "Events raised for VELROREN Tab"

    ''' <summary>
    ''' The five events in this region mix VELROREN and SLB spellings as they stand, and each is a
    ''' separate event that needs its own subscription.
    ''' </summary>
    Public Event MyVELRORENTrades_Clicked As MyVELRORENTrades_ClickedEventHandler
    Public Event MySLBOI_Clicked As MySLBOI_ClickedEventHandler
    Public Event MyVELRORENSelranexData_Clicked As MyVELRORENSelranexData_ClickedEventHandler
    Public Event MySLBOIData_Clicked As MySLBOIData_ClickedEventHandler
    Public Event MySLBNEWTRADEDWD_Clicked As MySLBNEWTRADEDWD_ClickedEventHandler

#End Region

    Public Event MyDP_Clicked As MyDP_ClickedEventHandler
    Public Event DPTransfer_Clicked As DPTransfer_ClickedEventHandler
    Public Event ZALVITROAuctions_Clicked As ZALVITROAuctions_ClickedEventHandler
    Public Event NSEAuctions_Clicked As NSEAuctions_ClickedEventHandler
    Public Event ListExercise_Clicked As ListExercise_ClickedEventHandler
    Public Event BroadcastMessages_Clicked As BroadcastMessages_ClickedEventHandler
    Public Event AdminMessages_Clicked As AdminMessages_ClickedEventHandler
    Public Event SecurityDetails_Clicked As SecurityDetails_ClickedEventHandler
    Public Event ActivityLog_Clicked As ActivityLog_ClickedEventHandler
    Public Event BhavCopy_Clicked As BhavCopy_ClickedEventHandler
    Public Event DetailsSecurityContract_Clicked As DetailsSecurityContract_ClickedEventHandler
    ''' <summary>
    ''' Top20_Clicked and the market-list events after it are declared outside the MarketEye region,
    ''' while their similarly named menu fields below carry the mntMarketEye prefix. Region
    ''' placement does not tie an event to any field.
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
    Public Event OptionsCalculator_Clicked As OptionsCalculator_ClickedEventHandler
    Public Event ClientReport_Clicked As ClientReport_ClickedEventHandler
    Public Event FixedDepositReport_Clicked As FixedDepositReport_ClickedEventHandler
    Public Event InsuranceReport_Clicked As InsuranceReport_ClickedEventHandler
    Public Event ListFormula_Clicked As ListFormula_ClickedEventHandler
    Public Event ArbitragePortfolio_Clicked As ArbitragePortfolio_ClickedEventHandler
    Public Event Portfolio_Clicked As Portfolio_ClickedEventHandler
    Public Event PortfolioMapping_Clicked As PortfolioMapping_ClickedEventHandler
    Public Event UploadBulkOrder_Clicked As UploadBulkOrder_ClickedEventHandler
    Public Event SpotPrice_Clicked As SpotPrice_ClickedEventHandler
    Public Event SpanMargin_Clicked As SpanMargin_ClickedEventHandler
    ''' <summary>
    ''' Admin_Clicked is a single event, separate from the many events in the Admin Menu and Admin
    ''' Tab regions. A host subscribed only here is not notified by any of those other events.
    ''' </summary>
    Public Event Admin_Clicked As Admin_ClickedEventHandler
    Public Event Users_Clicked As Users_ClickedEventHandler
    Public Event ZALVITROSurveillance_Clicked As ZALVITROSurveillance_ClickedEventHandler
    Public Event Securities_Clicked As Securities_ClickedEventHandler
    Public Event Contracts_Clicked As Contracts_ClickedEventHandler
    ''' <summary>
    ''' These contract events are distinct from the Add…Contract events declared near the top.
    ''' Nothing in this declaration raises one set in place of the other.
    ''' </summary>
    Public Event ZALVITROContracts_Clicked As ZALVITROContracts_ClickedEventHandler
    Public Event ZALVITROCurrencyContracts_Clicked As ZALVITROCurrencyContracts_ClickedEventHandler
    Public Event NseCurrencyContracts_Clicked As NseCurrencyContracts_ClickedEventHandler
    Public Event NCDEXContracts_Clicked As NCDEXContracts_ClickedEventHandler
    Public Event NMCEContracts_Clicked As NMCEContracts_ClickedEventHandler
    Public Event MCXContracts_Clicked As MCXContracts_ClickedEventHandler
    Public Event GBOTContracts_Clicked As GBOTContracts_ClickedEventHandler
    Public Event Messages_Clicked As Messages_ClickedEventHandler

#Region "Events raised for Admin Menu"
    ''' <summary>
    ''' Within this region, Limits_Clicked and AddLimits_Clicked are separate events, and so are
    ''' UserDeposit_Clicked and NewUserDeposit_Clicked. A host that treats each pair alike must
    ''' attach to both events.
    ''' </summary>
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
    ''' Unlike the other events, this name has no underscore before Clicked, and host handlers must
    ''' use this exact spelling.
    ''' </summary>
    Public Event CheckedforClicked As CheckedforClickedEventHandler
    Public Event UserLevel_Clicked As UserLevel_ClickedEventHandler
    Public Event UserGroupLevel_Clicked As UserGroupLevel_ClickedEventHandler
    Public Event SecurityLevel_Clicked As SecurityLevel_ClickedEventHandler
    Public Event TradingRights_Clicked As TradingRights_ClickedEventHandler
    Public Event MarketWatchTest_Clicked As MarketWatchTest_ClickedEventHandler
    Public Event ListLoginInfo_Clicked As ListLoginInfo_ClickedEventHandler
    ''' <summary>
    ''' SendMessages_Clicked is one event, while two fields below, mntEmployeeSendMessages and
    ''' mntAdminSendMessages, carry the same name. Declaring the fields does not connect either item
    ''' to this event.
    ''' </summary>
    Public Event SendMessages_Clicked As SendMessages_ClickedEventHandler
#End Region

#Region "Events raised for Employee Tab"

    ''' <summary>
    ''' Fields exist for both mntEmployee… and mntAdmin… margin, turnover and limit summaries, but
    ''' each summary has only one event here. If both items raise the same event, a handler cannot
    ''' tell them apart from the event alone.
    ''' </summary>
    Public Event MarginSummary_Clicked As MarginSummary_ClickedEventHandler
    Public Event TurnOverSummary_Clicked As TurnOverSummary_ClickedEventHandler
    Public Event LimitsSummary_Clicked As LimitsSummary_ClickedEventHandler
    Public Event UserExchangeIdentifier_Clicked As UserExchangeIdentifier_ClickedEventHandler

#End Region

#Region "Events raised for Admin Tab"
    ''' <summary>
    ''' Each Download… event in this region is its own member, so a handler meant for all downloads
    ''' must be attached to every one of them.
    ''' </summary>
    Public Event EmployeeUsers_Clicked As EmployeeUsers_ClickedEventHandler
    Public Event RolesAndActions_Clicked As RolesAndActions_ClickedEventHandler
    Public Event RolesAndUsers_Clicked As RolesAndUsers_ClickedEventHandler
    Public Event DownloadBankTransaction_Clicked As DownloadBankTransaction_ClickedEventHandler
    Public Event Profiles_Clicked As Profiles_ClickedEventHandler
    Public Event MarkToMarket_Clicked As MarkToMarket_ClickedEventHandler
    Public Event DownloadDepositTransactions_Clicked As DownloadDepositTransactions_ClickedEventHandler
    Public Event DownloadUserPayoutTransaction_Clicked As DownloadUserPayoutTransaction_ClickedEventHandler
    Public Event AddDMATAccountNumber_Clicked As AddDMATAccountNumber_ClickedEventHandler
    Public Event AddUserBankDetails_Clicked As AddUserBankDetails_ClickedEventHandler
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
    ''' <summary>
    ''' Employee_Clicked sits in the Admin Tab region rather than the Employee Tab region. Its
    ''' placement does not change how it is raised or subscribed.
    ''' </summary>
    Public Event Employee_Clicked As Employee_ClickedEventHandler
#End Region

#Region "Events raised for Tools Menu"
    ''' <summary>
    ''' Tools_Clicked is an event of its own, apart from the items listed after it in this region,
    ''' so subscribing to it does not deliver their clicks.
    ''' </summary>
    Public Event Tools_Clicked As Tools_ClickedEventHandler
    Public Event TransferFunds_Clicked As TransferFunds_ClickedEventHandler
    Public Event FontColorSetting_Clicked As FontColorSetting_ClickedEventHandler
    Public Event Charts_Clicked As Charts_ClickedEventHandler
    Public Event NewsPlus_Clicked As NewsPlus_ClickedEventHandler
    Public Event Chat_Clicked As Chat_ClickedEventHandler
    Public Event SetParameters_Clicked As SetParameters_ClickedEventHandler
    Public Event OpenKeyMap_Clicked As OpenKeyMap_ClickedEventHandler
    Public Event ChangeTransactionPassword_Clicked As ChangeTransactionPassword_ClickedEventHandler
    Public Event ContractMarginFile_Clicked As ContractMarginFile_ClickedEventHandler
    Public Event Settings_Clicked As Settings_ClickedEventHandler
    ''' <summary>
    ''' DefaultExchange_Clicked is followed by one event per exchange choice. The chosen exchange is
    ''' carried by which event fires, not by a value, so adding a choice means one more event and
    ''' delegate type.
    ''' </summary>
    Public Event DefaultExchange_Clicked As DefaultExchange_ClickedEventHandler
    Public Event NSE_Clicked As NSE_ClickedEventHandler
    Public Event ZALVITRO_Clicked As ZALVITRO_ClickedEventHandler
    Public Event NCDEX_Clicked As NCDEX_ClickedEventHandler
    Public Event NMCE_Clicked As NMCE_ClickedEventHandler
    Public Event MCX_Clicked As MCX_ClickedEventHandler
    Public Event GBOT_Clicked As GBOT_ClickedEventHandler

#End Region

#Region "Events raised for Window Tab"
    ''' <summary>
    ''' The Window Tab region holds only WindowsMDIChild_Clicked. Window_Clicked and the tile,
    ''' cascade and layout events below sit outside it.
    ''' </summary>
    Public Event WindowsMDIChild_Clicked As WindowsMDIChild_ClickedEventHandler
#End Region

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
    ''' LockTerminal_Clicked is independent of ChangePassword_Clicked and LogOut_Clicked. Declaring
    ''' an event only makes it available to raise, so nothing is locked by this line itself.
    ''' </summary>
    Public Event LockTerminal_Clicked As LockTerminal_ClickedEventHandler
    Public Event UserSettings_Clicked As UserSettings_ClickedEventHandler
    Public Event LDBSummary_Clicked As LDBSummary_ClickedEventHandler
    Public Event OtherServices_Clicked As OtherServices_ClickedEventHandler
    Public Event DownloadMasters_Clicked As DownloadMasters_ClickedEventHandler
    Public Event DownloadUpdates_Clicked As DownloadUpdates_ClickedEventHandler
    Public Event KeyMapping_Clicked As KeyMapping_ClickedEventHandler
    Public Event UsefullLinks_Clicked As UsefullLinks_ClickedEventHandler
    Public Event CorporateInformation_Clicked As CorporateInformation_ClickedEventHandler
    ''' <summary>
    ''' AddNewLink_Clicked and RemoveSelectedLink_Clicked are separate from UsefullLinks_Clicked and
    ''' from HandleUsefullMenuClicks below, and a subscriber to one gets none of the others.
    ''' </summary>
    Public Event AddNewLink_Clicked As AddNewLink_ClickedEventHandler
    Public Event RemoveSelectedLink_Clicked As RemoveSelectedLink_ClickedEventHandler
    Public Event Window_Clicked As Window_ClickedEventHandler
    ''' <summary>
    ''' TileHorizontal, TileVertical and Cascade are three events rather than one event with a
    ''' layout value, so the arrangement to apply follows from which event a handler is attached to.
    ''' </summary>
    Public Event TileHorizontal_Clicked As TileHorizontal_ClickedEventHandler
    Public Event TileVertical_Clicked As TileVertical_ClickedEventHandler
    Public Event Cascade_Clicked As Cascade_ClickedEventHandler
    ''' <summary>
    ''' SaveLayout_Clicked and LoadLayout_Clicked are independent. Nothing here makes a load wait
    ''' for a save, so a load can be raised before any layout has been saved.
    ''' </summary>
    Public Event SaveLayout_Clicked As SaveLayout_ClickedEventHandler
    Public Event LoadLayout_Clicked As LoadLayout_ClickedEventHandler
    Public Event Help_Clicked As Help_ClickedEventHandler
    Public Event About_Clicked As About_ClickedEventHandler
    Public Event Feedback_Clicked As Feedback_ClickedEventHandler
    Public Event TellAFriend_Clicked As TellAFriend_ClickedEventHandler
    Public Event ReleaseNote_Clicked As ReleaseNote_ClickedEventHandler
    Public Event OrderTradeSummary_Clicked As OrderTradeSummary_ClickedEventHandler
    Public Event OrderExecutionSummary_Clicked As OrderExecutionSummary_ClickedEventHandler
    Public Event OFSOrderBulkModificationBook_Clicked As OFSOrderBulkModificationBook_ClickedEventHandler
    Public Event MyPaymentsBook_Clicked As MyPaymentsBook_ClickedEventHandler
    Public Event UserRiskPreferences_Clicked As UserRiskPreferences_ClickedEventHandler

#Region "Events raised to Call Common Methods declard in Main Form."
    ''' <summary>
    ''' These two names drop the _Clicked suffix used by most events, so code or a reader that looks
    ''' for handlers by that suffix will miss them.
    ''' </summary>
    Public Event HandleUsefullMenuClicks As HandleUsefullMenuClicksEventHandler
    Public Event HandleWindowActivate As HandleWindowActivateEventHandler
#End Region

#Region "Events raised for Quick Toolbar Menu"
    ''' <summary>
    ''' This one ends in _Click rather than _Clicked, and handlers in the host must match that
    ''' spelling.
    ''' </summary>
    Public Event HideMenu_Click As HideMenu_ClickEventHandler
    Public Event RollBack_Clicked As RollBack_ClickedEventHandler
#End Region

    Public Event MutualFund_Clicked As MutualFund_ClickedEventHandler
    Public Event OFS_Clicked As OFS_ClickedEventHandler
    Public Event ExchangeTime_Clicked As ExchangeTime_ClickedEventHandler
    ''' <summary>
    ''' SingleSingOn_Clicked is spelled as it stands, and a handler must use that exact spelling to
    ''' bind.
    ''' </summary>
    Public Event SingleSingOn_Clicked As SingleSingOn_ClickedEventHandler
    Public Event ICDM_Clicked As ICDM_ClickedEventHandler
    Public Event ExportToExcel_Clicked As ExportToExcel_ClickedEventHandler
    Public Event DisConnect_Clicked As DisConnect_ClickedEventHandler
    Public Event ZALVITROCharts_Clicked As ZALVITROCharts_ClickedEventHandler
    Public Event WelcomeLetter_Clicked As WelcomeLetter_ClickedEventHandler
    Public Event IndicesBoard_Clicked As IndicesBoard_ClickedEventHandler
    Public Event AuctionMbp_Clicked As AuctionMbp_ClickedEventHandler

#Region "Events raised for MarketEye Tab"
    Public Event ActionWatch_Clicked As ActionWatch_ClickedEventHandler
    Public Event CorporateInfoAnalysis_Clicked As CorporateInfoAnalysis_ClickedEventHandler
    Public Event GappingUpToday_Clicked As GappingUpToday_ClickedEventHandler
    Public Event GappingDownToday_Clicked As GappingDownToday_ClickedEventHandler
    Public Event BullishBarReversal_Clicked As BullishBarReversal_ClickedEventHandler
    Public Event BearishBarReversal_Clicked As BearishBarReversal_ClickedEventHandler
    Public Event MarketStatistics_Clicked As MarketStatistics_ClickedEventHandler
    Public Event New52WeekHighLow_Clicked As New52WeekHighLow_ClickedEventHandler
    Public Event StockLoosingMomentum_Clicked As StockLoosingMomentum_ClickedEventHandler
    Public Event StockGainingMomentum_Clicked As StockGainingMomentum_ClickedEventHandler
#End Region

    ''' <summary>
    ''' MultiLegOrder_Clicked and ZALVITROStarMF_Clicked close the event list. The second is
    ''' separate from MutualFund_Clicked declared above, so each needs its own subscription.
    ''' </summary>
    Public Event MultiLegOrder_Clicked As MultiLegOrder_ClickedEventHandler
    Public Event ZALVITROStarMF_Clicked As ZALVITROStarMF_ClickedEventHandler

#End Region

#Region "Class & object level declarations"

    ''' <summary>
    ''' Declared as Object, so any value can be stored here. Every member use needs a cast or late
    ''' binding, which means a type mismatch shows up at run time, not at compile time.
    ''' </summary>
    Private mobjappMenuItem As Object

#End Region

    ''' <summary>
    ''' Each Friend WithEvents field is Nothing until the markup load assigns it, so touching one
    ''' before that load completes throws NullReferenceException. Friend makes the field reachable
    ''' from any code in the same assembly, not only from this class.
    ''' </summary>
    Friend WithEvents mntViewAdminMessages As RibbonApplicationMenuItem
    Friend WithEvents mntViewUserStock As RibbonApplicationMenuItem
    ''' <summary>
    ''' A split item combines a header that can be clicked on its own with a drop-down that lists
    ''' child items. Its own Click is therefore a different event from the clicks of the items
    ''' listed under it.
    ''' </summary>
    Friend WithEvents mntViewAuctionDetails As RibbonApplicationSplitMenuItem
    Friend WithEvents mntViewZALVITROAuction As RibbonApplicationMenuItem
    Friend WithEvents mntViewNSEAuction As RibbonApplicationMenuItem
    Friend WithEvents mntViewAuctionMbp As RibbonApplicationMenuItem
    Friend WithEvents mntViewMarketDepth As RibbonApplicationMenuItem
    Friend WithEvents mntViewOptionsAid As RibbonApplicationMenuItem
    Friend WithEvents mntViewListExercise As RibbonApplicationMenuItem
    Friend WithEvents mntViewBhavCopy As RibbonApplicationMenuItem
    Friend WithEvents mntViewClientReport As RibbonApplicationMenuItem
    Friend WithEvents mntViewSpanMargin As RibbonApplicationMenuItem
    Friend WithEvents mntViewSpotPrice As RibbonApplicationMenuItem
    Friend WithEvents mntViewCharts As RibbonApplicationMenuItem
    Friend WithEvents mntViewNewsPlus As RibbonApplicationMenuItem
    Friend WithEvents mntViewZALVITROCharts As RibbonApplicationMenuItem
    Friend WithEvents mntViewIndicesBoard As RibbonApplicationMenuItem
    Friend WithEvents mntViewSecurityContract As RibbonApplicationMenuItem
    Friend WithEvents mntViewWareHouseDetails As RibbonApplicationSplitMenuItem
    Friend WithEvents mntViewNCDEXWarehouse As RibbonApplicationMenuItem
    Friend WithEvents mntViewNMCEWarehouse As RibbonApplicationMenuItem
    Friend WithEvents mntViewExchangeTime As RibbonApplicationMenuItem
    Friend WithEvents mntViewBackOffice As RibbonApplicationMenuItem
    Friend WithEvents mntViewICDM As RibbonApplicationMenuItem
    ''' <summary>
    ''' mntMarketEye and the other split items, mntATS, mntVELROREN, mntEmployee and mntAdmin, are
    ''' fields like the rest, so each needs its own Handles clause. Handling a split item does not
    ''' cover the items declared after it.
    ''' </summary>
    Friend WithEvents mntMarketEye As RibbonApplicationSplitMenuItem
    Friend WithEvents mntMarketEyeMostActiveByVolume As RibbonApplicationMenuItem
    Friend WithEvents mntMarketEyeMostActiveByValue As RibbonApplicationMenuItem
    Friend WithEvents mntMarketEyeTopGainers As RibbonApplicationMenuItem
    Friend WithEvents mntMarketEyeTopLosers As RibbonApplicationMenuItem
    Friend WithEvents mntMarketEyeMarketMovement As RibbonApplicationMenuItem
    Friend WithEvents mntMarketEyeIndicesByQuarter As RibbonApplicationMenuItem
    Friend WithEvents mntMarketEyeNew52WeekHighLow As RibbonApplicationMenuItem
    Friend WithEvents mntMarketEyeActionWatch As RibbonApplicationMenuItem
    Friend WithEvents mntMarketEyeCorporateInfoAnalysis As RibbonApplicationMenuItem
    Friend WithEvents mntMarketEyeStockGainingMomentum As RibbonApplicationMenuItem
    Friend WithEvents mntMarketEyeStockLoosingMomentum As RibbonApplicationMenuItem
    Friend WithEvents mntMarketEyeGappingUpToday As RibbonApplicationMenuItem
    Friend WithEvents mntMarketEyeGappingDownToday As RibbonApplicationMenuItem
    Friend WithEvents mntMarketEyeBullishBarReversal As RibbonApplicationMenuItem
    Friend WithEvents mntMarketEyeBearishBarReversal As RibbonApplicationMenuItem
    Friend WithEvents mntMarketEyeMarketStatistics As RibbonApplicationMenuItem
    Friend WithEvents mntMarketEyeAlertDetails As RibbonApplicationMenuItem
    Friend WithEvents mntATS As RibbonApplicationSplitMenuItem
    Friend WithEvents mntATSAutoQuoteentry As RibbonApplicationMenuItem
    Friend WithEvents mntATSAutoOrderSlicing As RibbonApplicationMenuItem
    Friend WithEvents mntATSArbitragePortfolio As RibbonApplicationMenuItem
    Friend WithEvents mntATSPortfolio As RibbonApplicationMenuItem
    Friend WithEvents mntATSPortfolioMapping As RibbonApplicationMenuItem
    Friend WithEvents mntVELROREN As RibbonApplicationSplitMenuItem
    Friend WithEvents mntSLBSLBTrades As RibbonApplicationMenuItem
    Friend WithEvents mntSLBSLBOI As RibbonApplicationMenuItem
    Friend WithEvents mntVELRORENSelranexData As RibbonApplicationMenuItem
    Friend WithEvents mntSLBOIData As RibbonApplicationMenuItem
    Friend WithEvents mntSLBNEWTRADEDWD As RibbonApplicationMenuItem
    Friend WithEvents mntEmployee As RibbonApplicationSplitMenuItem
    Friend WithEvents mntEmployeeMarginSummary As RibbonApplicationMenuItem
    Friend WithEvents mntEmployeeTurnOverSummary As RibbonApplicationMenuItem
    Friend WithEvents mntEmployeeLimitSummary As RibbonApplicationMenuItem
    Friend WithEvents mntEmployeeSendMessages As RibbonApplicationMenuItem
    Friend WithEvents mntEmployeeViewClientMaster As RibbonApplicationMenuItem
    Friend WithEvents mntAdmin As RibbonApplicationSplitMenuItem
    Friend WithEvents mntAdminUsers As RibbonApplicationMenuItem
    Friend WithEvents mntAdminZALVITROExchangeSurveillance As RibbonApplicationMenuItem
    ''' <summary>
    ''' mntAdminSurveillance is a split item of its own, separate from
    ''' mntAdminZALVITROExchangeSurveillance above it, and each field is handled through its own
    ''' Handles clause.
    ''' </summary>
    Friend WithEvents mntAdminSurveillance As RibbonApplicationSplitMenuItem
    Friend WithEvents mntAdminIPAddress As RibbonApplicationMenuItem
    Friend WithEvents mntAdminTradingRights As RibbonApplicationMenuItem
    Friend WithEvents mntAdminUserDeposit As RibbonApplicationMenuItem
    Friend WithEvents mntAdminUserMargins As RibbonApplicationMenuItem
    Friend WithEvents mntAdminUserLimits As RibbonApplicationMenuItem
    Friend WithEvents mntAdminNNFLocationID As RibbonApplicationMenuItem
    Friend WithEvents mntAdminMarkToMarket As RibbonApplicationMenuItem
    Friend WithEvents mntAdminUserRiskPreferences As RibbonApplicationMenuItem
    Friend WithEvents mntAdminProfiles As RibbonApplicationMenuItem
    Friend WithEvents mntAdminUserConfigurations As RibbonApplicationMenuItem
    Friend WithEvents mntAdminMarginSummary As RibbonApplicationMenuItem
    Friend WithEvents mntAdminTurnOverSummary As RibbonApplicationMenuItem
    Friend WithEvents mntAdminLimitsSummary As RibbonApplicationMenuItem
    Friend WithEvents mntAdminReport As RibbonApplicationMenuItem
    Friend WithEvents mntAdminListLoginInfo As RibbonApplicationMenuItem
    Friend WithEvents mntAdminMessages As RibbonApplicationSplitMenuItem
    Friend WithEvents mntAdminGroupUsers As RibbonApplicationMenuItem
    Friend WithEvents mntAdminSendMessages As RibbonApplicationMenuItem
    ''' <summary>
    ''' Every WithEvents field compiles to a property whose setter first detaches Handles methods
    ''' from the old item and then attaches them to the new one. Setting these fields to Nothing at
    ''' teardown therefore stops their clicks from reaching this class, and reassigning a field
    ''' moves its handlers to the new item.
    ''' </summary>
    Friend WithEvents mntAdminEmployeeUsers As RibbonApplicationMenuItem

    ''' <summary>
    ''' Like every Boolean field it starts as False. The designer-generated loading pattern this
    ''' class follows, with IComponentConnector, uses it to stop the markup from being loaded twice
    ''' into one instance.
    ''' </summary>
    Private _contentLoaded As Boolean

End Class
