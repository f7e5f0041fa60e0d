' Builds and drives the report-definition tree of this editor form and ties it to the property
' grid, the data window and the rich text preview. LoadTree rebuilds the tree from Report, storing
' each model object in its node's Tag. LoadNode picks what to show by the Tag's type: the grid,
' and for the report and its tables, the parameter-substituted SQL loaded into the data window.
' Check boxes and drag-and-drop write straight back to the model and save at once, and neither
' works while the report is locked. The grid's group expansion is saved before each load and
' restored after it through the GridGroupsExpanded fields, so the sections the user opened stay
' open between selections. Option Compare Text makes the string comparisons below
' case-insensitive, including the "DK" setup checks and the "ReportTables" value test.
Option Compare Text

Imports System.Drawing.Printing
Imports CalraVan.GlobalSettings
Imports MetaDataUtilities2
Imports MetaDataUtilities2.DBForms
Imports SystemUtilities2
Imports ReportUtilities2
Imports Telerik.Data
Imports Telerik.Windows.Documents.Flow.FormatProviders.Docx
Imports Telerik.Windows.Documents.Flow.Model
Imports Telerik.Windows.Documents.Flow.FormatProviders.Html
Imports Telerik.Windows.Documents.Flow.FormatProviders.Pdf
Imports Telerik.Windows.Documents.Flow.FormatProviders.Text
Imports Telerik.Windows.Documents.Fixed
Imports Telerik.Windows.Zip
Imports Telerik.Windows.Documents.Model
Imports Telerik.Documents.Primitives
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Docking

Partial Public Class FormReport
    Inherits Telerik.WinControls.UI.RadForm

