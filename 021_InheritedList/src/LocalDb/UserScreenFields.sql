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
