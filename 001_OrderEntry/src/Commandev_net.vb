''' <summary>
''' Named integer positions and ids shared by the order entry code: field indexes into delimited
''' records (index ticks, mutual fund scheme rows, SIP registrations), menu and label ids, font
''' settings, and a contract for buy and sell controls that pass back office id and quantity changes
''' to each other. Values count up from 0 unless set, so in Parameter the last member, size, equals
''' 2, the number of members before it.
''' </summary>
Friend Enum Parameter
    FormulaName
    BackOfficeId
    size
End Enum

Friend Enum MenuIndexes
    View = 3
    Admin = 4
    Employee = 5
    Tools = 6
    Window = 7
End Enum

Friend Enum OrdViewAllColumns
    ''' <summary>
    ''' Numbering starts at 1 here, so Segment is 2.
    ''' </summary>
    OSExchFlag = 1
    Segment
End Enum

Friend Enum LabelMenusIds
    Buy = 11
    ''' <summary>
    ''' Sell takes 12, one past Buy; every later member has an explicit id.
    ''' </summary>
    Sell
    Order = 44
    MBP = 58
    NetPosition = 46
    Trade = 45
    Margin = 43
    DP = 47
    DPTransfer = 157
    Bank = 124
    'Short Cut Keys Help
    Help = 8
End Enum

Friend Enum FontParameters
    FontFamilyName
    FontSize
    FontStyle
End Enum

Friend Enum IndicesConcise
    ''' <summary>
    ''' Positions 0 to 4 in order, so Time is field 4.
    ''' </summary>
    MessageIdentifier
    IndexId
    IndexValue
    IndexChangeValue
    Time
End Enum
Namespace OrderEntry
    ''' <summary>
    ''' A control raises a change event with itself and the new value, and a peer takes that value
    ''' through the matching Receive method.
    ''' </summary>
    Public Interface IBuySellControl
        Enum ControlType
            CashControl = 1
            FuturesControl = 2
        End Enum
        Event BackOfficeIdChanged(ByRef pobjBuySellControl As BuySellControlBase, ByVal pstrBackOfficeId As String)
        Sub ReceiveBackOfficeIdChange(ByVal pstrBackOfficeId As String)
        Event QuantityChanged(ByRef pobjBuySellControl As BuySellControlBase, ByVal pstrQuantity As String)
        Sub ReceiveQuantityChange(ByVal pstrQuantity As String)
    End Interface
End Namespace

''' <summary>
''' STARMF
''' </summary>
Public Enum StarmfContractPosition
    ''' <summary>
    ''' Zero-based field positions: UniqueNo is 0 and NAV is 28.
    ''' </summary>
    UniqueNo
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
''' SCHEMEDETAIL
''' </summary>
Public Enum SchemeDetailPosition
    ''' <summary>
    ''' Positions 0 to 5 in a scheme detail record.
    ''' </summary>
    SIP_FREQUENCY
    SIP_DATES
    SIP_MINIMUM_INSTALLMENT_AMOUNT
    SIP_MAXIMUM_INSTALLMENT_AMOUNT
    SIP_MINIMUM_INSTALLMENT_NUMBERS
    SIP_MAXIMUM_INSTALLMENT_NUMBERS
End Enum
''' <summary>
''' SIPREGISTRATION and SIPXSIPRESPONSEORDER
''' </summary>
Public Enum SipRegistrationPosition
    SipType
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
    ''' <summary>
    ''' Set to 19, so position 18 has no name here.
    ''' </summary>
    MemberID = 19
    ''' <summary>
    ''' An alias for the same position 19, not a new one, so Session below becomes 20 and the
    ''' following members run up to 25.
    ''' </summary>
    LoginID = MemberID
    Session
    sipregistrationnumber
    BranchCode
    DealerID
    LastModifiedDate
    LastModifiedTime
End Enum
