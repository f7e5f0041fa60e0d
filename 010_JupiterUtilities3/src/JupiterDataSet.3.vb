' Loads a related set of database tables into the JupiterDataSet fields, starting from
' comma-separated GUID lists for localities, plants, boreholes and sample sites, and then hands
' them to BuildDataSet. The four groups run in a fixed order because earlier groups grow the later
' lists: locality link rows feed PlantList, and also BoreholeList and SampleSiteList when
' AllPoints is set, while plant intakes feed BoreholeList when AllData is set. Each group loads
' its main table, and loads its child tables only with AllData; SyncDataOnly leaves out the
' stratigraphy and pumping-related tables. Every query goes through DBUtilities.dbTable with one
' shared error string. When a ParentForm is attached it gets a progress label per stage and can
' abort between stages, and Option Compare Text makes the `<>` string tests here case-insensitive.
Option Compare Text

Imports Microsoft.VisualBasic
Imports System.Data.OleDb
Imports System.ServiceModel.Channels
Imports System.ServiceModel
Imports System.ServiceModel.Description
Imports System.Security.Cryptography.X509Certificates

Partial Public Class JupiterDataSet


    ''' <summary>
    ''' Fills the class's table fields from LocalityList, PlantList, BoreholeList and
    ''' SampleSiteList. These lists are pasted straight into IN (...) clauses, so each must already
    ''' be a comma-separated run of quoted literals, the same form this method appends. AllData adds
    ''' the detail tables under each main object. AllPoints lets locality links add boreholes and
    ''' sample sites to the lists. SyncDataOnly leaves out the stratigraphy, pumping, outtake and
    ''' discharge tables. The lists are extended in place, so after the call they hold the widened
    ''' GUID sets this run actually loaded from.
    ''' </summary>
    Public Sub LoadDataByGuids(ByVal AllData As Boolean, ByVal AllPoints As Boolean, ByVal SyncDataOnly As Boolean)

        ' One error string is shared by every dbTable call below and tested after each one. A
        ' non-empty value shows a message box and sets HasError, but loading carries on with the
        ' next table instead of stopping, so several failures can each raise a message during one
        ' call.
        Dim Err As String = ""

        ' An exception from any query or row loop jumps to the Catch at the end. The Catch skips
        ' the BuildDataSet call, so a load that throws part-way is never assembled by this method.
        Try


            ' A new empty DataSet replaces the previous one on every call. Nothing in this method
            ' adds to it before BuildDataSet runs, so an abort or exception leaves DSet as the
            ' empty instance created here.
            DSet = New System.Data.DataSet



            '********************************** Locality Objects ***********************************************************************************

            If LocalityList <> "" Then

                'Localities
                If Not IsNothing(ParentForm) Then
                    ' Progress is reported once per stage, not once per table, and only when a
                    ' ParentForm is attached. Without a form the load cannot be interrupted from
                    ' this method.
                    ParentForm.ProgressIncrement("Loading: Localities")
                    ' Abort is polled right after each progress call. Exit Sub leaves from inside
                    ' the Try without reaching BuildDataSet, so tables already fetched stay in
                    ' their fields while DSet is not rebuilt.
                    If ParentForm.Abort Then Exit Sub
                End If

                ' Main locality rows for the requested GUIDs, ordered by LocalityIdent. The
                ' positional True and the two omitted arguments are passed the same way in every
                ' dbTable call in this method; only the SQL text and the table name vary.
                LocalityDataTable = New DBUtilities.dbTable(ConnectData, "SELECT Locality.* FROM Locality WHERE Locality.Guid IN (" & LocalityList & ") ORDER BY Locality.LocalityIdent", "Locality", True, , , Err)
                If Err <> "" Then
                    MsgBox(Err)
                    HasError = True
                End If
                ' Each dbTable wrapper is kept in a *DataTable field and its DataTable in the
                ' matching *DataTab field. The row loops and row-count tests below read the
                ' *DataTab fields.
                LocalityDataTab = LocalityDataTable.DataTable


                'Boreholes at Epicenters

                If LocalityDataTab.Rows.Count > 0 Then

                    ' All link queries under localities run only when at least one locality row
                    ' came back. With no locality rows, PlantList, BoreholeList and SampleSiteList
                    ' get nothing from this stage, and the three link fields are not assigned.
                    LocalityBorholeDataTable = New DBUtilities.dbTable(ConnectData, "SELECT Localityborhole.* FROM Localityborhole WHERE Localityborhole.Guid_Locality IN (" & LocalityList & ") ORDER BY Localityborhole.BoreholeNo", "Localityborhole", True, , , Err)
                    If Err <> "" Then
                        MsgBox(Err)
                        HasError = True
                    End If
                    LocalityBorholeDataTab = LocalityBorholeDataTable.DataTable

                    ' With AllPoints false, the locality-borehole links are still loaded but their
                    ' boreholes are not pulled in. The borehole stage then sees only the caller's
                    ' boreholes plus any added later through plant intakes.
                    If AllPoints Then

                        ' Duplicates are avoided by a substring test: InStr with
                        ' CompareMethod.Text looks for the GUID text anywhere in the list,
                        ' ignoring case, and the code appends only when InStr returns 0. Example:
                        ' with BoreholeList empty and link rows for G1, G2, G1, the list becomes
                        ' '{G1}', then '{G1}','{G2}'; the third row finds G1 and adds nothing.
                        For Each R In LocalityBorholeDataTab.Rows
                            ' Rows whose own Guid column is null are passed over. For the other
                            ' rows, the value appended comes from GUID_BOREHOLE.
                            If Not IsDBNull(R.Item("Guid")) Then
                                If (InStr(BoreholeList, R.Item("GUID_BOREHOLE").ToString, CompareMethod.Text) = 0) Then
                                    ' A comma is placed before every entry except the first, so
                                    ' the list stays valid for the IN (...) clauses of the
                                    ' borehole stage.
                                    If BoreholeList <> "" Then BoreholeList &= ","
                                    ' Each GUID is wrapped in braces inside single quotes, the
                                    ' same literal form used by every list entry this method
                                    ' writes.
                                    BoreholeList &= "'{" & R.Item("GUID_BOREHOLE").ToString & "}'"
                                End If
                            End If
                        Next
                    End If


                    'Plants at Epicenter
                    LocalityPlantDataTable = New DBUtilities.dbTable(ConnectData, "SELECT LocalityPlant.* FROM LocalityPlant WHERE LocalityPlant.GUID_LOCALITY IN (" & LocalityList & ") ORDER BY LocalityPlant.PlantId", "Localityplant", True, , , Err)
                    If Err <> "" Then
                        MsgBox(Err)
                        HasError = True
                    End If
                    LocalityPlantDataTab = LocalityPlantDataTable.DataTable


                    ' Unlike boreholes and sample sites, plants linked to the localities are added
                    ' to PlantList whatever AllPoints is. The plant stage below therefore always
                    ' covers them, using the same substring dedup on GUID_DRWPLANT.
                    For Each R In LocalityPlantDataTab.Rows
                        If Not IsDBNull(R.Item("Guid")) Then
                            If InStr(PlantList, R.Item("GUID_DRWPLANT").ToString, CompareMethod.Text) = 0 Then
                                If PlantList <> "" Then PlantList &= ","
                                PlantList &= "'{" & R.Item("GUID_DRWPLANT").ToString & "}'"
                            End If
                        End If
                    Next


                    ' Sample-site links for the localities are loaded even when AllPoints is
                    ' false. The sample-site stage tests this table later to decide whether it
                    ' must fetch the link rows itself.
                    LocalitySampleSiteDataTable = New DBUtilities.dbTable(ConnectData, "SELECT LocalitySamplesite.* FROM LocalitySamplesite WHERE LocalitySamplesite.GUID_LOCALITY IN (" & LocalityList & ") ORDER BY LocalitySamplesite.SamplesiteId", "Localitysamplesite", True, , , Err)
                    If Err <> "" Then
                        MsgBox(Err)
                        HasError = True
                    End If

                    LocalitySampleSiteDataTab = LocalitySampleSiteDataTable.DataTable

                    ' Same substring dedup as for boreholes, here filling SampleSiteList from
                    ' GUID_SAMPLESITE, and only when AllPoints is set.
                    If AllPoints Then

                        For Each R In LocalitySampleSiteDataTab.Rows
                            If Not IsDBNull(R.Item("Guid")) Then
                                If (InStr(SampleSiteList, R.Item("GUID_SAMPLESITE").ToString, CompareMethod.Text) = 0) Then
                                    If SampleSiteList <> "" Then SampleSiteList &= ","
                                    SampleSiteList &= "'{" & R.Item("GUID_SAMPLESITE").ToString & "}'"
                                End If
                            End If
                        Next
                    End If

                End If

            End If


            '********************************** Plant Objects ***********************************************************************************

            If PlantList <> "" Then

                ' The plant stage runs whenever PlantList is non-empty, whether its entries came
                ' from the caller or from the locality links above.
                If Not IsNothing(ParentForm) Then
                    ParentForm.ProgressIncrement("Loading: Plant Information")
                    If ParentForm.Abort Then Exit Sub
                End If

                'the Plant itself
                DrwplantDataTable = New DBUtilities.dbTable(ConnectData, "SELECT Drwplant.* FROM Drwplant WHERE Drwplant.GuId IN (" & PlantList & ") ORDER BY Drwplant.GuId, Drwplant.Municipalityno2007, Drwplant.PlantId", "Drwplant", True, , , Err)
                If Err <> "" Then
                    MsgBox(Err)
                    HasError = True
                End If
                ' Without AllData, only this Drwplant table is loaded for plants. No plant-intake
                ' boreholes are added to BoreholeList in that case.
                DrwplantDataTab = DrwplantDataTable.DataTable


                'ok data also at plant level
                If AllData Then

                    ' Child tables are queried only when at least one plant row exists. Otherwise
                    ' this method assigns none of the plant detail fields.
                    If DrwplantDataTab.Rows.Count > 0 Then

                        ' Each of these child tables carries its own plant GUID column, so no join
                        ' is needed. The ORDER BY keeps the rows grouped by plant.
                        DrwplantCompanyTypeDataTable = New DBUtilities.dbTable(ConnectData, "SELECT DrwplantCompanyType.* FROM DrwplantCompanyType WHERE DrwplantCompanyType.GuId_drwplant IN (" & PlantList & ") ORDER BY DrwplantCompanyType.PlantId, DrwplantCompanyType.CompanyTypeNo, DrwplantCompanyType.CompanyType", "DrwplantCompanyType", True, , , Err)
                        If Err <> "" Then
                            MsgBox(Err)
                            HasError = True
                        End If
                        DrwplantCompanyTypeDataTab = DrwplantCompanyTypeDataTable.DataTable

                        PlantDocDataTable = New DBUtilities.dbTable(ConnectData, "SELECT Plantdoc.* FROM Plantdoc WHERE Plantdoc.GuId_drwplant IN (" & PlantList & ") ORDER BY Plantdoc.PlantId, Plantdoc.FileId", "Plantdoc", True, , , Err)
                        If Err <> "" Then
                            MsgBox(Err)
                            HasError = True
                        End If
                        PlantDocDataTab = PlantDocDataTable.DataTable


                        'catchment objects belonging to this plant

                        If Not IsNothing(ParentForm) Then
                            ParentForm.ProgressIncrement("Loading: Plant Catchment Information")
                            If ParentForm.Abort Then Exit Sub
                        End If

                        ' Catchment permissions are filtered directly by plant. The condition
                        ' query next does not read this in-memory table; it joins Catchperm in the
                        ' database instead.
                        CatchPermDataTable = New DBUtilities.dbTable(ConnectData, "SELECT Catchperm.* FROM Catchperm WHERE Catchperm.GuId_drwplant IN (" & PlantList & ") ORDER BY Catchperm.PlantId, Catchperm.CompanyType, Catchperm.PermissionId", "Catchperm", True, , , Err)
                        If Err <> "" Then
                            MsgBox(Err)
                            HasError = True
                        End If
                        CatchPermDataTab = CatchPermDataTable.DataTable

                        ' Conditions have no plant column of their own, so the INNER JOIN to
                        ' Catchperm on the permission GUID lets the plant list filter them. Only
                        ' Borecatchcond columns are selected, so the join adds no columns to the
                        ' result.
                        BoreCatchCondDataTable = New DBUtilities.dbTable(ConnectData, "SELECT Borecatchcond.* FROM (Borecatchcond INNER JOIN Catchperm ON (Borecatchcond.GuId_catchperm = Catchperm.Guid)) WHERE Catchperm.Guid_drwplant IN (" & PlantList & ") ORDER BY Catchperm.Guid_drwplant, Catchperm.CompanyType, Catchperm.PermissionId, Borecatchcond.GuId_borehole", "Borecatchcond", True, , , Err)
                        If Err <> "" Then
                            MsgBox(Err)
                            HasError = True
                        End If
                        BoreCatchCondDataTab = BoreCatchCondDataTable.DataTable

                        WrrCatchmentDataTable = New DBUtilities.dbTable(ConnectData, "SELECT Wrrcatchment.* FROM Wrrcatchment WHERE Wrrcatchment.GuId_drwplant IN (" & PlantList & ") ORDER BY Wrrcatchment.GuId_drwplant, Wrrcatchment.StartDate", "Wrrcatchment", True, , , Err)
                        If Err <> "" Then
                            MsgBox(Err)
                            HasError = True
                        End If
                        WrrCatchmentDataTab = WrrCatchmentDataTable.DataTable

                        ' [Year] is bracketed so the column name is not read as an SQL keyword.
                        ' Rows are grouped by plant, then year.
                        WrrExportDataTable = New DBUtilities.dbTable(ConnectData, "SELECT Wrrexport.* FROM Wrrexport WHERE Wrrexport.Guid_drwplant IN (" & PlantList & ") ORDER BY Wrrexport.Guid_drwplant, Wrrexport.[Year], Wrrexport.Guid_drwplant_ei, Wrrexport.IE", "Wrrexport", True, , , Err)
                        If Err <> "" Then
                            MsgBox(Err)
                            HasError = True
                        End If
                        WrrExportDataTab = WrrExportDataTable.DataTable

                        WrrSupplyDataTable = New DBUtilities.dbTable(ConnectData, "SELECT Wrrsupply.* FROM Wrrsupply WHERE Wrrsupply.GuId_drwplant IN (" & PlantList & ") ORDER BY Wrrsupply.GuId_drwplant, Wrrsupply.StartDate, Wrrsupply.SupplyType", "Wrrsupply", True, , , Err)
                        If Err <> "" Then
                            MsgBox(Err)
                            HasError = True
                        End If
                        WrrSupplyDataTab = WrrSupplyDataTable.DataTable

                        ' The join adds Intake.Guid_borehole as an extra column on each
                        ' plant-intake row. The loop below reads that column to find which
                        ' boreholes feed the listed plants.
                        DrwplantIntakeDataTable = New DBUtilities.dbTable(ConnectData, "SELECT DrwplantIntake.*, Intake.Guid_borehole FROM (DrwplantIntake INNER JOIN Intake ON (DRWPLANTINTAKE.GUID_INTAKE = INTAKE.GUID)) WHERE DrwplantIntake.GuId_drwplant IN (" & PlantList & ") ORDER BY DrwplantIntake.GuId_drwplant, DrwplantIntake.GuId_Intake", "Drwplantintake", True, , , Err)
                        If Err <> "" Then
                            MsgBox(Err)
                            HasError = True
                        End If
                        DrwplantIntakeDataTab = DrwplantIntakeDataTable.DataTable

                        ' The borehole collection and the intake-catchment query only run when the
                        ' plant intake query returned rows. This test reads the wrapper's RowCount
                        ' rather than the DataTable's Rows.
                        If DrwplantIntakeDataTable.RowCount > 0 Then

                            For Each R In DrwplantIntakeDataTab.Rows
                                ' A null Guid_borehole is skipped. Non-null values are appended
                                ' with the same substring dedup used in the locality stage, which
                                ' is why the borehole stage must come after this one.
                                If Not IsDBNull(R.Item("GUID_BOREHOLE")) Then
                                    If (InStr(BoreholeList, R.Item("GUID_BOREHOLE").ToString, CompareMethod.Text) = 0) Then
                                        If BoreholeList <> "" Then BoreholeList &= ","
                                        BoreholeList &= "'{" & R.Item("GUID_BOREHOLE").ToString & "}'"
                                    End If
                                End If
                            Next
                            'every intake
                            IntakecatchmentDataTable = New DBUtilities.dbTable(ConnectData, "SELECT Intakecatchment.* FROM (Intakecatchment INNER JOIN DrwplantIntake ON (Intakecatchment.GuId_drwplantIntake = DrwplantIntake.GuId)) WHERE DrwplantIntake.GuId_drwplant IN (" & PlantList & ") ORDER BY DrwplantIntake.GuId_drwplant, DrwplantIntake.GuId_Intake, Intakecatchment.StartDate", "Intakecatchment", True, , , Err)
                            If Err <> "" Then
                                MsgBox(Err)
                                HasError = True
                            End If
                            ' Intake catchments hang off plant-intake rows rather than plants, so
                            ' the query joins DrwplantIntake and filters on its plant GUID. Rows
                            ' are ordered by plant, intake and start date.
                            IntakecatchmentDataTab = IntakecatchmentDataTable.DataTable


                        End If

                        ' Measuring stations load whether or not the plants have intakes.
                        MeasuringstationDataTable = New DBUtilities.dbTable(ConnectData, "SELECT Measuringstation.* FROM Measuringstation WHERE Measuringstation.GuId_drwplant IN (" & PlantList & ") ORDER BY Measuringstation.GuId_drwplant, Measuringstation.MeasuringstationId", "Measuringstation", True, , , Err)
                        If Err <> "" Then
                            MsgBox(Err)
                            HasError = True
                        End If
                        MeasuringstationDataTab = MeasuringstationDataTable.DataTable

                        'water analys
                        If Not IsNothing(ParentForm) Then
                            ParentForm.ProgressIncrement("Loading: Plant Water Analyses")
                            If ParentForm.Abort Then Exit Sub
                        End If

                        ' Water samples are loaded first. Their remarks and analyses are fetched
                        ' only when at least one sample row came back, because both child queries
                        ' filter through a join on PltchemSample.
                        PltChemSampleDataTable = New DBUtilities.dbTable(ConnectData, "SELECT PltchemSample.* FROM PltchemSample WHERE PltchemSample.GuId_drwplant IN (" & PlantList & ") ORDER BY PltchemSample.GuId_drwplant, PltchemSample.SampleDate", "PltChemSample", True, , , Err)
                        If Err <> "" Then
                            MsgBox(Err)
                            HasError = True
                        End If
                        PltChemSampleDataTab = PltChemSampleDataTable.DataTable

                        If PltChemSampleDataTab.Rows.Count > 0 Then
                            ' Remarks and analyses are selected by the owning sample's plant GUID
                            ' through the join. They therefore cover the same samples as the query
                            ' above, since PlantList is not changed in between.
                            PltChemSampleRemarkDataTable = New DBUtilities.dbTable(ConnectData, "SELECT PltchemSampleRemark.* FROM (PltchemSampleRemark INNER JOIN PltchemSample ON (PltchemSampleRemark.GuId_pltchemSample = PltchemSample.GuId)) WHERE PltchemSample.GuId_drwplant IN (" & PlantList & ") ORDER BY PltchemSample.GuId_drwplant, PltchemSample.SampleDate, PltchemSampleRemark.RemarkId", "PltChemSampleRemark", True, , , Err)
                            If Err <> "" Then
                                MsgBox(Err)
                                HasError = True
                            End If
                            PltChemSampleRemarkDataTab = PltChemSampleRemarkDataTable.DataTable
                            PltChemAnalysisDataTable = New DBUtilities.dbTable(ConnectData, "SELECT PltchemAnalysis.* FROM (PltchemAnalysis INNER JOIN PltchemSample ON (PltchemAnalysis.GuId_pltchemSample = PltchemSample.GuId)) WHERE PltchemSample.GuId_drwplant IN (" & PlantList & ") ORDER BY PltchemSample.GuId_drwplant, PltchemSample.SampleDate, PltchemAnalysis.CompoundNo, PltchemAnalysis.AnalysisNo", "PltChemAnalysis", True, , , Err)
                            If Err <> "" Then
                                MsgBox(Err)
                                HasError = True
                            End If
                            PltChemAnalysisDataTab = PltChemAnalysisDataTable.DataTable
                        End If

                        'air analys
                        If Not IsNothing(ParentForm) Then
                            ParentForm.ProgressIncrement("Loading: Plant Air Analyses")
                            If ParentForm.Abort Then Exit Sub
                        End If
                        ' Air samples follow the same pattern as water samples: the parent sample
                        ' table first, then remarks and analyses only when samples exist.
                        PltAirSampleDataTable = New DBUtilities.dbTable(ConnectData, "SELECT PltAirSample.* FROM PltAirSample WHERE PltAirSample.GuId_drwplant IN (" & PlantList & ") ORDER BY PltAirSample.GuId_drwplant, PltAirSample.SampleDate", "PltAirSample", True, , , Err)
                        If Err <> "" Then
                            MsgBox(Err)
                            HasError = True
                        End If
                        PltAirSampleDataTab = PltAirSampleDataTable.DataTable

                        If PltAirSampleDataTab.Rows.Count > 0 Then
                            PltAirSampleRemarkDataTable = New DBUtilities.dbTable(ConnectData, "SELECT PltAirSampleRemark.* FROM (PltAirSampleRemark INNER JOIN PltAirSample ON (PltAirSampleRemark.GuId_pltAirSample = PltAirSample.GuId)) WHERE PltAirSample.GuId_drwplant IN (" & PlantList & ") ORDER BY PltAirSample.GuId_drwplant, PltAirSample.SampleDate, PltAirSampleRemark.RemarkId", "PltAirSampleRemark", True, , , Err)
                            If Err <> "" Then
                                MsgBox(Err)
                                HasError = True
                            End If
                            PltAirSampleRemarkDataTab = PltAirSampleRemarkDataTable.DataTable
                            PltAirAnalysisDataTable = New DBUtilities.dbTable(ConnectData, "SELECT PltAirAnalysis.* FROM (PltAirAnalysis INNER JOIN PltAirSample ON (PltAirAnalysis.GuId_pltAirSample = PltAirSample.GuId)) WHERE PltAirSample.GuId_drwplant IN (" & PlantList & ") ORDER BY PltAirSample.GuId_drwplant, PltAirSample.SampleDate, PltAirAnalysis.CompoundNo, PltAirAnalysis.AnalysisNo", "PltAirAnalysis", True, , , Err)
                            If Err <> "" Then
                                MsgBox(Err)
                                HasError = True
                            End If
                            PltAirAnalysisDataTab = PltAirAnalysisDataTable.DataTable
                        End If


                    End If

                End If

            End If

            '********************************** Borehole Objects ***********************************************************************************

            If BoreholeList <> "" Then

                ' The borehole stage sees the caller's BoreholeList plus any GUIDs added from
                ' locality links (with AllPoints) and from plant intakes (with AllData).
                If Not IsNothing(ParentForm) Then
                    ParentForm.ProgressIncrement("Loading: Boreholes")
                    If ParentForm.Abort Then Exit Sub
                End If

                BoreholeDataTable = New DBUtilities.dbTable(ConnectData, "SELECT Borehole.* FROM Borehole WHERE Borehole.Guid IN (" & BoreholeList & ") ORDER BY Borehole.BoreholeNo", "Borehole", True, , , Err)
                If Err <> "" Then
                    MsgBox(Err)
                    HasError = True
                End If
                ' Without AllData, only this Borehole table is loaded.
                BoreholeDataTab = BoreholeDataTable.DataTable

                'ok other data
                If AllData Then

                    If BoreholeDataTab.Rows.Count > 0 Then

                        ' ok alle lokaliteter l@ngs strand..  Er det noen forskjell bare innenfor epicenter, og ikke alle punktene 
                        'langs stranden
                        If IsNothing(LocalitySampleSiteDataTab) OrElse LocalityBorholeDataTab.Rows.Count = 0 Then
                            ' Runs when LocalitySampleSiteDataTab is Nothing or
                            ' LocalityBorholeDataTab has no rows, for example when LocalityList
                            ' was empty. Link rows are then found from the borehole side by
                            ' Guid_Borehole, so the loaded boreholes still get their locality
                            ' links. When the locality stage already filled the link table, its
                            ' rows are kept and not widened.
                            LocalityBorholeDataTable = New DBUtilities.dbTable(ConnectData, "SELECT Localityborhole.* FROM Localityborhole WHERE Localityborhole.Guid_Borehole IN (" & BoreholeList & ") ORDER BY Localityborhole.BoreholeNo", "Localityborhole", True, , , Err)
                            If Err <> "" Then
                                MsgBox(Err)
                                HasError = True
                            End If
                            LocalityBorholeDataTab = LocalityBorholeDataTable.DataTable

                        End If


                        ' Remarks, documents, drilling methods, diameters and casings are each
                        ' filtered on their own GUID_BOREHOLE column. They are ordered by
                        ' borehole, then by their own sequence number.
                        BorhRemaDataTable = New DBUtilities.dbTable(ConnectData, "SELECT Borhrema.* FROM Borhrema WHERE Borhrema.GUID_BOREHOLE IN (" & BoreholeList & ") ORDER BY Borhrema.GUID_BOREHOLE, Borhrema.RemarkNo", "Borhrema", True, , , Err)
                        If Err <> "" Then
                            MsgBox(Err)
                            HasError = True
                        End If
                        BorhRemaDataTab = BorhRemaDataTable.DataTable

                        BoreDocDataTable = New DBUtilities.dbTable(ConnectData, "SELECT Boredoc.* FROM Boredoc WHERE Boredoc.GUID_BOREHOLE IN (" & BoreholeList & ") ORDER BY Boredoc.GUID_BOREHOLE, Boredoc.FileId", "Boredoc", True, , , Err)
                        If Err <> "" Then
                            MsgBox(Err)
                            HasError = True
                        End If
                        BoreDocDataTab = BoreDocDataTable.DataTable

                        DrilMethDataTable = New DBUtilities.dbTable(ConnectData, "SELECT Drilmeth.* FROM Drilmeth WHERE Drilmeth.GUID_BOREHOLE IN (" & BoreholeList & ") ORDER BY Drilmeth.GUID_BOREHOLE, Drilmeth.MethodNo", "Drilmeth", True, , , Err)
                        If Err <> "" Then
                            MsgBox(Err)
                            HasError = True
                        End If
                        DrilMethDataTab = DrilMethDataTable.DataTable

                        BorhDiamDataTable = New DBUtilities.dbTable(ConnectData, "SELECT Borhdiam.* FROM Borhdiam WHERE Borhdiam.GUID_BOREHOLE IN (" & BoreholeList & ") ORDER BY Borhdiam.GUID_BOREHOLE, Borhdiam.DIAMETERNO", "Borhdiam", True, , , Err)
                        If Err <> "" Then
                            MsgBox(Err)
                            HasError = True
                        End If
                        BorhDiamDataTab = BorhDiamDataTable.DataTable

                        CasingDataTable = New DBUtilities.dbTable(ConnectData, "SELECT Casing.* FROM Casing WHERE Casing.GUID_BOREHOLE IN (" & BoreholeList & ") ORDER BY Casing.GUID_BOREHOLE, Casing.CasingNo", "Casing", True, , , Err)
                        If Err <> "" Then
                            MsgBox(Err)
                            HasError = True
                        End If
                        CasingDataTab = CasingDataTable.DataTable

                        If Not IsNothing(ParentForm) Then
                            ParentForm.ProgressIncrement("Loading: Lithology")
                            If ParentForm.Abort Then Exit Sub
                        End If
                        ' Lithology samples load even with SyncDataOnly set; only the layer tables
                        ' after this are skipped.
                        LithSampDataTable = New DBUtilities.dbTable(ConnectData, "SELECT Lithsamp.* FROM Lithsamp WHERE Lithsamp.GUID_BOREHOLE IN (" & BoreholeList & ") ORDER BY Lithsamp.GUID_BOREHOLE, Lithsamp.SampleNo", "Lithsamp", True, , , Err)
                        If Err <> "" Then
                            MsgBox(Err)
                            HasError = True
                        End If
                        LithSampDataTab = LithSampDataTable.DataTable

                        ' With SyncDataOnly set, the five layer tables below are skipped and their
                        ' fields are left unassigned by this call.
                        If Not SyncDataOnly Then
                            'Lithology

                            LithStraDataTable = New DBUtilities.dbTable(ConnectData, "SELECT Lithstra.* FROM Lithstra WHERE Lithstra.GUID_BOREHOLE IN (" & BoreholeList & ") ORDER BY Lithstra.GUID_BOREHOLE, Lithstra.LayerNo", "Lithstra", True, , , Err)
                            If Err <> "" Then
                                MsgBox(Err)
                                HasError = True
                            End If
                            LithStraDataTab = LithStraDataTable.DataTable

                            ChroStraDataTable = New DBUtilities.dbTable(ConnectData, "SELECT Chrostra.* FROM Chrostra WHERE Chrostra.GUID_BOREHOLE IN (" & BoreholeList & ") ORDER BY Chrostra.GUID_BOREHOLE, Chrostra.LayerNo", "Chrostra", True, , , Err)
                            If Err <> "" Then
                                MsgBox(Err)
                                HasError = True
                            End If
                            ChroStraDataTab = ChroStraDataTable.DataTable

                            ClimStraDataTable = New DBUtilities.dbTable(ConnectData, "SELECT Climstra.* FROM Climstra WHERE Climstra.GUID_BOREHOLE IN (" & BoreholeList & ") ORDER BY Climstra.GUID_BOREHOLE, Climstra.LayerNo", "Climstra", True, , , Err)
                            If Err <> "" Then
                                MsgBox(Err)
                                HasError = True
                            End If
                            ClimStraDataTab = ClimStraDataTable.DataTable

                            DeposEnvDataTable = New DBUtilities.dbTable(ConnectData, "SELECT Deposenv.* FROM Deposenv WHERE Deposenv.GUID_BOREHOLE IN (" & BoreholeList & ") ORDER BY Deposenv.GUID_BOREHOLE, Deposenv.LayerNo", "Deposenv", True, , , Err)
                            If Err <> "" Then
                                MsgBox(Err)
                                HasError = True
                            End If
                            DeposEnvDataTab = DeposEnvDataTable.DataTable

                            BioStraDataTable = New DBUtilities.dbTable(ConnectData, "SELECT Biostra.* FROM Biostra WHERE Biostra.GUID_BOREHOLE IN (" & BoreholeList & ") ORDER BY Biostra.GUID_BOREHOLE, Biostra.LayerNo", "Biostra", True, , , Err)
                            If Err <> "" Then
                                MsgBox(Err)
                                HasError = True
                            End If
                            BioStraDataTab = BioStraDataTable.DataTable
                        End If

                        'Intakes

                        If Not IsNothing(ParentForm) Then
                            ParentForm.ProgressIncrement("Loading: Intakes")
                            If ParentForm.Abort Then Exit Sub
                        End If

                        ' Intake rows gate the screen, water-level-point, water-level, pumping,
                        ' outtake and discharge queries. All of those reach the borehole list
                        ' through a join on Intake.
                        IntakeDataTable = New DBUtilities.dbTable(ConnectData, "SELECT Intake.* FROM Intake WHERE Intake.GUID_BOREHOLE IN (" & BoreholeList & ") ORDER BY Intake.GUID_BOREHOLE, Intake.IntakeNo", "Intake", True, , , Err)
                        If Err <> "" Then
                            MsgBox(Err)
                            HasError = True
                        End If
                        IntakeDataTab = IntakeDataTable.DataTable

                        If IntakeDataTab.Rows.Count > 0 Then

                            ' Screen has no borehole column in this query, so it is reached
                            ' through Intake; only Screen columns come back.
                            ScreenDataTable = New DBUtilities.dbTable(ConnectData, "SELECT Screen.* FROM (Intake INNER JOIN Screen ON (INTAKE.GUID = SCREEN.GUID_INTAKE)) WHERE Intake.Guid_borehole IN (" & BoreholeList & ") ORDER BY Intake.Guid_borehole, Screen.ScreenNo", "Screen", True, , , Err)
                            If Err <> "" Then
                                MsgBox(Err)
                                HasError = True
                            End If
                            ScreenDataTab = ScreenDataTable.DataTable

                            'watlevmp
                            WatlevmpDataTable = New DBUtilities.dbTable(ConnectData, "SELECT Watlevmp.* FROM (Intake INNER JOIN Watlevmp ON (Intake.GUID = Watlevmp.GUID_INTAKE)) WHERE Intake.Guid_borehole IN (" & BoreholeList & ") ORDER BY Watlevmp.BoreholeNo, Watlevmp.WatlevmpNo", "Watlevmp", True, , , Err)
                            If Err <> "" Then
                                MsgBox(Err)
                                HasError = True
                            End If
                            WatlevmpDataTab = WatlevmpDataTable.DataTable

                            'watlevel
                            If Not IsNothing(ParentForm) Then
                                ParentForm.ProgressIncrement("Loading: Water Levels")
                                If ParentForm.Abort Then Exit Sub
                            End If
                            ' Water levels are ordered by borehole number, intake number,
                            ' measurement time and sequence number. This groups each intake's
                            ' readings in time order.
                            WatlevelDataTable = New DBUtilities.dbTable(ConnectData, "SELECT Watlevel.* FROM (Intake INNER JOIN Watlevel ON (Intake.GUID = Watlevel.GUID_INTAKE)) WHERE Intake.Guid_borehole IN (" & BoreholeList & ") ORDER BY Watlevel.BoreholeNo, Watlevel.IntakeNo, Watlevel.TIMEOFMEAS, Watlevel.WatlevelNo", "Watlevel", True, , , Err)
                            If Err <> "" Then
                                MsgBox(Err)
                                HasError = True
                            End If
                            WatlevelDataTab = WatlevelDataTable.DataTable

                            ' Pumping, outtake and discharge data are skipped with SyncDataOnly,
                            ' like the stratigraphy tables.
                            If Not SyncDataOnly Then

                                'pumping

                                PumpingDataTable = New DBUtilities.dbTable(ConnectData, "SELECT Pumping.* FROM (Intake INNER JOIN Pumping ON (Intake.GUID = Pumping.GUID_INTAKE)) WHERE Intake.Guid_borehole IN (" & BoreholeList & ") ORDER BY Pumping.BoreholeNo, Pumping.IntakeNo, Pumping.PumpingNo", "Pumping", True, , , Err)
                                If Err <> "" Then
                                    HasError = True
                                    MsgBox(Err)
                                End If

                                PumpingDataTab = PumpingDataTable.DataTable

                                'outtakes
                                OuttakeDataTable = New DBUtilities.dbTable(ConnectData, "SELECT Outtake.* FROM (Outtake INNER JOIN (Borehole INNER JOIN Intake ON (Intake.GuId_borehole = Borehole.GuId)) ON ([Intake].[GuId] = [Outtake].[GuId])) WHERE Intake.GuId_borehole IN (" & BoreholeList & ") ORDER BY Borehole.BoreholeNo, Intake.IntakeNo, Outtake.OuttakeNo", "Outtake", True, , , Err)
                                If Err <> "" Then
                                    MsgBox(Err)
                                    HasError = True
                                End If
                                ' The outtake query also joins Borehole so it can order by
                                ' Borehole.BoreholeNo and Intake.IntakeNo. Only Outtake columns
                                ' are returned.
                                OuttakeDataTab = OuttakeDataTable.DataTable

                                'discharg
                                DischargDataTable = New DBUtilities.dbTable(ConnectData, "SELECT Discharg.*, Intake.Guid_borehole, Pumping.IntakeNo FROM (Discharg INNER JOIN (Intake INNER JOIN Pumping ON (Pumping.Guid_Intake = Intake.Guid)) ON (Discharg.Guid_pumping = Pumping.Guid)) WHERE Intake.Guid_borehole IN (" & BoreholeList & ") ORDER BY Intake.Guid_borehole, Pumping.IntakeNo, Discharg.PumpingNo", "Discharg", True, , , Err)
                                If Err <> "" Then
                                    MsgBox(Err)
                                    HasError = True
                                End If
                                ' Discharge rows reach the borehole through Pumping and then
                                ' Intake. The query also returns Intake.Guid_borehole and
                                ' Pumping.IntakeNo as extra columns beside the Discharg fields.
                                DischargDataTab = DischargDataTable.DataTable

                            End If

                        End If

                        ' Gravel pack, grout and abandonment grout load whether or not the
                        ' borehole has intakes, and whatever SyncDataOnly is.
                        GravpackDataTable = New DBUtilities.dbTable(ConnectData, "SELECT Gravpack.* FROM Gravpack WHERE Gravpack.Guid_borehole IN (" & BoreholeList & ") ORDER BY Gravpack.Guid_borehole, Gravpack.GravpackNo", "Gravpack", True, , , Err)
                        If Err <> "" Then
                            MsgBox(Err)
                            HasError = True
                        End If
                        GravpackDataTab = GravpackDataTable.DataTable

                        GroutDataTable = New DBUtilities.dbTable(ConnectData, "SELECT Grout.* FROM Grout WHERE Grout.Guid_borehole IN (" & BoreholeList & ") ORDER BY Grout.Guid_borehole, Grout.GroutNo", "Grout", True, , , Err)
                        If Err <> "" Then
                            MsgBox(Err)
                            HasError = True
                        End If
                        GroutDataTab = GroutDataTable.DataTable

                        AbandGroutDataTable = New DBUtilities.dbTable(ConnectData, "SELECT AbandGrout.* FROM AbandGrout WHERE AbandGrout.Guid_borehole IN (" & BoreholeList & ") ORDER BY AbandGrout.Guid_borehole, AbandGrout.GroutNo", "AbandGrout", True, , , Err)
                        If Err <> "" Then
                            MsgBox(Err)
                            HasError = True
                        End If
                        AbandGroutDataTab = AbandGroutDataTable.DataTable


                        'water analys
                        If Not IsNothing(ParentForm) Then
                            ParentForm.ProgressIncrement("Loading: Ground Water Analyses")
                            If ParentForm.Abort Then Exit Sub
                        End If

                        ' Groundwater chemistry uses the sample, remark and analysis pattern. The
                        ' child queries join back to GrwchemSample and run only when samples
                        ' exist.
                        GrwChemSampleDataTable = New DBUtilities.dbTable(ConnectData, "SELECT GrwchemSample.* FROM GrwchemSample WHERE GrwchemSample.GuId_borehole IN (" & BoreholeList & ") ORDER BY GrwchemSample.Guid_borehole, GrwchemSample.SampleDate", "GrwchemSample", True, , , Err)
                        If Err <> "" Then
                            MsgBox(Err)
                            HasError = True
                        End If
                        GrwChemSampleDataTab = GrwChemSampleDataTable.DataTable

                        If GrwChemSampleDataTab.Rows.Count > 0 Then
                            GrwSampleRemarkDataTable = New DBUtilities.dbTable(ConnectData, "SELECT GrwSampleRemark.* FROM (GrwSampleRemark INNER JOIN GrwchemSample ON (GrwSampleRemark.GuId_grwchemSample = GrwchemSample.GuId)) WHERE GrwchemSample.GuId_borehole IN (" & BoreholeList & ") ORDER BY GrwchemSample.GuId_borehole, GrwchemSample.SampleDate, GrwSampleRemark.RemarkId", "GrwSampleRemark", True, , , Err)
                            If Err <> "" Then
                                MsgBox(Err)
                                HasError = True
                            End If
                            GrwSampleRemarkDataTab = GrwSampleRemarkDataTable.DataTable
                            GrwChemAnalysisDataTable = New DBUtilities.dbTable(ConnectData, "SELECT GrwchemAnalysis.* FROM (GrwchemAnalysis INNER JOIN GrwchemSample ON (GrwchemAnalysis.GuId_grwchemSample = GrwchemSample.GuId)) WHERE GrwchemSample.GuId_borehole IN (" & BoreholeList & ") ORDER BY GrwchemSample.GuId_borehole, GrwchemSample.SampleDate, GrwchemAnalysis.CompoundNo, GrwchemAnalysis.AnalysisNo", "GrwChemAnalysis", True, , , Err)
                            If Err <> "" Then
                                MsgBox(Err)
                                HasError = True
                            End If
                            GrwChemAnalysisDataTab = GrwChemAnalysisDataTable.DataTable
                        End If

                        If Not IsNothing(ParentForm) Then
                            ParentForm.ProgressIncrement("Loading: Borehole Air Analyses")
                            If ParentForm.Abort Then Exit Sub
                        End If

                        ' Borehole air samples repeat that pattern, with remarks and analyses
                        ' loaded only when air samples came back.
                        GrwAirSampleDataTable = New DBUtilities.dbTable(ConnectData, "SELECT GrwAirSample.* FROM GrwAirSample WHERE GrwAirSample.GuId_borehole IN (" & BoreholeList & ") ORDER BY GrwAirSample.GuId_borehole, GrwAirSample.SampleDate", "GrwAirSample", True, , , Err)
                        If Err <> "" Then
                            MsgBox(Err)
                            HasError = True
                        End If
                        GrwAirSampleDataTab = GrwAirSampleDataTable.DataTable

                        If GrwAirSampleDataTab.Rows.Count > 0 Then
                            GrwAirSampleRemarkDataTable = New DBUtilities.dbTable(ConnectData, "SELECT GrwAirSampleRemark.* FROM (GrwAirSampleRemark INNER JOIN GrwAirSample ON (GrwAirSampleRemark.GuId_grwAirSample = GrwAirSample.GuId)) WHERE GrwAirSample.GuId_borehole IN (" & BoreholeList & ") ORDER BY GrwAirSample.GuId_borehole, GrwAirSample.SampleDate, GrwAirSampleRemark.RemarkId", "GrwAirSampleRemark", True, , , Err)
                            If Err <> "" Then
                                MsgBox(Err)
                                HasError = True
                            End If
                            GrwAirSampleRemarkDataTab = GrwAirSampleRemarkDataTable.DataTable
                            GrwAirAnalysisDataTable = New DBUtilities.dbTable(ConnectData, "SELECT GrwAirAnalysis.* FROM (GrwAirAnalysis INNER JOIN GrwAirSample ON ([GrwAirSample].[GuId] = [GrwAirAnalysis].[GuId_grwAirSample])) WHERE GrwAirSample.GuId_borehole IN (" & BoreholeList & ") ORDER BY GrwAirSample.GuId_borehole, GrwAirSample.SampleDate, GrwAirAnalysis.CompoundNo, GrwAirAnalysis.AnalysisNo", "GrwAirAnalysis", True, , , Err)
                            If Err <> "" Then
                                MsgBox(Err)
                                HasError = True
                            End If
                            GrwAirAnalysisDataTab = GrwAirAnalysisDataTable.DataTable
                        End If

                        'Soil
                        If Not IsNothing(ParentForm) Then
                            ParentForm.ProgressIncrement("Loading: Borehole Soil Analyses")
                            If ParentForm.Abort Then Exit Sub
                        End If
                        ' Soil samples are ordered by SAMPLETOP rather than by a date. Their child
                        ' queries order by the same column after the borehole GUID.
                        GrwSoilSampleDataTable = New DBUtilities.dbTable(ConnectData, "SELECT GrwSoilSample.* FROM GrwSoilSample WHERE GrwSoilSample.GuId_borehole IN (" & BoreholeList & ") ORDER BY GrwSoilSample.GuId_borehole, GrwSoilSample.SAMPLETOP", "Grwsoilsample", True, , , Err)
                        If Err <> "" Then
                            MsgBox(Err)
                            HasError = True
                        End If
                        GrwSoilSampleDataTab = GrwSoilSampleDataTable.DataTable

                        If GrwSoilSampleDataTab.Rows.Count > 0 Then
                            GrwSoilSampleRemarkDataTable = New DBUtilities.dbTable(ConnectData, "SELECT GrwSoilSampleRemark.* FROM (GrwSoilSampleRemark INNER JOIN GrwSoilSample ON (GrwSoilSampleRemark.GuId_grwSoilSample = GrwSoilSample.GuId)) WHERE GrwSoilSample.GuId_borehole IN (" & BoreholeList & ") ORDER BY GrwSoilSample.GuId_borehole, GrwSoilSample.SampleTop, GrwSoilSampleRemark.RemarkId", "GrwSoilSampleRemark", True, , , Err)
                            If Err <> "" Then
                                MsgBox(Err)
                                HasError = True
                            End If
                            GrwSoilSampleRemarkDataTab = GrwSoilSampleRemarkDataTable.DataTable
                            GrwSoilAnalysisDataTable = New DBUtilities.dbTable(ConnectData, "SELECT GrwSoilAnalysis.* FROM (GrwSoilAnalysis INNER JOIN GrwSoilSample ON (GrwSoilAnalysis.GuId_grwSoilSample = GrwSoilSample.GuId)) WHERE GrwSoilSample.GuId_borehole IN (" & BoreholeList & ") ORDER BY GrwSoilSample.GuId_borehole, GrwSoilSample.SampleTop, GrwSoilAnalysis.CompoundNo, GrwSoilAnalysis.AnalysisNo", "GrwSoilAnalysis", True, , , Err)
                            If Err <> "" Then
                                MsgBox(Err)
                                HasError = True
                            End If
                            GrwSoilAnalysisDataTab = GrwSoilAnalysisDataTable.DataTable
                        End If

                    End If

                End If

            End If


            '********************************** Site Objects ***********************************************************************************

            If SampleSiteList <> "" Then

                ' Sample sites come last, so SampleSiteList already includes any sites added from
                ' locality links when AllPoints is set.
                If Not IsNothing(ParentForm) Then
                    ParentForm.ProgressIncrement("Loading: Site Information")
                    If ParentForm.Abort Then Exit Sub
                End If

                'hovedObjekt

                SampleSiteDataTable = New DBUtilities.dbTable(ConnectData, "SELECT SampleSite.* FROM SampleSite WHERE SampleSite.Guid IN (" & SampleSiteList & ") ORDER BY SampleSite.SampleSiteId", "SampleSite", True, , , Err)
                If Err <> "" Then
                    MsgBox(Err)
                    HasError = True
                End If
                ' Without AllData, only the SampleSite table is loaded.
                SampleSiteDataTab = SampleSiteDataTable.DataTable

                'ok other data
                If AllData Then

                    If SampleSiteDataTab.Rows.Count > 0 Then

                        ' ok alle lokaliteter l@ngs strand..  Er det noen forskjell bare innenfor epicenter, og ikke alle punktene langs stranden
                        If IsNothing(LocalitySampleSiteDataTab) OrElse LocalitySampleSiteDataTab.Rows.Count = 0 Then
                            ' Runs when the locality stage left no site links. The link rows are
                            ' then found by GUID_SAMPLESITE instead; this query has no ORDER BY,
                            ' so rows arrive in whatever order the database returns.
                            LocalitySampleSiteDataTable = New DBUtilities.dbTable(ConnectData, "SELECT LocalitySamplesite.* FROM LocalitySamplesite WHERE LocalitySamplesite.GUID_SAMPLESITE IN (" & SampleSiteList & ")", "Localitysamplesite", True, , , Err)
                            If Err <> "" Then
                                MsgBox(Err)
                                HasError = True
                            End If
                            LocalitySampleSiteDataTab = LocalitySampleSiteDataTable.DataTable
                        End If
                        'water analysis 

                        If Not IsNothing(ParentForm) Then
                            ParentForm.ProgressIncrement("Loading: Site Water Analyses")
                            If ParentForm.Abort Then Exit Sub
                        End If
                        ' Site water samples follow the same pattern: samples first, then remarks
                        ' and analyses joined back by sample GUID, only when samples exist.
                        PoiWaterSampleDataTable = New DBUtilities.dbTable(ConnectData, "SELECT PoiWaterSample.* FROM PoiWaterSample WHERE PoiWaterSample.GuId_SampleSite IN (" & SampleSiteList & ") ORDER BY PoiWaterSample.GuId_SampleSite, PoiWaterSample.SampleDate", "PoiWaterSample", True, , , Err)
                        If Err <> "" Then
                            MsgBox(Err)
                            HasError = True
                        End If
                        PoiWaterSampleDataTab = PoiWaterSampleDataTable.DataTable

                        If PoiWaterSampleDataTab.Rows.Count > 0 Then
                            PoiWaterSampleRemarkDataTable = New DBUtilities.dbTable(ConnectData, "SELECT PoiWaterSampleRemark.* FROM (PoiWaterSampleRemark INNER JOIN PoiWaterSample ON (PoiWaterSampleRemark.GuId_poiWaterSample = PoiWaterSample.GuId)) WHERE PoiWaterSample.GuId_SampleSite IN (" & SampleSiteList & ") ORDER BY PoiWaterSample.GuId_SampleSite, PoiWaterSample.SampleDate, PoiWaterSampleRemark.RemarkId", "PoiWaterSampleRemark", True, , , Err)
                            If Err <> "" Then
                                MsgBox(Err)
                                HasError = True
                            End If
                            PoiWaterSampleRemarkDataTab = PoiWaterSampleRemarkDataTable.DataTable
                            PoiWaterAnalysisDataTable = New DBUtilities.dbTable(ConnectData, "SELECT PoiWaterAnalysis.* FROM (PoiWaterAnalysis INNER JOIN PoiWaterSample ON (PoiWaterAnalysis.GuId_poiWaterSample = PoiWaterSample.GuId)) WHERE PoiWaterSample.GuId_SampleSite IN (" & SampleSiteList & ") ORDER BY PoiWaterSample.GuId_SampleSite, PoiWaterSample.SampleDate, PoiWaterAnalysis.CompoundNo, PoiWaterAnalysis.AnalysisNo", "PoiWaterAnalysis", True, , , Err)
                            If Err <> "" Then
                                MsgBox(Err)
                                HasError = True
                            End If
                            PoiWaterAnalysisDataTab = PoiWaterAnalysisDataTable.DataTable
                        End If

                        'air analys
                        If Not IsNothing(ParentForm) Then
                            ParentForm.ProgressIncrement("Loading: Site Air Analyses")
                            If ParentForm.Abort Then Exit Sub
                        End If

                        PoiAirSampleDataTable = New DBUtilities.dbTable(ConnectData, "SELECT PoiAirSample.* FROM PoiAirSample WHERE PoiAirSample.Guid_SampleSite IN (" & SampleSiteList & ") ORDER BY PoiAirSample.Guid_SampleSite, PoiAirSample.SampleDate", "PoiAirSample", True, , , Err)
                        If Err <> "" Then
                            MsgBox(Err)
                            HasError = True
                        End If
                        PoiAirSampleDataTab = PoiAirSampleDataTable.DataTable

                        If PoiAirSampleDataTab.Rows.Count > 0 Then
                            ' These site air queries order by the sample GUID rather than by
                            ' sample date, unlike the plant and borehole versions of the same
                            ' pattern.
                            PoiAirSampleRemarkDataTable = New DBUtilities.dbTable(ConnectData, "SELECT PoiAirSampleRemark.* FROM (PoiAirSampleRemark INNER JOIN PoiAirSample ON (PoiAirSampleRemark.Guid_poiAirSample = PoiAirSample.Guid)) WHERE PoiAirSample.Guid_SampleSite IN (" & SampleSiteList & ") ORDER BY PoiAirSample.Guid_SampleSite, PoiAirSampleRemark.Guid_poiAirSample, PoiAirSampleRemark.RemarkId", "PoiAirSampleRemark", True, , , Err)
                            If Err <> "" Then
                                MsgBox(Err)
                                HasError = True
                            End If
                            PoiAirSampleRemarkDataTab = PoiAirSampleRemarkDataTable.DataTable
                            PoiAirAnalysisDataTable = New DBUtilities.dbTable(ConnectData, "SELECT PoiAirAnalysis.* FROM (PoiAirAnalysis INNER JOIN PoiAirSample ON (PoiAirAnalysis.Guid_PoiAirSample = PoiAirSample.Guid)) WHERE PoiAirSample.Guid_SampleSite IN (" & SampleSiteList & ") ORDER BY PoiAirAnalysis.Guid_poiAirSample, PoiAirAnalysis.CompoundNo, PoiAirAnalysis.AnalysisNo", "PoiAirAnalysis", True, , , Err)
                            If Err <> "" Then
                                MsgBox(Err)
                                HasError = True
                            End If
                            PoiAirAnalysisDataTab = PoiAirAnalysisDataTable.DataTable
                        End If

                        'soil analys
                        If Not IsNothing(ParentForm) Then
                            ParentForm.ProgressIncrement("Loading: Site Soil Analyses")
                            If ParentForm.Abort Then Exit Sub
                        End If

                        ' Site soil samples are ordered by SampleTop. Their remarks and analyses
                        ' are grouped by sample GUID.
                        PoiSoilSampleDataTable = New DBUtilities.dbTable(ConnectData, "SELECT PoiSoilSample.* FROM PoiSoilSample WHERE PoiSoilSample.Guid_SampleSite IN (" & SampleSiteList & ") ORDER BY PoiSoilSample.Guid_SampleSite, PoiSoilSample.SampleTop", "PoiSoilSample", True, , , Err)
                        If Err <> "" Then
                            MsgBox(Err)
                            HasError = True
                        End If
                        PoiSoilSampleDataTab = PoiSoilSampleDataTable.DataTable

                        If PoiSoilSampleDataTab.Rows.Count > 0 Then
                            PoiSoilSampleRemarkDataTable = New DBUtilities.dbTable(ConnectData, "SELECT PoiSoilSampleRemark.* FROM (PoiSoilSampleRemark INNER JOIN PoiSoilSample ON (PoiSoilSampleRemark.Guid_PoiSoilSample = PoiSoilSample.Guid)) WHERE PoiSoilSample.Guid_SampleSite IN (" & SampleSiteList & ") ORDER BY PoiSoilSample.Guid_SampleSite, PoiSoilSampleRemark.Guid_PoiSoilSample, PoiSoilSampleRemark.RemarkId", "PoiSoilSampleRemark", True, , , Err)
                            If Err <> "" Then
                                MsgBox(Err)
                                HasError = True
                            End If
                            PoiSoilSampleRemarkDataTab = PoiSoilSampleRemarkDataTable.DataTable
                            PoiSoilAnalysisDataTable = New DBUtilities.dbTable(ConnectData, "SELECT PoiSoilAnalysis.* FROM (PoiSoilAnalysis INNER JOIN PoiSoilSample ON (PoiSoilAnalysis.Guid_PoiSoilSample = PoiSoilSample.Guid)) WHERE PoiSoilSample.Guid_SampleSite IN (" & SampleSiteList & ") ORDER BY PoiSoilSample.Guid_SampleSite, PoiSoilAnalysis.Guid_poiSoilSample, PoiSoilAnalysis.CompoundNo, PoiSoilAnalysis.AnalysisNo", "PoiSoilAnalysis", True, , , Err)
                            If Err <> "" Then
                                MsgBox(Err)
                                HasError = True
                            End If
                            PoiSoilAnalysisDataTab = PoiSoilAnalysisDataTable.DataTable
                        End If

                    End If

                End If

            End If


            'bygger dataset
            BuildDataSet()

        Catch ex As Exception
            ' Any exception ends the load here: its full text, including the stack trace, is shown
            ' in a message box, and the BuildDataSet call at the end of the Try is skipped.
            MsgBox(ex.ToString)
        End Try


    End Sub


End Class
