' Writes geometry held in 1-based PointType arrays to three outputs: KML text for Google Earth
' through the shared writer and the GoogleData StringBuilder, OGR features through WKT text passed
' to the shared Feature and Layer, and shapefile records added to moShpFileCur. Multi-ring
' overloads take one flat point array plus a per-ring count array np and a ring count nr, and walk
' a running offset so that ring v occupies the next np(v) points. OGR and shapefile output
' multiply X by xsc and Y by ysc, while KML writes raw coordinates. KML names and descriptions
' come from the shared dstrg1, dstrg2 and dstrg3, so callers set these before each call. Option
' Compare Text makes the Category string tests below case-insensitive.
Option Compare Text
Option Explicit On

Imports System.IO
Imports System.Data.OleDb
Imports System.Text
Imports System.Windows.Forms
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports Microsoft.Win32
Imports Utilities.Strings

Partial Public Class GISDefinition
#Region "Global Variable Definitions"

#End Region



  ''' <summary>
  ''' Writes one KML Placemark holding every ring of a feature as a Polygon inside a MultiGeometry.
  ''' With Folder False, each ring's label Point is written into the same MultiGeometry. With Folder
  ''' True, the polygons go to writer and each ring's label becomes a separate LabelStyle Placemark
  ''' appended to GoogleData, so the caller must later write GoogleData out itself. Returns False if
  ''' any exception occurs, which can leave a partly written Placemark in writer.
  ''' </summary>
  Public Function GISCreateRegionGoogleEarth(p() As PointType, np() As Integer, nr As Integer, LevelType As String, Category As String, Optional Folder As Boolean = True) As Boolean
    Dim v As Integer
    Dim x As Integer
    Dim i As Double
    Dim j As Double
    Dim n As Integer

    Try
      ' When nr is zero nothing is written and the call still reports success.
      If Math.Abs(nr) > 0 Then  ' otherwise it's ok, e.g. no features selected
        If Not Folder Then
          writer.WriteLine("    <Placemark>")
          writer.WriteLine("     <name>" + exml(dstrg1) + "</name>")
          writer.WriteLine("     <Snippet maxLines=""0""></Snippet>")
          If dstrg2 <> "" Then writer.WriteLine(dstrg2)
          If dstrg3 <> "" Then writer.WriteLine(dstrg3)
          If Category = "" Then
            writer.WriteLine("      <styleUrl>#StandardStyle</styleUrl>")
          Else
            writer.WriteLine("      <styleUrl>#CAT_" & Category & "</styleUrl>")
          End If
          writer.WriteLine("   <MultiGeometry>")
          ' x is the running offset into p. For np = {4, 5}, ring 0 uses p(1) to p(4) and ring 1
          ' uses p(5) to p(9), because p is read from index 1.
          x = 0
          For v = 0 To nr - 1
            writer.WriteLine("    <Polygon>")
            writer.WriteLine("     <extrude>1</extrude>")
            ' nz supplies clampToGround as the alternative to LevelType for the KML altitude mode.
            writer.WriteLine("     <altitudeMode>" + nz(LevelType, "clampToGround") + "</altitudeMode>")
            writer.WriteLine("     <outerBoundaryIs>")
            writer.WriteLine("      <LinearRing>")
            writer.WriteLine("       <coordinates>")
            ' i and j collect the X and Y sums of this ring so the label point can be placed at
            ' the vertex mean. For vertices (0,0), (2,0), (2,2), (0,2) the label lands at (1,1).
            ' The sums are reset for each ring.
            i = 0
            j = 0
            For n = x + 1 To x + np(v)
              ' Str always uses a period as the decimal separator, whatever the culture. Trim
              ' removes the leading space Str puts before non-negative numbers, giving KML tuples
              ' such as 1.5,2,0.
              writer.WriteLine(Trim(Str(p(n).X)) + "," + Trim(Str(p(n).Y)) + "," + Trim(Str(p(n).Z)))
              i += p(n).X
              j += p(n).Y
            Next
            writer.WriteLine("       </coordinates>")
            writer.WriteLine("      </LinearRing>")
            writer.WriteLine("     </outerBoundaryIs>")
            writer.WriteLine("    </Polygon>")
            x += np(v)
            ' A label point is written only when there is a name to show.
            If dstrg1 <> "" Then
              writer.WriteLine("    <Point>")
              writer.WriteLine("     <coordinates>")
              writer.WriteLine("      " + Str(i / np(v)) + "," + Str(j / np(v)))
              writer.WriteLine("     </coordinates>")
              writer.WriteLine("    </Point>")
            End If
          Next
          writer.WriteLine("   </MultiGeometry>")
          writer.WriteLine(" </Placemark>")

        Else
          ' Folder mode uses the same polygon output but keeps label points out of the polygon
          ' Placemark. Only dstrg3 is written here; dstrg2 is reserved for the label Placemarks.
          writer.WriteLine("    <Placemark>")
          writer.WriteLine("     <name>" + exml(dstrg1) + "</name>")
          writer.WriteLine("     <Snippet maxLines=""0""></Snippet>")
          If dstrg3 <> "" Then writer.WriteLine(dstrg3)
          If Category = "" Then
            writer.WriteLine("      <styleUrl>#StandardStyle</styleUrl>")
          Else
            writer.WriteLine("      <styleUrl>#CAT_" & Category & "</styleUrl>")
          End If
          writer.WriteLine("     <MultiGeometry>")
          x = 0
          For v = 0 To nr - 1
            writer.WriteLine("      <Polygon>")
            writer.WriteLine("       <extrude>1</extrude>")
            writer.WriteLine("       <altitudeMode>" + nz(LevelType, "clampToGround") + "</altitudeMode>")
            writer.WriteLine("       <outerBoundaryIs>")
            writer.WriteLine("        <LinearRing>")
            writer.WriteLine("         <coordinates>")
            i = 0
            j = 0
            For n = x + 1 To x + np(v)
              writer.WriteLine(Trim(Str(p(n).X)) + "," + Trim(Str(p(n).Y)) + "," + Trim(Str(p(n).Z)))
              i += p(n).X
              j += p(n).Y
            Next
            writer.WriteLine("         </coordinates>")
            writer.WriteLine("        </LinearRing>")
            writer.WriteLine("       </outerBoundaryIs>")
            writer.WriteLine("      </Polygon>")
            x += np(v)
            ' A label Placemark is queued in GoogleData when there is either a name or a
            ' description. dstrg3 is appended without a line break, so it should carry its own.
            If dstrg1 <> "" Or dstrg2 <> "" Then
              GoogleData.Append("    <Placemark>" & vbCrLf)
              GoogleData.Append("     <name>" + exml(dstrg1) + "</name>" & vbCrLf)
              GoogleData.Append("     <Snippet maxLines=""0""></Snippet>" & vbCrLf)
              If dstrg2 <> "" Then GoogleData.Append(dstrg2 & vbCrLf)
              If dstrg3 <> "" Then GoogleData.Append(dstrg3)
              GoogleData.Append("      <styleUrl>#LabelStyle</styleUrl>" & vbCrLf)
              GoogleData.Append("    <Point>" & vbCrLf)
              GoogleData.Append("     <coordinates>" & vbCrLf)
              GoogleData.Append("      " + Str(i / np(v)) + "," + Str(j / np(v)) & vbCrLf)
              GoogleData.Append("     </coordinates>" & vbCrLf)
              GoogleData.Append("    </Point>" & vbCrLf)
              GoogleData.Append(" </Placemark>" & vbCrLf)
            End If
          Next
          writer.WriteLine("     </MultiGeometry>")
          writer.WriteLine("    </Placemark>")
        End If
      End If
      Return True
    Catch ex As Exception
      Return False
    End Try
  End Function

  ''' <summary>
  ''' Single-ring version of the KML writer. The name falls back to Category through nz when dstrg1
  ''' is empty, and polygons are written with extrude 0. The leading blank line lets the text be
  ''' placed after existing Placemarks written elsewhere.
  ''' </summary>
  Public Function GISCreateRegionGoogleEarth(p() As PointType, np As Integer, LevelType As String, Category As String, Optional Folder As Boolean = True) As Boolean
    'Creates write statement that may be pasted on top of existing google file
    'where, e.g. placemark data has been written by link from GSD
    Dim n As Integer
    Dim i As Double
    Dim j As Double
    Try
      ' When np is zero nothing is written and the call still reports success.
      If Math.Abs(np) > 0 Then  ' otherwise ok, e.g. nothing selected

        If Not Folder Then
          writer.WriteLine("")
          writer.WriteLine("    <Placemark>")
          writer.WriteLine("     <name>" + exml(nz(dstrg1, Category)) + "</name>")
          writer.WriteLine("     <Snippet maxLines=""0""></Snippet>")
          If dstrg2 <> "" Then writer.WriteLine(dstrg2)
          If dstrg3 <> "" Then writer.WriteLine(dstrg3)

          If Category = "" Then
            writer.WriteLine("      <styleUrl>#StandardStyle</styleUrl>")
          Else
            writer.WriteLine("      <styleUrl>#CAT_" & Category & "</styleUrl>")
          End If

          writer.WriteLine("   <MultiGeometry>")
          writer.WriteLine("    <Polygon>")
          writer.WriteLine("     <extrude>0</extrude>")
          writer.WriteLine("     <altitudeMode>" + nz(LevelType, "clampToGround") + "</altitudeMode>")
          writer.WriteLine("     <outerBoundaryIs>")
          writer.WriteLine("      <LinearRing>")
          writer.WriteLine("       <coordinates>")
          ' Points are read from p(1) to p(np), so p(0) is never used. The i and j sums start at
          ' zero because they are fresh locals on each call.
          For n = 1 To np
            writer.WriteLine(Trim(Str(p(n).X)) + "," + Trim(Str(p(n).Y)) + "," + Trim(Str(p(n).Z)))
            i += p(n).X
            j += p(n).Y
          Next
          writer.WriteLine("       </coordinates>")
          writer.WriteLine("      </LinearRing>")
          writer.WriteLine("     </outerBoundaryIs>")
          writer.WriteLine("    </Polygon>")
          ' Without Folder, the label Point sits inside the same MultiGeometry and is written only
          ' when a name exists.
          If dstrg1 <> "" Then
            writer.WriteLine("    <Point>")
            writer.WriteLine("     <coordinates>")
            writer.WriteLine("      " + Str(i / np) + "," + Str(j / np))
            writer.WriteLine("     </coordinates>")
            writer.WriteLine("    </Point>")
          End If
          writer.WriteLine("   </MultiGeometry>")
          writer.WriteLine(" </Placemark>")

        Else
          writer.WriteLine("")
          writer.WriteLine("    <Placemark>")
          writer.WriteLine("     <name>" + exml(nz(dstrg1, Category)) + "</name>")
          writer.WriteLine("     <Snippet maxLines=""0""></Snippet>")
          If dstrg3 <> "" Then writer.WriteLine(dstrg3)

          ' The comparisons are case-insensitive under Option Compare Text, so blackandwhite also
          ' selects the BlackAndWhite style.
          If Category = "" Then
            writer.WriteLine("     <styleUrl>#StandardStyle</styleUrl>")
          ElseIf Category = "BlackAndWhite" Then
            writer.WriteLine("     <styleUrl>#BlackAndWhite</styleUrl>")
          Else
            writer.WriteLine("     <styleUrl>#CAT_" & Category & "</styleUrl>")
          End If

          ' In Folder mode the Polygon is written directly under the Placemark with no
          ' MultiGeometry wrapper.
          writer.WriteLine("     <Polygon>")
          writer.WriteLine("      <extrude>0</extrude>")
          writer.WriteLine("      <altitudeMode>" + nz(LevelType, "clampToGround") + "</altitudeMode>")
          writer.WriteLine("      <outerBoundaryIs>")
          writer.WriteLine("       <LinearRing>")
          writer.WriteLine("        <coordinates>")
          For n = 1 To np
            writer.WriteLine(Trim(Str(p(n).X)) + "," + Trim(Str(p(n).Y)) + "," + Trim(Str(p(n).Z)))
            i += p(n).X
            j += p(n).Y
          Next
          writer.WriteLine("        </coordinates>")
          writer.WriteLine("       </LinearRing>")
          writer.WriteLine("      </outerBoundaryIs>")
          writer.WriteLine("     </Polygon>")
          writer.WriteLine("    </Placemark>")
          ' The label Placemark is added to GoogleData after the polygon Placemark is closed. Its
          ' position is the vertex mean divided by np, which is nonzero here.
          If dstrg1 <> "" Or dstrg2 <> "" Then
            GoogleData.Append("" & vbCrLf)
            GoogleData.Append("    <Placemark>" & vbCrLf)
            GoogleData.Append("     <name>" + exml(nz(dstrg1, Category)) + "</name>" & vbCrLf)
            GoogleData.Append("     <Snippet maxLines=""0""></Snippet>" & vbCrLf)
            If dstrg2 <> "" Then GoogleData.Append(dstrg2 & vbCrLf)
            If dstrg3 <> "" Then GoogleData.Append(dstrg3)
            GoogleData.Append("     <styleUrl>#LabelStyle</styleUrl>" & vbCrLf)
            GoogleData.Append("     <Point>" & vbCrLf)
            GoogleData.Append("      <coordinates>" & vbCrLf)
            GoogleData.Append("       " + Str(i / np) + "," + Str(j / np) & vbCrLf)
            GoogleData.Append("      </coordinates>" & vbCrLf)
            GoogleData.Append("     </Point>" & vbCrLf)
            GoogleData.Append("    </Placemark>" & vbCrLf)
          End If
        End If
      End If
      Return True
    Catch ex As Exception
      Return False
    End Try
  End Function

  ''' <summary>
  ''' Builds a one-ring WKT polygon from p(1) to p(np), scaled by xsc and ysc, and stores it on the
  ''' shared Feature before adding it to Layer. For points (1,2) and (3,4) with unit scales the text
  ''' reads POLYGON(( 1  2, 3  4)); the extra spaces from Str are accepted by WKT parsing. A nonzero
  ''' SetGeometry result returns False before CreateFeature, so no feature is added.
  ''' </summary>
  Public Function GISCreatePolygonOGR(p() As PointType, np As Integer) As Boolean
    Dim n As Integer
    Dim ss As String = ""

    Try
      ss = "POLYGON("
      ss += "("
      For n = 1 To np
        If n > 1 Then ss += ","
        ss += Str(xsc * p(n).X) & " " & Str(ysc * p(n).Y)
      Next
      ss += ")"
      ss += ")"
      If Feature.SetGeometry(OSGeo.OGR.Geometry.CreateFromWkt(ss)) <> 0 Then Return False
      Layer.CreateFeature(Feature)
      Return True
    Catch ex As Exception
      MsgBox(ex.ToString)
      Return False
    End Try
  End Function

  ''' <summary>
  ''' Builds multi-ring WKT from the flat point array. j is the running offset into p, and k puts
  ''' commas only between points within a ring. Feature and Layer must already be set up by the
  ''' caller, as in the single-ring version.
  ''' </summary>
  Public Function GISCreatePolygonOGR(ByRef p() As PointType, np() As Integer, nr As Integer) As Boolean
    Dim m As Integer
    Dim n As Integer
    Dim j As Integer
    Dim k As Integer
    Dim ss As String = ""

    Try
      ss = "MULTIPOLYGON("
      j = 0
      For m = 0 To nr - 1
        ss += "("
        k = 0
        For n = j + 1 To j + np(m)
          If k > 0 Then ss += ","
          k += 1
          ss = ss + Str(xsc * p(n).X) & " " & Str(ysc * p(n).Y)
        Next
        ss += ")"
        j += np(m)
      Next
      ss += ")"
      If Feature.SetGeometry(OSGeo.OGR.Geometry.CreateFromWkt(ss)) <> 0 Then Return False
      Layer.CreateFeature(Feature)
      Return True
    Catch ex As Exception
      MsgBox(ex.ToString)
      Return False
    End Try
  End Function

  ''' <summary>
  ''' Adds one single-part polygon record to moShpFileCur, using points p(1) to p(np) scaled by xsc
  ''' and ysc. Exceptions are shown in a message box and reported as False.
  ''' </summary>
  Public Function GISCreateRegionShape(ByRef p() As PointType, ByRef np As Long) As Boolean
    Dim oPart As Shape.CPart
    Dim oPolygon As Shape.CPolygon
    Dim n As Integer

    Try
      oPolygon = New Shape.CPolygon

      oPart = New Shape.CPart()
      For n = 1 To np
        oPart.AddPoint(xsc * p(n).X, ysc * p(n).Y)
      Next
      oPolygon.Add(oPart)
      oPart = Nothing
      moShpFileCur.Add(oPolygon)
      oPolygon = Nothing
      Return True
    Catch ex As Exception
      MessageBox.Show("GISCreateRegionShape: " & vbCrLf & vbCrLf & ex.ToString)
      Return False
    End Try
  End Function

  ''' <summary>
  ''' Builds a WKT LINESTRING from p(1) to p(np) with the same scaling and comma rules as the
  ''' polygon version, then stores it on Feature and adds it to Layer.
  ''' </summary>
  Public Function GISCreatePolylineOGR(p() As PointType, np As Integer) As Boolean
    Dim n As Integer
    Dim ss As String = ""

    Try
      ss = "LINESTRING("
      For n = 1 To np
        If n > 1 Then ss += ","
        ss += Str(xsc * p(n).X) & " " & Str(ysc * p(n).Y)
      Next
      ss += ")"
      If Feature.SetGeometry(OSGeo.OGR.Geometry.CreateFromWkt(ss)) <> 0 Then Return False
      Layer.CreateFeature(Feature)
      Return True
    Catch ex As Exception
      MsgBox(ex.ToString)
      Return False
    End Try
  End Function

  ''' <summary>
  ''' Multi-part line version. Each part takes the next np(m) points, tracked by offset j, and k
  ''' separates points within a part.
  ''' </summary>
  Public Function GISCreatePolylineOGR(ByRef p() As PointType, np() As Integer, nr As Integer) As Boolean
    Dim m As Integer
    Dim n As Integer
    Dim j As Integer
    Dim k As Integer
    Dim ss As String = ""

    Try
      ss = "MULTILINESTRING("
      j = 0
      For m = 0 To nr - 1
        ss += "("
        k = 0
        For n = j + 1 To j + np(m)
          If k > 0 Then ss += ","
          k += 1
          ss = ss + Str(xsc * p(n).X) & " " & Str(ysc * p(n).Y)
        Next
        ss += ")"
        j += np(m)
      Next
      ss += ")"
      If Feature.SetGeometry(OSGeo.OGR.Geometry.CreateFromWkt(ss)) <> 0 Then Return False
      Layer.CreateFeature(Feature)
      Return True
    Catch ex As Exception
      MsgBox(ex.ToString)
      Return False
    End Try
  End Function

  ''' <summary>
  ''' Adds one single-part polyline record to moShpFileCur with scaled points p(1) to p(np).
  ''' </summary>
  Public Function GISCreatePolylineShape(ByRef p() As PointType, ByRef np As Long) As Boolean
    Dim oPart As Shape.CPart
    Dim oPolyline As Shape.CPolyLine
    Dim n As Integer

    Try
      oPolyline = New Shape.CPolyLine
      oPart = New Shape.CPart()
      For n = 1 To np
        oPart.AddPoint(xsc * p(n).X, ysc * p(n).Y)
      Next
      oPolyline.Add(oPart)
      oPart = Nothing
      moShpFileCur.Add(oPolyline)
      oPolyline = Nothing
      Return True
    Catch ex As Exception
      MessageBox.Show("GISCreatePolylineShape: " & vbCrLf & vbCrLf & ex.ToString)
      Return False
    End Try

  End Function


  ''' <summary>
  ''' Builds one polyline record with one CPart per ring. w advances by np(v), so parts take
  ''' consecutive runs of p starting at index 1.
  ''' </summary>
  Public Function GISCreatePolylineShape(ByRef p() As PointType, np() As Integer, nr As Integer) As Boolean
    Dim n As Integer
    Dim v As Integer
    Dim w As Integer
    Dim oPart As Shape.CPart
    Dim oPolyline As Shape.CPolyLine

    Try
      oPolyline = New Shape.CPolyLine

      w = 0
      For v = 0 To nr - 1
        oPart = New Shape.CPart()
        For n = w + 1 To w + np(v)
          oPart.AddPoint(xsc * p(n).X, ysc * p(n).Y)
        Next
        w += np(v)
        oPolyline.Add(oPart)
        oPart = Nothing
      Next
      moShpFileCur.Add(oPolyline)
      oPolyline = Nothing
      Return True
    Catch ex As Exception
      MessageBox.Show("GISCreatePolylineShape: " & vbCrLf & vbCrLf & ex.ToString)
      Return False
    End Try
  End Function

  ''' <summary>
  ''' Same offset walk as the multi-part polyline, but the parts are added as rings of one CPolygon
  ''' record.
  ''' </summary>
  Public Function GISCreateRegionShape(ByRef p() As PointType, np() As Integer, nr As Integer) As Boolean
    Dim n As Integer
    Dim v As Integer
    Dim w As Integer
    Dim oPart As Shape.CPart
    Dim oPolygon As Shape.CPolygon

    Try
      oPolygon = New Shape.CPolygon

      w = 0
      For v = 0 To nr - 1
        oPart = New Shape.CPart()
        For n = w + 1 To w + np(v)
          oPart.AddPoint(xsc * p(n).X, ysc * p(n).Y)
        Next
        w += np(v)
        oPolygon.Add(oPart)
        oPart = Nothing
      Next
      moShpFileCur.Add(oPolygon)
      oPolygon = Nothing
      Return True
    Catch ex As Exception
      MessageBox.Show("GISCreateRegionShape: " & vbCrLf & vbCrLf & ex.ToString)
      Return False
    End Try
  End Function

  ''' <summary>
  ''' Approximates a circle of radius r around p with vertices every 15 degrees. i runs from 0 to
  ''' 24, giving 25 points, and the last point at 360 degrees repeats the first, closing the ring.
  ''' For r = 10 around (0,0), i = 6 gives th = pi/2 and the point (0,10) before the xsc and ysc
  ''' scaling. r is in the same units as p.
  ''' </summary>
  Public Function GISCreateCirclePolygonShape(p As PointType, r As Double) As Boolean
    Dim i As Integer
    Dim th As Double
    Dim oPart As Shape.CPart
    Dim oPolygon As Shape.CPolygon

    Try
      oPolygon = New Shape.CPolygon

      oPart = New Shape.CPart()
      For i = 0 To 360 / 15
        th = 15 * i / 180 * Math.PI
        oPart.AddPoint(xsc * (p.X + Math.Cos(th) * r), ysc * (p.Y + Math.Sin(th) * r))
      Next
      oPolygon.Add(oPart)
      oPart = Nothing
      moShpFileCur.Add(oPolygon)
      oPolygon = Nothing
      Return True
    Catch ex As Exception
      MessageBox.Show("GISCreateCircleShape: " & vbCrLf & vbCrLf & ex.ToString)
      Return False
    End Try
  End Function

  ''' <summary>
  ''' Writes the same 25-point circle outline as a single polyline part; its end point meets its
  ''' start point.
  ''' </summary>
  Public Function GISCreateCirclePolylineShape(p As PointType, r As Double) As Boolean
    Dim i As Integer
    Dim th As Double
    Dim oPart As Shape.CPart
    Dim oPolyline As Shape.CPolyLine

    Try
      oPolyline = New Shape.CPolyLine

      oPart = New Shape.CPart()
      For i = 0 To 360 / 15
        th = 15 * i / 180 * Math.PI
        oPart.AddPoint(xsc * (p.X + Math.Cos(th) * r), ysc * (p.Y + Math.Sin(th) * r))
      Next
      oPolyline.Add(oPart)
      oPart = Nothing
      moShpFileCur.Add(oPolyline)
      oPolyline = Nothing
      Return True
    Catch ex As Exception
      MessageBox.Show("GISCreatePolylineShape: " & vbCrLf & vbCrLf & ex.ToString)
      Return False
    End Try
  End Function


  ''' <summary>
  ''' Writes the same 25-point circle as a WKT POLYGON. Because the first and last vertices
  ''' coincide, the ring is closed as WKT polygons require. It is then stored on Feature and added
  ''' to Layer.
  ''' </summary>
  Public Function GISCreateCircleOGR(p As PointType, r As Double) As Boolean
    Dim i As Integer
    Dim th As Double
    Dim ss As String = ""

    Try
      ss = "POLYGON("
      ss += "("
      For i = 0 To 360 / 15
        If i > 0 Then ss += ","
        th = 15 * i / 180 * Math.PI
        ss = ss + Str(xsc * (p.X + Math.Cos(th) * r)) & " " & Str(ysc * (p.Y + Math.Sin(th) * r))
      Next
      ss += ")"
      ss += ")"
      If Feature.SetGeometry(OSGeo.OGR.Geometry.CreateFromWkt(ss)) <> 0 Then Return False
      Layer.CreateFeature(Feature)
      Return True
    Catch ex As Exception
      MsgBox(ex.ToString)
      Return False
    End Try
  End Function

  ''' <summary>
  ''' Adds one scaled point record to moShpFileCur. Unlike the other shapefile writers, a failure
  ''' returns False without showing a message.
  ''' </summary>
  Public Function GISCreatePointShape(pt As PointType) As Boolean
    Dim oPoint As Shape.CPoint

    Try
      oPoint = New Shape.CPoint
      oPoint.X = xsc * pt.X
      oPoint.Y = ysc * pt.Y
      moShpFileCur.Add(oPoint)
      oPoint = Nothing
      Return True
    Catch ex As Exception
      Return False
    End Try
  End Function

End Class
