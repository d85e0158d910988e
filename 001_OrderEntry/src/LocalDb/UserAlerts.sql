-- UserAlerts.db: the template copied into each user's folder (LocalDbUtility.OpenUserSpecificDatabase).
-- An alert on a scrip or an index (UserAlerts) and its conditions (UserAlertDetail: price type,
-- comparison, value type and value, hits so far and the last hit). Dates are kept as TEXT.
CREATE TABLE UserAlerts (
    UAID INTEGER PRIMARY KEY, UAUSID INTEGER, UAEXID INTEGER, UASegmentId INTEGER, UAToken INTEGER,
    UANSEToken INTEGER, UABSEToken INTEGER, UASymbol TEXT, UASeries TEXT, UAInstrumentName TEXT,
    UAExpiryDate INTEGER, UAStrikePrice NUMERIC, UAOptionType TEXT, UAIndexName TEXT, UACount INTEGER,
    UAValidUpto TEXT, UAInterval INTEGER, UAActive INTEGER, UAREMARKS TEXT, UACreatedBy INTEGER,
    UACreatedAt TEXT, UALastUpdatedAt TEXT, UALastUpdatedBy INTEGER, UAFIELD1 TEXT, UAFIELD2 TEXT,
    UAFIELD3 TEXT, UAFIELD4 TEXT, UAROWSTATE INTEGER);
CREATE TABLE UserAlertDetail (
    UADID INTEGER PRIMARY KEY, UADUAID INTEGER, UADPriceType INTEGER, UADType INTEGER,
    UADValueType INTEGER, UADValue NUMERIC, UADCount INTEGER, UADLastHitTime TEXT, UADLastSentTime TEXT,
    UADCreatedBy INTEGER, UADCreatedAt TEXT, UADLastUpdatedBy INTEGER, UADLastUpdatedAt TEXT,
    UADFIELD1 TEXT, UADFIELD2 TEXT, UADFIELD3 TEXT, UADFIELD4 TEXT, UADROWSTATE INTEGER);