#Region "Functions"

    ''' <summary>
    ''' Clears and rebuilds the whole tree from Report, then loads the root node. Blocks, tables and
    ''' the check state of every node are read from the model each time, so the tree can be rebuilt
    ''' at any point to show saved changes.
    ''' </summary>
    Public Sub LoadTree()
        Try
            ReportTreeView.Nodes.Clear()
            ReportTreeView.AllowDragDrop = True

#Region "Report"
            ' The root node's Tag is the Report itself, which LoadNode uses to choose the report
            ' view. Its Value "Report" is a string, so the Guid test in DragEnding never matches
            ' it.
            Dim NodeReport As New RadTreeNode()
            NodeReport.Text = Report.ReportName
            NodeReport.Value = "Report"
            NodeReport.AllowDrop = False
            NodeReport.CheckType = Telerik.WinControls.UI.CheckType.None
            NodeReport.Tag = Report
            NodeReport.ForeColor = Drawing.Color.DarkBlue
            NodeReport.Font = New Drawing.Font("Segoe UI", 8.25, FontStyle.Bold)
            ReportTreeView.Nodes.Add(NodeReport)

#Region "General"
            ' Grouping nodes such as this one have a Nothing Tag, so when one is selected LoadNode
            ' only empties the data and column grids.
            Dim NodeGeneral As New RadTreeNode("General")
            ' A "DK" setup switches the fixed labels to Danish; any other setup gets English.
            If Sys.Setup = "DK" Then NodeGeneral.Text = "Generelt" Else NodeGeneral.Text = "General"
            NodeGeneral.CheckType = Telerik.WinControls.UI.CheckType.None
            NodeGeneral.Tag = Nothing
            NodeGeneral.Value = "General"
            NodeGeneral.ForeColor = Drawing.Color.DarkBlue
            NodeGeneral.Font = New Drawing.Font("Segoe UI", 8.25, FontStyle.Bold)
            NodeReport.Nodes.Add(NodeGeneral)

#Region "Footers"

            ' Footers and headers are listed under General. Their Value is the footer or header id
            ' and their check box mirrors Active.
            For Each ReportFooter As ReportFooter In Report.ReportFooters

                Dim itemNode As New RadTreeNode()
                If Sys.Setup = "DK" Then itemNode.Text = "Rapport Fod" Else itemNode.Text = "Report Footer"
                itemNode.Value = ReportFooter.FooterId
                itemNode.AllowDrop = False
                ' A locked report shows no check boxes, so Active cannot be toggled from the tree.
                If Report.Locked Then itemNode.CheckType = Telerik.WinControls.UI.CheckType.None Else itemNode.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                itemNode.Checked = ReportFooter.Active
                itemNode.Tag = ReportFooter
                NodeGeneral.Nodes.Add(itemNode)
            Next
#End Region

#Region "Headers"

            For Each ReportHeader As ReportHeader In Report.ReportHeaders

                Dim itemNode As New RadTreeNode()
                If Sys.Setup = "DK" Then itemNode.Text = "Rapport Hoved" Else itemNode.Text = "Report Header"
                itemNode.Value = ReportHeader.HeaderId
                itemNode.AllowDrop = False
                If Report.Locked Then itemNode.CheckType = Telerik.WinControls.UI.CheckType.None Else itemNode.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                itemNode.Checked = ReportHeader.Active
                itemNode.Tag = ReportHeader
                NodeGeneral.Nodes.Add(itemNode)
            Next
#End Region

#End Region

#Region "Blocks"
            Dim NodeReportBlocks As New RadTreeNode()
            If Sys.Setup = "DK" Then NodeReportBlocks.Text = "Blokke" Else NodeReportBlocks.Text = "Blocks"
            NodeReportBlocks.Value = "ReportBlocks"
            NodeReportBlocks.AllowDrop = False
            NodeReportBlocks.CheckType = Telerik.WinControls.UI.CheckType.None
            NodeReportBlocks.ForeColor = Drawing.Color.DarkBlue
            NodeReportBlocks.Font = New Drawing.Font("Segoe UI", 8.25, FontStyle.Bold)
            NodeReport.Nodes.Add(NodeReportBlocks)

            ' Blocks are listed by Sequence and, when two share a Sequence, by BlockName.
            For Each ReportBlock As ReportUtilities2.ReportBlock In (From RB As ReportBlock In Report.ReportBlocks Order By RB.Sequence, RB.BlockName)

                Dim itemNode As New RadTreeNode()
                itemNode.Text = ReportBlock.BlockName
                itemNode.Value = ReportBlock.BlockId
                ' Block nodes accept drops, and DragEnding treats a drop on one as moving the
                ' dragged table into that block.
                itemNode.AllowDrop = True
                If Report.Locked Then itemNode.CheckType = Telerik.WinControls.UI.CheckType.None Else itemNode.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                itemNode.Checked = ReportBlock.Active
                itemNode.Tag = ReportBlock
                FormatNode(itemNode)
                NodeReportBlocks.Nodes.Add(itemNode)
                ' Only active blocks get a Tables child. Checking or unchecking a block later does
                ' not add or remove it until LoadTree runs again.
                If ReportBlock.Active Then
                    Dim NodeReportTables As New RadTreeNode()
                    If Sys.Setup = "DK" Then NodeReportTables.Text = "Tabeller" Else NodeReportTables.Text = "Tables"
                    ' DragEnding looks for this "ReportTables" value to detect a drop onto a
                    ' block's table list and reads the block from this node's parent.
                    NodeReportTables.Value = "ReportTables"
                    NodeReportTables.AllowDrop = True
                    NodeReportTables.CheckType = Telerik.WinControls.UI.CheckType.None
                    NodeReportTables.ForeColor = Drawing.Color.DarkBlue
                    NodeReportTables.Font = New Drawing.Font("Segoe UI", 8.25, FontStyle.Bold)
                    itemNode.Nodes.Add(NodeReportTables)

                    ' Tables are ordered by Sequence alone, so tables with equal Sequence keep
                    ' whatever order the collection gives.
                    For Each ReportTable As ReportTable In (From RT In ReportBlock.ReportTables Order By RT.Sequence)

                        Dim itemNode2 As New RadTreeNode()
                        itemNode2.Text = ReportTable.TableName
                        itemNode2.Value = ReportTable.TableId
                        itemNode2.AllowDrop = True
                        If Report.Locked Then itemNode2.CheckType = Telerik.WinControls.UI.CheckType.None Else itemNode2.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                        itemNode2.Checked = ReportTable.Active
                        itemNode2.Tag = ReportTable
                        FormatNode(itemNode2)
                        NodeReportTables.Nodes.Add(itemNode2)
                    Next
                    NodeReportTables.Expand()
                End If
            Next
#End Region

            NodeReport.Expand()
            NodeReportBlocks.Expand()

            NodeReport.Selected = True
#Region "Value"
            ' This explicit load fills the grid and data window for the report as soon as the tree
            ' is built.
            LoadNode(NodeReport)
#End Region

        Catch ex As Exception
            ' Errors throughout the form are shown as a message box with the full exception text
            ' and are not rethrown.
            MsgBox(ex.ToString)
        End Try
    End Sub

#End Region

#Region "DragEnding"


    ''' <summary>
    ''' Checks that a drop makes sense, then moves a dragged table to a new block or position and
    ''' saves it at once. Dropping a node onto itself (equal Guid values), dragging a node that
    ''' disallows drops, or dropping with no position cancels the drag.
    ''' </summary>
    Private Sub ReportTreeView_DragEnding(sender As Object, e As Telerik.WinControls.UI.RadTreeViewDragCancelEventArgs) Handles ReportTreeView.DragEnding
        Try
            If TypeOf e.Node.Value Is Guid And TypeOf e.TargetNode.Value Is Guid AndAlso e.Node.Value = e.TargetNode.Value Then
                e.Cancel = True
                Exit Sub
            ElseIf (Not e.Node.AllowDrop) Then
                e.Cancel = True
                Exit Sub
            ElseIf e.DropPosition = Telerik.WinControls.UI.DropPosition.None Then
                e.Cancel = True
                Exit Sub
            End If

            ' Dropped onto a block's Tables node: the table takes that block, read from the Tables
            ' node's parent, and keeps its Sequence.
            If TypeOf e.Node.Tag Is ReportTable And TypeOf e.TargetNode.Value Is String AndAlso e.TargetNode.Value = "ReportTables" Then
                Dim ReportTable As ReportTable = CType(e.Node.Tag, ReportTable)
                Dim ReportBlock As ReportBlock = CType(e.TargetNode.Parent.Tag, ReportBlock)
                ReportTable.ReportBlock = ReportBlock
                ReportTable.BlockId = ReportBlock.BlockId

                ReportTable.Save()

            ElseIf TypeOf e.Node.Tag Is ReportTable And TypeOf e.TargetNode.Tag Is ReportTable Then
                Dim ReportTable As ReportTable = CType(e.Node.Tag, ReportTable)
                Dim ReportBlock As ReportBlock = CType(e.TargetNode.Tag, ReportTable).ReportBlock
                ReportTable.ReportBlock = ReportBlock
                ReportTable.BlockId = ReportBlock.BlockId
                If e.DropPosition = Telerik.WinControls.UI.DropPosition.AsChildNode Then
                    ReportTable.Sequence = CType(e.TargetNode.Tag, ReportTable).Sequence + 1
                ElseIf e.DropPosition = Telerik.WinControls.UI.DropPosition.BeforeNode Then
                    ReportTable.Sequence = CType(e.TargetNode.Tag, ReportTable).Sequence - 1
                ElseIf e.DropPosition = Telerik.WinControls.UI.DropPosition.AfterNode Then
                    ReportTable.Sequence = CType(e.TargetNode.Tag, ReportTable).Sequence + 1
                End If

                ReportTable.Save()

            ElseIf TypeOf e.Node.Tag Is ReportTable And TypeOf e.TargetNode.Tag Is ReportBlock Then
                Dim ReportTable As ReportTable = CType(e.Node.Tag, ReportTable)
                Dim ReportBlock As ReportBlock = CType(e.TargetNode.Tag, ReportBlock)
                ReportTable.ReportBlock = ReportBlock
                ReportTable.BlockId = ReportBlock.BlockId

                ReportTable.Save()

            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

