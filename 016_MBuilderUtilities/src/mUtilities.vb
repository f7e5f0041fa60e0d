' Helpers that prepare geometry in an Eyeshot Model. They style entities, join station-ordered
' segments into polylines, cache rendered map extents as PNG files, filter mesh triangles by edge
' length and angle, import CAD, mesh and point files, create layers, and cut solids with boolean
' intersection and difference. OpenFile and AddInterSection depend on the ByRef AddLayer, which
' cleans the layer name in place before creating the layer. Every routine catches its own
' exceptions and shows them in a message box rather than rethrowing, so callers receive Nothing or
' a partly changed model. Option Compare Text makes the string comparisons here case-insensitive,
' so an extension of "DXF" matches "dxf".
Option Compare Text

Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Eyeshot.Entities.Entity
Imports devDept.Eyeshot.Translators
Imports devDept.Geometry
Imports H_DBUtilities
Imports MapUtilities2
Imports Utilities
Imports PointUtilities
Imports H_LogUtilities
Imports MetaDataUtilities2
Imports SystemUtilities2

Public Module mUtilities

    ''' <summary>
    ''' Stores the given color and line weight on the entity but sets both methods to byLayer, so
    ''' the entity is drawn with its layer's values. The stored ones apply only if a method is later
    ''' switched away from byLayer.
    ''' </summary>
    Public Sub SetStyle(Entity As Entity,
                        FColor As Color,
                        FLineType As String,
                        FLineWeight As Single)

        Try
            ' Define the object color

            ' Set the color of the geometry to the layer color
            Entity.Color = FColor
            Entity.ColorMethod = colorMethodType.byLayer

            ' Set the lineweight
            Entity.LineWeight = FLineWeight
            Entity.LineWeightMethod = colorMethodType.byLayer

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Same as the four-argument overload, except that the line weight passes through nz with 0.1
    ''' and -999 before it is stored.
    ''' </summary>
    Public Sub SetStyle(Entity As Entity,
                        FColor As Color, FLineType As String,
                        FLineWeight As Single, FMaterial As String)

        Try
            ' Define the object color

            ' Set the color of the geometry to the layer color
            Entity.Color = FColor
            Entity.ColorMethod = colorMethodType.byLayer

            ' Set the lineweight
            Entity.LineWeight = CSng(nz(FLineWeight, 0.1, -999))
            Entity.LineWeightMethod = colorMethodType.byLayer

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Joins segments, in list order, into polylines wherever each segment starts where the
    ''' previous one ended by station. An empty list returns Nothing, and any exception also yields
    ''' Nothing.
    ''' </summary>
    Public Function MGetLinearPaths(MSegments As List(Of mSegment)) As List(Of LinearPath)
        Dim ix As Integer
        Dim Segment As mSegment = Nothing
        Dim LastSegment As mSegment = Nothing
        Dim LP As LinearPath
        Dim VertexList As List(Of Point3D)

        Try
            If MSegments.Count < 1 Then Return Nothing

            MGetLinearPaths = New List(Of LinearPath)
            VertexList = New List(Of Point3D)

            ' Example: segments at stations 0–10, 10–20 and 25–30 give two paths. The first is
            ' built from vertices at 0 and 10 and then has 20 appended. The 5-unit gap before 25
            ' starts a second path.
            For ix = 0 To MSegments.Count - 1
                LastSegment = MSegments(ix)
                ' Only a forward gap larger than 0.01 starts a new path. Overlaps and backward
                ' steps count as continuous.
                If IsNothing(Segment) OrElse LastSegment.MVertex1.Station - Segment.MVertex2.Station > 0.01 Then
                    VertexList = New List(Of Point3D)
                    VertexList.Add(LastSegment.MVertex1.P)
                    VertexList.Add(LastSegment.MVertex2.P)
                    LP = New LinearPath(VertexList)
                    MGetLinearPaths.Add(LP)
                Else
                    ' Continuing segments append only their end vertex to VertexList, the list
                    ' that was passed to the most recently created LinearPath.
                    VertexList.Add(LastSegment.MVertex2.P)
                End If
                Segment = LastSegment
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
            MGetLinearPaths = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Returns an image of the map extent x1..x2, y1..y2 and reuses a PNG cached in the map's
    ''' working folder when one is usable. Filename receives the result of FindName for the cache
    ''' path.
    ''' </summary>
    Public Function GetMapImage(Map As Map,
                                Projection As Long,
                                x1 As Double,
                                y1 As Double,
                                x2 As Double,
                                y2 As Double,
                                Optional ByRef Filename As String = "") As Image

        Try
            Dim pw As Double = x2 - x1
            Dim ph As Double = y2 - y1
            ' The extent is rejected only when both its width and height are below 4.
            If pw < 4 And ph < 4 Then Return Nothing

            ' Calculate the page size
            Dim pageWidth As Double
            Dim pageHeight As Double
            ' The longer side becomes 300 and the other side is scaled to match. Example: a 1000
            ' by 500 extent gives a 300 by 150 page.
            If pw > ph Then
                pageWidth = 300
                pageHeight = ph / pw * 300
            Else
                pageHeight = 300
                pageWidth = pw / ph * 300
            End If

            Dim ImgFileNm As String
            ' The cache key is the first 8 characters of the map id plus the rounded corners. CInt
            ' rounds, so extents such as 100.2 and 100.4 share one file.
            ImgFileNm = Map.Sys.WrkPath & "\" & Mid(Map.MapId.ToString, 1, 8) & "_" & CInt(x1) & "_" & CInt(y1) & "_" & CInt(x2) & "_" & CInt(y2) & ".png"
            Filename = FindName(ImgFileNm)
            Dim FInfo As New System.IO.FileInfo(ImgFileNm)
            ' A cached file is used only if it exists and is larger than 30000 bytes. Otherwise
            ' the extent is rendered at 150 and saved over that path.
            If FInfo.Exists AndAlso FInfo.Length > 30000 Then
                GetMapImage = Image.FromFile(ImgFileNm)
            Else
                GetMapImage = Map.GetImage(CInt(Projection), x1, y1, x2, y2, CSng(pageWidth), CSng(pageHeight), 150)
                GetMapImage.Save(ImgFileNm)
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
            GetMapImage = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Keeps only triangles whose three edges are all at most MaxLength and whose three angles are
    ''' all at least MinAngle degrees. Vertices are read through X and Y only, so triangles are
    ''' judged flattened to z = 0.
    ''' </summary>
    Public Sub TrimMesh(ByRef Mesh As Mesh,
                        MaxLength As Double,
                        MinAngle As Double)

        Dim ix As Integer
        Dim mIndices() As IndexTriangle
        Dim mCount As Integer = 0

        Try
            If IsNothing(Mesh) Then Return

            For Each Tri As IndexTriangle In Mesh.Triangles
                Dim P1 As New Point3D(DirectCast(Mesh.Vertices(Tri.V1), Point2D).X,
                                      DirectCast(Mesh.Vertices(Tri.V1), Point2D).Y,
                                      0)
                Dim P2 As New Point3D(DirectCast(Mesh.Vertices(Tri.V2), Point2D).X,
                                      DirectCast(Mesh.Vertices(Tri.V2), Point2D).Y,
                                      0)
                Dim P3 As New Point3D(DirectCast(Mesh.Vertices(Tri.V3), Point2D).X,
                                      DirectCast(Mesh.Vertices(Tri.V3), Point2D).Y,
                                      0)

                ' Each test exits the triangle as soon as it fails, so later lengths and angles
                ' are not computed for rejected triangles.
                Dim L1 As Double = New Line(P1, P2).Length
                If L1 > MaxLength Then Continue For
                Dim L2 As Double = New Line(P2, P3).Length
                If L2 > MaxLength Then Continue For
                Dim L3 As Double = New Line(P3, P1).Length
                If L3 > MaxLength Then Continue For

                Dim TriObj As New Triangle(P1, P2, P3)

                ' Law of cosines gives the angle at P2, between edges L1 and L2 and opposite L3.
                ' A23 is the angle at P3 and A31 the angle at P1. Example: a triangle with all
                ' sides 1 gives acos(0.5), which is 60 degrees at each corner.
                Dim A12 As Double = Math.Abs(Math.Acos((L1 ^ 2 + L2 ^ 2 - L3 ^ 2) / (2 * L1 * L2)) * 180 / Math.PI)
                If A12 < MinAngle Then Continue For
                Dim A23 As Double = Math.Abs(Math.Acos((L2 ^ 2 + L3 ^ 2 - L1 ^ 2) / (2 * L2 * L3)) * 180 / Math.PI)
                If A23 < MinAngle Then Continue For
                Dim A31 As Double = Math.Abs(Math.Acos((L1 ^ 2 + L3 ^ 2 - L2 ^ 2) / (2 * L1 * L3)) * 180 / Math.PI)
                If A31 < MinAngle Then Continue For

                ' The array grows by one element for each kept triangle.
                ReDim Preserve mIndices(mCount)
                mCount += 1
                mIndices(mCount - 1) = Tri

            Next

            ' If no triangle passes, the mesh keeps its original triangles rather than becoming
            ' empty.
            If mCount > 0 Then Mesh.Triangles = mIndices
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try


    End Sub

    ''' <summary>
    ''' Picks a reader from the file extension, runs it and adds the result to the model. Extensions
    ''' not listed are ignored without any message.
    ''' </summary>
    Public Sub OpenFile(Model As devDept.Eyeshot.Model,
                        Filename As String,
                        Optional LayerName As String = "",
                        Optional Color As Color = Nothing)

        Dim FormatName As String

        Try
            FormatName = FindName(Filename)
            Dim Extension As String = FindExtension(Filename)

            If Extension = "dxf" Then
                Dim F As New ReadAutodesk(New System.IO.FileStream(Filename, System.IO.FileMode.Open, System.IO.FileAccess.Read), False, False)
                F.DoWork()

                ' A Color left at its default equals Color.Empty, so a call with only a layer name
                ' takes the middle branch. AddLayer may rewrite LayerName in place, and the
                ' rewritten name is the one passed to AddToScene.
                If LayerName <> "" AndAlso Not IsNothing(Color) AndAlso Color <> Color.Empty Then
                    AddLayer(Model, LayerName, True)
                    F.AddToScene(Model, LayerName, Color)
                ElseIf LayerName <> "" Then
                    AddLayer(Model, LayerName, True)
                    F.AddToScene(Model, LayerName)
                Else
                    F.AddToScene(Model)
                End If

            ElseIf Extension = "dwg" Then
                Dim F As New ReadAutodesk(New System.IO.FileStream(Filename, System.IO.FileMode.Open, System.IO.FileAccess.Read), "", True)
                ' Set before DoWork so that external references are not read during the import.
                F.SkipExternalReferences = True
                F.DoWork()
                If LayerName <> "" AndAlso Not IsNothing(Color) AndAlso Color <> Color.Empty Then
                    AddLayer(Model, LayerName, True)
                    F.AddToScene(Model, LayerName, Color)
                ElseIf LayerName <> "" Then
                    AddLayer(Model, LayerName, True)
                    F.AddToScene(Model, LayerName)
                Else
                    F.AddToScene(Model)
                End If

            ElseIf Extension = "obj" Then
                ' The mesh, STEP, STL, LAS/LAZ and ASC branches ignore LayerName and Color and add
                ' entities with their default layering.
                Dim F As New ReadOBJ(New System.IO.FileStream(Filename, System.IO.FileMode.Open, System.IO.FileAccess.Read), Entities.Mesh.edgeStyleType.HardOnly)
                F.DoWork()
                F.AddToScene(Model)

            ElseIf Extension = "stp" Or Extension = "step" Then
                Dim F As New ReadSTEP(New System.IO.FileStream(Filename, System.IO.FileMode.Open, System.IO.FileAccess.Read), True)
                F.DoWork()
                F.AddToScene(Model)

            ElseIf Extension = "stl" Then
                Dim F As New ReadSTEP(New System.IO.FileStream(Filename, System.IO.FileMode.Open, System.IO.FileAccess.Read), True)
                F.DoWork()
                F.AddToScene(Model)

            ElseIf Extension = "las" Then
                Dim F As New ReadLAS(New System.IO.FileStream(Filename, System.IO.FileMode.Open, System.IO.FileAccess.Read))
                F.DoWork()
                F.AddToScene(Model)

            ElseIf Extension = "laz" Then
                Dim F As New ReadLAS(New System.IO.FileStream(Filename, System.IO.FileMode.Open, System.IO.FileAccess.Read))
                F.DoWork()
                F.AddToScene(Model)

            ElseIf Extension = "asc" Then
                Dim F As New ReadASC(New System.IO.FileStream(Filename, System.IO.FileMode.Open, System.IO.FileAccess.Read))
                F.DoWork()
                F.AddToScene(Model)
            End If

            Exit Sub

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Each listed character is handed to change to become a space. The double-space step runs
    ''' twice to shorten runs of spaces left where such characters stood together. On an exception
    ''' the name is returned in whatever state it had reached.
    ''' </summary>
    Public Function FormatLayerName(LayerName As String) As String

        Try
            change(LayerName, "/", " ")
            change(LayerName, "\", " ")
            change(LayerName, ":", " ")
            change(LayerName, ";", " ")
            change(LayerName, ">", " ")
            change(LayerName, "<", " ")
            change(LayerName, "'", " ")
            change(LayerName, Chr(34), " ")
            change(LayerName, "?", " ")
            change(LayerName, "*", " ")
            change(LayerName, "|", " ")
            change(LayerName, "=", " ")
            change(LayerName, "  ", " ")
            change(LayerName, "  ", " ")
            Return LayerName

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return LayerName
        End Try

    End Function

    ''' <summary>
    ''' An empty name does nothing. Otherwise the name is cleaned in place, so the caller's variable
    ''' holds the name actually used. A layer is created only when none with that name exists, and
    ''' an existing layer keeps its visibility.
    ''' </summary>
    Public Sub AddLayer(Model As devDept.Eyeshot.Model,
                        ByRef LayerName As String,
                        Visible As Boolean)

        Try
            If LayerName = "" Then Exit Sub

            change(LayerName, ":", ";")
            change(LayerName, ",", " ")
            change(LayerName, Chr(34), "")
            change(LayerName, "'", "")

            If Not Model.Layers.Contains(LayerName) Then
                Dim GLayer As New devDept.Eyeshot.Layer(LayerName)
                GLayer.Visible = Visible
                Model.Layers.Add(GLayer)
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the ByRef overload, this one does not clean the name, and it leaves an existing
    ''' layer's color, line type and weight untouched. An empty LineType keeps the new layer's
    ''' default line type.
    ''' </summary>
    Public Sub AddLayer(Model As devDept.Eyeshot.Model,
                             LayerName As String,
                             Visible As Boolean,
                             Color As Color,
                             LineType As String,
                             LineWeight As Single)

        Try
            If Not Model.Layers.Contains(LayerName) Then
                Dim GLayer As New devDept.Eyeshot.Layer(LayerName)
                GLayer.Visible = Visible
                GLayer.Color = Color
                If LineType <> "" Then GLayer.LineTypeName = LineType
                GLayer.LineWeight = LineWeight
                Model.Layers.Add(GLayer)
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Intersects every solid on the source layers with a solid made from the quad and adds the
    ''' pieces on LayerName. The source solids stay in the model.
    ''' </summary>
    Public Sub AddInterSection(Model As devDept.Eyeshot.Model,
                               Block As Block,
                               q As Quad,
                               SourceLayers As List(Of String),
                               LayerName As String)
        Dim ix As Integer

        Try
            ' The target layer is created before the vertex check, so it exists even when the quad
            ' is rejected.
            AddLayer(Model, LayerName, True)

            Dim PL As Point3D() = q.Vertices
            ' Trailing vertices equal to the first are dropped so the polygon is not closed twice.
            ' ReDim Preserve allocates a new array, so the quad's own array is not shortened.
            Do While PL.Length > 1 AndAlso PL.First = PL.Last
                ReDim Preserve PL(PL.Length - 2)
            Loop

            If PL.Length < 4 Then Exit Sub
            Dim r As Region = Region.CreatePolygon(PL)
            Dim r_Solid As Solid = r.ConvertToSolid(0.001)

            ' The loop bounds are fixed at the starting count, so intersections added during the
            ' loop are not visited again.
            For ix = Model.Entities.Count - 1 To 0 Step -1
                Dim SourceEntity As Entity = Model.Entities(ix)
                If SourceLayers.Contains(SourceEntity.LayerName) Then
                    If TypeOf SourceEntity Is Solid Then
                        Dim SourceSolid As Solid = DirectCast(SourceEntity, Solid)

                        Dim InterSectArray As Solid() = Solid.Intersection(SourceSolid, r_Solid, 0)
                        If Not IsNothing(InterSectArray) Then
                            For Each InterSectSolid As Solid In InterSectArray
                                ' A result is kept only if it has a single portion whose vertex
                                ' count differs from the source's first portion. A result with the
                                ' same count is treated as unchanged and skipped.
                                If InterSectSolid.Portions.Count = 1 AndAlso
                                   InterSectSolid.Portions(0).VertexCount <> SourceSolid.Portions(0).VertexCount Then
                                    InterSectSolid.Color = SourceSolid.Color
                                    InterSectSolid.ColorMethod = colorMethodType.byLayer
                                    InterSectSolid.LayerName = LayerName

                                    Dim ReGenPars As New TraversalParams
                                    InterSectSolid.UpdateBoundingBox(ReGenPars)

                                    Model.Entities.Add(InterSectSolid)
                                End If
                            Next
                        End If

                    End If
                End If
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' For each solid on the source layers, the part outside SourceSolid replaces the original in
    ''' place on its own layer, and the part removed is added on LayerName. Example: a box half
    ''' inside SourceSolid leaves its outer half where it was and gains an inner half on LayerName.
    ''' </summary>
    Public Sub AddDifference(Model As devDept.Eyeshot.Model,
                             Block As Block,
                             SourceSolid As Solid,
                             SourceLayers As List(Of String),
                             LayerName As String)
        Dim ix As Integer

        Try
            For ix = 0 To Model.Entities.Count - 1
                Dim SourceEntity As Entity = Model.Entities(ix)
                If SourceLayers.Contains(SourceEntity.LayerName) Then
                    If TypeOf SourceEntity Is Solid Then
                        Dim TargetSolid As Solid = DirectCast(SourceEntity, Solid)
                        ' Only the first piece of a multi-piece result is used.
                        Dim DifferenceArray As Solid() = Solid.Difference(TargetSolid, SourceSolid, 0)
                        If DifferenceArray.Length > 0 Then
                            Dim DifferenceSolid As Solid = DifferenceArray(0)
                            DifferenceSolid.Color = TargetSolid.Color
                            DifferenceSolid.ColorMethod = colorMethodType.byLayer
                            DifferenceSolid.LayerName = TargetSolid.LayerName

                            Dim ReGenPars As New TraversalParams
                            DifferenceSolid.UpdateBoundingBox(ReGenPars)
                            Model.Entities(ix) = DifferenceSolid

                            ' Subtracting the remainder from the original target recovers the
                            ' cut-away piece.
                            Dim ReverseDifferenceArray As Solid() = Solid.Difference(TargetSolid, DifferenceSolid, 0)
                            If ReverseDifferenceArray.Length > 0 Then
                                Dim RDSolid As Solid = ReverseDifferenceArray(0)
                                RDSolid.Color = TargetSolid.Color
                                RDSolid.ColorMethod = colorMethodType.byLayer
                                RDSolid.LayerName = LayerName
                                RDSolid.UpdateBoundingBox(ReGenPars)
                                Model.Entities.Add(RDSolid)
                            End If
                        Else
                            ' When the difference is empty, the whole target solid moves to
                            ' LayerName.
                            TargetSolid.LayerName = LayerName
                        End If
                    End If
                End If
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Fits an open cubic spline through the vertices and sweeps the region along it with mitered
    ''' joints. Fewer than two vertices return Nothing.
    ''' </summary>
    Public Function BuildSweep(Region As Region,
                               Vertices As List(Of Point3D)) As Solid

        Try
            If Vertices.Count < 2 Then Return Nothing

            Dim V1 As New Vector3D(Vertices(0), Vertices(1))

            Dim c As Curve = Curve.CubicSplineInterpolation(Vertices, False)
            Dim sweepDepth As Double = 0.1
            Dim s As Solid = Region.SweepAsSolid(c, sweepDepth, sweepMethodType.MiterWithBestOffset)
            Return s

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try

    End Function

End Module
