' Turns geometry text into vertex arrays, writes data rows and point geometries into the current
' OGR layer, and opens shapefile or table files as map layers through GIS.MapInfo. GISParseString
' walks a WKT-style string part by part, filling a flat vertex array, per-part vertex counts and
' totals. Features are built in two steps on shared class state: GISAddRowOGR replaces Feature
' with a new one from Layer's definition and copies the current DRow's fields into it.
' GISCreatePointOGR then sets a point geometry on that same Feature and commits it to Layer, so
' the row step has to come first.
Option Compare Text
Option Strict Off
Option Explicit On

Imports DBUtilities
Imports ogr_csharp
Imports Utilities
Imports osr_csharp
Imports System.Data

Imports System.IO

Imports OSGeo.OGR
Imports OSGeo.OSR

Partial Public Class GISDefinition

    ''' <summary>
    ''' Returns the geometry keyword found, fills p from index 1 upward (index 0 is never written),
    ''' np(k) with the vertex count of part k, nr with the part count and nt with the total vertex
    ''' count.
    ''' </summary>
    Function GISParseString(ByVal points As String, ByRef p() As PointType, ByRef np() As Integer, ByRef nr As Integer, ByRef nt As Integer, Optional ByVal CFactor As Single = 1.0) As String
        Dim a, b, s As String
        Dim i As Integer
        Dim coords(10) As String
        Dim pp() As String
        Dim j As Integer
        Dim h As Integer
        Dim type As String
        Try
                ' np is never resized here, so the caller must size it for every part the string
                ' may contain.
                nr = 0
                nt = 0

                ' Empty input leaves nr and nt at zero and returns Nothing, because no type has
                ' been assigned yet.
                If points = "" Then
                    Exit Function
                End If

                s = points

                ' The loops below locate parts purely by the positions of "(" and ")", so the text
                ' is first passed through change with these spacing and trailing-comma patterns.
                change(s, " (", "(")
                change(s, " (", "(")
                change(s, " (", "(")
                change(s, ",)", ")")

                ' The multi types are tested first because their loops cut s down to its trailing
                ' ")" characters, so the later searches for "POLYGON" or "LINESTRING" cannot match
                ' inside "MULTIPOLYGON" or "MULTILINESTRING".
                h = InStr(s, "MULTIPOLYGON", CompareMethod.Text)
                If h > 0 Then
                    type = "MULTIPOLYGON"
                    h = InStr(s, "(", CompareMethod.Text)
                End If

            Do While h > 0
                np(nr) = 0
                ' Skips the run of "(" characters so that i lands on the first coordinate
                ' character of the ring.
                For j = h To Len(s) - 1
                    If Mid(s, j, 1) <> "(" Then
                        i = j
                        Exit For
                    End If
                Next

                h = InStr(i + 1, s, ")", CompareMethod.Text)

                ' InStr returns 0 when no ")" follows, which is less than i and ends the loop.
                If h < i Then
                    Exit Do
                End If

                a = Mid(s, i, h - i)

                pp = a.Split(","c)

                If pp.Length > 0 Then
                    ' The array grows by one slot more than the new vertices need; for example, nt
                    ' = 4 with three new vertices gives an upper bound of 8.
                    ReDim Preserve p(nt + pp.Length + 1)
                    For j = 0 To pp.Length - 1
                        b = Trim(pp(j))
                        change(b, "  ", " ")

                        coords = b.Split(" "c)

                        np(nr) = np(nr) + 1
                        nt = nt + 1
                        ' Val reads the leading number with "." as the decimal point. Any third
                        ' value, such as Z, is ignored, and a vertex with a single number makes
                        ' coords(1) throw, which the Catch below reports.
                        p(nt).x = Val(coords(0))
                        p(nt).y = Val(coords(1))

                    Next
                End If

                ' Trace: "MULTIPOLYGON(((0 0,1 0,1 1,0 0)),((5 5,6 5,6 6)))" gives np(0) = 4,
                ' np(1) = 3, nt = 7 and nr = 2. Rings of different polygons end up as separate
                ' parts.
                s = Mid(s, h)
                h = InStr(s, "(", CompareMethod.Text)
                nr = nr + 1

            Loop

                h = InStr(s, "MULTILINESTRING", CompareMethod.Text)
                If h > 0 Then
                    type = "MULTILINESTRING"
                    h = InStr(s, "(", CompareMethod.Text)
                End If

            Do While h > 0
                np(nr) = 0
                For j = h To Len(s) - 1
                    If Mid(s, j, 1) <> "(" Then
                        i = j
                        Exit For
                    End If
                Next
                h = InStr(i + 1, s, ")", CompareMethod.Text)

                If h < i Then
                    Exit Do
                End If

                a = Mid(s, i, h - i)

                pp = a.Split(","c)

                If pp.Length > 0 Then
                    ReDim Preserve p(nt + pp.Length + 1)
                    For j = 0 To pp.Length - 1
                        b = Trim(pp(j))
                        change(b, "  ", " ")

                        coords = b.Split(" "c)

                        np(nr) = np(nr) + 1
                        nt = nt + 1
                        p(nt).x = Val(coords(0))
                        p(nt).y = Val(coords(1))

                    Next
                End If

                s = Mid(s, h)
                h = InStr(s, "(", CompareMethod.Text)
                nr = nr + 1

            Loop

                h = InStr(s, "POLYGON", CompareMethod.Text)
                If h > 0 Then
                    type = "POLYGON"
                End If

            Do While h > 0
                np(nr) = 0
                ' Collapses the double parenthesis of a polygon so that j and i bracket a single
                ' ring.
                s = Replace(s, "((", "(",,, CompareMethod.Text)
                j = InStr(h, s, "(", CompareMethod.Text)
                i = InStr(j + 1, s, ")", CompareMethod.Text)

                If i < j Then
                    Exit Do
                End If

                a = Mid(s, j + 1, (i - j - 1))

                pp = a.Split(","c)
                If pp.Length > 0 Then
                    ReDim Preserve p(nt + pp.Length + 1)

                    For j = 0 To pp.Length - 1
                        b = Trim(pp(j))
                        change(b, "  ", " ")

                        coords = b.Split(" "c)

                        np(nr) = np(nr) + 1
                        nt = nt + 1
                        p(nt).x = Val(coords(0))
                        p(nt).y = Val(coords(1))
                    Next
                End If

                s = Mid(s, i)
                ' Each following ring is found through the ",(" between rings. For example,
                ' "POLYGON((0 0,1 0,1 1),(2 2,3 2,3 3))" yields two parts of three vertices each.
                h = InStr(s, "POLYGON", CompareMethod.Text)
                If h = 0 Then
                    h = InStr(s, ",(", CompareMethod.Text)
                End If
                nr = nr + 1
            Loop

                h = InStr(s, "LINESTRING", CompareMethod.Text)
                If h > 0 Then
                    type = "LINESTRING"
                End If

            Do While h > 0
                np(nr) = 0
                s = Replace(s, "((", "(",,, CompareMethod.Text)
                j = InStr(h, s, "(", CompareMethod.Text)
                i = InStr(j + 1, s, ")", CompareMethod.Text)

                If i < j Then
                    Exit Do
                End If

                a = Mid(s, j + 1, (i - j - 1))

                pp = a.Split(","c)

                If pp.Length > 0 Then

                    ReDim Preserve p(nt + pp.Length + 1)

                    For j = 0 To pp.Length - 1
                        b = Trim(pp(j))
                        change(b, "  ", " ")

                        coords = b.Split(" "c)

                        np(nr) = np(nr) + 1
                        nt = nt + 1
                        p(nt).x = Val(coords(0))
                        p(nt).y = Val(coords(1))
                    Next
                End If

                s = Mid(s, i)
                ' A further part is read only if another "LINESTRING" keyword follows in the
                ' remaining text.
                h = InStr(s, "LINESTRING", CompareMethod.Text)
                nr = nr + 1
            Loop

                h = InStr(s, "POLYLINE", CompareMethod.Text)
                If h > 0 Then
                    type = "POLYLINE"
                End If

            Do While h > 0
                np(nr) = 0
                ' Unlike the polygon and linestring loops, this loop does not collapse "((" first.
                j = InStr(h, s, "(", CompareMethod.Text)
                i = InStr(j + 1, s, ")", CompareMethod.Text)

                If i < j Then
                    Exit Do
                End If

                a = Mid(s, j + 1, (i - j - 1))

                pp = a.Split(","c)

                If pp.Length > 0 Then
                    ReDim Preserve p(nt + pp.Length + 1)

                    For j = 0 To pp.Length - 1
                        b = Trim(pp(j))
                        change(b, "  ", " ")

                        coords = b.Split(" "c)

                        np(nr) = np(nr) + 1
                        nt = nt + 1
                        p(nt).x = Val(coords(0))
                        p(nt).y = Val(coords(1))
                    Next
                End If

                s = Mid(s, i)
                h = InStr(s, "POLYLINE", CompareMethod.Text)
                nr = nr + 1
            Loop

                h = InStr(s, "POINT", CompareMethod.Text)
                If h > 0 Then
                    type = "POINT"
                End If

            ' Each POINT keyword gives one part, usually with one vertex.
            Do While h > 0
                np(nr) = 0
                j = InStr(h, s, "(", CompareMethod.Text)
                i = InStr(j + 1, s, ")", CompareMethod.Text)

                If i < j Then
                    Exit Do
                End If

                a = Mid(s, j + 1, (i - j - 1))

                pp = a.Split(","c)

                If pp.Length > 0 Then

                    ReDim Preserve p(nt + pp.Length + 1)

                    For j = 0 To pp.Length - 1

                        b = Trim(pp(j))
                        change(b, "  ", " ")

                        coords = b.Split(" "c)

                        np(nr) = np(nr) + 1
                        nt = nt + 1
                        p(nt).x = Val(coords(0))
                        p(nt).y = Val(coords(1))

                    Next
                End If

                s = Mid(s, i)

                h = InStr(s, "POINT", CompareMethod.Text)
                nr = nr + 1
            Loop

        Catch ex As Exception
            MessageBox.Show("GISParseString: " & vbCrLf & vbCrLf & ex.ToString)
            ' With Option Strict Off, False is converted to the string "False", so callers see
            ' that text rather than a type name after an error.
            Return (False)
        Finally
            pp = Nothing
        End Try
        Return type
    End Function

    Function GISCreatePointOGR(ByVal pt As PointType) As Boolean
        Try
            Dim pntString As String

            ' Str always uses "." as the decimal separator and adds a leading space for
            ' non-negative values; for example, x = 3.5 and y = -2 give "POINT( 3.5 -2)".
            pntString = "POINT(" + Str(pt.x) + " " + Str(pt.y) + ")"

            Dim rtn As Integer
            ' SetGeometry returns an OGR error code where 0 means success; on any other code the
            ' feature is not written.
            rtn = Feature.SetGeometry(OSGeo.OGR.Geometry.CreateFromWkt(pntString))
            If rtn <> 0 Then
                Return False
            End If

            ' Commits the Feature that GISAddRowOGR filled with attribute values, now carrying the
            ' point.
            Layer.CreateFeature(Feature)
            Return True

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        End Try

    End Function

    Function GISAddLayerMapInfo(ByVal FName As String, ByVal sType As String) As Boolean
        Dim fi As FileInfo
        Dim s, tabName As String

        tabName = ""

        Try

            If GIS.MapInfo Is Nothing Then
                Return False
            End If

            ' Option Compare Text makes these comparisons case-insensitive, so "SHP" also takes
            ' the shapefile branch.
            If sType = "shp" Then
                If Right(LCase(FName), 4) <> ".shp" Then
                    FName = FName & ".shp"
                End If
                ' The table file name is derived from the shapefile path; for example, "roads"
                ' becomes "roads.shp" with table "roads.tab".
                tabName = repl(FName, ".shp", ".tab")
            Else
                If Right(LCase(FName), 4) <> ".tab" Then
                    FName = FName & ".tab"
                End If
                tabName = FName
            End If

            ' Only the shapefile or table name is checked for existence before any command is
            ' sent.
            fi = New FileInfo(FName)

            If Not fi.Exists Then
                Return False
            End If

            ' The file name without its extension serves as the table alias in the Close and Map
            ' commands; "roads.tab" gives "roads".
            s = fi.Name
            s = repl(s, fi.Extension, "")

            ' Errors are ignored here, so a table that is not open yet does not stop the layer
            ' from being added.
            Try
                GIS.MapInfo.Do("Close table " & s)
            Catch ex3 As Exception
            End Try

            If sType = "shp" Then
                ' Registering creates the table file for the shapefile, using the coordinate
                ' system text in cstrg, so the Open below has a table file to load.
                GIS.MapInfo.Do("Register Table """ & FName & """ TYPE SHAPEFILE Charset ""WindowsLatin1"" CoordSys " & cstrg & " PersistentCache Off linestyle Pen (2,26,16711935)  Into """ & tabName & """")

            End If
            GIS.MapInfo.Do("Open Table """ & tabName & """")
            GIS.MapInfo.Do("Map From """ & s & """")

            Return True
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        End Try

    End Function

    Function GISAddRowOGR() As Boolean
        Try

            Dim j As Integer
            Dim sCol, sCaption As String
            Dim strg As String
            Dim col As DataColumn


            ' A non-empty Label is stored in the row's GGLabel column before the fields are
            ' copied, so it is written along with them.
            If Label <> "" Then
                DRow("GGLabel") = Label
                GISAddLabel()

            End If
            ' A new feature is created for every row, replacing any previous Feature.
            Feature = New OSGeo.OGR.Feature(Layer.GetLayerDefn())

            For j = 0 To DTab.Columns.Count - 1
                col = DTab.Columns(j)
                sCol = col.ColumnName
                sCaption = col.Caption

                ' Names longer than 26 characters keep their first 13 and last 13 characters; for
                ' example, a 30-character name loses its middle 4.
                If sCol.Length > 26 Then
                    sCol = Left(sCol, 13) & Right(sCol, 13)
                End If

                ' Columns whose caption is "-" and null values are left unset on the feature.
                If sCaption = "-" Then
                    GoTo NextJ
                End If

                If IsDBNull(DRow.Item(j)) Then
                    GoTo NextJ
                End If

                If col.DataType Is System.Type.GetType("System.Boolean") Then
                    ' CInt turns True into -1 and False into 0.
                    Feature.SetField(sCol, CInt(DRow.Item(j)))
                ElseIf col.DataType Is GetType(System.Byte) Then
                    Feature.SetField(sCol, CInt(DRow.Item(j)))
                ElseIf col.DataType Is GetType(System.DateTime) Then
                    Dim d As Date

                    d = CDate(DRow.Item(j))

                    ' The trailing 0 is the time-zone flag passed to OGR along with the date
                    ' parts.
                    Feature.SetField(sCol, d.Year, d.Month, d.Day, d.Hour, d.Minute, d.Second, 0)

                ElseIf col.DataType Is GetType(System.Int16) Then
                    Feature.SetField(sCol, CInt(DRow.Item(j)))
                ElseIf col.DataType Is GetType(System.Int32) Then
                    Feature.SetField(sCol, CInt(DRow.Item(j)))
                ElseIf col.DataType Is GetType(System.Int64) Then
                    ' CInt throws an overflow for Int64 values outside the Int32 range, and the
                    ' Catch then returns False.
                    Feature.SetField(sCol, CInt(DRow.Item(j)))
                ElseIf col.DataType Is GetType(System.Single) Then
                    Feature.SetField(sCol, CType(DRow.Item(j), Single))
                ElseIf col.DataType Is GetType(System.Double) Then
                    Dim a1 As Double
                    a1 = CType(DRow.Item(j), Double)
                    Feature.SetField(sCol, a1)

                ElseIf col.DataType Is GetType(System.Decimal) Then
                    Dim a1 As Double
                    ' Decimal values pass through Single before being widened to Double, so only
                    ' Single precision is kept.
                    a1 = CType(DRow.Item(j), Single)
                    Feature.SetField(sCol, a1)

                ElseIf col.DataType Is GetType(System.Guid) Then
                    strg = nz(DRow.Item(j), "").ToString
                    Feature.SetField(sCol, strg)
                ElseIf col.DataType Is GetType(System.String) Then
                    strg = nz(DRow.Item(j), "")
                    ' Double quotes become single quotes and CR-LF pairs become spaces; text
                    ' longer than 120 characters is cut to 120 and given a trailing " ...".
                    change(strg, Chr(34), "'")
                    change(strg, vbCrLf, " ")
                    If Len(strg) > 120 Then
                        strg = Mid(strg, 1, 120) & " ..."
                    End If

                    Feature.SetField(sCol, strg)
                End If
NextJ:
            Next
            ' Columns of any other data type are skipped without error.
            Return True
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        End Try
    End Function

End Class
