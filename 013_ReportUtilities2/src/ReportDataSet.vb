' Loads one report definition and its related settings from the database into a single DataSet,
' lets callers copy or delete it, and writes every table back. LoadByReportId must run first, and
' it fills the tables in a fixed order because later queries depend on earlier results: the
' report's DBFormat picks its blocks, and the active block references pick the tables, columns and
' conditions. Each table is held twice, as a dbTable that can save and as its DataTable, and the
' DataTables are linked by named relations that Copy walks to find child rows. Copy, Delete and
' Save act on these in-memory tables and push changes through the dbTable objects, and an optional
' ParentForm receives progress text. Errors are shown in a message box and not rethrown, and
' Option Compare Text makes string comparisons here ignore case.
Option Compare Text
Imports Telerik.Windows.Documents.Flow.FormatProviders.Pdf
Imports Telerik.Windows.Documents.Flow.Model
Imports Telerik.Windows.Documents.Flow.Export
Imports Telerik.Windows.Documents.Flow.Model.Styles
Imports Telerik.Windows.Documents.Spreadsheet.FormatProviders.OpenXml.Xlsx
Imports Telerik.Windows.Documents.Spreadsheet.Model
Imports LogUtilities.LogFile
Imports DrawUtilities2.DrawUtilities
Imports DrawUtilities2.DrawUtilities.BorderSpecs
Imports ChartUtilities2.ChartUtilities
Imports MapUtilities2.MapUtilities
Imports DBUtilities
Imports MetaDataUtilities2.MetaDataUtilities
Imports SystemUtilities2.SystemUtilities
Imports SystemUtilities2.SystemUtilities.DateUtilities
Imports SystemUtilities2.SystemUtilities.FileUtilities
Imports SystemUtilities2.SystemUtilities.TextUtilities
Imports Telerik.Windows.Documents.Core.Styles
Imports Telerik.Windows.Documents.Flow.Model.Editing
Imports Utilities
Imports Telerik.Windows.Documents.Flow.FormatProviders.Rtf
Imports Telerik.Windows.Documents.Common.Model
Imports System.Windows.Controls
Imports System.Windows
Imports Telerik.Windows.Documents
Imports Telerik.Windows.Documents.Flow.Model.ColumnsLayout
Imports Telerik.Windows.Documents.Flow.Model.Lists
Imports Telerik.Windows.Documents.Flow.Model.Shapes
Imports DrawUtilities2.DrawUtilities.DrawingSpecs
Imports Telerik.Windows.Documents.Spreadsheet.Utilities
Imports Telerik.Windows.Documents.Spreadsheet.Model.Shapes
Imports Telerik.Windows.Documents.Fixed.Model.Data
Imports System.Windows.Forms
Imports System.Drawing.Design
Imports ChartUtilities2.ChartUtilities.ChartSpecs
Imports MapUtilities2.MapUtilities.MapSpecs
Imports System.Drawing.Drawing2D

