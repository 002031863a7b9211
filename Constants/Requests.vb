' Request parameter names, servlet names and screen ids the forms send to the server. A servlet name is
' a verb and an entity (AddOrder, ListTrade...); a parameter name that also names a column of the local
' net-position views is that column's name.
Namespace Constants

    ''' <summary>
    ''' Values are mixed case and usually match the member name without PARAM, but not always:
    ''' PARAMINSTRUMENTTYPE sends "InstrumentName" and PARAMSCRIPTCODE sends "BSCScripCode". Only
    ''' the value reaches the server.
    ''' </summary>
    Public Class SearchConstants
        Public Const PARAMACCOUNT As String = "Account"
        Public Const PARAMACTIVITYLOGTIME As String = "ActivityLogTime"
        Public Const PARAMACTIVITYLOGTOTIME As String = "ActivityLogToTime"
        Public Const PARAMAGGREGATE As String = "Aggregate"
        Public Const PARAMBUYSELLINDICATOR As String = "BuySellIndicator"
        Public Const PARAMCOMPANYNAME As String = "CompanyName"
        ''' <summary>
        ''' PARAMCONTRACTTOKENS and PARAMSECURITYTOKENS are two separate plural names, beside the
        ''' single PARAMTOKEN.
        ''' </summary>
        Public Const PARAMCONTRACTID As String = "ContractId"
        Public Const PARAMCONTRACTTOKENS As String = "ContractTokens"
        Public Const PARAMEXCHANGE As String = "Exchange"
        Public Const PARAMEXPIRYDATE As String = "ExpiryDate"
        Public Const PARAMGROUP As String = "Group"
        Public Const PARAMINSTRUMENTTYPE As String = "InstrumentName"
        Public Const PARAMINTRADAY As String = "Intraday"
        Public Const PARAMMARKET As String = "Market"
        Public Const PARAMOPTIONTYPE As String = "OptionType"
        Public Const PARAMORDERNUMBER As String = "OrderNumber"
        Public Const PARAMSCRIPTCODE As String = "BSCScripCode"
        Public Const PARAMSECURITYTOKENS As String = "SecurityTokens"
        Public Const PARAMSEGMENT As String = "Segment"
        Public Const PARAMSERIES As String = "Series"
        Public Const PARAMSTRIKEPRICE As String = "StrikePrice"
        Public Const PARAMSYMBOL As String = "Symbol"
        Public Const PARAMTOKEN As String = "Token"
        Public Const PARAMTRADETIME As String = "TradeTime"
        ''' <summary>
        ''' PARAMUSER ("User"), PARAMUSERS ("Users"), PARAMUSERID and PARAMTRADEUSERID are four
        ''' distinct names, and the singular and plural differ by one letter, so using the wrong one
        ''' still compiles.
        ''' </summary>
        Public Const PARAMTRADEUSERID As String = "TradeUserId"
        Public Const PARAMUSER As String = "User"
        Public Const PARAMUSERID As String = "UserId"
        Public Const PARAMUSERS As String = "Users"
    End Class

    ''' <summary>
    ''' PARAM members here are upper-case names, unlike the mixed-case SearchConstants, so a form
    ''' that sends both kinds must use each value as written.
    ''' </summary>
    Public Class OrderConstants
        Public Const PARAMBULKORDERMODE As String = "BULKORDERMODE"
        Public Const PARAMBULKORDERMODERELEASE As String = "RELEASE"
        Public Const PARAMDWDNEWTRADEFILEFORMAT As String = "DWDNEWTRADEFILEFORMAT"
        Public Const PARAMORDERGTC As String = "GTC"
        Public Const PARAMORDERIOC As String = "IOC"
        Public Const PARAMORDERMARKET As String = "ORDERMARKET"
        ''' <summary>
        ''' ORDERSOURCE with ORDERMARKET and TRADESOURCE with TRADEMARKET form parallel pairs for
        ''' orders and for trades.
        ''' </summary>
        Public Const PARAMORDERSOURCE As String = "ORDERSOURCE"
        Public Const PARAMTRADEMARKET As String = "TRADEMARKET"
        Public Const PARAMTRADESOURCE As String = "TRADESOURCE"
        Public Const URL_ADD_EXERCISE As String = "AddExercise"
        Public Const URL_ADD_ORDER As String = "AddOrder"
        Public Const URL_ADD_SOR_ORDER As String = "AddSOROrder"
        Public Const URL_DELTA_DOWNLOAD_TRADES As String = "DeltaDownloadTrades"
        Public Const URL_EDIT_EXERCISE As String = "EditExercise"
        Public Const URL_EDIT_ORDER As String = "EditOrder"
        Public Const URL_LIST_ACTIVITYLOG As String = "ListActivitylog"
        Public Const URL_LIST_AUCTION As String = "ListAuction"
        Public Const URL_LIST_INSTITUTIONAL_TRADE As String = "ListInstitutionalTrade"
        Public Const URL_LIST_ORDER As String = "ListOrder"
        Public Const URL_LIST_TRADE As String = "ListTrade"
        Public Const URL_LIST_UNSENT_ORDERS As String = "ListUnsentOrders"
        ''' <summary>
        ''' URL_ORDER_TRADE_SUMMARY sends "ListOrderTradeSummary", with a List verb that the member
        ''' name lacks; by name, ScreenConstants.SCREEN_ORDER_TRADE_SUMMARY (40) is the matching
        ''' screen id.
        ''' </summary>
        Public Const URL_ORDER_TRADE_SUMMARY As String = "ListOrderTradeSummary"
        Public Const URL_UPLOAD_BULK_ORDERS As String = "UploadBulkOrders"
    End Class

    Public Class UserConstants
        ' Shares the search parameters, so a form importing both classes names one member.
        Inherits SearchConstants
        ''' <summary>
        ''' Values declared here are upper case while the inherited ones are mixed case, so
        ''' UserConstants.PARAMUSERID is "UserId" but UserConstants.PARAMUSERID1 is "USERID1"; they
        ''' are two different parameter names, not one name with a suffix.
        ''' </summary>
        Public Const PARAMBUYSELL As String = "BUYSELL"
        Public Const PARAMCPFID1 As String = "CPFID1"
        Public Const PARAMCPFID2 As String = "CPFID2"
        Public Const PARAMDEPOSITTRANSFERENDDATE As String = "DEPOSITTRANSFERENDDATE"
        Public Const PARAMDEPOSITTRANSFERSTARTDATE As String = "DEPOSITTRANSFERSTARTDATE"
        Public Const PARAMEMPLOYEEADDUSERS As String = "EMPLOYEEADDUSERS"
        Public Const PARAMEMPLOYEEDELETEUSERS As String = "EMPLOYEEDELETEUSERS"
        Public Const PARAMEMPLOYEEUSERID As String = "EMPLOYEEUSERID"
        ''' <summary>
        ''' FROMDATE1 and TODATE1 have no unnumbered forms here, while DEPOSITTRANSFERSTARTDATE and
        ''' DEPOSITTRANSFERENDDATE form a second, separate from/to pair.
        ''' </summary>
        Public Const PARAMFROMDATE1 As String = "FROMDATE1"
        Public Const PARAMINSTTYPE As String = "INSTTYPE"
        Public Const PARAMIPADDRESSID As String = "IPADDRESSID"
        Public Const PARAMMTMADMINUSERID As String = "MTMADMINUSERID"
        Public Const PARAMPORTFOLIOTYPE1 As String = "PORTFOLIOTYPE1"
        ''' <summary>
        ''' Numbered names stand beside unnumbered ones (PARAMPRICE and PARAMPRICE1, PARAMQUANTITY
        ''' and PARAMQUANTITY1), and each sends its own distinct string.
        ''' </summary>
        Public Const PARAMPRICE As String = "PRICE"
        Public Const PARAMPRICE1 As String = "PRICE1"
        Public Const PARAMQUANTITY As String = "QUANTITY"
        Public Const PARAMQUANTITY1 As String = "QUANTITY1"
        ''' <summary>
        ''' The same value "ROWCOUNT" is also declared in ScreenConstants and
        ''' AccesscontrolConstants, so changing one copy leaves the others sending the old name.
        ''' </summary>
        Public Const PARAMROWCOUNT As String = "ROWCOUNT"
        Public Const PARAMSAUDADATE As String = "SAUDADATE"
        Public Const PARAMTODATE1 As String = "TODATE1"
        Public Const PARAMTRANSACTIONTYPE As String = "TRANSACTIONTYPE"
        Public Const PARAMUSERACCESSMODES As String = "USERACCESSMODES"
        Public Const PARAMUSERBACKOFFICEID As String = "USERBACKOFFICEID"
        Public Const PARAMUSERDEPOSITTOCATEGORY As String = "USERDEPOSITTOCATEGORY"
        Public Const PARAMUSERDEPOSITTOEXCHANGE As String = "USERDEPOSITTOEXCHANGE"
        Public Const PARAMUSERDEPOSITTOMARKET As String = "USERDEPOSITTOMARKET"
        Public Const PARAMUSERDEPOSITTOSEGMENT As String = "USERDEPOSITTOSEGMENT"
        Public Const PARAMUSERDEPOSITTRANSFERAMOUNT As String = "USERDEPOSITTRANSFERAMOUNT"
        Public Const PARAMUSEREXCHANGE As String = "USEREXCHANGE"
        Public Const PARAMUSEREXCHANGEBRID As String = "USEREXCHANGEBRID"
        Public Const PARAMUSEREXCHANGEIDENTIFIERID As String = "USEREXCHANGEIDENTIFIERID"
        Public Const PARAMUSEREXCHANGETRADERID As String = "USEREXCHANGETRADERID"
        Public Const PARAMUSERFIRSTNAME As String = "USERFIRSTNAME"
        Public Const PARAMUSERID1 As String = "USERID1"
        Public Const PARAMUSERLOGINID As String = "USERLOGINID"
        Public Const PARAMUSERMARKET As String = "USERMARKET"
        Public Const PARAMUSEROWNERID As String = "USEROWNERID"
        Public Const PARAMUSERSEGMENT As String = "USERSEGMENT"
        Public Const PARAMUSERSTATUS As String = "USERSTATUS"
        Public Const PARAMUSLOGGEDINID As String = "USLOGGEDINID"
        ''' <summary>
        ''' Servlet values don't always follow the member name: SERVLET_SearchPortfolioScript sends
        ''' "ListPortfolioScript", SERVLET_SET_MTM_ADMIN sends "EditMTMAdmin" and
        ''' SERVLET_USER_SEARCH sends "SearchUser".
        ''' </summary>
        Public Const SERVLET_AddPortfolioScript As String = "AddPortfolioScript"
        Public Const SERVLET_DeletePortfolioScript As String = "DeletePortfolioScript"
        Public Const SERVLET_EditPortfolioScript As String = "EditPortfolioScript"
        Public Const SERVLET_ForgotPassword As String = "ForgotPassword"
        Public Const SERVLET_GET_MTM_ADMIN As String = "GetMTMAdmin"
        Public Const SERVLET_GET_USER_DETAILS As String = "GetUserDetails"
        Public Const SERVLET_PORTFOLIO As String = "ListPortfolio"
        Public Const SERVLET_SearchPortfolioScript As String = "ListPortfolioScript"
        Public Const SERVLET_SET_MTM_ADMIN As String = "EditMTMAdmin"
        Public Const SERVLET_USER_SEARCH As String = "SearchUser"
        Public Const TRANSACTION_TYPE_TRANSFER As String = "TRANSFER"
        ''' <summary>
        ''' URL_PRE_* members sit beside URL_EDIT_* or URL_TRANSFER_* members for the same entity
        ''' (ExchangeIdentifier, IPAddress, UserProfiles, UserDeposit), and each is a separate
        ''' servlet name.
        ''' </summary>
        Public Const URL_ADD_ADDRESS As String = "AddAddress"
        Public Const URL_ADD_EXCHANGEIDENTIFIER As String = "AddExchangeIdentifier"
        Public Const URL_ADD_Formula As String = "AddFormula"
        Public Const URL_ADD_I_P_ADDRESS As String = "AddIPAddress"
        Public Const URL_ADD_USER As String = "AddUser"
        Public Const URL_DELETE_Formula As String = "DeleteFormula"
        Public Const URL_DELETE_I_P_ADDRESS As String = "DeleteIPAddress"
        ''' <summary>
        ''' This follows the DeltaDownload pattern shared with
        ''' OrderConstants.URL_DELTA_DOWNLOAD_TRADES and
        ''' RmsConstants.URL_DELTA_DOWNLOAD_MARGIN_POSITIONS; StockConstants.PARAMDELTABATCHSIZE is
        ''' the only batch-size parameter name shown.
        ''' </summary>
        Public Const URL_DELTA_DOWNLOAD_USER_DEPOSITS As String = "DeltaDownloadUserDeposits"
        Public Const URL_EDIT_ADDRESS As String = "EditAddress"
        Public Const URL_EDIT_EMPLOYEE_USERS As String = "EditEmployeeUsers"
        Public Const URL_EDIT_EXCHANGEIDENTIFIER As String = "EditExchangeIdentifier"
        Public Const URL_EDIT_I_P_ADDRESS As String = "EditIPAddress"
        Public Const URL_EDIT_USER As String = "EditUser"
        Public Const URL_EDIT_USER_PROFILES As String = "EditUserProfiles"
        Public Const URL_LIST_EMPLOYEE_USER As String = "ListEmployeeUser"
        Public Const URL_LIST_EMPLOYEES As String = "ListEmployees"
        Public Const URL_LIST_EXCHANGEIDENTIFIER As String = "ListExchangeIdentifier"
        Public Const URL_LIST_Formula As String = "ListFormula"
        Public Const URL_LIST_I_P_ADDRESS As String = "ListIPAddress"
        Public Const URL_LIST_USER_STOCKS As String = "ListUserStocks"
        Public Const URL_PRE_EDIT_EXCHANGEIDENTIFIER As String = "PreEditExchangeIdentifier"
        Public Const URL_PRE_EDIT_I_P_ADDRESS As String = "PreEditIPAddress"
        Public Const URL_PRE_EDIT_USER_PROFILES As String = "PreEditUserProfiles"
        Public Const URL_PRE_TRANSFER_USER_DEPOSIT As String = "PreTransferUserDeposit"
        Public Const URL_TRANSFER_USER_DEPOSIT As String = "TransferUserDeposit"
    End Class

    Public Class ScreenConstants
        Public Const MODE_THICK_CLIENT As Integer = 1
        Public Const PARAMROWCOUNT As String = "ROWCOUNT"
        ''' <summary>
        ''' Screen ids are listed by name, not by number. The values in use are 4, 5, 20 to 27, 30,
        ''' 31, 34 to 41 and 86 to 90, with none repeated, so a new screen needs an id outside
        ''' these.
        ''' </summary>
        Public Const SCREEN_ARBITRAGE_MARKET_WATCH As Integer = 20
        Public Const SCREEN_IPADDRESS As Integer = 21
        Public Const SCREEN_LIMIT_SUMMARY As Integer = 22
        Public Const SCREEN_LIST_ACTIVITYLOG As Integer = 23
        Public Const SCREEN_LIST_AUCTIONS_NSE As Integer = 24
        Public Const SCREEN_LIST_AUCTIONS_ZALVITRO As Integer = 25
        Public Const SCREEN_LIST_ExecutedOrderSummary As Integer = 26
        Public Const SCREEN_LIST_FORMULA As Integer = 27
        Public Const SCREEN_LIST_MOSTACTIVEBYVALUE As Integer = 89
        Public Const SCREEN_LIST_MOSTACTIVEBYVOLUME As Integer = 90
        Public Const SCREEN_LIST_NETPOSITION As Integer = 86
        Public Const SCREEN_LIST_OFSORDER_BULKMODIFY As Integer = 30
        Public Const SCREEN_LIST_ORDER As Integer = 4
        Public Const SCREEN_LIST_QUOTESTRATEGIES As Integer = 31
        Public Const SCREEN_LIST_TOPGAINERS As Integer = 87
        Public Const SCREEN_LIST_TOPLOSERS As Integer = 88
        Public Const SCREEN_LIST_TRADENETPOSITION As Integer = 34
        Public Const SCREEN_LIST_TRADES As Integer = 5
        Public Const SCREEN_LIST_USER_ALERT_MESSAGE As Integer = 37
        Public Const SCREEN_LIST_USEREXCHANGEIDENTIFIER As Integer = 35
        Public Const SCREEN_LIST_USERMARGINDETAILS As Integer = 36
        Public Const SCREEN_MARGIN_DETAILS As Integer = 38
        Public Const SCREEN_MARGIN_SUMMARY As Integer = 39
        Public Const SCREEN_ORDER_TRADE_SUMMARY As Integer = 40
        Public Const SCREEN_USER_STOCKS As Integer = 41
        ''' <summary>
        ''' These two are String servlet names, not Integer screen ids; PreEditUserScreenField is
        ''' singular while EditUserScreenFields is plural, and each must be sent exactly as spelled.
        ''' </summary>
        Public Const URL_EDIT_USER_SCREEN_FIELDS As String = "EditUserScreenFields"
        Public Const URL_PRE_EDIT_USER_SCREEN_FIELD As String = "PreEditUserScreenField"
    End Class

    Public Class MarketwatchConstants
        ''' <summary>
        ''' MARKETWATCHID and PARAMMARKETWATCHID differ only in case. An ordinal comparison tells
        ''' them apart, but a case-insensitive one such as String.Equals with
        ''' StringComparison.OrdinalIgnoreCase treats them as equal.
        ''' </summary>
        Public Const MARKETWATCHID As String = "MarketWatchId"
        Public Const PARAMMARKETWATCHID As String = "MARKETWATCHID"
        Public Const PARAMNUMBEROFMARKETWATCHFIELDS As String = "NUMBEROFMARKETWATCHFIELDS"
        ''' <summary>
        ''' The arbitrage members cover PreAdd, Add, PreEdit, Edit, List and DeleteTokens, while
        ''' URL_DELETE_MARKET_WATCH has no Arbitrage in its value.
        ''' </summary>
        Public Const URL_ADD_ARBITRAGE_MARKET_WATCH As String = "AddArbitrageMarketWatch"
        Public Const URL_ADD_DEFAULT_MARKET_WATCH As String = "AddDefaultMarketWatch"
        Public Const URL_DELETE_ARBITRAGE_MARKET_WATCH_TOKENS As String = "DeleteArbitrageMarketWatchTokens"
        Public Const URL_DELETE_MARKET_WATCH As String = "DeleteMarketWatch"
        Public Const URL_EDIT_ARBITRAGE_MARKET_WATCH As String = "EditArbitrageMarketWatch"
        Public Const URL_LIST_ARBITRAGE_MARKET_WATCH As String = "ListArbitrageMarketWatch"
        Public Const URL_PRE_ADD_ARBITRAGE_MARKET_WATCH As String = "PreAddArbitrageMarketWatch"
        Public Const URL_PRE_EDIT_ARBITRAGE_MARKET_WATCH As String = "PreEditArbitrageMarketWatch"
        ''' <summary>
        ''' The default market-watch members don't pair by name: the add member sends
        ''' "AddDefaultMarketWatch" but this save member sends "EditDefaultMarketWatch".
        ''' </summary>
        Public Const URL_SAVE_DEFAULT_MARKET_WATCH As String = "EditDefaultMarketWatch"
    End Class

    Public Class RmsConstants
        Public Const PARAMTURNOVERSUMMARYKEY As String = "TURNOVERSUMMARYKEY"
        Public Const URL_DELTA_DOWNLOAD_MARGIN_POSITIONS As String = "DeltaDownloadMarginPositions"
        Public Const URL_DOWNLOAD_START_OF_DAY_POSITIONS As String = "DownloadStartOfDayPositions"
        ''' <summary>
        ''' The margin members send ListMarginDetails and ListMarginSummary, and
        ''' URL_VIEW_LIMITSSUMMARY sends "ListLimitsSummary", so the List verb is in the value even
        ''' where the member name says VIEW or leaves it out.
        ''' </summary>
        Public Const URL_MARGIN_DETAILS As String = "ListMarginDetails"
        Public Const URL_MARGIN_SUMMARY As String = "ListMarginSummary"
        Public Const URL_VIEW_LIMITSSUMMARY As String = "ListLimitsSummary"
    End Class

    ''' <summary>
    ''' This class name differs by one letter from SecurityConstants below, which holds servlet
    ''' names; these are parameter names, in add/delete pairs for contracts, NCDEX contracts and
    ''' securities.
    ''' </summary>
    Public Class SecuritiesConstants
        Public Const PARAMADDCONTRACTS As String = "ADDCONTRACTS"
        Public Const PARAMADDNCDEXCONTRACTS As String = "ADDNCDEXCONTRACTS"
        Public Const PARAMADDSECURITIES As String = "ADDSECURITIES"
        Public Const PARAMDELETECONTRACTS As String = "DELETECONTRACTS"
        Public Const PARAMDELETENCDEXCONTRACTS As String = "DELETENCDEXCONTRACTS"
        Public Const PARAMDELETESECURITIES As String = "DELETESECURITIES"
        Public Const PARAMSECURITYGROUPNAME As String = "SECURITYGROUPNAME"
    End Class

    Public Class SecurityConstants
        Public Const SERVLET_NAME_ADD_SECURITY As String = "AddSecurity"
        Public Const SERVLET_NAME_EDIT_SECURITY As String = "EditSecurity"
        Public Const SERVLET_NAME_GET_SECURITY_DETAIL As String = "GetSecurityDetail"
        Public Const SERVLET_NAME_SEARCH_SECURITY As String = "SearchSecurity"
    End Class

    ''' <summary>
    ''' The role add/delete pair mirrors EMPLOYEEADDUSERS and EMPLOYEEDELETEUSERS in UserConstants,
    ''' and PARAMROWCOUNT repeats the shared "ROWCOUNT" value.
    ''' </summary>
    Public Class AccesscontrolConstants
        Public Const PARAMPROFILENAME As String = "PROFILENAME"
        Public Const PARAMROLENAME As String = "ROLENAME"
        Public Const PARAMROWCOUNT As String = "ROWCOUNT"
        Public Const PARAMUSERADDROLES As String = "USERADDROLES"
        Public Const PARAMUSERDELETEROLES As String = "USERDELETEROLES"
    End Class

    Public Class AlertsConstants
        Public Const URL_ADD_USER_ALERT_MESSAGE As String = "AddUserAlertMessage"
        Public Const URL_LIST_USER_ALERT_MESSAGE As String = "ListUserAlertMessage"
    End Class

    Public Class AuctionConstants
        Public Const URL_PREADD_AUCTION_ORDER As String = "PreAddAuctionOrder"
    End Class

    ''' <summary>
    ''' PreEditBrokers stands beside EditBrokers, as with the Pre/Edit pairs in UserConstants.
    ''' </summary>
    Public Class Brokers
        Public Const SERVLET_NAME_ADD_BROKERS As String = "AddBrokers"
        Public Const SERVLET_NAME_EDIT_BROKERS As String = "EditBrokers"
        Public Const SERVLET_NAME_LIST_BROKERS As String = "ListBrokers"
        Public Const SERVLET_NAME_PREEDIT_BROKERS As String = "PreEditBrokers"
    End Class

    Public Class MarketConstants
        Public Const PARAMINDEXSEGMENT As String = "INDEXSEGMENT"
        Public Const PARAMINDEXSOURCE As String = "INDEXSOURCE"
        ''' <summary>
        ''' This is the only servlet name here; the two PARAM members are upper case, like those in
        ''' OrderConstants.
        ''' </summary>
        Public Const URL_LIST_INDICES As String = "ListIndices"
    End Class

    ''' <summary>
    ''' OE_ID and OE_TRANSCODE are parameter names. ORDER_CANCELLATION_TRANSCODE must stay the same
    ''' number as the text in StockConstants.ORDER_CANCELLATION_REQUEST.
    ''' </summary>
    Public Class Orders
        Public Const OE_ID As String = "OEID"
        Public Const OE_TRANSCODE As String = "OETransactionCode"
        Public Const ORDER_CANCELLATION_TRANSCODE As Integer = 2070
        Public Const SERVLET_NAME_ADMINDELETE_ORDER As String = "AdminDeleteOrder"
        Public Const SERVLET_NAME_ADMINSQUAREOFF_ORDER As String = "AdminSquareOffOrder"
        ''' <summary>
        ''' This sends "AddArbitrageOrder", so the verb in the value is Add although the member name
        ''' says ORDER_ENTRY.
        ''' </summary>
        Public Const SERVLET_NAME_ARBITRAGE_ORDER_ENTRY As String = "AddArbitrageOrder"
        Public Const SERVLET_NAME_DELETE_ORDER As String = "DeleteOrder"
        Public Const SERVLET_NAME_DELETE_UNSENTORDER As String = "DeleteUnsentOrder"
        Public Const SERVLET_NAME_PRE_EDIT_ORDER As String = "PreEditOrder"
    End Class

End Namespace
