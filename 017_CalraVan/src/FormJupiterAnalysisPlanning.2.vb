' Loads chemical water-quality samples and their analyses from the Jupiter database into the
' planning tables, for every planning line in APLTab and only within the date window from Date1 to
' Date2. LoadSamples first calls ADSetLoad. It then builds a date clause in the SQL style that the
' JConnectData connection string calls for, and collects the allowed purpose codes for each
' measuring-station code from APUTab. Each planning line is then read either as a plant (PLTCHEM
' tables) or as a borehole (GRWCHEM tables). Samples are merged into APSTab and analyses into
' APSATab, with UpdateLimits called for each merged sample, and ADSetSave runs at the end.
' Progress, status text and the user's abort flag go through GlobalSettings.cFormMain. Option
' Compare Text makes the string comparisons in this file case-insensitive.
Option Compare Text

Imports System.ComponentModel
Imports System.Data.SqlClient
Imports Telerik.WinControls
Imports Telerik.WinControls.Data
Imports Telerik.WinControls.Export
Imports Telerik.WinControls.Layouts
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Export
Imports Utilities
Imports ChartUtilities2
Imports DBUtilities
Imports JupiterUtilities3
Imports LogUtilities
Imports MailUtilities3
Imports MapUtilities2
Imports QuickImportUtilities
Imports ReportUtilities2
Imports SystemUtilities2
Imports TelerikExport
Imports MarkerUtilities
Imports System.Xml.Serialization
Imports System.Data.Common
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports CalraVan.Typer
Imports CalraVan.FormJupiterAnalysisPlanning

