' Wraps one row of a map's project table as typed settings that choose which kinds of project data
' a map shows and which coordinate pair points are drawn with. Load copies the columns into the
' properties, and UpdateRow copies them back. Edits to the properties therefore reach the row only
' through UpdateRow, or through Save, which calls it before saving the map's data set. The
' constructors either bind an existing row or create, fill and append a new one. Every method
' except Save shows exceptions in a message box instead of raising them.
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports System.Data.OleDb
Imports Microsoft.VisualBasic.FileIO

Imports SharpMap
Imports SharpMap.Layers
Imports NetTopologySuite.Geometries


Imports Utilities

Imports SystemUtilities2

Imports MetaDataUtilities2

Public Class MapProject
    Public Property MapId As System.Guid
    Public Property ProjectId As System.Guid
    Public Property DBId As System.Guid
    Public Property Title As String
    Public Property IncludeProjectPhases As Boolean
    Public Property IncludeAreas As Boolean
    Public Property IncludeAlignments As Boolean
    Public Property IncludePoints As Boolean
    Public Property UsePrimaryCoordinates As Boolean
    Public Property IncludeStrata As Boolean
    Public Property IncludeIntakes As Boolean
    Public Property IncludeWaterLevels As Boolean
    Public Property IncludeCircles As Boolean
    Public Property CircleWidth As Single
    Public Property CircleScale As Single
    Public Property IncludeAnalysisSamples As Boolean
    Public Property IncludeSections As Boolean
    Public Property Active As Boolean

    ''' <summary>
    ''' Row that the properties are loaded from and written back to. It stays the row given to a
    ''' constructor even if Load is later called with a different row.
    ''' </summary>
    Public DataRow As DataRow

    Public Map As Map
    Public MapLayers As New List(Of MapLayer)
    ''' <summary>
    ''' Database entry matched by DBId in Load. It stays Nothing when the map has no DBList or when
    ''' List.Find finds no match.
    ''' </summary>
    Public DB As MetaDataUtilities2.DB
    ''' <summary>
    ''' Late-bound object. PointProjection reads its Projection1 or Projection2 member, so it must
    ''' be set before that call.
    ''' </summary>
    Public Project As Object

    ''' <summary>
    ''' Map is assigned before Load because Load reads Me.Map.DBList.
    ''' </summary>
    Public Sub New(Map As Map, DataRow As DataRow)
        Try
            Me.Map = Map
            Me.DataRow = DataRow
            '
            Load(Me.DataRow)
            '
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Creates a fresh row in the map's groups table with a new random ProjectId and Active set.
    ''' UpdateRow fills the row before it is appended, so the added row already holds the property
    ''' values.
    ''' </summary>
    Public Sub New(Map As Map)
        '
        Try
            Me.Map = Map
            '
            Me.DataRow = Me.Map.MapDataSet.MapGroupsDataTab.NewRow
            '
            Me.MapId = Me.Map.MapId
            Me.ProjectId = Guid.NewGuid
            Active = True
            '
            UpdateRow()
            Me.Map.MapDataSet.MapGroupsDataTab.Rows.Add(DataRow)
            '
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        '
    End Sub
    ''' <summary>
    ''' Same sequence as the groups constructor, but against the projects table and keeping the
    ''' caller's ProjectId.
    ''' </summary>
    Public Sub New(Map As Map, ProjectId As Guid)
        '
        Try
            Me.Map = Map
            '
            Me.DataRow = Me.Map.MapDataSet.MapProjectsDataTab.NewRow
            '
            Me.MapId = Me.Map.MapId
            Me.ProjectId = ProjectId
            '
            Active = True
            '
            UpdateRow()
            Me.Map.MapDataSet.MapProjectsDataTab.Rows.Add(DataRow)
            '
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        '
    End Sub
    Public Sub Load(DataRow As DataRow)
        '
        Try
            MapId = nz(DataRow("MapId"), System.Guid.Empty)
            '
            ProjectId = nz(DataRow("ProjectId"), System.Guid.Empty)
            '
            DBId = nz(DataRow("DBId"), System.Guid.Empty)
            ' The lookup runs only when the map has a DBList. FindByDBID supplies the predicate
            ' for List.Find.
            If Not IsNothing(Me.Map.DBList) Then DB = Me.Map.DBList.Find(MetaDataUtilities2.DB.FindByDBID(DBId))
            '
            Title = nz(DataRow("Title"), "")
            IncludeProjectPhases = nz(DataRow("IncludeProjectPhases"), False)
            IncludeAreas = nz(DataRow("IncludeAreas"), False)
            IncludeAlignments = nz(DataRow("IncludeAlignments"), False)
            IncludePoints = nz(DataRow("IncludePoints"), False)
            ' Its second nz argument is True, while the Include flags use False.
            UsePrimaryCoordinates = nz(DataRow("UsePrimaryCoordinates"), True)
            IncludeStrata = nz(DataRow("IncludeStrata"), False)
            IncludeIntakes = nz(DataRow("IncludeIntakes"), False)
            IncludeWaterLevels = nz(DataRow("IncludeWaterLevels"), False)
            IncludeCircles = nz(DataRow("IncludeCircles"), False)
            CircleWidth = nz(DataRow("CircleWidth"), -999)
            CircleScale = nz(DataRow("CircleScale"), -999)
            IncludeAnalysisSamples = nz(DataRow("IncludeAnalysisSamples"), False)
            IncludeSections = nz(DataRow("IncludeSections"), False)
            Active = nz(DataRow("Active"), False)
            '
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        '
    End Sub
    ''' <summary>
    ''' Writes every property into DataRow. The Boolean flags go in directly, while the Guid, text
    ''' and circle size fields pass through nulv with the same values Load uses.
    ''' </summary>
    Public Sub UpdateRow()
        '
        Try
            DataRow("MapId") = nulv(MapId, System.Guid.Empty)
            DataRow("ProjectId") = nulv(ProjectId, System.Guid.Empty)
            DataRow("DBId") = nulv(DBId, System.Guid.Empty)
            '
            DataRow("Title") = nulv(Title, "")
            DataRow("IncludeProjectPhases") = IncludeProjectPhases
            DataRow("IncludeAreas") = IncludeAreas
            DataRow("IncludeAlignments") = IncludeAlignments
            DataRow("IncludePoints") = IncludePoints
            DataRow("UsePrimaryCoordinates") = UsePrimaryCoordinates
            DataRow("IncludeStrata") = IncludeStrata
            DataRow("IncludeIntakes") = IncludeIntakes
            DataRow("IncludeWaterLevels") = IncludeWaterLevels
            DataRow("IncludeCircles") = IncludeCircles
            DataRow("CircleWidth") = nulv(CircleWidth, -999)
            DataRow("CircleScale") = nulv(CircleScale, -999)
            DataRow("IncludeAnalysisSamples") = IncludeAnalysisSamples
            DataRow("IncludeSections") = IncludeSections
            DataRow("Active") = Active
            '
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        '
    End Sub
    ''' <summary>
    ''' Marks the row deleted, then deletes each MapLayer. If the row delete throws, the layers are
    ''' left untouched because the loop sits inside the same Try.
    ''' </summary>
    Public Sub Delete()
        '
        Try
            DataRow.Delete()
            '
            For Each MapLayer In MapLayers
                MapLayer.Delete()
            Next
            '
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        '
    End Sub
    ''' <summary>
    ''' Pushes the property values into the row before the data set is saved. Unlike the other
    ''' methods it has no Try, so failures from MapDataSet.Save reach the caller.
    ''' </summary>
    Public Sub Save()
        '
        UpdateRow()
        Map.MapDataSet.Save()
        '
    End Sub
    ''' <summary>
    ''' Picks the projection of the coordinate pair chosen by UsePrimaryCoordinates, matching the
    ''' column names that PointX and PointY return. For example, with UsePrimaryCoordinates True the
    ''' value comes from Project.Projection1 and the columns are X1 and Y1.
    ''' </summary>
    Public Function PointProjection() As Integer
        If UsePrimaryCoordinates Then
            PointProjection = nz(Project.Projection1, 25832, -999)
        Else
            PointProjection = nz(Project.Projection2, 25832, -999)
        End If
    End Function
    Public Function PointX() As String
        If UsePrimaryCoordinates Then
            PointX = "X1"
        Else
            PointX = "X2"
        End If
    End Function
    Public Function PointY() As String
        If UsePrimaryCoordinates Then
            PointY = "Y1"
        Else
            PointY = "Y2"
        End If
    End Function

    ''' <summary>
    ''' Returns a predicate for List(Of MapProject).Find that matches on ProjectId.
    ''' </summary>
    Public Shared Function FindByProjectId(ProjectId As System.Guid) As Predicate(Of MapProject)
        Return Function(MapProject) ProjectId = MapProject.ProjectId
    End Function
End Class
