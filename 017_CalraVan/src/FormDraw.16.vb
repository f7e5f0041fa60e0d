' Sets up each editor of the form's property grid as it opens, so that list editors offer choices
' suited to the property being edited. The handler reads the property's current value from the
' grid's selected property store and leaves the editor alone when that value starts like an
' expression, function or query. Otherwise it picks a branch by property name. Choices come from
' dbTable queries on the drawing or map connection, from tables held by Draw, from the scale lists
' on cFormMain, or from a fixed set of angles. Column properties first work out a source table
' from sibling grid items, then list its columns through GetColumns. Any exception is caught and
' ignored, so a failed lookup leaves the editor as the grid built it.
Option Compare Text
Option Explicit On

Imports System.Web
Imports System.Data.SqlClient
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Xml.Serialization
Imports System.Net.Mail
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Math
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Docking
Imports Telerik.WinControls.Data
Imports Telerik.WinControls.Enumerations
Imports Telerik.WinControls.Primitives
Imports Telerik.WinControls.RichTextEditor.UI
Imports Telerik.WinControls.Commands
Imports Telerik.Windows.Documents.Fixed.Model
Imports Telerik.Windows.Documents.Spreadsheet
Imports Telerik.Windows.Documents.Spreadsheet.Expressions
Imports Telerik.Windows.Documents.Spreadsheet.FormatProviders.OpenXml.Xlsx
Imports Telerik.Windows.Documents.Spreadsheet.Model
Imports Telerik.Windows.Documents.Spreadsheet.Utilities
Imports Telerik.WinControls.Export
Imports Telerik.Windows.Documents
Imports Telerik.Windows.Documents.Model
Imports Telerik.Windows.Documents.Flow.FormatProviders
Imports Telerik.Windows.Documents.Flow.FormatProviders.Pdf
Imports Telerik.Windows.Documents.Fixed.FormatProviders.Pdf
Imports Telerik.WinControls.UI.Export
Imports Telerik.WinControls.UI.Export.PdfViewerToPdfProvider
Imports MapUtilities2
Imports GISUtilities2
Imports DBUtilities
Imports PointUtilities
Imports MetaDataUtilities2
Imports MBuilderUtilities
Imports JupiterUtilities3
Imports SystemUtilities2
Imports QuickImportUtilities
Imports TelerikExport
Imports ImportUtilities2
Imports ReportUtilities2
Imports LogUtilities
Imports ChartUtilities2
Imports PivotUtilities
Imports DrawUtilities2
Imports PointDrawUtilities2
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports NumUtilities
Imports ProjectionUtilities
Imports LicenseUtilities
Imports GeoAPI.Geometries
Imports System.ComponentModel


