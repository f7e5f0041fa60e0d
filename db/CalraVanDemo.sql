-- CalraVanDemo: SQLite schema of the program's data (database format CalraVan, DBList) database, as its SQL and metaDB read it.
-- Run by db/create.sh into the DBServer stand-in's data folder (one file per DBShort).

CREATE TABLE [Points] (
  [PointId] GUID PRIMARY KEY,
  [Point] TEXT,
  [X] DOUBLE,
  [Y] DOUBLE,
  [Z] DOUBLE
);

INSERT INTO Points (PointId, Point, X, Y, Z) VALUES ('d0000000-0000-0000-0000-000000000001', 'B1', 575000.0, 6225000.0, 12.5), ('d0000000-0000-0000-0000-000000000002', 'B2', 575100.0, 6225050.0, 11.0);
