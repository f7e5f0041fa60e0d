-- GG20QuickImport: SQLite schema of the program's quick import (sys.ConnectQuickImport) database, as its SQL and metaDB read it.
-- Run by db/create.sh into the DBServer stand-in's data folder (one file per DBShort).

CREATE TABLE [Imports] (
  [ImportId] GUID PRIMARY KEY,
  [Import] TEXT,
  [Description] TEXT,
  [Sequence] INTEGER,
  [Active] BIT
);
CREATE TABLE [ImportColumns] (
  [ImportId] GUID,
  [Sequence] INTEGER,
  [Column] TEXT,
  [Description] TEXT,
  PRIMARY KEY ([ImportId], [Sequence])
);
