' Runs the import side of the import/export form through three views: the import tree, the status
' grid and the property grid. Selecting a tree node sends its Tag, by type, to the input window,
' the status window or the data mapper. Checking a definition node saves its Active flag. Test
' runs the selected definition through loading and then either conversion or direct SQL, and shows
' the input, the output and the log. LoadNode saves the property grid's group expansion and
' selected item before it swaps SelectedObject, and restores them afterwards through the
' GridGroupsExpanded array and count. Option Compare Text makes the string comparisons below
' case-insensitive.
Option Compare Text

Imports System.Data.SqlClient
Imports DBUtilities
Imports LogUtilities
Imports MailUtilities
Imports MailUtilities3
Imports MapUtilities
Imports MapUtilities2
Imports MetaDataUtilities2
Imports SegYUtilities
Imports SharpMap.CoordinateSystems.Projections
Imports SharpMap.Data.Providers
Imports SharpMap.Layers
Imports SQLUtilities
Imports SystemUtilities2
Imports Telerik.WinControls.Data
Imports Telerik.WinControls.Primitives
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Docking
Imports Utilities

Partial Public Class FormImportExport

    Inherits Telerik.WinControls.UI.RadForm


    ''' <summary>
    ''' Only nodes whose Tag is an ImportDefinition react. The new checked state becomes the
    ''' definition's Active flag and is saved at once. The property grid gets a fresh store so it
    ''' shows the new value, FormatNode restyles the node, and focus returns to the tree.
    ''' </summary>
    Private Sub ImportTreeView_NodeCheckedChanged(sender As Object, e As TreeNodeCheckedEventArgs) Handles ImportTreeView.NodeCheckedChanged
        Try
            Dim Node As RadTreeNode = e.Node
            If TypeOf Node.Tag Is ImportUtilities2.ImportDefinition Then
                Dim ImportDefinition As ImportUtilities2.ImportDefinition = Node.Tag
                ImportDefinition.Active = Node.Checked
                ImportDefinition.Save()
                PropertyGrid.SelectedObject = ImportDefinitionPropertyStore(ImportDefinition)
                FormatNode(Node)
                ImportTreeWindow.Focus()
                ImportTreeView.Select()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The columns are cleared first, so calling this again does not add duplicates.
    ''' AutoGenerateColumns is off, so only the columns added here appear, whatever fields the bound
    ''' objects expose.
    ''' </summary>
    Public Sub LoadStatus()
        Try
            RadGridStatus.ReadOnly = False
            RadGridStatus.Columns.Clear()
            RadGridStatus.AutoGenerateColumns = False
            RadGridStatus.ShowGroupPanel = False
            RadGridStatus.AllowAddNewRow = False
            RadGridStatus.AllowDeleteRow = False
            RadGridStatus.TableElement.GroupHeaderHeight = 22
            RadGridStatus.TableElement.TableHeaderHeight = 22
            RadGridStatus.TableElement.RowHeight = 22

            ' The grid itself is editable, and ReadOnly is set per column. Sequence has ReadOnly
            ' False, and SQLType and Active keep the default, so these three are the cells a user
            ' can change.
            RadGridStatus.Columns.Add("Sequence", "Sequence", "Sequence")
            RadGridStatus.Columns("Sequence").MinWidth = 50
            RadGridStatus.Columns("Sequence").MaxWidth = 50
            RadGridStatus.Columns("Sequence").ReadOnly = False
            RadGridStatus.Columns("Sequence").DataType = System.Type.GetType("System.Int32")
            RadGridStatus.Columns("Sequence").TextAlignment = ContentAlignment.MiddleRight

            RadGridStatus.Columns.Add("Description", "Description", "Description")
            RadGridStatus.Columns("Description").ReadOnly = True
            RadGridStatus.Columns("Description").MinWidth = 150
            RadGridStatus.Columns("Description").MaxWidth = 750

            ' SQLType appears as a combo box: the cell stores the integer code and displays the
            ' matching Description. SQLTypeTab is a form-level field that is rebuilt on each call.
            ' Codes 7 and 9 are absent, so a row holding one of those codes finds no display
            ' entry.
            Dim Column1 As New GridViewComboBoxColumn()
            Column1.FieldName = "SQLType"
            Column1.Name = "SQLType"
            SQLTypeTab = New DataTable
            SQLTypeTab.Columns.Add("SQLType", GetType(System.Int32))
            SQLTypeTab.Columns.Add("Description", GetType(System.String))
            AddDataRow(SQLTypeTab, 0, "Action")
            AddDataRow(SQLTypeTab, 1, "Insert")
            AddDataRow(SQLTypeTab, 2, "InsertIfMissing")
            AddDataRow(SQLTypeTab, 3, "OverWrite")
            AddDataRow(SQLTypeTab, 4, "OverWriteIfNull")
            AddDataRow(SQLTypeTab, 5, "OverWriteDelete")
            AddDataRow(SQLTypeTab, 6, "BulkInsert")
            AddDataRow(SQLTypeTab, 8, "SQLDirect")
            AddDataRow(SQLTypeTab, 10, "Check")
            AddDataRow(SQLTypeTab, 20, "Requirement")
            Column1.DataSource = SQLTypeTab
            Column1.ValueMember = "SQLType"
            Column1.DisplayMember = "Description"
            RadGridStatus.Columns.Add(Column1)
            RadGridStatus.Columns("SQLType").MinWidth = 140
            RadGridStatus.Columns("SQLType").MaxWidth = 140

            Dim ColumnActive As New GridViewCheckBoxColumn("Active", "Active")
            RadGridStatus.Columns.Add(ColumnActive)
            RadGridStatus.Columns("Active").MinWidth = 70
            RadGridStatus.Columns("Active").MaxWidth = 70
            RadGridStatus.Columns("Active").DataType = System.Type.GetType("System.Boolean")
            RadGridStatus.Columns("Active").TextAlignment = ContentAlignment.MiddleCenter

            RadGridStatus.Columns.Add("RowCount1", "RowCount1", "RowCount1")
            RadGridStatus.Columns("RowCount1").MinWidth = 90
            RadGridStatus.Columns("RowCount1").MaxWidth = 90
            RadGridStatus.Columns("RowCount1").ReadOnly = True
            RadGridStatus.Columns("RowCount1").DataType = System.Type.GetType("System.Int32")
            RadGridStatus.Columns("RowCount1").TextAlignment = ContentAlignment.MiddleRight

            RadGridStatus.Columns.Add("RowCount2", "RowCount2", "RowCount2")
            RadGridStatus.Columns("RowCount2").MinWidth = 90
            RadGridStatus.Columns("RowCount2").MaxWidth = 90
            RadGridStatus.Columns("RowCount2").ReadOnly = True
            RadGridStatus.Columns("RowCount2").DataType = System.Type.GetType("System.Int32")
            RadGridStatus.Columns("RowCount2").TextAlignment = ContentAlignment.MiddleRight

            RadGridStatus.Columns.Add("UpdatedRows", "UpdatedRows", "UpdatedRows")
            RadGridStatus.Columns("UpdatedRows").MinWidth = 90
            RadGridStatus.Columns("UpdatedRows").MaxWidth = 90
            RadGridStatus.Columns("UpdatedRows").ReadOnly = True
            RadGridStatus.Columns("UpdatedRows").DataType = System.Type.GetType("System.Int32")
            RadGridStatus.Columns("UpdatedRows").TextAlignment = ContentAlignment.MiddleRight

            RadGridStatus.Columns.Add("ExclRows", "ExclRows", "ExclRows")
            RadGridStatus.Columns("Exclrows").MinWidth = 90
            RadGridStatus.Columns("Exclrows").MaxWidth = 90
            RadGridStatus.Columns("Exclrows").ReadOnly = True
            RadGridStatus.Columns("Exclrows").DataType = System.Type.GetType("System.Int32")
            RadGridStatus.Columns("Exclrows").TextAlignment = ContentAlignment.MiddleRight

            RadGridStatus.Columns.Add("Progress", "Progress", "Progress")
            RadGridStatus.Columns("Progress").MinWidth = 70
            RadGridStatus.Columns("Progress").MaxWidth = 70
            RadGridStatus.Columns("Progress").ReadOnly = True
            RadGridStatus.Columns("Progress").DataType = System.Type.GetType("System.String")
            RadGridStatus.Columns("Progress").TextAlignment = ContentAlignment.MiddleRight

            Dim ColumnDone As New GridViewCheckBoxColumn("Done", "Done")
            RadGridStatus.Columns.Add(ColumnDone)
            RadGridStatus.Columns("Done").MinWidth = 50
            RadGridStatus.Columns("Done").MaxWidth = 50
            RadGridStatus.Columns("Done").ReadOnly = True
            RadGridStatus.Columns("Done").DataType = System.Type.GetType("System.Boolean")
            RadGridStatus.Columns("Done").TextAlignment = ContentAlignment.MiddleCenter


            ' DataSource is cleared before rebinding so the new column set binds fresh. Any
            ' binding exception is swallowed, for instance when Import is Nothing. The grid then
            ' keeps its columns and has no rows.
            RadGridStatus.DataSource = Nothing
            Try
                RadGridStatus.DataSource = Import.ImportDefinitions
            Catch ex As Exception
            End Try

            RadGridStatusFormat()

            ' Setup "DK" gives Danish headers and any other value gives English ones. Under Option
            ' Compare Text, "dk" matches as well.
            If Sys.Setup = "DK" Then
                RadGridStatus.Columns("Sequence").HeaderText = "Nr."
                RadGridStatus.Columns("Description").HeaderText = "Beskrivelse"
                RadGridStatus.Columns("SQLType").HeaderText = "SQL Type"
                RadGridStatus.Columns("Active").HeaderText = "Aktiv?"
                RadGridStatus.Columns("RowCount1").HeaderText = "Inddata Rækker"
                RadGridStatus.Columns("RowCount2").HeaderText = "Indlæste Rækker"
                RadGridStatus.Columns("UpdatedRows").HeaderText = "Opdat. Rækker"
                RadGridStatus.Columns("ExclRows").HeaderText = "Ekskl. Rækker"
                RadGridStatus.Columns("Progress").HeaderText = "Fremdrift"
                RadGridStatus.Columns("Done").HeaderText = "Udført?"

            Else
                RadGridStatus.Columns("Sequence").HeaderText = "Seq."
                RadGridStatus.Columns("Description").HeaderText = "Description"
                RadGridStatus.Columns("SQLType").HeaderText = "SQL Type"
                RadGridStatus.Columns("Active").HeaderText = "Active?"
                RadGridStatus.Columns("RowCount1").HeaderText = "Input Rows"
                RadGridStatus.Columns("RowCount2").HeaderText = "Inserted Rows"
                RadGridStatus.Columns("UpdatedRows").HeaderText = "Updated Rows"
                RadGridStatus.Columns("ExclRows").HeaderText = "Excl. Rows"
                RadGridStatus.Columns("Progress").HeaderText = "Progress"
                RadGridStatus.Columns("Done").HeaderText = "Done?"
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try


    End Sub


    Public Sub LoadData()

    End Sub


    ''' <summary>
    ''' A click always expands the node and never collapses it.
    ''' </summary>
    Private Sub ImportTreeView_NodeMouseClick(sender As Object, e As RadTreeViewEventArgs) Handles ImportTreeView.NodeMouseClick
        e.Node.Expand()
    End Sub


    Private Sub ImportTreeView_SelectedNodeChanged(sender As Object, e As RadTreeViewEventArgs) Handles ImportTreeView.SelectedNodeChanged
        ' A null check guards the case where the selection change leaves no node.
        If IsNothing(e.Node) Then Return
        LoadNode(e.Node)
    End Sub

    ''' <summary>
    ''' Dispatches on the type of the node's Tag. The property grid's expanded groups and selected
    ''' item name are captured before anything changes, and restored at the end, so moving between
    ''' nodes keeps the user's place.
    ''' </summary>
    Private Sub LoadNode(Node As RadTreeNode)
        Dim TableName As String = ""
        Dim SelectedGridItem As String = ""

        Try
            GetPropertyGridGroupsExpanded()
            If Not IsNothing(PropertyGrid.SelectedGridItem) Then
                SelectedGridItem = PropertyGrid.SelectedGridItem.Name
            End If

            PropertyGrid.ToolbarVisible = False
            PropertyGrid.EnableFiltering = False
            PropertyGrid.EnableGrouping = False
            PropertyGrid.EnableSorting = False
            PropertyGrid.EnableTheming = True
            PropertyGrid.ReadOnly = False
            PropertyGrid.ShowItemToolTips = True
            PropertyGrid.HelpVisible = True
            PropertyGrid.PropertyGridElement.Margin = New Padding(0)


            ' A node without a Tag shows the status window and clears all three data grids.
            ' AutoGenerateColumns is turned on so the next bind of the input grid creates its own
            ' columns.
            If IsNothing(Node.Tag) Then
                StatusWindow.Select()
                RadDock.ActivateWindow(StatusWindow)

                RadGridInput.DataSource = Nothing
                RadGridOutput.DataSource = Nothing
                RadGridDataMapper.DataSource = Nothing


                RadGridInput.AutoGenerateColumns = True

            ElseIf Node.Tag.GetType().Name = "DataTable" Then
                FillInWindow(Node.Tag)
                InWindow.Select()
                RadDock.ActivateWindow(InWindow)

                RadGridOutput.DataSource = Nothing
                RadGridDataMapper.DataSource = Nothing

            ElseIf TypeOf Node.Tag Is metaDBTable Then
                FillInWindow(Node.Tag)
                InWindow.Select()
                RadDock.ActivateWindow(InWindow)

                RadGridOutput.DataSource = Nothing
                RadGridDataMapper.DataSource = Nothing


            ElseIf TypeOf Node.Tag Is List(Of Header1) Then
                FillInWindow(Node.Tag)
                InWindow.Select()
                RadDock.ActivateWindow(InWindow)

                RadGridOutput.DataSource = Nothing
                RadGridDataMapper.DataSource = Nothing


            ElseIf TypeOf Node.Tag Is List(Of Header2) Then
                FillInWindow(Node.Tag)
                InWindow.Select()
                RadDock.ActivateWindow(InWindow)

                RadGridOutput.DataSource = Nothing
                RadGridDataMapper.DataSource = Nothing

            ElseIf TypeOf Node.Tag Is List(Of Header3) Then
                FillInWindow(Node.Tag)
                InWindow.Select()
                RadDock.ActivateWindow(InWindow)

                RadGridOutput.DataSource = Nothing
                RadGridDataMapper.DataSource = Nothing

            ElseIf TypeOf Node.Tag Is List(Of TraceHeader) Then
                FillInWindow(Node.Tag)
                InWindow.Select()
                RadDock.ActivateWindow(InWindow)

                RadGridOutput.DataSource = Nothing
                RadGridDataMapper.DataSource = Nothing

            ElseIf TypeOf Node.Tag Is ImportUtilities2.Import Then
                PropertyGrid.SelectedObject = ImportPropertyStore(Node.Tag)
                StatusWindow.Select()
                RadDock.ActivateWindow(StatusWindow)

                RadGridInput.DataSource = Nothing
                RadGridOutput.DataSource = Nothing
                RadGridDataMapper.DataSource = Nothing

            ElseIf TypeOf Node.Tag Is ImportUtilities2.ImportDefinition Then
                ' Selecting a definition sets Import.Test to True. It reloads the definition's
                ' columns, then highlights its row in the status grid. The input window is filled
                ' from Table1 with the definition's Filter only when DSet1 exists and already
                ' contains that table, so before any load the input window is left as it was.
                Import.Test = True
                Dim ImportDefinition As ImportUtilities2.ImportDefinition = Node.Tag
                PropertyGrid.SelectedObject = ImportDefinitionPropertyStore(ImportDefinition)

                ImportDefinition.ReLoadColumns()

                SetStatusFocus(ImportDefinition)

                If Not IsNothing(Import.DSet1) Then
                    If Import.DSet1.Tables.Contains(ImportDefinition.Table1) Then
                        FillInWindow(ImportDefinition.Table1, ImportDefinition.Filter)
                    End If
                End If
                RadGridOutput.DataSource = Nothing
                FillDataMapper(ImportDefinition)

            ElseIf TypeOf Node.Tag Is ImportUtilities2.ImportColumn Then

            End If


            ' Reselects the property by name only if the new object has an item of that name. The
            ' loop checks existence before indexing Items by name.
            If SelectedGridItem <> "" Then
                For Each ritem As PropertyGridItem In PropertyGrid.Items
                    If ritem.Name = SelectedGridItem Then
                        PropertyGrid.SelectedGridItem = PropertyGrid.Items(SelectedGridItem)
                        Exit For
                    End If
                Next
            End If

            ' Group expansion is restored after the sort mode is set.
            PropertyGrid.PropertySort = PropertySort.Categorized

            SetPropertyGridGroupsExpanded()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Finds the first status-grid row whose TableId equals the definition's, then selects it and
    ''' makes it current. A row may be bound to a DataRowView, where TableId is read from the row's
    ''' column, or to an ImportDefinition object. With no match, the selection stays as it was.
    ''' </summary>
    Public Sub SetStatusFocus(ImportDefinition As ImportUtilities2.ImportDefinition)
        Try
            For I As Integer = 0 To RadGridStatus.Rows.Count - 1
                If TypeOf RadGridStatus.Rows(I).DataBoundItem Is DataRowView Then
                    Dim X As DataRowView = RadGridStatus.Rows(I).DataBoundItem
                    If CType(X.Row("TableId"), Guid) = ImportDefinition.TableId Then
                        RadGridStatus.Rows(I).IsSelected = True
                        RadGridStatus.Rows(I).IsCurrent = True
                        ' DoEvents lets the grid process the selection change before returning to
                        ' the caller.
                        Application.DoEvents()
                        Exit For
                    End If

                Else
                    If CType(RadGridStatus.Rows(I).DataBoundItem, ImportUtilities2.ImportDefinition).TableId = ImportDefinition.TableId Then
                        RadGridStatus.Rows(I).IsSelected = True
                        RadGridStatus.Rows(I).IsCurrent = True
                        Application.DoEvents()
                        Exit For
                    End If

                End If
            Next

        Catch ex As Exception
            MsgBox(ex.ToString())
        End Try

    End Sub


    ''' <summary>
    ''' Records each group's expanded state by index and counts the expanded groups.
    ''' GridGroupsExpanded must have at least as many slots as there are groups.
    ''' </summary>
    Public Sub GetPropertyGridGroupsExpanded()
        GridGroupsExpandedCount = 0
        For I As Integer = 0 To PropertyGrid.Groups.Count - 1

            GridGroupsExpanded(I) = PropertyGrid.Groups(I).Expanded
            If GridGroupsExpanded(I) Then GridGroupsExpandedCount += 1
        Next

    End Sub

    ''' <summary>
    ''' Restores expansion by position, not by group name, so it carries over between objects whose
    ''' groups appear in the same order.
    ''' </summary>
    Public Sub SetPropertyGridGroupsExpanded()

        For I As Integer = 0 To PropertyGrid.Groups.Count - 1
            PropertyGrid.Groups(I).Expanded = GridGroupsExpanded(I)
        Next
        ' If the saved count is zero, the first two groups are opened. Example: three groups all
        ' collapsed before gives groups 0 and 1 expanded and group 2 collapsed.
        If PropertyGrid.Groups.Count > 0 And GridGroupsExpandedCount = 0 Then PropertyGrid.Groups(0).Expanded = True
        If PropertyGrid.Groups.Count > 1 And GridGroupsExpandedCount = 0 Then PropertyGrid.Groups(1).Expanded = True

    End Sub

    Public Sub Test()
        Dim Node As RadTreeNode
        Dim TableName As String = ""


        Try
            ' Saving, reading parameters and creating the log happen before the node check, so
            ' they run even when no definition is selected.
            Save()

            FormParameters.GetValues(999)


            Import.Parameters = FormParameters.Parameters


            ' Each run gets a new log file. The Finally block closes it on every exit from the
            ' Try, including the early Returns.
            Import.LogFile = New LogFile(Import.LogFileName, Sys.WrkPath)
            Import.LogFile.AddHeader(Import.Import, "H4")

            Node = ImportTreeView.SelectedNode
            If IsNothing(Node) Then
                Return
            End If

            If TypeOf Node.Tag Is ImportUtilities2.ImportDefinition Then
                Import.Test = True
                Dim ImportDefinition As ImportUtilities2.ImportDefinition = Node.Tag
                ' FatalError is reset so a failure from an earlier run does not block this one.
                ' Each Init step may set it again, which skips execution and the output window.
                ImportDefinition.FatalError = False
                Import.LogFile.AddHeader("Loading Data", "H5")

                ' Data is loaded with the Import.TestRows1 limit unless DBType1 is Shape and the
                ' import type is not DirVectorData. In that case the input window shows whatever
                ' Table1 already holds.
                If Import.Type = ImportUtilities2.Import.ImportType.DirVectorData Or Import.DBType1 <> ImportUtilities2.Import.FileType.Shape Then
                    ImportDefinition.LoadData(Import.TestRows1, True)
                End If
                FillInWindow(ImportDefinition.Table1, ImportDefinition.Filter)

                ' SQLDirect definitions run through SQLDirectInit and SQLDirectExecute. All other
                ' types run through ConvertInit and ConvertData. Both paths put DTab2 in the
                ' output window, and only the convert path reloads columns afterwards.
                If ImportDefinition.SQLType = ImportUtilities2.Import.SQLType.SQLDirect Then
                    Import.LogFile.AddHeader("Converting Data", "H5")
                    ImportDefinition.SQLDirectInit()
                    If Not ImportDefinition.FatalError Then
                        ImportDefinition.SQLDirectExecute()
                        FillOutWindow(ImportDefinition.DTab2)
                    End If


                Else
                    Import.LogFile.AddHeader("Converting Data", "H5")
                    ImportDefinition.ConvertInit()
                    If Not ImportDefinition.FatalError Then
                        ImportDefinition.ConvertData()
                        FillOutWindow(ImportDefinition.DTab2)
                    End If
                    ImportDefinition.ReLoadColumns()

                End If
                ' The definition is saved after the run, and the property grid is rebuilt so it
                ' reflects any values the run changed.
                ImportDefinition.Save()
                PropertyGrid.SelectedObject = ImportDefinitionPropertyStore(ImportDefinition)


                ' Only active columns are formatted in the input grid. The first argument nests nz
                ' over DataExpr, DataExpr2, Value and the column name, in that order; the second
                ' is the column name.
                For Each ImportColumn As ImportUtilities2.ImportColumn In ImportDefinition.ImportColumns
                    If ImportColumn.Active Then
                        RadGridInputFormat(
                            nz(nz(nz(ImportColumn.DataExpr, ImportColumn.DataExpr2), nz(ImportColumn.Value, "")), ImportColumn.Column), ImportColumn.Column)
                    End If
                Next

                ' The output window is activated once both grids are filled, and the data mapper
                ' is refreshed for the same definition.
                OutWindow.Select()
                RadDock.ActivateWindow(OutWindow)
                FillDataMapper(ImportDefinition)
            Else
                ' Any other node type gets a warning and returns. The log is still closed but is
                ' not shown.
                MsgBox("Error > Select Import Definition", MsgBoxStyle.Exclamation)
                Return

            End If

            ' The browser shows the log file only after a completed run.
            WebBrowser.Navigate(Import.LogFile.Name)
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            Import.LogFile.Close()
        End Try

    End Sub


End Class
