' Field names of the server's records and the local tables (the column prefix of each table, then the
' field), with the servlet names that serve each kind of record.
Namespace Constants

    Public Class ActionBean
        ''' <summary>
        ''' A Public Const is copied into each caller when that caller is compiled. Changing this
        ''' string, or any other value in this namespace, reaches another assembly only after that
        ''' assembly is rebuilt against the new value.
        ''' </summary>
        Public Const SERVLET_GET_ACTIONS As String = "GetActions"
    End Class

    ''' <summary>
    ''' Only two address columns are named, both under the AD prefix. Code that needs any other
    ''' address column finds no constant for it in this class.
    ''' </summary>
    Public Class AddressBean
        Public Const f_EntityType As String = "ADEntityType"
        Public Const f_Type As String = "ADType"
    End Class

    ''' <summary>
    ''' These columns use the UB prefix, the same one UserBankBean uses further down, so both
    ''' classes name columns of one prefix group. Check both classes before adding a UB string,
    ''' because the same suffix could already be taken by the other.
    ''' </summary>
    Public Class AddUserBankTransaction
        Public Const f_BankName As String = "UBBankName"
        Public Const f_Field1 As String = "UBField1"
        Public Const f_Field2 As String = "UBField2"
        ''' <summary>
        ''' Servlet names, like every SERVLET_ and URL_ constant here, carry no table prefix. A test
        ''' on a column's prefix therefore never mistakes one of them for a field name.
        ''' </summary>
        Public Const SERVLET_NAME_ADDUSERBANKDETAIL As String = "AddUserBankDetail"
    End Class

    ''' <summary>
    ''' Only the id column has a constant for this record; AU appears as a prefix nowhere else in
    ''' the namespace.
    ''' </summary>
    Public Class AuctionBean
        Public Const f_Id As String = "AUId"
    End Class

    ''' <summary>
    ''' The BM prefix is shared with UserAlertMessageBean further down. Seven of that class's eight
    ''' constants hold exactly the same strings as constants here, and only its user-name column has
    ''' no twin in this class.
    ''' </summary>
    Public Class BroadcastMessageBean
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
        ''' <summary>
        ''' The value is UserBean.f_BackOfficeId, "USBackOfficeId", with BM in front. The same
        ''' pattern gives "BMUSID" on the next line and recurs as OTMUSBackOfficeId,
        ''' MPUSBackOfficeId, OEUSBackOfficeId and TRUSBackOfficeId in other classes.
        ''' </summary>
        Public Const f_USBackOfficeId As String = "BMUSBackOfficeId"
        Public Const f_USID As String = "BMUSID"
        ''' <summary>
        ''' This class names its servlet with a URL_ member rather than a SERVLET_ one; both kinds
        ''' hold bare names with no prefix.
        ''' </summary>
        Public Const URL_BROADCAST_SERVLET As String = "Broadcast"
    End Class

    ''' <summary>
    ''' ZALVITRORepoContractBean's prefix BRC begins with this class's BR. A check that a column
    ''' starts with "BR" therefore accepts "BRCId" as well as "BRId", so such a check needs the full
    ''' prefix plus the next letter.
    ''' </summary>
    Public Class BrokerBean
        Public Const f_Id As String = "BRId"
        Public Const f_Market As String = "BRMarket"
    End Class

    ''' <summary>
    ''' The constant names and the column strings drift apart in this class. f_Token reads the
    ''' order-book-id column, and the expiry date and strike price columns have "Int" after the
    ''' prefix, so trace a column back to code by searching for its value, not its constant's name.
    ''' </summary>
    Public Class DGCXContractBean
        Public Const f_ContractCode As String = "DGCXContractIdentifire"
        Public Const f_ExpiryDate As String = "DGCXIntExpiryDate"
        Public Const f_Id As String = "DGCXId"
        Public Const f_InstrumentName As String = "DGCXInstrument"
        Public Const f_OptionType As String = "DGCXOptionType"
        Public Const f_StrikePrice As String = "DGCXIntStrikePrice"
        Public Const f_Token As String = "DGCXOrderbookId"
        ''' <summary>
        ''' Search and detail servlets come in pairs like this one in several contract classes. The
        ''' same pairing appears for NMCE, NSEComm and the three ZALVITRO contract classes below.
        ''' </summary>
        Public Const SERVLET_NAME_DGCX_CONTRACTS_SEARCH As String = "SearchDgcxContracts"
        Public Const SERVLET_NAME_GET_DGCX_CONTRACT_DETAILS As String = "GetDgcxContractDetails"
    End Class

    ''' <summary>
    ''' Exercise rows use the EX prefix. As in OrderBean and TradeBean, they keep three token
    ''' columns, f_Token plus the two named token constants near the end of the class.
    ''' </summary>
    Public Class ExerciseBean
        ''' <summary>
        ''' An actual and an expected approver id are separate columns. OrderBean has the same pair
        ''' under OE, so a change to one class's approver columns usually has a counterpart there.
        ''' </summary>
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
        Public Const f_ExpectedApproverId As String = "EXExpectedApproverId"
        Public Const f_ExpInumber As String = "EXExpInumber"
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
        ''' <summary>
        ''' f_Token, f_NseToken and f_ZalvitroToken name three different columns. The last one's
        ''' value does not repeat the word in its constant name, so match on the string when looking
        ''' for it.
        ''' </summary>
        Public Const f_Token As String = "EXToken"
        Public Const f_TransactionCode As String = "EXTransactionCode"
        Public Const f_UsId As String = "EXUsId"
        Public Const f_WarehouseLocation As String = "EXWarehouseLocation"
        Public Const f_ZalvitroToken As String = "EXBSEToken"
    End Class

    ''' <summary>
    ''' The class name lacks the Bean suffix the others carry, but it follows the same layout of
    ''' prefix FM plus field. MarketWatchFieldBean.f_FMId, "MWFFMId", is this class's f_Id string
    ''' placed behind the MWF prefix.
    ''' </summary>
    Public Class Formula
        Public Const f_CreatedAt As String = "FMCreatedAt"
        Public Const f_CreatedBy As String = "FMCreatedBy"
        Public Const f_FormuLa As String = "FMFormuLa"
        Public Const f_Id As String = "FMId"
        Public Const f_LastUpdatedBy As String = "FMLastUpdatedBy"
        Public Const f_Name As String = "FMName"
        ''' <summary>
        ''' After the prefix, the letter case of this value differs from MarketWatchBean's
        ''' "MWNoOfLegs". Copy the exact string rather than retyping it wherever case matters in a
        ''' comparison.
        ''' </summary>
        Public Const f_NoofleGs As String = "FMNoofleGs"
        Public Const f_RowState As String = "FMRowState"
        Public Const f_UsBackOfficeid As String = "FMUsBackOfficeid"
    End Class

    ''' <summary>
    ''' IP-rule columns use the IP prefix. The pair of address columns, from and to, sits alongside
    ''' the allow flag, with the usual created, updated, row-state and Field1 to Field4 columns.
    ''' </summary>
    Public Class IPAddressBean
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
        ''' <summary>
        ''' This is a literal count, not derived from the constants above. Adding or removing an f_
        ''' constant in this class leaves it unchanged, so any code that relies on it has to be
        ''' updated by hand.
        ''' </summary>
        Public Const NUMBER_OF_IPADDRESS_PARAMETERS As Integer = 16
    End Class

    ''' <summary>
    ''' Margin-position rows use the MP prefix. The constant names come in ten Buy/Sell pairs with
    ''' matching suffixes, and four Order/Trade pairs for lien margin, special margin, trading limit
    ''' used and used deposit, each beside an unprefixed total of the same name.
    ''' </summary>
    Public Class MarginPositionBean
        ''' <summary>
        ''' This value and the next begin with "Mp", not "MP". A match against the MP prefix
        ''' includes them only if it ignores letter case.
        ''' </summary>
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
        ''' <summary>
        ''' This value carries no table prefix. MarginPositionBean, OrderBean, TradeBean and
        ''' ScreenFieldBean.IDENTIFIER all hold this same string, so one lookup on it serves all
        ''' four.
        ''' </summary>
        Public Const f_Identifier As String = "Identifier"
        ''' <summary>
        ''' The member is called InstrumentType while the value ends in InstrumentName.
        ''' NSEContractBean and NCDEXContractBean map the same way.
        ''' </summary>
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
        ''' <summary>
        ''' The Trade-prefixed gross, net and turnover amounts each sit beside an unprefixed column
        ''' with the same suffix, f_GrossAmount, f_NetAmount and f_TurnOverAmount, which are
        ''' separate columns.
        ''' </summary>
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
        Public Const f_UsedDeposit As String = "MPUsedDeposit"
        Public Const f_UsId As String = "MPUsId"
    End Class

    ''' <summary>
    ''' MarketWatchFieldBean (MWF) and MarketWatchTokenBean (MWT) prefixes both start with this
    ''' class's MW. A test for "MW" at the start of a column therefore matches "MWFId" and "MWTId"
    ''' as well as "MWId", so tell the three apart by the full prefix.
    ''' </summary>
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

    ''' <summary>
    ''' Watch-field rows keep f_MwId and f_LegId. MarketWatchTokenBean has both suffixes too, under
    ''' MWT, which gives "MWFMwId" and "MWTMwId", and "MWFLegId" and "MWTLegId".
    ''' </summary>
    Public Class MarketWatchFieldBean
        Public Const f_CreatedAt As String = "MWFCreatedAt"
        Public Const f_CreatedBy As String = "MWFCreatedBy"
        Public Const f_Field1 As String = "MWFField1"
        Public Const f_Field2 As String = "MWFField2"
        Public Const f_Field3 As String = "MWFField3"
        Public Const f_Field4 As String = "MWFField4"
        Public Const f_FieldId As String = "MWFFieldId"
        Public Const f_FMId As String = "MWFFMId"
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

    ''' <summary>
    ''' Token rows carry a row number and three token columns. Here the two named token constants
    ''' sit between f_MwId and f_RowNo, with the plain token column last.
    ''' </summary>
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

    ''' <summary>
    ''' MostActiveByValueBean (MAL), MostActiveByVolumeBean (MAV), TopGainerBean (TG), TopLoserBean
    ''' (TL) and SecurityByQuarterBean (SQ) each define ExId, Market and SegmentId under their own
    ''' prefix. Code that builds a filter on exchange, market and segment can therefore follow one
    ''' shape for all five.
    ''' </summary>
    Public Class MostActiveByValueBean
        Public Const f_ExId As String = "MALExId"
        Public Const f_Market As String = "MALMarket"
        Public Const f_SegmentId As String = "MALSegmentId"
        Public Const SERVLET_NAME_LIST_MOSTACTIVE_BY_VALUE As String = "ListMostactiveByValue"
    End Class

    Public Class MostActiveByVolumeBean
        Public Const f_ExId As String = "MAVExId"
        Public Const f_Market As String = "MAVMarket"
        Public Const f_SegmentId As String = "MAVSegmentId"
        Public Const SERVLET_NAME_LIST_MOSTACTIVE_BY_VOLUME As String = "ListMostactiveByVolume"
    End Class

    ''' <summary>
    ''' NCDEXContractBean (NCD), NSECommContractBean (NCC) and NSEContractBean (NCN) prefixes all
    ''' begin with NC. A check for "NC" alone cannot tell their columns apart.
    ''' </summary>
    Public Class NCDEXContractBean
        Public Const f_ExpiryDate As String = "NCDExpiryDate"
        Public Const f_Id As String = "NCDId"
        Public Const f_InstrumentType As String = "NCDInstrumentName"
        Public Const f_OptionType As String = "NCDOptionType"
        Public Const f_StrikePrice As String = "NCDStrikePrice"
        Public Const f_Symbol As String = "NCDSymbol"
        Public Const f_Token As String = "NCDToken"
        ''' <summary>
        ''' NSEContractBean declares a member of this same name with a different value. The name is
        ''' only unambiguous when qualified by its class, and an unqualified reference under an
        ''' Imports of both would not compile.
        ''' </summary>
        Public Const SERVLET_NAME_CONTRACTS_SEARCH As String = "SearchNcdexContracts"
        Public Const SERVLET_NAME_LIST_NCDEX_CONTRACT As String = "ListNcdexContract"
    End Class

    ''' <summary>
    ''' Both this class and ZALVITROContractBean call the member f_OptionStyle while its value ends
    ''' in OptionType. Code that expects an f_OptionType member, as in the NSE, NCDEX and DGCX
    ''' contract classes, won't find one here.
    ''' </summary>
    Public Class NMCEContractBean
        Public Const f_ExpiryDate As String = "NMExpiryDate"
        Public Const f_Id As String = "NMId"
        Public Const f_InstrumentType As String = "NMInstrumentType"
        Public Const f_OptionStyle As String = "NMOptionType"
        Public Const f_SeriesCode As String = "NMSeriesCode"
        Public Const f_StrikePrice As String = "NMStrikePrice"
        Public Const f_Token As String = "NMToken"
        Public Const SERVLET_NAME_GET_NMCE_CONTRACT_DETAILS As String = "GetNmceContractDetails"
        Public Const SERVLET_NAME_NMCE_CONTRACTS_SEARCH As String = "SearchNmceContracts"
    End Class

    ''' <summary>
    ''' f_Symbol reads the contract-code column here. ZALVITROCommContractBean instead exposes that
    ''' kind of column as f_ContractCode, so the member name for the same idea depends on the class.
    ''' </summary>
    Public Class NSECommContractBean
        Public Const f_ExpiryDate As String = "NCCExpiryDate"
        Public Const f_Id As String = "NCCId"
        Public Const f_InstrumentName As String = "NCCInstrumentName"
        Public Const f_OptionType As String = "NCCOptionType"
        Public Const f_StrikePrice As String = "NCCStrikePrice"
        Public Const f_Symbol As String = "NCCContractCode"
        Public Const f_Token As String = "NCCToken"
        Public Const SERVLET_NAME_GET_NSECOMM_CONTRACT_DETAILS As String = "GetNsecommContractDetails"
        Public Const SERVLET_NAME_NSECOMM_CONTRACTS_SEARCH As String = "SearchNsecommContracts"
    End Class

    Public Class NSEContractBean
        Public Const f_ExpiryDate As String = "NCNExpiryDate"
        Public Const f_Id As String = "NCNId"
        Public Const f_InstrumentType As String = "NCNInstrumentName"
        Public Const f_OptionType As String = "NCNOptionType"
        Public Const f_StrikePrice As String = "NCNStrikePrice"
        Public Const f_Symbol As String = "NCNSymbol"
        Public Const f_Token As String = "NCNToken"
        Public Const SERVLET_NAME_CONTRACTS_SEARCH As String = "SearchContracts"
        Public Const SERVLET_NAME_LIST_NSE_CONTRACT As String = "ListNseContract"
    End Class

    ''' <summary>
    ''' Security-master rows under NSC keep board lot quantity and tick size beside id and token.
    ''' NSC does not begin with NC, so the NC prefix overlap among the contract classes does not
    ''' reach it.
    ''' </summary>
    Public Class NSESecurityBean
        Public Const f_BoardLotQuantity As String = "NSCBoardLotQuantity"
        Public Const f_Id As String = "NSCId"
        Public Const f_TickSize As String = "NSCTickSize"
        Public Const f_Token As String = "NSCToken"
    End Class

    ''' <summary>
    ''' Order rows use the OE prefix and, like ExerciseBean and TradeBean, carry three token
    ''' columns. f_Identifier is the one member whose value has no OE prefix.
    ''' </summary>
    Public Class OrderBean
        Public Const f_ActualApproverId As String = "OEActualApproverId"
        Public Const f_AdminUsId As String = "OEAdminUsId"
        Public Const f_AlphaChar As String = "OEAlphaChar"
        Public Const f_AON As String = "OEAON"
        Public Const f_ApproverRemarks As String = "OEApproverRemarks"
        Public Const f_BlockDeal As String = "OEBlockDeal"
        Public Const f_BookType As String = "OEBookType"
        ''' <summary>
        ''' TradeBean's matching column is "TRBuySellindicator", with a lower-case i. The suffixes
        ''' differ in case between the two classes, so a single mapping from an order column to a
        ''' trade column by suffix has to ignore case.
        ''' </summary>
        Public Const f_BuySellIndicator As String = "OEBuySellIndicator"
        Public Const f_CounterPartyBroker As String = "OECounterPartyBroker"
        Public Const f_CoverUnCover As String = "OECoverUnCover"
        Public Const f_DeptSegment As String = "OEDeptSegment"
        Public Const f_Destination As String = "OEDestination"
        Public Const f_DisclosedValue As String = "OEDisclosedValue"
        Public Const f_DisclosedVolume As String = "OEDisclosedVolume"
        Public Const f_DisclosedVolumeRemaining As String = "OEDisclosedVolumeRemaining"
        Public Const f_EstAccruedInterest As String = "OEEstAccruedInterest"
        Public Const f_EstConsideration As String = "OEEstConsideration"
        Public Const f_EstYieldToMaturity As String = "OEEstYieldToMaturity"
        Public Const f_Exchange As String = "OEExchange"
        Public Const f_ExpectedApproverId As String = "OEExpectedApproverId"
        Public Const f_ExpiryDate As String = "OEExpiryDate"
        Public Const f_Field1 As String = "OEField1"
        Public Const f_Field3 As String = "OEField3"
        Public Const f_Field4 As String = "OEField4"
        Public Const f_GiveUpFlag As String = "OEGiveUpFlag"
        Public Const f_GoodTillDate As String = "OEGoodTillDate"
        Public Const f_GoodTillTime As String = "OEGoodTillTime"
        Public Const f_Group As String = "OEGroup"
        Public Const f_Id As String = "OEId"
        Public Const f_Identifier As String = "Identifier"
        Public Const f_InstrumentType As String = "OEInstrumentType"
        Public Const f_IntuitionalClient As String = "OEIntuitionalClient"
        Public Const f_LogTime As String = "OELogTime"
        Public Const f_Market As String = "OEMarket"
        Public Const f_Name As String = "OEName"
        Public Const f_NegotiatingClients As String = "OENegotiatingClients"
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
        Public Const f_Value As String = "OEValue"
        Public Const f_Volume As String = "OEVolume"
        Public Const f_VolumeRemaining As String = "OEVolumeRemaining"
        Public Const f_ZalvitroToken As String = "OEBSEToken"
    End Class

    ''' <summary>
    ''' Each member repeats OTM in its name. Every one of the twenty values is
    ''' BroadcastMessageBean's value with OTM in place of BM, except the id, which is upper-case
    ''' "OTMID" where that class has "BMId".
    ''' </summary>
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

    ''' <summary>
    ''' Profiles have add, delete, edit, detail and search servlets, the fullest set any class here
    ''' holds. UserProfileBean, under UP, names the columns of a separate table.
    ''' </summary>
    Public Class ProfileBean
        Public Const f_Description As String = "PFDescription"
        Public Const f_Id As String = "PFId"
        Public Const f_Name As String = "PFName"
        Public Const f_RowState As String = "PFRowState"
        Public Const SERVLET_ADD_PROFILE As String = "AddProfile"
        Public Const SERVLET_DELETE_PROFILE As String = "DeleteProfile"
        Public Const SERVLET_EDIT_PROFILE As String = "EditProfile"
        Public Const SERVLET_GET_PROFILEDETAILS As String = "GetProfiledetails"
        Public Const SERVLET_SEARCH_PROFILE As String = "SearchProfile"
    End Class

    ''' <summary>
    ''' Role-action rows link an action (RAAcId) to a grant flag. The class also holds the servlets
    ''' for adding, deleting, editing and reading roles, while the role list servlet and the role
    ''' columns live in RoleBean.
    ''' </summary>
    Public Class RoleActionBean
        Public Const f_AcId As String = "RAAcId"
        Public Const f_Grant As String = "RAGrant"
        Public Const f_Id As String = "RAId"
        Public Const f_RowState As String = "RARowState"
        Public Const SERVLET_ADD_ROLE As String = "AddRole"
        Public Const SERVLET_DELETE_ROLE As String = "DeleteRole"
        Public Const SERVLET_EDIT_ROLE As String = "EditRole"
        Public Const SERVLET_GET_ROLE_DETAILS As String = "GetRoleDetails"
    End Class

    Public Class RoleBean
        Public Const f_CreatedBy As String = "RLCreatedBy"
        Public Const f_Id As String = "RLId"
        Public Const f_Name As String = "RLName"
        Public Const f_RowState As String = "RLRowState"
        Public Const SERVLET_LIST_ROLES As String = "ListRoles"
    End Class

    ''' <summary>
    ''' Screen rows use SCR, which starts with SecurityBean's prefix SC. A test for "SC" matches
    ''' "SCRId" as well as "SCId". ScreenFieldBean.f_ScrId, "SFScrId", is this class's "SCRId"
    ''' suffix again behind the SF prefix, in different letter case.
    ''' </summary>
    Public Class ScreenBean
        Public Const f_Id As String = "SCRId"
        Public Const f_RowState As String = "SCRRowState"
        Public Const f_Tables As String = "SCRTables"
        Public Const f_WhereClause As String = "SCRWhereClause"
    End Class

    Public Class ScreenFieldBean
        ''' <summary>
        ''' The six upper-case constants in this class (BACKOFFICE_ID, EXCHANGE, IDENTIFIER, MARKET,
        ''' SEGMENT, USER_NAME) carry no SF prefix. They hold bare words rather than column strings
        ''' of this table, and IDENTIFIER equals the f_Identifier value of three other classes.
        ''' </summary>
        Public Const BACKOFFICE_ID As String = "BackOfficeId"
        Public Const EXCHANGE As String = "Exchange"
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
        Public Const IDENTIFIER As String = "Identifier"
        Public Const MARKET As String = "Market"
        Public Const SEGMENT As String = "Segment"
        Public Const USER_NAME As String = "UserName"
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

    ''' <summary>
    ''' Security-group columns live here under SG. The servlets that act on groups are in
    ''' SecurityGroupDetailBean, which defines no columns.
    ''' </summary>
    Public Class SecurityGroupBean
        Public Const f_ForLimits As String = "SGForLimits"
        Public Const f_Id As String = "SGId"
        Public Const f_Name As String = "SGName"
        Public Const f_Purpose As String = "SGPurpose"
        Public Const f_RowState As String = "SGRowState"
    End Class

    Public Class SecurityGroupDetailBean
        ''' <summary>
        ''' Add, edit and get use "Securitygroupdetails", while delete and list use "Securitygroup".
        ''' The word in a servlet name therefore doesn't tell which of the two classes it belongs
        ''' to.
        ''' </summary>
        Public Const SERVLET_ADD_SECURITYGROUPDETAILS As String = "AddSecuritygroupdetails"
        Public Const SERVLET_DELETE_SECURITYGROUP As String = "DeleteSecuritygroup"
        Public Const SERVLET_EDIT_SECURITYGROUPDETAILS As String = "EditSecuritygroupdetails"
        Public Const SERVLET_GET_SECURITYGROUPDETAILS As String = "GetSecuritygroupdetails"
        Public Const SERVLET_LIST_SECURITYGROUP As String = "ListSecuritygroup"
    End Class

    ''' <summary>
    ''' Only the id column is defined for start-of-day positions, under the SD prefix.
    ''' </summary>
    Public Class StartOfDayPositionBean
        Public Const f_Id As String = "SDId"
    End Class

    ''' <summary>
    ''' Status rows are keyed by exchange and exchange segment, with one status column. This class
    ''' holds the list and edit servlets for them.
    ''' </summary>
    Public Class StatusBean
        Public Const f_ExId As String = "STExId"
        Public Const f_ExSegmentId As String = "STExSegmentId"
        Public Const f_Status As String = "STStatus"
        Public Const SERVLET_EDIT_STATUS As String = "EditStatus"
        Public Const SERVLET_LIST_STATUS As String = "ListStatus"
    End Class

    Public Class TopGainerBean
        Public Const f_ExId As String = "TGExId"
        Public Const f_Market As String = "TGMarket"
        Public Const f_SegmentId As String = "TGSegmentId"
        Public Const SERVLET_NAME_LIST_TOP_GAINERS As String = "ListTopGainers"
    End Class

    Public Class TopLoserBean
        Public Const f_ExId As String = "TLExId"
        Public Const f_Market As String = "TLMarket"
        Public Const f_SegmentId As String = "TLSegmentId"
        Public Const SERVLET_NAME_LIST_TOP_LOSERS As String = "ListTopLosers"
    End Class

    ''' <summary>
    ''' Trade rows use TR, which also begins TradingRights' TRR prefix, so "TRRId" passes a "TR"
    ''' test. f_BackOfficeId and f_USBackOfficeId hold the same string, so either member reads the
    ''' one column.
    ''' </summary>
    Public Class TradeBean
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
        ''' <summary>
        ''' Old and current back-office id and participant code are four distinct columns. Only the
        ''' old back-office value repeats the "Us" spelling used in "TRUSBackOfficeId", in lower
        ''' case.
        ''' </summary>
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
        Public Const f_TraderId As String = "TRTraderId"
        Public Const f_TradeTime As String = "TRTradeTime"
        Public Const f_TransactionCode As String = "TRTransactionCode"
        Public Const f_Type As String = "TRType"
        Public Const f_USBackOfficeId As String = "TRUSBackOfficeId"
        Public Const f_UsId As String = "TRUsId"
        Public Const f_Volume As String = "TRVolume"
        Public Const f_VolumeFilledToday As String = "TRVolumeFilledToday"
        Public Const f_ZalvitroToken As String = "TRBSEToken"
        ''' <summary>
        ''' The pre-edit/edit servlet pair recurs for banks (UserBankBean), DP accounts (UserDPBean)
        ''' and deposits (UserDepositBean). A new editable record type would follow the same
        ''' two-name pattern.
        ''' </summary>
        Public Const SERVLET_NAME_EDIT_TRADE As String = "EditTrade"
        Public Const SERVLET_NAME_PRE_EDIT_TRADE As String = "PreEditTrade"
        ''' <summary>
        ''' This is a column string, TR-prefixed like the f_ members, even though the member name
        ''' lacks the f_ marker. URL_CHANGE_TRADE_FOR_DELIVERY below is the servlet name, not a
        ''' column.
        ''' </summary>
        Public Const TRADETODELIVERY As String = "TRTradeToDelivery"
        Public Const URL_CHANGE_TRADE_FOR_DELIVERY As String = "EditTradeForDelivery"
    End Class

    ''' <summary>
    ''' Only the id column is defined here. Its TRR prefix overlaps TradeBean's TR.
    ''' </summary>
    Public Class TradingRights
        Public Const f_Id As String = "TRRId"
    End Class

    ''' <summary>
    ''' The prefix is UAC, so "UACCAcId" is UAC followed by CAcId. UserAlertBean (UA) and
    ''' UserAlertDetailBean (UAD) also start with UA, so only the third letter separates these three
    ''' tables' columns.
    ''' </summary>
    Public Class UserActionBean
        Public Const f_CAcId As String = "UACCAcId"
        Public Const f_CGrant As String = "UACCGrant"
        Public Const f_CId As String = "UACCId"
        Public Const f_RowState As String = "UACRowState"
        Public Const SERVLET_EDIT_USERACTIONS As String = "EditUseractions"
        Public Const SERVLET_VIEW_USERACTIONS As String = "ListUserActions"
    End Class

    ''' <summary>
    ''' Alert rows name the instrument to watch by exchange, segment, symbol, instrument, expiry,
    ''' strike and option type, plus an index name. The alert condition itself is held in
    ''' UserAlertDetailBean.
    ''' </summary>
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

    ''' <summary>
    ''' The integer price-type codes run from 1 to 14 with no repeats. LTP Change, Index Change and
    ''' Arbitrage each have an amount code (2, 10, 11) and a percentage code (12, 13, 14), while the
    ''' other eight price types have one code each. The paired display strings are kept beside each
    ''' code.
    ''' </summary>
    Public Class UserAlertDetailBean
        Public Const f_Count As String = "UADCount"
        Public Const f_PriceType As String = "UADPriceType"
        Public Const f_Type As String = "UADType"
        Public Const f_Value As String = "UADValue"
        Public Const f_ValueType As String = "UADValueType"
        Public Const PRICETYPE_ARBITRAG As String = "Arbitrage"
        Public Const PRICETYPE_ARBITRAG_PERCENTAGE_VALUE As Integer = 14
        Public Const PRICETYPE_ARBITRAG_VALUE As Integer = 11
        Public Const PRICETYPE_INDEX As String = "Index"
        Public Const PRICETYPE_INDEX_VALUE As Integer = 9
        Public Const PRICETYPE_INDEXCHANGE As String = "Index Change"
        Public Const PRICETYPE_INDEXCHANGE_PERCENTAGE_VALUE As Integer = 13
        Public Const PRICETYPE_INDEXCHANGE_VALUE As Integer = 10
        Public Const PRICETYPE_LOWERCIRCUIT As String = "Lower Circuit"
        Public Const PRICETYPE_LOWERCIRCUIT_VALUE As Integer = 6
        Public Const PRICETYPE_LTP As String = "LTP"
        Public Const PRICETYPE_LTP_VALUE As Integer = 1
        Public Const PRICETYPE_LTPCHANGE As String = "LTP Change"
        Public Const PRICETYPE_LTPCHANGE_PERCENTAGE_VALUE As Integer = 12
        Public Const PRICETYPE_LTPCHANGE_VALUE As Integer = 2
        Public Const PRICETYPE_MBPBUY As String = "Best Buy"
        Public Const PRICETYPE_MBPBUY_VALUE As Integer = 3
        Public Const PRICETYPE_MBPSELL As String = "Best Sell"
        Public Const PRICETYPE_MBPSELL_VALUE As Integer = 4
        Public Const PRICETYPE_TRADEVOLUME As String = "Trade Volume"
        Public Const PRICETYPE_TRADEVOLUME_VALUE As Integer = 7
        Public Const PRICETYPE_TRADEVOLUMEVALUE As String = "Trade Value"
        Public Const PRICETYPE_TRADEVOLUMEVALUE_VALUE As Integer = 8
        Public Const PRICETYPE_UPPERCIRCUIT As String = "Upper Circuit"
        Public Const PRICETYPE_UPPERCIRCUIT_VALUE As Integer = 5
        ''' <summary>
        ''' Comparison types pair a symbol with a code: "=" is 1, "&gt;=" is 2 and "&lt;=" is 3. The
        ''' text and the number are separate constants, so keep each pair in step when editing
        ''' either.
        ''' </summary>
        Public Const TYPE_EQUAL As String = "="
        Public Const TYPE_EQUAL_VALUE As Integer = 1
        Public Const TYPE_GREATER_EQUAL As String = ">="
        Public Const TYPE_GREATER_EQUAL_VALUE As Integer = 2
        Public Const TYPE_LESS_EQUAL As String = "<="
        Public Const TYPE_LESS_EQUAL_VALUE As Integer = 3
        ''' <summary>
        ''' The value type splits an alert value into amount (1) or percentage (2). This matches the
        ''' split between the percentage and non-percentage price-type codes above, for example LTP
        ''' Change at 2 versus 12.
        ''' </summary>
        Public Const VALUE_TYPE_AMOUNT As Integer = 1
        Public Const VALUE_TYPE_PERCENTAGE As Integer = 2
    End Class

    ''' <summary>
    ''' These columns reuse the BM prefix and strings of BroadcastMessageBean. "BMUserName" is the
    ''' one column that only this class names.
    ''' </summary>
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

    ''' <summary>
    ''' BankAccountNumber lacks the f_ marker but holds a UB column string like f_BnkId. The URL_
    ''' members are the list and edit servlet names for bank rows.
    ''' </summary>
    Public Class UserBankBean
        Public Const BankAccountNumber As String = "UBBankAccountNumber"
        Public Const f_BnkId As String = "UBBnkId"
        Public Const URL_EDIT_BANK As String = "EditBank"
        Public Const URL_LIST_BANK As String = "ListBank"
        Public Const URL_PRE_EDIT_BANK As String = "PreEditBank"
    End Class

    ''' <summary>
    ''' Status and type codes are strings, not numbers. USER_TYPE_ADMINISTRATOR and
    ''' USER_Status_Suspended are both "3", so a bare value cannot show which group it came from;
    ''' compare it against the group that matches the field read (USStatus or USType).
    ''' </summary>
    Public Class UserBean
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
        ''' <summary>
        ''' This equals the three USER_Status_ constants below (1 Active, 2 InActive, 3 Suspended).
        ''' It is a literal, so it does not change if a status constant is added.
        ''' </summary>
        Public Const NO_OF_USER_STATUS As Integer = 3
        Public Const USER_Status_Active As String = "1"
        Public Const USER_Status_InActive As String = "2"
        Public Const USER_Status_Suspended As String = "3"
        Public Const USER_TYPE_ADMINISTRATOR As String = "3"
        Public Const USER_TYPE_EMPLOYEE As String = "2"
        Public Const USER_TYPE_NORMAL As String = "1"
        Public Const USER_TYPE_NRI As String = "4"
        ''' <summary>
        ''' The profile type is two characters, "11". Code that assumes one-character type codes, as
        ''' the other four are, would misread it.
        ''' </summary>
        Public Const USER_TYPE_PROFILE As String = "11"
    End Class

    ''' <summary>
    ''' The prefix is UDP, which begins with UserDepositBean's UD. "UDPDpId" starts with "UD" as
    ''' surely as "UDId" does. DPAccountNumber and DPSystem hold UDP column strings despite lacking
    ''' the f_ marker.
    ''' </summary>
    Public Class UserDPBean
        Public Const DPAccountNumber As String = "UDPDPAccountNumber"
        Public Const DPSystem As String = "UDPDPSystem"
        Public Const f_DpId As String = "UDPDpId"
        Public Const URL_EDIT_DP As String = "EditDp"
        Public Const URL_LIST_DP As String = "ListDp"
        Public Const URL_PRE_EDIT_DP As String = "PreEditDp"
    End Class

    ''' <summary>
    ''' Deposit rows use UD and carry the longest Field run in this namespace, Field1 to Field7. The
    ''' four servlet members cover list, add, pre-edit and edit.
    ''' </summary>
    Public Class UserDepositBean
        Public Const f_AdhocDeposit As String = "UDAdhocDeposit"
        Public Const f_Amount1 As String = "UDAmount1"
        Public Const f_Amount2 As String = "UDAmount2"
        Public Const f_Amount3 As String = "UDAmount3"
        Public Const f_BankTransferAmount As String = "UDBankTransferAmount"
        Public Const f_CASHDeposit As String = "UDCASHDeposit"
        Public Const f_Category As String = "UDCategory"
        Public Const f_COMMDeposit As String = "UDCOMMDeposit"
        Public Const f_CreatedAt As String = "UDCreatedAt"
        Public Const f_CreatedBy As String = "UDCreatedBy"
        Public Const f_CreatedByLogin As String = "UDCreatedByLogin"
        Public Const f_CURRDeposit As String = "UDCURRDeposit"
        Public Const f_Deposit As String = "UDDeposit"
        Public Const f_DepositLevel As String = "UDDepositLevel"
        Public Const f_DERDeposit As String = "UDDERDeposit"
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
        Public Const f_Market As String = "UDMarket"
        Public Const f_MarkToMarketFactor As String = "UDMarkToMarketFactor"
        Public Const f_NonCashComponent As String = "UDNonCashComponent"
        Public Const f_OrderType As String = "UDOrderType"
        Public Const f_ProfileId As String = "UDProfileId"
        Public Const f_RowState As String = "UDRowState"
        Public Const f_Segment As String = "UDSegment"
        Public Const f_SequenceId As String = "UDSequenceId"
        ''' <summary>
        ''' The casing is "UsBackOfficeId" here but "USBackOfficeId" in the BM, OTM, MP, OE and TR
        ''' classes. Only a case-insensitive match finds all of them with one suffix.
        ''' </summary>
        Public Const f_UsBackOfficeId As String = "UDUsBackOfficeId"
        Public Const f_UsId As String = "UDUsId"
        Public Const f_ValidTill As String = "UDValidTill"
        Public Const SERVLET_NAME_LIST_USER_DEPOSIT As String = "ListUserDeposit"
        Public Const SERVLET_NAME_USERDEPOSIT_ADD As String = "AddUserDeposit"
        Public Const SERVLET_NAME_USERDEPOSIT_EDIT As String = "EditUserDeposit"
        Public Const SERVLET_NAME_USERDEPOSIT_PREEDIT As String = "PreEditUserDeposit"
    End Class

    ''' <summary>
    ''' Exchange-identifier rows under UE tie a user to exchange, market and segment, with broker,
    ''' trader and another exchange id beside them.
    ''' </summary>
    Public Class UserExchangeIdentifier
        Public Const f_BrokerId As String = "UEBrokerId"
        Public Const f_Exchange As String = "UEExchange"
        Public Const f_Id As String = "UEId"
        Public Const f_Market As String = "UEMarket"
        Public Const f_NnfExchangeId As String = "UENnfExchangeId"
        Public Const f_Segment As String = "UESegment"
        Public Const f_TraderId As String = "UETraderId"
        Public Const f_UserId As String = "UEUserId"
        ''' <summary>
        ''' Visual Basic identifiers ignore case, so callers may write this member with any
        ''' capitalisation. The string value itself is compared as whatever code receives it
        ''' decides.
        ''' </summary>
        Public Const SERVLET_NAME_DELETE_EXCHANGEiDENTIFIER As String = "DeleteExchangeIdentifier"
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

    ''' <summary>
    ''' Only servlet names live here. SERVLET_SAVE_ROLE_USERS holds "EditRoleUsers", so the member
    ''' name and the servlet name use different verbs.
    ''' </summary>
    Public Class UserRoleBean
        Public Const SERVLET_EDIT_USERROLES As String = "EditUserroles"
        Public Const SERVLET_GET_SEARCH_ROLES As String = "SearchRoles"
        Public Const SERVLET_GET_SEARCH_USERS As String = "SearchUsers"
        Public Const SERVLET_SAVE_ROLE_USERS As String = "EditRoleUsers"
        Public Const SERVLET_VIEW_USERROLES As String = "ListUserRoles"
    End Class

    ''' <summary>
    ''' USF begins with UserBean's US prefix, so "USFId" passes a "US" test just as "USId" does.
    ''' f_ScrId and f_SfId put the SCR and SF suffixes behind USF.
    ''' </summary>
    Public Class UserScreenFieldBean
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
        ''' <summary>
        ''' There are exactly fifteen f_ constants in this class, and this literal is 15. It is not
        ''' computed, though, so adding or removing a column constant needs a matching edit here.
        ''' </summary>
        Public Const NUMBER_OF_USERSCREENFIELD_PARAMETERS As Integer = 15
    End Class

    ''' <summary>
    ''' Warehouse rows are looked up by symbol with a delete flag. ExerciseBean.f_WarehouseLocation
    ''' is a separate column under EX.
    ''' </summary>
    Public Class WarehouseBean
        Public Const f_DeleteFlag As String = "WHDeleteFlag"
        Public Const f_Symbol As String = "WHSymbol"
        Public Const SERVLET_LIST_WAREHOUSE_DETAILS As String = "ListWarehouseDetails"
    End Class

    ''' <summary>
    ''' The BCC prefix is shared with ZALVITROCurrencyContractBean. The expiry date, id, strike
    ''' price and token strings are identical in both classes, so from a column name alone one can't
    ''' tell which of the two declared it.
    ''' </summary>
    Public Class ZALVITROCommContractBean
        Public Const f_ContractCode As String = "BCCContractCode"
        Public Const f_ExpiryDate As String = "BCCExpiryDate"
        Public Const f_Id As String = "BCCId"
        Public Const f_InstrumentName As String = "BCCInstrumentName"
        Public Const f_OptionType As String = "BCCOptionType"
        Public Const f_StrikePrice As String = "BCCStrikePrice"
        Public Const f_Token As String = "BCCToken"
        Public Const SERVLET_NAME_BSECOMM_CONTRACTS_SEARCH As String = "SearchZalvitroCommContracts"
        Public Const SERVLET_NAME_GET_BSECOMM_CONTRACT_DETAILS As String = "GetZalvitroCommContractDetails"
    End Class

    ''' <summary>
    ''' Contract rows under BCN use f_OptionStyle for their option-type column, as NMCEContractBean
    ''' does. BCN and BCC both begin with BC.
    ''' </summary>
    Public Class ZALVITROContractBean
        Public Const f_ExpiryDate As String = "BCNExpiryDate"
        Public Const f_Id As String = "BCNId"
        Public Const f_InstrumentType As String = "BCNInstrumentType"
        Public Const f_OptionStyle As String = "BCNOptionType"
        Public Const f_SeriesCode As String = "BCNSeriesCode"
        Public Const f_StrikePrice As String = "BCNStrikePrice"
        Public Const f_Token As String = "BCNToken"
        Public Const SERVLET_NAME_GET_ZALVITRO_CONTRACT_DETAILS As String = "GetZalvitroContractDetails"
        Public Const SERVLET_NAME_ZALVITRO_CONTRACTS_SEARCH As String = "SearchZalvitroContracts"
    End Class

    ''' <summary>
    ''' Instrument type and option style here are "BCCInstrumentType" and "BCCOptionStyle". The
    ''' sister class under the same BCC prefix instead has "BCCInstrumentName" and "BCCOptionType",
    ''' so those four strings do not collide.
    ''' </summary>
    Public Class ZALVITROCurrencyContractBean
        Public Const f_ExpiryDate As String = "BCCExpiryDate"
        Public Const f_Id As String = "BCCId"
        Public Const f_InstrumentType As String = "BCCInstrumentType"
        Public Const f_OptionStyle As String = "BCCOptionStyle"
        Public Const f_SeriesCode As String = "BCCSeriesCode"
        Public Const f_StrikePrice As String = "BCCStrikePrice"
        Public Const f_Token As String = "BCCToken"
        Public Const SERVLET_NAME_GET_ZALVITRO_Currency_CONTRACT_DETAILS As String = "GetZalvitroCurrencyContractDetails"
        Public Const SERVLET_NAME_ZALVITRO_CURRENCY_CONTRACTS_SEARCH As String = "SearchZalvitroCurrencyContracts"
    End Class

    ''' <summary>
    ''' Repo contracts keep a maturity date rather than an expiry date.
    ''' SERVLET_NAME_ZALVITRO_CONTRACTS_SEARCH is also declared in ZALVITROContractBean with a
    ''' different value, so always qualify it by class.
    ''' </summary>
    Public Class ZALVITRORepoContractBean
        Public Const f_Id As String = "BRCId"
        Public Const f_MaturityDate As String = "BRCMaturityDate"
        Public Const f_Symbol As String = "BRCSymbol"
        Public Const f_Token As String = "BRCToken"
        Public Const SERVLET_NAME_GET_ZALVITRO_REPO_CONTRACT As String = "GetZalvitroRepoContract"
        Public Const SERVLET_NAME_ZALVITRO_CONTRACTS_SEARCH As String = "SearchZalvitroRepoContracts"
    End Class

    ''' <summary>
    ''' Only the id column is defined here, under BSC.
    ''' </summary>
    Public Class ZALVITROSecurityBean
        Public Const f_Id As String = "BSCId"
    End Class

End Namespace