Public Class ReportDataSet

    ''' <summary>
    ''' Connection string handed to every dbTable this class creates; it must be set before
    ''' LoadByReportId runs.
    ''' </summary>
    Public ConnectReport As String

    ''' <summary>
    ''' Database-backed wrappers, one per table, whose Save writes the changes made to the matching
    ''' DataTable. They stay Nothing until LoadByReportId reaches them, and Save relies on that to
    ''' skip tables never loaded.
    ''' </summary>
    Public ReportsTable, ReportDescriptionsTable, ReportHeaderTable, ReportFooterTable, ReportBlocksTable, ReportBlockReferencesTable, ReportTablesTable, ReportTableReferencesTable, ReportColumnsTable, ReportConditionsTable, ReportPageSizesTable, ReportStylesTable As dbTable
    ''' <summary>
    ''' DataTables taken from the matching dbTable fields and added to PSet; editing these rows is
    ''' how callers change the definition before calling Save.
    ''' </summary>
    Public ReportsTab, ReportDescriptionsTab, ReportHeaderTab, ReportFooterTab, ReportBlocksTab, ReportBlockReferencesTab, ReportTablesTab, ReportTableReferencesTab, ReportColumnsTab, ReportConditionsTab, ReportPageSizesTab, ReportStylesTab As DataTable
    ''' <summary>
    ''' Passed to every dbTable call to receive error text. Save clears it before each table, so
    ''' afterwards it reflects only the last call.
    ''' </summary>
    Public ErrMessage As String = ""

    ''' <summary>
    ''' Builds an empty instance; ConnectReport and ParentForm must be assigned and LoadByReportId
    ''' called before the other methods have tables to work on.
    ''' </summary>
    Public Sub New()
    End Sub
    ''' <summary>
    ''' ParentForm is stored before loading so the progress text appears during the load. Any
    ''' exception is shown and swallowed, which can leave the object partly filled.
    ''' </summary>
    Public Sub New(ConnectReport As String, ReportId As Guid, Optional ParentForm As Object = Nothing)
        Try
            Me.ConnectReport = ConnectReport
            Me.ParentForm = ParentForm
            LoadByReportId(ReportId)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Fills PSet table by table and adds the relations Copy uses. It also adds inactive reference
    ''' rows for any loaded block or table that this report does not reference yet, and saves those
    ''' rows at once.
    ''' </summary>
    Public Sub LoadByReportId(ReportId As Guid)
        Try
            Dim Format As String = ""
            Dim BlockIds As String = ""

            ' A new DataSet is created on each call, so the fixed relation names added below never
            ' collide with those from an earlier load.
            PSet = New DataSet

            ' ParentForm is late bound, so it must expose a msg control with a Text property.
            ' DoEvents lets the form repaint before the blocking queries start.
            If Not IsNothing(ParentForm) Then
                ParentForm.msg.Text = "Loading Report Definition ..."
                Application.DoEvents()
            End If

            ' The id is written inside braces as a GUID literal within the SQL text.
            ReportsTable = New dbTable(ConnectReport,
                                    "SELECT Reports.* FROM Reports WHERE ReportId = {" & ReportId.ToString & "}",
                                    "Reports", True, False, ErrMessage, Nothing)
            ReportsTab = ReportsTable.DataTable

            PSet.Tables.Add(ReportsTab)
            ' One report row is expected. If several come back, the last row's DBFormat wins. If
            ' none come back, Format stays empty and the block query below looks for DBFormat ''.
            For Each Row As DataRow In ReportsTab.Rows
                Format = Row("DBFormat")
            Next

            ReportDescriptionsTable = New dbTable(ConnectReport,
                                    "SELECT ReportDescriptions.* FROM ReportDescriptions WHERE ReportId = {" & ReportId.ToString & "}",
                                    "ReportDescriptions", True, False, ErrMessage, Nothing)
            ReportDescriptionsTab = ReportDescriptionsTable.DataTable
            PSet.Tables.Add(ReportDescriptionsTab)
            ' Relations are added with createConstraints False, so they serve only for
            ' GetChildRows navigation. No unique or foreign-key constraints are enforced, and
            ' deleting a parent row does not cascade.
            PSet.Relations.Add("ReportDescriptions", PSet.Tables("Reports").Columns("ReportId"), PSet.Tables("ReportDescriptions").Columns("ReportId"), False)

            ReportFooterTable = New dbTable(ConnectReport,
                    "SELECT * FROM ReportFooter WHERE ReportId = {" & ReportId.ToString & "}",
                    "ReportFooter", True, False, ErrMessage, Nothing)
            ReportFooterTab = ReportFooterTable.DataTable
            PSet.Tables.Add(ReportFooterTab)
            PSet.Relations.Add("ReportFooters", PSet.Tables("Reports").Columns("ReportId"), PSet.Tables("ReportFooter").Columns("ReportId"), False)

            ReportHeaderTable = New dbTable(ConnectReport,
                "SELECT * FROM ReportHeader WHERE ReportId = {" & ReportId.ToString & "}",
                "ReportHeader", True, False, ErrMessage, Nothing)
            ReportHeaderTab = ReportHeaderTable.DataTable
            PSet.Tables.Add(ReportHeaderTab)
            PSet.Relations.Add("ReportHeaders", PSet.Tables("Reports").Columns("ReportId"), PSet.Tables("ReportHeader").Columns("ReportId"), False)

            ' Blocks are selected by the report's DBFormat rather than by its id, so every block
            ' for that format is loaded. Single quotes are doubled to keep the SQL literal intact.
            ReportBlocksTable = New dbTable(ConnectReport,
                "SELECT ReportBlocks.* FROM ReportBlocks WHERE DBFormat = '" & Format.Replace("'", "''") & "' ORDER BY BlockName",
                "ReportBlocks", True, False, ErrMessage, Nothing)
            ReportBlocksTab = ReportBlocksTable.DataTable
            PSet.Tables.Add(ReportBlocksTab)
            PSet.Relations.Add("ReportBlocks", PSet.Tables("Reports").Columns("DBFormat"), PSet.Tables("ReportBlocks").Columns("DBFormat"), False)

            ReportBlockReferencesTable = New dbTable(ConnectReport,
                    "SELECT ReportBlockReferences.* FROM ReportBlockReferences WHERE ReportId = {" & ReportId.ToString & "}",
                    "ReportBlockReferences", True, False, ErrMessage, Nothing)
            ReportBlockReferencesTab = ReportBlockReferencesTable.DataTable
            PSet.Tables.Add(ReportBlockReferencesTab)
            PSet.Relations.Add("ReportBlockReferences1", PSet.Tables("Reports").Columns("ReportId"), PSet.Tables("ReportBlockReferences").Columns("ReportId"), False)
            ' This relation lets each block row find its reference rows, which the back-fill loop
            ' below depends on.
            PSet.Relations.Add("ReportBlockReferences2", PSet.Tables("ReportBlocks").Columns("BlockId"), PSet.Tables("ReportBlockReferences").Columns("BlockId"), False)

            '   Add any missing Block References
            For Each BlockRow As DataRow In ReportBlocksTab.Rows
                ' ReportBlockReferences holds only this report's rows, so a block with no child
                ' row has no reference for this report yet and gets one marked inactive. For
                ' example, three blocks with two references already present add one row.
                If BlockRow.GetChildRows("ReportBlockReferences2").Length = 0 Then
                    Dim Row As DataRow = ReportBlockReferencesTab.NewRow
                    Row("ReportId") = ReportId
                    Row("ReportBlockId") = Guid.NewGuid
                    Row("BlockId") = BlockRow("BlockId")
                    Row("Active") = False
                    ReportBlockReferencesTab.Rows.Add(Row)
                End If
            Next
            ReportBlockReferencesTable.Save(ErrMessage)

            BlockIds = ""
            For Each Row As DataRow In ReportBlockReferencesTab.Rows
                ' Only active references count. With active blocks g1 and g2 the string becomes
                ' {g1},{g2}, which is used in the IN lists for tables, columns and conditions.
                If Row("Active") Then
                    If BlockIds <> "" Then BlockIds &= ","
                    BlockIds &= "{" & Row("BlockId").ToString & "}"
                End If
            Next
            ' An empty IN () would be invalid SQL, so a freshly generated GUID becomes the only
            ' entry. The three queries then practically never match a row and return empty tables
            ' that keep their schema.
            If BlockIds = "" Then BlockIds = "{" & Guid.NewGuid.ToString & "}"

            ' Only tables of active blocks are loaded, and the relation below ties each one to its
            ' block row.
            ReportTablesTable = New dbTable(ConnectReport,
                    "SELECT * FROM ReportTables WHERE BlockId In (" & BlockIds & ") ORDER BY TableName",
                    "ReportTables", True, False, ErrMessage, Nothing)
            ReportTablesTab = ReportTablesTable.DataTable
            PSet.Tables.Add(ReportTablesTab)
            PSet.Relations.Add("ReportBlockTables", PSet.Tables("ReportBlocks").Columns("BlockId"), PSet.Tables("ReportTables").Columns("BlockId"), False)

            ' Loaded for this report in Sequence order without the BlockIds filter, so it can also
            ' hold references to tables of inactive blocks.
            ReportTableReferencesTable = New dbTable(ConnectReport,
                    "SELECT * FROM ReportTableReferences WHERE ReportId = {" & ReportId.ToString & "} ORDER BY ReportId, Sequence",
                    "ReportTableReferences", True, False, ErrMessage, Nothing)
            ReportTableReferencesTab = ReportTableReferencesTable.DataTable
            PSet.Tables.Add(ReportTableReferencesTab)
            PSet.Relations.Add("ReportTableReferences1", PSet.Tables("Reports").Columns("ReportId"), PSet.Tables("ReportTableReferences").Columns("ReportId"), False)
            PSet.Relations.Add("ReportTableReferences2", PSet.Tables("ReportTables").Columns("TableId"), PSet.Tables("ReportTableReferences").Columns("TableId"), False)

            '   Add any missing Table References
            For Each BlockRow As DataRow In ReportTablesTab.Rows
                ' Applies the same back-fill as for blocks: a loaded table with no reference for
                ' this report gets an inactive one with Sequence 0 and no sTableId, and the table
                ' is saved straight away.
                If BlockRow.GetChildRows("ReportTableReferences2").Length = 0 Then
                    Dim Row As DataRow = ReportTableReferencesTab.NewRow
                    Row("ReportId") = ReportId
                    Row("ReportTableId") = Guid.NewGuid
                    Row("TableId") = BlockRow("TableId")
                    Row("sTableId") = DBNull.Value
                    Row("Sequence") = 0
                    Row("Active") = False
                    ReportTableReferencesTab.Rows.Add(Row)
                End If
            Next
            ReportTableReferencesTable.Save(ErrMessage)

            ' Columns and conditions come from the qryReportColumns and qryReportConditions
            ' queries, which expose BlockId for the filter. Ordering by block, table and then
            ' Sequence makes each table's rows read in sequence.
            ReportColumnsTable = New dbTable(ConnectReport,
                "SELECT * FROM qryReportColumns WHERE BlockId In (" & BlockIds & ") ORDER BY BlockId, TableId, Sequence",
                "ReportColumns", True, False, ErrMessage, Nothing)
            ReportColumnsTab = ReportColumnsTable.DataTable
            PSet.Tables.Add(ReportColumnsTab)
            PSet.Relations.Add("ReportTableColumns", PSet.Tables("ReportTables").Columns("TableId"), PSet.Tables("ReportColumns").Columns("TableId"), False)

            ReportConditionsTable = New dbTable(ConnectReport,
                "SELECT * FROM qryReportConditions WHERE BlockId In (" & BlockIds & ") ORDER BY BlockId, TableId, Sequence",
                "ReportConditions", True, False, ErrMessage, Nothing)
            ReportConditionsTab = ReportConditionsTable.DataTable
            PSet.Tables.Add(ReportConditionsTab)
            PSet.Relations.Add("ReportTableConditions", PSet.Tables("ReportTables").Columns("TableId"), PSet.Tables("ReportConditions").Columns("TableId"), False)

            ' Page sizes and styles are shared lookup lists, loaded whole and not linked to the
            ' report by any relation.
            ReportPageSizesTable = New dbTable(ConnectReport,
                    "SELECT * FROM ReportPageSizes ORDER BY PageSize",
                    "ReportPageSizes", True, False, ErrMessage, Nothing)
            ReportPageSizesTab = ReportPageSizesTable.DataTable
            PSet.Tables.Add(ReportPageSizesTab)

            ReportStylesTable = New dbTable(ConnectReport,
                    "SELECT * FROM ReportStyles ORDER BY Style",
                    "ReportStyles", True, False, ErrMessage, Nothing)
            ReportStylesTab = ReportStylesTable.DataTable
            PSet.Tables.Add(ReportStylesTab)

        Catch ex As Exception
            ' A failure partway through leaves the fields not yet reached as they were, which is
            ' Nothing after construction, so Save skips them.
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Duplicates the loaded report under a new ReportId, together with its descriptions, header,
    ''' footer and block and table references, then saves. Returns the new id, or Guid.Empty when no
    ''' report is loaded or an error occurs.
    ''' </summary>
    Public Function Copy() As Guid
        Try
            Dim ReportId As Guid = Guid.NewGuid
            If ReportsTab.Rows.Count > 0 Then
                Dim Row As DataRow = ReportsTab.Rows(0)
                Dim Row2 As DataRow = ReportsTab.NewRow
                ' ItemArray copies every column first, and then the key and the name are
                ' overwritten so only they differ; for example, Sales becomes Sales Copy.
                Row2.ItemArray = Row.ItemArray
                Row2("ReportId") = ReportId
                Row2("Report") = Row("Report") + " Copy"
                ReportsTab.Rows.Add(Row2)
                ' Child rows are found through the relations built at load. Each copy gets the new
                ' ReportId, so it becomes a child of Row2 rather than of the original.
                For Each DescriptionRow As DataRow In Row.GetChildRows("ReportDescriptions")
                    Dim DescriptionRow2 As DataRow = ReportDescriptionsTab.NewRow
                    DescriptionRow2.ItemArray = DescriptionRow.ItemArray
                    DescriptionRow2("ReportId") = ReportId
                    DescriptionRow2("Report") = DescriptionRow("Report") + " Copy"
                    ReportDescriptionsTab.Rows.Add(DescriptionRow2)
                Next
                For Each HeaderRow As DataRow In Row.GetChildRows("ReportHeaders")
                    Dim Row3 As DataRow = ReportHeaderTab.NewRow
                    Row3.ItemArray = HeaderRow.ItemArray
                    Row3("ReportId") = ReportId
                    Row3("HeaderId") = Guid.NewGuid
                    ReportHeaderTab.Rows.Add(Row3)
                Next
                For Each FooterRow As DataRow In Row.GetChildRows("ReportFooters")
                    Dim Row3 As DataRow = ReportFooterTab.NewRow
                    Row3.ItemArray = FooterRow.ItemArray
                    Row3("ReportId") = ReportId
                    Row3("FooterId") = Guid.NewGuid
                    ReportFooterTab.Rows.Add(Row3)
                Next
                ' Block and table references get new ids of their own but keep their BlockId and
                ' TableId, so the copy shares the same blocks, tables, columns and conditions,
                ' which are not duplicated.
                For Each BlockRow As DataRow In Row.GetChildRows("ReportBlockReferences1")
                    Dim Row3 As DataRow = ReportBlockReferencesTab.NewRow
                    Row3.ItemArray = BlockRow.ItemArray
                    Row3("ReportId") = ReportId
                    Row3("ReportBlockId") = Guid.NewGuid
                    ReportBlockReferencesTab.Rows.Add(Row3)
                Next
                For Each DefinitionRow As DataRow In Row.GetChildRows("ReportTableReferences1")
                    Dim Row3 As DataRow = ReportTableReferencesTab.NewRow
                    Row3.ItemArray = DefinitionRow.ItemArray
                    Row3("ReportId") = ReportId
                    Row3("ReportTableId") = Guid.NewGuid
                    ReportTableReferencesTab.Rows.Add(Row3)
                Next
                ' Save writes every table, including any unsaved edits to the original that are
                ' still pending in the DataSet.
                Save()
                Return ReportId
            Else
                Return Guid.Empty
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Guid.Empty
        End Try
    End Function
    ''' <summary>
    ''' Marks only the loaded report row as deleted and saves. Because the relations carry no
    ''' constraints, the description, header, footer and reference rows stay untouched in the
    ''' DataSet, and this method does not delete them.
    ''' </summary>
    Public Sub Delete()
        Dim Row As DataRow

        Try
            If ReportsTab.Rows.Count > 0 Then
                Row = ReportsTab.Rows(0)
                Row.Delete()
                Save()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Pushes each dbTable's pending changes in a fixed order, parent tables before child tables,
    ''' and reports each step through ParentForm.Message when a form was given. Tables that were
    ''' never loaded are Nothing and are skipped.
    ''' </summary>
    Public Sub Save()
        Try
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Report ...")
            ErrMessage = ""
            If Not IsNothing(ReportsTable) Then ReportsTable.Save(ErrMessage)
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Descriptions ...")
            ErrMessage = ""
            If Not IsNothing(ReportDescriptionsTable) Then ReportDescriptionsTable.Save(ErrMessage)
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Header ...")
            ErrMessage = ""
            If Not IsNothing(ReportHeaderTable) Then ReportHeaderTable.Save(ErrMessage)
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Footer ...")
            ErrMessage = ""
            If Not IsNothing(ReportFooterTable) Then ReportFooterTable.Save(ErrMessage)
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Blocks ...")
            ErrMessage = ""
            If Not IsNothing(ReportBlocksTable) Then ReportBlocksTable.Save(ErrMessage)
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Block References ...")
            ErrMessage = ""
            If Not IsNothing(ReportBlockReferencesTable) Then ReportBlockReferencesTable.Save(ErrMessage)
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Report Tables ...")
            ErrMessage = ""
            If Not IsNothing(ReportTablesTable) Then ReportTablesTable.Save(ErrMessage)
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Report Table References ...")
            ErrMessage = ""
            If Not IsNothing(ReportTableReferencesTable) Then ReportTableReferencesTable.Save(ErrMessage)
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Report Columns ...")
            ErrMessage = ""
            If Not IsNothing(ReportColumnsTable) Then ReportColumnsTable.Save(ErrMessage)
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Report Conditions ...")
            ErrMessage = ""
            If Not IsNothing(ReportConditionsTable) Then ReportConditionsTable.Save(ErrMessage)
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Report Page Sizes ...")
            ErrMessage = ""
            If Not IsNothing(ReportPageSizesTable) Then ReportPageSizesTable.Save(ErrMessage)
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Report Styles ...")
            ErrMessage = ""
            If Not IsNothing(ReportStylesTable) Then ReportStylesTable.Save(ErrMessage)
            ' Clears the progress text once every table has been handled.
            If Not IsNothing(ParentForm) Then ParentForm.Message("")

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Optional, late-bound form: LoadByReportId sets its msg.Text and Save calls its Message
    ''' method, so any object assigned here must offer both.
    ''' </summary>
    Public ParentForm As Object
    ''' <summary>
    ''' Holds every loaded DataTable and the named relations between them, and is rebuilt by each
    ''' call to LoadByReportId.
    ''' </summary>
    Public PSet As DataSet

End Class
