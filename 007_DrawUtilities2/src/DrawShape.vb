' Loads one drawing shape from a drShapes data row, writes it back, copies or deletes it, and
' renders it as an SVG group. Each shape has two primitive slots (each a shape type, rectangle,
' style and fill patterns), two symbols, a design title, five text items, an image file and two
' raw SVG fragments. The constructors set DrawArea, DrawBlock and Draw before LoadNew runs,
' because LoadNew builds its rectangles, symbols and texts from those objects. Copy, Delete and
' Save each reopen this shape's row by ShapeId through dbTable and then save that table. SVG emits
' everything Repeats times and shifts every anchor point by Dx and Dy between copies. Option
' Compare Text makes the string comparisons in this file case-insensitive.
Option Compare Text
Imports Utilities
Imports DBUtilities
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports System.Xml
Imports System.Drawing
Partial Public Class DrawShape
    Inherits DrawShapeReference
    ''' <summary>
    ''' Save writes DrawArea.AreaId into the row, not this property, so a changed AreaId here is not
    ''' stored by Save.
    ''' </summary>
    Public Property AreaId As Guid
        Get
            Return _AreaId
        End Get
        Set(value As Guid)
            _AreaId = value
        End Set
    End Property

    Public _AreaId As Guid

    Public Property ShapeName As String
        Get
            Return _ShapeName
        End Get
        Set(value As String)
            _ShapeName = value
        End Set
    End Property

    Public _ShapeName As String

    Public Property Sequence As Integer
        Get
            Return _Sequence
        End Get
        Set(value As Integer)
            _Sequence = value
        End Set
    End Property

    Public _Sequence As Integer

    Public Property DesignTitle As DrawTxt
        Get
            Return _DesignTitle
        End Get
        Set(value As DrawTxt)
            _DesignTitle = value
        End Set
    End Property

    Public _DesignTitle As DrawTxt

    Public Property Anchor As Windows.Forms.AnchorStyles
        Get
            Return _Anchor
        End Get
        Set(value As Windows.Forms.AnchorStyles)
            _Anchor = value
        End Set
    End Property

    Public _Anchor As Windows.Forms.AnchorStyles

    ''' <summary>
    ''' ShapeType1 selects how Rect1 is drawn in SVG: line, rectangle, circle, connector or measure.
    ''' Any other value draws nothing for the first slot.
    ''' </summary>
    Public Property ShapeType1 As Draw.ShapeType
        Get
            Return _ShapeType1
        End Get
        Set(value As Draw.ShapeType)
            _ShapeType1 = value
        End Set
    End Property

    Public _ShapeType1 As Draw.ShapeType

    ''' <summary>
    ''' SVG draws Rect1, but Save writes aRect1, which is loaded from the same columns as a separate
    ''' object. An edit made only to Rect1 is therefore not written back.
    ''' </summary>
    Public Property Rect1 As DrawRect
        Get
            Return _Rect1
        End Get
        Set(value As DrawRect)
            _Rect1 = value
        End Set
    End Property

    Public _Rect1 As DrawRect

    Public Property StyleId1 As Integer
        Get
            Return _StyleId1
        End Get
        Set(value As Integer)
            _StyleId1 = value
        End Set
    End Property

    Public _StyleId1 As Integer

    ''' <summary>
    ''' Holds pattern ids separated by commas or semicolons. When ShapeType1 is Rectangle, SVG
    ''' registers each id and fills Rect1 with it.
    ''' </summary>
    Public Property Patterns1 As String
        Get
            Return _Patterns1
        End Get
        Set(value As String)
            _Patterns1 = value
        End Set
    End Property

    Public _Patterns1 As String

    Public Property ShapeType2 As Draw.ShapeType
        Get
            Return _ShapeType2
        End Get
        Set(value As Draw.ShapeType)
            _ShapeType2 = value
        End Set
    End Property

    Public _ShapeType2 As Draw.ShapeType

    Public Property Rect2 As DrawRect
        Get
            Return _Rect2
        End Get
        Set(value As DrawRect)
            _Rect2 = value
        End Set
    End Property

    Public _Rect2 As DrawRect

    Public Property StyleId2 As Integer
        Get
            Return _StyleId2
        End Get
        Set(value As Integer)
            _StyleId2 = value
        End Set
    End Property

    Public _StyleId2 As Integer

    Public Property Patterns2 As String
        Get
            Return _Patterns2
        End Get
        Set(value As String)
            _Patterns2 = value
        End Set
    End Property

    Public _Patterns2 As String

    Public Property Symbol1 As DrawSym
        Get
            Return _Symbol1
        End Get
        Set(value As DrawSym)
            _Symbol1 = value
        End Set
    End Property

    Public _Symbol1 As DrawSym

    Public Property Symbol2 As DrawSym
        Get
            Return _Symbol2
        End Get
        Set(value As DrawSym)
            _Symbol2 = value
        End Set
    End Property

    Public _Symbol2 As DrawSym

    Public Property Text1 As DrawTxt
        Get
            Return _Text1
        End Get
        Set(value As DrawTxt)
            _Text1 = value
        End Set
    End Property

    Public _Text1 As DrawTxt

    Public Property Text2 As DrawTxt
        Get
            Return _Text2
        End Get
        Set(value As DrawTxt)
            _Text2 = value
        End Set
    End Property

    Public _Text2 As DrawTxt

    Public Property Text3 As DrawTxt
        Get
            Return _Text3
        End Get
        Set(value As DrawTxt)
            _Text3 = value
        End Set
    End Property

    Public _Text3 As DrawTxt

    Public Property Text4 As DrawTxt
        Get
            Return _Text4
        End Get
        Set(value As DrawTxt)
            _Text4 = value
        End Set
    End Property

    Public _Text4 As DrawTxt

    Public Property Text5 As DrawTxt
        Get
            Return _Text5
        End Get
        Set(value As DrawTxt)
            _Text5 = value
        End Set
    End Property

    Public _Text5 As DrawTxt

    Public Property ImageFile As String
        Get
            Return _ImageFile
        End Get
        Set(value As String)
            _ImageFile = value
        End Set
    End Property

    Public _ImageFile As String

    Public Property Image As String
        Get
            Return _Image
        End Get
        Set(value As String)
            _Image = value
        End Set
    End Property

    Public _Image As String

    Public Property SVGContent1 As String
        Get
            Return _SVGContent1
        End Get
        Set(value As String)
            _SVGContent1 = value
        End Set
    End Property

    Public _SVGContent1 As String

    Public Property SVGContent2 As String
        Get
            Return _SVGContent2
        End Get
        Set(value As String)
            _SVGContent2 = value
        End Set
    End Property

    Public _SVGContent2 As String

    ''' <summary>
    ''' Sets how many copies SVG emits. SVG treats zero or less as one and also overwrites the
    ''' property with one.
    ''' </summary>
    Public Property Repeats As Integer
        Get
            Return _Repeats
        End Get
        Set(value As Integer)
            _Repeats = value
        End Set
    End Property

    Public _Repeats As Integer

    ''' <summary>
    ''' Dx and Dy are the offset added to every anchor point between one emitted copy and the next.
    ''' </summary>
    Public Property Dx As Single
        Get
            Return _Dx
        End Get
        Set(value As Single)
            _Dx = value
        End Set
    End Property

    Public _Dx As Single

    Public Property Dy As Single
        Get
            Return _Dy
        End Get
        Set(value As Single)
            _Dy = value
        End Set
    End Property

    Public _Dy As Single

    ''' <summary>
    ''' Both constructors set this from DrawArea.DrawBlock, and Draw is then taken from it.
    ''' </summary>
    Public DrawBlock As DrawBlock
    Public aRect1 As DrawRect
    Public aRect2 As DrawRect


    ''' <summary>
    ''' Builds a shape from an existing drShapes row. The three links must be set before LoadNew,
    ''' because LoadNew constructs DrawRect, DrawSym and DrawTxt objects from Me.Draw and
    ''' Me.DrawArea.
    ''' </summary>
    Public Sub New(DrawArea As DrawArea, SRow As DataRow)
        Me.DrawArea = DrawArea
        Me.DrawBlock = DrawArea.DrawBlock
        Me.Draw = Me.DrawBlock.Draw
        LoadNew(SRow)
    End Sub
    ''' <summary>
    ''' Creates a new stored shape. The select supplies the drShapes table, a row with a fresh
    ''' ShapeId and a default name, title and visibility is added and saved, and the object is then
    ''' loaded from that row. An error shows a message box and leaves the object partly set.
    ''' </summary>
    Public Sub New(DrawArea As DrawArea)
        Dim StrErr As String = ""
        Try
            Me.DrawArea = DrawArea
            Me.DrawBlock = DrawArea.DrawBlock
            Me.Draw = Me.DrawBlock.Draw
            Dim dt As New dbTable(Draw.ConnectDraw, "Select * from drShapes where ShapeId = {" & ShapeId.ToString & "}", "drShapes", True, False, StrErr)
            Dim DTable As DataTable = dt.DataTable
            Dim DRow As DataRow = DTable.NewRow
            ' Taking AreaId from the owning area ties the new row to that area.
            DRow("AreaId") = DrawArea.AreaId
            DRow("ShapeId") = Guid.NewGuid
            DRow("ShapeName") = "New Shape"
            DRow("DesignTitle") = "New Shape"
            DRow("Visible") = True
            DTable.Rows.Add(DRow)
            dt.Save(StrErr)
            LoadNew(DRow)
        Catch ex As System.Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Duplicates this shape's stored row under a new ShapeId and returns a new DrawShape built
    ''' from it; the result is not added to any area here. Returns Nothing when no row is found or
    ''' on an error.
    ''' </summary>
    Public Function Copy() As DrawShape
        Dim StrErr As String = ""
        Try
            Dim dt As New dbTable(Draw.ConnectDraw, "Select * from drShapes where ShapeId = {" & ShapeId.ToString & "}", "drShapes", True, False, StrErr)
            Dim DTable As DataTable = dt.DataTable
            If DTable.Rows.Count > 0 Then
                Dim DRow As DataRow = DTable.Rows(0)
                Dim NRow As DataRow = DTable.NewRow
                ' Copying the whole ItemArray carries over every column, including geometry,
                ' styles and texts, before the key and name are overwritten.
                NRow.ItemArray = DRow.ItemArray
                NRow("ShapeId") = Guid.NewGuid
                ' " Copy" is appended to the name and the design title takes the same value, so
                ' "Wall" becomes "Wall Copy" in both columns.
                NRow("ShapeName") += " Copy"
                NRow("DesignTitle") = NRow("ShapeName")
                DTable.Rows.Add(NRow)
                dt.Save(StrErr)
                Dim nP As New DrawShape(Me.DrawArea, NRow)
                Return nP
            End If
            Return Nothing
        Catch ex As System.Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Removes every drShapes row with this ShapeId and saves the table. The in-memory object is
    ''' left unchanged.
    ''' </summary>
    Public Sub Delete()
        Dim StrErr As String = ""
        Try
            Dim dt As New dbTable(Draw.ConnectDraw, "Select * from drShapes where ShapeId = {" & ShapeId.ToString & "}", "drShapes", True, False, StrErr)
            Dim DTable As DataTable = dt.DataTable
            For Each DRow As DataRow In DTable.Rows
                DRow.Delete()
            Next
            dt.Save(StrErr)
        Catch ex As System.Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Fills all properties from a drShapes row, then passes each child row of the DrawingShapes
    ''' relation to LoadReference. On an error a message box is shown and the properties set so far
    ''' keep their values.
    ''' </summary>
    Public Sub LoadNew(SRow As DataRow)
        Dim doSave As Boolean = False
        Try
            Me.AreaId = nz(SRow("AreaId"), Guid.Empty)
            Me.ShapeId = nz(SRow("ShapeId"), Guid.Empty)
            Me.ShapeName = nz(SRow("ShapeName"), "")
            Me.Sequence = nz(SRow("Sequence"), 0)
            ' DesignTitle, the symbols and the texts are built from the whole row plus a name
            ' string, and their Save methods later write back into the same kind of row.
            Me.DesignTitle = New DrawTxt(Me.DrawArea, SRow, "DesignTitle")
            Me.Anchor = nz(SRow("Anchor"), Windows.Forms.AnchorStyles.None)
            Me.ShapeType1 = nz(SRow("ShapeTypeId1"), Draw.ShapeType.Rectangle)
            Me.Rect1 = New DrawRect(Me.Draw, nz(SRow("x11"), 0), nz(SRow("y11"), 0), nz(SRow("x21"), 0), nz(SRow("y21"), 0), nz(SRow("StyleId1"), 0))
            ' This is a second, separate DrawRect read from the same columns as Rect1. SVG draws
            ' Rect1, while Save writes aRect1 back.
            Me.aRect1 = New DrawRect(Me.Draw, nz(SRow("x11"), 0), nz(SRow("y11"), 0), nz(SRow("x21"), 0), nz(SRow("y21"), 0), nz(SRow("StyleId1"), 0))
            Me.Patterns1 = nz(SRow("Patterns1"), "")
            Me.ShapeType2 = nz(SRow("ShapeTypeId2"), Draw.ShapeType.Rectangle)
            Me.Rect2 = New DrawRect(Me.Draw, nz(SRow("x12"), 0), nz(SRow("y12"), 0), nz(SRow("x22"), 0), nz(SRow("y22"), 0), nz(SRow("StyleId2"), 0))
            Me.aRect2 = New DrawRect(Me.Draw, nz(SRow("x12"), 0), nz(SRow("y12"), 0), nz(SRow("x22"), 0), nz(SRow("y22"), 0), nz(SRow("StyleId2"), 0))
            Me.Patterns2 = nz(SRow("Patterns2"), "")
            Me.Symbol1 = New DrawSym(Me.Draw, SRow, "Symbol1")
            Me.Symbol2 = New DrawSym(Me.Draw, SRow, "Symbol2")
            Me.Text1 = New DrawTxt(Me.DrawArea, SRow, "Text1")
            Me.Text2 = New DrawTxt(Me.DrawArea, SRow, "Text2")
            Me.Text3 = New DrawTxt(Me.DrawArea, SRow, "Text3")
            Me.Text4 = New DrawTxt(Me.DrawArea, SRow, "Text4")
            Me.Text5 = New DrawTxt(Me.DrawArea, SRow, "Text5")
            Me.ImageFile = nz(SRow("ImageFile"), "")
            Me.Image = nz(SRow("Image"), "")
            Me.SVGContent1 = nz(SRow("SVGContent1"), "")
            Me.SVGContent2 = nz(SRow("SVGContent2"), "")
            Me.Repeats = nz(SRow("Repeats"), 0)
            Me.Dx = nz(SRow("Dx"), 0)
            Me.Dy = nz(SRow("Dy"), 0)
            Me.Visible = nz(SRow("Visible"), False)
            Me.Active = nz(SRow("Active"), False)
            If doSave Then Me.Save()
            ' GetChildRows throws when SRow's table has no relation with this name. That exception
            ' lands in the Catch after all properties are already set.
            Dim dRows() As DataRow = SRow.GetChildRows("DrawingShapes")
            For Each sRow19 As DataRow In dRows
                LoadReference(sRow19)
            Next
        Catch ex As System.Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' MemberwiseClone makes a shallow copy. The clone shares the same DrawRect, DrawTxt, DrawSym
    ''' and DrawBlock objects, so a change to one of them shows in both shapes.
    ''' </summary>
    Public Overloads Function Clone() As Object
        Return DirectCast(MemberwiseClone(), DrawShape)
    End Function
    ''' <summary>
    ''' Reopens this shape's row by ShapeId, overwrites its columns from the current properties,
    ''' saves the table and then calls SaveReference. If no row matches, nothing is written to
    ''' drShapes, but SaveReference still runs.
    ''' </summary>
    Public Sub Save()
        Dim StrErr As String = ""
        Try
            Dim dt As New dbTable(Draw.ConnectDraw, "Select * from drShapes where ShapeId = {" & ShapeId.ToString & "}", "drShapes", True, False, StrErr)
            Dim DTable As DataTable = dt.DataTable
            For Each DRow As DataRow In DTable.Rows
                ' AreaId comes from the current DrawArea, so the row is stored under whichever
                ' area the shape is attached to when Save runs.
                DRow("AreaId") = DrawArea.AreaId
                DRow("ShapeName") = nulv(Me.ShapeName, "")
                DRow("Sequence") = nulv(Me.Sequence, -999)
                Me.DesignTitle.Save(DRow)
                DRow("Anchor") = nulv(Me.Anchor, "")
                DRow("ShapeTypeId1") = nulv(Me.ShapeType1, "")
                ' Geometry is written from aRect1 and aRect2, not from the Rect1 and Rect2 that
                ' SVG draws.
                DRow("x11") = Me.aRect1.p1.X
                DRow("y11") = Me.aRect1.p1.Y
                DRow("x21") = Me.aRect1.p2.X
                DRow("y21") = Me.aRect1.p2.Y
                DRow("StyleId1") = Me.aRect1.StyleId
                DRow("Patterns1") = nulv(Me.Patterns1, "")
                DRow("ShapeTypeId2") = nulv(Me.ShapeType2, "")
                DRow("x12") = Me.aRect2.p1.X
                DRow("y12") = Me.aRect2.p1.Y
                DRow("x22") = Me.aRect2.p2.X
                DRow("y22") = Me.aRect2.p2.Y
                DRow("StyleId2") = Me.aRect2.StyleId
                DRow("Patterns2") = nulv(Me.Patterns2, "")
                ' Each helper writes its own columns into the same row, and the single dt.Save
                ' below stores all of them together.
                Me.Symbol1.Save(DRow)
                Me.Symbol2.Save(DRow)
                Me.Text1.Save(DRow)
                Me.Text2.Save(DRow)
                Me.Text3.Save(DRow)
                Me.Text4.Save(DRow)
                Me.Text5.Save(DRow)
                DRow("ImageFile") = nulv(Me.ImageFile, "")
                DRow("Image") = nulv(Me.Image, "")
                DRow("SVGContent1") = nulv(Me.SVGContent1, "")
                DRow("SVGContent2") = nulv(Me.SVGContent2, "")
                DRow("Repeats") = Me.Repeats
                DRow("Dx") = Me.Dx
                DRow("Dy") = Me.Dy
                DRow("Visible") = Me.Visible
                DRow("Active") = Me.Active
            Next
            dt.Save(StrErr)
            ' References are saved only after the shape row itself has been saved.
            Me.SaveReference()
        Catch ex As System.Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Adds a comment and then a group for this shape to pElement, and draws both primitive slots,
    ''' the symbols, fragments, texts and image once per repeat. Every point is first copied into a
    ''' local PointF; PointF is a structure, so adding Dx and Dy to these copies never changes the
    ''' stored rectangles, symbols or texts.
    ''' </summary>
    Public Sub SVG(ByRef pElement As Xml.XmlElement)
        Try
            Draw.AddComment(Draw.Doc, pElement, "Shape: " & Me.ShapeName)
            ' The group id is the first eight characters of ShapeId's string form, which are the
            ' hex digits before the first hyphen.
            Dim cElement7 As Xml.XmlElement = Draw.NewG(Draw.Doc, pElement, Mid(Me.ShapeId.ToString, 1, 8), Me.ShapeName)
            ' A hidden shape is still emitted; it is marked with the SVG visibility attribute
            ' instead of being skipped.
            If Not Me.Visible Then cElement7.SetAttribute("visibility", "hidden")
            ' This also overwrites the property, so a later Save stores 1.
            If Me.Repeats <= 0 Then Me.Repeats = 1
            Dim pp1 As PointF = Me.Rect1.p1
            Dim pp2 As PointF = Me.Rect1.p2
            Dim pp3 As PointF = Me.Rect2.p1
            Dim pp4 As PointF = Me.Rect2.p2
            Dim ps1 As PointF = Me.Symbol1.p
            Dim ps2 As PointF = Me.Symbol2.p
            Dim pt1 As PointF = Me.Text1.p
            Dim pt2 As PointF = Me.Text2.p
            Dim pt3 As PointF = Me.Text3.p
            Dim pt4 As PointF = Me.Text4.p
            Dim pt5 As PointF = Me.Text5.p
            ' Example: with Repeats 3, Dx 2, Dy 0 and Rect1 from (0,0) to (4,3), the first
            ' primitive is drawn at x 0, 2 and 4, each copy 2 units right of the one before.
            For i As Integer = 0 To Me.Repeats - 1
                If Me.ShapeType1 = Draw.ShapeType.Line Then
                    Draw.NewLine(Draw.Doc, cElement7, pp1.X, pp1.Y, pp2.X, pp2.Y, Rect1.DrawStyle.Style)
                ElseIf Me.ShapeType1 = Draw.ShapeType.Rectangle Then
                        ' Each pattern id is split on commas or semicolons and trimmed, registered
                        ' through AddSymbolDef, and drawn as an unstroked rectangle filled by a
                        ' url reference to that id. These fills come before the styled rectangle,
                        ' so in SVG painting order the outline lies on top.
                        If Me.Patterns1 <> "" Then
                            Dim aPattern() As String = Me.Patterns1.Split(","c, ";"c)
                            For Each Pattern As String In aPattern
                                Pattern = Trim(Pattern)
                                Draw.AddSymbolDef(Pattern)
                                ' The rectangle receives p1.X and p2.Y as its corner, p2.X minus
                                ' p1.X as its width and p2.Y minus p1.Y as its height.
                                Draw.NewRect(Draw.Doc, cElement7, pp1.X, pp2.Y, pp2.X - pp1.X, pp2.Y - pp1.Y, "", "stroke:none;fill:URL(#" & Pattern & ")")
                            Next
                        End If
                        ' With an empty style no outline rectangle is drawn, so a rectangle can
                        ' consist of pattern fills alone.
                        If Me.Rect1.DrawStyle.Style <> "" Then
                            Draw.NewRect(Draw.Doc, cElement7, pp1.X, pp2.Y, pp2.X - pp1.X, pp2.Y - pp1.Y, "", Me.Rect1.DrawStyle.Style)
                        End If
                ElseIf Me.ShapeType1 = Draw.ShapeType.Circle Then
                        ' The centre is the midpoint of the two corners and the radius is half the
                        ' horizontal span; the vertical span is ignored. Example: corners (0,0)
                        ' and (4,2) give centre (2,1) and radius 2.
                        Draw.NewCircle(Draw.Doc, cElement7, (pp1.X + pp2.X) / 2, (pp1.Y + pp2.Y) / 2, Math.Abs(pp2.X - pp1.X) / 2, Me.Rect1.DrawStyle.Style)
                ElseIf Me.ShapeType1 = Draw.ShapeType.Connector Then

                    ' Points at the same height get one straight line. Otherwise an L-shape runs
                    ' vertically from p1 to p2's height and then horizontally to p2; for example,
                    ' (0,0) to (5,3) gives (0,0)-(0,3) and (0,3)-(5,3).
                    If pp1.Y = pp2.Y Then
                        Draw.NewLine(Draw.Doc, cElement7, pp1.X, pp1.Y, pp2.X, pp2.Y, Me.Rect1.DrawStyle.Style)
                    Else
                        Draw.NewLine(Draw.Doc, cElement7, pp1.X, pp1.Y, pp1.X, pp2.Y, Me.Rect1.DrawStyle.Style)
                        Draw.NewLine(Draw.Doc, cElement7, pp1.X, pp2.Y, pp2.X, pp2.Y, Me.Rect1.DrawStyle.Style)
                    End If
                    ' Small circles of radius 0.25 mark both ends of the connector.
                    Draw.NewCircle(Draw.Doc, cElement7, pp1, 0.25, Me.Rect1.DrawStyle.Style)
                    Draw.NewCircle(Draw.Doc, cElement7, pp2, 0.25, Me.Rect1.DrawStyle.Style)
                ElseIf Me.ShapeType1 = Draw.ShapeType.Measure Then
                    ' A measure is the main line plus a short diagonal tick through each end. Each
                    ' tick reaches 0.5 either side of the end point on both axes.
                    Draw.NewLine(Draw.Doc, cElement7, pp1.X, pp1.Y, pp2.X, pp2.Y, Me.Rect1.DrawStyle.Style)
                    Draw.NewLine(Draw.Doc, cElement7, pp1.X - 0.5, pp1.Y - 0.5, pp1.X + 0.5, pp1.Y + 0.5, Me.Rect1.DrawStyle.Style)
                    Draw.NewLine(Draw.Doc, cElement7, pp2.X - 0.5, pp2.Y - 0.5, pp2.X + 0.5, pp2.Y + 0.5, Me.Rect1.DrawStyle.Style)
                End If
                ' The second slot handles the same five cases with Rect2, Patterns2, pp3 and pp4,
                ' independently of the first slot, so one shape can combine two primitives.
                If ShapeType2 = Draw.ShapeType.Line Then
                    Draw.NewLine(Draw.Doc, cElement7, pp3.X, pp3.Y, pp4.X, pp4.Y, Me.Rect2.DrawStyle.Style)

                ElseIf ShapeType2 = Draw.ShapeType.Rectangle Then
                    If Me.Patterns2 <> "" Then
                        Dim aPattern2() As String = Me.Patterns2.Split(","c, ";"c)
                        For Each Pattern2 As String In aPattern2
                            Pattern2 = Trim(Pattern2)
                            Draw.AddSymbolDef(Pattern2)
                            Draw.NewRect(Draw.Doc, cElement7, pp3.X, pp4.Y, pp4.X - pp3.X, pp4.Y - pp3.Y, "", "stroke:none;fill:URL(#" & Pattern2 & ")")
                        Next
                    End If

                            If Me.Rect2.DrawStyle.Style <> "" Then
                                Draw.NewRect(Draw.Doc, cElement7, pp3.X, pp4.Y, pp4.X - pp3.X, pp4.Y - pp3.Y, "", Me.Rect2.DrawStyle.Style)
                            End If

                ElseIf ShapeType2 = Draw.ShapeType.Circle Then
                            Draw.NewCircle(Draw.Doc, cElement7, (pp3.X + pp4.X) / 2, (pp3.Y + pp4.Y) / 2, Math.Abs(pp4.X - pp3.X) / 2, Me.Rect2.DrawStyle.Style)
                ElseIf ShapeType2 = Draw.ShapeType.Connector Then
                    If pp3.Y = pp4.Y Then
                        Draw.NewLine(Draw.Doc, cElement7, pp3.X, pp3.Y, pp4.X, pp4.Y, Me.Rect2.DrawStyle.Style)
                    Else
                        Draw.NewLine(Draw.Doc, cElement7, pp3.X, pp3.Y, pp3.X, pp4.Y, Me.Rect2.DrawStyle.Style)
                        Draw.NewLine(Draw.Doc, cElement7, pp3.X, pp4.Y, pp4.X, pp4.Y, Me.Rect2.DrawStyle.Style)
                    End If
                    Draw.NewCircle(Draw.Doc, cElement7, pp3, 0.25, Me.Rect2.DrawStyle.Style)
                    Draw.NewCircle(Draw.Doc, cElement7, pp4, 0.25, Me.Rect2.DrawStyle.Style)
                ElseIf Me.ShapeType2 = Draw.ShapeType.Measure Then
                    Draw.NewLine(Draw.Doc, cElement7, pp3.X, pp3.Y, pp4.X, pp4.Y, Me.Rect2.DrawStyle.Style)
                    Draw.NewLine(Draw.Doc, cElement7, pp3.X - 0.5, pp3.Y - 0.5, pp3.X + 0.5, pp3.Y + 0.5, Me.Rect2.DrawStyle.Style)
                    Draw.NewLine(Draw.Doc, cElement7, pp4.X - 0.5, pp4.Y - 0.5, pp4.X + 0.5, pp4.Y + 0.5, Me.Rect2.DrawStyle.Style)
                End If
                ' A symbol is drawn only when it has a name and an anchor other than None. Its
                ' definition is registered, then NewUse places it with a transform built from
                ' Scale, the anchor point translated through the area's outer boundary, and Angle.
                If Me.Symbol1.Symbol <> "" And Me.Symbol1.Anchor <> Windows.Forms.AnchorStyles.None Then
                    Dim SymDef As New DrawSymbolDef(Me.DrawArea, Me.Symbol1.Symbol)
                    Draw.AddSymbolDef(SymDef.Def)
                    Draw.NewUse(Draw.Doc, cElement7, "", Draw.Transform(Me.Symbol1.Scale, Me.DrawArea.OuterBoundary.Translate(Me.Symbol1.Anchor, ps1), Me.Symbol1.Angle), Me.Symbol1.Symbol, Me.Symbol1.DrawStyle.Style)
                End If
                If Me.Symbol2.Symbol <> "" And Me.Symbol2.Anchor <> Windows.Forms.AnchorStyles.None Then
                    Dim SymDef As New DrawSymbolDef(Me.DrawArea, Me.Symbol2.Symbol)
                    Draw.AddSymbolDef(SymDef.Def)
                    Draw.NewUse(Draw.Doc, cElement7, "", Draw.Transform(Me.Symbol2.Scale, Me.DrawArea.OuterBoundary.Translate(Me.Symbol2.Anchor, ps2), Me.Symbol2.Angle), Me.Symbol2.Symbol, Me.Symbol2.DrawStyle.Style)
                End If
                ' Each raw SVG fragment is placed at p1 of its slot's rectangle, with CR-LF pairs
                ' replaced by spaces.
                If Me.SVGContent1 <> "" Then
                    Draw.NewFragment(Draw.Doc, cElement7, Draw.Transform(pp1.X, pp1.Y), Me.Rect1.DrawStyle.Style, SVGContent1.Replace(vbCrLf, " "))
                End If
                If Me.SVGContent2 <> "" Then
                    Draw.NewFragment(Draw.Doc, cElement7, Draw.Transform(pp3.X, pp3.Y), Me.Rect2.DrawStyle.Style, Me.SVGContent2.Replace(vbCrLf, " "))
                End If
                ' Text1 is formatted once. Each pass then wraps it, emits the current line and
                ' moves Text2 into TextFormatted for the next pass, and each further line is
                ' placed LineSpace lower in Y. The loop ends when Text2 is empty.
                If Me.Text1.Text <> "" And Me.Text1.Anchor <> Windows.Forms.AnchorStyles.None Then
                    Me.Text1.TextFormat(Nothing)
                    Do
                        Me.Text1.TextWrap()
                        Draw.NewText(Draw.Doc, cElement7, "", "Text1", "", Draw.Transform(Me.DrawArea.OuterBoundary.Translate(Me.Text1.Anchor, pt1), Me.Text1.Angle), Me.Text1.TextFormatted, Me.Text1.DrawStyle.Style)
                        Me.Text1.TextFormatted = Me.Text1.Text2
                        If Me.Text1.Text2 <> "" Then pt1.Y -= Me.Text1.LineSpace
                    Loop While Me.Text1.Text2 <> ""
                End If
                ' Text2 to Text5 use the same wrap-and-emit loop as Text1, each with its own
                ' anchor point.
                If Me.Text2.Text <> "" And Me.Text2.Anchor <> Windows.Forms.AnchorStyles.None Then
                    Me.Text2.TextFormat(Nothing)
                    Do
                        Me.Text2.TextWrap()
                        Draw.NewText(Draw.Doc, cElement7, "", "Text2", "", Draw.Transform(Me.DrawArea.OuterBoundary.Translate(Me.Text2.Anchor, pt2), Me.Text2.Angle), Me.Text2.TextFormatted, Me.Text2.DrawStyle.Style)
                        Me.Text2.TextFormatted = Me.Text2.Text2
                        If Me.Text2.Text2 <> "" Then pt2.Y -= Me.Text2.LineSpace
                    Loop While Me.Text2.Text2 <> ""
                End If
                If Me.Text3.Text <> "" And Me.Text3.Anchor <> Windows.Forms.AnchorStyles.None Then
                    Me.Text3.TextFormat(Nothing)
                    Do
                        Me.Text3.TextWrap()
                        Draw.NewText(Draw.Doc, cElement7, "", "Text3", "", Draw.Transform(Me.DrawArea.OuterBoundary.Translate(Me.Text3.Anchor, pt3), Me.Text3.Angle), Me.Text3.TextFormatted, Me.Text3.DrawStyle.Style)
                        Me.Text3.TextFormatted = Me.Text3.Text2
                        If Me.Text3.Text2 <> "" Then pt3.Y -= Me.Text3.LineSpace
                    Loop While Me.Text3.Text2 <> ""
                End If
                If Me.Text4.Text <> "" And Me.Text4.Anchor <> Windows.Forms.AnchorStyles.None Then
                    Me.Text4.TextFormat(Nothing)
                    Do
                        Me.Text4.TextWrap()
                        Draw.NewText(Draw.Doc, cElement7, "", "Text4", "", Draw.Transform(Me.DrawArea.OuterBoundary.Translate(Me.Text4.Anchor, pt4), Me.Text4.Angle), Me.Text4.TextFormatted, Me.Text4.DrawStyle.Style)
                        Me.Text4.TextFormatted = Me.Text4.Text2
                        If Me.Text4.Text2 <> "" Then pt4.Y -= Me.Text4.LineSpace
                    Loop While Me.Text4.Text2 <> ""
                End If
                If Me.Text5.Text <> "" And Me.Text5.Anchor <> Windows.Forms.AnchorStyles.None Then
                    Me.Text5.TextFormat(Nothing)
                    Do
                        Me.Text5.TextWrap()
                        Draw.NewText(Draw.Doc, cElement7, "", "Text5", "", Draw.Transform(Me.DrawArea.OuterBoundary.Translate(Me.Text5.Anchor, pt5), Me.Text5.Angle), Me.Text5.TextFormatted, Me.Text5.DrawStyle.Style)
                        Me.Text5.TextFormatted = Me.Text5.Text2
                        If Me.Text5.Text2 <> "" Then pt5.Y -= Me.Text5.LineSpace
                    Loop While Me.Text5.Text2 <> ""
                End If
                ' A bare file name is looked up in the system image path, while a name that
                ' includes a directory is used as given. The image is added only if that file
                ' exists; otherwise it is skipped without notice.
                If Me.ImageFile <> "" Then
                    Dim dirFile As String = System.IO.Path.GetDirectoryName(Me.ImageFile)
                    Dim nameFile As String = System.IO.Path.GetFileName(Me.ImageFile)
                    Dim pathFile As String
                    If dirFile = "" Then
                        pathFile = Me.DrawArea.Draw.Sys.ImagePath & "\" & nameFile
                    Else
                        pathFile = ImageFile
                    End If
                    ' The height is p1.Y minus p2.Y, the width is passed as -1, and the image is
                    ' placed at p1.
                    Dim height As Single = pp1.Y - pp2.Y
                    If System.IO.File.Exists(pathFile) Then
                        Draw.NewImage(Draw.Doc, cElement7, pp1.X, pp1.Y, -1, height, pathFile)
                    End If
                End If
                ' Every anchor point moves by Dx and Dy for the next copy. The text points also
                ' keep any LineSpace shifts left by wrapping.
                pp1.X += Me.Dx : pp1.Y += Me.Dy
                pp2.X += Me.Dx : pp2.Y += Me.Dy
                pp3.X += Me.Dx : pp3.Y += Me.Dy
                pp4.X += Me.Dx : pp4.Y += Me.Dy
                ps1.X += Me.Dx : ps1.Y += Me.Dy
                ps2.X += Me.Dx : ps2.Y += Me.Dy
                pt1.X += Me.Dx : pt1.Y += Me.Dy
                pt2.X += Me.Dx : pt2.Y += Me.Dy
                pt3.X += Me.Dx : pt3.Y += Me.Dy
                pt4.X += Me.Dx : pt4.Y += Me.Dy
                pt5.X += Me.Dx : pt5.Y += Me.Dy
            Next
            ' A group that received no child elements is removed, for example when neither slot's
            ' type matched and nothing else was set. The comment added before it stays in
            ' pElement.
            If Not cElement7.HasChildNodes Then pElement.RemoveChild(cElement7)
        Catch ex As System.Exception
            MsgBox(ex.ToString)
        End Try

    End Sub


End Class
