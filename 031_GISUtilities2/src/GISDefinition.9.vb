' Turns category style definitions into map output: one function reads a per-schema XML style
' table and builds a MapInfo "Shade" command that gives each listed category its own brush, pen
' and symbol. The others write KML text for Google Earth to the class-level writer: hidden legend
' placemarks, and polylines built from 1-based PointType arrays. In folder mode the polyline
' writers send geometry to writer but midpoint label placemarks to the GoogleData StringBuilder,
' so labels are kept apart from the geometry stream. All of them share class state set elsewhere:
' writer, GoogleData, Categories and the dstrg1, dstrg2 and dstrg3 strings that carry each
' feature's name and extra KML lines.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Text
Imports Microsoft.VisualBasic.FileIO
Imports System.Math
Imports System.Windows.Forms

Imports Utilities
Imports DBUtilities
Imports OSGeo.OSR
Imports OSGeo.OGR

Partial Public Class GISDefinition

  ''' <summary>
  ''' Every path returns Nothing. The real result is the command sent to GIS.MapInfo, built from the
  ''' schema named in GRow("StyleSchema") and from the categories listed in Categories.
  ''' </summary>
  Public Function GISCreateCategoryStyleMapInfo(ByVal GRow As DataRow) As DataTable
    Dim BrushTable As DataTable = Nothing
    Dim BrushDS As New DataSet                   'Dataset to hold styles
    Dim StyleRow As DataRow                      'Data Row to hold style information
    Dim lr As String
    Dim lg As String
    Dim lb As String
    Dim fr As String
    Dim fg As String
    Dim fb As String
    Dim BrushSize As String
    Dim Symbol As String
    Dim CategoryType As String
    Dim Weight As String
    Dim ns As Integer
    Dim i As Integer

    Dim BrushStyleString As String
    Dim Brush As String
    Dim Line As String
    Dim s As String

    ns = 0

    Try

      ' Dir returns an empty string when the schema file is missing, so ReadXml is skipped, the
      ' DataSet keeps no tables and the function returns Nothing at the next check.
      s = GIS.Sys.DefPath + "\StyleSchema_" + GRow("StyleSchema") + ".xml"
      If Dir(s) <> "" Then BrushDS.ReadXml(s)

      If BrushDS.Tables.Count = 0 Then
        Return Nothing
      Else
        BrushTable = BrushDS.Tables(0)
      End If

      ' CategoryType 1 shades by the layer's own category field; any other value shades by the
      ' GGCategory column.
      If GRow("CategoryType") = 1 Then
        CategoryType = "Shade Window mapid " + GRow("Table") + " With " + GRow("CategoryField") + " Values "
      Else
        CategoryType = "Shade Window mapid " + GRow("Table") + " With GGCategory Values "
      End If

      For i = 0 To BrushTable.Rows.Count - 1 ' look through styles
        StyleRow = BrushTable.Rows(i) ' get the next style
        ' Categories is matched with slashes around each name, so whole names only: with
        ' Categories "/A/B/", category "A" matches but "AB" does not.
        If InStr(Categories, "/" + StyleRow("Category") + "/") > 0 Then
          ns = ns + 1
          lr = nz(StyleRow("lr"), 255)
          lg = nz(StyleRow("lg"), 255)
          lb = nz(StyleRow("lb"), 255)
          Weight = nz(StyleRow("Weight"), 1)
          fr = nz(StyleRow("fr"), 255)
          fg = nz(StyleRow("fg"), 255)
          fb = nz(StyleRow("fb"), 255)
          Symbol = nz(StyleRow("Symbol"), nz(GRow("Symbol"), ""))
          BrushSize = nz(StyleRow("Size"), "0.8")


          BrushStyleString = ""
          Brush = "Brush MakeBrush(2,RGB(" & fr & "," & fg & "," & fb & "),RGB(" & fr & "," & fg & "," & fb & "))" 'Specify Style
          BrushStyleString = BrushStyleString + Brush
          Line = "Line MakePen(" & Weight & ",2,RGB(" & lr & "," & lg & "," & lb & "))"
          BrushStyleString = BrushStyleString + " " + Line
          s = "Symbol MakeSymbol(" & Symbol & ",RGB(" & fr & "," & fg & "," & fb & ")," & BrushSize & ")"
          BrushStyleString = BrushStyleString + " " + s

          ' The first matched category is written without a leading comma and later ones with one.
          ' Example: ...Values "A" Brush..., "B" Brush...
          If ns = 1 Then
            CategoryType = CategoryType + """" + StyleRow("Category") + """ " + BrushStyleString
          Else
            CategoryType = CategoryType + ", """ + StyleRow("Category") + """ " + BrushStyleString

          End If
        End If
      Next


      ' Add order for filters and Parcels
      BrushStyleString = "Brush MakeBrush(2,RGB(0,0,0),RGB(0,0,0))" 'Specify Style
      ' Export type 20 adds the Filter and Pejling categories, both with a black brush, after the
      ' schema categories.
      If GRow("ExportType") = 20 Then
        CategoryType = CategoryType & ", ""Filter""" & BrushStyleString
        CategoryType = CategoryType & ", ""Pejling""" & BrushStyleString
      End If
      ' The command is sent only when at least one schema category matched, so the Filter and
      ' Pejling entries are never sent on their own.
      If ns > 0 Then
        GIS.MapInfo.Do(CategoryType)
      End If

    Catch ex As Exception
      ' Any error, including one raised by MapInfo, is shown to the user, and the function still
      ' returns Nothing.
      MessageBox.Show(ex.ToString)
    End Try

    Return Nothing

  End Function

  ''' <summary>
  ''' BrushTable is never assigned, so the function returns Nothing.
  ''' </summary>
  Public Function GISCreateCategoryStyleShape() As DataTable
    Dim BrushTable As DataTable = Nothing
    Dim BrushDS As New DataSet                   'Dataset to hold styles


    Try


      Return BrushTable

    Catch ex As Exception
      MessageBox.Show(ex.ToString)
    End Try

  End Function

  ''' <summary>
  ''' Writes one hidden placemark (visibility 0) that carries a category's style into the KML as a
  ''' legend entry. Its return value is not typed: False on an error, otherwise nothing is returned.
  ''' </summary>
  Private Function GISCreateLegendItemGoogleEarth(ByVal Category As String, ByVal Description As String, ByVal Type As Integer)

    Try

      writer.WriteLine("")
      writer.WriteLine("   <Placemark>")
      ' The name is "Category - Description" when both are set (e.g. "A" and "Clay" give "A -
      ' Clay"), then whichever one is set, else "Blank".
      If Category <> "" And Description <> "" Then
        writer.WriteLine("    <name>" & exml(Category + " - " + Description) + "</name>")
      ElseIf Category <> "" Then
        writer.WriteLine("    <name>" & exml(Category) + "</name>")
      ElseIf Description <> "" Then
        writer.WriteLine("    <name>" & exml(Description) + "</name>")
      Else
        writer.WriteLine("    <name>Blank</name>")
      End If
      writer.WriteLine("    <visibility>0</visibility>")
      writer.WriteLine("    <Snippet maxLines=""0""></Snippet>")
      If Category = "" Then
        writer.WriteLine("    <styleUrl>#StandardStyle</styleUrl>")
      Else
        ' The style reference is "#CAT_" plus the category, not escaped, so it has to match the id
        ' of a style written elsewhere in the document.
        writer.WriteLine("    <styleUrl>#CAT_" & Category & "</styleUrl>")
      End If

      ' Type picks an empty geometry element: 1 writes a Point, 2 and 3 a LineString, 4, 5 and 20
      ' a Polygon with empty coordinates. Types 6, 7, 8, 10 and 12, and any value not listed,
      ' write no geometry.
      Select Case Type

        Case 1

          writer.WriteLine("    <Point>")
          writer.WriteLine("    </Point>")
        Case 2
          writer.WriteLine("    <LineString>")
          writer.WriteLine("    </LineString>")

        Case 3
          writer.WriteLine("    <LineString>")
          writer.WriteLine("    </LineString>")

        Case 4
          writer.WriteLine("    <Polygon>")
          writer.WriteLine("     <outerBoundaryIs>")
          writer.WriteLine("      <LinearRing>")
          writer.WriteLine("       <coordinates>")

          writer.WriteLine("       </coordinates>")
          writer.WriteLine("      </LinearRing>")
          writer.WriteLine("     </outerBoundaryIs>")
          writer.WriteLine("    </Polygon>")

        Case 5
          writer.WriteLine("    <Polygon>")
          writer.WriteLine("     <outerBoundaryIs>")
          writer.WriteLine("      <LinearRing>")
          writer.WriteLine("       <coordinates>")

          writer.WriteLine("       </coordinates>")
          writer.WriteLine("      </LinearRing>")
          writer.WriteLine("     </outerBoundaryIs>")
          writer.WriteLine("    </Polygon>")

        Case 6
        Case 7
        Case 8

        Case 10

        Case 12

        Case 20
          writer.WriteLine("    <Polygon>")
          writer.WriteLine("     <outerBoundaryIs>")
          writer.WriteLine("      <LinearRing>")
          writer.WriteLine("       <coordinates>")

          writer.WriteLine("       </coordinates>")
          writer.WriteLine("      </LinearRing>")
          writer.WriteLine("     </outerBoundaryIs>")
          writer.WriteLine("    </Polygon>")

      End Select
      writer.WriteLine("   </Placemark>")

    Catch ex As Exception
      MessageBox.Show(ex.ToString)
      Return False
    End Try


  End Function

  ''' <summary>
  ''' Writes one polyline from p(1) to p(np) as KML. dstrg1 gives the name, and dstrg2 and dstrg3
  ''' are written as raw KML lines. Returns True unless an exception occurs, including when np is
  ''' zero and nothing is written.
  ''' </summary>
  Public Function GISCreatePolylineGoogleEarth(ByRef p() As PointType, ByVal np As Integer, ByVal LevelType As String, Optional Category As String = "", Optional ByVal Folder As Boolean = True) As Boolean
    Dim i As Integer
    Dim n1 As Integer
    Dim n2 As Integer
    Dim pl As PointType

    Try

      If Abs(np) > 0 Then
        ' Without Folder, the line and its label point go into one MultiGeometry placemark. With
        ' Folder, the line is a plain placemark and the label becomes a separate placemark in
        ' GoogleData.
        If Not Folder Then
          writer.WriteLine("")
          writer.WriteLine("  <Placemark>")
          writer.WriteLine("   <name>" & exml(dstrg1) & "</name>")
          writer.WriteLine("   <Snippet maxLines=""0""></Snippet>")
          If dstrg2 <> "" Then
            writer.WriteLine(dstrg2)
          End If
          If dstrg3 <> "" Then
            writer.WriteLine(dstrg3)
          End If
          If Category = "" Then
            writer.WriteLine("   <styleUrl>#StandardStyle</styleUrl>")
          Else
            writer.WriteLine("   <styleUrl>#CAT_" & Category & "</styleUrl>")
          End If
          writer.WriteLine("   <MultiGeometry>")
          writer.WriteLine("    <LineString>")
          writer.WriteLine("     <extrude>1</extrude>")
          writer.WriteLine("     <tessellate>1</tessellate>")
          writer.WriteLine("     <altitudeMode>clampToGround</altitudeMode>")
          writer.WriteLine("     <coordinates>")
          For i = 1 To np
            ' Str gives a period decimal and a leading space for non-negative values, which Trim
            ' removes. x and y keep 6 decimals and z keeps 2, e.g. x 9.1234567 becomes "9.123457".
            writer.WriteLine(Trim(Str(Round(p(i).x, 6))) & "," & Trim(Str(Round(p(i).y, 6))) & "," & Trim(Str(Round(p(i).z, 2))))
          Next i
          writer.WriteLine("     </coordinates>")
          writer.WriteLine("    </LineString>")
          If dstrg1 <> "" Then ' add a midpoint label
            ' The label sits halfway between two middle vertices. For np 5, Int(2.5) is 2, so it
            ' averages points 2 and 3. For np 4 it also averages points 2 and 3. For np 1, n1 is
            ' 0, so p(0) enters the average.
            If np = 2 Then
              n1 = 1
              n2 = np
            Else
              n1 = Int(np / 2)
              n2 = n1 + 1
            End If
            pl.x = (p(n2).x + p(n1).x) / 2
            pl.y = (p(n2).y + p(n1).y) / 2
            writer.WriteLine("    <Point>")
            writer.WriteLine("     <coordinates>")
            ' The label coordinates are not trimmed, so Str's leading space stays, and no z value
            ' is written.
            writer.WriteLine("      " & Str(Round(pl.x, 6)) & "," & Str(Round(pl.y, 6)))
            writer.WriteLine("     </coordinates>")
            writer.WriteLine("    </Point>")
          End If
          writer.WriteLine("   </MultiGeometry>")
          writer.WriteLine("  </Placemark>")

        Else
          writer.WriteLine("")
          writer.WriteLine("    <Placemark>")
          writer.WriteLine("     <name>" & exml(dstrg1) & "</name>")
          writer.WriteLine("     <Snippet maxLines=""0""></Snippet>")
          If dstrg3 <> "" Then
            writer.WriteLine(dstrg3)
          End If
          If Category = "" Then
            writer.WriteLine("     <styleUrl>#StandardStyle</styleUrl>")
          Else
            writer.WriteLine("     <styleUrl>#CAT_" & Category & "</styleUrl>")
          End If

          writer.WriteLine("      <LineString>")
          writer.WriteLine("       <extrude>1</extrude>")
          writer.WriteLine("       <tessellate>1</tessellate>")
          writer.WriteLine("       <altitudeMode>clampToGround</altitudeMode>")
          writer.WriteLine("       <coordinates>")
          For i = 1 To np
            writer.WriteLine(Trim(Str(Round(p(i).x, 6))) & "," & Trim(Str(Round(p(i).y, 6))) & "," & Trim(Str(Round(p(i).z, 2))))
          Next i
          writer.WriteLine("       </coordinates>")
          writer.WriteLine("      </LineString>")
          writer.WriteLine("    </Placemark>")


          ' Unlike the non-folder branch, a label placemark is also made when only dstrg2 is set.
          ' It uses #LabelStyle rather than the category style.
          If dstrg1 <> "" Or dstrg2 <> "" Then ' add a midpoint label

            GoogleData.Append(vbCrLf)
            GoogleData.Append("    <Placemark>" & vbCrLf)
            GoogleData.Append("     <name>" & exml(dstrg1) & "</name>" & vbCrLf)
            GoogleData.Append("     <Snippet maxLines=""0""></Snippet>" & vbCrLf)
            GoogleData.Append("     <styleUrl>#LabelStyle</styleUrl>" + vbCrLf)
            If dstrg2 <> "" Then
              GoogleData.Append(dstrg2 & vbCrLf)
            End If
            If dstrg3 <> "" Then
              GoogleData.Append(dstrg3)
            End If
            If np = 2 Then
              n1 = 1
              n2 = np
            Else
              n1 = Int(np / 2)
              n2 = n1 + 1
            End If
            pl.x = (p(n2).x + p(n1).x) / 2
            pl.y = (p(n2).y + p(n1).y) / 2
            GoogleData.Append("     <Point>" & vbCrLf)
            GoogleData.Append("      <coordinates>" & vbCrLf)
            GoogleData.Append("       " & Str(Round(pl.x, 6)) & "," & Str(Round(pl.y, 6)) & vbCrLf)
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
  ''' Overload for a feature with nr parts. np(i) is the point count of part i (0-based), and p
  ''' holds all parts one after another from index 1. j is the running offset, so np = {3,2} writes
  ''' p(1..3) as the first LineString and p(4..5) as the second.
  ''' </summary>
  Public Function GISCreatePolylineGoogleEarth(ByRef p() As PointType, ByVal np() As Integer, ByVal nr As Integer, ByVal LevelType As String, Optional Category As String = "", Optional ByVal Folder As Boolean = True) As Boolean
    Dim i As Integer
    Dim j As Integer
    Dim n1 As Integer
    Dim n2 As Integer
    Dim pl As PointType

    Try

      If Abs(nr) > 0 Then

        If Not Folder Then
          writer.WriteLine("")
          writer.WriteLine("  <Placemark>")
          writer.WriteLine("   <name>" & exml(dstrg1) & "</name>")
          writer.WriteLine("   <Snippet maxLines=""0""></Snippet>")
          If dstrg2 <> "" Then
            writer.WriteLine(dstrg2)
          End If
          If dstrg3 <> "" Then
            writer.WriteLine(dstrg3)
          End If
          If Category = "" Then
            writer.WriteLine("   <styleUrl>#StandardStyle</styleUrl>")
          Else
            writer.WriteLine("   <styleUrl>#CAT_" & Category & "</styleUrl>")
          End If
          writer.WriteLine("   <MultiGeometry>")
          j = 0 ' GIS counter
          For i = 0 To nr - 1
            writer.WriteLine("    <LineString>")
            writer.WriteLine("     <extrude>1</extrude>")
            writer.WriteLine("     <tessellate>1</tessellate>")
            ' Only this branch takes the altitude mode from LevelType. The folder branch always
            ' writes clampToGround.
            writer.WriteLine("     <altitudeMode>" + nz(LevelType, "clampToGround") + "</altitudeMode>")
            writer.WriteLine("     <coordinates>")

            ' n1 serves here as the point index and is assigned again below before the label is
            ' placed.
            For n1 = j + 1 To j + np(i)
              writer.WriteLine(Trim(Str(Round(p(n1).x, 6))) & "," & Trim(Str(Round(p(n1).y, 6))) & "," & Trim(Str(Round(p(n1).z, 2))))
            Next

            writer.WriteLine("     </coordinates>")
            writer.WriteLine("    </LineString>")

            If dstrg1 <> "" Then ' add a midpoint label
              If np(i) = 2 Then
                n1 = j + 1
                n2 = j + np(i)
              Else
                ' The division happens before the addition, so the offset is not halved. Example:
                ' j 3, np(i) 4 gives Int(5) = 5 and n2 6, the 2nd and 3rd points of the part. For
                ' np(i) 5, Int(5.5) is also 5.
                n1 = Int(j + np(i) / 2)
                n2 = n1 + 1
              End If
              pl.x = (p(n2).x + p(n1).x) / 2
              pl.y = (p(n2).y + p(n1).y) / 2
              writer.WriteLine("    <Point>")
              writer.WriteLine("     <coordinates>")
              writer.WriteLine("      " & Str(Round(pl.x, 6)) & "," & Str(Round(pl.y, 6)))
              writer.WriteLine("     </coordinates>")
              writer.WriteLine("    </Point>")
            End If
            j = j + np(i)
          Next i


          writer.WriteLine("   </MultiGeometry>")
          writer.WriteLine("  </Placemark>")

        Else
          writer.WriteLine("")
          writer.WriteLine("    <Placemark>")
          writer.WriteLine("     <name>" & exml(dstrg1) & "</name>")
          writer.WriteLine("     <Snippet maxLines=""0""></Snippet>")
          If dstrg3 <> "" Then
            writer.WriteLine(dstrg3)
          End If
          If Category = "" Then
            writer.WriteLine("     <styleUrl>#StandardStyle</styleUrl>")
          Else
            writer.WriteLine("     <styleUrl>#CAT_" & Category & "</styleUrl>")
          End If
          writer.WriteLine("     <MultiGeometry>")

          j = 0 ' GIS counter
          For i = 0 To nr - 1
            writer.WriteLine("      <LineString>")
            writer.WriteLine("       <extrude>1</extrude>")
            writer.WriteLine("       <tessellate>1</tessellate>")
            writer.WriteLine("       <altitudeMode>clampToGround</altitudeMode>")
            writer.WriteLine("       <coordinates>")

            For n1 = j + 1 To j + np(i)
              writer.WriteLine(Trim(Str(Round(p(n1).x, 6))) & "," & Trim(Str(Round(p(n1).y, 6))) & "," & Trim(Str(Round(p(n1).z, 2))))
            Next

            writer.WriteLine("       </coordinates>")
            writer.WriteLine("      </LineString>")


            ' In folder mode each part gets its own label placemark in GoogleData, all with the
            ' same name. These label coordinates keep 7 decimals instead of 6.
            If dstrg1 <> "" Or dstrg2 <> "" Then ' add a midpoint label

              GoogleData.Append(vbCrLf)
              GoogleData.Append("    <Placemark>" & vbCrLf)
              GoogleData.Append("     <name>" & exml(dstrg1) & "</name>" & vbCrLf)
              GoogleData.Append("     <Snippet maxLines=""0""></Snippet>" & vbCrLf)
              GoogleData.Append("     <styleUrl>#LabelStyle</styleUrl>" + vbCrLf)
              If dstrg2 <> "" Then
                GoogleData.Append(dstrg2 & vbCrLf)
              End If
              If dstrg3 <> "" Then
                GoogleData.Append(dstrg3)
              End If
              If np(i) = 2 Then
                n1 = j + 1
                n2 = j + np(i)
              Else
                n1 = Int(j + np(i) / 2)
                n2 = n1 + 1
              End If
              pl.x = (p(n2).x + p(n1).x) / 2
              pl.y = (p(n2).y + p(n1).y) / 2
              GoogleData.Append("     <Point>" & vbCrLf)
              GoogleData.Append("      <coordinates>" & vbCrLf)
              GoogleData.Append("       " & Str(Round(pl.x, 7)) & "," & Str(Round(pl.y, 7)) & vbCrLf)
              GoogleData.Append("      </coordinates>" & vbCrLf)
              GoogleData.Append("     </Point>" & vbCrLf)
              GoogleData.Append("    </Placemark>" & vbCrLf)

            End If
            ' The offset moves past this part's points so that the next part starts at the next
            ' index in p.
            j = j + np(i)
          Next i

          writer.WriteLine("     </MultiGeometry>")
          writer.WriteLine("    </Placemark>")

        End If

      End If

      ' True is returned even when nr is zero and nothing was written. Only an exception gives
      ' False, and no message is shown.
      Return True

    Catch ex As Exception
      Return False
    End Try


  End Function


End Class
