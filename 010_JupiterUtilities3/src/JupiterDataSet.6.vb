' Bulk-deletes the locality and borehole data that the dataset's typed tables hold, table by
' table, in a fixed sequence. Each step marks every row of one table as deleted, then calls that
' table's Save, which reports failure through the shared ByRef ErrMessage. The first non-empty
' message ends the method, so later tables in the sequence stay untouched. Exceptions are shown to
' the user in a message box, and the parent form, when present, always receives a "Finished ..."
' message. Option Compare Text makes the ErrMessage string tests case-insensitive.
Option Compare Text
Imports JupiterUtilities3.JupiterDataSet
Imports System.Data.SqlClient
Imports DBUtilities
Imports Utilities
Partial Public Class JupiterDataSet

    ''' <summary>
    ''' Empties four locality tables and saves each one before starting the next, ending with
    ''' LocalityDataTable itself. A table whose object is Nothing is skipped without error.
    ''' ErrMessage belongs to the caller, so whatever the last Save left in it is what the caller
    ''' sees.
    ''' </summary>
    Public Sub DeleteLocalities(ByRef ErrMessage As String)
        Try
            ' The Nothing check covers tables that were never created. Iteration then goes over
            ' LocalityGeotechdocDataTab.Rows, while Save is called on LocalityGeotechdocDataTable,
            ' so both names must refer to the same data for the deletions to be saved.
            If Not IsNothing(LocalityGeotechdocDataTable) Then
                ' Delete only marks each row for removal. The rows reach the database only when
                ' Save runs on the next step.
                For Each row As DataRow In LocalityGeotechdocDataTab.Rows
                    row.Delete()
                Next
                ' Each table is saved on its own, right after its rows are marked, rather than in
                ' one batch at the end. If this table's Save fails, the tables after it keep their
                ' data.
                LocalityGeotechdocDataTable.Save(ErrMessage)
                ' A non-empty message stops the whole sequence here. Exit Sub inside Try still
                ' runs the Finally block, so the "Finished ..." message is posted even after an
                ' early stop.
                If ErrMessage <> "" Then Exit Sub
            End If

            ' LocalityBorholeDataTable is emptied here and again in DeleteBoreholes, so either
            ' method clears it.
            If Not IsNothing(LocalityBorholeDataTable) Then
                For Each row As DataRow In LocalityBorholeDataTab.Rows
                    row.Delete()
                Next
                LocalityBorholeDataTable.Save(ErrMessage)
                If ErrMessage <> "" Then Exit Sub
            End If

            If Not IsNothing(LocalitySampleSiteDataTable) Then
                For Each row As DataRow In LocalitySampleSiteDataTab.Rows
                    row.Delete()
                Next
                LocalitySampleSiteDataTable.Save(ErrMessage)
                If ErrMessage <> "" Then Exit Sub
            End If

            ' LocalityDataTable comes last, after the three tables whose names start with
            ' Locality, so its rows are removed only once those tables have saved successfully.
            If Not IsNothing(LocalityDataTable) Then
                For Each row As DataRow In LocalityDataTab.Rows
                    row.Delete()
                Next
                LocalityDataTable.Save(ErrMessage)
                If ErrMessage <> "" Then Exit Sub
            End If

        Catch ex As Exception
            ' An exception bypasses ErrMessage. The caller gets no error text from it, only the
            ' message box shown to the user.
            MsgBox(ex.ToString)
        Finally
            ' ParentForm may be Nothing, for example when the dataset runs without a form, so it
            ' is checked before Message is called.
            If Not IsNothing(ParentForm) Then
                ParentForm.Message("Finished ...")
            End If
        End Try

    End Sub

    Public Sub DeleteDRWPlants(ByRef ErrMessage As String)

    End Sub

    ''' <summary>
    ''' Empties the sample, construction, measurement, stratigraphy and borehole tables in a long
    ''' fixed sequence, ending with BoreholeDataTable. Every step follows the same pattern as
    ''' DeleteLocalities: skip the table if it is Nothing, mark all rows deleted, Save, and stop on
    ''' the first non-empty ErrMessage. When adding a table, place it before any table that follows
    ''' it here, and keep the save-then-check pair.
    ''' </summary>
    Public Sub DeleteBoreholes(ByRef ErrMessage As String)
        Try
            ' Groundwater chemistry comes first, in the order sample documents, analyses, sample
            ' remarks, then the sample table itself. Each sample table is saved only after its own
            ' document, analysis and remark tables.
            If Not IsNothing(GrwChemSampledocDataTable) Then
                For Each row As DataRow In GrwChemSampledocDataTab.Rows
                    row.Delete()
                Next
                GrwChemSampledocDataTable.Save(ErrMessage)
                If ErrMessage <> "" Then Exit Sub
            End If

            If Not IsNothing(GrwChemAnalysisDataTable) Then
                For Each row As DataRow In GrwChemAnalysisDataTab.Rows
                    row.Delete()
                Next
                GrwChemAnalysisDataTable.Save(ErrMessage)
                If ErrMessage <> "" Then Exit Sub
            End If

            If Not IsNothing(GrwSampleRemarkDataTable) Then
                For Each row As DataRow In GrwSampleRemarkDataTab.Rows
                    row.Delete()
                Next
                GrwSampleRemarkDataTable.Save(ErrMessage)
                If ErrMessage <> "" Then Exit Sub
            End If

            If Not IsNothing(GrwChemSampleDataTable) Then
                For Each row As DataRow In GrwChemSampleDataTab.Rows
                    row.Delete()
                Next
                GrwChemSampleDataTable.Save(ErrMessage)
                If ErrMessage <> "" Then Exit Sub
            End If

            ' The air samples repeat the chemistry pattern: document table, analysis table, remark
            ' table, then GrwAirSampleDataTable.
            If Not IsNothing(GrwAirSampledocDataTable) Then
                For Each row As DataRow In GrwAirSampledocDataTab.Rows
                    row.Delete()
                Next
                GrwAirSampledocDataTable.Save(ErrMessage)
                If ErrMessage <> "" Then Exit Sub
            End If


            If Not IsNothing(GrwAirAnalysisDataTable) Then
                For Each row As DataRow In GrwAirAnalysisDataTab.Rows
                    row.Delete()
                Next
                GrwAirAnalysisDataTable.Save(ErrMessage)
                If ErrMessage <> "" Then Exit Sub
            End If

            If Not IsNothing(GrwAirSampleRemarkDataTable) Then
                For Each row As DataRow In GrwAirSampleRemarkDataTab.Rows
                    row.Delete()
                Next
                GrwAirSampleRemarkDataTable.Save(ErrMessage)
                If ErrMessage <> "" Then Exit Sub
            End If

            If Not IsNothing(GrwAirSampleDataTable) Then
                For Each row As DataRow In GrwAirSampleDataTab.Rows
                    row.Delete()
                Next
                GrwAirSampleDataTable.Save(ErrMessage)
                If ErrMessage <> "" Then Exit Sub
            End If

            ' The soil samples follow the same four-step order, ending with
            ' GrwSoilSampleDataTable.
            If Not IsNothing(GrwSoilSampledocDataTable) Then
                For Each row As DataRow In GrwSoilSampledocDataTab.Rows
                    row.Delete()
                Next
                GrwSoilSampledocDataTable.Save(ErrMessage)
                If ErrMessage <> "" Then Exit Sub
            End If

            If Not IsNothing(GrwSoilAnalysisDataTable) Then
                For Each row As DataRow In GrwSoilAnalysisDataTab.Rows
                    row.Delete()
                Next
                GrwSoilAnalysisDataTable.Save(ErrMessage)
                If ErrMessage <> "" Then Exit Sub
            End If

            If Not IsNothing(GrwSoilSampleRemarkDataTable) Then
                For Each row As DataRow In GrwSoilSampleRemarkDataTab.Rows
                    row.Delete()
                Next
                GrwSoilSampleRemarkDataTable.Save(ErrMessage)
                If ErrMessage <> "" Then Exit Sub
            End If

            If Not IsNothing(GrwSoilSampleDataTable) Then
                For Each row As DataRow In GrwSoilSampleDataTab.Rows
                    row.Delete()
                Next
                GrwSoilSampleDataTable.Save(ErrMessage)
                If ErrMessage <> "" Then Exit Sub
            End If


            ' Next come the construction and operation tables: gravel pack, grout, abandonment
            ' grout, discharge, outtake and pumping. After them come water level, water level
            ' measuring point, screen and intake.
            If Not IsNothing(GravpackDataTable) Then
                For Each row As DataRow In GravpackDataTab.Rows
                    row.Delete()
                Next
                GravpackDataTable.Save(ErrMessage)
                If ErrMessage <> "" Then Exit Sub
            End If


            If Not IsNothing(GroutDataTable) Then
                For Each row As DataRow In GroutDataTab.Rows
                    row.Delete()
                Next
                GroutDataTable.Save(ErrMessage)
                If ErrMessage <> "" Then Exit Sub
            End If

            If Not IsNothing(AbandGroutDataTable) Then
                For Each row As DataRow In AbandGroutDataTab.Rows
                    row.Delete()
                Next
                AbandGroutDataTable.Save(ErrMessage)
                If ErrMessage <> "" Then Exit Sub
            End If

            If Not IsNothing(DischargDataTable) Then
                For Each row As DataRow In DischargDataTab.Rows
                    row.Delete()
                Next
                DischargDataTable.Save(ErrMessage)
                If ErrMessage <> "" Then Exit Sub
            End If

            If Not IsNothing(OuttakeDataTable) Then
                For Each row As DataRow In OuttakeDataTab.Rows
                    row.Delete()
                Next
                OuttakeDataTable.Save(ErrMessage)
                If ErrMessage <> "" Then Exit Sub
            End If

            If Not IsNothing(PumpingDataTable) Then
                For Each row As DataRow In PumpingDataTab.Rows
                    row.Delete()
                Next
                PumpingDataTable.Save(ErrMessage)
                If ErrMessage <> "" Then Exit Sub
            End If


            ' WatlevelDataTable is saved before WatlevmpDataTable, and ScreenDataTable before
            ' IntakeDataTable. Keep these pairs in this order when editing.
            If Not IsNothing(WatlevelDataTable) Then
                For Each row As DataRow In WatlevelDataTab.Rows
                    row.Delete()
                Next
                WatlevelDataTable.Save(ErrMessage)
                If ErrMessage <> "" Then Exit Sub
            End If

            If Not IsNothing(WatlevmpDataTable) Then
                For Each row As DataRow In WatlevmpDataTab.Rows
                    row.Delete()
                Next
                WatlevmpDataTable.Save(ErrMessage)
                If ErrMessage <> "" Then Exit Sub
            End If

            If Not IsNothing(ScreenDataTable) Then
                For Each row As DataRow In ScreenDataTab.Rows
                    row.Delete()
                Next
                ScreenDataTable.Save(ErrMessage)
                If ErrMessage <> "" Then Exit Sub
            End If

            If Not IsNothing(IntakeDataTable) Then
                For Each row As DataRow In IntakeDataTab.Rows
                    row.Delete()
                Next
                IntakeDataTable.Save(ErrMessage)
                If ErrMessage <> "" Then Exit Sub
            End If




            ' The stratigraphy tables (bio, depositional environment, climate, chrono and litho)
            ' are followed by lithology samples, casing, borehole diameter, drilling method,
            ' borehole documents and borehole remarks.
            If Not IsNothing(BioStraDataTable) Then
                For Each row As DataRow In BioStraDataTab.Rows
                    row.Delete()
                Next
                BioStraDataTable.Save(ErrMessage)
                If ErrMessage <> "" Then Exit Sub
            End If

            If Not IsNothing(DeposEnvDataTable) Then
                For Each row As DataRow In DeposEnvDataTab.Rows
                    row.Delete()
                Next
                DeposEnvDataTable.Save(ErrMessage)
                If ErrMessage <> "" Then Exit Sub
            End If

            If Not IsNothing(ClimStraDataTable) Then
                For Each row As DataRow In ClimStraDataTab.Rows
                    row.Delete()
                Next
                ClimStraDataTable.Save(ErrMessage)
                If ErrMessage <> "" Then Exit Sub
            End If

            If Not IsNothing(ChroStraDataTable) Then
                For Each row As DataRow In ChroStraDataTab.Rows
                    row.Delete()
                Next
                ChroStraDataTable.Save(ErrMessage)
                If ErrMessage <> "" Then Exit Sub
            End If

            If Not IsNothing(LithStraDataTable) Then
                For Each row As DataRow In LithStraDataTab.Rows
                    row.Delete()
                Next
                LithStraDataTable.Save(ErrMessage)
                If ErrMessage <> "" Then Exit Sub
            End If

            If Not IsNothing(LithSampDataTable) Then
                For Each row As DataRow In LithSampDataTab.Rows
                    row.Delete()
                Next
                LithSampDataTable.Save(ErrMessage)
                If ErrMessage <> "" Then Exit Sub
            End If

            If Not IsNothing(CasingDataTable) Then
                For Each row As DataRow In CasingDataTab.Rows
                    row.Delete()
                Next
                CasingDataTable.Save(ErrMessage)
                If ErrMessage <> "" Then Exit Sub
            End If

            If Not IsNothing(BorhDiamDataTable) Then
                For Each row As DataRow In BorhDiamDataTab.Rows
                    row.Delete()
                Next
                BorhDiamDataTable.Save(ErrMessage)
                If ErrMessage <> "" Then Exit Sub
            End If

            If Not IsNothing(DrilMethDataTable) Then
                For Each row As DataRow In DrilMethDataTab.Rows
                    row.Delete()
                Next
                DrilMethDataTable.Save(ErrMessage)
                If ErrMessage <> "" Then Exit Sub
            End If

            If Not IsNothing(BoreDocDataTable) Then
                For Each row As DataRow In BoreDocDataTab.Rows
                    row.Delete()
                Next
                BoreDocDataTable.Save(ErrMessage)
                If ErrMessage <> "" Then Exit Sub
            End If

            If Not IsNothing(BorhRemaDataTable) Then
                For Each row As DataRow In BorhRemaDataTab.Rows
                    row.Delete()
                Next
                BorhRemaDataTable.Save(ErrMessage)
                If ErrMessage <> "" Then Exit Sub
            End If

            ' The link table between locality and borehole is cleared after every other table that
            ' precedes the borehole. As a result, the only table left at this point is
            ' BoreholeDataTable.
            If Not IsNothing(LocalityBorholeDataTable) Then
                For Each row As DataRow In LocalityBorholeDataTab.Rows
                    row.Delete()
                Next
                LocalityBorholeDataTable.Save(ErrMessage)
                If ErrMessage <> "" Then Exit Sub
            End If

            ' BoreholeDataTable is saved last, so it is emptied only when every earlier Save in
            ' this method has returned an empty ErrMessage.
            If Not IsNothing(BoreholeDataTable) Then
                For Each row As DataRow In BoreholeDataTab.Rows
                    row.Delete()
                Next
                BoreholeDataTable.Save(ErrMessage)
                If ErrMessage <> "" Then Exit Sub
            End If


        Catch ex As Exception
            ' As in DeleteLocalities, an exception leaves ErrMessage as the last Save set it and
            ' only shows the exception text.
            MsgBox(ex.ToString)
        Finally
            ' Runs after a normal finish, an early Exit Sub or an exception alike, so the form's
            ' "Finished ..." message does not by itself mean that every table was deleted.
            If Not IsNothing(ParentForm) Then
                ParentForm.Message("Finished ...")
            End If
        End Try
    End Sub
End Class
