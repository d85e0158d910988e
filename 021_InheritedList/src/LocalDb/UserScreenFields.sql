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
-- The templates that TemporaryMW copies, by name, into each temporary watch (an option chain, an
-- offer for sale, the lists' "add to market watch"): their legs (MWFIELD4, one name a leg) and
-- columns, the screen fields of Screens.db (MWFFieldId = SFID, MWFFIELD3 the width).
INSERT INTO MarketWatch VALUES (1, 0, 'Default', 1, 3, 1, 0, 0, 0, '2026-01-01 00:00:00', 0, NULL, 0, NULL, '', '', 1, '1', 'N');
INSERT INTO MarketWatch VALUES (2, 0, 'OptionChain', 2, 3, 2, 0, 0, 0, '2026-01-01 00:00:00', 0, NULL, 0, NULL, '', 'Put,Call', 1, '1', 'N');
INSERT INTO MarketWatch VALUES (3, 0, 'Offer For Sale', 1, 3, 2, 0, 0, 0, '2026-01-01 00:00:00', 0, NULL, 0, NULL, '', 'ZALVITRO,NSE', 1, '1', 'N');
INSERT INTO MarketWatch VALUES (4, 0, 'OFFER FOR SALE(ZALVITRO)', 1, 3, 1, 0, 0, 0, '2026-01-01 00:00:00', 0, NULL, 0, NULL, '', '', 1, '1', 'N');
INSERT INTO MarketWatchFields (MWFMWID, MWFLegId, MWFPosition, MWFFieldId, MWFFIELD3, MWFFMId, MWFSortSequence,
    MWFSortOrder, MWFCreatedBy, MWFCreatedAt, MWFROWSTATE) VALUES
    (1, 0, 0, 37, '80', 0, 0, 0, 0, '2026-01-01 00:00:00', 1),
    (1, 0, 1, 15, '70', 0, 0, 0, 0, '2026-01-01 00:00:00', 1),
    (1, 0, 2, 16, '70', 0, 0, 0, 0, '2026-01-01 00:00:00', 1),
    (1, 0, 3, 19, '70', 0, 0, 0, 0, '2026-01-01 00:00:00', 1),
    (1, 0, 4, 18, '70', 0, 0, 0, 0, '2026-01-01 00:00:00', 1),
    (1, 0, 5, 8, '80', 0, 0, 0, 0, '2026-01-01 00:00:00', 1),
    (2, 1, 0, 40, '80', 0, 0, 0, 0, '2026-01-01 00:00:00', 1),
    (2, 1, 1, 41, '70', 0, 0, 0, 0, '2026-01-01 00:00:00', 1),
    (2, 1, 2, 8, '80', 0, 0, 0, 0, '2026-01-01 00:00:00', 1),
    (2, 1, 3, 15, '70', 0, 0, 0, 0, '2026-01-01 00:00:00', 1),
    (2, 1, 4, 16, '70', 0, 0, 0, 0, '2026-01-01 00:00:00', 1),
    (2, 1, 5, 19, '70', 0, 0, 0, 0, '2026-01-01 00:00:00', 1),
    (2, 1, 6, 18, '70', 0, 0, 0, 0, '2026-01-01 00:00:00', 1),
    (2, 0, 0, 15, '70', 0, 0, 0, 0, '2026-01-01 00:00:00', 1),
    (2, 0, 1, 16, '70', 0, 0, 0, 0, '2026-01-01 00:00:00', 1),
    (2, 0, 2, 19, '70', 0, 0, 0, 0, '2026-01-01 00:00:00', 1),
    (2, 0, 3, 18, '70', 0, 0, 0, 0, '2026-01-01 00:00:00', 1),
    (2, 0, 4, 8, '80', 0, 0, 0, 0, '2026-01-01 00:00:00', 1),
    (3, 0, 0, 37, '80', 0, 0, 0, 0, '2026-01-01 00:00:00', 1),
    (3, 0, 1, 15, '70', 0, 0, 0, 0, '2026-01-01 00:00:00', 1),
    (3, 0, 2, 16, '70', 0, 0, 0, 0, '2026-01-01 00:00:00', 1),
    (3, 0, 3, 19, '70', 0, 0, 0, 0, '2026-01-01 00:00:00', 1),
    (3, 0, 4, 18, '70', 0, 0, 0, 0, '2026-01-01 00:00:00', 1),
    (3, 0, 5, 8, '80', 0, 0, 0, 0, '2026-01-01 00:00:00', 1),
    (3, 1, 0, 16, '70', 0, 0, 0, 0, '2026-01-01 00:00:00', 1),
    (3, 1, 1, 19, '70', 0, 0, 0, 0, '2026-01-01 00:00:00', 1),
    (3, 1, 2, 8, '80', 0, 0, 0, 0, '2026-01-01 00:00:00', 1),
    (4, 0, 0, 37, '80', 0, 0, 0, 0, '2026-01-01 00:00:00', 1),
    (4, 0, 1, 15, '70', 0, 0, 0, 0, '2026-01-01 00:00:00', 1),
    (4, 0, 2, 16, '70', 0, 0, 0, 0, '2026-01-01 00:00:00', 1),
    (4, 0, 3, 19, '70', 0, 0, 0, 0, '2026-01-01 00:00:00', 1),
    (4, 0, 4, 18, '70', 0, 0, 0, 0, '2026-01-01 00:00:00', 1),
    (4, 0, 5, 8, '80', 0, 0, 0, 0, '2026-01-01 00:00:00', 1);
