' Partial FormMBuilder code that drives the Eyeshot viewport ViewportLayout1: saving and restoring
' viewport layouts through MBuilder, zoom, pan and rotate commands, an information window for a
' block reference picked in LayerTreeView, and export of the model to CAD, mesh, PDF and WebGL
' files. Most view commands first activate the ModelWindow dock window, then change the camera or
' ActionMode of ViewportLayout1 and invalidate it so the change is repainted. Errors in the view
' commands are shown to the user with MsgBox and the full exception text, while the layout save
' and restore calls catch and drop them. Option Compare Text makes string comparisons in this file
' case-insensitive, including the extension tests in Export.
Option Compare Text

Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Eyeshot.Translators
Imports devDept.Geometry
Imports devDept.Graphics
Imports System.IO
Imports MetaDataUtilities2
Imports MBuilderUtilities
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Docking

Partial Public Class FormMBuilder
    Inherits Telerik.WinControls.UI.RadForm

    Public Sub SetViewportLayout(Optional ByVal NumberOfViewports As Integer = -1)
        Try

        Catch ex As Exception

        End Try
    End Sub
    Public Sub SaveViewPortLayout(ByVal Layout As String)
        Try
            ' The layout name goes through Utilities.Strings.nz with "Default" as its second
            ' argument before MBuilder stores the current layout of ViewportLayout1.
            MBuilder.SaveViewPortLayout(ViewportLayout1, Utilities.Strings.nz(Layout, "Default"))
        Catch ex As Exception
        End Try

    End Sub
    Public Sub GetViewPortLayout(ByVal Layout As String)
        Try
            MBuilder.GetViewPortLayout(ViewportLayout1, Layout)
            ' After MBuilder applies the stored layout, Regen rebuilds the entities' graphics data
            ' and Invalidate requests a repaint, so the restored layout is drawn with current
            ' entity graphics.
            ViewportLayout1.Entities.Regen()
            ViewportLayout1.Invalidate()
        Catch ex As Exception
        End Try

    End Sub
    Public Sub ZoomFit()
        Try
            ' Brings the docked model window to the front so the fitted view is visible;
            ' Invalidate then forces a repaint with the new camera.
            RadDock.ActivateWindow(ModelWindow)
            ViewportLayout1.ZoomFit()
            ViewportLayout1.Invalidate()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub CenterSelected()
        Try

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub ZoomTo()
        Try

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub ZoomSelected()
        Try


            ' Only top-level entities of ViewportLayout1.Entities are checked for their Selected
            ' flag; entities inside block definitions are not visited by this loop.
            Dim EntList As IList(Of Entity) = New List(Of Entity)
            For Each Entity As Entity In ViewportLayout1.Entities
                If Entity.Selected Then EntList.Add(Entity)
            Next
            ' With no selection the camera is left unchanged and the user gets a warning instead
            ' of a fit to an empty list.
            If EntList.Count > 0 Then
                RadDock.ActivateWindow(ModelWindow)
                ViewportLayout1.ZoomFit(EntList, False)
                ViewportLayout1.Invalidate()
            Else
                MsgBox("No entitities selected", MsgBoxStyle.Exclamation)
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    Public Sub ZoomTo(ByVal Entity As Entity)
        Try


            ' A one-element list lets the single entity reuse the same ZoomFit call as
            ' ZoomSelected.
            Dim EntList As IList(Of Entity) = New List(Of Entity)
            EntList.Add(Entity)
            RadDock.ActivateWindow(ModelWindow)
            ViewportLayout1.ZoomFit(EntList, False)
            ViewportLayout1.Invalidate()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub Zoom()
        Try
            RadDock.ActivateWindow(ModelWindow)
            ' Only switches the interactive mouse mode; the zooming itself happens as the user
            ' drags in the viewport, and the mode stays until another ActionMode is set.
            ViewportLayout1.ActionMode = actionType.Zoom
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub ZoomWindow()
        Try
            RadDock.ActivateWindow(ModelWindow)
            ' ZoomWindow mode lets the user drag a rectangle to zoom into.
            ViewportLayout1.ActionMode = actionType.ZoomWindow
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub Pan()
        Try
            RadDock.ActivateWindow(ModelWindow)
            ViewportLayout1.ActionMode = actionType.Pan
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub Rotate()
        Try
            RadDock.ActivateWindow(ModelWindow)
            ViewportLayout1.ActionMode = actionType.Rotate
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub RotateAngle(ByVal Angle As Double)
        Try
            RadDock.ActivateWindow(ModelWindow)

            Dim Axis As Vector3D = New Vector3D(1, 0, 0)
            Dim MyAngle As Double
            Dim Rotation As Quaternion = ViewportLayout1.Camera.Rotation
            Rotation.ToAxisAngle(Axis, MyAngle)

            ' Rotates the camera by Angle about the X axis (1, 0, 0), using the value as given,
            ' then repaints.
            ViewportLayout1.RotateCamera(New Vector3D(1, 0, 0), Angle, True)
            ViewportLayout1.Invalidate()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub Fit()
        Try
            RadDock.ActivateWindow(ModelWindow)
            ' Same fit as ZoomFit, but without the explicit Invalidate afterwards.
            ViewportLayout1.ZoomFit()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub ZoomToSection()
        Try

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub Info()
        Try
            ' Info acts only on the node selected in LayerTreeView; with no selection it returns
            ' at once, and only a BlockReference tag leads to a window.
            Dim TreeNode As Telerik.WinControls.UI.RadTreeNode = LayerTreeView.SelectedNode
            If IsNothing(TreeNode) Then Exit Sub
            If TypeOf TreeNode.Tag Is devDept.Eyeshot.Layer Then
            ElseIf TypeOf TreeNode.Tag Is devDept.Eyeshot.Entities.BlockReference Then
                ' The metadata database is created on first use from Sys.ConnectSystem and the
                ' database format, then kept on DB.DBFormat for later calls.
                If IsNothing(DB.DBFormat.MetaDB) Then DB.DBFormat.MetaDB = New metaDB(Sys.ConnectSystem, DB.DBFormat.DBFormat)
                Dim BlockReference As devDept.Eyeshot.Entities.BlockReference = TreeNode.Tag
                ' EntityData must be an mBuilder.CustomData whose FormRelationId and KeyValue are
                ' GUID strings; Guid.Parse throws a FormatException otherwise, which lands in the
                ' Catch and is shown by MsgBox.
                Dim xData As mBuilder.CustomData = BlockReference.EntityData
                Dim FormRelationId As Guid = Guid.Parse(xData.FormRelationId)
                Dim KeyValue As Guid = Guid.Parse(xData.KeyValue)
                ' Looks up the form relation with the matching id; if none is found, Find returns
                ' Nothing and no window opens.
                Dim metaFormRelation As metaFormRelation = DB.DBFormat.MetaDB.metaFormRelations.Find(MetaDataUtilities2.metaFormRelation.FindByFormRelationId(FormRelationId))
                If Not IsNothing(metaFormRelation) Then
                    ' The GUID key is turned into the key text of the related table, which
                    ' FormPage3 receives together with the page id and the relation id.
                    Dim KeyValueText As String = metaFormRelation.metaForm.metaDBTable.KeySelect(KeyValue)
                    Dim formPage3 As FormPage3 = New FormPage3(Sys, DB, metaFormRelation.metaPage.PageId, FormRelationId, KeyValueText, False)
                    Dim HostWindow1 As HostWindow = New HostWindow(formPage3)
                    HostWindow1.Margin = New Padding(0)
                    ' The page is hosted in a floating window on FormMain's dock, its default
                    ' floating size derived by FormUtilities.FormResize from this form and a base
                    ' of 800 by 600.
                    HostWindow1.DefaultFloatingSize = FormUtilities.FormResize(Me, New Size(800, 600))
                    FormMain.DockMain.FloatWindow(HostWindow1)

                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Writes the model of ViewportLayout1 to Filename, choosing the writer by file extension; an
    ''' empty Filename opens a file dialog first, and VisibleLayersOnly restricts the layer table
    ''' passed to the writers.
    ''' </summary>
    Public Sub Export(Optional ByVal Filename As String = "", Optional ByVal VisibleLayersOnly As Boolean = False)
        Dim Path As String = ""
        Dim Name As String = ""
        Dim Ext As String = ""
        Dim Layers As New LayerKeyedCollection
        Try
            If Filename = "" Then
                ' An OpenFileDialog serves as a save dialog: CheckFileExists = False allows a new
                ' file name, the filter lists the nine extensions handled below, and the suggested
                ' name comes from the form's own Filename property.
                OpenFileDialog.Filter = "Autocad (*.dwg)|*.dwg|Autocad (*.dxf)|*.dxf|Eyeshot (*.eye)|*.eye|PDF (*.pdf)|*.pdf|Wavefront (*.obj)|*.obj|IGES (*.igs)|*.igs|STEP (*.stp)|*.stp|STL (*.stl)|*.stl|WebGL (*.htm)|*.htm"
                OpenFileDialog.Multiselect = False
                OpenFileDialog.CheckFileExists = False
                OpenFileDialog.CheckPathExists = True
                Name = Utilities.Strings.FindName(Me.Filename)
                OpenFileDialog.FileName = Name
                OpenFileDialog.DefaultExt = "dwg"
                OpenFileDialog.AddExtension = True
                If OpenFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    Filename = OpenFileDialog.FileName
                Else
                    ' Cancelling returns before the wait cursor is set; the Finally block still
                    ' runs and sets the default cursor.
                    Exit Sub
                End If
            End If
            Path = Utilities.Strings.FindPath(Filename)
            Name = Utilities.Strings.FindName(Filename)
            ' Ext is compared below without case distinction because of Option Compare Text, so a
            ' name such as Plan.DXF takes the dxf branch; an extension matching no branch writes
            ' nothing and shows no message.
            Ext = Utilities.Strings.FindExtension(Filename)
            Cursor = Cursors.WaitCursor
            If VisibleLayersOnly Then
                ' Only the layers are filtered; writeParams and each format's parameters still
                ' receive all of ViewportLayout1.Entities.
                For Each Layer As Layer In ViewportLayout1.Layers
                    If Layer.Visible Then Layers.Add(Layer)
                Next
            Else
                ' Without filtering, the viewport's own layer collection is handed to the writers
                ' rather than a new collection.
                Layers = ViewportLayout1.Layers
            End If
            ' These shared parameters serve the OBJ, IGES, STEP, STL and WebGL branches; DXF, DWG,
            ' EYE and PDF build their own parameter objects.
            Dim writeParams As New WriteParamsWithTextStyles(ViewportLayout1)
            writeParams.Entities = ViewportLayout1.Entities
            writeParams.Layers = Layers
            writeParams.Blocks = ViewportLayout1.Blocks
            writeParams.Materials = ViewportLayout1.Materials
            writeParams.TextStyles = ViewportLayout1.TextStyles
            writeParams.LineTypes = ViewportLayout1.LineTypes
            writeParams.Units = ViewportLayout1.Units
            writeParams.Author = Sys.UserName
            writeParams.SelectedOnly = False
            ' The DXF and DWG branches are set up identically apart from Format: AutoCAD 2013
            ' version, AciColors off, line weights in millimeters, zero Deviation and purging on.
            If Ext = "dxf" Then
                Dim parameters As WriteAutodeskParams = New WriteAutodeskParams(ViewportLayout1)
                parameters.Entities = ViewportLayout1.Entities
                parameters.Layers = Layers
                parameters.Blocks = ViewportLayout1.Blocks
                parameters.Materials = ViewportLayout1.Materials
                parameters.TextStyles = ViewportLayout1.TextStyles
                parameters.LineTypes = ViewportLayout1.LineTypes
                parameters.Units = ViewportLayout1.Units
                parameters.Author = Sys.UserName
                parameters.AciColors = False
                parameters.LineWeightUnits = lineWeightUnitsType.Millimeters
                parameters.Format = WriteAutodesk.formatType.Dxf
                parameters.Version = WriteAutodesk.versionType.AutoCAD2013
                parameters.Deviation = 0
                parameters.Purge = True
                parameters.SelectedOnly = False
                Dim work As WorkUnit = New WriteAutodesk(parameters, Filename)
                ViewportLayout1.DoWork(work)
            ElseIf Ext = "dwg" Then
                Dim parameters As WriteAutodeskParams = New WriteAutodeskParams(ViewportLayout1)
                parameters.Entities = ViewportLayout1.Entities
                parameters.Layers = Layers
                parameters.Blocks = ViewportLayout1.Blocks
                parameters.Materials = ViewportLayout1.Materials
                parameters.TextStyles = ViewportLayout1.TextStyles
                parameters.LineTypes = ViewportLayout1.LineTypes
                parameters.Units = ViewportLayout1.Units
                parameters.Author = Sys.UserName
                parameters.AciColors = False
                parameters.LineWeightUnits = lineWeightUnitsType.Millimeters
                parameters.Format = WriteAutodesk.formatType.Dwg
                parameters.Version = WriteAutodesk.versionType.AutoCAD2013
                parameters.Deviation = 0
                parameters.Purge = True
                parameters.SelectedOnly = False
                Dim work As WorkUnit = New WriteAutodesk(parameters, Filename)
                ViewportLayout1.DoWork(work)
            ElseIf Ext = "eye" Then
                ' The Eyeshot native format uses WriteFileParams, built without the viewport, and
                ' passes Nothing as the third WriteFile argument.
                Dim parameters As WriteFileParams = New WriteFileParams
                parameters.Entities = ViewportLayout1.Entities
                parameters.Layers = Layers
                parameters.Blocks = ViewportLayout1.Blocks
                parameters.Materials = ViewportLayout1.Materials
                parameters.TextStyles = ViewportLayout1.TextStyles
                parameters.LineTypes = ViewportLayout1.LineTypes
                parameters.Units = ViewportLayout1.Units
                parameters.Author = Sys.UserName
                parameters.Purge = True
                parameters.SelectedOnly = False
                Dim work As WorkUnit = New WriteFile(parameters, Filename, Nothing)
                ViewportLayout1.DoWork(work)
            ElseIf Ext = "pdf" Then
                ' Besides the common settings, PDF output sets AttributeReferenceVisibilityMode to
                ' attributeReferenceVisibilityType.Nothing.
                Dim parameters As WritePdfParams = New WritePdfParams(ViewportLayout1)
                parameters.Entities = ViewportLayout1.Entities
                parameters.Layers = Layers
                parameters.Blocks = ViewportLayout1.Blocks
                parameters.Materials = ViewportLayout1.Materials
                parameters.TextStyles = ViewportLayout1.TextStyles
                parameters.LineTypes = ViewportLayout1.LineTypes
                parameters.Units = ViewportLayout1.Units
                parameters.Author = Sys.UserName
                parameters.Purge = True
                parameters.AttributeReferenceVisibilityMode = attributeReferenceVisibilityType.Nothing
                parameters.SelectedOnly = False
                Dim work As WorkUnit = New WritePDF(parameters, Filename)
                ViewportLayout1.DoWork(work)
            ElseIf Ext = "obj" Then
                Dim work As WorkUnit = New WriteOBJ(writeParams, Filename)
                ViewportLayout1.DoWork(work)
            ElseIf Ext = "igs" Then
                Dim work As WorkUnit = New WriteIGES(writeParams, Filename)
                ViewportLayout1.DoWork(work)
            ElseIf Ext = "stp" Then
                Dim work As WorkUnit = New WriteSTEP(writeParams, Filename)
                ViewportLayout1.DoWork(work)
            ElseIf Ext = "stl" Then
                Dim work As WorkUnit = New WriteSTL(writeParams, Filename)
                ViewportLayout1.DoWork(work)
            ElseIf Ext = "htm" Then
                Dim work As WorkUnit = New WriteWebGL(writeParams, Nothing, Filename)
                ViewportLayout1.DoWork(work)
                ' After writing the WebGL page, Process.Start hands the .htm file to the shell,
                ' which opens it with the application registered for that extension, normally a
                ' web browser.
                Process.Start(Filename)
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            ' Runs on success, failure and the cancel path alike, so the wait cursor set above
            ' does not outlive the call.
            Cursor = Cursors.Default
        End Try
    End Sub
End Class
