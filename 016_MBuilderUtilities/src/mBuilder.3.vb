' Wraps rows of the MBuilder data set in objects that copy column values into properties and write
' them back, and builds geometry for the model from them. The block, feature and file link classes
' fill their properties from a stored DataRow in LoadReference and push them back to that same row
' in UpdateReferenceRow. mScene does the same for a scene row, loads its lights from the
' "SceneLights" child rows, and applies the ambient light and up to six lights to an Eyeshot
' Model. mSegment cuts a mesh with the vertical plane through its two vertices and adds vertices
' and segments keyed by station. mSurface pairs a mesh with name and id predicates and samples
' elevations from it. Option Compare Text makes the String "=" comparisons here case-insensitive.
Option Compare Text

Imports System.Collections.Generic

Imports devDept.Eyeshot.Entities
Imports devDept.Geometry
Imports devDept.Graphics

Imports Utilities
Imports Utilities.DataTableUtilities
Imports Utilities.Strings

''' <summary>
''' Link row between an MBuilder and a block. The public underscore fields and the properties hold
''' the same values, so either can be written; only the properties are read and written by the row
''' methods.
''' </summary>
Public Class MBuilderBlock
    Public _MBuilderId As Guid
    Public _MBuilderBlockId As Guid
    Public _BlockId As Guid
    Public _Active As Boolean

    Public Property MBuilderId As Guid
        Get
            Return _MBuilderId
        End Get
        Set(value As Guid)
            _MBuilderId = value
        End Set
    End Property

    Public Property MBuilderBlockId As Guid
        Get
            Return _MBuilderBlockId
        End Get
        Set(value As Guid)
            _MBuilderBlockId = value
        End Set
    End Property

    Public Property BlockId As Guid
        Get
            Return _BlockId
        End Get
        Set(value As Guid)
            _BlockId = value
        End Set
    End Property

    Public Property Active As Boolean
        Get
            Return _Active
        End Get
        Set(value As Boolean)
            _Active = value
        End Set
    End Property

    Public RRow As DataRow
    Public MBuilder As mBuilder

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Errors are shown in a message box rather than thrown, so the caller always gets an object
    ''' back, which may be only partly loaded.
    ''' </summary>
    Public Sub New(ByVal MBuilder As mBuilder, ByVal RRow As DataRow)

        Try

            Me.MBuilder = MBuilder

            LoadReference(RRow)

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' RRow is stored before any column is read, so UpdateReferenceRow still targets this row if a
    ''' read fails; columns are read in order, and a failing column leaves it and every later
    ''' property at its previous value.
    ''' </summary>
    Public Sub LoadReference(ByVal RRow As DataRow)

        Try

            Me.RRow = RRow

            MBuilderId = nz(RRow.Item("MBuilderId"), Guid.Empty)
            MBuilderBlockId = nz(RRow.Item("MBuilderBlockId"), Guid.Empty)

            BlockId = nz(RRow.Item("BlockId"), Guid.Empty)

            Active = nz(RRow.Item("Active"), False)

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub


    ''' <summary>
    ''' Writes to the row kept by the last LoadReference; with no row loaded, the first assignment
    ''' fails and the error is shown in a message box.
    ''' </summary>
    Public Sub UpdateReferenceRow()

        Try

            RRow.Item("MBuilderId") = nulv(MBuilderId, Guid.Empty)
            RRow.Item("MBuilderBlockId") = nulv(MBuilderBlockId, Guid.Empty)

            RRow.Item("BlockId") = nulv(BlockId, Guid.Empty)

            RRow.Item("Active") = Active

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

End Class


