' Colours the rows of a status grid, builds property stores that show an import, an import
' definition or a column data row in the property grid, and handles add, copy and delete commands
' on the import tree. The three property-store builders share one pattern: they add typed items
' grouped into numbered category strings, clear RadTextBox, and return the store or, after showing
' the exception, Nothing. AddItem, CopyItem and DeleteItem branch on the type of the selected tree
' node's Tag. After changing data they call RefreshDefinition before selecting a node, because the
' tree is rebuilt from the import objects. Option Compare Text makes string comparisons in this
' file case-insensitive.
Option Compare Text
Imports System.ComponentModel
Imports System.Data.Common
Imports System.IO
Imports System.Net.Mail
Imports Telerik.WinControls
Imports Telerik.WinControls.Data
Imports Telerik.WinControls.Keyboard
Imports Telerik.WinControls.RadTreeView
Imports Telerik.WinControls.Themes
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Docking
Imports Telerik.WinControls.UI.Export
Imports DBUtilities.SQL
Imports ImportUtilities2.Import
Imports MetaDataUtilities2
Imports ReportUtilities2.Report
Imports ReportUtilities2
Imports Telerik.WinControls.Primitives
Imports Utilities.Strings

Partial Public Class FormImportExport
    Inherits Telerik.WinControls.UI.RadForm


