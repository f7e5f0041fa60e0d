' Creates, by table name, a DataTable for one database table and registers it in the shared
' DataSet DSet, so other code can bind to it or fill it later. LoadEmpty returns at once if DSet
' already holds a table under that name. Otherwise it runs the matching branch of a long If/ElseIf
' chain. Each branch builds a dbTable over ConnectData with a SELECT of all columns filtered to
' the empty Guid, keeps the dbTable and its DataTable in paired class fields, and adds the
' DataTable to DSet when it is not Nothing. Option Compare Text on this line makes every TableName
' comparison in the file ignore case.
Option Compare Text

Imports DBUtilities
Imports Utilities
Imports LogUtilities
Imports System.Data
Imports System.ServiceModel
Imports System.IdentityModel.Selectors

Partial Public Class JupiterDataSet

#Region " DB Table instance & DataTable instance Settings"
    ''' <summary>
    ''' Once a call has added a table under a given name, later calls with that name stop at the
    ''' guard without querying again. If a call adds nothing because the DataTable was Nothing, a
    ''' later call tries again. A name outside the chain leaves DSet and every field untouched. The
    ''' Sub returns no value, so callers must look in DSet.Tables or the matching DataTab field to
    ''' learn whether a table arrived.
    ''' </summary>
    Public Sub LoadEmpty(ByVal TableName As String)
        ' Starts empty and is handed to whichever dbTable constructor runs, so the "<> """ tests
        ' below show a box only when text ended up in it. One variable is enough because at most
        ' one branch runs per call.
        Dim ErrorMessage As String = ""
        ' Everything sits inside this Try, including the early exit, so the Finally block below
        ' runs on every path out of the method.
        Try
            ' When DSet already has a table named TableName, the call ends here. No query runs and
            ' none of the paired fields are overwritten. Without this check a repeat call would
            ' replace the fields and then ask DSet to add a second table for the same name.
            If DSet.Tables.Contains(TableName) Then
                ' Exit Sub inside a Try still passes through Finally, so ParentForm receives
                ' "Finished ..." even when nothing was loaded.
                Exit Sub
            End If
            ' Under Option Compare Text this test ignores case, so "locality", "LOCALITY" and
            ' "Locality" all land here, and the same holds for every ElseIf below. A name that
            ' matches no branch leaves the chain with no query, no message box and no change to
            ' DSet.
            If TableName = "Locality" Then
                ' The SQL is joined from three pieces: "SELECT Locality.* FROM Locality WHERE GUID
                ' = '{", the text of Guid.Empty, and "}'". The result is a brace-wrapped GUID
                ' literal, and the query relies on Locality having a GUID column. Every branch
                ' passes the same trailing arguments, True, 0, False and Nothing, so any change to
                ' how tables are opened has to be repeated in each branch.
                LocalityDataTable = New dbTable(ConnectData, "SELECT Locality.* FROM Locality WHERE GUID = '{" & Guid.Empty.ToString & "}'", "Locality", True, 0, False, ErrorMessage, Nothing)
                ' Checked straight after construction, so the user sees the dbTable's error text
                ' before anything else happens. A non-empty message does not stop the branch,
                ' which still reads DataTable on the next lines.
                If ErrorMessage <> "" Then
                    ' MsgBox is modal, so the load waits here until the user dismisses the box.
                    MsgBox(ErrorMessage)
                End If
                ' The branch keeps two fields: LocalityDataTable holds the dbTable wrapper and
                ' LocalityDataTab holds the DataTable it exposes. Both are overwritten on every
                ' call that gets past the guard, replacing whatever those fields held before.
                LocalityDataTab = LocalityDataTable.DataTable
                ' When the dbTable yields no DataTable, nothing is added. DSet then still lacks a
                ' Locality table, so a later call passes the guard and runs the query again.
                If Not IsNothing(LocalityDataTab) Then
                    ' DataTableCollection.Add throws if this DataTable already belongs to another
                    ' DataSet or the name is already taken in DSet. Such an exception skips the
                    ' rest of the branch and is reported by the Catch at the end.
                    DSet.Tables.Add(LocalityDataTab)
                End If
            ElseIf TableName = "LocalityBorhole" Then
                ' Same steps as Locality. The name LocalityBorhole, spelled exactly so, appears in
                ' the branch test, in both places in the SQL and as the dbTable name argument.
                ' Renaming the table means changing all four together, along with the paired
                ' fields.
                LocalityBorholeDataTable = New dbTable(ConnectData, "SELECT LocalityBorhole.* FROM LocalityBorhole WHERE GUID = '{" & Guid.Empty.ToString & "}'", "LocalityBorhole", True, 0, False, ErrorMessage, Nothing)
                If ErrorMessage <> "" Then
                    MsgBox(ErrorMessage)
                End If
                LocalityBorholeDataTab = LocalityBorholeDataTable.DataTable
                If Not IsNothing(LocalityBorholeDataTab) Then
                    DSet.Tables.Add(LocalityBorholeDataTab)
                End If
            ElseIf TableName = "LocalityGeotechdoc" Then
                ' For "LocalityGeotechdoc" the SQL becomes SELECT LocalityGeotechdoc.* FROM
                ' LocalityGeotechdoc WHERE GUID = '{…}', with the empty Guid text inside the
                ' braces. The column list comes from the table itself through "*", so a new
                ' database column needs no change here.
                LocalityGeotechdocDataTable = New dbTable(ConnectData, "SELECT LocalityGeotechdoc.* FROM LocalityGeotechdoc WHERE GUID = '{" & Guid.Empty.ToString & "}'", "LocalityGeotechdoc", True, 0, False, ErrorMessage, Nothing)
                If ErrorMessage <> "" Then
                    MsgBox(ErrorMessage)
                End If
                LocalityGeotechdocDataTab = LocalityGeotechdocDataTable.DataTable
                If Not IsNothing(LocalityGeotechdocDataTab) Then
                    DSet.Tables.Add(LocalityGeotechdocDataTab)
                End If
            ElseIf TableName = "LocalityPlant" Then
                ' Each Locality-prefixed branch stands alone. Loading Locality does not bring in
                ' LocalityBorhole, LocalityGeotechdoc, LocalityPlant or LocalitySampleSite, so
                ' each must be requested by its own name.
                LocalityPlantDataTable = New dbTable(ConnectData, "SELECT LocalityPlant.* FROM LocalityPlant WHERE GUID = '{" & Guid.Empty.ToString & "}'", "LocalityPlant", True, 0, False, ErrorMessage, Nothing)
                If ErrorMessage <> "" Then
                    MsgBox(ErrorMessage)
                End If
                LocalityPlantDataTab = LocalityPlantDataTable.DataTable
                If Not IsNothing(LocalityPlantDataTab) Then
                    DSet.Tables.Add(LocalityPlantDataTab)
                End If
            ElseIf TableName = "LocalitySampleSite" Then
                ' LocalitySampleSite and the SampleSite branch further down use different names
                ' and different field pairs, so loading one does not load or change the other.
                LocalitySampleSiteDataTable = New dbTable(ConnectData, "SELECT LocalitySampleSite.* FROM LocalitySampleSite WHERE GUID = '{" & Guid.Empty.ToString & "}'", "LocalitySampleSite", True, 0, False, ErrorMessage, Nothing)
                If ErrorMessage <> "" Then
                    MsgBox(ErrorMessage)
                End If
                LocalitySampleSiteDataTab = LocalitySampleSiteDataTable.DataTable
                If Not IsNothing(LocalitySampleSiteDataTab) Then
                    DSet.Tables.Add(LocalitySampleSiteDataTab)
                End If
            ElseIf TableName = "Borehole" Then
                ' Branch order does not affect which branch runs, because every label in the chain
                ' differs from the others even when case is ignored. The match is on the whole
                ' string, so "Borehole " with a trailing space or "Boreholes" matches nothing.
                BoreholeDataTable = New dbTable(ConnectData, "SELECT Borehole.* FROM Borehole WHERE GUID = '{" & Guid.Empty.ToString & "}'", "Borehole", True, 0, False, ErrorMessage, Nothing)
                If ErrorMessage <> "" Then
                    MsgBox(ErrorMessage)
                End If
                BoreholeDataTab = BoreholeDataTable.DataTable
                If Not IsNothing(BoreholeDataTab) Then
                    DSet.Tables.Add(BoreholeDataTab)
                End If
            ElseIf TableName = "BorhRema" Then
                ' Every branch follows one naming pattern: the table name plus "DataTable" holds
                ' the dbTable, and the table name plus "DataTab" holds the DataTable. Adding a
                ' table therefore means adding both fields in the class as well as a branch here.
                BorhRemaDataTable = New dbTable(ConnectData, "SELECT BorhRema.* FROM BorhRema WHERE GUID = '{" & Guid.Empty.ToString & "}'", "BorhRema", True, 0, False, ErrorMessage, Nothing)
                If ErrorMessage <> "" Then
                    MsgBox(ErrorMessage)
                End If
                BorhRemaDataTab = BorhRemaDataTable.DataTable
                If Not IsNothing(BorhRemaDataTab) Then
                    ' The object added to DSet is the same instance held in BorhRemaDataTab, so a
                    ' change made through either reference shows in the other.
                    DSet.Tables.Add(BorhRemaDataTab)
                End If
            ElseIf TableName = "BoreDoc" Then
                ' If the dbTable reports an error but still returns a DataTable, that DataTable is
                ' added anyway. DSet can therefore hold a BoreDoc table even after an error box
                ' was shown.
                BoreDocDataTable = New dbTable(ConnectData, "SELECT BoreDoc.* FROM BoreDoc WHERE GUID = '{" & Guid.Empty.ToString & "}'", "BoreDoc", True, 0, False, ErrorMessage, Nothing)
                If ErrorMessage <> "" Then
                    MsgBox(ErrorMessage)
                End If
                BoreDocDataTab = BoreDocDataTable.DataTable
                If Not IsNothing(BoreDocDataTab) Then
                    ' After Add, the DataTable's DataSet property points at DSet. The same
                    ' instance cannot be added to another DataSet until it is removed from this
                    ' one.
                    DSet.Tables.Add(BoreDocDataTab)
                End If
            ElseIf TableName = "DrilMeth" Then
                ' Trace: LoadEmpty("drilmeth") on a DSet without this table fails the guard and
                ' reaches this branch, since case is ignored. The query runs, DrilMethDataTable
                ' and DrilMethDataTab are set, the DataTable goes into DSet, and Finally sends
                ' "Finished ...". A second call with the same name then stops at the guard, as
                ' long as DSet holds a table under that name.
                DrilMethDataTable = New dbTable(ConnectData, "SELECT DrilMeth.* FROM DrilMeth WHERE GUID = '{" & Guid.Empty.ToString & "}'", "DrilMeth", True, 0, False, ErrorMessage, Nothing)
                If ErrorMessage <> "" Then
                    MsgBox(ErrorMessage)
                End If
                DrilMethDataTab = DrilMethDataTable.DataTable
                If Not IsNothing(DrilMethDataTab) Then
                    DSet.Tables.Add(DrilMethDataTab)
                End If
            ElseIf TableName = "BorhDiam" Then
                BorhDiamDataTable = New dbTable(ConnectData, "SELECT BorhDiam.* FROM BorhDiam WHERE GUID = '{" & Guid.Empty.ToString & "}'", "BorhDiam", True, 0, False, ErrorMessage, Nothing)
                If ErrorMessage <> "" Then
                    MsgBox(ErrorMessage)
                End If
                BorhDiamDataTab = BorhDiamDataTable.DataTable
                If Not IsNothing(BorhDiamDataTab) Then
                    DSet.Tables.Add(BorhDiamDataTab)
                End If
            ElseIf TableName = "Casing" Then
                ' Every branch opens its dbTable on the shared ConnectData. Tables already in DSet
                ' keep whatever they were loaded with and are not refreshed when ConnectData
                ' changes, because the guard returns before any query.
                CasingDataTable = New dbTable(ConnectData, "SELECT Casing.* FROM Casing WHERE GUID = '{" & Guid.Empty.ToString & "}'", "Casing", True, 0, False, ErrorMessage, Nothing)
                If ErrorMessage <> "" Then
                    MsgBox(ErrorMessage)
                End If
                CasingDataTab = CasingDataTable.DataTable
                If Not IsNothing(CasingDataTab) Then
                    DSet.Tables.Add(CasingDataTab)
                End If
            ElseIf TableName = "LithSamp" Then
                ' The literal LithSamp appears in "LithSamp.*", after FROM and as the dbTable name
                ' argument. Keeping the three identical keeps the query, the dbTable and the
                ' branch label describing the same table.
                LithSampDataTable = New dbTable(ConnectData, "SELECT LithSamp.* FROM LithSamp WHERE GUID = '{" & Guid.Empty.ToString & "}'", "LithSamp", True, 0, False, ErrorMessage, Nothing)
                If ErrorMessage <> "" Then
                    MsgBox(ErrorMessage)
                End If
                LithSampDataTab = LithSampDataTable.DataTable
                If Not IsNothing(LithSampDataTab) Then
                    DSet.Tables.Add(LithSampDataTab)
                End If
            ElseIf TableName = "LithStra" Then
                ' LithStra, ChroStra, ClimStra, DeposEnv and BioStra sit next to each other in the
                ' chain but are independent. A caller needing several of them must call LoadEmpty
                ' once per name.
                LithStraDataTable = New dbTable(ConnectData, "SELECT LithStra.* FROM LithStra WHERE GUID = '{" & Guid.Empty.ToString & "}'", "LithStra", True, 0, False, ErrorMessage, Nothing)
                If ErrorMessage <> "" Then
                    MsgBox(ErrorMessage)
                End If
                LithStraDataTab = LithStraDataTable.DataTable
                If Not IsNothing(LithStraDataTab) Then
                    DSet.Tables.Add(LithStraDataTab)
                End If
            ElseIf TableName = "ChroStra" Then
                ChroStraDataTable = New dbTable(ConnectData, "SELECT ChroStra.* FROM ChroStra WHERE GUID = '{" & Guid.Empty.ToString & "}'", "ChroStra", True, 0, False, ErrorMessage, Nothing)
                If ErrorMessage <> "" Then
                    MsgBox(ErrorMessage)
                End If
                ChroStraDataTab = ChroStraDataTable.DataTable
                If Not IsNothing(ChroStraDataTab) Then
                    DSet.Tables.Add(ChroStraDataTab)
                End If
            ElseIf TableName = "ClimStra" Then
                ClimStraDataTable = New dbTable(ConnectData, "SELECT ClimStra.* FROM ClimStra WHERE GUID = '{" & Guid.Empty.ToString & "}'", "ClimStra", True, 0, False, ErrorMessage, Nothing)
                If ErrorMessage <> "" Then
                    MsgBox(ErrorMessage)
                End If
                ClimStraDataTab = ClimStraDataTable.DataTable
                If Not IsNothing(ClimStraDataTab) Then
                    DSet.Tables.Add(ClimStraDataTab)
                End If
            ElseIf TableName = "DeposEnv" Then
                DeposEnvDataTable = New dbTable(ConnectData, "SELECT DeposEnv.* FROM DeposEnv WHERE GUID = '{" & Guid.Empty.ToString & "}'", "DeposEnv", True, 0, False, ErrorMessage, Nothing)
                If ErrorMessage <> "" Then
                    MsgBox(ErrorMessage)
                End If
                DeposEnvDataTab = DeposEnvDataTable.DataTable
                If Not IsNothing(DeposEnvDataTab) Then
                    DSet.Tables.Add(DeposEnvDataTab)
                End If
            ElseIf TableName = "BioStra" Then
                BioStraDataTable = New dbTable(ConnectData, "SELECT BioStra.* FROM BioStra WHERE GUID = '{" & Guid.Empty.ToString & "}'", "BioStra", True, 0, False, ErrorMessage, Nothing)
                If ErrorMessage <> "" Then
                    MsgBox(ErrorMessage)
                End If
                BioStraDataTab = BioStraDataTable.DataTable
                If Not IsNothing(BioStraDataTab) Then
                    DSet.Tables.Add(BioStraDataTab)
                End If
            ElseIf TableName = "Intake" Then
                ' The equality test compares whole strings, so "Intake" never selects the
                ' Intakecatchment branch, and "Intakecatchment" never selects this one.
                IntakeDataTable = New dbTable(ConnectData, "SELECT Intake.* FROM Intake WHERE GUID = '{" & Guid.Empty.ToString & "}'", "Intake", True, 0, False, ErrorMessage, Nothing)
                If ErrorMessage <> "" Then
                    MsgBox(ErrorMessage)
                End If
                IntakeDataTab = IntakeDataTable.DataTable
                If Not IsNothing(IntakeDataTab) Then
                    DSet.Tables.Add(IntakeDataTab)
                End If
            ElseIf TableName = "Screen" Then
                ScreenDataTable = New dbTable(ConnectData, "SELECT Screen.* FROM Screen WHERE GUID = '{" & Guid.Empty.ToString & "}'", "Screen", True, 0, False, ErrorMessage, Nothing)
                If ErrorMessage <> "" Then
                    MsgBox(ErrorMessage)
                End If
                ScreenDataTab = ScreenDataTable.DataTable
                If Not IsNothing(ScreenDataTab) Then
                    ' Nothing in this method removes a table from DSet. To reload Screen, a caller
                    ' must first remove it from DSet.Tables; otherwise the guard keeps returning
                    ' before this line is reached.
                    DSet.Tables.Add(ScreenDataTab)
                End If
            ElseIf TableName = "Watlevel" Then
                ' Watlevel and WatlevMP are separate branches with separate field pairs, so
                ' loading one leaves the other absent from DSet.
                WatlevelDataTable = New dbTable(ConnectData, "SELECT Watlevel.* FROM Watlevel WHERE GUID = '{" & Guid.Empty.ToString & "}'", "Watlevel", True, 0, False, ErrorMessage, Nothing)
                If ErrorMessage <> "" Then
                    MsgBox(ErrorMessage)
                End If
                WatlevelDataTab = WatlevelDataTable.DataTable
                If Not IsNothing(WatlevelDataTab) Then
                    DSet.Tables.Add(WatlevelDataTab)
                End If
            ElseIf TableName = "WatlevMP" Then
                ' The fields here are spelled WatlevmpDataTable and WatlevmpDataTab. Visual Basic
                ' identifiers ignore case, so these are the same members that other code may write
                ' as WatlevMPDataTable and WatlevMPDataTab. The SQL and the dbTable name keep the
                ' WatlevMP spelling.
                WatlevmpDataTable = New dbTable(ConnectData, "SELECT WatlevMP.* FROM WatlevMP WHERE GUID = '{" & Guid.Empty.ToString & "}'", "WatlevMP", True, 0, False, ErrorMessage, Nothing)
                If ErrorMessage <> "" Then
                    MsgBox(ErrorMessage)
                End If
                WatlevmpDataTab = WatlevmpDataTable.DataTable
                If Not IsNothing(WatlevmpDataTab) Then
                    DSet.Tables.Add(WatlevmpDataTab)
                End If
            ElseIf TableName = "Pumping" Then
                ' If the constructor throws instead of filling ErrorMessage, PumpingDataTable and
                ' PumpingDataTab keep their previous values, because neither assignment completes.
                ' Control then jumps to the Catch.
                PumpingDataTable = New dbTable(ConnectData, "SELECT Pumping.* FROM Pumping WHERE GUID = '{" & Guid.Empty.ToString & "}'", "Pumping", True, 0, False, ErrorMessage, Nothing)
                If ErrorMessage <> "" Then
                    MsgBox(ErrorMessage)
                End If
                PumpingDataTab = PumpingDataTable.DataTable
                If Not IsNothing(PumpingDataTab) Then
                    DSet.Tables.Add(PumpingDataTab)
                End If
            ElseIf TableName = "Discharg" Then
                DischargDataTable = New dbTable(ConnectData, "SELECT Discharg.* FROM Discharg WHERE GUID = '{" & Guid.Empty.ToString & "}'", "Discharg", True, 0, False, ErrorMessage, Nothing)
                If ErrorMessage <> "" Then
                    MsgBox(ErrorMessage)
                End If
                DischargDataTab = DischargDataTable.DataTable
                If Not IsNothing(DischargDataTab) Then
                    DSet.Tables.Add(DischargDataTab)
                End If
            ElseIf TableName = "Intakecatchment" Then
                IntakecatchmentDataTable = New dbTable(ConnectData, "SELECT Intakecatchment.* FROM Intakecatchment WHERE GUID = '{" & Guid.Empty.ToString & "}'", "Intakecatchment", True, 0, False, ErrorMessage, Nothing)
                If ErrorMessage <> "" Then
                    MsgBox(ErrorMessage)
                End If
                IntakecatchmentDataTab = IntakecatchmentDataTable.DataTable
                If Not IsNothing(IntakecatchmentDataTab) Then
                    DSet.Tables.Add(IntakecatchmentDataTab)
                End If
            ElseIf TableName = "Outtake" Then
                OuttakeDataTable = New dbTable(ConnectData, "SELECT Outtake.* FROM Outtake WHERE GUID = '{" & Guid.Empty.ToString & "}'", "Outtake", True, 0, False, ErrorMessage, Nothing)
                If ErrorMessage <> "" Then
                    MsgBox(ErrorMessage)
                End If
                OuttakeDataTab = OuttakeDataTable.DataTable
                If Not IsNothing(OuttakeDataTab) Then
                    DSet.Tables.Add(OuttakeDataTab)
                End If
            ElseIf TableName = "BoreCatchCond" Then
                BoreCatchCondDataTable = New dbTable(ConnectData, "SELECT BoreCatchCond.* FROM BoreCatchCond WHERE GUID = '{" & Guid.Empty.ToString & "}'", "BoreCatchCond", True, 0, False, ErrorMessage, Nothing)
                If ErrorMessage <> "" Then
                    MsgBox(ErrorMessage)
                End If
                BoreCatchCondDataTab = BoreCatchCondDataTable.DataTable
                If Not IsNothing(BoreCatchCondDataTab) Then
                    DSet.Tables.Add(BoreCatchCondDataTab)
                End If
            ElseIf TableName = "Gravpack" Then
                ' Gravpack and Grout are separate tables. Requesting one adds exactly one
                ' DataTable to DSet, never both.
                GravpackDataTable = New dbTable(ConnectData, "SELECT Gravpack.* FROM Gravpack WHERE GUID = '{" & Guid.Empty.ToString & "}'", "Gravpack", True, 0, False, ErrorMessage, Nothing)
                If ErrorMessage <> "" Then
                    MsgBox(ErrorMessage)
                End If
                GravpackDataTab = GravpackDataTable.DataTable
                If Not IsNothing(GravpackDataTab) Then
                    DSet.Tables.Add(GravpackDataTab)
                End If
            ElseIf TableName = "Grout" Then
                GroutDataTable = New dbTable(ConnectData, "SELECT Grout.* FROM Grout WHERE GUID = '{" & Guid.Empty.ToString & "}'", "Grout", True, 0, False, ErrorMessage, Nothing)
                If ErrorMessage <> "" Then
                    MsgBox(ErrorMessage)
                End If
                GroutDataTab = GroutDataTable.DataTable
                If Not IsNothing(GroutDataTab) Then
                    DSet.Tables.Add(GroutDataTab)
                End If
            ElseIf TableName = "GrwChemSample" Then
                GrwChemSampleDataTable = New dbTable(ConnectData, "SELECT GrwChemSample.* FROM GrwChemSample WHERE GUID = '{" & Guid.Empty.ToString & "}'", "GrwChemSample", True, 0, False, ErrorMessage, Nothing)
                If ErrorMessage <> "" Then
                    MsgBox(ErrorMessage)
                End If
                GrwChemSampleDataTab = GrwChemSampleDataTable.DataTable
                If Not IsNothing(GrwChemSampleDataTab) Then
                    DSet.Tables.Add(GrwChemSampleDataTab)
                End If
            ElseIf TableName = "GrwSampleRemark" Then
                ' The remark table for GrwChemSample is named GrwSampleRemark, not
                ' GrwChemSampleRemark. Only that exact spelling, in any case, selects this branch.
                GrwSampleRemarkDataTable = New dbTable(ConnectData, "SELECT GrwSampleRemark.* FROM GrwSampleRemark WHERE GUID = '{" & Guid.Empty.ToString & "}'", "GrwSampleRemark", True, 0, False, ErrorMessage, Nothing)
                If ErrorMessage <> "" Then
                    MsgBox(ErrorMessage)
                End If
                GrwSampleRemarkDataTab = GrwSampleRemarkDataTable.DataTable
                If Not IsNothing(GrwSampleRemarkDataTab) Then
                    DSet.Tables.Add(GrwSampleRemarkDataTab)
                End If
            ElseIf TableName = "GrwChemAnalysis" Then
                GrwChemAnalysisDataTable = New dbTable(ConnectData, "SELECT GrwChemAnalysis.* FROM GrwChemAnalysis WHERE GUID = '{" & Guid.Empty.ToString & "}'", "GrwChemAnalysis", True, 0, False, ErrorMessage, Nothing)
                If ErrorMessage <> "" Then
                    MsgBox(ErrorMessage)
                End If
                GrwChemAnalysisDataTab = GrwChemAnalysisDataTable.DataTable
                If Not IsNothing(GrwChemAnalysisDataTab) Then
                    DSet.Tables.Add(GrwChemAnalysisDataTab)
                End If
            ElseIf TableName = "GrwAirSample" Then
                ' The Grw-prefixed air tables come as a sample, a remark and an analysis table,
                ' each with its own branch. A caller wanting all three makes three calls, in any
                ' order.
                GrwAirSampleDataTable = New dbTable(ConnectData, "SELECT GrwAirSample.* FROM GrwAirSample WHERE GUID = '{" & Guid.Empty.ToString & "}'", "GrwAirSample", True, 0, False, ErrorMessage, Nothing)
                If ErrorMessage <> "" Then
                    MsgBox(ErrorMessage)
                End If
                GrwAirSampleDataTab = GrwAirSampleDataTable.DataTable
                If Not IsNothing(GrwAirSampleDataTab) Then
                    DSet.Tables.Add(GrwAirSampleDataTab)
                End If
            ElseIf TableName = "GrwAirSampleRemark" Then
                GrwAirSampleRemarkDataTable = New dbTable(ConnectData, "SELECT GrwAirSampleRemark.* FROM GrwAirSampleRemark WHERE GUID = '{" & Guid.Empty.ToString & "}'", "GrwAirSampleRemark", True, 0, False, ErrorMessage, Nothing)
                If ErrorMessage <> "" Then
                    MsgBox(ErrorMessage)
                End If
                GrwAirSampleRemarkDataTab = GrwAirSampleRemarkDataTable.DataTable
                If Not IsNothing(GrwAirSampleRemarkDataTab) Then
                    DSet.Tables.Add(GrwAirSampleRemarkDataTab)
                End If
            ElseIf TableName = "GrwAirAnalysis" Then
                GrwAirAnalysisDataTable = New dbTable(ConnectData, "SELECT GrwAirAnalysis.* FROM GrwAirAnalysis WHERE GUID = '{" & Guid.Empty.ToString & "}'", "GrwAirAnalysis", True, 0, False, ErrorMessage, Nothing)
                If ErrorMessage <> "" Then
                    MsgBox(ErrorMessage)
                End If
                GrwAirAnalysisDataTab = GrwAirAnalysisDataTable.DataTable
                If Not IsNothing(GrwAirAnalysisDataTab) Then
                    DSet.Tables.Add(GrwAirAnalysisDataTab)
                End If
            ElseIf TableName = "GrwSoilSample" Then
                ' The soil set follows the same three-table pattern as the air set above, with its
                ' own field pairs and DSet entries.
                GrwSoilSampleDataTable = New dbTable(ConnectData, "SELECT GrwSoilSample.* FROM GrwSoilSample WHERE GUID = '{" & Guid.Empty.ToString & "}'", "GrwSoilSample", True, 0, False, ErrorMessage, Nothing)
                If ErrorMessage <> "" Then
                    MsgBox(ErrorMessage)
                End If
                GrwSoilSampleDataTab = GrwSoilSampleDataTable.DataTable
                If Not IsNothing(GrwSoilSampleDataTab) Then
                    DSet.Tables.Add(GrwSoilSampleDataTab)
                End If
            ElseIf TableName = "GrwSoilSampleRemark" Then
                GrwSoilSampleRemarkDataTable = New dbTable(ConnectData, "SELECT GrwSoilSampleRemark.* FROM GrwSoilSampleRemark WHERE GUID = '{" & Guid.Empty.ToString & "}'", "GrwSoilSampleRemark", True, 0, False, ErrorMessage, Nothing)
                If ErrorMessage <> "" Then
                    MsgBox(ErrorMessage)
                End If
                GrwSoilSampleRemarkDataTab = GrwSoilSampleRemarkDataTable.DataTable
                If Not IsNothing(GrwSoilSampleRemarkDataTab) Then
                    DSet.Tables.Add(GrwSoilSampleRemarkDataTab)
                End If
            ElseIf TableName = "GrwSoilAnalysis" Then
                GrwSoilAnalysisDataTable = New dbTable(ConnectData, "SELECT GrwSoilAnalysis.* FROM GrwSoilAnalysis WHERE GUID = '{" & Guid.Empty.ToString & "}'", "GrwSoilAnalysis", True, 0, False, ErrorMessage, Nothing)
                If ErrorMessage <> "" Then
                    MsgBox(ErrorMessage)
                End If
                GrwSoilAnalysisDataTab = GrwSoilAnalysisDataTable.DataTable
                If Not IsNothing(GrwSoilAnalysisDataTab) Then
                    DSet.Tables.Add(GrwSoilAnalysisDataTab)
                End If
            ElseIf TableName = "AbandGrout" Then
                ' "Grout" and "AbandGrout" are compared as whole strings, so requesting Grout
                ' never loads AbandGrout, and requesting AbandGrout never loads Grout.
                AbandGroutDataTable = New dbTable(ConnectData, "SELECT AbandGrout.* FROM AbandGrout WHERE GUID = '{" & Guid.Empty.ToString & "}'", "AbandGrout", True, 0, False, ErrorMessage, Nothing)
                If ErrorMessage <> "" Then
                    MsgBox(ErrorMessage)
                End If
                AbandGroutDataTab = AbandGroutDataTable.DataTable
                If Not IsNothing(AbandGroutDataTab) Then
                    DSet.Tables.Add(AbandGroutDataTab)
                End If
            ElseIf TableName = "AbandParam" Then
                AbandParamDataTable = New dbTable(ConnectData, "SELECT AbandParam.* FROM AbandParam WHERE GUID = '{" & Guid.Empty.ToString & "}'", "AbandParam", True, 0, False, ErrorMessage, Nothing)
                If ErrorMessage <> "" Then
                    MsgBox(ErrorMessage)
                End If
                AbandParamDataTab = AbandParamDataTable.DataTable
                If Not IsNothing(AbandParamDataTab) Then
                    DSet.Tables.Add(AbandParamDataTab)
                End If
            ElseIf TableName = "Drwplant" Then
                ' Trace: LoadEmpty("Drwplant") followed by LoadEmpty("DrwplantIntake") leaves two
                ' separate tables in DSet. The shared prefix has no effect on matching.
                DrwplantDataTable = New dbTable(ConnectData, "SELECT Drwplant.* FROM Drwplant WHERE GUID = '{" & Guid.Empty.ToString & "}'", "Drwplant", True, 0, False, ErrorMessage, Nothing)
                If ErrorMessage <> "" Then
                    MsgBox(ErrorMessage)
                End If
                DrwplantDataTab = DrwplantDataTable.DataTable
                If Not IsNothing(DrwplantDataTab) Then
                    DSet.Tables.Add(DrwplantDataTab)
                End If
            ElseIf TableName = "DrwplantCompanyType" Then
                DrwplantCompanyTypeDataTable = New dbTable(ConnectData, "SELECT DrwplantCompanyType.* FROM DrwplantCompanyType WHERE GUID = '{" & Guid.Empty.ToString & "}'", "DrwplantCompanyType", True, 0, False, ErrorMessage, Nothing)
                If ErrorMessage <> "" Then
                    MsgBox(ErrorMessage)
                End If
                DrwplantCompanyTypeDataTab = DrwplantCompanyTypeDataTable.DataTable
                If Not IsNothing(DrwplantCompanyTypeDataTab) Then
                    DSet.Tables.Add(DrwplantCompanyTypeDataTab)
                End If
            ElseIf TableName = "PlantDoc" Then
                PlantDocDataTable = New dbTable(ConnectData, "SELECT PlantDoc.* FROM PlantDoc WHERE GUID = '{" & Guid.Empty.ToString & "}'", "PlantDoc", True, 0, False, ErrorMessage, Nothing)
                If ErrorMessage <> "" Then
                    MsgBox(ErrorMessage)
                End If
                PlantDocDataTab = PlantDocDataTable.DataTable
                If Not IsNothing(PlantDocDataTab) Then
                    DSet.Tables.Add(PlantDocDataTab)
                End If
            ElseIf TableName = "CatchPerm" Then
                CatchPermDataTable = New dbTable(ConnectData, "SELECT CatchPerm.* FROM CatchPerm WHERE GUID = '{" & Guid.Empty.ToString & "}'", "CatchPerm", True, 0, False, ErrorMessage, Nothing)
                If ErrorMessage <> "" Then
                    MsgBox(ErrorMessage)
                End If
                CatchPermDataTab = CatchPermDataTable.DataTable
                If Not IsNothing(CatchPermDataTab) Then
                    DSet.Tables.Add(CatchPermDataTab)
                End If
            ElseIf TableName = "WrrCatchment" Then
                ' WrrCatchment, WrrExport and WrrSupply each run their own query over ConnectData.
                ' Loading them one after another means three round trips, one per call.
                WrrCatchmentDataTable = New dbTable(ConnectData, "SELECT WrrCatchment.* FROM WrrCatchment WHERE GUID = '{" & Guid.Empty.ToString & "}'", "WrrCatchment", True, 0, False, ErrorMessage, Nothing)
                If ErrorMessage <> "" Then
                    MsgBox(ErrorMessage)
                End If
                WrrCatchmentDataTab = WrrCatchmentDataTable.DataTable
                If Not IsNothing(WrrCatchmentDataTab) Then
                    DSet.Tables.Add(WrrCatchmentDataTab)
                End If
            ElseIf TableName = "WrrExport" Then
                WrrExportDataTable = New dbTable(ConnectData, "SELECT WrrExport.* FROM WrrExport WHERE GUID = '{" & Guid.Empty.ToString & "}'", "WrrExport", True, 0, False, ErrorMessage, Nothing)
                If ErrorMessage <> "" Then
                    MsgBox(ErrorMessage)
                End If
                WrrExportDataTab = WrrExportDataTable.DataTable
                If Not IsNothing(WrrExportDataTab) Then
                    DSet.Tables.Add(WrrExportDataTab)
                End If
            ElseIf TableName = "WrrSupply" Then
                WrrSupplyDataTable = New dbTable(ConnectData, "SELECT WrrSupply.* FROM WrrSupply WHERE GUID = '{" & Guid.Empty.ToString & "}'", "WrrSupply", True, 0, False, ErrorMessage, Nothing)
                If ErrorMessage <> "" Then
                    MsgBox(ErrorMessage)
                End If
                WrrSupplyDataTab = WrrSupplyDataTable.DataTable
                If Not IsNothing(WrrSupplyDataTab) Then
                    DSet.Tables.Add(WrrSupplyDataTab)
                End If
            ElseIf TableName = "Measuringstation" Then
                ' Option Compare Text makes the lower-case "s" in Measuringstation irrelevant to
                ' matching. The SQL still sends the literal as written, so the database's own
                ' rules on identifier case decide whether the table name resolves.
                MeasuringstationDataTable = New dbTable(ConnectData, "SELECT Measuringstation.* FROM Measuringstation WHERE GUID = '{" & Guid.Empty.ToString & "}'", "Measuringstation", True, 0, False, ErrorMessage, Nothing)
                If ErrorMessage <> "" Then
                    MsgBox(ErrorMessage)
                End If
                MeasuringstationDataTab = MeasuringstationDataTable.DataTable
                If Not IsNothing(MeasuringstationDataTab) Then
                    DSet.Tables.Add(MeasuringstationDataTab)
                End If
            ElseIf TableName = "PltAirSample" Then
                ' The Plt-prefixed tables mirror the Grw air and chem sets. Here the chem remark
                ' table is named PltChemSampleRemark, so the chem-remark names differ in pattern
                ' between the two prefixes.
                PltAirSampleDataTable = New dbTable(ConnectData, "SELECT PltAirSample.* FROM PltAirSample WHERE GUID = '{" & Guid.Empty.ToString & "}'", "PltAirSample", True, 0, False, ErrorMessage, Nothing)
                If ErrorMessage <> "" Then
                    MsgBox(ErrorMessage)
                End If
                PltAirSampleDataTab = PltAirSampleDataTable.DataTable
                If Not IsNothing(PltAirSampleDataTab) Then
                    DSet.Tables.Add(PltAirSampleDataTab)
                End If
            ElseIf TableName = "PltAirSampleRemark" Then
                PltAirSampleRemarkDataTable = New dbTable(ConnectData, "SELECT PltAirSampleRemark.* FROM PltAirSampleRemark WHERE GUID = '{" & Guid.Empty.ToString & "}'", "PltAirSampleRemark", True, 0, False, ErrorMessage, Nothing)
                If ErrorMessage <> "" Then
                    MsgBox(ErrorMessage)
                End If
                PltAirSampleRemarkDataTab = PltAirSampleRemarkDataTable.DataTable
                If Not IsNothing(PltAirSampleRemarkDataTab) Then
                    DSet.Tables.Add(PltAirSampleRemarkDataTab)
                End If
            ElseIf TableName = "PltAirAnalysis" Then
                PltAirAnalysisDataTable = New dbTable(ConnectData, "SELECT PltAirAnalysis.* FROM PltAirAnalysis WHERE GUID = '{" & Guid.Empty.ToString & "}'", "PltAirAnalysis", True, 0, False, ErrorMessage, Nothing)
                If ErrorMessage <> "" Then
                    MsgBox(ErrorMessage)
                End If
                PltAirAnalysisDataTab = PltAirAnalysisDataTable.DataTable
                If Not IsNothing(PltAirAnalysisDataTab) Then
                    DSet.Tables.Add(PltAirAnalysisDataTab)
                End If
            ElseIf TableName = "PltChemSample" Then
                PltChemSampleDataTable = New dbTable(ConnectData, "SELECT PltChemSample.* FROM PltChemSample WHERE GUID = '{" & Guid.Empty.ToString & "}'", "PltChemSample", True, 0, False, ErrorMessage, Nothing)
                If ErrorMessage <> "" Then
                    MsgBox(ErrorMessage)
                End If
                PltChemSampleDataTab = PltChemSampleDataTable.DataTable
                If Not IsNothing(PltChemSampleDataTab) Then
                    DSet.Tables.Add(PltChemSampleDataTab)
                End If
            ElseIf TableName = "PltChemSampleRemark" Then
                PltChemSampleRemarkDataTable = New dbTable(ConnectData, "SELECT PltChemSampleRemark.* FROM PltChemSampleRemark WHERE GUID = '{" & Guid.Empty.ToString & "}'", "PltChemSampleRemark", True, 0, False, ErrorMessage, Nothing)
                If ErrorMessage <> "" Then
                    MsgBox(ErrorMessage)
                End If
                PltChemSampleRemarkDataTab = PltChemSampleRemarkDataTable.DataTable
                If Not IsNothing(PltChemSampleRemarkDataTab) Then
                    DSet.Tables.Add(PltChemSampleRemarkDataTab)
                End If
            ElseIf TableName = "PltChemAnalysis" Then
                PltChemAnalysisDataTable = New dbTable(ConnectData, "SELECT PltChemAnalysis.* FROM PltChemAnalysis WHERE GUID = '{" & Guid.Empty.ToString & "}'", "PltChemAnalysis", True, 0, False, ErrorMessage, Nothing)
                If ErrorMessage <> "" Then
                    MsgBox(ErrorMessage)
                End If
                PltChemAnalysisDataTab = PltChemAnalysisDataTable.DataTable
                If Not IsNothing(PltChemAnalysisDataTab) Then
                    DSet.Tables.Add(PltChemAnalysisDataTab)
                End If
            ElseIf TableName = "DrwplantIntake" Then
                ' DrwplantIntake sits after the Plt branches rather than beside Drwplant. Position
                ' in the chain does not change behaviour, because only the one branch whose label
                ' equals TableName runs.
                DrwplantIntakeDataTable = New dbTable(ConnectData, "SELECT DrwplantIntake.* FROM DrwplantIntake WHERE GUID = '{" & Guid.Empty.ToString & "}'", "DrwplantIntake", True, 0, False, ErrorMessage, Nothing)
                If ErrorMessage <> "" Then
                    MsgBox(ErrorMessage)
                End If
                DrwplantIntakeDataTab = DrwplantIntakeDataTable.DataTable
                If Not IsNothing(DrwplantIntakeDataTab) Then
                    DSet.Tables.Add(DrwplantIntakeDataTab)
                End If
            ElseIf TableName = "SampleSite" Then
                SampleSiteDataTable = New dbTable(ConnectData, "SELECT SampleSite.* FROM SampleSite WHERE GUID = '{" & Guid.Empty.ToString & "}'", "SampleSite", True, 0, False, ErrorMessage, Nothing)
                If ErrorMessage <> "" Then
                    MsgBox(ErrorMessage)
                End If
                SampleSiteDataTab = SampleSiteDataTable.DataTable
                If Not IsNothing(SampleSiteDataTab) Then
                    DSet.Tables.Add(SampleSiteDataTab)
                End If
            ElseIf TableName = "PoiAirSample" Then
                ' The Poi-prefixed tables add a water set beside air and soil. Each of the nine
                ' names has its own branch and its own field pair.
                PoiAirSampleDataTable = New dbTable(ConnectData, "SELECT PoiAirSample.* FROM PoiAirSample WHERE GUID = '{" & Guid.Empty.ToString & "}'", "PoiAirSample", True, 0, False, ErrorMessage, Nothing)
                If ErrorMessage <> "" Then
                    MsgBox(ErrorMessage)
                End If
                PoiAirSampleDataTab = PoiAirSampleDataTable.DataTable
                If Not IsNothing(PoiAirSampleDataTab) Then
                    DSet.Tables.Add(PoiAirSampleDataTab)
                End If
            ElseIf TableName = "PoiAirSampleRemark" Then
                PoiAirSampleRemarkDataTable = New dbTable(ConnectData, "SELECT PoiAirSampleRemark.* FROM PoiAirSampleRemark WHERE GUID = '{" & Guid.Empty.ToString & "}'", "PoiAirSampleRemark", True, 0, False, ErrorMessage, Nothing)
                If ErrorMessage <> "" Then
                    MsgBox(ErrorMessage)
                End If
                PoiAirSampleRemarkDataTab = PoiAirSampleRemarkDataTable.DataTable
                If Not IsNothing(PoiAirSampleRemarkDataTab) Then
                    DSet.Tables.Add(PoiAirSampleRemarkDataTab)
                End If
            ElseIf TableName = "PoiAirAnalysis" Then
                PoiAirAnalysisDataTable = New dbTable(ConnectData, "SELECT PoiAirAnalysis.* FROM PoiAirAnalysis WHERE GUID = '{" & Guid.Empty.ToString & "}'", "PoiAirAnalysis", True, 0, False, ErrorMessage, Nothing)
                If ErrorMessage <> "" Then
                    MsgBox(ErrorMessage)
                End If
                PoiAirAnalysisDataTab = PoiAirAnalysisDataTable.DataTable
                If Not IsNothing(PoiAirAnalysisDataTab) Then
                    DSet.Tables.Add(PoiAirAnalysisDataTab)
                End If
            ElseIf TableName = "PoiSoilSample" Then
                PoiSoilSampleDataTable = New dbTable(ConnectData, "SELECT PoiSoilSample.* FROM PoiSoilSample WHERE GUID = '{" & Guid.Empty.ToString & "}'", "PoiSoilSample", True, 0, False, ErrorMessage, Nothing)
                If ErrorMessage <> "" Then
                    MsgBox(ErrorMessage)
                End If
                PoiSoilSampleDataTab = PoiSoilSampleDataTable.DataTable
                If Not IsNothing(PoiSoilSampleDataTab) Then
                    DSet.Tables.Add(PoiSoilSampleDataTab)
                End If
            ElseIf TableName = "PoiSoilSampleRemark" Then
                PoiSoilSampleRemarkDataTable = New dbTable(ConnectData, "SELECT PoiSoilSampleRemark.* FROM PoiSoilSampleRemark WHERE GUID = '{" & Guid.Empty.ToString & "}'", "PoiSoilSampleRemark", True, 0, False, ErrorMessage, Nothing)
                If ErrorMessage <> "" Then
                    MsgBox(ErrorMessage)
                End If
                PoiSoilSampleRemarkDataTab = PoiSoilSampleRemarkDataTable.DataTable
                If Not IsNothing(PoiSoilSampleRemarkDataTab) Then
                    DSet.Tables.Add(PoiSoilSampleRemarkDataTab)
                End If
            ElseIf TableName = "PoiSoilAnalysis" Then
                PoiSoilAnalysisDataTable = New dbTable(ConnectData, "SELECT PoiSoilAnalysis.* FROM PoiSoilAnalysis WHERE GUID = '{" & Guid.Empty.ToString & "}'", "PoiSoilAnalysis", True, 0, False, ErrorMessage, Nothing)
                If ErrorMessage <> "" Then
                    MsgBox(ErrorMessage)
                End If
                PoiSoilAnalysisDataTab = PoiSoilAnalysisDataTable.DataTable
                If Not IsNothing(PoiSoilAnalysisDataTab) Then
                    DSet.Tables.Add(PoiSoilAnalysisDataTab)
                End If
            ElseIf TableName = "PoiWaterSample" Then
                ' The water sample, remark and analysis branches below are independent of the Grw
                ' and Plt branches, even though their names end the same way.
                PoiWaterSampleDataTable = New dbTable(ConnectData, "SELECT PoiWaterSample.* FROM PoiWaterSample WHERE GUID = '{" & Guid.Empty.ToString & "}'", "PoiWaterSample", True, 0, False, ErrorMessage, Nothing)
                If ErrorMessage <> "" Then
                    MsgBox(ErrorMessage)
                End If
                PoiWaterSampleDataTab = PoiWaterSampleDataTable.DataTable
                If Not IsNothing(PoiWaterSampleDataTab) Then
                    DSet.Tables.Add(PoiWaterSampleDataTab)
                End If
            ElseIf TableName = "PoiWaterSampleRemark" Then
                PoiWaterSampleRemarkDataTable = New dbTable(ConnectData, "SELECT PoiWaterSampleRemark.* FROM PoiWaterSampleRemark WHERE GUID = '{" & Guid.Empty.ToString & "}'", "PoiWaterSampleRemark", True, 0, False, ErrorMessage, Nothing)
                If ErrorMessage <> "" Then
                    MsgBox(ErrorMessage)
                End If
                PoiWaterSampleRemarkDataTab = PoiWaterSampleRemarkDataTable.DataTable
                If Not IsNothing(PoiWaterSampleRemarkDataTab) Then
                    DSet.Tables.Add(PoiWaterSampleRemarkDataTab)
                End If
            ElseIf TableName = "PoiWaterAnalysis" Then
                PoiWaterAnalysisDataTable = New dbTable(ConnectData, "SELECT PoiWaterAnalysis.* FROM PoiWaterAnalysis WHERE GUID = '{" & Guid.Empty.ToString & "}'", "PoiWaterAnalysis", True, 0, False, ErrorMessage, Nothing)
                If ErrorMessage <> "" Then
                    MsgBox(ErrorMessage)
                End If
                PoiWaterAnalysisDataTab = PoiWaterAnalysisDataTable.DataTable
                If Not IsNothing(PoiWaterAnalysisDataTab) Then
                    DSet.Tables.Add(PoiWaterAnalysisDataTab)
                End If
            ElseIf TableName = "Storedoc" Then
                ' Last branch. A table name that reaches past here is ignored, and only the
                ' Finally notice follows.
                StoredocDataTable = New dbTable(ConnectData, "SELECT Storedoc.* FROM Storedoc WHERE GUID = '{" & Guid.Empty.ToString & "}'", "Storedoc", True, 0, False, ErrorMessage, Nothing)
                If ErrorMessage <> "" Then
                    MsgBox(ErrorMessage)
                End If
                StoredocDataTab = StoredocDataTable.DataTable
                If Not IsNothing(StoredocDataTab) Then
                    DSet.Tables.Add(StoredocDataTab)
                End If
            End If
        Catch ex As Exception
            ' Shows the full exception text, including type, message and stack trace, then lets
            ' the method return normally. Callers receive no exception and must inspect DSet to
            ' learn whether the table was added.
            MsgBox(ex.ToString)
        Finally
            ' ParentForm is optional, and when it is Nothing the notice is skipped. The check runs
            ' on every exit: the guard exit, a successful load, an unknown name, and after an
            ' exception.
            If Not IsNothing(ParentForm) Then
                ' Sent after failures too, so "Finished ..." marks the end of the call, not a
                ' successful load.
                ParentForm.Message("Finished ...")
            End If
        End Try
    End Sub
#End Region

End Class