''' <summary>
''' Link row between an MBuilder and a feature, following the same load and write-back pattern as
''' MBuilderBlock with an added Sequence column.
''' </summary>
Public Class MBuilderFeature
    Public _MBuilderId As Guid
    Public _MBuilderFeatureId As Guid
    Public _Sequence As Integer
    Public _FeatureId As Guid
    Public _Active As Boolean


    Public Property MBuilderId As Guid
        Get
            Return _MBuilderId
        End Get
        Set(value As Guid)
            _MBuilderId = value
        End Set
    End Property

    Public Property MBuilderFeatureId As Guid
        Get
            Return _MBuilderFeatureId
        End Get
        Set(value As Guid)
            _MBuilderFeatureId = value
        End Set
    End Property

    Public Property FeatureId As Guid
        Get
            Return _FeatureId
        End Get
        Set(value As Guid)
            _FeatureId = value
        End Set
    End Property

    Public Property Sequence As Integer
        Get
            Return _Sequence
        End Get
        Set(value As Integer)
            _Sequence = value
        End Set
    End Property

    Public Property Active As Boolean
        Get
            Return _Active
        End Get
        Set(value As Boolean)
            _Active = value
        End Set
    End Property


    Public RRow As DataRow
    Public MBuilder As mBuilder

    Public Sub New()
    End Sub

    Public Sub New(ByVal MBuilder As mBuilder, ByVal RRow As DataRow)

        Try

            Me.MBuilder = MBuilder

            LoadReference(RRow)

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    Public Sub LoadReference(ByVal RRow As DataRow)

        Try

            Me.RRow = RRow

            MBuilderId = nz(RRow.Item("MBuilderId"), Guid.Empty)

            MBuilderFeatureId = nz(RRow.Item("MBuilderFeatureId"), Guid.Empty)

            FeatureId = nz(RRow.Item("FeatureId"), Guid.Empty)
            ' The same -999 is given in UpdateReferenceRow's nulv call for Sequence, so the load
            ' and the write-back use one value for this column.
            Sequence = nz(RRow.Item("Sequence"), -999)

            Active = nz(RRow.Item("Active"), False)

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    Public Sub UpdateReferenceRow()

        Try

            RRow.Item("MBuilderId") = nulv(MBuilderId, Guid.Empty)
            RRow.Item("MBuilderFeatureId") = nulv(MBuilderFeatureId, Guid.Empty)

            RRow.Item("FeatureId") = nulv(FeatureId, Guid.Empty)
            RRow.Item("Sequence") = nulv(Sequence, -999)

            RRow.Item("Active") = Active

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

End Class

