-- The price alerts database the build copies beside App.exe (UserAlerts.db, made with `sqlite3 UserAlerts.db < UserAlerts.sql`);
-- each user's copy (<user id>\UserAlerts.db) is taken from it at login (UserAlertsController, LocalDbUtility.OpenUserSpecificDatabase).
-- An alert (UserAlerts) on a contract or an index and its conditions (UserAlertDetail, UADUAID = UAID); dates are text, as the code compares them.
CREATE TABLE UserAlerts (UAID INTEGER, UAUSID INTEGER, UAEXID INTEGER, UASegmentId INTEGER, UAToken INTEGER, UANSEToken INTEGER,
  UABSEToken INTEGER, UASymbol TEXT, UASeries TEXT, UAInstrumentName TEXT, UAExpiryDate TEXT, UAStrikePrice NUMERIC, UAOptionType TEXT,
  UAIndexName TEXT, UACount INTEGER, UAValidUpto TEXT, UAInterval INTEGER, UAActive INTEGER, UAREMARKS TEXT, UACreatedBy INTEGER,
  UACreatedAt TEXT, UALastUpdatedAt TEXT, UALastUpdatedBy INTEGER, UAFIELD1 TEXT, UAFIELD2 TEXT, UAFIELD3 TEXT, UAFIELD4 TEXT, UAROWSTATE INTEGER);
CREATE TABLE UserAlertDetail (UADID INTEGER, UADUAID INTEGER, UADPriceType INTEGER, UADType INTEGER, UADValueType INTEGER, UADValue NUMERIC,
  UADCount INTEGER, UADLastHitTime TEXT, UADLastSentTime TEXT, UADCreatedBy INTEGER, UADCreatedAt TEXT, UADLastUpdatedAt TEXT,
  UADLastUpdatedBy INTEGER, UADFIELD1 TEXT, UADFIELD2 TEXT, UADFIELD3 TEXT, UADFIELD4 TEXT, UADROWSTATE INTEGER);
