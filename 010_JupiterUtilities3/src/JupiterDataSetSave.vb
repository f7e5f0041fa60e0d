Partial Public Class JupiterDataSet

    ''' <summary>
    ''' Saves each loaded table through its dbTable, parents before children as JupiterUtilities2's
    ''' JupiterDataSet.Save does, so a row reaches the database after the row it refers to. A table
    ''' that was never loaded is skipped. The first table that reports an error stops the save and
    ''' its message is handed back in ErrMessage; tables saved before it stay saved.
    ''' </summary>
    Public Sub Save(ParentForm As Object, ByRef ErrMessage As String)
        Dim Tables As dbTable() = {LocalityDataTable, DrwplantDataTable, BoreholeDataTable, SampleSiteDataTable,
            LocalityBorholeDataTable, LocalityGeotechdocDataTable, LocalityPlantDataTable, LocalitySampleSiteDataTable, ProjectPhaseDataTable,
            BorhRemaDataTable, BoreDocDataTable, DrilMethDataTable, BorhDiamDataTable, CasingDataTable, LithSampDataTable,
            LithStraDataTable, ChroStraDataTable, ClimStraDataTable, DeposEnvDataTable, BioStraDataTable,
            IntakeDataTable, ScreenDataTable, WatlevmpDataTable, WatlevelDataTable, PumpingDataTable, DischargDataTable, OuttakeDataTable,
            GravpackDataTable, GroutDataTable, AbandGroutDataTable, AbandParamDataTable,
            GrwChemSampleDataTable, GrwChemAnalysisDataTable, GrwSampleRemarkDataTable, GrwChemSampledocDataTable,
            GrwAirSampleDataTable, GrwAirAnalysisDataTable, GrwAirSampleRemarkDataTable, GrwAirSampledocDataTable,
            GrwSoilSampleDataTable, GrwSoilAnalysisDataTable, GrwSoilSampleRemarkDataTable, GrwSoilSampledocDataTable,
            DrwplantCompanyTypeDataTable, PlantDocDataTable, CatchPermDataTable, BoreCatchCondDataTable,
            WrrCatchmentDataTable, WrrExportDataTable, WrrSupplyDataTable, DrwplantIntakeDataTable, IntakecatchmentDataTable, MeasuringstationDataTable,
            PltChemSampleDataTable, PltChemAnalysisDataTable, PltChemSampleRemarkDataTable, PltChemSampledocDataTable,
            PltAirSampleDataTable, PltAirAnalysisDataTable, PltAirSampleRemarkDataTable, PltAirSampledocDataTable,
            PoiWaterSampleDataTable, PoiWaterAnalysisDataTable, PoiWaterSampleRemarkDataTable, PoiWaterSampledocDataTable,
            PoiSoilSampleDataTable, PoiSoilAnalysisDataTable, PoiSoilSampleRemarkDataTable, PoiSoilSampledocDataTable,
            PoiAirSampleDataTable, PoiAirAnalysisDataTable, PoiAirSampleRemarkDataTable, PoiAirSampledocDataTable,
            StoredocDataTable}
        Try
            For Each Table As dbTable In Tables
                If IsNothing(Table) OrElse IsNothing(Table.DataTable) Then Continue For
                If Not IsNothing(ParentForm) Then ParentForm.Message("Saving " & Table.DataTable.TableName & " ...")
                ErrMessage = ""
                Table.Save(ErrMessage)
                If ErrMessage <> "" Then Exit Sub
            Next
        Catch ex As Exception
            ErrMessage = ex.ToString
        End Try
    End Sub

End Class
