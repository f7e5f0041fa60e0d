' Builds and styles the data-mapper grid, which shows one row per output column of an import
' definition and lets the user bind each row to a source column or a placeholder token.
' FillDataMapper binds the grid to the definition's CTable data table and hides the internal
' columns. When lookup mode is on and source data is loaded, it also swaps DataExpr and DataExpr2
' for combo-box columns that draw on a shared list of entries kept in ColumnTab.
' DataMapperToggleDropDown flips that lookup flag and rebuilds the grid for the selected tree
' node, and RadGridDataMapperFormat colours the rows once the columns exist. Option Compare Text
' makes the string comparisons here case-insensitive, including the Table1 and Sys.Setup checks.
Option Compare Text
Imports MetaDataUtilities2
Imports DBUtilities
Imports Utilities
Imports SystemUtilities2
Imports ChartUtilities2
Imports Telerik.WinControls.UI
Imports Telerik.WinControls
Imports System.Drawing
Imports ImportUtilities2
Imports Telerik.WinControls.Data
Imports Telerik.Windows.Documents.Spreadsheet.Formatting
Imports TelerikData
Imports GISUtilities2
Imports Telerik.WinControls.Themes
Imports Telerik.WinControls.Primitives
Imports ProjectionUtilities

Partial Public Class FormImportExport
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Rebuilds the grid from scratch for the given definition. It can be called repeatedly, for
    ''' example from DataMapperToggleDropDown, and each call replaces every column, including the
    ''' combo columns added by an earlier call.
    ''' </summary>
    Public Sub FillDataMapper(ImportDefinition As ImportDefinition)
        Try
            RadGridDataMapper.CaseSensitive = False

            ' The definition is kept on the grid's Tag, so the grid carries a reference to the
            ' definition it is showing.
            RadGridDataMapper.Tag = ImportDefinition

            ' Unbinding and clearing the columns first means no column from a previous definition
            ' or a previous lookup mode is left behind. Auto-generation then recreates one column
            ' per field of the new table.
            RadGridDataMapper.DataSource = Nothing
            RadGridDataMapper.Columns.Clear()

            ' Without a CTable the grid stays unbound and empty, and none of the column setup
            ' below runs.
            If IsNothing(ImportDefinition.CTable) Then Exit Sub

            RadGridDataMapper.AutoGenerateColumns = True

            RadGridDataMapper.ShowGroupPanel = False
            RadGridDataMapper.AllowAddNewRow = False
            RadGridDataMapper.AllowDeleteRow = True
            RadGridDataMapper.AllowColumnReorder = True

            RadGridDataMapper.TableElement.GroupHeaderHeight = 22
            RadGridDataMapper.TableElement.TableHeaderHeight = 22
            RadGridDataMapper.TableElement.RowHeight = 22

            ' Binding generates the columns, and every name looked up below must exist in this
            ' table. A missing name ends in an exception that the Catch reports, and the settings
            ' after it are then not applied.
            RadGridDataMapper.DataSource = ImportDefinition.CTable.DataTable

            ' Rows are shown in Sequence order, whatever order they have in the underlying table.
            RadGridDataMapper.SortDescriptors.Add(New GridSortField("Sequence"))

            ' These fields stay in the bound table and are only hidden from view.
            RadGridDataMapper.Columns("TableId").IsVisible = False
            RadGridDataMapper.Columns("ColumnId").IsVisible = False
            RadGridDataMapper.Columns("Type").IsVisible = False
            RadGridDataMapper.Columns("Group").IsVisible = False
            RadGridDataMapper.Columns("DisplaySequence").IsVisible = False
            RadGridDataMapper.Columns("Key").IsVisible = False
            RadGridDataMapper.Columns("Mandatory").IsVisible = False
            RadGridDataMapper.Columns("Internal").IsVisible = False
            RadGridDataMapper.Columns("Code").IsVisible = False
            RadGridDataMapper.Columns("RowSource").IsVisible = False
            RadGridDataMapper.Columns("Expr").IsVisible = False

            ' Sequence and Column are pinned to the left so a row stays identifiable while the
            ' wide grid is scrolled sideways.
            RadGridDataMapper.Columns("Sequence").Width = 40
            RadGridDataMapper.Columns("Sequence").PinPosition = PinnedColumnPosition.Left
            RadGridDataMapper.Columns("Sequence").TextAlignment = ContentAlignment.TopRight

            RadGridDataMapper.Columns("Column").Width = 120
            RadGridDataMapper.Columns("Column").TextAlignment = ContentAlignment.TopLeft
            RadGridDataMapper.Columns("Column").PinPosition = PinnedColumnPosition.Left

            ' AndAlso binds tighter than OrElse, so each line is a separate case. The lookup is
            ' added when Table1 is non-blank and names a loaded table, or for a database import
            ' with any table loaded, or for an Excel import whose Table1 contains "All Sheets" and
            ' that has at least one table. With lookup off, or with no source tables, DataExpr and
            ' DataExpr2 stay plain text columns.
            Dim Add As Boolean
            If DisplayLookup = True AndAlso Not ImportDefinition.Table1 = "" AndAlso Import.DSet1.Tables.Contains(ImportDefinition.Table1) _
                OrElse DisplayLookup = True AndAlso Import.Type = Import.ImportType.DatabaseImport AndAlso Import.DSet1.Tables.Count > 0 Then
                Add = True
            ElseIf DisplayLookup = True AndAlso Import.Type = Import.ImportType.ExcelImport AndAlso InStr(ImportDefinition.Table1, "All Sheets", CompareMethod.Text) > 0 AndAlso Import.DSet1.Tables.Count > 0 Then
                Add = True
            Else
                Add = False
            End If

            If Add Then
                Dim NewRow As DataRow

                ' ColumnTab is a form-level table that is rebuilt on every call. Its Value column
                ' becomes both the stored and the shown value in the combo columns.
                ColumnTab = New DataTable

                RadGridDataMapper.Columns.Remove("DataExpr")
                Dim Col1 As New GridViewComboBoxColumn
                Col1.FieldName = "DataExpr"
                Col1.Name = "DataExpr"

                RadGridDataMapper.Columns.Remove("DataExpr2")
                Dim Col2 As New GridViewComboBoxColumn
                Col2.FieldName = "DataExpr2"
                Col2.Name = "DataExpr2"

                ColumnTab.Columns.Add("Table", GetType(String))
                ColumnTab.Columns.Add("Column", GetType(String))
                ColumnTab.Columns.Add("Value", GetType(String))

                ' The blank first entry lets the user clear a mapping back to an empty string.
                NewRow = ColumnTab.NewRow
                NewRow("Table") = ""
                NewRow("Column") = ""
                NewRow("Value") = ""
                ColumnTab.Rows.Add(NewRow)

                NewRow = ColumnTab.NewRow
                NewRow("Table") = "{New Guid}"
                NewRow("Column") = "{New Guid}"
                NewRow("Value") = "{New Guid}"
                ColumnTab.Rows.Add(NewRow)

                ' Each named import parameter becomes an entry written as &[Name], and parameters
                ' with a blank name are skipped.
                For Each Param As metaParameter In Import.Parameters
                    If Param.Parameter <> "" Then
                        NewRow = ColumnTab.NewRow
                        NewRow("Table") = "&[" & Param.Parameter & "]"
                        NewRow("Column") = "&[" & Param.Parameter & "]"
                        NewRow("Value") = "&[" & Param.Parameter & "]"
                        ColumnTab.Rows.Add(NewRow)
                    End If
                Next

                ' For an "All Sheets" Excel import the columns come from the first table, and the
                ' value is the bare column name with no table prefix. For example, column "Qty"
                ' gives the entry "Qty".
                If Import.Type = Import.ImportType.ExcelImport AndAlso InStr(ImportDefinition.Table1, "All Sheets", CompareMethod.Text) > 0 Then
                    For Each DCol As DataColumn In Import.DSet1.Tables(0).Columns
                        NewRow = ColumnTab.NewRow
                        NewRow("Table") = ImportDefinition.Table1
                        NewRow("Column") = DCol.ColumnName
                        NewRow("Value") = DCol.ColumnName
                        ColumnTab.Rows.Add(NewRow)
                    Next
                Else
                    ' For a named table the value is qualified with the table name. For example,
                    ' Table1 "Orders" with column "Id" gives the entry "Orders.Id".
                    If Import.DSet1.Tables.Contains(ImportDefinition.Table1) Then
                        For Each DCol As DataColumn In Import.DSet1.Tables(ImportDefinition.Table1).Columns
                            NewRow = ColumnTab.NewRow
                            NewRow("Table") = ImportDefinition.Table1
                            NewRow("Column") = DCol.ColumnName
                            NewRow("Value") = ImportDefinition.Table1 & "." & DCol.ColumnName
                            ColumnTab.Rows.Add(NewRow)
                        Next
                    Else
                        ' This branch is reached only for a database import whose Table1 is blank
                        ' or not loaded. It overwrites the definition's Table1 with the first
                        ' table's name, so the mapping and the stored definition both switch to
                        ' that table.
                        ImportDefinition.Table1 = Import.DSet1.Tables(0).TableName
                        For Each DCol As DataColumn In Import.DSet1.Tables(0).Columns
                            NewRow = ColumnTab.NewRow
                            NewRow("Table") = ImportDefinition.Table1
                            NewRow("Column") = DCol.ColumnName
                            NewRow("Value") = ImportDefinition.Table1 & "." & DCol.ColumnName
                            ColumnTab.Rows.Add(NewRow)
                        Next
                    End If

                End If

                ' The fixed placeholder tokens always follow the source columns, so they appear at
                ' the end of the drop-down list.
                NewRow = ColumnTab.NewRow
                NewRow("Table") = "{Filename}"
                NewRow("Column") = "{Filename}"
                NewRow("Value") = "{Filename}"
                ColumnTab.Rows.Add(NewRow)
                NewRow = ColumnTab.NewRow
                NewRow("Table") = "{DBName1}"
                NewRow("Column") = "{DBName1}"
                NewRow("Value") = "{DBName1}"
                ColumnTab.Rows.Add(NewRow)
                NewRow = ColumnTab.NewRow
                NewRow("Table") = "{DBName2}"
                NewRow("Column") = "{DBName2}"
                NewRow("Value") = "{DBName2}"
                ColumnTab.Rows.Add(NewRow)
                NewRow = ColumnTab.NewRow
                NewRow("Table") = "{Table1}"
                NewRow("Column") = "{Table1}"
                NewRow("Value") = "{Table1}"
                ColumnTab.Rows.Add(NewRow)
                NewRow = ColumnTab.NewRow
                NewRow("Table") = "{Table2}"
                NewRow("Column") = "{Table2}"
                NewRow("Value") = "{Table2}"
                ColumnTab.Rows.Add(NewRow)
                NewRow = ColumnTab.NewRow
                NewRow("Table") = "{DateTime}"
                NewRow("Column") = "{DateTime}"
                NewRow("Value") = "{DateTime}"
                ColumnTab.Rows.Add(NewRow)
                NewRow = ColumnTab.NewRow
                NewRow("Table") = "{Now}"
                NewRow("Column") = "{Now}"
                NewRow("Value") = "{Now}"
                ColumnTab.Rows.Add(NewRow)
                NewRow = ColumnTab.NewRow
                NewRow("Table") = "{User}"
                NewRow("Column") = "{User}"
                NewRow("Value") = "{User}"
                ColumnTab.Rows.Add(NewRow)
                NewRow = ColumnTab.NewRow
                NewRow("Table") = "{UserId}"
                NewRow("Column") = "{UserId}"
                NewRow("Value") = "{UserId}"
                ColumnTab.Rows.Add(NewRow)
                NewRow = ColumnTab.NewRow
                NewRow("Table") = "{DBUser}"
                NewRow("Column") = "{DBUser}"
                NewRow("Value") = "{DBUser}"
                ColumnTab.Rows.Add(NewRow)
                NewRow = ColumnTab.NewRow
                NewRow("Table") = "{Rownum}"
                NewRow("Column") = "{Rownum}"
                NewRow("Value") = "{Rownum}"
                ColumnTab.Rows.Add(NewRow)
                NewRow = ColumnTab.NewRow
                NewRow("Table") = "{AutoNumber}"
                NewRow("Column") = "{AutoNumber}"
                NewRow("Value") = "{AutoNumber}"
                ColumnTab.Rows.Add(NewRow)

                ' For a definition with a parent table id, every definition whose TableId matches
                ' contributes entries. Its DTab1 columns become Parent1.<name> and its ColumnList
                ' entries become Parent2.<name>; either source is skipped when it is Nothing.
                If Not ImportDefinition.sTableId = Guid.Empty Then
                    For Each Definition As ImportDefinition In Import.ImportDefinitions
                        If Definition.TableId = ImportDefinition.sTableId Then
                            If Not IsNothing(Definition.DTab1) Then
                                For Each ParentCol As Object In Definition.DTab1.Columns
                                    NewRow = ColumnTab.NewRow
                                    NewRow("Table") = "Parent1"
                                    NewRow("Column") = ParentCol.ColumnName
                                    NewRow("Value") = "Parent1." + ParentCol.ColumnName
                                    ColumnTab.Rows.Add(NewRow)
                                Next
                            End If
                            If Not IsNothing(Definition.ColumnList) Then
                                For Each Colname As String In Definition.ColumnList
                                    NewRow = ColumnTab.NewRow
                                    NewRow("Table") = "Parent2"
                                    NewRow("Column") = Colname
                                    NewRow("Value") = "Parent2." & Colname
                                    ColumnTab.Rows.Add(NewRow)
                                Next
                            End If
                        End If
                    Next
                End If

                ' Both combos store and display the Value text, so whatever is picked is written
                ' to the bound field verbatim.
                Col1.DataSource = ColumnTab
                Col1.ValueMember = "Value"
                Col1.DisplayMember = "Value"
                ' Insert positions 6 and 7 are column indexes, counted after the hidden and
                ' generated columns, so they depend on CTable's column order.
                RadGridDataMapper.Columns.Insert(6, Col1)

                ' The second combo is bound to a copy of the table, so the two columns use
                ' separate DataTable objects with the same rows.
                Col2.DataSource = ColumnTab.Copy
                Col2.ValueMember = "Value"
                Col2.DisplayMember = "Value"
                RadGridDataMapper.Columns.Insert(7, Col2)
            End If

            ' These settings run in both modes, so they apply to DataExpr and DataExpr2 whether
            ' those are combo columns or the original text columns.
            RadGridDataMapper.Columns("Caption").Width = 120
            RadGridDataMapper.Columns("Caption").TextAlignment = ContentAlignment.TopLeft
            RadGridDataMapper.Columns("Caption").ReadOnly = True
            RadGridDataMapper.Columns("Unit").Width = 60
            RadGridDataMapper.Columns("Unit").TextAlignment = ContentAlignment.TopLeft
            RadGridDataMapper.Columns("Unit").ReadOnly = True
            RadGridDataMapper.Columns("DataExpr").Width = 180
            RadGridDataMapper.Columns("DataExpr").TextAlignment = ContentAlignment.TopLeft
            RadGridDataMapper.Columns("DataExpr2").Width = 130
            RadGridDataMapper.Columns("DataExpr2").TextAlignment = ContentAlignment.TopLeft
            RadGridDataMapper.Columns("DataExpr3").Width = 240
            RadGridDataMapper.Columns("DataExpr3").TextAlignment = ContentAlignment.TopLeft
            ' The command column is unbound and is appended after all the generated columns. It
            ' shows the fixed text ". ." in every row.
            Dim Col As New GridViewCommandColumn("SQLManager", "")
            Col.UseDefaultText = True
            Col.DefaultText = ". ."
            RadGridDataMapper.Columns.Add(Col)
            ' Setting the minimum and maximum width to the same 20 stops the user from resizing
            ' this button column.
            RadGridDataMapper.Columns("SQLManager").MinWidth = 20
            RadGridDataMapper.Columns("SQLManager").MaxWidth = 20
            RadGridDataMapper.Columns("SQLManager").TextAlignment = ContentAlignment.MiddleCenter
            ' Columns.Add appended SQLManager at index Count minus 1. Moving index 31 to 9
            ' therefore moves SQLManager only when the grid has exactly 32 columns at this point;
            ' if CTable gains or loses a field, a different column moves.
            RadGridDataMapper.Columns.Move(31, 9)
            RadGridDataMapper.Columns("Value").Width = 80
            RadGridDataMapper.Columns("Value").TextAlignment = ContentAlignment.TopLeft
            RadGridDataMapper.Columns("Required").Width = 80
            RadGridDataMapper.Columns("Required").TextAlignment = ContentAlignment.TopCenter
            RadGridDataMapper.Columns("Active").Width = 60
            RadGridDataMapper.Columns("Active").TextAlignment = ContentAlignment.TopCenter
            RadGridDataMapper.Columns("MinValue").Width = 80
            RadGridDataMapper.Columns("MinValue").TextAlignment = ContentAlignment.TopRight
            RadGridDataMapper.Columns("MaxValue").Width = 80
            RadGridDataMapper.Columns("MaxValue").TextAlignment = ContentAlignment.TopRight
            RadGridDataMapper.Columns("DecimalPlaces").Width = 90
            RadGridDataMapper.Columns("DecimalPlaces").TextAlignment = ContentAlignment.TopRight
            RadGridDataMapper.Columns("Factor").Width = 80
            RadGridDataMapper.Columns("Factor").TextAlignment = ContentAlignment.TopRight
            CType(RadGridDataMapper.Columns("Factor"), GridViewDecimalColumn).DecimalPlaces = 6
            RadGridDataMapper.Columns("Char1").IsVisible = False
            RadGridDataMapper.Columns("Char2").IsVisible = False
            RadGridDataMapper.Columns("MaxChars").Width = 80
            RadGridDataMapper.Columns("MaxChars").TextAlignment = ContentAlignment.TopRight
            RadGridDataMapper.Columns("RemChars").Width = 100
            RadGridDataMapper.Columns("RemChars").TextAlignment = ContentAlignment.TopLeft
            RadGridDataMapper.Columns("ValueMapper").Width = 200
            RadGridDataMapper.Columns("ValueMapper").TextAlignment = ContentAlignment.TopLeft
            ' Formatting runs last so that the per-cell styles reach every column, including the
            ' inserted combo and command columns.
            RadGridDataMapperFormat()

            ' Headers are Danish when Sys.Setup is "DK", compared case-insensitively, and English
            ' otherwise. Both branches set the same set of columns.
            If Sys.Setup = "DK" Then
                RadGridDataMapper.Columns("Sequence").HeaderText = "Nr."
                RadGridDataMapper.Columns("Column").HeaderText = "Uddata Kolonne"
                RadGridDataMapper.Columns("Caption").HeaderText = "Overskrift"
                RadGridDataMapper.Columns("Unit").HeaderText = "Enhed"
                RadGridDataMapper.Columns("DataExpr").HeaderText = "Primær Kolonne"
                RadGridDataMapper.Columns("DataExpr2").HeaderText = "Sekundær Kolonne"
                RadGridDataMapper.Columns("DataExpr3").HeaderText = "Udtryk"
                RadGridDataMapper.Columns("SQLManager").HeaderText = ". ."
                RadGridDataMapper.Columns("Value").HeaderText = "Værdi"
                RadGridDataMapper.Columns("Required").HeaderText = "Kræves?"
                RadGridDataMapper.Columns("Active").HeaderText = "Aktiv?"
                RadGridDataMapper.Columns("MinValue").HeaderText = "Min. Værdi"
                RadGridDataMapper.Columns("MaxValue").HeaderText = "Max. Værdi"
                RadGridDataMapper.Columns("DecimalPlaces").HeaderText = "Decimaler"
                RadGridDataMapper.Columns("Factor").HeaderText = "Faktor"
                RadGridDataMapper.Columns("MaxChars").HeaderText = "Max. Karakt."
                RadGridDataMapper.Columns("RemChars").HeaderText = "Fjern Karakt."
                RadGridDataMapper.Columns("ValueMapper").HeaderText = "Værdi Mapper"
            Else
                RadGridDataMapper.Columns("Sequence").HeaderText = "Seq."
                RadGridDataMapper.Columns("Column").HeaderText = "Output Column"
                RadGridDataMapper.Columns("Caption").HeaderText = "Caption"
                RadGridDataMapper.Columns("Unit").HeaderText = "Unit"
                RadGridDataMapper.Columns("DataExpr").HeaderText = "Primary Column"
                RadGridDataMapper.Columns("DataExpr2").HeaderText = "Secondary Column"
                RadGridDataMapper.Columns("DataExpr3").HeaderText = "Expression"
                RadGridDataMapper.Columns("SQLManager").HeaderText = ". ."
                RadGridDataMapper.Columns("Value").HeaderText = "Value"
                RadGridDataMapper.Columns("Required").HeaderText = "Required?"
                RadGridDataMapper.Columns("Active").HeaderText = "Active?"
                RadGridDataMapper.Columns("MinValue").HeaderText = "Min. Value"
                RadGridDataMapper.Columns("MaxValue").HeaderText = "Max. Value"
                RadGridDataMapper.Columns("DecimalPlaces").HeaderText = "Decimal Places"
                RadGridDataMapper.Columns("Factor").HeaderText = "Factor"
                RadGridDataMapper.Columns("MaxChars").HeaderText = "Max. Chars."
                RadGridDataMapper.Columns("RemChars").HeaderText = "Rem. Chars."
                RadGridDataMapper.Columns("ValueMapper").HeaderText = "Value Mapper"
            End If
        Catch ex As Exception
            ' Any failure is only shown in a message box, so the grid can be left partly
            ' configured.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Flips lookup mode and rebuilds the grid for the selected node. The flag is flipped before
    ''' the node is checked, so it still changes when the selected node is not an import definition,
    ''' or when SelectedNode is Nothing and the Catch fires.
    ''' </summary>
    Public Sub DataMapperToggleDropDown()
        Try
            If DisplayLookup = True Then
                DisplayLookup = False
            Else
                DisplayLookup = True
            End If
            ' cFormImportExport.Save() is called before FillDataMapper because the rebuild unbinds
            ' the grid and discards every column.
            If TypeOf (ImportTreeView.SelectedNode.Tag) Is ImportDefinition Then
                cFormImportExport.Save()
                Dim ImportDefinition As ImportDefinition = ImportTreeView.SelectedNode.Tag
                FillDataMapper(ImportDefinition)
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Sequence and Column are coloured pale yellow, and Caption and Unit light steel blue. Then
    ''' whole rows are tinted: an inactive row is turned fully grey first, so an inactive row that
    ''' is also marked Missing stays grey rather than pink.
    ''' </summary>
    Private Sub RadGridDataMapperFormat()
        Try
            Dim Row As Integer
            Dim Col As Integer
            For Row = 0 To RadGridDataMapper.RowCount - 1
                RadGridDataMapper.Rows(Row).Cells("Sequence").Style.CustomizeFill = True
                RadGridDataMapper.Rows(Row).Cells("Sequence").Style.DrawFill = True
                RadGridDataMapper.Rows(Row).Cells("Sequence").Style.BackColor = Color.FromArgb(255, 255, 150)
                RadGridDataMapper.Rows(Row).Cells("Column").Style.CustomizeFill = True
                RadGridDataMapper.Rows(Row).Cells("Column").Style.DrawFill = True
                RadGridDataMapper.Rows(Row).Cells("Column").Style.BackColor = Color.FromArgb(255, 255, 150)
                RadGridDataMapper.Rows(Row).Cells("Caption").Style.CustomizeFill = True
                RadGridDataMapper.Rows(Row).Cells("Caption").Style.DrawFill = True
                RadGridDataMapper.Rows(Row).Cells("Caption").Style.BackColor = Color.LightSteelBlue
                RadGridDataMapper.Rows(Row).Cells("Unit").Style.CustomizeFill = True
                RadGridDataMapper.Rows(Row).Cells("Unit").Style.DrawFill = True
                RadGridDataMapper.Rows(Row).Cells("Unit").Style.BackColor = Color.LightSteelBlue
                ' Active and Missing must exist in the bound table and hold Boolean values. A
                ' DBNull value cannot be converted, so the exception ends the loop and the
                ' remaining rows are left unformatted.
                If Not RadGridDataMapper.Rows(Row).Cells("Active").Value Then
                    ' The loop runs over every column index, including hidden ones, so the tint
                    ' covers the full row whatever is visible.
                    For Col = 0 To RadGridDataMapper.Columns.Count - 1
                        RadGridDataMapper.Rows(Row).Cells(Col).Style.CustomizeFill = True
                        RadGridDataMapper.Rows(Row).Cells(Col).Style.DrawFill = True
                        RadGridDataMapper.Rows(Row).Cells(Col).Style.BackColor = Color.LightGray
                    Next
                ElseIf RadGridDataMapper.Rows(Row).Cells("Missing").Value Then
                    For Col = 0 To RadGridDataMapper.Columns.Count - 1
                        RadGridDataMapper.Rows(Row).Cells(Col).Style.CustomizeFill = True
                        RadGridDataMapper.Rows(Row).Cells(Col).Style.DrawFill = True
                        RadGridDataMapper.Rows(Row).Cells(Col).Style.BackColor = Color.LightPink
                    Next
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
