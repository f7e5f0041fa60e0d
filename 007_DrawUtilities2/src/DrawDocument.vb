' Builds SVG markup in an XmlDocument for the partial Draw class. It adds one clip path per page,
' collects symbol names and imports their stored SVG definitions, and formats numbers as label
' text. A set of shared factories creates svg, defs, pattern, g, line, path, rect and circle
' elements; each appends the new element to its parent before setting attributes. Path data
' strings come from PathAppend, PathPrefix and PathAdd, and PathRect uses them to build the
' rectangles DrawPages clips with. X values and lengths go through sformat, y positions through
' yformat, and Option Compare Text makes string = and <> comparisons here case-insensitive.
Option Compare Text
Imports System.Data.SqlClient
Imports System.Drawing
Imports System.IO
Imports System.Math
Imports System.Xml
Imports Utilities.Strings
Partial Public Class Draw

    ''' <summary>
    ''' Adds one clip path for each page, with ids P1, P2 and so on, each covering that page's slice
    ''' along the primary axis and ±10000 on the other axis. Page slices are one inner span long
    ''' (xi2-xi1 or yi2-yi1) and overlap their neighbours by a few units. Example, horizontal with
    ''' xi1=50, xi2=250, xo1=0, xo2=300, Pages=2: page 1 spans 40 to 210, page 2 spans 195 to 450.
    ''' </summary>
    Public Sub DrawPages(ByRef cElement As XmlElement)
        Try
            ' With no draw area the method returns without adding any clip path; with Pages below
            ' 1 the loop below never runs.
            If IsNothing(sDrawArea) Then Exit Sub
            Dim sx1 As Single, sx2 As Single
            Dim sy1 As Single, sy2 As Single
            For page As Integer = 1 To Pages
                If sDrawArea.PrimaryAxisDirection = AxisDirection.Horizontal Then
                    If page = 1 Then
                        ' The first page reaches back past the inner start by the outer margin
                        ' (xi1 - xo1) plus 10 more units.
                        sx1 = sDrawArea.xi1 - sDrawArea.xo1 - 10
                    Else
                        ' Later pages start 5 units before their slice so that adjacent pages
                        ' overlap.
                        sx1 = (sDrawArea.xi2 - sDrawArea.xi1) * (page - 1) - 5
                    End If
                    If page = Pages Then
                        ' The last page extends by the outer margin on the far side (xo2 - xi2)
                        ' instead of the fixed 10 units.
                        sx2 = (sDrawArea.xi2 - sDrawArea.xi1) * page + (sDrawArea.xo2 - sDrawArea.xi2)
                    Else
                        sx2 = (sDrawArea.xi2 - sDrawArea.xi1) * page + 10
                    End If
                    NewClipPath(Doc, cElement, "P" & page, "Page" & page, PathRect(sx1, -10000, sx2, 10000))
                Else
                    If page = 1 Then
                        ' This reduces to 0.75 * (yi2 - yo2); for example yi2=100, yo2=140 gives
                        ' -40 + 10 = -30.
                        sy1 = sDrawArea.yi2 - sDrawArea.yo2 + 0.25 * (sDrawArea.yo2 - sDrawArea.yi2)
                    Else
                        sy1 = (sDrawArea.yi2 - sDrawArea.yi1) * (page - 1) - 3
                    End If
                    If page = Pages Then
                        sy2 = (sDrawArea.yi2 - sDrawArea.yi1) * page + (sDrawArea.yi1 - sDrawArea.yo1)
                    Else
                        sy2 = (sDrawArea.yi2 - sDrawArea.yi1) * page + 3
                    End If
                    ' The y bounds are negated before PathRect, and the x range is unbounded for
                    ' vertical layouts.
                    NewClipPath(Doc, cElement, "P" & page, "Page" & page, PathRect(-10000, -1 * sy1, 10000, -1 * sy2))
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Appends the Def of every symbol-definition row whose AutoSymbol is set to AutoSymbols, in
    ''' ascending AutoSymbol order. The existing entries are kept, so each call adds to the array
    ''' rather than replacing it.
    ''' </summary>
    Public Sub LoadAutoSymbols()
        Try
            Dim tSymbolDefs As DataTable = PSet.Tables("drSymbolDefs")
            Dim drSymbolDef As DataRow
            Dim drSymbolDefs() As DataRow = tSymbolDefs.Select("AutoSymbol IS NOT NULL", "AutoSymbol")
            For Each drSymbolDef In drSymbolDefs
                If IsNothing(AutoSymbols) Then
                    ' The first row creates a one-slot array; later rows grow it by one with ReDim
                    ' Preserve and write the new last slot.
                    ReDim AutoSymbols(0)
                    AutoSymbols(0) = drSymbolDef("Def")
                Else
                    ReDim Preserve AutoSymbols(AutoSymbols.Length)
                    AutoSymbols(AutoSymbols.Length - 1) = drSymbolDef("Def")
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps SymbolList as an ordered list in which each name appears once, in the order names are
    ''' first added. DrawDef later reads such a list.
    ''' </summary>
    Public Sub AddSymbolDef(ByVal Symbol As String)
        Try
            ' An empty name is ignored and never enters the list.
            If Symbol = "" Then
                Exit Sub
            End If

            If IsNothing(SymbolList) Then
                ReDim SymbolList(0)
                SymbolList(0) = Symbol
            Else
                ' The empty Then branch is deliberate: a name already present is skipped so it is
                ' not added twice.
                If SymbolList.Contains(Symbol) Then
                Else
                    ReDim Preserve SymbolList(SymbolList.Length)
                    SymbolList(SymbolList.Length - 1) = Symbol
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' For each name in the given list, finds the symbol-definition row whose Def matches it,
    ''' parses that row's Svg markup and appends a deep copy to DefElement in Doc. Names with no row
    ''' or a null Svg are skipped. Because the Try surrounds the whole loop, one failing symbol
    ''' stops the remaining ones.
    ''' </summary>
    Public Sub DrawDef(ByVal SymbolList() As String)
        Dim tSymbolDefs As DataTable
        Dim drSymbolDef As DataRow
        Dim drSymbolDefs() As DataRow
        Dim Doc_def As New XmlDocument
        Dim fragElement As XmlNode
        Try
            If IsNothing(SymbolList) Then Exit Sub
            tSymbolDefs = PSet.Tables("drSymbolDefs")
            If IsNothing(tSymbolDefs) Then Exit Sub
            For Each Symbol As String In SymbolList
                'Find Changed Symbols
                drSymbolDefs = tSymbolDefs.Select("Def='" & Replace(Symbol, "'", "''") & "'")
                If drSymbolDefs.Length > 0 Then
                    ' When several rows match, only the first one returned is used.
                    drSymbolDef = drSymbolDefs(0)
                    'Update Symbol
                    If IsDBNull(drSymbolDef("Svg")) = False Then
                        ' Doc_def is reused; LoadXml replaces its previous contents on each
                        ' symbol.
                        Doc_def.LoadXml(drSymbolDef("Svg"))
                        ' ImportNode is needed because a node owned by Doc_def cannot be appended
                        ' into Doc; the True flag copies the whole subtree. Only the first
                        ' top-level node of the stored markup is taken.
                        fragElement = Doc.ImportNode(Doc_def.FirstChild, True)
                        DefElement.AppendChild(fragElement)
                    End If

                End If
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Turns a value into text. A numeric value with no mask gets a number of decimals chosen by
    ''' its size, and trailing zeros are then trimmed. A mask, when given, is applied as is, and
    ''' non-numeric values are formatted with the mask.
    ''' </summary>
    Public Function TextFormater(ByVal v, ByVal m) As String
        Dim sFormat As String, sText As String
        If IsNumeric(v) Then
            If nz(m, "") = "" Then
                ' Negative values always start from two decimals whatever their size, for example
                ' -3.456 becomes -3.46.
                If v < 0 Then
                    sFormat = "0.00"
                ElseIf v = 0 Then
                    sFormat = "0"
                ElseIf v < 0.000001 Then
                    sFormat = "0.000000000"
                ElseIf v < 0.00001 Then
                    sFormat = "0.00000000"
                ElseIf v < 0.0001 Then
                    sFormat = "0.0000000"
                ElseIf v < 0.001 Then
                    sFormat = "0.000000"
                ElseIf v < 0.01 Then
                    sFormat = "0.00000"
                ElseIf v < 0.1 Then
                    sFormat = "0.0000"
                ElseIf v < 1 Then
                    sFormat = "0.000"
                ElseIf v < 10 Then
                    sFormat = "0.00"
                ElseIf v < 100 Then
                    sFormat = "0.00"
                ElseIf v < 1000 Then
                    sFormat = "0.0"
                Else
                    sFormat = "0"
                End If

                ' Continuing the example, 0.0045 formats as 0.00450 and the trimming below leaves
                ' 0.0045; 12.5 formats as 12.50 and becomes 12.5.
                sText = Format(v, sFormat)
                Dim c As Integer
                c = change(sText, ",", ".")
                ' Trimming only runs when a decimal point is present, so whole numbers such as
                ' 1500 keep their zeros.
                If InStr(sText, ".") > 0 Then
                    ' The length check stops the loop from emptying a string made only of zeros.
                    While Right(sText, 1) = "0" And Len(sText) > 1
                        sText = Mid(sText, 1, Len(sText) - 1)
                    End While
                    ' A point left with no digits after it is dropped, so 2.00 becomes 2.
                    If Right(sText, 1) = "." Then
                        sText = Mid(sText, 1, Len(sText) - 1)
                    End If
                End If
            Else
                ' A mask the caller supplies is used verbatim and no zero trimming is done.
                sFormat = m
                sText = Format(v, sFormat)
            End If
        Else
            sFormat = nz(m, "")
            sText = Format(v, sFormat)
        End If
        Return sText
    End Function

