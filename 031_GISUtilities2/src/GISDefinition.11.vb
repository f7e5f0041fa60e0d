' Writes KML markup to the shared writer for extruded circles, cones and style blocks, and parses
' semicolon-separated strings into Color and Font values. The shape methods build each ring point
' by point from a centre, a radius and an angle step, scaling the x and y offsets by separate
' factors. Their placemarks point through styleUrl at the StandardStyle, LabelStyle or CAT_ ids
' that GISCreateStyleGoogleEarth and GISCreateCategoryStyleGoogleEarth emit. Placemark names and
' descriptions come from the shared dstrg1, dstrg2 and dstrg3 fields, and folder-mode circle
' labels go to GoogleData instead of writer. Each method catches its own exceptions, returning
' False, Nothing or a default value, or showing a message box.
Option Compare Text
Imports System.Drawing
Imports System.Windows.Forms
Imports Utilities.Strings

Partial Public Class GISDefinition
    ''' <summary>
    ''' Point record: the circle method reads only x and y, while the cone method also writes z as
    ''' each vertex altitude; z and the two offsets are Single, so they hold less precision than x
    ''' and y.
    ''' </summary>
    Public Structure PointType
        Public stat As Double
        Public x As Double
        Public y As Double
        Public z As Single
        Public offset1 As Single
        Public offset2 As Single
        Public cd As Integer
    End Structure
    ''' <summary>
    ''' Two corners, each with x, y and z, all stored as Double, unlike PointType, whose z is a
    ''' Single.
    ''' </summary>
    Public Structure RectType
        Public x1 As Double
        Public y1 As Double
        Public z1 As Double
        Public x2 As Double
        Public y2 As Double
        Public z2 As Double
    End Structure

    ''' <summary>
    ''' Members up to eDimension take 0 through 7 by position; the last three are pinned to 9, 10
    ''' and 11, so no member has the value 8.
    ''' </summary>
    Private Enum eGphType
        eLine
        eSymbol
        eText
        eArea
        eSpecialGraphics
        eDuctBlock
        eRasterElement
        eDimension
        ePlotfile = 9
        eSwitch = 10
        ePolyText = 11
    End Enum

    ''' <summary>
    ''' Writes one closed, extruded polygon placemark approximating a circle of Radius around p,
    ''' with Height on every vertex, and returns True if every write succeeds or False on any
    ''' exception. With Folder False the description goes into the polygon placemark; with Folder
    ''' True the polygon carries only name and style, and a centre point placemark styled LabelStyle
    ''' is appended to GoogleData when dstrg1 or dstrg2 is non-empty.
    ''' </summary>
    Public Function GISCreateCircleGoogleEarth(p As PointType, Radius As Double, Height As Double, LevelType As String, Category As String, Optional n As Integer = 24, Optional Folder As Boolean = True) As Boolean

        Try
            ' Angle step per vertex; the default n = 24 gives 15 degrees. If n is 0, the Double
            ' division yields infinity instead of raising an error, and the loop's single point is
            ' computed from NaN.
            Dim Phi As Double = 2 * Math.PI / n
            Dim N0 As Integer
            Dim x As Double
            Dim Y As Double
            If Folder = False Then
                writer.WriteLine("    <Placemark>")
                writer.WriteLine("     <name>" & exml(dstrg1) & "</name>")
                If dstrg3 <> "" Then writer.WriteLine(dstrg3)

                ' Option Compare Text makes this and the other = and <> string tests ignore case.
                ' An empty Category falls back to StandardStyle; otherwise the id is CAT_ plus the
                ' category, matching the ids GISCreateCategoryStyleGoogleEarth writes.
                If Category = "" Then
                    writer.WriteLine("      <styleUrl>#StandardStyle</styleUrl>")
                Else
                    writer.WriteLine("      <styleUrl>#CAT_" & Category & "</styleUrl>")
                End If

                If dstrg2 <> "" Then
                    ' A dstrg2 that already holds an <ExtendedData> block is written unchanged,
                    ' since it forms its own element; any other text is wrapped in a description
                    ' element. The search ignores case.
                    If InStr(dstrg2, "<ExtendedData>", CompareMethod.Text) > 0 Then
                        writer.WriteLine(dstrg2)
                    Else
                        writer.WriteLine("  <description>" & vbCrLf & dstrg2 & vbCrLf & "  </description>")
                    End If
                End If
                writer.WriteLine("      <Polygon>")
                writer.WriteLine("       <extrude>1</extrude>")
                writer.WriteLine("       <tessellate>1</tessellate>")
                writer.WriteLine("       <altitudeMode>" & nz(LevelType, "relativeToGround") & "</altitudeMode>")
                writer.WriteLine("       <outerBoundaryIs>")
                writer.WriteLine("        <LinearRing>")
                writer.WriteLine("         <coordinates>")
                ' Runs n + 1 times, so the last vertex, at angle n * Phi = 2π, repeats the first
                ' and closes the ring. With Radius 100 and n 24, N0 = 0 gives (p.x + 0.0018, p.y)
                ' and N0 = 6 (90 degrees) gives (p.x, p.y + 0.0009), so the x spread is twice the
                ' y spread.
                For N0 = 0 To n
                    x = p.x + (Radius * Math.Cos(N0 * Phi)) * 0.000018
                    Y = p.y + (Radius * Math.Sin(N0 * Phi)) * 0.000009
                    ' Str always uses a period as decimal separator, whatever the culture, which
                    ' keeps the comma-separated tuple parseable; it puts a space before
                    ' non-negative numbers, and Trim removes it.
                    writer.WriteLine(Trim(Str(x)) & "," & Trim(Str(Y)) & "," & Trim(Str(Height)))
                Next
                writer.WriteLine("         </coordinates>")
                writer.WriteLine("        </LinearRing>")
                writer.WriteLine("       </outerBoundaryIs>")
                writer.WriteLine("      </Polygon>")
                writer.WriteLine("    </Placemark>")

            Else
                writer.WriteLine("    <Placemark>")
                writer.WriteLine("     <name>" & exml(dstrg1) & "</name>")
                If dstrg3 <> "" Then writer.WriteLine(dstrg3)
                If Category = "" Then
                    writer.WriteLine("      <styleUrl>#StandardStyle</styleUrl>")
                Else
                    writer.WriteLine("      <styleUrl>#CAT_" & Category & "</styleUrl>")
                End If
                writer.WriteLine("      <Polygon>")
                writer.WriteLine("       <extrude>1</extrude>")
                writer.WriteLine("       <tessellate>1</tessellate>")
                writer.WriteLine("       <altitudeMode>" & nz(LevelType, "relativeToGround") & "</altitudeMode>")
                writer.WriteLine("       <outerBoundaryIs>")
                writer.WriteLine("        <LinearRing>")
                writer.WriteLine("         <coordinates>")
                For N0 = 0 To n
                    x = p.x + (Radius * Math.Cos(N0 * Phi)) * 0.000018
                    Y = p.y + (Radius * Math.Sin(N0 * Phi)) * 0.000009
                    writer.WriteLine(Trim(Str(x)) & "," & Trim(Str(Y)) & "," & Trim(Str(Height)))
                Next
                writer.WriteLine("         </coordinates>")
                writer.WriteLine("        </LinearRing>")
                writer.WriteLine("       </outerBoundaryIs>")
                writer.WriteLine("      </Polygon>")
                writer.WriteLine("    </Placemark>")
                ' Folder mode only: the label point is queued in GoogleData instead of writer,
                ' with name, description and dstrg3 text and the same altitude mode as the
                ' polygon; its coordinates are the untouched centre p.x, p.y plus Height.
                If dstrg1 <> "" Or dstrg2 <> "" Then
                    GoogleData.Append("    <Placemark>" & vbCrLf)
                    GoogleData.Append("     <name>" & exml(dstrg1) & "</name>" & vbCrLf)
                    GoogleData.Append("     <Snippet maxLines=" & Chr(34) & "0" & Chr(34) & "></Snippet>")
                    GoogleData.Append("     <styleUrl>#LabelStyle</styleUrl>" & vbCrLf)
                    If dstrg2 <> "" Then
                        If InStr(dstrg2, "<ExtendedData>", CompareMethod.Text) > 0 Then
                            GoogleData.Append(dstrg2)
                        Else
                            GoogleData.Append("     <description>" & vbCrLf & dstrg2 & vbCrLf & "     </description>")
                        End If
                    End If
                    If dstrg3 <> "" Then GoogleData.Append(dstrg3)
                    GoogleData.Append("     <Point>" & vbCrLf)
                    GoogleData.Append("      <altitudeMode>" & nz(LevelType, "relativeToGround") & "</altitudeMode>" & vbCrLf)
                    GoogleData.Append("      <coordinates>" & Str(p.x) & "," & Str(p.y) & "," & Str(Height) & "</coordinates>" & vbCrLf)
                    GoogleData.Append("     </Point>" & vbCrLf)
                    GoogleData.Append("    </Placemark>" & vbCrLf)

                End If
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Writes one placemark whose MultiGeometry holds n four-sided faces joining a ring of radius
    ''' r1 around p1 at altitude p1.z to a ring of radius r2 around p2 at altitude p2.z, in absolute
    ''' altitude mode. Only side faces are written, so both ends stay open. An empty Category writes
    ''' no styleUrl at all, unlike the circle's StandardStyle fallback. Returns False on any
    ''' exception.
    ''' </summary>
    Public Function GISCreateConeGoogleEarth(p1 As PointType, p2 As PointType, r1 As Double, r2 As Double, Category As String, Optional n As Integer = 12) As Boolean
        Try
            Dim x As Double
            Dim Y As Double
            Dim N0 As Integer
            Dim Phi As Double = 2 * Math.PI / n
            writer.WriteLine("    <Placemark>")
            writer.WriteLine("     <name>" & exml(dstrg1) & "</name>")
            If Category <> "" Then writer.WriteLine("      <styleUrl>#CAT_" & Category & "</styleUrl>")
            writer.WriteLine("      <MultiGeometry>")
            ' One face per angle pair (N0, N0 + 1); for the last face N0 + 1 equals n, whose angle
            ' 2π lands on the first vertex, so the faces wrap round without a gap. The default n =
            ' 12 gives 30 degree steps and 12 faces.
            For N0 = 0 To n - 1
                writer.WriteLine("       <Polygon>")
                writer.WriteLine("        <altitudeMode>absolute</altitudeMode>")
                writer.WriteLine("        <outerBoundaryIs>")
                writer.WriteLine("        <LinearRing>")
                writer.WriteLine("         <coordinates>")
                ' Each face visits bottom at N0, bottom at N0 + 1, top at N0 + 1, top at N0, then
                ' bottom at N0 again, so its fifth coordinate equals its first and the ring is
                ' closed.
                x = p1.x + (r1 * Math.Cos(N0 * Phi)) * 0.000018
                Y = p1.y + (r1 * Math.Sin(N0 * Phi)) * 0.000009
                writer.WriteLine(Trim(Str(x)) & "," & Trim(Str(Y)) & "," & Trim(Str(p1.z)))
                x = p1.x + (r1 * Math.Cos((N0 + 1) * Phi)) * 0.000018
                Y = p1.y + (r1 * Math.Sin((N0 + 1) * Phi)) * 0.000009
                writer.WriteLine(Trim(Str(x)) & "," & Trim(Str(Y)) & "," & Trim(Str(p1.z)))
                x = p2.x + (r2 * Math.Cos((N0 + 1) * Phi)) * 0.000018
                Y = p2.y + (r2 * Math.Sin((N0 + 1) * Phi)) * 0.000009
                writer.WriteLine(Trim(Str(x)) & "," & Trim(Str(Y)) & "," & Trim(Str(p2.z)))
                x = p2.x + (r2 * Math.Cos(N0 * Phi)) * 0.000018
                Y = p2.y + (r2 * Math.Sin(N0 * Phi)) * 0.000009
                writer.WriteLine(Trim(Str(x)) & "," & Trim(Str(Y)) & "," & Trim(Str(p2.z)))
                x = p1.x + (r1 * Math.Cos(N0 * Phi)) * 0.000018
                Y = p1.y + (r1 * Math.Sin(N0 * Phi)) * 0.000009
                writer.WriteLine(Trim(Str(x)) & "," & Trim(Str(Y)) & "," & Trim(Str(p1.z)))
                writer.WriteLine("         </coordinates>")
                writer.WriteLine("        </LinearRing>")
                writer.WriteLine("        </outerBoundaryIs>")
                writer.WriteLine("       </Polygon>")
            Next
            writer.WriteLine("      </MultiGeometry>")
            writer.WriteLine("     </Placemark>")
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Writes the fixed styles (StandardStyle and LabelStyle from the layer settings, three text
    ''' styles, BlackAndWhite, HideChildren), then the per-category styles, then a legend folder
    ''' holding one legend item. An exception is shown in a message box, and anything already
    ''' written stays in writer.
    ''' </summary>
    Public Sub GISCreateStyleGoogleEarth()
        Try
            writer.WriteLine("")
            writer.WriteLine("  <Style id=" & Chr(34) & "StandardStyle" & Chr(34) & ">")
            writer.WriteLine("   <LineStyle>")
            writer.WriteLine("    <color>" & Hexc(LineColor) & "</color>")
            writer.WriteLine("    <colorMode>normal</colorMode>")
            ' Widths and scales are the stored values divided by 10; for example, LineWidth 20
            ' gives width 2, and a LabelFont size of 12 gives label scale 1.2.
            writer.WriteLine("    <width>" & Str(LineWidth / 10) & "</width>")
            writer.WriteLine("   </LineStyle>")
            writer.WriteLine("   <PolyStyle>")
            writer.WriteLine("    <color>" & Hexc(FillColor) & "</color>")
            writer.WriteLine("    <colorMode>normal</colorMode>")
            ' Fill is on in both branches; EnableOutline switches only the outline element between
            ' 1 and 0.
            If EnableOutline = True Then
                writer.WriteLine("    <fill>1</fill>")
                writer.WriteLine("    <outline>1</outline>")
            Else
                writer.WriteLine("    <fill>1</fill>")
                writer.WriteLine("    <outline>0</outline>")
            End If
            writer.WriteLine("   </PolyStyle>")
            writer.WriteLine("   <LabelStyle>")
            writer.WriteLine("    <color>" & Hexc(LabelForeColor) & "</color>")
            writer.WriteLine("    <colorMode>normal</colorMode>")
            writer.WriteLine("    <scale>" & Str(LabelFont.Size / 10) & "</scale>")
            writer.WriteLine("   </LabelStyle>")
            writer.WriteLine("   <IconStyle>")
            writer.WriteLine("    <color>" & Hexc(PointColor) & "</color>")
            writer.WriteLine("    <colorMode>normal</colorMode>")
            writer.WriteLine("    <scale>" & Str(PointSize / 10) & "</scale>")
            writer.WriteLine("    <Icon>" & Marker & "</Icon>")
            writer.WriteLine("   </IconStyle>")
            ' The balloon template goes into StandardStyle only when BalloonStyle is non-empty and
            ' nz(LabelsInFolder, False) is False. LabelStyle below tests BalloonStyle alone, so in
            ' label-folder mode the balloon reaches only placemarks that use LabelStyle. CDATA
            ' lets the template carry markup without escaping.
            If nz(BalloonStyle, "") <> "" And Not nz(LabelsInFolder, False) Then
                writer.WriteLine("   <BalloonStyle>")
                writer.WriteLine("    <text><![CDATA[")
                writer.WriteLine(BalloonStyle)
                writer.WriteLine("    ]]></text>")
                writer.WriteLine("   </BalloonStyle>")
            End If

            writer.WriteLine("  </Style>")
            writer.WriteLine("")
            writer.WriteLine("  <Style id=" & Chr(34) & "LabelStyle" & Chr(34) & ">")
            writer.WriteLine("   <LineStyle>")
            writer.WriteLine("    <color>" & Hexc(LabelForeColor) & "</color>")
            writer.WriteLine("    <colorMode>normal</colorMode>")
            writer.WriteLine("    <width>1</width>")
            writer.WriteLine("   </LineStyle>")
            writer.WriteLine("   <PolyStyle>")
            writer.WriteLine("    <color>" & Hexc(FillColor) & "</color>")
            writer.WriteLine("    <colorMode>normal</colorMode>")
            ' EnableOutline is tested the opposite way here, so LabelStyle's outline is 1 whenever
            ' StandardStyle's is 0, and the reverse.
            If EnableOutline = False Then
                writer.WriteLine("    <fill>1</fill>")
                writer.WriteLine("    <outline>1</outline>")
            Else
                writer.WriteLine("    <fill>1</fill>")
                writer.WriteLine("    <outline>0</outline>")
            End If
            writer.WriteLine("   </PolyStyle>")
            writer.WriteLine("   <LabelStyle>")
            writer.WriteLine("    <color>" & Hexc(LabelForeColor) & "</color>")
            writer.WriteLine("    <colorMode>normal</colorMode>")
            writer.WriteLine("    <scale>" & Str(LabelFont.Size / 10) & "</scale>")
            writer.WriteLine("   </LabelStyle>")
            writer.WriteLine("   <IconStyle>")
            writer.WriteLine("    <color>" & Hexc(PointColor) & "</color>")
            writer.WriteLine("    <colorMode>normal</colorMode>")
            writer.WriteLine("    <scale>" & Str(PointSize / 10) & "</scale>")
            writer.WriteLine("    <Icon>" & Marker & "</Icon>")
            writer.WriteLine("   </IconStyle>")
            If nz(BalloonStyle, "") <> "" Then
                writer.WriteLine("   <BalloonStyle>")
                writer.WriteLine("    <text><![CDATA[")
                writer.WriteLine(BalloonStyle)
                writer.WriteLine("    ]]></text>")
                writer.WriteLine("   </BalloonStyle>")
            End If
            writer.WriteLine("  </Style>")

            writer.WriteLine("")
            ' The three text styles differ in label scale (0.6, 0.8, 1.2), and SmallText uses a
            ' constant label colour instead of LabelForeColor. An icon scale of 0.01 shrinks the
            ' marker to almost nothing, leaving mainly the label visible.
            writer.WriteLine("  <Style id=" & Chr(34) & "SmallText" & Chr(34) & ">")
            writer.WriteLine("   <LabelStyle>")
            writer.WriteLine("    <color>FF000000</color>")
            writer.WriteLine("    <colorMode>normal</colorMode>")

            writer.WriteLine("    <scale>0.6</scale>")
            writer.WriteLine("   </LabelStyle>")
            writer.WriteLine("   <IconStyle>")
            writer.WriteLine("    <color>ff0000ff</color>")
            writer.WriteLine("    <scale>0.01</scale>")
            writer.WriteLine("    <Icon>http://maps.google.com/mapfiles/kml/shapes/shaded_dot.png</Icon>")
            writer.WriteLine("   </IconStyle>")
            writer.WriteLine("  </Style>")

            writer.WriteLine("")
            writer.WriteLine("  <Style id=" & Chr(34) & "NormalText" & Chr(34) & ">")
            writer.WriteLine("   <LabelStyle>")
            writer.WriteLine("    <color>" & Hexc(LabelForeColor) & "</color>")
            writer.WriteLine("    <colorMode>normal</colorMode>")
            writer.WriteLine("    <scale>0.8</scale>")
            writer.WriteLine("   </LabelStyle>")
            writer.WriteLine("   <IconStyle>")
            writer.WriteLine("    <color>ff0000ff</color>")
            writer.WriteLine("   <scale>0.01</scale>")
            writer.WriteLine("    <Icon>http://maps.google.com/mapfiles/kml/shapes/shaded_dot.png</Icon>")
            writer.WriteLine("   </IconStyle>")
            writer.WriteLine("  </Style>")

            writer.WriteLine("")
            writer.WriteLine("  <Style id=" & Chr(34) & "LargeText" & Chr(34) & ">")
            writer.WriteLine("   <LabelStyle>")
            writer.WriteLine("    <color>" & Hexc(LabelForeColor) & "</color>")
            writer.WriteLine("    <colorMode>normal</colorMode>")
            writer.WriteLine("    <scale>1.2</scale>")
            writer.WriteLine("   </LabelStyle>")
            writer.WriteLine("   <IconStyle>")
            writer.WriteLine("    <color>ff0000ff</color>")
            writer.WriteLine("    <scale>0.01</scale>")
            writer.WriteLine("    <Icon>http://maps.google.com/mapfiles/kml/shapes/shaded_dot.png</Icon>")
            writer.WriteLine("   </IconStyle>")
            writer.WriteLine("  </Style>")

            writer.WriteLine("")
            ' Uses only constant colours, independent of the layer settings, with fill on and
            ' outline off for polygons.
            writer.WriteLine("  <Style id=" & Chr(34) & "BlackAndWhite" & Chr(34) & ">")

            writer.WriteLine("   <LineStyle>")
            writer.WriteLine("    <color>FF000000</color>")
            writer.WriteLine("    <width>0</width>")
            writer.WriteLine("   </LineStyle>")

            writer.WriteLine("   <PolyStyle>")
            writer.WriteLine("    <color>FF000000</color>")
            writer.WriteLine("    <colorMode>normal</colorMode>")
            writer.WriteLine("    <fill>1</fill>")
            writer.WriteLine("    <outline>0</outline>")
            writer.WriteLine("   </PolyStyle>")

            writer.WriteLine("   <LabelStyle>")
            writer.WriteLine("    <color>FFFFFFFF</color>")
            writer.WriteLine("    <colorMode>normal</colorMode>")
            writer.WriteLine("    <scale>0.6</scale>")
            writer.WriteLine("   </LabelStyle>")

            writer.WriteLine("   <IconStyle>")
            writer.WriteLine("    <color>ff0000ff</color>")
            writer.WriteLine("    <scale>0.01</scale>")
            writer.WriteLine("    <Icon>http://maps.google.com/mapfiles/kml/shapes/shaded_dot.png</Icon>")
            writer.WriteLine("   </IconStyle>")
            writer.WriteLine("  </Style>")
            writer.WriteLine("")
            ' A folder using this style shows in the viewer's list as a single item whose children
            ' cannot be expanded or toggled one by one.
            writer.WriteLine("  <Style id=" & Chr(34) & "HideChildren" & Chr(34) & ">")
            writer.WriteLine("   <ListStyle>")
            writer.WriteLine("    <listItemType>checkHideChildren</listItemType>")
            writer.WriteLine("   </ListStyle>")
            writer.WriteLine("  </Style>")
            ' Category styles follow the fixed styles; the legend folder opened next is closed by
            ' GISCreateFolderEndGoogleEarth, so the start and end calls must stay paired.
            GISCreateCategoryStyleGoogleEarth()
            ' Setup "DK" picks the folder name Legende, and any other value picks Legend; under
            ' Option Compare Text, "dk" matches as well.
            If GIS.Sys.Setup = "DK" Then
                GISCreateFolderStartGoogleEarth("Legende", False, False)
            Else
                GISCreateFolderStartGoogleEarth("Legend", False, False)
            End If
            GISCreateLegendItemGoogleEarth("", nz(Table, ""), ShapeType)
            GISCreateFolderEndGoogleEarth()
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Writes one CAT_&lt;Category&gt; style per entry in GISSchema.GISCategories, the ids that the
    ''' shape methods' styleUrl refers to. Line, fill and point colour and size come from the
    ''' category, while label colour and scale come from the layer. Two categories with the same
    ''' name produce two styles with the same id. Errors are shown with the GISCreatePolygonStyle
    ''' prefix.
    ''' </summary>
    Public Function GISCreateCategoryStyleGoogleEarth() As DataTable
        Try
            ' With no schema, nothing is written and the DataTable result stays Nothing.
            If IsNothing(GISSchema) Then Exit Function
            For Each gc As GISCategory In GISSchema.GISCategories
                writer.WriteLine("  <Style id=" & Chr(34) & "CAT_" & gc.Category & Chr(34) & ">")
                writer.WriteLine("   <LineStyle>")
                writer.WriteLine("    <color>" & Hexc(gc.LineColor) & "</color>")
                writer.WriteLine("    <width>" & Str(gc.LineWidth / 10) & "</width>")
                writer.WriteLine("   </LineStyle>")
                writer.WriteLine("   <PolyStyle>")
                writer.WriteLine("    <color>" & Hexc(gc.FillColor) & "</color>")
                writer.WriteLine("    <colorMode>normal</colorMode>")
                writer.WriteLine("    <fill>1</fill>")
                writer.WriteLine("    <outline>1</outline>")
                writer.WriteLine("   </PolyStyle>")
                writer.WriteLine("   <LabelStyle>")
                writer.WriteLine("    <color>" & Hexc(LabelForeColor) & "</color>")
                writer.WriteLine("    <colorMode>normal</colorMode>")
                writer.WriteLine("    <scale>" & Str(LabelFont.Size / 10) & "</scale>")
                writer.WriteLine("   </LabelStyle>")
                writer.WriteLine("   <IconStyle>")
                writer.WriteLine("    <color>" & Hexc(gc.PointColor) & "</color>")

                ' A category PointSize of zero or less falls back to the layer's PointSize; either
                ' way the scale is the size divided by 10, so 15 gives 1.5.
                If gc.PointSize > 0 Then
                    writer.WriteLine("    <scale>" & Str(gc.PointSize / 10) & "</scale>")
                Else
                    writer.WriteLine("    <scale>" & Str(PointSize / 10) & "</scale>")
                End If
                ' The icon value goes through nz with gc.Symbol first, and Marker and then a fixed
                ' shape image as the second arguments.
                writer.WriteLine("    <Icon>" & nz(gc.Symbol, nz(Marker, "http://maps.google.com/mapfiles/kml/shapes/donut.png")) & "</Icon>")
                writer.WriteLine("   </IconStyle>")
                writer.WriteLine("  </Style>")
            Next

        Catch ex As Exception
            MessageBox.Show("GISCreatePolygonStyle: " & vbCrLf & vbCrLf & ex.ToString)
        End Try
    End Function
    ''' <summary>
    ''' Splits the string on semicolons and hands the first four parts, each passed through nz with
    ''' 255, to Color.FromArgb in the order read. For example, "255;0;0" splits into "255", "0", "0"
    ''' followed by empty items. If a part fails to convert or FromArgb rejects a value outside 0 to
    ''' 255, the error is shown and the function reaches End Function, returning the default Color.
    ''' </summary>
    Public Shared Function GISGetColor(ByRef ColorString As String) As Color
        Dim cd As New ColorDialog
        Dim Color As New Color
        Try
            ' The five extra semicolons ensure at least six items after the split, so tmp(0)
            ' through tmp(3) exist even for an empty or short string.
            Dim s As String = ColorString & ";;;;;"
            Dim tmp() As String = s.Split(";"c)
            Dim r As Integer = nz(tmp(0), 255)
            Dim g As Integer = nz(tmp(1), 255)
            Dim b As Integer = nz(tmp(2), 255)
            Dim a As Integer = nz(tmp(3), 255)
            Return Color.FromArgb(r, g, b, a)
        Catch ex As Exception
            MessageBox.Show(ex.ToString)

        End Try
    End Function

    ''' <summary>
    ''' Reads name;size;Bold;Italic;Underline;Strikeout, with each style word checked at its own
    ''' position, so Italic must be the fourth item even when the font is not bold. An empty name
    ''' returns Nothing. Val takes the leading number of the size and gives 0 for non-numeric text;
    ''' the Font constructor throws for size 0, and that error is shown and turned into Nothing.
    ''' </summary>
    Public Shared Function GISGetFont(ByVal sFont As String) As Font
        Try
            Dim s As String = sFont
            Dim FontStyle As FontStyle
            Dim FontName As String
            Dim FontSize As Single
            ' Eight extra semicolons make temp(0) through temp(5) exist for any input, so missing
            ' parts compare as empty strings.
            s &= ";;;;;;;;"
            Dim temp() As String = s.Split(CChar(";"))
            If temp(0) <> "" Then
                FontName = CStr(temp(0))
                FontSize = CSng(Val(temp(1)))
                If temp(2) = "Bold" Then FontStyle = FontStyle.Bold Else FontStyle = FontStyle.Regular
                ' Adds the FontStyle flag values Italic 2, Underline 4 and Strikeout 8 to the Bold
                ' (1) or Regular (0) base. Each flag is added at most once, so the sum equals a
                ' bitwise Or: "Arial;10;Bold;Italic" gives 3, which is Bold plus Italic.
                If temp(3) = "Italic" Then FontStyle += 2
                If temp(4) = "Underline" Then FontStyle += 4
                If temp(5) = "Strikeout" Then FontStyle += 8
                Return New Font(FontName, FontSize, FontStyle, GraphicsUnit.Point)
            Else
                Return Nothing
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            Return Nothing
        End Try
    End Function

End Class
