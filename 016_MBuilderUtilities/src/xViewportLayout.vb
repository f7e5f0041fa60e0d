' A viewport adds click-to-digitize drawing on top of the Eyeshot viewport. Left clicks are
' projected onto a working plane and collected in PointList, and DrawOverlay shows that path as a
' rubber band ending at the mouse. In the DigitizeSection mode, the second click writes a section
' to the mBuilder object and adds a new mSection to the viewport. ActionInitialize must be called
' first to start a mode, and right or double clicks discard the path. The nested xMesh restores
' the viewport's clipping planes after each of its draw passes.
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry
Imports devDept.Graphics
Imports mBuilder
Public Class xViewportLayout
    Inherits devDept.Eyeshot.ViewportLayout

#Region "Declarations"
    Dim PlanePoint1 As Point3D
    Dim PlanePoint2 As Point3D
    Dim PlanePoint3 As Point3D
    ''' <summary>
    ''' Working plane for every screen-to-world pick, which stays XY until SetPlane replaces it.
    ''' </summary>
    Dim CurrentPlane As Plane = Plane.XY
    Dim CurrentPoint As Point3D
    Dim FirstClick As Boolean = False
    ''' <summary>
    ''' Digitizing mode for the application, kept apart from Eyeshot's own ActionMode. DrawOverlay
    ''' draws nothing while it is None.
    ''' </summary>
    Public MBAction As ActionType = ActionType.None
    Public MBuilder As mBuilder
    ''' <summary>
    ''' World points picked on CurrentPlane, in click order. ActionInitialize, a right click and a
    ''' double click clear it.
    ''' </summary>
    Public PointList As New List(Of Point3D)
    Public lp As LinearPath
    ''' <summary>
    ''' Last mouse position seen by OnMouseMove, so DrawOverlay can re-project it on each repaint.
    ''' </summary>
    Private mouseLocation As Point
#End Region

    Sub New()
    End Sub

    Protected Overrides Sub OnHandleCreated(e As EventArgs)
        MyBase.OnHandleCreated(e)
    End Sub

    Protected Overrides Sub DrawViewport(ByVal data As DrawSceneParams)
        MyBase.DrawViewport(data)
    End Sub

    ''' <summary>
    ''' The three points build the plane that later mouse picks in OnMouseDown and DrawOverlay
    ''' project onto.
    ''' </summary>
    Public Sub SetPlane(ByVal p1 As Point3D, ByVal p2 As Point3D, ByVal p3 As Point3D)

        Me.PlanePoint1 = p1
        Me.PlanePoint2 = p2
        Me.PlanePoint3 = p3
        CurrentPlane = New Plane(p1, p2, p3)

    End Sub

