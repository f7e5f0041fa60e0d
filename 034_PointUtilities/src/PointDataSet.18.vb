' Writes each table that PointDataSet holds back to the database, one table at a time in a fixed
' sequence. For each table the method optionally posts a progress line to ParentForm, clears the
' shared CommandText, and calls that table's own Save with LogFile and CommandText. Any text left
' in CommandText afterwards counts as a failure and sets HasError. A table that is Nothing is
' skipped, and a failure in one table does not stop the tables after it. An exception anywhere
' ends the sequence at that table and goes to LogFile. Many tables, starting with Projects, also
' show their failure text in a modal message box.
Option Compare Text

Imports DBUtilities

Partial Public Class PointDataSet

#Region "DB Procedures"

    ''' <summary>
    ''' Both arguments are optional. With ParentForm Nothing no progress is shown, and with LogFile
    ''' Nothing a caught exception is not written anywhere. Tables that use MsgBox still open a
    ''' dialog on failure, so even a caller without a form can see dialogs appear. ParentForm is
    ''' typed Object and Message is resolved at run time, so any object passed in must expose a
    ''' Message method that accepts a single string argument.
    ''' </summary>
    Public Sub Save(Optional ByVal ParentForm As Object = Nothing, Optional ByVal LogFile As LogUtilities.LogFile = Nothing)

        ' CommandText is the only way a table reports failure to this method. Every block hands
        ' this same variable to its table's Save and reads it back afterwards. Empty means that
        ' table succeeded or was skipped; any other text means that table failed, and the text is
        ' its message.
        Dim CommandText As String = ""

        ' HasError is cleared only here, and every later assignment sets it to True, so it never
        ' goes back to False during the call. Example: Companies succeeds, Municipalities leaves
        ' text, and every other table succeeds. HasError turns True at the Municipalities check
        ' and is still True when Save returns.
        HasError = False

        ' One Try covers every table. An exception from any table's Save, or from the run-time
        ' call to Message, jumps straight to Catch, and none of the tables listed after it are
        ' attempted in this call.
        Try

            ' The progress line goes out before the save starts. While a table is being written,
            ' the form shows that table's name, so a slow save can be traced to its table.
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Companies ...")
            ' The reset stops one table's failure text from being read as the next table's result.
            ' Example: Companies leaves "x". Without this line, the Municipalities check would
            ' still see "x" and set HasError even if Municipalities saved without error.
            CommandText = ""
            ' A table that was never created is passed over. CommandText stays empty, so a missing
            ' table never sets HasError and is not reported in any way.
            If Not IsNothing(CompaniesDataTable) Then CompaniesDataTable.Save(LogFile, CommandText)
            ' The lookup tables in this first group record failure only in HasError and show no
            ' dialog. The next block's reset then overwrites the text, so this method keeps no
            ' copy of it, and the caller can only see that some table failed.
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Municipalities ...")
            CommandText = ""
            If Not IsNothing(MunicipalitiesDataTable) Then MunicipalitiesDataTable.Save(LogFile, CommandText)
            If CommandText <> "" Then HasError = True

            ' The order is set only by where each block sits in this method. Each table is written
            ' after every block above it has returned, so a table placed here meets the database
            ' as the earlier blocks of this call left it. Moving a block changes that.
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving AlignmentEventTypes ...")
            CommandText = ""
            If Not IsNothing(AlignmentEventTypesDataTable) Then AlignmentEventTypesDataTable.Save(LogFile, CommandText)
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving ConstructionTypes ...")
            CommandText = ""
            If Not IsNothing(ConstructionTypesDataTable) Then ConstructionTypesDataTable.Save(LogFile, CommandText)
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving DocumentTypes ...")
            CommandText = ""
            If Not IsNothing(DocumentTypesDataTable) Then DocumentTypesDataTable.Save(LogFile, CommandText)
            If CommandText <> "" Then HasError = True

            ' PointTypes through PointCoordinateMethods use the same silent form as the tables
            ' above. A failure changes HasError and nothing else the user can see during the run.
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving PointTypes ...")
            CommandText = ""
            If Not IsNothing(PointTypesDataTable) Then PointTypesDataTable.Save(LogFile, CommandText)
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving PointMethods ...")
            CommandText = ""
            If Not IsNothing(PointMethodsDataTable) Then PointMethodsDataTable.Save(LogFile, CommandText)
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving PointMaterials ...")
            CommandText = ""
            If Not IsNothing(PointMaterialsDataTable) Then PointMaterialsDataTable.Save(LogFile, CommandText)
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving PointPurposes ...")
            CommandText = ""
            If Not IsNothing(PointPurposesDataTable) Then PointPurposesDataTable.Save(LogFile, CommandText)
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving PointUses ...")
            CommandText = ""
            If Not IsNothing(PointUsesDataTable) Then PointUsesDataTable.Save(LogFile, CommandText)
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving PointStatus ...")
            CommandText = ""
            If Not IsNothing(PointStatusDataTable) Then PointStatusDataTable.Save(LogFile, CommandText)
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving PointAbandonCauses ...")
            CommandText = ""
            If Not IsNothing(PointAbandonCausesDataTable) Then PointAbandonCausesDataTable.Save(LogFile, CommandText)
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving PointCoordinateMethods ...")
            CommandText = ""
            If Not IsNothing(PointCoordinateMethodsDataTable) Then PointCoordinateMethodsDataTable.Save(LogFile, CommandText)
            If CommandText <> "" Then HasError = True

            ' Interpretations, Layer Series and Layers close the silent group. Layer Series is
            ' written in the block just before Layers, so the series table is always written first
            ' within one Save call.
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Interpretations ...")
            CommandText = ""
            If Not IsNothing(InterpretationsDataTable) Then InterpretationsDataTable.Save(LogFile, CommandText)
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Layer Series ...")
            CommandText = ""
            If Not IsNothing(LayerSeriesDataTable) Then LayerSeriesDataTable.Save(LogFile, CommandText)
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Layers ...")
            CommandText = ""
            If Not IsNothing(LayersDataTable) Then LayersDataTable.Save(LogFile, CommandText)
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Projects ...")
            CommandText = ""
            ' From Projects onward the block has one more step. After the table's Save, any text
            ' in CommandText is shown in a modal MsgBox before the HasError check. The dialog
            ' holds up the whole sequence until it is dismissed, so no later table is written
            ' while it is open.
            If Not IsNothing(ProjectsDataTable) Then
                ProjectsDataTable.Save(LogFile, CommandText)
                ' The dialog sits inside the null check, so it can only appear for a table that
                ' exists and was just saved. It shows exactly the text that Save left, with
                ' nothing added to say which table it came from beyond the progress line on the
                ' form.
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            ' The HasError test sits outside the If. For a Nothing table, CommandText is still ""
            ' from the reset, so the test changes nothing. Example: ProjectsDataTable is Nothing,
            ' CommandText stays "", and HasError keeps whatever value the earlier blocks gave it.
            If CommandText <> "" Then HasError = True

            ' Alignments, their coordinates and their events are written in three blocks in a row.
            ' Each block has the same save, dialog and flag steps as Projects, and each starts
            ' with its own cleared CommandText.
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Alignments ...")
            CommandText = ""
            If Not IsNothing(AlignmentsDataTable) Then
                AlignmentsDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            ' The progress text is for display only and is not tied to the table being written.
            ' Here it says Alignment Coordinates while AlignmentVerticesDataTable is the table
            ' saved, and the same holds for Area Coordinates below.
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Alignment Coordinates ...")
            CommandText = ""
            If Not IsNothing(AlignmentVerticesDataTable) Then
                AlignmentVerticesDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Alignment Events ...")
            CommandText = ""
            If Not IsNothing(AlignmentEventsDataTable) Then
                AlignmentEventsDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            ' Areas are written before Area Coordinates, just as Alignments are written before
            ' their vertices. If one of the two fails, the other is still attempted with a fresh
            ' CommandText.
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Areas ...")
            CommandText = ""
            If Not IsNothing(AreasDataTable) Then
                AreasDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Area Coordinates ...")
            CommandText = ""
            If Not IsNothing(AreaVerticesDataTable) Then
                AreaVerticesDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            ' Sections and Section Points form another pair written back to back. A dialog raised
            ' by Sections must be closed before Section Points is attempted.
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Sections ...")
            CommandText = ""
            If Not IsNothing(SectionsDataTable) Then
                SectionsDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Section Points ...")
            CommandText = ""
            If Not IsNothing(SectionPointsDataTable) Then
                SectionPointsDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            ' Four surface tables follow: Surfaces, Surface Values, Surface Layers and Surface
            ' DataSources. Surfaces is written first, and the three others follow in the order
            ' shown.
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Surfaces ...")
            CommandText = ""
            If Not IsNothing(SurfacesDataTable) Then
                SurfacesDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Surface Values ...")
            CommandText = ""
            If Not IsNothing(SurfaceValuesDataTable) Then
                SurfaceValuesDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Surface Layers ...")
            CommandText = ""
            If Not IsNothing(SurfaceLayersDataTable) Then
                SurfaceLayersDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Surface DataSources ...")
            CommandText = ""
            If Not IsNothing(SurfaceDataSourcesDataTable) Then
                SurfaceDataSourcesDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Section Surface Values ...")
            CommandText = ""
            If Not IsNothing(SectionSurfaceValuesDataTable) Then
                SectionSurfaceValuesDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            ' Constructions comes before Construction Vertices. Both blocks follow the
            ' dialog-and-flag form, so each vertex failure gets its own dialog.
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Constructions ...")
            CommandText = ""
            If Not IsNothing(ConstructionsDataTable) Then
                ConstructionsDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Construction Vertices ...")
            CommandText = ""
            If Not IsNothing(ConstructionVerticesDataTable) Then
                ConstructionVerticesDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            ' The five model tables are written in a row: Models, ModelBlocks, ModelCells,
            ' ModelCellLayers, ModelFiles. With three of them failing, the user dismisses three
            ' dialogs, and HasError is True from the first failure onward.
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Models ...")
            CommandText = ""
            If Not IsNothing(ModelsDataTable) Then
                ModelsDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving ModelBlocks ...")
            CommandText = ""
            If Not IsNothing(ModelBlocksDataTable) Then
                ModelBlocksDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving ModelCells ...")
            CommandText = ""
            If Not IsNothing(ModelCellsDataTable) Then
                ModelCellsDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving ModelCellLayers ...")
            CommandText = ""
            If Not IsNothing(ModelCellLayersDataTable) Then
                ModelCellLayersDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving ModelFiles ...")
            CommandText = ""
            If Not IsNothing(ModelFilesDataTable) Then
                ModelFilesDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            ' Selections is written before SelectionIds. If Selections throws rather than
            ' reporting text, SelectionIds and every table after it are skipped for this call.
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Selections ...")
            CommandText = ""
            If Not IsNothing(SelectionsDataTable) Then
                SelectionsDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving SelectionIds ...")
            CommandText = ""
            If Not IsNothing(SelectionIdsDataTable) Then
                SelectionIdsDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            ' The six project tables from Phases to Aquifers are each independent. Example:
            ' Project Phases fails and shows its dialog, then Project Conditions is still
            ' attempted with CommandText cleared back to "".
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Project Phases ...")
            CommandText = ""
            If Not IsNothing(ProjectPhasesDataTable) Then
                ProjectPhasesDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Project Conditions ...")
            CommandText = ""
            If Not IsNothing(ProjectConditionsDataTable) Then
                ProjectConditionsDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Project Permits ...")
            CommandText = ""
            If Not IsNothing(ProjectPermitsDataTable) Then
                ProjectPermitsDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Project Documents ...")
            CommandText = ""
            If Not IsNothing(ProjectDocumentsDataTable) Then
                ProjectDocumentsDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Project Summary ...")
            CommandText = ""
            If Not IsNothing(ProjectSummaryDataTable) Then
                ProjectSummaryDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Project Aquifers ...")
            CommandText = ""
            If Not IsNothing(AquifersDataTable) Then
                AquifersDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            ' Points is written after all the project, model and selection tables and before every
            ' sample, test, log and well table that follows. Only the position of this block sets
            ' that order.
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Points ...")
            CommandText = ""
            If Not IsNothing(PointsDataTable) Then
                PointsDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            ' Sample Types is written before Samples, so in one call the type table has been
            ' written by the time Samples is saved.
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Sample Types ...")
            CommandText = ""
            If Not IsNothing(SampleTypesDataTable) Then
                SampleTypesDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Samples ...")
            CommandText = ""
            If Not IsNothing(SamplesDataTable) Then
                SamplesDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            ' Strata and Field Logs follow Samples. Each keeps the modal dialog, so on an
            ' interactive run the user learns at once which layer of data failed, by the progress
            ' text shown behind the dialog.
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Strata ...")
            CommandText = ""
            If Not IsNothing(StrataDataTable) Then
                StrataDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Field Logs ...")
            CommandText = ""
            If Not IsNothing(FieldLogsDataTable) Then
                FieldLogsDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            ' Inclinations, Hole Diameters, Casings and DrillingObservations are written in four
            ' separate blocks. A failure in any one sets HasError but leaves the rest to run.
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Inclinations ...")
            CommandText = ""
            If Not IsNothing(InclinationsDataTable) Then
                InclinationsDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Hole Diameters ...")
            CommandText = ""
            If Not IsNothing(HoleDiametersDataTable) Then
                HoleDiametersDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Casings ...")
            CommandText = ""
            If Not IsNothing(CasingsDataTable) Then
                CasingsDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving DrillingObservations ...")
            CommandText = ""
            If Not IsNothing(DrillingObservationsDataTable) Then
                DrillingObservationsDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            ' Rock Classifications comes before Classification Tests, which is followed by the EMM
            ' and Plasticity value tables. Each of these keeps the dialog step.
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Rock Classifications ...")
            CommandText = ""
            If Not IsNothing(RockClassificationsDataTable) Then
                RockClassificationsDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Classification Tests ...")
            CommandText = ""
            If Not IsNothing(ClassificationTestsDataTable) Then
                ClassificationTestsDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving EMM Tests Values ...")
            CommandText = ""
            If Not IsNothing(EMMTestValuesDataTable) Then
                EMMTestValuesDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Plasticity Test Values ...")
            CommandText = ""
            If Not IsNothing(PlasticityTestValuesDataTable) Then
                PlasticityTestValuesDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            ' The lab vane and point load tests are written as single tables with no companion
            ' value table in this method.
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Lab. Vane Tests ...")
            CommandText = ""
            If Not IsNothing(LabVaneTestsDataTable) Then
                LabVaneTestsDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving PointLoad Tests ...")
            CommandText = ""
            If Not IsNothing(PointLoadTestsDataTable) Then
                PointLoadTestsDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            ' Several tests come as a header table followed by its value table: DSS Tests then DSS
            ' Test Values, UCT Data then UCT Values, ShearBox Tests then ShearBoxTest Values. In
            ' each pair the header block comes first, and swapping the blocks changes which is
            ' written first.
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving DSS Tests ...")
            CommandText = ""
            If Not IsNothing(DSSTestsDataTable) Then
                DSSTestsDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving DSS Test Values ...")
            CommandText = ""
            If Not IsNothing(DSSTestValuesDataTable) Then
                DSSTestValuesDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving UCT Data ...")
            CommandText = ""
            If Not IsNothing(UCTDataTable) Then
                UCTDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving UCT Values ...")
            CommandText = ""
            If Not IsNothing(UCTValuesDataTable) Then
                UCTValuesDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving ShearBox Tests ...")
            CommandText = ""
            If Not IsNothing(ShearBoxTestsDataTable) Then
                ShearBoxTestsDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving ShearBoxTest Values ...")
            CommandText = ""
            If Not IsNothing(ShearBoxTestValuesDataTable) Then
                ShearBoxTestValuesDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            ' Abrasion, Brazilian and Swell tests are each written as a single table with the
            ' usual dialog-and-flag steps.
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Abrasion Tests ...")
            CommandText = ""
            If Not IsNothing(AbrasionTestsDataTable) Then
                AbrasionTestsDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Brazilian Tests ...")
            CommandText = ""
            If Not IsNothing(BrazilianTestsDataTable) Then
                BrazilianTestsDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Swell Tests ...")
            CommandText = ""
            If Not IsNothing(SwellTestsDataTable) Then
                SwellTestsDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            ' Triaxial tests take three blocks in a row: tests, stages, curves. A failure in
            ' stages does not keep curves from being attempted.
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Triaxial Tests ...")
            CommandText = ""
            If Not IsNothing(TriaxialTestsDataTable) Then
                TriaxialTestsDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Triaxial Test Stages ...")
            CommandText = ""
            If Not IsNothing(TriaxialTestStagesDataTable) Then
                TriaxialTestStagesDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Triaxial Test Curves ...")
            CommandText = ""
            If Not IsNothing(TriaxialTestCurvesDataTable) Then
                TriaxialTestCurvesDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            ' Consolidation Tests is written before its curve table, following the same
            ' header-then-detail order as the triaxial tables above.
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Consolidation Tests ...")
            CommandText = ""
            If Not IsNothing(ConsolidationTestsDataTable) Then
                ConsolidationTestsDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Consolidation Test Curves ...")
            CommandText = ""
            If Not IsNothing(ConsolidationTestCurvesDataTable) Then
                ConsolidationTestCurvesDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Fissures ...")
            CommandText = ""
            If Not IsNothing(FissuresDataTable) Then
                FissuresDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Indurations ...")
            CommandText = ""
            If Not IsNothing(IndurationsDataTable) Then
                IndurationsDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If

            ' Hydrometers starts a run of grain size tables. The HasError check after it follows
            ' the usual pattern.
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Hydrometers ...")
            CommandText = ""
            If Not IsNothing(HydrometersDataTable) Then
                HydrometersDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            ' GrainSizes, GrainSize Tests and GrainSize Values are written in that order, each in
            ' its own block with its own reset.
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving GrainSizes ...")
            CommandText = ""
            If Not IsNothing(GrainSizesDataTable) Then
                GrainSizesDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving GrainSize Tests ...")
            CommandText = ""
            If Not IsNothing(GrainSizeTestsDataTable) Then
                GrainSizeTestsDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving GrainSize Values ...")
            CommandText = ""
            If Not IsNothing(GrainSizeValuesDataTable) Then
                GrainSizeValuesDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            ' Proctor Tests comes before Proctor Test Values. Example: tests fail and values
            ' succeed, so one dialog appears and HasError is True.
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Proctor Tests ...")
            CommandText = ""
            If Not IsNothing(ProctorTestsDataTable) Then
                ProctorTestsDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Proctor Test Values ...")
            CommandText = ""
            If Not IsNothing(ProctorTestValuesDataTable) Then
                ProctorTestValuesDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            ' The three vibration tables are written as forms, then tests, then test values. Each
            ' starts from an empty CommandText, so a failure in forms is not counted again against
            ' tests.
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Vibration Forms ...")
            CommandText = ""
            If Not IsNothing(VibrationFormsDataTable) Then
                VibrationFormsDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Vibration Tests ...")
            CommandText = ""
            If Not IsNothing(VibrationTestsDataTable) Then
                VibrationTestsDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Vibration Test Values ...")
            CommandText = ""
            If Not IsNothing(VibrationTestValuesDataTable) Then
                VibrationTestValuesDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            ' In situ vane, SPT and penetration tests are three separate single-table blocks.
            ' Their position after the lab tests and before the CPT tables is the only thing that
            ' sets their order.
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Insitu Vane Tests ...")
            CommandText = ""
            If Not IsNothing(InsituVaneTestsDataTable) Then
                InsituVaneTestsDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving SPTData ...")
            CommandText = ""
            If Not IsNothing(SPTDataTable) Then
                SPTDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Penetration Tests ...")
            CommandText = ""
            If Not IsNothing(PenetrationTestsDataTable) Then
                PenetrationTestsDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            ' CPT cone data and CPT push data are written before CPT Data itself.
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving CPTCone Data ...")
            CommandText = ""
            If Not IsNothing(CPTConesDataTable) Then
                CPTConesDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving CPTPush Data ...")
            CommandText = ""
            If Not IsNothing(CPTPushDataTable) Then
                CPTPushDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            ' CPT Data is written here with the usual steps. Its dialog, if any, halts the
            ' sequence before the next block starts.
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving CPT Data ...")
            CommandText = ""
            If Not IsNothing(CPTDataTable) Then
                CPTDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving DPT Data ...")
            CommandText = ""
            If Not IsNothing(CPTDataTable) Then
                CPTDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            ' CPT Settings and CPT Acceptance Criteria follow the CPT data tables, each with its
            ' own dialog-and-flag steps.
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving CPT Settings ...")
            CommandText = ""
            If Not IsNothing(CPTSettingsDataTable) Then
                CPTSettingsDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving CPT Acceptance Criteria ...")
            CommandText = ""
            If Not IsNothing(CPTAcceptanceCriteriaDataTable) Then
                CPTAcceptanceCriteriaDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            ' Point summaries are written after the field, lab and CPT tables above, so within one
            ' call the summary table is saved only after those tables have been written.
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Point Summaries ...")
            CommandText = ""
            If Not IsNothing(PointSummaryDataTable) Then
                PointSummaryDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            ' GLogs, GLogValues and GLogFeatures are written in three blocks in a row, with the
            ' log table first.
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving GLogs Data ...")
            CommandText = ""
            If Not IsNothing(GLogsDataTable) Then
                GLogsDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving GLogValues Data ...")
            CommandText = ""
            If Not IsNothing(GLogValuesDataTable) Then
                GLogValuesDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving GLogFeatures Data ...")
            CommandText = ""
            If Not IsNothing(GLogFeaturesDataTable) Then
                GLogFeaturesDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            ' Intakes are written before the backfill, grouting and water tables that follow.
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Intakes ...")
            CommandText = ""
            If Not IsNothing(IntakesDataTable) Then
                IntakesDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            ' BackFill Materials comes before BackFill, so in one call the material table has been
            ' written by the time BackFill is saved.
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving BackFill Materials ...")
            CommandText = ""
            If Not IsNothing(BackFillMaterialDataTable) Then
                BackFillMaterialDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving BackFill ...")
            CommandText = ""
            If Not IsNothing(BackFillDataTable) Then
                BackFillDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            ' Intake Abandon Grouting is a single table in the usual form. Its progress text has
            ' two spaces before the dots, which only affects what the form displays.
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Intake Abandon Grouting  ...")
            CommandText = ""
            If Not IsNothing(IntakeAbandonGroutingDataTable) Then
                IntakeAbandonGroutingDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            ' Water Levels, Pumping Tests and Point Permits are written in three separate blocks,
            ' each of which can raise its own dialog.
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Water Levels ...")
            CommandText = ""
            If Not IsNothing(WaterLevelsDataTable) Then
                WaterLevelsDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Pumping Tests ...")
            CommandText = ""
            If Not IsNothing(PumpingTestsDataTable) Then
                PumpingTestsDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Point Permits ...")
            CommandText = ""
            If Not IsNothing(PointPermitsDataTable) Then
                PointPermitsDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            ' Water Level MPs and Water Level Amber Values are written after Water Levels. Each
            ' keeps its own reset, so a failure in one does not mark the other.
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Water Level MPs ...")
            CommandText = ""
            If Not IsNothing(WaterLevelMPsDataTable) Then
                WaterLevelMPsDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Water Level Amber Values ...")
            CommandText = ""
            If Not IsNothing(WaterLevelAmberValuesDataTable) Then
                WaterLevelAmberValuesDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            ' Water Volumes is the last table before the analysis tables. If no table up to here
            ' reported text, HasError is still False at this point.
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Water Volumes ...")
            CommandText = ""
            If Not IsNothing(WaterVolumesDataTable) Then
                WaterVolumesDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

#Region "analysis"
            ' The analysis lookup tables from Attributes to Unit Conversions go back to the
            ' single-line form used for the first lookup group. A failure sets HasError but opens
            ' no dialog, so a run that fails only in these tables finishes without interrupting
            ' the user.
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Analysis Attributes ...")
            CommandText = ""
            If Not IsNothing(AnalysisAttributesDataTable) Then AnalysisAttributesDataTable.Save(LogFile, CommandText)
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Analysis Colors ...")
            CommandText = ""
            If Not IsNothing(AnalysisColorsDataTable) Then AnalysisColorsDataTable.Save(LogFile, CommandText)
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Analysis Equipments ...")
            CommandText = ""
            If Not IsNothing(AnalysisEquipmentsDataTable) Then AnalysisEquipmentsDataTable.Save(LogFile, CommandText)
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Analysis Fractions ...")
            CommandText = ""
            If Not IsNothing(AnalysisFractionsDataTable) Then AnalysisFractionsDataTable.Save(LogFile, CommandText)
            If CommandText <> "" Then HasError = True

            ' Each of these lookup blocks is one If line. Adding a dialog here would mean turning
            ' the If into a block, as in the tables from Projects onward.
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Analysis Laboratories ...")
            CommandText = ""
            If Not IsNothing(AnalysisLaboratoriesDataTable) Then AnalysisLaboratoriesDataTable.Save(LogFile, CommandText)
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Analysis Looks ...")
            CommandText = ""
            If Not IsNothing(AnalysisLooksDataTable) Then AnalysisLooksDataTable.Save(LogFile, CommandText)
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Analysis Media ...")
            CommandText = ""
            If Not IsNothing(AnalysisMediaDataTable) Then AnalysisMediaDataTable.Save(LogFile, CommandText)
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Analysis Methods ...")
            CommandText = ""
            If Not IsNothing(AnalysisMethodsDataTable) Then AnalysisMethodsDataTable.Save(LogFile, CommandText)
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Analysis Odeurs ...")
            CommandText = ""
            If Not IsNothing(AnalysisOdeursDataTable) Then AnalysisOdeursDataTable.Save(LogFile, CommandText)
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Analysis Packagings ...")
            CommandText = ""
            If Not IsNothing(AnalysisPackagingsDataTable) Then AnalysisPackagingsDataTable.Save(LogFile, CommandText)
            If CommandText <> "" Then HasError = True

            ' Analysis Parameters is written before Analysis Parameter Units and Analysis Attached
            ' Parameters, and this position alone sets that order.
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Analysis Parameters ...")
            CommandText = ""
            If Not IsNothing(AnalysisParametersDataTable) Then AnalysisParametersDataTable.Save(LogFile, CommandText)
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Analysis Parameter Units ...")
            CommandText = ""
            If Not IsNothing(AnalysisParameterUnitsDataTable) Then AnalysisParameterUnitsDataTable.Save(LogFile, CommandText)
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Analysis Attached Parameters ...")
            CommandText = ""
            If Not IsNothing(AnalysisAttachedParametersDataTable) Then AnalysisAttachedParametersDataTable.Save(LogFile, CommandText)
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Analysis Preparations ...")
            CommandText = ""
            If Not IsNothing(AnalysisPreparationsDataTable) Then AnalysisPreparationsDataTable.Save(LogFile, CommandText)
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Analysis Preservations ...")
            CommandText = ""
            If Not IsNothing(AnalysisPreservationsDataTable) Then AnalysisPreservationsDataTable.Save(LogFile, CommandText)
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Analysis Purposes ...")
            CommandText = ""
            If Not IsNothing(AnalysisPurposesDataTable) Then AnalysisPurposesDataTable.Save(LogFile, CommandText)
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Analysis Qualities ...")
            CommandText = ""
            If Not IsNothing(AnalysisQualitiesDataTable) Then AnalysisQualitiesDataTable.Save(LogFile, CommandText)
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Analysis Scopes ...")
            CommandText = ""
            If Not IsNothing(AnalysisScopesDataTable) Then AnalysisScopesDataTable.Save(LogFile, CommandText)
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Analysis Sites ...")
            CommandText = ""
            If Not IsNothing(AnalysisSitesDataTable) Then AnalysisSitesDataTable.Save(LogFile, CommandText)
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Analysis Tastes ...")
            CommandText = ""
            If Not IsNothing(AnalysisTastesDataTable) Then AnalysisTastesDataTable.Save(LogFile, CommandText)
            If CommandText <> "" Then HasError = True

            ' Analysis Units comes before Analysis Unit Conversions, the last of the silent
            ' analysis lookup tables.
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Analysis Units ...")
            CommandText = ""
            If Not IsNothing(AnalysisUnitsDataTable) Then AnalysisUnitsDataTable.Save(LogFile, CommandText)
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Analysis Unit Conversions ...")
            CommandText = ""
            If Not IsNothing(AnalysisUnitConversionsDataTable) Then AnalysisUnitConversionsDataTable.Save(LogFile, CommandText)
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Analysis Amber Values ...")
            CommandText = ""
            ' From Analysis Amber Values onward the analysis tables show the dialog again. Amber
            ' values, samples, requests, values and remarks each report failure both on screen and
            ' through HasError.
            If Not IsNothing(AnalysisAmberValuesDataTable) Then
                AnalysisAmberValuesDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Analysis Samples ...")
            CommandText = ""
            If Not IsNothing(AnalysisSamplesDataTable) Then
                AnalysisSamplesDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Analysis Requests ...")
            CommandText = ""
            If Not IsNothing(AnalysisRequestsDataTable) Then
                AnalysisRequestsDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            ' Analysis Values is written after Analysis Samples and Analysis Requests. A dialog
            ' from either of those must be closed before the values are saved.
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Analysis Values ...")
            CommandText = ""
            If Not IsNothing(AnalysisValuesDataTable) Then
                AnalysisValuesDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Analysis Remarks ...")
            CommandText = ""
            If Not IsNothing(AnalysisRemarksDataTable) Then
                AnalysisRemarksDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

#Region "Project Analysis"
            ' The project analysis tables run next. Amber values come first, then the planning
            ' tables, then the group tables, all in the dialog-and-flag form.
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Project Analysis Amber Values ...")
            CommandText = ""
            If Not IsNothing(ProjectAnalysisAmberValuesDataTable) Then
                ProjectAnalysisAmberValuesDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            ' The progress text says Planning Points, but the table written is
            ' AnalysisPlanningListDataTable. The text only labels the step on the form.
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Analysis Planning Points ...")
            CommandText = ""
            If Not IsNothing(AnalysisPlanningListDataTable) Then
                AnalysisPlanningListDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Analysis Planning Years ...")
            CommandText = ""
            If Not IsNothing(AnalysisPlanningYearsDataTable) Then
                AnalysisPlanningYearsDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            ' Analysis Planning is written after Planning Points and Planning Years and before
            ' Planning Groups.
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Analysis Planning ...")
            CommandText = ""
            If Not IsNothing(AnalysisPlanningDataTable) Then
                AnalysisPlanningDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Analysis Planning Groups ...")
            CommandText = ""
            If Not IsNothing(AnalysisPlanningGroupsDataTable) Then
                AnalysisPlanningGroupsDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            ' Analysis Groups is written before Analysis Group Parameters, the last table in the
            ' analysis part of the sequence.
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Analysis Groups ...")
            CommandText = ""
            If Not IsNothing(AnalysisGroupsDataTable) Then
                AnalysisGroupsDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Analysis Group Parameters ...")
            CommandText = ""
            If Not IsNothing(AnalysisGroupParametersDataTable) Then
                AnalysisGroupParametersDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

#End Region

#End Region

            ' Documents and Document Items use the silent single-line form again. Only Document
            ' Revisions in this group shows a dialog on failure.
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Documents ...")
            CommandText = ""
            If Not IsNothing(DocumentsDataTable) Then DocumentsDataTable.Save(LogFile, CommandText)
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Document Items ...")
            CommandText = ""
            If Not IsNothing(DocumentItemsDataTable) Then DocumentItemsDataTable.Save(LogFile, CommandText)
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Document Revisions ...")
            CommandText = ""
            ' Document Revisions is the one document table that also shows a dialog on failure.
            ' Example: Documents fails and Revisions fails, so HasError is True, but only the
            ' Revisions text appears on screen.
            If Not IsNothing(DocumentRevisionsDataTable) Then
                DocumentRevisionsDataTable.Save(LogFile, CommandText)
                If CommandText <> "" Then MsgBox(CommandText)
            End If
            If CommandText <> "" Then HasError = True

            ' Measurements and Measurement Data are silent blocks. A failure in either is visible
            ' to the caller only through HasError.
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Measurements ...")
            CommandText = ""
            If Not IsNothing(MeasurementsDataTable) Then MeasurementsDataTable.Save(LogFile, CommandText)
            If CommandText <> "" Then HasError = True

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Measurement Data ...")
            CommandText = ""
            If Not IsNothing(MeasurementValuesDataTable) Then MeasurementValuesDataTable.Save(LogFile, CommandText)
            If CommandText <> "" Then HasError = True

            ' Point Events is the final table. When this block finishes without an exception,
            ' control passes to Finally, and HasError holds the combined result of every checked
            ' table in the call.
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Point Events ...")
            CommandText = ""
            If Not IsNothing(PointEventsDataTable) Then PointEventsDataTable.Save(LogFile, CommandText)
            If CommandText <> "" Then HasError = True


        Catch ex As Exception
            ' The exception is logged only when a LogFile was given. The tables after the one that
            ' threw are not attempted, and the exception is not rethrown, so the caller gets no
            ' exception from this catch.
            If LogFile IsNot Nothing Then LogFile.AddMessage(ex.ToString)

        Finally
            ' Finally runs after a normal finish and after a caught exception alike, so the form's
            ' last progress line is always this one, replacing the name of any table that was in
            ' progress.
            If Not IsNothing(ParentForm) Then ParentForm.Message("Finished ...")
        End Try

    End Sub

#End Region

End Class