Partial Public Class FormDraw
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Runs each time the grid creates an editor for an item. Branch order matters because several
    ''' tests overlap. Exact names are checked first, then the "StyleId" substring, then the "Angle"
    ''' suffix, then the station and level names, and only then the general "Expr" suffixes. Because
    ''' of Option Compare Text, the = and Mid tests ignore case, while Contains and EndsWith stay
    ''' case-sensitive.
    ''' </summary>
    Private Sub PropertyGrid_EditorInitialized(ByVal sender As Object, ByVal e As PropertyGridItemEditorInitializedEventArgs) Handles PropertyGrid.EditorInitialized
        ' Handed to every dbTable constructor in the branches below.
        Dim ErrorMessage As String = ""
        Try
            ' The grid's selected object is a RadPropertyStore, so item values can be looked up by
            ' the item name.
            Dim Items As RadPropertyStore = PropertyGrid.SelectedObject
            ' Reads the value of the item being edited as a string, so the prefix tests below can
            ' inspect it.
            Dim Expression As String = nz(Items(CType(e, RadPropertyGridEventArgs).Item.Name).Value, "").ToString
            ' For example, a stored value of "  Select Name From T" trims to start with "Select"
            ' and the handler returns without changing the editor. Values beginning with
            ' "Expression" or "Public Function" are skipped the same way, so free-text code is not
            ' forced into a list.
            If Mid(Trim(Expression), 1, 10) = "Expression" OrElse Mid(Trim(Expression), 1, 15) = "Public Function" OrElse Mid(Trim(Expression), 1, 6) = "Select" Then Exit Sub
            ' The area list is built from the in-memory drAreas table rather than a database
            ' query.
            If CType(e, RadPropertyGridEventArgs).Item.Name = "sAreaId" Then
                Dim DropDownListEditor As PropertyGridDropDownListEditor = e.Editor
                Dim DropDownListElement As BaseDropDownListEditorElement = DropDownListEditor.EditorElement
                ' Turning off AutoSize and copying the parent's size makes the drop-down fill the
                ' grid cell; the sizing mode lets the user resize the popup. Every list branch
                ' below repeats these three steps.
                DropDownListElement.AutoSize = False
                DropDownListElement.Size = DropDownListElement.Parent.Size
                DropDownListElement.DropDownSizingMode = SizingMode.UpDownAndRightBottom
                Dim DataTable As New DataTable()
                ' Copy gives this editor its own table, so the blank row inserted next does not
                ' appear in Draw.PSet's drAreas.
                DataTable = Draw.PSet.Tables("drAreas").Copy
                Dim DataRow As DataRow = DataTable.NewRow
                ' A row whose AreaId is Guid.Empty is put at index 0 and offers a "no area"
                ' choice; its AreaName is left unset, so it shows blank.
                DataRow.Item("AreaId") = Guid.Empty
                With DataTable
                    .Rows.InsertAt(DataRow, 0)
                End With
                DropDownListElement.ValueMember = "AreaId"
                DropDownListElement.DisplayMember = "AreaName"
                DropDownListElement.DataSource = DataTable
                ' SelectedValue is set after the data source is bound, so the current value can be
                ' matched against the bound rows.
                DropDownListElement.SelectedValue = PropertyGrid.Items(CType(e, RadPropertyGridEventArgs).Item.Name).Value
            ElseIf CType(e, RadPropertyGridEventArgs).Item.Name = "DrawingId" Or CType(e, RadPropertyGridEventArgs).Item.Name = "TableDrawingId" Then
                Dim DropDownListEditor As PropertyGridDropDownListEditor = e.Editor
                Dim DropDownListElement As BaseDropDownListEditorElement = DropDownListEditor.EditorElement
                DropDownListElement.AutoSize = False
                DropDownListElement.Size = DropDownListElement.Parent.Size
                DropDownListElement.DropDownSizingMode = SizingMode.UpDownAndRightBottom
                ' The query runs each time the editor opens, so newly added drawings appear
                ' without reloading the form.
                DropDownListElement.DataSource = New DBUtilities.dbTable(Sys.ConnectDraw, "Select DrawingId, Drawing From drDrawing Order by DrawingType, Drawing", "drDrawings", True, False, ErrorMessage, Nothing).DataTable
                DropDownListElement.ValueMember = "DrawingId"
                DropDownListElement.DisplayMember = "Drawing"
                DropDownListElement.SelectedValue = PropertyGrid.Items(CType(e, RadPropertyGridEventArgs).Item.Name).Value
            ElseIf CType(e, RadPropertyGridEventArgs).Item.Name = "DrawingModeId" Then
                Dim DropDownListEditor As PropertyGridDropDownListEditor = e.Editor
                Dim DropDownListElement As BaseDropDownListEditorElement = DropDownListEditor.EditorElement
                DropDownListElement.AutoSize = False
                DropDownListElement.Size = DropDownListElement.Parent.Size
                DropDownListElement.DropDownSizingMode = SizingMode.UpDownAndRightBottom
                DropDownListElement.DataSource = New DBUtilities.dbTable(Sys.ConnectDraw, "Select DrawingModeId, DrawingMode From drDrawingModes Order by DrawingModeId", "drDrawingModes", True, False, ErrorMessage, Nothing).DataTable
                DropDownListElement.ValueMember = "DrawingModeId"
                DropDownListElement.DisplayMember = "DrawingMode"
                ' The current value is converted to Short before it is matched, unlike most other
                ' branches, which pass the raw value.
                DropDownListElement.SelectedValue = CType(PropertyGrid.Items(CType(e, RadPropertyGridEventArgs).Item.Name).Value, Short)
            ElseIf CType(e, RadPropertyGridEventArgs).Item.Name = "DrawingTypeId" Then
                Dim DropDownListEditor As PropertyGridDropDownListEditor = e.Editor
                Dim DropDownListElement As BaseDropDownListEditorElement = DropDownListEditor.EditorElement
                DropDownListElement.AutoSize = False
                DropDownListElement.Size = DropDownListElement.Parent.Size
                DropDownListElement.DropDownSizingMode = SizingMode.UpDownAndRightBottom
                DropDownListElement.DataSource = New DBUtilities.dbTable(Sys.ConnectDraw, "Select DrawingTypeId, DrawingType From drDrawingTypes Order by DrawingTypeId", "drDrawingTypes", True, False, ErrorMessage, Nothing).DataTable
                DropDownListElement.ValueMember = "DrawingTypeId"
                DropDownListElement.DisplayMember = "DrawingType"
                DropDownListElement.SelectedValue = CType(PropertyGrid.Items(CType(e, RadPropertyGridEventArgs).Item.Name).Value, Short)
            ElseIf CType(e, RadPropertyGridEventArgs).Item.Name = "HorzScale" Then
                Dim DropDownListEditor As PropertyGridDropDownListEditor = e.Editor
                Dim DropDownListElement As BaseDropDownListEditorElement = DropDownListEditor.EditorElement
                DropDownListElement.AutoSize = False
                DropDownListElement.Size = DropDownListElement.Parent.Size
                DropDownListElement.DropDownSizingMode = SizingMode.UpDownAndRightBottom
                ' Horizontal scales come from cFormMain.HScales and vertical scales from VScales.
                ' Both are bound by their Scale and ScaleString members.
                DropDownListElement.DataSource = cFormMain.HScales
                DropDownListElement.ValueMember = "Scale"
                DropDownListElement.DisplayMember = "ScaleString"
                DropDownListElement.SelectedValue = PropertyGrid.Items(CType(e, RadPropertyGridEventArgs).Item.Name).Value
            ElseIf CType(e, RadPropertyGridEventArgs).Item.Name = "VertScale" Then
                Dim DropDownListEditor As PropertyGridDropDownListEditor = e.Editor
                Dim DropDownListElement As BaseDropDownListEditorElement = DropDownListEditor.EditorElement
                DropDownListElement.AutoSize = False
                DropDownListElement.Size = DropDownListElement.Parent.Size
                DropDownListElement.DropDownSizingMode = SizingMode.UpDownAndRightBottom
                DropDownListElement.DataSource = cFormMain.VScales
                DropDownListElement.ValueMember = "Scale"
                DropDownListElement.DisplayMember = "ScaleString"
                DropDownListElement.SelectedValue = PropertyGrid.Items(CType(e, RadPropertyGridEventArgs).Item.Name).Value
            ElseIf CType(e, RadPropertyGridEventArgs).Item.Name = "Setup" Then
                Dim DropDownListEditor As PropertyGridDropDownListEditor = e.Editor
                Dim DropDownListElement As BaseDropDownListEditorElement = DropDownListEditor.EditorElement
                DropDownListElement.AutoSize = False
                DropDownListElement.Size = DropDownListElement.Parent.Size
                DropDownListElement.DropDownSizingMode = SizingMode.UpDownAndRightBottom
                ' The setup key is stored in the property while the user sees its Description.
                DropDownListElement.DataSource = New dbTable(Sys.ConnectDraw, "Select * From drSetups Order by Setup", "drSetups", True, False, ErrorMessage, Nothing).DataTable
                DropDownListElement.ValueMember = "Setup"
                DropDownListElement.DisplayMember = "Description"
                DropDownListElement.SelectedValue = PropertyGrid.Items(CType(e, RadPropertyGridEventArgs).Item.Name).Value
            ElseIf CType(e, RadPropertyGridEventArgs).Item.Name = "MapReference" Then
                Dim DropDownListEditor As PropertyGridDropDownListEditor = e.Editor
                Dim DropDownListElement As BaseDropDownListEditorElement = DropDownListEditor.EditorElement
                DropDownListElement.AutoSize = False
                DropDownListElement.Size = DropDownListElement.Parent.Size
                DropDownListElement.DropDownSizingMode = SizingMode.UpDownAndRightBottom
                Dim DataTable As DataTable
                ' Maps are read over the map connection, not the drawing connection used by the
                ' other queries.
                DataTable = New dbTable(Sys.ConnectMap, "Select * From Maps Order by MapName", "Maps", True, False, ErrorMessage, Nothing).DataTable
                Dim DataRow As DataRow = DataTable.NewRow
                ' The blank row, with MapId set to Guid.Empty and MapName set to "", sits at the
                ' top so a map reference can be cleared.
                DataRow.Item("MapId") = Guid.Empty
                DataRow.Item("MapName") = ""
                With DataTable
                    .Rows.InsertAt(DataRow, 0)
                End With
                DropDownListElement.DataSource = DataTable
                DropDownListElement.ValueMember = "MapId"
                DropDownListElement.DisplayMember = "MapName"
                DropDownListElement.SelectedValue = PropertyGrid.Items(CType(e, RadPropertyGridEventArgs).Item.Name).Value
            ElseIf CType(e, RadPropertyGridEventArgs).Item.Name = "Table" Or CType(e, RadPropertyGridEventArgs).Item.Name = "MasterTable" Or CType(e, RadPropertyGridEventArgs).Item.Name = "TableSection" Or CType(e, RadPropertyGridEventArgs).Item.Name = "LogTable" Or CType(e, RadPropertyGridEventArgs).Item.Name = "ValueTable" Then
                ' When the selected tree node holds a DrawTable and the property is its own
                ' "Table" name, no list is built and the editor keeps its default form. The other
                ' table properties of that node still get the list.
                If Not (TypeOf DesignTreeView.SelectedNode.Tag Is DrawTable And CType(e, RadPropertyGridEventArgs).Item.Name = "Table") Then
                    Dim DropDownListEditor As PropertyGridDropDownListEditor = e.Editor
                    Dim DropDownListElement As BaseDropDownListEditorElement = DropDownListEditor.EditorElement
                    DropDownListElement.AutoSize = False
                    DropDownListElement.Size = DropDownListElement.Parent.Size
                    DropDownListElement.DropDownSizingMode = SizingMode.UpDownAndRightBottom
                    DropDownListElement.ValueMember = "Table"
                    DropDownListElement.DisplayMember = "Table"
                    Dim DataTable As New DataTable
                    DataTable.Columns.Add("Table")
                    ' The first row holds "" so the user can clear the table choice.
                    dbMisc.AddDataRow(DataTable, "", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

                    ' Tables are added in ascending name order after the blank row.
                    For Each DrawTable In (From Tbl In Draw.DRawTables Order By Tbl.Table)
                        dbMisc.AddDataRow(DataTable, DrawTable.Table, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    Next

                    DropDownListElement.DataSource = DataTable

                    DropDownListElement.SelectedValue = PropertyGrid.Items(CType(e, RadPropertyGridEventArgs).Item.Name).Value
                End If
            ElseIf (CType(e, RadPropertyGridEventArgs).Item.Name).Contains("StyleId") Then
                Dim DropDownListEditor As PropertyGridDropDownListEditor = e.Editor
                Dim DropDownListElement As BaseDropDownListEditorElement = DropDownListEditor.EditorElement
                DropDownListElement.AutoSize = False
                DropDownListElement.Size = DropDownListElement.Parent.Size
                DropDownListElement.DropDownSizingMode = SizingMode.UpDownAndRightBottom
                DropDownListElement.ValueMember = "StyleId"
                DropDownListElement.DisplayMember = "Name"
                DropDownListElement.DataSource = Draw.StylesTab
                DropDownListElement.SelectedValue = PropertyGrid.Items(CType(e, RadPropertyGridEventArgs).Item.Name).Value
            ElseIf CType(e, RadPropertyGridEventArgs).Item.Name.EndsWith("Angle") Then
                Dim DropDownListEditor As PropertyGridDropDownListEditor = e.Editor
                Dim DropDownListElement As BaseDropDownListEditorElement = DropDownListEditor.EditorElement
                DropDownListElement.AutoSize = False
                DropDownListElement.Size = DropDownListElement.Parent.Size
                DropDownListElement.DropDownSizingMode = SizingMode.UpDownAndRightBottom
                DropDownListElement.DataSource = {-1, 0, 15, 30, 45, 60, 75, 90, 105, 120, 135, 150, 165, 180, 195, 210, 225, 240, 255, 270, 285, 300, 315, 330, 345, 360}
                DropDownListElement.SelectedValue = PropertyGrid.Items(CType(e, RadPropertyGridEventArgs).Item.Name).Value
            ElseIf CType(e, RadPropertyGridEventArgs).Item.Name = "Station1Expr" Or CType(e, RadPropertyGridEventArgs).Item.Name = "Station2Expr" Or CType(e, RadPropertyGridEventArgs).Item.Name = "Level1Expr" Or CType(e, RadPropertyGridEventArgs).Item.Name = "Level2Expr" Then
                Dim DSet = Draw.DSet
                Dim TableName As String = PropertyGrid.Items("TableSection").Value
                ' If the named table is not loaded in Draw.DSet, including when TableSection is
                ' empty, no list is built.
                If DSet.Tables.Contains(TableName) Then
                    Dim DropDownListEditor As PropertyGridDropDownListEditor = e.Editor
                    Dim DropDownListElement As BaseDropDownListEditorElement = DropDownListEditor.EditorElement
                    DropDownListElement.AutoSize = False
                    DropDownListElement.Size = DropDownListElement.Parent.Size
                    DropDownListElement.DropDownSizingMode = SizingMode.UpDownAndRightBottom
                    ' The list is sorted in descending order, so the columns are not shown in the
                    ' order GetColumns returns them.
                    DropDownListElement.SortStyle = SortStyle.Descending
                    ' GetColumns receives both the property name and the table, and the list it
                    ' returns becomes the choices.
                    DropDownListElement.DataSource = GetColumns(CType(e, RadPropertyGridEventArgs).Item.Name, DSet.Tables(TableName))
                    DropDownListElement.SelectedValue = PropertyGrid.Items(CType(e, RadPropertyGridEventArgs).Item.Name).Value
                End If
            ElseIf CType(e, RadPropertyGridEventArgs).Item.Name.EndsWith("Expr") Or CType(e, RadPropertyGridEventArgs).Item.Name.EndsWith("Expr1") Or CType(e, RadPropertyGridEventArgs).Item.Name.EndsWith("Expr2") Or CType(e, RadPropertyGridEventArgs).Item.Name.EndsWith("Expr3") Or CType(e, RadPropertyGridEventArgs).Item.Name.EndsWith("Expr4") Or CType(e, RadPropertyGridEventArgs).Item.Name = "ChildColumn" Then
                Dim DSet = Draw.DSet
                Dim TableName As String
                ' IsNothing on PropertyGrid.Items tests whether the grid shows a LogTable item at
                ' all. For example, "CaptionExpr" on an object with a LogTable item takes its
                ' columns from the LogTable value. The same property on an object without one
                ' falls through to the later tests.
                If Not IsNothing(PropertyGrid.Items("LogTable")) AndAlso (CType(e, RadPropertyGridEventArgs).Item.Name = "LogExpr" OrElse CType(e, RadPropertyGridEventArgs).Item.Name = "CaptionExpr" OrElse CType(e, RadPropertyGridEventArgs).Item.Name = "CurveTypeExpr" OrElse CType(e, RadPropertyGridEventArgs).Item.Name = "ColumnExpr" OrElse CType(e, RadPropertyGridEventArgs).Item.Name = "StartValueExpr" OrElse CType(e, RadPropertyGridEventArgs).Item.Name = "EndValueExpr" OrElse CType(e, RadPropertyGridEventArgs).Item.Name = "LogarithmicScaleExpr" OrElse CType(e, RadPropertyGridEventArgs).Item.Name = "LimitExpr" OrElse CType(e, RadPropertyGridEventArgs).Item.Name = "LimitTypeExpr" OrElse CType(e, RadPropertyGridEventArgs).Item.Name = "LineColorExpr" OrElse CType(e, RadPropertyGridEventArgs).Item.Name = "FillColorExpr" OrElse CType(e, RadPropertyGridEventArgs).Item.Name = "LimitColorExpr") Then
                    TableName = PropertyGrid.Items("LogTable").Value
                ElseIf Not IsNothing(PropertyGrid.Items("ValueTable")) AndAlso (CType(e, RadPropertyGridEventArgs).Item.Name = "PrimaryExpr" OrElse CType(e, RadPropertyGridEventArgs).Item.Name = "ValueExpr" OrElse CType(e, RadPropertyGridEventArgs).Item.Name = "AverageExpr" OrElse CType(e, RadPropertyGridEventArgs).Item.Name = "StDevExpr" OrElse CType(e, RadPropertyGridEventArgs).Item.Name = "TextExpr") Then
                    TableName = PropertyGrid.Items("ValueTable").Value
                ElseIf Not IsNothing(PropertyGrid.Items("MasterTable")) AndAlso (CType(e, RadPropertyGridEventArgs).Item.Name = "PrimaryExpr" OrElse CType(e, RadPropertyGridEventArgs).Item.Name = "DependentExpr") Then
                    TableName = PropertyGrid.Items("MasterTable").Value
                Else
                    ' Every other expression, and any object lacking the matching table item, uses
                    ' the "Table" item.
                    TableName = PropertyGrid.Items("Table").Value
                End If
                ' As with the section columns, a table name not present in Draw.DSet leaves the
                ' editor unchanged.
                If DSet.Tables.Contains(TableName) Then
                    Dim DropDownListEditor As PropertyGridDropDownListEditor = e.Editor
                    Dim DropDownListElement As BaseDropDownListEditorElement = DropDownListEditor.EditorElement
                    DropDownListElement.AutoSize = False
                    DropDownListElement.Size = DropDownListElement.Parent.Size
                    DropDownListElement.DropDownSizingMode = SizingMode.UpDownAndRightBottom
                    DropDownListElement.SortStyle = SortStyle.Descending
                    DropDownListElement.DataSource = GetColumns(CType(e, RadPropertyGridEventArgs).Item.Name, DSet.Tables(TableName))
                    DropDownListElement.SelectedValue = PropertyGrid.Items(CType(e, RadPropertyGridEventArgs).Item.Name).Value
                End If
            ElseIf CType(e, RadPropertyGridEventArgs).Item.Name = "MasterColumn" Then
                Dim DSet = Draw.DSet
                Dim TableName As String
                TableName = PropertyGrid.Items("MasterTable").Value
                If DSet.Tables.Contains(TableName) Then
                    Dim DropDownListEditor As PropertyGridDropDownListEditor = e.Editor
                    Dim DropDownListElement As BaseDropDownListEditorElement = DropDownListEditor.EditorElement
                    DropDownListElement.AutoSize = False
                    DropDownListElement.Size = DropDownListElement.Parent.Size
                    DropDownListElement.DropDownSizingMode = SizingMode.UpDownAndRightBottom
                    DropDownListElement.SortStyle = SortStyle.Descending
                    DropDownListElement.DataSource = GetColumns(CType(e, RadPropertyGridEventArgs).Item.Name, DSet.Tables(TableName))
                    DropDownListElement.SelectedValue = PropertyGrid.Items(CType(e, RadPropertyGridEventArgs).Item.Name).Value
                End If
            ElseIf CType(e, RadPropertyGridEventArgs).Item.Name = "Marker" Or CType(e, RadPropertyGridEventArgs).Item.Name = "MinMarker" Or CType(e, RadPropertyGridEventArgs).Item.Name = "MaxMarker" Or CType(e, RadPropertyGridEventArgs).Item.Name = "Symbol" Or CType(e, RadPropertyGridEventArgs).Item.Name = "Symbol1" Or CType(e, RadPropertyGridEventArgs).Item.Name = "Symbol2" Then
                Dim DataTable As DataTable = New dbTable(Sys.ConnectDraw, "Select Type, Def, Description From drSymbolDefs Order By Type, Def", "drSymbolDefs", False, False, ErrorMessage, Nothing).DataTable
                Dim DataRow = DataTable.NewRow
                ' Two rows are inserted at index 0. The "Auto" row goes in first, and the blank
                ' row inserted next pushes it to index 1. So the list opens with the blank entry,
                ' then "Auto", then the queried definitions.
                DataRow.Item("Def") = "Auto"
                DataTable.Rows.InsertAt(DataRow, 0)
                DataRow = DataTable.NewRow
                DataRow.Item("Def") = ""
                DataRow.Item("Description") = ""
                DataTable.Rows.InsertAt(DataRow, 0)
                ' The Display column is added after the inserts, so it exists on every row before
                ' the loop fills it.
                DataTable.Columns.Add("Display")
                For Each DataRow In DataTable.Rows
                    ' A Type of 1, 2 or 5 gives the prefix "Marker: ", "Symbol: " or "Hatch: ".
                    ' Other types get no prefix.
                    If nz(DataRow.Item("Type"), -1) = 1 Then
                        DataRow.Item("Display") = "Marker: "
                    ElseIf nz(DataRow.Item("Type"), -1) = 2 Then
                        DataRow.Item("Display") = "Symbol: "
                    ElseIf nz(DataRow.Item("Type"), -1) = 5 Then
                        DataRow.Item("Display") = "Hatch: "
                    End If
                    ' For example, a row with Type 1, Def "Circle" and Description "Round" ends
                    ' with Display "Marker: Circle - Round".
                    DataRow.Item("Display") = DataRow.Item("Display") + nz(DataRow.Item("Def"), "")
                    ' The " - " and the description are added only when Description is not DBNull.
                    If Not IsDBNull(DataRow.Item("Description")) Then
                        DataRow.Item("Display") = DataRow.Item("Display") + " - " + DataRow.Item("Description")
                    End If
                Next
                Dim DropDownListEditor As PropertyGridDropDownListEditor = e.Editor
                Dim DropDownListElement As BaseDropDownListEditorElement = DropDownListEditor.EditorElement
                DropDownListElement.AutoSize = False
                DropDownListElement.Size = DropDownListElement.Parent.Size
                DropDownListElement.DropDownSizingMode = SizingMode.UpDownAndRightBottom
                DropDownListElement.SortStyle = SortStyle.Descending
                DropDownListElement.DataSource = DataTable
                ' The stored value is the definition string in Def, while the user sees the
                ' composed Display text.
                DropDownListElement.ValueMember = "Def"
                DropDownListElement.DisplayMember = "Display"
                DropDownListElement.SelectedValue = PropertyGrid.Items(CType(e, RadPropertyGridEventArgs).Item.Name).Value
            Else
                ' Any other drop-down is only resized to its cell; its items stay as the grid
                ' supplied them.
                If TypeOf e.Editor Is PropertyGridDropDownListEditor Then
                    Dim DropDownListEditor As PropertyGridDropDownListEditor = e.Editor
                    Dim DropDownListElement As BaseDropDownListEditorElement = DropDownListEditor.EditorElement
                    ' Returns when the element has no parent yet, since its size is copied from
                    ' the parent.
                    If IsNothing(DropDownListElement.Parent) Then Exit Sub
                    DropDownListElement.AutoSize = False
                    DropDownListElement.Size = DropDownListElement.Parent.Size
                ElseIf TypeOf e.Editor Is PropertyGridSpinEditor Then
                    Dim SpinEditor As PropertyGridSpinEditor = e.Editor
                    Dim SpinEditorElement As BaseSpinEditorElement = SpinEditor.EditorElement
                    ' Spin editors for all remaining numeric properties show five decimal places,
                    ' so a value such as 0.12345 is shown and edited in full.
                    SpinEditorElement.DecimalPlaces = 5
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class
