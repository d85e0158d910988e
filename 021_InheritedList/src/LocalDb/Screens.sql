-- Screens.db: the screens and the fields (columns) of each screen that LocalDb.Screen reads.
-- Dates are kept as TEXT.
CREATE TABLE Screens (
    SCRID INTEGER PRIMARY KEY, SCRNAME TEXT, SCRTYPE INTEGER, SCRTables TEXT, SCRWhereClause TEXT,
    SCRCreatedBy INTEGER, SCRCreatedAt TEXT, SCRLastUpdatedBy INTEGER, SCRLastUpdatedAt TEXT,
    SCRFIELD1 TEXT, SCRFIELD2 TEXT, SCRFIELD3 TEXT, SCRFIELD4 TEXT, SCRROWSTATE INTEGER, SCRDISPLAYTYPE INTEGER, SCRSUMMARYTYPE INTEGER);
CREATE TABLE ScreenFields (
    SFID INTEGER PRIMARY KEY, SFSCRID INTEGER, SFName TEXT, SFDisplayName TEXT, SFDataType INTEGER,
    SFType INTEGER, SFWidth INTEGER, SFPrecision INTEGER, SFPosition INTEGER,
    SFCreatedBy INTEGER, SFCreatedAt TEXT, SFLastUpdatedBy INTEGER, SFLastUpdatedAt TEXT,
    SFFIELD1 TEXT, SFFIELD2 TEXT, SFFIELD3 TEXT, SFFIELD4 TEXT, SFROWSTATE INTEGER, SFAggregateFunction TEXT);
