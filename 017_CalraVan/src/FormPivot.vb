' Shows a database query's result as a pivot grid, driven by form metadata that names the grouping
' columns, date steps, value columns, aggregates and cell masks. A constructor stores the database
' and form relation and asks whether to use fast display. FormLoad builds the SQL, calls LoadData
' to fill DTab and its combo lookup tables, adds the row, column and aggregate descriptions, and
' binds DTab last. During display, RadPivot_GroupDescriptorElementCreating snapshots the current
' groupings into RowGroups and ColumnGroups, which RadPivot_CellFormatting uses to find each
' cell's source rows and render a masked text. Option Compare Text makes every = and <> string
' test here case-insensitive, so "dk" matches "DK".
Option Compare Text
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.PivotGrid
Imports Telerik.WinControls.UI.Export
Imports Telerik.Pivot.Core
Imports Telerik.WinControls.UI.Docking
Imports MetaDataUtilities2
Imports MetaDataUtilities2.metaMisc
Imports SQLUtilities
Imports DBUtilities
Imports SystemUtilities2
Imports Utilities.Strings

''' <summary>
''' Most public fields are filled by the second constructor or by FormLoad, and later methods read
''' them without checks, so FormLoad must run before RefreshData, export or cell formatting can do
''' useful work.
''' </summary>
Public Class FormPivot
    Public Sys As sysDefinition
    Public DB As DB
    Public metaDB As metaDB
    Public metaPage As metaPage
    Public metaForm As metaForm
    Public metaFormTools As List(Of metaFormTool)
    Public metaFormRelation As metaFormRelation
    Public metaDBTable As metaDBTable
    Public TNode As RadTreeNode
    ''' <summary>
    ''' Connection string for all queries. FormLoad prefixes a bare .mdb path with the Jet OLE DB
    ''' provider.
    ''' </summary>
    Public ConnectData, Setup As String
    Public FormWhere As String
    ''' <summary>
    ''' Current query text. FormLoad derives it from the form metadata, and RefreshData may replace
    ''' it or merge a new filter into it.
    ''' </summary>
    Public SQLSelect As String
    Public SQLSelectMaster As String
    Public TableName, DBTableName As String
    Public KeyNames As List(Of String)
    Public KeyWhere As String
    ''' <summary>
    ''' FormLoad resizes this with ReDim to KeyNames.Count as upper bound, which gives Count + 1
    ''' slots.
    ''' </summary>
    Public KeyValues() As Object
    Public DSet As dbSet
    Public DTab As DataTable
    Public FilterText As String = ""
    Public ActiveFilterOn As Boolean = False
    Public DataRow As DataRow
    Public DataRows As New List(Of DataRow)

    Private ParentRow As DataRow
    ''' <summary>
    ''' Rows whose values feed parameter substitution when FormDataRowSource builds a lookup query.
    ''' Only rows in the Unchanged state are used.
    ''' </summary>
    Public ParentRows As New List(Of DataRow)

    Public FormPage As FormPage3
    ''' <summary>
    ''' When True, RadPivot_CellFormatting only clears back colours and leaves the grid's own cell
    ''' text, which skips the per-cell DataTable.Select and mask work.
    ''' </summary>
    Public FastDisplay As Boolean

    Private PrintPreviewDialog As RadPrintPreviewDialog
    Private GridViewPrintSettingsDialog As GridViewPrintSettingsDialog

    ''' <summary>
    ''' This constructor only stores Sys and asks the display question. The caller must set DB,
    ''' metaFormRelation and ConnectData before calling FormLoad, because FormLoad reads them
    ''' directly.
    ''' </summary>
    Public Sub New(Sys As sysDefinition)
        '####################################################################################
        '###
        Dim Txt As String = ""
        ' Any exception in setup is swallowed without a message, so a failed InitializeComponent
        ' leaves a partly built form.
        Try
            InitializeComponent()
            ' TopLevel False and no border let the form be hosted inside another container as a
            ' child control.
            Me.TopLevel = False
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
            Me.Sys = Sys
            If Sys.Setup = "DK" Then
                Txt = "Ønsker du hurtig visning uden farver og attributter?"
            Else
                Txt = "Fast display without colors and value attributes?"
            End If
            ' The Yes/No answer decides FastDisplay for the whole session unless the Layout menu
            ' items change it later.
            If MsgBox(Txt, vbYesNo) = MsgBoxResult.Yes Then
                FastDisplay = True
            Else
                FastDisplay = False
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Full constructor: copies connection and metadata from DB and metaFormRelation, asks the
    ''' fast-display question, then loads immediately. FormWhere may be a complete SELECT, which
    ''' replaces the form's query, or a filter that is merged into the query's WHERE.
    ''' </summary>
    Public Sub New(ByVal Sys As sysDefinition, ByVal DB As DB, ByVal metaFormRelation As metaFormRelation, Optional ByVal FormWhere As String = "")
        '####################################################################################
        '###
        Try
            InitializeComponent()
            Me.TopLevel = False
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
            Me.Sys = Sys
            Me.DB = DB
            ConnectData = DB.Connect
            metaDB = DB.DBFormat.metaDB
            Me.metaFormRelation = metaFormRelation
            metaPage = Me.metaFormRelation.metaPage
            metaForm = Me.metaFormRelation.metaForm
            metaFormTools = metaForm.metaFormTools
            Me.FormWhere = FormWhere
            Dim Txt As String
            If Sys.Setup = "DK" Then
                Txt = "Ønsker du hurtig visning uden farver og attributter?"
            Else
                Txt = "Fast display without colors and value attributes?"
            End If
            If MsgBox(Txt, vbYesNo) = MsgBoxResult.Yes Then
                FastDisplay = True
            Else
                FastDisplay = False
            End If
            ' FormLoad runs inside this Try, but it has its own handler that shows any error, so
            ' loading faults still reach the user.
            FormLoad()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Builds the query, loads data, configures pivot groupings and aggregates from metaForm, and
    ''' binds the table. Description collections are added to and never cleared here, so calling it
    ''' again on the same instance adds more group levels.
    ''' </summary>
    Public Sub FormLoad(Optional ByVal bCoordinate As Boolean = True)
        '####################################################################################
        '###
        Try
            ' Starts the detail panel hidden so the pivot grid gets the full area.
            DetailWindow.DockState = DockState.AutoHide
            PivotWindow.BorderStyle = BorderStyle.None
            Me.Cursor = Cursors.AppStarting
            Language()
            ' Metadata is re-read from DB and metaFormRelation on every load, so changes made to
            ' those objects after construction are picked up.
            metaDB = DB.DBFormat.metaDB
            metaPage = metaFormRelation.metaPage
            metaForm = metaFormRelation.metaForm
            metaFormTools = metaForm.metaFormTools
            metaDBTable = metaForm.metaDBTable
            ' Nothing can be loaded without either table metadata or an already assigned DTab, so
            ' the method returns early. The Finally block still restores the cursor.
            If IsNothing(metaDBTable) And IsNothing(DTab) Then Exit Sub
            If Not IsNothing(metaDBTable) Then
                DBTableName = metaDBTable.DBTable
                TableName = metaDBTable.Table
                KeyNames = metaDBTable.PrimaryKeys
            End If
            ReDim KeyValues(KeyNames.Count)
            ' A title that contains & or @ is treated as holding field placeholders, which cannot
            ' be resolved here, so the plain FormName is shown instead.
            If InStr(metaForm.FormTitle, "&", CompareMethod.Text) = 0 And InStr(metaForm.FormTitle, "@", CompareMethod.Text) = 0 Then Text = metaForm.FormTitle Else Text = metaForm.FormName
            cFormMain.Msg.Text = "Loading Form: " & Text
            ' DoEvents lets the status text repaint before the possibly slow query blocks the UI
            ' thread.
            Application.DoEvents()
            '###
            '##################################################################################################
            '###
            If InStr(ConnectData, "Provider=", CompareMethod.Text) = 0 And InStr(ConnectData, ".mdb", CompareMethod.Text) > 0 Then ConnectData = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ConnectData
            SQLSelect = dbMisc.GetSQL(ConnectData, metaForm.SQLSelect)
            ' The test matches "Select " or "Select" followed by a line break, in any case,
            ' anywhere in FormWhere. Such text is taken as a full query; anything else non-empty
            ' is treated as a WHERE clause and merged by SQLHandler.
            If InStr(FormWhere, "Select ", CompareMethod.Text) > 0 OrElse InStr(FormWhere, "Select" & vbCrLf, CompareMethod.Text) > 0 Then
                SQLSelect = FormWhere
            ElseIf FormWhere <> "" Then
                Dim SQLHandler As New SQLHandler(ConnectData, SQLSelect)
                SQLHandler.WhereString = FormWhere
                SQLSelect = SQLHandler.ToString
            End If
            ' Unbinding first stops the grid from recomputing against stale data while
            ' descriptions are added.
            RadPivot.DataSource = Nothing
            If LoadData() = True Then
                ' Captions from column metadata become the display names shown in the grid.
                ' Columns without metadata keep their own names.
                For Each DCol As DataColumn In DTab.Columns
                    Dim MetaColumn As metaDBColumn = metaDBTable.MetaDBColumns.Find(metaDBColumn.FindByColumn(DCol.ColumnName))
                    If Not IsNothing(MetaColumn) Then DCol.Caption = MetaColumn.Caption
                Next

                RadPivot.RowHeight = 20
                For Each ColumnName As String In metaForm.ColumnGroups
                    ' DateTime columns can be split into several date levels. Other columns get a
                    ' single property group, and names absent from the result set only raise a
                    ' message and are skipped.
                    If DTab.Columns.Contains(ColumnName) AndAlso DTab.Columns(ColumnName).DataType Is GetType(DateTime) Then
                        ' An empty DateGroup groups on the exact date-time value. The four keyword
                        ' tests below are independent substring checks, so for example "Year
                        ' Month" adds a Year level and then a Month level.
                        If metaForm.DateGroup = "" Then
                            Dim GroupName As PropertyGroupDescription = New PropertyGroupDescription()
                            GroupName.PropertyName = DTab.Columns(ColumnName).ColumnName
                            GroupName.GroupComparer = New GroupNameComparer()
                            RadPivot.PivotGridElement.ColumnGroupDescriptions.Add(GroupName)
                        End If

                        If InStr(metaForm.DateGroup, "Year", CompareMethod.Text) > 0 Then
                            Dim GroupName As DateTimeGroupDescription = New DateTimeGroupDescription()
                            GroupName.PropertyName = DTab.Columns(ColumnName).ColumnName
                            GroupName.GroupComparer = New GroupNameComparer()
                            GroupName.Step = DateTimeStep.Year
                            RadPivot.PivotGridElement.ColumnGroupDescriptions.Add(GroupName)
                        End If

                        If InStr(metaForm.DateGroup, "Quarter", CompareMethod.Text) > 0 Then
                            Dim GroupName As DateTimeGroupDescription = New DateTimeGroupDescription()
                            GroupName.PropertyName = DTab.Columns(ColumnName).ColumnName
                            GroupName.GroupComparer = New GroupNameComparer()
                            GroupName.Step = DateTimeStep.Quarter
                            RadPivot.PivotGridElement.ColumnGroupDescriptions.Add(GroupName)
                            ' Column groups using Quarter, Month or Week start collapsed, so a
                            ' wide date axis opens at its outer level. Row groups below are never
                            ' collapsed.
                            RadPivot.ColumnGroupsExpandBehavior = New Telerik.WinControls.UI.PivotGrid.GroupsExpandBehavior() With {.Expanded = False}
                        End If

                        If InStr(metaForm.DateGroup, "Month", CompareMethod.Text) > 0 Then
                            Dim GroupName As DateTimeGroupDescription = New DateTimeGroupDescription()
                            GroupName.PropertyName = DTab.Columns(ColumnName).ColumnName
                            GroupName.GroupComparer = New GroupNameComparer()
                            GroupName.Step = DateTimeStep.Month
                            RadPivot.PivotGridElement.ColumnGroupDescriptions.Add(GroupName)
                            RadPivot.ColumnGroupsExpandBehavior = New Telerik.WinControls.UI.PivotGrid.GroupsExpandBehavior() With {.Expanded = False}
                        End If

                        If InStr(metaForm.DateGroup, "Week", CompareMethod.Text) > 0 Then
                            Dim GroupName As DateTimeGroupDescription = New DateTimeGroupDescription()
                            GroupName.PropertyName = DTab.Columns(ColumnName).ColumnName
                            GroupName.GroupComparer = New GroupNameComparer()
                            GroupName.Step = DateTimeStep.Week
                            RadPivot.PivotGridElement.ColumnGroupDescriptions.Add(GroupName)
                            RadPivot.ColumnGroupsExpandBehavior = New Telerik.WinControls.UI.PivotGrid.GroupsExpandBehavior() With {.Expanded = False}
                        End If

                    ElseIf DTab.Columns.Contains(ColumnName) Then
                        Dim GroupName As PropertyGroupDescription = New PropertyGroupDescription()
                        GroupName.PropertyName = DTab.Columns(ColumnName).ColumnName
                        GroupName.GroupComparer = New GroupNameComparer()
                        RadPivot.PivotGridElement.ColumnGroupDescriptions.Add(GroupName)
                    Else
                        MsgBox("Error in Column group description: " & ColumnName)
                    End If
                Next
                '#####################################################################################
                '###
                For Each ColumnName As String In metaForm.RowGroups
                    ' Same date-step logic as the column groups, except plain row groups sort
                    ' ascending and no collapse behaviour is set.
                    If DTab.Columns.Contains(ColumnName) AndAlso DTab.Columns(ColumnName).DataType Is GetType(DateTime) Then
                        If metaForm.DateGroup = "" Then
                            Dim GroupName As PropertyGroupDescription = New PropertyGroupDescription()
                            GroupName.PropertyName = DTab.Columns(ColumnName).ColumnName
                            GroupName.GroupComparer = New GroupNameComparer()
                            GroupName.SortOrder = Telerik.Pivot.Core.SortOrder.Ascending
                            RadPivot.PivotGridElement.RowGroupDescriptions.Add(GroupName)
                        End If

                        If InStr(metaForm.DateGroup, "Year", CompareMethod.Text) > 0 Then
                            Dim GroupName As DateTimeGroupDescription = New DateTimeGroupDescription()
                            GroupName.PropertyName = DTab.Columns(ColumnName).ColumnName
                            GroupName.GroupComparer = New GroupNameComparer()
                            GroupName.Step = DateTimeStep.Year
                            RadPivot.PivotGridElement.RowGroupDescriptions.Add(GroupName)
                        End If

                        If InStr(metaForm.DateGroup, "Quarter", CompareMethod.Text) > 0 Then
                            Dim GroupName As DateTimeGroupDescription = New DateTimeGroupDescription()
                            GroupName.PropertyName = DTab.Columns(ColumnName).ColumnName
                            GroupName.GroupComparer = New GroupNameComparer()
                            GroupName.Step = DateTimeStep.Quarter
                            RadPivot.PivotGridElement.RowGroupDescriptions.Add(GroupName)
                        End If

                        If InStr(metaForm.DateGroup, "Month", CompareMethod.Text) > 0 Then
                            Dim GroupName As DateTimeGroupDescription = New DateTimeGroupDescription()
                            GroupName.PropertyName = DTab.Columns(ColumnName).ColumnName
                            GroupName.GroupComparer = New GroupNameComparer()
                            GroupName.Step = DateTimeStep.Month
                            RadPivot.PivotGridElement.RowGroupDescriptions.Add(GroupName)
                        End If

                        If InStr(metaForm.DateGroup, "Week", CompareMethod.Text) > 0 Then
                            Dim GroupName As DateTimeGroupDescription = New DateTimeGroupDescription()
                            GroupName.PropertyName = DTab.Columns(ColumnName).ColumnName
                            GroupName.GroupComparer = New GroupNameComparer()
                            GroupName.Step = DateTimeStep.Week
                            RadPivot.PivotGridElement.RowGroupDescriptions.Add(GroupName)
                        End If

                    ElseIf DTab.Columns.Contains(ColumnName) Then
                        Dim GroupName As PropertyGroupDescription = New PropertyGroupDescription()
                        GroupName.PropertyName = DTab.Columns(ColumnName).ColumnName
                        GroupName.GroupComparer = New GroupNameComparer()
                        GroupName.SortOrder = Telerik.Pivot.Core.SortOrder.Ascending
                        RadPivot.PivotGridElement.RowGroupDescriptions.Add(GroupName)
                    Else
                        MsgBox("Error in Row group description: " & ColumnName)
                    End If
                Next
                RadPivot.ColumnsSubTotalsPosition = CType(3, TotalsPos)
                RadPivot.ColumnGrandTotalsPosition = CType(3, TotalsPos)
                RadPivot.RowsSubTotalsPosition = CType(3, TotalsPos)
                RadPivot.RowGrandTotalsPosition = CType(3, TotalsPos)
                ' Up to five value columns, slots 0 to 4, each added only when its name is
                ' non-empty. A name missing from DTab throws, and the outer handler then shows the
                ' error and leaves the grid unbound.
                If metaForm.ValueColumn0 <> "" Then
                    Dim aggregate1 = New PropertyAggregateDescription()
                    aggregate1.PropertyName = DTab.Columns(metaForm.ValueColumn0).ColumnName
                    ' The integer code from metadata is turned into a pivot aggregate by
                    ' GetAggregatefunction.
                    aggregate1.AggregateFunction = GetAggregatefunction(metaForm.ValueAggregateFunction0)
                    RadPivot.PivotGridElement.AggregateDescriptions.Add(aggregate1)
                End If
                If metaForm.ValueColumn1 <> "" Then
                    Dim aggregate2 = New PropertyAggregateDescription()
                    aggregate2.PropertyName = DTab.Columns(metaForm.ValueColumn1).ColumnName
                    aggregate2.AggregateFunction = GetAggregatefunction(metaForm.ValueAggregateFunction1)
                    RadPivot.PivotGridElement.AggregateDescriptions.Add(aggregate2)
                End If
                If metaForm.ValueColumn2 <> "" Then
                    Dim aggregate2 = New PropertyAggregateDescription()
                    aggregate2.PropertyName = DTab.Columns(metaForm.ValueColumn2).ColumnName
                    aggregate2.AggregateFunction = GetAggregatefunction(metaForm.ValueAggregateFunction2)
                    RadPivot.PivotGridElement.AggregateDescriptions.Add(aggregate2)
                End If
                If metaForm.ValueColumn3 <> "" Then
                    Dim aggregate2 = New PropertyAggregateDescription()
                    aggregate2.PropertyName = DTab.Columns(metaForm.ValueColumn3).ColumnName
                    aggregate2.AggregateFunction = GetAggregatefunction(metaForm.ValueAggregateFunction3)
                    RadPivot.PivotGridElement.AggregateDescriptions.Add(aggregate2)
                End If
                If metaForm.ValueColumn4 <> "" Then
                    Dim aggregate2 = New PropertyAggregateDescription()
                    aggregate2.PropertyName = DTab.Columns(metaForm.ValueColumn4).ColumnName
                    aggregate2.AggregateFunction = GetAggregatefunction(metaForm.ValueAggregateFunction4)
                    RadPivot.PivotGridElement.AggregateDescriptions.Add(aggregate2)
                End If
                '#####################################################################################
                '###
                RadPivot.ColumnHeadersLayout = Telerik.WinControls.UI.PivotLayout.Compact
                RadPivot.RowHeadersLayout = Telerik.WinControls.UI.PivotLayout.Compact
                RadPivot.PivotGridElement.ColumnWidth = metaForm.ColumnWidth
                ' Each configured width is applied to the row-header level with the same index,
                ' starting at the outermost level 0.
                For i As Integer = 0 To metaForm.RowHeaderWidths.Count - 1
                    RadPivot.PivotGridElement.SetRowHeaderWidth(nz(metaForm.RowHeaderWidths(i), 50, -999), i)
                Next
                ' Binding last lets the grid compute once with all group and aggregate
                ' descriptions in place.
                RadPivot.DataSource = DTab
            End If
            '#####################################################################################
            '###
            cFormPivot = Me
            cFormMain.FormsTab.IsSelected = True
            cFormMain.Msg.Text = ""
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            ' Runs on success, early exit and error alike, so the busy cursor never stays on.
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Sets menu captions in Danish when Sys.Setup is "DK" (any case, given Option Compare Text),
    ''' otherwise in English.
    ''' </summary>
    Private Sub Language()
        '####################################################################################
        '###
        If Sys.Setup = "DK" Then
            SearchToolStripMenuItem.Text = "Søgning"
            RefreshDataToolStripMenuItem.Text = "Opdater"
            LayoutToolStripMenuItem.Text = "Udseende"
            FastLayoutToolStripMenuItem.Text = "Simpelt layout uden farver og attributter"
            ColorLayoutToolStripMenuItem.Text = "Udvidet layout med farver og attributter"
            ExportToolStripMenuItem.Text = "Eksport"
            ExcelToolStripMenuItem.Text = "Excel"
            ExcelToolStripMenuItem.Text = "Excel"
            PrintToolStripMenuItem.Text = "Print"
            PrintPreviewToolStripMenuItem.Text = "Print Preview"
            PrintToolStripMenuItem.Text = "Print"
        Else
            SearchToolStripMenuItem.Text = "Search"
            RefreshDataToolStripMenuItem.Text = "Refresh"
            LayoutToolStripMenuItem.Text = "Layout"
            FastLayoutToolStripMenuItem.Text = "Simple layout excl. colors and attributes"
            ColorLayoutToolStripMenuItem.Text = "Extended layout incl. colors and attributes"
            ExportToolStripMenuItem.Text = "Export"
            ExcelToolStripMenuItem.Text = "Excel"
            ExcelToolStripMenuItem.Text = "Excel"
            PrintToolStripMenuItem.Text = "Print"
            PrintPreviewToolStripMenuItem.Text = "Print Preview"
            PrintToolStripMenuItem.Text = "Print"
        End If
    End Sub
    ''' <summary>
    ''' Maps the metadata code to an aggregate: 0 Sum, 1 Count, 2 Average, 3 Min, 4 Max, 10 StdDev.
    ''' Any other code, for example 5, falls back to Sum.
    ''' </summary>
    Private Function GetAggregatefunction(ByVal AggregateFunction As Integer) As Telerik.Pivot.Core.Aggregates.AggregateFunction
        '####################################################################################
        '###
        If AggregateFunction = 0 Then Return Telerik.Pivot.Core.Aggregates.AggregateFunctions.Sum
        If AggregateFunction = 1 Then Return Telerik.Pivot.Core.Aggregates.AggregateFunctions.Count
        If AggregateFunction = 2 Then Return Telerik.Pivot.Core.Aggregates.AggregateFunctions.Average
        If AggregateFunction = 3 Then Return Telerik.Pivot.Core.Aggregates.AggregateFunctions.Min
        If AggregateFunction = 4 Then Return Telerik.Pivot.Core.Aggregates.AggregateFunctions.Max
        If AggregateFunction = 10 Then Return Telerik.Pivot.Core.Aggregates.AggregateFunctions.StdDev
        Return Telerik.Pivot.Core.Aggregates.AggregateFunctions.Sum
    End Function
    ''' <summary>
    ''' Fills DSet and DTab from SQLSelect and returns whether a table is available. With an empty
    ''' ConnectData it does nothing and still returns True, leaving any existing DTab in place.
    ''' </summary>
    Public Function LoadData() As Boolean
        '####################################################################################
        '###
        Dim Err As String = ""
        Try
            If ConnectData <> "" Then
                ' Loader problems come back through Err rather than an exception, so Err is
                ' checked before DSet is used.
                DSet = New dbSet(ConnectData, SQLSelect, TableName, "", False, 60, Err, Nothing)
                If Err <> "" Then
                    ' The failing SQL is shown together with the error so the generated query can
                    ' be inspected.
                    MsgBox(SQLSelect & vbCrLf & vbCrLf & Err)
                    Return False
                ElseIf IsNothing(DSet) Then
                    Return False
                ElseIf DSet.DataSet.Tables.Count = 0 Then
                    Return False
                Else
                    '###
                    '################################################################################################
                    '###
                    DTab = DSet.DataSet.Tables(DSet.TableName)
                    If Not IsNothing(metaDBTable) Then
                        For Each MetaColumn As metaDBColumn In metaDBTable.MetaDBColumns
                            ' Only metadata columns flagged as Combo that are actually present in
                            ' the result get a lookup table built from their RowSource.
                            If MetaColumn.Combo Then
                                If DTab.Columns.IndexOf(MetaColumn.Column) > -1 Then
                                    FormDataRowSource(DTab.Columns(MetaColumn.Column), MetaColumn.Column, MetaColumn.RowSource)
                                End If
                            End If
                        Next
                    End If
                End If
            End If
            Return True
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Builds a Value/Display lookup table for a combo column from its RowSource. RowSource is
    ''' either a query (it contains "Select") or a semicolon-separated list of value and display
    ''' pairs. Display texts are then enriched from extra columns.
    ''' </summary>
    Private Sub FormDataRowSource(ByVal DCol As DataColumn, ByVal ColumnName As String, ByVal RowSource As String)
        '####################################################################################
        '###
        Dim DT As New DataTable
        Dim Err As String = ""
        Try
            ' A table named after the column is removed from DSet first, so the lookup from an
            ' earlier load does not linger.
            If DSet.DataSet.Tables.Contains(ColumnName) Then DSet.DataSet.Tables.Remove(ColumnName)
            ' An empty RowSource leaves no lookup at all, after the old one was removed.
            If RowSource = "" Then Exit Sub
            If InStr(RowSource, "Select", CompareMethod.Text) > 0 Then
                '###
                '################################################################################################
                '###
                Dim SelectSQL As String
                Dim SelectSource As String
                SelectSQL = RowSource
                ' The {sysSetup} token lets a lookup query depend on the language setting. GetSQL
                ' then adapts the text to the connection.
                change(SelectSQL, "{sysSetup}", Sys.Setup)
                SelectSQL = dbMisc.GetSQL(ConnectData, SelectSQL)
                '###
                '################################################################################################
                '###
                Dim iPos As Integer = InStr(SelectSQL, ";", CompareMethod.Text)
                If iPos > 0 Then
                    SelectSource = Trim(Mid(SelectSQL, 1, iPos - 1))
                    SelectSQL = Mid(SelectSQL, iPos + 1)
                    If SelectSQL = "Selector" Then
                        SelectSQL = SelectSource
                        SelectSource = ""
                    End If
                Else
                    SelectSource = ""
                End If
                ' Parameters in the lookup query are filled from the first row of the main table,
                ' then from each unchanged parent row. Remaining ones are removed by
                ' ParameterClear.
                If DSet.DataSet.Tables.Count > 0 Then
                    Dim DTab As DataTable = DSet.DataSet.Tables(nz(TableName, DBTableName))
                    If DTab.Rows.Count > 0 Then
                        Dim DRow As DataRow = DTab.Rows(0)
                        ParameterSubstitute(ConnectData, SelectSQL, DRow, False, "Is Null")
                    End If
                    For Each ChildRow As DataRow In ParentRows
                        If ChildRow.RowState = DataRowState.Unchanged Then
                            ParameterSubstitute(ConnectData, SelectSQL, ChildRow, False, "Is Null")
                        End If
                    Next
                End If
                ParameterClear(SelectSQL)
                If Err <> "" Then
                    MsgBox(Err & vbCrLf & vbCrLf & SelectSQL)
                    Exit Sub
                ElseIf IsNothing(DT) Then
                    DT = New DataTable
                    DT.TableName = ColumnName
                    DT.Columns.Add("Value")
                    DT.Columns.Add("Display")
                    DT.Columns("Value").DataType = DCol.DataType
                End If
                ' A one-column lookup gets an empty Display column, so the Value/Display check
                ' below finds both names.
                If DT.Columns.Count = 1 Then
                    DT.Columns.Add("Display")
                End If
            Else
                DT.Columns.Add("Value")
                DT.Columns.Add("Display")
                DT.Columns("Value").DataType = DCol.DataType
                DT.TableName = ColumnName
                ' Items are read in pairs. For example "1;One;2;Two;3" gives rows (1, One) and (2,
                ' Two), and the unpaired trailing "3" is dropped by the Exit For when x reaches
                ' the last index.
                Dim words() As String = RowSource.Split(";")
                For x As Integer = 0 To words.Length - 1 Step 2
                    If x = words.Length - 1 Then
                        Exit For
                    End If
                    Dim DRow As DataRow = DT.NewRow
                    DRow(0) = words(x)
                    DRow(1) = words(x + 1)
                    DT.Rows.Add(DRow)
                Next
            End If
            '###
            '####################################################################################################
            '###
            If Not IsNothing(DT) Then
                ' Tables that already have Value and Display, or DrawingId and Display, are left
                ' untouched. Any other layout is renamed so its first two columns become Value and
                ' Display.
                If DT.Columns.Contains("Value") AndAlso DT.Columns.Contains("Display") Then
                    'Old format
                ElseIf DT.Columns.Contains("DrawingId") AndAlso DT.Columns.Contains("Display") Then
                    'New Format
                Else
                    ' Renaming goes through temporary names to avoid duplicate-name errors. For
                    ' columns (Code, Value, Extra), renaming column 0 straight to Value would
                    ' clash with column 1; with temporary names it ends as (Value, Display,
                    ' Extra).
                    If DT.Columns.Count > 0 Then DT.Columns(0).ColumnName = "xxxxValue"
                    If DT.Columns.Count > 1 Then DT.Columns(1).ColumnName = "xxxxDisplay"
                    If DT.Columns.Count > 0 Then DT.Columns(0).ColumnName = "Value"
                    If DT.Columns.Count > 1 Then DT.Columns(1).ColumnName = "Display"
                    For Each DRow As DataRow In DT.Rows
                        ' For Guid keys every extra column from index 2 on is appended to Display.
                        ' A False Boolean adds an obsolete marker, Guid columns are skipped,
                        ' DateTime values use yyyy.MM.dd, and other values use their text. Nulls
                        ' add nothing.
                        If DT.Columns("Value").DataType Is Type.GetType("System.Guid") Then
                            For i = 2 To DT.Columns.Count - 1
                                If IsDBNull(DRow(i)) Then
                                ElseIf DT.Columns(i).DataType Is Type.GetType("System.Boolean") Then
                                    If Not DRow(i) Then
                                        If Sys.Setup = "DK" Then
                                            DRow("Display") = nz(DRow("Display"), "") + " - UDGÅET"
                                        Else
                                            DRow("Display") = nz(DRow("Display"), "") + " - OBSOLETE"
                                        End If
                                    End If
                                ElseIf DT.Columns(i).DataType Is Type.GetType("System.Guid") Then
                                ElseIf DT.Columns(i).DataType Is Type.GetType("System.DateTime") Then
                                    DRow("Display") = nz(DRow("Display"), "") + " - " + Format(DRow(i), "yyyy.MM.dd")

                                Else
                                    DRow("Display") = nz(DRow("Display"), "") + " - " + DRow(i).ToString
                                End If
                            Next
                        ElseIf IsDBNull(DRow("Display")) And Not IsDBNull(DRow("Value")) Then
                            DRow("Display") = nz(DRow("Value"), "").ToString
                        ElseIf Not IsDBNull(DRow("Value")) Then
                            For i = 2 To DT.Columns.Count - 1
                                If IsDBNull(DRow(i)) Then
                                ElseIf DT.Columns(i).DataType Is Type.GetType("System.Boolean") Then
                                    If Not DRow(i) Then
                                        If Sys.Setup = "DK" Then
                                            DRow("Display") = nz(DRow("Display"), "") + " - UDGÅET"
                                        Else
                                            DRow("Display") = nz(DRow("Display"), "") + " - OBSOLETE"
                                        End If
                                    End If
                                Else
                                    DRow("Display") = nz(DRow("Display"), "") + " - " + DRow(i).ToString
                                End If
                            Next
                            ' For non-Guid keys the value is appended in brackets unless Display
                            ' already shows it. Value 7 with Display "Red" becomes "Red   (7)",
                            ' while "7: Red", "7 - Red" or a Display equal to "7" stay as they
                            ' are.
                            If TypeOf DRow("Value") Is Guid Then Continue For
                            Dim Value As String = nz(DRow("Value"), "").ToString
                            Dim Display As String = nz(DRow("Display"), "").ToString
                            If Value = Display Then Continue For
                            If InStr(Display, Value & ":", CompareMethod.Text) Or InStr(Display, Value & " - ", CompareMethod.Text) Then Continue For
                            DRow("Display") = nz(DRow("Display"), "") + "   (" + Value + ")"
                        End If
                    Next
                End If

            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Reloads DTab and rebinds the grid. Group and aggregate descriptions stay as FormLoad built
    ''' them, so the new result must still contain the grouped and aggregated columns.
    ''' </summary>
    Public Sub RefreshData(Optional FormWhere As String = "")
        Dim Err As String = ""
        Dim Records As Integer = 0
        Try
            Me.Cursor = Cursors.AppStarting
            '###
            '################################################################################################
            '###
            If Mid(Trim(FormWhere), 1, 6) = "Select" Then
                SQLSelect = FormWhere
            ElseIf FormWhere <> "" Then
                Me.FormWhere = FormWhere
                ' Otherwise the new clause is parsed on its own and merged into the current query.
                ' Its WHERE (or its HAVING if there is no WHERE) becomes the WHERE, its ORDER BY
                ' and GROUP BY override the existing ones only when given, and HAVING is cleared.
                ' For example, a query ending in "Order By A" plus "Where B = 1" keeps the
                ' ordering by A.
                Dim SQLHandlerForm As New SQLHandler(ConnectData, SQLSelect)
                Dim SQLHandlerWhere As New SQLHandler(ConnectData, Me.FormWhere)
                SQLHandlerForm.TopString = nz(SQLHandlerWhere.TopString, SQLHandlerWhere.TopString)
                SQLHandlerForm.WhereString = nz(SQLHandlerWhere.Wherestring, SQLHandlerWhere.HavingString)
                SQLHandlerForm.OrderbyString = nz(SQLHandlerWhere.OrderbyString, SQLHandlerForm.Orderbystring)
                SQLHandlerForm.GroupbyString = nz(SQLHandlerWhere.GroupbyString, SQLHandlerForm.Groupbystring)
                SQLHandlerForm.Havingstring = ""
                SQLSelect = SQLHandlerForm.ToString
            End If
            ' The new table is loaded independently of DSet and is swapped into DSet only when
            ' there is no error, so on error the grid stays bound to the previous table.
            Dim TableLoader As New dbTable(ConnectData, SQLSelect, TableName, True, False, Err, Nothing)
            DTab = TableLoader.DataTable
            If Err <> "" Then
                MsgBox(SQLSelect & vbCrLf & vbCrLf & Err)
            Else
                For Each DCol As DataColumn In DTab.Columns
                    Dim MetaColumn As metaDBColumn = metaDBTable.MetaDBColumns.Find(metaDBColumn.FindByColumn(DCol.ColumnName))
                    If Not IsNothing(MetaColumn) Then DCol.Caption = MetaColumn.Caption
                Next
                ' Replacing the table in DSet and updating its Connect and TableName keeps DSet in
                ' step with what the grid shows.
                If DSet.DataSet.Tables.Contains(TableName) Then DSet.DataSet.Tables.Remove(TableName)
                DSet.DataSet.Tables.Add(DTab)
                DSet.Connect = ConnectData
                DSet.TableName = TableName
                RadPivot.DataSource = DTab
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Snapshot of one grouping level: the grid's display name, the column it groups on, the
    ''' metadata type name that decides how filter literals are written, and the value for the cell
    ''' currently being formatted.
    ''' </summary>
    Public Class PivotGroup
        Public Caption As String
        Public Column As String
        Public DataType As String
        Public Value As Object
    End Class

    ''' <summary>
    ''' Ordered outermost to innermost, like the grid's description collections.
    ''' RadPivot_CellFormatting overwrites each entry's Value for every cell it handles.
    ''' </summary>
    Private RowGroups As New List(Of PivotGroup)
    Private ColumnGroups As New List(Of PivotGroup)
    ''' <summary>
    ''' Rebuilds both group lists each time the grid creates a group descriptor element, so they
    ''' follow the grid's current description collections. A group without column metadata keeps
    ''' DataType Nothing, which compares equal to "" and is treated as a string.
    ''' </summary>
    Private Sub RadPivot_GroupDescriptorElementCreating(sender As Object, e As GroupDescriptorElementCreatingEventArgs) Handles RadPivot.GroupDescriptorElementCreating
        Try

            RowGroups.Clear()
            For Each Group As Telerik.Pivot.Core.IGroupDescription In RadPivot.RowGroupDescriptions
                Dim NewGroup As New PivotGroup
                NewGroup.Caption = Group.DisplayName
                NewGroup.Column = Group.GetUniqueName
                Dim MetaColumn As metaDBColumn = metaDBTable.MetaDBColumns.Find(metaDBColumn.FindByColumn(NewGroup.Column))
                If Not IsNothing(MetaColumn) Then NewGroup.DataType = MetaColumn.DataType
                RowGroups.Add(NewGroup)
            Next

            ColumnGroups.Clear()
            For Each Group As Telerik.Pivot.Core.IGroupDescription In RadPivot.ColumnGroupDescriptions
                Dim NewGroup As New PivotGroup
                NewGroup.Caption = Group.DisplayName
                NewGroup.Column = Group.GetUniqueName
                Dim MetaColumn As metaDBColumn = metaDBTable.MetaDBColumns.Find(metaDBColumn.FindByColumn(NewGroup.Column))
                If Not IsNothing(MetaColumn) Then NewGroup.DataType = MetaColumn.DataType
                ColumnGroups.Add(NewGroup)
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' For ordinary value cells, finds the DTab rows behind the cell by filtering on every group
    ''' value, then replaces the cell text with ValueMask0 filled from the last matching row and
    ''' colours it from an ExceedsLimits column when present.
    ''' </summary>
    Private Sub RadPivot_CellFormatting(sender As Object, e As PivotCellEventArgs) Handles RadPivot.CellFormatting
        Dim Select1 As String = ""

        Dim Column As String = ""

        Try
            ' The back colour is reset before any exit because cell elements are reused while
            ' scrolling, and a colour set for one cell would otherwise show on another.
            e.CellElement.ResetValue(VisualElement.BackColorProperty, Telerik.WinControls.ValueResetFlags.Local)
            If FastDisplay Then Exit Sub
            ' Totals, KPI cells, empty cells and forms with neither ValueMask0 nor ValueFormat0
            ' keep the grid's own text.
            If e.CellElement.IsInGrandTotalColumn Then
            ElseIf e.CellElement.IsInGrandTotalRow Then
            ElseIf e.CellElement.IsInSubTotalColumn Then
            ElseIf e.CellElement.IsInSubTotalRow Then
            ElseIf e.CellElement.IsKPI Then
            ElseIf IsNothing(e.CellElement.Value) Then
            ElseIf metaForm.ValueMask0 = "" And metaForm.ValueFormat0 = "" Then
            Else

                Dim rowNode As Telerik.WinControls.UI.PivotGroupNode = e.CellElement.Row
                ' The walk starts at the cell's innermost row node and moves up through its
                ' parents, filling RowGroups from the last index to the first, so index 0 receives
                ' the outermost group's name.
                For i = RowGroups.Count - 1 To 0 Step -1
                    If IsNothing(rowNode) Then Exit For
                    RowGroups(i).Value = rowNode.Name
                    rowNode = rowNode.Parent
                Next
                ' Formatting continues only when a node still remains after the walk has filled
                ' every row level.
                If IsNothing(rowNode) Then Exit Sub

                Dim columnNode As Telerik.WinControls.UI.PivotGroupNode = e.CellElement.Column
                For i = ColumnGroups.Count - 1 To 0 Step -1
                    If IsNothing(columnNode) Then Exit For
                    ColumnGroups(i).Value = columnNode.Name
                    columnNode = columnNode.Parent
                Next

                '##################################################################################################################################################

                For Each Group As PivotGroup In RowGroups
                    ' Groups shown as "(Blank)" add no condition. Strings are quoted with
                    ' apostrophes doubled, integers are written bare, and floats swap a comma for
                    ' a dot. For example Customer O'Hara and Qty 5 give "Customer = 'O''Hara' AND
                    ' Qty = 5".
                    If Group.Value <> "(Blank)" Then
                        If Select1 <> "" Then Select1 = Select1 & " AND "
                        If Group.DataType = "String" Or Group.DataType = "" Then
                            Select1 = Select1 & Group.Column & " = '" & (CStr(Group.Value) & "").Replace("'", "''") & "'"
                        Else
                            If Group.DataType = "Integer" Or Group.DataType = "Long" Then
                                Select1 = Select1 + Group.Column + " = " + Group.Value
                            ElseIf Group.DataType = "Single" Or Group.DataType = "Double" Then
                                Dim Value As String = Group.Value.Replace(",", ".")
                                Select1 = Select1 & Group.Column & " = " & Value
                            ElseIf Group.DataType = "Guid" Then
                                Select1 = Select1 + Group.Column + " = '" + Group.Value + "'"
                            ElseIf Group.DataType = "Date" Then
                                ' A date group matches a window of one minute on each side,
                                ' written as #MM/dd/yyyy HH:mm# literals. A value at 10:30 matches
                                ' rows strictly after 10:29 and before 10:31.
                                Dim Value As Date = Group.Value
                                Select1 = Select1 & Group.Column & " > #" & Trim(Format(DateAdd(DateInterval.Minute, -1, Value), "MM/dd/yyyy HH:mm")) & "# AND " & Group.Column & " < #" & Trim(Format(DateAdd(DateInterval.Minute, 1, Value), "MM/dd/yyyy HH:mm")) & "#"
                            End If
                        End If
                    End If
                Next
                For Each Group As PivotGroup In ColumnGroups
                    If Group.Value <> "(Blank)" Then
                        If Select1 <> "" Then Select1 = Select1 & " AND "
                        If Group.DataType = "String" Or Group.DataType = "" Then
                            Select1 = Select1 & Group.Column & " = '" & (CStr(Group.Value) & "").Replace("'", "''") & "'"
                        Else
                            If Group.DataType = "Integer" Or Group.DataType = "Long" Then
                                Select1 = Select1 + Group.Column + " = " + Group.Value
                            ElseIf Group.DataType = "Single" Or Group.DataType = "Double" Then
                                Dim Value As String = Group.Value.Replace(",", ".")
                                Select1 = Select1 & Group.Column & " = " & Value
                            ElseIf Group.DataType = "Guid" Then
                                Select1 = Select1 + Group.Column + " = '" + Group.Value + "'"
                            ElseIf Group.DataType = "Date" Then
                                Dim Value As Date = Group.Value
                                ' Column date groups use BETWEEN, so here the one-minute bounds
                                ' themselves are included, unlike the row conditions above.
                                Select1 = Select1 & Group.Column & " BETWEEN #" & Trim(Format(DateAdd(DateInterval.Minute, -1, Value), "MM/dd/yyyy HH:mm")) & "# AND #" & Trim(Format(DateAdd(DateInterval.Minute, +1, Value), "MM/dd/yyyy HH:mm")) & "#"
                            End If
                        End If
                    End If
                Next
                Column = metaForm.ValueColumn0
                ' Matching rows are sorted on ValueColumn0, so DRows.Last is the row with the
                ' highest value in that column.
                Dim DRows() As DataRow = DTab.Select(Select1, Column)
                If DRows.Length > 0 Then
                    e.CellElement.Text = ""
                    Dim Value As Single = -99999
                    Dim DRow As DataRow = DRows.Last
                    If IsDBNull(DRow(Column)) Then
                    Else
                        Dim Text As String
                        If metaForm.ValueMask0 <> "" Then
                            ' Format receives ValueFormat0 here. Numeric values without a mask use
                            ' "0.0##", so 3 shows as "3.0" and 12.3456 as "12.346".
                            Text = Format(DRow(Column), metaForm.ValueFormat0)
                        ElseIf IsNumeric(DRow(Column)) Then
                            Text = Format(DRow(Column), "0.0##")
                        Else
                            Text = DRow("Value").ToString
                        End If
                        Dim Mask As String = metaForm.ValueMask0
                        ' The chosen text replaces {V} and the value column's & and @
                        ' placeholders, with or without brackets. More than one match appends the
                        ' count: mask "{V} kg", text "12.5" and three rows give "12.5 kg (3)".
                        Utilities.Strings.change(Mask, "{V}", Text)
                        Utilities.Strings.change(Mask, "&" & Column, Text)
                        Utilities.Strings.change(Mask, "&[" & Column & "]", Text)
                        Utilities.Strings.change(Mask, "@" & Column, Text)
                        Utilities.Strings.change(Mask, "@[" & Column & "]", Text)
                        If DRows.Length > 1 Then Mask = Mask & " (" & DRows.Length & ")"
                        ' Any remaining field placeholders in the mask are filled from the same
                        ' row by Substitute.
                        e.CellElement.Text = Substitute(Mask, DRow)
                        If DTab.Columns.Contains("ExceedsLimits") Then
                            ' An ExceedsLimits value above 8 colours the cell red and one from 1
                            ' to 8 yellow. A null counts as 0 and leaves the colour reset.
                            If nz(DRow("ExceedsLimits"), 0) > 8 Then
                                e.CellElement.BackColor = Color.Red
                            ElseIf nz(DRow("ExceedsLimits"), 0) > 0 Then
                                e.CellElement.BackColor = Color.Yellow
                            End If
                        End If
                    End If
                End If
            End If



        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Function Substitute(ByVal Text As String, ByVal DRow As DataRow) As String
        Try
            If InStr(Text, "&", CompareMethod.Text) > 0 Or InStr(Text, "@", CompareMethod.Text) > 0 Then
                For Each DCol As DataColumn In DRow.Table.Columns
                    Dim FieldName As String = DCol.ColumnName
                    change(Text, "&" & FieldName, DRow(FieldName).ToString)
                    change(Text, "&[" & FieldName & "]", DRow(FieldName).ToString)

                    change(Text, "@" & FieldName, DRow(FieldName).ToString)
                    change(Text, "@[" & FieldName & "]", DRow(FieldName).ToString)

                    If InStr(Text, "&", CompareMethod.Text) = 0 And InStr(Text, "@", CompareMethod.Text) = 0 Then Exit For
                Next
            End If
            Return Trim(Text)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

    Private Sub FormPivot_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Limits the detail panel's caption buttons to auto-hide and the system menu.
        DetailWindow.ToolCaptionButtons = ToolStripCaptionButtons.AutoHide Or ToolStripCaptionButtons.SystemMenu
    End Sub
    ''' <summary>
    ''' Exports the pivot as an Excel XML workbook. With no Filename the user picks one, starting in
    ''' Sys.WrkPath with the form name plus .xls, and cancelling ends the export.
    ''' </summary>
    Public Sub ExportExcel(Optional ByVal Filename As String = "", Optional OpenExportFile As Boolean = True)
        Try
            Dim PivotExport As New PivotExportToExcelML(RadPivot)
            If Filename = "" Then
                SaveFileDialog.InitialDirectory = Sys.WrkPath
                SaveFileDialog.FileName = Sys.WrkPath & "\" & metaForm.FormName
                SaveFileDialog.Filter = "Excel (*.xls)|*.xls"
                SaveFileDialog.FileName &= ".xls"
                If SaveFileDialog.ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub
            End If
            If Filename = "" Then Filename = SaveFileDialog.FileName
            If Filename.Equals(String.Empty) Then
                RadMessageBox.SetThemeName(RadPivot.ThemeName)
                RadMessageBox.Show("Please enter a file name.")
                Exit Sub
            End If
            ' An existing file with the same name is deleted first, so the export writes a fresh
            ' file.
            If Dir(Filename) <> "" Then Kill(Filename)
            ' Visual settings carry the grid's formatting into the workbook, and the sheet takes
            ' the form name.
            PivotExport.ExportVisualSettings = True
            PivotExport.SheetName = metaForm.FormName
            PivotExport.RunExport(Filename)
            If OpenExportFile Then
                ' Opening the file through its shell association has its own handler, so a missing
                ' Excel application only shows a message and the export still stands.
                Try
                    System.Diagnostics.Process.Start(Filename)
                Catch ex As Exception
                    Dim message As String = [String].Format("The file cannot be opened on your system." & vbLf & "Error message: {0}", ex.Message)
                    RadMessageBox.Show(message, "Open File", MessageBoxButtons.OK, RadMessageIcon.Error)
                End Try
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub Print()
        Try
            ' Prints through the shared radPrintDocument, which PrintSettings and PrintPreview
            ' also use, so settings chosen there apply here.
            RadPivot.Print(True, radPrintDocument)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub PrintPreview()
        Try
            ' A new preview dialog is created on each call with the grid's theme and the shared
            ' print document.
            PrintPreviewDialog = New RadPrintPreviewDialog()
            PrintPreviewDialog.ThemeName = RadPivot.ThemeName
            PrintPreviewDialog.Document = radPrintDocument
            PrintPreviewDialog.StartPosition = FormStartPosition.CenterScreen
            PrintPreviewDialog.ShowDialog()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub PrintSettings()
        Try
            ' The dialog's own preview button is hidden; confirming with OK opens PrintPreview
            ' with the updated settings instead.
            GridViewPrintSettingsDialog = New GridViewPrintSettingsDialog()
            GridViewPrintSettingsDialog.ThemeName = RadPivot.ThemeName
            GridViewPrintSettingsDialog.ShowPreviewButton = False
            GridViewPrintSettingsDialog.PrintDocument = radPrintDocument
            GridViewPrintSettingsDialog.StartPosition = FormStartPosition.CenterScreen
            If GridViewPrintSettingsDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                PrintPreview()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Private Sub ExcelToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExcelToolStripMenuItem.Click
        ExportExcel()
    End Sub

    Private Sub SearchToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SearchToolStripMenuItem.Click

    End Sub

    Private Sub RefreshDataToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RefreshDataToolStripMenuItem.Click

    End Sub

    Private Sub PdfToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PdfToolStripMenuItem.Click

    End Sub

    Private Sub PrintToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles PrintToolStripMenuItem1.Click
        Print()
    End Sub

    Private Sub PrintPreviewToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PrintPreviewToolStripMenuItem.Click
        PrintPreview()
    End Sub

    Private Sub PrintSettingsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PrintSettingsToolStripMenuItem.Click
        PrintSettings()
    End Sub

    Private Sub FastLayoutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FastLayoutToolStripMenuItem.Click
        ' Only the flag changes. The new layout applies as cells are formatted again, and this
        ' handler does not redraw the grid itself.
        FastDisplay = True
    End Sub

    Private Sub ColorLayoutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ColorLayoutToolStripMenuItem.Click
        FastDisplay = False
    End Sub
End Class
