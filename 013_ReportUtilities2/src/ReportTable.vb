' Defines, stores, loads and renders one report table. The constructors and Load copy a
' ReportTablesTab row and its child reference, column and condition rows into properties;
' UpdateRow and Save write them back, and LoadColumns brings the stored column rows into line with
' the columns of the table's SELECT. LoadData must run before either Add, because both Add methods
' render from DTab and read lookup lists from DSet. Each Add branches on TableType into vertical,
' horizontal and pivot layouts, and the flow-document Add also has chart, map and drawing layouts;
' Pivot fills the shared pivot fields first, and AddConditions or AddPlanningStyle set per-column
' colours that the AddCell overloads then apply. Option Compare Text makes every plain string
' comparison with =, <>, Select Case and InStr in this file ignore case.
Option Compare Text

Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.IO
Imports Utilities.Strings
Imports DBUtilities
Imports MetaDataUtilities2
Imports MetaDataUtilities2.metaMisc

''' <summary>
''' Members reached through Me such as Report, RRow, ReportId and ReportTableId come from
''' ReportTableReference, as do LoadReference and UpdateReferenceRow. Most work here needs Report to
''' be set, because styles, connections, parameters and the document editor are all taken from it.
''' </summary>
Public Class ReportTable
    Inherits ReportTableReference

    Public Property BlockId As Guid
    Public Property TableName As String
    Public Property Title As String
    Public Property Info As String
    ''' <summary>
    ''' TableType selects the rendering branch in both Add methods. A value that matches no branch
    ''' produces only the title, info and trailing paragraphs in a document, and nothing at all in a
    ''' worksheet.
    ''' </summary>
    Public Property TableType As Report.TableType
    Public Property SQLSelect As String
    Public Property NoDataText As String
    Public Property NewPage As Boolean
    Public Property Shrink As Boolean
    Public Property PageSizeId As Guid
    Public Property TitleStyleId As Guid
    Public Property TableStyleId As Guid
    Public Property CaptionStyleId As Guid
    ''' <summary>
    ''' CaptionWidth, UnitWidth and ValueWidth size the caption, unit and value cells of horizontal
    ''' layouts. Vertical layouts use each column's own Width instead. -999 is the default Load
    ''' passes to nz for these widths.
    ''' </summary>
    Public Property CaptionWidth As Single
    Public Property DisplayCaptions As Boolean
    Public Property UnitStyleId As Guid
    Public Property UnitWidth As Single
    Public Property DisplayUnits As Boolean
    Public Property ValueStyleId As Guid
    Public Property ValueWidth As Single
    ''' <summary>
    ''' MaxColumns is the number of pivot columns drawn on one page of a document pivot table. Load
    ''' passes 15 to nz as its default. The worksheet pivot ignores it and writes all columns in one
    ''' block.
    ''' </summary>
    Public Property MaxColumns As Integer
    Public Property ChartId As Guid
    Public Property MapId As Guid
    Public Property DrawingId As Guid
    ''' <summary>
    ''' The two Add methods declare locals with these names, so inside those methods RowCount and
    ''' ColumnCount refer to the locals and never to these stored properties.
    ''' </summary>
    Public Property RowCount As Integer
    Public Property ColumnCount As Integer
    ''' <summary>
    ''' The size used for chart, map and drawing cells. GetMap renders at this size, and the image
    ''' AddCell uses it both as the preferred cell width and as the inline image size.
    ''' </summary>
    Public Property ImageWidth As Single
    Public Property ImageHeight As Single

    ''' <summary>
    ''' Owning block. The block-based constructors take Report from it, and Copy creates the
    ''' duplicate under the same block.
    ''' </summary>
    Public ReportBlock As ReportBlock
    ''' <summary>
    ''' Column definitions appended by Load from child rows. Rendering walks them ordered by
    ''' Sequence. Substitute uses list order, and the colour code finds columns by name and writes
    ''' BackColor and ForeColor on them between rows.
    ''' </summary>
    Public ReportColumns As New List(Of ReportColumn)
    ''' <summary>
    ''' Evaluated in list order by AddConditions for each data row of a vertical document table. A
    ''' later condition that holds overwrites colours set by an earlier one.
    ''' </summary>
    Public ReportConditions As New List(Of ReportCondition)

    ''' <summary>
    ''' This is the ReportTablesTab row that Load reads and UpdateRow writes. Inside the vertical
    ''' document loop, a local named DataRow hides it.
    ''' </summary>
    Public DataRow As DataRow

    ''' <summary>
    ''' LoadData creates DSet anew. It holds DTab plus one lookup table for each list column, each
    ''' named after its column, so GetListValue and the Combo/List branch of AddConditions can find
    ''' them by name.
    ''' </summary>
    Public DSet As DataSet
    ''' <summary>
    ''' DTab holds the rows returned by the table's query. Both Add methods render from it, and
    ''' Pivot reads it as its source.
    ''' </summary>
    Public DTab As DataTable
    ''' <summary>
    ''' Pivot uses this field as the current source row. For Each loops in Add that name DRow
    ''' without As also use this field as their loop variable, so it holds the last row once a loop
    ''' ends.
    ''' </summary>
    Public DRow As DataRow

    ' Pivot variables
    Public PTab As DataTable
    ''' <summary>
    ''' PTab is the pivoted table that Pivot builds: one string column per row header, then one
    ''' column per distinct combination of column-header values. PRow is its current line, shared
    ''' between Pivot's search loop and the step that writes the value.
    ''' </summary>
    Public PRow As DataRow
    ''' <summary>
    ''' Distinct column-header combinations, in the order Pivot first meets them. ColumnOrder of
    ''' each entry equals its index in this list.
    ''' </summary>
    Private PivotColumns As New List(Of PivotColumnType)
    ''' <summary>
    ''' Pivot's column search uses this field as its loop variable. After Exit For it still holds
    ''' the matching column, and the value write that follows relies on that.
    ''' </summary>
    Private PivotColumn As PivotColumnType
    ''' <summary>
    ''' Maps a display position to an index in PivotColumns, ordered by header values. Renderers
    ''' read PivotColumns(PivotColumnSort(i)) for position i.
    ''' </summary>
    Private PivotColumnSort() As Integer
    ''' <summary>
    ''' Row and column header definitions, each taken from an active column of the matching
    ''' ColumnType in Sequence order. Pivot clears and rebuilds both lists on every call.
    ''' </summary>
    Private PivotRowHeaders As New List(Of PivotRowHeaderType)
    Private PivotColumnHeaders As New List(Of PivotColumnHeaderType)
    ''' <summary>
    ''' Holds the active PivotValueColumn. Each such column replaces the previous one, so when
    ''' several exist, the last in Sequence order is used.
    ''' </summary>
    Private PivotValue As PivotValueType
    ''' <summary>
    ''' Settings copied from a PivotRowHeaderColumn. Each one becomes a key column of PTab and a
    ''' leading cell on every pivot line.
    ''' </summary>
    Public Structure PivotRowHeaderType
        Public ColumnName As String
        Public Caption As String
        Public DataType As String
        Public StyleId As Guid
        Public Width As Single
        Public ShowDuplicates As Boolean
        Public Format As String
        Public Sub New(ColumnName As String, Caption As String, DataType As String, StyleId As Guid, Width As Single, ShowDuplicates As Boolean, Format As String)
            Me.ColumnName = ColumnName
            Me.Caption = Caption
            Me.DataType = DataType
            Me.StyleId = StyleId
            Me.Width = Width
            Me.ShowDuplicates = ShowDuplicates
            Me.Format = Format
        End Sub
    End Structure
    ''' <summary>
    ''' Settings from a PivotHeaderColumn. Each adds one header line above the value columns, and
    ''' its formatted value is part of what identifies a pivot column.
    ''' </summary>
    Public Structure PivotColumnHeaderType
        Public ColumnName As String
        Public Caption As String
        Public DataType As String
        Public StyleId As Guid
        Public ShowDuplicates As Boolean
        Public Format As String
        Public Sub New(ColumnName As String, Caption As String, DataType As String, StyleId As Guid, ShowDuplicates As Boolean, Format As String)
            Me.ColumnName = ColumnName
            Me.Caption = Caption
            Me.DataType = DataType
            Me.StyleId = StyleId
            Me.ShowDuplicates = ShowDuplicates
            Me.Format = Format
        End Sub
    End Structure
    ''' <summary>
    ''' Settings from the PivotValueColumn. Pivot runs ValueMask through Substitute for each source
    ''' row to get the cell text.
    ''' </summary>
    Public Structure PivotValueType
        Public ColumnName As String
        Public DataType As String
        Public StyleId As Guid
        Public Width As Single
        Public Format As String
        Public ValueMask As String
        Public Sub New(ColumnName As String, DataType As String, StyleId As Guid, Width As Single, Format As String, ValueMask As String)
            Me.ColumnName = ColumnName
            Me.DataType = DataType
            Me.StyleId = StyleId
            Me.Width = Width
            Me.Format = Format
            ' nz is given &[ColumnName] as the default mask. For a column named Result that gives
            ' &[Result], which Substitute replaces with the formatted value of Result.
            Me.ValueMask = nz(ValueMask, "&[" & ColumnName & "]")
        End Sub
    End Structure
    ''' <summary>
    ''' One pivot output column. ColumnHeaderValues holds the formatted header values that identify
    ''' it. ColumnName is its PTab name, such as P001. ColumnIndex is its position among PTab
    ''' columns, and ColumnOrder is its position in PivotColumns.
    ''' </summary>
    Public Structure PivotColumnType
        ''' <summary>
        ''' The structure is copied into the list, but this field is an array reference. The stored
        ''' copy and the PivotColumn working copy therefore share one array.
        ''' </summary>
        Public ColumnHeaderValues() As String
        Public ColumnName As String
        Public ColumnIndex As Integer
        Public ColumnOrder As Integer
    End Structure

    ' Telerik variables
    Private Document As Telerik.Windows.Documents.Flow.Model.RadFlowDocument
    ''' <summary>
    ''' The flow-document Add takes Document and DocumentEditor from Report before adding any
    ''' content. The document AddCell overloads, AddLineBreak and AddPageBreak all write through
    ''' them.
    ''' </summary>
    Private DocumentEditor As Telerik.Windows.Documents.Flow.Model.Editing.RadFlowDocumentEditor
    ''' <summary>
    ''' The flow-document Add takes a parameter of the same name. Inside that method the parameter
    ''' hides this field.
    ''' </summary>
    Public TableSection As Telerik.Windows.Documents.Flow.Model.Section

    ' Excel variables
    Private Workbook As Telerik.Windows.Documents.Spreadsheet.Model.Workbook
    ''' <summary>
    ''' The worksheet Add sets Workbook and Worksheet. Both worksheet AddCell overloads write cells
    ''' through Worksheet.
    ''' </summary>
    Private Worksheet As Telerik.Windows.Documents.Spreadsheet.Model.Worksheet

    ''' <summary>
    ''' Leaves Report, ReportBlock and DataRow unset; the caller must assign them before loading or
    ''' rendering.
    ''' </summary>
    Public Sub New()
        ' Nothing to do
    End Sub

    ''' <summary>
    ''' Creates a brand-new table. New rows are made in ReportTablesTab and
    ''' ReportTableReferencesTab, read into the properties, given fresh ids and a default name,
    ''' written back, and only then added to their tables.
    ''' </summary>
    Public Sub New(ReportBlock As ReportBlock)
        Try
            Me.ReportBlock = ReportBlock
            Me.Report = ReportBlock.Report

            ' Get data rows
            Me.DataRow = Report.ReportDataSet.ReportTablesTab.NewRow
            Me.RRow = Report.ReportDataSet.ReportTableReferencesTab.NewRow

            ' Loading the blank rows first gives every property its default, so UpdateRow below
            ' writes a complete set of values.
            Load(Me.DataRow)
            LoadReference(RRow)

            ' Initialize values
            Me.BlockId = Me.ReportBlock.BlockId
            Me.ReportId = Me.Report.ReportId
            ' ReportTableId and TableId get independent new Guids. TableId is the id LoadColumns
            ' queries by and the id the table-specific branches in Add test.
            Me.ReportTableId = Guid.NewGuid
            Me.TableId = Guid.NewGuid
            Me.TableName = "New Table"
            Me.Sequence = 0

            ' Update row
            UpdateRow()
            UpdateReferenceRow()

            ' Add new row to reports table and report table references table
            Report.ReportDataSet.ReportTablesTab.Rows.Add(DataRow)
            Report.ReportDataSet.ReportTableReferencesTab.Rows.Add(RRow)

        Catch ex As Exception
            ' Any failure is only reported in a message box. The object may then be partly set up
            ' and its rows may not be in the dataset.
            MsgBox(ex.ToString)

        End Try
    End Sub

    ''' <summary>
    ''' Wraps an existing ReportTablesTab row. Unlike the other constructor, it adds nothing to the
    ''' dataset.
    ''' </summary>
    Public Sub New(ReportBlock As ReportBlock, DataRow As DataRow)
        Try
            Me.ReportBlock = ReportBlock
            Me.Report = ReportBlock.Report

            ' All properties and child objects come from the given row; no reference row is
            ' created here.
            Load(DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try
    End Sub

    ''' <summary>
    ''' Copies each column of the row into a property with a fixed nz default. It then appends
    ''' references, columns and conditions from the child rows of three data relations. The lists
    ''' are not cleared first, so a second call on the same object appends the children again.
    ''' </summary>
    Public Sub Load(DataRow As DataRow)
        Try
            Me.DataRow = DataRow

            ' Guid columns use Guid.Empty as their nz default, and text columns use an empty
            ' string.
            BlockId = nz(DataRow("BlockId"), Guid.Empty)
            TableId = nz(DataRow("TableId"), Guid.Empty)
            TableName = nz(DataRow("TableName"), "")
            Title = nz(DataRow("Title"), "")
            Info = nz(DataRow("Info"), "")
            ' The stored TableTypeId is taken as a Report.TableType value, with 1 passed to nz as
            ' the default.
            TableType = nz(DataRow("TableTypeId"), 1)
            SQLSelect = nz(DataRow("SQLSelect"), "")
            NoDataText = nz(DataRow("NoDataText"), "")
            NewPage = nz(DataRow("NewPage"), False)
            Shrink = nz(DataRow("Shrink"), False)
            PageSizeId = nz(DataRow("PageSizeId"), Guid.Empty)
            TitleStyleId = nz(DataRow("TitleStyleId"), Guid.Empty)
            TableStyleId = nz(DataRow("TableStyleId"), Guid.Empty)
            CaptionStyleId = nz(DataRow("CaptionStyleId"), Guid.Empty)
            ' -999 is the nz default for widths, counts and image sizes. AddCell only sets a fixed
            ' width when Width is above 0, so a cell sized -999 gets no preferred width.
            CaptionWidth = nz(DataRow("CaptionWidth"), -999)
            DisplayCaptions = nz(DataRow("DisplayCaptions"), False)
            UnitStyleId = nz(DataRow("UnitStyleId"), Guid.Empty)
            UnitWidth = nz(DataRow("UnitWidth"), -999)
            DisplayUnits = nz(DataRow("DisplayUnits"), False)
            ValueStyleId = nz(DataRow("ValueStyleId"), Guid.Empty)
            ValueWidth = nz(DataRow("ValueWidth"), -999)
            MaxColumns = nz(DataRow("MaxColumns"), 15)
            ChartId = nz(DataRow("ChartId"), Guid.Empty)
            MapId = nz(DataRow("MapId"), Guid.Empty)
            DrawingId = nz(DataRow("DrawingId"), Guid.Empty)
            RowCount = nz(DataRow("RowCount"), -999)
            ColumnCount = nz(DataRow("ColumnCount"), -999)
            ImageWidth = nz(DataRow("ImageWidth"), -999)
            ImageHeight = nz(DataRow("ImageHeight"), -999)

            ' Each child reference row is passed to LoadReference.
            For Each Row In DataRow.GetChildRows("ReportTableReferences2")
                LoadReference(Row)
            Next

            ' Load columns
            For Each Row In DataRow.GetChildRows("ReportTableColumns")
                ' Each ReportColumn is built with this table as its owner and its own child row.
                ReportColumns.Add(New ReportColumn(Me, Row))
            Next

            ' Load conditions
            For Each Row In DataRow.GetChildRows("ReportTableConditions")
                ' Conditions keep their child-row order, and that order decides which one wins
                ' when AddConditions colours a row.
                ReportConditions.Add(New ReportCondition(Me, Row))
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try
    End Sub

    ''' <summary>
    ''' Writes every property back into DataRow through nulv, mostly with the same default Load
    ''' uses. Flags and TableTypeId are written directly. The reference row is left alone; Save and
    ''' the new-table constructor call UpdateReferenceRow separately.
    ''' </summary>
    Public Sub UpdateRow()
        Try
            DataRow("BlockId") = nulv(BlockId, Guid.Empty)
            DataRow("TableId") = nulv(TableId, Guid.Empty)
            DataRow("TableName") = nulv(TableName, "")
            DataRow("Title") = nulv(Title, "")
            DataRow("Info") = nulv(Info, "")
            ' The enum is stored as its underlying numeric value.
            DataRow("TableTypeId") = TableType
            DataRow("SQLSelect") = nulv(SQLSelect, "")
            DataRow("NoDataText") = nulv(NoDataText, "")
            DataRow("NewPage") = NewPage
            DataRow("Shrink") = Shrink
            DataRow("PageSizeId") = nulv(PageSizeId, Guid.Empty)
            DataRow("TitleStyleId") = nulv(TitleStyleId, Guid.Empty)
            DataRow("TableStyleId") = nulv(TableStyleId, Guid.Empty)
            DataRow("CaptionStyleId") = nulv(CaptionStyleId, Guid.Empty)
            DataRow("CaptionWidth") = nulv(CaptionWidth, -999)
            DataRow("DisplayCaptions") = DisplayCaptions
            DataRow("UnitStyleId") = nulv(UnitStyleId, Guid.Empty)
            DataRow("DisplayUnits") = DisplayUnits
            DataRow("UnitWidth") = nulv(UnitWidth, -999)
            DataRow("ValueStyleId") = nulv(ValueStyleId, Guid.Empty)
            DataRow("ValueWidth") = nulv(ValueWidth, -999)
            DataRow("ChartId") = nulv(ChartId, Guid.Empty)
            DataRow("MapId") = nulv(MapId, Guid.Empty)
            DataRow("DrawingId") = nulv(DrawingId, Guid.Empty)
            DataRow("MaxColumns") = nulv(MaxColumns, Guid.Empty)
            DataRow("RowCount") = nulv(RowCount, -999)
            DataRow("ColumnCount") = nulv(ColumnCount, -999)
            DataRow("ImageWidth") = nulv(ImageWidth, -999)
            DataRow("ImageHeight") = nulv(ImageHeight, -999)

        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try
    End Sub

    ''' <summary>
    ''' Builds a duplicate table under the same block. The constructor adds fresh rows, this row's
    ''' values are copied over the new row, and the copy then gets its own TableId and a name ending
    ''' in " Copy", so "Depths" becomes "Depths Copy".
    ''' </summary>
    Public Function Copy() As ReportTable
        Dim ErrMessage As String = ""

        Try
            Copy = New ReportTable(Me.ReportBlock)

            ' Copying the whole ItemArray also copies this table's TableId into the new row, so a
            ' new TableId is assigned after Load.
            Copy.DataRow.ItemArray = DataRow.ItemArray
            Copy.Load(Copy.DataRow)
            Copy.TableId = Guid.NewGuid
            Copy.TableName = TableName & " Copy"

            ' Writes the new TableId and the new name into the copied row.
            Copy.UpdateRow()

            ' Each column is copied by ReportColumn.Copy with the new table as its target.
            ' Conditions are not copied in this method.
            For Each ReportColumn In ReportColumns
                ReportColumn.Copy(Copy)
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
            ' Any failure returns Nothing after the message.
            Copy = Nothing

        End Try
    End Function

    ''' <summary>
    ''' Calls DataRow.Delete on this table's row. A row added since the last AcceptChanges
    ''' disappears at once; a stored row is marked Deleted until the dataset is saved.
    ''' </summary>
    Public Sub Delete()
        Try
            DataRow.Delete()

        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try
    End Sub

    ''' <summary>
    ''' Pushes the properties into both rows, then saves the whole report dataset, so pending
    ''' changes elsewhere in ReportDataSet are saved as well.
    ''' </summary>
    Public Sub Save()
        UpdateRow()
        UpdateReferenceRow()

        ' Saving goes through ReportDataSet, not through this table's rows alone.
        Report.ReportDataSet.Save()
    End Sub

    ''' <summary>
    ''' Brings the stored column rows of this table into line with the SELECT. Query items matched
    ''' to a stored row pass on their Sequence, unmatched output items become new rows, and stored
    ''' rows that no item matches are marked inactive. Everything is written back in one dbTable
    ''' save.
    ''' </summary>
    Public Sub LoadColumns(ReportRow As DataRow)
        Dim ErrMessage As String = ""

        Try
            ' The in-memory list is cleared, and this method works only on the rows read below.
            ' ReportColumns is not refilled here.
            ReportColumns.Clear()

            ' Reads this table's stored column rows, ordered by Sequence, through a dbTable of its
            ' own; the TableId is placed inside braces in the filter.
            Dim dbTable As New dbTable(Report.ConnectSystem, "Select * from qryReportColumns Where TableId = {" & Me.TableId.ToString & "} Order By Sequence", "ReportColumns", True, False, ErrMessage)
            Dim DTab = dbTable.DataTable
            Dim DRow As DataRow

            Dim SQLSelect As String = Me.SQLSelect
            ' Line breaks become spaces so " UNION " is found even when the keyword starts or ends
            ' a line.
            change(SQLSelect, vbCrLf, " ")
            change(SQLSelect, vbCr, " ")
            change(SQLSelect, vbLf, " ")
            ' Only the text before the first UNION is parsed, so the columns come from the first
            ' SELECT. InStr is 1-based, so i - 1 characters are kept; "SELECT A, B FROM T UNION
            ' SELECT ..." keeps "SELECT A, B FROM T".
            Dim i As Integer = InStr(SQLSelect, " UNION ", CompareMethod.Text)
            If i > 0 Then
                SQLSelect = Mid(SQLSelect, 1, i - 1)
            End If

            ' Parameters are substituted with an empty connection string, first from the report
            ' parameters, then from the report row with "Is Null" as the extra argument, so the
            ' parser sees a complete statement.
            ParameterSubstitute("", SQLSelect, Report.Parameters, False)
            ParameterSubstitute("", SQLSelect, ReportRow, False, "Is Null")

            ' AutoExpand is set before SQLParse fills MetaDBQueryItems. Each item brings a
            ' Sequence, a column name or expression, an Output flag and possibly a metadata
            ' column.
            Dim MetaDBQuery = New metaDBQuery(Report.MetaDB) With {
                .AutoExpand = True,
                .SQLString = SQLSelect
            }
            MetaDBQuery.SQLParse()

            ' First pass: each query item is matched to a stored row either by name (its
            ' expression when it has no name) or by ControlId. A match only takes over the item's
            ' Sequence, so every other setting on the stored row is kept.
            For Each MetaDBQueryItem In MetaDBQuery.MetaDBQueryItems
                For Each DRow In DTab.Rows
                    ' Under Option Compare Text the name match ignores case, so "Depth" and
                    ' "DEPTH" are the same column.
                    If nz(DRow("ColumnName"), "") = nz(MetaDBQueryItem.ColumnName, MetaDBQueryItem.Expr) Then
                        DRow("Sequence") = MetaDBQueryItem.Sequence
                        ' The label sits at the end of the outer loop body, so this jump skips the
                        ' creation code and moves on to the next query item.
                        GoTo FoundItem1
                    End If
                    ' ControlId is only compared when the item has a metadata column and the
                    ' stored ControlId is not DBNull.
                    If Not IsNothing(MetaDBQueryItem.MetaDBColumn) AndAlso Not IsDBNull(DRow("ControlId")) AndAlso CType(DRow("ControlId"), Guid) = MetaDBQueryItem.MetaDBColumn.ControlId Then
                        DRow("Sequence") = MetaDBQueryItem.Sequence
                        GoTo FoundItem1
                    End If
                Next

                ' Output items without a metadata column become plain rows. Their caption falls
                ' back to the name or expression, and they get no data type, format or unit.
                If IsNothing(MetaDBQueryItem.MetaDBColumn) AndAlso MetaDBQueryItem.Output Then
                    ' New regular column
                    DRow = DTab.NewRow
                    DRow("TableId") = TableId
                    DRow("Sequence") = MetaDBQueryItem.Sequence
                    DRow("ColumnName") = nulv(nz(MetaDBQueryItem.ColumnName, MetaDBQueryItem.Expr), "")
                    DRow("Caption") = nz(MetaDBQueryItem.Caption, nz(MetaDBQueryItem.ColumnName, MetaDBQueryItem.Expr))
                    DRow("Active") = True
                    DTab.Rows.Add(DRow)

                ElseIf Not IsNothing(MetaDBQueryItem.MetaDBColumn) AndAlso MetaDBQueryItem.Output Then
                    ' New metadb column
                    DRow = DTab.NewRow
                    DRow("TableId") = TableId
                    DRow("ControlId") = nz(MetaDBQueryItem.MetaDBColumn.ControlId, Guid.NewGuid, Guid.Empty)
                    DRow("Sequence") = MetaDBQueryItem.Sequence
                    DRow("ColumnName") = nulv(nz(MetaDBQueryItem.ColumnName, MetaDBQueryItem.Expr), "")

                    ' When the metadata column has no data type and the name contains Depth or
                    ' Level in any case, as in SampleDepth or waterlevel, the type becomes Single.
                    ' Otherwise the metadata type is copied, even when it is empty.
                    If MetaDBQueryItem.MetaDBColumn.DataType = "" And (InStr(DRow("ColumnName"), "Depth", CompareMethod.Text) > 0 Or InStr(DRow("ColumnName"), "Level", CompareMethod.Text) > 0) Then
                        DRow("DataType") = "Single"
                    Else
                        DRow("DataType") = MetaDBQueryItem.MetaDBColumn.DataType
                    End If
                    DRow("ColumnType") = Report.ColumnType.ValueColumn
                    ' The caption prefers the metadata caption, then the query caption, then the
                    ' name or expression.
                    DRow("Caption") = nz(MetaDBQueryItem.MetaDBColumn.Caption, nz(MetaDBQueryItem.Caption, nz(MetaDBQueryItem.ColumnName, MetaDBQueryItem.Expr)))
                    DRow("Unit") = nulv(MetaDBQueryItem.MetaDBColumn.Unit, "")
                    DRow("Format") = MetaDBQueryItem.MetaDBColumn.FormatSimple
                    DRow("RowSource") = nulv(MetaDBQueryItem.MetaDBColumn.RowSource, "")
                    DRow("Active") = True
                    DTab.Rows.Add(DRow)
                End If
