-- GG20MBuilder: SQLite schema of the program's model builder (sys.ConnectMBuilder) database, as its SQL and metaDB read it.
-- Run by db/create.sh into the DBServer stand-in's data folder (one file per DBShort).

CREATE TABLE [MBuilders] (
  [MBuilderId] GUID PRIMARY KEY,
  [MBuilder] TEXT,
  [Description] TEXT,
  [Sequence] INTEGER
);
