-- The local data file's tables and views, applied when the file is new: the tables and columns that the
-- program's literal SQL names. The cash entry form's items (tyje) are the item editor's (b002),
-- and the codes with records (y_bb2) are those that the saved records carry.
CREATE TABLE 收支明细 (ID INTEGER PRIMARY KEY AUTOINCREMENT, Time DATETIME, Project TEXT, Items TEXT, 收入 REAL, 支出 REAL, 收入合计 REAL, 支出合计 TEXT, 标准收入描述 TEXT, 标准支出描述 TEXT, 入账金额 REAL GENERATED ALWAYS AS (支出) VIRTUAL);
CREATE TABLE AccountTable (AID INTEGER PRIMARY KEY AUTOINCREMENT, RecordKind TEXT, Settlement TEXT, AccountAppropriationsMoney REAL, AccountAppropriationsWithMoney REAL, AccountAppropriationsText TEXT, AccountAppropriationsNote TEXT, PayType TEXT, RecordTime DATETIME, Remark TEXT, AccountPayLabel TEXT, AccountEnterprise TEXT);
CREATE TABLE PayTable (Label TEXT, EntID TEXT, Text TEXT);
CREATE TABLE b002 (id TEXT PRIMARY KEY, mc TEXT, xh TEXT, bz TEXT);
CREATE VIEW y_bb2 AS SELECT Project AS id FROM 收支明细;
CREATE VIEW tyje AS SELECT substr(id, 3) AS id, mc, id AS tjename, mc AS mingxi FROM b002;
