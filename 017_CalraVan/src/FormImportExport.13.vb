Option Compare Text

Imports ImportUtilities2
Imports Telerik.WinControls.UI

Partial Public Class FormImportExport
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' The import at the top, its definitions below it (nested definitions below their parent) and each
    ''' definition's columns below the definition.
    ''' </summary>
    Public Sub FillTree()
        Try
            ImportTreeView.BeginUpdate()
            ImportTreeView.Nodes.Clear()
            Dim ImportNode As New RadTreeNode(Import.Import)
            ImportNode.Value = Import.ImportId
            ImportNode.Tag = Import
            ImportTreeView.Nodes.Add(ImportNode)
            FillDefinitions(ImportNode, Import.ImportDefinitions)
            ImportNode.Expand()
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            ImportTreeView.EndUpdate()
        End Try
    End Sub

    Private Sub FillDefinitions(Node As RadTreeNode, ImportDefinitions As List(Of ImportDefinition))
        For Each ImportDefinition As ImportDefinition In (From D As ImportDefinition In ImportDefinitions Order By D.Sequence)
            Dim DefinitionNode As New RadTreeNode(ImportDefinition.Description)
            DefinitionNode.Value = ImportDefinition.TableId
            DefinitionNode.Tag = ImportDefinition
            ' Formatted before it joins the tree, so setting its check box raises no NodeCheckedChanged (which saves).
            FormatNode(DefinitionNode)
            Node.Nodes.Add(DefinitionNode)
            For Each ImportColumn As ImportColumn In ImportDefinition.ImportColumns
                Dim ColumnNode As New RadTreeNode(ImportColumn.Column)
                ColumnNode.Tag = ImportColumn
                DefinitionNode.Nodes.Add(ColumnNode)
            Next
            FillDefinitions(DefinitionNode, ImportDefinition.ImportDefinitions)
        Next
    End Sub

    ''' <summary>
    ''' A definition's node shows its Active value: checked and bold when active, gray when not.
    ''' </summary>
    Private Sub FormatNode(Node As RadTreeNode)
        Try
            If TypeOf Node.Tag Is ImportDefinition Then
                Dim ImportDefinition As ImportDefinition = Node.Tag
                Node.Checked = ImportDefinition.Active
                If ImportDefinition.Active Then
                    Node.Font = New Drawing.Font("Segoe UI", 8.25, FontStyle.Bold)
                    Node.ForeColor = Drawing.Color.Black
                Else
                    Node.Font = New Drawing.Font("Segoe UI", 8.25, FontStyle.Regular)
                    Node.ForeColor = Drawing.Color.Gray
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The databases of the settings in both name lists, the database types in both type lists, and the
    ''' import's source and target selected.
    ''' </summary>
    Public Sub LoadDBLists()
        Dim WasLoading As Boolean = IsLoading
        Try
            IsLoading = True
            DBType1.DataSource = [Enum].GetValues(GetType(MetaDataUtilities2.DB.DatabaseType))
            DBType2.DataSource = [Enum].GetValues(GetType(MetaDataUtilities2.DB.DatabaseType))
            DBName1.DataSource = New List(Of MetaDataUtilities2.DB)(DBSettings.DBList)
            DBName1.DisplayMember = "DBShort"
            DBName2.DataSource = New List(Of MetaDataUtilities2.DB)(DBSettings.DBList)
            DBName2.DisplayMember = "DBShort"
            DBType1.Text = CType(CInt(Import.DBType1), MetaDataUtilities2.DB.DatabaseType).ToString
            DBType2.Text = CType(CInt(Import.DBType2), MetaDataUtilities2.DB.DatabaseType).ToString
            DBName1.Text = Import.DBName1
            DBName2.Text = Import.DBName2
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            IsLoading = WasLoading
        End Try
    End Sub

    ''' <summary>
    ''' Reads the import again from its database and rebuilds parameters, status and tree, keeping the selection.
    ''' </summary>
    Public Sub RefreshDefinition()
        Try
            Dim TreeValue As Object = Nothing
            If Not IsNothing(ImportTreeView.SelectedNode) Then TreeValue = ImportTreeView.SelectedNode.Value

            Import.Load()
            Me.Text = Import.Import
            FormParameters = New FormParameters(Import.Connect1, ParameterWindow, Import.Parameters, 120, 15, 233, 40, False)
            LoadStatus()
            FillTree()
            LoadDBLists()

            If Not IsNothing(TreeValue) Then
                For Each Node As RadTreeNode In ImportTreeView.Nodes
                    If Node.Value = TreeValue Then Node.Selected = True
                    For Each Child As RadTreeNode In Node.Nodes
                        If Not IsNothing(Child.Value) AndAlso Child.Value = TreeValue Then Child.Selected = True
                    Next
                Next
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub RefreshAll()
        Try
            RefreshDefinition()
            Me.Cursor = Cursors.WaitCursor
            Import.LoadData()
            LoadStatus()
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

End Class
