' Builds a small system database as a DataSet: one format, two tables, their display groups, five
' columns and one page. It saves this with its schema to a temporary XML file for metaDB and
' metaDBQuery to read. Every test calls WriteSystemDatabase first. AddTable turns "Name:Type"
' strings into typed columns, and the named relations added at the end link the format to its
' tables, groups, columns and pages. Dispose deletes the file after each test.
Imports System.IO
Imports MetaDataUtilities2
Imports Xunit

''' <summary>
''' A format described in the system database's tables and relations (as metaDB.Load reads them),
''' written by the test with WriteXml and read back by metaDB.
''' </summary>
Public Class metaDBTests
    Implements IDisposable

    Private ReadOnly SystemFile As String = Path.Combine(Path.GetTempPath(), "metaDBTests" & Guid.NewGuid.ToString("N") & ".xml")

    Public Sub Dispose() Implements IDisposable.Dispose
        File.Delete(SystemFile)
    End Sub

    ''' <summary>
    ''' Each spec is "Name" or "Name:Type". "Sequence:Int32" becomes an Int32 column through
    ''' Type.GetType("System.Int32"); a bare name becomes a String column.
    ''' </summary>
    Private Shared Function AddTable(DSet As DataSet, Name As String, ParamArray Columns As String()) As DataTable
        Dim T As DataTable = DSet.Tables.Add(Name)
        For Each C As String In Columns
            Dim Parts As String() = C.Split(":"c)
            T.Columns.Add(Parts(0), If(Parts.Length > 1, Type.GetType("System." & Parts(1)), GetType(String)))
        Next
        Return T
    End Function

    Private Function WriteSystemDatabase() As String
        Dim DSet As New DataSet("System")
        AddTable(DSet, "System", "Setup").Rows.Add("DK")
        ' Prefix GG$ begins the internal table names GG$Boreholes and GG$Samples below, while
        ' DBTable holds the plain names used in queries.
        AddTable(DSet, "sysDBFormats", "DBFormat", "Description", "Prefix", "SeedDB", "Version").Rows.Add("Boreholes", "Borehole data", "GG$", "", "3")
        Dim Tables = AddTable(DSet, "sysTables", "DBFormat", "Table", "DBTable", "Caption", "Description", "Group", "Sequence:Int32", "History:Boolean", "Shadow:Boolean", "DB")
        ' Sequence 1 and 2 fix the table order that the test expects back: Boreholes, then
        ' Samples.
        Tables.Rows.Add("Boreholes", "GG$Boreholes", "Boreholes", "Borehole", "Drilled holes", "", 1, False, False, "")
        Tables.Rows.Add("Boreholes", "GG$Samples", "Samples", "Sample", "", "", 2, False, False, "")
        Dim Groups = AddTable(DSet, "sysTableGroups", "Table", "Group:Int32", "Description", "Expand:Boolean", "Visible:Boolean", "Freeze:Boolean")
        ' Both tables use group 1, which DBGroupColumns matches to columns by Table and Group
        ' together.
        Groups.Rows.Add("GG$Boreholes", 1, "Main", True, True, False)
        Groups.Rows.Add("GG$Samples", 1, "Main", True, True, False)
        Dim Columns = AddTable(DSet, "sysTableColumns", "Table", "Group:Int32", "ControlId:Guid", "Column", "Caption", "CntrlCaption", "Description",
            "Unit", "CntrlUnit", "DataType", "Size:Int32", "Precision:Int32", "Format", "RowSource", "CheckSource", "Code", "ColumnType:Int32", "PTable",
            "Sequence:Int32", "DisplaySequence:Int32", "Key:Boolean", "Mandatory:Boolean", "Required:Boolean", "Autonumber:Boolean", "Index:Boolean",
            "Internal:Boolean", "Unbound:Boolean", "Visible:Boolean", "Enabled:Boolean", "Locked:Boolean", "Skip:Boolean", "Width:Int32", "Widths",
            "Height:Int32", "Frozen:Boolean", "Fill:Boolean", "Combo:Boolean", "Check:Boolean", "History:Boolean", "Default", "Remove:Boolean")
        ' Each array holds the table, column name, caption, data type, key flag and skip flag.
        ' Both BoreholeId columns are keys, and Note is the only skipped column.
        For Each C In {({"GG$Boreholes", "BoreholeId", "Id", "Guid", "True", "False"}), ({"GG$Boreholes", "BoreholeNo", "Borehole no.", "String", "False", "False"}),
                       ({"GG$Samples", "BoreholeId", "Borehole", "Guid", "True", "False"}), ({"GG$Samples", "Depth", "Depth", "Double", "False", "False"}),
                       ({"GG$Samples", "Note", "Note", "String", "False", "True"})}
            ' Values follow the sysTableColumns column order. Sequence is the row count plus one,
            ' so the five columns get 1 to 5. The key flag fills both Key and Mandatory, the skip
            ' flag fills Skip, and every column is Visible and Enabled.
            Columns.Rows.Add(C(0), 1, Guid.NewGuid, C(1), C(2), "", "", "", "", C(3), 0, 0, "", "", "", "", 0, "",
                Columns.Rows.Count + 1, 0, CBool(C(4)), CBool(C(4)), False, False, False, False, False, True, True, False, CBool(C(5)), 100, "", 15,
                False, False, False, False, False, "", False)
        Next
        Dim Pages = AddTable(DSet, "Pages", "DBFormat", "PageId:Guid", "PageNo:Int32", "sPageId:Guid", "PageName", "Name", "PageTitle", "Title",
            "PageDescription", "Description", "DBPath", "Url", "FormRelationId:Guid", "FormRelationSearchId:Guid", "DefaultFont", "DefaultFontSize:Int32",
            "Left:Int32", "Top:Int32", "Width:Int32", "Height:Int32", "SplitView:Int32", "SplitDistance:Int32", "KeyColumnsColor", "AutonumberColumnsColor",
            "MandatoryColumnsColor", "RequiredColumnsColor", "LockedColumnsColor", "InternalColumnsColor", "InActiveRowsColor", "UpdatedFieldsColor")
        ' Only the first seven page columns are given; the rest stay DBNull. The test expects the
        ' page's Name to be Wells, which is given only as PageName.
        Pages.Rows.Add("Boreholes", Guid.NewGuid, 1, Guid.Empty, "Wells", "", "Wells and samples")
        ' These tables stay empty, but each of them except FormRelations is an end of a relation
        ' created below.
        Dim Roles = AddTable(DSet, "sysRoles", "DBFormat", "Role")
        Dim TableRoles = AddTable(DSet, "sysTableRoles", "Table", "Role")
        Dim Relations = AddTable(DSet, "sysTableRelations", "Table", "rTable")
        Dim Views = AddTable(DSet, "sysViews", "DBFormat", "DBView")
        Dim Forms = AddTable(DSet, "Forms", "DBFormat", "FormId:Guid")
        Dim Charts = AddTable(DSet, "Charts", "DBFormat")
        AddTable(DSet, "FormRelations", "FormRelationId:Guid", "sFormRelationId:Guid")

        Dim Formats As DataColumn = DSet.Tables("sysDBFormats").Columns("DBFormat")
        ' Each relation pairs a parent column with a child column of the same type. Here every
        ' single-column key is a String.
        DSet.Relations.Add("DBFormatTables", Formats, Tables.Columns("DBFormat"))
        DSet.Relations.Add("DBFormatRoles", Formats, Roles.Columns("DBFormat"))
        DSet.Relations.Add("DBTableRoles", Tables.Columns("Table"), TableRoles.Columns("Table"))
        DSet.Relations.Add("DBTableGroups", Tables.Columns("Table"), Groups.Columns("Table"))
        ' False adds the relation without a constraint, so sysTableGroups needs no unique key over
        ' Table and Group, which both tables share as GG$…/1.
        DSet.Relations.Add("DBGroupColumns", {Groups.Columns("Table"), Groups.Columns("Group")}, {Columns.Columns("Table"), Columns.Columns("Group")}, False)
        DSet.Relations.Add("DBTableRelations", Tables.Columns("Table"), Relations.Columns("Table"))
        DSet.Relations.Add("DBFormatViews", Formats, Views.Columns("DBFormat"))
        DSet.Relations.Add("DBFormatPages", Formats, Pages.Columns("DBFormat"))
        DSet.Relations.Add("DBFormatForms", Formats, Forms.Columns("DBFormat"))
        DSet.Relations.Add("DBFormatCharts", Formats, Charts.Columns("DBFormat"))
        ' WriteSchema keeps the column types and relations in the file, so metaDB reads back the
        ' same structure.
        DSet.WriteXml(SystemFile, XmlWriteMode.WriteSchema)
        Return SystemFile
    End Function

    <Fact>
    Public Sub AFormatIsLoadedWithItsTablesColumnsAndPages()
        Dim M As New metaDB(WriteSystemDatabase())

        Assert.Equal("Boreholes", M.DBFormat)
        Assert.Equal("GG$", M.Prefix)
        Assert.Equal("DK", M.Setup)
        ' Tables come back in Sequence order under their DBTable names, while Table keeps the
        ' prefixed name.
        Assert.Equal({"Boreholes", "Samples"}, M.metaDBTables.Select(Function(T) T.DBTable))
        Dim Samples As metaDBTable = M.metaDBTables(M.IndexOfTable("Samples"))
        Assert.Equal("GG$Samples", Samples.Table)
        Assert.Equal({"BoreholeId", "Depth", "Note"}, Samples.MetaDBColumns.Select(Function(C) C.Column))
        ' The first column in Sequence order, BoreholeId, carries the key flag.
        Assert.True(Samples.MetaDBColumns(0).Key)
        ' A skipped column stays in the table but is left out of its display group.
        Assert.Equal({"BoreholeId", "Depth"}, Assert.Single(Samples.MetaDBTableGroups).metaDBColumns.Select(Function(C) C.Column))
        Assert.Equal("Wells", Assert.Single(M.metaPages).Name)
    End Sub

    <Fact>
    Public Sub ASelectIsTakenApartIntoTablesJoinItemsAndCriteria()
        Dim M As New metaDB(WriteSystemDatabase())
        Dim Q As New metaDBQuery(M, "SELECT b.BoreholeNo, s.Depth FROM Boreholes b INNER JOIN Samples s ON b.BoreholeId = s.BoreholeId " &
                                    "WHERE s.Depth > 5 OR s.Depth IS NULL ORDER BY s.Depth DESC")
        ' An empty SQLErrors means the whole statement was parsed.
        Assert.Equal("", Q.SQLErrors)
        Assert.Equal(metaDBQuery.QueryType.SelectQuery, Q.Type)
        Assert.Equal({"Boreholes", "Samples"}, Q.MetaDBTables.Select(Function(T) T.DBTable))
        Dim J As metaDBQueryJoin = Assert.Single(Q.MetaDBQueryJoins)
        Assert.Equal(metaDBQueryJoin.JoinType.InnerJoin, J.Type)
        ' The join names its left side by alias but its right side by table name. Expr keeps the
        ' ON condition as written.
        Assert.Equal("b", J.LeftTableAlias)
        Assert.Equal("Samples", J.RightTable)
        Assert.Equal("b.BoreholeId = s.BoreholeId", J.Expr)

        ' Items are matched on the bare column name; the alias s is dropped from Expr and resolved
        ' to the Samples table.
        Dim Depth As metaDBQueryItem = Q.MetaDBQueryItems.Single(Function(I) I.Expr = "Depth")
        Assert.Equal("Samples", Depth.DBTable)
        Assert.Equal("Depth", Depth.Caption)
        ' Each OR branch fills the next value slot of the same item.
        Assert.Equal("> 5", Depth.Value1)
        Assert.Equal("IS NULL ", Depth.Value2)
        Assert.Equal(metaDBQueryItem.SQLSortType.Descending, CType(Depth.SortType, metaDBQueryItem.SQLSortType))
        ' The text is written again from the parts; Depth is a reserved word and gets brackets.
        Assert.Equal("SELECT b.BoreholeNo, s.[Depth] FROM (Boreholes AS b INNER JOIN Samples AS s ON (b.BoreholeId = s.BoreholeId)) " &
                     "WHERE (s.[Depth] > 5) OR (s.[Depth] IS NULL) ORDER BY s.[Depth] DESC", Q.SQLString)
    End Sub

    <Fact>
    Public Sub ParseErrorsAndUnionsAreReportedAndLeaveTheTextAlone()
        Dim M As New metaDB(WriteSystemDatabase())
        ' A WHERE with nothing after it fails to parse, and the error text begins with "Column: ".
        Dim Q As New metaDBQuery(M, "SELECT * FROM Boreholes WHERE")
        Assert.StartsWith("Column: ", Q.SQLErrors)
        ' After a failed parse, SQLString is the input unchanged, not text rebuilt from parts.
        Assert.Equal("SELECT * FROM Boreholes WHERE", Q.SQLString)

        Q = New metaDBQuery(M, "SELECT BoreholeNo FROM Boreholes UNION SELECT Note FROM Samples")
        ' A UNION is not taken apart: the query is flagged as unparseable and has no items.
        Assert.True(Q.UnParseable)
        Assert.Empty(Q.MetaDBQueryItems)
    End Sub

End Class
