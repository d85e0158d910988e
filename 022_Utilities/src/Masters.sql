-- Masters.db: the contract and security masters that 012_Downloads fills (DownloadScript inserts
-- and updates rows by these names) and that UtilityScript reads, through the MYCONTRACTS,
-- MYEXPIRYDATES and MYSYMBOLS views that ContractSearchController creates on connect.
-- SCISIN holds a security's ISIN for the lookups by ISIN. Dates of the exchanges are numbers,
-- display dates TEXT.
CREATE TABLE Securities (
    SCID INTEGER PRIMARY KEY, SCSymbol TEXT, SCSeries TEXT, SCCompanyName TEXT, SCISIN TEXT,
    BSCScripCode INTEGER, NSCToken INTEGER, BSCBoardLot INTEGER, NSCBoardLotQuantity INTEGER,
    BSCTickSize INTEGER, NSCTickSize INTEGER, BSCScriptId TEXT, BSCScriptName TEXT, BSCGroupName TEXT,
    SCSequenceId INTEGER);
CREATE TABLE Contracts (
    NCNID INTEGER PRIMARY KEY, NCNToken INTEGER, NCNInstrumentName TEXT, NCNSymbol TEXT,
    NCNExpiryDate INTEGER, DisplayExpiryDate TEXT, NCNStrikePrice INTEGER, NCNOptionType TEXT,
    NCNBoardLotQuantity INTEGER, NCNTickSize INTEGER, NCNName TEXT, NCNExerciseStartDate INTEGER,
    NCNExerciseEndDate INTEGER, NCNSCID INTEGER, NCNSequenceId INTEGER);
CREATE TABLE NSECurrencyContracts (
    NCCID INTEGER PRIMARY KEY, NCCSequenceId INTEGER, NCCContractToken INTEGER, NCCInstrument TEXT,
    NCCSymbol TEXT, NCCExpiryDate INTEGER, NCCDisplayExpiryDate TEXT, NCCStrikePrice INTEGER,
    NCCOptionType TEXT, NCCBoardLotQty INTEGER, NCCTickSize INTEGER, NCCExerciseStartDate INTEGER,
    NCCExerciseEndDate INTEGER);
CREATE TABLE ZALVITROContracts (
    BCNID INTEGER PRIMARY KEY, BCNToken INTEGER, BCNInstrumentType TEXT, BCNProductType TEXT,
    BCNAssetCode TEXT, BCNExpiryDate INTEGER, BCNDisplayExpiryDate TEXT, BCNContractMonth TEXT,
    BCNStrikePrice INTEGER, BCNCallPut TEXT, BCNOptionStyle TEXT, BCNStartDate INTEGER,
    BCNMarketLot INTEGER, BCNCeilingDepth INTEGER, BCNSeriesName TEXT, BCNSeriesCode TEXT,
    BCNPQFactor INTEGER, BCNTradingUnit INTEGER, BCNTickSize INTEGER, BCNSequenceId INTEGER);
CREATE TABLE ZALVITROCurrencyContracts (
    BCCID INTEGER PRIMARY KEY, BCCToken INTEGER, BCCInstrumentType TEXT, BCCProductType TEXT,
    BCCAssetCode TEXT, BCCExpiryDate INTEGER, BCCDisplayExpiryDate TEXT, BCCContractMonth TEXT,
    BCCStrikePrice INTEGER, BCCCallPut TEXT, BCCOptionStyle TEXT, BCCStartDate INTEGER,
    BCCMarketLot INTEGER, BCCCeilingDepth INTEGER, BCCSeriesName TEXT, BCCSeriesCode TEXT,
    BCCPQFactor INTEGER, BCCExpirationTime INTEGER, BCCTickSize INTEGER, BCCSequenceId INTEGER);
CREATE TABLE NTACurrencyContracts (
    NTACCID INTEGER PRIMARY KEY, NTACCToken INTEGER, NTACCInstrumentType TEXT, NTACCProductType TEXT,
    NTACCAssetCode TEXT, NTACCExpiryDate INTEGER, NTACCDisplayExpiryDate TEXT, NTACCContractMonth TEXT,
    NTACCStrikePrice INTEGER, NTACCCallPut TEXT, NTACCOptionStyle TEXT, NTACCStartDate INTEGER,
    NTACCMarketLot INTEGER, NTACCCeilingDepth INTEGER, NTACCSeriesName TEXT, NTACCSeriesCode TEXT,
    NTACCPQFactor INTEGER, NTACCExpirationTime INTEGER, NTACCTickSize INTEGER, NTACCSequenceId INTEGER);
CREATE TABLE MCXContracts (
    MCID INTEGER PRIMARY KEY, MCToken INTEGER, MCInstrumentName TEXT, MCUnderlyingAsset INTEGER,
    MCContractCode TEXT, MCStrikePrice INTEGER, MCOptionType TEXT, MCExpiryDate INTEGER,
    MCDisplayExpiryDate TEXT, MCContractDescription TEXT, MCQuotationUnit TEXT, MCQuotationMetric TEXT,
    MCBoardLot INTEGER, MCPriceTick INTEGER, MCPQFactor INTEGER, MCTradingUnit INTEGER, MCSequenceId INTEGER);
