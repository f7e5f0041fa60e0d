' Reads terrain elevations and street addresses from two web services and writes the results back
' onto alignment vertices, surface values, points, model cells and projects. The elevation readers
' work in batches of up to 50 objects. For each batch they choose which objects need a value, turn
' them into a point list with GetPointList, and send one GET request carrying the query fragment
' from GetUser. They parse the reply with GetJSonTable and pair each returned row with the batch
' object at the same index. The address readers go in both directions: from address text to
' coordinates, and from coordinates to the nearest address. Problems go into the shared ErrMessage
' field rather than being thrown, so callers must inspect it after each call.
Option Compare Text

Imports System.IO
Imports System.Net
Imports PointUtilities
Imports Utilities

''' <summary>
''' Callers configure the public fields before calling a reader, then read ErrMessage and Geop
''' afterwards; every reader shares these fields, so one instance should not run two readers at
''' once.
''' </summary>
Public Class DHMReader

    ''' <summary>
    ''' Base address for the elevation requests only; each elevation reader appends the same service
    ''' path to it, while the address readers use their own fixed address instead.
    ''' </summary>
    Public Url As String = "https://services.datafordeler.dk"
    ''' <summary>
    ''' Login and Password travel in the query string of every elevation request through GetUser.
    ''' </summary>
    Public Login As String
    Public Password As String
    Public Token As String = ""
    Public Elevationmodel As String = "dtm" ' Land (DTM), Bğr (DHM/Lidar)
    Public Method As String = "geopmulti"
    ''' <summary>
    ''' Sent as the georef parameter only by the SurfaceValue overload of ReadLevelsFromCoordinates;
    ''' the other elevation readers omit it.
    ''' </summary>
    Public Georef As String = "EPSG:25832"
    ''' <summary>
    ''' Holds the point list of the most recent request, so after a batched read it describes only
    ''' the last batch sent.
    ''' </summary>
    Public Geop As String = ""
    ''' <summary>
    ''' Elevation readers append to this text, separated by blank lines, and stop early once it
    ''' exceeds 1024 characters, so clear it between runs. ReadCoordinatesFromAddress resets it
    ''' itself, and any caught exception replaces the whole text with the exception details.
    ''' </summary>
    Public ErrMessage As String = ""
    ''' <summary>
    ''' Declared without a type, so it is late-bound. When set, it must offer ProgressBegin,
    ''' ProgressIncrement and ProgressEnd. Nothing disables all progress reporting.
    ''' </summary>
    Public FormMain = Nothing

    ''' <summary>
    ''' Returns a fragment that starts with "&amp;", so it must be appended after a URL that already
    ''' has a "?" query, as every elevation reader does.
    ''' </summary>
    Private Function GetUser() As String
        Dim rtn As String = ""
        rtn += "&username=" + nz(Login, "YOUR_USERNAME")
        rtn += "&password=" + nz(Password, "YOUR_PASSWORD")
        Return rtn
    End Function

    ''' <summary>
    ''' Fills Z for alignment vertices, 50 per request. A vertex is sent when Overwrite is True,
    ''' when its Z is -999 or when its Z is 0. For example, with Overwrite False, a vertex at Z =
    ''' 12.3 is skipped and one at Z = -999 is requested.
    ''' </summary>
    Public Sub ReadLevelsFromCoordinates(Vertices As List(Of AlignmentVertex), Optional Overwrite As Boolean = False)
        Dim Vertex As AlignmentVertex
        Dim UseVertices As New List(Of AlignmentVertex)
        Try

            Dim Url2 As String = Url & "/DHMTerraen/DHMKoter/1.0.0/GEOREST/HentKoter?format=json"

            Url2 += GetUser()

            ' i1 is the first index of the batch and i2 the exclusive end. For 120 vertices the
            ' batches are 0–49, 50–99 and 100–119.
            Dim i1 As Integer = 0
            Dim i2 As Integer = Math.Min(i1 + 50, Vertices.Count)
            If IsNothing(FormMain) = False Then FormMain.ProgressBegin("Reading elevations", 0, Vertices.Count)
            ' An empty list never enters the loop, so no request is made, but Finally still ends
            ' the progress display.
            Do While i1 <= Vertices.Count - 1

                UseVertices.Clear()
                For i = i1 To i2 - 1
                    If Not (Overwrite = False AndAlso Vertices(i).Z <> -999) OrElse Vertices(i).Z = 0 Then UseVertices.Add(Vertices(i))
                Next

                ' A batch in which every vertex already has a value is skipped without a web
                ' request.
                If UseVertices.Count > 0 Then

                    Geop = GetPointList(UseVertices)

                    ' No georef parameter is sent here, unlike the SurfaceValue overload.
                    Dim wrq As WebRequest = WebRequest.Create(Url2 + "&geop=" + Geop)
                    Dim wrp As WebResponse = wrq.GetResponse()

                    Dim reader As StreamReader = New StreamReader(wrp.GetResponseStream)
                    Dim JSon As String = reader.ReadToEnd
                    Dim table As DataTable = GetJSonTable("Elevations", JSon)

                    ' If parsing fails, the method leaves at once; vertices in later batches keep
                    ' their old Z.
                    If IsNothing(table) Then Exit Sub

                    ' Row i is matched to UseVertices(i), which requires the service to answer in
                    ' the same order as the points in geop; the coordinate check below catches a
                    ' mismatch.
                    For i As Integer = 0 To table.Rows.Count - 1

                        Dim row As DataRow = table.Rows(i)
                        Dim RowGeop As String = nz(row("geop"), "")
                        ' The geop value keeps its inner comma because GetJSonTable only turns
                        ' commas next to quotes into separators, so c(0) and c(1) are the returned
                        ' X and Y.
                        Dim c() As String = RowGeop.Split(",")
                        Dim kote As String = nz(row("kote"), "")

                        If RowGeop <> "" AndAlso kote <> "" Then

                            Vertex = UseVertices(i)
                            If IsNothing(FormMain) = False Then FormMain.ProgressIncrement("Vertex: " + (i1 + i).ToString)

                            ' Val reads the leading number and yields 0 for text, so a malformed
                            ' coordinate fails the 0.01 comparison rather than throwing.
                            Dim X As Double = Val(c(0))
                            Dim Y As Double = Val(c(1))
                            Dim kote1 As Double = Val(kote)

                            ' The literal text "null" must be tested separately because
                            ' Val("null") is 0, which would otherwise pass as a valid elevation of
                            ' 0.
                            If kote1 <= -998 OrElse kote = "null" Then
                                If ErrMessage <> "" Then ErrMessage += vbCrLf + vbCrLf
                                ErrMessage += "Unable to get z-value for vertex at station = " + Vertex.Station.ToString
                                ' Once the log passes 1024 characters, the rest of the vertices
                                ' are left untouched.
                                If ErrMessage.Length > 1024 Then Exit Sub
                                ' Marking -999 makes the vertex eligible again on a later run with
                                ' Overwrite False, because the selection rule picks Z = -999.
                                Vertex.Z = -999
                                Vertex.UpdateRow()

                            ElseIf Math.Abs(X - Vertex.X) < 0.01 AndAlso Math.Abs(Y - Vertex.Y) < 0.01 Then

                                ' The coordinates agree within 0.01 on both axes; the elevation is
                                ' kept to centimetres, e.g. 12.3456 becomes 12.35.
                                Vertex.Z = Math.Round(kote1, 2)
                                Vertex.UpdateRow()

                            Else

                                ' The returned position is 0.01 or more away on an axis, so Z is
                                ' left unchanged and only a message is logged.
                                If ErrMessage <> "" Then ErrMessage += vbCrLf + vbCrLf
                                ErrMessage += "Could not match web responce with vertex at station = " + Vertex.Station.ToString
                                If ErrMessage.Length > 1024 Then Exit Sub

                            End If

                        End If
                    Next

                    reader.Close()
                    wrp.Close()

                End If

                ' Advance to the next batch; i1 reaches Vertices.Count after the last one, ending
                ' the loop.
                i1 = i2
                i2 = Math.Min(i1 + 50, Vertices.Count)

            Loop

        Catch ex As Exception

            ' Replaces any messages collected so far with the exception details.
            ErrMessage = ex.ToString

        Finally

            ' Runs on every exit, including the early Exit Sub paths, so the progress display is
            ' always closed.
            If IsNothing(FormMain) = False Then FormMain.ProgressEnd()

        End Try

    End Sub

    ''' <summary>
    ''' Same batching and pairing as the vertex overload, with three differences: every Z at or
    ''' below -999 counts as missing, the georef parameter is sent, and a returned position may
    ''' match either X/Y or lat/lon.
    ''' </summary>
    Public Sub ReadLevelsFromCoordinates(SurfaceValues As List(Of SurfaceValue), Optional Overwrite As Boolean = False)

        Dim SurfaceValue As SurfaceValue
        Dim UseSurfaceValues As New List(Of SurfaceValue)

        Try

            Dim Url2 As String = Url & "/DHMTerraen/DHMKoter/1.0.0/GEOREST/HentKoter?format=json"

            Url2 += GetUser()

            If IsNothing(FormMain) = False Then FormMain.ProgressBegin("Reading elevations", 0, SurfaceValues.Count)

            Dim i1 As Integer = 0
            Dim i2 As Integer = Math.Min(i1 + 50, SurfaceValues.Count)

            Do While i1 <= SurfaceValues.Count - 1

                UseSurfaceValues.Clear()
                For i = i1 To i2 - 1
                    ' With Overwrite False, a value with Z = -1000 is requested here, whereas the
                    ' vertex overload would skip it because only exactly -999 counts there.
                    If Not (Overwrite = False AndAlso Not (SurfaceValues(i).Z <= -999)) OrElse (SurfaceValues(i).Z = 0) Then
                        UseSurfaceValues.Add(SurfaceValues(i))
                    End If
                Next

                If UseSurfaceValues.Count > 0 Then

                    Geop = GetPointList(UseSurfaceValues)

                    ' Georef tells the service which coordinate system the X/Y values in geop use.
                    Dim wrq As WebRequest = WebRequest.Create(Url2 + "&geop=" + Geop + "&georef=" + Georef)
                    Dim wrp As WebResponse = wrq.GetResponse()

                    Dim reader As StreamReader = New StreamReader(wrp.GetResponseStream)
                    Dim JSon As String = reader.ReadToEnd
                    Dim table As DataTable = GetJSonTable("Elevations", JSon)

                    If IsNothing(table) Then Exit Sub

                    For i As Integer = 0 To table.Rows.Count - 1

                        Dim row As DataRow = table.Rows(i)
                        Dim RowGeop As String = nz(row("geop"), "")
                        Dim c() As String = RowGeop.Split(",")
                        Dim kote As String = nz(row("kote"), "")

                        If RowGeop <> "" AndAlso kote <> "" Then

                            SurfaceValue = UseSurfaceValues(i)
                            If IsNothing(FormMain) = False Then FormMain.ProgressIncrement("Vertex: " + (i1 + i).ToString)

                            Dim X As Double = Val(c(0))
                            Dim Y As Double = Val(c(1))
                            Dim kote1 As Double = Val(kote)

                            ' In the middle branch, the returned X is compared against X or lat
                            ' and the returned Y against Y or lon; if either pair agrees within
                            ' 0.01, Z is stored.
                            If kote1 <= -998 OrElse kote = "null" Then
                                If ErrMessage <> "" Then ErrMessage += vbCrLf + vbCrLf
                                ' The message uses the object's own coordinates rather than the
                                ' returned ones.
                                ErrMessage += "Unable to get z-value at (x,y) = (" + SurfaceValue.X.ToString + "," + SurfaceValue.Y.ToString + ")"
                                If ErrMessage.Length > 1024 Then Exit Sub
                                SurfaceValue.Z = -999
                                SurfaceValue.UpdateRow()

                            ElseIf (Math.Abs(X - SurfaceValue.X) < 0.01 AndAlso Math.Abs(Y - SurfaceValue.Y) < 0.01) OrElse (Math.Abs(X - SurfaceValue.lat) < 0.01 AndAlso Math.Abs(Y - SurfaceValue.lon) < 0.01) Then

                                SurfaceValue.Z = Math.Round(kote1, 2)
                                SurfaceValue.UpdateRow()

                            Else

                                If ErrMessage <> "" Then ErrMessage += vbCrLf + vbCrLf
                                ErrMessage += "Could not match web responce with value at (x,y) = (" + SurfaceValue.X.ToString + "," + SurfaceValue.Y.ToString + ")"
                                If ErrMessage.Length > 1024 Then Exit Sub

                            End If

                        End If
                    Next

                    reader.Close()
                    wrp.Close()

                End If

                i1 = i2
                i2 = Math.Min(i1 + 50, SurfaceValues.Count)

            Loop

        Catch ex As Exception

            ErrMessage = ex.ToString

        Finally

            If IsNothing(FormMain) = False Then FormMain.ProgressEnd()

        End Try

    End Sub

    ''' <summary>
    ''' Fills ZDTM for points, and Z1 when Overwrite is True or Z1 is -999. Points are selected by
    ''' valid coordinates rather than by an existing elevation, so every valid point is requested on
    ''' every run.
    ''' </summary>
    Public Sub ReadLevelsFromCoordinates(Points As List(Of Point), Optional Overwrite As Boolean = False)

        Dim Point As Point
        Dim UsePoints As New List(Of Point)

        Try

            Dim Url2 As String = Url + "/DHMTerraen/DHMKoter/1.0.0/GEOREST/HentKoter?format=json"

            Url2 += GetUser()

            If IsNothing(FormMain) = False Then FormMain.ProgressBegin("Reading elevations", 0, Points.Count)

            Dim i1 As Integer = 0
            Dim i2 As Integer = Math.Min(i1 + 50, Points.Count)

            Do While i1 <= Points.Count - 1

                UsePoints.Clear()
                For i = i1 To i2 - 1
                    Point = Points(i)
                    ' A point is sent only if X1 and Y1 are nonzero and not -999. For example, X1
                    ' = 0 sets ZDTM to -999 immediately, with no request.
                    If Math.Abs(Point.X1) > 0 AndAlso Math.Abs(Point.Y1) > 0 AndAlso Point.X1 <> -999 AndAlso Point.Y1 <> -999 Then
                        UsePoints.Add(Point)
                    Else
                        Point.ZDTM = -999
                        Point.UpdateRow()
                    End If
                Next

                If UsePoints.Count > 0 Then

                    Geop = GetPointList(UsePoints)

                    Dim wrq As WebRequest = WebRequest.Create(Url2 + "&geop=" + Geop)
                    Dim wrp As WebResponse = wrq.GetResponse()

                    Dim reader As StreamReader = New StreamReader(wrp.GetResponseStream)
                    Dim JSon As String = reader.ReadToEnd
                    Dim table As DataTable = GetJSonTable("Elevations", JSon)

                    If IsNothing(table) Then Exit Sub

                    For i As Integer = 0 To table.Rows.Count - 1

                        Dim row As DataRow = table.Rows(i)
                        Dim RowGeop As String = nz(row("geop"), "")
                        Dim c() As String = RowGeop.Split(",")
                        Dim kote As String = nz(row("kote"), "")

                        If RowGeop <> "" AndAlso kote <> "" Then

                            Point = UsePoints(i)
                            ' Progress is labelled with PointNo instead of the running index used
                            ' by the other overloads.
                            If IsNothing(FormMain) = False Then FormMain.ProgressIncrement("Point: " + Point.PointNo)

                            Dim X As Double = Val(c(0))
                            Dim Y As Double = Val(c(1))
                            Dim kote1 As Double = Val(kote)

                            If kote1 <= -998 OrElse kote = "null" Then
                                If ErrMessage <> "" Then ErrMessage += vbCrLf + vbCrLf
                                ErrMessage += "Unable to get z-value for point: " + Point.PointNo
                                If ErrMessage.Length > 1024 Then Exit Sub
                                Point.ZDTM = -999
                                Point.UpdateRow()

                            ElseIf Math.Abs(X - Point.X1) < 0.01 AndAlso Math.Abs(Y - Point.Y1) < 0.01 Then

                                ' Z1 is replaced only when allowed. When it is, the point is also
                                ' stamped with vertical reference "DVR90", method "DD", the
                                ' current time and precision 0.3, so these four fields always
                                ' describe the Z1 just written.
                                If Overwrite OrElse (Point.Z1 = -999) Then
                                    Point.VerticalRefId1 = "DVR90"
                                    Point.ElevationMethod1 = "DD"
                                    Point.VerticalDate1 = Now
                                    Point.VerticalPrecision1 = 0.3
                                    Point.Z1 = Math.Round(kote1, 2)
                                End If

                                ' ZDTM always receives the service elevation on a match, whatever
                                ' Overwrite says.
                                Point.ZDTM = Math.Round(kote1, 2)
                                Point.UpdateRow()

                            Else

                                If ErrMessage <> "" Then ErrMessage += vbCrLf + vbCrLf
                                ErrMessage += "Could not match web responce with point: " + Point.PointNo
                                If ErrMessage.Length > 1024 Then Exit Sub

                            End If

                        End If
                    Next

                    reader.Close()
                    wrp.Close()

                End If

                i1 = i2
                i2 = Math.Min(i1 + 50, Points.Count)

            Loop

        Catch ex As Exception

            ErrMessage = ex.ToString

        Finally

            If IsNothing(FormMain) = False Then FormMain.ProgressEnd()

        End Try

    End Sub

    ''' <summary>
    ''' Single-point version of the Point reader: one request, no batching and no ProgressBegin or
    ''' ProgressEnd, although ProgressIncrement is still called. Each returned row is checked
    ''' against the same point.
    ''' </summary>
    Public Sub ReadLevelFromCoordinates(Point As Point, Optional Overwrite As Boolean = False)

        Try

            Dim Url2 As String = Url + "/DHMTerraen/DHMKoter/1.0.0/GEOREST/HentKoter?format=json"

            Url2 += GetUser()

            ' Str writes a period decimal separator regardless of culture but adds a leading space
            ' for positive numbers, hence Trim. "%20" is the encoded space between X and Y, e.g.
            ' 512345.6789 becomes "512345.679".
            Geop = "Point(" + Trim(Str(Math.Round(Point.X1, 3))) + "%20" + Trim(Str(Math.Round(Point.Y1, 3))) + ")"

            Dim wrq As WebRequest = WebRequest.Create(Url2 + "&geop=" + Geop)
            Dim wrp As WebResponse = wrq.GetResponse()

            Dim reader As StreamReader = New StreamReader(wrp.GetResponseStream)
            Dim JSon As String = reader.ReadToEnd
            Dim table As DataTable = GetJSonTable("Elevations", JSon)

            If IsNothing(table) Then Exit Sub

            For i As Integer = 0 To table.Rows.Count - 1

                Dim row As DataRow = table.Rows(i)
                Dim RowGeop As String = nz(row("geop"), "")
                Dim c() As String = RowGeop.Split(",")
                Dim kote As String = nz(row("kote"), "")

                If RowGeop <> "" AndAlso kote <> "" Then

                    If IsNothing(FormMain) = False Then FormMain.ProgressIncrement("Point: " + Point.PointNo)

                    Dim X As Double = Val(c(0))
                    Dim Y As Double = Val(c(1))
                    Dim kote1 As Double = Val(kote)

                    If kote1 <= -998 OrElse kote = "null" Then
                        If ErrMessage <> "" Then ErrMessage += vbCrLf + vbCrLf
                        ErrMessage += "Unable to get z-value for point: " + Point.PointNo
                        If ErrMessage.Length > 1024 Then Exit Sub
                        Point.ZDTM = -999
                        Point.UpdateRow()

                    ElseIf Math.Abs(X - Point.X1) < 0.01 AndAlso Math.Abs(Y - Point.Y1) < 0.01 Then

                        If Overwrite OrElse (Point.Z1 = -999) Then
                            Point.VerticalRefId1 = "DVR90"
                            Point.ElevationMethod1 = "DD"
                            Point.VerticalDate1 = Now
                            Point.VerticalPrecision1 = 0.3
                            Point.Z1 = Math.Round(kote1, 2)
                        End If

                        Point.ZDTM = Math.Round(kote1, 2)
                        Point.UpdateRow()

                    Else

                        If ErrMessage <> "" Then ErrMessage += vbCrLf + vbCrLf
                        ErrMessage += "Could not match web responce with point: " + Point.PointNo
                        If ErrMessage.Length > 1024 Then Exit Sub

                    End If

                End If
            Next

            reader.Close()
            wrp.Close()

        Catch ex As Exception

            ErrMessage = ex.ToString

        End Try

    End Sub

    ''' <summary>
    ''' Turns the project's address text into coordinates in projection 25832 through the address
    ''' service. Overwrite False refuses to run if either coordinate is already set.
    ''' </summary>
    Public Sub ReadCoordinatesFromAddress(Project As Project, Optional Overwrite As Boolean = False)

        Try

            ' Unlike the elevation readers, this method starts with an empty log.
            ErrMessage = ""

            ' It is enough for one of X1 or Y1 to differ from -999 to block the lookup.
            If Overwrite = False AndAlso (Project.X1 <> -999 Or Project.Y1 <> -999) Then
                ErrMessage = "Project has coordinates. Clear coordinates or select overwrite option."
                Exit Sub
            End If

            Dim p As Integer
            Dim p1 As Integer

            ' The projection is set before the request so the srid parameter asks the service for
            ' coordinates in that system.
            Project.Projection1 = 25832

            Dim Url2 As String = "https://api.dataforsyningen.dk/adresser?struktur=mini&format=json"

            Url2 += "&srid=" + Project.Projection1.ToString

            Dim Address As String = nz(Project.Address, Project.Title)
            Dim Postalcode As String = Project.Postalcode

            ' Text after the first comma is treated as "postal code town". For "Main Street 12,
            ' 8000 Town", p is 15, the postal code becomes "8000" and the address becomes "Main
            ' Street 12".
            p = InStr(Address, ",", CompareMethod.Text)

            If p > 0 Then

                ' A postal code already stored on the project takes precedence over the one in the
                ' text.
                If Postalcode = "" Then
                    Postalcode = Trim(Mid(Address, p + 1))
                    p1 = InStr(Postalcode, " ", CompareMethod.Text)
                    If p1 > 0 Then Postalcode = Trim(Mid(Postalcode, 1, p1 - 1))
                End If

                Address = Trim(Mid(Address, 1, p - 1))

            End If

            ' The last space-separated word is the house number and the rest is the road. "Main
            ' Street 12" gives road "Main Street" and number "12". A single word leaves both
            ' empty.
            Dim a() As String = Address.Split(" ")
            Dim Road As String = ""
            Dim HouseNumber As String = ""

            If a.Length > 1 Then

                For p = 0 To a.Length - 2
                    If Road <> "" Then Road += " "
                    Road += a(p)
                Next

                HouseNumber = a(a.Length - 1)
            End If

            ' All three parts are required; without them no request is sent.
            If (Road <> "" AndAlso HouseNumber <> "") = False OrElse Postalcode = "" Then
                ErrMessage = "Could not decode address or postalcode"
                Exit Sub
            End If

            Url2 += "&vejnavn=" + Road
            Url2 += "&husnr=" + HouseNumber
            Url2 += "&postnr=" + Postalcode

            Dim wrq As WebRequest = WebRequest.Create(Url2)
            Dim wrp As WebResponse = wrq.GetResponse()

            Dim reader As StreamReader = New StreamReader(wrp.GetResponseStream)
            Dim JSon As String = reader.ReadToEnd
            Dim table As DataTable = GetJSonTable("Adresser", JSon)

            If IsNothing(table) Then Exit Sub

            ' Each returned row overwrites X1 and Y1, so when several addresses match, the last
            ' row's coordinates remain.
            For Each row As DataRow In table.Rows
                Project.Projection1 = 25832
                ' A missing or non-numeric coordinate becomes 0 through Val.
                Project.X1 = Val(nz(row("x"), 0))
                Project.Y1 = Val(nz(row("y"), 0))
                Project.UpdateRow()
            Next

            reader.Close()
            wrp.Close()

        Catch ex As Exception
            ErrMessage = ex.ToString
        End Try

    End Sub

    ''' <summary>
    ''' Finds the address nearest the project's coordinates. It searches a circle of radius 250,
    ''' then 500 if nothing is found, in the units of the chosen projection, and takes the closest
    ''' returned address.
    ''' </summary>
    Public Sub ReadAddressFromCoordinate(Project As Project, Optional Overwrite As Boolean = False)

        Dim Row As DataRow
        Dim Url2 As String = ""
        Dim wrq As WebRequest
        Dim wrp As WebResponse
        Dim reader As StreamReader
        Dim JSon As String
        Dim table As DataTable
        Dim Radius As String = "250"
        Dim MunicipalityNo As String = ""
        Dim Road As String = ""
        Dim HouseNumber As String = ""
        Dim Postalcode As String = ""

        Try

            ' Either coordinate at -999 counts as no position, and the method returns without
            ' touching ErrMessage.
            If Project.X1 = -999 Or Project.Y1 = -999 Then Exit Sub

            Dim X0 As Double
            Dim Y0 As Double

            Do

                Url2 = "https://api.dataforsyningen.dk/adresser?struktur=mini&format=json"

                ' The second coordinate set is used only when the first is not in 25832 and the
                ' second is, with both of its values present.
                If Project.Projection1 <> 25832 AndAlso Project.Projection2 = 25832 AndAlso Project.X2 <> -999 AndAlso Project.Y2 <> -999 Then
                    Url2 += "&srid=" + Project.Projection2.ToString
                    X0 = Project.X2
                    Y0 = Project.Y2
                Else
                    Url2 += "&srid=" + Project.Projection1.ToString
                    X0 = Project.X1
                    Y0 = Project.Y1
                End If

                ' CLng rounds the centre to whole units for the circle parameter, e.g. 512345.6
                ' becomes 512346.
                Url2 += "&cirkel=" + CLng(X0).ToString + "," + CLng(Y0).ToString + "," + Radius

                wrq = WebRequest.Create(Url2)
                wrp = wrq.GetResponse()

                reader = New StreamReader(wrp.GetResponseStream)
                JSon = reader.ReadToEnd
                table = GetJSonTable("Adresser", JSon)

                ' An empty result at radius 250 retries once at 500; an empty result at 500 ends
                ' the method with no change.
                If IsNothing(table) OrElse table.Rows.Count = 0 Then
                    If Radius = "250" Then
                        Radius = 500
                    Else
                        Exit Sub
                    End If
                Else
                    Exit Do
                End If

            Loop

            Row = Nothing
            ' The large start value lets the first row always become the candidate; each closer
            ' row then replaces it.
            Dim d0 As Double = 9000000000.0
            For Each row1 As DataRow In table.Rows
                Dim X2 As Double = Val(nz(row1("x"), 0))
                Dim Y2 As Double = Val(nz(row1("y"), 0))
                Dim d As Double = (X2 - X0) ^ 2 + (Y2 - Y0) ^ 2
                ' The square root is skipped only for a zero sum, where the distance is already 0.
                If d > 0 Then d = Math.Sqrt(d)
                If d < d0 Then
                    Row = row1
                    d0 = d
                End If
            Next

            ' The nearest address must lie within 500 units; otherwise nothing is written.
            If d0 < 500 Then

                MunicipalityNo = nz(Row("Kommunekode"), -999)
                Road = nz(Row("Vejnavn"), "")
                HouseNumber = nz(Row("Husnr"), "")
                Postalcode = nz(Row("Postnr"), "")

                ' Overwrite replaces the stored address fields. Otherwise only fields that are
                ' still empty (-999 or "") are filled. The address is written as "Road,
                ' HouseNumber", or just the road when there is no number.
                If Overwrite Then
                    Project.MunicipalityNo = nz(MunicipalityNo, -999)
                    Project.Address = Road
                    If HouseNumber <> "" Then Project.Address += ", " + HouseNumber
                    Project.Postalcode = nz(Postalcode, -999)
                Else
                    If Project.MunicipalityNo = -999 Then Project.MunicipalityNo = nz(MunicipalityNo, -999)
                    If Project.Address = "" Then
                        Project.Address = Road
                        If HouseNumber <> "" Then Project.Address += ", " + HouseNumber
                    End If
                    If Project.Postalcode = "" Then Project.Postalcode = Postalcode
                End If

                ' The N-prefixed fields always receive the address found, whatever Overwrite says,
                ' so both the stored and the found values stay available.
                Project.NMunicipalityNo = nz(MunicipalityNo, -999)
                Project.NAddress = Road
                If HouseNumber <> "" Then Project.NAddress += ", " + HouseNumber
                Project.NPostalcode = Postalcode

                Project.UpdateRow()
            End If

            reader.Close()
            wrp.Close()

        Catch ex As Exception
            ErrMessage = ex.ToString
        End Try

    End Sub

    ''' <summary>
    ''' Point version of the nearest-address lookup. Its search radius steps through 100, 250 and
    ''' 500 before giving up, and the stored-versus-found field rules match the Project version.
    ''' </summary>
    Public Sub ReadAddressFromCoordinate(Point As Point, Optional Overwrite As Boolean = False)

        Dim Row As DataRow
        Dim Url2 As String = ""
        Dim wrq As WebRequest
        Dim wrp As WebResponse
        Dim reader As StreamReader
        Dim JSon As String
        Dim table As DataTable
        Dim Radius As String = "100"
        Dim MunicipalityNo As String = ""
        Dim Road As String = ""
        Dim HouseNumber As String = ""
        Dim Postalcode As String = ""

        Try

            If Point.X1 = -999 Or Point.Y1 = -999 Then Exit Sub

            Dim X0 As Double
            Dim Y0 As Double

            Do

                Url2 = "https://api.dataforsyningen.dk/adresser?struktur=mini&format=json"

                ' The second coordinate set is used whenever it is in 25832 with both values
                ' present, without checking the first set's projection.
                If Point.Projection2 = 25832 AndAlso Point.X2 <> -999 AndAlso Point.Y2 <> -999 Then
                    Url2 += "&srid=" + Point.Projection2.ToString
                    X0 = Point.X2
                    Y0 = Point.Y2
                Else
                    Url2 += "&srid=" + Point.Projection1.ToString
                    X0 = Point.X1
                    Y0 = Point.Y1
                End If

                Url2 += "&cirkel=" + CLng(X0).ToString + "," + CLng(Y0).ToString + "," + Radius

                wrq = WebRequest.Create(Url2)
                wrp = wrq.GetResponse()

                reader = New StreamReader(wrp.GetResponseStream)
                JSon = reader.ReadToEnd
                table = GetJSonTable("Adresser", JSon)

                ' Each empty result widens the circle one step. After 500 the method returns with
                ' the point unchanged.
                If IsNothing(table) OrElse table.Rows.Count = 0 Then
                    If Radius = "100" Then
                        Radius = "250"
                    ElseIf Radius = "250" Then
                        Radius = "500"
                    Else
                        Exit Sub
                    End If
                Else
                    Exit Do
                End If

            Loop

            Row = Nothing
            Dim d0 As Double = 9000000000.0
            For Each row1 As DataRow In table.Rows
                Dim X2 As Double = Val(nz(row1("x"), 0))
                Dim Y2 As Double = Val(nz(row1("y"), 0))
                Dim d As Double = (X2 - X0) ^ 2 + (Y2 - Y0) ^ 2
                If d > 0 Then d = Math.Sqrt(d)
                If d < d0 Then
                    Row = row1
                    d0 = d
                End If
            Next

            ' As in the Project version, the nearest row must be under 500 units away before any
            ' field is written.
            If d0 < 500 Then

                MunicipalityNo = nz(Row("Kommunekode"), -999)
                Road = nz(Row("Vejnavn"), "")
                HouseNumber = nz(Row("Husnr"), "")
                Postalcode = nz(Row("Postnr"), "")

                If Overwrite Then
                    Point.MunicipalityNo = nz(MunicipalityNo, -999)
                    Point.Address = Road
                    If HouseNumber <> "" Then Point.Address += ", " + HouseNumber
                    Point.Postalcode = nz(Postalcode, -999)
                Else
                    If Point.MunicipalityNo = -999 Then Point.MunicipalityNo = nz(MunicipalityNo, -999)
                    If Point.Address = "" Then
                        Point.Address = Road
                        If HouseNumber <> "" Then Point.Address += ", " + HouseNumber
                    End If
                    If Point.Postalcode = "" Then Point.Postalcode = Postalcode
                End If

                Point.NMunicipalityNo = nz(MunicipalityNo, -999)
                Point.NAddress = Road
                If HouseNumber <> "" Then Point.NAddress += ", " + HouseNumber
                Point.NPostalcode = nz(Postalcode, -999)

                Point.UpdateRow()
            End If

            reader.Close()
            wrp.Close()

        Catch ex As Exception
            ErrMessage = ex.ToString
        End Try

    End Sub

    ''' <summary>
    ''' Fills Z for model cells in batches of 50, requesting a cell when Overwrite is True or its Z
    ''' is -999. Each batch is sent even if none of its cells were selected.
    ''' </summary>
    Public Sub ReadLevelsFromCoordinates(ModelCells As List(Of ModelCell), Optional Overwrite As Boolean = False)

        Dim ModelCell As ModelCell
        Dim UseModelCells As New List(Of ModelCell)
        Try

            Dim Url2 As String = Url + "/DHMTerraen/DHMKoter/1.0.0/GEOREST/HentKoter?format=json"

            Url2 += GetUser()

            If IsNothing(FormMain) = False Then FormMain.ProgressBegin("Reading elevations", 0, ModelCells.Count)

            Dim i1 As Integer = 0
            Dim i2 As Integer = Math.Min(i1 + 50, ModelCells.Count)
            Do While i1 <= ModelCells.Count - 1

                UseModelCells.Clear()
                For i = i1 To i2 - 1
                    If Overwrite OrElse (ModelCells(i).Z = -999) Then UseModelCells.Add(ModelCells(i))
                Next

                Geop = GetPointList(UseModelCells)

                Dim wrq As WebRequest = WebRequest.Create(Url2 + "&geop=" + Geop)
                Dim wrp As WebResponse = wrq.GetResponse()

                Dim reader As StreamReader = New StreamReader(wrp.GetResponseStream)
                Dim JSon As String = reader.ReadToEnd
                Dim table As DataTable = GetJSonTable("Elevations", JSon)

                If IsNothing(table) Then Exit Sub

                For i As Integer = 0 To table.Rows.Count - 1

                    Dim row As DataRow = table.Rows(i)
                    Dim RowGeop As String = nz(row("geop"), "")
                    Dim c() As String = RowGeop.Split(",")
                    Dim kote As String = nz(row("kote"), "")

                    If RowGeop <> "" AndAlso kote <> "" Then

                        ModelCell = UseModelCells(i)
                        ' The progress label uses the position in the full list, i1 + i, not the
                        ' index within the batch.
                        If IsNothing(FormMain) = False Then FormMain.ProgressIncrement("Vertex: " + (i1 + i).ToString)

                        Dim X As Double = Val(c(0))
                        Dim Y As Double = Val(c(1))
                        Dim kote1 As Double = Val(kote)

                        If kote1 <= -998 OrElse kote = "null" Then
                            If ErrMessage <> "" Then ErrMessage += vbCrLf + vbCrLf
                            ' Cells are identified in messages by their iX,iY indices rather than
                            ' coordinates.
                            ErrMessage += "Unable to get z-value for model cell = " + ModelCell.iX.ToString + "," + ModelCell.iY.ToString
                            If ErrMessage.Length > 1024 Then Exit Sub
                            ModelCell.Z = -999
                            ModelCell.UpdateRow()

                        ElseIf Math.Abs(X - ModelCell.X) < 0.01 AndAlso Math.Abs(Y - ModelCell.Y) < 0.01 Then

                            ModelCell.Z = Math.Round(kote1, 2)
                            ModelCell.UpdateRow()

                        Else

                            If ErrMessage <> "" Then ErrMessage += vbCrLf + vbCrLf
                            ErrMessage += "Could not match web responce with model cell = " + ModelCell.iX.ToString + "," + ModelCell.iY.ToString
                            If ErrMessage.Length > 1024 Then Exit Sub

                        End If

                    End If
                Next

                reader.Close()
                wrp.Close()

                ' Advance the window; the last batch may hold fewer than 50 cells.
                i1 = i2
                i2 = Math.Min(i1 + 50, ModelCells.Count)

            Loop

        Catch ex As Exception

            ErrMessage = ex.ToString

        Finally

            If IsNothing(FormMain) = False Then FormMain.ProgressEnd()

        End Try

    End Sub

    ''' <summary>
    ''' Joins vertices as "X,Y" pairs separated by ";". Str is not trimmed here, so X = 10, Y = 20
    ''' gives " 10, 20".
    ''' </summary>
    Public Function GetCoordList(Vertices As List(Of AlignmentVertex)) As String

        Try

            GetCoordList = ""

            For Each Vertex In Vertices
                If GetCoordList <> "" Then GetCoordList += ";"
                GetCoordList += Str(Vertex.X) + "," + Str(Vertex.Y)
            Next

        Catch ex As Exception
            ErrMessage = ex.ToString
            GetCoordList = ""
        End Try

    End Function

    ''' <summary>
    ''' Builds the geop parameter: one "POINT(x%20y)" per vertex, joined by "|", with coordinates
    ''' rounded to 3 decimals. For example, (512345.6789, 6171234.5) gives
    ''' "POINT(512345.679%206171234.5)". An empty list gives an empty string.
    ''' </summary>
    Public Function GetPointList(Vertices As List(Of AlignmentVertex)) As String

        Try

            GetPointList = ""

            For Each Vertex In Vertices
                If GetPointList <> "" Then GetPointList += "|"
                GetPointList += "POINT(" + Trim(Str(Math.Round(Vertex.X, 3))) + "%20" + Trim(Str(Math.Round(Vertex.Y, 3))) + ")"
            Next

        Catch ex As Exception
            ErrMessage = ex.ToString
            GetPointList = ""
        End Try

    End Function

    ''' <summary>
    ''' Same untrimmed ";"-separated "X,Y" format as the vertex version, using each cell's X and Y.
    ''' </summary>
    Public Function GetCoordList(ModelCells As List(Of ModelCell)) As String

        Try

            GetCoordList = ""

            For Each ModelCell In ModelCells
                If GetCoordList <> "" Then GetCoordList += ";"
                GetCoordList += Str(ModelCell.X) + "," + Str(ModelCell.Y)
            Next

        Catch ex As Exception
            ErrMessage = ex.ToString
            GetCoordList = ""
        End Try

    End Function

    ''' <summary>
    ''' Same point-list format as the vertex version, built from each cell's X and Y.
    ''' </summary>
    Public Function GetPointList(ModelCells As List(Of ModelCell)) As String

        Try

            GetPointList = ""

            For Each ModelCell In ModelCells
                If GetPointList <> "" Then GetPointList += "|"
                GetPointList += "POINT(" + Trim(Str(Math.Round(ModelCell.X, 3))) + "%20" + Trim(Str(Math.Round(ModelCell.Y, 3))) + ")"
            Next

        Catch ex As Exception
            ErrMessage = ex.ToString
            GetPointList = ""
        End Try

    End Function

    ''' <summary>
    ''' Unlike the other coordinate lists, pairs are trimmed, rounded to 3 decimals and separated by
    ''' "%3B", the encoded form of ";", so the result can go straight into a URL.
    ''' </summary>
    Public Function GetCoordList(Points As List(Of Point)) As String

        Try

            GetCoordList = ""

            For Each Point As Point In Points
                If GetCoordList <> "" Then GetCoordList += "%3B"
                GetCoordList += Trim(Str(Math.Round(Point.X1, 3))) + "," + Trim(Str(Math.Round(Point.Y1, 3)))
            Next

        Catch ex As Exception
            ErrMessage = ex.ToString
            GetCoordList = ""
        End Try

    End Function

    ''' <summary>
    ''' Same point-list format, built from each point's X1 and Y1.
    ''' </summary>
    Public Function GetPointList(Points As List(Of Point)) As String

        Try

            GetPointList = ""

            For Each Point As Point In Points
                If GetPointList <> "" Then GetPointList += "|"
                GetPointList += "POINT(" + Trim(Str(Math.Round(Point.X1, 3))) + "%20" + Trim(Str(Math.Round(Point.Y1, 3))) + ")"
            Next

        Catch ex As Exception
            ErrMessage = ex.ToString
            GetPointList = ""
        End Try

    End Function

    ''' <summary>
    ''' Uses only X and Y, so the lat/lon match in the SurfaceValue reader depends on the service
    ''' returning lat/lon-like numbers.
    ''' </summary>
    Public Function GetPointList(SurfaceValues As List(Of SurfaceValue)) As String

        Try

            GetPointList = ""

            For Each SurfaceValue As SurfaceValue In SurfaceValues
                If GetPointList <> "" Then GetPointList += "|"
                GetPointList += "POINT(" + Trim(Str(Math.Round(SurfaceValue.X, 3))) + "%20" + Trim(Str(Math.Round(SurfaceValue.Y, 3))) + ")"
            Next

        Catch ex As Exception
            ErrMessage = ex.ToString
            GetPointList = ""
        End Try

    End Function

    ''' <summary>
    ''' Puts lon first and lat second, rounded to 6 decimals. For example, lat 55.123456789 and lon
    ''' 12.5 give "POINT(12.5%2055.123457)".
    ''' </summary>
    Public Function GetLatLonList(SurfaceValues As List(Of SurfaceValue)) As String

        Try

            GetLatLonList = ""

            For Each SurfaceValue As SurfaceValue In SurfaceValues
                If GetLatLonList <> "" Then GetLatLonList += "|"
                GetLatLonList += "POINT(" + Trim(Str(Math.Round(SurfaceValue.lon, 6))) + "%20" + Trim(Str(Math.Round(SurfaceValue.lat, 6))) + ")"
            Next

        Catch ex As Exception
            ErrMessage = ex.ToString
            GetLatLonList = ""
        End Try

    End Function

    ''' <summary>
    ''' Untrimmed ";"-separated "X,Y" pairs from each surface value's X and Y.
    ''' </summary>
    Public Function GetCoordList(SurfaceValues As List(Of SurfaceValue)) As String

        Try

            GetCoordList = ""

            For Each SurfaceValue As SurfaceValue In SurfaceValues
                If GetCoordList <> "" Then GetCoordList += ";"
                GetCoordList += Str(SurfaceValue.X) + "," + Str(SurfaceValue.Y)
            Next

        Catch ex As Exception
            ErrMessage = ex.ToString
            GetCoordList = ""
        End Try

    End Function

    ''' <summary>
    ''' Turns a JSON reply into a table of text values without a JSON library. It expects the wanted
    ''' records to be flat objects inside the first "[" ... "]" pair. Columns are created as keys
    ''' are first seen, and on any error it shows a message box and returns Nothing.
    ''' </summary>
    Private Function GetJSonTable(TableName As String, JSonString As String) As DataTable

        Try

            Dim p1, p2 As Integer
            Dim rtn As New DataTable(TableName)

            ' With no brackets, p1 and p2 are 0, so Mid gets a negative length and throws. The
            ' catch below then makes the result Nothing.
            p1 = InStr(JSonString, "[", CompareMethod.Text)
            p2 = InStr(JSonString, "]", CompareMethod.Text)
            ' Keeps only the array contents. For example, {"a":[{"x":1},{"x":2}]} becomes
            ' {"x":1},{"x":2}.
            JSonString = Mid(JSonString, p1 + 1, p2 - p1 - 1)

            ' Splitting on "}" gives one piece per object plus a trailing empty piece; the leading
            ' comma of later pieces is removed by the replacements below.
            Dim rows() As String = JSonString.Split("}")
            For Each row In rows
                Debug.WriteLine(row)
                Dim cs As String = row
                cs = cs.Replace(vbCrLf, "")
                cs = cs.Replace(vbLf, "")
                cs = cs.Replace("{", "")
                cs = cs.Replace("}", "")
                ' Collapses double spaces so the comma-and-space patterns below still match.
                cs = cs.Replace("  ", " ")
                ' Only commas next to a quote become ";" field separators. Commas inside a value,
                ' such as a coordinate pair, survive. For example, ,"x":2 becomes ;"x":2.
                cs = cs.Replace(",""", ";""")
                cs = cs.Replace(", """, ";""")
                cs = cs.Replace(""",""", """;""")
                cs = cs.Replace(""", """, """;""")

                If cs <> "" Then

                    ' Empty entries are dropped, so the leftover ";" from an object's leading
                    ' comma does not create a blank column.
                    Dim cols() As String = cs.Split(New Char() {";"c}, StringSplitOptions.RemoveEmptyEntries)
                    Dim Row2 As DataRow = rtn.NewRow
                    For Each Col In cols
                        p1 = InStr(Col, ":", CompareMethod.Text)
                        ' The name is the text before the first ":", with quotes and any stray
                        ' comma removed.
                        Dim ColName As String = Trim(Mid(Col, 1, p1 - 1).Replace("""", "").Replace(",", ""))
                        If rtn.Columns.Contains(ColName) = False Then rtn.Columns.Add(ColName)
                        Dim ColValue As String = Trim(Mid(Col, p1 + 1).Replace("""", ""))
                        ' Every value is stored as text, so a JSON null arrives as the string
                        ' "null", which is why the readers test for it.
                        Row2(ColName) = ColValue
                    Next

                    rtn.Rows.Add(Row2)

                End If

            Next

            ' Marks all rows as unchanged, so the table carries no pending edits back to callers.
            rtn.AcceptChanges()

            GetJSonTable = rtn

        Catch ex As Exception
            ' Errors here are shown to the user directly instead of going into ErrMessage; callers
            ' see only the Nothing result and return.
            MsgBox(ex.ToString)
            GetJSonTable = Nothing
        End Try

    End Function

End Class
