' Deletes whole localities, boreholes and sample sites through the production Jupiter service,
' uploads and deletes borehole documents there, and runs a locality sample search against the test
' service. Each routine creates a shared service client (BBServiceProd or BBServiceTest) the first
' time it is needed and reuses it on later calls. The document routines also rebuild the client
' when the shared Username and Password no longer match the DB credentials. Borehole and
' sample-site deletion first query the local PCJUPITERXL tables through dbTable to find samples
' and analyses, then make a fixed sequence of service calls that ends with deleting the parent
' record. Every routine returns a Boolean and reports failure text through the ByRef ErrMessage.
' Option Compare Text makes every string comparison in the module ignore letter case, including
' those credential checks.
Option Compare Text

Imports MetaDataUtilities2
Imports DBUtilities
Imports LogUtilities
Imports Utilities
Imports DMP
Imports JupiterUtilities2.BBoringProd20
Imports System.IO

Public Module Misc
'####################################################################################################
'####################################################################################################
	Public Function LoadJSamples(ByVal LocalityId As Integer, ByRef ErrMessage As String, ByVal UseTest As Boolean) As Boolean
		' Runs a sample search for one locality in project "BJORD" on the test service when
		' UseTest is True. It returns False in three cases: the test client cannot be created, the
		' service answers with a nonzero resultCode (ErrMessage then receives resultDetail), or
		' anything throws (ErrMessage then receives the full exception text).
		Try
			' Only Jupiter TEST
			'''''''''''''''''''
			If UseTest Then
				' The test client is built only once, from the shared Username and Password, and
				' later calls reuse it. A Nothing result means creation failed, so the method
				' returns False and ErrMessage keeps whatever the creation call left in it.
				If BBServiceTest Is Nothing Then
					BBServiceTest = DMP.GetBBoringServiceTest20(Username, Password, ErrMessage)
					If BBServiceTest Is Nothing Then
						Return False
					End If
				End If
				Dim SampleSearchByLocalityStruktur1 As New BBoringTest20.sampleSearchByLocalityStruktur
				SampleSearchByLocalityStruktur1.localityId = LocalityId
				' Under the usual .NET XML proxy convention, an optional integer is sent only when
				' its Specified flag is True. Without this line the service would receive no
				' localityId at all.
				SampleSearchByLocalityStruktur1.localityIdSpecified = True
				SampleSearchByLocalityStruktur1.project = "BJORD"
				Dim SampleSearchByLocalityResponse1 As New BBoringTest20.SampleSearchByLocalityResponse
				SampleSearchByLocalityResponse1 = BBServiceTest.SampleSearchByLocality(New BBoringTest20.SampleSearchByLocalityRequest(SampleSearchByLocalityStruktur1))
				' Only resultCode 0 counts as success. Any other code copies the service's
				' resultDetail into ErrMessage unchanged, with no added header.
				If SampleSearchByLocalityResponse1.return.receiptStruktur.resultCode <> 0 Then
					ErrMessage = SampleSearchByLocalityResponse1.return.receiptStruktur.resultDetail
					Return False
				End If


			Else
				' Only Jupiter PROD
				'''''''''''''''''''
			End If

			Return True
		Catch ex As System.Exception
			' ToString gives the exception type, message and stack trace. The document routines
			' further down use only ex.Message.
			ErrMessage = ex.ToString
			Return False
		End Try
	End Function
	'####################################################################################################
	' Whole locality
	'####################################################################################################
	Function JupiterDeleteLocalityX(ByVal DB As DB, ByVal LocalityId As Integer, Optional ByRef ErrMessage As String = "") As Boolean
		' Deletes one locality with a single LocalityDelete call. The client is created from the
		' DB credentials only when none exists yet. An existing BBServiceProd is reused even if DB
		' holds other credentials, and the shared Username and Password are left unchanged.
		' ErrMessage is not cleared on entry, but every failure path overwrites it.
		Try

			If BBServiceProd Is Nothing Then
				BBServiceProd = GetBBoringServiceProd20(DB.dbUsername, DB.dbPassword, ErrMessage)
				If BBServiceProd Is Nothing Then
					Return False
				End If
			End If

			Dim localityDeleteStruktur1 As New localityDeleteStruktur
			localityDeleteStruktur1.localityId = LocalityId
			' Without this flag the proxy would omit localityId from the request, so the service
			' would not know which locality to delete.
			localityDeleteStruktur1.localityIdSpecified = True
			Dim LocalityDeleteRequest1 As New LocalityDeleteRequest(localityDeleteStruktur1)
			Dim LocalityDeleteResponse1 As New LocalityDeleteResponse1
			LocalityDeleteResponse1 = BBServiceProd.LocalityDelete(New LocalityDeleteRequest(localityDeleteStruktur1))

			' A failure produces two lines: a fixed header, then the service's resultDetail.
			' Compare LoadJSamples, which returns the raw detail only.
			If LocalityDeleteResponse1.return.receiptStruktur.resultCode <> 0 Then
				ErrMessage = "Error deleting locality:" & vbCrLf
				ErrMessage = ErrMessage & LocalityDeleteResponse1.return.receiptStruktur.resultDetail & vbCrLf

				Return False
			End If

			Return True
		Catch ex As System.Exception
			ErrMessage = ex.ToString
			Return False
		End Try
	End Function
	'####################################################################################################
	' Whole borehole
	'####################################################################################################
	Function JupiterDeleteBoreholeX(ByVal DB As DB, ByVal BoreholeNo As String, Optional ByRef ErrMessage As String = "") As Boolean
		' Removes a borehole and the records hanging off it, in this order. First it deletes soil,
		' water and air samples found in the local database; for each one it deactivates the
		' analysis results, deletes the supplementary remarks, then deletes the sample. Next come
		' the construction parts, the lithology samples, the geotech reports and the locality
		' links, and last the borehole itself. Only a failed final BoreholeDelete returns False.
		' Earlier failures are appended to ErrMessage and the run continues, so a True result can
		' still carry error text that callers should check.
		Try

			If BBServiceProd Is Nothing Then
				BBServiceProd = GetBBoringServiceProd20(DB.dbUsername, DB.dbPassword, ErrMessage)
				If BBServiceProd Is Nothing Then
					Return False
				End If
			End If

			Dim i As Integer

			' Read borehole journal to find localities for the borehole
			Dim boreholeReadStruktur1 As New boreholeReadStruktur
			boreholeReadStruktur1.boreholeNo = BoreholeNo
			Dim BoreholeReadResponse1 As New BoreholeReadResponse1
			' The borehole is read first so its locality list is on hand for the link deletions
			' near the end. The receipt of this read is not examined.
			BoreholeReadResponse1 = BBServiceProd.BoreholeRead(New BoreholeReadRequest(boreholeReadStruktur1))
			Dim boreholeContentStruktur As boreholeContentStruktur = BoreholeReadResponse1.return.boreholeContentStruktur

			' START: Geochemical and geotechnical analysis
			Dim ds As New DataSet
			' Single quotes are doubled so the number can sit inside the SQL string literals
			' below. For example, O'B becomes O''B, and the query text then reads BoreholeNo =
			' 'O''B'.
			Dim SqlBoreholeNo As String = Replace(BoreholeNo, "'", "''")

			' Grundvand, leret
			Dim dt1 As DataTable = _
			 New dbTable(DB.Connect, "SELECT PCJUPITERXL.GRWSOILSAMPLE.* " & _
			 "FROM PCJUPITERXL.GRWSOILSAMPLE " & _
			 "WHERE PCJUPITERXL.GRWSOILSAMPLE.BoreholeNo = '" & SqlBoreholeNo & "' " & _
			 "ORDER BY SAMPLEID", "GRWSOILSAMPLE", True, False, ErrMessage).DataTable
			' dt1 holds every soil sample of the borehole, ordered by SAMPLEID. dt2 and dt3 hold
			' that borehole's analyses and remarks, each joined back to GRWSOILSAMPLE. Because of
			' the join, their SAMPLEID values always match rows that can also appear in dt1.
			ds.Tables.Add(dt1)
			Dim dt2 As DataTable = _
			 New dbTable(DB.Connect, "SELECT PCJUPITERXL.GRWSOILANALYSIS.* " & _
			  "FROM (PCJUPITERXL.GRWSOILSAMPLE " & _
			  "INNER JOIN PCJUPITERXL.GRWSOILANALYSIS " & _
			  "ON (PCJUPITERXL.GRWSOILANALYSIS.SAMPLEID = PCJUPITERXL.GRWSOILSAMPLE.SAMPLEID)) " & _
			  "WHERE (PCJUPITERXL.GRWSOILSAMPLE.BOREHOLENO = '" & SqlBoreholeNo & "') " & _
			  "ORDER BY PCJUPITERXL.GRWSOILANALYSIS.SAMPLEID, " & _
			  "PCJUPITERXL.GRWSOILANALYSIS.ANALYSISID", "GRWSOILANALYSIS", True, False, ErrMessage).DataTable
			ds.Tables.Add(dt2)
			Dim dt3 As DataTable = _
			 New dbTable(DB.Connect, "SELECT PCJUPITERXL.GRWSOILSAMPLEREMARK.* " & _
			  "FROM (PCJUPITERXL.GRWSOILSAMPLE " & _
			  "INNER JOIN PCJUPITERXL.GRWSOILSAMPLEREMARK " & _
			  "ON (PCJUPITERXL.GRWSOILSAMPLEREMARK.SAMPLEID = PCJUPITERXL.GRWSOILSAMPLE.SAMPLEID)) " & _
			  "WHERE (PCJUPITERXL.GRWSOILSAMPLE.BOREHOLENO = '" & SqlBoreholeNo & "') " & _
			  "ORDER BY PCJUPITERXL.GRWSOILSAMPLEREMARK.SAMPLEID, " & _
			  "PCJUPITERXL.GRWSOILSAMPLEREMARK.REMARKID", "GRWSOILSAMPLEREMARK", True, False, ErrMessage).DataTable
			ds.Tables.Add(dt3)
			' The final False means no constraints are created: dt1.SAMPLEID is not forced to be
			' unique, and child rows are not checked against it. The relations exist so that
			' GetChildRows can find a sample's rows by matching SAMPLEID.
			ds.Relations.Add("GRWSOILANALYSIS", dt1.Columns("SAMPLEID"), dt2.Columns("SAMPLEID"), False)
			ds.Relations.Add("GRWSOILSAMPLEREMARK", dt1.Columns("SAMPLEID"), dt3.Columns("SAMPLEID"), False)
			' Per-sample order: deactivate the analysis results, delete the supplementary remarks,
			' then delete the sample. Only the sample delete's receipt is checked and reported.
			For Each dr1 As DataRow In dt1.Rows
				Dim AnalysisRef As String() = Nothing
				Dim AnalysisResultIdentifier As String() = Nothing
				Dim nAnalysis As Integer = 0
				Dim drc2 As DataRow() = dr1.GetChildRows("GRWSOILANALYSIS")
				For Each dr2 As DataRow In drc2
					' Both arrays grow by one slot per analysis and stay parallel. For a sample
					' with 3 analyses, ReDim Preserve gives sizes 1, 2 and 3 in turn, fills
					' indexes 0 to 2, and leaves nAnalysis at 3.
					ReDim Preserve AnalysisRef(nAnalysis), AnalysisResultIdentifier(nAnalysis)
					AnalysisRef(nAnalysis) = CStr(dr2("ANALYSISID"))
					AnalysisResultIdentifier(nAnalysis) = CStr(dr2("ANALYSISRESULTIDENTIFIER"))
					nAnalysis += 1
				Next

				' A sample without analyses leaves both arrays as Nothing, so the deactivation
				' call is skipped rather than sent with empty lists.
				If nAnalysis > 0 Then
					' Index k of AnalysisRef and of AnalysisResultIdentifier describes the same
					' analysis row. CStr throws on a DBNull column value, which sends control to
					' the Catch and stops the whole borehole deletion.
					Dim deactivateResultsRequest1 As New DeactivateResultsRequest("JUPITER", CStr(dr1("Project")), AnalysisRef, AnalysisResultIdentifier)
					Dim deactivateResultsResponse1 As New DeactivateResultsResponse
					deactivateResultsResponse1 = BBServiceProd.DeactivateResults(deactivateResultsRequest1)
				End If

				Dim supplRemarksDeleteStruktur1 As New supplRemarksDeleteStruktur
				' SampleId and Project come from the sample row. The same pair identifies the
				' sample in the remark delete and in the sample delete below.
				supplRemarksDeleteStruktur1.sampleId = CInt(dr1("SampleId"))
				supplRemarksDeleteStruktur1.project = CStr(dr1("Project"))
				Dim SampleSupplRemarksDeleteResponse1 As New SampleSupplRemarksDeleteResponse
				SampleSupplRemarksDeleteResponse1 = BBServiceProd.SampleSupplRemarksDelete(New SampleSupplRemarksDeleteRequest(supplRemarksDeleteStruktur1))

				Dim soilSampleDeleteStruktur1 As New soilSampleDeleteStruktur
				soilSampleDeleteStruktur1.sampleIdentifierStruktur = New sampleIdentifierStruktur
				soilSampleDeleteStruktur1.sampleIdentifierStruktur.project = CStr(dr1("Project"))
				soilSampleDeleteStruktur1.sampleIdentifierStruktur.sampleId = CInt(dr1("SampleId"))
				soilSampleDeleteStruktur1.sampleIdentifierStruktur.sampleIdSpecified = True
				Dim SoilSampleDeleteResponse1 As New SoilSampleDeleteResponse1
				SoilSampleDeleteResponse1 = BBServiceProd.SoilSampleDelete(New SoilSampleDeleteRequest(soilSampleDeleteStruktur1))
				' A failed sample delete adds a header plus the service detail to ErrMessage, and
				' the loop moves on to the next sample.
				If SoilSampleDeleteResponse1.return.receiptStruktur.resultCode <> 0 Then
					ErrMessage = ErrMessage & vbCrLf & "Error deleting soil analysis sample:" & vbCrLf
					ErrMessage = ErrMessage & SoilSampleDeleteResponse1.return.receiptStruktur.resultDetail & vbCrLf
				End If
			Next
			' DataSet.Clear empties the rows of every table but keeps the tables and relations.
			' The empty soil tables therefore stay in ds while the water tables are added. Each
			' relation has its own name, so the Add calls do not clash.
			ds.Clear()

			' Vand
			Dim dt4 As DataTable = _
			 New dbTable(DB.Connect, "SELECT PCJUPITERXL.GRWCHEMSAMPLE.* " & _
			 "FROM PCJUPITERXL.GRWCHEMSAMPLE " & _
			 "WHERE PCJUPITERXL.GRWCHEMSAMPLE.BoreholeNo = '" & SqlBoreholeNo & "' " & _
			 "ORDER BY SAMPLEID", "GRWCHEMSAMPLE", True, False, ErrMessage).DataTable
			' Water samples follow the same pattern as soil, using GRWCHEMSAMPLE and
			' GRWCHEMANALYSIS. No remark table is loaded for this kind.
			ds.Tables.Add(dt4)
			Dim dt5 As DataTable = _
			 New dbTable(DB.Connect, "SELECT PCJUPITERXL.GRWCHEMANALYSIS.* " & _
			  "FROM (PCJUPITERXL.GRWCHEMSAMPLE " & _
			  "INNER JOIN PCJUPITERXL.GRWCHEMANALYSIS " & _
			  "ON (PCJUPITERXL.GRWCHEMANALYSIS.SAMPLEID = PCJUPITERXL.GRWCHEMSAMPLE.SAMPLEID)) " & _
			  "WHERE (PCJUPITERXL.GRWCHEMSAMPLE.BOREHOLENO = '" & SqlBoreholeNo & "') " & _
			  "ORDER BY PCJUPITERXL.GRWCHEMANALYSIS.SAMPLEID, " & _
			  "PCJUPITERXL.GRWCHEMANALYSIS.ANALYSISID", "GRWCHEMANALYSIS", True, False, ErrMessage).DataTable
			ds.Tables.Add(dt5)
			ds.Relations.Add("GRWCHEMANALYSIS", dt4.Columns("SAMPLEID"), dt5.Columns("SAMPLEID"), False)
			' dr1 has no declared type here, so dr1("Project") and GetChildRows are resolved at
			' run time. Column names are matched without regard to case, as in the typed soil
			' loop.
			For Each dr1 In dt4.Rows
				Dim AnalysisRef As String() = Nothing
				Dim AnalysisResultIdentifier As String() = Nothing
				Dim nAnalysis As Integer = 0
				' dr2 is declared As Object, so dr2("ANALYSISID") is a late-bound call to the
				' DataRow indexer.
				For Each dr2 As Object In dr1.GetChildRows("GRWCHEMANALYSIS")
					ReDim Preserve AnalysisRef(nAnalysis), AnalysisResultIdentifier(nAnalysis)
					AnalysisRef(nAnalysis) = CStr(dr2("ANALYSISID"))
					AnalysisResultIdentifier(nAnalysis) = CStr(dr2("ANALYSISRESULTIDENTIFIER"))
					nAnalysis += 1
				Next

				If nAnalysis > 0 Then
					Dim deactivateResultsRequest1 As New DeactivateResultsRequest("JUPITER", CStr(dr1("Project")), AnalysisRef, AnalysisResultIdentifier)
					Dim deactivateResultsResponse1 As New DeactivateResultsResponse
					deactivateResultsResponse1 = BBServiceProd.DeactivateResults(deactivateResultsRequest1)
				End If

				Dim supplRemarksDeleteStruktur1 As New supplRemarksDeleteStruktur
				supplRemarksDeleteStruktur1.sampleId = CInt(dr1("SampleId"))
				supplRemarksDeleteStruktur1.project = CStr(dr1("Project"))
				Dim SampleSupplRemarksDeleteResponse1 As New SampleSupplRemarksDeleteResponse
				SampleSupplRemarksDeleteResponse1 = BBServiceProd.SampleSupplRemarksDelete(New SampleSupplRemarksDeleteRequest(supplRemarksDeleteStruktur1))

				Dim waterSampleDeleteStruktur1 As New waterSampleDeleteStruktur
				waterSampleDeleteStruktur1.sampleIdentifierStruktur = New sampleIdentifierStruktur
				waterSampleDeleteStruktur1.sampleIdentifierStruktur.project = CStr(dr1("Project"))
				waterSampleDeleteStruktur1.sampleIdentifierStruktur.sampleId = CInt(dr1("SampleId"))
				waterSampleDeleteStruktur1.sampleIdentifierStruktur.sampleIdSpecified = True
				Dim WaterSampleDeleteResponse1 As New WaterSampleDeleteResponse1
				WaterSampleDeleteResponse1 = BBServiceProd.WaterSampleDelete(New WaterSampleDeleteRequest(waterSampleDeleteStruktur1))
				If WaterSampleDeleteResponse1.return.receiptStruktur.resultCode <> 0 Then
					ErrMessage = ErrMessage & vbCrLf & "Error deleting water analysis sample:" & vbCrLf
					ErrMessage = ErrMessage & WaterSampleDeleteResponse1.return.receiptStruktur.resultDetail & vbCrLf
				End If
			Next
			' Clears the water rows before the air tables join the same DataSet.
			ds.Clear()

			' Luft
			Dim dt6 As DataTable = _
			 New dbTable(DB.Connect, "SELECT PCJUPITERXL.GRWAIRSAMPLE.* " & _
			 "FROM PCJUPITERXL.GRWAIRSAMPLE " & _
			 "WHERE PCJUPITERXL.GRWAIRSAMPLE.BoreholeNo = '" & SqlBoreholeNo & "' " & _
			 "ORDER BY SAMPLEID", "GRWAIRSAMPLE", True, False, ErrMessage).DataTable
			' Air samples repeat the pattern with GRWAIRSAMPLE and GRWAIRANALYSIS. After this
			' section no further local queries are made.
			ds.Tables.Add(dt6)
			Dim dt7 As DataTable = _
			 New dbTable(DB.Connect, "SELECT PCJUPITERXL.GRWAIRANALYSIS.* " & _
			  "FROM (PCJUPITERXL.GRWAIRSAMPLE " & _
			  "INNER JOIN PCJUPITERXL.GRWAIRANALYSIS " & _
			  "ON (PCJUPITERXL.GRWAIRANALYSIS.SAMPLEID = PCJUPITERXL.GRWAIRSAMPLE.SAMPLEID)) " & _
			  "WHERE (PCJUPITERXL.GRWAIRSAMPLE.BOREHOLENO = '" & SqlBoreholeNo & "') " & _
			  "ORDER BY PCJUPITERXL.GRWAIRANALYSIS.SAMPLEID, " & _
			  "PCJUPITERXL.GRWAIRANALYSIS.ANALYSISID", "GRWAIRANALYSIS", True, False, ErrMessage).DataTable
			ds.Tables.Add(dt7)
			ds.Relations.Add("GRWAIRANALYSIS", dt6.Columns("SAMPLEID"), dt7.Columns("SAMPLEID"), False)
			For Each dr1 In dt6.Rows
				Dim AnalysisRef As String() = Nothing
				Dim AnalysisResultIdentifier As String() = Nothing
				Dim nAnalysis As Integer = 0
				For Each dr2 As Object In dr1.GetChildRows("GRWAIRANALYSIS")
					ReDim Preserve AnalysisRef(nAnalysis), AnalysisResultIdentifier(nAnalysis)
					AnalysisRef(nAnalysis) = CStr(dr2("ANALYSISID"))
					AnalysisResultIdentifier(nAnalysis) = CStr(dr2("ANALYSISRESULTIDENTIFIER"))
					nAnalysis += 1
				Next

				If nAnalysis > 0 Then
					Dim deactivateResultsRequest1 As New DeactivateResultsRequest("JUPITER", CStr(dr1("Project")), AnalysisRef, AnalysisResultIdentifier)
					Dim deactivateResultsResponse1 As New DeactivateResultsResponse
					deactivateResultsResponse1 = BBServiceProd.DeactivateResults(deactivateResultsRequest1)
				End If

				Dim supplRemarksDeleteStruktur1 As New supplRemarksDeleteStruktur
				supplRemarksDeleteStruktur1.sampleId = CInt(dr1("SampleId"))
				supplRemarksDeleteStruktur1.project = CStr(dr1("Project"))
				Dim SampleSupplRemarksDeleteResponse1 As New SampleSupplRemarksDeleteResponse
				SampleSupplRemarksDeleteResponse1 = BBServiceProd.SampleSupplRemarksDelete(New SampleSupplRemarksDeleteRequest(supplRemarksDeleteStruktur1))

				Dim airSampleDeleteStruktur1 As New airSampleDeleteStruktur
				airSampleDeleteStruktur1.sampleIdentifierStruktur = New sampleIdentifierStruktur
				airSampleDeleteStruktur1.sampleIdentifierStruktur.project = CStr(dr1("Project"))
				airSampleDeleteStruktur1.sampleIdentifierStruktur.sampleId = CInt(dr1("SampleId"))
				airSampleDeleteStruktur1.sampleIdentifierStruktur.sampleIdSpecified = True
				Dim AirSampleDeleteResponse1 As New AirSampleDeleteResponse1
				AirSampleDeleteResponse1 = BBServiceProd.AirSampleDelete(New AirSampleDeleteRequest(airSampleDeleteStruktur1))
				If AirSampleDeleteResponse1.return.receiptStruktur.resultCode <> 0 Then
					ErrMessage = ErrMessage & vbCrLf & "Error deleting air analysis sample:" & vbCrLf
					ErrMessage = ErrMessage & AirSampleDeleteResponse1.return.receiptStruktur.resultDetail & vbCrLf
				End If
			Next

			' END: Geochemical and geotechnical analysis
			'============================================

			' Delete borehole construction (same process as for modul one_borehole_delete in DMP-Test)
			'''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
			Dim boreholeConstructionReadStruktur1 As New boreholeConstructionReadStruktur
			boreholeConstructionReadStruktur1.boreholeNo = BoreholeNo
			Dim BoreholeConstructionReadResponse1 As New BoreholeConstructionReadResponse1
			' Reads the borehole's construction from the service instead of the local database.
			' Each part list that holds entries gets one delete request carrying all of that
			' list's numbers. The order is casings, diameters, drilling methods, gravel packs,
			' grouts, screens, intakes, then water-level measuring points.
			BoreholeConstructionReadResponse1 = BBServiceProd.BoreholeConstructionRead(New BoreholeConstructionReadRequest(boreholeConstructionReadStruktur1))
			Dim boreholeConstructionStruktur As boreholeConstructionStruktur = BoreholeConstructionReadResponse1.return.boreholeConstructionStruktur

			Dim boreholeCasingDeleteStruktur As boreholeCasingDeleteStruktur
			' Both a Nothing list and an empty list skip the call. AndAlso stops evaluation early,
			' so Length is never read on Nothing.
			If Not IsNothing(boreholeConstructionStruktur.casing) AndAlso _
					boreholeConstructionStruktur.casing.Length > 0 Then
				boreholeCasingDeleteStruktur = New boreholeCasingDeleteStruktur
				boreholeCasingDeleteStruktur.boreholeNo = BoreholeNo
				' ReDim takes the upper bound, not the count. With 3 casings, Length - 1 = 2 gives
				' indexes 0 to 2, and the loop copies casingNo from each entry in the same order.
				ReDim boreholeCasingDeleteStruktur.casingNoList(boreholeConstructionStruktur.casing.Length - 1)
				For i = 0 To boreholeConstructionStruktur.casing.Length - 1
					boreholeCasingDeleteStruktur.casingNoList(i) = boreholeConstructionStruktur.casing(i).casingNo
				Next
				Dim BoreholeConstructionCasingDeleteResponse As New BoreholeConstructionCasingDeleteResponse
				BoreholeConstructionCasingDeleteResponse = BBServiceProd.BoreholeConstructionCasingDelete(New BoreholeConstructionCasingDeleteRequest(boreholeCasingDeleteStruktur))
				If BoreholeConstructionCasingDeleteResponse.return.receiptStruktur.resultCode <> 0 Then
					ErrMessage = ErrMessage & vbCrLf & "Error deleting drilling casings:" & vbCrLf
					ErrMessage = ErrMessage & BoreholeConstructionCasingDeleteResponse.return.receiptStruktur.resultDetail
				End If
			End If

			Dim boreholeBorhDiamDeleteStruktur1 As boreholeBorhDiamDeleteStruktur
			If Not IsNothing(boreholeConstructionStruktur.borhDiam) AndAlso _
					 boreholeConstructionStruktur.borhDiam.Length > 0 Then
				boreholeBorhDiamDeleteStruktur1 = New boreholeBorhDiamDeleteStruktur
				boreholeBorhDiamDeleteStruktur1.boreholeNo = BoreholeNo
				' Same sizing rule as for casings: one diameterNo per borhDiam entry.
				ReDim boreholeBorhDiamDeleteStruktur1.diameterNoList(boreholeConstructionStruktur.borhDiam.Length - 1)
				For i = 0 To boreholeConstructionStruktur.borhDiam.Length - 1
					boreholeBorhDiamDeleteStruktur1.diameterNoList(i) = boreholeConstructionStruktur.borhDiam(i).diameterNo
				Next
				Dim BoreholeConstructionBorhDiamDeleteResponse As New BoreholeConstructionBorhDiamDeleteResponse
				BoreholeConstructionBorhDiamDeleteResponse = BBServiceProd.BoreholeConstructionBorhDiamDelete(New BoreholeConstructionBorhDiamDeleteRequest(boreholeBorhDiamDeleteStruktur1))
				If BoreholeConstructionBorhDiamDeleteResponse.return.receiptStruktur.resultCode <> 0 Then
					ErrMessage = ErrMessage & vbCrLf & "Error deleting drilling methods:" & vbCrLf
					ErrMessage = ErrMessage & BoreholeConstructionBorhDiamDeleteResponse.return.receiptStruktur.resultDetail
				End If
			End If

			Dim boreholeDrilMethDeleteStruktur1 As boreholeDrilMethDeleteStruktur
			If Not IsNothing(boreholeConstructionStruktur.drilMeth) AndAlso _
					 boreholeConstructionStruktur.drilMeth.Length > 0 Then
				boreholeDrilMethDeleteStruktur1 = New boreholeDrilMethDeleteStruktur
				boreholeDrilMethDeleteStruktur1.boreholeNo = BoreholeNo
				' One methodNo per drilMeth entry. A failure is appended to ErrMessage without
				' ending the run.
				ReDim boreholeDrilMethDeleteStruktur1.methodNoList(boreholeConstructionStruktur.drilMeth.Length - 1)
				For i = 0 To boreholeConstructionStruktur.drilMeth.Length - 1
					boreholeDrilMethDeleteStruktur1.methodNoList(i) = boreholeConstructionStruktur.drilMeth(i).methodNo
				Next
				Dim BoreholeConstructionDrilMethDeleteResponse As New BoreholeConstructionDrilMethDeleteResponse
				BoreholeConstructionDrilMethDeleteResponse = BBServiceProd.BoreholeConstructionDrilMethDelete(New BoreholeConstructionDrilMethDeleteRequest(boreholeDrilMethDeleteStruktur1))
				If BoreholeConstructionDrilMethDeleteResponse.return.receiptStruktur.resultCode <> 0 Then
					ErrMessage = ErrMessage & vbCrLf & "Error deleting drilling methods:" & vbCrLf
					ErrMessage = ErrMessage & BoreholeConstructionDrilMethDeleteResponse.return.receiptStruktur.resultDetail
				End If
			End If

			Dim boreholeGravPackDeleteStruktur As boreholeGravPackDeleteStruktur
			If Not IsNothing(boreholeConstructionStruktur.gravPack) AndAlso _
					 boreholeConstructionStruktur.gravPack.Length > 0 Then
				boreholeGravPackDeleteStruktur = New boreholeGravPackDeleteStruktur
				boreholeGravPackDeleteStruktur.boreholeNo = BoreholeNo
				' Gravel-pack numbers are collected into a single request in the same way.
				ReDim boreholeGravPackDeleteStruktur.gravPackNoList(boreholeConstructionStruktur.gravPack.Length - 1)
				For i = 0 To boreholeConstructionStruktur.gravPack.Length - 1
					boreholeGravPackDeleteStruktur.gravPackNoList(i) = boreholeConstructionStruktur.gravPack(i).gravPackNo
				Next
				Dim BoreholeConstructionGravPackDeleteResponse As New BoreholeConstructionGravPackDeleteResponse
				BoreholeConstructionGravPackDeleteResponse = BBServiceProd.BoreholeConstructionGravPackDelete(New BoreholeConstructionGravPackDeleteRequest(boreholeGravPackDeleteStruktur))
				If BoreholeConstructionGravPackDeleteResponse.return.receiptStruktur.resultCode <> 0 Then
					ErrMessage = ErrMessage & vbCrLf & "Error deleting gravpacks:" & vbCrLf
					ErrMessage = ErrMessage & BoreholeConstructionGravPackDeleteResponse.return.receiptStruktur.resultDetail
				End If
			End If

			Dim boreholeGroutDeleteStruktur As boreholeGroutDeleteStruktur
			If Not IsNothing(boreholeConstructionStruktur.grout) AndAlso _
					 boreholeConstructionStruktur.grout.Length > 0 Then
				boreholeGroutDeleteStruktur = New boreholeGroutDeleteStruktur
				boreholeGroutDeleteStruktur.boreholeNo = BoreholeNo
				' Grout numbers are collected into a single request in the same way.
				ReDim boreholeGroutDeleteStruktur.groutNoList(boreholeConstructionStruktur.grout.Length - 1)
				For i = 0 To boreholeConstructionStruktur.grout.Length - 1
					boreholeGroutDeleteStruktur.groutNoList(i) = boreholeConstructionStruktur.grout(i).groutNo
				Next
				Dim BoreholeConstructionGroutDeleteResponse As New BoreholeConstructionGroutDeleteResponse
				BoreholeConstructionGroutDeleteResponse = BBServiceProd.BoreholeConstructionGroutDelete(New BoreholeConstructionGroutDeleteRequest(boreholeGroutDeleteStruktur))
				If BoreholeConstructionGroutDeleteResponse.return.receiptStruktur.resultCode <> 0 Then
					ErrMessage = ErrMessage & vbCrLf & "Error deleting grouts:" & vbCrLf
					ErrMessage = ErrMessage & BoreholeConstructionGroutDeleteResponse.return.receiptStruktur.resultDetail
				End If
			End If

			Dim boreholeScreenDeleteStruktur As boreholeScreenDeleteStruktur
			If Not IsNothing(boreholeConstructionStruktur.screen) AndAlso _
					 boreholeConstructionStruktur.screen.Length > 0 Then
				boreholeScreenDeleteStruktur = New boreholeScreenDeleteStruktur
				boreholeScreenDeleteStruktur.boreholeNo = BoreholeNo
				' Screen numbers are collected into a single request in the same way.
				ReDim boreholeScreenDeleteStruktur.screenNoList(boreholeConstructionStruktur.screen.Length - 1)
				For i = 0 To boreholeConstructionStruktur.screen.Length - 1
					boreholeScreenDeleteStruktur.screenNoList(i) = boreholeConstructionStruktur.screen(i).screenNo
				Next
				Dim BoreholeConstructionScreenDeleteResponse As New BoreholeConstructionScreenDeleteResponse
				BoreholeConstructionScreenDeleteResponse = BBServiceProd.BoreholeConstructionScreenDelete(New BoreholeConstructionScreenDeleteRequest(boreholeScreenDeleteStruktur))
				If BoreholeConstructionScreenDeleteResponse.return.receiptStruktur.resultCode <> 0 Then
					ErrMessage = ErrMessage & vbCrLf & "Error deleting screens:" & vbCrLf
					ErrMessage = ErrMessage & BoreholeConstructionScreenDeleteResponse.return.receiptStruktur.resultDetail
				End If
			End If

			Dim boreholeIntakeDeleteStruktur As boreholeIntakeDeleteStruktur
			If Not IsNothing(boreholeConstructionStruktur.intake) AndAlso _
					 boreholeConstructionStruktur.intake.Length > 0 Then
				boreholeIntakeDeleteStruktur = New boreholeIntakeDeleteStruktur
				boreholeIntakeDeleteStruktur.boreholeNo = BoreholeNo
				' Intake numbers are collected into a single request in the same way.
				ReDim boreholeIntakeDeleteStruktur.intakeNoList(boreholeConstructionStruktur.intake.Length - 1)
				For i = 0 To boreholeConstructionStruktur.intake.Length - 1
					boreholeIntakeDeleteStruktur.intakeNoList(i) = boreholeConstructionStruktur.intake(i).intakeNo
				Next
				Dim BoreholeConstructionIntakeDeleteResponse As New BoreholeConstructionIntakeDeleteResponse
				BoreholeConstructionIntakeDeleteResponse = BBServiceProd.BoreholeConstructionIntakeDelete(New BoreholeConstructionIntakeDeleteRequest(boreholeIntakeDeleteStruktur))
				If BoreholeConstructionIntakeDeleteResponse.return.receiptStruktur.resultCode <> 0 Then
					ErrMessage = ErrMessage & vbCrLf & "Error deleting intakes:" & vbCrLf
					ErrMessage = ErrMessage & BoreholeConstructionIntakeDeleteResponse.return.receiptStruktur.resultDetail
				End If
			End If

			Dim boreholeWatlevMPDeleteStruktur As boreholeWatlevMPDeleteStruktur
			If Not IsNothing(boreholeConstructionStruktur.watlevMP) AndAlso _
					 boreholeConstructionStruktur.watlevMP.Length > 0 Then
				boreholeWatlevMPDeleteStruktur = New boreholeWatlevMPDeleteStruktur
				boreholeWatlevMPDeleteStruktur.boreholeNo = BoreholeNo
				' Water-level measuring-point numbers go into watLevMPNoList, one per watlevMP
				' entry.
				ReDim boreholeWatlevMPDeleteStruktur.watLevMPNoList(boreholeConstructionStruktur.watlevMP.Length - 1)
				For i = 0 To boreholeConstructionStruktur.watlevMP.Length - 1
					boreholeWatlevMPDeleteStruktur.watLevMPNoList(i) = boreholeConstructionStruktur.watlevMP(i).watlevMPNo
				Next
				Dim BoreholeConstructionWatlevMPDeleteResponse As New BoreholeConstructionWatlevMPDeleteResponse
				BoreholeConstructionWatlevMPDeleteResponse = BBServiceProd.BoreholeConstructionWatlevMPDelete(New BoreholeConstructionWatlevMPDeleteRequest(boreholeWatlevMPDeleteStruktur))
				If BoreholeConstructionWatlevMPDeleteResponse.return.receiptStruktur.resultCode <> 0 Then
					ErrMessage = ErrMessage & vbCrLf & "Error deleting water level MP's:" & vbCrLf
					ErrMessage = ErrMessage & BoreholeConstructionWatlevMPDeleteResponse.return.receiptStruktur.resultDetail & vbCrLf
				End If
			End If

			' Delete borehole geology (same process as for modul one_borehole_delete in DMP-Test)
			'''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
			Dim boreholeGeologyReadStruktur1 As New boreholeGeologyReadStruktur
			boreholeGeologyReadStruktur1.boreholeNo = BoreholeNo
			Dim BoreholeGeologyReadResponse1 As New BoreholeGeologyReadResponse1
			' The geology read supplies the lithology samples. All of their sample numbers are
			' sent together in one LithSamp delete.
			BoreholeGeologyReadResponse1 = BBServiceProd.BoreholeGeologyRead(New BoreholeGeologyReadRequest(boreholeGeologyReadStruktur1))
			Dim boreholeGeologyStruktur = BoreholeGeologyReadResponse1.return.boreholeGeologyStruktur
			If Not IsNothing(boreholeGeologyStruktur.lithSamp) AndAlso _
					 boreholeGeologyStruktur.lithSamp.Length > 0 Then
				Dim boreholeLithSampDeleteStruktur1 As New boreholeLithSampDeleteStruktur
				boreholeLithSampDeleteStruktur1.boreholeNo = BoreholeNo
				ReDim boreholeLithSampDeleteStruktur1.sampleNo(boreholeGeologyStruktur.lithSamp.Length - 1)
				For i = 0 To boreholeGeologyStruktur.lithSamp.Length - 1
					boreholeLithSampDeleteStruktur1.sampleNo(i) = boreholeGeologyStruktur.lithSamp(i).sampleNo
				Next
				Dim BoreholeGeologyLithSampDeleteResponse1 As New BoreholeGeologyLithSampDeleteResponse
				BoreholeGeologyLithSampDeleteResponse1 = BBServiceProd.BoreholeGeologyLithSampDelete(New BoreholeGeologyLithSampDeleteRequest(boreholeLithSampDeleteStruktur1))
				If BoreholeGeologyLithSampDeleteResponse1.return.receiptStruktur.resultCode <> 0 Then
					ErrMessage = ErrMessage & vbCrLf & "Error deleting lith samples:" & vbCrLf
					ErrMessage = ErrMessage & BoreholeGeologyLithSampDeleteResponse1.return.receiptStruktur.resultDetail & vbCrLf
				End If
			End If

			' Delete geotech. report (same process as for modul one_borehole_delete in DMP-Test)
			'''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
			Dim boreholeGeotechReportListStruktur1 As New boreholeGeotechReportListStruktur
			boreholeGeotechReportListStruktur1.dgunr = BoreholeNo
			Dim BoreholeGeotechReportListResponse1 As New BoreholeGeotechReportListResponse1
			' The reports are listed by passing the borehole number as dgunr. Each report is then
			' deleted on its own by fileId, so three reports mean three calls, and each failure
			' adds its own header and detail.
			BoreholeGeotechReportListResponse1 = BBServiceProd.BoreholeGeotechReportList(New BoreholeGeotechReportListRequest(boreholeGeotechReportListStruktur1))
			Dim boreholeGeotechReportStruktur() As boreholeGeotechReportStruktur = BoreholeGeotechReportListResponse1.return.reports
			If Not IsNothing(boreholeGeotechReportStruktur) AndAlso boreholeGeotechReportStruktur.Length > 0 Then
				For i = 0 To boreholeGeotechReportStruktur.Length - 1
					Dim boreholeGeotechReportDeleteStruktur1 As New boreholeGeotechReportDeleteStruktur
					boreholeGeotechReportDeleteStruktur1.fileId = boreholeGeotechReportStruktur(i).fileId
					Dim GeotechReportDeleteResponse1 As New BoreholeGeotechReportDeleteResponse1
					GeotechReportDeleteResponse1 = BBServiceProd.BoreholeGeotechReportDelete(New BoreholeGeotechReportDeleteRequest(boreholeGeotechReportDeleteStruktur1))
					If GeotechReportDeleteResponse1.return.receiptStruktur.resultCode <> 0 Then
						ErrMessage = ErrMessage & vbCrLf & "Error deleting geotech. reports:" & vbCrLf
						ErrMessage = ErrMessage & GeotechReportDeleteResponse1.return.receiptStruktur.resultDetail & vbCrLf
					End If
				Next
			End If

			' Delete locality reference etc (same process as for modul one_borehole_delete in DMP-Test)
			'''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
			If Not IsNothing(boreholeContentStruktur.localities) AndAlso _
					 boreholeContentStruktur.localities.Length > 0 Then
				' One link delete is made per locality in the list read at the start. Each entry's
				' Value becomes the localityId.
				For i = 0 To boreholeContentStruktur.localities.Length - 1
					Dim borhLocalityDeleteStruktur1 As New borhLocalityDeleteStruktur
					borhLocalityDeleteStruktur1.boreholeNo = BoreholeNo
					borhLocalityDeleteStruktur1.localityId = boreholeContentStruktur.localities(i).Value
					Dim BorhLocalityDeleteResponse1 As New BorhLocalityDeleteResponse1
					BorhLocalityDeleteResponse1 = BBServiceProd.BorhLocalityDelete(New BorhLocalityDeleteRequest(borhLocalityDeleteStruktur1))
					If BorhLocalityDeleteResponse1.return.receiptStruktur.resultCode <> 0 Then
						ErrMessage = ErrMessage & vbCrLf & "Error deleting locality reference:" & vbCrLf
						ErrMessage = ErrMessage & BorhLocalityDeleteResponse1.return.receiptStruktur.resultDetail & vbCrLf
					End If
				Next
			End If

			' Finally, delete the borehole
			''''''''''''''''''''''''''''''
			Dim boreholeDeleteStruktur1 As New boreholeDeleteStruktur
			boreholeDeleteStruktur1.boreholeNo = BoreholeNo
			Dim BoreholeDeleteRequest1 As New BoreholeDeleteRequest(boreholeDeleteStruktur1)
			Dim BoreholeDeleteResponse1 As New BoreholeDeleteResponse1
			' This is the only receipt that decides the return value. On failure its text is
			' appended after any earlier errors, and the method returns False.
			BoreholeDeleteResponse1 = BBServiceProd.BoreholeDelete(New BoreholeDeleteRequest(boreholeDeleteStruktur1))
			If BoreholeDeleteResponse1.return.receiptStruktur.resultCode <> 0 Then
				ErrMessage = ErrMessage & vbCrLf & "Error deleting borehole:" & vbCrLf
				ErrMessage = ErrMessage & BoreholeDeleteResponse1.return.receiptStruktur.resultDetail & vbCrLf

				Return False
			End If

			' Reached even when earlier steps appended errors, so True means only that the
			' borehole record itself was deleted.
			Return True
		Catch ex As System.Exception
			' Any exception replaces all error text gathered so far with the exception's full
			' text. The remaining deletion steps are skipped.
			ErrMessage = ex.ToString
			Return False
		End Try
	End Function


	'####################################################################################################
	' Whole sample site
	'####################################################################################################
	Function JupiterDeleteSampleSiteX(ByVal DB As DB, ByVal SampleSiteId As Integer, Optional ByRef ErrMessage As String = "") As Boolean
		' Removes a sample site along the lines of JupiterDeleteBoreholeX, keyed by the integer
		' SampleSiteId and using the POI tables. There are no supplementary-remark, construction,
		' geology or report steps. Soil, water and air samples are deactivated and deleted, then
		' the locality links, then the site. Only a failed SampleSiteDelete returns False; earlier
		' failures just add text to ErrMessage.
		Try

			If BBServiceProd Is Nothing Then
				BBServiceProd = GetBBoringServiceProd20(DB.dbUsername, DB.dbPassword, ErrMessage)
				If BBServiceProd Is Nothing Then
					Return False
				End If
			End If

			Dim i As Integer

			' Read sample site to find localities for the sample site
			Dim sampleSiteReadStruktur1 As New sampleSiteReadStruktur
			sampleSiteReadStruktur1.sampleSiteId = SampleSiteId
			Dim SampleSiteReadResponse1 As New SampleSiteReadResponse1
			' The site is read first so its locality list is available after the samples are gone.
			SampleSiteReadResponse1 = BBServiceProd.SampleSiteRead(New SampleSiteReadRequest(sampleSiteReadStruktur1))
			Dim sampleSiteContentStruktur As sampleSiteContentStruktur = SampleSiteReadResponse1.return.sampleSiteContentStruktur

			' START: Soil, water and air analysis
			'=====================================
			Dim ds As New DataSet

			' Soil, default
			Dim dt1 As DataTable = _
			 New dbTable(DB.Connect, "SELECT PCJUPITERXL.POISOILSAMPLE.* " & _
			 "FROM PCJUPITERXL.POISOILSAMPLE " & _
			 "WHERE PCJUPITERXL.POISOILSAMPLE.SAMPLESITEID = " & CStr(SampleSiteId) & " " & _
			 "ORDER BY PCJUPITERXL.POISOILSAMPLE.SAMPLEID", "POISOILSAMPLE", True, False, ErrMessage).DataTable
			' SampleSiteId is an Integer, so its text is only digits with an optional minus sign
			' and is placed in the SQL without quotes.
			ds.Tables.Add(dt1)

			Dim dt2 As DataTable = _
			 New dbTable(DB.Connect, "SELECT PCJUPITERXL.POISOILANALYSIS.* " & _
			  "FROM (PCJUPITERXL.POISOILSAMPLE " & _
			  "INNER JOIN PCJUPITERXL.POISOILANALYSIS " & _
			  "ON (PCJUPITERXL.POISOILANALYSIS.SAMPLEID = PCJUPITERXL.POISOILSAMPLE.SAMPLEID)) " & _
			  "WHERE (PCJUPITERXL.POISOILSAMPLE.SAMPLESITEID = " & SampleSiteId & ") " & _
			  "ORDER BY PCJUPITERXL.POISOILANALYSIS.SAMPLEID, PCJUPITERXL.POISOILANALYSIS.ANALYSISID", "POISOILANALYSIS", True, False, ErrMessage).DataTable
			ds.Tables.Add(dt2)

			' As with boreholes, the relation has no constraints and serves only to fetch each
			' sample's analyses by SAMPLEID.
			ds.Relations.Add("POISOILANALYSIS", dt1.Columns("SAMPLEID"), dt2.Columns("SAMPLEID"), False)
			For Each dr1 As DataRow In dt1.Rows
				Dim AnalysisRef As String() = Nothing
				Dim AnalysisResultIdentifier As String() = Nothing
				Dim nAnalysis As Integer = 0
				Dim drc2 As DataRow() = dr1.GetChildRows("POISOILANALYSIS")
				For Each dr2 As DataRow In drc2
					ReDim Preserve AnalysisRef(nAnalysis), AnalysisResultIdentifier(nAnalysis)
					AnalysisRef(nAnalysis) = CStr(dr2("ANALYSISID"))
					AnalysisResultIdentifier(nAnalysis) = CStr(dr2("ANALYSISRESULTIDENTIFIER"))
					nAnalysis += 1
				Next

				' The deactivation request has the same shape as in the borehole routine: the
				' fixed "JUPITER" value, the sample's Project, and the two parallel arrays.
				If nAnalysis > 0 Then
					Dim deactivateResultsRequest1 As New DeactivateResultsRequest("JUPITER", CStr(dr1("Project")), AnalysisRef, AnalysisResultIdentifier)
					Dim deactivateResultsResponse1 As New DeactivateResultsResponse
					deactivateResultsResponse1 = BBServiceProd.DeactivateResults(deactivateResultsRequest1)
				End If

				Dim soilSampleDeleteStruktur1 As New soilSampleDeleteStruktur
				soilSampleDeleteStruktur1.sampleIdentifierStruktur = New sampleIdentifierStruktur
				soilSampleDeleteStruktur1.sampleIdentifierStruktur.project = CStr(dr1("Project"))
				soilSampleDeleteStruktur1.sampleIdentifierStruktur.sampleId = CInt(dr1("SampleId"))
				soilSampleDeleteStruktur1.sampleIdentifierStruktur.sampleIdSpecified = True
				Dim SoilSampleDeleteResponse1 As New SoilSampleDeleteResponse1
				SoilSampleDeleteResponse1 = BBServiceProd.SoilSampleDelete(New SoilSampleDeleteRequest(soilSampleDeleteStruktur1))
				' A failed soil sample delete is appended to ErrMessage, and processing continues
				' with the next sample.
				If SoilSampleDeleteResponse1.return.receiptStruktur.resultCode <> 0 Then
					ErrMessage = ErrMessage & vbCrLf & "Error deleting soil analysis sample:" & vbCrLf
					ErrMessage = ErrMessage & SoilSampleDeleteResponse1.return.receiptStruktur.resultDetail & vbCrLf
				End If
			Next
			' Empties the soil rows while keeping the tables, so the water tables can be added
			' under new names.
			ds.Clear()

			' Water
			Dim dt3 As DataTable = _
			 New dbTable(DB.Connect, "SELECT PCJUPITERXL.POIWATERSAMPLE.* " & _
			 "FROM PCJUPITERXL.POIWATERSAMPLE " & _
			 "WHERE PCJUPITERXL.POIWATERSAMPLE.SAMPLESITEID = " & CStr(SampleSiteId) & " " & _
			 "ORDER BY PCJUPITERXL.POIWATERSAMPLE.SAMPLEID", "POIWATERSAMPLE", True, False, ErrMessage).DataTable
			ds.Tables.Add(dt3)

			Dim dt4 As DataTable = _
			 New dbTable(DB.Connect, "SELECT PCJUPITERXL.POIWATERANALYSIS.* " & _
			  "FROM (PCJUPITERXL.POIWATERSAMPLE " & _
			  "INNER JOIN PCJUPITERXL.POIWATERANALYSIS " & _
			  "ON (PCJUPITERXL.POIWATERANALYSIS.SAMPLEID = PCJUPITERXL.POIWATERSAMPLE.SAMPLEID)) " & _
			  "WHERE (PCJUPITERXL.POIWATERSAMPLE.SAMPLESITEID = " & SampleSiteId & ") " & _
			  "ORDER BY PCJUPITERXL.POIWATERANALYSIS.SAMPLEID, PCJUPITERXL.POIWATERANALYSIS.ANALYSISID", "POIWATERANALYSIS", True, False, ErrMessage).DataTable
			ds.Tables.Add(dt4)

			ds.Relations.Add("POIWATERANALYSIS", dt3.Columns("SAMPLEID"), dt4.Columns("SAMPLEID"), False)
			' dr1 and dr2 are untyped or Object here, so their member calls bind at run time.
			For Each dr1 In dt3.Rows
				Dim AnalysisRef As String() = Nothing
				Dim AnalysisResultIdentifier As String() = Nothing
				Dim nAnalysis As Integer = 0
				For Each dr2 As Object In dr1.GetChildRows("POIWATERANALYSIS")
					ReDim Preserve AnalysisRef(nAnalysis), AnalysisResultIdentifier(nAnalysis)
					AnalysisRef(nAnalysis) = CStr(dr2("ANALYSISID"))
					AnalysisResultIdentifier(nAnalysis) = CStr(dr2("ANALYSISRESULTIDENTIFIER"))
					nAnalysis += 1
				Next

				If nAnalysis > 0 Then
					Dim deactivateResultsRequest1 As New DeactivateResultsRequest("JUPITER", CStr(dr1("Project")), AnalysisRef, AnalysisResultIdentifier)
					Dim deactivateResultsResponse1 As New DeactivateResultsResponse
					deactivateResultsResponse1 = BBServiceProd.DeactivateResults(deactivateResultsRequest1)
				End If

				Dim waterSampleDeleteStruktur1 As New waterSampleDeleteStruktur
				waterSampleDeleteStruktur1.sampleIdentifierStruktur = New sampleIdentifierStruktur
				waterSampleDeleteStruktur1.sampleIdentifierStruktur.project = CStr(dr1("Project"))
				waterSampleDeleteStruktur1.sampleIdentifierStruktur.sampleId = CInt(dr1("SampleId"))
				waterSampleDeleteStruktur1.sampleIdentifierStruktur.sampleIdSpecified = True
				Dim WaterSampleDeleteResponse1 As New WaterSampleDeleteResponse1
				WaterSampleDeleteResponse1 = BBServiceProd.WaterSampleDelete(New WaterSampleDeleteRequest(waterSampleDeleteStruktur1))
				If WaterSampleDeleteResponse1.return.receiptStruktur.resultCode <> 0 Then
					ErrMessage = ErrMessage & vbCrLf & "Error deleting water analysis sample:" & vbCrLf
					ErrMessage = ErrMessage & WaterSampleDeleteResponse1.return.receiptStruktur.resultDetail & vbCrLf
				End If
			Next
			' Empties the water rows before the air queries run.
			ds.Clear()

			' Air
			Dim dt5 As DataTable = _
			 New dbTable(DB.Connect, "SELECT PCJUPITERXL.POIAIRSAMPLE.* " & _
			 "FROM PCJUPITERXL.POIAIRSAMPLE " & _
			 "WHERE PCJUPITERXL.POIAIRSAMPLE.SAMPLESITEID = " & CStr(SampleSiteId) & " " & _
			 "ORDER BY PCJUPITERXL.POIAIRSAMPLE.SAMPLEID", "POIAIRSAMPLE", True, False, ErrMessage).DataTable
			ds.Tables.Add(dt5)

			Dim dt6 As DataTable = _
			 New dbTable(DB.Connect, "SELECT PCJUPITERXL.POIAIRANALYSIS.* " & _
			  "FROM (PCJUPITERXL.POIAIRSAMPLE " & _
			  "INNER JOIN PCJUPITERXL.POIAIRANALYSIS " & _
			  "ON (PCJUPITERXL.POIAIRANALYSIS.SAMPLEID = PCJUPITERXL.POIAIRSAMPLE.SAMPLEID)) " & _
			  "WHERE (PCJUPITERXL.POIAIRSAMPLE.SAMPLESITEID = " & SampleSiteId & ") " & _
			  "ORDER BY PCJUPITERXL.POIAIRANALYSIS.SAMPLEID, PCJUPITERXL.POIAIRANALYSIS.ANALYSISID", "POIAIRANALYSIS", True, False, ErrMessage).DataTable
			ds.Tables.Add(dt6)

			' The air relation is added under its own name, so it sits alongside the two relations
			' added earlier.
			ds.Relations.Add("POIAIRANALYSIS", dt5.Columns("SAMPLEID"), dt6.Columns("SAMPLEID"), False)
			For Each dr1 In dt5.Rows
				Dim AnalysisRef As String() = Nothing
				Dim AnalysisResultIdentifier As String() = Nothing
				Dim nAnalysis As Integer = 0
				For Each dr2 As Object In dr1.GetChildRows("POIAIRANALYSIS")
					ReDim Preserve AnalysisRef(nAnalysis), AnalysisResultIdentifier(nAnalysis)
					AnalysisRef(nAnalysis) = CStr(dr2("ANALYSISID"))
					AnalysisResultIdentifier(nAnalysis) = CStr(dr2("ANALYSISRESULTIDENTIFIER"))
					nAnalysis += 1
				Next

				If nAnalysis > 0 Then
					Dim deactivateResultsRequest1 As New DeactivateResultsRequest("JUPITER", CStr(dr1("Project")), AnalysisRef, AnalysisResultIdentifier)
					Dim deactivateResultsResponse1 As New DeactivateResultsResponse
					deactivateResultsResponse1 = BBServiceProd.DeactivateResults(deactivateResultsRequest1)
				End If

				Dim airSampleDeleteStruktur1 As New airSampleDeleteStruktur
				airSampleDeleteStruktur1.sampleIdentifierStruktur = New sampleIdentifierStruktur
				airSampleDeleteStruktur1.sampleIdentifierStruktur.project = CStr(dr1("Project"))
				airSampleDeleteStruktur1.sampleIdentifierStruktur.sampleId = CInt(dr1("SampleId"))
				airSampleDeleteStruktur1.sampleIdentifierStruktur.sampleIdSpecified = True
				Dim AirSampleDeleteResponse1 As New AirSampleDeleteResponse1
				AirSampleDeleteResponse1 = BBServiceProd.AirSampleDelete(New AirSampleDeleteRequest(airSampleDeleteStruktur1))
				If AirSampleDeleteResponse1.return.receiptStruktur.resultCode <> 0 Then
					ErrMessage = ErrMessage & vbCrLf & "Error deleting air analysis sample:" & vbCrLf
					ErrMessage = ErrMessage & AirSampleDeleteResponse1.return.receiptStruktur.resultDetail & vbCrLf
				End If
			Next

			' Delete locality reference etc (same process as for modul one_borehole_delete in DMP-Test)
			'''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
			If Not IsNothing(sampleSiteContentStruktur.localities) AndAlso _
					 sampleSiteContentStruktur.localities.Length > 0 Then
				' One link delete is sent per locality that the site read returned at the start.
				For i = 0 To sampleSiteContentStruktur.localities.Length - 1
					Dim sampleSiteLocalityDeleteStruktur1 As New sampleSiteLocalityDeleteStruktur
					sampleSiteLocalityDeleteStruktur1.sampleSiteId = SampleSiteId
					sampleSiteLocalityDeleteStruktur1.localityId = sampleSiteContentStruktur.localities(i).Value
					Dim SampleSiteLocalityDeleteResponse1 As New SampleSiteLocalityDeleteResponse1
					SampleSiteLocalityDeleteResponse1 = BBServiceProd.SampleSiteLocalityDelete(New SampleSiteLocalityDeleteRequest(sampleSiteLocalityDeleteStruktur1))
					If SampleSiteLocalityDeleteResponse1.return.receiptStruktur.resultCode <> 0 Then
						ErrMessage = ErrMessage & vbCrLf & "Error deleting locality reference:" & vbCrLf
						ErrMessage = ErrMessage & SampleSiteLocalityDeleteResponse1.return.receiptStruktur.resultDetail & vbCrLf
					End If
				Next
			End If

			' Finally, delete the sample site
			'''''''''''''''''''''''''''''''''
			Dim sampleSiteDeleteStruktur1 As New sampleSiteDeleteStruktur
			sampleSiteDeleteStruktur1.sampleSiteId = SampleSiteId
			Dim SampleSiteDeleteRequest1 As New SampleSiteDeleteRequest(sampleSiteDeleteStruktur1)
			Dim SampleSiteDeleteResponse1 As New SampleSiteDeleteResponse1
			' Only this final receipt can make the method return False.
			SampleSiteDeleteResponse1 = BBServiceProd.SampleSiteDelete(New SampleSiteDeleteRequest(sampleSiteDeleteStruktur1))
			If SampleSiteDeleteResponse1.return.receiptStruktur.resultCode <> 0 Then
				ErrMessage = ErrMessage & vbCrLf & "Error deleting sample site:" & vbCrLf
				ErrMessage = ErrMessage & SampleSiteDeleteResponse1.return.receiptStruktur.resultDetail & vbCrLf

				Return False
			End If

			' A True result may still come with error text from failed sample or link deletions.
			Return True
		Catch ex As System.Exception
			ErrMessage = ex.ToString
			Return False
		End Try
	End Function
	'####################################################################################################
	Function UploadBoreholeDocument(ByVal DB As DB, ByVal BoreholeNo As String, ByVal VersionNo As Integer, _
	 ByVal DocType As String, ByVal Filename As String, ByVal Comments As String, Optional ByRef ErrMessage As String = "") As Boolean
		' Uploads one file as a borehole document of the given DocType and VersionNo. ErrMessage
		' is cleared first, so any text in it afterwards comes from this call. The whole file is
		' read into memory and sent in a single request. Service failures return resultDetail, and
		' exceptions return only ex.Message.
		Try
			ErrMessage = ""

			' The client is rebuilt when none exists or when the shared credentials differ from
			' DB's. Because of Option Compare Text, credentials that differ only in letter case
			' count as equal and do not trigger a rebuild. The shared Username and Password are
			' overwritten before connecting, and later code that reads them will then use these
			' values.
			If BBServiceProd Is Nothing OrElse Username <> DB.dbUsername OrElse Password <> DB.dbPassword Then
				Username = DB.dbUsername
				Password = DB.dbPassword
				BBServiceProd = GetBBoringServiceProd20(Username, Password, ErrMessage)
				If BBServiceProd Is Nothing Then
					' The fixed text replaces anything the connection call wrote. BBServiceProd
					' stays Nothing, so the next call tries to connect again.
					ErrMessage = "Cannot connect to Jupiter database"
					Return False
				End If
			End If

			' Uploader dokument til Jupiter
			Dim boreholeBoreDocStruktur(0) As boreholeBoreDocStruktur
			' The create request takes an array of documents. The (0) declaration above gives it
			' exactly one slot, at index 0, for this document.
			Dim boreholeBoreDocStruktur1 As New boreholeBoreDocStruktur
			boreholeBoreDocStruktur1.boreholeNo = BoreholeNo
			boreholeBoreDocStruktur1.versionNo = VersionNo
			boreholeBoreDocStruktur1.docType = DocType '"DTGEO"
			' ReadAllBytes loads the entire file. A missing or unreadable file throws, and the
			' Catch returns False with only the exception message.
			boreholeBoreDocStruktur1.docFile = File.ReadAllBytes(Filename)
			boreholeBoreDocStruktur(0) = boreholeBoreDocStruktur1
			Dim BoreholeBoreDocCreateResponse1 As BoreholeBoreDocCreateResponse1
			Dim BoreholeBoreDocCreateRequest1 As New BoreholeBoreDocCreateRequest(boreholeBoreDocStruktur)
			BoreholeBoreDocCreateResponse1 = BBServiceProd.BoreholeBoreDocCreate(BoreholeBoreDocCreateRequest1)

			' resultCode 0 means the document was created. Any other code returns the service's
			' resultDetail in ErrMessage.
			If BoreholeBoreDocCreateResponse1.return.receiptStruktur.resultCode = 0 Then
				Return True
			Else
				ErrMessage = BoreholeBoreDocCreateResponse1.return.receiptStruktur.resultDetail
				Return False
			End If
		Catch ex As System.Exception
			ErrMessage = ex.Message
			Return False
		End Try
	End Function
	'####################################################################################################
	Function DeleteBoreholeDocument(ByVal DB As DB, ByVal FileId As Integer, Optional ByRef ErrMessage As String = "") As Boolean
		' Deletes one borehole document by FileId. Connection and credential handling are the same
		' as in UploadBoreholeDocument, and ErrMessage is likewise cleared on entry.
		Try
			ErrMessage = ""

			If BBServiceProd Is Nothing OrElse Username <> DB.dbUsername OrElse Password <> DB.dbPassword Then
				Username = DB.dbUsername
				Password = DB.dbPassword
				BBServiceProd = GetBBoringServiceProd20(Username, Password, ErrMessage)
				If BBServiceProd Is Nothing Then
					ErrMessage = "Cannot connect to Jupiter database"
					Return False
				End If
			End If

			' Sletter dokument (tidligere udtagede jordprøver) fra Jupiter
			Dim FileIds(0) As Integer
			' The delete request takes an array of file ids. A single id is placed at index 0 of a
			' one-element array.
			FileIds(0) = FileId
			Dim BoreholeBoreDocDeleteResponse1 As BoreholeBoreDocDeleteResponse1
			Dim BoreholeBoreDocDeleteRequest1 As New BoreholeBoreDocDeleteRequest(FileIds)
			BoreholeBoreDocDeleteResponse1 = BBServiceProd.BoreholeBoreDocDelete(BoreholeBoreDocDeleteRequest1)

			' Success depends only on resultCode being 0. Otherwise ErrMessage receives the
			' service's resultDetail.
			If BoreholeBoreDocDeleteResponse1.return.receiptStruktur.resultCode = 0 Then
				Return True
			Else
				ErrMessage = BoreholeBoreDocDeleteResponse1.return.receiptStruktur.resultDetail
				Return False
			End If
		Catch ex As System.Exception
			' Only the exception message is kept here, without the type or stack trace that the
			' deletion routines record.
			ErrMessage = ex.Message
			Return False
		End Try
	End Function
End Module
