-- A network database (DataFolder/*.mdb, one per controller), as 009 reads it: the controller
-- (Level is stored plus 20) and its points (Code "PA<address>" on loop A, another prefix on loop
-- B). Enabled holds Jet's True, -1.
CREATE TABLE Project (AltSiteID INTEGER, IPAddress TEXT, LoopA TEXT, LoopB TEXT, Level SMALLINT,
  Address TEXT, SiteID INTEGER);
CREATE TABLE Points (ID INTEGER PRIMARY KEY, Code TEXT, Description TEXT, Location TEXT, Enabled BIT,
  DeviceID INTEGER);
CREATE TABLE Devices (ID INTEGER PRIMARY KEY, DeviceType INTEGER);
CREATE TABLE DeviceTypes (ID INTEGER PRIMARY KEY, Description TEXT);
