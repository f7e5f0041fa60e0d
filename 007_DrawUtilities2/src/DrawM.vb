' Converts a parsed SVG document into Eyeshot entities, either drawn into a Model or, through
' ExportDefs, collected into named Blocks built from the groups inside defs. Export and ExportDefs
' set up a Y-flipping matrix and hand the element tree to wNode. wNode recursively reads each
' element's styles and transform, calls a per-element routine (wPath, wRect, wLine, wCircle,
' wText, wImage, wUse, wPattern), then descends into a whitelisted set of children. The drawing
' routines map SVG coordinates through the matrix, apply SetStyles, and add each entity to Block
' when one is set, otherwise to Model. Clipping is reduced to a single axis-aligned box in ClipB,
' set by SetClipPath or wPattern and tested through ClipCheck, wClip, LDist and LCross. Option
' Compare Text makes every string comparison below case-insensitive.
Option Compare Text
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Xml
Imports devDept
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry
Imports devDept.Graphics
Imports Utilities

''' <summary>
''' Adds Eyeshot output to DrawSVG. The XML document and parent form go to the base constructor, and
''' the routines use inherited or imported state such as cTrans, pId, pElement, cA and the bDefs,
''' bSymbol and bPattern flags.
''' </summary>
Public Class DrawM
    Inherits DrawSVG

    '--------------------------------------------------------------------------------
    Public Model As Model
    ''' <summary>
    ''' When not Nothing, every drawing routine adds its entities here instead of to Model.
    ''' ExportDefs assigns a new one per defs group; Export leaves it as it is.
    ''' </summary>
    Public Block As Block
    '------------------------------------------------------------------------
    Public Plane As Plane
    ''' <summary>
    ''' Text style registered under the name Standard, which wText assigns to every text entity.
    ''' </summary>
    Private cTextStyle As TextStyle
    ''' <summary>
    ''' Layer applied by the last SetStyles call. An element with an empty layer keeps this value,
    ''' so a layer carries over to later elements until another name appears.
    ''' </summary>
    Dim cLayer As String
    Dim ClipB(4), ClipP(4) As Windows.Point
    '------------------------------------------------------------------------
    '------------------------------------------------------------------------
    Public Sub New(ByVal ParentForm As Object, Doc As XmlDocument)
        ' ParentForm is late-bound. Export and ExportDefs show progress in its msg control, and
        ' passing Nothing turns that off.
        MyBase.New(ParentForm, Doc)
    End Sub
    '------------------------------------------------------------------------
    Public Overloads Sub Export(Model As Model, Optional ByVal Page As Integer = 1)
        ' Walks the first top-level svg element into Model and stores Page for SetPages and the
        ' Scaled transform. Any exception is shown in a message box, and the Finally block still
        ' sets the status line to finished.
        Dim cMatrix As New System.Windows.Media.Matrix

        Try
            Me.Model = Model
            '--------------------------------------------------------------------------------
            cTextStyle = New TextStyle("Verdana", System.Drawing.FontStyle.Regular, 1)
            Model.TextStyles.Add("Standard", cTextStyle)
            Dim cLT As New LinePattern(New Single() {1, -1}, Nothing)
            Model.LineTypes.Add("Dash", cLT)
            '--------------------------------------------------------------------------------
            If Not IsNothing(ParentForm) Then
                ParentForm.msg.Text = "Exporting to model ..."
                Windows.Forms.Application.DoEvents()
            End If
            ' Resets the depth counter that wNode increments on entry and decrements on exit.
            cLvl = 0
            Me.Page = Page
            '--------------------------------------------------------------------------------
            Plane = Geometry.Plane.XY
            ' Identity followed by ScalePrepend(1, -1) gives y' = -y, because SVG's y axis grows
            ' downward. Transforms prepended later by GetViewBox and GetTransform act before this
            ' flip, in SVG order.
            cMatrix.SetIdentity()
            cMatrix.ScalePrepend(1, -1)
            '------------------------------------------------------------------------------------
            For I As Integer = 0 To Doc.ChildNodes.Count - 1
                If Doc.ChildNodes(I).Name = "svg" Then
                    wNode(cMatrix, "", Doc.ChildNodes(I), New StyleDef)
                    Exit For
                End If
            Next

        Catch ex As Exception
            MsgBox(ex.ToString())
        Finally
            If Not IsNothing(ParentForm) Then
                ParentForm.msg.Text = "Finished ..."
                Windows.Forms.Application.DoEvents()
            End If
        End Try

    End Sub
    '------------------------------------------------------------------------
    Public Sub ExportDefs(Model As Model)
        ' Builds one Eyeshot Block per g element directly inside the first defs element and places
        ' a preview reference of each in Model. The matrix is set up as in Export, with Page fixed
        ' at 1. If the document has no defs, the indexer yields Nothing, the next line throws, and
        ' the handler shows the exception.
        Dim cMatrix As New System.Windows.Media.Matrix
        Dim cDefs As XmlElement

        Try
            Me.Model = Model
            If Not IsNothing(ParentForm) Then
                ParentForm.msg.Text = "Exporting to model ..."
                Windows.Forms.Application.DoEvents()
            End If
            cLvl = 0
            Page = 1
            '--------------------------------------------------------------------------------
            Plane = Geometry.Plane.XY
            cMatrix.SetIdentity()
            cMatrix.ScalePrepend(1, -1)
            '------------------------------------------------------------------------------------
            cDefs = Doc.GetElementsByTagName("defs")(0)
            Dim zVal As Integer = 0
            Dim zPat As Integer = 0
            For Each cBlock As XmlElement In cDefs.ChildNodes
                If cBlock.Name = "g" Then
                    Dim Id As String = cBlock.GetAttribute("id")
                    ' Setting Block before calling wNode makes every drawing routine add to this
                    ' block rather than to Model.
                    Block = New Eyeshot.Block
                    Block.Description = Id
                    wNode(cMatrix, "", cBlock, New StyleDef)
                    Model.Blocks.Add(Id, Block)
                    ' Preview references are stacked along Y, 30 units apart, at one tenth scale.
                    ' The third group (zVal = 2) sits at y = 60.
                    Dim cRef As New BlockReference(0.0, zVal * 30, 0.0, Id, 0.0)
                    cRef.Scale(0.1, 0.1, 0.1)
                    Model.Entities.Add(cRef, 0, System.Drawing.Color.Red)
                    zVal += 1
                ElseIf cBlock.Name = "pattern" Then
                    ' Pattern definitions are not turned into blocks; only zPat is advanced.
                    zPat += 1
                End If

            Next

        Catch ex As Exception
            MsgBox(ex.ToString())
        Finally
            If Not IsNothing(ParentForm) Then
                ParentForm.msg.Text = "Finished ..."
                Windows.Forms.Application.DoEvents()
            End If
        End Try

    End Sub
    '--------------------------------------------------------------------------------
    '------------------------------------------------------------------------
    Private Sub SetStyles(ByRef cStyle As StyleDef, ByRef Entity As Entity, ByRef cMatrix As Windows.Media.Matrix)
        ' Copies a StyleDef onto an entity: colour, line weight, dash type and layer. Setting the
        ' three methods to byEntity makes the entity use its own values rather than its layer's.
        Dim LineThick As Integer = 1
        Dim Color As Drawing.Color

        Try
            Entity.ColorMethod = colorMethodType.byEntity
            Entity.LineTypeMethod = colorMethodType.byEntity
            Entity.LineWeightMethod = colorMethodType.byEntity
            '----------------------------------------------------------
            If TypeOf Entity Is Eyeshot.Entities.Region Or TypeOf Entity Is Eyeshot.Translators.HatchRegion Or TypeOf Entity Is Eyeshot.Entities.Quad Then
                If cStyle.Fill = "none" Then
                ElseIf InStr(cStyle.Fill, "rgb", CompareMethod.Text) > 0 Then
                    Color = GetRGB(cStyle.Fill)
                    CheckColor(Color)
                    Entity.Color = Color
                ElseIf InStr(cStyle.Fill, "url(", CompareMethod.Text) = 0 Then
                    Color = Drawing.ColorTranslator.FromHtml(cStyle.Fill)
                    CheckColor(Color)
                    Entity.Color = Color
                End If
            Else
                ' Strokes have no url() branch, so every value other than none and rgb(...) goes
                ' to FromHtml. A value it cannot parse throws, and the handler reports it and
                ' skips the layer step below.
                If cStyle.Stroke = "none" Then
                ElseIf InStr(cStyle.Stroke, "rgb", CompareMethod.Text) > 0 Then
                    Color = GetRGB(cStyle.Stroke)
                    CheckColor(Color)
                    Entity.Color = Color
                Else
                    Color = Drawing.ColorTranslator.FromHtml(cStyle.Stroke)
                    CheckColor(Color)
                    Entity.Color = Color
                End If
            End If
            ' Val reads only the leading number, so a stroke width of 0.5px gives 0.5 and an empty
            ' width gives 0.
            Entity.LineWeight = Val(cStyle.Strokewidth) * 1.0
            ' Any non-empty dash array selects the single Dash line type; its lengths are not
            ' used.
            If cStyle.StrokeDashArray <> "" Then
                Entity.LineTypeName = "Dash"
            End If
            '----------------------------------------------------------
            If cStyle.Layer = "" Then
            ElseIf cLayer <> cStyle.Layer Then
                If Not Model.Layers.Contains(cStyle.Layer) Then
                    Dim cNewLayer As New Eyeshot.Layer(cStyle.Layer)
                    Model.Layers.Add(cNewLayer)
                End If
                cLayer = cStyle.Layer
            End If
            Entity.LayerName = cLayer
        Catch ex As Exception
            MsgBox(ex.ToString())
        End Try
    End Sub
    '------------------------------------------------------------------------
    Private Function SetLineWeight(WMM As Double) As Single
        ' Maps a pen width in millimetres onto a stepped table and divides the step by 20. Bands
        ' are tested from the top, so a value lands in the first band whose bound it is below. For
        ' example, 0.25 falls in the < 0.28 band, giving n = 25 and a result of 1.25. Anything at
        ' or below 0.03 gives 0.0015, and widths from 2.05 up give 10.55.
        Dim n As Single

        Select Case WMM
            Case Is <= 0.03
                n = 0.03
            Case Is < 0.07
                n = 5
            Case Is < 0.11
                n = 9
            Case Is < 0.14
                n = 13
            Case Is < 0.16
                n = 15
            Case Is < 0.19
                n = 18
            Case Is < 0.23
                n = 20
            Case Is < 0.28
                n = 25
            Case Is < 0.33
                n = 30
            Case Is < 0.38
                n = 35
            Case Is < 0.36
                n = 40
            Case Is < 0.52
                n = 50
            Case Is < 0.57
                n = 53
            Case Is < 0.66
                n = 60
            Case Is < 0.76
                n = 70
            Case Is < 0.86
                n = 80
            Case Is < 0.96
                n = 90
            Case Is < 1.03
                n = 100
            Case Is < 1.13
                n = 106
            Case Is < 1.35
                n = 120
            Case Is < 1.5       '  not standard
                n = 140
            Case Is < 1.8       '  not standard
                n = 158
            Case Is < 2.05
                n = 200
            Case Else           '  > 2.05 mm
                n = 211
        End Select
        SetLineWeight = n / 20
    End Function
    '---------------------------------------------------------
    Public Sub GetViewBox(ByRef cMatrix As Windows.Media.Matrix, cElement As Xml.XmlElement, ByRef cViewBox As ViewBoxDef)
        ' Reads the viewBox into cViewBox; for example "0 0 420 297" gives x 0, y 0, width 420,
        ' height 297. Without a viewBox it falls back to 0, 0, 210, 297 and leaves the matrix
        ' alone. With one, it prepends a PaperHeight shift in y, so after Export's flip y maps to
        ' -(y + PaperHeight). Fewer than four values raise an index error that the handler
        ' reports.
        Dim sBox(10) As String
        Try

            Dim sViewBox As String = cElement.GetAttribute("viewBox")
            If sViewBox = "" Then
                cViewBox.x = 0.0
                cViewBox.y = 0.0
                cViewBox.width = 210.0
                cViewBox.height = 297.0
            Else
                ' InStr returns a position, so any comma selects comma splitting. Otherwise double
                ' spaces are collapsed in one pass and the string is split on single spaces.
                If InStr(sViewBox, ",", CompareMethod.Text) Then
                    sBox = sViewBox.Split(",")
                Else
                    sViewBox = sViewBox.Replace("  ", " ")
                    sBox = sViewBox.Split(" ")
                End If
                cViewBox.x = Val(sBox(0))
                cViewBox.y = Val(sBox(1))
                cViewBox.width = Val(sBox(2))
                cViewBox.height = Val(sBox(3))

                cMatrix.TranslatePrepend(0.0, PaperHeight)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub
    '------------------------------------------------------------------
    Public Sub SetClipPath(ByRef cMatrix As Windows.Media.Matrix, cElement As Xml.XmlElement, ByRef cStyle As StyleDef, ClipPath As String)
        ' Resolves a clip-path reference and turns the first rect or path child of the referenced
        ' element into the axis-aligned clip box ClipB, then sets cStyle.ClipOn. ClipB and ClipOn
        ' stay unchanged in three cases: an empty or none reference, an unknown id, or an element
        ' with neither child type.
        Dim cR As Windows.Rect
        Dim sPath As String
        Dim ptn(1000) As Drawing.PointF
        Dim np As Integer
        Dim xMin, xMax, yMin, yMax As Double
        Dim D As Xml.XmlElement

        Try
            ' The words url, # and both parentheses are blanked and the rest trimmed, so
            ' url(#clip1) looks up the id clip1.
            If ClipPath = "" Or ClipPath = "none" Then Exit Sub
            ClipPath = Replace(ClipPath, "url", " ")
            ClipPath = Replace(ClipPath, "#", " ")
            ClipPath = Replace(ClipPath, "(", " ")
            ClipPath = Replace(ClipPath, ")", " ")
            ClipPath = Trim(ClipPath)
            D = GetElementById(ClipPath)
            If IsNothing(D) Then Exit Sub
            For Each cElement In D.ChildNodes
                Select Case cElement.Name
                    Case "rect"
                        cR.X = GetDbl(cElement.GetAttribute("x"), 0.0)
                        cR.Y = GetDbl(cElement.GetAttribute("y"), 0.0)
                        cR.Width = GetDbl(cElement.GetAttribute("width"), 0.0)
                        cR.Height = GetDbl(cElement.GetAttribute("height"), 0.0)
                        ' Corners are mapped through the current matrix. WPF's BottomLeft is (X, Y
                        ' + Height), which becomes the lower corner after the Y flip. The ring
                        ' then runs from B to the right, up to the top-right corner, left, and
                        ' back to B.
                        Dim B As Windows.Point = wTransform(cMatrix, cR.BottomLeft)
                        Dim t As Windows.Point = wTransform(cMatrix, cR.TopRight)
                        ClipB(0).X = B.X : ClipB(0).Y = B.Y
                        ClipB(1).X = t.X : ClipB(1).Y = B.Y
                        ClipB(2).X = t.X : ClipB(2).Y = t.Y
                        ClipB(3).X = B.X : ClipB(3).Y = t.Y
                        ClipB(4).X = B.X : ClipB(4).Y = B.Y
                        cStyle.ClipOn = True
                        Exit Sub

                    ' A path clip is reduced to the bounding box of its transformed points from
                    ' GetPath, so curved or diagonal outlines clip as their enclosing rectangle.
                    Case "path"
                        sPath = cElement.GetAttribute("d")
                        GetPath(sPath, ptn, np)
                        xMin = 9000000000.0
                        xMax = -9000000000.0
                        yMin = 9000000000.0
                        yMax = -9000000000.0
                        Dim Pt As Windows.Point
                        For I As Integer = 0 To np - 1
                            Pt = wTransform(cMatrix, New Windows.Point(ptn(I).X, ptn(I).Y))
                            If Pt.X < xMin Then xMin = Pt.X
                            If Pt.X > xMax Then xMax = Pt.X
                            If Pt.Y < yMin Then yMin = Pt.Y
                            If Pt.Y > yMax Then yMax = Pt.Y
                        Next
                        ClipB(0).X = xMin : ClipB(0).Y = yMin
                        ClipB(1).X = xMax : ClipB(1).Y = yMin
                        ClipB(2).X = xMax : ClipB(2).Y = yMax
                        ClipB(3).X = xMin : ClipB(3).Y = yMax
                        ClipB(4).X = xMin : ClipB(4).Y = yMin
                        cStyle.ClipOn = True
                        Exit Sub
                End Select

            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub
    '--------------------------------------------------------------------------------
    Public Sub GetTransform(ByRef cMatrix As Windows.Media.Matrix, cElement As XmlElement, ByRef cStyle As StyleDef, ByRef Id As String)
        ' Parses the transform attribute into cMatrix and records the last translate, scale and
        ' rotate values in cTrans, which wText and wImage read for rotation. cTrans is reset
        ' first, so an element without a transform never inherits an earlier angle. Each operation
        ' is prepended, so in translate(10,0) scale(2) the point (1, 1) is scaled first, then
        ' translated, giving (12, 2) before the outer matrix applies.
        Dim sTrans As String = cElement.GetAttribute("transform")
        Dim sBox(10) As String, tName, sparam As String
        Dim pi As Integer

        Try
            cTrans.xs = 1.0 : cTrans.ys = 1.0
            cTrans.tx = 0.0 : cTrans.ty = 0.0
            cTrans.angle = 0.0
            If sTrans = "" Then Exit Sub
            ' An element whose id is Scaled and that has any transform ignores the transform text.
            ' Instead it is shifted by the page origin plus offsets, one dy per page. When there
            ' are several pages, it is also clipped to the element whose id is P followed by the
            ' page number, for example P2.
            If Id = "Scaled" Then
                cMatrix.TranslatePrepend(x0 + dx, y0 - Page * dy)
                If Pages > 1 Then SetClipPath(cMatrix, cElement, cStyle, "P" & Page)
                Exit Sub
            End If

            sTrans.Replace(" ", "")
            pi = InStr(sTrans, "(", CompareMethod.Text)
            ' Each pass cuts one name(params) group off the front. For "translate(5,6)
            ' rotate(30)", the first pass gives translate with "5,6" and leaves "rotate(30)".
            Do While pi > 0
                Dim pf As Integer = InStr(sTrans, ")", CompareMethod.Text)
                tName = Trim(Mid(sTrans, 1, pi - 1))
                sparam = Trim(Mid(sTrans, pi + 1, pf - pi - 1))
                sTrans = Trim(Mid(sTrans, pf + 1))
                If tName = "translate" Then
                    ' Parameters are split on commas. A missing second translate value leaves ty
                    ' at the 0 set above.
                    sBox = sparam.Split(",")
                    If sBox.Length > 0 Then cTrans.tx = Val(sBox(0))
                    If sBox.Length > 1 Then cTrans.ty = Val(sBox(1))
                    cMatrix.TranslatePrepend(cTrans.tx, cTrans.ty)
                ElseIf tName = "scale" Then
                    sBox = sparam.Split(",")
                    ' One scale value scales both axes and two scale them separately; any other
                    ' count changes nothing.
                    If sBox.Length = 1 Then
                        cTrans.xs = Val(sBox(0))
                        cMatrix.ScalePrepend(cTrans.xs, cTrans.xs)
                    ElseIf sBox.Length = 2 Then
                        cTrans.xs = Val(sBox(0))
                        cTrans.ys = Val(sBox(1))
                        cMatrix.ScalePrepend(cTrans.xs, cTrans.ys)
                    End If
                ElseIf tName = "rotate" Then
                    sparam = Mid(sparam, 1, pi - 1)
                    sBox = sparam.Split(",")
                    If sBox.Length > 0 Then cTrans.angle = Val(sBox(0))
                    If sBox.Length > 1 Then cTrans.cx = Val(sBox(1))
                    If sBox.Length > 2 Then cTrans.cy = Val(sBox(2))
                    ' RotatePrepend takes degrees and turns about the origin. cx and cy are stored
                    ' in cTrans but not applied to the matrix.
                    cMatrix.RotatePrepend(cTrans.angle)
                End If
                pi = InStr(sTrans, "(", CompareMethod.Text)
            Loop
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub
    '--------------------------------------------------------------------------------
    Public Function wTransform(ByRef cMatrix As Windows.Media.Matrix, p As Windows.Point) As Windows.Point

        ' Points inside defs that belong to a symbol or pattern keep their raw coordinates;
        ' everything else goes through the matrix. If the transform throws, the message is shown
        ' and the function ends without a Return, yielding a default Point (0, 0).
        Try
            '-------------------------------------------------------
            If bDefs And (bSymbol Or bPattern) Then
                Return p
            End If
            Return cMatrix.Transform(p)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Function
    '------------------------------------------------------------------------
    Public Sub wNode(cMatrix As Windows.Media.Matrix, ByVal pId As String, cElement As XmlElement, cStyle As StyleDef)
        ' Recursive walker for one element: it reads styles, page settings and the transform,
        ' draws or records the element, then recurses into its children with the same matrix and
        ' style. cMatrix is a WPF Matrix structure passed ByVal, so transforms added here reach
        ' only this element's subtree, never its siblings or parent. cLvl tracks depth and ni
        ' counts visited nodes.
        Dim cName, Id As String
        Dim cViewBox As ViewBoxDef
        Dim cChild As Object

        Try
            cLvl += 1
            ni += 1
            '------------------------------------------------
            If IsNothing(cElement) Then Exit Sub
            ' An element without an id takes its parent's id, written back into the document. So
            ' every anonymous descendant of the Scaled group is also seen as Scaled by SetPages
            ' and GetTransform.
            Id = cElement.GetAttribute("id")
            If Id = "" Then
                Id = pId
                cElement.SetAttribute("id", Id)
            End If

            cName = cElement.Name
            Dim GTitle As String = cElement.GetAttribute("title")
            Dim GOnload As String = cElement.GetAttribute("onload")
            GetStyles(cElement, cStyle)

            SetPages(Id, cStyle)
            ' The transform is applied before the element's own routine runs, so the routine and
            ' SetClipPath see this element's matrix.
            GetTransform(cMatrix, cElement, cStyle, Id)
            '--------------------------------------------------------------------------------
            '--------------------------------------------------------------------------------
            Select Case cName
                ' A root svg clears the defs, symbol and pattern flags and applies the viewBox
                ' shift.
                Case "svg"
                    bDefs = False
                    nDefs = 0
                    bSymbol = False
                    bPattern = False
                    GetViewBox(cMatrix, cElement, cViewBox)
                Case "g"
                    ' A group with a clip-path sets ClipB and ClipOn before its children are
                    ' drawn.
                    If Not (cStyle.ClipPath = "" Or cStyle.ClipPath = "none") Then
                        SetClipPath(cMatrix, cElement, cStyle, cStyle.ClipPath)
                    End If
                Case "path"
                    wPath(cMatrix, cElement, cStyle)
                Case "rect"
                    wRect(cMatrix, cElement, cStyle)
                Case "line"
                    wLine(cMatrix, cElement, cStyle)
                Case "circle"
                    wCircle(cMatrix, cElement, cStyle)
                Case "text"
                    ' With an onload attribute, the text is emitted a second time after its styles
                    ' are re-read. Clearing GOnload limits the loop to two passes.
                    Do
                        wText(cMatrix, cElement, cStyle)
                        If GOnload = "" Then Exit Do
                        GetStyles(cElement, cStyle)
                        GOnload = ""
                    Loop
                Case "tspan"
                    wText(cMatrix, cElement, cStyle)
                Case "image"
                    wImage(cMatrix, cElement, cStyle)
                Case "use"
                    wUse(cMatrix, cElement, cStyle)
                ' defs, pattern and a only set flags or link state here. Their effect comes
                ' through the child filter below and through wTransform and wImage.
                Case "defs"
                    bDefs = True
                Case "pattern"
                    bPattern = True
                Case "clipPath"
                Case "style"
                    GetCSS(cElement)
                Case "a"
                    cA.href = cElement.GetAttribute("xlink:href")
                    cA.active = True
            End Select
            '-------------------------------------------------------------------------------------------
            Dim sName As String
            For Each cChild In cElement.ChildNodes
                sName = cChild.Name
                ' Only whitelisted tag names are followed; text and comment nodes, whose names
                ' begin with #, never match. Inside defs, a child is walked only within a symbol
                ' or pattern, or when the child is itself a symbol or pattern. Other definitions
                ' are drawn only when wUse or wPattern reach them directly.
                If InStr("/svg/g/rect/line/circle/text/tspan/path/use/image/a/style/defs/symbol/", "/" & sName, CompareMethod.Text) > 0 Then
                    If Not bDefs Or (bDefs And (bSymbol Or bPattern)) Or cChild.Name = "symbol" Or cChild.Name = "pattern" Then
                        wNode(cMatrix, Id, cChild, cStyle)
                    End If
                End If
            Next
            ' Leaving a defs, symbol or pattern clears its flag; nDefs counts completed defs
            ' sections.
            Select Case cName
                Case "defs"
                    bDefs = False
                    nDefs = nDefs + 1
                Case "symbol"
                    bSymbol = False
                Case "pattern"
                    bPattern = False
            End Select
            cElement = Nothing
            cLvl -= 1
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    '------------------------------------------------------------------------
    Public Sub wLine(cMatrix As Windows.Media.Matrix, cElement As Xml.XmlElement, ByRef cStyle As StyleDef)
        ' Drawn only when visible and stroked, since a line has no area to fill. Both end points
        ' go through wTransform, and the line is not clipped.
        Try
            If cStyle.Visibility = "visible" And cStyle.Stroke <> "none" Then
                Dim x1, y1, x2, y2 As Single
                x1 = GetDbl(cElement.GetAttribute("x1"), 0.0)
                y1 = GetDbl(cElement.GetAttribute("y1"), 0.0)
                x2 = GetDbl(cElement.GetAttribute("x2"), 0.0)
                y2 = GetDbl(cElement.GetAttribute("y2"), 0.0)
                Dim p As Windows.Point = New Windows.Point(x1, y1)
                Dim ps As Windows.Point = New Windows.Point(x2, y2)
                Dim t As Windows.Point = wTransform(cMatrix, p)
                Dim ts As Windows.Point = wTransform(cMatrix, ps)
                Dim cLine As New Line(Plane, New Geometry.Point2D(t.X, t.Y), New Geometry.Point2D(ts.X, ts.Y))
                SetStyles(cStyle, cLine, cMatrix)
                If IsNothing(Block) Then
                    Model.Entities.Add(cLine)
                Else
                    Block.Entities.Add(cLine)
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    '------------------------------------------------------------------------
    Public Sub wCircle(cMatrix As Windows.Media.Matrix, cElement As Xml.XmlElement, cStyle As StyleDef)
        ' The radius is measured after transformation, as the horizontal distance from the mapped
        ' centre to the mapped point (cx + r, cy). With scale(2,1) and r = 5 it becomes 10.
        Dim cx, cy, r As Single

        Try
            If cStyle.Visibility = "visible" Then
                cx = GetDbl(cElement.GetAttribute("cx"), 0.0)
                cy = GetDbl(cElement.GetAttribute("cy"), 0.0)
                r = GetDbl(cElement.GetAttribute("r"), 0.0)
                Dim p As Windows.Point = New Windows.Point(cx, cy)
                Dim pR As Windows.Point = New Windows.Point(cx + r, cy)
                Dim t As Windows.Point = wTransform(cMatrix, p)
                Dim tR As Windows.Point = wTransform(cMatrix, pR)
                Dim ro As Single = Math.Abs(tR.X - t.X)
                '----------------------------------------------------------
                If Not cStyle.ClipOn OrElse cStyle.ClipOn And (ClipCheck(t.X - ro, t.Y - ro) Or ClipCheck(t.X + ro, t.Y + ro)) Then
                    Dim cCircle As New Circle(Plane, New Geometry.Point2D(t.X, t.Y), ro)
                    SetStyles(cStyle, cCircle, cMatrix)
                    If IsNothing(Block) Then
                        Model.Entities.Add(cCircle)
                    Else
                        Block.Entities.Add(cCircle)
                    End If
                    ' The outline is added first. A filled CircularRegion follows unless the fill
                    ' is none or white.
                    If cStyle.Fill = "none" Or cStyle.Fill = "white" Then Exit Sub
                    Dim cCircleR As New CircularRegion(Plane, New Geometry.Point2D(t.X, t.Y), ro)
                    SetStyles(cStyle, cCircleR, cMatrix)
                    If IsNothing(Block) Then
                        Model.Entities.Add(cCircleR)
                    Else
                        Block.Entities.Add(cCircleR)
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    '------------------------------------------------------------------------
    Public Sub wRect(cMatrix As Windows.Media.Matrix, cElement As Xml.XmlElement, cStyle As StyleDef)
        ' Draws a rectangle from its two transformed corners as a closed five-point LinearPath,
        ' with an optional HatchRegion fill and an optional pattern fill.
        Dim ho, x, xs, y, ys As Single, cCurve As LinearPath, Pts() As Geometry.Point2D, cR As Windows.Rect

        Try
            If cStyle.Visibility = "visible" Then

                x = GetDbl(cElement.GetAttribute("x"), 0.0)
                y = GetDbl(cElement.GetAttribute("y"), 0.0)
                Dim ro As Single = GetDbl(cElement.GetAttribute("rx"), 0.0)
                Dim wi As Single = GetDbl(cElement.GetAttribute("width"), 0.0)
                Dim he As Single = GetDbl(cElement.GetAttribute("height"), 0.0)
                ' Zero or negative sizes, and x or y beyond ±10000, skip the element.
                If wi <= 0 Or he <= 0 Then Exit Sub
                If x < -10000 Or x > 10000 Then Exit Sub
                If y < -10000 Or y > 10000 Then Exit Sub

                Dim p As Windows.Point = New Windows.Point(x, y)
                Dim pS As Windows.Point = New Windows.Point(x + wi, y + he)
                Dim t As Windows.Point = wTransform(cMatrix, p)
                Dim ts As Windows.Point = wTransform(cMatrix, pS)
                '------------------------------------------------------------------

                If cStyle.Pattern <> "" Then
                    cR.X = x : cR.Y = y : cR.Width = wi : cR.Height = he
                    wPattern(cMatrix, cStyle, cR)
                    cStyle.Fill = "none"
                End If
                '------------------------------------------------------------------
                PointAdd(Pts, t.X, t.Y)
                PointAdd(Pts, t.X, ts.Y)
                PointAdd(Pts, ts.X, ts.Y)
                PointAdd(Pts, ts.X, t.Y)
                PointAdd(Pts, t.X, t.Y)

                cCurve = New LinearPath(Plane, Pts)
                ' White in any of these three spellings counts as no fill.
                If cStyle.Fill = "none" Or cStyle.Fill = "white" Or cStyle.Fill = "rgb(255,255,255)" Then
                Else
                    Dim Region As New Eyeshot.Translators.HatchRegion(cCurve)
                    SetStyles(cStyle, Region, cMatrix)
                    If IsNothing(Block) Then
                        Model.Entities.Add(Region)
                    Else
                        Block.Entities.Add(Region)
                    End If
                End If

                If cStyle.Stroke <> "none" Then
                    SetStyles(cStyle, cCurve, cMatrix)
                    If IsNothing(Block) Then
                        Model.Entities.Add(cCurve)
                    Else
                        Block.Entities.Add(cCurve)
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    '------------------------------------------------------------------------
    Public Sub wPattern(cMatrix As Windows.Media.Matrix, cStyle As StyleDef, cR As Windows.Rect)
        ' Tiles the pattern element named by cStyle.Pattern over rectangle cR, drawing it
        ' repeatedly with wNode at shifted offsets and clipped to cR. pId and pElement cache the
        ' last looked-up element, so a repeated fill with the same pattern skips GetElementById. A
        ' pattern with width or height of 0.02 or less draws nothing.
        Dim ptnWidth, ptnHeight, xo, yo As Single
        Dim x0, y0 As Double
        Dim px, py As Double
        Dim xStart, yStart As Double
        Try
            '------------------------------------------------------------------
            If cStyle.Pattern = pId AndAlso pElement IsNot Nothing Then
            Else
                pElement = GetElementById(cStyle.Pattern)
                If pElement Is Nothing Then Exit Sub
                pId = cStyle.Pattern
            End If
            xo = GetDbl(pElement.GetAttribute("x"), 0.0)
            yo = GetDbl(pElement.GetAttribute("y"), 0.0)
            ptnWidth = GetDbl(pElement.GetAttribute("width"), 0.0)
            ptnHeight = GetDbl(pElement.GetAttribute("height"), 0.0)

            If ptnWidth <= 0.02 Or ptnHeight <= 0.02 Then Exit Sub
            ' Fill and Pattern are cleared on the style that is handed to the tile drawing below.
            cStyle.Fill = "none"
            cStyle.Pattern = ""
            ' xo is set to the left edge, so with a positive tile width px ends equal to cR.Left
            ' and columns start at the rectangle's left edge.
            xo = cR.Left
            If (xo >= cR.Left) Then

                px = xo
                Do While px - ptnWidth >= cR.Left
                    px = px - ptnWidth
                Loop
            End If
            If (xo < cR.Left) Then
                px = xo
                Do While px + ptnWidth <= cR.Left
                    px = px + ptnWidth
                Loop
            End If

            ' The row start steps down from the pattern's y by whole tile heights until it is no
            ' greater than cR.Top. For y = 25, top 10 and height 10, it goes 25, 15, 5.
            If (yo >= cR.Top) Then
                py = yo
                Do While py > cR.Top
                    py = py - ptnHeight
                Loop
            End If
            If (yo < cR.Top) Then
                py = yo
                Do While py + ptnWidth < cR.Top - ptnHeight
                    py = py + ptnHeight
                Loop
            End If

            ' The clip box becomes the transformed rectangle, so tiles are cut at its edges by
            ' wPathDraw and filtered by wCircle and wText.
            cStyle.ClipOn = True
            Dim B As Windows.Point = wTransform(cMatrix, cR.BottomLeft)
            Dim t As Windows.Point = wTransform(cMatrix, cR.TopRight)
            ClipB(0).X = B.X : ClipB(0).Y = B.Y
            ClipB(1).X = t.X : ClipB(1).Y = B.Y
            ClipB(2).X = t.X : ClipB(2).Y = t.Y
            ClipB(3).X = B.X : ClipB(3).Y = t.Y
            ClipB(4).X = B.X : ClipB(4).Y = B.Y

            cStyle.ClipOn = True
            ' Columns run from px while x0 < cR.Right, and rows from py while y0 < cR.Bottom. A
            ' 25-wide rectangle with 10-wide tiles gets columns at Left, Left + 10 and Left + 20.
            ' Each tile prepends its offset, draws, then prepends the opposite offset; prepended
            ' translations add, so this cancels exactly.
            x0 = px
            Do While x0 < cR.Right
                y0 = py
                Do While y0 < cR.Bottom
                    cMatrix.TranslatePrepend(x0, y0)
                    wNode(cMatrix, "", pElement, cStyle)
                    cMatrix.TranslatePrepend(-1.0 * x0, -1.0 * y0)
                    y0 = y0 + ptnHeight
                Loop
                x0 = x0 + ptnWidth
            Loop
            ' Clipping is switched off afterwards, whatever its state before the fill.
            cStyle.ClipOn = False
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    '------------------------------------------------------------------------
    Public Sub wImage(cMatrix As Windows.Media.Matrix, cElement As Xml.XmlElement, cStyle As StyleDef)

        ' Places a raster image as a Picture entity. The source is either an inline data URI
        ' decoded by ImageFromBase64String or a file reference resolved against FileName. A
        ' negative width or height is replaced by a size derived from the image.
        Dim cImage As Drawing.Image
        Dim graphicsPath As New GraphicsPath
        Dim AreaRect As System.Drawing.RectangleF

        Dim x As Single = GetDbl(cElement.GetAttribute("x"), 0.0)
        Dim y As Single = GetDbl(cElement.GetAttribute("y"), 0.0)
        Dim wi As Single = GetDbl(cElement.GetAttribute("width"), 0.0)
        Dim he As Single = GetDbl(cElement.GetAttribute("height"), 0.0)
        Dim fName As String = cElement.GetAttribute("href")
        If fName = "" Then fName = cElement.GetAttribute("xlink:href")
        Dim p As New Windows.Point(x, y)
        Dim ps As New Windows.Point(x + wi, y + he)
        Dim t As Windows.Point = wTransform(cMatrix, p)
        Dim ts As Windows.Point = wTransform(cMatrix, ps)
        Try
            ' A URI starting data:image/png;base64; passes everything after that 22-character
            ' prefix to the decoder. Other data URIs are split on semicolons and the third piece
            ' is decoded.
            If Mid(fName, 1, 22) = "data:image/png;base64;" Then
                Dim base64str As String
                base64str = Mid(fName, 23)
                cImage = ImageFromBase64String(base64str)
            ElseIf Mid(fName, 1, 5) = "data:" Then
                Dim base64s() As String
                base64s = fName.Split(";")

                Dim base64str As String
                base64str = base64s(2)
                cImage = ImageFromBase64String(base64str)
            Else
                ' The loop walks FileName folder by folder, leaving pp as its folder and path as
                ' the folder above. For C:\a\b\f.svg, pp is C:\a\b\ and path is C:\a\. The
                ' reference's forward slashes are then turned into backslashes and its .. is given
                ' path.
                Dim pp, path As String
                pp = ""
                path = ""
                Dim fn As String = FileName
                Dim pi As Integer = InStr(fn, "\")
                Dim fnc As String
                Do While pi > 0
                    path = pp
                    pp = pp + Mid(fn, 1, pi)
                    fn = Mid(fn, pi + 1)
                    pi = InStr(fn, "\")
                Loop
                Utilities.Strings.change(fName, "/", "\")
                Utilities.Strings.change(fName, "..", path)
                Utilities.Strings.change(fName, "\\", "\")

                If IsNothing(fName) OrElse fName = "" Then Exit Sub
                cImage = Drawing.Image.FromFile(fName)
            End If

            AreaRect.X = x : AreaRect.Y = y
            ' If both sizes are negative, a tenth of the pixel size is used. If only one is
            ' negative, the aspect ratio is kept, so width 50 on a 200×100 image gives height 25.
            ' Otherwise the given values are used.
            If wi < 0 And he < 0 Then
                AreaRect.Width = cImage.Width / 10.0
                AreaRect.Height = cImage.Height / 10.0

            ElseIf wi > 0 And he < 0 Then
                AreaRect.Width = wi
                AreaRect.Height = wi * cImage.Height / cImage.Width
            ElseIf wi < 0 And he > 0 Then
                AreaRect.Width = he * cImage.Width / cImage.Height
                AreaRect.Height = he
            Else
                AreaRect.Width = wi
                AreaRect.Height = he
            End If
            ' For an active link, the hotspot bounds are kept in cA.rect in SVG units.
            If cA.active Then
                graphicsPath.AddRectangle(AreaRect)
                cA.rect = graphicsPath.GetBounds()
            End If
            Dim cPic As New Picture(Geometry.Plane.XY, AreaRect.Width, AreaRect.Height, cImage, False)
            ' The picture is built at the origin and rotated by the element's angle converted to
            ' radians (57.296 degrees per radian). The sign is reversed for the flipped Y axis. It
            ' is then moved so its top edge sits at the mapped anchor point.
            If cTrans.angle <> 0 Then cPic.Rotate(-1.0 * cTrans.angle / 57.296, New Vector3D(0, 0, 1))
            cPic.Translate(t.X, t.Y - AreaRect.Height, 0)
            SetStyles(cStyle, cPic, cMatrix)
            If IsNothing(Block) Then
                Model.Entities.Add(cPic)
            Else
                Block.Entities.Add(cPic)
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try


    End Sub
    '------------------------------------------------------------------------
    Public Sub GetRotation(cElement As Xml.XmlElement, ByRef Angle As Double)
        ' Scans the transform attribute in the same way as GetTransform but only returns the angle
        ' of a rotate group, leaving 0 when there is none. The matrix is not touched.
        Dim sTrans As String = cElement.GetAttribute("transform")
        Dim sBox(10) As String, cTrans, sparam As String
        Dim pi As Integer

        Try
            Angle = 0.0
            sTrans.Replace(" ", "")
            pi = InStr(sTrans, "(", CompareMethod.Text)
            '----------------------------------------------------------------------------
            Do While pi > 0
                Dim pf As Integer = InStr(sTrans, ")", CompareMethod.Text)
                cTrans = Trim(Mid(sTrans, 1, pi - 1))
                sparam = Trim(Mid(sTrans, pi + 1, pf - pi - 1))
                sTrans = Trim(Mid(sTrans, pf + 1))
                If cTrans = "rotate" Then
                    sparam = Mid(sparam, 1, pi - 1)
                    sBox = sparam.Split(",")
                    If sBox.Length > 0 Then Angle = Val(sBox(0))
                End If
                pi = InStr(sTrans, "(", CompareMethod.Text)
            Loop
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub
    '------------------------------------------------------------------------
    Public Sub wUse(cMatrix As Windows.Media.Matrix, cElement As Xml.XmlElement, cStyle As StyleDef)
        ' Draws the element a use references, taken from the first defs element and offset by the
        ' use's x and y. The href's leading # is dropped, so xlink:href="#sym1" looks up sym1. The
        ' referenced content inherits the use's style.
        Dim x As Single = GetDbl(cElement.GetAttribute("x"), 0.0)
        Dim y As Single = GetDbl(cElement.GetAttribute("y"), 0.0)
        Dim href As String = Mid(cElement.GetAttribute("xlink:href"), 2)
        Dim Desc As String = cElement.GetAttribute("desc")
        Dim cDefs As Xml.XmlElement

        Try
            If href = "" Then Exit Sub
            ' When the href equals the cached pId, pElement is reused without a lookup, including
            ' a Nothing left by an earlier failed lookup.
            If href = pId Then
            Else
                pId = href
                cDefs = GetElementByName("defs")
                If IsNothing(cDefs) Then
                    pElement = Nothing
                    Exit Sub
                End If
                pElement = GetElementById(cDefs, href)
            End If

            '---------------------------------------------------------------------------
            If IsNothing(pElement) Then Exit Sub
            ' The offset goes onto this call's own copy of the matrix, so the caller's matrix is
            ' unchanged.
            cMatrix.TranslatePrepend(x, y)
            wNode(cMatrix, "", pElement, cStyle)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    '------------------------------------------------------------------------
    Public Sub wPath(cMatrix As Windows.Media.Matrix, cElement As Xml.XmlElement, ByRef cStyle As StyleDef)
        ' Turns a path's d string into polylines. Characters are gathered into tPath until the
        ' next command letter; then the parameters are applied for the previous command, whose
        ' character code is held in pf. A / appended to the string acts as a final command, so the
        ' last parameters are flushed.
        Dim Id As String
        Dim std, pz, sPath, tPath As String
        Dim st() As String = New String(10000) {}
        Dim ptn(10000) As System.Drawing.PointF
        Dim np, nf As Integer
        Dim sx, sy, x, y, xm, ym, w1, w2, h1, h2, x1, y1, x2, y2, xc, yc As Double
        Dim I, J, L1, L2, pf As Integer
        Dim s As Char
        Dim p As Windows.Point
        Dim Z As Integer

        sPath = cElement.GetAttribute("d")
        Try
            sPath = Trim(sPath) + "/"
            I = 0
            L1 = sPath.Length
            np = 1
            tPath = ""
            pz = ""
            pf = 0
            Do While I < L1
                std = sPath(I)
                ' Because of Option Compare Text these letter tests ignore case, so C, H, V and Z
                ' in either case also end a parameter run. The case is told apart only through the
                ' code in pf.
                If std = "M" Or std = "m" Or std = "L" Or std = "l" Or std = "h" Or std = "v" Or std = "C" Or std = "z" Or std = "Z" Or std = "/" Then
                    tPath = Trim(tPath)
                    ' 77 is the code of M. A previous subpath of two or more points is drawn, then
                    ' a new one starts from the first pair, and further pairs become line points.
                    ' For M10,20L30-5z the points are (10,20), then (30,-5), then a copy of
                    ' (10,20) when the / sentinel closes the z.
                    If pf = 77 Then
                        If np > 1 Then
                            wPathDraw(cMatrix, cStyle, ptn, np)
                        End If
                        np = 1
                        st = tPath.Split(" ")
                        ptn(np - 1).X = Val(st(0))
                        ptn(np - 1).Y = Val(st(1))
                        If st.Length > 2 Then
                            For J = 2 To st.Length - 1 Step 2
                                np += 1
                                ptn(np - 1).X = Val(st(J))
                                ptn(np - 1).Y = Val(st(J + 1))
                            Next
                        End If
                        pz = ""

                    ElseIf pf = 109 Then

                    ElseIf pf = 76 Then
                        ' L (76) adds an absolute point. l (108), h (104) and v (118) below add
                        ' offsets to the previous point, with h and v changing one axis only.
                        ' Parameters after a lowercase m or after C produce no points.
                        st = tPath.Split(" ")
                        np += 1
                        ptn(np - 1).X = Val(st(0))
                        ptn(np - 1).Y = Val(st(1))
                    ElseIf pf = 108 Then
                        st = tPath.Split(" ")
                        np += 1
                        ptn(np - 1).X = ptn(np - 2).X + Val(st(0))
                        ptn(np - 1).Y = ptn(np - 2).Y + Val(st(1))
                    ElseIf pf = 104 Then
                        st = tPath.Split(" ")
                        np += 1
                        ptn(np - 1).X = ptn(np - 2).X + Val(st(0))
                        ptn(np - 1).Y = ptn(np - 2).Y
                    ElseIf pf = 118 Then
                        st = tPath.Split(" ")
                        np += 1
                        ptn(np - 1).X = ptn(np - 2).X
                        ptn(np - 1).Y = ptn(np - 2).Y + Val(st(0))
                    ElseIf pf = 67 Then

                    ElseIf pf = 122 Or Asc(std) = 90 Then
                        ' Closing (z, or a Z reached with no other pending command) repeats the
                        ' first point of the subpath.
                        np += 1
                        ptn(np - 1).X = ptn(0).X
                        ptn(np - 1).Y = ptn(0).Y
                    End If
                    pz = std
                    pf = Asc(pz)
                    tPath = ""
                Else
                    ' Control characters and commas become spaces, and repeated or leading spaces
                    ' are dropped. A minus after anything but a space gets a space in front, so
                    ' 30-5 splits into 30 and -5.
                    If Asc(std) < 32 Then std = " "
                    If std = "," Then std = " "
                    If pz = " " And std = " " Then
                    ElseIf pz = "" And std = " " Then
                    ElseIf pz <> " " And std = "-" Then
                        tPath = tPath + " " + std
                        pz = std
                    Else
                        tPath = tPath + std
                        pz = std
                    End If
                End If
                I += 1
            Loop
            ' Draws the points left after the sentinel; wPathDraw ignores fewer than two.
            wPathDraw(cMatrix, cStyle, ptn, np)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    '------------------------------------------------------------------------
    Public Sub wPathDraw(cMatrix As Windows.Media.Matrix, cStyle As StyleDef, ByRef p() As System.Drawing.PointF, ByRef n As Integer)
        ' Maps n path points through the matrix and emits an optional filled HatchRegion and a
        ' stroked LinearPath. With clipping on, each segment is tested against ClipB. Segments
        ' inside the box are kept, and crossings are cut at the box edge through wClip. A segment
        ' that leaves the box emits the polyline built so far.
        Dim Pts() As Geometry.Point2D
        Dim cCurve As Eyeshot.Entities.LinearPath
        Dim p1, p2 As Windows.Point
        Dim pt(10000) As Windows.Point
        Dim nt As Integer
        Dim ptc(10000) As Windows.Point
        Dim nc As Integer
        Dim pi(20) As Windows.Point

        Dim ni, o1, o2, I, j As Integer

        Dim LastClip As Boolean = False
        If n < 2 Then Exit Sub

        Try
            If cStyle.Visibility <> "visible" Then Exit Sub
            nt = 0
            nc = 0
            If cStyle.ClipOn Then
                ' LastClip starts True so the first inside point opens the polyline. It is set
                ' again after each crossing, so the next inside start point is added.
                LastClip = True
                For I = 0 To n - 2
                    p1 = wTransform(cMatrix, New Windows.Point(p(I).X, p(I).Y))
                    p2 = wTransform(cMatrix, New Windows.Point(p(I + 1).X, p(I + 1).Y))
                    o1 = ClipCheck(p1.X, p1.Y)
                    o2 = ClipCheck(p2.X, p2.Y)
                    If o1 Then
                        If LastClip Then
                            PointAdd(Pts, p1.X, p1.Y)
                            LastClip = False
                        End If
                    End If
                    ' With both ends inside, only p2 is appended, because p1 is already present or
                    ' was just added.
                    If o1 And o2 Then
                        PointAdd(Pts, p2.X, p2.Y)
                        pt(nt) = p1 : ptc(nc) = p1 : nc = nc + 1 : nt = nt + 1
                        pt(nt) = p2 : ptc(nc) = p2 : nc = nc + 1 : nt = nt + 1
                    ElseIf wClip(p1, p2, pi, ni) Then
                        For j = 0 To ni - 1
                            PointAdd(Pts, pi(j).X, pi(j).Y)
                        Next
                        LastClip = True
                        nt = 0
                        If o1 Then
                            cCurve = New LinearPath(Plane, Pts)
                            SetStyles(cStyle, cCurve, cMatrix)
                            If IsNothing(Block) Then
                                Model.Entities.Add(cCurve)
                            Else
                                Block.Entities.Add(cCurve)
                            End If
                            If ni = 2 Then
                                pt(nt) = pi(0) : ptc(nc) = pt(nt) : nc = nc + 1 : nt = nt + 1
                                pt(nt) = pi(1) : ptc(nc) = pt(nt) : nc = nc + 1 : nt = nt + 1
                            Else
                                pt(nt) = p1 : ptc(nc) = pt(nt) : nc = nc + 1 : nt = nt + 1
                                pt(nt) = pi(0) : ptc(nc) = pt(nt) : nc = nc + 1 : nt = nt + 1
                            End If
                        ElseIf o2 Then
                            pt(nt) = pi(0) : ptc(nc) = pt(nt) : nc = nc + 1 : nt = nt + 1
                            If ni = 1 Then
                                pt(nt) = p2 : ptc(nc) = pt(nt) : nc = nc + 1 : nt = nt + 1
                            Else
                                pt(nt) = pi(1) : ptc(nc) = pt(nt) : nc = nc + 1 : nt = nt + 1
                            End If
                        Else
                            If ni = 2 Then
                                pt(nt) = pi(0) : ptc(nc) = pt(nt) : nc = nc + 1 : nt = nt + 1
                                pt(nt) = pi(1) : ptc(nc) = pt(nt) : nc = nc + 1 : nt = nt + 1
                            End If
                        End If
                    End If
                Next

            Else
                nc = n : nt = n
                For I = 0 To n - 1
                    pt(I) = wTransform(cMatrix, New Windows.Point(p(I).X, p(I).Y))
                    ptc(I) = pt(I)
                Next
                For I = 0 To n - 1
                    PointAdd(Pts, pt(I).X, pt(I).Y)
                Next
            End If
            '-----------------------------------------------------------------------------
            If Not IsNothing(Pts) Then
                If Pts.Length <= 1 Then
                Else
                    If cStyle.Fill = "none" Or cStyle.Fill = "white" Then
                    ElseIf InStr(cStyle.Fill, "url(", CompareMethod.Text) = 0 Then
                        Dim Color As Drawing.Color
                        ' A fill closes the outline by adding the first point again unless the
                        ' first and last points already match. url() fills add no region here.
                        If pt(0).X <> pt(n - 1).X OrElse pt(0).Y <> pt(n - 1).Y Then PointAdd(Pts, pt(0).X, pt(0).Y)
                        cCurve = New LinearPath(Plane, Pts)
                        Dim Region As New Eyeshot.Translators.HatchRegion(cCurve)
                        SetStyles(cStyle, Region, cMatrix)
                        If IsNothing(Block) Then
                            Model.Entities.Add(Region)
                        Else
                            Block.Entities.Add(Region)
                        End If
                    End If
                End If
            End If
            '-----------------------------------------------------------------------------
            If Not IsNothing(Pts) Then
                ' A stroke of none or white draws no outline, and a single remaining point draws
                ' nothing.
                If cStyle.Stroke <> "none" And cStyle.Stroke <> "white" Then
                    If Pts.Length > 1 Then
                        cCurve = New LinearPath(Plane, Pts)
                        SetStyles(cStyle, cCurve, cMatrix)
                        If IsNothing(Block) Then
                            Model.Entities.Add(cCurve)
                        Else
                            Block.Entities.Add(cCurve)
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    '------------------------------------------------------------------------
    Overloads Sub PointAdd(ByRef Points() As Geometry.Point2D, x As Double, y As Double)
        ' Appends a point, creating the array when it is Nothing. A point within 0.01 of the last
        ' one on both axes is dropped: after (1, 1), (1.005, 1.008) is skipped and (1.02, 1) is
        ' kept. ReDim Preserve grows the array by one per point.
        If IsNothing(Points) Then
            ReDim Points(0)
            Points(0) = New Geometry.Point2D(x, y)
        Else
            Dim N As Integer = Points.Length
            If Math.Abs(Points(N - 1).X - x) > 0.01 OrElse Math.Abs(Points(N - 1).Y - y) > 0.01 Then
                ReDim Preserve Points(N)
                Points(N) = New Geometry.Point2D(x, y)
            End If
        End If
    End Sub
    '------------------------------------------------------------------------
    Overloads Sub PointClose(ByRef Points() As Geometry.Point2D)
        ' Appends a copy of the first point unless the last one is already within 0.01 of it on
        ' both axes. A Nothing array is left as it is.
        If Not IsNothing(Points) Then
            Dim N As Integer = Points.Length
            If Math.Abs(Points(N - 1).X - Points(0).X) <= 0.01 And Math.Abs(Points(N - 1).Y - Points(0).Y) <= 0.01 Then Exit Sub
            ReDim Preserve Points(N)
            Points(N) = New Geometry.Point2D(Points(0).X, Points(0).Y)
        End If
    End Sub
    '------------------------------------------------------------------------
    Public Function wClip(p1 As Windows.Point, p2 As Windows.Point, ByRef p() As Windows.Point, ByRef np As Integer)
        ' Collects the points where segment p1–p2 crosses the four ClipB edges into p, and returns
        ' True when there is at least one. An intersection within 0.001 of one of the last two
        ' recorded points is skipped. So a segment through a corner, which meets two edges there,
        ' records that corner once.
        Dim ox, oy As Double
        Dim o1, o2 As Boolean
        np = 0
        For I As Integer = 0 To 3
            If LCross(p1.X, p1.Y, p2.X, p2.Y, ClipB(I).X, ClipB(I).Y, ClipB(I + 1).X, ClipB(I + 1).Y, ox, oy) Then
                ' The caller's buffer holds 21 points, which the np > 20 stop below respects.
                If np > 1 Then
                    If Math.Abs(p(np - 1).X - ox) < 0.001 And Math.Abs(p(np - 1).Y - oy) < 0.001 Then
                    ElseIf Math.Abs(p(np - 2).X - ox) < 0.001 And Math.Abs(p(np - 2).Y - oy) < 0.001 Then
                    Else
                        p(np).X = ox : p(np).Y = oy : np = np + 1
                    End If
                ElseIf np > 0 Then
                    If Math.Abs(p(np - 1).X - ox) < 0.001 And Math.Abs(p(np - 1).Y - oy) < 0.001 Then
                    Else
                        p(np).X = ox : p(np).Y = oy : np = np + 1
                    End If
                Else
                    p(np).X = ox : p(np).Y = oy : np = np + 1
                End If
            End If
            If np > 20 Then Exit For
        Next
        If np = 0 Then Return False
        Return True
    End Function
    '-------------------------------------------------------------------------
    Public Function ClipCheck(x As Double, y As Double) As Boolean
        ' Returns True when (x, y) is on the inner side of all four ClipB edges. LDist's lo is
        ' positive to the left of each edge, and the min/max ring from SetClipPath runs
        ' counter-clockwise, so the inside is left of every edge. For edge (0,0)→(10,0), point
        ' (5,3) gives lo = 3 and (5,-3) gives -3. Points on the boundary count as inside.
        Dim Lo, Lp As Double

        For I As Integer = 0 To 3
            LDist(ClipB(I).X, ClipB(I).Y, ClipB(I + 1).X, ClipB(I + 1).Y, x, y, Lo, Lp)
            If Lo < 0 Then Return False
        Next
        Return True
    End Function
    '-------------------------------------------------------------------------
    Public Function LDist(x1 As Double, y1 As Double, x2 As Double, y2 As Double, x As Double, y As Double, ByRef lo As Double, ByRef lp As Double) As Integer
        Dim cx, cy, cl As Double

        ' Projects (x, y) onto the line from (x1, y1) to (x2, y2). lo is the signed perpendicular
        ' distance, the cross product with the unit direction; lp is the distance along the line
        ' from (x1, y1). Returns -1 (True as Integer) when the projection falls within the
        ' segment, else 0. A zero-length segment yields lo = lp = 0.
        cx = x2 - x1
        cy = y2 - y1
        cl = cx * cx + cy * cy
        If cl > 0 Then
            cl = Math.Sqrt(cl)
        Else
            cl = 0 : lo = 0 : lp = 0 : Return 0
        End If
        cx = cx / cl
        cy = cy / cl
        lo = cx * y - cy * x + cy * x1 - cx * y1
        lp = cy * y + cx * x - cx * x1 - cy * y1
        If lp >= 0 And lp <= cl Then
            Return True
        End If
        Return 0
    End Function
    '-------------------------------------------------------------------------
    Public Function LCross(cx10 As Double, cy10 As Double, cx11 As Double, cy11 As Double, cx21 As Double, cy21 As Double, cx22 As Double, cy22 As Double, ByRef cxi As Double, ByRef cyi As Double)
        Dim d, l0, l2 As Double

        ' Intersects segment (cx10, cy10)–(cx11, cy11) with segment (cx21, cy21)–(cx22, cy22) by
        ' Cramer's rule. d is the determinant, near zero for parallel segments; l0 and l2 are
        ' positions along each segment and must lie in 0..1, with a 0.0001 tolerance so end-point
        ' touches count. Example: (0,0)–(10,0) against (5,-5)–(5,5) gives d = -100, l0 = 0.5, l2 =
        ' 0.5 and the point (5, 0).
        d = ((cx11 - cx10) * (cy21 - cy22)) - ((cy11 - cy10) * (cx21 - cx22))
        If Math.Abs(d) < 0.00001 Then
            Return False
        End If
        l0 = (((cx21 - cx10) * (cy21 - cy22)) - ((cy21 - cy10) * (cx21 - cx22))) / d
        If l0 < -0.0001 Or l0 > 1.0001 Then
            Return False
        End If
        l2 = (((cx11 - cx10) * (cy21 - cy10)) - ((cy11 - cy10) * (cx21 - cx10))) / d
        If l2 < -0.0001 Or l2 > 1.0001 Then
            Return False
        End If
        cxi = cx10 + (l0 * (cx11 - cx10))
        cyi = cy10 + (l0 * (cy11 - cy10))
        Return True
    End Function
    '------------------------------------------------------------------------
    Public Sub wText(cMatrix As Windows.Media.Matrix, cElement As Xml.XmlElement, ByRef cStyle As StyleDef)
        ' Emits a text element's first child value as Eyeshot text at the mapped x, y. The anchor
        ' is mapped with cMatrix.Transform directly, so unlike the other routines it is
        ' transformed even inside symbol or pattern definitions. Exceptions here are dropped
        ' without a message.
        Dim x, y, dx, dy, mw, mh As Single
        Dim txt As String

        x = GetDbl(cElement.GetAttribute("x"), 0.0)
        y = GetDbl(cElement.GetAttribute("y"), 0.0)
        dx = GetDbl(cElement.GetAttribute("dx"), 0.0)
        dy = GetDbl(cElement.GetAttribute("dy"), 0.0)
        ' maxwidth and maxheight default to 99999. A maxwidth under 300 selects wrapped
        ' MultilineText in that box; anything else selects single-line Text.
        mw = GetDbl(cElement.GetAttribute("maxwidth"), 99999.0)
        mh = GetDbl(cElement.GetAttribute("maxheight"), 99999.0)
        Try
            If cElement.HasChildNodes Then
                txt = cElement.ChildNodes(0).Value
            Else
                txt = ""
            End If
            If cStyle.Visibility = "visible" Then
                ' Escaped brackets left in the text as lt; and gt; are turned back into < and >.
                Utilities.Strings.change(txt, "lt;", "<")
                Utilities.Strings.change(txt, "gt;", ">")
                If txt <> "" Then
                    Dim p As Windows.Point = New Windows.Point(x, y)
                    Dim t As Windows.Point = cMatrix.Transform(p)
                    ' With clipping on, text is kept only when its anchor point lies in the clip
                    ' box.
                    If Not cStyle.ClipOn OrElse cStyle.ClipOn And ClipCheck(t.X, t.Y) Then
                        If mw < 300 Then
                            ' The text height is 0.73 times the style's font size, so a font size
                            ' of 10 gives 7.3.
                            Dim cTextM As New Eyeshot.Entities.MultilineText(New Geometry.Point3D(0.0, 0, 0), Utilities.Strings.edxf(txt), mw, mh, 3, Val(cStyle.FontSizeValue) * 0.73)
                            cTextM.Wrap = True
                            ' Alignment combines text-anchor (start or empty, middle, end) with
                            ' baseline-shift. -100% picks the bottom row, x10% the top row, and
                            ' anything else the middle, so middle with no shift gives
                            ' MiddleCenter. Any other anchor keeps the entity's default alignment.
                            If cStyle.TextAnchor = "" Or cStyle.TextAnchor = "start" Then
                                If cStyle.BaselineShift = "-100%" Then
                                    cTextM.Alignment = Eyeshot.Entities.Text.alignmentType.BottomLeft
                                ElseIf cStyle.BaselineShift = "x10%" Then
                                    cTextM.Alignment = Eyeshot.Entities.Text.alignmentType.TopLeft
                                Else
                                    cTextM.Alignment = Eyeshot.Entities.Text.alignmentType.MiddleLeft
                                End If
                            ElseIf cStyle.TextAnchor = "middle" Then
                                If cStyle.BaselineShift = "-100%" Then
                                    cTextM.Alignment = Eyeshot.Entities.Text.alignmentType.BottomCenter
                                ElseIf cStyle.BaselineShift = "x10%" Then
                                    cTextM.Alignment = Eyeshot.Entities.Text.alignmentType.TopCenter
                                Else
                                    cTextM.Alignment = Eyeshot.Entities.Text.alignmentType.MiddleCenter
                                End If
                            ElseIf cStyle.TextAnchor = "end" Then
                                If cStyle.BaselineShift = "-100%" Then
                                    cTextM.Alignment = Eyeshot.Entities.Text.alignmentType.BottomRight
                                ElseIf cStyle.BaselineShift = "x10%" Then
                                    cTextM.Alignment = Eyeshot.Entities.Text.alignmentType.TopRight
                                Else
                                    cTextM.Alignment = Eyeshot.Entities.Text.alignmentType.MiddleRight
                                End If
                            End If
                            cTextM.StyleName = "Standard"
                            ' The text is built at the origin, rotated by the negated angle in
                            ' radians, then moved to the anchor, so it turns about its own
                            ' alignment point.
                            If cTrans.angle <> 0 Then cTextM.Rotate(-1 * cTrans.angle / 57.296, New Vector3D(0, 0, 1))
                            cTextM.Translate(New Vector3D(t.X, t.Y, 0))
                            cTextM.LineSpaceDistance = 3.0
                            SetStyles(cStyle, cTextM, cMatrix)
                            If IsNothing(Block) Then
                                Model.Entities.Add(cTextM)
                            Else
                                Block.Entities.Add(cTextM)
                            End If
                        Else
                            ' Single-line text follows the same alignment, rotation and placement
                            ' rules, without wrapping or line spacing.
                            Dim cText As New Eyeshot.Entities.Text(New Geometry.Point3D(0.0, 0, 0), txt, Val(cStyle.FontSizeValue) * 0.73)
                            If cStyle.TextAnchor = "" Or cStyle.TextAnchor = "start" Then
                                If cStyle.BaselineShift = "-100%" Then
                                    cText.Alignment = Eyeshot.Entities.Text.alignmentType.BottomLeft
                                ElseIf cStyle.BaselineShift = "x10%" Then
                                    cText.Alignment = Eyeshot.Entities.Text.alignmentType.TopLeft
                                Else
                                    cText.Alignment = Eyeshot.Entities.Text.alignmentType.MiddleLeft
                                End If
                            ElseIf cStyle.TextAnchor = "middle" Then
                                If cStyle.BaselineShift = "-100%" Then
                                    cText.Alignment = Eyeshot.Entities.Text.alignmentType.BottomCenter
                                ElseIf cStyle.BaselineShift = "x10%" Then
                                    cText.Alignment = Eyeshot.Entities.Text.alignmentType.TopCenter
                                Else
                                    cText.Alignment = Eyeshot.Entities.Text.alignmentType.MiddleCenter
                                End If
                            ElseIf cStyle.TextAnchor = "end" Then
                                If cStyle.BaselineShift = "-100%" Then
                                    cText.Alignment = Eyeshot.Entities.Text.alignmentType.BottomRight
                                ElseIf cStyle.BaselineShift = "x10%" Then
                                    cText.Alignment = Eyeshot.Entities.Text.alignmentType.TopRight
                                Else
                                    cText.Alignment = Eyeshot.Entities.Text.alignmentType.MiddleRight
                                End If
                            End If
                            cText.StyleName = "Standard"
                            If cTrans.angle <> 0 Then cText.Rotate(-1 * cTrans.angle / 57.296, New Vector3D(0, 0, 1))
                            cText.Translate(New Vector3D(t.X, t.Y, 0))
                            SetStyles(cStyle, cText, cMatrix)
                            If IsNothing(Block) Then
                                Model.Entities.Add(cText)
                            Else
                                Block.Entities.Add(cText)
                            End If
                            Debug.WriteLine(cLayer & "   " & txt)
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub
'------------------------------------------------------------------------------------------
End Class
