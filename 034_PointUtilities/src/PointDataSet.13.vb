' Loads one project and its related records from the database into a new DataSet, so callers can
' move from a project to its alignments, areas, surfaces and constructions, and from each
' construction to its vertices. Each table is read through a dbTable built from ConnectData and
' kept in a class field. It is then passed to MetaDB.RepairDataTable when MetaDB is set, and only
' after that added to DSet. Relations come last, because both ends of a relation must already
' belong to DSet. Any exception is shown in a message box, which leaves DSet holding only the
' tables added before the failure.
Imports System.Data.OleDb
Imports System.Data.Sql
Imports DBUtilities
Imports MetaDataUtilities2

Partial Public Class PointDataSet

#Region "Data Items"

#Region "Projects Items"
    '  Projects Data Tables

    'Meta data Info

#End Region
#End Region

#Region "Load Data"

    ''' <summary>
    ''' Each call replaces DSet and every table field. The same ProjectId Guid filters the Projects,
    ''' Alignments, Areas, Surfaces and Constructions queries, and its string form is wrapped in
    ''' braces inside each query text.
    ''' </summary>
    Public Sub LoadDataByProjectId10(ByVal ProjectId As System.Guid)
        Dim Cmd As String = ""
        Dim Msg As String = ""
        Try
            DSet = New DataSet
            ' Project(s) Data
            ProjectsDataTable = New dbTable(ConnectData, "SELECT Projects.* FROM Projects WHERE Projects.ProjectId = {" & ProjectId.ToString & "}", "Projects", True, False, Msg, Nothing)
            ProjectsDataTab = ProjectsDataTable.DataTable

            ' Sorting is done in the query, so each DataTable keeps rows in name order.
            AlignmentsDataTable = New dbTable(ConnectData, "SELECT Alignments.* FROM Alignments WHERE Alignments.ProjectId = {" & ProjectId.ToString & "} Order By Alignments.Alignment", "Alignments", True, False, Msg, Nothing)
            AlignmentsDataTab = AlignmentsDataTable.DataTable
            AreasDataTable = New dbTable(ConnectData, "SELECT Areas.* FROM Areas WHERE Areas.ProjectId = {" & ProjectId.ToString & "} Order By Areas.Area", "Areas", True, False, Msg, Nothing)
            AreasDataTab = AreasDataTable.DataTable

            SurfacesDataTable = New dbTable(ConnectData, "SELECT Surfaces.* FROM Surfaces WHERE Surfaces.ProjectId = {" & ProjectId.ToString & "} Order By Surfaces.Surface", "Surfaces", True, False, Msg, Nothing)
            SurfacesDataTab = SurfacesDataTable.DataTable

            'Constructions
            ConstructionsDataTable = New dbTable(ConnectData, "SELECT Constructions.* FROM Constructions WHERE Constructions.ProjectId = {" & ProjectId.ToString & "} Order By Constructions.ConstructionGroup, Constructions.Sequence, Constructions.Construction", "Constructions", True, False, Msg, Nothing)
            ConstructionsDataTab = ConstructionsDataTable.DataTable

            'ConstructionVertices
            ConstructionVerticesDataTable = New dbTable(ConnectData, "SELECT Constructionvertices.* " &
                                                        "FROM (Constructions INNER JOIN Constructionvertices ON (Constructionvertices.ConstructionId = Constructions.ConstructionId)) " &
                                                        "WHERE Constructions.ProjectId = {" & ProjectId.ToString & "} " &
                                                        "Order By Constructions.ConstructionGroup, Constructions.Construction, Constructionvertices.[Sequence]", "ConstructionVertices", True, False, Msg, Nothing)
            ' Vertex rows are selected by joining to their construction and filtering on that
            ' construction's ProjectId. The sort keeps each construction's vertices together in
            ' Sequence order.
            ConstructionVerticesDataTab = ConstructionVerticesDataTable.DataTable

            'ConstructionTypes
            ConstructionTypesDataTable = New dbTable(ConnectData, "SELECT ConstructionTypes.* FROM ConstructionTypes", "ConstructionTypes", True, False, Msg, Nothing)
            ' Construction types are read in full, with no project filter.
            ConstructionTypesDataTab = ConstructionTypesDataTable.DataTable

            ' Repair runs before the tables join DSet and is skipped entirely when MetaDB is
            ' Nothing. Each table is checked separately, so a missing table does not stop the
            ' others from being repaired.
            If Not IsNothing(MetaDB) Then
                If Not IsNothing(ProjectsDataTab) Then MetaDB.RepairDataTable(ProjectsDataTab, "")
                If Not IsNothing(AlignmentsDataTab) Then MetaDB.RepairDataTable(AlignmentsDataTab, "")
                If Not IsNothing(AreasDataTab) Then MetaDB.RepairDataTable(AreasDataTab, "")
                If Not IsNothing(SurfacesDataTab) Then MetaDB.RepairDataTable(SurfacesDataTab, "")
                If Not IsNothing(ConstructionsDataTab) Then MetaDB.RepairDataTable(ConstructionsDataTab, "")
                If Not IsNothing(ConstructionVerticesDataTab) Then MetaDB.RepairDataTable(ConstructionVerticesDataTab, "")
                If Not IsNothing(ConstructionTypesDataTab) Then MetaDB.RepairDataTable(ConstructionTypesDataTab, "")
            End If

            DSet.Tables.Add(ProjectsDataTab)
            DSet.Tables.Add(AlignmentsDataTab)
            DSet.Tables.Add(AreasDataTab)
            DSet.Tables.Add(SurfacesDataTab)
            DSet.Tables.Add(ConstructionsDataTab)
            DSet.Tables.Add(ConstructionVerticesDataTab)
            DSet.Tables.Add(ConstructionTypesDataTab)

            ' Connect Project Data
            DSet.Relations.Add("ProjectAlignments", ProjectsDataTab.Columns("ProjectId"), AlignmentsDataTab.Columns("ProjectId"), False)
            ' Every relation here is created with createConstraints set to False. No unique or
            ' foreign key constraints are added, so child rows whose ProjectId or ConstructionId
            ' has no parent row are still accepted.
            DSet.Relations.Add("ProjectAreas", ProjectsDataTab.Columns("ProjectId"), AreasDataTab.Columns("ProjectId"), False)
            DSet.Relations.Add("ProjectSurfaces", ProjectsDataTab.Columns("ProjectId"), SurfacesDataTab.Columns("ProjectId"), False)
            DSet.Relations.Add("ProjectConstructions", ProjectsDataTab.Columns("ProjectId"), ConstructionsDataTab.Columns("ProjectId"), False)
            DSet.Relations.Add("ConstructionVertices", ConstructionsDataTab.Columns("ConstructionId"), ConstructionVerticesDataTab.Columns("ConstructionId"), False)

        Catch Excep As System.Exception
            ' The Sub then returns normally without rethrowing.
            MsgBox(Excep.ToString)

        End Try

    End Sub


#End Region

End Class