#Region "General"
    ''' <summary>
    ''' Parses XMLString as markup inside a document fragment and appends it to pElement. Appending
    ''' a fragment moves its child nodes into pElement, not the fragment itself. Malformed markup
    ''' raises an exception that is shown, and nothing is appended.
    ''' </summary>
    Public Shared Sub AddFragment(ByVal Doc As XmlDocument, ByVal pElement As XmlElement, ByVal XMLString As String)
        Try
            'Create new fragment and loading xmlstring in innerxml. An XmlDocumentFragment then inserts into pElement
            'Faster than Doc.CreateElement and allows hardcoded strings, but less versatile
            Dim elem As XmlDocumentFragment = Doc.CreateDocumentFragment()
            elem.InnerXml = XMLString
            pElement.AppendChild(elem)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Creates the svg root with the SVG and xlink namespace attributes and the given size, and
    ''' makes it the document element. An XmlDocument holds only one root element, so a second call
    ''' on the same Doc fails and returns Nothing.
    ''' </summary>
    Public Shared Function NewSvg(ByVal Doc As XmlDocument, ByVal width As Single, ByVal height As Single, Optional ByVal viewBox As String = "") As XmlElement
        Try
            Dim NewsvgElement As XmlElement = Doc.CreateElement("svg")
            NewsvgElement.SetAttribute("xmlns", "http://www.w3.org/2000/svg")
            NewsvgElement.SetAttribute("xmlns:xlink", "http://www.w3.org/1999/xlink")
            NewsvgElement.SetAttribute("width", sformat(width))
            NewsvgElement.SetAttribute("height", sformat(height))
            ' viewBox is always written, even when left empty.
            NewsvgElement.SetAttribute("viewBox", viewBox)
            Doc.AppendChild(NewsvgElement)
            Return NewsvgElement
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Adds an empty defs element under the given svg element and returns it, or Nothing on
    ''' failure.
    ''' </summary>
    Public Shared Function NewDefs(ByVal Doc As XmlDocument, ByVal SVGElement As XmlElement)
        Try
            Dim NewdefElement As XmlElement = Doc.CreateElement("defs")
            SVGElement.AppendChild(NewdefElement)
            Return NewdefElement
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Adds a pattern whose x, y, width and height are in user-space units because patternUnits is
    ''' fixed to userSpaceOnUse. As in the other factories, the y position goes through yformat
    ''' while the width and height go through sformat.
    ''' </summary>
    Public Shared Function NewPattern(ByVal Doc As XmlDocument, ByVal pElement As XmlElement, ByVal id As String, ByVal title As String, ByVal desc As String, ByVal x As Single, ByVal y As Single, ByVal width As Single, ByVal height As Single) As XmlElement
        Try
            Dim patternElement As XmlElement = Doc.CreateElement("pattern")
            pElement.AppendChild(patternElement)
            patternElement.SetAttribute("id", SetId(id))
            patternElement.SetAttribute("title", title)
            ' desc is written only when non-empty, while title is always written.
            If desc <> "" Then patternElement.SetAttribute("desc", desc)
            patternElement.SetAttribute("patternUnits", "userSpaceOnUse")
            patternElement.SetAttribute("x", sformat(x))
            patternElement.SetAttribute("y", yformat(y))
            patternElement.SetAttribute("width", sformat(width))
            patternElement.SetAttribute("height", sformat(height))
            Return patternElement
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Forwards to the full overload with every optional attribute empty.
    ''' </summary>
    Public Shared Function NewG(ByVal Doc As XmlDocument, ByVal pElement As XmlElement, ByVal id As String) As XmlElement
        Try
            Dim title As String = ""
            Dim desc As String = ""
            Dim transform As String = ""
            Dim layer As String = ""
            Dim onload As String = ""
            Dim style As String = ""
            Return NewG(Doc, pElement, id, title, desc, transform, layer, onload, style)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Adds a g element under pElement. title, transform and style are always written, even when
    ''' empty, while desc, layer and onload are written only when given. The id passes through SetId
    ''' first.
    ''' </summary>
    Public Shared Function NewG(ByVal Doc As XmlDocument, ByVal pElement As XmlElement, ByVal id As String, Optional ByVal title As String = "", Optional ByVal desc As String = "", Optional ByVal transform As String = "", Optional ByVal layer As String = "", Optional ByVal onload As String = "", Optional ByVal style As String = "") As XmlElement
        Try
            Dim GElement As XmlElement = Doc.CreateElement("g")
            pElement.AppendChild(GElement)
            GElement.SetAttribute("id", SetId(id))
            GElement.SetAttribute("title", title)
            If desc <> "" Then GElement.SetAttribute("desc", desc)
            GElement.SetAttribute("transform", transform)
            If layer <> "" Then GElement.SetAttribute("layer", layer)
            If onload <> "" Then GElement.SetAttribute("onload", onload)
            GElement.SetAttribute("style", style)
            Return GElement
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Forwards to the full overload with an empty id, title and desc.
    ''' </summary>
    Public Shared Function NewLine(ByVal Doc As XmlDocument, ByVal pElement As XmlElement, ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single, ByVal style As String)
        Dim id As String = "", title As String = "", desc As String = ""
        Try
            Return NewLine(Doc, pElement, id, title, desc, x1, y1, x2, y2, style)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Adds a line whose x coordinates go through sformat and whose y coordinates go through
    ''' yformat. The id passes through SetId, and desc is written only when non-empty.
    ''' </summary>
    Public Shared Function NewLine(ByVal Doc As XmlDocument, ByVal pElement As XmlElement, ByVal id As String, ByVal title As String, ByVal desc As String, ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single, ByVal style As String)
        Try
            Dim LineElement As XmlElement = Doc.CreateElement("line")
            pElement.AppendChild(LineElement)
            LineElement.SetAttribute("id", SetId(id))
            LineElement.SetAttribute("title", title)
            If desc <> "" Then LineElement.SetAttribute("desc", desc)
            LineElement.SetAttribute("style", style)
            LineElement.SetAttribute("x1", sformat(x1))
            LineElement.SetAttribute("y1", yformat(y1))
            LineElement.SetAttribute("x2", sformat(x2))
            LineElement.SetAttribute("y2", yformat(y2))
            Return LineElement
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Adds a path with only path data; every other attribute is left empty.
    ''' </summary>
    Public Shared Function NewPath(ByVal Doc As XmlDocument, ByVal pElement As XmlElement, ByVal d As String) As XmlElement
        Dim id As String = "", title As String = "", desc As String = "", transform As String = "", onload As String = "", style As String = ""
        Return NewPath(Doc, pElement, id, title, desc, transform, d, onload, style)
    End Function
    ''' <summary>
    ''' Adds a path with data and style only.
    ''' </summary>
    Public Shared Function NewPath(ByVal Doc As XmlDocument, ByVal pElement As XmlElement, ByVal d As String, ByVal style As String) As XmlElement
        Dim id As String = "", title As String = "", desc As String = "", transform As String = "", onload As String = ""
        Return NewPath(Doc, pElement, id, title, desc, transform, d, onload, style)
    End Function
    ''' <summary>
    ''' Adds a path with a title, data and style; this overload differs from the one above by having
    ''' an extra leading string.
    ''' </summary>
    Public Shared Function NewPath(ByVal Doc As XmlDocument, ByVal pElement As XmlElement, ByVal title As String, ByVal d As String, style As String) As XmlElement
        Dim id As String = "", desc As String = "", transform As String = "", onload As String = ""
        Return NewPath(Doc, pElement, id, title, desc, transform, d, onload, style)
    End Function
    ''' <summary>
    ''' Adds a path element. onload, title and style are always written, while desc, transform and d
    ''' are written only when non-empty.
    ''' </summary>
    Public Shared Function NewPath(ByVal Doc As XmlDocument, ByVal pElement As XmlElement, ByVal id As String, ByVal title As String, ByVal desc As String, ByVal transform As String, ByVal d As String, ByVal onload As String, ByVal style As String) As XmlElement
        Try
            Dim PathElement As XmlElement = Doc.CreateElement("path")
            pElement.AppendChild(PathElement)
            PathElement.SetAttribute("id", SetId(id))
            PathElement.SetAttribute("title", title)
            If desc <> "" Then PathElement.SetAttribute("desc", desc)
            If transform <> "" Then PathElement.SetAttribute("transform", transform)
            PathElement.SetAttribute("onload", onload)
            PathElement.SetAttribute("style", style)
            If d <> "" Then PathElement.SetAttribute("d", d)
            Return PathElement
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Appends one SVG path command to d, putting a space before it when d already holds text. The
    ''' command is chosen from the first character's code, so upper and lower case stay distinct (L
    ''' absolute, l relative) despite Option Compare Text. Token must be non-empty for Asc to
    ''' succeed. An unrecognised letter adds no command.
    ''' </summary>
    Public Shared Sub PathAppend(ByRef d As String, ByVal Token As String, Optional ByVal x As Single = 0, Optional ByVal y As Single = 0)
        Dim c As Integer

        If d <> "" Then
            d += " "
        End If
        c = Asc(Token)
        Select Case c
            Case Asc("h")
                'Horizontal
                d += "h " & sformat(x)
            ' The vertical command takes its distance from the x argument but formats it as a y
            ' value.
            Case Asc("v")
                'Vertical
                d += "v " & yformat(x)
            Case Asc("L")
                'Line absolute
                d += "L " & sformat(x) & " " & yformat(y)
            Case Asc("l")
                'Line relative
                d += "l " & sformat(x) & " " & yformat(y)
            Case Asc("M")
                'Move absolute
                d += "M " & sformat(x) & " " & yformat(y)
            Case Asc("m")
                'Move relative
                d += "m " & sformat(x) & " " & yformat(y)
            Case Asc("z")
                'Close path
                d += "z"
        End Select
    End Sub
    ''' <summary>
    ''' Same as above, with the coordinates taken from a PointF.
    ''' </summary>
    Public Shared Sub PathAppend(ByRef d As String, ByVal Token As String, ByVal p As PointF)
        PathAppend(d, Token, p.X, p.Y)
    End Sub
    ''' <summary>
    ''' Puts one path command in front of d, with a space between it and the old text. Calling it
    ''' repeatedly builds a path in reverse order of the calls.
    ''' </summary>
    Public Shared Sub PathPrefix(ByRef d As String, ByVal Token As String, Optional ByVal x As Single = 0, Optional ByVal y As Single = 0)
        Dim c As Integer

        If d <> "" Then
            d = " " & d
        End If
        c = Asc(Token)
        Select Case c
            Case Asc("h")
                'Horizontal
                d = "h " & sformat(x) & d
            Case Asc("v")
                'Vertical
                d = "v " & yformat(x) & d
            Case Asc("L")
                'Line absolute
                d = "L " & sformat(x) & " " & yformat(y) & d
            Case Asc("l")
                'Line relative
                d = "l " & sformat(x) & " " & yformat(y) & d
            Case Asc("M")
                'Move absolute
                d = "M " & sformat(x) & " " & yformat(y) & d
            Case Asc("m")
                'Move relative
                d = "m " & sformat(x) & " " & yformat(y) & d
            Case Asc("z")
                'Close path
                d = "z" & d
        End Select
    End Sub
    ''' <summary>
    ''' Same as above, with the coordinates taken from a PointF.
    ''' </summary>
    Public Shared Sub PathPrefix(ByRef d As String, ByVal Token As String, ByVal p As PointF)
        PathPrefix(d, Token, p.X, p.Y)
    End Sub
    ''' <summary>
    ''' Builds a closed rectangle path that visits (x1,y1), (x1,y2), (x2,y2) and (x2,y1) and then
    ''' closes. This yields M x1 y1 L x1 y2 L x2 y2 L x2 y1 z after coordinate formatting. DrawPages
    ''' uses it for page clip regions.
    ''' </summary>
    Public Shared Function PathRect(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single) As String
        Dim d As String = ""
        PathAppend(d, "M", x1, y1)
        PathAppend(d, "L", x1, y2)
        PathAppend(d, "L", x2, y2)
        PathAppend(d, "L", x2, y1)
        PathAppend(d, "z")
        Return d
    End Function
    ''' <summary>
    ''' Like PathPrefix, it puts the command in front of d, but it adds no space, so the new command
    ''' is joined directly to the existing text.
    ''' </summary>
    Public Shared Sub PathAdd(ByRef d As String, ByVal Token As String, Optional ByVal x As Single = 0, Optional ByVal y As Single = 0)
        Dim c As Integer
        c = Asc(Token)
        Select Case c
            Case Asc("h")
                'Horizontal
                d = "h " & sformat(x) & d
            Case Asc("v")
                'Vertical
                d = "v " & yformat(x) & d
            Case Asc("L")
                'Line absolute
                d = "L " & sformat(x) & " " & yformat(y) & d
            Case Asc("l")
                'Line relative
                d = "l " & sformat(x) & " " & yformat(y) & d
            Case Asc("M")
                'Move absolute
                d = "M " & sformat(x) & " " & yformat(y) & d
            Case Asc("m")
                'Move relative
                d = "m " & sformat(x) & " " & yformat(y) & d
            Case Asc("z")
                'Close path
                d = "z" & d
        End Select
    End Sub
    ''' <summary>
    ''' Same as above, with the coordinates taken from a PointF.
    ''' </summary>
    Public Shared Sub PathAdd(ByRef d As String, ByVal Token As String, ByVal p As PointF)
        PathAdd(d, Token, p.X, p.Y)
    End Sub

