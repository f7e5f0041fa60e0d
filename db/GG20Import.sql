-- GG20Import: SQLite schema of the program's import (sys.ConnectImport) database, as its SQL and metaDB read it.
-- Run by db/create.sh into the DBServer stand-in's data folder (one file per DBShort).

CREATE TABLE [ImportGroups] (
  [GroupId] GUID PRIMARY KEY,
  [Group] TEXT,
  [Description] TEXT,
  [Setup] TEXT,
  [Sequence] INTEGER
);
CREATE TABLE [Imports] (
  [ImportId] GUID PRIMARY KEY,
  [GroupId] GUID,
  [Import] TEXT,
  [Description] TEXT,
  [Setup] TEXT,
  [Sequence] INTEGER,
  [Active] BIT,
  [DefaultImport] BIT,
  [FormPage] TEXT,
  [ImportType] TEXT
);
CREATE TABLE [ImportDescriptions] (
  [ImportId] GUID,
  [Setup] TEXT,
  [Import] TEXT,
  [Description] TEXT,
  PRIMARY KEY ([ImportId], [Setup])
);
CREATE TABLE [ImportDefinitions] (
  [ImportId] GUID,
  [Sequence] INTEGER,
  [Description] TEXT,
  PRIMARY KEY ([ImportId], [Sequence])
);
CREATE TABLE [ImportColumns] (
  [ImportId] GUID,
  [Sequence] INTEGER,
  [Column] TEXT,
  [Description] TEXT,
  PRIMARY KEY ([ImportId], [Sequence])
);

CREATE VIEW qryImportGroups AS SELECT ImportGroups.*, ImportGroups.[Group] AS GroupSetup FROM ImportGroups;
CREATE VIEW qryImports AS SELECT Imports.*, Imports.Import AS ImportSetup FROM Imports;
CREATE VIEW qryImportColumns AS SELECT * FROM ImportColumns;