FoundItem1:
            Next


            ' Second pass: a stored row that matches no query item, by the same two tests, is
            ' marked inactive instead of deleted, so its row and settings stay stored.
            For Each DRow In DTab.Rows
                For Each MetaDBQueryItem In MetaDBQuery.MetaDBQueryItems
                    If nz(DRow("ColumnName"), "") = nz(MetaDBQueryItem.ColumnName, MetaDBQueryItem.Expr) Then
                        GoTo FoundItem2
                    End If
                    If Not IsNothing(MetaDBQueryItem.MetaDBColumn) AndAlso Not IsDBNull(DRow("ControlId")) AndAlso CType(DRow("ControlId"), Guid) = MetaDBQueryItem.MetaDBColumn.ControlId Then
                        GoTo FoundItem2
                    End If
                Next
                DRow("Active") = False
FoundItem2:
            Next

            ' New rows, sequence changes and deactivations are written in a single save of the
            ' dbTable.
            dbTable.Save(ErrMessage)


        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try
    End Sub

    ''' <summary>
    ''' Runs the table's SELECT on the report's data connection into DTab, then fetches lookup
    ''' tables for list columns, all inside a new DSet. On an error it returns at once with
    ''' ErrMessage set, leaving DTab as the failed query produced it and not added to DSet.
    ''' </summary>
    Public Sub LoadData(ReportRow As DataRow, ByRef ErrMessage As String)
        Try
            Dim SQL As String
            DSet = New DataSet

            ' GetSQL gets the stored SELECT for the data connection. Parameters are then
            ' substituted from the report parameters and from the report row, with "Is Null" for
            ' the row case, and SQLPrepare runs before execution.
            SQL = dbMisc.GetSQL(Report.ConnectData, SQLSelect)
            ParameterSubstitute(Report.ConnectData, SQL, Report.Parameters, False)
            ParameterSubstitute(Report.ConnectData, SQL, ReportRow, False, "Is Null")
            SQLPrepare(Report.ConnectData, SQL)
            ' DTab is assigned before the error check, so after a failed query it holds whatever
            ' that dbTable returned.
            DTab = New dbTable(Report.ConnectData, SQL, "", True, False, ErrMessage).DataTable
            If Not ErrMessage = "" Then Exit Sub
            ' DTab is added first. The lookup tables added below are named after their columns so
            ' they can be found by name.
            DSet.Tables.Add(DTab)

            For Each ReportColumn In ReportColumns
                ' Only columns with a RowSource and ShowListValue get a lookup table. The same
                ' test in Add decides whether GetListValue is called for them.
                If Not ReportColumn.RowSource = "" And ReportColumn.ShowListValue Then
                    SQL = ReportColumn.RowSource
                    ParameterSubstitute(Report.ConnectData, SQL, Report.Parameters, False)
                    ParameterSubstitute(Report.ConnectData, SQL, ReportRow, False, "Is Null")
                    ' Each row source gets the same two parameter passes as the main query, but no
                    ' GetSQL or SQLPrepare step.
                    Dim LTab As DataTable = New dbTable(Report.ConnectData, SQL, ReportColumn.ColumnName, True, False, ErrMessage).DataTable
                    If Not ErrMessage = "" Then
                        ' The message is prefixed with the column name, as in "SoilType:  "
                        ' followed by the original text, and no further list columns are loaded.
                        ErrMessage = ReportColumn.ColumnName & ":  " & ErrMessage
                        Exit Sub
                    End If
                    ' Renaming through temporary names first means a source whose first two
                    ' columns are already called Display and Value, in that order, is renamed
                    ' without a duplicate name in between. Afterwards column 0 is Value and column
                    ' 1 is Display, which GetListValue and AddConditions rely on.
                    If LTab.Columns.Count > 0 Then LTab.Columns(0).ColumnName = "xxxxValue"
                    If LTab.Columns.Count > 1 Then LTab.Columns(1).ColumnName = "xxxxDisplay"
                    If LTab.Columns.Count > 0 Then LTab.Columns(0).ColumnName = "Value"
                    If LTab.Columns.Count > 1 Then LTab.Columns(1).ColumnName = "Display"
                    DSet.Tables.Add(LTab)
                End If
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try
    End Sub

    ''' <summary>
    ''' Appends this table to a flow-document section: an optional title with a bookmark, a blank
    ''' paragraph, optional info text, then the data in the TableType layout and a trailing empty
    ''' line, or NoDataText when DTab has no rows. DTab must already be filled by LoadData. Pivot
    ''' layouts call Pivot here, and vertical layouts colour each row through AddConditions or
    ''' AddPlanningStyle.
    ''' </summary>
    Public Sub Add(TableSection As Telerik.Windows.Documents.Flow.Model.Section)
#Region "Setup"
        Dim LastRow As String = ""
        Dim LastColumn As String = ""

        Dim CaptionStyle, UnitStyle, ValueStyle As ReportStyle
        Dim Value As String
        ' For each column position, the text written in the previous data row; break columns
        ' compare against it. Its 1001 slots are indexed by position in the Sequence-ordered
        ' ReportColumns.
        Dim RowValues(1000) As String
        ' These locals hide the RowCount and ColumnCount properties for the whole method.
        Dim RowCount, ColumnCount As Integer

        Dim StartCell As String = ""

        Dim TableRow As Telerik.Windows.Documents.Flow.Model.TableRow
        Dim Paragraph As Telerik.Windows.Documents.Flow.Model.Paragraph
