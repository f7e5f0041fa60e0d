' Loads GIS records for one database format, together with their definitions and the full schema
' and category lists, and writes any edits back. Load queries four tables through dbTable, keeps
' each dbTable with its DataTable, and joins the DataTables in a single DataSet linked by two
' relations. Save pushes each dbTable back in the order they were loaded. Both routines read
' ConnectGIS and DBFormat, so those fields must be set before Load runs.
Option Compare Text

Imports Utilities
Imports DBUtilities
Imports LogUtilities

Public Class GISDataSet

    Public DBFormat As String
    Public ConnectGIS As String
    Public DSet As DataSet
    Public GISDataTable As dbTable
    Public GISDataTab As DataTable
    Public GISDefinitionsDataTable As dbTable
    Public GISDefinitionsDataTab As DataTable
    Public GISSchemasDataTable As dbTable
    Public GISSchemasDataTab As DataTable
    Public GISCategoriesDataTable As dbTable
    Public GISCategoriesDataTab As DataTable

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Load catches and shows its own exceptions, so a failed load still returns a constructed
    ''' object whose later tables may be Nothing.
    ''' </summary>
    Public Sub New(ByVal ConnectGIS As String, ByVal DBFormat As String)

        Try

            Me.ConnectGIS = ConnectGIS
            Me.DBFormat = DBFormat

            Load()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Each call replaces DSet and every table field. If a query throws partway, the tables after
    ''' it keep their earlier values, or Nothing on first load, and the DataSet is not built.
    ''' </summary>
    Public Sub Load()

        Dim ErrorMessage As String

        ErrorMessage = ""

        Try

            DSet = New DataSet

            ' Single quotes in DBFormat are doubled so the value stays inside its SQL literal, so
            ' O'Brien becomes O''Brien.
            GISDataTable = New dbTable(ConnectGIS,
                                "SELECT * FROM GIS " &
                                "WHERE GIS.DBFormat = '" & Replace(DBFormat, "'", "''") & "' " &
                                "ORDER BY GIS.GIS",
                                "GIS",
                                True, False, ErrorMessage, Nothing)

            GISDataTab = GISDataTable.DataTable

            ' The inner join on GIS with the same DBFormat filter limits definitions to those
            ' whose GIS row was loaded above. Rows are ordered by group, then GIS, then Sequence.
            GISDefinitionsDataTable = New dbTable(ConnectGIS,
                                   "SELECT GISDefinitions.* FROM GIS " &
                                   "INNER JOIN GISDefinitions ON GIS.GISId = GISDefinitions.GISId " &
                                   "WHERE GIS.DBFormat = '" & Replace(DBFormat, "'", "''") & "' " &
                                   "ORDER BY GIS.GISGroup, GIS.GIS, GISDefinitions.Sequence",
                                   "GISDefinitions",
                                   True, False, ErrorMessage, Nothing)

            GISDefinitionsDataTab = GISDefinitionsDataTable.DataTable

            ' Schemas and categories are not filtered by DBFormat, so every row is loaded.
            GISSchemasDataTable = New dbTable(ConnectGIS,
                                             "SELECT * FROM GISSchemas ORDER BY Schema",
                                             "GISSchemas",
                                             True, False, ErrorMessage, Nothing)
            GISSchemasDataTab = GISSchemasDataTable.DataTable

            GISCategoriesDataTable = New dbTable(ConnectGIS,
                                               "SELECT * FROM GISCategories ORDER BY Category",
                                               "GISCategories",
                                               True, False, ErrorMessage, Nothing)
            GISCategoriesDataTab = GISCategoriesDataTable.DataTable

            DSet.Tables.Add(GISDataTab)
            DSet.Tables.Add(GISDefinitionsDataTab)
            DSet.Tables.Add(GISSchemasDataTab)
            DSet.Tables.Add(GISCategoriesDataTab)

            ' The last argument False adds the relations without unique or foreign key
            ' constraints, so duplicate keys or unmatched child rows do not throw.
            DSet.Relations.Add("GISDefinitions", GISDataTab.Columns("GISId"), GISDefinitionsDataTab.Columns("GISId"), False)
            DSet.Relations.Add("GISCategories", GISSchemasDataTab.Columns("SchemaId"), GISCategoriesDataTab.Columns("SchemaId"), False)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' ParentForm is late-bound, so any object with a Message method can report progress. An object
    ''' without one raises an error that the Catch shows.
    ''' </summary>
    Public Sub Save(Optional ByVal ParentForm As Object = Nothing)

        Dim ErrorMessage As String

        ErrorMessage = ""

        Try

            If Not IsNothing(ParentForm) Then
                ParentForm.Message("Saving GIS ...")
            End If
            ' Clearing the message before each save keeps one table's error from being shown again
            ' for the next. A reported error does not stop the remaining saves, but an exception
            ' does.
            ErrorMessage = ""
            If Not IsNothing(GISDataTable) Then
                GISDataTable.Save(ErrorMessage)
                If ErrorMessage <> "" Then
                    MsgBox(ErrorMessage)
                End If
            End If

            If Not IsNothing(ParentForm) Then
                ParentForm.Message("Saving GIS Definitions ...")
            End If
            ErrorMessage = ""
            If Not IsNothing(GISDefinitionsDataTable) Then
                GISDefinitionsDataTable.Save(ErrorMessage)
                If ErrorMessage <> "" Then
                    MsgBox(ErrorMessage)
                End If
            End If

            If Not IsNothing(ParentForm) Then
                ParentForm.Message("Saving GIS Schemas ...")
            End If
            ErrorMessage = ""
            If Not IsNothing(GISSchemasDataTable) Then
                GISSchemasDataTable.Save(ErrorMessage)
                If ErrorMessage <> "" Then
                    MsgBox(ErrorMessage)
                End If
            End If

            If Not IsNothing(ParentForm) Then
                ParentForm.Message("Saving GIS Categories ...")
            End If
            ErrorMessage = ""
            If Not IsNothing(GISCategoriesDataTable) Then
                GISCategoriesDataTable.Save(ErrorMessage)
                If ErrorMessage <> "" Then
                    MsgBox(ErrorMessage)
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            ' The final status is sent whether the saves finished or failed.
            If Not IsNothing(ParentForm) Then
                ParentForm.Message("Finished ...")
            End If
        End Try

    End Sub

End Class
