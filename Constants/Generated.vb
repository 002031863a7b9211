Namespace Constants

    Public Class AccesscontrolConstants
        Public Const PARAMROLENAME As String = "ROLENAME"
        Public Const PARAMROWCOUNT As String = "ROWCOUNT"
        Public Const PARAMUSERADDROLES As String = "USERADDROLES"
        Public Const PARAMUSERDELETEROLES As String = "USERDELETEROLES"
    End Class

    Public Class AddressBean
        Public Const f_EntityType As String = "ADEntityType"
        Public Const f_Type As String = "ADType"
    End Class

    Public Class AlertsConstants
        Public Const URL_ADD_USER_ALERT_MESSAGE As String = "AddUserAlertMessage"
        Public Const URL_LIST_USER_ALERT_MESSAGE As String = "ListUserAlertMessage"
    End Class

    Public Class AuctionBean
        Public Const f_Id As String = "AUId"
    End Class

    Public Class BroadcastMessageBean
        Public Const URL_BROADCAST_SERVLET As String = "BroadcastServlet"
        Public Const f_BuySell As String = "BMBuySell"
        Public Const f_CreatedAt As String = "BMCreatedAt"
        Public Const f_CreatedBy As String = "BMCreatedBy"
        Public Const f_CreatedByLoginId As String = "BMCreatedByLoginId"
        Public Const f_ExchangeId As String = "BMExchangeId"
        Public Const f_Field1 As String = "BMField1"
        Public Const f_Field2 As String = "BMField2"
        Public Const f_Field3 As String = "BMField3"
        Public Const f_Field4 As String = "BMField4"
        Public Const f_Id As String = "BMId"
        Public Const f_LastUpdatedAt As String = "BMLastUpdatedAt"
        Public Const f_LastUpdatedBy As String = "BMLastUpdatedBy"
        Public Const f_LastUpdatedByLoginId As String = "BMLastUpdatedByLoginId"
        Public Const f_MarketId As String = "BMMarketId"
        Public Const f_Message As String = "BMMessage"
        Public Const f_MessageType As String = "BMMessageType"
        Public Const f_RowState As String = "BMRowState"
        Public Const f_SegmentId As String = "BMSegmentId"
        Public Const f_USBackOfficeId As String = "BMUSBackOfficeId"
        Public Const f_USID As String = "BMUSID"
    End Class

    Public Class BrokerBean
        Public Const f_Id As String = "BRId"
        Public Const f_Market As String = "BRMarket"
    End Class

    Public Class DGCXContractBean
        Public Const SERVLET_NAME_DGCX_CONTRACTS_SEARCH As String = "DgcxContractsSearch"
        Public Const SERVLET_NAME_GET_DGCX_CONTRACT_DETAILS As String = "GetDgcxContractDetails"
        Public Const f_ContractCode As String = "DGContractCode"
        Public Const f_ExpiryDate As String = "DGExpiryDate"
        Public Const f_Id As String = "DGId"
        Public Const f_InstrumentName As String = "DGInstrumentName"
        Public Const f_OptionType As String = "DGOptionType"
        Public Const f_StrikePrice As String = "DGStrikePrice"
        Public Const f_Token As String = "DGToken"
    End Class

    Public Class Delimiters
        Public Const CARRET_SEPARATOR As String = "CARRET_SEPARATOR"
        Public Const PIPE_DELIMETER As String = "PIPE_DELIMETER"
        Public Const SPACE_SEPARATOR As String = "SPACE_SEPARATOR"
    End Class

    Public Class EltaDorConstants
        Public Const LoadedFromScripBar As String = "LoadedFromScripBar"
    End Class

    Public Class ExerciseBean
        Public Const f_ActualApproverId As String = "EXActualApproverId"
        Public Const f_AlphaChar As String = "EXAlphaChar"
        Public Const f_ApproverRemarks As String = "EXApproverRemarks"
        Public Const f_BuySell As String = "EXBuySell"
        Public Const f_CounterPartyClientCode As String = "EXCounterPartyClientCode"
        Public Const f_CounterPartyParticipant As String = "EXCounterPartyParticipant"
        Public Const f_CounterPartyTraderId As String = "EXCounterPartyTraderId"
        Public Const f_Dematerialized As String = "EXDematerialized"
        Public Const f_Destination As String = "EXDestination"
        Public Const f_Direction As String = "EXDirection"
        Public Const f_EntryDatetime As String = "EXEntryDatetime"
        Public Const f_ExerciseType As String = "EXExerciseType"
        Public Const f_ExpInumber As String = "EXExpInumber"
        Public Const f_ExpectedApproverId As String = "EXExpectedApproverId"
        Public Const f_ExpiryDate As String = "EXExpiryDate"
        Public Const f_Flag As String = "EXFlag"
        Public Const f_InstrumentName As String = "EXInstrumentName"
        Public Const f_LogTime As String = "EXLogTime"
        Public Const f_Market As String = "EXMarket"
        Public Const f_NseToken As String = "EXNSEToken"
        Public Const f_OptionType As String = "EXOptionType"
        Public Const f_ProClient As String = "EXProClient"
        Public Const f_Quantity As String = "EXQuantity"
        Public Const f_Remarks As String = "EXRemarks"
        Public Const f_Segment As String = "EXSegment"
        Public Const f_Source As String = "EXSource"
        Public Const f_Status As String = "EXStatus"
        Public Const f_StrikePrice As String = "EXStrikePrice"
        Public Const f_Symbol As String = "EXSymbol"
        Public Const f_Timestamp1 As String = "EXTimestamp1"
        Public Const f_Timestamp2 As String = "EXTimestamp2"
        Public Const f_Token As String = "EXToken"
        Public Const f_TransactionCode As String = "EXTransactionCode"
        Public Const f_UsId As String = "EXUsId"
        Public Const f_WarehouseLocation As String = "EXWarehouseLocation"
        Public Const f_ZalvitroToken As String = "EXBSEToken"
    End Class

    Public Class Formula
        Public Const StandardNormalProbabilityDensity As String = "StandardNormalProbabilityDensity"
        Public Const f_CreatedAt As String = "FMCreatedAt"
        Public Const f_CreatedBy As String = "FMCreatedBy"
        Public Const f_FormuLa As String = "FMFormuLa"
        Public Const f_Id As String = "FMId"
        Public Const f_LastUpdatedBy As String = "FMLastUpdatedBy"
        Public Const f_Name As String = "FMName"
        Public Const f_NoofleGs As String = "FMNoofleGs"
        Public Const f_RowState As String = "FMRowState"
        Public Const f_UsBackOfficeid As String = "FMUsBackOfficeid"
    End Class

    Public Class General
        Public Const ADD_MODE As Integer = -1
        Public Const ALL As String = "All"
        Public Const AMOUNT_FACTOR As Integer = 100
        Public Const AMOUNT_TAG As String = "AMOUNT"
        Public Const ARBITRAGE_ORDERPRICE_TYPE_BESTBUYBESTSELL As String = "ARBITRAGE_ORDERPRICE_TYPE_BESTBUYBESTSELL"
        Public Const ARBITRAGE_ORDERPRICE_TYPE_LTP As String = "ARBITRAGE_ORDERPRICE_TYPE_LTP"
        Public Const ARBITRAGE_ORDERVOLUME_TYPE_FIXED As String = "ARBITRAGE_ORDERVOLUME_TYPE_FIXED"
        Public Const ARBITRAGE_ORDERVOLUME_TYPE_MINOFBUYSELL As String = "ARBITRAGE_ORDERVOLUME_TYPE_MINOFBUYSELL"
        Public Enum AlertType
            Scrip = 1
            Indices = 2
        End Enum
        Public Const BANK As String = "BANK"
        Public Const BCO As String = "BCO"
        Public Const BOLTPlus_VENDOR_CODE As String = "BOLTPlus_VENDOR_CODE"
        Public Const BUY As String = "Buy"
        Public Const BUYConfirmMsgColor As String = "BUYConfirmMsgColor"
        Public Const BUYTradeMsgColor As String = "BUYTradeMsgColor"
        Public Const BUY_VALUE As Integer = 1
        Public Const CANCEL_ON_LOGOUT As String = "CANCEL_ON_LOGOUT"
        Public Const CLIENT As String = "CLIENT"
        Public Const CTGRY_COMMODITIES As String = "CTGRY_COMMODITIES"
        Public Const CTGRY_COMMODITIES_VALUE As Integer = 2
        Public Const CTGRY_SECURITIES As String = "CTGRY_SECURITIES"
        Public Const CTGRY_SECURITIES_VALUE As Integer = 1
        Public Const CUSTOM_DATE_FORMAT As String = "dd-MMM-yyyy"
        Public Const Currency_Divisor As Integer = 10000
        Public Const DATABASE_KEYMAP As String = "keymap"
        Public Const DATABASE_MASTERS As String = "Masters"
        Public Const DATABASE_SCREENS As String = "Screens"
        Public Const DATABASE_TRANSACTION As String = "Transaction"
        Public Const DATABASE_USER_ALERTS As String = "UserAlerts"
        Public Const DATABASE_USER_SCREEN_FIELDS As String = "UserScreenFields"
        Public Const DFI As String = "DFI"
        Public Const EOSESS As String = "EOSESS"
        Public Const EOSESS_VALUE As Integer = 1
        Public Const EOSTLM As String = "EOSTLM"
        Public Const EOSTLM_VALUE As Integer = 2
        Public Const EOTODY As String = "EOTODY"
        Public Const EOTODY_VALUE As Integer = 3
        Public Const EXERCISE_TYPE_DO As String = "EXERCISE_TYPE_DO"
        Public Const EXERCISE_TYPE_DONT As String = "EXERCISE_TYPE_DONT"
        Public Const EXERCISE_TYPE_DONT_VALUE As Integer = 4
        Public Const EXERCISE_TYPE_DO_VALUE As Integer = 5
        Public Shared EX_DGCX As String = "DGCX"
        Public Const EX_DGCX_VALUE As Integer = 6
        Public Shared EX_MCX As String = "MCX"
        Public Const EX_MCX_VALUE As Integer = 5
        Public Shared EX_NCDEX As String = "NCDEX"
        Public Const EX_NCDEX_VALUE As Integer = 3
        Public Shared EX_NMCE As String = "NMCE"
        Public Const EX_NMCE_VALUE As Integer = 4
        Public Shared EX_NSE As String = "NSE"
        Public Const EX_NSE_VALUE As Integer = 2
        Public Shared EX_USE As String = "USE"
        Public Const EX_USE_VALUE As Integer = 7
        Public Shared EX_ZALVITRO As String = "ZALVITRO"
        Public Const EX_ZALVITRO_VALUE As Integer = 1
        Public Const Equal As String = "="
        Public Const FII As String = "FII"
        Public Const GOOD_FOR_A_DAY As String = "GOOD_FOR_A_DAY"
        Public Const GOOD_FOR_DAY As String = "GOOD_FOR_DAY"
        Public Const GOOD_TILL_CANCEL As String = "GOOD_TILL_CANCEL"
        Public Const GOOD_TILL_DATE As String = "GOOD_TILL_DATE"
        Public Const GOOD_TILL_DAYS As String = "GOOD_TILL_DAYS"
        Public Const GOOD_TILL_TIME As String = "GOOD_TILL_TIME"
        Public Const GreatorThen As String = ">"
        Public Const GreatorThenEqualTo As String = ">="
        Public Const HNI As String = "HNI"
        Public Const INDICES_FONT As String = "INDICES_FONT"
        Public Const INSTITUTION As String = "INSTITUTION"
        Public Const INSTRUMENT_TYPE_COMMODITY_CASH As String = "COMDTY"
        Public Const INSTRUMENT_TYPE_COMMODITY_FUTURE As String = "FUTCOM"
        Public Const INSTRUMENT_TYPE_COMMODITY_OPTION As String = "OPTCOM"
        Public Const INSTRUMENT_TYPE_COMM_FUT_BLN As String = "FUTBLN"
        Public Const INSTRUMENT_TYPE_COMM_FUT_ENR As String = "FUTENR"
        Public Const INSTRUMENT_TYPE_COMM_FUT_MET As String = "FUTMET"
        Public Const INSTRUMENT_TYPE_COMM_OPT_BLN As String = "OPTBLN"
        Public Const INSTRUMENT_TYPE_COMM_OPT_ENR As String = "OPTENR"
        Public Const INSTRUMENT_TYPE_COMM_OPT_MET As String = "OPTMET"
        Public Const INSTRUMENT_TYPE_FUTURE_CURRENCY As String = "FUTCUR"
        Public Const INSTRUMENT_TYPE_FUTURE_INDEX As String = "FUTIDX"
        Public Const INSTRUMENT_TYPE_FUTURE_INT As String = "FUTINT"
        Public Const INSTRUMENT_TYPE_FUTURE_STOCK As String = "FUTSTK"
        Public Const INSTRUMENT_TYPE_OFS As String = "OFS"
        Public Const INSTRUMENT_TYPE_OPTION_CURRENCY As String = "OPTCUR"
        Public Const INSTRUMENT_TYPE_OPTION_INDEX As String = "OPTIDX"
        Public Const INSTRUMENT_TYPE_OPTION_STOCK As String = "OPTSTK"
        Public Const INSTRUMENT_TYPE_VELROREN_FUTURE As String = "FUTIRD"
        Public Const INSTRUMENT_TYPE_WDM As String = "WDM"
        Public Const INTERACTIVE_FONT As String = "INTERACTIVE_FONT"
        Public Enum KeyMaaping
            Web = 1
            Standard = 2
        End Enum
        Public Const MARGIN_TYPE_BOARDLOTAMT As String = "MARGIN_TYPE_BOARDLOTAMT"
        Public Const MARGIN_TYPE_BOARDLOTAMT_VALUE As Integer = 6
        Public Const MARGIN_TYPE_PERCENTAGE As String = "MARGIN_TYPE_PERCENTAGE"
        Public Const MARGIN_TYPE_PERCENTAGE_VALUE As Integer = 7
        Public Const MARGIN_TYPE_SINGLESECURITY As String = "MARGIN_TYPE_SINGLESECURITY"
        Public Const MARGIN_TYPE_SINGLESECURITY_VALUE As Integer = 8
        Public Const MBPBUYBackGroundColor As String = "MBPBUYBackGroundColor"
        Public Const MBPBUYColor As String = "MBPBUYColor"
        Public Const MBPSELLBackGroundColor As String = "MBPSELLBackGroundColor"
        Public Const MBPSELLColor As String = "MBPSELLColor"
        Public Const MCX_VENDOR_CODE As String = "MCX_VENDOR_CODE"
        Public Const MCX_VENDOR_CODE_BOLTPlus As String = "MCX_VENDOR_CODE_BOLTPlus"
        Public Enum MESSAGE_TYPE
            Confirmation = 1
            [Error] = 2
        End Enum
        Public Const MF As String = "MF"
        Public Const NCDEX_VENDOR_CODE As String = "NCDEX_VENDOR_CODE"
        Public Const NRI As String = "NRI"
        Public Const NSE_FOW_VENDOR_CODE As String = "NSE_FOW_VENDOR_CODE"
        Public Const NSE_GSM_NA As String = "NSE_GSM_NA"
        Public Const NSE_GSM_STAGE0 As String = "NSE_GSM_STAGE0"
        Public Const NSE_VENDOR_CODE As String = "NSE_VENDOR_CODE"
        Public Const NUMERIC_TAG As String = "NUMERIC"
        Public Const NewLineReplacementCharacter As String = "%0A"
        Public Const ORDER_TYPE_BlockDeal_VALUE As Integer = 9
        Public Const ORDER_TYPE_DELIVERY As String = "ORDER_TYPE_DELIVERY"
        Public Const ORDER_TYPE_DELIVERY_VALUE As Integer = 10
        Public Const ORDER_TYPE_EXERCISE As String = "ORDER_TYPE_EXERCISE"
        Public Const ORDER_TYPE_INTRADAY As String = "ORDER_TYPE_INTRADAY"
        Public Const ORDER_TYPE_INTRADAY_VALUE As Integer = 11
        Public Const ORDER_TYPE_LIMIT As String = "ORDER_TYPE_LIMIT"
        Public Const ORDER_TYPE_LIMIT_VALUE As Integer = 12
        Public Const ORDER_TYPE_OCO As String = "ORDER_TYPE_OCO"
        Public Const ORDER_TYPE_OCO_VALUE As Integer = 13
        Public Const ORDER_TYPE_ODDLOTGrab_VALUE As Integer = 14
        Public Const ORDER_TYPE_ODDLOT_VALUE As Integer = 15
        Public Const ORDER_TYPE_PF_CONV As String = "ORDER_TYPE_PF_CONV"
        Public Const ORDER_TYPE_PF_CONV_VALUE As Integer = 16
        Public Const ORDER_TYPE_PF_KILL As String = "ORDER_TYPE_PF_KILL"
        Public Const ORDER_TYPE_PF_KILL_VALUE As Integer = 17
        Public Const ORDER_TYPE_RL As String = "ORDER_TYPE_RL"
        Public Const ORDER_TYPE_RL_VALUE As Integer = 18
        Public Const ORDER_TYPE_RollOver As String = "ORDER_TYPE_RollOver"
        Public Const ORDER_TYPE_RollOver_VALUE As Integer = 19
        Public Const ORDER_TYPE_SL As String = "ORDER_TYPE_SL"
        Public Const ORDER_TYPE_SL_VALUE As Integer = 20
        Public Const ORDER_TYPE_STOPLOSS_CONV As String = "ORDER_TYPE_STOPLOSS_CONV"
        Public Const ORDER_TYPE_STOPLOSS_CON_VALUE As Integer = 21
        Public Const ORDER_TYPE_STOPLOSS_NONCONV As String = "ORDER_TYPE_STOPLOSS_NONCONV"
        Public Const ORDER_TYPE_STOPLOSS_NONCONV_VALUE As Integer = 22
        Public Const OTHERS As String = "OTHERS"
        Public Const OWN As String = "OWN"
        Public Const PERCENTAGE_FACTOR As Integer = 100
        Public Const PERCENTAGE_TAG As String = "PERCENTAGE"
        Public Const PROGRAM_CODE_ONE As String = "PROGRAM_CODE_ONE"
        Public Const PROGRAM_CODE_ZERO As String = "PROGRAM_CODE_ZERO"
        Public Enum ProductInfo
            Standard = 0
        End Enum
        Public Const QFI As String = "QFI"
        Public Const ROW_COLUMN_NAME As Integer = 1
        Public Const ROW_DATA_START As Integer = 5
        Public Const SELL As String = "Sell"
        Public Const SELLConfirmMsgColor As String = "SELLConfirmMsgColor"
        Public Const SELLTradeMsgColor As String = "SELLTradeMsgColor"
        Public Const SELL_VALUE As Integer = 2
        Public Const SELRANEX_COMMODITIES As String = "Commodities"
        Public Const SELRANEX_COMMODITIES_VALUE As Integer = 3
        Public Const SELRANEX_CURRENCY As String = "Currency"
        Public Const SELRANEX_CURRENCY_VALUE As Integer = 4
        Public Const SELRANEX_DEBT As String = "DEBT"
        Public Const SELRANEX_DEBTT0 As String = "DEBTT0"
        Public Const SELRANEX_DEBT_VALUE As Integer = 8
        Public Const SELRANEX_DERIVATIVE As String = "Derivative"
        Public Const SELRANEX_DERIVATIVE_VALUE As Integer = 2
        Public Const SELRANEX_EQUITY As String = "Equity"
        Public Const SELRANEX_EQUITY_VALUE As Integer = 1
        Public Const SELRANEX_ITP As String = "ITP"
        Public Const SELRANEX_ITP_VALUE As Integer = 11
        Public Const SELRANEX_MF As String = "MF"
        Public Const SELRANEX_MF_VALUE As Integer = 5
        Public Const SELRANEX_OFS As String = "OFS"
        Public Const SELRANEX_OFS_VALUE As Integer = 7
        Public Const SELRANEX_REPO As String = "Repo"
        Public Const SELRANEX_REPO_VALUE As Integer = 10
        Public Const SELRANEX_VELROREN As String = "VELROREN"
        Public Const SELRANEX_VELROREN_VALUE As Integer = 6
        Public Const SGT_COMM_CASH As String = "Comm Cash"
        Public Const SGT_COMM_CASH_VALUE As Integer = 4
        Public Const SGT_COMM_FUTURES As String = "Comm Futures"
        Public Const SGT_COMM_FUTURES_VALUE As Integer = 5
        Public Const SGT_COMM_OPTIONS As String = "Comm Options"
        Public Const SGT_COMM_OPTIONS_VALUE As Integer = 6
        Public Const SGT_EQUITY As String = "Equity"
        Public Const SGT_EQUITY_VALUE As Integer = 1
        Public Const SGT_FUTURES As String = "Futures"
        Public Const SGT_FUTURES_VALUE As Integer = 2
        Public Const SGT_OPTIONS As String = "Options"
        Public Const SGT_OPTIONS_VALUE As Integer = 3
        Public Const SPLCLI As String = "SPLCLI"
        Public Const SUCCESS_FLAG As String = "0"
        Public Enum SettlementType
            T1 = 1
            T2 = 2
        End Enum
        Public Const SmallerThen As String = "<"
        Public Const SmallerThenEqualTo As String = "<="
        Public Const TABLE_BROADCAST_MESSAGES As String = "BroadcastMessages"
        Public Const TABLE_BSECONTRACTS As String = "ZALVITROContracts"
        Public Const TABLE_BSECURRENCY_CONTRACTS As String = "ZALVITROCurrencyContracts"
        Public Const TABLE_CONTRACTS As String = "Contracts"
        Public Const TABLE_GBOTCONTRACTS As String = "GBOTContracts"
        Public Const TABLE_MARGIN_POSITIONS As String = "MarginPositions"
        Public Const TABLE_MCXCONTRACTS As String = "MCXContracts"
        Public Const TABLE_MCXCURRENCY_CONTRACTS As String = "MCXCurrencyContracts"
        Public Const TABLE_NCDEXCONTRACTS As String = "NCDEXContracts"
        Public Const TABLE_NMCECONTRACTS As String = "NMCEContracts"
        Public Const TABLE_NSECURRENCY_CONTRACTS As String = "NseCurrencyContracts"
        Public Const TABLE_ORDERS As String = "Orders"
        Public Const TABLE_ORDER_TRADE_MESSAGES As String = "OrderTradeMessages"
        Public Const TABLE_QUOTE_MASTER As String = "QuoteMaster"
        Public Const TABLE_QUOTE_TRANSACTION As String = "QuoteTransaction"
        Public Const TABLE_SCREENS As String = "Screens"
        Public Const TABLE_SCREEN_FIELDS As String = "ScreenFields"
        Public Const TABLE_SECURITIES As String = "Securities"
        Public Const TABLE_START_OF_DAY_POSITIONS As String = "StartOfDayPositions"
        Public Const TABLE_TRADES As String = "Trades"
        Public Const TABLE_USER_DEPOSITS As String = "UserDeposits"
        Public Const TABLE_USER_SCREEN_FIELDS As String = "UserScreenFields"
        Public Const TYPE_AUTOCOMPLETE_TEXT_BOX As String = "GUI.autoCompleteTextBox"
        Public Const TYPE_CHECK_BOX As String = "GUI.cmpCheckbox"
        Public Const TYPE_COMBO_BOX As String = "GUI.cmpCombobox"
        Public Const TYPE_DATE_TIME_PICKER As String = "System.Windows.Forms.DateTimePicker"
        Public Const TYPE_FORM As String = "GUI.cmpForm"
        Public Const TYPE_GROUP_BOX As String = "GUI.CMPGroupBox"
        Public Const TYPE_PANEL As String = "GUI.cmpPanel"
        Public Const TYPE_RADIO_BUTTON As String = "GUI.cmpRadioButton"
        Public Const TYPE_TAB_CONTROL As String = "GUI.cmpTabControl"
        Public Const TYPE_TAB_PAGE As String = "GUI.cmpTabPage"
        Public Const TYPE_TEXT_BOX As String = "GUI.cmpTextbox"
        Public Const USER_BANKDETAILS_STATUS_Active As String = "USER_BANKDETAILS_STATUS_Active"
        Public Const USER_BANKDETAILS_STATUS_InActive As String = "USER_BANKDETAILS_STATUS_InActive"
        Public Const USER_BANKDETAILS_STATUS_Suspended As String = "USER_BANKDETAILS_STATUS_Suspended"
        Public Const USE_VENDOR_CODE As String = "USE_VENDOR_CODE"
        Public Const VIEW_VVCLIENTWISENETPOSITION As String = "VVCLIENTWISENETPOSITION"
        Public Const VIEW_VVCLIENTWISENETPOSITION_ID As Integer = 2
        Public Const VIEW_VVNETPOSITON As String = "VVNETPOSITON"
        Public Const VIEW_VVNETPOSITON_ID As Integer = 1
        Public Const VIEW_VVSCRIPTWISENETPOSITION As String = "VVSCRIPTWISENETPOSITION"
        Public Const VIEW_VVSCRIPTWISENETPOSITION_ID As Integer = 3
        Public Const VIEW_VVSTRATEGYDETAILS As String = "VVSTRATEGYDETAILS"
        Public Const YESNO_N As String = "N"
        Public Const YESNO_Y As String = "Y"
        Public Const ZALVITRO_VENDOR_CODE As String = "ZALVITRO_VENDOR_CODE"
    End Class

    Public Class IPAddressBean
        Public Const NUMBER_OF_IPADDRESS_PARAMETERS As Integer = 1
        Public Const f_AddressFrom As String = "IPAddressFrom"
        Public Const f_AddressTo As String = "IPAddressTo"
        Public Const f_Allow As String = "IPAllow"
        Public Const f_BrId As String = "IPBrId"
        Public Const f_CreatedAt As String = "IPCreatedAt"
        Public Const f_CreatedBy As String = "IPCreatedBy"
        Public Const f_Field1 As String = "IPField1"
        Public Const f_Field2 As String = "IPField2"
        Public Const f_Field3 As String = "IPField3"
        Public Const f_Field4 As String = "IPField4"
        Public Const f_Id As String = "IPId"
        Public Const f_LastUpdatedAt As String = "IPLastUpdatedAt"
        Public Const f_LastUpdatedBy As String = "IPLastUpdatedBy"
        Public Const f_RowState As String = "IPRowState"
        Public Const f_UsId As String = "IPUsId"
    End Class

    Public Class LogMessage
        Public Const LOGBACKOFCID As String = "LOGBACKOFCID"
        Public Const LOGEXCHANGEID As String = "LOGEXCHANGEID"
        Public Const LOGMARKETID As String = "LOGMARKETID"
        Public Const LOGSEGMENTID As String = "LOGSEGMENTID"
        Public Const LOGUSERID As String = "LOGUSERID"
    End Class

    Public Class MarginPositionBean
        Public Const f_AdmintBackOfficeID As String = "MpAdminLoginId"
        Public Const f_AdmintUsiD As String = "MpAdminUsid"
        Public Const f_BuyAmount As String = "MPBuyAmount"
        Public Const f_BuyDepositAmount As String = "MPBuyDepositAmount"
        Public Const f_BuyDepositQuantity As String = "MPBuyDepositQuantity"
        Public Const f_BuyOutstandingAmount As String = "MPBuyOutstandingAmount"
        Public Const f_BuyOutstandingDepositAmount As String = "MPBuyOutstandingDepositAmount"
        Public Const f_BuyOutstandingDepositQuantity As String = "MPBuyOutstandingDepositQuantity"
        Public Const f_BuyOutstandingTradingLimitAmount As String = "MPBuyOutstandingTradingLimitAmount"
        Public Const f_BuyOutstandingTradingLimitQuantity As String = "MPBuyOutstandingTradlingLimitQuantity"
        Public Const f_BuyTradingLimitAmount As String = "MPBuyTradingLimitAmount"
        Public Const f_BuyTradingLimitQuantity As String = "MPBuyTradingLimitQuantity"
        Public Const f_CnId As String = "MPCnId"
        Public Const f_CreatedAt As String = "MPCreatedAt"
        Public Const f_CreatedBy As String = "MPCreatedBy"
        Public Const f_CreatedByLogin As String = "MPCreatedByLogin"
        Public Const f_DerivativesSales As String = "MPDerivativesSales"
        Public Const f_EquitySales As String = "MPEquitySales"
        Public Const f_ExId As String = "MPExId"
        Public Const f_ExpiryDate As String = "MPExpiryDate"
        Public Const f_Field1 As String = "MPField1"
        Public Const f_Field2 As String = "MPField2"
        Public Const f_Field3 As String = "MPField3"
        Public Const f_Field4 As String = "MPField4"
        Public Const f_GrossAmount As String = "MPGrossAmount"
        Public Const f_Id As String = "MPId"
        Public Const f_Identifier As String = "Identifier"
        Public Const f_InstrumentType As String = "MPInstrumentName"
        Public Const f_LastUpdatedAt As String = "MPLastUpdatedAt"
        Public Const f_LastUpdatedBy As String = "MPLastUpdatedBy"
        Public Const f_LastUpdatedByLogin As String = "MPLastUpdatedByLogin"
        Public Const f_LienMarginAmount As String = "MPLienMarginAmount"
        Public Const f_MarketId As String = "MPMarketId"
        Public Const f_NetAmount As String = "MPNetAmount"
        Public Const f_NetQuantity As String = "MPNetQuantity"
        Public Const f_NotionalLoss As String = "MPNotionalLoss"
        Public Const f_OptionType As String = "MPOptionType"
        Public Const f_OrderLienMarginAmount As String = "MPOrderLienMarginAmount"
        Public Const f_OrderSpecialMarginAmount As String = "MPOrderSpecialMarginAmount"
        Public Const f_OrderTradingLimitUsed As String = "MPOrderTradingLimitUsed"
        Public Const f_OrderUsedDeposit As String = "MPOrderUsedDeposit"
        Public Const f_ProfitLoss As String = "MPProfitLoss"
        Public Const f_RowState As String = "MPRowState"
        Public Const f_ScId As String = "MPScId"
        Public Const f_SellAmount As String = "MPSellAmount"
        Public Const f_SellDepositAmount As String = "MPSellDepositAmount"
        Public Const f_SellDepositQuantity As String = "MPSellDepositQuantity"
        Public Const f_SellOutstandingAmount As String = "MPSellOutstandingAmount"
        Public Const f_SellOutstandingDepositAmount As String = "MPSellOutstandingDepositAmount"
        Public Const f_SellOutstandingDepositQuantity As String = "MPSellOutstandingDepositQuantity"
        Public Const f_SellOutstandingTradingLimitAmount As String = "MPSellOutstandingTradingLimitAmount"
        Public Const f_SellOutstandingTradingLimitQuantity As String = "MPSellOutstandingTradingLimitQuantity"
        Public Const f_SellTradingLimitAmount As String = "MPSellTradingLimitAmount"
        Public Const f_SellTradingLimitQuantity As String = "MPSellTradingLimitQuantity"
        Public Const f_SequenceId As String = "MPSequenceId"
        Public Const f_Series As String = "MPSeries"
        Public Const f_SpecialMarginAmount As String = "MPSpecialMarginAmount"
        Public Const f_StrikePrice As String = "MPStrikePrice"
        Public Const f_Symbol As String = "MPSymbol"
        Public Const f_TotalBuyAmount As String = "MPTotalBuyAmount"
        Public Const f_TotalSellAmount As String = "MPTotalSellAmount"
        Public Const f_TradeGrossAmount As String = "MPTradeGrossAmount"
        Public Const f_TradeLienMarginAmount As String = "MPTradeLienMarginAmount"
        Public Const f_TradeNetAmount As String = "MPTradeNetAmount"
        Public Const f_TradeSpecialMarginAmount As String = "MPTradeSpecialMarginAmount"
        Public Const f_TradeTradingLimitUsed As String = "MPTradeTradingLimitUsed"
        Public Const f_TradeTurnOverAmount As String = "MPTradeTurnOverAmount"
        Public Const f_TradeUsedDeposit As String = "MPTradeUsedDeposit"
        Public Const f_TradingLimitUsed As String = "MPTradingLimitUsed"
        Public Const f_TurnOverAmount As String = "MPTurnOverAmount"
        Public Const f_USBackOfficeId As String = "MPUSBackOfficeId"
        Public Const f_UsId As String = "MPUsId"
        Public Const f_UsedDeposit As String = "MPUsedDeposit"
    End Class

    Public Class MarketConstants
        Public Const PARAMINDEXSEGMENT As String = "INDEXSEGMENT"
        Public Const PARAMINDEXSOURCE As String = "INDEXSOURCE"
        Public Const URL_LIST_INDICES As String = "ListIndices"
    End Class

    Public Class MarketWatchBean
        Public Const f_Admin As String = "MWAdmin"
        Public Const f_CreatedAt As String = "MWCreatedAt"
        Public Const f_CreatedBy As String = "MWCreatedBy"
        Public Const f_Field1 As String = "MWField1"
        Public Const f_Field2 As String = "MWField2"
        Public Const f_Field3 As String = "MWField3"
        Public Const f_Field4 As String = "MWField4"
        Public Const f_Format As String = "MWFormat"
        Public Const f_Id As String = "MWId"
        Public Const f_LastUpdatedAt As String = "MWLastUpdatedAt"
        Public Const f_LastUpdatedBy As String = "MWLastUpdatedBy"
        Public Const f_Name As String = "MWName"
        Public Const f_NoOfLegs As String = "MWNoOfLegs"
        Public Const f_RowState As String = "MWRowState"
        Public Const f_SegmentId As String = "MWSegmentId"
        Public Const f_SortFrequency As String = "MWSortFrequency"
        Public Const f_SortOrder As String = "MWSortOrder"
        Public Const f_SortType As String = "MWSortType"
        Public Const f_Type As String = "MWType"
        Public Const f_UsId As String = "MWUsId"
    End Class

    Public Class MarketWatchFieldBean
        Public Const f_CreatedAt As String = "MWFCreatedAt"
        Public Const f_CreatedBy As String = "MWFCreatedBy"
        Public Const f_FMId As String = "MWFFMId"
        Public Const f_Field1 As String = "MWFField1"
        Public Const f_Field2 As String = "MWFField2"
        Public Const f_Field3 As String = "MWFField3"
        Public Const f_Field4 As String = "MWFField4"
        Public Const f_FieldId As String = "MWFFieldId"
        Public Const f_Id As String = "MWFId"
        Public Const f_LastUpdatedAt As String = "MWFLastUpdatedAt"
        Public Const f_LastUpdatedBy As String = "MWFLastUpdatedBy"
        Public Const f_LegId As String = "MWFLegId"
        Public Const f_MwId As String = "MWFMwId"
        Public Const f_Position As String = "MWFPosition"
        Public Const f_RowState As String = "MWFRowState"
        Public Const f_SortOrder As String = "MWFSortOrder"
        Public Const f_SortSequence As String = "MWFSortSequence"
    End Class

    Public Class MarketWatchTokenBean
        Public Const f_CreatedAt As String = "MWTCreatedAt"
        Public Const f_CreatedBy As String = "MWTCreatedBy"
        Public Const f_ExId As String = "MWTExId"
        Public Const f_Field1 As String = "MWTField1"
        Public Const f_Field2 As String = "MWTField2"
        Public Const f_Field3 As String = "MWTField3"
        Public Const f_Field4 As String = "MWTField4"
        Public Const f_Id As String = "MWTId"
        Public Const f_LastUpdatedAt As String = "MWTLastUpdatedAt"
        Public Const f_LastUpdatedBy As String = "MWTLastUpdatedBy"
        Public Const f_LegId As String = "MWTLegId"
        Public Const f_MwId As String = "MWTMwId"
        Public Const f_MwNseToken As String = "MWTMwNseToken"
        Public Const f_MwZalvitroToken As String = "MWTMwBSEToken"
        Public Const f_RowNo As String = "MWTRowNo"
        Public Const f_RowState As String = "MWTRowState"
        Public Const f_SegmentId As String = "MWTSegmentId"
        Public Const f_Token As String = "MWTToken"
    End Class

    Public Class MarketwatchConstants
        Public Const MARKETWATCHID As String = "MARKETWATCHID"
        Public Const PARAMMARKETWATCHID As String = "MARKETWATCHID"
        Public Const PARAMNUMBEROFMARKETWATCHFIELDS As String = "NUMBEROFMARKETWATCHFIELDS"
        Public Const URL_ADD_ARBITRAGE_MARKET_WATCH As String = "AddArbitrageMarketWatch"
        Public Const URL_DELETE_ARBITRAGE_MARKET_WATCH_TOKENS As String = "DeleteArbitrageMarketWatchTokens"
        Public Const URL_DELETE_MARKET_WATCH As String = "DeleteMarketWatch"
        Public Const URL_EDIT_ARBITRAGE_MARKET_WATCH As String = "EditArbitrageMarketWatch"
        Public Const URL_LIST_ARBITRAGE_MARKET_WATCH As String = "ListArbitrageMarketWatch"
        Public Const URL_PRE_ADD_ARBITRAGE_MARKET_WATCH As String = "PreAddArbitrageMarketWatch"
        Public Const URL_PRE_EDIT_ARBITRAGE_MARKET_WATCH As String = "PreEditArbitrageMarketWatch"
        Public Const URL_SAVE_DEFAULT_MARKET_WATCH As String = "SaveDefaultMarketWatch"
    End Class

    Public Class MessageIdentifiers
        Public Const MESSAGE_Concise_Index As String = "MESSAGE_Concise_Index"
        Public Const MESSAGE_Concise_Index_Value As String = "MESSAGE_Concise_Index_Value"
        Public Const MESSAGE_MARKET_BY_PRICE_DECIMAL As String = "MESSAGE_MARKET_BY_PRICE_DECIMAL"
        Public Const MESSAGE_MARKET_BY_PRICE_TEXT As String = "MESSAGE_MARKET_BY_PRICE_TEXT"
        Public Const MESSAGE_MARKET_WATCH_TEXT As String = "MESSAGE_MARKET_WATCH_TEXT"
        Public Const MESSAGE_ORDER_STREAM As String = "MESSAGE_ORDER_STREAM"
        Public Const MESSAGE_TRADE_STREAM As String = "MESSAGE_TRADE_STREAM"
    End Class

    Public Class MostActiveByValueBean
        Public Const SERVLET_NAME_LIST_MOSTACTIVE_BY_VALUE As String = "ListMostactiveByValue"
        Public Const f_ExId As String = "MALExId"
        Public Const f_Market As String = "MALMarket"
    End Class

    Public Class MostActiveByVolumeBean
        Public Const SERVLET_NAME_LIST_MOSTACTIVE_BY_VOLUME As String = "ListMostactiveByVolume"
        Public Const f_ExId As String = "MAVExId"
        Public Const f_Market As String = "MAVMarket"
        Public Const f_SegmentId As String = "MAVSegmentId"
    End Class

    Public Class NCDEXContractBean
        Public Const SERVLET_NAME_CONTRACTS_SEARCH As String = "ContractsSearch"
        Public Const SERVLET_NAME_LIST_NCDEX_CONTRACT As String = "ListNcdexContract"
        Public Const f_ExpiryDate As String = "NCDExpiryDate"
        Public Const f_Id As String = "NCDId"
        Public Const f_InstrumentType As String = "NCDInstrumentType"
        Public Const f_OptionType As String = "NCDOptionType"
        Public Const f_StrikePrice As String = "NCDStrikePrice"
        Public Const f_Symbol As String = "NCDSymbol"
        Public Const f_Token As String = "NCDToken"
    End Class

    Public Class NMCEContractBean
        Public Const SERVLET_NAME_GET_NMCE_CONTRACT_DETAILS As String = "GetNmceContractDetails"
        Public Const SERVLET_NAME_NMCE_CONTRACTS_SEARCH As String = "NmceContractsSearch"
        Public Const f_ExpiryDate As String = "NMExpiryDate"
        Public Const f_Id As String = "NMId"
        Public Const f_InstrumentType As String = "NMInstrumentType"
        Public Const f_OptionStyle As String = "NMOptionStyle"
        Public Const f_SeriesCode As String = "NMSeriesCode"
        Public Const f_StrikePrice As String = "NMStrikePrice"
        Public Const f_Token As String = "NMToken"
    End Class

    Public Class NSECommContractBean
        Public Const SERVLET_NAME_GET_NSECOMM_CONTRACT_DETAILS As String = "GetNsecommContractDetails"
        Public Const SERVLET_NAME_NSECOMM_CONTRACTS_SEARCH As String = "NsecommContractsSearch"
        Public Const f_ExpiryDate As String = "NCMExpiryDate"
        Public Const f_Id As String = "NCMId"
        Public Const f_InstrumentName As String = "NCMInstrumentName"
        Public Const f_OptionType As String = "NCMOptionType"
        Public Const f_StrikePrice As String = "NCMStrikePrice"
        Public Const f_Symbol As String = "NCMSymbol"
        Public Const f_Token As String = "NCMToken"
    End Class

    Public Class NSEContractBean
        Public Const SERVLET_NAME_CONTRACTS_SEARCH As String = "ContractsSearch"
        Public Const f_ExpiryDate As String = "NCNExpiryDate"
        Public Const f_Id As String = "NCNId"
        Public Const f_InstrumentType As String = "NCNInstrumentType"
        Public Const f_OptionType As String = "NCNOptionType"
        Public Const f_StrikePrice As String = "NCNStrikePrice"
        Public Const f_Symbol As String = "NCNSymbol"
        Public Const f_Token As String = "NCNToken"
    End Class

    Public Class NSESecurityBean
        Public Const f_BoardLotQuantity As String = "NSCBoardLotQuantity"
        Public Const f_Id As String = "NSCId"
        Public Const f_TickSize As String = "NSCTickSize"
        Public Const f_Token As String = "NSCToken"
    End Class

    Public Class OrderBean
        Public Const f_ActualApproverId As String = "OEActualApproverId"
        Public Const f_AdminUsId As String = "OEAdminUsId"
        Public Const f_AlphaChar As String = "OEAlphaChar"
        Public Const f_ApproverRemarks As String = "OEApproverRemarks"
        Public Const f_BlockDeal As String = "OEBlockDeal"
        Public Const f_BookType As String = "OEBookType"
        Public Const f_BuySellIndicator As String = "OEBuySellIndicator"
        Public Const f_CounterPartyBroker As String = "OECounterPartyBroker"
        Public Const f_CoverUnCover As String = "OECoverUnCover"
        Public Const f_Destination As String = "OEDestination"
        Public Const f_DisclosedVolume As String = "OEDisclosedVolume"
        Public Const f_DisclosedVolumeRemaining As String = "OEDisclosedVolumeRemaining"
        Public Const f_Exchange As String = "OEExchange"
        Public Const f_ExpectedApproverId As String = "OEExpectedApproverId"
        Public Const f_ExpiryDate As String = "OEExpiryDate"
        Public Const f_Field1 As String = "OEField1"
        Public Const f_Field3 As String = "OEField3"
        Public Const f_Field4 As String = "OEField4"
        Public Const f_GiveUpFlag As String = "OEGiveUpFlag"
        Public Const f_GoodTillDate As String = "OEGoodTillDate"
        Public Const f_Group As String = "OEGroup"
        Public Const f_Id As String = "OEId"
        Public Const f_Identifier As String = "Identifier"
        Public Const f_InstrumentType As String = "OEInstrumentType"
        Public Const f_IntuitionalClient As String = "OEIntuitionalClient"
        Public Const f_LogTime As String = "OELogTime"
        Public Const f_Market As String = "OEMarket"
        Public Const f_Name As String = "OEName"
        Public Const f_NseToken As String = "OENSEToken"
        Public Const f_OptionType As String = "OEOptionType"
        Public Const f_OrderNumber As String = "OEOrderNumber"
        Public Const f_ParticipantType As String = "OEParticipantType"
        Public Const f_Price As String = "OEPrice"
        Public Const f_ProClientIndicator As String = "OEProClientIndicator"
        Public Const f_Reason As String = "OEReason"
        Public Const f_Remarks As String = "OERemarks"
        Public Const f_RowState As String = "OERowState"
        Public Const f_Segment As String = "OESegment"
        Public Const f_Series As String = "OESeries"
        Public Const f_Settlor As String = "OESettlor"
        Public Const f_SolicitorPeriod As String = "OESolicitorPeriod"
        Public Const f_Source As String = "OESource"
        Public Const f_Status As String = "OEStatus"
        Public Const f_StrikePrice As String = "OEStrikePrice"
        Public Const f_Symbol As String = "OESymbol"
        Public Const f_Token As String = "OEToken"
        Public Const f_TransactionCode As String = "OETransactionCode"
        Public Const f_TriggerPrice As String = "OETriggerPrice"
        Public Const f_USBackOfficeId As String = "OEUSBackOfficeId"
        Public Const f_UsId As String = "OEUsId"
        Public Const f_Volume As String = "OEVolume"
        Public Const f_VolumeRemaining As String = "OEVolumeRemaining"
        Public Const f_ZalvitroToken As String = "OEBSEToken"
    End Class

    Public Class OrderConstants
        Public Const PARAMBULKORDERMODE As String = "BULKORDERMODE"
        Public Const PARAMBULKORDERMODERELEASE As String = "BULKORDERMODERELEASE"
        Public Const PARAMDWDNEWTRADEFILEFORMAT As String = "DWDNEWTRADEFILEFORMAT"
        Public Const PARAMORDERGTC As String = "ORDERGTC"
        Public Const PARAMORDERIOC As String = "ORDERIOC"
        Public Const PARAMORDERMARKET As String = "ORDERMARKET"
        Public Const PARAMORDERSOURCE As String = "ORDERSOURCE"
        Public Const PARAMTRADEMARKET As String = "TRADEMARKET"
        Public Const PARAMTRADESOURCE As String = "TRADESOURCE"
        Public Const URL_ADD_EXERCISE As String = "AddExercise"
        Public Const URL_ADD_ORDER As String = "AddOrder"
        Public Const URL_ADD_SOR_ORDER As String = "AddSorOrder"
        Public Const URL_DELTA_DOWNLOAD_TRADES As String = "DeltaDownloadTrades"
        Public Const URL_EDIT_EXERCISE As String = "EditExercise"
        Public Const URL_EDIT_ORDER As String = "EditOrder"
        Public Const URL_LIST_ACTIVITYLOG As String = "ListActivitylog"
        Public Const URL_LIST_AUCTION As String = "ListAuction"
        Public Const URL_LIST_INSTITUTIONAL_TRADE As String = "ListInstitutionalTrade"
        Public Const URL_LIST_ORDER As String = "ListOrder"
        Public Const URL_LIST_TRADE As String = "ListTrade"
        Public Const URL_LIST_UNSENT_ORDERS As String = "ListUnsentOrders"
        Public Const URL_ORDER_TRADE_SUMMARY As String = "OrderTradeSummary"
        Public Const URL_UPLOAD_BULK_ORDERS As String = "UploadBulkOrders"
    End Class

    Public Class OrderTradeMessages
        Public Const f_OTMBuySell As String = "OTMBuySell"
        Public Const f_OTMCreatedAt As String = "OTMCreatedAt"
        Public Const f_OTMCreatedBy As String = "OTMCreatedBy"
        Public Const f_OTMCreatedByLoginId As String = "OTMCreatedByLoginId"
        Public Const f_OTMExchangeId As String = "OTMExchangeId"
        Public Const f_OTMField1 As String = "OTMField1"
        Public Const f_OTMField2 As String = "OTMField2"
        Public Const f_OTMField3 As String = "OTMField3"
        Public Const f_OTMField4 As String = "OTMField4"
        Public Const f_OTMID As String = "OTMID"
        Public Const f_OTMLastUpdatedAt As String = "OTMLastUpdatedAt"
        Public Const f_OTMLastUpdatedBy As String = "OTMLastUpdatedBy"
        Public Const f_OTMLastUpdatedByLoginId As String = "OTMLastUpdatedByLoginId"
        Public Const f_OTMMarketId As String = "OTMMarketId"
        Public Const f_OTMMessage As String = "OTMMessage"
        Public Const f_OTMMessageType As String = "OTMMessageType"
        Public Const f_OTMRowState As String = "OTMRowState"
        Public Const f_OTMSegmentId As String = "OTMSegmentId"
        Public Const f_OTMUSBackOfficeId As String = "OTMUSBackOfficeId"
        Public Const f_OTMUSID As String = "OTMUSID"
    End Class

    Public Class Orders
        Public Const OE_ID As Integer = 1
        Public Const OE_TRANSCODE As String = "OE_TRANSCODE"
        Public Const ORDER_CANCELLATION_TRANSCODE As String = "ORDER_CANCELLATION_TRANSCODE"
        Public Const SERVLET_NAME_ADMINDELETE_ORDER As String = "AdmindeleteOrder"
        Public Const SERVLET_NAME_ADMINSQUAREOFF_ORDER As String = "AdminsquareoffOrder"
        Public Const SERVLET_NAME_ARBITRAGE_ORDER_ENTRY As String = "ArbitrageOrderEntry"
        Public Const SERVLET_NAME_DELETE_ORDER As String = "DeleteOrder"
        Public Const SERVLET_NAME_DELETE_UNSENTORDER As String = "DeleteUnsentorder"
    End Class

    Public Class ProfileBean
        Public Const SERVLET_SEARCH_PROFILE As String = "SearchProfile"
        Public Const f_Description As String = "PFDescription"
        Public Const f_Id As String = "PFId"
        Public Const f_Name As String = "PFName"
        Public Const f_RowState As String = "PFRowState"
    End Class

    Public Class RmsConstants
        Public Const PARAMTURNOVERSUMMARYKEY As String = "TURNOVERSUMMARYKEY"
        Public Const URL_DELTA_DOWNLOAD_MARGIN_POSITIONS As String = "DeltaDownloadMarginPositions"
        Public Const URL_DOWNLOAD_START_OF_DAY_POSITIONS As String = "DownloadStartOfDayPositions"
        Public Const URL_MARGIN_DETAILS As String = "MarginDetails"
        Public Const URL_MARGIN_SUMMARY As String = "MarginSummary"
        Public Const URL_VIEW_LIMITSSUMMARY As String = "ViewLimitssummary"
    End Class

    Public Class RoleActionBean
        Public Const SERVLET_ADD_ROLE As String = "AddRole"
        Public Const SERVLET_DELETE_ROLE As String = "DeleteRole"
        Public Const SERVLET_EDIT_ROLE As String = "EditRole"
        Public Const SERVLET_GET_ROLE_DETAILS As String = "GetRoleDetails"
        Public Const f_AcId As String = "RAAcId"
        Public Const f_Grant As String = "RAGrant"
        Public Const f_Id As String = "RAId"
        Public Const f_RowState As String = "RARowState"
    End Class

    Public Class RoleBean
        Public Const SERVLET_LIST_ROLES As String = "ListRoles"
        Public Const f_CreatedBy As String = "RLCreatedBy"
        Public Const f_Id As String = "RLId"
        Public Const f_Name As String = "RLName"
        Public Const f_RowState As String = "RLRowState"
    End Class

    Public Class ScreenBean
        Public Const f_Id As String = "SCRId"
        Public Const f_RowState As String = "SCRRowState"
        Public Const f_Tables As String = "SCRTables"
        Public Const f_WhereClause As String = "SCRWhereClause"
    End Class

    Public Class ScreenConstants
        Public Const MODE_THICK_CLIENT As String = "MODE_THICK_CLIENT"
        Public Const PARAMROWCOUNT As String = "ROWCOUNT"
        Public Const SCREEN_ARBITRAGE_MARKET_WATCH As Integer = 1
        Public Const SCREEN_LIMIT_SUMMARY As Integer = 2
        Public Const SCREEN_LIST_ACTIVITYLOG As Integer = 3
        Public Const SCREEN_LIST_AUCTIONS_NSE As Integer = 4
        Public Const SCREEN_LIST_AUCTIONS_ZALVITRO As Integer = 5
        Public Const SCREEN_LIST_ExecutedOrderSummary As Integer = 6
        Public Const SCREEN_LIST_FORMULA As Integer = 7
        Public Const SCREEN_LIST_MOSTACTIVEBYVALUE As Integer = 8
        Public Const SCREEN_LIST_MOSTACTIVEBYVOLUME As Integer = 9
        Public Const SCREEN_LIST_NETPOSITION As Integer = 10
        Public Const SCREEN_LIST_OFSORDER_BULKMODIFY As Integer = 11
        Public Const SCREEN_LIST_ORDER As Integer = 12
        Public Const SCREEN_LIST_QUOTESTRATEGIES As Integer = 13
        Public Const SCREEN_LIST_TOPGAINERS As Integer = 14
        Public Const SCREEN_LIST_TOPLOSERS As Integer = 15
        Public Const SCREEN_LIST_TRADENETPOSITION As Integer = 16
        Public Const SCREEN_LIST_TRADES As Integer = 17
        Public Const SCREEN_LIST_USEREXCHANGEIDENTIFIER As Integer = 18
        Public Const SCREEN_LIST_USER_ALERT_MESSAGE As Integer = 19
        Public Const SCREEN_MARGIN_DETAILS As Integer = 20
        Public Const SCREEN_MARGIN_SUMMARY As Integer = 21
        Public Const SCREEN_ORDER_TRADE_SUMMARY As Integer = 22
        Public Const URL_EDIT_USER_SCREEN_FIELDS As String = "EditUserScreenFields"
        Public Const URL_PRE_EDIT_USER_SCREEN_FIELD As String = "PreEditUserScreenField"
    End Class

    Public Class ScreenFieldBean
        Public Const BACKOFFICE_ID As String = "BACKOFFICE_ID"
        Public Const EXCHANGE As String = "EXCHANGE"
        Public Const IDENTIFIER As String = "IDENTIFIER"
        Public Const MARKET As String = "MARKET"
        Public Const SEGMENT As String = "SEGMENT"
        Public Const USER_NAME As String = "USER_NAME"
        Public Const f_DataType As String = "SFDataType"
        Public Const f_DisplayName As String = "SFDisplayName"
        Public Const f_Field1 As String = "SFField1"
        Public Const f_Field4 As String = "SFField4"
        Public Const f_Id As String = "SFId"
        Public Const f_Name As String = "SFName"
        Public Const f_Position As String = "SFPosition"
        Public Const f_Precision As String = "SFPrecision"
        Public Const f_RowState As String = "SFRowState"
        Public Const f_ScrId As String = "SFScrId"
        Public Const f_Type As String = "SFType"
        Public Const f_Width As String = "SFWidth"
    End Class

    Public Class SearchConstants
        Public Const PARAMACCOUNT As String = "ACCOUNT"
        Public Const PARAMACTIVITYLOGTIME As String = "ACTIVITYLOGTIME"
        Public Const PARAMACTIVITYLOGTOTIME As String = "ACTIVITYLOGTOTIME"
        Public Const PARAMAGGREGATE As String = "AGGREGATE"
        Public Const PARAMBUYSELLINDICATOR As String = "BUYSELLINDICATOR"
        Public Const PARAMCOMPANYNAME As String = "COMPANYNAME"
        Public Const PARAMCONTRACTID As String = "CONTRACTID"
        Public Const PARAMCONTRACTTOKENS As String = "CONTRACTTOKENS"
        Public Const PARAMEXCHANGE As String = "EXCHANGE"
        Public Const PARAMEXPIRYDATE As String = "EXPIRYDATE"
        Public Const PARAMGROUP As String = "GROUP"
        Public Const PARAMINSTRUMENTTYPE As String = "INSTRUMENTTYPE"
        Public Const PARAMINTRADAY As String = "INTRADAY"
        Public Const PARAMMARKET As String = "MARKET"
        Public Const PARAMOPTIONTYPE As String = "OPTIONTYPE"
        Public Const PARAMORDERNUMBER As String = "ORDERNUMBER"
        Public Const PARAMSCRIPTCODE As String = "SCRIPTCODE"
        Public Const PARAMSECURITYTOKENS As String = "SECURITYTOKENS"
        Public Const PARAMSEGMENT As String = "SEGMENT"
        Public Const PARAMSERIES As String = "SERIES"
        Public Const PARAMSTRIKEPRICE As String = "STRIKEPRICE"
        Public Const PARAMSYMBOL As String = "SYMBOL"
        Public Const PARAMTOKEN As String = "TOKEN"
        Public Const PARAMTRADETIME As String = "TRADETIME"
        Public Const PARAMTRADEUSERID As String = "TRADEUSERID"
        Public Const PARAMUSER As String = "USER"
        Public Const PARAMUSERID As String = "USERID"
        Public Const PARAMUSERS As String = "USERS"
    End Class

    Public Class SecuritiesConstants
        Public Const PARAMADDCONTRACTS As String = "ADDCONTRACTS"
        Public Const PARAMADDNCDEXCONTRACTS As String = "ADDNCDEXCONTRACTS"
        Public Const PARAMADDSECURITIES As String = "ADDSECURITIES"
        Public Const PARAMDELETECONTRACTS As String = "DELETECONTRACTS"
        Public Const PARAMDELETENCDEXCONTRACTS As String = "DELETENCDEXCONTRACTS"
        Public Const PARAMDELETESECURITIES As String = "DELETESECURITIES"
        Public Const PARAMSECURITYGROUPNAME As String = "SECURITYGROUPNAME"
    End Class

    Public Class SecurityBean
        Public Const f_CompanyName As String = "SCCompanyName"
        Public Const f_Id As String = "SCId"
        Public Const f_Permissions As String = "SCPermissions"
        Public Const f_Series As String = "SCSeries"
        Public Const f_Symbol As String = "SCSymbol"
    End Class

    Public Class SecurityByQuarterBean
        Public Const f_ExId As String = "SQExId"
        Public Const f_Market As String = "SQMarket"
        Public Const f_SegmentId As String = "SQSegmentId"
        Public Const f_Symbol As String = "SQSymbol"
        Public Const f_Token As String = "SQToken"
    End Class

    Public Class SecurityConstants
        Public Const SERVLET_NAME_SEARCH_SECURITY As String = "SearchSecurity"
    End Class

    Public Class SecurityGroupBean
        Public Const f_ForLimits As String = "SGForLimits"
        Public Const f_Id As String = "SGId"
        Public Const f_Name As String = "SGName"
        Public Const f_Purpose As String = "SGPurpose"
        Public Const f_RowState As String = "SGRowState"
    End Class

    Public Class SecurityGroupDetailBean
        Public Const SERVLET_ADD_SECURITYGROUPDETAILS As String = "AddSecuritygroupdetails"
        Public Const SERVLET_DELETE_SECURITYGROUP As String = "DeleteSecuritygroup"
        Public Const SERVLET_EDIT_SECURITYGROUPDETAILS As String = "EditSecuritygroupdetails"
        Public Const SERVLET_GET_SECURITYGROUPDETAILS As String = "GetSecuritygroupdetails"
        Public Const SERVLET_LIST_SECURITYGROUP As String = "ListSecuritygroup"
    End Class

    Public Class StartOfDayPositionBean
        Public Const f_Id As String = "SDId"
    End Class

    Public Class StatusBean
        Public Const SERVLET_EDIT_STATUS As String = "EditStatus"
        Public Const SERVLET_LIST_STATUS As String = "ListStatus"
        Public Const f_ExId As String = "STExId"
        Public Const f_ExSegmentId As String = "STExSegmentId"
        Public Const f_Status As String = "STStatus"
    End Class

    Public Class StockConstants
        Public Const COLUMNSEPARATOR As String = "COLUMNSEPARATOR"
        Public Const EXPIRY_DATE_FORMAT As String = "EXPIRY_DATE_FORMAT"
        Public Const EXPIRY_DATE_OFFSET As String = "EXPIRY_DATE_OFFSET"
        Public Const ON_STOP_NOTIFICATION As String = "ON_STOP_NOTIFICATION"
        Public Const ORDER_CANCELLATION_CONFIRMATION As String = "ORDER_CANCELLATION_CONFIRMATION"
        Public Const ORDER_CANCELLATION_REJECTION As String = "ORDER_CANCELLATION_REJECTION"
        Public Const ORDER_CANCELLATION_REQUEST As String = "ORDER_CANCELLATION_REQUEST"
        Public Const ORDER_ENTRY_CONFIRMATION As String = "ORDER_ENTRY_CONFIRMATION"
        Public Const ORDER_ENTRY_REJECTION As String = "ORDER_ENTRY_REJECTION"
        Public Const ORDER_MIRAGE As String = "ORDER_MIRAGE"
        Public Const ORDER_MODIFICATION_CONFIRMATION As String = "ORDER_MODIFICATION_CONFIRMATION"
        Public Const ORDER_MODIFICATION_REJECTION As String = "ORDER_MODIFICATION_REJECTION"
        Public Const ORDER_MODIFICATION_REQUEST As String = "ORDER_MODIFICATION_REQUEST"
        Public Const ORDER_PRICE_CONFIRMATION As String = "ORDER_PRICE_CONFIRMATION"
        Public Const PARAMDELTABATCHSIZE As String = "DELTABATCHSIZE"
        Public Const RECORDSEPARATOR As String = "RECORDSEPARATOR"
        Public Const TRADE_CONFIRMATION As String = "TRADE_CONFIRMATION"
        Public Const TRADE_INTRADAY_TO_DELIVERY As String = "TRADE_INTRADAY_TO_DELIVERY"
        Public Const TRADE_MODIFICATION_CONFIRMATION As String = "TRADE_MODIFICATION_CONFIRMATION"
        Public Const ZALVITRO As String = "ZALVITRO"
    End Class

    Public Class Ticker
        Public Const DELTA_X As String = "DELTA_X"
        Public Const DOWN_CHAR_INTEGER As String = "DOWN_CHAR_INTEGER"
        Public Const NOCHANGE_CHAR_INTEGER As String = "NOCHANGE_CHAR_INTEGER"
        Public Const TICKER_MOVE_DELAY As String = "TICKER_MOVE_DELAY"
        Public Const UP_CHAR_INTERGER As String = "UP_CHAR_INTERGER"
    End Class

    Public Class TopGainerBean
        Public Const SERVLET_NAME_LIST_TOP_GAINERS As String = "ListTopGainers"
        Public Const f_ExId As String = "TGExId"
        Public Const f_Market As String = "TGMarket"
        Public Const f_SegmentId As String = "TGSegmentId"
    End Class

    Public Class TopLoserBean
        Public Const SERVLET_NAME_LIST_TOP_LOSERS As String = "ListTopLosers"
        Public Const f_ExId As String = "TLExId"
        Public Const f_Market As String = "TLMarket"
        Public Const f_SegmentId As String = "TLSegmentId"
    End Class

    Public Class TradeBean
        Public Const SERVLET_NAME_EDIT_TRADE As String = "EditTrade"
        Public Const SERVLET_NAME_PRE_EDIT_TRADE As String = "PreEditTrade"
        Public Const TRADETODELIVERY As String = "TRADETODELIVERY"
        Public Const URL_CHANGE_TRADE_FOR_DELIVERY As String = "ChangeTradeForDelivery"
        Public Const f_AdminUSBackOfficeId As String = "TRAdminUSBackOfficeId"
        Public Const f_AdminUsId As String = "TRAdminUsId"
        Public Const f_AlphaChar As String = "TRAlphaChar"
        Public Const f_BackOfficeId As String = "TRUSBackOfficeId"
        Public Const f_BookType As String = "TRBookType"
        Public Const f_BrokerId As String = "TRBrokerId"
        Public Const f_BuySellindicator As String = "TRBuySellindicator"
        Public Const f_CounterBroker As String = "TRCounterBroker"
        Public Const f_CounterOrderNumber As String = "TRCounterOrderNumber"
        Public Const f_CreatedAt As String = "TRCreatedAt"
        Public Const f_CreatedBy As String = "TRCreatedBy"
        Public Const f_CreatedByLoginId As String = "TRCreatedByLoginId"
        Public Const f_DisclosedVolumeRemaining As String = "TRDisclosedVolumeRemaining"
        Public Const f_ErrorCode As String = "TRErrorCode"
        Public Const f_ErrorMessage As String = "TRErrorMessage"
        Public Const f_Exchange As String = "TRExchange"
        Public Const f_ExpiryDate As String = "TRExpiryDate"
        Public Const f_Field1 As String = "TRField1"
        Public Const f_Field2 As String = "TRField2"
        Public Const f_Field3 As String = "TRField3"
        Public Const f_Field4 As String = "TRField4"
        Public Const f_Id As String = "TRId"
        Public Const f_Identifier As String = "Identifier"
        Public Const f_InstrumentType As String = "TRInstrumentType"
        Public Const f_Isin As String = "TRIsin"
        Public Const f_LastUpdatedAt As String = "TRLastUpdatedAt"
        Public Const f_LastUpdatedBy As String = "TRLastUpdatedBy"
        Public Const f_LastUpdatedByLoginId As String = "TRLastUpdatedByLoginId"
        Public Const f_LogTime As String = "TRLogTime"
        Public Const f_Market As String = "TRMarket"
        Public Const f_NseToken As String = "TRNSEToken"
        Public Const f_Number As String = "TRNumber"
        Public Const f_OldBackOfficeId As String = "TROldUsBackOfficeId"
        Public Const f_OldParticipantCode As String = "TROldParticipantCode"
        Public Const f_OptionType As String = "TROptionType"
        Public Const f_OrderNumber As String = "TROrderNumber"
        Public Const f_OrginalVolume As String = "TROrginalVolume"
        Public Const f_OriginalDisclosedVolume As String = "TROriginalDisclosedVolume"
        Public Const f_ParticipantCode As String = "TRParticipantCode"
        Public Const f_Price As String = "TRPrice"
        Public Const f_RemainingVolume As String = "TRRemainingVolume"
        Public Const f_RowState As String = "TRRowState"
        Public Const f_Segment As String = "TRSegment"
        Public Const f_Series As String = "TRSeries"
        Public Const f_Source As String = "TRSource"
        Public Const f_StrikePrice As String = "TRStrikePrice"
        Public Const f_Symbol As String = "TRSymbol"
        Public Const f_Token As String = "TRToken"
        Public Const f_TradeTime As String = "TRTradeTime"
        Public Const f_TraderId As String = "TRTraderId"
        Public Const f_TransactionCode As String = "TRTransactionCode"
        Public Const f_Type As String = "TRType"
        Public Const f_USBackOfficeId As String = "TRUSBackOfficeId"
        Public Const f_UsId As String = "TRUsId"
        Public Const f_Volume As String = "TRVolume"
        Public Const f_VolumeFilledToday As String = "TRVolumeFilledToday"
        Public Const f_ZalvitroToken As String = "TRBSEToken"
    End Class

    Public Class TradeConstants
        Public Const COMMON_FOR_BOTH As String = "COMMON_FOR_BOTH"
        Public Const TRADE As String = "TRADE"
    End Class

    Public Class TradingRights
        Public Const f_Id As String = "TRRId"
    End Class

    Public Class UserActionBean
        Public Const SERVLET_EDIT_USERACTIONS As String = "EditUseractions"
        Public Const SERVLET_VIEW_USERACTIONS As String = "ViewUseractions"
        Public Const f_CAcId As String = "UACCAcId"
        Public Const f_CGrant As String = "UACCGrant"
        Public Const f_CId As String = "UACCId"
        Public Const f_RowState As String = "UACRowState"
    End Class

    Public Class UserAlertBean
        Public Const f_ExId As String = "UAExId"
        Public Const f_ExpiryDate As String = "UAExpiryDate"
        Public Const f_IndexName As String = "UAIndexName"
        Public Const f_InstrumentName As String = "UAInstrumentName"
        Public Const f_OptionType As String = "UAOptionType"
        Public Const f_SegmentId As String = "UASegmentId"
        Public Const f_StrikePrice As String = "UAStrikePrice"
        Public Const f_Symbol As String = "UASymbol"
    End Class

    Public Class UserAlertDetailBean
        Public Const PRICETYPE_ARBITRAG As String = "PRICETYPE_ARBITRAG"
        Public Const PRICETYPE_ARBITRAG_PERCENTAGE_VALUE As Integer = 1
        Public Const PRICETYPE_ARBITRAG_VALUE As Integer = 2
        Public Const PRICETYPE_INDEX As String = "PRICETYPE_INDEX"
        Public Const PRICETYPE_INDEXCHANGE As String = "PRICETYPE_INDEXCHANGE"
        Public Const PRICETYPE_INDEXCHANGE_PERCENTAGE_VALUE As Integer = 3
        Public Const PRICETYPE_INDEXCHANGE_VALUE As Integer = 4
        Public Const PRICETYPE_INDEX_VALUE As Integer = 5
        Public Const PRICETYPE_LOWERCIRCUIT As String = "PRICETYPE_LOWERCIRCUIT"
        Public Const PRICETYPE_LOWERCIRCUIT_VALUE As Integer = 6
        Public Const PRICETYPE_LTP As String = "PRICETYPE_LTP"
        Public Const PRICETYPE_LTPCHANGE As String = "PRICETYPE_LTPCHANGE"
        Public Const PRICETYPE_LTPCHANGE_PERCENTAGE_VALUE As Integer = 7
        Public Const PRICETYPE_LTPCHANGE_VALUE As Integer = 8
        Public Const PRICETYPE_LTP_VALUE As Integer = 9
        Public Const PRICETYPE_MBPBUY As String = "PRICETYPE_MBPBUY"
        Public Const PRICETYPE_MBPBUY_VALUE As Integer = 10
        Public Const PRICETYPE_MBPSELL As String = "PRICETYPE_MBPSELL"
        Public Const PRICETYPE_MBPSELL_VALUE As Integer = 11
        Public Const PRICETYPE_TRADEVOLUME As String = "PRICETYPE_TRADEVOLUME"
        Public Const PRICETYPE_TRADEVOLUMEVALUE As String = "PRICETYPE_TRADEVOLUMEVALUE"
        Public Const PRICETYPE_TRADEVOLUMEVALUE_VALUE As Integer = 12
        Public Const PRICETYPE_TRADEVOLUME_VALUE As Integer = 13
        Public Const PRICETYPE_UPPERCIRCUIT As String = "PRICETYPE_UPPERCIRCUIT"
        Public Const PRICETYPE_UPPERCIRCUIT_VALUE As Integer = 14
        Public Const TYPE_EQUAL As String = "TYPE_EQUAL"
        Public Const TYPE_EQUAL_VALUE As Integer = 15
        Public Const TYPE_GREATER_EQUAL As String = "TYPE_GREATER_EQUAL"
        Public Const TYPE_GREATER_EQUAL_VALUE As Integer = 16
        Public Const TYPE_LESS_EQUAL As String = "TYPE_LESS_EQUAL"
        Public Const TYPE_LESS_EQUAL_VALUE As Integer = 17
        Public Const VALUE_TYPE_AMOUNT As String = "VALUE_TYPE_AMOUNT"
        Public Const VALUE_TYPE_PERCENTAGE As String = "VALUE_TYPE_PERCENTAGE"
        Public Const f_Count As String = "UADCount"
        Public Const f_PriceType As String = "UADPriceType"
        Public Const f_Type As String = "UADType"
        Public Const f_Value As String = "UADValue"
        Public Const f_ValueType As String = "UADValueType"
    End Class

    Public Class UserAlertMessageBean
        Public Const f_BuySell As String = "BMBuySell"
        Public Const f_CreatedBy As String = "BMCreatedBy"
        Public Const f_ExchangeId As String = "BMExchangeId"
        Public Const f_MarketId As String = "BMMarketId"
        Public Const f_Message As String = "BMMessage"
        Public Const f_MessageType As String = "BMMessageType"
        Public Const f_SegmentId As String = "BMSegmentId"
        Public Const f_UserName As String = "BMUserName"
    End Class

    Public Class UserBankBean
        Public Const BankAccountNumber As String = "BankAccountNumber"
        Public Const URL_EDIT_BANK As String = "EditBank"
        Public Const URL_LIST_BANK As String = "ListBank"
        Public Const URL_PRE_EDIT_BANK As String = "PreEditBank"
        Public Const f_BnkId As String = "UBBnkId"
    End Class

    Public Class UserBean
        Public Const NO_OF_USER_STATUS As Integer = 1
        Public Const USER_Status_Active As String = "USER_Status_Active"
        Public Const USER_Status_InActive As String = "USER_Status_InActive"
        Public Const USER_Status_Suspended As String = "USER_Status_Suspended"
        Public Const USER_TYPE_ADMINISTRATOR As String = "USER_TYPE_ADMINISTRATOR"
        Public Const USER_TYPE_EMPLOYEE As String = "USER_TYPE_EMPLOYEE"
        Public Const USER_TYPE_NORMAL As String = "USER_TYPE_NORMAL"
        Public Const USER_TYPE_NRI As String = "USER_TYPE_NRI"
        Public Const USER_TYPE_PROFILE As String = "USER_TYPE_PROFILE"
        Public Const f_BackOfficeId As String = "USBackOfficeId"
        Public Const f_CreatedAt As String = "USCreatedAt"
        Public Const f_FirstName As String = "USFirstName"
        Public Const f_Flags As String = "USFlags"
        Public Const f_Id As String = "USId"
        Public Const f_LastName As String = "USLastName"
        Public Const f_LoginId As String = "USLoginId"
        Public Const f_OwnerId As String = "USOwnerId"
        Public Const f_Status As String = "USStatus"
        Public Const f_Type As String = "USType"
    End Class

    Public Class UserConstants
        Public Const PARAMBUYSELL As String = "BUYSELL"
        Public Const PARAMCPFID1 As String = "CPFID1"
        Public Const PARAMCPFID2 As String = "CPFID2"
        Public Const PARAMDEPOSITTRANSFERENDDATE As String = "DEPOSITTRANSFERENDDATE"
        Public Const PARAMDEPOSITTRANSFERSTARTDATE As String = "DEPOSITTRANSFERSTARTDATE"
        Public Const PARAMEMPLOYEEADDUSERS As String = "EMPLOYEEADDUSERS"
        Public Const PARAMEMPLOYEEDELETEUSERS As String = "EMPLOYEEDELETEUSERS"
        Public Const PARAMEMPLOYEEUSERID As String = "EMPLOYEEUSERID"
        Public Const PARAMEXCHANGE As String = "EXCHANGE"
        Public Const PARAMEXPIRYDATE As String = "EXPIRYDATE"
        Public Const PARAMFROMDATE1 As String = "FROMDATE1"
        Public Const PARAMINSTTYPE As String = "INSTTYPE"
        Public Const PARAMIPADDRESSID As String = "IPADDRESSID"
        Public Const PARAMMARKET As String = "MARKET"
        Public Const PARAMMTMADMINUSERID As String = "MTMADMINUSERID"
        Public Const PARAMOPTIONTYPE As String = "OPTIONTYPE"
        Public Const PARAMPORTFOLIOTYPE1 As String = "PORTFOLIOTYPE1"
        Public Const PARAMPRICE As String = "PRICE"
        Public Const PARAMPRICE1 As String = "PRICE1"
        Public Const PARAMQUANTITY As String = "QUANTITY"
        Public Const PARAMQUANTITY1 As String = "QUANTITY1"
        Public Const PARAMROWCOUNT As String = "ROWCOUNT"
        Public Const PARAMSAUDADATE As String = "SAUDADATE"
        Public Const PARAMSERIES As String = "SERIES"
        Public Const PARAMSTRIKEPRICE As String = "STRIKEPRICE"
        Public Const PARAMSYMBOL As String = "SYMBOL"
        Public Const PARAMTODATE1 As String = "TODATE1"
        Public Const PARAMTOKEN As String = "TOKEN"
        Public Const PARAMUSERBACKOFFICEID As String = "USERBACKOFFICEID"
        Public Const PARAMUSEREXCHANGE As String = "USEREXCHANGE"
        Public Const PARAMUSEREXCHANGEBRID As String = "USEREXCHANGEBRID"
        Public Const PARAMUSEREXCHANGEIDENTIFIERID As String = "USEREXCHANGEIDENTIFIERID"
        Public Const PARAMUSEREXCHANGETRADERID As String = "USEREXCHANGETRADERID"
        Public Const PARAMUSERID1 As String = "USERID1"
        Public Const PARAMUSERLOGINID As String = "USERLOGINID"
        Public Const PARAMUSERMARKET As String = "USERMARKET"
        Public Const PARAMUSEROWNERID As String = "USEROWNERID"
        Public Const PARAMUSERSEGMENT As String = "USERSEGMENT"
        Public Const PARAMUSLOGGEDINID As String = "USLOGGEDINID"
        Public Const SERVLET_AddPortfolioScript As String = "AddPortfolioScript"
        Public Const SERVLET_DeletePortfolioScript As String = "DeletePortfolioScript"
        Public Const SERVLET_EditPortfolioScript As String = "EditPortfolioScript"
        Public Const SERVLET_ForgotPassword As String = "ForgotPassword"
        Public Const SERVLET_GET_MTM_ADMIN As String = "GetMtmAdmin"
        Public Const SERVLET_GET_USER_DETAILS As String = "GetUserDetails"
        Public Const SERVLET_PORTFOLIO As String = "Portfolio"
        Public Const SERVLET_SET_MTM_ADMIN As String = "SetMtmAdmin"
        Public Const SERVLET_SearchPortfolioScript As String = "SearchPortfolioScript"
        Public Const SERVLET_USER_SEARCH As String = "UserSearch"
        Public Const URL_ADD_ADDRESS As String = "AddAddress"
        Public Const URL_ADD_EXCHANGEIDENTIFIER As String = "AddExchangeidentifier"
        Public Const URL_ADD_Formula As String = "AddFormula"
        Public Const URL_ADD_I_P_ADDRESS As String = "AddIPAddress"
        Public Const URL_DELETE_Formula As String = "DeleteFormula"
        Public Const URL_DELTA_DOWNLOAD_USER_DEPOSITS As String = "DeltaDownloadUserDeposits"
        Public Const URL_EDIT_ADDRESS As String = "EditAddress"
        Public Const URL_EDIT_EMPLOYEE_USERS As String = "EditEmployeeUsers"
        Public Const URL_EDIT_EXCHANGEIDENTIFIER As String = "EditExchangeidentifier"
        Public Const URL_EDIT_I_P_ADDRESS As String = "EditIPAddress"
        Public Const URL_EDIT_USER_PROFILES As String = "EditUserProfiles"
        Public Const URL_LIST_EMPLOYEES As String = "ListEmployees"
        Public Const URL_LIST_EMPLOYEE_USER As String = "ListEmployeeUser"
        Public Const URL_LIST_EXCHANGEIDENTIFIER As String = "ListExchangeidentifier"
        Public Const URL_LIST_Formula As String = "ListFormula"
        Public Const URL_LIST_USER_STOCKS As String = "ListUserStocks"
        Public Const URL_PRE_EDIT_EXCHANGEIDENTIFIER As String = "PreEditExchangeidentifier"
        Public Const URL_PRE_EDIT_I_P_ADDRESS As String = "PreEditIPAddress"
        Public Const URL_PRE_EDIT_USER_PROFILES As String = "PreEditUserProfiles"
    End Class

    Public Class UserDPBean
        Public Const DPAccountNumber As String = "DPAccountNumber"
        Public Const DPSystem As String = "DPSystem"
        Public Const URL_EDIT_DP As String = "EditDp"
        Public Const URL_LIST_DP As String = "ListDp"
        Public Const URL_PRE_EDIT_DP As String = "PreEditDp"
        Public Const f_DpId As String = "UDPDpId"
    End Class

    Public Class UserDepositBean
        Public Const SERVLET_NAME_LIST_USER_DEPOSIT As String = "ListUserDeposit"
        Public Const SERVLET_NAME_USERDEPOSIT_ADD As String = "UserdepositAdd"
        Public Const SERVLET_NAME_USERDEPOSIT_EDIT As String = "UserdepositEdit"
        Public Const SERVLET_NAME_USERDEPOSIT_PREEDIT As String = "UserdepositPreedit"
        Public Const f_AdhocDeposit As String = "UDAdhocDeposit"
        Public Const f_Amount1 As String = "UDAmount1"
        Public Const f_Amount2 As String = "UDAmount2"
        Public Const f_Amount3 As String = "UDAmount3"
        Public Const f_BankTransferAmount As String = "UDBankTransferAmount"
        Public Const f_CASHDeposit As String = "UDCASHDeposit"
        Public Const f_COMMDeposit As String = "UDCOMMDeposit"
        Public Const f_CURRDeposit As String = "UDCURRDeposit"
        Public Const f_Category As String = "UDCategory"
        Public Const f_CreatedAt As String = "UDCreatedAt"
        Public Const f_CreatedBy As String = "UDCreatedBy"
        Public Const f_CreatedByLogin As String = "UDCreatedByLogin"
        Public Const f_DERDeposit As String = "UDDERDeposit"
        Public Const f_Deposit As String = "UDDeposit"
        Public Const f_DepositLevel As String = "UDDepositLevel"
        Public Const f_Exchange As String = "UDExchange"
        Public Const f_Field1 As String = "UDField1"
        Public Const f_Field2 As String = "UDField2"
        Public Const f_Field3 As String = "UDField3"
        Public Const f_Field4 As String = "UDField4"
        Public Const f_Field5 As String = "UDField5"
        Public Const f_Field6 As String = "UDField6"
        Public Const f_Field7 As String = "UDField7"
        Public Const f_Id As String = "UDId"
        Public Const f_LastUpdatedAt As String = "UDLastUpdatedAt"
        Public Const f_LastUpdatedBy As String = "UDLastUpdatedBy"
        Public Const f_LastUpdatedByLogin As String = "UDLastUpdatedByLogin"
        Public Const f_LedgerAmount As String = "UDLedgerAmount"
        Public Const f_MarkToMarketFactor As String = "UDMarkToMarketFactor"
        Public Const f_Market As String = "UDMarket"
        Public Const f_NonCashComponent As String = "UDNonCashComponent"
        Public Const f_OrderType As String = "UDOrderType"
        Public Const f_ProfileId As String = "UDProfileId"
        Public Const f_RowState As String = "UDRowState"
        Public Const f_Segment As String = "UDSegment"
        Public Const f_SequenceId As String = "UDSequenceId"
        Public Const f_UsBackOfficeId As String = "UDUsBackOfficeId"
        Public Const f_UsId As String = "UDUsId"
        Public Const f_ValidTill As String = "UDValidTill"
    End Class

    Public Class UserExchangeIdentifier
        Public Const SERVLET_NAME_DELETE_EXCHANGEiDENTIFIER As String = "DeleteEXCHANGEiDENTIFIER"
        Public Const f_BrokerId As String = "UEBrokerId"
        Public Const f_Exchange As String = "UEExchange"
        Public Const f_Id As String = "UEId"
        Public Const f_Market As String = "UEMarket"
        Public Const f_NnfExchangeId As String = "UENnfExchangeId"
        Public Const f_Segment As String = "UESegment"
        Public Const f_TraderId As String = "UETraderId"
        Public Const f_UserId As String = "UEUserId"
    End Class

    Public Class UserProfileBean
        Public Const f_Field1 As String = "UPField1"
        Public Const f_Field2 As String = "UPField2"
        Public Const f_Field3 As String = "UPField3"
        Public Const f_Field4 As String = "UPField4"
        Public Const f_Id As String = "UPId"
        Public Const f_ProfileName As String = "UPProfileName"
        Public Const f_ProfileTypeId As String = "UPProfileTypeId"
        Public Const f_RowState As String = "UPRowState"
        Public Const f_UsId As String = "UPUsId"
    End Class

    Public Class UserRoleBean
        Public Const SERVLET_EDIT_USERROLES As String = "EditUserroles"
        Public Const SERVLET_GET_SEARCH_ROLES As String = "GetSearchRoles"
        Public Const SERVLET_GET_SEARCH_USERS As String = "GetSearchUsers"
        Public Const SERVLET_SAVE_ROLE_USERS As String = "SaveRoleUsers"
        Public Const SERVLET_VIEW_USERROLES As String = "ViewUserroles"
    End Class

    Public Class UserScreenFieldBean
        Public Const NUMBER_OF_USERSCREENFIELD_PARAMETERS As Integer = 1
        Public Const f_CreatedAt As String = "USFCreatedAt"
        Public Const f_CreatedBy As String = "USFCreatedBy"
        Public Const f_Field1 As String = "USFField1"
        Public Const f_Field2 As String = "USFField2"
        Public Const f_Field3 As String = "USFField3"
        Public Const f_Field4 As String = "USFField4"
        Public Const f_Id As String = "USFId"
        Public Const f_LastUpdatedAt As String = "USFLastUpdatedAt"
        Public Const f_LastUpdatedBy As String = "USFLastUpdatedBy"
        Public Const f_ModeId As String = "USFModeId"
        Public Const f_Position As String = "USFPosition"
        Public Const f_RowState As String = "USFRowState"
        Public Const f_ScrId As String = "USFScrId"
        Public Const f_SfId As String = "USFSfId"
        Public Const f_UsId As String = "USFUsId"
    End Class

    Public Class WarehouseBean
        Public Const SERVLET_LIST_WAREHOUSE_DETAILS As String = "ListWarehouseDetails"
        Public Const f_DeleteFlag As String = "WHDeleteFlag"
        Public Const f_Symbol As String = "WHSymbol"
    End Class

    Public Class ZALVITROCommContractBean
        Public Const SERVLET_NAME_BSECOMM_CONTRACTS_SEARCH As String = "BsecommContractsSearch"
        Public Const SERVLET_NAME_GET_BSECOMM_CONTRACT_DETAILS As String = "GetBsecommContractDetails"
        Public Const f_ContractCode As String = "BCMContractCode"
        Public Const f_ExpiryDate As String = "BCMExpiryDate"
        Public Const f_Id As String = "BCMId"
        Public Const f_InstrumentName As String = "BCMInstrumentName"
        Public Const f_OptionType As String = "BCMOptionType"
        Public Const f_StrikePrice As String = "BCMStrikePrice"
        Public Const f_Token As String = "BCMToken"
    End Class

    Public Class ZALVITROContractBean
        Public Const SERVLET_NAME_GET_ZALVITRO_CONTRACT_DETAILS As String = "GetZalvitroContractDetails"
        Public Const SERVLET_NAME_ZALVITRO_CONTRACTS_SEARCH As String = "ZalvitroContractsSearch"
        Public Const f_ExpiryDate As String = "BCNExpiryDate"
        Public Const f_Id As String = "BCNId"
        Public Const f_InstrumentType As String = "BCNInstrumentType"
        Public Const f_OptionStyle As String = "BCNOptionStyle"
        Public Const f_SeriesCode As String = "BCNSeriesCode"
        Public Const f_StrikePrice As String = "BCNStrikePrice"
        Public Const f_Token As String = "BCNToken"
    End Class

    Public Class ZALVITROCurrencyContractBean
        Public Const SERVLET_NAME_GET_ZALVITRO_Currency_CONTRACT_DETAILS As String = "GetZalvitroCurrencyContractDetails"
        Public Const SERVLET_NAME_ZALVITRO_CURRENCY_CONTRACTS_SEARCH As String = "ZalvitroCurrencyContractsSearch"
        Public Const f_ExpiryDate As String = "BCCExpiryDate"
        Public Const f_Id As String = "BCCId"
        Public Const f_InstrumentType As String = "BCCInstrumentType"
        Public Const f_OptionStyle As String = "BCCOptionStyle"
        Public Const f_SeriesCode As String = "BCCSeriesCode"
        Public Const f_StrikePrice As String = "BCCStrikePrice"
        Public Const f_Token As String = "BCCToken"
    End Class

    Public Class ZALVITRORepoContractBean
        Public Const SERVLET_NAME_GET_ZALVITRO_REPO_CONTRACT As String = "GetZalvitroRepoContract"
        Public Const SERVLET_NAME_ZALVITRO_CONTRACTS_SEARCH As String = "ZalvitroContractsSearch"
        Public Const f_Id As String = "BRCId"
        Public Const f_MaturityDate As String = "BRCMaturityDate"
        Public Const f_Symbol As String = "BRCSymbol"
        Public Const f_Token As String = "BRCToken"
    End Class

    Public Class ZALVITROSecurityBean
        Public Const f_Id As String = "BSCId"
    End Class

End Namespace
