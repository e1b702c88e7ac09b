-- The trace database that SpySupport.InsertTrace writes to.
CREATE TABLE TraceData (DateStamp DATETIME, PanelID INTEGER, TransactionID INTEGER, TraceType INTEGER,
  Param1 INTEGER, Param2 INTEGER, Param3 INTEGER, Param4 INTEGER, Param5 INTEGER, Param6 INTEGER,
  Param7 INTEGER, Notes TEXT);
