' Lets the user create, edit, copy and delete named selections of project items and fill them from
' the rows of the current data form (cFormData). The form loads projects into ProjectList, then
' that project's selections into SelectionList, then a SelectionSet for the chosen selection,
' which LoadSelectionTreeView draws either as flat groups or as a project hierarchy. The shared
' bLoading flag stops the SelectedValueChanged handlers from running while data sources and values
' are set in code. After such a change the handlers are called directly with Nothing arguments, so
' each step runs once and in order. The add buttons pass rows through AddRow into
' SelectionSet.SelectionIdsDataTab and then save. The filter buttons turn the selection or a tree
' item into a WHERE clause and hand it to cFormData.RefreshData.
Option Compare Text
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports SystemUtilities2
Imports PointUtilities
Imports DBUtilities
Imports Utilities.Strings
''' <summary>
''' Option Compare Text makes every string "=" and "&lt;&gt;" in this class case-insensitive, for
''' example the duplicate-name check in NewSelection and the "WHERE" prefix test in GetFormWhere.
''' </summary>
Public Class FormSelection
    ''' <summary>
    ''' Only Setup is read from this, to choose Danish ("DK") or English captions and tree group
    ''' labels.
    ''' </summary>
    Private Sys As sysDefinition
    ''' <summary>
    ''' Connection string copied from cFormData in the constructor. Every dbTable query and every
    ''' SelectionSet in this form uses it.
    ''' </summary>
    Public ConnectData As String
    ''' <summary>
    ''' Replaced by a new instance each time SelectionList_SelectedValueChanged runs for a Guid
    ''' value, so code that adds or deletes items works on the selection that is currently shown.
    ''' </summary>
    Public SelectionSet As SelectionSet
    ''' <summary>
    ''' Set from ProjectList in ProjectList_SelectedValueChanged. Guid.Empty means the placeholder
    ''' row, which lists the selections of all projects.
    ''' </summary>
    Public ProjectId As Guid
    ''' <summary>
    ''' Id of the selection currently loaded. AddRow writes it into every id row it adds, and
    ''' AddAreaButton_Click stores it on the area it writes.
    ''' </summary>
    Public SelectionId As Guid
    ''' <summary>
    ''' Selections query for the current project filter. STab is its DataTable, bound to
    ''' SelectionList, so changes to bound rows are saved through STable.Save.
    ''' </summary>
    Public STable As dbTable
    Public STab As DataTable
    ''' <summary>
    ''' While True, both SelectedValueChanged handlers return at once. It is set around binding and
    ''' value changes that would otherwise fire those handlers from inside another handler.
    ''' </summary>
    Public bLoading As Boolean
    ''' <summary>
    ''' True draws one group per item type, and False draws projects with their item groups nested
    ''' beneath them. ToggleViewButton flips it.
    ''' </summary>
    Public FlatView As Boolean = True
    ''' <summary>
    ''' Answers to the "Add points/surfaces/model blocks" prompts. AddRow asks only for the first
    ''' row (i = 1), so every later row in the same run reuses the answer.
    ''' </summary>
    Dim AddProjectPoints As Boolean = False
    Dim AddSurfaces As Boolean = False
    Dim AddBlocks As Boolean = False

    ''' <summary>
    ''' With bNew the form creates a new selection at once and fills it from the data form's
    ''' selected rows. Otherwise it tries to show the selection of the current data row.
    ''' </summary>
    Public Sub New(ByVal Sys As sysDefinition, Optional bNew As Boolean = False)
        Try
            InitializeComponent()
            Me.Sys = Sys
            ConnectData = cFormData.ConnectData

            ' Captions are set before loading, so any message shown while loading appears in an
            ' already-labelled form.
            Language()
            bLoading = True

            ' FormLoad fills ProjectList and runs ProjectList_SelectedValueChanged, which fills
            ' SelectionList, before either branch below reads STab or SelectionList.
            FormLoad()
            If bNew Then
                ' Gives SelectionSet a value before NewSelection runs. NewSelection's own refresh
                ' then builds a fresh SelectionSet for the new id, and AddSelectedRowsButton_Click
                ' fills that one.
                SelectionSet = New SelectionSet(ConnectData, SelectionId, cFormMain)
                NewSelection()
                AddSelectedRowsButton_Click(Nothing, Nothing)
            Else
                If Not IsNothing(cFormData.DataRow) Then
                    ' A preselection is made only when the host data includes a SelectionId
                    ' column. bLoading is True here, so setting the value does not trigger a
                    ' reload.
                    If cFormData.DTab.Columns.Contains("SelectionId") Then SelectionList.SelectedValue = cFormData.DataRow("SelectionId")
                End If
            End If
            ' Clearing the flag and calling the handler once loads the tree and text fields for
            ' whatever selection ended up selected.
            bLoading = False
            SelectionList_SelectedValueChanged(Nothing, Nothing)
        Catch ex As Exception
        Finally
            ' Ensures later user changes are handled even when an exception left the flag set.
            bLoading = False
        End Try
    End Sub

    Private Sub Language()
        If Sys.Setup = "DK" Then
            Me.Text = "Udvælgelser"
            lblSelectionList.Text = "Udvælgelse:"
            lblSelection.Text = "Navn:"
            lblDescription.Text = "Beskrivelse:"
            lblProjectList.Text = "Projekt"
            lblCount.Text = "Antal:"
            lblOverWrite.Text = "Overskriv?"
            NewButton.Text = "Ny Udvælgelse"
            UpdateButton.Text = "Opdater"
            CopyButton.Text = "Kopier"
            DeleteButton.Text = "Slet"
            AddAreaButton.Text = "Tilføj Areal"
            AddSelectedRowsButton.Text = "Tilføj Udvalgte Rækker"
            AddAllRowsButton.Text = "Tilføj Alle Rækker"
            DeleteItemButton.Text = "Slet Emne"
            FilterToSelectionButton.Text = "Filtrer til Udvælgelse"
            FilterToItemButton.Text = "Filtrer til Emne"
            ToggleViewButton.Text = "Skift udseende"
            ExitButton.Text = "Exit"
        Else
            Me.Text = "Selections"
            lblSelectionList.Text = "Selection:"
            lblSelection.Text = "Name:"
            lblDescription.Text = "Description:"
            lblProjectList.Text = "Project"
            lblCount.Text = "Count:"
            lblOverWrite.Text = "Overwrite?"
            NewButton.Text = "New Selection"
            UpdateButton.Text = "Update"
            CopyButton.Text = "Copy"
            DeleteButton.Text = "Delete"
            AddAreaButton.Text = "Add Area"
            AddSelectedRowsButton.Text = "Add Selected Rows"
            AddAllRowsButton.Text = "Add All Rows"
            DeleteItemButton.Text = "Delete Item"
            FilterToSelectionButton.Text = "Filter to Selection"
            FilterToItemButton.Text = "Filter to Item"
            ToggleViewButton.Text = "Toggle View"
            ExitButton.Text = "Exit"
        End If
        ' When the form is docked, its parent window's caption follows the form's own title.
        If Not IsNothing(Me.Parent) Then Me.Parent.Text = Me.Text
    End Sub

    ''' <summary>
    ''' Fills ProjectList from the Projects table with a "Select Project ..." entry first,
    ''' preselects the host row's project, then loads that project's selections.
    ''' </summary>
    Public Sub FormLoad()
        Dim Mess As String = ""

        Dim ST As DataTable
        Dim SR As DataRow

        Try
            bLoading = True

            ' Loads every project ordered by number. A failing query falls to the Catch, which
            ' shows the exception.
            ST = New dbTable(ConnectData, "SELECT ProjectId, ProjectNo, Title FROM Projects ORDER BY ProjectNo", "Projects", True, False, Mess).DataTable

            ' Display is a computed caption, for example ProjectNo "P12" and Title "Harbour" give
            ' "P12 - Harbour". It is bound as DisplayMember below.
            ST.Columns.Add("Display")

            ' The placeholder row at index 0 has ProjectId Guid.Empty, which
            ' ProjectList_SelectedValueChanged reads as "no project filter". Its Title is null, so
            ' its caption stays "Select Project ...".
            SR = ST.NewRow
            SR("ProjectId") = Guid.Empty
            SR("ProjectNo") = "Select Project ..."
            ST.Rows.InsertAt(SR, 0)

            For Each R In ST.Rows
                R("Display") = nz(R("ProjectNo"), "")
                ' The " - Title" part is added only when Title is not null, so projects without a
                ' title show just their number.
                If Not IsDBNull(R("Title")) Then R("Display") = R("Display") + " - " + CStr(nz(R("Title"), ""))
            Next

            ProjectList.DataSource = ST
            ProjectList.ValueMember = "ProjectId"
            ProjectList.DisplayMember = "Display"

            ' The ProjectId column is checked first, so host data without project ids leaves the
            ' placeholder selected.
            If cFormData.DTab.Columns.Contains("ProjectId") AndAlso Not IsNothing(cFormData.DataRow) Then
                ProjectList.SelectedValue = cFormData.DataRow("ProjectId")
            End If

            ' Cleared before the direct call so the handler really runs. The data-source changes
            ' above were suppressed and did not load selections.
            bLoading = False

            ProjectList_SelectedValueChanged(Nothing, Nothing)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Reloads SelectionList for the chosen project and then refreshes the selection details
    ''' through SelectionList_SelectedValueChanged.
    ''' </summary>
    Private Sub ProjectList_SelectedValueChanged(sender As Object, e As EventArgs) Handles ProjectList.SelectedValueChanged
        Dim Mess As String = ""

        Try

            If bLoading Then Exit Sub

            ' Clears the fields and tree first, so nothing from the previous project remains if
            ' the query fails.
            SelectionList.Text = ""
            Selection.Text = ""
            Description.Text = ""
            Count.Text = ""
            SelectionTreeView.Nodes.Clear()

            ' A missing value is read as Guid.Empty, which takes the unfiltered branch below.
            ProjectId = nz(ProjectList.SelectedValue, Guid.Empty)

            If ProjectId = Guid.Empty Then
                STable = New dbTable(ConnectData, "SELECT * FROM Selections ORDER By ProjectId, Selection", "Selections", True, False, Mess)
            Else
                ' The Guid is written as '{...}' inside the SQL text, the same literal form that
                ' GetFormWhere rewrites for each database type.
                STable = New dbTable(ConnectData, "SELECT * FROM Selections WHERE ProjectId = '{" + ProjectId.ToString + "}' ORDER By ProjectId, Selection", "Selections", True, False, Mess)
            End If
            STab = STable.DataTable

            ' Binding a new DataSource changes SelectionList's value and would fire its handler
            ' mid-binding. The flag suppresses that, and one explicit call follows.
            bLoading = True

            SelectionList.DataSource = STab
            SelectionList.ValueMember = "SelectionId"
            SelectionList.DisplayMember = "Selection"

            bLoading = False

            SelectionList_SelectedValueChanged(Nothing, Nothing)

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            ' Runs even on error, so a failure between the two assignments cannot leave the form
            ' ignoring later user changes.
            bLoading = False
        End Try
    End Sub

    Private Sub NewButton_Click(sender As Object, e As EventArgs) Handles NewButton.Click
        NewSelection()
    End Sub

    ''' <summary>
    ''' Adds a row to STab with a unique default name under the current project, saves it, and makes
    ''' it the current selection.
    ''' </summary>
    Private Sub NewSelection()

        Dim Selection As DataRow
        Dim Mess As String = ""
        Dim Count As Integer = 0

        Try

            ' The name check restarts from the first row after every clash, so the name climbs
            ' "New Selection", "New Selection (1)", "New Selection (2)" until it matches no row.
            ' For example, with "New Selection" and "New Selection (1)" present, the result is
            ' "New Selection (2)".
            Dim SelectionName As String = "New Selection"
