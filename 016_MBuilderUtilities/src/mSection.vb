' Describes a vertical cut through the model between two plan points and turns it into Eyeshot
' geometry and view settings. Either constructor derives the plan length, a unit plan normal, the
' cutting Plane, front and back planes offset by Distance on either side, a camera position and a
' rotation angle. Add then places a vertical quad for the cut and asks mUtilities to intersect it
' with the builder's model layers. ZoomToSection aims the camera at the cut and clips the view to
' the slab between PlaneFront and PlaneBack. Both read the derived fields, so a constructor with
' data must run first.
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry

Public Class mSection

    Public SectionId As Guid
    Public Section As String
    Public PointList As New List(Of Point3D)
    Public x1 As Double
    Public y1 As Double
    Public z1 As Double
    Public x2 As Double
    Public y2 As Double
    Public z2 As Double

    Public Distance As Double
    Public Length As Double
    Public Plane As Plane
    Public PlaneHorz As Plane
    Public PlaneFront As Plane
    Public PlaneBack As Plane
    Public PlaneIndex As Integer
    Public Normal As Vector3D
    Public Center As Point3D
    Public CameraLocation As Point3D
    Public Angle As Double
    Public Visible As Boolean
    Public MBuilder As mBuilder

    Public Sub New()

    End Sub
    Public Sub New(ByVal MBuilder As mBuilder,
                   ByVal SectionId As Guid,
                   ByVal Section As String,
                   ByVal x1 As Double,
                   ByVal y1 As Double,
                   ByVal z1 As Double,
                   ByVal x2 As Double,
                   ByVal y2 As Double,
                   ByVal z2 As Double,
                   ByVal Distance As Double,
                   ByVal Visible As Boolean)
        Try
            Me.MBuilder = MBuilder
            Me.SectionId = SectionId
            Me.Section = Section
            Me.x1 = x1
            Me.y1 = y1
            Me.z1 = z1
            Me.x2 = x2
            Me.y2 = y2
            Me.z2 = z2
            Me.Distance = Distance
            Me.Visible = Visible
            ' Length is measured in plan only, and z is ignored. Endpoints (0,0) and (3,4) give
            ' 25, then 5.
            Length = (x2 - x1) ^ 2 + (y2 - y1) ^ 2
            If Length > 0 Then Length = Math.Sqrt(Length) Else Length = 0
            PlaneHorz = New Plane(New Point3D(x1, y1, 0), New Vector3D(x2 - x1, y2 - y1, 0), New Vector3D(x1, y1, 1))
            Center = New Point3D((x1 + x2) / 2, (y1 + y2) / 2, (z1 + z2) / 2)
            ' The plan direction is turned 90 degrees counterclockwise and divided by Length to
            ' make it unit length; for (0,0) to (3,4) it is (-0.8, 0.6, 0).
            Normal = New Vector3D(-1 * (y2 - y1) / Length, (x2 - x1) / Length, 0)
            ' Plane heights use z1 times MBuilder.VertScale, while Center and the quad in Add use
            ' unscaled z.
            Plane = New Plane(New Point3D(x1, y1, z1 * MBuilder.VertScale), Normal)
            ' PlaneFront and PlaneBack sit Distance on each side of the cut and have opposite
            ' normals (DN is -Normal), so the two clipping planes keep a slab 2 x Distance wide.
            ' With Distance 2 and Normal (-0.8, 0.6), the front origin is (x1 - 1.6, y1 + 1.2).
            PlaneFront = New Plane(New Point3D(x1 + Normal.X * Distance, y1 + Normal.Y * Distance, z1 * MBuilder.VertScale), Normal)
            Dim DN As New Vector3D((y2 - y1) / Length, -1 * (x2 - x1) / Length, 0)
            PlaneBack = New Plane(New Point3D(x1 - Normal.X * Distance, y1 - Normal.Y * Distance, z1 * MBuilder.VertScale), DN)
            ' The camera sits 100 units from Center along Normal; Normal.Z is zero, so the camera
            ' stays at Center's height.
            CameraLocation = New Point3D(Center.X + 100 * Normal.X, Center.Y + 100 * Normal.Y, Center.Z + 100 * Normal.Z)
            ' ZoomToSection uses this value as the camera's rotation about the Z axis.
            Angle = 90 - devDept.Geometry.Utility.VectorsAngle(Normal, New Vector3D(0, 1, 0), Plane.XY) 'Gamma
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Endpoints come from the first and last listed points, and inner points don't affect the
    ''' planes. With fewer than two points nothing is derived and Visible isn't set. Distance keeps
    ''' its default 0, so PlaneFront and PlaneBack pass through the first point.
    ''' </summary>
    Public Sub New(
            ByVal MBuilder As mBuilder,
            ByVal SectionId As Guid,
            ByVal Section As String,
            ByVal PointList As List(Of Point3D),
            ByVal Visible As Boolean)

        Try
            Me.MBuilder = MBuilder
            Me.SectionId = SectionId
            Me.Section = Section
            Me.PointList = PointList
            If Me.PointList.Count > 1 Then
                x1 = Me.PointList(0).X
                y1 = Me.PointList(0).Y
                z1 = Me.PointList(0).Z
                x2 = Me.PointList.Last.X
                y2 = Me.PointList.Last.Y
                z2 = Me.PointList.Last.Z

                Me.Distance = Me.Distance
                Me.Visible = Visible
                Length = (x2 - x1) ^ 2 + (y2 - y1) ^ 2
                If Length > 0 Then Length = Math.Sqrt(Length) Else Length = 0
                PlaneHorz = New Plane(New Point3D(x1, y1, 0), New Vector3D(x2 - x1, y2 - y1, 0), New Vector3D(x1, y1, 1))
                Center = New Point3D((x1 + x2) / 2, (y1 + y2) / 2, (z1 + z2) / 2)
                Normal = New Vector3D(-1 * (y2 - y1) / Length, (x2 - x1) / Length, 0)
                Plane = New Plane(New Point3D(x1, y1, z1 * MBuilder.VertScale), Normal)
                PlaneFront = New Plane(New Point3D(x1 + Normal.X * Distance, y1 + Normal.Y * Distance, z1 * MBuilder.VertScale), Normal)
                Dim DN As New Vector3D((y2 - y1) / Length, -1 * (x2 - x1) / Length, 0)
                PlaneBack = New Plane(New Point3D(x1 - Normal.X * Distance, y1 - Normal.Y * Distance, z1 * MBuilder.VertScale), DN)
                CameraLocation = New Point3D(Center.X + 100 * Normal.X, Center.Y + 100 * Normal.Y, Center.Z + 100 * Normal.Z)
                Angle = 90 - devDept.Geometry.Utility.VectorsAngle(Normal, New Vector3D(0, 1, 0), Plane.XY) 'Gamma
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub Add(ByVal Model As Model, Block As Block, LayerSectionName1 As String, LayerSectionName2 As String, FColor As Color, FLineType As String, FLineWeight As Single)
        Try
            ' The quad runs from the first endpoint to the second at height z1, then back at
            ' height z2, forming a vertical face. It goes on layer LayerSectionName2, while
            ' intersections use LayerSectionName1.
            Dim xQuad = New Quad(x1, y1, z1, x2, y2, z1, x2, y2, z2, x1, y1, z2)
            mUtilities.SetStyle(xQuad, FColor, FLineType, FLineWeight)
            xQuad.LayerName = LayerSectionName2

            If Not IsNothing(Block) Then
                Block.Entities.Add(xQuad)
            Else
                Model.Entities.Add(xQuad)
            End If
            ' AddInterSection is called once per segment of PointList, each time with the same
            ' quad: three points give two calls and one point gives none. An empty list gives one
            ' call.
            If Me.PointList.Count > 0 Then
                For i As Integer = 0 To PointList.Count - 2
                    mUtilities.AddInterSection(Model, Block, xQuad, MBuilder.ModelLayerList, LayerSectionName1)
                Next
            Else
                mUtilities.AddInterSection(Model, Block, xQuad, MBuilder.ModelLayerList, LayerSectionName1)
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub ZoomToSection(Model As Model)
        Try

            Model.Camera.ProjectionMode = devDept.Graphics.projectionType.Perspective
            If Not IsNothing(Model.Entities) Then
                Model.Entities.ClearSelection()
                Model.AdjustNearAndFarPlanes()
            End If

            Model.Camera.Target = Center
            Model.Camera.Location = CameraLocation

            Model.Camera.Rotation = New Quaternion(New Vector3D(0, 0, 1), Angle)

            ' Both planes are enabled. xModel.xMesh re-applies ClippingPlane1 to ClippingPlane6
            ' after each of its draw passes.
            Model.ClippingPlane1 = New ClippingPlane(PlaneFront, True)
            Model.ClippingPlane2 = New ClippingPlane(PlaneBack, True)

            Dim xGrid As New Grid()
            xGrid.Plane = Me.Plane

            xGrid.AutoSize = True
            xGrid.AutoStep = True

            ' This replaces the first grid, so Grids must already hold at least one entry.
            Model.Grids(0) = xGrid

            Model.ZoomFit()
            Model.Invalidate()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
End Class
