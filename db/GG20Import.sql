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
  [Active] BIT DEFAULT 0,
  [DefaultImport] BIT DEFAULT 0,
  [FormPage] TEXT,
  [ImportType] TEXT,
  [Type] INTEGER,
  [DBType1] INTEGER,
  [DBFormat1] INTEGER,
  [DBName1] TEXT,
  [Mandatory1] BIT DEFAULT 0,
  [LoadInMemory1] BIT DEFAULT 0,
  [DecimalSymbol1] TEXT,
  [Delimiter1] TEXT,
  [HeaderRow1] BIT DEFAULT 0,
  [DBType2] INTEGER,
  [DBFormat2] INTEGER,
  [DBName2] TEXT,
  [Mandatory2] BIT DEFAULT 0,
  [DecimalSymbol2] TEXT,
  [Delimiter2] TEXT,
  [HeaderRow2] BIT DEFAULT 0,
  [TestRows1] INTEGER,
  [TestRows2] INTEGER,
  [IncludeEmptyTables] BIT DEFAULT 0,
  [LogFileMask] TEXT,
  [FileMask] TEXT,
  [ScriptFile] TEXT,
  [LogFileName] TEXT,
  [LogFileDatabase] BIT DEFAULT 0
);
CREATE TABLE [ImportDescriptions] (
  [ImportId] GUID,
  [Setup] TEXT,
  [Import] TEXT,
  [Description] TEXT,
  PRIMARY KEY ([ImportId], [Setup])
);
CREATE TABLE [ImportDefinitions] (
  [TableId] GUID PRIMARY KEY,
  [ImportId] GUID,
  [sTableId] GUID,
  [Sequence] INTEGER,
  [Description] TEXT,
  [SQL] TEXT,
  [SQLType] INTEGER,
  [SQLSource] INTEGER,
  [SQLDirect] TEXT,
  [Distinct] BIT DEFAULT 0,
  [KeyValues] TEXT,
  [Mapning] INTEGER,
  [Table1] TEXT,
  [Table2] TEXT,
  [Skip] INTEGER,
  [Rownum] INTEGER,
  [Filter] TEXT,
  [IgnoreMissingValues] BIT DEFAULT 0,
  [LogOverwrites] BIT DEFAULT 0,
  [RowCount1] INTEGER,
  [RowCount2] INTEGER,
  [UpdatedRows] INTEGER,
  [ExclRows] INTEGER,
  [Progress] TEXT,
  [Active] BIT DEFAULT 0,
  [Done] BIT DEFAULT 0
);
CREATE TABLE [ImportColumns] (
  [ColumnId] GUID PRIMARY KEY,
  [TableId] GUID,
  [Sequence] INTEGER,
  [Column] TEXT,
  [Description] TEXT,
  [Caption] TEXT,
  [Unit] TEXT,
  [DataExpr] TEXT,
  [DataExpr2] TEXT,
  [DataExpr3] TEXT,
  [Value] TEXT,
  [MinValue] DOUBLE,
  [MaxValue] DOUBLE,
  [NullValue] TEXT,
  [DecimalPlaces] INTEGER,
  [Factor] DOUBLE,
  [Char1] INTEGER,
  [Char2] INTEGER,
  [MaxChars] INTEGER,
  [RemChars] TEXT,
  [ValueMapper] TEXT,
  [Required] BIT DEFAULT 0,
  [Missing] BIT DEFAULT 0,
  [Type] TEXT,
  [Group] INTEGER,
  [DisplaySequence] INTEGER,
  [Key] BIT DEFAULT 0,
  [Mandatory] BIT DEFAULT 0,
  [Internal] BIT DEFAULT 0,
  [Code] TEXT,
  [RowSource] TEXT,
  [Expr] TEXT,
  [Active] BIT DEFAULT 0
);

CREATE VIEW qryImportGroups AS SELECT ImportGroups.*, ImportGroups.[Group] AS GroupSetup FROM ImportGroups;
CREATE VIEW qryImports AS SELECT Imports.*, Imports.Import AS ImportSetup FROM Imports;
CREATE VIEW qryImportColumns AS SELECT ImportColumns.*, ImportDefinitions.ImportId FROM ImportColumns INNER JOIN ImportDefinitions ON ImportColumns.TableId = ImportDefinitions.TableId;

-- One group and one import: a delimited-text file (first row holds the column names Point,X,Y,Z) into
-- the Points table of the demo database; each row gets a new PointId and project P1.
-- Type 10 CSVImport; DBType1 7 File, DBFormat1 100 CSVFile; DBType2 0, DBFormat2 20 CalraVan; SQLType 1 Insert.
INSERT INTO ImportGroups (GroupId, [Group], Description, Setup, Sequence) VALUES
  ('e1000000-0000-0000-0000-000000000001', 'Points', 'Point imports', NULL, 1);
INSERT INTO Imports (ImportId, GroupId, Import, Description, Setup, Sequence, Active, DefaultImport, Type,
  DBType1, DBFormat1, DBName1, LoadInMemory1, DecimalSymbol1, Delimiter1, HeaderRow1, DBType2, DBFormat2, DBName2, TestRows1, TestRows2) VALUES
  ('e2000000-0000-0000-0000-000000000001', 'e1000000-0000-0000-0000-000000000001', 'Points from CSV', 'Point, X, Y, Z in a comma separated file',
   NULL, 1, 1, 1, 10, 7, 100, '', 1, '.', ',', 1, 0, 20, 'CalraVanDemo', 100, 100);
INSERT INTO ImportDefinitions (TableId, ImportId, Sequence, Description, SQLType, SQLSource, Mapning, Table1, Table2, Active) VALUES
  ('e3000000-0000-0000-0000-000000000001', 'e2000000-0000-0000-0000-000000000001', 1, 'Points', 1, 1, 0, 'Data', 'Points', 1);
INSERT INTO ImportColumns (ColumnId, TableId, Sequence, [Column], DataExpr, Value, Required, Active) VALUES
  ('e4000000-0000-0000-0000-000000000001', 'e3000000-0000-0000-0000-000000000001', 1, 'PointId', '', '{New Guid}', 0, 1),
  ('e4000000-0000-0000-0000-000000000002', 'e3000000-0000-0000-0000-000000000001', 2, 'Point', 'Data.Point', NULL, 1, 1),
  ('e4000000-0000-0000-0000-000000000003', 'e3000000-0000-0000-0000-000000000001', 3, 'X', 'Data.X', NULL, 0, 1),
  ('e4000000-0000-0000-0000-000000000004', 'e3000000-0000-0000-0000-000000000001', 4, 'Y', 'Data.Y', NULL, 0, 1),
  ('e4000000-0000-0000-0000-000000000005', 'e3000000-0000-0000-0000-000000000001', 5, 'Z', 'Data.Z', NULL, 0, 1),
  ('e4000000-0000-0000-0000-000000000006', 'e3000000-0000-0000-0000-000000000001', 6, 'ProjectId', '', 'd1000000-0000-0000-0000-000000000001', 0, 1);
