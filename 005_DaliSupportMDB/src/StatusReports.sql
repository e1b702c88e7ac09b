-- StatusReports.mdb, in the program's ConfigFolder: the templates, tests and results that
-- OPCSupport reads by column position. 009 adds Tests.TestType and Tests.Title itself.
CREATE TABLE Templates (ID INTEGER PRIMARY KEY, Name TEXT, Description TEXT, Filter1 TEXT, Filter2 TEXT,
  Filter3 TEXT, Level TINYINT, StartID TINYINT, EndID TINYINT, Path TEXT, Selection TEXT,
  RunOptions SMALLINT, FilterOptions SMALLINT, SiteCode INTEGER, TestDuration INTEGER);
CREATE TABLE Tests (ID INTEGER PRIMARY KEY, TemplateID INTEGER,
  TestDate DATETIME DEFAULT (datetime('now', 'localtime')), Name TEXT, Notes TEXT);
CREATE TABLE Records (ID INTEGER PRIMARY KEY AUTOINCREMENT, TestID INTEGER, Source TEXT, IP TEXT,
  PanelID INTEGER, Loop TEXT, Code TEXT, DeviceType TEXT, Description TEXT, Location TEXT, Status TEXT,
  StatusTime TEXT, TestDate TEXT, Result TEXT, Level INTEGER, SiteCode INTEGER, DB TEXT);
