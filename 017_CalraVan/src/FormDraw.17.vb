' Supports the property grid of the drawing design form, whose object is picked by the Tag of the
' node selected in DesignTreeView. GetColumns builds the choice list for a selected object's
' column or expression properties. EditorRequired sets a drop-down editor for ID, table, column,
' style, angle, expression and marker properties, unless the value already holds free text.
' ItemFormatting shows names in place of stored IDs, looking them up in Draw tables, scale tables
' or the drawing and map databases. PropertyValueChanged keeps axis nodes, the text editor,
' storage and node colours in step with each edit. FindNode locates tree nodes by Guid or string
' value. Option Compare Text makes every string comparison here ignore case.
Option Compare Text

Imports Telerik.WinControls.Data
Imports System.Runtime
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Docking
Imports Telerik.WinControls.UI.Export
Imports Telerik.WinControls
Imports Telerik.WinControls.Enumerations
Imports Telerik.WinControls.Styles
Imports Utilities
Imports DBUtilities
Imports DrawUtilities2
Imports SystemUtilities2

Partial Public Class FormDraw
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Builds the drop-down choices for a column or expression property of the selected object.
    ''' </summary>
    Private Function GetColumns(Name As String, DTab As DataTable) As String()
        ' Column names fill the array from index 4, after four reserved slots.
        Dim Item As Integer = 4
        ' The upper bound Count + 3 gives Count + 4 slots: four reserved and one per column.
        Dim Columns(DTab.Columns.Count + 3) As String
        ' The four empty strings sort before any column name, so after Array.Sort they still sit
        ' in slots 0 to 3 and can be overwritten.
        Columns(0) = ""
        Columns(1) = ""
        Columns(2) = ""
        Columns(3) = ""
        For Each Col As DataColumn In DTab.Columns
            Columns(Item) = Col.ColumnName
            Item += 1
        Next
        ' Example: columns "Z" and "A" give {"", "", "", "", "Z", "A"}, which sorts to {"", "",
        ' "", "", "A", "Z"}. The lines below then make it {"", "Value: 0", "Select", template,
        ' "A", "Z"}.
        Array.Sort(Columns)

        ' Node.Tag is read directly, so a node must be selected before this is called.
        Dim Node As RadTreeNode = DesignTreeView.SelectedNode

        ' Slot 0 stays empty, which gives the list a blank choice.
        Columns(1) = "Value: 0"
        Columns(2) = "Select"

        ' Slot 3 receives a function skeleton named Name_Eval whose first parameter is typed to
        ' the selected object's class. The stub returns the row's first column. If the Tag matches
        ' none of the listed types, slot 3 stays empty.
        If TypeOf (Node.Tag) Is DrawArea Then
            Columns(3) = "Public Function " & Name & "_Eval(DrawArea As DrawArea, DRow As DataRow, ByRef HasError as Boolean) As Object" & vbCrLf &
                    "  Return DRow(0)" & vbCrLf &
                    "End Function"
        ElseIf TypeOf (Node.Tag) Is DrawCurve Then
            Columns(3) = "Public Function " & Name & "_Eval(DrawCurve As DrawCurve, DRow As DataRow, ByRef HasError as Boolean) As Object" & vbCrLf &
                    "  Return DRow(0)" & vbCrLf &
                    "End Function"
        ElseIf TypeOf (Node.Tag) Is DrawSymbol Then
            Columns(3) = "Public Function " & Name & "_Eval(DrawSymbol As DrawSymbol, DRow As DataRow, ByRef HasError as Boolean) As Object" & vbCrLf &
                   "  Return DRow(0)" & vbCrLf &
                   "End Function"
        ElseIf TypeOf (Node.Tag) Is DrawText Then
            Columns(3) = "Public Function " & Name & "_Eval(DrawText As DrawText, DRow As DataRow, ByRef HasError as Boolean) As Object" & vbCrLf &
                   "  Return DRow(0)" & vbCrLf &
                   "End Function"
        ElseIf TypeOf (Node.Tag) Is DrawSection Then
            Columns(3) = "Public Function " & Name & "_Eval(DrawSection As DrawSection, DRow As DataRow, ByRef HasError as Boolean) As Object" & vbCrLf &
                   "  Return DRow(0)" & vbCrLf &
                   "End Function"
        ElseIf TypeOf (Node.Tag) Is DrawMap Then
            Columns(3) = "Public Function " & Name & "_Eval(DrawMap As DrawMap, DRow As DataRow, ByRef HasError as Boolean) As Object" & vbCrLf &
                   "  Return DRow(0)" & vbCrLf &
                   "End Function"
        ElseIf TypeOf (Node.Tag) Is DrawCircle Then
            Columns(3) = "Public Function " & Name & "_Eval(DrawCircle As DrawCircle, DRow As DataRow, ByRef HasError as Boolean) As Object" & vbCrLf &
                   "  Return DRow(0)" & vbCrLf &
                   "End Function"
        ElseIf TypeOf (Node.Tag) Is DrawGLog Then
            Columns(3) = "Public Function " & Name & "_Eval(DrawGLog As DrawGLog, DRow As DataRow, ByRef HasError as Boolean) As Object" & vbCrLf &
                   "  Return DRow(0)" & vbCrLf &
                   "End Function"
        End If
        ' The result always holds the blank, "Value: 0" and "Select" entries, the slot-3 entry
        ' (template or empty), then the sorted column names.
        Return Columns
    End Function

    ''' <summary>
    ''' Decides, per property, whether the grid edits it through a drop-down list. Any property not
    ''' matched keeps the grid's default editor.
    ''' </summary>
    Private Sub PropertyGrid_EditorRequired(sender As Object, e As PropertyGridEditorRequiredEventArgs) Handles PropertyGrid.EditorRequired
        Try
            Dim Dummy As String
            ' The current value is read from the property store rather than from e, so the test
            ' below sees the stored value.
            Dim RadStore As RadPropertyStore = CType(PropertyGrid.SelectedObject, RadPropertyStore)
            ' A Guid value is turned into its string form so that the prefix tests can run on it.
            If TypeOf (RadStore.Item(e.Item.Name).Value) Is Guid Then
                Dummy = CStr(nz(CType(RadStore.Item(e.Item.Name).Value, Guid).ToString, ""))
            Else
                Dummy = nz(RadStore.Item(e.Item.Name).Value, "").ToString
            End If

            ' A value that begins with "Expression", "Public Function" or "Select", ignoring case,
            ' is free text. Returning before EditorType is set keeps the default text editor, so
            ' the template and "Select" entries from GetColumns stay editable as text. Mid returns
            ' the whole string when it is shorter than the count, so a value of exactly "Select"
            ' also matches.
            If (Mid(Trim(Dummy), 1, 10) = "Expression") OrElse
                (Mid(Trim(Dummy), 1, 15) = "Public Function") OrElse
                (Mid(Trim(Dummy), 1, 6) = "Select") Then
                Return
            ElseIf e.Item.Name = "sAreaId" Then
                e.EditorType = GetType(PropertyGridDropDownListEditor)
            ElseIf (e.Item.Name = "DrawingId" = True) Or (e.Item.Name = "TableDrawingId" = True) Then
                e.EditorType = GetType(PropertyGridDropDownListEditor)
            ElseIf e.Item.Name = "DrawingTypeId" = True Then
                e.EditorType = GetType(PropertyGridDropDownListEditor)
            ElseIf e.Item.Name = "DrawingModeId" = True Then
                e.EditorType = GetType(PropertyGridDropDownListEditor)
            ElseIf e.Item.Name = "HorzScale" Then
                e.EditorType = GetType(PropertyGridDropDownListEditor)
            ElseIf e.Item.Name = "VertScale" Then
                e.EditorType = GetType(PropertyGridDropDownListEditor)
            ElseIf e.Item.Name = "Setup" Then
                e.EditorType = GetType(PropertyGridDropDownListEditor)
            ElseIf e.Item.Name = "MapReference" Then
                e.EditorType = GetType(PropertyGridDropDownListEditor)
            ElseIf (e.Item.Name = "Table") Or (e.Item.Name = "MasterTable") Or
               (e.Item.Name = "TableSection") Or
                   (e.Item.Name = "LogTable") Or (e.Item.Name = "ValueTable") Then
                ' For a DrawTable node the "Table" property keeps the default editor. The other
                ' table-like names get a drop-down for every node type.
                If (TypeOf (DesignTreeView.SelectedNode.Tag) Is DrawTable And e.Item.Name = "Table") = False Then
                    e.EditorType = GetType(PropertyGridDropDownListEditor)
                End If
            ElseIf e.Item.Name = "MasterColumn" Or e.Item.Name = "ChildColumn" Then
                e.EditorType = GetType(PropertyGridDropDownListEditor)
            ElseIf e.Item.Name.Contains("StyleId") Then
                e.EditorType = GetType(PropertyGridDropDownListEditor)
            ElseIf e.Item.Name.EndsWith("Angle") Then
                e.EditorType = GetType(PropertyGridDropDownListEditor)
            ElseIf e.Item.Name.EndsWith("Expr") Or e.Item.Name.EndsWith("Expr1") Or e.Item.Name.EndsWith("Expr2") Or e.Item.Name.EndsWith("Expr3") Or e.Item.Name.EndsWith("Expr4") Then
                e.EditorType = GetType(PropertyGridDropDownListEditor)
            ElseIf e.Item.Name = "ColorExpr" Then
                e.EditorType = GetType(PropertyGridDropDownListEditor)
            ElseIf (e.Item.Name = "Marker") Or (e.Item.Name = "MinMarker") Or (e.Item.Name = "MaxMarker") Or
               (e.Item.Name = "Symbol") Or (e.Item.Name = "Symbol1") Or (e.Item.Name = "Symbol2") Then
                e.EditorType = GetType(PropertyGridDropDownListEditor)
            ElseIf e.Item.Name = "SQL" Then
            End If
        Catch ex As Exception
            ' Any failure is shown to the user in full, and the grid goes on with whatever
            ' EditorType was set so far.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Marks this form as the current drawing form in cFormDraw. The same is done on GotFocus, so
    ''' either way of activating the grid records it.
    ''' </summary>
    Private Sub PropertyGrid_Enter(sender As Object, e As EventArgs) Handles PropertyGrid.Enter
        cFormDraw = Me
    End Sub

    Private Sub PropertyGrid_GotFocus(sender As Object, e As EventArgs) Handles PropertyGrid.GotFocus
        cFormDraw = Me
    End Sub

    ''' <summary>
    ''' Replaces the text shown for ID-valued properties with a readable name. Only the displayed
    ''' text changes; the property's value is left as it is.
    ''' </summary>
    Private Sub PropertyGrid_ItemFormatting(sender As Object, e As PropertyGridItemFormattingEventArgs) Handles PropertyGrid.ItemFormatting
        Dim ErrorMsg As String = ""
        Try
            ' The area ID is quoted into a filter on the drAreas table of Draw.PSet. When no row
            ' matches, the shown text is cleared rather than left as the raw ID.
            If e.Item.Name = "sAreaId" Then
                Dim VisualElement As PropertyGridItemElement = TryCast(e.VisualElement, PropertyGridItemElement)
                Dim sGLogId As PropertyGridItem = TryCast(e.Item, PropertyGridItem)
                Dim Area As DataTable = Draw.PSet.Tables("drAreas")
                Dim ARow As DataRow() = Area.Select("AreaId='" & sGLogId.Value.ToString & "'")
                If ARow.Length > 0 Then
                    VisualElement.ValueElement.Text = CStr(ARow(0)("AreaName"))
                Else
                    VisualElement.ValueElement.Text = ""
                End If
            ElseIf e.Item.Name = "DrawingId" Then

            ElseIf e.Item.Name = "DrawingTypeId" Then
                Dim VisualElement As PropertyGridItemElement = TryCast(e.VisualElement, PropertyGridItemElement)
                Dim DrawingTypeId As PropertyGridItem = TryCast(e.Item, PropertyGridItem)

                ' Val turns non-numeric text into 0 and CLng makes it an integer literal for the
                ' query. nz replaces a null result with "", so an unknown ID shows as blank text.
                VisualElement.ValueElement.Text = CStr(nz(dbExecuteScalar.ExecuteScalar(
                    Sys.ConnectDraw, "Select DrawingType From drDrawingTypes Where DrawingTypeId = " & CLng(Val(DrawingTypeId.Value.ToString)), ErrorMsg, Nothing),
                    ""))
            ElseIf e.Item.Name = "DrawingModeId" Then
                Dim VisualElement As PropertyGridItemElement = TryCast(e.VisualElement, PropertyGridItemElement)
                Dim DrawingModeId As PropertyGridItem = TryCast(e.Item, PropertyGridItem)

                VisualElement.ValueElement.Text = CStr(nz(dbExecuteScalar.ExecuteScalar(
                    Sys.ConnectDraw, "Select DrawingMode From drDrawingModes Where DrawingModeId = " & CLng(Val(DrawingModeId.Value.ToString)), ErrorMsg, Nothing),
                    ""))
            ElseIf e.Item.Name = "HorzScale" Then
                Dim VisualElement As PropertyGridItemElement = TryCast(e.VisualElement, PropertyGridItemElement)
                Dim PropItem As PropertyGridItem = TryCast(e.Item, PropertyGridItem)
                ' The scale value goes into the filter without quotes, as a numeric comparison
                ' against the horizontal scale table. With no matching row the text is cleared.
                Dim Row() As DataRow = GlobalSettings.cFormMain.HScales.Select("Scale=" & PropItem.Value)
                If Row.Length > 0 Then
                    VisualElement.ValueElement.Text = CStr(Row(0)("ScaleString"))
                Else
                    VisualElement.ValueElement.Text = ""
                End If

            ElseIf e.Item.Name = "VertScale" Then
                Dim VisualElement As PropertyGridItemElement = TryCast(e.VisualElement, PropertyGridItemElement)
                Dim PropItem As PropertyGridItem = TryCast(e.Item, PropertyGridItem)
                ' Same lookup as HorzScale, but against the vertical scale table.
                Dim Row() As DataRow = GlobalSettings.cFormMain.VScales.Select("Scale=" & PropItem.Value)
                If Row.Length > 0 Then
                    VisualElement.ValueElement.Text = CStr(Row(0)("ScaleString"))
                Else
                    VisualElement.ValueElement.Text = ""
                End If

            ElseIf e.Item.Name = "MapReference" Then
                Dim VisualElement As PropertyGridItemElement = TryCast(e.VisualElement, PropertyGridItemElement)
                Dim PropItem As PropertyGridItem = TryCast(e.Item, PropertyGridItem)
                ' The map ID is wrapped in braces and quotes to form a GUID literal, and single
                ' quotes are doubled for the SQL string. The query runs on the map connection.
                VisualElement.ValueElement.Text = CStr(nz(dbExecuteScalar.ExecuteScalar(
                    Sys.ConnectMap, "Select MapName From Maps Where MapId = '{" & Replace(PropItem.Value.ToString, "'", "''") & "}'", ErrorMsg, Nothing),
                    ""))
            ElseIf e.Item.Name = "TableDrawingId" Then
                Dim VisualElement As PropertyGridItemElement = TryCast(e.VisualElement, PropertyGridItemElement)
                Dim PropItem As PropertyGridItem = TryCast(e.Item, PropertyGridItem)
                ' Same pattern as MapReference, but it resolves a drawing ID to its name on the
                ' drawing connection.
                VisualElement.ValueElement.Text = CStr(nz(dbExecuteScalar.ExecuteScalar(
                    Sys.ConnectDraw, "Select Drawing From drDrawing Where DrawingId = '{" & Replace(PropItem.Value.ToString, "'", "''") & "}'", ErrorMsg, Nothing),
                    ""))
            ElseIf e.Item.Name = "Table" Then
            ElseIf e.Item.Name.Contains("StyleId") Then
                Dim VisualElement As PropertyGridItemElement = TryCast(e.VisualElement, PropertyGridItemElement)
                Dim PropItem As PropertyGridItem = TryCast(e.Item, PropertyGridItem)
                ' An unset style shows as blank. Otherwise the ID is used as an unquoted numeric
                ' filter on Draw.StylesTab.
                If IsNothing(PropItem.Value) Then
                    VisualElement.ValueElement.Text = ""
                Else
                    Dim Rows1 As DataRow() = Draw.StylesTab.Select("StyleId=" & PropItem.Value)
                    If Rows1.Length > 0 Then
                        VisualElement.ValueElement.Text = CStr(Rows1(0)("Name"))
                    Else
                        VisualElement.ValueElement.Text = ""
                    End If
                End If
            ElseIf (e.Item.Name = "Marker") Or (e.Item.Name = "MinMarker") Or (e.Item.Name = "MaxMarker") Or
                (e.Item.Name = "Symbol") Or (e.Item.Name = "Symbol1") Or (e.Item.Name = "Symbol2") Then
                Dim VisualElement As PropertyGridItemElement = TryCast(e.VisualElement, PropertyGridItemElement)
                Dim PropItem As PropertyGridItem = TryCast(e.Item, PropertyGridItem)

                ' Shows the item's FormattedValue as the value text.
                VisualElement.ValueElement.Text = Me.PropertyGrid.Items(e.Item.Name).FormattedValue

            End If

        Catch ex As Exception
            ' Errors from the lookups, such as a null item value in a filter, are reported and the
            ' text keeps whatever it had.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Runs after a property edit on the selected tree object, then syncs the tree, the text editor
    ''' and storage.
    ''' </summary>
    Private Sub PropertyGrid_PropertyValueChanged(sender As Object, e As PropertyGridItemValueChangedEventArgs) Handles PropertyGrid.PropertyValueChanged
        Try
            Dim Node As RadTreeNode = DesignTreeView.SelectedNode
            ' For DrawArea and DrawCurve objects, a Display* switch shows or hides the tree node
            ' of the matching axis. The node is found by its AxisId.
            If TypeOf (Node.Tag) Is DrawArea Then
                Dim DrawArea As DrawArea = CType(Node.Tag, DrawArea)
                If e.Item.Name = "DisplayPrimaryAxis" Then
                    Dim Node1 As RadTreeNode = FindNode(DesignTreeView, DrawArea.PrimaryAxis.AxisId)
                    ' An axis with no node in the tree is skipped quietly.
                    If Not IsNothing(Node1) Then
                        ' The new value is read back from the grid item and cast to Boolean to set
                        ' the node's visibility.
                        Node1.Visible = CBool(Me.PropertyGrid.Items(e.Item.Name).Value)
                    End If
                ElseIf e.Item.Name = "DisplayPrimaryAxis2" Then
                    Dim Node1 As RadTreeNode = FindNode(DesignTreeView, DrawArea.PrimaryAxis2.AxisId)
                    If Not IsNothing(Node1) Then
                        Node1.Visible = CBool(Me.PropertyGrid.Items(e.Item.Name).Value)
                    End If
                ElseIf e.Item.Name = "DisplayDependentAxis" Then
                    Dim Node1 As RadTreeNode = FindNode(DesignTreeView, DrawArea.DependentAxis.AxisId)
                    If Not IsNothing(Node1) Then
                        Node1.Visible = CBool(Me.PropertyGrid.Items(e.Item.Name).Value)
                    End If
                ElseIf e.Item.Name = "DisplayDependentAxis2" Then
                    Dim Node1 As RadTreeNode = FindNode(DesignTreeView, DrawArea.DependentAxis2.AxisId)
                    If Not IsNothing(Node1) Then
                        Node1.Visible = CBool(Me.PropertyGrid.Items(e.Item.Name).Value)
                    End If
                End If
            ElseIf TypeOf (Node.Tag) Is DrawCurve Then
                Dim DrawCurve As DrawCurve = CType(Node.Tag, DrawCurve)
                If e.Item.Name = "DisplayPrimaryAxis" Then
                    Dim Node1 As RadTreeNode = FindNode(DesignTreeView, DrawCurve.PrimaryAxis.AxisId)
                    If Not IsNothing(Node1) Then
                        Node1.Visible = CBool(Me.PropertyGrid.Items(e.Item.Name).Value)
                    End If
                ElseIf e.Item.Name = "DisplayPrimaryAxis2" Then
                    Dim Node1 As RadTreeNode = FindNode(DesignTreeView, DrawCurve.PrimaryAxis2.AxisId)
                    If Not IsNothing(Node1) Then
                        Node1.Visible = CBool(Me.PropertyGrid.Items(e.Item.Name).Value)
                    End If
                ElseIf e.Item.Name = "DisplayDependentAxis" Then
                    Dim Node1 As RadTreeNode = FindNode(DesignTreeView, DrawCurve.DependentAxis.AxisId)
                    If Not IsNothing(Node1) Then
                        Node1.Visible = CBool(Me.PropertyGrid.Items(e.Item.Name).Value)
                    End If
                ElseIf e.Item.Name = "DisplayDependentAxis2" Then
                    Dim Node1 As RadTreeNode = FindNode(DesignTreeView, DrawCurve.DependentAxis2.AxisId)
                    If Not IsNothing(Node1) Then
                        Node1.Visible = CBool(Me.PropertyGrid.Items(e.Item.Name).Value)
                    End If
                End If
            End If
            ' Every edit updates the text editor and calls Save, after any tree visibility change
            ' has been made.
            FillTextEditor(e.Item)
            Save()

            ' Changing Active calls ColorNodes on the whole tree, so the node colours reflect the
            ' new state.
            If e.Item.Name = "Active" Then
                ColorNodes(DesignTreeView)
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Searches the tree depth-first, testing each root node before passing it on with the same
    ''' value. It returns the first node found, or Nothing for an empty tree or no match.
    ''' </summary>
    Public Function FindNode(RadTreeView As RadTreeView, NodeValue As Object) As RadTreeNode
        Try
            Dim RadTreeNode As RadTreeNode
            For Each Node As RadTreeNode In RadTreeView.Nodes
                ' A match needs both values to be Guids or both to be strings. A Guid never
                ' matches a string, even one with the same text.
                If TypeOf (Node.Value) Is Guid And TypeOf (NodeValue) Is Guid Then
                    If Node.Value = NodeValue Then
                        RadTreeNode = Node
                        Return RadTreeNode
                    End If
                ElseIf TypeOf (Node.Value) Is String And TypeOf (NodeValue) Is String Then
                    ' Under Option Compare Text this late-bound string comparison ignores case, so
                    ' "abc" matches "ABC".
                    If Node.Value = NodeValue Then
                        RadTreeNode = Node
                        Return RadTreeNode
                    End If
                End If

                ' A node that does not match is passed to FindNode with the same value. A
                ' non-Nothing result ends the whole search.
                RadTreeNode = FindNode(Node, NodeValue)
                If Not IsNothing(RadTreeNode) Then
                    Return RadTreeNode
                End If

            Next
            Return Nothing
        Catch ex As Exception
            ' On any error the message is shown and the caller gets Nothing, the same as when no
            ' node is found.
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function
End Class
