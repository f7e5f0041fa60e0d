' Loads the import definitions. The constructor opens the import dataset for the given database
' format and wraps each row of its imports table in an Import.
Imports SystemUtilities2
Imports SystemUtilities2.sysDefinition

Public Class ImportList
    Public Sys As sysDefinition
    Public DBFormat As String
    Public ImportDataSet As ImportDataSet
    Public ImportList As List(Of Import)


    ' Constructors
    Public Sub New(DBFormat As String, Sys As sysDefinition)
        Try
            Me.DBFormat = DBFormat
            Me.Sys = Sys
            Me.ImportDataSet = Me.ImportDataSet
            ImportDataSet = New ImportDataSet(Sys.ConnectQuickImport, DBFormat)
            ImportList = New List(Of Import)
            ' Passing Me lets each Import and its columns reach the shared dataset.
            For Each DataRow As DataRow In ImportDataSet.ImportsDataTab.Rows
                ImportList.Add(New Import(Me, DataRow))
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
