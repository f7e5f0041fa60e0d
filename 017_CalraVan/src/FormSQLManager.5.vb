' Fills an SQL editor from whatever object opened the form, quotes brace placeholders, and loads
' or saves the text as .sql files. LoadSQL picks the source text by the runtime type of Form and
' sets up the buttons, then runs the text through SQLPrepare and SQLParse. Checking nodes in the
' database tree adds or removes tables, columns and expressions. The IsParsing and IsNodeClicking
' flags keep parsing and node clicks from setting each other off. Option Compare Text makes the
' string tests, such as Form = "File" and Sys.Setup = "DK", ignore case.
Option Compare Text

Partial Public Class FormSQLManager
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Each known host type gives its own SQL source. Hosts whose SQL can be written back show
    ''' bUpdateForm; the two search forms, strings and unknown types hide it.
    ''' </summary>
    Private Sub LoadSQL()
        Try
            If TypeOf Form Is FormData Then
                SQLTextBox.Text = DirectCast(Form, FormData).SQLSelect
                Me.Text = "SQL: " & DirectCast(Form, FormData).metaForm.FormTitle
                bExecute.Text = "Test"
                bUpdateForm.Visible = True
            ElseIf TypeOf Form Is FormDefinition Then
                SQLTextBox.Text = DirectCast(Form, FormDefinition).SQLSelect.Text
                bExecute.Text = "Test"
                bUpdateForm.Visible = True
            ElseIf TypeOf Form Is FormGSearch Then
                SQLTextBox.Text = DirectCast(Form, FormGSearch).SQL
                bExecute.Text = "Test"
                bUpdateForm.Visible = False
            ElseIf TypeOf Form Is FormJSearch Then
                SQLTextBox.Text = DirectCast(Form, FormJSearch).SQL
                bExecute.Text = "Test"
                bUpdateForm.Visible = False
            ElseIf TypeOf Form Is DrawUtilities2.DrawTable Then
                SQLTextBox.Text = DirectCast(Form, DrawUtilities2.DrawTable).SQL
                bExecute.Text = "Test"
                bUpdateForm.Visible = True
            ElseIf TypeOf Form Is FormImportExport Then
                ' nz turns an empty (null) mapper cell into "", so the text box never gets
                ' Nothing.
                SQLTextBox.Text = Utilities.Strings.nz(DirectCast(Form, FormImportExport).RadGridDataMapper.CurrentRow.Cells("DataExpr3").Value, "")
                bExecute.Text = "Test"
                bUpdateForm.Visible = True
            ElseIf TypeOf Form Is ImportUtilities2.ImportDefinition Then
                SQLTextBox.Text = DirectCast(Form, ImportUtilities2.ImportDefinition).SQL
                bExecute.Text = "Test"
                bUpdateForm.Visible = True
            ElseIf TypeOf Form Is FormReport Then
                SQLTextBox.Text = Utilities.Strings.nz(DirectCast(Form, FormReport).RadGridColumns.CurrentRow.Cells("RowSource").Value, "")
                bExecute.Text = "Test"
                bUpdateForm.Visible = True
            ElseIf TypeOf Form Is ReportUtilities2.ReportTable Then
                SQLTextBox.Text = DirectCast(Form, ReportUtilities2.ReportTable).SQLSelect
                bExecute.Text = "Test"
                bUpdateForm.Visible = True
            ElseIf TypeOf Form Is Telerik.WinControls.UI.PropertyGridItem Then
                SQLTextBox.Text = DirectCast(Form, Telerik.WinControls.UI.PropertyGridItem).FormattedValue
                bExecute.Text = "Test"
                bUpdateForm.Visible = True
            ElseIf TypeOf Form Is Telerik.WinControls.UI.GridViewCellInfo Then
                SQLTextBox.Text = Utilities.Strings.nz(DirectCast(Form, Telerik.WinControls.UI.GridViewCellInfo).Value, "")
                bExecute.Text = "Test"
                bUpdateForm.Visible = True
            ElseIf TypeOf Form Is String Then
                ' Only the string "File" opens a picker. Cancelling returns before SQLPrepare and
                ' SQLParse, so the editor keeps its previous text.
                If Form = "File" Then
                    OpenFileDialog.Filter = "SQL File (*.sql)|*.sql"
                    OpenFileDialog.FileName = ""
                    OpenFileDialog.Multiselect = False
                    If OpenFileDialog.ShowDialog <> Windows.Forms.DialogResult.OK Then Return
                    Filename = OpenFileDialog.FileName
                    If Filename <> "" Then
                        Dim SR As New System.IO.StreamReader(Filename)
                        SQLTextBox.Text = SR.ReadToEnd
                        SR.Close()
                        Me.Text = "SQL: " & Filename
                    End If
                End If
                ' Any other string, or an unknown type, only gets the plain Execute caption, in
                ' Danish when Sys.Setup is DK.
                If Sys.Setup = "DK" Then
                    bExecute.Text = "Udfør"
                Else
                    bExecute.Text = "Execute"
                End If
                bUpdateForm.Visible = False
            Else
                If Sys.Setup = "DK" Then
                    bExecute.Text = "Udfør"
                Else
                    bExecute.Text = "Execute"
                End If
                bUpdateForm.Visible = False
            End If

            ' VB passes the Text property ByRef by copy-in and copy-out, so the quoted text
            ' SQLPrepare builds is written back into the box before SQLParse runs.
            SQLPrepare(SQLTextBox.Text)
            SQLParse()
        Catch EX As Exception
            MsgBox(EX.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Wraps brace placeholders in single quotes. A quote goes before each "{" not already after
    ''' one, and after each "}" not already followed by one. Example: "WHERE ID = {ID}" finds "{" at
    ''' 12 and gives "WHERE ID = '{ID}". Then "}" at 16 has nothing after it, giving "WHERE ID =
    ''' '{ID}'". Braces that are already quoted are left alone, so running this twice changes
    ''' nothing. A brace found at position 1 ends that scan.
    ''' </summary>
    Private Sub SQLPrepare(ByRef SQL As String)
        Try
            Dim i As Integer

            i = InStr(SQL, "{", CompareMethod.Text)
            Do While i > 1
                If Mid(SQL, i - 1, 1) <> "'" Then SQL = Mid(SQL, 1, i - 1) & "'" & Mid(SQL, i)
                ' After inserting a quote the "{" moves to i+1, so searching from i+2 skips both
                ' the quote and the brace.
                i = InStr(i + 2, SQL, "{", CompareMethod.Text)
            Loop

            i = InStr(SQL, "}", CompareMethod.Text)
            Do While i > 1
                If Mid(SQL, i + 1, 1) <> "'" Then SQL = Mid(SQL, 1, i) & "'" & Mid(SQL, i + 1)
                ' Here the "}" stays at i and the quote sits at i+1, so i+2 is again the first
                ' unseen character.
                i = InStr(i + 2, SQL, "}", CompareMethod.Text)
            Loop
        Catch Ex As Exception
            MsgBox(Ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Reuses the open dialog as a save picker. CheckFileExists = False lets a new name be typed,
    ''' and that setting stays on the shared dialog afterwards. The dialog starts on the last
    ''' Filename, and StreamWriter overwrites the chosen file.
    ''' </summary>
    Public Sub SaveSQL()
        Try
            OpenFileDialog.Filter = "SQL File (*.sql)|*.sql"
            OpenFileDialog.FileName = Filename
            OpenFileDialog.Multiselect = False
            OpenFileDialog.CheckFileExists = False
            If OpenFileDialog.ShowDialog <> Windows.Forms.DialogResult.OK Then Return
            Filename = OpenFileDialog.FileName
            If Filename <> "" Then
                Dim SW As New System.IO.StreamWriter(Filename)
                SW.Write(SQLTextBox.Text)
                SW.Close()
                Me.Text = "SQL: " & Filename
            End If
        Catch EX As Exception
            MsgBox(EX.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Dropped files are joined in drop order, each line ending in vbNewLine, and the result
    ''' replaces the whole editor. Do...Loop Until reads at least once, so an empty file still adds
    ''' one newline. Filename, the caption and SQLParse are left untouched.
    ''' </summary>
    Private Sub SQLTextBox_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles SQLTextBox.DragDrop
        Try
            Dim sText As String = ""
            For Each sFilename As String In e.Data.GetData(DataFormats.FileDrop)
                Dim SR As New System.IO.StreamReader(sFilename)
                Do
                    sText = sText & SR.ReadLine & vbNewLine
                Loop Until SR.Peek = -1
                SR.Close()
            Next
            SQLTextBox.Text = sText
        Catch Ex As Exception
            MsgBox(Ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Copy is allowed for any dragged data. Both DragEnter and DragOver must set it or the drop
    ''' cursor is refused.
    ''' </summary>
    Private Sub SQLTextBox_DragEnter(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles SQLTextBox.DragEnter
        e.Effect = DragDropEffects.Copy
    End Sub

    Private Sub SQLTextBox_DragOver(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles SQLTextBox.DragOver
        e.Effect = DragDropEffects.Copy
    End Sub

    ''' <summary>
    ''' Ignored while IsParsing, so ticks set by the parser don't edit the grid again.
    ''' IsNodeClicking stays True during the change and is cleared in Finally even on error. After
    ''' any change the SQL grid window is brought to the front.
    ''' </summary>
    Private Sub DatabaseTreeView_NodeCheckedChanged(sender As Object, e As Telerik.WinControls.UI.RadTreeViewEventArgs) Handles DatabaseTreeView.NodeCheckedChanged
        Try
            If IsParsing Then Return
            IsNodeClicking = True
            If TypeOf e.Node.Tag Is MetaDataUtilities2.metaDBTable Then
                If e.Node.Checked Then AddTable(e.Node.Tag) Else RemoveTable(e.Node.Tag)
                SQLGridWindow.Select()
                RadDock.ActivateWindow(SQLGridWindow)
            ElseIf TypeOf e.Node.Tag Is MetaDataUtilities2.metaDBColumn Then
                ' Column nodes sit two levels below their table or view node, so Parent.Parent is
                ' the owner.
                If TypeOf e.Node.Parent.Parent.Tag Is MetaDataUtilities2.metaDBTable Then
                    ' Adding a table column passes no table, but removing it passes the owning
                    ' table.
                    If e.Node.Checked Then AddColumn(e.Node.Tag, Nothing) Else RemoveColumn(e.Node.Tag, e.Node.Parent.Parent.Tag)
                    SQLGridWindow.Select()
                    RadDock.ActivateWindow(SQLGridWindow)
                ElseIf TypeOf e.Node.Parent.Parent.Tag Is MetaDataUtilities2.metaDBView Then
                    If e.Node.Checked Then AddColumn(e.Node.Tag, DirectCast(e.Node.Parent.Parent.Tag, MetaDataUtilities2.metaDBView).MetaDBTable) Else RemoveColumn(e.Node.Tag, DirectCast(e.Node.Parent.Parent.Tag, MetaDataUtilities2.metaDBView).MetaDBTable)
                    SQLGridWindow.Select()
                    RadDock.ActivateWindow(SQLGridWindow)
                End If
            ElseIf TypeOf e.Node.Tag Is String Then
                ' A string tag is an expression. Under a table it adds or removes that expression;
                ' under a view it adds or removes the view's whole underlying table.
                If TypeOf e.Node.Parent.Parent.Tag Is MetaDataUtilities2.metaDBTable Then
                    If e.Node.Checked Then AddExpr(e.Node.Parent.Parent.Tag, CStr(e.Node.Tag)) Else RemoveExpr(e.Node.Parent.Parent.Tag, CStr(e.Node.Tag))
                    SQLGridWindow.Select()
                    RadDock.ActivateWindow(SQLGridWindow)
                ElseIf TypeOf e.Node.Parent.Parent.Tag Is MetaDataUtilities2.metaDBView Then
                    If e.Node.Checked Then AddTable(DirectCast(e.Node.Parent.Parent.Tag, MetaDataUtilities2.metaDBView).MetaDBTable) Else RemoveTable(DirectCast(e.Node.Parent.Parent.Tag, MetaDataUtilities2.metaDBView).MetaDBTable)
                    SQLGridWindow.Select()
                    RadDock.ActivateWindow(SQLGridWindow)
                End If
            ElseIf TypeOf e.Node.Tag Is MetaDataUtilities2.metaDBView Then
                e.Node.Selected = True
                ' A view with no child nodes has not been expanded yet. The click handler runs
                ' first to fill it before its table is added.
                If e.Node.Nodes.Count = 0 Then DatabaseTreeView_NodeMouseClick(sender, e)
                If e.Node.Checked Then AddTable(DirectCast(e.Node.Tag, MetaDataUtilities2.metaDBView).MetaDBTable) Else RemoveTable(DirectCast(e.Node.Tag, MetaDataUtilities2.metaDBView).MetaDBTable)
                SQLGridWindow.Select()
                RadDock.ActivateWindow(SQLGridWindow)
            End If
        Catch EX As Exception
            MsgBox(EX.ToString)
        Finally
            IsNodeClicking = False
        End Try
    End Sub

End Class
