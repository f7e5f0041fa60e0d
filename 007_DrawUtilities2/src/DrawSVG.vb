' Loads an SVG drawing into an XmlDocument and offers lookups and parsing helpers for drawing and
' hit-testing it. A constructor either loads the document from a file or takes one already built,
' then Read takes the page count, paper size and offsets from a top-level GeoGIS2005 or CalraVan
' node. The element searches walk the tree depth-first from the top-level svg, by point, by tag
' name or by id. SetVisibility writes the visibility attribute that the point search and GetStyles
' later honour. GetStyles merges inline and class styles into a caller-supplied StyleDef, and
' GetCSS must fill CssStrg first for class rules to apply. Option Compare Text makes the string =
' comparisons and default InStr calls here case-insensitive.
Option Compare Text
Imports Utilities
Imports DbUtilities
Imports System.Drawing.Drawing2D
Imports System.IO
Imports System.Xml
Imports System.Text
Imports System.Drawing.Imaging
Imports System.Windows.Forms


Public Class DrawSVG
    ''' <summary>
    ''' Held as Object so its msg label is reached late-bound; when it is Nothing, no status text is
    ''' shown.
    ''' </summary>
    Public ParentForm As Object
    Public Dev As System.Drawing.Graphics
    Public Doc As New System.Xml.XmlDocument
    Public FileName As String
    Public DbShort As String
    Public PSet As String
    ''' <summary>
    ''' Paper size and the x0, y0, dx, dy values below are set by Read, either from header
    ''' attributes or from its defaults.
    ''' </summary>
    Public PaperWidth As Single, PaperHeight As Single
    Public Scale As Single
    Public BlackAndWhite As Boolean
    ''' <summary>
    ''' Page is the page being shown, and SetPages makes only ids ending in "Page" plus this number
    ''' visible; Pages is the count read from the header.
    ''' </summary>
    Public Page As Integer
    Public Pages As Integer
    Public x0 As Single
    Public y0 As Single
    Public dx As Single
    Public dy As Single
    Public dx0 As Single
    Public dy0 As Single
    Public Layer As String
    Public PrintScale As Single
    Public FromPage As Integer
    Public ToPage As Integer
    Public cTrans As TransformDef
    Public cA As ADef
    Public pId As String
    Public pElement As XmlElement
    Public cLvl As Integer
    Public bDefs As Boolean
    Public nDefs As Integer
    Public bSymbol As Boolean
    Public bPattern As Boolean
    ''' <summary>
    ''' Text of the style element stored by GetCSS; GetStyles looks up class rules in it and skips
    ''' class styling while it is empty.
    ''' </summary>
    Public CssStrg As String
    Public ne As Long
    Public ni As Long
    Public Structure ADef
        Dim rect As RectangleF
        Dim id As String
        Dim title As String
        Dim href As String
        Dim active As Boolean
    End Structure
    ''' <summary>
    ''' Holds one element's resolved style; GetStyles takes it ByRef, so values the caller leaves in
    ''' it act as inherited defaults for properties the element does not set.
    ''' </summary>
    Public Structure StyleDef
        Dim Style As String
        Dim Stroke As String
        Dim Strokewidth As String
        Dim StrokeDashArray As String
        Dim Fill As String
        Dim Pattern As String
        Dim Opacity As String
        Dim FontSize As String
        Dim FontSizeValue As Single
        Dim FontFamily As String
        Dim FontStyle As String
        Dim FontWeight As String
        Dim TextDecoration As String
        Dim TextAnchor As String
        Dim Baseline As String
        Dim BaselineShift As String
        Dim BaselineShiftValue As Single
        Dim Visibility As String
        Dim ClipPath As String
        Dim ClipOn As Boolean
        Dim Layer As String
        Dim ColorNo As Single
    End Structure
    Public Structure TransformDef
        Dim a As Double
        Dim b As Double
        Dim c As Double
        Dim d As Double
        Dim e As Double
        Dim f As Double
        Dim angle As Double
        Dim cx As Double
        Dim cy As Double
        Dim tx As Double
        Dim ty As Double
        Dim xs As Double
        Dim ys As Double
        Dim skrewx As Double
        Dim skrewy As Double
    End Structure
    Public Structure ViewBoxDef
        Dim x As Double
        Dim y As Double
        Dim width As Double
        Dim height As Double
    End Structure
    Public Sub New()

    End Sub
    ''' <summary>
    ''' Shows a status message and calls DoEvents so the label repaints before the load; Doc.Load
    ''' raises on a missing or malformed file, and this constructor does not catch it.
    ''' </summary>
    Public Sub New(ByVal ParentForm As Object, ByVal FileName As String)
        Me.ParentForm = ParentForm
        If Not IsNothing(ParentForm) Then
            ParentForm.msg.Text = "Loading Drawing File ..."
            Application.DoEvents()
        End If
        Me.FileName = FileName
        Doc.Load(FileName)
        Read()
    End Sub
    ''' <summary>
    ''' Uses the supplied document without loading anything, but Read still runs so the header
    ''' settings are applied.
    ''' </summary>
    Public Sub New(ByVal ParentForm As Object, ByVal Doc As System.Xml.XmlDocument)
        If Not IsNothing(ParentForm) Then
            ParentForm.msg.Text = "Loading Drawing File ..."
            Application.DoEvents()
        End If
        Me.ParentForm = ParentForm
        Me.Doc = Doc
        Read()
    End Sub
    ''' <summary>
    ''' Defaults are assigned first so they hold when no header node exists. The header's inner text
    ''' carries attribute-style pairs, each overriding one setting. When the header is present but
    ''' lacks an attribute, the fallbacks differ from these defaults: a missing paperwidth gives 1
    ''' rather than 210, and a missing x0 gives 0 rather than 20. Val turns non-numeric text into 0.
    ''' </summary>
    Public Sub Read()
        Dim b As String
        Dim i As Integer
        Try
            Pages = 1
            PaperWidth = 210
            PaperHeight = 297
            x0 = 20
            y0 = 0
            dx = 0
            dy = 180
            ' Each matching top-level node is applied in order, so a later one overwrites an
            ' earlier one.
            For i = 0 To Doc.ChildNodes.Count - 1
                If Doc.ChildNodes(i).Name = "GeoGIS2005" Or Doc.ChildNodes(i).Name = "CalraVan" Then
                    b = Doc.ChildNodes(i).InnerText
                    DbShort = GetAttributevalue(b, "DBShort", "")
                    PSet = GetAttributevalue(b, "pset", "")
                    Me.Pages = Val(GetAttributevalue(b, "pages", "1"))
                    PaperWidth = Val(GetAttributevalue(b, "paperwidth", "1"))
                    PaperHeight = Val(GetAttributevalue(b, "paperheight", "1"))
                    x0 = Val(GetAttributevalue(b, "x0", "0"))
                    y0 = Val(GetAttributevalue(b, "y0", "0"))
                    dx = Val(GetAttributevalue(b, "dx", "0"))
                    dy = Val(GetAttributevalue(b, "dy", "180"))
                End If
            Next i
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Function Base64(ByVal Width As Single, ByVal Height As Single) As String
        Try
            Dim ms As New MemoryStream()
            Dim v As Byte() = ms.ToArray()
            Base64 = Convert.ToBase64String(v)
        Catch ex As Exception
            MsgBox(ex.ToString)
            Base64 = ""
        End Try
    End Function
    ''' <summary>
    ''' Saves the image in the given format to memory and returns its bytes as Base64 text;
    ''' ImageFromBase64String does the reverse.
    ''' </summary>
    Public Function ImageToBase64String(ByVal image As Image, ByVal imageFormat As ImageFormat) As Object
        Using ms As New MemoryStream()
            ' Convert Image to byte[]
            image.Save(ms, imageFormat)
            Dim imageBytes As Byte() = ms.ToArray()

            Dim base64String As String = Convert.ToBase64String(imageBytes)
            ms.Close()
            ' Return the byte[] as a Base64 string
            Return base64String
        End Using
    End Function
    ''' <summary>
    ''' Decodes the Base64 text and builds an Image from the bytes; Convert.FromBase64String raises
    ''' on text that is not valid Base64, and nothing here catches it.
    ''' </summary>
    Public Function ImageFromBase64String(ByVal base64 As String) As Object
        Using ms As New MemoryStream(Convert.FromBase64String(base64))

            ' Convert byte[] to Image
            Dim image As Image = Image.FromStream(ms)
            ms.Close()
            Return image
        End Using
    End Function
    ''' <summary>
    ''' Starts the hit test at the first top-level svg element, and the ByRef arguments return the
    ''' bounding box and the form settings gathered on the way to the hit. Returns Nothing when the
    ''' document has no svg root.
    ''' </summary>
    Public Function GetElementByPoint(ByVal p As PointF, ByRef Rect As RectangleF, ByRef FormPage As String, ByRef FormRelation As String, ByRef FormWhere As String) As XmlElement
        Dim e As Object
        Try
            GetElementByPoint = Nothing
            For Each e In Doc.ChildNodes
                If e.NodeType = 1 Then
                    If e.Name = "svg" Then
                        GetElementByPoint = GetElementByPoint(e, p, Rect, FormPage, FormRelation, FormWhere)
                        Exit For
                    End If
                End If
            Next e
        Catch ex As Exception
            MsgBox(ex.Message)
            GetElementByPoint = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Same search as the overload above for callers that need only the element and its box; the
    ''' form settings go into locals and are dropped.
    ''' </summary>
    Public Function GetElementByPoint(ByVal p As PointF, ByRef Rect As RectangleF) As XmlElement
        Dim e As Object
        Dim FormPage As String = ""
        Dim FormRelation As String = ""
        Dim FormWhere As String = ""
        Try
            GetElementByPoint = Nothing
            For Each e In Doc.ChildNodes
                If e.NodeType = 1 Then
                    If e.Name = "svg" Then
                        GetElementByPoint = GetElementByPoint(e, p, Rect, FormPage, FormRelation, FormWhere)
                        Exit For
                    End If
                End If
            Next e
        Catch ex As Exception
            MsgBox(ex.Message)
            GetElementByPoint = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Each element's box comes from its ex1, ey1, ex2, ey2 attributes, and a missing one defaults
    ''' to -999999, so without all four the box is degenerate or far off and misses normal points.
    ''' Rect.Contains excludes the right and bottom edges and is false for zero width or height. The
    ''' element's own box is tested before its children, so an enclosing element with a box is
    ''' returned instead of the children inside it.
    ''' </summary>
    Public Function GetElementByPoint(ByVal Element As XmlElement, ByVal p As PointF, ByRef Rect As RectangleF, ByRef FormPage As String, ByRef FormRelation As String, ByRef FormWhere As String) As XmlElement
        Dim e As Object, ex1 As Double, ey1 As Double, ex2 As Double, ey2 As Double, Visibility As String, c As XmlElement
        Dim qFormWhere As String
        Try
            Visibility = nz(Element.GetAttribute("visibility"), "visible") : ex1 = GetDbl(Element.GetAttribute("ex1"), -999999) : ey1 = GetDbl(Element.GetAttribute("ey1"), -999999) : ex2 = GetDbl(Element.GetAttribute("ex2"), -999999) : ey2 = GetDbl(Element.GetAttribute("ey2"), -999999)
            Rect.X = ex1 : Rect.Y = ey1 : Rect.Width = ex2 - ex1 : Rect.Height = ey2 - ey1
            ' FormPage and FormRelation keep the incoming value unless this element sets its own,
            ' so children inherit from their ancestors.
            FormPage = nz(Element.GetAttribute("formpage"), FormPage)
            FormRelation = nz(Element.GetAttribute("formrelation"), FormRelation)
            qFormWhere = Element.GetAttribute("formwhere")
            ' A formwhere starting with "and " extends the inherited clause, and any other text
            ' replaces it: parent "type=1" with child "and id=7" gives "type=1 and id=7".
            If qFormWhere <> "" Then
                qFormWhere = Trim(qFormWhere)
                If Mid(qFormWhere, 1, 4) = "and " Then
                    FormWhere = FormWhere & " " & qFormWhere
                Else
                    FormWhere = qFormWhere
                End If
            End If
            ' A hidden element is skipped together with its whole subtree.
            If Visibility = "hidden" Then
                GetElementByPoint = Nothing
            Else
                If Rect.Contains(p) Then
                    GetElementByPoint = Element
                Else
                    For Each e In Element.ChildNodes
                        If e.nodetype = 1 Then
                            ' The tag test is a case-insensitive substring check against the list,
                            ' so clipPath matches clippath.
                            If InStr("svg,g,rect,circle,text,path,use,pattern,clippath,defs,symbol,image", e.Name) > 0 Then
                                c = GetElementByPoint(e, p, Rect, FormPage, FormRelation, FormWhere)
                                If Not IsNothing(c) Then GetElementByPoint = c : Exit Function
                            End If
                        End If
                    Next e
                    ' No child was hit; Rect is left holding the last box examined.
                    GetElementByPoint = Nothing
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            GetElementByPoint = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Finds the first element, depth-first in document order, whose tag name equals Name, ignoring
    ''' case, and returns Nothing when none matches. Unlike the point search, this search does not
    ''' descend into image.
    ''' </summary>
    Public Function GetElementByName(ByVal Name As String) As XmlElement
        Dim e As Object, c As XmlElement
        Try
            For Each e In Doc.ChildNodes
                If e.nodetype = 1 Then
                    If InStr("svg,g,rect,circle,text,path,use,pattern,clippath,defs,symbol", e.Name) > 0 Then
                        c = GetElementByName(e, Name)
                        If Not IsNothing(c) Then GetElementByName = c : Exit Function
                    End If
                End If
            Next e
            GetElementByName = Nothing
        Catch ex As Exception
            MsgBox(ex.Message)
            GetElementByName = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Non-element children such as text nodes have names like #text that are not in the tag list,
    ''' so they are skipped without a node-type check.
    ''' </summary>
    Public Function GetElementByName(ByVal Element As XmlElement, ByVal Name As String) As XmlElement
        Dim e As Object, c As XmlElement
        Try
            If Name = Element.Name Then
                GetElementByName = Element : Exit Function
            Else
                For Each e In Element.ChildNodes
                    If InStr("svg,g,rect,circle,text,path,use,pattern,clippath,defs,symbol", e.name) > 0 Then
                        c = GetElementByName(e, Name)
                        If Not IsNothing(c) Then GetElementByName = c : Exit Function
                    End If
                Next e
                GetElementByName = Nothing
                Exit Function
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            GetElementByName = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Finds the first element, depth-first in document order, whose id attribute equals id under
    ''' text comparison; SetVisibility relies on it.
    ''' </summary>
    Public Function GetElementById(ByVal id As String) As XmlElement
        Dim e As Object, c As XmlElement
        Try
            For Each e In Doc.ChildNodes
                If e.nodetype = 1 Then
                    If InStr("svg,g,rect,circle,text,path,use,pattern,clippath,defs,symbol", e.Name) > 0 Then
                        c = GetElementById(e, id)
                        If Not IsNothing(c) Then GetElementById = c : Exit Function
                    End If
                End If
            Next e
            GetElementById = Nothing
        Catch ex As Exception
            MsgBox(ex.Message)
            GetElementById = Nothing
        End Try
    End Function
    Public Function GetElementById(ByVal Element As XmlElement, ByVal id As String) As XmlElement
        Dim e As Object, c As XmlElement, qId As String
        Try
            qId = Element.GetAttribute("id")
            If id = qId Then
                GetElementById = Element : Exit Function
            Else
                For Each e In Element.ChildNodes
                    If InStr("svg,g,rect,circle,text,path,use,pattern,clippath,defs,symbol", e.Name) > 0 Then
                        c = GetElementById(e, id)
                        If Not IsNothing(c) Then GetElementById = c : Exit Function
                    End If
                Next e
                GetElementById = Nothing
                Exit Function
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            GetElementById = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Blank or whitespace input returns the default v. Otherwise Val reads the leading number, so
    ''' "12.5mm" gives 12.5 and "abc" gives 0. Val always takes a period as the decimal separator,
    ''' whatever the culture.
    ''' </summary>
    Public Function GetDbl(ByVal x As String, ByVal v As Double) As Double
        Try
            x = Trim(x)
            If x = "" Then
                GetDbl = v
            Else
                GetDbl = Val(x)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            GetDbl = 0
        End Try
    End Function
    ''' <summary>
    ''' Writes the visibility attribute on the element with that id. "hidden" makes
    ''' GetElementByPoint skip the element and its subtree, and GetStyles reads it when styling the
    ''' element's children. Nothing happens when the id is not found.
    ''' </summary>
    Public Sub SetVisibility(ByVal Id As String, ByVal Visibility As String)
        Try
            Dim Element As XmlElement
            Element = GetElementById(Id)
            If Not IsNothing(Element) Then
                Element.SetAttribute("visibility", Visibility)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Visibility is resolved first: a hidden immediate parent forces hidden, and otherwise the
    ''' element's own attribute or the inherited value is used, with visible as the last default.
    ''' The root element's parent is the document, not an element, so the root takes the second
    ''' branch.
    ''' </summary>
    Public Sub GetStyles(ByVal cElement As XmlElement, ByRef cStyle As StyleDef)
        Dim i As Integer, j As Integer, n As Integer, k As Integer
        Dim ParentElement As XmlElement
        Dim cClass As String

        Try
            n = 0
            If TypeOf cElement.ParentNode Is XmlElement Then
                ParentElement = cElement.ParentNode
                If ParentElement.GetAttribute("visibility") = "hidden" Then
                    cStyle.Visibility = "hidden"
                Else
                    cStyle.Visibility = nz(cElement.GetAttribute("visibility"), cStyle.Visibility)
                    If cStyle.Visibility = "" Then cStyle.Visibility = "visible"
                End If
            Else
                cStyle.Visibility = nz(cElement.GetAttribute("visibility"), cStyle.Visibility)
                If cStyle.Visibility = "" Then cStyle.Visibility = "visible"
            End If
            cStyle.Style = cElement.GetAttribute("style")
            ' The layer name is inherited when absent, and then change is applied with each listed
            ' character and its replacement text.
            cStyle.Layer = nz(cElement.GetAttribute("layer"), cStyle.Layer)
            change(cStyle.Layer, "<", "-")
            change(cStyle.Layer, ">", "-")
            change(cStyle.Layer, "/", "-")
            change(cStyle.Layer, "\", "-")
            change(cStyle.Layer, ":", "-")
            change(cStyle.Layer, ";", "-")
            change(cStyle.Layer, "?", "-")
            change(cStyle.Layer, "*", "-")
            change(cStyle.Layer, "|", "-")
            change(cStyle.Layer, "=", "-")
            change(cStyle.Layer, ".", "_")
            change(cStyle.Layer, "‘", "")
            change(cStyle.Layer, Chr(34), "")
            change(cStyle.Layer, ",", "-")
            ' Runs at most twice: pass one reads the inline style, and pass two reads the class
            ' rule body. Each property falls back to its current value, so a class value overrides
            ' an inline one; inline stroke:red with a class rule of stroke:blue ends as blue.
            Do
                n = n + 1
                cStyle.Stroke = GetPropertyvalue(cStyle.Style, "stroke", cStyle.Stroke)
                cStyle.Strokewidth = GetPropertyvalue(cStyle.Style, "stroke-width", cStyle.Strokewidth)
                cStyle.StrokeDashArray = GetPropertyvalue(cStyle.Style, "stroke-dasharray", cStyle.StrokeDashArray)
                cStyle.Fill = GetPropertyvalue(cStyle.Style, "fill", cStyle.Fill)
                cStyle.Opacity = GetPropertyvalue(cStyle.Style, "opacity", cStyle.Opacity)
                cStyle.FontFamily = GetPropertyvalue(cStyle.Style, "font-family", cStyle.FontFamily)
                cStyle.FontSize = GetPropertyvalue(cStyle.Style, "font-size", cStyle.FontSize)
                cStyle.FontStyle = GetPropertyvalue(cStyle.Style, "font-style", cStyle.FontStyle)
                cStyle.FontWeight = GetPropertyvalue(cStyle.Style, "font-weight", cStyle.FontWeight)
                cStyle.TextDecoration = GetPropertyvalue(cStyle.Style, "text-decoration", cStyle.TextDecoration)
                cStyle.TextAnchor = GetPropertyvalue(cStyle.Style, "text-anchor", cStyle.TextAnchor)
                cStyle.Baseline = GetPropertyvalue(cStyle.Style, "baseline", cStyle.Baseline)
                cStyle.BaselineShift = GetPropertyvalue(cStyle.Style, "baseline-shift", cStyle.BaselineShift)
                ' Clip path falls back to empty rather than the current value, so it is never
                ' inherited, and on the second pass only a clip path set in the class rule
                ' remains.
                cStyle.ClipPath = GetPropertyvalue(cStyle.Style, "clip-path", "")
                cStyle.ColorNo = CSng(GetPropertyvalue(cStyle.Style, "colorno", cStyle.ColorNo))
                If cStyle.Stroke = "" Then cStyle.Stroke = "black"
                If cStyle.Strokewidth = "" Then cStyle.Strokewidth = "0.3"
                If cStyle.Fill = "" Then cStyle.Fill = "none"
                If cStyle.Opacity = "" Then cStyle.Opacity = "none"
                If cStyle.FontFamily = "" Then cStyle.FontFamily = "Verdana"
                If cStyle.FontSize = "" Then cStyle.FontSize = "10px"
                If cStyle.FontStyle = "" Then cStyle.FontStyle = "Normal"
                If cStyle.ClipPath = "" Then cStyle.ClipPath = "none"
                ' Only plain or px sizes yield a number: "12px" gives 12, while "12pt" is not
                ' numeric and gives 0.
                If IsNumeric(cStyle.FontSize.Replace("px", "")) Then
                    cStyle.FontSizeValue = Val(cStyle.FontSize.Replace("px", ""))
                Else
                    cStyle.FontSizeValue = 0
                End If
                ' Shift fractions: baseline 0.75, top 0, bottom 1, sub 0.55, super 0.95. A
                ' percentage adds its share of 0.75, so "20%" gives 0.75 + 0.2 × 0.75 = 0.9. Any
                ' other value keeps 0.75.
                cStyle.BaselineShiftValue = 0.75
                If cStyle.BaselineShift = "" Then
                    cStyle.BaselineShift = "baseline"
                ElseIf cStyle.BaselineShift = "baseline" Then
                ElseIf cStyle.BaselineShift = "top" Then
                    cStyle.BaselineShiftValue = 0
                ElseIf cStyle.BaselineShift = "bottom" Then
                    cStyle.BaselineShiftValue = 1 - 0
                ElseIf cStyle.BaselineShift = "sub" Then
                    cStyle.BaselineShiftValue = cStyle.BaselineShiftValue - 0.2
                ElseIf cStyle.BaselineShift = "super" Then
                    cStyle.BaselineShiftValue = cStyle.BaselineShiftValue + 0.2
                ElseIf InStr(cStyle.BaselineShift, "%", CompareMethod.Text) Then
                    cStyle.BaselineShiftValue = cStyle.BaselineShiftValue + (Val(Replace(cStyle.BaselineShift, "%", "")) / 100) * 0.75
                End If
                ' A url fill is reduced to the referenced id, so "url(#hatch)" leaves Pattern
                ' "hatch"; an empty reference turns the fill off.
                If Mid(cStyle.Fill, 1, 3) = "url" Then
                    cStyle.Pattern = Mid(cStyle.Fill, 4)
                    j = InStr(cStyle.Pattern, "(", CompareMethod.Text)
                    If j > 0 Then cStyle.Pattern = Mid(cStyle.Pattern, j + 1)
                    j = InStr(cStyle.Pattern, "#", CompareMethod.Text)
                    If j > 0 Then cStyle.Pattern = Mid(cStyle.Pattern, j + 1)
                    j = InStr(cStyle.Pattern, ")", CompareMethod.Text)
                    If j > 0 Then cStyle.Pattern = Trim(Mid(cStyle.Pattern, 1, j - 1))
                    If cStyle.Pattern = "" Then cStyle.Fill = "None"
                End If
                If n = 1 Then
                    ' The class rule is found at the first occurrence of "." plus the class name,
                    ' then the next pair of braces, and the text between them becomes the style
                    ' for pass two.
                    cClass = cElement.GetAttribute("class")
                    If cClass <> "" And CssStrg <> "" Then
                        k = InStr(CssStrg, "." & cClass, CompareMethod.Text)
                        j = InStr(k, CssStrg, "{", CompareMethod.Text)
                        k = InStr(j, CssStrg, "}", CompareMethod.Text)
                        cStyle.Style = Mid(CssStrg, j + 1, k - j - 1)
                    Else
                        Exit Do
                    End If
                Else
                    Exit Do
                End If
            Loop
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' In black-and-white mode, white and the three gray shades pass unchanged and all other
    ''' colours become black. System.Drawing colour equality also compares the known-colour state,
    ''' so a gray built with FromArgb is not equal to Color.Gray and becomes black.
    ''' </summary>
    Public Sub CheckColor(ByRef cColor As Color)
        Try
            If BlackAndWhite Then
                If cColor = Color.White Then
                ElseIf cColor = Color.Gray Then
                ElseIf cColor = Color.LightGray Then
                ElseIf cColor = Color.DarkGray Then
                Else
                    cColor = Color.Black
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Parses text containing rgb(r,g,b), ignoring case, and skips any text before "rgb(". Missing
    ''' components are 0, so "rgb(255,128)" gives (255,128,0), and text without both "rgb(" and ")"
    ''' gives black. A component outside 0–255 makes Color.FromArgb raise; the handler shows the
    ''' error and the function returns the default Color.
    ''' </summary>
    Public Function GetRGB(ByVal sRGB As String) As Color
        Dim i As Integer
        Dim Col(10) As String
        Try
            Dim r As Integer, g As Integer, b As Integer
            sRGB.Replace(" ", "")
            i = InStr(sRGB, "RGB(", CompareMethod.Text)
            If i > 0 Then
                sRGB = Mid(sRGB, i + 4)
                i = InStr(sRGB, ")", CompareMethod.Text)
                If i > 0 Then
                    sRGB = Mid(sRGB, 1, i - 1)
                    Col = sRGB.Split(",")
                    r = 0 : g = 0 : b = 0
                    If Col.Length > 0 Then r = Val(Col(0))
                    If Col.Length > 1 Then g = Val(Col(1))
                    If Col.Length > 2 Then b = Val(Col(2))
                    GetRGB = Color.FromArgb(r, g, b)
                    Exit Function
                End If
            End If
            GetRGB = Color.Black
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Function
    ''' <summary>
    ''' Stores the text of a style element for GetStyles, and it must run before GetStyles for class
    ''' rules to apply; the text stays until the next call.
    ''' </summary>
    Public Sub GetCSS(ByVal cElement As XmlElement)
        Try
            CssStrg = cElement.InnerText
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' The text from the first "Page" to the end must equal "Page" plus the current Page for the
    ''' element to become visible, and any other such id becomes "none". With Page 1, "Page1" is
    ''' visible, but "Page12" is not. Ids containing "Pages" or "SetPage" keep their visibility.
    ''' </summary>
    Public Sub SetPages(ByRef Id As String, ByRef cStyle As StyleDef)
        Dim i As Integer
        Try
            i = InStr(Id, "Page", CompareMethod.Text)
            If i > 0 Then
                If InStr(Id, "Pages", CompareMethod.Text) > 0 Then
                ElseIf InStr(Id, "SetPage", CompareMethod.Text) > 0 Then
                ElseIf Mid(Id, i) = "Page" & Page Then
                    cStyle.Visibility = "visible"
                Else
                    cStyle.Visibility = "none"
                End If
            End If
            ' An element with no layer is given the page count, converted to text.
            If cStyle.Layer = "" Then cStyle.Layer = Pages
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Turns path data into points in p, and n returns the count; p must already be large enough,
    ''' since points are written at index n-1 without resizing. The appended "/" is a final
    ''' delimiter, so the last command's numbers are processed. Numbers gathered after a letter are
    ''' handled when the next letter arrives, based on k, the code of the previous letter.
    ''' </summary>
    Public Sub GetPath(ByRef d As String, ByRef p() As PointF, ByRef n As Integer)
        Dim i As Integer, j As Integer, c As String, lc As String, Vertex() As String, v(1000) As String, k As Integer, Ascii As String
        Try
            d = Trim(d) & "/"
            i = 0 : j = d.Length : n = 1
            Ascii = ""
            k = 0
            While i < j
                c = d.Chars(i)
                ' Under Option Compare Text this test ignores case, so H, V and Z also end a
                ' number group, but the dispatch below compares character codes in k and so tells
                ' cases apart.
                If c = "M" Or c = "m" Or c = "L" Or c = "l" Or c = "h" Or c = "v" Or c = "C" Or c = "z" Or c = "Z" Or c = "/" Then
                    ' Putting a space before each minus splits packed numbers, so "10-5" becomes
                    ' "10 -5".
                    Ascii = Replace(Ascii, "-", " -") : Ascii = Replace(Ascii, "  ", " ") : Ascii = Trim(Ascii)
                    ' M restarts the list at index 0, L stores an absolute point, and l, h and v
                    ' add offsets to the previous point.
                    If k = Asc("M") Then
                        n = 1 : v = Ascii.Split(" ") : p(n - 1).X = Val(v(0)) : p(n - 1).Y = Val(v(1))
                    ElseIf k = Asc("m") Then
                    ElseIf k = Asc("L") Then
                        v = Ascii.Split(" ") : n = n + 1 : p(n - 1).X = Val(v(0)) : p(n - 1).Y = Val(v(1))
                    ElseIf k = Asc("l") Then
                        v = Ascii.Split(" ") : n = n + 1 : p(n - 1).X = p(n - 2).X + Val(v(0)) : p(n - 1).Y = p(n - 2).Y + Val(v(1))
                    ElseIf k = Asc("h") Then
                        v = Ascii.Split(" ") : n = n + 1 : p(n - 1).X = p(n - 2).X + Val(v(0)) : p(n - 1).Y = p(n - 2).Y
                    ElseIf k = Asc("v") Then
                        v = Ascii.Split(" ") : n = n + 1 : p(n - 1).X = p(n - 2).X : p(n - 1).Y = p(n - 2).Y + Val(v(0))
                    ElseIf k = Asc("C") Then
                    ElseIf k = Asc("z") Or Asc(c) = 90 Then
                        n = n + 1 : p(n - 1).X = p(0).X : p(n - 1).Y = p(0).Y
                    End If
                    ' The current letter becomes the pending command, and the number buffer is
                    ' cleared for its arguments.
                    lc = c : k = Asc(lc) : Ascii = ""
                Else
                    Ascii = Ascii & c
                End If
                i = i + 1
            End While

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
End Class
