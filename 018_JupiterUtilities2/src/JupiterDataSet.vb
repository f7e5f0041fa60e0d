' Loads groundwater and borehole records for one locality from a database into paired wrapper and
' DataTable fields, gathers those DataTables into one DataSet, and writes changes back table by
' table. LoadDataByLocality builds a SELECT per table, each filtered through the locality's link
' rows, then calls BuildDataSet. BuildDataSet first lets the metadata object repair each loaded
' table and then adds it to DSet. Save walks the wrapper objects in a fixed order, reporting
' progress to an optional form. A table field left Nothing is skipped by every step, so a caller
' can load a subset of tables.
Imports System.Data
Imports MetaDataUtilities2
Imports DBUtilities
Imports LogUtilities

Public Class JupiterDataSet
    ''' <summary>
    ''' Connection string handed unchanged to every dbTable this class creates; the loaders and Save
    ''' have no other source of connection details.
    ''' </summary>
    Public ConnectData As String
    ''' <summary>
    ''' Combined container for every loaded table. Both load methods replace it with a new instance,
    ''' so a reference to DSet taken before a reload keeps pointing at the old, separate DataSet.
    ''' </summary>
    Public DSet As New DataSet

    ''' <summary>
    ''' Each table appears as a pair: the dbTable wrapper, used by Save, and the DataTable read from
    ''' its DataTable property right after construction, used by BuildDataSet. The pairing exists
    ''' only because of that assignment, so if a wrapper is ever replaced, its Tab field must be
    ''' reassigned as well.
    ''' </summary>
    Public LocalityDataTable As dbTable
    Public LocalityDataTab As System.Data.DataTable

    ''' <summary>
    ''' Link rows between localities and boreholes. Every borehole-level query below joins on this
    ''' table's BoreholeNo to restrict rows to one locality.
    ''' </summary>
    Public LocalityborholeDataTable As dbTable
    Public LocalityborholeDataTab As System.Data.DataTable

    Public LocalitygeotechdocDataTable As dbTable
    Public LocalitygeotechdocDataTab As System.Data.DataTable

    Public LocalityplantDataTable As dbTable
    Public LocalityplantDataTab As System.Data.DataTable

    Public LocalitysamplesiteDataTable As dbTable
    Public LocalitysamplesiteDataTab As System.Data.DataTable

    ''' <summary>
    ''' Borehole master rows. The tables from Borhrema through Abandparam hang off BoreholeNo and
    ''' are loaded through the same locality link.
    ''' </summary>
    Public BoreholeDataTable As dbTable
    Public BoreholeDataTab As System.Data.DataTable

    Public BorhremaDataTable As dbTable
    Public BorhremaDataTab As System.Data.DataTable

    Public BoredocDataTable As dbTable
    Public BoredocDataTab As System.Data.DataTable

    Public DrilmethDataTable As dbTable
    Public DrilmethDataTab As System.Data.DataTable

    Public BorhdiamDataTable As dbTable
    Public BorhdiamDataTab As System.Data.DataTable

    Public CasingDataTable As dbTable
    Public CasingDataTab As System.Data.DataTable

    Public LithsampDataTable As dbTable
    Public LithsampDataTab As System.Data.DataTable

    Public LithstraDataTable As dbTable
    Public LithstraDataTab As System.Data.DataTable

    Public ChrostraDataTable As dbTable
    Public ChrostraDataTab As System.Data.DataTable

    Public ClimstraDataTable As dbTable
    Public ClimstraDataTab As System.Data.DataTable

    Public DeposenvDataTable As dbTable
    Public DeposenvDataTab As System.Data.DataTable

    Public BiostraDataTable As dbTable
    Public BiostraDataTab As System.Data.DataTable

    Public IntakeDataTable As dbTable
    Public IntakeDataTab As System.Data.DataTable

    Public ScreenDataTable As dbTable
    Public ScreenDataTab As System.Data.DataTable

    Public WatlevmpDataTable As dbTable
    Public WatlevmpDataTab As System.Data.DataTable

    Public WatlevelDataTable As dbTable
    Public WatlevelDataTab As System.Data.DataTable

    Public PumpingDataTable As dbTable
    Public PumpingDataTab As System.Data.DataTable

    Public DischargDataTable As dbTable
    Public DischargDataTab As System.Data.DataTable

    ''' <summary>
    ''' LoadDataByLocality does not fill this pair, so it stays Nothing unless outside code assigns
    ''' it; BuildDataSet and Save then skip it through their null checks.
    ''' </summary>
    Public IntakecatchmentDataTable As dbTable
    Public IntakecatchmentDataTab As System.Data.DataTable

    Public OuttakeDataTable As dbTable
    Public OuttakeDataTab As System.Data.DataTable

    Public BorecatchcondDataTable As dbTable
    Public BorecatchcondDataTab As System.Data.DataTable

    Public GravpackDataTable As dbTable
    Public GravpackDataTab As System.Data.DataTable

    Public GroutDataTable As dbTable
    Public GroutDataTab As System.Data.DataTable

    ''' <summary>
    ''' The three groundwater sample families (chem, air, soil) each have a sample, a remark and an
    ''' analysis table. Remarks and analyses reach the locality only through their sample's
    ''' SampleId.
    ''' </summary>
    Public GrwchemanalysisDataTable As dbTable
    Public GrwchemanalysisDataTab As System.Data.DataTable

    Public GrwchemsampleDataTable As dbTable
    Public GrwchemsampleDataTab As System.Data.DataTable

    Public GrwsampleremarkDataTable As dbTable
    Public GrwsampleremarkDataTab As System.Data.DataTable

    Public GrwairanalysisDataTable As dbTable
    Public GrwairanalysisDataTab As System.Data.DataTable

    Public GrwairsampleDataTable As dbTable
    Public GrwairsampleDataTab As System.Data.DataTable

    Public GrwairsampleremarkDataTable As dbTable
    Public GrwairsampleremarkDataTab As System.Data.DataTable

    Public GrwsoilanalysisDataTable As dbTable
    Public GrwsoilanalysisDataTab As System.Data.DataTable

    Public GrwsoilsampleDataTable As dbTable
    Public GrwsoilsampleDataTab As System.Data.DataTable

    Public GrwsoilsampleremarkDataTable As dbTable
    Public GrwsoilsampleremarkDataTab As System.Data.DataTable

    Public AbandgroutDataTable As dbTable
    Public AbandgroutDataTab As System.Data.DataTable

    Public AbandparamDataTable As dbTable
    Public AbandparamDataTab As System.Data.DataTable

    ''' <summary>
    ''' The plant, permission, water-resource, measuring-station and plant-sample tables from here
    ''' to Drwplantintake are not filled by LoadDataByLocality. They exist so outside code can set
    ''' them and still have them repaired, added to DSet and saved.
    ''' </summary>
    Public DrwplantDataTable As dbTable
    Public DrwplantDataTab As System.Data.DataTable

    Public DrwplantcompanytypeDataTable As dbTable
    Public DrwplantcompanytypeDataTab As System.Data.DataTable

    Public PlantdocDataTable As dbTable
    Public PlantdocDataTab As System.Data.DataTable

    Public CatchpermDataTable As dbTable
    Public CatchpermDataTab As System.Data.DataTable

    Public WrrcatchmentDataTable As dbTable
    Public WrrcatchmentDataTab As System.Data.DataTable

    Public WrrexportDataTable As dbTable
    Public WrrexportDataTab As System.Data.DataTable

    Public WrrsupplyDataTable As dbTable
    Public WrrsupplyDataTab As System.Data.DataTable

    Public MeasuringstationDataTable As dbTable
    Public MeasuringstationDataTab As System.Data.DataTable

    Public PltairanalysisDataTable As dbTable
    Public PltairanalysisDataTab As System.Data.DataTable

    Public PltairsampleDataTable As dbTable
    Public PltairsampleDataTab As System.Data.DataTable

    Public PltairsampleremarkDataTable As dbTable
    Public PltairsampleremarkDataTab As System.Data.DataTable

    Public PltchemanalysisDataTable As dbTable
    Public PltchemanalysisDataTab As System.Data.DataTable

    Public PltchemsampleDataTable As dbTable
    Public PltchemsampleDataTab As System.Data.DataTable

    Public PltchemsampleremarkDataTable As dbTable
    Public PltchemsampleremarkDataTab As System.Data.DataTable

    Public DrwplantintakeDataTable As dbTable
    Public DrwplantintakeDataTab As System.Data.DataTable

    ''' <summary>
    ''' Sample sites are linked to the locality through LocalitySamplesite, the way boreholes are
    ''' linked through Localityborhole; the Poi tables below are filtered through that link.
    ''' </summary>
    Public SamplesiteDataTable As dbTable
    Public SamplesiteDataTab As System.Data.DataTable

    Public PoiairanalysisDataTable As dbTable
    Public PoiairanalysisDataTab As System.Data.DataTable

    Public PoiairsampleDataTable As dbTable
    Public PoiairsampleDataTab As System.Data.DataTable

    Public PoiairsampleremarkDataTable As dbTable
    Public PoiairsampleremarkDataTab As System.Data.DataTable

    Public PoisoilanalysisDataTable As dbTable
    Public PoisoilanalysisDataTab As System.Data.DataTable

    Public PoisoilsampleDataTable As dbTable
    Public PoisoilsampleDataTab As System.Data.DataTable

    Public PoisoilsampleremarkDataTable As dbTable
    Public PoisoilsampleremarkDataTab As System.Data.DataTable

    Public PoiwateranalysisDataTable As dbTable
    Public PoiwateranalysisDataTab As System.Data.DataTable

    Public PoiwatersampleDataTable As dbTable
    Public PoiwatersampleDataTab As System.Data.DataTable

    Public PoiwatersampleremarkDataTable As dbTable
    Public PoiwatersampleremarkDataTab As System.Data.DataTable

    ''' <summary>
    ''' Storedoc is repaired, added and saved only when outside code has assigned it, because no
    ''' loader here fills it.
    ''' </summary>
    Public StoredocDataTable As dbTable
    Public StoredocDataTab As System.Data.DataTable

    ''' <summary>
    ''' Metadata helper used only by BuildDataSet to repair each loaded DataTable; when it is
    ''' Nothing, the repair pass is skipped entirely and tables are added as loaded.
    ''' </summary>
    Public MetaDB As metaDB
    ''' <summary>
    ''' Declared without a type, so it is Object and calls on it are late-bound. It is stored by the
    ''' constructor, but Save uses its own parameter of the same name instead.
    ''' </summary>
    Public ParentForm

    ''' <summary>
    ''' Leaves every table field Nothing and DSet empty; a caller must set ConnectData and MetaDB
    ''' and then call LoadDataByLocality before anything is loaded.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' MetaDB is passed ByRef but only its reference is stored; the caller's variable is never
    ''' reassigned here. Any exception is shown in a message box instead of being thrown, so the
    ''' object is always constructed even if loading failed.
    ''' </summary>
    Public Sub New(ConnectData As String, BoreholeNoList As String, ByRef MetaDB As metaDB, Optional ParentForm As Object = Nothing)
        Try
            ' The fields must be set before loading, because BuildDataSet, reached from the load
            ' call, reads MetaDB, and the loaders read ConnectData.
            Me.ConnectData = ConnectData
            Me.ParentForm = ParentForm
            Me.MetaDB = MetaDB
            ' Loading runs inside the constructor, so the new object already holds a DataSet on
            ' return.
            LoadDataByBoreholeNoList(BoreholeNoList)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Resets DSet and rebuilds it from whatever Tab fields are currently set; it issues no query
    ''' of its own.
    ''' </summary>
    Public Sub LoadDataByBoreholeNoList(BoreholeNoList As String)
        Dim Message As String = ""

        Try
            ' A fresh DataSet is needed because a DataTable can belong to only one DataSet at a
            ' time; adding a table that still belongs to an earlier DataSet throws an
            ' ArgumentException, which BuildDataSet's catch reports.
            DSet = New DataSet()

            ' BuildDataSet adds only the Tab fields that are not Nothing, so after the default
            ' constructor this produces an empty DataSet.
            BuildDataSet()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Loads every borehole-level and sample-site-level table for one locality, replacing the
    ''' earlier wrappers and DataTables, then builds DSet. The same Message variable is passed to
    ''' each dbTable; any text it receives is not read afterwards. An exception in any query stops
    ''' the remaining loads, skips BuildDataSet and is shown in a message box, leaving DSet as the
    ''' new empty DataSet.
    ''' </summary>
    Public Sub LoadDataByLocality(LocalityId As Long)
        Dim Message As String = ""

        Try
            ' Replaced before the queries run, so tables from a previous load are not carried into
            ' the new DataSet.
            DSet = New DataSet()

            ' LocalityId is a Long and is concatenated as its decimal text, e.g. 42 gives "WHERE
            ' (Locality.LocalityId = 42)". A LocalityId with no matching row yields an empty table
            ' rather than Nothing, so later steps still add and save it.
            LocalityDataTable = New dbTable(ConnectData, "SELECT Locality.* FROM Locality WHERE (Locality.LocalityId = " & LocalityId & ") ORDER BY Locality.LocalityIdent", "Locality", True, False, Message, Nothing)
            LocalityDataTab = LocalityDataTable.DataTable

            ' The join to Locality is needed only for the ORDER BY on LocalityIdent; the filter
            ' itself uses the link table's own LocalityId.
            LocalityborholeDataTable = New dbTable(ConnectData, "SELECT Localityborhole.* FROM (Localityborhole INNER JOIN Locality ON (Localityborhole.LocalityId = Locality.LocalityId)) WHERE (Localityborhole.LocalityId = " & LocalityId & ") ORDER BY Locality.LocalityIdent, Localityborhole.BoreholeNo", "Localityborhole", True, False, Message, Nothing)
            LocalityborholeDataTab = LocalityborholeDataTable.DataTable

            LocalitygeotechdocDataTable = New dbTable(ConnectData, "SELECT Localitygeotechdoc.* FROM (Localitygeotechdoc INNER JOIN Locality ON (Localitygeotechdoc.LocalityId = Locality.LocalityId)) WHERE (Localitygeotechdoc.LocalityId = " & LocalityId & ") ORDER BY Locality.LocalityIdent, Localitygeotechdoc.DocId", "Localitygeotechdoc", True, False, Message, Nothing)
            LocalitygeotechdocDataTab = LocalitygeotechdocDataTable.DataTable

            LocalityplantDataTable = New dbTable(ConnectData, "SELECT Localityplant.* FROM (Localityplant INNER JOIN Locality ON (Localityplant.LocalityId = Locality.LocalityId)) WHERE (Localityplant.LocalityId = " & LocalityId & ") ORDER BY Locality.LocalityIdent, Localityplant.PlantId", "Localityplant", True, False, Message, Nothing)
            LocalityplantDataTab = LocalityplantDataTable.DataTable

            ' The table name passed to dbTable is "Localitysamplesite", which matches the name
            ' BuildDataSet checks with Tables.Contains, even though the SQL spells the database
            ' table LocalitySamplesite.
            LocalitysamplesiteDataTable = New dbTable(ConnectData, "SELECT LocalitySamplesite.* FROM (LocalitySamplesite INNER JOIN Locality ON (LocalitySamplesite.LocalityId = Locality.LocalityId)) WHERE (LocalitySamplesite.LocalityId = " & LocalityId & ") ORDER BY Locality.LocalityIdent, LocalitySamplesite.SamplesiteId", "Localitysamplesite", True, False, Message, Nothing)
            LocalitysamplesiteDataTab = LocalitysamplesiteDataTable.DataTable

            ' Boreholes are selected through the link table, so a borehole with no Localityborhole
            ' row for this locality is not loaded even if it exists.
            BoreholeDataTable = New dbTable(ConnectData, "SELECT Borehole.* FROM (Borehole INNER JOIN Localityborhole ON (Localityborhole.BoreholeNo = Borehole.BoreholeNo)) WHERE (Localityborhole.LocalityId = " & LocalityId & ") ORDER BY Borehole.BoreholeNo", "Borehole", True, False, Message, Nothing)
            BoreholeDataTab = BoreholeDataTable.DataTable

            ' From here on, each borehole child table uses the same pattern: inner-join
            ' Localityborhole on BoreholeNo, filter on its LocalityId, and order by BoreholeNo and
            ' then the table's own sequence column, so rows of one borehole come out together.
            BorhremaDataTable = New dbTable(ConnectData, "SELECT Borhrema.* FROM (Borhrema INNER JOIN Localityborhole ON ([LOCALITYBORHOLE].[BOREHOLENO] = [BORHREMA].[BOREHOLENO])) WHERE (Localityborhole.LocalityId = " & LocalityId & ") ORDER BY Borhrema.BoreholeNo, Borhrema.RemarkNo", "Borhrema", True, False, Message, Nothing)
            BorhremaDataTab = BorhremaDataTable.DataTable

            BoredocDataTable = New dbTable(ConnectData, "SELECT Boredoc.* FROM (Boredoc INNER JOIN Localityborhole ON ([LOCALITYBORHOLE].[BOREHOLENO] = [BOREDOC].[BOREHOLENO])) WHERE (Localityborhole.LocalityId = " & LocalityId & ") ORDER BY Boredoc.BoreholeNo, Boredoc.FileId", "Boredoc", True, False, Message, Nothing)
            BoredocDataTab = BoredocDataTable.DataTable

            DrilmethDataTable = New dbTable(ConnectData, "SELECT Drilmeth.* FROM (Drilmeth INNER JOIN Localityborhole ON ([LOCALITYBORHOLE].[BOREHOLENO] = [DRILMETH].[BOREHOLENO])) WHERE (Localityborhole.LocalityId = " & LocalityId & ") ORDER BY Drilmeth.BoreholeNo, Drilmeth.MethodNo", "Drilmeth", True, False, Message, Nothing)
            DrilmethDataTab = DrilmethDataTable.DataTable

            BorhdiamDataTable = New dbTable(ConnectData, "SELECT Borhdiam.* FROM ((Borhdiam INNER JOIN Drilmeth ON ([DRILMETH].[BOREHOLENO] = [BORHDIAM].[BOREHOLENO])) INNER JOIN Localityborhole ON ([LOCALITYBORHOLE].[BOREHOLENO] = [BORHDIAM].[BOREHOLENO])) WHERE (Localityborhole.LocalityId = " & LocalityId & ") ORDER BY Drilmeth.BoreholeNo, Drilmeth.MethodNo", "Borhdiam", True, False, Message, Nothing)
            BorhdiamDataTab = BorhdiamDataTable.DataTable

            CasingDataTable = New dbTable(ConnectData, "SELECT Casing.* FROM (Casing INNER JOIN Localityborhole ON ([LOCALITYBORHOLE].[BOREHOLENO] = [CASING].[BOREHOLENO])) WHERE (Localityborhole.LocalityId = " & LocalityId & ") ORDER BY Casing.BoreholeNo, Casing.CasingNo", "Casing", True, False, Message, Nothing)
            CasingDataTab = CasingDataTable.DataTable

            LithsampDataTable = New dbTable(ConnectData, "SELECT Lithsamp.* FROM (Lithsamp INNER JOIN Localityborhole ON ([LOCALITYBORHOLE].[BOREHOLENO] = [LITHSAMP].[BOREHOLENO])) WHERE (Localityborhole.LocalityId = " & LocalityId & ") ORDER BY Lithsamp.BoreholeNo, Lithsamp.SampleNo", "Lithsamp", True, False, Message, Nothing)
            LithsampDataTab = LithsampDataTable.DataTable

            LithstraDataTable = New dbTable(ConnectData, "SELECT Lithstra.* FROM (Lithstra INNER JOIN Localityborhole ON ([LOCALITYBORHOLE].[BOREHOLENO] = [LITHSTRA].[BOREHOLENO])) WHERE (Localityborhole.LocalityId = " & LocalityId & ") ORDER BY Lithstra.BoreholeNo, Lithstra.LayerNo", "Lithstra", True, False, Message, Nothing)
            LithstraDataTab = LithstraDataTable.DataTable

            ChrostraDataTable = New dbTable(ConnectData, "SELECT Chrostra.* FROM (Chrostra INNER JOIN Localityborhole ON ([LOCALITYBORHOLE].[BOREHOLENO] = [CHROSTRA].[BOREHOLENO])) WHERE (Localityborhole.LocalityId = " & LocalityId & ") ORDER BY Chrostra.BoreholeNo, Chrostra.LayerNo", "Chrostra", True, False, Message, Nothing)
            ChrostraDataTab = ChrostraDataTable.DataTable

            ClimstraDataTable = New dbTable(ConnectData, "SELECT Climstra.* FROM (Climstra INNER JOIN Localityborhole ON ([LOCALITYBORHOLE].[BOREHOLENO] = [CLIMSTRA].[BOREHOLENO])) WHERE (Localityborhole.LocalityId = " & LocalityId & ") ORDER BY Climstra.BoreholeNo, Climstra.LayerNo", "Climstra", True, False, Message, Nothing)
            ClimstraDataTab = ClimstraDataTable.DataTable

            ' Unlike the neighbouring queries, this one also selects Localityborhole.LocalityId,
            ' so the Deposenv DataTable has one extra column beyond Deposenv's own.
            DeposenvDataTable = New dbTable(ConnectData, "SELECT Deposenv.*, Localityborhole.LocalityId FROM (Deposenv INNER JOIN Localityborhole ON ([LOCALITYBORHOLE].[BOREHOLENO] = [DEPOSENV].[BOREHOLENO])) WHERE (Localityborhole.LocalityId = " & LocalityId & ") ORDER BY Deposenv.BoreholeNo, Deposenv.LayerNo", "Deposenv", True, False, Message, Nothing)
            DeposenvDataTab = DeposenvDataTable.DataTable

            BiostraDataTable = New dbTable(ConnectData, "SELECT Biostra.* FROM (Biostra INNER JOIN Localityborhole ON ([LOCALITYBORHOLE].[BOREHOLENO] = [BIOSTRA].[BOREHOLENO])) WHERE (Localityborhole.LocalityId = " & LocalityId & ") ORDER BY Biostra.BoreholeNo, Biostra.LayerNo", "Biostra", True, False, Message, Nothing)
            BiostraDataTab = BiostraDataTable.DataTable

            ' Intake rows are ordered by BoreholeNo and IntakeNo; Pumping and Outtake below add
            ' IntakeNo to their sort as well, so their rows group by the same borehole and intake
            ' order.
            IntakeDataTable = New dbTable(ConnectData, "SELECT Intake.* FROM (Intake INNER JOIN Localityborhole ON ([LOCALITYBORHOLE].[BOREHOLENO] = [INTAKE].[BOREHOLENO])) WHERE (Localityborhole.LocalityId = " & LocalityId & ") ORDER BY Intake.BoreholeNo, Intake.IntakeNo", "Intake", True, False, Message, Nothing)
            IntakeDataTab = IntakeDataTable.DataTable

            ScreenDataTable = New dbTable(ConnectData, "SELECT Screen.* FROM (Screen INNER JOIN Localityborhole ON ([LOCALITYBORHOLE].[BOREHOLENO] = [SCREEN].[BOREHOLENO])) WHERE (Localityborhole.LocalityId = " & LocalityId & ") ORDER BY Screen.BoreholeNo, Screen.ScreenNo", "Screen", True, False, Message, Nothing)
            ScreenDataTab = ScreenDataTable.DataTable

            WatlevmpDataTable = New dbTable(ConnectData, "SELECT Watlevmp.* FROM (Watlevmp INNER JOIN Localityborhole ON ([LOCALITYBORHOLE].[BOREHOLENO] = [WATLEVMP].[BOREHOLENO])) WHERE (Localityborhole.LocalityId = " & LocalityId & ") ORDER BY Watlevmp.BoreholeNo, Watlevmp.WatlevmpNo", "Watlevmp", True, False, Message, Nothing)
            WatlevmpDataTab = WatlevmpDataTable.DataTable

            WatlevelDataTable = New dbTable(ConnectData, "SELECT Watlevel.* FROM (Watlevel INNER JOIN Localityborhole ON ([LOCALITYBORHOLE].[BOREHOLENO] = [WATLEVEL].[BOREHOLENO])) WHERE (Localityborhole.LocalityId = " & LocalityId & ") ORDER BY Watlevel.BoreholeNo, Watlevel.WatlevelNo", "Watlevel", True, False, Message, Nothing)
            WatlevelDataTab = WatlevelDataTable.DataTable

            ' Sorted by borehole, then intake, then pumping number, so all pumpings of one intake
            ' are adjacent.
            PumpingDataTable = New dbTable(ConnectData, "SELECT Pumping.* FROM (Pumping INNER JOIN Localityborhole ON ([LOCALITYBORHOLE].[BOREHOLENO] = [PUMPING].[BOREHOLENO])) WHERE (Localityborhole.LocalityId = " & LocalityId & ") ORDER BY Pumping.BoreholeNo, Pumping.IntakeNo, Pumping.PumpingNo", "Pumping", True, False, Message, Nothing)
            PumpingDataTab = PumpingDataTable.DataTable

            ' Discharge rows sort by borehole, pumping and discharge number, mirroring the Pumping
            ' ordering above with PumpingNo as the middle key.
            DischargDataTable = New dbTable(ConnectData, "SELECT Discharg.* FROM (Discharg INNER JOIN Localityborhole ON ([LOCALITYBORHOLE].[BOREHOLENO] = [DISCHARG].[BOREHOLENO])) WHERE (Localityborhole.LocalityId = " & LocalityId & ") ORDER BY Discharg.BoreholeNo, Discharg.PumpingNo, Discharg.DischargNo", "Discharg", True, False, Message, Nothing)
            DischargDataTab = DischargDataTable.DataTable

            OuttakeDataTable = New dbTable(ConnectData, "SELECT Outtake.* FROM (Outtake INNER JOIN Localityborhole ON ([LOCALITYBORHOLE].[BOREHOLENO] = [OUTTAKE].[BOREHOLENO])) WHERE (Localityborhole.LocalityId = " & LocalityId & ") ORDER BY Outtake.BoreholeNo, Outtake.IntakeNo, Outtake.OuttakeNo", "Outtake", True, False, Message, Nothing)
            OuttakeDataTab = OuttakeDataTable.DataTable

            BorecatchcondDataTable = New dbTable(ConnectData, "SELECT Borecatchcond.* FROM (Borecatchcond INNER JOIN Localityborhole ON ([LOCALITYBORHOLE].[BOREHOLENO] = [BORECATCHCOND].[BOREHOLENO])) WHERE (Localityborhole.LocalityId = " & LocalityId & ") ORDER BY Borecatchcond.BoreholeNo, Borecatchcond.PermissionNo", "Borecatchcond", True, False, Message, Nothing)
            BorecatchcondDataTab = BorecatchcondDataTable.DataTable

            GravpackDataTable = New dbTable(ConnectData, "SELECT Gravpack.* FROM (Gravpack INNER JOIN Localityborhole ON ([LOCALITYBORHOLE].[BOREHOLENO] = [GRAVPACK].[BOREHOLENO])) WHERE (Localityborhole.LocalityId = " & LocalityId & ") ORDER BY Gravpack.BoreholeNo, Gravpack.GravpackNo", "Gravpack", True, False, Message, Nothing)
            GravpackDataTab = GravpackDataTable.DataTable

            GroutDataTable = New dbTable(ConnectData, "SELECT Grout.* FROM (Grout INNER JOIN Localityborhole ON ([LOCALITYBORHOLE].[BOREHOLENO] = [GROUT].[BOREHOLENO])) WHERE (Localityborhole.LocalityId = " & LocalityId & ") ORDER BY Grout.BoreholeNo, Grout.GroutNo", "Grout", True, False, Message, Nothing)
            GroutDataTab = GroutDataTable.DataTable

            ' Groundwater chemistry samples are ordered by borehole, intake and SampleId; the
            ' remark and analysis queries that follow reuse the first two keys from this sample
            ' table so their rows follow the same sequence.
            GrwchemsampleDataTable = New dbTable(ConnectData, "SELECT GrwchemSample.* FROM (GrwchemSample INNER JOIN Localityborhole ON ([LOCALITYBORHOLE].[BOREHOLENO] = [GRWCHEMSAMPLE].[BOREHOLENO])) WHERE (Localityborhole.LocalityId = " & LocalityId & ") ORDER BY GrwchemSample.BoreholeNo, GrwchemSample.IntakeNo, GrwchemSample.SampleId", "Grwchemsample", True, False, Message, Nothing)
            GrwchemsampleDataTab = GrwchemsampleDataTable.DataTable

            ' Remarks carry only SampleId, so the query nests a join: the sample joins
            ' Localityborhole to find the locality, then remarks join the sample on SampleId. A
            ' remark whose SampleId has no sample in this locality is not loaded.
            GrwsampleremarkDataTable = New dbTable(ConnectData, "SELECT GrwSampleremark.* FROM (GrwSampleremark INNER JOIN (GrwchemSample INNER JOIN Localityborhole ON ([LOCALITYBORHOLE].[BOREHOLENO] = [GRWCHEMSAMPLE].[BOREHOLENO])) ON (GrwSampleremark.SampleId = GrwchemSample.SampleId)) WHERE (Localityborhole.LocalityId = " & LocalityId & ") ORDER BY GrwchemSample.BoreholeNo, GrwchemSample.IntakeNo, GrwSampleremark.SampleId, GrwSampleremark.RemarkId", "Grwsampleremark", True, False, Message, Nothing)
            GrwsampleremarkDataTab = GrwsampleremarkDataTable.DataTable

            ' Same nested-join pattern as the remarks, ordered further by CompoundNo and
            ' AnalysisNo within each sample.
            GrwchemanalysisDataTable = New dbTable(ConnectData, "SELECT Grwchemanalysis.* FROM (Grwchemanalysis INNER JOIN (GrwchemSample INNER JOIN Localityborhole ON ([LOCALITYBORHOLE].[BOREHOLENO] = [GRWCHEMSAMPLE].[BOREHOLENO])) ON (Grwchemanalysis.SampleId = GrwchemSample.SampleId)) WHERE (Localityborhole.LocalityId = " & LocalityId & ") ORDER BY GrwchemSample.BoreholeNo, GrwchemSample.IntakeNo, Grwchemanalysis.SampleId, Grwchemanalysis.CompoundNo, Grwchemanalysis.AnalysisNo", "Grwchemanalysis", True, False, Message, Nothing)
            GrwchemanalysisDataTab = GrwchemanalysisDataTable.DataTable

            ' The air-sample family repeats the chemistry pattern: sample through Localityborhole,
            ' then remarks and analyses through SampleId.
            GrwairsampleDataTable = New dbTable(ConnectData, "SELECT GrwairSample.* FROM (GrwairSample INNER JOIN Localityborhole ON ([LOCALITYBORHOLE].[BOREHOLENO] = [GRWAIRSAMPLE].[BOREHOLENO])) WHERE (Localityborhole.LocalityId = " & LocalityId & ") ORDER BY GrwairSample.BoreholeNo, GrwairSample.IntakeNo, GrwairSample.SampleId", "Grwairsample", True, False, Message, Nothing)
            GrwairsampleDataTab = GrwairsampleDataTable.DataTable

            GrwairsampleremarkDataTable = New dbTable(ConnectData, "SELECT GrwairSampleremark.* FROM (GrwairSampleremark INNER JOIN (GrwairSample INNER JOIN Localityborhole ON ([LOCALITYBORHOLE].[BOREHOLENO] = [GRWAIRSAMPLE].[BOREHOLENO])) ON (GrwairSampleremark.SampleId = GrwairSample.SampleId)) WHERE (Localityborhole.LocalityId = " & LocalityId & ") ORDER BY GrwairSample.BoreholeNo, GrwairSample.IntakeNo, GrwairSample.SampleId, GrwairSampleremark.RemarkId", "Grwairsampleremark", True, False, Message, Nothing)
            GrwairsampleremarkDataTab = GrwairsampleremarkDataTable.DataTable

            GrwairanalysisDataTable = New dbTable(ConnectData, "SELECT Grwairanalysis.* FROM (Grwairanalysis INNER JOIN (GrwairSample INNER JOIN Localityborhole ON ([LOCALITYBORHOLE].[BOREHOLENO] = [GRWAIRSAMPLE].[BOREHOLENO])) ON (Grwairanalysis.SampleId = GrwairSample.SampleId)) WHERE (Localityborhole.LocalityId = " & LocalityId & ") ORDER BY GrwairSample.BoreholeNo, GrwairSample.IntakeNo, Grwairanalysis.SampleId, Grwairanalysis.CompoundNo, Grwairanalysis.AnalysisNo", "Grwairanalysis", True, False, Message, Nothing)
            GrwairanalysisDataTab = GrwairanalysisDataTable.DataTable

            ' The soil-sample family follows the same three-query pattern as the chemistry and air
            ' families above.
            GrwsoilsampleDataTable = New dbTable(ConnectData, "SELECT GrwsoilSample.* FROM (GrwsoilSample INNER JOIN Localityborhole ON ([LOCALITYBORHOLE].[BOREHOLENO] = [GRWSOILSAMPLE].[BOREHOLENO])) WHERE (Localityborhole.LocalityId = " & LocalityId & ") ORDER BY GrwsoilSample.BoreholeNo, GrwsoilSample.IntakeNo, GrwsoilSample.SampleId", "Grwsoilsample", True, False, Message, Nothing)
            GrwsoilsampleDataTab = GrwsoilsampleDataTable.DataTable

            GrwsoilsampleremarkDataTable = New dbTable(ConnectData, "SELECT GrwsoilSampleremark.* FROM (GrwsoilSampleremark INNER JOIN (GrwsoilSample INNER JOIN Localityborhole ON ([LOCALITYBORHOLE].[BOREHOLENO] = [GRWSOILSAMPLE].[BOREHOLENO])) ON (GrwsoilSampleremark.SampleId = GrwsoilSample.SampleId)) WHERE (Localityborhole.LocalityId = " & LocalityId & ") ORDER BY GrwsoilSample.BoreholeNo, GrwsoilSample.IntakeNo, GrwsoilSampleremark.SampleId, GrwsoilSampleremark.RemarkId", "Grwsoilsampleremark", True, False, Message, Nothing)
            GrwsoilsampleremarkDataTab = GrwsoilsampleremarkDataTable.DataTable

            GrwsoilanalysisDataTable = New dbTable(ConnectData, "SELECT Grwsoilanalysis.* FROM (Grwsoilanalysis INNER JOIN (GrwsoilSample INNER JOIN Localityborhole ON ([LOCALITYBORHOLE].[BOREHOLENO] = [GRWSOILSAMPLE].[BOREHOLENO])) ON (Grwsoilanalysis.SampleId = GrwsoilSample.SampleId)) WHERE (Localityborhole.LocalityId = " & LocalityId & ") ORDER BY GrwsoilSample.BoreholeNo, GrwsoilSample.IntakeNo, Grwsoilanalysis.SampleId, Grwsoilanalysis.CompoundNo, Grwsoilanalysis.AnalysisNo", "Grwsoilanalysis", True, False, Message, Nothing)
            GrwsoilanalysisDataTab = GrwsoilanalysisDataTable.DataTable

            ' Abandgrout and Abandparam return to the simple one-join borehole pattern used
            ' earlier.
            AbandgroutDataTable = New dbTable(ConnectData, "SELECT Abandgrout.* FROM (Abandgrout INNER JOIN Localityborhole ON ([LOCALITYBORHOLE].[BOREHOLENO] = [ABANDGROUT].[BOREHOLENO])) WHERE (Localityborhole.LocalityId = " & LocalityId & ") ORDER BY Abandgrout.BoreholeNo, Abandgrout.GroutNo", "Abandgrout", True, False, Message, Nothing)
            AbandgroutDataTab = AbandgroutDataTable.DataTable

            ' Parameter is written in brackets in the ORDER BY so the database reads it as a
            ' column name rather than as a keyword.
            AbandparamDataTable = New dbTable(ConnectData, "SELECT Abandparam.* FROM (Abandparam INNER JOIN Localityborhole ON ([LOCALITYBORHOLE].[BOREHOLENO] = [ABANDPARAM].[BOREHOLENO])) WHERE (Localityborhole.LocalityId = " & LocalityId & ") ORDER BY Abandparam.BoreholeNo, Abandparam.[Parameter]", "Abandparam", True, False, Message, Nothing)
            AbandparamDataTab = AbandparamDataTable.DataTable

            ' Sample sites reach the locality through LocalitySamplesite on SamplesiteId, just as
            ' boreholes go through Localityborhole on BoreholeNo.
            SamplesiteDataTable = New dbTable(ConnectData, "SELECT Samplesite.* FROM (Samplesite INNER JOIN LocalitySamplesite ON (LocalitySamplesite.SamplesiteId = Samplesite.SamplesiteId)) WHERE (LocalitySamplesite.LocalityId = " & LocalityId & ") ORDER BY Samplesite.SamplesiteId", "Samplesite", True, False, Message, Nothing)
            SamplesiteDataTab = SamplesiteDataTable.DataTable

            ' The Poi queries filter through LocalitySamplesite instead of Localityborhole and
            ' sort first by SamplesiteId.
            PoiairsampleDataTable = New dbTable(ConnectData, "SELECT PoiairSample.* FROM (PoiairSample INNER JOIN LocalitySamplesite ON ([LOCALITYSAMPLESITE].[SAMPLESITEID] = [POIAIRSAMPLE].[SAMPLESITEID])) WHERE (LocalitySamplesite.LocalityId = " & LocalityId & ") ORDER BY PoiairSample.SamplesiteId, PoiairSample.SampleId", "Poiairsample", True, False, Message, Nothing)
            PoiairsampleDataTab = PoiairsampleDataTable.DataTable

            ' Remarks are tied to sample sites only through the air sample, so the query nests the
            ' sample join inside the remark join, as with the groundwater remarks.
            PoiairsampleremarkDataTable = New dbTable(ConnectData, "SELECT PoiairSampleremark.* FROM (PoiairSampleremark INNER JOIN (PoiairSample INNER JOIN LocalitySamplesite ON ([LOCALITYSAMPLESITE].[SAMPLESITEID] = [POIAIRSAMPLE].[SAMPLESITEID])) ON ([POIAIRSAMPLE].[SAMPLEID] = [POIAIRSAMPLEREMARK].[SAMPLEID])) WHERE (LocalitySamplesite.LocalityId = " & LocalityId & ") ORDER BY PoiairSample.SamplesiteId, PoiairSampleremark.SampleId, PoiairSampleremark.RemarkId", "Poiairsampleremark", True, False, Message, Nothing)
            PoiairsampleremarkDataTab = PoiairsampleremarkDataTable.DataTable

            ' Analyses follow the remark pattern, sorted by site, sample, compound and analysis
            ' number.
            PoiairanalysisDataTable = New dbTable(ConnectData, "SELECT Poiairanalysis.* FROM (Poiairanalysis INNER JOIN (PoiairSample INNER JOIN LocalitySamplesite ON ([LOCALITYSAMPLESITE].[SAMPLESITEID] = [POIAIRSAMPLE].[SAMPLESITEID])) ON (Poiairanalysis.SampleId = PoiairSample.SampleId)) WHERE (LocalitySamplesite.LocalityId = " & LocalityId & ") ORDER BY PoiairSample.SamplesiteId, Poiairanalysis.SampleId, Poiairanalysis.CompoundNo, Poiairanalysis.AnalysisNo", "Poiairanalysis", True, False, Message, Nothing)
            PoiairanalysisDataTab = PoiairanalysisDataTable.DataTable

            ' Soil samples of the locality's sample sites, sorted by site and sample.
            PoisoilsampleDataTable = New dbTable(ConnectData, "SELECT PoisoilSample.* FROM (PoisoilSample INNER JOIN LocalitySamplesite ON ([LOCALITYSAMPLESITE].[SAMPLESITEID] = [POISOILSAMPLE].[SAMPLESITEID])) WHERE (LocalitySamplesite.LocalityId = " & LocalityId & ") ORDER BY PoisoilSample.SamplesiteId, PoisoilSample.SampleId", "Poisoilsample", True, False, Message, Nothing)
            PoisoilsampleDataTab = PoisoilsampleDataTable.DataTable

            PoisoilsampleremarkDataTable = New dbTable(ConnectData, "SELECT PoisoilSampleremark.* FROM (PoisoilSampleremark INNER JOIN (PoiairSample INNER JOIN LocalitySamplesite ON ([LOCALITYSAMPLESITE].[SAMPLESITEID] = [POIAIRSAMPLE].[SAMPLESITEID])) ON ([POIAIRSAMPLE].[SAMPLEID] = [POISOILSAMPLEREMARK].[SAMPLEID])) WHERE (LocalitySamplesite.LocalityId = " & LocalityId & ") ORDER BY PoiairSample.SamplesiteId, PoisoilSampleremark.SampleId, PoisoilSampleremark.RemarkId", "Poisoilsampleremark", True, False, Message, Nothing)
            PoisoilsampleremarkDataTab = PoisoilsampleremarkDataTable.DataTable

            PoisoilanalysisDataTable = New dbTable(ConnectData, "SELECT Poiairanalysis.* FROM (Poiairanalysis INNER JOIN (PoiairSample INNER JOIN LocalitySamplesite ON ([LOCALITYSAMPLESITE].[SAMPLESITEID] = [POIAIRSAMPLE].[SAMPLESITEID])) ON (Poiairanalysis.SampleId = PoiairSample.SampleId)) WHERE (LocalitySamplesite.LocalityId = " & LocalityId & ") ORDER BY PoiairSample.SamplesiteId, Poiairanalysis.SampleId, Poiairanalysis.CompoundNo, Poiairanalysis.AnalysisNo", "Poisoilanalysis", True, False, Message, Nothing)
            PoisoilanalysisDataTab = PoisoilanalysisDataTable.DataTable

            PoiwateranalysisDataTable = New dbTable(ConnectData, "SELECT PoiwaterSample.* FROM (PoiwaterSample INNER JOIN LocalitySamplesite ON ([LOCALITYSAMPLESITE].[SAMPLESITEID] = [POIWATERSAMPLE].[SAMPLESITEID])) WHERE (LocalitySamplesite.LocalityId = " & LocalityId & ") ORDER BY PoiwaterSample.SamplesiteId, PoiwaterSample.SampleId", "Poiwateranalysis", True, False, Message, Nothing)
            PoiwateranalysisDataTab = PoiwateranalysisDataTable.DataTable

            PoiwatersampleDataTable = New dbTable(ConnectData, "SELECT PoiwaterSampleremark.* FROM (PoiwaterSampleremark INNER JOIN (PoiwaterSample INNER JOIN LocalitySamplesite ON ([LOCALITYSAMPLESITE].[SAMPLESITEID] = [POIWATERSAMPLE].[SAMPLESITEID])) ON (PoiwaterSampleremark.SampleId = PoiwaterSample.SampleId)) WHERE (LocalitySamplesite.LocalityId = " & LocalityId & ") ORDER BY PoiwaterSample.SamplesiteId, PoiwaterSampleremark.SampleId, PoiwaterSampleremark.RemarkId", "Poiwatersample", True, False, Message, Nothing)
            PoiwatersampleDataTab = PoiwatersampleDataTable.DataTable

            PoiwatersampleremarkDataTable = New dbTable(ConnectData, "SELECT Poiwateranalysis.* FROM (Poiwateranalysis INNER JOIN (PoiwaterSample INNER JOIN LocalitySamplesite ON ([LOCALITYSAMPLESITE].[SAMPLESITEID] = [POIWATERSAMPLE].[SAMPLESITEID])) ON (Poiwateranalysis.SampleId = PoiwaterSample.SampleId)) WHERE (LocalitySamplesite.LocalityId = " & LocalityId & ") ORDER BY PoiwaterSample.SamplesiteId, Poiwateranalysis.SampleId, Poiwateranalysis.CompoundNo, Poiwateranalysis.AnalysisNo", "Poiwatersampleremark", True, False, Message, Nothing)
            PoiwatersampleremarkDataTab = PoiwatersampleremarkDataTable.DataTable

            ' Called only after all queries succeed; an earlier exception jumps to the catch, and
            ' DSet stays empty.
            BuildDataSet()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Runs in two passes over the same Tab fields: first a repair pass through MetaDB, then an add
    ''' pass into DSet. Repair must come first so each table is repaired before it becomes part of
    ''' the DataSet. An exception in either pass is shown and stops all later tables, so a failure
    ''' on one table leaves the following ones out of DSet.
    ''' </summary>
    Private Sub BuildDataSet()
        Try
            ' With no MetaDB, as when an object is built with the default constructor and MetaDB
            ' is never set, the repair pass is skipped and tables are added as loaded.
            If Not IsNothing(MetaDB) Then
                ' Every repair call passes the same empty second argument; each Tab is checked for
                ' Nothing because the pairs that no loader fills stay unset.
                If Not IsNothing(LocalityDataTab) Then MetaDB.RepairDataTable(LocalityDataTab, "")

                If Not IsNothing(LocalityborholeDataTab) Then MetaDB.RepairDataTable(LocalityborholeDataTab, "")

                If Not IsNothing(LocalitygeotechdocDataTab) Then MetaDB.RepairDataTable(LocalitygeotechdocDataTab, "")

                If Not IsNothing(LocalityplantDataTab) Then MetaDB.RepairDataTable(LocalityplantDataTab, "")

                If Not IsNothing(LocalitysamplesiteDataTab) Then MetaDB.RepairDataTable(LocalitysamplesiteDataTab, "")

                If Not IsNothing(BoreholeDataTab) Then MetaDB.RepairDataTable(BoreholeDataTab, "")

                If Not IsNothing(BorhremaDataTab) Then MetaDB.RepairDataTable(BorhremaDataTab, "")

                If Not IsNothing(BoredocDataTab) Then MetaDB.RepairDataTable(BoredocDataTab, "")

                If Not IsNothing(DrilmethDataTab) Then MetaDB.RepairDataTable(DrilmethDataTab, "")

                If Not IsNothing(BorhdiamDataTab) Then MetaDB.RepairDataTable(BorhdiamDataTab, "")

                If Not IsNothing(CasingDataTab) Then MetaDB.RepairDataTable(CasingDataTab, "")

                If Not IsNothing(LithsampDataTab) Then MetaDB.RepairDataTable(LithsampDataTab, "")

                If Not IsNothing(LithstraDataTab) Then MetaDB.RepairDataTable(LithstraDataTab, "")

                If Not IsNothing(ChrostraDataTab) Then MetaDB.RepairDataTable(ChrostraDataTab, "")

                If Not IsNothing(ClimstraDataTab) Then MetaDB.RepairDataTable(ClimstraDataTab, "")

                If Not IsNothing(DeposenvDataTab) Then MetaDB.RepairDataTable(DeposenvDataTab, "")

                If Not IsNothing(BiostraDataTab) Then MetaDB.RepairDataTable(BiostraDataTab, "")

                If Not IsNothing(IntakeDataTab) Then MetaDB.RepairDataTable(IntakeDataTab, "")

                If Not IsNothing(ScreenDataTab) Then MetaDB.RepairDataTable(ScreenDataTab, "")

                If Not IsNothing(WatlevmpDataTab) Then MetaDB.RepairDataTable(WatlevmpDataTab, "")

                If Not IsNothing(WatlevelDataTab) Then MetaDB.RepairDataTable(WatlevelDataTab, "")

                If Not IsNothing(PumpingDataTab) Then MetaDB.RepairDataTable(PumpingDataTab, "")

                If Not IsNothing(DischargDataTab) Then MetaDB.RepairDataTable(DischargDataTab, "")

                ' Intakecatchment is repaired only if outside code has assigned it, since
                ' LoadDataByLocality does not load it.
                If Not IsNothing(IntakecatchmentDataTab) Then MetaDB.RepairDataTable(IntakecatchmentDataTab, "")

                If Not IsNothing(OuttakeDataTab) Then MetaDB.RepairDataTable(OuttakeDataTab, "")

                If Not IsNothing(BorecatchcondDataTab) Then MetaDB.RepairDataTable(BorecatchcondDataTab, "")

                If Not IsNothing(GravpackDataTab) Then MetaDB.RepairDataTable(GravpackDataTab, "")

                If Not IsNothing(GroutDataTab) Then MetaDB.RepairDataTable(GroutDataTab, "")

                If Not IsNothing(GrwchemanalysisDataTab) Then MetaDB.RepairDataTable(GrwchemanalysisDataTab, "")

                If Not IsNothing(GrwchemsampleDataTab) Then MetaDB.RepairDataTable(GrwchemsampleDataTab, "")

                If Not IsNothing(GrwsampleremarkDataTab) Then MetaDB.RepairDataTable(GrwsampleremarkDataTab, "")

                If Not IsNothing(GrwairanalysisDataTab) Then MetaDB.RepairDataTable(GrwairanalysisDataTab, "")

                If Not IsNothing(GrwairsampleDataTab) Then MetaDB.RepairDataTable(GrwairsampleDataTab, "")

                If Not IsNothing(GrwairsampleremarkDataTab) Then MetaDB.RepairDataTable(GrwairsampleremarkDataTab, "")

                If Not IsNothing(GrwsoilanalysisDataTab) Then MetaDB.RepairDataTable(GrwsoilanalysisDataTab, "")

                If Not IsNothing(GrwsoilsampleDataTab) Then MetaDB.RepairDataTable(GrwsoilsampleDataTab, "")

                If Not IsNothing(GrwsoilsampleremarkDataTab) Then MetaDB.RepairDataTable(GrwsoilsampleremarkDataTab, "")

                If Not IsNothing(AbandgroutDataTab) Then MetaDB.RepairDataTable(AbandgroutDataTab, "")

                If Not IsNothing(AbandparamDataTab) Then MetaDB.RepairDataTable(AbandparamDataTab, "")

                ' The plant and water-resource tables are repaired here only when outside code has
                ' assigned them.
                If Not IsNothing(DrwplantDataTab) Then MetaDB.RepairDataTable(DrwplantDataTab, "")

                If Not IsNothing(DrwplantcompanytypeDataTab) Then MetaDB.RepairDataTable(DrwplantcompanytypeDataTab, "")

                If Not IsNothing(PlantdocDataTab) Then MetaDB.RepairDataTable(PlantdocDataTab, "")

                If Not IsNothing(CatchpermDataTab) Then MetaDB.RepairDataTable(CatchpermDataTab, "")

                If Not IsNothing(WrrcatchmentDataTab) Then MetaDB.RepairDataTable(WrrcatchmentDataTab, "")

                If Not IsNothing(WrrexportDataTab) Then MetaDB.RepairDataTable(WrrexportDataTab, "")

                If Not IsNothing(WrrsupplyDataTab) Then MetaDB.RepairDataTable(WrrsupplyDataTab, "")

                If Not IsNothing(MeasuringstationDataTab) Then MetaDB.RepairDataTable(MeasuringstationDataTab, "")

                If Not IsNothing(PltairanalysisDataTab) Then MetaDB.RepairDataTable(PltairanalysisDataTab, "")

                If Not IsNothing(PltairsampleDataTab) Then MetaDB.RepairDataTable(PltairsampleDataTab, "")

                If Not IsNothing(PltairsampleremarkDataTab) Then MetaDB.RepairDataTable(PltairsampleremarkDataTab, "")

                If Not IsNothing(PltchemanalysisDataTab) Then MetaDB.RepairDataTable(PltchemanalysisDataTab, "")

                If Not IsNothing(PltchemsampleDataTab) Then MetaDB.RepairDataTable(PltchemsampleDataTab, "")

                If Not IsNothing(PltchemsampleremarkDataTab) Then MetaDB.RepairDataTable(PltchemsampleremarkDataTab, "")

                If Not IsNothing(DrwplantintakeDataTab) Then MetaDB.RepairDataTable(DrwplantintakeDataTab, "")

                If Not IsNothing(SamplesiteDataTab) Then MetaDB.RepairDataTable(SamplesiteDataTab, "")

                If Not IsNothing(PoiairanalysisDataTab) Then MetaDB.RepairDataTable(PoiairanalysisDataTab, "")

                If Not IsNothing(PoiairsampleDataTab) Then MetaDB.RepairDataTable(PoiairsampleDataTab, "")

                If Not IsNothing(PoiairsampleremarkDataTab) Then MetaDB.RepairDataTable(PoiairsampleremarkDataTab, "")

                If Not IsNothing(PoisoilanalysisDataTab) Then MetaDB.RepairDataTable(PoisoilanalysisDataTab, "")

                If Not IsNothing(PoisoilsampleDataTab) Then MetaDB.RepairDataTable(PoisoilsampleDataTab, "")

                If Not IsNothing(PoisoilsampleremarkDataTab) Then MetaDB.RepairDataTable(PoisoilsampleremarkDataTab, "")

                If Not IsNothing(PoiwateranalysisDataTab) Then MetaDB.RepairDataTable(PoiwateranalysisDataTab, "")

                If Not IsNothing(PoiwatersampleDataTab) Then MetaDB.RepairDataTable(PoiwatersampleDataTab, "")

                If Not IsNothing(PoiwatersampleremarkDataTab) Then MetaDB.RepairDataTable(PoiwatersampleremarkDataTab, "")

                ' Last repair call; the add pass below walks the same fields in the same order.
                If Not IsNothing(StoredocDataTab) Then MetaDB.RepairDataTable(StoredocDataTab, "")
            End If

            ' The Contains check skips a table whose name is already in DSet, so calling
            ' BuildDataSet again on the same DSet does not add duplicates. The string checked must
            ' equal the DataTable's own TableName for the check to work.
            If Not IsNothing(LocalityDataTab) Then If Not DSet.Tables.Contains("Locality") Then DSet.Tables.Add(LocalityDataTab)

            If Not IsNothing(LocalityborholeDataTab) Then If Not DSet.Tables.Contains("Localityborhole") Then DSet.Tables.Add(LocalityborholeDataTab)

            If Not IsNothing(LocalitygeotechdocDataTab) Then If Not DSet.Tables.Contains("Localitygeotechdoc") Then DSet.Tables.Add(LocalitygeotechdocDataTab)

            If Not IsNothing(LocalityplantDataTab) Then If Not DSet.Tables.Contains("Localityplant") Then DSet.Tables.Add(LocalityplantDataTab)

            If Not IsNothing(LocalitysamplesiteDataTab) Then If Not DSet.Tables.Contains("Localitysamplesite") Then DSet.Tables.Add(LocalitysamplesiteDataTab)

            ' Borehole data is added after the locality link tables; in a DataSet the order of Add
            ' only sets the order of the Tables collection, since no DataRelations are created
            ' here.
            If Not IsNothing(BoreholeDataTab) Then If Not DSet.Tables.Contains("Borehole") Then DSet.Tables.Add(BoreholeDataTab)

            If Not IsNothing(BorhremaDataTab) Then If Not DSet.Tables.Contains("Borhrema") Then DSet.Tables.Add(BorhremaDataTab)

            If Not IsNothing(BoredocDataTab) Then If Not DSet.Tables.Contains("Boredoc") Then DSet.Tables.Add(BoredocDataTab)

            If Not IsNothing(DrilmethDataTab) Then If Not DSet.Tables.Contains("Drilmeth") Then DSet.Tables.Add(DrilmethDataTab)

            If Not IsNothing(BorhdiamDataTab) Then If Not DSet.Tables.Contains("Borhdiam") Then DSet.Tables.Add(BorhdiamDataTab)

            If Not IsNothing(CasingDataTab) Then If Not DSet.Tables.Contains("Casing") Then DSet.Tables.Add(CasingDataTab)

            If Not IsNothing(LithsampDataTab) Then If Not DSet.Tables.Contains("Lithsamp") Then DSet.Tables.Add(LithsampDataTab)

            If Not IsNothing(LithstraDataTab) Then If Not DSet.Tables.Contains("Lithstra") Then DSet.Tables.Add(LithstraDataTab)

            If Not IsNothing(ChrostraDataTab) Then If Not DSet.Tables.Contains("Chrostra") Then DSet.Tables.Add(ChrostraDataTab)

            If Not IsNothing(ClimstraDataTab) Then If Not DSet.Tables.Contains("Climstra") Then DSet.Tables.Add(ClimstraDataTab)

            If Not IsNothing(DeposenvDataTab) Then If Not DSet.Tables.Contains("Deposenv") Then DSet.Tables.Add(DeposenvDataTab)

            If Not IsNothing(BiostraDataTab) Then If Not DSet.Tables.Contains("Biostra") Then DSet.Tables.Add(BiostraDataTab)

            If Not IsNothing(IntakeDataTab) Then If Not DSet.Tables.Contains("Intake") Then DSet.Tables.Add(IntakeDataTab)

            If Not IsNothing(ScreenDataTab) Then If Not DSet.Tables.Contains("Screen") Then DSet.Tables.Add(ScreenDataTab)

            If Not IsNothing(WatlevmpDataTab) Then If Not DSet.Tables.Contains("Watlevmp") Then DSet.Tables.Add(WatlevmpDataTab)

            If Not IsNothing(WatlevelDataTab) Then If Not DSet.Tables.Contains("Watlevel") Then DSet.Tables.Add(WatlevelDataTab)

            If Not IsNothing(PumpingDataTab) Then If Not DSet.Tables.Contains("Pumping") Then DSet.Tables.Add(PumpingDataTab)

            If Not IsNothing(DischargDataTab) Then If Not DSet.Tables.Contains("Discharg") Then DSet.Tables.Add(DischargDataTab)

            If Not IsNothing(IntakecatchmentDataTab) Then If Not DSet.Tables.Contains("Intakecatchment") Then DSet.Tables.Add(IntakecatchmentDataTab)

            If Not IsNothing(OuttakeDataTab) Then If Not DSet.Tables.Contains("Outtake") Then DSet.Tables.Add(OuttakeDataTab)

            If Not IsNothing(BorecatchcondDataTab) Then If Not DSet.Tables.Contains("Borecatchcond") Then DSet.Tables.Add(BorecatchcondDataTab)

            If Not IsNothing(GravpackDataTab) Then If Not DSet.Tables.Contains("Gravpack") Then DSet.Tables.Add(GravpackDataTab)

            If Not IsNothing(GroutDataTab) Then If Not DSet.Tables.Contains("Grout") Then DSet.Tables.Add(GroutDataTab)

            ' In this collection the analysis table comes before its sample table; that only
            ' affects the order within DSet.Tables.
            If Not IsNothing(GrwchemanalysisDataTab) Then If Not DSet.Tables.Contains("Grwchemanalysis") Then DSet.Tables.Add(GrwchemanalysisDataTab)

            If Not IsNothing(GrwchemsampleDataTab) Then If Not DSet.Tables.Contains("Grwchemsample") Then DSet.Tables.Add(GrwchemsampleDataTab)

            If Not IsNothing(GrwsampleremarkDataTab) Then If Not DSet.Tables.Contains("Grwsampleremark") Then DSet.Tables.Add(GrwsampleremarkDataTab)

            If Not IsNothing(GrwairanalysisDataTab) Then If Not DSet.Tables.Contains("Grwairanalysis") Then DSet.Tables.Add(GrwairanalysisDataTab)

            If Not IsNothing(GrwairsampleDataTab) Then If Not DSet.Tables.Contains("Grwairsample") Then DSet.Tables.Add(GrwairsampleDataTab)

            If Not IsNothing(GrwairsampleremarkDataTab) Then If Not DSet.Tables.Contains("Grwairsampleremark") Then DSet.Tables.Add(GrwairsampleremarkDataTab)

            If Not IsNothing(GrwsoilanalysisDataTab) Then If Not DSet.Tables.Contains("Grwsoilanalysis") Then DSet.Tables.Add(GrwsoilanalysisDataTab)

            If Not IsNothing(GrwsoilsampleDataTab) Then If Not DSet.Tables.Contains("Grwsoilsample") Then DSet.Tables.Add(GrwsoilsampleDataTab)

            If Not IsNothing(GrwsoilsampleremarkDataTab) Then If Not DSet.Tables.Contains("Grwsoilsampleremark") Then DSet.Tables.Add(GrwsoilsampleremarkDataTab)

            If Not IsNothing(AbandgroutDataTab) Then If Not DSet.Tables.Contains("Abandgrout") Then DSet.Tables.Add(AbandgroutDataTab)

            If Not IsNothing(AbandparamDataTab) Then If Not DSet.Tables.Contains("Abandparam") Then DSet.Tables.Add(AbandparamDataTab)

            ' These adds run only for tables assigned from outside, as none is loaded by
            ' LoadDataByLocality.
            If Not IsNothing(DrwplantDataTab) Then If Not DSet.Tables.Contains("Drwplant") Then DSet.Tables.Add(DrwplantDataTab)

            If Not IsNothing(DrwplantcompanytypeDataTab) Then If Not DSet.Tables.Contains("Drwplantcompanytype") Then DSet.Tables.Add(DrwplantcompanytypeDataTab)

            If Not IsNothing(PlantdocDataTab) Then If Not DSet.Tables.Contains("Plantdoc") Then DSet.Tables.Add(PlantdocDataTab)

            If Not IsNothing(CatchpermDataTab) Then If Not DSet.Tables.Contains("CatchpermData") Then DSet.Tables.Add(CatchpermDataTab)

            If Not IsNothing(WrrcatchmentDataTab) Then If Not DSet.Tables.Contains("Wrrcatchment") Then DSet.Tables.Add(WrrcatchmentDataTab)

            If Not IsNothing(WrrexportDataTab) Then If Not DSet.Tables.Contains("Wrrexport") Then DSet.Tables.Add(WrrexportDataTab)

            If Not IsNothing(WrrsupplyDataTab) Then If Not DSet.Tables.Contains("Wrrsupply") Then DSet.Tables.Add(WrrsupplyDataTab)

            If Not IsNothing(MeasuringstationDataTab) Then If Not DSet.Tables.Contains("Measuringstation") Then DSet.Tables.Add(MeasuringstationDataTab)

            If Not IsNothing(PltairanalysisDataTab) Then If Not DSet.Tables.Contains("Pltairanalysis") Then DSet.Tables.Add(PltairanalysisDataTab)

            If Not IsNothing(PltairsampleDataTab) Then If Not DSet.Tables.Contains("Pltairsample") Then DSet.Tables.Add(PltairsampleDataTab)

            If Not IsNothing(PltairsampleremarkDataTab) Then If Not DSet.Tables.Contains("Pltairsampleremark") Then DSet.Tables.Add(PltairsampleremarkDataTab)

            If Not IsNothing(PltchemanalysisDataTab) Then If Not DSet.Tables.Contains("Pltchemanalysis") Then DSet.Tables.Add(PltchemanalysisDataTab)

            If Not IsNothing(PltchemsampleDataTab) Then If Not DSet.Tables.Contains("Pltchemsample") Then DSet.Tables.Add(PltchemsampleDataTab)

            If Not IsNothing(PltchemsampleremarkDataTab) Then If Not DSet.Tables.Contains("Pltchemsampleremark") Then DSet.Tables.Add(PltchemsampleremarkDataTab)

            If Not IsNothing(DrwplantintakeDataTab) Then If Not DSet.Tables.Contains("Drwplantintake") Then DSet.Tables.Add(DrwplantintakeDataTab)

            If Not IsNothing(SamplesiteDataTab) Then If Not DSet.Tables.Contains("Samplesite") Then DSet.Tables.Add(SamplesiteDataTab)

            If Not IsNothing(PoiairanalysisDataTab) Then If Not DSet.Tables.Contains("Poiairanalysis") Then DSet.Tables.Add(PoiairanalysisDataTab)

            If Not IsNothing(PoiairsampleDataTab) Then If Not DSet.Tables.Contains("Poiairsample") Then DSet.Tables.Add(PoiairsampleDataTab)

            If Not IsNothing(PoiairsampleremarkDataTab) Then If Not DSet.Tables.Contains("Poiairsampleremark") Then DSet.Tables.Add(PoiairsampleremarkDataTab)

            If Not IsNothing(PoisoilanalysisDataTab) Then If Not DSet.Tables.Contains("Poisoilanalysis") Then DSet.Tables.Add(PoisoilanalysisDataTab)

            If Not IsNothing(PoisoilsampleDataTab) Then If Not DSet.Tables.Contains("Poisoilsample") Then DSet.Tables.Add(PoisoilsampleDataTab)

            If Not IsNothing(PoisoilsampleremarkDataTab) Then If Not DSet.Tables.Contains("Poisoilsampleremark") Then DSet.Tables.Add(PoisoilsampleremarkDataTab)

            If Not IsNothing(PoiwateranalysisDataTab) Then If Not DSet.Tables.Contains("Poiwateranalysis") Then DSet.Tables.Add(PoiwateranalysisDataTab)

            If Not IsNothing(PoiwatersampleDataTab) Then If Not DSet.Tables.Contains("Poiwatersample") Then DSet.Tables.Add(PoiwatersampleDataTab)

            If Not IsNothing(PoiwatersampleremarkDataTab) Then If Not DSet.Tables.Contains("Poiwatersampleremark") Then DSet.Tables.Add(PoiwatersampleremarkDataTab)

            ' Last add; after this, DSet holds every non-Nothing Tab that was not already present
            ' by name.
            If Not IsNothing(StoredocDataTab) Then If Not DSet.Tables.Contains("Storedoc") Then DSet.Tables.Add(StoredocDataTab)

        Catch ex As Exception
            ' Shown rather than thrown, so a caller sees no exception and must inspect DSet to
            ' learn which tables made it in.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Writes changes through each wrapper's Save in a fixed order, skipping wrappers that are
    ''' Nothing. Inside this method, ParentForm names the parameter, which hides the field of the
    ''' same name, so progress messages appear only when the caller passes a form here.
    ''' </summary>
    Public Sub Save(Optional ParentForm = Nothing)
        Dim Message As String = ""

        ' The outer Try exists for its Finally, so "Finished ..." is posted whether the saves
        ' complete or the inner Catch fires.
        Try
            Try
                ' ParentForm is Object, so Message is resolved at run time; an object without a
                ' Message method taking one argument raises an exception here, which stops the
                ' saves at the inner Catch.
                If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Locality ...")
                ' Cleared before each table so text from one table's save does not carry into the
                ' next; only the last table's text is left when the method ends.
                Message = ""
                ' The four main tables (Locality, Drwplant, Borehole, Samplesite) are saved before
                ' the link and child tables that refer to their keys. If one of them throws,
                ' nothing after it is attempted, but tables already saved stay written.
                If Not IsNothing(LocalityDataTable) Then LocalityDataTable.Save(Message)

                If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Drwplant ...")
                Message = ""
                ' Drwplant is saved here only when outside code has assigned its wrapper;
                ' LoadDataByLocality leaves it Nothing.
                If Not IsNothing(DrwplantDataTable) Then DrwplantDataTable.Save(Message)

                If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Borehole ...")
                Message = ""
                ' Boreholes go before Localityborhole and every borehole child table below, which
                ' all carry BoreholeNo.
                If Not IsNothing(BoreholeDataTable) Then BoreholeDataTable.Save(Message)

                If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Samplesite ...")
                Message = ""
                ' Sample sites are saved before LocalitySamplesite and the Poi tables that refer
                ' to SamplesiteId.
                If Not IsNothing(SamplesiteDataTable) Then SamplesiteDataTable.Save(Message)

                If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Localityborhole ...")
                Message = ""
                ' The locality link tables follow the main tables they join, Locality plus
                ' Borehole, Drwplant or Samplesite.
                If Not IsNothing(LocalityborholeDataTable) Then LocalityborholeDataTable.Save(Message)

                If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Localitygeotechdoc ...")
                Message = ""
                If Not IsNothing(LocalitygeotechdocDataTable) Then LocalitygeotechdocDataTable.Save(Message)

                If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Localityplant ...")
                Message = ""
                If Not IsNothing(LocalityplantDataTable) Then LocalityplantDataTable.Save(Message)

                If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Localitysamplesite ...")
                Message = ""
                If Not IsNothing(LocalitysamplesiteDataTable) Then LocalitysamplesiteDataTable.Save(Message)

                If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Borhrema ...")
                Message = ""
                ' From here to Abandparam, the borehole child tables are saved in the same order
                ' in which LoadDataByLocality queried them.
                If Not IsNothing(BorhremaDataTable) Then BorhremaDataTable.Save(Message)

                If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Boredoc ...")
                Message = ""
                If Not IsNothing(BoredocDataTable) Then BoredocDataTable.Save(Message)

                If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Drilmeth ...")
                Message = ""
                If Not IsNothing(DrilmethDataTable) Then DrilmethDataTable.Save(Message)

                If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Borhdiam ...")
                Message = ""
                If Not IsNothing(BorhdiamDataTable) Then BorhdiamDataTable.Save(Message)

                If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Casing ...")
                Message = ""
                If Not IsNothing(CasingDataTable) Then CasingDataTable.Save(Message)

                If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Lithsamp ...")
                Message = ""
                If Not IsNothing(LithsampDataTable) Then LithsampDataTable.Save(Message)

                If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Lithstra ...")
                Message = ""
                If Not IsNothing(LithstraDataTable) Then LithstraDataTable.Save(Message)

                If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Chrostra ...")
                Message = ""
                If Not IsNothing(ChrostraDataTable) Then ChrostraDataTable.Save(Message)

                If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Climstra ...")
                Message = ""
                If Not IsNothing(ClimstraDataTable) Then ClimstraDataTable.Save(Message)

                If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Deposenv ...")
                Message = ""
                If Not IsNothing(DeposenvDataTable) Then DeposenvDataTable.Save(Message)

                If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Biostra ...")
                Message = ""
                If Not IsNothing(BiostraDataTable) Then BiostraDataTable.Save(Message)

                If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Intake ...")
                Message = ""
                ' Intake is saved before Screen, the water-level tables, Pumping and Outtake,
                ' which all follow it in this sequence.
                If Not IsNothing(IntakeDataTable) Then IntakeDataTable.Save(Message)

                If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Screen ...")
                Message = ""
                If Not IsNothing(ScreenDataTable) Then ScreenDataTable.Save(Message)

                If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Watlevmp ...")
                Message = ""
                If Not IsNothing(WatlevmpDataTable) Then WatlevmpDataTable.Save(Message)

                If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Watlevel ...")
                Message = ""
                If Not IsNothing(WatlevelDataTable) Then WatlevelDataTable.Save(Message)

                If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Pumping ...")
                Message = ""
                If Not IsNothing(PumpingDataTable) Then PumpingDataTable.Save(Message)

                If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Discharg ...")
                Message = ""
                If Not IsNothing(DischargDataTable) Then DischargDataTable.Save(Message)

                If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Intakecatchment ...")
                Message = ""
                If Not IsNothing(IntakecatchmentDataTable) Then IntakecatchmentDataTable.Save(Message)

                If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Outtake ...")
                Message = ""
                If Not IsNothing(OuttakeDataTable) Then OuttakeDataTable.Save(Message)

                If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Borecatchcond ...")
                Message = ""
                If Not IsNothing(BorecatchcondDataTable) Then BorecatchcondDataTable.Save(Message)

                If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Gravpack ...")
                Message = ""
                If Not IsNothing(GravpackDataTable) Then GravpackDataTable.Save(Message)

                If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Grout ...")
                Message = ""
                If Not IsNothing(GroutDataTable) Then GroutDataTable.Save(Message)

                If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Grwchemsample ...")
                Message = ""
                ' Within each groundwater family the sample is saved before its remarks and
                ' analyses, which refer to it by SampleId.
                If Not IsNothing(GrwchemsampleDataTable) Then GrwchemsampleDataTable.Save(Message)

                If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Grwsampleremark ...")
                Message = ""
                If Not IsNothing(GrwsampleremarkDataTable) Then GrwsampleremarkDataTable.Save(Message)

                If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Grwchemanalysis ...")
                Message = ""
                ' For example, if this analysis save throws, the chemistry samples and remarks
                ' above are already written, the air, soil and later families are not attempted,
                ' and the error is shown before "Finished ...".
                If Not IsNothing(GrwchemanalysisDataTable) Then GrwchemanalysisDataTable.Save(Message)

                If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Grwairsample ...")
                Message = ""
                If Not IsNothing(GrwairsampleDataTable) Then GrwairsampleDataTable.Save(Message)

                If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Grwairsampleremark ...")
                Message = ""
                If Not IsNothing(GrwairsampleremarkDataTable) Then GrwairsampleremarkDataTable.Save(Message)

                If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Grwairanalysis ...")
                Message = ""
                If Not IsNothing(GrwairanalysisDataTable) Then GrwairanalysisDataTable.Save(Message)

                If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Grwsoilsample ...")
                Message = ""
                If Not IsNothing(GrwsoilsampleDataTable) Then GrwsoilsampleDataTable.Save(Message)

                If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Grwsoilsampleremark ...")
                Message = ""
                If Not IsNothing(GrwsoilsampleremarkDataTable) Then GrwsoilsampleremarkDataTable.Save(Message)

                If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Grwsoilanalysis ...")
                Message = ""
                If Not IsNothing(GrwsoilanalysisDataTable) Then GrwsoilanalysisDataTable.Save(Message)

                If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Abandgrout ...")
                Message = ""
                If Not IsNothing(AbandgroutDataTable) Then AbandgroutDataTable.Save(Message)

                If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Abandparam ...")
                Message = ""
                If Not IsNothing(AbandparamDataTable) Then AbandparamDataTable.Save(Message)

                If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Drwplantcompanytype ...")
                Message = ""
                ' The plant and water-resource wrappers from here to Drwplantintake are saved only
                ' when assigned from outside.
                If Not IsNothing(DrwplantcompanytypeDataTable) Then DrwplantcompanytypeDataTable.Save(Message)

                If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Plantdoc ...")
                Message = ""
                If Not IsNothing(PlantdocDataTable) Then PlantdocDataTable.Save(Message)

                If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Catchperm ...")
                Message = ""
                If Not IsNothing(CatchpermDataTable) Then CatchpermDataTable.Save(Message)

                If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Wrrcatchment ...")
                Message = ""
                If Not IsNothing(WrrcatchmentDataTable) Then WrrcatchmentDataTable.Save(Message)

                If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Wrrexport ...")
                Message = ""
                If Not IsNothing(WrrexportDataTable) Then WrrexportDataTable.Save(Message)

                If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Wrrsupply ...")
                Message = ""
                If Not IsNothing(WrrsupplyDataTable) Then WrrsupplyDataTable.Save(Message)

                If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Measuringstation ...")
                Message = ""
                If Not IsNothing(MeasuringstationDataTable) Then MeasuringstationDataTable.Save(Message)

                ' In the plant-air and plant-chem families the analysis wrapper is saved before
                ' its sample, unlike the groundwater families above.
                If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Pltairanalysis ...")
                Message = ""
                If Not IsNothing(PltairanalysisDataTable) Then PltairanalysisDataTable.Save(Message)

                If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Pltairsample ...")
                Message = ""
                If Not IsNothing(PltairsampleDataTable) Then PltairsampleDataTable.Save(Message)

                If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Pltairsampleremark ...")
                Message = ""
                If Not IsNothing(PltairsampleremarkDataTable) Then PltairsampleremarkDataTable.Save(Message)

                If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Pltchemanalysis ...")
                Message = ""
                If Not IsNothing(PltchemanalysisDataTable) Then PltchemanalysisDataTable.Save(Message)

                If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Pltchemsample ...")
                Message = ""
                If Not IsNothing(PltchemsampleDataTable) Then PltchemsampleDataTable.Save(Message)

                If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Pltchemsampleremark ...")
                Message = ""
                If Not IsNothing(PltchemsampleremarkDataTable) Then PltchemsampleremarkDataTable.Save(Message)

                If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Drwplantintake ...")
                Message = ""
                If Not IsNothing(DrwplantintakeDataTable) Then DrwplantintakeDataTable.Save(Message)

                ' The Poi families are also saved analysis first, then sample, then remark.
                If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Poiairanalysis ...")
                Message = ""
                If Not IsNothing(PoiairanalysisDataTable) Then PoiairanalysisDataTable.Save(Message)

                If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Poiairsample ...")
                Message = ""
                If Not IsNothing(PoiairsampleDataTable) Then PoiairsampleDataTable.Save(Message)

                If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Poiairsampleremark ...")
                Message = ""
                If Not IsNothing(PoiairsampleremarkDataTable) Then PoiairsampleremarkDataTable.Save(Message)

                If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Poisoilanalysis ...")
                Message = ""
                If Not IsNothing(PoisoilanalysisDataTable) Then PoisoilanalysisDataTable.Save(Message)

                If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Poisoilsample ...")
                Message = ""
                If Not IsNothing(PoisoilsampleDataTable) Then PoisoilsampleDataTable.Save(Message)

                If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Poisoilsampleremark ...")
                Message = ""
                If Not IsNothing(PoisoilsampleremarkDataTable) Then PoisoilsampleremarkDataTable.Save(Message)

                If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Poiwateranalysis ...")
                Message = ""
                If Not IsNothing(PoiwateranalysisDataTable) Then PoiwateranalysisDataTable.Save(Message)

                If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Poiwatersample ...")
                Message = ""
                If Not IsNothing(PoiwatersampleDataTable) Then PoiwatersampleDataTable.Save(Message)

                If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Poiwatersampleremark ...")
                Message = ""
                If Not IsNothing(PoiwatersampleremarkDataTable) Then PoiwatersampleremarkDataTable.Save(Message)

                If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Storedoc ...")
                Message = ""
                ' Storedoc is saved last and only when its wrapper has been assigned from outside.
                If Not IsNothing(StoredocDataTable) Then StoredocDataTable.Save(Message)

            Catch ex As Exception
                ' Shown rather than thrown, so a caller cannot tell from the return whether every
                ' table was saved; tables after the failing one are left unsaved.
                MsgBox(ex.ToString)
            End Try
        Finally
            ' Runs after success and after a caught failure alike, so "Finished ..." does not by
            ' itself mean every table was written.
            If Not IsNothing(ParentForm) Then ParentForm.Message("Finished ...")
        End Try
    End Sub

End Class
