-- The Config table of OPCSupport's point-control calls, in the database a point server opens.
-- Only the columns their SQL and ordinals name are known (Unit 3, Area 4, Channel 5, Status 19,
-- Control 20, ReadFlag, WriteFlag); Field0 to Field18 hold the places of the others.
CREATE TABLE Config (Field0, Field1, Field2, Unit SMALLINT, Area TEXT, Channel SMALLINT, Field6,
  Field7, Field8, Field9, Field10, Field11, Field12, Field13, Field14, Field15, Field16, Field17,
  Field18, Status SMALLINT, Control SMALLINT, ReadFlag BIT, WriteFlag BIT);
