' Downloads field-investigation records from a REST script service into the shared DataSet DSet,
' derives extra tables from them, and posts site status updates back to the same service. Load
' calls GetEndPoint once per endpoint; GetEndPoint fetches the JSON text, turns it into an
' all-string DataTable through GetJSonTable, adds parsed DateTime columns and stores the table in
' DSet under the given name. Load then works on those tables, adding TopValue to FieldSoild and
' building the SPTData table from FieldSoilSpt. ClosePoints builds a JSON body that Post sends.
' Errors are reported with MsgBox or dropped, never rethrown.
Option Compare Text

Imports System.Net
Imports System.Net.Http
Imports System.Text
Imports Utilities.Strings

Public Class ImportMimo

  ''' <summary>
  ''' Base address of the service; GetEndPoint appends an endpoint path to it, and Post uses it as
  ''' is.
  ''' </summary>
  Public Url As String = "https://api.example/RESTfm/DataLink_API/script"
  ''' <summary>
  ''' Sent as a query parameter on every GET, but not on the POST.
  ''' </summary>
  Public RFMscriptParam As String = "<RFM-SCRIPT-PARAM>"
  Public RFMkey As String = "<RFM-KEY>"
  Public Token As String = ""

  ''' <summary>
  ''' Holds every table that Load produces. GetEndPoint adds one per endpoint under its second
  ''' argument, and Load adds SPTData. A second Load call meets table names that already exist, so
  ''' those adds throw.
  ''' </summary>
  Public DSet As New DataSet

  ''' <summary>
  ''' The field initialisers above supply the second argument to nz for each of the three settings.
  ''' </summary>
  Public Sub New(Url As String, RFMscriptParam As String, RFMkey As String)

    Try

      Me.Url = nz(Url, Me.Url)
      Me.RFMscriptParam = nz(RFMscriptParam, Me.RFMscriptParam)
      Me.RFMkey = nz(RFMkey, Me.RFMkey)

    Catch ex As Exception

      MsgBox(ex.ToString)

    End Try

  End Sub

  ''' <summary>
  ''' An empty list returns before any request is made.
  ''' </summary>
  Public Sub ClosePoints(PointIds As List(Of Guid))

    Dim PostString As String = ""

    Try

      If PointIds.Count = 0 Then Exit Sub

      For Each PointId In PointIds

        ' Objects are joined with a comma and CRLF and are not wrapped in brackets. For two ids
        ' the body is {"siteId":"<ID1>","setStatus":"1"}, then {"siteId":"<ID2>",...}.
        If PostString <> "" Then PostString += "," & vbCrLf

        PostString += "{""siteId"":""" & PointId.ToString.ToUpper & """,""setStatus"":""1""}"

      Next

      Post(PostString)

    Catch ex As Exception

      MsgBox(ex.ToString)

    End Try


  End Sub

  ''' <summary>
  ''' Sends the body as UTF-8 JSON, with only RFMkey in the query string, and blocks on .Result
  ''' until the response arrives.
  ''' </summary>
  Private Sub Post(PostString As String)

    Try

      Dim Address As String = Url & "?RFMkey=" & RFMkey

      Dim Client As New HttpClient

      change(PostString, vbCrLf, "")

      Dim Response As HttpResponseMessage = Client.PostAsync(Address, New StringContent(PostString, Encoding.UTF8, "application/json")).Result

      ' 200 and 201 both count as success and are not reported; any other status shows the reason
      ' phrase and the address.
      If Response.StatusCode = HttpStatusCode.OK Then

      ElseIf Response.StatusCode = HttpStatusCode.Created Then

      Else

        MsgBox(Response.ReasonPhrase & vbCrLf & vbCrLf & "Error sending response to: " & Address)

      End If

    Catch ex As Exception

      MsgBox(ex.ToString)

    End Try

  End Sub


  ''' <summary>
  ''' Tables whose GET fails are simply absent from DSet, so each later step first checks
  ''' Tables.Contains before using a table.
  ''' </summary>
  Public Sub Load()

    Try

      GetEndPoint("contact/CONTACT.contact", "Contact")

      GetEndPoint("team/TEAM.team", "Team")

      GetEndPoint("taskdata/TASKdata.taskdata", "TaskData")

      GetEndPoint("locaStatus/LOCA.loca", "Loca")

      GetEndPoint("wellStatus/WELL.well", "Well")

      GetEndPoint("filterStatus/FILTER.filter", "Filter")

      GetEndPoint("area/AREA.area", "Area")

      GetEndPoint("spot/SPOT.spot", "Spot")

      GetEndPoint("fieldsoil/FIELDSOIL.fieldsoil", "FieldSoild")

      GetEndPoint("fieldsoilsample/FIELDSOILSAMPLE.fieldsoilsample", "FieldSoilSample")

      GetEndPoint("fieldsoilspt/FIELDSOILSPT.fieldsoilspt", "FieldSoilSpt")

      GetEndPoint("fieldsoilwing/FIELDSOILWING.fieldsoilwing", "FieldSoilWing")

      GetEndPoint("fieldsoilfilter/FIELDSOILFILTER.fieldsoilfilter", "FieldSoilFilter")

      GetEndPoint("fieldsoilbuildup/FIELDSOILBUILDUP.fieldsoilbuildup", "FieldSoilBuildup")

      GetEndPoint("foundation/FOUNDATION.foundation", "Foundation")

      GetEndPoint("bearing/BEARING.bearing", "Bearing")

      If DSet.Tables.Contains("FieldSoild") Then

        Dim T = DSet.Tables("FieldSoild")

        If Not T.Columns.Contains("TopValue") Then


          ' The TopValue column is only added once, so rerunning this block does not recompute it.
          ' Rows must arrive grouped by AreaId and ordered by depth. The first row of each area
          ' gets 0, and each later row gets the previous row's BottomValue. For example, bottoms
          ' of 1.2 and 2.5 in one area give tops of 0 and 1.2.
          T.Columns.Add(New DataColumn("TopValue", GetType(Single)))

          Dim AreaId As Guid = Guid.Empty
          Dim Top As Single = -999

          For Each R In T.Rows

            Dim B = Guid.Parse(R("AreaId"))

            If B <> AreaId Then
              R("TopValue") = 0
              AreaId = B
            Else
              R("TopValue") = Top
            End If

            Top = nz(R("BottomValue"), 0)

          Next

        End If

      End If

      If DSet.Tables.Contains("FieldSoilSpt") Then

        ' Holds one row per SPT test. Each row collects up to six blow counts (N1-N6) and their
        ' penetrations (P1-P6) in metres.
        Dim SPTData As New DataTable("SPTData")

        SPTData.Columns.Add(New DataColumn("PointId", GetType(Guid)))
        SPTData.Columns.Add(New DataColumn("TestId", GetType(Guid)))
        SPTData.Columns.Add(New DataColumn("Depth", GetType(Single)))
        SPTData.Columns.Add(New DataColumn("SampleId", GetType(Guid)))
        SPTData.Columns.Add(New DataColumn("HammerNo", GetType(String)))
        SPTData.Columns.Add(New DataColumn("TestType", GetType(String)))
        SPTData.Columns.Add(New DataColumn("SeatingDrive", GetType(Single)))
        SPTData.Columns.Add(New DataColumn("TestLength", GetType(Single)))
        SPTData.Columns.Add(New DataColumn("TotalLength", GetType(Single)))
        SPTData.Columns.Add(New DataColumn("TestCode", GetType(String)))
        SPTData.Columns.Add(New DataColumn("N", GetType(Single)))
        SPTData.Columns.Add(New DataColumn("NReport", GetType(String)))
        SPTData.Columns.Add(New DataColumn("N1", GetType(Single)))
        SPTData.Columns.Add(New DataColumn("N2", GetType(Single)))
        SPTData.Columns.Add(New DataColumn("N3", GetType(Single)))
        SPTData.Columns.Add(New DataColumn("N4", GetType(Single)))
        SPTData.Columns.Add(New DataColumn("N5", GetType(Single)))
        SPTData.Columns.Add(New DataColumn("N6", GetType(Single)))
        SPTData.Columns.Add(New DataColumn("P1", GetType(Single)))
        SPTData.Columns.Add(New DataColumn("P2", GetType(Single)))
        SPTData.Columns.Add(New DataColumn("P3", GetType(Single)))
        SPTData.Columns.Add(New DataColumn("P4", GetType(Single)))
        SPTData.Columns.Add(New DataColumn("P5", GetType(Single)))
        SPTData.Columns.Add(New DataColumn("P6", GetType(Single)))
        SPTData.Columns.Add(New DataColumn("Description", GetType(String)))

        DSet.Tables.Add(SPTData)

        Dim TRow As DataRow

        Dim AreaId As Guid = Guid.Empty
        Dim Top As Single = -999
        Dim Bottom As Single = -999
        Dim NColumn As Integer = 0

        TRow = SPTData.NewRow

        ' Increments are read in TaskLineSampleId order, and grouping depends on that order.
        For Each Row As DataRow In DSet.Tables("FieldSoilSpt").Select("", "TaskLineSampleId")

          Dim A As Guid = Guid.Parse(Row("AreaId"))
          Dim TID As Guid = Guid.Parse(Row("TaskLineId"))
          Dim D As Single = nz(Row("TopValue"), Top)
          ' Dividing by 100 turns centimetres into metres, for example 15 becomes 0.15.
          Dim P As Single = nz(Row("Settlement"), nz(Row("SampleLength"), 7.5)) / 100

          ' A new test starts on a new area, or when this increment's top lies more than 3 cm
          ' below the previous top plus its penetration. For example, with a previous top of 1.00
          ' and penetration of 0.15 the limit is 1.18: a top of 1.15 continues the test and 1.50
          ' starts a new one.
          If A <> AreaId OrElse D > Top + Bottom + 0.03 Then

            TRow = SPTData.NewRow

            TRow("PointId") = A
            TRow("TestId") = TID
            TRow("Depth") = D
            ' TestType is a String column, so this stores "0".
            TRow("TestType") = 0

            SPTData.Rows.Add(TRow)

            AreaId = A

            NColumn = 0

          End If

          Top = D
          Bottom = P

          ' Only the first six increments of a test are recorded, and a seventh or later one is
          ' ignored. The summary below runs only when the sixth arrives.
          NColumn += 1

          If NColumn = 1 Then
            TRow("N1") = nz(Row("Impact"), 0)
            TRow("P1") = P
          ElseIf NColumn = 2 Then
            TRow("N2") = nz(Row("Impact"), 0)
            TRow("P2") = P
          ElseIf NColumn = 3 Then
            TRow("N3") = nz(Row("Impact"), 0)
            TRow("P3") = P
          ElseIf NColumn = 4 Then
            TRow("N4") = nz(Row("Impact"), 0)
            TRow("P4") = P
          ElseIf NColumn = 5 Then
            TRow("N5") = nz(Row("Impact"), 0)
            TRow("P5") = P
          ElseIf NColumn = 6 Then
            TRow("N6") = nz(Row("Impact"), 0)
            TRow("P6") = P

            ' Seating drive is P1+P2 and test length is P3..P6. Six increments of 0.075 give 0.15
            ' and 0.30, so TotalLength is 0.45.
            TRow("SeatingDrive") = nz(TRow("P1"), 0, -999) + nz(TRow("P2"), 0, -999)
            TRow("TestLength") = nz(TRow("P3"), 0, -999) + nz(TRow("P4"), 0, -999) + nz(TRow("P5"), 0, -999) + nz(TRow("P6"), 0, -999)
            TRow("TotalLength") = TRow("SeatingDrive") + TRow("TestLength")

            ' D is the top of the sixth increment, so Depth becomes that top plus the whole driven
            ' length, not the test's starting depth.
            TRow("Depth") = D + TRow("TotalLength")

            ' With no test drive beyond seating, the test is coded "I" and has no N value. The
            ' report quotes only the seating blows and their length in centimetres.
            If TRow("TestLength") <= 0 Then

              Dim CountN As Integer = nz(TRow("N1"), 0, -999) + nz(TRow("N2"), 0, -999)

              If CountN > 0 And TRow("SeatingDrive") >= 0 Then
                TRow("NReport") = "N>" & CountN & "/" & Int(TRow("SeatingDrive") * 100) & "cm Seating Drive Only"
              End If

              TRow("N") = DBNull.Value
              TRow("TestCode") = "I"

            ElseIf TRow("TestLength") > 0 And TRow("TestLength") < 0.3 Then

              Dim CountN As Integer = nz(TRow("N3"), 0, -999) + nz(TRow("N4"), 0, -999) + nz(TRow("N5"), 0, -999) + nz(TRow("N6"), 0, -999)

              If CountN > 0 Then
                TRow("N") = CountN
              End If

              TRow("NReport") = "N>" & TRow("N") & "/" & Int(TRow("TestLength") * 100) & "cm"
              TRow("TestCode") = "F"

            ElseIf TRow("TestLength") >= 0.3 Then

              Dim CountN As Integer = nz(TRow("N3"), 0, -999) + nz(TRow("N4"), 0, -999) + nz(TRow("N5"), 0, -999) + nz(TRow("N6"), 0, -999)

              If CountN > 0 Then
                TRow("N") = CountN
              End If

              TRow("NReport") = "N=" & TRow("N")
              TRow("TestCode") = "F"

            Else
              TRow("N") = DBNull.Value
            End If

          End If

        Next

      End If

    Catch ex As Exception

      MsgBox(ex.ToString)

    End Try

  End Sub

  ''' <summary>
  ''' Fetches one endpoint and stores it in DSet. Any exception, including the WebException that
  ''' GetResponse raises for error statuses, lands in the empty Catch, so the table is skipped
  ''' without a message.
  ''' </summary>
  Private Sub GetEndPoint(EndPoint As String, TableName As String)

    Dim ErrorCount As Integer = 0

    Try

      ' Script parameter and key are appended unencoded to the query string.
      Dim URL As String = Me.Url & "/" & EndPoint & "?RFMscriptParam=" & Me.RFMscriptParam & "&RFMkey=" & Me.RFMkey


getData:

      Dim req As HttpWebRequest = WebRequest.Create(New Uri(URL))
      req.AllowAutoRedirect = False
      req.Method = "GET"
      req.KeepAlive = False
      ' The timeout is in milliseconds, so it is 100 seconds. Redirects are not followed, and no
      ' proxy is used.
      req.Timeout = 100000
      req.Credentials = CredentialCache.DefaultCredentials
      req.Proxy = Nothing

      Dim pg As HttpWebResponse = req.GetResponse()

      ' A Nothing response is retried once after pumping the UI message loop; a second one leaves
      ' without adding a table.
      If IsNothing(pg) Then
        ErrorCount += 1
        If ErrorCount < 2 Then
          System.Windows.Forms.Application.DoEvents()
          GoTo getData
        Else
          Exit Sub
        End If
      End If

      Debug.WriteLine(pg.StatusDescription)

      Dim sr As New System.IO.StreamReader(pg.GetResponseStream())
      Dim ss As String = sr.ReadToEnd()
      sr.Close()

      ' Every column returned here is a String, so dates are rebuilt below from fixed character
      ' positions.
      Dim qTable As DataTable = GetJSonTable(TableName, ss)


      ' must rebuild date to datetime

      If qTable.Columns.Contains("DateStarted") AndAlso qTable.Columns.Contains("TimeStarted") Then

        Dim Year As Integer
        Dim Month As Integer
        Dim Day As Integer
        Dim Hour As Integer
        Dim Minute As Integer
        Dim Second As Integer

        qTable.Columns.Add(New DataColumn("SDate", GetType(DateTime)))

        For Each R As DataRow In qTable.Rows

          ' DateStarted is read as MM/DD/YYYY: month at positions 1-2, day at 4-5, year at 7-10.
          ' Rows with a null or empty value are skipped and keep a DBNull SDate.
          If Not IsDBNull(R("DateStarted")) AndAlso R("DateStarted") <> "" Then
            Year = CInt(Mid(R("DateStarted"), 7, 4))
            Month = CInt(Mid(R("DateStarted"), 1, 2))
            Day = CInt(Mid(R("DateStarted"), 4, 2))
          Else
            Continue For
          End If

          Dim D As DateTime = DateSerial(Year, Month, Day)

          ' TimeStarted is read as HH:MM:SS. Without it, SDate is midnight of that day.
          If Not IsDBNull(R("TimeStarted")) AndAlso R("TimeStarted") <> "" Then
            Hour = CInt(Mid(R("TimeStarted"), 1, 2))
            Minute = CInt(Mid(R("TimeStarted"), 4, 2))
            Second = CInt(Mid(R("TimeStarted"), 7, 2))
            D = DateSerial(Year, Month, Day) + TimeSerial(Hour, Minute, Second).TimeOfDay
          End If

          R("SDate") = D

        Next

      End If

      If qTable.Columns.Contains("RecordCreationTimestamp") Then

        Dim Year As Integer
        Dim Month As Integer
        Dim Day As Integer
        Dim Hour As Integer
        Dim Minute As Integer
        Dim Second As Integer

        qTable.Columns.Add(New DataColumn("RCDate", GetType(DateTime)))

        For Each R As DataRow In qTable.Rows

          ' The timestamp is read as MM/DD/YYYY HH:MM:SS, with the time fields starting at
          ' positions 12, 15 and 18.
          If Not IsDBNull(R("RecordCreationTimestamp")) AndAlso R("RecordCreationTimestamp") <> "" Then
            Dim S As String = R("RecordCreationTimestamp")
            Year = CInt(Mid(S, 7, 4))
            Month = CInt(Mid(S, 1, 2))
            Day = CInt(Mid(S, 4, 2))
            Hour = CInt(Mid(S, 12, 2))
            Minute = CInt(Mid(S, 15, 2))
            Second = CInt(Mid(S, 18, 2))
          Else
            Continue For
          End If

          Dim D As DateTime = DateSerial(Year, Month, Day) + TimeSerial(Hour, Minute, Second).TimeOfDay

          R("RCDate") = D

        Next

      End If

      If qTable.Columns.Contains("RecordModificationTimestamp") Then

        Dim Year As Integer
        Dim Month As Integer
        Dim Day As Integer
        Dim Hour As Integer
        Dim Minute As Integer
        Dim Second As Integer

        qTable.Columns.Add(New DataColumn("RMDate", GetType(DateTime)))

        For Each R As DataRow In qTable.Rows

          ' Same fixed MM/DD/YYYY HH:MM:SS layout as RecordCreationTimestamp, written to RMDate.
          If Not IsDBNull(R("RecordModificationTimestamp")) AndAlso R("RecordModificationTimestamp") <> "" Then
            Dim S As String = R("RecordModificationTimestamp")
            Year = CInt(Mid(S, 7, 4))
            Month = CInt(Mid(S, 1, 2))
            Day = CInt(Mid(S, 4, 2))
            Hour = CInt(Mid(S, 12, 2))
            Minute = CInt(Mid(S, 15, 2))
            Second = CInt(Mid(S, 18, 2))
          Else
            Continue For
          End If

          Dim D As DateTime = DateSerial(Year, Month, Day) + TimeSerial(Hour, Minute, Second).TimeOfDay

          R("RMDate") = D

        Next

      End If


      If Not IsNothing(qTable) Then DSet.Tables.Add(qTable)

    Catch ex As Exception

    End Try

  End Sub

  ''' <summary>
  ''' Parses only the text between the first "[" and the first "]". Each record is split on "}", its
  ''' braces are removed, and every "," that sits between two quotes becomes ";" to act as a field
  ''' separator. For [{"a":"1","b":"x"},{"a":"2"}], the first piece gives fields "a":"1" and
  ''' "b":"x", and the second piece ,"a":"2" gives a after its leading comma is stripped.
  ''' </summary>
  Private Function GetJSonTable(TableName As String, JSonString As String) As DataTable


    Try

      Dim Test As String
      Dim StartPosition As Integer
      Dim EndPosition As Integer

      Dim qTable As New DataTable(TableName)

      StartPosition = InStr(JSonString, "[")
      EndPosition = InStr(JSonString, "]")

      JSonString = Mid(JSonString, StartPosition + 1, EndPosition - StartPosition - 1)

      Dim recs As String() = JSonString.Split("}"c)

      For Each item As String In recs

        Debug.WriteLine(item)

        Test = Trim(item.Replace("{", "").Replace("}", "").Replace(""",""", """;"""))

        If Test = "" Then Continue For

        Dim fields As String() = Test.Split({";"c}, StringSplitOptions.RemoveEmptyEntries)

        Dim dr As DataRow = qTable.NewRow

        For Each line As String In fields

          ' Splits at the first colon only, so a value such as 12:30:00 stays whole.
          StartPosition = InStr(line, ":")

          Dim cName As String = Trim(Mid(line, 1, StartPosition - 1).Replace("""", "").Replace(",", ""))

          ' Columns are created as records first mention them, as String columns. A record lacking
          ' a field leaves that cell DBNull.
          If Not qTable.Columns.Contains(cName) Then
            qTable.Columns.Add(cName)
          End If

          Dim cValue As String = Trim(Mid(line, StartPosition + 1).Replace("""", ""))

          dr(cName) = cValue

        Next

        qTable.Rows.Add(dr)

      Next

      ' Marks all parsed rows as Unchanged, so the table starts without pending edits.
      qTable.AcceptChanges()

      GetJSonTable = qTable

    Catch ex As Exception

      MsgBox(ex.ToString)

      GetJSonTable = Nothing

    End Try

  End Function

End Class
