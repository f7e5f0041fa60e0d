' Builds an ImportDefinition by hand from a one-row ImportDefinitions table and maps an in-memory
' source table onto a typed Samples table with ImportColumns. ConvertData is then fed one source
' row at a time, and each test checks the target rows, NErrs and the log. The constructor gives
' every test a fresh Import with its own folder and log file. Definition should be called once per
' test, since it adds the source table to Import.DSet1. Log closes the log file, so it belongs at
' the end of a test.
Imports System.IO
Imports ImportUtilities2
Imports LogUtilities
Imports SystemUtilities2
Imports Xunit

''' <summary>
''' An import definition maps the rows of a source table (DSet1) onto a target table through its
''' import columns; what it cannot take is written to the import's log file, row by row.
''' </summary>
Public Class ImportDefinitionTests
    Implements IDisposable

    Private ReadOnly Dir As String = Path.Combine(Path.GetTempPath(), "ImportDefinitionTests_" & Guid.NewGuid().ToString("N"))
    Private ReadOnly Import As Import

    Public Sub New()
        Directory.CreateDirectory(Dir)
        MessageBoxes.Watch()
        ' The CSV path names a file these tests never write; only DSet1 and the hand-made
        ' definition are used.
        Import = New Import(New sysDefinition, New List(Of MetaDataUtilities2.DBFormat), Path.Combine(Dir, "samples.csv"), Import.ImportType.CSVImport, Nothing)
        Import.LogFile = New LogFile(Path.Combine(Dir, "Import_Log.htm"))
        Import.Test = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(Dir, True)
    End Sub

    Private Function Log() As String
        ' The log is closed first so that everything logged is on disk before the file is read.
        Import.LogFile.Close()
        Return File.ReadAllText(Import.LogFile.Name)
    End Function

    ''' <summary>
    ''' A definition from Data to Samples, as the import database's ImportDefinitions row gives it.
    ''' </summary>
    Private Function Definition(Source As DataTable) As ImportDefinition
        Dim DSet As New DataSet
        Dim Defs = DSet.Tables.Add("ImportDefinitions")
        ' Each entry is either Name or Name:Type. A bare name gets a String column, and a type
        ' part such as Int32 is resolved as System.Int32.
        For Each C In {"ImportId:Guid", "TableId:Guid", "sTableId:Guid", "Sequence:Int32", "Description", "SQL", "SQLType:Int32", "SQLSource:Int32",
                       "SQLDirect", "Distinct:Boolean", "KeyValues", "Mapning:Int32", "Table1", "Table2", "Skip:Int32", "Rownum:Int32", "Filter",
                       "IgnoreMissingValues:Boolean", "LogOverwrites:Boolean", "RowCount1:Int32", "RowCount2:Int32", "UpdatedRows:Int32",
                       "ExclRows:Int32", "Active:Boolean", "Done:Boolean"}
            Dim P = C.Split(":"c)
            Defs.Columns.Add(P(0), If(P.Length > 1, Type.GetType("System." & P(1)), GetType(String)))
        Next
        DSet.Tables.Add("ImportColumns").Columns.Add("TableId", GetType(Guid))
        ' The relation, named ImportColumns, links each definition row to its column rows by
        ' TableId and is created without constraints (False).
        DSet.Relations.Add("ImportColumns", Defs.Columns("TableId"), DSet.Tables("ImportColumns").Columns("TableId"), False)
        Dim Row = Defs.NewRow
        Row("ImportId") = Import.ImportId
        Row("TableId") = Guid.NewGuid
        Row("Description") = "Samples"
        Row("SQLType") = Import.SQLType.Insert
        Row("Mapning") = Import.MapningType.ByList
        Row("Table1") = "Data"
        Row("Table2") = "Samples"
        Row("Active") = True
        Defs.Rows.Add(Row)
        Dim IDef As New ImportDefinition(Import, Row)
        ' A DataTable can belong to only one DataSet, so each call needs a fresh Source table.
        Import.DSet1.Tables.Add(Source)
        IDef.DTab1 = Source
        ' The target columns are typed, with Depth as Double, so a source text value must parse as
        ' a number to land there.
        IDef.DTab2 = New DataTable("Samples")
        IDef.DTab2.Columns.Add("BoreholeNo", GetType(String))
        IDef.DTab2.Columns.Add("Depth", GetType(Double))
        IDef.DTab2.Columns.Add("Note", GetType(String))
        IDef.DTab2.Columns.Add("Source", GetType(String))
        Return IDef
    End Function

    ''' <summary>
    ''' The source columns are untyped, so each value is kept as the string given.
    ''' </summary>
    Private Shared Function Source(ParamArray Rows As String()()) As DataTable
        Dim T As New DataTable("Data")
        T.Columns.Add("BoreholeNo")
        T.Columns.Add("Depth")
        For Each R In Rows
            T.Rows.Add(R)
        Next
        Return T
    End Function

    Private Shared Function Map(IDef As ImportDefinition, Column As String, DataExpr As String, Optional Required As Boolean = False) As ImportColumn
        Dim IC As New ImportColumn(IDef) With {.Column = Column, .DataExpr = DataExpr, .Active = True, .Required = Required}
        IDef.ImportColumns.Add(IC)
        If Required Then IDef.RequiredImportColumns.Add(IC)
        Return IC
    End Function

    <Fact>
    Public Sub ColumnsAreMappedConvertedAndScaled()
        Dim IDef = Definition(Source({"B1", "150"}, {"B2", " 2 25"}))
        Map(IDef, "BoreholeNo", "Data.BoreholeNo")
        Dim Depth = Map(IDef, "Depth", "Data.Depth")
        ' Factor scales the parsed value, so 150 becomes 150 × 0.01 = 1.5.
        Depth.Factor = 0.01
        ' An empty DataExpr with a Value puts the same constant into every row.
        Map(IDef, "Note", "").Value = "imported"
        ' {Table1} is replaced by the definition's Table1 field, so every row gets Data.
        Map(IDef, "Source", "{Table1}")

        For Each R As DataRow In IDef.DTab1.Rows
            Assert.True(IDef.ConvertData(R))
        Next

        Assert.Equal(2, IDef.DTab2.Rows.Count)
        Dim First = IDef.DTab2.Rows(0)
        Assert.Equal("B1", First("BoreholeNo"))
        Assert.Equal(1.5, CDbl(First("Depth")), 6)
        Assert.Equal("imported", First("Note"))
        Assert.Equal("Data", First("Source"))
        ' Digits are kept out of text with spaces in it: " 2 25" is 225.
        Assert.Equal(2.25, CDbl(IDef.DTab2.Rows(1)("Depth")), 6)
        Assert.Equal(0, IDef.NErrs)
        Assert.Empty(MessageBoxes.Shown)
    End Sub

    <Fact>
    Public Sub BadAndOutOfBoundValuesAreLoggedAndTheirRowsLeftOut()
        Dim IDef = Definition(Source({"B1", "abc"}, {"B2", "-5"}, {"B3", "4"}))
        Map(IDef, "BoreholeNo", "Data.BoreholeNo")
        ' MinValue 0 rejects -5, and abc does not parse as a Double, so B1 has no value for this
        ' required column.
        Map(IDef, "Depth", "Data.Depth", Required:=True).MinValue = 0

        For Each R As DataRow In IDef.DTab1.Rows
            IDef.ConvertData(R)
        Next

        Assert.Equal("B3", IDef.DTab2.Rows.Cast(Of DataRow).Single()("BoreholeNo"))
        Assert.Equal(2, IDef.NErrs)
        Dim Text = Log()
        ' The log numbers rows from 1, so B1 is Row 1 and B2 is Row 2.
        Assert.Contains("Samples: Row 1 skipped - Required value missing", Text)
        Assert.Contains("Samples: Row 2 skipped - Value outside bounds", Text)
        Assert.Empty(MessageBoxes.Shown)
    End Sub

    <Fact>
    Public Sub RequiredColumnMissingFromTheSourceIsLogged()
        Dim IDef = Definition(Source({"B1", "1"}))
        Map(IDef, "BoreholeNo", "Data.BoreholeNo")
        ' Data.Remark names a column the source lacks. That counts as a missing required value, so
        ' the row is dropped and logged.
        Map(IDef, "Note", "Data.Remark", Required:=True)

        IDef.ConvertData(IDef.DTab1.Rows(0))

        Assert.Equal(0, IDef.DTab2.Rows.Count)
        Assert.Contains("Samples: Row 1 skipped - Required value missing", Log())
        Assert.Empty(MessageBoxes.Shown)
    End Sub

End Class
