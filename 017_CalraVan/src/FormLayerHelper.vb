Option Compare Text
Imports Telerik.WinControls.UI
Imports Utilities.Strings
''' <summary>
''' Layer chooser for entering strata in a data form: lists the choices of the form's current
''' column (the list FormData loaded from the column's RowSource) and writes the chosen value into
''' the current row.
''' </summary>
Public Class FormLayerHelper
    Inherits RadForm

    Private FormData As FormData
    Private ColumnName As String = ""

    Private WithEvents FilterText As New RadTextBox With {.Dock = DockStyle.Top}
    Private WithEvents LayerGrid As New RadGridView With {.Dock = DockStyle.Fill, .ReadOnly = True}

    Sub New(ByVal FormData As FormData)
        Try
            Me.FormData = FormData
            Controls.AddRange(New Control() {LayerGrid, FilterText})
            Me.Text = If(GlobalSettings.sys.Setup = "DK", "Lagvælger", "Select Layers")
            LoadLayers()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the list of the data form's current column; the list follows the column each time the
    ''' helper is entered.
    ''' </summary>
    Private Sub LoadLayers()
        If FormData.IsDisposed OrElse IsNothing(FormData.RadGrid.CurrentColumn) Then Exit Sub
        ColumnName = FormData.RadGrid.CurrentColumn.FieldName
        If FormData.DSet.DataSet.Tables.Contains(ColumnName) Then
            LayerGrid.DataSource = New DataView(FormData.DSet.DataSet.Tables(ColumnName))
        Else
            LayerGrid.DataSource = Nothing
        End If
        FilterText_TextChanged(Nothing, Nothing)
    End Sub

    Private Sub FormLayerHelper_Enter(sender As Object, e As EventArgs) Handles Me.Enter
        LoadLayers()
    End Sub

    Private Sub FilterText_TextChanged(sender As Object, e As EventArgs) Handles FilterText.TextChanged
        Dim View As DataView = TryCast(LayerGrid.DataSource, DataView)
        If IsNothing(View) Then Exit Sub
        Dim Filter As String = Replace(FilterText.Text, "'", "''")
        View.RowFilter = If(Filter = "" OrElse Not View.Table.Columns.Contains("Display"), "", "Convert(Value, 'System.String') LIKE '" & Filter & "%' OR Display LIKE '%" & Filter & "%'")
    End Sub

    Private Sub LayerGrid_CellDoubleClick(sender As Object, e As GridViewCellEventArgs) Handles LayerGrid.CellDoubleClick
        Try
            If IsNothing(e.Row) OrElse FormData.FormReadOnly OrElse IsNothing(FormData.RadGrid.CurrentRow) Then Exit Sub
            Dim Choice As DataRowView = TryCast(e.Row.DataBoundItem, DataRowView)
            Dim Row As DataRowView = TryCast(FormData.RadGrid.CurrentRow.DataBoundItem, DataRowView)
            If IsNothing(Choice) OrElse IsNothing(Row) Then Exit Sub
            Row.Row(ColumnName) = Choice("Value")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
