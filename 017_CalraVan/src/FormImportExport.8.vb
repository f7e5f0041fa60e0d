' Wires up the property grid that edits the import selected in the tree, and saves the grid's
' values back into the import objects. EditorRequired picks an editor type from the grid item's
' name. EditorInitialized then sizes that editor and fills its choice lists from the current
' Import's definitions, metadata or loaded data set. ItemFormatting shows descriptions in place of
' stored ids. Every value change runs FillTextEditor and then Save. Save looks at what the
' selected tree node holds and copies grid and toolbar values into the matching object before
' saving it. Option Compare Text makes the name tests below with = ignore case, but StartsWith and
' List.Sort do not follow this setting.
Option Compare Text
Option Explicit On

Imports System.Data.SqlClient
Imports Microsoft.Win32
Imports Telerik.WinControls
Imports Telerik.WinControls.UI

Imports MetaDataUtilities2.MetaData
Imports Utilities
Imports MetaDataUtilities2
Imports DBUtilities
Imports ImportUtilities2
Imports ImportUtilities2.Import
Imports ImportUtilities2.DataMapper
Imports SystemUtilities2


Partial Public Class FormImportExport
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub PropertyGrid_EditorInitialized(sender As Object, e As PropertyGridItemEditorInitializedEventArgs) Handles PropertyGrid.EditorInitialized
        Dim value As String
        Try

            ' Both file names and the log file name get a browse editor. CheckFileExists is turned
            ' off, so a name that does not exist yet can be chosen as a target.
            If e.Item.Name = "DBName1" Or e.Item.Name = "DBName2" Or e.Item.Name = "LogFileName" Then
                value = e.Editor.Value
                ' These casts assume the grid supplied the editor type chosen in EditorRequired or
                ' by its own default. A mismatch throws and ends up in the message box below.
                Dim browseEditor As PropertyGridBrowseEditor = CType(e.Editor, PropertyGridBrowseEditor)
                Dim itemElement As RadBrowseEditorElement = CType(browseEditor.EditorElement, RadBrowseEditorElement)
                ' Customize the PropertyGridBrowseEditor.
                itemElement.AutoSize = False
                ' With AutoSize off, the editor is stretched to the size of its grid cell. Each
                ' branch below repeats this.
                itemElement.Size = itemElement.Parent.Size
                itemElement.DialogType = BrowseEditorDialogType.OpenFileDialog
                DirectCast(itemElement.Dialog, System.Windows.Forms.OpenFileDialog).CheckFileExists = False
            ElseIf e.Item.Name = "DBType1" Or e.Item.Name = "DBType2" Then
                Dim dropDownEditor As PropertyGridDropDownListEditor = CType(e.Editor, PropertyGridDropDownListEditor)
                Dim itemElement As BaseDropDownListEditorElement = CType(dropDownEditor.EditorElement, BaseDropDownListEditorElement)
                ' Customize the PropertyGridDropDownListEditor.
                itemElement.AutoSize = False
                itemElement.Size = itemElement.Parent.Size
                itemElement.DropDownSizingMode = SizingMode.UpDownAndRightBottom
            ElseIf e.Item.Name = "DBFormat1" Or e.Item.Name = "DBFormat2" Then
                Dim dropDownEditor As PropertyGridDropDownListEditor = CType(e.Editor, PropertyGridDropDownListEditor)
                Dim itemElement As BaseDropDownListEditorElement = CType(dropDownEditor.EditorElement, BaseDropDownListEditorElement)
                ' Customize the PropertyGridDropDownListEditor.
                itemElement.AutoSize = False
                itemElement.Size = itemElement.Parent.Size
                itemElement.DropDownSizingMode = SizingMode.UpDownAndRightBottom
            ElseIf e.Item.Name.StartsWith("Datatype") Then
                Dim dropDownEditor As PropertyGridDropDownListEditor = CType(e.Editor, PropertyGridDropDownListEditor)
                Dim itemElement As BaseDropDownListEditorElement = CType(dropDownEditor.EditorElement, BaseDropDownListEditorElement)
                ' Customize the PropertyGridDropDownListEditor.
                itemElement.AutoSize = False
                itemElement.Size = itemElement.Parent.Size
                itemElement.DropDownSizingMode = SizingMode.UpDownAndRightBottom
                itemElement.DataSource = New String() {"", "Boolean", "Integer", "Single", "Double", "Date", "String", "String(MAX)", "Geometry", "Guid"}
            ElseIf e.Item.Name = "sTableId" Then
                Dim dropDownEditor As PropertyGridDropDownListEditor = CType(e.Editor, PropertyGridDropDownListEditor)
                Dim itemElement As BaseDropDownListEditorElement = CType(dropDownEditor.EditorElement, BaseDropDownListEditorElement)
                ' Customize the PropertyGridDropDownListEditor.
                itemElement.AutoSize = False
                itemElement.Size = itemElement.Parent.Size
                itemElement.DropDownSizingMode = SizingMode.UpDownAndRightBottom
                ' A DataTable is used so the drop-down can show Description while storing the Guid
                ' TableId as its value.
                Dim dt As New DataTable
                dt.Columns.Add("TableId", GetType(Guid))
                dt.Columns.Add("Description", GetType(String))
                ' The blank row keyed by Guid.Empty comes first so the field can be cleared. After
                ' it, only definitions whose SQLType works out above 0 are offered.
                AddDataRow(dt, Guid.Empty, "")
                For Each dr In Import.DefinitionTab.Rows
                    If nz(dr("SQLType"), 0) > 0 Then
                        AddDataRow(dt, dr("TableId"), dr("Description"))
                    End If
                Next
                itemElement.ValueMember = "TableId"
                itemElement.DisplayMember = "Description"
                itemElement.DataSource = dt
                ' The editor opens on the value already stored for this item.
                itemElement.SelectedValue = PropertyGrid.Items(e.Item.Name).Value
            ElseIf e.Item.Name = "Table1" Then
                Dim dropDownEditor As PropertyGridDropDownListEditor = CType(e.Editor, PropertyGridDropDownListEditor)
                Dim itemElement As BaseDropDownListEditorElement = CType(dropDownEditor.EditorElement, BaseDropDownListEditorElement)
                ' Customize the PropertyGridDropDownListEditor.
                itemElement.AutoSize = False
                itemElement.DropDownStyle = RadDropDownStyle.DropDownList
                itemElement.AutoCompleteMode = AutoCompleteMode.Append
                itemElement.Size = itemElement.Parent.Size
                itemElement.DropDownSizingMode = SizingMode.UpDownAndRightBottom

                Dim lst As New List(Of String)
                lst.Add("")
                ' For these import types, the source tables come from the metadata of database 1.
                ' For all other types they come from the tables of the data set already loaded
                ' into DSet1.
                If Import.Type = ImportType.SQLInsert _
                    Or Import.Type = ImportType.LoadFiles _
                    Or Import.Type = ImportType.LoadFilesXML _
                    Or Import.Type = ImportType.LoadZip _
                    Or Import.Type = ImportType.SQLDeleteInsert _
                    Or Import.Type = ImportType.DataMapper _
                    Or Import.Type = ImportType.Vector Then
                    If Not IsNothing(Import.MetaDB1) Then
                        For Each t In Import.MetaDB1.metaDBTables
                            lst.Add(t.DBTable)
                        Next
                    End If
                Else
                    If Not IsNothing(Import.DSet1) Then
                        If Import.Type = ImportType.ExcelOpenXML Then
                            ' This extra choice is offered only for ExcelOpenXML, alongside the
                            ' individual sheet tables.
                            lst.Add(" All Sheets ...")
                        End If
                        For Each dt As DataTable In Import.DSet1.Tables
                            lst.Add(dt.TableName)
                        Next
                    End If
                End If
                ' The blank entry stays first after sorting, since an empty string sorts before
                ' any non-empty one.
                lst.Sort()
                itemElement.DataSource = lst
                itemElement.SelectedValue = PropertyGrid.Items(e.Item.Name).Value
            ElseIf e.Item.Name = "Table2" Then
                Dim dropDownEditor As PropertyGridDropDownListEditor = CType(e.Editor, PropertyGridDropDownListEditor)
                Dim itemElement As BaseDropDownListEditorElement = CType(dropDownEditor.EditorElement, BaseDropDownListEditorElement)
                ' Customize the PropertyGridDropDownListEditor.
                itemElement.AutoSize = False
                itemElement.Size = itemElement.Parent.Size
                itemElement.DropDownSizingMode = SizingMode.UpDownAndRightBottom
                Dim tables As New List(Of String)
                tables.Add("")
                ' Here the choices are the tables of database 2. Only those tables are sorted, so
                ' the blank entry stays first.
                If Not IsNothing(Import.MetaDB2) Then
                    For Each t In Import.MetaDB2.metaDBTables
                        tables.Add(t.DBTable)
                    Next
                    tables.Sort()
                End If
                itemElement.DataSource = tables
                itemElement.SelectedValue = PropertyGrid.Items(e.Item.Name).Value


            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' This runs before EditorInitialized and chooses the editor class that the casts there expect.
    ''' The DBType and DBFormat items are not handled here, so the grid's default editor is used for
    ''' them.
    ''' </summary>
    Private Sub PropertyGrid_EditorRequired(sender As Object, e As PropertyGridEditorRequiredEventArgs) Handles PropertyGrid.EditorRequired
        Try

            If e.Item.Name = "DBName1" Or e.Item.Name = "DBName2" Or e.Item.Name = "LogFileName" Then
                e.EditorType = GetType(PropertyGridBrowseEditor)
            ElseIf e.Item.Name.StartsWith("Datatype") Then
                e.EditorType = GetType(PropertyGridDropDownListEditor)
            ElseIf e.Item.Name = "sTableId" _
                Then
                e.EditorType = GetType(PropertyGridDropDownListEditor)
            ElseIf e.Item.Name = "Table1" _
                Then
                e.EditorType = GetType(PropertyGridDropDownListEditor)
            ElseIf e.Item.Name = "Table2" _
                Then
                e.EditorType = GetType(PropertyGridDropDownListEditor)
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try

    End Sub
    ''' <summary>
    ''' The sTableId value is a Guid, so the displayed text is swapped for the matching definition's
    ''' Description.
    ''' </summary>
    Private Sub PropertyGrid_ItemFormatting(sender As Object, e As PropertyGridItemFormattingEventArgs) Handles PropertyGrid.ItemFormatting

        ' Change the item Text
        Dim x As String = ""
        Try
            If e.Item.Name = "sTableId" Then
                Dim element As PropertyGridItemElement = CType(e.VisualElement, PropertyGridItemElement)
                Dim item As PropertyGridItem = CType(e.Item, PropertyGridItem)

                ' The filter is built by concatenating the Guid text into a DataTable expression.
                ' An id with no matching row shows as blank.
                Dim rows As DataRow() = Import.DefinitionTab.Select("TableId='" & item.Value.ToString & "'")

                If rows.Length > 0 Then
                    element.ValueElement.Text = rows(0)("Description")
                Else
                    element.ValueElement.Text = ""
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Every edit is saved straight away. FillTextEditor runs first with the changed item.
    ''' </summary>
    Private Sub PropertyGrid_PropertyValueChanged(sender As Object, e As PropertyGridItemValueChangedEventArgs) Handles PropertyGrid.PropertyValueChanged
        FillTextEditor(e.Item)
        Save()
    End Sub
    ''' <summary>
    ''' Saving is driven by the Tag of the selected tree node. An Import, an ImportDefinition and an
    ''' ImportColumn each take a different path. Any other kind of Tag saves nothing.
    ''' </summary>
    Public Sub Save()
        Dim n As RadTreeNode
        Dim selectedImport As Import

        Dim definition As ImportDefinition
        Dim column As ImportColumn

        Try
            ' While the form is being populated, value changes must not write half-loaded values
            ' back.
            If IsLoading Then Exit Sub
            n = Me.ImportTreeView.SelectedNode
            If TypeOf (n.Tag) Is Import Then
                selectedImport = n.Tag
                ' GetImportPropertyStore already saves the import once. The toolbar controls' DB
                ' type and name are then written over the values just read from the grid, and the
                ' import is saved again. This makes the toolbar the last word for these four
                ' fields.
                GetImportPropertyStore(Me.PropertyGrid.SelectedObject, selectedImport)
                selectedImport.DBType1 = DBType1.SelectedValue
                selectedImport.DBName1 = DBName1.Text
                selectedImport.DBType2 = DBType2.SelectedValue
                selectedImport.DBName2 = DBName2.Text
                ' FormParameters.GetValues(999) is called before the second save.
                FormParameters.GetValues(999)
                selectedImport.Save()
                cFormMain.Message("")
            ElseIf TypeOf (n.Tag) Is ImportDefinition Then
                ' A definition's node sits under its Import's node. The parent import gets the
                ' toolbar's database settings and is saved before the definition's own grid values
                ' are read.
                With CType(n.Parent.Tag, Import)
                    .DBType1 = DBType1.SelectedValue
                    .DBName1 = DBName1.Text
                    .DBType2 = DBType2.SelectedValue
                    .DBName2 = DBName2.Text
                    .Save()
                End With
                definition = n.Tag
                GetImportDefinitionPropertyStore(Me.PropertyGrid.SelectedObject, definition)
                ' The tree window is focused before the node text is refreshed from the new
                ' Description.
                Me.ImportTreeWindow.Select()
                Me.RadDock.ActivateWindow(Me.ImportTreeWindow)
                n.Text = definition.Description
                ' After the definition has been updated, DataMapperSave and FormatNode are run on
                ' it.
                DataMapperSave()
                FormatNode(n)

            ElseIf TypeOf (n.Tag) Is ImportColumn Then
                ' For a column, no grid values are copied here. The column object is saved as it
                ' stands.
                column = n.Tag
                column.Save()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' The store's items are read by fixed names that must match the grid items' names. Each value
    ''' is assigned straight to the Import property of the same meaning, with no checks.
    ''' </summary>
    Public Sub GetImportPropertyStore(ByVal ps As RadPropertyStore, ByVal Import As Import)
        Dim p As metaParameter
        Try
            ' If any read or assignment throws, the copy stops part-way, the fields after it keep
            ' their old values, and Import.Save is skipped. Only the message box reports it.
            Import.GroupId = ps("GroupId").Value
            Import.ImportId = ps("ImportId").Value
            Import.Sequence = ps("Sequence").Value
            Import.Import = ps("Import").Value
            Import.Description = ps("Description").Value
            Import.Type = ps("Type").Value
            Import.TestRows1 = ps("TestRows1").Value
            Import.TestRows2 = ps("TestRows2").Value
            Import.DefaultImport = ps("Default").Value

            Import.DBType1 = ps("DBType1").Value
            Import.DBFormat1 = ps("DBFormat1").Value
            Import.DBName1 = ps("DBName1").Value
            Import.Mandatory1 = ps("Mandatory1").Value
            Import.LoadInMemory1 = ps("LoadInMemory1").Value
            Import.DecimalSymbol1 = ps("DecimalSymbol1").Value
            Import.Delimiter1 = ps("Delimiter1").Value
            Import.HeaderRow1 = ps("HeaderRow1").Value

            Import.DBType2 = ps("DBType2").value
            Import.DBFormat2 = ps("DBFormat2").value
            Import.DBName2 = ps("DBName2").Value
            Import.Mandatory2 = ps("Mandatory2").Value
            Import.DecimalSymbol2 = ps("DecimalSymbol2").Value
            Import.Delimiter2 = ps("Delimiter2").Value
            Import.HeaderRow2 = ps("HeaderRow2").value
            Import.IncludeEmptyTables = ps("IncludeEmptyTables").Value
            Import.FileMask = ps("FileMask").Value
            Import.LogFileMask = ps("LogFileMask").Value
            Import.LogFileName = ps("LogFileName").Value
            Import.LogFileDatabase = ps("LogFileDatabase").Value
            Import.ScriptFile = ps("ScriptFile").Value

            ' Parameter items carry their ParameterId as a suffix, for example "Value3" or
            ' "Description3". This keeps them apart from each other and from the import's own
            ' "Description" item.
            For Each p In Import.Parameters
                p.Parameter = ps("Parameter" & p.ParameterId.ToString).Value
                p.Caption = ps("Caption" & p.ParameterId.ToString).Value
                p.DataType = ps("Datatype" & p.ParameterId.ToString).Value
                p.Value = ps("Value" & p.ParameterId.ToString).Value
                p.Description = ps("Description" & p.ParameterId.ToString).Value
                p.Combo = ps("Combo" & p.ParameterId.ToString).Value
            Next
            ' The import is saved at the end of the copy. This is why Save's Import path persists
            ' the object twice.
            Import.Save()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


End Class
