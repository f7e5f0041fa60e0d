' Binds data to the input and output grids, resets their layout, sizes columns by name and puts a
' read-only row-number column first. FillInWindow accepts a DataTable, a table name, a metaDBTable
' or any other bindable object. A name is first looked up in Import.DSet1 and otherwise read
' through Import.Connect1, limited to Import.TestRows1 rows. FillOutWindow accepts a DataTable or
' a name looked up in Import.DSet1. Both read the shared Import object and show any exception in a
' message box instead of passing it on.
Option Compare Text

Imports System.Data.SqlClient
Imports DBUtilities.dbTable
Imports DBUtilities.dbField
Imports LogUtilities.LogFile
Imports Telerik.WinControls.UI
Imports SystemUtilities2.CFunctions
Imports ImportUtilities2
Imports MetaDataUtilities2.metaFields
Imports ProjectionUtilities.ProjectionUtils
Imports DBUtilities

Partial Public Class FormImportExport
    Inherits Telerik.WinControls.UI.RadForm

#Region "Input output"
    ' DataGridView for InputData
    Sub FillInWindow(DataSource As Object, Optional Filter As String = "")
        Try
            RadGridInput.DataSource = Nothing
            RadGridInput.AutoGenerateColumns = True
            RadGridInput.ShowGroupPanel = False
            RadGridInput.AllowAddNewRow = False
            RadGridInput.AllowDeleteRow = False
            RadGridInput.TableElement.GroupHeaderHeight = 22
            RadGridInput.TableElement.TableHeaderHeight = 22
            RadGridInput.TableElement.RowHeight = 22
            ' The exit comes before Columns.Clear, so when TestRows1 is zero or negative the grid
            ' is unbound but keeps its previous columns.
            If Import.TestRows1 <= 0 Then Exit Sub
            RadGridInput.Columns.Clear()
            If IsNothing(DataSource) Then Exit Sub
            If TypeOf DataSource Is DataTable Then
                RadGridInput.DataSource = DataSource
            ElseIf TypeOf DataSource Is String Then
                ' если DataSource входящая DSet1
                If Import.DSet1.Tables.Contains(DataSource) Then
                    RadGridInput.DataSource = Import.DSet1.Tables.Item(DataSource)
                Else
                    Dim emes As String = ""
                    ' The name is both the FROM target and the DataTable name, so TestRows1 = 20
                    ' and "Orders" give "Select Top 20 * From Orders".
                    RadGridInput.DataSource = New DBUtilities.dbTable(Import.Connect1, "Select Top " & Import.TestRows1 & " * From " & DataSource, DataSource, True, False, emes).DataTable
                End If
            ElseIf TypeOf DataSource Is MetaDataUtilities2.metaDBTable Then
                Dim mDBTable = DirectCast(DataSource, MetaDataUtilities2.metaDBTable)
                Dim DBTable As String = mDBTable.DBTable
                Dim emes As String = ""
                ' Same limited read as above, but the table name comes from the metaDBTable's
                ' DBTable property rather than from the argument itself.
                RadGridInput.DataSource = New DBUtilities.dbTable(Import.Connect1, "Select Top " & Import.TestRows1 & " * From " & DBTable, DBTable, True, False, emes).DataTable
            Else
                RadGridInput.DataSource = DataSource
            End If
            For Each C As GridViewDataColumn In RadGridInput.Columns
                ' Option Compare Text makes every test case-insensitive, so "CustName" or
                ' "remarks" gets 400 pixels, while "Line", "HLine" and "ELine" must equal the
                ' whole column name.
                If InStr(C.Name, "Desc", CompareMethod.Text) > 0 Or InStr(C.Name, "Name", CompareMethod.Text) > 0 _
                      Or InStr(C.Name, "Rem", CompareMethod.Text) > 0 Or C.Name = "Line" Or C.Name = "HLine" Or C.Name = "ELine" Then
                    C.Width = 400
                Else
                    C.Width = 90
                End If
            Next
            ' The column is inserted after binding, so the generated columns already exist and
            ' this unbound one takes index 0; its values are filled in by hand below.
            RadGridInput.Columns.Insert(0, New GridViewTextBoxColumn("Rownum", "Rownum."))
            RadGridInput.Columns("Rownum").MinWidth = 50
            RadGridInput.Columns("Rownum").MaxWidth = 50
            RadGridInput.Columns("Rownum").ReadOnly = True
            RadGridInput.Columns("Rownum").DataType = GetType(Integer)
            RadGridInput.Columns("Rownum").TextAlignment = ContentAlignment.MiddleRight
            Dim i As Integer = 0
            ' Numbers start at 1 in the grid's row order at this moment and are stored only in
            ' grid cells, not in the bound source.
            For Each gr In RadGridInput.Rows

                i = i + 1
                gr.Cells("Rownum").Value = i
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ' DataGridView for Result
    Sub FillOutWindow(DataSource As Object)
        Try
            RadGridOutput.DataSource = Nothing
            RadGridOutput.AutoGenerateColumns = True
            RadGridOutput.ShowGroupPanel = False
            RadGridOutput.AllowAddNewRow = False
            RadGridOutput.AllowDeleteRow = False
            RadGridOutput.TableElement.GroupHeaderHeight = 22
            RadGridOutput.TableElement.TableHeaderHeight = 22
            RadGridOutput.TableElement.RowHeight = 22

            RadGridOutput.Columns.Clear()
            If IsNothing(DataSource) Then Exit Sub
            If TypeOf DataSource Is DataTable Then
                RadGridOutput.DataSource = DataSource
            Else
                ' Any other argument is used as a table key; DataTableCollection.Item returns
                ' Nothing for an unknown name, which leaves the grid empty.
                RadGridOutput.DataSource = Import.DSet1.Tables.Item(DataSource)
            End If
            For Each C As GridViewDataColumn In RadGridOutput.Columns
                If InStr(C.Name, "Desc", CompareMethod.Text) > 0 Or InStr(C.Name, "Name", CompareMethod.Text) > 0 _
                      Or InStr(C.Name, "Rem", CompareMethod.Text) > 0 Then
                    ' Output columns use 300 pixels and skip the Line, HLine and ELine rule
                    ' applied to the input grid.
                    C.Width = 300
                Else
                    C.Width = 90
                End If
            Next
            RadGridOutput.Columns.Insert(0, New GridViewTextBoxColumn("Rownum", "Rownum."))
            RadGridOutput.Columns("Rownum").MinWidth = 50
            RadGridOutput.Columns("Rownum").MaxWidth = 50
            RadGridOutput.Columns("Rownum").ReadOnly = True
            RadGridOutput.Columns("Rownum").DataType = GetType(Integer)
            RadGridOutput.Columns("Rownum").TextAlignment = ContentAlignment.MiddleRight
            Dim i As Integer = 0
            For Each gr In RadGridOutput.Rows

                i = i + 1
                gr.Cells("Rownum").Value = i
            Next
        Catch ex As Exception
            ' The full exception text, including the stack trace, is shown, and the grid is left
            ' in whatever state it reached.
            MsgBox(ex.ToString)
        End Try


    End Sub

#End Region

End Class
