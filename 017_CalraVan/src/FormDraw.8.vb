' Shows the drawing object behind the selected design-tree node in the property grid and its rows
' in the data grid, and writes grid edits back to that object. On selection, the handler picks the
' matching ...PropertyStore function by the node Tag's type. It records the grid's group expansion
' before swapping the selected object and restores it after, through the shared GridGroupsExpanded
' and GridGroupsExpandedCount fields. FillDataWindow binds any table-like source and adds a
' row-number column. Save uses the same type dispatch to pass the grid object and the tagged
' object to the matching Get...PropertyStore routine, then refreshes the node's text and check
' box. Option Compare Text makes every = and InStr string test here case-insensitive.
Option Compare Text

Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports Telerik.WinControls
Imports DBUtilities
Imports SystemUtilities2
Imports SQLUtilities
Imports ImportUtilities2
Imports QuickImportUtilities
Imports PivotUtilities
Imports DrawUtilities2
Imports MapUtilities2
Imports GISUtilities2
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Docking
Imports Telerik.WinControls.Data
Imports Telerik.WinControls.RichTextEditor.UI
Imports ChartUtilities2
Imports ReportUtilities2
Imports TelerikExport
Imports System.Windows.Forms
Imports Telerik.Windows.Documents.Spreadsheet.FormatProviders.OpenXml.Xlsx
Imports Telerik.Windows.Documents.Fixed.FormatProviders.Pdf
Imports Telerik.WinControls.UI.Export
Imports Telerik.Pivot.Core
Imports MarkerUtilities
Imports LogUtilities
Imports MetaDataUtilities2
Imports JupiterUtilities3
Imports Telerik.Pivot.Core.Aggregates
Imports Telerik.Charting
Imports System.ComponentModel
Imports System.Drawing
Imports System.Runtime.InteropServices
Imports System.Collections.Generic
Imports PointUtilities
Imports ProjectionUtilities
Imports Telerik.Windows.Controls.Chart

