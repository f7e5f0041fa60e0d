' Extends the Eyeshot Model with interactive digitizing driven by MBAction. ActionInitialize picks
' the action, clears PointList and sets the viewport's ActionMode and cursor. Left clicks are then
' projected onto CurrentPlane and collected in PointList. Once enough points exist for a section
' line or construction quad, OnMouseDown stores offset coordinates in MBuilder records, saves
' them, adds preview geometry and resets MBAction. OnMouseMove and DrawOverlay draw a rubber-band
' path to the cursor with a coordinate readout, and right clicks or double clicks discard the
' collected points. The nested xMesh re-applies the model's clipping planes after each of its draw
' passes.
Imports System.Drawing
Imports System.Windows.Forms
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Environment
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry
Imports devDept.Graphics

Public Class xModel
    Inherits Model
    Private P1 As Point3D
    Private P2 As Point3D
    Private P3 As Point3D
    ''' <summary>
    ''' Every click and cursor position is projected onto this plane. It starts as XY and changes
    ''' only through SetPlane.
    ''' </summary>
    Private CurrentPlane As Plane = Plane.XY
    ''' <summary>
    ''' Last projected point. DrawOverlay overwrites it each frame from mouseLocation, and while it
    ''' is Nothing OnMouseMove doesn't repaint.
    ''' </summary>
    Private CurrentPoint As Point3D
    Private FirstClick As Boolean = False
    Public MBAction As mBuilder.ActionType = mBuilder.ActionType.None
    Public MBuilder As mBuilder
    ''' <summary>
    ''' Clicked points in viewport coordinates; MBuilder.X0 and Y0 are added only when they are
    ''' stored in MBuilder records.
    ''' </summary>
    Public PointList As New List(Of Point3D)
    Public lp As LinearPath
    ''' <summary>
    ''' Kept because DrawOverlay receives no mouse position of its own.
    ''' </summary>
    Private mouseLocation As System.Drawing.Point

    Public Sub New()

    End Sub

    Protected Overrides Sub OnHandleCreated(ByVal e As EventArgs)
        MyBase.OnHandleCreated(e)
    End Sub

    Protected Overrides Sub DrawViewport(ByVal data As DrawSceneParams)
        MyBase.DrawViewport(data)
    End Sub

    ''' <summary>
    ''' Stores the three points and replaces CurrentPlane, which moves where later clicks and the
    ''' cursor readout land.
    ''' </summary>
    Public Sub SetPlane(p1 As Point3D, p2 As Point3D, p3 As Point3D)
        Me.P1 = p1
        Me.P2 = p2
        Me.P3 = p3
        CurrentPlane = New Plane(p1, p2, p3)
    End Sub

    ''' <summary>
    ''' Both paths forward to the base handler, and exceptions are swallowed.
    ''' </summary>
    Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
        Try
            If ToolBar.Contains(e.Location) Then
                MyBase.OnMouseUp(e)
                Exit Sub
            End If

            MyBase.OnMouseUp(e)
        Catch ex As Exception

        End Try
    End Sub

    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
        Try
            ' Clicks on the toolbar go only to the base handler and never add points.
            If ToolBar.Contains(e.Location) Then
                MyBase.OnMouseDown(e)
                Exit Sub
            End If
            ' Runs only while no built-in Eyeshot action is active. The point is added before
            ' MBAction is checked, so clicks also accumulate when MBAction is None.
            If Me.ActionMode = actionType.None AndAlso e.Button = MouseButtons.Left Then
                ScreenToPlane(e.Location, CurrentPlane, CurrentPoint)
                PointList.Add(CurrentPoint)
                Select Case MBAction
                    Case mBuilder.ActionType.None
                    Case mBuilder.ActionType.DigitizeSurfacePoint

                        Dim PivotPoint As Point3D = Nothing

                    Case mBuilder.ActionType.MoveSurfacePoint

                    Case mBuilder.ActionType.DeleteSurfacePoint

                    Case mBuilder.ActionType.DigitizeAreaRectangle

                    Case mBuilder.ActionType.DigitizeAreaPolygon

                    Case mBuilder.ActionType.DigitizeAlignment

                    Case mBuilder.ActionType.DigitizeSectionLine
                        If PointList.Count = 2 Then
                            Dim x1, y1, x2, y2 As Double
                            ' Viewport coordinates are shifted by MBuilder.X0 and Y0; a click at
                            ' (10, 5) with X0 1000 and Y0 2000 becomes (1010, 2005).
                            x1 = PointList(0).X + MBuilder.X0
                            y1 = PointList(0).Y + MBuilder.Y0
                            x2 = PointList(1).X + MBuilder.X0
                            y2 = PointList(1).Y + MBuilder.Y0

                            MBuilder.Section.x1 = x1
                            MBuilder.Section.y1 = y1
                            MBuilder.Section.x2 = x2
                            MBuilder.Section.y2 = y2
                            ' Station2 is the plan length, so points (0,0) and (3,4) give stations
                            ' 0 and 5.
                            Dim xLength As Double = (x2 - x1) * (x2 - x1) + (y2 - y1) * (y2 - y1)
                            If xLength > 0 Then xLength = Math.Sqrt(xLength)
                            MBuilder.Section.Station1 = 0
                            MBuilder.Section.Station2 = xLength
                            MBuilder.Section.Save()
                            ' The preview section uses the shifted coordinates, with z from 0 down
                            ' to -40 and Distance 0. Add then draws its quad on layer '1' in
                            ' white, with intersections on layer '0'.
                            Dim xSection As New mSection(MBuilder, MBuilder.Section.SectionId, MBuilder.Section.SectionName, x1, y1, 0, x2, y2, -40, 0, True)
                            xSection.Add(Me, Nothing, CStr(0), CStr(1), Color.White, "", 1.0F)
                            ' Resetting MBAction stops further sections. PointList is left as is
                            ' until the next ActionInitialize, right click or double click clears
                            ' it.
                            MBAction = mBuilder.ActionType.None

                        End If

                    Case mBuilder.ActionType.DigitizeSectionPolyLine

                    Case mBuilder.ActionType.DigitizeConstructionQuad
                        ' Four clicks define the quad. Every Z is stored as 0 before the record is
                        ' saved and drawn on layer Constructions.
                        If PointList.Count = 4 Then
                            MBuilder.Construction.X1 = PointList(0).X + MBuilder.X0
                            MBuilder.Construction.Y1 = PointList(0).Y + MBuilder.Y0
                            MBuilder.Construction.Z1 = 0
                            MBuilder.Construction.X2 = PointList(1).X + MBuilder.X0
                            MBuilder.Construction.Y2 = PointList(1).Y + MBuilder.Y0
                            MBuilder.Construction.Z2 = 0
                            MBuilder.Construction.X3 = PointList(2).X + MBuilder.X0
                            MBuilder.Construction.Y3 = PointList(2).Y + MBuilder.Y0
                            MBuilder.Construction.Z3 = 0
                            MBuilder.Construction.X4 = PointList(3).X + MBuilder.X0
                            MBuilder.Construction.Y4 = PointList(3).Y + MBuilder.Y0
                            MBuilder.Construction.Z4 = 0
                            MBuilder.Construction.Save()
                            Dim xConstructionQuad As New mConstruction(MBuilder, MBuilder.Construction)
                            xConstructionQuad.Add(Me, Nothing, "Constructions", 0, 0, 0)
                            MBAction = mBuilder.ActionType.None

                        End If

                End Select
            ElseIf e.Button = MouseButtons.Right Then
                ' A right click ends digitizing and isn't gated by ActionMode: the point is added
                ' and the list is then cleared. MBAction stays as it was, and Invalidate redraws
                ' without the collected path.
                ScreenToPlane(e.Location, CurrentPlane, CurrentPoint)
                PointList.Add(CurrentPoint)
                Select Case MBAction
                    Case mBuilder.ActionType.DigitizeSectionPolyLine

                End Select
                PointList.Clear()

                CurrentPoint = Nothing

                Invalidate()

            End If
            MyBase.OnMouseDown(e)
        Catch ex As Exception

        Finally
        End Try

    End Sub

    ''' <summary>
    ''' Windows Forms raises the second MouseDown before DoubleClick, so that click has already been
    ''' handled here; the list and CurrentPoint are then cleared as for a right click.
    ''' </summary>
    Protected Overrides Sub OnDoubleClick(ByVal e As EventArgs)
        PointList.Add(CurrentPoint)
        PointList.Clear()

        CurrentPoint = Nothing

        Invalidate()
        MyBase.OnDoubleClick(e)
    End Sub

    Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
        mouseLocation = e.Location
        ' Repaints at once while a point exists, no built-in action runs and the cursor is off the
        ' toolbar, so the rubber band drawn in DrawOverlay tracks the mouse.
        If CurrentPoint IsNot Nothing AndAlso Me.ActionMode = actionType.None AndAlso Not ToolBar.Contains(e.Location) Then
            PaintBackBuffer()
            SwapBuffers()
        End If
        MyBase.OnMouseMove(e)
    End Sub

    Protected Overrides Sub DrawOverlay(myParams As DrawSceneParams)
        ' Nothing extra is drawn unless a builder action is active.
        If MBAction = mBuilder.ActionType.None Then Exit Sub
        ScreenToPlane(mouseLocation, CurrentPlane, CurrentPoint)
        renderContext.SetLineSize(1.0F, True, False)
        ' XOR drawing with no depth test keeps the lines visible over any geometry.
        renderContext.EnableXOR(True)

        renderContext.SetState(depthStencilStateType.None)

        lp = New LinearPath(PointList)

        Dim screenPoints As New List(Of Point3D)
        For i As Integer = 0 To lp.Vertices.Length - 1
            screenPoints.Add(WorldToScreen(lp.Vertices(i)))
        Next
        ' Point3D is a reference type, so setting p.Z flattens the listed screen points in place.
        For Each p In screenPoints
            p.Z = 0
        Next
        renderContext.DrawLineStrip(screenPoints.ToArray())

        ' The segment from the last collected point to the cursor needs at least one point.
        If Me.ActionMode = actionType.None AndAlso Not ToolBar.Contains(mouseLocation) AndAlso lp.Vertices.Length > 0 Then
            Try
                Dim screenPoints2 As New List(Of Point3D)
                screenPoints2.Add(WorldToScreen(lp.Vertices(lp.Vertices.Length - 1)))
                screenPoints2.Add(WorldToScreen(CurrentPoint))
                For Each p In screenPoints2
                    p.Z = 0
                Next
                renderContext.DrawLines(screenPoints2.ToArray())
                renderContext.EnableXOR(False)

                ' The y value counts from the bottom of the viewport: with height 600 and mouse y
                ' 100, the text sits at 510, which is 10 pixels above the cursor.
                DrawText(mouseLocation.X, Me.Size.Height - mouseLocation.Y + 10, "Current point: " + CurrentPoint.X.ToString("f2") + ", " + CurrentPoint.Y.ToString("f2") + ", " + CurrentPoint.Z.ToString("f2"), New Font("Tahoma", 8.25F), Color.Black, ContentAlignment.BottomLeft)

            Catch ex As Exception

            End Try
        Else
            renderContext.EnableXOR(False)
        End If

        MyBase.DrawOverlay(myParams)
    End Sub

    ''' <summary>
    ''' Besides storing the action and clearing points, maps the action to a viewport ActionMode:
    ''' pick selection for rotate, zoom and info point, and no mode with a cross cursor for the
    ''' listed digitizing actions. Visual Basic cases don't fall through, so InfoSelected,
    ''' DigitizeSurfacePoint, DigitizeAreaRectangle, DigitizeAreaPolygon, DigitizeAlignment and any
    ''' unlisted action keep the previous ActionMode and cursor.
    ''' </summary>
    Public Sub ActionInitialize(MBAction As mBuilder.ActionType)
        Try
            Me.MBAction = MBAction
            PointList.Clear()
            FirstClick = True
            Select Case MBAction
                Case mBuilder.ActionType.None
                    ActionMode = actionType.None
                    Cursor = Cursors.Default
                Case mBuilder.ActionType.RotateToFace
                    ActionMode = actionType.SelectVisibleByPick
                Case mBuilder.ActionType.ZoomSelected
                    ActionMode = actionType.SelectVisibleByPick
                Case mBuilder.ActionType.InfoPoint
                    ActionMode = actionType.SelectVisibleByPick
                Case mBuilder.ActionType.InfoSelected
                Case mBuilder.ActionType.DigitizeSurfacePoint
                Case mBuilder.ActionType.DigitizeAreaRectangle
                Case mBuilder.ActionType.DigitizeAreaPolygon
                Case mBuilder.ActionType.DigitizeAlignment
                Case mBuilder.ActionType.DigitizeSectionLine
                    ActionMode = actionType.None
                    Cursor = Cursors.Cross
                Case mBuilder.ActionType.DigitizeSectionPolyLine
                    ActionMode = actionType.None
                    Cursor = Cursors.Cross
                Case mBuilder.ActionType.DigitizeConstructionPoint
                    ActionMode = actionType.None
                    Cursor = Cursors.Cross
                Case mBuilder.ActionType.DigitizeConstructionLine
                    ActionMode = actionType.None
                    Cursor = Cursors.Cross
                Case mBuilder.ActionType.DigitizeConstructionPolyLine
                    ActionMode = actionType.None
                    Cursor = Cursors.Cross
                Case mBuilder.ActionType.DigitizeConstructionRectangle
                    ActionMode = actionType.None
                    Cursor = Cursors.Cross
                Case mBuilder.ActionType.DigitizeConstructionQuad
                    ActionMode = actionType.None
                    Cursor = Cursors.Cross
                Case mBuilder.ActionType.DigitizeConstructionPolygon
                    ActionMode = actionType.None
                    Cursor = Cursors.Cross
            End Select

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Copies an existing Mesh and, after each drawing pass, hands the six clipping planes of its
    ''' model M to the render context; Pre does nothing.
    ''' </summary>
    Public Class xMesh
        Inherits Mesh
        Public M As devDept.Eyeshot.Model

        Public Sub New(M As devDept.Eyeshot.Model, other As Mesh)
            MyBase.New(other)
            Me.M = M
        End Sub

        Protected Overrides Sub DrawEdges(data As DrawParams)
            Pre()
            MyBase.DrawEdges(data)
            Post()
        End Sub

        Protected Overrides Sub DrawForShadow(data As RenderParams)
            Pre()
            MyBase.DrawForShadow(data)
            Post()
        End Sub

        Protected Overrides Sub DrawSilhouettes(data As DrawSilhouettesParams)
            Pre()
            MyBase.DrawSilhouettes(data)
            Post()
        End Sub

        Protected Overrides Sub Render(data As RenderParams)
            Pre()
            MyBase.Render(data)
            Post()
        End Sub

        Protected Overrides Sub Draw(data As DrawParams)
            Pre()
            MyBase.Draw(data)
            Post()
        End Sub

        Protected Overrides Sub DrawIsocurves(data As DrawParams)
            Pre()
            MyBase.DrawIsocurves(data)
            Post()
        End Sub

        Private Sub Pre()
        End Sub

        Private Sub Post()
            ' The planes go in order from ClippingPlane1 to ClippingPlane6, and
            ' mSection.ZoomToSection sets the first two.
            M.renderContext.ProcessClippingPlanesVisibility(New ClippingPlaneBase() {M.ClippingPlane1, M.ClippingPlane2, M.ClippingPlane3, M.ClippingPlane4, M.ClippingPlane5, M.ClippingPlane6}, True)
        End Sub

    End Class

End Class
