' Builds SVG markup as System.Xml nodes inside a caller-supplied XmlDocument. The element builders
' (text, tspan, g, image, clipPath, use) create an element with Doc.CreateElement, append it to
' the parent pElement before filling in its attributes, and return it. On an exception they show
' its message in a message box and return Nothing. Several short overloads fill their missing
' arguments with empty strings and delegate to a fuller overload, and the Transform and Style
' helpers produce the attribute strings these elements carry. The multi-line NewText walks a
' wrapped DrawTxt line by line, and GetStyle keeps a one-entry shared cache of the last style id
' it resolved. Option Compare Text makes every = and <> on strings in this file case-insensitive.
Option Compare Text
Imports Microsoft.VisualBasic.Strings
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Information
Imports System.Drawing.Drawing2D
Imports System.Drawing.Color
Imports System.Drawing
Imports Utilities.Strings
Partial Public Class Draw

    ''' <summary>
    ''' Draws a possibly multi-line text block as one SVG text element per line, each placed by its
    ''' own translate/rotate transform. The anchor point steps back by LineSpace along the text
    ''' angle after every line.
    ''' </summary>
    Public Shared Sub NewText(ByVal Doc As System.Xml.XmlDocument,
                    ByVal pElement As System.Xml.XmlElement,
                    ByVal DrawRect As DrawRect,
                    ByVal DrawTxt As DrawTxt)
        ' Or evaluates both sides; if either the anchor or the alignment is None, nothing is drawn
        ' and no element is added.
        If DrawTxt.Anchor = Anchor.None Or DrawTxt.Align = Align.None Then Exit Sub
        Dim DrawTxt2 As New DrawTxt
        ' The instance made by New is immediately replaced by the result of Clone. All later
        ' assignments in this method go to DrawTxt2, so the caller's DrawTxt is never written
        ' here.
        DrawTxt2 = DrawTxt.Clone
        ' The text produced by TextFormat becomes the first text handed to the wrapping loop.
        DrawTxt2.Text = DrawTxt.TextFormat(Nothing)
        ' PointF is a structure, so p is a local value. Moving it for each line leaves DrawTxt2.p
        ' unchanged.
        Dim p As PointF = DrawTxt2.p
        ' Do ... Loop Until tests at the bottom, so at least one line is always emitted, even when
        ' the text needs no wrapping.
        Do
            ' The loop relies on TextWrap leaving the part to draw now in Text and the remainder
            ' in Text2. Text2 becomes the next pass's Text, and an empty Text2 ends the loop.
            DrawTxt2.TextWrap()
            ' Goes through the five-argument NewText and from there to the full overload, so a
            ' line that is "", "Empty" or "." produces no element, but the point still advances.
            NewText(Doc, pElement, Transform(DrawRect.Translate(DrawTxt2.Anchor, p), DrawTxt2.Angle), DrawTxt2.Text, DrawTxt2.DrawStyle.Style)
            ' 0.0174532925 is pi/180, which turns degrees into radians. With LineSpace 5 at angle
            ' 0, X is unchanged and Y drops by 5. At angle 90, X drops by 5 and Y stays put, apart
            ' from rounding.
            p.X = CSng(p.X - DrawTxt2.LineSpace * Math.Sin(DrawTxt2.Angle * 0.0174532925))
            p.Y = CSng(p.Y - DrawTxt2.LineSpace * Math.Cos(DrawTxt2.Angle * 0.0174532925))

            ' Carries the remainder forward as both the raw and the formatted text for the next
            ' TextWrap call.
            DrawTxt2.Text = DrawTxt2.Text2
            DrawTxt2.TextFormatted = DrawTxt2.Text2
        Loop Until DrawTxt2.Text2 = ""
    End Sub

    ''' <summary>
    ''' Convenience overload: it passes empty id, title and desc to the full text builder, so the
    ''' element gets a generated id and no desc attribute.
    ''' </summary>
    Public Shared Function NewText(ByVal Doc As System.Xml.XmlDocument,
                    ByVal pElement As System.Xml.XmlElement,
                    ByVal transform As String,
                    ByVal text As String, Optional ByVal style As String = "") As System.Xml.XmlElement
        Dim id As String = ""
        Dim title As String = ""
        Dim desc As String = ""
        Return NewText(Doc, pElement, id, title, desc, transform, text, style)
    End Function

    ''' <summary>
    ''' Creates a text element positioned by explicit x and y attributes as well as by a transform.
    ''' Unlike the overload without a point, only an empty string is rejected here; "Empty" and "."
    ''' are written out as text.
    ''' </summary>
    Public Shared Function NewText(ByVal Doc As System.Xml.XmlDocument,
                         ByVal pElement As System.Xml.XmlElement,
                         ByVal id As String,
                         ByVal title As String,
                         ByVal desc As String,
                         ByVal transform As String,
                         ByVal p As PointF,
                         ByVal text As String,
                         ByVal style As String) As System.Xml.XmlElement

        ' Any failure below is reported by message box and turns into a Nothing return, so callers
        ' must expect Nothing both for rejected text and for errors.
        Try
            ' Test validity of Data 
            If text = "" Then Return Nothing
            ' Create new node and insert it into xml docu ment
            Dim Element As System.Xml.XmlElement = Doc.CreateElement("text")
            ' The element is attached before its attributes are set. If a later step throws, the
            ' partly built element stays under pElement.
            pElement.AppendChild(Element)
            ' A blank id is replaced by a short generated one, so every text element created here
            ' carries an id attribute.
            Element.SetAttribute("id", SetId(id))
            ' The title attribute is always written, even when empty, while desc appears only when
            ' it has content.
            Element.SetAttribute("title", title)
            If desc <> "" Then Element.SetAttribute("desc", desc)
            Element.SetAttribute("transform", transform)
            ' Insert data in to new node
            Element.SetAttribute("style", style)
            ' x goes through sformat and y through yformat, the same pairing used by every x/y
            ' attribute in this file.
            Element.SetAttribute("x", sformat(p.X))
            Element.SetAttribute("y", yformat(p.Y))
            ' InnerText stores the value as a text node, so characters such as < and & are escaped
            ' rather than parsed as markup.
            Element.InnerText = text
            Return Element
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Wraps a ready-made SVG snippet in a new g element by parsing it into the group's InnerXml.
    ''' </summary>
    Public Shared Function NewFragment(ByVal Doc As System.Xml.XmlDocument,
                        ByVal pElement As System.Xml.XmlElement,
                        ByVal SVGFragment As String) As System.Xml.XmlElement
        Try
            ' An empty fragment creates nothing; no g element is added.
            If SVGFragment = "" Then Return Nothing

            ' Create new node and insert it into xml docu ment
            Dim Element As System.Xml.XmlElement = Doc.CreateElement("g")
            ' The group is appended before parsing. A fragment that is not well-formed XML makes
            ' the InnerXml assignment throw, leaving an empty g behind and returning Nothing.
            pElement.AppendChild(Element)

            ' Insert data in to new node
            Element.InnerXml = SVGFragment

            Return Element
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Same as the plain fragment builder, with a transform attribute on the wrapping group. The
    ''' attribute is written even when transform is empty.
    ''' </summary>
    Public Shared Function NewFragment(ByVal Doc As System.Xml.XmlDocument,
                        ByVal pElement As System.Xml.XmlElement,
                        ByVal transform As String,
                        ByVal SVGFragment As String) As System.Xml.XmlElement
        Try

            If SVGFragment = "" Then Return Nothing

            ' Create new node and insert it into xml docu ment
            Dim Element As System.Xml.XmlElement = Doc.CreateElement("g")
            pElement.AppendChild(Element)
            Element.SetAttribute("transform", transform)
            ' Parsing happens in the context of Doc, so the fragment's nodes belong to this
            ' document.
            Element.InnerXml = SVGFragment

            Return Element
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function


    ''' <summary>
    ''' Variant that also gives the wrapping group a style attribute, so the parsed children can
    ''' inherit its properties.
    ''' </summary>
    Public Shared Function NewFragment(ByVal Doc As System.Xml.XmlDocument,
                        ByVal pElement As System.Xml.XmlElement,
                        ByVal transform As String,
                        ByVal style As String,
                        ByVal SVGFragment As String) As System.Xml.XmlElement
        Try

            If SVGFragment = "" Then Return Nothing

            ' Create new node and insert it into xml docu ment
            Dim Element As System.Xml.XmlElement = Doc.CreateElement("g")
            pElement.AppendChild(Element)
            Element.SetAttribute("transform", transform)
            Element.SetAttribute("style", style)
            Element.InnerXml = SVGFragment

            Return Element
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function


    ''' <summary>
    ''' Full text builder that the shorter text overloads delegate to. The text must not be "",
    ''' "Empty" or "." for an element to be created. Because of Option Compare Text, "empty" or
    ''' "EMPTY" is rejected as well.
    ''' </summary>
    Public Shared Function NewText(ByVal Doc As System.Xml.XmlDocument,
                         ByVal pElement As System.Xml.XmlElement,
                         ByVal id As String,
                         ByVal title As String,
                         ByVal desc As String,
                         ByVal transform As String,
                         ByVal text As String,
                         ByVal style As String) As System.Xml.XmlElement
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' Create new text
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Try

            ' Test validity of Data 
            If text <> "" AndAlso text <> "Empty" AndAlso text <> "." Then

                ' Create new node and insert it into xml docu ment
                Dim Element As System.Xml.XmlElement = Doc.CreateElement("text")
                pElement.AppendChild(Element)
                Element.SetAttribute("id", SetId(id))
                Element.SetAttribute("title", title)
                If desc <> "" Then Element.SetAttribute("desc", desc)
                Element.SetAttribute("transform", transform)

                ' Insert data in to new node
                Element.SetAttribute("style", style)
                ' The string becomes a single text node of the element; no x or y attributes are
                ' set, so placement comes entirely from the transform.
                Element.InnerText = text
                Return Element
            Else
                Return Nothing
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Adds a tspan child with absolute (x, y) and relative (dx, dy) positions. No text content is
    ''' set, so the caller fills in the returned element.
    ''' </summary>
    Public Shared Function NewTSpan(ByVal Doc As System.Xml.XmlDocument,
                         ByVal pElement As System.Xml.XmlElement,
                         ByVal x As Single,
                         ByVal y As Single,
                         ByVal dx As Single,
                         ByVal dy As Single,
                         ByVal text As String) As System.Xml.XmlElement
        Try

            ' Create new node and insert it into xml docu ment
            Dim Element As System.Xml.XmlElement = Doc.CreateElement("tspan")
            pElement.AppendChild(Element)

            ' Insert data in to new node
            Element.SetAttribute("x", sformat(x))
            ' y passes through yformat like the other y coordinates, while dy goes through sformat
            ' together with dx.
            Element.SetAttribute("y", yformat(y))
            Element.SetAttribute("dx", sformat(dx))
            Element.SetAttribute("dy", sformat(dy))

            Return Element
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Image placed only by its transform, with an id (generated if blank), a title that is always
    ''' written, and width, height and href.
    ''' </summary>
    Public Shared Function NewImage(ByVal Doc As System.Xml.XmlDocument,
                               ByVal pElement As System.Xml.XmlElement,
                               ByVal id As String,
                               ByVal title As String,
                               ByVal transform As String,
                               ByVal width As Single,
                               ByVal height As Single,
                               ByVal href As String) As System.Xml.XmlElement

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' Create new Image
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Try
            ' Create new node and insert it into xml docu ment
            Dim Element As System.Xml.XmlElement = Doc.CreateElement("image")
            pElement.AppendChild(Element)
            Element.SetAttribute("id", SetId(id))
            Element.SetAttribute("title", title)
            Element.SetAttribute("transform", transform)

            ' Insert data in to new node
            Element.SetAttribute("width", sformat(width))
            Element.SetAttribute("height", sformat(height))
            Element.SetAttribute("href", href)
            Return Element
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Same as the previous image overload, with an additional style attribute written after href.
    ''' </summary>
    Public Shared Function NewImage(ByVal Doc As System.Xml.XmlDocument, ByVal pElement As System.Xml.XmlElement, ByVal id As String, ByVal title As String, ByVal transform As String, ByVal width As Single, ByVal height As Single, ByVal href As String, ByVal style As String) As System.Xml.XmlElement
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' Create new Image
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Try
            ' Create new node and insert it into xml docu ment
            Dim Element As System.Xml.XmlElement = Doc.CreateElement("image")
            pElement.AppendChild(Element)
            Element.SetAttribute("id", SetId(id))
            Element.SetAttribute("title", title)
            Element.SetAttribute("transform", transform)

            ' Insert data in to new node
            Element.SetAttribute("width", sformat(width))
            Element.SetAttribute("height", sformat(height))
            Element.SetAttribute("href", href)
            Element.SetAttribute("style", style)
            Return Element
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Most complete image builder. It sets an explicit position as well as the transform, and
    ''' writes desc only when it is non-empty.
    ''' </summary>
    Public Shared Function NewImage(ByVal Doc As System.Xml.XmlDocument,
                               ByVal pElement As System.Xml.XmlElement,
                               ByVal id As String,
                               ByVal title As String,
                               ByVal desc As String,
                               ByVal transform As String,
                               ByVal x As Single,
                               ByVal y As Single,
                               ByVal width As Single,
                               ByVal height As Single,
                               ByVal href As String,
                               ByVal style As String) As System.Xml.XmlElement

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' Create new Image
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Try
            ' Create new node and insert it into xml docu ment
            Dim Element As System.Xml.XmlElement = Doc.CreateElement("image")
            pElement.AppendChild(Element)

            Element.SetAttribute("id", SetId(id))
            Element.SetAttribute("title", title)
            If desc <> "" Then Element.SetAttribute("desc", desc)
            Element.SetAttribute("transform", transform)
            Element.SetAttribute("style", style)

            ' Insert data in to new node
            Element.SetAttribute("x", sformat(x))
            Element.SetAttribute("y", yformat(y))
            Element.SetAttribute("width", sformat(width))
            Element.SetAttribute("height", sformat(height))
            Element.SetAttribute("href", href)
            Element.SetAttribute("style", style)
            Return Element
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Minimal image with position, size and href only; unlike the other image overloads it sets no
    ''' id, title or transform.
    ''' </summary>
    Public Shared Function NewImage(ByVal Doc As System.Xml.XmlDocument,
                                 ByVal pElement As System.Xml.XmlElement,
                                 ByVal x As Single,
                                 ByVal y As Single,
                                 ByVal width As Single,
                                 ByVal height As Single,
                                 ByVal href As String) As System.Xml.XmlElement
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' Create new Image
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Try
            ' Create new node and insert it into xml docu ment
            Dim Element As System.Xml.XmlElement = Doc.CreateElement("image")
            pElement.AppendChild(Element)
            ' Insert data in to new node
            Element.SetAttribute("x", sformat(x))
            Element.SetAttribute("y", yformat(y))
            Element.SetAttribute("width", sformat(width))
            Element.SetAttribute("height", sformat(height))
            Element.SetAttribute("href", href)
            Return Element
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Creates a clipPath element with an id that can be referenced from elsewhere, and puts a
    ''' single path built from the path data d inside it.
    ''' </summary>
    Public Shared Function NewClipPath(ByVal Doc As System.Xml.XmlDocument,
                                ByVal pElement As System.Xml.XmlElement,
                                ByVal id As String,
                                ByVal title As String,
                                ByVal d As String) As System.Xml.XmlElement
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' Create new ClipPath
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Try

            ' Create new node and insert it into xml docu ment
            Dim Element As System.Xml.XmlElement = Doc.CreateElement("clipPath")
            pElement.AppendChild(Element)

            ' Insert data in to new node
            Element.SetAttribute("id", SetId(id))
            Element.SetAttribute("title", title)
            ' The even-odd clip rule makes overlapping sub-paths in d cut holes in the clip area
            ' instead of adding to it.
            Element.SetAttribute("style", "clip-rule:evenodd")
            Element.SetAttribute("overflow", "hidden")
            ' The clip shape is the first child of the new clipPath, created with empty strings
            ' for every argument except the path data.
            NewPath(Doc, Element, "", "", "", "", d, "", "")
            Return Element
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Places a reference to a symbol at point p with no transform or style. It delegates to the
    ''' full NewUse, which returns Nothing when symbol is empty.
    ''' </summary>
    Public Shared Function NewUse(ByVal Doc As System.Xml.XmlDocument,
                                   ByVal pElement As System.Xml.XmlElement,
                                   ByVal p As PointF,
                                   ByVal symbol As String) As System.Xml.XmlElement
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' Create new use
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Dim id As String = ""
        Dim title As String = ""
        Dim desc As String = ""
        Dim transform As String = ""
        Dim onload As String = ""
        Dim style As String = ""
        ' The PointF is split into separate x and y values here because the full overload takes
        ' Single coordinates.
        Return NewUse(Doc, pElement, id, title, desc, transform, onload, p.X, p.Y, symbol, style)

    End Function

    ''' <summary>
    ''' Like the point-only use builder, with a transform string added.
    ''' </summary>
    Public Shared Function NewUse(ByVal Doc As System.Xml.XmlDocument,
                                   ByVal pElement As System.Xml.XmlElement,
                                   ByVal transform As String,
                                   ByVal p As PointF,
                                   ByVal symbol As String) As System.Xml.XmlElement
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' Create new use
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Dim id As String = ""
        Dim title As String = ""
        Dim desc As String = ""
        Dim onload As String = ""
        Dim style As String = ""
        Return NewUse(Doc, pElement, id, title, desc, transform, onload, p.X, p.Y, symbol, style)
    End Function

    ''' <summary>
    ''' Like the previous overload, with a style string added; all three of these wrappers end in
    ''' the eleven-argument NewUse.
    ''' </summary>
    Public Shared Function NewUse(ByVal Doc As System.Xml.XmlDocument,
                                   ByVal pElement As System.Xml.XmlElement,
                                   ByVal transform As String,
                                   ByVal p As PointF,
                                   ByVal symbol As String,
                                   ByVal style As String) As System.Xml.XmlElement
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' Create new use
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Dim id As String = ""
        Dim title As String = ""
        Dim desc As String = ""
        Dim onload As String = ""
        Return NewUse(Doc, pElement, id, title, desc, transform, onload, p.X, p.Y, symbol, style)
    End Function

    ''' <summary>
    ''' Full use builder: id and position are always written, while title, desc, transform, onload
    ''' and style are written only when non-empty.
    ''' </summary>
    Public Shared Function NewUse(ByVal Doc As System.Xml.XmlDocument,
                                   ByVal pElement As System.Xml.XmlElement,
                                   ByVal id As String,
                                   ByVal title As String,
                                   ByVal desc As String,
                                   ByVal transform As String,
                                   ByVal onload As String,
                                   ByVal x As Single,
                                   ByVal y As Single,
                                   ByVal symbol As String,
                                   ByVal style As String) As System.Xml.XmlElement
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' Create new use
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Try
            ' An empty symbol creates nothing and returns Nothing, so no use element ever carries
            ' the bare reference "#".
            If symbol <> "" Then

                ' Create new node and insert it into xml docu ment
                Dim Element As System.Xml.XmlElement = Doc.CreateElement("use")
                pElement.AppendChild(Element)

                ' Insert data in to new node
                Element.SetAttribute("id", SetId(id))
                If title <> "" Then Element.SetAttribute("title", title)
                If desc <> "" Then Element.SetAttribute("desc", desc)
                If transform <> "" Then Element.SetAttribute("transform", transform)
                If onload <> "" Then Element.SetAttribute("onload", onload)
                If style <> "" Then Element.SetAttribute("style", style)
                ' x and y are written even when zero, so a use created here always has explicit
                ' coordinates.
                Element.SetAttribute("x", sformat(x))
                Element.SetAttribute("y", yformat(y))
                ' The "#" prefix makes the reference point to an element in the same document
                ' whose id equals symbol.
                Element.SetAttribute("xlink:href", "#" + symbol)
                Return Element
            Else
                Return Nothing
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Use element without id or coordinates; its position comes only from the transform, and empty
    ''' transform or style strings are left out.
    ''' </summary>
    Public Shared Function NewUse(ByVal Doc As System.Xml.XmlDocument,
                                   ByVal pElement As System.Xml.XmlElement,
                                   ByVal transform As String,
                                   ByVal symbol As String,
                                   ByVal style As String) As System.Xml.XmlElement

        Try
            If symbol <> "" Then

                ' Create new node and insert it into xml docu ment
                Dim Element As System.Xml.XmlElement = Doc.CreateElement("use")
                pElement.AppendChild(Element)

                ' Insert data in to new node
                If transform <> "" Then Element.SetAttribute("transform", transform)
                If style <> "" Then Element.SetAttribute("style", style)
                Element.SetAttribute("xlink:href", "#" + symbol)
                Return Element
            Else
                Return Nothing
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function


    ''' <summary>
    ''' Same as the previous builder, with an optional title attribute written first.
    ''' </summary>
    Public Shared Function NewUse(ByVal Doc As System.Xml.XmlDocument,
                                   ByVal pElement As System.Xml.XmlElement,
                                   ByVal title As String,
                                   ByVal transform As String,
                                   ByVal symbol As String,
                                   ByVal style As String) As System.Xml.XmlElement

        Try
            If symbol <> "" Then

                ' Create new node and insert it into xml docu ment
                Dim Element As System.Xml.XmlElement = Doc.CreateElement("use")
                pElement.AppendChild(Element)

                ' Insert data in to new node
                If title <> "" Then Element.SetAttribute("title", title)
                If transform <> "" Then Element.SetAttribute("transform", transform)
                If style <> "" Then Element.SetAttribute("style", style)
                Element.SetAttribute("xlink:href", "#" + symbol)
                Return Element
            Else
                Return Nothing
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Appends a child element and sets its href only when one is given; errors are reported and
    ''' give Nothing.
    ''' </summary>
    Public Shared Function NewA(ByVal Doc As System.Xml.XmlDocument, ByVal pElement As System.Xml.XmlElement, ByVal href As String) As System.Xml.XmlElement
        Try
            ' Create new node and insert it into xml docu ment
            Dim Element As System.Xml.XmlElement = Doc.CreateElement("use")
            pElement.AppendChild(Element)

            ' Insert data in to new node
            If href <> "" Then Element.SetAttribute("href", href)

            Return Element
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function


    ''' <summary>
    ''' Appends an XML comment node to pElement. Errors are shown in a message box and nothing is
    ''' returned.
    ''' </summary>
    Public Shared Sub AddComment(ByVal Doc As System.Xml.XmlDocument, ByVal pElement As System.Xml.XmlElement, ByVal Comment As String)
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' Add Comment
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Try
            ' XML forbids "--" anywhere inside a comment and a "-" at its end, and CreateComment
            ' rejects such text. These two calls target those hyphen sequences before the text
            ' reaches exml.
            change(Comment, "--", " ")
            change(Comment, "-", " ")

            ' The result of exml is what becomes the comment text.
            Dim Element As System.Xml.XmlComment = Doc.CreateComment(exml(Comment))
            pElement.AppendChild(Element)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the id unchanged unless it is empty or only spaces, in which case a short random id
    ''' is made.
    ''' </summary>
    Private Shared Function SetId(ByVal Id As String) As String
        If Trim(Id) = "" Then
            ' Guid.ToString gives 32 hex digits in hyphenated groups; Mid is 1-based, so this
            ' keeps the first group of 8 hex digits. No check is made for an id already in use.
            Return Mid(Guid.NewGuid.ToString, 1, 8)
        Else
            Return Id
        End If
    End Function

    'document
    Public Shared Function NewDocument(ByVal Doc As System.Xml.XmlDocument, ByVal DBShort As String, ByVal Command As String, ByVal PSet As String, ByVal Page As String, ByVal Pages As String, ByVal PaperWidth As String, ByVal PaperHeight As String, ByVal x0 As String, ByVal y0 As String, ByVal dx As String, ByVal dy As String) As System.Xml.XmlDocument

        ' Returns a new XmlDocument that is separate from the Doc argument. On an exception the
        ' message is shown and the final Return Nothing is reached.
        Try
            Dim XmlDoc As New System.Xml.XmlDocument

            ' Create xml declaration needed for svg
            XmlDoc.CreateXmlDeclaration("1.0", "iso-8859-1", "yes")

            Return XmlDoc
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Return Nothing

    End Function


    ''' <summary>
    ''' Cache key for GetStyle: the style id from the most recent call. It is Shared, so all Draw
    ''' instances use the same one.
    ''' </summary>
    Private Shared af As Integer


    ''' <summary>
    ''' Cache value for GetStyle: the style returned for the id held in af.
    ''' </summary>
    Private Shared ag As String


    ''' <summary>
    ''' Looks up a style with an empty string as the fallback value.
    ''' </summary>
    Public Shared Function GetStyle(ByVal StyleId) As Object
        Dim Def As String = ""
        Dim Cls As String = ""
        Return GetStyle(StyleId, Def, Cls)
    End Function

    ''' <summary>
    ''' Parameters without an As clause are Object and are late bound, so StyleId may be DBNull, a
    ''' number or a string. The branches below choose the result by which of these it is.
    ''' </summary>
    Public Shared Function GetStyle(ByVal StyleId, ByVal clss, ByVal nvls) As Object
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' Get Style of certain style if
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Try

            ' get style of give id
            Dim rows As DataRow() = Nothing
            ' A database null means no style was chosen, so the fallback nvls is returned.
            If IsDBNull(StyleId) Then
                GetStyle = nvls
                clss = ""
            ElseIf StyleId = af Then
                GetStyle = ag
            ElseIf IsNumeric(StyleId) Then
                ' Zero and negative numeric ids are not looked up and give the fallback nvls.
                If StyleId > 0 Then
                    If rows.Length > 0 Then
                        GetStyle = rows(0)("Def")
                        clss = rows(0)("Name")
                    Else
                        GetStyle = nvls
                        clss = ""
                    End If
                Else
                    GetStyle = nvls
                    clss = ""
                End If
            Else
                ' A non-numeric, non-null id goes through nz with nvls as the fallback.
                GetStyle = nz(StyleId, nvls)
                clss = ""
            End If
            ' The id and its result are stored after every branch, so a repeated call with the
            ' same id takes the cached branch.
            af = StyleId
            ag = GetStyle

        Catch ex As Exception
            MsgBox(ex.Message)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Builds an SVG transform list from position, scale and rotation. SVG applies the list right
    ''' to left to the element's coordinates: rotate first, then scale, then translate.
    ''' </summary>
    Public Shared Function Transform(ByVal Scale As Single, ByVal p As PointF, ByVal angle As Single) As String
        ' For example, scale 2, a point and angle 45 give "translate(x,y) scale(2) rotate(45)",
        ' with each number written by sformat or yformat.
        Return "translate(" + sformat(p.X) + "," + yformat(p.Y) + ") scale(" + sformat(Scale) + ") rotate(" + sformat(angle) + ")"
    End Function

    Public Shared Function Transform(ByVal Scale As Single, ByVal p As PointF) As String
        Return "translate(" + sformat(p.X) + "," + yformat(p.Y) + ") scale(" + sformat(Scale) + ")"
    End Function

    Public Shared Function Transform(ByVal p As PointF, ByVal angle As Single) As String
        Return "translate(" + sformat(p.X) + "," + yformat(p.Y) + ") rotate(" + sformat(angle) + ")"
    End Function

    ''' <summary>
    ''' Translation only; the Single x/y overloads below produce the same strings from separate
    ''' coordinates.
    ''' </summary>
    Public Shared Function Transform(ByVal p As PointF) As String
        Return "translate(" + sformat(p.X) + "," + yformat(p.Y) + ")"
    End Function


    Public Shared Function Transform(ByVal Scale As Single, ByVal x As Single, ByVal y As Single, ByVal a As Single) As String
        Return "translate(" + sformat(x) + "," + yformat(y) + ") scale(" + sformat(Scale) + ") rotate(" + sformat(a) + ")"
    End Function

    Public Shared Function Transform(ByVal x As Single, ByVal y As Single, ByVal a As Single) As String
        Return "translate(" + sformat(x) + "," + yformat(y) + ") rotate(" + sformat(a) + ")"
    End Function

    Public Shared Function Transform(ByVal x As Single, ByVal y As Single) As String
        Return "translate(" + sformat(x) + "," + yformat(y) + ")"
    End Function

    ''' <summary>
    ''' Scale only, with no translation or rotation.
    ''' </summary>
    Public Shared Function Transform(ByVal Scale As Single) As String
        Return "scale(" + sformat(Scale) + ")"
    End Function

    Public Shared Function Style(ByVal Stroke As String, ByVal StrokeWidth As String, ByVal fill As String, ByVal visibility As String) As String
        Dim s As String = ""
        If Stroke <> "" Then s = "stroke:" + Stroke
        If s <> "" Then s += ";"
        If StrokeWidth <> "" Then s = "stroke-width:" + StrokeWidth
        If s <> "" Then s += ";"
        If fill <> "" Then s = "fill:" + fill
        If s <> "" Then s += ";"
        If visibility <> "" Then s = "visibility:" + visibility
        Return s
    End Function

    ''' <summary>
    ''' Solid fill with no stroke; alpha is ignored. For example, Color.Red gives
    ''' "stroke:none;fill:rgb(255,0,0)".
    ''' </summary>
    Public Shared Function Style(ByVal fill As System.Drawing.Color) As String
        Return "stroke:none;fill:rgb(" + fill.R.ToString + "," + fill.G.ToString + "," + fill.B.ToString + ")"
    End Function

    ''' <summary>
    ''' Adds the coordinates component by component, for example (1,2) and (3,4) give (4,6).
    ''' </summary>
    Public Shared Function PointsAdd(ByVal p1 As PointF, ByVal p2 As PointF) As PointF
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' Add Points p1 and p2
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Dim p As PointF
        p.X = p1.X + p2.X
        p.Y = p1.Y + p2.Y
        Return p
    End Function

    Public Shared Function PointsAvg(ByVal p1 As PointF, ByVal p2 As PointF) As PointF
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' Compute coordinates halfway between points p1 and p2
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Dim p As PointF
        ' For example, (0,0) and (4,2) give (2,1).
        p.X = (p1.X + p2.X) / 2
        p.Y = (p1.Y + p2.Y) / 2
        Return p
    End Function

    ''' <summary>
    ''' Instance method that builds a string of name="value" pairs from this drawing's state, each
    ''' pair preceded by a space. On an exception it shows the message and returns Nothing.
    ''' </summary>
    Public Function ProcessingInstruction() As String

        Try
            Dim text As String = ""

            text += " DBShort=""" + DBShort + """"
            text += " DrawingId=""" + (Me.DrawingId).ToString + """"
            text += " Parameters=""" + Parameters.Item(1).Value.ToString + "," + Parameters.Item(2).Value.ToString + "," + Parameters.Item(3).Value.ToString + "," + Parameters.Item(4).Value.ToString + "," + Parameters.Item(5).Value.ToString + "," + Parameters.Item(6).Value.ToString + "," + Parameters.Item(7).Value.ToString + "," + Parameters.Item(8).Value.ToString + "," + Parameters.Item(8).Value.ToString + """"
            ' The page number is fixed at 1, and dx below is always written as 0.
            text += " Page=""1"""
            text += " Pages=""" + CStr(Pages) + """"
            text += " Paperwidth=""" + sformat(DRawFrame.width) + """"
            text += " Paperheight=""" + sformat(DRawFrame.height) + """"
            text += " x0=""" + sformat(DRawFrame.xi1) + """"
            text += " dx=""" + sformat(0) + """"
            ' Without a draw area, y0 and dy are both written as 0.
            If IsNothing(sDrawArea) Then
                text += " y0=""" + sformat(0) + """"
                text += " dy=""" + sformat(0) + """"
            Else
                ' y0 is the negated sum of the frame and draw-area top values, and dy is the
                ' draw-area height. For example, frame yi1 10 with area yi1 5 and yi2 105 gives y0
                ' -15 and dy 100.
                text += " y0=""" + sformat(-1 * (DRawFrame.yi1 + sDrawArea.yi1)) + """"
                text += " dy=""" + sformat(sDrawArea.yi2 - sDrawArea.yi1) + """"
            End If

            Return text

        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Returns a predicate for searches such as List(Of Draw).Find that matches a Draw whose
    ''' DrawingId equals the given Guid.
    ''' </summary>
    Public Shared Function FindByDrawingId(ByVal DrawingId As System.Guid) As Predicate(Of Draw)
        ' The lambda captures DrawingId; its parameter named Draw is a Draw instance, not the
        ' class. Guid comparison is by value.
        Return Function(Draw) Draw.DrawingId = DrawingId
    End Function


End Class
