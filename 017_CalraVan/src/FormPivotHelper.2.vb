' Text comparison makes string tests here case-insensitive. The form lets the user set up a pivot
' layout over the table described by the form's metadata. The constructor builds three lookup
' tables: table columns, sort directions and aggregate functions. It binds them to up to fifteen
' row-header pickers with matching sort pickers, ten column-header pickers, and a value column
' with its aggregate picker. Apply runs GetFormValues on MetaForm, then has FormData reload the
' grid, so the pickers must be filled before Apply is used. Exit closes either the form itself or
' the docking window that hosts it.
Option Compare Text

Imports Telerik.WinControls.UI

Partial Public Class FormPivotHelper
    Inherits RadForm

    Dim DSet As New DataSet
    Dim FTab As New DataTable

    ''' <summary>
    ''' Loading is set True before any picker is bound and set back to False as the last step of the
    ''' Try block. All metadata references are taken from FormData first, because the column list
    ''' below is read from MetaDBTable.
    ''' </summary>
    Public Sub New(ByVal FormData As FormData)
        Try
            ' This call is required by the designer.
            InitializeComponent()
            ' Add any initialization after the InitializeComponent() call.
            Loading = True
            Me.FormData = FormData
            Sys = FormData.Sys
            MetaDB = Me.FormData.metaDB
            MetaForm = Me.FormData.metaForm
            MetaDBTable = MetaForm.metaDBTable

            ' The first row is blank so each picker can offer an empty choice. Columns are added
            ' in name order, with an upper-cased name as the value and "Caption (Column)" as the
            ' text. For example, a column "qty" with caption "Quantity" becomes value "QTY", shown
            ' as "Quantity (qty)".
            Dim T As New DataTable
            T.Columns.Add("Column")
            T.Columns.Add("Display")
            Call DBUtilities.dbMisc.AddDataRow(T, "", "", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            For Each C As MetaDataUtilities2.metaDBColumn In MetaDBTable.MetaDBColumns.OrderBy(Function(metaDBColumn) metaDBColumn.Column)
                Call DBUtilities.dbMisc.AddDataRow(T, UCase(C.Column), C.Caption & " (" & C.Column & ")", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            Next
            ' The sort choices are -1 with empty text for no sort, 0 for Ascending and 1 for
            ' Descending. SortId is typed Integer so the pickers return numbers, not strings.
            Dim T1 As New DataTable
            T1.Columns.Add("SortId", GetType(Integer))
            T1.Columns.Add("Display", GetType(String))
            Call DBUtilities.dbMisc.AddDataRow(T1, -1, "", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            Call DBUtilities.dbMisc.AddDataRow(T1, 0, "Ascending", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            Call DBUtilities.dbMisc.AddDataRow(T1, 1, "Descending", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

            ' The aggregate list has no blank row, so the value picker offers only these three
            ' functions. Their ids are whatever numbers GetFormValues and the pivot code expect;
            ' change them only together with that code.
            Dim T2 As New DataTable
            T2.Columns.Add("AggregateFunctionId", GetType(Integer))
            T2.Columns.Add("Display", GetType(String))
            Call DBUtilities.dbMisc.AddDataRow(T2, 4, "Max.", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            Call DBUtilities.dbMisc.AddDataRow(T2, 3, "Min.", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            Call DBUtilities.dbMisc.AddDataRow(T2, 20, "Last", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

            ' Each picker gets its own copy of the table. Lists bound to one shared table can
            ' share a current position, so choosing a column in one picker could move the others.
            RowHeader0.DataSource = T.Copy
            RowHeader0.ValueMember = "Column"
            RowHeader0.DisplayMember = "Display"
            RowHeader1.DataSource = T.Copy
            RowHeader1.ValueMember = "Column"
            RowHeader1.DisplayMember = "Display"
            RowHeader2.DataSource = T.Copy
            RowHeader2.ValueMember = "Column"
            RowHeader2.DisplayMember = "Display"
            RowHeader3.DataSource = T.Copy
            RowHeader3.ValueMember = "Column"
            RowHeader3.DisplayMember = "Display"
            RowHeader4.DataSource = T.Copy
            RowHeader4.ValueMember = "Column"
            RowHeader4.DisplayMember = "Display"
            RowHeader5.DataSource = T.Copy
            RowHeader5.ValueMember = "Column"
            RowHeader5.DisplayMember = "Display"
            RowHeader6.DataSource = T.Copy
            RowHeader6.ValueMember = "Column"
            RowHeader6.DisplayMember = "Display"
            RowHeader7.DataSource = T.Copy
            RowHeader7.ValueMember = "Column"
            RowHeader7.DisplayMember = "Display"
            RowHeader8.DataSource = T.Copy
            RowHeader8.ValueMember = "Column"
            RowHeader8.DisplayMember = "Display"
            RowHeader9.DataSource = T.Copy
            RowHeader9.ValueMember = "Column"
            RowHeader9.DisplayMember = "Display"
            RowHeader10.DataSource = T.Copy
            RowHeader10.ValueMember = "Column"
            RowHeader10.DisplayMember = "Display"
            RowHeader11.DataSource = T.Copy
            RowHeader11.ValueMember = "Column"
            RowHeader11.DisplayMember = "Display"
            RowHeader12.DataSource = T.Copy
            RowHeader12.ValueMember = "Column"
            RowHeader12.DisplayMember = "Display"
            RowHeader13.DataSource = T.Copy
            RowHeader13.ValueMember = "Column"
            RowHeader13.DisplayMember = "Display"
            RowHeader14.DataSource = T.Copy
            RowHeader14.ValueMember = "Column"
            RowHeader14.DisplayMember = "Display"
            ' Row header pickers 0 to 14 each have a sort picker with the same index, and each
            ' sort picker also gets its own copy of the sort table.
            RowHeaderSort0.DataSource = T1.Copy
            RowHeaderSort0.ValueMember = "SortId"
            RowHeaderSort0.DisplayMember = "Display"
            RowHeaderSort1.DataSource = T1.Copy
            RowHeaderSort1.ValueMember = "SortId"
            RowHeaderSort1.DisplayMember = "Display"
            RowHeaderSort2.DataSource = T1.Copy
            RowHeaderSort2.ValueMember = "SortId"
            RowHeaderSort2.DisplayMember = "Display"
            RowHeaderSort3.DataSource = T1.Copy
            RowHeaderSort3.ValueMember = "SortId"
            RowHeaderSort3.DisplayMember = "Display"
            RowHeaderSort4.DataSource = T1.Copy
            RowHeaderSort4.ValueMember = "SortId"
            RowHeaderSort4.DisplayMember = "Display"
            RowHeaderSort5.DataSource = T1.Copy
            RowHeaderSort5.ValueMember = "SortId"
            RowHeaderSort5.DisplayMember = "Display"
            RowHeaderSort6.DataSource = T1.Copy
            RowHeaderSort6.ValueMember = "SortId"
            RowHeaderSort6.DisplayMember = "Display"
            RowHeaderSort7.DataSource = T1.Copy
            RowHeaderSort7.ValueMember = "SortId"
            RowHeaderSort7.DisplayMember = "Display"
            RowHeaderSort8.DataSource = T1.Copy
            RowHeaderSort8.ValueMember = "SortId"
            RowHeaderSort8.DisplayMember = "Display"
            RowHeaderSort9.DataSource = T1.Copy
            RowHeaderSort9.ValueMember = "SortId"
            RowHeaderSort9.DisplayMember = "Display"
            RowHeaderSort10.DataSource = T1.Copy
            RowHeaderSort10.ValueMember = "SortId"
            RowHeaderSort10.DisplayMember = "Display"
            RowHeaderSort11.DataSource = T1.Copy
            RowHeaderSort11.ValueMember = "SortId"
            RowHeaderSort11.DisplayMember = "Display"
            RowHeaderSort12.DataSource = T1.Copy
            RowHeaderSort12.ValueMember = "SortId"
            RowHeaderSort12.DisplayMember = "Display"
            RowHeaderSort13.DataSource = T1.Copy
            RowHeaderSort13.ValueMember = "SortId"
            RowHeaderSort13.DisplayMember = "Display"
            RowHeaderSort14.DataSource = T1.Copy
            RowHeaderSort14.ValueMember = "SortId"
            RowHeaderSort14.DisplayMember = "Display"

            ' The ten column-header pickers use the same column list as the row headers. They have
            ' no sort pickers.
            ColumnHeader0.DataSource = T.Copy
            ColumnHeader0.ValueMember = "Column"
            ColumnHeader0.DisplayMember = "Display"
            ColumnHeader1.DataSource = T.Copy
            ColumnHeader1.ValueMember = "Column"
            ColumnHeader1.DisplayMember = "Display"
            ColumnHeader2.DataSource = T.Copy
            ColumnHeader2.ValueMember = "Column"
            ColumnHeader2.DisplayMember = "Display"
            ColumnHeader3.DataSource = T.Copy
            ColumnHeader3.ValueMember = "Column"
            ColumnHeader3.DisplayMember = "Display"
            ColumnHeader4.DataSource = T.Copy
            ColumnHeader4.ValueMember = "Column"
            ColumnHeader4.DisplayMember = "Display"
            ColumnHeader5.DataSource = T.Copy
            ColumnHeader5.ValueMember = "Column"
            ColumnHeader5.DisplayMember = "Display"
            ColumnHeader6.DataSource = T.Copy
            ColumnHeader6.ValueMember = "Column"
            ColumnHeader6.DisplayMember = "Display"
            ColumnHeader7.DataSource = T.Copy
            ColumnHeader7.ValueMember = "Column"
            ColumnHeader7.DisplayMember = "Display"
            ColumnHeader8.DataSource = T.Copy
            ColumnHeader8.ValueMember = "Column"
            ColumnHeader8.DisplayMember = "Display"
            ColumnHeader9.DataSource = T.Copy
            ColumnHeader9.ValueMember = "Column"
            ColumnHeader9.DisplayMember = "Display"

            ' The aggregate table T2 is bound without copying because no other control uses it.
            ValueColumn.DataSource = T.Copy
            ValueColumn.ValueMember = "Column"
            ValueColumn.DisplayMember = "Display"
            ValueAggregateFunction.DataSource = T2
            ValueAggregateFunction.ValueMember = "AggregateFunctionId"
            ValueAggregateFunction.DisplayMember = "Display"
            Loading = False
        Catch ex As Exception
            ' Any failure while building or binding the lists is shown as a message box with the
            ' full exception text. The constructor does not rethrow, so the form still opens.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Captions are Danish when Sys.Setup equals "DK". Because of Option Compare Text, "dk" also
    ''' matches. Any other value gives English. The Exit caption is the same in both languages.
    ''' </summary>
    Private Sub Language()
        Try
            If Sys.Setup = "DK" Then
                LblDefFile.Text = "Opsætningsfil:"
                bSaveToFile.Text = "Gem til fil"
                bSave.Text = "Gem"
                bApply.Text = "Udfør"
                bExit.Text = "Exit"
            Else
                LblDefFile.Text = "Definitions File:"
                bSaveToFile.Text = "Save to File"
                bSave.Text = "Save"
                bApply.Text = "Apply"
                bExit.Text = "Exit"
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' With no parent, the form closes itself. Otherwise its parent is cast to a docking HostWindow
    ''' and that window is closed. A parent of any other type would make the cast throw, and this
    ''' handler has no Try block.
    ''' </summary>
    Private Sub bExit_Click(sender As Object, e As EventArgs) Handles bExit.Click
        If IsNothing(Me.Parent) Then
            Me.Close()
        Else
            CType(Me.Parent, Telerik.WinControls.UI.Docking.HostWindow).Close()
        End If
    End Sub

    ''' <summary>
    ''' Order matters here. GetFormValues runs on MetaForm first, so the refresh sees whatever
    ''' settings it stores. The grid's DataSource is then cleared, so the grid is detached from the
    ''' old data before RefreshData reloads it.
    ''' </summary>
    Private Sub bApply_Click(sender As Object, e As EventArgs) Handles bApply.Click
        Try
            Call GetFormValues(MetaForm)
            FormData.RadGrid.DataSource = Nothing
            Call FormData.RefreshData("", False)
        Catch ex As Exception
            ' A failure in either step is reported in a message box. The grid may then stay
            ' unbound, because DataSource may already have been cleared.
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