#End Region

        Try
            ' Writes the table name to the debug output each time a table is rendered.
            Debug.WriteLine(TableName)

            ' The AddCell helpers use these fields, so they are set before any cell or text is
            ' added.
            Document = Report.Document
            DocumentEditor = Report.DocumentEditor

            ' Add header
            If Not Title = "" Then
                Paragraph = TableSection.Blocks.AddParagraph
                DocumentEditor.MoveToParagraphStart(Paragraph)
                ' The title text goes through Report.TextSetup and gets the style looked up from
                ' TitleStyleId.
                DocumentEditor.InsertText(Report.TextSetup(Title)).StyleId = Report.GetStyle(TitleStyleId).Style
                Try
                    ' The bookmark name is TableName without spaces, so "Soil Samples" becomes
                    ' "SoilSamples". Any failure to create it is ignored, and the title stays.
                    Dim Bookmark = DocumentEditor.InsertBookmark(TableName.Replace(" ", ""))
                Catch ex As Exception

                End Try
            End If

            ' A fresh paragraph after the title moves the editor away from it before anything else
            ' is inserted.
            Paragraph = TableSection.Blocks.AddParagraph
            DocumentEditor.MoveToParagraphStart(Paragraph)

            ' Add info text
            If Not Info = "" Then
                Paragraph = TableSection.Blocks.AddParagraph
                DocumentEditor.MoveToParagraphStart(Paragraph)
                ' Info is split into pieces. Pieces that are exactly one CR, LF or tab are
                ' skipped; the rest go into one paragraph with the body style, and each piece's
                ' failure is ignored on its own.
                Dim List() As String = Info.Split(vbNewLine)
                RowCount = 0
                For Each Value In List
                    Try
                        Select Case Value
                            Case vbLf
                                ' Nothing to do
                            Case vbCr
                                ' Nothing to do
                            Case vbTab
                                ' Nothing to do
                            Case Else
                                DocumentEditor.InsertText(Value).StyleId = Report.GetStyle(Report.BodyStyleId).Style
                        End Select
                    Catch ex As Exception

                    End Try
                Next
            End If

            ' With no rows, only NoDataText is written, in the Else branch below.
            If DTab.Rows.Count > 0 Then

                Paragraph = TableSection.Blocks.AddParagraph
                ' Table-level caption, unit and value styles. They apply to every column whose own
                ' style id is Guid.Empty.
                Dim ReportCaptionStyle As ReportStyle = Report.GetStyle(CaptionStyleId)
                Dim ReportUnitStyle As ReportStyle = Report.GetStyle(UnitStyleId)
                Dim ReportValueStyle As ReportStyle = Report.GetStyle(ValueStyleId)

                ' Vertical layout: an optional caption row, an optional unit row, then one table
                ' row per data row, with one cell for each active column present in DTab.
                If TableType = Report.TableType.Vertical Then
                    ' Create table
                    Dim Table As New Telerik.Windows.Documents.Flow.Model.Table(Document)
                    ' The table style id comes from TableStyleId; the same lookup opens every
                    ' other layout.
                    Table.StyleId = Report.GetStyle(TableStyleId).Style

                    If DisplayCaptions Then
                        ' Create caption row
                        TableRow = New Telerik.Windows.Documents.Flow.Model.TableRow(Document)
                        Table.Rows.Add(TableRow)

                        ' Columns are walked in Sequence order, and only active columns that exist
                        ' in DTab produce cells. Using the same filter in every row keeps caption,
                        ' unit and value cells aligned.
                        For Each ReportColumn In From ReportColumn1 In ReportColumns Order By ReportColumn1.Sequence
                            If ReportColumn.Active AndAlso DTab.Columns.Contains(ReportColumn.ColumnName) Then
                                If ReportColumn.CaptionStyleId = Guid.Empty Then
                                    CaptionStyle = ReportCaptionStyle
                                Else
                                    CaptionStyle = Report.GetStyle(ReportColumn.CaptionStyleId)
                                End If
                                ' Captions go through TextSetup and are left-aligned at the
                                ' column's own width with the caption style's colours.
                                AddCell(TableRow, Report.TextSetup(ReportColumn.Caption), Telerik.Windows.Documents.Flow.Model.Styles.Alignment.Left, ReportColumn.Width, CaptionStyle.Style, CaptionStyle.FontForegroundColor, CaptionStyle.TableCellBackgroundColor)
                            End If
                        Next
                    End If

                    If DisplayUnits Then
                        ' Create unit row
                        TableRow = New Telerik.Windows.Documents.Flow.Model.TableRow(Document)
                        Table.Rows.Add(TableRow)

                        For Each ReportColumn In From ReportColumn1 In ReportColumns Order By ReportColumn1.Sequence
                            If ReportColumn.Active AndAlso DTab.Columns.Contains(ReportColumn.ColumnName) Then
                                If ReportColumn.UnitStyleId = Guid.Empty Then
                                    UnitStyle = ReportUnitStyle
                                Else
                                    UnitStyle = Report.GetStyle(ReportColumn.UnitStyleId)
                                End If
                                ' Units are right-aligned at the column width.
                                AddCell(TableRow, ReportColumn.Unit, Telerik.Windows.Documents.Flow.Model.Styles.Alignment.Right, ReportColumn.Width, UnitStyle.Style, UnitStyle.FontForegroundColor, UnitStyle.TableCellBackgroundColor)
                            End If
                        Next
                    End If


                    ' For this table id, runs of consecutive rows with the same ProjectNo, PointNo
                    ' and SampleNo are merged before rendering. The first row of a run gets
                    ' ParameterId 1 and a Parameter text listing the run's ParameterIds; for
                    ' ParameterIds 7, 9 and 12 that text becomes "7, 9, 12". Only adjacent rows
                    ' merge, so the query's order decides the runs.
                    If TableId = Guid.Parse("683002ca-5983-4793-8216-05ec1311def7") Then
                        Dim LastProjectNo As String = ""
                        Dim LastPointNo As String = ""
                        Dim LastSampleNo As String = ""
                        Dim SampleRow As DataRow = Nothing
                        ' Remove all but first sampleRow
                        For Each DRow As DataRow In DTab.Rows
                            If DRow("ProjectNo") = LastProjectNo AndAlso DRow("PointNo") = LastPointNo AndAlso DRow("SampleNo") = LastSampleNo Then
                                SampleRow("Parameter") = SampleRow("Parameter") + ", " + DRow("ParameterId").ToString
                                DRow("ParameterId") = 0
                            Else
                                ' Starting a run overwrites Parameter and ParameterId on the first
                                ' row itself, before it is rendered.
                                SampleRow = DRow
                                SampleRow("Parameter") = DRow("ParameterId").ToString
                                SampleRow("ParameterId") = 1
                                LastProjectNo = DRow("ProjectNo")
                                LastPointNo = DRow("PointNo")
                                LastSampleNo = DRow("SampleNo")
                            End If

                        Next

                    End If

                    ' Add data row
                    RowCount = 0
                    ' The main row loop uses the DRow field as its loop variable.
                    For Each DRow In DTab.Rows
                        ' Create value row
                        Dim DataRow = New Telerik.Windows.Documents.Flow.Model.TableRow(Document)
                        ' Set when a NewPageOnBreak column changes value; checked after all cells
                        ' of the row are built.
                        Dim LineBreak As Boolean = False

                        ' Rows given ParameterId 0 by the merge produce no output and do not
                        ' advance RowCount.
                        If TableId = Guid.Parse("683002ca-5983-4793-8216-05ec1311def7") AndAlso DRow("ParameterId") = 0 Then
                            ' Nothing to do
                        Else
                            ' For this table id the colours come from AddPlanningStyle instead of
                            ' the conditions. Both set BackColor and ForeColor on ReportColumns
                            ' before any cell of the row is added.
                            If TableId = Guid.Parse("5e91d018-e3a0-4572-ae9b-e98331f0ceba") Then
                                AddPlanningStyle(DRow)
                            Else
                                AddConditions(DRow)
                            End If
                            ' ColumnCount counts every column in Sequence order, active or not, so
                            ' RowValues(ColumnCount) points at the same column in every row.
                            ColumnCount = 0
                            For Each ReportColumn In From ReportColumn1 In ReportColumns Order By ReportColumn1.Sequence
                                If ReportColumn.Active AndAlso DTab.Columns.Contains(ReportColumn.ColumnName) Then
                                    If ReportColumn.ValueStyleId = Guid.Empty Then
                                        ValueStyle = ReportValueStyle
                                    Else
                                        ValueStyle = Report.GetStyle(ReportColumn.ValueStyleId)
                                    End If

                                    ' Cell text is chosen in a fixed order: NullValueText for
                                    ' DBNull, then ValueMask through Substitute, then Format, then
                                    ' a check mark for True and empty for False, then the list
                                    ' display value, then ToString.
                                    Value = ""
                                    If IsDBNull(DRow(ReportColumn.ColumnName)) Then
                                        Value = ReportColumn.NullValueText
                                        ' A null cell takes NullValueStyleId as its style when one
                                        ' is set.
                                        If Not ReportColumn.NullValueStyleId = Nothing Then ValueStyle = Report.GetStyle(ReportColumn.NullValueStyleId)


                                    ElseIf Not ReportColumn.ValueMask = "" Then
                                        ' ValueMask comes before Format here, and Substitute
                                        ' applies each referenced column's own Format.
                                        Value = Substitute(ReportColumn.ValueMask, DRow)

                                    ElseIf Not ReportColumn.Format = "" Then
                                        ' VB's Format is applied to the raw value; 3.14159 with
                                        ' "0.00" gives "3.14" in a culture that uses a decimal
                                        ' point.
                                        Value = Format(DRow(ReportColumn.ColumnName), ReportColumn.Format)

                                    ElseIf TypeOf (DRow(ReportColumn.ColumnName)) Is Boolean Then
                                        ' Booleans with no mask or format show a check mark for
                                        ' True and nothing for False.
                                        If CBool(DRow(ReportColumn.ColumnName)) Then
                                            Value = "√"
                                        Else
                                            Value = ""
                                        End If

                                    ElseIf Not ReportColumn.RowSource = "" And ReportColumn.ShowListValue Then
                                        ' The display text comes from the lookup table that
                                        ' LoadData stored under this column's name.
                                        Value = GetListValue(ReportColumn.ColumnName, DRow(ReportColumn.ColumnName))

                                    Else
                                        Value = DRow(ReportColumn.ColumnName).ToString
                                    End If

                                    ' Longer text is cut to MaxLength characters and " ..." is
                                    ' appended, so MaxLength 5 turns "Sandstone" into "Sands ...".
                                    If ReportColumn.MaxLength > 0 AndAlso Value.Length > ReportColumn.MaxLength Then
                                        Value = Mid(Value, 1, ReportColumn.MaxLength) & " ..."
                                    End If

                                    ' nz is given the column's ForeColor, then the style's font
                                    ' colour, then Color.Empty. A colour set by AddConditions or
                                    ' AddPlanningStyle therefore comes before the style colour.
                                    Dim Foreground As Color = nz(ReportColumn.ForeColor, ValueStyle.FontForegroundColor, Color.Empty)
                                    ' A break column whose text equals the previous rendered row's
                                    ' text in the same position gets an empty cell, so a repeated
                                    ' group value is shown once. Rows Site A, Site A, Site B show
                                    ' A, blank, B; the first row always shows its value.
                                    If RowCount > 0 AndAlso ReportColumn.ColumnType = Report.ColumnType.BreakColumn AndAlso Value = RowValues(ColumnCount) Then
                                        AddCell(DataRow, "", Telerik.Windows.Documents.Flow.Model.Styles.Alignment.Left, ReportColumn.Width, ValueStyle.Style, Foreground, ReportColumn.BackColor)
                                    ElseIf Not ReportColumn.RowSource = "" And ReportColumn.ShowListValue Then
                                        AddCell(DataRow, Value, Telerik.Windows.Documents.Flow.Model.Styles.Alignment.Left, ReportColumn.Width, ValueStyle.Style, Foreground, ReportColumn.BackColor)
                                    ElseIf ReportColumn.DataType = "Integer" Or ReportColumn.DataType = "Long" Or ReportColumn.DataType = "Single" Or ReportColumn.DataType = "Double" Then
                                        If Not ReportColumn.ValueMask = "" AndAlso Value = ReportColumn.ValueMask Then
                                            AddCell(DataRow, Value, Telerik.Windows.Documents.Flow.Model.Styles.Alignment.Left, ReportColumn.Width, ValueStyle.Style, Foreground, ReportColumn.BackColor)
                                        Else
                                            AddCell(DataRow, Value, Telerik.Windows.Documents.Flow.Model.Styles.Alignment.Right, ReportColumn.Width, ValueStyle.Style, Foreground, ReportColumn.BackColor)
                                        End If
                                    ElseIf ReportColumn.DataType = "Boolean" Then
                                        AddCell(DataRow, Value, Telerik.Windows.Documents.Flow.Model.Styles.Alignment.Center, ReportColumn.Width, ValueStyle.Style, Foreground, ReportColumn.BackColor)
                                    Else
                                        AddCell(DataRow, Value, Telerik.Windows.Documents.Flow.Model.Styles.Alignment.Left, ReportColumn.Width, ValueStyle.Style, Foreground, ReportColumn.BackColor)
                                    End If
                                    ' When the text of a NewPageOnBreak column changes after the
                                    ' first rendered row, a separator row is put in front of this
                                    ' data row.
                                    If Not Value = RowValues(ColumnCount) Then
                                        If ReportColumn.NewPageOnBreak And RowCount > 0 Then LineBreak = True
                                    End If
                                    ' Stored after the comparisons so the next row compares
                                    ' against this row's text.
                                    RowValues(ColumnCount) = Value
                                End If
                                ColumnCount += 1
                            Next

                            ' The separator row holds one cell with a line break and is added
                            ' before the data row that starts the new group.
                            If LineBreak Then
                                Dim LineBreakRow = New Telerik.Windows.Documents.Flow.Model.TableRow(Document)
                                Table.Rows.Add(LineBreakRow)
                                AddLineBreak(LineBreakRow)
                            End If

                            ' RowCount counts only rendered rows, which is what the break tests
                            ' above check.
                            Table.Rows.Add(DataRow)
                            RowCount += 1
                        End If

                    Next

                    ' The table is added to the section only after all its rows are built.
                    TableSection.Blocks.Add(Table)

                ElseIf TableType = Report.TableType.Horizontal Then
                    ' Horizontal layout: each active column present in DTab becomes one table row
                    ' with a caption cell, a unit cell and one value cell per data row, so data
                    ' rows run across the page.
                    Dim Table As New Telerik.Windows.Documents.Flow.Model.Table(Document)
                    Table.StyleId = Report.GetStyle(TableStyleId).Style

                    ' Columns appear top to bottom in Sequence order.
                    For Each ReportColumn In From ReportColumn1 In ReportColumns Order By ReportColumn1.Sequence
                        If ReportColumn.Active AndAlso DTab.Columns.Contains(ReportColumn.ColumnName) Then
                            ' Caption cell
                            TableRow = New Telerik.Windows.Documents.Flow.Model.TableRow(Document)
                            Table.Rows.Add(TableRow)
                            If DisplayCaptions Then
                                If ReportColumn.CaptionStyleId = Guid.Empty Then
                                    CaptionStyle = ReportCaptionStyle
                                Else
                                    CaptionStyle = Report.GetStyle(ReportColumn.CaptionStyleId)
                                End If
                                Dim Caption As String
                                ' A caption containing "?" is used as it is; any other caption
                                ' gets a trailing colon, so "Depth" shows as "Depth:" and
                                ' "Tested?" stays "Tested?".
                                If InStr(ReportColumn.Caption, "?", CompareMethod.Text) > 0 Then
                                    Caption = Report.TextSetup(ReportColumn.Caption)
                                Else
                                    Caption = Report.TextSetup(ReportColumn.Caption) & ":"
                                End If
                                ' Caption, unit and value cells here use CaptionWidth, UnitWidth
                                ' and ValueWidth from the table, not the column width.
                                AddCell(TableRow, Caption, Telerik.Windows.Documents.Flow.Model.Styles.Alignment.Left, CaptionWidth, CaptionStyle.Style, CaptionStyle.FontForegroundColor, CaptionStyle.TableCellBackgroundColor)
                            End If

                            ' Unit cell
                            If DisplayUnits Then
                                If ReportColumn.UnitStyleId = Guid.Empty Then
                                    UnitStyle = ReportUnitStyle
                                Else
                                    UnitStyle = Report.GetStyle(ReportColumn.UnitStyleId)
                                End If
                                ' Units are left-aligned in this layout, unlike the right-aligned
                                ' unit row of the vertical layout.
                                AddCell(TableRow, ReportColumn.Unit, Telerik.Windows.Documents.Flow.Model.Styles.Alignment.Left, UnitWidth, UnitStyle.Style, UnitStyle.FontForegroundColor, UnitStyle.TableCellBackgroundColor)
                            End If

                            ' Value cells
                            For Each DRow In DTab.Rows
                                ' Each data row's value cell picks the column's value style or the
                                ' table value style.
                                If ReportColumn.ValueStyleId = Guid.Empty Then
                                    ValueStyle = ReportValueStyle
                                Else
                                    ValueStyle = Report.GetStyle(ReportColumn.ValueStyleId)
                                End If

                                ' Same text rules as the vertical layout, except that ValueMask is
                                ' not applied here.
                                If IsDBNull(DRow(ReportColumn.ColumnName)) Then
                                    Value = ReportColumn.NullValueText
                                    If Not ReportColumn.NullValueStyleId = Nothing Then ValueStyle = Report.GetStyle(ReportColumn.NullValueStyleId)
                                ElseIf Not ReportColumn.Format = "" Then
                                    Value = Format(DRow(ReportColumn.ColumnName), ReportColumn.Format)
                                ElseIf TypeOf (DRow(ReportColumn.ColumnName)) Is Boolean Then
                                    If CBool(DRow(ReportColumn.ColumnName)) Then
                                        Value = "√"
                                    Else
                                        Value = ""
                                    End If
                                ElseIf Not ReportColumn.RowSource = "" And ReportColumn.ShowListValue Then
                                    Value = GetListValue(ReportColumn.ColumnName, DRow(ReportColumn.ColumnName))
                                Else
                                    Value = DRow(ReportColumn.ColumnName).ToString
                                End If

                                If ReportColumn.MaxLength > 0 AndAlso Value.Length > ReportColumn.MaxLength Then
                                    Value = Mid(Value, 1, ReportColumn.MaxLength) & " ..."
                                End If

                                ' Every branch left-aligns and uses the style's font colour; the
                                ' background comes from the column's BackColor.
                                If Not ReportColumn.RowSource = "" And ReportColumn.ShowListValue Then
                                    AddCell(TableRow, Value, Telerik.Windows.Documents.Flow.Model.Styles.Alignment.Left, ValueWidth, ValueStyle.Style, ValueStyle.FontForegroundColor, ReportColumn.BackColor)
                                ElseIf ReportColumn.DataType = "Integer" Or ReportColumn.DataType = "Long" Or ReportColumn.DataType = "Single" Or ReportColumn.DataType = "Double" Then
                                    AddCell(TableRow, Value, Telerik.Windows.Documents.Flow.Model.Styles.Alignment.Left, ValueWidth, ValueStyle.Style, ValueStyle.FontForegroundColor, ReportColumn.BackColor)
                                ElseIf ReportColumn.DataType = "Boolean" Then
                                    AddCell(TableRow, Value, Telerik.Windows.Documents.Flow.Model.Styles.Alignment.Left, ValueWidth, ValueStyle.Style, ValueStyle.FontForegroundColor, ReportColumn.BackColor)

                                Else
                                    AddCell(TableRow, Value, Telerik.Windows.Documents.Flow.Model.Styles.Alignment.Left, ValueWidth, ValueStyle.Style, ValueStyle.FontForegroundColor, ReportColumn.BackColor)
                                End If
                            Next
                        End If
                    Next

                    TableSection.Blocks.Add(Table)

                ElseIf TableType = Report.TableType.Pivot Then
                    ' Pivot rebuilds PTab, PivotColumns and PivotColumnSort from DTab before
                    ' anything is drawn.
                    Pivot()

                    ' The pivot columns are drawn in pages of MaxColumns, each page a table of its
                    ' own. With 35 pivot columns and MaxColumns 15, the pages cover indexes 0-14,
                    ' 15-29 and 30-34.
                    Dim PageCalUnit As Integer = 0
                    Dim EndColumnIndex As Integer
                    ' EndColumnIndex starts at the last index of the first page, or at the last
                    ' pivot column when everything fits on one page.
                    If PivotColumns.Count > MaxColumns Then
                        EndColumnIndex = MaxColumns - 1
                    Else
                        EndColumnIndex = PivotColumns.Count - 1
                    End If
                    While PageCalUnit < PivotColumns.Count
                        Dim Table As New Telerik.Windows.Documents.Flow.Model.Table(Document)
                        Table.StyleId = Report.GetStyle(TableStyleId).Style
                        Dim LastValue As String
                        Dim DataRows() As DataRow
                        Dim StartColumnIndex As Integer = PageCalUnit
                        ' Every page after the first starts with a paragraph holding a page break.
                        If PageCalUnit > 0 Then
                            ' Insert new page
                            Dim PageBreak = New Telerik.Windows.Documents.Flow.Model.Break(Document)
                            PageBreak.BreakType = Telerik.Windows.Documents.Flow.Model.BreakType.PageBreak
                            Dim PageBreakParagraph = TableSection.Blocks.AddParagraph
                            PageBreakParagraph.Inlines.Add(PageBreak)
                        End If

                        If DisplayCaptions Then
                            ' One header line per column header: blank cells under every row
                            ' header but the last, the page label in the very first cell, the
                            ' header caption with a colon in the last row-header position, then
                            ' the header values of the page's columns in sorted order.
                            For ColumnHeaderIndex As Integer = 0 To PivotColumnHeaders.Count - 1
                                ' Add row
                                Dim PivotColumnHeader As PivotColumnHeaderType = PivotColumnHeaders(ColumnHeaderIndex)
                                Dim TableCaptionRow = New Telerik.Windows.Documents.Flow.Model.TableRow(Document)
                                Table.Rows.Add(TableCaptionRow)
                                ' Count - 2 stops one short of the last row header, because that
                                ' slot holds the caption cell added below; with three row headers,
                                ' two leading cells are written.
                                For RowHeaderIndex As Integer = 0 To PivotRowHeaders.Count - 2
                                    Dim PivotRowHeader As PivotRowHeaderType = PivotRowHeaders(RowHeaderIndex)
                                    If PivotRowHeader.StyleId = Guid.Empty Then
                                        CaptionStyle = ReportCaptionStyle
                                    Else
                                        CaptionStyle = Report.GetStyle(PivotRowHeader.StyleId)
                                    End If
                                    If ColumnHeaderIndex = 0 And RowHeaderIndex = 0 Then
                                        ' The label uses 1-based positions, so indexes 15 to 29
                                        ' read "P16 - P30".
                                        AddCell(TableCaptionRow, "P" & PageCalUnit + 1 & " - P" & EndColumnIndex + 1, Telerik.Windows.Documents.Flow.Model.Styles.Alignment.Left, PivotRowHeader.Width, CaptionStyle.Style, CaptionStyle.FontForegroundColor, CaptionStyle.TableCellBackgroundColor)
                                    Else
                                        AddCell(TableCaptionRow, "", Telerik.Windows.Documents.Flow.Model.Styles.Alignment.Left, PivotRowHeader.Width, CaptionStyle.Style, CaptionStyle.FontForegroundColor, CaptionStyle.TableCellBackgroundColor)
                                    End If
                                Next

                                If PivotColumnHeader.StyleId = Guid.Empty Then
                                    CaptionStyle = ReportCaptionStyle
                                Else
                                    CaptionStyle = Report.GetStyle(PivotColumnHeader.StyleId)
                                End If
                                ' The header caption cell has a fixed width of 10.
                                AddCell(TableCaptionRow, PivotColumnHeader.Caption & ":", Telerik.Windows.Documents.Flow.Model.Styles.Alignment.Left, 10, CaptionStyle.Style, CaptionStyle.FontForegroundColor, CaptionStyle.TableCellBackgroundColor)

                                ' Only the current page's slice of sorted positions is drawn.
                                For ColumnIndex As Integer = StartColumnIndex To EndColumnIndex
                                    Dim PivotColumn As PivotColumnType = PivotColumns(PivotColumnSort(ColumnIndex))
                                    If PivotColumnHeader.StyleId = Guid.Empty Then
                                        CaptionStyle = ReportCaptionStyle
                                    Else
                                        CaptionStyle = Report.GetStyle(PivotColumnHeader.StyleId)
                                    End If
                                    ' A header value equal to the one in the previous column is
                                    ' left blank, so a value that spans adjacent columns is shown
                                    ' once.
                                    If PivotColumn.ColumnHeaderValues(ColumnHeaderIndex) = LastValue Then
                                        AddCell(TableCaptionRow, "", Telerik.Windows.Documents.Flow.Model.Styles.Alignment.Left, PivotValue.Width, CaptionStyle.Style, CaptionStyle.FontForegroundColor, CaptionStyle.TableCellBackgroundColor)
                                    Else
                                        AddCell(TableCaptionRow, PivotColumn.ColumnHeaderValues(ColumnHeaderIndex), Telerik.Windows.Documents.Flow.Model.Styles.Alignment.Left, PivotValue.Width, CaptionStyle.Style, CaptionStyle.FontForegroundColor, CaptionStyle.TableCellBackgroundColor)
                                    End If
                                    LastValue = PivotColumn.ColumnHeaderValues(ColumnHeaderIndex)
                                Next

                            Next

                            ' Create pivot caption line
                            Dim ValueRow = New Telerik.Windows.Documents.Flow.Model.TableRow(Document)
                            ' Caption line: each row header's caption, then empty, unstyled cells
                            ' above the value columns.
                            Table.Rows.Add(ValueRow)

                            For Each PivotRowHeader In PivotRowHeaders
                                If PivotRowHeader.StyleId = Guid.Empty Then
                                    CaptionStyle = ReportCaptionStyle
                                Else
                                    CaptionStyle = Report.GetStyle(PivotRowHeader.StyleId)
                                End If
                                AddCell(ValueRow, PivotRowHeader.Caption, Telerik.Windows.Documents.Flow.Model.Styles.Alignment.Left, PivotRowHeader.Width, CaptionStyle.Style, CaptionStyle.FontForegroundColor, CaptionStyle.TableCellBackgroundColor)
                            Next
                            For ColumnIndex As Integer = StartColumnIndex To EndColumnIndex
                                Dim PivotColumn As PivotColumnType = PivotColumns(PivotColumnSort(ColumnIndex))
                                ' These cells use PivotValue.Width so they line up with the value
                                ' cells below.
                                AddCell(ValueRow, "", Telerik.Windows.Documents.Flow.Model.Styles.Alignment.Left, PivotValue.Width, "", Color.Empty, Color.Empty)
                            Next

                        End If

                        ' Create data lines
                        If PivotValue.StyleId = Guid.Empty Then
                            ValueStyle = ReportValueStyle
                        Else
                            ValueStyle = Report.GetStyle(PivotValue.StyleId)
                        End If
                        ' The data lines are ordered by all row-header columns, in order, through
                        ' DataTable.Select. The PTab columns hold strings, so the ordering
                        ' compares text.
                        Dim SortOrder As String = ""
                        For Each PivotRowHeader In PivotRowHeaders
                            If Not SortOrder = "" Then SortOrder &= ", "
                            SortOrder &= PivotRowHeader.ColumnName
                        Next
                        ' The same sorted lines are drawn on every page; only the value columns
                        ' differ between pages.
                        DataRows = PTab.Select("", SortOrder)
                        For RowIndex As Integer = 0 To DataRows.Count - 1
                            PRow = DataRows(RowIndex)
                            Dim ValueRow = New Telerik.Windows.Documents.Flow.Model.TableRow(Document)
                            Table.Rows.Add(ValueRow)
                            For Each PivotRowHeader In PivotRowHeaders
                                If PivotRowHeader.StyleId = Guid.Empty Then
                                    CaptionStyle = ReportCaptionStyle
                                Else
                                    CaptionStyle = Report.GetStyle(PivotRowHeader.StyleId)
                                End If
                                ' A row-header cell is blank when its value equals the previous
                                ' sorted line's value, unless ShowDuplicates is set; the first
                                ' line always shows its values.
                                If RowIndex = 0 OrElse PivotRowHeader.ShowDuplicates OrElse PRow(PivotRowHeader.ColumnName) <> DataRows(RowIndex - 1).Item(PivotRowHeader.ColumnName) Then
                                    ' Numeric row-header types are right-aligned.
                                    If PivotRowHeader.DataType = "Integer" Or PivotRowHeader.DataType = "Long" Or PivotRowHeader.DataType = "Single" Or PivotRowHeader.DataType = "Double" Then
                                        AddCell(ValueRow, PRow(PivotRowHeader.ColumnName).ToString, Telerik.Windows.Documents.Flow.Model.Styles.Alignment.Right, PivotRowHeader.Width, CaptionStyle.Style, CaptionStyle.FontForegroundColor, CaptionStyle.TableCellBackgroundColor)
                                    Else
                                        AddCell(ValueRow, PRow(PivotRowHeader.ColumnName).ToString, Telerik.Windows.Documents.Flow.Model.Styles.Alignment.Left, PivotRowHeader.Width, CaptionStyle.Style, CaptionStyle.FontForegroundColor, CaptionStyle.TableCellBackgroundColor)
                                    End If
                                Else
                                    ' Blank row-header cells use width 10 instead of the header
                                    ' width.
                                    AddCell(ValueRow, "", Telerik.Windows.Documents.Flow.Model.Styles.Alignment.Left, 10, CaptionStyle.Style, CaptionStyle.FontForegroundColor, CaptionStyle.TableCellBackgroundColor)
                                End If
                            Next

                            ' Add value rows
                            For ColumnIndex As Integer = StartColumnIndex To EndColumnIndex
                                ' Each value is read from PTab at the column's ColumnIndex, and nz
                                ' gives an empty string for cells no source row filled. Text
                                ' ending in " Color=Red" or " Color=Yellow" is stripped by AddCell
                                ' and becomes a cell background.
                                AddCell(ValueRow, nz(PRow(PivotColumns(PivotColumnSort(ColumnIndex)).ColumnIndex), ""), Telerik.Windows.Documents.Flow.Model.Styles.Alignment.Right, PivotValue.Width, ValueStyle.Style, ValueStyle.FontForegroundColor, ValueStyle.TableCellBackgroundColor)
                            Next
                        Next

                        ' Moves to the next page: the end index grows by MaxColumns and is clamped
                        ' to the last pivot column, so 30-44 becomes 30-34 with 35 columns.
                        PageCalUnit = EndColumnIndex + 1
                        EndColumnIndex += MaxColumns
                        If EndColumnIndex > PivotColumns.Count - 1 Then EndColumnIndex = PivotColumns.Count - 1
                        TableSection.Blocks.Add(Table)
                    End While

                ElseIf TableType = Report.TableType.Chart Then
                    ' Chart layout: one row per data row, each with a single image cell rendered
                    ' by GetChart for that row. The map and drawing layouts below follow the same
                    ' pattern.
                    Dim Table As New Telerik.Windows.Documents.Flow.Model.Table(Document)
                    Table.StyleId = Report.GetStyle(TableStyleId).Style
                    For Each DRow In DTab.Rows
                        Dim ValueRow = New Telerik.Windows.Documents.Flow.Model.TableRow(Document)
                        Table.Rows.Add(ValueRow)
                        ' The image cell is sized by ImageWidth and ImageHeight.
                        AddCell(ValueRow, GetChart(DRow), Telerik.Windows.Documents.Flow.Model.Styles.Alignment.Left, ImageWidth, ImageHeight)
                    Next

                    TableSection.Blocks.Add(Table)

                ElseIf TableType = Report.TableType.Map Then
                    Dim Table As New Telerik.Windows.Documents.Flow.Model.Table(Document)
                    Table.StyleId = Report.GetStyle(TableStyleId).Style
                    For Each DRow In DTab.Rows
                        Dim ValueRow = New Telerik.Windows.Documents.Flow.Model.TableRow(Document)
                        Table.Rows.Add(ValueRow)
                        AddCell(ValueRow, GetMap(DRow), Telerik.Windows.Documents.Flow.Model.Styles.Alignment.Left, ImageWidth, ImageHeight)
                    Next

                    TableSection.Blocks.Add(Table)

                ElseIf TableType = Report.TableType.Drawing Then
                    Dim Table As New Telerik.Windows.Documents.Flow.Model.Table(Document)
                    Table.StyleId = Report.GetStyle(TableStyleId).Style
                    For Each DRow In DTab.Rows
                        Dim ValueRow = New Telerik.Windows.Documents.Flow.Model.TableRow(Document)
                        Table.Rows.Add(ValueRow)
                        AddCell(ValueRow, GetDrawing(DRow), Telerik.Windows.Documents.Flow.Model.Styles.Alignment.Left, ImageWidth, ImageHeight)
                    Next

                    TableSection.Blocks.Add(Table)

                End If

                ' A trailing empty line is inserted after the table through the report's editor.
                Paragraph = TableSection.Blocks.AddParagraph
                Report.DocumentEditor.MoveToParagraphStart(Paragraph)
                Report.DocumentEditor.InsertLine("")

            Else
                ' No rows: NoDataText, if any, is split like Info and written with the body style.
                ' Unlike Info, the pieces are not filtered here.
                Paragraph = TableSection.Blocks.AddParagraph
                Report.DocumentEditor.MoveToParagraphStart(Paragraph)
                If Not NoDataText = "" Then
                    Dim List() As String = NoDataText.Split(vbNewLine)
                    For Each Value In List
                        DocumentEditor.InsertText(Value).StyleId = Report.GetStyle(Report.BodyStyleId).Style
                    Next
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try
    End Sub

    ''' <summary>
    ''' Writes this table into a worksheet from row 0, column 0, for the vertical, horizontal and
    ''' pivot layouts; other table types write nothing. Unlike the document version there is no
    ''' title, info or no-data text, and the pivot is not split into pages.
    ''' </summary>
    Public Sub Add(Worksheet As Telerik.Windows.Documents.Spreadsheet.Model.Worksheet)
        Dim LastValue As String = ""

        Dim CaptionStyle, UnitStyle, ValueStyle As ReportStyle
        Dim Value As String
        ' For each worksheet column position, the text of the previous data row, used by the break
        ' logic.
        Dim RowValues(1000) As String
        Dim RowCount As Integer = 0
        Dim RowIndex As Integer = 0
        Dim ColIndex As Integer = 0
        Dim StartColumnIndex, EndColumnIndex As Integer

        Try
            ' Writes the table name to the debug output, as the document Add does.
            Debug.WriteLine(TableName)

            ' The worksheet AddCell overloads write through the Worksheet field, so it is set
            ' first.
            Workbook = Report.Workbook
            Me.Worksheet = Worksheet
            RowIndex = 0

            ' Nothing is written when DTab has no rows.
            If DTab.Rows.Count > 0 Then
                Dim ReportCaptionStyle As ReportStyle = Report.GetStyle(CaptionStyleId)
                Dim ReportUnitStyle As ReportStyle = Report.GetStyle(UnitStyleId)
                Dim ReportValueStyle As ReportStyle = Report.GetStyle(ValueStyleId)

                If TableType = Report.TableType.Vertical Then
                    ' Set column formats
                    ColIndex = 0
                    ' Column formats are set first from the table value style: width, no wrapping,
                    ' font family, size, italic, bold and colour. Cells written later keep these
                    ' unless their AddCell overload overrides them.
                    For Each ReportColumn In From ReportColumn1 In ReportColumns Order By ReportColumn1.Sequence
                        If ReportColumn.Active AndAlso DTab.Columns.Contains(ReportColumn.ColumnName) Then
                            ' nz is given the column width, 150 and -999, and the result is scaled
                            ' by 1.4; a width of 100 gives 140.
                            Worksheet.Columns(ColIndex).SetWidth(New Telerik.Windows.Documents.Spreadsheet.Model.ColumnWidth(nz(ReportColumn.Width, 150, -999) * 1.4, True))
                            Worksheet.Columns(ColIndex).SetIsWrapped(False)
                            Worksheet.Columns(ColIndex).SetFontFamily(New Telerik.Windows.Documents.Spreadsheet.Model.ThemableFontFamily(ReportValueStyle.FontFamily))
                            Worksheet.Columns(ColIndex).SetFontSize(ReportValueStyle.FontSizeExcel)
                            Worksheet.Columns(ColIndex).SetIsItalic(ReportValueStyle.FontStyleItalic)
                            Worksheet.Columns(ColIndex).SetIsBold(ReportValueStyle.FontWeightBold)
                            Worksheet.Columns(ColIndex).SetForeColor(Telerik.Windows.Documents.Spreadsheet.Model.ThemableColor.FromArgb(ReportValueStyle.FontForegroundColor.A, ReportValueStyle.FontForegroundColor.R, ReportValueStyle.FontForegroundColor.G, ReportValueStyle.FontForegroundColor.B))
                            ColIndex += 1
                        End If
                    Next

                    ' Captions and units use the style overload of AddCell, which also sets font
                    ' properties on each cell.
                    If DisplayCaptions Then
                        ' Create caption row
                        ColIndex = 0
                        For Each ReportColumn In From ReportColumn1 In ReportColumns Order By ReportColumn1.Sequence
                            If ReportColumn.Active AndAlso DTab.Columns.Contains(ReportColumn.ColumnName) Then
                                If ReportColumn.CaptionStyleId = Guid.Empty Then
                                    CaptionStyle = ReportCaptionStyle
                                Else
                                    CaptionStyle = Report.GetStyle(ReportColumn.CaptionStyleId)
                                End If
                                ' Caption text goes through TextSetup, as in the document layout.
                                AddCell(RowIndex, ColIndex, Report.TextSetup(ReportColumn.Caption), CaptionStyle)
                                ColIndex += 1
                            End If
                        Next
                        RowIndex += 1
                    End If

                    If DisplayUnits Then
                        ' Create unit row
                        ColIndex = 0
                        For Each ReportColumn In From ReportColumn1 In ReportColumns Order By ReportColumn1.Sequence
                            If ReportColumn.Active AndAlso DTab.Columns.Contains(ReportColumn.ColumnName) Then
                                If ReportColumn.UnitStyleId = Guid.Empty Then
                                    UnitStyle = ReportUnitStyle
                                Else
                                    UnitStyle = Report.GetStyle(ReportColumn.UnitStyleId)
                                End If
                                ' Unit cells follow the captions in the next worksheet row.
                                AddCell(RowIndex, ColIndex, ReportColumn.Unit, UnitStyle)
                                ColIndex += 1
                            End If
                        Next
                        RowIndex += 1
                    End If

                    ' Add data rows
                    For Each DRow In DTab.Rows
                        RowCount = 0
                        ColIndex = 0
                        ' Value cells use the colour overload. It only sets a fill from a "
                        ' Color=" suffix and the foreground colour, while the font comes from the
                        ' column formats above.
                        For Each ReportColumn In From ReportColumn1 In ReportColumns Order By ReportColumn1.Sequence
                            If ReportColumn.Active AndAlso DTab.Columns.Contains(ReportColumn.ColumnName) Then
                                If ReportColumn.ValueStyleId = Guid.Empty Then
                                    ValueStyle = ReportValueStyle
                                Else
                                    ValueStyle = Report.GetStyle(ReportColumn.ValueStyleId)
                                End If

                                Value = ""
                                ' Text rules match the vertical document layout.
                                If IsDBNull(DRow(ReportColumn.ColumnName)) Then
                                    Value = ReportColumn.NullValueText
                                    If Not ReportColumn.NullValueStyleId = Nothing Then ValueStyle = Report.GetStyle(ReportColumn.NullValueStyleId)

                                ElseIf Not ReportColumn.ValueMask = "" Then
                                    ' ValueMask again comes before Format, and Substitute formats
                                    ' each referenced column itself.
                                    Value = Substitute(ReportColumn.ValueMask, DRow)

                                ElseIf Not ReportColumn.Format = "" Then
                                    Value = Format(DRow(ReportColumn.ColumnName), ReportColumn.Format)

                                ElseIf TypeOf (DRow(ReportColumn.ColumnName)) Is Boolean Then
                                    If CBool(DRow(ReportColumn.ColumnName)) Then
                                        Value = "√"
                                    Else
                                        Value = ""
                                    End If

                                ElseIf Not ReportColumn.RowSource = "" And ReportColumn.ShowListValue Then
                                    Value = GetListValue(ReportColumn.ColumnName, DRow(ReportColumn.ColumnName))

                                Else
                                    Value = DRow(ReportColumn.ColumnName).ToString
                                End If

                                If ReportColumn.MaxLength > 0 AndAlso Value.Length > ReportColumn.MaxLength Then
                                    Value = Mid(Value, 1, ReportColumn.MaxLength) & " ..."
                                End If

                                If RowCount > 0 AndAlso ReportColumn.ColumnType = Report.ColumnType.BreakColumn AndAlso Value = RowValues(ColIndex) Then
                                    AddCell(RowIndex, ColIndex, "", ValueStyle.FontForegroundColor, ReportColumn.BackColor)
                                ElseIf Not ReportColumn.RowSource = "" And ReportColumn.ShowListValue Then
                                    ' Every branch writes the same cell; alignment is not set for
                                    ' worksheet cells.
                                    AddCell(RowIndex, ColIndex, Value, ValueStyle.FontForegroundColor, ReportColumn.BackColor)
                                ElseIf ReportColumn.DataType = "Integer" Or ReportColumn.DataType = "Long" Or ReportColumn.DataType = "Single" Or ReportColumn.DataType = "Double" Then
                                    If Not ReportColumn.ValueMask = "" AndAlso Value = ReportColumn.ValueMask Then
                                        AddCell(RowIndex, ColIndex, Value, ValueStyle.FontForegroundColor, ReportColumn.BackColor)
                                    Else
                                        AddCell(RowIndex, ColIndex, Value, ValueStyle.FontForegroundColor, ReportColumn.BackColor)
                                    End If
                                ElseIf ReportColumn.DataType = "Boolean" Then
                                    AddCell(RowIndex, ColIndex, Value, ValueStyle.FontForegroundColor, ReportColumn.BackColor)
                                Else
                                    AddCell(RowIndex, ColIndex, Value, ValueStyle.FontForegroundColor, ReportColumn.BackColor)
                                End If
                                ' When a column's text changes, every later slot is set to XxXx,
                                ' so break columns to its right start their group afresh.
                                If Not Value = RowValues(ColIndex) Then
                                    ' Reset break values of following columns
                                    For Index As Integer = ColIndex + 1 To ReportColumns.Count
                                        RowValues(Index) = "XxXx"
                                    Next
                                End If
                                ' Stored after the reset so the next row compares with this row's
                                ' text.
                                RowValues(ColIndex) = Value
                                ColIndex += 1
                            End If
                        Next
                        RowIndex += 1
                        RowCount += 1
                    Next

                ElseIf TableType = Report.TableType.Horizontal Then
                    ' Horizontal layout: one worksheet row per active column, with caption, unit
                    ' and value cells running across.
                    For Each ReportColumn In From ReportColumn1 In ReportColumns Order By ReportColumn1.Sequence
                        ' ColIndex restarts at 0 for every column, before the active test.
                        ColIndex = 0
                        If ReportColumn.Active AndAlso DTab.Columns.Contains(ReportColumn.ColumnName) Then
                            ' Caption cell
                            If DisplayCaptions Then
                                ' Column formats are applied only while writing the first
                                ' worksheet row, so widths and fonts follow that row's caption,
                                ' unit and value cells.
                                If RowIndex = 0 Then
                                    ' CaptionWidth, UnitWidth and ValueWidth are scaled by 1.4, as
                                    ' column widths are in the vertical layout.
                                    Worksheet.Columns(ColIndex).SetWidth(New Telerik.Windows.Documents.Spreadsheet.Model.ColumnWidth(CaptionWidth * 1.4, True))
                                    Worksheet.Columns(ColIndex).SetIsWrapped(False)
                                    Worksheet.Columns(ColIndex).SetFontFamily(New Telerik.Windows.Documents.Spreadsheet.Model.ThemableFontFamily(ReportCaptionStyle.FontFamily))
                                    Worksheet.Columns(ColIndex).SetFontSize(ReportCaptionStyle.FontSizeExcel)
                                    Worksheet.Columns(ColIndex).SetIsItalic(ReportCaptionStyle.FontStyleItalic)
                                    Worksheet.Columns(ColIndex).SetIsBold(ReportCaptionStyle.FontWeightBold)
                                    Worksheet.Columns(ColIndex).SetForeColor(Telerik.Windows.Documents.Spreadsheet.Model.ThemableColor.FromArgb(ReportCaptionStyle.FontForegroundColor.A, ReportCaptionStyle.FontForegroundColor.R, ReportCaptionStyle.FontForegroundColor.G, ReportCaptionStyle.FontForegroundColor.B))
                                End If
                                If ReportColumn.CaptionStyleId = Guid.Empty Then
                                    CaptionStyle = ReportCaptionStyle
                                Else
                                    CaptionStyle = Report.GetStyle(ReportColumn.CaptionStyleId)
                                End If
                                Dim Caption As String
                                ' Same colon rule as the document layout: "Depth" becomes "Depth:"
                                ' and a caption containing "?" is left as it is.
                                If InStr(ReportColumn.Caption, "?", CompareMethod.Text) > 0 Then
                                    Caption = Report.TextSetup(ReportColumn.Caption)
                                Else
                                    Caption = Report.TextSetup(ReportColumn.Caption) & ":"
                                End If
                                AddCell(RowIndex, ColIndex, Caption, CaptionStyle)
                                ColIndex += 1
                            End If

                            ' Unit cell
                            If DisplayUnits Then
                                If RowIndex = 0 Then
                                    Worksheet.Columns(ColIndex).SetWidth(New Telerik.Windows.Documents.Spreadsheet.Model.ColumnWidth(UnitWidth * 1.4, True))
                                    Worksheet.Columns(ColIndex).SetIsWrapped(False)
                                    Worksheet.Columns(ColIndex).SetFontFamily(New Telerik.Windows.Documents.Spreadsheet.Model.ThemableFontFamily(ReportUnitStyle.FontFamily))
                                    Worksheet.Columns(ColIndex).SetFontSize(ReportUnitStyle.FontSizeExcel)
                                    Worksheet.Columns(ColIndex).SetIsItalic(ReportUnitStyle.FontStyleItalic)
                                    Worksheet.Columns(ColIndex).SetIsBold(ReportUnitStyle.FontWeightBold)
                                    Worksheet.Columns(ColIndex).SetForeColor(Telerik.Windows.Documents.Spreadsheet.Model.ThemableColor.FromArgb(ReportUnitStyle.FontForegroundColor.A, ReportUnitStyle.FontForegroundColor.R, ReportUnitStyle.FontForegroundColor.G, ReportUnitStyle.FontForegroundColor.B))
                                End If
                                If ReportColumn.UnitStyleId = Guid.Empty Then
                                    UnitStyle = ReportUnitStyle
                                Else
                                    UnitStyle = Report.GetStyle(ReportColumn.UnitStyleId)
                                End If
                                AddCell(RowIndex, ColIndex, ReportColumn.Unit, UnitStyle)
                                ColIndex += 1
                            End If

                            ' Value cells
                            For Each DRow In DTab.Rows
                                ' Each data row adds one value column to the right; on the first
                                ' worksheet row each of these columns also gets the value style's
                                ' format.
                                If RowIndex = 0 Then
                                    Worksheet.Columns(ColIndex).SetWidth(New Telerik.Windows.Documents.Spreadsheet.Model.ColumnWidth(ValueWidth * 1.4, True))
                                    Worksheet.Columns(ColIndex).SetIsWrapped(False)
                                    Worksheet.Columns(ColIndex).SetFontFamily(New Telerik.Windows.Documents.Spreadsheet.Model.ThemableFontFamily(ReportValueStyle.FontFamily))
                                    Worksheet.Columns(ColIndex).SetFontSize(ReportValueStyle.FontSizeExcel)
                                    Worksheet.Columns(ColIndex).SetIsItalic(ReportValueStyle.FontStyleItalic)
                                    Worksheet.Columns(ColIndex).SetIsBold(ReportValueStyle.FontWeightBold)
                                    Worksheet.Columns(ColIndex).SetForeColor(Telerik.Windows.Documents.Spreadsheet.Model.ThemableColor.FromArgb(ReportValueStyle.FontForegroundColor.A, ReportValueStyle.FontForegroundColor.R, ReportValueStyle.FontForegroundColor.G, ReportValueStyle.FontForegroundColor.B))
                                End If
                                If ReportColumn.ValueStyleId = Guid.Empty Then
                                    ValueStyle = ReportValueStyle
                                Else
                                    ValueStyle = Report.GetStyle(ReportColumn.ValueStyleId)
                                End If

                                ' Same text rules as the horizontal document layout; ValueMask is
                                ' not applied.
                                If IsDBNull(DRow(ReportColumn.ColumnName)) Then
                                    Value = ReportColumn.NullValueText
                                    If Not ReportColumn.NullValueStyleId = Nothing Then ValueStyle = Report.GetStyle(ReportColumn.NullValueStyleId)
                                ElseIf Not ReportColumn.Format = "" Then
                                    Value = Format(DRow(ReportColumn.ColumnName), ReportColumn.Format)
                                ElseIf TypeOf (DRow(ReportColumn.ColumnName)) Is Boolean Then
                                    If CBool(DRow(ReportColumn.ColumnName)) Then
                                        Value = "√"
                                    Else
                                        Value = ""
                                    End If
                                ElseIf Not ReportColumn.RowSource = "" And ReportColumn.ShowListValue Then
                                    Value = GetListValue(ReportColumn.ColumnName, DRow(ReportColumn.ColumnName))
                                Else
                                    Value = DRow(ReportColumn.ColumnName).ToString
                                End If

                                If ReportColumn.MaxLength > 0 AndAlso Value.Length > ReportColumn.MaxLength Then
                                    Value = Mid(Value, 1, ReportColumn.MaxLength) & " ..."
                                End If

                                If Not ReportColumn.RowSource = "" And ReportColumn.ShowListValue Then
                                    AddCell(RowIndex, ColIndex, Value, ValueStyle.FontForegroundColor, ReportColumn.BackColor)
                                ElseIf ReportColumn.DataType = "Integer" Or ReportColumn.DataType = "Long" Or ReportColumn.DataType = "Single" Or ReportColumn.DataType = "Double" Then
                                    AddCell(RowIndex, ColIndex, Value, ValueStyle.FontForegroundColor, ReportColumn.BackColor)
                                ElseIf ReportColumn.DataType = "Boolean" Then
                                    AddCell(RowIndex, ColIndex, Value, ValueStyle.FontForegroundColor, ReportColumn.BackColor)
                                Else
                                    AddCell(RowIndex, ColIndex, Value, ValueStyle.FontForegroundColor, ReportColumn.BackColor)
                                End If
                                ColIndex += 1
                            Next
                            ' RowIndex only advances for columns that produced a row.
                            RowIndex += 1
                        End If
                    Next

                ElseIf TableType = Report.TableType.Pivot Then
                    ' Worksheet pivot: all pivot columns are written in one block with no paging.
                    Pivot()

                    ' The whole sorted range, 0 to the last pivot column, is written.
                    StartColumnIndex = 0
                    EndColumnIndex = PivotColumns.Count - 1

                    If DisplayCaptions Then
                        ' Header lines as in the document pivot. Here ColIndex is incremented
                        ' before each value, so the first header value lands one column right of
                        ' the caption cell.
                        For ColumnHeaderIndex As Integer = 0 To PivotColumnHeaders.Count - 1
                            Dim PivotColumnHeader As PivotColumnHeaderType = PivotColumnHeaders(ColumnHeaderIndex)
                            ColIndex = 0
                            ' Leading cells under all row headers but the last, as in the document
                            ' version.
                            For RowHeaderIndex As Integer = 0 To PivotRowHeaders.Count - 2
                                Dim PivotRowHeader As PivotRowHeaderType = PivotRowHeaders(RowHeaderIndex)
                                If PivotRowHeader.StyleId = Guid.Empty Then
                                    CaptionStyle = ReportCaptionStyle
                                Else
                                    CaptionStyle = Report.GetStyle(PivotRowHeader.StyleId)
                                End If
                                If ColumnHeaderIndex = 0 And RowHeaderIndex = 0 Then
                                    ' StartColumnIndex is 0 here, so the label covers every
                                    ' column, for example "P1 - P35".
                                    AddCell(RowIndex, ColIndex, "P" & StartColumnIndex + 1 & " - P" & EndColumnIndex + 1, CaptionStyle)
                                Else
                                    AddCell(RowIndex, ColIndex, "", CaptionStyle)
                                End If
                                ColIndex += 1
                            Next

                            If PivotColumnHeader.StyleId = Guid.Empty Then
                                CaptionStyle = ReportCaptionStyle
                            Else
                                CaptionStyle = Report.GetStyle(PivotColumnHeader.StyleId)
                            End If
                            ' The caption cell takes the slot of the last row header.
                            AddCell(RowIndex, ColIndex, PivotColumnHeader.Caption & ":", CaptionStyle)

                            For ColumnIndex As Integer = StartColumnIndex To EndColumnIndex
                                ColIndex += 1
                                Dim PivotColumn As PivotColumnType = PivotColumns(PivotColumnSort(ColumnIndex))
                                If PivotColumnHeader.StyleId = Guid.Empty Then
                                    CaptionStyle = ReportCaptionStyle
                                Else
                                    CaptionStyle = Report.GetStyle(PivotColumnHeader.StyleId)
                                End If
                                ' A value equal to the previous column's value is written as an
                                ' empty cell.
                                If PivotColumn.ColumnHeaderValues(ColumnHeaderIndex) = LastValue Then
                                    AddCell(RowIndex, ColIndex, "", CaptionStyle)
                                Else
                                    AddCell(RowIndex, ColIndex, PivotColumn.ColumnHeaderValues(ColumnHeaderIndex), CaptionStyle)
                                End If
                                LastValue = PivotColumn.ColumnHeaderValues(ColumnHeaderIndex)
                            Next
                            ' Each header line takes one worksheet row.
                            RowIndex += 1
                        Next

                        ' Create pivot caption line
                        ColIndex = 0
                        ' The caption line holds only the row-header captions. RowIndex is not
                        ' advanced after it, because each data line below increments RowIndex
                        ' before writing.
                        For Each PivotRowHeader In PivotRowHeaders
                            If PivotRowHeader.StyleId = Guid.Empty Then
                                CaptionStyle = ReportCaptionStyle
                            Else
                                CaptionStyle = Report.GetStyle(PivotRowHeader.StyleId)
                            End If
                            AddCell(RowIndex, ColIndex, PivotRowHeader.Caption, CaptionStyle)
                            ColIndex += 1
                        Next
                    End If

                    ' Create data lines
                    If PivotValue.StyleId = Guid.Empty Then
                        ' Value cells take the pivot value column's style, or the table value
                        ' style when it has none.
                        ValueStyle = ReportValueStyle
                    Else
                        ValueStyle = Report.GetStyle(PivotValue.StyleId)
                    End If
                    ' Data lines follow PTab's insertion order, the order in which Pivot first met
                    ' each row-header combination, and are not sorted as in the document version.
                    For PRowIndex As Integer = 0 To PTab.Rows.Count - 1
                        PRow = PTab.Rows(PRowIndex)
                        ' Incrementing first puts the first data line directly under the caption
                        ' line, or at row 1 when captions are off.
                        RowIndex += 1
                        ColIndex = 0
                        For Each PivotRowHeader In PivotRowHeaders
                            If PivotRowHeader.StyleId = Guid.Empty Then
                                CaptionStyle = ReportCaptionStyle
                            Else
                                CaptionStyle = Report.GetStyle(PivotRowHeader.StyleId)
                            End If
                            ' A repeated row-header value is blanked against the previous PTab row
                            ' unless ShowDuplicates is set.
                            If PRowIndex = 0 OrElse PivotRowHeader.ShowDuplicates OrElse PRow(PivotRowHeader.ColumnName) <> PTab.Rows(PRowIndex - 1)(PivotRowHeader.ColumnName) Then
                                AddCell(RowIndex, ColIndex, PRow(PivotRowHeader.ColumnName), CaptionStyle)
                            Else
                                AddCell(RowIndex, ColIndex, "", CaptionStyle)
                            End If
                            ColIndex += 1
                        Next

                        ' Add value cells
                        For ColumnIndex As Integer = StartColumnIndex To EndColumnIndex
                            ' Values follow the row-header cells in sorted column order, and nz
                            ' gives an empty string for unfilled cells.
                            AddCell(RowIndex, ColIndex, nz(PRow(PivotColumns(PivotColumnSort(ColumnIndex)).ColumnIndex), ""), ValueStyle)
                            ColIndex += 1
                        Next
                    Next

                End If
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try
    End Sub

    ''' <summary>
    ''' Adds a text cell to a flow-table row. The cell is top-aligned with padding 1, 0, 1, 0, gets
    ''' a fixed preferred width when Width is positive and an optional background, and its text is
    ''' inserted through DocumentEditor with the given style id and foreground colour.
    ''' </summary>
    Private Sub AddCell(TableRow As Telerik.Windows.Documents.Flow.Model.TableRow, CellValue As String, Alignment As Telerik.Windows.Documents.Flow.Model.Styles.Alignment, Width As Double, StyleId As String, ForegroundColor As Color, BackgroundColor As Color)
        ' Convert value to string and add to grid
        Try
            Dim i As Integer

            Dim TableCell As New Telerik.Windows.Documents.Flow.Model.TableCell(Document) With {
                .VerticalAlignment = Telerik.Windows.Documents.Flow.Model.Styles.VerticalAlignment.Top,
                .Padding = New Telerik.Windows.Documents.Primitives.Padding(1, 0, 1, 0)
            }
            ' Zero or negative widths, including the -999 defaults, leave the width to the table
            ' layout.
            If Width > 0 Then
                TableCell.PreferredWidth = New Telerik.Windows.Documents.Flow.Model.Styles.TableWidthUnit(Telerik.Windows.Documents.Flow.Model.Styles.TableWidthUnitType.Fixed, Width)
            End If

            ' Color.Empty and other unnamed zero colours report Name "0", so a background is only
            ' applied when a colour is actually set. It is converted to a themable colour from its
            ' A, R, G and B parts.
            If Not BackgroundColor.Name = "0" Then
                TableCell.Properties.BackgroundColor.LocalValue = Telerik.Windows.Documents.Spreadsheet.Model.ThemableColor.FromArgb(BackgroundColor.A, BackgroundColor.R, BackgroundColor.G, BackgroundColor.B)
            End If

            ' A " color=" suffix is cut from the text and selects a background: red gives pink,
            ' yellow gives light goldenrod yellow, lightcoral gives light coral. With Option
            ' Compare Text the match ignores case, so "4.2 Color=Red" from Pivot shows "4.2" on
            ' pink; other names are removed without colouring.
            i = InStr(CellValue, " color=", CompareMethod.Text)
            If i > 0 Then
                Dim ColorText As String
                ColorText = Mid(CellValue, i)
                CellValue = Mid(CellValue, 1, i - 1)
                i = InStr(ColorText, "=", CompareMethod.Text)
                If i > 0 Then ColorText = Trim(Mid(ColorText, i + 1))
                If ColorText = "red" Then
                    TableCell.Properties.BackgroundColor.LocalValue = Telerik.Windows.Documents.Spreadsheet.Model.ThemableColor.FromArgb(255, Color.Pink.R, Color.Pink.G, Color.Pink.B)
                ElseIf ColorText = "yellow" Then
                    TableCell.Properties.BackgroundColor.LocalValue = Telerik.Windows.Documents.Spreadsheet.Model.ThemableColor.FromArgb(255, Color.LightGoldenrodYellow.R, Color.LightGoldenrodYellow.G, Color.LightGoldenrodYellow.B)
                ElseIf ColorText = "lightcoral" Then
                    TableCell.Properties.BackgroundColor.LocalValue = Telerik.Windows.Documents.Spreadsheet.Model.ThemableColor.FromArgb(255, Color.LightCoral.R, Color.LightCoral.G, Color.LightCoral.B)
                End If
            End If
            ' The cell joins the row before its paragraph and text are created.
            TableRow.Cells.Add(TableCell)

            Dim Paragraph = TableCell.Blocks.AddParagraph
            ' Alignment applies to the paragraph, not the cell.
            Paragraph.TextAlignment = Alignment

            ' No spacing after the paragraph keeps the rows compact.
            Paragraph.Properties.SpacingAfter.LocalValue = 0

            DocumentEditor.MoveToParagraphStart(Paragraph)
            ' The foreground colour is set on the editor's character formatting so the inserted
            ' text picks it up; it is cleared again after the text.
            If Not ForegroundColor.Name = "0" Then
                DocumentEditor.CharacterFormatting.ForegroundColor.LocalValue = Telerik.Windows.Documents.Spreadsheet.Model.ThemableColor.FromArgb(ForegroundColor.A, ForegroundColor.R, ForegroundColor.G, ForegroundColor.B)
            End If
            If CellValue = "" Then
                ' An empty value still gets a single styled space, so the cell carries the style.
                DocumentEditor.InsertText(" ").StyleId = StyleId
            Else
                i = 0
                ' Only the first 500 characters are used. They are split into pieces joined by
                ' line breaks, each piece is stripped of CR and LF so no line end left by the
                ' split is inserted, and empty pieces still count toward the breaks.
                For Each KeepValue In Mid(CellValue, 1, 500).Split(vbNewLine)
                    If i > 0 Then DocumentEditor.InsertBreak(Telerik.Windows.Documents.Flow.Model.BreakType.LineBreak)
                    change(KeepValue, vbCrLf, "")
                    change(KeepValue, vbCr, "")
                    change(KeepValue, vbLf, "")
                    If Not KeepValue = "" Then DocumentEditor.InsertText(KeepValue).StyleId = StyleId
                    i += 1
                Next
            End If
            ' Cleared so the colour does not carry into later text inserted through the shared
            ' editor.
            DocumentEditor.CharacterFormatting.ForegroundColor.LocalValue = Nothing

        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try
    End Sub

    ''' <summary>
    ''' Writes a worksheet cell with the style's font family, size, italic and bold settings, an
    ''' optional fill from a " color=" suffix and the style's font colour.
    ''' </summary>
    Private Sub AddCell(RowIndex As Integer, ColIndex As Integer, Value As Object, Style As ReportStyle)
        Try
            Dim i As Integer
            Dim CellIndex As New Telerik.Windows.Documents.Spreadsheet.Model.CellIndex(RowIndex, ColIndex)
            ' Nothing becomes empty text through nz before ToString.
            Dim CellValue As String = nz(Value, "").ToString
            Dim Background As Color = Style.TableBackgroundColor
            Dim Foreground As Color = Style.FontForegroundColor

            ' Font settings are applied on every call, so caption and unit cells override the
            ' column formats.
            Worksheet.Cells(CellIndex).SetFontFamily(New Telerik.Windows.Documents.Spreadsheet.Model.ThemableFontFamily(Style.FontFamily))
            Worksheet.Cells(CellIndex).SetFontSize(Style.FontSizeExcel)
            Worksheet.Cells(CellIndex).SetIsItalic(Style.FontStyleItalic)
            Worksheet.Cells(CellIndex).SetIsBold(Style.FontWeightBold)

            ' Same suffix handling as the document cell, but with solid fills of pure red, yellow
            ' or light coral.
            i = InStr(CellValue, " color=", CompareMethod.Text)
            If i > 0 Then
                Dim ColorText As String
                ColorText = Mid(CellValue, i)
                CellValue = Mid(CellValue, 1, i - 1)
                i = InStr(ColorText, "=", CompareMethod.Text)
                If i > 0 Then ColorText = Trim(Mid(ColorText, i + 1))
                If ColorText = "red" Then
                    Worksheet.Cells(CellIndex).SetFill(New Telerik.Windows.Documents.Spreadsheet.Model.PatternFill(Telerik.Windows.Documents.Spreadsheet.Model.PatternType.Solid, Telerik.Windows.Documents.Spreadsheet.Model.ThemableColor.FromArgb(255, Drawing.Color.Red.R, Drawing.Color.Red.G, Drawing.Color.Red.B), Windows.Media.Colors.Transparent))
                ElseIf ColorText = "yellow" Then
                    Worksheet.Cells(CellIndex).SetFill(New Telerik.Windows.Documents.Spreadsheet.Model.PatternFill(Telerik.Windows.Documents.Spreadsheet.Model.PatternType.Solid, Telerik.Windows.Documents.Spreadsheet.Model.ThemableColor.FromArgb(255, Drawing.Color.Yellow.R, Drawing.Color.Yellow.G, Drawing.Color.Yellow.B), Windows.Media.Colors.Transparent))
                ElseIf ColorText = "lightcoral" Then
                    Worksheet.Cells(CellIndex).SetFill(New Telerik.Windows.Documents.Spreadsheet.Model.PatternFill(Telerik.Windows.Documents.Spreadsheet.Model.PatternType.Solid, Telerik.Windows.Documents.Spreadsheet.Model.ThemableColor.FromArgb(255, Drawing.Color.LightCoral.R, Drawing.Color.LightCoral.G, Drawing.Color.LightCoral.B), Windows.Media.Colors.Transparent))
                End If
            End If

            ' The foreground is only set when the style colour is not an unnamed zero colour.
            If Not Foreground.Name = "0" Then
                Worksheet.Cells(CellIndex).SetForeColor(Telerik.Windows.Documents.Spreadsheet.Model.ThemableColor.FromArgb(Foreground.A, Foreground.R, Foreground.G, Foreground.B))
            End If

            ' Empty text writes no value, so the cell keeps only its formatting.
            If CellValue = "" Then
                ' Nothing to do
            Else
                Worksheet.Cells(CellIndex).SetValue(CellValue)
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try
    End Sub

    ''' <summary>
    ''' Colour-only worksheet cell: it applies an optional fill from a " color=" suffix and the
    ''' foreground colour, then writes the value. The font comes from the column formats set
    ''' earlier.
    ''' </summary>
    Private Sub AddCell(RowIndex As Integer, ColIndex As Integer, Value As Object, ForegroundColor As Color, BackgroundColor As Color)
        Try
            Dim i As Integer
            Dim CellIndex As New Telerik.Windows.Documents.Spreadsheet.Model.CellIndex(RowIndex, ColIndex)
            ' The text form is used for the suffix test and the first-character check.
            Dim CellValue As String = nz(Value, "").ToString

            ' Same red, yellow and lightcoral fills as the style overload.
            i = InStr(CellValue, " color=", CompareMethod.Text)
            If i > 0 Then
                Dim ColorText As String
                ColorText = Mid(CellValue, i)
                CellValue = Mid(CellValue, 1, i - 1)
                i = InStr(ColorText, "=", CompareMethod.Text)
                If i > 0 Then ColorText = Trim(Mid(ColorText, i + 1))
                If ColorText = "red" Then
                    Worksheet.Cells(CellIndex).SetFill(New Telerik.Windows.Documents.Spreadsheet.Model.PatternFill(Telerik.Windows.Documents.Spreadsheet.Model.PatternType.Solid, Telerik.Windows.Documents.Spreadsheet.Model.ThemableColor.FromArgb(255, Drawing.Color.Red.R, Drawing.Color.Red.G, Drawing.Color.Red.B), Windows.Media.Colors.Transparent))
                ElseIf ColorText = "yellow" Then
                    Worksheet.Cells(CellIndex).SetFill(New Telerik.Windows.Documents.Spreadsheet.Model.PatternFill(Telerik.Windows.Documents.Spreadsheet.Model.PatternType.Solid, Telerik.Windows.Documents.Spreadsheet.Model.ThemableColor.FromArgb(255, Drawing.Color.Yellow.R, Drawing.Color.Yellow.G, Drawing.Color.Yellow.B), Windows.Media.Colors.Transparent))
                ElseIf ColorText = "lightcoral" Then
                    Worksheet.Cells(CellIndex).SetFill(New Telerik.Windows.Documents.Spreadsheet.Model.PatternFill(Telerik.Windows.Documents.Spreadsheet.Model.PatternType.Solid, Telerik.Windows.Documents.Spreadsheet.Model.ThemableColor.FromArgb(255, Drawing.Color.LightCoral.R, Drawing.Color.LightCoral.G, Drawing.Color.LightCoral.B), Windows.Media.Colors.Transparent))
                End If
            End If

            ' The foreground is only set when the colour is not an unnamed zero colour.
            If Not ForegroundColor.Name = "0" Then
                Worksheet.Cells(CellIndex).SetForeColor(Telerik.Windows.Documents.Spreadsheet.Model.ThemableColor.FromArgb(ForegroundColor.A, ForegroundColor.R, ForegroundColor.G, ForegroundColor.B))
            End If

            If CellValue = "" Then
                ' Nothing to do
            Else
                ' If first character is + or = then set value to text
                Dim FirstChar As String = Mid(CellValue, 1, 1)
                ' Text starting with + or = is written with a leading apostrophe, so the worksheet
                ' stores it as text and does not read it as a formula; =A1 is written as '=A1.
                If FirstChar = "+" OrElse FirstChar = "=" Then
                    Worksheet.Cells(CellIndex).SetValue("'" & CellValue)
                Else
                    ' Otherwise the original Value object, not the text, is passed to SetValue.
                    Worksheet.Cells(CellIndex).SetValue(Value)
                End If

            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Adds a single cell holding only a line break. Add uses it for the separator row in front of
    ''' a new group when NewPageOnBreak is set.
    ''' </summary>
    Private Sub AddLineBreak(TableRow As Telerik.Windows.Documents.Flow.Model.TableRow)
        ' Add linebreak
        Try
            Dim TableCell As New Telerik.Windows.Documents.Flow.Model.TableCell(Document)
            TableRow.Cells.Add(TableCell)

            Dim Paragraph = TableCell.Blocks.AddParagraph
            DocumentEditor.MoveToParagraphStart(Paragraph)
            ' The break is inserted at the start of the new paragraph through the shared editor.
            DocumentEditor.InsertBreak(Telerik.Windows.Documents.Flow.Model.BreakType.LineBreak)

        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try
    End Sub

    ''' <summary>
    ''' Adds a single cell whose paragraph holds a page break, inserted through the shared editor.
    ''' </summary>
    Private Sub AddPageBreak(TableRow As Telerik.Windows.Documents.Flow.Model.TableRow)
        ' Add page break
        Try
            Dim TableCell As New Telerik.Windows.Documents.Flow.Model.TableCell(Document)
            TableRow.Cells.Add(TableCell)

            Dim Paragraph = TableCell.Blocks.AddParagraph
            DocumentEditor.MoveToParagraphStart(Paragraph)
            DocumentEditor.InsertBreak(Telerik.Windows.Documents.Flow.Model.BreakType.PageBreak)

        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try
    End Sub

    ''' <summary>
    ''' Adds an image cell. The cell joins the row first, so a Nothing bitmap leaves an empty cell;
    ''' otherwise the bitmap is encoded as PNG into a memory stream and inserted inline at Width by
    ''' Height.
    ''' </summary>
    Private Sub AddCell(TableRow As Telerik.Windows.Documents.Flow.Model.TableRow, Bitmap As Bitmap, Alignment As Telerik.Windows.Documents.Flow.Model.Styles.Alignment, Width As Single, Height As Single)
        Try
            Dim stream As New MemoryStream

            Dim TableCell As New Telerik.Windows.Documents.Flow.Model.TableCell(Document) With {
                    .VerticalAlignment = Telerik.Windows.Documents.Flow.Model.Styles.VerticalAlignment.Top,
                    .Padding = New Telerik.Windows.Documents.Primitives.Padding(1, 0, 1, 0)
                }
            If Width > 0 Then
                TableCell.PreferredWidth = New Telerik.Windows.Documents.Flow.Model.Styles.TableWidthUnit(Telerik.Windows.Documents.Flow.Model.Styles.TableWidthUnitType.Fixed, Width)
            End If
            ' Adding the cell before the Nothing check keeps the row's cell count the same whether
            ' or not an image exists.
            TableRow.Cells.Add(TableCell)
            ' No image: the empty cell stays and nothing else is inserted.
            If IsNothing(Bitmap) Then Exit Sub

            Dim Paragraph = TableCell.Blocks.AddParagraph
            Paragraph.TextAlignment = Alignment

            Paragraph.Properties.SpacingAfter.LocalValue = 0

            DocumentEditor.MoveToParagraphStart(Paragraph)
            ' The PNG goes into the memory stream, and InsertImageInline takes that stream with
            ' the format name "png".
            Bitmap.Save(stream, ImageFormat.Png)
            DocumentEditor.InsertImageInline(stream, "png", New Windows.Size(Width, Height))

        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try
    End Sub

    ''' <summary>
    ''' Returns the named manifest resource stream of the executing assembly, or Nothing when no
    ''' resource has that name. The caller owns the stream and must close it.
    ''' </summary>
    Public Shared Function GetResourceStream(ByVal resource As String) As IO.Stream
        Dim assembly As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly
        ' GetManifestResourceStream returns Nothing for an unknown name, and that Nothing is
        ' passed on.
        Dim stream As IO.Stream = assembly.GetManifestResourceStream(resource)
        If stream IsNot Nothing Then
            Return stream
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Maps a stored value to its display text through the lookup table that LoadData stored under
    ''' the column's name, with Value in column 0 and Display in column 1.
    ''' </summary>
    Private Function GetListValue(ColumnName As String, Value As Object) As String
        ' Find listvalue
        Dim ListTab As DataTable
        Dim ListRows As DataRow() = Nothing
        Try
            ' The DataTableCollection indexer returns Nothing when no table has this name.
            ListTab = DSet.Tables(ColumnName)
            ' No lookup table gives an empty string.
            If IsNothing(ListTab) Then
                GetListValue = ""
            ElseIf ListTab.Columns.Count = 1 Then
                ' A one-column table has no display column, so the value itself is returned as
                ' text.
                GetListValue = CStr(Value)
            ElseIf ListTab.Columns.Count > 1 Then
                Dim ListColumn As DataColumn = ListTab.Columns(0)
                ' The filter is built from the Value column's type: Int16 and Int32 unquoted,
                ' strings quoted with single quotes doubled, Guids quoted. For the string O'Neil
                ' the filter is Value='O''Neil'; other types build no filter and return the raw
                ' value.
                If ListColumn.DataType Is GetType(Int16) OrElse ListColumn.DataType Is GetType(Int32) Then
                    ListRows = ListTab.Select(ListColumn.ColumnName & "=" & CStr(Value))
                ElseIf ListColumn.DataType Is GetType(String) Then
                    ListRows = ListTab.Select(ListColumn.ColumnName & "='" & CStr(Value).Replace("'", "''") & "'")
                ElseIf ListColumn.DataType Is GetType(Guid) Then
                    ListRows = ListTab.Select(ListColumn.ColumnName & "='" & Value.ToString & "'")
                End If
                If Not IsNothing(ListRows) AndAlso ListRows.Length > 0 Then
                    ' The first match's Display column is returned, with the value's own text
                    ' passed to nz as the default. No match returns that text, so 3 with a row (3,
                    ' Clay) gives Clay, and 4 with no row gives 4.
                    GetListValue = nz(ListRows(0).Item(1), Value.ToString)
                Else
                    GetListValue = Value.ToString
                End If
            Else
                ' A table with no columns gives an empty string.
                GetListValue = ""
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
            ' Any failure shows a message and returns an empty string.
            GetListValue = ""

        End Try
    End Function

    ''' <summary>
    ''' Turns DTab into PTab: one line per distinct combination of formatted row-header values, one
    ''' column per distinct combination of formatted column-header values, and in each cell the
    ''' value-mask text of the source row that matched both. Lines and columns are created in the
    ''' order first met, and a later source row with the same line and column overwrites the cell.
    ''' PivotColumnSort then gives the display order of the columns.
    ''' </summary>
    Private Sub Pivot()
        Dim NewRow As Boolean = False
        Dim NewColumn As Boolean = False
        Dim DRowValue As String = ""
        Dim PRowValue As String = ""

        Dim PRowIndex, PColIndex, DRowIndex As Integer

        Try
            ' Clearing the lists makes each call a full rebuild, so rendering the same table twice
            ' does not add columns twice.
            PivotColumns.Clear()
            PivotRowHeaders.Clear()
            PivotColumnHeaders.Clear()

            ' Header and value definitions come from active columns in Sequence order. That order
            ' sets the PTab key columns and the data-line sort keys.
            For Each ReportColumn In From ReportColumn1 In ReportColumns Order By ReportColumn1.Sequence
                If ReportColumn.Active Then
                    If ReportColumn.ColumnType = Report.ColumnType.PivotRowHeaderColumn Then
                        PivotRowHeaders.Add(New PivotRowHeaderType(ReportColumn.ColumnName, ReportColumn.Caption, ReportColumn.DataType, ReportColumn.CaptionStyleId, ReportColumn.Width, ReportColumn.ShowDuplicates, ReportColumn.Format))
                    ElseIf ReportColumn.ColumnType = Report.ColumnType.PivotHeaderColumn Then
                        PivotColumnHeaders.Add(New PivotColumnHeaderType(ReportColumn.ColumnName, ReportColumn.Caption, ReportColumn.DataType, ReportColumn.CaptionStyleId, ReportColumn.ShowDuplicates, ReportColumn.Format))
                    ElseIf ReportColumn.ColumnType = Report.ColumnType.PivotValueColumn Then
                        PivotValue = New PivotValueType(ReportColumn.ColumnName, ReportColumn.DataType, ReportColumn.ValueStyleId, ReportColumn.Width, ReportColumn.Format, ReportColumn.ValueMask)
                    End If

                End If
            Next

            ' PTab starts with one string column per row header. Pivot columns are appended as
            ' they are found, so the first pivot column's ColumnIndex equals the number of row
            ' headers.
            PTab = New DataTable
            For Each PivotRowHeader In PivotRowHeaders
                PTab.Columns.Add(PivotRowHeader.ColumnName, GetType(String))
            Next

            ' Each source row is placed once: find or create its line, find or create its column,
            ' then write the value.
            For DRowIndex = 0 To DTab.Rows.Count - 1
                Dim Value As String
                Me.DRow = DTab.Rows(DRowIndex)

                ' The first source row always creates both a line and a column.
                If DRowIndex = 0 Then
                    NewRow = True
                Else
                    NewRow = True
                    ' Line search: each row-header value of the source row is formatted as it was
                    ' when lines were created and compared with the stored text. A mismatch jumps
                    ' to NextPRow; a full match clears NewRow and exits with PRow on the matched
                    ' line.
                    For PRowIndex = 0 To PTab.Rows.Count - 1
                        Me.PRow = PTab.Rows(PRowIndex)
                        For RowIndex As Integer = 0 To PivotRowHeaders.Count - 1
                            ' Row-header values are read from PTab by position, which matches the
                            ' order of PivotRowHeaders.
                            PRowValue = nz(PRow(RowIndex), "")

                            ' DBNull becomes empty text, so null keys form their own line, and the
                            ' same empty text is stored when a line is created.
                            If IsDBNull(DRow(PivotRowHeaders(RowIndex).ColumnName)) Then
                                DRowValue = ""
                            ElseIf PivotRowHeaders(RowIndex).Format = "" Then
                                ' Without a Format, Integer and Int16 values go through rpad with
                                ' width 6 and Long values with width 8. This is the same treatment
                                ' used when a line is created, so stored and compared texts agree.
                                If DTab.Columns(PivotRowHeaders(RowIndex).ColumnName).DataType Is GetType(Integer) OrElse DTab.Columns(PivotRowHeaders(RowIndex).ColumnName).DataType Is GetType(Int16) Then
                                    DRowValue = rpad(DRow(PivotRowHeaders(RowIndex).ColumnName).ToString, 6)
                                ElseIf DTab.Columns(PivotRowHeaders(RowIndex).ColumnName).DataType Is GetType(Long) Then
                                    DRowValue = rpad(DRow(PivotRowHeaders(RowIndex).ColumnName).ToString, 8)
                                Else
                                    DRowValue = DRow(PivotRowHeaders(RowIndex).ColumnName).ToString
                                End If
                            Else
                                DRowValue = Format(DRow(PivotRowHeaders(RowIndex).ColumnName), PivotRowHeaders(RowIndex).Format)
                            End If
                            ' Under Option Compare Text this comparison ignores case, so lines
                            ' that differ only in case are merged.
                            If Not DRowValue = PRowValue Then GoTo NextPRow
                        Next
                        ' Reached only when every row header matched.
                        NewRow = False
                        Exit For
