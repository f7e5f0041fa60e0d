' Clears the sample-site tables of a JupiterDataSet and saves each deletion, and defines
' JupiterList, which turns the data set's locality, borehole, sample-site and plant rows into
' object lists and links them to each other. JupiterList's full constructor loads the data set,
' wraps each row, then resolves GUID references between the lists and sets back-references on both
' ends. Two lookup functions search the loaded boreholes and sample sites for a single match
' within small tolerances. Option Compare Text makes the string comparisons here case-insensitive,
' including the sample-site name match.
Option Compare Text

Imports DBUtilities
Imports MetaDataUtilities2

Partial Public Class JupiterDataSet


    ''' <summary>
    ''' Marks every row of each water, air and soil sample table and then the sample-site tables as
    ''' deleted, saving table by table in a fixed order: each group's doc, analysis and remark
    ''' tables before its sample table, and the locality link table before the sample-site table.
    ''' ErrMessage is filled by each Save; the first non-empty value stops the sequence, so tables
    ''' already saved stay saved and later ones are left untouched.
    ''' </summary>
    Public Sub DeleteSampleSites(ByRef ErrMessage As String)
        Try

            Dim r As DataRow
            ' A table that was never loaded is skipped rather than saved, so the method works on a
            ' data set loaded with only some tables.
            If Not IsNothing(PoiWaterSampledocDataTable) Then
                    For Each r In PoiWaterSampledocDataTab.Rows
                        r.Delete()
                    Next
                ' Save reports failure through ErrMessage instead of throwing, which is why the
                ' check on the next line is needed after each table.
                PoiWaterSampledocDataTable.Save(ErrMessage)
                If ErrMessage <> "" Then Exit Sub
            End If


            If Not IsNothing(PoiWaterAnalysisDataTable) Then
                    For Each r In PoiWaterAnalysisDataTab.Rows
                        r.Delete()
                    Next
                PoiWaterAnalysisDataTable.Save(ErrMessage)
                If ErrMessage <> "" Then Exit Sub
            End If


            If Not IsNothing(PoiWaterSampleRemarkDataTable) Then
                    For Each r In PoiWaterSampleRemarkDataTab.Rows
                        r.Delete()
                    Next
                PoiWaterSampleRemarkDataTable.Save(ErrMessage)
                If ErrMessage <> "" Then Exit Sub
            End If


            If Not IsNothing(PoiWaterSampleDataTable) Then
                    For Each r In PoiWaterSampleDataTab.Rows
                        r.Delete()
                    Next
                PoiWaterSampleDataTable.Save(ErrMessage)
                If ErrMessage <> "" Then Exit Sub
            End If


            If Not IsNothing(PoiAirSampledocDataTable) Then
                    For Each r In PoiAirSampledocDataTab.Rows
                        r.Delete()
                    Next
                PoiAirSampledocDataTable.Save(ErrMessage)
                If ErrMessage <> "" Then Exit Sub
            End If

            If Not IsNothing(PoiAirAnalysisDataTable) Then
                    For Each r In PoiAirAnalysisDataTab.Rows
                        r.Delete()
                    Next
                PoiAirAnalysisDataTable.Save(ErrMessage)
                If ErrMessage <> "" Then Exit Sub
            End If

            If Not IsNothing(PoiAirSampleRemarkDataTable) Then
                    For Each r In PoiAirSampleRemarkDataTab.Rows
                        r.Delete()
                    Next
                PoiAirSampleRemarkDataTable.Save(ErrMessage)
                If ErrMessage <> "" Then Exit Sub
            End If

            If Not IsNothing(PoiAirSampleDataTable) Then
                    For Each r In PoiAirSampleDataTab.Rows
                        r.Delete()
                    Next
                PoiAirSampleDataTable.Save(ErrMessage)
                If ErrMessage <> "" Then Exit Sub
            End If

            If Not IsNothing(PoiSoilSampledocDataTable) Then
                    For Each r In PoiSoilSampledocDataTab.Rows
                        r.Delete()
                    Next
                PoiSoilSampledocDataTable.Save(ErrMessage)
                If ErrMessage <> "" Then Exit Sub
            End If

            If Not IsNothing(PoiSoilAnalysisDataTab) Then
                    For Each r In PoiSoilAnalysisDataTab.Rows
                        r.Delete()
                    Next
                PoiSoilAnalysisDataTable.Save(ErrMessage)
                If ErrMessage <> "" Then Exit Sub
            End If

            If Not IsNothing(PoiSoilSampleRemarkDataTable) Then
                    For Each r In PoiSoilSampleRemarkDataTab.Rows
                        r.Delete()
                    Next
                PoiSoilSampleRemarkDataTable.Save(ErrMessage)
                If ErrMessage <> "" Then Exit Sub
            End If

            If Not IsNothing(PoiSoilSampleDataTable) Then
                    For Each r In PoiSoilSampleDataTab.Rows
                        r.Delete()
                    Next
                PoiSoilSampleDataTable.Save(ErrMessage)
                If ErrMessage <> "" Then Exit Sub
            End If

            ' The locality-to-sample-site link rows are saved before the sample-site rows.
            If Not IsNothing(LocalitySampleSiteDataTable) Then
                    For Each r In LocalitySampleSiteDataTab.Rows
                        r.Delete()
                    Next
                LocalitySampleSiteDataTable.Save(ErrMessage)
                If ErrMessage <> "" Then Exit Sub
            End If

            If Not IsNothing(SampleSiteDataTable) Then
                    For Each r In SampleSiteDataTab.Rows
                        r.Delete()
                    Next
                SampleSiteDataTable.Save(ErrMessage)
                If ErrMessage <> "" Then Exit Sub
            End If

        Catch ex As Exception
            ' Exceptions are shown to the user and not passed to the caller, so a caller seeing an
            ' empty ErrMessage cannot tell that an exception interrupted the deletes.
            MsgBox(ex.ToString)
        Finally
            ' Runs on normal completion, on an early Exit Sub after a failed Save, and after an
            ' exception.
            If Not IsNothing(ParentForm) Then ParentForm.Message("Finished ...")
        End Try
    End Sub




End Class

Public Class JupiterList
    ''' <summary>
    ''' The data set whose rows the object lists below wrap.
    ''' </summary>
    Public JupiterDataSet As JupiterDataSet
    Public Localities As New List(Of Locality)
    Public DRWPlants As New List(Of DRWPlant)
    Public Boreholes As New List(Of Borehole)
    Public SampleSites As New List(Of SampleSite)
    Public LocalityNoList As String = ""
    Public PlantIdList As String = ""
    Public BoreholeNoList As String = ""
    Public BoreholeCoordList As String = ""
    Public SampleSiteIdList As String = ""
    Public SampleSiteCoordList As String = ""
    Public LocalityList As String = ""
    Public PlantList As String = ""
    Public BoreholeList As String = ""
    Public SampleSiteList As String = ""


    Public Sub New()
        JupiterDataSet = New JupiterDataSet
    End Sub

    ''' <summary>
    ''' Wraps an already loaded data set without building the object lists, so Localities,
    ''' Boreholes, SampleSites and DRWPlants stay empty.
    ''' </summary>
    Public Sub New(JupiterDataSet As JupiterDataSet)
        Try
            Me.JupiterDataSet = JupiterDataSet
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Loads a new data set with the given search and list arguments, wraps each row of the
    ''' locality, borehole, sample-site and plant tables in an object, then links the objects. Any
    ''' exception is shown in a message box and leaves the lists as far as they were filled.
    ''' </summary>
    Public Sub New(ConnectData As String, SearchString As String, LocalityList As String, PlantList As String, BoreholeList As String, BoreholeCoordList As String, SampleSiteList As String, SampleSiteCoordList As String, ByRef MetaDB As metaDB, Optional AllData As Boolean = True, Optional AllPoints As Boolean = False, Optional SyncDataOnly As Boolean = True, Optional ParentForm As Object = Nothing)
        Try
            JupiterDataSet = New JupiterDataSet(ConnectData, SearchString, LocalityList, PlantList, BoreholeList, BoreholeCoordList, SampleSiteList, SampleSiteCoordList, MetaDB, AllData, AllPoints, SyncDataOnly, ParentForm)

            Localities.Clear()
            If Not IsNothing(JupiterDataSet.LocalityDataTab) Then
                For Each row As DataRow In JupiterDataSet.LocalityDataTab.Rows
                    Localities.Add(New Locality(JupiterDataSet, row))
                Next
            End If

            Boreholes.Clear()
            If Not IsNothing(JupiterDataSet.BoreholeDataTab) Then
                For Each row As DataRow In JupiterDataSet.BoreholeDataTab.Rows
                    Boreholes.Add(New Borehole(JupiterDataSet, row))
                Next
            End If

            SampleSites.Clear()
            If Not IsNothing(JupiterDataSet.SampleSiteDataTab) Then
                For Each row As DataRow In JupiterDataSet.SampleSiteDataTab.Rows
                    SampleSites.Add(New SampleSite(JupiterDataSet, row))
                Next
            End If

            DRWPlants.Clear()
            If Not IsNothing(JupiterDataSet.DrwplantDataTab) Then
                For Each row As DataRow In JupiterDataSet.DrwplantDataTab.Rows
                    DRWPlants.Add(New DRWPlant(JupiterDataSet, row))
                Next
            End If


            ' For each locality link, List.Find returns the first object whose GUID matches, or
            ' Nothing; only a found object gets a back-reference to the link, so unmatched links
            ' keep a Nothing target.
            For Each Locality As Locality In Localities
                For Each LocalityBorhole As LocalityBorhole In Locality.LocalityBorholes
                    LocalityBorhole.Borehole = Boreholes.Find(Borehole.FindByGuid(LocalityBorhole.GUID_BOREHOLE))
                    If Not IsNothing(LocalityBorhole.Borehole) Then LocalityBorhole.Borehole.LocalityBorhole = LocalityBorhole
                Next

                For Each LocalitySampleSite As LocalitySampleSite In Locality.LocalitySampleSites
                    LocalitySampleSite.SampleSite = SampleSites.Find(SampleSite.FindByGuid(LocalitySampleSite.GUID_SAMPLESITE))
                    If Not IsNothing(LocalitySampleSite.SampleSite) Then LocalitySampleSite.SampleSite.LocalitySampleSite = LocalitySampleSite
                Next

                For Each LocalityPlant As LocalityPlant In Locality.LocalityPlants
                    LocalityPlant.DRWPlant = DRWPlants.Find(DRWPlant.FindByGuid(LocalityPlant.GUID_DRWPLANT))
                    If Not IsNothing(LocalityPlant.DRWPlant) Then LocalityPlant.DRWPlant.LocalityPlant = LocalityPlant
                Next
            Next

            ' Matches each plant intake against every intake of every borehole, so the cost grows
            ' with plant intakes times total intakes. On a match the plant intake takes the
            ' intake's own Borehole reference, and that borehole gets a back-reference to the
            ' plant intake.
            For Each DRWPlant As DRWPlant In DRWPlants
                For Each DRWPlantIntake As DRWPlantIntake In DRWPlant.DRWPlantIntakes
                    For Each Borehole As Borehole In Boreholes
                        For Each Intake As Intake In Borehole.Intakes
                            If Intake.GUID = DRWPlantIntake.GUID_INTAKE Then
                                DRWPlantIntake.Intake = Intake
                                DRWPlantIntake.Borehole = Intake.Borehole
                                DRWPlantIntake.Borehole.DRWPlantIntake = DRWPlantIntake
                                ' Leaves both inner loops at the first match; the label sits just
                                ' before the outer Next, so the loop continues with the plant's
                                ' next intake.
                                GoTo NextIntake
                            End If
                        Next
                    Next
NextIntake:
                Next

            Next


        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the borehole whose drilling end date is within a day of d and whose coordinates are
    ''' within 0.6 of x and y on each axis, but only when exactly one borehole qualifies; no match
    ''' or several matches give Nothing.
    ''' </summary>
    Public Function GetBoreholeByCoords(d As Date, x As Double, y As Double) As Borehole
        Try
            Dim count As Integer = 0
            Dim Found As Borehole = Nothing
            For Each Borehole As Borehole In Boreholes
                ' DateDiff gives whole days, so the 1.5 limit admits differences of -1, 0 or 1;
                ' for example a borehole at X = 100.5 matches x = 100.0 since 0.5 < 0.6, while X =
                ' 100.7 does not.
                If Math.Abs(DateDiff(DateInterval.Day, d, Borehole.DRILENDATE)) < 1.5 AndAlso Math.Abs(Borehole.XUTM32EUREF89 - x) < 0.6 AndAlso Math.Abs(Borehole.YUTM32EUREF89 - y) < 0.6 Then
                    count += 1
                    Found = Borehole
                End If
            Next
            ' Several matches count as ambiguous and are rejected rather than returning the last
            ' one found.
            If count = 1 Then Return Found
            Return Nothing
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Finds the single sample site with the given name whose coordinates lie within 0.6 of x and y
    ''' on each axis; zero or several matches return Nothing.
    ''' </summary>
    Public Function GetSampleSiteByCoords(name As String, x As Double, y As Double) As SampleSite
        Try
            Dim count As Integer = 0
            Dim Found As SampleSite = Nothing
            For Each SampleSite As SampleSite In SampleSites
                ' Under Option Compare Text the name test ignores case, so "Site A" and "SITE A"
                ' match.
                If name = SampleSite.SAMPLESITENAME AndAlso Math.Abs(SampleSite.XUTM32EUREF89 - x) < 0.6 AndAlso Math.Abs(SampleSite.YUTM32EUREF89 - y) < 0.6 Then
                    count += 1
                    Found = SampleSite
                End If
            Next
            If count = 1 Then Return Found
            Return Nothing
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function


End Class
