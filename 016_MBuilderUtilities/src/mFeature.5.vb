' Builds Eyeshot entities for one map feature from its point lists and adds them either to a given
' Block or straight to the Model on the feature's final layer. Add branches on FeatureType to make
' a path, a swept tube, a filled region, a triangulated surface or a point-cloud solid, and can
' attach row data from DRow through AddCustomData and GetCustomData. AddGrid draws a frame in the
' 2D plane chosen by PlaneS, and AddDataNode adds a checkbox tree node tied to an entity id.
' Errors are shown in a message box and not passed to callers. Option Compare Text makes string
' comparisons here, such as KeyColumn = "", case-insensitive.
Option Compare Text

Imports devDept.Eyeshot.Entities
Imports MapUtilities2
Imports devDept.Geometry
Imports devDept.Eyeshot
Imports devDept.Graphics
Imports System.Drawing
Imports Telerik.WinControls.UI
Imports Utilities.Strings
Imports MetaDataUtilities2
Imports System.Data

Partial Public Class mFeature
    Inherits MBuilderFeature

    ''' <summary>
    ''' Turns the prepared points into one entity of the feature's type; FColor, FLineType and
    ''' FLineWeight style it, and KeyValue is used only to register surfaces.
    ''' </summary>
    Private Sub Add(ByVal Model As Model, ByVal Block As Block, ByVal KeyValue As Object, ByVal PointList1 As List(Of Point3D), ByVal PointList2 As List(Of Point3D), ByVal FColor As Color, ByVal FLineType As String, ByVal FLineWeight As Single)
        Dim i As Integer = 0
        Try

            ' Returning here still runs the Finally block, so both lists are cleared even when
            ' nothing is drawn.
            If IsNothing(PointList1) OrElse PointList1.Count = 0 Then Return

            ' Walks backwards so that RemoveAt does not shift indices still to be visited; only
            ' neighbouring duplicates go, so A,A,B,A becomes A,B,A.
            For i = PointList1.Count - 1 To 1 Step -1
                If PointList1(i).Equals(PointList1(i - 1)) Then PointList1.RemoveAt(i)
            Next

            If FeatureType = mBuilder.FeatureType.Polyline Then 'Polyline

                Dim t As New LinearPath(PointList1)
                t.LineWeight = FLineWeight
                t.LayerName = LayerFinalName
                If Me.AddData Then AddCustomData(t, DRow)
                If Not IsNothing(Block) Then
                    Block.Entities.Add(t)
                Else
                    Model.Entities.Add(t, LayerFinalName, FColor)
                End If

            ElseIf FeatureType = mBuilder.FeatureType.Bar Then 'Bar

                Dim bar As Mesh
                Dim circle As Ellipse
                Dim Curve2 As Curve
                Dim Plane2 As Plane
                Dim Vector2 As Vector3D

                ' The profile plane sits at the first point with its normal along the first
                ' segment, so the ellipse stands across the start of the path.
                Curve2 = New Curve(10, PointList1)
                Vector2 = New Vector3D(PointList1(0), PointList1(1))
                Plane2 = New Plane(PointList1(0), Vector2)
                ' Radii come from XWidth and YWidth when both are positive, else from ValueScale,
                ' else 1, and the vertical radius is always multiplied by VertScale; XWidth 2,
                ' YWidth 3 and VertScale 2 give an ellipse of 2 by 6.
                If Me.XWidth > 0 AndAlso Me.YWidth > 0 Then
                    circle = New Ellipse(Plane2, Me.XWidth, Me.YWidth * MBuilder.VertScale)
                ElseIf Me.ValueScale > 0 Then
                    circle = New Ellipse(Plane2, Me.ValueScale, Me.ValueScale * MBuilder.VertScale)
                Else
                    circle = New Ellipse(Plane2, 1, 1 * MBuilder.VertScale)
                End If

                bar = circle.SweepAsMesh(Curve2, 1, CType(1, sweepMethodType), CType(5, Mesh.natureType))

                bar.LineWeight = FLineWeight
                bar.LayerName = LayerFinalName
                If Me.AddData Then AddCustomData(bar, DRow)

                If Not IsNothing(Block) Then
                    Block.Entities.Add(bar)
                Else
                    Model.Entities.Add(bar, LayerFinalName, FColor)
                End If

            ElseIf FeatureType = mBuilder.FeatureType.Shape Then 'Shape

                Dim r2 As LinearPath
                r2 = New LinearPath(PointList1)
                r2.LineWeight = FLineWeight
                r2.LayerName = LayerFinalName
                If Me.AddData Then AddCustomData(r2, DRow)

                If Not IsNothing(Block) Then
                    Block.Entities.Add(r2)
                Else
                    Model.Entities.Add(r2, LayerFinalName, FColor)
                End If

            ElseIf FeatureType = mBuilder.FeatureType.Curve Then 'Curve
                Dim t As LinearPath
                t = New LinearPath(PointList1)
                t.LineWeight = FLineWeight
                t.LayerName = LayerFinalName
                If Me.AddData Then AddCustomData(t, DRow)
                ' Unlike the Polyline and Shape branches, this branch also applies colour and line
                ' type to the entity itself through SetStyle.
                mUtilities.SetStyle(t, FColor, FLineType, FLineWeight)

                If Not IsNothing(Block) Then
                    Block.Entities.Add(t)
                Else
                    Model.Entities.Add(t, LayerFinalName, FColor)
                End If

            ElseIf FeatureType = mBuilder.FeatureType.CurveFilled Then 'CurveFilled

                ' Holds two more points than the curve, so the curve can be closed against the
                ' vertical line at dx to form a fill.
                Dim r() As Point2D = New Point2D((PointList1.Count - 1) + 2) {}
                Dim polRegion As Entities.Region

                ' The 2D point uses the 3D X as its first coordinate and the 3D Z as its second,
                ' in the plane from PlaneS; three curve points give (dx,z0), (x0,z0), (x1,z1),
                ' (x2,z2), (dx,z2).
                r(0) = New Point2D()
                r(0).X = dx
                r(0).Y = PointList1(0).Z

                For i = 0 To PointList1.Count - 1
                    r(i + 1) = New Point2D()
                    r(i + 1).X = PointList1(i).X
                    r(i + 1).Y = PointList1(i).Z
                Next

                r(r.Length - 1) = New Point2D()
                r(r.Length - 1).X = dx
                ' Takes the Z of the last curve point, so the polygon steps back to dx at that
                ' height and closes to (dx, first Z).
                r(r.Length - 1).Y = r(r.Length - 2).Y

                polRegion = New PolygonalRegion(PlaneS(), r)

                mUtilities.SetStyle(polRegion, FColor, FLineType, FLineWeight)
                polRegion.LayerName = LayerFinalName
                If Me.AddData Then AddCustomData(polRegion, DRow)

                If Not IsNothing(Block) Then
                    Block.Entities.Add(polRegion)
                Else
                    Model.Entities.Add(polRegion, LayerFinalName, FColor)
                End If

            ElseIf FeatureType = mBuilder.FeatureType.Surface Then 'Surface

                If Not IsNothing(PointList1) AndAlso PointList1.Count > 0 Then

                    ' The mesh is kept on the instance, and the same reference is registered in
                    ' MSurfaces below.
                    Me.Mesh = UtilityEx.Triangulate(PointList1, Me.SurfaceType)
                    If Not IsNothing(Me.Mesh) Then

                        ' Trimming runs only when at least one of the two limits is positive.
                        If Me.SurfaceMaxLength > 0 OrElse Me.SurfaceMinAngle > 0 Then
                            mUtilities.TrimMesh(Me.Mesh, Me.SurfaceMaxLength, Me.SurfaceMinAngle)
                        End If

                        Dim tP As New TraversalParams
                        ' The bounding box is refreshed before BoxMin and BoxMax are read below
                        ' for the map extent and texture mapping.
                        Me.Mesh.UpdateBoundingBox(tP)
                        Me.Mesh.Selectable = False

                        If Me.MapActive Then
                            Model.Rendered.SilhouettesDrawingMode = CType(0, silhouettesDrawingType)
                            Model.Rendered.EnvironmentMapping = True

                            ' The box is shifted by X0 and Y0 before the map image is requested;
                            ' PE.Value falls back to 25832 when it is null.
                            Dim xmin = Me.Mesh.BoxMin.X + MBuilder.X0
                            Dim ymin = Me.Mesh.BoxMin.Y + MBuilder.Y0
                            Dim xmax = Me.Mesh.BoxMax.X + MBuilder.X0
                            Dim ymax = Me.Mesh.BoxMax.Y + MBuilder.Y0
                            Dim MatName = ""
                            Dim Img As Image = mUtilities.GetMapImage(Me.Map, Nz(PE.Value, 25832), xmin, ymin, xmax, ymax, MatName)

                            Dim mtl As New Material(MatName, Img)
                            mtl.MinifyingFunction = CType(0, textureFilteringFunctionType)
                            ' A material is added once per name and later meshes reuse it; the
                            ' height to width ratio of the image is passed on to ApplyMaterial.
                            If Not Model.Materials.Contains(MatName) Then Model.Materials.Add(mtl)
                            Dim Ratio As Double = Img.Height / Img.Width
                            Me.Mesh.ApplyMaterial(MatName, CType(0, textureMappingType), 1, Ratio, Me.Mesh.BoxMin, Me.Mesh.BoxMax)
                            ' The textured mesh goes to the Model without a colour and never into
                            ' Block.
                            Model.Entities.Add(Me.Mesh, LayerFinalName)
                        Else
                            mUtilities.SetStyle(Me.Mesh, FColor, FLineType, FLineWeight)

                            Model.Entities.Add(Me.Mesh, LayerFinalName, FColor)
                        End If

                        If Me.MinorContours.Active Then Me.MinorContours.Add(Model)
                        If Me.MajorContours.Active Then Me.MajorContours.Add(Model)
                    End If

                    ' Registration happens whether or not triangulation produced a mesh.
                    MBuilder.MSurfaces.Add(New mSurface(Me.MBuilder, KeyValue, LayerFinalName, Me.Mesh))

                End If

            ElseIf FeatureType = mBuilder.FeatureType.PointCloud Then 'PointCloud
                Dim pointMesh As Mesh = Nothing

                If Not IsNothing(PointList1) AndAlso PointList1.Count > 0 Then
                    ' PointCloud is a shared member, so after both lists are processed it holds
                    ' the cloud from PointList2.
                    PointCloud = New PointCloud(PointList1)

                    Dim triang As Triangulation.BallPivoting = New Triangulation.BallPivoting(PointCloud)
                    triang.OutputType = CType(SurfaceType, Mesh.natureType)
                    triang.DoWork()

                    pointMesh = triang.Result
                End If

                Dim pointMesh_Sides As Mesh = Nothing
                If Not IsNothing(PointList2) AndAlso PointList2.Count > 0 Then
                    PointCloud = New PointCloud(PointList2)

                    Dim triang As Triangulation.BallPivoting = New Triangulation.BallPivoting(PointCloud)
                    triang.OutputType = CType(SurfaceType, Mesh.natureType)
                    triang.DoWork()

                    pointMesh_Sides = triang.Result
                End If

                ' The instance Mesh takes the mesh from PointList1, which is converted to a solid
                ' and added to the Model on the final layer.
                Mesh = pointMesh
                Dim s As Solid = Mesh.ConvertToSolid()

                mUtilities.SetStyle(s, FColor, FLineType, FLineWeight)
                Model.Entities.Add(s, LayerFinalName, FColor)
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            ' Both lists are emptied on every path, so the caller cannot reuse their contents
            ' after the call.
            If Not IsNothing(PointList1) Then PointList1.Clear()
            If Not IsNothing(PointList2) Then PointList2.Clear()
        End Try
    End Sub


    ''' <summary>
    ''' Draws a closed rectangle whose height spans z1 to z2 and whose width starts at dx and is the
    ''' value range times ValueScale; dx 10, range 0 to 50 and ValueScale 0.2 give x from 10 to 20.
    ''' </summary>
    Private Sub AddGrid(ByVal Model As Model, ByVal Block As Block, ByVal z1 As Double, ByVal z2 As Double)
        Try

            Dim GridLayer As String = LayerFinalName & "_Grid"
            ' The grid gets its own layer named after the final layer with "_Grid"; when a Block
            ' is given, the entity goes into the block and is not assigned that layer here.
            mUtilities.AddLayer(Model, GridLayer, Visible, GridColor, GridLineType, GridLineWeight)

            Dim GridList(4) As Point2D
            GridList(0) = New Point2D(dx, z1)
            GridList(1) = New Point2D(dx, z2)
            GridList(2) = New Point2D(dx + (GridMaxValue - GridMinValue) * ValueScale, z2)
            GridList(3) = New Point2D(dx + (GridMaxValue - GridMinValue) * ValueScale, z1)
            GridList(4) = New Point2D(dx, z1)

            Dim Grid As LinearPath = New LinearPath(PlaneS, GridList)
            mUtilities.SetStyle(Grid, GridColor, GridLineType, GridLineWeight)
            If Not IsNothing(Block) Then
                Block.Entities.Add(Grid)
            Else
                Model.Entities.Add(Grid, GridLayer)
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Adds an unchecked checkbox child under FNode whose text comes from TitleMask filled from
    ''' DRow and whose Value holds EntityId, so a checked node can be traced back to its entity.
    ''' </summary>
    Private Sub AddDataNode(ByVal FNode As RadTreeNode, ByVal DRow As DataRow, ByVal EntityId As Integer)
        Try
            If IsNothing(FNode) Then Return

            Dim TreeNodeText As String = metaMisc.Substitute(Me.TitleMask, DRow, False, "Is Null")
            Dim N As New RadTreeNode(TreeNodeText)
            N.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
            N.Checked = False
            N.Value = EntityId

            FNode.Nodes.Add(N)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Replaces any existing EntityData with a fresh record built from the row.
    ''' </summary>
    Private Sub AddCustomData(ByVal Entity As Entity, ByVal DRow As DataRow)
        Try
            If Not IsNothing(Entity) Then
                Entity.EntityData = GetCustomData(DRow)
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Reads the key, title and up to five data columns from the row; a column is read only when
    ''' its name is not empty and exists in the table, and null values become "".
    ''' </summary>
    Private Function GetCustomData(ByVal DRow As DataRow) As mBuilder.CustomData
        Dim KeyValue As String = ""
        Dim TitleValue As String = ""
        Dim DataValue1 As String = ""
        Dim DataValue2 As String = ""
        Dim DataValue3 As String = ""
        Dim DataValue4 As String = ""
        Dim DataValue5 As String = ""
        ' Evaluated placement values fall back to 0 when null.
        Dim XEvaluated As Double = Nz(XE.Value, 0)
        Dim YEvaluated As Double = Nz(YE.Value, 0)
        Dim ZEvaluated As Double = Nz(ZE.Value, 0)
        Dim AxEvaluated As Double = Nz(AxE.Value, 0)
        Dim AyEvaluated As Double = Nz(AyE.Value, 0)
        Dim AzEvaluated As Double = Nz(AzE.Value, 0)

        Try

            If Not KeyColumn = "" AndAlso DRow.Table.Columns.Contains(KeyColumn) Then
                KeyValue = Nz(DRow(KeyColumn), "").ToString
            Else
                ' Without a usable key column, the key is the text of the empty Guid.
                KeyValue = Guid.Empty.ToString
            End If

            If Not TitleMask = "" Then
                TitleValue = metaMisc.Substitute(TitleMask, DRow, False, "Is Null")
            End If

            If Not DataColumn1 = "" AndAlso DRow.Table.Columns.Contains(DataColumn1) Then
                DataValue1 = Nz(DRow(DataColumn1), "").ToString
            End If

            If Not DataColumn2 = "" AndAlso DRow.Table.Columns.Contains(DataColumn2) Then
                DataValue2 = Nz(DRow(DataColumn2), "").ToString
            End If

            If Not DataColumn3 = "" AndAlso DRow.Table.Columns.Contains(DataColumn3) Then
                DataValue3 = Nz(DRow(DataColumn3), "").ToString
            End If

            If Not DataColumn4 = "" AndAlso DRow.Table.Columns.Contains(DataColumn4) Then
                DataValue4 = Nz(DRow(DataColumn4), "").ToString
            End If

            If Not DataColumn5 = "" AndAlso DRow.Table.Columns.Contains(DataColumn5) Then
                DataValue5 = Nz(DRow(DataColumn5), "").ToString
            End If

            ' Uses SubFeature when it is not null and Feature otherwise; if anything above throws,
            ' the message is shown and the function returns Nothing.
            Return New mBuilder.CustomData(Nz(SubFeature, Feature), KeyValue, TitleValue, DataValue1, DataValue2, DataValue3, DataValue4, DataValue5, FormRelationId.ToString, XEvaluated, YEvaluated, ZEvaluated, AxEvaluated, AyEvaluated, AzEvaluated)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Function
    ''' <summary>
    ''' Returns the axis normal for the feature's plane setting, and Nothing for any other setting.
    ''' </summary>
    Private Function PlaneN() As Vector3D
        If Plane = mBuilder.PlaneType.XY Then
            Return New Vector3D(0, 0, 1)
        ElseIf Plane = mBuilder.PlaneType.XZ Then
            Return New Vector3D(0, 1, 0)
        ElseIf Plane = mBuilder.PlaneType.YZ Then
            Return New Vector3D(1, 0, 0)
        End If
        Return Nothing
    End Function
    ''' <summary>
    ''' Maps the plane setting to Eyeshot's standard planes, used as the 2D reference for regions
    ''' and grids; any other setting yields Nothing.
    ''' </summary>
    Private Function PlaneS() As Plane
        If Plane = mBuilder.PlaneType.XY Then
            Return devDept.Geometry.Plane.XY
        ElseIf Plane = mBuilder.PlaneType.XZ Then
            Return devDept.Geometry.Plane.XZ
        ElseIf Plane = mBuilder.PlaneType.YZ Then
            Return devDept.Geometry.Plane.YZ
        End If
        Return Nothing
    End Function

End Class