CREATE TABLE MCXCurrencyContracts (
    MCCID INTEGER PRIMARY KEY, MCCToken INTEGER, MCCInstrumentName TEXT, MCCUnderlyingAsset INTEGER,
    MCCContractCode TEXT, MCCStrikePrice INTEGER, MCCOptionType TEXT, MCCExpiryDate INTEGER,
    MCCDisplayExpiryDate TEXT, MCCContractDescription TEXT, MCCQuotationUnit INTEGER, MCCQuotationMetric TEXT,
    MCCBoardLot INTEGER, MCCPriceTick INTEGER, MCCPQFactor INTEGER, MCCSequenceId INTEGER);
CREATE TABLE NCDEXContracts (
    NCDID INTEGER PRIMARY KEY, NCDToken INTEGER, NCDInstrumentName TEXT, NCDSymbol TEXT,
    NCDExpiryDate INTEGER, NCDDisplayExpiryDate TEXT, NCDStrikePrice INTEGER, NCDOptionType TEXT,
    NCDBoardLotQuantity INTEGER, NCDTickSize INTEGER, NCDName TEXT, NCDExerciseStartDate INTEGER,
    NCDExerciseEndDate INTEGER, NCDPriceNumerator INTEGER, NCDPriceDenominator INTEGER, NCDPriceUnit TEXT,
    NCDQuantityUnit TEXT, NCDDeliveryUnit TEXT, NCDDeliveryLotQuantity INTEGER, NCDSequenceId INTEGER);
CREATE TABLE NMCEContracts (
    NMID INTEGER PRIMARY KEY, NMToken INTEGER, NMInstrumentType TEXT, NMProductType TEXT,
    NMAssetCode TEXT, NMExpiryDate INTEGER, NMDisplayExpiryDate TEXT, NMContractMonth TEXT,
    NMStrikePrice INTEGER, NMCallPut TEXT, NMOptionStyle TEXT, NMStartDate INTEGER, NMMarketLot INTEGER,
    NMCeilingDepth INTEGER, NMSeriesName TEXT, NMSeriesCode TEXT, NMPQFactor INTEGER,
    NMTradingUnit INTEGER, NMTickSize INTEGER, NMSequenceId INTEGER);
CREATE TABLE GBOTContracts (
    GBID INTEGER PRIMARY KEY, GBToken INTEGER, GBInstrumentName TEXT, GBUnderlyingAsset INTEGER,
    GBContractCode TEXT, GBStrikePrice INTEGER, GBOptionType TEXT, GBExpiryDate INTEGER,
    GBDisplayExpiryDate TEXT, GBContractDescription TEXT, GBQuotationUnit TEXT, GBQuotationMetric TEXT,
    GBBoardLot INTEGER, GBPriceTick INTEGER, GBPQFactor INTEGER, GBTradingUnit INTEGER, GBSequenceId INTEGER);
-- ZALVITRO repo contracts and SLB contracts: columns named after the properties of BSEREPOContract
-- that UtilityScript fills; the maturity is ExpiryDate in long form, DisplayMaturityDate as shown.
CREATE TABLE ZALVITRORepoContracts (
    Id INTEGER PRIMARY KEY, Token INTEGER, Symbol TEXT, Name TEXT, BasketId TEXT, SecurityType TEXT,
    SettlementType TEXT, Transferable TEXT, RepoTenure TEXT, IssuerType TEXT, BoardLotQuantity INTEGER,
    MultiplierLotSize INTEGER, MaxOrderSize INTEGER, DecimalLocator INTEGER, TickSize INTEGER,
    ExpiryDate INTEGER, DisplayMaturityDate TEXT, SequenceId INTEGER);
CREATE TABLE SLBContracts (Token INTEGER PRIMARY KEY, Symbol TEXT, MCFMNF TEXT);
-- Debt bonds (T0 = 1 for the same-day settled ones): columns named after the properties of BOND.
CREATE TABLE DebtBonds (
    Id INTEGER PRIMARY KEY, Token INTEGER, Symbol TEXT, Name TEXT, ISIN TEXT, Segment TEXT,
    SettlementType INTEGER, FaceValue REAL, IssueDate TEXT, Coupon REAL, Accrued_Interest REAL,
    Last_Trading_Date TEXT, TickSize INTEGER, BoardLotQuantity INTEGER, Exchange INTEGER, T0 INTEGER);
-- StarMF schemes: one row per scheme, the 29 fields in the order of the StarMF screens' columns.
CREATE TABLE StarMFContracts (
    UniqueNo INTEGER PRIMARY KEY, SchemeCode TEXT, RTASchemeCode TEXT, AMCSchemeCode TEXT, ISIN TEXT,
    AMCCode TEXT, SchemeName TEXT, PurchaseTransactionMode TEXT, MinimumPurchaseAmount REAL,
    AdditionalPurchaseAmountMultiple REAL, MaximumPurchaseAmount REAL, PurchaseAllowed TEXT,
    PurchaseCutoffTime TEXT, RedemptionTransactionMode TEXT, MinimumRedemptionQty REAL,
    RedemptionQtyMultiplier REAL, MaximumRedemptionQty REAL, RedemptionAllowed TEXT,
    RedemptionCutoffTime TEXT, RTAAgentCode TEXT, AMCActiveFlag TEXT, DividendReinvestmentFlag TEXT,
    SchemeType TEXT, SIPFlag TEXT, STPFlag TEXT, SWPFlag TEXT, SettlementType TEXT,
    PurchaseAmountMultiplier REAL, NAV REAL);
