' Looks up terrain heights and addresses from a remote web service over HTTP and writes the
' answers into alignment vertices, surface values, points, model cells and projects, saving each
' one through UpdateRow. GetToken fetches a token that every later request carries, along with the
' public Url, Elevationmodel, Method and Georef fields, so those fields must be set before any
' Read call. The height readers send coordinates in batches of at most 50, using the matching
' GetCoordList overload, then parse the XML reply child by child and pair each child with the
' queued item at the same position. Problems are not thrown to the caller: the Read methods append
' per-item text to ErrMessage, an exception replaces that text, and GetToken reports through a
' message box and its Boolean result. Option Compare Text makes every string comparison here
' case-insensitive, including the XML element names.
Option Compare Text
Imports DMPUtilities
Imports ProjectionUtilities
Imports System.Collections.Generic
Imports System.IO
Imports System.Xml
Public Class DHMReader
    ''' <summary>
    ''' Base address of the service; every request string starts with it.
    ''' </summary>
    Public Url As String = "https://services.kortforsyningen.dk"
    ''' <summary>
    ''' GetToken sends these and stores back what it resolves from its own arguments, so later calls
    ''' reuse the last values.
    ''' </summary>
    Public Login As String = "YOUR_LOGIN"
    Public Password As String = "YOUR_PASSWORD"
    ''' <summary>
    ''' GetToken fills this with the whole response body, and every Read and ReadAddress request
    ''' appends it as the token parameter, so GetToken has to run first.
    ''' </summary>
    Public Token As String = ""
    ''' <summary>
    ''' Only the height requests send this, as elevationmodel; the address lookups leave it out.
    ''' </summary>
    Public Elevationmodel As String = "dtm"
    ''' <summary>
    ''' Sent as the method parameter of height requests only; ReadAddress and Read(Project) send
    ''' their own fixed method values.
    ''' </summary>
    Public Method As String = "geopmulti"        'or geopar (parallel)
    ''' <summary>
    ''' Sent as georef with every request, so the X/Y values that are sent and read back are in this
    ''' system; ReadAddress stores 25832 as the projection, which matches this default.
    ''' </summary>
    Public Georef As String = "EPSG:25832"
    ''' <summary>
    ''' Holds the coordinate list of the most recent request and keeps the last batch's list after a
    ''' Read returns.
    ''' </summary>
    Public Geop As String = ""
    ''' <summary>
    ''' Accumulates across calls: per-item problems are appended with a blank line between them, and
    ''' an exception replaces the whole text; only the initializer sets it empty, so callers reset
    ''' it between runs.
    ''' </summary>
    Public ErrMessage As String = ""

    ''' <summary>
    ''' Fetches a token into Token and returns True; on any exception it shows the text in a message
    ''' box, returns False and leaves Token as it was.
    ''' </summary>
    Public Function GetToken(Login As String, Password As String) As Boolean
        Try

            ' Token:
            Me.Login = Utilities.Strings.nz(Login, Me.Login)
            Me.Password = Utilities.Strings.nz(Password, Me.Password)
            ' The login and password travel in the query string, and the service answers with the
            ' token as the plain body, which is read whole below.
            Dim Req As String = Url & "/service?request=gettoken&login=" & Me.Login & "&password=" & Me.Password

            Dim TokenReq As System.Net.WebRequest
            TokenReq = System.Net.WebRequest.Create(Req)

            Dim TokenRes As System.Net.WebResponse

            TokenRes = TokenReq.GetResponse()
            ' The cast to HttpWebResponse holds for http and https addresses; any other response
            ' type would throw here and end in the Catch.
            System.Diagnostics.Debug.WriteLine(CType(TokenRes, System.Net.HttpWebResponse).StatusDescription)

            Dim TokensrTrms As StreamReader
            TokensrTrms = New StreamReader(TokenRes.GetResponseStream())
            ' The untrimmed body becomes the token exactly as received.
            Me.Token = TokensrTrms.ReadToEnd()
            TokensrTrms.Close()

            TokenRes.Close()
            Return True
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Queries terrain heights for the vertices in batches of 50 and writes each matched height,
    ''' rounded, into Z, saving through UpdateRow.
    ''' </summary>
    Public Sub Read(ByVal Vertices As List(Of AlignmentVertex), Optional ByVal Overwrite As Boolean = False)     'get the height and "snap" the vertices to the terrain

        ' Reused for each batch; it holds only the vertices actually queried, in request order,
        ' because replies are matched by position.
        Dim StaFirstVertexes As New List(Of AlignmentVertex)

        Try
            ' Requet Heights from web service:
            Dim Req As String = Me.Url & "/?servicename=RestGeokeys_v2"
            ' The shared query part is built once; each batch adds only its own geop list.
            Req &= "&elevationmodel=" & Me.Elevationmodel
            Req &= "&method=" & Me.Method
            Req &= "&georef=" & Me.Georef
            Req &= "&token=" & Me.Token
            Req &= "&f=xml"

            ' Half-open window [iStart, iStop): with 120 vertices the windows are 0-49, 50-99 and
            ' 100-119, and iStop never passes Count; an empty list skips the While entirely.
            Dim i As Integer, iStart As Integer = 0, iStop As Integer = Math.Min(iStart + 50, Vertices.Count)
            While iStart <= Vertices.Count - 1
                StaFirstVertexes.Clear()
                For i = iStart To iStop - 1
                    ' A vertex is queried when Overwrite is True, when Z is -999, or when Z is 0;
                    ' e.g. with Overwrite False a vertex at Z = 12.3 is left as is, while one at Z
                    ' = 0 is looked up again.
                    If Not (Overwrite = False AndAlso Vertices(i).Z <> -999) OrElse Vertices(i).Z = 0 Then
                        StaFirstVertexes.Add(Vertices(i))
                    End If
                Next i

                ' Coordinates go out as Str pairs joined by ';' in the order of StaFirstVertexes.
                Geop = Me.GetCoordList(StaFirstVertexes)
                Dim Webreq As System.Net.WebRequest = System.Net.WebRequest.Create(Req & "&geop=" & Geop)
                Dim Webres As System.Net.WebResponse = Webreq.GetResponse()
                Dim Sr As StreamReader = New StreamReader(Webres.GetResponseStream())

                Dim StaTemp As String = Sr.ReadToEnd()

                Dim StaXml As New XmlDocument()
                ' A reply that is not well-formed XML throws, which ends all remaining batches
                ' through the Catch.
                StaXml.LoadXml(StaTemp)

                ' Get the Rood element of the object (see <Rood> in -say- "data.xml")
                Dim StaRoot As XmlElement = StaXml.DocumentElement

                ' Loop throug children
                For i = 0 To StaRoot.ChildNodes.Count - 1
                    Dim x As System.Xml.XmlNode = StaRoot.ChildNodes(i)
                    Dim ss As String = x.InnerText
                    ' Each child's text is read as x,y,height separated by commas; children with
                    ' fewer than three fields are skipped without a message.
                    Dim s() As String = ss.Split(CChar(","))
                    If s.Length > 2 Then
                        ' Val always reads a period as the decimal separator, whatever the
                        ' culture, which matches the Str output sent; e.g. '512345.6' gives
                        ' 512345.6.
                        Dim d As Double = Val(s(0)), d1 As Double = Val(s(1)), d2 As Double = Val(s(2))
                        ' The i-th reply child is paired with the i-th queued vertex, so the reply
                        ' must keep the request order.
                        Dim Vertex As AlignmentVertex = StaFirstVertexes(i)
                        ' The returned position must lie within 0.01 of the vertex on both axes
                        ' before the height is accepted; e.g. a reply x of 512345.604 against a
                        ' vertex at 512345.6 passes.
                        If Math.Abs(d - Vertex.X) < 0.01 AndAlso Math.Abs(d1 - Vertex.Y) < 0.01 Then
                            ' The height is rounded to two decimals and stored as Single, e.g.
                            ' 23.4567 becomes 23.46.
                            Vertex.Z = CSng(Math.Round(d2, 2))
                            Vertex.UpdateRow()
                        Else
                            If ErrMessage <> "" Then
                                ErrMessage &= vbCrLf & vbCrLf
                            End If

                            ' On a mismatch Z keeps its old value and only the station is
                            ' recorded.
                            ErrMessage &= "Could not match web responce with vertex at station = " & Vertex.Station.ToString
                        End If
                    End If
                Next i

                ' Closed inside the loop, so each batch opens and releases its own response.
                Sr.Close()
                Webres.Close()

                ' Do the next:
                iStart = iStop
                ' Moves the window forward; once iStart reaches Count the While ends.
                iStop = Math.Min(iStart + 50, Vertices.Count)
            End While
        Catch ex As Exception
            ' An exception stops the remaining batches; rows updated in earlier batches keep their
            ' new heights, and earlier messages are replaced.
            Me.ErrMessage = ex.ToString

        End Try
    End Sub

    ''' <summary>
    ''' Runs the same batched height lookup as the vertex overload, for SurfaceValue items, with the
    ''' same selection rule and the same 0.01 position check.
    ''' </summary>
    Public Sub Read(ByVal SurfaceValues As List(Of SurfaceValue), Optional ByVal Overwrite As Boolean = False)     'get the height and "snap" the vertices to the terrain

        Dim ModifiedSurfaceValues As New List(Of SurfaceValue)

        Try
            ' Requet Heights from web service:
            Dim Req As String = Me.Url & "/?servicename=RestGeokeys_v2"
            Req &= "&elevationmodel=" & Me.Elevationmodel
            Req &= "&method=" & Me.Method
            Req &= "&georef=" & Me.Georef
            Req &= "&token=" & Me.Token
            Req &= "&f=xml"

            Dim i As Integer, iStart As Integer = 0, iStop As Integer = Math.Min(iStart + 50, SurfaceValues.Count)
            While iStart <= SurfaceValues.Count - 1
                ModifiedSurfaceValues.Clear()
                For i = iStart To iStop - 1
                    ' Same rule as for vertices: Overwrite, Z = -999 or Z = 0 puts the value into
                    ' the query.
                    If Not (Overwrite = False AndAlso SurfaceValues(i).Z <> -999) OrElse SurfaceValues(i).Z = 0 Then
                        ModifiedSurfaceValues.Add(SurfaceValues(i))
                    End If
                Next i

                Geop = Me.GetCoordList(ModifiedSurfaceValues)
                Dim Webreq As System.Net.WebRequest = System.Net.WebRequest.Create(Req & "&geop=" & Geop)
                Dim Webres As System.Net.WebResponse = Webreq.GetResponse()
                Dim Sr As StreamReader = New StreamReader(Webres.GetResponseStream())

                Dim StaTemp As String = Sr.ReadToEnd()

                Dim StaXml As New XmlDocument()
                StaXml.LoadXml(StaTemp)

                ' Get the Rood element of the object (see <Rood> in -say- "data.xml")
                Dim StaRoot As XmlElement = StaXml.DocumentElement

                ' Loop throug children
                For i = 0 To StaRoot.ChildNodes.Count - 1
                    Dim x As System.Xml.XmlNode = StaRoot.ChildNodes(i)
                    Dim ss As String = x.InnerText
                    Dim s() As String = ss.Split(CChar(","))
                    If s.Length > 2 Then
                        Dim d As Double = Val(s(0)), d1 As Double = Val(s(1)), d2 As Double = Val(s(2))
                        ' Paired with the queued list by position, not by searching for the
                        ' coordinates.
                        Dim SurfaceValue As SurfaceValue = ModifiedSurfaceValues(i)
                        If Math.Abs(d - SurfaceValue.X) < 0.01 AndAlso Math.Abs(d1 - SurfaceValue.Y) < 0.01 Then
                            SurfaceValue.Z = CSng(Math.Round(d2, 2))
                            SurfaceValue.UpdateRow()
                        Else
                            If ErrMessage <> "" Then
                                ErrMessage &= vbCrLf & vbCrLf
                            End If

                            ' The message gives the coordinates because this overload has no
                            ' station to report.
                            ErrMessage &= "Could not match web responce with value at (x,y) = (" & SurfaceValue.X.ToString & "," & SurfaceValue.Y.ToString & ")"
                        End If
                    End If
                Next i

                Sr.Close()
                Webres.Close()

                ' Do the next:
                iStart = iStop
                iStop = Math.Min(iStart + 50, SurfaceValues.Count)
            End While
        Catch ex As Exception
            Me.ErrMessage = ex.ToString

        End Try
    End Sub

    ''' <summary>
    ''' Height lookup for points that always fills ZDTM and fills Z1 only when allowed; points
    ''' without usable coordinates are marked instead of queried.
    ''' </summary>
    Public Sub Read(ByVal Points As List(Of Point), Optional ByVal Overwrite As Boolean = False)     'get the height of points
        Dim ModifiedPoints As New List(Of Point)

        Try
            ' Requet Heights from web service:
            Dim Req As String = Me.Url & "/?servicename=RestGeokeys_v2"
            Req &= "&elevationmodel=" & Me.Elevationmodel
            Req &= "&method=" & Me.Method
            Req &= "&georef=" & Me.Georef
            Req &= "&token=" & Me.Token
            Req &= "&f=xml"

            Dim i As Integer, iStart As Integer = 0, iStop As Integer = Math.Min(iStart + 50, Points.Count)
            While iStart <= Points.Count - 1
                ModifiedPoints.Clear()
                For i = iStart To iStop - 1
                    Dim Point As Point = Points(i)
                    ' Only points whose X1 and Y1 are both non-zero and not -999 are queried; e.g.
                    ' X1 = 0 or Y1 = -999 sends the point to the Else branch.
                    If Math.Abs(Point.X1) > 0 AndAlso Math.Abs(Point.Y1) > 0 AndAlso Point.X1 <> -999 AndAlso Point.Y1 <> -999 Then
                        ModifiedPoints.Add(Point)
                    Else
                        ' Points that cannot be queried get ZDTM = -999 and are saved immediately,
                        ' so every point in the window is either written here or queued.
                        Point.ZDTM = -999
                        Point.UpdateRow()
                    End If
                Next i

                ' A window with no usable point sends no request at all.
                If ModifiedPoints.Count > 0 Then
                    Geop = Me.GetCoordList(ModifiedPoints)
                    Dim Webreq As System.Net.WebRequest = System.Net.WebRequest.Create(Req & "&geop=" & Geop)
                    Dim Webres As System.Net.WebResponse = Webreq.GetResponse()
                    Dim Sr As StreamReader = New StreamReader(Webres.GetResponseStream())

                    Dim StaTemp As String = Sr.ReadToEnd()

                    Dim StaXml As New XmlDocument()
                    StaXml.LoadXml(StaTemp)

                    ' Get the Rood element of the object (see <Rood> in -say- "data.xml")
                    Dim StaRoot As XmlElement = StaXml.DocumentElement

                    For i = 0 To StaRoot.ChildNodes.Count - 1
                        Dim x As System.Xml.XmlNode = StaRoot.ChildNodes(i)
                        Dim ss As String = x.InnerText
                        Dim s() As String = ss.Split(CChar(","))
                        If s.Length > 2 Then
                            Dim d As Double = Val(s(0)), d1 As Double = Val(s(1)), d2 As Double = Val(s(2))
                            Dim Point As Point = ModifiedPoints(i)
                            ' A height of -1 or less counts as no answer: ZDTM is reset to -999
                            ' and the point number is logged, and this check comes before the
                            ' position check.
                            If d2 <= -1 Then
                                If ErrMessage <> "" Then
                                    ErrMessage &= vbCrLf & vbCrLf
                                End If

                                ErrMessage &= "Unable to get z-value for point: " & Point.PointNo
                                Point.ZDTM = -999
                                Point.UpdateRow()
                            ElseIf Math.Abs(d - Point.X1) < 0.01 AndAlso Math.Abs(d1 - Point.Y1) < 0.01 Then
                                ' Z1 and its metadata change only with Overwrite or while Z1 is
                                ' still -999; e.g. an existing Z1 of 10.5 stays, while ZDTM still
                                ' receives the new height.
                                If Overwrite = True OrElse Point.Z1 = -999 Then
                                    ' The method code, date and precision are written together
                                    ' with Z1, so they always describe the Z1 value being set.
                                    Point.ElevationMethod1 = "DD"
                                    Point.VerticalDate1 = Now
                                    Point.VerticalPrecision1 = 0.3
                                    Point.Z1 = CSng(Math.Round(d2, 2))
                                End If

                                ' ZDTM always takes the looked-up height, whatever Overwrite says.
                                Point.ZDTM = CSng(Math.Round(d2, 2))
                                Point.UpdateRow()
                            Else
                                If ErrMessage <> "" Then
                                    ErrMessage &= vbCrLf & vbCrLf
                                End If

                                ' A position mismatch leaves both Z1 and ZDTM unchanged.
                                ErrMessage &= "Could not match web responce with point: " & Point.PointNo
                            End If
                        End If
                    Next i

                    Sr.Close()
                    Webres.Close()
                End If

                ' Do the next:
                iStart = iStop
                iStop = Math.Min(iStart + 50, Points.Count)

            End While
        Catch ex As Exception
            Me.ErrMessage = ex.ToString

        End Try
    End Sub

    ''' <summary>
    ''' Single-point lookup without batching or coordinate filtering; it applies the same -1
    ''' threshold, 0.01 position check and Overwrite rule as the list overload.
    ''' </summary>
    Public Sub Read(ByVal Point As Point, Optional ByVal Overwrite As Boolean = False)     'get the height of a point
        Try
            ' Requet Heights from web service:
            Dim Req As String = Me.Url & "/?servicename=RestGeokeys_v2"
            Req &= "&elevationmodel=" & Me.Elevationmodel
            Req &= "&method=" & Me.Method
            Req &= "&georef=" & Me.Georef
            Req &= "&token=" & Me.Token
            Req &= "&f=xml"

            ' Str puts a leading space before non-negative numbers, e.g. X1 = 512345.6 and Y1 =
            ' 6178901.2 give ' 512345.6, 6178901.2'.
            Geop = Str(Point.X1) & "," & Str(Point.Y1)
            Dim Webreq As System.Net.WebRequest = System.Net.WebRequest.Create(Req & "&geop=" & Geop)
            Dim Webres As System.Net.WebResponse = Webreq.GetResponse()
            Dim Sr As StreamReader = New StreamReader(Webres.GetResponseStream())

            Dim StaTemp As String = Sr.ReadToEnd()

            Dim StaXml As New XmlDocument()
            StaXml.LoadXml(StaTemp)

            ' Get the Rood element of the object (see <Rood> in -say- "data.xml")
            Dim StaRoot As XmlElement = StaXml.DocumentElement

            ' Every reply child is compared with the same point, so each child with three fields
            ' writes or logs against it.
            For i = 0 To StaRoot.ChildNodes.Count - 1
                Dim x As System.Xml.XmlNode = StaRoot.ChildNodes(i)
                Dim ss As String = x.InnerText
                Dim s() As String = ss.Split(CChar(","))
                If s.Length > 2 Then
                    Dim d As Double = Val(s(0)), d1 As Double = Val(s(1)), d2 As Double = Val(s(2))
                    If d2 <= -1 Then
                        If ErrMessage <> "" Then
                            ErrMessage &= vbCrLf & vbCrLf
                        End If

                        ErrMessage &= "Unable to get z-value for point: " & Point.PointNo
                        Point.ZDTM = -999
                        Point.UpdateRow()
                    ElseIf Math.Abs(d - Point.X1) < 0.01 AndAlso Math.Abs(d1 - Point.Y1) < 0.01 Then
                        If Overwrite = True OrElse Point.Z1 = -999 Then
                            Point.ElevationMethod1 = "DD"
                            Point.VerticalDate1 = Now
                            Point.VerticalPrecision1 = 0.3
                            Point.Z1 = CSng(Math.Round(d2, 2))
                        End If

                        Point.ZDTM = CSng(Math.Round(d2, 2))
                        Point.UpdateRow()
                    Else
                        If ErrMessage <> "" Then
                            ErrMessage &= vbCrLf & vbCrLf
                        End If

                        ErrMessage &= "Could not match web responce for point: " & Point.PointNo
                    End If
                End If
            Next i

            Sr.Close()
            Webres.Close()
        Catch ex As Exception
            Me.ErrMessage = ex.ToString

        End Try
    End Sub

    ''' <summary>
    ''' Geocodes the project's street address into coordinates and stores them in X1/Y1 with
    ''' projection 25832.
    ''' </summary>
    Public Sub ReadAddress(Project As Project, Optional Overwrite As Boolean = False)
        Try
            ' Without Overwrite, a project that already has either coordinate is left alone; both
            ' must be -999 for the lookup to run.
            If Overwrite = False AndAlso (Project.X1 <> -999 Or Project.Y1 <> -999) Then
                Return
            End If

            Dim Req As String = Me.Url & "/?servicename=RestGeokeys_v2"
            ' The address lookup sends no elevationmodel, and geometry=true requests coordinates
            ' in the reply.
            Req &= "&method=adresse"
            Req &= "&georef=" & Me.Georef
            Req &= "&geometry=true"
            Req &= "&token=" & Me.Token
            Req &= "&f=xml"

            ' The address text comes from Project.Address and Project.Title through
            ' Utilities.Strings.nz.
            Dim fullAddress As String = Utilities.Strings.nz(Project.Address, Project.Title)
            Dim Posno As String = Project.Postalcode
            ' InStr is 1-based and returns 0 when there is no comma; the whole text is then taken
            ' as street and number, and Postalcode must already be filled.
            Dim i As Integer = InStr(fullAddress, ",")
            Dim ii As Integer
            If i > 0 Then
                If Posno = "" Then
                    ' The postal code is the first word after the comma, e.g. 'Main Street 12,
                    ' 8000 Town' gives '8000'; a Postalcode already on the project takes
                    ' precedence.
                    Posno = Trim(Mid(fullAddress, i + 1))
                    ii = InStr(Posno, " ")
                    If ii > 0 Then
                        Posno = Trim(Mid(Posno, 1, ii - 1))
                    End If
                End If
                ' Cuts the text at the comma, leaving 'Main Street 12' in the example above.
                fullAddress = Trim(Mid(fullAddress, 1, i - 1))
            End If

            'Receive road address (streetname and streetno separated by space)
            Dim address() As String = fullAddress.Split(" ")
            Dim Street As String = "", StreetNo As String = ""
            ' The last space-separated word is the house number and the rest is rejoined as the
            ' street, e.g. 'Main Street 12' gives 'Main Street' and '12'; a single word leaves
            ' both empty.
            If address.Length > 1 Then
                For i = 0 To address.Length - 2
                    If Street <> "" Then
                        Street &= " "
                    End If
                    Street &= address(i)
                Next
                StreetNo = address(address.Length - 1)
            End If

            ' Any missing part ends the call with a message that replaces ErrMessage, and no
            ' request is sent.
            If Street = "" OrElse StreetNo = "" OrElse Posno = "" Then
                Me.ErrMessage = "Could not decode address or postalcode"
                Return
            End If

            Req = Req & "&vejnavn=" & Street
            Req = Req & "&husnr=" & StreetNo
            Req = Req & "&postnr=" & Posno

            Dim Webreq As System.Net.WebRequest = System.Net.WebRequest.Create(Req)
            Dim Webres As System.Net.WebResponse = Webreq.GetResponse()
            Dim Sr As StreamReader = New StreamReader(Webres.GetResponseStream())

            Dim StaTemp As String = Sr.ReadToEnd()

            Dim StaXml As New XmlDocument()
            StaXml.LoadXml(StaTemp)

            ' Get the Rood element of the object (see <Rood> in -say- "data.xml")
            Dim StaRoot As XmlElement = StaXml.DocumentElement
            ' Searches two levels below the root for geometry nodes; each match overwrites X1/Y1
            ' and saves, so the last match wins.
            For i = 0 To StaRoot.ChildNodes.Count - 1
                Dim x As System.Xml.XmlNode = StaRoot.ChildNodes(i)
                For ii = 0 To x.ChildNodes.Count - 1
                    Dim m As System.Xml.XmlNode = x.ChildNodes(ii)
                    If m.Name = "geometry" Then
                        ' The coordinates are the text between the first '(' and the first ')',
                        ' split on a space, e.g. '(512345.6 6178901.2)' gives X1 = 512345.6 and Y1
                        ' = 6178901.2.
                        Dim i1 As Integer = InStr(m.InnerText, "(")
                        Dim i2 As Integer = InStr(m.InnerText, ")")
                        Dim ss As String = Mid(m.InnerText, i1 + 1, i2 - i1 - 1)

                        Dim s() As String = ss.Split(CChar(" "))
                        If s.Length > 1 Then
                            Dim d As Double = Val(s(0)), d1 As Double = Val(s(1))
                            ' 25832 matches the number in the default Georef.
                            Project.Projection1 = 25832
                            Project.X1 = d
                            Project.Y1 = d1
                            Project.UpdateRow()
                        End If
                    End If
                Next ii
            Next i

            Sr.Close()
            Webres.Close()
        Catch ex As Exception
            Me.ErrMessage = ex.ToString

        End Try
    End Sub

    ''' <summary>
    ''' Reverse lookup that finds the nearest address for the project's coordinates, fills
    ''' municipality, address and postal code, and always refreshes the N-prefixed copies.
    ''' </summary>
    Public Sub Read(Project As Project, Optional Overwrite As Boolean = False)
        Dim Komkode As String = ""
        Dim Vejnavn As String = ""
        Dim Husnr As String = ""
        Dim Postkode As String = ""
        Dim Afstand As String = ""

        Try
            ' Both coordinates are required; if either is -999 the call ends without a message.
            If Project.X1 = -999 Or Project.Y1 = -999 Then
                Return
            End If

            Dim Req As String = Me.Url & "/?servicename=RestGeokeys_v2"
            Req &= "&method=nadresse"
            Req &= "&georef=" & Me.Georef
            Req &= "&geometry=true"
            Req &= "&token=" & Me.Token
            Req &= "&f=xml"

            ' The coordinates are rounded to whole units by CLng, which rounds halves to even,
            ' e.g. 512345.5 becomes 512346 and 512344.5 becomes 512344.
            Req &= "&geop=" & CLng(Project.X1).ToString & "," & CLng(Project.Y1).ToString
            ' hits=1 limits the reply to a single address.
            Req &= "&hits=1"

            Dim Webreq As System.Net.WebRequest = System.Net.WebRequest.Create(Req)
            Dim Webres As System.Net.WebResponse = Webreq.GetResponse()
            Dim Sr As StreamReader = New StreamReader(Webres.GetResponseStream())

            Dim StaTemp As String = Sr.ReadToEnd()

            Dim StaXml As New XmlDocument()
            StaXml.LoadXml(StaTemp)

            ' Get the Rood element of the object (see <Rood> in -say- "data.xml")
            Dim StaRoot As XmlElement = StaXml.DocumentElement
            Dim i As Integer
            Dim ii As Integer
            Dim iParan As Integer
            ' Properties from every feature under the root are applied in turn; with hits=1 there
            ' is normally one.
            For i = 0 To StaRoot.ChildNodes.Count - 1
                Dim x As System.Xml.XmlNode = StaRoot.ChildNodes(i)
                For ii = 0 To x.ChildNodes.Count - 1
                    Dim m As System.Xml.XmlNode = x.ChildNodes(ii)
                    If m.Name = "properties" Then
                        For iParan = 0 To m.ChildNodes.Count - 1
                            ' Assigning a child node to XmlElement expects element children only;
                            ' a text or comment node fails the conversion and ends the call in the
                            ' Catch.
                            Dim Child As System.Xml.XmlElement = m.ChildNodes(iParan)
                            If Child.Name = "Kommune" Then
                                ' Child("kode") returns the first child element with that name; if
                                ' there is none, reading InnerText throws and the call ends in the
                                ' Catch.
                                Komkode = Child("kode").InnerText
                            ElseIf Child.Name = "Vej" Then
                                Vejnavn = Child("navn").InnerText
                            ElseIf Child.Name = "Husnr" Then
                                Husnr = Child.InnerText
                            ElseIf Child.Name = "postdistrikt" Then
                                Postkode = Child("kode").InnerText
                            ElseIf Child.Name = "Afstand" Then
                                Afstand = Child("afstand").InnerText
                            End If
                        Next
                        ' With Overwrite, all three fields are replaced; otherwise each is filled
                        ' only while it is -999 or empty, e.g. an existing Address stays while an
                        ' empty Postalcode is filled.
                        If Overwrite = True Then
                            Project.MunicipalityNo = Utilities.Strings.nz(Komkode, -999)
                            Project.Address = Vejnavn
                            ' The address is written as Vejnavn followed by ', ' and Husnr when a
                            ' number came back, e.g. 'Main Street' and '12' give 'Main Street,
                            ' 12'.
                            If Husnr <> "" Then Project.Address &= ", " & Husnr
                            Project.Postalcode = Utilities.Strings.nz(Postkode, -999)
                        Else
                            If Project.MunicipalityNo = -999 Then
                                Project.MunicipalityNo = Utilities.Strings.nz(Komkode, -999)
                            End If
                            If Project.Address = "" Then
                                Project.Address = Vejnavn
                                If Husnr <> "" Then Project.Address &= ", " & Husnr
                            End If
                            If Project.Postalcode = "" Then
                                Project.Postalcode = Postkode
                            End If
                        End If
                        ' The N-prefixed fields always get the looked-up values, so the service's
                        ' answer is kept even when Overwrite left the main fields untouched.
                        Project.NMunicipalityNo = Utilities.Strings.nz(Komkode, -999)

                        Project.NAddress = Vejnavn
                        If Husnr <> "" Then Project.NAddress &= ", " & Husnr
                        Project.NPostalcode = Postkode

                        ' Saved once for each properties node found.
                        Project.UpdateRow()
                    End If
                Next ii
            Next i

            Sr.Close()
            Webres.Close()
        Catch ex As Exception
            Me.ErrMessage = ex.ToString

        End Try
    End Sub

    ''' <summary>
    ''' Batched height lookup for model cells; unlike the vertex and surface overloads, a cell is
    ''' queried only when Overwrite is set or Z is -999, so Z = 0 is kept as a real height.
    ''' </summary>
    Public Sub Read(ByVal ModelCells As List(Of ModelCell), Optional ByVal Overwrite As Boolean = False)     'get the height and "snap" the vertices to the terrain

        Dim QrModelCells As New List(Of ModelCell)

        Try
            ' Requet Heights from web service:
            Dim Req As String = Me.Url & "/?servicename=RestGeokeys_v2"
            Req &= "&elevationmodel=" & Me.Elevationmodel
            Req &= "&method=" & Me.Method
            Req &= "&georef=" & Me.Georef
            Req &= "&token=" & Me.Token
            Req &= "&f=xml"

            Dim i As Integer, iStart As Integer = 0, iStop As Integer = Math.Min(iStart + 50, ModelCells.Count)
            While iStart <= ModelCells.Count - 1
                QrModelCells.Clear()
                For i = iStart To iStop - 1
                    If Overwrite = True OrElse ModelCells(i).Z = -999 Then
                        QrModelCells.Add(ModelCells(i))
                    End If
                Next i

                Geop = Me.GetCoordList(QrModelCells)
                Dim Webreq As System.Net.WebRequest = System.Net.WebRequest.Create(Req & "&geop=" & Geop)
                Dim Webres As System.Net.WebResponse = Webreq.GetResponse()
                Dim Sr As StreamReader = New StreamReader(Webres.GetResponseStream())

                Dim StaTemp As String = Sr.ReadToEnd()

                Dim StaXml As New XmlDocument()
                StaXml.LoadXml(StaTemp)

                ' Get the Rood element of the object (see <Rood> in -say- "data.xml")
                Dim StaRoot As XmlElement = StaXml.DocumentElement

                ' Loop throug children
                For i = 0 To StaRoot.ChildNodes.Count - 1
                    Dim x As System.Xml.XmlNode = StaRoot.ChildNodes(i)
                    Dim ss As String = x.InnerText
                    Dim s() As String = ss.Split(CChar(","))
                    If s.Length > 2 Then
                        Dim d As Double = Val(s(0)), d1 As Double = Val(s(1)), d2 As Double = Val(s(2))
                        Dim ModelCell As ModelCell = QrModelCells(i)
                        If Math.Abs(d - ModelCell.X) < 0.01 AndAlso Math.Abs(d1 - ModelCell.Y) < 0.01 Then
                            ' Rounded to two decimals without the Single conversion that the other
                            ' overloads apply.
                            ModelCell.Z = Math.Round(d2, 2)
                            ModelCell.UpdateRow()
                        Else
                            If ErrMessage <> "" Then
                                ErrMessage &= vbCrLf & vbCrLf
                            End If

                            ' A failed cell is reported by its iX and iY values.
                            ErrMessage &= "Could not match web responce with model cell = " & ModelCell.iX.ToString & "," & ModelCell.iY.ToString
                        End If
                    End If
                Next i

                Sr.Close()
                Webres.Close()

                ' Do the next:
                iStart = iStop
                iStop = Math.Min(iStart + 50, ModelCells.Count)
            End While
        Catch ex As Exception
            Me.ErrMessage = ex.ToString

        End Try
    End Sub

    ''' <summary>
    ''' Builds the geop text by writing each vertex as Str(X) &amp; ',' &amp; Str(Y) and joining
    ''' them with ';'; (1.5, 2) and (3, 4) give ' 1.5, 2; 3, 4', and an empty list gives an empty
    ''' string.
    ''' </summary>
    Public Function GetCoordList(ByVal Vertices As List(Of AlignmentVertex)) As String
        Try
            ' Assigning to the function name builds the result in place; the GetCoordList <> ""
            ' test below reads this running value and is not a recursive call.
            GetCoordList = ""
            For Each Vertex As AlignmentVertex In Vertices
                If GetCoordList <> "" Then
                    GetCoordList &= ";"
                End If
                GetCoordList &= Str(Vertex.X) & "," & Str(Vertex.Y)
            Next
        Catch ex As Exception
            ' On failure the caller gets an empty string and the reason is stored in ErrMessage.
            ErrMessage = ex.ToString
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Same joining rule as the vertex overload, using each cell's X and Y.
    ''' </summary>
    Public Function GetCoordList(ByVal ModelCells As List(Of ModelCell)) As String
        Try
            GetCoordList = ""
            For Each ModelCell As ModelCell In ModelCells
                If GetCoordList <> "" Then
                    GetCoordList &= ";"
                End If
                GetCoordList &= Str(ModelCell.X) & "," & Str(ModelCell.Y)
            Next
        Catch ex As Exception
            ErrMessage = ex.ToString
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Uses X1 and Y1, the same fields the point readers filter on and compare against.
    ''' </summary>
    Public Function GetCoordList(ByVal Points As List(Of Point)) As String
        Try
            GetCoordList = ""
            For Each Point As Point In Points
                If GetCoordList <> "" Then
                    GetCoordList &= ";"
                End If
                GetCoordList &= Str(Point.X1) & "," & Str(Point.Y1)
            Next
        Catch ex As Exception
            ErrMessage = ex.ToString
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Same joining rule, using each surface value's X and Y.
    ''' </summary>
    Public Function GetCoordList(ByVal SurfaceValues As List(Of SurfaceValue)) As String
        Try
            GetCoordList = ""
            For Each SurfaceValue As SurfaceValue In SurfaceValues
                If GetCoordList <> "" Then
                    GetCoordList &= ";"
                End If
                GetCoordList &= Str(SurfaceValue.X) & "," & Str(SurfaceValue.Y)
            Next
        Catch ex As Exception
            ErrMessage = ex.ToString
            Return ""
        End Try
    End Function
End Class
