Option Compare Text
Imports Utilities.Strings

''' <summary>
''' A layer whose top (TB = "T") or bottom ("B") a surface models, a row of SurfaceLayers (child of
''' the surface through the relation SurfaceLayers).
''' </summary>
Public Class SurfaceLayer
    Inherits PointObject

    Public Property SurfaceLayerId As Guid
    Public Property SurfaceId As Guid
    Public Property LayerId As Guid
    Public Property TB As String
    Public Property Sequence As Integer
    Public Property Active As Boolean
    Public Surface As Surface

    ''' <summary>
    ''' The series layer of LayerId in the surface's project, whose name, description and colour
    ''' the row shows; empty values when the project has no such layer.
    ''' </summary>
    Private Function SeriesLayer() As Layer
        If IsNothing(Surface) OrElse IsNothing(Surface.Project) OrElse IsNothing(Surface.Project.LayerSeries) Then Return Nothing
        Return Surface.Project.LayerSeries.Layers.Find(PointUtilities.Layer.FindByLayerId(LayerId))
    End Function
    Public ReadOnly Property Layer As String
        Get
            Dim L As Layer = SeriesLayer()
            Return If(IsNothing(L), "", L.Layer)
        End Get
    End Property
    Public ReadOnly Property Description As String
        Get
            Dim L As Layer = SeriesLayer()
            Return If(IsNothing(L), "", L.Description)
        End Get
    End Property
    Public ReadOnly Property Color As Color
        Get
            Dim L As Layer = SeriesLayer()
            Return If(IsNothing(L), Color.Empty, L.Color)
        End Get
    End Property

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
    ''' Adds a row that puts the top (TB = "T") or bottom ("B") of a layer on the surface.
    ''' </summary>
    Public Sub New(Surface As Surface, Layer As Layer, TB As String)
        Try
            Me.Surface = Surface
            DataRow = Surface.Project.PointDataSet.SurfaceLayersDataTab.NewRow
            Load(DataRow)
            SurfaceLayerId = Guid.NewGuid
            SurfaceId = Surface.SurfaceId
            LayerId = Layer.LayerId
            Me.TB = TB
            Sequence = Surface.SurfaceLayers.Count + 1
            Active = True
            UpdateRow()
            Surface.Project.PointDataSet.SurfaceLayersDataTab.Rows.Add(DataRow)
            Surface.SurfaceLayers.Add(Me)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub Save()
        UpdateRow()
        Surface.Project.PointDataSet.Save(Nothing, Nothing)
    End Sub

    Public Sub Load(DataRow As DataRow)
        Try
            SurfaceLayerId = nz(DataRow("SurfaceLayerId"), Guid.Empty)
            SurfaceId = nz(DataRow("SurfaceId"), Guid.Empty)
            LayerId = nz(DataRow("LayerId"), Guid.Empty)
            TB = nz(DataRow("TB"), "")
            Sequence = nz(DataRow("Sequence"), -999)
            Active = nz(DataRow("Active"), False)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub UpdateRow()
        Try
            DataRow("SurfaceLayerId") = nulv(SurfaceLayerId, Guid.Empty)
            DataRow("SurfaceId") = nulv(SurfaceId, Guid.Empty)
            DataRow("LayerId") = nulv(LayerId, Guid.Empty)
            DataRow("TB") = nulv(TB, "")
            DataRow("Sequence") = nulv(Sequence, -999)
            DataRow("Active") = Active
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub Delete()
        Try
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Shared Function FindByLayerId(LayerId As Guid) As Predicate(Of SurfaceLayer)
        Return Function(Item As SurfaceLayer) Item.LayerId = LayerId
    End Function

End Class
