' Fetches a laboratory's analysis packages for one applicant from the Stanlab GraphQL service and
' flattens them into a DataSet of two related tables. All the work happens in the constructor: it
' builds the query text, posts it with a bearer token, deserializes the JSON into the nested
' classes below, then walks contracts, packages and analyses to fill rows. Callers read the result
' from DSet after construction. Failures are shown in message boxes, never thrown, so DSet may be
' empty or only partly filled when the constructor returns.
Option Compare Text
Imports Newtonsoft.Json

Public Class ImportStanlabPackages

  ''' <summary>
  ''' Holds the result; it is replaced at the start of table building, so an early exit before that
  ''' point leaves this initial empty DataSet.
  ''' </summary>
  Public DSet As New DataSet

  Public Filename As String
  ''' <summary>
  ''' These nested classes mirror the fields selected in the GraphQL query, and Json.NET fills them
  ''' by property name, so a field added to the query needs a matching property here.
  ''' </summary>
  Public Class Laboratory
    Public Property name As String
    Public Property company As String
    Public Property email As String
  End Class

  Public Class Applicant
    Public Property name As String
    Public Property company As String
  End Class

  Public Class Matrix
    Public Property value As Integer
    Public Property description As String
  End Class

  Public Class User
    Public Property company As String
    Public Property id As String
    Public Property name As String
  End Class

  Public Class Approved
    Public Property time As DateTime
    Public Property user As User
  End Class

  Public Class Parameter
    Public Property value As Integer
    Public Property description As String
  End Class

  Public Class Method
    Public Property value As Integer
    Public Property description As String
  End Class

  Public Class Fraction
    Public Property value As Integer
    Public Property description As String
  End Class

  Public Class Unit
    Public Property value As Integer
    Public Property description As String
  End Class

  ''' <summary>
  ''' A null JSON value or missing field leaves detectionLimit and relativeUncertainty as Nothing,
  ''' which the row builder checks before writing.
  ''' </summary>
  Public Class Analysis
    Public Property parameter As Parameter
    Public Property method As Method
    Public Property fraction As Fraction
    Public Property unit As Unit
    Public Property laboratory As String
    Public Property detectionLimit As Double?
    ''' <summary>
    ''' Typed as Object so any JSON value deserializes here; it is converted with CDbl only when the
    ''' row is built.
    ''' </summary>
    Public Property quantificationLimit As Object
    Public Property relativeUncertainty As Double?
  End Class

  Public Class Package
    Public Property reference As String
    Public Property name As String
    Public Property fingerprint As String
    Public Property matrix As Matrix
    Public Property approved As Approved
    Public Property turnaroundTime As Integer
    Public Property analysesCount As Integer
    Public Property analyses As Analysis()
  End Class

  Public Class LaboratoryContract
    Public Property laboratory As Laboratory
    Public Property applicant As Applicant
    Public Property packages As Package()
  End Class

  Public Class Data
    Public Property laboratoryContracts As LaboratoryContract()
  End Class

  Public Class StanlabData
    Public Property data As Data
  End Class

  Public MPAccessToken As String
  ''' <summary>
  ''' Everything is done in the constructor, so a new instance is needed for each request.
  ''' </summary>
  Public Sub New(MPAccessToken As String, LaboratoryCVR As String, ApplicantCVR As String, Optional Endpoint As String = "geogis-rh")
    Me.MPAccessToken = MPAccessToken
    Dim ResponseStr As String = ""
    ' A blank CVR is replaced by a fixed default so the query always has both filter arguments.
    If Trim(LaboratoryCVR) = "" Then
      LaboratoryCVR = "DK11111111"
    End If
    If Trim(ApplicantCVR) = "" Then
      ApplicantCVR = "DK22222222"
    End If
    Try
      ' With no token, no request is made and DSet stays empty.
      If MPAccessToken = "" Then
        MsgBox("No login found")
        Exit Sub
      End If
      Dim client As New System.Net.Http.HttpClient
      client.DefaultRequestHeaders.Authorization = New System.Net.Http.Headers.AuthenticationHeaderValue("Bearer", MPAccessToken)

      Dim Response As Net.Http.HttpResponseMessage
      Dim GraphQLQuery As String = ""
      GraphQLQuery &= "query" & vbCrLf
      GraphQLQuery &= "{" & vbCrLf
      ' The CVR values are pasted straight into the query text; each doubled quote in the VB
      ' literal yields a single quote around the argument.
      GraphQLQuery &= "  laboratoryContracts (laboratory: """ & LaboratoryCVR & """ applicant: """ & ApplicantCVR & """)" & vbCrLf
      GraphQLQuery &= "  {" & vbCrLf
      GraphQLQuery &= "    laboratory{name, company, email}," & vbCrLf
      GraphQLQuery &= "    applicant{name, company}," & vbCrLf
      GraphQLQuery &= vbTab & vbTab & "packages {" & vbCrLf
      GraphQLQuery &= vbTab & vbTab & "  reference, " & vbCrLf
      GraphQLQuery &= vbTab & vbTab & "  name, " & vbCrLf
      GraphQLQuery &= "      fingerprint" & vbCrLf
      GraphQLQuery &= "      matrix {value, description}," & vbCrLf
      GraphQLQuery &= "      approved {time, user {company, id, name}}," & vbCrLf
      GraphQLQuery &= vbTab & vbTab & "  turnaroundTime," & vbCrLf
      GraphQLQuery &= vbTab & vbTab & "  analysesCount," & vbCrLf
      GraphQLQuery &= vbTab & "  " & vbTab & "analyses {" & vbCrLf
      GraphQLQuery &= "        parameter {value, description}," & vbCrLf
      GraphQLQuery &= "        method {value, description}," & vbCrLf
      GraphQLQuery &= "        fraction {value, description}," & vbCrLf
      GraphQLQuery &= "        unit {value, description}," & vbCrLf
      GraphQLQuery &= "        laboratory," & vbCrLf
      GraphQLQuery &= vbTab & vbTab & "    detectionLimit," & vbCrLf
      GraphQLQuery &= "        quantificationLimit," & vbCrLf
      GraphQLQuery &= "        relativeUncertainty}" & vbCrLf
      GraphQLQuery &= "    }" & vbCrLf
      GraphQLQuery &= "  }" & vbCrLf
      GraphQLQuery &= "}" & vbCrLf
      Dim content = New System.Net.Http.StringContent(GraphQLQuery, System.Text.Encoding.UTF8, "application/graphql")
      ' Clearing CharSet sends the Content-Type as plain application/graphql with no charset
      ' parameter.
      content.Headers.ContentType.CharSet = ""

      Dim uri = "https://stanlab-api.miljoeportal.dk/v2/graphql"


      ' The variable is named [GET], but the method it holds is POST, which is what the request
      ' uses.
      Dim [GET] As New System.Net.Http.HttpMethod("POST")
      Dim request1 = New System.Net.Http.HttpRequestMessage([GET], uri)
      request1.Content = content
      ' .Result blocks the calling thread until the response arrives.
      Response = client.SendAsync(request1).Result
      ' Any non-success status ends the constructor with a message, leaving DSet as the initial
      ' empty DataSet.
      If Response.IsSuccessStatusCode = False Then
        MsgBox("Http Request ended with error: " & Response.StatusCode.ToString)
        MPAccessToken = ""
        Exit Sub
      End If
      ResponseStr = Response.Content.ReadAsStringAsync().Result
      Dim DeSerialized As StanlabData = JsonConvert.DeserializeObject(Of StanlabData)(ResponseStr)



      ' One row per package; PackageId is a Guid generated locally and links each analysis row to
      ' its package.
      Dim PackageTable As New DataTable("Packages")
      PackageTable.Columns.Add("PackageId", GetType(Guid))
      PackageTable.Columns.Add("LaboratoryName", GetType(String))
      PackageTable.Columns.Add("LaboratoryCompany", GetType(String))
      PackageTable.Columns.Add("LaboratoryEMail", GetType(String))

      PackageTable.Columns.Add("ApplicantName", GetType(String))
      PackageTable.Columns.Add("ApplicantCompany", GetType(String))

      PackageTable.Columns.Add("Reference", GetType(String))
      PackageTable.Columns.Add("PackageName", GetType(String))
      PackageTable.Columns.Add("PackageFingerPrint", GetType(String))

      PackageTable.Columns.Add("Matrix", GetType(Integer))
      PackageTable.Columns.Add("MediumId", GetType(Integer))
      PackageTable.Columns.Add("Approved", GetType(Boolean))
      PackageTable.Columns.Add("ApprovedCompany", GetType(String))
      PackageTable.Columns.Add("ApprovedName", GetType(String))
      PackageTable.Columns.Add("ApprovedDate", GetType(Date))
      PackageTable.Columns.Add("TurnAroundTime", GetType(Integer))
      PackageTable.Columns.Add("AnalysisCount", GetType(Integer))

      ' One row per analysis; Reference, Matrix and MediumId are copied from the parent package
      ' row so the table can be used without joining.
      Dim AnalysesTable As New DataTable("Analyses")
      AnalysesTable.Columns.Add("PackageId", GetType(Guid))
      AnalysesTable.Columns.Add("Reference", GetType(String))
      AnalysesTable.Columns.Add("Matrix", GetType(Integer))
      AnalysesTable.Columns.Add("MediumId", GetType(Integer))
      AnalysesTable.Columns.Add("Laboratory", GetType(String))
      AnalysesTable.Columns.Add("Sequence", GetType(Integer))
      AnalysesTable.Columns.Add("ParameterId", GetType(Integer))
      AnalysesTable.Columns.Add("ParameterDescription", GetType(String))
      AnalysesTable.Columns.Add("MethodId", GetType(Integer))
      AnalysesTable.Columns.Add("MethodDescription", GetType(String))
      AnalysesTable.Columns.Add("FractionId", GetType(Integer))
      AnalysesTable.Columns.Add("FractionDescription", GetType(String))
      AnalysesTable.Columns.Add("UnitId", GetType(Integer))
      AnalysesTable.Columns.Add("UnitDescription", GetType(String))
      AnalysesTable.Columns.Add("DetectionLimit", GetType(Double))
      AnalysesTable.Columns.Add("QuantificationLimit", GetType(Double))
      AnalysesTable.Columns.Add("RelativeUncertainty", GetType(Double))

      DSet = New DataSet
      DSet.Tables.Add(PackageTable)
      DSet.Tables.Add(AnalysesTable)
      ' The relation adds a unique key on the package PackageId and a foreign key on the analysis
      ' PackageId, so a package row must be added before any of its analysis rows.
      DSet.Relations.Add(New DataRelation("Analyses", PackageTable.Columns("PackageId"), AnalysesTable.Columns("PackageId")))

      ' Only the contract list is checked for Nothing; an empty list simply yields two empty
      ' tables.
      If IsNothing(DeSerialized.data.laboratoryContracts) = False Then
        For Each lab In DeSerialized.data.laboratoryContracts
          For Each pack In lab.packages
            Dim R1 As DataRow = PackageTable.NewRow
            R1("PackageId") = Guid.NewGuid
            If IsNothing(lab.laboratory) = False Then
              R1("LaboratoryName") = lab.laboratory.name
              R1("LaboratoryCompany") = lab.laboratory.company
              R1("LaboratoryEMail") = lab.laboratory.email
            End If
            If IsNothing(lab.applicant) = False Then
              R1("ApplicantName") = lab.applicant.name
              R1("ApplicantCompany") = lab.applicant.company
            End If
            If IsNothing(pack.reference) = False Then
              R1("Reference") = pack.reference
            Else
              'Hvis Reference ikke findes i Stanlab json, så forsøg at finde reference i navnet (Hvis det er tilstede)
              Dim I1, I2 As Integer
              I1 = 0
              Do Until InStr(I1 + 1, pack.name, "(", CompareMethod.Text) = 0
                I1 = InStr(I1 + 1, pack.name, "(", CompareMethod.Text)
              Loop
              I2 = InStr(I1 + 1, pack.name, ")", CompareMethod.Text)
              If I1 > 0 AndAlso I2 > 0 AndAlso I2 > I1 Then
                R1("Reference") = Mid(pack.name, I1 + 1, I2 - I1 - 1)
              End If
            End If
            R1("PackageName") = pack.name
            R1("PackageFingerPrint") = pack.fingerprint

            ' Matrix values without an explicit branch map to 100 plus the value, so matrix 4
            ' gives MediumId 104; matrix 20 keeps 20.
            R1("Matrix") = pack.matrix.value
            If pack.matrix.value = 12 Then
              R1("MediumId") = 1 'Spildevand/Dagvand
            ElseIf pack.matrix.value = 8 Then
              R1("MediumId") = 2 'Indsættes som dagvand, men laboratoriet kan have indtastet spildevand
            ElseIf pack.matrix.value = 10 Then
              R1("MediumId") = 3 'Regnvand
            ElseIf pack.matrix.value = 1 Then
              R1("MediumId") = 4 'Afløbsvand
              Continue For
            ElseIf pack.matrix.value = 7 Then
              R1("MediumId") = 5 'Drænvand
            ElseIf pack.matrix.value = 17 Then
              R1("MediumId") = 6 'Recirkulationsvand
            ElseIf pack.matrix.value = 9 Then
              R1("MediumId") = 9 'Vådområdevand
            ElseIf pack.matrix.value = 2 Then
              R1("MediumId") = 52 'Jord
            ElseIf pack.matrix.value = 3 Then
              R1("MediumId") = 7 'Luft
            ElseIf pack.matrix.value = 20 Then
              R1("MediumId") = 20
            Else
              R1("MediumId") = 100 + pack.matrix.value
            End If

            ' A package counts as approved when an approved object came back; the approver's
            ' company and name are filled only when a user is present.
            If IsNothing(pack.approved) OrElse IsNothing(pack.approved.time) Then
              R1("Approved") = False
            Else
              R1("Approved") = True
              R1("ApprovedDate") = pack.approved.time
              If IsNothing(pack.approved.user) = False Then
                R1("ApprovedCompany") = pack.approved.user.company
                R1("ApprovedName") = pack.approved.user.name
              End If
            End If

            ' A turnaround time of zero or less leaves the column DBNull.
            If pack.turnaroundTime > 0 Then R1("TurnAroundTime") = pack.turnaroundTime


            ' Added before its analyses, as the foreign key in the relation requires.
            PackageTable.Rows.Add(R1)

            ' Sequence numbers start at 1 and restart for each package, following the order of the
            ' analyses in the JSON.
            Dim RowNo As Integer = 0
            For Each anal In pack.analyses
              Dim R2 As DataRow = AnalysesTable.NewRow

              RowNo += 1
              ' Reads values already set on R1, so these copies must come after R1 is filled.
              R2("PackageId") = R1("PackageId")
              R2("Reference") = R1("Reference")
              R2("Matrix") = R1("Matrix")
              R2("MediumId") = R1("MediumId")

              If IsNothing(anal.parameter) = False Then
                R2("ParameterId") = anal.parameter.value
                R2("ParameterDescription") = anal.parameter.description
              End If

              R2("Sequence") = RowNo

              If IsNothing(anal.method) = False Then
                R2("MethodId") = anal.method.value
                R2("MethodDescription") = anal.method.description
              End If

              If IsNothing(anal.fraction) = False Then
                R2("FractionId") = anal.fraction.value
                R2("FractionDescription") = anal.fraction.description
              End If

              If IsNothing(anal.unit) = False Then
                R2("UnitId") = anal.unit.value
                R2("UnitDescription") = anal.unit.description
              End If
              ' Each optional value is written only when present; otherwise the column stays
              ' DBNull.
              If IsNothing(anal.detectionLimit) = False Then R2("DetectionLimit") = anal.detectionLimit
              ' CDbl turns the untyped JSON value into a Double; a value it cannot convert raises
              ' an exception that the Catch below turns into a message.
              If IsNothing(anal.quantificationLimit) = False Then R2("QuantificationLimit") = CDbl(anal.quantificationLimit)
              If IsNothing(anal.relativeUncertainty) = False Then R2("RelativeUncertainty") = anal.relativeUncertainty
              If IsNothing(anal.laboratory) = False Then R2("Laboratory") = anal.laboratory


              AnalysesTable.Rows.Add(R2)

            Next
          Next
        Next
      End If

    Catch ex As Exception
      ' Any exception, whether network, JSON or data, is only shown to the user, and rows added
      ' before it stay in DSet.
      MsgBox(ex.ToString)
    End Try
  End Sub


End Class
