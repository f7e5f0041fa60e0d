' Exports one row of the source table (DRow) per call, building its geometry and attributes in the
' configured output format: a MapInfo TAB written through OGR, a shapefile, or a Google Earth KML.
' The row is labelled for progress reporting, given a per-row EPSG, read as a point or as two line
' endpoints, scaled and transformed, then added to shared counters (nt, n, Sum, Mn, Mx) and to the
' Categories list. The attribute row is written through the format's add-row routine before the
' geometry routine for the same row is called. Rows with bad coordinates or failed transformations
' are logged and skipped while the result stays True. False is returned on user abort or when a
' writer routine fails, which tells the caller to stop. Option Compare Text makes every string
' comparison here case-insensitive, including the WKT type tests and the InStr category lookup.
Option Compare Text

Imports System.ComponentModel
Imports System.Security.Permissions
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports OSGeo.OGR
Imports OSGeo.OSR
Imports ProjectionUtilities2.OSR_Utilities
Imports Utilities
Imports Utilities2D
Imports Utilities3D
Imports Utilities.DataTableUtilities
Imports Utilities.LogUtilities
Imports Utilities.Strings
Imports System.Drawing
Imports System.Windows.Forms
Imports Utilities.DBUtilities
Imports Utilities.ShapeFile
Imports ProjectionUtilities2
Imports Geometry = OSGeo.OGR.Geometry

