-- GG20Chart: SQLite schema of the program's chart (sys.ConnectChart) database, as its SQL and metaDB read it.
-- Run by db/create.sh into the DBServer stand-in's data folder (one file per DBShort).

CREATE TABLE [Charts] (
  [ChartId] GUID PRIMARY KEY,
  [Chart] TEXT,
  [ChartName] TEXT,
  [Description] TEXT,
  [Sequence] INTEGER
);
CREATE TABLE [ChartPalettes] (
  [PaletteId] GUID PRIMARY KEY,
  [Palette] TEXT
);
CREATE TABLE [ChartPaletteItems] (
  [PaletteId] GUID,
  [Sequence] INTEGER,
  [Color] INTEGER,
  PRIMARY KEY ([PaletteId], [Sequence])
);
CREATE TABLE [ChartPageSizes] (
  [PageSize] TEXT PRIMARY KEY,
  [Width] INTEGER,
  [Height] INTEGER
);
