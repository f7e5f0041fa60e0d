' SurfaceDataSource mirrors one row of SurfaceDataSourcesDataTab as properties. Load copies the
' columns in, using fallbacks for nulls (empty Guid, empty string, 1/1/1900, 0, False or -999),
' and UpdateRow writes them back with the same fallbacks. The row constructor wraps an existing
' row. The surface-only constructor builds a new row, fills it, and registers it in both the table
' and the surface's list. Errors are shown in a message box and swallowed, so a caller gets no
' exception. Option Compare Text makes the string comparison in FindByDataSource case-insensitive.
Option Compare Text
Imports Utilities.Strings

''' <summary>
''' Where a surface's values come from, a row of SurfaceDataSources (child of the surface through the
''' relation SurfaceDataSources): an imported file (Filename, Filetype, Filter, ImportDate, Values
''' read), a section or alignment between two stations, or a box X1..X2, Y1..Y2 searched in SearchMode
''' with the cell widths, distance and accuracy given.
''' </summary>
Public Class SurfaceDataSource
    Inherits PointObject

    Public Property DataSourceId As Guid
    Public Property SurfaceId As Guid
    Public Property DataSource As String
    Public Property Filename As String
    Public Property Filetype As String
    Public Property Filter As String
    Public Property ImportDate As Date
    Public Property Values As Integer
    Public Property Active As Boolean
    Public Property Overwrite As Boolean
    Public Property SearchMode As Integer
    Public Property AlignmentId As Guid
    Public Property SectionId As Guid
    Public Property Station1 As Double
    Public Property Station2 As Double
    Public Property X1 As Double
    Public Property Y1 As Double
    Public Property X2 As Double
    Public Property Y2 As Double
    Public Property CellWidthMin As Double
    Public Property CellWidthMax As Double
    Public Property Distance As Double
    Public Property Accuracy As Double
    Public Surface As Surface
    Public Project As Project

    ''' <summary>
    ''' Surface is set before Load so that Load can take Project from it, because this constructor
    ''' is given no project.
    ''' </summary>
    Public Sub New(Surface As Surface, DataRow As DataRow)
        Try
            Me.Surface = Surface
            Me.DataRow = DataRow
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Adds a data source row to the surface.
    ''' </summary>
    Public Sub New(Surface As Surface)
        Try
            Me.Surface = Surface
            Project = Surface.Project
            ' Loading the blank row sets every property from the column defaults or the fallbacks,
            ' so any value not assigned below starts from those.
            DataRow = Surface.Project.PointDataSet.SurfaceDataSourcesDataTab.NewRow
            Load(DataRow)
            ' Both ids are set and UpdateRow runs before Rows.Add, so the row is already complete
            ' when it joins the table.
            DataSourceId = Guid.NewGuid
            SurfaceId = Surface.SurfaceId
            Active = True
            UpdateRow()
            Surface.Project.PointDataSet.SurfaceDataSourcesDataTab.Rows.Add(DataRow)
            ' The object joins the surface's list only when every earlier step succeeded; if one
            ' throws, the catch leaves it out of the list.
            Surface.SurfaceDataSources.Add(Me)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub Save()
        UpdateRow()
        ' Passes Nothing for both arguments and saves the whole PointDataSet, so changes pending
        ' in other rows are saved too.
        Surface.Project.PointDataSet.Save(Nothing, Nothing)
    End Sub

    Public Sub Load(DataRow As DataRow)
        Try
            DataSourceId = nz(DataRow("DataSourceId"), Guid.Empty)
            SurfaceId = nz(DataRow("SurfaceId"), Guid.Empty)
            DataSource = nz(DataRow("DataSource"), "")
            Filename = nz(DataRow("Filename"), "")
            Filetype = nz(DataRow("Filetype"), "")
            Filter = nz(DataRow("Filter"), "")
            ImportDate = nz(DataRow("ImportDate"), #1/1/1900#)
            Values = nz(DataRow("Values"), 0)
            Active = nz(DataRow("Active"), False)
            Overwrite = nz(DataRow("Overwrite"), False)
            SearchMode = nz(DataRow("SearchMode"), 0)
            AlignmentId = nz(DataRow("AlignmentId"), Guid.Empty)
            SectionId = nz(DataRow("SectionId"), Guid.Empty)
            Station1 = nz(DataRow("Station1"), -999)
            Station2 = nz(DataRow("Station2"), -999)
            X1 = nz(DataRow("X1"), -999)
            Y1 = nz(DataRow("Y1"), -999)
            X2 = nz(DataRow("X2"), -999)
            Y2 = nz(DataRow("Y2"), -999)
            CellWidthMin = nz(DataRow("CellWidthMin"), -999)
            CellWidthMax = nz(DataRow("CellWidthMax"), -999)
            Distance = nz(DataRow("Distance"), -999)
            Accuracy = nz(DataRow("Accuracy"), -999)
            ' Project is filled from Surface only when it is still unset, so a value set by the
            ' surface-only constructor is kept.
            If IsNothing(Project) AndAlso Not IsNothing(Surface) Then Project = Surface.Project
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub UpdateRow()
        Try
            DataRow("DataSourceId") = nulv(DataSourceId, Guid.Empty)
            DataRow("SurfaceId") = nulv(SurfaceId, Guid.Empty)
            DataRow("DataSource") = nulv(DataSource, "")
            DataRow("Filename") = nulv(Filename, "")
            DataRow("Filetype") = nulv(Filetype, "")
            DataRow("Filter") = nulv(Filter, "")
            DataRow("ImportDate") = nulv(ImportDate, #1/1/1900#)
            DataRow("Values") = nulv(Values, 0)
            ' Active and Overwrite are written directly, so a property value of False is stored as
            ' False rather than passing through nulv.
            DataRow("Active") = Active
            DataRow("Overwrite") = Overwrite
            DataRow("SearchMode") = nulv(SearchMode, 0)
            DataRow("AlignmentId") = nulv(AlignmentId, Guid.Empty)
            DataRow("SectionId") = nulv(SectionId, Guid.Empty)
            DataRow("Station1") = nulv(Station1, -999)
            DataRow("Station2") = nulv(Station2, -999)
            DataRow("X1") = nulv(X1, -999)
            DataRow("Y1") = nulv(Y1, -999)
            DataRow("X2") = nulv(X2, -999)
            DataRow("Y2") = nulv(Y2, -999)
            DataRow("CellWidthMin") = nulv(CellWidthMin, -999)
            DataRow("CellWidthMax") = nulv(CellWidthMax, -999)
            DataRow("Distance") = nulv(Distance, -999)
            DataRow("Accuracy") = nulv(Accuracy, -999)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub Delete()
        Try
            ' On a newly added row this removes the row, and on a stored row it marks it deleted;
            ' the object stays in Surface.SurfaceDataSources, and nothing reaches storage until
            ' the data set is saved.
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Returns a predicate for list searches such as Find; under Option Compare Text, "Grid"
    ''' matches an item whose DataSource is "GRID".
    ''' </summary>
    Public Shared Function FindByDataSource(DataSource As String) As Predicate(Of SurfaceDataSource)
        Return Function(Item As SurfaceDataSource) Item.DataSource = DataSource
    End Function

End Class