Partial Public Class FormDraw
    Inherits Telerik.WinControls.UI.RadForm

    'Property preserve Groups expanded state across Selected Item changes

    Private Sub DesignTreeView_SelectedNodeChanged(sender As Object, e As Telerik.WinControls.UI.RadTreeViewEventArgs) Handles DesignTreeView.SelectedNodeChanged
        ' PSet is read from the current drawing but not used further in this handler.
        Dim PSet As DataSet = Me.Draw.PSet
        Dim Text As String = ""
        Try
            'Check that a Node (other than Nothing) is selected i.e. selected node is selected
            Dim e_Node As Telerik.WinControls.UI.RadTreeNode = e.Node
            ' Selection can change to no node, for example when the tree is cleared, so there is
            ' nothing to show.
            If (IsNothing(e_Node)) Then
                Exit Sub
            End If
            ' Expanding the chosen node shows its children in the tree as soon as it is picked.
            e_Node.Expand()

            'Get and Set PropertyGrid Expanded groups per previous Property item type
            GetPropertyGridGroupsExpanded()

            'Set up PropertyGrid properties each time
            PropertyGrid.ToolbarVisible = False
            PropertyGrid.EnableFiltering = False
            PropertyGrid.EnableGrouping = False
            PropertyGrid.EnableSorting = False
            PropertyGrid.EnableTheming = True
            ' Sorting is turned off while the selected object is swapped and set back to
            ' Categorized at the end, so groups are rebuilt once for the new object.
            PropertyGrid.PropertySort = PropertySort.NoSort
            PropertyGrid.ReadOnly = False
            PropertyGrid.ShowItemToolTips = True
            PropertyGrid.HelpVisible = True
            PropertyGrid.PropertyGridElement.Margin = New System.Windows.Forms.Padding(0)

            'Get the Selected Item Name so can be reselected after populating PropertyGrid SelectedObject and populated DataWindow
            If (Not IsNothing(PropertyGrid.SelectedGridItem)) Then
                ' The name of the selected property row is kept so the same row can be reselected
                ' on the new object, for example LineColor when moving from one curve to another.
                Text = PropertyGrid.SelectedGridItem.Name
            End If

            'Set the Selected Object to display
            'From TreeView
            If TypeOf e.Node.Tag Is DrawUtilities2.Draw Then
                ' Each branch shows the object returned by the matching ...PropertyStore function
                ' rather than the node's Tag itself.
                PropertyGrid.SelectedObject = Me.DrawPropertyStore(e.Node.Tag)
            ElseIf TypeOf e.Node.Tag Is DrawUtilities2.DrawBlock Then
                PropertyGrid.SelectedObject = Me.DrawBlockPropertyStore(e.Node.Tag)
            ElseIf TypeOf e.Node.Tag Is DrawUtilities2.DrawFrame Then
                PropertyGrid.SelectedObject = Me.DrawFramePropertyStore(e.Node.Tag)
            ElseIf TypeOf e.Node.Tag Is DrawUtilities2.DrawFooter Then
                PropertyGrid.SelectedObject = Me.DrawFooterPropertyStore(e.Node.Tag)
            ElseIf TypeOf e.Node.Tag Is DrawUtilities2.DrawHeader Then
                PropertyGrid.SelectedObject = Me.DrawHeaderPropertyStore(e.Node.Tag)
            ElseIf TypeOf e.Node.Tag Is DrawUtilities2.DrawArea Then
                PropertyGrid.SelectedObject = Me.DrawAreaPropertyStore(e.Node.Tag)
            ElseIf TypeOf e.Node.Tag Is DrawUtilities2.DrawCurve Then
                Dim Curve As DrawUtilities2.DrawCurve
                Curve = e.Node.Tag
                PropertyGrid.SelectedObject = Me.DrawCurvePropertyStore(Curve)
                ' Curve, circle, log, symbol, text, section and map nodes also load their
                ' OutDataTable into the data grid.
                Me.FillDataWindow(Curve.OutDataTable())
            ElseIf TypeOf e.Node.Tag Is DrawUtilities2.DrawCircle Then
                Dim Circle As DrawUtilities2.DrawCircle
                Circle = e.Node.Tag
                PropertyGrid.SelectedObject = Me.DrawCirclePropertyStore(Circle)
                Me.FillDataWindow(Circle.OutDataTable())
            ElseIf TypeOf e.Node.Tag Is DrawUtilities2.DrawGLog Then
                Dim Log As DrawUtilities2.DrawGLog
                Log = e.Node.Tag
                PropertyGrid.SelectedObject = Me.DrawGLogPropertyStore(Log)
                Me.FillDataWindow(Log.OutDataTable())
            ElseIf TypeOf e.Node.Tag Is DrawUtilities2.DrawSymbol Then
                Dim Symbol As DrawUtilities2.DrawSymbol
                Symbol = e.Node.Tag
                PropertyGrid.SelectedObject = Me.DrawSymbolPropertyStore(Symbol)
                Me.FillDataWindow(Symbol.OutDataTable())
            ElseIf TypeOf e.Node.Tag Is DrawUtilities2.DrawText Then
                Dim Text_ As DrawUtilities2.DrawText
                Text_ = e.Node.Tag
                PropertyGrid.SelectedObject = Me.DrawTextPropertyStore(Text_)
                Me.FillDataWindow(Text_.OutDataTable())
            ElseIf TypeOf e.Node.Tag Is DrawUtilities2.DrawSection Then
                Dim Section As DrawUtilities2.DrawSection
                Section = e.Node.Tag
                PropertyGrid.SelectedObject = Me.DrawSectionPropertyStore(Section)
                Me.FillDataWindow(Section.OutDataTable())
            ElseIf TypeOf e.Node.Tag Is DrawUtilities2.DrawMap Then
                Dim Map_ As DrawUtilities2.DrawMap
                Map_ = e.Node.Tag
                PropertyGrid.SelectedObject = Me.DrawMapPropertyStore(Map_)
                Me.FillDataWindow(Map_.OutDataTable())
            ElseIf TypeOf e.Node.Tag Is DrawUtilities2.DrawShape Then
                Dim Shape As DrawUtilities2.DrawShape
                Shape = e.Node.Tag
                PropertyGrid.SelectedObject = Me.DrawShapePropertyStore(Shape)
                ' Shapes have no table, so the data grid is cleared. Draw, block, frame, footer,
                ' header, area and axis nodes leave the data grid as it was.
                Me.FillDataWindow(Nothing)
            ElseIf TypeOf (e.Node.Tag) Is DrawUtilities2.DrawAxis Then
                PropertyGrid.SelectedObject = Me.DrawAxisPropertyStore(e.Node.Tag)
            ElseIf TypeOf (e.Node.Tag) Is DrawUtilities2.DrawTable Then
                PropertyGrid.SelectedObject = Me.DrawTablePropertyStore(e.Node.Tag)
                Dim i_DrawTable As DrawUtilities2.DrawTable = e.Node.Tag
                ' The table is looked up by the name held in DrawTable.Table within the drawing's
                ' DSet. The data window is then selected and activated so the table is visible.
                Me.FillDataWindow(Draw.DSet.Tables(i_DrawTable.Table))
                Me.DataWindow.Select()
                Me.RadDock.ActivateWindow(Me.DataWindow)
            Else
                ' An unknown Tag type leaves the property grid empty.
                PropertyGrid.SelectedObject = Nothing
            End If

            'Check if Item's grid position can be reselected and if its in a collapsed group
            PropertyGrid.Tag = e.Node.Tag
            ' With no earlier selection Text stays empty and no row is reselected.
            If Not (Text = "") Then

                For Each propertyGridItem As PropertyGridItem In PropertyGrid.Items
                    ' With Option Compare Text this match ignores case. The loop stops at the
                    ' first row with that name.
                    If propertyGridItem.Name = Text Then
                        PropertyGrid.SelectedGridItem = PropertyGrid.Items.Item(Text)
                        Exit For
                    End If
                Next
            End If

            'Reset PropertyGrid PropertySort
            PropertyGrid.PropertySort = PropertySort.Categorized


            'Set PropertyGrid Expanded groups per previous Property item type
            Me.SetPropertyGridGroupsExpanded()
        Catch ex As Exception
            ' Any failure during the update is shown in full in a message box, and the rest of the
            ' handler is skipped.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Records, by group index, whether each property-grid group is expanded, and counts the
    ''' expanded groups.
    ''' </summary>
    Sub GetPropertyGridGroupsExpanded()
        'Routine to get PropertyGrid Groups Expanded state. Note there are 2 states, the number of expanded groups & the PropertyItemGroups.Item(Index).Expanded list state

        Dim i_MainGroup As Integer
        ' The count is reset on each call. The array is overwritten only up to the current group
        ' count, so higher slots keep values from earlier objects.
        GridGroupsExpandedCount = 0
        For i_MainGroup = 0 To PropertyGrid.Groups.Count - 1
            GridGroupsExpanded(i_MainGroup) = CType(PropertyGrid.Groups(i_MainGroup), Telerik.WinControls.UI.PropertyGridItemBase).Expanded
            If GridGroupsExpanded(i_MainGroup) = True Then
                GridGroupsExpandedCount += 1
            End If
        Next
    End Sub

    ''' <summary>
    ''' Restores group expansion by position, not by name, so group 0 of the new object takes the
    ''' state that group 0 of the previous object had.
    ''' </summary>
    Sub SetPropertyGridGroupsExpanded()
        'Routine to set PropertyGrid Groups Expanded state. Note there are 2 states, the number of expanded groups & the PropertyItemGroups.Item(Index).Expanded list state

        Dim i_MainGroup As Integer
        For i_MainGroup = 0 To PropertyGrid.Groups.Count - 1
            PropertyGrid.Groups(i_MainGroup).Expanded = GridGroupsExpanded(i_MainGroup)
        Next
        ' If the previous object had no expanded groups, the first two groups are opened. For
        ' example, with three collapsed groups the count is 0, so groups 0 and 1 are expanded.
        ' This means a selection never shows everything collapsed.
        If PropertyGrid.Groups.Count > 0 And GridGroupsExpandedCount = 0 Then
            PropertyGrid.Groups(0).Expanded = True
        End If
        If PropertyGrid.Groups.Count > 1 And GridGroupsExpandedCount = 0 Then
            PropertyGrid.Groups(1).Expanded = True
        End If
    End Sub

    Sub FillDataWindow(ByVal DataSource As Object)
        Try
            ' Clearing the source and the columns first stops columns generated for the previous
            ' source from staying in the grid.
            Me.RadGridData.DataSource = Nothing
            Me.RadGridData.AutoGenerateColumns = True
            Me.RadGridData.ShowGroupPanel = False
            Me.RadGridData.AllowAddNewRow = False
            Me.RadGridData.AllowDeleteRow = False
            Me.RadGridData.TableElement.GroupHeaderHeight = 22
            Me.RadGridData.TableElement.TableHeaderHeight = 22
            Me.RadGridData.TableElement.RowHeight = 22

            Me.RadGridData.Columns.Clear()

            If (IsNothing(DataSource)) Then
                Exit Sub
            End If

            Me.RadGridData.DataSource = DataSource

            Dim P As GridViewDataColumn
            For Each P In Me.RadGridData.Columns
                ' Columns whose names contain Desc, Name or Rem, ignoring case, or that equal
                ' Text, get the wide 300 width. For example, CurveName and Remark are 300 wide,
                ' while X is 90.
                If InStr(P.Name, "Desc", CompareMethod.Text) > 0 Or InStr(P.Name, "Name", CompareMethod.Text) > 0 Or InStr(P.Name, "Rem", CompareMethod.Text) > 0 Or P.Name = "Text" Then
                    P.Width = 300
                Else
                    P.Width = 90
                End If
                If P.DataType Is GetType(Single) Then
                    ' Singles show 2 to 4 decimals, so 1.5 shows as 1.50 and 1.23456 as 1.2346.
                    ' Doubles below show 2 to 6 decimals.
                    P.FormatString = "{0:0.00##}"
                ElseIf P.DataType Is GetType(Double) Then
                    P.FormatString = "{0:0.00####}"
                End If
            Next
            ' The row-number column is inserted after the width and format loop, so that loop
            ' never touches it. It is not bound to the source and is filled by hand below.
            Me.RadGridData.Columns.Insert(0, New GridViewTextBoxColumn("Rownum", "Rownum."))
            ' Equal minimum and maximum widths fix the column at 50 pixels.
            Me.RadGridData.Columns("Rownum").MinWidth = 50
            Me.RadGridData.Columns("Rownum").MaxWidth = 50
            Me.RadGridData.Columns("Rownum").ReadOnly = True
            Me.RadGridData.Columns("Rownum").DataType = GetType(Integer)
            Me.RadGridData.Columns("Rownum").TextAlignment = ContentAlignment.MiddleRight

            Dim row_index = 0
            'Getting the index of the row
            Dim Row As GridViewRowInfo
            For Each Row In RadGridData.Rows
                ' Numbers are written in the grid's current row order and start at 1, so the first
                ' row shows 1.
                Row.Cells("Rownum").Value = row_index + 1
                row_index = row_index + 1
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Passes the property-grid object and the selected node's Tag to the matching
    ''' Get...PropertyStore routine. It then refreshes the node text from the object's name field
    ''' and the check box from Active.
    ''' </summary>
    Sub Save()
        Try

            Dim i_Node As Telerik.WinControls.UI.RadTreeNode
            ' If no node is selected, reading Tag raises an exception, which the Catch reports in
            ' a message box.
            i_Node = Me.DesignTreeView.SelectedNode

            If TypeOf i_Node.Tag Is DrawUtilities2.Draw Then
                GetDrawPropertyStore(Me.PropertyGrid.SelectedObject, i_Node.Tag)
                ' The node text is read after the store call, so it shows the tagged object's
                ' current name.
                i_Node.Text = CType(i_Node.Tag, DrawUtilities2.Draw).Drawing
            ElseIf TypeOf i_Node.Tag Is DrawUtilities2.DrawBlock Then
                GetDrawBlockPropertyStore(Me.PropertyGrid.SelectedObject, i_Node.Tag)
                i_Node.Text = CType(i_Node.Tag, DrawBlock).BlockName
                i_Node.Checked = CType(i_Node.Tag, DrawBlock).Active
            ElseIf TypeOf (i_Node.Tag) Is DrawUtilities2.DrawFrame Then
                ' Frames and axes have no name or Active shown on the node, so only the store call
                ' runs.
                GetDrawFramePropertyStore(Me.PropertyGrid.SelectedObject, i_Node.Tag)
            ElseIf TypeOf i_Node.Tag Is DrawUtilities2.DrawFooter Then
                GetDrawFooterPropertyStore(Me.PropertyGrid.SelectedObject, i_Node.Tag)
                i_Node.Checked = CType(i_Node.Tag, DrawFooter).Active
            ElseIf TypeOf i_Node.Tag Is DrawUtilities2.DrawHeader Then
                GetDrawHeaderPropertyStore(Me.PropertyGrid.SelectedObject, i_Node.Tag)
                i_Node.Checked = CType(i_Node.Tag, DrawHeader).Active
            ElseIf TypeOf i_Node.Tag Is DrawUtilities2.DrawArea Then
                GetDrawAreaPropertyStore(Me.PropertyGrid.SelectedObject, i_Node.Tag)
                i_Node.Text = CType(i_Node.Tag, DrawArea).AreaName
                ' The cast through the ...Reference type is how Active is read for areas, curves,
                ' circles, logs, symbols, texts, sections, maps and shapes.
                i_Node.Checked = CType(CType(i_Node.Tag, DrawArea), DrawAreaReference).Active
            ElseIf TypeOf i_Node.Tag Is DrawUtilities2.DrawCurve Then
                GetDrawCurvePropertyStore(Me.PropertyGrid.SelectedObject, i_Node.Tag)
                i_Node.Text = CType(i_Node.Tag, DrawCurve).CurveName
                i_Node.Checked = CType(CType(i_Node.Tag, DrawCurve), DrawCurveReference).Active
            ElseIf TypeOf i_Node.Tag Is DrawUtilities2.DrawCircle Then
                GetDrawCirclePropertyStore(Me.PropertyGrid.SelectedObject, i_Node.Tag)
                i_Node.Text = CType(i_Node.Tag, DrawCircle).CircleName
                i_Node.Checked = CType(CType(i_Node.Tag, DrawCircle), DrawCircleReference).Active
            ElseIf TypeOf i_Node.Tag Is DrawUtilities2.DrawGLog Then
                GetDrawGLogPropertyStore(Me.PropertyGrid.SelectedObject, i_Node.Tag)
                i_Node.Text = CType(i_Node.Tag, DrawGLog).GLogName
                i_Node.Checked = CType(CType(i_Node.Tag, DrawGLog), DrawGLogReference).Active
            ElseIf TypeOf i_Node.Tag Is DrawUtilities2.DrawSymbol Then
                GetDrawSymbolPropertyStore(Me.PropertyGrid.SelectedObject, i_Node.Tag)
                i_Node.Text = CType(i_Node.Tag, DrawSymbol).SymbolName
                i_Node.Checked = CType(CType(i_Node.Tag, DrawSymbol), DrawSymbolReference).Active
            ElseIf TypeOf i_Node.Tag Is DrawUtilities2.DrawText Then
                GetDrawTextPropertyStore(Me.PropertyGrid.SelectedObject, i_Node.Tag)
                i_Node.Text = CType(i_Node.Tag, DrawText).TextName
                i_Node.Checked = CType(CType(i_Node.Tag, DrawText), DrawTextReference).Active
            ElseIf TypeOf i_Node.Tag Is DrawUtilities2.DrawSection Then
                GetDrawSectionPropertyStore(Me.PropertyGrid.SelectedObject, i_Node.Tag)
                i_Node.Text = CType(i_Node.Tag, DrawSection).SectionName
                i_Node.Checked = CType(CType(i_Node.Tag, DrawSection), DrawSectionReference).Active
            ElseIf TypeOf i_Node.Tag Is DrawUtilities2.DrawMap Then
                GetDrawMapPropertyStore(Me.PropertyGrid.SelectedObject, i_Node.Tag)
                i_Node.Text = CType(i_Node.Tag, DrawMap).MapName
                i_Node.Checked = CType(CType(i_Node.Tag, DrawMap), DrawMapReference).Active
            ElseIf TypeOf i_Node.Tag Is DrawUtilities2.DrawShape Then
                GetDrawShapePropertyStore(Me.PropertyGrid.SelectedObject, i_Node.Tag)
                i_Node.Text = CType(i_Node.Tag, DrawShape).ShapeName
                i_Node.Checked = CType(CType(i_Node.Tag, DrawShape), DrawShapeReference).Active
            ElseIf TypeOf (i_Node.Tag) Is DrawUtilities2.DrawAxis Then
                GetDrawAxisPropertyStore(Me.PropertyGrid.SelectedObject, i_Node.Tag)
            ElseIf TypeOf (i_Node.Tag) Is DrawUtilities2.DrawTable Then
                GetDrawTablePropertyStore(Me.PropertyGrid.SelectedObject, i_Node.Tag)
                ' For tables the node text is the table name, which is the same key used to find
                ' the table in DSet when the node is selected.
                i_Node.Text = CType(i_Node.Tag, DrawTable).Table
                i_Node.Checked = CType(i_Node.Tag, DrawTable).Active
            Else
            End If
        Catch ex As Exception
            ' Failures while writing back are reported in a message box, and the node's text and
            ' check state stay as they were before the failing step.
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
