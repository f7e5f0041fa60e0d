' Represents one drawing area of a block: it reads its settings, four axes and child elements
' (curves, circles, GLogs, symbols, texts, sections, maps, shapes) from a drAreas row and its
' child relations, writes them back, and renders them as SVG. Size sets the primary extent
' (PMin/PMax), the dependent extent (DMin/DMax) and the p and d expressions from the active
' children, and SVG reads all of these, so Size has to run before SVG. Resize works on the extents
' Size leaves, rounding the dependent range to grid lines and stretching the inner and outer
' boundaries. While SVG runs, children queue labels and text boxes that FlushDrawTxts and
' FlushDrawTxtBoxes place afterwards, sharing the Positions array of occupied rectangles to avoid
' overlaps. Option Compare Text makes string comparisons in this file, such as Table <> "" and
' Title1.Text2 = "", case-insensitive.
Option Compare Text

Imports DBUtilities
Imports System.Data
Imports Utilities
Imports Utilities.Files
Imports System.Xml
Imports System.Windows.Forms
Imports LogUtilities
Imports System.Drawing.Drawing2D
''' <summary>
''' The public properties mirror drAreas columns that LoadNew reads and Save writes back. The public
''' fields below hold working state that LoadNew, Size, Resize and SVG build and share.
''' </summary>
Public Class DrawArea
    Inherits DrawAreaReference
    Public Property BlockId As Guid
    Public Property AreaName As String
    Public Property DesignTitle As DrawTxt
    Public Property DesignStyleId As Integer
    Public Property PrimaryAxisDirection As Draw.AxisDirection
    ''' <summary>
    ''' HorzScale and VertScale are typed Object so they can carry DBNull. PrimaryScale and
    ''' DependentScale treat DBNull or 0 as "use the drawing's scale" and otherwise convert the
    ''' value to Single.
    ''' </summary>
    Public Property HorzScale As Object
    Public Property VertScale As Object
    ''' <summary>
    ''' Names a table in Draw.DSet. Size reads LevelExpr and OffsetExpr from its rows and keeps it
    ''' as DataTable; an empty name makes Size take the level from sDrawArea instead.
    ''' </summary>
    Public Property Table As String
    ''' <summary>
    ''' Size turns PrimaryExpr and DependentExpr into the p and d expression objects. LevelExpr and
    ''' OffsetExpr are read row by row from the area's table.
    ''' </summary>
    Public Property PrimaryExpr As String
    Public Property DependentExpr As String
    Public Property LevelExpr As String
    Public Property OffsetExpr As String
    Public Property DisplayOuterBoundary As Boolean
    Public Property OuterBoundary As DrawRect
    Public Property DisplayTopBoundary As Boolean
    Public Property DisplayBottomBoundary As Boolean
    Public Property DisplayInnerBoundary As Boolean
    Public Property InnerBoundary As DrawRect
    Public Property TextBoundary As DrawRect
    Public Property DisplayStartLine As Boolean
    Public Property StartLineStyleId As Integer
    Public Property DisplayEndLine As Boolean
    Public Property EndLineStyleId As Integer
    Public Property Title1 As DrawTxt
    Public Property Title2 As DrawTxt
    Public Property SkipIfNoData As Boolean
    Public Property Shrink As Boolean
    Public Property Append As Boolean
    Public Property DisplayContinuation As Boolean
    Public Property DisplayPrimaryAxis As Boolean
    Public Property PrimaryAxis As DrawAxis
    Public Property DisplayPrimaryAxis2 As Boolean
    Public Property PrimaryAxis2 As DrawAxis
    Public Property DisplayDependentAxis As Boolean
    Public Property DependentAxis As DrawAxis
    Public Property DisplayDependentAxis2 As Boolean
    Public Property DependentAxis2 As DrawAxis
    Public Property IdenticalScales As Boolean
    Public Property SVGContent As String
    ''' <summary>
    ''' CADLayer is copied into CADLayerA through Strings.nz with AreaName as the fallback, and
    ''' CADLayerA is the layer value passed to every group SVG creates.
    ''' </summary>
    Public Property CADLayer As String

    ''' <summary>
    ''' oBoundary, iBoundary and tBoundary are the rectangles read from and written to the xo/yo,
    ''' xi/yi and xt/yt columns. The margin, coordinate and drawing helpers read the OuterBoundary,
    ''' InnerBoundary and TextBoundary properties instead.
    ''' </summary>
    Public oBoundary As DrawRect
    Public iBoundary As DrawRect
    Public tBoundary As DrawRect
    Public DrawBlock As DrawBlock
    Public DrawFrame As DrawFrame
    Public DrawAreas As New List(Of DrawArea)
    ''' <summary>
    ''' When this area has no table of its own, Size copies OffsetValue and the primary axis
    ''' LevelValue from this area.
    ''' </summary>
    Public sDrawArea As DrawArea
    Public DRawTexts As New List(Of DrawText)
    Public DrawCurves As New List(Of DrawCurve)
    Public DrawCircles As New List(Of DrawCircle)
    Public DrawGLogs As New List(Of DrawGLog)
    Public DrawSymbols As New List(Of DrawSymbol)
    Public DrawSections As New List(Of DrawSection)
    Public DrawMaps As New List(Of DrawMap)
    Public DrawShapes As New List(Of DrawShape)
    ''' <summary>
    ''' Rectangles already taken by placed labels and text boxes. AddExtent grows the array one slot
    ''' per call, and FindPosition and PositionOverlab test new placements against it.
    ''' </summary>
    Public Positions() As System.Drawing.RectangleF
    Public CirclePositions() As System.Drawing.RectangleF
    Public ClipPath As String
    Public DataTable As DataTable
    ''' <summary>
    ''' LoadNew and Size set these to the sentinels +9e9 for the minimums and -9e9 for the maximums,
    ''' so the first child extent compared always replaces them. Resize treats any value still
    ''' beyond ±1e7 as "no data".
    ''' </summary>
    Public PMin As Double
    Public PMax As Double
    Public DMin As Double
    Public DMax As Double
    ''' <summary>
    ''' Size sets this when at least one active child reports data without error. HasError is set by
    ''' LoadNew when an axis id column points to a row that is not among the child rows.
    ''' </summary>
    Public HasData As Boolean = False
    Public HasError As Boolean = False
    ''' <summary>
    ''' SVG zeroes these four counters just before it draws the axes.
    ''' </summary>
    Public HorzAxisDistance As Single
    Public nHorzAxis As Integer
    Public VertAxisDistance As Single
    Public nVertAxis As Integer
    ''' <summary>
    ''' Queues filled by AddDrawTxt and by children during SVG, emptied at the start of each SVG
    ''' call and drawn by FlushDrawTxts and FlushDrawTxtBoxes.
    ''' </summary>
    Public DrawTxts As New List(Of DrawTxt)
    Public DrawTxtBoxes As New List(Of DrawTxtBox)
    ''' <summary>
    ''' Assigned only in Size: p from PrimaryExpr and d from DependentExpr. SVG tests p.IsDefined
    ''' before it draws circles.
    ''' </summary>
    Public p As DrawExpr
    Public d As DrawExpr
    ''' <summary>
    ''' Built in Size from LevelExpr and OffsetExpr and used only there.
    ''' </summary>
    Private l As DrawExpr
    Private o As DrawExpr
    ''' <summary>
    ''' Offset read from the last row of the area's table in Size, or copied from sDrawArea. It is
    ''' subtracted from the level before the level is stored on the primary axis.
    ''' </summary>
    Public OffsetValue As Single = 0
    Public CADLayerA As String = ""

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Attaches the drawing only; no row is read, so the properties keep their defaults until
    ''' LoadNew is called.
    ''' </summary>
    Public Sub New(Draw As Draw)
        Me.Draw = Draw
    End Sub

    ''' <summary>
    ''' Builds the area from an existing drAreas row: the block supplies Draw and Draw supplies the
    ''' frame, and both must be set before LoadNew because LoadNew reads Draw for scale defaults and
    ''' table registration.
    ''' </summary>
    Public Sub New(DrawBlock As DrawBlock, ARow As DataRow)
        Me.DrawBlock = DrawBlock
        Draw = Me.DrawBlock.Draw
        DrawFrame = Draw.DRawFrame
        LoadNew(ARow)
    End Sub

    ''' <summary>
    ''' Creates a brand-new area: it appends a drAreas row for the block with a fresh AreaId and
    ''' default name and design title, saves it, and then loads the object from that row. Errors are
    ''' shown in a message box and leave the object partly set up.
    ''' </summary>
    Public Sub New(DrawBlock As DrawBlock)
        Dim DBTempX As dbTable
        Dim DTempX As DataTable
        Dim DRX As DataRow
        Dim Message As String = ""

        Try
            '* Add table.
            Me.DrawBlock = DrawBlock
            Draw = Me.DrawBlock.Draw
            DrawFrame = Draw.DRawFrame
            Master = False
            Visible = True
            Active = False
            ' The query is used to get an editable drAreas table with the right columns, to which
            ' the new row is added.
            DBTempX = New dbTable(Draw.ConnectDraw, "Select * from drAreas where AreaId = {" & AreaId.ToString & "}", "drAreas", True, False, Message, Nothing)
            DTempX = DBTempX.DataTable
            DRX = DTempX.NewRow
            DRX("BlockId") = DrawBlock.BlockId
            DRX("AreaId") = Guid.NewGuid
            DRX("AreaName") = "New Area"
            DRX("DesignTitle") = "New Area"
            DTempX.Rows.Add(DRX)
            ' The row is saved before LoadNew so that a Save triggered inside LoadNew, such as
            ' after it creates default axes, finds the row by its AreaId.
            DBTempX.Save(Message)

            LoadNew(DRX)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Removes the drAreas row or rows whose AreaId matches this area and saves the change. Child
    ''' rows and drawing references are not touched here.
    ''' </summary>
    Public Sub Delete()
        Dim DBTempX As dbTable
        Dim DTempX As DataTable
        Dim DRX As DataRow
        Dim Message As String = ""

        Try

            '* Load drawing from db.
            DBTempX = New dbTable(Draw.ConnectDraw, "Select * from drAreas where AreaId = {" & AreaId.ToString & "}", "drAreas", True, False, Message, Nothing)
            DTempX = DBTempX.DataTable

            '* Delete row.
            For Each DRX In DTempX.Rows
                DRX.Delete()
            Next

            DBTempX.Save(Message)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Fills every property from the row, where each column goes through Strings.nz with a default.
    ''' It then loads the four axes, the drawing references and every child element from the row's
    ''' child relations. Children of an active area that are themselves active have their table
    ''' names passed to Draw.Add2TableList. If default axes had to be created, the area is saved at
    ''' the end so their ids reach the row.
    ''' </summary>
    Public Sub LoadNew(ARow As DataRow)

        Dim Save As Boolean = False

        Try

            BlockId = ARow("BlockId")
            AreaId = ARow("AreaId")
            AreaName = Strings.nz(ARow("AreaName"), "")
            DesignTitle = New DrawTxt(Me, ARow, "DesignTitle", 0)
            DesignStyleId = Strings.nz(ARow("DesignStyleId"), 0)
            ' Defaults to 1 when the column is empty, which is the value compared against
            ' Draw.AxisDirection throughout the class.
            PrimaryAxisDirection = Strings.nz(ARow("PrimaryAxisDirection"), 1)
            ' Empty scale columns take the drawing's current HorzScale and VertScale, so a later
            ' Save writes those values into the row.
            HorzScale = Strings.nz(ARow("HorzScale"), Draw.HorzScale)
            VertScale = Strings.nz(ARow("VertScale"), Draw.VertScale)
            Table = Strings.nz(ARow("Table"), "")
            PrimaryExpr = Strings.nz(ARow("PrimaryExpr"), "")
            DependentExpr = Strings.nz(ARow("DependentExpr"), "")
            LevelExpr = Strings.nz(ARow("LevelExpr"), "")
            OffsetExpr = Strings.nz(ARow("OffsetExpr"), "")
            DisplayOuterBoundary = Strings.nz(ARow("DisplayOuterBoundary"), False)
            oBoundary = New DrawRect(Draw, Strings.nz(ARow("xo1"), 0), Strings.nz(ARow("yo1"), 0), Strings.nz(ARow("xo2"), 0), Strings.nz(ARow("yo2"), 0), Strings.nz(ARow("StyleIdo"), 0))
            ' Read only when the table has the column, so rows from tables without it still load;
            ' the two flags then stay False. Save uses the same guard.
            If ARow.Table.Columns.Contains("DisplayTopBoundary") Then
                DisplayTopBoundary = Strings.nz(ARow("DisplayTopBoundary"), False)
                DisplayBottomBoundary = Strings.nz(ARow("DisplayBottomBoundary"), False)
            End If
            DisplayInnerBoundary = Strings.nz(ARow("DisplayInnerBoundary"), False)
            iBoundary = New DrawRect(Draw, Strings.nz(ARow("xi1"), 0), Strings.nz(ARow("yi1"), 0), Strings.nz(ARow("xi2"), 0), Strings.nz(ARow("yi2"), 0), Strings.nz(ARow("StyleIdi"), 0))
            ' Each text boundary corner falls back to the matching outer boundary corner, so an
            ' unset text boundary equals the outer one.
            tBoundary = New DrawRect(Draw, Strings.nz(ARow("xt1"), oBoundary.p1.X), Strings.nz(ARow("yt1"), oBoundary.p1.Y), Strings.nz(ARow("xt2"), oBoundary.p2.X), Strings.nz(ARow("yt2"), oBoundary.p2.Y), 0)
            DisplayStartLine = Strings.nz(ARow("DisplayStartLine"), False)
            StartLineStyleId = Strings.nz(ARow("StartLineStyleId"), 0)
            DisplayEndLine = Strings.nz(ARow("DisplayEndLine"), False)
            EndLineStyleId = Strings.nz(ARow("EndLineStyleId"), 0)
            Title1 = New DrawTxt(Me, ARow, "Title1", 0)
            Title2 = New DrawTxt(Me, ARow, "Title2", 0)
            SkipIfNoData = Strings.nz(ARow("SkipIfNoData"), False)
            Shrink = Strings.nz(ARow("Shrink"), False)
            Append = Strings.nz(ARow("Append"), False)
            DisplayContinuation = Strings.nz(ARow("DisplayContinuation"), False)

            DisplayPrimaryAxis = Strings.nz(ARow("DisplayPrimaryAxis"), False)
            Dim R51 As DataRow
            ' If the relation yields several rows, the last one wins. None means either no axis is
            ' assigned or the assigned one is missing.
            For Each R51 In ARow.GetChildRows("AreaPrimaryAxis")
                PrimaryAxis = New DrawAxis(Me, R51)
            Next
            ' With no child row and an empty id column, a default axis is created and saved, and
            ' Save is flagged so the area row gets the new id. With no child row but a filled id,
            ' the area is marked HasError and the axis stays Nothing. The same pattern repeats for
            ' the other three axes.
            If IsNothing(PrimaryAxis) AndAlso IsDBNull(ARow("PrimaryAxisId")) Then
                PrimaryAxis = New DrawAxis(Me)
                PrimaryAxis.Save()
                Save = True
            ElseIf IsNothing(PrimaryAxis) Then
                HasError = True
            End If

            DisplayPrimaryAxis2 = Strings.nz(ARow("DisplayPrimaryAxis2"), False)
            For Each R51 In ARow.GetChildRows("AreaPrimaryAxis2")
                PrimaryAxis2 = New DrawAxis(Me, R51)
            Next
            If IsNothing(PrimaryAxis2) AndAlso IsDBNull(ARow("PrimaryAxisId2")) Then
                PrimaryAxis2 = New DrawAxis(Me)
                PrimaryAxis2.Save()
                Save = True
            ElseIf IsNothing(PrimaryAxis2) Then
                HasError = True
            End If

            DisplayDependentAxis = Strings.nz(ARow("DisplayDependentAxis"), False)
            For Each R51 In ARow.GetChildRows("AreaDependentAxis")
                DependentAxis = New DrawAxis(Me, R51)
            Next
            If IsNothing(DependentAxis) AndAlso IsDBNull(ARow("DependentAxisId")) Then
                DependentAxis = New DrawAxis(Me)
                DependentAxis.Save()
                Save = True
            ElseIf IsNothing(DependentAxis) Then
                HasError = True
            End If

            DisplayDependentAxis2 = Strings.nz(ARow("DisplayDependentAxis2"), False)
            For Each R51 In ARow.GetChildRows("AreaDependentAxis2")
                DependentAxis2 = New DrawAxis(Me, R51)
            Next
            If IsNothing(DependentAxis2) AndAlso IsDBNull(ARow("DependentAxisId2")) Then
                DependentAxis2 = New DrawAxis(Me)
                DependentAxis2.Save()
                Save = True
            ElseIf IsNothing(DependentAxis2) Then
                HasError = True
            End If

            IdenticalScales = Strings.nz(ARow("IdenticalScales"), False)
            SVGContent = Strings.nz(ARow("SVGContent"), "")
            CADLayer = Strings.nz(ARow("CADLayer"), "")
            CADLayerA = Strings.nz(CADLayer, AreaName)

            ' Sentinels for "no extent yet"; Size resets them again before each sizing pass.
            PMin = 9000000000.0
            PMax = -9000000000.0
            DMin = 9000000000.0
            DMax = -9000000000.0

            '* Load reference.
            Dim R54 As DataRow
            ' Each link row to a drawing is handed to LoadReference.
            For Each R54 In ARow.GetChildRows("DrawingAreas")
                LoadReference(R54)
            Next

            '* Load Curves.
            Dim RC1 As DataRow
            Dim DC1 As DRAwCurve
            For Each RC1 In ARow.GetChildRows("AreaCurves")
                DC1 = New DrawCurve(Me, RC1)
                ' The table is registered only when both the area and the curve are active, so
                ' inactive parts add no table to the drawing's list.
                If Active And DC1.Active Then Draw.Add2TableList(DC1.Table)
                DrawCurves.Add(DC1)
            Next

            '* Load Circles
            Dim RCi1 As DataRow
            Dim DCi1 As DrawCircle
            For Each RCi1 In ARow.GetChildRows("AreaCircles")
                DCi1 = New DrawCircle(Me, RCi1)
                If Active And DCi1.Active Then Draw.Add2TableList(DCi1.Table)
                DrawCircles.Add(DCi1)
            Next

            '* Load Glogs.
            Dim RGL1 As DataRow
            Dim DS1 As DrawGLog
            For Each RGL1 In ARow.GetChildRows("AreaGLogs")
                ' GLogs register two tables, a log table and a value table.
                DS1 = New DRawGLog(Me, RGL1)
                If Active And DS1.Active Then
                    Draw.Add2TableList(DS1.LogTable)
                    Draw.Add2TableList(DS1.ValueTable)
                End If
                DrawGLogs.Add(DS1)
            Next

            '* Load Symbols.
            Dim RS1 As DataRow
            Dim DSy1 As DrawSymbol
            For Each RS1 In ARow.GetChildRows("AreaSymbols")
                DSy1 = New DRawSymbol(Me, RS1)
                If Active And DSy1.Active Then Draw.Add2TableList(DSy1.Table)
                DrawSymbols.Add(DSy1)
            Next

            '* Load Texts.
            Dim RT1 As DataRow
            Dim DT1 As DrawText
            For Each RT1 In ARow.GetChildRows("AreaTexts")
                DT1 = New DrawText(Me, RT1)
                If Active And DT1.Active Then Draw.Add2TableList(DT1.Table)
                DRawTexts.Add(DT1)
            Next

            '* Load Sections.
            Dim RSe1 As DataRow
            Dim DSe1 As DrawSection
            For Each RSe1 In ARow.GetChildRows("AreaSections")
                DSe1 = New DrawSection(Me, RSe1)
                ' Sections also register two tables, the section table and the data table.
                If Active And DSe1.Active Then
                    Draw.Add2TableList(DSe1.TableSection)
                    Draw.Add2TableList(DSe1.Table)
                End If
                DrawSections.Add(DSe1)
            Next

            '* Load Maps.
            Dim RM1 As DataRow
            Dim DM1 As DrawMap
            For Each RM1 In ARow.GetChildRows("AreaMaps")
                DM1 = New DrawMap(Me, RM1)
                If Active And DM1.Active Then Draw.Add2TableList(DM1.Table)
                DrawMaps.Add(DM1)
            Next

            '* Load Shapes.
            Dim RSh1 As DataRow
            Dim DSh1 As DrawShape
            ' Shapes are loaded without registering any table.
            For Each RSh1 In ARow.GetChildRows("AreaShapes")
                DSh1 = New DrawShape(Me, RSh1)
                DrawShapes.Add(DSh1)
            Next

            ' Writes the area row once, after all axes exist, so the new axis ids are stored
            ' together.
            If Save Then
                Me.Save()
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' MemberwiseClone makes a shallow copy: the clone shares the child lists, axes, boundary
    ''' rectangles and Draw with the original, so changing an element through one changes it in
    ''' both.
    ''' </summary>
    Public Function Clone() As Object
        Return CType(MemberwiseClone(), DrawArea)
    End Function

    ''' <summary>
    ''' Rebuilds the expressions, works out the level and offset, resets the four axes to their
    ''' stored start, end and fit values, sizes every active child, and merges their extents into
    ''' PMin/PMax and DMin/DMax. HasData records whether any child contributed. Maps run last so
    ''' their minimum zoom widens the final ranges.
    ''' </summary>
    Public Sub Size()
        Dim DR1 As DataRow
        Dim DC1 As DRAwCurve
        Dim DC2 As DrawCircle
        Dim DS1 As DRAwGLog
        Dim DT1 As DrawText
        Dim DSY1 As DrawSymbol
        Dim DSEC1 As DrawSection
        Dim DM1 As DrawMap

        Try

            '* Load levels from the PrimaryAxis and OffsetExprs.
            p = New DrawExpr(Me, "PrimaryExpr_Eval", PrimaryExpr)
            d = New DrawExpr(Me, "DependentExpr_Eval", DependentExpr)
            l = New DrawExpr(LevelExpr)
            o = New DrawExpr(OffsetExpr)
            ' DataTableCollection returns Nothing for an unknown name, so a Table that does not
            ' exist in Draw.DSet falls through to the sDrawArea branch.
            If Table <> "" AndAlso Not IsNothing(Draw.DSet.Tables(Table)) Then
                DataTable = Draw.DSet.Tables(Table)
                ' Runs over all rows, but each row overwrites OffsetValue and LevelValue, so the
                ' last row decides. If a read fails, Size exits at once, so the axis reset and
                ' extent gathering below do not happen and the previous extents stay.
                If l.IsDefined Then
                    For Each DR1 In DataTable.Rows
                        If Not o.Read(DR1, True) Then
                            Exit Sub
                        End If
                        OffsetValue = Strings.nz(o.Value, 0)
                        If Not l.Read(DR1, True) Then
                            Exit Sub
                        End If
                        ' Example: level 120 and offset 20 give a LevelValue of 100 on the primary
                        ' axis.
                        PrimaryAxis.LevelValue = Strings.nz(l.Value, 0) - OffsetValue
                    Next
                End If
            ElseIf Not IsNothing(sDrawArea) Then
                ' An area without its own table inherits the source area's offset and level, so
                ' the source must have been sized first for the values to be current.
                OffsetValue = sDrawArea.OffsetValue
                PrimaryAxis.LevelValue = sDrawArea.PrimaryAxis.LevelValue
            End If

            '* Initialize.
            PMin = 9000000000.0
            PMax = -9000000000.0
            DMin = 9000000000.0
            DMax = -9000000000.0
            ' Restoring StartValue, EndValue and Fit from their stored counterparts lets repeated
            ' Size calls start from the saved settings rather than from values changed during the
            ' last pass.
            PrimaryAxis.Resized = False
            PrimaryAxis.StartValue = PrimaryAxis.StartValue0
            PrimaryAxis.EndValue = PrimaryAxis.EndValue0
            PrimaryAxis.Fit = PrimaryAxis.Fit0
            PrimaryAxis2.Resized = False
            PrimaryAxis2.StartValue = PrimaryAxis2.StartValue0
            PrimaryAxis2.EndValue = PrimaryAxis2.EndValue0
            PrimaryAxis2.Fit = PrimaryAxis2.Fit0
            DependentAxis.Resized = False
            DependentAxis.StartValue = DependentAxis.StartValue0
            DependentAxis.EndValue = DependentAxis.EndValue0
            DependentAxis.Fit = DependentAxis.Fit0
            DependentAxis2.Resized = False
            DependentAxis2.StartValue = DependentAxis2.StartValue0
            DependentAxis2.EndValue = DependentAxis2.EndValue0
            DependentAxis2.Fit = DependentAxis2.Fit0


            '* Size the curves.
            HasData = False
            For Each DC1 In DrawCurves
                If DC1.Active Then
                    DC1.Size()
                    ' Curves marked IgnoreSize, without data, or with an error are sized but do
                    ' not widen the area's ranges. Curves are the only children besides sections
                    ' that widen both the primary and dependent ranges.
                    If DC1.HasData And Not DC1.IgnoreSize And Not DC1.HasError Then
                        If DC1.PMin < PMin Then PMin = DC1.PMin
                        If DC1.PMax > PMax Then PMax = DC1.PMax
                        If DC1.DMin < DMin Then DMin = DC1.DMin
                        If DC1.DMax > DMax Then DMax = DC1.DMax
                        HasData = True
                    End If
                End If
            Next

            '* Size the circles.
            For Each DC2 In DrawCircles
                ' Circles are sized but never change the area's extents or HasData.
                If DC2.Active Then
                    DC2.Size()
                End If
            Next

            '* Size the GLogs.
            For Each DS1 In DrawGLogs
                If DS1.Active Then
                    DS1.Size()
                    ' GLogs widen only the primary range.
                    If DS1.HasData And Not DS1.HasError Then
                        If DS1.PMin < PMin Then PMin = DS1.PMin
                        If DS1.PMax > PMax Then PMax = DS1.PMax
                        HasData = True
                    End If
                End If
            Next

            '* Size the texts.
            For Each DT1 In DRawTexts
                If DT1.Active Then
                    DT1.Size()
                    ' Texts with TextType 0 are sized but do not widen the range. Other texts
                    ' widen only the primary range.
                    If DT1.TextType <> 0 And DT1.HasData And Not DT1.IgnoreSize And Not DT1.HasError Then
                        If DT1.PMin < PMin Then PMin = DT1.PMin
                        If DT1.PMax > PMax Then PMax = DT1.PMax
                        HasData = True
                    End If
                End If
            Next

            '* Size the Symbols.
            For Each DSY1 In DrawSymbols
                If DSY1.Active Then
                    DSY1.Size()
                    If DSY1.HasData And Not DSY1.IgnoreSize And Not DSY1.HasError Then
                        If DSY1.PMin < PMin Then PMin = DSY1.PMin
                        If DSY1.PMax > PMax Then PMax = DSY1.PMax
                        HasData = True
                    End If
                End If
            Next

            '* Size the Sections.
            For Each DSEC1 In DrawSections
                If DSEC1.Active Then
                    DSEC1.Size()
                    ' Sections with data widen both ranges like curves do.
                    If DSEC1.HasData And Not DSEC1.HasError Then
                        If DSEC1.PMin < PMin Then PMin = DSEC1.PMin
                        If DSEC1.PMax > PMax Then PMax = DSEC1.PMax
                        If DSEC1.DMin < DMin Then DMin = DSEC1.DMin
                        If DSEC1.DMax > DMax Then DMax = DSEC1.DMax
                        HasData = True
                    End If
                    ' A section with l1 or l2 values overrides DMin or DMax outright, replacing
                    ' what curves or earlier sections contributed; with several such sections the
                    ' last one wins.
                    If DSEC1.l1.HasValue Then DMin = DSEC1.l1.Value
                    If DSEC1.l2.HasValue Then DMax = DSEC1.l2.Value
                End If
            Next

            '* Size the Maps.
            For Each DM1 In DrawMaps
                If DM1.Active Then
                    DM1.Size()
                    If DM1.HasData And Not DM1.HasError Then HasData = True
                    ' A positive MinZoom forces each range to be at least that wide, centred on
                    ' its midpoint. Example: PMin 100 and PMax 104 with MinZoom 10 give a centre
                    ' of 102 and a new range of 97 to 107. If no child contributed, the sentinels
                    ' give a centre of 0 and a range of -5 to 5.
                    If DM1.MinZoom > 0 Then
                        If PMax - PMin < DM1.MinZoom Then
                            Dim PCenter As Double = (PMin + PMax) / 2
                            PMin = PCenter - DM1.MinZoom / 2
                            PMax = PCenter + DM1.MinZoom / 2
                        End If
                        If DMax - DMin < DM1.MinZoom Then
                            Dim DVCenter As Double = (DMin + DMax) / 2
                            DMin = DVCenter - DM1.MinZoom / 2
                            DMax = DVCenter + DM1.MinZoom / 2
                        End If
                    End If
                End If
            Next
            Debug.WriteLine(AreaName & " " & PMin.ToString & " " & PMax.ToString)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub


    ''' <summary>
    ''' Snaps the dependent range outward to whole multiples of the dependent axis major grid
    ''' interval. Then, for the two variable-length fit modes, it lengthens the inner boundary along
    ''' the dependent direction, or derives the dependent scale from its current length. The outer
    ''' boundary moves with the inner one so the margin beyond it keeps its size.
    ''' </summary>
    Public Sub Resize()
        Try
            ' DMin and DMax still near their ±9e9 sentinels mean Size found no dependent data, so
            ' nothing is rounded or resized.
            If DMin > 10000000.0 Then Exit Sub
            If DMax < -10000000.0 Then Exit Sub

            '* Round to the nearest gridline to the previously selected gridline interval.
            If DependentAxis.MajorGrid.Interval <= 0 Then DependentAxis.MajorGrid.Interval = 1
            Dim GridInterval As Single = DependentAxis.MajorGrid.Interval
            ' The 0.001 nudges keep values that are already on a grid line in place. Example with
            ' interval 5: DMin 12.3 gives Int(12.301 / 5) = 2, so 10. DMax 17.2 gives Int(17.199 /
            ' 5) + 1 = 4, so 20. DMax 20 gives Int(19.999 / 5) + 1 = 4, so it stays 20.
            DMin = Int((DMin + 0.001) / GridInterval) * GridInterval
            DMax = (Int((DMax - 0.001) / GridInterval) + 1) * GridInterval

            ' Fixed scale: the inner boundary length is the range times the area's scale, and the
            ' space between the inner and outer far edges is measured first so the outer edge can
            ' be moved by the same amount. Example: range 10 to 20 with VertScale 2 makes the
            ' inner boundary 20 units tall.
            If DependentAxis.Fit = Draw.AxisFit.VariableLengthFixedScale Then
                If PrimaryAxisDirection = Draw.AxisDirection.Horizontal Then
                    Dim Height As Single = OuterBoundary.p2.Y - InnerBoundary.p2.Y
                    InnerBoundary.p2.Y = InnerBoundary.p1.Y + (DMax - DMin) * VertScale
                    OuterBoundary.p2.Y = InnerBoundary.p2.Y + Height
                Else
                    Dim Width As Single = OuterBoundary.p2.X - InnerBoundary.p2.X
                    InnerBoundary.p2.X = InnerBoundary.p1.X + (DMax - DMin) * HorzScale
                    OuterBoundary.p2.X = InnerBoundary.p2.X + Width
                End If

            ElseIf DependentAxis.Fit = Draw.AxisFit.VariableLengthMasterScale Then
                If PrimaryAxisDirection = Draw.AxisDirection.Horizontal Then
                    If Draw.VScale = -1 Then
                        VertScale = (yi2() - yi1()) / (DMax - DMin)
                        DependentAxis.Scale = VertScale
                        DependentAxis2.Scale = VertScale
                    Else
                        Dim Height As Single = OuterBoundary.p2.Y - InnerBoundary.p2.Y
                        InnerBoundary.p2.Y = InnerBoundary.p1.Y + (DMax - DMin) * Draw.VScale
                        OuterBoundary.p2.Y = InnerBoundary.p2.Y + Height
                        VertScale = Draw.VScale
                        DependentAxis.Scale = Draw.VScale
                        DependentAxis2.Scale = Draw.VScale
                    End If
                Else
                    If Draw.HScale = -1 Then
                        HorzScale = (xi2() - xi1()) / (DMax - DMin)
                        DependentAxis.Scale = HorzScale
                        DependentAxis2.Scale = HorzScale
                    Else
                        Dim Width As Single = OuterBoundary.p2.X - InnerBoundary.p2.X
                        InnerBoundary.p2.X = InnerBoundary.p1.X + (DMax - DMin) * Draw.HScale
                        OuterBoundary.p2.X = InnerBoundary.p2.X + Width
                        HorzScale = Draw.HScale
                        DependentAxis.Scale = Draw.HScale
                        DependentAxis2.Scale = Draw.HScale
                    End If
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Writes every property back into the area's drAreas row or rows and saves them. It then gives
    ''' each axis whose BlockId differs from the area's the area's BlockId and saves that axis, and
    ''' finally saves the drawing reference. The boundaries are written from oBoundary, iBoundary
    ''' and tBoundary.
    ''' </summary>
    Public Sub Save()
        Dim DBTempX As dbTable
        Dim DTempX As DataTable
        Dim DRX As DataRow
        Dim Message As String = ""

        Try

            '* Load drawing from db.
            DBTempX = New dbTable(Draw.ConnectDraw, "Select * from drAreas where AreaId = {" & AreaId.ToString & "}", "drAreas", True, False, Message, Nothing)
            DTempX = DBTempX.DataTable

            '* Update row.
            For Each DRX In DTempX.Rows
                DRX("BlockId") = BlockId
                DRX("AreaId") = AreaId
                DRX("AreaName") = Strings.nulv(AreaName, "")
                DesignTitle.Save(DRX)
                DRX("DesignStyleId") = DesignStyleId
                DRX("PrimaryAxisDirection") = PrimaryAxisDirection
                DRX("HorzScale") = HorzScale
                DRX("VertScale") = VertScale
                DRX("Table") = Strings.nulv(Table, "")
                DRX("PrimaryExpr") = Strings.nulv(PrimaryExpr, "")
                DRX("DependentExpr") = Strings.nulv(DependentExpr, "")
                DRX("LevelExpr") = Strings.nulv(LevelExpr, "")
                DRX("OffsetExpr") = Strings.nulv(OffsetExpr, "")
                DRX("Anchor") = Anchor
                DRX("DisplayOuterBoundary") = DisplayOuterBoundary
                DRX("xo1") = oBoundary.p1.X
                DRX("yo1") = oBoundary.p1.Y
                DRX("xo2") = oBoundary.p2.X
                DRX("yo2") = oBoundary.p2.Y
                DRX("StyleIdo") = oBoundary.StyleId
                If DRX.Table.Columns.Contains("DisplayTopBoundary") Then
                    DRX("DisplayTopBoundary") = DisplayTopBoundary
                    DRX("DisplayBottomBoundary") = DisplayBottomBoundary
                End If
                DRX("DisplayInnerBoundary") = DisplayInnerBoundary
                DRX("xi1") = iBoundary.p1.X
                DRX("yi1") = iBoundary.p1.Y
                DRX("xi2") = iBoundary.p2.X
                DRX("yi2") = iBoundary.p2.Y
                DRX("StyleIdi") = iBoundary.StyleId
                DRX("xt1") = tBoundary.p1.X
                DRX("yt1") = tBoundary.p1.Y
                DRX("xt2") = tBoundary.p2.X
                DRX("yt2") = tBoundary.p2.Y
                DRX("DisplayStartLine") = DisplayStartLine
                DRX("StartLineStyleId") = Strings.nulv(StartLineStyleId, 0)
                DRX("DisplayEndLine") = DisplayEndLine
                DRX("EndLineStyleId") = Strings.nulv(EndLineStyleId, 0)
                Title1.Save(DRX)
                Title2.Save(DRX)
                DRX("SkipIfNoData") = SkipIfNoData
                DRX("Shrink") = Shrink
                DRX("Append") = Append
                DRX("DisplayContinuation") = DisplayContinuation

                DRX("DisplayPrimaryAxis") = DisplayPrimaryAxis
                ' An axis id is written only when the axis object exists, so an axis missing after
                ' load keeps whatever id the row already has.
                If Not IsNothing(PrimaryAxis) Then DRX("PrimaryAxisId") = PrimaryAxis.AxisId
                DRX("DisplayPrimaryAxis2") = DisplayPrimaryAxis2
                If Not IsNothing(PrimaryAxis2) Then DRX("PrimaryAxisId2") = PrimaryAxis2.AxisId

                DRX("DisplayDependentAxis") = DisplayDependentAxis
                If Not IsNothing(DependentAxis) Then DRX("DependentAxisId") = DependentAxis.AxisId
                DRX("DisplayDependentAxis2") = DisplayDependentAxis2
                If Not IsNothing(DependentAxis2) Then DRX("DependentAxisId2") = DependentAxis2.AxisId

                DRX("IdenticalScales") = IdenticalScales
                DRX("SVGContent") = Strings.nulv(SVGContent, "")
                DRX("CADLayer") = Strings.nulv(CADLayer, "")
            Next

            '* Save.
            DBTempX.Save(Message)

            ' Moves each axis to the area's block when the area has been assigned a different
            ' BlockId, keeping axis rows with the block that owns the area. This runs after the
            ' area row is saved.
            If Not PrimaryAxis.BlockId = BlockId Then
                PrimaryAxis.BlockId = BlockId
                PrimaryAxis.Save()
            End If

            If Not PrimaryAxis2.BlockId = BlockId Then
                PrimaryAxis2.BlockId = BlockId
                PrimaryAxis2.Save()
            End If

            If Not DependentAxis.BlockId = BlockId Then
                DependentAxis.BlockId = BlockId
                DependentAxis.Save()
            End If

            If Not DependentAxis2.BlockId = BlockId Then
                DependentAxis2.BlockId = BlockId
                DependentAxis2.Save()
            End If

            '* Save Reference.
            SaveReference()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub


    ''' <summary>
    ''' Links this area to the current drawing by adding a drDrawingAreas row with its own new id,
    ''' the drawing id, this AreaId and Active set to True. The row is saved and then loaded through
    ''' LoadReference.
    ''' </summary>
    Public Sub AddReference()
        Dim DBTempX As dbTable
        Dim DTempX As DataTable
        Dim DRX As DataRow
        Dim Message As String = ""

        Try

            '* Add Reference.
            DBTempX = New dbTable(Draw.ConnectDraw, "SELECT * FROM drDrawingAreas WHERE DrawingAreaId = {" & Guid.NewGuid.ToString & "}", "drDrawingAreas", True, False, Message, Nothing)
            DTempX = DBTempX.DataTable
            DRX = DTempX.NewRow
            DRX("DrawingAreaId") = Guid.NewGuid
            DRX("DrawingId") = Draw.DrawingId
            DRX("AreaId") = AreaId
            DRX("Active") = True
            DTempX.Rows.Add(DRX)
            DBTempX.Save(Message)

            LoadReference(DRX)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Builds the area's SVG. It creates four groups: a static group for most content, a scaled
    ''' group for content drawn in primary-axis units, a second static group for shapes, boundaries
    ''' and continuation marks, and a design group. Content is written in a fixed order because
    ''' later SVG elements paint over earlier ones. Groups left empty are removed at the end.
    ''' </summary>
    Public Sub SVG()
        Dim i As Integer
        Dim wG1 As Xml.XmlElement
        Dim PG1 As Xml.XmlElement
        Dim DG1 As Xml.XmlElement
        Dim DE1 As Xml.XmlElement
        Dim ClipPath1 As String

        Dim sPath As String = ""
        Dim sOuterPath As String = ""
        Dim dOuterPath As String = ""

        Try

            '* Initialize.
            DrawTxts.Clear()
            DrawTxtBoxes.Clear()
            Positions = Nothing
            Positions = Nothing

            '* Add Comment.
            Draw.AddComment(Draw.Doc, Draw.StaticElement1, "Area: " & AreaName)

            '* Add SVG.
            If Page > 0 Then
                ' Group ids use the first eight characters of AreaId; on paginated output the page
                ' number is appended, so each page gets its own static groups.
                wG1 = Draw.NewG(Draw.Doc, Draw.StaticElement1, Mid(AreaId.ToString, 1, 8) & "Static1-Page" & Page, AreaName, "", "", CADLayerA, "", "")
            Else
                wG1 = Draw.NewG(Draw.Doc, Draw.StaticElement1, Mid(AreaId.ToString, 1, 8) & "Static1", AreaName, "", "", CADLayerA, "", "")
            End If

            If PrimaryAxisDirection = Draw.AxisDirection.Horizontal Then
                ' With a horizontal primary axis the scaled group is shifted right by the inner
                ' left edge, so its children use x measured from xi1. The horizontal clip path
                ' below starts at x = 0 for the same reason.
                PG1 = Draw.NewG(Draw.Doc, Draw.ScaledElement, Mid(AreaId.ToString, 1, 8) & "Scaled", AreaName, "", Draw.Transform(xi1(), 0), CADLayerA, "", "")
            Else
                PG1 = Draw.NewG(Draw.Doc, Draw.ScaledElement, Mid(AreaId.ToString, 1, 8) & "Scaled", AreaName, "", "", CADLayerA, "", "")
            End If

            If Page > 0 Then
                DG1 = Draw.NewG(Draw.Doc, Draw.StaticElement2, Mid(AreaId.ToString, 1, 8) & "Static2-Page" & Page, AreaName, "", "", CADLayerA, "", "")
            Else
                DG1 = Draw.NewG(Draw.Doc, Draw.StaticElement2, Mid(AreaId.ToString, 1, 8) & "Static2", AreaName, "", "", CADLayerA, "", "")
            End If

            ' The design group carries no layer and is not hidden with the others when the area is
            ' not Visible.
            DE1 = Draw.NewG(Draw.Doc, Draw.DesignElement, Mid(AreaId.ToString, 1, 8) & "Design", AreaName, "", "", "", "", "")

            ' Only the static and scaled groups are hidden; their content is still generated.
            If Not Visible Then
                wG1.SetAttribute("visibility", "hidden")
                DG1.SetAttribute("visibility", "hidden")
                PG1.SetAttribute("visibility", "hidden")
            End If
            ' DisableBoundaries suppresses every boundary rectangle in this method, the inner one
            ' here and the outer, top and bottom ones near the end.
            If Not DisableBoundaries Then
                If DisplayInnerBoundary Then
                    Draw.NewRect(Draw.Doc, wG1, Mid(AreaId.ToString, 1, 8) & "InnerBoundary", "InnerBoundary", "", xi1(), yi2(), iWidth(), iHeight(), "", InnerBoundary.DrawStyle.Style)
                End If
            End If

            ' Free SVG text stored with the area is inserted at the outer corner (xo1, yo1), with
            ' line breaks flattened to spaces.
            Draw.NewFragment(Draw.Doc, wG1, Draw.Transform(xo1(), yo1()), Replace(SVGContent, vbCrLf, " "))

            ' An Anchor of None means the title is not drawn. Otherwise the formatted text is
            ' wrapped line by line: TextWrap leaves the current line in Text and the rest in
            ' Text2, and the loop stops once no remainder is left.
            If Title1.Anchor = Draw.Anchor.None Then
            Else
                Dim pt1 As PointF = Title1.p
                Dim sTemp1 As String = Title1.Text
                Title1.Text = Title1.TextFormat(Nothing)
                Do
                    Title1.TextWrap()
                    Draw.NewText(Draw.Doc, wG1, Draw.Transform(Area1.Translate(Title1.Anchor, pt1), Title1.Angle), Title1.Text, Title1.DrawStyle.Style)
                    ' Each following line is stepped back by LineSpace along the title's rotation.
                    ' At Angle 0, sin is 0 and cos is 1, so only Y drops by LineSpace; at Angle 90
                    ' only X drops.
                    pt1.X -= Title1.LineSpace * Math.Sin(Title1.Angle * Math.PI / 180)
                    pt1.Y -= Title1.LineSpace * Math.Cos(Title1.Angle * Math.PI / 180)
                    Title1.Text = Title1.Text2
                    Title1.TextFormatted = Title1.Text2
                Loop Until Title1.Text2 = ""
                ' Restoring the unformatted text keeps Title1 unchanged for the next render or for
                ' Save.
                Title1.Text = sTemp1
            End If

            ' The same wrapping loop as Title1, positioned within Area2 rather than Area1.
            If Title2.Anchor = Draw.Anchor.None Then
            Else
                Dim pt2 As PointF = Title2.p
                Dim sTemp2 As String = Title2.Text
                Title2.Text = Title2.TextFormat(Nothing)
                Do
                    Title2.TextWrap()
                    Draw.NewText(Draw.Doc, wG1, Draw.Transform(Area2.Translate(Title2.Anchor, pt2), Title2.Angle), Title2.Text, Title2.DrawStyle.Style)
                    pt2.X -= Title2.LineSpace * Math.Sin(Title2.Angle * Math.PI / 180)
                    pt2.Y -= Title2.LineSpace * Math.Cos(Title2.Angle * Math.PI / 180)
                    Title2.Text = Title2.Text2
                    Title2.TextFormatted = Title2.Text2
                Loop Until Title2.Text2 = ""
                Title2.Text = sTemp2
            End If

            ' Continuation marks are built only for a vertical primary axis: a white, unstroked
            ' path covers a strip of the boundary edge, and a stroked path redraws that edge with
            ' a small zigzag break at its middle. Each zigzag point is 0.3 to 0.8 units from the
            ' centre and 1.6 units above or below the edge.
            If DisplayContinuation Then
                If PrimaryAxisDirection = Draw.AxisDirection.Horizontal Then
                Else
                    sPath = ""
                    Draw.PathAppend(sPath, "M", xi1() + 0.2, yi1() - 5)
                    Draw.PathAppend(sPath, "L", xi1() + 0.2, yi1())
                    Draw.PathAppend(sPath, "L", (xi1() + xi2()) / 2 - 0.8, yi1())
                    Draw.PathAppend(sPath, "L", (xi1() + xi2()) / 2 - 0.3, yi1() + 1.6)
                    Draw.PathAppend(sPath, "L", (xi1() + xi2()) / 2 + 0.3, yi1() - 1.6)
                    Draw.PathAppend(sPath, "L", (xi1() + xi2()) / 2 + 0.8, yi1())
                    Draw.PathAppend(sPath, "L", xi2() - 0.2, yi1())
                    Draw.PathAppend(sPath, "L", xi2() - 0.2, yi1() - 5)

                    sOuterPath = ""
                    Draw.PathAppend(sOuterPath, "M", xi1() + 0.2, yi1())
                    Draw.PathAppend(sOuterPath, "L", (xi1() + xi2()) / 2 - 0.8, yi1())
                    Draw.PathAppend(sOuterPath, "L", (xi1() + xi2()) / 2 - 0.3, yi1() + 1.6)
                    Draw.PathAppend(sOuterPath, "L", (xi1() + xi2()) / 2 + 0.3, yi1() - 1.6)
                    Draw.PathAppend(sOuterPath, "L", (xi1() + xi2()) / 2 + 0.8, yi1())
                    Draw.PathAppend(sOuterPath, "L", xi2() - 0.2, yi1())
                End If
                ' The mark on the lower inner edge (yi1) goes on every page but the last, and the
                ' mark on the upper inner edge (yi2) goes on every page but the first, so page
                ' breaks are marked on both sides.
                For i = 1 To Draw.Pages - 1
                    Draw.NewPath(Draw.Doc, DG1, "Page" & i, "Continuation 1.", "", "", sPath, "", "stroke:none;fill:white")
                    Draw.NewPath(Draw.Doc, DG1, "Page" & i, "Continuation 1.", "", "", sOuterPath, "", OuterBoundary.DrawStyle.Style)
                Next
                If PrimaryAxisDirection = Draw.AxisDirection.Horizontal Then
                Else
                    sPath = ""
                    Draw.PathAppend(sPath, "M", xi1() + 0.2, yi2() + 5)
                    Draw.PathAppend(sPath, "L", xi1() + 0.2, yi2())
                    Draw.PathAppend(sPath, "L", (xi1() + xi2()) / 2 - 0.8, yi2())
                    Draw.PathAppend(sPath, "L", (xi1() + xi2()) / 2 - 0.3, yi2() + 1.6)
                    Draw.PathAppend(sPath, "L", (xi1() + xi2()) / 2 + 0.3, yi2() - 1.6)
                    Draw.PathAppend(sPath, "L", (xi1() + xi2()) / 2 + 0.8, yi2())
                    Draw.PathAppend(sPath, "L", xi2() - 0.2, yi2())
                    Draw.PathAppend(sPath, "L", xi2() - 0.2, yi2() + 5)

                    sOuterPath = ""
                    Draw.PathAppend(sOuterPath, "M", xi1() + 0.2, yi2())
                    Draw.PathAppend(sOuterPath, "L", (xi1() + xi2()) / 2 - 0.8, yi2())
                    Draw.PathAppend(sOuterPath, "L", (xi1() + xi2()) / 2 - 0.3, yi2() + 1.6)
                    Draw.PathAppend(sOuterPath, "L", (xi1() + xi2()) / 2 + 0.3, yi2() - 1.6)
                    Draw.PathAppend(sOuterPath, "L", (xi1() + xi2()) / 2 + 0.8, yi2())
                    Draw.PathAppend(sOuterPath, "L", xi2() - 0.2, yi2())
                End If
                For i = 2 To Draw.Pages
                    Draw.NewPath(Draw.Doc, DG1, "Page" & i, "Continuation 2.", "", "", sPath, "", "stroke:none;fill:white")
                    Draw.NewPath(Draw.Doc, DG1, "Page" & i, "Continuation 2.", "", "", sOuterPath, "", OuterBoundary.DrawStyle.Style)
                Next
            End If

            ' The clip path is named after the area and stored in ClipPath. The flush methods
            ' refer to it so their labels are cut off at the inner boundary.
            ClipPath1 = "Clip" & Mid(AreaId.ToString, 1, 8)
            If PrimaryAxisDirection = Draw.AxisDirection.Horizontal Then
                ' Horizontal: x runs from 0 to the inner width in the shifted scaled group, and y
                ' covers the inner boundary. Vertical: x covers the inner boundary and y spans
                ' -3000 to 3000.
                Draw.NewClipPath(Draw.Doc, Draw.ClipElement, ClipPath1, AreaName, Draw.PathRect(0, InnerBoundary.p1.Y, InnerBoundary.Width, InnerBoundary.p2.Y))
            Else
                Draw.NewClipPath(Draw.Doc, Draw.ClipElement, ClipPath1, AreaName, Draw.PathRect(InnerBoundary.p1.X, -3000, InnerBoundary.p2.X, 3000))
            End If
            ClipPath = ClipPath1

            '* Add Maps.
            Dim DM1 As DrawMap
            ' Maps are drawn first, so every other element paints over them. Each collection below
            ' is drawn in Sequence order.
            For Each DM1 In DrawMaps.OrderBy(Function(DrawMap) DrawMap.Sequence)
                If DM1.Active Then DM1.SVG(wG1)
            Next

            '* Add AreaAxes and scales.
            HorzAxisDistance = 0 : VertAxisDistance = 0 : nHorzAxis = 0 : nVertAxis = 0

            ' An axis without a scale of its own gets the area's scale for its direction before it
            ' is drawn; the scale is assigned whether or not the axis is displayed.
            If IsDBNull(PrimaryAxis.Scale) Then PrimaryAxis.Scale = PrimaryScale()
            If DisplayPrimaryAxis Then PrimaryAxis.SVG(wG1, PG1)
            If IsDBNull(PrimaryAxis2.Scale) Then PrimaryAxis2.Scale = PrimaryScale()
            If DisplayPrimaryAxis2 Then PrimaryAxis2.SVG(wG1, PG1)

            If IsDBNull(DependentAxis.Scale) Then DependentAxis.Scale = DependentScale()
            If DisplayDependentAxis Then DependentAxis.SVG(wG1, wG1)
            If IsDBNull(DependentAxis2.Scale) Then DependentAxis2.Scale = DependentScale()
            If DisplayDependentAxis2 Then DependentAxis2.SVG(wG1, wG1)

            '* Add start line.
            If DisplayStartLine Then
                ' The start and end lines span the outer boundary across the primary axis at the
                ' scaled position of PMin or PMax, so they mark the data extent that Size found.
                If PrimaryAxisDirection = Draw.AxisDirection.Horizontal Then
                    Draw.NewLine(Draw.Doc, PG1, "", "Start Line", "", PrimaryAxis.ScaleValue(PMin), OuterBoundary.p1.Y, PrimaryAxis.ScaleValue(PMin), OuterBoundary.p2.Y, New DrawStyle(Draw.StylesTab, StartLineStyleId).Style)
                Else
                    Draw.NewLine(Draw.Doc, PG1, "", "Start Line", "", OuterBoundary.p1.X, PrimaryAxis.ScaleValue(PMin), OuterBoundary.p2.X, PrimaryAxis.ScaleValue(PMin), New DrawStyle(Draw.StylesTab, StartLineStyleId).Style)
                End If
            End If

            '* Add end line.
            If DisplayEndLine Then
                If PrimaryAxisDirection = Draw.AxisDirection.Horizontal Then
                    Draw.NewLine(Draw.Doc, PG1, "", "End Line", "", PrimaryAxis.ScaleValue(PMax), OuterBoundary.p1.Y, PrimaryAxis.ScaleValue(PMax), OuterBoundary.p2.Y, New DrawStyle(Draw.StylesTab, EndLineStyleId).Style)
                Else
                    Draw.NewLine(Draw.Doc, PG1, "", "End Line", "", OuterBoundary.p1.X, PrimaryAxis.ScaleValue(PMax), OuterBoundary.p2.X, PrimaryAxis.ScaleValue(PMax), New DrawStyle(Draw.StylesTab, EndLineStyleId).Style)
                End If
            End If

            '* Add Symbols.
            Dim DSY1 As DrawSymbol
            ' Symbols come after the axes and boundary lines, so they paint over them.
            For Each DSY1 In DrawSymbols.OrderBy(Function(DrawSymbol) DrawSymbol.Sequence)
                If DSY1.Active Then DSY1.SVG(wG1, PG1)
            Next

            '* Add non primary curves.
            Dim DC1 As DrawCurve
            ' Curves with Sequence below 1000 are drawn before the section references and those at
            ' 1000 or above after them. The Sequence value therefore picks the layer relative to
            ' sections.
            For Each DC1 In DrawCurves.Where(Function(DrawCurve) DrawCurve.Sequence < 1000).OrderBy(Function(DrawCurve) DrawCurve.Sequence)
                If DC1.Active Then
                    ' Every curve's axes are stretched to the area's shared PMin/PMax and
                    ' DMin/DMax, so all curves in an area use the same ranges.
                    If IsDBNull(DC1.PrimaryAxis.Scale) Then DC1.PrimaryAxis.Scale = PrimaryScale()
                    If IsDBNull(DC1.DependentAxis.Scale) Then DC1.DependentAxis.Scale = DependentScale()
                    If Not IsNothing(DC1.PrimaryAxis) Then
                        DC1.PrimaryAxis.Resize(PMin, PMax)
                    End If
                    If Not IsNothing(DC1.PrimaryAxis2) Then
                        DC1.PrimaryAxis2.Resize(PMin, PMax)
                    End If
                    If Not IsNothing(DC1.DependentAxis) Then
                        DC1.DependentAxis.Resize(DMin, DMax)
                    End If
                    If Not IsNothing(DC1.DependentAxis2) Then
                        DC1.DependentAxis2.Resize(DMin, DMax)
                    End If
                    DC1.SVG(wG1, PG1)
                End If
            Next

            '* Add Section references.
            Dim DSEC1 As DrawSection
            For Each DSEC1 In DrawSections.OrderBy(Function(DrawSection) DrawSection.Sequence)
                If DSEC1.Active Then
                    ' Sections flagged AutoArrange recompute their points before rendering; their
                    ' definitions go into the drawing's defs element.
                    If DSEC1.AutoArrange Then DSEC1.AutoArrangePoints()
                    DSEC1.SVG(Draw.DefElement, wG1, PG1)
                End If
            Next

            '* Add primary curves.
            For Each DC1 In DrawCurves.Where(Function(DrawCurve) DrawCurve.Sequence >= 1000).OrderBy(Function(DrawCurve) DrawCurve.Sequence)
                If DC1.Active Then
                    If IsDBNull(DC1.PrimaryAxis.Scale) Then DC1.PrimaryAxis.Scale = PrimaryScale()
                    If IsDBNull(DC1.DependentAxis.Scale) Then DC1.DependentAxis.Scale = DependentScale()
                    If Not IsNothing(DC1.PrimaryAxis) Then
                        DC1.PrimaryAxis.Resize(PMin, PMax)
                    End If
                    If Not IsNothing(DC1.PrimaryAxis2) Then
                        DC1.PrimaryAxis2.Resize(PMin, PMax)
                    End If
                    If Not IsNothing(DC1.DependentAxis) Then
                        DC1.DependentAxis.Resize(DMin, DMax)
                    End If
                    If Not IsNothing(DC1.DependentAxis2) Then
                        DC1.DependentAxis2.Resize(DMin, DMax)
                    End If
                    DC1.SVG(wG1, PG1)
                End If
            Next

            '* Add Glogs.
            Dim DS1 As DrawGLog
            For Each DS1 In DrawGLogs.OrderBy(Function(DrawGLog) DrawGLog.Sequence)
                If DS1.Active Then DS1.SVG(wG1, PG1)
            Next

            '* Add Circles.
            Dim DC2 As DrawCircle
            ' Circles are drawn only when Size found the area's table and a defined primary
            ' expression.
            If Not IsNothing(DataTable) AndAlso p.IsDefined Then
                For Each DC2 In DrawCircles.OrderBy(Function(DrawCircle) DrawCircle.Sequence)
                    If DC2.Active Then DC2.SVG(wG1, PG1)
                Next
            End If

            '* Add Texts.
            Dim DT1 As DrawText
            For Each DT1 In DRawTexts.OrderBy(Function(DrawText) DrawText.Sequence)
                If DT1.Active Then DT1.SVG(wG1, PG1)
            Next
            ' Plain labels are placed before the text boxes, so the boxes are positioned around
            ' the labels' recorded extents.
            FlushDrawTxts(PG1)
            FlushDrawTxtBoxes(PG1)

            '* Add Shapes.
            Dim DSh1 As DrawShape
            ' Each shape's stored offsets (aRect1, aRect2) are re-applied against the current
            ' outer boundary, so shapes follow the boundary after Resize. This happens for
            ' inactive shapes too, though only active ones are drawn.
            For Each DSh1 In DrawShapes.OrderBy(Function(DrawShape) DrawShape.Sequence)

                '* Adjust location for new boundary.
                If DSh1.Anchor.HasFlag(AnchorStyles.Left) And DSh1.Anchor.HasFlag(AnchorStyles.Right) Then
                    DSh1.Rect1.p1.X = OuterBoundary.p1.X + DSh1.aRect1.p1.X
                    DSh1.Rect1.p2.X = OuterBoundary.p2.X + DSh1.aRect1.p2.X
                    DSh1.Rect2.p1.X = OuterBoundary.p1.X + DSh1.aRect2.p1.X
                    DSh1.Rect2.p2.X = OuterBoundary.p2.X + DSh1.aRect2.p2.X
                ElseIf DSh1.Anchor.HasFlag(AnchorStyles.Left) Then
                    DSh1.Rect1.p1.X = OuterBoundary.p1.X + DSh1.aRect1.p1.X
                    DSh1.Rect1.p2.X = OuterBoundary.p1.X + DSh1.aRect1.p2.X
                    DSh1.Rect2.p1.X = OuterBoundary.p1.X + DSh1.aRect2.p1.X
                    DSh1.Rect2.p2.X = OuterBoundary.p1.X + DSh1.aRect2.p2.X
                ElseIf DSh1.Anchor.HasFlag(AnchorStyles.Right) Then
                    DSh1.Rect1.p1.X = OuterBoundary.p2.X + DSh1.aRect1.p1.X
                    DSh1.Rect1.p2.X = OuterBoundary.p2.X + DSh1.aRect1.p2.X
                    DSh1.Rect2.p1.X = OuterBoundary.p2.X + DSh1.aRect2.p1.X
                    DSh1.Rect2.p2.X = OuterBoundary.p2.X + DSh1.aRect2.p2.X
                End If
                ' Bottom is measured from p1.Y and Top from p2.Y, so p2.Y serves as the upper
                ' edge, which matches the rectangles below being placed at yo2.
                If DSh1.Anchor.HasFlag(AnchorStyles.Bottom) And DSh1.Anchor.HasFlag(AnchorStyles.Top) Then
                    DSh1.Rect1.p1.Y = OuterBoundary.p1.Y + DSh1.aRect1.p1.Y
                    DSh1.Rect1.p2.Y = OuterBoundary.p2.Y + DSh1.aRect1.p2.Y
                    DSh1.Rect2.p1.Y = OuterBoundary.p1.Y + DSh1.aRect2.p1.Y
                    DSh1.Rect2.p2.Y = OuterBoundary.p2.Y + DSh1.aRect2.p2.Y
                ElseIf DSh1.Anchor.HasFlag(AnchorStyles.Bottom) Then
                    DSh1.Rect1.p1.Y = OuterBoundary.p1.Y + DSh1.aRect1.p1.Y
                    DSh1.Rect1.p2.Y = OuterBoundary.p1.Y + DSh1.aRect1.p2.Y
                    DSh1.Rect2.p1.Y = OuterBoundary.p1.Y + DSh1.aRect2.p1.Y
                    DSh1.Rect2.p2.Y = OuterBoundary.p1.Y + DSh1.aRect2.p2.Y
                ElseIf DSh1.Anchor.HasFlag(AnchorStyles.Top) Then
                    DSh1.Rect1.p1.Y = OuterBoundary.p2.Y + DSh1.aRect1.p1.Y
                    DSh1.Rect1.p2.Y = OuterBoundary.p2.Y + DSh1.aRect1.p2.Y
                    DSh1.Rect2.p1.Y = OuterBoundary.p2.Y + DSh1.aRect2.p1.Y
                    DSh1.Rect2.p2.Y = OuterBoundary.p2.Y + DSh1.aRect2.p2.Y
                End If

                If DSh1.Active Then DSh1.SVG(DG1)
            Next

            '* Add Outer and Top and Bottom Boundaries.
            If Not DisableBoundaries Then
                ' Boundaries are drawn in the second static group, after the shapes.
                If DisplayOuterBoundary Then
                    Draw.NewRect(Draw.Doc, DG1, Mid(AreaId.ToString, 1, 8) & "OuterBoundary", "OuterBoundary", "", xo1(), yo2(), oWidth(), oHeight(), "", OuterBoundary.DrawStyle.Style)
                End If
                If PrimaryAxisDirection = Draw.AxisDirection.Horizontal Then
                    If DisplayTopBoundary Then Draw.NewRect(Draw.Doc, DG1, Mid(AreaId.ToString, 1, 8) & "TopBoundary", "TopBoundary", "", xo1(), yo2(), oWidth(), oHeight(), "", OuterBoundary.DrawStyle.Style)
                    If DisplayBottomBoundary Then Draw.NewRect(Draw.Doc, DG1, Mid(AreaId.ToString, 1, 8) & "BottomBoundary", "BottomBoundary", "", xo1(), yi1(), oWidth(), oHeight(), "", OuterBoundary.DrawStyle.Style)
                Else
                    ' For a vertical primary axis the top band starts at the inner upper edge and
                    ' is TopMargin high, and the bottom band starts at the inner lower edge with a
                    ' height of BottomMargin.
                    If DisplayTopBoundary Then Draw.NewRect(Draw.Doc, DG1, Mid(AreaId.ToString, 1, 8) & "TopBoundary", "TopBoundary", "", xo1(), yi2(), oWidth(), TopMargin(), "", OuterBoundary.DrawStyle.Style)
                    If DisplayBottomBoundary Then Draw.NewRect(Draw.Doc, DG1, Mid(AreaId.ToString, 1, 8) & "BottomBoundary", "BottomBoundary", "", xo1(), yi1(), oWidth(), BottomMargin(), "", OuterBoundary.DrawStyle.Style)
                End If
            End If

            '* Remove w and d groups if empty.
            If Not wG1.HasChildNodes Then
                ' Removing empty groups keeps an area with no content in a layer from leaving
                ' empty group elements in the document.
                Draw.StaticElement1.RemoveChild(wG1)
            End If
            If Not PG1.HasChildNodes Then
                Draw.ScaledElement.RemoveChild(PG1)
            End If
            If Not DG1.HasChildNodes Then
                Draw.StaticElement2.RemoveChild(DG1)
            End If

            '* Draw Design.
            Draw.NewRect(Draw.Doc, DE1, "", "", "", OuterBoundary.p1.X, OuterBoundary.p2.Y, OuterBoundary.Width, OuterBoundary.Height, "", New DrawStyle(Draw.StylesTab, DesignStyleId).Style)
            Draw.NewRect(Draw.Doc, DE1, "", "", "", InnerBoundary.p1.X, InnerBoundary.p2.Y, InnerBoundary.Width, InnerBoundary.Height, "", "stroke:red;stroke-width:0.2;fill:none")
            Draw.NewText(Draw.Doc, DE1, Draw.Transform(OuterBoundary.Translate(DesignTitle.Anchor, DesignTitle.p), DesignTitle.Angle), DesignTitle.Text, DesignTitle.DrawStyle.Style)       '* Design Title.

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Returns the scale along the primary axis: HorzScale for a horizontal axis, VertScale for a
    ''' vertical one. DBNull or 0 falls back to the drawing's scale. Example: a horizontal area with
    ''' HorzScale 0 and Draw.HorzScale 2.5 returns 2.5.
    ''' </summary>
    Public Function PrimaryScale() As Single
        If PrimaryAxisDirection = Draw.AxisDirection.Horizontal Then
            If IsDBNull(HorzScale) Then
                Return Draw.HorzScale
            ElseIf HorzScale = 0 Then
                Return Draw.HorzScale
            Else
                Return CType(HorzScale, Single)
            End If
        Else
            If IsDBNull(VertScale) Then
                Return Draw.VertScale
            ElseIf VertScale = 0 Then
                Return Draw.VertScale
            Else
                Return CType(VertScale, Single)
            End If
        End If

    End Function

    ''' <summary>
    ''' The counterpart of PrimaryScale for the dependent axis, which runs across the primary one:
    ''' VertScale when the primary axis is horizontal, HorzScale otherwise. The same DBNull or 0
    ''' fallback applies.
    ''' </summary>
    Public Function DependentScale() As Single
        If PrimaryAxisDirection = Draw.AxisDirection.Horizontal Then
            If IsDBNull(VertScale) Then
                Return Draw.VertScale
            ElseIf VertScale = 0 Then
                Return Draw.VertScale
            Else
                Return CType(VertScale, Single)
            End If
        Else
            If IsDBNull(HorzScale) Then
                Return Draw.HorzScale
            ElseIf HorzScale = 0 Then
                Return Draw.HorzScale
            Else
                Return CType(HorzScale, Single)
            End If
        End If

    End Function

    ''' <summary>
    ''' Margins are the gaps between the inner and outer boundaries; p1 holds the lower-left corner
    ''' and p2 the upper-right. Example: outer x from 0 to 100 and inner x from 15 to 90 give a
    ''' LeftMargin of 15 and a RightMargin of 10.
    ''' </summary>
    Public Function LeftMargin() As Single
        Return InnerBoundary.p1.X - OuterBoundary.p1.X
    End Function

    Public Function RightMargin() As Single
        Return OuterBoundary.p2.X - InnerBoundary.p2.X
    End Function

    Public Function BottomMargin() As Single
        Return InnerBoundary.p1.Y - OuterBoundary.p1.Y
    End Function

    Public Function TopMargin() As Single
        Return OuterBoundary.p2.Y - InnerBoundary.p2.Y
    End Function

    ''' <summary>
    ''' The same gaps, measured between the text boundary and the outer boundary.
    ''' </summary>
    Public Function LeftTextMargin() As Single
        Return TextBoundary.p1.X - OuterBoundary.p1.X
    End Function

    Public Function RightTextMargin() As Single
        Return OuterBoundary.p2.X - TextBoundary.p2.X
    End Function

    Public Function BottomTextMargin() As Single
        Return TextBoundary.p1.Y - OuterBoundary.p1.Y
    End Function

    Public Function TopTextMargin() As Single
        Return OuterBoundary.p2.Y - TextBoundary.p2.Y
    End Function

    Public Function xo1() As Single
        Return OuterBoundary.p1.X
    End Function

    Public Function yo1() As Single
        Return OuterBoundary.p1.Y
    End Function

    Public Function xo2() As Single
        Return OuterBoundary.p2.X
    End Function

    Public Function yo2() As Single
        Return OuterBoundary.p2.Y
    End Function

    Public Function xi1() As Single
        Return InnerBoundary.p1.X
    End Function

    Public Function yi1() As Single
        Return InnerBoundary.p1.Y
    End Function

    Public Function xi2() As Single
        Return InnerBoundary.p2.X
    End Function

    Public Function yi2() As Single
        Return InnerBoundary.p2.Y
    End Function

    Public Function xt1() As Single
        Return TextBoundary.p1.X
    End Function

    Public Function yt1() As Single
        Return TextBoundary.p1.Y
    End Function

    Public Function xt2() As Single
        Return TextBoundary.p2.X
    End Function

    Public Function yt2() As Single
        Return TextBoundary.p2.Y
    End Function

    ''' <summary>
    ''' Widths and heights are plain differences of the corner coordinates and turn negative if p2
    ''' lies below or left of p1.
    ''' </summary>
    Public Function iWidth() As Single
        Return InnerBoundary.p2.X - InnerBoundary.p1.X
    End Function

    Public Function oWidth() As Single
        Return OuterBoundary.p2.X - OuterBoundary.p1.X
    End Function

    Public Function iHeight() As Single
        Return InnerBoundary.p2.Y - InnerBoundary.p1.Y
    End Function

    Public Function oHeight() As Single
        Return OuterBoundary.p2.Y - OuterBoundary.p1.Y
    End Function

    ''' <summary>
    ''' Picks a reference x on the inner boundary from the Anchor flags: Top, Bottom or both give
    ''' the left edge; Left, Top+Left or Bottom+Left give the midpoint; Top+Bottom+Left, Right or
    ''' Top+Right give the right edge. Any other combination falls back to the left edge. Example:
    ''' Anchor Left with xi1 = 10 and xi2 = 50 returns 30.
    ''' </summary>
    Public Function xiref() As Single
        If Anchor = AnchorStyles.Top Or Anchor = AnchorStyles.Bottom Or Anchor = (AnchorStyles.Top Or AnchorStyles.Bottom) Then
            Return xi1()
        ElseIf Anchor = AnchorStyles.Left Or Anchor = (AnchorStyles.Top Or AnchorStyles.Left) Or Anchor = (AnchorStyles.Bottom Or AnchorStyles.Left) Then
            Return (xi1() + xi2()) / 2
        ElseIf Anchor = (AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left) Or Anchor = AnchorStyles.Right Or Anchor = (AnchorStyles.Top Or AnchorStyles.Right) Then
            Return xi2()
        Else
            Return xi1()
        End If
    End Function

    ''' <summary>
    ''' Picks a reference y on the inner boundary from the Anchor flags: Left, Top or
    ''' Top+Bottom+Left give the lower edge; Top+Left, Bottom or Right give the midpoint;
    ''' Bottom+Left, Top+Bottom or Top+Right give the upper edge. Anything else falls back to yi1.
    ''' </summary>
    Public Function yiref() As Single
        If Anchor = AnchorStyles.Left Or Anchor = AnchorStyles.Top Or Anchor = (AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left) Then
            Return yi1()
        ElseIf Anchor = (AnchorStyles.Top Or AnchorStyles.Left) Or Anchor = AnchorStyles.Bottom Or Anchor = AnchorStyles.Right Then
            Return (yi1() + yi2()) / 2
        ElseIf Anchor = (AnchorStyles.Bottom Or AnchorStyles.Left) Or Anchor = (AnchorStyles.Top Or AnchorStyles.Bottom) Or Anchor = (AnchorStyles.Top Or AnchorStyles.Right) Then
            Return yi2()
        Else
            Return yi1()
        End If
    End Function

    ''' <summary>
    ''' Uses the same anchor-to-edge table as xiref, applied to the outer boundary.
    ''' </summary>
    Public Function xoref() As Single
        If Anchor = AnchorStyles.Top Or Anchor = AnchorStyles.Bottom Or Anchor = (AnchorStyles.Top Or AnchorStyles.Bottom) Then
            Return xo1()
        ElseIf Anchor = AnchorStyles.Left Or Anchor = (AnchorStyles.Top Or AnchorStyles.Left) Or Anchor = (AnchorStyles.Bottom Or AnchorStyles.Left) Then
            Return (xo1() + xo2()) / 2
        ElseIf Anchor = (AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left) Or Anchor = AnchorStyles.Right Or Anchor = (AnchorStyles.Top Or AnchorStyles.Right) Then
            Return xo2()
        Else
            Return xo1()
        End If
    End Function

    ''' <summary>
    ''' Uses the same anchor-to-edge table as yiref, applied to the outer boundary.
    ''' </summary>
    Public Function yoref() As Single
        If Anchor = AnchorStyles.Left Or Anchor = AnchorStyles.Top Or Anchor = (AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left) Then
            Return yo1()
        ElseIf Anchor = (AnchorStyles.Top Or AnchorStyles.Left) Or Anchor = AnchorStyles.Bottom Or Anchor = AnchorStyles.Right Then
            Return (yo1() + yo2()) / 2
        ElseIf Anchor = (AnchorStyles.Bottom Or AnchorStyles.Left) Or Anchor = (AnchorStyles.Top Or AnchorStyles.Bottom) Or Anchor = (AnchorStyles.Top Or AnchorStyles.Right) Then
            Return yo2()
        Else
            Return yo1()
        End If
    End Function

    ''' <summary>
    ''' Title1 is placed within this rectangle. With a horizontal primary axis it is the outer band
    ''' left of the text boundary (xo1 to xt1); otherwise it is the band below it (yo1 to yt1).
    ''' </summary>
    Public Function Area1() As DrawRect
        If PrimaryAxisDirection = Draw.AxisDirection.Horizontal Then
            Return New DrawRect(Draw, xo1(), yo1(), xt1(), yo2(), 0)
        Else
            Return New DrawRect(Draw, xo1(), yo1(), xo2(), yt1(), 0)
        End If
    End Function

    ''' <summary>
    ''' Title2's rectangle: from the text boundary start to the outer right edge for a horizontal
    ''' primary axis, otherwise from the text boundary's upper edge to the outer upper edge.
    ''' </summary>
    Public Function Area2() As DrawRect
        If PrimaryAxisDirection = Draw.AxisDirection.Horizontal Then
            Return New DrawRect(Draw, xt1(), yo1(), xo2(), yo2(), 0)
        Else
            Return New DrawRect(Draw, xo1(), yt2(), xo2(), yo2(), 0)
        End If
    End Function

    '****************************************************************************************************************************
    '* DrawTxts.

    Public Sub AddDrawTxt(DrawTxt As DrawTxt, p As PointF, Text As String)
        ' The template is cloned so that each queued label has its own position and text while the
        ' template stays unchanged. The labels are drawn later by FlushDrawTxts.
        Dim DT1 = DrawTxt.Clone
        DT1.p = p
        DT1.Text = Text
        DrawTxts.Add(DT1)
    End Sub

    ''' <summary>
    ''' Appends one rectangle to the area's Positions array, creating it on first use.
    ''' </summary>
    Public Sub AddExtent(r As RectangleF)
        If IsNothing(Positions) Then
            ReDim Positions(0)
            Positions(0) = r
        Else
            ' ReDim Preserve to the current length adds exactly one slot. Example: a 3-element
            ' array becomes 4 and the new rectangle goes in index 3.
            ReDim Preserve Positions(Positions.Length)
            Positions(Positions.Length - 1) = r
        End If
    End Sub

    ''' <summary>
    ''' Records a w by h box centred on the point, 1.6 by 1.6 by default. Example: point (10, 5)
    ''' gives X 9.2, Y 4.2, width 1.6, height 1.6.
    ''' </summary>
    Public Sub AddExtent(p As PointF, Optional w As Single = 1.6, Optional h As Single = 1.6)
        Dim r3 As RectangleF
        r3.X = p.X - w / 2
        r3.Y = p.Y - h / 2
        r3.Width = w
        r3.Height = h
        AddExtent(r3)
    End Sub

    ''' <summary>
    ''' Same as the first overload but grows the caller's array; ByRef lets a newly created or
    ''' enlarged array reach the caller, including when the caller passes the Positions field.
    ''' </summary>
    Public Sub AddExtent(ByRef Positions() As RectangleF, r As RectangleF)
        If IsNothing(Positions) Then
            ReDim Positions(0)
            Positions(0) = r
        Else
            ReDim Preserve Positions(Positions.Length)
            Positions(Positions.Length - 1) = r
        End If
    End Sub

    ''' <summary>
    ''' Point form of the ByRef overload, using the same centred box.
    ''' </summary>
    Public Sub AddExtent(ByRef Positions() As RectangleF, p As PointF, Optional w As Single = 1.6, Optional h As Single = 1.6)
        Dim r3 As RectangleF
        r3.X = p.X - w / 2
        r3.Y = p.Y - h / 2
        r3.Width = w
        r3.Height = h
        AddExtent(Positions, r3)
    End Sub

    ''' <summary>
    ''' Finds a horizontal shift dx that keeps r inside the inner x-range and clear of the given
    ''' rectangles, then moves r by it. dx is first set to pull r back inside the inner edges. While
    ''' the shifted copy overlaps, dx alternates sign and grows by 1 after each positive try.
    ''' Starting from dx 0, the tried shifts are 0, +1, -1, +2, -2 and so on; starting from +3 they
    ''' are +3, -3, +4, -4.
    ''' </summary>
    Public Sub FindPosition(Positions() As RectangleF, ByRef r As RectangleF, Optional ByRef dx As Single = 0)
        Dim nMoved As Integer = 0
        Dim r2 As RectangleF = r
        '* Find x minimum and maximum.
        r2.X = r.X
        r2.Width = r2.Width

        '* Offset to begining of line.
        If r2.Left < xi1() Then
            dx = xi1() - r2.Left
        ElseIf r2.Right > xi2() Then
            dx = xi2() - r2.Right
        Else
            dx = 0
        End If

        r2.Offset(dx, 0)
        ' The loop always holds dx as the full shift from r's original position, because each pass
        ' first undoes the previous shift and then applies the new one.
        Do While PositionOverlab(Positions, r2)
            dx = -1 * dx
            r2.Offset(dx, 0)
            ' After more steps than the inner boundary is wide, the search gives up with dx 0, so
            ' r stays where it started, overlapping.
            If nMoved > InnerBoundary.Width Then
                dx = 0
                Exit Do
            End If
            If dx >= 0 Then
                dx = dx + 1
                nMoved = nMoved + 1
            End If
            r2.Offset(dx, 0)
        Loop

        r.Offset(dx, 0)

    End Sub

    ''' <summary>
    ''' Counts a rectangle as overlapping when it comes within 0.3 of either inner x-edge or
    ''' intersects any recorded rectangle. This makes FindPosition move labels away from the edges
    ''' as well as from each other. A Nothing array means nothing is occupied.
    ''' </summary>
    Public Function PositionOverlab(Positions() As RectangleF, r As RectangleF) As Boolean
        If r.Left < xi1() + 0.3 Then Return True
        If r.Right > xi2() - 0.3 Then Return True
        If IsNothing(Positions) Then Return False
        For Each r1 As RectangleF In Positions
            If r.Left < r1.Right And r.Right > r1.Left And r.Y < r1.Y + r1.Height And r.Y + r.Height > r1.Y Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Overlap test for text boxes. It fails boxes that leave the inner area or intersect a
    ''' recorded rectangle. When CheckCross is set, it also fails boxes whose leader segment from p
    ''' to dp crosses either diagonal of a recorded rectangle larger than 3 by 3. Any exception is
    ''' reported and treated as no overlap.
    ''' </summary>
    Public Function PositionOverlab(Positions() As RectangleF, p As PointF, dp As PointF, r As RectangleF, CheckCross As Boolean) As Boolean
        Dim Position As RectangleF
        Dim pt1 As PointF
        Dim pt2 As PointF
        Dim xCross As Single
        Dim yCross As Single

        Try

            '* Initialize.
            r.X = r.X - 1
            ' With X decreased by 1 and Width grown by 1, the box reaches 1 unit further left and
            ' down while its right and upper edges stay put, leaving a gap between neighbours.
            r.Y = r.Y - 1
            r.Width = r.Width + 1
            r.Height = r.Height + 1

            '* Check left, right, top and bottom margins.
            If r.Left < 0 Then Return True
            ' The x limits run from 0 to the inner width, so box x-coordinates are taken relative
            ' to the inner left edge, while y is checked against the absolute yi1 and yi2.
            If r.Right > iWidth() Then Return True
            If r.Y < yi1() Then Return True
            If r.Y + r.Height > yi2() Then Return True

            '* Check positions.
            If IsNothing(Positions) Then Return False
            For Each Position In Positions
                If r.Left < Position.Right And r.Right > Position.Left And r.Top < Position.Y + Position.Height And r.Y + r.Height > Position.Y Then
                    Return True
                End If
                ' Checking both diagonals catches a leader line passing through a larger box even
                ' when the box itself does not overlap.
                If Position.Height > 3 And Position.Width > 3 And CheckCross Then
                    pt1.X = Position.Left
                    pt1.Y = Position.Y
                    pt2.X = Position.Right
                    pt2.Y = Position.Y + Position.Height
                    If Utilities.Lines.LCross(p.X, p.Y, dp.X, dp.Y, pt1.X, pt1.Y, pt2.X, pt2.Y, xCross, yCross) Then
                        Return True
                    End If

                    pt1.X = Position.Left
                    pt1.Y = Position.Y + Position.Height
                    pt2.X = Position.Right
                    pt2.Y = Position.Y
                    If Utilities.Lines.LCross(p.X, p.Y, dp.X, dp.Y, pt1.X, pt1.Y, pt2.X, pt2.Y, xCross, yCross) Then
                        Return True
                    End If
                End If
            Next

            Return False

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Draws the queued labels in a clipped group under the given element. Each label is shifted
    ''' sideways by FindPosition to avoid earlier labels, and its final extent is recorded before
    ''' the next one is placed, so later labels avoid it too.
    ''' </summary>
    Public Sub FlushDrawTxts(ByRef psElement As Xml.XmlElement)
        Dim r As RectangleF
        Dim dx As Single = 0
        Dim ClipPath As String
        Dim G1 As Xml.XmlElement

        Try

            '* Done if no Texts.
            If DrawTxts.Count = 0 Then Exit Sub

            '* Locate the Texts and create SVG for them.
            ClipPath = "clip-path:url(#" & Me.ClipPath & ")"
            ' The style string refers to the clip path SVG registered, so that method must have
            ' set Me.ClipPath first.
            G1 = Draw.NewG(Draw.Doc, psElement, Mid(AreaId.ToString, 1, 8) & "Scaled", AreaName, "", "", CADLayerA, "", ClipPath)

            For Each DT1 As DrawTxt In DrawTxts
                ' The label's extent is measured at its queued point, and the same dx that moved
                ' the extent is then applied to the label's point.
                r = DT1.Extent(DT1.p, DT1.Text)
                FindPosition(Positions, r, dx)
                AddExtent(Positions, r)
                DT1.p.X = DT1.p.X + dx
                Draw.NewText(Draw.Doc, G1, DT1.p, DT1.Text, DT1.DrawStyle.Style)
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Places each queued text box at the end of a leader from its anchor point and draws it in a
    ''' clipped group. The search starts pointing away from the centroid of all anchors and tries
    ''' rays 15 degrees apart at growing distances until a spot passes PositionOverlab. Each
    ''' accepted box is recorded in Positions so later boxes avoid it.
    ''' </summary>
    Public Sub FlushDrawTxtBoxes(ByRef psElement As Xml.XmlElement)
        Dim cx As Double = 0
        Dim cy As Double = 0
        Dim n As Integer = 0
        Dim dX, dY, d As Double
        Dim psi As Single
        Dim DeltaPsi As Single = -1.5 * 10
        Dim G1 As Xml.XmlElement

        Try

            '* If none, done.
            If DrawTxtBoxes.Count = 0 Then Exit Sub

            '* Store the DrawTxtBoxes into a group with the rest of the area elements.
            Dim ClipPath As String = "clip-path:url(#" & Me.ClipPath & ")"
            G1 = Draw.NewG(Draw.Doc, psElement, Mid(AreaId.ToString, 1, 8) & " FlushText", AreaName & " FlushText", "", "", CADLayerA & " FlushText", "", ClipPath)

            '* Set the sizes of the TextBoxes and find the center.
            For Each DTB1 As DrawTxtBox In DrawTxtBoxes
                ' Sizes every box and sums the anchor coordinates. n is at least 1 here because
                ' the empty case has already exited.
                n += 1
                cx += DTB1.p.X
                cy += DTB1.p.Y
                DTB1.SetSize()
            Next
            cx = cx / n
            cy = cy / n

            For Each DTB1 As DrawTxtBox In DrawTxtBoxes

                Dim FirstTime As Boolean = True
                ' Consecutive boxes turn in opposite directions, +15 then -15 degrees, which
                ' spreads neighbouring boxes to both sides.
                If DeltaPsi = 15 Then
                    DeltaPsi = -15
                Else
                    DeltaPsi = 15
                End If

