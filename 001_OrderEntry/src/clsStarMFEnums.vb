''' <summary>
''' Fixed field positions for mutual fund records: scheme contract fields, SIP detail fields and SIP
''' registration fields. Each enum counts up from zero except where a value is set explicitly.
''' </summary>
Public Enum StarmfContractPosition
    UniqueNo = 0
    SchemeCode
    RTASchemeCode
    AMCSchemeCode
    ISIN
    AMCCode
    SchemeName
    PurchaseTransactionmode
    MinimumPurchaseAmount
    AdditionalPurchaseAmountMultiple
    MaximumPurchaseAmount
    PurchaseAllowed
    PurchaseCutoffTime
    RedemptionTransactionMode
    MinimumRedemptionQty
    RedemptionQtyMultiplier
    MaximumRedemptionQty
    RedemptionAllowed
    RedemptionCutoffTime
    RTAAgentCode
    AMCActiveFlag
    DividendReinvestmentFlag
    SchemeType
    SIPFLAG
    STPFLAG
    SWPFLAG
    SETTLEMENTTYPE
    PurchaseAmountMultiplier
    NAV
End Enum

''' <summary>
''' Positions of the SIP detail fields, from frequency at 0 through the installment-count limits at
''' 5.
''' </summary>
Public Enum SchemeDetailPosition
    SIP_FREQUENCY = 0
    SIP_DATES
    SIP_MINIMUM_INSTALLMENT_AMOUNT
    SIP_MAXIMUM_INSTALLMENT_AMOUNT
    SIP_MINIMUM_INSTALLMENT_NUMBERS
    SIP_MAXIMUM_INSTALLMENT_NUMBERS
End Enum
''' <summary>
''' Positions of the SIP registration fields, counting up from SipType at 0.
''' </summary>
Public Enum SipRegistrationPosition
    SipType = 0
    clientcode
    AMCCode
    schemecode
    internalrefno
    transactionmode
    DPtransactionmode
    folionumber
    frequencytype
    frequencyallowed
    installmentamount
    generate1stordertoday
    startdate
    numberofinstallments
    EUIN
    EUINdecl
    remarks
    DPC
    MemberID = 19
    LoginID = 19
    Session
    sipregistrationnumber
    BranchCode
    DealerID
    LastModifiedDate
    LastModifiedTime
End Enum
