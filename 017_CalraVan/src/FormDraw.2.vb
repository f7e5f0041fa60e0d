' Hosts a drawing viewer whose four constructors build the rendering source in different ways. One
' loads a drawing by id from the database and can pick up a project's Setup. One reuses a prepared
' Draw object. One opens a named file. One asks the user for an SVG file. Every path that succeeds
' creates a DrawGDI on page 1 and ends in FormLoad, which sizes the PDraw picture box from paper
' size, scale and screen DPI and shows the metafile from DrawGDI.Screen. Option Compare Text makes
' string comparisons such as Sys.Setup = "DK" and the design-tree filter tests case-insensitive.
Option Compare Text

Imports System.Data.SqlClient
Imports System.IO
Imports System.Runtime.InteropServices

Imports DBUtilities

Imports devDept.Eyeshot
Imports devDept.Eyeshot.Translators
Imports devDept.Geometry

Imports DrawUtilities2
Imports LogUtilities
Imports MetaDataUtilities2
Imports QuickImportUtilities
Imports ReportUtilities2
Imports SystemUtilities2
Imports Utilities.Strings

Imports Telerik.WinControls.UI


Partial Public Class FormDraw
    Inherits Telerik.WinControls.UI.RadForm

    Public ChildKeyValue As String
    Public DrawRow As DataRow
    Public DisplayType As DrawingDisplayType = DrawingDisplayType.Simple
    Public DrawingId As System.Guid
    Public Menu, currentMenu As String
    ''' <summary>
    ''' Integer command codes grouped by hundreds: page navigation from 200, zoom from 210, fit from
    ''' 220, selection from 300, print from 400 and export from 800. They are public fields, not
    ''' constants, so any code holding the form can reassign them.
    ''' </summary>
    Public VOPEN As Integer = 100
    Public VFIRST As Integer = 200
    Public VNEXT As Integer = 201
    Public VPREVIOUS As Integer = 202
    Public VLAST As Integer = 203
    Public VZOOMIN As Integer = 210
    Public VZOOMAREA As Integer = 211
    Public VZOOMOUT As Integer = 212
    Public VFIT As Integer = 220
    Public VFITWIDTH As Integer = 221
    Public VFITHEIGHT As Integer = 222
    Public VPAN As Integer = 230
    Public VREFRESH As Integer = 240
    Public VREFRESHDB As Integer = 241
    Public VCOPY As Integer = 250
    Public VSELECTPOINT As Integer = 300
    Public VSELECTLINE As Integer = 301
    Public VSELECTAREA As Integer = 302
    Public VDXF As Integer = 800
    Public VEMF As Integer = 801
    Public VPNG As Integer = 802
    Public VPRINTPREVIEW As Integer = 400
    Public VPRINT As Integer = 401
    Public VINFO As Integer = 500
    Public VBROWSER As Integer = 900
    ''' <summary>
    ''' Reset to an empty rectangle by both FormLoad and FormRefresh before each render.
    ''' </summary>
    Public sRect As New Rectangle(New Point(0, 0), New Size(0, 0))
    Public SvgParameters As String
    Public Setups As ArrayList
    Public TreeLevel As Integer = 0
    Public nzoom As Integer = 0
    Public mousePath As New System.Drawing.Drawing2D.GraphicsPath()
    ''' <summary>
    ''' A VB array bound of 20 gives 21 flags, indexes 0 through 20.
    ''' </summary>
    Public GridGroupsExpanded(20) As Boolean
    Public Loading As Boolean

    ''' <summary>
    ''' Builds the drawing from its id in this order: load parameters and data, size and create the
    ''' drawing, apply scales, load the drawing object, build the parameter panel and trees, then
    ''' render.
    ''' </summary>
    Public Sub New(Sys As SystemUtilities2.sysDefinition, DB As MetaDataUtilities2.DB, DrawingId As Guid, Optional DRow As DataRow = Nothing)

        ' This call is required by the designer.
        Dim sSQL As String = ""

        Try

            InitializeComponent()

            ' Leaving here skips everything after InitializeComponent, so the caller gets a form
            ' with designer controls only and no Draw or DrawGDI.
            If DrawingId = System.Guid.Empty Then
                MsgBox("DrawingId Empty", MsgBoxStyle.Critical)
                Exit Sub
            End If

            Me.Sys = Sys
            Language()

            Me.DB = DB
            ConnectData = DB.Connect

            Draw = New DrawUtilities2.Draw(Sys, cFormMain, ConnectData, DBSettings.DBList, DrawingId)
            Setup = Sys.Setup
            Draw.Setup = Sys.Setup
            If Not IsNothing(DRow) Then
                With DRow.Table
                    If .Columns.Contains("ProjectId") Then
                        If Not IsDBNull(DRow("ProjectId")) Then
                            Dim projectGuid As Guid
                            If Guid.TryParse(DRow("ProjectId").ToString, projectGuid) Then
                                ' A parseable ProjectId replaces Setup with that project's Setup
                                ' column; nz keeps Draw.Setup when the query returns null. The id
                                ' is embedded in braces and comes from the parsed Guid, not the
                                ' raw cell text.
                                Setup = nz(dbExecuteScalar.ExecuteScalar(ConnectData, "SELECT Setup FROM Projects WHERE ProjectId = '{" & projectGuid.ToString & "}'", sSQL), Draw.Setup)
                                Draw.Setup = Setup
                            End If
                        End If
                    End If
                End With
            End If

            MultiPageView = True
            ' Parameters are applied before LoadData here and applied again after
            ' LoadDrawingObject, with Setup re-assigned, so the row values and the project setup
            ' are the last ones in effect.
            Draw.LoadParameters(DRow)
            Draw.LoadData()
            ' AndAlso keeps DRow from being touched unless the type id is 50. Only HorzScale is
            ' checked as a column, so the five other scale columns must exist next to it.
            If Draw.DrawingTypeId = 50 AndAlso
                DRow.Table.Columns.Contains("HorzScale") Then
                If Not IsDBNull(DRow("HorzScale")) Then
                    Draw.LoadScales(DRow("HorzScale"), DRow("HorzMajorGridInterval"), DRow("HorzMinorGridInterval"), DRow("VertScale"), DRow("VertMajorGridInterval"), DRow("VertMinorGridInterval"))
                    If DRow.Table.Columns.Contains("AutoArrange") Then AutoArrange = nz(DRow("AutoArrange"), False)
                    If DRow.Table.Columns.Contains("AutoArrangeDistance") Then AutoArrangeDistance = nz(DRow("AutoArrangeDistance"), False)
                    ' Copies the row's auto-arrange settings into every section of every draw
                    ' area, so each section uses the same values.
                    For Each pDA As DrawArea In Draw.DRawAreas
                        For Each pDS As DrawSection In pDA.DrawSections
                            pDS.AutoArrangeDistance = AutoArrangeDistance
                            pDS.AutoArrange = AutoArrange
                        Next
                    Next
                End If
            End If
            ' Create follows Size, and SetScales runs after both.
            Draw.Size()
            Draw.Create()

            SetScales()

            Draw.LoadDrawingObject()
            Draw.Setup = Setup
            Draw.LoadParameters(DRow)
            FormParameters = New FormParameters(Sys.ConnectDraw, ParameterWindow, Draw.Parameters, 10, 15, 160, 30, False)

            LoadDesignTree()

            ' The GDI renderer wraps the document of the Draw built above and starts on page 1.
            DrawGDI = New DrawUtilities2.DrawGDI(cFormMain, Draw.Doc)
            DrawGDI.Page = 1

            LoadDocumentTree()

            Filename = Draw.Filename
            Me.Text = "Drawing: " & Utilities.Strings.FindName(nz(Draw.Filename, Draw.Drawing))

            FormLoad()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Same flow as the id-based constructor, but for a Draw the caller already built. It does not
    ''' query the project Setup, call LoadDrawingObject or copy the auto-arrange settings.
    ''' </summary>
    Public Sub New(Sys As SystemUtilities2.sysDefinition, DB As MetaDataUtilities2.DB, Draw As Draw, Optional DRow As DataRow = Nothing)

        ' This call is required by the designer.
        Dim sSQL As String = ""

        Try

            InitializeComponent()

            Me.Sys = Sys
            Language()

            Me.DB = DB
            ConnectData = DB.Connect

            ' The parameter named Draw shadows the field, so the unqualified Draw below is the
            ' parameter. Because it is assigned to Me.Draw here, both names refer to the same
            ' object.
            Me.Draw = Draw
            MultiPageView = True
            Draw.DBList = DBSettings.DBList
            Draw.LoadParameters(DRow)
            Draw.LoadData()
            If Me.Draw.DrawingTypeId = 50 AndAlso
                DRow.Table.Columns.Contains("HorzScale") Then
                If Not IsDBNull(DRow("HorzScale")) Then Me.Draw.LoadScales(DRow("HorzScale"), DRow("HorzMajorGridInterval"), DRow("HorzMinorGridInterval"), DRow("VertScale"), DRow("VertMajorGridInterval"), DRow("VertMinorGridInterval"))
            End If
            Draw.Size()
            Draw.Create()

            SetScales()

            FormParameters = New FormParameters(Sys.ConnectDraw, ParameterWindow, Draw.Parameters, 10, 15, 160, 30, False)

            LoadDesignTree()

            DrawGDI = New DrawUtilities2.DrawGDI(cFormMain, Draw.Doc)
            DrawGDI.Page = 1

            LoadDocumentTree()

            ' Filename is not assigned in this constructor, so nz falls back to Draw.Drawing
            ' unless Filename already holds a value.
            Me.Text = Utilities.Strings.FindName(nz(Filename, Draw.Drawing))

            FormLoad()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub


    ''' <summary>
    ''' Displays an existing file without a database connection. No Draw is created and the design
    ''' tree is not loaded; only the document tree is.
    ''' </summary>
    Public Sub New(Sys As SystemUtilities2.sysDefinition, Filename As String, Optional DisplayType As DrawingDisplayType = DrawingDisplayType.Simple)

        ' This call is required by the designer.

        Try

            InitializeComponent()

            Me.Sys = Sys

            MultiPageView = True
            Language()

            Me.Filename = Filename
            Me.DisplayType = DisplayType
            DrawGDI = New DrawUtilities2.DrawGDI(cFormMain, Filename)
            DrawGDI.Page = 1

            LoadDocumentTree()

            Me.Text = Utilities.Strings.FindName(Filename)

            FormLoad()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Prompts for an SVG file. If the dialog is cancelled or returns an empty name, the form
    ''' disposes itself and the caller receives a disposed instance.
    ''' </summary>
    Public Sub New(Sys As SystemUtilities2.sysDefinition)

        ' This call is required by the designer.

        Try

            InitializeComponent()

            Me.Sys = Sys

            MultiPageView = True
            Language()

            ' Only *.svg files are offered, and FileName is cleared so the dialog opens without a
            ' preselected file.
            OpenFileDialog.Filter = "Drawing (*.svg)|*.svg"
            OpenFileDialog.FileName = ""

            If OpenFileDialog.ShowDialog <> Windows.Forms.DialogResult.OK Then
                Me.Dispose()
                Exit Sub
            End If

            Filename = OpenFileDialog.FileName

            If Filename <> "" Then

                DrawGDI = New DrawUtilities2.DrawGDI(cFormMain, Filename)
                DrawGDI.Page = 1

                Me.Text = Utilities.Strings.FindName(Filename)
                FormLoad()
            Else
                Me.Dispose()
                Exit Sub
            End If

            ' Gives focus to the form once the file has loaded.
            Me.Select()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Sets the window and menu captions: Danish when Sys.Setup is "DK" in any letter case, English
    ''' for any other value. The CAD export item reads "CAD" in Danish but "DXF" in English.
    ''' </summary>
    Private Sub Language()
        Try
            If Sys.Setup = "DK" Then

                DocumentTreeWindow.Text = "Dokumenttræ"
                DesignTreeWindow.Text = "Designtræ"
                DrawingWindow.Text = "Tegning"
                DataWindow.Text = "Data"
                LegendWindow.Text = "Signaturforklaring"
                ParameterWindow.Text = "Parametre"
                DetailWindow.Text = "Detaljer"
                EditorWindow.Text = "Editor"

                StandardViewToolStripMenuItem.Text = "Standard Visning"
                DesignToolStripMenuItem.Text = "Design Visning"
                SinglePageToolStripMenuItem.Text = "Enkelt Side (Lang) Visning"
                MultiPageToolStripMenuItem.Text = "Fler Side Visning"

                NavigateToolStripMenuItem.Text = "Navigering ..."
                FirstPageToolStripMenuItem.Text = "Første Side"
                NextPageToolStripMenuItem.Text = "Næste Side"
                PreviousPageToolStripMenuItem.Text = "Forrige Side"
                LastPageToolStripMenuItem.Text = "Sidste Side"

                ZoomToolStripMenuItem.Text = "Zoom ..."
                ZoomAreaToolStripMenuItem.Text = "Zoom Firkant"
                ZoomInToolStripMenuItem.Text = "Zoom Ind"
                ZoomOutToolStripMenuItem.Text = "Zoom Ud"
                PanToolStripMenuItem.Text = "Pan"

                FitListToolStripMenuItem.Text = "Fit ..."
                FitToolStripMenuItem.Text = "Fit"
                FitWidthToolStripMenuItem.Text = "Fit Bredde"
                FitHeightToolStripMenuItem.Text = "Fit Højde"

                InfoToolStripMenuItem.Text = "Info"

                RefreshToolStripMenuItem.Text = "Opdater Design"
                RefreshDataToolStripMenuItem.Text = "Opdater Data"
                RefreshAllToolStripMenuItem.Text = "Opdater Alt"

                CopyToolStripMenuItem.Text = "Kopier"
                PrintToolStripMenuItem.Text = "Print"
                PrintPreviewToolStripMenuItem.Text = "Print Preview"
                ExportToolStripMenuItem.Text = "Eksport"
                PdfToolStripMenuItem.Text = "PDF"
                CadToolStripMenuItem.Text = "CAD"
                SVGToolStripMenuItem.Text = "SVG"
                PngToolStripMenuItem.Text = "PNG"

                DesignTreeAddItemMenuItem.Text = "Tilføj Emne"
                DesignTreeCopyItemMenuItem.Text = "Kopier Emne"
                DesignTreeDeleteItemMenuItem.Text = "Slet Emne"
                DesignTreeRefreshMenuItem.Text = "Opdater Design"

            Else
                DocumentTreeWindow.Text = "Document Tree"
                DesignTreeWindow.Text = "Design Tree"
                DrawingWindow.Text = "Drawing"
                DataWindow.Text = "Data"
                LegendWindow.Text = "Legend"
                ParameterWindow.Text = "Parameters"
                DetailWindow.Text = "Details"
                EditorWindow.Text = "Editor"

                StandardViewToolStripMenuItem.Text = "Standard View"
                DesignToolStripMenuItem.Text = "Design View"
                SinglePageToolStripMenuItem.Text = "Single Page (Long) View"
                MultiPageToolStripMenuItem.Text = "Multi Page View"

                NavigateToolStripMenuItem.Text = "Navigate ..."
                FirstPageToolStripMenuItem.Text = "First Page"
                NextPageToolStripMenuItem.Text = "Next Page"
                PreviousPageToolStripMenuItem.Text = "Previous Page"
                LastPageToolStripMenuItem.Text = "Last Page"

                ZoomToolStripMenuItem.Text = "Zoom ..."
                ZoomAreaToolStripMenuItem.Text = "Zoom Area"
                ZoomInToolStripMenuItem.Text = "Zoom In"
                ZoomOutToolStripMenuItem.Text = "Zoom Out"
                PanToolStripMenuItem.Text = "Pan"

                FitListToolStripMenuItem.Text = "Fit ..."
                FitToolStripMenuItem.Text = "Fit"
                FitWidthToolStripMenuItem.Text = "Fit Width"
                FitHeightToolStripMenuItem.Text = "Fit Height"

                InfoToolStripMenuItem.Text = "Info"

                RefreshToolStripMenuItem.Text = "Refresh Design"
                RefreshDataToolStripMenuItem.Text = "Refresh Data"
                RefreshAllToolStripMenuItem.Text = "Refresh All"

                CopyToolStripMenuItem.Text = "Copy"
                PrintToolStripMenuItem.Text = "Print"
                PrintPreviewToolStripMenuItem.Text = "Print Preview"
                ExportToolStripMenuItem.Text = "Export"
                PdfToolStripMenuItem.Text = "PDF"
                CadToolStripMenuItem.Text = "DXF"
                SVGToolStripMenuItem.Text = "SVG"
                PngToolStripMenuItem.Text = "PNG"

                DesignTreeAddItemMenuItem.Text = "Add Item"
                DesignTreeCopyItemMenuItem.Text = "Copy Item"
                DesignTreeDeleteItemMenuItem.Text = "Delete Item"
                DesignTreeRefreshMenuItem.Text = "Refresh Design"

            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Private Sub FormLoad()

        Try

            ' The filter predicate is installed before the early exits, so design-tree filtering
            ' works even when no image is rendered.
            DesignTreeView.TreeViewElement.FilterPredicate = AddressOf FilterNode

            ' A paper width or height of zero or less leaves the form without an image and without
            ' setting cFormDraw.
            If DrawGDI.PaperWidth <= 0 Or DrawGDI.PaperHeight <= 0 Then Exit Sub

            sRect = New Rectangle(New Point(0, 0), New Size(0, 0))

            ' Exits only when both dimensions are zero. A box that has only one dimension at zero
            ' still goes on to be sized.
            If PDraw.Width = 0 And PDraw.Height = 0 Then Exit Sub

            PDraw.SizeMode = PictureBoxSizeMode.StretchImage
            Dim g As Graphics = PDraw.CreateGraphics()

            ' Fit runs both before the size is computed from DrawGDI.Scale and again after the
            ' image is set.
            Fit("xy")
            ' Width in pixels is the product of paper width, DrawGDI.Scale and the horizontal DPI.
            ' The result is converted to the Integer width property.
            PDraw.Width = DrawGDI.PaperWidth * DrawGDI.Scale * g.DpiX
            PDraw.Height = DrawGDI.PaperHeight * DrawGDI.Scale * g.DpiY

            Dim md As System.Drawing.Imaging.Metafile
            md = DrawGDI.Screen(g)

            PDraw.Image = md

            Fit("xy")
            ' cFormDraw points to this form only after a complete render; the early exits above
            ' leave it unchanged.
            cFormDraw = Me
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Decides whether a design-tree node is shown. An empty filter shows everything. "-" shows
    ''' only checked checkbox nodes. "-B" applies that rule only to checkbox nodes tagged with a
    ''' DrawBlock. Any other filter is a comma list of substrings matched against checkbox nodes.
    ''' Nodes without a checkbox always pass.
    ''' </summary>
    Private Function FilterNode(Node As RadTreeNode) As Boolean
        Dim sTest As String

        If DesignTreeView.Filter = "" Then Return True

        If DesignTreeView.Filter = "-" Then
            If Node.CheckType = Telerik.WinControls.UI.CheckType.CheckBox Then
                Return Node.Checked
            Else
                Return True
            End If
        End If

        If DesignTreeView.Filter = "-B" Then
            If TypeOf Node.Tag Is DrawUtilities2.DrawBlock AndAlso Node.CheckType = Telerik.WinControls.UI.CheckType.CheckBox Then
                Return Node.Checked
            Else
                Return True
            End If
        End If

        If Node.CheckType = CheckType.CheckBox Then
            ' Example: with the filter "wall,door", a checkbox node "Door 3" matches through InStr
            ' with text comparison and is shown, while "Window" is hidden. Empty entries such as
            ' the one after a trailing comma are skipped, so the filter "," hides every checkbox
            ' node.
            For Each sTest In CStr(DesignTreeView.Filter).Split(",")
                If sTest <> "" Then
                    If InStr(Node.Text, sTest, CompareMethod.Text) > 0 Then Return True
                End If
            Next
            Return False
        Else
            Return True
        End If

    End Function
    ''' <summary>
    ''' Re-renders the current DrawGDI state into PDraw without recreating the drawing or touching
    ''' the trees.
    ''' </summary>
    Public Sub FormRefresh()

        Try

            sRect = New Rectangle(New Point(0, 0), New Size(0, 0))

            Dim g As System.Drawing.Graphics = PDraw.CreateGraphics()

            ' Treats paper size as millimetres, with 25.4 mm per inch. For example, a 210 mm width
            ' at scale 1 and 96 DPI gives 210 × 96 / 25.4 ≈ 793.7, which is stored as 794 pixels.
            PDraw.Width = DrawGDI.PaperWidth * DrawGDI.Scale * g.DpiX / 25.4
            PDraw.Height = DrawGDI.PaperHeight * DrawGDI.Scale * g.DpiY / 25.4
            Dim md As System.Drawing.Imaging.Metafile

            md = DrawGDI.Screen(g)
            ' The graphics object is disposed only after Screen has produced the metafile from it.
            g.Dispose()

            PDraw.Image = md

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

End Class