''' <summary>
''' A row linking a file to an MBuilder, with its Sequence. RRow is kept for writing changes back.
''' </summary>
Public Class MBuilderFile
    Public _MBuilderId As Guid
    Public _MBuilderFileId As Guid
    Public _Sequence As Integer
    Public _FileId As Guid
    Public _Active As Boolean

    Public Property MBuilderId As Guid
        Get
            Return _MBuilderId
        End Get
        Set(value As Guid)
            _MBuilderId = value
        End Set
    End Property

    Public Property MBuilderFileId As Guid
        Get
            Return _MBuilderFileId
        End Get
        Set(value As Guid)
            _MBuilderFileId = value
        End Set
    End Property

    Public Property FileId As Guid
        Get
            Return _FileId
        End Get
        Set(value As Guid)
            _FileId = value
        End Set
    End Property

    Public Property Sequence As Integer
        Get
            Return _Sequence
        End Get
        Set(value As Integer)
            _Sequence = value
        End Set
    End Property

    Public Property Active As Boolean
        Get
            Return _Active
        End Get
        Set(value As Boolean)
            _Active = value
        End Set
    End Property

    Public RRow As DataRow
    Public MBuilder As mBuilder

    ''' <summary>
    ''' This class declares no constructor that takes a row, so RRow is set only here; call it
    ''' before UpdateReferenceRow or the write-back fails on a missing row.
    ''' </summary>
    Public Sub LoadReference(ByVal RRow As DataRow)

        Try

            Me.RRow = RRow

            MBuilderId = nz(RRow.Item("MBuilderId"), Guid.Empty)

            MBuilderFileId = nz(RRow.Item("MBuilderFileId"), Guid.Empty)

            FileId = nz(RRow.Item("FileId"), Guid.Empty)
            Sequence = nz(RRow.Item("Sequence"), -999)

            Active = nz(RRow.Item("Active"), False)

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    Public Sub UpdateReferenceRow()

        Try

            RRow.Item("MBuilderId") = nulv(MBuilderId, Guid.Empty)
            RRow.Item("MBuilderFileId") = nulv(MBuilderFileId, Guid.Empty)

            RRow.Item("FileId") = nulv(FileId, Guid.Empty)
            RRow.Item("Sequence") = nulv(Sequence, -999)

            RRow.Item("Active") = Active

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

End Class


''' <summary>
''' Scene settings held in a row of MScenesTab, with the lights read from its child rows; Add is
''' where these values reach the viewport model.
''' </summary>
Public Class mScene
    Public _SceneId As Guid
    Public _SceneNo As Integer
    Public _Scene As String
    Public _AmbientLight As Drawing.Color
    Public _Active As Boolean
    Public Property SceneId As Guid
        Get
            Return _SceneId
        End Get
        Set(value As Guid)
            _SceneId = value
        End Set
    End Property

    Public Property SceneNo As Integer
        Get
            Return _SceneNo
        End Get
        Set(value As Integer)
            _SceneNo = value
        End Set
    End Property

    Public Property Scene As String
        Get
            Return _Scene
        End Get
        Set(value As String)
            _Scene = value
        End Set
    End Property

    Public Property AmbientLight As Drawing.Color
        Get
            Return _AmbientLight
        End Get
        Set(value As Drawing.Color)
            _AmbientLight = value
        End Set
    End Property

    Public Property Active As Boolean
        Get
            Return _Active
        End Get
        Set(value As Boolean)
            _Active = value
        End Set
    End Property
    Public DataRow As DataRow
    Public MBuilder As mBuilder
    ''' <summary>
    ''' Filled only by Load from the "SceneLights" child rows and read by Add; the one-argument
    ''' constructor leaves it empty.
    ''' </summary>
    Public MLights As New List(Of mLight)

    Public Sub New()
    End Sub

    Public Sub New(MBuilder As mBuilder, DataRow As DataRow)

        Try

            Me.MBuilder = MBuilder
            Me.DataRow = DataRow

            Load(DataRow)

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Creates a scene with a fresh id and the name "New Scene" and adds its row to MScenesTab at
    ''' once; SceneNo and Active stay at their type defaults.
    ''' </summary>
    Public Sub New(MBuilder As mBuilder)

        Try

            Me.MBuilder = MBuilder

            SceneId = Guid.NewGuid
            Scene = "New Scene"
            DataRow = Me.MBuilder.MBuilderDataSet.MScenesTab.NewRow
            ' The row is filled before Rows.Add so it already carries SceneId and the other
            ' columns when it joins the table.
            UpdateRow()
            Me.MBuilder.MBuilderDataSet.MScenesTab.Rows.Add(DataRow)

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Reads the scene columns, then builds one mLight for each child row through the "SceneLights"
    ''' relation; MLights is appended to and not cleared first.
    ''' </summary>
    Public Sub Load(ByVal DataRow As DataRow)

        Try

            Me.DataRow = DataRow

            SceneId = nz(DataRow.Item("SceneId"), Guid.Empty)
            SceneNo = nz(DataRow.Item("SceneNo"), -999)
            Scene = nz(DataRow.Item("Scene"), "")
            ' The colour is stored as an ARGB integer; White's ARGB value is passed alongside the
            ' column, and the result goes through Color.FromArgb.
            AmbientLight = Drawing.Color.FromArgb(nz(DataRow.Item("AmbientLight"), Drawing.Color.White.ToArgb))
            Active = nz(DataRow.Item("Active"), False)

            For Each LRow As DataRow In DataRow.GetChildRows("SceneLights")

                MLights.Add(New mLight(Me, LRow))

            Next

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    Public Sub UpdateRow()

        Try

            DataRow.Item("SceneId") = nulv(SceneId, Guid.Empty)
            DataRow.Item("SceneNo") = nulv(SceneNo, -999)
            DataRow.Item("Scene") = nulv(Scene, "")
            DataRow.Item("AmbientLight") = AmbientLight.ToArgb
            DataRow.Item("Active") = Active

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' The copy gets its own new row through the one-argument constructor, and that row's values
    ''' are then replaced all at once from this scene's row through ItemArray.
    ''' </summary>
    Public Function Copy() As mScene

        Try

            Copy = New mScene(MBuilder)

            Copy.DataRow.ItemArray = Me.DataRow.ItemArray

            Copy.SceneId = Guid.NewGuid

            Copy.Scene &= " Copy"

        Catch ex As Exception

            MsgBox(ex.ToString)
            Copy = Nothing

        End Try

    End Function

    ''' <summary>
    ''' The row is marked deleted in its table; the object keeps its reference to the row and its
    ''' property values.
    ''' </summary>
    Public Sub Delete()

        Try

            DataRow.Delete()

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Unlike the other methods, this has no Try block, so errors from UpdateRow's callers or from
    ''' the data set save reach the caller.
    ''' </summary>
    Public Sub Save()

        UpdateRow()

        MBuilder.MBuilderDataSet.Save(Nothing)

    End Sub

    ''' <summary>
    ''' Converts each mLight into Eyeshot LightSettings and assigns it to a light slot of the model
    ''' after setting the model's ambient light.
    ''' </summary>
    Public Sub Add(ByVal Model As devDept.Eyeshot.Model)

        Try

            Model.AmbientLight = AmbientLight

            For Each MLight As mLight In MLights

                Dim Light As New devDept.Graphics.LightSettings

                Light.Type = MLight.Type

                Light.Color = MLight.Color
                Light.Specular = MLight.ColorSpecular

                Light.Position = New Point3D(MLight.PositionX, MLight.PositionY, MLight.PositionZ)

                Light.Direction = New Vector3D(MLight.DirectionX, MLight.DirectionY, MLight.DirectionZ)

                Light.YieldShadow = MLight.Shadow
                Light.SpotExponent = MLight.SpotExponent

                ' SpotHalfAngle is held in degrees and converted to radians only when it lies in
                ' (0, 180]; for example 30 becomes 30 × π / 180 ≈ 0.5236, while 0 or 200 leave the
                ' LightSettings value as it was.
                If MLight.SpotHalfAngle > 0 And MLight.SpotHalfAngle <= 180 Then
                    Light.SpotHalfAngle = (MLight.SpotHalfAngle * Math.PI) / 180
                End If

                Light.ConstantAttenuation = MLight.ConstantAttenuation
                Light.LinearAttenuation = MLight.LinearAttenuation
                Light.QuadraticAttenuation = MLight.QuadraticAttenuation

                Light.Active = MLight.Active

                ' LightNo chooses one of the model's six fixed slots; a light with any other
                ' number is built and then dropped, and a later light with the same number
                ' replaces an earlier one.
                If MLight.LightNo = 1 Then
                    Model.Light1 = Light
                ElseIf MLight.LightNo = 2 Then
                    Model.Light2 = Light
                ElseIf MLight.LightNo = 3 Then
                    Model.Light3 = Light
                ElseIf MLight.LightNo = 4 Then
                    Model.Light4 = Light
                ElseIf MLight.LightNo = 5 Then
                    Model.Light5 = Light
                ElseIf MLight.LightNo = 6 Then
                    Model.Light6 = Light
                End If

            Next

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

End Class


''' <summary>
''' A straight piece between two stationed vertices, used both as a result of Section and as the
''' cutter that Section runs.
''' </summary>
Public Class mSegment

    Public MVertex1 As mVertex
    Public MVertex2 As mVertex

    Public Sub New()
    End Sub

    Public Sub New(V1 As mVertex, V2 As mVertex)

        Try

            MVertex1 = V1
            MVertex2 = V2

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    Public Function Line() As Line

        Try

            Line = New Line(MVertex1.P, MVertex2.P)

        Catch ex As Exception

            MsgBox(ex.ToString)
            Line = Nothing

        End Try

    End Function

    ''' <summary>
    ''' Returns Nothing when the segment is shorter than 0.01; otherwise it returns a plane through
    ''' MVertex1.P built from the segment and a point above it.
    ''' </summary>
    Public Function Plane() As Plane

        Try

            If Line.Length < 0.01 Then
                Plane = Nothing
                Exit Function
            End If

            ' P3 sits 10000 units straight above MVertex1, so the two vertices and P3 all lie in
            ' the vertical plane through the segment; V is derived from these three points.
            Dim P3 As Point3D = CType(MVertex1.P.Clone, Point3D)
            P3.Z += 10000

            Dim V As New Vector3D(Me.MVertex1.P, Me.MVertex2.P, P3)
            Plane = New Plane(Me.MVertex1.P, V)

        Catch ex As Exception

            MsgBox(ex.ToString)
            Plane = Nothing

        End Try

    End Function

    ''' <summary>
    ''' Intersects each mesh triangle with this segment's vertical plane and records the crossing
    ''' pieces that lie within the segment as new mSegments, reusing vertices that share a station.
    ''' </summary>
    Public Sub Section(Mesh As Mesh, MVertices As List(Of mVertex), MSegments As List(Of mSegment))

        Try

            Dim Plane As Plane = Me.Plane()

            Dim Line As Line = Me.Line()
            Dim LineLength As Double = Line.Length

            For Each Triangle As IndexTriangle In Mesh.Triangles

                Dim PA As Point3D = Mesh.Vertices(Triangle.V1)
                Dim PB As Point3D = Mesh.Vertices(Triangle.V2)
                Dim PC As Point3D = Mesh.Vertices(Triangle.V3)

                Dim SA As New Segment3D(PA, PB)
                Dim SB As New Segment3D(PB, PC)
                Dim SC As New Segment3D(PC, PA)

                Dim SAHit As Boolean, SAIP As Point3D = Nothing
                SAHit = SA.IntersectWith(Plane, SAIP)

                Dim SBHit As Boolean, SBIP As Point3D = Nothing
                SBHit = SB.IntersectWith(Plane, SBIP)

                Dim SCHit As Boolean, SCIP As Point3D = Nothing
                SCHit = SC.IntersectWith(Plane, SCIP)

                Dim Hit As Boolean = False

                ' A triangle crossing the plane cuts two of its edges; the first matching pair in
                ' the order AB–BC, BC–CA, CA–AB is used and its two crossing points replace PA and
                ' PB, so a triangle cut on one edge only adds nothing.
                If SAHit And SBHit Then

                    PA = SAIP
                    PB = SBIP

                    Hit = True

                ElseIf SBHit And SCHit Then

                    PA = SBIP
                    PB = SCIP

                    Hit = True

                ElseIf SCHit And SAHit Then

                    PA = SCIP
                    PB = SAIP

                    Hit = True

                End If

                If Hit Then

                    Dim Param1 As Double
                    ' Param is compared with LineLength and added to a station below, so the code
                    ' treats it as a distance from MVertex1 along the segment.
                    Line.ClosestPointTo(PA, Param1)

                    Dim Param2 As Double
                    Line.ClosestPointTo(PB, Param2)

                    ' The piece is kept only when both crossing points project inside the segment;
                    ' a piece sticking out past either end is dropped entirely, not clipped.
                    If Param1 >= 0 AndAlso Param1 <= LineLength AndAlso
                   Param2 >= 0 AndAlso Param2 <= LineLength Then

                        If Param1 < Param2 Then

                            ' The local MVertex1 hides the field, so Me.MVertex1 is needed here;
                            ' for example, with a start station of 100 and Param1 of 12.5,
                            ' Station1 is 112.5.
                            Dim Station1 As Double = Me.MVertex1.Station + Param1

                            ' Adjacent triangles share crossing points, so an existing vertex at
                            ' the same station is reused and only an unmatched station adds a
                            ' vertex to MVertices.
                            Dim MVertex1 As mVertex = MVertices.Find(mVertex.FindByStation(Station1))

                            If IsNothing(MVertex1) Then

                                MVertex1 = New mVertex(Station1, PA)

                                MVertices.Add(MVertex1)

                            End If

                            Dim Station2 As Double = Me.MVertex1.Station + Param2

                            Dim MVertex2 As mVertex = MVertices.Find(mVertex.FindByStation(Station2))

                            If IsNothing(MVertex2) Then

                                MVertex2 = New mVertex(Station2, PB)

                                MVertices.Add(MVertex2)

                            End If

                            MSegments.Add(New mSegment(MVertex1, MVertex2))

                        Else

                            ' Here Param2 ≤ Param1, so the PB vertex is placed first; both
                            ' branches build the segment from the lower to the higher station, for
                            ' example 112.5 then 118.0.
                            Dim Station2 As Double = Me.MVertex1.Station + Param2

                            Dim MVertex2 As mVertex = MVertices.Find(mVertex.FindByStation(Station2))

                            If IsNothing(MVertex2) Then

                                MVertex2 = New mVertex(Station2, PB)

                                MVertices.Add(MVertex2)

                            End If

                            Dim Station1 As Double = Me.MVertex1.Station + Param1

                            Dim MVertex1 As mVertex = MVertices.Find(mVertex.FindByStation(Station1))

                            If IsNothing(MVertex1) Then

                                MVertex1 = New mVertex(Station1, PA)

                                MVertices.Add(MVertex1)

                            End If

                            MSegments.Add(New mSegment(MVertex2, MVertex1))

                        End If

                    End If

                End If

            Next

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

End Class


''' <summary>
''' A named mesh with an id; the first constructor keeps a given id, and the second gives the
''' surface a new one.
''' </summary>
Public Class mSurface

    Public MBuilder As mBuilder
    Public SurfaceId As Guid
    Public Surface As String
    Public Mesh As Mesh

    Public Sub New(ByVal MBuilder As mBuilder, SurfaceId As Guid,
                   Surface As String, Mesh As Mesh)

        Try

            Me.MBuilder = MBuilder

            Me.SurfaceId = SurfaceId
            Me.Surface = Surface

            Me.Mesh = Mesh

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    Public Sub New(ByVal MBuilder As mBuilder, Surface As String, Mesh As Mesh)

        Try

            Me.MBuilder = MBuilder

            SurfaceId = Guid.NewGuid
            Me.Surface = Surface

            Me.Mesh = Mesh

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Because of Option Compare Text, this match ignores case, so "Ground" finds a surface named
    ''' "GROUND".
    ''' </summary>
    Public Shared Function FindBySurface(Surface As String) As Predicate(Of mSurface)

        Return Function(Surface2 As mSurface)

                   Return (Surface = Surface2.Surface)

               End Function

    End Function

    Public Shared Function FindBySurfaceId(SurfaceId As Guid) As Predicate(Of mSurface)

        Return Function(Surface2 As mSurface)

                   Return (SurfaceId = Surface2.SurfaceId)

               End Function

    End Function

    ''' <summary>
    ''' Casts a vertical segment at (X, Y) from Z 99999 down to -99999 and returns the Z of the
    ''' intersection in the first hit returned; there is no Try block, so mesh errors reach the
    ''' caller.
    ''' </summary>
    Public Function ElevationAt(X As Double, Y As Double) As Double

        Dim Line As New Line(New Point3D(X, Y, 99999), New Point3D(X, Y, -99999))
        Dim Segment As New Segment3D(Line.StartPoint, Line.EndPoint)

        Dim Triangles As IList(Of HitTriangle) = Mesh.FindClosestTriangle(Nothing, Segment)

        If Triangles.Count > 0 Then

            Return Triangles(0).IntersectionPoint.Z

        Else

            ' When nothing is hit, the middle of the mesh's bounding box height is returned; for
            ' example, BoxMin.Z 10 and BoxMax.Z 30 give 20.
            Return (Mesh.BoxMax.Z + Mesh.BoxMin.Z) / 2

        End If

    End Function

End Class