#Region "FormatCells"

    ''' <summary>
    ''' Recolours every row of RadGridStatus from its Active and Exclrows cells. Example: Active
    ''' True with Exclrows 3 turns the whole row light red; Active True with Exclrows 0 turns it
    ''' white with yellow Sequence and Description cells; Active False turns it light gray.
    ''' </summary>
    Private Sub RadGridStatusFormat()
        Try
            Dim i, j As Integer
            For i = 0 To RadGridStatus.RowCount - 1
                ' The Active cell value is converted to Boolean implicitly, so a value that cannot
                ' convert raises an exception that ends the loop in the Catch below.
                If RadGridStatus.Rows(i).Cells("Active").Value Then
                    If RadGridStatus.Rows(i).Cells("Exclrows").Value > 0 Then

                        ' CustomizeFill and DrawFill are set on each cell so its own BackColor is
                        ' used in place of the theme fill.
                        For j = 0 To RadGridStatus.Columns.Count - 1
                            RadGridStatus.Rows(i).Cells(j).Style.CustomizeFill = True
                            RadGridStatus.Rows(i).Cells(j).Style.DrawFill = True
                            RadGridStatus.Rows(i).Cells(j).Style.BackColor = Color.FromArgb(255, 200, 200)
                        Next
                    Else
                        ' The row is painted white first and the two highlighted cells afterwards;
                        ' in the reverse order the loop would overwrite the yellow.
                        For j = 0 To RadGridStatus.Columns.Count - 1
                            RadGridStatus.Rows(i).Cells(j).Style.CustomizeFill = True
                            RadGridStatus.Rows(i).Cells(j).Style.DrawFill = True
                            RadGridStatus.Rows(i).Cells(j).Style.BackColor = Color.White
                        Next
                        RadGridStatus.Rows(i).Cells("Sequence").Style.CustomizeFill = True
                        RadGridStatus.Rows(i).Cells("Sequence").Style.DrawFill = True
                        RadGridStatus.Rows(i).Cells("Sequence").Style.BackColor = Color.FromArgb(255, 255, 150)
                        RadGridStatus.Rows(i).Cells("Description").Style.CustomizeFill = True
                        RadGridStatus.Rows(i).Cells("Description").Style.DrawFill = True
                        RadGridStatus.Rows(i).Cells("Description").Style.BackColor = Color.FromArgb(255, 255, 150)
                    End If
                Else
                    ' Inactive rows are grayed whatever their Exclrows value.
                    For j = 0 To RadGridStatus.Columns.Count - 1
                        RadGridStatus.Rows(i).Cells(j).Style.CustomizeFill = True
                        RadGridStatus.Rows(i).Cells(j).Style.DrawFill = True
                        RadGridStatus.Rows(i).Cells(j).Style.BackColor = Color.LightGray
                    Next
                End If
            Next
        Catch ex As Exception
            ' An exception stops the loop, so rows already visited keep their new colours and
            ' later rows keep their old ones.
            MsgBox(ex.ToString)
        End Try
    End Sub

#End Region

#Region "PropertyGrid"
    ''' <summary>
    ''' A negative RowIndex exits before the property grid is touched. Otherwise the method reads
    ''' the grid's current store and assigns the same store back to it. The loop leaves DataType
    ''' holding only the FieldName of the last column.
    ''' </summary>
    Private Sub SetPropertyGridValues(RadGrid As RadGridView, RowIndex As Integer)
        Dim DataType As String
        Try
            If RowIndex < 0 Then Exit Sub

            ' SelectedObject is converted to RadPropertyStore here, so a selected object of
            ' another type raises an exception that is shown by the Catch.
            Dim Selected As RadPropertyStore = PropertyGrid.SelectedObject

            For Each Column As GridViewDataColumn In RadGrid.Columns
                DataType = Column.FieldName
            Next

            PropertyGrid.SelectedObject = Selected
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Exposes one Import as a flat property store: its general settings, source and target
    ''' settings, test row counts, log file and script file, then six items for each parameter. The
    ''' numeric prefixes on the category names give the groups a fixed alphabetical order.
    ''' </summary>
    Private Function ImportPropertyStore(Import As ImportUtilities2.Import) As Telerik.WinControls.UI.RadPropertyStore
        Dim PropertyStore = New RadPropertyStore
        Try
            PropertyStore.Add(New PropertyStoreItem(GetType(System.Guid), ("GroupId"), Import.GroupId, "", "01. General"))
            PropertyStore.Add(New PropertyStoreItem(GetType(System.Guid), ("ImportId"), Import.ImportId, "", "01. General"))
            PropertyStore.Add(New PropertyStoreItem(GetType(System.Int32), ("Sequence"), Import.Sequence, "", "01. General"))
            PropertyStore.Add(New PropertyStoreItem(GetType(System.String), ("Import"), Import.Import, "", "01. General"))
            PropertyStore.Add(New PropertyStoreItem(GetType(System.String), ("Description"), Import.Description, "", "01. General"))
            PropertyStore.Add(New PropertyStoreItem(GetType(ImportType), ("Type"), Import.Type, "", "01. General"))
            ' The item is named "Default" although it carries Import.DefaultImport, so any code
            ' reading values back by item name must use "Default".
            PropertyStore.Add(New PropertyStoreItem(GetType(System.Boolean), ("Default"), Import.DefaultImport, "", "01. General"))

            ' Source and target type and format items are declared with the FileType and
            ' FileFormat types rather than String, unlike the free-text fields around them.
            PropertyStore.Add(New PropertyStoreItem(GetType(FileType), ("DBType1"), Import.DBType1, "", "02. Data Source"))

            PropertyStore.Add(New PropertyStoreItem(GetType(FileFormat), ("DBFormat1"), Import.DBFormat1, "", "02. Data Source"))
            PropertyStore.Add(New PropertyStoreItem(GetType(System.String), ("DBName1"), Import.DBName1, "", "02. Data Source"))
            PropertyStore.Add(New PropertyStoreItem(GetType(System.Boolean), ("Mandatory1"), Import.Mandatory1, "", "02. Data Source"))
            PropertyStore.Add(New PropertyStoreItem(GetType(System.Boolean), ("LoadInMemory1"), Import.LoadInMemory1, "", "02. Data Source"))
            PropertyStore.Add(New PropertyStoreItem(GetType(System.String), ("DecimalSymbol1"), Import.DecimalSymbol1, "", "02. Data Source"))
            PropertyStore.Add(New PropertyStoreItem(GetType(System.String), ("Delimiter1"), Import.Delimiter1, "", "02. Data Source"))
            PropertyStore.Add(New PropertyStoreItem(GetType(System.Boolean), ("HeaderRow1"), Import.HeaderRow1, "", "02. Data Source"))

            PropertyStore.Add(New PropertyStoreItem(GetType(FileType), ("DBType2"), Import.DBType2, "", "03. Data Target"))
            PropertyStore.Add(New PropertyStoreItem(GetType(FileFormat), ("DBFormat2"), Import.DBFormat2, "", "03. Data Target"))
            PropertyStore.Add(New PropertyStoreItem(GetType(System.String), ("DBName2"), Import.DBName2, "", "03. Data Target"))
            PropertyStore.Add(New PropertyStoreItem(GetType(System.Boolean), ("Mandatory2"), Import.Mandatory2, "", "03. Data Target"))
            PropertyStore.Add(New PropertyStoreItem(GetType(System.String), ("DecimalSymbol2"), Import.DecimalSymbol2, "", "03. Data Target"))
            PropertyStore.Add(New PropertyStoreItem(GetType(System.String), ("Delimiter2"), Import.Delimiter2, "", "03. Data Target"))
            PropertyStore.Add(New PropertyStoreItem(GetType(System.Boolean), ("HeaderRow2"), Import.HeaderRow2, "", "03. Data Target"))
            PropertyStore.Add(New PropertyStoreItem(GetType(System.Boolean), ("IncludeEmptyTables"), Import.IncludeEmptyTables, "", "03. Data Target"))
            PropertyStore.Add(New PropertyStoreItem(GetType(System.String), ("FileMask"), Import.FileMask, "", "03. Data Target"))

            PropertyStore.Add(New PropertyStoreItem(GetType(System.Int32), ("TestRows1"), Import.TestRows1, "", "04. Test"))
            PropertyStore.Add(New PropertyStoreItem(GetType(System.Int32), ("TestRows2"), Import.TestRows2, "", "04. Test"))

            PropertyStore.Add(New PropertyStoreItem(GetType(System.String), ("LogFileMask"), Import.LogFileMask, "", "05. Log File"))
            PropertyStore.Add(New PropertyStoreItem(GetType(System.String), ("LogFileName"), Import.LogFileName, "", "05. Log File"))
            PropertyStore.Add(New PropertyStoreItem(GetType(System.Boolean), ("LogFileDatabase"), Import.LogFileDatabase, "", "05. Log File"))

            PropertyStore.Add(New PropertyStoreItem(GetType(System.String), ("ScriptFile"), Import.ScriptFile, "", "06. Script File"))

            ' Each parameter gets six String items whose names end in its ParameterId, all in
            ' their own category. Example: ParameterId 3 yields Parameter3, Caption3, Datatype3,
            ' Value3, Description3 and Combo3 under "Parameter 3". Value is typed String whatever
            ' Param.DataType says.
            For Each Param As metaParameter In Import.Parameters
                PropertyStore.Add(New Telerik.WinControls.UI.PropertyStoreItem(GetType(String), "Parameter" & Param.ParameterId.ToString, Param.Parameter, "", "Parameter " & Param.ParameterId.ToString))
                PropertyStore.Add(New Telerik.WinControls.UI.PropertyStoreItem(GetType(String), "Caption" & Param.ParameterId.ToString, Param.Caption, "", "Parameter " & Param.ParameterId.ToString))
                PropertyStore.Add(New Telerik.WinControls.UI.PropertyStoreItem(GetType(String), "Datatype" & Param.ParameterId.ToString, Param.DataType, "", "Parameter " & Param.ParameterId.ToString))
                PropertyStore.Add(New Telerik.WinControls.UI.PropertyStoreItem(GetType(String), "Value" & Param.ParameterId.ToString, Param.Value, "", "Parameter " & Param.ParameterId.ToString))
                PropertyStore.Add(New Telerik.WinControls.UI.PropertyStoreItem(GetType(String), "Description" & Param.ParameterId.ToString, Param.Description, "", "Parameter " & Param.ParameterId.ToString))
                PropertyStore.Add(New Telerik.WinControls.UI.PropertyStoreItem(GetType(String), "Combo" & Param.ParameterId.ToString, Param.Combo, "", "Parameter " & Param.ParameterId.ToString))
            Next

            ' Each builder clears RadTextBox when it creates a store, so the box is emptied
            ' whenever the property grid is given new content.
            Me.RadTextBox.Text = ""

            Return PropertyStore
        Catch ex As Exception
            MsgBox(ex.ToString)
            ' Nothing is returned after the message box, so callers receive no store when building
            ' fails.
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Exposes one ImportDefinition as a property store grouped into General, SQL, Data Source,
    ''' Data Target and Misc. categories.
    ''' </summary>
    Private Function ImportDefinitionPropertyStore(ImportDefinition As ImportUtilities2.ImportDefinition) As Telerik.WinControls.UI.RadPropertyStore
        Try
            Dim PropertyStore = New RadPropertyStore

            PropertyStore.Add(New PropertyStoreItem(GetType(System.Guid), ("ImportId"), ImportDefinition.ImportId, "", "01. General"))
            PropertyStore.Add(New PropertyStoreItem(GetType(System.Guid), ("TableId"), ImportDefinition.TableId, "", "01. General"))
            PropertyStore.Add(New PropertyStoreItem(GetType(System.Guid), ("sTableId"), ImportDefinition.sTableId, "", "01. General"))
            PropertyStore.Add(New PropertyStoreItem(GetType(System.Int32), ("Sequence"), ImportDefinition.Sequence, "", "01. General"))
            PropertyStore.Add(New PropertyStoreItem(GetType(System.String), ("Description"), ImportDefinition.Description, "", "01. General"))

            PropertyStore.Add(New PropertyStoreItem(GetType(System.String), ("SQL"), ImportDefinition.SQL, "", "02. SQL"))
            PropertyStore.Add(New PropertyStoreItem(GetType(SQLType), ("SQLType"), ImportDefinition.SQLType, "", "02. SQL"))
            PropertyStore.Add(New PropertyStoreItem(GetType(SQLSource), ("SQLSource"), ImportDefinition.SQLSource, "", "02. SQL"))
            PropertyStore.Add(New PropertyStoreItem(GetType(System.String), ("SQLDirect"), ImportDefinition.SQLDirect, "", "02. SQL"))

            PropertyStore.Add(New PropertyStoreItem(GetType(System.String), ("Table1"), ImportDefinition.Table1, "", "03. Data Source"))
            PropertyStore.Add(New PropertyStoreItem(GetType(System.Int32), ("Skip"), ImportDefinition.Skip, "", "03. Data Source"))
            PropertyStore.Add(New PropertyStoreItem(GetType(System.Int32), ("Rownum"), ImportDefinition.Rownum, "", "03. Data Source"))
            PropertyStore.Add(New PropertyStoreItem(GetType(System.String), ("Filter"), ImportDefinition.Filter, "", "03. Data Source"))

            PropertyStore.Add(New PropertyStoreItem(GetType(System.String), ("Table2"), ImportDefinition.Table2, "", "04. Data Target"))
            PropertyStore.Add(New PropertyStoreItem(GetType(System.Boolean), ("Distinct"), ImportDefinition.Distinct, "", "04. Data Target"))
            PropertyStore.Add(New PropertyStoreItem(GetType(System.String), ("KeyValues"), ImportDefinition.KeyValues, "", "04. Data Target"))
            ' Mapning is kept as the MapningType value, not as a string.
            PropertyStore.Add(New PropertyStoreItem(GetType(MapningType), ("Mapning"), ImportDefinition.Mapning, "", "04. Data Target"))

            PropertyStore.Add(New PropertyStoreItem(GetType(System.Boolean), ("IgnoreMissingValues"), ImportDefinition.IgnoreMissingValues, "", "05. Misc."))
            PropertyStore.Add(New PropertyStoreItem(GetType(System.Boolean), ("LogOverwrites"), ImportDefinition.LogOverwrites, "", "05. Misc."))
            PropertyStore.Add(New PropertyStoreItem(GetType(System.Int32), ("RowCount1"), ImportDefinition.RowCount1, "", "05. Misc."))
            PropertyStore.Add(New PropertyStoreItem(GetType(System.Int32), ("RowCount2"), ImportDefinition.RowCount2, "", "05. Misc."))
            ' The item name "Exclrows" is spelled the same as the status grid column tested in
            ' RadGridStatusFormat.
            PropertyStore.Add(New PropertyStoreItem(GetType(System.Int32), ("Exclrows"), ImportDefinition.ExclRows, "", "05. Misc."))
            PropertyStore.Add(New PropertyStoreItem(GetType(System.Boolean), ("Active"), ImportDefinition.Active, "", "05. Misc."))

            Me.RadTextBox.Text = ""

            Return PropertyStore
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Exposes one column definition held in a DataRow. Most fields pass through nz with a second
    ''' argument matching the item type: 0 for Sequence, Char1 and Char2, an empty string for text
    ''' fields, -1 for DecimalPlaces and False for Required and Active. TableId, ColumnId, Value,
    ''' MinValue, MaxValue, NullValue and Factor are passed straight from the row.
    ''' </summary>
    Private Function ImportColumnPropertyStore(DRow As DataRow) As Telerik.WinControls.UI.RadPropertyStore
        Try
            Dim PropertyStore = New RadPropertyStore

            ' DataRow lookups by name throw when the row's table lacks that column, so a row from
            ' a table without every listed column produces the message box and Nothing.
            PropertyStore.Add(New PropertyStoreItem(GetType(System.Guid), ("TableId"), DRow("TableId"), "", "01. General"))
            PropertyStore.Add(New PropertyStoreItem(GetType(System.Guid), ("ColumnId"), DRow("ColumnId"), "", "01. General"))
            PropertyStore.Add(New PropertyStoreItem(GetType(System.Int32), ("Sequence"), nz(DRow("Sequence"), 0), "", "01. General"))
            PropertyStore.Add(New PropertyStoreItem(GetType(System.String), ("Column"), nz(DRow("Column"), ""), "", "01. General"))
            PropertyStore.Add(New PropertyStoreItem(GetType(System.String), ("Caption"), nz(DRow("Caption"), ""), "", "01. General"))
            PropertyStore.Add(New PropertyStoreItem(GetType(System.String), ("Unit"), nz(DRow("Unit"), ""), "", "01. General"))

            PropertyStore.Add(New PropertyStoreItem(GetType(System.String), ("DataExpr"), nz(DRow("DataExpr"), ""), "", "02. Data"))
            PropertyStore.Add(New PropertyStoreItem(GetType(System.String), ("DataExpr2"), nz(DRow("DataExpr2"), ""), "", "02. Data"))
            PropertyStore.Add(New PropertyStoreItem(GetType(System.String), ("DataExpr3"), nz(DRow("DataExpr3"), ""), "", "02. Data"))
            ' Value, the filter limits and Factor are typed Object because their data type is not
            ' fixed by this method.
            PropertyStore.Add(New PropertyStoreItem(GetType(System.Object), ("Value"), DRow("Value"), "", "02. Data"))

            PropertyStore.Add(New PropertyStoreItem(GetType(System.Object), ("MinValue"), DRow("MinValue"), "", "03. Filter"))
            PropertyStore.Add(New PropertyStoreItem(GetType(System.Object), ("MaxValue"), DRow("MaxValue"), "", "03. Filter"))
            PropertyStore.Add(New PropertyStoreItem(GetType(System.Object), ("NullValue"), DRow("NullValue"), "", "03. Filter"))

            PropertyStore.Add(New PropertyStoreItem(GetType(System.Object), ("Factor"), DRow("Factor"), "", "04. Scale and Precision"))
            PropertyStore.Add(New PropertyStoreItem(GetType(System.Int32), ("DecimalPlaces"), nz(DRow("DecimalPlaces"), -1), "", "04. Scale and Precision"))

            PropertyStore.Add(New PropertyStoreItem(GetType(System.Int32), ("Char1"), nz(DRow("Char1"), 0), "", "05. Characters"))
            PropertyStore.Add(New PropertyStoreItem(GetType(System.Int32), ("Char2"), nz(DRow("Char2"), 0), "", "05. Characters"))
            PropertyStore.Add(New PropertyStoreItem(GetType(System.String), ("RemChars"), nz(DRow("RemChars"), ""), "", "05. Characters"))
            PropertyStore.Add(New PropertyStoreItem(GetType(System.String), ("ValueMapper"), nz(DRow("ValueMapper"), ""), "", "05. Characters"))

            PropertyStore.Add(New PropertyStoreItem(GetType(System.Boolean), ("Required"), nz(DRow("Required"), False), "", "06. Misc."))
            PropertyStore.Add(New PropertyStoreItem(GetType(System.Boolean), ("Active"), nz(DRow("Active"), False), "", "06. Misc."))

            Me.RadTextBox.Text = ""

            Return PropertyStore
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function
#End Region

#Region "Context Menu"

    ''' <summary>
    ''' Each time this form gains focus it stores itself in cFormImportExport, so code reaching the
    ''' form through that variable gets the instance focused most recently.
    ''' </summary>
    Private Sub FormImportExport_GotFocus(sender As Object, e As System.EventArgs) Handles Me.GotFocus
        cFormImportExport = Me
    End Sub

    Private Sub FormImportExport_MouseClick(sender As Object, e As MouseEventArgs) Handles Me.MouseClick
    End Sub

    ''' <summary>
    ''' Adds a new definition with a fresh Guid to the import behind the selected node: the node's
    ''' own Import, or the parent's Import when a definition is selected. Other tag types do
    ''' nothing. With no node selected, Node.Tag throws and the message box shows the error.
    ''' </summary>
    Public Sub AddItem()
        Try
            Dim Node As RadTreeNode = Me.ImportTreeView.SelectedNode

            If TypeOf Node.Tag Is ImportUtilities2.Import Then
                Dim _Import As ImportUtilities2.Import = Node.Tag
                _Import.ImportDefinitions.Add(New ImportUtilities2.ImportDefinition(_Import, Guid.NewGuid))
                ' The tree is rebuilt before selecting, so the selection targets the refreshed
                ' nodes rather than stale ones.
                RefreshDefinition()
                Try
                    ' Selects the first child of the second root node; if the tree has fewer
                    ' nodes, the exception is ignored and the selection is left as the refresh
                    ' left it.
                    Me.ImportTreeView.Nodes(1).Nodes(0).Selected = True
                Catch ex As Exception
                End Try
            ElseIf TypeOf Node.Tag Is ImportUtilities2.ImportDefinition Then
                ' A definition node's parent is expected to carry the Import; any other parent tag
                ' makes the assignment fail and reach the outer Catch.
                Dim _Import As ImportUtilities2.Import = Node.Parent.Tag
                _Import.ImportDefinitions.Add(New ImportUtilities2.ImportDefinition(_Import, Guid.NewGuid))
                RefreshDefinition()
                Try
                    Me.ImportTreeView.Nodes(1).Nodes(0).Selected = True
                Catch ex As Exception
                End Try
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Only definition nodes are copied; Import nodes and other tags leave the tree unchanged.
    ''' After the refresh, the node found by the copy's TableId is selected; if FindNode returns
    ''' Nothing, the selection is left as the refresh set it.
    ''' </summary>
    Public Sub CopyItem()
        Try
            Dim Node As RadTreeNode = Me.ImportTreeView.SelectedNode

            If TypeOf Node.Tag Is ImportUtilities2.Import Then

            ElseIf TypeOf Node.Tag Is ImportUtilities2.ImportDefinition Then
                Dim Copy As ImportUtilities2.ImportDefinition = CType(Node.Tag, ImportUtilities2.ImportDefinition).Copy
                RefreshDefinition()
                Dim found = FindNode(Me.ImportTreeView, Copy.TableId)
                If Not IsNothing(found) Then
                    found.Selected = True
                End If
            Else

            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the selected import or definition after a Yes/No confirmation; answering No, or
    ''' selecting a node with any other tag, changes nothing.
    ''' </summary>
    Public Sub DeleteItem()
        Try
            Dim Node As RadTreeNode = Me.ImportTreeView.SelectedNode

            If TypeOf Node.Tag Is ImportUtilities2.Import Then
                Dim _Import As ImportUtilities2.Import = Node.Tag
                If MessageBox.Show("Delete " & _Import.Import & "?", "", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                    _Import.Delete()
                    ' Deleting the whole import closes the form instead of refreshing, since the
                    ' tree's root object no longer exists.
                    Me.Close()
                End If
            ElseIf TypeOf Node.Tag Is ImportUtilities2.ImportDefinition Then
                Dim ImportDef As ImportUtilities2.ImportDefinition = Node.Tag
                If MessageBox.Show("Delete " & ImportDef.Description & "?", "", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                    ' A deleted definition is removed before RefreshDefinition, so the rebuilt
                    ' tree no longer lists it, and the first definition node is then selected if
                    ' it exists.
                    ImportDef.Delete()
                    RefreshDefinition()
                    Try
                        Me.ImportTreeView.Nodes(1).Nodes(0).Selected = True
                    Catch ex As Exception
                    End Try
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

#End Region
End Class
