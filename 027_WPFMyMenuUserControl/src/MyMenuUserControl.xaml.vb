' A WPF UserControl subclass that declares, inside a region, public delegate types used as
' callback signatures for its menu entries. Apart from four, each delegate is a Sub with no
' parameters; the other four carry two strings, two strings, one Integer and one string. Because
' the delegates are nested in the class, other code names them through it, as in
' UserControl1.Buy_ClickedEventHandler, and may declare events, fields or parameters of those
' types. The declarations hold no state and impose no call order; they only fix what a handler
' must accept. The imported namespace supplies the UserControl base class.
Imports System.Windows.Controls

Partial Public Class UserControl1


    Inherits UserControl

#Region "Events"

    ''' <summary>
    ''' A Sub with an empty parameter list gives a callback that receives and returns nothing. A
    ''' handler bound through it cannot tell from its arguments which control or menu entry fired.
    ''' The delegate type it was registered under is the only thing that separates it from the
    ''' others below.
    ''' </summary>
    Public Delegate Sub About_ClickedEventHandler()
    Public Delegate Sub ActionWatch_ClickedEventHandler()
    Public Delegate Sub ActivityLog_ClickedEventHandler()
    Public Delegate Sub Add6A7A_ClickedEventHandler()
    Public Delegate Sub AddZALVITROCurrencyContract_ClickedEventHandler()
    Public Delegate Sub AddContract_ClickedEventHandler()
    Public Delegate Sub AddDMATAccountNumber_ClickedEventHandler()
    Public Delegate Sub AddGBOTContracts_ClickedEventHandler()
    Public Delegate Sub AddLimits_ClickedEventHandler()
    Public Delegate Sub AddMCXContract_ClickedEventHandler()
    Public Delegate Sub AddNCDEXContract_ClickedEventHandler()
    Public Delegate Sub AddNMCEContract_ClickedEventHandler()
    Public Delegate Sub AddNSECurrencyContract_ClickedEventHandler()
    Public Delegate Sub AddNewLink_ClickedEventHandler()
    Public Delegate Sub AddScript_ClickedEventHandler()
    Public Delegate Sub AddUserBankDetails_ClickedEventHandler()
    Public Delegate Sub AdminMessages_ClickedEventHandler()
    Public Delegate Sub AdminReport_ClickedEventHandler()
    Public Delegate Sub Admin_ClickedEventHandler()
    Public Delegate Sub AllOrdersandTradeMessages_ClickedEventHandler()
    Public Delegate Sub ArbitragePortfolio_ClickedEventHandler()
    Public Delegate Sub AuctionMbp_ClickedEventHandler()
    ''' <summary>
    ''' Delegate instances are multicast. When several handlers are combined into one, for example
    ''' with [Delegate].Combine or by attaching more than one handler to an event of this type, an
    ''' invocation runs each target in the order it was added. An exception from one target stops
    ''' the targets after it.
    ''' </summary>
    Public Delegate Sub AutoOrderSlicing_ClickedEventHandler()
    Public Delegate Sub AutoQuoteEntry_ClickedEventHandler()
    Public Delegate Sub ZALVITROAuctions_ClickedEventHandler()
    Public Delegate Sub ZALVITROCharts_ClickedEventHandler()
    Public Delegate Sub ZALVITROContracts_ClickedEventHandler()
    Public Delegate Sub ZALVITROCurrencyContracts_ClickedEventHandler()
    Public Delegate Sub ZALVITROStarMF_ClickedEventHandler()
    Public Delegate Sub ZALVITROSurveillance_ClickedEventHandler()
    Public Delegate Sub ZALVITRO_ClickedEventHandler()
    Public Delegate Sub Batch_ClickedEventHandler()
    Public Delegate Sub BearishBarReversal_ClickedEventHandler()
    Public Delegate Sub BhavCopy_ClickedEventHandler()
    Public Delegate Sub Branch_ClickedEventHandler()
    Public Delegate Sub BroadcastMessages_ClickedEventHandler()
    Public Delegate Sub BullishBarReversal_ClickedEventHandler()
    Public Delegate Sub ButterflyOrder_ClickedEventHandler()
    Public Delegate Sub BuyOrderCM_ClickedEventHandler()
    Public Delegate Sub BuyOrderFNO_ClickedEventHandler()
    Public Delegate Sub BuyOrderMCX_ClickedEventHandler()
    Public Delegate Sub BuyOrderNMCE_ClickedEventHandler()
    ''' <summary>
    ''' Delegates with identical signatures remain separate types, so a Buy_ClickedEventHandler
    ''' value cannot be stored directly in a Sell_ClickedEventHandler variable. Wrapping it with New
    ''' Sell_ClickedEventHandler(AddressOf buyHandler.Invoke) gives an equivalent instance of the
    ''' other type.
    ''' </summary>
    Public Delegate Sub Buy_ClickedEventHandler()
    Public Delegate Sub CancelUnsentOrders_ClickedEventHandler()
    Public Delegate Sub Cascade_ClickedEventHandler()
    Public Delegate Sub ChangeAuthenticationImage_ClickedEventHandler()
    Public Delegate Sub ChangePassword_ClickedEventHandler()
    Public Delegate Sub ChangeTransactionPassword_ClickedEventHandler()
    Public Delegate Sub Charts_ClickedEventHandler()
    Public Delegate Sub Chat_ClickedEventHandler()
    ''' <summary>
    ''' Its name lacks the underscore before Clicked that most neighbours carry. Any code that
    ''' builds or searches for these type names by the _ClickedEventHandler suffix will not find it.
    ''' </summary>
    Public Delegate Sub CheckedforClickedEventHandler()
    Public Delegate Sub ClientReport_ClickedEventHandler()
    ''' <summary>
    ''' These parameterless signatures differ from the WPF RoutedEventHandler shape of a sender and
    ''' RoutedEventArgs. A method written for a Button Click event therefore cannot be passed with
    ''' AddressOf to them. A parameterless Sub is required, and it may call into shared logic if
    ''' both routes are needed.
    ''' </summary>
    Public Delegate Sub Close_ClickedEventHandler()
    Public Delegate Sub ContactUs_ClickedEventHandler()
    Public Delegate Sub ContractMarginFile_ClickedEventHandler()
    Public Delegate Sub Contracts_ClickedEventHandler()
    Public Delegate Sub CorporateInfoAnalysis_ClickedEventHandler()
    Public Delegate Sub CorporateInformation_ClickedEventHandler()
    Public Delegate Sub Createbasket_ClickedEventHandler()
    Public Delegate Sub DPTransfer_ClickedEventHandler()
    Public Delegate Sub DP_ClickedEventHandler()
    Public Delegate Sub DealerTerminalHelp_ClickedEventHandler()
    Public Delegate Sub DefaultExchange_ClickedEventHandler()
    Public Delegate Sub DeleteScrip_ClickedEventHandler()
    Public Delegate Sub DetailsSecurityContract_ClickedEventHandler()
    Public Delegate Sub DisConnect_ClickedEventHandler()
    Public Delegate Sub DownloadBankTransaction_ClickedEventHandler()
    Public Delegate Sub DownloadClientMasters_ClickedEventHandler()
    Public Delegate Sub DownloadDPRelease_ClickedEventHandler()
    Public Delegate Sub DownloadDepositTransactions_ClickedEventHandler()
    Public Delegate Sub DownloadMasters_ClickedEventHandler()
    Public Delegate Sub DownloadOrders_ClickedEventHandler()
    Public Delegate Sub DownloadPaymentRelease_ClickedEventHandler()
    Public Delegate Sub DownloadTouchLineScripts_ClickedEventHandler()
    Public Delegate Sub DownloadTrades_ClickedEventHandler()
    Public Delegate Sub DownloadUpdates_ClickedEventHandler()
    Public Delegate Sub DownloadUserPayoutTransaction_ClickedEventHandler()
    Public Delegate Sub EmployeeUsers_ClickedEventHandler()
    Public Delegate Sub Employee_ClickedEventHandler()
    Public Delegate Sub ErrorRectification_ClickedEventHandler()
    Public Delegate Sub ExchangeLimit_ClickedEventHandler()
    Public Delegate Sub ExchangeReport_ClickedEventHandler()
    Public Delegate Sub ExchangeTime_ClickedEventHandler()
    Public Delegate Sub ExerciseDeliveryNCDEX_ClickedEventHandler()
    Public Delegate Sub Exercise_ClickedEventHandler()
    Public Delegate Sub Exit_ClickedEventHandler()
    Public Delegate Sub ExportToExcel_ClickedEventHandler()
    Public Delegate Sub Feedback_ClickedEventHandler()
    Public Delegate Sub File_ClickedEventHandler()
    Public Delegate Sub FixedDepositReport_ClickedEventHandler()
    Public Delegate Sub FontColorSetting_ClickedEventHandler()
    Public Delegate Sub GBOTContracts_ClickedEventHandler()
    Public Delegate Sub GBOT_ClickedEventHandler()
    Public Delegate Sub GappingDownToday_ClickedEventHandler()
    Public Delegate Sub GappingUpToday_ClickedEventHandler()
    ''' <summary>
    ''' Both parameters are String, so a call that passes the URL first and the link name second
    ''' still compiles, and the mix-up reaches the handler unchanged. Either argument may be
    ''' Nothing, since String is a reference type and the signature adds no check.
    ''' </summary>
    Public Delegate Sub HandleUsefullMenuClicksEventHandler(ByVal lstrLinkName As String, ByVal lstrUrlToOpen As String)
    ''' <summary>
    ''' Under Visual Basic relaxed delegate conversion, a parameterless Sub can still be bound to
    ''' this two-string signature with AddressOf, and the window name and header are then discarded.
    ''' A handler that does take them must declare exactly two parameters that accept String.
    ''' </summary>
    Public Delegate Sub HandleWindowActivateEventHandler(ByVal lstrWindowName As String, ByVal lstrHeader As String)
    Public Delegate Sub Help_ClickedEventHandler()
    ''' <summary>
    ''' The height arrives as a 32-bit Integer, while WPF layout sizes are Double. A value produced
    ''' with CInt is rounded first, with halves going to the even neighbour: CInt(240.5) gives 240
    ''' and CInt(241.5) gives 242. A handler may declare the parameter as Long or Double, since
    ''' relaxed conversion allows widening.
    ''' </summary>
    Public Delegate Sub HideMenu_ClickEventHandler(ByVal Height As Integer)
    Public Delegate Sub ICDM_ClickedEventHandler()
    Public Delegate Sub IPAddress_ClickedEventHandler()
    Public Delegate Sub IndicesBoard_ClickedEventHandler()
    Public Delegate Sub IndicesByQuarter_ClickedEventHandler()
    Public Delegate Sub InsuranceReport_ClickedEventHandler()
    Public Delegate Sub KeyMapping_ClickedEventHandler()
    Public Delegate Sub LDBSummary_ClickedEventHandler()
    Public Delegate Sub LatestReports_ClickedEventHandler()
    Public Delegate Sub LimitsSummary_ClickedEventHandler()
    Public Delegate Sub Limits_ClickedEventHandler()
    Public Delegate Sub ListExercise_ClickedEventHandler()
    Public Delegate Sub ListFormula_ClickedEventHandler()
    Public Delegate Sub ListLoginInfo_ClickedEventHandler()
    Public Delegate Sub LoadLayout_ClickedEventHandler()
    Public Delegate Sub LockTerminal_ClickedEventHandler()
    Public Delegate Sub LogOut_ClickedEventHandler()
    Public Delegate Sub Logins_ClickedEventHandler()
    Public Delegate Sub MCXContracts_ClickedEventHandler()
    Public Delegate Sub MCX_ClickedEventHandler()
    Public Delegate Sub MTMUser_ClickedEventHandler()
    Public Delegate Sub MaintainBankAccount_ClickedEventHandler()
    Public Delegate Sub MaintainDPAccount_ClickedEventHandler()
    Public Delegate Sub ManualQuoteEntry_ClickedEventHandler()
    Public Delegate Sub MarginSummary_ClickedEventHandler()
    Public Delegate Sub Margins_ClickedEventHandler()
    Public Delegate Sub MarkToMarket_ClickedEventHandler()
    Public Delegate Sub MarketDepth_ClickedEventHandler()
    Public Delegate Sub MarketMovement_ClickedEventHandler()
    Public Delegate Sub MarketStatistics_ClickedEventHandler()
    Public Delegate Sub MarketWatchTest_ClickedEventHandler()
    Public Delegate Sub Messages_ClickedEventHandler()
    ''' <summary>
    ''' Being Public and nested, each of these types carries the class in its full name. Renaming
    ''' UserControl1 means each qualified reference such as
    ''' UserControl1.Minimize_ClickedEventHandler has to change with it.
    ''' </summary>
    Public Delegate Sub Minimize_ClickedEventHandler()
    Public Delegate Sub MostActiveByValue_ClickedEventHandler()
    Public Delegate Sub MostActiveByVolume_ClickedEventHandler()
    Public Delegate Sub MultiLegOrder_ClickedEventHandler()
    Public Delegate Sub MultipleMarketWatch_ClickedEventHandler()
    Public Delegate Sub MutualFund_ClickedEventHandler()
    Public Delegate Sub MyDP_ClickedEventHandler()
    Public Delegate Sub MyHistory_ClickedEventHandler()
    Public Delegate Sub MyInstitutionalTrades_ClickedEventHandler()
    Public Delegate Sub MyMargins_ClickedEventHandler()
    Public Delegate Sub MyMarketWatch_ClickedEventHandler()
    Public Delegate Sub MyNetPosition_ClickedEventHandler()
    Public Delegate Sub MyOrderBook_ClickedEventHandler()
    Public Delegate Sub MyPayOut_ClickedEventHandler()
    Public Delegate Sub MyPaymentsBook_ClickedEventHandler()
    Public Delegate Sub MyPortFolio_ClickedEventHandler()
    ''' <summary>
    ''' Each declaration compiles to a sealed class deriving from System.MulticastDelegate, with an
    ''' Invoke method of the given signature. Calling Invoke on a variable that is Nothing throws
    ''' NullReferenceException, whereas RaiseEvent on an event of the type simply does nothing when
    ''' no handler is attached.
    ''' </summary>
    Public Delegate Sub MyVELRORENSelranexData_ClickedEventHandler()
    Public Delegate Sub MySLBNEWTRADEDWD_ClickedEventHandler()
    Public Delegate Sub MySLBOIData_ClickedEventHandler()
    Public Delegate Sub MySLBOI_ClickedEventHandler()
    Public Delegate Sub MyVELRORENTrades_ClickedEventHandler()
    Public Delegate Sub MyTradeBook_ClickedEventHandler()
    Public Delegate Sub MyTradeNetPosition_ClickedEventHandler()
    Public Delegate Sub Myhome_ClickedEventHandler()
    Public Delegate Sub NCDEXContracts_ClickedEventHandler()
    Public Delegate Sub NCDEXWarehouseDetails_ClickedEventHandler()
    Public Delegate Sub NCDEX_ClickedEventHandler()
    Public Delegate Sub NMCEContracts_ClickedEventHandler()
    Public Delegate Sub NMCEWarehouseDetails_ClickedEventHandler()
    Public Delegate Sub NMCE_ClickedEventHandler()
    Public Delegate Sub NSEAuctions_ClickedEventHandler()
    Public Delegate Sub NSE_ClickedEventHandler()
    Public Delegate Sub New52WeekHighLow_ClickedEventHandler()
    Public Delegate Sub NewAlert_ClickedEventHandler()
    Public Delegate Sub NewMarketWatch_ClickedEventHandler()
    Public Delegate Sub NewUserDeposit_ClickedEventHandler()
    Public Delegate Sub NewsPlus_ClickedEventHandler()
    Public Delegate Sub NseCurrencyContracts_ClickedEventHandler()
    Public Delegate Sub OFSOrderBulkModificationBook_ClickedEventHandler()
    Public Delegate Sub OFS_ClickedEventHandler()
    Public Delegate Sub OddLots_ClickedEventHandler()
    Public Delegate Sub OpenAdminMessages_ClickedEventHandler()
    Public Delegate Sub OpenAlertMessages_ClickedEventHandler()
    Public Delegate Sub OpenBroadcastMessages_ClickedEventHandler()
    Public Delegate Sub OpenKeyMap_ClickedEventHandler()
    Public Delegate Sub OptionsCalculator_ClickedEventHandler()
    Public Delegate Sub OrderExecutionSummary_ClickedEventHandler()
    Public Delegate Sub OrderTradeSummary_ClickedEventHandler()
    Public Delegate Sub Orders_ClickedEventHandler()
    Public Delegate Sub OtherServices_ClickedEventHandler()
    Public Delegate Sub ELRANIXFunds_ClickedEventHandler()
    Public Delegate Sub ELRANIXStocks_ClickedEventHandler()
    Public Delegate Sub PlaceBasketOrder_ClickedEventHandler()
    Public Delegate Sub Place_ClickedEventHandler()
    Public Delegate Sub PortfolioMapping_ClickedEventHandler()
    Public Delegate Sub Portfolio_ClickedEventHandler()
    Public Delegate Sub ProductHelp_ClickedEventHandler()
    Public Delegate Sub Profiles_ClickedEventHandler()
    Public Delegate Sub ReConnect_ClickedEventHandler()
    Public Delegate Sub ReleaseNote_ClickedEventHandler()
    ''' <summary>
    ''' The argument is a String, so a StringBuilder has to be turned into one with ToString before
    ''' the call. The handler then holds a fixed snapshot, and text appended to the builder
    ''' afterwards does not reach it. Parameter names play no part in binding; only count, order and
    ''' types matter.
    ''' </summary>
    Public Delegate Sub RemoveSelectedLink_ClickedEventHandler(ByVal lstrStringBuilder As String)
    Public Delegate Sub RolesAndActions_ClickedEventHandler()
    Public Delegate Sub RolesAndUsers_ClickedEventHandler()
    Public Delegate Sub RollBack_ClickedEventHandler()
    Public Delegate Sub SIP_ClickedEventHandler()
    Public Delegate Sub SaveLayout_ClickedEventHandler()
    Public Delegate Sub Securities_ClickedEventHandler()
    Public Delegate Sub SecurityDetails_ClickedEventHandler()
    Public Delegate Sub SecurityGroupDetails_ClickedEventHandler()
    Public Delegate Sub SecurityLevel_ClickedEventHandler()
    Public Delegate Sub SellOrderCM_ClickedEventHandler()
    Public Delegate Sub SellOrderFNO_ClickedEventHandler()
    Public Delegate Sub SellOrderMCX_ClickedEventHandler()
    Public Delegate Sub SellOrderNMCE_ClickedEventHandler()
    Public Delegate Sub Sell_ClickedEventHandler()
    Public Delegate Sub SendMessages_ClickedEventHandler()
    Public Delegate Sub SetParameters_ClickedEventHandler()
    Public Delegate Sub Settings_ClickedEventHandler()
    Public Delegate Sub SingleSingOn_ClickedEventHandler()
    Public Delegate Sub SpanMargin_ClickedEventHandler()
    Public Delegate Sub SpotPrice_ClickedEventHandler()
    Public Delegate Sub SpreadHelp_ClickedEventHandler()
    Public Delegate Sub SpreadOrder_ClickedEventHandler()
    Public Delegate Sub Status_ClickedEventHandler()
    Public Delegate Sub StockGainingMomentum_ClickedEventHandler()
    Public Delegate Sub StockLoosingMomentum_ClickedEventHandler()
    Public Delegate Sub TellAFriend_ClickedEventHandler()
    Public Delegate Sub ThreeLeggedOrder_ClickedEventHandler()
    Public Delegate Sub TileHorizontal_ClickedEventHandler()
    Public Delegate Sub TileVertical_ClickedEventHandler()
    Public Delegate Sub Tools_ClickedEventHandler()
    Public Delegate Sub Top20_ClickedEventHandler()
    Public Delegate Sub TopGainers_ClickedEventHandler()
    Public Delegate Sub TopLosers_ClickedEventHandler()
    Public Delegate Sub Trades_ClickedEventHandler()
    Public Delegate Sub TradingRights_ClickedEventHandler()
    Public Delegate Sub TransferFunds_ClickedEventHandler()
    Public Delegate Sub TurnOverSummary_ClickedEventHandler()
    Public Delegate Sub TwoLeggedOrder_ClickedEventHandler()
    ''' <summary>
    ''' Invoking any of these delegates runs its handlers synchronously on the calling thread and
    ''' returns only after the last one finishes. Lengthy work inside a handler called from the UI
    ''' thread keeps the control from responding until it completes.
    ''' </summary>
    Public Delegate Sub UploadBulkOrder_ClickedEventHandler()
    Public Delegate Sub UsefullLinks_ClickedEventHandler()
    Public Delegate Sub UserAlertDetails_ClickedEventHandler()
    Public Delegate Sub UserConfigurations_ClickedEventHandler()
    Public Delegate Sub UserDeposit_ClickedEventHandler()
    Public Delegate Sub UserExchangeIdentifier_ClickedEventHandler()
    Public Delegate Sub UserGroupLevel_ClickedEventHandler()
    Public Delegate Sub UserLevel_ClickedEventHandler()
    Public Delegate Sub UserRiskPreferences_ClickedEventHandler()
    Public Delegate Sub UserSettings_ClickedEventHandler()
    Public Delegate Sub Users_ClickedEventHandler()
    Public Delegate Sub ViewClientMasters_ClickedEventHandler()
    Public Delegate Sub View_ClickedEventHandler()
    Public Delegate Sub WelcomeLetter_ClickedEventHandler()
    Public Delegate Sub Window_ClickedEventHandler()
    ''' <summary>
    ''' Declaring a delegate type only defines a signature. No handler runs until some code declares
    ''' an event, field or parameter of that type, attaches a method to it, and invokes or raises
    ''' it.
    ''' </summary>
    Public Delegate Sub WindowsMDIChild_ClickedEventHandler()

#End Region

End Class
