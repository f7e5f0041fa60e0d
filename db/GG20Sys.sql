-- GG20Sys: SQLite schema of the program's system (sys.ConnectSystem) database, as its SQL and metaDB read it.
-- Run by db/create.sh into the DBServer stand-in's data folder (one file per DBShort).

CREATE TABLE [System] (
  [Setup] TEXT,
  [Version] TEXT
);
CREATE TABLE [sysDBFormats] (
  [DBFormat] TEXT PRIMARY KEY,
  [Description] TEXT,
  [Prefix] TEXT,
  [SeedDB] TEXT,
  [Version] TEXT,
  [Active] BIT,
  [Sequence] INTEGER
);
CREATE TABLE [sysTables] (
  [Table] TEXT PRIMARY KEY,
  [DBFormat] TEXT,
  [DBTable] TEXT,
  [DB] TEXT,
  [Caption] TEXT,
  [Description] TEXT,
  [Group] TEXT,
  [History] BIT,
  [Sequence] INTEGER,
  [Shadow] BIT
);
CREATE TABLE [sysRoles] (
  [Role] TEXT PRIMARY KEY,
  [DBFormat] TEXT,
  [Description] TEXT
);
CREATE TABLE [sysTableRoles] (
  [Table] TEXT,
  [Role] TEXT,
  [Administer] BIT,
  [Read] BIT,
  [Insert] BIT,
  [Update] BIT,
  [Delete] BIT,
  PRIMARY KEY ([Table], [Role])
);
CREATE TABLE [sysTableGroups] (
  [Table] TEXT,
  [Group] INTEGER,
  [Description] TEXT,
  [Sequence] INTEGER,
  [Expand] BIT,
  [Freeze] BIT,
  [Visible] BIT,
  PRIMARY KEY ([Table], [Group])
);
CREATE TABLE [sysTableGroupDescriptions] (
  [Setup] TEXT,
  [Table] TEXT,
  [Group] INTEGER,
  [Description] TEXT,
  PRIMARY KEY ([Setup], [Table], [Group])
);
CREATE TABLE [sysCntrls] (
  [ControlId] GUID PRIMARY KEY,
  [DBFormat] TEXT,
  [Control] TEXT,
  [Caption] TEXT,
  [Description] TEXT,
  [Unit] TEXT
);
CREATE TABLE [sysCntrlDescriptions] (
  [ControlId] GUID,
  [Setup] TEXT,
  [Caption] TEXT,
  [Description] TEXT,
  [Unit] TEXT,
  PRIMARY KEY ([ControlId], [Setup])
);
CREATE TABLE [sysTableColumns] (
  [Table] TEXT,
  [Column] TEXT,
  [Group] INTEGER,
  [ControlId] GUID,
  [Caption] TEXT,
  [Description] TEXT,
  [Unit] TEXT,
  [DataType] TEXT,
  [Size] INTEGER,
  [Precision] INTEGER,
  [Default] TEXT,
  [Format] TEXT,
  [RowSource] TEXT,
  [Widths] TEXT,
  [Width] INTEGER,
  [Height] INTEGER,
  [Code] TEXT,
  [ColumnType] INTEGER,
  [CheckSource] TEXT,
  [PTable] TEXT,
  [Sequence] INTEGER,
  [DisplaySequence] INTEGER,
  [Autonumber] BIT,
  [Check] BIT,
  [Combo] BIT,
  [Enabled] BIT,
  [Fill] BIT,
  [Frozen] BIT,
  [History] BIT,
  [Index] BIT,
  [Internal] BIT,
  [Key] BIT,
  [Locked] BIT,
  [Mandatory] BIT,
  [Remove] BIT,
  [Required] BIT,
  [Skip] BIT,
  [Unbound] BIT,
  [Visible] BIT,
  PRIMARY KEY ([Table], [Column])
);
CREATE TABLE [sysTableRelations] (
  [Table] TEXT,
  [Relation] TEXT,
  [Description] TEXT,
  [rTable] TEXT,
  [RelatedTable] TEXT,
  [Type] INTEGER,
  [Priority] INTEGER,
  [IndexName] TEXT,
  [CascadeDelete] BIT,
  [CascadeUpdate] BIT,
  [Enforce] BIT,
  [IsDisabled] BIT,
  [Remove] BIT,
  [Column0] TEXT,
  [rColumn0] TEXT,
  [Column1] TEXT,
  [rColumn1] TEXT,
  [Column2] TEXT,
  [rColumn2] TEXT,
  [Column3] TEXT,
  [rColumn3] TEXT,
  [Column4] TEXT,
  [rColumn4] TEXT,
  [Column5] TEXT,
  [rColumn5] TEXT,
  [Column6] TEXT,
  [rColumn6] TEXT,
  [Column7] TEXT,
  [rColumn7] TEXT,
  [Column8] TEXT,
  [rColumn8] TEXT,
  [Column9] TEXT,
  [rColumn9] TEXT,
  PRIMARY KEY ([Table], [Relation])
);
CREATE TABLE [sysViews] (
  [DBView] TEXT PRIMARY KEY,
  [DBFormat] TEXT,
  [View] TEXT,
  [Caption] TEXT,
  [Description] TEXT,
  [DB] TEXT,
  [PTable] TEXT,
  [Sequence] INTEGER,
  [SQL] TEXT,
  [SQLType] INTEGER
);
CREATE TABLE [Forms] (
  [FormId] GUID PRIMARY KEY,
  [DBFormat] TEXT,
  [FormName] TEXT,
  [Name] TEXT,
  [FormNo] INTEGER,
  [FormTitle] TEXT,
  [FormDescription] TEXT,
  [FormGroup] TEXT,
  [FormHelp] TEXT,
  [FormClass] TEXT,
  [FormType] INTEGER,
  [Table] TEXT,
  [DBTable] TEXT,
  [Description] TEXT,
  [Title] TEXT,
  [Setup] TEXT,
  [SQLSelect] TEXT,
  [SQLSelect2] TEXT,
  [SQLSelectDetail] TEXT,
  [SQLUpdate] TEXT,
  [SQLUpdate2] TEXT,
  [ReadOnly] BIT,
  [Expand] BIT,
  [Image] TEXT,
  [Url] TEXT,
  [UrlActive] BIT,
  [SplitView] BIT,
  [SplitDistance] INTEGER,
  [ColumnWidth] INTEGER,
  [DrawingId] GUID,
  [MBuilderId] GUID,
  [ReportId] GUID,
  [MapEdit] BIT,
  [MapLabelColumn] TEXT,
  [MapShapeType] INTEGER,
  [MapValueColumn] TEXT,
  [MapValueScale] DOUBLE,
  [MapWKTColumn] TEXT,
  [MapX1Column] TEXT,
  [MapX2Column] TEXT,
  [MapXColumn] TEXT,
  [MapXFactor] DOUBLE,
  [MapY1Column] TEXT,
  [MapY2Column] TEXT,
  [MapYColumn] TEXT,
  [MapYFactor] DOUBLE,
  [DateGroup] BIT,
  [GroupColumns] BIT,
  [GroupHeaders] BIT,
  [GroupRows] BIT,
  [ValueKeyList] TEXT,
  [ColumnGroup0] TEXT,
  [ColumnGroupActive0] BIT,
  [ColumnGroupMask0] TEXT,
  [ColumnGroup1] TEXT,
  [ColumnGroupActive1] BIT,
  [ColumnGroupMask1] TEXT,
  [ColumnGroup2] TEXT,
  [ColumnGroupActive2] BIT,
  [ColumnGroupMask2] TEXT,
  [ColumnGroup3] TEXT,
  [ColumnGroupActive3] BIT,
  [ColumnGroupMask3] TEXT,
  [ColumnGroup4] TEXT,
  [ColumnGroupActive4] BIT,
  [ColumnGroupMask4] TEXT,
  [ColumnGroup5] TEXT,
  [ColumnGroupActive5] BIT,
  [ColumnGroupMask5] TEXT,
  [ColumnGroup6] TEXT,
  [ColumnGroupActive6] BIT,
  [ColumnGroupMask6] TEXT,
  [ColumnGroup7] TEXT,
  [ColumnGroupActive7] BIT,
  [ColumnGroupMask7] TEXT,
  [ColumnGroup8] TEXT,
  [ColumnGroupActive8] BIT,
  [ColumnGroupMask8] TEXT,
  [ColumnGroup9] TEXT,
  [ColumnGroupActive9] BIT,
  [ColumnGroupMask9] TEXT,
  [RowGroup0] TEXT,
  [RowGroupActive0] BIT,
  [RowGroupMask0] TEXT,
  [RowGroupSort0] TEXT,
  [RowHeaderWidth0] INTEGER,
  [RowGroup1] TEXT,
  [RowGroupActive1] BIT,
  [RowGroupMask1] TEXT,
  [RowGroupSort1] TEXT,
  [RowHeaderWidth1] INTEGER,
  [RowGroup2] TEXT,
  [RowGroupActive2] BIT,
  [RowGroupMask2] TEXT,
  [RowGroupSort2] TEXT,
  [RowHeaderWidth2] INTEGER,
  [RowGroup3] TEXT,
  [RowGroupActive3] BIT,
  [RowGroupMask3] TEXT,
  [RowGroupSort3] TEXT,
  [RowHeaderWidth3] INTEGER,
  [RowGroup4] TEXT,
  [RowGroupActive4] BIT,
  [RowGroupMask4] TEXT,
  [RowGroupSort4] TEXT,
  [RowHeaderWidth4] INTEGER,
  [RowGroup5] TEXT,
  [RowGroupActive5] BIT,
  [RowGroupMask5] TEXT,
  [RowGroupSort5] TEXT,
  [RowHeaderWidth5] INTEGER,
  [RowGroup6] TEXT,
  [RowGroupActive6] BIT,
  [RowGroupMask6] TEXT,
  [RowGroupSort6] TEXT,
  [RowHeaderWidth6] INTEGER,
  [RowGroup7] TEXT,
  [RowGroupActive7] BIT,
  [RowGroupMask7] TEXT,
  [RowGroupSort7] TEXT,
  [RowHeaderWidth7] INTEGER,
  [RowGroup8] TEXT,
  [RowGroupActive8] BIT,
  [RowGroupMask8] TEXT,
  [RowGroupSort8] TEXT,
  [RowHeaderWidth8] INTEGER,
  [RowGroup9] TEXT,
  [RowGroupActive9] BIT,
  [RowGroupMask9] TEXT,
  [RowGroupSort9] TEXT,
  [RowHeaderWidth9] INTEGER,
  [RowGroup10] TEXT,
  [RowGroupActive10] BIT,
  [RowGroupMask10] TEXT,
  [RowGroupSort10] TEXT,
  [RowHeaderWidth10] INTEGER,
  [RowGroup11] TEXT,
  [RowGroupActive11] BIT,
  [RowGroupMask11] TEXT,
  [RowGroupSort11] TEXT,
  [RowHeaderWidth11] INTEGER,
  [RowGroup12] TEXT,
  [RowGroupActive12] BIT,
  [RowGroupMask12] TEXT,
  [RowGroupSort12] TEXT,
  [RowHeaderWidth12] INTEGER,
  [RowGroup13] TEXT,
  [RowGroupActive13] BIT,
  [RowGroupMask13] TEXT,
  [RowGroupSort13] TEXT,
  [RowHeaderWidth13] INTEGER,
  [RowGroup14] TEXT,
  [RowGroupActive14] BIT,
  [RowGroupMask14] TEXT,
  [RowGroupSort14] TEXT,
  [RowHeaderWidth14] INTEGER,
  [ValueAggregateFunction0] TEXT,
  [ValueColumn0] TEXT,
  [ValueFormat0] TEXT,
  [ValueMask0] TEXT,
  [ValueAggregateFunction1] TEXT,
  [ValueColumn1] TEXT,
  [ValueFormat1] TEXT,
  [ValueMask1] TEXT,
  [ValueAggregateFunction2] TEXT,
  [ValueColumn2] TEXT,
  [ValueFormat2] TEXT,
  [ValueMask2] TEXT,
  [ValueAggregateFunction3] TEXT,
  [ValueColumn3] TEXT,
  [ValueFormat3] TEXT,
  [ValueMask3] TEXT,
  [ValueAggregateFunction4] TEXT,
  [ValueColumn4] TEXT,
  [ValueFormat4] TEXT,
  [ValueMask4] TEXT
);
CREATE TABLE [Charts] (
  [ChartId] GUID PRIMARY KEY,
  [DBFormat] TEXT,
  [Chart] TEXT,
  [ChartName] TEXT,
  [ChartTitle] TEXT,
  [Title] TEXT
);
CREATE TABLE [FormConditions] (
  [ConditionId] GUID PRIMARY KEY,
  [FormId] GUID,
  [Sequence] INTEGER,
  [Condition] TEXT,
  [ConditionType] TEXT,
  [Description] TEXT,
  [Active] BIT,
  [TestColumn] TEXT,
  [TestValue1] TEXT,
  [TestValue2] TEXT,
  [TestValues] TEXT,
  [TestValueColumn1] TEXT,
  [TestValueColumn2] TEXT,
  [TargetColumn] TEXT,
  [RestrictColumn] TEXT,
  [RestrictValues] TEXT,
  [CellBackColor] INTEGER,
  [CellBackColorColumn] TEXT,
  [CellForeColor] INTEGER,
  [CellForeColorColumn] TEXT,
  [RowBackColor] INTEGER,
  [RowBackColorColumn] TEXT,
  [RowForeColor] INTEGER,
  [RowForeColorColumn] TEXT,
  [VB] TEXT
);
CREATE TABLE [Tools] (
  [ToolId] GUID PRIMARY KEY,
  [FormId] GUID,
  [DBFormat] TEXT,
  [Tool] TEXT,
  [ToolNo] INTEGER,
  [ToolName] TEXT,
  [Description] TEXT,
  [Active] BIT,
  [FormRefresh] BIT,
  [FormSave] BIT,
  [Sequence] INTEGER,
  [ToolDataType] INTEGER,
  [ToolEventType] INTEGER,
  [VB] TEXT
);
CREATE TABLE [ToolDescriptions] (
  [ToolId] GUID,
  [Setup] TEXT,
  [Tool] TEXT,
  [ToolName] TEXT,
  [Description] TEXT,
  PRIMARY KEY ([ToolId], [Setup])
);
CREATE TABLE [Pages] (
  [PageId] GUID PRIMARY KEY,
  [DBFormat] TEXT,
  [PageNo] INTEGER,
  [PageName] TEXT,
  [PageTitle] TEXT,
  [PageDescription] TEXT,
  [Name] TEXT,
  [Title] TEXT,
  [Description] TEXT,
  [Sequence] INTEGER,
  [FormRelationId] GUID,
  [FormRelationSearchId] GUID,
  [sPageId] GUID,
  [Left] INTEGER,
  [Top] INTEGER,
  [Width] INTEGER,
  [Height] INTEGER,
  [SplitView] BIT,
  [SplitDistance] INTEGER,
  [Url] TEXT,
  [DBPath] TEXT,
  [DefaultFont] TEXT,
  [DefaultFontSize] INTEGER,
  [AutonumberColumnsColor] INTEGER,
  [InActiveRowsColor] INTEGER,
  [InternalColumnsColor] INTEGER,
  [KeyColumnsColor] INTEGER,
  [LockedColumnsColor] INTEGER,
  [MandatoryColumnsColor] INTEGER,
  [RequiredColumnsColor] INTEGER,
  [UpdatedFieldsColor] INTEGER,
  [LicenseNo] TEXT,
  [LicenseNeeded] BIT,
  [LicenseWanted] BIT,
  [LicenseStart] DATETIME,
  [LicenseEnd] DATETIME
);
CREATE TABLE [PageDescriptions] (
  [PageId] GUID,
  [Setup] TEXT,
  [PageName] TEXT,
  [PageTitle] TEXT,
  [Description] TEXT,
  PRIMARY KEY ([PageId], [Setup])
);
CREATE TABLE [FormRelations] (
  [FormRelationId] GUID PRIMARY KEY,
  [sFormRelationId] GUID,
  [uFormRelationId] GUID,
  [DBFormat] TEXT,
  [FormId] GUID,
  [ChartId] GUID,
  [ExprId] GUID,
  [Sequence] INTEGER,
  [Folder] BIT,
  [Bold] BIT,
  [Italic] BIT,
  [Color] INTEGER,
  [Expand] BIT,
  [Active] BIT,
  [Remark] TEXT
);
CREATE TABLE [foPages] (
  [PageId] GUID PRIMARY KEY,
  [DBFormat] TEXT
);
CREATE TABLE [Reports] (
  [ReportId] GUID PRIMARY KEY,
  [DBFormat] TEXT,
  [Sequence] INTEGER,
  [Report] TEXT,
  [Description] TEXT,
  [Title] TEXT,
  [FileMask] TEXT,
  [Setup] TEXT,
  [SQLSelect] TEXT,
  [SectionTitle] TEXT,
  [DisplayHeader] BIT,
  [DisplaySectionNumbers] BIT,
  [DisplayToc] BIT,
  [PageSizeId] GUID,
  [TitleStyleId] GUID,
  [SectionTitleStyleId] GUID,
  [BodyStyleId] GUID,
  [DisplayParameters] BIT,
  [ParameterStyleId] GUID,
  [Locked] BIT
);
CREATE TABLE [ReportDescriptions] (
  [ReportId] GUID,
  [Setup] TEXT,
  [Report] TEXT,
  [Title] TEXT,
  PRIMARY KEY ([ReportId], [Setup])
);
CREATE TABLE [ReportHeader] (
  [HeaderId] GUID PRIMARY KEY,
  [ReportId] GUID,
  [HeaderText] TEXT,
  [HeaderStyleId] GUID,
  [PageText] TEXT,
  [PageStyleId] GUID,
  [LogoWidth] DOUBLE,
  [LogoHeight] DOUBLE,
  [LogoDisplay] BIT,
  [Active] BIT
);
CREATE TABLE [ReportFooter] (
  [FooterId] GUID PRIMARY KEY,
  [ReportId] GUID,
  [FooterText] TEXT,
  [FooterStyleId] GUID,
  [PageText] TEXT,
  [PageStyleId] GUID,
  [LogoWidth] DOUBLE,
  [LogoHeight] DOUBLE,
  [LogoDisplay] BIT,
  [Active] BIT
);
CREATE TABLE [ReportBlocks] (
  [BlockId] GUID PRIMARY KEY,
  [DBFormat] TEXT,
  [Sequence] INTEGER,
  [BlockName] TEXT,
  [Description] TEXT,
  [Locked] BIT
);
CREATE TABLE [ReportBlockReferences] (
  [ReportBlockId] GUID PRIMARY KEY,
  [ReportId] GUID,
  [BlockId] GUID,
  [Active] BIT
);
CREATE TABLE [ReportTables] (
  [TableId] GUID PRIMARY KEY,
  [BlockId] GUID,
  [TableName] TEXT,
  [Title] TEXT,
  [Info] TEXT,
  [TableTypeId] INTEGER,
  [SQLSelect] TEXT,
  [NoDataText] TEXT,
  [NewPage] BIT,
  [Shrink] BIT,
  [PageSizeId] GUID,
  [TitleStyleId] GUID,
  [TableStyleId] GUID,
  [CaptionStyleId] GUID,
  [CaptionWidth] DOUBLE,
  [DisplayCaptions] BIT,
  [UnitStyleId] GUID,
  [UnitWidth] DOUBLE,
  [DisplayUnits] BIT,
  [ValueStyleId] GUID,
  [ValueWidth] DOUBLE,
  [MaxColumns] INTEGER,
  [ChartId] GUID,
  [MapId] GUID,
  [DrawingId] GUID,
  [RowCount] INTEGER,
  [ColumnCount] INTEGER,
  [ImageWidth] DOUBLE,
  [ImageHeight] DOUBLE
);
CREATE TABLE [ReportTableReferences] (
  [ReportTableId] GUID PRIMARY KEY,
  [ReportId] GUID,
  [TableId] GUID,
  [sTableId] GUID,
  [Sequence] INTEGER,
  [Active] BIT
);
CREATE TABLE [ReportColumns] (
  [ColumnId] GUID PRIMARY KEY,
  [TableId] GUID,
  [Sequence] INTEGER,
  [ControlId] GUID,
  [ColumnName] TEXT,
  [DataType] TEXT,
  [ColumnType] INTEGER,
  [Caption] TEXT,
  [CaptionStyleId] GUID,
  [Unit] TEXT,
  [UnitStyleId] GUID,
  [ValueStyleId] GUID,
  [MaxLength] INTEGER,
  [Width] DOUBLE,
  [Height] DOUBLE,
  [Format] TEXT,
  [ValueMask] TEXT,
  [ShowDuplicates] BIT,
  [RowSource] TEXT,
  [ShowListValue] BIT,
  [NullValueText] TEXT,
  [NullValueStyleId] GUID,
  [NewPageOnBreak] BIT,
  [Active] BIT
);
CREATE TABLE [ReportConditions] (
  [ConditionId] GUID PRIMARY KEY,
  [TableId] GUID,
  [Sequence] INTEGER,
  [Condition] TEXT,
  [Description] TEXT,
  [ConditionType] INTEGER,
  [TestColumn] TEXT,
  [TestValue1] TEXT,
  [TestValue2] TEXT,
  [TestValueColumn1] TEXT,
  [TestValueColumn2] TEXT,
  [TestValues] TEXT,
  [RowForeColor] INTEGER,
  [RowForeColorColumn] TEXT,
  [RowBackColor] INTEGER,
  [RowBackColorColumn] TEXT,
  [CellForeColor] INTEGER,
  [CellForeColorColumn] TEXT,
  [CellBackColor] INTEGER,
  [CellBackColorColumn] TEXT,
  [VB] TEXT,
  [Active] BIT
);
CREATE VIEW qryReportColumns AS SELECT ReportColumns.*, ReportTables.BlockId FROM ReportColumns INNER JOIN ReportTables ON ReportColumns.TableId = ReportTables.TableId;
CREATE VIEW qryReportConditions AS SELECT ReportConditions.*, ReportTables.BlockId FROM ReportConditions INNER JOIN ReportTables ON ReportConditions.TableId = ReportTables.TableId;
CREATE TABLE [ReportPageSizes] (
  [PageSizeId] GUID PRIMARY KEY,
  [PageSizeName] TEXT,
  [PageSize] INTEGER,
  [Orientation] INTEGER,
  [LeftMargin] DOUBLE,
  [RightMargin] DOUBLE,
  [TopMargin] DOUBLE,
  [BottomMargin] DOUBLE,
  [FooterHeight] DOUBLE,
  [HeaderHeight] DOUBLE
);
CREATE TABLE [ReportStyles] (
  [StyleId] GUID PRIMARY KEY,
  [Style] TEXT,
  [StyleType] INTEGER,
  [FontFamily] TEXT,
  [FontSize] DOUBLE,
  [FontSizeExcel] DOUBLE,
  [FontForegroundColor] INTEGER,
  [FontBackgroundColor] INTEGER,
  [FontWeightBold] BIT,
  [FontStyleItalic] BIT,
  [TableBackgroundColor] INTEGER,
  [TableBorderColor] INTEGER,
  [TableBorderThickness] DOUBLE,
  [TableCellBackgroundColor] INTEGER,
  [TableCellBorderColor] INTEGER,
  [TableCellBorderThickness] DOUBLE,
  [TableCellWrap] BIT
);
CREATE TABLE [Log] (
  [SessionId] GUID PRIMARY KEY,
  [UserId] GUID,
  [UserMail] TEXT,
  [Version] TEXT,
  [LogDate] DATETIME
);

