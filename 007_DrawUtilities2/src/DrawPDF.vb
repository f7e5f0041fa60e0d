' Renders the SVG XmlDocument held by the DrawSVG base class into Telerik RadFixedDocument PDF
' pages. Save creates one page per entry of Pages, gives each page a FixedContentEditor whose
' matrix maps millimetre user units to page units, and hands the first svg element to wNode. wNode
' walks the element tree recursively, applies each element's transform and clip path to the shared
' Editor, and sends shapes to wPath, wRect, wLine, wCircle, wText, wImage, wUse and wPattern,
' restoring the editor position afterwards. Before drawing, those routines call SetStyles to copy
' the current StyleDef into the editor's graphic and text properties. Each routine catches its own
' exceptions and keeps their text in ErrMessage instead of throwing.
Option Compare Text
Option Strict Off
Option Explicit On
Imports Telerik.Windows.Documents.Fixed
Imports Telerik.Windows.Documents.Fixed.Model
Imports Telerik.Windows.Documents.Fixed.Model.Data
Imports Telerik.Windows.Documents.Fixed.Model.Editing
Imports Telerik.Windows.Documents.Fixed.Model.Editing.Flow
Imports Telerik.Windows.Documents.Fixed.Model.Interfaces
Imports Telerik.Windows.Documents.Fixed.Model.Resources
Imports Telerik.Windows.Documents.Fixed.Model.Scaffolding
Imports Telerik.Windows.Documents.Fixed.Model.ColorSpaces
Imports Telerik.Windows.Documents.Fixed.Model.DocumentStructure
Imports Telerik.Windows.Documents.Fixed.FormatProviders.Pdf
Imports Telerik.Windows.Documents.Common.FormatProviders
Imports Telerik.Windows.Documents.Fixed.Model.Fonts
Imports Telerik.Windows.Documents.Fixed.Model.Graphics
Imports Utilities


