' Prepares the class's data tables and joins them into the DataSet DSet with parent-child
' relations, in three phases run in a fixed order. When MetaDB is set, each table field that is
' not Nothing is first passed to MetaDB.RepairDataTable. Each such table is then added to DSet,
' unless DSet already holds a table under the name given for it. Named relations then link a
' parent table's Guid column to a child table's GUID_* column, without creating constraints. One
' Try covers all three phases, and any exception shows a message box and sets HasError.
Option Strict Off

Imports System.Data.OleDb
Imports DBUtilities
Imports Utilities
Imports LogUtilities
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports System.Guid
Imports System.IdentityModel.Tokens
Imports JupiterUtilities3.My.Resources
Partial Public Class JupiterDataSet
    ''' <summary>
    ''' Takes no arguments and returns nothing; it works only through the class's table fields,
    ''' MetaDB, DSet and HasError. Any table field may be Nothing, and each step for a table is
    ''' skipped when its field is Nothing, so DSet ends up holding only the tables that exist.
    ''' Tables are guarded against a second add by name, but relations are not, so calling this
    ''' twice on the same DSet meets relation names already present and ends in the catch.
    ''' </summary>
    Private Sub BuildDataSet()

        ' The first exception stops the whole build. Tables already repaired or added, and
        ' relations already created, stay as they are, so after a failure DSet can be partly built
        ' with only some of its relations.
        Try
            ' Repair happens only when MetaDB is set; without it the tables go into DSet exactly
            ' as they were loaded. Every call passes an empty string as the second argument, the
            ' same for each table.
            If Not IsNothing(MetaDB) Then
                If Not IsNothing(LocalityDataTab) Then
                    ' Repair runs before a table joins DSet and before any relation is drawn.
                    ' Whatever RepairDataTable changes in a table is therefore in place when the
                    ' relation phase looks up its Guid and GUID_* columns by name.
                    MetaDB.RepairDataTable(LocalityDataTab, "")
                End If
                If Not IsNothing(LocalityBorholeDataTab) Then
                    MetaDB.RepairDataTable(LocalityBorholeDataTab, "")
                End If
                If Not IsNothing(LocalityGeotechdocDataTab) Then
                    MetaDB.RepairDataTable(LocalityGeotechdocDataTab, "")
                End If
                If Not IsNothing(LocalityPlantDataTab) Then
                    MetaDB.RepairDataTable(LocalityPlantDataTab, "")
                End If
                If Not IsNothing(LocalitySampleSiteDataTab) Then
                    MetaDB.RepairDataTable(LocalitySampleSiteDataTab, "")
                End If
                ' Same test-then-repair step for the borehole table. Its Guid column is later the
                ' parent key for more relations than any other table's, so the relation phase
                ' needs that column present after repair.
                If Not IsNothing(BoreholeDataTab) Then
                    MetaDB.RepairDataTable(BoreholeDataTab, "")
                End If
                If Not IsNothing(BorhRemaDataTab) Then
                    MetaDB.RepairDataTable(BorhRemaDataTab, "")
                End If
                If Not IsNothing(BoreDocDataTab) Then
                    MetaDB.RepairDataTable(BoreDocDataTab, "")
                End If
                If Not IsNothing(DrilMethDataTab) Then
                    MetaDB.RepairDataTable(DrilMethDataTab, "")
                End If
                If Not IsNothing(BorhDiamDataTab) Then
                    MetaDB.RepairDataTable(BorhDiamDataTab, "")
                End If
                If Not IsNothing(CasingDataTab) Then
                    MetaDB.RepairDataTable(CasingDataTab, "")
                End If
                If Not IsNothing(LithSampDataTab) Then
                    MetaDB.RepairDataTable(LithSampDataTab, "")
                End If
                If Not IsNothing(LithStraDataTab) Then
                    MetaDB.RepairDataTable(LithStraDataTab, "")
                End If
                If Not IsNothing(ChroStraDataTab) Then
                    MetaDB.RepairDataTable(ChroStraDataTab, "")
                End If
                If Not IsNothing(ClimStraDataTab) Then
                    MetaDB.RepairDataTable(ClimStraDataTab, "")
                End If
                If Not IsNothing(DeposEnvDataTab) Then
                    MetaDB.RepairDataTable(DeposEnvDataTab, "")
                End If
                If Not IsNothing(BioStraDataTab) Then
                    MetaDB.RepairDataTable(BioStraDataTab, "")
                End If
                ' The intake table is the middle link of a three-level chain. Its parent is the
                ' borehole table, and its own Guid column is the parent key for the screen, water
                ' level measuring point, water level and pumping relations below.
                If Not IsNothing(IntakeDataTab) Then
                    MetaDB.RepairDataTable(IntakeDataTab, "")
                End If
                If Not IsNothing(ScreenDataTab) Then
                    MetaDB.RepairDataTable(ScreenDataTab, "")
                End If
                If Not IsNothing(WatlevmpDataTab) Then
                    MetaDB.RepairDataTable(WatlevmpDataTab, "")
                End If
                If Not IsNothing(WatlevelDataTab) Then
                    MetaDB.RepairDataTable(WatlevelDataTab, "")
                End If
                If Not IsNothing(PumpingDataTab) Then
                    MetaDB.RepairDataTable(PumpingDataTab, "")
                End If
                ' The discharge table sits one level under pumping. Its relation below uses the
                ' pumping table's Guid as parent key, so that table must also be present whenever
                ' this one is.
                If Not IsNothing(DischargDataTab) Then
                    MetaDB.RepairDataTable(DischargDataTab, "")
                End If
                If Not IsNothing(IntakecatchmentDataTab) Then
                    MetaDB.RepairDataTable(IntakecatchmentDataTab, "")
                End If
                If Not IsNothing(OuttakeDataTab) Then
                    MetaDB.RepairDataTable(OuttakeDataTab, "")
                End If
                If Not IsNothing(BoreCatchCondDataTab) Then
                    MetaDB.RepairDataTable(BoreCatchCondDataTab, "")
                End If
                If Not IsNothing(GravpackDataTab) Then
                    MetaDB.RepairDataTable(GravpackDataTab, "")
                End If
                If Not IsNothing(GroutDataTab) Then
                    MetaDB.RepairDataTable(GroutDataTab, "")
                End If
                If Not IsNothing(AbandGroutDataTab) Then
                    MetaDB.RepairDataTable(AbandGroutDataTab, "")
                End If
                If Not IsNothing(AbandParamDataTab) Then
                    MetaDB.RepairDataTable(AbandParamDataTab, "")
                End If
                ' Within each groundwater group the analysis table is repaired before its sample
                ' table, while the add phase adds the sample first. Neither order affects the
                ' relations, because they are only created after every add has been done.
                If Not IsNothing(GrwChemAnalysisDataTab) Then
                    MetaDB.RepairDataTable(GrwChemAnalysisDataTab, "")
                End If
                If Not IsNothing(GrwChemSampleDataTab) Then
                    MetaDB.RepairDataTable(GrwChemSampleDataTab, "")
                End If
                If Not IsNothing(GrwSampleRemarkDataTab) Then
                    MetaDB.RepairDataTable(GrwSampleRemarkDataTab, "")
                End If
                If Not IsNothing(GrwAirAnalysisDataTab) Then
                    MetaDB.RepairDataTable(GrwAirAnalysisDataTab, "")
                End If
                If Not IsNothing(GrwAirSampleDataTab) Then
                    MetaDB.RepairDataTable(GrwAirSampleDataTab, "")
                End If
                If Not IsNothing(GrwAirSampleRemarkDataTab) Then
                    MetaDB.RepairDataTable(GrwAirSampleRemarkDataTab, "")
                End If
                If Not IsNothing(GrwSoilAnalysisDataTab) Then
                    MetaDB.RepairDataTable(GrwSoilAnalysisDataTab, "")
                End If
                If Not IsNothing(GrwSoilSampleDataTab) Then
                    MetaDB.RepairDataTable(GrwSoilSampleDataTab, "")
                End If
                If Not IsNothing(GrwSoilSampleRemarkDataTab) Then
                    MetaDB.RepairDataTable(GrwSoilSampleRemarkDataTab, "")
                End If
                ' The drawing plant table is the parent of the company type, plant document,
                ' catchment permit, water-resource, intake, measuring station and plant sample
                ' tables related below.
                If Not IsNothing(DrwplantDataTab) Then
                    MetaDB.RepairDataTable(DrwplantDataTab, "")
                End If
                If Not IsNothing(DrwplantCompanyTypeDataTab) Then
                    MetaDB.RepairDataTable(DrwplantCompanyTypeDataTab, "")
                End If
                If Not IsNothing(PlantDocDataTab) Then
                    MetaDB.RepairDataTable(PlantDocDataTab, "")
                End If
                If Not IsNothing(CatchPermDataTab) Then
                    MetaDB.RepairDataTable(CatchPermDataTab, "")
                End If
                If Not IsNothing(WrrCatchmentDataTab) Then
                    MetaDB.RepairDataTable(WrrCatchmentDataTab, "")
                End If
                If Not IsNothing(WrrExportDataTab) Then
                    MetaDB.RepairDataTable(WrrExportDataTab, "")
                End If
                If Not IsNothing(WrrSupplyDataTab) Then
                    MetaDB.RepairDataTable(WrrSupplyDataTab, "")
                End If
                If Not IsNothing(MeasuringstationDataTab) Then
                    MetaDB.RepairDataTable(MeasuringstationDataTab, "")
                End If
                If Not IsNothing(PltAirAnalysisDataTab) Then
                    MetaDB.RepairDataTable(PltAirAnalysisDataTab, "")
                End If
                If Not IsNothing(PltAirSampleDataTab) Then
                    MetaDB.RepairDataTable(PltAirSampleDataTab, "")
                End If
                If Not IsNothing(PltAirSampleRemarkDataTab) Then
                    MetaDB.RepairDataTable(PltAirSampleRemarkDataTab, "")
                End If
                If Not IsNothing(PltChemAnalysisDataTab) Then
                    MetaDB.RepairDataTable(PltChemAnalysisDataTab, "")
                End If
                If Not IsNothing(PltChemSampleDataTab) Then
                    MetaDB.RepairDataTable(PltChemSampleDataTab, "")
                End If
                If Not IsNothing(PltChemSampleRemarkDataTab) Then
                    MetaDB.RepairDataTable(PltChemSampleRemarkDataTab, "")
                End If
                If Not IsNothing(DrwplantIntakeDataTab) Then
                    MetaDB.RepairDataTable(DrwplantIntakeDataTab, "")
                End If
                ' The sample site table is the parent of the water, soil and air sample tables
                ' whose names start with Poi; those sample tables in turn parent their analysis
                ' and remark tables.
                If Not IsNothing(SampleSiteDataTab) Then
                    MetaDB.RepairDataTable(SampleSiteDataTab, "")
                End If
                If Not IsNothing(PoiAirAnalysisDataTab) Then
                    MetaDB.RepairDataTable(PoiAirAnalysisDataTab, "")
                End If
                If Not IsNothing(PoiAirSampleDataTab) Then
                    MetaDB.RepairDataTable(PoiAirSampleDataTab, "")
                End If
                If Not IsNothing(PoiAirSampleRemarkDataTab) Then
                    MetaDB.RepairDataTable(PoiAirSampleRemarkDataTab, "")
                End If
                If Not IsNothing(PoiSoilAnalysisDataTab) Then
                    MetaDB.RepairDataTable(PoiSoilAnalysisDataTab, "")
                End If
                If Not IsNothing(PoiSoilSampleDataTab) Then
                    MetaDB.RepairDataTable(PoiSoilSampleDataTab, "")
                End If
                If Not IsNothing(PoiSoilSampleRemarkDataTab) Then
                    MetaDB.RepairDataTable(PoiSoilSampleRemarkDataTab, "")
                End If
                If Not IsNothing(PoiWaterAnalysisDataTab) Then
                    MetaDB.RepairDataTable(PoiWaterAnalysisDataTab, "")
                End If
                If Not IsNothing(PoiWaterSampleDataTab) Then
                    MetaDB.RepairDataTable(PoiWaterSampleDataTab, "")
                End If
                If Not IsNothing(PoiWaterSampleRemarkDataTab) Then
                    MetaDB.RepairDataTable(PoiWaterSampleRemarkDataTab, "")
                End If
                ' The stored document table is repaired and added like the rest, but no relation
                ' below refers to it, so it stands in DSet as an unlinked table.
                If Not IsNothing(StoredocDataTab) Then
                    MetaDB.RepairDataTable(StoredocDataTab, "")
                End If

            End If
            ' Adding a table ties it to DSet. A DataTable can belong to only one DataSet, so Add
            ' throws if the table already sits in another set, and it also throws if DSet holds
            ' another table with the same TableName. The guard tests by name, not by object, so it
            ' stops a second add only when the table's TableName matches the literal tested.
            If Not IsNothing(LocalityDataTab) Then
                ' For example, once a table named "Locality" is in DSet, a later call skips this
                ' Add. The table already in DSet under that name is then the one the relations
                ' below must find the Locality table's columns in.
                If Not DSet.Tables.Contains("Locality") Then
                    DSet.Tables.Add(LocalityDataTab)
                End If
            End If
            If Not IsNothing(LocalityBorholeDataTab) Then
                If Not DSet.Tables.Contains("Localityborhole") Then
                    DSet.Tables.Add(LocalityBorholeDataTab)
                End If
            End If
            If Not IsNothing(LocalityGeotechdocDataTab) Then
                If Not DSet.Tables.Contains("Localitygeotechdoc") Then
                    DSet.Tables.Add(LocalityGeotechdocDataTab)
                End If
            End If
            If Not IsNothing(LocalityPlantDataTab) Then
                If Not DSet.Tables.Contains("Localityplant") Then
                    DSet.Tables.Add(LocalityPlantDataTab)
                End If
            End If
            If Not IsNothing(LocalitySampleSiteDataTab) Then
                If Not DSet.Tables.Contains("Localitysamplesite") Then
                    DSet.Tables.Add(LocalitySampleSiteDataTab)
                End If
            End If
            ' The borehole table is added before its child tables. That order is not needed for
            ' relations, which are only created after this phase ends.
            If Not IsNothing(BoreholeDataTab) Then
                If Not DSet.Tables.Contains("Borehole") Then
                    DSet.Tables.Add(BoreholeDataTab)
                End If
            End If
            If Not IsNothing(BorhRemaDataTab) Then
                If Not DSet.Tables.Contains("Borhrema") Then
                    DSet.Tables.Add(BorhRemaDataTab)
                End If
            End If
            If Not IsNothing(BoreDocDataTab) Then
                If Not DSet.Tables.Contains("Boredoc") Then
                    DSet.Tables.Add(BoreDocDataTab)
                End If
            End If
            If Not IsNothing(DrilMethDataTab) Then
                If Not DSet.Tables.Contains("Drilmeth") Then
                    DSet.Tables.Add(DrilMethDataTab)
                End If
            End If
            If Not IsNothing(BorhDiamDataTab) Then
                If Not DSet.Tables.Contains("Borhdiam") Then
                    DSet.Tables.Add(BorhDiamDataTab)
                End If
            End If
            If Not IsNothing(CasingDataTab) Then
                If Not DSet.Tables.Contains("Casing") Then
                    DSet.Tables.Add(CasingDataTab)
                End If
            End If
            If Not IsNothing(LithSampDataTab) Then
                If Not DSet.Tables.Contains("Lithsamp") Then
                    DSet.Tables.Add(LithSampDataTab)
                End If
            End If
            If Not IsNothing(LithStraDataTab) Then
                If Not DSet.Tables.Contains("Lithstra") Then
                    DSet.Tables.Add(LithStraDataTab)
                End If
            End If
            If Not IsNothing(ChroStraDataTab) Then
                If Not DSet.Tables.Contains("Chrostra") Then
                    DSet.Tables.Add(ChroStraDataTab)
                End If
            End If
            If Not IsNothing(ClimStraDataTab) Then
                If Not DSet.Tables.Contains("Climstra") Then
                    DSet.Tables.Add(ClimStraDataTab)
                End If
            End If
            If Not IsNothing(DeposEnvDataTab) Then
                If Not DSet.Tables.Contains("Deposenv") Then
                    DSet.Tables.Add(DeposEnvDataTab)
                End If
            End If
            If Not IsNothing(BioStraDataTab) Then
                If Not DSet.Tables.Contains("Biostra") Then
                    DSet.Tables.Add(BioStraDataTab)
                End If
            End If
            ' The intake table joins DSet here, ahead of screen, water level and pumping. All four
            ' of those later name it as parent through its Guid column.
            If Not IsNothing(IntakeDataTab) Then
                If Not DSet.Tables.Contains("Intake") Then
                    DSet.Tables.Add(IntakeDataTab)
                End If
            End If
            If Not IsNothing(ScreenDataTab) Then
                If Not DSet.Tables.Contains("Screen") Then
                    DSet.Tables.Add(ScreenDataTab)
                End If
            End If
            If Not IsNothing(WatlevmpDataTab) Then
                If Not DSet.Tables.Contains("Watlevmp") Then
                    DSet.Tables.Add(WatlevmpDataTab)
                End If
            End If
            If Not IsNothing(WatlevelDataTab) Then
                If Not DSet.Tables.Contains("Watlevel") Then
                    DSet.Tables.Add(WatlevelDataTab)
                End If
            End If
            If Not IsNothing(PumpingDataTab) Then
                If Not DSet.Tables.Contains("Pumping") Then
                    DSet.Tables.Add(PumpingDataTab)
                End If
            End If
            If Not IsNothing(DischargDataTab) Then
                If Not DSet.Tables.Contains("Discharg") Then
                    DSet.Tables.Add(DischargDataTab)
                End If
            End If
            If Not IsNothing(IntakecatchmentDataTab) Then
                If Not DSet.Tables.Contains("Intakecatchment") Then
                    DSet.Tables.Add(IntakecatchmentDataTab)
                End If
            End If
            If Not IsNothing(OuttakeDataTab) Then
                If Not DSet.Tables.Contains("Outtake") Then
                    DSet.Tables.Add(OuttakeDataTab)
                End If
            End If
            If Not IsNothing(BoreCatchCondDataTab) Then
                If Not DSet.Tables.Contains("Borecatchcond") Then
                    DSet.Tables.Add(BoreCatchCondDataTab)
                End If
            End If
            If Not IsNothing(GravpackDataTab) Then
                If Not DSet.Tables.Contains("Gravpack") Then
                    DSet.Tables.Add(GravpackDataTab)
                End If
            End If
            If Not IsNothing(GroutDataTab) Then
                If Not DSet.Tables.Contains("Grout") Then
                    DSet.Tables.Add(GroutDataTab)
                End If
            End If
            If Not IsNothing(AbandGroutDataTab) Then
                If Not DSet.Tables.Contains("AbandGrout") Then
                    DSet.Tables.Add(AbandGroutDataTab)
                End If
            End If
            ' Sample tables are added ahead of their analysis and remark tables in each
            ' groundwater group. Because no relation exists yet at this point, the order of adds
            ' here is free.
            If Not IsNothing(GrwChemSampleDataTab) Then
                If Not DSet.Tables.Contains("Grwchemsample") Then
                    DSet.Tables.Add(GrwChemSampleDataTab)
                End If
            End If
            If Not IsNothing(GrwChemAnalysisDataTab) Then
                If Not DSet.Tables.Contains("Grwchemanalysis") Then
                    DSet.Tables.Add(GrwChemAnalysisDataTab)
                End If
            End If
            If Not IsNothing(GrwSampleRemarkDataTab) Then
                If Not DSet.Tables.Contains("Grwsampleremark") Then
                    DSet.Tables.Add(GrwSampleRemarkDataTab)
                End If
            End If
            If Not IsNothing(GrwAirSampleDataTab) Then
                If Not DSet.Tables.Contains("Grwairsample") Then
                    DSet.Tables.Add(GrwAirSampleDataTab)
                End If
            End If
            If Not IsNothing(GrwAirAnalysisDataTab) Then
                If Not DSet.Tables.Contains("Grwairanalysis") Then
                    DSet.Tables.Add(GrwAirAnalysisDataTab)
                End If
            End If
            If Not IsNothing(GrwAirSampleRemarkDataTab) Then
                If Not DSet.Tables.Contains("Grwairsampleremark") Then
                    DSet.Tables.Add(GrwAirSampleRemarkDataTab)
                End If
            End If
            If Not IsNothing(GrwSoilSampleDataTab) Then
                If Not DSet.Tables.Contains("Grwsoilsample") Then
                    DSet.Tables.Add(GrwSoilSampleDataTab)
                End If
            End If
            If Not IsNothing(GrwSoilAnalysisDataTab) Then
                If Not DSet.Tables.Contains("Grwsoilanalysis") Then
                    DSet.Tables.Add(GrwSoilAnalysisDataTab)
                End If
            End If
            If Not IsNothing(GrwSoilSampleRemarkDataTab) Then
                If Not DSet.Tables.Contains("Grwsoilsampleremark") Then
                    DSet.Tables.Add(GrwSoilSampleRemarkDataTab)
                End If
            End If
            ' AbandGroutDataTab was already offered to DSet under the test name "AbandGrout"
            ' above. This block tests "Abandgrout" and adds only when no table of that name is
            ' present, so it does nothing further when the earlier block has already put that
            ' table in under this name.
            If Not IsNothing(AbandGroutDataTab) Then
                If Not DSet.Tables.Contains("Abandgrout") Then
                    DSet.Tables.Add(AbandGroutDataTab)
                End If
            End If
            If Not IsNothing(AbandParamDataTab) Then
                If Not DSet.Tables.Contains("Abandparam") Then
                    DSet.Tables.Add(AbandParamDataTab)
                End If
            End If

            ' The drawing plant table must be in DSet before the relation phase whenever any plant
            ' child table is set, since the relations below reach its Guid column without a null
            ' test.
            If Not IsNothing(DrwplantDataTab) Then
                If Not DSet.Tables.Contains("Drwplant") Then
                    DSet.Tables.Add(DrwplantDataTab)
                End If
            End If
            If Not IsNothing(DrwplantCompanyTypeDataTab) Then
                If Not DSet.Tables.Contains("Drwplantcompanytype") Then
                    DSet.Tables.Add(DrwplantCompanyTypeDataTab)
                End If
            End If
            If Not IsNothing(PlantDocDataTab) Then
                If Not DSet.Tables.Contains("Plantdoc") Then
                    DSet.Tables.Add(PlantDocDataTab)
                End If
            End If
            ' The test name used here is "CatchpermData". As with the others, the add is skipped
            ' only when DSet already holds a table under exactly that name.
            If Not IsNothing(CatchPermDataTab) Then
                If Not DSet.Tables.Contains("CatchpermData") Then
                    DSet.Tables.Add(CatchPermDataTab)
                End If
            End If
            If Not IsNothing(WrrCatchmentDataTab) Then
                If Not DSet.Tables.Contains("Wrrcatchment") Then
                    DSet.Tables.Add(WrrCatchmentDataTab)
                End If
            End If
            If Not IsNothing(WrrExportDataTab) Then
                If Not DSet.Tables.Contains("Wrrexport") Then
                    DSet.Tables.Add(WrrExportDataTab)
                End If
            End If
            If Not IsNothing(WrrSupplyDataTab) Then
                If Not DSet.Tables.Contains("Wrrsupply") Then
                    DSet.Tables.Add(WrrSupplyDataTab)
                End If
            End If
            ' The plant intake table is added so the intake catchment relation below can use its
            ' Guid column as parent key. That relation tests only the catchment table, so this
            ' table must be set whenever that one is.
            If Not IsNothing(DrwplantIntakeDataTab) Then
                If Not DSet.Tables.Contains("Drwplantintake") Then
                    DSet.Tables.Add(DrwplantIntakeDataTab)
                End If
            End If
            If Not IsNothing(MeasuringstationDataTab) Then
                If Not DSet.Tables.Contains("Measuringstation") Then
                    DSet.Tables.Add(MeasuringstationDataTab)
                End If
            End If
            If Not IsNothing(PltAirAnalysisDataTab) Then
                If Not DSet.Tables.Contains("Pltairanalysis") Then
                    DSet.Tables.Add(PltAirAnalysisDataTab)
                End If
            End If
            If Not IsNothing(PltAirSampleDataTab) Then
                If Not DSet.Tables.Contains("Pltairsample") Then
                    DSet.Tables.Add(PltAirSampleDataTab)
                End If
            End If
            If Not IsNothing(PltAirSampleRemarkDataTab) Then
                If Not DSet.Tables.Contains("Pltairsampleremark") Then
                    DSet.Tables.Add(PltAirSampleRemarkDataTab)
                End If
            End If
            If Not IsNothing(PltChemAnalysisDataTab) Then
                If Not DSet.Tables.Contains("Pltchemanalysis") Then
                    DSet.Tables.Add(PltChemAnalysisDataTab)
                End If
            End If
            If Not IsNothing(PltChemSampleDataTab) Then
                If Not DSet.Tables.Contains("Pltchemsample") Then
                    DSet.Tables.Add(PltChemSampleDataTab)
                End If
            End If
            If Not IsNothing(PltChemSampleRemarkDataTab) Then
                If Not DSet.Tables.Contains("Pltchemsampleremark") Then
                    DSet.Tables.Add(PltChemSampleRemarkDataTab)
                End If
            End If
            ' The sample site table joins DSet here as the root of the Poi water, soil and air
            ' groups added after it.
            If Not IsNothing(SampleSiteDataTab) Then
                If Not DSet.Tables.Contains("Samplesite") Then
                    DSet.Tables.Add(SampleSiteDataTab)
                End If
            End If
            If Not IsNothing(PoiAirAnalysisDataTab) Then
                If Not DSet.Tables.Contains("Poiairanalysis") Then
                    DSet.Tables.Add(PoiAirAnalysisDataTab)
                End If
            End If
            If Not IsNothing(PoiAirSampleDataTab) Then
                If Not DSet.Tables.Contains("Poiairsample") Then
                    DSet.Tables.Add(PoiAirSampleDataTab)
                End If
            End If
            If Not IsNothing(PoiAirSampleRemarkDataTab) Then
                If Not DSet.Tables.Contains("Poiairsampleremark") Then
                    DSet.Tables.Add(PoiAirSampleRemarkDataTab)
                End If
            End If
            If Not IsNothing(PoiSoilAnalysisDataTab) Then
                If Not DSet.Tables.Contains("Poisoilanalysis") Then
                    DSet.Tables.Add(PoiSoilAnalysisDataTab)
                End If
            End If
            If Not IsNothing(PoiSoilSampleDataTab) Then
                If Not DSet.Tables.Contains("Poisoilsample") Then
                    DSet.Tables.Add(PoiSoilSampleDataTab)
                End If
            End If
            If Not IsNothing(PoiSoilSampleRemarkDataTab) Then
                If Not DSet.Tables.Contains("Poisoilsampleremark") Then
                    DSet.Tables.Add(PoiSoilSampleRemarkDataTab)
                End If
            End If
            If Not IsNothing(PoiWaterAnalysisDataTab) Then
                If Not DSet.Tables.Contains("Poiwateranalysis") Then
                    DSet.Tables.Add(PoiWaterAnalysisDataTab)
                End If
            End If
            If Not IsNothing(PoiWaterSampleDataTab) Then
                If Not DSet.Tables.Contains("Poiwatersample") Then
                    DSet.Tables.Add(PoiWaterSampleDataTab)
                End If
            End If
            If Not IsNothing(PoiWaterSampleRemarkDataTab) Then
                If Not DSet.Tables.Contains("Poiwatersampleremark") Then
                    DSet.Tables.Add(PoiWaterSampleRemarkDataTab)
                End If
            End If
            ' Last add. After this point every non-null table field used by this method has been
            ' offered to DSet.
            If Not IsNothing(StoredocDataTab) Then
                If Not DSet.Tables.Contains("Storedoc") Then
                    DSet.Tables.Add(StoredocDataTab)
                End If
            End If


            ' Each relation links a parent's Guid column to a child's GUID_* column with
            ' createConstraints False, so no unique or foreign-key constraint is created. Child
            ' rows whose key matches no parent stay allowed, and parent Guid values need not be
            ' unique. Each block tests only the child table; the parent table must then be
            ' non-null and in DSet, or the Columns lookup or Add throws and the catch ends the
            ' build.
            If Not IsNothing(LocalityPlantDataTab) Then
                ' Example: a Locality row with Guid G and two Localityplant rows with
                ' GUID_LOCALITY equal to G. GetChildRows("LocalityPlants") on that Locality row
                ' returns the two plant rows, and GetParentRow("LocalityPlants") on either plant
                ' row returns the Locality row.
                DSet.Relations.Add("LocalityPlants", LocalityDataTab.Columns("Guid"), LocalityPlantDataTab.Columns("GUID_LOCALITY"), False)
            End If
            If Not IsNothing(LocalityBorholeDataTab) Then
                ' Columns looks a column up by name and gives Nothing when no such column exists.
                ' Relations.Add then throws, so both key columns must exist under these names
                ' after the repair phase.
                DSet.Relations.Add("LocalityBorholes", LocalityDataTab.Columns("Guid"), LocalityBorholeDataTab.Columns("GUID_LOCALITY"), False)
            End If
            If Not IsNothing(LocalitySampleSiteDataTab) Then
                DSet.Relations.Add("LocalitySampleSites", LocalityDataTab.Columns("Guid"), LocalitySampleSiteDataTab.Columns("GUID_LOCALITY"), False)
            End If
            If Not IsNothing(LocalityGeotechdocDataTab) Then
                DSet.Relations.Add("LocalityGeotechdocs", LocalityDataTab.Columns("Guid"), LocalityGeotechdocDataTab.Columns("GUID_LOCALITY"), False)
            End If
            ' ProjectPhaseDataTab is neither repaired nor added in this method. When it is set, it
            ' must already be in DSet with a GUID_LOCALITY column for this Add to succeed.
            If Not IsNothing(ProjectPhaseDataTab) Then
                DSet.Relations.Add("ProjectPhases", LocalityDataTab.Columns("Guid"), ProjectPhaseDataTab.Columns("GUID_LOCALITY"), False)
            End If
            ' From here BoreholeDataTab is the parent key table. It must be non-null whenever any
            ' of these child tables is set, because only the child is tested.
            If Not IsNothing(BorhRemaDataTab) Then
                DSet.Relations.Add("BorhRemas", BoreholeDataTab.Columns("Guid"), BorhRemaDataTab.Columns("GUID_BOREHOLE"), False)
            End If
            If Not IsNothing(BoreDocDataTab) Then
                DSet.Relations.Add("BoreDocs", BoreholeDataTab.Columns("Guid"), BoreDocDataTab.Columns("GUID_BOREHOLE"), False)
            End If
            If Not IsNothing(DrilMethDataTab) Then
                DSet.Relations.Add("DrilMeths", BoreholeDataTab.Columns("Guid"), DrilMethDataTab.Columns("GUID_BOREHOLE"), False)
            End If
            If Not IsNothing(BorhDiamDataTab) Then
                DSet.Relations.Add("BorhDiams", BoreholeDataTab.Columns("Guid"), BorhDiamDataTab.Columns("GUID_BOREHOLE"), False)
            End If
            If Not IsNothing(CasingDataTab) Then
                DSet.Relations.Add("Casings", BoreholeDataTab.Columns("Guid"), CasingDataTab.Columns("GUID_BOREHOLE"), False)
            End If
            If Not IsNothing(LithSampDataTab) Then
                DSet.Relations.Add("LithSamps", BoreholeDataTab.Columns("Guid"), LithSampDataTab.Columns("GUID_BOREHOLE"), False)
            End If
            If Not IsNothing(LithStraDataTab) Then
                DSet.Relations.Add("LithStras", BoreholeDataTab.Columns("Guid"), LithStraDataTab.Columns("GUID_BOREHOLE"), False)
            End If
            If Not IsNothing(ChroStraDataTab) Then
                DSet.Relations.Add("ChroStras", BoreholeDataTab.Columns("Guid"), ChroStraDataTab.Columns("GUID_BOREHOLE"), False)
            End If
            If Not IsNothing(ClimStraDataTab) Then
                DSet.Relations.Add("ClimStras", BoreholeDataTab.Columns("Guid"), ClimStraDataTab.Columns("GUID_BOREHOLE"), False)
            End If
            If Not IsNothing(DeposEnvDataTab) Then
                DSet.Relations.Add("DeposEnvs", BoreholeDataTab.Columns("Guid"), DeposEnvDataTab.Columns("GUID_BOREHOLE"), False)
            End If
            If Not IsNothing(BioStraDataTab) Then
                DSet.Relations.Add("BioStras", BoreholeDataTab.Columns("Guid"), BioStraDataTab.Columns("GUID_BOREHOLE"), False)
            End If
            ' Intakes links borehole to intake. It must be created so that the screen, water level
            ' and pumping relations below hang under intakes that are themselves reachable from a
            ' borehole.
            If Not IsNothing(IntakeDataTab) Then
                DSet.Relations.Add("Intakes", BoreholeDataTab.Columns("Guid"), IntakeDataTab.Columns("GUID_BOREHOLE"), False)
            End If
            ' The parent here is the intake table, not the borehole table. Screen rows are matched
            ' to an intake row whose Guid equals their GUID_INTAKE.
            If Not IsNothing(ScreenDataTab) Then
                DSet.Relations.Add("Screens", IntakeDataTab.Columns("Guid"), ScreenDataTab.Columns("GUID_INTAKE"), False)
            End If
            If Not IsNothing(WatlevmpDataTab) Then
                DSet.Relations.Add("Watlevmps", IntakeDataTab.Columns("Guid"), WatlevmpDataTab.Columns("GUID_INTAKE"), False)
            End If
            If Not IsNothing(WatlevelDataTab) Then
                DSet.Relations.Add("Watlevels", IntakeDataTab.Columns("Guid"), WatlevelDataTab.Columns("GUID_INTAKE"), False)
            End If
            If Not IsNothing(PumpingDataTab) Then
                DSet.Relations.Add("Pumpings", IntakeDataTab.Columns("Guid"), PumpingDataTab.Columns("GUID_INTAKE"), False)
            End If
            ' With Intakes and Pumpings this forms a four-level chain. From a borehole row,
            ' GetChildRows("Intakes") gives its intakes, each intake's GetChildRows("Pumpings")
            ' gives its pumpings, and each pumping's GetChildRows("Dischargs") gives its discharge
            ' rows.
            If Not IsNothing(DischargDataTab) Then
                DSet.Relations.Add("Dischargs", PumpingDataTab.Columns("Guid"), DischargDataTab.Columns("GUID_PUMPING"), False)
            End If
            ' The parent column is the borehole table's Guid and the child column is
            ' OuttakeDataTab's GUID_INTAKE. Matching is by value only, so an outtake row is found
            ' under the borehole whose Guid equals its GUID_INTAKE.
            If Not IsNothing(OuttakeDataTab) Then
                DSet.Relations.Add("Outtakes", BoreholeDataTab.Columns("Guid"), OuttakeDataTab.Columns("GUID_INTAKE"), False)
            End If
            If Not IsNothing(GravpackDataTab) Then
                DSet.Relations.Add("Gravpacks", BoreholeDataTab.Columns("Guid"), GravpackDataTab.Columns("GUID_BOREHOLE"), False)
            End If
            If Not IsNothing(GroutDataTab) Then
                DSet.Relations.Add("Grouts", BoreholeDataTab.Columns("Guid"), GroutDataTab.Columns("GUID_BOREHOLE"), False)
            End If
            If Not IsNothing(AbandGroutDataTab) Then
                DSet.Relations.Add("Abandgrouts", BoreholeDataTab.Columns("Guid"), AbandGroutDataTab.Columns("GUID_BOREHOLE"), False)
            End If
            If Not IsNothing(AbandParamDataTab) Then
                DSet.Relations.Add("Abandparams", BoreholeDataTab.Columns("Guid"), AbandParamDataTab.Columns("GUID_BOREHOLE"), False)
            End If
            ' The groundwater chemistry, soil and air groups share one pattern: a sample table
            ' under the borehole, then analysis, remark and document tables keyed on the sample
            ' table's Guid.
            If Not IsNothing(GrwChemSampleDataTab) Then
                DSet.Relations.Add("GrwchemSamples", BoreholeDataTab.Columns("Guid"), GrwChemSampleDataTab.Columns("GUID_BOREHOLE"), False)
            End If
            ' Example: a chemistry sample row with Guid S and three analysis rows with
            ' GUID_GRWCHEMSAMPLE equal to S give three rows from GetChildRows("GrwchemAnalyses")
            ' on that sample.
            If Not IsNothing(GrwChemAnalysisDataTab) Then
                DSet.Relations.Add("GrwchemAnalyses", GrwChemSampleDataTab.Columns("Guid"), GrwChemAnalysisDataTab.Columns("GUID_GRWCHEMSAMPLE"), False)
            End If
            If Not IsNothing(GrwSampleRemarkDataTab) Then
                DSet.Relations.Add("GrwSampleRemarks", GrwChemSampleDataTab.Columns("Guid"), GrwSampleRemarkDataTab.Columns("GUID_GRWCHEMSAMPLE"), False)
            End If
            ' The document tables for each sample group are neither repaired nor added in this
            ' method. When set, each must already be in DSet for its Add to succeed.
            If Not IsNothing(GrwChemSampledocDataTab) Then
                DSet.Relations.Add("GrwchemSampledocs", GrwChemSampleDataTab.Columns("Guid"), GrwChemSampledocDataTab.Columns("GUID_GRWCHEMSAMPLE"), False)
            End If
            ' Soil samples hang under the borehole, and their analysis, remark and document tables
            ' under the soil sample's Guid through GUID_GRWSOILSAMPLE.
            If Not IsNothing(GrwSoilSampleDataTab) Then
                DSet.Relations.Add("GrwSoilSamples", BoreholeDataTab.Columns("Guid"), GrwSoilSampleDataTab.Columns("GUID_BOREHOLE"), False)
            End If
            If Not IsNothing(GrwSoilAnalysisDataTab) Then
                DSet.Relations.Add("GrwSoilAnalyses", GrwSoilSampleDataTab.Columns("Guid"), GrwSoilAnalysisDataTab.Columns("GUID_GRWSOILSAMPLE"), False)
            End If
            If Not IsNothing(GrwSoilSampleRemarkDataTab) Then
                DSet.Relations.Add("GrwSoilSampleRemarks", GrwSoilSampleDataTab.Columns("Guid"), GrwSoilSampleRemarkDataTab.Columns("GUID_GRWSOILSAMPLE"), False)
            End If
            If Not IsNothing(GrwSoilSampledocDataTab) Then
                DSet.Relations.Add("GrwSoilSampledocs", GrwSoilSampleDataTab.Columns("Guid"), GrwSoilSampledocDataTab.Columns("GUID_GRWSOILSAMPLE"), False)
            End If
            ' Air samples follow the same shape: borehole first, then analysis, remark and
            ' document tables keyed on GUID_GRWAirSAMPLE.
            If Not IsNothing(GrwAirSampleDataTab) Then
                DSet.Relations.Add("GrwAirSamples", BoreholeDataTab.Columns("Guid"), GrwAirSampleDataTab.Columns("GUID_BOREHOLE"), False)
            End If
            If Not IsNothing(GrwAirAnalysisDataTab) Then
                DSet.Relations.Add("GrwAirAnalyses", GrwAirSampleDataTab.Columns("Guid"), GrwAirAnalysisDataTab.Columns("GUID_GRWAirSAMPLE"), False)
            End If
            If Not IsNothing(GrwAirSampleRemarkDataTab) Then
                DSet.Relations.Add("GrwAirSampleRemarks", GrwAirSampleDataTab.Columns("Guid"), GrwAirSampleRemarkDataTab.Columns("GUID_GRWAirSAMPLE"), False)
            End If
            If Not IsNothing(GrwAirSampledocDataTab) Then
                DSet.Relations.Add("GrwAirSampledocs", GrwAirSampleDataTab.Columns("Guid"), GrwAirSampledocDataTab.Columns("GUID_GRWAirSAMPLE"), False)
            End If
            ' From here the drawing plant table is the parent key table. It must be set whenever
            ' any of these child tables is, since only the child is tested.
            If Not IsNothing(DrwplantCompanyTypeDataTab) Then
                DSet.Relations.Add("DrwplantCompanyTypes", DrwplantDataTab.Columns("Guid"), DrwplantCompanyTypeDataTab.Columns("GUID_DRWPLANT"), False)
            End If
            If Not IsNothing(PlantDocDataTab) Then
                DSet.Relations.Add("PlantDocs", DrwplantDataTab.Columns("Guid"), PlantDocDataTab.Columns("GUID_DRWPLANT"), False)
            End If
            If Not IsNothing(CatchPermDataTab) Then
                DSet.Relations.Add("Catchperms", DrwplantDataTab.Columns("Guid"), CatchPermDataTab.Columns("GUID_DRWPLANT"), False)
            End If
            ' This is a three-level chain: plant, then catchment permit through GUID_DRWPLANT,
            ' then this table through GUID_CATCHPERM. The catchment permit table must be set
            ' whenever this one is.
            If Not IsNothing(BoreCatchCondDataTab) Then
                DSet.Relations.Add("Borecatchconds", CatchPermDataTab.Columns("Guid"), BoreCatchCondDataTab.Columns("GUID_CATCHPERM"), False)
            End If
            If Not IsNothing(WrrCatchmentDataTab) Then
                DSet.Relations.Add("WrrCatchments", DrwplantDataTab.Columns("Guid"), WrrCatchmentDataTab.Columns("GUID_DRWPLANT"), False)
            End If
            If Not IsNothing(WrrExportDataTab) Then
                DSet.Relations.Add("WrrExports", DrwplantDataTab.Columns("Guid"), WrrExportDataTab.Columns("GUID_DRWPLANT"), False)
            End If
            If Not IsNothing(WrrSupplyDataTab) Then
                DSet.Relations.Add("WrrSupplies", DrwplantDataTab.Columns("Guid"), WrrSupplyDataTab.Columns("GUID_DRWPLANT"), False)
            End If
            If Not IsNothing(DrwplantIntakeDataTab) Then
                DSet.Relations.Add("DrwplantIntakes", DrwplantDataTab.Columns("Guid"), DrwplantIntakeDataTab.Columns("GUID_DRWPLANT"), False)
            End If
            ' The parent here is the plant intake table, so intake catchment rows are reached from
            ' a plant in two steps: GetChildRows("DrwplantIntakes"), then
            ' GetChildRows("IntakeCatchments") on each intake.
            If Not IsNothing(IntakecatchmentDataTab) Then
                DSet.Relations.Add("IntakeCatchments", DrwplantIntakeDataTab.Columns("Guid"), IntakecatchmentDataTab.Columns("GUID_DRWPLANTINTAKE"), False)
            End If
            If Not IsNothing(MeasuringstationDataTab) Then
                DSet.Relations.Add("Measuringstations", DrwplantDataTab.Columns("Guid"), MeasuringstationDataTab.Columns("GUID_DRWPLANT"), False)
            End If
            ' Plant chemistry samples hang under the plant. Their analysis, remark and document
            ' tables are keyed on GUID_PLTCHEMSAMPLE against the sample table's Guid.
            If Not IsNothing(PltChemSampleDataTab) Then
                DSet.Relations.Add("PltChemSamples", DrwplantDataTab.Columns("Guid"), PltChemSampleDataTab.Columns("GUID_DRWPLANT"), False)
            End If
            If Not IsNothing(PltChemAnalysisDataTab) Then
                DSet.Relations.Add("PltChemAnalyses", PltChemSampleDataTab.Columns("Guid"), PltChemAnalysisDataTab.Columns("GUID_PLTCHEMSAMPLE"), False)
            End If
            If Not IsNothing(PltChemSampleRemarkDataTab) Then
                DSet.Relations.Add("PltChemSampleRemarks", PltChemSampleDataTab.Columns("Guid"), PltChemSampleRemarkDataTab.Columns("GUID_PLTCHEMSAMPLE"), False)
            End If
            If Not IsNothing(PltChemSampledocDataTab) Then
                DSet.Relations.Add("PltChemSampledocs", PltChemSampleDataTab.Columns("Guid"), PltChemSampledocDataTab.Columns("GUID_PLTCHEMSAMPLE"), False)
            End If

            ' Plant air samples repeat the chemistry pattern under the plant, with child tables
            ' keyed on GUID_PLTAIRSAMPLE.
            If Not IsNothing(PltAirSampleDataTab) Then
                DSet.Relations.Add("PltAirSamples", DrwplantDataTab.Columns("Guid"), PltAirSampleDataTab.Columns("GUID_DRWPLANT"), False)
            End If
            If Not IsNothing(PltAirAnalysisDataTab) Then
                DSet.Relations.Add("PltAirAnalyses", PltAirSampleDataTab.Columns("Guid"), PltAirAnalysisDataTab.Columns("GUID_PLTAIRSAMPLE"), False)
            End If
            If Not IsNothing(PltAirSampleRemarkDataTab) Then
                DSet.Relations.Add("PltAirSampleRemarks", PltAirSampleDataTab.Columns("Guid"), PltAirSampleRemarkDataTab.Columns("GUID_PLTAIRSAMPLE"), False)
            End If
            If Not IsNothing(PltAirSampledocDataTab) Then
                DSet.Relations.Add("PltAirSampledocs", PltAirSampleDataTab.Columns("Guid"), PltAirSampledocDataTab.Columns("GUID_PLTAIRSAMPLE"), False)
            End If

            ' The Poi groups hang under the sample site table through GUID_SAMPLESITE.
            ' SampleSiteDataTab must therefore be set whenever any Poi sample table is, as only
            ' the child is tested.
            If Not IsNothing(PoiWaterSampleDataTab) Then
                DSet.Relations.Add("PoiWaterSamples", SampleSiteDataTab.Columns("Guid"), PoiWaterSampleDataTab.Columns("GUID_SAMPLESITE"), False)
            End If
            If Not IsNothing(PoiWaterAnalysisDataTab) Then
                DSet.Relations.Add("PoiWaterAnalyses", PoiWaterSampleDataTab.Columns("Guid"), PoiWaterAnalysisDataTab.Columns("GUID_POIWATERSAMPLE"), False)
            End If
            If Not IsNothing(PoiWaterSampleRemarkDataTab) Then
                DSet.Relations.Add("PoiWaterSampleRemarks", PoiWaterSampleDataTab.Columns("Guid"), PoiWaterSampleRemarkDataTab.Columns("GUID_POIWATERSAMPLE"), False)
            End If
            If Not IsNothing(PoiWaterSampledocDataTab) Then
                DSet.Relations.Add("PoiWaterSampledocs", PoiWaterSampleDataTab.Columns("Guid"), PoiWaterSampledocDataTab.Columns("GUID_POIWATERSAMPLE"), False)
            End If
            ' Soil samples at a sample site, with analysis, remark and document children keyed on
            ' GUID_POISOILSAMPLE.
            If Not IsNothing(PoiSoilSampleDataTab) Then
                DSet.Relations.Add("PoiSoilSamples", SampleSiteDataTab.Columns("Guid"), PoiSoilSampleDataTab.Columns("GUID_SAMPLESITE"), False)
            End If
            If Not IsNothing(PoiSoilAnalysisDataTab) Then
                DSet.Relations.Add("PoiSoilAnalyses", PoiSoilSampleDataTab.Columns("Guid"), PoiSoilAnalysisDataTab.Columns("GUID_POISOILSAMPLE"), False)
            End If
            If Not IsNothing(PoiSoilSampleRemarkDataTab) Then
                DSet.Relations.Add("PoiSoilSampleRemarks", PoiSoilSampleDataTab.Columns("Guid"), PoiSoilSampleRemarkDataTab.Columns("GUID_POISOILSAMPLE"), False)
            End If
            If Not IsNothing(PoiSoilSampledocDataTab) Then
                DSet.Relations.Add("PoiSoilSampledocs", PoiSoilSampleDataTab.Columns("Guid"), PoiSoilSampledocDataTab.Columns("GUID_POISOILSAMPLE"), False)
            End If
            ' Air samples at a sample site, with analysis, remark and document children keyed on
            ' GUID_POIAIRSAMPLE.
            If Not IsNothing(PoiAirSampleDataTab) Then
                DSet.Relations.Add("PoiAirSamples", SampleSiteDataTab.Columns("Guid"), PoiAirSampleDataTab.Columns("GUID_SAMPLESITE"), False)
            End If
            If Not IsNothing(PoiAirAnalysisDataTab) Then
                DSet.Relations.Add("PoiAirAnalyses", PoiAirSampleDataTab.Columns("Guid"), PoiAirAnalysisDataTab.Columns("GUID_POIAIRSAMPLE"), False)
            End If
            If Not IsNothing(PoiAirSampleRemarkDataTab) Then
                DSet.Relations.Add("PoiAirSampleRemarks", PoiAirSampleDataTab.Columns("Guid"), PoiAirSampleRemarkDataTab.Columns("GUID_POIAIRSAMPLE"), False)
            End If
            ' Last relation. When the method reaches here without an exception, every relation
            ' whose child table was set now exists in DSet.Relations.
            If Not IsNothing(PoiAirSampledocDataTab) Then
                DSet.Relations.Add("PoiAirSampledocs", PoiAirSampleDataTab.Columns("Guid"), PoiAirSampledocDataTab.Columns("GUID_POIAIRSAMPLE"), False)
            End If

        Catch ex As Exception
            ' ex.ToString gives the exception type, message and stack trace. MsgBox shows it in a
            ' modal box that blocks until the user closes it, and only then is HasError set.
            MsgBox(ex.ToString)
            ' This method only sets HasError to True on failure and never clears it. A successful
            ' run leaves HasError with whatever value it had before the call.
            HasError = True
        End Try

    End Sub

End Class