Partial Public Class FormJupiterAnalysisPlanning
    Inherits RadForm


    ''' <summary>
    ''' Municipalityno2007 and CompanyType are only passed on to ADSetLoad. Date1 and Date2 become
    ''' the inclusive bounds of a SAMPLEDATE BETWEEN filter. Any exception that escapes the inner
    ''' handlers is shown in a message box and is not rethrown, so in that case ADSetSave is
    ''' skipped.
    ''' </summary>
    Private Sub LoadSamples(Municipalityno2007 As Integer, CompanyType As String, Date1 As Date, Date2 As DateTime)
        Try
            Dim i As Integer
            Dim SQL As String
            Dim SQL2 As String
            Dim SQLDATE As String

            Dim PLTCHEMANALYSIS_Rows() As DataRow
            Dim ConPLTCHEMANALYSIS_Row As DataRow
            Dim PS_Row As DataRow
            Dim PA_Row As DataRow

            Dim PLTCHEMSAMPLE_ID As Guid
            Dim GRWCHEMSAMPLE_ID As Guid
            Dim PLTCHEMANALYSIS_ID As Guid

            Dim SampleDS As DataSet
            Dim ChemicalSampleTAB As DataTable
            Dim ChemicalAnalysisTAB As DataTable
            Dim ChemicalSample_Row As Object
            Dim ChemicalAnalysis_Row As Object

            Dim Title As String

            ' Setting the status text and calling DoEvents lets the main form repaint before the
            ' blocking load starts.
            GlobalSettings.cFormMain.Msg.Text = "Loading DataSet"
            Application.DoEvents()

            ' This runs before any of the tables below are read or written, using the same
            ' municipality and company-type arguments this method received.
            ADSetLoad(Municipalityno2007, CompanyType)

            SQL = ""
            SQL2 = ""
            SQLDATE = ""
            ' The date clause starts with the bare column name, because each query prefixes it
            ' with its own table name. A connection string containing "dk.geus.jupiter" gets
            ' Oracle to_date calls. For 5 March 2021 this gives
            ' to_date('05-Mar-2021','dd-MON-yyyy'), and the month abbreviation comes from the
            ' current culture through Format.
            If InStr(JConnectData, "dk.geus.jupiter", CompareMethod.Text) > 0 Then
                SQLDATE = "SAMPLEDATE BETWEEN to_date('" + Format(Date1, "dd-MMM-yyyy") + "','dd-MON-yyyy') AND to_date('" + Format(Date2, "dd-MMM-yyyy") + "','dd-MON-yyyy')"
            Else
                ' Or here combines the integer positions returned by InStr. The result is nonzero,
                ' and therefore True, as soon as any one of the four SQL Server markers occurs in
                ' the connection string.
                If InStr(JConnectData, "SQLOLEDB", CompareMethod.Text) Or
               InStr(JConnectData, "Provider=SQLNCLI1", CompareMethod.Text) Or
               InStr(JConnectData, "SQL Server", CompareMethod.Text) Or
               InStr(JConnectData, "SQLServer", CompareMethod.Text) Then
                    ' SQL Server gets unseparated yyyyMMdd literals, so 5 March 2021 becomes
                    ' '20210305'.
                    SQLDATE = "SAMPLEDATE BETWEEN '" + Format(Date1, "yyyyMMdd") + "' AND '" + Format(Date2, "yyyyMMdd") + "'"
                Else
                    ' Any other provider gets #-delimited date literals in day/month/year order,
                    ' for example #05/03/2021#.
                    SQLDATE = "SAMPLEDATE BETWEEN #" + Format(Date1, "dd/MM/yyyy") + "# AND #" + Format(Date2, "dd/MM/yyyy") + "#"
                End If
            End If

            ' These hold comma-separated PurposeId lists, one for each measuring-station code 0,
            ' 1, 2, 3 and 10. They are pasted into the PURPOSE IN (...) filter of the plant
            ' queries.
            Dim DYA As String
            Dim DAY As String
            Dim DRI As String
            Dim RIO As String
            Dim OVW As String

            DAY = ""
            DRI = ""
            RIO = ""
            DYA = ""
            OVW = ""

            ' Each APUTab row appends its PurposeId to the list for its MeasuringStationID. A null
            ' station is turned into -1 by nz and, like any other unlisted code, falls into Case
            ' Else and is ignored. For example, rows (0,5), (0,7) and (1,5) give DYA = "5,7" and
            ' DAY = "5".
            For Each Row As Object In APUTab.Rows
                Select Case Utilities.Strings.nz(Row("MeasuringStationID"), -1)
                    Case 0
                        If DYA <> "" Then
                            DYA = DYA & ","
                        End If
                        DYA = DYA & Row("PurposeId").ToString
                    Case 1
                        If DAY <> "" Then
                            DAY = DAY & ","
                        End If
                        DAY = DAY & Row("PurposeId").ToString
                    Case 2
                        If DRI <> "" Then
                            DRI = DRI & ","
                        End If
                        DRI = DRI & Row("PurposeId").ToString
                    Case 3
                        If RIO <> "" Then
                            RIO = RIO & ","
                        End If
                        RIO = RIO & Row("PurposeId").ToString
                    Case 10
                        If OVW <> "" Then
                            OVW = OVW & ","
                        End If
                        OVW = OVW & Row("PurposeId").ToString
                    Case Else

                End Select
            Next

            ' The progress maximum is taken from APLTable.RowCount, while the loop below steps
            ' once per APLTab row.
            GlobalSettings.cFormMain.ProgressBegin("Loading samples:", 0, APLTable.RowCount)

            ' Each APLTab row is one planning line. Title is only used for progress and debug
            ' text. It joins PlantId with whichever of PlantName, BoreholeNo, MeasuringStationId
            ' and Description are not null, separated by " - ", for example "P1 - North - 0".
            For Each Row As Object In APLTab.Rows
                Title = Row("PlantId")
                If Not IsDBNull(Row("PlantName")) Then
                    Title = Title + " - " + Row("PlantName")
                End If
                If Not IsDBNull(Row("BoreholeNo")) Then
                    Title = Title + " - " + Row("BoreholeNo")
                End If
                If Not IsDBNull(Row("MeasuringStationId")) Then
                    Title = Title + " - " + CStr(Row("MeasuringStationId"))
                End If
                If Not IsDBNull(Row("Description")) Then
                    Title = Title + " - " + Row("Description")
                End If
                GlobalSettings.cFormMain.ProgressIncrement("Reading: " + Title, 1)
                ' The abort flag is checked after the progress step and before any query for this
                ' row. Rows processed before the abort remain merged, and ADSetSave still runs
                ' after the loop.
                If GlobalSettings.cFormMain.Abort Then
                    Exit For
                End If
                ' A row with a PlantId but no BoreholeNo is a plant line. Here nz turns a null
                ' MeasuringStationId into 0, so such a row is handled like code 0.
                If Not IsDBNull(Row("PlantId")) AndAlso IsDBNull(Row("BoreholeNo")) Then
                    ' Codes 0, 1, 2, 3 and 10 select this plant's samples by GUID_DRWPLANT within
                    ' the date window. They keep only the purposes listed for that code and only
                    ' samples without a measuring station. Any code above 100 instead takes every
                    ' sample of the plant that has a measuring station, whatever its purpose. The
                    ' plant Guid is written in braces as '{guid}'.
                    Select Case Utilities.Strings.nz(Row("MeasuringStationId"), 0)
                        Case 0 'Drikkevand
                            SQL = "SELECT PLTCHEMSAMPLE.* FROM PLTCHEMSAMPLE WHERE PLTCHEMSAMPLE.GUID_DRWPLANT = '{" + Row("PlantGuid").ToString + "}' AND PLTCHEMSAMPLE." + SQLDATE + " AND PLTCHEMSAMPLE.PURPOSE IN (" + DYA + ") AND PLTCHEMSAMPLE.GUID_MEASURINGSTATION IS NULL ORDER BY PLTCHEMSAMPLE.SampleDate"
                            SQL2 = "SELECT PLTCHEMANALYSIS.* FROM (PLTCHEMANALYSIS INNER JOIN PLTCHEMSAMPLE ON (PLTCHEMANALYSIS.GUID_PLTCHEMSAMPLE = PLTCHEMSAMPLE.GUID)) WHERE PLTCHEMSAMPLE.GUID_DRWPLANT = '{" + Row("PlantGuid").ToString + "}' AND PLTCHEMSAMPLE." + SQLDATE + " AND PLTCHEMSAMPLE.PURPOSE IN (" + DYA + ") AND PLTCHEMSAMPLE.MeasuringStationId IS NULL ORDER BY PLTCHEMSAMPLE.SampleDate"
                        Case 1 'Råvand
                            SQL = "SELECT PLTCHEMSAMPLE.* FROM PLTCHEMSAMPLE WHERE PLTCHEMSAMPLE.GUID_DRWPLANT = '{" + Row("PlantGuid").ToString + "}' AND PLTCHEMSAMPLE." + SQLDATE + " AND PLTCHEMSAMPLE.PURPOSE IN (" + DAY + ") AND PLTCHEMSAMPLE.GUID_MEASURINGSTATION IS NULL ORDER BY PLTCHEMSAMPLE.SampleDate"
                            SQL2 = "SELECT PLTCHEMANALYSIS.* FROM (PLTCHEMANALYSIS INNER JOIN PLTCHEMSAMPLE ON (PLTCHEMANALYSIS.GUID_PLTCHEMSAMPLE = PLTCHEMSAMPLE.GUID)) WHERE PLTCHEMSAMPLE.GUID_DRWPLANT = '{" + Row("PlantGuid").ToString + "}' AND PLTCHEMSAMPLE." + SQLDATE + " AND PLTCHEMSAMPLE.PURPOSE IN (" + DAY + ") AND PLTCHEMSAMPLE.MeasuringStationId IS NULL ORDER BY PLTCHEMSAMPLE.SampleDate"
                        Case 2 'Afløb
                            SQL = "SELECT PLTCHEMSAMPLE.* FROM PLTCHEMSAMPLE WHERE PLTCHEMSAMPLE.GUID_DRWPLANT = '{" + Row("PlantGuid").ToString + "}' AND PLTCHEMSAMPLE." + SQLDATE + " AND PLTCHEMSAMPLE.PURPOSE IN (" + DRI + ") AND PLTCHEMSAMPLE.GUID_MEASURINGSTATION IS NULL ORDER BY PLTCHEMSAMPLE.SampleDate"
                            SQL2 = "SELECT PLTCHEMANALYSIS.* FROM (PLTCHEMANALYSIS INNER JOIN PLTCHEMSAMPLE ON (PLTCHEMANALYSIS.GUID_PLTCHEMSAMPLE = PLTCHEMSAMPLE.GUID)) WHERE PLTCHEMSAMPLE.GUID_DRWPLANT = '{" + Row("PlantGuid").ToString + "}' AND PLTCHEMSAMPLE." + SQLDATE + " AND PLTCHEMSAMPLE.PURPOSE IN (" + DRI + ") AND PLTCHEMSAMPLE.MeasuringStationId IS NULL ORDER BY PLTCHEMSAMPLE.SampleDate"
                        Case 3 'Recipientanalyse
                            SQL = "SELECT PLTCHEMSAMPLE.* FROM PLTCHEMSAMPLE WHERE PLTCHEMSAMPLE.GUID_DRWPLANT = '{" + Row("PlantGuid").ToString + "}' AND PLTCHEMSAMPLE." + SQLDATE + " AND PLTCHEMSAMPLE.PURPOSE IN (" + RIO + ") AND PLTCHEMSAMPLE.GUID_MEASURINGSTATION IS NULL ORDER BY PLTCHEMSAMPLE.SampleDate"
                            SQL2 = "SELECT PLTCHEMANALYSIS.* FROM (PLTCHEMANALYSIS INNER JOIN PLTCHEMSAMPLE ON (PLTCHEMANALYSIS.GUID_PLTCHEMSAMPLE = PLTCHEMSAMPLE.GUID)) WHERE PLTCHEMSAMPLE.GUID_DRWPLANT = '{" + Row("PlantGuid").ToString + "}' AND PLTCHEMSAMPLE." + SQLDATE + " AND PLTCHEMSAMPLE.PURPOSE IN (" + RIO + ") AND PLTCHEMSAMPLE.MeasuringStationId IS NULL ORDER BY PLTCHEMSAMPLE.SampleDate"
                        Case 10 'Overvågning
                            SQL = "SELECT PLTCHEMSAMPLE.* FROM PLTCHEMSAMPLE WHERE PLTCHEMSAMPLE.GUID_DRWPLANT = '{" + Row("PlantGuid").ToString + "}' AND PLTCHEMSAMPLE." + SQLDATE + " AND PLTCHEMSAMPLE.PURPOSE IN (" + OVW + ") AND PLTCHEMSAMPLE.GUID_MEASURINGSTATION IS NULL ORDER BY PLTCHEMSAMPLE.SampleDate"
                            SQL2 = "SELECT PLTCHEMANALYSIS.* FROM (PLTCHEMANALYSIS INNER JOIN PLTCHEMSAMPLE ON (PLTCHEMANALYSIS.GUID_PLTCHEMSAMPLE = PLTCHEMSAMPLE.GUID)) WHERE PLTCHEMSAMPLE.GUID_DRWPLANT = '{" + Row("PlantGuid").ToString + "}' AND PLTCHEMSAMPLE." + SQLDATE + " AND PLTCHEMSAMPLE.PURPOSE IN (" + OVW + ") AND PLTCHEMSAMPLE.MeasuringStationId IS NULL ORDER BY PLTCHEMSAMPLE.SampleDate"

                        Case Is > 100 'Overliggende
                            SQL = "SELECT PLTCHEMSAMPLE.* FROM PLTCHEMSAMPLE WHERE PLTCHEMSAMPLE.GUID_DRWPLANT = '{" + Row("PlantGuid").ToString + "}' AND PLTCHEMSAMPLE." + SQLDATE + " AND PLTCHEMSAMPLE.GUID_MEASURINGSTATION IS NOT NULL ORDER BY PLTCHEMSAMPLE.SampleDate"
                            SQL2 = "SELECT PLTCHEMANALYSIS.* FROM (PLTCHEMANALYSIS INNER JOIN PLTCHEMSAMPLE ON (PLTCHEMANALYSIS.GUID_PLTCHEMSAMPLE = PLTCHEMSAMPLE.GUID)) WHERE PLTCHEMSAMPLE.GUID_DRWPLANT = '{" + Row("PlantGuid").ToString + "}' AND PLTCHEMSAMPLE." + SQLDATE + " AND PLTCHEMSAMPLE.MeasuringStationId IS NOT NULL ORDER BY PLTCHEMSAMPLE.SampleDate"
                    End Select

                    ' This inner Try limits a failure to the current planning line: the error is
                    ' shown and the loop carries on with the next row.
                    Try
                        SampleDS = New DataSet
                        ' ErrMessage is tested after each dbTable call. A non-empty value is
                        ' shown, and the rest of this row's samples are skipped.
                        ChemicalSampleTAB = (New dbTable(JConnectData, SQL, "PLTCHEMSAMPLE", False, False, ErrMessage, Nothing)).DataTable

                        If ErrMessage <> "" Then
                            MsgBox(ErrMessage)
                        ElseIf ChemicalSampleTAB.Rows.Count > 0 Then
                            ' The analysis query runs only when at least one sample was found. It
                            ' repeats the sample filter through the join so that it returns
                            ' analyses for the same samples only.
                            ChemicalAnalysisTAB = (New dbTable(JConnectData, SQL2, "PLTCHEMANALYSIS", False, False, ErrMessage, Nothing)).DataTable

                            If ErrMessage <> "" Then
                                MsgBox(ErrMessage)
                            Else
                                SampleDS.Tables.Add(ChemicalSampleTAB)
                                SampleDS.Tables.Add(ChemicalAnalysisTAB)
                                ' The relation links samples to analyses on the SampleId column so
                                ' that GetChildRows can find each sample's analyses. Passing False
                                ' means no unique or foreign-key constraints are created, so an
                                ' analysis without a matching sample does not raise an error.
                                SampleDS.Relations.Add("PLTCHEMANALYSIS", ChemicalSampleTAB.Columns("SampleId"), ChemicalAnalysisTAB.Columns("SampleId"), False)

                                For Each ChemicalSample_Row In ChemicalSampleTAB.Rows
                                    Debug.WriteLine(Title + ": " + Format(ChemicalSample_Row("SampleDate"), "yyyyMMdd"))

                                    ' The Jupiter row Guid, not the SampleId column, becomes the
                                    ' sample key in APSTab. Rows.Find needs APSTab to have a
                                    ' single-column primary key for this lookup to work.
                                    PLTCHEMSAMPLE_ID = GuidParse(ChemicalSample_Row("Guid"))

                                    ' If the sample already exists in APSTab, that row is reused,
                                    ' so loading again refreshes it instead of adding a duplicate.
                                    ' PlanningId and SampleId are set only when the row is first
                                    ' created.
                                    PS_Row = APSTab.Rows.Find(PLTCHEMSAMPLE_ID)
                                    If IsNothing(PS_Row) Then
                                        PS_Row = APSTab.NewRow
                                        PS_Row("PlanningId") = Row("PlanningId")
                                        PS_Row("SampleId") = PLTCHEMSAMPLE_ID
                                        APSTab.Rows.Add(PS_Row)
                                    End If
                                    ' These fields are overwritten on every load, for new and
                                    ' existing sample rows alike.
                                    PS_Row("MediumId") = Row("MediumId")
                                    PS_Row("SampleDate") = ChemicalSample_Row("SampleDate")
                                    PS_Row("JupiterId") = ChemicalSample_Row("SampleId")
                                    PS_Row("LaboratoryId") = ChemicalSample_Row("Laboratory")
                                    PS_Row("ExtentId") = ChemicalSample_Row("Extent")
                                    PS_Row("PurposeId") = ChemicalSample_Row("Purpose")

                                    ' GetChildRows uses the relation added above to return only
                                    ' the analyses whose SampleId equals this sample's SampleId.
                                    PLTCHEMANALYSIS_Rows = ChemicalSample_Row.GetChildRows("PLTCHEMANALYSIS")

                                    For i = 0 To PLTCHEMANALYSIS_Rows.Length - 1
                                        ConPLTCHEMANALYSIS_Row = PLTCHEMANALYSIS_Rows(i)

                                        PLTCHEMANALYSIS_ID = GuidParse(ConPLTCHEMANALYSIS_Row("Guid"))

                                        ' Analyses are upserted the same way as samples, keyed by
                                        ' the analysis Guid, which APSATab.Rows.Find needs as its
                                        ' primary key.
                                        PA_Row = APSATab.Rows.Find(PLTCHEMANALYSIS_ID)
                                        If IsNothing(PA_Row) Then
                                            PA_Row = APSATab.NewRow
                                            PA_Row("SampleId") = PLTCHEMSAMPLE_ID
                                            PA_Row("AnalysisId") = PLTCHEMANALYSIS_ID
                                            APSATab.Rows.Add(PA_Row)
                                        End If

                                        ' Jupiter analysis columns are mapped to planning columns:
                                        ' COMPOUNDNO to ParameterId, METHOD to MethodId, SORTNO to
                                        ' Sequence, and AMOUNT to Value. The borehole branch reads
                                        ' the method from ANALYSISMETHOD instead.
                                        PA_Row("ParameterId") = ConPLTCHEMANALYSIS_Row("COMPOUNDNO")
                                        PA_Row("MethodId") = ConPLTCHEMANALYSIS_Row("METHOD")
                                        PA_Row("Sequence") = ConPLTCHEMANALYSIS_Row("SORTNO")
                                        PA_Row("Attribute") = ConPLTCHEMANALYSIS_Row("ATTRIBUTE")
                                        PA_Row("Value") = ConPLTCHEMANALYSIS_Row("AMOUNT")
                                        PA_Row("DetectionLimit") = ConPLTCHEMANALYSIS_Row("DETECTIONLIMIT")
                                        PA_Row("Uncertainty") = ConPLTCHEMANALYSIS_Row("ABSOLUTEEXPMEASUNCERTAINTY")
                                        PA_Row("UncertaintyPct") = ConPLTCHEMANALYSIS_Row("RELATIVEEXPMEASUNCERTAINTY")
                                        PA_Row("UnitId") = ConPLTCHEMANALYSIS_Row("UNIT")
                                        PA_Row("Remark") = ConPLTCHEMANALYSIS_Row("REMARK")
                                    Next

                                    ' The sample-level Look, Odeur, Colour and Taste fields are
                                    ' stored as extra analysis rows. They get ParameterId 1, 2, 3
                                    ' and 4 with Sequence 500, 501, 502 and 504. For example, a
                                    ' sample whose Look is "clear" gets, or updates, one row with
                                    ' ParameterId 1, Sequence 500 and Value "clear".
                                    If Not IsDBNull(ChemicalSample_Row("Look")) Then
                                        ' Select finds an existing row for this sample and
                                        ' parameter and reuses it. Only when none exists is a row
                                        ' added with a fresh Guid, so repeated loads do not stack
                                        ' copies.
                                        PLTCHEMANALYSIS_Rows = APSATab.Select("SampleId = '" + PLTCHEMSAMPLE_ID.ToString + "' AND ParameterId = 1")
                                        If PLTCHEMANALYSIS_Rows.Length = 0 Then
                                            PA_Row = APSATab.NewRow
                                            PA_Row("SampleId") = PLTCHEMSAMPLE_ID
                                            PA_Row("AnalysisId") = System.Guid.NewGuid
                                            APSATab.Rows.Add(PA_Row)
                                        Else
                                            PA_Row = PLTCHEMANALYSIS_Rows(0)
                                        End If
                                        PA_Row("ParameterId") = 1
                                        PA_Row("Sequence") = 500
                                        PA_Row("Value") = ChemicalSample_Row("Look")
                                    End If

                                    If Not IsDBNull(ChemicalSample_Row("Odeur")) Then
                                        ' This follows the same find-or-add pattern for the Odeur
                                        ' field, stored under ParameterId 2.
                                        PLTCHEMANALYSIS_Rows = APSATab.Select("SampleId = '" + PLTCHEMSAMPLE_ID.ToString + "' AND ParameterId = 2")
                                        If PLTCHEMANALYSIS_Rows.Length = 0 Then
                                            PA_Row = APSATab.NewRow
                                            PA_Row("SampleId") = PLTCHEMSAMPLE_ID
                                            PA_Row("AnalysisId") = System.Guid.NewGuid
                                            APSATab.Rows.Add(PA_Row)
                                        Else
                                            PA_Row = PLTCHEMANALYSIS_Rows(0)
                                        End If
                                        PA_Row("ParameterId") = 2
                                        PA_Row("Sequence") = 501
                                        PA_Row("Value") = ChemicalSample_Row("Odeur")
                                    End If

                                    If Not IsDBNull(ChemicalSample_Row("Colour")) Then
                                        ' This follows the same find-or-add pattern for the Colour
                                        ' field, stored under ParameterId 3.
                                        PLTCHEMANALYSIS_Rows = APSATab.Select("SampleId = '" + PLTCHEMSAMPLE_ID.ToString + "' AND ParameterId = 3")
                                        If PLTCHEMANALYSIS_Rows.Length = 0 Then
                                            PA_Row = APSATab.NewRow
                                            PA_Row("SampleId") = PLTCHEMSAMPLE_ID
                                            PA_Row("AnalysisId") = System.Guid.NewGuid
                                            APSATab.Rows.Add(PA_Row)
                                        Else
                                            PA_Row = PLTCHEMANALYSIS_Rows(0)
                                        End If
                                        PA_Row("ParameterId") = 3
                                        PA_Row("Sequence") = 502
                                        PA_Row("Value") = ChemicalSample_Row("Colour")
                                    End If

                                    If Not IsDBNull(ChemicalSample_Row("Taste")) Then
                                        ' This follows the same find-or-add pattern for the Taste
                                        ' field, stored under ParameterId 4.
                                        PLTCHEMANALYSIS_Rows = APSATab.Select("SampleId = '" + PLTCHEMSAMPLE_ID.ToString + "' AND ParameterId = 4")
                                        If PLTCHEMANALYSIS_Rows.Length = 0 Then
                                            PA_Row = APSATab.NewRow
                                            PA_Row("SampleId") = PLTCHEMSAMPLE_ID
                                            PA_Row("AnalysisId") = System.Guid.NewGuid
                                            APSATab.Rows.Add(PA_Row)
                                        Else
                                            PA_Row = PLTCHEMANALYSIS_Rows(0)
                                        End If
                                        PA_Row("ParameterId") = 4
                                        PA_Row("Sequence") = 504
                                        PA_Row("Value") = ChemicalSample_Row("Taste")
                                    End If

                                    ' UpdateLimits runs once for each sample, after all of that
                                    ' sample's analyses and sensory rows are in APSATab. It
                                    ' receives both the planning line and the sample row.
                                    UpdateLimits(Row, PS_Row)
                                Next
                            End If
                        End If
                    Catch ex As Exception
                        ' The error for this planning line is shown, and the loop continues with
                        ' the next row.
                        MsgBox(ex.ToString())
                    End Try
                ElseIf Not IsDBNull(Row("PlantId")) AndAlso Not IsDBNull(Row("BoreholeNo")) AndAlso IsDBNull(Row("MeasuringStationId")) Then
                    Try
                        SampleDS = New DataSet
                        ' The borehole is matched by GUID_BOREHOLE against this row's PlanningId
                        ' rather than PlantGuid. There is no purpose filter here, only the date
                        ' window.
                        ChemicalSampleTAB = (New dbTable(JConnectData, "SELECT GRWCHEMSAMPLE.* FROM GRWCHEMSAMPLE WHERE GRWCHEMSAMPLE.GUID_BOREHOLE = '{" + Row("PlanningId").ToString + "}' AND GRWCHEMSAMPLE." + SQLDATE + " ORDER BY GRWCHEMSAMPLE.SampleDate", "GRWCHEMSAMPLE", False, False, ErrMessage, Nothing)).DataTable
                        If ErrMessage <> "" Then
                            MsgBox(ErrMessage)
                        ElseIf ChemicalSampleTAB.Rows.Count > 0 Then
                            ' As in the plant branch, analyses are fetched only when samples
                            ' exist, through a join that repeats the sample filter.
                            ChemicalAnalysisTAB = (New dbTable(JConnectData, "SELECT GRWCHEMANALYSIS.* FROM (GRWCHEMANALYSIS INNER JOIN GRWCHEMSAMPLE ON (GRWCHEMANALYSIS.GUID_GRWCHEMSAMPLE = GRWCHEMSAMPLE.GUID)) WHERE GRWCHEMSAMPLE.GUID_BOREHOLE = '{" + Row("PlanningId").ToString + "}' AND GRWCHEMSAMPLE." + SQLDATE + " ORDER BY GRWCHEMSAMPLE.SampleDate", "GRWCHEMANALYSIS", False, False, ErrMessage, Nothing)).DataTable
                            If ErrMessage <> "" Then
                                MsgBox(ErrMessage)
                            Else
                                SampleDS.Tables.Add(ChemicalSampleTAB)
                                SampleDS.Tables.Add(ChemicalAnalysisTAB)
                                ' This relation works like the plant one, on SampleId and without
                                ' constraints, and is named GRWCHEMANALYSIS so that GetChildRows
                                ' below can use it.
                                SampleDS.Relations.Add("GRWCHEMANALYSIS", ChemicalSampleTAB.Columns("SampleId"), ChemicalAnalysisTAB.Columns("SampleId"), False)

                                For Each ChemicalSample_Row In ChemicalSampleTAB.Rows
                                    ' The groundwater sample Guid is the APSTab key, just as in
                                    ' the plant branch.
                                    GRWCHEMSAMPLE_ID = GuidParse(ChemicalSample_Row("Guid"))
                                    PS_Row = APSTab.Rows.Find(GRWCHEMSAMPLE_ID)
                                    ' Unlike the plant branch, a sample already present in APSTab
                                    ' is left unchanged. Its fields, analyses and limits are
                                    ' written only when the sample is new. This branch also copies
                                    ' Cause into CauseId.
                                    If IsNothing(PS_Row) Then
                                        PS_Row = APSTab.NewRow
                                        PS_Row("PlanningId") = Row("PlanningId")
                                        PS_Row("SampleId") = GRWCHEMSAMPLE_ID
                                        PS_Row("MediumId") = Row("MediumId")
                                        PS_Row("SampleDate") = ChemicalSample_Row("SampleDate")
                                        PS_Row("JupiterId") = ChemicalSample_Row("SampleId")
                                        PS_Row("LaboratoryId") = ChemicalSample_Row("Laboratory")
                                        PS_Row("CauseId") = ChemicalSample_Row("Cause")
                                        PS_Row("ExtentId") = ChemicalSample_Row("Extent")
                                        PS_Row("PurposeId") = ChemicalSample_Row("Purpose")
                                        APSTab.Rows.Add(PS_Row)

                                        ' Every child analysis is added as a new APSATab row, with
                                        ' no Find. This happens only when the sample itself was
                                        ' just added. No Look, Odeur, Colour or Taste rows are
                                        ' created for groundwater samples.
                                        For Each ChemicalAnalysis_Row In ChemicalSample_Row.GetChildRows("GRWCHEMANALYSIS")
                                            PA_Row = APSATab.NewRow
                                            PA_Row("SampleId") = GRWCHEMSAMPLE_ID
                                            PA_Row("AnalysisId") = GuidParse(ChemicalAnalysis_Row("Guid"))
                                            PA_Row("ParameterId") = ChemicalAnalysis_Row("COMPOUNDNO")
                                            PA_Row("MethodId") = ChemicalAnalysis_Row("ANALYSISMETHOD")
                                            PA_Row("Sequence") = ChemicalAnalysis_Row("SORTNO")
                                            PA_Row("Attribute") = ChemicalAnalysis_Row("ATTRIBUTE")
                                            PA_Row("Value") = ChemicalAnalysis_Row("AMOUNT")
                                            PA_Row("DetectionLimit") = ChemicalAnalysis_Row("DETECTIONLIMIT")
                                            PA_Row("Uncertainty") = ChemicalAnalysis_Row("ABSOLUTEEXPMEASUNCERTAINTY")
                                            PA_Row("UncertaintyPct") = ChemicalAnalysis_Row("RELATIVEEXPMEASUNCERTAINTY")
                                            PA_Row("UnitId") = ChemicalAnalysis_Row("UNIT")
                                            PA_Row("Remark") = ChemicalAnalysis_Row("REMARK")
                                            APSATab.Rows.Add(PA_Row)
                                        Next

                                        ' Limits are updated only for newly added groundwater
                                        ' samples, after their analyses have been added.
                                        UpdateLimits(Row, PS_Row)
                                    End If
                                Next
                            End If
                        End If
                    Catch ex As Exception
                        ' A failure while reading one borehole is shown, and the loop moves on to
                        ' the next planning line.
                        MsgBox(ex.ToString())
                    End Try
                End If
            Next

            ' The progress display is closed whether the loop finished or was aborted.
            GlobalSettings.cFormMain.ProgressEnd()
            GlobalSettings.cFormMain.Msg.Text = "Saving DataSet"
            Application.DoEvents()

            ' ADSetSave runs after the loop in every case that reaches this point, including after
            ' an abort or after rows skipped because of errors.
            ADSetSave()

            ' Clearing the status text and calling DoEvents resets the main form's message once
            ' the save has returned.
            GlobalSettings.cFormMain.Msg.Text = ""
            Application.DoEvents()
        Catch ex As Exception
            ' Any exception from loading, preparing the clauses or saving ends the method here
            ' with a message box and is not passed to the caller.
            MsgBox(ex.ToString())
        End Try
    End Sub



End Class
