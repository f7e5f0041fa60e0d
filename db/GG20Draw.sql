-- GG20Draw: SQLite schema of the program's drawing (sys.ConnectDraw) database, as its SQL and metaDB read it.
-- Run by db/create.sh into the DBServer stand-in's data folder (one file per DBShort).

CREATE TABLE [drDrawing] (
  [DrawingId] GUID PRIMARY KEY,
  [Drawing] TEXT,
  [Description] TEXT,
  [Sequence] INTEGER
);