#End Region

#Region "Shapes"
    ''' <summary>
    ''' Draws a DrawRect, using p1.X as x and p2.Y as y along with its Width, Height and style, with
    ''' no transform.
    ''' </summary>
    Public Shared Function NewRect(ByVal Doc As XmlDocument, ByVal pElement As XmlElement, ByVal id As String, ByVal title As String, ByVal desc As String, ByVal DrawRect As DrawRect) As XmlElement
        Return NewRect(Doc, pElement, id, title, desc, DrawRect.p1.X, DrawRect.p2.Y, DrawRect.Width, DrawRect.Height, "", DrawRect.DrawStyle.Style)
    End Function
    ''' <summary>
    ''' Same as above, with an empty id, title and desc.
    ''' </summary>
    Public Shared Function NewRect(ByVal Doc As XmlDocument, ByVal pElement As XmlElement, ByVal DrawRect As DrawRect) As XmlElement
        Dim id As String = "", title As String = "", desc As String = ""
        Return NewRect(Doc, pElement, id, title, desc, DrawRect.p1.X, DrawRect.p2.Y, DrawRect.Width, DrawRect.Height, "", DrawRect.DrawStyle.Style)
    End Function
    ''' <summary>
    ''' Adds an untitled rectangle from a position and size; the transform and style are optional.
    ''' </summary>
    Public Shared Function NewRect(ByVal Doc As XmlDocument, ByVal pElement As XmlElement, ByVal x As Single, ByVal y As Single, ByVal w As Single, ByVal h As Single, Optional ByVal transform As String = "", Optional ByVal style As String = "") As XmlElement
        Dim id As String = "", title As String = "", desc As String = ""
        Return NewRect(Doc, pElement, id, title, desc, x, y, w, h, transform, style)
    End Function
    ''' <summary>
    ''' Adds a rectangle with a title, an empty id and an empty desc.
    ''' </summary>
    Public Shared Function NewRect(ByVal Doc As XmlDocument, ByVal pElement As XmlElement, ByVal title As String, ByVal x As Single, ByVal y As Single, ByVal w As Single, ByVal h As Single, ByVal transform As String, Optional ByVal style As String = "") As XmlElement
        Dim id As String = "", desc As String = ""
        Return NewRect(Doc, pElement, id, title, desc, x, y, w, h, transform, style)
    End Function
    ''' <summary>
    ''' Adds a rect element. x, width and height go through sformat, and y goes through yformat.
    ''' transform and style are always written, even when empty, and desc only when given.
    ''' </summary>
    Public Shared Function NewRect(ByVal Doc As XmlDocument, ByVal pElement As XmlElement, ByVal id As String, ByVal title As String, ByVal desc As String, ByVal x As Single, ByVal y As Single, ByVal w As Single, ByVal h As Single, ByVal transform As String, ByVal style As String) As XmlElement
        Try
            Dim rectElement As XmlElement = Doc.CreateElement("rect")
            pElement.AppendChild(rectElement)
            rectElement.SetAttribute("id", SetId(id))
            rectElement.SetAttribute("title", title)
            If desc <> "" Then rectElement.SetAttribute("desc", desc)
            rectElement.SetAttribute("x", sformat(x))
            rectElement.SetAttribute("y", yformat(y))
            rectElement.SetAttribute("width", sformat(w))
            rectElement.SetAttribute("height", sformat(h))
            rectElement.SetAttribute("transform", transform)
            rectElement.SetAttribute("style", style)
            Return rectElement
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Adds a circle centred on a PointF, with an empty id, title, desc and transform.
    ''' </summary>
    Public Shared Function NewCircle(ByVal Doc As XmlDocument, ByVal pElement As XmlElement, ByVal p As PointF, ByVal r As Single, ByVal style As String) As XmlElement
        Try
            Dim id As String = "", title As String = "", desc As String = "", transform As String = ""
            Return NewCircle(Doc, pElement, id, title, desc, transform, p.X, p.Y, r, style)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Adds a circle from separate centre coordinates, with an empty id, title, desc and transform.
    ''' </summary>
    Public Shared Function NewCircle(ByVal Doc As XmlDocument, ByVal pElement As XmlElement, ByVal x As Single, ByVal y As Single, ByVal r As Single, ByVal style As String) As XmlElement
        Try
            Dim id As String = "", title As String = "", desc As String = "", transform As String = ""
            Return NewCircle(Doc, pElement, id, title, desc, transform, x, y, r, style)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Adds a circle whose cx and r go through sformat and whose cy goes through yformat. The
    ''' transform argument is not written onto the element.
    ''' </summary>
    Public Shared Function NewCircle(ByVal Doc As XmlDocument, ByVal pElement As XmlElement, ByVal id As String, ByVal title As String, ByVal desc As String, ByVal transform As String, ByVal cx As Single, ByVal cy As Single, ByVal r As Single, ByVal style As String) As XmlElement
        Try
            Dim CircleElement As XmlElement = Doc.CreateElement("circle")
            pElement.AppendChild(CircleElement)
            CircleElement.SetAttribute("id", SetId(id))
            CircleElement.SetAttribute("title", title)
            If desc <> "" Then CircleElement.SetAttribute("desc", desc)
            CircleElement.SetAttribute("cx", sformat(cx))
            CircleElement.SetAttribute("cy", yformat(cy))
            CircleElement.SetAttribute("r", sformat(r))
            CircleElement.SetAttribute("style", style)
            Return CircleElement
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

#End Region

#Region "Text"
    ''' <summary>
    ''' Forwards to the NewText overload that also takes a transform, passing an empty transform.
    ''' </summary>
    Public Shared Function NewText(ByVal Doc As XmlDocument, ByVal pElement As XmlElement, ByVal id As String, ByVal title As String, ByVal desc As String, ByVal p As PointF, ByVal text As String, Optional ByVal style As String = "") As XmlElement
        Dim transform As String = ""
        Return NewText(Doc, pElement, id, title, desc, transform, p, text, style)
    End Function
    ''' <summary>
    ''' Adds text at a point, with an empty id, title, desc and transform.
    ''' </summary>
    Public Shared Function NewText(ByVal Doc As XmlDocument, ByVal pElement As XmlElement, ByVal p As PointF, ByVal text As String, Optional ByVal style As String = "") As XmlElement
        Dim id As String = "", title As String = "", desc As String = "", transform As String = ""
        Return NewText(Doc, pElement, id, title, desc, transform, p, text, style)
    End Function
    ''' <summary>
    ''' Wraps the separate coordinates in a PointF and forwards the call, with every identifying
    ''' attribute empty.
    ''' </summary>
    Public Shared Function NewText(ByVal Doc As XmlDocument, ByVal pElement As XmlElement, ByVal x As Single, ByVal y As Single, ByVal text As String, Optional ByVal style As String = "") As XmlElement
        Dim id As String = "", title As String = "", desc As String = "", transform As String = ""
        Dim p As PointF = New PointF(x, y)
        Return NewText(Doc, pElement, id, title, desc, transform, p, text, style)
    End Function
#End Region

End Class
