' Loads a CSV or Excel file into FileTable for preview, then on Import turns each file row into a
' new row of FormData.DTab using the definition selected in the drop-down. The definitions come
' from the ImportList built for the form's database format in the constructor. bOpen has to run
' first, because Import quietly does nothing while FileTable is Nothing. ColumnValue works out
' each target value, and Option Compare Text makes the string matches here ignore case.
Option Compare Text
Imports Telerik.WinControls.UI
Imports QuickImportUtilities
Imports Utilities.Strings
''' <summary>
''' Quick importer for a data form: reads a CSV or Excel file and appends its rows to the form's
''' table through one of the quick import definitions of the database format (ImportList), each
''' definition column taking its value from a file column (DataColumn), a fixed value or a default.
''' </summary>
Public Class FormQuickImporter
    Inherits RadForm

    Private FormData As FormData
    Private ImportList As ImportList
    Private FileTable As DataTable

    Private WithEvents ImportDefinitionList As New RadDropDownList With {.Dock = DockStyle.Top}
    Private WithEvents bOpen As New RadButton With {.Text = "Open file", .Dock = DockStyle.Left, .Width = 110}
    Private WithEvents bImport As New RadButton With {.Text = "Import", .Dock = DockStyle.Left, .Width = 110}
    Private WithEvents bExit As New RadButton With {.Text = "Close", .Dock = DockStyle.Right, .Width = 110}
    Private FileGrid As New RadGridView With {.Dock = DockStyle.Fill, .ReadOnly = True}
    Private ButtonPanel As New Panel With {.Dock = DockStyle.Bottom, .Height = 30}

    Sub New(ByVal FormData As FormData)
        Try
            Me.FormData = FormData
            ButtonPanel.Controls.AddRange(New Control() {bImport, bOpen, bExit})
            Controls.AddRange(New Control() {FileGrid, ImportDefinitionList, ButtonPanel})
            Language()
            ImportList = New ImportList(FormData.DB.DBFormat.DBFormat, GlobalSettings.sys)
            ImportDefinitionList.DataSource = ImportList.ImportList
            ImportDefinitionList.DisplayMember = "Import"
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub Language()
        If GlobalSettings.sys.Setup = "DK" Then
            Me.Text = "Hurtig import - " & FormData.Text
            bOpen.Text = "Åbn fil"
            bImport.Text = "Importér"
            bExit.Text = "Luk"
        Else
            Me.Text = "Quick Importer - " & FormData.Text
        End If
    End Sub

    Private Sub bOpen_Click(sender As Object, e As EventArgs) Handles bOpen.Click
        Try
            Dim Dialog As New OpenFileDialog With {.Filter = "CSV/Excel|*.csv;*.txt;*.xlsx;*.xls|All|*.*"}
            If Dialog.ShowDialog() <> DialogResult.OK Then Exit Sub
            ' ".xls" also matches ".xlsx", and the test ignores case, so "DATA.XLSX" goes to the
            ' Excel reader; everything else, .txt included, is read as CSV.
            If InStr(Dialog.FileName, ".xls") > 0 Then
                Dim Excel As New ImportExcel2(FormData.metaDB, Dialog.FileName, True)
                ' A workbook with no tables leaves FileTable Nothing, so a later Import does
                ' nothing.
                FileTable = If(Excel.DSet.Tables.Count > 0, Excel.DSet.Tables(0), Nothing)
            Else
                ' Only the reader's table named "Data" is used; if there is none, the name indexer
                ' yields Nothing.
                FileTable = New ImportCSV(Dialog.FileName, "", True).DSet.Tables("Data")
            End If
            FileGrid.DataSource = FileTable
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Appends one row to the data form's table for each row of the file; only active definition
    ''' columns that the table holds are set.
    ''' </summary>
    Private Sub bImport_Click(sender As Object, e As EventArgs) Handles bImport.Click
        Try
            Dim Import As Import = TryCast(ImportDefinitionList.SelectedValue, Import)
            ' The selected value is tried first; if it does not cast to Import, the selected
            ' item's bound object is used instead.
            If IsNothing(Import) AndAlso Not IsNothing(ImportDefinitionList.SelectedItem) Then Import = TryCast(ImportDefinitionList.SelectedItem.DataBoundItem, Import)
            ' A missing definition, no loaded file or a read-only form ends the import without a
            ' message.
            If IsNothing(Import) OrElse IsNothing(FileTable) OrElse FormData.FormReadOnly Then Exit Sub
            For Each FileRow As DataRow In FileTable.Rows
                Dim Row As DataRow = FormData.DTab.NewRow
                For Each ImportColumn As ImportColumn In Import.ImportColumns
                    ' Columns the target table lacks are skipped, so one definition can serve a
                    ' table with fewer columns.
                    If Not ImportColumn.Active OrElse Not FormData.DTab.Columns.Contains(ImportColumn.Column) Then Continue For
                    Dim Value As Object = ColumnValue(ImportColumn, FileRow)
                    ' A Nothing result leaves the column as NewRow created it.
                    If Not IsNothing(Value) Then Row(ImportColumn.Column) = Value
                Next
                ' Rows are added one at a time; if an exception stops the loop, the rows added
                ' before it remain in DTab.
                FormData.DTab.Rows.Add(Row)
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Function ColumnValue(ByVal ImportColumn As ImportColumn, ByVal FileRow As DataRow) As Object
        Dim Value As Object = Nothing
        ' The three tokens match in any case, e.g. "{now}", and return at once, skipping the
        ' default and factor steps.
        Select Case ImportColumn.DataColumn
            Case "{Now}" : Return Now
            Case "{New Guid}" : Return Guid.NewGuid
            Case "{User}" : Return GlobalSettings.sys.UserName
            Case ""
            Case Else
                If FileRow.Table.Columns.Contains(ImportColumn.DataColumn) Then Value = FileRow(ImportColumn.DataColumn)
        End Select
        ' A cell equal to NullValue counts as empty: with NullValue "-" a cell "-" is replaced by
        ' Value if that is set, otherwise by DefaultValue.
        If nz(Value, "") = "" OrElse nz(Value, "") = nz(ImportColumn.NullValue, "") Then Value = If(nz(ImportColumn.Value, "") <> "", ImportColumn.Value, ImportColumn.DefaultValue)
        If nz(Value, "") = "" Then Return Nothing
        ' Factor may use a decimal comma: "0,001" becomes "0.001", which Val reads as 0.001, so a
        ' value of 12 returns 0.012; non-numeric values pass unchanged.
        If nz(ImportColumn.Factor, "") <> "" AndAlso IsNumeric(Value) Then Value = CDbl(Value) * Val(Replace(CStr(ImportColumn.Factor), ",", "."))
        Return Value
    End Function

    Private Sub bExit_Click(sender As Object, e As EventArgs) Handles bExit.Click
        Close()
    End Sub

End Class
