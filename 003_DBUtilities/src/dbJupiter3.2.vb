' Sends a batch of changed DataRows from one table to the SOAP service behind
' dmp2.PCJupiterChannel, then writes the service's verdicts back onto those rows. Save runs in two
' passes, both keyed on DataTable.TableName. The first pass turns each row that GetJAction gives
' an action into a typed request and appends it to that table's request array. The second pass
' sends the whole array in one CUD call and hands the overall status and each per-row status to
' ErrHandler. For Borehole and WatLevel it also copies values from the reply into newly added
' rows. Afterwards the DataSet is put in a desktop or web cache, and the progress display is ended
' whatever the outcome, while Option Compare Text makes every string comparison here ignore letter
' case, including the table-name cases.
Option Compare Text

Imports System.Data.SqlClient ' need for sqlParameter declaration
Imports System.ServiceModel
Imports System.Web
Imports DBUtilities.PCJupiterXLProd

Partial Public Class dbJupiter3

    Inherits db

#Region "Constructors"
#End Region

#Region "Properties"

#End Region

#Region "Methods"

#Region "Save Data using SOAP"


    ''' <summary>
    ''' Save treats every row in CUDRows as a row of DataTable, because the one table name picks
    ''' both the request array and the service operation for the whole list. nErrors and ErrMessage
    ''' are outputs: they are cleared on entry and then filled through ErrHandler or the Catch
    ''' block. CUDRows itself is never replaced, though Borehole and WatLevel rows can have columns
    ''' rewritten. The result is True only when the call finishes without an exception and nErrors
    ''' ends at zero, so a caller must read nErrors and ErrMessage for the details behind a False.
    ''' </summary>
    Public Function Save(ByRef CUDRows As List(Of DataRow), ByRef nErrors As Integer, ByRef ErrMessage As String) As Boolean


        ' Shared by the request-building loop and every response loop; at each step it holds
        ' CUDRows(iR) for the current index.
        Dim row As DataRow
        ' Index into CUDRows in both passes, so in the second pass the same position iR ties a
        ' client row to responseRow(iR).
        Dim iR As Integer
        ' Number of rows turned into requests so far, and also the index of the next free slot;
        ' after the first pass it equals the length of the table's request array. It stays 0 when
        ' no row has an action or when the table name matches no case.
        Dim Cnt As Integer = 0
        Dim CUDResp As Object = Nothing


        ' Any exception from reading rows, from the service call or from the cache lands in the
        ' Catch block, which turns it into a False result; the Finally block runs in every case.
        Try

            ' Outputs are cleared first so that counts and text from an earlier call never carry
            ' into this one; the later ErrHandler calls start from these values.
            nErrors = 0
            ErrMessage = ""


            '---- for each request generate separate request record

            For iR = 0 To CUDRows.Count - 1

                ' Rows are read in list order, so requests enter the array in the same order as
                ' their rows in CUDRows.
                row = CUDRows(iR)

                ' GetJAction supplies the action text that every request below carries; it is
                ' computed once per row and reused by whichever case matches.
                Dim A As String = GetJAction(row)
                ' A row with no action gets no request slot and does not advance Cnt. Under Option
                ' Compare Text this is a text comparison. The row is still visited by the response
                ' loop of the second pass.
                If A = "" Then Continue For


                '---- add row to sampling request array 

                Select Case DataTable.TableName

                    ' Each case follows one pattern: grow this table's request array by one slot,
                    ' count the row, fill a new request with the action and with the row as
                    ' converted by the table's Read function, and store it in the new last slot.
                    ' Labels are compared under Option Compare Text, so TableName must match the
                    ' letters of a label but not their case.
                    Case "Locality"
                        ' ReDim Preserve sets the upper bound to Cnt, which gives Cnt + 1 slots
                        ' and keeps the existing entries. For the first row, Cnt is 0, so the
                        ' bound of 0 gives one slot; Cnt becomes 1 and the request lands in slot
                        ' 0. For the second row, a bound of 1 gives two slots, Cnt becomes 2, and
                        ' the request lands in slot 1. Because the bound comes from Cnt and not
                        ' from the old length, an array left longer by an earlier call is cut back
                        ' to this call's size on its first row.
                        ReDim Preserve LocalityRequests(Cnt)
                        Cnt += 1
                        ' A fresh request object is created for every row, so each slot holds its
                        ' own action and payload instead of sharing one instance.
                        Dim req As New localityRequest
                        req.action = A
                        ' LocalityRead converts the row into the locality value this request
                        ' carries. An exception thrown there ends the whole Save in the Catch
                        ' block before anything is sent.
                        req.locality = LocalityRead(row)
                        ' Cnt - 1 is the slot just added, because Cnt was increased between the
                        ' resize and this store.
                        LocalityRequests(Cnt - 1) = req


                    ' Every table has its own request array. During a call only the array whose
                    ' case matches TableName grows; all other arrays are left exactly as they
                    ' were.
                    Case "LocalityPlant"
                        ReDim Preserve LocalityPlantRequests(Cnt)
                        Cnt += 1
                        Dim req As New localityplantRequest
                        req.action = A
                        req.localityplant = LocalityplantRead(row)
                        LocalityPlantRequests(Cnt - 1) = req


                    ' The label must equal the table name letter for letter, apart from case. A
                    ' DataTable whose name is spelled differently falls through every case and
                    ' produces no request.
                    Case "LocalityBorhole"
                        ReDim Preserve LocalityBorholeRequests(Cnt)
                        Cnt += 1
                        Dim req As New localityborholeRequest
                        req.action = A
                        req.localityborhole = LocalityborholeRead(row)
                        LocalityBorholeRequests(Cnt - 1) = req


                    ' The second pass spells this label LocalityGeotechdoc. Option Compare Text
                    ' makes both spellings match the same table name, so the requests built here
                    ' are the ones sent there.
                    Case "LocalityGeotechDoc"
                        ReDim Preserve LocalityGeotechDocRequests(Cnt)
                        Cnt += 1
                        Dim req As New localitygeotechdocRequest
                        req.action = A
                        req.localitygeotechdoc = LocalityGeotechdocRead(row)
                        LocalityGeotechDocRequests(Cnt - 1) = req


                    Case "LocalitySampleSite"
                        ReDim Preserve LocalitySampleSiteRequests(Cnt)
                        Cnt += 1
                        Dim req As New localitysamplesiteRequest
                        req.action = A
                        req.localitysamplesite = LocalitysamplesiteRead(row)
                        LocalitySampleSiteRequests(Cnt - 1) = req


                    Case "ProjectPhase"
                        ReDim Preserve ProjectPhaseRequests(Cnt)
                        Cnt += 1
                        Dim req As New projectphaseRequest
                        req.action = A
                        req.projectphase = ProjectphaseRead(row)
                        ProjectPhaseRequests(Cnt - 1) = req


                    ' Borehole requests are built like all the others. Their replies are also used
                    ' in the second pass to copy the service's borehole id and number into newly
                    ' added rows.
                    Case "Borehole"
                        ReDim Preserve BoreholeRequests(Cnt)
                        Cnt += 1
                        Dim req As New boreholeRequest
                        req.action = A
                        req.borehole = BoreholeRead(row)
                        BoreholeRequests(Cnt - 1) = req


                    ' Labelled BoreDoc here and Boredoc in the second pass; the text comparison
                    ' treats both as the same table.
                    Case "BoreDoc"
                        ReDim Preserve BoredocRequests(Cnt)
                        Cnt += 1
                        Dim req As New boredocRequest
                        req.action = A
                        req.boredoc = BoredocRead(row)
                        BoredocRequests(Cnt - 1) = req


                    Case "Borhrema"
                        ReDim Preserve BorhremaRequests(Cnt)
                        Cnt += 1
                        Dim req As New borhremaRequest
                        req.action = A
                        req.borhrema = BorhremaRead(row)
                        BorhremaRequests(Cnt - 1) = req


                    Case "BorhDiam"
                        ReDim Preserve BorhdiamRequests(Cnt)
                        Cnt += 1
                        Dim req As New borhdiamRequest
                        req.action = A
                        req.borhdiam = BorhdiamRead(row)
                        BorhdiamRequests(Cnt - 1) = req


                    Case "Drilmeth"
                        ReDim Preserve DrilmethRequests(Cnt)
                        Cnt += 1
                        Dim req As New drilmethRequest
                        req.action = A
                        req.drilmeth = DrilmethRead(row)
                        DrilmethRequests(Cnt - 1) = req


                    Case "Casing"
                        ReDim Preserve CasingRequests(Cnt)
                        Cnt += 1
                        Dim req As New casingRequest
                        req.action = A
                        req.casing = CasingRead(row)
                        CasingRequests(Cnt - 1) = req


                    Case "GravPack"
                        ReDim Preserve GravpackRequests(Cnt)
                        Cnt += 1
                        Dim req As New gravpackRequest
                        req.action = A
                        req.gravpack = GravpackRead(row)
                        GravpackRequests(Cnt - 1) = req


                    Case "Grout"
                        ReDim Preserve GroutRequests(Cnt)
                        Cnt += 1
                        Dim req As New groutRequest
                        req.action = A
                        req.grout = GroutRead(row)
                        GroutRequests(Cnt - 1) = req


                    Case "LithSamp"
                        ReDim Preserve LithSampRequests(Cnt)
                        Cnt += 1
                        Dim req As New lithsampRequest
                        req.action = A
                        req.lithsamp = LithsampRead(row)
                        LithSampRequests(Cnt - 1) = req


                    Case "ChroStra"
                        ReDim Preserve ChroStraRequests(Cnt)
                        Cnt += 1
                        Dim req As New chrostraRequest
                        req.action = A
                        req.chrostra = ChrostraRead(row)
                        ChroStraRequests(Cnt - 1) = req


                    Case "ClimStra"
                        ReDim Preserve ClimStraRequests(Cnt)
                        Cnt += 1
                        Dim req As New climstraRequest
                        req.action = A
                        req.climstra = ClimstraRead(row)
                        ClimStraRequests(Cnt - 1) = req


                    Case "BioStra"
                        ReDim Preserve BioStraRequests(Cnt)
                        Cnt += 1
                        Dim req As New biostraRequest
                        req.action = A
                        req.biostra = BiostraRead(row)
                        BioStraRequests(Cnt - 1) = req


                    Case "DeposEnv"
                        ReDim Preserve DeposEnvRequests(Cnt)
                        Cnt += 1
                        Dim req As New deposenvRequest
                        req.action = A
                        req.deposenv = DeposenvRead(row)
                        DeposEnvRequests(Cnt - 1) = req


                    ' The GRW chemistry, soil and air tables each come as a sample, analysis and
                    ' remark triple. Each table still has its own array and its own service
                    ' operation, so a sample and its analyses go out in separate Save calls.
                    Case "GRWChemSample"
                        ReDim Preserve GrwChemSampleRequests(Cnt)
                        Cnt += 1
                        Dim req As New grwchemsampleRequest
                        req.action = A
                        req.grwchemsample = GrwchemsampleRead(row)
                        GrwChemSampleRequests(Cnt - 1) = req


                    Case "GRWChemAnalysis"
                        ReDim Preserve GrwChemAnalysisRequests(Cnt)
                        Cnt += 1
                        Dim req As New grwchemanalysisRequest
                        req.action = A
                        req.grwchemanalysis = GrwchemanalysisRead(row)
                        GrwChemAnalysisRequests(Cnt - 1) = req


                    Case "GRWSampleRemark"
                        ReDim Preserve GrwSampleRemarkRequests(Cnt)
                        Cnt += 1
                        Dim req As New grwsampleremarkRequest
                        req.action = A
                        req.grwsampleremark = GrwsampleremarkRead(row)
                        GrwSampleRemarkRequests(Cnt - 1) = req


                    Case "GRWSoilSample"
                        ReDim Preserve GrwSoilSampleRequests(Cnt)
                        Cnt += 1
                        Dim req As New grwsoilsampleRequest
                        req.action = A
                        req.grwsoilsample = GrwsoilsampleRead(row)
                        GrwSoilSampleRequests(Cnt - 1) = req


                    Case "GRWSoilAnalysis"
                        ReDim Preserve GrwSoilAnalysisRequests(Cnt)
                        Cnt += 1
                        Dim req As New grwsoilanalysisRequest
                        req.action = A
                        req.grwsoilanalysis = GrwsoilanalysisRead(row)
                        GrwSoilAnalysisRequests(Cnt - 1) = req


                    Case "GRWSoilSampleRemark"
                        ReDim Preserve GrwSoilSampleremarkRequests(Cnt)
                        Cnt += 1
                        Dim req As New grwsoilsampleremarkRequest
                        req.action = A
                        req.grwsoilsampleremark = GrwsoilsampleremarkRead(row)
                        GrwSoilSampleremarkRequests(Cnt - 1) = req


                    Case "GRWAirSample"
                        ReDim Preserve GrwAirSampleRequests(Cnt)
                        Cnt += 1
                        Dim req As New grwairsampleRequest
                        req.action = A
                        req.grwairsample = GrwairsampleRead(row)
                        GrwAirSampleRequests(Cnt - 1) = req


                    Case "GRWAirAnalysis"
                        ReDim Preserve GrwAirAnalysisRequests(Cnt)
                        Cnt += 1
                        Dim req As New grwairanalysisRequest
                        req.action = A
                        req.grwairanalysis = GrwairanalysisRead(row)
                        GrwAirAnalysisRequests(Cnt - 1) = req


                    Case "GRWAirSampleRemark"
                        ReDim Preserve GrwAirSampleRemarkRequests(Cnt)
                        Cnt += 1
                        Dim req As New grwairsampleremarkRequest
                        req.action = A
                        req.grwairsampleremark = GrwairsampleremarkRead(row)
                        GrwAirSampleRemarkRequests(Cnt - 1) = req


                    Case "Intake"
                        ReDim Preserve IntakeRequests(Cnt)
                        Cnt += 1
                        Dim req As New intakeRequest
                        req.action = A
                        req.intake = IntakeRead(row)
                        IntakeRequests(Cnt - 1) = req


                    Case "Screen"
                        ReDim Preserve ScreenRequests(Cnt)
                        Cnt += 1
                        Dim req As New screenRequest
                        req.action = A
                        req.screen = ScreenRead(row)
                        ScreenRequests(Cnt - 1) = req


                    ' WatLevel is the second of the two tables whose replies carry values that are
                    ' copied back into added rows.
                    Case "WatLevel"
                        ReDim Preserve WatlevelRequests(Cnt)
                        Cnt += 1
                        Dim req As New watlevelRequest
                        req.action = A
                        req.watlevel = WatlevelRead(row)
                        WatlevelRequests(Cnt - 1) = req

                    Case "WatLevMP"
                        ReDim Preserve WatlevmpRequests(Cnt)
                        Cnt += 1
                        Dim req As New watlevmpRequest
                        req.action = A
                        req.watlevmp = WatlevmpRead(row)
                        WatlevmpRequests(Cnt - 1) = req


                    ' Written Abandgrout here and AbandGrout in the second pass; under Option
                    ' Compare Text both match the same TableName.
                    Case "Abandgrout"
                        ReDim Preserve AbandgroutRequests(Cnt)
                        Cnt += 1
                        Dim req As New abandgroutRequest
                        req.action = A
                        req.abandgrout = AbandGroutRead(row)
                        AbandgroutRequests(Cnt - 1) = req

                    Case "Pumping"
                        ReDim Preserve PumpingRequests(Cnt)
                        Cnt += 1
                        Dim req As New pumpingRequest
                        req.action = A
                        req.pumping = PumpingRead(row)
                        PumpingRequests(Cnt - 1) = req

                    Case "Recovery"
                        ReDim Preserve RecoveryRequests(Cnt)
                        Cnt += 1
                        Dim req As New recoveryRequest
                        req.action = A
                        req.recovery = RecoveryRead(row)
                        RecoveryRequests(Cnt - 1) = req


                    Case "SampleSite"
                        ReDim Preserve SamplesiteRequests(Cnt)
                        Cnt += 1
                        Dim req As New samplesiteRequest
                        req.action = A
                        req.samplesite = SampleSiteRead(row)
                        SamplesiteRequests(Cnt - 1) = req


                    ' Like the GRW tables, the POI and PLT water, soil, chemistry and air tables
                    ' are sent one table per call. None of their replies write values back to the
                    ' rows.
                    Case "POIWaterSample"
                        ReDim Preserve PoiWaterSampleRequests(Cnt)
                        Cnt += 1
                        Dim req As New poiwatersampleRequest
                        req.action = A
                        req.poiwatersample = PoiwatersampleRead(row)
                        PoiWaterSampleRequests(Cnt - 1) = req


                    Case "POIWaterAnalysis"
                        ReDim Preserve PoiWaterAnalysisRequests(Cnt)
                        Cnt += 1
                        Dim req As New poiwateranalysisRequest
                        req.action = A
                        req.poiwateranalysis = PoiwateranalysisRead(row)
                        PoiWaterAnalysisRequests(Cnt - 1) = req


                    Case "POIWaterSampleRemark"
                        ReDim Preserve PoiWaterSampleRemarkRequests(Cnt)
                        Cnt += 1
                        Dim req As New poiwatersampleremarkRequest
                        req.action = A
                        req.poiwatersampleremark = PoiwatersampleremarkRead(row)
                        PoiWaterSampleRemarkRequests(Cnt - 1) = req


                    Case "POISoilSample"
                        ReDim Preserve PoisoilsampleRequests(Cnt)
                        Cnt += 1
                        Dim req As New poisoilsampleRequest
                        req.action = A
                        req.poisoilsample = PoisoilsampleRead(row)
                        PoisoilsampleRequests(Cnt - 1) = req


                    Case "POISoilAnalysis"
                        ReDim Preserve PoisoilanalysisRequests(Cnt)
                        Cnt += 1
                        Dim req As New poisoilanalysisRequest
                        req.action = A
                        req.poisoilanalysis = PoisoilanalysisRead(row)
                        PoisoilanalysisRequests(Cnt - 1) = req


                    Case "POISoilSampleRemark"
                        ReDim Preserve PoisoilsampleremarkRequests(Cnt)
                        Cnt += 1
                        Dim req As New poisoilsampleremarkRequest
                        req.action = A
                        req.poisoilsampleremark = PoisoilsampleremarkRead(row)
                        PoisoilsampleremarkRequests(Cnt - 1) = req


                    Case "POIAirSample"
                        ReDim Preserve PoiairsampleRequests(Cnt)
                        Cnt += 1
                        Dim req As New poiairsampleRequest
                        req.action = A
                        req.poiairsample = PoiairsampleRead(row)
                        PoiairsampleRequests(Cnt - 1) = req


                    Case "POIAirAnalysis"
                        ReDim Preserve PoiairanalysisRequests(Cnt)
                        Cnt += 1
                        Dim req As New poiairanalysisRequest
                        req.action = A
                        req.poiairanalysis = PoiairanalysisRead(row)
                        PoiairanalysisRequests(Cnt - 1) = req

                    Case "POIAirSampleRemark"
                        ReDim Preserve PoiairsampleremarkRequests(Cnt)
                        Cnt += 1
                        Dim req As New poiairsampleremarkRequest
                        req.action = A
                        req.poiairsampleremark = PoiairsampleremarkRead(row)
                        PoiairsampleremarkRequests(Cnt - 1) = req


                    ' The DRW, catchment, intake, measuring-station and WRR tables below use the
                    ' same pattern, with no special handling in either pass.
                    Case "DRWPlant"
                        ReDim Preserve DrwplantRequests(Cnt)
                        Cnt += 1
                        Dim req As New drwplantRequest
                        req.action = A
                        req.drwplant = DrwplantRead(row)
                        DrwplantRequests(Cnt - 1) = req

                    Case "DRWPlantCompanyType"
                        ReDim Preserve DrwplantcompanytypeRequests(Cnt)
                        Cnt += 1
                        Dim req As New drwplantcompanytypeRequest
                        req.action = A
                        req.drwplantcompanytype = DrwplantcompanytypeRead(row)
                        DrwplantcompanytypeRequests(Cnt - 1) = req

                    Case "CatchPerm"
                        ReDim Preserve CatchpermRequests(Cnt)
                        Cnt += 1
                        Dim req As New catchpermRequest
                        req.action = A
                        req.catchperm = CatchpermRead(row)
                        CatchpermRequests(Cnt - 1) = req


                    Case "BoreCatchCond"
                        ReDim Preserve BorecatchcondRequests(Cnt)
                        Cnt += 1
                        Dim req As New borecatchcondRequest
                        req.action = A
                        req.borecatchcond = BorecatchcondRead(row)
                        BorecatchcondRequests(Cnt - 1) = req

                    Case "DRWPlantIntake"
                        ReDim Preserve DrwplantintakeRequests(Cnt)
                        Cnt += 1
                        Dim req As New drwplantintakeRequest
                        req.action = A
                        req.drwplantintake = DrwplantintakeRead(row)
                        DrwplantintakeRequests(Cnt - 1) = req


                    Case "IntakeCatchment"
                        ReDim Preserve IntakecatchmentRequests(Cnt)
                        Cnt += 1
                        Dim req As New intakecatchmentRequest
                        req.action = A
                        req.intakecatchment = IntakecatchmentRead(row)
                        IntakecatchmentRequests(Cnt - 1) = req

                    Case "MeasuringStation"
                        ReDim Preserve MeasuringstationRequests(Cnt)
                        Cnt += 1
                        Dim req As New measuringstationRequest
                        req.action = A
                        req.measuringstation = MeasuringStationRead(row)
                        MeasuringstationRequests(Cnt - 1) = req


                    Case "PLTChemSample"
                        ReDim Preserve PltchemsampleRequests(Cnt)
                        Cnt += 1
                        Dim req As New pltchemsampleRequest
                        req.action = A
                        req.pltchemsample = PLTchemsampleRead(row)
                        PltchemsampleRequests(Cnt - 1) = req


                    Case "PLTChemAnalysis"
                        ReDim Preserve PltchemanalysisRequests(Cnt)
                        Cnt += 1
                        Dim req As New pltchemanalysisRequest
                        req.action = A
                        req.pltchemanalysis = PLTChemanalysisRead(row)
                        PltchemanalysisRequests(Cnt - 1) = req


                    Case "PLTChemSampleRemark"
                        ReDim Preserve PltchemsampleremarkRequests(Cnt)
                        Cnt += 1
                        Dim req As New pltchemsampleremarkRequest
                        req.action = A
                        req.pltchemsampleremark = PLTChemsampleremarkRead(row)
                        PltchemsampleremarkRequests(Cnt - 1) = req


                    Case "PLTAirSample"
                        ReDim Preserve PltairsampleRequests(Cnt)
                        Cnt += 1
                        Dim req As New pltairsampleRequest
                        req.action = A
                        req.pltairsample = PLTAirsampleRead(row)
                        PltairsampleRequests(Cnt - 1) = req


                    Case "PLTAirAnalysis"
                        ReDim Preserve PltairanalysisRequests(Cnt)
                        Cnt += 1
                        Dim req As New pltairanalysisRequest
                        req.action = A
                        req.pltairanalysis = PLTAiranalysisRead(row)
                        PltairanalysisRequests(Cnt - 1) = req

                    Case "PLTAirSampleRemark"
                        ReDim Preserve PltairsampleremarkRequests(Cnt)
                        Cnt += 1
                        Dim req As New pltairsampleremarkRequest
                        req.action = A
                        req.pltairsampleremark = PLTAirsampleremarkRead(row)
                        PltairsampleremarkRequests(Cnt - 1) = req

                    Case "WRRCatchment"
                        ReDim Preserve WrrcatchmentRequests(Cnt)
                        Cnt += 1
                        Dim req As New wrrcatchmentRequest
                        req.action = A
                        req.wrrcatchment = WrrcatchmentRead(row)
                        WrrcatchmentRequests(Cnt - 1) = req


                    Case "WRRExport"
                        ReDim Preserve WrrexportRequests(Cnt)
                        Cnt += 1
                        Dim req As New wrrexportRequest
                        req.action = A
                        req.wrrexport = WrrexportRead(row)
                        WrrexportRequests(Cnt - 1) = req


                    Case "WRRSupply"
                        ReDim Preserve WrrsupplyRequests(Cnt)
                        Cnt += 1
                        Dim req As New wrrsupplyRequest
                        req.action = A
                        req.wrrsupply = WrrsupplyRead(row)
                        WrrsupplyRequests(Cnt - 1) = req


                    Case "DRWFirm"
                        ReDim Preserve DrwfirmRequests(Cnt)
                        Cnt += 1
                        Dim req As New drwfirmRequest
                        req.action = A
                        req.drwfirm = DrwfirmRead(row)
                        DrwfirmRequests(Cnt - 1) = req


                    ' This is the last label. A TableName that matches none of the labels leaves
                    ' Cnt at 0 and every array untouched. The second pass then matches no case
                    ' either, so Save only refreshes the cache and returns True.
                    Case "DRWFirmRef"
                        ReDim Preserve DrwfirmrefRequests(Cnt)
                        Cnt += 1
                        Dim req As New drwfirmrefRequest
                        req.action = A
                        req.drwfirmref = DrwfirmrefRead(row)
                        DrwfirmrefRequests(Cnt - 1) = req
                End Select


            Next


            '---- execute method and read errors (if any)

            Select Case DataTable.TableName

                ' Second pass: the whole array built above goes to the service in a single call,
                ' so all rows of the batch are sent together and their results come back together.
                ' If the first pass found no row with an action, the array passed is whatever the
                ' field already held.
                Case "Locality"
                    ' F holds the service reply. Its totalResponse carries one overall status and,
                    ' when present, one status per row.
                    Dim F As New localityCUDResponse1
                    ' localityCUDRequest wraps the array in the operation's request message. The
                    ' call blocks until the reply arrives, and a communication failure or service
                    ' fault surfaces as an exception handled by the Catch block.
                    F = dmp2.PCJupiterChannel.localityCUD(New localityCUDRequest(LocalityRequests))

                    ' The overall reason is passed on first, so a batch-level failure is recorded
                    ' even when the service returns no per-row statuses.
                    ErrHandler(F.totalResponse.totalStatus.resultReason, _
                              nErrors, ErrMessage)

                    ' When the reply has no per-row statuses, whatever the overall check left in
                    ' nErrors and ErrMessage becomes the result of the Save.
                    If Not IsNothing(F.totalResponse.responseRow) Then
                        ' When per-row statuses are present, the count restarts at zero so that
                        ' only the row results decide the return value. ErrMessage is not cleared,
                        ' so any text the overall check added is kept.
                        nErrors = 0
                        ' Row results are matched by position: responseRow(iR) is read as the
                        ' reply for CUDRows(iR), for every row in the list, including rows skipped
                        ' in the first pass. A reply array shorter than CUDRows makes the index
                        ' throw, and the Catch block then returns False.
                        For iR = 0 To CUDRows.Count - 1
                            row = CUDRows(iR)
                            ' Declared As Object, so the status is read by late binding; every
                            ' table's reply row is handled the same way without naming its type.
                            Dim Response As Object = F.totalResponse.responseRow(iR)
                            ' The second argument is a comma-separated list of column names,
                            ' passed to ErrHandler together with the row and the service's detail
                            ' text. Locality passes three names; most tables pass an empty list.
                            ErrHandler(row, "LOCALITYIDENT,TITLE,GUID", Response.status.resultDetail, nErrors, ErrMessage)
                        Next
                    End If


                ' From here on, most cases differ from Locality only in their request and reply
                ' types and in an empty column list. A change to the status handling has to be
                ' repeated in each case.
                Case "LocalityPlant"
                    Dim F As New localityplantCUDResponse1
                    F = dmp2.PCJupiterChannel.localityplantCUD(New localityplantCUDRequest(LocalityPlantRequests))

                    ErrHandler(F.totalResponse.totalStatus.resultReason, _
                              nErrors, ErrMessage)

                    If Not IsNothing(F.totalResponse.responseRow) Then
                        nErrors = 0
                        For iR = 0 To CUDRows.Count - 1
                            row = CUDRows(iR)
                            Dim Response As Object = F.totalResponse.responseRow(iR)
                            ErrHandler(row, "", Response.status.resultDetail, nErrors, ErrMessage)
                        Next
                    End If


                Case "LocalityBorhole"
                    Dim F As New localityborholeCUDResponse1
                    F = dmp2.PCJupiterChannel.localityborholeCUD(New localityborholeCUDRequest(LocalityBorholeRequests))

                    ErrHandler(F.totalResponse.totalStatus.resultReason, _
                              nErrors, ErrMessage)

                    If Not IsNothing(F.totalResponse.responseRow) Then
                        nErrors = 0
                        For iR = 0 To CUDRows.Count - 1
                            row = CUDRows(iR)
                            Dim Response As Object = F.totalResponse.responseRow(iR)
                            ErrHandler(row, "", Response.status.resultDetail, nErrors, ErrMessage)
                        Next
                    End If


                Case "LocalitySampleSite"
                    Dim F As New localitysamplesiteCUDResponse1
                    F = dmp2.PCJupiterChannel.localitysamplesiteCUD(New localitysamplesiteCUDRequest(LocalitySampleSiteRequests))

                    ErrHandler(F.totalResponse.totalStatus.resultReason, _
                              nErrors, ErrMessage)

                    If Not IsNothing(F.totalResponse.responseRow) Then
                        nErrors = 0
                        For iR = 0 To CUDRows.Count - 1
                            row = CUDRows(iR)
                            Dim Response As Object = F.totalResponse.responseRow(iR)
                            ErrHandler(row, "", Response.status.resultDetail, nErrors, ErrMessage)
                        Next
                    End If


                Case "LocalityGeotechdoc"
                    Dim F As New localitygeotechdocCUDResponse1
                    F = dmp2.PCJupiterChannel.localitygeotechdocCUD(New localitygeotechdocCUDRequest(LocalityGeotechDocRequests))

                    ErrHandler(F.totalResponse.totalStatus.resultReason, _
                              nErrors, ErrMessage)

                    If Not IsNothing(F.totalResponse.responseRow) Then
                        nErrors = 0
                        For iR = 0 To CUDRows.Count - 1
                            row = CUDRows(iR)
                            Dim Response As Object = F.totalResponse.responseRow(iR)
                            ErrHandler(row, "", Response.status.resultDetail, nErrors, ErrMessage)
                        Next
                    End If


                Case "ProjectPhase"
                    Dim F As New projectphaseCUDResponse1
                    F = dmp2.PCJupiterChannel.projectphaseCUD(New projectphaseCUDRequest(ProjectPhaseRequests))

                    ErrHandler(F.totalResponse.totalStatus.resultReason, _
                              nErrors, ErrMessage)

                    If Not IsNothing(F.totalResponse.responseRow) Then
                        nErrors = 0
                        For iR = 0 To CUDRows.Count - 1
                            row = CUDRows(iR)
                            Dim Response As Object = F.totalResponse.responseRow(iR)
                            ErrHandler(row, "", Response.status.resultDetail, nErrors, ErrMessage)
                        Next
                    End If


                ' Borehole is the only case that reads the reply as a typed response, and it
                ' copies the borehole id and number the service returns into added rows.
                Case "Borehole"
                    Dim F As New boreholeCUDResponse1
                    F = dmp2.PCJupiterChannel.boreholeCUD(New boreholeCUDRequest(BoreholeRequests))

                    ErrHandler(F.totalResponse.totalStatus.resultReason, _
                              nErrors, ErrMessage)

                    If Not IsNothing(F.totalResponse.responseRow) Then
                        nErrors = 0
                        For iR = 0 To CUDRows.Count - 1
                            row = CUDRows(iR)
                            ' Typed as boreholeResponse instead of Object, so the borehole member
                            ' below is read with early binding.
                            Dim Response As boreholeResponse = F.totalResponse.responseRow(iR)
                            ' Only rows added on the client and accepted by the service, that is
                            ' with an empty resultDetail, receive values. Because RowState is
                            ' tested first and AndAlso stops there, the reply detail is read only
                            ' for added rows, and deleted or modified rows are never written.
                            If row.RowState = DataRowState.Added AndAlso Response.status.resultDetail = "" Then
                                Dim BH As borehole = Response.borehole
                                ' The client row takes the id and number from the borehole object
                                ' in its reply, so it carries the values the service returned for
                                ' that row.
                                row("BoreholeId") = BH.boreholeid
                                row("BoreholeNo") = BH.boreholeno
                            End If
                            ' Borehole errors are reported with BOREHOLENO and GUID as the named
                            ' columns. ErrHandler runs after the copy, so it sees the row with the
                            ' returned values already set.
                            ErrHandler(row, "BOREHOLENO,GUID", Response.status.resultDetail, nErrors, ErrMessage)
                        Next

                        ' Any row error cancels the new keys of the whole batch: every added row
                        ' has BoreholeId and BoreholeNo set back to DBNull, including rows the
                        ' service accepted. Take three added rows where the third is rejected. If
                        ' ErrHandler counts that rejection, nErrors is above 0 after the loop, and
                        ' all three rows lose the values copied above.
                        If nErrors > 0 Then
                            ' A separate loop is needed because nErrors is only final once every
                            ' row has passed through ErrHandler in the loop above.
                            For iR = 0 To CUDRows.Count - 1
                                row = CUDRows(iR)
                                ' Modified and deleted rows are skipped, so their existing keys
                                ' stay as they were.
                                If row.RowState = DataRowState.Added Then
                                    ' DBNull leaves both columns empty instead of restoring any
                                    ' value the row held before the copy.
                                    row("BoreholeId") = DBNull.Value
                                    row("BoreholeNo") = DBNull.Value
                                End If
                            Next
                        End If
                    End If


                Case "Boredoc"
                    Dim F As New boredocCUDResponse1
                    F = dmp2.PCJupiterChannel.boredocCUD(New boredocCUDRequest(BoredocRequests))

                    ErrHandler(F.totalResponse.totalStatus.resultReason, _
                              nErrors, ErrMessage)

                    If Not IsNothing(F.totalResponse.responseRow) Then
                        nErrors = 0
                        For iR = 0 To CUDRows.Count - 1
                            row = CUDRows(iR)
                            Dim Response As Object = F.totalResponse.responseRow(iR)
                            ErrHandler(row, "", Response.status.resultDetail, nErrors, ErrMessage)
                        Next
                    End If


                Case "Borhrema"
                    Dim F As New borhremaCUDResponse1
                    F = dmp2.PCJupiterChannel.borhremaCUD(New borhremaCUDRequest(BorhremaRequests))

                    ErrHandler(F.totalResponse.totalStatus.resultReason, _
                              nErrors, ErrMessage)

                    If Not IsNothing(F.totalResponse.responseRow) Then
                        nErrors = 0
                        For iR = 0 To CUDRows.Count - 1
                            row = CUDRows(iR)
                            Dim Response As Object = F.totalResponse.responseRow(iR)
                            ErrHandler(row, "", Response.status.resultDetail, nErrors, ErrMessage)
                        Next
                    End If


                Case "BorhDiam"
                    Dim F As New borhdiamCUDResponse1
                    F = dmp2.PCJupiterChannel.borhdiamCUD(New borhdiamCUDRequest(BorhdiamRequests))

                    ErrHandler(F.totalResponse.totalStatus.resultReason, _
                              nErrors, ErrMessage)

                    If Not IsNothing(F.totalResponse.responseRow) Then
                        nErrors = 0
                        For iR = 0 To CUDRows.Count - 1
                            row = CUDRows(iR)
                            Dim Response As Object = F.totalResponse.responseRow(iR)
                            ErrHandler(row, "", Response.status.resultDetail, nErrors, ErrMessage)
                        Next
                    End If


                Case "Drilmeth"
                    Dim F As New drilmethCUDResponse1
                    F = dmp2.PCJupiterChannel.drilmethCUD(New drilmethCUDRequest(DrilmethRequests))

                    ErrHandler(F.totalResponse.totalStatus.resultReason, _
                              nErrors, ErrMessage)

                    If Not IsNothing(F.totalResponse.responseRow) Then
                        nErrors = 0
                        For iR = 0 To CUDRows.Count - 1
                            row = CUDRows(iR)
                            Dim Response As Object = F.totalResponse.responseRow(iR)
                            ErrHandler(row, "", Response.status.resultDetail, nErrors, ErrMessage)
                        Next
                    End If


                Case "Casing"
                    Dim F As New casingCUDResponse1
                    F = dmp2.PCJupiterChannel.casingCUD(New casingCUDRequest(CasingRequests))

                    ErrHandler(F.totalResponse.totalStatus.resultReason, _
                              nErrors, ErrMessage)

                    If Not IsNothing(F.totalResponse.responseRow) Then
                        nErrors = 0
                        For iR = 0 To CUDRows.Count - 1
                            row = CUDRows(iR)
                            Dim Response As Object = F.totalResponse.responseRow(iR)
                            ErrHandler(row, "", Response.status.resultDetail, nErrors, ErrMessage)
                        Next
                    End If


                Case "GravPack"
                    Dim F As New gravpackCUDResponse1
                    F = dmp2.PCJupiterChannel.gravpackCUD(New gravpackCUDRequest(GravpackRequests))

                    ErrHandler(F.totalResponse.totalStatus.resultReason, _
                              nErrors, ErrMessage)

                    If Not IsNothing(F.totalResponse.responseRow) Then
                        nErrors = 0
                        For iR = 0 To CUDRows.Count - 1
                            row = CUDRows(iR)
                            Dim Response As Object = F.totalResponse.responseRow(iR)
                            ErrHandler(row, "", Response.status.resultDetail, nErrors, ErrMessage)
                        Next
                    End If


                Case "Grout"
                    Dim F As New groutCUDResponse1
                    F = dmp2.PCJupiterChannel.groutCUD(New groutCUDRequest(GroutRequests))

                    ErrHandler(F.totalResponse.totalStatus.resultReason, _
                              nErrors, ErrMessage)

                    If Not IsNothing(F.totalResponse.responseRow) Then
                        nErrors = 0
                        For iR = 0 To CUDRows.Count - 1
                            row = CUDRows(iR)
                            Dim Response As Object = F.totalResponse.responseRow(iR)
                            ErrHandler(row, "", Response.status.resultDetail, nErrors, ErrMessage)
                        Next
                    End If


                Case "LithSamp"
                    Dim F As New lithsampCUDResponse1
                    F = dmp2.PCJupiterChannel.lithsampCUD(New lithsampCUDRequest(LithSampRequests))

                    ErrHandler(F.totalResponse.totalStatus.resultReason, _
                              nErrors, ErrMessage)

                    If Not IsNothing(F.totalResponse.responseRow) Then
                        nErrors = 0
                        For iR = 0 To CUDRows.Count - 1
                            row = CUDRows(iR)
                            Dim Response As Object = F.totalResponse.responseRow(iR)
                            ' LithSamp passes ErrHandler seven column names in one comma-separated
                            ' string, starting with GUID and ending with GUID_BOREHOLE.
                            ErrHandler(row, "GUID,SAMPLEID,SAMPLENO,TOP,ROCKSYMBOL,OTHERDESCR,GUID_BOREHOLE", Response.status.resultDetail, nErrors, ErrMessage)
                        Next
                    End If


                Case "ChroStra"
                    Dim F As New chrostraCUDResponse1
                    F = dmp2.PCJupiterChannel.chrostraCUD(New chrostraCUDRequest(ChroStraRequests))

                    ErrHandler(F.totalResponse.totalStatus.resultReason, _
                              nErrors, ErrMessage)

                    If Not IsNothing(F.totalResponse.responseRow) Then
                        nErrors = 0
                        For iR = 0 To CUDRows.Count - 1
                            row = CUDRows(iR)
                            Dim Response As Object = F.totalResponse.responseRow(iR)
                            ErrHandler(row, "", Response.status.resultDetail, nErrors, ErrMessage)
                        Next
                    End If


                Case "ClimStra"
                    Dim F As New climstraCUDResponse1
                    F = dmp2.PCJupiterChannel.climstraCUD(New climstraCUDRequest(ClimStraRequests))

                    ErrHandler(F.totalResponse.totalStatus.resultReason, _
                              nErrors, ErrMessage)

                    If Not IsNothing(F.totalResponse.responseRow) Then
                        nErrors = 0
                        For iR = 0 To CUDRows.Count - 1
                            row = CUDRows(iR)
                            Dim Response As Object = F.totalResponse.responseRow(iR)
                            ErrHandler(row, "", Response.status.resultDetail, nErrors, ErrMessage)
                        Next
                    End If


                Case "BioStra"
                    Dim F As New biostraCUDResponse1
                    F = dmp2.PCJupiterChannel.biostraCUD(New biostraCUDRequest(BioStraRequests))

                    ErrHandler(F.totalResponse.totalStatus.resultReason, _
                              nErrors, ErrMessage)

                    If Not IsNothing(F.totalResponse.responseRow) Then
                        nErrors = 0
                        For iR = 0 To CUDRows.Count - 1
                            row = CUDRows(iR)
                            Dim Response As Object = F.totalResponse.responseRow(iR)
                            ErrHandler(row, "", Response.status.resultDetail, nErrors, ErrMessage)
                        Next
                    End If


                Case "DeposEnv"
                    Dim F As New deposenvCUDResponse1
                    F = dmp2.PCJupiterChannel.deposenvCUD(New deposenvCUDRequest(DeposEnvRequests))

                    ErrHandler(F.totalResponse.totalStatus.resultReason, _
                              nErrors, ErrMessage)

                    If Not IsNothing(F.totalResponse.responseRow) Then
                        nErrors = 0
                        For iR = 0 To CUDRows.Count - 1
                            row = CUDRows(iR)
                            Dim Response As Object = F.totalResponse.responseRow(iR)
                            ErrHandler(row, "", Response.status.resultDetail, nErrors, ErrMessage)
                        Next
                    End If


                Case "GRWChemSample"
                    Dim F As New grwchemsampleCUDResponse1
                    F = dmp2.PCJupiterChannel.grwchemsampleCUD(New grwchemsampleCUDRequest(GrwChemSampleRequests))

                    ErrHandler(F.totalResponse.totalStatus.resultReason, _
                              nErrors, ErrMessage)

                    If Not IsNothing(F.totalResponse.responseRow) Then
                        nErrors = 0
                        For iR = 0 To CUDRows.Count - 1
                            row = CUDRows(iR)
                            Dim Response As Object = F.totalResponse.responseRow(iR)
                            ' Sample tables in the GRW group pass their own column lists, analysis
                            ' tables pass a list ending in their sample table's GUID column, and
                            ' remark tables pass an empty list.
                            ErrHandler(row, "GUID,SAMPLEID,LABORATORIYREFNO,TOP,SAMPLEDATE,GUID_BOREHOLE,INTAKENO", Response.status.resultDetail, nErrors, ErrMessage)
                        Next
                    End If


                Case "GRWChemAnalysis"
                    Dim F As New grwchemanalysisCUDResponse1
                    F = dmp2.PCJupiterChannel.grwchemanalysisCUD(New grwchemanalysisCUDRequest(GrwChemAnalysisRequests))

                    ErrHandler(F.totalResponse.totalStatus.resultReason, _
                              nErrors, ErrMessage)

                    If Not IsNothing(F.totalResponse.responseRow) Then
                        nErrors = 0
                        For iR = 0 To CUDRows.Count - 1
                            row = CUDRows(iR)
                            Dim Response As Object = F.totalResponse.responseRow(iR)
                            ErrHandler(row, "GUID,COMPOUNDNO,ANALYSISNO,ATTRIBUTE,AMOUNT,GUID_GRWCHEMSAMPLE", Response.status.resultDetail, nErrors, ErrMessage)
                        Next
                    End If


                Case "GRWSampleRemark"
                    Dim F As New grwsampleremarkCUDResponse1
                    F = dmp2.PCJupiterChannel.grwsampleremarkCUD(New grwsampleremarkCUDRequest(GrwSampleRemarkRequests))

                    ErrHandler(F.totalResponse.totalStatus.resultReason, _
                              nErrors, ErrMessage)

                    If Not IsNothing(F.totalResponse.responseRow) Then
                        nErrors = 0
                        For iR = 0 To CUDRows.Count - 1
                            row = CUDRows(iR)
                            Dim Response As Object = F.totalResponse.responseRow(iR)
                            ErrHandler(row, "", Response.status.resultDetail, nErrors, ErrMessage)
                        Next
                    End If


                Case "GRWSoilSample"
                    Dim F As New grwsoilsampleCUDResponse1
                    F = dmp2.PCJupiterChannel.grwsoilsampleCUD(New grwsoilsampleCUDRequest(GrwSoilSampleRequests))

                    ErrHandler(F.totalResponse.totalStatus.resultReason, _
                              nErrors, ErrMessage)

                    If Not IsNothing(F.totalResponse.responseRow) Then
                        nErrors = 0
                        For iR = 0 To CUDRows.Count - 1
                            row = CUDRows(iR)
                            Dim Response As Object = F.totalResponse.responseRow(iR)
                            ' The soil and air sample cases share the same six-column list. It
                            ' differs from the chemistry sample list in REFERENCENO and SAMPLETOP
                            ' and in having no INTAKENO.
                            ErrHandler(row, "GUID,SAMPLEID,REFERENCENO,SAMPLETOP,SAMPLEDATE,GUID_BOREHOLE", Response.status.resultDetail, nErrors, ErrMessage)
                        Next
                    End If


                Case "GRWSoilAnalysis"
                    Dim F As New grwsoilanalysisCUDResponse1
                    F = dmp2.PCJupiterChannel.grwsoilanalysisCUD(New grwsoilanalysisCUDRequest(GrwSoilAnalysisRequests))

                    ErrHandler(F.totalResponse.totalStatus.resultReason, _
                              nErrors, ErrMessage)

                    If Not IsNothing(F.totalResponse.responseRow) Then
                        nErrors = 0
                        For iR = 0 To CUDRows.Count - 1
                            row = CUDRows(iR)
                            Dim Response As Object = F.totalResponse.responseRow(iR)
                            ' The analysis lists share one shape: GUID, COMPOUNDNO, ANALYSISNO,
                            ' ATTRIBUTE and AMOUNT, followed by the GUID column of their own
                            ' sample table.
                            ErrHandler(row, "GUID,COMPOUNDNO,ANALYSISNO,ATTRIBUTE,AMOUNT,GUID_GRWSOILSAMPLE", Response.status.resultDetail, nErrors, ErrMessage)
                        Next
                    End If


                Case "GRWSoilSampleRemark"
                    Dim F As New grwsoilsampleremarkCUDResponse1
                    F = dmp2.PCJupiterChannel.grwsoilsampleremarkCUD(New grwsoilsampleremarkCUDRequest(GrwSoilSampleremarkRequests))

                    ErrHandler(F.totalResponse.totalStatus.resultReason, _
                              nErrors, ErrMessage)

                    If Not IsNothing(F.totalResponse.responseRow) Then
                        nErrors = 0
                        For iR = 0 To CUDRows.Count - 1
                            row = CUDRows(iR)
                            Dim Response As Object = F.totalResponse.responseRow(iR)
                            ErrHandler(row, "", Response.status.resultDetail, nErrors, ErrMessage)
                        Next
                    End If


                Case "GRWAirSample"
                    Dim F As New grwairsampleCUDResponse1
                    F = dmp2.PCJupiterChannel.grwairsampleCUD(New grwairsampleCUDRequest(GrwAirSampleRequests))

                    ErrHandler(F.totalResponse.totalStatus.resultReason, _
                              nErrors, ErrMessage)

                    If Not IsNothing(F.totalResponse.responseRow) Then
                        nErrors = 0
                        For iR = 0 To CUDRows.Count - 1
                            row = CUDRows(iR)
                            Dim Response As Object = F.totalResponse.responseRow(iR)
                            ErrHandler(row, "GUID,SAMPLEID,REFERENCENO,SAMPLETOP,SAMPLEDATE,GUID_BOREHOLE", Response.status.resultDetail, nErrors, ErrMessage)
                        Next
                    End If


                Case "GRWAirAnalysis"
                    Dim F As New grwairanalysisCUDResponse1
                    F = dmp2.PCJupiterChannel.grwairanalysisCUD(New grwairanalysisCUDRequest(GrwAirAnalysisRequests))

                    ErrHandler(F.totalResponse.totalStatus.resultReason, _
                              nErrors, ErrMessage)

                    If Not IsNothing(F.totalResponse.responseRow) Then
                        nErrors = 0
                        For iR = 0 To CUDRows.Count - 1
                            row = CUDRows(iR)
                            Dim Response As Object = F.totalResponse.responseRow(iR)
                            ErrHandler(row, "GUID,COMPOUNDNO,ANALYSISNO,ATTRIBUTE,AMOUNT,GUID_GRWAIRSAMPLE", Response.status.resultDetail, nErrors, ErrMessage)
                        Next
                    End If


                Case "GRWAirSampleRemark"
                    Dim F As New grwairsampleremarkCUDResponse1
                    F = dmp2.PCJupiterChannel.grwairsampleremarkCUD(New grwairsampleremarkCUDRequest(GrwAirSampleRemarkRequests))

                    ErrHandler(F.totalResponse.totalStatus.resultReason, _
                              nErrors, ErrMessage)

                    If Not IsNothing(F.totalResponse.responseRow) Then
                        nErrors = 0
                        For iR = 0 To CUDRows.Count - 1
                            row = CUDRows(iR)
                            Dim Response As Object = F.totalResponse.responseRow(iR)
                            ErrHandler(row, "", Response.status.resultDetail, nErrors, ErrMessage)
                        Next
                    End If


                Case "Intake"
                    Dim F As New intakeCUDResponse1
                    F = dmp2.PCJupiterChannel.intakeCUD(New intakeCUDRequest(IntakeRequests))

                    ErrHandler(F.totalResponse.totalStatus.resultReason, _
                              nErrors, ErrMessage)

                    If Not IsNothing(F.totalResponse.responseRow) Then
                        nErrors = 0
                        For iR = 0 To CUDRows.Count - 1
                            row = CUDRows(iR)
                            Dim Response As Object = F.totalResponse.responseRow(iR)
                            ErrHandler(row, "", Response.status.resultDetail, nErrors, ErrMessage)
                        Next
                    End If


                Case "Screen"
                    Dim F As New screenCUDResponse1
                    F = dmp2.PCJupiterChannel.screenCUD(New screenCUDRequest(ScreenRequests))

                    ErrHandler(F.totalResponse.totalStatus.resultReason, _
                              nErrors, ErrMessage)

                    If Not IsNothing(F.totalResponse.responseRow) Then
                        nErrors = 0
                        For iR = 0 To CUDRows.Count - 1
                            row = CUDRows(iR)
                            Dim Response As Object = F.totalResponse.responseRow(iR)
                            ErrHandler(row, "", Response.status.resultDetail, nErrors, ErrMessage)
                        Next
                    End If


                ' WatLevel is the second case with a write-back, and unlike Borehole its reply row
                ' is still read through late binding.
                Case "WatLevel"
                    Dim F As New watlevelCUDResponse1
                    F = dmp2.PCJupiterChannel.watlevelCUD(New watlevelCUDRequest(WatlevelRequests))

                    ErrHandler(F.totalResponse.totalStatus.resultReason, _
                              nErrors, ErrMessage)

                    If Not IsNothing(F.totalResponse.responseRow) Then
                        nErrors = 0
                        For iR = 0 To CUDRows.Count - 1
                            row = CUDRows(iR)
                            Dim Response As Object = F.totalResponse.responseRow(iR)
                            ' Added rows accepted by the service take three level values from the
                            ' reply: Watlevgrsu, Watlevmsl and Watlevmp. Unlike in the Borehole
                            ' case, these values are kept even when other rows in the batch fail,
                            ' because no clearing loop follows.
                            If row.RowState = DataRowState.Added AndAlso Response.status.resultDetail = "" Then
                                ' Response.WatLevel is resolved by late binding on the Object
                                ' reply and then assigned to a typed watlevel. A reply without
                                ' that member throws, and Save ends in the Catch block.
                                Dim WL As watlevel = Response.WatLevel
                                row("Watlevgrsu") = WL.watlevgrsu
                                row("Watlevmsl") = WL.watlevmsl
                                row("Watlevmp") = WL.watlevmp
                            End If
                            ErrHandler(row, "", Response.status.resultDetail, nErrors, ErrMessage)
                        Next
                    End If


                Case "WatLevMP"
                    Dim F As New watlevmpCUDResponse1
                    F = dmp2.PCJupiterChannel.watlevmpCUD(New watlevmpCUDRequest(WatlevmpRequests))

                    ErrHandler(F.totalResponse.totalStatus.resultReason, _
                              nErrors, ErrMessage)

                    If Not IsNothing(F.totalResponse.responseRow) Then
                        nErrors = 0
                        For iR = 0 To CUDRows.Count - 1
                            row = CUDRows(iR)
                            Dim Response As Object = F.totalResponse.responseRow(iR)
                            ErrHandler(row, "", Response.status.resultDetail, nErrors, ErrMessage)
                        Next
                    End If

                Case "AbandGrout"
                    Dim F As New abandgroutCUDResponse1
                    F = dmp2.PCJupiterChannel.abandgroutCUD(New abandgroutCUDRequest(AbandgroutRequests))

                    ErrHandler(F.totalResponse.totalStatus.resultReason, _
                              nErrors, ErrMessage)

                    If Not IsNothing(F.totalResponse.responseRow) Then
                        nErrors = 0
                        For iR = 0 To CUDRows.Count - 1
                            row = CUDRows(iR)
                            Dim Response As Object = F.totalResponse.responseRow(iR)
                            ErrHandler(row, "", Response.status.resultDetail, nErrors, ErrMessage)
                        Next
                    End If

                Case "Pumping"
                    Dim F As New pumpingCUDResponse1
                    F = dmp2.PCJupiterChannel.pumpingCUD(New pumpingCUDRequest(PumpingRequests))

                    ErrHandler(F.totalResponse.totalStatus.resultReason, _
                              nErrors, ErrMessage)

                    If Not IsNothing(F.totalResponse.responseRow) Then
                        nErrors = 0
                        For iR = 0 To CUDRows.Count - 1
                            row = CUDRows(iR)
                            Dim Response As Object = F.totalResponse.responseRow(iR)
                            ErrHandler(row, "", Response.status.resultDetail, nErrors, ErrMessage)
                        Next
                    End If

                Case "Recovery"
                    Dim F As New recoveryCUDResponse1
                    F = dmp2.PCJupiterChannel.recoveryCUD(New recoveryCUDRequest(RecoveryRequests))

                    ErrHandler(F.totalResponse.totalStatus.resultReason, _
                              nErrors, ErrMessage)

                    If Not IsNothing(F.totalResponse.responseRow) Then
                        nErrors = 0
                        For iR = 0 To CUDRows.Count - 1
                            row = CUDRows(iR)
                            Dim Response As Object = F.totalResponse.responseRow(iR)
                            ErrHandler(row, "", Response.status.resultDetail, nErrors, ErrMessage)
                        Next
                    End If

                Case "SampleSite"
                    Dim F As New samplesiteCUDResponse1
                    F = dmp2.PCJupiterChannel.samplesiteCUD(New samplesiteCUDRequest(SamplesiteRequests))

                    ErrHandler(F.totalResponse.totalStatus.resultReason, _
                              nErrors, ErrMessage)

                    If Not IsNothing(F.totalResponse.responseRow) Then
                        nErrors = 0
                        For iR = 0 To CUDRows.Count - 1
                            row = CUDRows(iR)
                            Dim Response As Object = F.totalResponse.responseRow(iR)
                            ErrHandler(row, "", Response.status.resultDetail, nErrors, ErrMessage)
                        Next
                    End If


                ' None of the POI cases pass a column list, unlike their GRW counterparts.
                Case "POIWaterSample"
                    Dim F As New poiwatersampleCUDResponse1
                    F = dmp2.PCJupiterChannel.poiwatersampleCUD(New poiwatersampleCUDRequest(PoiWaterSampleRequests))

                    ErrHandler(F.totalResponse.totalStatus.resultReason, _
                              nErrors, ErrMessage)

                    If Not IsNothing(F.totalResponse.responseRow) Then
                        nErrors = 0
                        For iR = 0 To CUDRows.Count - 1
                            row = CUDRows(iR)
                            Dim Response As Object = F.totalResponse.responseRow(iR)
                            ErrHandler(row, "", Response.status.resultDetail, nErrors, ErrMessage)
                        Next
                    End If


                Case "POIWaterAnalysis"
                    Dim F As New poiwateranalysisCUDResponse1
                    F = dmp2.PCJupiterChannel.poiwateranalysisCUD(New poiwateranalysisCUDRequest(PoiWaterAnalysisRequests))

                    ErrHandler(F.totalResponse.totalStatus.resultReason, _
                              nErrors, ErrMessage)

                    If Not IsNothing(F.totalResponse.responseRow) Then
                        nErrors = 0
                        For iR = 0 To CUDRows.Count - 1
                            row = CUDRows(iR)
                            Dim Response As Object = F.totalResponse.responseRow(iR)
                            ErrHandler(row, "", Response.status.resultDetail, nErrors, ErrMessage)
                        Next
                    End If


                Case "POIWaterSampleRemark"
                    Dim F As New poiwatersampleremarkCUDResponse1
                    F = dmp2.PCJupiterChannel.poiwatersampleremarkCUD(New poiwatersampleremarkCUDRequest(PoiWaterSampleRemarkRequests))

                    ErrHandler(F.totalResponse.totalStatus.resultReason, _
                              nErrors, ErrMessage)

                    If Not IsNothing(F.totalResponse.responseRow) Then
                        nErrors = 0
                        For iR = 0 To CUDRows.Count - 1
                            row = CUDRows(iR)
                            Dim Response As Object = F.totalResponse.responseRow(iR)
                            ErrHandler(row, "", Response.status.resultDetail, nErrors, ErrMessage)
                        Next
                    End If


                Case "POISoilSample"
                    Dim F As New poisoilsampleCUDResponse1
                    F = dmp2.PCJupiterChannel.poisoilsampleCUD(New poisoilsampleCUDRequest(PoisoilsampleRequests))

                    ErrHandler(F.totalResponse.totalStatus.resultReason, _
                              nErrors, ErrMessage)

                    If Not IsNothing(F.totalResponse.responseRow) Then
                        nErrors = 0
                        For iR = 0 To CUDRows.Count - 1
                            row = CUDRows(iR)
                            Dim Response As Object = F.totalResponse.responseRow(iR)
                            ErrHandler(row, "", Response.status.resultDetail, nErrors, ErrMessage)
                        Next
                    End If


                Case "POISoilAnalysis"
                    Dim F As New poisoilanalysisCUDResponse1
                    F = dmp2.PCJupiterChannel.poisoilanalysisCUD(New poisoilanalysisCUDRequest(PoisoilanalysisRequests))

                    ErrHandler(F.totalResponse.totalStatus.resultReason, _
                              nErrors, ErrMessage)

                    If Not IsNothing(F.totalResponse.responseRow) Then
                        nErrors = 0
                        For iR = 0 To CUDRows.Count - 1
                            row = CUDRows(iR)
                            Dim Response As Object = F.totalResponse.responseRow(iR)
                            ErrHandler(row, "", Response.status.resultDetail, nErrors, ErrMessage)
                        Next
                    End If


                Case "POISoilSampleRemark"
                    Dim F As New poisoilsampleremarkCUDResponse1
                    F = dmp2.PCJupiterChannel.poisoilsampleremarkCUD(New poisoilsampleremarkCUDRequest(PoisoilsampleremarkRequests))

                    ErrHandler(F.totalResponse.totalStatus.resultReason, _
                              nErrors, ErrMessage)

                    If Not IsNothing(F.totalResponse.responseRow) Then
                        nErrors = 0
                        For iR = 0 To CUDRows.Count - 1
                            row = CUDRows(iR)
                            Dim Response As Object = F.totalResponse.responseRow(iR)
                            ErrHandler(row, "", Response.status.resultDetail, nErrors, ErrMessage)
                        Next
                    End If


                Case "POIAirSample"
                    Dim F As New poiairsampleCUDResponse1
                    F = dmp2.PCJupiterChannel.poiairsampleCUD(New poiairsampleCUDRequest(PoiairsampleRequests))

                    ErrHandler(F.totalResponse.totalStatus.resultReason, _
                              nErrors, ErrMessage)

                    If Not IsNothing(F.totalResponse.responseRow) Then
                        nErrors = 0
                        For iR = 0 To CUDRows.Count - 1
                            row = CUDRows(iR)
                            Dim Response As Object = F.totalResponse.responseRow(iR)
                            ErrHandler(row, "", Response.status.resultDetail, nErrors, ErrMessage)
                        Next
                    End If


                Case "POIAirAnalysis"
                    Dim F As New poiairanalysisCUDResponse1
                    F = dmp2.PCJupiterChannel.poiairanalysisCUD(New poiairanalysisCUDRequest(PoiairanalysisRequests))

                    ErrHandler(F.totalResponse.totalStatus.resultReason, _
                              nErrors, ErrMessage)

                    If Not IsNothing(F.totalResponse.responseRow) Then
                        nErrors = 0
                        For iR = 0 To CUDRows.Count - 1
                            row = CUDRows(iR)
                            Dim Response As Object = F.totalResponse.responseRow(iR)
                            ErrHandler(row, "", Response.status.resultDetail, nErrors, ErrMessage)
                        Next
                    End If


                Case "POIAirSampleRemark"
                    Dim F As New poiairsampleremarkCUDResponse1
                    F = dmp2.PCJupiterChannel.poiairsampleremarkCUD(New poiairsampleremarkCUDRequest(PoiairsampleremarkRequests))

                    ErrHandler(F.totalResponse.totalStatus.resultReason, _
                              nErrors, ErrMessage)

                    If Not IsNothing(F.totalResponse.responseRow) Then
                        nErrors = 0
                        For iR = 0 To CUDRows.Count - 1
                            row = CUDRows(iR)
                            Dim Response As Object = F.totalResponse.responseRow(iR)
                            ErrHandler(row, "", Response.status.resultDetail, nErrors, ErrMessage)
                        Next
                    End If


                ' From here to the end, every case sends its array and checks the statuses with an
                ' empty column list and no write-back.
                Case "DRWPlant"
                    Dim F As New drwplantCUDResponse1
                    F = dmp2.PCJupiterChannel.drwplantCUD(New drwplantCUDRequest(DrwplantRequests))

                    ErrHandler(F.totalResponse.totalStatus.resultReason, _
                              nErrors, ErrMessage)

                    If Not IsNothing(F.totalResponse.responseRow) Then
                        nErrors = 0
                        For iR = 0 To CUDRows.Count - 1
                            row = CUDRows(iR)
                            Dim Response As Object = F.totalResponse.responseRow(iR)
                            ErrHandler(row, "", Response.status.resultDetail, nErrors, ErrMessage)
                        Next
                    End If


                Case "DRWPlantCompanyType"
                    Dim F As New drwplantcompanytypeCUDResponse1
                    F = dmp2.PCJupiterChannel.drwplantcompanytypeCUD(New drwplantcompanytypeCUDRequest(DrwplantcompanytypeRequests))

                    ErrHandler(F.totalResponse.totalStatus.resultReason, _
                              nErrors, ErrMessage)

                    If Not IsNothing(F.totalResponse.responseRow) Then
                        nErrors = 0
                        For iR = 0 To CUDRows.Count - 1
                            row = CUDRows(iR)
                            Dim Response As Object = F.totalResponse.responseRow(iR)
                            ErrHandler(row, "", Response.status.resultDetail, nErrors, ErrMessage)
                        Next
                    End If


                Case "CatchPerm"
                    Dim F As New catchpermCUDResponse1
                    F = dmp2.PCJupiterChannel.catchpermCUD(New catchpermCUDRequest(CatchpermRequests))

                    ErrHandler(F.totalResponse.totalStatus.resultReason, _
                              nErrors, ErrMessage)

                    If Not IsNothing(F.totalResponse.responseRow) Then
                        nErrors = 0
                        For iR = 0 To CUDRows.Count - 1
                            row = CUDRows(iR)
                            Dim Response As Object = F.totalResponse.responseRow(iR)
                            ErrHandler(row, "", Response.status.resultDetail, nErrors, ErrMessage)
                        Next
                    End If

                Case "BoreCatchCond"
                    Dim F As New borecatchcondCUDResponse1
                    F = dmp2.PCJupiterChannel.borecatchcondCUD(New borecatchcondCUDRequest(BorecatchcondRequests))

                    ErrHandler(F.totalResponse.totalStatus.resultReason, _
                              nErrors, ErrMessage)

                    If Not IsNothing(F.totalResponse.responseRow) Then
                        nErrors = 0
                        For iR = 0 To CUDRows.Count - 1
                            row = CUDRows(iR)
                            Dim Response As Object = F.totalResponse.responseRow(iR)
                            ErrHandler(row, "", Response.status.resultDetail, nErrors, ErrMessage)
                        Next
                    End If

                Case "DRWPlantIntake"
                    Dim F As New drwplantintakeCUDResponse1
                    F = dmp2.PCJupiterChannel.drwplantintakeCUD(New drwplantintakeCUDRequest(DrwplantintakeRequests))

                    ErrHandler(F.totalResponse.totalStatus.resultReason, _
                              nErrors, ErrMessage)

                    If Not IsNothing(F.totalResponse.responseRow) Then
                        nErrors = 0
                        For iR = 0 To CUDRows.Count - 1
                            row = CUDRows(iR)
                            Dim Response As Object = F.totalResponse.responseRow(iR)
                            ErrHandler(row, "", Response.status.resultDetail, nErrors, ErrMessage)
                        Next
                    End If


                Case "IntakeCatchment"
                    Dim F As New intakecatchmentCUDResponse1
                    F = dmp2.PCJupiterChannel.intakecatchmentCUD(New intakecatchmentCUDRequest(IntakecatchmentRequests))

                    ErrHandler(F.totalResponse.totalStatus.resultReason, _
                              nErrors, ErrMessage)

                    If Not IsNothing(F.totalResponse.responseRow) Then
                        nErrors = 0
                        For iR = 0 To CUDRows.Count - 1
                            row = CUDRows(iR)
                            Dim Response As Object = F.totalResponse.responseRow(iR)
                            ErrHandler(row, "", Response.status.resultDetail, nErrors, ErrMessage)
                        Next
                    End If


                Case "MeasuringStation"
                    Dim F As New measuringstationCUDResponse1
                    F = dmp2.PCJupiterChannel.measuringstationCUD(New measuringstationCUDRequest(MeasuringstationRequests))

                    ErrHandler(F.totalResponse.totalStatus.resultReason, _
                              nErrors, ErrMessage)

                    If Not IsNothing(F.totalResponse.responseRow) Then
                        nErrors = 0
                        For iR = 0 To CUDRows.Count - 1
                            row = CUDRows(iR)
                            Dim Response As Object = F.totalResponse.responseRow(iR)
                            ErrHandler(row, "", Response.status.resultDetail, nErrors, ErrMessage)
                        Next
                    End If


                Case "PLTChemSample"
                    Dim F As New pltchemsampleCUDResponse1
                    F = dmp2.PCJupiterChannel.pltchemsampleCUD(New pltchemsampleCUDRequest(PltchemsampleRequests))

                    ErrHandler(F.totalResponse.totalStatus.resultReason, _
                              nErrors, ErrMessage)

                    If Not IsNothing(F.totalResponse.responseRow) Then
                        nErrors = 0
                        For iR = 0 To CUDRows.Count - 1
                            row = CUDRows(iR)
                            Dim Response As Object = F.totalResponse.responseRow(iR)
                            ErrHandler(row, "", Response.status.resultDetail, nErrors, ErrMessage)
                        Next
                    End If


                Case "PLTChemAnalysis"
                    Dim F As New pltchemanalysisCUDResponse1
                    F = dmp2.PCJupiterChannel.pltchemanalysisCUD(New pltchemanalysisCUDRequest(PltchemanalysisRequests))

                    ErrHandler(F.totalResponse.totalStatus.resultReason, _
                              nErrors, ErrMessage)

                    If Not IsNothing(F.totalResponse.responseRow) Then
                        nErrors = 0
                        For iR = 0 To CUDRows.Count - 1
                            row = CUDRows(iR)
                            Dim Response As Object = F.totalResponse.responseRow(iR)
                            ErrHandler(row, "", Response.status.resultDetail, nErrors, ErrMessage)
                        Next
                    End If


                Case "PLTChemSampleRemark"
                    Dim F As New pltchemsampleremarkCUDResponse1
                    F = dmp2.PCJupiterChannel.pltchemsampleremarkCUD(New pltchemsampleremarkCUDRequest(PltchemsampleremarkRequests))

                    ErrHandler(F.totalResponse.totalStatus.resultReason, _
                              nErrors, ErrMessage)

                    If Not IsNothing(F.totalResponse.responseRow) Then
                        nErrors = 0
                        For iR = 0 To CUDRows.Count - 1
                            row = CUDRows(iR)
                            Dim Response As Object = F.totalResponse.responseRow(iR)
                            ErrHandler(row, "", Response.status.resultDetail, nErrors, ErrMessage)
                        Next
                    End If


                Case "PLTAirSample"
                    Dim F As New pltairsampleCUDResponse1
                    F = dmp2.PCJupiterChannel.pltairsampleCUD(New pltairsampleCUDRequest(PltairsampleRequests))

                    ErrHandler(F.totalResponse.totalStatus.resultReason, _
                              nErrors, ErrMessage)

                    If Not IsNothing(F.totalResponse.responseRow) Then
                        nErrors = 0
                        For iR = 0 To CUDRows.Count - 1
                            row = CUDRows(iR)
                            Dim Response As Object = F.totalResponse.responseRow(iR)
                            ErrHandler(row, "", Response.status.resultDetail, nErrors, ErrMessage)
                        Next
                    End If


                Case "PLTAirAnalysis"
                    Dim F As New pltairanalysisCUDResponse1
                    F = dmp2.PCJupiterChannel.pltairanalysisCUD(New pltairanalysisCUDRequest(PltairanalysisRequests))

                    ErrHandler(F.totalResponse.totalStatus.resultReason, _
                              nErrors, ErrMessage)

                    If Not IsNothing(F.totalResponse.responseRow) Then
                        nErrors = 0
                        For iR = 0 To CUDRows.Count - 1
                            row = CUDRows(iR)
                            Dim Response As Object = F.totalResponse.responseRow(iR)
                            ErrHandler(row, "", Response.status.resultDetail, nErrors, ErrMessage)
                        Next
                    End If


                Case "PLTAirSampleRemark"
                    Dim F As New pltairsampleremarkCUDResponse1
                    F = dmp2.PCJupiterChannel.pltairsampleremarkCUD(New pltairsampleremarkCUDRequest(PltairsampleremarkRequests))

                    ErrHandler(F.totalResponse.totalStatus.resultReason, _
                              nErrors, ErrMessage)

                    If Not IsNothing(F.totalResponse.responseRow) Then
                        nErrors = 0
                        For iR = 0 To CUDRows.Count - 1
                            row = CUDRows(iR)
                            Dim Response As Object = F.totalResponse.responseRow(iR)
                            ErrHandler(row, "", Response.status.resultDetail, nErrors, ErrMessage)
                        Next
                    End If


                Case "WRRCatchment"
                    Dim F As New wrrcatchmentCUDResponse1
                    F = dmp2.PCJupiterChannel.wrrcatchmentCUD(New wrrcatchmentCUDRequest(WrrcatchmentRequests))

                    ErrHandler(F.totalResponse.totalStatus.resultReason, _
                              nErrors, ErrMessage)

                    If Not IsNothing(F.totalResponse.responseRow) Then
                        nErrors = 0
                        For iR = 0 To CUDRows.Count - 1
                            row = CUDRows(iR)
                            Dim Response As Object = F.totalResponse.responseRow(iR)
                            ErrHandler(row, "", Response.status.resultDetail, nErrors, ErrMessage)
                        Next
                    End If


                Case "WRRExport"
                    Dim F As New wrrexportCUDResponse1
                    F = dmp2.PCJupiterChannel.wrrexportCUD(New wrrexportCUDRequest(WrrexportRequests))

                    ErrHandler(F.totalResponse.totalStatus.resultReason, _
                              nErrors, ErrMessage)

                    If Not IsNothing(F.totalResponse.responseRow) Then
                        nErrors = 0
                        For iR = 0 To CUDRows.Count - 1
                            row = CUDRows(iR)
                            Dim Response As Object = F.totalResponse.responseRow(iR)
                            ErrHandler(row, "", Response.status.resultDetail, nErrors, ErrMessage)
                        Next
                    End If


                Case "WRRSupply"
                    Dim F As New wrrsupplyCUDResponse1
                    F = dmp2.PCJupiterChannel.wrrsupplyCUD(New wrrsupplyCUDRequest(WrrsupplyRequests))

                    ErrHandler(F.totalResponse.totalStatus.resultReason, _
                              nErrors, ErrMessage)

                    If Not IsNothing(F.totalResponse.responseRow) Then
                        nErrors = 0
                        For iR = 0 To CUDRows.Count - 1
                            row = CUDRows(iR)
                            Dim Response As Object = F.totalResponse.responseRow(iR)
                            ErrHandler(row, "", Response.status.resultDetail, nErrors, ErrMessage)
                        Next
                    End If


                Case "DRWFirm"
                    Dim F As New drwfirmCUDResponse1
                    F = dmp2.PCJupiterChannel.drwfirmCUD(New drwfirmCUDRequest(DrwfirmRequests))

                    ErrHandler(F.totalResponse.totalStatus.resultReason, _
                              nErrors, ErrMessage)

                    If Not IsNothing(F.totalResponse.responseRow) Then
                        nErrors = 0
                        For iR = 0 To CUDRows.Count - 1
                            row = CUDRows(iR)
                            Dim Response As Object = F.totalResponse.responseRow(iR)
                            ErrHandler(row, "", Response.status.resultDetail, nErrors, ErrMessage)
                        Next
                    End If


                Case "DRWFirmRef"
                    Dim F As New drwfirmrefCUDResponse1
                    F = dmp2.PCJupiterChannel.drwfirmrefCUD(New drwfirmrefCUDRequest(DrwfirmrefRequests))

                    ErrHandler(F.totalResponse.totalStatus.resultReason, _
                              nErrors, ErrMessage)

                    If Not IsNothing(F.totalResponse.responseRow) Then
                        nErrors = 0
                        For iR = 0 To CUDRows.Count - 1
                            row = CUDRows(iR)
                            Dim Response As Object = F.totalResponse.responseRow(iR)
                            ErrHandler(row, "", Response.status.resultDetail, nErrors, ErrMessage)
                        Next
                    End If

            End Select


            '---- add data to dataset cache

            If HttpContext.Current Is Nothing Then
                ' The cache is refreshed after every completed call, whether or not rows failed.
                ' It runs after the Borehole and WatLevel write-backs, so the cached DataSet
                ' includes the returned values. With no current HttpContext there is no web
                ' request, so a dbCache instance stores the DataSet.
                Dim C As New dbCache
                ' The key joins the connection data and the select text, which ties the cached
                ' entry to the query that filled the DataSet.
                C.PutDataSet(ConnectData & SQLSelect, DataSet)
                ' Close is called right after the single put; the cache object is not kept between
                ' Save calls.
                C.Close()
            Else
                ' Inside a web request the DataSet goes to dbWebCache under the same connection
                ' data and query, with MaxCacheTime passed as its cache time.
                dbWebCache.PutWebCache(ConnectData, SQLSelect, DataSet, MaxCacheTime)
            End If


            ' True only when nErrors is 0 after the overall and per-row checks.
            Return nErrors = 0


        Catch excp As Exception

            ' Exception.ToString gives the type, message and stack trace, and it replaces any text
            ' ErrHandler had already written. nErrors keeps its last value while the result is
            ' False.
            ErrMessage = excp.ToString
            ' No cache refresh happens on this path, because the cache step sits inside the Try
            ' after the service call.
            Return False

        Finally

            ' ---- set progress form


            If Not IsNothing(ParentForm) Then

                ' Runs after success, after reported errors and after exceptions alike, so the
                ' progress display always ends; it is skipped only when no ParentForm is set.
                ParentForm.FormMain.Msg.Text = "Finished ..."
                ' The message text is set before ProgressEnd, so the final text is in place when
                ' the progress display stops.
                ParentForm.FormMain.ProgressEnd()

            End If

        End Try

    End Function


#End Region

#End Region

End Class
