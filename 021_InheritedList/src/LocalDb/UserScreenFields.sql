-- UserScreenFields.db: the template copied into each user's folder. It holds the user's own
-- columns of each screen, the list colour rules (MyColorConfiguration.ColorInfo) and the forms
-- that the rules name (FormMaster). Dates are kept as TEXT.
CREATE TABLE UserScreenFields (
    USFID INTEGER PRIMARY KEY, USFUSID INTEGER, USFModeId INTEGER, USFSCRID INTEGER, USFSFID INTEGER,
    USFPosition INTEGER, USFCreatedBy INTEGER, USFCreatedAt TEXT, USFLastUpdatedBy INTEGER, USFLastUpdatedAt TEXT,
    USFFIELD1 TEXT, USFFIELD2 TEXT, USFFIELD3 TEXT, USFFIELD4 TEXT, USFROWSTATE INTEGER);
CREATE TABLE ColorInfo (
    Id INTEGER PRIMARY KEY, FormId TEXT, Description TEXT, ColumnIdentifier TEXT, CompareValue TEXT,
    CompareCondition TEXT, BackColor INTEGER, ForeColor INTEGER, Font TEXT, ControlName TEXT,
    Priority INTEGER, ColumnId TEXT, ShowInfo TEXT, IsListView TEXT);
CREATE TABLE FormMaster (Id INTEGER PRIMARY KEY, Name TEXT, Description TEXT);
-- The books whose lists take colour rules (the settings window lists these).
INSERT INTO FormMaster VALUES (1, 'frmListOrders', 'Order Book');
INSERT INTO FormMaster VALUES (2, 'frmListTrades', 'Trade Book');
INSERT INTO FormMaster VALUES (3, 'frmListNetPosition', 'Net Position');
-- The user's settings (UserSettings: one value per key) and order-entry settings (OrderSettings:
-- one row per exchange, segment and transaction key, columns in Constants.General.OrdSettingParams order).
CREATE TABLE UserSettings (UStKey TEXT, UStValue TEXT);
CREATE TABLE OrderSettings (
    OSExchFlag TEXT, OSExchSegTransKey TEXT, OSMaxOrderQuantity TEXT, OSMinOrderQuantity TEXT, OSMaxOrderValue TEXT, OSPriceAlert TEXT, OSTrigPriceAlert TEXT, OSShowOrderDetails TEXT, OSControlOnOrderEntry TEXT, OSPromptUserForTGroup TEXT, OSCustomOrdKeys TEXT, OSOrdKey1 TEXT, OSOrdKey2 TEXT, OSFresh TEXT, OSModify TEXT, OSCancel TEXT, OSMarket TEXT, OSQtyPickUpFrom TEXT, OSDefaultQty TEXT, OSDQPercentage TEXT, OSFocusOnFrac TEXT, OSDefaultProtectionPrice TEXT, OSOrdAccPrefix TEXT, OSRetainClient TEXT, OSSubUserDetail TEXT, OSDefClientId TEXT, OSProCli TEXT, OSProductType TEXT, OSOrderType TEXT, OSOrdRetentionStatus TEXT, OSOrderEntryControls TEXT);
-- The user's market watches (ZALRORO.LocalMarketWatch: MarketWatch, MarketWatchField, MarketWatchToken),
-- columns named by Constants.MarketWatchBean, MarketWatchFieldBean and MarketWatchTokenBean.
CREATE TABLE MarketWatch (
    MWID INTEGER PRIMARY KEY, MWUSID INTEGER, MWName TEXT, MWSegmentId INTEGER, MWFormat INTEGER, MWNoOfLegs INTEGER,
    MWSortType INTEGER, MWSortFrequency INTEGER, MWCreatedBy INTEGER, MWCreatedAt TEXT, MWLastUpdatedBy INTEGER, MWLastUpdatedAt TEXT,
    MWFIELD1 INTEGER, MWFIELD2 TEXT, MWFIELD3 TEXT, MWFIELD4 TEXT, MWROWSTATE INTEGER, MWType TEXT, MWAdmin TEXT);
CREATE TABLE MarketWatchFields (
    MWFID INTEGER PRIMARY KEY, MWFMWID INTEGER, MWFFieldId INTEGER, MWFLegId INTEGER, MWFFMId INTEGER, MWFSortSequence INTEGER,
    MWFSortOrder INTEGER, MWFPosition INTEGER, MWFCreatedBy INTEGER, MWFCreatedAt TEXT, MWFLastUpdatedBy INTEGER, MWFLastUpdatedAt TEXT,
    MWFFIELD1 INTEGER, MWFFIELD2 TEXT, MWFFIELD3 TEXT, MWFFIELD4 TEXT, MWFROWSTATE INTEGER);
CREATE TABLE MarketWatchTokens (
    MWTID INTEGER PRIMARY KEY, MWTMWID INTEGER, MWTRowNo INTEGER, MWTLegId INTEGER, MWTEXID INTEGER, MWTSegmentId INTEGER,
    MWTToken INTEGER, MWNSEToken INTEGER, MWBSEToken INTEGER, MWTCreatedBy INTEGER, MWTCreatedAt TEXT, MWTLastUpdatedBy INTEGER,
    MWTLastUpdatedAt TEXT, MWTFIELD1 INTEGER, MWTFIELD2 TEXT, MWTFIELD3 TEXT, MWTFIELD4 TEXT, MWTROWSTATE INTEGER);
