' Builds one import from its Imports row: the id, name and DBFormat pass through nz with
' Guid.Empty or an empty string as fallback, and each ImportColumns child row becomes an
' ImportColumn pointing back here.
Option Compare Text

Imports Utilities.Strings

''' <summary>
''' One quick import: a row of the Imports table and the column mappings (ImportColumns) under it.
''' </summary>
Public Class Import
    Public Property ImportId As Guid
    Public Property Import As String
    Public Property DBFormat As String
    Public DataRow As DataRow
    Public ImportList As ImportList
    Public ImportColumns As New List(Of ImportColumn)

    Public Sub New(ImportList As ImportList, DataRow As DataRow)
        Try
            Me.ImportList = ImportList
            Me.DataRow = DataRow
            ImportId = nz(DataRow("ImportId"), Guid.Empty)
            Import = nz(DataRow("Import"), "")
            DBFormat = nz(DataRow("DBFormat"), "")
            For Each ColumnRow As DataRow In DataRow.GetChildRows("ImportColumns")
                ImportColumns.Add(New ImportColumn(Me, ColumnRow))
            Next
        Catch ex As Exception
            ' The exception is only shown, not rethrown, so the object may come back with later
            ' fields or columns unset.
            MsgBox(ex.ToString)
        End Try
    End Sub
End Class
