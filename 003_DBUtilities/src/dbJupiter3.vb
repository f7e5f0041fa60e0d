' Runs a SQL query against the PCJupiterXL web service (PCJupiterXLProd select) and loads the
' result into DataSet and DataTable, caching it when MaxCacheTime is positive. It writes the
' table's changed rows back in batches of 25. The constructor stores the connection, query and
' credentials, JSQLPrepare normalizes the SQL, and Read tries the cache before calling the
' service. The cache is dbCache outside ASP.NET and dbWebCache inside it, keyed by ConnectData
' plus the normalized SQL. All instances share the service channel in DMP2.PCJupiterChannel and
' the credentials it was built with in dbMisc. Outcomes are reported through ErrMessage and
' nErrors, not return values, and Option Compare Text makes string comparisons and InStr
' case-insensitive.
Option Compare Text

Imports System.Web
Imports DBUtilities.DMP2
Imports Utilities

Partial Public Class dbJupiter3

  ''' <summary>
  ''' ConnectData serves two roles: it is the prefix of the cache key, and if it contains "Test" in
  ''' any case, the test service is chosen. DBUsername and DBPassword are compared with the shared
  ''' copies in dbMisc to decide whether the channel must be rebuilt.
  ''' </summary>
  Public ConnectData, DBUsername, DBPassword As String, SQLSelect As String = "", TableName As String = ""
  Public Reload As Boolean = False
  ''' <summary>
  ''' A value of zero or less turns off both the cache lookup in Read and every cache write. The
  ''' value is also handed to the web cache as its lifetime.
  ''' </summary>
  Public MaxCacheTime As Integer
  Public ErrMessage As String
  ''' <summary>
  ''' Sum of the changed counts reported by each failed batch call during Save.
  ''' </summary>
  Public nErrors As Integer
  Public DataSet As DataSet
  Public DataTable As DataTable
  ''' <summary>
  ''' Late-bound, so any object exposing FormMain.Msg and FormMain.ProgressEnd works. Nothing is
  ''' done when it is left as Nothing.
  ''' </summary>
  Public ParentForm As Object

  Private LocalityRequests() As PCJupiterXLProd.localityRequest
  Private LocalityBorholeRequests() As PCJupiterXLProd.localityborholeRequest
  Private LocalitySampleSiteRequests() As PCJupiterXLProd.localitysamplesiteRequest
  Private LocalityPlantRequests() As PCJupiterXLProd.localityplantRequest
  Private LocalityGeotechDocRequests() As PCJupiterXLProd.localitygeotechdocRequest
  Private FossilsRequests() As PCJupiterXLProd.fossilsRequest
  Private AnalysesRequests() As PCJupiterXLProd.analysesRequest
  Private GeotechnicsRequests() As PCJupiterXLProd.geotechnicsRequest
  Private MinorcompsRequests() As PCJupiterXLProd.minorcompsRequest
  Private PltairsampledocRequests() As PCJupiterXLProd.pltairsampledocRequest
  Private PltchemsampledocRequests() As PCJupiterXLProd.pltchemsampledocRequest
  Private PoiairsampledocRequests() As PCJupiterXLProd.poiairsampledocRequest
  Private PoisoilsampledocRequests() As PCJupiterXLProd.poisoilsampledocRequest
  Private MineralsRequests() As PCJupiterXLProd.mineralsRequest

  Private ProjectPhaseRequests() As PCJupiterXLProd.projectphaseRequest
  Private BoreholeRequests() As PCJupiterXLProd.boreholeRequest
  Private RenaBorhRequests() As PCJupiterXLProd.renaborhRequest
  Private BorhremaRequests() As PCJupiterXLProd.borhremaRequest
  Private BoredocRequests() As PCJupiterXLProd.boredocRequest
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
  Private PlantDocRequests() As PCJupiterXLProd.plantdocRequest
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


  ''' <summary>
  ''' Leaves every field at its default, so the caller must set the connection, credentials,
  ''' SQLSelect and TableName before calling Read or Save.
  ''' </summary>
  Public Sub New()
    Try

    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub

  ' ConnectData is used to create the cache Tag
  Public Sub New(ConnectData As String, DBUsername As String, DBPassword As String, SQLSelect As String, TableName As String, Reload As Boolean, MaxCacheTime As Integer)
    Try
      Me.ConnectData = ConnectData
      Me.DBUsername = DBUsername
      Me.DBPassword = DBPassword
      Me.SQLSelect = SQLSelect
      Me.TableName = TableName
      Me.Reload = Reload
      Me.MaxCacheTime = MaxCacheTime
      ' Normalizing here lets the cache key match from the start. Read normalizes again, so a
      ' SQLSelect assigned after construction is handled the same way.
      JSQLPrepare()
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub

  ''' <summary>
  ''' SQLSelect and TableName stay empty here and must be assigned before Read.
  ''' </summary>
  Public Sub New(ConnectData As String, DBUsername As String, DBPassword As String)
    Try
      Me.ConnectData = ConnectData
      Me.DBUsername = DBUsername
      Me.DBPassword = DBPassword
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub

  ''' <summary>
  ''' Rewrites SQLSelect into a canonical form by joining lines, dropping brackets and the
  ''' PCJUPITERXL. prefix, removing spaces around "=", and unwrapping '{...}' literals. For example,
  ''' "SELECT * FROM [PCJUPITERXL.BOREHOLE] WHERE X = '{a}'" becomes "SELECT * FROM BOREHOLE WHERE
  ''' X='a'". Queries that differ only in these details therefore share one cache entry.
  ''' </summary>
  Private Sub JSQLPrepare()
    Try
      Strings.change(SQLSelect, vbCrLf, " ")
      Strings.change(SQLSelect, "[", "")
      Strings.change(SQLSelect, "]", "")
      Strings.change(SQLSelect, " =", "=")
      Strings.change(SQLSelect, "= ", "=")
      Strings.change(SQLSelect, "'{", "'")
      Strings.change(SQLSelect, "}'", "'")
      Strings.change(SQLSelect, "PCJUPITERXL.", "")
      SQLSelect = Trim(SQLSelect)

    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub

  ''' <summary>
  ''' Fills DataSet and DataTable from the cache or the service. It always returns Nothing, so
  ''' callers must inspect DataTable and ErrMessage instead.
  ''' </summary>
  Public Function Read()
    Dim JCache As dbCache
    Dim trc As Integer = 0

    Try
      JSQLPrepare()

      ' Setting Reload to True skips the lookup but still lets a fresh result be written back to
      ' the cache below.
      If Reload = False And MaxCacheTime > 0 Then
        ' try to read dataset form the cache
        If HttpContext.Current Is Nothing Then
          JCache = New dbCache()
          If JCache.GetDataSet(ConnectData + SQLSelect, DataSet) = True Then
            ' A cached DataSet without tables counts as a miss and falls through to the database
            ' read.
            If DataSet.Tables.Count = 0 Then
              GoTo Read
            End If
            ' Marks the cached rows unchanged so that Save, which picks only added, deleted or
            ' modified rows, does not resend them.
            DataSet.AcceptChanges()
            DataTable = DataSet.Tables(0)
            ' The table is renamed because the cached copy may carry the name used by whichever
            ' caller stored it.
            DataTable.TableName = TableName
            Exit Function
          End If
        Else
          If dbWebCache.GetWebCache(ConnectData, SQLSelect, DataSet) = True Then
            If DataSet.Tables.Count = 0 Then
              GoTo Read
            End If
            DataSet.AcceptChanges()
            DataTable = DataSet.Tables(0)
            DataTable.TableName = TableName
            Exit Function
          End If
        End If
      End If
Read:
      ' read from database
      Dim resultSet As PCJupiterXLProd.selectResultSet
      Dim sReq As PCJupiterXLProd.selectRequest
      Dim sResp As PCJupiterXLProd.selectResponse1

      Do
        DataSet = New DataSet
        ' The shared channel is reused unless it was cleared or was built for different
        ' credentials.
        If DMP2.PCJupiterChannel Is Nothing OrElse dbMisc.JDBUsername <> DBUsername OrElse dbMisc.JDBPassword <> DBPassword Then
          ' ErrMessage is passed to receive the failure text, which is then shown in a message
          ' box.
          DMP2.PCJupiterChannel = DMP2.GetPCJupiterXLService10(DBUsername, DBPassword, InStr(ConnectData, "Test", CompareMethod.Text) > 0, ErrMessage)
          If DMP2.PCJupiterChannel Is Nothing Then
            MsgBox(ErrMessage)
            Exit Function
          End If
          dbMisc.JDBUsername = DBUsername
          dbMisc.JDBPassword = DBPassword
        End If
        Try
          sReq = New PCJupiterXLProd.selectRequest(SQLSelect)
          sResp = New PCJupiterXLProd.selectResponse1
          ' Each select call may run for up to two minutes.
          DMP2.PCJupiterChannel.OperationTimeout = New System.TimeSpan(0, 2, 0)
          sResp = DMP2.PCJupiterChannel.select(sReq)
          ' Any resultDetail from the service ends up in ErrMessage. A non-empty value later
          ' prevents the result from being cached.
          If IsNothing(sResp.[return].status.resultDetail) Then
            ErrMessage = ""
          Else
            ErrMessage = sResp.[return].status.resultDetail
          End If
          resultSet = sResp.[return].resultset
          Exit Do
        Catch exp As System.Exception
          ' The first exception discards the shared channel so the loop rebuilds it and retries
          ' once. A second exception stores its text in ErrMessage and gives up, for at most two
          ' attempts.
          trc += 1
          If trc < 2 Then
            DMP2.PCJupiterChannel = Nothing
          Else
            ErrMessage = exp.ToString
            Exit Function
          End If
        End Try
      Loop

      Dim col, r As Integer
      Dim DataRow As DataRow
      Dim StrDate As String
      Dim D1 As Date

      DataTable = New DataTable(TableName)

      ' With no result set, the table is still created empty and added to DataSet.
      If Information.IsNothing(resultSet) Then
      Else
        ' Create datatable schema from result set
        For col = 0 To resultSet.numCols - 1
          Debug.WriteLine(resultSet.columnNames(col) & "         " & resultSet.columnTypes(col))
          ' Each name is compared with every earlier column, case-insensitively because of Option
          ' Compare Text. A repeat gets "Dupl" appended, so a second BOREHOLENO becomes
          ' BOREHOLENODupl.
          For r = 0 To col - 1
            If resultSet.columnNames(col) = resultSet.columnNames(r) Then
              resultSet.columnNames(col) = resultSet.columnNames(col) + "Dupl"
              Exit For
            End If
          Next
          ' Maps each service column type to a .NET type. A type not listed here gets no column at
          ' all.
          Select Case resultSet.columnTypes(col)
          ' NUMBER has no decimals in Jupiter -> Long like, but oracle decimal is here converted to Double because precision is not obvisiously exact
          ' INTEGER is a long
          ' FLOAT is a real floating number
            Case "CHAR" : DataTable.Columns.Add(resultSet.columnNames(col), GetType(String))
            Case "VARCHAR2" : DataTable.Columns.Add(resultSet.columnNames(col), GetType(String))
            Case "NUMBER" : DataTable.Columns.Add(resultSet.columnNames(col), GetType(Double))
            Case "FLOAT" : DataTable.Columns.Add(resultSet.columnNames(col), GetType(Double))
            Case "INTEGER" : DataTable.Columns.Add(resultSet.columnNames(col), GetType(Long))
            Case "DATE" : DataTable.Columns.Add(resultSet.columnNames(col), GetType(Date))
          ' RAW
            Case "RAW" : DataTable.Columns.Add(resultSet.columnNames(col), GetType(System.Guid))
            Case Else
          End Select
        Next

        For r = 0 To resultSet.numRows - 1
          DataRow = DataTable.NewRow
          For col = 0 To resultSet.numCols - 1
            Select Case resultSet.columnTypes(col)
            ' DATE 2009-07-29T12:26:21.401Z -> 2009-07-29 12:26:21
              Case "DATE"
                ' Missing values become DBNull so that typed columns accept them.
                If Information.IsNothing(resultSet.records(r).data(col)) Then
                  DataRow(col) = DBNull.Value
                Else
                  StrDate = CStr(resultSet.records(r).data(col))
                  ' Reads year, month, day, hour, minute and second from fixed character positions
                  ' 1, 6, 9, 12, 15 and 18. Fractional seconds and the trailing Z are dropped, and
                  ' no time zone shift is applied.
                  D1 = DateSerial(CInt(Mid(StrDate, 1, 4)), CInt(Mid(StrDate, 6, 2)), CInt(Mid(StrDate, 9, 2)))
                  D1 = DateAdd(DateInterval.Hour, CInt(Mid(StrDate, 12, 2)), D1)
                  D1 = DateAdd(DateInterval.Minute, CInt(Mid(StrDate, 15, 2)), D1)
                  D1 = DateAdd(DateInterval.Second, CInt(Mid(StrDate, 18, 2)), D1)
                  DataRow(col) = D1
                End If
              Case "RAW"
                If Information.IsNothing(resultSet.records(r).data(col)) Then
                  DataRow(col) = DBNull.Value
                Else
                  ' Guid.Parse throws on text that is not a GUID, and the outer Catch then records
                  ' the error in ErrMessage.
                  DataRow(col) = Guid.Parse(CStr(resultSet.records(r).data(col)))
                End If
              Case Else
                ' Null values are replaced by an empty string before being stored in the typed
                ' column.
                DataRow(col) = Utilities.Strings.nulv(resultSet.records(r).data(col), "")
            End Select
          Next
          DataTable.Rows.Add(DataRow)
        Next
      End If

      DataSet.Tables.Add(DataTable)
      ' Accepting the changes makes every loaded row Unchanged, which is the baseline Save uses to
      ' detect edits.
      DataTable.AcceptChanges()
      DataSet.AcceptChanges()
      If MaxCacheTime > 0 AndAlso ErrMessage = "" Then
        ' The TimeStamp records when this result was fetched and is stored with the cached copy.
        DataSet.ExtendedProperties.Add("TimeStamp", Now())
        If HttpContext.Current Is Nothing Then
          If JCache Is Nothing Then
            JCache = New dbCache()
          End If
          JCache.PutDataSet(ConnectData + SQLSelect, DataSet)
          JCache.Close()
        Else
          dbWebCache.PutWebCache(ConnectData, SQLSelect, DataSet, MaxCacheTime)
        End If
      End If
    Catch ex As Exception
      ErrMessage = ex.ToString
    End Try

    Return Nothing
  End Function

  ''' <summary>
  ''' Detaches DataTable from DataSet so it can be added to another DataSet, since a DataTable can
  ''' belong to only one. It returns Nothing when no table was loaded.
  ''' </summary>
  Public Function DataTableRemoved() As DataTable

    If Information.IsNothing(DataTable) Then Exit Function
    If DataSet.Tables.Contains(DataTable.TableName) AndAlso DataSet.Tables.CanRemove(DataTable) Then
      DataSet.Tables.Remove(DataTable)
    End If

    Return DataTable
  End Function

  Public Function Save() As Boolean
    Dim changed As Integer
    Dim Results As String = ""
    Dim I, n As Integer
    Dim ChangedRows As DataRow()
    Dim Remaining, Batch As List(Of DataRow)
    Dim JCache As DBUtilities.dbCache

    Try
      ' Falls back to the table named TableName, then to the first table, and returns False if
      ' DataSet holds no tables.
      If IsNothing(DataTable) Then
        If DataSet.Tables.Contains(TableName) Then
          DataTable = DataSet.Tables(TableName)
        ElseIf DataSet.Tables.Count > 0 Then
          DataTable = DataSet.Tables(0)
        Else
          Return False
        End If
      End If
      ' Only rows that are added, deleted or modified since the last AcceptChanges are collected.
      ' If there are none, Save returns True without contacting the service.
      ChangedRows = DataTable.Select("", "", DataViewRowState.Added Or DataViewRowState.Deleted Or DataViewRowState.ModifiedCurrent)
      If ChangedRows.Length = 0 Then
        Return True
      End If
      ' The trailing OrElse True makes every save with changes build a new channel, unlike Read,
      ' which reuses the shared one.
      If DMP2.PCJupiterChannel Is Nothing OrElse dbMisc.JDBUsername <> DBUsername OrElse dbMisc.JDBPassword <> DBPassword OrElse True Then
        DMP2.PCJupiterChannel = DMP2.GetPCJupiterXLService10(DBUsername, DBPassword, InStr(ConnectData, "Test", CompareMethod.Text) > 0, Results)
        If DMP2.PCJupiterChannel Is Nothing Then
          MsgBox(Results)
          Return False
        End If
        dbMisc.JDBUsername = DBUsername
        dbMisc.JDBPassword = DBPassword
      End If
      Batch = New List(Of DataRow)
      nErrors = 0
      ErrMessage = ""
      For n = 0 To ChangedRows.Length - 1
        Batch.Add(ChangedRows(n))
        ' Rows are sent in batches of 25 through the Save overload. For example, 60 changed rows
        ' go out as batches of 25, 25 and 10, and the last batch is handled by the loop after the
        ' For.
        If Batch.Count = 25 Then
          While Batch.Count > 0
            If Save(Batch, changed, Results) Then
              Exit While
            End If
            ErrMessage = ErrMessage + vbCrLf + Results
            nErrors += changed
            Remaining = New List(Of DataRow)
            For I = 0 To Batch.Count - 1
              ' After a failed batch, rows that the overload marked with a RowError are dropped
              ' and the rest are resent. This repeats until a call succeeds or the batch is empty.
              If Batch(I).RowError = "" Then
                Remaining.Add(Batch(I))
              End If
            Next
            Batch = Remaining
          End While
          Batch.Clear()
        End If
      Next n
      While Batch.Count > 0
        If Save(Batch, changed, Results) Then
          Exit While
        End If
        ErrMessage = ErrMessage + vbCrLf + Results
        nErrors += changed
        Remaining = New List(Of DataRow)
        For I = 0 To Batch.Count - 1
          If Batch(I).RowError = "" Then
            Remaining.Add(Batch(I))
          End If
        Next
        Batch = Remaining
      End While
      Batch.Clear()

      ' After saving, the whole DataSet is written back under the same cache key so later reads
      ' see the edits.
      If MaxCacheTime > 0 AndAlso IsNothing(DataSet) = False Then
        If HttpContext.Current Is Nothing Then
          JCache = New dbCache()
          JCache.PutDataSet(ConnectData + SQLSelect, DataSet)
          JCache.Close()
        Else
          dbWebCache.PutWebCache(ConnectData, SQLSelect, DataSet, MaxCacheTime)
        End If
      End If

    Catch ex As Exception
      Results = ex.ToString
    Finally
      ' Runs after both success and failure, so the parent form always leaves its progress state.
      If Not IsNothing(ParentForm) Then
        ParentForm.FormMain.Msg.Text = "Finished ..."
        ParentForm.FormMain.ProgressEnd()
      End If
    End Try

  End Function

End Class
