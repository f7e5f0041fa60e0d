' Describes a drawing's page frame: an outer and an inner rectangle, the page size and flags for
' what to display. It is built either with fixed defaults or from one drFrame data row. Save
' writes the current values back to every drFrame row of the drawing. Svg renders the frames,
' page-break ticks and a design grid into the given XML element. The small functions derive
' margins, corner coordinates, the outer size and the SVG viewBox from the two rectangles.
Imports Utilities.Strings
Imports System.Data
Imports System.Xml
Imports DBUtilities
Imports DrawUtilities2.Draw

Public Class DrawFrame

  Public SizeId As Guid
  Public DisplayOuterFrame As Boolean
  Public OuterFrame As DrawRect
  ''' <summary>
  ''' Copy of OuterFrame taken at construction; Save writes OuterFrame, not this copy.
  ''' </summary>
  Public oFrame As DrawRect
  Public DisplayInnerFrame As Boolean
  Public InnerFrame As DrawRect
  ''' <summary>
  ''' Copy of InnerFrame taken at construction; Save likewise writes only InnerFrame.
  ''' </summary>
  Public iFrame As DrawRect
  Public GeneratePages As Boolean
  Public PageWidth As Single
  Public PageHeight As Single
  Public DisplayPageBreaks As Boolean
  Public DisplayDesignGrid As Boolean
  Public FitWidth As Boolean
  Public FitHeight As Boolean
  Public SectionX As Single
  Public SectionY As Single
  Public CADLayer As String
  Public Visible As Boolean
  Public DrawAreas As New List(Of DrawArea)

  Public Draw As Draw

  Public Sub New()
  End Sub

  Public Sub New(ByVal Draw As Draw)

    Try
      Me.Draw = Draw

      ' Defaults: outer frame 0,0 to 210,297 and inner frame 17,8 to 202,291, which give margins
      ' of 17 left, 8 right, 8 bottom and 6 top through the margin functions below.
      SizeId = Guid.Empty
      DisplayOuterFrame = False
      OuterFrame = New DrawRect(Draw, 0, 0, 210, 297, enumStyle.Frame)
      oFrame = OuterFrame.Copy
      DisplayInnerFrame = True
      InnerFrame = New DrawRect(Draw, 17, 8, 202, 291, enumStyle.iFrame)
      iFrame = InnerFrame.Copy
      GeneratePages = True
      PageWidth = 210
      PageHeight = 297
      DisplayPageBreaks = False
      DisplayDesignGrid = False
      FitWidth = False
      FitHeight = False
      SectionX = 0
      SectionY = 0
      CADLayer = ""
      Visible = True

    Catch ex As Exception : MsgBox(ex.ToString)
    End Try

  End Sub

  ''' <summary>
  ''' The nz defaults here differ from the other constructor: True for DisplayOuterFrame, False for
  ''' Visible and 0 for both style ids.
  ''' </summary>
  Public Sub New(ByVal Draw As Draw, ByVal FRow As DataRow)

    Try
      Me.Draw = Draw

      SizeId = nz(FRow("SizeId"), Guid.Empty)
      DisplayOuterFrame = nz(FRow("DisplayOuterFrame"), True)
      OuterFrame = New DrawRect(Draw, nz(FRow("xo1"), 0), nz(FRow("yo1"), 0), nz(FRow("xo2"), 210), nz(FRow("yo2"), 297), nz(FRow("StyleIdo"), 0))
      oFrame = OuterFrame.Copy
      DisplayInnerFrame = nz(FRow("DisplayInnerFrame"), True)
      InnerFrame = New DrawRect(Draw, nz(FRow("xi1"), 17), nz(FRow("yi1"), 8), nz(FRow("xi2"), 202), nz(FRow("yi2"), 291), nz(FRow("StyleIdi"), 0))
      iFrame = InnerFrame.Copy
      GeneratePages = nz(FRow("GeneratePages"), True)
      PageWidth = nz(FRow("Pagewidth"), 210)
      PageHeight = nz(FRow("Pageheight"), 297)
      DisplayPageBreaks = nz(FRow("DisplayPageBreaks"), False)
      DisplayDesignGrid = nz(FRow("DisplayDesignGrid"), False)
      FitWidth = nz(FRow("FitWidth"), False)
      FitHeight = nz(FRow("FitHeight"), False)
      SectionX = nz(FRow("SectionX"), 0)
      SectionY = nz(FRow("SectionY"), 0)
      CADLayer = nz(FRow("CADLayer"), "")
      Visible = nz(FRow("Visible"), False)

    Catch ex As Exception : MsgBox(ex.ToString)
    End Try
  End Sub

  Public Sub Save()
    Try

      Dim ErrorMessage As String = ""
      ' As in the footer, the DrawingId is quoted and every matching drFrame row gets the same
      ' values; this loop adds no row when none matches.
      Dim sqlRec As String = "Select * from drFrame where DrawingId = " & Chr(34) & Draw.DrawingId.ToString & Chr(34)
      Dim aTable As New dbTable(Draw.ConnectDraw, sqlRec, "drFrame", True, False, ErrorMessage)
      Dim aDatatable As DataTable = aTable.DataTable

      Dim aDataRow As DataRow
      For Each aDataRow In aDatatable.Rows

        aDataRow("SizeId") = SizeId
        aDataRow("DisplayOuterFrame") = DisplayOuterFrame
        aDataRow("xo1") = OuterFrame.p1.X
        aDataRow("yo1") = OuterFrame.p1.Y
        aDataRow("xo2") = OuterFrame.p2.X
        aDataRow("yo2") = OuterFrame.p2.Y
        aDataRow("StyleIdo") = OuterFrame.StyleId
        aDataRow("DisplayInnerFrame") = DisplayInnerFrame
        aDataRow("xi1") = InnerFrame.p1.X
        aDataRow("yi1") = InnerFrame.p1.Y
        aDataRow("xi2") = InnerFrame.p2.X
        aDataRow("yi2") = InnerFrame.p2.Y
        aDataRow("StyleIdi") = InnerFrame.StyleId
        aDataRow("GeneratePages") = GeneratePages
        aDataRow("Pagewidth") = PageWidth
        aDataRow("Pageheight") = PageHeight
        aDataRow("DisplayPageBreaks") = DisplayPageBreaks
        aDataRow("FitWidth") = FitWidth
        aDataRow("FitHeight") = FitHeight
        aDataRow("SectionX") = SectionX
        aDataRow("SectionY") = SectionY
        aDataRow("DisplayDesignGrid") = DisplayDesignGrid
        aDataRow("CADLayer") = nulv(CADLayer, "")
        aDataRow("Visible") = Visible

      Next

      aTable.Save(ErrorMessage)

    Catch ex As Exception : MsgBox(ex.ToString)
    End Try
  End Sub

  Public Function Clone() As Object
    ' Shallow copy: reference-type fields such as the DrawAreas list and Draw are shared with the
    ' original.
    Return MemberwiseClone()
  End Function


  Public Sub Svg(ByVal pElement As XmlElement)
    Try

      AddComment(Draw.Doc, pElement, "Frame")
      Dim FrameElement As XmlElement = NewG(Draw.Doc, pElement, "Frame", "Frame", , , nz(CADLayer, "Frame"))

      'outer frame
      If DisplayOuterFrame Then NewRect(Draw.Doc, FrameElement, OuterFrame.p1.X, OuterFrame.p2.Y, OuterFrame.Width, OuterFrame.Height, , OuterFrame.DrawStyle.Style)

      'inner frame
      If DisplayInnerFrame Then NewRect(Draw.Doc, FrameElement, InnerFrame.p1.X, InnerFrame.p2.Y, InnerFrame.Width, InnerFrame.Height, , InnerFrame.DrawStyle.Style)
      If DisplayPageBreaks Then
        Dim xo1 = Me.xo1()
        Dim xi2 = Me.xi2()
        Dim LeftMargin = Me.LeftMargin()
        Dim RightMargin = Me.RightMargin()
        Dim yo1 = Me.yo1()
        Dim yo2 = OuterFrame.p2.Y
        ' These locals are not the TopMargin and BottomMargin functions: the top length compares
        ' the p1 corners and the bottom one the p2 corners. The bottom length is negative when the
        ' inner frame lies inside, e.g. 291 - 297 = -6, so that tick runs from yo2 toward the
        ' inner frame's p2.Y.
        Dim TopMarginLength = InnerFrame.p1.Y - OuterFrame.p1.Y
        Dim BottomMargin = InnerFrame.p2.Y - OuterFrame.p2.Y

        Dim y = OuterFrame.p1.Y
        Dim yp = PageHeight
        Dim x = OuterFrame.p1.X
        Dim xp = PageWidth

        Dim sPath = ""

        ' Ticks start one page height past the outer frame's p1.Y and stop before yo2; with y from
        ' 0, PageHeight 100 and yo2 297, ticks land at 100 and 200. PageHeight and PageWidth must
        ' be positive or these loops never end.
        y += yp
        Do Until y >= yo2
          PathAppend(sPath, "M", xo1, y)
          PathAppend(sPath, "h", LeftMargin, 0)
          PathAppend(sPath, "M", xi2, y)
          PathAppend(sPath, "h", RightMargin, 0)
          y += yp
        Loop

        x += xp
        ' Vertical ticks stop at the inner frame's right edge xi2, not at xo2; each draws one tick
        ' from the top edge and one from the bottom edge.
        Do Until x >= xi2
          PathAppend(sPath, "M", x, yo1)
          PathAppend(sPath, "v", TopMarginLength, 0)
          PathAppend(sPath, "M", x, yo2)
          PathAppend(sPath, "v", BottomMargin, 0)
          x += xp
        Loop
        ' If no tick fits inside the frame, the path is still added with an empty string.
        NewPath(Draw.Doc, FrameElement, sPath)

      End If

      If DisplayDesignGrid Then
        Dim x1 = xi1()
        Dim x2 = xi2()
        Dim w = x2 - x1
        Dim y1 = yi1()
        Dim y2 = yi2()
        Dim h = y2 - y1
        Dim x, y As Single

        ' The grid group is translated to the inner frame's p1 corner, so grid coordinates run
        ' from 0 to w and from 0 to h.
        Dim GridElement As XmlElement = NewG(Draw.Doc, FrameElement, "Design Grid", , , Transform(x1, y1))
        Dim AnnoElement As XmlElement = NewG(Draw.Doc, GridElement, "Design Grid - Annotation")

        Dim sMinor As String = ""
        Dim sMajor As String = ""

        y = 0
        ' Lines every 2 units strictly below h; where y Mod 10 = 0 the line is major and gets a
        ' label left of the grid. Stepping by 2 from 0 keeps the Single values exact. With the
        ' default h of 283 this gives lines at 0 to 282 and labels at 0, 10, ... 280.
        Do Until y >= h
          If y Mod 10 = 0 Then
            PathAppend(sMajor, "M", 0, y)
            PathAppend(sMajor, "h", w, 0)
            NewText(Draw.Doc, AnnoElement, Transform(-1.5, y - 1), CStr(y), "stroke:none;fill:green;font-size:2.2;font-family:Verdana;text-anchor:end")
          Else
            PathAppend(sMinor, "M", 0, y)
            PathAppend(sMinor, "h", w, 0)
          End If
          y += 2
        Loop

        x = 0
        ' Columns follow the same rule with labels centred above the grid; the default w of 185
        ' gives lines at 0 to 184 and labels up to 180.
        Do Until x >= w
          If x Mod 10 = 0 Then
            PathAppend(sMajor, "M", x, 0)
            PathAppend(sMajor, "v", h, 0)
            NewText(Draw.Doc, AnnoElement, Transform(x, -3.5), CStr(x), "stroke:none;fill:green;font-size:2.2;font-family:Verdana;text-anchor:middle")
          Else
            PathAppend(sMinor, "M", x, 0)
            PathAppend(sMinor, "v", h, 0)
          End If
          x += 2
        Loop
        ' Minor and major lines are gathered into two path strings, so each set becomes one path
        ' element with its own stroke width.
        NewPath(Draw.Doc, GridElement, "Design Grid - Minor", sMinor, "stroke:green;stroke-width:0.01;fill:none")
        NewPath(Draw.Doc, GridElement, "Design Grid - Major", sMajor, "stroke:green;stroke-width:0.3;fill:none")
      End If

    Catch ex As Exception : MsgBox(ex.ToString)
    End Try

  End Sub


  Public Sub FrameAddDesign(ByVal pElement As XmlElement, ByVal F As DataRow)
    Try
      ' The DArea column value is used as the condition; a value that does not convert to Boolean
      ' throws and ends in the message box. Only a comment and a Frame group on layer F("Cad") are
      ' added.
      If F("DArea") Then
        AddComment(Draw.Doc, pElement, "Frame")
        Dim FrameElement As XmlElement = NewG(Draw.Doc, pElement, "Frame", "Frame", , , F("Cad"))
      End If
    Catch ex As Exception : MsgBox(ex.ToString)
    End Try
  End Sub

  ''' <summary>
  ''' Margins are differences between inner and outer corners; with the defaults LeftMargin is 17
  ''' and RightMargin is 8.
  ''' </summary>
  Public Function LeftMargin() As Single
    Return InnerFrame.p1.X - OuterFrame.p1.X
  End Function
  Public Function RightMargin() As Single
    Return OuterFrame.p2.X - InnerFrame.p2.X
  End Function
  ''' <summary>
  ''' BottomMargin uses the p1 corners and TopMargin the p2 corners; with the defaults they return 8
  ''' and 6.
  ''' </summary>
  Public Function BottomMargin() As Single
    Return InnerFrame.p1.Y - OuterFrame.p1.Y
  End Function
  Public Function TopMargin() As Single
    Return OuterFrame.p2.Y - InnerFrame.p2.Y
  End Function


  ''' <summary>
  ''' Each accessor below returns one coordinate of p1 or p2 of the outer or inner frame, as its
  ''' body shows.
  ''' </summary>
  Public Function xo1() As Single
    Return OuterFrame.p1.X
  End Function

  Public Function yo1() As Single
    Return OuterFrame.p1.Y
  End Function

  Public Function xo2() As Single
    Return OuterFrame.p2.X
  End Function

  Public Function yo2() As Single
    Return OuterFrame.p2.Y
  End Function


  Public Function xi1() As Single
    Return InnerFrame.p1.X
  End Function

  Public Function yi1() As Single
    Return InnerFrame.p1.Y
  End Function

  Public Function xi2() As Single
    Return InnerFrame.p2.X
  End Function

  Public Function yi2() As Single
    Return InnerFrame.p2.Y
  End Function

  ''' <summary>
  ''' Size of the outer frame, 210 by 297 with the defaults.
  ''' </summary>
  Public Function width() As Single
    Return OuterFrame.p2.X - OuterFrame.p1.X
  End Function

  Public Function height() As Single
    Return OuterFrame.p2.Y - OuterFrame.p1.Y
  End Function

  ''' <summary>
  ''' Pads the outer frame by 10 on each side; with the defaults the numbers are -10, 307, 230 and
  ''' 317. The y value comes from yo2 and goes through yformat rather than sformat. On an error it
  ''' shows the message and returns Nothing.
  ''' </summary>
  Public Function ViewBox() As String
    Try
      Return sformat(xo1() - 10) & " " & yformat(yo2() + 10) & " " & sformat(width() + 20) & " " & sformat(height() + 20)
    Catch ex As Exception : MsgBox(ex.Message) : Return Nothing
    End Try
  End Function


End Class
