' Option Compare Text makes string comparisons in this file, such as Filename = "", ignore case.
' The Reload methods rebuild and repaint the drawing at different depths. Reload reuses the
' existing Draw object, ReloadDesignTree refreshes only the drawing objects and the design tree,
' ReloadData also reloads parameters and data, and ReloadAll constructs a new Draw for the same
' DrawingId. All of them use Draw.IsWorking as a re-entry guard and restore the previous DrawGDI
' page after the rebuild. They share the form's scale, grid, arrange and map fields: SetScales
' pushes these fields into the main form's dropdowns, and GetScales reads them back.
Option Compare Text

Imports System.IO
Imports DrawUtilities2.Draw
Imports LogUtilities
Imports MetaDataUtilities2
Imports SystemUtilities2
Imports DBUtilities
Imports Utilities.Strings
Imports TelerikData
Imports Telerik.WinControls.UI
Imports Telerik.WinControls

Partial Public Class FormDraw
    Inherits Telerik.WinControls.UI.RadForm

    ' Connects

    ' Setup

    ' Drawing things

    ' Form things

    ' Controls

    Public Sub Reload()
        ' Any exception during the rebuild is shown in a message box and is not rethrown to the
        ' caller.
        Try
            ' The stopwatch covers the whole rebuild and feeds the "Finished in" status text at
            ' the end.
            Dim MyTimer = Diagnostics.Stopwatch.StartNew

            Dim DocumentMajorTree As Object                     ' Reload data and redraw
            Dim ScreenResolution As Single = 1
            Dim AutoSize As Boolean = False

            ' Without a Draw object there is nothing to partially rebuild, so the full path in
            ' ReloadAll runs instead.
            If IsNothing(Draw) Then
                ReloadAll()
            Else
                ' The guard makes nested calls return at once. For example, Application.DoEvents
                ' below can run UI events that call Reload again while the first rebuild is still
                ' running.
                If Draw.IsWorking Then Exit Sub
                Draw.IsWorking = True

                ' Page and zoom are captured now because DrawGDI is replaced further down, and
                ' these values are reapplied to the new instance.
                Dim Page As Integer = DrawGDI.Page
                ScreenResolution = DrawGDI.Scale
                ' GetScales copies the dropdown values into the form fields. It returns True only
                ' when the horizontal or vertical scale changed, and that result later decides
                ' between Fit and restoring the old zoom.
                AutoSize = GetScales() ' 1

                Draw.Load(HorzScale, HorzMajorGridInterval, HorzMinorGridInterval, VertScale, VertMajorGridInterval, VertMinorGridInterval) ' 2
                Draw.BlackAndWhite = BlackAndWhite
                If Not IsNothing(Draw.sDrawArea) Then
                    ' When the primary axis is vertical, the frame fits its height only in
                    ' single-page view: MultiPageView True gives FitHeight False.
                    If Draw.sDrawArea.PrimaryAxisDirection = AxisDirection.Vertical Then Draw.DRawFrame.FitHeight = Not MultiPageView
                End If

                ' The form's auto-arrange distance and flag go to every section, and the map
                ' toggle goes to every map, in every area before the drawing is sized.
                With Draw ' 3
                    For Each da As DrawUtilities2.DrawArea In Draw.DRawAreas
                        For Each ds As DrawUtilities2.DrawSection In da.DrawSections
                            ds.AutoArrangeDistance = AutoArrangeDistance
                            ds.AutoArrange = AutoArrange
                        Next


                        For Each dx As DrawUtilities2.DrawMap In da.DrawMaps
                            dx.Active = DisplayMap
                        Next
                    Next
                End With

                ' The order is Size, then Create, then LoadDrawingObject. Setup is assigned before
                ' Create and assigned again after the drawing objects load.
                Draw.Size()

                Draw.Setup = Setup
                Draw.Create() ' 4

                ' DoEvents lets the status text repaint before the long object load begins.
                cFormMain.Msg.Text = "Loading Drawing Objects ..."
                Application.DoEvents()
                Draw.LoadDrawingObject()
                Draw.Setup = Setup

                ' The selected design-tree value is saved so the same node can be reselected after
                ' the tree is rebuilt. A node must be selected here; otherwise the resulting
                ' exception goes to the Catch.
                DocumentMajorTree = DesignTreeView.SelectedNode.Value

                LoadDesignTree() ' 5
                ' FindNode gives Nothing when the saved value no longer exists in the rebuilt
                ' tree, and then no node is selected.
                Dim N As RadTreeNode = FindNode(DesignTreeView, DocumentMajorTree)
                If Not IsNothing(N) Then
                    N.Selected = True
                End If

                ' A new renderer is built from the regenerated document. The old page is kept only
                ' if it still exists: page 3 with a new 2-page document falls back to page 1.
                DrawGDI = New DrawUtilities2.DrawGDI(cFormMain, Draw.Doc)
                If Page <= DrawGDI.Pages Then
                    DrawGDI.Page = Page
                Else
                    DrawGDI.Page = 1
                End If


                LoadDocumentTree()

                ' The window title comes from FindName applied to Filename, with nz falling back
                ' to Draw.Drawing.
                Me.Text = FindName(nz(Filename, Draw.Drawing))

                ' The current page is rendered through the picture box's Graphics into a metafile,
                ' which then becomes PDraw's image.
                Dim G As Graphics = PDraw.CreateGraphics
                Dim Metafile As Imaging.Metafile = DrawGDI.Screen(G)
                PDraw.Image = Metafile

                ' If a scale changed, Fit recomputes the zoom. Otherwise the zoom captured from
                ' the old DrawGDI is restored.
                If AutoSize Then
                    Fit()
                Else
                    DrawGDI.Scale = ScreenResolution
                End If

                ' The guard is cleared only after the repaint, so reload requests made during
                ' rendering are ignored.
                Draw.IsWorking = False
                DrawingWindow.Select()
                RadDock.ActivateWindow(DrawingWindow)
                MyTimer.Stop()
                cFormMain.Msg.Text = "Finished in " & Format(MyTimer.ElapsedMilliseconds / 1000, "0.000") & " seconds"
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' This is a lighter refresh. It reloads scales and drawing objects and rebuilds the design
    ''' tree, but does not call GetScales, Size or Create, build a new DrawGDI, or repaint. It uses
    ''' whatever scale values the fields already hold.
    ''' </summary>
    Public Sub ReloadDesignTree()
        Try
            Dim MyTimer = Diagnostics.Stopwatch.StartNew

            Dim DocumentMajorTree As Object                     ' Reload data and redraw

            If IsNothing(Draw) Then
                ReloadAll()
            Else
                If Draw.IsWorking Then Exit Sub
                Draw.IsWorking = True
                Draw.Load(HorzScale, HorzMajorGridInterval, HorzMinorGridInterval, VertScale, VertMajorGridInterval, VertMinorGridInterval) ' 2
                Draw.BlackAndWhite = BlackAndWhite

                Draw.Setup = Setup

                cFormMain.Msg.Text = "Loading Drawing Objects ..."
                Application.DoEvents()
                Draw.LoadDrawingObject()
                Draw.Setup = Setup

                DocumentMajorTree = DesignTreeView.SelectedNode.Value

                LoadDesignTree() ' 5
                Dim N As RadTreeNode = FindNode(DesignTreeView, DocumentMajorTree)
                If Not IsNothing(N) Then
                    N.Selected = True
                End If


                Me.Text = FindName(nz(Filename, Draw.Drawing))

                Draw.IsWorking = False
                MyTimer.Stop()
                cFormMain.Msg.Text = "Finished in " & Format(MyTimer.ElapsedMilliseconds / 1000, "0.000") & " seconds"
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' This refresh re-reads parameters and data. When no Draw object exists, it instead opens
    ''' DrawGDI directly from Filename.
    ''' </summary>
    Public Sub ReloadData()
        Try
            Dim page As Integer                                 ' Reload data and redraw
            Dim AutoSize As Boolean = False

            Dim MyTimer = Diagnostics.Stopwatch.StartNew

            ' The page is read before Draw is checked, so DrawGDI must already exist when this is
            ' called.
            page = DrawGDI.Page

            If IsNothing(Draw) Then
                ' With neither a Draw object nor a file name there is nothing to show, and the
                ' method exits without a status message.
                If Filename = "" Then Exit Sub
                DrawGDI = New DrawUtilities2.DrawGDI(cFormMain, Filename)
                Me.Text = FindName(Filename)
            Else
                If Draw.IsWorking Then Exit Sub
                Draw.IsWorking = True
                ' The drawing's parameters are handed to FormParameters and their values collected
                ' before LoadData runs.
                FormParameters.Parameters = Draw.Parameters
                FormParameters.GetValues(999)
                Draw.LoadData(Nothing, Nothing)
                ' The scales are read from the dropdowns after the data load and applied through
                ' LoadScales rather than Load.
                AutoSize = GetScales()
                Draw.LoadScales(HorzScale, HorzMajorGridInterval, HorzMinorGridInterval, VertScale, VertMajorGridInterval, VertMinorGridInterval)
                Draw.BlackAndWhite = BlackAndWhite
                If Not IsNothing(Draw.sDrawArea) Then
                    If Draw.sDrawArea.PrimaryAxisDirection = AxisDirection.Vertical Then Draw.DRawFrame.FitHeight = Not MultiPageView
                End If

                With Draw ' 3
                    For Each da As DrawUtilities2.DrawArea In Draw.DRawAreas
                        For Each ds As DrawUtilities2.DrawSection In da.DrawSections
                            ds.AutoArrangeDistance = AutoArrangeDistance
                            ds.AutoArrange = AutoArrange
                        Next
                        For Each dx As DrawUtilities2.DrawMap In da.DrawMaps
                            dx.Active = DisplayMap
                        Next
                    Next
                End With

                Draw.Size()
                Draw.Create()
                Draw.LoadDrawingObject()
                Draw.Setup = Setup
                DrawGDI = New DrawUtilities2.DrawGDI(cFormMain, Draw.Doc)
                Me.Text = FindName(nz(Filename, Draw.Drawing))
            End If

            ' This page restore serves both branches, including a DrawGDI opened straight from a
            ' file.
            If page <= DrawGDI.Pages Then
                DrawGDI.Page = page
            Else
                DrawGDI.Page = 1
            End If

            LoadDocumentTree()

            Dim G As Graphics = PDraw.CreateGraphics
            Dim Metafile As Imaging.Metafile = DrawGDI.Screen(G)
            PDraw.Image = Metafile
            ' Only the Draw branch set IsWorking, so the flag is reset only when Draw exists.
            If Not IsNothing(Draw) Then Draw.IsWorking = False

            DrawingWindow.Select()
            RadDock.ActivateWindow(DrawingWindow)
            MyTimer.Stop()
            cFormMain.Msg.Text = "Finished in " & Format(MyTimer.ElapsedMilliseconds / 1000, "0.000") & " seconds"
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try


    End Sub

    ''' <summary>
    ''' This is the deepest refresh: a new Draw is built for the current DrawingId, so nothing from
    ''' the previous object's state carries over beyond what is passed in.
    ''' </summary>
    Public Sub ReloadAll()
        Try
            Dim page As Integer                                 ' Reload data and redraw
            Dim DocumentMajorTree As Object
            Dim ScreenResolution As Single = 1

            Dim MyTimer = Diagnostics.Stopwatch.StartNew

            page = DrawGDI.Page
            ScreenResolution = DrawGDI.Scale
            ' The scales are collected before the new Draw is constructed because the constructor
            ' takes them as arguments.
            GetScales()

            If IsNothing(Draw) Then
                If Filename = "" Then Exit Sub
                DrawGDI = New DrawUtilities2.DrawGDI(cFormMain, Filename)
                Me.Text = FindName(Filename)
            Else
                ' The guard is checked on the old instance. The new instance is flagged right
                ' after it replaces the old one.
                If Draw.IsWorking Then Exit Sub
                ' Every scale and grid field goes to the constructor, and the new object loads its
                ' data from ConnectData and the database list.
                Draw = New DrawUtilities2.Draw(Sys, cFormMain, ConnectData, DBSettings.DBList, Draw.DrawingId, HorzScale, HorzMajorGridInterval, HorzMinorGridInterval, VertScale, VertMajorGridInterval, VertMinorGridInterval, "", "", "", "", "", "", "", "", "")
                Draw.IsWorking = True
                FormParameters.Parameters = Draw.Parameters
                FormParameters.GetValues(999)
                Draw.LoadData(Nothing, Nothing)
                Draw.BlackAndWhite = BlackAndWhite
                Draw.Setup = Setup

                With Draw ' 3
                    For Each da As DrawUtilities2.DrawArea In Draw.DRawAreas
                        For Each ds As DrawUtilities2.DrawSection In da.DrawSections
                            ds.AutoArrangeDistance = AutoArrangeDistance
                            ds.AutoArrange = AutoArrange
                        Next
                        For Each dx As DrawUtilities2.DrawMap In da.DrawMaps
                            dx.Active = DisplayMap
                        Next
                    Next
                End With

                Draw.Size()
                Draw.Create()
                Draw.LoadDrawingObject()
                Draw.Setup = Setup

                ' Same precondition as in Reload: a design-tree node must be selected before the
                ' tree is rebuilt.
                DocumentMajorTree = DesignTreeView.SelectedNode.Value

                LoadDesignTree()

                Dim N As RadTreeNode = FindNode(DesignTreeView, DocumentMajorTree)
                If Not IsNothing(N) Then
                    N.Selected = True
                End If

                DrawGDI = New DrawUtilities2.DrawGDI(cFormMain, Draw.Doc)
                Me.Text = FindName(nz(Filename, Draw.Drawing))
            End If

            If page <= DrawGDI.Pages Then
                DrawGDI.Page = page
            Else
                DrawGDI.Page = 1
            End If

            LoadDocumentTree()

            Dim G As Graphics = PDraw.CreateGraphics
            Dim Metafile As Imaging.Metafile = DrawGDI.Screen(G)
            PDraw.Image = Metafile

            ' Unlike Reload, the old zoom is always restored here and Fit is never called.
            DrawGDI.Scale = ScreenResolution

            ' The flag is cleared only on the Draw path, because the file-only path never set it.
            If Not IsNothing(Draw) Then Draw.IsWorking = False

            DrawingWindow.Select()
            RadDock.ActivateWindow(DrawingWindow)
            MyTimer.Stop()
            cFormMain.Msg.Text = "Finished in " & Format(MyTimer.ElapsedMilliseconds / 1000, "0.000") & " seconds"

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try


    End Sub


    ''' <summary>
    ''' SetScales shows the drawing's scale and grid values in the main form's dropdowns. Field
    ''' values that are not positive are replaced by the Draw object's defaults.
    ''' </summary>
    Public Sub SetScales()
        Try
            ' All six lists get Tag "Freeze" while their selections change in code. At the end
            ' only the two scale lists get their Tag cleared; the four grid lists keep "Freeze".
            cFormMain.DrawingHorzScaleDropDownList.Tag = "Freeze"
            cFormMain.DrawingHorzMajorGridIntervalDropDownList.Tag = "Freeze"
            cFormMain.DrawingHorzMinorGridIntervalDropDownList.Tag = "Freeze"
            cFormMain.DrawingVertScaleDropDownList.Tag = "Freeze"
            cFormMain.DrawingVertMajorGridIntervalDropDownList.Tag = "Freeze"
            cFormMain.DrawingVertMinorGridIntervalDropDownList.Tag = "Freeze"
            ' Each list is first reset to its first entry and then overridden where a value is
            ' available.
            cFormMain.DrawingHorzScaleDropDownList.SelectedIndex = 0
            cFormMain.DrawingVertScaleDropDownList.SelectedIndex = 0
            cFormMain.DrawingHorzMajorGridIntervalDropDownList.SelectedIndex = 0
            cFormMain.DrawingHorzMinorGridIntervalDropDownList.SelectedIndex = 0
            cFormMain.DrawingVertMajorGridIntervalDropDownList.SelectedIndex = 0
            cFormMain.DrawingVertMinorGridIntervalDropDownList.SelectedIndex = 0
            If Not IsNothing(Draw) Then
                ' A non-positive field takes the drawing's own value. For example, HorzScale 0
                ' becomes Draw.HorzScale, while a positive value is kept.
                If HorzScale <= 0 Then HorzScale = Draw.HorzScale
                If HorzMajorGridInterval <= 0 Then HorzMajorGridInterval = Draw.HorzMajorGridInterval
                If HorzMinorGridInterval <= 0 Then HorzMinorGridInterval = Draw.HorzMinorGridInterval

                If Not IsNothing(HorzScale) Then cFormMain.DrawingHorzScaleDropDownList.SelectedValue = CSng(HorzScale)
                ' The horizontal scale and grid lists are enabled only when the drawing requires a
                ' horizontal scale.
                cFormMain.DrawingHorzScaleDropDownList.Enabled = Draw.HorzScaleRequired
                If Not IsNothing(HorzMajorGridInterval) Then cFormMain.DrawingHorzMajorGridIntervalDropDownList.SelectedValue = HorzMajorGridInterval
                cFormMain.DrawingHorzMajorGridIntervalDropDownList.Enabled = Draw.HorzScaleRequired
                If Not IsNothing(HorzMinorGridInterval) Then cFormMain.DrawingHorzMinorGridIntervalDropDownList.SelectedValue = HorzMinorGridInterval
                cFormMain.DrawingHorzMinorGridIntervalDropDownList.Enabled = Draw.HorzScaleRequired


                ' This applies the same default-and-enable rule to the vertical axis, using
                ' VertScaleRequired.
                If VertScale <= 0 Then VertScale = Draw.VertScale
                If VertMajorGridInterval <= 0 Then VertMajorGridInterval = Draw.VertMajorGridInterval
                If VertMinorGridInterval <= 0 Then VertMinorGridInterval = Draw.VertMinorGridInterval

                If Not IsNothing(VertScale) Then cFormMain.DrawingVertScaleDropDownList.SelectedValue = CSng(VertScale)
                cFormMain.DrawingVertScaleDropDownList.Enabled = Draw.VertScaleRequired
                If Not IsNothing(VertMajorGridInterval) Then cFormMain.DrawingVertMajorGridIntervalDropDownList.SelectedValue = VertMajorGridInterval
                cFormMain.DrawingVertMajorGridIntervalDropDownList.Enabled = Draw.VertScaleRequired
                If Not IsNothing(VertMinorGridInterval) Then cFormMain.DrawingVertMinorGridIntervalDropDownList.SelectedValue = VertMinorGridInterval
                cFormMain.DrawingVertMinorGridIntervalDropDownList.Enabled = Draw.VertScaleRequired

                ' These controls start disabled and are enabled only if some area has at least one
                ' section or map. With several maps, the checkbox ends up showing the last map's
                ' Active value.
                cFormMain.DrawingAutoArrangeDistanceDropDownList.Enabled = False
                cFormMain.DrawingAutoArrange.Enabled = False
                cFormMain.DrawingDisplayMap.Enabled = False

                For Each da As DrawUtilities2.DrawArea In Draw.DRawAreas
                    For Each ds As DrawUtilities2.DrawSection In da.DrawSections
                        cFormMain.DrawingAutoArrangeDistanceDropDownList.Enabled = True
                        cFormMain.DrawingAutoArrange.Enabled = True
                    Next
                    For Each dx As DrawUtilities2.DrawMap In da.DrawMaps
                        cFormMain.DrawingDisplayMap.Enabled = True
                        cFormMain.DrawingDisplayMap.Checked = dx.Active
                    Next
                Next

                ' The size list follows the frame's SizeId only when the drawing has a frame.
                If Not IsNothing(Draw.DRawFrame) Then cFormMain.DrawingSizesDropDownList.SelectedValue = Draw.DRawFrame.SizeId
                ' The setup list is bound to the drawing's setups, with the Setup column as value
                ' and Description as the shown text.
                cFormMain.DrawingSetupDropDownList.DataSource = Draw.DrawSetups
                cFormMain.DrawingSetupDropDownList.ValueMember = "Setup"
                cFormMain.DrawingSetupDropDownList.DisplayMember = "Description"
                cFormMain.DrawingSetupDropDownList.SelectedValue = Setup
            End If
            cFormMain.DrawingHorzScaleDropDownList.Tag = ""
            cFormMain.DrawingVertScaleDropDownList.Tag = ""
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' GetScales copies every drawing setting from the main form into the form fields and reports
    ''' whether either scale changed. For drawing type 50 it also writes the settings back to the
    ''' database.
    ''' </summary>
    Public Function GetScales() As Boolean        ' Reload data and redraw
        Dim SaveError = ""
        Try
            GetScales = False

            ' The comparison happens before the fields are overwritten. For example, VertScale 100
            ' with 200 selected returns True.
            If VertScale <> cFormMain.DrawingVertScaleDropDownList.SelectedValue Then GetScales = True
            If HorzScale <> cFormMain.DrawingHorzScaleDropDownList.SelectedValue Then GetScales = True

            ' Horisontal
            HorzScale = cFormMain.DrawingHorzScaleDropDownList.SelectedValue
            HorzMajorGridInterval = cFormMain.DrawingHorzMajorGridIntervalDropDownList.SelectedValue
            HorzMinorGridInterval = cFormMain.DrawingHorzMinorGridIntervalDropDownList.SelectedValue
            ' Vertical
            VertScale = cFormMain.DrawingVertScaleDropDownList.SelectedValue
            VertMajorGridInterval = cFormMain.DrawingVertMajorGridIntervalDropDownList.SelectedValue
            VertMinorGridInterval = cFormMain.DrawingVertMinorGridIntervalDropDownList.SelectedValue

            AutoArrangeDistance = cFormMain.DrawingAutoArrangeDistanceDropDownList.SelectedValue
            AutoArrange = cFormMain.DrawingAutoArrange.Checked
            DisplayMap = cFormMain.DrawingDisplayMap.Checked


            ' When no setup is selected, nz supplies "DK".
            Setup = nz(cFormMain.DrawingSetupDropDownList.SelectedValue, "DK")

            ' Only drawings of type 50 persist their settings, to the Sections row named by the
            ' SectionId parameter.
            If Draw.DrawingTypeId = 50 Then
                Dim DXF As metaParameter = FormParameters.Parameters.Find(metaParameter.FindByParamater("SectionId"))
                If Not IsNothing(DXF) Then
                    ' The parameter value, or Guid.Empty when it has none, is turned into text
                    ' with its braces removed so Guid.Parse gets the bare form.
                    Dim SectionIdText As String = nz(DXF.Value, Guid.Empty).ToString
                    change(SectionIdText, "{", "")
                    change(SectionIdText, "}", "")
                    Dim SectionId As Guid = Guid.Parse(SectionIdText)

                    ' The GUID is wrapped in braces inside the SQL text. dbTable reports error
                    ' text through SaveError.
                    Dim dx = New dbTable(ConnectData, "SELECT * FROM Sections WHERE SectionId = {" & SectionId.ToString & "}", "Sections", True, False, SaveError, Nothing)
                    Dim DataTable = dx.DataTable
                    For Each dr As DataRow In DataTable.Rows
                        ' Each column is written only if the Sections table has it, so a table
                        ' missing some of these columns still saves the rest.
                        If DataTable.Columns.Contains("DrawingId") Then dr("DrawingId") = Draw.DrawingId
                        If DataTable.Columns.Contains("MultiPageView") Then dr("MultiPageView") = MultiPageView
                        If DataTable.Columns.Contains("HorzScale") Then dr("HorzScale") = HorzScale
                        If DataTable.Columns.Contains("HorzMajorGridInterval") Then dr("HorzMajorGridInterval") = HorzMajorGridInterval
                        If DataTable.Columns.Contains("HorzMinorGridInterval") Then dr("HorzMinorGridInterval") = HorzMinorGridInterval
                        If DataTable.Columns.Contains("VertScale") Then dr("VertScale") = VertScale
                        If DataTable.Columns.Contains("VertMajorGridInterval") Then dr("VertMajorGridInterval") = VertMajorGridInterval
                        If DataTable.Columns.Contains("VertMinorGridInterval") Then dr("VertMinorGridInterval") = VertMinorGridInterval
                        If DataTable.Columns.Contains("AutoArrange") Then dr("AutoArrange") = AutoArrange
                        If DataTable.Columns.Contains("AutoArrangeDistance") Then dr("AutoArrangeDistance") = AutoArrangeDistance
                    Next
                    ' The changed rows are saved once after the loop, again reporting error text
                    ' through SaveError.
                    dx.Save(SaveError)
                End If
            End If

            Return GetScales

        Catch ex As Exception
            MsgBox(ex.ToString)
            ' On failure the method returns False, so callers treat the scales as unchanged and
            ' keep the previous zoom instead of calling Fit.
            Return False
        End Try


    End Function
End Class