#End Region

#Region "CheckedChanged"


    ''' <summary>
    ''' Writes a check-box change back to Active on the tagged footer, header, block or table, saves
    ''' it, restyles the node and reloads its properties. Nothing is written while the owning report
    ''' is locked.
    ''' </summary>
    Private Sub ReportTreeView_NodeCheckedChanged(sender As Object, e As Telerik.WinControls.UI.TreeNodeCheckedEventArgs) Handles ReportTreeView.NodeCheckedChanged
        Try
            Dim Node As RadTreeNode = e.Node

            If TypeOf Node.Tag Is ReportFooter Then
                Dim ReportFooter = CType(Node.Tag, ReportFooter)
                If Not ReportFooter.Report.Locked Then
                    ReportFooter.Active = Node.Checked
                    ReportFooter.Save()
                    FormatNode(Node)
                    LoadNode(Node)
                End If
            ElseIf TypeOf Node.Tag Is ReportHeader Then
                Dim ReportHeader = CType(Node.Tag, ReportHeader)
                If Not ReportHeader.Report.Locked Then
                    ReportHeader.Active = Node.Checked
                    ReportHeader.Save()
                    FormatNode(Node)
                    LoadNode(Node)
                End If
            ElseIf TypeOf Node.Tag Is ReportBlock Then
                Dim ReportBlock = CType(Node.Tag, ReportBlock)
                If Not ReportBlock.Report.Locked Then
                    ReportBlock.Active = Node.Checked
                    ReportBlock.Save()
                    FormatNode(Node)
                    LoadNode(Node)
                End If
            ElseIf TypeOf Node.Tag Is ReportTable Then
                Dim ReportTable = CType(Node.Tag, ReportTable)
                If Not ReportTable.Report.Locked Then
                    ReportTable.Active = Node.Checked
                    ReportTable.Save()
                    FormatNode(Node)
                    LoadNode(Node)
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

#End Region

#Region "Zoom"
    ''' <summary>
    ''' Applies one factor to both axes of the editor's scale, so the zoom keeps the page's
    ''' proportions.
    ''' </summary>
    Public Sub Zoom(Factor As Single)
        Try
            Dim S As New SizeF
            S.Width = Factor
            S.Height = Factor
            RadRichTextEditor.ScaleFactor = S

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Rounds the editor's current width scale to the nearest 0.25 step and keeps it between 0.1
    ''' and 2 before showing it in the main form's zoom list. For example, 1.13 gives 1.13 / 0.25 =
    ''' 4.52, CInt gives 5, and 5 × 0.25 = 1.25; 2.6 rounds to 2.5 and is capped at 2. CInt rounds
    ''' halves to even, so 0.625 gives 0.5.
    ''' </summary>
    Private Sub ZoomSet()
        Try
            Dim Value As Single = RadRichTextEditor.ScaleFactor.Width
            Value = CInt(Value / 0.25) * 0.25
            If Value <= 0 Then Value = 0.1
            If Value > 2 Then Value = 2


            cFormMain.ReportZoomDropDownList.SelectedValue = Value
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
#End Region

#Region "FormatNode"
    ''' <summary>
    ''' Matches the node's check state to the model's Active flag and styles it. Active blocks are
    ''' bold black, active tables regular black, and inactive blocks or tables regular gray. Nodes
    ''' with other tags are left unchanged.
    ''' </summary>
    Private Sub FormatNode(TNode As RadTreeNode)
        Try
            If TypeOf TNode.Tag Is ReportBlock Then
                Dim ReportBlock As ReportBlock = CType(TNode.Tag, ReportBlock)
                TNode.Checked = ReportBlock.Active
                If ReportBlock.Active Then
                    TNode.Font = New Drawing.Font("Segoe UI", 8.25, FontStyle.Bold)
                    TNode.ForeColor = Drawing.Color.Black
                Else
                    TNode.Font = New Drawing.Font("Segoe UI", 8.25, FontStyle.Regular)
                    TNode.ForeColor = Drawing.Color.Gray
                End If

            ElseIf TypeOf TNode.Tag Is ReportTable Then
                Dim ReportTable As ReportTable = CType(TNode.Tag, ReportTable)
                TNode.Checked = ReportTable.Active

                If ReportTable.Active Then
                    TNode.Font = New Drawing.Font("Segoe UI", 8.25, FontStyle.Regular)
                    TNode.ForeColor = Drawing.Color.Black
                Else
                    TNode.Font = New Drawing.Font("Segoe UI", 8.25, FontStyle.Regular)
                    TNode.ForeColor = Drawing.Color.Gray
                End If

            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