CREATE VIEW qryDBFormats AS SELECT * FROM sysDBFormats;
CREATE VIEW qryDBTables AS SELECT * FROM sysTables;
CREATE VIEW qryDBRoles AS SELECT * FROM sysRoles;
CREATE VIEW qryDBTableRoles AS SELECT sysTableRoles.*, sysTables.DBFormat, sysTables.DBTable FROM sysTableRoles INNER JOIN sysTables ON sysTableRoles.[Table] = sysTables.[Table];
CREATE VIEW qryDBGroups AS SELECT sysTableGroups.*, sysTables.DBFormat, sysTables.DBTable FROM sysTableGroups INNER JOIN sysTables ON sysTableGroups.[Table] = sysTables.[Table];
CREATE VIEW qryDBColumns AS SELECT sysTableColumns.*, sysTables.DBFormat, sysTables.DBTable, sysCntrls.Control, sysCntrls.Caption AS CntrlCaption, sysCntrls.Unit AS CntrlUnit FROM (sysTableColumns INNER JOIN sysTables ON sysTableColumns.[Table] = sysTables.[Table]) LEFT JOIN sysCntrls ON sysTableColumns.ControlId = sysCntrls.ControlId;
CREATE VIEW qryDBRelations AS SELECT sysTableRelations.*, sysTables.DBFormat FROM sysTableRelations INNER JOIN sysTables ON sysTableRelations.[Table] = sysTables.[Table];
CREATE VIEW qryDBViews AS SELECT * FROM sysViews;
CREATE VIEW qryForms AS SELECT * FROM Forms;
CREATE VIEW qryCharts AS SELECT * FROM Charts;
CREATE VIEW qryFormConditions AS SELECT FormConditions.*, Forms.DBFormat AS DBFormat1 FROM FormConditions INNER JOIN Forms ON FormConditions.FormId = Forms.FormId;
CREATE VIEW qryTools AS SELECT Tools.*, Forms.DBFormat AS DBFormat1 FROM Tools INNER JOIN Forms ON Tools.FormId = Forms.FormId;
CREATE VIEW qryPages AS SELECT * FROM Pages;
CREATE VIEW qryFormRelations AS SELECT FormRelations.*, Forms.FormName FROM FormRelations LEFT JOIN Forms ON FormRelations.FormId = Forms.FormId;

