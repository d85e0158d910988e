-- Screens.db: the screens and the fields (columns) of each screen that LocalDb.Screen reads.
-- Dates are kept as TEXT.
CREATE TABLE Screens (
    SCRID INTEGER PRIMARY KEY, SCRNAME TEXT, SCRTYPE INTEGER, SCRTables TEXT, SCRWhereClause TEXT,
    SCRCreatedBy INTEGER, SCRCreatedAt TEXT, SCRLastUpdatedBy INTEGER, SCRLastUpdatedAt TEXT,
    SCRFIELD1 TEXT, SCRFIELD2 TEXT, SCRFIELD3 TEXT, SCRFIELD4 TEXT, SCRROWSTATE INTEGER, SCRDISPLAYTYPE INTEGER);
CREATE TABLE ScreenFields (
    SFID INTEGER PRIMARY KEY, SFSCRID INTEGER, SFName TEXT, SFDisplayName TEXT, SFDataType INTEGER,
    SFType INTEGER, SFWidth INTEGER, SFPrecision INTEGER, SFPosition INTEGER,
    SFCreatedBy INTEGER, SFCreatedAt TEXT, SFLastUpdatedBy INTEGER, SFLastUpdatedAt TEXT,
    SFFIELD1 TEXT, SFFIELD2 TEXT, SFFIELD3 TEXT, SFFIELD4 TEXT, SFROWSTATE INTEGER);
-- The columns of the local market watches (screen 141, ScreenConstants.SCREEN_ARBITRAGE_MARKET_WATCH),
-- which the temporary watches copy from their templates in UserScreenFields.db. The id and the
-- position of each are its place in the market watch message; SFType's digits from the right:
-- default, removable, hidden, right-aligned, exchange.
INSERT INTO ScreenFields VALUES (37, 141, 'Symbol', 'Symbol', 1, 1, 80, 0, 37, 0, '', 0, '', '', '', '', '', 1);
INSERT INTO ScreenFields VALUES (15, 141, 'BuyQuantity', 'Buy Qty', 2, 1011, 70, 0, 15, 0, '', 0, '', '', '', '', '', 1);
INSERT INTO ScreenFields VALUES (16, 141, 'BuyPrice', 'Buy Price', 3, 1011, 70, 2, 16, 0, '', 0, '', '', '', '', '', 1);
INSERT INTO ScreenFields VALUES (19, 141, 'SellPrice', 'Sell Price', 3, 1011, 70, 2, 19, 0, '', 0, '', '', '', '', '', 1);
INSERT INTO ScreenFields VALUES (18, 141, 'SellQuantity', 'Sell Qty', 2, 1011, 70, 0, 18, 0, '', 0, '', '', '', '', '', 1);
INSERT INTO ScreenFields VALUES (8, 141, 'LastTradePrice', 'Last Trade Price', 3, 1011, 80, 2, 8, 0, '', 0, '', '', '', '', '', 1);
INSERT INTO ScreenFields VALUES (40, 141, 'ExpiryDate', 'Expiry Date', 1, 11, 80, 0, 40, 0, '', 0, '', '', '', '', '', 1);
INSERT INTO ScreenFields VALUES (41, 141, 'StrikePrice', 'Strike Price', 3, 1011, 70, 2, 41, 0, '', 0, '', '', '', '', '', 1);