NextPRow:
                    Next
                End If
                If DRowIndex = 0 Then
                    NewColumn = True
                Else
                    NewColumn = True
                    ' Column search, using the PivotColumn field as loop variable so that after
                    ' Exit For it still holds the match. Without a match it is replaced below.
                    For Each PivotColumn In PivotColumns
                        For HeaderIndex As Integer = 0 To PivotColumnHeaders.Count - 1
                            ' Header values are formatted the same way as when the column was
                            ' created.
                            If IsDBNull(DRow(PivotColumnHeaders(HeaderIndex).ColumnName)) Then
                                DRowValue = ""
                            ElseIf PivotColumnHeaders(HeaderIndex).Format = "" Then
                                If DTab.Columns(PivotColumnHeaders(HeaderIndex).ColumnName).DataType Is GetType(Integer) OrElse DTab.Columns(PivotColumnHeaders(HeaderIndex).ColumnName).DataType Is GetType(Int16) Then
                                    DRowValue = rpad(DRow(PivotColumnHeaders(HeaderIndex).ColumnName).ToString, 6)
                                ElseIf DTab.Columns(PivotColumnHeaders(HeaderIndex).ColumnName).DataType Is GetType(Long) Then
                                    DRowValue = rpad(DRow(PivotColumnHeaders(HeaderIndex).ColumnName).ToString, 8)
                                Else
                                    DRowValue = DRow(PivotColumnHeaders(HeaderIndex).ColumnName).ToString
                                End If
                            Else
                                DRowValue = Format(DRow(PivotColumnHeaders(HeaderIndex).ColumnName), PivotColumnHeaders(HeaderIndex).Format)

                            End If
                            ' A single differing header value moves on to the next candidate
                            ' column.
                            If Not PivotColumn.ColumnHeaderValues(HeaderIndex) = DRowValue Then GoTo NextPivotColumn
                        Next
                        NewColumn = False
                        Exit For