''' <summary>
''' Builds on DrawSVG, from which it takes Doc, FileName, ParentForm, the paper size, the page count
''' and the parsing state shared by the routines below.
''' </summary>
Public Class DrawPDF

    Inherits DrawSVG

    ''' <summary>
    ''' Document that receives the pages; Save(FileName) replaces it with a new one, while
    ''' Save(RadFixedDocument) appends pages to the document passed in.
    ''' </summary>
    Public PDFDocument As Telerik.Windows.Documents.Fixed.Model.RadFixedDocument
    ''' <summary>
    ''' Editor for the page being drawn; a new one is made for each page, and its Position and
    ''' GraphicProperties carry state from one element to the next.
    ''' </summary>
    Public Editor As Telerik.Windows.Documents.Fixed.Model.Editing.FixedContentEditor

    ''' <summary>
    ''' Text of the last caught exception. Only Save(FileName) clears it, so after the other entry
    ''' points it may still hold an earlier error; callers check it after Save because no exception
    ''' escapes.
    ''' </summary>
    Public ErrMessage As String = ""

    ''' <summary>
    ''' Both constructors only forward their arguments to the matching DrawSVG constructors.
    ''' </summary>
    Sub New(ParentForm As Object, FileName As String)
        MyBase.New(ParentForm, FileName)

    End Sub
    Sub New(ParentForm As Object, Doc As System.Xml.XmlDocument)
        MyBase.New(ParentForm, Doc)

    End Sub

    '*-*********************************************************************************************************************
    '*-*  name: Save()
    '*-*  
    '*-*  return:  none
    '*-*  
    '*-*  date: 200105
    '*-********************************************************************************************************************** 
    Public Sub Save(ByVal FileName As String)
        ' Writes the whole drawing to a PDF file: .pdf is appended unless the name already
        ' contains .pdf anywhere (case-insensitive, so Plan.PDF stays as is), an existing file is
        ' deleted first, and all pages are built before a single export.
        Try
            ErrMessage = ""
            Me.FileName = FileName

            '*  Pruefen ob Filename bereits im Filename vorhanden ist
            If InStr(Me.FileName, ".pdf", vbTextCompare) = 0 Then
                Me.FileName = Me.FileName & ".pdf"
            End If
            ' Dir returns an empty string when no file matches, so Kill runs only for an existing
            ' file.
            If Dir(Me.FileName) <> "" Then
                Kill(Me.FileName)
            End If
            PDFDocument = New Telerik.Windows.Documents.Fixed.Model.RadFixedDocument()
            Dim mPdfFormatProvider = New Telerik.Windows.Documents.Fixed.FormatProviders.Pdf.PdfFormatProvider()
            mPdfFormatProvider.ExportSettings.ImageQuality = Telerik.Windows.Documents.Fixed.FormatProviders.Pdf.Export.ImageQuality.High

            ' Page is not a local: the loop writes the member that GetTransform reads to offset
            ' content and pick the P<n> clip for elements with id Scaled, so each page redraws the
            ' same svg shifted for that page.
            For Page = 1 To Pages
                If Not IsNothing(ParentForm) Then
                    ' ParentForm is typed Object, so msg is resolved late-bound under Option
                    ' Strict Off; DoEvents processes pending messages so the status text shows
                    ' during long exports.
                    ParentForm.msg.Text = "Exporting to Pdf: (Page: " & Page & ")"
                    System.Windows.Forms.Application.DoEvents()
                End If
                Dim newPage As RadFixedPage = PDFDocument.Pages.AddPage()
                ' Page size in device-independent units at 96 per inch: an A4 sheet of 210 x 297
                ' mm gives 20160/25.4 = 793.7 and 28512/25.4 = 1122.5, which CInt rounds to 794 x
                ' 1123.
                newPage.Size = New Windows.Size(CInt(PaperWidth * 96 / 25.4), CInt(PaperHeight * 96 / 25.4))

                Editor = New FixedContentEditor(newPage)

                '  Startposition linke obere Ecke auf dem Blatt und Skalieren in mm
                Dim GMatrix As System.Windows.Media.Matrix = Editor.Position.Matrix
                ' Translate appends to the matrix while ScalePrepend prepends it, so a point is
                ' first scaled from millimetres, then passed through the editor's original matrix,
                ' then shifted down by PaperHeight * 2.775 (824.175 for 297 mm). 1 / 0.2645833
                ' equals 96 / 25.4, about 3.78 units per millimetre.
                GMatrix.Translate(0, 0 + PaperHeight * 2.775)
                GMatrix.ScalePrepend(1 / 0.264583333333333333, 1 / 0.264583333333333333)
                Editor.Position = New MatrixPosition(GMatrix)

                '  Eine SVG-Documents auf einem Blatt drucken
                cLvl = 0
                ' Only the first top-level svg node is drawn; cLvl is reset first because wNode
                ' counts it up and down as it recurses.
                For i = 0 To Doc.ChildNodes.Count - 1
                    If Doc.ChildNodes(i).Name = "svg" Then
                        wNode(Editor, "", Doc.ChildNodes(i), New StyleDef())
                        Exit For
                    End If
                Next

            Next Page

            ' The file is written only after every page is built, so an exception thrown before
            ' this point leaves no file, and the old one has already been deleted.
            Dim stream As New IO.FileStream(Me.FileName, IO.FileMode.Create)
            mPdfFormatProvider.Export(PDFDocument, stream)
            stream.Close()
            stream = Nothing
            mPdfFormatProvider = Nothing

        Catch ex As Exception
            ' Any failure ends up here; the message is kept and the status line is still reset in
            ' Finally.
            ErrMessage = ex.ToString()
        Finally
            If Not IsNothing(ParentForm) Then
                ParentForm.msg.Text = "Finished ..."
                System.Windows.Forms.Application.DoEvents()
            End If
        End Try

    End Sub


    '*-*********************************************************************************************************************
    '*-*  name: Save()
    '*-*  
    '*-*  return:  none
    '*-*  
    '*-*  date: 200105
    '*-********************************************************************************************************************** 
    Public Sub Save(ByVal PDFDocument As Telerik.Windows.Documents.Fixed.Model.RadFixedDocument)
        ' Draws the pages into a document supplied by the caller without exporting it, so the
        ' caller writes it out. ErrMessage is not cleared and FileName is not changed here. Page
        ' setup and drawing match Save(FileName).
        Try
            Me.PDFDocument = PDFDocument

            For Page = 1 To Pages
                If Not IsNothing(ParentForm) Then
                    ParentForm.msg.Text = "Exporting to Pdf: (Page: " & Page & ")"
                    System.Windows.Forms.Application.DoEvents()
                End If
                ' Pages are appended after any the document already has.
                Dim newPage As RadFixedPage = Me.PDFDocument.Pages.AddPage()
                newPage.Size = New Windows.Size(CInt(PaperWidth * 96 / 25.4), CInt(PaperHeight * 96 / 25.4))

                Editor = New FixedContentEditor(newPage)

                '  Startposition linke obere Ecke auf dem Blatt und Skalieren in mm
                Dim GMatrix As System.Windows.Media.Matrix = Editor.Position.Matrix
                GMatrix.Translate(0, 0 + PaperHeight * 2.775)
                GMatrix.ScalePrepend(1 / 0.264583333333333333, 1 / 0.264583333333333333)
                Editor.Position = New MatrixPosition(GMatrix)

                '  Eine SVG-Documents auf einem Blatt drucken
                cLvl = 0
                For i = 0 To Doc.ChildNodes.Count - 1
                    If Doc.ChildNodes(i).Name = "svg" Then
                        wNode(Editor, "", Doc.ChildNodes(i), New StyleDef())
                        Exit For
                    End If
                Next

            Next Page

        Catch ex As Exception
            ErrMessage = ex.ToString()
        Finally
            If Not IsNothing(ParentForm) Then
                ParentForm.msg.Text = "Finished ..."
                System.Windows.Forms.Application.DoEvents()
            End If
        End Try

    End Sub


    '*-*********************************************************************************************************************
    '*-*  name: wNode()
    '*-*  
    '*-*  return:  none
    '*-*  
    '*-*  date: 200105
    '*-********************************************************************************************************************** 
    Public Sub wNode(ByRef Editor As Telerik.Windows.Documents.Fixed.Model.Editing.FixedContentEditor, pId As String, cElement As System.Xml.XmlElement, cStyle As StyleDef)
        ' Recursive renderer for one element and its drawable children. It saves the editor
        ' position, applies the element's transform, draws or records state according to the
        ' element name, recurses into the children, then pops any clip it pushed and restores the
        ' position, so a transform or clip affects only that subtree.
        Dim rClipping As Boolean = False
        Dim cViewBox As ViewBoxDef

        Try
            '  Inkrement Rekursive Ebene
            cLvl += 1

            '  Mark Node
            ni += 1

            ' End of Recoursion
            If IsNothing(cElement) Then Exit Sub

            ' Get attributes
            Dim Id As String = cElement.GetAttribute("id")
            ' An element without an id inherits its parent's id, and that id is written back into
            ' the XML, so the inherited id stays on the node for later passes (Save draws the same
            ' tree once per page).
            If Id = "" Then Id = pId : cElement.SetAttribute("id", Id)
            Dim cName As String = cElement.Name
            Dim cTitle As String = cElement.GetAttribute("title")
            Dim onLoad As String = cElement.GetAttribute("onload")

            ' Save Style
            GetStyles(cElement, cStyle)
            SetPages(Id, cStyle)

            ' The position is copied here, before GetTransform changes it, and put back at the end
            ' so that siblings start from the parent's matrix.
            Dim savedPos = New Telerik.Windows.Documents.Fixed.Model.Data.MatrixPosition(Editor.Position.Matrix)

            '  Save Line, Fillcolor, Transform-Properties 
            GetTransform(Editor, cElement, Id)

            ' Container elements only set flags or collect CSS; shapes are drawn immediately with
            ' the style as merged so far.
            Select Case cName
                Case "svg"
                    ' A new svg root clears the defs, symbol and pattern flags and the count of
                    ' finished defs blocks.
                    bDefs = False
                    nDefs = 0
                    bSymbol = False
                    bPattern = False
                    GetViewBox(Editor, cElement, cViewBox)

                Case "g"
                    ' A g element may push a clip; rClipping records this so the matching
                    ' PopClipping runs after the children.
                    rClipping = SetClipPath(Editor, cElement, cStyle.ClipPath)

                Case "path"
                    wPath(Editor, cElement, cStyle)

                Case "rect"
                    wRect(Editor, cElement, cStyle)

                Case "line"
                    wLine(Editor, cElement, cStyle)

                Case "circle"
                    wCircle(Editor, cElement, cStyle)

                Case "text"
                    ' With an onload attribute, wText runs twice, the second time after GetStyles
                    ' has been applied again; wText itself draws only when onload is empty.
                    Do
                        wText(Editor, cElement, cStyle)
                        ' für TextOnLoad
                        If onLoad = "" Then Exit Do
                        GetStyles(cElement, cStyle)
                        onLoad = "" ' loop 1x
                    Loop

                Case "tspan"
                    wText(Editor, cElement, cStyle)

                Case "image"
                    wImage(Editor, cElement, cStyle)

                Case "use"
                    wUse(Editor, cElement, cStyle)

                Case "defs"
                    ' Inside defs, the loop below descends only into style children, so
                    ' definitions are found later by id (through wUse, wPattern or SetClipPath)
                    ' instead of being drawn in place.
                    bDefs = True

                Case "symbol"
                    bSymbol = True
                    wSymbol(Editor, Id, cStyle)

                Case "pattern"
                    bPattern = True

                Case "clipPath"

                Case "style"
                    GetCSS(cElement)

                Case "a"
                    ' The link target and the active flag set on cA here are read back by wImage,
                    ' which stores the image bounds into cA when active.
                    cA.href = cElement.GetAttribute("xlink:href")
                    cA.active = True

            End Select

            ' Children are matched case-insensitively by '/' plus their name against the list.
            ' Text nodes, comments, symbol, pattern and clipPath never match, so those are reached
            ' only through wUse, wPattern or SetClipPath.
            For Each ChildNode In cElement.ChildNodes
                If InStr("/svg/g/rect/line/circle/text/tspan/path/use/image/a/style/defs", "/" + ChildNode.Name, CompareMethod.Text) > 0 Then
                    '  Leave defs for reference
                    If Not bDefs Or bDefs And ChildNode.Name = "style" Then
                        ' And binds tighter than Or, so outside defs every listed child is visited
                        ' and inside defs only style children are.
                        wNode(Editor, Id, ChildNode, cStyle)
                    End If
                End If
            Next

            '  End of Defs, Symbol or Pattern
            If Id = "Scaled" OrElse rClipping Then Editor.PopClipping()

            ' Leaving a defs, symbol or pattern element clears its flag; nDefs counts completed
            ' defs blocks.
            Select Case cName
                Case "defs"
                    bDefs = False
                    nDefs += 1
                Case "symbol"
                    bSymbol = False
                Case "pattern"
                    bPattern = False
            End Select

            cElement = Nothing
            ' Restores the matrix saved on entry, undoing this element's transform before the
            ' caller draws the siblings.
            Editor.Position = savedPos
            cLvl -= 1

        Catch ex As Exception
            ' An error ends only this element; the parent's loop continues with its next child.
            ErrMessage = ex.ToString()
        End Try
    End Sub

    '*-*********************************************************************************************************************
    '*-*  name: GetTransform()
    '*-*  
    '*-*  return:  none
    '*-*  
    '*-*  date: 200105
    '*-********************************************************************************************************************** 
    Public Sub GetTransform(ByRef Editor As Telerik.Windows.Documents.Fixed.Model.Editing.FixedContentEditor, cElement As System.Xml.XmlElement, ByRef Id As String)
        ' Applies the element's transform attribute to the editor position by prepending each
        ' operation, after resetting cTrans to identity values. Prepending in reading order makes
        ' the rightmost SVG operation act first on a point: for translate(10,20) scale(2), a point
        ' (1,1) is scaled to (2,2) and then moved to (12,22).
        Dim Transform As String = cElement.GetAttribute("transform")
        Dim s(10) As String
        Dim cTyp As String
        Dim cPar As String
        Dim i1 As Integer
        Dim i2 As Integer

        Dim GMatrix As System.Windows.Media.Matrix = Editor.Position.Matrix

        Try

            ' Set defaults for Transformation
            cTrans.xs = 1
            cTrans.ys = 1
            cTrans.tx = 0.0
            cTrans.ty = 0.0
            cTrans.angle = 0.0

            '  Set Position for Scaling
            If Id = "Scaled" Then
                ' Elements with id Scaled ignore their transform attribute. They get a shift of
                ' (x0 + dx, y0 - Page * dy) and the clip named P plus the page number; page 2, for
                ' example, uses y0 - 2 * dy and clip P2. wNode pops that clip after the children.
                GMatrix.TranslatePrepend(x0 + dx, y0 - 1 * Page * dy)
                Editor.Position = New MatrixPosition(GMatrix)
                SetClipPath(Editor, cElement, "P" & Page)
                Exit Sub
            End If


            '  Test if empty string
            If Transform = "" Then Exit Sub
            Transform.Replace(" ", "")

            ' Each pass cuts one 'type(params)' group off the front: the type is the text before
            ' the first '(' and the params run up to the first ')'. For 'translate(10,20)
            ' scale(2)' the first pass yields translate and '10,20', leaving 'scale(2)'.
            i1 = InStr(Transform, "(", CompareMethod.Text)
            Do While i1 > 0
                i2 = InStr(Transform, ")", CompareMethod.Text)
                cTyp = Trim(Mid(Transform, 1, i1 - 1))      ' Transform-Type
                cPar = Trim(Mid(Transform, i1 + 1, i2 - i1 - 1)) ' get the Parameters

                Transform = Trim(Mid(Transform, i2 + 1))   ' Rest


                ' Parameters are split only on commas and read with Val. Types other than
                ' translate, scale and rotate are consumed without effect.
                If cTyp = "translate" Then
                    s = cPar.Split(",")
                    If s.Length > 0 Then cTrans.tx = Val(s(0))
                    If s.Length > 1 Then cTrans.ty = Val(s(1))
                    GMatrix.TranslatePrepend(cTrans.tx, cTrans.ty)

                ElseIf cTyp = "scale" Then
                    s = cPar.Split(",")
                    ' One scale value scales both axes equally, two give separate x and y factors,
                    ' and any other count leaves the matrix unchanged.
                    If s.Length = 1 Then
                        cTrans.xs = Val(s(0))
                        GMatrix.ScalePrepend(cTrans.xs, cTrans.xs)
                    ElseIf s.Length = 2 Then
                        cTrans.xs = Val(s(0))
                        cTrans.ys = Val(s(1))
                        GMatrix.ScalePrepend(cTrans.xs, cTrans.ys)
                    End If

                ElseIf cTyp = "rotate" Then
                    cPar = Mid(cPar, 1, i1 - 1)
                    s = cPar.Split(",")
                    If s.Length > 0 Then cTrans.angle = Val(s(0))
                    If s.Length > 1 Then cTrans.cx = Val(s(1))
                    If s.Length > 2 Then cTrans.cy = Val(s(2))
                    ' RotatePrepend turns about the current origin by the angle in degrees.
                    GMatrix.RotatePrepend(cTrans.angle)
                End If

                '  next Transform
                i1 = InStr(Transform, "(", CompareMethod.Text)
            Loop

            ' The position is written back only after every group has been parsed, so an exception
            ' in the middle of the string leaves the editor position unchanged.
            Editor.Position = New MatrixPosition(GMatrix)

        Catch ex As Exception
            ErrMessage = ex.ToString()
        End Try
    End Sub

    '*-*********************************************************************************************************************
    '*-*  name: SetClipPath()
    '*-*  
    '*-*  return:  none
    '*-*  
    '*-*  date: 200105
    '*-********************************************************************************************************************** 
    Public Function SetClipPath(ByVal Editor As Telerik.Windows.Documents.Fixed.Model.Editing.FixedContentEditor, cElement As System.Xml.XmlElement, ClipPath As String) As Boolean
        ' Resolves a clip-path reference such as url(#clip1) to the element with id clip1 and
        ' pushes its first rect or path child as a clip on the editor. It returns True only when a
        ' clip was pushed, which obliges the caller to call PopClipping. Empty, none, unknown ids
        ' and clip elements without such a child return False.
        Dim r As Windows.Rect
        Dim np As Integer
        Dim pClip As PathGeometry = New Telerik.Windows.Documents.Fixed.Model.Graphics.PathGeometry()
        Dim pClipFigure As PathFigure = pClip.Figures.AddPathFigure()
        Dim p As Windows.Point
        Dim pathStr As String
        ' GetPath fills this array, which holds up to 1001 points.
        Dim pArray(1000) As Drawing.PointF

        Try
            '  Test if empty string
            If ClipPath = "" Or ClipPath = "none" Then
                Return False
            End If

            ' Every 'url', '#', '(' and ')' becomes a space and the result is trimmed, so
            ' 'url(#clip1)' turns into '   clip1 ' and then 'clip1'.
            ClipPath = Replace(ClipPath, "url", " ")
            ClipPath = Replace(ClipPath, "#", " ")
            ClipPath = Replace(ClipPath, "(", " ")
            ClipPath = Replace(ClipPath, ")", " ")
            ClipPath = Trim(ClipPath)

            Dim cClip As System.Xml.XmlElement = GetElementById(ClipPath)
            If Not IsNothing(cClip) Then
                ' The cElement parameter is reused as the loop variable, so the element passed in
                ' is not read. The first rect or path child returns, and later children are
                ' ignored.
                For Each cElement In cClip.ChildNodes
                    Select Case cElement.Name
                        Case "rect"
                            r.X = GetDbl(cElement.GetAttribute("x"), 0)
                            r.Y = GetDbl(cElement.GetAttribute("y"), 0)
                            r.Width = GetDbl(cElement.GetAttribute("width"), 0)
                            r.Height = GetDbl(cElement.GetAttribute("height"), 0)

                            ' The figure's start point is mapped through the current editor matrix
                            ' into page coordinates before the clip is pushed.
                            pClipFigure.StartPoint = Editor.Position.Matrix.Transform(New Windows.Point(r.X, r.Y))
                            pClipFigure.Segments.AddLineSegment(New Windows.Point(r.X + r.Width, r.Y))
                            pClipFigure.Segments.AddLineSegment(New Windows.Point(r.X + r.Width, r.Y + r.Height))
                            pClipFigure.Segments.AddLineSegment(New Windows.Point(r.X, r.Y + r.Height))
                            pClipFigure.Segments.AddLineSegment(New Windows.Point(r.X, r.Y))

                            Editor.PushClipping(pClip)
                            Return True

                        Case "path"
                            pathStr = cElement.GetAttribute("d")
                            GetPath(pathStr, pArray, np)

                            For Ix = 0 To np - 1
                                ' Each path point is mapped through the editor matrix; the first
                                ' point starts the figure and the rest become straight segments.
                                p = Editor.Position.Matrix.Transform(New Windows.Point(pArray(Ix).X, pArray(Ix).Y))
                                If Ix = 0 Then
                                    pClipFigure.StartPoint = p
                                Else
                                    pClipFigure.Segments.AddLineSegment(p)
                                End If
                            Next
                            Editor.PushClipping(pClip)
                            Return True

                    End Select
                Next
            End If
            Return False

        Catch ex As Exception
            ErrMessage = ex.ToString()
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Reads viewBox into cViewBox and defaults to 0 0 210 297 when the attribute is absent. Values
    ''' are split on commas if any comma is present, otherwise on single spaces, and at least four
    ''' parts are needed; fewer make the indexing throw, and that exception is caught into
    ''' ErrMessage.
    ''' </summary>
    Public Sub GetViewBox(ByVal Editor As Telerik.Windows.Documents.Fixed.Model.Editing.FixedContentEditor, cElement As System.Xml.XmlElement, ByRef cViewBox As ViewBoxDef)
        Dim s(10) As String

        Try
            '  Test if empty string
            Dim viewBox As String = cElement.GetAttribute("viewBox")
            If viewBox = "" Then
                cViewBox.x = 0.0
                cViewBox.y = 0.0
                cViewBox.width = 210.0
                cViewBox.height = 297.0
            Else
                If InStr(viewBox, ",", CompareMethod.Text) <> 0 Then
                    s = viewBox.Split(",")
                Else
                    viewBox.Replace("  ", " ")
                    s = viewBox.Split(" ")
                End If
                cViewBox.x = Val(s(0))
                cViewBox.y = Val(s(1))
                cViewBox.width = Val(s(2))
                cViewBox.height = Val(s(3))
                Editor.Position.Translate(0.0, PaperHeight)

            End If

        Catch ex As Exception
            ErrMessage = ex.ToString()
            Exit Sub
        End Try
    End Sub

    '*-*********************************************************************************************************************
    '*-*  name: wLine()
    '*-*  
    '*-*  return:  none
    '*-*  
    '*-*  date: 200105
    '*-********************************************************************************************************************** 
    Public Sub wLine(ByVal Editor As Telerik.Windows.Documents.Fixed.Model.Editing.FixedContentEditor, cElement As System.Xml.XmlElement, ByRef cStyle As StyleDef)
        ' Coordinates are used as given; the editor matrix set by Save and GetTransform maps them
        ' to the page. GetDbl gets 0 as the fallback for each attribute.
        Dim x1 As Single = GetDbl(cElement.GetAttribute("x1"), 0)
        Dim y1 As Single = GetDbl(cElement.GetAttribute("y1"), 0)
        Dim x2 As Single = GetDbl(cElement.GetAttribute("x2"), 0)
        Dim y2 As Single = GetDbl(cElement.GetAttribute("y2"), 0)

        Try
            ' Styles are applied even when nothing is drawn, so the editor keeps this element's
            ' stroke settings for later calls.
            SetStyles(cStyle, Editor.GraphicProperties)
            If cStyle.Visibility = "visible" And cStyle.Stroke <> "none" Then
                Editor.DrawLine(New Windows.Point(x1, y1), New Windows.Point(x2, y2))
            End If

        Catch ex As Exception
            ErrMessage = ex.ToString()
            Exit Sub
        End Try
    End Sub

    '*-*********************************************************************************************************************
    '*-*  name: wPath()
    '*-*  
    '*-*  return:  none
    '*-*  
    '*-*  date: 200105
    '*-********************************************************************************************************************** 
    Public Sub wPath(ByVal Editor As Telerik.Windows.Documents.Fixed.Model.Editing.FixedContentEditor, cElement As System.Xml.XmlElement, ByRef cStyle As StyleDef)
        ' Parses the d attribute into straight-line polylines and draws each one with wPathDraw.
        ' Characters are collected into s until a command letter arrives, and that letter then
        ' closes the text that belongs to the previous command (lastkey). For 'M10 20 30 40L50
        ' 60z' the points become (10,20), (30,40), (50,60) and, on the trailing '/', the closing
        ' copy (10,20).
        Dim ch As String
        Dim lastCh As String = ""
        Dim lastkey As Integer = 0
        Dim s As String = ""
        Dim lastS As String = ""
        Dim i As Integer
        Dim l As Integer
        Dim pString As Integer
        ' Fixed buffer of 50001 points shared by all subpaths of this element; np counts the
        ' entries in use and starts at 1, so p(0) is the first point.
        Dim p(50000) As Drawing.PointF
        Dim np As Integer = 1
        Dim A(50000) As String

        Dim pathStr As String = cElement.GetAttribute("d")

        Try
            '  Append last Char
            pathStr = Trim(pathStr) & "/"

            ' The '/' appended just above acts as a final command, so the text of the last real
            ' command is processed inside the loop.
            i = 0
            l = pathStr.Length
            Do While i < l
                ch = pathStr.Chars(i)
                ' These string comparisons follow Option Compare Text and are case-insensitive, so
                ' H, V and c also end a segment, whereas lastkey compares character codes exactly;
                ' the text after such letters therefore adds no point.
                If ch = "M" Or ch = "m" Or ch = "L" Or ch = "l" Or ch = "h" Or ch = "v" Or ch = "C" Or ch = "z" Or ch = "Z" Or ch = "/" Then
                    '  Strore line 
                    s = Trim(s)
                    If lastkey = Asc("M") Then
                        ' A new M first draws the polyline collected so far and then restarts the
                        ' buffer; extra coordinate pairs after M become further points.
                        If np > 1 Then wPathDraw(Editor, cStyle, p, np)
                        np = 1      ' Reset new Point Array 
                        A = s.Split(" ")
                        p(np - 1).X = Val(A(0)) : p(np - 1).Y = Val(A(1))
                        If A.Length > 2 Then
                            For pString = 2 To A.Length - 1 Step 2
                                np += 1
                                p(np - 1).X = Val(A(pString)) : p(np - 1).Y = Val(A(pString + 1))
                            Next
                        End If

                        lastS = ""
                    ElseIf lastkey = Asc("m") Then

                    ElseIf lastkey = Asc("L") Then
                        ' L reads one absolute pair. The l, h and v branches add offsets to the
                        ' previous point; for example, 'l5 0' after (50,60) gives (55,60).
                        A = s.Split(" ")
                        np += 1
                        p(np - 1).X = Val(A(0)) : p(np - 1).Y = Val(A(1))

                    ElseIf lastkey = Asc("l") Then
                        A = s.Split(" ")
                        np += 1
                        p(np - 1).X = p(np - 2).X + Val(A(0)) : p(np - 1).Y = p(np - 2).Y + Val(A(1))

                    ElseIf lastkey = Asc("h") Then
                        A = s.Split(" ")
                        np += 1
                        p(np - 1).X = p(np - 2).X + Val(A(0)) : p(np - 1).Y = p(np - 2).Y

                    ElseIf lastkey = Asc("v") Then
                        A = s.Split(" ")
                        np += 1

                        p(np - 1).X = p(np - 2).X : p(np - 1).Y = p(np - 2).Y + Val(A(0))

                    ElseIf lastkey = Asc("C") Then
                        ' Bezier-Curve
                    ElseIf lastkey = Asc("z") Or Asc(ch) = Asc("Z") Then
                        ' Closing repeats the first point of the buffer as the last one.
                        np += 1
                        p(np - 1).X = p(0).X : p(np - 1).Y = p(0).Y
                    End If
                    lastCh = ch
                    lastkey = Asc(lastCh)
                    s = ""

                Else
                    ' Control characters and commas become spaces. Repeated or leading spaces are
                    ' dropped, and a space is put before a minus that follows another character,
                    ' so '50,50-11' becomes '50 50 -11'.
                    If Asc(ch) < &H20 Then ch = " "
                    If ch = "," Then ch = " "

                    '  Check for comma or space sequence in Path  
                    '  "50,50A10"
                    '  "50,50 A10"
                    '  "50 50A10"
                    If lastS = " " And ch = " " Then          ' "50 11"
                    ElseIf lastS = "" And ch = " " Then       '  "50 11"
                    ElseIf lastS <> " " And ch = "-" Then     '  "50-11"
                        s &= " " & ch : lastS = ch
                    Else
                        s &= ch : lastS = ch
                    End If
                End If
                i += 1
            Loop
            '  draw the Path
            wPathDraw(Editor, cStyle, p, np)

        Catch ex As Exception
            ErrMessage = ex.ToString()
            Exit Sub

        End Try
    End Sub

    ''' <summary>
    ''' Turns np points into one PathFigure of straight segments and draws it through the editor, so
    ''' the current Position maps the points. Fewer than two points draw nothing. The bounding box
    ''' of the points is the area wPattern tiles when a pattern fill is set.
    ''' </summary>
    Public Sub wPathDraw(ByVal Editor As Telerik.Windows.Documents.Fixed.Model.Editing.FixedContentEditor, cStyle As StyleDef, ByRef p() As System.Drawing.PointF, ByRef np As Integer)
        Dim rp As Windows.Rect

        Try
            '  draw Graphics Path
            Dim myPath As New Telerik.Windows.Documents.Fixed.Model.Graphics.PathGeometry()
            Dim pFigure As PathFigure = myPath.Figures.AddPathFigure()

            If np < 2 Then Exit Sub

            SetStyles(cStyle, Editor.GraphicProperties)

            ' The extremes start at plus or minus 9e9 so that the first point sets them.
            Dim Xmin As Double = 9000000000.0#
            Dim Xmax As Double = -9000000000.0#
            Dim Ymin As Double = 9000000000.0#
            Dim Ymax As Double = -9000000000.0#
            Dim i As Integer

            '  Close the Figure(Path) if filled/fillen ???
            If cStyle.Fill <> "none" Then pFigure.IsClosed = True

            For i = 0 To np - 1
                If i = 0 Then
                    pFigure.StartPoint = New Windows.Point(p(i).X, p(i).Y)
                Else
                    pFigure.Segments.AddLineSegment(New Windows.Point(p(i).X, p(i).Y))
                End If
                If p(i).X < Xmin Then Xmin = p(i).X
                If p(i).X > Xmax Then Xmax = p(i).X
                If p(i).Y < Ymin Then Ymin = p(i).Y
                If p(i).Y > Ymax Then Ymax = p(i).Y
            Next

            '  Only draw Line, not background
            If cStyle.Visibility = "visible" Then
                ' Points (10,20), (30,40) and (50,60), for example, give a box at X 10, Y 20 with
                ' width 40 and height 40.
                rp.X = Xmin
                rp.Y = Ymin
                rp.Width = Xmax - Xmin
                rp.Height = Ymax - Ymin

                If cStyle.Pattern <> "" Then
                    ' Pattern tiles are drawn before the path itself, inside a clip of the
                    ' bounding box.
                    wPattern(Editor, cStyle, rp)
                    cStyle.Fill = "none"
                End If

                Try
                    Editor.DrawPath(myPath)

                Catch ex As Exception
                    ErrMessage = ex.ToString()
                End Try
            End If

        Catch ex As Exception
            ErrMessage = ex.ToString()
            Exit Sub
        End Try
    End Sub


    '*-*********************************************************************************************************************
    '*-*  name: wRect()
    '*-*  
    '*-*  return:  none
    '*-*  
    '*-*  date: 200105
    '*-********************************************************************************************************************** 
    Public Sub wRect(ByVal Editor As Telerik.Windows.Documents.Fixed.Model.Editing.FixedContentEditor, cElement As System.Xml.XmlElement, ByRef cStyle As StyleDef)
        ' Draws an axis-aligned rectangle in user units. It requires visible visibility, positive
        ' width and height, and X and Y within -10000..10000. A pattern fill is tiled first and
        ' Fill is then set to none so that only the outline follows; because cStyle is ByRef, the
        ' caller sees that Fill change.
        Dim x As Single = GetDbl(cElement.GetAttribute("x"), 0)
        Dim y As Single = GetDbl(cElement.GetAttribute("y"), 0)
        Dim w As Single = GetDbl(cElement.GetAttribute("width"), 0)
        Dim h As Single = GetDbl(cElement.GetAttribute("height"), 0)
        Dim r As Windows.Rect = New Windows.Rect

        Try
            '  draw Rectangles, if set and if not translated to normal Path-Element

            If cStyle.Visibility = "visible" And w > 0 And h > 0 Then
                r.X = x
                r.Y = y
                r.Width = w
                r.Height = h
                If r.Width <= 0 Or r.Height <= 0 Then Exit Sub
                If r.X < -10000 Or r.X > 10000 Then Exit Sub
                If r.Y < -10000 Or r.Y > 10000 Then Exit Sub

                If cStyle.Pattern <> "" Then
                    wPattern(Editor, cStyle, r)
                    cStyle.Fill = "none"
                End If

                SetStyles(cStyle, Editor.GraphicProperties)
                ' With both stroke and fill set to none there is nothing to draw.
                If cStyle.Stroke <> "none" Or cStyle.Fill <> "none" Then
                    Editor.DrawRectangle(r)
                End If
            End If

        Catch ex As Exception
            ErrMessage = ex.ToString()
            Exit Sub
        End Try
    End Sub

    '*-*********************************************************************************************************************
    '*-*  name: wCircle()
    '*-*  
    '*-*  return:  none
    '*-*  
    '*-*  date: 200105
    '*-********************************************************************************************************************** 
    Public Sub wCircle(ByVal Editor As Telerik.Windows.Documents.Fixed.Model.Editing.FixedContentEditor, cElement As System.Xml.XmlElement, ByVal cStyle As StyleDef)
        ' Draws a circle of radius r about (cx, cy) whenever visibility is visible; whether it is
        ' outlined or filled comes only from what SetStyles wrote to GraphicProperties.
        Dim x As Single = GetDbl(cElement.GetAttribute("cx"), 0)
        Dim y As Single = GetDbl(cElement.GetAttribute("cy"), 0)
        Dim r As Single = GetDbl(cElement.GetAttribute("r"), 0)

        Try
            SetStyles(cStyle, Editor.GraphicProperties)
            If cStyle.Visibility = "visible" Then Editor.DrawCircle(New Windows.Point(x, y), r)

        Catch ex As Exception
            ErrMessage = ex.ToString()
            Exit Sub
        End Try
    End Sub

    '*-*********************************************************************************************************************
    '*-*  name: wSymbol()
    '*-*  
    '*-*  return:  none
    '*-*  
    '*-*  date: 200105
    '*-********************************************************************************************************************** 
    Public Sub wSymbol(ByVal Editor As Telerik.Windows.Documents.Fixed.Model.Editing.FixedContentEditor, ByRef Id As String, cStyle As StyleDef)
        Try


        Catch ex As Exception
            ErrMessage = ex.ToString()
            Exit Sub
        End Try
    End Sub

    '*-*********************************************************************************************************************
    '*-*  name: wImage()
    '*-*  
    '*-*  return:  none
    '*-*  
    '*-*  date: 200105
    '*-********************************************************************************************************************** 
    Public Sub wImage(ByVal Editor As Telerik.Windows.Documents.Fixed.Model.Editing.FixedContentEditor, cElement As System.Xml.XmlElement, cStyle As StyleDef)
        ' Loads an image from an embedded data URI or from a file relative to the SVG, works out
        ' its size from width and height, records its bounds when cA.active is set, and draws it
        ' at (x, y) through the editor as a JPEG stream.
        Dim img As Drawing.Image
        Dim imgPath As Drawing.Drawing2D.GraphicsPath = New Drawing.Drawing2D.GraphicsPath()
        Dim r As Drawing.RectangleF

        Dim x As Single = GetDbl(cElement.GetAttribute("x"), 0)
        Dim y As Single = GetDbl(cElement.GetAttribute("y"), 0)
        Dim w As Single = GetDbl(cElement.GetAttribute("width"), 0)
        Dim h As Single = GetDbl(cElement.GetAttribute("height"), 0)
        Dim href As String = cElement.GetAttribute("href")

        '  try different style definition
        If href = "" Then href = cElement.GetAttribute("xlink:href")

        Try
            ' An href that begins with exactly data:image/png;base64; (with a semicolon, 22
            ' characters) has its payload taken from character 23 on. Payloads shorter than 10
            ' characters draw nothing.
            If Mid(href, 1, 22) = "data:image/png;base64;" Then
                Dim SourceBase64 As String = Mid(href, 23)
                If SourceBase64.Length < 10 Then Exit Sub
                img = ImageFromBase64String(SourceBase64)

            ElseIf Mid(href, 1, 5) = "data:" Then
                ' Other data: URIs are split on ';' and the third field is decoded, so the href
                ' needs at least two semicolons.
                Dim SourceBase64() As String = href.Split(";")
                Dim SourceBase64v As String = SourceBase64(2)
                If SourceBase64v.Length < 10 Then Exit Sub
                img = ImageFromBase64String(SourceBase64v)
            Else
                '  Relative Path
                Dim path As String = ""
                Dim pathw As String = ""
                ' The loop walks FileName one backslash at a time: path collects the folder of the
                ' SVG and pathw the folder above it. For C:\a\b\c.svg, pathw ends as C:\a\, and
                ' that is what change receives for '..' in href.
                Dim SourcePath As String = FileName
                Dim Found As Integer = InStr(SourcePath, "\", CompareMethod.Text)
                Do While Found > 0
                    pathw = path
                    path &= Mid(SourcePath, 1, Found)
                    SourcePath = Mid(SourcePath, Found + 1)
                    Found = InStr(SourcePath, "\", CompareMethod.Text)
                Loop
                change(href, "/", "\")
                change(href, "..", pathw)
                change(href, "\\", "\")

                If IsNothing(href) OrElse href = "" Then Exit Sub
                img = Drawing.Image.FromFile(href)
            End If

            '  Set Styles
            r.X = x : r.Y = y
            ' Negative width and height use a tenth of the pixel size, and one negative side is
            ' derived from the other to keep the aspect ratio. For a 400 x 300 image with width 80
            ' and height -1, the height becomes 80 * 300 / 400 = 60. Missing attributes read as 0
            ' and fall through to the last branch unchanged.
            If w < 0.0 And h < 0.0 Then
                r.Width = img.Width / 10
                r.Height = img.Height / 10

            ElseIf w > 0.0 And h < 0.0 Then
                r.Width = w
                r.Height = w * img.Height / img.Width

            ElseIf w < 0.0 And h > 0.0 Then
                r.Width = h * img.Width / img.Height
                r.Height = h

            Else
                r.Width = w
                r.Height = h
            End If

            '  Define graphics path for Anchor
            If cA.active Then
                ' The anchor area is the image rectangle in user units.
                imgPath.AddRectangle(r)
                cA.rect = imgPath.GetBounds
            End If

            '  draw it, if not a DEF
            If cStyle.Visibility = "visible" Then
                Dim memStream = New System.IO.MemoryStream()
                ' The image is re-encoded as JPEG into memory, and the stream is rewound to 0 so
                ' that DrawImage reads it from the start.
                img.Save(memStream, Drawing.Imaging.ImageFormat.Jpeg)
                memStream.Position = 0
                Dim gMatrix As System.Windows.Media.Matrix = Editor.Position.Matrix

                ' Translating by the top-left corner places the image, and the opposite
                ' translation afterwards puts the position back for later elements.
                gMatrix.TranslatePrepend(r.Left, r.Top)
                Editor.Position = New MatrixPosition(gMatrix)
                Editor.DrawImage(memStream, New Windows.Size(r.Width, r.Height))

                gMatrix.TranslatePrepend(-1 * r.Left, -1 * r.Top)
                Editor.Position = New MatrixPosition(gMatrix)
            End If

        Catch ex As Exception
            ErrMessage = ex.ToString()
            Exit Sub
        End Try
    End Sub


    '*-*********************************************************************************************************************
    '*-*  name: wText()
    '*-*  
    '*-*  return:  none
    '*-*  
    '*-*  date: 200105
    '*-********************************************************************************************************************** 
    Public Sub wText(ByVal Editor As Telerik.Windows.Documents.Fixed.Model.Editing.FixedContentEditor, cElement As System.Xml.XmlElement, ByRef cStyle As StyleDef)
        ' Draws the value of the first child node as one or more lines. It sets font and colors
        ' through SetStyles, wraps at break characters when the measured width exceeds maxwidth,
        ' shifts each line for text-anchor, and draws it at (x + dx, y + dy), moving 3 units down
        ' per line. Nothing is drawn when visibility is not visible, when the text is empty, or
        ' when the element has an onload attribute.
        Dim layoutInfo As System.Windows.Size
        Dim layoutSize As System.Windows.Size
        Dim xx As Double
        Dim yy As Double

        Dim x As Single = GetDbl(cElement.GetAttribute("x"), 0)
        Dim y As Single = GetDbl(cElement.GetAttribute("y"), 0)
        Dim dx As Single = GetDbl(cElement.GetAttribute("dx"), 0)
        Dim dy As Single = GetDbl(cElement.GetAttribute("dy"), 0)
        Dim ddx As Single = 0.0
        Dim ddy As Single = 0.0
        ' maxwidth and maxheight fall back to 99999, which leaves ordinary text on one line.
        Dim maxwidth As Single = GetDbl(cElement.GetAttribute("maxwidth"), 99999)
        Dim maxheight As Single = GetDbl(cElement.GetAttribute("maxheight"), 99999)
        Dim onLoad As String = cElement.GetAttribute("onload")      ' for TestOnLoad


        Try
            '  Get Content
            Dim lText As String
            If cElement.HasChildNodes Then
                lText = cElement.ChildNodes(0).Value
            Else
                lText = ""
            End If

            Dim gMatrix As System.Windows.Media.Matrix = Editor.Position.Matrix

            '  Get and Set Styles for Text
            SetStyles(cStyle, Editor.GraphicProperties, Editor.TextProperties)

            '  draw only if visible
            If cStyle.Visibility = "visible" Then

                '  draw text
                Dim mText As String = lText
                ' Replaces lt; and gt; fragments with < and >.
                change(mText, "lt;", "<")
                change(mText, "gt;", ">")

                '  Draw the Text
                If mText <> "" Then
                    Dim xp As Single = x + dx
                    Dim yp As Single = y + dy
                    Dim line As Block = New Block()  ' Telerik.Windows.Documents.Fixed.Model.Editing.Block 
                    Dim lnr As Single = 0

                    '  wrap text into Lines of maxwidth
                    Do While mText <> ""
                        Dim s As String = mText
                        Dim sr As String = ""

                        line.Clear()
                        Dim cFont As FontBase = Nothing
                        ' The font is built the same way as in the three-argument SetStyles, but
                        ' it is set on the Block used for measuring.
                        Dim cFontFamily As System.Windows.Media.FontFamily = New Windows.Media.FontFamily(cStyle.FontFamily)
                        Dim cFontItalic As Windows.FontStyle
                        Dim cFontBold As Windows.FontWeight
                        If cStyle.FontStyle = "Italic" Then
                            cFontItalic = Windows.FontStyles.Italic
                        Else
                            cFontItalic = Windows.FontStyles.Normal
                        End If
                        If cStyle.FontWeight = "Bold" Then
                            cFontBold = Windows.FontWeights.Bold
                        Else
                            cFontBold = Windows.FontWeights.Regular
                        End If

                        FontsRepository.TryCreateFont(cFontFamily, cFontItalic, cFontBold, cFont)

                        line.TextProperties.Font = cFont
                        line.TextProperties.FontSize = Val(cStyle.FontSizeValue)

                        '  Text with Underline
                        If InStr(cStyle.TextDecoration, "underline", CompareMethod.Text) > 0 Then
                            Using line.TextProperties.Save()
                                line.TextProperties.UnderlinePattern = Telerik.Windows.Documents.Fixed.Model.Editing.Flow.UnderlinePattern.Single
                                line.InsertText(s)
                            End Using

                        Else            '  Text without Underline
                            line.InsertText(s)
                        End If

                        ' Measure returns the width in page units, which is compared with maxwidth
                        ' to decide whether to wrap.
                        layoutInfo = line.Measure()

                        '  find next line feed
                        Dim leng As Integer = mText.Length - 1
                        Dim Ix As Integer
                        '  Test if word must be divided
                        Do While layoutInfo.Width > maxwidth
                            Dim gefunden As Boolean = False
                            For Ix = leng To 1 Step -1
                                If InStr(" ,;:/-", Mid(mText, Ix, 1), CompareMethod.Text) > 0 Then
                                    s = Mid(mText, 1, Ix)
                                    sr = Mid(mText, Ix + 1)
                                    leng = Ix - 1
                                    gefunden = True
                                    Exit For
                                End If
                            Next

                            '  check for WordWrap
                            line.Clear()
                            line.InsertText(s)
                            layoutInfo = line.Measure()
                            ' After a wrap the width is converted to millimetres and reduced by
                            ' 0.9; for example, 378 units give 378 * 25.4 / 96 * 0.9 = 90.0. The
                            ' height is set to the font size for the baseline shift.
                            layoutInfo.Width = layoutInfo.Width * 25.4 / 96 * 0.9
                            layoutInfo.Height = Val(cStyle.FontSizeValue)
                            If gefunden Then
                            Else
                                Exit Do
                            End If
                        Loop

                        mText = sr
                        ' start or no anchor keeps xp; middle shifts the line left by half its
                        ' width, and end by the full width.
                        If cStyle.TextAnchor = "" Or cStyle.TextAnchor = "start" Then
                        ElseIf cStyle.TextAnchor = "middle" Then
                            xp = xp - 0.5 * layoutInfo.Width + 1.0 * lnr
                        ElseIf cStyle.TextAnchor = "end" Then
                            xp = xp - layoutInfo.Width + 2.0 * lnr
                        End If

                        '  draw Text für TextonLoad
                        If onLoad = "" Then
                            Try
                                xx = xp - lnr
                                ' BaselineShiftValue scales the line height, and positive values
                                ' move the baseline up.
                                yy = yp - cStyle.BaselineShiftValue * layoutInfo.Height     ' get right Baseline
                                ' The translation is prepended so the text lands at (xx, yy) in
                                ' user units, and it is undone after drawing.
                                gMatrix.TranslatePrepend(xx, yy)
                                Editor.Position = New MatrixPosition(gMatrix)
                                Editor.DrawText(s)
                                gMatrix.TranslatePrepend(-1 * xx, -1 * yy)
                                Editor.Position = New MatrixPosition(gMatrix)

                            Catch ex As Exception
                                ErrMessage = ex.ToString()
                                Exit Sub
                            End Try
                        End If

                        ' The next line is drawn 3 user units lower.
                        yp += 3


                    Loop
                End If
            End If

        Catch ex As Exception
            ErrMessage = ex.ToString()
            Exit Sub
        End Try
    End Sub

    '*-*********************************************************************************************************************
    '*-*  name: wUse()
    '*-*  
    '*-*  return:  none
    '*-*  
    '*-*  date: 200105
    '*-********************************************************************************************************************** 
    Public Sub wUse(ByVal Editor As Telerik.Windows.Documents.Fixed.Model.Editing.FixedContentEditor, cElement As System.Xml.XmlElement, cStyle As StyleDef)
        ' Draws the element that a use element refers to. The first character of xlink:href is
        ' dropped, so '#sym1' means id sym1, which is searched for under the first defs element.
        ' pId and pElement, shared with wPattern, keep the last lookup, so repeating the same href
        ' reuses pElement without searching.
        Dim x As Single = GetDbl(cElement.GetAttribute("x"), 0)
        Dim y As Single = GetDbl(cElement.GetAttribute("y"), 0)
        Dim href As String = Mid(cElement.GetAttribute("xlink:href"), 2)
        Dim cDesc As String = cElement.GetAttribute("desc")

        Try
            If href = "" Then
                Exit Sub
            End If

            '  darf nicht umsortiert werden, da solange der Pointer stimmen muss bis der Element-Teil erstellt ist
            If href = pId Then
            Else
                pId = href
                Dim fElement As System.Xml.XmlElement = GetElementByName("defs")
                If IsNothing(fElement) Then
                    ' A drawing without defs clears the cached element, so the next use with the
                    ' same href also finds nothing.
                    pElement = Nothing
                    Exit Sub
                End If

                pElement = GetElementById(fElement, href)
            End If

            If IsNothing(pElement) Then
                Exit Sub
            Else
                ' The referenced element is rendered with an empty parent id under the current
                ' position and style.
                wNode(Editor, "", pElement, cStyle)        '  danach den referenzierten Teil
            End If

        Catch ex As Exception
            ErrMessage = ex.ToString()
            Exit Sub
        End Try
    End Sub

    '*-*********************************************************************************************************************
    '*-*  name: wPattern()
    '*-*  
    '*-*  return:  none
    '*-*  
    '*-*  date: 200105
    '*-********************************************************************************************************************** 
    Public Sub wPattern(ByVal Editor As Telerik.Windows.Documents.Fixed.Model.Editing.FixedContentEditor, cStyle As StyleDef, cR As Windows.Rect)
        ' Fills rectangle cR with copies of the pattern element named in cStyle.Pattern. It clips
        ' to cR mapped into page coordinates, then translates to each tile origin on a grid of the
        ' pattern's width and height and renders the pattern element through wNode. Fill and
        ' Pattern are cleared before tiling, so rendering the tiles neither fills nor starts
        ' another pattern.
        Dim myPath As New Telerik.Windows.Documents.Fixed.Model.Graphics.PathGeometry()
        Dim pFigure As PathFigure = myPath.Figures.AddPathFigure()
        Dim r As Windows.Rect = Nothing
        Dim x, y, xx, yy As Double
        Dim c As System.Windows.Media.Matrix = Editor.Position.Matrix

        Try
            ' Reuses the element cached by wUse or an earlier call when the id matches; otherwise
            ' it looks the element up and caches it.
            If cStyle.Pattern = pId AndAlso Not IsNothing(pElement) Then
                '   
            Else
                pElement = GetElementById(cStyle.Pattern)
                If IsNothing(pElement) Then Exit Sub
                pId = cStyle.Pattern
            End If

            r.X = GetDbl(pElement.GetAttribute("x"), 0)
            r.Y = GetDbl(pElement.GetAttribute("y"), 0)
            r.Width = GetDbl(pElement.GetAttribute("width"), 0)
            r.Height = GetDbl(pElement.GetAttribute("height"), 0)

            pFigure.StartPoint = Editor.Position.Matrix.Transform(New Windows.Point(cR.X, cR.Y))
            pFigure.Segments.AddLineSegment(Editor.Position.Matrix.Transform(New Windows.Point(cR.X + cR.Width, cR.Y)))
            pFigure.Segments.AddLineSegment(Editor.Position.Matrix.Transform(New Windows.Point(cR.X + cR.Width, cR.Y + cR.Height)))
            pFigure.Segments.AddLineSegment(Editor.Position.Matrix.Transform(New Windows.Point(cR.X, cR.Y + cR.Height)))
            pFigure.Segments.AddLineSegment(Editor.Position.Matrix.Transform(New Windows.Point(cR.X, cR.Y)))

            ' A tile of zero or negative size returns before any clip is pushed, so no PopClipping
            ' is owed.
            If r.Width <= 0 Or r.Height <= 0 Then
                Exit Sub
            End If

            Editor.PushClipping(myPath)

            cStyle.Fill = "none"        ' Reset Fill for rectangles 
            cStyle.Pattern = ""         ' Reset call of pattern routine

            '  calculate x start point
            r.X = cR.Left
            ' r.X was just set to cR.Left, so the columns start at the left edge of cR.
            If r.X >= cR.Left Then
                x = r.X
                Do While x - r.Width >= cR.Left
                    x -= r.Width
                Loop
            End If
            If r.X < cR.Left Then
                x = r.X
                Do While x + r.Width <= cR.Left
                    x += r.Width
                Loop
            End If

            ' Rows start from the pattern's own y. A y greater than or equal to cR.Top is moved up
            ' in tile heights until it is no longer below the top; for example, y 25 with height
            ' 10 and top 20 gives 15. The clip hides the part above cR.
            If r.Y >= cR.Top Then
                y = r.Y
                Do While y > cR.Top
                    y -= r.Height
                Loop
            End If
            If r.Y < cR.Top Then
                y = r.Y
                Do While y + r.Width < cR.Top - r.Height
                    y += r.Height
                Loop
            End If

            '  run over all colums and rows
            xx = x
            ' For cR at (10,20) of size 30 x 25, with 10 x 10 tiles and rows starting at y 15,
            ' columns 10, 20, 30 and rows 15, 25, 35 give nine tiles.
            Do While xx < cR.Right
                yy = y
                Do While yy < cR.Bottom
                    ' The prepend followed by the opposite prepend leaves c as it was for the next
                    ' tile.
                    c.TranslatePrepend(xx, yy)
                    Editor.Position = New MatrixPosition(c)
                    wNode(Editor, "", pElement, cStyle)
                    c.TranslatePrepend(-1 * xx, -1 * yy)
                    Editor.Position = New MatrixPosition(c)
                    yy += r.Height
                Loop
                xx += r.Width
            Loop

            ' Matches the PushClipping above.
            Editor.PopClipping()

        Catch ex As Exception
            ErrMessage = ex.ToString
            Exit Sub
        End Try

    End Sub


#Region "PDF-Tools"

    '*-*********************************************************************************************************************
    '*-*  name: SetStyles()
    '*-*  
    '*-*  return:  none
    '*-*  
    '*-*  date: 200105
    '*-********************************************************************************************************************** 
    Public Sub SetStyles(ByRef cStyle As StyleDef, GraphicProperties As GraphicProperties)
        ' Copies a StyleDef into GraphicProperties: stroke on or off and its color, thickness,
        ' round joins, a dash setting, and fill on or off with color and alpha. These properties
        ' live on the editor, so values not set here, such as IsFilled for url() fills, keep
        ' whatever an earlier element left.
        Dim cColor As Drawing.Color
        Dim i As Integer
        Dim alpha As Integer
        Dim DashArray As System.Collections.Generic.IEnumerable(Of Double) = {0.5, 0.5}
        Dim sd(20) As String        ' StrokeDashArray

        Try

            ' Stroke colors come from GetRGB for rgb(...) values and from ColorTranslator.FromHtml
            ' otherwise, which accepts #rrggbb and named colors; both pass through CheckColor
            ' before use.
            If cStyle.Stroke = "none" Then
                '  No border
                GraphicProperties.IsStroked = False
            ElseIf InStr(cStyle.Stroke, "rgb", CompareMethod.Text) > 0 Then
                cColor = GetRGB(cStyle.Stroke)
                GraphicProperties.IsStroked = True
            Else
                cColor = Drawing.ColorTranslator.FromHtml(cStyle.Stroke)
                GraphicProperties.IsStroked = True
            End If
            CheckColor(cColor)
            GraphicProperties.StrokeColor = New RgbColor(cColor.A, cColor.R, cColor.G, cColor.B)

            '  Stroke Width
            If Val(cStyle.Strokewidth) < 1 Then
                ' Widths below 1 are thinned by 0.7, so 0.5 becomes 0.35; widths of 1 and above
                ' are used unchanged.
                GraphicProperties.StrokeThickness = Val(cStyle.Strokewidth) * 0.7
            Else
                GraphicProperties.StrokeThickness = Val(cStyle.Strokewidth)
            End If

            GraphicProperties.StrokeLineJoin = Telerik.Windows.Documents.Fixed.Model.Graphics.LineJoin.Round

            '  Strokearrays
            If cStyle.StrokeDashArray <> "" Then
                ' Any non-empty dash array results in the fixed pattern 0.5, 0.5 from DashArray,
                ' and the split values only set i. An empty dash array resets to a solid line.
                sd = cStyle.StrokeDashArray.Split(" ")
                i = sd.Length
                If i = 1 Or i = 3 Or i = 5 Or i = 7 Then i += 1
                GraphicProperties.StrokeDashArray = DashArray
            Else
                GraphicProperties.StrokeDashArray = Nothing    '  Restore default 
            End If

            '  Fill for Fonts
            If cStyle.Fill = "none" Then
                GraphicProperties.IsFilled = False
            ElseIf InStr(cStyle.Fill, "rgb", CompareMethod.Text) <> 0 Then
                GraphicProperties.IsFilled = True
                cColor = GetRGB(cStyle.Fill)                ' Translate RGB to Color
                CheckColor(cColor)
                ' An opacity of none gives an opaque three-argument color. Otherwise alpha is
                ' opacity * 255, converted to Integer with banker's rounding, so 0.5 gives 127.5,
                ' which is stored as 128.
                If cStyle.Opacity = "none" Then
                    alpha = 0
                    GraphicProperties.FillColor = New RgbColor(cColor.R, cColor.G, cColor.B)
                Else
                    alpha = Val(cStyle.Opacity) * 255
                    GraphicProperties.FillColor = New RgbColor(alpha, cColor.R, cColor.G, cColor.B)
                End If
            ElseIf InStr(cStyle.Fill, "url(", CompareMethod.Text) <> 0 Then

            Else
                ' Web colors get half the alpha of rgb fills: opacity 1 gives 255 * 0.5 = 127.5,
                ' which is stored as 128.
                GraphicProperties.IsFilled = True
                cColor = Drawing.ColorTranslator.FromHtml(cStyle.Fill)  ' should be a Webcolor 
                CheckColor(cColor)
                If cStyle.Opacity = "none" Then
                    alpha = 0
                    GraphicProperties.FillColor = New RgbColor(cColor.R, cColor.G, cColor.B)
                Else
                    alpha = Val(cStyle.Opacity) * 255 * 0.5
                    GraphicProperties.FillColor = New RgbColor(alpha, cColor.R, cColor.G, cColor.B)
                End If
            End If


        Catch ex As Exception
            ErrMessage = ex.ToString()
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Applies the graphic settings and then the font: the family comes from FontFamily, italic
    ''' only for FontStyle Italic and bold only for FontWeight Bold (compared case-insensitively
    ''' under Option Compare Text), and the size from FontSizeValue through Val. If TryCreateFont
    ''' fails, cFont stays Nothing and that is what gets assigned.
    ''' </summary>
    Public Sub SetStyles(ByRef cStyle As StyleDef, GraphicProperties As GraphicProperties, TextProperties As TextProperties)
        Try
            SetStyles(cStyle, GraphicProperties)

            Dim cFont As FontBase = Nothing
            Dim cFontFamily As System.Windows.Media.FontFamily = New Windows.Media.FontFamily(cStyle.FontFamily)
            Dim cFontItalic As Windows.FontStyle
            Dim cFontBold As Windows.FontWeight
            If cStyle.FontStyle = "Italic" Then
                cFontItalic = Windows.FontStyles.Italic
            Else
                cFontItalic = Windows.FontStyles.Normal
            End If
            If cStyle.FontWeight = "Bold" Then
                cFontBold = Windows.FontWeights.Bold
            Else
                cFontBold = Windows.FontWeights.Regular
            End If
            FontsRepository.TryCreateFont(cFontFamily, cFontItalic, cFontBold, cFont)
            TextProperties.Font = cFont
            TextProperties.FontSize = Val(cStyle.FontSizeValue)

        Catch ex As Exception
            ErrMessage = ex.ToString()
            Exit Sub
        End Try
    End Sub

#End Region

End Class