-- The rows the main window needs: one database format, one table with its columns, one form and one page.
INSERT INTO System (Setup, Version) VALUES ('DK', '20.04.41');
INSERT INTO sysDBFormats (DBFormat, Description, Prefix, SeedDB, Version, Active, Sequence) VALUES ('CalraVan', 'CalraVan', 'CV', '', '20.04.41', 1, 1);
INSERT INTO sysTables ([Table], DBFormat, DBTable, Caption, Description, [Group], History, Sequence, Shadow) VALUES ('Points', 'CalraVan', 'Points', 'Points', 'Points', 'Points', 0, 1, 0);
INSERT INTO sysTableGroups ([Table], [Group], Description, Sequence, Expand, Freeze, Visible) VALUES ('Points', 1, 'Points', 1, 1, 0, 1);
INSERT INTO sysTableGroupDescriptions (Setup, [Table], [Group], Description) VALUES ('DK', 'Points', 1, 'Boringer'), ('UK', 'Points', 1, 'Points'), ('US', 'Points', 1, 'Points');
INSERT INTO sysCntrls (ControlId, DBFormat, Control, Caption, Description, Unit) VALUES ('c0000000-0000-0000-0000-000000000001', 'CalraVan', 'PointId', 'Id', 'Id', '');
INSERT INTO sysCntrlDescriptions (ControlId, Setup, Caption, Description, Unit) VALUES ('c0000000-0000-0000-0000-000000000001', 'DK', 'Id', 'Id', '');
INSERT INTO sysCntrlDescriptions (ControlId, Setup, Caption, Description, Unit) VALUES ('c0000000-0000-0000-0000-000000000001', 'UK', 'Id', 'Id', '');
INSERT INTO sysCntrlDescriptions (ControlId, Setup, Caption, Description, Unit) VALUES ('c0000000-0000-0000-0000-000000000001', 'US', 'Id', 'Id', '');
INSERT INTO sysTableColumns ([Table], [Column], [Group], ControlId, Caption, Description, DataType, Size, Sequence, DisplaySequence, Width, Key, Autonumber, Visible, Enabled, Locked, Mandatory, Required) VALUES ('Points', 'PointId', 1, 'c0000000-0000-0000-0000-000000000001', 'Id', 'Id', 'Guid', 0, 1, 1, 100, 1, 0, 1, 1, 0, 1, 1);
INSERT INTO sysCntrls (ControlId, DBFormat, Control, Caption, Description, Unit) VALUES ('c0000000-0000-0000-0000-000000000002', 'CalraVan', 'Point', 'Point', 'Point', '');
INSERT INTO sysCntrlDescriptions (ControlId, Setup, Caption, Description, Unit) VALUES ('c0000000-0000-0000-0000-000000000002', 'DK', 'Point', 'Point', '');
INSERT INTO sysCntrlDescriptions (ControlId, Setup, Caption, Description, Unit) VALUES ('c0000000-0000-0000-0000-000000000002', 'UK', 'Point', 'Point', '');
INSERT INTO sysCntrlDescriptions (ControlId, Setup, Caption, Description, Unit) VALUES ('c0000000-0000-0000-0000-000000000002', 'US', 'Point', 'Point', '');
INSERT INTO sysTableColumns ([Table], [Column], [Group], ControlId, Caption, Description, DataType, Size, Sequence, DisplaySequence, Width, Key, Autonumber, Visible, Enabled, Locked, Mandatory, Required) VALUES ('Points', 'Point', 1, 'c0000000-0000-0000-0000-000000000002', 'Point', 'Point', 'String', 50, 2, 2, 100, 0, 0, 1, 1, 0, 1, 1);
INSERT INTO sysCntrls (ControlId, DBFormat, Control, Caption, Description, Unit) VALUES ('c0000000-0000-0000-0000-000000000003', 'CalraVan', 'X', 'X', 'X', 'm');
INSERT INTO sysCntrlDescriptions (ControlId, Setup, Caption, Description, Unit) VALUES ('c0000000-0000-0000-0000-000000000003', 'DK', 'X', 'X', 'm');
INSERT INTO sysCntrlDescriptions (ControlId, Setup, Caption, Description, Unit) VALUES ('c0000000-0000-0000-0000-000000000003', 'UK', 'X', 'X', 'm');
INSERT INTO sysCntrlDescriptions (ControlId, Setup, Caption, Description, Unit) VALUES ('c0000000-0000-0000-0000-000000000003', 'US', 'X', 'X', 'm');
INSERT INTO sysTableColumns ([Table], [Column], [Group], ControlId, Caption, Description, DataType, Size, Sequence, DisplaySequence, Width, Key, Autonumber, Visible, Enabled, Locked, Mandatory, Required) VALUES ('Points', 'X', 1, 'c0000000-0000-0000-0000-000000000003', 'X', 'X', 'Double', 0, 3, 3, 100, 0, 0, 1, 1, 0, 0, 0);
INSERT INTO sysCntrls (ControlId, DBFormat, Control, Caption, Description, Unit) VALUES ('c0000000-0000-0000-0000-000000000004', 'CalraVan', 'Y', 'Y', 'Y', 'm');
INSERT INTO sysCntrlDescriptions (ControlId, Setup, Caption, Description, Unit) VALUES ('c0000000-0000-0000-0000-000000000004', 'DK', 'Y', 'Y', 'm');
INSERT INTO sysCntrlDescriptions (ControlId, Setup, Caption, Description, Unit) VALUES ('c0000000-0000-0000-0000-000000000004', 'UK', 'Y', 'Y', 'm');
INSERT INTO sysCntrlDescriptions (ControlId, Setup, Caption, Description, Unit) VALUES ('c0000000-0000-0000-0000-000000000004', 'US', 'Y', 'Y', 'm');
INSERT INTO sysTableColumns ([Table], [Column], [Group], ControlId, Caption, Description, DataType, Size, Sequence, DisplaySequence, Width, Key, Autonumber, Visible, Enabled, Locked, Mandatory, Required) VALUES ('Points', 'Y', 1, 'c0000000-0000-0000-0000-000000000004', 'Y', 'Y', 'Double', 0, 4, 4, 100, 0, 0, 1, 1, 0, 0, 0);
INSERT INTO sysCntrls (ControlId, DBFormat, Control, Caption, Description, Unit) VALUES ('c0000000-0000-0000-0000-000000000005', 'CalraVan', 'Z', 'Z', 'Z', 'm');
INSERT INTO sysCntrlDescriptions (ControlId, Setup, Caption, Description, Unit) VALUES ('c0000000-0000-0000-0000-000000000005', 'DK', 'Z', 'Z', 'm');
INSERT INTO sysCntrlDescriptions (ControlId, Setup, Caption, Description, Unit) VALUES ('c0000000-0000-0000-0000-000000000005', 'UK', 'Z', 'Z', 'm');
INSERT INTO sysCntrlDescriptions (ControlId, Setup, Caption, Description, Unit) VALUES ('c0000000-0000-0000-0000-000000000005', 'US', 'Z', 'Z', 'm');
INSERT INTO sysTableColumns ([Table], [Column], [Group], ControlId, Caption, Description, DataType, Size, Sequence, DisplaySequence, Width, Key, Autonumber, Visible, Enabled, Locked, Mandatory, Required) VALUES ('Points', 'Z', 1, 'c0000000-0000-0000-0000-000000000005', 'Z', 'Z', 'Double', 0, 5, 5, 100, 0, 0, 1, 1, 0, 0, 0);
INSERT INTO sysTableRelations ([Table], Relation, Description, Type, Column0, Enforce, CascadeDelete, CascadeUpdate, Remove) VALUES ('Points', 'Points_PrimaryKey', 'Points', 0, 'PointId', 1, 0, 0, 0);
INSERT INTO Forms (FormId, DBFormat, FormName, FormNo, FormTitle, FormDescription, FormType, [Table], DBTable, Description, Title, SQLSelect, SQLUpdate, ReadOnly, Expand) VALUES ('f0000000-0000-0000-0000-000000000001', 'CalraVan', 'Points', 1, 'Points', 'Points', 0, 'Points', 'Points', 'Points', 'Points', 'SELECT * FROM Points ORDER BY Point', 'SELECT TOP 1 * FROM Points', 0, 1);
INSERT INTO Pages (PageId, DBFormat, PageNo, PageName, PageTitle, PageDescription, Name, Title, Description, Sequence, FormRelationId, SplitView, SplitDistance) VALUES ('a0000000-0000-0000-0000-000000000001', 'CalraVan', 1, 'Points', 'Points', 'Points', 'Points', 'Points', 'Points', 1, 'b0000000-0000-0000-0000-000000000001', 0, 200);
INSERT INTO PageDescriptions (PageId, Setup, PageName, PageTitle, Description) VALUES ('a0000000-0000-0000-0000-000000000001', 'DK', 'Boringer', 'Boringer', 'Boringer'), ('a0000000-0000-0000-0000-000000000001', 'UK', 'Points', 'Points', 'Points'), ('a0000000-0000-0000-0000-000000000001', 'US', 'Points', 'Points', 'Points');
INSERT INTO FormRelations (FormRelationId, sFormRelationId, DBFormat, FormId, Sequence, Folder, Bold, Italic, Expand, Active, Remark) VALUES ('b0000000-0000-0000-0000-000000000001', NULL, 'CalraVan', NULL, 1, 1, 1, 0, 1, 1, ''), ('b0000000-0000-0000-0000-000000000002', 'b0000000-0000-0000-0000-000000000001', 'CalraVan', 'f0000000-0000-0000-0000-000000000001', 1, 0, 0, 0, 1, 1, '');
CREATE TABLE [Logo] (
  [LogoImage] TEXT
);
