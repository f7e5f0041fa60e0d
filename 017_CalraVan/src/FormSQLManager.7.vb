' Lets the user edit a query model, MetaDBQuery, through the SQL grid, the join tree and the SQL
' text box. The model-level commands change MetaDBQuery and then call UpdateDisplay. The row-level
' commands write straight into cells of the current SQLGrid row. SQLParse feeds the text back into
' the model. The tree helpers walk DatabaseTreeView by depth: root, category, object, then column.
' Option Compare Text makes the string "=" and "<>" tests below case-insensitive, including the
' "Id$" suffix test and the table and column name matches, and each member reports exceptions in a
' message box.
Option Compare Text

Imports Microsoft.VisualBasic.FileIO
Imports System.Data.SqlClient

Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports System.Data.OleDb

Imports DBUtilities
Imports MetaDataUtilities2

Imports Utilities
Partial Public Class FormSQLManager
    Inherits RadForm

    ''' <summary>
    ''' Builds the join tree recursively, where each join becomes a bold node whose Tag holds the
    ''' join. Its children come in a fixed order: the left sub-join, the right sub-join, then a leaf
    ''' for the left table and one for the right table. Each leaf's text comes from nz over the
    ''' alias and the table name.
    ''' </summary>
    Private Sub AddJoinNode(ByVal pNode As RadTreeNode, ByVal j As metaDBQueryJoin)
        Try
            Dim rtn As New RadTreeNode
            ' A Nothing join adds nothing, so the recursive calls are guarded before they are
            ' made.
            If IsNothing(j) Then Exit Sub
            rtn.Text = j.Type.ToString
            rtn.Tag = j
            rtn.Font = New Drawing.Font("Segoe UI", 8.25!, Drawing.FontStyle.Bold)
            ' A Nothing parent means the join is a root and goes directly into JoinTreeView.
            If IsNothing(pNode) Then
                JoinTreeView.Nodes.Add(rtn)
            Else
                pNode.Nodes.Add(rtn)
            End If
            If Not IsNothing(j.LeftJoin) Then
                AddJoinNode(rtn, j.LeftJoin)
            End If
            If Not IsNothing(j.RightJoin) Then
                AddJoinNode(rtn, j.RightJoin)
            End If
            If j.LeftTable <> "" Then
                Dim RTN2 As New RadTreeNode
                RTN2.Text = nz(j.LeftTableAlias, j.LeftTable)
                rtn.Nodes.Add(RTN2)
            End If
            If j.RightTable <> "" Then
                Dim RTN2 As New RadTreeNode
                RTN2.Text = nz(j.RightTableAlias, j.RightTable)
                rtn.Nodes.Add(RTN2)
            End If

            ' This runs at every recursion level, so the whole tree ends up expanded after the
            ' outermost call returns.
            JoinTreeView.ExpandAll()
            Exit Sub
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub AddTable(ByVal MetaDBTable As metaDBTable)
        Try
            ' The model owns the change, and the display is then rebuilt from it; the meaning of
            ' the True flag lies inside AddTable.
            MetaDBQuery.AddTable(MetaDBTable, True)
            UpdateDisplay()
            Exit Sub
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub RemoveTable(ByVal MetaDBTable As metaDBTable)
        Try
            MetaDBQuery.RemoveTable(MetaDBTable)
            UpdateDisplay()
            Exit Sub
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub AddColumn(ByVal MetaDBColumn As metaDBColumn, Optional ByVal MetaDBTable As metaDBTable = Nothing)
        Try
            MetaDBQuery.AddColumn(MetaDBColumn, MetaDBTable)
            UpdateDisplay()
            ' After the refresh the grid is rebound, so the new item is found again by table and
            ' expression and made current. The first match wins.
            For Each R As GridViewDataRowInfo In SQLGrid.Rows
                Dim Row As metaDBQueryItem = R.DataBoundItem
                ' The table is taken from the column's own metaDBTable, not from the optional
                ' argument, so the match works when no table is passed.
                If Row.Table = MetaDBColumn.metaDBTable.DBTable And Row.Expr = MetaDBColumn.Column Then
                    SQLGrid.CurrentRow = R
                    Exit For
                End If
            Next
            Exit Sub
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub RemoveColumn(ByVal MetaDBColumn As metaDBColumn, Optional ByVal MetaDBTable As metaDBTable = Nothing)
        Try
            MetaDBQuery.RemoveColumn(MetaDBColumn, MetaDBTable)
            UpdateDisplay()
            Exit Sub
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub AddExpr(ByVal MetaDBTable As metaDBTable, ByVal Expr As String)
        Try
            MetaDBQuery.AddExpr(MetaDBTable, Expr)
            UpdateDisplay()
            For Each R As GridViewDataRowInfo In SQLGrid.Rows
                Dim Row As metaDBQueryItem = R.DataBoundItem
                ' Here the table comes from the argument, so it must be non-Nothing for the row
                ' lookup.
                If Row.Table = MetaDBTable.DBTable And Row.Expr = Expr Then
                    SQLGrid.CurrentRow = R
                    Exit For
                End If
            Next
            Exit Sub
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub RemoveExpr(ByVal MetaDBTable As metaDBTable, ByVal Expr As String)
        Try
            MetaDBQuery.RemoveExpr(MetaDBTable, Expr)
            UpdateDisplay()
            Exit Sub
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' Inserts a blank row directly after the current one. Example: with Sequences 1 to 5 and row 3
    ''' current, rows 4 and 5 become 5 and 6, and the new row gets Sequence 4 and ColumnName
    ''' "Expr4".
    ''' </summary>
    Public Sub InsertRow()
        Try
            ' Sorting is removed while Sequence values are rewritten, then restored at the end so
            ' the grid shows the new order.
            SQLGrid.MasterTemplate.SortDescriptors.Clear()
            Dim Row As GridViewRowInfo = SQLGrid.CurrentRow
            If Row Is Nothing Then
                Exit Sub
            End If

            Dim Sequence As Integer = Row.Cells("Sequence").Value

            For Each R As GridViewRowInfo In SQLGrid.Rows
                If R.Cells("Sequence").Value > (Sequence) Then
                    R.Cells("Sequence").Value += 1
                End If
            Next
            Row = SQLGrid.Rows.AddNew
            Row.Cells("Sequence").Value = Sequence + 1
            ' "&" binds more loosely than "+", so the number is added before it is joined to the
            ' text.
            Row.Cells("ColumnName").Value = "Expr" & Sequence + 1
            Row.Cells("Output").Value = True
            SQLGrid.MasterTemplate.SortDescriptors.Add("Sequence", System.ComponentModel.ListSortDirection.Ascending)
            Exit Sub
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub DeleteRow()
        Try
            ' The bound item is removed from the model itself, not from the grid, and the grid is
            ' then rebuilt from the model.
            Dim ds As metaDBQueryItem = SQLGrid.CurrentRow.DataBoundItem
            MetaDBQuery.MetaDBQueryItems.Remove(ds)
            ' Same generation mode as SQLParse; the resulting text replaces the box contents, and
            ' the flag marks the box as matching the model.
            MetaDBQuery.SQLGenerate(2)
            SQLTextBox.Text = MetaDBQuery.SQLString
            SQLTextChanged = False

            ' Clearing the DataSource first forces a full rebind to the re-sorted item list, which
            ' is why AddColumnStyles must run again.
            SQLGrid.DataSource = Nothing
            SQLGrid.DataSource = From MetaDBQueryItem In MetaDBQuery.MetaDBQueryItems Order By MetaDBQueryItem.Sequence
            AddColumnStyles()
            MessageTextBox.Text = MetaDBQuery.SQLErrors
            ' The parameter form is rebuilt only when the model's parameters differ from the
            ' form's current ones.
            If MetaDBQuery.ParametersChanged(Me.Parameters) Then
                FormParameters = New FormParameters(ConnectData, ParameterWindow, MetaDBQuery.Parameters, 10, 15, 160, 30, False)
            End If
            Exit Sub
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Writes a parameter placeholder into the Value1 filter of the current row, with the form
    ''' chosen by data type. An existing filter is replaced only after the user confirms.
    ''' </summary>
    Public Sub AddParameter()
        Try
            Dim ds As GridViewRowInfo = SQLGrid.CurrentRow
            If ds Is Nothing Then
                Exit Sub
            End If
            If ds.Cells("Value1").Value <> "" Then
                If (MsgBox("Delete existing filter expression?", MsgBoxStyle.YesNo) = vbYes) Then
                    ds.Cells("Value1").Value = ""
                Else
                    Exit Sub
                End If
            End If
            ' With an empty Expr nothing is written, though Value1 may already have been cleared
            ' above.
            If ds.Cells("Expr").Value <> "" Then
                ' Appending "$" and searching for "Id$" tests whether Expr ends with "Id" in any
                ' case. Example: untyped "CustomerId" gives "= '{@CustomerId}'".
                If (ds.Cells("Datatype").Value = "" And InStr(ds.Cells("Expr").Value + "$", "Id$", CompareMethod.Text) > 0) Then
                    ds.Cells("Value1").Value = "= '{@" + ds.Cells("Expr").Value + "}'"
                ElseIf (ds.Cells("Datatype").Value = "String" Or ds.Cells("Datatype").Value = "String(Max)" Or ds.Cells("Datatype").Value = "") Then
                    ds.Cells("Value1").Value = "= '@[" + ds.Cells("Expr").Value + "]'"
                ElseIf (ds.Cells("Datatype").Value = "Guid") Then
                    ds.Cells("Value1").Value = "= '{@[" + ds.Cells("Expr").Value + "]}'"
                Else
                    ds.Cells("Value1").Value = "= @[" + ds.Cells("Expr").Value + "]"
                End If
            End If
            Exit Sub
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub RemoveParameter()
        Try
            Dim ds As GridViewRowInfo = SQLGrid.CurrentRow
            If ds Is Nothing Then
                Exit Sub
            End If
            ' Only filters containing "@" or "&" are cleared, so a plain literal filter survives;
            ' InStr returns 0 when the text is absent.
            If InStr(ds.Cells("Value1").Value, "@") > 0 Or InStr(ds.Cells("Value1").Value, "&") > 0 Then
                ds.Cells("Value1").Value = ""
            End If
            Exit Sub
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


    Public Sub NoSort()
        Try
            Dim ds As GridViewRowInfo = SQLGrid.CurrentRow
            If ds Is Nothing Then
                Exit Sub
            End If
            ' SortType 0 is used by NoSort, 1 by SortAscending and 2 by SortDescending.
            ds.Cells("SortType").Value = 0
            Exit Sub
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub SortAscending()
        Try
            Dim ds As GridViewRowInfo = SQLGrid.CurrentRow
            If ds Is Nothing Then
                Exit Sub
            End If
            ds.Cells("SortType").Value = 1
            Exit Sub
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub SortDescending()
        Try
            Dim ds As GridViewRowInfo = SQLGrid.CurrentRow
            If ds Is Nothing Then
                Exit Sub
            End If
            ds.Cells("SortType").Value = 2
            Exit Sub
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


    Public Sub SQLParse()
        Try
            ' The Finally block clears IsParsing and restores the cursor on every exit, including
            ' the early exit when there is no query.
            IsParsing = True
            If IsNothing(MetaDBQuery) Then
                Exit Sub
            End If
            Me.Cursor = Cursors.WaitCursor
            ' The property grid's settings are copied into the query before parsing, so the parse
            ' uses them.
            GetSQLPropertyStore(PropertyGrid.SelectedObject, MetaDBQuery)
            MetaDBQuery.SQLString = SQLTextBox.Text
            MetaDBQuery.SQLParse()
            ' SQL is regenerated only from a clean parse, while the display is refreshed either
            ' way.
            If MetaDBQuery.SQLErrors = "" And Not MetaDBQuery.UnParseable Then
                MetaDBQuery.SQLGenerate(2)
            End If
            UpdateDisplay()
            Exit Sub
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            IsParsing = False
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Returns the first second-level node whose Value is "Tables" under any root, or Nothing if
    ''' there is none.
    ''' </summary>
    Private Function TablesNode() As RadTreeNode
        Try
            For Each Rtn0 As RadTreeNode In DatabaseTreeView.Nodes
                For Each Rtn As RadTreeNode In Rtn0.Nodes
                    If Rtn.Value = "Tables" Then Return Rtn
                Next
            Next
            Return Nothing
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Same search as TablesNode, but for the "Views" category.
    ''' </summary>
    Private Function ViewsNode() As RadTreeNode
        Try
            For Each Rtn0 As RadTreeNode In DatabaseTreeView.Nodes
                For Each Rtn As RadTreeNode In Rtn0.Nodes
                    If Rtn.Value = "Views" Then Return Rtn
                Next
            Next
            Return Nothing
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Searches object nodes at the third level by the table or view name stored in the Tag, and
    ''' returns Nothing when no node matches.
    ''' </summary>
    Private Function FindTableNode(ByVal Tablename) As RadTreeNode
        Try
            For Each Rtn0 As RadTreeNode In DatabaseTreeView.Nodes
                For Each Rtn As RadTreeNode In Rtn0.Nodes
                    For Each Rtn2 As RadTreeNode In Rtn.Nodes
                        If TypeOf Rtn2.Tag Is metaDBTable Then
                            If CType(Rtn2.Tag, metaDBTable).DBTable = Tablename Then Return Rtn2
                        ElseIf TypeOf Rtn2.Tag Is metaDBView Then
                            If CType(Rtn2.Tag, metaDBView).DBView = Tablename Then Return Rtn2
                        End If
                    Next
                Next
            Next
            Return Nothing
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Column nodes sit two levels below their table or view node. The path is root, category,
    ''' object, group, then column, and a column matches on its Value.
    ''' </summary>
    Private Function FindColumnNode(ByVal Tablename As String, ByVal Column As String) As RadTreeNode
        Try
            ' Both names go through change with "[" and "]" and an empty replacement before they
            ' are matched against tree values.
            change(Tablename, "[", "")
            change(Tablename, "]", "")
            change(Column, "[", "")
            change(Column, "]", "")
            For Each Rtn0 As RadTreeNode In DatabaseTreeView.Nodes
                For Each Rtn As RadTreeNode In Rtn0.Nodes
                    For Each Rtn2 As RadTreeNode In Rtn.Nodes
                        If TypeOf Rtn2.Tag Is metaDBTable Then
                            If CType(Rtn2.Tag, metaDBTable).DBTable = Tablename Then
                                For Each Rtn2B As RadTreeNode In Rtn2.Nodes
                                    For Each Rtn2X As RadTreeNode In Rtn2B.Nodes
                                        If Rtn2X.Value = Column Then Return Rtn2X
                                    Next
                                Next
                            End If
                        ElseIf TypeOf Rtn2.Tag Is metaDBView Then
                            If CType(Rtn2.Tag, metaDBView).DBView = Tablename Then
                                ' View nodes are filled lazily: an unexpanded view is parsed and
                                ' its child nodes are built before its columns are searched.
                                If Rtn2.Nodes.Count = 0 Then
                                    Dim ds As metaDBView = CType(Rtn2.Tag, metaDBView)
                                    ds.Parse()
                                    AddViewNodes(ds, Rtn2)
                                End If
                                For Each Rtn2B As RadTreeNode In Rtn2.Nodes
                                    For Each Rtn2X As RadTreeNode In Rtn2B.Nodes
                                        If Rtn2X.Value = Column Then Return Rtn2X
                                    Next
                                Next
                            End If
                        End If
                    Next
                Next
            Next
            Return Nothing
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function

End Class