#End Region

#Region "Select Nodes"

    ''' <summary>
    ''' A single click expands the node without waiting for a double click.
    ''' </summary>
    Private Sub ReportTreeView_NodeMouseClick(sender As Object, e As Telerik.WinControls.UI.RadTreeViewEventArgs) Handles ReportTreeView.NodeMouseClick
        e.Node.Expand()
    End Sub

    ''' <summary>
    ''' Every selection change refreshes the property grid and data views for the new node.
    ''' </summary>
    Private Sub ReportTreeView_SelectedNodeChanged(sender As Object, e As Telerik.WinControls.UI.RadTreeViewEventArgs) Handles ReportTreeView.SelectedNodeChanged
        LoadNode(e.Node)
    End Sub

#End Region

    ''' <summary>
    ''' Shows the selected node's object in the property grid and, for the report or a table, loads
    ''' its data. The name of the selected grid row and which groups were open are saved first so
    ''' they can be restored on the new object.
    ''' </summary>
    Private Sub LoadNode(Node As RadTreeNode)
#Region "Node Edit"
        Dim CurrentItem As String = ""
        Dim CurrentItemName As String = ""

        Try
            ' An empty selection leaves every view as it was.
            If IsNothing(Node) Then Exit Sub
            Node.Expand()

            ' Expansion must be saved before SelectedObject changes, because replacing the object
            ' rebuilds the groups.
            GetPropertyGridGroupsExpanded()

            If Not IsNothing(PropertyGrid.SelectedGridItem) Then
                CurrentItem = PropertyGrid.SelectedGridItem.Name
            End If

#Region "PropertyGridSetup"

            PropertyGrid.ToolbarVisible = False
            PropertyGrid.EnableFiltering = False
            PropertyGrid.EnableGrouping = False
            PropertyGrid.EnableSorting = False

            PropertyGrid.EnableTheming = False
            PropertyGrid.PropertySort = PropertySort.NoSort
            PropertyGrid.ReadOnly = False
            PropertyGrid.ShowItemToolTips = True
            PropertyGrid.HelpVisible = True

            ' The grid is read-only for a locked report; the report node itself overrides this
            ' below.
            PropertyGrid.ReadOnly = Report.Locked

            PropertyGrid.PropertyGridElement.Margin = New Padding(0, 0, 0, 0)

#End Region

            ' For Tag-less grouping nodes only the two data grids are cleared; the property grid
            ' keeps its previous object.
            If IsNothing(Node) OrElse IsNothing(Node.Tag) Then
                RadGridData.DataSource = Nothing
                RadGridColumns.DataSource = Nothing
            ElseIf TypeOf Node.Tag Is Report Then
                ' This local Report hides the form's Report inside this branch, so the SQL and
                ' parameters come from the node's own report.
                Dim Report As ReportUtilities2.Report = CType(Node.Tag, ReportUtilities2.Report)

                PropertyGrid.SelectedObject = ReportPropertyStore(CType(Node.Tag, ReportUtilities2.Report))

                ' Parameter values are collected before the SQL is substituted, both here and in
                ' the table branch.
                FormParameters.GetValues(999)
                Dim SQL As String = Report.SQLSelect
                metaMisc.ParameterSubstitute(Report.ConnectData, SQL, Report.Parameters)
                LoadDataWindow(SQL)

                ' The report's own properties stay editable even when the report is locked.
                PropertyGrid.ReadOnly = False
            Else
#Region "Groups"

                ' Headers, footers and blocks only change the property grid; the data and column
                ' grids keep their last contents.
                If TypeOf Node.Tag Is ReportFooter Then
                    Dim ReportFooter As ReportFooter = CType(Node.Tag, ReportFooter)
                    PropertyGrid.SelectedObject = ReportFooterPropertyStore(ReportFooter)

                ElseIf TypeOf Node.Tag Is ReportHeader Then
                    Dim ReportHeader As ReportHeader = CType(Node.Tag, ReportHeader)
                    PropertyGrid.SelectedObject = ReportHeaderPropertyStore(ReportHeader)

                ElseIf TypeOf Node.Tag Is ReportBlock Then
                    Dim ReportBlock As ReportBlock = CType(Node.Tag, ReportBlock)
                    PropertyGrid.SelectedObject = ReportBlockPropertyStore(ReportBlock)
                ElseIf TypeOf Node.Tag Is ReportTable Then

                    Dim ReportTable As ReportTable = CType(Node.Tag, ReportTable)

                    PropertyGrid.SelectedObject = ReportTablePropertyStore(ReportTable)

                    ' For a table, the SQL is substituted with the form's Report parameters and
                    ' also passed through SQLPrepare before it is loaded, a step the report branch
                    ' skips.
                    FormParameters.GetValues(999)

                    Dim SQL As String = ReportTable.SQLSelect
                    metaMisc.ParameterSubstitute(Report.ConnectData, SQL, Report.Parameters)
                    metaMisc.SQLPrepare(Report.ConnectData, SQL)
                    LoadDataWindow(SQL)
                    LoadColumns(ReportTable)
                    ' Scrolls the preview to the table's bookmark, whose name is the table name
                    ' without spaces, so "Order Lines" is found as "OrderLines". This is skipped
                    ' when no document is loaded.
                    If Not IsNothing(RadRichTextEditor.Document) Then RadRichTextEditor.Document.GoToBookmark(ReportTable.TableName.Replace(" ", ""))
                End If

#End Region
#Region "Value"
                ' Selects the previously selected grid row again if the new object has a row with
                ' the same name. The report branch skips this.
                If Not CurrentItem = "" Then
                    For Each FocusItem In PropertyGrid.Items()
                        If FocusItem.Name = CurrentItem Then
                            PropertyGrid.SelectedGridItem = PropertyGrid.Items(CurrentItem)
                            Exit For
                        End If
                    Next
                End If
#End Region
            End If
            ' Sorting is switched to categorized only after the object is set, and then the saved
            ' group expansion is applied.
            PropertyGrid.PropertySort = PropertySort.Categorized
            SetPropertyGridGroupsExpanded()
#End Region

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Records, by position, which property grid groups are expanded and counts them for
    ''' SetPropertyGridGroupsExpanded.
    ''' </summary>
    Public Sub GetPropertyGridGroupsExpanded()
        GridGroupsExpandedCount = 0
        For i As Integer = 0 To PropertyGrid.Groups.Count - 1
            GridGroupsExpanded(i) = PropertyGrid.Groups(i).Expanded
            If GridGroupsExpanded(i) Then GridGroupsExpandedCount += 1
        Next
    End Sub

    ''' <summary>
    ''' Reapplies the saved flags by position, so a new object with a different group order receives
    ''' them in index order. If no group was expanded, the first two groups are opened so the grid
    ''' never shows fully collapsed.
    ''' </summary>
    Public Sub SetPropertyGridGroupsExpanded()
        For i As Integer = 0 To PropertyGrid.Groups.Count - 1
            PropertyGrid.Groups(i).Expanded = GridGroupsExpanded(i)
        Next
        If PropertyGrid.Groups.Count > 0 And GridGroupsExpandedCount = 0 Then PropertyGrid.Groups(0).Expanded = True
        If PropertyGrid.Groups.Count > 1 And GridGroupsExpandedCount = 0 Then PropertyGrid.Groups(1).Expanded = True
    End Sub

    ''' <summary>
    ''' Reloads the selected table's columns from DRow and refreshes the definition. Nothing happens
    ''' unless a table node is selected.
    ''' </summary>
    Public Sub LoadColumns()
        Try
            Dim Node As RadTreeNode = ReportTreeView.SelectedNode
            If IsNothing(Node) Then Exit Sub

            Dim ReportTable As ReportTable
            If TypeOf Node.Tag Is ReportTable Then
                ReportTable = CType(Node.Tag, ReportTable)

                ReportTable.LoadColumns(DRow)
                RefreshDefinition()
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Opens the SQL manager for the selected table as a floating docked document and passes it the
    ''' current parameters. Its default floating size comes from FormResize with this form and
    ''' 800×600.
    ''' </summary>
    Public Sub EditSQL()
        Try
            Dim Node As RadTreeNode = ReportTreeView.SelectedNode
            If IsNothing(Node) Then Exit Sub
            Dim ReportTable As ReportTable
            If TypeOf Node.Tag Is ReportTable Then
                ReportTable = CType(Node.Tag, ReportTable)
                cFormSQLManager = New FormSQLManager(Sys, DB.Connect, DB.DBFormat.MetaDB, ReportTable, FormParameters.Parameters, FormSQLManager.SQLManagerDisplayType.Advanced)
                With cFormMain.DockMain.DockControl(cFormSQLManager, Docking.DockPosition.Fill, DockType.Document)
                    .DefaultFloatingSize = FormUtilities.FormResize(Me, New Size(800, 600))
                    .DockState = DockState.Floating
                    ' This form is selected first and the new window last, so focus ends in the
                    ' SQL manager.
                    Me.Select()
                    .Select()
                End With
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

#End Region

End Class
