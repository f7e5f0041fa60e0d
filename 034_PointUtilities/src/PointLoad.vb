Option Compare Text

Partial Public Class Point

    ''' <summary>
    ''' Reads the point's columns back from its row (the reverse of UpdateRow, with the same
    ''' fallbacks) and builds its child objects from the rows related to it in the PointDataSet. A
    ''' child list stays empty when its table is not in the data set. Strata are also sorted into
    ''' Strata1, Strata2, StrataClass and StrataCalc by the project's interpretations.
    ''' </summary>
    Public Sub Load(DataRow As DataRow)
        Try
            Me.DataRow = DataRow
            ProjectId = Utilities.Strings.nz(DataRow.Item("ProjectId"), Guid.Empty)
            PointId = Utilities.Strings.nz(DataRow.Item("PointId"), Guid.Empty)
            PointNo = Utilities.Strings.nz(DataRow.Item("PointNo"), "")
            sPointId = Utilities.Strings.nz(DataRow.Item("sPointId"), Guid.Empty)
            Sequence = Utilities.Strings.nz(DataRow.Item("Sequence"), -999)
            PublicNo = Utilities.Strings.nz(DataRow.Item("PublicNo"), "")
            Synonym = Utilities.Strings.nz(DataRow.Item("Synonym"), "")
            Description1 = Utilities.Strings.nz(DataRow.Item("Description1"), "")
            Description2 = Utilities.Strings.nz(DataRow.Item("Description2"), "")
            Description3 = Utilities.Strings.nz(DataRow.Item("Description3"), "")
            Description4 = Utilities.Strings.nz(DataRow.Item("Description4"), "")
            Description5 = Utilities.Strings.nz(DataRow.Item("Description5"), "")
            PointType = Utilities.Strings.nz(DataRow.Item("PointType"), "")
            ContractorId = Utilities.Strings.nz(DataRow.Item("ContractorId"), Guid.Empty)
            Contractor = Utilities.Strings.nz(DataRow.Item("Contractor"), "")
            ContractorInitials = Utilities.Strings.nz(DataRow.Item("ContractorInitials"), "")
            GeoCompany = Utilities.Strings.nz(DataRow.Item("GeoCompany"), "")
            GeoInitials = Utilities.Strings.nz(DataRow.Item("GeoInitials"), "")
            LocatorInitials = Utilities.Strings.nz(DataRow.Item("LocatorInitials"), "")
            Installation = Utilities.Strings.nz(DataRow.Item("Installation"), "")
            WorkingConditions = Utilities.Strings.nz(DataRow.Item("WorkingConditions"), "")
            Approach = Utilities.Strings.nz(DataRow.Item("Approach"), "")
            AccessRemark = Utilities.Strings.nz(DataRow.Item("AccessRemark"), "")
            PhaseId = Utilities.Strings.nz(DataRow.Item("PhaseId"), Guid.Empty)
            DateStart = Utilities.Strings.nz(DataRow.Item("DateStart"), #1/1/1900#)
            DateEnd = Utilities.Strings.nz(DataRow.Item("DateEnd"), #1/1/1900#)
            DateClose = Utilities.Strings.nz(DataRow.Item("DateClose"), #1/1/1900#)
            AbandonDate = Utilities.Strings.nz(DataRow.Item("AbandonDate"), #1/1/1900#)
            AbandonCause = Utilities.Strings.nz(DataRow.Item("AbandonCause"), "")
            AbandonMaterialId = Utilities.Strings.nz(DataRow.Item("AbandonMaterialId"), Guid.Empty)
            AbandonContractorId = Utilities.Strings.nz(DataRow.Item("AbandonContractorId"), Guid.Empty)
            Purpose = Utilities.Strings.nz(DataRow.Item("Purpose"), "")
            Method = Utilities.Strings.nz(DataRow.Item("Method"), "")
            Diameter = Utilities.Strings.nz(DataRow.Item("Diameter"), "")
            Use = Utilities.Strings.nz(DataRow.Item("Use"), "")
            Projection1 = Utilities.Strings.nz(DataRow.Item("Projection1"), -999)
            X1 = Utilities.Strings.nz(DataRow.Item("X1"), -999)
            Y1 = Utilities.Strings.nz(DataRow.Item("Y1"), -999)
            CoordinateMethod1 = Utilities.Strings.nz(DataRow.Item("CoordinateMethod1"), "")
            CoordinateSource1 = Utilities.Strings.nz(DataRow.Item("CoordinateSource1"), "")
            CoordinateQuality1 = Utilities.Strings.nz(DataRow.Item("CoordinateQuality1"), "")
            VerticalRefId1 = Utilities.Strings.nz(DataRow.Item("VerticalRefId1"), "")
            Z1 = Utilities.Strings.nz(DataRow.Item("Z1"), -999)
            VerticalPrecision1 = Utilities.Strings.nz(DataRow.Item("VerticalPrecision1"), -999)
            VerticalDate1 = Utilities.Strings.nz(DataRow.Item("VerticalDate1"), #1/1/1900#)
            ElevationMethod1 = Utilities.Strings.nz(DataRow.Item("ElevationMethod1"), "")
            Projection2 = Utilities.Strings.nz(DataRow.Item("Projection2"), -999)
            X2 = Utilities.Strings.nz(DataRow.Item("X2"), -999)
            Y2 = Utilities.Strings.nz(DataRow.Item("Y2"), -999)
            CoordinateMethod2 = Utilities.Strings.nz(DataRow.Item("CoordinateMethod2"), "")
            CoordinateSource2 = Utilities.Strings.nz(DataRow.Item("CoordinateSource2"), "")
            CoordinateQuality2 = Utilities.Strings.nz(DataRow.Item("CoordinateQuality2"), "")
            VerticalRefId2 = Utilities.Strings.nz(DataRow.Item("VerticalRefId2"), "")
            Z2 = Utilities.Strings.nz(DataRow.Item("Z2"), -999)
            VerticalPrecision2 = Utilities.Strings.nz(DataRow.Item("VerticalPrecision2"), -999)
            VerticalDate2 = Utilities.Strings.nz(DataRow.Item("VerticalDate2"), #1/1/1900#)
            ElevationMethod2 = Utilities.Strings.nz(DataRow.Item("ElevationMethod2"), "")
            XUTM32EUREF89 = Utilities.Strings.nz(DataRow.Item("XUTM32EUREF89"), -999)
            YUTM32EUREF89 = Utilities.Strings.nz(DataRow.Item("YUTM32EUREF89"), -999)
            ZDVR90 = Utilities.Strings.nz(DataRow.Item("ZDVR90"), -999)
            XLocal = Utilities.Strings.nz(DataRow.Item("XLocal"), -999)
            YLocal = Utilities.Strings.nz(DataRow.Item("YLocal"), -999)
            ZLocal = Utilities.Strings.nz(DataRow.Item("ZLocal"), -999)
            ZDTM = Utilities.Strings.nz(DataRow.Item("ZDTM"), -999)
            Latitude = Utilities.Strings.nz(DataRow.Item("Latitude"), -999)
            Longitude = Utilities.Strings.nz(DataRow.Item("Longitude"), -999)
            Top = Utilities.Strings.nz(DataRow.Item("Top"), -999)
            Bottom = Utilities.Strings.nz(DataRow.Item("Bottom"), -999)
            AlignmentId = Utilities.Strings.nz(DataRow.Item("AlignmentId"), Guid.Empty)
            Station = Utilities.Strings.nz(DataRow.Item("Station"), -999)
            Offset = Utilities.Strings.nz(DataRow.Item("Offset"), -999)
            MunicipalityNo = Utilities.Strings.nz(DataRow.Item("MunicipalityNo"), -999)
            Address = Utilities.Strings.nz(DataRow.Item("Address"), "")
            Town = Utilities.Strings.nz(DataRow.Item("Town"), "")
            Postalcode = Utilities.Strings.nz(DataRow.Item("Postalcode"), "")
            NMunicipalityNo = Utilities.Strings.nz(DataRow.Item("NMunicipalityNo"), -999)
            NAddress = Utilities.Strings.nz(DataRow.Item("NAddress"), "")
            NPostalcode = Utilities.Strings.nz(DataRow.Item("NPostalcode"), "")
            AreaId = Utilities.Strings.nz(DataRow.Item("AreaId"), Guid.Empty)
            Marking = Utilities.Strings.nz(DataRow.Item("Marking"), "")
            ICSLink = Utilities.Strings.nz(DataRow.Item("ICSLink"), "")
            Rig = Utilities.Strings.nz(DataRow.Item("Rig"), "")
            AngleX = Utilities.Strings.nz(DataRow.Item("AngleX"), -999)
            AngleY = Utilities.Strings.nz(DataRow.Item("AngleY"), -999)
            AngleZ = Utilities.Strings.nz(DataRow.Item("AngleZ"), -999)
            Enclosure = Utilities.Strings.nz(DataRow.Item("Enclosure"), "")
            ExecutedBy = Utilities.Strings.nz(DataRow.Item("ExecutedBy"), "")
            ExecutedDate = Utilities.Strings.nz(DataRow.Item("ExecutedDate"), #1/1/1900#)
            CheckedBy = Utilities.Strings.nz(DataRow.Item("CheckedBy"), "")
            CheckedDate = Utilities.Strings.nz(DataRow.Item("CheckedDate"), #1/1/1900#)
            ApprovedBy = Utilities.Strings.nz(DataRow.Item("ApprovedBy"), "")
            ApprovedDate = Utilities.Strings.nz(DataRow.Item("ApprovedDate"), #1/1/1900#)
            PlanEnclosure = Utilities.Strings.nz(DataRow.Item("PlanEnclosure"), "")
            Owner = Utilities.Strings.nz(DataRow.Item("Owner"), "")
            Status = Utilities.Strings.nz(DataRow.Item("Status"), -999)
            WaterSampling = Utilities.Strings.nz(DataRow.Item("WaterSampling"), False)
            WaterSounding = Utilities.Strings.nz(DataRow.Item("WaterSounding"), False)
            WaterDepth = Utilities.Strings.nz(DataRow.Item("WaterDepth"), -999)
            LockGeology = Utilities.Strings.nz(DataRow.Item("LockGeology"), False)
            Active = Utilities.Strings.nz(DataRow.Item("Active"), False)
            LinkId = Utilities.Strings.nz(DataRow.Item("LinkId"), -999)
            Wkt = Utilities.Strings.nz(DataRow.Item("Wkt"), "")
            JupiterId = Utilities.Strings.nz(DataRow.Item("JupiterId"), -999)
            JupiterGuid = Utilities.Strings.nz(DataRow.Item("JupiterGuid"), Guid.Empty)
            JupiterDate = Utilities.Strings.nz(DataRow.Item("JupiterDate"), #1/1/1900#)
            DataOwner = Utilities.Strings.nz(DataRow.Item("DataOwner"), "")
            FRef = Utilities.Strings.nz(DataRow.Item("FRef"), "")
            FRefCom = Utilities.Strings.nz(DataRow.Item("FRefCom"), "")
            FRefJob = Utilities.Strings.nz(DataRow.Item("FRefJob"), "")
            FRefBor = Utilities.Strings.nz(DataRow.Item("FRefBor"), "")
            FRefBor2 = Utilities.Strings.nz(DataRow.Item("FRefBor2"), "")
            FRefDB = Utilities.Strings.nz(DataRow.Item("FRefDB"), "")
            DataSourceId = Utilities.Strings.nz(DataRow.Item("DataSourceId"), Guid.Empty)

            Strata.Clear()
            If Not IsNothing(PointDataSet) AndAlso Not IsNothing(PointDataSet.StrataDataTab) Then
                For Each ChildRow As DataRow In DataRow.GetChildRows("PointStrata")
                    Strata.Add(New Stratum(Me, ChildRow))
                Next
            End If

            Samples.Clear()
            If Not IsNothing(PointDataSet) AndAlso Not IsNothing(PointDataSet.SamplesDataTab) Then
                For Each ChildRow As DataRow In DataRow.GetChildRows("PointSamples")
                    Samples.Add(New Sample(Me, ChildRow))
                Next
            End If

            FieldLogs.Clear()
            If Not IsNothing(PointDataSet) AndAlso Not IsNothing(PointDataSet.FieldLogsDataTab) Then
                For Each ChildRow As DataRow In DataRow.GetChildRows("PointFieldLogs")
                    FieldLogs.Add(New FieldLog(Me, ChildRow))
                Next
            End If

            HoleDiameters.Clear()
            If Not IsNothing(PointDataSet) AndAlso Not IsNothing(PointDataSet.HoleDiametersDataTab) Then
                For Each ChildRow As DataRow In DataRow.GetChildRows("PointHoleDiameters")
                    HoleDiameters.Add(New HoleDiameter(Me, ChildRow))
                Next
            End If

            Inclinations.Clear()
            If Not IsNothing(PointDataSet) AndAlso Not IsNothing(PointDataSet.InclinationsDataTab) Then
                For Each ChildRow As DataRow In DataRow.GetChildRows("PointInclinations")
                    Inclinations.Add(New Inclination(Me, ChildRow))
                Next
            End If

            Casings.Clear()
            If Not IsNothing(PointDataSet) AndAlso Not IsNothing(PointDataSet.CasingsDataTab) Then
                For Each ChildRow As DataRow In DataRow.GetChildRows("PointCasings")
                    Casings.Add(New Casing(Me, ChildRow))
                Next
            End If

            DrillingObservations.Clear()
            If Not IsNothing(PointDataSet) AndAlso Not IsNothing(PointDataSet.DrillingObservationsDataTab) Then
                For Each ChildRow As DataRow In DataRow.GetChildRows("PointDrillingObservations")
                    DrillingObservations.Add(New DrillingObservation(Me, ChildRow))
                Next
            End If

            Intakes.Clear()
            If Not IsNothing(PointDataSet) AndAlso Not IsNothing(PointDataSet.IntakesDataTab) Then
                For Each ChildRow As DataRow In DataRow.GetChildRows("PointIntakes")
                    Intakes.Add(New Intake(Me, ChildRow))
                Next
            End If

            BackFills.Clear()
            If Not IsNothing(PointDataSet) AndAlso Not IsNothing(PointDataSet.BackFillDataTab) Then
                For Each ChildRow As DataRow In DataRow.GetChildRows("PointBackFill")
                    BackFills.Add(New BackFill(Me, ChildRow))
                Next
            End If

            PointPermits.Clear()
            If Not IsNothing(PointDataSet) AndAlso Not IsNothing(PointDataSet.PointPermitsDataTab) Then
                For Each ChildRow As DataRow In DataRow.GetChildRows("PointPermits")
                    PointPermits.Add(New PointPermit(Me, ChildRow))
                Next
            End If

            CPTPushes.Clear()
            If Not IsNothing(PointDataSet) AndAlso Not IsNothing(PointDataSet.CPTPushDataTab) Then
                For Each ChildRow As DataRow In DataRow.GetChildRows("PointCPTPush")
                    CPTPushes.Add(New CPTPush(Me, ChildRow))
                Next
            End If

            GLogs.Clear()
            If Not IsNothing(PointDataSet) AndAlso Not IsNothing(PointDataSet.GLogsDataTab) Then
                For Each ChildRow As DataRow In DataRow.GetChildRows("PointGLogs")
                    GLogs.Add(New GLog(Me, ChildRow))
                Next
            End If

            PointSummaries.Clear()
            If Not IsNothing(PointDataSet) AndAlso Not IsNothing(PointDataSet.PointSummaryDataTab) Then
                For Each ChildRow As DataRow In DataRow.GetChildRows("PointSummaries")
                    PointSummaries.Add(New PointSummary(Me, ChildRow))
                Next
            End If

            InsituVaneTests.Clear()
            If Not IsNothing(PointDataSet) AndAlso Not IsNothing(PointDataSet.InsituVaneTestsDataTab) Then
                For Each ChildRow As DataRow In DataRow.GetChildRows("PointInsituVaneTests")
                    InsituVaneTests.Add(New InsituVaneTest(Me, ChildRow))
                Next
            End If

            SPTTests.Clear()
            If Not IsNothing(PointDataSet) AndAlso Not IsNothing(PointDataSet.SPTDataTab) Then
                For Each ChildRow As DataRow In DataRow.GetChildRows("PointSPTData")
                    SPTTests.Add(New SPTData(Me, ChildRow))
                Next
            End If

            PenetrationTests.Clear()
            If Not IsNothing(PointDataSet) AndAlso Not IsNothing(PointDataSet.PenetrationTestsDataTab) Then
                For Each ChildRow As DataRow In DataRow.GetChildRows("PointPenetrationTests")
                    PenetrationTests.Add(New PenetrationTest(Me, ChildRow))
                Next
            End If

            AnalysisAmberValues.Clear()
            If Not IsNothing(PointDataSet) AndAlso Not IsNothing(PointDataSet.AnalysisAmberValuesDataTab) Then
                For Each ChildRow As DataRow In DataRow.GetChildRows("PointAnalysisAmberValues")
                    AnalysisAmberValues.Add(New AnalysisAmberValue(Me, ChildRow))
                Next
            End If

            AnalysisSamples.Clear()
            If Not IsNothing(PointDataSet) AndAlso Not IsNothing(PointDataSet.AnalysisSamplesDataTab) Then
                For Each ChildRow As DataRow In DataRow.GetChildRows("PointAnalysisSamples")
                    AnalysisSamples.Add(New AnalysisSample(Me, ChildRow))
                Next
            End If

            AnalysisPlannings.Clear()
            If Not IsNothing(PointDataSet) AndAlso Not IsNothing(PointDataSet.AnalysisPlanningDataTab) Then
                For Each ChildRow As DataRow In DataRow.GetChildRows("PointAnalysisPlanning")
                    AnalysisPlannings.Add(New AnalysisPlanning(Me, ChildRow))
                Next
            End If

            Measurements.Clear()
            If Not IsNothing(PointDataSet) AndAlso Not IsNothing(PointDataSet.MeasurementsDataTab) Then
                For Each ChildRow As DataRow In DataRow.GetChildRows("PointMeasurements")
                    Measurements.Add(New Measurement(Me, ChildRow))
                Next
            End If

            Documents.Clear()
            If Not IsNothing(PointDataSet) AndAlso Not IsNothing(PointDataSet.DocumentsDataTab) Then
                For Each ChildRow As DataRow In DataRow.GetChildRows("PointDocuments")
                    Documents.Add(New Document(Me, ChildRow))
                Next
            End If

            PointEvents.Clear()
            If Not IsNothing(PointDataSet) AndAlso Not IsNothing(PointDataSet.PointEventsDataTab) Then
                For Each ChildRow As DataRow In DataRow.GetChildRows("PointEvents")
                    PointEvents.Add(New PointEvent(Me, ChildRow))
                Next
            End If

            ' The point's test lists gather what its samples loaded.
            ClassificationTests.Clear()
            GrainSizes.Clear()
            ProctorTests.Clear()
            VibrationTests.Clear()
            For Each Sample As Sample In Samples
                ClassificationTests.AddRange(Sample.ClassificationTests)
                GrainSizes.AddRange(Sample.GrainSizes)
                ProctorTests.AddRange(Sample.ProctorTests)
                VibrationTests.AddRange(Sample.VibrationTests)
            Next

            Strata1.Clear()
            Strata2.Clear()
            StrataClass.Clear()
            StrataCalc.Clear()
            If Not IsNothing(Project) Then
                For Each Stratum As Stratum In Strata
                    If Stratum.Interpretation = Project.Interpretation Then Strata1.Add(Stratum)
                    If Stratum.Interpretation = Project.Interpretation2 Then Strata2.Add(Stratum)
                    If Stratum.Interpretation = Project.InterpretationClassification Then StrataClass.Add(Stratum)
                    If Stratum.Interpretation = Project.InterpretationC Then StrataCalc.Add(Stratum)
                Next
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
