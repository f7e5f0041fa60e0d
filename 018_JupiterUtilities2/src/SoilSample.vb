' Wraps one soil sample held by a remote boring web service that exists as two parallel generated
' client families, a test one and a production one, chosen per instance by UseTestServices. The
' constructor loads the sample when it gets a non-empty project and a positive id, and records in
' Exist whether that load succeeded; Save then creates the sample when Exist is False and updates
' it otherwise, while SampleFinished and SampleApproval send status calls for the current project
' and id. Content is always kept in the production shape, so the test path converts it by
' reflection on the way in and on the way out. Each service call creates its client on first use
' and reuses it afterwards, and every public call reports failure through a False result plus
' ErrMessage text instead of throwing. Option Compare Text makes every string comparison here
' case-insensitive, including the property-name matching in the converters.
Option Compare Text

Imports System.Reflection


Public Class SoilSample
	''' <summary>
	''' Project key sent with every read, create, finish and approval request; an empty value stops
	''' the constructor from loading.
	''' </summary>
	Public Project As String
	''' <summary>
	''' Only values above zero trigger a load; a successful create in Save or CreateTESTSample
	''' overwrites it with the id the service returns.
	''' </summary>
	Public SampleId As Integer
	''' <summary>
	''' Always the production structure type, even when the test service is used, so the test read
	''' converts into it and the test Save converts out of it. A successful load replaces this
	''' instance entirely.
	''' </summary>
	Public Content As New BBoringProd20.soilSampleContentStruktur
	Public StanLab As StanLab
	''' <summary>
	''' True only when the constructor's load succeeded. Save reads it to choose between create
	''' (False) and update (True).
	''' </summary>
	Public Exist As Boolean
	''' <summary>
	''' Selects the test client family and the conversion step in every service method; False means
	''' production.
	''' </summary>
	Public UseTestServices As Boolean

	''' <summary>
	''' Leaves every field at its default, so Exist is False and a later Save would create a new
	''' sample rather than update one.
	''' </summary>
	Sub New()
	End Sub

	''' <summary>
	''' Any exception inside this constructor is swallowed, so a caller can only tell a failed load
	''' from Exist staying False.
	''' </summary>
	Sub New(ByVal Project As String, ByVal SampleId As Integer, ByVal UseTest As Boolean)
		Try
			Dim ErrMessage As String = ""
			Me.Project = Project
			Me.SampleId = SampleId
			Me.UseTestServices = UseTest
			' Under VB string rules a Nothing project compares equal to "", so both empty and
			' Nothing skip the load and Exist stays False.
			If Me.Project <> "" AndAlso Me.SampleId > 0 Then
				Me.Exist = Load(ErrMessage)
			End If
			' The content may lack an identifier when no load happened or the loaded structure had
			' none; creating one here lets the project be set below without a null reference.
			If IsNothing(Content.SampleIdentifierStruktur) Then
				Content.SampleIdentifierStruktur = New BBoringProd20.sampleIdentifierStruktur
			End If
			' Runs after a successful load too, so the project passed in overwrites whatever
			' project the service returned.
			Content.SampleIdentifierStruktur.project = Project
		Catch ex As Exception

		End Try
	End Sub

	''' <summary>
	''' Thin wrapper over LoadContent that shows the error text in a message box on failure; the
	''' ByRef message is also left filled for the caller.
	''' </summary>
	Private Function Load(ByRef ErrMessage As String) As Boolean
		Load = False
		Try
			If Me.LoadContent(ErrMessage) = False Then
				MsgBox(ErrMessage)
				Return False
			End If
			Return True
		Catch ex As Exception
			ErrMessage = ex.ToString
			Return False
		End Try
	End Function


	''' <summary>
	''' Reads the sample by project and id from the chosen service and stores the result in Content.
	''' Returns False without calling anything when the key is incomplete, when the client cannot be
	''' created, when the receipt code is non-zero, or when conversion fails.
	''' </summary>
	Private Function LoadContent(ByRef ErrMessage As String) As Boolean
		LoadContent = False
		Try
			' Repeats the constructor's guard so the method stays correct if it is called from
			' elsewhere.
			If Project = "" OrElse SampleId <= 0 Then
				Return False
			End If

			If Me.UseTestServices = True Then
				' The client is created only once and then reused by every method of this class;
				' if creation fails the factory's ErrMessage is passed back unchanged.
				If BBServiceTest Is Nothing Then
					BBServiceTest = GetBBoringServiceTest20(Username, Password, ErrMessage)
					If BBServiceTest Is Nothing Then
						Return False
					End If
				End If
				Dim sampleIdent As New BBoringTest20.sampleIdentifierStruktur
				sampleIdent.project = Me.Project
				sampleIdent.sampleId = Me.SampleId
				' The Specified flag must accompany the id, otherwise the serializer would leave
				' sampleId out of the request.
				sampleIdent.sampleIdSpecified = True
				Dim req As New BBoringTest20.soilSampleReadStruktur
				req.sampleIdentifierStruktur = sampleIdent
				Dim res As New BBoringTest20.SoilSampleReadResponse1

				res = BBServiceTest.SoilSampleRead(New BBoringTest20.SoilSampleReadRequest(req))
				' A non-zero resultCode is the service's failure signal and resultDetail carries
				' its text; a missing return or receipt raises a NullReferenceException, which the
				' catch turns into ErrMessage.
				If res.return.receiptStruktur.resultCode <> 0 Then
					ErrMessage = res.return.receiptStruktur.resultDetail
					Return False
				End If

				Dim TestContent As BBoringTest20.soilSampleContentStruktur = res.return.soilSampleContentStruktur
				' Content is passed ByRef, so it is replaced only when the conversion succeeds; on
				' failure the previous Content is kept.
				Dim rtn As Boolean = ConvertsoilSampleContentTestToProd(TestContent, Content, ErrMessage)
				If rtn = False Then
					Return False
				End If
			Else
				If BBServiceProd Is Nothing Then
					BBServiceProd = GetBBoringServiceProd20(Username, Password, ErrMessage)
					If BBServiceProd Is Nothing Then
						Return False
					End If
				End If
				Dim sampleIdent As New BBoringProd20.sampleIdentifierStruktur
				sampleIdent.project = Me.Project
				sampleIdent.sampleId = Me.SampleId
				sampleIdent.sampleIdSpecified = True
				Dim req As New BBoringProd20.soilSampleReadStruktur
				req.sampleIdentifierStruktur = sampleIdent
				Dim res As New BBoringProd20.SoilSampleReadResponse1

				res = BBServiceProd.SoilSampleRead(New BBoringProd20.SoilSampleReadRequest(req))
				If res.return.receiptStruktur.resultCode <> 0 Then
					ErrMessage = res.return.receiptStruktur.resultDetail
					Return False
				End If

				' The production response already has the field's type, so it is stored directly
				' without conversion.
				Content = res.return.soilSampleContentStruktur
			End If
			LoadContent = True
		Catch ex As Exception
			ErrMessage = ex.ToString
			Return False
		End Try
	End Function

	''' <summary>
	''' Sends Content to the service, creating the sample when Exist is False and updating it
	''' otherwise. On a test service the content is first converted to the test shape; on production
	''' the field is sent as it is.
	''' </summary>
	Public Function Save(ByRef ErrMessage As String) As Boolean
		Save = False
		Try
			If Me.UseTestServices = True Then
				If BBServiceTest Is Nothing Then
					BBServiceTest = GetBBoringServiceTest20(Username, Password, ErrMessage)
					If BBServiceTest Is Nothing Then
						Return False
					End If
				End If
				' This local deliberately shadows the field: from here on Content means the
				' test-shaped copy and Me.Content the production-shaped field.
				Dim Content As BBoringTest20.soilSampleContentStruktur = Nothing
				' A failed conversion stops the save before any request is sent, leaving the
				' ErrMessage set by the converter.
				Dim rtn As Boolean = ConvertsoilSampleContentProdToTest(Me.Content, Content, ErrMessage)
				If rtn = False Then
					Return False
				End If

				If Me.Exist = False Then
					Dim f As New BBoringTest20.soilSampleCreateStruktur
					f.soilSampleContentStruktur = Content
					Dim CreateRes As BBoringTest20.SoilSampleCreateResponse1 = BBServiceTest.SoilSampleCreate(New BBoringTest20.SoilSampleCreateRequest(f))
					If CreateRes.return.receiptStruktur.resultCode = 0 Then
						' The created sample's id comes from the response, so after a create this
						' instance points at the new sample. Exist is not changed here.
						Me.SampleId = CreateRes.return.soilSampleReadStruktur.sampleIdentifierStruktur.sampleId
						Return True
					End If
					ErrMessage = CreateRes.return.receiptStruktur.resultDetail
					Return False
				End If

				' Update path: the identifier inside the converted content tells the service which
				' sample to change.
				Dim l As New BBoringTest20.soilSampleUpdateStruktur
				l.soilSampleContentStruktur = Content
				Dim UpdateRes As BBoringTest20.SoilSampleUpdateResponse1 = BBServiceTest.SoilSampleUpdate(New BBoringTest20.SoilSampleUpdateRequest(l))
				If UpdateRes.return.receiptStruktur.resultCode = 0 Then
					Return True
				End If
				ErrMessage = UpdateRes.return.receiptStruktur.resultDetail
				Return False
			End If

			' Production path; it is reached only when UseTestServices is False because the test
			' branch returns in every case.
			If BBServiceProd Is Nothing Then
				BBServiceProd = GetBBoringServiceProd20(Username, Password, ErrMessage)
				If BBServiceProd Is Nothing Then
					Return False
				End If
			End If


			If Me.Exist = False Then
				Dim f As New BBoringProd20.soilSampleCreateStruktur
				' Production sends the field itself, with no copy or conversion.
				f.soilSampleContentStruktur = Me.Content
				Dim CreateRes As BBoringProd20.SoilSampleCreateResponse1 = BBServiceProd.SoilSampleCreate(New BBoringProd20.SoilSampleCreateRequest(f))
				If CreateRes.return.receiptStruktur.resultCode = 0 Then
					Me.SampleId = CreateRes.return.soilSampleReadStruktur.sampleIdentifierStruktur.sampleId
					Return True
				End If
				ErrMessage = CreateRes.return.receiptStruktur.resultDetail
				Return False
			End If

			Dim l2 As New BBoringProd20.soilSampleUpdateStruktur
			l2.soilSampleContentStruktur = Me.Content
			Dim UpdateRes2 As BBoringProd20.SoilSampleUpdateResponse1 = BBServiceProd.SoilSampleUpdate(New BBoringProd20.SoilSampleUpdateRequest(l2))
			If UpdateRes2.return.receiptStruktur.resultCode = 0 Then
				Return True
			End If
			ErrMessage = UpdateRes2.return.receiptStruktur.resultDetail
			Return False
		Catch ex As Exception
			ErrMessage = ex.ToString
			Return False
		End Try
	End Function

	''' <summary>
	''' Asks the service to mark the sample finished, or only to check that it could be, when
	''' CheckOnly is True. ErrMessage is cleared first so a stale message never accompanies a True
	''' result.
	''' </summary>
	Public Function SampleFinished(ByVal CheckOnly As Boolean, ByRef ErrMessage As String) As Boolean
		SampleFinished = False
		Try
			ErrMessage = ""

			If Me.UseTestServices = True Then
				If BBServiceTest Is Nothing Then
					BBServiceTest = GetBBoringServiceTest20(Username, Password, ErrMessage)
					If BBServiceTest Is Nothing Then
						Return False
					End If
				End If

				Dim f As New BBoringTest20.sampleFinishedStruktur
				f.checkOnly = CheckOnly
				' The test branch takes the project from the content identifier, while the
				' production branch uses the Project field; the two match right after construction
				' but can differ if Content is changed later. A missing identifier throws and ends
				' in the catch.
				f.project = Content.SampleIdentifierStruktur.project
				f.sampleId = SampleId

				Dim res As BBoringTest20.SampleFinishedResponse1

				res = BBServiceTest.SampleFinished(New BBoringTest20.SampleFinishedRequest(f))
				If res.return.receiptStruktur.resultCode = 0 Then
					Return True
				End If

				ErrMessage = res.return.receiptStruktur.resultDetail
				Return False
			End If


			If BBServiceProd Is Nothing Then
				BBServiceProd = GetBBoringServiceProd20(Username, Password, ErrMessage)
				If BBServiceProd Is Nothing Then
					Return False
				End If
			End If

			Dim f2 As New BBoringProd20.sampleFinishedStruktur
			f2.checkOnly = CheckOnly
			f2.project = Project
			f2.sampleId = SampleId

			Dim res2 As BBoringProd20.SampleFinishedResponse1

			res2 = BBServiceProd.SampleFinished(New BBoringProd20.SampleFinishedRequest(f2))
			If res2.return.receiptStruktur.resultCode = 0 Then
				Return True
			End If

			ErrMessage = res2.return.receiptStruktur.resultDetail
			Return False
		Catch ex As Exception
			' The function value was set to False at entry, so an exception still returns False
			' here even without an explicit Return.
			ErrMessage = ex.ToString
		End Try
	End Function

	''' <summary>
	''' Sends an approval or rejection with a free-text remark for the current project and id, using
	''' the same lazy client creation and receipt check as the other service calls.
	''' </summary>
	Public Function SampleApproval(ByVal Approve As Boolean, ByVal Remark As String, ByRef ErrMessage As String) As Boolean
		SampleApproval = False
		Try
			If Me.UseTestServices = True Then
				If BBServiceTest Is Nothing Then
					BBServiceTest = GetBBoringServiceTest20(Username, Password, ErrMessage)
					If BBServiceTest Is Nothing Then
						Return False
					End If
				End If
				Dim Reque As New BBoringTest20.sampleApprovalStruktur
				Reque.project = Me.Project
				Reque.sampleId = Me.SampleId
				Reque.remark = Remark
				Reque.approve = Approve
				Dim Respn As BBoringTest20.SampleApprovalResponse1 = BBServiceTest.SampleApproval(New BBoringTest20.SampleApprovalRequest(Reque))
				If Respn.return.receiptStruktur.resultCode = 0 Then
					Return True
				End If
				ErrMessage = Respn.return.receiptStruktur.resultDetail
				Return False
			End If

			If BBServiceProd Is Nothing Then
				BBServiceProd = GetBBoringServiceProd20(Username, Password, ErrMessage)
				If BBServiceProd Is Nothing Then
					Return False
				End If
			End If

			Dim Reque2 As New BBoringProd20.sampleApprovalStruktur
			Reque2.project = Me.Project
			Reque2.sampleId = Me.SampleId
			Reque2.remark = Remark
			Reque2.approve = Approve
			Dim Respn2 As BBoringProd20.SampleApprovalResponse1 = BBServiceProd.SampleApproval(New BBoringProd20.SampleApprovalRequest(Reque2))
			If Respn2.return.receiptStruktur.resultCode = 0 Then
				Return True
			End If
			ErrMessage = Respn2.return.receiptStruktur.resultDetail
			Return False

		Catch ex As Exception
			ErrMessage = ex.ToString
			Return False
		End Try
	End Function

	''' <summary>
	''' Builds a fixed test sample under the given sample site and creates it on the test service,
	''' storing the returned id in SampleId. When UseTestServices is False nothing is sent and the
	''' function still returns True.
	''' </summary>
	Public Function CreateTESTSample(ByVal SampleSiteId As Integer, ByRef ErrMessage As String) As Boolean
		CreateTESTSample = False
		Try
			If Me.UseTestServices = True Then
				If BBServiceTest Is Nothing Then
					BBServiceTest = GetBBoringServiceTest20(Username, Password, ErrMessage)
					If BBServiceTest Is Nothing Then
						Return False
					End If
				End If

				' A local content object built from scratch; unlike Save, Me.Content is neither
				' read nor changed.
				Dim Content As New BBoringTest20.soilSampleContentStruktur
				Dim SampleIdent As New BBoringTest20.sampleIdentifierStruktur
				' Only the project is set; the service assigns the id, which is read back from the
				' create response below.
				SampleIdent.project = Project
				Dim SampleSiteId1 As New BBoringTest20.sampleSiteIdentifierStruktur
				SampleSiteId1.sampleSiteId = SampleSiteId
				SampleSiteId1.measuringSiteType = 1
				SampleSiteId1.measuringSiteTypeSpecified = True
				SampleSiteId1.sampleBottom = 2
				SampleSiteId1.sampleBottomSpecified = True
				SampleSiteId1.sampleTop = 3
				SampleSiteId1.sampleTopSpecified = True
				Dim SampleStruktur As New BBoringTest20.sampleStruktur
				SampleStruktur.client = 9
				SampleStruktur.clientSpecified = True
				SampleStruktur.clientName = "Hanne"
				SampleStruktur.laboratory = 1
				SampleStruktur.laboratoryReceivedDate = "18-01-2014"
				SampleStruktur.laboratoryReceivedDateSpecified = True
				SampleStruktur.referenceNo = "67257/13"
				SampleStruktur.remark = "Laboratoriet vurderert eller varmebehandlet m.m."
				SampleStruktur.resampleStatus = "0"
				SampleStruktur.resampleStatusSpecified = True
				SampleStruktur.sampleDate = "11-02-2016"
				SampleStruktur.sampleLocality = "Et sted"
				SampleStruktur.sampledBy = "Morten"
				' A one-element array: VB's upper bound 0 gives exactly one slot, and it is filled
				' on the next line.
				Dim SupplRemark(0) As BBoringTest20.supplRemarksStruktur
				SupplRemark(0) = New BBoringTest20.supplRemarksStruktur
				SupplRemark(0).remarkId = 1
				SupplRemark(0).remark = "min bemærkning"
				SupplRemark(0).remarkType = 1
				SampleStruktur.supplRemarks = SupplRemark
				Dim SoilSampleStruktur As New BBoringTest20.soilSampleStruktur
				SoilSampleStruktur.odeur = 20
				SoilSampleStruktur.odeurSpecified = True

				Content.SampleIdentifierStruktur = SampleIdent
				Content.SampleSiteIdentifierStruktur = SampleSiteId1
				Content.SampleStruktur = SampleStruktur
				Content.SoilSampleStruktur = SoilSampleStruktur

				Dim f As New BBoringTest20.soilSampleCreateStruktur
				f.soilSampleContentStruktur = Content
				Dim CreateRes As BBoringTest20.SoilSampleCreateResponse1 = BBServiceTest.SoilSampleCreate(New BBoringTest20.SoilSampleCreateRequest(f))
				If CreateRes.return.receiptStruktur.resultCode = 0 Then
					Me.SampleId = CreateRes.return.soilSampleReadStruktur.sampleIdentifierStruktur.sampleId
					Return True
				End If
				ErrMessage = CreateRes.return.receiptStruktur.resultDetail
				Return False
			End If
			' Reached only when the test service is not selected, so True here means that nothing
			' was done.
			Return True

		Catch ex As Exception
			' This method reports ex.Message, whereas the service methods above report ex.ToString
			' with the stack trace.
			ErrMessage = ex.Message
			Return False
		End Try
	End Function

	''' <summary>
	''' Copies a test content structure into a new production one by matching public property names
	''' through reflection. Properties are skipped when the source value is Nothing or the target is
	''' read-only; known nested structures are rebuilt in the production types; AnalysisStruktur is
	''' the only array allowed at the top level. ToStructure is assigned only on success, so a
	''' caller's variable is left untouched on failure.
	''' </summary>
	Function ConvertsoilSampleContentTestToProd(ByVal FromStructure As BBoringTest20.soilSampleContentStruktur,
												ByRef ToStructure As BBoringProd20.soilSampleContentStruktur,
												ByRef ErrMessage As String) As Boolean

		ConvertsoilSampleContentTestToProd = False
		Try
			Dim nuStructure As New BBoringProd20.soilSampleContentStruktur
			'get a types of the structures
			Dim nuStructureType As Type = nuStructure.GetType()
			' get all the properties
			Dim nuStructurePropertieInfo As PropertyInfo() = nuStructureType.GetProperties()
			Dim sourceType As Type = FromStructure.GetType()
			' get all the properties
			Dim sourcePropertieInfo As PropertyInfo() = sourceType.GetProperties()

			' The outer loop walks target properties and the inner one looks for the source
			' property of the same name; with Option Compare Text, names such as project and
			' Project would match.
			For Each structurePropertie As PropertyInfo In nuStructurePropertieInfo
				For Each sourcePropertie As PropertyInfo In sourcePropertieInfo
					If structurePropertie.Name = sourcePropertie.Name Then
						' Nothing is checked before the write-check, so a Nothing source value
						' leaves the target at its default and the search simply goes on.
						If Not sourcePropertie.GetValue(FromStructure, Nothing) Is Nothing Then
							If structurePropertie.CanWrite Then
								If sourcePropertie.PropertyType.IsArray Then
									Select Case sourcePropertie.Name
										Case "AnalysisStruktur"
											' The source-typed array has the same length as the
											' source, so an empty array yields a zero-length
											' result and the loop below never runs.
											Dim tmpAnalysisStruktur = Array.CreateInstance(sourcePropertie.PropertyType.GetElementType, FromStructure.AnalysisStruktur.Length)
											Dim tmpStructure(0 To FromStructure.AnalysisStruktur.Length - 1) As BBoringProd20.analysisStruktur

											For i As Integer = 0 To tmpAnalysisStruktur.Length - 1
												' Indexes the value returned by GetValue through
												' late binding, which requires Option Strict to be
												' off.
												tmpAnalysisStruktur(i) = sourcePropertie.GetValue(FromStructure, Nothing)(i)
												tmpStructure(i) = New BBoringProd20.analysisStruktur
												Dim tmpAnalysisStruktur_Type As Type = tmpAnalysisStruktur(i).GetType()
												Dim tmpAnalysisStruktur_PIs As PropertyInfo() = tmpAnalysisStruktur_Type.GetProperties()
												Dim AnalysisStruktur_Type As Type = tmpStructure(i).GetType()
												Dim AnalysisStruktur_PropertieInfo As PropertyInfo() = AnalysisStruktur_Type.GetProperties()
												For Each tmpAnalysisStruktur_PI As PropertyInfo In tmpAnalysisStruktur_PIs
													For Each AnalysisStruktur_PI As PropertyInfo In AnalysisStruktur_PropertieInfo
														' Each element is a shallow copy: values of matching
														' names are assigned as they are, so a property
														' whose type differs between the two families makes
														' SetValue throw and the whole conversion fails.
														If tmpAnalysisStruktur_PI.Name = AnalysisStruktur_PI.Name Then
															AnalysisStruktur_PI.SetValue(tmpStructure(i), tmpAnalysisStruktur_PI.GetValue(tmpAnalysisStruktur(i), Nothing), Nothing)
															Exit For
														End If
													Next
												Next
											Next
											structurePropertie.SetValue(nuStructure, tmpStructure, Nothing)
										Case Else
											' Any other array property aborts the conversion with
											' this message, because only analysis arrays know how
											' to be rebuilt.
											ErrMessage = "Ugyldigt array i soilSampleeContentStruktur: " & structurePropertie.Name
											Return False
									End Select
								Else
									' Non-array properties: the named nested structures are
									' rebuilt in the target namespace, since the test and
									' production types cannot be assigned to each other;
									' everything else falls to Case Else.
									Select Case sourcePropertie.Name
										Case "SoilSampleStruktur"
											Dim tmpStructure As BBoringTest20.soilSampleStruktur = sourcePropertie.GetValue(FromStructure, Nothing)
											Dim tmpNUStructure As New BBoringProd20.soilSampleStruktur
											Dim tmp_Type As Type = tmpStructure.GetType()
											Dim tmp_Properties As PropertyInfo() = tmp_Type.GetProperties()
											Dim tmpNU_Type As Type = tmpNUStructure.GetType()
											Dim tmpNU_Properties As PropertyInfo() = tmpNU_Type.GetProperties()
											For Each tmp_Property As PropertyInfo In tmp_Properties
												For Each tmpNU_Property As PropertyInfo In tmpNU_Properties
													If tmp_Property.Name = tmpNU_Property.Name Then
														tmpNU_Property.SetValue(tmpNUStructure, tmp_Property.GetValue(tmpStructure, Nothing), Nothing)
														Exit For
													End If
												Next
											Next
											structurePropertie.SetValue(nuStructure, tmpNUStructure, Nothing)
										Case "BoreholeIdentifierStruktur"
											Dim tmpStructure As BBoringTest20.boreholeIdentifierStruktur = sourcePropertie.GetValue(FromStructure, Nothing)
											Dim tmpNUStructure As New BBoringProd20.boreholeIdentifierStruktur
											Dim tmp_Type As Type = tmpStructure.GetType()
											Dim tmp_Properties As PropertyInfo() = tmp_Type.GetProperties()
											Dim tmpNU_Type As Type = tmpNUStructure.GetType()
											Dim tmpNU_Properties As PropertyInfo() = tmpNU_Type.GetProperties()
											For Each tmp_Property As PropertyInfo In tmp_Properties
												For Each tmpNU_Property As PropertyInfo In tmpNU_Properties
													If tmp_Property.Name = tmpNU_Property.Name Then
														tmpNU_Property.SetValue(tmpNUStructure, tmp_Property.GetValue(tmpStructure, Nothing), Nothing)
														Exit For
													End If
												Next
											Next
											structurePropertie.SetValue(nuStructure, tmpNUStructure, Nothing)
										Case "PlantIdentifierStruktur"
											Dim tmpStructure As BBoringTest20.boreholeIdentifierStruktur = sourcePropertie.GetValue(FromStructure, Nothing)
											Dim tmpNUStructure As New BBoringProd20.boreholeIdentifierStruktur
											Dim tmp_Type As Type = tmpStructure.GetType()
											Dim tmp_Properties As PropertyInfo() = tmp_Type.GetProperties()
											Dim tmpNU_Type As Type = tmpNUStructure.GetType()
											Dim tmpNU_Properties As PropertyInfo() = tmpNU_Type.GetProperties()
											For Each tmp_Property As PropertyInfo In tmp_Properties
												For Each tmpNU_Property As PropertyInfo In tmpNU_Properties
													If tmp_Property.Name = tmpNU_Property.Name Then
														tmpNU_Property.SetValue(tmpNUStructure, tmp_Property.GetValue(tmpStructure, Nothing), Nothing)
														Exit For
													End If
												Next
											Next
											structurePropertie.SetValue(nuStructure, tmpNUStructure, Nothing)
										Case "SampleIdentifierStruktur"
											Dim tmpStructure As BBoringTest20.sampleIdentifierStruktur = sourcePropertie.GetValue(FromStructure, Nothing)
											Dim tmpNUStructure As New BBoringProd20.sampleIdentifierStruktur
											Dim tmp_Type As Type = tmpStructure.GetType()
											Dim tmp_Properties As PropertyInfo() = tmp_Type.GetProperties()
											Dim tmpNU_Type As Type = tmpNUStructure.GetType()
											Dim tmpNU_Properties As PropertyInfo() = tmpNU_Type.GetProperties()
											For Each tmp_Property As PropertyInfo In tmp_Properties
												For Each tmpNU_Property As PropertyInfo In tmpNU_Properties
													If tmp_Property.Name = tmpNU_Property.Name Then
														tmpNU_Property.SetValue(tmpNUStructure, tmp_Property.GetValue(tmpStructure, Nothing), Nothing)
														Exit For
													End If
												Next
											Next
											structurePropertie.SetValue(nuStructure, tmpNUStructure, Nothing)
										Case "SampleSiteIdentifierStruktur"
											Dim tmpStructure As BBoringTest20.sampleSiteIdentifierStruktur = sourcePropertie.GetValue(FromStructure, Nothing)
											Dim tmpNUStructure As New BBoringProd20.sampleSiteIdentifierStruktur
											Dim tmp_Type As Type = tmpStructure.GetType()
											Dim tmp_Properties As PropertyInfo() = tmp_Type.GetProperties()
											Dim tmpNU_Type As Type = tmpNUStructure.GetType()
											Dim tmpNU_Properties As PropertyInfo() = tmpNU_Type.GetProperties()
											For Each tmp_Property As PropertyInfo In tmp_Properties
												For Each tmpNU_Property As PropertyInfo In tmpNU_Properties
													If tmp_Property.Name = tmpNU_Property.Name Then

														' Only this structure, and only in this direction,
														' narrows a Double to Int32. CInt rounds half to
														' even, so 2.5 becomes 2 and 3.5 becomes 4, and a
														' value beyond the Int32 range throws an
														' OverflowException, which fails the conversion.
														If tmp_Property.PropertyType.Name = "Double" AndAlso tmpNU_Property.PropertyType.Name = "Int32" Then
															tmpNU_Property.SetValue(tmpNUStructure, CInt(tmp_Property.GetValue(tmpStructure, Nothing)), Nothing)
														Else
															tmpNU_Property.SetValue(tmpNUStructure, tmp_Property.GetValue(tmpStructure, Nothing), Nothing)
														End If
														Exit For
													End If
												Next
											Next
											structurePropertie.SetValue(nuStructure, tmpNUStructure, Nothing)
										Case "SampleStruktur"
											Dim tmpStructure As BBoringTest20.sampleStruktur = sourcePropertie.GetValue(FromStructure, Nothing)
											Dim tmpNUStructure As New BBoringProd20.sampleStruktur
											Dim tmp_Type As Type = tmpStructure.GetType()
											Dim tmp_Properties As PropertyInfo() = tmp_Type.GetProperties()
											Dim tmpNU_Type As Type = tmpNUStructure.GetType()
											Dim tmpNU_Properties As PropertyInfo() = tmpNU_Type.GetProperties()
											For Each tmp_Property As PropertyInfo In tmp_Properties
												For Each tmpNU_Property As PropertyInfo In tmpNU_Properties
													If tmp_Property.Name = tmpNU_Property.Name Then
														' Reads from FromStructure.SampleStruktur, the same
														' object as tmpStructure, so Nothing values inside
														' the sample structure are skipped as well.
														If Not tmp_Property.GetValue(FromStructure.SampleStruktur, Nothing) Is Nothing Then
															If tmp_Property.PropertyType.IsArray Then
																Select Case tmp_Property.Name
																	Case "supplRemarks"
																		' supplRemarks is the only array allowed inside the
																		' sample structure; each remark is rebuilt as a
																		' production remark by copying matching property
																		' names.
																		Dim tmpSampleSupplRemark = Array.CreateInstance(tmp_Property.PropertyType.GetElementType, FromStructure.SampleStruktur.supplRemarks.Length)
																		Dim tmpNUSupplRemarkStruktur(0 To FromStructure.SampleStruktur.supplRemarks.Length - 1) As BBoringProd20.supplRemarksStruktur

																		For i As Integer = 0 To tmpNUSupplRemarkStruktur.Length - 1
																			tmpSampleSupplRemark(i) = tmp_Property.GetValue(FromStructure.SampleStruktur, Nothing)(i)
																			tmpNUSupplRemarkStruktur(i) = New BBoringProd20.supplRemarksStruktur
																			Dim tmpSampleSupplRemark_Type As Type = tmpSampleSupplRemark(i).GetType()
																			Dim tmpSampleSupplRemark_PIs As PropertyInfo() = tmpSampleSupplRemark_Type.GetProperties()
																			Dim NUSupplRemark_Type As Type = tmpNUSupplRemarkStruktur(i).GetType()
																			Dim NUSupplRemark_PropertieInfo As PropertyInfo() = NUSupplRemark_Type.GetProperties()
																			For Each tmpSampleSupplRemark_PI As PropertyInfo In tmpSampleSupplRemark_PIs
																				For Each NUSupplRemark_PI As PropertyInfo In NUSupplRemark_PropertieInfo
																					If tmpSampleSupplRemark_PI.Name = NUSupplRemark_PI.Name Then
																						NUSupplRemark_PI.SetValue(tmpNUSupplRemarkStruktur(i), tmpSampleSupplRemark_PI.GetValue(tmpSampleSupplRemark(i), Nothing), Nothing)
																						Exit For
																					End If
																				Next
																			Next
																			' Sets the same array reference on every pass, so
																			' after the loop the property holds the complete
																			' converted array.
																			tmpNU_Property.SetValue(tmpNUStructure, tmpNUSupplRemarkStruktur, Nothing)
																		Next
																	Case Else
																		' The message names the outer property, which is
																		' SampleStruktur here, not the offending inner
																		' array.
																		ErrMessage = "Ugyldigt array i soilSampleContentStruktur->SampleStruktur: " & structurePropertie.Name
																		Return False
																End Select
															Else
																tmpNU_Property.SetValue(tmpNUStructure, tmp_Property.GetValue(tmpStructure, Nothing), Nothing)
															End If
															' This Exit For is inside the Nothing check, so a
															' property whose value is Nothing keeps searching
															' the remaining target properties without any
															' effect.
															Exit For
														End If
													End If
												Next
											Next
											structurePropertie.SetValue(nuStructure, tmpNUStructure, Nothing)
										Case Else
											' Used for simple values such as strings and numbers;
											' a type mismatch between the two families makes
											' SetValue throw and ends in the catch.
											structurePropertie.SetValue(nuStructure, sourcePropertie.GetValue(FromStructure, Nothing), Nothing)
									End Select
								End If
								' Ends the search once a writable target has received its value; a
								' Nothing value or read-only target does not reach this point.
								Exit For
							End If
						End If
					End If
				Next
			Next
			ToStructure = nuStructure

			Return True
		Catch ex As Exception
			' The function value is still False from entry, so an exception returns False with
			' only the message text.
			ErrMessage = ex.Message
		End Try
	End Function

	''' <summary>
	''' Mirror of the test-to-production converter, building a new test structure from a production
	''' one with the same name matching, skip rules and array limits. ToStructure is assigned only
	''' on success, which lets Save stop before sending anything when conversion fails.
	''' </summary>
	Function ConvertsoilSampleContentProdToTest(ByVal FromStructure As BBoringProd20.soilSampleContentStruktur,
												ByRef ToStructure As BBoringTest20.soilSampleContentStruktur,
												ByRef ErrMessage As String) As Boolean

		ConvertsoilSampleContentProdToTest = False
		Try
			Dim nuStructure As New BBoringTest20.soilSampleContentStruktur
			'get a types of the structures
			Dim nuStructureType As Type = nuStructure.GetType()
			' get all the properties
			Dim nuStructurePropertieInfo As PropertyInfo() = nuStructureType.GetProperties()
			Dim sourceType As Type = FromStructure.GetType()
			' get all the properties
			Dim sourcePropertieInfo As PropertyInfo() = sourceType.GetProperties()

			' Target properties drive the outer loop, so production properties with no test
			' counterpart are silently dropped.
			For Each structurePropertie As PropertyInfo In nuStructurePropertieInfo
				For Each sourcePropertie As PropertyInfo In sourcePropertieInfo
					If structurePropertie.Name = sourcePropertie.Name Then
						If Not sourcePropertie.GetValue(FromStructure, Nothing) Is Nothing Then
							If structurePropertie.CanWrite Then
								If sourcePropertie.PropertyType.IsArray Then
									Select Case sourcePropertie.Name
										Case "AnalysisStruktur"
											' Same array rebuild as the other direction: the
											' length follows the source and each element is copied
											' property by property into a new test element.
											Dim tmpAnalysisStruktur = Array.CreateInstance(sourcePropertie.PropertyType.GetElementType, FromStructure.AnalysisStruktur.Length)
											Dim tmpStructure(0 To FromStructure.AnalysisStruktur.Length - 1) As BBoringTest20.analysisStruktur

											For i As Integer = 0 To tmpAnalysisStruktur.Length - 1
												tmpAnalysisStruktur(i) = sourcePropertie.GetValue(FromStructure, Nothing)(i)
												tmpStructure(i) = New BBoringTest20.analysisStruktur
												Dim tmpAnalysisStruktur_Type As Type = tmpAnalysisStruktur(i).GetType()
												Dim tmpAnalysisStruktur_PIs As PropertyInfo() = tmpAnalysisStruktur_Type.GetProperties()
												Dim AnalysisStruktur_Type As Type = tmpStructure(i).GetType()
												Dim AnalysisStruktur_PropertieInfo As PropertyInfo() = AnalysisStruktur_Type.GetProperties()
												For Each tmpAnalysisStruktur_PI As PropertyInfo In tmpAnalysisStruktur_PIs
													For Each AnalysisStruktur_PI As PropertyInfo In AnalysisStruktur_PropertieInfo
														If tmpAnalysisStruktur_PI.Name = AnalysisStruktur_PI.Name Then
															AnalysisStruktur_PI.SetValue(tmpStructure(i), tmpAnalysisStruktur_PI.GetValue(tmpAnalysisStruktur(i), Nothing), Nothing)
															Exit For
														End If
													Next
												Next
											Next
											structurePropertie.SetValue(nuStructure, tmpStructure, Nothing)
										Case Else
											' Only analysis arrays are supported at this level;
											' any other array makes the whole save fail with this
											' message.
											ErrMessage = "Ugyldigt array i soilSampleeContentStruktur: " & structurePropertie.Name
											Return False
									End Select
								Else
									' Nested structures are rebuilt as test types; unlike the
									' other direction, the sample-site copy below performs no
									' Double to Int32 narrowing.
									Select Case sourcePropertie.Name
										Case "SoilSampleStruktur"
											Dim tmpStructure As BBoringProd20.soilSampleStruktur = sourcePropertie.GetValue(FromStructure, Nothing)
											Dim tmpNUStructure As New BBoringTest20.soilSampleStruktur
											Dim tmp_Type As Type = tmpStructure.GetType()
											Dim tmp_Properties As PropertyInfo() = tmp_Type.GetProperties()
											Dim tmpNU_Type As Type = tmpNUStructure.GetType()
											Dim tmpNU_Properties As PropertyInfo() = tmpNU_Type.GetProperties()
											For Each tmp_Property As PropertyInfo In tmp_Properties
												For Each tmpNU_Property As PropertyInfo In tmpNU_Properties
													If tmp_Property.Name = tmpNU_Property.Name Then
														tmpNU_Property.SetValue(tmpNUStructure, tmp_Property.GetValue(tmpStructure, Nothing), Nothing)
														Exit For
													End If
												Next
											Next
											structurePropertie.SetValue(nuStructure, tmpNUStructure, Nothing)
										Case "BoreholeIdentifierStruktur"
											Dim tmpStructure As BBoringProd20.boreholeIdentifierStruktur = sourcePropertie.GetValue(FromStructure, Nothing)
											Dim tmpNUStructure As New BBoringTest20.boreholeIdentifierStruktur
											Dim tmp_Type As Type = tmpStructure.GetType()
											Dim tmp_Properties As PropertyInfo() = tmp_Type.GetProperties()
											Dim tmpNU_Type As Type = tmpNUStructure.GetType()
											Dim tmpNU_Properties As PropertyInfo() = tmpNU_Type.GetProperties()
											For Each tmp_Property As PropertyInfo In tmp_Properties
												For Each tmpNU_Property As PropertyInfo In tmpNU_Properties
													If tmp_Property.Name = tmpNU_Property.Name Then
														tmpNU_Property.SetValue(tmpNUStructure, tmp_Property.GetValue(tmpStructure, Nothing), Nothing)
														Exit For
													End If
												Next
											Next
											structurePropertie.SetValue(nuStructure, tmpNUStructure, Nothing)
										Case "PlantIdentifierStruktur"
											Dim tmpStructure As BBoringProd20.boreholeIdentifierStruktur = sourcePropertie.GetValue(FromStructure, Nothing)
											Dim tmpNUStructure As New BBoringTest20.boreholeIdentifierStruktur
											Dim tmp_Type As Type = tmpStructure.GetType()
											Dim tmp_Properties As PropertyInfo() = tmp_Type.GetProperties()
											Dim tmpNU_Type As Type = tmpNUStructure.GetType()
											Dim tmpNU_Properties As PropertyInfo() = tmpNU_Type.GetProperties()
											For Each tmp_Property As PropertyInfo In tmp_Properties
												For Each tmpNU_Property As PropertyInfo In tmpNU_Properties
													If tmp_Property.Name = tmpNU_Property.Name Then
														tmpNU_Property.SetValue(tmpNUStructure, tmp_Property.GetValue(tmpStructure, Nothing), Nothing)
														Exit For
													End If
												Next
											Next
											structurePropertie.SetValue(nuStructure, tmpNUStructure, Nothing)
										Case "SampleIdentifierStruktur"
											Dim tmpStructure As BBoringProd20.sampleIdentifierStruktur = sourcePropertie.GetValue(FromStructure, Nothing)
											Dim tmpNUStructure As New BBoringTest20.sampleIdentifierStruktur
											Dim tmp_Type As Type = tmpStructure.GetType()
											Dim tmp_Properties As PropertyInfo() = tmp_Type.GetProperties()
											Dim tmpNU_Type As Type = tmpNUStructure.GetType()
											Dim tmpNU_Properties As PropertyInfo() = tmpNU_Type.GetProperties()
											For Each tmp_Property As PropertyInfo In tmp_Properties
												For Each tmpNU_Property As PropertyInfo In tmpNU_Properties
													If tmp_Property.Name = tmpNU_Property.Name Then
														tmpNU_Property.SetValue(tmpNUStructure, tmp_Property.GetValue(tmpStructure, Nothing), Nothing)
														Exit For
													End If
												Next
											Next
											structurePropertie.SetValue(nuStructure, tmpNUStructure, Nothing)
										Case "SampleSiteIdentifierStruktur"
											Dim tmpStructure As BBoringProd20.sampleSiteIdentifierStruktur = sourcePropertie.GetValue(FromStructure, Nothing)
											Dim tmpNUStructure As New BBoringTest20.sampleSiteIdentifierStruktur
											Dim tmp_Type As Type = tmpStructure.GetType()
											Dim tmp_Properties As PropertyInfo() = tmp_Type.GetProperties()
											Dim tmpNU_Type As Type = tmpNUStructure.GetType()
											Dim tmpNU_Properties As PropertyInfo() = tmpNU_Type.GetProperties()
											For Each tmp_Property As PropertyInfo In tmp_Properties
												For Each tmpNU_Property As PropertyInfo In tmpNU_Properties
													' Values are assigned directly, so a property whose
													' type differs between the two families throws and
													' aborts the conversion.
													If tmp_Property.Name = tmpNU_Property.Name Then
														tmpNU_Property.SetValue(tmpNUStructure, tmp_Property.GetValue(tmpStructure, Nothing), Nothing)
														Exit For
													End If
												Next
											Next
											structurePropertie.SetValue(nuStructure, tmpNUStructure, Nothing)
										Case "SampleStruktur"
											Dim tmpStructure As BBoringProd20.sampleStruktur = sourcePropertie.GetValue(FromStructure, Nothing)
											Dim tmpNUStructure As New BBoringTest20.sampleStruktur
											Dim tmp_Type As Type = tmpStructure.GetType()
											Dim tmp_Properties As PropertyInfo() = tmp_Type.GetProperties()
											Dim tmpNU_Type As Type = tmpNUStructure.GetType()
											Dim tmpNU_Properties As PropertyInfo() = tmpNU_Type.GetProperties()

											For Each tmp_Property As PropertyInfo In tmp_Properties
												For Each tmpNU_Property As PropertyInfo In tmpNU_Properties
													If tmp_Property.Name = tmpNU_Property.Name Then
														' Inner Nothing values are skipped, leaving the
														' matching test property at its default.
														If Not tmp_Property.GetValue(FromStructure.SampleStruktur, Nothing) Is Nothing Then
															If tmp_Property.PropertyType.IsArray Then
																Select Case tmp_Property.Name
																	Case "supplRemarks"
																		' The remark array is rebuilt with the source's
																		' length and each element is copied into a new test
																		' remark by matching property names.
																		Dim tmpSampleSupplRemark = Array.CreateInstance(tmp_Property.PropertyType.GetElementType, FromStructure.SampleStruktur.supplRemarks.Length)
																		Dim tmpNUSupplRemarkStruktur(0 To FromStructure.SampleStruktur.supplRemarks.Length - 1) As BBoringTest20.supplRemarksStruktur

																		For i As Integer = 0 To tmpNUSupplRemarkStruktur.Length - 1
																			tmpSampleSupplRemark(i) = tmp_Property.GetValue(FromStructure.SampleStruktur, Nothing)(i)
																			tmpNUSupplRemarkStruktur(i) = New BBoringTest20.supplRemarksStruktur
																			Dim tmpSampleSupplRemark_Type As Type = tmpSampleSupplRemark(i).GetType()
																			Dim tmpSampleSupplRemark_PIs As PropertyInfo() = tmpSampleSupplRemark_Type.GetProperties()
																			Dim NUSupplRemark_Type As Type = tmpNUSupplRemarkStruktur(i).GetType()
																			Dim NUSupplRemark_PropertieInfo As PropertyInfo() = NUSupplRemark_Type.GetProperties()
																			For Each tmpSampleSupplRemark_PI As PropertyInfo In tmpSampleSupplRemark_PIs
																				For Each NUSupplRemark_PI As PropertyInfo In NUSupplRemark_PropertieInfo
																					If tmpSampleSupplRemark_PI.Name = NUSupplRemark_PI.Name Then
																						NUSupplRemark_PI.SetValue(tmpNUSupplRemarkStruktur(i), tmpSampleSupplRemark_PI.GetValue(tmpSampleSupplRemark(i), Nothing), Nothing)
																						Exit For
																					End If
																				Next
																			Next
																			tmpNU_Property.SetValue(tmpNUStructure, tmpNUSupplRemarkStruktur, Nothing)
																		Next
																	Case Else
																		ErrMessage = "Ugyldigt array i soilSampleContentStruktur->SampleStruktur: " & structurePropertie.Name
																		Return False
																End Select
															Else
																tmpNU_Property.SetValue(tmpNUStructure, tmp_Property.GetValue(tmpStructure, Nothing), Nothing)
															End If
															Exit For
														End If
													End If
												Next
											Next
											structurePropertie.SetValue(nuStructure, tmpNUStructure, Nothing)
										Case Else
											' Direct assignment for simple values; it relies on
											' both families using the same type for that property.
											structurePropertie.SetValue(nuStructure, sourcePropertie.GetValue(FromStructure, Nothing), Nothing)
									End Select
								End If
								Exit For
							End If
						End If
					End If
				Next
			Next
			' Handed back only after every property was processed without error.
			ToStructure = nuStructure

			Return True
		Catch ex As Exception
			' No explicit Return is needed because the function value was set to False on entry.
			ErrMessage = ex.Message
		End Try
	End Function

End Class
