-- GG20Map: SQLite schema of the program's map (sys.ConnectMap) database, as its SQL and metaDB read it.
-- Run by db/create.sh into the DBServer stand-in's data folder (one file per DBShort).

CREATE TABLE [Maps] (
  [MapId] GUID PRIMARY KEY,
  [MapName] TEXT,
  [Description] TEXT,
  [Sequence] INTEGER
);
CREATE TABLE [MapDescriptions] (
  [MapId] GUID,
  [Setup] TEXT,
  [MapName] TEXT,
  [Description] TEXT,
  PRIMARY KEY ([MapId], [Setup])
);
