' Loads and saves pivot-form definitions as XML files, and builds display-mask strings from the
' user's picks in the row-header and value-column lists. Loading reads a chosen file into a
' DataSet, adds any missing columns to its "Forms" table, and hands each row to LoadForm as a
' metaForm. Saving reads the current form's row from qryForms, copies the on-screen settings into
' it through GetFormValues and UpdateRow, and writes it out with its schema. Both paths share the
' DefFile text box as the file path. The header handlers append "&[name]" tokens to their mask
' boxes and do nothing while Loading is true.
Option Compare Text

Imports Telerik.WinControls.UI.Data
Imports DBUtilities


Partial Public Class FormPivotHelper
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Picks a definition file and, if it exists, applies every form row in it to the screen. The
    ''' dialog is set up as a chooser for existing or new names, so this button also sets the path
    ''' that bSaveToFile_Click later writes to.
    ''' </summary>
    Private Sub bDefFile_Click(sender As Object, e As EventArgs) Handles bDefFile.Click

        ' A new DataSet on each click, so tables from an earlier load are not mixed into this one.
        Dim ds As DataSet = New DataSet
        Try
            ' The user may type a name that does not exist yet; the Dir check below then skips
            ' loading, and only DefFile.Text is updated.
            OpenFileDialog.CheckFileExists = False
            OpenFileDialog.Multiselect = False
            ' Sys.DefPath is the start folder each time, even when DefFile already holds a path in
            ' another folder.
            OpenFileDialog.InitialDirectory = Sys.DefPath
            ' When a path is already entered, the suggested name is rebuilt from the FindName and
            ' FindExtension helpers applied to that entry, so the dialog reopens on the same file.
            If DefFile.Text <> "" Then
                OpenFileDialog.FileName = Utilities.Strings.FindName(DefFile.Text) & "." & Utilities.Strings.FindExtension(DefFile)
            Else
                ' With no path entered, the default name is the form title plus the .PivotXml
                ' extension that the filter below lists first.
                OpenFileDialog.FileName = MetaForm.FormTitle & ".PivotXml"
            End If
            ' The first filter entry shows only *.PivotXml files; the second shows every file.
            OpenFileDialog.Filter = "Pivot Definition (*.PivotXml)|*.PivotXml|All files (*.*)|*.*"
            ' Cancel or close leaves DefFile and the screen unchanged.
            If OpenFileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim FullFileName As String = OpenFileDialog.FileName
                ' The chosen path is stored before the existence check, so a new name is kept for
                ' a later save even though nothing is loaded.
                DefFile.Text = FullFileName
                ' Dir returns an empty string when nothing matches the path, so a name that does
                ' not exist yet skips the whole load.
                If Dir(FullFileName) <> "" Then
                    ' Files written by bSaveToFile_Click carry an inline schema, so column types
                    ' come back as saved. For a file without a schema, ReadXml infers the columns
                    ' itself.
                    ds.ReadXml(FullFileName)
                    ' The loader expects a table named "Forms", the same name the save path gives
                    ' its table. If the file has no such table, t is Nothing and the next line
                    ' throws; the Catch below shows that error.
                    Dim t As DataTable = ds.Tables("Forms")
                    ' Each setting that metaForm may read is made sure to exist here. A column the
                    ' file lacks is added with its type, and its value is DBNull in every row
                    ' already read.
                    If Not t.Columns.Contains("FormDescription") Then t.Columns.Add(New DataColumn("FormDescription", Type.GetType("System.String")))
                    If Not t.Columns.Contains("Description") Then t.Columns.Add(New DataColumn("Description", Type.GetType("System.String")))
                    If Not t.Columns.Contains("SQLSelect") Then t.Columns.Add(New DataColumn("SQLSelect", Type.GetType("System.String")))
                    If Not t.Columns.Contains("SQLSelect2") Then t.Columns.Add(New DataColumn("SQLSelect2", Type.GetType("System.String")))
                    If Not t.Columns.Contains("SQLSelectDetail") Then t.Columns.Add(New DataColumn("SQLSelectDetail", Type.GetType("System.String")))
                    If Not t.Columns.Contains("SQLUpdate") Then t.Columns.Add(New DataColumn("SQLUpdate", Type.GetType("System.String")))
                    If Not t.Columns.Contains("SQLUpdate2") Then t.Columns.Add(New DataColumn("SQLUpdate2", Type.GetType("System.String")))
                    If Not t.Columns.Contains("Url") Then t.Columns.Add(New DataColumn("Url", Type.GetType("System.String")))
                    If Not t.Columns.Contains("GroupColumns") Then t.Columns.Add(New DataColumn("GroupColumns", Type.GetType("System.String")))
                    ' Ten column-group slots, 0 to 9, each with a group name, a display mask and
                    ' an active flag, all added in the same way.
                    If Not t.Columns.Contains("ColumnGroup0") Then t.Columns.Add(New DataColumn("ColumnGroup0", Type.GetType("System.String")))
                    If Not t.Columns.Contains("ColumnGroup1") Then t.Columns.Add(New DataColumn("ColumnGroup1", Type.GetType("System.String")))
                    If Not t.Columns.Contains("ColumnGroup2") Then t.Columns.Add(New DataColumn("ColumnGroup2", Type.GetType("System.String")))
                    If Not t.Columns.Contains("ColumnGroup3") Then t.Columns.Add(New DataColumn("ColumnGroup3", Type.GetType("System.String")))
                    If Not t.Columns.Contains("ColumnGroup4") Then t.Columns.Add(New DataColumn("ColumnGroup4", Type.GetType("System.String")))
                    If Not t.Columns.Contains("ColumnGroup5") Then t.Columns.Add(New DataColumn("ColumnGroup5", Type.GetType("System.String")))
                    If Not t.Columns.Contains("ColumnGroup6") Then t.Columns.Add(New DataColumn("ColumnGroup6", Type.GetType("System.String")))
                    If Not t.Columns.Contains("ColumnGroup7") Then t.Columns.Add(New DataColumn("ColumnGroup7", Type.GetType("System.String")))
                    If Not t.Columns.Contains("ColumnGroup8") Then t.Columns.Add(New DataColumn("ColumnGroup8", Type.GetType("System.String")))
                    If Not t.Columns.Contains("ColumnGroup9") Then t.Columns.Add(New DataColumn("ColumnGroup9", Type.GetType("System.String")))
                    If Not t.Columns.Contains("ColumnGroupMask0") Then t.Columns.Add(New DataColumn("ColumnGroupMask0", Type.GetType("System.String")))
                    If Not t.Columns.Contains("ColumnGroupMask1") Then t.Columns.Add(New DataColumn("ColumnGroupMask1", Type.GetType("System.String")))
                    If Not t.Columns.Contains("ColumnGroupMask2") Then t.Columns.Add(New DataColumn("ColumnGroupMask2", Type.GetType("System.String")))
                    If Not t.Columns.Contains("ColumnGroupMask3") Then t.Columns.Add(New DataColumn("ColumnGroupMask3", Type.GetType("System.String")))
                    If Not t.Columns.Contains("ColumnGroupMask4") Then t.Columns.Add(New DataColumn("ColumnGroupMask4", Type.GetType("System.String")))
                    If Not t.Columns.Contains("ColumnGroupMask5") Then t.Columns.Add(New DataColumn("ColumnGroupMask5", Type.GetType("System.String")))
                    If Not t.Columns.Contains("ColumnGroupMask6") Then t.Columns.Add(New DataColumn("ColumnGroupMask6", Type.GetType("System.String")))
                    If Not t.Columns.Contains("ColumnGroupMask7") Then t.Columns.Add(New DataColumn("ColumnGroupMask7", Type.GetType("System.String")))
                    If Not t.Columns.Contains("ColumnGroupMask8") Then t.Columns.Add(New DataColumn("ColumnGroupMask8", Type.GetType("System.String")))
                    If Not t.Columns.Contains("ColumnGroupMask9") Then t.Columns.Add(New DataColumn("ColumnGroupMask9", Type.GetType("System.String")))
                    ' The active flags are Boolean, unlike the string names and masks, so any
                    ' column added here holds DBNull rather than False in the loaded rows.
                    If Not t.Columns.Contains("ColumnGroupActive0") Then t.Columns.Add(New DataColumn("ColumnGroupActive0", Type.GetType("System.Boolean")))
                    If Not t.Columns.Contains("ColumnGroupActive1") Then t.Columns.Add(New DataColumn("ColumnGroupActive1", Type.GetType("System.Boolean")))
                    If Not t.Columns.Contains("ColumnGroupActive2") Then t.Columns.Add(New DataColumn("ColumnGroupActive2", Type.GetType("System.Boolean")))
                    If Not t.Columns.Contains("ColumnGroupActive3") Then t.Columns.Add(New DataColumn("ColumnGroupActive3", Type.GetType("System.Boolean")))
                    If Not t.Columns.Contains("ColumnGroupActive4") Then t.Columns.Add(New DataColumn("ColumnGroupActive4", Type.GetType("System.Boolean")))
                    If Not t.Columns.Contains("ColumnGroupActive5") Then t.Columns.Add(New DataColumn("ColumnGroupActive5", Type.GetType("System.Boolean")))
                    If Not t.Columns.Contains("ColumnGroupActive6") Then t.Columns.Add(New DataColumn("ColumnGroupActive6", Type.GetType("System.Boolean")))
                    If Not t.Columns.Contains("ColumnGroupActive7") Then t.Columns.Add(New DataColumn("ColumnGroupActive7", Type.GetType("System.Boolean")))
                    If Not t.Columns.Contains("ColumnGroupActive8") Then t.Columns.Add(New DataColumn("ColumnGroupActive8", Type.GetType("System.Boolean")))
                    If Not t.Columns.Contains("ColumnGroupActive9") Then t.Columns.Add(New DataColumn("ColumnGroupActive9", Type.GetType("System.Boolean")))
                    ' GroupRows is a single Boolean for the whole form, while the row-group
                    ' settings below come in slots.
                    If Not t.Columns.Contains("GroupRows") Then t.Columns.Add(New DataColumn("GroupRows", Type.GetType("System.Boolean")))
                    ' Fifteen row-group slots, 0 to 14, five more than the column groups. Each
                    ' slot has a name, mask, active flag, sort value and header width.
                    If Not t.Columns.Contains("RowGroup0") Then t.Columns.Add(New DataColumn("RowGroup0", Type.GetType("System.String")))
                    If Not t.Columns.Contains("RowGroup1") Then t.Columns.Add(New DataColumn("RowGroup1", Type.GetType("System.String")))
                    If Not t.Columns.Contains("RowGroup2") Then t.Columns.Add(New DataColumn("RowGroup2", Type.GetType("System.String")))
                    If Not t.Columns.Contains("RowGroup3") Then t.Columns.Add(New DataColumn("RowGroup3", Type.GetType("System.String")))
                    If Not t.Columns.Contains("RowGroup4") Then t.Columns.Add(New DataColumn("RowGroup4", Type.GetType("System.String")))
                    If Not t.Columns.Contains("RowGroup5") Then t.Columns.Add(New DataColumn("RowGroup5", Type.GetType("System.String")))
                    If Not t.Columns.Contains("RowGroup6") Then t.Columns.Add(New DataColumn("RowGroup6", Type.GetType("System.String")))
                    If Not t.Columns.Contains("RowGroup7") Then t.Columns.Add(New DataColumn("RowGroup7", Type.GetType("System.String")))
                    If Not t.Columns.Contains("RowGroup8") Then t.Columns.Add(New DataColumn("RowGroup8", Type.GetType("System.String")))
                    If Not t.Columns.Contains("RowGroup9") Then t.Columns.Add(New DataColumn("RowGroup9", Type.GetType("System.String")))
                    If Not t.Columns.Contains("RowGroup10") Then t.Columns.Add(New DataColumn("RowGroup10", Type.GetType("System.String")))
                    If Not t.Columns.Contains("RowGroup11") Then t.Columns.Add(New DataColumn("RowGroup11", Type.GetType("System.String")))
                    If Not t.Columns.Contains("RowGroup12") Then t.Columns.Add(New DataColumn("RowGroup12", Type.GetType("System.String")))
                    If Not t.Columns.Contains("RowGroup13") Then t.Columns.Add(New DataColumn("RowGroup13", Type.GetType("System.String")))
                    If Not t.Columns.Contains("RowGroup14") Then t.Columns.Add(New DataColumn("RowGroup14", Type.GetType("System.String")))
                    If Not t.Columns.Contains("RowGroupMask0") Then t.Columns.Add(New DataColumn("RowGroupMask0", Type.GetType("System.String")))
                    If Not t.Columns.Contains("RowGroupMask1") Then t.Columns.Add(New DataColumn("RowGroupMask1", Type.GetType("System.String")))
                    If Not t.Columns.Contains("RowGroupMask2") Then t.Columns.Add(New DataColumn("RowGroupMask2", Type.GetType("System.String")))
                    If Not t.Columns.Contains("RowGroupMask3") Then t.Columns.Add(New DataColumn("RowGroupMask3", Type.GetType("System.String")))
                    If Not t.Columns.Contains("RowGroupMask4") Then t.Columns.Add(New DataColumn("RowGroupMask4", Type.GetType("System.String")))
                    If Not t.Columns.Contains("RowGroupMask5") Then t.Columns.Add(New DataColumn("RowGroupMask5", Type.GetType("System.String")))
                    If Not t.Columns.Contains("RowGroupMask6") Then t.Columns.Add(New DataColumn("RowGroupMask6", Type.GetType("System.String")))
                    If Not t.Columns.Contains("RowGroupMask7") Then t.Columns.Add(New DataColumn("RowGroupMask7", Type.GetType("System.String")))
                    If Not t.Columns.Contains("RowGroupMask8") Then t.Columns.Add(New DataColumn("RowGroupMask8", Type.GetType("System.String")))
                    If Not t.Columns.Contains("RowGroupMask9") Then t.Columns.Add(New DataColumn("RowGroupMask9", Type.GetType("System.String")))
                    If Not t.Columns.Contains("RowGroupMask10") Then t.Columns.Add(New DataColumn("RowGroupMask10", Type.GetType("System.String")))
                    If Not t.Columns.Contains("RowGroupMask11") Then t.Columns.Add(New DataColumn("RowGroupMask11", Type.GetType("System.String")))
                    If Not t.Columns.Contains("RowGroupMask12") Then t.Columns.Add(New DataColumn("RowGroupMask12", Type.GetType("System.String")))
                    If Not t.Columns.Contains("RowGroupMask13") Then t.Columns.Add(New DataColumn("RowGroupMask13", Type.GetType("System.String")))
                    If Not t.Columns.Contains("RowGroupMask14") Then t.Columns.Add(New DataColumn("RowGroupMask14", Type.GetType("System.String")))
                    If Not t.Columns.Contains("RowGroupActive0") Then t.Columns.Add(New DataColumn("RowGroupActive0", Type.GetType("System.Boolean")))
                    If Not t.Columns.Contains("RowGroupActive1") Then t.Columns.Add(New DataColumn("RowGroupActive1", Type.GetType("System.Boolean")))
                    If Not t.Columns.Contains("RowGroupActive2") Then t.Columns.Add(New DataColumn("RowGroupActive2", Type.GetType("System.Boolean")))
                    If Not t.Columns.Contains("RowGroupActive3") Then t.Columns.Add(New DataColumn("RowGroupActive3", Type.GetType("System.Boolean")))
                    If Not t.Columns.Contains("RowGroupActive4") Then t.Columns.Add(New DataColumn("RowGroupActive4", Type.GetType("System.Boolean")))
                    If Not t.Columns.Contains("RowGroupActive5") Then t.Columns.Add(New DataColumn("RowGroupActive5", Type.GetType("System.Boolean")))
                    If Not t.Columns.Contains("RowGroupActive6") Then t.Columns.Add(New DataColumn("RowGroupActive6", Type.GetType("System.Boolean")))
                    If Not t.Columns.Contains("RowGroupActive7") Then t.Columns.Add(New DataColumn("RowGroupActive7", Type.GetType("System.Boolean")))
                    If Not t.Columns.Contains("RowGroupActive8") Then t.Columns.Add(New DataColumn("RowGroupActive8", Type.GetType("System.Boolean")))
                    If Not t.Columns.Contains("RowGroupActive9") Then t.Columns.Add(New DataColumn("RowGroupActive9", Type.GetType("System.Boolean")))
                    If Not t.Columns.Contains("RowGroupActive10") Then t.Columns.Add(New DataColumn("RowGroupActive10", Type.GetType("System.Boolean")))
                    If Not t.Columns.Contains("RowGroupActive11") Then t.Columns.Add(New DataColumn("RowGroupActive11", Type.GetType("System.Boolean")))
                    If Not t.Columns.Contains("RowGroupActive12") Then t.Columns.Add(New DataColumn("RowGroupActive12", Type.GetType("System.Boolean")))
                    If Not t.Columns.Contains("RowGroupActive13") Then t.Columns.Add(New DataColumn("RowGroupActive13", Type.GetType("System.Boolean")))
                    If Not t.Columns.Contains("RowGroupActive14") Then t.Columns.Add(New DataColumn("RowGroupActive14", Type.GetType("System.Boolean")))
                    ' Sort values and header widths are Int32 columns; when added here they are
                    ' DBNull, not 0, in existing rows.
                    If Not t.Columns.Contains("RowGroupSort0") Then t.Columns.Add(New DataColumn("RowGroupSort0", Type.GetType("System.Int32")))
                    If Not t.Columns.Contains("RowGroupSort1") Then t.Columns.Add(New DataColumn("RowGroupSort1", Type.GetType("System.Int32")))
                    If Not t.Columns.Contains("RowGroupSort2") Then t.Columns.Add(New DataColumn("RowGroupSort2", Type.GetType("System.Int32")))
                    If Not t.Columns.Contains("RowGroupSort3") Then t.Columns.Add(New DataColumn("RowGroupSort3", Type.GetType("System.Int32")))
                    If Not t.Columns.Contains("RowGroupSort4") Then t.Columns.Add(New DataColumn("RowGroupSort4", Type.GetType("System.Int32")))
                    If Not t.Columns.Contains("RowGroupSort5") Then t.Columns.Add(New DataColumn("RowGroupSort5", Type.GetType("System.Int32")))
                    If Not t.Columns.Contains("RowGroupSort6") Then t.Columns.Add(New DataColumn("RowGroupSort6", Type.GetType("System.Int32")))
                    If Not t.Columns.Contains("RowGroupSort7") Then t.Columns.Add(New DataColumn("RowGroupSort7", Type.GetType("System.Int32")))
                    If Not t.Columns.Contains("RowGroupSort8") Then t.Columns.Add(New DataColumn("RowGroupSort8", Type.GetType("System.Int32")))
                    If Not t.Columns.Contains("RowGroupSort9") Then t.Columns.Add(New DataColumn("RowGroupSort9", Type.GetType("System.Int32")))
                    If Not t.Columns.Contains("RowGroupSort10") Then t.Columns.Add(New DataColumn("RowGroupSort10", Type.GetType("System.Int32")))
                    If Not t.Columns.Contains("RowGroupSort11") Then t.Columns.Add(New DataColumn("RowGroupSort11", Type.GetType("System.Int32")))
                    If Not t.Columns.Contains("RowGroupSort12") Then t.Columns.Add(New DataColumn("RowGroupSort12", Type.GetType("System.Int32")))
                    If Not t.Columns.Contains("RowGroupSort13") Then t.Columns.Add(New DataColumn("RowGroupSort13", Type.GetType("System.Int32")))
                    If Not t.Columns.Contains("RowGroupSort14") Then t.Columns.Add(New DataColumn("RowGroupSort14", Type.GetType("System.Int32")))
                    If Not t.Columns.Contains("RowHeaderWidth0") Then t.Columns.Add(New DataColumn("RowHeaderWidth0", Type.GetType("System.Int32")))
                    If Not t.Columns.Contains("RowHeaderWidth1") Then t.Columns.Add(New DataColumn("RowHeaderWidth1", Type.GetType("System.Int32")))
                    If Not t.Columns.Contains("RowHeaderWidth2") Then t.Columns.Add(New DataColumn("RowHeaderWidth2", Type.GetType("System.Int32")))
                    If Not t.Columns.Contains("RowHeaderWidth3") Then t.Columns.Add(New DataColumn("RowHeaderWidth3", Type.GetType("System.Int32")))
                    If Not t.Columns.Contains("RowHeaderWidth4") Then t.Columns.Add(New DataColumn("RowHeaderWidth4", Type.GetType("System.Int32")))
                    If Not t.Columns.Contains("RowHeaderWidth5") Then t.Columns.Add(New DataColumn("RowHeaderWidth5", Type.GetType("System.Int32")))
                    If Not t.Columns.Contains("RowHeaderWidth6") Then t.Columns.Add(New DataColumn("RowHeaderWidth6", Type.GetType("System.Int32")))
                    If Not t.Columns.Contains("RowHeaderWidth7") Then t.Columns.Add(New DataColumn("RowHeaderWidth7", Type.GetType("System.Int32")))
                    If Not t.Columns.Contains("RowHeaderWidth8") Then t.Columns.Add(New DataColumn("RowHeaderWidth8", Type.GetType("System.Int32")))
                    If Not t.Columns.Contains("RowHeaderWidth9") Then t.Columns.Add(New DataColumn("RowHeaderWidth9", Type.GetType("System.Int32")))
                    If Not t.Columns.Contains("RowHeaderWidth10") Then t.Columns.Add(New DataColumn("RowHeaderWidth10", Type.GetType("System.Int32")))
                    If Not t.Columns.Contains("RowHeaderWidth11") Then t.Columns.Add(New DataColumn("RowHeaderWidth11", Type.GetType("System.Int32")))
                    If Not t.Columns.Contains("RowHeaderWidth12") Then t.Columns.Add(New DataColumn("RowHeaderWidth12", Type.GetType("System.Int32")))
                    If Not t.Columns.Contains("RowHeaderWidth13") Then t.Columns.Add(New DataColumn("RowHeaderWidth13", Type.GetType("System.Int32")))
                    If Not t.Columns.Contains("RowHeaderWidth14") Then t.Columns.Add(New DataColumn("RowHeaderWidth14", Type.GetType("System.Int32")))
                    ' Rows go through LoadForm in table order. A file with several rows therefore
                    ' calls LoadForm once per row, and the last row is applied last.
                    For Each r As DataRow In t.Rows
                        ' Each row is wrapped in a metaForm built with the MetaDB connection
                        ' object and the row itself, and that metaForm is what LoadForm receives.
                        Dim MForm As New MetaDataUtilities2.metaForm(MetaDB, r)
                        LoadForm(MForm)
                    Next
                End If
            End If
        Catch ex As Exception
            ' Any failure in the dialog, the XML read or the loading shows the full exception
            ' text, including its stack trace. The handler then returns without rethrowing, and
            ' DefFile may already hold the new path.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the current form's definition to the path in DefFile, in a format that bDefFile_Click
    ''' can read back. The on-screen values are written, not just the stored database row.
    ''' </summary>
    Private Sub bSaveToFile_Click(sender As Object, e As EventArgs) Handles bSaveToFile.Click
        Dim ds As DataSet = New DataSet
        ' This empty string is passed to the dbTable constructor below.
        Dim FileName As String = ""
        Try
            ' DefFile.Text is used as the output path, so an empty path stops the save with a
            ' warning before any query runs.
            If DefFile.Text = "" Then
                MsgBox("Enter File Name", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
            ' The FormId is quoted as a string literal, with any single quote doubled, so a value
            ' such as O'Neil becomes 'O''Neil'. The table is named "Forms", which is the name the
            ' loader looks up.
            Dim db As dbTable = New dbTable(Sys.ConnectSystem, "Select * From qryForms Where FormId = '" & MetaForm.FormId.ToString.Replace("'", "''") & "'", "Forms", True, False, FileName, Nothing)
            Dim t As DataTable = db.DataTable
            ' Every row the query returns is updated in the same way before it is written.
            For Each r As DataRow In t.Rows
                Dim MForm As New MetaDataUtilities2.metaForm(MetaDB, r)
                ' GetFormValues copies the control values into MForm, then UpdateRow writes MForm
                ' back into r. This order matters: swapping it would write the old values.
                GetFormValues(MForm)
                MForm.UpdateRow(r)
            Next
            ' AcceptChanges marks every row as Unchanged, so the table holds the edited values as
            ' its current values with no pending edits.
            t.AcceptChanges()
            ' A DataTable can belong to only one DataSet. If t already has one, Add throws, and
            ' the Catch below reports it.
            ds.Tables.Add(t)
            ' WriteSchema puts the column definitions in the file, so a later ReadXml restores
            ' their types. An existing file at this path is overwritten.
            ds.WriteXml(DefFile.Text, XmlWriteMode.WriteSchema)
        Catch ex As Exception
            ' On any error the exception text is shown and the file is not written.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Each of the fifteen row-header clear buttons, 0 to 14, empties only its own mask box. The
    ''' selection in the matching RowHeader list stays as it is.
    ''' </summary>
    Private Sub bRowHeaderMaskClear0_Click(sender As Object, e As EventArgs) Handles bRowHeaderMaskClear0.Click
        RowHeaderMask0.Text = ""
    End Sub

    Private Sub bRowHeaderMaskClear1_Click(sender As Object, e As EventArgs) Handles bRowHeaderMaskClear1.Click
        RowHeaderMask1.Text = ""
    End Sub

    Private Sub bRowHeaderMaskClear2_Click(sender As Object, e As EventArgs) Handles bRowHeaderMaskClear2.Click
        RowHeaderMask2.Text = ""
    End Sub

    Private Sub bRowHeaderMaskClear3_Click(sender As Object, e As EventArgs) Handles bRowHeaderMaskClear3.Click
        RowHeaderMask3.Text = ""
    End Sub

    Private Sub bRowHeaderMaskClear4_Click(sender As Object, e As EventArgs) Handles bRowHeaderMaskClear4.Click
        RowHeaderMask4.Text = ""
    End Sub

    Private Sub bRowHeaderMaskClear5_Click(sender As Object, e As EventArgs) Handles bRowHeaderMaskClear5.Click
        RowHeaderMask5.Text = ""
    End Sub

    Private Sub bRowHeaderMaskClear6_Click(sender As Object, e As EventArgs) Handles bRowHeaderMaskClear6.Click
        RowHeaderMask6.Text = ""
    End Sub

    Private Sub bRowHeaderMaskClear7_Click(sender As Object, e As EventArgs) Handles bRowHeaderMaskClear7.Click
        RowHeaderMask7.Text = ""
    End Sub

    Private Sub bRowHeaderMaskClear8_Click(sender As Object, e As EventArgs) Handles bRowHeaderMaskClear8.Click
        RowHeaderMask8.Text = ""
    End Sub

    Private Sub bRowHeaderMaskClear9_Click(sender As Object, e As EventArgs) Handles bRowHeaderMaskClear9.Click
        RowHeaderMask9.Text = ""
    End Sub

    Private Sub bRowHeaderMaskClear10_Click(sender As Object, e As EventArgs) Handles bRowHeaderMaskClear10.Click
        RowHeaderMask10.Text = ""
    End Sub

    Private Sub bRowHeaderMaskClear11_Click(sender As Object, e As EventArgs) Handles bRowHeaderMaskClear11.Click
        RowHeaderMask11.Text = ""
    End Sub

    Private Sub bRowHeaderMaskClear12_Click(sender As Object, e As EventArgs) Handles bRowHeaderMaskClear12.Click
        RowHeaderMask12.Text = ""
    End Sub

    Private Sub bRowHeaderMaskClear13_Click(sender As Object, e As EventArgs) Handles bRowHeaderMaskClear13.Click
        RowHeaderMask13.Text = ""
    End Sub

    Private Sub bRowHeaderMaskClear14_Click(sender As Object, e As EventArgs) Handles bRowHeaderMaskClear14.Click
        RowHeaderMask14.Text = ""
    End Sub

    ''' <summary>
    ''' Empties the value mask so the next ValueColumn pick starts a new mask.
    ''' </summary>
    Private Sub bValueMaskClear_Click(sender As Object, e As EventArgs) Handles bValueMaskClear.Click
        ValueMask.Text = ""
    End Sub

    ''' <summary>
    ''' Each pick appends a token to the value mask instead of replacing it. With the mask
    ''' "&amp;[Qty]", picking Price gives "&amp;[Qty] &amp;[Price]". Unlike the row-header handlers,
    ''' this one has no Loading or empty-value check.
    ''' </summary>
    Private Sub ValueColumn_SelectedIndexChanged(sender As Object, e As PositionChangedEventArgs) Handles ValueColumn.SelectedIndexChanged
        ' The token uses the list's displayed Text, whereas the row-header handlers use
        ' SelectedValue.
        Dim s As String = "&[" & ValueColumn.Text & "]"
        If ValueMask.Text = "" Then
            ValueMask.Text = s
        Else
            ValueMask.Text = ValueMask.Text & " " & s
        End If
    End Sub

    ''' <summary>
    ''' Appends the picked field of row header 0 as a "&amp;[field]" token to RowHeaderMask0, so one
    ''' mask can combine several fields.
    ''' </summary>
    Private Sub RowHeader0_SelectedIndexChanged(sender As Object, e As PositionChangedEventArgs) Handles RowHeader0.SelectedIndexChanged
        ' While Loading is true, a selection change made by code does not add tokens to a mask
        ' that is being filled in.
        If Loading Then Exit Sub
        ' A missing or empty SelectedValue adds nothing, because Nothing compared with an empty
        ' string is True in Visual Basic.
        If RowHeader0.SelectedValue = "" Then Exit Sub
        ' For example, picking a field whose value is Name gives the token "&[Name]".
        Dim s As String = "&[" + RowHeader0.SelectedValue + "]"
        If (RowHeaderMask0.Text = "") Then
            RowHeaderMask0.Text = s
        Else
            ' Tokens are joined with one space, so "&[A]" followed by a pick of B gives "&[A]
            ' &[B]".
            RowHeaderMask0.Text = (RowHeaderMask0.Text + (" " + s))
        End If
    End Sub

    ''' <summary>
    ''' Row header 1 follows the same pattern as header 0, writing into RowHeaderMask1 with the same
    ''' Loading and empty-value checks.
    ''' </summary>
    Private Sub RowHeader1_SelectedIndexChanged(sender As Object, e As PositionChangedEventArgs) Handles RowHeader1.SelectedIndexChanged
        If Loading Then Exit Sub
        If RowHeader1.SelectedValue = "" Then Exit Sub
        Dim s As String = "&[" + RowHeader1.SelectedValue + "]"
        If (RowHeaderMask1.Text = "") Then
            RowHeaderMask1.Text = s
        Else
            RowHeaderMask1.Text = (RowHeaderMask1.Text + (" " + s))
        End If

    End Sub

    ''' <summary>
    ''' Row header 2 follows the same pattern, writing into RowHeaderMask2.
    ''' </summary>
    Private Sub RowHeader2_SelectedIndexChanged(sender As Object, e As PositionChangedEventArgs) Handles RowHeader2.SelectedIndexChanged
        If Loading Then Exit Sub
        If RowHeader2.SelectedValue = "" Then Exit Sub
        Dim s As String = "&[" + RowHeader2.SelectedValue + "]"
        If (RowHeaderMask2.Text = "") Then
            RowHeaderMask2.Text = s
        Else
            RowHeaderMask2.Text = (RowHeaderMask2.Text + (" " + s))
        End If

    End Sub

    ''' <summary>
    ''' Row header 3 follows the same pattern, writing into RowHeaderMask3.
    ''' </summary>
    Private Sub RowHeader3_SelectedIndexChanged(sender As Object, e As PositionChangedEventArgs) Handles RowHeader3.SelectedIndexChanged
        If Loading Then Exit Sub
        If RowHeader3.SelectedValue = "" Then Exit Sub
        Dim s As String = "&[" + RowHeader3.SelectedValue + "]"
        If (RowHeaderMask3.Text = "") Then
            RowHeaderMask3.Text = s
        Else
            RowHeaderMask3.Text = (RowHeaderMask3.Text + (" " + s))
        End If

    End Sub

    ''' <summary>
    ''' Row header 4 follows the same pattern, writing into RowHeaderMask4.
    ''' </summary>
    Private Sub RowHeader4_SelectedIndexChanged(sender As Object, e As PositionChangedEventArgs) Handles RowHeader4.SelectedIndexChanged
        If Loading Then Exit Sub
        If RowHeader4.SelectedValue = "" Then Exit Sub
        Dim s As String = "&[" + RowHeader4.SelectedValue + "]"
        If (RowHeaderMask4.Text = "") Then
            RowHeaderMask4.Text = s
        Else
            RowHeaderMask4.Text = (RowHeaderMask4.Text + (" " + s))
        End If

    End Sub

End Class
