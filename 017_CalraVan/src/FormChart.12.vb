' Fills and sizes the property grid's drop-down editors as each one opens. The list each editor
' gets depends on the type of object in the selected tree node's Tag and on the property's name. A
' chart gets page sizes, and shapes, series and limits get tables sorted by name, the column names
' of their cached data table, marker images or palettes. Afterwards every drop-down editor is
' stretched to its cell and spin editors get five decimal places. GetColumns builds the column
' lists, and Option Compare Text makes the property-name tests below case-insensitive.
Option Compare Text

Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports MarkerUtilities
Imports ChartUtilities2

Partial Public Class FormChart
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Runs once per editor opening, so each list is rebuilt from the chart's current tables,
    ''' palettes and markers every time the user starts editing a cell.
    ''' </summary>
    Private Sub PropertyGrid_EditorInitialized(sender As Object, e As PropertyGridItemEditorInitializedEventArgs) Handles PropertyGrid.EditorInitialized

        ' Binds the drop-down editors of the property grid to their data sources.
        Dim PropertyStore As Telerik.WinControls.UI.RadPropertyStore
        Dim Result As String = ""
        ' Any exception inside this block ends the handler silently, for example no selected tree
        ' node, a Nothing property value or a failed lookup. The editor keeps whatever was set
        ' before the failure.
        Try
            PropertyStore = PropertyGrid.SelectedObject
            ' Calling ToString on the stored value throws when the value is Nothing, so such a
            ' property skips all binding below via the Catch.
            Result = PropertyStore(e.Item.Name).Value.ToString

            'Charts
            If TypeOf (ChartTreeView.SelectedNode.Tag) Is Chart Then
                If e.Item.Name = "PageSizeId" Then
                    ' Get the editor
                    Dim Editor As Telerik.WinControls.UI.PropertyGridDropDownListEditor = e.Editor
                    Dim EditorElement As BaseDropDownListEditorElement = Editor.EditorElement
                    ' AutoSize is turned off first so that the explicit Size taken from the parent
                    ' grid cell on the next line is kept.
                    EditorElement.AutoSize = False
                    EditorElement.Size = EditorElement.Parent.Size
                    EditorElement.DropDownSizingMode = SizingMode.RightBottom
                    ' The list shows the PageSize text but stores the PageSizeId, so the property
                    ' value stays an id.
                    EditorElement.ValueMember = "PageSizeId"
                    EditorElement.DisplayMember = "PageSize"
                    EditorElement.DataSource = Chart.ChartPageSizes
                    ' SelectedValue is set only after DataSource, so the current id can be matched
                    ' against an item of the list just bound.
                    EditorElement.SelectedValue = PropertyGrid.Items(e.Item.Name).Value
                End If
                'ChartShapes
            ElseIf TypeOf (ChartTreeView.SelectedNode.Tag) Is ChartShape Then
                Dim ChartShape As ChartShape = ChartTreeView.SelectedNode.Tag
                If e.Item.Name = "TableId" Then
                    ' Get the editor
                    Dim Editor As Telerik.WinControls.UI.PropertyGridDropDownListEditor = e.Editor
                    Dim EditorElement As BaseDropDownListEditorElement = Editor.EditorElement
                    EditorElement.AutoSize = False
                    EditorElement.Size = EditorElement.Parent.Size
                    EditorElement.DropDownSizingMode = SizingMode.RightBottom
                    EditorElement.ValueMember = "TableId"
                    EditorElement.DisplayMember = "Table"
                    ' The table list is a query ordered by table name, so tables appear
                    ' alphabetically while the stored value remains the TableId.
                    EditorElement.DataSource = From ChartTable In Chart.ChartTables Order By ChartTable.Table
                    EditorElement.SelectedValue = PropertyGrid.Items(e.Item.Name).Value
                ElseIf e.Item.Name = "TextColumn" Then
                    ' Get the editor
                    Dim Editor As Telerik.WinControls.UI.PropertyGridDropDownListEditor = e.Editor
                    Dim EditorElement As BaseDropDownListEditorElement = Editor.EditorElement
                    EditorElement.AutoSize = False
                    EditorElement.Size = EditorElement.Parent.Size
                    EditorElement.DropDownSizingMode = SizingMode.RightBottom
                    ' The shape's table is looked up once and cached in STab, keyed by the text of
                    ' TableId. For example, TableId 4 looks up the DataSet table named "4".
                    If IsNothing(ChartShape.STab) Then ChartShape.STab = Chart.DSet.Tables(ChartShape.TableId.ToString)
                    ' TextColumn gets the sorted column names with a blank first entry, so the
                    ' property can also be set to no column.
                    EditorElement.DataSource = GetColumns(e.Item.Name, ChartShape.STab)
                    EditorElement.SelectedValue = PropertyGrid.Items(e.Item.Name).Value
                End If

                'ChartSeries
            ElseIf TypeOf (ChartTreeView.SelectedNode.Tag) Is ChartSeries Then
                Dim ChartSeries As ChartSeries = ChartTreeView.SelectedNode.Tag
                If e.Item.Name = "TableId" Then
                    ' Get the editor
                    Dim Editor As Telerik.WinControls.UI.PropertyGridDropDownListEditor = e.Editor
                    Dim EditorElement As BaseDropDownListEditorElement = Editor.EditorElement
                    EditorElement.AutoSize = False
                    EditorElement.Size = EditorElement.Parent.Size
                    EditorElement.DropDownSizingMode = SizingMode.RightBottom
                    EditorElement.ValueMember = "TableId"
                    EditorElement.DisplayMember = "Table"
                    EditorElement.DataSource = From ChartTable In Chart.ChartTables Order By ChartTable.Table
                    EditorElement.SelectedValue = PropertyGrid.Items(e.Item.Name).Value
                ElseIf e.Item.Name = "PrimaryColumn" Or e.Item.Name = "PrimaryColumn1" Or e.Item.Name = "PrimaryColumn2" Or e.Item.Name = "DependentColumn1" Or e.Item.Name = "DependentColumn2" Or e.Item.Name = "AttributeColumn" Or e.Item.Name = "ActionColumn" Or e.Item.Name = "CategoryColorColumn" Or e.Item.Name = "ColorColumn" Then
                    ' Get the editor
                    Dim Editor As Telerik.WinControls.UI.PropertyGridDropDownListEditor = e.Editor
                    Dim EditorElement As BaseDropDownListEditorElement = Editor.EditorElement
                    EditorElement.AutoSize = False
                    EditorElement.Size = EditorElement.Parent.Size
                    EditorElement.DropDownSizingMode = SizingMode.RightBottom
                    ' Like STab for shapes, DTab is filled from the DataSet on first use and
                    ' reused for every later column editor of this series.
                    If IsNothing(ChartSeries.DTab) Then ChartSeries.DTab = Chart.DSet.Tables(ChartSeries.TableId.ToString)
                    EditorElement.DataSource = GetColumns(e.Item.Name, ChartSeries.DTab)
                    EditorElement.SelectedValue = PropertyGrid.Items(e.Item.Name).Value
                ElseIf e.Item.Name = "Marker" Or e.Item.Name = "MovingAverageMarker" Or e.Item.Name = "MaxIncrementMarker" Then
                    ' Get the editor
                    Dim Editor As Telerik.WinControls.UI.PropertyGridDropDownListEditor = e.Editor
                    Dim EditorElement As BaseDropDownListEditorElement = Editor.EditorElement
                    EditorElement.AutoSize = False
                    EditorElement.Size = EditorElement.Parent.Size
                    EditorElement.DropDownSizingMode = SizingMode.RightBottom
                    ' Markers are added as individual items instead of through DataSource, so each
                    ' entry can carry its image. The image is drawn before the text, and the text
                    ' and the stored value are both the marker's d.
                    For Each Marker As Marker In MarkerList.List
                        Dim Item As New Telerik.WinControls.UI.RadListDataItem
                        Item.Value = Marker.d
                        Item.Text = Marker.d
                        Item.Image = Marker.Image
                        Item.ImageAlignment = ContentAlignment.MiddleLeft
                        Item.TextAlignment = ContentAlignment.MiddleLeft
                        Item.TextImageRelation = TextImageRelation.ImageBeforeText
                        EditorElement.Items.Add(Item)
                    Next
                    ' The current marker is selected after all items exist, so its value can be
                    ' found among them.
                    EditorElement.SelectedValue = PropertyGrid.Items(e.Item.Name).Value
                ElseIf e.Item.Name = "Palette" Or e.Item.Name = "PaletteId" Or e.Item.Name = "CategoryPaletteId" Then
                    ' Get the editor
                    Dim Editor As Telerik.WinControls.UI.PropertyGridDropDownListEditor = e.Editor
                    Dim EditorElement As BaseDropDownListEditorElement = Editor.EditorElement
                    EditorElement.AutoSize = False
                    EditorElement.Size = EditorElement.Parent.Size
                    EditorElement.DropDownSizingMode = SizingMode.RightBottom
                    ' All three palette property names share one palette list that stores
                    ' PaletteId and shows the Palette name.
                    EditorElement.ValueMember = "PaletteId"
                    EditorElement.DisplayMember = "Palette"
                    EditorElement.DataSource = Chart.ChartPalettes
                    EditorElement.SelectedValue = PropertyGrid.Items(e.Item.Name).Value
                End If

                'ChartLimits
            ElseIf TypeOf (ChartTreeView.SelectedNode.Tag) Is ChartLimit Then
                Dim ChartLimit As ChartLimit = ChartTreeView.SelectedNode.Tag
                If e.Item.Name = "TableId" Then
                    ' Get the editor
                    Dim Editor As Telerik.WinControls.UI.PropertyGridDropDownListEditor = e.Editor
                    Dim EditorElement As BaseDropDownListEditorElement = Editor.EditorElement
                    EditorElement.AutoSize = False
                    EditorElement.Size = EditorElement.Parent.Size
                    EditorElement.DropDownSizingMode = SizingMode.RightBottom
                    EditorElement.ValueMember = "TableId"
                    EditorElement.DisplayMember = "Table"
                    EditorElement.DataSource = From ChartTable In Chart.ChartTables Order By ChartTable.Table
                    EditorElement.SelectedValue = PropertyGrid.Items(e.Item.Name).Value
                ElseIf e.Item.Name = "LowerLimitColumn" Or e.Item.Name = "UpperLimitColumn" Then
                    ' Get the editor
                    Dim Editor As Telerik.WinControls.UI.PropertyGridDropDownListEditor = e.Editor
                    Dim EditorElement As BaseDropDownListEditorElement = Editor.EditorElement
                    EditorElement.AutoSize = False
                    EditorElement.Size = EditorElement.Parent.Size
                    EditorElement.DropDownSizingMode = SizingMode.RightBottom
                    ' For limits, the table is cached only when the DataSet actually contains a
                    ' table with that name. Otherwise LTab stays Nothing and GetColumns returns
                    ' Nothing, leaving the editor without a list.
                    If IsNothing(ChartLimit.LTab) AndAlso Chart.DSet.Tables.Contains(ChartLimit.TableId.ToString) Then ChartLimit.LTab = Chart.DSet.Tables(ChartLimit.TableId.ToString)
                    EditorElement.DataSource = GetColumns(e.Item.Name, ChartLimit.LTab)
                    EditorElement.SelectedValue = PropertyGrid.Items(e.Item.Name).Value
                ElseIf e.Item.Name = "LowerLimitMarker" Or e.Item.Name = "UpperLimitMarker" Then
                    ' Get the editor
                    Dim Editor As Telerik.WinControls.UI.PropertyGridDropDownListEditor = e.Editor
                    Dim EditorElement As BaseDropDownListEditorElement = Editor.EditorElement
                    EditorElement.AutoSize = False
                    EditorElement.Size = EditorElement.Parent.Size
                    EditorElement.DropDownSizingMode = SizingMode.RightBottom
                    ' The lower and upper limit markers are built the same way as the series
                    ' markers, with image before text.
                    For Each Marker As Marker In MarkerList.List
                        Dim Item As New Telerik.WinControls.UI.RadListDataItem
                        Item.Value = Marker.d
                        Item.Text = Marker.d
                        Item.Image = Marker.Image
                        Item.ImageAlignment = ContentAlignment.MiddleLeft
                        Item.TextAlignment = ContentAlignment.MiddleLeft
                        Item.TextImageRelation = TextImageRelation.ImageBeforeText
                        EditorElement.Items.Add(Item)
                    Next
                End If
            End If

            'DropDownLists
            If TypeOf e.Editor Is Telerik.WinControls.UI.PropertyGridDropDownListEditor Then
                Dim GridViewEditor As Telerik.WinControls.UI.PropertyGridDropDownListEditor = CType(e.Editor, Telerik.WinControls.UI.PropertyGridDropDownListEditor)
                Dim element As BaseDropDownListEditorElement = CType(GridViewEditor.EditorElement, BaseDropDownListEditorElement)
                If IsNothing(element.Parent) Then Exit Sub
                element.AutoSize = False
                element.Size = element.Parent.Size
                'SpinEditors
            ElseIf TypeOf e.Editor Is Telerik.WinControls.UI.PropertyGridSpinEditor Then
                Dim GridViewEditor As Telerik.WinControls.UI.PropertyGridSpinEditor = CType(e.Editor, Telerik.WinControls.UI.PropertyGridSpinEditor)
                Dim element As BaseSpinEditorElement = CType(GridViewEditor.EditorElement, BaseSpinEditorElement)
                ' Spin editors show five decimal places so that small fractional values stay
                ' visible while editing.
                element.DecimalPlaces = 5
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Returns every column name of the table plus one blank entry, sorted, for use as a drop-down
    ''' data source.
    ''' </summary>
    Private Function GetColumns(Name As String, DTab As DataTable) As String()

        Dim Index As Integer = 1
        Dim Result As String()
        ' With no table the result is Nothing, which the caller assigns directly as the editor's
        ' DataSource.
        If IsNothing(DTab) Then Return Nothing
        ' ReDim takes an upper bound, so a table with N columns gives N + 1 slots, and slot 0
        ' holds the blank entry.
        ReDim Result(DTab.Columns.Count)
        Result(0) = ""
        For Each DColumn As DataColumn In DTab.Columns
            Result(Index) = DColumn.ColumnName
            Index += 1
        Next
        ' Sorting keeps the blank entry at the front, because an empty string sorts before any
        ' non-empty one. For example, columns "Value" and "Date" give {"", "Value", "Date"}, which
        ' sorts to {"", "Date", "Value"}.
        Array.Sort(Result)
        Return Result
    End Function

End Class
