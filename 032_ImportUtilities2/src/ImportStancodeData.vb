' Reads one JSON sample submission from a UTF-8 file and turns it into an in-memory DataSet of
' five tables: one fixed project row, four fixed point rows, one sample request row, and that
' sample's measurement and analysis rows. The constructor does all the work. It deserializes the
' text with Json.NET into the nested classes at the end of the class, builds the table schemas,
' and links the child tables to the request by SampleId. It then copies and reshapes the JSON
' fields into rows. Callers read DSet after construction, and Option Compare Text makes the string
' comparisons and InStr searches below case-insensitive.
Option Compare Text

Imports Newtonsoft.Json
Imports Utilities

Public Class ImportStancodeData
	''' <summary>
	''' Holds the result for the caller. It is replaced by a fresh DataSet inside the Try, so after
	''' a failed parse it holds only the tables and rows added before the error.
	''' </summary>
	Public DSet As DataSet
	Public Filename As String

	Public Sub New(Filename As String)
		DSet = New DataSet()

		Me.Filename = Filename

		' Opened outside the Try, so a file that cannot be opened raises its exception to the
		' caller rather than to the message box. Once the file is open, the Finally block closes
		' the reader on every path.
		Dim SR As New System.IO.StreamReader(Filename, System.Text.Encoding.UTF8)

		Try
			Dim JsonText As String = SR.ReadToEnd()

			Dim StancodeData As StancodeData = JsonConvert.DeserializeObject(Of StancodeData)(JsonText)

			DSet = New DataSet()
			' The single project row. Its ProjectId constant is repeated in every point row and in
			' the sample request row, so a change to it must be made at every occurrence.
			Dim PointTable As New DataTable("Projects")
			PointTable.Columns.Add("ProjectId", GetType(Guid))
			PointTable.Columns.Add("ProjectNo", GetType(String))
			PointTable.Columns.Add("Title", GetType(String))
			Dim PointRow As DataRow = PointTable.NewRow

			PointRow("ProjectId") = Guid.Parse("C1E3E613-4D25-426D-8379-D7184776722C")
			PointRow("ProjectNo") = "StancodeData"
			PointRow("Title") = "Stancode Data - Dummy projekt"
			PointTable.Rows.Add(PointRow)

			' Four fixed points, each with its own PointId and PointType. The matrix branch
			' further down copies one of these PointId values into the sample request row.
			Dim PointTable2 As New DataTable("Points")
			PointTable2.Columns.Add("ProjectId", GetType(Guid))
			PointTable2.Columns.Add("PointId", GetType(Guid))
			PointTable2.Columns.Add("PointNo", GetType(String))
			PointTable2.Columns.Add("PointType", GetType(String))
			PointRow = PointTable2.NewRow
			PointRow("ProjectId") = Guid.Parse("C1E3E613-4D25-426D-8379-D7184776722C")
			PointRow("PointId") = Guid.Parse("786C8F79-F4F9-4527-B79B-0AFB3D44ED33")
			PointRow("PointNo") = "Recipient"
			PointRow("PointType") = "R"
			PointTable2.Rows.Add(PointRow)

			PointRow = PointTable2.NewRow
			PointRow("ProjectId") = Guid.Parse("C1E3E613-4D25-426D-8379-D7184776722C")
			PointRow("PointId") = Guid.Parse("BFFD1D1D-849B-452D-B2F6-0AC35D8EC09A")
			PointRow("PointNo") = "Boring"
			PointRow("PointType") = "BV"
			PointTable2.Rows.Add(PointRow)

			PointRow = PointTable2.NewRow
			PointRow("ProjectId") = Guid.Parse("C1E3E613-4D25-426D-8379-D7184776722C")
			PointRow("PointId") = Guid.Parse("6BEB8721-D0E8-4C24-A214-ED78142EDB93")
			PointRow("PointNo") = "Målested"
			PointRow("PointType") = "MV"
			PointTable2.Rows.Add(PointRow)

			PointRow = PointTable2.NewRow
			PointRow("ProjectId") = Guid.Parse("C1E3E613-4D25-426D-8379-D7184776722C")
			PointRow("PointId") = Guid.Parse("4B985A09-D30C-4360-A81B-2FD486131F9D")
			PointRow("PointNo") = "Indeklima"
			PointRow("PointType") = "MP"
			PointTable2.Rows.Add(PointRow)

			' Receives exactly one row per file, built from SubmitSampleRequest plus the optional
			' SubmitLaboratoryTestRequest.
			Dim SampleRequestTable As New DataTable("SampleRequests")
			SampleRequestTable.Columns.Add("ProjectId", GetType(Guid))
			SampleRequestTable.Columns.Add("ProjectNo", GetType(String))
			SampleRequestTable.Columns.Add("PointId", GetType(Guid))
			SampleRequestTable.Columns.Add("PointNo", GetType(String))
			SampleRequestTable.Columns.Add("PublicNo", GetType(String))
			SampleRequestTable.Columns.Add("PointType", GetType(String))
			SampleRequestTable.Columns.Add("IntakeNo", GetType(String))

			SampleRequestTable.Columns.Add("Depth1", GetType(Double))
			SampleRequestTable.Columns.Add("Depth2", GetType(Double))

			SampleRequestTable.Columns.Add("SampleId", GetType(Guid))
			SampleRequestTable.Columns.Add("ObservationFacilityId", GetType(String))
			SampleRequestTable.Columns.Add("Location", GetType(String))
			SampleRequestTable.Columns.Add("Purpose", GetType(Integer))
			SampleRequestTable.Columns.Add("Scope", GetType(Integer))
			SampleRequestTable.Columns.Add("Type", GetType(Integer))
			SampleRequestTable.Columns.Add("Matrix", GetType(Integer))
			SampleRequestTable.Columns.Add("Medium", GetType(Integer))
			SampleRequestTable.Columns.Add("Label", GetType(String))
			SampleRequestTable.Columns.Add("SamplerCompany", GetType(String))
			SampleRequestTable.Columns.Add("SamplerPerson", GetType(String))
			SampleRequestTable.Columns.Add("SamplingMethod", GetType(Integer))
			SampleRequestTable.Columns.Add("SamplingEquipment", GetType(Integer))
			SampleRequestTable.Columns.Add("SamplingRemarks", GetType(String))
			SampleRequestTable.Columns.Add("SamplingStarted", GetType(Date))
			SampleRequestTable.Columns.Add("SamplingEnded", GetType(Date))
			SampleRequestTable.Columns.Add("Reference", GetType(String))
			SampleRequestTable.Columns.Add("ApplicantCompany", GetType(String))
			SampleRequestTable.Columns.Add("ApplicantPerson", GetType(String))
			SampleRequestTable.Columns.Add("LaboratoryCompany", GetType(String))
			SampleRequestTable.Columns.Add("LaboratoryPerson", GetType(String))
			SampleRequestTable.Columns.Add("Registered", GetType(Date))
			SampleRequestTable.Columns.Add("Finished", GetType(Date))
			SampleRequestTable.Columns.Add("StorageTemperature", GetType(Double))
			SampleRequestTable.Columns.Add("Remarks", GetType(String))
			SampleRequestTable.Columns.Add("Appendix", GetType(String))

			' One row per entry in SubmitSampleRequest.measurements, all carrying the request's
			' SampleId.
			Dim MeasurementTable As New DataTable("Measurements")
			MeasurementTable.Columns.Add("SampleId", GetType(Guid))
			MeasurementTable.Columns.Add("Label", GetType(String))
			MeasurementTable.Columns.Add("Sequence", GetType(Integer))
			MeasurementTable.Columns.Add("Parameter", GetType(Integer))
			MeasurementTable.Columns.Add("Unit", GetType(Integer))
			MeasurementTable.Columns.Add("Method", GetType(Integer))
			MeasurementTable.Columns.Add("Accredited", GetType(Boolean))
			MeasurementTable.Columns.Add("Time", GetType(Date))
			MeasurementTable.Columns.Add("Attribute", GetType(Integer))
			MeasurementTable.Columns.Add("AttributeStrg", GetType(String))
			MeasurementTable.Columns.Add("Value", GetType(Double))
			MeasurementTable.Columns.Add("Performer", GetType(String))

			' One row per entry in SubmitLaboratoryTestRequest.analyses, filled only when that
			' part is present in the JSON.
			Dim AnalysisTable As New DataTable("Analyses")
			AnalysisTable.Columns.Add("SampleId", GetType(Guid))
			AnalysisTable.Columns.Add("Label", GetType(String))
			AnalysisTable.Columns.Add("Sequence", GetType(Integer))

			AnalysisTable.Columns.Add("Parameter", GetType(Integer))
			AnalysisTable.Columns.Add("Fraction", GetType(Integer))
			AnalysisTable.Columns.Add("Unit", GetType(Integer))
			AnalysisTable.Columns.Add("Method", GetType(Integer))
			AnalysisTable.Columns.Add("Attribute", GetType(Integer))
			AnalysisTable.Columns.Add("AttributeStrg", GetType(String))
			AnalysisTable.Columns.Add("Value", GetType(Double))
			AnalysisTable.Columns.Add("Laboratory", GetType(String))
			AnalysisTable.Columns.Add("Time", GetType(Date))
			AnalysisTable.Columns.Add("Accredited", GetType(Boolean))
			AnalysisTable.Columns.Add("DetectionLimit", GetType(Double))
			AnalysisTable.Columns.Add("RelativeUncertainty", GetType(Double))
			AnalysisTable.Columns.Add("AbsoluteUncertainty", GetType(Double))

			' The tables must belong to the DataSet before the relations below can reference their
			' columns.
			DSet.Tables.Add(PointTable)
			DSet.Tables.Add(PointTable2)
			DSet.Tables.Add(SampleRequestTable)
			DSet.Tables.Add(MeasurementTable)
			DSet.Tables.Add(AnalysisTable)

			' By default each relation also creates a unique constraint on SampleRequests.SampleId
			' and a foreign key on the child column. A child row can therefore only be added after
			' its parent row exists, which is why the request row is added before the loops.
			DSet.Relations.Add(New DataRelation("Measurements", SampleRequestTable.Columns("SampleId"), MeasurementTable.Columns("SampleId")))
			DSet.Relations.Add(New DataRelation("Analyses", SampleRequestTable.Columns("SampleId"), AnalysisTable.Columns("SampleId")))

			Dim SampleReqRow As DataRow = SampleRequestTable.NewRow

			SampleReqRow("ProjectId") = Guid.Parse("C1E3E613-4D25-426D-8379-D7184776722C")

			Dim ObsFacId As String = StancodeData.SubmitSampleRequest.observationFacilityId
			Dim ProjNo As String = ""
			Dim PointNo As String = ""
			Dim IntakeNo As String = ""
			Dim Depth1 As String = ""
			Dim Depth2 As String = ""

			' For example, "P1; 12 34 ;2;1.5;3" gives ProjNo "P1", PointNo "1234" (inner spaces
			' removed), IntakeNo "2", Depth1 "1.5" and Depth2 "3". Segments beyond the fifth are
			' ignored, and missing ones stay "".
			If InStr(ObsFacId, ";") > 0 Then
				Dim Arr() As String = ObsFacId.Split(";")
				If Arr.Length > 0 Then ProjNo = Arr(0).Trim
				If Arr.Length > 1 Then PointNo = Arr(1).Trim.Replace(" ", "")
				If Arr.Length > 2 Then IntakeNo = Arr(2).Trim
				If Arr.Length > 3 Then Depth1 = Arr(3).Trim
				If Arr.Length > 4 Then Depth2 = Arr(4).Trim
			Else
				PointNo = ObsFacId.Trim.Replace(" ", "")
			End If
			' When no intake came from a separate segment, a dash in the point number splits it.
			' For example, "12.34-2" gives PointNo "12.34", and "2" is passed through nz with 1 to
			' become IntakeNo.
			Dim P1 As Integer = InStr(PointNo, "-")
			If IntakeNo = "" AndAlso P1 > 0 Then
				Dim FullPointNo As String = PointNo
				PointNo = Trim(Mid(FullPointNo, 1, P1 - 1)).Replace(" ", "")
				IntakeNo = nz(Trim(Mid(FullPointNo, P1 + 1)), 1)
			End If

			SampleReqRow("ProjectNo") = nulv(ProjNo, "")
			SampleReqRow("PointNo") = nulv(PointNo, "")
			SampleReqRow("IntakeNo") = nulv(IntakeNo, "")


			' For matrix 7 the intake number just written is cleared again and PublicNo stays
			' null. Every other matrix gets a PublicNo from Strings.GetDGUNr of the cleaned point
			' number.
			If StancodeData.SubmitSampleRequest.matrix = 7 Then
				SampleReqRow("IntakeNo") = DBNull.Value
			Else
				SampleReqRow("PublicNo") = Strings.GetDGUNr(PointNo)
			End If

			' Guid.Parse throws on a sampleId that is not a GUID, which ends the import in the
			' Catch before any row is added. The same parse is repeated for every child row.
			SampleReqRow("SampleId") = Guid.Parse(StancodeData.SubmitSampleRequest.sampleId)
			SampleReqRow("ObservationFacilityId") = StancodeData.SubmitSampleRequest.observationFacilityId
			SampleReqRow("Location") = StancodeData.SubmitSampleRequest.location
			SampleReqRow("Purpose") = StancodeData.SubmitSampleRequest.purpose
			SampleReqRow("Type") = StancodeData.SubmitSampleRequest.type

			' Depth1 and Depth2 are still "" when the facility id had fewer than four or five
			' segments, or had no semicolon at all.
			SampleReqRow("Depth1") = Strings.DblValue(Depth1)
			SampleReqRow("Depth2") = Strings.DblValue(Depth2)


			' The matrix code chooses the Medium value and which fixed point the sample belongs
			' to. Values other than 0, 1, 7, 8, 10, 12 and 17 leave Medium, PointId and PointType
			' null.
			SampleReqRow("Matrix") = StancodeData.SubmitSampleRequest.matrix
			If StancodeData.SubmitSampleRequest.matrix = 0 Then

				' Jord

				SampleReqRow("Medium") = 0
				SampleReqRow("PointId") = Guid.Parse("6BEB8721-D0E8-4C24-A214-ED78142EDB93")
				SampleReqRow("PointType") = "MV"
			ElseIf StancodeData.SubmitSampleRequest.matrix = 1 Then

				' Recipient

				SampleReqRow("Medium") = 4
				SampleReqRow("PointId") = Guid.Parse("786C8F79-F4F9-4527-B79B-0AFB3D44ED33")
				SampleReqRow("PointType") = "RE"

			ElseIf StancodeData.SubmitSampleRequest.matrix = 7 Then

				' Jord

				SampleReqRow("Medium") = 5
				SampleReqRow("PointId") = Guid.Parse("6BEB8721-D0E8-4C24-A214-ED78142EDB93")
				SampleReqRow("PointType") = "MV"

			ElseIf StancodeData.SubmitSampleRequest.matrix = 8 Then

				' Bor / Sediment

				SampleReqRow("Medium") = 2
				SampleReqRow("PointId") = Guid.Parse("BFFD1D1D-849B-452D-B2F6-0AC35D8EC09A")
				SampleReqRow("PointType") = "BV"

			ElseIf StancodeData.SubmitSampleRequest.matrix = 10 Then

				' Bor / jordprøve

				SampleReqRow("Medium") = 3
				SampleReqRow("PointId") = Guid.Parse("BFFD1D1D-849B-452D-B2F6-0AC35D8EC09A")
				SampleReqRow("PointType") = "BV"

			ElseIf StancodeData.SubmitSampleRequest.matrix = 12 Then

				' Bor / Vand

				SampleReqRow("Medium") = 1
				SampleReqRow("PointId") = Guid.Parse("BFFD1D1D-849B-452D-B2F6-0AC35D8EC09A")
				SampleReqRow("PointType") = "BV"

			ElseIf StancodeData.SubmitSampleRequest.matrix = 17 Then

				' Indeklima

				SampleReqRow("Medium") = 6
				SampleReqRow("PointId") = Guid.Parse("4B985A09-D30C-4360-A81B-2FD486131F9D")
				SampleReqRow("PointType") = "MP"

			End If
			' The label is also copied into every measurement and analysis row below.
			SampleReqRow("Label") = StancodeData.SubmitSampleRequest.label

			SampleReqRow("SamplerCompany") = StancodeData.SubmitSampleRequest.sampling.sampler.company
			SampleReqRow("SamplerPerson") = StancodeData.SubmitSampleRequest.sampling.sampler.person
			SampleReqRow("SamplingMethod") = StancodeData.SubmitSampleRequest.sampling.method
			SampleReqRow("SamplingEquipment") = StancodeData.SubmitSampleRequest.sampling.equipment
			SampleReqRow("SamplingRemarks") = StancodeData.SubmitSampleRequest.sampling.remarks
			Dim Remarks As String = StancodeData.SubmitSampleRequest.sampling.remarks
			' Extracts a numeric Scope from a tag in the sampling remarks. For "x #SC1098:12# y",
			' Pos is 3 and the closing "#" is at 13, so Mid(Remarks, 11, 2) gives "12" and Scope
			' becomes 12. A non-numeric value between the markers leaves Scope null.
			Dim Pos As Integer = InStr(Remarks, "#SC1098:")
			If Pos > 0 Then
				Dim Pos2 As Integer = InStr(Pos + 1, Remarks, "#")
				Remarks = Mid(Remarks, Pos + 8, Pos2 - Pos - 8)
				If IsNumeric(Remarks) Then
					SampleReqRow("Scope") = CInt(Remarks)
				End If
			End If

			SampleReqRow("SamplingStarted") = StancodeData.SubmitSampleRequest.sampling.samplingStarted
			SampleReqRow("SamplingEnded") = StancodeData.SubmitSampleRequest.sampling.samplingEnded

			' The laboratory part is optional. Without it the reference, applicant, laboratory,
			' date, temperature, remarks and appendix columns stay null, and no analysis rows are
			' created.
			If Not IsNothing(StancodeData.SubmitLaboratoryTestRequest) Then
				SampleReqRow("Reference") = Trim(StancodeData.SubmitLaboratoryTestRequest.reference)
				SampleReqRow("ApplicantCompany") = Trim(StancodeData.SubmitLaboratoryTestRequest.applicant.company)
				SampleReqRow("ApplicantPerson") = Trim(StancodeData.SubmitLaboratoryTestRequest.applicant.person)
				SampleReqRow("LaboratoryCompany") = Trim(StancodeData.SubmitLaboratoryTestRequest.laboratory.company)
				SampleReqRow("LaboratoryPerson") = Trim(StancodeData.SubmitLaboratoryTestRequest.laboratory.person)
				SampleReqRow("Registered") = StancodeData.SubmitLaboratoryTestRequest.registered
				SampleReqRow("Finished") = StancodeData.SubmitLaboratoryTestRequest.finished
				SampleReqRow("StorageTemperature") = StancodeData.SubmitLaboratoryTestRequest.storageTemperature
				SampleReqRow("Remarks") = Trim(StancodeData.SubmitLaboratoryTestRequest.remarks)
				' In Visual Basic, Nothing compares equal to "", so an appendix missing from the
				' JSON is skipped here along with an empty one.
				If StancodeData.SubmitLaboratoryTestRequest.appendix <> "" Then
					Dim String64 As String = StancodeData.SubmitLaboratoryTestRequest.appendix
					SampleReqRow("Appendix") = ConvertFromBase64String(String64)
				End If

			End If
			' Added only after every column is set and before any child rows, as the foreign keys
			' require.
			SampleRequestTable.Rows.Add(SampleReqRow)

			' Sequence numbers start at 1 and follow the order of the measurements in the JSON
			' array.
			Dim MeaSeq As Integer = 0
			For Each Measurement As Measurement In StancodeData.SubmitSampleRequest.measurements
				MeaSeq = MeaSeq + 1
				Dim MeasurementRow As DataRow = MeasurementTable.NewRow
				MeasurementRow("SampleId") = Guid.Parse(StancodeData.SubmitSampleRequest.sampleId)
				MeasurementRow("Label") = StancodeData.SubmitSampleRequest.label
				MeasurementRow("Sequence") = MeaSeq
				MeasurementRow("Parameter") = Measurement.parameter
				MeasurementRow("Unit") = Measurement.unit
				MeasurementRow("Method") = Measurement.method
				MeasurementRow("Accredited") = Measurement.accredited
				MeasurementRow("Time") = Measurement.time
				MeasurementRow("Attribute") = Measurement.attribute
				' Attribute 1 becomes "<" and attribute 2 becomes ">". Attribute 0, or any other
				' value, leaves AttributeStrg null, while the numeric Attribute column is always
				' copied.
				If Measurement.attribute = 0 Then
				ElseIf Measurement.attribute = 1 Then
					MeasurementRow("AttributeStrg") = "<"
				ElseIf Measurement.attribute = 2 Then
					MeasurementRow("AttributeStrg") = ">"
				End If
				MeasurementRow("Value") = Measurement.value
				MeasurementRow("Performer") = Measurement.performer
				MeasurementTable.Rows.Add(MeasurementRow)
			Next

			If Not IsNothing(StancodeData.SubmitLaboratoryTestRequest) Then
				' Analysis numbering continues after the measurements, so sequences are unique
				' across both tables for one sample. With 3 measurements, the first analysis gets
				' Sequence 4.
				Dim AnaSeq As Integer = MeaSeq
				For Each Analysis As Analysis In StancodeData.SubmitLaboratoryTestRequest.analyses
					AnaSeq = AnaSeq + 1
					Dim AnalysisRow As DataRow = AnalysisTable.NewRow
					AnalysisRow("SampleId") = Guid.Parse(StancodeData.SubmitSampleRequest.sampleId)
					AnalysisRow("Label") = StancodeData.SubmitSampleRequest.label
					AnalysisRow("Sequence") = AnaSeq
					AnalysisRow("Parameter") = Analysis.parameter
					AnalysisRow("Fraction") = Analysis.fraction
					AnalysisRow("Unit") = Analysis.unit
					AnalysisRow("Method") = Analysis.method
					AnalysisRow("Attribute") = Analysis.attribute
					If Analysis.attribute = 0 Then
					ElseIf Analysis.attribute = 1 Then
						AnalysisRow("AttributeStrg") = "<"
					ElseIf Analysis.attribute = 2 Then
						AnalysisRow("AttributeStrg") = ">"
					End If
					AnalysisRow("Value") = Analysis.value
					AnalysisRow("Laboratory") = Analysis.laboratory
					AnalysisRow("Time") = Analysis.time
					AnalysisRow("Accredited") = Analysis.accredited
					AnalysisRow("DetectionLimit") = Analysis.detectionLimit
					AnalysisRow("RelativeUncertainty") = Analysis.relativeUncertainty
					AnalysisRow("AbsoluteUncertainty") = Analysis.absoluteUncertainty
					AnalysisTable.Rows.Add(AnalysisRow)
				Next
			End If

		Catch ex As Exception
			' The error is shown to the user and not rethrown, so the caller cannot tell from the
			' constructor alone that the import failed.
			MsgBox(ex.ToString)
		Finally
			SR.Close()
		End Try
	End Sub

	''' <summary>
	''' Decodes the base64 appendix to bytes and reads them as UTF-8 text. Input that is not valid
	''' base64 throws FormatException, which inside the constructor lands in its Catch.
	''' </summary>
	Public Function ConvertFromBase64String(base64 As String)
		Dim bytes As Byte() = Convert.FromBase64String(base64)
		Return System.Text.Encoding.UTF8.GetString(bytes)
	End Function

	''' <summary>
	''' One laboratory analysis result from the JSON "analyses" array, mapped column for column into
	''' an Analyses row. Attribute 1 or 2 is additionally rendered as "&lt;" or "&gt;".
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
		Public Property relativeUncertainty As Double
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
	''' One field measurement from the JSON "measurements" array, mapped column for column into a
	''' Measurements row.
	''' </summary>
	Public Class Measurement
		Public Property parameter As Integer
		Public Property unit As Integer
		Public Property method As Integer
		Public Property attribute As Integer
		Public Property accredited As Boolean
		Public Property time As Date
		Public Property value As Double
		Public Property performer As String
	End Class

	Public Class Observation
		Public Property parameter As Integer
		Public Property stancodeList As Integer
		Public Property stancode As Integer
		Public Property performer As String
	End Class

	''' <summary>
	''' Root object of the JSON file. SubmitSampleRequest is read without a null check, so a file
	''' lacking it fails in the Catch. SubmitLaboratoryTestRequest is checked and may be absent.
	''' </summary>
	Public Class StancodeData
		Public Property SubmitSampleRequest As SubmitSampleRequest
		Public Property SubmitLaboratoryTestRequest As SubmitLaboratoryTestRequest
	End Class

	Public Class Sampler
		Public Property company As String
		Public Property person As String
	End Class

	''' <summary>
	''' Sampler details and the sampling time span. The remarks string may carry the "#SC1098:" tag
	''' from which Scope is parsed.
	''' </summary>
	Public Class Sampling
		Public Property sampler As Sampler
		Public Property method As Integer
		Public Property equipment As Integer
		Public Property remarks As String
		Public Property samplingStarted As Date
		Public Property samplingEnded As Date
	End Class

	''' <summary>
	''' Optional laboratory part of the submission. Its text fields are trimmed when copied, and its
	''' appendix is base64 text decoded to a UTF-8 string.
	''' </summary>
	Public Class SubmitLaboratoryTestRequest
		Public Property reference As String
		Public Property applicant As Applicant
		Public Property laboratory As Laboratory
		Public Property registered As Date
		Public Property finished As Date
		Public Property storageTemperature As Double
		Public Property remarks As String
		Public Property analyses As List(Of Analysis)
		Public Property appendix As String
	End Class

	''' <summary>
	''' Core sample data. The sampleId must parse as a GUID, and observationFacilityId is either a
	''' semicolon-separated project, point, intake and depths string or a bare point number,
	''' optionally with "-intake".
	''' </summary>
	Public Class SubmitSampleRequest
		Public Property sampleId As String
		Public Property observationFacilityId As String
		Public Property location As String
		Public Property purpose As Integer
		Public Property type As Integer
		Public Property matrix As Integer
		Public Property label As String
		Public Property sampling As Sampling
		Public Property measurements As List(Of Measurement)
		Public Property observations As List(Of Observation)
	End Class

End Class