' The direction is the unit vector from the centroid to the anchor. An anchor exactly on the
' centroid uses +x. Example: anchor (13, 4) with centroid (10, 0) gives (0.6, 0.8).
WhatToDo:       '* Start from the direction away from the center.
                dX = DTB1.p.X - cx
                dY = DTB1.p.Y - cy
                d = dX * dX + dY * dY
                If d > 0 Then
                    d = Math.Sqrt(d)
                    dX = dX / d
                    dY = dY / d
                Else
                    dX = 1
                    dY = 0
                End If
                ' psi is the angle of that direction relative to +x, and the spokes are rotated
                ' from it.
                psi = Utilities.Lines.LAngle(1, 0, dX, dY)

                '* Try all 24 spokes at the current textbox distance.
                Dim nTries As Integer = 0
                ' Mult starts 0.2 below 1, so the first try is at exactly TextBoxDistance. While
                ' maxMult is 1, each spoke is tried at 1.0 and then 1.2 times that distance before
                ' turning.
                Dim Mult As Double = 0.8
                Dim maxMult As Double = 1
                Do
                    Mult += 0.2
                    DTB1.dp.X = DTB1.p.X + DTB1.DrawCurve.TextBoxDistance * Mult * dX
                    DTB1.dp.Y = DTB1.p.Y + DTB1.DrawCurve.TextBoxDistance * Mult * dY
                    DTB1.Locate()

                    ' The turn happens after dp has already been placed at the current multiple,
                    ' so that placement is still checked below with the old direction.
                    If Mult > maxMult Then
                        Mult = 0.8
                        psi = psi + DeltaPsi
                        dX = Math.Cos(psi * Math.PI / 180)
                        dY = Math.Sin(psi * Math.PI / 180)
                        nTries += 1
                    End If
                    ' After 24 turns, a full circle at 15 degrees, each later spoke is tried from
                    ' 1.0 up to about 5 times the distance.
                    If nTries = 24 Then maxMult = 5
                    ' After a second full circle the search restarts once from the original
                    ' direction with FirstTime False, which turns off the leader-crossing test and
                    ' resets the counters. If that also fails, the box is put at the base distance
                    ' along the last direction and accepted even though it overlaps.
                    If nTries > 48 Then
                        If FirstTime Then
                            FirstTime = False
                            GoTo WhatToDo
                        End If
                        DTB1.dp.X = DTB1.p.X + DTB1.DrawCurve.TextBoxDistance * dX
                        DTB1.dp.Y = DTB1.p.Y + DTB1.DrawCurve.TextBoxDistance * dY
                        DTB1.Locate()
                        Exit Do
                    Else
                        ' FirstTime doubles as CheckCross, so the first pass requires leaders that
                        ' cross no recorded box and the retry does not.
                        If Not PositionOverlab(Positions, DTB1.p, DTB1.dp, DTB1.r, FirstTime) Then
                            Exit Do
                        End If
                    End If
                Loop

                ' The box is recorded whether or not a clear spot was found, so later boxes avoid
                ' it.
                AddExtent(Positions, DTB1.r)
                DTB1.SVG(G1)

            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' Returns a predicate that matches areas by AreaId, for List.Find or FindIndex on DrawArea
    ''' lists.
    ''' </summary>
    Public Shared Function FindByAreaId(ByVal AreaId As Guid) As Predicate(Of DrawArea)
        Return Function(DrawArea2 As DrawArea) AreaId = DrawArea2.AreaId
    End Function

End Class
