' Sets up property grid editors as each one opens, choosing by the item's name, or by its current
' value, what a drop-down editor offers: model table names, columns of a table in MBuilder.DSet,
' materials, database tables, or maps read from the database. The helper functions turn a
' collection into a sorted string array with a leading empty entry, so a blank choice is always
' available. The column branches depend on the grid's Table, ParentTable or DataTable item already
' naming a table present in MBuilder.DSet. Option Compare Text makes the "=" comparisons on names
' and value prefixes ignore case, though StartsWith, EndsWith and Array.Sort are unaffected.
Option Compare Text

Imports Telerik.WinControls.UI
Imports Telerik.WinControls.Enumerations
Imports SystemUtilities2
Imports DBUtilities
Imports MBuilderUtilities
Imports Utilities
Imports MetaDataUtilities2

Partial Public Class FormMBuilder
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Only the first matching ElseIf branch runs, so the order of tests decides which table a
    ''' column list comes from. Any exception, such as a failed cast or a missing grid item, ends up
    ''' in the empty Catch, leaving the editor as the grid built it.
    ''' </summary>
    Private Sub PropertyGrid_EditorInitialized(sender As Object, e As PropertyGridItemEditorInitializedEventArgs)

        ' Passed to the dbTable constructor in the MapId branch.
        Dim SQL As String = ""
        Try
            ' Casting assumes the grid is showing a RadPropertyStore; anything else throws into
            ' the Catch, and no editor is customised.
            Dim propertyStore As RadPropertyStore = CType(PropertyGrid.SelectedObject, RadPropertyStore)
            Dim value As String = nz(propertyStore.Item(e.Item.Name).Value, "").ToString
            ' Values that begin with expression or function code, or with a Select query, keep the
            ' default editor whatever the item is called. Because of Option Compare Text, "select
            ' * from x" also matches. Mid returns a shorter string when the value is short, so
            ' "Sel" just fails the test.
            If Mid(Trim(value), 1, 10) = "Expression" OrElse Mid(Trim(value), 1, 15) = "Public Function" Then
            ElseIf Mid(Trim(value), 1, 6) = "Select" Then
            ElseIf e.Item.Name = "Filename" Then
                Dim x1 As String = e.Editor.Value
                Dim editor As PropertyGridBrowseEditor = CType(e.Editor, PropertyGridBrowseEditor)
                ' Fills the grid cell with an open-file dialog; turning off CheckFileExists lets
                ' the user pick a file name that does not exist yet.
                Dim browseEditor As RadBrowseEditorElement = CType(editor.EditorElement, RadBrowseEditorElement)
                ' AutoSize is switched off before Size is set, so the element takes the cell's
                ' size instead of its own preferred size; every branch does this.
                browseEditor.AutoSize = False
                browseEditor.Size = browseEditor.Parent.Size
                browseEditor.DialogType = BrowseEditorDialogType.OpenFileDialog
                CType(browseEditor.Dialog, System.Windows.Forms.OpenFileDialog).CheckFileExists = False

            ElseIf e.Item.Name = "Table" Or e.Item.Name = "ParentTable" Or e.Item.Name = "DataTable" Then
                Dim editor As PropertyGridDropDownListEditor = CType(e.Editor, PropertyGridDropDownListEditor)
                Dim dropDownEditor As BaseDropDownListEditorElement = CType(editor.EditorElement, BaseDropDownListEditorElement)
                dropDownEditor.AutoSize = False
                dropDownEditor.Size = dropDownEditor.Parent.Size
                dropDownEditor.DropDownSizingMode = SizingMode.UpDownAndRightBottom
                dropDownEditor.SortStyle = SortStyle.Descending
                ' Table names come from MBuilder.MTables through the parameterless GetTables, not
                ' from the tables loaded in MBuilder.DSet.
                dropDownEditor.DataSource = GetTables()
                ' SelectedValue is set after DataSource so the item's current value is picked from
                ' the newly bound list.
                dropDownEditor.SelectedValue = PropertyGrid.Items(e.Item.Name).Value

            ElseIf e.Item.Name.EndsWith("ParentColorExpr") OrElse e.Item.Name.EndsWith("ParentMaterialExpr") Then 'Parent columns
                ' Columns for parent colour and material expressions come from the table named by
                ' the ParentTable item; if that table is not in DSet, for example because
                ' ParentTable is empty, the list stays unbound.
                With MBuilder.DSet
                    Dim domainTable As String = PropertyGrid.Items("ParentTable").Value
                    If .Tables.Contains(domainTable) Then
                        Dim editor As PropertyGridDropDownListEditor = CType(e.Editor, PropertyGridDropDownListEditor)
                        Dim dropDownEditor As BaseDropDownListEditorElement = CType(editor.EditorElement, BaseDropDownListEditorElement)
                        dropDownEditor.AutoSize = False
                        dropDownEditor.Size = dropDownEditor.Parent.Size
                        dropDownEditor.DropDownSizingMode = SizingMode.UpDownAndRightBottom
                        dropDownEditor.SortStyle = SortStyle.Descending
                        dropDownEditor.DataSource = GetColumns(.Tables(domainTable))
                        dropDownEditor.SelectedValue = PropertyGrid.Items(e.Item.Name).Value
                    End If
                End With

            ElseIf e.Item.Name = "ParentRefColumn" Then 'RefColumn
                ' ParentRefColumn also lists the columns of the ParentTable table.
                With MBuilder.DSet
                    Dim domainTable As String = PropertyGrid.Items("ParentTable").Value
                    If .Tables.Contains(domainTable) Then
                        Dim editor As PropertyGridDropDownListEditor = CType(e.Editor, PropertyGridDropDownListEditor)
                        Dim dropDownEditor As BaseDropDownListEditorElement = CType(editor.EditorElement, BaseDropDownListEditorElement)
                        dropDownEditor.AutoSize = False
                        dropDownEditor.Size = dropDownEditor.Parent.Size
                        dropDownEditor.DropDownSizingMode = SizingMode.UpDownAndRightBottom
                        dropDownEditor.SortStyle = SortStyle.Descending
                        dropDownEditor.DataSource = GetColumns(.Tables(domainTable))
                        dropDownEditor.SelectedValue = PropertyGrid.Items(e.Item.Name).Value
                    End If
                End With

            ElseIf e.Item.Name = "RefColumn" Then
                ' RefColumn lists the columns of the table named by the Table item, not DataTable.
                With MBuilder.DSet
                    Dim domainTable As String = PropertyGrid.Items("Table").Value
                    If .Tables.Contains(domainTable) Then
                        Dim editor As PropertyGridDropDownListEditor = CType(e.Editor, PropertyGridDropDownListEditor)
                        Dim dropDownEditor As BaseDropDownListEditorElement = CType(editor.EditorElement, BaseDropDownListEditorElement)
                        dropDownEditor.AutoSize = False
                        dropDownEditor.Size = dropDownEditor.Parent.Size
                        dropDownEditor.DropDownSizingMode = SizingMode.UpDownAndRightBottom
                        dropDownEditor.SortStyle = SortStyle.Descending
                        dropDownEditor.DataSource = GetColumns(.Tables(domainTable))
                        dropDownEditor.SelectedValue = PropertyGrid.Items(e.Item.Name).Value
                    End If
                End With

            ElseIf e.Item.Name.EndsWith("Expr") Or e.Item.Name.EndsWith("Expr1") Or e.Item.Name.EndsWith("Expr2") Or
                                                   e.Item.Name.EndsWith("Expr3") Or e.Item.Name.EndsWith("Expr4") Or e.Item.Name.EndsWith("Expr5") Or 'child columns
                                                   e.Item.Name.StartsWith("DataColumn") Or e.Item.Name = "KeyColumn" Or e.Item.Name = "RefColumn" Or e.Item.Name = "ChildColumn" Then
                ' Reached by names ending in Expr through Expr5, names starting with DataColumn,
                ' and exactly KeyColumn or ChildColumn. Names ending in ParentColorExpr or
                ' ParentMaterialExpr, and RefColumn, were already taken by earlier branches.
                ' Columns come from the table named by the DataTable item.
                With MBuilder.DSet
                    Dim DataTable As String = PropertyGrid.Items("DataTable").Value
                    If .Tables.Contains(DataTable) Then
                        Dim editor As PropertyGridDropDownListEditor = CType(e.Editor, PropertyGridDropDownListEditor)
                        Dim dropDownEditor As BaseDropDownListEditorElement = CType(editor.EditorElement, BaseDropDownListEditorElement)
                        dropDownEditor.AutoSize = False
                        dropDownEditor.Size = dropDownEditor.Parent.Size
                        dropDownEditor.DropDownSizingMode = SizingMode.UpDownAndRightBottom
                        dropDownEditor.SortStyle = SortStyle.Descending
                        dropDownEditor.DataSource = GetColumns(.Tables(DataTable))
                        dropDownEditor.SelectedValue = PropertyGrid.Items(e.Item.Name).Value
                    End If
                End With

            ElseIf e.Item.Name = "DBTable" Then
                Dim editor As PropertyGridDropDownListEditor = CType(e.Editor, PropertyGridDropDownListEditor)
                Dim dropDownEditor As BaseDropDownListEditorElement = CType(editor.EditorElement, BaseDropDownListEditorElement)
                dropDownEditor.AutoSize = False
                dropDownEditor.Size = dropDownEditor.Parent.Size
                dropDownEditor.DropDownSizingMode = SizingMode.UpDownAndRightBottom
                dropDownEditor.SortStyle = SortStyle.Descending
                ' DBTable lists the database tables returned by the metadata table list and uses
                ' its DBTable field for data and display.
                dropDownEditor.DataSource = DB.DBFormat.MetaDB.TableList()
                dropDownEditor.DataMember = "DBTable"
                dropDownEditor.DisplayMember = "DBTable"
                dropDownEditor.SelectedValue = PropertyGrid.Items(e.Item.Name).Value

            ElseIf e.Item.Name = "KeyColumn" Or e.Item.Name = "ChildColumn0" Or e.Item.Name = "ChildColumn1" Or e.Item.Name = "ChildColumn2" Or
                                                e.Item.Name = "ChildColumn3" Or e.Item.Name = "ChildColumn4" Or e.Item.Name = "ChildColumn5" Then
                ' KeyColumn is already matched by the DataTable branch above, so only ChildColumn0
                ' to ChildColumn5 arrive here; they list the columns of the table named by the
                ' Table item.
                With MBuilder.DSet
                    Dim DataTable As String = PropertyGrid.Items("Table").Value
                    If MBuilder.DSet.Tables.Contains(DataTable) Then
                        Dim editor As PropertyGridDropDownListEditor = CType(e.Editor, PropertyGridDropDownListEditor)
                        Dim dropDownEditor As BaseDropDownListEditorElement = CType(editor.EditorElement, BaseDropDownListEditorElement)
                        dropDownEditor.AutoSize = False
                        dropDownEditor.Size = dropDownEditor.Parent.Size
                        dropDownEditor.DropDownSizingMode = SizingMode.UpDownAndRightBottom
                        dropDownEditor.SortStyle = SortStyle.Descending
                        dropDownEditor.DataSource = GetColumns(.Tables(DataTable))
                        dropDownEditor.SelectedValue = PropertyGrid.Items(e.Item.Name).Value
                    End If
                End With

            ElseIf e.Item.Name = "ParentColumn0" Or e.Item.Name = "ParentColumn1" Or e.Item.Name = "ParentColumn2" Or
                                                e.Item.Name = "ParentColumn3" Or e.Item.Name = "ParentColumn4" Or e.Item.Name = "ParentColumn5" Then
                With MBuilder.DSet
                    ' ParentColumn0 to ParentColumn5 list the columns of the ParentTable table.
                    Dim DataTable As String = PropertyGrid.Items("ParentTable").Value
                    If .Tables.Contains(DataTable) Then
                        Dim editor As PropertyGridDropDownListEditor = CType(e.Editor, PropertyGridDropDownListEditor)
                        Dim dropDownEditor As BaseDropDownListEditorElement = CType(editor.EditorElement, BaseDropDownListEditorElement)
                        dropDownEditor.AutoSize = False
                        dropDownEditor.Size = dropDownEditor.Parent.Size
                        dropDownEditor.DropDownSizingMode = SizingMode.UpDownAndRightBottom
                        dropDownEditor.SortStyle = SortStyle.Descending
                        dropDownEditor.DataSource = GetColumns(.Tables(DataTable))
                        dropDownEditor.SelectedValue = PropertyGrid.Items(e.Item.Name).Value
                    End If
                End With

            ElseIf e.Item.Name = "FeatureMaterial" Then
                Dim editor As PropertyGridDropDownListEditor = CType(e.Editor, PropertyGridDropDownListEditor)
                Dim dropDownEditor As BaseDropDownListEditorElement = CType(editor.EditorElement, BaseDropDownListEditorElement)
                dropDownEditor.AutoSize = False
                dropDownEditor.Size = dropDownEditor.Parent.Size
                dropDownEditor.DropDownSizingMode = SizingMode.UpDownAndRightBottom
                dropDownEditor.SortStyle = SortStyle.Descending
                ' Material names come from MBuilder.MMaterials, with a blank entry first.
                dropDownEditor.DataSource = GetMaterials()
                dropDownEditor.SelectedValue = PropertyGrid.Items(e.Item.Name).Value

            ElseIf e.Item.Name = "MapId" Then
                Dim editor As PropertyGridDropDownListEditor = CType(e.Editor, PropertyGridDropDownListEditor)
                Dim dropDownEditor As BaseDropDownListEditorElement = CType(editor.EditorElement, BaseDropDownListEditorElement)
                dropDownEditor.AutoSize = False
                dropDownEditor.Size = dropDownEditor.Parent.Size
                dropDownEditor.DropDownSizingMode = SizingMode.UpDownAndRightBottom
                ' Maps are queried through Sys.ConnectMap each time this editor opens, ordered by
                ' name.
                Dim DTab As DataTable = New dbTable(Sys.ConnectMap, "Select * From Maps Order by MapName", "Maps", True, False, SQL, Nothing).DataTable
                ' Inserting a row with an empty Guid and an empty name at index 0 gives a first
                ' choice that clears the map. Because ValueMember is MapId, the property gets the
                ' Guid while the name is displayed.
                Dim Row As DataRow = DTab.NewRow
                Row("MapId") = System.Guid.Empty
                Row("MapName") = ""
                DTab.Rows.InsertAt(Row, 0)
                dropDownEditor.DataSource = DTab
                dropDownEditor.ValueMember = "MapId"
                dropDownEditor.DisplayMember = "MapName"
                dropDownEditor.SelectedValue = PropertyGrid.Items(e.Item.Name).Value

            Else
                ' Any other drop-down is only stretched to its cell, and any spin editor gets five
                ' decimal places, so a value such as 0.00125 can be shown and entered.
                If TypeOf e.Editor Is PropertyGridDropDownListEditor Then
                    Dim ed As BaseDropDownListEditorElement = CType(CType(e.Editor, PropertyGridDropDownListEditor).EditorElement, BaseDropDownListEditorElement)
                    ' Returns before Parent.Size is read on an element that has no parent yet,
                    ' leaving it at its own size.
                    If IsNothing(ed.Parent) Then Exit Sub
                    ed.AutoSize = False
                    ed.Size = ed.Parent.Size
                ElseIf TypeOf e.Editor Is PropertyGridSpinEditor Then
                    Dim spinEditorElement As BaseSpinEditorElement = CType(CType(e.Editor, PropertyGridSpinEditor).EditorElement, BaseSpinEditorElement)
                    ' Assumes the spin editor element is a RadSpinElement; otherwise the cast
                    ' throws into the Catch.
                    CType(spinEditorElement, RadSpinElement).DecimalPlaces = 5
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' ReDim with an upper bound of Count gives Count+1 slots. Slot 0 holds "", and the tables fill
    ''' slots 1 to Count. With tables Orders and Items, the array {"", "Orders", "Items"} sorts to
    ''' {"", "Items", "Orders"}, since "" sorts before any non-empty name.
    ''' </summary>
    Private Function GetTables(ByVal DSet As DataSet) As String()

        Dim Tables As String() = Nothing
        Dim x As Integer = 1
        ReDim Tables(DSet.Tables.Count)
        Tables(0) = ""
        For Each DTab As DataTable In DSet.Tables
            Tables(x) = DTab.TableName
            x += 1
        Next
        Array.Sort(Tables)
        Return Tables

    End Function

    ''' <summary>
    ''' Builds the same kind of array from the Table name of each mTable in MBuilder.MTables.
    ''' Duplicate names are kept, and the order follows the current culture rather than Option
    ''' Compare Text.
    ''' </summary>
    Private Function GetTables() As String()

        Dim Tables As String() = Nothing
        Dim x As Integer = 1
        ReDim Tables(MBuilder.MTables.Count)
        Tables(0) = ""
        For Each tableItem As mTable In MBuilder.MTables
            Tables(x) = tableItem.Table
            x += 1
        Next
        Array.Sort(Tables)
        Return Tables

    End Function

    ''' <summary>
    ''' Material names from MBuilder.MMaterials are collected the same way: a blank entry at slot 0,
    ''' the materials after it, then sorted.
    ''' </summary>
    Private Function GetMaterials() As String()

        Dim Materials As String() = Nothing
        Dim x As Integer = 1
        ReDim Materials(MBuilder.MMaterials.Count)
        Materials(0) = ""
        For Each materialItem As mMaterial In MBuilder.MMaterials
            Materials(x) = materialItem.Material
            x += 1
        Next
        Array.Sort(Materials)
        Return Materials

    End Function

    ''' <summary>
    ''' Column names of the given table, with a blank entry first. Columns Z, a and B give {"", "Z",
    ''' "a", "B"}, which sorts under the current culture to {"", "a", "B", "Z"}.
    ''' </summary>
    Private Function GetColumns(ByVal DTab As DataTable) As String()

        Dim Columns As String() = Nothing
        Dim x As Integer = 1
        ReDim Columns(DTab.Columns.Count)
        Columns(0) = ""
        For Each DCol As DataColumn In DTab.Columns
            Columns(x) = DCol.ColumnName
            x += 1
        Next
        Array.Sort(Columns)
        Return Columns

    End Function

End Class