#Region "Mouse stuff"

    Protected Overrides Sub OnMouseUp(e As MouseEventArgs)

        If Me.ToolBar.Contains(e.Location) Then
            MyBase.OnMouseUp(e)
        Else
            MyBase.OnMouseUp(e)
        End If


    End Sub

    Protected Overrides Sub OnMouseDown(e As MouseEventArgs)

        ' Clicks on the toolbar go straight to the base class and never add points.
        If Me.ToolBar.Contains(e.Location) Then
            MyBase.OnMouseDown(e)
            Exit Sub
        End If

        ' Points are added only when Eyeshot has no action of its own running, so orbit, zoom and
        ' similar actions do not drop points.
        If ActionMode = devDept.Eyeshot.actionType.None AndAlso e.Button = System.Windows.Forms.MouseButtons.Left Then

            Me.ScreenToPlane(e.Location, CurrentPlane, CurrentPoint)

            Me.PointList.Add(CurrentPoint)

            Select Case MBAction
                Case ActionType.None
                Case ActionType.DigitizeSurfacePoint
                    Dim p As Point3D = Nothing
                Case ActionType.MoveSurfacePoint
                Case ActionType.DeleteSurfacePoint
                Case ActionType.DigitizeAreaRectangle
                Case ActionType.DigitizeAreaPolygon
                Case ActionType.DigitizeAlignment
                Case ActionType.DigitizeSection
                    ' The section is built on the second click. MBAction then returns to None, so
                    ' later clicks no longer reach this case.
                    If PointList.Count = 2 Then
                        ' Picked coordinates are local, so adding MBuilder.X0 and Y0 gives the
                        ' stored coordinates. With X0 = 100, Y0 = 200 and picks (0, 0) and (3, 4),
                        ' the endpoints become (100, 200) and (103, 204).
                        Dim x1 As Double = CType(PointList(0), Point2D).X + MBuilder.X0
                        Dim y1 As Double = CType(PointList(0), Point2D).Y + MBuilder.Y0
                        Dim x2 As Double = CType(PointList(1), Point2D).X + MBuilder.X0
                        Dim y2 As Double = CType(PointList(1), Point2D).Y + MBuilder.Y0

                        MBuilder.Section.x1 = x1
                        MBuilder.Section.y1 = y1
                        MBuilder.Section.x2 = x2
                        MBuilder.Section.y2 = y2
                        ' The squared planar length is rooted only when it is positive, and
                        ' coincident points keep 0. In the example above d is 9 + 16 = 25, so
                        ' Station2 becomes 5.
                        Dim d As Double = (x2 - x1) * (x2 - x1) + (y2 - y1) * (y2 - y1)
                        If d > 0 Then
                            d = Math.Sqrt(d)
                        End If
                        MBuilder.Section.Station1 = 0
                        MBuilder.Section.Station2 = d
                        MBuilder.Section.Save()

                        ' The new mSection takes its id and name from the section just saved,
                        ' together with the same endpoints.
                        Dim ns As New mSection(MBuilder, MBuilder.Section.SectionId, MBuilder.Section.Section, x1, y1, 0, x2, y2, -40, 0, True)
                        ns.Add(Me, Nothing, "0", "1", Color.White, "", 1.0F)
                        MBAction = ActionType.None

                    End If

            End Select


        ElseIf e.Button = System.Windows.Forms.MouseButtons.Right Then

            ' A right click ends the current path whatever the mode. The list and the current
            ' point are emptied, and Invalidate repaints so the rubber band disappears.
            Me.ScreenToPlane(e.Location, CurrentPlane, CurrentPoint)

            Me.PointList.Add(CurrentPoint)
            PointList.Clear()
            CurrentPoint = Nothing
            Invalidate()



        End If

        MyBase.OnMouseDown(e)

    End Sub

    Protected Overrides Sub OnDoubleClick(e As EventArgs)

        ' A double click discards the path in the same way as a right click.
        Me.PointList.Add(CurrentPoint)
        PointList.Clear()
        CurrentPoint = Nothing
        Invalidate()
        MyBase.OnDoubleClick(e)

    End Sub

    Protected Overrides Sub OnMouseMove(e As MouseEventArgs)

        mouseLocation = e.Location

        ' Once a point exists and no Eyeshot action is running, the back buffer is repainted and
        ' swapped on each move, so DrawOverlay redraws the rubber band at the new mouse position.
        If CurrentPoint IsNot Nothing AndAlso ActionMode = devDept.Eyeshot.actionType.None AndAlso Not Me.ToolBar.Contains(e.Location) Then

            Me.PaintBackBuffer()
            Me.SwapBuffers()
            MyBase.OnMouseMove(e)
            Return

        End If


        MyBase.OnMouseMove(e)

    End Sub

    Protected Overrides Sub DrawOverlay(ByVal myParams As DrawSceneParams)

        If MBAction = ActionType.None Then Exit Sub

        ' CurrentPoint is recomputed from the stored mouse location on each repaint, so the
        ' preview follows the cursor.
        ScreenToPlane(mouseLocation, CurrentPlane, CurrentPoint)

        ' The lines are drawn one pixel wide with XOR blending. Both branches below turn XOR off
        ' again before text or base drawing.
        renderContext.SetLineSize(1, True, False)
        renderContext.EnableXOR(True)

        renderContext.SetState(CType(0, devDept.Graphics.depthStencilStateType))

        'draw current path
        lp = New LinearPath(Me.PointList)

        ' The path vertices are converted to screen coordinates and flattened to Z = 0, so the
        ' line strip is drawn in screen space.
        Dim screenPointList As New List(Of Point3D)
        For i As Integer = 0 To lp.Vertices.Length - 1
            screenPointList.Add(WorldToScreen(lp.Vertices(i)))
        Next
        For Each item In screenPointList
            item.Z = 0
        Next
        renderContext.DrawLineStrip(screenPointList.ToArray)


        Dim pointList2 As List(Of Point3D)
        ' The length check makes sure there is a last vertex to connect to the cursor.
        If ActionMode = devDept.Eyeshot.actionType.None AndAlso Not Me.ToolBar.Contains(mouseLocation) AndAlso lp.Vertices.Length > 0 Then
            pointList2 = New List(Of Point3D)

            pointList2.Add(WorldToScreen(lp.Vertices(lp.Vertices.Length - 1)))
            pointList2.Add(WorldToScreen(CurrentPoint))
            For Each item In pointList2
                item.Z = 0
            Next

            renderContext.DrawLines(pointList2.ToArray)
            renderContext.EnableXOR(False)
            ' Mouse Y grows downward, so Size.Height minus Y (plus 10) measures the label position
            ' from the bottom edge, a little above the cursor. The label shows the picked world
            ' coordinates to two decimals.
            DrawText(mouseLocation.X, Me.Size.Height - mouseLocation.Y + 10, "Current point: " & CType(CurrentPoint, Point2D).X.ToString("f2") & ", " & CType(CurrentPoint, Point2D).Y.ToString("f2") & ", " & CurrentPoint.Z.ToString("f2"), New Font("Tahoma", 8.25F), Color.Black, ContentAlignment.BottomLeft)
        Else
            renderContext.EnableXOR(False)
        End If



        MyBase.DrawOverlay(myParams)

    End Sub