NextPivotColumn:
                    Next
                End If
                ' New column: named P plus a three-digit count, added to PivotColumns and as a new
                ' PTab column, with its header values filled in.
                If NewColumn Then
                    PivotColumn = New PivotColumnType
                    ' Six slots, so at most six column headers fit in one column's identity.
                    ReDim PivotColumn.ColumnHeaderValues(5)
                    ' Format(1, "000") gives 001, so the columns are named P001, P002 and so on.
                    PivotColumn.ColumnName = "P" & Format(PivotColumns.Count + 1, "000")
                    ' Taken before the PTab column is added, so it is exactly that new column's
                    ' index.
                    PivotColumn.ColumnIndex = PTab.Columns.Count
                    PivotColumn.ColumnOrder = PivotColumns.Count
                    ' The structure is copied into the list here, but the ColumnHeaderValues array
                    ' is shared, so filling it below also fills the stored copy.
                    PivotColumns.Add(PivotColumn)
                    ' Added without a type, so the PTab column holds strings.
                    PTab.Columns.Add(PivotColumn.ColumnName)
                    For HeaderIndex As Integer = 0 To PivotColumnHeaders.Count - 1
                        If IsDBNull(DRow(PivotColumnHeaders(HeaderIndex).ColumnName)) Then
                            DRowValue = ""
                        ElseIf PivotColumnHeaders(HeaderIndex).Format = "" Then
                            If DTab.Columns(PivotColumnHeaders(HeaderIndex).ColumnName).DataType Is GetType(Integer) OrElse DTab.Columns(PivotColumnHeaders(HeaderIndex).ColumnName).DataType Is GetType(Int16) Then
                                DRowValue = rpad(DRow(PivotColumnHeaders(HeaderIndex).ColumnName).ToString, 6)
                            ElseIf DTab.Columns(PivotColumnHeaders(HeaderIndex).ColumnName).DataType Is GetType(Long) Then
                                DRowValue = rpad(DRow(PivotColumnHeaders(HeaderIndex).ColumnName).ToString, 8)
                            Else
                                DRowValue = DRow(PivotColumnHeaders(HeaderIndex).ColumnName).ToString
                            End If
                        Else
                            DRowValue = Format(DRow(PivotColumnHeaders(HeaderIndex).ColumnName), PivotColumnHeaders(HeaderIndex).Format)
                        End If
                        ' Stored header values are what later searches and the column sort compare
                        ' against.
                        PivotColumn.ColumnHeaderValues(HeaderIndex) = DRowValue
                    Next
                End If
                ' A new line gets its row-header values formatted as in the search above and is
                ' appended to PTab; PRow then refers to it.
                If NewRow Then
                    ' Add row
                    PRow = PTab.NewRow
                    For HeaderIndex As Integer = 0 To PivotRowHeaders.Count - 1
                        If IsDBNull(DRow(PivotRowHeaders(HeaderIndex).ColumnName)) Then
                            ' Null keys are stored as empty text, matching the search.
                            PRow(HeaderIndex) = ""
                        ElseIf PivotRowHeaders(HeaderIndex).Format = "" Then
                            If DTab.Columns(PivotRowHeaders(HeaderIndex).ColumnName).DataType Is GetType(Integer) OrElse DTab.Columns(PivotRowHeaders(HeaderIndex).ColumnName).DataType Is GetType(Int16) Then
                                DRowValue = rpad(DRow(PivotRowHeaders(HeaderIndex).ColumnName).ToString, 6)
                            ElseIf DTab.Columns(PivotRowHeaders(HeaderIndex).ColumnName).DataType Is GetType(Long) Then
                                DRowValue = rpad(DRow(PivotRowHeaders(HeaderIndex).ColumnName).ToString, 8)
                            Else
                                DRowValue = DRow(PivotRowHeaders(HeaderIndex).ColumnName).ToString
                            End If
                            PRow(HeaderIndex) = DRowValue
                        Else
                            PRow(HeaderIndex) = Format(DRow(PivotRowHeaders(HeaderIndex).ColumnName), PivotRowHeaders(HeaderIndex).Format)
                        End If
                    Next
                    ' Appended after its key values are set; its value columns start empty.
                    PTab.Rows.Add(PRow)
                End If

                ' Update data
                Value = Trim(Substitute(PivotValue.ValueMask, Me.DRow))
                ' The value is the trimmed mask text with a leading "- " removed, so "- 0.5"
                ' becomes "0.5". It goes into the current line at the current column, replacing
                ' any earlier value.
                If Mid(Value, 1, 2) = "- " Then Value = Mid(Value, 3)
                PRow(PivotColumn.ColumnIndex) = Value

                ' When DTab has an ExceedsLimits column, a value above 5 appends " Color=Red" and
                ' exactly 5 appends " Color=Yellow"; the AddCell overloads later strip the suffix
                ' and colour the cell.
                If DTab.Columns.Contains("ExceedsLimits") Then
                    If nz(DRow("ExceedsLimits"), 0) > 5 Then
                        PRow(PivotColumn.ColumnIndex) += " Color=Red"
                    ElseIf nz(DRow("ExceedsLimits"), 0) = 5 Then
                        PRow(PivotColumn.ColumnIndex) += " Color=Yellow"
                    End If
                End If

            Next

            ' Count + 1 slots are made; the sort below fills one slot per pivot column.
            ReDim PivotColumnSort(PivotColumns.Count)

            ' Set sort order
            PColIndex = 0
            ' Columns are ordered by their first header value, their first two, or their first
            ' three; later header values do not affect the order. Each sorted column contributes
            ' its ColumnOrder, its index in PivotColumns.
            If PivotColumnHeaders.Count = 1 Then
                For Each SortedColumn In From PivotColumn1 In PivotColumns Order By PivotColumn1.ColumnHeaderValues(0)
                    PivotColumnSort(PColIndex) = SortedColumn.ColumnOrder
                    PColIndex += 1
                Next
            ElseIf PivotColumnHeaders.Count = 2 Then
                For Each SortedColumn In From PivotColumn1 In PivotColumns Order By PivotColumn1.ColumnHeaderValues(0), PivotColumn1.ColumnHeaderValues(1)
                    PivotColumnSort(PColIndex) = SortedColumn.ColumnOrder
                    PColIndex += 1
                Next
            ElseIf PivotColumnHeaders.Count >= 3 Then
                For Each SortedColumn In From PivotColumn1 In PivotColumns Order By PivotColumn1.ColumnHeaderValues(0), PivotColumn1.ColumnHeaderValues(1), PivotColumn1.ColumnHeaderValues(2)
                    PivotColumnSort(PColIndex) = SortedColumn.ColumnOrder
                    PColIndex += 1
                Next
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Fills a value mask from a data row. For each ReportColumn found in the row's table, in list
    ''' order, its formatted value replaces the placeholders built from its name with &amp; or @,
    ''' with or without brackets. The loop stops once no &amp; or @ is left, the result is trimmed,
    ''' and a Nothing row gives an empty string.
    ''' </summary>
    Public Function Substitute(Mask As String, DRow As DataRow) As String
        ' Substitute values into value mask
        Dim Value As Object
        Dim tekst As String
        Dim ColumnNumber As Integer

        ' The result starts as the mask itself, so text without placeholders comes back unchanged
        ' apart from the final trim.
        Substitute = Mask
        If IsNothing(DRow) Then
            Substitute = ""

        Else
            Dim TableD As DataTable = DRow.Table

            Try
                For Each ReportColumn In ReportColumns
                    ' Columns not present in the row's table are skipped, and their placeholders
                    ' stay in the text.
                    If TableD.Columns.Contains(ReportColumn.ColumnName) Then
                        Value = DRow(ReportColumn.ColumnName)
                        ' DBNull gives empty text; otherwise the column's Format is applied when
                        ' one is set.
                        If IsDBNull(Value) Then
                            tekst = ""
                        ElseIf Not ReportColumn.Format = "" Then
                            tekst = Format(Value, ReportColumn.Format)
                        Else
                            tekst = Value.ToString
                        End If
                        change(Substitute, "&" & ColumnNumber + 1, tekst)
                        ' The mask "&[Depth] &[Unit]" with Depth 2.5 and Unit "m" gives "2.5 m".
                        change(Substitute, "&" & ReportColumn.ColumnName, tekst)
                        change(Substitute, "&" & "[" & ReportColumn.ColumnName & "]", tekst)
                        change(Substitute, "@" & ColumnNumber + 1, tekst)
                        change(Substitute, "@" & ReportColumn.ColumnName, tekst)
                        change(Substitute, "@" & "[" & ReportColumn.ColumnName & "]", tekst)
                        ' Under Option Compare Text, InStr ignores case; the early exit only
                        ' checks for the two marker characters.
                        If InStr(Substitute, "@", CompareMethod.Text) = 0 AndAlso InStr(Substitute, "&", CompareMethod.Text) = 0 Then Exit For
                    End If
                Next

                ' The trim removes spaces left by empty values at either end, so "&[A] &[B]" with
                ' B null gives just A's text.
                Substitute = Trim(Substitute)

            Catch ex As Exception
                MsgBox(ex.ToString)
                ' Any failure shows a message and returns an empty string.
                Substitute = ""

            End Try
        End If
    End Function

    ''' <summary>
    ''' Sets per-column BackColor and ForeColor on ReportColumns for one data row, before its cells
    ''' are added. Every column's BackColor is cleared first; then each usable condition that holds
    ''' colours the whole row and, separately, the cell of its test column. Conditions run in list
    ''' order, so a later condition that holds overrides earlier colours.
    ''' </summary>
    Public Sub AddConditions(DRow As DataRow)
        Dim Value As Object
        Dim Column As Integer
        Try
            ' Only BackColor is cleared here.
            For Column = 0 To ReportColumns.Count - 1
                ReportColumns(Column).BackColor = Color.Empty
            Next

            For Each ReportCondition In ReportConditions
                ' Conditions flagged HasError, conditions whose TestColumn is not in DTab, and
                ' rows with DBNull in that column are skipped.
                If ReportCondition.HasError Then
                    ' Not ready for use - skip
                ElseIf Not DTab.Columns.Contains(ReportCondition.TestColumn) Then
                    ' Column not found
                ElseIf IsDBNull(DRow(ReportCondition.TestColumn)) Then
                    ' No data 
                Else
                    ' Value keeps the column's own type, and the comparisons below are late-bound
                    ' on it.
                    Value = DRow(ReportCondition.TestColumn)

                    ' Each condition type ends with Continue For when its test fails; falling
                    ' through means the condition holds. Type None always holds.
                    If ReportCondition.ConditionType = ReportUtilities2.ReportCondition.ConditionTypeDef.None Then
                        ' Always true
                    ElseIf ReportCondition.ConditionType = ReportUtilities2.ReportCondition.ConditionTypeDef.EqualValue Then
                        ' Test values T, True, F or False, in any case, are compared as booleans
                        ' through bz; anything else is compared directly with the value.
                        If ReportCondition.TestValue1 = "T" OrElse ReportCondition.TestValue1 = "True" OrElse ReportCondition.TestValue1 = "F" OrElse ReportCondition.TestValue1 = "False" Then
                            If Not bz(Value, False) = bz(ReportCondition.TestValue1, False) Then Continue For
                        ElseIf Value <> ReportCondition.TestValue1 Then
                            Continue For
                        End If
                    ElseIf ReportCondition.ConditionType = ReportUtilities2.ReportCondition.ConditionTypeDef.EqualValueList Then
                        ' List membership with commas added on both sides: TestValues "1,3,5" and
                        ' value 3 tests ",1,3,5," for ",3," and holds, while 33 finds no ",33,"
                        ' and fails.
                        If Not InStr("," & ReportCondition.TestValues & ",", "," & Value.ToString & ",", CompareMethod.Text) > 0 Then Continue For
                    ElseIf ReportCondition.ConditionType = ReportUtilities2.ReportCondition.ConditionTypeDef.InsideInterval Then
                        ' Lower bound: from TestValueColumn1 when one is named, where a value
                        ' below it fails; otherwise from TestValue1, where a value below it also
                        ' fails.
                        If Not ReportCondition.TestValueColumn1 = "" AndAlso Value < nz(DRow(ReportCondition.TestValueColumn1), nz(ReportCondition.TestValue1, 900000000)) Then Continue For
                        If Not ReportCondition.TestValueColumn2 = "" AndAlso Value > nz(DRow(ReportCondition.TestValueColumn2), nz(ReportCondition.TestValue2, -9000000000)) Then Continue For
                        ' Upper bound: from TestValueColumn2 when named, where only values above
                        ' it fail; otherwise from TestValue2, where values equal to or above it
                        ' fail. With bounds 10 and 20 and no columns, 10 and 15 hold but 20 does
                        ' not.
                        If ReportCondition.TestValueColumn1 = "" AndAlso Value < nz(ReportCondition.TestValue1, 900000000) Then Continue For
                        If ReportCondition.TestValueColumn2 = "" AndAlso Value >= nz(ReportCondition.TestValue2, -9000000000) Then Continue For

                    ElseIf ReportCondition.ConditionType = ReportUtilities2.ReportCondition.ConditionTypeDef.OutsideInterval Then
                        ' Rows with a non-empty Attribute or LastOfAttribute value never match the
                        ' outside test.
                        If DTab.Columns.Contains("Attribute") AndAlso Not nz(DRow("Attribute"), "") = "" Then Continue For
                        If DTab.Columns.Contains("LastOfAttribute") AndAlso Not nz(DRow("LastOfAttribute"), "") = "" Then Continue For
                        If Not ReportCondition.TestValueColumn1 = "" AndAlso Not ReportCondition.TestValueColumn2 = "" AndAlso Value >= nz(DRow(ReportCondition.TestValueColumn1), nz(ReportCondition.TestValue1, -900000000)) And Value < nz(DRow(ReportCondition.TestValueColumn2), nz(ReportCondition.TestValue2, 900000000)) Then Continue For
                        If Not ReportCondition.TestValueColumn1 = "" AndAlso Value > nz(DRow(ReportCondition.TestValueColumn1), nz(ReportCondition.TestValue1, 900000000)) Then Continue For
                        If Not ReportCondition.TestValueColumn2 = "" AndAlso Value < nz(DRow(ReportCondition.TestValueColumn2), nz(ReportCondition.TestValue2, -9000000000)) Then Continue For
                        ' Without bound columns the condition holds outside [TestValue1,
                        ' TestValue2): with bounds 10 and 20, 9 and 20 hold but 15 does not.
                        If ReportCondition.TestValueColumn1 = "" AndAlso ReportCondition.TestValueColumn2 = "" AndAlso Value >= nz(ReportCondition.TestValue1, -900000000) AndAlso Value < nz(ReportCondition.TestValue2, 9000000000) Then Continue For
                    Else
                        ' Unknown condition types never hold.
                        Continue For
                    End If

                    ' Condition is true
                    ' Set rowbackcolor
                    For Column = 0 To ReportColumns.Count - 1
                        ' Row colours: RowBackColor goes to every column, then named colour
                        ' columns in the row can override it.
                        ReportColumns(Column).BackColor = ReportCondition.RowBackColor
                    Next
                    ' A colour column only applies when the row's value is above the -9000000000
                    ' passed to nz as default, so a null leaves the previous colour in place.
                    If Not ReportCondition.RowBackColorColumn = "" AndAlso nz(DRow(ReportCondition.RowBackColorColumn), -9000000000.0) > -9000000000.0 Then
                        For Column = 0 To ReportColumns.Count - 1
                            ' Color.FromArgb with one integer reads it as ARGB, so -65536 (hex
                            ' FFFF0000) is opaque red.
                            ReportColumns(Column).BackColor = Color.FromArgb(nz(DRow(ReportCondition.RowBackColorColumn), -1))
                        Next
                    End If
                    ' RowForeColor is only applied when it is set, since Color.Empty means none.
                    If Not ReportCondition.RowForeColor = Color.Empty Then
                        For Column = 0 To ReportColumns.Count - 1
                            ReportColumns(Column).ForeColor = ReportCondition.RowForeColor
                        Next
                    End If
                    If Not ReportCondition.RowForeColorColumn = "" AndAlso nz(DRow(ReportCondition.RowForeColorColumn), -9000000000.0) > -9000000000.0 Then
                        For Column = 0 To ReportColumns.Count - 1
                            ReportColumns(Column).ForeColor = Color.FromArgb(nz(DRow(ReportCondition.RowForeColorColumn), -1))
                        Next
                    End If

                    ' Set cell backcolor
                    Dim ReportColumn As ReportColumn
                    ' Cell colours: the column named by TestColumn is found through
                    ' FindByColumnName; if none matches, only the row colours apply.
                    ReportColumn = ReportColumns.Find(ReportUtilities2.ReportColumn.FindByColumnName(ReportCondition.TestColumn))
                    If Not IsNothing(ReportColumn) Then
                        ' The row background just set for this column is cleared, so the cell gets
                        ' only the colours chosen below.
                        ReportColumn.BackColor = Color.Empty
                        ' The text colour is chosen by contrast: an average of R, G and B above
                        ' 128 gives black text, otherwise white.
                        If Not ReportCondition.CellBackColor = Color.Empty Then
                            ReportColumn.BackColor = ReportCondition.CellBackColor
                            ' Yellow (255, 255, 0) averages 170 and gets black text; navy (0, 0,
                            ' 128) averages about 43 and gets white.
                            If (CInt(ReportCondition.CellBackColor.R) + ReportCondition.CellBackColor.G + ReportCondition.CellBackColor.B) / 3 > 128 Then
                                ReportColumn.ForeColor = Color.Black
                            Else
                                ReportColumn.ForeColor = Color.White
                            End If
                        End If
                        ' When CellBackColorColumn is Red, Green or Blue, the row's Red, Green and
                        ' Blue columns are read as percentages and scaled to 0-255.
                        If ReportCondition.CellBackColorColumn = "Red" Or ReportCondition.CellBackColorColumn = "Green" Or ReportCondition.CellBackColorColumn = "Blue" Then
                            Dim Red, Green, Blue As Int32
                            Red = nz(DRow("Red").Value, -1)
                            Green = nz(DRow("Green").Value, -1)
                            Blue = nz(DRow("Blue").Value, -1)
                            ' 50 gives CInt(127.5), which VB rounds to the even value 128, and 100
                            ' gives 255.
                            ReportColumn.BackColor = Color.FromArgb(CInt(Red / 100 * 255), CInt(Green / 100 * 255), CInt(Blue / 100 * 255))
                        ElseIf (ReportCondition.CellBackColorColumn = "Combo" Or ReportCondition.CellBackColorColumn = "List") Then
                            Dim DataRows() As DataRow
                            Dim DataTable As DataTable
                            ' The lookup table is found by the test column's name, as GetListValue
                            ' does.
                            DataTable = DSet.Tables(ReportCondition.TestColumn)
                            If DataTable.Columns.Contains("Color") Then
                                ' The filter is Value= followed by the raw value, and the first
                                ' match's Color is used; a DBNull colour clears the background.
                                DataRows = DataTable.Select("Value=" & Value)
                                If DataRows.Length > 0 Then
                                    Dim Row As DataRow
                                    Row = DataRows(0)
                                    If IsDBNull(Row("Color")) Then
                                        ReportColumn.BackColor = Color.Empty
                                    Else
                                        ReportColumn.BackColor = Color.FromArgb(CType(Row("Color"), Int32))
                                    End If
                                End If
                            End If
                        ElseIf Not ReportCondition.CellBackColorColumn = "" AndAlso nz(DRow(ReportCondition.CellBackColorColumn), -9000000000.0) > -9000000000.0 Then
                            ' Any other named colour column supplies an ARGB integer from the row,
                            ' with the same black-or-white contrast rule for the text.
                            ReportColumn.BackColor = Color.FromArgb(nz(DRow(ReportCondition.CellBackColorColumn), -1))
                            If (CInt(ReportColumn.BackColor.R) + ReportColumn.BackColor.G + ReportColumn.BackColor.B) / 3 > 128 Then
                                ReportColumn.ForeColor = Color.Black
                            Else
                                ReportColumn.ForeColor = Color.White
                            End If
                        End If


                        ' Set cell forecolor
                        If Not ReportCondition.CellForeColor = Color.Empty Then
                            ' An explicit CellForeColor, and then a CellForeColorColumn, are
                            ' applied last and so override the contrast choice.
                            ReportColumn.ForeColor = ReportCondition.CellForeColor
                        End If
                        ' The same -9000000000 default guards the column read, so a null keeps the
                        ' colour chosen before.
                        If Not ReportCondition.CellForeColorColumn = "" AndAlso nz(DRow(ReportCondition.CellForeColorColumn), -9000000000.0) > -9000000000.0 Then
                            ReportColumn.ForeColor = Color.FromArgb(nz(DRow(ReportCondition.CellForeColorColumn), -1))
                        End If
                    End If
                End If
            Next


        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try
    End Sub

    ''' <summary>
    ''' Colours the twelve monthly column groups of a planning row by calling the per-month overload
    ''' for months 1 to 12. Any failure is ignored.
    ''' </summary>
    Private Sub AddPlanningStyle(DRow As DataRow)
        Try
            ' A null PlanningYear becomes 2100, the nz default, which puts every month after Now,
            ' so none of the past-month tests below fire.
            Dim PlanningYear As Int32 = nz(DRow("PlanningYear"), 2100)

            ' Months are styled one after another; each call only touches columns with its own
            ' month suffix.
            AddPlanningStyle(DRow, PlanningYear, 1)
            AddPlanningStyle(DRow, PlanningYear, 2)
            AddPlanningStyle(DRow, PlanningYear, 3)
            AddPlanningStyle(DRow, PlanningYear, 4)
            AddPlanningStyle(DRow, PlanningYear, 5)
            AddPlanningStyle(DRow, PlanningYear, 6)
            AddPlanningStyle(DRow, PlanningYear, 7)
            AddPlanningStyle(DRow, PlanningYear, 8)
            AddPlanningStyle(DRow, PlanningYear, 9)
            AddPlanningStyle(DRow, PlanningYear, 10)
            AddPlanningStyle(DRow, PlanningYear, 11)
            AddPlanningStyle(DRow, PlanningYear, 12)

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' For one month, finds the columns whose names end in the two-digit month, such as Planned03,
    ''' SampleDate03 and PlannedGroups03, resets their colours and then colours them from the row.
    ''' If one of them is missing, the empty Catch silently ends that month's styling at the first
    ''' use.
    ''' </summary>
    Private Sub AddPlanningStyle(DRow As DataRow, PlanningYear As Int32, Month As Int32)
        Dim PlanningMonth As String

        Try
            ' Format(3, "00") gives "03", which forms the column names.
            PlanningMonth = Format(Month, "00")
            Dim PlannedColumn = ReportColumns.Find(ReportUtilities2.ReportColumn.FindByColumnName("Planned" & PlanningMonth))
            Dim SampleDateColumn = ReportColumns.Find(ReportUtilities2.ReportColumn.FindByColumnName("SampleDate" & PlanningMonth))
            Dim PlannedGroupsColumn = ReportColumns.Find(ReportUtilities2.ReportColumn.FindByColumnName("PlannedGroups" & PlanningMonth))
            Dim ExceedsLimitsColumn = ReportColumns.Find(ReportUtilities2.ReportColumn.FindByColumnName("ExceedsLimits" & PlanningMonth))
            Dim ExceedsAmberValuesColumn = ReportColumns.Find(ReportUtilities2.ReportColumn.FindByColumnName("ExceedsAmberValues" & PlanningMonth))
            Dim ErrorTextColumn = ReportColumns.Find(ReportUtilities2.ReportColumn.FindByColumnName("ErrorText" & PlanningMonth))
            Dim WaterSoundingColumn = ReportColumns.Find(ReportUtilities2.ReportColumn.FindByColumnName("WaterSoundingPlanned" & PlanningMonth))

            ' Reset colors
            PlannedColumn.BackColor = Color.Empty
            SampleDateColumn.BackColor = Color.Empty
            PlannedGroupsColumn.BackColor = Color.Empty
            ExceedsLimitsColumn.BackColor = Color.Empty
            ExceedsAmberValuesColumn.BackColor = Color.Empty
            WaterSoundingColumn.BackColor = Color.Empty
            ' Set default cell foreground color to black
            SampleDateColumn.ForeColor = Color.Black
            ExceedsLimitsColumn.ForeColor = Color.Black
            PlannedGroupsColumn.ForeColor = Color.Black


            ' Not planned: a light gray background without a sample date, light blue (150, 150,
            ' 255) when a sample was taken anyway.
            If Not nz(DRow("Planned" & PlanningMonth), False) Then
                If IsDBNull(DRow("SampleDate" & PlanningMonth)) Then
                    PlannedGroupsColumn.BackColor = Color.LightGray
                    SampleDateColumn.BackColor = Color.LightGray
                Else
                    PlannedGroupsColumn.BackColor = Color.FromArgb(150, 150, 255)
                    SampleDateColumn.BackColor = Color.FromArgb(150, 150, 255)
                End If
                ' More than 4 limit exceedances turn the text red; otherwise the cell is grayed.
                If nz(DRow("ExceedsLimits" & PlanningMonth), 0) > 4 Then
                    ExceedsLimitsColumn.ForeColor = Color.Red
                Else
                    ExceedsLimitsColumn.BackColor = Color.LightGray
                End If
                ' Any amber exceedance turns the text violet; otherwise the cell is grayed.
                If nz(DRow("ExceedsAmberValues" & PlanningMonth), 0) > 0 Then
                    ExceedsAmberValuesColumn.ForeColor = Color.Violet
                Else
                    ExceedsAmberValuesColumn.BackColor = Color.LightGray
                End If
            Else
                ' Planned: exceedances above 4 and amber values above 0 colour both their own text
                ' and the planned-groups text, red and violet respectively. With both, violet is
                ' applied last and wins on the planned-groups text.
                If nz(DRow("ExceedsLimits" & PlanningMonth), 0) > 4 Then
                    ExceedsLimitsColumn.ForeColor = Color.Red
                    PlannedGroupsColumn.ForeColor = Color.Red
                End If
                If nz(DRow("ExceedsAmberValues" & PlanningMonth), 0) > 0 Then
                    ExceedsAmberValuesColumn.ForeColor = Color.Violet
                    PlannedGroupsColumn.ForeColor = Color.Violet
                End If
                ' A month counts as past once the first day of the following month is before Now,
                ' so month 3 is past from the first day of month 4. A past planned month with no
                ' sample date and non-empty planned groups is marked red.
                If DateAdd(DateInterval.Month, 1, DateSerial(PlanningYear, Month, 1)) < Now AndAlso IsDBNull(DRow("SampleDate" & PlanningMonth)) Then
                    If nz(DRow("PlannedGroups" & PlanningMonth), "") <> "" Then
                        PlannedColumn.BackColor = Color.Red
                        SampleDateColumn.BackColor = Color.Red
                    End If
                ElseIf DateSerial(PlanningYear, Month, 1) < Now AndAlso Not IsDBNull(DRow("SampleDate" & PlanningMonth)) Then
                    ' A month that has started and has a sample date is marked light green.
                    PlannedColumn.BackColor = Color.LightGreen
                    SampleDateColumn.BackColor = Color.LightGreen
                End If
                ' Any error text marks the planned-groups cell light pink, after the colours
                ' above.
                If Not nz(DRow("ErrorText" & PlanningMonth), "") = "" Then PlannedGroupsColumn.BackColor = Color.LightPink

                ' Water sounding in a past month: green when it was done, red when it was planned
                ' but not done. WaterSounding03 and similar are read from the row only, not looked
                ' up in ReportColumns.
                If DateAdd(DateInterval.Month, 1, DateSerial(PlanningYear, Month, 1)) < Now AndAlso nz(DRow("WaterSoundingPlanned" & PlanningMonth), False) Then
                    If nz(DRow("WaterSounding" & PlanningMonth), False) Then
                        WaterSoundingColumn.BackColor = Color.LightGreen
                    Else
                        WaterSoundingColumn.BackColor = Color.Red
                    End If
                End If

            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Renders chart ChartId for one data row into a fresh 1000 by 800 bitmap with a single chart
    ''' area. An empty ChartId shows a message and returns Nothing, and so does any failure.
    ''' </summary>
    Public Function GetChart(DRow As DataRow) As Bitmap
        Dim ErrMessage As String = ""

        Try
            ' A critical message is shown for each data row of a chart table without a chart id.
            If ChartId = Guid.Empty Then
                MsgBox("ChartId Empty", MsgBoxStyle.Critical)
                Return Nothing
            Else
                ' The chart is built from Report.Sys and ChartId with False as the third argument.
                Dim Chart = New ChartUtilities2.Chart(Report.Sys, ChartId, False)
                ' Parameters are assigned before LoadData, then data is assigned and areas
                ' counted, and only after that are page, columns and rows fixed at 1.
                Chart.Parameters = Report.Parameters
                Chart.LoadData(Report.DB, DRow)
                Chart.AssignData()
                Chart.Page = 1
                Chart.AreaCount()
                Chart.Columns = 1
                Chart.Rows = 1

                ' The drawing space matches the bitmap size so the chart covers the whole bitmap;
                ' AddCell later shows it at ImageWidth by ImageHeight.
                Dim ChartSpace As New Windows.Rect
                Dim ChartBitmap As Bitmap
                Dim ChartGraphics As Graphics

                ChartSpace.X = 0
                ChartSpace.Y = 0
                ChartSpace.Width = 1000
                ChartSpace.Height = 800

                ChartBitmap = New Bitmap(1000, 800)
                ChartGraphics = Graphics.FromImage(ChartBitmap)

                ' The chart draws into the bitmap's Graphics, and the bitmap itself is returned.
                Chart.Image(ChartGraphics, ChartSpace)
                Return ChartBitmap

            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
            GetChart = Nothing

        End Try
    End Function

    ''' <summary>
    ''' Builds map MapId for one data row and returns its image at ImageWidth by ImageHeight. An
    ''' empty MapId or any failure returns Nothing.
    ''' </summary>
    Public Function GetMap(DRow As DataRow) As Bitmap
        Dim ErrMessage As String = ""
        Try
            If MapId = Guid.Empty Then
                MsgBox("MapId Empty", MsgBoxStyle.Critical)
                Return Nothing
            Else
                ' The map is built with the system's map connection, the report's database list
                ' and the system object, then given the report database, its id and the
                ' parameters.
                Dim Map = New MapUtilities2.Map(Report.Sys.ConnectMap, MapId, Report.DBList, Report.Sys)
                Dim MapBitmap As Bitmap
                Map.DB = Report.DB
                Map.DBId = Report.DB.DBId
                Map.Parameters = Report.Parameters
                ' Row parameters are loaded before the map, then memory layers are zoomed with 40
                ' before the image is taken.
                Map.LoadParameters(DRow)
                Map.LoadMap(Nothing)
                Map.ZoomMemoryLayers(40)
                ' The image takes ImageWidth, ImageHeight and 150 as its arguments.
                MapBitmap = Map.GetImage(ImageWidth, ImageHeight, 150)
                Return MapBitmap

            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
            GetMap = Nothing

        End Try

    End Function

    ''' <summary>
    ''' Builds drawing DrawingId for one data row and returns the bitmap of its GDI rendering. An
    ''' empty DrawingId or any failure returns Nothing.
    ''' </summary>
    Public Function GetDrawing(DRow As DataRow) As Bitmap
        Dim ErrMessage As String = ""
        Dim DrawGDI As DrawUtilities2.DrawGDI
        Dim DrawBitmap As Bitmap

        Try
            ' As with charts and maps, an empty id shows a message for each row.
            If DrawingId = Guid.Empty Then
                MsgBox("DrawingId Empty", MsgBoxStyle.Critical)
                Return Nothing
            Else
                ' The drawing is built with the system, parent form, data connection, database
                ' list and DrawingId; every remaining text argument is empty.
                Dim Draw As DrawUtilities2.Draw = New DrawUtilities2.Draw(Report.Sys, Report.ParentForm, Report.ConnectData, Report.DBList, DrawingId, "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
                ' When the row has a ProjectId that parses as a Guid, that project's Setup is read
                ' from Projects and replaces Draw.Setup, with the current Setup passed to nz as
                ' the default when the query returns nothing.
                If Not IsNothing(DRow) Then
                    Dim Table As DataTable
                    Table = DRow.Table
                    Dim ProjectId As Guid
                    If Table.Columns.Contains("ProjectId") AndAlso Not IsDBNull(DRow("ProjectId")) AndAlso Guid.TryParse(DRow("ProjectId").ToString, ProjectId) Then
                        Draw.Setup = nz(dbExecuteScalar.ExecuteScalar(Report.ConnectData, "SELECT Setup FROM Projects WHERE ProjectId = '{" & ProjectId.ToString & "}'", ErrMessage), Draw.Setup)
                    End If
                End If

                ' The steps run in this order: row parameters, data, size and create, then DrawGDI
                ' renders Draw.Doc into a bitmap.
                Draw.LoadParameters(DRow)
                Draw.LoadData(Nothing, Nothing)
                Draw.Size()
                Draw.Create()
                ' DrawGDI takes the parent form and the drawing's document, and its Bitmap
                ' property is what AddCell places in the cell.
                DrawGDI = New DrawUtilities2.DrawGDI(Report.ParentForm, Draw.Doc)
                DrawBitmap = DrawGDI.Bitmap
                Return DrawBitmap

            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
            GetDrawing = Nothing

        End Try
    End Function

End Class