-- The columns of the local market watches (screen 141, ScreenConstants.SCREEN_ARBITRAGE_MARKET_WATCH),
-- which the temporary watches copy from their templates in UserScreenFields.db. The id and the
-- position of each are its place in the market watch message; SFType's digits from the right:
-- default, removable, hidden, right-aligned, exchange.
INSERT INTO ScreenFields VALUES (37, 141, 'Symbol', 'Symbol', 1, 1, 80, 0, 37, 0, '', 0, '', '', '', '', '', 1, '');
INSERT INTO ScreenFields VALUES (15, 141, 'BuyQuantity', 'Buy Qty', 2, 1011, 70, 0, 15, 0, '', 0, '', '', '', '', '', 1, '');
INSERT INTO ScreenFields VALUES (16, 141, 'BuyPrice', 'Buy Price', 3, 1011, 70, 2, 16, 0, '', 0, '', '', '', '', '', 1, '');
INSERT INTO ScreenFields VALUES (19, 141, 'SellPrice', 'Sell Price', 3, 1011, 70, 2, 19, 0, '', 0, '', '', '', '', '', 1, '');
INSERT INTO ScreenFields VALUES (18, 141, 'SellQuantity', 'Sell Qty', 2, 1011, 70, 0, 18, 0, '', 0, '', '', '', '', '', 1, '');
INSERT INTO ScreenFields VALUES (8, 141, 'LastTradePrice', 'Last Trade Price', 3, 1011, 80, 2, 8, 0, '', 0, '', '', '', '', '', 1, '');
INSERT INTO ScreenFields VALUES (40, 141, 'ExpiryDate', 'Expiry Date', 1, 11, 80, 0, 40, 0, '', 0, '', '', '', '', '', 1, '');
INSERT INTO ScreenFields VALUES (41, 141, 'StrikePrice', 'Strike Price', 3, 1011, 70, 2, 41, 0, '', 0, '', '', '', '', '', 1, '');
-- The auto quote strategies (screen 1006, ScreenConstants.SCREEN_LIST_QUOTESTRATEGIES): the columns of the
-- VVStrategyDetails view, placed in the order of QuoteStrategyColumns; prices and duration are kept times 10000.
INSERT INTO Screens VALUES (1006, 'Quote Strategies', 0, 'VVStrategyDetails', '', 0, '', 0, '', '', '', '', '', 1, 0, 0);
INSERT INTO ScreenFields VALUES (100601, 1006, 'Strategy_Id', 'Strategy Id', 2, 11, 80, 0, 1, 0, '', 0, '', '', '', '', '', 1, '');
INSERT INTO ScreenFields VALUES (100602, 1006, 'Status', 'Status', 1, 11, 80, 0, 3, 0, '', 0, '', '', '', '', '', 1, '');
INSERT INTO ScreenFields VALUES (100603, 1006, 'Strategy_Name', 'Strategy Name', 1, 11, 80, 0, 2, 0, '', 0, '', '', '', '', '', 1, '');
INSERT INTO ScreenFields VALUES (100604, 1006, 'User_For_Strategy', 'Back Office Id', 1, 11, 80, 0, 4, 0, '', 0, '', '', '', '', '', 1, '');
INSERT INTO ScreenFields VALUES (100605, 1006, 'UserId', 'UserId', 2, 1011, 80, 0, 5, 0, '', 0, '', '', '', '', '', 1, '');
INSERT INTO ScreenFields VALUES (100606, 1006, 'Pro_Cli', 'Pro/Client', 1, 11, 80, 0, 6, 0, '', 0, '', '', '', '', '', 1, '');
INSERT INTO ScreenFields VALUES (100607, 1006, 'ExchangeString', 'Exchange', 1, 11, 80, 0, 7, 0, '', 0, '', '', '', '', '', 1, '');
INSERT INTO ScreenFields VALUES (100608, 1006, 'ExchangeId', 'ExchangeId', 2, 1011, 80, 0, 8, 0, '', 0, '', '', '', '', '', 1, '');
INSERT INTO ScreenFields VALUES (100609, 1006, 'MarketString', 'Market', 1, 11, 80, 0, 9, 0, '', 0, '', '', '', '', '', 1, '');
INSERT INTO ScreenFields VALUES (100610, 1006, 'MarketId', 'MarketId', 2, 1011, 80, 0, 10, 0, '', 0, '', '', '', '', '', 1, '');
INSERT INTO ScreenFields VALUES (100611, 1006, 'Token', 'Token', 2, 1011, 80, 0, 11, 0, '', 0, '', '', '', '', '', 1, '');
INSERT INTO ScreenFields VALUES (100612, 1006, 'Symbol', 'Symbol', 1, 11, 80, 0, 12, 0, '', 0, '', '', '', '', '', 1, '');
INSERT INTO ScreenFields VALUES (100613, 1006, 'Series', 'Series', 1, 11, 80, 0, 13, 0, '', 0, '', '', '', '', '', 1, '');
INSERT INTO ScreenFields VALUES (100614, 1006, 'Instrument', 'Instrument', 1, 11, 80, 0, 14, 0, '', 0, '', '', '', '', '', 1, '');
INSERT INTO ScreenFields VALUES (100615, 1006, 'Expiry_Dt', 'Expiry Date', 1, 11, 80, 0, 15, 0, '', 0, '', '', '', '', '', 1, '');
INSERT INTO ScreenFields VALUES (100616, 1006, 'Strike_prc', 'Strike Price', 1, 11, 80, 0, 16, 0, '', 0, '', '', '', '', '', 1, '');
INSERT INTO ScreenFields VALUES (100617, 1006, 'Option_type', 'Option Type', 1, 11, 80, 0, 17, 0, '', 0, '', '', '', '', '', 1, '');
INSERT INTO ScreenFields VALUES (100618, 1006, 'Qty', 'Qty', 2, 1011, 80, 0, 18, 0, '', 0, '', '', '', '', '', 1, '');
INSERT INTO ScreenFields VALUES (100619, 1006, 'Buy_Price_lmt', 'Buy Price', 3, 1011, 80, 4, 19, 0, '', 0, '', '', '', '', '', 1, '');
INSERT INTO ScreenFields VALUES (100620, 1006, 'Price_diff', 'Price Diff', 3, 1011, 80, 4, 20, 0, '', 0, '', '', '', '', '', 1, '');
INSERT INTO ScreenFields VALUES (100621, 1006, 'Sell_Price_lmt', 'Sell Price', 3, 1011, 80, 4, 21, 0, '', 0, '', '', '', '', '', 1, '');
INSERT INTO ScreenFields VALUES (100622, 1006, 'Frequency', 'Frequency', 1, 11, 80, 0, 22, 0, '', 0, '', '', '', '', '', 1, '');
INSERT INTO ScreenFields VALUES (100623, 1006, 'No_of_Rounds', 'No Of Rounds', 2, 1011, 80, 0, 23, 0, '', 0, '', '', '', '', '', 1, '');
INSERT INTO ScreenFields VALUES (100624, 1006, 'Duration_In_Min', 'Duration', 3, 1011, 80, 4, 24, 0, '', 0, '', '', '', '', '', 1, '');
INSERT INTO ScreenFields VALUES (100625, 1006, 'Executed_Buy_Rounds', 'Executed Buy Rounds', 2, 1011, 80, 0, 25, 0, '', 0, '', '', '', '', '', 1, '');
INSERT INTO ScreenFields VALUES (100626, 1006, 'Executed_Sell_Rounds', 'Executed Sell Rounds', 2, 1011, 80, 0, 26, 0, '', 0, '', '', '', '', '', 1, '');
INSERT INTO ScreenFields VALUES (100627, 1006, 'Pending_Buy_Rounds', 'Pending Buy Rounds', 2, 1011, 80, 0, 27, 0, '', 0, '', '', '', '', '', 1, '');
INSERT INTO ScreenFields VALUES (100628, 1006, 'Pending_Sell_Rounds', 'Pending Sell Rounds', 2, 1011, 80, 0, 28, 0, '', 0, '', '', '', '', '', 1, '');
INSERT INTO ScreenFields VALUES (100629, 1006, 'Executed_Buy_Qty', 'Executed Buy Qty', 2, 1011, 80, 0, 29, 0, '', 0, '', '', '', '', '', 1, '');
INSERT INTO ScreenFields VALUES (100630, 1006, 'Executed_Sell_Qty', 'Executed Sell Qty', 2, 1011, 80, 0, 30, 0, '', 0, '', '', '', '', '', 1, '');
INSERT INTO ScreenFields VALUES (100631, 1006, 'Pending_Buy_Qty', 'Pending Buy Qty', 2, 1011, 80, 0, 31, 0, '', 0, '', '', '', '', '', 1, '');
INSERT INTO ScreenFields VALUES (100632, 1006, 'Pending_Sell_Qty', 'Pending Sell Qty', 2, 1011, 80, 0, 32, 0, '', 0, '', '', '', '', '', 1, '');
INSERT INTO ScreenFields VALUES (100633, 1006, 'QT_ID', 'Id', 2, 1011, 80, 0, 33, 0, '', 0, '', '', '', '', '', 1, '');
INSERT INTO ScreenFields VALUES (100634, 1006, 'IsAutoUpdate', 'Auto Update', 1, 11, 80, 0, 34, 0, '', 0, '', '', '', '', '', 1, '');
-- The order book (screen 11, ScreenConstants.SCREEN_LIST_ORDER) and the trade book (screen 5, SCREEN_LIST_TRADES)
-- of a ZALRORO user, read from the Orders and Trades tables of the user's transaction database
-- (LocalDb.ScreenSQL), the columns under the names the books look them up by: exchange, market and segment by
-- name (the special fields, their column in SFFIELD3), Buy/Sell and Status by name (data type 11, the names by id
-- in SFFIELD3, the book's status filter's),
-- prices and values in rupees (stored in paise: data type 3, precision 2; a currency price, market 4, in 1/10000 rupee,
-- its Qty in lots and its value lots x the contract's lot of the masters x price); Qty, Pending Qty and Value are summed
-- (SCRSUMMARYTYPE, SFAggregateFunction) in the totals row that the books read apart.
-- The order book finds an order's row by its number, exchange, segment and Inst Type; its rows are kept in
-- memory by Client Id and Internal Ref. No. (the order's number, as the server's book gives it).
-- The trade book's totals read Inst Type and MarketLot: the store keeps no lot; a currency trade's is its contract's,
-- from the currency contracts of its exchange (1, 2, 5) in Masters_Express; any other's is empty and counts as 1.
INSERT INTO Screens VALUES (11, 'Order Book', 0, 'Orders', '', 0, '', 0, '', '', '', '', '', 1, 0, 1);
INSERT INTO ScreenFields VALUES (1101, 11, 'OEID', 'OEID', 1, 111, 80, 0, 1, 0, '', 0, '', '', '', '', '', 1, '');
INSERT INTO ScreenFields VALUES (1102, 11, '$Exchange$', 'Exch', 1, 11, 80, 0, 2, 0, '', 0, '', '', '', 'OESource', '', 1, '');
INSERT INTO ScreenFields VALUES (1103, 11, '$Market$', 'Market', 1, 11, 80, 0, 3, 0, '', 0, '', '', '', 'OEMarket', '', 1, '');
INSERT INTO ScreenFields VALUES (1104, 11, '$Segment$', 'Segment', 1, 11, 80, 0, 4, 0, '', 0, '', '', '', 'OESegment', '', 1, '');
INSERT INTO ScreenFields VALUES (1105, 11, 'OEToken', 'OEToken', 1, 111, 80, 0, 5, 0, '', 0, '', '', '', '', '', 1, '');
INSERT INTO ScreenFields VALUES (1120, 11, 'OEInstrumentType', 'Inst Type', 1, 111, 80, 0, 20, 0, '', 0, '', '', '', '', '', 1, '');
INSERT INTO ScreenFields VALUES (1106, 11, 'OESymbol', 'Symbol', 1, 11, 80, 0, 6, 0, '', 0, '', '', '', '', '', 1, '');
INSERT INTO ScreenFields VALUES (1107, 11, 'OESeries', 'Ser', 1, 11, 80, 0, 7, 0, '', 0, '', '', '', '', '', 1, '');
INSERT INTO ScreenFields VALUES (1108, 11, 'OEBuySellIndicator', 'Buy/Sell', 11, 11, 80, 0, 8, 0, '', 0, '', '', '', '|BUY|SELL', '', 1, '');
INSERT INTO ScreenFields VALUES (1109, 11, 'OEVolume', 'Qty', 1, 1011, 80, 0, 9, 0, '', 0, '', '', '', '', '', 1, 'SUM');
INSERT INTO ScreenFields VALUES (1110, 11, 'OEVolumeRemaining', 'Pending Qty', 1, 1011, 80, 0, 10, 0, '', 0, '', '', '', '', '', 1, 'SUM');
INSERT INTO ScreenFields VALUES (1111, 11, 'CASE WHEN OEMarket = 4 THEN OEPrice / 100.0 ELSE OEPrice END', 'Price', 3, 1011, 80, 2, 11, 0, '', 0, '', '', '', '', '', 1, '');
INSERT INTO ScreenFields VALUES (1119, 11, 'CASE WHEN OEMarket = 4 THEN OEVolume * OEPrice / 100.0 * (SELECT BCCMarketLot FROM Masters_Express.dbo.ZALVITROCurrencyContracts WHERE BCCToken = OEToken AND OESource = 1 UNION ALL SELECT NCCBoardLotQty FROM Masters_Express.dbo.NSECurrencyContracts WHERE NCCContractToken = OEToken AND OESource = 2 UNION ALL SELECT MCCBoardLot FROM Masters_Express.dbo.MCXCurrencyContracts WHERE MCCToken = OEToken AND OESource = 5) ELSE OEVolume * OEPrice END', 'Value', 3, 1011, 80, 2, 19, 0, '', 0, '', '', '', '', '', 1, 'SUM');
INSERT INTO ScreenFields VALUES (1112, 11, 'OEStatus', 'Status', 11, 11, 80, 0, 12, 0, '', 0, '', '', '', '|Pending|Traded|Cancelled|||Unsent Orders', '', 1, '');
INSERT INTO ScreenFields VALUES (1113, 11, 'OEUSBackOfficeId', 'Client Id', 1, 11, 80, 0, 13, 0, '', 0, '', '', '', '', '', 1, '');
INSERT INTO ScreenFields VALUES (1114, 11, 'OEUSLOGINID', 'User/Admin', 1, 11, 80, 0, 14, 0, '', 0, '', '', '', '', '', 1, '');
INSERT INTO ScreenFields VALUES (1115, 11, 'OEOrderNumber', 'Ex. Order No', 1, 11, 80, 0, 15, 0, '', 0, '', '', '', '', '', 1, '');
INSERT INTO ScreenFields VALUES (1121, 11, 'OEOrderNumber', 'Internal Ref. No.', 1, 11, 80, 0, 21, 0, '', 0, '', '', '', '', '', 1, '');
INSERT INTO ScreenFields VALUES (1116, 11, 'OEBookType', 'Book', 1, 11, 80, 0, 16, 0, '', 0, '', '', '', '', '', 1, '');
INSERT INTO ScreenFields VALUES (1117, 11, 'OEProClientIndicator', 'Pro Cli', 1, 11, 80, 0, 17, 0, '', 0, '', '', '', '', '', 1, '');
-- Entry Date Time as a date and time (data type 5: seconds from 1 Jan 1980), as the order's message
-- reads it (OrderMessageProcessor): exchanges 1 and 7 count from 1 Jan 1970 and show 19800 s (5 h 30 min) on.
-- An order stored without one (an empty field) shows none.
INSERT INTO ScreenFields VALUES (1118, 11, 'ISNULL(OEEntryDateTime, 0) - CASE WHEN OESource IN (1, 7) THEN 315532800 - 19800 ELSE 0 END', 'Entry Date Time', 5, 11, 80, 0, 18, 0, '', 0, '', '', '', '', '', 1, '');
INSERT INTO Screens VALUES (5, 'Trade Book', 0, 'Trades', '', 0, '', 0, '', '', '', '', '', 1, 0, 1);
INSERT INTO ScreenFields VALUES (501, 5, 'TRID', 'TRID', 1, 111, 80, 0, 1, 0, '', 0, '', '', '', '', '', 1, '');
INSERT INTO ScreenFields VALUES (502, 5, 'TRNumber', 'Trd No.', 1, 11, 80, 0, 2, 0, '', 0, '', '', '', '', '', 1, '');
INSERT INTO ScreenFields VALUES (503, 5, 'TROrderNumber', 'Ord. No', 1, 11, 80, 0, 3, 0, '', 0, '', '', '', '', '', 1, '');
INSERT INTO ScreenFields VALUES (504, 5, '$Exchange$', 'Exch', 1, 11, 80, 0, 4, 0, '', 0, '', '', '', 'TRSource', '', 1, '');
INSERT INTO ScreenFields VALUES (505, 5, '$Market$', 'Market', 1, 11, 80, 0, 5, 0, '', 0, '', '', '', 'TRMarket', '', 1, '');
INSERT INTO ScreenFields VALUES (506, 5, '$Segment$', 'Segment', 1, 11, 80, 0, 6, 0, '', 0, '', '', '', 'TRSegment', '', 1, '');
INSERT INTO ScreenFields VALUES (507, 5, 'TRToken', 'Token', 1, 111, 80, 0, 7, 0, '', 0, '', '', '', '', '', 1, '');
INSERT INTO ScreenFields VALUES (508, 5, 'TRSymbol', 'Symbol', 1, 11, 80, 0, 8, 0, '', 0, '', '', '', '', '', 1, '');
INSERT INTO ScreenFields VALUES (509, 5, 'TRSeries', 'Series', 1, 11, 80, 0, 9, 0, '', 0, '', '', '', '', '', 1, '');
INSERT INTO ScreenFields VALUES (510, 5, 'TRBuySellIndicator', 'Buy/Sell', 11, 11, 80, 0, 10, 0, '', 0, '', '', '', '|BUY|SELL', '', 1, '');
INSERT INTO ScreenFields VALUES (511, 5, 'TRVolume', 'Qty', 1, 1011, 80, 0, 11, 0, '', 0, '', '', '', '', '', 1, 'SUM');
INSERT INTO ScreenFields VALUES (512, 5, 'CASE WHEN TRMarket = 4 THEN TRPrice / 100.0 ELSE TRPrice END', 'Price', 3, 1011, 80, 2, 12, 0, '', 0, '', '', '', '', '', 1, '');
INSERT INTO ScreenFields VALUES (516, 5, 'CASE WHEN TRMarket = 4 THEN TRVolume * TRPrice / 100.0 * (SELECT BCCMarketLot FROM Masters_Express.dbo.ZALVITROCurrencyContracts WHERE BCCToken = TRToken AND TRSource = 1 UNION ALL SELECT NCCBoardLotQty FROM Masters_Express.dbo.NSECurrencyContracts WHERE NCCContractToken = TRToken AND TRSource = 2 UNION ALL SELECT MCCBoardLot FROM Masters_Express.dbo.MCXCurrencyContracts WHERE MCCToken = TRToken AND TRSource = 5) ELSE TRVolume * TRPrice END', 'Value', 3, 1011, 80, 2, 16, 0, '', 0, '', '', '', '', '', 1, 'SUM');
INSERT INTO ScreenFields VALUES (513, 5, 'TRUSBackOfficeId', 'ClientId', 1, 11, 80, 0, 13, 0, '', 0, '', '', '', '', '', 1, '');
INSERT INTO ScreenFields VALUES (514, 5, 'TRCreatedByLoginId', 'User/Admin', 1, 11, 80, 0, 14, 0, '', 0, '', '', '', '', '', 1, '');
-- Time as a date and time (data type 5: seconds from 1 Jan 1980), counted as the order's Entry Date Time (1118):
-- exchanges 1 and 7 from 1 Jan 1970 and 19800 s (5 h 30 min) on, as the trade books' time filters count it; wide enough for both.
INSERT INTO ScreenFields VALUES (515, 5, 'TRTradeTime - CASE WHEN TRSource IN (1, 7) THEN 315532800 - 19800 ELSE 0 END', 'Time', 5, 11, 140, 0, 15, 0, '', 0, '', '', '', '', '', 1, '');
INSERT INTO ScreenFields VALUES (517, 5, 'TRInstrumentType', 'Inst Type', 1, 111, 80, 0, 17, 0, '', 0, '', '', '', '', '', 1, '');
INSERT INTO ScreenFields VALUES (518, 5, 'CASE WHEN TRMarket = 4 THEN (SELECT BCCMarketLot FROM Masters_Express.dbo.ZALVITROCurrencyContracts WHERE BCCToken = TRToken AND TRSource = 1 UNION ALL SELECT NCCBoardLotQty FROM Masters_Express.dbo.NSECurrencyContracts WHERE NCCContractToken = TRToken AND TRSource = 2 UNION ALL SELECT MCCBoardLot FROM Masters_Express.dbo.MCXCurrencyContracts WHERE MCCToken = TRToken AND TRSource = 5) ELSE '''' END', 'MarketLot', 1, 111, 80, 0, 18, 0, '', 0, '', '', '', '', '', 1, '');
-- The net position (screen 101, General.VIEW_VVNETPOSITON_ID) of a ZALRORO user, read from the VVNetPosition view of
-- the margin positions in the user's transaction database, under the names the net position screen looks its columns
-- up by (SELECT, USERID, EXCH and MKT the token, user, exchange and market ids); amounts in rupees (kept in paise).
-- CMP, M2M (the view's MTM) and C/F Av Pr are worked out in paise: CurrentMarketByPrice keeps a currency price
-- x 1,000,000 and others x 10,000, and a currency quantity counts lots (of 1000, the lot the net position takes).
-- CMP Identifier (token^exchange^market), by which the net position finds a row's depth, is made with REPLACE,
-- which SQL Server and SQLite both have. M2M+PL, a row's M2M plus its P/L, is summed in the totals row, from which
-- the status bar's Net MTM+PL is read.
INSERT INTO Screens VALUES (101, 'Net Position', 0, 'VVNetPosition', '', 0, '', 0, '', '', '', '', '', 1, 0, 1);
INSERT INTO ScreenFields VALUES (10101, 101, 'Token', 'SELECT', 1, 111, 80, 0, 1, 0, '', 0, '', '', '', '', '', 1, '');
INSERT INTO ScreenFields VALUES (10102, 101, 'UserId', 'USERID', 1, 111, 80, 0, 2, 0, '', 0, '', '', '', '', '', 1, '');
INSERT INTO ScreenFields VALUES (10103, 101, 'USERBackOfficeId', 'Client', 1, 11, 80, 0, 3, 0, '', 0, '', '', '', '', '', 1, '');
INSERT INTO ScreenFields VALUES (10104, 101, 'Exchange', 'EXCH', 1, 111, 80, 0, 4, 0, '', 0, '', '', '', '', '', 1, '');
INSERT INTO ScreenFields VALUES (10105, 101, 'Market', 'MKT', 1, 111, 80, 0, 5, 0, '', 0, '', '', '', '', '', 1, '');
INSERT INTO ScreenFields VALUES (10106, 101, '$Exchange$', 'Exchange', 1, 11, 80, 0, 6, 0, '', 0, '', '', '', 'Exchange', '', 1, '');
INSERT INTO ScreenFields VALUES (10107, 101, '$Segment$', 'Segment', 1, 11, 80, 0, 7, 0, '', 0, '', '', '', 'Segment', '', 1, '');
INSERT INTO ScreenFields VALUES (10108, 101, 'Token', 'Token', 1, 11, 80, 0, 8, 0, '', 0, '', '', '', '', '', 1, '');
INSERT INTO ScreenFields VALUES (10109, 101, 'Symbol', 'Symbol', 1, 11, 80, 0, 9, 0, '', 0, '', '', '', '', '', 1, '');
INSERT INTO ScreenFields VALUES (10110, 101, 'Series', 'Series', 1, 11, 80, 0, 10, 0, '', 0, '', '', '', '', '', 1, '');
INSERT INTO ScreenFields VALUES (10111, 101, 'BuyQuantity', 'B. Qty', 1, 1011, 80, 0, 11, 0, '', 0, '', '', '', '', '', 1, 'SUM');
INSERT INTO ScreenFields VALUES (10112, 101, 'BuyAmount', 'B. Val', 3, 1011, 80, 2, 12, 0, '', 0, '', '', '', '', '', 1, 'SUM');
INSERT INTO ScreenFields VALUES (10113, 101, 'SellQuantity', 'S. Qty.', 1, 1011, 80, 0, 13, 0, '', 0, '', '', '', '', '', 1, 'SUM');
INSERT INTO ScreenFields VALUES (10114, 101, 'SellAmount', 'S. Val', 3, 1011, 80, 2, 14, 0, '', 0, '', '', '', '', '', 1, 'SUM');
INSERT INTO ScreenFields VALUES (10115, 101, 'StartOfDayNetQuantity', 'B/F Qty', 1, 1011, 80, 0, 15, 0, '', 0, '', '', '', '', '', 1, '');
INSERT INTO ScreenFields VALUES (10116, 101, 'TotalNetQuantity', 'C/F Qty', 1, 1011, 80, 0, 16, 0, '', 0, '', '', '', '', '', 1, 'SUM');
INSERT INTO ScreenFields VALUES (10117, 101, 'CurrentMarketPrice / case when Market = 4 then 10000.0 else 100.0 end', 'CMP', 3, 1011, 80, 2, 17, 0, '', 0, '', '', '', '', '', 1, '');
INSERT INTO ScreenFields VALUES (10118, 101, 'ProfitLoss', 'P/L', 3, 1011, 80, 2, 18, 0, '', 0, '', '', '', '', '', 1, 'SUM');
INSERT INTO ScreenFields VALUES (10119, 101, 'case when MTMQty = 0 then 0 else MTMAmt - MTMQty * CurrentMarketPrice / case when Market = 4 then 10.0 else 100.0 end end', 'M2M', 3, 1011, 80, 2, 19, 0, '', 0, '', '', '', '', '', 1, 'SUM');
INSERT INTO ScreenFields VALUES (10120, 101, 'INTRADELV', 'Intra/CNC Flag', 1, 11, 80, 0, 20, 0, '', 0, '', '', '', '', '', 1, '');
INSERT INTO ScreenFields VALUES (10121, 101, 'case when TotalNetQuantity = 0 then 0 else abs(TotalNetAmount * 1.0 / TotalNetQuantity) / case when Market = 4 then 1000 else 1 end end', 'C/F Av Pr', 3, 1011, 80, 2, 21, 0, '', 0, '', '', '', '', '', 1, '');
INSERT INTO ScreenFields VALUES (10122, 101, 'replace(replace(replace(''a^b^c'', ''a'', Token), ''b'', Exchange), ''c'', Market)', 'CMP Identifier', 1, 111, 80, 0, 22, 0, '', 0, '', '', '', '', '', 1, '');
INSERT INTO ScreenFields VALUES (10123, 101, 'ProfitLoss + case when MTMQty = 0 then 0 else MTMAmt - MTMQty * CurrentMarketPrice / case when Market = 4 then 10.0 else 100.0 end end', 'M2M+PL', 3, 1011, 80, 2, 23, 0, '', 0, '', '', '', '', '', 1, 'SUM');
