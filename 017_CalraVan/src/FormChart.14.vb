' Backs the chart designer form: it writes text-box edits back to a bound property item, fills the
' data grid from a data source, and adds, copies and deletes chart elements from the designer
' tree. It also runs the refresh routines and the form's load-time setup. Every add, copy or
' delete first saves Chart.ChartDataSet, then rebuilds the tree or the whole form, then reselects
' a node by its id through FindNode. The refresh routines show "Working ..." in FormMain.Msg and
' call Application.DoEvents so the status text paints before the blocking reload. Option Compare
' Text makes every string "=" in this file ignore case, including tree labels, table names and
' FindNode's string matches.
Option Compare Text

Imports System.ComponentModel
Imports Telerik.WinControls
Imports Telerik.WinControls.Data
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.Themes
Imports Telerik.WinControls.RichTextEditor

Imports MetaDataUtilities2
Imports SystemUtilities2
Imports DrawUtilities2
Imports ChartUtilities2
Imports DBUtilities
Imports GISUtilities2

Partial Public Class FormChart
    Inherits Telerik.WinControls.UI.RadForm

#Region "Design"


    ''' <summary>
    ''' Writes the box's text into the PropertyStoreItem held in RadTextBox.Tag, converted to that
    ''' item's PropertyType. Types other than the ones tested here are ignored.
    ''' </summary>
    Private Sub RadTextBox_TextChanged(sender As Object, e As EventArgs) Handles RadTextBox.TextChanged
        Dim PropertyStoreItem As Telerik.WinControls.UI.PropertyStoreItem = RadTextBox.Tag
        ' While the box is disabled, text changes are not written back to the item.
        If RadTextBox.Enabled Then
            If PropertyStoreItem.PropertyType Is GetType(String) Then
                PropertyStoreItem.Value = RadTextBox.Text
            ElseIf PropertyStoreItem.PropertyType Is GetType(Integer) Then
                ' Blank or non-numeric text leaves Value as it was, so a half-typed number never
                ' fails the conversion. CInt rounds, so "2.6" is stored as 3.
                If Trim(RadTextBox.Text) = "" Then
                ElseIf IsNumeric(RadTextBox.Text) Then
                    PropertyStoreItem.Value = CInt(RadTextBox.Text)
                End If
            ElseIf PropertyStoreItem.PropertyType Is GetType(Single) Then
                If Trim(RadTextBox.Text) = "" Then
                ElseIf IsNumeric(RadTextBox.Text) Then
                    PropertyStoreItem.Value = CSng(RadTextBox.Text)
                End If
            ElseIf PropertyStoreItem.PropertyType Is GetType(Double) Then
                If Trim(RadTextBox.Text) = "" Then
                ElseIf IsNumeric(RadTextBox.Text) Then
                    PropertyStoreItem.Value = CDbl(RadTextBox.Text)
                End If
            ElseIf PropertyStoreItem.PropertyType Is GetType(Guid) Then
                If Trim(RadTextBox.Text) = "" Then
                ElseIf IsNumeric(RadTextBox.Text) Then
                    PropertyStoreItem.Value = New Guid(RadTextBox.Text)
                End If
            End If
        End If
    End Sub

    Public Sub FillDataWindow(ByVal DataSource As Object)
        Try
            ' When the new source and the bound source are both DataTables with the same TableName
            ' (compared without case), the grid is left untouched, even if the table object
            ' differs. RefreshData clears the binding so that its next call is not skipped here.
            If TypeOf DataSource Is DataTable AndAlso _
               TypeOf RadGridData.DataSource Is DataTable AndAlso _
               CType(DataSource, DataTable).TableName = CType(RadGridData.DataSource, DataTable).TableName Then
                Exit Sub
            End If
            ' Unbinding and clearing the columns comes before the Nothing check, so a Nothing
            ' source leaves the grid empty.
            RadGridData.DataSource = Nothing
            RadGridData.AutoGenerateColumns = True
            RadGridData.ShowGroupPanel = False
            RadGridData.AllowAddNewRow = False
            RadGridData.AllowDeleteRow = False
            RadGridData.TableElement.GroupHeaderHeight = 22
            RadGridData.TableElement.TableHeaderHeight = 22
            RadGridData.TableElement.RowHeight = 22
            RadGridData.Columns.Clear()
            If IsNothing(DataSource) Then
                Exit Sub
            End If
            RadGridData.DataSource = DataSource
            Dim Column As GridViewDataColumn
            For Each Column In RadGridData.Columns
                ' Wide columns go to names that contain "Desc", "Name" or "Rem" in any case, or
                ' that equal "Text". For example, "CustomerName" and "Remark" get 300 and "Qty"
                ' gets 90.
                If InStr(Column.Name, "Desc", CompareMethod.Text) > 0 Or _
                   InStr(Column.Name, "Name", CompareMethod.Text) > 0 Or _
                   InStr(Column.Name, "Rem", CompareMethod.Text) > 0 Or _
                   Column.Name = "Text" Then
                    Column.Width = 300
                Else
                    Column.Width = 90
                End If
                If Column.DataType Is GetType(Single) Then
                    ' "0.00#" shows two or three decimals. For example, 1.5 shows as "1.50" and
                    ' 1.23456 shows as "1.235".
                    Column.FormatString = "{0:0.00#}"
                ElseIf Column.DataType Is GetType(Double) Then
                    Column.FormatString = "{0:0.00#}"
                End If
            Next

            ' The row-number column is inserted only after the width loop, so its fixed 50-pixel
            ' width is not overwritten by the 90/300 rule.
            RadGridData.Columns.Insert(0, New Telerik.WinControls.UI.GridViewTextBoxColumn("Rownum", "Rownum."))
            RadGridData.Columns("Rownum").MinWidth = 50
            RadGridData.Columns("Rownum").MaxWidth = 50
            RadGridData.Columns("Rownum").ReadOnly = True
            RadGridData.Columns("Rownum").DataType = Type.GetType("System.Int32")
            RadGridData.Columns("Rownum").TextAlignment = System.Drawing.ContentAlignment.MiddleRight

            ' Numbers rows from 1 in the grid's current row order. The values live only in the
            ' grid cells and are not stored in the data source.
            Dim CurrentRow As Integer = 0
            For Each ERow As GridViewRowInfo In RadGridData.Rows
                CurrentRow += 1
                ERow.Cells("Rownum").Value = CurrentRow
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Clears the chart tools and redraws through LoadChart(1) without reloading data or
    ''' parameters.
    ''' </summary>
    Public Sub RefreshDesign()
        FormMain.Msg.Text = "Working ..."
        Application.DoEvents()
        Chart.ToolClear()
        LoadChart(1)
        FormMain.Msg.Text = ""
    End Sub

    ''' <summary>
    ''' Pulls the current values from FormParameters, then clears the chart tools and reloads the
    ''' whole form through FormLoad(True). CopyItem uses this heavier path after a copy.
    ''' </summary>
    Public Sub RefreshAll()
        FormMain.Msg.Text = "Working ..."
        Application.DoEvents()
        FormParameters.GetValues(999)
        Chart.ToolClear()
        FormLoad(True)
        FormMain.Msg.Text = ""
    End Sub

    ''' <summary>
    ''' Stores the parent rows on the form, reloads the chart data for them from DB, and assigns it
    ''' to the chart. It then rebuilds the tree and draws. Errors are shown in a message box.
    ''' </summary>
    Public Sub RefreshData(ByVal ParentRows As List(Of DataRow))
        Try
            FormMain.Msg.Text = "Working ..."
            Application.DoEvents()
            Me.ParentRows = ParentRows
            Chart.LoadData(DB, ParentRows)
            Chart.AssignData()
            ' Clearing the grid binding stops FillDataWindow's same-table-name shortcut from
            ' keeping rows that are now stale.
            RadGridData.DataSource = Nothing
            LoadChartTree()
            LoadChart(1)
            FormMain.Msg.Text = ""
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub FormCharts_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        SetDisplayType(ChartDisplayType.Simple)

        ' The transparent overlay fills PChart and sits on top of it, so it receives mouse
        ' movement over the chart area through Overlay_MouseMove.
        Overlay.Dock = System.Windows.Forms.DockStyle.Fill
        Overlay.BackColor = Color.Transparent
        AddHandler Overlay.MouseMove, AddressOf Overlay_MouseMove
        PChart.Controls.Add(Overlay)
        ' bLoading is cleared once the overlay is attached and before the database selector is
        ' filled.
        bLoading = False


        ' Without a DB or a DBFormat the selector is emptied. Otherwise it lists DBFormat.DBList
        ' keyed by DBShort and shows the current DB.
        Dim DBFormat As DBFormat = If(IsNothing(DB), Nothing, DB.DBFormat)
        If IsNothing(DB) OrElse IsNothing(DBFormat) Then
            DBName.DataSource = Nothing
            DBName.Text = ""
        Else
            DBName.DataSource = DBFormat.DBList
            DBName.ValueMember = "DBShort"
            DBName.SelectedItem = DB
            DBName.Text = DB.DBShort
        End If
    End Sub

    ''' <summary>
    ''' Creates a new chart element based on the selected tree node, saves the dataset, rebuilds the
    ''' tree and reselects the new element by its id. Group nodes are recognised by their string
    ''' Value ("ChartBlocks", "ChartAreas" and so on). Element nodes are recognised by the type of
    ''' their Tag. Choosing an element node adds a sibling of the same kind.
    ''' </summary>
    Public Sub AddItem()
        Try
            Dim ChartTreeNode As RadTreeNode = ChartTreeView.SelectedNode
            ' If no branch matches, NodeValue keeps the selected node's own value, so that same
            ' node is selected again after the rebuild.
            Dim NodeValue As Object = ChartTreeNode.Value

            If TypeOf ChartTreeNode.Tag Is String AndAlso ChartTreeNode.Value = "ChartBlocks" Then
                Dim ChartBlock = New ChartBlock(Chart)
                Chart.ChartBlocks.Add(ChartBlock)
                Chart.ChartDataSet.Save()
                NodeValue = ChartBlock.BlockId
            ElseIf TypeOf ChartTreeNode.Tag Is ChartBlock Then
                Dim ChartBlock = New ChartBlock(Chart)
                Chart.ChartBlocks.Add(ChartBlock)
                Chart.ChartDataSet.Save()
                NodeValue = ChartBlock.BlockId

            ElseIf TypeOf ChartTreeNode.Tag Is String AndAlso ChartTreeNode.Value = "ChartAreas" Then
                ' A "ChartAreas" group node sits directly under its block node, so Parent.Tag is
                ' the owning ChartBlock. A new area is registered both in the chart-wide list and
                ' in the block's own list.
                Dim ChartBlock As ChartBlock = ChartTreeNode.Parent.Tag
                Dim ChartArea = New ChartUtilities2.ChartArea(ChartBlock, False)
                Chart.ChartAreas.Add(ChartArea)
                ChartBlock.ChartAreas.Add(ChartArea)
                Chart.ChartDataSet.Save()
                NodeValue = ChartArea.AreaId
            ElseIf TypeOf ChartTreeNode.Tag Is ChartArea Then
                Dim ChartArea As ChartArea = ChartTreeNode.Tag
                Dim ChartSeries = New ChartSeries(ChartArea, False)
                ChartArea.ChartSeries.Add(ChartSeries)
                Chart.ChartDataSet.Save()
                NodeValue = ChartSeries.SeriesId
            ElseIf TypeOf ChartTreeNode.Tag Is ChartSeries Then
                ' Series nodes hang directly under their area node, so one Parent step reaches the
                ' owning ChartArea. Series are kept only in the area's own list.
                Dim ChartArea As ChartArea = ChartTreeNode.Parent.Tag
                Dim ChartSeries = New ChartSeries(ChartArea, False)
                ChartArea.ChartSeries.Add(ChartSeries)
                Chart.ChartDataSet.Save()
                NodeValue = ChartSeries.SeriesId

            ElseIf TypeOf ChartTreeNode.Value Is String AndAlso ChartTreeNode.Value = "ChartShapes" Then
                Dim ChartBlock As ChartBlock = ChartTreeNode.Parent.Tag
                Dim ChartShape = New ChartShape(ChartBlock)
                Chart.ChartShapes.Add(ChartShape)
                ChartBlock.ChartShapes.Add(ChartShape)
                Chart.ChartDataSet.Save()
                NodeValue = ChartShape.ShapeId

            ElseIf TypeOf ChartTreeNode.Value Is String AndAlso ChartTreeNode.Value = "ChartLimits" Then
                Dim ChartSeries As ChartSeries = ChartTreeNode.Parent.Tag
                Dim ChartLimit = New ChartLimit(ChartSeries)
                ChartSeries.ChartLimits.Add(ChartLimit)
                Chart.ChartDataSet.Save()
                NodeValue = ChartLimit.LimitId
            ElseIf TypeOf ChartTreeNode.Tag Is ChartLimit Then
                ' Limit, shape and table nodes sit under a group node beneath their owner, so the
                ' owner is two Parent steps up. For example, the path is limit, then the
                ' "ChartLimits" group, then the series.
                Dim ChartSeries As ChartSeries = ChartTreeNode.Parent.Parent.Tag
                Dim ChartLimit = New ChartLimit(ChartSeries)
                ChartSeries.ChartLimits.Add(ChartLimit)
                Chart.ChartDataSet.Save()
                NodeValue = ChartLimit.LimitId
            ElseIf TypeOf ChartTreeNode.Tag Is ChartShape Then
                Dim ChartBlock As ChartBlock = ChartTreeNode.Parent.Parent.Tag
                Dim ChartShape = New ChartShape(ChartBlock)
                Chart.ChartShapes.Add(ChartShape)
                ChartBlock.ChartShapes.Add(ChartShape)
                Chart.ChartDataSet.Save()
                NodeValue = ChartShape.ShapeId
            ElseIf TypeOf ChartTreeNode.Value Is String AndAlso ChartTreeNode.Value = "ChartTables" Then
                Dim ChartBlock As ChartBlock = ChartTreeNode.Parent.Tag
                Dim ChartTable = New ChartTable(ChartBlock)
                Chart.ChartTables.Add(ChartTable)
                ChartBlock.ChartTables.Add(ChartTable)
                Chart.ChartDataSet.Save()
                NodeValue = ChartTable.TableId
            ElseIf TypeOf ChartTreeNode.Tag Is ChartTable Then
                Dim ChartBlock As ChartBlock = ChartTreeNode.Parent.Parent.Tag
                Dim ChartTable = New ChartTable(ChartBlock)
                Chart.ChartTables.Add(ChartTable)
                ChartBlock.ChartTables.Add(ChartTable)
                Chart.ChartDataSet.Save()
                NodeValue = ChartTable.TableId

            ElseIf TypeOf ChartTreeNode.Tag Is ChartPageSize Then
                ' Page sizes can only be added from an existing page-size node, and the new one
                ' belongs to the chart itself.
                Dim ChartPageSize = New ChartPageSize(Chart)
                Chart.ChartPageSizes.Add(ChartPageSize)
                Chart.ChartDataSet.Save()
                NodeValue = ChartPageSize.PageSizeId
            End If

            ' The tree is rebuilt from the in-memory model, so the new object must already be in
            ' its collections before this call, or FindNode will not find it.
            LoadChartTree()
            Dim RadTreeNode = FindNode(NodeValue)
            If Not IsNothing(RadTreeNode) Then
                RadTreeNode.Selected = True
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Duplicates the selected element through its Copy method and attaches the copy to the same
    ''' owner. It saves the dataset, reloads the whole form and selects the copy. NewId starts as
    ''' Guid.Empty, so when no branch matches, FindNode looks for the empty Guid.
    ''' </summary>
    Public Sub CopyItem()
        Dim RadTreeNode As RadTreeNode
        Dim NewId As Guid = Guid.Empty
        Try
            Dim ChartTreeNode As RadTreeNode = ChartTreeView.SelectedNode
            If TypeOf ChartTreeNode.Tag Is ChartBlock Then
                Dim ChartBlock As ChartBlock = CType(ChartTreeNode.Tag, ChartBlock).Copy
                NewId = ChartBlock.BlockId
                Chart.ChartBlocks.Add(ChartBlock)
                Chart.ChartDataSet.Save()
            ElseIf TypeOf ChartTreeNode.Tag Is ChartArea Then
                Dim ChartBlock As ChartBlock = CType(ChartTreeNode.Tag, ChartArea).ChartBlock
                Dim ChartArea As ChartUtilities2.ChartArea = CType(ChartTreeNode.Tag, ChartArea).Copy(False)
                NewId = ChartArea.AreaId
                ChartBlock.ChartAreas.Add(ChartArea)
                Chart.ChartAreas.Add(ChartArea)
                Chart.ChartDataSet.Save()
            ElseIf TypeOf ChartTreeNode.Tag Is ChartSeries Then
                ' The owner of a copied series is taken from the tree's parent node. Copied
                ' limits, shapes and tables are attached through the back reference on the copy
                ' itself.
                Dim ChartArea As ChartArea = ChartTreeNode.Parent.Tag
                Dim ChartSeries As ChartSeries = CType(ChartTreeNode.Tag, ChartSeries).Copy(False)
                NewId = ChartSeries.SeriesId
                ChartArea.ChartSeries.Add(ChartSeries)
                Chart.ChartDataSet.Save()
            ElseIf TypeOf ChartTreeNode.Tag Is ChartLimit Then
                Dim ChartLimit As ChartLimit = CType(ChartTreeNode.Tag, ChartLimit).Copy
                Chart.ChartDataSet.Save()
                ChartLimit.ChartSeries.ChartLimits.Add(ChartLimit)
                NewId = ChartLimit.LimitId
            ElseIf TypeOf ChartTreeNode.Tag Is ChartShape Then
                Dim ChartShape As ChartShape = CType(ChartTreeNode.Tag, ChartShape).Copy
                Chart.ChartDataSet.Save()
                Chart.ChartShapes.Add(ChartShape)
                ChartShape.ChartBlock.ChartShapes.Add(ChartShape)
                NewId = ChartShape.ShapeId
            ElseIf TypeOf ChartTreeNode.Tag Is ChartTable Then
                Dim ChartTable As ChartTable = CType(ChartTreeNode.Tag, ChartTable).Copy
                Chart.ChartDataSet.Save()
                Chart.ChartTables.Add(ChartTable)
                ChartTable.ChartBlock.ChartTables.Add(ChartTable)
                NewId = ChartTable.TableId
            ElseIf TypeOf ChartTreeNode.Tag Is ChartPageSize Then
                Dim ChartPageSize As ChartPageSize = CType(ChartTreeNode.Tag, ChartPageSize).Copy
                NewId = ChartPageSize.PageSizeId
                Chart.ChartPageSizes.Add(ChartPageSize)
                Chart.ChartDataSet.Save()
            End If

            ' RefreshAll reloads parameters and the whole form instead of only rebuilding the
            ' tree.
            RefreshAll()

            RadTreeNode = FindNode(NewId)
            If Not IsNothing(RadTreeNode) Then
                RadTreeNode.Selected = True
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' Deletes the selected element in the model, saves the dataset, and then drops the object from
    ''' its in-memory lists. It then picks what to select next: the first remaining sibling, or the
    ''' owner when no siblings remain. For example, deleting a series' only limit selects that
    ''' series.
    ''' </summary>
    Public Sub DeleteItem()
        Dim RadTreeNode As RadTreeNode
        Dim NewId As Guid
        Try
            Dim ChartTreeNode As RadTreeNode = ChartTreeView.SelectedNode
            If TypeOf ChartTreeNode.Tag Is ChartBlock Then
                Dim ChartBlock As ChartBlock = ChartTreeNode.Tag
                ChartBlock.Delete()
                Chart.ChartDataSet.Save()
                Chart.ChartBlocks.Remove(ChartBlock)
                ' After a block is deleted, the node whose value is the chart's id is selected.
                NewId = Chart.ChartId
            ElseIf TypeOf ChartTreeNode.Tag Is ChartArea Then
                Dim ChartArea As ChartArea = ChartTreeNode.Tag
                ChartArea.Delete()
                Chart.ChartDataSet.Save()
                ' An area is removed from both the chart-wide list and its block's list, matching
                ' how AddItem and CopyItem register it.
                Chart.ChartAreas.Remove(ChartArea)
                ChartArea.ChartBlock.ChartAreas.Remove(ChartArea)
                NewId = ChartArea.ChartBlock.BlockId
            ElseIf TypeOf ChartTreeNode.Tag Is ChartSeries Then
                Dim ChartSeries As ChartSeries = ChartTreeNode.Tag
                ChartSeries.Delete()
                Chart.ChartDataSet.Save()
                ChartSeries.ChartArea.ChartSeries.Remove(ChartSeries)
                If ChartSeries.ChartArea.ChartSeries.Count > 0 Then
                    NewId = ChartSeries.ChartArea.ChartSeries(0).SeriesId
                Else
                    NewId = ChartSeries.ChartArea.AreaId
                End If
            ElseIf TypeOf ChartTreeNode.Tag Is ChartLimit Then
                Dim ChartLimit As ChartLimit = ChartTreeNode.Tag
                ChartLimit.Delete()
                Chart.ChartDataSet.Save()
                ChartLimit.ChartSeries.ChartLimits.Remove(ChartLimit)
                If ChartLimit.ChartSeries.ChartLimits.Count > 0 Then
                    NewId = ChartLimit.ChartSeries.ChartLimits(0).LimitId
                Else
                    NewId = ChartLimit.ChartSeries.SeriesId
                End If
            ElseIf TypeOf ChartTreeNode.Tag Is ChartShape Then
                Dim ChartShape As ChartShape = ChartTreeNode.Tag
                ChartShape.Delete()
                Chart.ChartDataSet.Save()
                Chart.ChartShapes.Remove(ChartShape)
                ChartShape.ChartBlock.ChartShapes.Remove(ChartShape)
                If ChartShape.ChartBlock.ChartShapes.Count > 0 Then
                    NewId = ChartShape.ChartBlock.ChartShapes(0).ShapeId
                Else
                    NewId = ChartShape.ChartBlock.BlockId
                End If
            ElseIf TypeOf ChartTreeNode.Tag Is ChartTable Then
                Dim ChartTable As ChartTable = ChartTreeNode.Tag
                ChartTable.Delete()
                Chart.ChartDataSet.Save()
                Chart.ChartTables.Remove(ChartTable)
                ChartTable.ChartBlock.ChartTables.Remove(ChartTable)
                If ChartTable.ChartBlock.ChartTables.Count > 0 Then
                    NewId = ChartTable.ChartBlock.ChartTables(0).TableId
                Else
                    NewId = ChartTable.ChartBlock.BlockId
                End If
            ElseIf TypeOf ChartTreeNode.Tag Is ChartPageSize Then
                Dim ChartPageSize As ChartPageSize = ChartTreeNode.Tag
                ChartPageSize.Delete()
                Chart.ChartDataSet.Save()
                Chart.ChartPageSizes.Remove(ChartPageSize)
                ' Page sizes belong to the chart, so the fallback selection is the chart's own id.
                If Chart.ChartPageSizes.Count > 0 Then
                    NewId = Chart.ChartPageSizes(0).PageSizeId
                Else
                    NewId = Chart.ChartId
                End If
            End If
            ' NewId is never assigned when no branch matches, so it stays Guid.Empty and FindNode
            ' looks for the empty Guid.
            LoadChartTree()

            RadTreeNode = FindNode(NewId)
            If Not IsNothing(RadTreeNode) Then
                RadTreeNode.Selected = True
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' Searches the whole tree depth-first, checking each root and then its descendants, and
    ''' returns the first node whose Value equals NodeValue. It returns Nothing when no node
    ''' matches.
    ''' </summary>
    Public Function FindNode(ByVal NodeValue As Object) As RadTreeNode
        Try

            For Each RadTreeNode As RadTreeNode In ChartTreeView.Nodes
                ' A node can match only when both values are Guids or both are Strings. Because of
                ' Option Compare Text, "chartblocks" matches a node valued "ChartBlocks".
                If TypeOf RadTreeNode.Value Is Guid And TypeOf NodeValue Is Guid Then
                    If RadTreeNode.Value = NodeValue Then
                        Return RadTreeNode
                    End If
                ElseIf TypeOf RadTreeNode.Value Is String And TypeOf NodeValue Is String Then
                    If RadTreeNode.Value = NodeValue Then
                        Return RadTreeNode
                    End If
                End If
                Dim RadTreeNodeChild As RadTreeNode = FindNode(RadTreeNode, NodeValue)
                If Not IsNothing(RadTreeNodeChild) Then
                    Return RadTreeNodeChild
                End If
            Next
            Return Nothing

        Catch ex As Exception
            MsgBox(ex.ToString)
            FindNode = Nothing
        End Try

    End Function
    ''' <summary>
    ''' Recursive overload that searches the descendants of one node in the same pre-order, so a
    ''' parent is checked before its own children and before later siblings.
    ''' </summary>
    Public Function FindNode(ByVal RadTreeNode As RadTreeNode, ByVal NodeValue As Object) As RadTreeNode
        Try

            For Each RadTreeNodeChild As RadTreeNode In RadTreeNode.Nodes
                If TypeOf RadTreeNodeChild.Value Is Guid And TypeOf NodeValue Is Guid Then
                    If RadTreeNodeChild.Value = NodeValue Then
                        Return RadTreeNodeChild
                    End If
                ElseIf TypeOf RadTreeNodeChild.Value Is String And TypeOf NodeValue Is String Then
                    If RadTreeNodeChild.Value = NodeValue Then
                        Return RadTreeNodeChild
                    End If
                End If
                ' Descends into each child before moving to the next sibling. The first match
                ' found at any depth ends the search.
                Dim RadTreeNode2 As RadTreeNode = FindNode(RadTreeNodeChild, NodeValue)
                If Not IsNothing(RadTreeNode2) Then
                    Return RadTreeNode2
                End If
            Next
            Return Nothing

        Catch ex As Exception
            MsgBox(ex.ToString)
            FindNode = Nothing
        End Try

    End Function

#End Region

End Class
