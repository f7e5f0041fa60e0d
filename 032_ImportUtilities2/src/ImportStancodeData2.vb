' Reads a JSON file of samples with Json.NET into the nested classes at the end of the file and
' flattens it into a DataSet of five tables: Projects, Points, Samples, Measurements and Analyses.
' All the work happens in the constructor, so a caller reads DSet once construction returns.
' Projects and Points start with fixed seed rows and grow as sample identifiers name new projects
' and points. Each sample row is added before its measurement and analysis rows, which copy its
' project, point and sample keys. Option Compare Text makes the String = and <> tests below
' case-insensitive, including the empty-string checks.
Option Compare Text

Imports Newtonsoft.Json
Imports Utilities

Public Class ImportStancodeData2
  ''' <summary>
  ''' Replaced at the start of construction, and it gets its tables only after all five are defined,
  ''' so a failure before that leaves it with no tables.
  ''' </summary>
  Public DSet As DataSet
  Public Filename As String

  Public Sub New(ByVal Filename As String)
    DSet = New DataSet()
    Me.Filename = Filename
    ' The reader is opened outside the Try, so a missing or unreadable file raises to the caller,
    ' while every later error goes to the message box in the Catch.
    Dim SReader As New System.IO.StreamReader(Filename, System.Text.Encoding.UTF8)
    Try
      Dim FileContent As String = SReader.ReadToEnd()
      ' Json.NET matches property names case-insensitively, so the lowercase members of Analysis
      ' and LabTests bind too; members absent from the JSON keep their defaults, and Nothing for
      ' object types.
      Dim Data As StancodeData = JsonConvert.DeserializeObject(Of StancodeData)(FileContent)

      ' Definere tabeller der skal indeholde de indlæste data
      DSet = New DataSet
      ' The single seed project has ProjectNo "StancodeData", which is the ProjectNo given to
      ' samples with an empty ObservationFacilityId, so the Select further down finds this row and
      ' keeps its fixed ProjectId.
      Dim DTableProjects As New DataTable("Projects")
      DTableProjects.Columns.Add("ProjectId", GetType(Guid))
      DTableProjects.Columns.Add("ProjectNo", GetType(String))
      DTableProjects.Columns.Add("Title", GetType(String))
      Dim DRowProject As DataRow = DTableProjects.NewRow()
      DRowProject("ProjectId") = Guid.Parse("C1E3E613-4D25-426D-8379-D7184776722C")
      DRowProject("ProjectNo") = "StancodeData"
      DRowProject("Title") = "Stancode Data - Dummy projekt"
      DTableProjects.Rows.Add(DRowProject)

      ' The four seed points use the same PointNo strings that the Matrix branches assign to
      ' PublicNo for samples without an id, so the point lookup reuses them instead of creating
      ' new rows; their PublicNo stays null.
      Dim DTablePoints As New DataTable("Points")
      DTablePoints.Columns.Add("ProjectId", GetType(Guid))
      DTablePoints.Columns.Add("ProjectNo", GetType(String))
      DTablePoints.Columns.Add("PointId", GetType(Guid))
      DTablePoints.Columns.Add("PointNo", GetType(String))
      DTablePoints.Columns.Add("PublicNo", GetType(String))
      DTablePoints.Columns.Add("PointType", GetType(String))
      Dim DRowPoint As DataRow
      DRowPoint = DTablePoints.NewRow()
      DRowPoint("ProjectId") = Guid.Parse("C1E3E613-4D25-426D-8379-D7184776722C")
      DRowPoint("ProjectNo") = "StancodeData"
      DRowPoint("PointId") = Guid.Parse("786C8F79-F4F9-4527-B79B-0AFB3D44ED33")
      DRowPoint("PointNo") = "Recipient"
      DRowPoint("PointType") = "R"
      DTablePoints.Rows.Add(DRowPoint)
      DRowPoint = DTablePoints.NewRow()
      DRowPoint("ProjectId") = Guid.Parse("C1E3E613-4D25-426D-8379-D7184776722C")
      DRowPoint("ProjectNo") = "StancodeData"
      DRowPoint("PointId") = Guid.Parse("BFFD1D1D-849B-452D-B2F6-0AC35D8EC09A")
      DRowPoint("PointNo") = "Boring"
      DRowPoint("PointType") = "BV"
      DTablePoints.Rows.Add(DRowPoint)
      DRowPoint = DTablePoints.NewRow()
      DRowPoint("ProjectId") = Guid.Parse("C1E3E613-4D25-426D-8379-D7184776722C")
      DRowPoint("ProjectNo") = "StancodeData"
      DRowPoint("PointId") = Guid.Parse("6BEB8721-D0E8-4C24-A214-ED78142EDB93")
      DRowPoint("PointNo") = "Målested"
      DRowPoint("PointType") = "MV"
      DTablePoints.Rows.Add(DRowPoint)
      DRowPoint = DTablePoints.NewRow()
      DRowPoint("ProjectId") = Guid.Parse("C1E3E613-4D25-426D-8379-D7184776722C")
      DRowPoint("ProjectNo") = "StancodeData"
      DRowPoint("PointId") = Guid.Parse("4B985A09-D30C-4360-A81B-2FD486131F9D")
      DRowPoint("PointNo") = "Indeklima"
      DRowPoint("PointType") = "MP"
      DTablePoints.Rows.Add(DRowPoint)

      ' IntakeNo, Depth1, Depth2, PublicNo and PointNo are derived by parsing
      ' ObservationFacilityId, while the remaining columns are copied from Sample, Sampling and
      ' LabTests.
      Dim DTableSamples As New DataTable("Samples")
      DTableSamples.Columns.Add("ProjectId", GetType(Guid))
      DTableSamples.Columns.Add("ProjectNo", GetType(String))
      DTableSamples.Columns.Add("PointId", GetType(Guid))
      DTableSamples.Columns.Add("PointNo", GetType(String))
      DTableSamples.Columns.Add("PublicNo", GetType(String))
      DTableSamples.Columns.Add("PointType", GetType(String))
      DTableSamples.Columns.Add("IntakeNo", GetType(String))
      DTableSamples.Columns.Add("Depth1", GetType(Double))
      DTableSamples.Columns.Add("Depth2", GetType(Double))

      DTableSamples.Columns.Add("SampleId", GetType(Guid))
      DTableSamples.Columns.Add("ObservationFacilityId", GetType(String))
      DTableSamples.Columns.Add("Location", GetType(String))
      DTableSamples.Columns.Add("Purpose", GetType(Integer))
      DTableSamples.Columns.Add("Type", GetType(Integer))
      DTableSamples.Columns.Add("Matrix", GetType(Integer))
      DTableSamples.Columns.Add("Medium", GetType(Integer))
      DTableSamples.Columns.Add("Label", GetType(String))
      DTableSamples.Columns.Add("SamplerCompany", GetType(String))
      DTableSamples.Columns.Add("SamplerPerson", GetType(String))
      DTableSamples.Columns.Add("SamplingMethod", GetType(Integer))
      DTableSamples.Columns.Add("SamplingEquipment", GetType(Integer))
      DTableSamples.Columns.Add("SamplingRemarks", GetType(String))
      DTableSamples.Columns.Add("SamplingStarted", GetType(Date))
      DTableSamples.Columns.Add("SamplingEnded", GetType(String))
      DTableSamples.Columns.Add("Reference", GetType(String))
      DTableSamples.Columns.Add("ApplicantCompany", GetType(String))
      DTableSamples.Columns.Add("ApplicantPerson", GetType(String))
      DTableSamples.Columns.Add("LaboratoryCompany", GetType(String))
      DTableSamples.Columns.Add("LaboratoryPerson", GetType(String))
      DTableSamples.Columns.Add("Registered", GetType(Date))
      DTableSamples.Columns.Add("Finished", GetType(Date))
      DTableSamples.Columns.Add("StorageTemperature", GetType(Double))
      DTableSamples.Columns.Add("Remarks", GetType(String))

      ' One row per entry in Sample.Measurements, repeating the parent sample's project, point and
      ' label so the rows can be read without a join.
      Dim DTableMeasurements As New DataTable("Measurements")
      DTableMeasurements.Columns.Add("ProjectId", GetType(Guid))
      DTableMeasurements.Columns.Add("ProjectNo", GetType(String))
      DTableMeasurements.Columns.Add("PointId", GetType(Guid))
      DTableMeasurements.Columns.Add("PointNo", GetType(String))
      DTableMeasurements.Columns.Add("SampleId", GetType(Guid))
      DTableMeasurements.Columns.Add("Label", GetType(String))
      DTableMeasurements.Columns.Add("Sequence", GetType(Integer))
      DTableMeasurements.Columns.Add("Parameter", GetType(Integer))
      DTableMeasurements.Columns.Add("Unit", GetType(Integer))
      DTableMeasurements.Columns.Add("Method", GetType(Integer))
      DTableMeasurements.Columns.Add("Accredited", GetType(Boolean))
      DTableMeasurements.Columns.Add("Time", GetType(Date))
      DTableMeasurements.Columns.Add("Attribute", GetType(Integer))
      DTableMeasurements.Columns.Add("AttributeStrg", GetType(String))
      DTableMeasurements.Columns.Add("Value", GetType(Double))
      DTableMeasurements.Columns.Add("Performer", GetType(String))

      ' One row per entry in LabTests.analyses, keyed to the parent sample in the same way as
      ' Measurements.
      Dim DTableAnalyses As New DataTable("Analyses")
      DTableAnalyses.Columns.Add("ProjectId", GetType(Guid))
      DTableAnalyses.Columns.Add("ProjectNo", GetType(String))
      DTableAnalyses.Columns.Add("PointId", GetType(Guid))
      DTableAnalyses.Columns.Add("PointNo", GetType(String))
      DTableAnalyses.Columns.Add("SampleId", GetType(Guid))
      DTableAnalyses.Columns.Add("Label", GetType(String))
      DTableAnalyses.Columns.Add("Sequence", GetType(Integer))
      DTableAnalyses.Columns.Add("Parameter", GetType(Integer))
      DTableAnalyses.Columns.Add("Fraction", GetType(Integer))
      DTableAnalyses.Columns.Add("Unit", GetType(Integer))
      DTableAnalyses.Columns.Add("Method", GetType(Integer))
      DTableAnalyses.Columns.Add("Attribute", GetType(Integer))
      DTableAnalyses.Columns.Add("AttributeStrg", GetType(String))
      DTableAnalyses.Columns.Add("Value", GetType(Double))
      DTableAnalyses.Columns.Add("Laboratory", GetType(String))
      DTableAnalyses.Columns.Add("Time", GetType(Date))
      DTableAnalyses.Columns.Add("Accredited", GetType(Boolean))
      DTableAnalyses.Columns.Add("DetectionLimit", GetType(Double))
      DTableAnalyses.Columns.Add("RelativeUncertainty", GetType(Double))
      DTableAnalyses.Columns.Add("AbsoluteUncertainty", GetType(Double))

      DSet.Tables.Add(DTableProjects)
      DSet.Tables.Add(DTablePoints)
      DSet.Tables.Add(DTableSamples)
      DSet.Tables.Add(DTableMeasurements)
      DSet.Tables.Add(DTableAnalyses)

      ' A DataRelation added this way also creates a unique constraint on Samples.SampleId and a
      ' foreign key on the child column, so a sample row must be added before its children, and
      ' two samples with the same SampleId throw and end the import in the Catch.
      DSet.Relations.Add(
      New DataRelation(
          "Measurements",
          DTableSamples.Columns("SampleId"),
          DTableMeasurements.Columns("SampleId")
      ))
      DSet.Relations.Add(
      New DataRelation(
          "Analyses",
          DTableSamples.Columns("SampleId"),
          DTableAnalyses.Columns("SampleId")
      ))

      ' For hver prøve skal den tilføjes i tabellen sample. 
      For Each Sample As Sample In Data.Samples
        Dim SampleRow As DataRow = DTableSamples.NewRow

        SampleRow("ProjectId") = Guid.Parse("C1E3E613-4D25-426D-8379-D7184776722C")
        ' ObservationFacilityId takes one of three forms: empty, which picks the seed project and
        ' a seed point by Matrix; semicolon-separated fields; or a bare point number.
        Dim SampleId As String = nz(Sample.ObservationFacilityId, "")
        Dim ProjectNo As String = ""
        Dim PublicNo As String = ""
        Dim IntakeNo As String = ""
        Dim Depth1Str As String = ""
        Dim Depth2Str As String = ""
        ' A Matrix value not listed here leaves PublicNo empty, so the point lookup is skipped and
        ' PointId is set only if the Matrix block further down matches.
        If SampleId = "" Then
          ProjectNo = "StancodeData"
          If Sample.Matrix = 1 Then ' Receipt
            PublicNo = "Recipient"
          ElseIf Sample.Matrix = 7 Then '' VOC målested
            PublicNo = "Målested"
          ElseIf Sample.Matrix = 8 Then ' Sediment
            PublicNo = "Boring"
          ElseIf Sample.Matrix = 10 Then ' Jord
            PublicNo = "Målested"
          ElseIf Sample.Matrix = 12 Then ' Boringskerne
            PublicNo = "Boring"
          ElseIf Sample.Matrix = 17 Then ' Indeklimalogger
            PublicNo = "Indeklima"
          End If
        ElseIf InStr(SampleId, ";", CompareMethod.Text) > 0 Then
          ' Fields are project, point, intake, depth 1 and depth 2, and missing ones stay "". For
          ' example, "P1; 123. 45 ;3;1.5;2.0" gives ProjectNo "P1", PublicNo "123.45", IntakeNo
          ' "3", Depth1Str "1.5" and Depth2Str "2.0"; fields after the fifth are ignored.
          Dim Tokens As String() = SampleId.Split(";"c)
          If Tokens.Length > 0 Then
            ProjectNo = Tokens(0).Trim
          End If
          If Tokens.Length > 1 Then
            PublicNo = Tokens(1).Trim.Replace(" ", "")
          End If
          If Tokens.Length > 2 Then
            IntakeNo = Tokens(2).Trim
          End If
          If Tokens.Length > 3 Then
            Depth1Str = Tokens(3).Trim
          End If
          If Tokens.Length > 4 Then
            Depth2Str = Tokens(4).Trim
          End If
        Else
          ' Here ProjectNo stays "", so the sample keeps the fixed ProjectId set above and both
          ' the project and point lookups are skipped.
          PublicNo = SampleId.Trim.Replace(" ", "")
        End If
        ' A dash splits off the intake number only when no intake field was given. For example,
        ' "123.45-2" gives Ix 7, the text after the dash ("2") goes through nz into IntakeNo, and
        ' PublicNo becomes "123.45". When an intake field exists, the dash stays in PublicNo; with
        ' neither, the intake becomes "1".
        Dim Ix As Integer = InStr(PublicNo, "-", CompareMethod.Text)
        If IntakeNo = "" AndAlso Ix > 0 Then
          IntakeNo = nz(Trim(Mid(PublicNo, Ix + 1)), 1)
          PublicNo = Trim(Mid(PublicNo, 1, Ix - 1)).Replace(" ", "")
        Else
          If IntakeNo = "" Then
            IntakeNo = "1"
          End If
        End If
        SampleRow("ProjectNo") = nulv(ProjectNo, "")
        SampleRow("PointNo") = nulv(PublicNo, "")
        SampleRow("IntakeNo") = nulv(IntakeNo, "")
        ' For Matrix 7 the intake is cleared to DBNull, and the PublicNo column is left unset
        ' because the parenthesis handling is skipped.
        If Sample.Matrix = 7 Then
          SampleRow("IntakeNo") = System.DBNull.Value
        Else
          ' A number in parentheses becomes the public number and the text before it the point
          ' number. For example, "ABC(123.45)" gives Ix 4 and Ix2 11, so Mid(PublicNo, 5, 6) =
          ' "123.45" goes to GetDGUNr and PointNo becomes "ABC". The PublicNo variable keeps its
          ' parentheses for the point lookup.
          Ix = InStr(PublicNo, "(", CompareMethod.Text)
          Dim Ix2 As Integer = InStr(PublicNo, ")", CompareMethod.Text)
          If Ix > 0 AndAlso Ix2 > 0 Then
            SampleRow("PublicNo") = Utilities.Strings.GetDGUNr(Mid(PublicNo, Ix + 1, Ix2 - Ix - 1))
            SampleRow("PointNo") = Mid(PublicNo, 1, Ix - 1)
          Else
            SampleRow("PublicNo") = Utilities.Strings.GetDGUNr(PublicNo)
          End If
        End If

        ' SampleId is an Object from the JSON, and a generated Guid is written back onto the
        ' sample so the measurement and analysis rows below use the same value.
        If IsNothing(Sample.SampleId) Then Sample.SampleId = Guid.NewGuid()
        SampleRow("SampleId") = Sample.SampleId
        SampleRow("ObservationFacilityId") = Sample.ObservationFacilityId
        SampleRow("Location") = Sample.Location
        SampleRow("Purpose") = Sample.Purpose
        SampleRow("Type") = Sample.Type
        ' Depth strings are "" unless the fourth and fifth semicolon fields were present, and both
        ' go through DblValue.
        SampleRow("Depth1") = Utilities.Strings.DblValue(Depth1Str)
        SampleRow("Depth2") = Utilities.Strings.DblValue(Depth2Str)

        ' Matrix sets Medium, PointType and a default PointId from the seed points, and any other
        ' Matrix value leaves all three null. The PointId is replaced below whenever both
        ' ProjectNo and PublicNo are non-empty.
        SampleRow("Matrix") = Sample.Matrix
        If Sample.Matrix = 1 Then
          SampleRow("Medium") = 4
          SampleRow("PointId") = Guid.Parse("786C8F79-F4F9-4527-B79B-0AFB3D44ED33")
          SampleRow("PointType") = "RE"
        ElseIf Sample.Matrix = 7 Then
          SampleRow("Medium") = 5
          SampleRow("PointId") = Guid.Parse("6BEB8721-D0E8-4C24-A214-ED78142EDB93")
          SampleRow("PointType") = "MV"
        ElseIf Sample.Matrix = 8 Then
          SampleRow("Medium") = 2
          SampleRow("PointId") = Guid.Parse("BFFD1D1D-849B-452D-B2F6-0AC35D8EC09A")
          SampleRow("PointType") = "B"
        ElseIf Sample.Matrix = 10 Then
          SampleRow("Medium") = 3
          SampleRow("PointId") = Guid.Parse("BFFD1D1D-849B-452D-B2F6-0AC35D8EC09A")
          SampleRow("PointType") = "B"
        ElseIf Sample.Matrix = 12 Then
          SampleRow("Medium") = 1
          SampleRow("PointId") = Guid.Parse("BFFD1D1D-849B-452D-B2F6-0AC35D8EC09A")
          SampleRow("PointType") = "BV"
        ElseIf Sample.Matrix = 17 Then
          SampleRow("Medium") = 6
          SampleRow("PointId") = Guid.Parse("4B985A09-D30C-4360-A81B-2FD486131F9D")
          SampleRow("PointType") = "MP"
        End If
        ' Find or create the project by number, doubling single quotes so the value stays a valid
        ' DataTable filter literal; for example, "O'Hara" gives the filter ProjectNo = 'O''Hara'.
        ' New projects get a fresh Guid and no Title.
        If ProjectNo <> "" Then
          Dim ProjectRows As DataRow() = DTableProjects.Select("ProjectNo = '" & ProjectNo.Replace("'", "''") & "'")
          If ProjectRows.Count > 0 Then
            DRowProject = ProjectRows(0)
          Else
            DRowProject = DTableProjects.NewRow
            DRowProject("ProjectId") = Guid.NewGuid()
            DRowProject("ProjectNo") = ProjectNo
            DTableProjects.Rows.Add(DRowProject)
          End If
          SampleRow("ProjectId") = DRowProject("ProjectId")
        End If

        ' Find or create the point by ProjectNo plus PublicNo as PointNo. A new point copies
        ' ProjectId, PointNo, PublicNo and PointType from the sample row, so those have to be
        ' filled in above before this step.
        If PublicNo <> "" AndAlso ProjectNo <> "" Then
          Dim PointRows As DataRow() = DTablePoints.Select("ProjectNo = '" & ProjectNo.Replace("'", "''") & "' AND PointNo = '" & PublicNo.Replace("'", "''") & "'")
          If PointRows.Count > 0 Then
            DRowPoint = PointRows(0)
          Else
            DRowPoint = DTablePoints.NewRow
            DRowPoint("ProjectId") = SampleRow("ProjectId")
            DRowPoint("ProjectNo") = SampleRow("ProjectNo")
            DRowPoint("PointId") = Guid.NewGuid()
            DRowPoint("PointNo") = SampleRow("PointNo")
            DRowPoint("PublicNo") = SampleRow("PublicNo")
            DRowPoint("PointType") = SampleRow("PointType")
            DTablePoints.Rows.Add(DRowPoint)
          End If
          SampleRow("PointId") = DRowPoint("PointId")
        End If

        ' Sampling, Sampler, LabTests, applicant and laboratory are read without checks, so a
        ' sample missing any of them throws, and the Catch ends the whole import with the rows
        ' added so far kept.
        SampleRow("Label") = Sample.Label
        SampleRow("SamplerCompany") = Sample.Sampling.Sampler.Company
        SampleRow("SamplerPerson") = Sample.Sampling.Sampler.Person
        SampleRow("SamplingMethod") = Sample.Sampling.Method
        SampleRow("SamplingEquipment") = Sample.Sampling.Equipment
        SampleRow("SamplingRemarks") = nulv(Sample.Sampling.Remarks, "")
        ' VB string comparison treats Nothing as "", so a missing or empty start time gets the
        ' fixed placeholder date; other text is parsed by CDate using the current culture.
        If Sample.Sampling.SamplingStarted <> "" Then
          SampleRow("SamplingStarted") = CDate(Sample.Sampling.SamplingStarted)
        Else
          SampleRow("SamplingStarted") = New Date(1900, 1, 1)
        End If
        If Sample.Sampling.SamplingEnded <> "" Then
          SampleRow("SamplingEnded") = CDate(Sample.Sampling.SamplingEnded)
        Else
          SampleRow("SamplingEnded") = New Date(1900, 1, 1)
        End If
        SampleRow("Reference") = Sample.LabTests.reference
        SampleRow("ApplicantCompany") = Sample.LabTests.applicant.company
        SampleRow("ApplicantPerson") = Sample.LabTests.applicant.person
        SampleRow("LaboratoryCompany") = Sample.LabTests.laboratory.company
        SampleRow("LaboratoryPerson") = Sample.LabTests.laboratory.person
        SampleRow("Registered") = Sample.LabTests.registered
        SampleRow("Finished") = Sample.LabTests.finished
        SampleRow("StorageTemperature") = Sample.LabTests.storageTemperature
        SampleRow("Remarks") = Sample.LabTests.remarks
        ' Added before the child loops, because the foreign key constraints need the parent
        ' SampleId to exist first.
        DTableSamples.Rows.Add(SampleRow)

        ' Sequence restarts at 1 for each sample, and analyses continue after the last
        ' measurement. For example, 3 measurements get 1 to 3 and 2 analyses get 4 and 5, so the
        ' numbers are unique across both tables within a sample.
        Dim Sequence As Integer = 0
        For Each M As Measurement In Sample.Measurements
          Sequence += 1

          Dim MeasurementRow As DataRow = DTableMeasurements.NewRow
          MeasurementRow("ProjectId") = SampleRow("ProjectId")
          MeasurementRow("ProjectNo") = SampleRow("ProjectNo")
          MeasurementRow("PointId") = SampleRow("PointId")
          MeasurementRow("PointNo") = SampleRow("PointNo")
          MeasurementRow("SampleId") = Sample.SampleId
          MeasurementRow("Label") = Sample.Label
          MeasurementRow("Sequence") = Sequence
          MeasurementRow("Parameter") = M.Parameter
          MeasurementRow("Unit") = M.Unit
          MeasurementRow("Method") = M.Method
          MeasurementRow("Accredited") = M.Accredited
          MeasurementRow("Time") = M.Time
          ' Attribute is an Object from the JSON and is passed through nz and written back before
          ' the comparisons. Then 1 maps to "<", 2 to ">", and any other value leaves
          ' AttributeStrg null.
          M.Attribute = nz(M.Attribute, 0)
          MeasurementRow("Attribute") = M.Attribute
          If M.Attribute = 0 Then
          ElseIf M.Attribute = 1 Then
            MeasurementRow("AttributeStrg") = "<"
          ElseIf M.Attribute = 2 Then
            MeasurementRow("AttributeStrg") = ">"
          End If
          MeasurementRow("Value") = M.Value
          MeasurementRow("Performer") = M.Performer
          DTableMeasurements.Rows.Add(MeasurementRow)
        Next

        Dim Sequence2 = Sequence
        ' Iterates LabTests.analyses directly, so the list must be present in the JSON.
        For Each A As Analysis In Sample.LabTests.analyses
          Sequence2 += 1

          Dim AnalysisRow As DataRow = DTableAnalyses.NewRow
          AnalysisRow("ProjectId") = SampleRow("ProjectId")
          AnalysisRow("ProjectNo") = SampleRow("ProjectNo")
          AnalysisRow("PointId") = SampleRow("PointId")
          AnalysisRow("PointNo") = SampleRow("PointNo")
          AnalysisRow("SampleId") = Sample.SampleId
          AnalysisRow("Label") = Sample.Label
          AnalysisRow("Sequence") = Sequence2
          AnalysisRow("Parameter") = A.parameter
          AnalysisRow("Fraction") = A.fraction
          AnalysisRow("Unit") = A.unit
          AnalysisRow("Method") = A.method
          AnalysisRow("Attribute") = A.attribute
          ' Same mapping as for measurements; attribute is an Integer here, so when it is absent
          ' it arrives as 0 and leaves AttributeStrg null.
          If A.attribute = 0 Then
          ElseIf A.attribute = 1 Then
            AnalysisRow("AttributeStrg") = "<"
          ElseIf A.attribute = 2 Then
            AnalysisRow("AttributeStrg") = ">"
          End If
          AnalysisRow("Value") = A.value
          AnalysisRow("Laboratory") = nulv(A.laboratory, "")
          AnalysisRow("Time") = A.time
          AnalysisRow("Accredited") = A.accredited
          AnalysisRow("DetectionLimit") = A.detectionLimit
          AnalysisRow("RelativeUncertainty") = nulv(A.relativeUncertainty, "")
          AnalysisRow("AbsoluteUncertainty") = A.absoluteUncertainty
          DTableAnalyses.Rows.Add(AnalysisRow)
        Next
      Next
    Catch ex As Exception
      ' The exception is shown instead of rethrown, so the constructor returns normally and a
      ' caller can only tell a failure from what DSet holds.
      MsgBox(ex.ToString())
    Finally
      ' Runs on both paths, so the file handle is released even after a failure.
      SReader.Close()
    End Try
  End Sub

  ''' <summary>
  ''' JSON shape of one lab analysis. relativeUncertainty is nullable, so an absent value stays
  ''' Nothing instead of becoming 0.
  ''' </summary>
  Public Class Analysis
    Public Property parameter As Integer
    Public Property fraction As Integer
    Public Property unit As Integer
    Public Property method As Integer
    Public Property attribute As Integer
    Public Property value As Double
    Public Property laboratory As String
    Public Property time As Date
    Public Property accredited As Boolean
    Public Property detectionLimit As Double
    Public Property quantificationLimit As Double
    Public Property relativeUncertainty As Double?
    Public Property absoluteUncertainty As Double
  End Class

  Public Class Applicant
    Public Property company As String
    Public Property person As String
  End Class

  Public Class Laboratory
    Public Property company As String
    Public Property person As String
  End Class

  ''' <summary>
  ''' Lab section of a sample; it supplies the applicant, laboratory and registration columns and
  ''' the analyses list behind the Analyses table.
  ''' </summary>
  Public Class LabTests
    Public Property reference As String
    Public Property applicant As Applicant
    Public Property laboratory As Laboratory
    Public Property registered As Date
    Public Property finished As Date
    Public Property storageTemperature As Integer
    Public Property remarks As String
    Public Property observationFacilityId As Object
    Public Property analyses As List(Of Analysis)
    Public Property appendix As Object
  End Class

  ''' <summary>
  ''' Attribute is typed Object so that both a JSON number and a JSON null bind; the import turns it
  ''' into a comparable value with nz.
  ''' </summary>
  Public Class Measurement
    Public Property Parameter As Integer
    Public Property Unit As Integer
    Public Property Method As Integer
    Public Property Accredited As Boolean
    Public Property Time As Date
    Public Property Attribute As Object
    Public Property Value As Double
    Public Property Performer As String
  End Class
  ''' <summary>
  ''' Root of the JSON document, and its Samples list drives the constructor's main loop.
  ''' </summary>
  Public Class StancodeData
    Public Property WorkorderId As Integer
    Public Property WorkorderName As String
    Public Property Samples As List(Of Sample)
  End Class

  ''' <summary>
  ''' SampleId is typed Object so an absent id arrives as Nothing and is replaced with a new Guid
  ''' during import.
  ''' </summary>
  Public Class Sample
    Public Property SampleId As Object
    Public Property ObservationFacilityId As String
    Public Property Location As String
    Public Property Purpose As Integer
    Public Property Scope As Integer
    Public Property Type As Integer
    Public Property Matrix As Integer
    Public Property Label As String
    Public Property Sampling As Sampling
    Public Property Measurements As List(Of Measurement)
    Public Property Observations As List(Of Object)
    Public Property LabTests As LabTests
  End Class

  Public Class Sampler
    Public Property Company As String
    Public Property Person As String
  End Class

  ''' <summary>
  ''' Start and end times are kept as text and converted with CDate only when non-empty.
  ''' </summary>
  Public Class Sampling
    Public Property Sampler As Sampler
    Public Property Method As Integer
    Public Property Equipment As Integer
    Public Property Remarks As String
    Public Property SamplingStarted As String
    Public Property SamplingEnded As String
  End Class
End Class