#End Region
    ''' <summary>
    ''' Starts a digitizing mode with an empty path. Exceptions raised while switching modes are
    ''' caught and discarded.
    ''' </summary>
    Public Sub ActionInitialize(MBAction As ActionType)
        Try
            Me.MBAction = MBAction
            PointList.Clear()
            FirstClick = True

            Select Case MBAction
                Case ActionType.None
                    ActionMode = devDept.Eyeshot.actionType.None
                    Me.Cursor = Cursors.Default
                Case ActionType.RotateToFace
                    ' RotateToFace, ZoomSelected and InfoPoint all pass the same numeric action
                    ' mode to Eyeshot.
                    ActionMode = CType(6, devDept.Eyeshot.actionType)
                Case ActionType.ZoomSelected
                    ActionMode = CType(6, devDept.Eyeshot.actionType)
                Case ActionType.InfoPoint
                    ActionMode = CType(6, devDept.Eyeshot.actionType)
                Case ActionType.InfoSelected
                ' These cases change nothing beyond the reset above. Only DigitizeSection turns
                ' off Eyeshot's action and shows a cross cursor.
                Case ActionType.DigitizeSurfacePoint
                Case ActionType.DigitizeAreaRectangle
                Case ActionType.DigitizeAreaPolygon
                Case ActionType.DigitizeAlignment
                Case ActionType.DigitizeSection
                    ActionMode = devDept.Eyeshot.actionType.None
                    Cursor = Cursors.Cross
            End Select

        Catch ex As Exception
        End Try

    End Sub

    ' by applying the new xMesh all meshes in scene will auto-adjust the clipping planes
    Public Class xMesh
        Inherits Mesh
        Public vp As devDept.Eyeshot.ViewportLayout
        ''' <summary>
        ''' The mesh data is copied from another mesh by the base constructor. The viewport is kept
        ''' so Post can reach its render context and its six clipping planes.
        ''' </summary>
        Sub New(ByVal vp As devDept.Eyeshot.ViewportLayout, ByVal other As Mesh)
            MyBase.New(other)
            Me.vp = vp
        End Sub
        ''' <summary>
        ''' Each draw override wraps the base call between Pre and Post, so the clipping planes are
        ''' restored after every kind of pass.
        ''' </summary>
        Protected Overrides Sub DrawEdges(data As devDept.Eyeshot.DrawParams)
            Pre()
            MyBase.DrawEdges(data)
            Post()
        End Sub
        Protected Overrides Sub DrawForShadow(data As devDept.Eyeshot.RenderParams)
            Pre()
            MyBase.DrawForShadow(data)
            Post()
        End Sub

        Protected Overrides Sub DrawSilhouettes(ByVal data As devDept.Eyeshot.DrawSilhouettesParams)
            Pre()
            MyBase.DrawSilhouettes(data)
            Post()
        End Sub
        Protected Overrides Sub Render(ByVal data As devDept.Eyeshot.RenderParams)
            Pre()
            MyBase.Render(data)
            Post()
        End Sub
        Protected Overrides Sub Draw(ByVal data As devDept.Eyeshot.DrawParams)
            Pre()
            MyBase.Draw(data)
            Post()
        End Sub

        Protected Overrides Sub DrawIsocurves(data As devDept.Eyeshot.DrawParams)

            Pre()
            MyBase.DrawIsocurves(data)
            Post()

        End Sub

        Private Sub Pre()
        End Sub
        Private Sub Post()
            ' after drawing mesh, re-set the clipping planes so as to be available for other entities in the next pass.
            vp.renderContext.ProcessClippingPlanesVisibility({vp.ClippingPlane1, vp.ClippingPlane2, vp.ClippingPlane3, vp.ClippingPlane4, vp.ClippingPlane5, vp.ClippingPlane6}, True)
        End Sub
    End Class

End Class