Partial Public Class GISDefinition

  Public Function GISExport() As Boolean

      Dim Z1 As Double
      Dim Z2 As Double
      Dim LinePoint As PointType
      ' LineCoord holds the two endpoints read from the line columns. LinePoint holds the row's
      ' single representative point: either the X/Y columns or the midpoint of LineCoord.
      Dim LineCoord As RectType
      Dim Point0 As PointType
      Dim Point2 As PointType
      ' CFactor is only assigned when a point factor column is configured. It is passed to
      ' GISParseString when parsing WKT.
      Dim CFactor As Double
      Dim RowEpsg As Integer
      Dim i As Integer
      Dim S1 As String = ""
      Dim Stat1 As Double
      Dim Stat2 As Double
      Dim Category As String = ""
      Dim STitle As String = ""

      Try

        GISExport = True
        ' Builds the progress title from the first five columns, skipping Guid columns and joining
        ' the rest with " - ". For example, text columns A, B, C, D around one Guid column give "A
        ' - B - C - D". A table with fewer than five columns raises an exception here, which the
        ' Catch below reports.
        For i = 0 To 4
          If DTab.Columns(i).DataType IsNot GetType(System.Guid) Then
            If STitle <> "" Then STitle = STitle & " - "
            STitle = STitle & Strings.nz(DRow(i), "")
          End If
        Next i

        ' Caps the title at 50 characters plus " ...", so a 60-character title is shown as 54
        ' characters.
        If Len(STitle) > 50 Then
          STitle = Mid(STitle, 1, 50) & " ..."
        End If
        If Not IsNothing(GIS.ParentForm) Then
          GIS.ParentForm.FormMain.ProgressIncrement("Writing: " & STitle)
          ' An abort requested on the main form returns False before anything is written, so the
          ' caller can end the export loop.
          If GIS.ParentForm.FormMain.Abort Then
            GISExport = False
            Exit Function
          End If
        End If

        ' Lets the UI process pending messages, such as an abort click, between rows.
        Application.DoEvents()

        ' nt counts every row attempted, including rows that are later skipped. n only counts rows
        ' with usable coordinates.
        nt += 1

        ' A per-row EPSG column overrides InEpsg. A null cell in that column falls back to InEpsg.
        If InEpsgColumn <> "" Then
          RowEpsg = Strings.nz(DRow(InEpsgColumn), InEpsg)
        Else
          RowEpsg = InEpsg
        End If

        ' X/Y columns take priority over the four line-end columns. Null cells become 0 before
        ' scaling by xsc/ysc, and Z is read only when a Z column exists.
        If XColumn <> "" And YColumn <> "" Then

          LinePoint.X = Val(Strings.nz(DRow(XColumn), 0)) * xsc
          LinePoint.Y = Val(Strings.nz(DRow(YColumn), 0)) * ysc
          If ZColumn <> "" Then LinePoint.Z = Val(Strings.nz(DRow(ZColumn), 0)) * zsc
          ' The point is transformed in place. On failure the row is logged and jumps to AddRow,
          ' so nothing is written for it and the method still returns True.
          If Not Transformation.Transform(RowEpsg, LinePoint.X, LinePoint.Y, LinePoint.Z, LinePoint.X, LinePoint.Y, LinePoint.Z) Then
            GIS.LogFile.AddMessage(STitle & "    *** Error in transformation")
            GoTo AddRow
          End If
        Else
          If LineX1Column <> "" And LineY1Column <> "" And LineX2Column <> "" And LineY2Column <> "" Then
            LineCoord.X1 = Val(Strings.nz(DRow(LineX1Column), 0)) * xsc
            LineCoord.Y1 = Val(Strings.nz(DRow(LineY1Column), 0)) * ysc
            LineCoord.X2 = Val(Strings.nz(DRow(LineX2Column), 0)) * xsc
            LineCoord.Y2 = Val(Strings.nz(DRow(LineY2Column), 0)) * ysc
            ' The midpoint stands in for the line's position. For example, (10,20)-(30,40) gives
            ' (20,30). The endpoints themselves are left untransformed here.
            LinePoint.X = (LineCoord.X1 + LineCoord.X2) / 2
            LinePoint.Y = (LineCoord.Y1 + LineCoord.Y2) / 2
          End If
        End If

        ' Only points with both |X| and |Y| above 0.1 enter the count, sum and bounding box, so
        ' rows with missing coordinates (read as 0) do not pull the statistics toward the origin.
        If Math.Abs(LinePoint.X) > 0.1 And Math.Abs(LinePoint.Y) > 0.1 Then
          n += 1
          Sum.X = Sum.X + LinePoint.X
          Sum.Y = Sum.Y + LinePoint.Y
          If Mn.X > LinePoint.X Then Mn.X = LinePoint.X
          If Mn.Y > LinePoint.Y Then Mn.Y = LinePoint.Y
          If Mx.X < LinePoint.X Then Mx.X = LinePoint.X
          If Mx.Y < LinePoint.Y Then Mx.Y = LinePoint.Y

        End If

        ' Validation step: a row is rejected when it has no usable position for its shape type.
        Select Case ShapeType
          Case GIS.ShapeTypeDef.Point, GIS.ShapeTypeDef.Polyline, GIS.ShapeTypeDef.Wkt
            S1 = ""
            ' S1 carries an address string (address, postal code and a fixed country suffix) that
            ' is passed to the KML point writer. With only a postal code configured, S1 starts
            ' with a comma.
            If ADRColumn <> "" Then S1 = Strings.nz(DRow(ADRColumn), "")
            If PostalCodeColumn <> "" Then S1 = S1 & "," & Strings.nz(DRow(PostalCodeColumn), "") & ",Danmark"
            If UseWKT Then
              If PointCFactorColumn <> "" Then
                ' A null factor cell gives 1.
                CFactor = Strings.nz(DRow(PointCFactorColumn), 1)
              End If

              If WKTType = "POINT" Then
                ' A WKT point row is rejected only when both the WKT cell is empty and the X
                ' coordinate is near zero. Either source is enough.
                If Strings.nz(DRow(WKTColumn), "") = "" And Math.Abs(LinePoint.X) < 0.001 Then
                  GIS.LogFile.AddMessage(STitle & "    *** Error in coordinates")
                  GoTo AddRow
                End If
              Else
                ' For non-point WKT types with an empty WKT cell, both line ends must have a
                ' nonzero X.
                If Strings.nz(DRow(WKTColumn), "") = "" And (Math.Abs(LineCoord.X1) < 0.001 Or Math.Abs(LineCoord.X2) < 0.001) Then
                  GIS.LogFile.AddMessage(STitle & "    *** Error in coordinates")
                  GoTo AddRow
                End If
              End If
            Else
              ' Without WKT, a row with no X coordinate is still accepted when an address string
              ' exists.
              If Math.Abs(LinePoint.X) < 0.001 And S1 = "" Then
                GIS.LogFile.AddMessage(STitle & "    *** Error in coordinates")
                GoTo AddRow
              End If
            End If
          Case GIS.ShapeTypeDef.Line, GIS.ShapeTypeDef.Arrow
            ' Line and arrow shapes need a nonzero X on both endpoints.
            If Math.Abs(LineCoord.X1) < 0.001 Or Math.Abs(LineCoord.X2) < 0.001 Then
              GIS.LogFile.AddMessage(STitle & "    *** Error in coordinates")
              GoTo AddRow
            End If
        End Select

        If CategoryColumn <> "" Then
          Category = ""
          ' Category type 1 uses the raw cell uppercased, and a null cell becomes "BLANK". Types 2
          ' and 3 both map the cell through GISGetCategory.
          If CategoryType = 1 Then
            Category = UCase(Strings.nz(DRow(CategoryColumn), "Blank"))
          Else
            If CategoryType = 2 Then
              Category = UCase(GISGetCategory(Strings.nz(DRow(CategoryColumn), "")))
            ElseIf CategoryType = 3 Then
              Category = UCase(GISGetCategory(Strings.nz(DRow(CategoryColumn), "")))
            End If
          End If
          If GIS.GISFormat = GIS.FormatTypeDef.Tab Then
            ' TAB and shapefile outputs store the category in the row's GGCategory column. KML
            ' instead replaces spaces with underscores.
            DRow("GGCategory") = Category
          ElseIf GIS.GISFormat = GIS.FormatTypeDef.Shape Then
            DRow("GGCategory") = Category
          ElseIf GIS.GISFormat = GIS.FormatTypeDef.Kml Then
            Category = repl(Category, " ", "_")
          End If
          ' Categories keeps each distinct category once, wrapped in slashes. For example, rows A,
          ' B, A leave "/A//B/".
          If InStr(Categories, "/" & Category & "/") = 0 Then
            Categories = Categories & "/" & Category & "/"
          End If
        End If

        ' The attribute row is written before the geometry below. A writer failure returns False
        ' and stops the export. KML rows also get a time entry.
        If GIS.GISFormat = GIS.FormatTypeDef.Tab Then
          If Not GISAddRowOGR() Then
            GISExport = False
            Exit Function
          End If

        ElseIf GIS.GISFormat = GIS.FormatTypeDef.Shape Then

          If Not GISAddRowShape() Then
            GISExport = False
            Exit Function
          End If


        ElseIf GIS.GISFormat = GIS.FormatTypeDef.Kml Then
          If Not GISAddRowGoogleEarth() Then
            GISExport = False
            Exit Function
          End If
          GISAddTimeGoogleEarth()
        End If

        Select Case ShapeType

          Case GIS.ShapeTypeDef.Point
            Point0.X = LinePoint.X
            Point0.Y = LinePoint.Y
            ' A fixed Level above the -999 sentinel overrides the row's Z and is scaled by zsc.
            ' Otherwise the Z column value is used.
            If Level > -999 Then
              Point0.Z = Level * zsc
            Else
              Point0.Z = LinePoint.Z
            End If

            If UseWKT Then
              ' When WKT is not preferred and X/Y coordinates exist, the row is exported as a
              ' single point. Otherwise the WKT cell is parsed.
              If Not WKTPreference And Math.Abs(Point0.X) > 0.001 Then
                'the point coord given through x/y coordinates
                ntot = 1
              Else
                'the point coord given through WKT
                pa = Nothing
                ReDim pa(0)
                ' GISParseString fills pa with vertices from index 1 upward, np with per-part
                ' counts and nr with the part count, and it sets ntot. A null geometry name falls
                ' back to the configured WKTType.
                WKTGeometry = GISParseString(Strings.nz(DRow(WKTColumn), ""), pa, np, nr, ntot, CFactor)
                WKTGeometry = Strings.nz(WKTGeometry, WKTType)
                For i = 1 To ntot
                  ' Every parsed vertex is transformed with the row's EPSG. A single failure skips
                  ' the whole row.
                  If Not Transformation.Transform(RowEpsg, pa(i).X, pa(i).Y, pa(i).Z, pa(i).X, pa(i).Y, pa(i).Z) Then
                    GIS.LogFile.AddMessage(STitle & "    *** Error in transformation")
                    GoTo AddRow
                  End If
                Next i

                ' A polygon with fewer than three vertices is replaced by a small closed rectangle
                ' around Point0, offset ±0.00045 in X and ±0.00025 in Y. For example, Point0
                ' (10,55) gives corners (9.99955,54.99975) through (10.00045,55.00025), with
                ' vertex 5 repeating vertex 1 as one ring of 5 points.
                If ntot < 3 And (WKTGeometry = "POLYGON" Or WKTGeometry = "MULTIPOLYGON") Then
                  ReDim pa(6)
                  pa(1).X = Point0.X - 0.00045
                  pa(1).Y = Point0.Y - 0.00025
                  pa(2).X = Point0.X + 0.00045
                  pa(2).Y = Point0.Y - 0.00025
                  pa(3).X = Point0.X + 0.00045
                  pa(3).Y = Point0.Y + 0.00025
                  pa(4).X = Point0.X - 0.00045
                  pa(4).Y = Point0.Y + 0.00025
                  pa(5).X = pa(1).X
                  pa(5).Y = pa(1).Y
                  np(0) = 5
                  ntot = 5
                  nr = 1
                ElseIf ntot < 2 And (WKTGeometry = "POLYLINE" Or WKTGeometry = "LINESTRING" Or WKTGeometry = "MULTILINESTRING") Then
                  ReDim pa(3)
                  pa(1).X = Point0.X
                  pa(1).Y = Point0.Y
                  pa(2).X = Point0.X
                  pa(2).Y = Point0.Y
                  np(0) = 2
                  ntot = 2
                  nr = 1
                ElseIf ntot = 1 And WKTGeometry = "POINT" Then
                  ' A single parsed point replaces the X/Y position. Its Z is not copied.
                  Point0.X = pa(1).X
                  Point0.Y = pa(1).Y
                End If

                If WKTGeometry = "POLYLINE" Or WKTGeometry = "LINESTRING" Or WKTGeometry = "MULTILINESTRING" Then
                  If PointStat1Column = "" And PointStat2Column = "" Or WKTGeometry = "MULTILINESTRING" Then
                  Else
                    'sectioning
                    If WKTGeometry = "MULTILINESTRING" Then
                      MsgBox("MULTILINESTRING WKT data cannot be used with sectioning", MsgBoxStyle.Critical)
                    End If
                    ' Station values default to -1 when missing, and a missing one copies the
                    ' other. For example, a null first station with a second station of 120 gives
                    ' 120 for both.
                    Stat1 = -1
                    Stat2 = -1
                    If Strings.nz(PointStat1Column, "") <> "" Then
                      Stat1 = Strings.nz(DRow(PointStat1Column), -1)
                    End If
                    If Strings.nz(PointStat2Column, "") <> "" Then
                      Stat2 = Strings.nz(DRow(PointStat2Column), -1)
                    End If

                    If Stat1 < 0 Then
                      Stat1 = Stat2
                    End If
                    If Stat2 < 0 Then
                      Stat2 = Stat1
                    End If
                    If ntot = 1 Then
                      Point0 = pa(1)
                    End If
                  End If
                End If
              End If
            Else
              ntot = 1
            End If

            ' Multi-vertex geometry is dispatched by output format and geometry name. Polygon
            ' writers receive the per-part counts np and nr, while the TAB polyline writer
            ' receives only the total vertex count. Other geometry names with several vertices
            ' write no geometry here.
            If ntot > 1 Then
              If GIS.GISFormat = GIS.FormatTypeDef.Tab Then
                If WKTGeometry = "MULTIPOLYGON" Or WKTGeometry = "POLYGON" Then
                  'region to mapinfo 
                  If Not GISCreatePolygonOGR(pa, np, nr) Then
                    GIS.LogFile.AddMessage(STitle & "    *** Error creating region")
                    GISExport = False
                    Exit Function
                  End If
                ElseIf WKTGeometry = "POLYLINE" Or WKTGeometry = "LINESTRING" Or WKTGeometry = "MULTILINESTRING" Then
                  If Not GISCreatePolylineOGR(pa, ntot) Then
                    GIS.LogFile.AddMessage(STitle & "    *** Error creating polyline")
                    GISExport = False
                    Exit Function
                  End If
                End If
              ElseIf GIS.GISFormat = GIS.FormatTypeDef.Shape Then
                If WKTGeometry = "MULTIPOLYGON" Or WKTGeometry = "POLYGON" Then
                  'region shape
                  If Not GISCreateRegionShape(pa, np, nr) Then
                    GIS.LogFile.AddMessage(STitle & "    *** Error creating region shape")
                    GISExport = False
                    Exit Function
                  End If
                ElseIf WKTGeometry = "POLYLINE" Or WKTGeometry = "LINESTRING" Or WKTGeometry = "MULTILINESTRING" Then
                  If Not GISCreatePolylineShape(pa, np, nr) Then
                    GIS.LogFile.AddMessage(STitle & "    *** Error creating polyline shape")
                    GISExport = False
                    Exit Function
                  End If
                End If
              ElseIf GIS.GISFormat = GIS.FormatTypeDef.Kml Then
                If WKTGeometry = "MULTIPOLYGON" Or WKTGeometry = "POLYGON" Then
                  If Not GISCreateRegionGoogleEarth(pa, np, nr, LevelType, Category, LabelsInFolder) Then
                    GIS.LogFile.AddMessage(STitle & "    *** Error creating region")
                    GISExport = False
                    Exit Function
                  End If
                ElseIf WKTGeometry = "POLYLINE" Or WKTGeometry = "LINESTRING" Or WKTGeometry = "MULTILINESTRING" Then
                  If Not GISCreatePolylineGoogleEarth(pa, np, nr, LevelType, Category, LabelsInFolder) Then
                    GIS.LogFile.AddMessage(STitle & "    *** Error creating polyline")
                    GISExport = False
                    Exit Function
                  End If
                End If
              End If

            Else
              ' -1 in X or Y marks an unusable position and suppresses the point. KML points also
              ' receive dstrg1, dstrg2 and the address string S1.
              If Point0.X <> -1 And Point0.Y <> -1 Then
                If GIS.GISFormat = GIS.FormatTypeDef.Tab Then
                  'point to mapinfo
                  If Not GISCreatePointOGR(Point0) Then
                    GIS.LogFile.AddMessage(STitle & "    *** Error creating point")
                    GISExport = False
                    Exit Function
                  End If
                ElseIf GIS.GISFormat = GIS.FormatTypeDef.Shape Then
                  'point to shapefile
                  If Not GISCreatePointShape(Point0) Then
                    GIS.LogFile.AddMessage(STitle & "    *** Error creating point shape")
                    GISExport = False
                    Exit Function
                  End If
                ElseIf GIS.GISFormat = GIS.FormatTypeDef.Kml Then
                  If Not GISCreatePointGoogleEarth(Point0, LevelType, Category, dstrg1, dstrg2, S1, LabelsInFolder) Then
                    GIS.LogFile.AddMessage(STitle & "    *** Error creating point")
                    GISExport = False
                    Exit Function
                  End If
                End If
              End If
            End If

          Case GIS.ShapeTypeDef.Line
            ' LineType 0 writes a two-vertex line between the endpoints. Any other value writes
            ' the axis-aligned rectangle spanned by them. For example, (0,0)-(4,2) gives
            ' (0,0),(4,0),(4,2),(0,2),(0,0).
            If LineType = 0 Then
              ReDim pa(3)
              pa(1).X = LineCoord.X1
              pa(1).Y = LineCoord.Y1
              pa(2).X = LineCoord.X2
              pa(2).Y = LineCoord.Y2
              ' Here Level is used without zsc scaling, unlike the point case.
              If Level > -999 Then
                pa(1).Z = Level
                pa(2).Z = Level
              Else
                pa(1).Z = LineCoord.Z1
                pa(2).Z = LineCoord.Z2
              End If
              ntot = 2
              If GIS.GISFormat = GIS.FormatTypeDef.Tab Then
                If Not GISCreatePolylineOGR(pa, ntot) Then
                  GISExport = False
                  Exit Function
                End If
              ElseIf GIS.GISFormat = GIS.FormatTypeDef.Shape Then
                If Not GISCreatePolylineShape(pa, ntot) Then
                  GISExport = False
                  Exit Function
                End If
              ElseIf GIS.GISFormat = GIS.FormatTypeDef.Kml Then
                If Not GISCreatePolylineGoogleEarth(pa, ntot, LevelType, Category, LabelsInFolder) Then
                  GISExport = False
                  Exit Function
                End If
              End If
            Else
              ReDim pa(6)
              pa(1).X = LineCoord.X1
              pa(1).Y = LineCoord.Y1
              pa(2).X = LineCoord.X2
              pa(2).Y = LineCoord.Y1
              pa(3).X = LineCoord.X2
              pa(3).Y = LineCoord.Y2
              pa(4).X = LineCoord.X1
              pa(4).Y = LineCoord.Y2
              pa(5).X = LineCoord.X1
              pa(5).Y = LineCoord.Y1
              If Level > -999 Then
                pa(1).Z = Level
                pa(2).Z = Level
                pa(3).Z = Level
                pa(4).Z = Level
                pa(5).Z = Level
              Else
                pa(1).Z = LineCoord.Z1
                ' Without a fixed level, the two side corners take the mean of Z1 and Z2.
                pa(2).Z = (LineCoord.Z1 + LineCoord.Z2) / 2
                pa(3).Z = LineCoord.Z2
                pa(4).Z = (LineCoord.Z1 + LineCoord.Z2) / 2
                pa(5).Z = LineCoord.Z1
              End If
              ntot = 5
              If GIS.GISFormat = GIS.FormatTypeDef.Tab Then
                'region to mapinfo 
                If Not GISCreatePolygonOGR(pa, ntot) Then
                  GISExport = False
                  Exit Function
                End If

              ElseIf GIS.GISFormat = GIS.FormatTypeDef.Shape Then
                If Not GISCreateRegionShape(pa, ntot) Then
                  GISExport = False
                  Exit Function
                End If
              ElseIf GIS.GISFormat = GIS.FormatTypeDef.Kml Then
                If Not GISCreateRegionGoogleEarth(pa, ntot, LevelType, Category, LabelsInFolder) Then
                  GISExport = False
                  Exit Function
                End If
              End If
            End If

          Case GIS.ShapeTypeDef.Polyline, GIS.ShapeTypeDef.Wkt
            For i = 0 To n - 1
              pa(i + 1) = pa(i)
              If Level > -999 Then
                pa(i + 1).Z = Level
              End If
            Next i
            ntot = n

            If GIS.GISFormat = GIS.FormatTypeDef.Tab Then
              'polyline to mapinfo
              If Not GISCreatePolylineOGR(pa, ntot) Then
                GISExport = False
                Exit Function
              End If


            ElseIf GIS.GISFormat = GIS.FormatTypeDef.Shape Then
              'polyline to shapefile
              If Not GISCreatePolylineShape(pa, ntot) Then
                GISExport = False
                Exit Function
              End If

            ElseIf GIS.GISFormat = GIS.FormatTypeDef.Kml Then
              'polyline to Google Earth
              If Not GISCreatePolylineGoogleEarth(pa, ntot, LevelType, Category, LabelsInFolder) Then
                GISExport = False
                Exit Function
              End If
            End If

            GISExport = False
            Exit Function

          Case GIS.ShapeTypeDef.Circle

            ' The circle radius and height default to 1 when their columns are empty, then are
            ' scaled by vsc1 and vsc2. TAB output gets a circle of that radius, shapefile output
            ' only the centre point, and KML a circle using both values and the fixed argument 16.
            Point0.X = LinePoint.X
            Point0.Y = LinePoint.Y
            Stat1 = GetRowValue(DRow, CircleValueColumnRadius, 1) * vsc1
            Stat2 = GetRowValue(DRow, CircleValueColumnHeight, 1) * vsc2
            If Point0.X <> -1 And Point0.Y <> -1 Then
              If GIS.GISFormat = GIS.FormatTypeDef.Tab Then
                If Not GISCreateCircleOGR(Point0, Stat1) Then
                  GISExport = False
                  Exit Function
                End If
              ElseIf GIS.GISFormat = GIS.FormatTypeDef.Shape Then
                If Not GISCreatePointShape(Point0) Then
                  GISExport = False
                  Exit Function
                End If
              ElseIf GIS.GISFormat = GIS.FormatTypeDef.Kml Then
                If Not GISCreateCircleGoogleEarth(Point0, Stat1, Stat2, LevelType, Category, 16, True) Then
                  GISExport = False
                  Exit Function
                End If
              End If
            End If

          ' These shape types write only the attribute row added above.
          Case GIS.ShapeTypeDef.Shape
          Case GIS.ShapeTypeDef.Arrow
          Case GIS.ShapeTypeDef.Arc5
          Case GIS.ShapeTypeDef.Arc

          Case GIS.ShapeTypeDef.Cylinder

            ' A cylinder uses one X/Y position with two levels: Z = (Z column - level + 50) * zsc.
            ' For example, Z value 10, level 2 and zsc 1 give 58. A missing second level (-999)
            ' gives 1059.
            Point0.X = LinePoint.X
            Point0.Y = LinePoint.Y

            Point2.X = LinePoint.X
            Point2.Y = LinePoint.Y

            Stat1 = GetRowValue(DRow, ZColumn, -999)
            Z1 = GetRowValue(DRow, CylinderLevelColumn1, 0)
            Z2 = GetRowValue(DRow, CylinderLevelColumn2, -999)

            Point0.Z = (Stat1 - Z1 + 50) * zsc
            Point2.Z = (Stat1 - Z2 + 50) * zsc

            If Point0.X <> -1 And Point0.Y <> -1 Then

              If GIS.GISFormat = GIS.FormatTypeDef.Tab Then
                ' TAB and shapefile outputs write LinePoint, without the computed levels. Only KML
                ' uses Point0 and Point2 to build a cone.
                If Not GISCreatePointOGR(LinePoint) Then
                  GISExport = False
                  Exit Function
                End If
              ElseIf GIS.GISFormat = GIS.FormatTypeDef.Shape Then
                If Not GISCreatePointShape(LinePoint) Then
                  GISExport = False
                  Exit Function
                End If

              ElseIf GIS.GISFormat = GIS.FormatTypeDef.Kml Then
                If Not GISCreateConeGoogleEarth(Point0, Point2, 10, 10, Category, 12) Then
                  GISExport = False
                  Exit Function
                End If
              End If
            End If

        End Select

' Skipped rows jump here. Normal rows also fall through here, keeping the result set earlier.
AddRow:

      Catch ex As Exception
        ' An exception is shown to the user and the function returns the True set at the start, so
        ' the caller continues with the next row.
        MessageBox.Show(ex.ToString)
      End Try

  End Function

End Class
