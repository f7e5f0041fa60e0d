Partial Public Class FormSQLManager
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Fills the form when it loads: texts, the display type chosen by the caller, the database tree
    ''' and grids, and the SQL of the calling form.
    ''' </summary>
    Private Sub FormSQLManagerLoad()
        Try
            Language()
            SetDisplayType(DisplayType)
            LoadDB()
            LoadSQL()
            AddColumnStyles()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the tables and views of the database itself into the metadata, so the grids show each
    ''' one's status against the system database.
    ''' </summary>
    Public Sub CheckDatabase()
        Try
            If IsNothing(metaDB) Then Exit Sub
            metaDB.Reload(ConnectData, Me)
            LoadDB()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
End Class
