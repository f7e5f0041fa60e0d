' Moves data between the Jupiter web service and ADO.NET DataTables. Read sends SQLSelect through
' the channel held in DMP2 and builds a typed DataTable from the returned result set. Update turns
' the added, modified and deleted rows of that table into create, update and delete requests,
' picking the request kind from DataTable.TableName and building each body through a per-table
' wrapper's JupiterObj, or through LocalityRead for Locality. It then writes the service's result
' texts back onto the changed rows as row errors. Both Read and Update create the shared channel
' from DB and UseTestServices only while it is still Nothing, so the first successful caller fixes
' the login and service that later calls reuse. Option Compare Text makes every string comparison
' in this class case-insensitive, including table names, column types, column names and the C/U/D
' action codes.
Option Compare Text

Imports Utilities

''' <summary>
''' Configured through public fields rather than constructor arguments: DB, SQLSelect and optionally
''' UseTestServices and ParentForm must be set before Read. Update works on whatever DataTable
''' currently holds, normally the table Read produced, and LocalityRead and BoreholeRead test column
''' presence against that same DataTable.
''' </summary>
Public Class JupiterCUD

    ''' <summary>
    ''' Replaced by a fresh table on every Read that gets as far as the service response. Update
    ''' takes its pending changes and its TableName from here, so the table name must be one of the
    ''' Case labels in Update for any request to be built.
    ''' </summary>
    Public DataTable As DataTable
    ''' <summary>
    ''' Its DBUsername and DBPassword are read only when the shared channel in DMP2 is still
    ''' Nothing; once a channel exists, these values are not consulted again.
    ''' </summary>
    Public DB As MetaDataUtilities2.DB
    ''' <summary>
    ''' Late-bound: the Finally block of Update reads FormMain.Msg.Text and calls
    ''' FormMain.ProgressEnd on it, so any object set here must expose those members or that
    ''' late-bound call throws from inside Finally.
    ''' </summary>
    Public ParentForm As Object
    ''' <summary>
    ''' Passed to the channel factory together with the credentials, so it only has an effect when
    ''' the shared channel is being created; changing it after a channel exists does not switch the
    ''' service used.
    ''' </summary>
    Public UseTestServices As Boolean = False

    'all requests
    Private LocalityRequests() As PCJupiterXLProd.localityRequest
    ''' <summary>
    ''' Each of these arrays is grown by Update with ReDim Preserve, one element per changed row of
    ''' the matching table, and holds requests of one service entity kind. They are instance fields,
    ''' so they keep their contents between Update calls on the same instance until overwritten.
    ''' </summary>
    Private LocalityBorholeRequests() As PCJupiterXLProd.localityborholeRequest
    Private LocalitySampleSiteRequests() As PCJupiterXLProd.localitysamplesiteRequest
    Private LocalityPlantRequests() As PCJupiterXLProd.localityplantRequest
    Private LocalityGeotechDocRequests() As PCJupiterXLProd.localitygeotechdocRequest
    Private fossilsRequests() As PCJupiterXLProd.fossilsRequest
    Private analysesRequests() As PCJupiterXLProd.analysesRequest
    Private geotechnicsRequests() As PCJupiterXLProd.geotechnicsRequest
    Private minorcompsRequests() As PCJupiterXLProd.minorcompsRequest
    Private pltairsampledocRequests() As PCJupiterXLProd.pltairsampledocRequest
    Private pltchemsampledocRequests() As PCJupiterXLProd.pltchemsampledocRequest
    Private poiairsampledocRequests() As PCJupiterXLProd.poiairsampledocRequest
    Private poisoilsampledocRequests() As PCJupiterXLProd.poisoilsampledocRequest
    Private mineralsRequests() As PCJupiterXLProd.mineralsRequest
    Private ProjectPhaseRequests() As PCJupiterXLProd.projectphaseRequest
    Private BoreholeRequests() As PCJupiterXLProd.boreholeRequest
    Private RenaBorhRequests() As PCJupiterXLProd.renaborhRequest
    Private BorhremaRequests() As PCJupiterXLProd.borhremaRequest
    Private BorhdiamRequests() As PCJupiterXLProd.borhdiamRequest
    Private CasingRequests() As PCJupiterXLProd.casingRequest
    Private DrilmethRequests() As PCJupiterXLProd.drilmethRequest
    Private GravpackRequests() As PCJupiterXLProd.gravpackRequest
    Private GroutRequests() As PCJupiterXLProd.groutRequest
    Private LithSampRequests() As PCJupiterXLProd.lithsampRequest
    Private ChroStraRequests() As PCJupiterXLProd.chrostraRequest
    Private ClimStraRequests() As PCJupiterXLProd.climstraRequest
    Private BioStraRequests() As PCJupiterXLProd.biostraRequest
    Private DeposEnvRequests() As PCJupiterXLProd.deposenvRequest
    Private LithStraRequests() As PCJupiterXLProd.lithstraRequest
    Private IntakeRequests() As PCJupiterXLProd.intakeRequest
    Private ScreenRequests() As PCJupiterXLProd.screenRequest
    Private OuttakeRequests() As PCJupiterXLProd.outtakeRequest
    Private WatlevroundRequests() As PCJupiterXLProd.watlevroundRequest
    Private WatlevmpRequests() As PCJupiterXLProd.watlevmpRequest
    Private WatlevelRequests() As PCJupiterXLProd.watlevelRequest
    Private PumpingRequests() As PCJupiterXLProd.pumpingRequest
    Private DischargRequests() As PCJupiterXLProd.dischargRequest
    Private RecoveryRequests() As PCJupiterXLProd.recoveryRequest
    Private GrwChemSampleRequests() As PCJupiterXLProd.grwchemsampleRequest
    Private GrwChemAnalysisRequests() As PCJupiterXLProd.grwchemanalysisRequest
    Private GrwSampleRemarkRequests() As PCJupiterXLProd.grwsampleremarkRequest
    Private GrwChemSampleDocRequests() As PCJupiterXLProd.grwchemsampledocRequest
    Private GrwSoilSampleRequests() As PCJupiterXLProd.grwsoilsampleRequest
    Private GrwSoilAnalysisRequests() As PCJupiterXLProd.grwsoilanalysisRequest
    Private GrwSoilSampleremarkRequests() As PCJupiterXLProd.grwsoilsampleremarkRequest
    Private GrwSoilSampledocRequests() As PCJupiterXLProd.grwsoilsampledocRequest
    Private GrwAirSampleRequests() As PCJupiterXLProd.grwairsampleRequest
    Private GrwAirAnalysisRequests() As PCJupiterXLProd.grwairanalysisRequest
    Private GrwAirSampleRemarkRequests() As PCJupiterXLProd.grwairsampleremarkRequest
    Private GrwAirSampleDocRequests() As PCJupiterXLProd.grwairsampledocRequest
    Private AbandgroutRequests() As PCJupiterXLProd.abandgroutRequest
    Private AbandparamRequests() As PCJupiterXLProd.abandparamRequest
    Private DrwplantRequests() As PCJupiterXLProd.drwplantRequest
    Private DrwplantcompanytypeRequests() As PCJupiterXLProd.drwplantcompanytypeRequest
    Private DrwplantintakeRequests() As PCJupiterXLProd.drwplantintakeRequest
    Private IntakecatchmentRequests() As PCJupiterXLProd.intakecatchmentRequest
    Private TreatmentplantRequests() As PCJupiterXLProd.treatmentplantRequest
    Private WrrcatchmentRequests() As PCJupiterXLProd.wrrcatchmentRequest
    Private WrrexportRequests() As PCJupiterXLProd.wrrexportRequest
    Private WrrsupplyRequests() As PCJupiterXLProd.wrrsupplyRequest
    Private MeasuringstationRequests() As PCJupiterXLProd.measuringstationRequest
    Private PltchemsampleRequests() As PCJupiterXLProd.pltchemsampleRequest
    Private PltchemanalysisRequests() As PCJupiterXLProd.pltchemanalysisRequest
    Private PltchemsampleremarkRequests() As PCJupiterXLProd.pltchemsampleremarkRequest
    Private PltairsampleRequests() As PCJupiterXLProd.pltairsampleRequest
    Private PltairanalysisRequests() As PCJupiterXLProd.pltairanalysisRequest
    Private PltairsampleremarkRequests() As PCJupiterXLProd.pltairsampleremarkRequest
    Private InjunctionmeasureRequests() As PCJupiterXLProd.injunctionmeasureRequest
    Private DispensationRequests() As PCJupiterXLProd.dispensationRequest
    Private CatchpermRequests() As PCJupiterXLProd.catchpermRequest
    Private BorecatchcondRequests() As PCJupiterXLProd.borecatchcondRequest
    Private FieldwatcondRequests() As PCJupiterXLProd.fieldwatcondRequest
    Private FrequencymodificationRequests() As PCJupiterXLProd.frequencymodificationRequest
    Private SubstancefrequencyRequests() As PCJupiterXLProd.substancefrequencyRequest
    Private SamplesiteRequests() As PCJupiterXLProd.samplesiteRequest
    Private PoiairsampleRequests() As PCJupiterXLProd.poiairsampleRequest
    Private PoiairanalysisRequests() As PCJupiterXLProd.poiairanalysisRequest
    Private PoiairsampleremarkRequests() As PCJupiterXLProd.poiairsampleremarkRequest
    Private PoisoilsampleRequests() As PCJupiterXLProd.poisoilsampleRequest
    Private PoisoilanalysisRequests() As PCJupiterXLProd.poisoilanalysisRequest
    Private PoisoilsampleremarkRequests() As PCJupiterXLProd.poisoilsampleremarkRequest
    Private PoiWaterSampleRequests() As PCJupiterXLProd.poiwatersampleRequest
    Private PoiWaterAnalysisRequests() As PCJupiterXLProd.poiwateranalysisRequest
    Private PoiWaterSampleRemarkRequests() As PCJupiterXLProd.poiwatersampleremarkRequest
    Private PoiWaterSampleDocRequests() As PCJupiterXLProd.poiwatersampledocRequest
    Private DrwfirmRequests() As PCJupiterXLProd.drwfirmRequest
    Private DrwfirmrefRequests() As PCJupiterXLProd.drwfirmrefRequest
    Private plantdocRequests() As PCJupiterXLProd.plantdocRequest
    Private boredocRequests() As PCJupiterXLProd.boredocRequest



    Sub New()

        Try

        Catch ex As Exception

            MsgBox(ex.ToString)
        End Try

    End Sub


    ''' <summary>
    ''' Query text handed to the selectRequest constructor in Read; it must be set before Read is
    ''' called, and an empty string is passed on as it stands.
    ''' </summary>
    Public SQLSelect As String = ""

    ''' <summary>
    ''' Returns a new DataTable built from the service's select result and also stores it in the
    ''' DataTable field. Returns Nothing when no channel can be made, when the response carries no
    ''' result set, or when any exception occurs, so callers must test the result before use.
    ''' </summary>
    Function Read() As DataTable

        Dim ErrorString As String = ""

        ' Any exception below, whether from the service call, a missing response member or a date
        ' text that cannot be parsed, lands in the empty Catch; the function then ends without a
        ' Return and gives Nothing, with no message shown.
        Try
            If DMP2.PCJupiterChannel Is Nothing Then
                ' The channel lives in DMP2, outside this instance, so it is created once with
                ' this instance's credentials and UseTestServices and then reused by every later
                ' Read or Update. If the factory still yields Nothing, ErrorString is shown in a
                ' message box and Read stops.
                DMP2.PCJupiterChannel = DMP2.GetPCJupiterXLService10(DB.DBUsername, DB.DBPassword, UseTestServices, ErrorString)
                If DMP2.PCJupiterChannel Is Nothing Then
                    MsgBox(ErrorString)
                    Return Nothing
                End If
            End If


            ' The whole query travels as the single constructor argument of the request; nothing
            ' here adds parameters or paging.
            Dim selRequest As New PCJupiterXLProd.selectRequest(SQLSelect)
            Dim selresp1 As New PCJupiterXLProd.selectResponse1

            ' One synchronous select call on the shared channel; the New response made on the line
            ' above is simply replaced by the returned object.
            selresp1 = DMP2.PCJupiterChannel.select(selRequest)

            ' The brackets around return are needed because Return is a Visual Basic keyword; if
            ' the response has no return member this line throws and Read gives Nothing through
            ' the Catch.
            Dim ReadResultSet As PCJupiterXLProd.selectResultSet = selresp1.[return].resultset

            ' Assigned before the result-set check, so when the service returns no result set the
            ' DataTable field is left holding an empty table while Read itself returns Nothing;
            ' any table from an earlier Read is dropped either way.
            DataTable = New DataTable

            ' A missing result set ends Read here, so an empty table with zero columns is never
            ' returned from this path.
            If IsNothing(ReadResultSet) Then
                Return Nothing
            End If

            Dim I As Integer
            Dim J As Integer
            Dim DataRow As DataRow
            Dim N As Integer

            ' Builds one DataColumn per result column, in result order, so later row filling can
            ' address values by column position I.
            For I = 0 To ReadResultSet.numCols - 1
                For J = 0 To I - 1
                    ' Each name is compared with every earlier name; a repeat gets the suffix Dupl
                    ' so DataTable.Columns.Add does not reject it. With columns ID, NAME, ID the
                    ' third becomes IDDupl. Under Option Compare Text the test ignores case, so id
                    ' after ID also becomes idDupl.
                    If ReadResultSet.columnNames(I) = ReadResultSet.columnNames(J) Then
                        ReadResultSet.columnNames(I) = ReadResultSet.columnNames(I) & "Dupl"
                        Exit For
                    End If
                Next
                ' Maps the service's column type names onto .NET types: CHAR and VARCHAR2 to
                ' String, NUMBER and FLOAT to Double, INTEGER to Long and DATE to Date. Because
                ' NUMBER becomes Double, identifiers and codes stored as NUMBER arrive as Double
                ' and are converted back to Long by CType in LocalityRead and BoreholeRead.
                Select Case ReadResultSet.columnTypes(I)
                    Case "CHAR"
                        DataTable.Columns.Add(ReadResultSet.columnNames(I), GetType(String))
                    Case "VARCHAR2"
                        DataTable.Columns.Add(ReadResultSet.columnNames(I), GetType(String))
                    Case "NUMBER"
                        DataTable.Columns.Add(ReadResultSet.columnNames(I), GetType(Double))
                    Case "FLOAT"
                        DataTable.Columns.Add(ReadResultSet.columnNames(I), GetType(Double))
                    Case "INTEGER"
                        DataTable.Columns.Add(ReadResultSet.columnNames(I), GetType(Long))
                    Case "DATE"
                        DataTable.Columns.Add(ReadResultSet.columnNames(I), GetType(Date))
                    ' Any other type name adds no column at all; the assignment of N to itself
                    ' does nothing and only gives the branch a statement.
                    Case Else
                        N = N
                End Select
            Next


            ' One DataRow per result record; values are stored by position I, matching the order
            ' in which the columns were added above.
            For N = 0 To ReadResultSet.numRows - 1
                DataRow = DataTable.NewRow
                For I = 0 To ReadResultSet.numCols - 1
                    Select Case ReadResultSet.columnTypes(I)
                        Case "DATE"
                            ' A DATE value that arrives as Nothing becomes DBNull so the Date
                            ' column accepts it and later IsDBNull checks in the mappers skip it.
                            If IsNothing(ReadResultSet.records(N).data(I)) Then
                                DataRow(I) = DBNull.Value
                            Else

                                ' The date text is taken apart by fixed character positions rather
                                ' than by a parser, so it must carry year, month, day, hour,
                                ' minute and second at exactly these offsets.
                                Dim tmp As String = ReadResultSet.records(N).data(I)
                                ' Year comes from characters 1 to 4, month from 6 and 7, day from
                                ' 9 and 10; the characters between are skipped. For the text
                                ' 2015-03-07 14:05:09 this gives DateSerial(2015, 3, 7), that is
                                ' midnight of that day, before the time is added below.
                                Dim tmpDateTime As Date = DateSerial(Mid(tmp, 1, 4), Mid(tmp, 6, 2), Mid(tmp, 9, 2))
                                ' Hour, minute and second are read from characters 12-13, 15-16
                                ' and 18-19 and added in turn: with the example above, 14 hours, 5
                                ' minutes and 9 seconds give 2015-03-07 14:05:09. A text only 10
                                ' characters long makes Mid return an empty string here, CInt of
                                ' that throws, and Read returns Nothing.
                                tmpDateTime = DateAdd(DateInterval.Hour, CInt(Mid(tmp, 12, 2)), tmpDateTime)
                                tmpDateTime = DateAdd(DateInterval.Minute, CInt(Mid(tmp, 15, 2)), tmpDateTime)
                                tmpDateTime = DateAdd(DateInterval.Second, CInt(Mid(tmp, 18, 2)), tmpDateTime)
                                DataRow(I) = tmpDateTime
                            End If
                        Case Else
                            ' Every type other than DATE takes this branch, including the NUMBER,
                            ' FLOAT and INTEGER columns created above, so the value stored is
                            ' whatever nulv returns for the raw data with an empty-string second
                            ' argument.
                            DataRow(I) = Utilities.Strings.nulv(ReadResultSet.records(N).data(I), "")
                    End Select
                Next
                ' Rows.Add leaves each row in the Added state, and Read never calls AcceptChanges,
                ' so unless the caller accepts changes first, GetChanges in Update will see every
                ' loaded row and GetJAction will report it as C.
                DataTable.Rows.Add(DataRow)
            Next

            ' The same object is both returned and kept in the DataTable field, so edits the
            ' caller makes to the returned table are what Update later sends.
            Return DataTable
        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' Sends the pending changes of DataTable to the service. Each added, modified or deleted row
    ''' becomes one request whose action is C, U or D, placed in the request array chosen by
    ''' DataTable.TableName. After the service call, its per-row result texts are stored as RowError
    ''' on the changed rows, and ParentForm's progress display is closed in Finally.
    ''' </summary>
    Function Update() As Boolean
        Dim DataRow As DataRow
        ' Counts the requests built so far; all branches share it, which works because TableName
        ' cannot change inside the loop, so within one call only one array grows.
        Dim RequestIndex As Integer = 0
        Dim ErrorString As String = ""
        Dim ParentErrorString As Object = Nothing
        Try
            '
            ' Siden vi henter tilbake ganske mye data, så sender
            ' vi bare oppdateringsspørring for rader som har blitt endret
            '
            Dim MyChanges As DataTable = DataTable.GetChanges
            ' GetChanges returns Nothing when there are no added, modified or deleted rows; the
            ' early True skips creating a channel, but because the Return is inside the Try, the
            ' Finally block still runs and closes the ParentForm progress display.
            If MyChanges Is Nothing OrElse MyChanges.Rows.Count = 0 Then
                Return True
            End If

            ' Same lazy creation of the shared channel as in Read; here a failure is reported by
            ' returning False after showing ErrorString, again with Finally still running.
            If DMP2.PCJupiterChannel Is Nothing Then
                DMP2.PCJupiterChannel = DMP2.GetPCJupiterXLService10(DB.DBUsername, DB.DBPassword, UseTestServices, ErrorString)
                If DMP2.PCJupiterChannel Is Nothing Then
                    MsgBox(ErrorString)
                    Return False
                End If
            End If


            '
            ' Du må fordele rader i Changes over til riktige Request-objekter
            '
            For RowIndex As Integer = 0 To MyChanges.Rows.Count - 1
                ' MyChanges is the copy produced by GetChanges, holding only rows that were added,
                ' modified or deleted, so DataRow here and in the response loop below is a copied
                ' row, not the row held in DataTable.
                DataRow = MyChanges.Rows(RowIndex)
                ' Rows whose state maps to no action code are skipped and produce no request,
                ' while the response loop below still walks every row of MyChanges by index.
                If GetJAction(DataRow) = "" Then Continue For
                ' Matching is on the table name alone and, under Option Compare Text, ignores
                ' case; a table name with no Case here produces no requests and no error.
                Select Case DataTable.TableName
                    Case "Locality"
                        ' Every branch follows the same growth pattern: with three changed rows
                        ' the array is resized to length 1, 2 and then 3, and RequestIndex - 1 is
                        ' the slot just created. Because RequestIndex starts at zero on each call,
                        ' the first resize of a call cuts an array left from an earlier call down
                        ' to one element.
                        ReDim Preserve LocalityRequests(RequestIndex)
                        RequestIndex = RequestIndex + 1
                        ' Locality is the one branch built in this class: LocalityRead copies the
                        ' row's columns onto a locality object instead of going through a wrapper
                        ' class's JupiterObj.
                        Dim JLocality As New PCJupiterXLProd.localityRequest
                        JLocality.action = GetJAction(DataRow)
                        ' LocalityRead returns Nothing when any conversion in it throws, and that
                        ' Nothing is stored in the request as it is, with no check here.
                        JLocality.locality = LocalityRead(DataRow)
                        LocalityRequests(RequestIndex - 1) = JLocality
                    Case "LocalityPlant"
                        ReDim Preserve LocalityPlantRequests(RequestIndex)
                        RequestIndex = RequestIndex + 1
                        ' From here on each branch creates a wrapper object, assigns the changed
                        ' row to its DataRow property and only then calls JupiterObj to get the
                        ' service body, always in that order.
                        Dim MyLocalityPlant As New LocalityPlant
                        MyLocalityPlant.DataRow = DataRow
                        Dim JLocalityPlant As New PCJupiterXLProd.localityplantRequest
                        JLocalityPlant.action = GetJAction(DataRow)
                        JLocalityPlant.localityplant = MyLocalityPlant.JupiterObj()
                        LocalityPlantRequests(RequestIndex - 1) = JLocalityPlant
                    Case "LocalityBorhole"
                        ReDim Preserve LocalityBorholeRequests(RequestIndex)
                        RequestIndex = RequestIndex + 1
                        Dim MyLocalityBorhole As New LocalityBorhole
                        MyLocalityBorhole.DataRow = DataRow
                        Dim JLocalityBorhole As New PCJupiterXLProd.localityborholeRequest
                        JLocalityBorhole.action = GetJAction(DataRow)
                        JLocalityBorhole.localityborhole = MyLocalityBorhole.JupiterObj()
                        LocalityBorholeRequests(RequestIndex - 1) = JLocalityBorhole
                    Case "LocalitySampleSite"
                        ReDim Preserve LocalitySampleSiteRequests(RequestIndex)
                        RequestIndex = RequestIndex + 1
                        Dim MyLocalitySampleSite As New LocalitySampleSite
                        MyLocalitySampleSite.DataRow = DataRow
                        Dim JLocalitySampleSite As New PCJupiterXLProd.localitysamplesiteRequest
                        JLocalitySampleSite.action = GetJAction(DataRow)
                        JLocalitySampleSite.localitysamplesite = MyLocalitySampleSite.JupiterObj()
                        LocalitySampleSiteRequests(RequestIndex - 1) = JLocalitySampleSite
                    Case "ProjectPhase"
                        ReDim Preserve ProjectPhaseRequests(RequestIndex)
                        RequestIndex = RequestIndex + 1
                        Dim MyProjectPhase As New ProjectPhase
                        MyProjectPhase.DataRow = DataRow
                        Dim JDSProjectPhase As New PCJupiterXLProd.projectphaseRequest
                        JDSProjectPhase.action = GetJAction(DataRow)
                        JDSProjectPhase.projectphase = MyProjectPhase.JupiterObj()
                        ProjectPhaseRequests(RequestIndex - 1) = JDSProjectPhase
                    Case "Borehole"
                        ReDim Preserve BoreholeRequests(RequestIndex)
                        RequestIndex = RequestIndex + 1
                        Dim MyBorehole As New Borehole
                        MyBorehole.DataRow = DataRow
                        Dim JDSBorehole As New PCJupiterXLProd.boreholeRequest
                        JDSBorehole.action = GetJAction(DataRow)
                        JDSBorehole.borehole = MyBorehole.JupiterObj()
                        BoreholeRequests(RequestIndex - 1) = JDSBorehole
                    Case "Borhrema"
                        ReDim Preserve BorhremaRequests(RequestIndex)
                        RequestIndex = RequestIndex + 1
                        Dim MyBorhRema As New BorhRema
                        MyBorhRema.DataRow = DataRow
                        Dim JDSBorhrema As New PCJupiterXLProd.borhremaRequest
                        JDSBorhrema.action = GetJAction(DataRow)
                        JDSBorhrema.borhrema = MyBorhRema.JupiterObj()

                        BorhremaRequests(RequestIndex - 1) = JDSBorhrema
                    Case "BorhDiam"
                        ReDim Preserve BorhdiamRequests(RequestIndex)
                        RequestIndex = RequestIndex + 1
                        ' The local variable has the same name as its class, so after this Dim the
                        ' name BorhDiam in this branch means the instance, and
                        ' BorhDiam.JupiterObj() is an instance call; DrilMeth, Intake, Screen,
                        ' WATLevel, WATLevMP, Pumping, Recovery, SampleSite and WRRExport below
                        ' follow the same pattern.
                        Dim BorhDiam As New BorhDiam
                        BorhDiam.DataRow = DataRow
                        Dim JDSBorhDiam As New PCJupiterXLProd.borhdiamRequest
                        JDSBorhDiam.action = GetJAction(DataRow)
                        JDSBorhDiam.borhdiam = BorhDiam.JupiterObj()
                        BorhdiamRequests(RequestIndex - 1) = JDSBorhDiam
                    Case "Drilmeth"
                        ReDim Preserve DrilmethRequests(RequestIndex)
                        RequestIndex = RequestIndex + 1
                        Dim DrilMeth As New DrilMeth
                        DrilMeth.DataRow = DataRow
                        Dim JDSDrilMeth As New PCJupiterXLProd.drilmethRequest
                        JDSDrilMeth.action = GetJAction(DataRow)
                        JDSDrilMeth.drilmeth = DrilMeth.JupiterObj()
                        DrilmethRequests(RequestIndex - 1) = JDSDrilMeth
                    Case "Casing"
                        ReDim Preserve CasingRequests(RequestIndex)
                        RequestIndex = RequestIndex + 1
                        Dim MyCasing As New Casing
                        MyCasing.DataRow = DataRow
                        Dim JDScasing As New PCJupiterXLProd.casingRequest
                        JDScasing.action = GetJAction(DataRow)
                        JDScasing.casing = MyCasing.JupiterObj()
                        CasingRequests(RequestIndex - 1) = JDScasing
                    Case "GravPack"
                        ReDim Preserve GravpackRequests(RequestIndex)
                        RequestIndex = RequestIndex + 1
                        Dim MyGravPack As New GravPack
                        MyGravPack.DataRow = DataRow
                        Dim JDSGravPack As New PCJupiterXLProd.gravpackRequest
                        JDSGravPack.action = GetJAction(DataRow)
                        JDSGravPack.gravpack = MyGravPack.JupiterObj()
                        GravpackRequests(RequestIndex - 1) = JDSGravPack
                    Case "Grout"
                        ReDim Preserve GroutRequests(RequestIndex)
                        RequestIndex = RequestIndex + 1
                        Dim MyGrout As New Grout
                        MyGrout.DataRow = DataRow
                        Dim JDSGrout As New PCJupiterXLProd.groutRequest
                        JDSGrout.action = GetJAction(DataRow)
                        JDSGrout.grout = MyGrout.JupiterObj()
                        GroutRequests(RequestIndex - 1) = JDSGrout
                    Case "LithSamp"
                        ReDim Preserve LithSampRequests(RequestIndex)
                        RequestIndex = RequestIndex + 1
                        Dim MyLithSamp As New LithSamp
                        MyLithSamp.DataRow = DataRow
                        Dim JDSLithSamp As New PCJupiterXLProd.lithsampRequest
                        JDSLithSamp.action = GetJAction(DataRow)
                        JDSLithSamp.lithsamp = MyLithSamp.JupiterObj()
                        LithSampRequests(RequestIndex - 1) = JDSLithSamp
                    Case "ChroStra"
                        ReDim Preserve ChroStraRequests(RequestIndex)
                        RequestIndex = RequestIndex + 1
                        Dim MyChroStra As New ChroStra
                        MyChroStra.DataRow = DataRow
                        Dim JDSChroStra As New PCJupiterXLProd.chrostraRequest
                        JDSChroStra.action = GetJAction(DataRow)
                        JDSChroStra.chrostra = MyChroStra.JupiterObj()
                        ChroStraRequests(RequestIndex - 1) = JDSChroStra
                    Case "ClimStra"
                        ReDim Preserve ClimStraRequests(RequestIndex)
                        RequestIndex = RequestIndex + 1
                        Dim MyClimStra As New ClimStra
                        MyClimStra.DataRow = DataRow
                        Dim JDSClimStra As New PCJupiterXLProd.climstraRequest
                        JDSClimStra.action = GetJAction(DataRow)
                        JDSClimStra.climstra = MyClimStra.JupiterObj()
                        ClimStraRequests(RequestIndex - 1) = JDSClimStra
                    Case "BioStra"
                        ReDim Preserve BioStraRequests(RequestIndex)
                        RequestIndex = RequestIndex + 1
                        Dim MyBioStra As New BioStra
                        MyBioStra.DataRow = DataRow
                        Dim JDSBioStra As New PCJupiterXLProd.biostraRequest
                        JDSBioStra.action = GetJAction(DataRow)
                        JDSBioStra.biostra = MyBioStra.JupiterObj()
                        BioStraRequests(RequestIndex - 1) = JDSBioStra
                    Case "DeposEnv"
                        ReDim Preserve DeposEnvRequests(RequestIndex)
                        RequestIndex = RequestIndex + 1
                        Dim MyDeposEnv As New DeposEnv
                        MyDeposEnv.DataRow = DataRow
                        Dim JDSDeposEnv As New PCJupiterXLProd.deposenvRequest
                        JDSDeposEnv.action = GetJAction(DataRow)
                        JDSDeposEnv.deposenv = MyDeposEnv.JupiterObj()
                        DeposEnvRequests(RequestIndex - 1) = JDSDeposEnv

                    Case "GRWChemSample"
                        ReDim Preserve GrwChemSampleRequests(RequestIndex)
                        RequestIndex = RequestIndex + 1
                        Dim MyGRWChemSample As New GRWChemSample
                        MyGRWChemSample.DataRow = DataRow
                        Dim JDSGRWChemSample As New PCJupiterXLProd.grwchemsampleRequest
                        JDSGRWChemSample.action = GetJAction(DataRow)
                        JDSGRWChemSample.grwchemsample = MyGRWChemSample.JupiterObj()
                        ' For a create, samplestatus is overwritten with 0 after JupiterObj has
                        ' filled the body, so whatever status the row carried is not sent for a
                        ' new sample; updates and deletes keep the value JupiterObj produced.
                        If JDSGRWChemSample.action = "C" Then
                            JDSGRWChemSample.grwchemsample.samplestatus = 0
                        End If
                        GrwChemSampleRequests(RequestIndex - 1) = JDSGRWChemSample
                    Case "GRWChemAnalysis"
                        ReDim Preserve GrwChemAnalysisRequests(RequestIndex)
                        RequestIndex = RequestIndex + 1
                        Dim MyGRWChemAnalysis As New GRWChemAnalysis
                        MyGRWChemAnalysis.DataRow = DataRow
                        Dim JDSGRWChemAnalysis As New PCJupiterXLProd.grwchemanalysisRequest
                        JDSGRWChemAnalysis.action = GetJAction(DataRow)
                        JDSGRWChemAnalysis.grwchemanalysis = MyGRWChemAnalysis.JupiterObj()
                        GrwChemAnalysisRequests(RequestIndex - 1) = JDSGRWChemAnalysis
                    Case "GRWSampleRemark"
                        ReDim Preserve GrwSampleRemarkRequests(RequestIndex)
                        RequestIndex = RequestIndex + 1
                        Dim MyGRWSampleRemark As New GRWSampleRemark
                        MyGRWSampleRemark.DataRow = DataRow
                        Dim JDSGRWSampleRemark As New PCJupiterXLProd.grwsampleremarkRequest
                        JDSGRWSampleRemark.action = GetJAction(DataRow)
                        JDSGRWSampleRemark.grwsampleremark = MyGRWSampleRemark.JupiterObj()
                        GrwSampleRemarkRequests(RequestIndex - 1) = JDSGRWSampleRemark
                    Case "GRWSoilSample"
                        ReDim Preserve GrwSoilSampleRequests(RequestIndex)
                        RequestIndex = RequestIndex + 1
                        Dim MyGRWSoilSample As New GRWSoilSample
                        MyGRWSoilSample.DataRow = DataRow
                        Dim JDSGRWSoilSample As New PCJupiterXLProd.grwsoilsampleRequest
                        JDSGRWSoilSample.action = GetJAction(DataRow)
                        JDSGRWSoilSample.grwsoilsample = MyGRWSoilSample.JupiterObj()
                        ' Same rule as the groundwater chemistry sample branch: a create sends
                        ' samplestatus 0 whatever the row holds.
                        If JDSGRWSoilSample.action = "C" Then
                            JDSGRWSoilSample.grwsoilsample.samplestatus = 0
                        End If
                        GrwSoilSampleRequests(RequestIndex - 1) = JDSGRWSoilSample
                    Case "GRWSoilAnalysis"
                        ReDim Preserve GrwSoilAnalysisRequests(RequestIndex)
                        RequestIndex = RequestIndex + 1
                        Dim MyGRWSoilAnalysis As New GRWSoilAnalysis
                        MyGRWSoilAnalysis.DataRow = DataRow
                        Dim JDSGRWSOILAnalysis As New PCJupiterXLProd.grwsoilanalysisRequest
                        JDSGRWSOILAnalysis.action = GetJAction(DataRow)
                        JDSGRWSOILAnalysis.grwsoilanalysis = MyGRWSoilAnalysis.JupiterObj()
                        GrwSoilAnalysisRequests(RequestIndex - 1) = JDSGRWSOILAnalysis
                    Case "GRWSoilSampleRemark"
                        ReDim Preserve GrwSoilSampleremarkRequests(RequestIndex)
                        RequestIndex = RequestIndex + 1
                        Dim MyGRWSoilSampleRemark As New GRWSoilSampleRemark
                        MyGRWSoilSampleRemark.DataRow = DataRow
                        Dim JDSGRWSOILSampleRemark As New PCJupiterXLProd.grwsoilsampleremarkRequest
                        JDSGRWSOILSampleRemark.action = GetJAction(DataRow)
                        JDSGRWSOILSampleRemark.grwsoilsampleremark = MyGRWSoilSampleRemark.JupiterObj()
                        GrwSoilSampleremarkRequests(RequestIndex - 1) = JDSGRWSOILSampleRemark
                    Case "GRWAirSample"
                        ReDim Preserve GrwAirSampleRequests(RequestIndex)
                        RequestIndex = RequestIndex + 1
                        Dim MyGRWAirSample As New GRWAirSample
                        MyGRWAirSample.DataRow = DataRow
                        Dim JDSGRWAirSample As New PCJupiterXLProd.grwairsampleRequest
                        JDSGRWAirSample.action = GetJAction(DataRow)
                        JDSGRWAirSample.grwairsample = MyGRWAirSample.JupiterObj()
                        ' Same create-only reset of samplestatus to 0 as in the other sample
                        ' branches.
                        If JDSGRWAirSample.action = "C" Then
                            JDSGRWAirSample.grwairsample.samplestatus = 0
                        End If
                        GrwAirSampleRequests(RequestIndex - 1) = JDSGRWAirSample
                    Case "GRWAirAnalysis"
                        ReDim Preserve GrwAirAnalysisRequests(RequestIndex)
                        RequestIndex = RequestIndex + 1
                        Dim MyGRWAirAnalysis As New GRWAirAnalysis
                        MyGRWAirAnalysis.DataRow = DataRow
                        Dim JDSGRWAirAnalysis As New PCJupiterXLProd.grwairanalysisRequest
                        JDSGRWAirAnalysis.action = GetJAction(DataRow)
                        JDSGRWAirAnalysis.grwairanalysis = MyGRWAirAnalysis.JupiterObj()
                        GrwAirAnalysisRequests(RequestIndex - 1) = JDSGRWAirAnalysis
                    Case "GRWAirSampleRemark"
                        ReDim Preserve GrwAirSampleRemarkRequests(RequestIndex)
                        RequestIndex = RequestIndex + 1
                        Dim MyGRWAirSampleRemark As New GRWAirSampleRemark
                        MyGRWAirSampleRemark.DataRow = DataRow
                        Dim JDSGRWAirSampleRemark As New PCJupiterXLProd.grwairsampleremarkRequest
                        JDSGRWAirSampleRemark.action = GetJAction(DataRow)
                        JDSGRWAirSampleRemark.grwairsampleremark = MyGRWAirSampleRemark.JupiterObj()
                        GrwAirSampleRemarkRequests(RequestIndex - 1) = JDSGRWAirSampleRemark

                    Case "Intake"
                        ReDim Preserve IntakeRequests(RequestIndex)
                        RequestIndex = RequestIndex + 1
                        Dim Intake As New Intake
                        Intake.DataRow = DataRow
                        Dim JDSIntake As New PCJupiterXLProd.intakeRequest
                        JDSIntake.action = GetJAction(DataRow)
                        JDSIntake.intake = Intake.JupiterObj()
                        IntakeRequests(RequestIndex - 1) = JDSIntake
                    Case "Screen"
                        ReDim Preserve ScreenRequests(RequestIndex)
                        RequestIndex = RequestIndex + 1
                        Dim Screen As New Screen
                        Screen.DataRow = DataRow
                        Dim JDSScreen As New PCJupiterXLProd.screenRequest
                        JDSScreen.action = GetJAction(DataRow)
                        JDSScreen.screen = Screen.JupiterObj()
                        ScreenRequests(RequestIndex - 1) = JDSScreen
                    Case "WatLevel"
                        ReDim Preserve WatlevelRequests(RequestIndex)
                        RequestIndex = RequestIndex + 1
                        Dim WATLevel As New WATLevel
                        WATLevel.DataRow = DataRow
                        Dim JDSWATLevel As New PCJupiterXLProd.watlevelRequest
                        JDSWATLevel.action = GetJAction(DataRow)
                        JDSWATLevel.watlevel = WATLevel.JupiterObj()
                        WatlevelRequests(RequestIndex - 1) = JDSWATLevel
                    Case "WatLevMP"
                        ReDim Preserve WatlevmpRequests(RequestIndex)
                        RequestIndex = RequestIndex + 1
                        Dim WATLevMP As New WATLevMP
                        WATLevMP.DataRow = DataRow
                        Dim JDSWATLevMP As New PCJupiterXLProd.watlevmpRequest
                        JDSWATLevMP.action = GetJAction(DataRow)
                        JDSWATLevMP.watlevmp = WATLevMP.JupiterObj()
                        WatlevmpRequests(RequestIndex - 1) = JDSWATLevMP
                    Case "Pumping"
                        ReDim Preserve PumpingRequests(RequestIndex)
                        RequestIndex = RequestIndex + 1
                        Dim Pumping As New Pumping
                        Pumping.DataRow = DataRow
                        Dim JDSPumping As New PCJupiterXLProd.pumpingRequest
                        JDSPumping.action = GetJAction(DataRow)
                        JDSPumping.pumping = Pumping.JupiterObj()
                        PumpingRequests(RequestIndex - 1) = JDSPumping
                    Case "Recovery"
                        ReDim Preserve RecoveryRequests(RequestIndex)
                        RequestIndex = RequestIndex + 1
                        Dim Recovery As New Recovery
                        Recovery.DataRow = DataRow
                        Dim JDSRecovery As New PCJupiterXLProd.recoveryRequest
                        JDSRecovery.action = GetJAction(DataRow)
                        JDSRecovery.recovery = Recovery.JupiterObj()
                        RecoveryRequests(RequestIndex - 1) = JDSRecovery

                    Case "SampleSite"
                        ReDim Preserve SamplesiteRequests(RequestIndex)
                        RequestIndex = RequestIndex + 1
                        Dim SampleSite As New SampleSite
                        SampleSite.DataRow = DataRow
                        Dim JDSSampleSite As New PCJupiterXLProd.samplesiteRequest
                        JDSSampleSite.action = GetJAction(DataRow)
                        JDSSampleSite.samplesite = SampleSite.JupiterObj()
                        SamplesiteRequests(RequestIndex - 1) = JDSSampleSite


                    Case "POIWaterSample"
                        ReDim Preserve PoiWaterSampleRequests(RequestIndex)
                        RequestIndex = RequestIndex + 1
                        Dim MyPOIWaterSample As New POIWaterSample
                        MyPOIWaterSample.DataRow = DataRow
                        Dim JDSPOIWaterSample As New PCJupiterXLProd.poiwatersampleRequest
                        JDSPOIWaterSample.action = GetJAction(DataRow)
                        JDSPOIWaterSample.poiwatersample = MyPOIWaterSample.JupiterObj()
                        ' Same create-only reset of samplestatus to 0; the analysis and remark
                        ' branches that follow have no such step.
                        If JDSPOIWaterSample.action = "C" Then
                            JDSPOIWaterSample.poiwatersample.samplestatus = 0
                        End If

                        PoiWaterSampleRequests(RequestIndex - 1) = JDSPOIWaterSample
                    Case "POIWaterAnalysis"
                        ReDim Preserve PoiWaterAnalysisRequests(RequestIndex)
                        RequestIndex = RequestIndex + 1
                        Dim MyPOIWaterAnalysis As New POIWaterAnalysis
                        MyPOIWaterAnalysis.DataRow = DataRow
                        Dim JDSPOIWaterAnalysis As New PCJupiterXLProd.poiwateranalysisRequest
                        JDSPOIWaterAnalysis.action = GetJAction(DataRow)
                        JDSPOIWaterAnalysis.poiwateranalysis = MyPOIWaterAnalysis.JupiterObj()
                        PoiWaterAnalysisRequests(RequestIndex - 1) = JDSPOIWaterAnalysis
                    Case "POIWaterSampleRemark"
                        ReDim Preserve PoiWaterSampleRemarkRequests(RequestIndex)
                        RequestIndex = RequestIndex + 1
                        Dim MyPOIWaterSampleRemark As New POIWaterSampleRemark
                        MyPOIWaterSampleRemark.DataRow = DataRow
                        Dim JDSPOIWaterSampleRemark As New PCJupiterXLProd.poiwatersampleremarkRequest
                        JDSPOIWaterSampleRemark.action = GetJAction(DataRow)
                        JDSPOIWaterSampleRemark.poiwatersampleremark = MyPOIWaterSampleRemark.JupiterObj()
                        PoiWaterSampleRemarkRequests(RequestIndex - 1) = JDSPOIWaterSampleRemark
                    Case "POISoilSample"
                        ReDim Preserve PoisoilsampleRequests(RequestIndex)
                        RequestIndex = RequestIndex + 1
                        Dim MyPOISoilSample As New POISoilSample
                        MyPOISoilSample.DataRow = DataRow

                        Dim JDSPOISoilSample As New PCJupiterXLProd.poisoilsampleRequest
                        JDSPOISoilSample.action = GetJAction(DataRow)
                        JDSPOISoilSample.poisoilsample = MyPOISoilSample.JupiterObj()
                        ' Same create-only reset of samplestatus to 0 as for the other sample
                        ' kinds.
                        If JDSPOISoilSample.action = "C" Then
                            JDSPOISoilSample.poisoilsample.samplestatus = 0
                        End If
                        PoisoilsampleRequests(RequestIndex - 1) = JDSPOISoilSample
                    Case "POISoilAnalysis"
                        ReDim Preserve PoisoilanalysisRequests(RequestIndex)
                        RequestIndex = RequestIndex + 1
                        Dim MyPOISoilAnalysis As New POISoilAnalysis
                        MyPOISoilAnalysis.DataRow = DataRow
                        Dim JDSPOISoilAnalysis As New PCJupiterXLProd.poisoilanalysisRequest
                        JDSPOISoilAnalysis.action = GetJAction(DataRow)
                        JDSPOISoilAnalysis.poisoilanalysis = MyPOISoilAnalysis.JupiterObj()
                        PoisoilanalysisRequests(RequestIndex - 1) = JDSPOISoilAnalysis
                    Case "POISoilSampleRemark"
                        ReDim Preserve PoisoilsampleremarkRequests(RequestIndex)
                        RequestIndex = RequestIndex + 1
                        Dim MyPOISoilSampleRemark As New POISoilSampleRemark
                        MyPOISoilSampleRemark.DataRow = DataRow
                        Dim JDSPOISoilSampleRemark As New PCJupiterXLProd.poisoilsampleremarkRequest
                        JDSPOISoilSampleRemark.action = GetJAction(DataRow)
                        JDSPOISoilSampleRemark.poisoilsampleremark = MyPOISoilSampleRemark.JupiterObj()
                        PoisoilsampleremarkRequests(RequestIndex - 1) = JDSPOISoilSampleRemark

                    Case "POIAirSample"
                        ReDim Preserve PoiairsampleRequests(RequestIndex)
                        RequestIndex = RequestIndex + 1
                        Dim MyPOIAirSample As New POIAirSample
                        MyPOIAirSample.DataRow = DataRow
                        Dim JDSPOIAirSample As New PCJupiterXLProd.poiairsampleRequest
                        JDSPOIAirSample.action = GetJAction(DataRow)
                        JDSPOIAirSample.poiairsample = MyPOIAirSample.JupiterObj()
                        ' Same create-only reset of samplestatus to 0; like the comparisons above,
                        ' the test against C ignores case under Option Compare Text.
                        If JDSPOIAirSample.action = "C" Then
                            JDSPOIAirSample.poiairsample.samplestatus = 0
                        End If
                        PoiairsampleRequests(RequestIndex - 1) = JDSPOIAirSample
                    Case "POIAirAnalysis"
                        ReDim Preserve PoiairanalysisRequests(RequestIndex)
                        RequestIndex = RequestIndex + 1
                        Dim MyPOIAirAnalysis As New POIAirAnalysis
                        MyPOIAirAnalysis.DataRow = DataRow
                        Dim JDSPOIAirAnalysis As New PCJupiterXLProd.poiairanalysisRequest
                        JDSPOIAirAnalysis.action = GetJAction(DataRow)
                        JDSPOIAirAnalysis.poiairanalysis = MyPOIAirAnalysis.JupiterObj()
                        PoiairanalysisRequests(RequestIndex - 1) = JDSPOIAirAnalysis
                    Case "POIAirSampleRemark"
                        ReDim Preserve PoiairsampleremarkRequests(RequestIndex)
                        RequestIndex = RequestIndex + 1
                        Dim MyPOIAirSampleRemark As New POIAirSampleRemark
                        MyPOIAirSampleRemark.DataRow = DataRow
                        Dim JDSPOIAirSampleRemark As New PCJupiterXLProd.poiairsampleremarkRequest
                        JDSPOIAirSampleRemark.action = GetJAction(DataRow)
                        JDSPOIAirSampleRemark.poiairsampleremark = MyPOIAirSampleRemark.JupiterObj()
                        PoiairsampleremarkRequests(RequestIndex - 1) = JDSPOIAirSampleRemark

                    Case "DRWPlant"
                        ReDim Preserve DrwplantRequests(RequestIndex)
                        RequestIndex = RequestIndex + 1
                        Dim MyDRWPlant As New DRWPlant
                        MyDRWPlant.DataRow = DataRow
                        Dim JDSDRWPlant As New PCJupiterXLProd.drwplantRequest
                        JDSDRWPlant.action = GetJAction(DataRow)
                        JDSDRWPlant.drwplant = MyDRWPlant.JupiterObj()
                        DrwplantRequests(RequestIndex - 1) = JDSDRWPlant
                    Case "DRWPlantCompanyType"
                        ReDim Preserve DrwplantcompanytypeRequests(RequestIndex)
                        RequestIndex = RequestIndex + 1
                        Dim MyDRWPlantCompanyType As New DRWPlantCompanyType
                        MyDRWPlantCompanyType.DataRow = DataRow
                        Dim JDSDRWPlantCompanyType As New PCJupiterXLProd.drwplantcompanytypeRequest
                        JDSDRWPlantCompanyType.action = GetJAction(DataRow)
                        JDSDRWPlantCompanyType.drwplantcompanytype = MyDRWPlantCompanyType.JupiterObj()
                        DrwplantcompanytypeRequests(RequestIndex - 1) = JDSDRWPlantCompanyType

                    Case "CatchPerm"
                        ReDim Preserve CatchpermRequests(RequestIndex)
                        RequestIndex = RequestIndex + 1
                        Dim MyCatchPerm As New CatchPerm
                        MyCatchPerm.DataRow = DataRow
                        Dim JDSCatchPerm As New PCJupiterXLProd.catchpermRequest
                        JDSCatchPerm.action = GetJAction(DataRow)
                        JDSCatchPerm.catchperm = MyCatchPerm.JupiterObj()
                        CatchpermRequests(RequestIndex - 1) = JDSCatchPerm
                    Case "DRWPlantIntake"
                        ReDim Preserve DrwplantintakeRequests(RequestIndex)
                        RequestIndex = RequestIndex + 1
                        Dim MyDRWPlantIntake As New DRWPlantIntake
                        MyDRWPlantIntake.DataRow = DataRow
                        Dim JDSDRWPlantIntake As New PCJupiterXLProd.drwplantintakeRequest
                        JDSDRWPlantIntake.action = GetJAction(DataRow)
                        JDSDRWPlantIntake.drwplantintake = MyDRWPlantIntake.JupiterObj()
                        DrwplantintakeRequests(RequestIndex - 1) = JDSDRWPlantIntake
                    Case "IntakeCatchment"
                        ReDim Preserve IntakecatchmentRequests(RequestIndex)
                        RequestIndex = RequestIndex + 1
                        Dim MyIntakeCatchment As New IntakeCatchment
                        MyIntakeCatchment.DataRow = DataRow
                        Dim JDSIntakeCatchment As New PCJupiterXLProd.intakecatchmentRequest
                        JDSIntakeCatchment.action = GetJAction(DataRow)
                        JDSIntakeCatchment.intakecatchment = MyIntakeCatchment.JupiterObj()
                        IntakecatchmentRequests(RequestIndex - 1) = JDSIntakeCatchment

                    Case "WRRCatchment"
                        ReDim Preserve WrrcatchmentRequests(RequestIndex)
                        RequestIndex = RequestIndex + 1
                        Dim MyWRRCatchment As New WRRCatchment
                        MyWRRCatchment.DataRow = DataRow
                        Dim JDSWRRCatchment As New PCJupiterXLProd.wrrcatchmentRequest
                        JDSWRRCatchment.action = GetJAction(DataRow)
                        JDSWRRCatchment.wrrcatchment = MyWRRCatchment.JupiterObj()
                        WrrcatchmentRequests(RequestIndex - 1) = JDSWRRCatchment

                    Case "WRRExport"
                        ReDim Preserve WrrexportRequests(RequestIndex)
                        RequestIndex = RequestIndex + 1
                        Dim WRRExport As New WRRExport
                        WRRExport.DataRow = DataRow
                        Dim JDSWrrExport As New PCJupiterXLProd.wrrexportRequest
                        JDSWrrExport.action = GetJAction(DataRow)
                        JDSWrrExport.wrrexport = WRRExport.JupiterObj()
                        WrrexportRequests(RequestIndex - 1) = JDSWrrExport
                    Case "WRRSupply"
                        ReDim Preserve WrrsupplyRequests(RequestIndex)
                        RequestIndex = RequestIndex + 1
                        Dim MyWRRSupply As New WRRSupply
                        MyWRRSupply.DataRow = DataRow
                        Dim JDSWrrsupply As New PCJupiterXLProd.wrrsupplyRequest
                        JDSWrrsupply.action = GetJAction(DataRow)
                        JDSWrrsupply.wrrsupply = MyWRRSupply.JupiterObj()
                        WrrsupplyRequests(RequestIndex - 1) = JDSWrrsupply


                End Select

            Next

            '
            ' Update database and read response
            '

            Dim MyBiostraCudResponse As New PCJupiterXLProd.biostraCUDResponse1()
            ' The service is called once, with the whole BioStraRequests array in a single
            ' biostraCUD request on the shared channel, and the reply is kept for the row-error
            ' loop below.
            MyBiostraCudResponse = DMP2.PCJupiterChannel.biostraCUD(New PCJupiterXLProd.biostraCUDRequest(BioStraRequests))


            '
            ' Stuff error texts back into response records
            '

            For RowIndex As Integer = 0 To MyChanges.Rows.Count - 1
                DataRow = MyChanges.Rows(RowIndex)
                ' Declared As Object, so status and resultDetail on the next line are resolved by
                ' late binding at run time; an index past the end of responseRow throws and jumps
                ' to the Catch.
                Dim MyBiostraResponse As Object = MyBiostraCudResponse.totalResponse.responseRow(RowIndex)
                ' RowError is set on the copied rows in MyChanges; an empty resultDetail clears
                ' the row's error flag, while any text marks the row as having an error.
                DataRow.RowError = MyBiostraResponse.status.resultDetail
            Next

        Catch ex As Exception
            ' The exception text is only stored in a local string; it is not shown or returned,
            ' and execution continues into Finally.
            ErrorString = ex.ToString
        Finally
            ' Finally runs on every exit from the Try, including the early Return True for no
            ' changes and the Return False after a failed channel, so the progress display is
            ' closed in each of those cases.
            If Not IsNothing(ParentForm) Then
                ' Both members are reached by late binding through ParentForm, which is declared
                ' As Object; ProgressEnd is called after the status text is set.
                ParentForm.FormMain.Msg.Text = "Finished ..."
                ParentForm.FormMain.ProgressEnd()
            End If

        End Try

    End Function


    ''' <summary>
    ''' Maps a row's ADO.NET state onto the service's action codes: Added gives C, Deleted gives D
    ''' and Modified gives U. Update calls it once to decide whether to skip a row and again in each
    ''' branch to fill the request's action.
    ''' </summary>
    Private Function GetJAction(DataRow As DataRow) As String

        If DataRow.RowState = DataRowState.Added Then
            Return "C"
        ElseIf DataRow.RowState = DataRowState.Deleted Then
            Return "D"
        ElseIf DataRow.RowState = DataRowState.Modified Then
            Return "U"
        Else
            ' Unchanged and Detached rows fall through to an empty string, which Update treats as
            ' no request for that row.
            Return ""
        End If

    End Function

    ''' <summary>
    ''' Builds a service locality from one row, copying only columns that exist in the DataTable
    ''' field and hold a non-null value; columns absent from the query simply leave the matching
    ''' property at its default. Any exception, such as a failed cast or reading current values of a
    ''' row in the Deleted state, makes it return Nothing instead of a partial object.
    ''' </summary>
    Public Function LocalityRead(DataRow As DataRow) As PCJupiterXLProd.locality

        Dim PC As New PCJupiterXLProd.locality

        ' Every copy below uses the form If column present Then If value not DBNull Then assign,
        ' written on one line, so the DBNull test is reached only when the column exists.
        Try

            ' Like utmzone, xutm and yutm further down, this property is assigned without any
            ' Specified flag being set, unlike the identifier, postal code, dates and EUREF89
            ' coordinates.
            If DataTable.Columns.Contains("MUNICIPALITYNO2007") Then If Not IsDBNull(DataRow("MUNICIPALITYNO2007")) Then PC.municipalityno2007 = CType(DataRow("MUNICIPALITYNO2007"), Long)
            If DataTable.Columns.Contains("GUID") Then If Not IsDBNull(DataRow("GUID")) Then PC.guid = DataRow("GUID").ToString
            ' CType to Long rounds a Double with banker's rounding, so a NUMBER value 101.0 read
            ' as Double gives 101 and 2.5 would give 2. The paired localityidSpecified flag is set
            ' only when a value was copied, following the usual Specified convention of XML
            ' service proxies for optional value-type fields.
            If DataTable.Columns.Contains("LOCALITYID") Then If Not IsDBNull(DataRow("LOCALITYID")) Then PC.localityid = CType(DataRow("LOCALITYID"), Long) : PC.localityidSpecified = True
            If DataTable.Columns.Contains("LOCALITYIDSYS") Then If Not IsDBNull(DataRow("LOCALITYIDSYS")) Then PC.localityidsys = DataRow("LOCALITYIDSYS").ToString
            ' Text values are trimmed before sending, which removes leading and trailing blanks
            ' such as the padding of fixed-width CHAR columns.
            If DataTable.Columns.Contains("LOCALITYIDENT") Then If Not IsDBNull(DataRow("LOCALITYIDENT")) Then PC.localityident = Trim(DataRow("LOCALITYIDENT"))
            ' TITLE is the only text column in this method assigned untrimmed, so its surrounding
            ' blanks reach the service as they are.
            If DataTable.Columns.Contains("TITLE") Then If Not IsDBNull(DataRow("TITLE")) Then PC.title = DataRow("TITLE")
            ' The Date value stored by Read is assigned directly under late conversion, and
            ' startdateSpecified is set with it so an empty STARTDATE leaves the date marked as
            ' absent.
            If DataTable.Columns.Contains("STARTDATE") Then If Not IsDBNull(DataRow("STARTDATE")) Then PC.startdate = DataRow("STARTDATE") : PC.startdateSpecified = True
            If DataTable.Columns.Contains("ENDDATE") Then If Not IsDBNull(DataRow("ENDDATE")) Then PC.enddate = DataRow("ENDDATE") : PC.enddateSpecified = True
            If DataTable.Columns.Contains("ADDRESS") Then If Not IsDBNull(DataRow("ADDRESS")) Then PC.address = Trim(DataRow("ADDRESS"))
            If DataTable.Columns.Contains("POSTALCODE") Then If Not IsDBNull(DataRow("POSTALCODE")) Then PC.postalcode = CType(DataRow("POSTALCODE"), Long) : PC.postalcodeSpecified = True
            If DataTable.Columns.Contains("TOWN") Then If Not IsDBNull(DataRow("TOWN")) Then PC.town = Trim(DataRow("TOWN"))
            ' Converted to Long like the other numeric codes; no Specified flag exists or is set
            ' for it here.
            If DataTable.Columns.Contains("UTMZONE") Then If Not IsDBNull(DataRow("UTMZONE")) Then PC.utmzone = CType(DataRow("UTMZONE"), Long)
            If DataTable.Columns.Contains("DATUM") Then If Not IsDBNull(DataRow("DATUM")) Then PC.datum = Trim(DataRow("DATUM"))
            If DataTable.Columns.Contains("XUTM") Then If Not IsDBNull(DataRow("XUTM")) Then PC.xutm = CType(DataRow("XUTM"), Double)
            If DataTable.Columns.Contains("YUTM") Then If Not IsDBNull(DataRow("YUTM")) Then PC.yutm = CType(DataRow("YUTM"), Double)
            If DataTable.Columns.Contains("XUTM32EUREF89") Then If Not IsDBNull(DataRow("XUTM32EUREF89")) Then PC.xutm32euref89 = CType(DataRow("XUTM32EUREF89"), Double) : PC.xutm32euref89Specified = True
            If DataTable.Columns.Contains("YUTM32EUREF89") Then If Not IsDBNull(DataRow("YUTM32EUREF89")) Then PC.yutm32euref89 = CType(DataRow("YUTM32EUREF89"), Double) : PC.yutm32euref89Specified = True
            If DataTable.Columns.Contains("DATAOWNER") Then If Not IsDBNull(DataRow("DATAOWNER")) Then PC.dataowner = Trim(DataRow("DATAOWNER"))
            If DataTable.Columns.Contains("INSERTDATE") Then If Not IsDBNull(DataRow("INSERTDATE")) Then PC.insertdate = DataRow("INSERTDATE") : PC.insertdateSpecified = True
            If DataTable.Columns.Contains("UPDATEDATE") Then If Not IsDBNull(DataRow("UPDATEDATE")) Then PC.updatedate = DataRow("UPDATEDATE") : PC.updatedateSpecified = True
            If DataTable.Columns.Contains("INSERTUSER") Then If Not IsDBNull(DataRow("INSERTUSER")) Then PC.insertuser = Trim(DataRow("INSERTUSER"))
            If DataTable.Columns.Contains("UPDATEUSER") Then If Not IsDBNull(DataRow("UPDATEUSER")) Then PC.updateuser = Trim(DataRow("UPDATEUSER"))
            Return PC

        Catch ex As Exception
            ' Any exception discards the partly filled object; callers such as Update receive
            ' Nothing and must handle it.
            Return Nothing
        End Try

    End Function


    Public Sub LocalityUpdateRow(JObj As PCJupiterXLProd.locality, DataRow As DataRow)

        Try

        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try

    End Sub



    ''' <summary>
    ''' Builds a service borehole from one row with the same rules as LocalityRead: only existing,
    ''' non-null columns are copied, text is trimmed, numeric codes go through CType, optional value
    ''' types get their Specified flag, and any exception yields Nothing.
    ''' </summary>
    Public Function BoreholeRead(DataRow As DataRow) As PCJupiterXLProd.borehole

        Dim PC As New PCJupiterXLProd.borehole

        Try


            ' GUID is taken through ToString, so whatever type the column holds is sent as its
            ' text form.
            If DataTable.Columns.Contains("GUID") Then If Not IsDBNull(DataRow("GUID")) Then PC.guid = DataRow("GUID").ToString
            If DataTable.Columns.Contains("BOREHOLEID") Then If Not IsDBNull(DataRow("BOREHOLEID")) Then PC.boreholeid = CType(DataRow("BOREHOLEID"), Long) : PC.boreholeidSpecified = True
            If DataTable.Columns.Contains("BOREHOLENO") Then If Not IsDBNull(DataRow("BOREHOLENO")) Then PC.boreholeno = Trim(DataRow("BOREHOLENO"))
            If DataTable.Columns.Contains("NAMINGSYS") Then If Not IsDBNull(DataRow("NAMINGSYS")) Then PC.namingsys = Trim(DataRow("NAMINGSYS"))
            If DataTable.Columns.Contains("PURPOSE") Then If Not IsDBNull(DataRow("PURPOSE")) Then PC.purpose = Trim(DataRow("PURPOSE"))
            If DataTable.Columns.Contains("USE") Then If Not IsDBNull(DataRow("USE")) Then PC.use = Trim(DataRow("USE"))
            If DataTable.Columns.Contains("STATUS") Then If Not IsDBNull(DataRow("STATUS")) Then PC.status = Trim(DataRow("STATUS"))
            ' Drill depth is converted to Double and assigned without a Specified flag, unlike
            ' elevation and the control-point values that follow.
            If DataTable.Columns.Contains("DRILLDEPTH") Then If Not IsDBNull(DataRow("DRILLDEPTH")) Then PC.drilldepth = CType(DataRow("DRILLDEPTH"), Double)
            If DataTable.Columns.Contains("ELEVATION") Then If Not IsDBNull(DataRow("ELEVATION")) Then PC.elevation = CType(DataRow("ELEVATION"), Double) : PC.elevationSpecified = True
            If DataTable.Columns.Contains("CTRPELEVA") Then If Not IsDBNull(DataRow("CTRPELEVA")) Then PC.ctrpeleva = CType(DataRow("CTRPELEVA"), Double) : PC.ctrpelevaSpecified = True
            If DataTable.Columns.Contains("VERTICAREF") Then If Not IsDBNull(DataRow("VERTICAREF")) Then PC.verticaref = Trim(DataRow("VERTICAREF"))
            If DataTable.Columns.Contains("CTRPDESCR") Then If Not IsDBNull(DataRow("CTRPDESCR")) Then PC.ctrpdescr = Trim(DataRow("CTRPDESCR"))
            If DataTable.Columns.Contains("CTRPPRECIS") Then If Not IsDBNull(DataRow("CTRPPRECIS")) Then PC.ctrpprecis = CType(DataRow("CTRPPRECIS"), Double) : PC.ctrpprecisSpecified = True
            If DataTable.Columns.Contains("CTRPZPRECIS") Then If Not IsDBNull(DataRow("CTRPZPRECIS")) Then PC.ctrpzprecis = CType(DataRow("CTRPZPRECIS"), Double) : PC.ctrpzprecisSpecified = True
            If DataTable.Columns.Contains("CTRPHEIGHT") Then If Not IsDBNull(DataRow("CTRPHEIGHT")) Then PC.ctrpheight = CType(DataRow("CTRPHEIGHT"), Double) : PC.ctrpheightSpecified = True
            If DataTable.Columns.Contains("ELEVAMETHO") Then If Not IsDBNull(DataRow("ELEVAMETHO")) Then PC.elevametho = Trim(DataRow("ELEVAMETHO"))
            If DataTable.Columns.Contains("ELEVAQUALI") Then If Not IsDBNull(DataRow("ELEVAQUALI")) Then PC.elevaquali = Trim(DataRow("ELEVAQUALI"))
            If DataTable.Columns.Contains("ELEVASOURC") Then If Not IsDBNull(DataRow("ELEVASOURC")) Then PC.elevasourc = Trim(DataRow("ELEVASOURC"))
            If DataTable.Columns.Contains("LOCATION") Then If Not IsDBNull(DataRow("LOCATION")) Then PC.location = Trim(DataRow("LOCATION"))
            If DataTable.Columns.Contains("COMMENTS") Then If Not IsDBNull(DataRow("COMMENTS")) Then PC.comments = Trim(DataRow("COMMENTS"))
            If DataTable.Columns.Contains("VARIOUS") Then If Not IsDBNull(DataRow("VARIOUS")) Then PC.various = Trim(DataRow("VARIOUS"))
            If DataTable.Columns.Contains("XUTM") Then If Not IsDBNull(DataRow("XUTM")) Then PC.xutm = CType(DataRow("XUTM"), Double)
            If DataTable.Columns.Contains("YUTM") Then If Not IsDBNull(DataRow("YUTM")) Then PC.yutm = CType(DataRow("YUTM"), Double)
            ' UTMZONE is converted in two steps, first to Double and then to Integer, so a value
            ' 32.0 gives 32 and a fraction is rounded by banker's rounding; this field is Integer
            ' here while LocalityRead converts its utmzone to Long.
            If DataTable.Columns.Contains("UTMZONE") Then If Not IsDBNull(DataRow("UTMZONE")) Then PC.utmzone = CType(CType(DataRow("UTMZONE"), Double), Integer)
            If DataTable.Columns.Contains("DATUM") Then If Not IsDBNull(DataRow("DATUM")) Then PC.datum = Trim(DataRow("DATUM"))
            If DataTable.Columns.Contains("MAPSHEET") Then If Not IsDBNull(DataRow("MAPSHEET")) Then PC.mapsheet = Trim(DataRow("MAPSHEET"))
            If DataTable.Columns.Contains("MAPDISTX") Then If Not IsDBNull(DataRow("MAPDISTX")) Then PC.mapdistx = CType(DataRow("MAPDISTX"), Double) : PC.mapdistxSpecified = True
            If DataTable.Columns.Contains("MAPDISTY") Then If Not IsDBNull(DataRow("MAPDISTY")) Then PC.mapdisty = CType(DataRow("MAPDISTY"), Double) : PC.mapdistySpecified = True
            If DataTable.Columns.Contains("SYS34X") Then If Not IsDBNull(DataRow("SYS34X")) Then PC.sys34x = CType(DataRow("SYS34X"), Double) : PC.sys34xSpecified = True
            If DataTable.Columns.Contains("SYS34Y") Then If Not IsDBNull(DataRow("SYS34Y")) Then PC.sys34y = CType(DataRow("SYS34Y"), Double) : PC.sys34ySpecified = True
            ' Zone numbers are read as Long and flagged through sys34zoneSpecified, while the two
            ' SYS34 coordinates beside it are Double values with their own flags.
            If DataTable.Columns.Contains("SYS34ZONE") Then If Not IsDBNull(DataRow("SYS34ZONE")) Then PC.sys34zone = CType(DataRow("SYS34ZONE"), Long) : PC.sys34zoneSpecified = True
            If DataTable.Columns.Contains("LATITUDE") Then If Not IsDBNull(DataRow("LATITUDE")) Then PC.latitude = CType(DataRow("LATITUDE"), Double) : PC.latitudeSpecified = True
            If DataTable.Columns.Contains("LONGITUDE") Then If Not IsDBNull(DataRow("LONGITUDE")) Then PC.longitude = CType(DataRow("LONGITUDE"), Double) : PC.longitudeSpecified = True
            If DataTable.Columns.Contains("LOCATMETHO") Then If Not IsDBNull(DataRow("LOCATMETHO")) Then PC.locatmetho = Trim(DataRow("LOCATMETHO"))
            If DataTable.Columns.Contains("LOCATQUALI") Then If Not IsDBNull(DataRow("LOCATQUALI")) Then PC.locatquali = Trim(DataRow("LOCATQUALI"))
            If DataTable.Columns.Contains("LOCATSOURC") Then If Not IsDBNull(DataRow("LOCATSOURC")) Then PC.locatsourc = Trim(DataRow("LOCATSOURC"))
            If DataTable.Columns.Contains("BORHPOSTC") Then If Not IsDBNull(DataRow("BORHPOSTC")) Then PC.borhpostc = CType(DataRow("BORHPOSTC"), Long) : PC.borhpostcSpecified = True
            If DataTable.Columns.Contains("BORHTOWNNO") Then If Not IsDBNull(DataRow("BORHTOWNNO")) Then PC.borhtownno = CType(DataRow("BORHTOWNNO"), Long) : PC.borhtownnoSpecified = True
            If DataTable.Columns.Contains("COUNTYNO") Then If Not IsDBNull(DataRow("COUNTYNO")) Then PC.countyno = CType(DataRow("COUNTYNO"), Long) : PC.countynoSpecified = True
            If DataTable.Columns.Contains("MUNICIPAL") Then If Not IsDBNull(DataRow("MUNICIPAL")) Then PC.municipal = Trim(DataRow("MUNICIPAL"))
            If DataTable.Columns.Contains("HOUSEOWNAS") Then If Not IsDBNull(DataRow("HOUSEOWNAS")) Then PC.houseownas = CType(DataRow("HOUSEOWNAS"), Long) : PC.houseownasSpecified = True
            If DataTable.Columns.Contains("LANDREGNO") Then If Not IsDBNull(DataRow("LANDREGNO")) Then PC.landregno = Trim(DataRow("LANDREGNO"))
            If DataTable.Columns.Contains("DRILLER") Then If Not IsDBNull(DataRow("DRILLER")) Then PC.driller = Trim(DataRow("DRILLER"))
            If DataTable.Columns.Contains("DRILLLOGNO") Then If Not IsDBNull(DataRow("DRILLLOGNO")) Then PC.drilllogno = Trim(DataRow("DRILLLOGNO"))
            If DataTable.Columns.Contains("DRILLBORNO") Then If Not IsDBNull(DataRow("DRILLBORNO")) Then PC.drillborno = Trim(DataRow("DRILLBORNO"))
            If DataTable.Columns.Contains("REPORTEDBY") Then If Not IsDBNull(DataRow("REPORTEDBY")) Then PC.reportedby = Trim(DataRow("REPORTEDBY"))
            If DataTable.Columns.Contains("CONSULTANT") Then If Not IsDBNull(DataRow("CONSULTANT")) Then PC.consultant = Trim(DataRow("CONSULTANT"))
            If DataTable.Columns.Contains("CONSULOGNO") Then If Not IsDBNull(DataRow("CONSULOGNO")) Then PC.consulogno = Trim(DataRow("CONSULOGNO"))
            If DataTable.Columns.Contains("CONSUBORNO") Then If Not IsDBNull(DataRow("CONSUBORNO")) Then PC.consuborno = Trim(DataRow("CONSUBORNO"))
            If DataTable.Columns.Contains("DRILLEDFOR") Then If Not IsDBNull(DataRow("DRILLEDFOR")) Then PC.drilledfor = Trim(DataRow("DRILLEDFOR"))
            If DataTable.Columns.Contains("DRFORADRES") Then If Not IsDBNull(DataRow("DRFORADRES")) Then PC.drforadres = Trim(DataRow("DRFORADRES"))
            If DataTable.Columns.Contains("DRFORPOSTC") Then If Not IsDBNull(DataRow("DRFORPOSTC")) Then PC.drforpostc = CType(DataRow("DRFORPOSTC"), Long) : PC.drforpostcSpecified = True
            ' Dates are assigned as stored in the row and marked with their Specified flags; the
            ' same pattern covers the end, abandon, sample and other dates below.
            If DataTable.Columns.Contains("DRILSTDATE") Then If Not IsDBNull(DataRow("DRILSTDATE")) Then PC.drilstdate = DataRow("DRILSTDATE") : PC.drilstdateSpecified = True
            If DataTable.Columns.Contains("DRILENDATE") Then If Not IsDBNull(DataRow("DRILENDATE")) Then PC.drilendate = DataRow("DRILENDATE") : PC.drilendateSpecified = True
            If DataTable.Columns.Contains("ABANDONDAT") Then If Not IsDBNull(DataRow("ABANDONDAT")) Then PC.abandondat = DataRow("ABANDONDAT") : PC.abandondatSpecified = True
            If DataTable.Columns.Contains("PREVBORHNO") Then If Not IsDBNull(DataRow("PREVBORHNO")) Then PC.prevborhno = Trim(DataRow("PREVBORHNO"))
            If DataTable.Columns.Contains("NUMSUPLBOR") Then If Not IsDBNull(DataRow("NUMSUPLBOR")) Then PC.numsuplbor = CType(DataRow("NUMSUPLBOR"), Long) : PC.numsuplborSpecified = True
            If DataTable.Columns.Contains("SAMRECEDAT") Then If Not IsDBNull(DataRow("SAMRECEDAT")) Then PC.samrecedat = DataRow("SAMRECEDAT") : PC.samrecedatSpecified = True
            If DataTable.Columns.Contains("SAMDESCDAT") Then If Not IsDBNull(DataRow("SAMDESCDAT")) Then PC.samdescdat = DataRow("SAMDESCDAT") : PC.samdescdatSpecified = True
            If DataTable.Columns.Contains("NUMOFSAMPL") Then If Not IsDBNull(DataRow("NUMOFSAMPL")) Then PC.numofsampl = CType(DataRow("NUMOFSAMPL"), Long) : PC.numofsamplSpecified = True
            If DataTable.Columns.Contains("NUMSAMSTO") Then If Not IsDBNull(DataRow("NUMSAMSTO")) Then PC.numsamsto = CType(DataRow("NUMSAMSTO"), Long) : PC.numsamstoSpecified = True
            If DataTable.Columns.Contains("LITHOLNOTE") Then If Not IsDBNull(DataRow("LITHOLNOTE")) Then PC.litholnote = Trim(DataRow("LITHOLNOTE"))
            If DataTable.Columns.Contains("TOGEUSDATE") Then If Not IsDBNull(DataRow("TOGEUSDATE")) Then PC.togeusdate = DataRow("TOGEUSDATE") : PC.togeusdateSpecified = True
            ' GRUMOCOUNTYNO and BORHTOWNNO2007 are the Long values in this method assigned without
            ' a Specified flag, while the other GRUMO numbers set theirs.
            If DataTable.Columns.Contains("GRUMOCOUNTYNO") Then If Not IsDBNull(DataRow("GRUMOCOUNTYNO")) Then PC.grumocountyno = CType(DataRow("GRUMOCOUNTYNO"), Long)
            If DataTable.Columns.Contains("GRUMOBORNO") Then If Not IsDBNull(DataRow("GRUMOBORNO")) Then PC.grumoborno = CType(DataRow("GRUMOBORNO"), Long) : PC.grumobornoSpecified = True
            If DataTable.Columns.Contains("GRUMOBORTYPE") Then If Not IsDBNull(DataRow("GRUMOBORTYPE")) Then PC.grumobortype = CType(DataRow("GRUMOBORTYPE"), Long) : PC.grumobortypeSpecified = True
            If DataTable.Columns.Contains("GRUMOAREANO") Then If Not IsDBNull(DataRow("GRUMOAREANO")) Then PC.grumoareano = CType(DataRow("GRUMOAREANO"), Long) : PC.grumoareanoSpecified = True
            If DataTable.Columns.Contains("BORHTOWNNO2007") Then If Not IsDBNull(DataRow("BORHTOWNNO2007")) Then PC.borhtownno2007 = CType(DataRow("BORHTOWNNO2007"), Long)
            If DataTable.Columns.Contains("LOCQUALI") Then If Not IsDBNull(DataRow("LOCQUALI")) Then PC.locquali = Trim(DataRow("LOCQUALI"))
            If DataTable.Columns.Contains("LOOPAREANO") Then If Not IsDBNull(DataRow("LOOPAREANO")) Then PC.loopareano = CType(DataRow("LOOPAREANO"), Long) : PC.loopareanoSpecified = True
            If DataTable.Columns.Contains("LOOPSTATION") Then If Not IsDBNull(DataRow("LOOPSTATION")) Then PC.loopstation = CType(DataRow("LOOPSTATION"), Long) : PC.loopstationSpecified = True
            If DataTable.Columns.Contains("LOOPTYPE") Then If Not IsDBNull(DataRow("LOOPTYPE")) Then PC.looptype = CType(DataRow("LOOPTYPE"), Long) : PC.looptypeSpecified = True
            If DataTable.Columns.Contains("USECHANGEDATE") Then If Not IsDBNull(DataRow("USECHANGEDATE")) Then PC.usechangedate = DataRow("USECHANGEDATE") : PC.usechangedateSpecified = True
            If DataTable.Columns.Contains("ENVCEN") Then If Not IsDBNull(DataRow("ENVCEN")) Then PC.envcen = CType(DataRow("ENVCEN"), Long) : PC.envcenSpecified = True
            If DataTable.Columns.Contains("ABANDCAUSE") Then If Not IsDBNull(DataRow("ABANDCAUSE")) Then PC.abandcause = Trim(DataRow("ABANDCAUSE"))
            If DataTable.Columns.Contains("ABANDCONTR") Then If Not IsDBNull(DataRow("ABANDCONTR")) Then PC.abandcontr = Trim(DataRow("ABANDCONTR"))
            If DataTable.Columns.Contains("STARTDAYUNKNOWN") Then If Not IsDBNull(DataRow("STARTDAYUNKNOWN")) Then PC.startdayunknown = Trim(DataRow("STARTDAYUNKNOWN"))
            If DataTable.Columns.Contains("STARTMNTHUNKNWN") Then If Not IsDBNull(DataRow("STARTMNTHUNKNWN")) Then PC.startmnthunknwn = Trim(DataRow("STARTMNTHUNKNWN"))
            If DataTable.Columns.Contains("WWBOREHOLENO") Then If Not IsDBNull(DataRow("WWBOREHOLENO")) Then PC.wwboreholeno = Trim(DataRow("WWBOREHOLENO"))
            If DataTable.Columns.Contains("XUTM32EUREF89") Then If Not IsDBNull(DataRow("XUTM32EUREF89")) Then PC.xutm32euref89 = CType(DataRow("XUTM32EUREF89"), Double) : PC.xutm32euref89Specified = True
            If DataTable.Columns.Contains("YUTM32EUREF89") Then If Not IsDBNull(DataRow("YUTM32EUREF89")) Then PC.yutm32euref89 = CType(DataRow("YUTM32EUREF89"), Double) : PC.yutm32euref89Specified = True
            If DataTable.Columns.Contains("ZDVR90") Then If Not IsDBNull(DataRow("ZDVR90")) Then PC.zdvr90 = CType(DataRow("ZDVR90"), Double) : PC.zdvr90Specified = True
            If DataTable.Columns.Contains("INSTALLATION") Then If Not IsDBNull(DataRow("INSTALLATION")) Then PC.installation = Trim(DataRow("INSTALLATION"))
            If DataTable.Columns.Contains("WORKINGCONDITIONS") Then If Not IsDBNull(DataRow("WORKINGCONDITIONS")) Then PC.workingconditions = Trim(DataRow("WORKINGCONDITIONS"))
            If DataTable.Columns.Contains("APPROACH") Then If Not IsDBNull(DataRow("APPROACH")) Then PC.approach = Trim(DataRow("APPROACH"))
            ' ACCESSREMARK is assigned without Trim, unlike the neighbouring text columns, so its
            ' blanks are sent unchanged.
            If DataTable.Columns.Contains("ACCESSREMARK") Then If Not IsDBNull(DataRow("ACCESSREMARK")) Then PC.accessremark = DataRow("ACCESSREMARK")
            If DataTable.Columns.Contains("LOCATEPERSONEMAIL") Then If Not IsDBNull(DataRow("LOCATEPERSONEMAIL")) Then PC.locatepersonemail = Trim(DataRow("LOCATEPERSONEMAIL"))
            If DataTable.Columns.Contains("PRESERVATIONZONE") Then If Not IsDBNull(DataRow("PRESERVATIONZONE")) Then PC.preservationzone = CType(DataRow("PRESERVATIONZONE"), Long) : PC.preservationzoneSpecified = True
            If DataTable.Columns.Contains("PROTECTIONZONE") Then If Not IsDBNull(DataRow("PROTECTIONZONE")) Then PC.protectionzone = CType(DataRow("PROTECTIONZONE"), Long) : PC.protectionzoneSpecified = True
            If DataTable.Columns.Contains("REGION") Then If Not IsDBNull(DataRow("REGION")) Then PC.region = CType(DataRow("REGION"), Long) : PC.regionSpecified = True
            If DataTable.Columns.Contains("USECHANGECAUSE") Then If Not IsDBNull(DataRow("USECHANGECAUSE")) Then PC.usechangecause = CType(DataRow("USECHANGECAUSE"), Long) : PC.usechangecauseSpecified = True
            If DataTable.Columns.Contains("INSERTDATE") Then If Not IsDBNull(DataRow("INSERTDATE")) Then PC.insertdate = DataRow("INSERTDATE") : PC.insertdateSpecified = True
            If DataTable.Columns.Contains("UPDATEDATE") Then If Not IsDBNull(DataRow("UPDATEDATE")) Then PC.updatedate = DataRow("UPDATEDATE") : PC.updatedateSpecified = True
            If DataTable.Columns.Contains("INSERTUSER") Then If Not IsDBNull(DataRow("INSERTUSER")) Then PC.insertuser = Trim(DataRow("INSERTUSER"))
            If DataTable.Columns.Contains("UPDATEUSER") Then If Not IsDBNull(DataRow("UPDATEUSER")) Then PC.updateuser = Trim(DataRow("UPDATEUSER"))
            If DataTable.Columns.Contains("DATAOWNER") Then If Not IsDBNull(DataRow("DATAOWNER")) Then PC.dataowner = Trim(DataRow("DATAOWNER"))
            ' The object is returned only when every present column converted without error; the
            ' order of the assignments above does not matter because each one writes a separate
            ' property.
            Return PC

        Catch ex As Exception
            ' As in LocalityRead, a single failed conversion makes the whole borehole Nothing,
            ' with no message and no indication of which column failed.
            Return Nothing
        End Try

    End Function


    Public Sub BoreholeUpdateRow(JObj As PCJupiterXLProd.borehole, DataRow As DataRow)

        Try

        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try


    End Sub

End Class