Jump:
            For Each Selection In STab.Rows
                If nz(Selection("Selection"), "") = SelectionName Then
                    Count += 1
                    SelectionName = "New Selection (" + CStr(Count) + ")"
                    GoTo Jump
                End If
            Next

            SelectionId = Guid.NewGuid
            Selection = STab.NewRow
            ' The combo's current value, which is Guid.Empty when the placeholder is selected.
            Selection("ProjectId") = ProjectList.SelectedValue
            Selection("SelectionId") = SelectionId
            Selection("Selection") = SelectionName
            Selection("Active") = True
            STab.Rows.Add(Selection)
            ' Saves at once, so the new selection exists in the database before SelectionSet is
            ' rebuilt for it below.
            STable.Save(Mess)
            ' Selecting the new id and refreshing makes SelectionSet, the text fields and the tree
            ' show the new, empty selection.
            SelectionList.SelectedValue = SelectionId
            Me.SelectionId = SelectionId
            SelectionList_SelectedValueChanged(Nothing, Nothing)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Writes the edited name, description and chosen project back into the selected row of STab
    ''' and saves it.
    ''' </summary>
    Private Sub UpdateButton_Click(sender As Object, e As EventArgs) Handles UpdateButton.Click
        Dim SR As DataRow
        Dim Mess As String = ""

        Try
            ' Editing the bound row can make SelectionList report a value change. The flag keeps
            ' that from reloading before the save.
            bLoading = True

            ' The row behind the list item is edited directly, so STable.Save sees it as modified.
            ' With no item selected, SelectedItem is Nothing and the exception is caught and
            ' shown.
            SR = CType(SelectionList.SelectedItem.DataBoundItem, DataRowView).Row
            SR("Selection") = nulv(Selection.Text, "")
            SR("Description") = nulv(Description.Text, "")
            ' Moving a selection to another project is done by changing the combo before pressing
            ' Update.
            SR("ProjectId") = ProjectList.SelectedValue

            STable.Save(Mess)

            bLoading = False

            ' Reloads details and tree from the saved data.
            SelectionList_SelectedValueChanged(sender, e)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' After a Yes, removes the current selection row from STab, saves, and refreshes the form.
    ''' </summary>
    Private Sub DeleteButton_Click(sender As Object, e As EventArgs) Handles DeleteButton.Click
        Dim SR As DataRow
        Dim Mess As String = ""

        Try

            If MsgBox("Delete current selection?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

                Me.Cursor = Cursors.WaitCursor

                SR = CType(SelectionList.SelectedItem.DataBoundItem, DataRowView).Row

                ' Delete marks the row as deleted in STab rather than only removing it from view,
                ' so the following Save has a pending deletion to write.
                SR.Delete()

                STable.Save(Mess)
                SelectionList_SelectedValueChanged(sender, e)

            End If

        Catch ex As Exception
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Removes the items of the selected tree nodes from SelectionSet, then rebuilds the tree and
    ''' tries to reselect a neighbour.
    ''' </summary>
    Private Sub DeleteItemButton_Click(sender As Object, e As EventArgs) Handles DeleteItemButton.Click
        Dim ParentNode As RadTreeNode
        Dim Node As RadTreeNode
        ' Holds the value of the node just above the last deleted item, so a neighbour can be
        ' selected again after the tree is rebuilt.
        Dim NextNode As Object = Nothing

        Try

            If Not IsNothing(SelectionTreeView.SelectedNodes) Then

                If SelectionTreeView.SelectedNodes.Count > 0 Then

                    For Each Node In SelectionTreeView.SelectedNodes
                        ' Item nodes carry Guid values, while group headers and the root carry
                        ' strings ("Projects", "Points", "Database", …). Each kind gets its own
                        ' prompt.
                        If TypeOf (Node.Value) Is Guid Then

                            If MsgBox("Delete " + Node.Text + "?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                                SelectionSet.DeleteItem(Node.Value)
                                ' If the deleted item was first in its group, NextNode keeps its
                                ' previous value. That is Nothing when no earlier delete set it,
                                ' and then FindNode finds nothing and no node is reselected.
                                If Not IsNothing(Node.PrevNode) Then
                                    NextNode = Node.PrevNode.Value
                                End If
                            End If
                        Else
                            ' Deleting a header removes every direct child's value. In the
                            ' hierarchical view the "Projects" header's children are project
                            ' nodes, so their project ids are deleted.
                            If MsgBox("Delete all " + Node.Text + "?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                                For Each ParentNode In Node.Nodes
                                    SelectionSet.DeleteItem(ParentNode.Value)
                                Next
                            End If
                        End If
                    Next

                    ' The refresh builds a new SelectionSet and a new tree, so the old node
                    ' objects are gone and the neighbour must be found again by value.
                    SelectionList_SelectedValueChanged(sender, e)

                    Node = FindNode(SelectionTreeView, NextNode)

                    If Not IsNothing(Node) Then
                        Node.Selected = True
                        SelectionTreeView.BringIntoView(Node)
                    End If

                End If

            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Depth-first search of the whole tree for the first node whose Value equals NodeValue. It
    ''' returns Nothing when there is no match or NodeValue is Nothing.
    ''' </summary>
    Function FindNode(ByVal RadTreeView As RadTreeView, ByVal NodeValue As Object) As RadTreeNode
        Try

            For Each Node As RadTreeNode In RadTreeView.Nodes
                ' A match is tested only when both values are Guids or both are strings. A Guid
                ' never equals a header string, and Nothing matches neither case.
                If TypeOf (Node.Value) Is Guid And TypeOf (NodeValue) Is Guid Then
                    If Node.Value = NodeValue Then Return Node
                ElseIf TypeOf (Node.Value) Is String And TypeOf (NodeValue) Is String Then
                    If Node.Value = NodeValue Then Return Node
                End If
                ' Recurses through the node overload, so nodes at any depth are searched before
                ' moving on to the next top-level node.
                Dim FoundNode As RadTreeNode = FindNode(Node, NodeValue)
                If Not IsNothing(FoundNode) Then
                    Return FoundNode
                End If
            Next

            Return Nothing

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Same search as the tree overload, starting from one node's children. Under Option Compare
    ''' Text, string values match case-insensitively.
    ''' </summary>
    Function FindNode(ByVal RadTreeNode As RadTreeNode, ByVal NodeValue As Object) As RadTreeNode
        Try

            For Each Node As RadTreeNode In RadTreeNode.Nodes
                If TypeOf (Node.Value) Is Guid And TypeOf (NodeValue) Is Guid Then
                    If Node.Value = NodeValue Then Return Node
                ElseIf TypeOf (Node.Value) Is String And TypeOf (NodeValue) Is String Then
                    If Node.Value = NodeValue Then Return Node
                End If
                Dim FoundNode As RadTreeNode = FindNode(Node, NodeValue)
                If Not IsNothing(FoundNode) Then
                    Return FoundNode
                End If
            Next

            Return Nothing

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Adds every row of cFormData.DataRows to the current selection, numbering them from 1 so
    ''' AddRow's prompts appear only once, then saves.
    ''' </summary>
    Private Sub AddSelectedRowsButton_Click(sender As Object, e As EventArgs) Handles AddSelectedRowsButton.Click
        Dim i As Integer = 0

        Try
            Me.Cursor = Cursors.WaitCursor

            ' Unlike AddAllRowsButton_Click, this does not reset the Add* flags, so they keep
            ' whatever an earlier run in this form left.
            For Each DRow As DataRow In cFormData.DataRows
                i += 1
                AddRow(i, DRow)
            Next

            ' Rows are only collected in SelectionIdsDataTab by AddRow, and one Save writes them
            ' all.
            SelectionSet.Save()

            ' Rebuilds SelectionSet from the saved data, so Count and the tree include the new
            ' items.
            SelectionList_SelectedValueChanged(sender, e)

        Catch ex As Exception
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Same as AddSelectedRowsButton_Click but over every row of cFormData.DTab. The prompt answers
    ''' are reset first so each run asks again.
    ''' </summary>
    Private Sub AddAllRowsButton_Click(sender As Object, e As EventArgs) Handles AddAllRowsButton.Click
        Dim i As Integer = 0

        Try
            Me.Cursor = Cursors.WaitCursor

            AddProjectPoints = False
            AddSurfaces = False
            AddBlocks = False

            For Each Drow In cFormData.DTab.Rows
                i += 1
                AddRow(i, Drow)
            Next

            SelectionSet.Save()

            SelectionList_SelectedValueChanged(sender, e)

        Catch ex As Exception
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Adds one data row's item id, its project id and, for blocks, its model id to
    ''' SelectionIdsDataTab, skipping ids already present. The item type is the first of these
    ''' columns that exists and is not null: PointId, SectionId, BlockId, ModelId, AlignmentId,
    ''' AreaId, SurfaceId, ConstructionId, ProjectId.
    ''' </summary>
    Private Sub AddRow(ByVal i As Integer, ByVal DRow As DataRow)
        Dim ProjId As Guid = Guid.Empty
        Dim ModelId As Guid = Guid.Empty
        ' Despite its name, this holds the id of whatever item type matched, not only points.
        Dim PointId As Guid = Guid.Empty
        Dim Mess As String = ""

        Dim SR As DataRow

        Try

            ' The order matters, because rows can carry several id columns. For example, a point
            ' row with PointId, ModelId and ProjectId is handled as a point, and ProjectId becomes
            ' ProjId.
            If DRow.Table.Columns.Contains("PointId") AndAlso Not IsDBNull(DRow("PointId")) Then

                ProjId = DRow("ProjectId")
                PointId = DRow("PointId")

            ElseIf DRow.Table.Columns.Contains("SectionId") AndAlso Not IsDBNull(DRow("SectionId")) Then

                ProjId = DRow("ProjectId")
                PointId = DRow("SectionId")

            ElseIf DRow.Table.Columns.Contains("BlockId") AndAlso Not IsDBNull(DRow("BlockId")) Then

                ProjId = DRow("ProjectId")
                ' A block row also contributes its ModelId, so the model appears in the selection
                ' and the hierarchical view can hang the block under it.
                ModelId = DRow("ModelId")
                PointId = DRow("BlockId")

            ElseIf DRow.Table.Columns.Contains("ModelId") AndAlso Not IsDBNull(DRow("ModelId")) Then

                ProjId = DRow("ProjectId")
                PointId = DRow("ModelId")

                ' Asked only for the first row. If the first row is not a model row, no prompt
                ' appears and AddSurfaces keeps its current value.
                If i = 1 AndAlso MsgBox("Add surfaces to selection?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then AddSurfaces = True

                If AddSurfaces Then
                    ' Adds every active surface of the model's project, not only surfaces tied to
                    ' this model.
                    Dim Table As DataTable = New dbTable(ConnectData, "SELECT SurfaceId FROM Surfaces WHERE ProjectId = '{" + ProjId.ToString + "}' AND Active <> 0", "Surfaces", True, False, Mess).DataTable
                    For Each Dr In Table.Rows
                        SR = SelectionSet.SelectionIdsDataTab.NewRow
                        SR("SelectionId") = SelectionId
                        SR("Id") = Dr("SurfaceId")
                        SelectionSet.SelectionIdsDataTab.Rows.Add(SR)
                    Next
                End If

                If i = 1 AndAlso MsgBox("Add model blocks to selection?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then AddBlocks = True

                If AddBlocks Then
                    ' Adds the active blocks of this model only, chosen by ModelId.
                    Dim Table As DataTable = New dbTable(ConnectData, "SELECT BlockId FROM ModelBlocks WHERE ModelId = '{" + PointId.ToString + "}' AND Active <> 0", "ModelBlocks", True, False, Mess).DataTable
                    For Each Dr In Table.Rows
                        SR = SelectionSet.SelectionIdsDataTab.NewRow
                        SR("SelectionId") = SelectionId
                        SR("Id") = Dr("BlockId")
                        SelectionSet.SelectionIdsDataTab.Rows.Add(SR)
                    Next
                End If

            ElseIf DRow.Table.Columns.Contains("AlignmentId") AndAlso Not IsDBNull(DRow("AlignmentId")) Then

                ProjId = DRow("ProjectId")
                PointId = DRow("AlignmentId")

            ElseIf DRow.Table.Columns.Contains("AreaId") AndAlso Not IsDBNull(DRow("AreaId")) Then

                ProjId = DRow("ProjectId")
                PointId = DRow("AreaId")

            ElseIf DRow.Table.Columns.Contains("SurfaceId") AndAlso Not IsDBNull(DRow("SurfaceId")) Then

                ProjId = DRow("ProjectId")
                PointId = DRow("SurfaceId")

            ElseIf DRow.Table.Columns.Contains("ConstructionId") AndAlso Not IsDBNull(DRow("ConstructionId")) Then

                ProjId = DRow("ProjectId")
                PointId = DRow("ConstructionId")

            ElseIf DRow.Table.Columns.Contains("ProjectId") AndAlso Not IsDBNull(DRow("ProjectId")) Then

                ' A plain project row has no separate item, so the project id itself is the item
                ' added.
                PointId = DRow("ProjectId")

                If i = 1 AndAlso MsgBox("Add points to selection?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then AddProjectPoints = True

                If AddProjectPoints Then
                    ' Adds all points of the project. This query has no Active filter, unlike the
                    ' surface and block queries.
                    Dim Table As DataTable = New dbTable(ConnectData, "SELECT PointId FROM Points WHERE ProjectId = '{" + PointId.ToString + "}'", "Points", True, False, Mess).DataTable
                    For Each Dr In Table.Rows
                        SR = SelectionSet.SelectionIdsDataTab.NewRow
                        SR("SelectionId") = SelectionId
                        SR("Id") = Dr("PointId")
                        SelectionSet.SelectionIdsDataTab.Rows.Add(SR)
                    Next
                End If

            End If
            ' Linear duplicate check, where the GoTo skips the insert when the id is already
            ' present, including ids added earlier in this same run. Rows added by the surface,
            ' block and point queries above are appended without this check.
            If PointId <> Guid.Empty Then
                For Each SR In SelectionSet.SelectionIdsDataTab.Rows
                    If CType(SR("Id"), Guid) = PointId Then
                        GoTo Skip
                    End If
                Next
                SR = SelectionSet.SelectionIdsDataTab.NewRow
                SR("SelectionId") = SelectionId
                SR("Id") = PointId
                SelectionSet.SelectionIdsDataTab.Rows.Add(SR)
            End If
Skip:
            ' The owning project is added once per selection, so a selection of 50 points from one
            ' project adds 51 id rows.
            If ProjId <> Guid.Empty Then
                For Each SR In SelectionSet.SelectionIdsDataTab.Rows
                    If CType(SR("Id"), Guid) = ProjId Then
                        GoTo Skip2
                    End If
                Next
                SR = SelectionSet.SelectionIdsDataTab.NewRow
                SR("SelectionId") = SelectionId
                SR("Id") = ProjId
                SelectionSet.SelectionIdsDataTab.Rows.Add(SR)
            End If
Skip2:
            If ModelId <> Guid.Empty Then
                For Each SR In SelectionSet.SelectionIdsDataTab.Rows
                    If CType(SR("Id"), Guid) = ModelId Then
                        GoTo Skip3
                    End If
                Next
                SR = SelectionSet.SelectionIdsDataTab.NewRow
                SR("SelectionId") = SelectionId
                SR("Id") = ModelId
                SelectionSet.SelectionIdsDataTab.Rows.Add(SR)
            End If
Skip3:
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            ' Runs after every row, so the cursor returns to the default during a multi-row add.
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' When the form is docked, its parent is a Telerik docking HostWindow, and closing that window
    ''' closes the form with it.
    ''' </summary>
    Private Sub ExitButton_Click(sender As Object, e As EventArgs) Handles ExitButton.Click
        If IsNothing(Me.Parent) Then
            Me.Close()
        Else
            CType(Me.Parent, Telerik.WinControls.UI.Docking.HostWindow).Close()
        End If
    End Sub

    ''' <summary>
    ''' Loads the selection chosen in SelectionList into the text fields and Count, builds a new
    ''' SelectionSet for it, and redraws the tree.
    ''' </summary>
    Private Sub SelectionList_SelectedValueChanged(sender As Object, e As EventArgs) Handles SelectionList.SelectedValueChanged

        Try

            If bLoading Then Exit Sub

            Selection.Text = ""
            Description.Text = ""
            Count.Text = CStr(0)

            SelectionTreeView.Nodes.Clear()
            ' Only a Guid value loads anything. A null or DBNull value, which an empty list can
            ' report, leaves the fields blank, Count at 0 and the tree empty.
            If TypeOf (SelectionList.SelectedValue) Is Guid Then
                SelectionId = CType(SelectionList.SelectedValue, Guid)
                ' A new SelectionSet is built from the database every time, so unsaved in-memory
                ' additions on the previous instance are dropped.
                SelectionSet = New SelectionSet(ConnectData, SelectionId, cFormMain)
                ' One header row is expected for the id. If there are several, the last one wins.
                For Each SelectionRow In SelectionSet.SelectionsDataTab.Rows
                    Me.Selection.Text = CStr(nz(SelectionRow("Selection"), ""))
                    Me.Description.Text = CStr(nz(SelectionRow("Description"), ""))
                    ' When the value differs from the combo's, ProjectList's handler can run and
                    ' reload SelectionList for that project.
                    ProjectList.SelectedValue = nz(SelectionRow("ProjectId"), Guid.Empty)
                    ' The count is the number of id rows, including the project and model ids that
                    ' AddRow adds beside each item.
                    Count.Text = CStr(SelectionSet.SelectionIdsDataTable.RowCount)
                Next
                LoadSelectionTreeView()
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the tree from SelectionSet. The root is named after the selected selection, and
    ''' group headers with string Values hold item nodes with Guid Values and their source DataRow
    ''' in Tag.
    ''' </summary>
    Private Sub LoadSelectionTreeView()

        Dim Node As RadTreeNode
        Dim Values As RadTreeNode
        Dim Var As RadTreeNode
        Dim Child As RadTreeNode
        Dim Var2 As RadTreeNode
        Dim Child2 As RadTreeNode

        Try
            ' The status text and DoEvents let the message paint before a possibly long rebuild,
            ' and the end of the method clears it the same way.
            cFormMain.Msg.Text = "Loading Selection"
            Application.DoEvents()

            SelectionTreeView.Nodes.Clear()

            SelectionTreeView.CheckBoxes = False

            Node = New RadTreeNode
            ' The root's text comes from the selection row itself. Its Value "Database" is a
            ' string, so DeleteItemButton treats it as a header.
            Node.Text = CStr(nz(CType(SelectionList.SelectedItem.DataBoundItem, DataRowView).Row("Selection"), "?"))
            Node.ForeColor = System.Drawing.Color.DarkGray
            Node.Font = New System.Drawing.Font("Segoe UI", 8.25!, FontStyle.Bold)
            Node.Value = "Database"
            SelectionTreeView.Nodes.Add(Node)

            ' In flat view each type gets one group, and every item caption starts with its
            ' ProjectNo. Each group is added only when its *DataTable has rows, and its items come
            ' from the matching *DataTab.
            If FlatView Then

                If SelectionSet.SelectionProjectsDataTable.RowCount > 0 Then

                    Dim ProjectsNode As New RadTreeNode
                    If Sys.Setup = "DK" Then
                        ProjectsNode.Text = "Projekter"
                    Else
                        ProjectsNode.Text = "Projects"
                    End If
                    ProjectsNode.Value = "Projects"
                    ProjectsNode.ForeColor = System.Drawing.Color.DarkGreen
                    ProjectsNode.Font = New System.Drawing.Font("Segoe UI", 8.25!, FontStyle.Bold)
                    Node.Nodes.Add(ProjectsNode)

                    ' Each project item, for example ProjectNo "P12" and Title "Harbour", is shown
                    ' as "P12 - Harbour".
                    For Each SR As DataRow In SelectionSet.SelectionProjectsDataTab.Rows

                        Values = New RadTreeNode
                        Values.Text = CStr(nz(SR("ProjectNo"), "") + " - " + nz(SR("Title"), ""))
                        Values.Value = SR("ProjectId")
                        Values.Tag = SR
                        ProjectsNode.Nodes.Add(Values)

                    Next

                    ProjectsNode.Expand()

                End If

                If SelectionSet.SelectionAlignmentsDataTable.RowCount > 0 Then

                    Dim AlignmentsNode As New RadTreeNode
                    If Sys.Setup = "DK" Then
                        AlignmentsNode.Text = "Linieføringer"
                    Else
                        AlignmentsNode.Text = "Alignments"
                    End If
                    AlignmentsNode.Value = "Alignments"
                    AlignmentsNode.ForeColor = System.Drawing.Color.DarkGreen
                    AlignmentsNode.Font = New System.Drawing.Font("Segoe UI", 8.25!, FontStyle.Bold)
                    Node.Nodes.Add(AlignmentsNode)

                    For Each SR As DataRow In SelectionSet.SelectionAlignmentsDataTab.Rows

                        Values = New RadTreeNode
                        Values.Text = CStr(nz(SR("ProjectNo"), "") + " - " + nz(SR("Alignment"), ""))
                        Values.Value = SR("AlignmentId")
                        Values.Tag = SR
                        AlignmentsNode.Nodes.Add(Values)

                    Next

                    AlignmentsNode.Expand()

                End If

                If SelectionSet.SelectionAreasDataTable.RowCount > 0 Then

                    Dim AreasNode As New RadTreeNode
                    If Sys.Setup = "DK" Then
                        AreasNode.Text = "Arealer"
                    Else
                        AreasNode.Text = "Areas"
                    End If
                    AreasNode.Value = "Areas"
                    AreasNode.ForeColor = System.Drawing.Color.DarkGreen
                    AreasNode.Font = New System.Drawing.Font("Segoe UI", 8.25!, FontStyle.Bold)
                    Node.Nodes.Add(AreasNode)

                    For Each SR As DataRow In SelectionSet.SelectionAreasDataTab.Rows

                        Values = New RadTreeNode
                        Values.Text = CStr(nz(SR("ProjectNo"), "") + " - " + nz(SR("Area"), ""))
                        Values.Value = SR("AreaId")
                        Values.Tag = SR
                        AreasNode.Nodes.Add(Values)

                    Next

                    AreasNode.Expand()

                End If

                If SelectionSet.SelectionSurfacesDataTable.RowCount > 0 Then

                    Dim SurfacesNode As New RadTreeNode
                    If Sys.Setup = "DK" Then
                        SurfacesNode.Text = "Flader"
                    Else
                        SurfacesNode.Text = "Surfaces"
                    End If
                    SurfacesNode.Value = "Surfaces"
                    SurfacesNode.ForeColor = System.Drawing.Color.DarkGreen
                    SurfacesNode.Font = New System.Drawing.Font("Segoe UI", 8.25!, FontStyle.Bold)
                    Node.Nodes.Add(SurfacesNode)

                    For Each SR As DataRow In SelectionSet.SelectionSurfacesDataTab.Rows

                        Values = New RadTreeNode
                        ' Surface captions add the TB column, for example "P12 - Terrain - 2".
                        Values.Text = CStr(nz(SR("ProjectNo"), "") + " - " + nz(SR("Surface"), "") + " - " + nz(SR("TB"), ""))
                        Values.Value = SR("SurfaceId")
                        Values.Tag = SR
                        SurfacesNode.Nodes.Add(Values)

                    Next

                    SurfacesNode.Expand()

                End If

                If SelectionSet.SelectionConstructionsDataTable.RowCount > 0 Then

                    Dim ConstructionsNode As New RadTreeNode
                    If Sys.Setup = "DK" Then
                        ConstructionsNode.Text = "Bygværker"
                    Else
                        ConstructionsNode.Text = "Constructions"
                    End If
                    ConstructionsNode.Value = "Constructions"
                    ConstructionsNode.ForeColor = System.Drawing.Color.DarkGreen
                    ConstructionsNode.Font = New System.Drawing.Font("Segoe UI", 8.25!, FontStyle.Bold)
                    Node.Nodes.Add(ConstructionsNode)

                    For Each SR As DataRow In SelectionSet.SelectionConstructionsDataTab.Rows

                        Values = New RadTreeNode
                        Values.Text = CStr(nz(SR("ProjectNo"), "") + " - " + nz(SR("Construction"), ""))
                        Values.Value = SR("ConstructionId")
                        Values.Tag = SR
                        ConstructionsNode.Nodes.Add(Values)

                    Next

                    ConstructionsNode.Expand()

                End If

                If SelectionSet.SelectionSectionsDataTable.RowCount > 0 Then

                    Dim SectionsNode As New RadTreeNode
                    If Sys.Setup = "DK" Then
                        SectionsNode.Text = "Snit"
                    Else
                        SectionsNode.Text = "Sections"
                    End If
                    SectionsNode.Value = "Sections"
                    SectionsNode.ForeColor = System.Drawing.Color.DarkGreen
                    SectionsNode.Font = New System.Drawing.Font("Segoe UI", 8.25!, FontStyle.Bold)
                    Node.Nodes.Add(SectionsNode)

                    For Each SR As DataRow In SelectionSet.SelectionSectionsDataTab.Rows

                        Values = New RadTreeNode
                        Values.Text = CStr(nz(SR("ProjectNo"), "") + " - " + nz(SR("Section"), ""))
                        Values.Value = SR("SectionId")
                        Values.Tag = SR
                        SectionsNode.Nodes.Add(Values)

                    Next

                    SectionsNode.Expand()

                End If

                If SelectionSet.SelectionModelsDataTable.RowCount > 0 Then

                    Dim ModelsNode As New RadTreeNode
                    If Sys.Setup = "DK" Then
                        ModelsNode.Text = "Modeller"
                    Else
                        ModelsNode.Text = "Models"
                    End If
                    ModelsNode.Value = "Models"
                    ModelsNode.ForeColor = System.Drawing.Color.DarkGreen
                    ModelsNode.Font = New System.Drawing.Font("Segoe UI", 8.25!, FontStyle.Bold)
                    Node.Nodes.Add(ModelsNode)

                    For Each SR As DataRow In SelectionSet.SelectionModelsDataTab.Rows

                        Values = New RadTreeNode
                        Values.Text = CStr(nz(SR("ProjectNo"), "") + " - " + nz(SR("Model"), ""))
                        Values.Value = SR("ModelId")
                        Values.Tag = SR
                        ModelsNode.Nodes.Add(Values)

                    Next

                    ModelsNode.Expand()

                End If

                If SelectionSet.SelectionBlocksDataTable.RowCount > 0 Then

                    Dim BlocksNode As New RadTreeNode
                    If Sys.Setup = "DK" Then
                        BlocksNode.Text = "Blokke"
                    Else
                        BlocksNode.Text = "Blocks"
                    End If
                    ' The header's Value is "ModelBlocks", not "Blocks".
                    BlocksNode.Value = "ModelBlocks"
                    BlocksNode.ForeColor = System.Drawing.Color.DarkGreen
                    BlocksNode.Font = New System.Drawing.Font("Segoe UI", 8.25!, FontStyle.Bold)
                    Node.Nodes.Add(BlocksNode)

                    For Each SR As DataRow In SelectionSet.SelectionBlocksDataTab.Rows

                        Values = New RadTreeNode
                        ' Format pads BlockNo to three digits, so block 7 named "Base" appears as
                        ' "P12 - 007 Base".
                        Values.Text = CStr(nz(SR("ProjectNo"), "") + " - " + Format(SR("BlockNo"), "000") + " " + nz(SR("Block"), ""))
                        Values.Value = SR("BlockId")
                        Values.Tag = SR
                        BlocksNode.Nodes.Add(Values)

                    Next

                    BlocksNode.Expand()

                End If

                If SelectionSet.SelectionPointsDataTable.RowCount > 0 Then

                    Dim PointsNode As New RadTreeNode
                    If Sys.Setup = "DK" Then
                        PointsNode.Text = "Punkter"
                    Else
                        PointsNode.Text = "Points"
                    End If
                    PointsNode.Value = "Points"
                    PointsNode.ForeColor = System.Drawing.Color.DarkGreen
                    PointsNode.Font = New System.Drawing.Font("Segoe UI", 8.25!, FontStyle.Bold)
                    Node.Nodes.Add(PointsNode)

                    For Each SR As DataRow In SelectionSet.SelectionPointsDataTab.Rows

                        Values = New RadTreeNode
                        Values.Text = CStr(nz(SR("ProjectNo"), "") + " - " + nz(SR("PointNo"), ""))
                        Values.Value = SR("PointId")
                        Values.Tag = SR
                        PointsNode.Nodes.Add(Values)

                    Next

                    PointsNode.Expand()

                End If

            Else

                ' The hierarchy view nests groups under each project through DataRelations on the
                ' project rows. Item captions leave out ProjectNo because the project node is
                ' their parent.
                If SelectionSet.SelectionProjectsDataTable.RowCount > 0 Then

                    Dim ProjectsNode As New RadTreeNode
                    If Sys.Setup = "DK" Then
                        ProjectsNode.Text = "Projekter"
                    Else
                        ProjectsNode.Text = "Projects"
                    End If
                    ProjectsNode.Value = "Projects"
                    ProjectsNode.Font = New System.Drawing.Font("Segoe UI", 8.25!, FontStyle.Bold)
                    Node.Nodes.Add(ProjectsNode)

                    For Each R As DataRow In SelectionSet.SelectionProjectsDataTab.Rows

                        Values = New RadTreeNode
                        Values.Text = CStr(nz(R("ProjectNo"), "") + " - " + nz(R("Title"), ""))
                        Values.Value = R("ProjectId")
                        Values.Tag = R
                        Values.ForeColor = System.Drawing.Color.DarkBlue
                        Values.Font = New System.Drawing.Font("Segoe UI", 8.25!, FontStyle.Bold)
                        ProjectsNode.Nodes.Add(Values)

                        ' A group is created only when the project has child rows in that
                        ' relation, so empty groups never appear.
                        If R.GetChildRows("SelectionProjectAlignments").Length > 0 Then

                            Var = New RadTreeNode
                            If Sys.Setup = "DK" Then
                                Var.Text = "Linieføringer"
                            Else
                                Var.Text = "Alignments"
                            End If
                            Var.Value = "Alignments"
                            Var.ForeColor = System.Drawing.Color.DarkGreen
                            Var.Font = New System.Drawing.Font("Segoe UI", 8.25!, FontStyle.Bold)
                            Values.Nodes.Add(Var)

                            For Each SR As DataRow In R.GetChildRows("SelectionProjectAlignments")

                                Child = New RadTreeNode
                                Child.Text = CStr(nz(SR("Alignment"), ""))
                                Child.Value = SR("AlignmentId")
                                Child.Tag = SR
                                Var.Nodes.Add(Child)

                            Next

                            Var.Expand()

                        End If

                        If R.GetChildRows("SelectionProjectAreas").Length > 0 Then

                            Var = New RadTreeNode
                            If Sys.Setup = "DK" Then
                                Var.Text = "Arealer"
                            Else
                                Var.Text = "Areas"
                            End If
                            Var.Value = "Areas"
                            Var.ForeColor = System.Drawing.Color.DarkGreen
                            Var.Font = New System.Drawing.Font("Segoe UI", 8.25!, FontStyle.Bold)
                            Values.Nodes.Add(Var)

                            For Each SR As DataRow In R.GetChildRows("SelectionProjectAreas")

                                Child = New RadTreeNode
                                Child.Text = CStr(nz(SR("Area"), ""))
                                Child.Value = SR("AreaId")
                                Child.Tag = SR
                                Var.Nodes.Add(Child)

                            Next

                            Var.Expand()

                        End If

                        If R.GetChildRows("SelectionProjectSurfaces").Length > 0 Then

                            Var = New RadTreeNode
                            If Sys.Setup = "DK" Then
                                Var.Text = "Flader"
                            Else
                                Var.Text = "Surfaces"
                            End If
                            Var.Value = "Surfaces"
                            Var.ForeColor = System.Drawing.Color.DarkGreen
                            Var.Font = New System.Drawing.Font("Segoe UI", 8.25!, FontStyle.Bold)
                            Values.Nodes.Add(Var)

                            For Each SR As DataRow In R.GetChildRows("SelectionProjectSurfaces")

                                Child = New RadTreeNode
                                Child.Text = CStr(nz(SR("Surface"), "") + " - " + nz(SR("TB"), ""))
                                Child.Value = SR("SurfaceId")
                                Child.Tag = SR
                                Var.Nodes.Add(Child)

                            Next

                            Var.Expand()

                        End If

                        If R.GetChildRows("SelectionProjectConstructions").Length > 0 Then

                            Var = New RadTreeNode
                            If Sys.Setup = "DK" Then
                                Var.Text = "Bygværker"
                            Else
                                Var.Text = "Constructions"
                            End If
                            Var.Value = "Constructions"
                            Var.ForeColor = System.Drawing.Color.DarkGreen
                            Var.Font = New System.Drawing.Font("Segoe UI", 8.25!, FontStyle.Bold)
                            Values.Nodes.Add(Var)

                            For Each SR As DataRow In R.GetChildRows("SelectionProjectConstructions")

                                Child = New RadTreeNode
                                Child.Text = CStr(nz(SR("Construction"), ""))
                                Child.Value = SR("ConstructionId")
                                Child.Tag = SR
                                Var.Nodes.Add(Child)

                            Next

                            Var.Expand()

                        End If

                        If R.GetChildRows("SelectionProjectSections").Length > 0 Then

                            Var = New RadTreeNode
                            If Sys.Setup = "DK" Then
                                Var.Text = "Snit"
                            Else
                                Var.Text = "Sections"
                            End If
                            Var.Value = "Sections"
                            Var.ForeColor = System.Drawing.Color.DarkGreen
                            Var.Font = New System.Drawing.Font("Segoe UI", 8.25!, FontStyle.Bold)
                            Values.Nodes.Add(Var)

                            For Each SR As DataRow In R.GetChildRows("SelectionProjectSections")

                                Child = New RadTreeNode
                                Child.Text = CStr(nz(SR("Section"), ""))
                                Child.Value = SR("SectionId")
                                Child.Tag = SR
                                Var.Nodes.Add(Child)

                            Next

                            Var.Expand()

                        End If

                        If R.GetChildRows("SelectionProjectModels").Length > 0 Then

                            Var = New RadTreeNode
                            If Sys.Setup = "DK" Then
                                Var.Text = "Modeller"
                            Else
                                Var.Text = "Models"
                            End If
                            Var.Value = "Models"
                            Var.ForeColor = System.Drawing.Color.DarkGreen
                            Var.Font = New System.Drawing.Font("Segoe UI", 8.25!, FontStyle.Bold)
                            Values.Nodes.Add(Var)

                            ' Models are one level deeper, with their blocks hung beneath each
                            ' model node through the SelectionModelBlocks relation.
                            For Each Model As DataRow In R.GetChildRows("SelectionProjectModels")

                                Child = New RadTreeNode
                                Child.Text = CStr(nz(Model("Model"), ""))
                                Child.Value = Model("ModelId")
                                Child.Tag = Model
                                Var.Nodes.Add(Child)

                                If Model.GetChildRows("SelectionModelBlocks").Length > 0 Then

                                    Var2 = New RadTreeNode
                                    If Sys.Setup = "DK" Then
                                        Var2.Text = "Blokke"
                                    Else
                                        Var2.Text = "Blocks"
                                    End If
                                    Var2.Value = "ModelBlocks"
                                    ' Block groups use a different colour from the green type
                                    ' groups, which marks them as belonging to a model.
                                    Var2.ForeColor = System.Drawing.Color.DarkGoldenrod
                                    Var2.Font = New System.Drawing.Font("Segoe UI", 8.25!, FontStyle.Bold)
                                    Child.Nodes.Add(Var2)

                                    For Each SR As DataRow In Model.GetChildRows("SelectionModelBlocks")

                                        Child2 = New RadTreeNode
                                        Child2.Text = CStr(Format(SR("BlockNo"), "000") + " " + nz(SR("Block"), ""))
                                        Child2.Value = SR("BlockId")
                                        Child2.Tag = SR
                                        Var2.Nodes.Add(Child2)

                                    Next

                                    Var2.Expand()

                                End If

                            Next

                            Var.Expand()

                        End If

                        If R.GetChildRows("SelectionProjectPoints").Length > 0 Then

                            Var = New RadTreeNode
                            If Sys.Setup = "DK" Then
                                Var.Text = "Punkter"
                            Else
                                Var.Text = "Points"
                            End If
                            Var.Value = "Points"
                            Var.ForeColor = System.Drawing.Color.DarkGreen
                            Var.Font = New System.Drawing.Font("Segoe UI", 8.25!, FontStyle.Bold)
                            Values.Nodes.Add(Var)

                            For Each SR As DataRow In R.GetChildRows("SelectionProjectPoints")

                                Child = New RadTreeNode
                                Child.Text = CStr(nz(SR("PointNo"), ""))
                                Child.Value = SR("PointId")
                                Child.Tag = SR
                                Var.Nodes.Add(Child)

                            Next

                            Var.Expand()

                        End If

                    Next

                    ProjectsNode.Expand()

                End If

            End If

            ' The root is expanded and selected, so FilterToItem and DeleteItem have a node to
            ' read even before the user clicks.
            Node.Expand()
            Node.Selected = True
            cFormMain.Msg.Text = ""
            Application.DoEvents()

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Stretches the input fields so their right edges line up with NewButton's. For example,
    ''' NewButton.Right 400 and SelectionList.Left 100 give a width of 300.
    ''' </summary>
    Private Sub FormSelection_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        Try
            SelectionList.Width = NewButton.Right - SelectionList.Left
            Selection.Width = NewButton.Right - Selection.Left
            Description.Width = NewButton.Right - Description.Left
            Count.Width = NewButton.Right - Count.Left
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a WHERE clause that limits cFormData to the current selection's ids. It returns ""
    ''' after an error, which FilterToSelectionButton_Click treats as "do nothing".
    ''' </summary>
    Private Function GetFormWhere()

        ' A clause configured on the form's metadata takes priority. It is expected to contain the
        ' '@Selection' placeholder.
        Dim Where As String = cFormData.metaForm.SQLSelect2

        Dim Selection As String

        Try

            ' With no configured clause, the column is picked in the same priority order AddRow
            ' uses. If none of the columns exists, Where stays "".
            If Where = "" Then
                If cFormData.DTab.Columns.Contains("PointId") Then
                    Where = "PointId In ('@Selection')"
                ElseIf cFormData.DTab.Columns.Contains("SectionId") Then
                    Where = "SectionId In ('@Selection')"
                ElseIf cFormData.DTab.Columns.Contains("BlockId") Then
                    Where = "BlockId In ('@Selection')"
                ElseIf cFormData.DTab.Columns.Contains("ModelId") Then
                    Where = "ModelId In ('@Selection')"
                ElseIf cFormData.DTab.Columns.Contains("AlignmentId") Then
                    Where = "AlignmentId In ('@Selection')"
                ElseIf cFormData.DTab.Columns.Contains("AreaId") Then
                    Where = "AreaId In ('@Selection')"
                ElseIf cFormData.DTab.Columns.Contains("SurfaceId") Then
                    Where = "SurfaceId In ('@Selection')"
                ElseIf cFormData.DTab.Columns.Contains("ConstructionId") Then
                    Where = "ConstructionId In ('@Selection')"
                ElseIf cFormData.DTab.Columns.Contains("ProjectId") Then
                    Where = "ProjectId In ('@Selection')"
                End If
            End If

            Selection = SelectionSet.SQLList

            ' The quoted placeholder, quotes included, is replaced by whatever
            ' SelectionSet.SQLList returns. change is called for its effect on Where.
            change(Where, "'@Selection'", Selection)

            ' For Access databases (.mdb/.accdb) a Guid literal keeps its braces and loses its
            ' quotes, so '{id}' becomes {id}. For other databases it keeps its quotes and loses
            ' its braces, becoming 'id'.
            If InStr(cFormData.ConnectData, ".mdb", CompareMethod.Text) > 0 OrElse InStr(cFormData.ConnectData, ".accdb", CompareMethod.Text) Then
                change(Where, "'{", "{")
                change(Where, "}'", "}")
            Else
                change(Where, "'{", "'")
                change(Where, "}'", "'")
            End If

            Where = Trim(Where)

            ' Adds the keyword only when it is missing, for example "PointId In (…)" becomes
            ' "WHERE PointId In (…)". Under Option Compare Text a lowercase "where" also counts as
            ' present.
            If Mid(Where, 1, 5) <> "WHERE" Then Where = "WHERE " + Where

            Return Where

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Builds a WHERE clause for one item id, using the same column priority and literal rewriting
    ''' as GetFormWhere.
    ''' </summary>
    Private Function GetFormWhereItem(ByVal ItemId As Guid)

        ' SQLSelect survives only when none of the id columns exists. The @ItemId replacement then
        ' applies to it.
        Dim Where As String = cFormData.metaForm.SQLSelect

        Try

            If cFormData.DTab.Columns.Contains("PointId") Then
                Where = "PointId = '{@ItemId}'"
            ElseIf cFormData.DTab.Columns.Contains("SectionId") Then
                Where = "SectionId = '{@ItemId}'"
            ElseIf cFormData.DTab.Columns.Contains("BlockId") Then
                Where = "BlockId = '{@ItemId}'"
            ElseIf cFormData.DTab.Columns.Contains("ModelId") Then
                Where = "ModelId = '{@ItemId}'"
            ElseIf cFormData.DTab.Columns.Contains("AlignmentId") Then
                Where = "AlignmentId = '{@ItemId}'"
            ElseIf cFormData.DTab.Columns.Contains("AreaId") Then
                Where = "AreaId = '{@ItemId}'"
            ElseIf cFormData.DTab.Columns.Contains("SurfaceId") Then
                Where = "SurfaceId = '{@ItemId}'"
            ElseIf cFormData.DTab.Columns.Contains("ConstructionId") Then
                Where = "ConstructionId = '{@ItemId}'"
            ElseIf cFormData.DTab.Columns.Contains("ProjectId") Then
                Where = "ProjectId = '{@ItemId}'"
            End If

            ' ItemId.ToString has no braces, so the template's '{@ItemId}' becomes '{id}' before
            ' the database-specific rewrite below.
            change(Where, "@ItemId", ItemId.ToString)

            If InStr(cFormData.ConnectData, ".mdb", CompareMethod.Text) > 0 OrElse InStr(cFormData.ConnectData, ".accdb", CompareMethod.Text) Then
                change(Where, "'{", "{")
                change(Where, "}'", "}")
            Else
                change(Where, "'{", "'")
                change(Where, "}'", "'")
            End If

            Where = Trim(Where)

            If Mid(Where, 1, 5) <> "WHERE" Then Where = "WHERE " + Where

            Return Where

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return ""
        End Try

    End Function

    Private Sub FilterToSelectionButton_Click(sender As Object, e As EventArgs) Handles FilterToSelectionButton.Click

        Dim NewWhere As String

        Try

            NewWhere = GetFormWhere()

            ' Empty means the clause could not be built, and the data form is then left unchanged.
            If NewWhere <> "" Then cFormData.RefreshData(NewWhere, False)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    Private Sub FilterToItemButton_Click(sender As Object, e As EventArgs) Handles FilterToItemButton.Click

        Dim NewWhere As String
        Dim Node As RadTreeNode
        Try

            Node = SelectionTreeView.SelectedNode
            If IsNothing(Node) Then Exit Sub

            ' Only item nodes (Guid values) can be filtered to. Headers and the root are ignored.
            ' The column comes from cFormData's columns, not from the node's group.
            If TypeOf (Node.Value) Is Guid Then

                NewWhere = GetFormWhereItem(Node.Value)

                If NewWhere <> "" Then cFormData.RefreshData(NewWhere, False)

            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Copies the current selection through SelectionSet.Copy, reloads the list so the copy
    ''' appears, and selects it.
    ''' </summary>
    Private Sub CopyButton_Click(sender As Object, e As EventArgs) Handles CopyButton.Click
        Dim SelectionId As Guid
        Dim Mess As String = ""

        Try

            Me.Cursor = Cursors.WaitCursor

            SelectionId = SelectionSet.Copy

            ' ProjectList_SelectedValueChanged returns at once while bLoading is True, so the flag
            ' is cleared before that call to make the list really reload.
            bLoading = False

            ProjectList_SelectedValueChanged(Nothing, Nothing)

            ' Setting the value can fire SelectionList's handler, and the explicit call below
            ' ensures the copy's details and tree are loaded either way.
            SelectionList.SelectedValue = SelectionId

            bLoading = False

            SelectionList_SelectedValueChanged(Nothing, Nothing)

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Writes an area named after the selection: a rectangle around every selected point that has
    ''' both X1 and Y1. An area of that name in the project is reused, and a new one is added
    ''' otherwise.
    ''' </summary>
    Private Sub AddAreaButton_Click(sender As Object, e As EventArgs) Handles AddAreaButton.Click

        Dim Mess As String = ""
        Dim Counter As Integer = 0

        ' Start values far outside any expected coordinate, so the first valid point replaces all
        ' four bounds.
        Dim minx As Double = 9000000000
        Dim maxx As Double = -9000000000
        Dim miny As Double = 9000000000
        Dim maxy As Double = -9000000000

        Dim Projection As Integer = 0

        Dim AreasTable As dbTable
        Dim DTab As DataTable
        Dim DRow As DataRow
        Dim Wkt As String

        Try

            For Each SR As DataRow In SelectionSet.SelectionPointsDataTab.Rows
                If Not IsDBNull(SR("X1")) AndAlso Not IsDBNull(SR("Y1")) Then
                    Counter += 1
                    If SR("X1") < minx Then minx = SR("X1")
                    If SR("X1") > maxx Then maxx = SR("X1")
                    If SR("Y1") < miny Then miny = SR("Y1")
                    If SR("Y1") > maxy Then maxy = SR("Y1")
                    ' The projection is taken from the first point that has one. Points with a
                    ' null Projection1 do not change it.
                    If Projection = 0 AndAlso Not IsDBNull(SR("Projection1")) Then Projection = SR("Projection1")
                End If
            Next

            ' With no point that has coordinates, nothing is written.
            If Counter = 0 Then Exit Sub

            ' Single quotes in the name are doubled for the SQL literal, for example O'Neil
            ' becomes O''Neil. Under the placeholder project, ProjectId is Guid.Empty.
            AreasTable = New dbTable(ConnectData, "SELECT * FROM Areas WHERE ProjectId = '{" + ProjectId.ToString + "}' AND Area = '" + Replace(Selection.Text, "'", "''") + "' ORDER BY Area", "Areas", True, False, Mess)
            DTab = AreasTable.DataTable

            ' Defaults are set only for a new area. An existing area keeps its flags and gets only
            ' its extent, projection, geometry and selection id overwritten.
            If DTab.Rows.Count = 0 Then
                DRow = DTab.NewRow
                DRow("ProjectId") = ProjectId
                DRow("Area") = Selection.Text
                DRow("ProjectPointsOnly") = False
                DRow("Primary") = True
                DRow("OverWrite") = True
                DRow("Active") = True
                DTab.Rows.Add(DRow)
            Else
                DRow = DTab.Rows(0)
            End If

            DRow("Projection") = Projection

            ' The stored extent is padded by 20 units on each side and rounded to whole numbers.
            ' For example, minx 100.4 gives CLng(80.4) = 80, and maxx 250.6 gives CLng(270.6) =
            ' 271.
            DRow("XMin") = CLng(minx - 20)
            DRow("YMin") = CLng(miny - 20)
            DRow("XMax") = CLng(maxx + 20)
            DRow("YMax") = CLng(maxy + 20)

            Wkt = ""
            ' The polygon is the unpadded box, closed by repeating its first corner as the fifth
            ' vertex. Str writes a period decimal and a leading space for positive values, so minx
            ' 100.5 appears as " 100.5".
            Wkt = "POLYGON (("
            Wkt = Wkt + Str(minx) + " " + Str(miny) + ", "
            Wkt = Wkt + Str(minx) + " " + Str(maxy) + ", "
            Wkt = Wkt + Str(maxx) + " " + Str(maxy) + ", "
            Wkt = Wkt + Str(maxx) + " " + Str(miny) + ", "
            Wkt = Wkt + Str(minx) + " " + Str(miny)
            Wkt = Wkt + "))"

            DRow("Wkt") = Wkt
            DRow("SelectionId") = SelectionId

            ' Only the area is saved. The selection itself is not changed.
            AreasTable.Save(Mess)

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Redraws from the SelectionSet already loaded, without querying the database again.
    ''' </summary>
    Private Sub ToggleViewButton_ToggleStateChanged(sender As Object, args As StateChangedEventArgs) Handles ToggleViewButton.ToggleStateChanged
        Try
            FlatView = Not FlatView
            LoadSelectionTreeView()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' A single click on any node expands it.
    ''' </summary>
    Private Sub SelectionTreeView_NodeMouseClick(sender As Object, e As RadTreeViewEventArgs) Handles SelectionTreeView.NodeMouseClick
        e.Node.Expand()
    End Sub

End Class
